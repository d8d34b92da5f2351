Public Class ConsultasEspecificas
    ''' <summary>
    ''' One ADODB connection is shared by every query handler. Each handler opens it on entry and
    ''' closes it again, because ADO will not open a connection that is already open.
    ''' </summary>
    Dim condbf As New ADODB.Connection
    ''' <summary>
    ''' Shared command whose CommandText is replaced before each Execute; rs receives every result
    ''' in turn, so only the latest recordset is read.
    ''' </summary>
    Dim comdbf As New ADODB.Command
    Dim ruta As String
    Dim rs As ADODB.Recordset
    ''' <summary>
    ''' Working row count for printing. It starts at the grid row count when preview or print
    ''' begins, and PrintPage adjusts it as heading and subtotal lines are drawn and as pages end.
    ''' </summary>
    Dim conteofilas As Integer
    ''' <summary>
    ''' Grid row count fixed when preview or print begins; PrintPage stops walking rows when reglon
    ''' reaches it, and restores conteofilas from it after the last page.
    ''' </summary>
    Dim conteofilas2 As Integer
    ''' <summary>
    ''' Index of the next grid row to print. It persists between PrintPage calls, so each page
    ''' resumes where the previous one stopped, and it returns to 0 after the last page.
    ''' </summary>
    Dim reglon As Integer
    ''' <summary>
    ''' Page number drawn in the footer; every print entry point sets it to 0 and each PrintPage
    ''' call adds one before drawing it.
    ''' </summary>
    Dim pag As Integer
    ''' <summary>
    ''' Heading value of the group being printed; a row whose heading cell differs starts a new
    ''' group. The single space differs from any heading cell that is not exactly one space, so the
    ''' first printed row opens a group.
    ''' </summary>
    Dim centrocosto As String = " "
    ''' <summary>
    ''' Running subtotals of the current printed group, built from the rounded NETO, DESCTO, IVA and
    ''' TOTAL cells and cleared when a Sub Total line is drawn.
    ''' </summary>
    Dim tot_neto As Integer = 0
    Dim tot_descuento As Integer = 0
    Dim tot_iva As Integer = 0
    Dim tot_total As Integer = 0
    ''' <summary>
    ''' Current list item. In ComboBox2's handler it holds the chosen field; ComboBox1's handler
    ''' overwrites it with the inicial form's item, whose Value is the table queried.
    ''' </summary>
    Dim ii As New modulo.item
    ''' <summary>
    ''' Client name and rut from the first row of the ciclo query, kept for the printed header.
    ''' </summary>
    Dim nombre_empresa, rut_empresa As String
    Dim campo_text As String
    ''' <summary>
    ''' Connects through the ODBC dBase driver with the application folder as both default directory
    ''' and source, so each .dbf file there is a table. ComboBox2 then receives one item per
    ''' TRADUCCI row, with campo as the item Value, later used as a centroco column name, and nombre
    ''' as its second argument.
    ''' </summary>
    Private Sub ConsultasEspecificas_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Try
            ruta = Application.StartupPath
            condbf.ConnectionString = "DefaultDir=" & ruta & ";Driver={Microsoft dBASE Driver (*.dbf)};SourceType=DBF;SourceDB=" & ruta
            condbf.Open()
            ' Rows with a null nombre are left out, so each listed choice has a caption.
            comdbf.CommandText = "select campo, nombre from TRADUCCI where nombre is not null"
            comdbf.ActiveConnection = condbf
            ' "nombre" is the centroco column behind the Centro Costo entry, listed before the
            ' TRADUCCI rows. It is added before the query runs, so if TRADUCCI is missing it stays
            ' the only choice, and the Catch shows no message.
            ComboBox2.Items.Add(New modulo.item("nombre", "Centro Costo"))
            rs = comdbf.Execute
            While Not rs.EOF
                ComboBox2.Items.Add(New modulo.item(rs.Fields("campo").Value.ToString, rs.Fields("nombre").Value.ToString))
                rs.MoveNext()
            End While
            condbf.Close()
            Me.Cursor = Cursors.Default
        Catch ex As Exception
            ' Close is called only when the connection is open, since closing a closed ADO
            ' connection raises a new error inside the Catch.
            If Not condbf.State = ADODB.ObjectStateEnum.adStateClosed Then condbf.Close()
            Me.Cursor = Cursors.Default
        End Try

    End Sub


    Private Sub ComboBox2_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox2.SelectedIndexChanged
        Try
            ruta = Application.StartupPath
            condbf.ConnectionString = "DefaultDir=" & ruta & ";Driver={Microsoft dBASE Driver (*.dbf)};SourceType=DBF;SourceDB=" & ruta
            condbf.Open()
            ComboBox1.Items.Clear()
            ' The chosen item's Value is spliced into the query as a column name and is also the
            ' field name read back from each row below.
            ii = ComboBox2.Items(ComboBox2.SelectedIndex)
            Label1.Text = ii.ToString
            comdbf.CommandText = "select distinct " + ii.Value + " from centroco where " + ii.Value + " is not null"
            comdbf.ActiveConnection = condbf
            rs = comdbf.Execute
            ComboBox1.Items.Add("Todos")
            While Not rs.EOF
                ComboBox1.Items.Add(rs.Fields(ii.Value).Value)
                rs.MoveNext()
            End While
            condbf.Close()
            Me.Cursor = Cursors.Default

        Catch ex As Exception
            If Not condbf.State = ADODB.ObjectStateEnum.adStateClosed Then condbf.Close()
            Me.Cursor = Cursors.Default
            MsgBox("Error de Ejecución, Espero unos minutos y vuelva a intentarlo, de lo contrario comuniquese con su ejecutiva", MsgBoxStyle.Critical)
        End Try
    End Sub

    Private Sub ComboBox1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox1.SelectedIndexChanged
        Cursor.Current = Cursors.WaitCursor
        ' Removing every column also removes the grid's rows, so the row counter base below starts
        ' at 0 for the first added row.
        DataGridView1.Columns.Clear()
        ruta = Application.StartupPath
        condbf.ConnectionString = "DefaultDir=" & ruta & ";Driver={Microsoft dBASE Driver (*.dbf)};SourceType=DBF;SourceDB=" & ruta
        condbf.Open()
        Try
            If ComboBox1.Text = "Todos" Then
                ' From here ii is the item selected in the inicial form and its Value names the
                ' table; the ComboBox2 field is therefore read again from ComboBox2 itself in the
                ' queries below, not from ii.
                ii = inicial.ComboBox1.Items(inicial.ComboBox1.SelectedIndex)
                comdbf.CommandText = "select distinct ciclo,folio,rut,nombre from " + ii.Value
                comdbf.ActiveConnection = condbf
                rs = comdbf.Execute
                ' folio, nombre and rut come from the first row only; on an empty result rs is at
                ' EOF and reading a field fails into the Catch.
                Label_factura.Text = rs.Fields("folio").Value.ToString
                nombre_empresa = rs.Fields("nombre").Value.ToString
                rut_empresa = rs.Fields("rut").Value.ToString
                Label_codigo.Text = inicial.ComboBox2.Text
                Label_cliente.Text = nombre_empresa
                Label_rut.Text = rut_empresa
                ' Every row rewrites Label_fec_emision, so the last row returned decides the
                ' label.
                While Not rs.EOF
                    ' The first two ciclo characters choose the prefix: 13 gives 18/ followed by
                    ' characters 3-4 and 5-6, 20 gives 25/ followed by the same, and anything else
                    ' gives 07/ followed by characters 2-3 and 4-5. A ciclo too short for these
                    ' slices makes Substring throw into the Catch.
                    If rs.Fields("ciclo").Value.ToString.Substring(0, 2) = "13" Then
                        Label_fec_emision.Text = "18/" & rs.Fields("ciclo").Value.ToString.Substring(2, 2) & "/" & rs.Fields("ciclo").Value.ToString.Substring(4, 2)
                        rs.MoveNext()
                    ElseIf rs.Fields("ciclo").Value.ToString.Substring(0, 2) = "20" Then
                        Label_fec_emision.Text = "25/" & rs.Fields("ciclo").Value.ToString.Substring(2, 2) & "/" & rs.Fields("ciclo").Value.ToString.Substring(4, 2)
                        rs.MoveNext()
                    Else
                        Label_fec_emision.Text = "07/" & rs.Fields("ciclo").Value.ToString.Substring(1, 2) & "/" & rs.Fields("ciclo").Value.ToString.Substring(3, 2)
                        rs.MoveNext()
                    End If
                End While
                ' Joins each table row a to its centroco row b through a.celular = b.numero, so
                ' lines with no centroco row drop out, and sums per chosen field, grupo and item.
                ' NETO is sum(valor) alone; IVA is (valor+descue)*0.19 and TOTAL
                ' (valor+descue)*1.19, except in grupo '09.- Otros Servicios', where IVA is 0 and
                ' TOTAL is valor+descue. For valor 1000 and descue 0 that gives IVA 190 and TOTAL
                ' 1190, or 0 and 1000 in that group.
                comdbf.CommandText = "select b." & ComboBox2.Items(ComboBox2.SelectedIndex).value & " as NOMBRE,a.grupo as GRUPO,a.item as ITEM,sum(durac) as [UNIDADES UTILIZADAS], sum(valor) as [NETO],sum(descue) as [DESCTO],sum(iif(grupo='09.- Otros Servicios',0,((valor+descue)*0.19))) as [IVA],sum(iif(grupo='09.- Otros Servicios',(valor+descue),((valor+descue)*1.19))) as [TOTAL] from " & ii.Value & " a, centroco b where a.celular = b.numero group by b." & ComboBox2.Items(ComboBox2.SelectedIndex).value & ", a.grupo,a.item"
                comdbf.ActiveConnection = condbf
                rs = comdbf.Execute
                DataGridView1.Columns.Add("Campo1", ComboBox2.Items(ComboBox2.SelectedIndex).ToString)
                DataGridView1.Columns.Add("Campo2", "GRUPO")
                DataGridView1.Columns.Add("Campo3", "ITEM")
                DataGridView1.Columns.Add("Campo4", "UNIDADES UTILIZADAS")
                DataGridView1.Columns.Add("Campo5", "NETO $")
                DataGridView1.Columns.Add("Campo6", "DESCTO $")
                DataGridView1.Columns.Add("Campo7", "IVA $")
                DataGridView1.Columns.Add("Campo8", "TOTAL $")
                Dim base As Integer = 0
                While Not rs.EOF
                    ' Rows.Add(1) appends one empty row, and base counts the rows added so far, so
                    ' it addresses that new row.
                    DataGridView1.Rows.Add(1)
                    DataGridView1.Rows(base).Cells(0).Value = rs.Fields("nombre").Value.ToString
                    DataGridView1.Rows(base).Cells(1).Value = rs.Fields("grupo").Value.ToString
                    DataGridView1.Rows(base).Cells(2).Value = rs.Fields("item").Value.ToString
                    ' A null sum shows as an empty cell, since DBNull converts to an empty string.
                    If (rs.Fields("UNIDADES UTILIZADAS").Value Is DBNull.Value) Then
                        DataGridView1.Rows(base).Cells(3).Value = rs.Fields("UNIDADES UTILIZADAS").Value.ToString
                    Else
                        Dim cambio_grupo As String = rs.Fields("grupo").Value.ToString
                        Dim cambio_item As String = rs.Fields("item").Value.ToString
                        ' The summed units stay as they are only when grupo contains 03 and item
                        ' contains 02. InStr returns a 1-based position, or 0 when the text is
                        ' absent, and compares without regard to case. Every other non-null sum
                        ' goes through ConsultaporUsuario.ahoras, so a grupo containing 03 with an
                        ' item containing 01 is passed through it.
                        Dim rescambios_grupo As Integer = InStr(1, cambio_grupo, "03", CompareMethod.Text)
                        If rescambios_grupo > 0 Then
                            Dim rescambios_item As Integer = InStr(1, cambio_item, "02", CompareMethod.Text)
                            If rescambios_item > 0 Then
                                DataGridView1.Rows(base).Cells(3).Value = rs.Fields("UNIDADES UTILIZADAS").Value.ToString
                            Else
                                DataGridView1.Rows(base).Cells(3).Value = ConsultaporUsuario.ahoras(rs.Fields("UNIDADES UTILIZADAS").Value)
                            End If
                        Else
                            DataGridView1.Rows(base).Cells(3).Value = ConsultaporUsuario.ahoras(rs.Fields("UNIDADES UTILIZADAS").Value)
                        End If
                    End If
                    DataGridView1.Rows(base).Cells(3).Style.Alignment = DataGridViewContentAlignment.TopRight
                    ' Amount cells keep the numeric value returned by the query. N0 only changes
                    ' the display to whole numbers with group separators; printing and export read
                    ' the unrounded value.
                    DataGridView1.Rows(base).Cells(4).Value = rs.Fields("neto").Value
                    DataGridView1.Rows(base).Cells(4).Style.Alignment = DataGridViewContentAlignment.TopRight
                    DataGridView1.Rows(base).Cells(4).Style.Format = "N0"


                    DataGridView1.Rows(base).Cells(5).Value = rs.Fields("descto").Value
                    DataGridView1.Rows(base).Cells(5).Style.Alignment = DataGridViewContentAlignment.TopRight
                    DataGridView1.Rows(base).Cells(5).Style.Format = "N0"

                    DataGridView1.Rows(base).Cells(6).Value = rs.Fields("iva").Value
                    DataGridView1.Rows(base).Cells(6).Style.Alignment = DataGridViewContentAlignment.TopRight
                    DataGridView1.Rows(base).Cells(6).Style.Format = "N0"

                    DataGridView1.Rows(base).Cells(7).Value = rs.Fields("total").Value
                    DataGridView1.Rows(base).Cells(7).Style.Alignment = DataGridViewContentAlignment.TopRight
                    DataGridView1.Rows(base).Cells(7).Style.Format = "N0"
                    base = base + 1
                    rs.MoveNext()
                End While
                ' Ungrouped sums over the same join feed the TOTAL row; the query runs after the
                ' If, together with the filtered branch's.
                comdbf.CommandText = "select sum(valor) as NETO,sum(descue) as DESCTO, sum(iif(grupo='09.- Otros Servicios',0,((valor+descue)*0.19))) as IVA, sum(iif(grupo='09.- Otros Servicios',(valor+descue),((valor+descue)*1.19))) as TOTAL from " + ii.Value + " a, centroco b where a.celular = b.numero "
            Else
                ii = inicial.ComboBox1.Items(inicial.ComboBox1.SelectedIndex)
                comdbf.CommandText = "select distinct ciclo,folio,rut,nombre from " + ii.Value
                comdbf.ActiveConnection = condbf
                rs = comdbf.Execute
                nombre_empresa = rs.Fields("nombre").Value.ToString
                rut_empresa = rs.Fields("rut").Value.ToString
                Label_factura.Text = rs.Fields("folio").Value.ToString
                Label_codigo.Text = inicial.ComboBox2.Text
                Label_cliente.Text = nombre_empresa
                Label_rut.Text = rut_empresa
                While Not rs.EOF
                    If rs.Fields("ciclo").Value.ToString.Substring(0, 2) = "13" Then
                        Label_fec_emision.Text = "18/" & rs.Fields("ciclo").Value.ToString.Substring(2, 2) & "/" & rs.Fields("ciclo").Value.ToString.Substring(4, 2)
                        rs.MoveNext()
                    ElseIf rs.Fields("ciclo").Value.ToString.Substring(0, 2) = "20" Then
                        Label_fec_emision.Text = "25/" & rs.Fields("ciclo").Value.ToString.Substring(2, 2) & "/" & rs.Fields("ciclo").Value.ToString.Substring(4, 2)
                        rs.MoveNext()
                    Else
                        Label_fec_emision.Text = "07/" & rs.Fields("ciclo").Value.ToString.Substring(1, 2) & "/" & rs.Fields("ciclo").Value.ToString.Substring(3, 2)
                        rs.MoveNext()
                    End If
                End While
                ' An empty ComboBox1 text takes the rows whose chosen field is null. Any other
                ' value is matched as a string literal, with each single quote doubled so the
                ' value stays inside the literal.
                If ComboBox1.Text = "" Then
                    comdbf.CommandText = "select b." & ComboBox2.Items(ComboBox2.SelectedIndex).value & " as NOMBRE,a.grupo as GRUPO,a.item as ITEM, sum(durac) as [UNIDADES UTILIZADAS],sum(valor) as NETO,sum(descue) as DESCTO, sum(iif(grupo='09.- Otros Servicios',0,((valor+descue)*0.19))) as IVA, sum(iif(grupo='09.- Otros Servicios',(valor+descue),((valor+descue)*1.19))) as TOTAL from " & ii.Value & " a, centroco b where a.celular = b.numero and b." & ComboBox2.Items(ComboBox2.SelectedIndex).value & " is null group by b." & ComboBox2.Items(ComboBox2.SelectedIndex).value & ", a.grupo,a.item"
                Else
                    ' Grouping also by a.celular gives one row per line within the chosen value,
                    ' which fills the extra LINEA column.
                    comdbf.CommandText = "select b." & ComboBox2.Items(ComboBox2.SelectedIndex).value & " as NOMBRE,a.celular as LINEA, a.grupo as GRUPO,a.item as ITEM,sum(durac) as [UNIDADES UTILIZADAS], sum(valor) as [NETO],sum(descue) as [DESCTO],sum(iif(grupo='09.- Otros Servicios',0,((valor+descue)*0.19))) as [IVA],sum(iif(grupo='09.- Otros Servicios',(valor+descue),((valor+descue)*1.19))) as [TOTAL] from " & ii.Value & " a, centroco b where a.celular = b.numero and b." & ComboBox2.Items(ComboBox2.SelectedIndex).value & "='" & ComboBox1.Text.Replace("'", "''") & "' group by b." & ComboBox2.Items(ComboBox2.SelectedIndex).value & ",a.celular, a.grupo,a.item"
                End If
                comdbf.ActiveConnection = condbf
                rs = comdbf.Execute
                DataGridView1.Columns.Add("Campo1", ComboBox2.Items(ComboBox2.SelectedIndex).ToString)
                DataGridView1.Columns.Add("Campo2", "LINEA")
                DataGridView1.Columns.Add("Campo3", "GRUPO")
                DataGridView1.Columns.Add("Campo4", "ITEM")
                DataGridView1.Columns.Add("Campo5", "UNIDADES UTILIZADAS")
                DataGridView1.Columns.Add("Campo6", "NETO $")
                DataGridView1.Columns.Add("Campo7", "DESCTO $")
                DataGridView1.Columns.Add("Campo8", "IVA $")
                DataGridView1.Columns.Add("Campo9", "TOTAL $")


                Dim base As Integer = 0
                While Not rs.EOF
                    DataGridView1.Rows.Add(1)
                    DataGridView1.Rows(base).Cells(0).Value = rs.Fields("nombre").Value.ToString
                    DataGridView1.Rows(base).Cells(1).Value = rs.Fields("linea").Value.ToString
                    DataGridView1.Rows(base).Cells(2).Value = rs.Fields("grupo").Value.ToString
                    DataGridView1.Rows(base).Cells(3).Value = rs.Fields("item").Value.ToString
                    If (rs.Fields("UNIDADES UTILIZADAS").Value Is DBNull.Value) Then
                        DataGridView1.Rows(base).Cells(4).Value = rs.Fields("UNIDADES UTILIZADAS").Value.ToString
                    Else
                        Dim cambio_grupo As String = rs.Fields("grupo").Value.ToString
                        Dim cambio_item As String = rs.Fields("item").Value.ToString
                        Dim rescambios_grupo As Integer = InStr(1, cambio_grupo, "03", CompareMethod.Text)
                        If rescambios_grupo > 0 Then
                            Dim rescambios_item As Integer = InStr(1, cambio_item, "02", CompareMethod.Text)
                            If rescambios_item > 0 Then
                                DataGridView1.Rows(base).Cells(4).Value = rs.Fields("UNIDADES UTILIZADAS").Value.ToString
                            Else
                                DataGridView1.Rows(base).Cells(4).Value = ConsultaporUsuario.ahoras(rs.Fields("UNIDADES UTILIZADAS").Value)
                            End If
                        Else
                            DataGridView1.Rows(base).Cells(4).Value = ConsultaporUsuario.ahoras(rs.Fields("UNIDADES UTILIZADAS").Value)
                        End If
                    End If
                    DataGridView1.Rows(base).Cells(4).Style.Alignment = DataGridViewContentAlignment.TopRight
                    DataGridView1.Rows(base).Cells(5).Value = rs.Fields("neto").Value
                    DataGridView1.Rows(base).Cells(5).Style.Alignment = DataGridViewContentAlignment.TopRight
                    DataGridView1.Rows(base).Cells(5).Style.Format = "N0"

                    DataGridView1.Rows(base).Cells(6).Value = rs.Fields("descto").Value
                    DataGridView1.Rows(base).Cells(6).Style.Alignment = DataGridViewContentAlignment.TopRight
                    DataGridView1.Rows(base).Cells(6).Style.Format = "N0"

                    DataGridView1.Rows(base).Cells(7).Value = rs.Fields("iva").Value
                    DataGridView1.Rows(base).Cells(7).Style.Alignment = DataGridViewContentAlignment.TopRight
                    DataGridView1.Rows(base).Cells(7).Style.Format = "N0"

                    DataGridView1.Rows(base).Cells(8).Value = rs.Fields("total").Value
                    DataGridView1.Rows(base).Cells(8).Style.Alignment = DataGridViewContentAlignment.TopRight
                    DataGridView1.Rows(base).Cells(8).Style.Format = "N0"
                    base = base + 1
                    rs.MoveNext()
                End While
                ' Totals only for the chosen value, matched the same way as the grouped query.
                comdbf.CommandText = "select sum(valor) as NETO,sum(descue) as DESCTO, sum(iif(grupo='09.- Otros Servicios',0,((valor+descue)*0.19))) as IVA, sum(iif(grupo='09.- Otros Servicios',(valor+descue),((valor+descue)*1.19))) as TOTAL from " + ii.Value + " a, centroco b where a.celular = b.numero and b." & ComboBox2.Items(ComboBox2.SelectedIndex).value & "='" & ComboBox1.Text.Replace("'", "''") & "' "
            End If
        comdbf.ActiveConnection = condbf
        rs = comdbf.Execute
        Dim resul As Integer
        If ComboBox1.Text = "Todos" Then
            resul = 1
        Else
            resul = 0
        End If

        DataGridView1.Rows.Add(1)
        ' The label goes in the column that PrintPage reads as the group heading, so printing
        ' closes the last group with a Sub Total and heads the grand totals with TOTAL.
        DataGridView1.Rows(DataGridView1.Rows.Count - 1).Cells(1 - resul).Value = "TOTAL"

        DataGridView1.Rows(DataGridView1.Rows.Count - 1).Cells(5 - resul).Value = rs.Fields("NETO").Value
        DataGridView1.Rows(DataGridView1.Rows.Count - 1).Cells(6 - resul).Value = rs.Fields("DESCTO").Value
        DataGridView1.Rows(DataGridView1.Rows.Count - 1).Cells(7 - resul).Value = rs.Fields("IVA").Value
        DataGridView1.Rows(DataGridView1.Rows.Count - 1).Cells(8 - resul).Value = rs.Fields("TOTAL").Value

        DataGridView1.Rows(DataGridView1.Rows.Count - 1).Cells(0).Style.Font = New Font("Microsoft Sans Serif", 8, FontStyle.Bold)
        DataGridView1.Rows(DataGridView1.Rows.Count - 1).Cells(4).Style.Font = New Font("Microsoft Sans Serif", 8, FontStyle.Bold)
        DataGridView1.Rows(DataGridView1.Rows.Count - 1).Cells(4).Style.Format = "N0"

        DataGridView1.Rows(DataGridView1.Rows.Count - 1).Cells(5 - resul).Style.Font = New Font("Microsoft Sans Serif", 8, FontStyle.Bold)
        DataGridView1.Rows(DataGridView1.Rows.Count - 1).Cells(5 - resul).Style.Format = "N0"

        DataGridView1.Rows(DataGridView1.Rows.Count - 1).Cells(6 - resul).Style.Font = New Font("Microsoft Sans Serif", 8, FontStyle.Bold)
        DataGridView1.Rows(DataGridView1.Rows.Count - 1).Cells(6 - resul).Style.Format = "N0"

        DataGridView1.Rows(DataGridView1.Rows.Count - 1).Cells(7 - resul).Style.Font = New Font("Microsoft Sans Serif", 8, FontStyle.Bold)
        DataGridView1.Rows(DataGridView1.Rows.Count - 1).Cells(7 - resul).Style.Format = "N0"

        DataGridView1.Rows(DataGridView1.Rows.Count - 1).Cells(8 - resul).Style.Font = New Font("Microsoft Sans Serif", 8, FontStyle.Bold)
        DataGridView1.Rows(DataGridView1.Rows.Count - 1).Cells(8 - resul).Style.Format = "N0"
        ' Al final ponemos las columnas del Datagridview1 sin la posibilidad de ordenación
        For Each column As Object In DataGridView1.Columns
            column.SortMode = DataGridViewColumnSortMode.NotSortable
        Next
        Catch ex As Exception
            ' An error in any query or field read ends the handler here, with no total row, and
            ' the connection is closed below.
            MessageBox.Show("Error", "Error", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try

        ' Runs after success and after a caught error, so the connection is closed before the next
        ' handler opens it.
        condbf.Close()
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If ComboBox1.Text <> "" Then
            DetalleLlamadas.Show()
        Else
            MessageBox.Show("Debe Elegir Numero", "Error", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End If
    End Sub

    Private Sub Button1_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub DataGridView1_RowsAdded(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowsAddedEventArgs) Handles DataGridView1.RowsAdded

    End Sub
   

    Private Sub ImprimirToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        pag = 0
        Try
            PrintDialog1.Document = PrintDocument1 '' estableciendo proopiedades de impresion seleccionada
            If (PrintDialog1.ShowDialog = System.Windows.Forms.DialogResult.OK) Then
                PrintDocument1.Print()
            End If
            conteofilas = DataGridView1.RowCount
            conteofilas2 = conteofilas
        Catch ex As Exception
            MsgBox("Se produjo un error al intentar cargar el documento para la Impresión. " _
                 & "Asegúrese de que usted tiene actualmente acceso a una impresora. " _
                 & "Una impresora debe estar conectada y accesible para la vista " _
                 & "preliminar para trabajar.", MsgBoxStyle.OkOnly, Me.Text)
        End Try
    End Sub

    Private Sub ConfigpageToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        pag = 0
        Try
            With PageSetupDialog1
                .Document = PrintDocument1
                .PageSettings = PrintDocument1.DefaultPageSettings
            End With
            If PageSetupDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
                PrintDocument1.DefaultPageSettings = PageSetupDialog1.PageSettings
            End If

        Catch ex As Exception
            MsgBox("Se produjo un error al intentar Configurar la Página. " _
                  & "Asegúrese de que usted tiene actualmente acceso a una impresora. " _
                  & "Una impresora debe estar conectada y accesible para la vista " _
                  & "preliminar para trabajar.", MsgBoxStyle.OkOnly, Me.Text)
        End Try
    End Sub

    Private Sub PreliminarToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        pag = 0
        conteofilas = DataGridView1.RowCount
        conteofilas2 = conteofilas
        Try
            PrintPreviewDialog1.Document = PrintDocument1
            PrintPreviewDialog1.ShowDialog()
        Catch ex As Exception
            MsgBox("An error occurred while trying to load the document for Print " _
            & "Preview. Make sure you currently have access to a printer. A printer " _
                 & "must be connected and accessible for Print Preview to work.", MsgBoxStyle.OkOnly, Me.Text)

        End Try
    End Sub

    ''' <summary>
    ''' Draws one page: a fixed header, column captions, then grid rows from reglon on until the
    ''' line budget is used or the rows run out, with a heading for each group and a Sub Total
    ''' closing it. PrintDocument1 calls it once per page, so every bit of progress lives in the
    ''' shared fields and not in locals.
    ''' </summary>
    Private Sub pdoc_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintDocument1.PrintPage
        Dim font As New Font("Microsoft Sans Serif", 10)
        Dim font_titulo As New Font("Microsoft Sans Serif", 10, FontStyle.Bold)
        Dim font_col As New Font("Microsoft Sans Serif", 7)
        Dim font_col_tot As New Font("Microsoft Sans Serif", 7, FontStyle.Bold)
        Dim height, width, xLoc, yLoc As Integer
        With PrintDocument1.DefaultPageSettings
            height = .PaperSize.Height - .Margins.Top - _
            .Margins.Bottom
            width = .PaperSize.Width - .Margins.Left - _
            .Margins.Right
            xLoc = .Margins.Left
            yLoc = .Margins.Top
        End With

        If Me.PrintDocument1.DefaultPageSettings.Landscape Then
            Dim tmp As Integer = height
            height = width
            width = tmp
        End If

        ' Imprimir encabezado
        e.Graphics.DrawString("RESUMEN DE CONSUMO - CONSULTAS ESPECIFICAS", font_titulo, Brushes.Black, 40, 40)
        e.Graphics.DrawString("Fecha Reporte", font, Brushes.Black, 40, 60)
        e.Graphics.DrawString(": " & DateTime.Today.ToShortDateString, font, Brushes.Black, 150, 60)
        e.Graphics.DrawString("Cliente", font, Brushes.Black, 40, 80)
        ' nombre_empresa and rut_empresa are set only by ComboBox1's query handler, so a grid must
        ' have been loaded before printing.
        e.Graphics.DrawString(": " & nombre_empresa.ToString, font, Brushes.Black, 150, 80)
        e.Graphics.DrawString("Rut", font, Brushes.Black, 40, 100)
        e.Graphics.DrawString(": " & rut_empresa.ToString, font, Brushes.Black, 150, 100)
        e.Graphics.DrawString("Código Cliente", font, Brushes.Black, 300, 100)
        e.Graphics.DrawString(": " & inicial.ComboBox2.Text, font, Brushes.Black, 410, 100)
        e.Graphics.DrawString("Factura N°", font, Brushes.Black, 40, 120)
        e.Graphics.DrawString(": " & Label_factura.Text, font, Brushes.Black, 150, 120)
        e.Graphics.DrawString("Fecha Emisión", font, Brushes.Black, 300, 120)
        ' The issue date printed is inicial.ComboBox1's text, not Label_fec_emision.
        e.Graphics.DrawString(": " & inicial.ComboBox1.Text, font, Brushes.Black, 410, 120)

        e.Graphics.DrawLine(Pens.Black, 43, 140, 1000, 140)
        Dim yPos As Integer = 200
        Dim leftMargin As Integer = 45
        Dim counter As Integer = 0
        Dim intColumnIndex As Integer = 0
        Dim sf As StringFormat
        sf = New StringFormat()
        ' Far alignment right-aligns each caption and amount on its x coordinate, 560 to 800, so
        ' digits line up under their captions.
        sf.Alignment = StringAlignment.Far
        e.Graphics.DrawString("U. UTILIZADAS", font_col_tot, Brushes.Black, 560, yPos - 40, sf)
        e.Graphics.DrawString("NETO", font_col_tot, Brushes.Black, 620, yPos - 40, sf)
        e.Graphics.DrawString("DESCTO", font_col_tot, Brushes.Black, 680, yPos - 40, sf)
        e.Graphics.DrawString("IVA", font_col_tot, Brushes.Black, 740, yPos - 40, sf)
        e.Graphics.DrawString("TOTAL", font_col_tot, Brushes.Black, 800, yPos - 40, sf)
        ' Rows start at y 180, below the captions at 160. Each line used adds 20 to yPos and 1 to
        ' counter, so counter counts 20-point lines on this page.
        yPos = 180
        ' counter < 34 is tested only before each row, and a row that opens a group adds up to
        ' three lines. A row begun at counter 33 sits at y 840: it draws a Sub Total there, its
        ' heading at 880 and itself at 900, still above the footer rule at 950.
        While counter < 34 And reglon < conteofilas2
            ' Cases 0 to 8 follow the nine-column filtered grid: 1 is LINEA, 2 GRUPO, 3 ITEM, 4
            ' units and 5 to 8 the amounts; its column 0 has no case and is never printed. The
            ' eight-column Todos grid has no LINEA, so its columns take the cases one later and its
            ' column 0, the chosen field, heads the groups.
            While (intColumnIndex < DataGridView1.ColumnCount)

                ' With eight columns, column 0 gives 0 + 9 - 8 = case 1. With nine columns, column
                ' 1 gives case 1, so both layouts land GRUPO on case 2.
                Select Case intColumnIndex + 9 - DataGridView1.ColumnCount
                    Case 1
                        ' A heading is drawn only when this row's heading cell differs from the
                        ' last one. After the first row, a Sub Total line for the finished group
                        ' comes first, then one blank line, the heading, and the row on the next
                        ' line. From yPos 300 that puts Sub Total at 300, the heading at 340 and
                        ' the row at 360.
                        If Not (centrocosto = DataGridView1.Item(intColumnIndex, reglon).Value.ToString) Then
                            ' A Sub Total line closes every group but the first, whatever its
                            ' net, and resets the four running totals.
                            If reglon > 0 Then
                                e.Graphics.DrawString("Sub Total", font_col_tot, Brushes.Black, 45, yPos)
                                ' Subtotals are drawn with "##,##0", so 12345 prints with a
                                ' thousands separator and no decimals.
                                e.Graphics.DrawString(Format(Math.Round(tot_neto), "##,##0"), font_col_tot, Brushes.Black, 620, yPos, sf)
                                e.Graphics.DrawString(Format(Math.Round(tot_descuento), "##,##0"), font_col_tot, Brushes.Black, 680, yPos, sf)
                                e.Graphics.DrawString(Format(Math.Round(tot_iva), "##,##0"), font_col_tot, Brushes.Black, 740, yPos, sf)
                                e.Graphics.DrawString(Format(Math.Round(tot_total), "##,##0"), font_col_tot, Brushes.Black, 800, yPos, sf)
                                tot_neto = 0
                                tot_descuento = 0
                                tot_iva = 0
                                tot_total = 0
                                yPos += 20
                                conteofilas += 1
                                counter += 1
                            End If
                            yPos += 20
                            conteofilas += 1
                            counter += 1
                            e.Graphics.DrawString(DataGridView1.Item(intColumnIndex, reglon).Value.ToString, font_col_tot, Brushes.Black, 45, yPos)
                            centrocosto = DataGridView1.Item(intColumnIndex, reglon).Value.ToString
                            yPos += 20
                            conteofilas += 1
                            counter += 1
                        End If
                    Case 2
                        ' A cell that was never set holds Nothing, which equals an empty string in
                        ' this comparison, so blank cells such as those in the TOTAL row draw
                        ' nothing.
                        If DataGridView1.Item(intColumnIndex, reglon).Value = "" Then

                        Else
                            e.Graphics.DrawString(DataGridView1.Item(intColumnIndex, reglon).Value.ToString, font_col, Brushes.Black, 45, yPos)
                        End If
                    Case 3
                        If DataGridView1.Item(intColumnIndex, reglon).Value = "" Then

                        Else
                            ' The last grid row is the TOTAL row, so its values print in the bold
                            ' font.
                            If reglon = DataGridView1.Rows.Count - 1 Then
                                e.Graphics.DrawString(DataGridView1.Item(intColumnIndex, reglon).Value.ToString, font_col_tot, Brushes.Black, 300, yPos, sf)
                            Else
                                e.Graphics.DrawString(DataGridView1.Item(intColumnIndex, reglon).Value.ToString, font_col, Brushes.Black, 300, yPos)
                            End If
                        End If
                    Case 4
                        If DataGridView1.Item(intColumnIndex, reglon).Value = "" Then
                        Else


                            If reglon = DataGridView1.Rows.Count - 1 Then
                                e.Graphics.DrawString(DataGridView1.Item(intColumnIndex, reglon).Value.ToString, font_col_tot, Brushes.Black, 560, yPos, sf)
                            Else
                                e.Graphics.DrawString(DataGridView1.Item(intColumnIndex, reglon).Value.ToString, font_col, Brushes.Black, 560, yPos, sf)
                            End If
                        End If
                    Case 5
                        ' On the TOTAL row the amounts go 20 points up, onto the line of the TOTAL
                        ' heading that case 1 just drew and passed. They are not added to the
                        ' running subtotal.
                        If reglon = DataGridView1.Rows.Count - 1 Then
                            e.Graphics.DrawString(Format(Math.Round(DataGridView1.Item(intColumnIndex, reglon).Value), "##,##0"), font_col_tot, Brushes.Black, 620, yPos - 20, sf)
                        Else
                            e.Graphics.DrawString(Format(Math.Round(DataGridView1.Item(intColumnIndex, reglon).Value), "##,##0"), font_col, Brushes.Black, 620, yPos, sf)
                            ' Each row adds its rounded amount, so a subtotal is the sum of the
                            ' rounded cells: two cells of 10.4 add 10 and 10, giving 20.
                            tot_neto += Math.Round(DataGridView1.Item(intColumnIndex, reglon).Value)
                        End If
                    Case 6
                        If reglon = DataGridView1.Rows.Count - 1 Then
                            e.Graphics.DrawString(Format(Math.Round(DataGridView1.Item(intColumnIndex, reglon).Value), "##,##0"), font_col_tot, Brushes.Black, 680, yPos - 20, sf)
                        Else
                            e.Graphics.DrawString(Format(Math.Round(DataGridView1.Item(intColumnIndex, reglon).Value), "##,##0"), font_col, Brushes.Black, 680, yPos, sf)
                            tot_descuento += Math.Round(DataGridView1.Item(intColumnIndex, reglon).Value)

                        End If
                    Case 7
                        If reglon = DataGridView1.Rows.Count - 1 Then
                            e.Graphics.DrawString(Format(Math.Round(DataGridView1.Item(intColumnIndex, reglon).Value), "##,##0"), font_col_tot, Brushes.Black, 740, yPos - 20, sf)
                        Else
                            e.Graphics.DrawString(Format(Math.Round(DataGridView1.Item(intColumnIndex, reglon).Value), "##,##0"), font_col, Brushes.Black, 740, yPos, sf)
                            tot_iva += Math.Round(DataGridView1.Item(intColumnIndex, reglon).Value)
                        End If
                    Case 8
                        If reglon = DataGridView1.Rows.Count - 1 Then
                            e.Graphics.DrawString(Format(Math.Round(DataGridView1.Item(intColumnIndex, reglon).Value), "##,##0"), font_col_tot, Brushes.Black, 800, yPos - 20, sf)
                        Else
                            e.Graphics.DrawString(Format(Math.Round(DataGridView1.Item(intColumnIndex, reglon).Value), "##,##0"), font_col, Brushes.Black, 800, yPos, sf)
                            tot_total += Math.Round(DataGridView1.Item(intColumnIndex, reglon).Value)
                        End If

                End Select
                intColumnIndex += 1
            End While

            ' Once every column is done, move to the next grid row and one line down, and start
            ' again at column 0.
            reglon += 1
            yPos += 20
            counter += 1
            intColumnIndex = 0
        End While
        ' The footer is drawn at fixed positions, y 950 to 1020, on every page after the page
        ' number is advanced.
        pag = pag + 1
        e.Graphics.DrawLine(Pens.Black, 43, 950, 800, 950)
        e.Graphics.DrawString("Cybeno - Cuenta Fácil ", font, Brushes.Black, 43, 970)
        e.Graphics.DrawString("Página " + pag.ToString, font, Brushes.Black, 350, 1020)
        ' conteofilas starts at the grid row count, gains one for every heading and subtotal line
        ' drawn, and loses 34 per page. Another page follows while grid rows remain to print: with
        ' 50 rows and no extra lines, page 1 prints 34, so page 2 is the last.
        If reglon < conteofilas2 Then
            e.HasMorePages = True
            conteofilas = conteofilas - 34
        Else
            e.HasMorePages = False
            ' The last page rewinds reglon, conteofilas and pag so the same document can be
            ' previewed and then printed again, also from the preview's own print button.
            reglon = 0
            pag = 0
            intColumnIndex = 0
            conteofilas = conteofilas2
        End If
        ' Fonts and the StringFormat are created for each page and disposed at the end of each
        ' call.
        font.Dispose() : font_titulo.Dispose() : font_col.Dispose() : font_col_tot.Dispose() : sf.Dispose()

    End Sub

    ''' <summary>
    ''' Shows the page setup dialog on PrintDocument1's default page settings and assigns the
    ''' dialog's settings back to the document only when the user confirms with OK.
    ''' </summary>
    Private Sub ConfigurarPáginaToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ConfigurarPáginaToolStripMenuItem.Click
        Try
            With PageSetupDialog1
                .Document = PrintDocument1
                .PageSettings = PrintDocument1.DefaultPageSettings
            End With
            If PageSetupDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
                PrintDocument1.DefaultPageSettings = PageSetupDialog1.PageSettings
            End If

        Catch ex As Exception
            MsgBox("Se produjo un error al intentar Configurar la Página. " _
                  & "Asegúrese de que usted tiene actualmente acceso a una impresora. " _
                  & "Una impresora debe estar conectada y accesible para la vista " _
                  & "preliminar para trabajar.", MsgBoxStyle.OkOnly, Me.Text)
        End Try
    End Sub

    ''' <summary>
    ''' Preview runs PrintPage for every page. conteofilas2 must first be taken from the current
    ''' grid, because it bounds the rows PrintPage walks. reglon is not set here and relies on the
    ''' previous run's last page having returned it to 0.
    ''' </summary>
    Private Sub VistaPreliminarToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles VistaPreliminarToolStripMenuItem.Click
        pag = 0
        conteofilas = DataGridView1.RowCount
        conteofilas2 = conteofilas
        Try
            PrintPreviewDialog1.Document = PrintDocument1
            PrintPreviewDialog1.ShowDialog()
        Catch ex As Exception
            MsgBox("Se produjo un error al intentar cargar el documento para la vista " _
            & "preliminar. Asegúrese de que usted tiene actualmente acceso a una " _
            & "impresora. Una impresora debe estar conectada y accesible para la " _
            & "vista preliminar para trabajar.", MsgBoxStyle.OkOnly, Me.Text)

        End Try
    End Sub

    ''' <summary>
    ''' Same counters as the preview, then the print dialog; Print runs only on OK. The rewind done
    ''' on the last page lets the document print again after a preview.
    ''' </summary>
    Private Sub ImprimirResumenToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ImprimirResumenToolStripMenuItem.Click
        pag = 0
        Try
            conteofilas = DataGridView1.RowCount
            conteofilas2 = conteofilas
            PrintDialog1.Document = PrintDocument1 '' estableciendo proopiedades de impresion seleccionada
            If (PrintDialog1.ShowDialog = System.Windows.Forms.DialogResult.OK) Then
                PrintDocument1.Print()
            End If

        Catch ex As Exception
            MsgBox("Se produjo un error al intentar cargar el documento para la Impresión. " _
                 & "Asegúrese de que usted tiene actualmente acceso a una impresora. " _
                 & "Una impresora debe estar conectada y accesible para la vista " _
                 & "preliminar para trabajar.", MsgBoxStyle.OkOnly, Me.Text)
        End Try
    End Sub

    Private Sub SalirToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SalirToolStripMenuItem1.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Writes the grid to a new Excel workbook, with header texts in row 1 in bold and grid rows
    ''' from row 2, then saves it under the name chosen in the save dialog. Excel is started before
    ''' the dialog, so the Finally below also shuts it when the user cancels.
    ''' </summary>
    Private Sub ExportarAXLSToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExportarAXLSToolStripMenuItem.Click
        If DataGridView1.Rows.Count = 0 Then
            MessageBox.Show("No existen Datos para Exportar", "Aviso", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        Else
            Dim misDatos As Object
            Dim xlApp As New Microsoft.Office.Interop.Excel.Application
            Dim xlLibro As Microsoft.Office.Interop.Excel.Workbook
            Dim xlHoja As Microsoft.Office.Interop.Excel.Worksheet
            Dim dia As String
            Dim mes As String
            Dim fecha As String
            Dim ano As String
            misDatos = System.Reflection.Missing.Value
            xlLibro = xlApp.Workbooks.Add(misDatos)
            xlHoja = xlLibro.Sheets(1)
            SaveFileDialog1.DefaultExt = "xls"
            SaveFileDialog1.Filter = "Archivos de Microsoft Excel (*.xls)|*.xls"
            ' Day and month are padded to two digits for the default name, so day 5 gives 05.
            If DateTime.Today.Day < 10 Then
                dia = "0" & DateTime.Today.Day.ToString
            Else
                dia = DateTime.Today.Day.ToString
            End If
            If DateTime.Today.Month < 10 Then
                mes = "0" & DateTime.Today.Month.ToString
            Else
                mes = DateTime.Today.Month.ToString
            End If
            ano = DateTime.Today.Year.ToString
            fecha = dia & "-" & mes & "-" & ano
            SaveFileDialog1.FileName = "Resumen_" + ComboBox2.Text + "_" + ComboBox1.Text + "_" & fecha & ".xls"
            Try
            If SaveFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
                If Not SaveFileDialog1.FileName = "" Then
                    Cursor.Current = Cursors.WaitCursor
                    ' Excel rows and columns start at 1, so grid column i goes to sheet column i+1
                    ' and grid row r to sheet row r+2, below the header row.
                    For indice_col As Integer = 0 To DataGridView1.ColumnCount - 1
                        xlHoja.Cells(1, indice_col + 1) = DataGridView1.Columns(indice_col).HeaderText
                        xlHoja.Cells(1, indice_col + 1).Font.Bold = True
                    Next
                    If ComboBox1.Text = "Todos" Then
                        For indice_fila As Integer = 0 To (DataGridView1.RowCount - 1)
                            For i As Integer = 0 To (DataGridView1.ColumnCount - 1)
                                If i > 3 Then
                                    xlHoja.Cells(indice_fila + 2, i + 1) = DataGridView1.Item(i, indice_fila).Value
                                    ' Amounts get number format 0, which shows whole numbers
                                    ' without separators.
                                    xlHoja.Cells(indice_fila + 2, i + 1).numberformat = "0"

                                ElseIf i = 3 Then
                                    ' The leading apostrophe makes Excel keep the units text as
                                    ' typed instead of parsing it as a number or time.
                                    xlHoja.Cells(indice_fila + 2, i + 1) = "'" & DataGridView1.Item(i, indice_fila).Value
                                Else
                                    xlHoja.Cells(indice_fila + 2, i + 1) = DataGridView1.Item(i, indice_fila).Value
                                End If
                                ' AutoFit runs on the whole column after every cell written, so
                                ' once all rows are in, the width follows the widest content.
                                xlHoja.Columns(i + 1).AutoFit()
                            Next
                        Next
                    Else

                        For indice_fila As Integer = 0 To (DataGridView1.RowCount - 1)
                            For i As Integer = 0 To (DataGridView1.ColumnCount - 1)
                                If i > 4 Then
                                    xlHoja.Cells(indice_fila + 2, i + 1) = DataGridView1.Item(i, indice_fila).Value
                                    xlHoja.Cells(indice_fila + 2, i + 1).numberformat = "0"
                                ElseIf i = 4 Then
                                    xlHoja.Cells(indice_fila + 2, i + 1) = "'" & DataGridView1.Item(i, indice_fila).Value
                                Else
                                    xlHoja.Cells(indice_fila + 2, i + 1) = DataGridView1.Item(i, indice_fila).Value
                                End If
                                xlHoja.Columns(i + 1).AutoFit()
                            Next
                        Next
                    End If

                    ' xlExcel8 is the Excel 97-2003 workbook format, matching the .xls extension
                    ' offered in the dialog.
                    xlHoja.SaveAs(SaveFileDialog1.FileName, Microsoft.Office.Interop.Excel.XlFileFormat.xlExcel8)
                    MessageBox.Show("Archivo Guardado", "Aviso", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Else
                    MessageBox.Show("Debe Elegir Archivo", "Error", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                End If
            End If
            Finally
            ' Workbook and application are closed before their COM references are released, so the
            ' Excel process can end, also when writing or saving failed.
            xlLibro.Close()
            xlApp.Quit()
            releaseObject(xlApp)
            releaseObject(xlLibro)
            releaseObject(xlHoja)
            Me.Cursor = Cursors.Default
            End Try
        End If


    End Sub

    ''' <summary>
    ''' Releases one COM reference through Marshal.ReleaseComObject. A failure is swallowed, so the
    ''' caller's remaining releases and its cursor reset still run, and GC.Collect runs after every
    ''' call.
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

    Private Sub GroupBox2_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GroupBox2.Enter

    End Sub
End Class
