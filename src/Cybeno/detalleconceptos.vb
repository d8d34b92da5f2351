''' <summary>
''' Per phone line, the lines of the chosen folio with the concept and subgroup picked in
''' AperturaPorConceptos.
''' </summary>
Public Class detalleconceptos
    Inherits Listado

    Private Sub detalleconceptos_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Text = "Detalle por Concepto"
        Dim ii As item = inicial.ComboBox1.Items(inicial.ComboBox1.SelectedIndex)
        Label1.Text = AperturaPorConceptos.Label2.Text & " - " & AperturaPorConceptos.Label1.Text
        DataGridView1.DataSource = Consultar("select CELULAR, sum(durac) as [UNIDADES UTILIZADAS], sum(valor) as NETO, sum(descue) as DESCTO from " & ii.Value & " where concepto = ? and item = ? group by celular", AperturaPorConceptos.Label1.Text, AperturaPorConceptos.Label2.Text)
        Me.Cursor = Cursors.Default
    End Sub
End Class
