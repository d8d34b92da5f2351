' STAND-IN for compara.exe, the companion program that mantenedorCentrodeCosto and
' ConsultaporUsuario start: compara.exe "<dir>\" [folio]. It adds to centroco every distinct
' CELULAR of the folio table (of every folio in CARGAS when none is given) that centroco lacks,
' with empty nombre and usuario, so that the maintainer lists every phone line.
' The callers quote the folder as "<dir>\", whose \" the argument parser takes for a quote
' inside the string: the folder then ends at the first quote of the joined arguments.
Imports System.Collections.Generic

Module compara
    Sub Main(ByVal args As String())
        Dim linea As String = String.Join(" ", args)
        Dim comilla As Integer = linea.IndexOf(""""c)
        Dim carpeta As String = If(comilla >= 0, linea.Substring(0, comilla), args(0)).TrimEnd("\"c)
        Dim folio As String = If(comilla >= 0, linea.Substring(comilla + 1), If(args.Length > 1, args(1), "")).Trim().Trim(""""c)
        Dim cn As New ADODB.Connection
        cn.ConnectionString = "DefaultDir=" & carpeta & ";Driver={Microsoft dBASE Driver (*.dbf)}"
        cn.Open()
        Dim cmd As New ADODB.Command With {.ActiveConnection = cn}
        Dim folios As New List(Of String)
        If folio <> "" Then
            folios.Add(folio)
        Else
            cmd.CommandText = "select distinct folio from CARGAS"
            Dim rs As ADODB.Recordset = cmd.Execute()
            While Not rs.EOF
                folios.Add(rs.Fields("folio").Value.ToString)
                rs.MoveNext()
            End While
        End If
        For Each f As String In folios
            cmd.CommandText = "insert into centroco (numero, nombre, usuario) select distinct celular, '', '' from " & f & " where celular is not null and celular not in (select numero from centroco where numero is not null)"
            cmd.Execute()
        Next
        cn.Close()
    End Sub
End Module
