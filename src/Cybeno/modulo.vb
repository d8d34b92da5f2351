Public Module modulo

    ''' <summary>
    ''' An entry of a ComboBox: Value is what the code uses (a folio table, a phone number, a
    ''' centroco field), as text since the code joins it into SQL, and Text is what the list shows.
    ''' </summary>
    Public Class item
        Public Value As String
        Public Text As String

        Public Sub New()
        End Sub

        Public Sub New(ByVal value As String, ByVal text As String)
            Me.Value = value
            Me.Text = text
        End Sub

        Public Overrides Function ToString() As String
            Return Text
        End Function
    End Class

    ''' <summary>
    ''' Runs a query on the dBASE tables beside the program, with values for its ? marks, and
    ''' returns its rows as a DataTable for a grid.
    ''' </summary>
    Public Function Consultar(ByVal sql As String, ByVal ParamArray valores() As Object) As DataTable
        Dim ruta As String = Application.StartupPath
        Dim condbf As New ADODB.Connection
        Dim comdbf As New ADODB.Command
        condbf.ConnectionString = "DefaultDir=" & ruta & ";Driver={Microsoft dBASE Driver (*.dbf)};SourceType=DBF;SourceDB=" & ruta
        condbf.Open()
        comdbf.CommandText = sql
        comdbf.ActiveConnection = condbf
        Dim ds As New DataSet("MyTable")
        Dim da As New OleDbDataAdapter
        da.Fill(ds, comdbf.Execute(Nothing, valores), "MyTable")
        condbf.Close()
        Return ds.Tables(0)
    End Function

End Module
