' Fills a selection list from a dBASE table beside the executable and opens a summary form once a
' choice is made. On load, one connection reads campo/nombre pairs from TRADUCCI, adds each pair
' to ComboBox2 as an item, and is then closed. Button1 then requires a selection before it shows
' ResumenGeneral.
Imports Microsoft.Office.Core
Imports Excel = Microsoft.Office.Interop.Excel
Imports System.Data.OleDb
Imports System.String
Imports System.Drawing.Printing
Imports ADODB
Imports System

Public Class CambiaDatos

    ''' <summary>
    ''' Used only during load; comdbf runs against it through ActiveConnection.
    ''' </summary>
    Dim condbf As New Connection
    Dim comdbf As New Command
    Private ruta As String
    Dim rs As Recordset
    Dim conteofilas As Int32
    Dim conteofilas2 As Int32
    Dim reglon As Int32
    Dim pag As Int32
    Dim centrocosto As String = " "
    Dim tot_neto As Integer = 0
    Dim tot_descuento As Integer = 0
    Dim tot_iva As Integer = 0
    Dim tot_total As Integer = 0
    Dim ii As New item
    Dim nombre_empresa As String
    Dim rut_empresa As String
    Dim campo_text As String

    Private Sub CambiaDatos_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ruta = Application.StartupPath
        With condbf
            ' Both the default folder and the dBASE source are the startup folder, so TRADUCCI
            ' is read from beside the executable.
            .ConnectionString = "DefaultDir=" + ruta + ";Driver={Microsoft dBASE Driver (*.dbf)};SourceType=DBF;SourceDB=" + ruta
            .Open()
        End With
        With comdbf
            .CommandText = "select campo, nombre from TRADUCCI where nombre is not null"
            .ActiveConnection = condbf
        End With
        ' Added before the query, so this fixed choice always comes first, even when TRADUCCI
        ' is missing or returns nothing.
        ComboBox2.Items.Add(New item("nombre", "Centro Costo"))
        ' Any error while querying or reading is swallowed, leaving the list with the fixed entry
        ' plus the rows read so far; the connection is still closed below.
        Try
            rs = comdbf.Execute
            Do While Not rs.EOF
                ComboBox2.Items.Add(New item(rs.Fields("campo").Value.ToString, rs.Fields("nombre").Value.ToString))
                rs.MoveNext()

            Loop
        Catch ex As Exception
        End Try
        condbf.Close()
        Me.Cursor = Windows.Forms.Cursors.Default
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' SelectedIndex is -1 when nothing is chosen, so the click stops here.
        If ComboBox2.SelectedIndex < 0 Then
            MsgBox("MAL")
            Exit Sub
        End If
        ResumenGeneral.Show()


    End Sub
End Class
