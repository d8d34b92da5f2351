''' <summary>
''' Resumen General: the chosen folio summed per user, beside the centroco field picked in
''' CambiaDatos (nombre, the cost centre, or a TRADUCCI campo), with the IVA rule of
''' ConsultasEspecificas.
''' </summary>
Public Class ResumenGeneral
    Inherits Listado

    Private Sub ResumenGeneral_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Text = "Resumen General"
        Dim ii As item = inicial.ComboBox1.Items(inicial.ComboBox1.SelectedIndex)
        Dim campo As item = CambiaDatos.ComboBox2.Items(CambiaDatos.ComboBox2.SelectedIndex)
        Label1.Text = "Fecha de Emisión: " & inicial.ComboBox1.Text & "   Cliente: " & inicial.ComboBox2.Text
        DataGridView1.DataSource = Consultar("select b.usuario as USUARIO, b." & campo.Value & " as [" & campo.Text & "], sum(valor) as NETO, sum(descue) as DESCTO, sum(iif(grupo='09.- Otros Servicios',0,((valor+descue)*0.19))) as IVA, sum(iif(grupo='09.- Otros Servicios',(valor+descue),((valor+descue)*1.19))) as TOTAL from " & ii.Value & " a, centroco b where a.celular = b.numero group by b.usuario, b." & campo.Value)
        For c As Integer = 2 To DataGridView1.ColumnCount - 1
            DataGridView1.Columns(c).DefaultCellStyle.Format = "N0"
        Next
        Me.Cursor = Cursors.Default
    End Sub
End Class
