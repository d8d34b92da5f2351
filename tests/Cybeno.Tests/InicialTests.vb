''' <summary>
''' Tests the inicial form through the Prueba helpers: loading billing lines with Cargar, then
''' reading the form's labels and combo boxes and querying the resulting tables. Message boxes are
''' answered by the Dialogos instance d. A test queues an answer in d.Respuestas before the call
''' that opens the box and reads the shown texts from d.Textos afterwards. The cases cover repeat
''' loads of a folio, files with no valid line, recalculation by plan minutes, startup with a
''' leftover base.dbf, exit, and saving the mail settings.
''' </summary>
Public Class InicialTests
    Inherits Prueba

    ''' <summary>
    ''' Parte returns Object, so it is cast to Control to read Text.
    ''' </summary>
    Private Function Texto(ByVal dueño As Form, ByVal nombre As String) As String
        Return CType(Parte(dueño, nombre), Control).Text
    End Function

    Private Sub SinProgreso()
        ' The Progreso form must be gone after every load, including a cancelled one and one that
        ' fails.
        Assert.DoesNotContain(Application.OpenForms.Cast(Of Form), Function(f) TypeOf f Is Cybeno.Progreso)
    End Sub

    <Fact>
    Public Sub CargarArchivoLlenaListasYRegistraLaCarga()
        Dim ini As Form = Cargar(d, Linea(123, 130512, 911111111, "01.- Cargo Fijo", "Plan fijo", 10000), Linea(123, 130512, 922222222, "02.- Trafico", "Llamadas", 360))
        Assert.Equal("EMPRESA DEMO S.A.", Texto(ini, "Label2"))
        Assert.Equal("76.111.111-1", Texto(ini, "Label5"))
        ' After the load, base.dbf is absent from the folder and the lines are in the folio table
        ' 123 instead.
        Assert.False(File.Exists(Path.Combine(Carpeta, "base.dbf")))
        Assert.Equal(2, Consultar("select * from 123").Rows.Count)
        ' The item shows a date, while its Value is the folio table file name, 123.dbf.
        Assert.Equal({"18/05/12"}, CType(Parte(ini, "ComboBox1"), ComboBox).Items.Cast(Of Object).Select(Function(x) x.ToString))
        Assert.Equal("123.dbf", CType(Parte(ini, "ComboBox1"), ComboBox).Items(0).Value)
        Assert.Equal({"4455"}, CType(Parte(ini, "ComboBox2"), ComboBox).Items.Cast(Of Object).Select(Function(x) x.ToString))
        SinProgreso()
    End Sub

    <Fact>
    Public Sub CargarOtraVezElMismoFolioPreguntaAntes()
        Cargar(d, Linea(123, 130512, 911111111, "01.- Cargo Fijo", "Plan fijo", 10000))
        ' The Cancel is queued before the second load, so the question about existing data gets
        ' it.
        d.Respuestas.Enqueue(DialogResult.Cancel)
        Cargar(d, Linea(123, 130512, 911111111, "01.- Cargo Fijo", "Plan fijo", 99999))
        Assert.Contains("La información ya existe, desea volver a cargarla", d.Textos)
        ' Cancelling leaves the first load untouched: valor is still 10000, read back as Double.
        Assert.Equal(10000.0, Consultar("select valor from 123").Rows(0)(0))
        ' The lines of the load cancelled are gone: loaded again, the folio has its one line.
        d.Respuestas.Enqueue(DialogResult.OK)
        ' Answered OK, the reload replaces the folio's line rather than appending to it, so one
        ' row of 99999 remains.
        Cargar(d, Linea(123, 130512, 911111111, "01.- Cargo Fijo", "Plan fijo", 99999))
        Assert.Equal({99999.0}, Consultar("select valor from 123").Rows.Cast(Of DataRow).Select(Function(r) r(0)))
        SinProgreso()
    End Sub

    <Fact>
    Public Sub CargarArchivoSinRegistrosAvisaYDejaCargarOtro()
        ' A single four-field line gives no valid record; Single also checks that only one message
        ' box appeared.
        Cargar(d, "EMPRESA;4455;123;faltan campos")
        Assert.Equal("E003 El archivo no tiene registros de facturación válidos.", d.Textos.Single())
        SinProgreso()
        ' After the E003 message the form still loads a valid file.
        Dim ini As Form = Cargar(d, Linea(123, 130512, 911111111, "01.- Cargo Fijo", "Plan fijo", 10000))
        Assert.Equal({"18/05/12"}, CType(Parte(ini, "ComboBox1"), ComboBox).Items.Cast(Of Object).Select(Function(x) x.ToString))
    End Sub

    <Fact>
    Public Sub RecalcularRepartePorMinutosDelPlan()
        Dim ini As Form = Forma("inicial")
        ini.Show()
        CType(Parte(ini, "CheckBox1"), CheckBox).Checked = True
        ' TextBox1 holds 10 plan minutes, the 600 s of the comment below. The box is checked
        ' before the load so that this load recalculates.
        CType(Parte(ini, "TextBox1"), TextBox).Text = "10"
        ' In concepto descending order the rows are Llamadas, Cuenta familiares, Cargo fijo. That
        ' gives 1100 × 60 / 600 = 110, the family charge 500 unchanged, and 1100 × 540 / 600 =
        ' 990.
        Cargar(d, Linea(123, 130512, 911111111, "01.- Plan", "Llamadas", 100, 0, "912222222;MOVIL;01/05/12;10:15:00;N;60"),
               Linea(123, 130512, 911111111, "01.- Plan", "Cargo fijo", 1000),
               Linea(123, 130512, 911111111, "01.- Plan", "Cuenta familiares", 500))
        ' Tarifa 1100 / 600 s, the family plan left out; the calls cost 60 s of it and the fixed
        ' charge the other 540 s.
        Assert.Equal({110.0, 500.0, 990.0}, Consultar("select valor from 123 order by concepto desc").Rows.Cast(Of DataRow).Select(Function(r) Math.Round(CDbl(r(0)), 2)))
    End Sub

    <Fact>
    Public Sub InicioBorraBaseYLlenaListasDesdeCargas()
        Cargar(d, Linea(123, 130512, 911111111, "01.- Cargo Fijo", "Plan fijo", 10000))
        Cargar(d, Linea(124, 200612, 911111111, "01.- Cargo Fijo", "Plan fijo", 10000))
        ' Disposing the form and writing an empty base.dbf lets a fresh inicial show what startup
        ' alone does.
        Forma("inicial").Dispose()
        File.WriteAllText(Path.Combine(Carpeta, "base.dbf"), "")
        Dim ini As Form = Forma("inicial")
        ini.Show()
        Assert.False(File.Exists(Path.Combine(Carpeta, "base.dbf")))
        ' Both loads' dates come back from CARGAS, although the folder no longer has a base.dbf.
        Assert.Equal({"18/05/12", "25/06/12"}, CType(Parte(ini, "ComboBox1"), ComboBox).Items.Cast(Of Object).Select(Function(x) x.ToString))
        ' The company labels stay empty until a code is chosen in ComboBox2.
        Assert.Equal("", Texto(ini, "Label2"))
        Elegir(ini, "ComboBox2", "4455")
        Assert.Equal("EMPRESA DEMO S.A.", Texto(ini, "Label2"))
        Assert.Equal("76.111.111-1", Texto(ini, "Label5"))
    End Sub

    <Fact>
    Public Sub SalirCreaLasTablasQueFaltan()
        Dim ini As Form = Forma("inicial")
        ini.Show()
        ' No file was loaded in this test, yet exiting still leaves centroco, traducci and cargas
        ' tables in the folder.
        Clic(ini, "SalirToolStripMenuItem")
        Assert.True(ini.IsDisposed)
        For Each tabla As String In {"centroco", "traducci", "cargas"}
            Assert.True(File.Exists(Path.Combine(Carpeta, tabla & ".dbf")), tabla)
        Next
    End Sub

    <Fact>
    Public Sub DatosMailGuardaLaConfiguracionDelFolioElegido()
        Dim ini As Form = Cargar(d, Linea(123, 130512, 911111111, "01.- Cargo Fijo", "Plan fijo", 10000))
        Elegir(ini, "ComboBox1", "18/05/12")
        Elegir(ini, "ComboBox2", "4455")
        Clic(ini, "ConfiguracionToolStripMenuItem")
        Dim dm As Form = Forma("DatosMail")
        ' The values go into TextBox1 to TextBox7 in the column order that the last query reads
        ' back, so TextBox5 is asunto.
        Dim valores() As String = {"127.0.0.1", "facturas@example.com", "usuario", "clave", "Resumen", "Adjunto su resumen", "/tmp"}
        For i As Integer = 0 To 6
            CType(Parte(dm, "TextBox" & (i + 1)), TextBox).Text = valores(i)
        Next
        ' A lone space in one field counts as empty, so nothing is saved and datosmai.dbf is not
        ' created.
        CType(Parte(dm, "TextBox5"), TextBox).Text = " "
        Clic(dm, "Button1")
        Assert.Equal("Debe completar todos los campos", d.Textos.Last())
        Assert.False(File.Exists(Path.Combine(Carpeta, "datosmai.dbf")))
        CType(Parte(dm, "TextBox5"), TextBox).Text = "Resumen"
        Clic(dm, "Button1")
        ' The saved row holds the seven values, then folio 123.dbf, which is the Value of the item
        ' chosen in ComboBox1.
        Assert.Equal(valores.Concat({"123.dbf"}), Consultar("select mailserver, mailorigen, user, pass, asunto, mensaje, carpeta, folio from datosmai").Rows(0).ItemArray.Select(Function(v) v.ToString))
    End Sub
End Class
