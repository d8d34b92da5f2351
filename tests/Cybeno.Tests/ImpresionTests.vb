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
        Vista(Forma("AperturaPorConceptos"), "VistaPreeeliminarToolStripMenuItem")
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

    ''' <summary>
    ''' The pages that a print sends, caught before the printer: the print that the report's button
    ''' starts or, with no button, the one that the preview's own print button starts.
    ''' </summary>
    Private Function Imprimir(ByVal reporte As Form, ByVal boton As String) As Integer
        Dim doc As Printing.PrintDocument = Parte(reporte, "PrintDocument1")
        Dim hojas As New Printing.PreviewPrintController
        doc.PrintController = hojas
        If boton Is Nothing Then doc.Print() Else Clic(reporte, boton)
        Return hojas.GetPreviewPageInfo().Length
    End Function

    <Fact>
    Public Sub ConsultaPorUsuarioEImprimirTodos()
        Clic(Preparar(d, Lineas(3, 1, 40)), "Button3")
        Dim cu As Form = Forma("ConsultaporUsuario")
        Elegir(cu, "ComboBox1", "")
        ' Imprimir Resumen from its button with no preview before: 40 concepts and the total.
        Assert.Equal(2, Imprimir(cu, "ImprimirToolStripButton"))
        Vista(cu, "VistaPreliminarToolStripMenuItem")
        ' Imprimir Todos: each of the three phone lines runs on to a second page, and the
        ' preview's print button prints them all again.
        Clic(cu, "ImprimirTodosToolStripMenuItem")
        Dim todo As Form = Forma("imprimetodo")
        Vista(todo, "Button1")
        Assert.Equal(6, Imprimir(todo, Nothing))
        ' With no phone of the month in centroco the preview has one blank page.
        Consultar("delete from centroco")
        Vista(todo, "Button1")
        Assert.Equal({2, 6, 1}, d.Paginas)
    End Sub

    <Fact>
    Public Sub ConsultasEspecificasYComparativo()
        Dim ini As Form = Preparar(d, Lineas(40, 1, 1))
        Clic(ini, "Button4")
        Dim especificas As Form = Forma("ConsultasEspecificas")
        Elegir(especificas, "ComboBox2", "Centro Costo")
        Elegir(especificas, "ComboBox1", "Ventas")
        ' Each of the 40 lines is a group with its heading and the subtotal of the one before.
        Vista(especificas, "VistaPreliminarToolStripMenuItem")
        ' Todos: one line a centre, group and item, with no LINEA column.
        Elegir(especificas, "ComboBox1", "Todos")
        Vista(especificas, "VistaPreliminarToolStripMenuItem")
        Clic(ini, "Button5")
        Dim comp As Form = Forma("Comparativo")
        Vista(comp, "VistaPreliminarToolStripMenuItem")
        Assert.Equal({5, 1, 1}, d.Paginas)
    End Sub
End Class
