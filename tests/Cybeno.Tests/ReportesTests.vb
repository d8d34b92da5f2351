''' <summary>
''' Checks the reports reached from inicial and from one another, on the data set up by Preparar
''' with folio 123 of client 4455 chosen. Expected figures come from its four lines: 911111111 (Ana,
''' Ventas) with 10,000 less 1,000, 360 of traffic and 5,000; and 922222222 (Luis, Finanzas) with
''' 8,000. Reports are read as the formatted text of grid cells, and messages through d.Textos. Some
''' tests alter the data first (a deleted traducci.dbf, an empty centroco.dbf, an emptied folio
''' table) to see what each form shows.
''' </summary>
Public Class ReportesTests
    Inherits Prueba

    <Fact>
    Public Sub ConsumoGeneralMuestraClienteYSumaPorGrupo()
        Dim ini As Form = Preparar(d)
        Clic(ini, "Button2")
        Dim cg As Form = Forma("ConsumoGeneral")
        Assert.Equal("EMPRESA DEMO S.A.", CType(Parte(cg, "Label2"), Label).Text)
        Assert.Equal("76.111.111-1", CType(Parte(cg, "Label5"), Label).Text)
        Assert.Equal("123", CType(Parte(cg, "Label8"), Label).Text)
        ' Cargo Fijo adds the 10,000 and 8,000 of both phones. Its 3,230 is 19% of 18,000 less
        ' 1,000, and 18,000 - 1,000 + 3,230 = 20,230. The Trafico tax of 68.4 is shown rounded to
        ' 68.
        Assert.Equal({"01.- Cargo Fijo|18,000|-1,000|3,230|20,230", "02.- Trafico|360|0|68|428", "09.- Otros Servicios|5,000|0|0|5,000"}, Celdas(cg))
    End Sub

    <Fact>
    Public Sub FacturacionTopYAperturaPorConceptosDesdeConsumoGeneral()
        Dim ini As Form = Preparar(d)
        Clic(ini, "Button2")
        Dim cg As Form = Forma("ConsumoGeneral")
        Clic(cg, "Button1")
        Dim top As Form = Forma("FacturacionTop")
        Assert.Equal(3, Celdas(top).Length)
        ' 911111111 sums 10,000 + 360 + 5,000 = 15360; this grid shows figures without thousands
        ' separators.
        Assert.StartsWith("911111111|Ana|Ventas|15360|-1190|", Celdas(top)(0))
        Clic(top, "VerTodosToolStripMenuItem")
        ' The TOTAL row covers all phones: 15,360 + 8,000 = 23360, and 23360 - 1190 + 3488.4 =
        ' 25658.4.
        Assert.Equal("|TOTAL||23360|-1190|3488.4|25658.4", Celdas(top).Last())
        ' A phone with no centre still counts in the total of the concepts.
        Consultar("delete from centroco where numero = 922222222")
        Clic(cg, "Button2")
        Dim apertura As Form = Forma("AperturaPorConceptos")
        ' This grid shows the unrounded tax of 68.4 that ConsumoGeneral showed as 68.
        Assert.Contains("02.- Trafico|02. Item|Llamadas|360|0|68.4|428.4", Celdas(apertura))
        ' The grand total matches FacturacionTop's 25658.4 though its discount and tax are split
        ' differently: 23360 - 1000 + 3298.4.
        Assert.EndsWith("|23360|-1000|3298.4|25658.4", Celdas(apertura).Last())
        Dim g As DataGridView = Parte(apertura, "DataGridView1")
        ' The row is found by its text rather than a fixed index, so the test does not depend on
        ' the row order the form uses.
        Dim fila As Integer = Celdas(apertura).ToList().FindIndex(Function(c) c.StartsWith("01.- Cargo Fijo"))
        DobleClic(g, 2, fila)
        ' The detail lists both phones of the concept, including 922222222, which now has no
        ' centroco row.
        Assert.Equal({"911111111|0|10000|-1000", "922222222|0|8000|0"}, Celdas(Forma("detalleconceptos")))
        Dim xls As String = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N") & ".xls")
        d.Archivos.Enqueue(xls)
        Clic(apertura, "ExportarAXLSToolStripMenuItem")
        Assert.Equal("Archivo Guardado", d.Textos.Last())
        Assert.Equal({"GRUPO", "SUBGRUPO", "CONCEPTO", "NETO ($)", "DESCTO ($)", "IVA ($)", "TOTAL ($)"}, File.ReadAllLines(xls)(0).Split(ControlChars.Tab))
        ' Row 0 is the header, so index 2 is the Trafico row, tab-separated and with the tax
        ' unrounded.
        Assert.Equal("02.- Trafico" & vbTab & "02. Item" & vbTab & "Llamadas" & vbTab & "360" & vbTab & "0" & vbTab & "68.4" & vbTab & "428.4", File.ReadAllLines(xls)(2))
        File.Delete(xls)
    End Sub

    <Fact>
    Public Sub ConsultaPorUsuarioDetalleYResumenGeneral()
        Dim ini As Form = Preparar(d)
        Clic(ini, "Button3")
        Dim cu As Form = Forma("ConsultaporUsuario")
        Elegir(cu, "ComboBox1", "Ana")
        Assert.Equal("911111111", CType(Parte(cu, "Label_celular"), Label).Text)
        ' The call's 120 appears as 02:00, and 428 is the 360 plus its 68 of tax.
        Assert.Contains("02.- Trafico|02. Item|Llamadas|02:00|428|0|428", Celdas(cu))
        Clic(cu, "Button1")
        ' This is the one call of 911111111, its fields taken from the call part of the Trafico
        ' line.
        Assert.Equal({"01/05/12|10:15:00|912222222|MOVIL|120|360|0"}, Celdas(Forma("DetalleLlamadas")))
        Clic(cu, "ResumenGeneralToolStripMenuItem")
        Dim cd As Form = Forma("CambiaDatos")
        Elegir(cd, "ComboBox2", "Centro Costo")
        Clic(cd, "Button1")
        ' Rows are grouped by centre. For Ana, 15,360 - 1,000 + 1,778 = 16,138; for Luis, 8,000 +
        ' 1,520 = 9,520.
        Assert.Equal({"Ana|Ventas|15,360|-1,000|1,778|16,138", "Luis|Finanzas|8,000|0|1,520|9,520"}, Celdas(Forma("ResumenGeneral")))
    End Sub

    <Fact>
    Public Sub SinTraducciResumenGeneralYConsultasEspecificasOfrecenCentroCosto()
        Dim ini As Form = Preparar(d)
        ' Without traducci.dbf the Sucursal field stored by Preparar is gone, so both forms offer
        ' only Centro Costo and still give the same totals.
        File.Delete(Path.Combine(Carpeta, "traducci.dbf"))
        Clic(ini, "Button3")
        Clic(Forma("ConsultaporUsuario"), "ResumenGeneralToolStripMenuItem")
        Dim cd As Form = Forma("CambiaDatos")
        Assert.Equal({"Centro Costo"}, CType(Parte(cd, "ComboBox2"), ComboBox).Items.Cast(Of Object).Select(Function(x) x.ToString))
        Elegir(cd, "ComboBox2", "Centro Costo")
        Clic(cd, "Button1")
        Assert.Equal({"Ana|Ventas|15,360|-1,000|1,778|16,138", "Luis|Finanzas|8,000|0|1,520|9,520"}, Celdas(Forma("ResumenGeneral")))
        Clic(ini, "Button4")
        Dim especificas As Form = Forma("ConsultasEspecificas")
        Assert.Equal({"Centro Costo"}, CType(Parte(especificas, "ComboBox2"), ComboBox).Items.Cast(Of Object).Select(Function(x) x.ToString))
        Elegir(especificas, "ComboBox2", "Centro Costo")
        Elegir(especificas, "ComboBox1", "Ventas")
        Assert.Equal("|TOTAL||||15,360|-1,000|1,778|16,138", Celdas(especificas).Last())
    End Sub

    <Fact>
    Public Sub ConsultaPorUsuarioConCentrocoIlegibleAbreTrasDosAvisos()
        Dim ini As Form = Cargar(d, Linea(123, 130512, 911111111, "01.- Cargo Fijo", "Plan fijo", 10000))
        ' A centroco.dbf still being written: nothing in it yet.
        File.WriteAllText(Path.Combine(Carpeta, "centroco.dbf"), "")
        Elegir(ini, "ComboBox1", "18/05/12")
        Elegir(ini, "ComboBox2", "4455")
        Clic(ini, "Button3")
        ' Exactly two identical notices appear, and the form still opens with an empty user list.
        Assert.Equal(Enumerable.Repeat("Favor espere unos minutos, la información está en proceso", 2), d.Textos)
        Assert.Empty(CType(Parte(Forma("ConsultaporUsuario"), "ComboBox1"), ComboBox).Items)
    End Sub

    <Fact>
    Public Sub ConsultasEspecificasYComparativo()
        Dim ini As Form = Preparar(d)
        Clic(ini, "Button4")
        Dim especificas As Form = Forma("ConsultasEspecificas")
        Elegir(especificas, "ComboBox2", "Centro Costo")
        Elegir(especificas, "ComboBox1", "Ventas")
        ' The TOTAL row for Ventas equals Ana's line in ResumenGeneral.
        Assert.Equal("|TOTAL||||15,360|-1,000|1,778|16,138", Celdas(especificas).Last())
        Clic(ini, "Button5")
        Dim comp As Form = Forma("Comparativo")
        Elegir(comp, "ComboBox1", "Grupo")
        Assert.Contains("01.- Cargo Fijo", String.Join(";", Celdas(comp)))
        ' An invoice table with no rows: each choice says so and leaves the connection closed.
        Consultar("delete from 123")
        Elegir(especificas, "ComboBox1", "Todos")
        Elegir(especificas, "ComboBox1", "Finanzas")
        ' Comparing the whole list shows that no other message appeared earlier in the test.
        Assert.Equal({"Error", "Error"}, d.Textos)
    End Sub
End Class
