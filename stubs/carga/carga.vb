' STAND-IN for carga.exe, the companion program that inicial.Button1 starts to load a billing
' text file: carga.exe "<dir>\BASE.DBF" "<file.txt>". Each line of the file is one record of the
' 20 columns of BASE, in the order of inicial's CREATE TABLE BASE, separated by ';'. The records
' are appended to BASE.DBF and to historia.dbf (created here as BASE when it is missing), each
' field into the column of its name that the table has: historia as the maintainer recreates it
' has no MARCA.
' A line with another number of fields, or with text in a numeric column, is left out and named
' on standard error; the exit code is then 1.
Imports System.Collections.Generic
Imports System.IO

Module carga
    ' The fields of a line, in the order of inicial's CREATE TABLE BASE.
    Private ReadOnly Columnas As String() = {"NOMBRE", "CODIGO", "FOLIO", "RUT", "CELULAR", "CICLO", "GRUPO", "ITEM", "PLAN", "CONCEPTO", "DISCADO", "DESTINO", "FECHA_LLAM", "HORA_LLAM", "HORARIO", "DURAC", "VALOR", "DESCUE", "SOBRECA", "MARCA"}
    ' Positions of the NUMBER columns: CODIGO, FOLIO, CELULAR, CICLO, VALOR, DESCUE, SOBRECA, MARCA.
    Private ReadOnly Numericas As Integer() = {1, 2, 4, 5, 16, 17, 18, 19}

    Function Main(ByVal args As String()) As Integer
        Dim tabla As String = args(0).Replace("\"c, "/"c)
        Dim cn As New ADODB.Connection
        cn.ConnectionString = "DefaultDir=" & Path.GetDirectoryName(tabla) & ";Driver={Microsoft dBASE Driver (*.dbf)}"
        cn.Open()
        Dim cmd As New ADODB.Command With {.ActiveConnection = cn}
        If cn.TableFile("historia") Is Nothing Then
            cmd.CommandText = "CREATE TABLE historia (NOMBRE VARCHAR(50), CODIGO NUMBER,FOLIO NUMBER, RUT VARCHAR(15), CELULAR NUMBER, CICLO NUMBER,GRUPO VARCHAR(55) ,ITEM VARCHAR(50), PLAN VARCHAR(3), CONCEPTO VARCHAR(50), DISCADO VARCHAR(12) NULL, DESTINO VARCHAR(20) NULL, FECHA_LLAM VARCHAR(9), HORA_LLAM VARCHAR(8) ,HORARIO VARCHAR(1), DURAC VARCHAR(20) NULL, VALOR NUMBER,DESCUE NUMBER, SOBRECA NUMBER, MARCA NUMBER)"
            cmd.Execute()
        End If
        Dim filas As New List(Of Object())
        Dim errores As Integer = 0
        Dim n As Integer = 0
        For Each linea As String In File.ReadAllLines(args(1).Replace("\"c, "/"c), Text.Encoding.Default)
            n += 1
            If linea.Trim() = "" Then Continue For
            Dim campos As String() = linea.Split(";"c)
            Dim fila As Object() = If(campos.Length = 20, New Object(19) {}, Nothing)
            If fila IsNot Nothing Then
                For i As Integer = 0 To 19
                    fila(i) = campos(i).Trim()
                    If CStr(fila(i)) = "" Then
                        fila(i) = DBNull.Value
                    ElseIf Array.IndexOf(Numericas, i) >= 0 AndAlso Not IsNumeric(fila(i)) Then
                        fila = Nothing
                        Exit For
                    End If
                Next
            End If
            If fila Is Nothing Then
                Console.Error.WriteLine("carga: linea " & n & " ignorada, no tiene los 20 campos de BASE: " & linea)
                errores += 1
            Else
                filas.Add(fila)
            End If
        Next
        For Each destino As String In {Path.GetFileNameWithoutExtension(tabla), "historia"}
            cmd.CommandText = "select * from " & destino
            Dim campos As ADODB.Fields = cmd.Execute().Fields
            Dim posiciones As New List(Of Integer)
            For c As Integer = 0 To campos.Count - 1
                Dim nombre As String = campos(c).Name
                Dim p As Integer = Array.FindIndex(Columnas, Function(x) String.Equals(x, nombre, StringComparison.OrdinalIgnoreCase))
                If p >= 0 Then posiciones.Add(p)
            Next
            ' Several records an INSERT, so that each table is written back once a batch.
            For inicio As Integer = 0 To filas.Count - 1 Step 500
                Dim marcas As New List(Of String)
                Dim valores As New List(Of Object)
                For f As Integer = inicio To Math.Min(inicio + 500, filas.Count) - 1
                    marcas.Add("(" & String.Join(",", Enumerable.Repeat("?", posiciones.Count)) & ")")
                    valores.AddRange(posiciones.Select(Function(p) filas(f)(p)))
                Next
                cmd.CommandText = "insert into " & destino & " (" & String.Join(",", posiciones.Select(Function(p) Columnas(p))) & ") values " & String.Join(",", marcas)
                cmd.Execute(Nothing, valores.ToArray())
            Next
        Next
        cn.Close()
        Return If(errores = 0, 0, 1)
    End Function
End Module
