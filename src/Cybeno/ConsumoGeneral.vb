''' <summary>
''' Consumption of the folio chosen in inicial, summed by group, with the client, RUT and invoice
''' number that FacturacionTop and AperturaPorConceptos print; it opens those two reports.
''' </summary>
Public Class ConsumoGeneral

    Private Sub ConsumoGeneral_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim ii As item = inicial.ComboBox1.Items(inicial.ComboBox1.SelectedIndex)
        Dim cliente As DataTable = Consultar("select top 1 nombre, rut, folio from " & ii.Value)
        If cliente.Rows.Count > 0 Then
            Label2.Text = cliente.Rows(0)("nombre").ToString
            Label5.Text = cliente.Rows(0)("rut").ToString
            Label8.Text = cliente.Rows(0)("folio").ToString
        End If
        ' The same IVA rule as AperturaPorConceptos: the two exempt groups carry no 19% IVA.
        DataGridView1.DataSource = Consultar("select GRUPO, sum(valor) as [NETO ($)], sum(descue) as [DESCTO ($)], sum(iif(grupo='09.- Otros Servicios',0,iif(grupo='04.- Servicios Adicionales Exento',0,((valor+descue)*0.19)))) as [IVA ($)], sum(iif(grupo='09.- Otros Servicios',(valor+descue),iif(grupo='04.- Servicios Adicionales Exento',(valor+descue),((valor+descue)*1.19)))) as [TOTAL ($)] from " & ii.Value & " group by grupo")
        For c As Integer = 1 To DataGridView1.ColumnCount - 1
            DataGridView1.Columns(c).DefaultCellStyle.Format = "N0"
            DataGridView1.Columns(c).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        Next
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Cursor.Current = Cursors.WaitCursor
        FacturacionTop.Show()
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Cursor.Current = Cursors.WaitCursor
        AperturaPorConceptos.Show()
    End Sub
End Class
