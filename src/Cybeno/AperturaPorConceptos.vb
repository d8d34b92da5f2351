' Shows one table's charges broken down by group, subgroup and concept, and lets the user print,
' preview or export the breakdown to Excel. On load, a grouped query fills the grid, and a second
' query writes the grand totals into an extra final row. RowsAdded styles each row as the data
' binding adds it. Printing relies on fields that persist between PrintPage calls: the menu
' handlers reset pag and take a row-count snapshot, and then each PrintPage call resumes at reglon
' and draws at most 34 lines. Double-clicking a concept cell passes its concept and subgroup to
' the detalleconceptos form through Label1 and Label2.
Imports ADODB
Imports System.Data.OleDb
Imports Microsoft.Office.Interop

Public Class AperturaPorConceptos
    Dim condbf As New ADODB.Connection
    Dim comdbf As New ADODB.Command
    Dim ruta As String
    ''' <summary>
    ''' conteofilas and conteofilas2 hold the grid row count taken before printing. reglon is the
    ''' next grid row to print and pag is the page number; both keep their values across PrintPage
    ''' calls.
    ''' </summary>
    Dim conteofilas, conteofilas2, reglon, pag As Integer
    ''' <summary>
    ''' grupo holds the last group name printed, so a group header is drawn only when the group
    ''' changes. It starts as a space so that a non-blank first group is always printed.
    ''' </summary>
    Dim grupo As String = " "
    Dim rs As ADODB.Recordset
    ''' <summary>
    ''' ii receives the item selected in inicial.ComboBox1, and its Value is used as the table name
    ''' in both queries.
    ''' </summary>
    Dim ii As New modulo.item

    Private Sub AperturaPorConceptos_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ruta = Application.StartupPath
        ' The dBASE driver is pointed at the application's folder, so the table name placed in the
        ' SQL resolves to a .dbf file in that folder.
        condbf.ConnectionString = "DefaultDir=" + ruta + ";Driver={Microsoft dBASE Driver (*.dbf)};SourceType=DBF;SourceDB=" + ruta
        condbf.Open()
        ' The Try has no Catch. An error still propagates to the caller, but Finally closes the
        ' connection first.
        Try

        ii = inicial.ComboBox1.Items(inicial.ComboBox1.SelectedIndex)

        ' Rows are grouped by grupo, item and concepto. NETO sums valor alone, while IVA and TOTAL
        ' work on valor+descue. For example, valor 1000 with descue 0 gives IVA 190 and TOTAL
        ' 1190. In the two groups named in the iif, IVA is 0 and TOTAL is just valor+descue.
        comdbf.CommandText = "select  GRUPO,ITEM as SUBGRUPO,CONCEPTO, sum(valor) as [NETO ($)],SUM(DESCUE) AS [DESCTO ($)], sum(iif(grupo='09.- Otros Servicios',0,iif(grupo='04.- Servicios Adicionales Exento',0,((valor+descue)*0.19)))) as [IVA ($)], sum(iif(grupo='09.- Otros Servicios',(valor+descue),iif(grupo='04.- Servicios Adicionales Exento',(valor+descue),((valor+descue)*1.19)))) as [TOTAL ($)] from " & ii.Value & "  group by grupo,item,concepto"
        comdbf.ActiveConnection = condbf
        rs = comdbf.Execute

        Dim da As New OleDbDataAdapter
        Dim ds As New DataSet("MyTable")
        ' Fill copies the ADODB recordset into a DataTable so the grid can bind to it. The column
        ' order follows the SELECT, and the indexes 0 to 6 used elsewhere depend on that order.
        da.Fill(ds, rs, "MyTable")
        Dim dt As DataTable = ds.Tables(0)
        ' A blank row is appended so the grid has a final row to receive the totals written below.
        ' The print and export code both treat the last grid row as the totals line.
        dt.Rows.Add()
        DataGridView1.DataSource = dt

        ii = inicial.ComboBox1.Items(inicial.ComboBox1.SelectedIndex)
        ' Like the grouped query, the total reads every line of the folio, so it is the sum of the
        ' rows above whatever centroco holds.
        comdbf.CommandText = "select sum(a.valor) as NETO, sum(a.descue) as DESCTO,sum(iif(grupo='09.- Otros Servicios',0,iif(grupo='04.- Servicios Adicionales Exento',0,((a.valor+a.descue)*0.19)))) as IVA, sum(iif(grupo='09.- Otros Servicios',(a.valor+a.descue),iif(grupo='04.- Servicios Adicionales Exento',(a.valor+a.descue),((a.valor+a.descue)*1.19)))) as TOTAL  from " & ii.Value & " a "
        comdbf.ActiveConnection = condbf
        rs = comdbf.Execute
        ' Cells 3 to 6 are NETO, DESCTO, IVA and TOTAL, in the first query's column order. The
        ' bold font set next marks this row as the totals.
        DataGridView1.Rows(DataGridView1.Rows.Count() - 1).Cells(3).Value = rs.Fields("neto").Value.ToString
        DataGridView1.Rows(DataGridView1.Rows.Count() - 1).Cells(4).Value = rs.Fields("DESCTO").Value.ToString
        DataGridView1.Rows(DataGridView1.Rows.Count() - 1).Cells(5).Value = rs.Fields("iva").Value.ToString
        DataGridView1.Rows(DataGridView1.Rows.Count() - 1).Cells(6).Value = rs.Fields("total").Value.ToString
        DataGridView1.Rows(DataGridView1.Rows.Count() - 1).Cells(3).Style.Font = New Drawing.Font("Microsoft Sans Serif", 8, FontStyle.Bold)
        DataGridView1.Rows(DataGridView1.Rows.Count() - 1).Cells(4).Style.Font = New Drawing.Font("Microsoft Sans Serif", 8, FontStyle.Bold)
        DataGridView1.Rows(DataGridView1.Rows.Count() - 1).Cells(5).Style.Font = New Drawing.Font("Microsoft Sans Serif", 8, FontStyle.Bold)
        DataGridView1.Rows(DataGridView1.Rows.Count() - 1).Cells(6).Style.Font = New Drawing.Font("Microsoft Sans Serif", 8, FontStyle.Bold)

        Finally
        condbf.Close()
        End Try

        Me.Cursor = Cursors.Default
    End Sub

    Private Sub DataGridView1_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1.CellDoubleClick
        ' In the query's order, column 2 is CONCEPTO and column 1 is SUBGRUPO. Double-clicks on
        ' any other column do nothing.
        If e.ColumnIndex = 2 Then
            Label1.Text = DataGridView1.Rows(e.RowIndex).Cells(e.ColumnIndex).Value.ToString
            Label2.Text = DataGridView1.Rows(e.RowIndex).Cells(e.ColumnIndex - 1).Value.ToString
            detalleconceptos.Show()
        End If
    End Sub

    Private Sub DataGridView1_RowsAdded(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowsAddedEventArgs) Handles DataGridView1.RowsAdded
        ' The handler loops over the whole batch because binding a DataSource can raise RowsAdded
        ' once for many rows at a time.
        For fila As Integer = e.RowIndex To e.RowIndex + e.RowCount - 1
            DataGridView1.Rows(fila).Cells(0).Style.BackColor = Color.AliceBlue
            DataGridView1.Rows(fila).Cells(0).Style.ForeColor = Color.Navy
            DataGridView1.Rows(fila).Cells(1).Style.BackColor = Color.AliceBlue
            DataGridView1.Rows(fila).Cells(1).Style.ForeColor = Color.Navy
            DataGridView1.Rows(fila).Cells(2).Style.BackColor = Color.AliceBlue
            DataGridView1.Rows(fila).Cells(2).Style.ForeColor = Color.Navy
            DataGridView1.Rows(fila).Cells(3).Style.Alignment = DataGridViewContentAlignment.TopRight
            ' "N0" shows thousands separators and no decimals. These styles are applied to each row
            ' added.
            DataGridView1.Rows(fila).Cells(3).Style.Format = "N0"
            DataGridView1.Rows(fila).Cells(3).Style.BackColor = Color.AliceBlue
            DataGridView1.Rows(fila).Cells(3).Style.ForeColor = Color.Navy
            DataGridView1.Rows(fila).Cells(4).Style.Alignment = DataGridViewContentAlignment.TopRight
            DataGridView1.Rows(fila).Cells(4).Style.Format = "N0"
            DataGridView1.Rows(fila).Cells(4).Style.BackColor = Color.AliceBlue
            DataGridView1.Rows(fila).Cells(4).Style.ForeColor = Color.Navy
            DataGridView1.Rows(fila).Cells(5).Style.Alignment = DataGridViewContentAlignment.TopRight
            DataGridView1.Rows(fila).Cells(5).Style.Format = "N0"
            DataGridView1.Rows(fila).Cells(5).Style.BackColor = Color.AliceBlue
            DataGridView1.Rows(fila).Cells(5).Style.ForeColor = Color.Navy
            DataGridView1.Rows(fila).Cells(6).Style.Alignment = DataGridViewContentAlignment.TopRight
            DataGridView1.Rows(fila).Cells(6).Style.Format = "N0"
            DataGridView1.Rows(fila).Cells(6).Style.BackColor = Color.AliceBlue
            DataGridView1.Rows(fila).Cells(6).Style.ForeColor = Color.Navy
        Next
    End Sub

    Private Sub SalirToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SalirToolStripMenuItem.Click
        Me.Close()
    End Sub

    Private Sub ConfigurarPáginaToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ConfigurarPáginaToolStripMenuItem.Click
        ' pag is reset so that the next print or preview starts numbering at page 1.
        pag = 0
        Try
            With PageSetupDialog1
                .Document = PrintDocument1
                .PageSettings = PrintDocument1.DefaultPageSettings
            End With
            If PageSetupDialog1.ShowDialog() = DialogResult.OK Then
                PrintDocument1.DefaultPageSettings = PageSetupDialog1.PageSettings
            End If
        Catch ex As Exception
            MsgBox("Se produjo un error al intentar Configurar la Página. Asegúrese de que usted tiene actualmente acceso a una impresora. Una impresora debe estar conectada y accesible para la vista preliminar para trabajar.", MsgBoxStyle.OkOnly, Me.Text)
        End Try
    End Sub

    Private Sub VistaPreeeliminarToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles VistaPreeeliminarToolStripMenuItem.Click
        pag = 0
        ' PrintPage keeps printing while reglon is below conteofilas2, so the row count is
        ' captured here, before the preview begins requesting pages.
        conteofilas = DataGridView1.RowCount
        conteofilas2 = conteofilas
        Try
            PrintPreviewDialog1.Document = PrintDocument1
            PrintPreviewDialog1.ShowDialog()
        Catch exp As Exception
            MsgBox("Un error a ocurrido mientras se trataba de cargar lavista previa del documento. Asegúrese que tener acceso a una impresora.Una impresora debe estar conectada para que la vista previa funcione.", MsgBoxStyle.OkOnly, Me.Text)
        End Try
    End Sub

    Private Sub ImprimirToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ImprimirToolStripMenuItem1.Click
        pag = 0
        Try
            conteofilas = DataGridView1.RowCount
            conteofilas2 = conteofilas
            PrintDialog1.Document = PrintDocument1
            If PrintDialog1.ShowDialog() = DialogResult.OK Then
                ' Print raises PrintPage once per page for as long as the handler sets
                ' HasMorePages to True.
                PrintDocument1.Print()
            End If
        Catch ex As Exception
            MsgBox("Se produjo un error al intentar cargar el documento para la Impresión. Asegúrese de que usted tiene actualmente acceso a una impresora. Una impresora debe estar conectada y accesible para la vista preliminar para trabajar.", MsgBoxStyle.OkOnly, Me.Text)
        End Try
    End Sub

    Private Sub ExportarAXLSToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExportarAXLSToolStripMenuItem.Click
        ' Excel is started before the save dialog is shown, so even a cancelled export opens an
        ' Excel instance, and the Finally block closes it.
        Dim appxls As New Excel.Application
        Dim libro As Excel.Workbook
        Dim hoja As Excel.Worksheet

        libro = appxls.Workbooks.Add
        hoja = libro.Sheets(1)

        Dim columna, fila As Integer

        SaveFileDialog1.DefaultExt = "xls"
        SaveFileDialog1.Filter = "Archivos de Microsoft Excel (*.xls)|*.xls"

        Dim fecha As String
        Dim mes As String
        Dim año As String

        ' The day and month are padded to two digits, so the suggested file name ends in
        ' dd-mm-yyyy.
        If DateTime.Today.Day < 10 Then fecha = ("0" & DateTime.Today.Day.ToString) Else fecha = DateTime.Today.Day.ToString
        If DateTime.Today.Month < 10 Then mes = ("0" & DateTime.Today.Month.ToString) Else mes = DateTime.Today.Month.ToString
        año = DateTime.Today.Year.ToString
        fecha = fecha + "-" + mes + "-" + año

        SaveFileDialog1.FileName = "AperturaPorConceptos_" & fecha & ".xls"
        Try
        If SaveFileDialog1.ShowDialog() = DialogResult.OK Then
            If SaveFileDialog1.FileName <> "" Then
                Cursor.Current = Cursors.WaitCursor
                For columna = 0 To DataGridView1.ColumnCount - 1
                    ' Row 1 of the sheet takes the grid's column names in bold as headers.
                    hoja.Cells(1, columna + 1) = DataGridView1.Columns(columna).Name.ToString
                    hoja.Cells(1, columna + 1).Font.Bold = True
                Next

                ' Here columna walks the grid rows and fila walks the grid columns. Grid row r,
                ' column c goes to sheet cell (r+2, c+1), because Excel counts from 1 and row 1
                ' holds the headers.
                For columna = 0 To DataGridView1.RowCount - 1
                    For fila = 0 To DataGridView1.ColumnCount - 1
                        ' Columns 3 to 6 hold the amounts. An empty (DBNull) amount is written as
                        ' 0; any other amount gets number format "0" so it appears as a whole
                        ' number.
                        If fila > 2 Then
                            If DataGridView1.Item(fila, columna).Value Is System.DBNull.Value Then
                                hoja.Cells(columna + 2, fila + 1) = 0
                            Else
                                hoja.Cells(columna + 2, fila + 1) = DataGridView1.Item(fila, columna).Value
                                hoja.Cells(columna + 2, fila + 1).numberformat = "0"
                            End If
                        Else
                            hoja.Cells(columna + 2, fila + 1) = DataGridView1.Item(fila, columna).Value
                        End If

                        ' Each column is refitted after every cell is written, so its width tracks
                        ' the widest value seen so far.
                        hoja.Columns(fila + 1).AutoFit()
                    Next
                Next

                ' xlExcel8 saves in the legacy .xls format, matching the dialog's filter and
                ' default extension.
                hoja.SaveAs(SaveFileDialog1.FileName, Excel.XlFileFormat.xlExcel8)
                MessageBox.Show("Archivo Guardado", "Aviso", Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Information)
            Else
                MessageBox.Show("Debe Elegir Archivo", "Error", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End If
        End If

        ' The workbook and Excel are closed even when the dialog is cancelled or saving failed. Each
        ' COM object is then released so the Excel process can exit.
        Finally
        libro.Close()
        appxls.Quit()

        releaseObject(appxls)
        releaseObject(libro)
        releaseObject(hoja)

        Me.Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub releaseObject(ByVal obj As Object)
        Try
            ' ReleaseComObject drops the .NET wrapper's reference to the COM object. GC.Collect
            ' sits in Finally, so it runs whether or not the release threw.
            System.Runtime.InteropServices.Marshal.ReleaseComObject(obj)
            obj = Nothing
        Catch ex As Exception
            obj = Nothing
        Finally
            GC.Collect()
        End Try

    End Sub

    ''' <summary>
    ''' PrintDocument1 calls this once per page. Progress carries from one call to the next through
    ''' reglon, conteofilas, grupo and pag, not through local variables.
    ''' </summary>
    Private Sub pdoc_PrintPage(ByVal sender As System.Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintDocument1.PrintPage
        Dim x As Integer
        Dim Linea As Integer
        Dim fuente As New System.Drawing.Font("Microsoft Sans Serif", 10)
        Dim fuente1 As New System.Drawing.Font("Microsoft Sans Serif", 10, FontStyle.Bold)
        Dim fuente2 As New System.Drawing.Font("Microsoft Sans Serif", 8)
        Dim fuente3 As New System.Drawing.Font("Microsoft Sans Serif", 8, FontStyle.Bold)
        Dim sf As StringFormat
        Dim alto, ancho, izq, arriba, count As Integer

        With PrintDocument1.DefaultPageSettings
            alto = .PaperSize.Height - .Margins.Top - .Margins.Bottom
            ancho = .PaperSize.Width - .Margins.Left - .Margins.Right
            izq = .Margins.Left
            arriba = .Margins.Top
        End With

        If PrintDocument1.DefaultPageSettings.Landscape Then
            Dim tempAlto As Integer = alto
            alto = ancho
            ancho = tempAlto
        End If

        ' The report header pulls its values from other open forms: the client, Rut and invoice
        ' number come from ConsumoGeneral's labels, and the code and issue date come from
        ' inicial's combo boxes.
        e.Graphics.DrawString("RESUMEN DE CONSUMO GENERAL- APERTURA POR CONCEPTOS", fuente1, Brushes.Black, 40, 40)
        e.Graphics.DrawString("Fecha Reporte", fuente, Brushes.Black, 40, 60)
        e.Graphics.DrawString(": " & DateTime.Today.ToShortDateString, fuente, Brushes.Black, 150, 60)
        e.Graphics.DrawString("Cliente", fuente, Brushes.Black, 40, 80)
        e.Graphics.DrawString(": " & ConsumoGeneral.Label2.Text, fuente, Brushes.Black, 150, 80)
        e.Graphics.DrawString("Rut", fuente, Brushes.Black, 40, 100)
        e.Graphics.DrawString(": " & ConsumoGeneral.Label5.Text, fuente, Brushes.Black, 150, 100)
        e.Graphics.DrawString("Código Cliente", fuente, Brushes.Black, 300, 100)
        e.Graphics.DrawString(": " & inicial.ComboBox2.Text, fuente, Brushes.Black, 410, 100)

        e.Graphics.DrawString("Factura N°", fuente, Brushes.Black, 40, 120)
        e.Graphics.DrawString(": " & ConsumoGeneral.Label8.Text, fuente, Brushes.Black, 150, 120)
        e.Graphics.DrawString("Fecha Emisión", fuente, Brushes.Black, 300, 120)
        e.Graphics.DrawString(": " & inicial.ComboBox1.Text, fuente, Brushes.Black, 410, 120)

        e.Graphics.DrawLine(System.Drawing.Pens.Black, 43, 160, 800, 160)

        Dim Pos As Integer = 220
        Dim Top As Integer = 45
        Linea = 0
        x = 0
        count = 0

        sf = New StringFormat
        ' Far alignment right-aligns text at the given x, so 590, 660, 730 and 800 are the right
        ' edges of the amount columns.
        sf.Alignment = StringAlignment.Far

        e.Graphics.DrawString("Grupo / SubGrupo", fuente3, Brushes.Black, Top, Pos - 40)
        e.Graphics.DrawString("Concepto", fuente3, Brushes.Black, 300, Pos - 40)
        e.Graphics.DrawString("NETO", fuente3, Brushes.Black, 590, Pos - 40, sf)
        e.Graphics.DrawString("DESCTO", fuente3, Brushes.Black, 660, Pos - 40, sf)
        e.Graphics.DrawString("IVA", fuente3, Brushes.Black, 730, Pos - 40, sf)
        e.Graphics.DrawString("TOTAL", fuente3, Brushes.Black, 800, Pos - 40, sf)

        ' Each pass of the outer loop prints one grid row, and x steps through its seven cells.
        ' The loop stops after 34 lines or once every row up to the snapshot has been printed.
        While (Linea < 34) And (reglon < conteofilas2)
            While x < 7
                Select Case x
                    Case 0
                        ' A new group gets its own header line. Pos and Linea advance, and count
                        ' drops by one so the page tally below can account for it. For the totals
                        ' row, Pos advances first instead and the group cell is drawn on the
                        ' totals line itself, leaving a blank gap above the totals.
                        If grupo <> DataGridView1.Item(x, reglon).Value.ToString Then
                            If reglon = DataGridView1.Rows.Count - 1 Then
                                Pos = Pos + 20
                                e.Graphics.DrawString(DataGridView1.Item(x, reglon).Value.ToString, fuente3, Brushes.Black, Top, Pos)
                            Else
                                e.Graphics.DrawString(DataGridView1.Item(x, reglon).Value.ToString, fuente3, Brushes.Black, Top, Pos)
                                Pos = Pos + 20
                                Linea = Linea + 1
                                count = count - 1
                            End If
                            grupo = DataGridView1.Item(x, reglon).Value.ToString
                        End If
                    Case 1
                        ' The subgroup is indented to x 60, under its group header.
                        e.Graphics.DrawString(DataGridView1.Item(x, reglon).Value.ToString, fuente2, Brushes.Black, 60, Pos)
                    Case 2
                        ' On the totals row, the label "TOTAL" replaces the concept text, and its
                        ' amounts use the bold font.
                        If reglon = DataGridView1.Rows.Count - 1 Then
                            e.Graphics.DrawString("TOTAL", fuente3, Brushes.Black, 300, Pos)
                        Else
                            e.Graphics.DrawString(DataGridView1.Item(x, reglon).Value.ToString, fuente2, Brushes.Black, 300, Pos)
                        End If
                    Case 3
                        If reglon = DataGridView1.Rows.Count - 1 Then
                            ' Amounts are rounded, then formatted with thousands separators. For
                            ' example, 1234567.6 becomes 1234568 and prints as 1,234,568.
                            e.Graphics.DrawString(Format(Math.Round(DataGridView1.Item(x, reglon).Value), "##,##0"), fuente3, Brushes.Black, 590, Pos, sf)
                        Else
                            e.Graphics.DrawString(Format(Math.Round(DataGridView1.Item(x, reglon).Value), "##,##0"), fuente2, Brushes.Black, 590, Pos, sf)
                        End If
                    Case 4
                        If reglon = DataGridView1.Rows.Count - 1 Then
                            e.Graphics.DrawString(Format(Math.Round(DataGridView1.Item(x, reglon).Value), "##,##0"), fuente3, Brushes.Black, 660, Pos, sf)
                        Else
                            e.Graphics.DrawString(Format(Math.Round(DataGridView1.Item(x, reglon).Value), "##,##0"), fuente2, Brushes.Black, 660, Pos, sf)
                        End If
                    Case 5
                        If reglon = DataGridView1.Rows.Count - 1 Then
                            e.Graphics.DrawString(Format(Math.Round(DataGridView1.Item(x, reglon).Value), "##,##0"), fuente3, Brushes.Black, 730, Pos, sf)
                        Else
                            e.Graphics.DrawString(Format(Math.Round(DataGridView1.Item(x, reglon).Value), "##,##0"), fuente2, Brushes.Black, 730, Pos, sf)
                        End If
                    Case 6
                        If reglon = DataGridView1.Rows.Count - 1 Then
                            e.Graphics.DrawString(Format(Math.Round(DataGridView1.Item(x, reglon).Value), "##,##0"), fuente3, Brushes.Black, 800, Pos, sf)
                        Else
                            e.Graphics.DrawString(Format(Math.Round(DataGridView1.Item(x, reglon).Value), "##,##0"), fuente2, Brushes.Black, 800, Pos, sf)
                        End If
                End Select
                x = x + 1
            End While
            ' After a row is finished, the next line moves 20 lower and counts toward the 34-line
            ' page limit.
            reglon = reglon + 1
            Pos = Pos + 20
            Linea = Linea + 1
            x = 0
        End While

        ' The footer rule and page number are drawn on every page at fixed positions, whatever
        ' number of rows fitted on it.
        pag = pag + 1
        e.Graphics.DrawLine(System.Drawing.Pens.Black, 43, 1000, 800, 1000)
        e.Graphics.DrawString("Cybeno - Cuenta Fácil ", fuente, Brushes.Black, 43, 1020)
        e.Graphics.DrawString("Página " & pag.ToString, fuente, Brushes.Black, 350, 1020)

        ' count falls by one for each group header drawn on this page, so 34 + count is about the
        ' number of data rows that fitted, and that many are taken off conteofilas. Another page
        ' is requested while grid rows remain to print.
        If reglon < conteofilas2 Then
            e.HasMorePages = True
            conteofilas = conteofilas - (34 + count)
        Else
            e.HasMorePages = False
            ' Resetting reglon, conteofilas and pag lets a later preview or print, also from the
            ' preview's own print button, start again from the first row on page 1.
            reglon = 0
            x = 0
            conteofilas = conteofilas2
            pag = 0
        End If
        ' The fonts and StringFormat are created anew on each page, so they are disposed at the
        ' end of each call.
        fuente.Dispose() : fuente1.Dispose() : fuente2.Dispose() : fuente3.Dispose() : sf.Dispose()
    End Sub

End Class
