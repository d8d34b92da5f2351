' Keeps a cost-center name and a user name for each phone number in the dBASE table centroco.dbf,
' which sits in the application folder, with centrocosto.txt and usuario.txt holding the pick
' lists. On load the form makes sure those files exist, runs compara.exe once for each distinct
' folio in CARGAS.dbf, and then fills two grids from centroco. Picking a combo value writes it
' into the selected grid rows, and the two save buttons push one grid column back with an UPDATE
' per row keyed on numero. An Excel sheet can replace the whole table, and the delete buttons
' remove tables or the last loaded cycle and then clear controls on the form inicial. Every
' handler shares one ADO connection and one command: it sets ruta and the connection string,
' opens, runs its statements and closes before it returns.
Imports System.IO
Imports ADODB
Imports System.Data.OleDb
Imports System.Threading
Imports Microsoft
Imports Microsoft.Office.Interop
Imports System.Text.RegularExpressions
Imports System.Runtime.InteropServices

Public Class mantenedorCentrodeCosto
    ''' <summary>
    ''' Application folder. Each handler sets it again before building the connection string, so no
    ''' handler depends on another having run first.
    ''' </summary>
    Dim ruta As String
    Dim ccn As New ADODB.Connection
    Dim com As New ADODB.Command
    Public lector As Recordset
    Public recorre_carga As Recordset
    Dim vector(2) As String
    ''' <summary>
    ''' The one connection every handler uses. Each handler opens it and closes it again before it
    ''' returns, and the Excel load also closes it in its Finally block.
    ''' </summary>
    Dim condbf As New ADODB.Connection
    Dim comdbf As New ADODB.Command
    ''' <summary>
    ''' Loop counter that the load handler uses while copying list items into the combos.
    ''' </summary>
    Dim i As Integer

    ''' <summary>
    ''' Order matters here: the text files are ensured, then the lists are filled, then compara.exe
    ''' runs, then the grids are read, and only then are the combos filled from the lists.
    ''' </summary>
    Private Sub mantenedorCentrodeCosto_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' An empty file is created when it is missing so that the StreamReader below always finds
        ' a file to open, even on first run.
        If Not File.Exists(Application.StartupPath & "\centrocosto.txt") Then
            ' False creates or truncates the file. It is disposed at once, so the result is a
            ' zero-length file.
            Dim swsalida As New StreamWriter(Application.StartupPath & "\centrocosto.txt", False)
            swsalida.Dispose()
        Else

        End If
        If Not File.Exists(Application.StartupPath & "\usuario.txt") Then
            Dim swsalidad As New StreamWriter(Application.StartupPath & "\usuario.txt", False)
            swsalidad.Dispose()
        Else

        End If

        ' CARGA CENTROCOSTO Y USUARIO
        Dim registros As String
        Dim eregistros As String
        ' Each line of the file becomes one ListBox1 item, blank lines included. The reader uses
        ' the system default encoding unless a byte-order mark says otherwise. An empty file
        ' leaves the list empty.
        Dim lectura As New StreamReader(Application.StartupPath & "\centrocosto.txt", System.Text.Encoding.Default, True)
        While lectura.EndOfStream() = False
            registros = lectura.ReadLine()
            ListBox1.Items.Add(registros)
        End While
        lectura.Dispose()
        ' Same load as above, for the user names shown in ListBox2.
        Dim electura As New StreamReader(Application.StartupPath & "\usuario.txt", System.Text.Encoding.Default, True)
        While electura.EndOfStream() = False
            eregistros = electura.ReadLine()
            ListBox2.Items.Add(eregistros)
        End While
        electura.Dispose()
        ' GRILLAS
        Dim dt As DataTable
        Dim da As OleDbDataAdapter
        da = New OleDbDataAdapter

        ' First-run branch. It creates the centroco table and then runs the same compara loop as
        ' the Else branch, so both paths reach the grid queries with a table in place.
        If Not File.Exists(Application.StartupPath & "\centroco.dbf") Then
            ruta = Application.StartupPath
            ' The dBASE ODBC driver treats every .dbf file in the folder as a table, which is why
            ' DefaultDir and SourceDB are both the application folder.
            condbf.ConnectionString = "DefaultDir=" & ruta & ";Driver={Microsoft dBASE Driver (*.dbf)};SourceType=DBF;SourceDB=" & ruta
            condbf.Open()

            ' Table layout that the other handlers rely on: numero holds the phone number and is
            ' the key for every UPDATE, nombre holds the cost center and usuario holds the user.
            comdbf.CommandText = "create table centroco (numero number, nombre varchar(50), usuario varchar(50))"
            comdbf.ActiveConnection = condbf
            comdbf.Execute()
            '...........BUSCAR USUARIO VACIOS Y COMPARAR
            Dim aux As String
            ' Each distinct folio in CARGAS gives one run of compara.exe.
            comdbf.CommandText = "select distinct folio from CARGAS.dbf"
            comdbf.ActiveConnection = condbf
            recorre_carga = comdbf.Execute
            While Not recorre_carga.EOF
                ' Builds a command line with the folder quoted and followed by a trailing
                ' backslash, then the folio. For folder C:\App and folio 123 it reads compara.exe
                ' "C:\App\" 123.
                aux = "compara.exe " & Chr(34) & ruta & "\" & Chr(34) & " " & recorre_carga.Fields("folio").Value.ToString
                ' Shell waits for compara.exe, so the grids below read what it added.
                Shell(aux, AppWinStyle.Hide, True)
                ' Adds one second after each run, so N distinct folios make the load take at least
                ' N seconds.
                System.Threading.Thread.Sleep(1000)
                recorre_carga.MoveNext()
            End While

        Else
            ruta = Application.StartupPath
            condbf.ConnectionString = "DefaultDir=" & ruta & ";Driver={Microsoft dBASE Driver (*.dbf)};SourceType=DBF;SourceDB=" & ruta
            condbf.Open()

            '...........BUSCAR USUARIO VACIOS Y COMPARAR

            Dim aux As String
            ' Same compara loop as the first-run branch, for a table that already exists.
            comdbf.CommandText = "select distinct folio from CARGAS.dbf"
            comdbf.ActiveConnection = condbf
            recorre_carga = comdbf.Execute
            While Not recorre_carga.EOF
                aux = "compara.exe " & Chr(34) & ruta & "\" & Chr(34) & " " & recorre_carga.Fields("folio").Value.ToString
                Shell(aux, AppWinStyle.Hide, True)
                System.Threading.Thread.Sleep(1000)
                recorre_carga.MoveNext()
            End While
        End If

        'CARGO PRIMERA GRILLA
        Dim ds As New DataSet("MyTable")
        ' The first grid's column order is numero, nombre, usuario. The cost-center save reads
        ' column 0 as numero and column 1 as nombre, so this order must not change.
        comdbf.CommandText = "select numero as [CELULAR],nombre as [CENTRO DE COSTO],USUARIO from CENTROCO.DBF"
        comdbf.ActiveConnection = condbf
        lector = comdbf.Execute
        ' This OleDbDataAdapter.Fill overload copies the rows of an ADO Recordset into a
        ' DataTable. The grid then holds data that no longer needs the connection.
        da.Fill(ds, lector, "MyTable")
        dt = ds.Tables(0)
        grid.DataSource = dt

        'CARGO SEGUNDA GRILLA
        Dim dsss As New DataSet("MyTable2")
        ' The second grid's column order is numero, usuario, nombre. The user save reads column 1
        ' as usuario, so the order differs from the first grid on purpose.
        comdbf.CommandText = "select numero as [CELULAR] ,USUARIO,nombre as [CENTRO DE COSTO] from CENTROCO.DBF"
        comdbf.ActiveConnection = condbf
        lector = comdbf.Execute
        da.Fill(dsss, lector, "MyTable2")
        dt = dsss.Tables(0)
        grid2.DataSource = dt

        ' Safe to close here because both grids are bound to filled DataTables, not to live
        ' recordsets.
        condbf.Close()

        ' CARGO COMBO1
        For i = 0 To ListBox1.Items.Count - 1
            ComboBox1.Items.Add(ListBox1.Items(i))
        Next
        'CARGO COMBO2
        For i = 0 To ListBox2.Items.Count - 1
            ComboBox2.Items.Add(ListBox2.Items(i))
        Next
        ' Shows the row counts of the two grids just bound.
        Label6.Text = "Número de Registros:" & grid.RowCount.ToString
        Label7.Text = "Número de Registros:" & grid2.RowCount.ToString
        Cursor = Cursors.Default
    End Sub


    '*********************************CENTROS DE COSTOS *******************************
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' Trim rejects blank or space-only input, but the untrimmed text is what gets written and
        ' listed.
        If Trim(TextBox1.Text) <> "" Then
            ' True appends, so earlier names in centrocosto.txt are kept. The same text is written
            ' to the file and added to ListBox1, which keeps the two identical.
            Dim swsalida As New StreamWriter(Application.StartupPath & "\centrocosto.txt", True)

            swsalida.WriteLine(TextBox1.Text) ' Escribe en el Buffer
            ListBox1.Items.Add(TextBox1.Text)
            swsalida.Dispose() ' Cierre la Instancia y Limpia el Buffer

            ' Rebuilds ComboBox1 from the list so the new name can be picked right away.
            actualizaCombo()
        Else
            MessageBox.Show("Campo Vacío")
        End If
    End Sub
    ''' <summary>
    ''' Clears ComboBox1 and refills it from ListBox1, so the combo always mirrors the list,
    ''' duplicates included.
    ''' </summary>
    Private Sub actualizaCombo()
        ComboBox1.Items.Clear()
        For j = 0 To ListBox1.Items.Count - 1
            ComboBox1.Items.Add(ListBox1.Items(j))
        Next
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click

        ' SelectedIndex is -1 when nothing is selected. The string "-1" is converted to a number
        ' for the comparison.
        If ListBox1.SelectedIndex <> "-1" Then
            Dim item As String = ""
            Dim indice As Integer
            ' The selected indices are copied into an array before any removal, so the loop does
            ' not run over a collection that is changing.
            For Each indice In ListBox1.SelectedIndices.Cast(Of Integer).ToArray()
                item = ListBox1.Items.Item(indice)
                ListBox1.Items.RemoveAt(indice)
            Next
            ListBox1.Update()
            ' False rewrites centrocosto.txt from whatever remains in ListBox1, so the file
            ' matches the list after the removal.
            Dim swsalida As New StreamWriter(Application.StartupPath & "\centrocosto.txt", False)
            For j = 0 To ListBox1.Items.Count - 1

                swsalida.WriteLine(ListBox1.Items(j)) ' Escribe en el Buffer
            Next
            swsalida.Dispose() ' Cierre la Instancia y Limpia el Buffer

            actualizaCombo()
        Else
            MessageBox.Show("Sin Seleccion")
        End If

    End Sub
    '*********************************USUARIO *******************************
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        Cursor.Current = Cursors.WaitCursor

        ruta = Application.StartupPath
        condbf.ConnectionString = "DefaultDir=" & ruta & ";Driver={Microsoft dBASE Driver (*.dbf)};SourceType=DBF;SourceDB=" & ruta

        ' Creates the table when it is missing so the UPDATEs below have a target. On this path
        ' the connection is opened and closed, then opened again below.
        If Not File.Exists(Application.StartupPath & "\centroco.dbf") Then
            condbf.Open()
            comdbf.CommandText = "create table centroco (numero number, nombre varchar(50), usuario varchar(50))"
            comdbf.ActiveConnection = condbf
            comdbf.Execute()
            condbf.Close()
        Else

        End If
        condbf.Open()
        ' One UPDATE per grid row. Rows are matched on numero, so a number that appears twice in
        ' the table gets the nombre of the last grid row with that number.
        For j = 0 To grid.Rows.Count - 1
            ruta = Application.StartupPath
            ' Doubling single quotes keeps names inside the SQL literal, so O'Brien is sent as
            ' 'O''Brien'. Column 0 goes in without quotes, so it must hold a number.
            ' Convert.ToString turns an empty cell into an empty string.
            comdbf.CommandText = "update centroco set nombre = ('" & Convert.ToString(grid.Item(1, j).Value).Replace("'", "''") & "') where numero = " & grid.Item(0, j).Value
            comdbf.ActiveConnection = condbf
            comdbf.Execute()
        Next
        Dim da As OleDbDataAdapter
        da = New OleDbDataAdapter
        'Establecimiento de la fuente de datos.
        Dim ds As New DataSet("MyTable2")
        ' Only the second grid is reloaded, so it shows the saved cost centers. The first grid
        ' keeps its own DataTable.
        comdbf.CommandText = "select numero as [CELULAR] ,USUARIO,nombre as [CENTRO DE COSTO] from CENTROCO.DBF"
        comdbf.ActiveConnection = condbf
        lector = comdbf.Execute


        da.Fill(ds, lector, "MyTable2")
        Dim dt As DataTable = ds.Tables(0)

        grid2.DataSource = dt
        condbf.Close()
        Cursor = Cursors.Default
        MessageBox.Show("Datos Guardados", "Aviso", MessageBoxButtons.OK, MessageBoxIcon.Information)
        grid2.Refresh()

    End Sub

    ''' <summary>
    ''' Writes the combo text into column 1, nombre, of every row that has a selected cell. Several
    ''' selected cells in one row write the same value again. Nothing reaches the table until the
    ''' cost-center save runs.
    ''' </summary>
    Private Sub ComboBox1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBox1.SelectedIndexChanged
        For cont = 0 To grid.SelectedCells.Count - 1
            grid.Item(1, grid.SelectedCells.Item(cont).RowIndex).Value = ComboBox1.Text
        Next
    End Sub

    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        ' Adds a user name the same way Button1_Click adds a cost center, using usuario.txt and
        ' ListBox2.
        If Trim(TextBox2.Text) <> "" Then
            Dim swsalida As New StreamWriter(Application.StartupPath & "\usuario.txt", True)

            swsalida.WriteLine(TextBox2.Text) ' Escribe en el Buffer
            ListBox2.Items.Add(TextBox2.Text)
            swsalida.Dispose() ' Cierre la Instancia y Limpia el Buffer

            actualizaCombo2()
        Else
            MessageBox.Show("Campo Vacío")
        End If
    End Sub
    ''' <summary>
    ''' Clears ComboBox2 and refills it from ListBox2 so the combo mirrors the user list.
    ''' </summary>
    Private Sub actualizaCombo2()
        ComboBox2.Items.Clear()
        For j = 0 To ListBox2.Items.Count - 1
            ComboBox2.Items.Add(ListBox2.Items(j))
        Next
    End Sub

    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button6.Click
        ' Removes the selected users and rewrites usuario.txt from what remains, in the same way
        ' as the cost-center removal.
        If ListBox2.SelectedIndex <> "-1" Then
            Dim item As String = ""
            Dim indice As Integer
            For Each indice In ListBox2.SelectedIndices.Cast(Of Integer).ToArray()
                item = ListBox2.Items.Item(indice)
                ListBox2.Items.RemoveAt(indice)
            Next
            ListBox1.Update()
            ' False truncates usuario.txt before every remaining ListBox2 item is written back.
            Dim swsalida As New StreamWriter(Application.StartupPath & "\usuario.txt", False)
            For j = 0 To ListBox2.Items.Count - 1

                swsalida.WriteLine(ListBox2.Items(j)) ' Escribe en el Buffer
            Next
            swsalida.Dispose() ' Cierre la Instancia y Limpia el Buffer

            actualizaCombo2()
        Else
            MessageBox.Show("Sin Seleccion")
        End If

    End Sub

    ''' <summary>
    ''' Saves the user column of the second grid to centroco. It works like the cost-center save but
    ''' updates usuario.
    ''' </summary>
    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        Cursor.Current = Cursors.WaitCursor
        ruta = Application.StartupPath
        condbf.ConnectionString = "DefaultDir=" & ruta & ";Driver={Microsoft dBASE Driver (*.dbf)};SourceType=DBF;SourceDB=" & ruta

        ' When centroco.dbf is missing the user is told so, and then an empty table is created so
        ' the UPDATEs have a target.
        If Not File.Exists(Application.StartupPath & "\centroco.dbf") Then
            MessageBox.Show("No existe Archivo")
            condbf.Open()
            comdbf.CommandText = "create table centroco (numero number, nombre varchar(50), usuario varchar(50))"
            comdbf.ActiveConnection = condbf
            comdbf.Execute()
            condbf.Close()
        Else

        End If
        condbf.Open()
        For j = 0 To grid2.Rows.Count - 1
            ruta = Application.StartupPath
            ' In the second grid, column 1 is usuario and column 0 is numero, as the column order
            ' set at load requires.
            comdbf.CommandText = "update centroco set usuario = ('" & Convert.ToString(grid2.Item(1, j).Value).Replace("'", "''") & "') where numero = " & grid2.Item(0, j).Value
            comdbf.ActiveConnection = condbf
            comdbf.Execute()
        Next
        Dim da As OleDbDataAdapter
        da = New OleDbDataAdapter
        'Establecimiento de la fuente de datos.
        Dim ds As New DataSet("MyTable")
        ' Reloads the first grid so it shows the saved users next to the cost centers.
        comdbf.CommandText = "select numero as [CELULAR],nombre as [CENTRO DE COSTO],USUARIO from CENTROCO.DBF"
        comdbf.ActiveConnection = condbf
        lector = comdbf.Execute


        da.Fill(ds, lector, "MyTable")
        Dim dt As DataTable = ds.Tables(0)

        grid.DataSource = dt
        condbf.Close()
        Cursor = Cursors.Default
        MessageBox.Show("Datos Guardados", "Aviso", MessageBoxButtons.OK, MessageBoxIcon.Information)

    End Sub

    ''' <summary>
    ''' Writes the ComboBox2 text into the usuario column of every row that has a selected cell in
    ''' the second grid. It stays in the grid until the user save runs.
    ''' </summary>
    Private Sub ComboBox2_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox2.SelectedIndexChanged
        For cont = 0 To grid2.SelectedCells.Count - 1
            grid2.Item(1, grid2.SelectedCells.Item(cont).RowIndex).Value = ComboBox2.Text
        Next
    End Sub

    '*********************************VALIDAR ARCHIVO***********************************
    Function validarExcel(ByVal HojaExcel As Excel.Worksheet)
        ' Excel rows are 1-based, so the scan starts at row 1.
        Dim Fila As Double = 1
        Dim patron As New Regex("[a-z]|[A-Z]") 'expersion regular
        Dim bandera As Boolean
        ' Row 1 is treated as data, so a header with letters rejects the sheet. The scan stops at
        ' the first empty cell in column 1, the same place the load loop stops. ASCII letters and
        ' any cell that is not a number (such as 91-111) reject, since the load converts each cell
        ' to a number. A sheet whose first cell is empty returns True with nothing checked.
        Do While CStr(HojaExcel.Cells(Fila, 1).value) <> ""

            ' Or, unlike OrElse, always runs both tests. A cell is rejected when it has a letter
            ' or when it is not numeric.
            bandera = patron.IsMatch(HojaExcel.Cells(Fila, 1).value) Or Not IsNumeric(HojaExcel.Cells(Fila, 1).value) 'evaluamos
            If bandera = True Then
                Return False 'caracteres invalidos
            Else
                Fila = Fila + 1
            End If
        Loop
        Return True

    End Function

    ''' <summary>
    ''' Releases one COM reference held by the runtime wrapper. Setting obj to Nothing clears only
    ''' this ByVal parameter, so callers clear their own variables. GC.Collect in Finally runs
    ''' whether or not the release threw.
    ''' </summary>
    Private Sub releaseObject(ByVal obj As Object)
        Try
            System.Runtime.InteropServices.Marshal.ReleaseComObject(obj)
            obj = Nothing
        Catch ex As Exception
            obj = Nothing

        Finally
            GC.Collect()
        End Try
    End Sub
    '*********************CARGA*********************************************************
    Private Sub Button8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button8.Click
        ' Filter index 1 shows .xls files and index 2 shows .xlsx files.
        OpenFileDialog1.Filter = "Libro de Microsoft Excel (*.xls)|*.xls|Libro de Microsoft Excel 2007 (*.xlsx)|*.xlsx"
        OpenFileDialog1.Title = "Seleccione Archivo"
        OpenFileDialog1.FileName = ""
        ' TextBox3 changes only when the user confirms. The load reads its path from TextBox3, so
        ' a path typed there by hand works too.
        If OpenFileDialog1.ShowDialog() = DialogResult.OK Then
            TextBox3.Text = OpenFileDialog1.FileName
        End If
    End Sub

    Private Sub Button7_Click(ByVal sender As Object, ByVal e As System.EventArgs)

        ruta = Application.StartupPath
        condbf.ConnectionString = "DefaultDir=" & ruta & ";Driver={Microsoft dBASE Driver (*.dbf)};SourceType=DBF;SourceDB=" & ruta
        condbf.Open()

        comdbf.CommandText = "select nombre,usuario from centroco"
        comdbf.ActiveConnection = condbf
        Dim LRDASOL As ADODB.Recordset = comdbf.Execute

        Dim da As OleDbDataAdapter
        da = New OleDbDataAdapter

        Dim ds As New DataSet("MyTable")
        da.Fill(ds, LRDASOL, "MyTable")
        Dim dt As DataTable = ds.Tables(0)
        grid.DataSource = dt
        grid.Refresh()

        condbf.Close()
    End Sub

    ''' <summary>
    ''' Replaces the whole centroco table with the rows of the first sheet of the chosen workbook.
    ''' It then runs compara.exe, reports how many phone numbers the file did not cover, and merges
    ''' any new names into the two text files.
    ''' </summary>
    Private Sub Button7_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button7.Click
        '     VALIDANDO EXISTENCIA DE ARCHIVO
        If File.Exists(TextBox3.Text) Then
            Cursor.Current = Cursors.WaitCursor
            Dim aplicacion As Excel.Application
            Dim libro As Excel.Workbook
            Dim hoja As Excel.Worksheet
            Dim filas As Integer
            Dim da As OleDbDataAdapter

            da = New OleDbDataAdapter
            'definiendo variables de columnas

            Dim celular As String
            Dim columna2 As String
            Dim columna3 As String
            Dim archivo As String
            Dim cargahc As String

            ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
            ' COPIANDO ARCHIVO PARA RESPALDO
            ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
            archivo = Application.StartupPath & "\masiva" & Path.GetExtension(TextBox3.Text)
            ' Excel opens this copy, not the chosen file, under the chosen file's extension. Each
            ' load overwrites masiva.xls or masiva.xlsx.
            System.IO.File.Copy(TextBox3.Text, archivo, True)
            ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
            ' CREACION DE REFERENCIA DE EXCEL Y ABRIR ARCHIVO
            ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''

            aplicacion = New Excel.ApplicationClass
            ' Excel is started hidden through COM interop. The Finally block below quits it and
            ' releases it whether or not the load succeeds.
            libro = aplicacion.Workbooks.Open(archivo)
            ' Sheets is 1-based, so index 1 is the first sheet in the workbook.
            hoja = libro.Sheets(1) 'referenciando primera hoja de libro, contador primera hoja =1

            '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
            ' VALIDACION DE ARCHIVO FOLIO COLUMNA 1 INTEGER
            ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
            Try
            ' Validation runs before centroco is touched, so a rejected sheet leaves the existing
            ' table and grids as they were.
            If validarExcel(hoja) Then
                Label3.Text = "Archivo Cargado:" & OpenFileDialog1.FileName
                ruta = Application.StartupPath
                condbf.ConnectionString = "DefaultDir=" & ruta & ";Driver={Microsoft dBASE Driver (*.dbf)};SourceType=DBF;SourceDB=" & ruta
                condbf.Open()
                ' The old table file is deleted and created again empty, so each load replaces
                ' every row instead of merging with them.
                System.IO.File.Delete(Application.StartupPath & "\centroco.dbf")
                comdbf.CommandText = "create table centroco (numero number, nombre varchar(50), usuario varchar(50))"
                comdbf.ActiveConnection = condbf
                comdbf.Execute()

                ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
                ' CICLO DE CARGA 
                ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''

                '-------------------------------------------------------------------------------------------------------------------
                filas = 1
                ' Stops at the first empty cell in column 1, the same rule validarExcel uses, so
                ' every row inserted here has already been checked.
                Do While CStr(hoja.Cells(filas, 1).value) <> ""

                    ' Columns 1 to 3 map to numero, nombre and usuario. Values are turned into
                    ' strings when assigned.
                    celular = hoja.Cells(filas, 1).value
                    columna2 = hoja.Cells(filas, 2).value
                    columna3 = hoja.Cells(filas, 3).value
                    ' An empty Excel cell comes back as Nothing, and the string would then be
                    ' Nothing. Resetting it to "" lets the Replace calls in the insert run.
                    If columna2 Is Nothing Then
                        columna2 = ""
                    End If
                    If columna3 Is Nothing Then
                        columna3 = ""
                    End If
                    ' CDbl turns the phone text back into a number, so a cell with 912345678 is
                    ' stored as numero 912345678. Text columns get their single quotes doubled, as
                    ' in the grid saves.
                    comdbf.CommandText = "insert into centroco(numero,nombre,usuario) values(" & CDbl(celular) & ",'" & columna2.Replace("'", "''") & "','" & columna3.Replace("'", "''") & "')"
                    comdbf.ActiveConnection = condbf
                    comdbf.Execute()

                    ' When the loop ends, filas is one past the last data row, so filas - 1 is the
                    ' number of rows inserted. For example, rows 1 to 10 leave filas at 11, which
                    ' means 10 rows.
                    filas = filas + 1
                Loop
                '-------------------------------------------------------------------------------------------------------------------------

                ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
                ' GENERAcion DE COMPARA
                ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
                cargahc = "compara.exe " & Chr(34) & ruta & "\" & Chr(34)
                ' Here compara.exe gets only the folder and no folio, unlike the per-folio runs at
                ' load.
                Shell(cargahc, AppWinStyle.Hide, True)
                System.Threading.Thread.Sleep(1000)

                ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
                ' CARGANDO EDITOR DE CENTROS DE COSTO
                ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
                Dim dt As DataTable
                Dim ds As DataSet
                'Establecimiento de la fuente de datos.

                comdbf.CommandText = "select numero as [Celular],nombre as [Centro de Costo],usuario from CENTROCO.DBF"
                comdbf.ActiveConnection = condbf
                lector = comdbf.Execute
                ds = New DataSet("MyTable")
                da.Fill(ds, lector, "MyTable")
                dt = ds.Tables(0)
                grid.DataSource = dt
                grid.Refresh()
                ' Subtracting the inserted count from the grid's row count gives the rows that
                ' appeared in the table beyond the sheet's rows. For example, 10 inserted and 13
                ' shown reports 3 numbers to assign by hand.
                If (grid.RowCount - (filas - 1)) = 0 Then
                    MessageBox.Show("Todos los Celulares fueron asociados", "Mantenedor", MessageBoxButtons.OK, MessageBoxIcon.Information)

                Else

                    MessageBox.Show("Existen " & grid.RowCount - (filas - 1) & " Celulares no considerados en su Archivo de Carga Masiva los que deberá asociar manualmente", "Mantenedor", MessageBoxButtons.OK, MessageBoxIcon.Information)

                End If

                'CARGO SEGUNDA GRILLA
                'CARGANDO EDITOR DE USUARIOS SEGUNDA GRILLA

                Dim ds2 As New DataSet("MyTable2")
                comdbf.CommandText = "select numero as [Celular],usuario,nombre as [Centro de Costo] from CENTROCO.DBF"
                comdbf.ActiveConnection = condbf
                lector = comdbf.Execute
                da.Fill(ds2, lector, "MyTable2")
                dt = ds2.Tables(0)

                grid2.DataSource = dt
                grid2.Refresh()
                ' CENTROCOSTO
                comdbf.CommandText = "select distinct nombre from CENTROCO.DBF"
                comdbf.ActiveConnection = condbf
                lector = comdbf.Execute
                ' True appends; a name that ListBox1, read from centrocosto.txt, already holds is
                ' not written again.
                Dim swsalida As New StreamWriter(Application.StartupPath & "\centrocosto.txt", True)
                While Not lector.EOF

                    ' ListBox1 still holds the names from before this load, so only names new to
                    ' the file get appended. The query is distinct, so a name is not written twice
                    ' in one load.
                    If Not ListBox1.Items.Contains(lector.Fields("nombre").Value.ToString) Then swsalida.WriteLine(lector.Fields("nombre").Value.ToString) ' Escribe en el Buffer

                    lector.MoveNext()
                End While
                swsalida.Dispose() ' Cierre la Instancia y Limpia el Buffer

                ' USUARIO
                comdbf.CommandText = "select distinct USUARIO from CENTROCO.DBF"
                comdbf.ActiveConnection = condbf
                lector = comdbf.Execute
                Dim swsalida2 As New StreamWriter(Application.StartupPath & "\usuario.txt", True)
                While Not lector.EOF

                    If Not ListBox2.Items.Contains(lector.Fields("usuario").Value.ToString) Then swsalida2.WriteLine(lector.Fields("usuario").Value.ToString) ' Escribe en el Buffer

                    lector.MoveNext()
                End While
                swsalida2.Dispose() ' Cierre la Instancia y Limpia el Buffer

                'CARGO LISTBOX1 Y LISTBOX2
                Dim registros As String
                Dim eregistros As String
                Dim lectura As New StreamReader(Application.StartupPath & "\centrocosto.txt", System.Text.Encoding.Default, True)
                ' The lists are cleared and read back from the files, so they now include the
                ' names just appended.
                ListBox1.Items.Clear()
                While lectura.EndOfStream() = False
                    registros = lectura.ReadLine()
                    ListBox1.Items.Add(registros)
                End While
                ListBox1.Refresh()
                lectura.Dispose()
                Dim electura As New StreamReader(Application.StartupPath & "\usuario.txt", System.Text.Encoding.Default, True)
                ListBox2.Items.Clear()
                While electura.EndOfStream() = False
                    eregistros = electura.ReadLine()
                    ListBox2.Items.Add(eregistros)
                End While
                ListBox2.Refresh()
                electura.Dispose()

                ' Closing here on the success path is why the Finally block checks the state
                ' before closing.
                condbf.Close()
                ' The combos are rebuilt from the reloaded lists so new names can be picked.
                actualizaCombo()
                actualizaCombo2()
                Label6.Text = "Número de Registros:" & grid.RowCount.ToString
                Label7.Text = "Número de Registros:" & grid2.RowCount.ToString
                MessageBox.Show("Datos Cargados", "Aviso", MessageBoxButtons.OK, MessageBoxIcon.Information)

            Else
                MessageBox.Show("Archivo no Corresponde. La columna Celular contiene caracter inválido.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)

            End If

            Finally
            ' The connection can be open or closed at this point. The invalid-sheet path never
            ' opened it, and the success path closed it, so it is closed only when still open.
            If Not condbf.State = ADODB.ObjectStateEnum.adStateClosed Then condbf.Close()
            ' Excel is told to quit before its COM objects are released. The workbook and sheet
            ' are released last.
            aplicacion.Application.Quit()
            releaseObject(aplicacion)
            aplicacion = Nothing
            releaseObject(libro)
            releaseObject(hoja)
            Cursor = Cursors.Default
            End Try
        Else
            ' OTRO CASO ARCHIVO NO EXISTE
            MessageBox.Show("Archivo no Existe", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End If
    End Sub


    Private Sub Button9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button9.Click
        ' Closes only this form.
        Me.Close()
    End Sub

    '*********************Base de Datos ********************************************

    Private Sub Button12_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button12.Click
        ' Resets everything after the user confirms. It deletes the load and history tables and
        ' the text files, clears this form and inicial, and then closes this form.
        If MessageBox.Show("Está seguro que desea eliminar?", "Eliminar", MessageBoxButtons.OKCancel) = DialogResult.OK Then
            Cursor.Current = Cursors.WaitCursor
            ' This local ruta hides the field of the same name for the rest of this handler.
            Dim ruta As Object

            ruta = Application.StartupPath
            ' base.dbf is deleted and created again empty, with the schema below, only if it
            ' already existed. When it is absent nothing is created.
            If File.Exists(ruta & "\base.dbf") Then
                System.IO.File.Delete(ruta & "\base.dbf")
                If Not File.Exists(Application.StartupPath & "\base.dbf") Then
                    condbf.ConnectionString = "DefaultDir=" & ruta & ";Driver={Microsoft dBASE Driver (*.dbf)};SourceType=DBF;SourceDB=" & ruta
                    condbf.Open()
                    ' Column layout of the base table. The history table below is created with the
                    ' same layout.
                    comdbf.CommandText = "CREATE TABLE base (NOMBRE VARCHAR(50), CODIGO NUMBER,FOLIO NUMBER, RUT VARCHAR(15), CELULAR NUMBER, CICLO NUMBER,GRUPO VARCHAR(55) ,ITEM VARCHAR(50), PLAN VARCHAR(3), CONCEPTO VARCHAR(50), DISCADO VARCHAR(12) NULL, DESTINO VARCHAR(20) NULL, FECHA_LLAM VARCHAR(9), HORA_LLAM VARCHAR(8) ,HORARIO VARCHAR(1), DURAC VARCHAR(20) NULL, VALOR NUMBER,DESCUE NUMBER, SOBRECA NUMBER)"
                    comdbf.ActiveConnection = condbf
                    comdbf.Execute()
                    condbf.Close()

                End If

            End If
            ' centroco.dbf is deleted but not created again. The load and the Excel import create
            ' it when needed.
            If File.Exists(ruta & "\centroco.dbf") Then 'ELIMINA BASE DE CENTROCOSTO
                System.IO.File.Delete(ruta & "\centroco.dbf")
            End If
            ' historia.dbf gets the same delete-and-recreate treatment as base.dbf.
            If File.Exists(ruta & "\historia.dbf") Then 'ELIMINA BASE DE HISTORIQUE 

                System.IO.File.Delete(ruta & "\historia.dbf")
                If Not File.Exists(Application.StartupPath & "\historia.dbf") Then
                    condbf.ConnectionString = "DefaultDir=" & ruta & ";Driver={Microsoft dBASE Driver (*.dbf)};SourceType=DBF;SourceDB=" & ruta
                    condbf.Open()
                    comdbf.CommandText = "CREATE TABLE historia (NOMBRE VARCHAR(50), CODIGO NUMBER,FOLIO NUMBER, RUT VARCHAR(15), CELULAR NUMBER, CICLO NUMBER,GRUPO VARCHAR(55) ,ITEM VARCHAR(50), PLAN VARCHAR(3), CONCEPTO VARCHAR(50), DISCADO VARCHAR(12) NULL, DESTINO VARCHAR(20) NULL, FECHA_LLAM VARCHAR(9), HORA_LLAM VARCHAR(8) ,HORARIO VARCHAR(1), DURAC VARCHAR(20) NULL, VALOR NUMBER,DESCUE NUMBER, SOBRECA NUMBER)"
                    comdbf.ActiveConnection = condbf
                    comdbf.Execute()
                    condbf.Close()
                End If
            End If
            ' Deleting the list files is enough, because the form load creates them again empty.
            If File.Exists(ruta & "\usuario.txt") Then 'ELIMINA ARCHIVO DE USUARIOS
                System.IO.File.Delete(ruta & "\usuario.txt")
            End If
            If File.Exists(ruta & "\centrocosto.txt") Then 'ELIMINA ARCHIVO DE CENTRO DE COSTO
                System.IO.File.Delete(ruta & "\centrocosto.txt")
            End If

            '''''''''''''''''''''''''''''''''''''''
            ' Eliminando textos de Mantenedor y Interfaz
            ''''''''''''''''''''''''''''''''''''''
            inicial.Label5.Text = ""
            ' Clears the labels and combos on the form inicial, which show loaded data, along with
            ' this form's counters and combos.
            inicial.Label2.Text = ""
            Label7.Text = ""
            Label6.Text = ""
            inicial.Label3.Text = ""
            inicial.ComboBox1.Items.Clear()
            inicial.ComboBox2.Items.Clear()
            ComboBox1.Items.Clear()
            ComboBox2.Items.Clear()
            ' Removes the grid columns before the rows are removed below.
            grid2.Columns.Clear()
            grid.Columns.Clear()
            grid2.Columns.Clear()
            grid.Columns.Clear()
            ' ELIMINAR DATOS DE GRILLAS

            Dim cont As Integer
            ' Rows are removed from the last index down to 0 so each index is still valid when
            ' RemoveAt runs.
            cont = grid2.Rows.Count
            If cont > 0 Then
                Dim j As Integer
                For j = cont - 1 To 0 Step -1
                    grid2.Rows.RemoveAt(j)
                Next
            End If
            cont = grid.Rows.Count
            If cont > 0 Then
                Dim k As Integer
                For k = cont - 1 To 0 Step -1
                    grid.Rows.RemoveAt(k)
                Next
            End If
            '''''''''''''''''''
            ' Se cargan centros de costos desordenados de cargas
            '''''''''''''''''''
            condbf.ConnectionString = "DefaultDir=" & ruta & ";Driver={Microsoft dBASE Driver (*.dbf)};SourceType=DBF;SourceDB=" & ruta
            condbf.Open()

            ' Each distinct folio is also the name of a file in the folder, and each file that
            ' exists is deleted. CARGAS has to be read here, before cargas.dbf itself is deleted
            ' below.
            comdbf.CommandText = "select distinct folio from CARGAS.dbf"
            comdbf.ActiveConnection = condbf
            recorre_carga = comdbf.Execute
            While Not recorre_carga.EOF
                If File.Exists(ruta & "\" & recorre_carga.Fields("folio").Value.ToString) Then
                    System.IO.File.Delete(ruta & "\" & recorre_carga.Fields("folio").Value.ToString)
                End If


                recorre_carga.MoveNext()
            End While
            condbf.Close()
            ' The load table is deleted last, after its folios have been used to find the files.
            If File.Exists(ruta & "\cargas.dbf") Then
                System.IO.File.Delete(ruta & "\cargas.dbf")
            End If
            ListBox1.Items.Clear()
            ListBox2.Items.Clear()
            Cursor = Cursors.Default
            MessageBox.Show("Datos Eliminados, Bases Inicializadas, El Mantenedor debe Cerrarse", "Aviso", MessageBoxButtons.OK, MessageBoxIcon.Information)
            ' The form closes after the reset, as the message tells the user.
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' Undoes the last loaded cycle with borrar.exe and then rebuilds the cycle and code combos on
    ''' the form inicial from what is left in CARGAS.
    ''' </summary>
    Private Sub Button11_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button11.Click
        Dim ciclo As String
        Dim registros As Recordset
        Dim aux As String
        Dim auxc, dir, ruta, carga As String
        If MessageBox.Show("Está seguro que desea eliminar?", "Eliminar", MessageBoxButtons.OKCancel) = DialogResult.OK Then
            Cursor.Current = Cursors.WaitCursor
            ' ELIMINAR ULTINO CICLO

            ruta = Application.StartupPath
            condbf.ConnectionString = "DefaultDir=" & ruta & ";Driver={Microsoft dBASE Driver (*.dbf)};SourceType=DBF;SourceDB=" & ruta

            condbf.Open()
            comdbf.CommandText = "select ciclo from CARGAS"
            comdbf.ActiveConnection = condbf
            registros = comdbf.Execute
            ' The ciclo of the last row of CARGAS, the last file loaded, is passed to borrar.exe.
            ' When CARGAS has no rows, nothing is deleted and the user is told so.
            If (Not registros.EOF) Then
                ' Do...Loop Until runs at least once, which is safe here because EOF was checked
                ' just before. The loop keeps overwriting ciclo, so the last row's value is what
                ' remains.
                Do : ciclo = registros.Fields("ciclo").Value.ToString : registros.MoveNext() : Loop Until registros.EOF
                condbf.Close()
                ' Both arguments are quoted. For folder C:\App and cycle 130512 the command is
                ' borrar.exe "C:\App" "130512".
                dir = Chr(34) & ruta & Chr(34)
                auxc = Chr(34) & ciclo & Chr(34)
                carga = "borrar.exe " & dir & " " & auxc
                ' The third argument makes Shell wait until borrar.exe exits. Because of that, the
                ' queries below read what it left behind.
                Shell(carga, AppWinStyle.Hide, True)

                ''''''''''''''''''''''''''''
                ' Se Carga nuevamente ComboBox1

                condbf.ConnectionString = "DefaultDir=" & ruta & ";Driver={Microsoft dBASE Driver (*.dbf)};SourceType=DBF;SourceDB=" & ruta
                condbf.Open()

                ' Each distinct ciclo and folio pair left in CARGAS becomes one entry in
                ' inicial.ComboBox1, with the folio and the formatted cycle text.
                comdbf.CommandText = "select distinct ciclo, folio from CARGAS"
                comdbf.ActiveConnection = condbf
                registros = comdbf.Execute
                inicial.ComboBox1.Items.Clear()
                aux = ""
                While Not registros.EOF
                    ' The first two characters of the ciclo pick the day prefix, and the rest is
                    ' split into two-character parts. For example, 130512 gives 18/05/12 and
                    ' 200512 gives 25/05/12. These two branches need at least six characters, or
                    ' Substring throws.
                    If registros.Fields("ciclo").Value.ToString.Substring(0, 2) = "13" Then
                        aux = "18/" & registros.Fields("ciclo").Value.ToString.Substring(2, 2) & "/" & registros.Fields("ciclo").Value.ToString.Substring(4, 2)
                        inicial.ComboBox1.Items.Add(New item(registros.Fields("folio").Value.ToString, aux))
                        registros.MoveNext()
                    ElseIf registros.Fields("ciclo").Value.ToString.Substring(0, 2) = "20" Then
                        aux = "25/" & registros.Fields("ciclo").Value.ToString.Substring(2, 2) & "/" & registros.Fields("ciclo").Value.ToString.Substring(4, 2)
                        inicial.ComboBox1.Items.Add(New item(registros.Fields("folio").Value.ToString, aux))
                        registros.MoveNext()
                    Else
                        ' Any other ciclo reads its parts from index 1 instead, so 70512 gives
                        ' 07/05/12. This branch needs at least five characters.
                        aux = "07/" & registros.Fields("ciclo").Value.ToString.Substring(1, 2) & "/" & registros.Fields("ciclo").Value.ToString.Substring(3, 2)
                        inicial.ComboBox1.Items.Add(New item(registros.Fields("folio").Value.ToString, aux))
                        registros.MoveNext()
                    End If

                End While

                ''''''''''''''''''''''''
                ' Se carga nuevamente ComboBox2

                comdbf.CommandText = "select distinct codigo from CARGAS"
                comdbf.ActiveConnection = condbf
                lector = comdbf.Execute
                inicial.ComboBox2.Items.Clear()
                While Not lector.EOF
                    inicial.ComboBox2.Items.Add(lector.Fields("codigo").Value.ToString)
                    lector.MoveNext()
                End While


                inicial.Label3.Text = "Ultima Información Cargada fue Eliminada"
                condbf.Close()

                Cursor = Cursors.Default
                MessageBox.Show("Datos Eliminados", "Aviso", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Else
                ' Reached when CARGAS has no rows. The connection opened above is closed here as
                ' well.
                MsgBox("Ya se ha Eliminado el último Archivo Cargado, no hay mas Datos para eliminar", MsgBoxStyle.Exclamation, "Mantenedor")
                condbf.Close()

            End If
        End If
    End Sub


    ''' <summary>
    ''' Deletes only historia.dbf. The controls on inicial are cleared only when the file existed,
    ''' but the success message is shown either way.
    ''' </summary>
    Private Sub Button10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button10.Click
        If MessageBox.Show("Está seguro que desea eliminar?", "Eliminar", MessageBoxButtons.OKCancel) = DialogResult.OK Then
            Cursor.Current = Cursors.WaitCursor
            Dim ruta As Object

            ruta = Application.StartupPath

            ' The history table is not created again here, unlike in the full reset.
            If File.Exists(ruta & "\historia.dbf") Then
                System.IO.File.Delete(ruta & "\historia.dbf")
                inicial.ComboBox2.Items.Clear()
                inicial.ComboBox1.Items.Clear()
                inicial.Label2.Text = ""
                inicial.Label3.Text = ""
                inicial.Label5.Text = ""
            End If
            Cursor = Cursors.Default
            MessageBox.Show("Datos Eliminados", "Aviso", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If


    End Sub

End Class
