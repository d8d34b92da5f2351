''' <summary>
''' Loads an invoice text file into local dBASE tables in the startup folder, keeps a CARGAS table
''' listing every loaded invoice, and opens other forms for a chosen client and issue date.
''' Button1_Click drives a load: it starts a progress thread, creates BASE.DBF if missing, runs
''' carga.exe to fill it, reads the header row, can reprice call values, records the folio in
''' CARGAS, renames BASE.DBF to the folio's file name and then refills both combo boxes. Every
''' database step shares condbf and comdbf. Each step opens and closes the connection around its own
''' commands, so the connection has to be closed before the next step reopens it. Load clears
''' leftovers and fills the combos from CARGAS. Closing the form creates any missing empty tables
''' and copies prueba.txt to any missing text files.
''' </summary>
Public Class inicial
    Dim ccn As New ADODB.Connection
    Dim com As New ADODB.Command
    ''' <summary>
    ''' Recordset shared by Button1_Click, Load and ComboBox2_SelectedIndexChanged; each reassigns
    ''' it to its latest query result, so it only holds meaningful data until the next Execute or
    ''' until the connection closes.
    ''' </summary>
    Dim lector As ADODB.Recordset
    Dim dt As New DataTable
    ''' <summary>
    ''' Startup folder that holds every dBASE table and text file used here; Load sets it and the
    ''' close paths set it again before building connection strings.
    ''' </summary>
    Dim ruta As String
    ''' <summary>
    ''' Connection and command reused by every database step; each step sets the connection string,
    ''' opens, runs its commands and closes again, because ADO raises an error when Open is called
    ''' on a connection that is already open.
    ''' </summary>
    Dim condbf As New ADODB.Connection
    Dim comdbf As New ADODB.Command
    ''' <summary>
    ''' Thread running Hilo1; Button1_Click starts it and calls Interrupt before each Exit Sub and
    ''' at the end, which makes Hilo1 close the progress window.
    ''' </summary>
    Dim hilo As Threading.Thread
    ''' <summary>
    ''' Last client code added to ComboBox2 while it is being refilled, used to skip a code repeated
    ''' on the next row.
    ''' </summary>
    Dim ccc As String
    ''' <summary>
    ''' Rate and remainder computed during the optional recalculation in Button1_Click.
    ''' </summary>
    Dim tarifa As Double
    Dim resto As Double
    ''' <summary>
    ''' 1 when CheckBox1 is ticked, telling Button1_Click to recalculate call values; 0 otherwise.
    ''' </summary>
    Dim retasa As Integer

    ''' <summary>
    ''' The steps run in a fixed order because each one reads a file the previous one left in the
    ''' startup folder: BASE.DBF first, then CARGAS and the folio-named table.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click

        Dim ciclo As String
        Dim codigo As String
        Dim fecha As String
        Dim fol As Integer
        Dim su As String

        ' A previous run may have left the connection open, and Open on an open ADO connection
        ' fails, so it is closed first.
        If Not condbf.State = ADODB.ObjectStateEnum.adStateClosed Then condbf.Close()

        OpenFileDialog1.Filter = "Archivo de Texto (*.txt)|*.txt" 'Puede se indica además *.dat o cualquier otro formato
        OpenFileDialog1.Title = "Selecione Archivo"
        OpenFileDialog1.FileName = "" 'El nombre de fichero leido inicialmente

        'Ms. 1)Abrimos ventana de diálogo para que el usuario seleccione el fichero a abrir
        'Ms. 2)Si pulsa sobre el botón ABRIR del diálogo
        If OpenFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then

            hilo = New Threading.Thread(AddressOf Hilo1) 'Asociamos el hilo al procedimiento...
            hilo.SetApartmentState(Threading.ApartmentState.MTA) 'Para que pueda compartir celdas de memoria.
            hilo.Start() 'Inicia el hilo.
            ' Gives the progress thread half a second to start before the blocking work below
            ' begins.
            Threading.Thread.Sleep(500)
            Cursor.Current = Cursors.WaitCursor
            barralabel3.Text = ""
            Label2.Text = ""
            Label3.Text = ""
            Label5.Text = ""
            barralabel3.Text = "Cargando Datos..."
            'Crear tabla temporal para carga de datos
            ruta = Application.StartupPath
            ' Load deletes any leftover base.dbf and each load renames or deletes it, so the table
            ' is normally created fresh here; if it already exists it is reused as it is.
            If Not System.IO.File.Exists(Application.StartupPath & "\base.dbf") Then

                Try
                    condbf.ConnectionString = "DefaultDir=" & ruta & ";Driver={Microsoft dBASE Driver (*.dbf)};SourceType=DBF;SourceDB=" & ruta
                    condbf.Open()

                    ' This is the layout carga.exe fills. Later queries rely on its NOMBRE, RUT,
                    ' CICLO, FOLIO, CODIGO, GRUPO, ITEM, CONCEPTO, DURAC and VALOR columns.
                    comdbf.CommandText = "CREATE TABLE BASE (NOMBRE VARCHAR(50), CODIGO NUMBER,FOLIO NUMBER, RUT VARCHAR(15), CELULAR NUMBER, CICLO NUMBER,GRUPO VARCHAR(55) ,ITEM VARCHAR(50), PLAN VARCHAR(3), CONCEPTO VARCHAR(50), DISCADO VARCHAR(12) NULL, DESTINO VARCHAR(20) NULL, FECHA_LLAM VARCHAR(9), HORA_LLAM VARCHAR(8) ,HORARIO VARCHAR(1), DURAC VARCHAR(20) NULL, VALOR NUMBER,DESCUE NUMBER, SOBRECA NUMBER, MARCA NUMBER)"
                    comdbf.ActiveConnection = condbf
                    comdbf.Execute()
                    condbf.Close()
                Catch ex As Exception
                    MessageBox.Show("E002 Error al Crear Base de Datos Temporal.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    If Not condbf.State = ADODB.ObjectStateEnum.adStateClosed Then condbf.Close()
                    ' Stops the progress thread so its window closes before leaving.
                    If hilo.IsAlive Then hilo.Interrupt()
                    Exit Sub
                End Try

            End If

            'Cargar Información de archivo a Tabla temporal 

            Dim origen, destino, accion As String
            ' Both paths are wrapped in quotes so folders with spaces reach carga.exe as single
            ' arguments; the table path goes first and the chosen text file second.
            destino = """" & OpenFileDialog1.FileName & """"
            origen = """" & ruta & "\BASE.DBF" & """"
            accion = "carga.exe" & " " & origen & " " & destino
            ' Wait is True, so the form blocks here until carga.exe exits and BASE.DBF holds the
            ' loaded rows before it is queried.
            Shell(accion, AppWinStyle.Hide, True)

            'Leer registros y saber fecha y codigo
            condbf.ConnectionString = "DefaultDir=" & ruta & ";Driver={Microsoft dBASE Driver (*.dbf)};SourceType=DBF;SourceDB=" & ruta
            condbf.Open()
            comdbf.CommandText = "select nombre,rut,ciclo,folio,codigo,marca from BASE"
            comdbf.ActiveConnection = condbf
            Try
            ' Only the first row is read; it supplies client name, RUT, folio, client code and
            ' cycle for the whole file. Any failure here, including an empty table or cycle text
            ' too short for the Substring calls, goes to the E003 handler.
            lector = comdbf.Execute
            Label2.Text = lector.Fields("nombre").Value.ToString
            Label5.Text = lector.Fields("rut").Value.ToString
            ' su is the folio plus .dbf. BASE.DBF is renamed to this name, and the same text is
            ' stored in CARGAS.FOLIO.
            su = lector.Fields("folio").Value.ToString & ".dbf"
            fol = lector.Fields("folio").Value
            codigo = lector.Fields("codigo").Value.ToString
            ciclo = lector.Fields("ciclo").Value.ToString
            ' The issue date is built from the cycle number's text. For a cycle starting with 13,
            ' the day is 18 and the next two digit pairs follow, so 130512 gives 18/05/12. A cycle
            ' starting with 20 gets day 25 in the same way.
            If lector.Fields("ciclo").Value.ToString.Substring(0, 2) = "13" Then
                fecha = "18" & "/" & lector.Fields("ciclo").Value.ToString.Substring(2, 2) & "/" & lector.Fields("ciclo").Value.ToString.Substring(4, 2)
                ComboBox1.Items.Add(New item(lector.Fields("folio").Value.ToString, fecha))
                Label3.Text = "Ultimos Datos Cargados, de la factura N° " & lector.Fields("folio").Value.ToString & " con fecha de emisión: " & fecha
                lector.MoveNext()
            ElseIf lector.Fields("ciclo").Value.ToString.Substring(0, 2) = "20" Then
                fecha = "25" & "/" & lector.Fields("ciclo").Value.ToString.Substring(2, 2) & "/" & lector.Fields("ciclo").Value.ToString.Substring(4, 2)

                ComboBox1.Items.Add(New item(lector.Fields("folio").Value.ToString, fecha))
                Label3.Text = "Ultimos Datos Cargados, de la factura N° " & lector.Fields("folio").Value.ToString & " con fecha de emisión: " & fecha
                lector.MoveNext()
            Else
                ' Any other cycle gets day 07 and reads its pairs from position 1, which fits a
                ' five-digit cycle: 70512 gives 07/05/12.
                fecha = "07" & "/" & lector.Fields("ciclo").Value.ToString.Substring(1, 2) & "/" & lector.Fields("ciclo").Value.ToString.Substring(3, 2)
                ComboBox1.Items.Add(New item(lector.Fields("folio").Value.ToString, fecha))
                Label3.Text = "Ultimos Datos Cargados, de la factura N° " & lector.Fields("folio").Value.ToString & " con fecha de emisión: " & fecha
                lector.MoveNext()
            End If
            Catch ex As Exception
                MessageBox.Show("E003 El archivo no tiene registros de facturación válidos.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                ' The partly loaded BASE.DBF is removed so the next load creates a new one.
                condbf.Close()
                System.IO.File.Delete(ruta & "\" & "base.dbf")
                If hilo.IsAlive Then hilo.Interrupt()
                Exit Sub
            End Try


            'Verificar si se recalculan datos de cliente.
            Try


                ' The rate is the total VALOR of the matching rows divided by TextBox1 times 60.
                ' Each of those rows then gets DURAC times the rate, and rows whose concept
                ' contains fijo get the unused remainder times the rate. Example: TextBox1 100
                ' gives 6000; a total value of 12000 gives rate 2; a call with DURAC 30 becomes
                ' 60; if DURAC sums to 4500, the remainder is 1500 and fijo rows become 3000.
                If retasa = 1 Then


                    ' TextBox1.Text * 60 relies on VB converting the text to a number; text that
                    ' cannot be converted throws and goes to the handler below, which skips the
                    ' recalculation.
                    comdbf.CommandText = "SELECT SUM(valor)/" & TextBox1.Text * 60 & " as TARIFA  FROM base.dbf WHERE grupo like '01%' AND item like '01%' AND (concepto NOT like '%familiares%' and concepto NOT like '%falabella%')"
                    comdbf.ActiveConnection = condbf
                    lector = comdbf.Execute
                    tarifa = lector.Fields("TARIFA").Value

                    ' The rate is written into the SQL text, so a comma decimal separator from the
                    ' current culture is replaced by a dot for the driver.
                    comdbf.CommandText = "UPDATE base.dbf SET valor = (durac*" & tarifa.ToString.Replace(",", ".") & ") WHERE grupo like '01%' AND item like '01%' AND concepto NOT like '%familiares%'"
                    comdbf.ActiveConnection = condbf
                    lector = comdbf.Execute

                    comdbf.CommandText = "SELECT " & TextBox1.Text * 60 & "-sum(durac) as RESTO FROM base.dbf WHERE grupo like '01%' AND item like '01%' AND concepto NOT like '%familiares%'"
                    comdbf.ActiveConnection = condbf
                    lector = comdbf.Execute
                    ' resto is negative when DURAC sums to more than the entered amount times 60,
                    ' and the fijo rows then receive a negative value.
                    resto = lector.Fields("RESTO").Value
                    comdbf.CommandText = "UPDATE base.dbf SET valor = (" & (resto * tarifa).ToString.Replace(",", ".") & ") WHERE grupo like '01%' AND item like '01%' AND concepto like '%fijo%'"
                    comdbf.ActiveConnection = condbf
                    lector = comdbf.Execute

                End If
            Catch ex As Exception
                If hilo.IsAlive Then hilo.Interrupt()
                MsgBox("No es posible recalcular a este Cliente, se seguirá el proceso si recalcular")
                ' Unticking the box also resets retasa through CheckBox1_CheckedChanged, so the
                ' next load does not try the recalculation again.
                CheckBox1.Checked = False


            End Try

            ' Closing here releases BASE.DBF before CARGAS is touched and before the file is
            ' renamed below.
            condbf.Close()

            'Guardar Cliente y Ciclo
            If Not System.IO.File.Exists(Application.StartupPath & "\cargas.dbf") Then

                Try
                    condbf.ConnectionString = "DefaultDir=" & ruta & ";Driver={Microsoft dBASE Driver (*.dbf)};SourceType=DBF;SourceDB=" & ruta
                    condbf.Open()


                    ' Holds one row per loaded invoice: client code, folio file name and cycle.
                    ' The combos and ComboBox2_SelectedIndexChanged read from it.
                    comdbf.CommandText = "CREATE TABLE CARGAS (CODIGO NUMBER,FOLIO VARCHAR(15),CICLO  NUMBER)"
                    comdbf.ActiveConnection = condbf
                    comdbf.Execute()
                    condbf.Close()

                Catch ex As Exception
                    MessageBox.Show("E002 Error al Crear Base de Datos Temporal.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    If Not condbf.State = ADODB.ObjectStateEnum.adStateClosed Then condbf.Close()
                    If hilo.IsAlive Then hilo.Interrupt()
                    Exit Sub
                End Try

            End If
            ' bandera becomes 1 when CARGAS already lists this folio; that blocks a duplicate
            ' insert and leads to the reload prompt.
            Dim bandera As Integer = 0
            condbf.ConnectionString = "DefaultDir=" & ruta & ";Driver={Microsoft dBASE Driver (*.dbf)};SourceType=DBF;SourceDB=" & ruta
            condbf.Open()


            ' FOLIO holds text such as 1234.dbf, so dBASE val() takes its leading number to
            ' compare with the numeric fol.
            comdbf.CommandText = "select folio from CARGAS where val(FOLIO)=" & fol
            comdbf.ActiveConnection = condbf
            lector = comdbf.Execute
            If Not lector.EOF Then bandera = 1
            condbf.Close()


            condbf.ConnectionString = "DefaultDir=" & ruta & ";Driver={Microsoft dBASE Driver (*.dbf)};SourceType=DBF;SourceDB=" & ruta
            condbf.Open()


            ' Values are spliced into the SQL text: codigo and ciclo go in unquoted as numbers,
            ' and su goes in quoted as text.
            comdbf.CommandText = "INSERT INTO CARGAS values(" & codigo & ",'" & su & "'," & ciclo & ")"

            comdbf.ActiveConnection = condbf
            If bandera = 0 Then comdbf.Execute()
            'Resgitro unico validacion de Registro unico

            condbf.Close()
            ' If the folio is already listed and its table still exists, the user is asked what to
            ' do. OK replaces the old table with the new load; Cancel discards the new BASE.DBF
            ' and keeps the old table. Either way base.dbf no longer exists afterwards.
            If System.IO.File.Exists(ruta & "\" & su) And bandera = 1 Then
                If hilo.IsAlive Then hilo.Interrupt()
                If MsgBox("La información ya existe, desea volver a cargarla", MsgBoxStyle.OkCancel, "ADVERTENCIA") = MsgBoxResult.Ok Then

                    System.IO.File.Delete(ruta & "\" & su)
                    My.Computer.FileSystem.RenameFile(ruta & "\" & "base.dbf", su)
                Else
                    System.IO.File.Delete(ruta & "\" & "base.dbf")
                End If

            Else
                ' This branch covers a new folio, or a listed folio whose table file is missing.
                ' Any file of that name is deleted first, because RenameFile throws when the
                ' target already exists.
                If System.IO.File.Exists(ruta & "\" & su) Then System.IO.File.Delete(ruta & "\" & su)
                My.Computer.FileSystem.RenameFile(ruta & "\" & "base.dbf", su)
            End If

            'Cargar Combo Ciclo
            condbf.ConnectionString = "DefaultDir=" & ruta & ";Driver={Microsoft dBASE Driver (*.dbf)};SourceType=DBF;SourceDB=" & ruta
            condbf.Open()
            ' Rebuilds both combos from CARGAS so they list every loaded invoice, not only the one
            ' just loaded.
            comdbf.CommandText = "select distinct codigo, ciclo, folio from CARGAS"
            comdbf.ActiveConnection = condbf
            Dim lectortemporal As ADODB.Recordset
            lectortemporal = comdbf.Execute
            ' A single space never equals a numeric code's text, so the first row's code is always
            ' added.
            ccc = " "
            ComboBox1.Items.Clear()
            ComboBox2.Items.Clear()
            Dim fechatemporal As String = ""
            While Not lectortemporal.EOF


                ' A code is added only when it differs from the previous row's code, so duplicates
                ' are skipped only when they arrive in adjacent rows.
                If ccc <> lectortemporal.Fields("codigo").Value.ToString Then
                    ccc = lectortemporal.Fields("codigo").Value.ToString
                    ComboBox2.Items.Add(ccc)
                End If
                If lectortemporal.Fields("ciclo").Value.ToString.Substring(0, 2) = "13" Then
                    fechatemporal = "18" & "/" & lectortemporal.Fields("ciclo").Value.ToString.Substring(2, 2) & "/" & lectortemporal.Fields("ciclo").Value.ToString.Substring(4, 2)
                    ComboBox1.Items.Add(New item(lectortemporal.Fields("folio").Value.ToString, fechatemporal))
                ElseIf lectortemporal.Fields("ciclo").Value.ToString.Substring(0, 2) = "20" Then
                    fechatemporal = "25" & "/" & lectortemporal.Fields("ciclo").Value.ToString.Substring(2, 2) & "/" & lectortemporal.Fields("ciclo").Value.ToString.Substring(4, 2)

                    ComboBox1.Items.Add(New item(lectortemporal.Fields("folio").Value.ToString, fechatemporal))
                Else
                    fechatemporal = "07" & "/" & lectortemporal.Fields("ciclo").Value.ToString.Substring(1, 2) & "/" & lectortemporal.Fields("ciclo").Value.ToString.Substring(3, 2)
                    ComboBox1.Items.Add(New item(lectortemporal.Fields("folio").Value.ToString, fechatemporal))
                End If
                If Not ccc = lectortemporal.Fields("codigo").Value.ToString Then ComboBox2.Items.Add(lectortemporal.Fields("codigo").Value.ToString())

                lectortemporal.MoveNext()
            End While
            condbf.Close()

            barralabel3.Text = "Datos Listos"
            Me.Cursor = Cursors.Default
            ' Ends the progress thread; Hilo1 catches the interruption and closes the progress
            ' window.
            hilo.Interrupt()
        End If


    End Sub

    ''' <summary>
    ''' Makes sure the files that Load and the buttons check for exist after the form closes. Empty
    ''' centroco, traducci and CARGAS tables are created when missing, and prueba.txt is copied to
    ''' each missing text file.
    ''' </summary>
    Private Sub inicial_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed

        If Not System.IO.File.Exists(Application.StartupPath & "\centroco.dbf") Then
            ruta = Application.StartupPath
            condbf.ConnectionString = "DefaultDir=" & ruta & ";Driver={Microsoft dBASE Driver (*.dbf)};SourceType=DBF;SourceDB=" & ruta
            condbf.Open()

            comdbf.CommandText = "create table centroco (numero number, nombre varchar(50), usuario varchar(50))"
            comdbf.ActiveConnection = condbf
            comdbf.Execute()
            condbf.Close()
        End If
        If Not System.IO.File.Exists(Application.StartupPath & "\traducci.dbf") Then
            ruta = Application.StartupPath
            condbf.ConnectionString = "DefaultDir=" & ruta & ";Driver={Microsoft dBASE Driver (*.dbf)};SourceType=DBF;SourceDB=" & ruta
            condbf.Open()

            comdbf.CommandText = "create table traducci (campo varchar(50), nombre varchar(50))"
            comdbf.ActiveConnection = condbf
            comdbf.Execute()
            condbf.Close()
        End If
        If Not System.IO.File.Exists(Application.StartupPath & "\cargas.dbf") Then

            ' Uses ruta as set earlier, since this block does not set it itself.
            condbf.ConnectionString = "DefaultDir=" & ruta & ";Driver={Microsoft dBASE Driver (*.dbf)};SourceType=DBF;SourceDB=" & ruta
            condbf.Open()


            comdbf.CommandText = "CREATE TABLE CARGAS (CODIGO NUMBER,FOLIO VARCHAR(15),CICLO  NUMBER)"
            comdbf.ActiveConnection = condbf
            comdbf.Execute()
            condbf.Close()


        End If
        ' Each missing text file starts as a copy of prueba.txt; files that already exist are left
        ' as they are.
        If System.IO.File.Exists(Application.StartupPath & "\prueba.txt") Then
            If Not System.IO.File.Exists(Application.StartupPath & "\usuario.txt") Then System.IO.File.Copy(Application.StartupPath & "\prueba.txt", Application.StartupPath & "\usuario.txt")
            If Not System.IO.File.Exists(Application.StartupPath & "\centrocosto.txt") Then System.IO.File.Copy(Application.StartupPath & "\prueba.txt", Application.StartupPath & "\centrocosto.txt")
            If Not System.IO.File.Exists(Application.StartupPath & "\campo1.txt") Then System.IO.File.Copy(Application.StartupPath & "\prueba.txt", Application.StartupPath & "\campo1.txt")
            If Not System.IO.File.Exists(Application.StartupPath & "\campo2.txt") Then System.IO.File.Copy(Application.StartupPath & "\prueba.txt", Application.StartupPath & "\campo2.txt")
            If Not System.IO.File.Exists(Application.StartupPath & "\campo3.txt") Then System.IO.File.Copy(Application.StartupPath & "\prueba.txt", Application.StartupPath & "\campo3.txt")
            If Not System.IO.File.Exists(Application.StartupPath & "\campo4.txt") Then System.IO.File.Copy(Application.StartupPath & "\prueba.txt", Application.StartupPath & "\campo4.txt")
            If Not System.IO.File.Exists(Application.StartupPath & "\campo5.txt") Then System.IO.File.Copy(Application.StartupPath & "\prueba.txt", Application.StartupPath & "\campo5.txt")
            If Not System.IO.File.Exists(Application.StartupPath & "\campo6.txt") Then System.IO.File.Copy(Application.StartupPath & "\prueba.txt", Application.StartupPath & "\campo6.txt")
        End If
    End Sub

    ''' <summary>
    ''' Centers the form, removes work files left from an earlier session, drops empty lookup
    ''' tables, then fills the combos from CARGAS.
    ''' </summary>
    Private Sub inicial_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Left = (Screen.PrimaryScreen.WorkingArea.Width - Me.Width) / 2
        Me.Top = (Screen.PrimaryScreen.WorkingArea.Height - Me.Height) / 2
        Labelstatus.Text = Date.Today
        Dim lectorv As ADODB.Recordset
        Dim fecha As String
        ruta = Application.StartupPath

        Try

            ' A leftover BASE.DBF would otherwise be reused by Button1_Click instead of being
            ' created fresh.
            If System.IO.File.Exists(Application.StartupPath & "\base.dbf") Then
                System.IO.File.Delete(Application.StartupPath & "\base.dbf")
            End If

            If System.IO.File.Exists(Application.StartupPath & "\centroco.dbf") Then
                condbf.ConnectionString = "DefaultDir=" & ruta & ";Driver={Microsoft dBASE Driver (*.dbf)};SourceType=DBF;SourceDB=" & ruta
                condbf.Open()


                comdbf.CommandText = "select distinct numero from centroco"

                comdbf.ActiveConnection = condbf
                lectorv = comdbf.Execute
                ' An empty centroco table is treated as not set up. It is deleted along with
                ' usuario.txt and centrocosto.txt, so the report buttons ask for the maintenance
                ' form again, and the close handlers recreate the files.
                If lectorv.EOF Then
                    condbf.Close()
                    System.IO.File.Delete(Application.StartupPath & "\centroco.dbf")
                    If System.IO.File.Exists(Application.StartupPath & "\usuario.txt") Then System.IO.File.Delete(Application.StartupPath & "\usuario.txt")
                    If System.IO.File.Exists(Application.StartupPath & "\centrocosto.txt") Then System.IO.File.Delete(Application.StartupPath & "\centrocosto.txt")
                Else
                    condbf.Close()
                End If
            End If

            If System.IO.File.Exists(Application.StartupPath & "\traducci.dbf") Then

                condbf.ConnectionString = "DefaultDir=" & ruta & ";Driver={Microsoft dBASE Driver (*.dbf)};SourceType=DBF;SourceDB=" & ruta
                condbf.Open()


                comdbf.CommandText = "select * from TRADUCCI"

                comdbf.ActiveConnection = condbf
                lectorv = comdbf.Execute

                ' traducci gets the same treatment: an empty table is deleted.
                If lectorv.EOF Then
                    condbf.Close()
                    System.IO.File.Delete(Application.StartupPath & "\traducci.dbf")
                Else
                    condbf.Close()
                End If
            End If
        Catch ex As Exception
            ' Any file or driver failure during cleanup is reported as missing privileges, and the
            ' form is closed.
            MessageBox.Show("E000 No tiene suficientes Privilegios", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            If Not condbf.State = ADODB.ObjectStateEnum.adStateClosed Then condbf.Close()
            Close()
        End Try

        ' Fills the date combo from every distinct cycle and folio pair, using the same date rule
        ' as Button1_Click, then fills the client combo from the distinct codes.
        If System.IO.File.Exists(Application.StartupPath & "\cargas.dbf") Then

            condbf.ConnectionString = "DefaultDir=" & ruta & ";Driver={Microsoft dBASE Driver (*.dbf)};SourceType=DBF;SourceDB=" & ruta
            condbf.Open()


            comdbf.CommandText = "select distinct ciclo, folio from CARGAS"
            comdbf.ActiveConnection = condbf
            Dim lectortemporal As ADODB.Recordset
            lectortemporal = comdbf.Execute
            ComboBox1.Items.Clear()
            ' Each branch advances the recordset itself, so every branch must call MoveNext for
            ' the loop to end.
            While Not lectortemporal.EOF

                If lectortemporal.Fields("ciclo").Value.ToString.Substring(0, 2) = "13" Then
                    fecha = "18" & "/" & lectortemporal.Fields("ciclo").Value.ToString.Substring(2, 2) & "/" & lectortemporal.Fields("ciclo").Value.ToString.Substring(4, 2)
                    ComboBox1.Items.Add(New item(lectortemporal.Fields("folio").Value.ToString, fecha))
                    lectortemporal.MoveNext()
                ElseIf lectortemporal.Fields("ciclo").Value.ToString.Substring(0, 2) = "20" Then
                    fecha = "25" & "/" & lectortemporal.Fields("ciclo").Value.ToString.Substring(2, 2) & "/" & lectortemporal.Fields("ciclo").Value.ToString.Substring(4, 2)
                    ComboBox1.Items.Add(New item(lectortemporal.Fields("folio").Value.ToString, fecha))
                    lectortemporal.MoveNext()
                Else
                    fecha = "07" & "/" & lectortemporal.Fields("ciclo").Value.ToString.Substring(1, 2) & "/" & lectortemporal.Fields("ciclo").Value.ToString.Substring(3, 2)
                    ComboBox1.Items.Add(New item(lectortemporal.Fields("folio").Value.ToString, fecha))
                    lectortemporal.MoveNext()
                End If

            End While

            comdbf.CommandText = "select distinct codigo from CARGAS"
            comdbf.ActiveConnection = condbf
            lector = comdbf.Execute
            ComboBox2.Items.Clear()
            While Not lector.EOF


                ComboBox2.Items.Add(lector.Fields("codigo").Value.ToString())

                lector.MoveNext()
            End While
            condbf.Close()

        End If


    End Sub

    Private Sub CentrosDeCostoToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CentrosDeCostoToolStripMenuItem.Click


        ' The cost-centre form opens only after at least one load, which is signalled by
        ' cargas.dbf existing.
        If Not System.IO.File.Exists(Application.StartupPath & "\cargas.dbf") Then

            MessageBox.Show("Debe Cargar Archivo", "Aviso", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub

        Else
            Cursor.Current = Cursors.WaitCursor
            mantenedorCentrodeCosto.Show()

        End If

    End Sub

    ''' <summary>
    ''' Scans prueba.txt and returns 0 or 1. It returns 0 as soon as a row's F3 has no dash, and 1
    ''' once the counter reaches 2000; the counter starts at 1, so that is after 1999 rows with a
    ''' dash. If the file ends first, the first row is read again, and 1 is returned only when F1,
    ''' F2 and F3 are all non-empty.
    ''' </summary>
    Function verificar()

        Dim ccn As New ADODB.Connection
        Dim com As New ADODB.Command
        Dim lector As ADODB.Recordset
        ruta = Application.StartupPath
        ' The text driver treats files in the startup folder as tables, so prueba.txt is queried
        ' by its file name.
        ccn.ConnectionString = "Driver={Microsoft Text Driver (*.txt; *.csv)};Dbq=" & ruta & ";Extensions=asc,csv,tab,txt"
        ccn.Open()

        com.CommandText = "select * from prueba.txt"

        com.ActiveConnection = ccn
        lector = com.Execute

        'ANALISIS PARA SABER QUE VALOR EN F3 HAY QUE RESTAR PARA SABER CUANTOS VALORES SON MENOS A "-"

        Dim contador_centros As Integer = 1
        While Not lector.EOF

            If InStr(lector.Fields("F3").Value.ToString, "-") = 0 Then

                ccn.Close()
                Return 0
            Else
                contador_centros += 1
                If contador_centros = 2000 Then
                    ccn.Close()
                    Return 1
                End If
            End If

            lector.MoveNext()
        End While

        com.CommandText = "select * from prueba.txt"

        com.ActiveConnection = ccn
        lector = com.Execute
        If Not lector.Fields("F1").Value.ToString = "" And Not lector.Fields("F2").Value.ToString = "" And Not lector.Fields("F3").Value.ToString = "" Then
            ccn.Close()
            Return 1
        Else
            ccn.Close()
            Return 0
        End If


    End Function

    ''' <summary>
    ''' Progress animation for Button1_Click. The bar steps from 0 to 99, one step every 100 ms;
    ''' after five full sweeps, about 50 seconds, a wait message appears, at most twice. The loop
    ''' has no exit of its own: it ends only when Interrupt raises ThreadInterruptedException,
    ''' normally inside Sleep, and the handler closes the progress form.
    ''' </summary>
    Private Sub Hilo1()
        Try

            Dim contador As Integer
            Progreso.Show()
            Dim cont1, cont2 As Integer
            contador = 0
            cont1 = 0
            cont2 = 0
            Do 'IDA
                Progreso.ProgressBar1.Value = contador

                contador = contador + 1
                If contador = 100 Then
                    contador = 0

                    cont1 = cont1 + 1
                End If


                Threading.Thread.Sleep(100)
                Application.DoEvents()
                ' cont1 is reset after each message, so the second message comes five sweeps
                ' later; cont2 caps the messages at two.
                If cont1 = 5 And cont2 < 2 Then
                    MsgBox("Favor espere unos minutos, la información esta en proceso.")

                    cont2 = cont2 + 1
                    cont1 = 0
                End If


            Loop
        Catch tae As Threading.ThreadInterruptedException
            Progreso.Close()
        End Try

    End Sub

    ''' <summary>
    ''' Checks the prerequisites in order: a load (cargas.dbf), the cost-centre table
    ''' (centroco.dbf), a client and an issue date. The first one missing is reported and nothing
    ''' opens.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        If Not System.IO.File.Exists(Application.StartupPath & "\cargas.dbf") Then
            MessageBox.Show("Debe Procesar Archivo", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If
        If Not System.IO.File.Exists(Application.StartupPath & "\centroco.dbf") Then
            MessageBox.Show("Debe Utilizar Mantenedor" & vbNewLine & "Agregue Usuario y Centro de Costo asociado a Celular", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If
        If ComboBox2.Text = "" Then
            MessageBox.Show("Debe Elegir Cliente", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If
        If ComboBox1.Text = "" Then
            MessageBox.Show("Debe Elegir Fecha de Emisión", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If


        Cursor.Current = Cursors.WaitCursor
        ConsumoGeneral.Show()

    End Sub

    ''' <summary>
    ''' Does the same file setup as inicial_FormClosed, then calls Close, which raises FormClosed;
    ''' by then the files exist, so that handler finds nothing to create.
    ''' </summary>
    Private Sub SalirToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SalirToolStripMenuItem.Click
        If Not System.IO.File.Exists(Application.StartupPath & "\centroco.dbf") Then
            ruta = Application.StartupPath
            condbf.ConnectionString = "DefaultDir=" & ruta & ";Driver={Microsoft dBASE Driver (*.dbf)};SourceType=DBF;SourceDB=" & ruta
            condbf.Open()

            comdbf.CommandText = "create table centroco (numero number, nombre varchar(50), usuario varchar(50))"
            comdbf.ActiveConnection = condbf
            comdbf.Execute()
            condbf.Close()
        End If
        If Not System.IO.File.Exists(Application.StartupPath & "\traducci.dbf") Then
            ruta = Application.StartupPath
            condbf.ConnectionString = "DefaultDir=" & ruta & ";Driver={Microsoft dBASE Driver (*.dbf)};SourceType=DBF;SourceDB=" & ruta
            condbf.Open()

            comdbf.CommandText = "create table traducci (campo varchar(50), nombre varchar(50))"
            comdbf.ActiveConnection = condbf
            comdbf.Execute()
            condbf.Close()
        End If

        If Not System.IO.File.Exists(Application.StartupPath & "\cargas.dbf") Then

            condbf.ConnectionString = "DefaultDir=" & ruta & ";Driver={Microsoft dBASE Driver (*.dbf)};SourceType=DBF;SourceDB=" & ruta
            condbf.Open()


            comdbf.CommandText = "CREATE TABLE CARGAS (CODIGO NUMBER,FOLIO VARCHAR(15),CICLO  NUMBER)"
            comdbf.ActiveConnection = condbf
            comdbf.Execute()
            condbf.Close()


        End If
        If System.IO.File.Exists(Application.StartupPath & "\prueba.txt") Then
            If Not System.IO.File.Exists(Application.StartupPath & "\usuario.txt") Then System.IO.File.Copy(Application.StartupPath & "\prueba.txt", Application.StartupPath & "\usuario.txt")
            If Not System.IO.File.Exists(Application.StartupPath & "\centrocosto.txt") Then System.IO.File.Copy(Application.StartupPath & "\prueba.txt", Application.StartupPath & "\centrocosto.txt")
            If Not System.IO.File.Exists(Application.StartupPath & "\campo1.txt") Then System.IO.File.Copy(Application.StartupPath & "\prueba.txt", Application.StartupPath & "\campo1.txt")
            If Not System.IO.File.Exists(Application.StartupPath & "\campo2.txt") Then System.IO.File.Copy(Application.StartupPath & "\prueba.txt", Application.StartupPath & "\campo2.txt")
            If Not System.IO.File.Exists(Application.StartupPath & "\campo3.txt") Then System.IO.File.Copy(Application.StartupPath & "\prueba.txt", Application.StartupPath & "\campo3.txt")
            If Not System.IO.File.Exists(Application.StartupPath & "\campo4.txt") Then System.IO.File.Copy(Application.StartupPath & "\prueba.txt", Application.StartupPath & "\campo4.txt")
            If Not System.IO.File.Exists(Application.StartupPath & "\campo5.txt") Then System.IO.File.Copy(Application.StartupPath & "\prueba.txt", Application.StartupPath & "\campo5.txt")
            If Not System.IO.File.Exists(Application.StartupPath & "\campo6.txt") Then System.IO.File.Copy(Application.StartupPath & "\prueba.txt", Application.StartupPath & "\campo6.txt")
        End If
        Close()
    End Sub

    ''' <summary>
    ''' Same checks as Button2_Click, in the same order, before opening ConsultaporUsuario.
    ''' </summary>
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        If Not System.IO.File.Exists(Application.StartupPath & "\cargas.dbf") Then
            MessageBox.Show("Debe Procesar Archivo", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If
        If Not System.IO.File.Exists(Application.StartupPath & "\centroco.dbf") Then
            MessageBox.Show("Debe Utilizar Mantenedor" & vbNewLine & "Agregue Usuario y Centro de Costo asociado a Celular", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If
        If ComboBox2.Text = "" Then
            MessageBox.Show("Debe Elegir Cliente", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If
        If ComboBox1.Text = "" Then
            MessageBox.Show("Debe Elegir Fecha de Emisión", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If

        Cursor.Current = Cursors.WaitCursor
        ConsultaporUsuario.Show()
    End Sub

    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Progreso.Show()
    End Sub

    ''' <summary>
    ''' Same checks as Button2_Click before opening ConsultasEspecificas.
    ''' </summary>
    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        If Not System.IO.File.Exists(Application.StartupPath & "\cargas.dbf") Then
            MessageBox.Show("Debe Procesar Archivo", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If
        If Not System.IO.File.Exists(Application.StartupPath & "\centroco.dbf") Then
            MessageBox.Show("Debe Utilizar Mantenedor" & vbNewLine & "Agregue Usuario y Centro de Costo asociado a Celular", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If
        If ComboBox2.Text = "" Then
            MessageBox.Show("Debe Elegir Cliente", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If
        If ComboBox1.Text = "" Then
            MessageBox.Show("Debe Elegir Fecha de Emisión", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If
        Cursor.Current = Cursors.WaitCursor
        ConsultasEspecificas.Show()

    End Sub

    ''' <summary>
    ''' Same checks as Button2_Click before opening Comparativo.
    ''' </summary>
    Private Sub Button5_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        If Not System.IO.File.Exists(Application.StartupPath & "\cargas.dbf") Then
            MessageBox.Show("Debe Procesar Archivo", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If
        If Not System.IO.File.Exists(Application.StartupPath & "\centroco.dbf") Then
            MessageBox.Show("Debe Utilizar Mantenedor" & vbNewLine & "Agregue Usuario y Centro de Costo asociado a Celular", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If
        If ComboBox2.Text = "" Then
            MessageBox.Show("Debe Elegir Cliente", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If
        If ComboBox1.Text = "" Then
            MessageBox.Show("Debe Elegir Fecha de Emisión", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If
        Cursor.Current = Cursors.WaitCursor
        Comparativo.Show()
    End Sub

    ''' <summary>
    ''' Shows name and RUT for the chosen client. The first CARGAS row for that code gives folio
    ''' text such as 1234.dbf, which is used directly as the table name of that invoice's renamed
    ''' file.
    ''' </summary>
    Private Sub ComboBox2_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox2.SelectedIndexChanged
        Try

            Dim folio As String

            condbf.ConnectionString = "DefaultDir=" & ruta & ";Driver={Microsoft dBASE Driver (*.dbf)};SourceType=DBF;SourceDB=" & ruta
            condbf.Open()
            ' ComboBox2.Text goes in unquoted because CODIGO is numeric; empty or non-numeric text
            ' makes the query fail, and the handler only closes the connection.
            comdbf.CommandText = "select * from CARGAS where codigo = " & ComboBox2.Text
            comdbf.ActiveConnection = condbf
            lector = comdbf.Execute

            folio = lector.Fields("folio").Value.ToString
            comdbf.CommandText = "select nombre,rut,ciclo,folio,codigo,marca from " & folio

            comdbf.ActiveConnection = condbf
            lector = comdbf.Execute

            Label2.Text = lector.Fields("nombre").Value.ToString
            Label5.Text = lector.Fields("rut").Value.ToString

            condbf.Close()

        Catch ex As Exception
            condbf.Close()
        End Try
    End Sub

    ''' <summary>
    ''' retasa is read by the next Button1_Click; TextBox1 and its label are shown only while
    ''' recalculation is chosen.
    ''' </summary>
    Private Sub CheckBox1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox1.CheckedChanged
        If CheckBox1.Checked = True Then
            retasa = 1
            TextBox1.Visible = True
            Label6.Visible = True

        Else
            retasa = 0
            TextBox1.Visible = False
            Label6.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Requires a client and an issue date, the date being the month to send. Unlike the report
    ''' buttons, it does not check for the dbf files.
    ''' </summary>
    Private Sub ConfiguracionToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ConfiguracionToolStripMenuItem.Click
        If ComboBox2.Text = "" Then
            MessageBox.Show("Debe Elegir Cliente", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If
        If ComboBox1.Text = "" Then
            MessageBox.Show("Debe Elegir Fecha de Emisión (Este sera el Mes a Enviar)", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If


        DatosMail.Show()
    End Sub
End Class
