Public Class MantenedorTests
    Implements IDisposable

    Private ReadOnly d As New Dialogos

    Public Sub New()
        Limpiar()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        d.Dispose()
        Limpiar()
    End Sub

    <Fact>
    Public Sub ListaCadaCelularYGuardaSuCentro()
        Dim ini As Form = Cargar(d, Linea(123, 130512, 911111111, "01.- Cargo Fijo", "Plan fijo", 10000), Linea(123, 130512, 922222222, "01.- Cargo Fijo", "Plan fijo", 10000))
        Cargar(d, Linea(124, 130612, 933333333, "01.- Cargo Fijo", "Plan fijo", 10000))
        Clic(ini, "CentrosDeCostoToolStripMenuItem")
        Dim m As Form = Forma("mantenedorCentrodeCosto")
        Assert.Equal({"911111111||", "922222222||", "933333333||"}, Celdas(m, "grid"))
        CType(Parte(m, "TextBox1"), TextBox).Text = "Ventas"
        Clic(m, "Button1")
        Assert.Equal({"Ventas"}, File.ReadAllLines(Path.Combine(Carpeta, "centrocosto.txt")))
        Dim grid As DataGridView = Parte(m, "grid")
        grid.ClearSelection()
        grid.Rows(1).Cells(0).Selected = True
        Elegir(m, "ComboBox1", "Ventas")
        Assert.Equal({"911111111||", "922222222|Ventas|", "933333333||"}, Celdas(m, "grid"))
        Clic(m, "Button3")
        Assert.Equal("Datos Guardados", d.Textos.Last())
        Assert.Equal({"911111111|", "922222222|Ventas", "933333333|"}, Consultar("select numero, nombre from centroco order by numero").Rows.Cast(Of DataRow).Select(Function(r) r(0).ToString & "|" & r(1).ToString))
    End Sub
End Class
