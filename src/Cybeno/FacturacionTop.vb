' Shows billing totals from a dBASE table picked on another form, grouped per CELULAR and joined
' to the centroco table, with an extra TOTAL row. The grid can be exported to an Excel sheet,
' printed or previewed. Each view handler opens the shared ADO connection, runs an aggregate
' query, copies the recordset into a DataTable through OleDbDataAdapter and binds it to the grid,
' while the RowsAdded handler styles the rows as binding adds them. The field nombre records which
' view was loaded last and picks the export file name and the printed title. Printing keeps its
' place in fields across PrintPage calls, so the preview and print handlers must set those fields
' before a run starts.
Imports System.Data.OleDb

Public Class FacturacionTop
    ''' <summary>
    ''' One ADO connection to the folder of dBASE files beside the executable, reused by all three
    ''' view handlers, which each rebuild its connection string before opening it.
    ''' </summary>
    Dim condbf As New ADODB.Connection
    ''' <summary>
    ''' One command object reused by every query; its text is replaced before each Execute, and the
    ''' all-rows view runs it twice in a row.
    ''' </summary>
    Dim comdbf As New ADODB.Command
    Dim ruta As String
    ''' <summary>
    ''' conteofilas2 holds the grid row count when a print or preview starts and bounds the rows
    ''' drawn; conteofilas is lowered by 34 per extra page and restored after the last one.
    ''' </summary>
    Dim conteofilas, conteofilas2 As Integer
    ''' <summary>
    ''' reglon is the next grid row to print and pag the page number; both persist between PrintPage
    ''' calls and are reset on the last page.
    ''' </summary>
    Dim reglon, pag As Integer
    Dim grupo As String = " "
    ''' <summary>
    ''' Holds the recordset last executed; the all-rows view overwrites it with its second query and
    ''' reads the totals from it.
    ''' </summary>
    Dim rs As ADODB.Recordset
    ''' <summary>
    ''' Filled from the selected item of inicial.ComboBox1; its Value is spliced into every query as
    ''' the table after FROM.
    ''' </summary>
    Dim ii As New item
    ''' <summary>
    ''' View marker: 10 after a top-ten load, 100 after the all-rows view; later code tests only for
    ''' 10, so any other value selects the all-rows title.
    ''' </summary>
    Dim nombre As Integer

    ''' <summary>
    ''' Shows the top-ten view when the form opens; its steps match VerTOP10ToolStripMenuItem_Click
    ''' except that it sets no wait cursor.
    ''' </summary>
    Private Sub FacturacionTop_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim sumaDescto, sumaIva, sumaNeto, sumaTotal As Double
        ' The dBASE driver treats the startup folder as the database, so each .dbf file there is a
        ' table named after its file.
        ruta = Application.StartupPath
        condbf.ConnectionString = "DefaultDir=" + ruta + ";Driver={Microsoft dBASE Driver (*.dbf)};SourceType=DBF;SourceDB=" + ruta
        condbf.Open()
        Try

        ' Needs a selection in inicial.ComboBox1: with SelectedIndex -1 the Items lookup throws,
        ' and the Finally block still closes the connection.
        ii = inicial.ComboBox1.Items(inicial.ComboBox1.SelectedIndex)

        ' Groups by CELULAR, USUARIO and cost-centre name, keeps only lines matched in centroco,
        ' sorts by the fourth column (NETO) descending and keeps ten. Example with valor 1000 and
        ' descue 100: a taxed group gives NETO 1000, DESCTO 119, IVA 190, TOTAL 1309; the two
        ' exempt groups give IVA 0 and TOTAL 1100.
        comdbf.CommandText = "select TOP 10 a.CELULAR,b.USUARIO,b.NOMBRE as [CENTRO COSTO], sum(a.valor) as [NETO ($)],sum(descue*1.19) as [DESCTO ($)] , sum(iif(grupo='09.- Otros Servicios',0,iif(grupo='04.- Servicios Adicionales Exento',0,(a.valor*0.19)))) as [IVA ($)], sum(iif(grupo='09.- Otros Servicios',(a.valor+descue),iif(grupo='04.- Servicios Adicionales Exento',(a.valor+descue),((a.valor+descue)*1.19)))) as [TOTAL ($)] from " + ii.Value + " a, centroco b where a.CELULAR = b.numero group by CELULAR,usuario,b.nombre order by 4 desc"
        comdbf.ActiveConnection = condbf
        rs = comdbf.Execute

        Dim da As OleDbDataAdapter = New OleDbDataAdapter() '' fill a DataSet instance with the command object's result 
        Dim dataSet As DataSet = New DataSet("MyTable")
        ' This Fill overload takes the ADO recordset itself; the select aliases, such as NETO ($),
        ' become the DataTable's column names and the grid's headers.
        da.Fill(dataSet, rs, "MyTable")

        Dim dataTable As DataTable = dataSet.Tables(0)
        ' The empty row added here becomes the TOTAL row shown last in the grid, which is why the
        ' status text subtracts one.
        dataTable.Rows.Add()

        nombre = 10
        ' With ten grouped rows the table holds 11, and the label reads "Mostrando 10 Registros".
        ToolStripStatusLabel1.Text = "Mostrando " & (dataTable.Rows.Count - 1).ToString & " Registros"

        ' Binding creates the grid rows and raises RowsAdded; grid columns follow the select list
        ' order, and all later index-based code depends on that order.
        DataGridView1.DataSource = dataTable

        ' The sums are Double, so the fractions of the rows, such as the 19% IVA, add up without
        ' rounding.
        For r As Integer = 0 To DataGridView1.RowCount - 2
            ' Any column index above 5 adds into sumaTotal. The query returns exactly 7 columns, so
            ' that is only column 6.
            For c As Integer = 3 To DataGridView1.ColumnCount - 1
                If c = 3 Then
                    ' Column 3 is the net, column 4 the discount, column 5 the IVA and column 6
                    ' the total.
                    sumaNeto = sumaNeto + DataGridView1.Item(c, r).Value
                ElseIf c = 4 Then
                    sumaDescto = sumaDescto + DataGridView1.Item(c, r).Value
                ElseIf c = 5 Then
                    sumaIva = sumaIva + DataGridView1.Item(c, r).Value
                Else
                    sumaTotal = sumaTotal + DataGridView1.Item(c, r).Value
                End If
            Next
        Next

        ' The TOTAL row is the last grid row; cell 1 gets the label and cells 3 to 6 the four
        ' sums.
        DataGridView1.Rows.Item(DataGridView1.Rows.Count - 1).Cells(1).Value = "TOTAL"
        DataGridView1.Rows.Item(DataGridView1.Rows.Count - 1).Cells(3).Value = sumaNeto
        DataGridView1.Rows.Item(DataGridView1.Rows.Count - 1).Cells(4).Value = sumaDescto
        DataGridView1.Rows.Item(DataGridView1.Rows.Count - 1).Cells(5).Value = sumaIva
        DataGridView1.Rows.Item(DataGridView1.Rows.Count - 1).Cells(6).Value = sumaTotal

        DataGridView1.Rows.Item(DataGridView1.Rows.Count - 1).Cells(0).Style.Font = New Drawing.Font("Microsoft Sans Serif", 8, Drawing.FontStyle.Bold)
        DataGridView1.Rows.Item(DataGridView1.Rows.Count - 1).Cells(3).Style.Font = New Drawing.Font("Microsoft Sans Serif", 8, Drawing.FontStyle.Bold)
        DataGridView1.Rows.Item(DataGridView1.Rows.Count - 1).Cells(4).Style.Font = New Drawing.Font("Microsoft Sans Serif", 8, Drawing.FontStyle.Bold)
        DataGridView1.Rows.Item(DataGridView1.Rows.Count - 1).Cells(5).Style.Font = New Drawing.Font("Microsoft Sans Serif", 8, Drawing.FontStyle.Bold)
        DataGridView1.Rows.Item(DataGridView1.Rows.Count - 1).Cells(6).Style.Font = New Drawing.Font("Microsoft Sans Serif", 8, Drawing.FontStyle.Bold)

        ' The connection is closed so the next view can call Open on it again, also after an error.
        Finally
        condbf.Close()
        End Try
        ' Reached only when nothing escaped the Try block; after an error the cursor is left
        ' unchanged.
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Styles the cells of the rows just added. N0 shows 1234.6 as 1,235.
    ''' </summary>
    Private Sub DataGridView1_RowsAdded(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowsAddedEventArgs) Handles DataGridView1.RowsAdded
        ' e.RowIndex is the first added row and e.RowCount the number added; for RowIndex 3 and
        ' RowCount 2 the loop styles rows 3 and 4.
        For fila As Integer = e.RowIndex To e.RowIndex + e.RowCount - 1
            ' Cells 0 to 2 hold text and only get colours; cells 3 to 6 hold amounts and are also
            ' right-aligned and formatted.
            DataGridView1.Rows.Item(fila).Cells(0).Style.BackColor = Color.AliceBlue
            DataGridView1.Rows.Item(fila).Cells(0).Style.ForeColor = Color.Navy
            DataGridView1.Rows.Item(fila).Cells(1).Style.BackColor = Color.AliceBlue
            DataGridView1.Rows.Item(fila).Cells(1).Style.ForeColor = Color.Navy
            DataGridView1.Rows.Item(fila).Cells(2).Style.BackColor = Color.AliceBlue
            DataGridView1.Rows.Item(fila).Cells(2).Style.ForeColor = Color.Navy

            ' Format changes only the display; the cell keeps its unrounded value, which the
            ' totals loop and the printout read.
            DataGridView1.Rows.Item(fila).Cells(3).Style.Alignment = DataGridViewContentAlignment.TopRight
            DataGridView1.Rows.Item(fila).Cells(3).Style.Format = "N0"
            DataGridView1.Rows.Item(fila).Cells(3).Style.BackColor = Color.AliceBlue
            DataGridView1.Rows.Item(fila).Cells(3).Style.ForeColor = Color.Navy

            DataGridView1.Rows.Item(fila).Cells(4).Style.Alignment = DataGridViewContentAlignment.TopRight
            DataGridView1.Rows.Item(fila).Cells(4).Style.Format = "N0"
            DataGridView1.Rows.Item(fila).Cells(4).Style.BackColor = Color.AliceBlue
            DataGridView1.Rows.Item(fila).Cells(4).Style.ForeColor = Color.Navy

            DataGridView1.Rows.Item(fila).Cells(5).Style.Alignment = DataGridViewContentAlignment.TopRight
            DataGridView1.Rows.Item(fila).Cells(5).Style.Format = "N0"
            DataGridView1.Rows.Item(fila).Cells(5).Style.BackColor = Color.AliceBlue
            DataGridView1.Rows.Item(fila).Cells(5).Style.ForeColor = Color.Navy

            DataGridView1.Rows.Item(fila).Cells(6).Style.Alignment = DataGridViewContentAlignment.TopRight
            DataGridView1.Rows.Item(fila).Cells(6).Style.Format = "N0"
            DataGridView1.Rows.Item(fila).Cells(6).Style.BackColor = Color.AliceBlue
            DataGridView1.Rows.Item(fila).Cells(6).Style.ForeColor = Color.Navy
        Next
    End Sub

    ''' <summary>
    ''' Lists every grouped line instead of ten and fills the TOTAL row from a second query instead
    ''' of summing the grid.
    ''' </summary>
    Private Sub VerTodosToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles VerTodosToolStripMenuItem.Click
        Cursor.Current = Cursors.WaitCursor
        ruta = Application.StartupPath
        condbf.ConnectionString = "DefaultDir=" + ruta + ";Driver={Microsoft dBASE Driver (*.dbf)};SourceType=DBF;SourceDB=" + ruta
        condbf.Open()
        Try

        ii = inicial.ComboBox1.Items(inicial.ComboBox1.SelectedIndex)

        ' The top-ten query without TOP, so every CELULAR matched in centroco is listed, sorted by
        ' NETO descending.
        comdbf.CommandText = "select a.CELULAR,b.USUARIO,b.NOMBRE as [CENTRO COSTO], sum(a.valor) as [NETO ($)],sum(descue*1.19) as [DESCTO ($)] , sum(iif(grupo='09.- Otros Servicios',0,iif(grupo='04.- Servicios Adicionales Exento',0,(a.valor*0.19)))) as [IVA ($)], sum(iif(grupo='09.- Otros Servicios',(a.valor+descue),iif(grupo='04.- Servicios Adicionales Exento',(a.valor+descue),((a.valor+descue)*1.19)))) as [TOTAL ($)] from " + ii.Value + " a, centroco b where a.CELULAR = b.numero group by CELULAR,usuario,b.nombre order by 4 desc"
        comdbf.ActiveConnection = condbf
        rs = comdbf.Execute

        Dim da As OleDbDataAdapter = New OleDbDataAdapter() '' fill a DataSet instance with the command object's result 
        Dim dataSet As DataSet = New DataSet("MyTable")
        da.Fill(dataSet, rs, "MyTable")

        Dim dataTable As DataTable = dataSet.Tables(0)
        dataTable.Rows.Add()

        nombre = 100
        ToolStripStatusLabel1.Text = "Mostrando " & (dataTable.Rows.Count - 1).ToString & " Registros"

        DataGridView1.DataSource = dataTable

        ' Sums the whole table without the join to centroco, so lines whose CELULAR has no match
        ' there count in these totals without appearing in the grid. IVA and exemptions follow the
        ' same rules as the grouped query.
        comdbf.CommandText = "select sum(valor) as NETO, sum(DESCUE*1.19) as DESCUENTO, sum(iif(grupo='09.- Otros Servicios',0,iif(grupo='04.- Servicios Adicionales Exento',0,(valor*0.19)))) as IVA, sum(iif(grupo='09.- Otros Servicios',(valor+descue),iif(grupo='04.- Servicios Adicionales Exento',(valor+descue),((valor+descue)*1.19)))) as TOTAL from " + ii.Value
        comdbf.ActiveConnection = condbf
        ' An aggregate without GROUP BY yields one row, and its fields are read from that current
        ' record.
        rs = comdbf.Execute

        ' These totals are the raw query values, not sums of the grid rows as in the top-10 view.
        DataGridView1.Rows.Item(DataGridView1.Rows.Count - 1).Cells(1).Value = "TOTAL"
        DataGridView1.Rows.Item(DataGridView1.Rows.Count - 1).Cells(3).Value = rs.Fields("NETO").Value
        DataGridView1.Rows.Item(DataGridView1.Rows.Count - 1).Cells(4).Value = rs.Fields("DESCUENTO").Value
        DataGridView1.Rows.Item(DataGridView1.Rows.Count - 1).Cells(5).Value = rs.Fields("IVA").Value
        DataGridView1.Rows.Item(DataGridView1.Rows.Count - 1).Cells(6).Value = rs.Fields("TOTAL").Value

        DataGridView1.Rows.Item(DataGridView1.Rows.Count - 1).Cells(0).Style.Font = New Drawing.Font("Microsoft Sans Serif", 8, Drawing.FontStyle.Bold)
        DataGridView1.Rows.Item(DataGridView1.Rows.Count - 1).Cells(3).Style.Font = New Drawing.Font("Microsoft Sans Serif", 8, Drawing.FontStyle.Bold)
        DataGridView1.Rows.Item(DataGridView1.Rows.Count - 1).Cells(4).Style.Font = New Drawing.Font("Microsoft Sans Serif", 8, Drawing.FontStyle.Bold)
        DataGridView1.Rows.Item(DataGridView1.Rows.Count - 1).Cells(5).Style.Font = New Drawing.Font("Microsoft Sans Serif", 8, Drawing.FontStyle.Bold)
        DataGridView1.Rows.Item(DataGridView1.Rows.Count - 1).Cells(6).Style.Font = New Drawing.Font("Microsoft Sans Serif", 8, Drawing.FontStyle.Bold)

        Finally
        condbf.Close()
        End Try
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Reloads the top-ten view from the menu; the query, the column indexes and the totals steps
    ''' are repeated in all three view handlers, so a change must be made in each.
    ''' </summary>
    Private Sub VerTOP10ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles VerTOP10ToolStripMenuItem.Click
        Cursor.Current = Cursors.WaitCursor
        ' The sums are locals, so every click starts from zero.
        Dim sumaDescto, sumaIva, sumaNeto, sumaTotal As Double
        ruta = Application.StartupPath
        condbf.ConnectionString = "DefaultDir=" + ruta + ";Driver={Microsoft dBASE Driver (*.dbf)};SourceType=DBF;SourceDB=" + ruta
        condbf.Open()
        Try

        ii = inicial.ComboBox1.Items(inicial.ComboBox1.SelectedIndex)

        comdbf.CommandText = "select TOP 10 a.CELULAR,b.USUARIO,b.NOMBRE as [CENTRO COSTO], sum(a.valor) as [NETO ($)],sum(descue*1.19) as [DESCTO ($)] , sum(iif(grupo='09.- Otros Servicios',0,iif(grupo='04.- Servicios Adicionales Exento',0,(a.valor*0.19)))) as [IVA ($)], sum(iif(grupo='09.- Otros Servicios',(a.valor+descue),iif(grupo='04.- Servicios Adicionales Exento',(a.valor+descue),((a.valor+descue)*1.19)))) as [TOTAL ($)] from " + ii.Value + " a, centroco b where a.CELULAR = b.numero group by CELULAR,usuario,b.nombre order by 4 desc"
        comdbf.ActiveConnection = condbf
        rs = comdbf.Execute

        Dim da As OleDbDataAdapter = New OleDbDataAdapter() '' fill a DataSet instance with the command object's result 
        Dim dataSet As DataSet = New DataSet("MyTable")
        da.Fill(dataSet, rs, "MyTable")

        Dim dataTable As DataTable = dataSet.Tables(0)
        dataTable.Rows.Add()

        nombre = 10
        ToolStripStatusLabel1.Text = "Mostrando " & (dataTable.Rows.Count - 1).ToString & " Registros"

        DataGridView1.DataSource = dataTable

        ' r covers the data rows only; the last grid row is the empty TOTAL row and is left out of
        ' the sums.
        For r As Integer = 0 To DataGridView1.RowCount - 2
            For c As Integer = 3 To DataGridView1.ColumnCount - 1
                If c = 3 Then
                    sumaNeto = sumaNeto + DataGridView1.Item(c, r).Value
                ElseIf c = 4 Then
                    sumaDescto = sumaDescto + DataGridView1.Item(c, r).Value
                ElseIf c = 5 Then
                    sumaIva = sumaIva + DataGridView1.Item(c, r).Value
                Else
                    sumaTotal = sumaTotal + DataGridView1.Item(c, r).Value
                End If
            Next
        Next

        DataGridView1.Rows.Item(DataGridView1.Rows.Count - 1).Cells(1).Value = "TOTAL"
        DataGridView1.Rows.Item(DataGridView1.Rows.Count - 1).Cells(3).Value = sumaNeto
        DataGridView1.Rows.Item(DataGridView1.Rows.Count - 1).Cells(4).Value = sumaDescto
        DataGridView1.Rows.Item(DataGridView1.Rows.Count - 1).Cells(5).Value = sumaIva
        DataGridView1.Rows.Item(DataGridView1.Rows.Count - 1).Cells(6).Value = sumaTotal

        DataGridView1.Rows.Item(DataGridView1.Rows.Count - 1).Cells(0).Style.Font = New Drawing.Font("Microsoft Sans Serif", 8, Drawing.FontStyle.Bold)
        DataGridView1.Rows.Item(DataGridView1.Rows.Count - 1).Cells(3).Style.Font = New Drawing.Font("Microsoft Sans Serif", 8, Drawing.FontStyle.Bold)
        DataGridView1.Rows.Item(DataGridView1.Rows.Count - 1).Cells(4).Style.Font = New Drawing.Font("Microsoft Sans Serif", 8, Drawing.FontStyle.Bold)
        DataGridView1.Rows.Item(DataGridView1.Rows.Count - 1).Cells(5).Style.Font = New Drawing.Font("Microsoft Sans Serif", 8, Drawing.FontStyle.Bold)
        DataGridView1.Rows.Item(DataGridView1.Rows.Count - 1).Cells(6).Style.Font = New Drawing.Font("Microsoft Sans Serif", 8, Drawing.FontStyle.Bold)

        Finally
        condbf.Close()
        End Try
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub SalirToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SalirToolStripMenuItem.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Copies the grid, header texts and TOTAL row included, into the first sheet of a new workbook
    ''' and saves it as .xls at the chosen path.
    ''' </summary>
    Private Sub ExportarAXLSToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExportarAXLSToolStripMenuItem.Click
        Dim dia, mes, fecha As String
        ' Type.Missing makes Workbooks.Add use its default and create a blank workbook.
        Dim missing As Object = Type.Missing
        ' Excel starts before the save dialog appears, so the Finally block must quit and release
        ' it even when the user cancels.
        Dim Excel As New Microsoft.Office.Interop.Excel.Application
        Dim libros_trabajo As Microsoft.Office.Interop.Excel.Workbook = Excel.Workbooks.Add(missing)
        Dim hoja_trabajo As Microsoft.Office.Interop.Excel.Worksheet = libros_trabajo.Sheets.Item(1)

        SaveFileDialog1.DefaultExt = "xls"
        SaveFileDialog1.Filter = "Archivos de Microsoft Excel (*.xls)|*.xls"

        ' Pads day and month to two digits: day 5 becomes "05", day 12 stays "12".
        If Date.Today.Day < 10 Then
            dia = "0" & Date.Today.Day.ToString
        Else
            dia = Date.Today.Day.ToString
        End If

        If Date.Today.Month < 10 Then
            mes = "0" & Date.Today.Month.ToString
        Else
            mes = Date.Today.Month.ToString
        End If

        Dim ans As String = Date.Today.Year.ToString

        ' fecha has the form dd-mm-yyyy and is appended to the suggested file name.
        fecha = dia & "-" & mes & "-" & ans

        ' The suggested name follows the view marker, so it names the view loaded last.
        If nombre = 10 Then
            SaveFileDialog1.FileName = "FacturacionTOP_10_" & fecha & ".xls"
        Else
            SaveFileDialog1.FileName = "FacturacionTOP_TODOS_" & fecha & ".xls"
        End If

        Try
        If SaveFileDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
            ' An empty file name after OK leads to the warning and no export.
            If Not (SaveFileDialog1.FileName = "") Then
                Cursor.Current = Cursors.WaitCursor
                ' Excel cells are 1-based: the header of grid column c goes to sheet row 1, column
                ' c + 1.
                For c As Integer = 0 To DataGridView1.ColumnCount - 1
                    hoja_trabajo.Cells(1, c + 1) = DataGridView1.Columns.Item(c).HeaderText
                    hoja_trabajo.Cells(1, c + 1).Font.Bold = True
                Next

                ' Here c counts grid rows and r grid columns; grid row c goes to sheet row c + 2,
                ' so row 0 lands just below the header.
                For c As Integer = 0 To DataGridView1.RowCount - 1
                    For r As Integer = 0 To DataGridView1.ColumnCount - 1
                        ' Indexes above 2 are the four amount columns, whose cells get format "0",
                        ' so Excel shows 1309.4 as 1309 while keeping the full value.
                        If r > 2 Then 'columna C a J
                            hoja_trabajo.Cells(c + 2, r + 1) = DataGridView1.Item(r, c).Value()
                            hoja_trabajo.Cells(c + 2, r + 1).numberformat = "0"
                        Else    'columna A y B
                            hoja_trabajo.Cells(c + 2, r + 1) = DataGridView1.Item(r, c).Value()
                        End If
                        hoja_trabajo.Columns(r + 1).AutoFit()
                    Next
                Next

                ' xlExcel8 writes the Excel 97-2003 binary format, matching the .xls filter of the
                ' dialog.
                hoja_trabajo.SaveAs(SaveFileDialog1.FileName, Microsoft.Office.Interop.Excel.XlFileFormat.xlExcel8)

                MessageBox.Show("Archivo Guardado", "Aviso", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Else
                MessageBox.Show("Debe Elegir Archivo", "Error", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            End If
        End If

        ' Closing, quitting and releasing the COM objects keeps the Excel process from staying
        ' alive after the export, also when writing or saving failed.
        Finally
        libros_trabajo.Close()
        Excel.Quit()
        releaseObject(Excel)
        releaseObject(libros_trabajo)
        releaseObject(hoja_trabajo)
        Me.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Releases the runtime wrapper's reference to a COM object and forces a garbage collection so
    ''' Excel can exit once every reference is gone; an exception from the release is swallowed, so
    ''' the caller's remaining releases still run.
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

    ' CONFIGURANDO LA IMPRESORA PARA VER ANTES DE IMPIMIR
    Private Sub ConfigurarPáginaToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ConfigurarPáginaToolStripMenuItem.Click
        ' Resets the page counter and edits PrintDocument1's default page settings, which
        ' pdoc_PrintPage reads for its landscape check.
        pag = 0
        Try
            With PageSetupDialog1
                .Document = PrintDocument1
                .PageSettings = PrintDocument1.DefaultPageSettings
            End With
            ' Settings are copied back only on OK; Cancel keeps the old ones.
            If PageSetupDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then _
                PrintDocument1.DefaultPageSettings = PageSetupDialog1.PageSettings
        Catch ex As Exception
            MsgBox("Se produjo un error al intentar Configurar la Página. Asegúrese de que usted tiene actualmente " & _
                  "acceso a una impresora. Una impresora debe estar conectada y accesible para la vista preliminar para trabajar.", _
                  MsgBoxStyle.OkOnly, Me.Text)
        End Try
    End Sub

    'ABRIENDO LVISTA PREVIA DE LA IMPRESOS
    Private Sub VistaPreeliminarToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles VistaPreeliminarToolStripMenuItem.Click
        ' The counters are set before the preview renders, because PrintPage keeps its row
        ' position in fields between pages.
        pag = 0
        ' RowCount includes the TOTAL row, so it prints as the last line.
        conteofilas = DataGridView1.RowCount
        conteofilas2 = conteofilas
        Try
            PrintPreviewDialog1.Document = PrintDocument1
            ' The preview calls PrintPage once per page until HasMorePages is False; printing from
            ' inside the preview runs it again, which depends on the reset made on the last page.
            PrintPreviewDialog1.ShowDialog()

        Catch ex As Exception
            MsgBox("Se produjo un error al intentar cargar el documento para la vista preliminar. " & _
                     "Asegúrese de que usted tiene actualmente acceso a una impresora. Una impresora debe estar conectada y " & _
                     "accesible para la vista preliminar para trabajar.", MsgBoxStyle.OkOnly, Me.Text)
        End Try
    End Sub

    ''' <summary>
    ''' Draws one page: a header with report data taken from other forms, column titles, up to 34
    ''' grid rows starting at reglon, and a footer with the page number; it then sets whether
    ''' another page follows.
    ''' </summary>
    Private Sub pdoc_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintDocument1.PrintPage
        Dim Fuente As New Drawing.Font("Microsoft Sans Serif", 10)
        Dim FuenteN As New Drawing.Font("Microsoft Sans Serif", 10, Drawing.FontStyle.Bold)
        Dim Fuente8 As New Drawing.Font("Microsoft Sans Serif", 8)
        Dim Fuente8N As New Drawing.Font("Microsoft Sans Serif", 8, Drawing.FontStyle.Bold)
        Dim strFormat As StringFormat
        Dim auxSize As Integer
        Dim PrintHeight, PrintWidth, PrintLeft, PrintTop As Integer

        ' PaperSize and Margins are in hundredths of an inch, so Letter paper with 1-inch margins
        ' gives a printable width of 850 - 200 = 650.
        With PrintDocument1.DefaultPageSettings
            PrintHeight = .PaperSize.Height - .Margins.Top - .Margins.Bottom
            PrintWidth = .PaperSize.Width - .Margins.Left - .Margins.Right
            PrintLeft = .Margins.Left
            PrintTop = .Margins.Top
        End With

        'verificar si tiene que girarlo para lanscape
        If PrintDocument1.DefaultPageSettings.Landscape Then
            'girarlo (cambiar el alto y anchu para que quede como landscape y no como portrait)
            auxSize = PrintHeight
            PrintHeight = PrintWidth
            PrintWidth = auxSize
        End If

        'Titulos
        If nombre = 10 Then
            e.Graphics.DrawString("RESUMEN DE FACTURACION TOP 10", FuenteN, Brushes.Black, 40, 40)
        Else
            e.Graphics.DrawString("RESUMEN DE FACTURACION TOP - TODOS", FuenteN, Brushes.Black, 40, 40)
        End If

        ' Labels sit at x 40 with values at x 150, and a second label column at x 300 with values
        ' at x 410; header lines are 20 apart starting at y 40.
        e.Graphics.DrawString("Fecha Reporte", Fuente, Brushes.Black, 40, 40 + 20)
        e.Graphics.DrawString(": " & Date.Today.ToShortDateString, Fuente, Brushes.Black, 40 + 110, 40 + 20)

        e.Graphics.DrawString("Cliente", Fuente, Brushes.Black, 40, 40 + 40)
        ' Client, Rut and invoice number come from labels on the ConsumoGeneral form, so that
        ' form's labels must be filled when printing.
        e.Graphics.DrawString(": " & ConsumoGeneral.Label2.Text, Fuente, Brushes.Black, 40 + 110, 40 + 40)

        e.Graphics.DrawString("Rut", Fuente, Brushes.Black, 40, 40 + 60)
        e.Graphics.DrawString(": " & ConsumoGeneral.Label5.Text, Fuente, Brushes.Black, 40 + 110, 40 + 60)

        e.Graphics.DrawString("Código Cliente", Fuente, Brushes.Black, 40 + 260, 40 + 60)
        e.Graphics.DrawString(": " & inicial.ComboBox2.Text, Fuente, Brushes.Black, 40 + 370, 40 + 60)

        e.Graphics.DrawString("Factura N°", Fuente, Brushes.Black, 40, 40 + 80)
        e.Graphics.DrawString(": " & ConsumoGeneral.Label8.Text, Fuente, Brushes.Black, 40 + 110, 40 + 80)

        e.Graphics.DrawString("Fecha Emisión", Fuente, Brushes.Black, 40 + 260, 40 + 80)
        ' The text of inicial.ComboBox1, the combo whose item chose the table, is printed as the
        ' emission date.
        e.Graphics.DrawString(": " & inicial.ComboBox1.Text, Fuente, Brushes.Black, 40 + 370, 40 + 80)

        e.Graphics.DrawLine(Pens.Black, 43, 160, 800, 160)

        ' m_intPosY is the y of the current row, starting at 220 with the column titles 40 above
        ' it; m_intPosY0 is the table's left x.
        Dim m_intPosY As Int32 = 220
        Dim m_intPosY0 As Int32 = 45
        Dim f, c As Integer

        strFormat = New System.Drawing.StringFormat()
        ' Far alignment makes the given x the right edge of the text, so amounts line up on the
        ' right: NETO ends at 45 + 545 = 590.
        strFormat.Alignment = System.Drawing.StringAlignment.Far
        'cabecera de las columnas

        e.Graphics.DrawString("CELULAR", Fuente8N, Brushes.Black, m_intPosY0, m_intPosY - 40)
        e.Graphics.DrawString("USUARIO", Fuente8N, Brushes.Black, m_intPosY0 + 105, m_intPosY - 40)
        e.Graphics.DrawString("C. COSTO", Fuente8N, Brushes.Black, m_intPosY0 + 355, m_intPosY - 40)
        e.Graphics.DrawString("NETO", Fuente8N, Brushes.Black, m_intPosY0 + 545, m_intPosY - 40, strFormat)
        e.Graphics.DrawString("DESCTO", Fuente8N, Brushes.Black, m_intPosY0 + 615, m_intPosY - 40, strFormat)
        e.Graphics.DrawString("IVA", Fuente8N, Brushes.Black, m_intPosY0 + 685, m_intPosY - 40, strFormat)
        e.Graphics.DrawString("TOTAL", Fuente8N, Brushes.Black, m_intPosY0 + 755, m_intPosY - 40, strFormat)

        ' f counts rows on this page and reglon the next grid row overall; 34 rows 20 apart from y
        ' 220 put the last one at y 880, above the footer line at 1000.
        While f < 34 And reglon < conteofilas2
            For c = 0 To 6
                Select Case c
                    Case 0
                        e.Graphics.DrawString(DataGridView1(c, reglon).Value.ToString, Fuente8, Brushes.Black, m_intPosY0, m_intPosY)
                    Case 1
                        e.Graphics.DrawString(DataGridView1(c, reglon).Value.ToString, Fuente8, Brushes.Black, m_intPosY0 + 105, m_intPosY)
                    Case 2
                        e.Graphics.DrawString(DataGridView1(c, reglon).Value.ToString, Fuente8, Brushes.Black, m_intPosY0 + 355, m_intPosY)
                    Case 3
                        ' Math.Round rounds halves to the even neighbour before formatting, so
                        ' 2500.5 prints as 2,500 and 2501.5 as 2,502; "##,##0" adds group
                        ' separators and always shows at least one digit.
                        e.Graphics.DrawString(Format(Math.Round(DataGridView1(c, reglon).Value), "##,##0"), Fuente8, Brushes.Black, m_intPosY0 + 545, m_intPosY, strFormat)
                    Case 4
                        e.Graphics.DrawString(Format(Math.Round(DataGridView1(c, reglon).Value), "##,##0"), Fuente8, Brushes.Black, m_intPosY0 + 615, m_intPosY, strFormat)
                    Case 5
                        e.Graphics.DrawString(Format(Math.Round(DataGridView1(c, reglon).Value), "##,##0"), Fuente8, Brushes.Black, m_intPosY0 + 685, m_intPosY, strFormat)
                    Case 6
                        e.Graphics.DrawString(Format(Math.Round(DataGridView1(c, reglon).Value), "##,##0"), Fuente8, Brushes.Black, m_intPosY0 + 755, m_intPosY, strFormat)
                End Select
            Next
            reglon = reglon + 1
            m_intPosY = m_intPosY + 20
            f = f + 1
        End While

        ' pag counts up through one run, giving "Página 1", "Página 2" and so on.
        pag = pag + 1
        e.Graphics.DrawLine(Pens.Black, 43, 1000, 800, 1000)
        e.Graphics.DrawString("Cybeno - Cuenta Fácil ", Fuente, Brushes.Black, 43, 1020)
        e.Graphics.DrawString("Página " & pag.ToString, Fuente, Brushes.Black, 43 + 307, 1020)

        ' With 40 rows, page 1 prints rows 0 to 33 and leaves 6. Page 2 prints rows 34 to 39, then
        ' the counters are reset; with 34 rows there is one page. The reset lets a print started
        ' from the preview begin again at row 0 on page 1.
        If reglon < conteofilas2 Then
            e.HasMorePages = True
            conteofilas = conteofilas - 34
        Else
            e.HasMorePages = False
            reglon = 0
            c = 0
            conteofilas = conteofilas2
            pag = 0
        End If
        ' Fonts and the format are built anew on every page and disposed here.
        Fuente.Dispose() : FuenteN.Dispose() : Fuente8.Dispose() : Fuente8N.Dispose() : strFormat.Dispose()
    End Sub

    Private Sub ImprimirToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ImprimirToolStripMenuItem1.Click
        ' Sets the counters as the preview does, so printing starts at row 0 on page 1.
        pag = 0
        Try
            conteofilas = DataGridView1.RowCount
            conteofilas2 = conteofilas

            PrintDialog1.Document = PrintDocument1

            ' Print raises PrintPage once per page until HasMorePages is False, and only runs when
            ' the dialog returns OK.
            If PrintDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then _
                PrintDocument1.Print()
        Catch ex As Exception
            MsgBox("Se produjo un error al intentar cargar el documento para la Impresión. " & _
                     "Asegúrese de que usted tiene actualmente acceso a una impresora. Una impresora debe estar conectada y accesible para la vista preliminar para trabajar.", MsgBoxStyle.OkOnly, Me.Text)
        End Try
    End Sub
End Class
