''' <summary>
''' Lets a user look up one phone number, either picked from the combo or typed in, and shows its
''' charges from the billing table selected on the inicial form, grouped by group, item and concept,
''' with a bold TOTAL row appended last. Loading the form first runs compara.exe once per distinct
''' folio in CARGAS.dbf and then fills the number combo from CENTROCO. The grid is the single source
''' for preview, printing and the Excel export, so those actions only work after a lookup has filled
''' it. All database access shares one dBASE ADODB connection that each handler opens at its start
''' and closes before it returns. Printing is paged through form fields (filaimpresa, pag,
''' conteofilas2) that survive between PrintPage calls, so the print and preview handlers must set
''' conteofilas2 before the document is printed.
''' </summary>
Public Class ConsultaporUsuario
    ''' <summary>
    ''' Shared by every handler; each one opens it with the startup folder as the dBASE directory
    ''' and closes it again, so it is never left open between user actions.
    ''' </summary>
    Dim condbf As New ADODB.Connection
    Dim comdbf As New ADODB.Command
    Dim ruta As String
    ''' <summary>
    ''' rs is reused for each query in turn, and every new Execute replaces the previous recordset
    ''' in it.
    ''' </summary>
    Dim rs, rs2, recorre_carga As ADODB.Recordset
    Dim conteofilas, pag As Integer
    Dim hilo2 As System.Threading.Thread
    Dim conteofilas2 As Integer
    ''' <summary>
    ''' Last group name drawn by pdoc_PrintPage; a group header is printed only when a row's group
    ''' differs from it. Starting at a single space makes the first real group always print.
    ''' </summary>
    Dim grupos As String = " "
    Dim xx, ii As New item
    ''' <summary>
    ''' Counts retries in llenar_usuarios; it is never reset, so the limit holds for the whole life
    ''' of the form and not just for one load.
    ''' </summary>
    Dim aparece As Object = 0
    Dim base As String
    ''' <summary>
    ''' Grid row where the next printed page must start; it is 0 while no print job is in progress.
    ''' </summary>
    Dim filaimpresa As Integer

    ''' <summary>
    ''' Runs compara.exe for each folio before the number list is built, and the cursor is reset
    ''' only after the whole sequence has finished.
    ''' </summary>
    Private Sub ConsultaporUsuario_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ruta = Application.StartupPath
        condbf.ConnectionString = "DefaultDir=" + ruta + ";Driver={Microsoft dBASE Driver (*.dbf)};SourceType=DBF;SourceDB=" + ruta
        condbf.Open()
        ' DISTINCT means each folio is handed to compara.exe once, even when CARGAS.dbf holds many
        ' rows for it.
        comdbf.CommandText = "select distinct folio from CARGAS.dbf"
        comdbf.ActiveConnection = condbf
        recorre_carga = comdbf.Execute
        Dim comando As String
        While recorre_carga.EOF = False
            ' The folder goes in quoted directly, while the folio goes through argumento so that
            ' quotes or backslashes inside it reach the program as literal text.
            comando = "compara.exe " + Chr(34) + ruta + "\" + Chr(34) + " " + argumento(recorre_carga.Fields("folio").Value.ToString)
            ' Wait=True blocks until compara.exe exits, so folios are processed one after another
            ' and never at the same time.
            Shell(comando, AppWinStyle.Hide, True)
            ' Adds a one second pause after each run, so with N folios the form takes at least N
            ' seconds to appear.
            System.Threading.Thread.Sleep(1000)
            recorre_carga.MoveNext()
        End While
        condbf.Close()
        ' Called only after the loop has finished, so the combo is filled after every compara.exe
        ' run has completed.
        llenar_usuarios()
        Me.Cursor = Cursors.Default
    End Sub
    ''' <summary>
    ''' Wraps a value in double quotes using the usual Windows command-line escaping: a quote
    ''' becomes backslash-quote, any backslashes just before it are doubled, and trailing
    ''' backslashes are doubled so they cannot escape the closing quote. Example: a\"b becomes
    ''' "a\\\"b", and C:\x\ becomes "C:\x\\".
    ''' </summary>
    Private Function argumento(ByVal valor As String) As String
        Dim texto As New System.Text.StringBuilder()
        Dim barras As Integer = 0
        texto.Append(Chr(34))
        For Each c As Char In valor
            ' The run of backslashes already appended needs doubling plus one more to escape this
            ' quote, hence barras + 1 extra backslashes.
            If c = Chr(34) Then texto.Append("\"c, barras + 1)
            texto.Append(c)
            ' barras counts only the backslashes directly in front of the current position; any
            ' other character resets it to zero.
            If c = "\"c Then barras += 1 Else barras = 0
        Next
        ' Backslashes at the very end of the value would escape the closing quote, so the same
        ' number is added again here.
        texto.Append("\"c, barras)
        texto.Append(Chr(34))
        Return texto.ToString
    End Function
    ''' <summary>
    ''' Fires when a number is chosen in the combo: clears the grid, reads the number's cost centre
    ''' and user, shows the invoice folio and issue date, then fills one grid row per
    ''' group/item/concept followed by a TOTAL row.
    ''' </summary>
    Private Sub ComboBox1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox1.SelectedIndexChanged
        Cursor.Current = Cursors.WaitCursor
        Dim t, y, suma(3) As Integer
        Dim cuenta As Integer = 0
        t = DataGridView1.Rows.Count
        If t > 0 Then
            ' Removes rows from the last one down, so the remaining indexes stay valid while the
            ' loop runs.
            For y = t - 1 To 0 Step -1
                DataGridView1.Rows.RemoveAt(y)
            Next y
        End If
        TextBox1.Text = ""
        ruta = Application.StartupPath
        condbf.ConnectionString = "DefaultDir=" + ruta + ";Driver={Microsoft dBASE Driver (*.dbf)};SourceType=DBF;SourceDB=" + ruta
        condbf.Open()
        ' xx is the chosen combo entry; its Value is the phone number and is pasted unquoted into
        ' the SQL below.
        xx = ComboBox1.Items(ComboBox1.SelectedIndex)
        ' ii is the entry selected on the inicial form, and its Value is used as the table name in
        ' the FROM clauses, so that form must have a selection before this runs.
        ii = inicial.ComboBox1.Items(inicial.ComboBox1.SelectedIndex)

        ' Assumes the number exists in CENTROCO, because the fields are read without any EOF
        ' check; it came from the combo, which was filled from this same table.
        comdbf.CommandText = "SELECT * FROM CENTROCO WHERE NUMERO=" + xx.Value
        comdbf.ActiveConnection = condbf
        rs = comdbf.Execute
        Label_centro_costo.Text = rs.Fields.Item("nombre").Value.ToString
        Label_celular.Text = xx.Value
        Label_usuario.Text = rs.Fields.Item("usuario").Value.ToString
        ' Gets each distinct billing cycle and folio pair for this number in the chosen table.
        comdbf.CommandText = "select distinct ciclo,folio from " + ii.Value + " where celular=" + xx.Value
        comdbf.ActiveConnection = condbf
        rs = comdbf.Execute
        If rs.EOF = False Then
            ' The invoice label always shows the folio of the first row returned.
            Label_factura.Text = rs.Fields.Item("folio").Value.ToString

            ' The issue date label is overwritten on every row, so it ends up showing the date
            ' built from the last cycle read.
            While rs.EOF = False
                ' A cycle starting with 13 becomes 18/ plus characters 3-4 and 5-6; for example
                ' "130512" gives "18/05/12". One starting with 20 does the same with 25/.
                If rs.Fields.Item("ciclo").Value.ToString.Substring(0, 2) = "13" Then
                    Label_fec_emision.Text = "18/" + rs.Fields.Item("ciclo").Value.ToString.Substring(2, 2) + "/" + rs.Fields.Item("ciclo").Value.ToString.Substring(4, 2)
                    rs.MoveNext()
                Else
                    If rs.Fields.Item("ciclo").Value.ToString.Substring(0, 2) = "20" Then
                        Label_fec_emision.Text = "25/" + rs.Fields.Item("ciclo").Value.ToString.Substring(2, 2) + "/" + rs.Fields.Item("ciclo").Value.ToString.Substring(4, 2)
                        rs.MoveNext()

                    Else
                        ' Any other cycle is read one position earlier: "70512" gives "07/05/12".
                        ' A cycle shorter than the substring ranges throws here.
                        Label_fec_emision.Text = "07/" + rs.Fields.Item("ciclo").Value.ToString.Substring(1, 2) + "/" + rs.Fields.Item("ciclo").Value.ToString.Substring(3, 2)
                        rs.MoveNext()
                    End If
                End If

            End While
        Else
            ' Nothing for this number in the selected table: the connection is closed and the
            ' handler exits, with the grid already cleared.
            MsgBox("El Celular no presenta cargos para la fecha de emisión seleccionada", MsgBoxStyle.OkOnly + MsgBoxStyle.Information, "Consulta por Usuarios")
            condbf.Close()
            Me.Cursor = Cursors.Default
            Exit Sub
        End If
        ' Groups the rows by group, item and concept and sums the durations. Values and discounts
        ' are multiplied by 1.19 except in groups '09.- Otros Servicios' and '04.- Servicios
        ' Adicionales Exento'. Example: valor 1000 and descue -100 in another group give NETO
        ' 1190, DESCTO -119 and TOTAL 1071.
        comdbf.CommandText = "select GRUPO, ITEM , concepto,sum(durac) as [UNIDADES UTILIZADAS],sum(iif(grupo='09.- Otros Servicios',valor,iif(grupo='04.- Servicios Adicionales Exento',valor,(valor*1.19)))) as NETO,sum(iif(grupo='09.- Otros Servicios',descue,iif(grupo='04.- Servicios Adicionales Exento',descue,(descue*1.19)))) as DESCTO,  sum(iif(grupo='09.- Otros Servicios',(valor+descue),iif(grupo='04.- Servicios Adicionales Exento',(valor+descue),((valor+descue)*1.19)))) as TOTAL from " + ii.Value + " where celular=" + xx.Value + " group by grupo, item, concepto"
        comdbf.ActiveConnection = condbf
        rs = comdbf.Execute
        Dim y1 As Integer

        While rs.EOF = False

            DataGridView1.Rows.Add(1)
            DataGridView1.Rows.Item(cuenta).Cells(0).Value = rs.Fields.Item("grupo").Value.ToString
            DataGridView1.Rows.Item(cuenta).Cells(1).Value = rs.Fields.Item("item").Value.ToString
            DataGridView1.Rows.Item(cuenta).Cells(2).Value = rs.Fields.Item("concepto").Value.ToString

            ' A null duration sum is shown as its empty text and never reaches ahoras.
            If rs.Fields.Item("UNIDADES UTILIZADAS").Value Is DBNull.Value Then
                DataGridView1.Rows(cuenta).Cells(3).Value = rs.Fields("UNIDADES UTILIZADAS").Value.ToString
            Else

                Dim str1, str2 As String
                str2 = rs.Fields.Item("concepto").Value.ToString
                str1 = "MEN"
                ' vbTextCompare ignores case, so "men", "mms", "nav" and "KB" also match; the
                ' checks are tried in order until one is found.
                y1 = InStr(1, str2, str1, vbTextCompare)
                If y1 = 0 Then
                    y1 = InStr(1, str2, "MMS", vbTextCompare)
                End If
                If y1 = 0 Then
                    y1 = InStr(1, str2, "NAV", vbTextCompare)
                End If
                If y1 = 0 Then
                    y1 = InStr(1, str2, "Kb", vbTextCompare)
                End If
                ' Concepts matching one of the four markers show the raw summed count; all others
                ' are taken as seconds and formatted by ahoras.
                If y1 > 0 Then
                    DataGridView1.Rows(cuenta).Cells(3).Value = rs.Fields.Item("UNIDADES UTILIZADAS").Value.ToString
                Else
                    DataGridView1.Rows(cuenta).Cells(3).Value = ahoras(rs.Fields.Item("UNIDADES UTILIZADAS").Value)
                End If

            End If

            DataGridView1.Rows.Item(cuenta).Cells(4).Value = rs.Fields.Item("neto").Value
            DataGridView1.Rows.Item(cuenta).Cells(5).Value = rs.Fields.Item("descto").Value
            DataGridView1.Rows.Item(cuenta).Cells(6).Value = rs.Fields.Item("total").Value
            ' suma is Integer, so each running sum is rounded back to a whole number after every
            ' row is added.
            suma(0) += rs.Fields.Item("neto").Value
            suma(1) += rs.Fields.Item("descto").Value
            suma(3) += rs.Fields.Item("total").Value
            cuenta += 1
            rs.MoveNext()
        End While

        ' The TOTAL row is always the last grid row, and the printing code relies on that to pick
        ' the bold font.
        DataGridView1.Rows.Add(1)
        DataGridView1.Rows.Item(cuenta).Cells(0).Value = "TOTAL"
        DataGridView1.Rows.Item(cuenta).Cells(4).Value = suma(0)
        DataGridView1.Rows.Item(cuenta).Cells(5).Value = suma(1)
        DataGridView1.Rows.Item(cuenta).Cells(6).Value = suma(3)
        DataGridView1.Rows.Item(cuenta).Cells(0).Style.Font = New Font("Microsoft Sans Serif", 8, FontStyle.Bold)
        DataGridView1.Rows.Item(cuenta).Cells(4).Style.Font = New Font("Microsoft Sans Serif", 8, FontStyle.Bold)
        DataGridView1.Rows.Item(cuenta).Cells(5).Style.Font = New Font("Microsoft Sans Serif", 8, FontStyle.Bold)
        DataGridView1.Rows.Item(cuenta).Cells(6).Style.Font = New Font("Microsoft Sans Serif", 8, FontStyle.Bold)
        ' Sorting is turned off so a column click cannot move the TOTAL row away from the end of
        ' the grid.
        For Each columna In DataGridView1.Columns
            columna.SortMode = DataGridViewColumnSortMode.NotSortable
        Next
        condbf.Close()
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Opens the call detail form only once a number has been looked up, which is what fills
    ''' Label_celular.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        If Label_celular.Text <> "" Then

            Cursor.Current = Cursors.WaitCursor
            DetalleLlamadas.Show()

        Else
            MessageBox.Show("Debe Elegir Numero", "Error", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End If

    End Sub

    ''' <summary>
    ''' Rows are always added at the end, so the last row is the new one; it gets right alignment,
    ''' and whole-number format for the three amount columns.
    ''' </summary>
    Private Sub DataGridView1_RowsAdded(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowsAddedEventArgs) Handles DataGridView1.RowsAdded

        DataGridView1.Rows(DataGridView1.Rows.Count - 1).Cells(3).Style.Alignment = DataGridViewContentAlignment.TopRight
        DataGridView1.Rows(DataGridView1.Rows.Count - 1).Cells(4).Style.Alignment = DataGridViewContentAlignment.TopRight
        DataGridView1.Rows(DataGridView1.Rows.Count - 1).Cells(4).Style.Format = "N0"
        DataGridView1.Rows(DataGridView1.Rows.Count - 1).Cells(5).Style.Alignment = DataGridViewContentAlignment.TopRight
        DataGridView1.Rows(DataGridView1.Rows.Count - 1).Cells(5).Style.Format = "N0"
        DataGridView1.Rows(DataGridView1.Rows.Count - 1).Cells(6).Style.Alignment = DataGridViewContentAlignment.TopRight
        DataGridView1.Rows(DataGridView1.Rows.Count - 1).Cells(6).Style.Format = "N0"

    End Sub

    ''' <summary>
    ''' Treats x as seconds and returns total minutes and seconds as mm:ss, with minutes not wrapped
    ''' at 60. Example: 3725 gives con0 = 5 and con1 = 62, so the result is "62:05". con2 and con3
    ''' are worked out but are not part of the result.
    ''' </summary>
    Function ahoras(ByVal x As Integer) As String
        Dim con0, con1, con2, con3 As Integer
        Dim cads0, cads1, cads2, cads3 As String
        con0 = 0 : con1 = 0 : con2 = 0 : con3 = 0
        con0 = x Mod 60
        ' x - con0 is an exact multiple of 60, so the division gives a whole number before it is
        ' assigned to the Integer.
        con1 = (x - con0) / 60
        con2 = con1 Mod 60
        con3 = (con1 - con2) / 60

        If con0 < 10 Then
            cads0 = "0" + con0.ToString
        Else
            cads0 = con0.ToString
        End If
        If con1 < 10 Then
            cads1 = "0" + con1.ToString
        Else
            cads1 = con1.ToString
        End If
        If con2 < 10 Then
            cads2 = "0" + con2.ToString
        Else
            cads2 = con2.ToString
        End If
        If con3 < 10 Then
            cads3 = "0" + con3.ToString
        Else
            cads3 = con3.ToString
        End If

        ' Each part is padded to two digits, so 65 seconds gives "01:05".
        Return cads1 + ":" + cads0
    End Function

    ''' <summary>
    ''' Resets the page counter, edits a copy of the document's page settings, and writes it back
    ''' only if the dialog closes with OK. Any error, such as no printer being available, is shown
    ''' as a message instead.
    ''' </summary>
    Private Sub ConfigpageToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ConfigpageToolStripButton.Click

        pag = 0
        Try
            With PageSetupDialog1
                .Document = PrintDocument1
                .PageSettings = PrintDocument1.DefaultPageSettings
            End With

            ' If the dialog is cancelled, PrintDocument1 keeps its previous settings.
            If PageSetupDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
                PrintDocument1.DefaultPageSettings = PageSetupDialog1.PageSettings
            End If
        Catch ex As Exception
            MsgBox("Se produjo un error al intentar Configurar la Página. " _
                & "Asegúrese de que usted tiene actualmente acceso a una impresora. Una impresora debe estar conectada " _
                & "y accesible para la vista preliminar para trabajar.", _
                MsgBoxStyle.OkOnly, Me.Text)
        End Try

    End Sub

    ''' <summary>
    ''' Sets the row limit that PrintPage reads and then shows the preview; this limit has to be set
    ''' before the document renders.
    ''' </summary>
    Private Sub PreliminarToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PreliminarToolStripButton.Click
        pag = 0
        ' RowCount includes the TOTAL row, so it gets printed as well.
        conteofilas = DataGridView1.RowCount
        conteofilas2 = conteofilas
        Try
            PrintPreviewDialog1.Document = PrintDocument1
            PrintPreviewDialog1.ShowDialog()
        Catch ex As Exception
            MsgBox("Se produjo un error al intentar cargar el documento para la vista preliminar. " _
                & "Asegúrese de que usted tiene actualmente acceso a una impresora. Una impresora debe estar conectada " _
                & "y accesible para la vista preliminar para trabajar.", _
                MsgBoxStyle.OkOnly, Me.Text)
        End Try
    End Sub

    ''' <summary>
    ''' Same setup as the preview, but sends the document to the printer chosen in the dialog, and
    ''' only when the dialog returns OK.
    ''' </summary>
    Private Sub ImprimirToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ImprimirToolStripButton.Click
        pag = 0
        Try
            conteofilas = DataGridView1.RowCount
            conteofilas2 = conteofilas
            PrintDialog1.Document = PrintDocument1
            If PrintDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
                PrintDocument1.Print()
            End If
        Catch ex As Exception
            MsgBox("Se produjo un error al intentar cargar el documento para la Impresión. " _
                & "Asegúrese de que usted tiene actualmente acceso a una impresora. Una impresora debe estar conectada " _
                & "y accesible para la vista preliminar para trabajar.", _
                MsgBoxStyle.OkOnly, Me.Text)
        End Try

    End Sub
    ''' <summary>
    ''' Draws one page: a fixed header taken from this form's labels and the inicial form, column
    ''' titles, up to 34 grid rows starting at filaimpresa, and a footer with the page number. It
    ''' then either asks for another page or resets the paging state for the next job.
    ''' </summary>
    Private Sub pdoc_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintDocument1.PrintPage
        Dim fuente As New Font("Microsoft Sans Serif", 10)
        Dim fuente2 As New Font("Microsoft Sans Serif", 10, FontStyle.Bold)
        Dim fuente3 As New Font("Microsoft Sans Serif", 8)
        Dim fuente4 As New Font("Microsoft Sans Serif", 8, FontStyle.Bold)
        Dim conteo, conteo2, cuenta, arriba As Integer
        With PrintDocument1.DefaultPageSettings

            conteo = (.PaperSize.Height - .Margins.Top - .Margins.Bottom)
            conteo2 = (.PaperSize.Width - .Margins.Left - .Margins.Right)
            cuenta = .Margins.Left
            arriba = .Margins.Top
        End With
        If PrintDocument1.DefaultPageSettings.Landscape = True Then
            Dim i As Integer
            i = conteo
            conteo = conteo2
            conteo2 = i
        End If

        e.Graphics.DrawString("RESUMEN DE CONSUMO", fuente2, System.Drawing.Brushes.Black, 40, 40)
        e.Graphics.DrawString("Fecha Reporte", fuente, System.Drawing.Brushes.Black, 40, 60)
        e.Graphics.DrawString(": " + Date.Today.ToShortDateString, fuente, System.Drawing.Brushes.Black, 150, 60)
        e.Graphics.DrawString("Cliente", fuente, System.Drawing.Brushes.Black, 40, 80)
        e.Graphics.DrawString(": " + inicial.Label2.Text, fuente, System.Drawing.Brushes.Black, 150, 80)
        e.Graphics.DrawString("Código Cliente", fuente, System.Drawing.Brushes.Black, 40, 100)
        e.Graphics.DrawString(": " + inicial.ComboBox2.Text, fuente, System.Drawing.Brushes.Black, 150, 100)
        e.Graphics.DrawString("Usuario", fuente, System.Drawing.Brushes.Black, 40, 120)
        e.Graphics.DrawString(": " + Label_usuario.Text, fuente, System.Drawing.Brushes.Black, 150, 120)
        e.Graphics.DrawString("Celular", fuente, System.Drawing.Brushes.Black, 40, 140)
        e.Graphics.DrawString(": " + Label_celular.Text, fuente, System.Drawing.Brushes.Black, 150, 140)
        e.Graphics.DrawString("Centro de Costo", fuente, System.Drawing.Brushes.Black, 300, 140)
        e.Graphics.DrawString(": " + Label_centro_costo.Text, fuente, System.Drawing.Brushes.Black, 410, 140)
        e.Graphics.DrawString("Factura N°", fuente, System.Drawing.Brushes.Black, 40, 160)
        e.Graphics.DrawString(": " + Label_factura.Text, fuente, System.Drawing.Brushes.Black, 150, 160)
        e.Graphics.DrawString("Fecha Emisión", fuente, System.Drawing.Brushes.Black, 300, 160)
        e.Graphics.DrawString(": " + Label_fec_emision.Text, fuente, System.Drawing.Brushes.Black, 410, 160)
        e.Graphics.DrawLine(Pens.Black, 43, 180, 800, 180)

        Dim col, fila, pagina, columna, margen As Integer
        ' col is the vertical position in pixels; rows begin at 240 and each row, and each group
        ' header, moves it down by 20.
        col = 240 : margen = 45
        ' Continues from the row where the previous page stopped.
        pagina = 0 : fila = filaimpresa
        columna = 0
        Dim TextoDerecho As StringFormat

        TextoDerecho = New StringFormat()
        TextoDerecho.Alignment = StringAlignment.Far
        e.Graphics.DrawString("Grupo / SubGrupo", fuente4, System.Drawing.Brushes.Black, 45, col - 40)
        e.Graphics.DrawString("Concepto", fuente4, System.Drawing.Brushes.Black, 300, col - 40)
        e.Graphics.DrawString("UNIDADES", fuente4, System.Drawing.Brushes.Black, 560, col - 40, TextoDerecho)
        e.Graphics.DrawString("UTILIZADAS", fuente4, System.Drawing.Brushes.Black, 560, col - 20, TextoDerecho)

        e.Graphics.DrawString("SUBTOTAL", fuente4, System.Drawing.Brushes.Black, 640, col - 40, TextoDerecho)
        e.Graphics.DrawString("DESCTO", fuente4, System.Drawing.Brushes.Black, 720, col - 40, TextoDerecho)
        e.Graphics.DrawString("TOTAL", fuente4, System.Drawing.Brushes.Black, 800, col - 40, TextoDerecho)
        ' pagina counts the grid rows on this page; group header lines do not count toward the 34.
        Do While pagina < 34 And fila < conteofilas2
            Do While columna < 7
                Select Case columna
                    Case 0
                        ' The group name is printed on its own line only when it changes, so rows
                        ' of the same group appear under a single header. The TOTAL row's group
                        ' text differs from every group, so it gets a line too.
                        If grupos <> DataGridView1.Item(columna, fila).Value.ToString Then
                            e.Graphics.DrawString(DataGridView1.Item(columna, fila).Value.ToString, fuente4, System.Drawing.Brushes.Black, 45, col)
                            grupos = DataGridView1.Item(columna, fila).Value.ToString
                            col += 20
                        End If
                    Case 1
                        ' The last grid row is the TOTAL row and is drawn in the bold 8-point
                        ' font, while every other row uses the regular one.
                        If fila = DataGridView1.Rows.Count - 1 Then
                            e.Graphics.DrawString(DataGridView1.Item(columna, fila).Value, fuente4, System.Drawing.Brushes.Black, 50, col)
                        Else
                            e.Graphics.DrawString(DataGridView1.Item(columna, fila).Value, fuente3, System.Drawing.Brushes.Black, 50, col)
                        End If
                    Case 2
                        If fila = DataGridView1.Rows.Count - 1 Then
                            e.Graphics.DrawString(DataGridView1.Item(columna, fila).Value, fuente4, System.Drawing.Brushes.Black, 250, col)
                        Else
                            e.Graphics.DrawString(DataGridView1.Item(columna, fila).Value, fuente3, System.Drawing.Brushes.Black, 250, col)
                        End If
                    Case 3
                        If fila = DataGridView1.Rows.Count - 1 Then
                            e.Graphics.DrawString(DataGridView1.Item(columna, fila).Value, fuente4, System.Drawing.Brushes.Black, 560, col, TextoDerecho)
                        Else
                            e.Graphics.DrawString(DataGridView1.Item(columna, fila).Value, fuente3, System.Drawing.Brushes.Black, 560, col, TextoDerecho)

                        End If
                    Case 4
                        If fila = DataGridView1.Rows.Count - 1 Then
                            ' Amounts are rounded to whole numbers and shown with thousands
                            ' grouping, right-aligned at x = 640.
                            e.Graphics.DrawString(Format(Math.Round(DataGridView1.Item(columna, fila).Value), "##,##0"), fuente4, System.Drawing.Brushes.Black, 640, col, TextoDerecho)
                        Else
                            e.Graphics.DrawString(Format(Math.Round(DataGridView1.Item(columna, fila).Value), "##,##0"), fuente3, System.Drawing.Brushes.Black, 640, col, TextoDerecho)
                        End If
                    Case 5
                        If fila = DataGridView1.Rows.Count - 1 Then
                            e.Graphics.DrawString(Format(Math.Round(DataGridView1.Item(columna, fila).Value), "##,##0"), fuente4, System.Drawing.Brushes.Black, 720, col, TextoDerecho)

                        Else
                            e.Graphics.DrawString(Format(Math.Round(DataGridView1.Item(columna, fila).Value), "##,##0"), fuente3, System.Drawing.Brushes.Black, 720, col, TextoDerecho)

                        End If
                    Case 6
                        If fila = DataGridView1.Rows.Count - 1 Then
                            e.Graphics.DrawString(Format(Math.Round(DataGridView1.Item(columna, fila).Value), "##,##0"), fuente4, System.Drawing.Brushes.Black, 800, col, TextoDerecho)

                        Else
                            e.Graphics.DrawString(Format(Math.Round(DataGridView1.Item(columna, fila).Value), "##,##0"), fuente3, System.Drawing.Brushes.Black, 800, col, TextoDerecho)

                        End If
                    Case 7
                        If fila = DataGridView1.Rows.Count - 1 Then
                            e.Graphics.DrawString(Format(Math.Round(DataGridView1.Item(columna, fila).Value), "##,##0"), fuente4, System.Drawing.Brushes.Black, 800, col, TextoDerecho)

                        Else
                            e.Graphics.DrawString(Format(Math.Round(DataGridView1.Item(columna, fila).Value), "##,##0"), fuente3, System.Drawing.Brushes.Black, 800, col, TextoDerecho)

                        End If
                End Select

                columna += 1
            Loop
            fila += 1
            col += 20
            pagina += 1
            columna = 0
        Loop
        ' pag is counted across PrintPage calls, so the footer shows 1, 2, 3 and so on within a
        ' job.
        pag = pag + 1
        e.Graphics.DrawLine(Pens.Black, 43, 950, 800, 950)
        e.Graphics.DrawString("Cybeno - Cuenta Fácil ", fuente, System.Drawing.Brushes.Black, 43, 970)
        e.Graphics.DrawString("Página " + pag.ToString, fuente, System.Drawing.Brushes.Black, 350, 1020)
        ' Example with 40 rows: the first page prints rows 0-33 and stores 34 in filaimpresa, and
        ' the second prints rows 34-39 and then resets.
        If fila < conteofilas2 Then
            e.HasMorePages = True
            conteofilas -= 34
            filaimpresa = fila
        Else
            ' Last page: filaimpresa and pag go back to 0, so the next preview or print starts
            ' again from the first row and page 1.
            e.HasMorePages = False
            fila = 0
            columna = 0
            conteofilas = conteofilas2
            filaimpresa = 0
            pag = 0
        End If
        fuente.Dispose() : fuente2.Dispose() : fuente3.Dispose() : fuente4.Dispose() : TextoDerecho.Dispose()

    End Sub

    ''' <summary>
    ''' Looks up the number typed in TextBox1, going through the same steps as the combo handler,
    ''' except that the labels come from the CENTROCO record.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Cursor.Current = Cursors.WaitCursor
        Dim t, y As Integer
        Dim y1 As Integer
        Dim str1, str2 As String
        Dim suma(3) As Integer
        Dim cuenta As Integer = 0

        t = DataGridView1.Rows.Count
        If t > 0 Then
            For y = t - 1 To 0 Step -1
                DataGridView1.Rows.RemoveAt(y)
            Next y
        End If
        ruta = Application.StartupPath
        condbf.ConnectionString = "DefaultDir=" + ruta + ";Driver={Microsoft dBASE Driver (*.dbf)};SourceType=DBF;SourceDB=" + ruta
        condbf.Open()
        ' The connection is already open at this point, so it is closed before leaving when the
        ' input is not numeric.
        If Not IsNumeric(TextBox1.Text) Then
            MessageBox.Show("Debe ingresar un número válido", "Aviso", MessageBoxButtons.OK, MessageBoxIcon.Information)
            condbf.Close()
            Exit Sub
        Else
            If TextBox1.Text = "" Then
                TextBox1.Text = 1
            End If

            comdbf.CommandText = "SELECT * FROM CENTROCO WHERE NUMERO=" + TextBox1.Text + ""
            comdbf.ActiveConnection = condbf
            rs = comdbf.Execute

            ' When the number is not in CENTROCO the text box is cleared and the grid stays empty.
            If rs.EOF = True Then
                TextBox1.Text = ""
                Me.Cursor = Cursors.Default
                MsgBox("El Celular No existe", MsgBoxStyle.Critical)
            Else
                Label_centro_costo.Text = rs.Fields.Item("nombre").Value.ToString
                ' The shown number comes from the record's numero field, not from the text as
                ' typed.
                Label_celular.Text = rs.Fields.Item("numero").Value.ToString
                Label_usuario.Text = rs.Fields.Item("usuario").Value.ToString

                ' The table queried is the one currently selected on the inicial form, just as in
                ' the combo handler.
                ii = inicial.ComboBox1.Items(inicial.ComboBox1.SelectedIndex)

                comdbf.CommandText = "select distinct ciclo,folio from " + ii.Value + " where celular=" + TextBox1.Text
                comdbf.ActiveConnection = condbf
                rs = comdbf.Execute
                If rs.EOF = False Then
                    Label_factura.Text = rs.Fields.Item("folio").Value.ToString

                    While rs.EOF = False
                        If rs.Fields.Item("ciclo").Value.ToString.Substring(0, 2) = "13" Then
                            Label_fec_emision.Text = "18/" + rs.Fields.Item("ciclo").Value.ToString.Substring(2, 2) + "/" + rs.Fields.Item("ciclo").Value.ToString.Substring(4, 2)
                            rs.MoveNext()
                        Else
                            If rs.Fields.Item("ciclo").Value.ToString.Substring(0, 2) = "20" Then
                                Label_fec_emision.Text = "25/" + rs.Fields.Item("ciclo").Value.ToString.Substring(2, 2) + "/" + rs.Fields.Item("ciclo").Value.ToString.Substring(4, 2)
                                rs.MoveNext()
                            Else
                                Label_fec_emision.Text = "07/" + rs.Fields.Item("ciclo").Value.ToString.Substring(1, 2) + "/" + rs.Fields.Item("ciclo").Value.ToString.Substring(3, 2)
                                rs.MoveNext()
                            End If
                        End If

                    End While
                Else
                    MsgBox("El Celular no presenta cargos para la fecha de emisión seleccionada", MsgBoxStyle.OkOnly + MsgBoxStyle.Information, "Consulta por Usuarios")
                    condbf.Close()
                    Me.Cursor = Cursors.Default
                    Exit Sub
                End If

                ' Same grouping and 1.19 adjustment as in the combo handler, filtered by the typed
                ' number.
                comdbf.CommandText = "select GRUPO, ITEM , concepto,sum(durac) as [UNIDADES UTILIZADAS],sum(iif(grupo='09.- Otros Servicios',valor,iif(grupo='04.- Servicios Adicionales Exento',valor,(valor*1.19)))) as NETO,sum(iif(grupo='09.- Otros Servicios',descue,iif(grupo='04.- Servicios Adicionales Exento',descue,(descue*1.19)))) as DESCTO,  sum(iif(grupo='09.- Otros Servicios',(valor+descue),iif(grupo='04.- Servicios Adicionales Exento',(valor+descue),((valor+descue)*1.19)))) as TOTAL from " + ii.Value + " where celular=" + TextBox1.Text + " group by grupo, item, concepto"
                comdbf.ActiveConnection = condbf
                rs = comdbf.Execute

                While rs.EOF = False

                    DataGridView1.Rows.Add(1)
                    DataGridView1.Rows.Item(cuenta).Cells(0).Value = rs.Fields.Item("grupo").Value.ToString
                    DataGridView1.Rows.Item(cuenta).Cells(1).Value = rs.Fields.Item("item").Value.ToString
                    DataGridView1.Rows.Item(cuenta).Cells(2).Value = rs.Fields.Item("concepto").Value.ToString
                    If rs.Fields.Item("UNIDADES UTILIZADAS").Value Is DBNull.Value Then
                        DataGridView1.Rows(cuenta).Cells(3).Value = rs.Fields("UNIDADES UTILIZADAS").Value.ToString
                    Else

                        str2 = rs.Fields.Item("concepto").Value.ToString
                        str1 = "MEN"
                        y1 = InStr(1, str2, str1, vbTextCompare)
                        If y1 = 0 Then
                            y1 = InStr(1, str2, "MMS", vbTextCompare)
                        End If
                        If y1 = 0 Then
                            y1 = InStr(1, str2, "NAV", vbTextCompare)
                        End If
                        If y1 = 0 Then
                            y1 = InStr(1, str2, "Kb", vbTextCompare)
                        End If
                        If y1 > 0 Then
                            DataGridView1.Rows(cuenta).Cells(3).Value = rs.Fields.Item("UNIDADES UTILIZADAS").Value.ToString
                        Else
                            DataGridView1.Rows(cuenta).Cells(3).Value = ahoras(rs.Fields.Item("UNIDADES UTILIZADAS").Value)
                        End If

                    End If
                    DataGridView1.Rows.Item(cuenta).Cells(4).Value = rs.Fields.Item("neto").Value
                    DataGridView1.Rows.Item(cuenta).Cells(5).Value = rs.Fields.Item("descto").Value
                    DataGridView1.Rows.Item(cuenta).Cells(6).Value = rs.Fields.Item("total").Value
                    suma(0) += rs.Fields.Item("neto").Value
                    suma(1) += rs.Fields.Item("descto").Value

                    suma(3) += rs.Fields.Item("total").Value
                    cuenta += 1
                    rs.MoveNext()
                End While
                DataGridView1.Rows.Add(1)
                DataGridView1.Rows.Item(cuenta).Cells(0).Value = "TOTAL"
                DataGridView1.Rows.Item(cuenta).Cells(4).Value = suma(0)
                DataGridView1.Rows.Item(cuenta).Cells(5).Value = suma(1)
                DataGridView1.Rows.Item(cuenta).Cells(6).Value = suma(3)
                DataGridView1.Rows.Item(cuenta).Cells(0).Style.Font = New Font("Microsoft Sans Serif", 8, FontStyle.Bold)
                DataGridView1.Rows.Item(cuenta).Cells(4).Style.Font = New Font("Microsoft Sans Serif", 8, FontStyle.Bold)
                DataGridView1.Rows.Item(cuenta).Cells(5).Style.Font = New Font("Microsoft Sans Serif", 8, FontStyle.Bold)
                DataGridView1.Rows.Item(cuenta).Cells(6).Style.Font = New Font("Microsoft Sans Serif", 8, FontStyle.Bold)
            End If
        End If
        condbf.Close()
        Me.Cursor = Cursors.Default

    End Sub

    ''' <summary>
    ''' Same page setup as the toolbar button, but with no error handling and no reset of pag.
    ''' </summary>
    Private Sub ConfigurarPáginaToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ConfigurarPáginaToolStripMenuItem.Click
        With PageSetupDialog1
            .Document = PrintDocument1
            .PageSettings = PrintDocument1.DefaultPageSettings
        End With

        If PageSetupDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            PrintDocument1.DefaultPageSettings = PageSetupDialog1.PageSettings
        End If
    End Sub

    ''' <summary>
    ''' Sets the row limit for PrintPage and shows the preview; any error is reported in English,
    ''' unlike the toolbar version.
    ''' </summary>
    Private Sub VistaPreliminarToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles VistaPreliminarToolStripMenuItem.Click
        conteofilas = DataGridView1.RowCount
        conteofilas2 = conteofilas
        Try
            PrintPreviewDialog1.Document = PrintDocument1
            PrintPreviewDialog1.ShowDialog()
        Catch ex As Exception
            MsgBox("An error occurred while trying to load the document for Print Preview. " _
                & "Make sure you currently have access to a printer. A printer must be connected " _
                & "and accessible for Print Preview to work.", _
                MsgBoxStyle.OkOnly, Me.Text)
        End Try

    End Sub

    ''' <summary>
    ''' Prints with the chosen printer. This menu path catches no errors, so a missing printer
    ''' raises an exception here.
    ''' </summary>
    Private Sub ImprimirResumenToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ImprimirResumenToolStripMenuItem.Click
        conteofilas = DataGridView1.RowCount
        conteofilas2 = conteofilas
        PrintDialog1.Document = PrintDocument1
        If PrintDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            PrintDocument1.Print()
        End If
    End Sub

    Private Sub ImprimirTodosToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ImprimirTodosToolStripMenuItem.Click
        imprimetodo.Show()
    End Sub

    Private Sub SalirToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SalirToolStripMenuItem1.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Writes the grid to a new Excel workbook through Office interop and saves it in Excel 97-2003
    ''' format. Column headers go on row 1 and grid row i goes on sheet row i + 2.
    ''' </summary>
    Private Sub ExportarAXLSToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExportarAXLSToolStripMenuItem.Click
        If DataGridView1.Rows.Count = 0 Then
            MessageBox.Show("No existen Datos para Exportar", "Aviso", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If
        ' Missing.Value stands for an omitted optional argument in the COM call that adds the
        ' workbook.
        Dim missValue As Object = System.Reflection.Missing.Value
        Dim xlApp As Microsoft.Office.Interop.Excel.Application = New Microsoft.Office.Interop.Excel.Application
        Dim xlLibro As Microsoft.Office.Interop.Excel.Workbook = xlApp.Workbooks.Add(missValue)
        Dim xlHoja1 As Microsoft.Office.Interop.Excel.Worksheet = xlLibro.Sheets(1)

        SaveFileDialog1.DefaultExt = "xls"
        SaveFileDialog1.Filter = "Archivos de Microsoft Excel (*.xls)|*.xls"
        SaveFileDialog1.FileName = "Resumen_" + Label_celular.Text + ".xls"

        Try
        If SaveFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then

            If SaveFileDialog1.FileName <> "" Then
                Cursor.Current = Cursors.WaitCursor

                'RECORRER COLUMNAS
                For i As Integer = 0 To DataGridView1.ColumnCount - 1
                    ' Excel cells are 1-based, so grid column i goes to sheet column i + 1.
                    xlHoja1.Cells(1, i + 1) = DataGridView1.Columns(i).HeaderText
                Next

                'RECORRER FILAS y COLUMNAS
                For i As Integer = 0 To DataGridView1.RowCount - 1
                    For j As Integer = 0 To DataGridView1.ColumnCount - 1
                        ' Errors are ignored for each cell. In the TOTAL row, cells 1-3 were never
                        ' set, so ToString on their Nothing value throws and those cells stay
                        ' empty.
                        Try
                            ' Any value whose text is "0" is written as the number 0, whatever
                            ' column it is in.
                            If DataGridView1.Item(j, i).Value.ToString = "0" Then
                                xlHoja1.Cells(i + 2, j + 1) = 0
                            Else
                                ' The three amount columns are written as their own values with
                                ' format "0", so Excel stores them as whole numbers.
                                If j > 3 Then
                                    xlHoja1.Cells(i + 2, j + 1) = DataGridView1.Item(j, i).Value
                                    xlHoja1.Cells(i + 2, j + 1).numberformat = "0"
                                Else
                                    ' The apostrophe keeps the units text as text, so a value like
                                    ' "62:05" is not turned into a time by Excel.
                                    If j = 3 Then
                                        xlHoja1.Cells(i + 2, j + 1) = "'" & DataGridView1.Item(j, i).Value.ToString
                                    Else
                                        xlHoja1.Cells(i + 2, j + 1) = DataGridView1.Item(j, i).Value.ToString
                                    End If
                                End If
                            End If


                        Catch ex As Exception

                        End Try

                    Next j
                Next

                ' xlExcel8 is the .xls format that matches the dialog filter and default
                ' extension.
                xlHoja1.SaveAs(SaveFileDialog1.FileName, Microsoft.Office.Interop.Excel.XlFileFormat.xlExcel8)
                Me.Cursor = Cursors.Default
                MessageBox.Show("Archivo Guardado", "Aviso", MessageBoxButtons.OK, MessageBoxIcon.Information)

            Else
                MessageBox.Show("Debe Elegir Archivo", "Error", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            End If
        End If

        Finally
        ' Runs even on error or cancel, so the Excel process is quit and its COM references are
        ' released every time.
        xlLibro.Close()
        xlApp.Quit()

        releaseObject(xlApp)
        releaseObject(xlLibro)
        releaseObject(xlHoja1)
        Me.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Releases one COM reference and then forces a garbage collection, whether or not the release
    ''' succeeded.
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

    Private Sub TextBox1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox1.KeyPress

    End Sub

    ''' <summary>
    ''' Same check as Button1 before opening the call detail form.
    ''' </summary>
    Private Sub DetalleDeConsumoToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DetalleDeConsumoToolStripMenuItem.Click
        If Label_celular.Text <> "" Then

            Cursor.Current = Cursors.WaitCursor
            DetalleLlamadas.Show()

        Else
            MessageBox.Show("Debe Elegir Numero", "Error", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End If
    End Sub

    Private Sub ResumenGeneralToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ResumenGeneralToolStripMenuItem.Click
        CambiaDatos.Show()
    End Sub

    ''' <summary>
    ''' Fills ComboBox1 with one entry per distinct user and number pair in CENTROCO, holding the
    ''' number as its value and the user name as its text. On an error it closes the connection and
    ''' retries after a message and a five second pause.
    ''' </summary>
    Public Function llenar_usuarios()
        Try
            condbf.ConnectionString = "DefaultDir=" + ruta + ";Driver={Microsoft dBASE Driver (*.dbf)};SourceType=DBF;SourceDB=" + ruta
            condbf.Open()

            comdbf.CommandText = "select distinct usuario,numero from centroco"
            comdbf.ActiveConnection = condbf
            rs = comdbf.Execute
            While rs.EOF = False
                ' Entries added before an error stay in the combo, since the list is not cleared
                ' before a retry.
                ComboBox1.Items.Add(New item(rs.Fields.Item("numero").Value, rs.Fields.Item("usuario").Value.ToString))
                rs.MoveNext()
            End While


            condbf.Close()
        Catch ex As Exception
            ' The connection may have failed to open or failed in the middle of a read, so it is
            ' closed only if it is not already closed.
            If Not condbf.State = ADODB.ObjectStateEnum.adStateClosed Then condbf.Close()
            ' Two tries more, five seconds apart, each after its message; then the list stays empty.
            If aparece < 2 Then
                MsgBox("Favor espere unos minutos, la información está en proceso", MsgBoxStyle.OkOnly, "")
                aparece += 1
                Threading.Thread.Sleep(5000)
                llenar_usuarios()
            End If
        End Try
        ' The result is always 0, and the caller in the Load handler ignores it.
        Return 0
    End Function
End Class
