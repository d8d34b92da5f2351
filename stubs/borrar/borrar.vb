' STAND-IN for borrar.exe, the companion program that mantenedorCentrodeCosto.Button11 starts to
' delete the last cycle: borrar.exe "<dir>" "<ciclo>". It deletes the rows of that ciclo from
' historia and, where it exists, from base.
Module borrar
    Sub Main(ByVal args As String())
        Dim carpeta As String = args(0).Trim(""""c)
        Dim cn As New ADODB.Connection
        cn.ConnectionString = "DefaultDir=" & carpeta & ";Driver={Microsoft dBASE Driver (*.dbf)}"
        cn.Open()
        Dim cmd As New ADODB.Command With {.ActiveConnection = cn}
        For Each tabla As String In {"historia", "base"}
            If cn.TableFile(tabla) IsNot Nothing Then
                cmd.CommandText = "delete from " & tabla & " where ciclo = ?"
                cmd.Execute(Nothing, New Object() {args(1).Trim(""""c)})
            End If
        Next
        cn.Close()
    End Sub
End Module
