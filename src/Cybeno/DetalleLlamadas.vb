''' <summary>The call lines of the number chosen in ConsultaporUsuario, in the folio chosen in inicial.</summary>
Public Class DetalleLlamadas
    Inherits Listado

    Private Sub DetalleLlamadas_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Text = "Detalle de Llamadas"
        ' Throws if nothing is chosen in inicial.ComboBox1, because SelectedIndex is then -1.
        Dim ii As item = inicial.ComboBox1.Items(inicial.ComboBox1.SelectedIndex)
        Label1.Text = "Celular: " & ConsultaporUsuario.Label_celular.Text & "   Fecha de Emisión: " & inicial.ComboBox1.Text
        ' Only the number goes in as a ? value. The folio table name is joined into the text, and
        ' rows with no fecha_llam are left out.
        DataGridView1.DataSource = Consultar("select FECHA_LLAM as FECHA, HORA_LLAM as HORA, DISCADO, DESTINO, DURAC as DURACION, VALOR, DESCUE as DESCUENTO from " & ii.Value & " where celular = ? and fecha_llam is not null", ConsultaporUsuario.Label_celular.Text)
        Me.Cursor = Cursors.Default
    End Sub
End Class
