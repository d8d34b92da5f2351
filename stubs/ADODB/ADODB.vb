' STAND-IN for ADO (ADODB), not the real library. It serves the two ODBC drivers that the
' connection strings name: "Microsoft dBASE Driver" (a table is a .dbf file in DefaultDir) and
' "Microsoft Text Driver" (a table is a .txt file in Dbq, columns F1..Fn). Each query runs in an
' in-memory SQLite database (Mono.Data.Sqlite) loaded with the tables it names; the Jet SQL the
' code writes is translated for it, and INSERT, UPDATE and DELETE are written back to the file.
' Only the members the programs call are here.
Imports System.Collections.Generic
Imports System.Globalization
Imports System.IO
Imports System.Text
Imports System.Text.RegularExpressions
Imports Mono.Data.Sqlite

Namespace ADODB

    Public Enum ObjectStateEnum
        adStateClosed = 0
        adStateOpen = 1
    End Enum

    Public Class Connection
        Public Property ConnectionString As String = ""
        Private _state As ObjectStateEnum = ObjectStateEnum.adStateClosed

        Public ReadOnly Property State As ObjectStateEnum
            Get
                Return _state
            End Get
        End Property

        ''' <summary>
        ''' Open only checks that the folder exists. UserID, Password and Options are ignored and no
        ''' driver is loaded, whereas ADO hands the connection string and credentials to the ODBC
        ''' driver, which fails if that driver is missing.
        ''' </summary>
        Public Sub Open(Optional ByVal ConnectionString As String = "", Optional ByVal UserID As String = "", Optional ByVal Password As String = "", Optional ByVal Options As Integer = -1)
            If ConnectionString <> "" Then Me.ConnectionString = ConnectionString
            If _state = ObjectStateEnum.adStateOpen Then Throw New InvalidOperationException("Operation is not allowed when the object is open.")
            If Not Directory.Exists(Folder) Then Throw New IOException("Not a valid path: " & Folder)
            _state = ObjectStateEnum.adStateOpen
        End Sub

        Public Sub Close()
            If _state = ObjectStateEnum.adStateClosed Then Throw New InvalidOperationException("Operation is not allowed when the object is closed.")
            _state = ObjectStateEnum.adStateClosed
        End Sub

        Friend ReadOnly Property IsText As Boolean
            Get
                Return Setting("Driver").ToLowerInvariant().Contains("text driver")
            End Get
        End Property

        Friend ReadOnly Property Folder As String
            Get
                Dim f As String = Setting(If(IsText, "Dbq", "DefaultDir"))
                If f = "" Then f = Setting("SourceDB")
                Return f.Replace("\"c, Path.DirectorySeparatorChar)
            End Get
        End Property

        Private Function Setting(ByVal key As String) As String
            For Each part As String In ConnectionString.Split(";"c)
                Dim eq As Integer = part.IndexOf("="c)
                If eq > 0 AndAlso String.Equals(part.Substring(0, eq).Trim(), key, StringComparison.OrdinalIgnoreCase) Then Return part.Substring(eq + 1).Trim()
            Next
            Return ""
        End Function

        ''' <summary>
        ''' The file of a table in this connection's folder, whatever the case of its name, or
        ''' Nothing. Not an ADO member: the companion stand-ins ask it whether a table exists.
        ''' </summary>
        Public Function TableFile(ByVal name As String) As String
            Dim ext As String = If(IsText, ".txt", ".dbf")
            For Each f As String In Directory.GetFiles(Folder)
                If String.Equals(Path.GetFileName(f), name & ext, StringComparison.OrdinalIgnoreCase) Then Return f
            Next
            Return Nothing
        End Function
    End Class

    Public Class Command
        Public Property CommandText As String = ""
        Public Property ActiveConnection As Connection

        Public Function Execute() As Recordset
            Return Run(Nothing)
        End Function

        ''' <summary>Parameters, as in ADO, is an array of values for the ? marks of CommandText.</summary>
        Public Function Execute(<Runtime.InteropServices.Out()> ByRef RecordsAffected As Object, ByRef Parameters As Object, Optional ByVal Options As Integer = -1) As Recordset
            ' Options is ignored here, whereas in ADO it tells how CommandText is to be read.
            Dim rs As Recordset = Run(TryCast(Parameters, Object()))
            RecordsAffected = rs.Affected
            Return rs
        End Function

        Private Function Run(ByVal values As Object()) As Recordset
            Dim cn As Connection = ActiveConnection
            If cn Is Nothing OrElse cn.State <> ObjectStateEnum.adStateOpen Then Throw New InvalidOperationException("The connection cannot be used to perform this operation. It is either closed or invalid in this context.")
            Dim sql As String = CommandText.Trim()
            Dim create As Match = Regex.Match(sql, "^create\s+table\s+(\w+)\s*\((.*)\)\s*$", RegexOptions.IgnoreCase Or RegexOptions.Singleline)
            ' CREATE TABLE writes the dBASE file directly, and any type whose name lacks char or
            ' text becomes a numeric field 20 wide with 5 decimals, so date or logical columns do
            ' not keep the types the dBASE driver gives them.
            If create.Success Then
                If cn.TableFile(create.Groups(1).Value) IsNot Nothing Then Throw New InvalidOperationException("Table '" & create.Groups(1).Value & "' already exists.")
                Dim fields As New List(Of DbfField)
                For Each col As String In Regex.Split(create.Groups(2).Value, ",(?![^(]*\))")
                    Dim m As Match = Regex.Match(col.Trim(), "^(\w+)\s+(\w+)(?:\s*\(\s*(\d+)\s*\))?", RegexOptions.IgnoreCase)
                    Dim isChar As Boolean = Regex.IsMatch(m.Groups(2).Value, "char|text", RegexOptions.IgnoreCase)
                    fields.Add(New DbfField(m.Groups(1).Value.ToUpperInvariant(), If(isChar, "C"c, "N"c), If(isChar, If(m.Groups(3).Success, CInt(m.Groups(3).Value), 255), 20), If(isChar, 0, 5)))
                Next
                Dbf.Write(Path.Combine(cn.Folder, create.Groups(1).Value.ToLowerInvariant() & ".dbf"), fields, New List(Of Object()))
                Return New Recordset(New List(Of String), New List(Of Object()), 0)
            End If

            ' Each statement runs in a fresh in-memory SQLite database loaded with the tables it
            ' names, so functions, comparisons and result types follow SQLite rather than Jet
            ' wherever Translate does not rewrite them.
            Using db As New SqliteConnection("Data Source=:memory:")
                db.Open()
                Dim tables As New Dictionary(Of String, DbfTable)(StringComparer.OrdinalIgnoreCase)
                sql = Translate(sql, cn, db, tables)
                Using cmd As New SqliteCommand(sql, db)
                    If values IsNot Nothing Then
                        For Each v As Object In values
                            cmd.Parameters.Add(New SqliteParameter With {.Value = If(v, DBNull.Value)})
                        Next
                    End If
                    Dim target As Match = Regex.Match(sql, "^\s*(?:insert\s+into|update|delete\s+from)\s+""([^""]+)""", RegexOptions.IgnoreCase)
                    ' The whole table is rewritten after INSERT, UPDATE or DELETE, so deleted rows
                    ' leave the file, where the dBASE driver only marks them with an asterisk. A
                    ' Text table is never written back because its Fields stays Nothing, so an
                    ' INSERT into it changes nothing on disk, unlike the Text driver, which
                    ' appends the row.
                    If target.Success Then
                        Dim n As Integer = cmd.ExecuteNonQuery()
                        Dim t As DbfTable = tables(target.Groups(1).Value)
                        Using read As New SqliteCommand("select * from """ & target.Groups(1).Value & """", db)
                            If t.Fields IsNot Nothing Then Dbf.Write(t.File, t.Fields, Rows(read, New List(Of String)))
                        End Using
                        Return New Recordset(New List(Of String), New List(Of Object()), n)
                    End If
                    Dim names As New List(Of String)
                    Return New Recordset(names, Rows(cmd, names), -1)
                End Using
            End Using
        End Function

        ''' <summary>The rows a query returns; its column names are added to names.</summary>
        Private Shared Function Rows(ByVal cmd As SqliteCommand, ByVal names As List(Of String)) As List(Of Object())
            Dim result As New List(Of Object())
            Using r As SqliteDataReader = cmd.ExecuteReader()
                For i As Integer = 0 To r.FieldCount - 1
                    names.Add(r.GetName(i))
                Next
                While r.Read()
                    Dim row(r.FieldCount - 1) As Object
                    r.GetValues(row)
                    result.Add(row)
                End While
            End Using
            Return result
        End Function

        ''' <summary>
        ''' Jet SQL to SQLite: table names (name.dbf, numbers) are quoted and loaded, TOP n becomes
        ''' LIMIT n, val(x) a numeric cast and / a division of reals. [names] and iif() SQLite knows.
        ''' </summary>
        Private Shared Function Translate(ByVal sql As String, ByVal cn As Connection, ByVal db As SqliteConnection, ByVal tables As Dictionary(Of String, DbfTable)) As String
            sql = Regex.Replace(sql, "\b(from|into|update|join)\s+(.+?)(?=\s+(?:where|group|order|having|set|values)\b|\s*\(|\s*$)",
                Function(m As Match)
                    Dim parts As New List(Of String)
                    For Each part As String In m.Groups(2).Value.Split(","c)
                        Dim words As String() = part.Trim().Split(New Char() {" "c, ControlChars.Tab}, 2, StringSplitOptions.RemoveEmptyEntries)
                        Dim name As String = Regex.Replace(words(0), "\.(dbf|txt)$", "", RegexOptions.IgnoreCase)
                        If Not tables.ContainsKey(name) Then tables(name) = Load(cn, db, name)
                        parts.Add("""" & name & """" & If(words.Length > 1, " " & words(1), ""))
                    Next
                    Return m.Groups(1).Value & " " & String.Join(", ", parts)
                End Function, RegexOptions.IgnoreCase Or RegexOptions.Singleline)
            Dim top As Match = Regex.Match(sql, "^\s*select\s+(distinct\s+)?top\s+(\d+)\s+", RegexOptions.IgnoreCase)
            If top.Success Then sql = "select " & top.Groups(1).Value & sql.Substring(top.Length) & " limit " & top.Groups(2).Value
            sql = Regex.Replace(sql, "\bval\s*\(([^()]*)\)", "cast($1 as real)", RegexOptions.IgnoreCase)
            Return Regex.Replace(sql, "('[^']*')|/", Function(m As Match) If(m.Groups(1).Success, m.Value, "*1.0/"))
        End Function

        Private Shared Function Load(ByVal cn As Connection, ByVal db As SqliteConnection, ByVal name As String) As DbfTable
            Dim t As New DbfTable With {.File = cn.TableFile(name)}
            If t.File Is Nothing Then Throw New FileNotFoundException("The Microsoft Jet database engine could not find the object '" & name & "'.")
            Dim names As New List(Of String)
            Dim rows As List(Of Object())
            ' Each line is split on every comma with no handling of quoted values, and every
            ' column is kept as text, whereas the Text driver honours quoted values and guesses
            ' column types from the rows.
            If cn.IsText Then
                rows = New List(Of Object())
                For Each line As String In File.ReadAllLines(t.File, Encoding.Default)
                    If line.Trim() = "" Then Continue For
                    rows.Add(line.Split(","c))
                Next
                Dim width As Integer = 0
                For Each r As Object() In rows
                    width = Math.Max(width, r.Length)
                Next
                For i As Integer = 1 To width
                    names.Add("F" & i)
                Next
            Else
                t.Fields = New List(Of DbfField)
                rows = Dbf.Read(t.File, t.Fields)
                For Each f As DbfField In t.Fields
                    names.Add(f.Name)
                Next
            End If
            Dim cols As New List(Of String)
            For i As Integer = 0 To names.Count - 1
                cols.Add("""" & names(i) & """ " & If(t.Fields IsNot Nothing AndAlso t.Fields(i).Type <> "C"c, "DOUBLE", "TEXT COLLATE NOCASE"))
            Next
            Using cmd As New SqliteCommand("create table """ & name & """ (" & String.Join(", ", cols) & ")", db)
                cmd.ExecuteNonQuery()
            End Using
            Dim marks As New List(Of String)
            For i As Integer = 1 To names.Count
                marks.Add("?")
            Next
            Using tx As SqliteTransaction = db.BeginTransaction()
                Using cmd As New SqliteCommand("insert into """ & name & """ values (" & String.Join(", ", marks) & ")", db, tx)
                    For i As Integer = 1 To names.Count
                        cmd.Parameters.Add(New SqliteParameter())
                    Next
                    For Each r As Object() In rows
                        For i As Integer = 0 To names.Count - 1
                            cmd.Parameters(i).Value = If(i < r.Length, If(r(i), DBNull.Value), DBNull.Value)
                        Next
                        cmd.ExecuteNonQuery()
                    Next
                End Using
                tx.Commit()
            End Using
            Return t
        End Function
    End Class

    Public Class Recordset
        Private ReadOnly _rows As List(Of Object())
        Private _pos As Integer
        Private ReadOnly _fields As Fields
        Friend ReadOnly Affected As Integer

        Friend Sub New(ByVal names As List(Of String), ByVal rows As List(Of Object()), ByVal affected As Integer)
            _rows = rows
            _fields = New Fields(Me, names)
            Me.Affected = affected
        End Sub

        Public ReadOnly Property EOF As Boolean
            Get
                Return _pos >= _rows.Count
            End Get
        End Property

        Public ReadOnly Property Fields As Fields
            Get
                Return _fields
            End Get
        End Property

        Public Sub MoveNext()
            If EOF Then Throw New InvalidOperationException("Either BOF or EOF is True, or the current record has been deleted.")
            _pos += 1
        End Sub

        Public Sub MoveFirst()
            _pos = 0
        End Sub

        ''' <summary>
        ''' Close does nothing here, so the rows stay readable afterwards, unlike ADO, where using a
        ''' closed Recordset raises an error.
        ''' </summary>
        Public Sub Close()
        End Sub

        Friend Function Value(ByVal index As Integer) As Object
            If EOF Then Throw New InvalidOperationException("Either BOF or EOF is True, or the current record has been deleted.")
            Return _rows(_pos)(index)
        End Function
    End Class

    Public Class Fields
        Private ReadOnly _rs As Recordset
        Private ReadOnly _names As List(Of String)

        Friend Sub New(ByVal rs As Recordset, ByVal names As List(Of String))
            _rs = rs
            _names = names
        End Sub

        Public ReadOnly Property Count As Integer
            Get
                Return _names.Count
            End Get
        End Property

        ''' <summary>A field by name (any case) or by position.</summary>
        Default Public ReadOnly Property Item(ByVal Index As Object) As Field
            Get
                If TypeOf Index Is String Then
                    Dim i As Integer = _names.FindIndex(Function(n) String.Equals(n, CStr(Index), StringComparison.OrdinalIgnoreCase))
                    If i < 0 Then Throw New IndexOutOfRangeException("Item cannot be found in the collection corresponding to the requested name or ordinal: " & CStr(Index))
                    Return New Field(_rs, _names(i), i)
                End If
                Return New Field(_rs, _names(CInt(Index)), CInt(Index))
            End Get
        End Property
    End Class

    Public Class Field
        Private ReadOnly _rs As Recordset
        Private ReadOnly _index As Integer
        Public ReadOnly Property Name As String

        Friend Sub New(ByVal rs As Recordset, ByVal name As String, ByVal index As Integer)
            _rs = rs
            Me.Name = name
            _index = index
        End Sub

        Public ReadOnly Property Value As Object
            Get
                Return _rs.Value(_index)
            End Get
        End Property
    End Class

    Friend Class DbfTable
        Public File As String
        Public Fields As List(Of DbfField)
    End Class

    Friend Class DbfField
        Public ReadOnly Name As String
        Public ReadOnly Type As Char
        Public ReadOnly Length As Integer
        Public ReadOnly Decimals As Integer

        Public Sub New(ByVal name As String, ByVal type As Char, ByVal length As Integer, ByVal decimals As Integer)
            Me.Name = name
            Me.Type = type
            Me.Length = length
            Me.Decimals = decimals
        End Sub
    End Class

    ''' <summary>dBASE III files: a 32-byte header, 32 bytes a field, 0x0D, then fixed-width records.</summary>
    Friend Module Dbf
        Private ReadOnly Latin As Encoding = Encoding.GetEncoding(1252)

        Public Function Read(ByVal file As String, ByVal fields As List(Of DbfField)) As List(Of Object())
            Dim b As Byte() = IO.File.ReadAllBytes(file)
            Dim count As Integer = BitConverter.ToInt32(b, 4)
            Dim headerLength As Integer = BitConverter.ToInt16(b, 8)
            Dim recordLength As Integer = BitConverter.ToInt16(b, 10)
            Dim p As Integer = 32
            While b(p) <> &HD
                Dim name As String = Latin.GetString(b, p, 11).Split(ChrW(0))(0)
                fields.Add(New DbfField(name, ChrW(b(p + 11)), b(p + 16), b(p + 17)))
                p += 32
            End While
            Dim rows As New List(Of Object())
            For r As Integer = 0 To count - 1
                Dim at As Integer = headerLength + r * recordLength
                If b(at) = AscW("*"c) Then Continue For
                at += 1
                Dim row(fields.Count - 1) As Object
                For i As Integer = 0 To fields.Count - 1
                    Dim text As String = Latin.GetString(b, at, fields(i).Length).Trim()
                    at += fields(i).Length
                    Dim number As Double
                    If text = "" Then
                        row(i) = DBNull.Value
                    ElseIf fields(i).Type = "N"c OrElse fields(i).Type = "F"c Then
                        row(i) = If(Double.TryParse(text, NumberStyles.Float, CultureInfo.InvariantCulture, number), CObj(number), DBNull.Value)
                    Else
                        row(i) = text
                    End If
                Next
                rows.Add(row)
            Next
            Return rows
        End Function

        Public Sub Write(ByVal file As String, ByVal fields As List(Of DbfField), ByVal rows As List(Of Object()))
            Dim recordLength As Integer = 1
            For Each f As DbfField In fields
                recordLength += f.Length
            Next
            Dim headerLength As Integer = 32 + 32 * fields.Count + 1
            Using s As New MemoryStream()
                Dim w As New BinaryWriter(s)
                w.Write(CByte(3))
                w.Write(CByte(Date.Today.Year - 1900))
                w.Write(CByte(Date.Today.Month))
                w.Write(CByte(Date.Today.Day))
                w.Write(rows.Count)
                w.Write(CShort(headerLength))
                w.Write(CShort(recordLength))
                w.Write(New Byte(19) {})
                For Each f As DbfField In fields
                    Dim name(10) As Byte
                    Latin.GetBytes(f.Name, 0, Math.Min(10, f.Name.Length), name, 0)
                    w.Write(name)
                    w.Write(CByte(AscW(f.Type)))
                    w.Write(New Byte(3) {})
                    w.Write(CByte(f.Length))
                    w.Write(CByte(f.Decimals))
                    w.Write(New Byte(13) {})
                Next
                w.Write(CByte(&HD))
                For Each row As Object() In rows
                    Dim record As New StringBuilder(" ")
                    For i As Integer = 0 To fields.Count - 1
                        Dim f As DbfField = fields(i)
                        Dim v As Object = row(i)
                        Dim text As String = ""
                        If v IsNot Nothing AndAlso Not IsDBNull(v) Then
                            If f.Type = "C"c Then
                                text = Convert.ToString(v, CultureInfo.InvariantCulture)
                            Else
                                Dim number As Double
                                If Double.TryParse(Convert.ToString(v, CultureInfo.InvariantCulture), NumberStyles.Float, CultureInfo.InvariantCulture, number) Then text = number.ToString("F" & f.Decimals, CultureInfo.InvariantCulture)
                            End If
                        End If
                        If text.Length > f.Length Then text = text.Substring(0, f.Length)
                        record.Append(If(f.Type = "C"c, text.PadRight(f.Length), text.PadLeft(f.Length)))
                    Next
                    w.Write(Latin.GetBytes(record.ToString()))
                Next
                w.Write(CByte(&H1A))
                w.Flush()
                IO.File.WriteAllBytes(file, s.ToArray())
            End Using
        End Sub
    End Module

End Namespace
