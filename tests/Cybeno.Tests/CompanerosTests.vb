''' <summary>carga.exe and borrar.exe started as Cybeno's Shell calls start them.</summary>
Public Class CompanerosTests
    Implements IDisposable

    ''' <summary>
    ''' xUnit makes a new instance for each test and disposes it afterwards, so Limpiar runs both
    ''' before and after every test.
    ''' </summary>
    Public Sub New()
        Limpiar()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Limpiar()
    End Sub

    Private Sub Crear(ByVal tabla As String)
        ' These are the same 20 columns that carga's Columnas lists, MARCA included, so carga maps
        ' every column of a table made here.
        Cybeno.modulo.Consultar("CREATE TABLE " & tabla & " (NOMBRE VARCHAR(50), CODIGO NUMBER,FOLIO NUMBER, RUT VARCHAR(15), CELULAR NUMBER, CICLO NUMBER,GRUPO VARCHAR(55) ,ITEM VARCHAR(50), PLAN VARCHAR(3), CONCEPTO VARCHAR(50), DISCADO VARCHAR(12) NULL, DESTINO VARCHAR(20) NULL, FECHA_LLAM VARCHAR(9), HORA_LLAM VARCHAR(8) ,HORARIO VARCHAR(1), DURAC VARCHAR(20) NULL, VALOR NUMBER,DESCUE NUMBER, SOBRECA NUMBER, MARCA NUMBER)")
    End Sub

    <Fact>
    Public Sub CargaDejaFueraUnaLineaMalFormada()
        Crear("BASE")
        ' Of the four lines, the second has 4 fields and the third has the text diez in VALOR, so
        ' carga leaves both out. The third line's CELULAR 91111111 would set it apart from the
        ' first if it got in.
        Dim archivo As String = Factura(Linea(123, 130512, 911111111, "01.- Cargo Fijo", "Plan fijo", 10000), "EMPRESA;4455;123;faltan campos", Linea(123, 130512, 91111111, "01.- Cargo Fijo", "Plan fijo", 10000).Replace(";10000;", ";diez;"), Linea(123, 130512, 922222222, "02.- Trafico", "Llamadas", 360))
        Dim salida As Integer = Process.Start(New ProcessStartInfo("carga.exe", """" & Carpeta & "\BASE.DBF"" """ & archivo & """") With {.UseShellExecute = False}).WaitForExitCode()
        Assert.Equal(1, salida)
        ' NUMBER columns come back as Double, hence 911111111.0. historia does not exist here, so
        ' carga creates it and writes the same two records into it.
        Assert.Equal({911111111.0, 922222222.0}, Consultar("select celular from base").Rows.Cast(Of DataRow).Select(Function(r) r(0)))
        Assert.Equal(2, Consultar("select * from historia").Rows.Count)
    End Sub

    <Fact>
    Public Sub BorrarQuitaElCicloDeHistoriaYBase()
        Crear("historia")
        Crear("base")
        Cybeno.modulo.Consultar("insert into historia (ciclo, celular) values (130512, 1), (130612, 2)")
        Cybeno.modulo.Consultar("insert into base (ciclo, celular) values (130612, 2)")
        ' Shell with Wait True blocks until borrar exits. With no cargas table, borrar only
        ' deletes the ciclo 130612 rows from historia and base.
        Shell("borrar.exe """ & Carpeta & """ ""130612""", AppWinStyle.Hide, True)
        Assert.Equal({130512.0}, Consultar("select ciclo from historia").Rows.Cast(Of DataRow).Select(Function(r) r(0)))
        Assert.Equal(0, Consultar("select * from base").Rows.Count)
    End Sub
End Class

Module Procesos
    <Runtime.CompilerServices.Extension>
    Public Function WaitForExitCode(ByVal p As Process) As Integer
        p.WaitForExit()
        Return p.ExitCode
    End Function
End Module
