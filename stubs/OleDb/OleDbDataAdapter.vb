' STAND-IN for System.Data.OleDb.OleDbDataAdapter, compiled into Cybeno, whose own type wins over
' the imported one (Mono's OleDb throws NotImplementedException). Only Fill from an ADO recordset.
Public Class OleDbDataAdapter

    ''' <summary>Copies the rows of an ADODB recordset into a new DataTable srcTable of dataSet.</summary>
    Public Function Fill(ByVal dataSet As DataSet, ByVal ADODBRecordSet As Object, ByVal srcTable As String) As Integer
        Dim rs As ADODB.Recordset = ADODBRecordSet
        Dim rows As New List(Of Object())
        While Not rs.EOF
            Dim row(rs.Fields.Count - 1) As Object
            For i As Integer = 0 To row.Length - 1
                row(i) = rs.Fields(i).Value
            Next
            rows.Add(row)
            rs.MoveNext()
        End While
        Dim table As New DataTable(srcTable)
        For i As Integer = 0 To rs.Fields.Count - 1
            Dim type As Type = GetType(String)
            For Each row As Object() In rows
                If Not IsDBNull(row(i)) Then
                    type = row(i).GetType()
                    Exit For
                End If
            Next
            table.Columns.Add(rs.Fields(i).Name, type)
        Next
        For Each row As Object() In rows
            table.Rows.Add(row)
        Next
        dataSet.Tables.Add(table)
        Return rows.Count
    End Function

End Class
