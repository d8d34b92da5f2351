' Builds a per-phone consumption summary from dBASE tables and prints it, either through a preview
' or straight to a printer. Both print buttons open a DBF connection on the program's folder and
' run the same grouped query on the table picked in inicial.ComboBox1, joined with centroco. They
' keep the connection open only while the dialog or print call runs, because the page handler
' reads the shared recordset rs as it draws. BeginPrint rewinds rs, and PrintPage then draws each
' phone line on its own run of pages, carrying running totals in static variables when a line
' spills over. The page setup button changes the settings later previews and prints use.
Imports ADODB
Imports Excel = Microsoft.Office.Interop.Excel
Imports System.Drawing.Printing

Public Class imprimetodo
    Dim condbf As New ADODB.Connection, comdbf As New ADODB.Command
    Dim ruta As String
    ''' <summary>
    ''' Filled by Button1 or Button3 and read row by row by PrintPage; each page leaves it on the
    ''' first row that page did not draw.
    ''' </summary>
    Private rs As ADODB.Recordset
    Dim conteofilas As Integer
    Dim conteofilas2 As Integer
    ''' <summary>
    ''' grupos holds the celular of the line being printed and ggg the last grupo heading drawn on
    ''' the current page; a single space differs from any real value at the start.
    ''' </summary>
    Dim grupos As String = " "
    Dim ggg As String = " "
    Dim ii As New item

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ruta = Application.StartupPath
        ' The dBASE driver exposes each .dbf file in the startup folder as a table, so the
        ' selected item's Value is used as a table name in the query.
        condbf.ConnectionString = "DefaultDir=" & ruta & ";Driver={Microsoft dBASE Driver (*.dbf)};SourceType=DBF;SourceDB=" & ruta
        condbf.Open()
        Try

        ' With nothing selected, SelectedIndex is -1 and this lookup throws; the Finally still
        ' closes the connection.
        ii = inicial.ComboBox1.Items.Item(inicial.ComboBox1.SelectedIndex)
        ' IVA and TOTAL are taken on valor plus descue, while NETO sums valor alone; for example
        ' valor 1000 and descue 200 give NETO 1000, DESCTO 200, IVA 228 and TOTAL 1428. The inner
        ' join drops phones missing from centroco.
        comdbf.CommandText = "select b.usuario, b.nombre, CELULAR, GRUPO, ITEM , concepto,sum(durac) as [UNIDADES UTILIZADAS],sum(valor) as NETO,sum(descue) as DESCTO, sum((valor+descue)*0.19) as IVA, sum((valor+descue)*1.19) as TOTAL from " + ii.Value + " a, centroco b where a.celular=b.numero group by b.usuario, b.nombre, celular, grupo, item, concepto"
        comdbf.ActiveConnection = condbf
        rs = comdbf.Execute

        Try
            ' ShowDialog blocks while the preview calls BeginPrint and PrintPage, so rs stays
            ' readable until it returns and the Finally closes the connection.
            PrintPreviewDialog1.Document = PrintDocument1
            PrintPreviewDialog1.ShowDialog()

        Catch ex As Exception
            MsgBox("Se produjo un error al intentar cargar el documento para la vista preliminar. Asegúrese de que usted tiene actualmente acceso a una impresora. Una impresora debe estar conectada y accesible para la vista preliminar para trabajar.", MsgBoxStyle.OkOnly, Me.Text)
        End Try

        Finally
        condbf.Close()
        End Try

    End Sub

    ''' <summary>
    ''' A print started again on the same recordset, as the preview's own print button does,
    ''' begins at its first row.
    ''' </summary>
    Private Sub PrintDocument1_BeginPrint(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintEventArgs) Handles PrintDocument1.BeginPrint
        rs.MoveFirst()
    End Sub

    ''' <summary>
    ''' PrintPage draws the header, then one row per recordset row for the current phone, and stops
    ''' at a phone change, the page bottom or the end of rs. PrintPage begins a new line whenever
    ''' celular changes between consecutive rows, so each phone's rows must come together.
    ''' </summary>
    Private Sub pdoc_PrintPage(ByVal sender As System.Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintDocument1.PrintPage
        Cursor.Current = Cursors.WaitCursor
        ' With no row, as when no phone of the month is in centroco, the page stays blank.
        If rs.EOF Then Exit Sub

        Dim contador As Integer
        Dim contador2 As Integer
        Dim tituloFont As New System.Drawing.Font("Microsoft Sans Serif", 10)
        Dim negrita As New System.Drawing.Font("Microsoft Sans Serif", 10, FontStyle.Bold)
        Dim bodyFont As New System.Drawing.Font("Microsoft Sans Serif", 8)
        Dim negrita2 As New System.Drawing.Font("Microsoft Sans Serif", 8, FontStyle.Bold)
        Dim Formato_columnas As StringFormat
        Dim pagesettings As System.Drawing.Printing.PageSettings = PrintDocument1.DefaultPageSettings
        Dim PaperHeight As Integer = pagesettings.PaperSize.Height - pagesettings.Margins.Top - pagesettings.Margins.Bottom
        Dim PaperWidth As Integer = pagesettings.PaperSize.Width - pagesettings.Margins.Left - pagesettings.Margins.Right
        Dim PaperLeft As Integer = pagesettings.Margins.Left
        Dim PaperTop As Integer = pagesettings.Margins.Top
        ' Kept from page to page while one line runs on to the next page.
        Static totales() As Integer
        Static sigue As Boolean

        pagesettings = Nothing

        If PrintDocument1.DefaultPageSettings.Landscape Then
            Dim flip As Integer = PaperHeight
            PaperHeight = PaperWidth
            PaperWidth = flip
        End If

        ' Client, client code, invoice and issue date come from other forms' controls; user, phone
        ' and cost centre come from the current row, the first one this page draws.
        e.Graphics.DrawString("RESUMEN DE CONSUMO", negrita, Brushes.Black, 40, 40)
        e.Graphics.DrawString("Fecha Reporte", tituloFont, Brushes.Black, 40, 60)
        e.Graphics.DrawString(": " + Date.Today.ToShortDateString, tituloFont, Brushes.Black, 150, 60)
        e.Graphics.DrawString("Cliente", tituloFont, Brushes.Black, 40, 80)
        e.Graphics.DrawString(": " + inicial.Label2.Text, tituloFont, Brushes.Black, 150, 80)
        e.Graphics.DrawString("Código Cliente", tituloFont, Brushes.Black, 40, 100)
        e.Graphics.DrawString(": " + inicial.ComboBox2.Text, tituloFont, Brushes.Black, 150, 100)
        e.Graphics.DrawString("Usuario", tituloFont, Brushes.Black, 40, 120)
        e.Graphics.DrawString(": " + rs.Fields.Item("usuario").Value.ToString, tituloFont, Brushes.Black, 150, 120)
        e.Graphics.DrawString("Celular", tituloFont, Brushes.Black, 40, 140)
        e.Graphics.DrawString(": " + rs.Fields.Item("celular").Value.ToString, tituloFont, Brushes.Black, 150, 140)
        e.Graphics.DrawString("Centro de Costo", tituloFont, Brushes.Black, 300, 140)
        e.Graphics.DrawString(": " + rs.Fields.Item("nombre").Value.ToString, tituloFont, Brushes.Black, 410, 140)
        e.Graphics.DrawString("Factura N°", tituloFont, Brushes.Black, 40, 160)
        e.Graphics.DrawString(": " + ConsultaporUsuario.Label_factura.Text, tituloFont, Brushes.Black, 150, 160)
        e.Graphics.DrawString("Fecha Emisión", tituloFont, Brushes.Black, 300, 160)
        e.Graphics.DrawString(": " + ConsultaporUsuario.Label_fec_emision.Text, tituloFont, Brushes.Black, 410, 160)
        e.Graphics.DrawLine(Pens.Black, 43, 180, 800, 180)

        'For our table, we start below the title.
        Dim YPosicion As Integer = 240
        Dim XPosicion As Integer = 45
        contador2 = 0
        contador = 0
        Formato_columnas = New StringFormat()
        Formato_columnas.Alignment = StringAlignment.Far
        ' With Far alignment each x is the right edge of its column, so these headings and the
        ' figures drawn below with the same format line up at 530, 620, 680, 740 and 800.
        e.Graphics.DrawString("UNIDADES", negrita2, Brushes.Black, 530, YPosicion - 40, Formato_columnas)
        e.Graphics.DrawString("NETO", negrita2, Brushes.Black, 620, YPosicion - 40, Formato_columnas)
        e.Graphics.DrawString("DESCTO", negrita2, Brushes.Black, 680, YPosicion - 40, Formato_columnas)
        e.Graphics.DrawString("IVA", negrita2, Brushes.Black, 740, YPosicion - 40, Formato_columnas)
        e.Graphics.DrawString("TOTAL", negrita2, Brushes.Black, 800, YPosicion - 40, Formato_columnas)

        ' A page that continues a line keeps adding to the earlier sums. A job that reaches its
        ' last row leaves sigue False, so the next job starts with fresh totals.
        If Not sigue Then totales = New Integer(3) {}
        ' Reset on every page so the first grupo heading is drawn again at the top of a continued
        ' page.
        ggg = " "
        grupos = rs.Fields.Item("celular").Value.ToString

        ' grupos holds the line being printed. The loop ends when the current row belongs to
        ' another line, or when the page is full.
        Do While grupos = rs.Fields.Item("celular").Value.ToString And YPosicion < 940
            ' Each pass of contador2 from 0 to 7 draws one column of the current row; case 0 adds
            ' a heading row, 20 units tall, only when grupo changes.
            Do While contador2 < 8
                Select Case contador2
                    Case 0
                        If ggg <> rs.Fields.Item("grupo").Value.ToString Then
                            e.Graphics.DrawString(rs.Fields.Item("grupo").Value.ToString, negrita2, Brushes.Black, 45, YPosicion)

                            ggg = rs.Fields.Item("grupo").Value.ToString
                            'YPosicion is the vertical position of each successive item. It needs to increment as we go.
                            YPosicion = YPosicion + 20
                        End If
                    Case 1
                        e.Graphics.DrawString(rs.Fields.Item("item").Value.ToString, bodyFont, Brushes.Black, 50, YPosicion)
                    Case 2
                        e.Graphics.DrawString(rs.Fields.Item("concepto").Value.ToString, bodyFont, Brushes.Black, 250, YPosicion)
                    Case 3
                        ' DBNull converts to empty text, so a row with no units shows a blank
                        ' cell.
                        If rs.Fields("UNIDADES UTILIZADAS").Value Is DBNull.Value Then
                            e.Graphics.DrawString(rs.Fields.Item("UNIDADES UTILIZADAS").Value.ToString, bodyFont, Brushes.Black, 530, YPosicion, Formato_columnas)
                        Else
                            Dim lala As String = rs.Fields.Item("concepto").Value.ToString
                            Dim buscartext As String = "MEN"
                            Dim position As Integer
                            ' InStr returns 0 when the text is absent, and CompareMethod.Text
                            ' ignores case. Concepts containing MEN or MMS show the raw count;
                            ' every other concept passes the count through
                            ' ConsultaporUsuario.ahoras.
                            position = InStr(1, lala, buscartext, CompareMethod.Text)
                            If (position = 0) Then
                                position = InStr(1, lala, "MMS", CompareMethod.Text)
                            End If
                            If position > 0 Then
                                e.Graphics.DrawString(rs.Fields.Item("UNIDADES UTILIZADAS").Value.ToString, bodyFont, Brushes.Black, 530, YPosicion, Formato_columnas)
                            Else
                                e.Graphics.DrawString(ConsultaporUsuario.ahoras(CInt(rs.Fields.Item("UNIDADES UTILIZADAS").Value)), bodyFont, Brushes.Black, 530, YPosicion, Formato_columnas)
                            End If
                        End If
                    Case 4
                        e.Graphics.DrawString(Format(Math.Round(rs.Fields.Item("neto").Value), "##,##0"), bodyFont, Brushes.Black, 620, YPosicion, Formato_columnas)
                        ' Slots 0 to 3 hold NETO, DESCTO, IVA and TOTAL; the slots are Integer, so
                        ' each running sum is kept as a whole number after every addition.
                        totales(0) = totales(0) + rs.Fields.Item("neto").Value
                    Case 5
                        e.Graphics.DrawString(Format(Math.Round(rs.Fields.Item("descto").Value), "##,##0"), bodyFont, Brushes.Black, 680, YPosicion, Formato_columnas)
                        totales(1) = totales(1) + rs.Fields.Item("descto").Value
                    Case 6
                        e.Graphics.DrawString(Format(Math.Round(rs.Fields.Item("iva").Value), "##,##0"), bodyFont, Brushes.Black, 740, YPosicion, Formato_columnas)
                        totales(2) = totales(2) + rs.Fields.Item("iva").Value
                    Case 7
                        e.Graphics.DrawString(Format(Math.Round(rs.Fields.Item("total").Value), "##,##0"), bodyFont, Brushes.Black, 800, YPosicion, Formato_columnas)
                        totales(3) = totales(3) + rs.Fields.Item("total").Value
                End Select
                contador2 = contador2 + 1

            Loop
            'Move to the next record, so we don't get into an infinite loop.
            rs.MoveNext()
            'Don't forget to handle "EOF" cases, or our VB code will error on the printout.  This line is CRUCIAL!
            If rs.EOF Then
                e.HasMorePages = False
                Exit Do
            Else
                ' Rows step down 20 units from 240. With one grupo heading at 240, the rows sit
                ' from 260 to 920, 34 of them, before the 940 check ends the page.
                YPosicion = YPosicion + 20
                contador2 = 0
            End If

        Loop

        ' A line that goes on past a full page gets its TOTAL on the page where it ends.
        sigue = Not rs.EOF AndAlso grupos = rs.Fields.Item("celular").Value.ToString
        ' The page is full but the line goes on, so the TOTAL row waits for the page where the
        ' line ends.
        If sigue Then
            e.HasMorePages = True
        Else
        'YPosicion is the vertical position of each successive item. It needs to increment as we go.
        YPosicion = YPosicion + 20
        ' When the next row belongs to another phone, the loop has already stepped down 20, so a
        ' blank row comes before TOTAL. At EOF the loop exits before stepping, so TOTAL sits right
        ' under the last row.
        e.Graphics.DrawString("TOTAL", negrita2, Brushes.Black, 45, YPosicion)
        e.Graphics.DrawString(Format(Math.Round(totales(0)), "##,##0"), negrita2, Brushes.Black, 620, YPosicion, Formato_columnas)
        e.Graphics.DrawString(Format(Math.Round(totales(1)), "##,##0"), negrita2, Brushes.Black, 680, YPosicion, Formato_columnas)
        e.Graphics.DrawString(Format(Math.Round(totales(2)), "##,##0"), negrita2, Brushes.Black, 740, YPosicion, Formato_columnas)
        e.Graphics.DrawString(Format(Math.Round(totales(3)), "##,##0"), negrita2, Brushes.Black, 800, YPosicion, Formato_columnas)
        ' A remaining row belongs to another phone, which starts on a new page. grupos, contador2
        ' and YPosicion are set again at the start of the next call.
        If Not rs.EOF Then
            grupos = rs.Fields.Item("celular").Value.ToString
            e.HasMorePages = True

            contador2 = 0
            YPosicion = 200

        Else
            e.HasMorePages = False
        End If
        End If
        ' Fonts and the format are created on every page, so each page disposes its own.
        tituloFont.Dispose() : negrita.Dispose() : bodyFont.Dispose() : negrita2.Dispose() : Formato_columnas.Dispose()

        Cursor = Cursors.Default

    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        ' Starting from the document's current settings lets the dialog show what the next print
        ' will use.
        With PageSetupDialog1
            .Document = PrintDocument1
            .PageSettings = PrintDocument1.DefaultPageSettings
        End With

        ' PrintPage reads Landscape from DefaultPageSettings, and the preview and printer take the
        ' paper size from it.
        If PageSetupDialog1.ShowDialog() = DialogResult.OK Then
            'Upeate the page settings
            PrintDocument1.DefaultPageSettings = PageSetupDialog1.PageSettings
        End If
    End Sub

    ''' <summary>
    ''' Prints straight to the chosen printer with the same query as the preview, without showing
    ''' pages first.
    ''' </summary>
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        ruta = Application.StartupPath
        condbf.ConnectionString = "DefaultDir=" & ruta & ";Driver={Microsoft dBASE Driver (*.dbf)};SourceType=DBF;SourceDB=" & ruta
        condbf.Open()
        Try

        ' As in Button1, an empty selection throws here, and the connection is closed in the
        ' Finally.
        ii = inicial.ComboBox1.Items.Item(inicial.ComboBox1.SelectedIndex)
        comdbf.CommandText = "select b.usuario, b.nombre, CELULAR, GRUPO, ITEM , concepto,sum(durac) as [UNIDADES UTILIZADAS],sum(valor) as NETO,sum(descue) as DESCTO, sum((valor+descue)*0.19) as IVA, sum((valor+descue)*1.19) as TOTAL from " + ii.Value + " a, centroco b where a.celular=b.numero group by b.usuario, b.nombre, celular, grupo, item, concepto"
        comdbf.ActiveConnection = condbf
        rs = comdbf.Execute

        PrintDialog1.Document = PrintDocument1
        If PrintDialog1.ShowDialog() = DialogResult.OK Then
            ' Print runs BeginPrint and every PrintPage call before it returns, so rs is fully
            ' read before the connection closes.
            PrintDocument1.Print()
        End If

        Finally
        condbf.Close()
        End Try

    End Sub
End Class
