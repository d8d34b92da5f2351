''' <summary>
''' Each report's Vista preliminar, as its menu runs it: the pages that its PrintPage handler draws
''' for a small data set and, with more rows than a page holds, the pages they carry on to.
''' </summary>
Public Class ImpresionTests
    Inherits Prueba

    Private Sub Vista(ByVal reporte As Form, ByVal menu As String)
        Clic(reporte, menu)
        Assert.Empty(d.Textos)
    End Sub

    <Fact>
    Public Sub AperturaPorConceptosLlevaTodasLasFilasALasPaginasSiguientes()
        ' 96 concepts in 12 groups and the total row: every group header takes a line of the page.
        Clic(Preparar(d, Lineas(1, 12, 96)), "Button2")
        Clic(Forma("ConsumoGeneral"), "Button2")
        Vista(Forma("Form7"), "VistaPreeeliminarToolStripMenuItem")
        Assert.Equal({4}, d.Paginas)
    End Sub

    <Fact>
    Public Sub FacturacionTopUnaPaginaYTodosEnDos()
        Clic(Preparar(d, Lineas(40, 1, 1)), "Button2")
        Clic(Forma("ConsumoGeneral"), "Button1")
        Dim top As Form = Forma("FacturacionTop")
        Vista(top, "VistaPreeliminarToolStripMenuItem")
        Clic(top, "VerTodosToolStripMenuItem")
        Vista(top, "VistaPreeliminarToolStripMenuItem")
        Assert.Equal({1, 2}, d.Paginas)
    End Sub

    <Fact>
    Public Sub ConsultaPorUsuarioEImprimirTodos()
        Clic(Preparar(d, Lineas(3, 1, 40)), "Button3")
        Dim cu As Form = Forma("ConsultaporUsuario")
        Elegir(cu, "ComboBox1", "")
        Vista(cu, "VistaPreliminarToolStripMenuItem")
        ' Imprimir Todos gives each of the three phone lines a page of its own.
        Clic(cu, "ImprimirTodosToolStripMenuItem")
        Vista(Forma("imprimetodo"), "Button1")
        Assert.Equal({2, 3}, d.Paginas)
    End Sub

    <Fact>
    Public Sub ConsultasEspecificasYComparativo()
        Dim ini As Form = Preparar(d, Lineas(40, 1, 1))
        Clic(ini, "Button4")
        Dim f6 As Form = Forma("Form6")
        Elegir(f6, "ComboBox2", "Centro Costo")
        Elegir(f6, "ComboBox1", "Ventas")
        ' Each of the 40 lines is a group with its heading and the subtotal of the one before.
        Vista(f6, "VistaPreliminarToolStripMenuItem")
        ' Todos: one line a centre, group and item, with no LINEA column.
        Elegir(f6, "ComboBox1", "Todos")
        Vista(f6, "VistaPreliminarToolStripMenuItem")
        Clic(ini, "Button5")
        Dim comp As Form = Forma("Comparativo")
        Vista(comp, "VistaPreliminarToolStripMenuItem")
        Assert.Equal({5, 1, 1}, d.Paginas)
    End Sub
End Class
