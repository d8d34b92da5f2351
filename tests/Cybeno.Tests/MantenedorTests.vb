''' <summary>
''' Exercises the cost-centre maintainer opened from inicial's menu, with each test first loading
''' billing lines through Cargar so the maintainer has phones and folios to work on. Tests read the
''' maintainer's grids and lists, the centrocosto.txt and usuario.txt files in Carpeta, and the
''' centroco, historia and cargas tables through Consultar. Confirmations are answered by queuing
''' DialogResult.OK in d before the click that raises them. The tab index passed to Mantenedor picks
''' the page the test uses: 0 for centres, 1 for users, 2 for the sheet load and 3 for the
''' deletions.
''' </summary>
Public Class MantenedorTests
    Inherits Prueba

    ''' <summary>Opens the maintainer from inicial's menu, on the tab given.</summary>
    Private Function Mantenedor(ByVal ini As Form, ByVal pestaña As Integer) As Form
        Clic(ini, "CentrosDeCostoToolStripMenuItem")
        Dim m As Form = Forma("mantenedorCentrodeCosto")
        CType(Parte(m, "TabControl1"), TabControl).SelectedIndex = pestaña
        Return m
    End Function

    <Fact>
    Public Sub ListaCadaCelularYGuardaSuCentro()
        Dim ini As Form = Cargar(d, Linea(123, 130512, 911111111, "01.- Cargo Fijo", "Plan fijo", 10000), Linea(123, 130512, 922222222, "01.- Cargo Fijo", "Plan fijo", 10000))
        Cargar(d, Linea(124, 130612, 933333333, "01.- Cargo Fijo", "Plan fijo", 10000))
        Clic(ini, "CentrosDeCostoToolStripMenuItem")
        Dim m As Form = Forma("mantenedorCentrodeCosto")
        ' The grid joins the phones of both folios: three cells per row, with the centre and user
        ' still empty.
        Assert.Equal({"911111111||", "922222222||", "933333333||"}, Celdas(m, "grid"))
        CType(Parte(m, "TextBox1"), TextBox).Text = "Ventas"
        Clic(m, "Button1")
        ' Adding a centre writes it at once to centrocosto.txt, one name per line, before anything
        ' is saved to centroco.
        Assert.Equal({"Ventas"}, File.ReadAllLines(Path.Combine(Carpeta, "centrocosto.txt")))
        Dim grid As DataGridView = Parte(m, "grid")
        ' Clearing the selection first leaves row 1 as the only selected cell, so the combo choice
        ' lands on 922222222 alone, as the next assertion checks.
        grid.ClearSelection()
        grid.Rows(1).Cells(0).Selected = True
        Elegir(m, "ComboBox1", "Ventas")
        Assert.Equal({"911111111||", "922222222|Ventas|", "933333333||"}, Celdas(m, "grid"))
        Clic(m, "Button3")
        Assert.Equal("Datos Guardados", d.Textos.Last())
        ' DBNull and empty text both give "" through ToString, so "911111111|" holds whether an
        ' unassigned centre is stored empty or as null.
        Assert.Equal({"911111111|", "922222222|Ventas", "933333333|"}, Consultar("select numero, nombre from centroco order by numero").Rows.Cast(Of DataRow).Select(Function(r) r(0).ToString & "|" & r(1).ToString))
    End Sub

    <Fact>
    Public Sub QuitarBorraElCentroYElUsuarioElegidos()
        Dim ini As Form = Cargar(d, Linea(123, 130512, 911111111, "01.- Cargo Fijo", "Plan fijo", 10000))
        Dim m As Form = Mantenedor(ini, 0)
        ' Each array names, in order, the tab index, the name box, the add button, the list, the
        ' remove button and the file that holds the list. The same steps run on the centres page
        ' and then on the users page.
        For Each lista As String() In {New String() {"0", "TextBox1", "Button1", "ListBox1", "Button2", "centrocosto.txt"}, New String() {"1", "TextBox2", "Button5", "ListBox2", "Button6", "usuario.txt"}}
            CType(Parte(m, "TabControl1"), TabControl).SelectedIndex = CInt(lista(0))
            For Each nombre As String In {"Ventas", "Finanzas"}
                CType(Parte(m, lista(1)), TextBox).Text = nombre
                Clic(m, lista(2))
            Next
            Dim l As ListBox = Parte(m, lista(3))
            ' Selecting by IndexOf finds Ventas wherever it sits. Removing it must leave Finanzas
            ' both in the list and as the file's only line.
            l.SelectedIndex = l.Items.IndexOf("Ventas")
            Clic(m, lista(4))
            Assert.Equal({"Finanzas"}, l.Items.Cast(Of Object).Select(Function(x) x.ToString))
            Assert.Equal({"Finanzas"}, File.ReadAllLines(Path.Combine(Carpeta, lista(5))))
        Next
    End Sub

    <Fact>
    Public Sub BorrarUltimoArchivoCargadoLoQuitaDeTodo()
        ' The same phone appears in folio 123 (cycle 130512, 10,000) and folio 124 (cycle 130612,
        ' 20,000), so the amounts show which folio survives.
        Dim ini As Form = Cargar(d, Linea(123, 130512, 911111111, "01.- Cargo Fijo", "Plan fijo", 10000))
        Cargar(d, Linea(124, 130612, 911111111, "01.- Cargo Fijo", "Plan fijo", 20000))
        Dim m As Form = Mantenedor(ini, 3)
        ' The OK is queued before the click, because d answers the confirmation that Button11
        ' raises while the click runs.
        d.Respuestas.Enqueue(DialogResult.OK)
        Clic(m, "Button11")
        Assert.Equal("Datos Eliminados", d.Textos.Last())
        ' Only the later load, cycle 130612, is gone from historia and cargas, together with its
        ' 124.dbf.
        Assert.Equal({130512.0}, Consultar("select distinct ciclo from historia").Rows.Cast(Of DataRow).Select(Function(r) r(0)))
        Assert.Equal({130512.0}, Consultar("select ciclo from cargas").Rows.Cast(Of DataRow).Select(Function(r) r(0)))
        Assert.False(File.Exists(Path.Combine(Carpeta, "124.dbf")))
        ' inicial's date combo keeps a single entry, whose Value is the file name of the remaining
        ' folio.
        Dim fechas As ComboBox = Parte(ini, "ComboBox1")
        Assert.Equal({"18/05/12"}, fechas.Items.Cast(Of Object).Select(Function(x) x.ToString))
        Assert.Equal("123.dbf", fechas.Items(0).Value)
        Elegir(ini, "ComboBox1", "18/05/12")
        Elegir(ini, "ComboBox2", "4455")
        Clic(ini, "Button2")
        ' The row shows 10,000 net, 0 discount, 1,900 tax and 11,900 total, so the report reads
        ' folio 123 and not the 20,000 of the deleted folio.
        Assert.Equal({"01.- Cargo Fijo|10,000|0|1,900|11,900"}, Celdas(Forma("ConsumoGeneral")))
    End Sub

    <Fact>
    Public Sub BorrarUltimoArchivoTrasEliminarHistoriaLlenaLosClientesDesdeCargas()
        Dim ini As Form = Cargar(d, Linea(123, 130512, 911111111, "01.- Cargo Fijo", "Plan fijo", 10000))
        Cargar(d, Linea(124, 130612, 911111111, "01.- Cargo Fijo", "Plan fijo", 20000))
        Dim m As Form = Mantenedor(ini, 3)
        ' One OK is queued per click, in order: the first answers Button10, which empties
        ' historia, and the second answers Button11.
        d.Respuestas.Enqueue(DialogResult.OK)
        Clic(m, "Button10")
        d.Respuestas.Enqueue(DialogResult.OK)
        Clic(m, "Button11")
        Assert.Equal("Datos Eliminados", d.Textos.Last())
        Assert.True(m.Visible)
        Assert.False(File.Exists(Path.Combine(Carpeta, "124.dbf")))
        Assert.Equal({130512.0}, Consultar("select ciclo from cargas").Rows.Cast(Of DataRow).Select(Function(r) r(0)))
        ' inicial's client combo still lists 4455, even though historia was emptied before the
        ' last folio was deleted.
        Assert.Equal({"4455"}, CType(Parte(ini, "ComboBox2"), ComboBox).Items.Cast(Of Object).Select(Function(x) x.ToString))
    End Sub

    <Fact>
    Public Sub CargaTrasEliminarTodoLlegaAHistoria()
        Dim ini As Form = Cargar(d, Linea(123, 130512, 911111111, "01.- Cargo Fijo", "Plan fijo", 10000))
        Dim m As Form = Mantenedor(ini, 3)
        d.Respuestas.Enqueue(DialogResult.OK)
        ' Button12 empties historia. A later load must still be written to it, holding only the
        ' new cycle 130612.
        Clic(m, "Button12")
        Assert.Equal(0, Consultar("select * from historia").Rows.Count)
        Cargar(d, Linea(124, 130612, 911111111, "01.- Cargo Fijo", "Plan fijo", 10000))
        Assert.Equal({130612.0}, Consultar("select ciclo from historia").Rows.Cast(Of DataRow).Select(Function(r) r(0)))
    End Sub

    <Fact>
    Public Sub CargaDesdeExcelReemplazaLasAsignaciones()
        Dim ini As Form = Cargar(d, Linea(123, 130512, 911111111, "01.- Cargo Fijo", "Plan fijo", 10000), Linea(123, 130512, 922222222, "01.- Cargo Fijo", "Plan fijo", 10000))
        Dim m As Form = Mantenedor(ini, 2)
        ' A unique temp name keeps runs apart. The .xls is written as tab-separated text, one row
        ' per line.
        Dim hoja As String = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N") & ".xls")
        ' This sheet has only a header row, and "Celular" is not a number, so the sheet is refused
        ' with the message below.
        File.WriteAllLines(hoja, {"Celular" & vbTab & "Centro" & vbTab & "Usuario"})
        CType(Parte(m, "TextBox3"), TextBox).Text = hoja
        Clic(m, "Button7")
        Assert.Equal("Archivo no Corresponde. La columna Celular contiene caracter inválido.", d.Textos.Last())
        ' A phone written with a dash is no number either: the sheet is refused before any
        ' assignment is replaced.
        File.WriteAllLines(hoja, {"911111111" & vbTab & "Ventas" & vbTab & "Ana", "92-2222222" & vbTab & "Finanzas" & vbTab & "Luis"})
        Clic(m, "Button7")
        Assert.Equal("Archivo no Corresponde. La columna Celular contiene caracter inválido.", d.Textos.Last())
        ' Both phones of folio 123 are still in centroco after the two refused sheets.
        Assert.Equal(2, Consultar("select * from centroco").Rows.Count)
        ' The sheet leaves out 922222222, which compara.exe then adds from the loaded folio.
        File.WriteAllLines(hoja, {"911111111" & vbTab & "Ventas" & vbTab & "Ana"})
        Clic(m, "Button7")
        ' The accepted sheet sets 911111111 to Ventas and Ana, the notice counts the one phone
        ' left out, and Ventas also appears in the centres list.
        Assert.Equal("Datos Cargados", d.Textos.Last())
        Assert.Contains("Existen 1 Celulares no considerados en su Archivo de Carga Masiva los que deberá asociar manualmente", d.Textos)
        Assert.Equal({"911111111|Ventas|Ana", "922222222||"}, Celdas(m, "grid"))
        Assert.Contains("Ventas", CType(Parte(m, "ListBox1"), ListBox).Items.Cast(Of Object).Select(Function(x) x.ToString))
        File.Delete(hoja)
    End Sub
End Class
