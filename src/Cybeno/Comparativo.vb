' Builds comparison tables of billing amounts per period from dBASE files in the executable's
' folder, shows them in a grid, prints them as paged reports and exports them to an Excel
' workbook. Load fills the grid with one total per folio and period. Choosing Grupo, SubGrupo or
' Concepto in the combo box clears the grid and refills it broken down by that column, sorted by
' the first column. Every fill opens the shared ADO connection, reads the distinct folios from
' CARGAS.dbf, queries the table each folio names, and closes the connection again. Printing relies
' on field state kept between PrintPage calls, which the menu handlers set before a preview or
' print starts.
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports ADODB
Imports Microsoft.Office.Interop

Public Class Comparativo

    ''' <summary>
    ''' Shared by Load and the combo box handler. Each of them sets a fresh connection string, opens
    ''' it and closes it at the end, since ADO accepts a new ConnectionString only while the
    ''' connection is closed.
    ''' </summary>
    Dim condbf As New ADODB.Connection
    Dim comdbf As New ADODB.Command
    Dim ruta As String
    Dim rs As Recordset
    ''' <summary>
    ''' Holds the distinct folio values from CARGAS.dbf; each value is used as a table name in the
    ''' per-folio aggregate query.
    ''' </summary>
    Dim recorre_carga As Recordset
    ''' <summary>
    ''' Lines still to print in the current report, counting both grid rows and group headings;
    ''' PrintPage adds one per heading and subtracts 34 per finished page.
    ''' </summary>
    Dim conteofilas As Integer
    ''' <summary>
    ''' Grid row count captured when a preview or print starts; PrintPage stops once the row pointer
    ''' reaches it and restores conteofilas from it.
    ''' </summary>
    Dim conteofilas2 As Integer
    ''' <summary>
    ''' Index of the next grid row to print. It is kept between PrintPage calls so each page resumes
    ''' where the previous one stopped, and it is reset to 0 only after the last page.
    ''' </summary>
    Dim reglon As Integer
    ''' <summary>
    ''' Page number shown in the footer; incremented per page, and reset both by the menu handlers
    ''' and after the last page.
    ''' </summary>
    Dim pag As Integer
    Dim centrocosto As String = " "
    Dim tot_neto As Integer = 0
    Dim tot_descuento As Integer = 0
    Dim tot_iva As Integer = 0
    Dim tot_total As Integer = 0
    ''' <summary>
    ''' First-column value of the last printed row. A heading is drawn only when a row's first
    ''' column differs from it, so a group that runs onto the next page gets no new heading there.
    ''' </summary>
    Dim grupo As String = " "
    ''' <summary>
    ''' Read in Load from the table chosen on the inicial form, shown on the labels and printed in
    ''' every page header.
    ''' </summary>
    Dim nombre_empresa As String
    Dim rut_empresa As String
    Dim ii As New modulo.item
    ''' <summary>
    ''' Label for the current breakdown ("TOTAL", "GRUPO", "SubGrupo" or "CONCEPTO"); it selects the
    ''' report title wording and becomes part of the export file name.
    ''' </summary>
    Dim name_tipo As String

    ''' <summary>
    ''' Fills the grid through the same per-folio query pattern as the combo box handler, then reads
    ''' the client header data. Nothing here catches exceptions, so a missing table or no selection
    ''' on the inicial form raises out of Load.
    ''' </summary>
    Private Sub Comparativo_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim procesar As System.Diagnostics.Process
        ' Every running process named compara is terminated before anything is loaded.
        Dim proc() As System.Diagnostics.Process = System.Diagnostics.Process.GetProcessesByName("compara")
        For Each procesar In proc
            procesar.Kill()
        Next

        ruta = Application.StartupPath
        ' The dBASE ODBC driver treats the startup folder as the database and each .dbf file in it
        ' as a table, so CARGAS.dbf and the folio tables must sit in that folder.
        condbf.ConnectionString = "DefaultDir=" & ruta & ";Driver={Microsoft dBASE Driver (*.dbf)};SourceType=DBF;SourceDB=" & ruta
        condbf.Open()

        comdbf.CommandText = "select distinct folio from CARGAS.dbf"
        comdbf.ActiveConnection = condbf
        recorre_carga = comdbf.Execute()
        name_tipo = "TOTAL"

        ' Grid index for the next record. It starts at 0 because the grid is empty when the form
        ' loads, and it keeps counting across folios so the rows of all folios follow one another.
        Dim ct As Integer = 0
        Do While Not recorre_carga.EOF
            ' Sums per period (ciclo) for the table named by the current folio. IVA is 19 percent
            ' of valor plus descue and the total is 119 percent, except for rows of group '09.-
            ' Otros Servicios', which get no IVA and a total of just valor plus descue. For
            ' example, valor 1000 and descue 0 give IVA 190 and TOTAL 1190, or IVA 0 and TOTAL
            ' 1000 in that group.
            comdbf.CommandText = "select 'TOTAL' as TOTAL, ciclo as PERIODO, sum(valor) as [NETO ($)],sum(descue) as [DESCTO ($)],sum(iif(grupo='09.- Otros Servicios',0,((valor+descue)*0.19))) as [IVA ($)],sum(iif(grupo='09.- Otros Servicios',(valor+descue),((valor+descue)*1.19))) as [TOTAL ($)] from " & recorre_carga.Fields.Item("folio").Value.ToString & " group by ciclo"
            comdbf.ActiveConnection = condbf
            rs = comdbf.Execute()
            Do While Not rs.EOF
                ' Adding a row raises RowsAdded, which styles the new last row; ct then addresses
                ' that same row because rows are only ever appended.
                DataGridView1.Rows.Add(1)
                DataGridView1.Rows(ct).Cells(0).Value = rs.Fields("total").Value.ToString

                ' The period text becomes a slash-separated label chosen by its first two
                ' characters. For example, 130512 gives 18/05/12 and 200512 gives 25/05/12; any
                ' other prefix takes characters 1 to 4, so 70512 gives 07/05/12. A period shorter
                ' than six characters in the first two cases, or five in the last, makes Substring
                ' throw.
                If rs.Fields("periodo").Value.ToString.Substring(0, 2) = "13" Then
                    DataGridView1.Rows(ct).Cells(1).Value = "18/" + rs.Fields("periodo").Value.ToString.Substring(2, 2) + "/" + rs.Fields("periodo").Value.ToString.Substring(4, 2)
                ElseIf rs.Fields("periodo").Value.ToString.Substring(0, 2) = "20" Then
                    DataGridView1.Rows(ct).Cells(1).Value = "25/" + rs.Fields("periodo").Value.ToString.Substring(2, 2) + "/" + rs.Fields("periodo").Value.ToString.Substring(4, 2)
                Else
                    DataGridView1.Rows(ct).Cells(1).Value = "07/" + rs.Fields("periodo").Value.ToString.Substring(1, 2) + "/" + rs.Fields("periodo").Value.ToString.Substring(3, 2)
                End If

                ' Amounts are stored as the numbers the query returns; the N0 cell style from
                ' RowsAdded controls only how they appear, while PrintPage and the export read the
                ' raw values.
                DataGridView1.Rows(ct).Cells(2).Value = rs.Fields("neto ($)").Value
                DataGridView1.Rows(ct).Cells(3).Value = rs.Fields("DESCTO ($)").Value
                DataGridView1.Rows(ct).Cells(4).Value = rs.Fields("IVA ($)").Value
                DataGridView1.Rows(ct).Cells(5).Value = rs.Fields("total ($)").Value
                ct += 1
                rs.MoveNext()
            Loop
            recorre_carga.MoveNext()
        Loop
        ' On load the grid holds only the TOTAL rows and user sorting is turned off; the breakdown
        ' handlers switch it back to automatic.
        For Each columnasNOSORT As Object In DataGridView1.Columns
            columnasNOSORT.SortMode = DataGridViewColumnSortMode.NotSortable
        Next

        ' Adding items selects none of them, so SelectedIndexChanged fires only when the user
        ' later picks one.
        Me.ComboBox1.Items.Add("Grupo")
        Me.ComboBox1.Items.Add("SubGrupo")
        Me.ComboBox1.Items.Add("Concepto")

        ' The item selected on the inicial form's first combo box supplies, through its Value, the
        ' table queried for the client data; with nothing selected, SelectedIndex is -1 and Item
        ' throws.
        ii = inicial.ComboBox1.Items.Item(inicial.ComboBox1.SelectedIndex)


        comdbf.CommandText = "select distinct ciclo,folio,rut,nombre from " + ii.Value
        comdbf.ActiveConnection = condbf
        rs = comdbf.Execute()
        ' Only the first record returned is read, so the name and rut come from whichever distinct
        ' row the driver returns first; an empty table leaves the recordset at EOF and reading the
        ' fields throws.
        nombre_empresa = rs.Fields.Item("nombre").Value.ToString()
        rut_empresa = rs.Fields.Item("rut").Value.ToString()
        Label_cliente.Text = nombre_empresa
        Label_rut.Text = rut_empresa
        Label_codigo.Text = inicial.ComboBox2.Text()
        ' Closing here lets the combo box handler set the connection string again and reopen the
        ' connection.
        condbf.Close()
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub SalirToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SalirToolStripMenuItem.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Styles only the last row, which is the row just appended by Rows.Add(1) in the fill loops.
    ''' Columns 2 to 5 get right alignment and the N0 format, a whole number with the current
    ''' culture's group separators.
    ''' </summary>
    Private Sub DataGridView1_RowsAdded(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewRowsAddedEventArgs) Handles DataGridView1.RowsAdded
        DataGridView1.Rows(DataGridView1.Rows.Count - 1).Cells(0).Style.ForeColor = Color.Navy
        DataGridView1.Rows(DataGridView1.Rows.Count - 1).Cells(0).Style.BackColor = Color.AliceBlue
        ' ComboBox1 is still empty while Load fills the grid, so only those rows also get N0 on
        ' column 1.
        If ComboBox1.Text <> "" Then
            DataGridView1.Rows(DataGridView1.Rows.Count - 1).Cells(1).Style.Alignment = DataGridViewContentAlignment.TopRight
            DataGridView1.Rows(DataGridView1.Rows.Count - 1).Cells(1).Style.ForeColor = Color.Navy
            DataGridView1.Rows(DataGridView1.Rows.Count - 1).Cells(1).Style.BackColor = Color.AliceBlue
        Else
            DataGridView1.Rows(DataGridView1.Rows.Count - 1).Cells(1).Style.Alignment = DataGridViewContentAlignment.TopRight
            DataGridView1.Rows(DataGridView1.Rows.Count - 1).Cells(1).Style.Format = "N0"
            DataGridView1.Rows(DataGridView1.Rows.Count - 1).Cells(1).Style.ForeColor = Color.Navy
            DataGridView1.Rows(DataGridView1.Rows.Count - 1).Cells(1).Style.BackColor = Color.AliceBlue
        End If
        DataGridView1.Rows(DataGridView1.Rows.Count - 1).Cells(2).Style.Alignment = DataGridViewContentAlignment.TopRight
        DataGridView1.Rows(DataGridView1.Rows.Count - 1).Cells(2).Style.Format = "N0"
        DataGridView1.Rows(DataGridView1.Rows.Count - 1).Cells(2).Style.ForeColor = Color.Navy
        DataGridView1.Rows(DataGridView1.Rows.Count - 1).Cells(2).Style.BackColor = Color.AliceBlue

        DataGridView1.Rows(DataGridView1.Rows.Count - 1).Cells(3).Style.Alignment = DataGridViewContentAlignment.TopRight
        DataGridView1.Rows(DataGridView1.Rows.Count - 1).Cells(3).Style.Format = "N0"
        DataGridView1.Rows(DataGridView1.Rows.Count - 1).Cells(3).Style.ForeColor = Color.Navy
        DataGridView1.Rows(DataGridView1.Rows.Count - 1).Cells(3).Style.BackColor = Color.AliceBlue

        DataGridView1.Rows(DataGridView1.Rows.Count - 1).Cells(4).Style.Alignment = DataGridViewContentAlignment.TopRight
        DataGridView1.Rows(DataGridView1.Rows.Count - 1).Cells(4).Style.Format = "N0"
        DataGridView1.Rows(DataGridView1.Rows.Count - 1).Cells(4).Style.ForeColor = Color.Navy
        DataGridView1.Rows(DataGridView1.Rows.Count - 1).Cells(4).Style.BackColor = Color.AliceBlue

        DataGridView1.Rows(DataGridView1.Rows.Count - 1).Cells(5).Style.Alignment = DataGridViewContentAlignment.TopRight
        DataGridView1.Rows(DataGridView1.Rows.Count - 1).Cells(5).Style.Format = "N0"
        DataGridView1.Rows(DataGridView1.Rows.Count - 1).Cells(5).Style.ForeColor = Color.Navy
        DataGridView1.Rows(DataGridView1.Rows.Count - 1).Cells(5).Style.BackColor = Color.AliceBlue
    End Sub

    ''' <summary>
    ''' Each of the three branches repeats the Load pattern with a different grouping column and
    ''' report label: empty the grid, reopen the connection, query every folio table, append rows,
    ''' then sort by the first column. Any other text leaves the grid unchanged.
    ''' </summary>
    Private Sub ComboBox1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox1.SelectedIndexChanged

        If ComboBox1.Text = "Grupo" Then
            Cursor.Current = Cursors.WaitCursor
            Dim largoCelda0 As Integer = DataGridView1.Rows.Count
            If largoCelda0 > 0 Then
                ' Rows are removed from the last index down so removals do not shift the indexes
                ' still to be visited; the emptied grid lets ct start at 0 again.
                For i4 As Integer = largoCelda0 - 1 To 0 Step -1
                    DataGridView1.Rows.RemoveAt(i4)
                Next
            End If
            name_tipo = "GRUPO"
            ruta = Application.StartupPath
            condbf.ConnectionString = "DefaultDir=" & ruta & ";Driver={Microsoft dBASE Driver (*.dbf)};SourceType=DBF;SourceDB=" & ruta
            condbf.Open()

            comdbf.CommandText = "select distinct folio from CARGAS.dbf"
            comdbf.ActiveConnection = condbf
            recorre_carga = comdbf.Execute()

            Dim ct As Integer = 0
            Do While Not recorre_carga.EOF
                ' Same sums as in Load, but with one row per group and period within each folio
                ' table.
                comdbf.CommandText = "select GRUPO, CICLO as PERIODO, sum(valor) as [NETO ($)],sum(descue) as [DESCTO ($)],sum(iif(grupo='09.- Otros Servicios',0,((valor+descue)*0.19))) as [IVA ($)],sum(iif(grupo='09.- Otros Servicios',(valor+descue),((valor+descue)*1.19))) as [TOTAL ($)] from " & recorre_carga.Fields.Item("folio").Value.ToString & " group by grupo, ciclo"
                comdbf.ActiveConnection = condbf
                rs = comdbf.Execute()
                Do While Not rs.EOF
                    DataGridView1.Rows.Add(1)
                    DataGridView1.Rows(ct).Cells(0).Value = rs.Fields("GRUPO").Value.ToString

                    If rs.Fields("periodo").Value.ToString.Substring(0, 2) = "13" Then
                        DataGridView1.Rows(ct).Cells(1).Value = "18/" + rs.Fields("periodo").Value.ToString.Substring(2, 2) + "/" + rs.Fields("periodo").Value.ToString.Substring(4, 2)
                    ElseIf rs.Fields("periodo").Value.ToString.Substring(0, 2) = "20" Then
                        DataGridView1.Rows(ct).Cells(1).Value = "25/" + rs.Fields("periodo").Value.ToString.Substring(2, 2) + "/" + rs.Fields("periodo").Value.ToString.Substring(4, 2)
                    Else
                        DataGridView1.Rows(ct).Cells(1).Value = "07/" + rs.Fields("periodo").Value.ToString.Substring(1, 2) + "/" + rs.Fields("periodo").Value.ToString.Substring(3, 2)
                    End If

                    DataGridView1.Rows(ct).Cells(2).Value = rs.Fields("neto ($)").Value
                    DataGridView1.Rows(ct).Cells(3).Value = rs.Fields("DESCTO ($)").Value
                    DataGridView1.Rows(ct).Cells(4).Value = rs.Fields("IVA ($)").Value
                    DataGridView1.Rows(ct).Cells(5).Value = rs.Fields("total ($)").Value
                    ct += 1
                    rs.MoveNext()
                Loop
                recorre_carga.MoveNext()
            Loop
            ' Sorting by column 0 ascending puts rows with the same name together, which PrintPage
            ' needs to draw one heading per group. Sort is called once per column here, each time
            ' with the same column and order, so the outcome is one ascending sort.
            For Each columnas As Object In DataGridView1.Columns
                columnas.SortMode = DataGridViewColumnSortMode.Automatic
                DataGridView1.Sort(DataGridView1.Columns(0), System.ComponentModel.ListSortDirection.Ascending)
            Next
            condbf.Close()
            Me.Cursor = Cursors.Default
        End If

        If ComboBox1.Text = "SubGrupo" Then
            Cursor.Current = Cursors.WaitCursor
            Dim largoCelda As Integer = DataGridView1.Rows.Count
            If largoCelda > 0 Then
                For i4 As Integer = largoCelda - 1 To 0 Step -1
                    DataGridView1.Rows.RemoveAt(i4)
                Next
            End If
            ' This label is in mixed case, unlike the other three, and appears that way in the
            ' printed title and the export file name.
            name_tipo = "SubGrupo"
            ruta = Application.StartupPath
            condbf.ConnectionString = "DefaultDir=" & ruta & ";Driver={Microsoft dBASE Driver (*.dbf)};SourceType=DBF;SourceDB=" & ruta
            condbf.Open()

            comdbf.CommandText = "select distinct folio from CARGAS.dbf"
            comdbf.ActiveConnection = condbf
            recorre_carga = comdbf.Execute()

            Dim ct As Integer = 0
            Do While Not recorre_carga.EOF
                ' ITEM is renamed SUBGRUPO so the reader below can fetch it by that name.
                comdbf.CommandText = "select ITEM as SUBGRUPO, CICLO as PERIODO, sum(valor) as [NETO ($)],sum(descue) as [DESCTO ($)],sum(iif(grupo='09.- Otros Servicios',0,((valor+descue)*0.19))) as [IVA ($)],sum(iif(grupo='09.- Otros Servicios',(valor+descue),((valor+descue)*1.19))) as [TOTAL ($)] from " & recorre_carga.Fields.Item("folio").Value.ToString & " group by ITEM, ciclo"
                comdbf.ActiveConnection = condbf
                rs = comdbf.Execute()
                Do While Not rs.EOF
                    DataGridView1.Rows.Add(1)
                    DataGridView1.Rows(ct).Cells(0).Value = rs.Fields("SUBGRUPO").Value.ToString

                    If rs.Fields("periodo").Value.ToString.Substring(0, 2) = "13" Then
                        DataGridView1.Rows(ct).Cells(1).Value = "18/" + rs.Fields("periodo").Value.ToString.Substring(2, 2) + "/" + rs.Fields("periodo").Value.ToString.Substring(4, 2)
                    ElseIf rs.Fields("periodo").Value.ToString.Substring(0, 2) = "20" Then
                        DataGridView1.Rows(ct).Cells(1).Value = "25/" + rs.Fields("periodo").Value.ToString.Substring(2, 2) + "/" + rs.Fields("periodo").Value.ToString.Substring(4, 2)
                    Else
                        DataGridView1.Rows(ct).Cells(1).Value = "07/" + rs.Fields("periodo").Value.ToString.Substring(1, 2) + "/" + rs.Fields("periodo").Value.ToString.Substring(3, 2)
                    End If

                    DataGridView1.Rows(ct).Cells(2).Value = rs.Fields("neto ($)").Value
                    DataGridView1.Rows(ct).Cells(3).Value = rs.Fields("DESCTO ($)").Value
                    DataGridView1.Rows(ct).Cells(4).Value = rs.Fields("IVA ($)").Value
                    DataGridView1.Rows(ct).Cells(5).Value = rs.Fields("total ($)").Value
                    ct += 1
                    rs.MoveNext()
                Loop
                recorre_carga.MoveNext()
            Loop
            For Each columnas As Object In DataGridView1.Columns
                columnas.SortMode = DataGridViewColumnSortMode.Automatic
                DataGridView1.Sort(DataGridView1.Columns(0), System.ComponentModel.ListSortDirection.Ascending)
            Next
            condbf.Close()
            Me.Cursor = Cursors.Default
        End If

        If ComboBox1.Text = "Concepto" Then
            Cursor.Current = Cursors.WaitCursor
            Dim largoCelda As Integer = DataGridView1.Rows.Count
            If largoCelda > 0 Then
                For i4 As Integer = largoCelda - 1 To 0 Step -1
                    DataGridView1.Rows.RemoveAt(i4)
                Next
            End If
            name_tipo = "CONCEPTO"
            ruta = Application.StartupPath
            condbf.ConnectionString = "DefaultDir=" & ruta & ";Driver={Microsoft dBASE Driver (*.dbf)};SourceType=DBF;SourceDB=" & ruta
            condbf.Open()

            comdbf.CommandText = "select distinct folio from CARGAS.dbf"
            comdbf.ActiveConnection = condbf
            recorre_carga = comdbf.Execute()

            Dim ct As Integer = 0
            Do While Not recorre_carga.EOF
                ' Groups by concepto and period within each folio table, with the same amount
                ' formulas as the other breakdowns.
                comdbf.CommandText = "select CONCEPTO , CICLO as PERIODO, sum(valor) as [NETO ($)],sum(descue) as [DESCTO ($)],sum(iif(grupo='09.- Otros Servicios',0,((valor+descue)*0.19))) as [IVA ($)],sum(iif(grupo='09.- Otros Servicios',(valor+descue),((valor+descue)*1.19))) as [TOTAL ($)] from " & recorre_carga.Fields.Item("folio").Value.ToString & " group by concepto, ciclo"
                comdbf.ActiveConnection = condbf
                rs = comdbf.Execute()
                Do While Not rs.EOF
                    DataGridView1.Rows.Add(1)
                    DataGridView1.Rows(ct).Cells(0).Value = rs.Fields("concepto").Value.ToString

                    If rs.Fields("periodo").Value.ToString.Substring(0, 2) = "13" Then
                        DataGridView1.Rows(ct).Cells(1).Value = "18/" + rs.Fields("periodo").Value.ToString.Substring(2, 2) + "/" + rs.Fields("periodo").Value.ToString.Substring(4, 2)
                    ElseIf rs.Fields("periodo").Value.ToString.Substring(0, 2) = "20" Then
                        DataGridView1.Rows(ct).Cells(1).Value = "25/" + rs.Fields("periodo").Value.ToString.Substring(2, 2) + "/" + rs.Fields("periodo").Value.ToString.Substring(4, 2)
                    Else
                        DataGridView1.Rows(ct).Cells(1).Value = "07/" + rs.Fields("periodo").Value.ToString.Substring(1, 2) + "/" + rs.Fields("periodo").Value.ToString.Substring(3, 2)
                    End If

                    DataGridView1.Rows(ct).Cells(2).Value = rs.Fields("neto ($)").Value
                    DataGridView1.Rows(ct).Cells(3).Value = rs.Fields("DESCTO ($)").Value
                    DataGridView1.Rows(ct).Cells(4).Value = rs.Fields("IVA ($)").Value
                    DataGridView1.Rows(ct).Cells(5).Value = rs.Fields("total ($)").Value
                    ct += 1
                    rs.MoveNext()
                Loop
                recorre_carga.MoveNext()
            Loop
            For Each columnas As Object In DataGridView1.Columns
                columnas.SortMode = DataGridViewColumnSortMode.Automatic
                DataGridView1.Sort(DataGridView1.Columns(0), System.ComponentModel.ListSortDirection.Ascending)
            Next
            condbf.Close()
            Me.Cursor = Cursors.Default
        End If

    End Sub


    ''' <summary>
    ''' Resetting pag makes the next report start at page 1. The settings chosen in the dialog
    ''' become PrintDocument1's defaults and apply to later previews and prints.
    ''' </summary>
    Private Sub ConfigurarPáginaToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ConfigurarPáginaToolStripMenuItem.Click
        pag = 0
        Try
            With PageSetupDialog1
                .Document = PrintDocument1
                .PageSettings = PrintDocument1.DefaultPageSettings
            End With

            If PageSetupDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
                PrintDocument1.DefaultPageSettings = PageSetupDialog1.PageSettings
            End If

        Catch ex As Exception
            ' Any exception raised while setting up or showing the dialog ends here with a message
            ' instead of escaping the handler.
            MsgBox("Se produjo un error al intentar Configurar la Página. " & "Asegúrese de que usted tiene actualmente acceso a una impresora. " & "Una impresora debe estar conectada y accesible para la vista preliminar " & "para trabajar.", MsgBoxStyle.OkOnly, Me.Text)
        End Try

    End Sub

    Private Sub VistaPreliminarToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles VistaPreliminarToolStripMenuItem.Click
        pag = 0
        ' Both counters must be set before PrintPage runs, since it pages against conteofilas2 and
        ' adjusts conteofilas; reglon is not reset here and relies on the reset after the previous
        ' report's last page.
        conteofilas = DataGridView1.RowCount
        conteofilas2 = conteofilas
        Try
            PrintPreviewDialog1.Document = PrintDocument1
            PrintPreviewDialog1.ShowDialog()
        Catch ex As Exception
            MsgBox("Se produjo un error al intentar cargar el documento para la vista preliminar. " & "Asegúrese de que usted tiene actualmente acceso a una impresora. " & "Una impresora debe estar conectada y accesible para la vista preliminar " & "para trabajar.", MsgBoxStyle.OkOnly, Me.Text)
        End Try
    End Sub

    ''' <summary>
    ''' Uses the same counter setup as the preview; Print raises PrintPage once per page until
    ''' HasMorePages is False.
    ''' </summary>
    Private Sub ImprimirToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ImprimirToolStripMenuItem1.Click
        pag = 0
        Try
            conteofilas = DataGridView1.RowCount
            conteofilas2 = conteofilas
            PrintDialog1.Document = PrintDocument1

            If PrintDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
                PrintDocument1.Print()
            End If

        Catch ex As Exception
            MsgBox("Se produjo un error al intentar cargar el documento para la Impresión. " & "Asegúrese de que usted tiene actualmente acceso a una impresora. " & "Una impresora debe estar conectada y accesible para la vista preliminar " & "para trabajar.", MsgBoxStyle.OkOnly, Me.Text)
        End Try
    End Sub

    ''' <summary>
    ''' Draws one page: a header block with title, date and client, the column captions, up to 34
    ''' lines starting at reglon, and a footer with the page number. Coordinates are fixed values in
    ''' the printer's default unit of hundredths of an inch, regardless of the page settings.
    ''' </summary>
    Private Sub pdoc_PrintPage(ByVal sender As System.Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintDocument1.PrintPage
        Dim printFont As Font = New Font("Microsoft Sans Serif", 10)
        Dim printFont2 As Font = New Font("Microsoft Sans Serif", 10, FontStyle.Bold)
        Dim printFont3 As Font = New Font("Microsoft Sans Serif", 8)
        Dim printFont4 As Font = New Font("Microsoft Sans Serif", 8, FontStyle.Bold)
        Dim centrar As StringFormat
        Dim pametros As Printing.PageSettings = PrintDocument1.DefaultPageSettings
        Dim Tamano_Ancho As Integer = pametros.PaperSize.Height - pametros.Margins.Top - pametros.Margins.Bottom
        Dim Tamano_Largo As Integer = pametros.PaperSize.Width - pametros.Margins.Left - pametros.Margins.Right
        Dim altura As Integer = pametros.Margins.Left
        Dim largo As Integer = pametros.Margins.Top
        Dim cambio As Integer
        If PrintDocument1.DefaultPageSettings.Landscape Then
            cambio = Tamano_Ancho
            Tamano_Ancho = Tamano_Largo
            Tamano_Largo = cambio
        End If
        ' TOTAL is appended to the title directly; every other label follows the word POR.
        If name_tipo = "TOTAL" Then
            e.Graphics.DrawString("CUADROS COMPARATIVOS " + name_tipo, printFont2, System.Drawing.Brushes.Black, 40, 40)
        Else
            e.Graphics.DrawString("CUADROS COMPARATIVOS POR " + name_tipo, printFont2, System.Drawing.Brushes.Black, 40, 40)
        End If

        e.Graphics.DrawString("Fecha Reporte", printFont, System.Drawing.Brushes.Black, 40, 60)
        e.Graphics.DrawString(": " & DateTime.Today.ToShortDateString, printFont, System.Drawing.Brushes.Black, 150, 60)

        e.Graphics.DrawString("Cliente", printFont, System.Drawing.Brushes.Black, 40, 80)
        e.Graphics.DrawString(": " & nombre_empresa.ToString, printFont, System.Drawing.Brushes.Black, 150, 80)
        e.Graphics.DrawString("Rut", printFont, System.Drawing.Brushes.Black, 40, 100)
        e.Graphics.DrawString(": " & rut_empresa.ToString, printFont, System.Drawing.Brushes.Black, 150, 100)
        e.Graphics.DrawString("Código Cliente", printFont, System.Drawing.Brushes.Black, 300, 100)
        ' The client code is read from the inicial form's second combo box at print time rather
        ' than stored with the other client data.
        e.Graphics.DrawString(": " & inicial.ComboBox2.Text, printFont, System.Drawing.Brushes.Black, 410, 100)

        e.Graphics.DrawLine(Pens.Black, 43, 140, 1000, 140)

        Dim y As Integer = 200
        Dim x As Integer = 45
        Dim reglonprint As Integer = 0
        Dim columnaprint As Integer = 0
        centrar = New StringFormat
        ' Far alignment right-aligns each string so its right edge sits on the given x, lining up
        ' each caption with its amounts at 500, 580, 660 and 740.
        centrar.Alignment = StringAlignment.Far
       
        e.Graphics.DrawString("NETO", printFont4, System.Drawing.Brushes.Black, 500, y - 40, centrar)
        e.Graphics.DrawString("DESCTO", printFont4, System.Drawing.Brushes.Black, 580, y - 40, centrar)
        e.Graphics.DrawString("IVA", printFont4, System.Drawing.Brushes.Black, 660, y - 40, centrar)
        e.Graphics.DrawString("TOTAL", printFont4, System.Drawing.Brushes.Black, 740, y - 40, centrar)


        ' Each pass prints one grid row across its six columns; the loop ends when 34 lines are
        ' used or when all rows captured at the start are printed. A group heading takes its own
        ' line, so the row after it moves down 20 units.
        While reglonprint < 34 And reglon < conteofilas2
            While columnaprint < 6
                Select Case columnaprint
                    Case 0
                        ' Column 0 is drawn only as a bold heading when it differs from the
                        ' previous row's value; rows of the same group show just the period and
                        ' amounts.
                        If grupo <> DataGridView1(columnaprint, reglon).Value.ToString Then
                            If reglon = DataGridView1.Rows.Count - 1 Then
                                e.Graphics.DrawString(DataGridView1(columnaprint, reglon).Value, printFont4, System.Drawing.Brushes.Black, 45, y)
                                y += 20
                                reglonprint += 1
                                ' Each heading adds a line to the count still to print, so
                                ' conteofilas ends up as rows plus headings.
                                conteofilas += 1
                            Else
                                e.Graphics.DrawString(DataGridView1(columnaprint, reglon).Value, printFont4, System.Drawing.Brushes.Black, 45, y)
                                y += 20
                                reglonprint += 1
                                conteofilas += 1
                            End If
                            grupo = DataGridView1(columnaprint, reglon).Value.ToString
                        End If
                    Case 1
                        e.Graphics.DrawString(DataGridView1(columnaprint, reglon).Value.ToString, printFont3, System.Drawing.Brushes.Black, 60, y)
                    Case 2
                        ' Math.Round drops the fraction before "##,##0" adds group separators, so
                        ' 1234567.6 prints as 1,234,568.
                        e.Graphics.DrawString(Format(Math.Round(DataGridView1(columnaprint, reglon).Value), "##,##0"), printFont3, System.Drawing.Brushes.Black, 500, y, centrar)
                    Case 3
                        e.Graphics.DrawString(Format(Math.Round(DataGridView1(columnaprint, reglon).Value), "##,##0"), printFont3, System.Drawing.Brushes.Black, 580, y, centrar)
                    Case 4
                        e.Graphics.DrawString(Format(Math.Round(DataGridView1(columnaprint, reglon).Value), "##,##0"), printFont3, System.Drawing.Brushes.Black, 660, y, centrar)
                    Case 5
                        e.Graphics.DrawString(Format(Math.Round(DataGridView1(columnaprint, reglon).Value), "##,##0"), printFont3, System.Drawing.Brushes.Black, 740, y, centrar)

                End Select
                columnaprint += 1
            End While

            ' After the six columns the pointer moves to the next grid row and the pen moves down
            ' one line.
            reglon += 1
            y += 20
            reglonprint += 1
            columnaprint = 0
        End While

        ' pag is raised before the footer is drawn, so the first page shows 1.
        pag += 1
        e.Graphics.DrawLine(Pens.Black, 43, 950, 800, 950)
        e.Graphics.DrawString("Cybeno - Cuenta Fácil ", printFont, System.Drawing.Brushes.Black, 43, 970)
        e.Graphics.DrawString("Página " + pag.ToString(), printFont, System.Drawing.Brushes.Black, 350, 1020)
        ' conteofilas holds the lines still to print. For example, 30 rows in one group give 30 +
        ' 1 header = 31, which is below 34, so there is one page. 40 rows in one group give 41, so
        ' a second page follows with 7 lines left. Another page follows only while grid rows remain.
        If reglon < conteofilas2 Then
            e.HasMorePages = True
            conteofilas = conteofilas - 34
        Else
            e.HasMorePages = False
            ' Resetting the row pointer, the count, the last group and the page number lets a later
            ' preview or print, also from the preview's own print button, start again from the
            ' first row on page 1. Without this, a Print after a full preview would begin past
            ' the end.
            reglon = 0
            columnaprint = 0
            conteofilas = conteofilas2
            grupo = " "
            pag = 0
        End If
        ' The fonts and the string format are created anew on each page, so they are released here
        ' before the next PrintPage call.
        printFont.Dispose() : printFont2.Dispose() : printFont3.Dispose() : printFont4.Dispose() : centrar.Dispose()

    End Sub

    ''' <summary>
    ''' Exports the grid as shown, in its current sort order, to a new workbook: captions in row 1
    ''' and one grid row per sheet row from row 2. An empty grid stops with a warning before Excel
    ''' is started.
    ''' </summary>
    Private Sub ExportarAXLSToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExportarAXLSToolStripMenuItem.Click

        If DataGridView1.Rows.Count = 0 Then
            MessageBox.Show("No existen Datos para Exportar", "Aviso", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        Else
                Dim xlAp As Excel.Application
                Dim xlWb As Excel.Workbook
                Dim xlWs As Excel.Worksheet
                Dim NumFila As Integer
                Dim NumCol As Integer
                Dim renglon As String
                Dim dia As String
                Dim fecha_archivo As String
                Dim FinalUcase As String
                ' Missing.Value stands for an omitted optional argument in the COM call, so
                ' Workbooks.Add creates a workbook from the default template.
                Dim val As Object = System.Reflection.Missing.Value
                ' Creamos la Conexión Excel y los objetos para manejar libros de trabajo y hojas
                xlAp = New Excel.ApplicationClass
                xlWb = xlAp.Workbooks.Add(val)
                xlWs = xlWb.Sheets(1)
                ' definimos el filtro para el dialogo
                SaveFileDialog1.DefaultExt = "xls"
                SaveFileDialog1.Filter = "Archivos de Microsoft Excel (*.xls)|*.xls"

                ' Day and month are padded to two digits so the suggested name reads
                ' day-month-year; day 5 becomes 05.
                If DateTime.Today.Day < 10 Then
                    dia = "0" & DateTime.Today.Day.ToString
                Else
                    dia = DateTime.Today.Day.ToString
                End If

                If DateTime.Today.Month < 10 Then
                    renglon = "0" & DateTime.Today.Month.ToString
                Else
                    renglon = DateTime.Today.Month.ToString
                End If
                FinalUcase = DateTime.Today.Year.ToString

                fecha_archivo = dia & "-" & renglon & "-" & FinalUcase

                ' The suggested name joins the breakdown label and the date, such as
                ' CuadroComparativo_GRUPO_ followed by the date and .xls; the user may change it
                ' in the dialog.
                SaveFileDialog1.FileName = "CuadroComparativo_" & name_tipo & "_" & fecha_archivo & ".xls"
                Try
                If SaveFileDialog1.ShowDialog() = DialogResult.OK Then
                    If SaveFileDialog1.FileName <> "" Then
                        Cursor.Current = Cursors.WaitCursor
                        ' Pegamos los datos de la grilla en la hoja
                        ' encabezado
                        For NumCol = 0 To Me.DataGridView1.ColumnCount - 1
                            ' Excel cells are 1-based, so grid column 0 goes to column 1 of the
                            ' header row.
                            xlWs.Cells(1, NumCol + 1) = Me.DataGridView1.Columns(NumCol).HeaderText
                            xlWs.Cells(1, NumCol + 1).Font.Bold = True
                        Next
                        ' contenido
                        For NumFila = 0 To Me.DataGridView1.RowCount - 1
                            For NumCol = 0 To Me.DataGridView1.ColumnCount - 1
                                ' An error on a single cell is swallowed, leaving that cell blank
                                ' while the rest of the export continues.
                                Try
                                    If NumCol > 1 Then
                                        xlWs.Cells(NumFila + 2, NumCol + 1) = Me.DataGridView1(NumCol, NumFila).Value
                                        ' Columns from index 2 onward hold the amounts; number
                                        ' format 0 shows them as whole numbers without separators,
                                        ' while the stored value keeps its decimals.
                                        xlWs.Cells(NumFila + 2, NumCol + 1).numberformat = "0"
                                    Else
                                        xlWs.Cells(NumFila + 2, NumCol + 1) = Me.DataGridView1(NumCol, NumFila).Value
                                    End If
                                Catch ex As Exception

                                End Try

                            Next

                        Next
                        ' Guardamos el libro y lo cerramos
                        xlWs.SaveAs(SaveFileDialog1.FileName, Excel.XlFileFormat.xlExcel8)
                        MessageBox.Show("Archivo Guardado", "Aviso", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Else
                        MessageBox.Show("Debe Elegir Archivo", "Error", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    End If
                End If
                ' This runs whether or not a file was saved, so Excel is also closed after a
                ' cancelled dialog or a failed save.
                Finally
                ' Close and Quit run before the COM references are released, since the objects
                ' must still be usable for those calls.
                xlWb.Close()
                xlAp.Quit()

                releaseObject(xlAp) ' libero la memoria excel para que no quede en el adminitrador de tareas
                releaseObject(xlWb)
                releaseObject(xlWs)
                Me.Cursor = Cursors.Default
                End Try

        End If
    End Sub
    ''' <summary>
    ''' Decrements the COM wrapper's reference count through Marshal.ReleaseComObject and swallows
    ''' any exception. Setting obj to Nothing clears only this ByVal parameter, not the caller's
    ''' variable.
    ''' </summary>
    Private Sub releaseObject(ByVal obj As Object)
        Try
            System.Runtime.InteropServices.Marshal.ReleaseComObject(obj)
            obj = Nothing
        Catch ex As Exception

            obj = Nothing

        Finally
            ' Runs on both paths, forcing a collection so released wrappers are finalized without
            ' waiting for the collector.
            GC.Collect()
        End Try
    End Sub
End Class
