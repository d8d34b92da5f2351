' STAND-IN for borrar.exe, the companion program that mantenedorCentrodeCosto.Button11 starts to
' delete the last cycle: borrar.exe "<dir>" "<ciclo>". It deletes the rows of that ciclo from
' historia and, where it exists, from base, and from CARGAS together with the folio tables that
' those CARGAS rows name, so that the invoice is gone from the lists and the reports.
Module borrar
    Sub Main(ByVal args As String())
        Dim carpeta As String = args(0).Trim(""""c)
        Dim ciclo As Object() = {args(1).Trim(""""c)}
        Dim cn As New ADODB.Connection
        cn.ConnectionString = "DefaultDir=" & carpeta & ";Driver={Microsoft dBASE Driver (*.dbf)}"
        cn.Open()
        Dim cmd As New ADODB.Command With {.ActiveConnection = cn}
        If cn.TableFile("cargas") IsNot Nothing Then
            cmd.CommandText = "select distinct folio from cargas where ciclo = ?"
            Dim folios As ADODB.Recordset = cmd.Execute(Nothing, ciclo)
            While Not folios.EOF
                Dim tabla As String = cn.TableFile(IO.Path.GetFileNameWithoutExtension(folios.Fields("folio").Value.ToString))
                If tabla IsNot Nothing Then IO.File.Delete(tabla)
                folios.MoveNext()
            End While
        End If
        For Each tabla As String In {"historia", "base", "cargas"}
            If cn.TableFile(tabla) IsNot Nothing Then
                cmd.CommandText = "delete from " & tabla & " where ciclo = ?"
                cmd.Execute(Nothing, ciclo)
            End If
        Next
        cn.Close()
    End Sub
End Module
