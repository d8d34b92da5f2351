Imports System.Reflection

''' <summary>
''' Drives Cybeno as a user does: its forms are the program's own default instances (My.Forms),
''' its controls are reached by name, and its dialogs are answered by Dialogos.
''' </summary>
Module Programa
    Public ReadOnly Carpeta As String = Application.StartupPath
    Private Const Todo As BindingFlags = BindingFlags.Instance Or BindingFlags.Static Or BindingFlags.Public Or BindingFlags.NonPublic

    ''' <summary>The default instance of a form, as inicial.Show() in the program reaches it.</summary>
    Public Function Forma(ByVal nombre As String) As Form
        Dim forms As Object = GetType(Cybeno.inicial).Assembly.GetType("Cybeno.My.MyProject").GetProperty("Forms", Todo).GetValue(Nothing)
        Return forms.GetType().GetProperty(nombre, Todo).GetValue(forms)
    End Function

    ''' <summary>A control, menu item or field of a form, by its name in the Designer.</summary>
    Public Function Parte(ByVal dueño As Object, ByVal nombre As String) As Object
        Dim p As PropertyInfo = dueño.GetType().GetProperty(nombre, Todo)
        If p IsNot Nothing Then Return p.GetValue(dueño)
        Return dueño.GetType().GetField(nombre, Todo).GetValue(dueño)
    End Function

    Public Sub Clic(ByVal dueño As Object, ByVal nombre As String)
        Dim p As Object = Parte(dueño, nombre)
        If TypeOf p Is ToolStripItem Then CType(p, ToolStripItem).PerformClick() Else CType(p, Button).PerformClick()
    End Sub

    ''' <summary>Removes the data files of an earlier test and closes its forms.</summary>
    Public Sub Limpiar()
        For Each f As Form In Application.OpenForms.Cast(Of Form)().ToList()
            f.Dispose()
        Next
        For Each archivo As String In Directory.GetFiles(Carpeta)
            If archivo.EndsWith(".dbf", StringComparison.OrdinalIgnoreCase) OrElse {"usuario.txt", "centrocosto.txt", "prueba.txt", "masiva.xls"}.Contains(Path.GetFileName(archivo)) Then File.Delete(archivo)
        Next
    End Sub

    ''' <summary>A billing text file in the format carga.exe reads: the 20 BASE columns, ';'.</summary>
    Public Function Factura(ByVal ParamArray lineas() As String) As String
        Dim archivo As String = Path.Combine(Path.GetTempPath(), "factura" & Guid.NewGuid().ToString("N") & ".txt")
        File.WriteAllLines(archivo, lineas)
        Return archivo
    End Function

    ''' <summary>One billing line of client 4455, folio and cycle given.</summary>
    Public Function Linea(ByVal folio As Integer, ByVal ciclo As Integer, ByVal celular As Long, ByVal grupo As String, ByVal concepto As String, ByVal valor As Integer, Optional ByVal descue As Integer = 0, Optional ByVal llamada As String = ";;;;;0") As String
        Return "EMPRESA DEMO S.A.;4455;" & folio & ";76.111.111-1;" & celular & ";" & ciclo & ";" & grupo & ";" & grupo.Substring(0, 3) & " Item;P1;" & concepto & ";" & llamada & ";" & valor & ";" & descue & ";0;0"
    End Function

    ''' <summary>
    ''' Loads billing lines through inicial.Button1, as the user does, and waits for the end of the
    ''' thread that shows its progress window; returns inicial.
    ''' </summary>
    Public Function Cargar(ByVal dialogos As Dialogos, ByVal ParamArray lineas() As String) As Form
        Dim ini As Form = Forma("inicial")
        If Not ini.Visible Then ini.Show()
        dialogos.Archivos.Enqueue(Factura(lineas))
        Clic(ini, "Button1")
        CType(Parte(ini, "hilo"), Threading.Thread).Join()
        Return ini
    End Function

    ''' <summary>
    ''' A double-click of the mouse on a cell of a grid: the pointer is put on the cell and the grid
    ''' gets the button messages of two clicks, as the X driver hands them on.
    ''' </summary>
    Public Sub DobleClic(ByVal g As DataGridView, ByVal columna As Integer, ByVal fila As Integer)
        Dim celda As Rectangle = g.GetCellDisplayRectangle(columna, fila, False)
        Dim punto As New Point(celda.X + celda.Width \ 2, celda.Y + celda.Height \ 2)
        Cursor.Position = g.PointToScreen(punto)
        For Each mensaje As Integer In {&H201, &H202, &H203, &H202}
            g.GetType().GetMethod("WndProc", Todo).Invoke(g, {Message.Create(g.Handle, mensaje, New IntPtr(1), New IntPtr(punto.Y << 16 Or punto.X))})
        Next
    End Sub

    Public Function Consultar(ByVal sql As String) As DataTable
        Return Cybeno.modulo.Consultar(sql)
    End Function
End Module

''' <summary>
''' What every test of the program starts and ends with: the data files and forms of an earlier
''' test removed, and its dialogs answered by d.
''' </summary>
Public MustInherit Class Prueba
    Implements IDisposable

    Protected ReadOnly d As New Dialogos

    Public Sub New()
        Limpiar()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        d.Dispose()
        Limpiar()
    End Sub
End Class

Module Datos
    ''' <summary>
    ''' A first session closed with Salir, which leaves the empty tables (TRADUCCI among them, given one
    ''' field name); then
    ''' two invoices of client 4455 (folio 123, cycle 130512; folio 124, cycle 130612) loaded
    ''' through inicial, folio 123 and the client chosen there, and the maintainer opened once so
    ''' that compara.exe lists the phones in centroco, which then get a centre and a user.
    ''' </summary>
    Public Function Preparar(ByVal d As Dialogos) As Form
        Dim ini As Form = Preparar(d,
            Linea(123, 130512, 911111111, "01.- Cargo Fijo", "Plan fijo", 10000, -1000),
            Linea(123, 130512, 911111111, "02.- Trafico", "Llamadas", 360, 0, "912222222;MOVIL;01/05/12;10:15:00;N;120"),
            Linea(123, 130512, 911111111, "09.- Otros Servicios", "Arriendo", 5000),
            Linea(123, 130512, 922222222, "01.- Cargo Fijo", "Plan fijo", 8000))
        For Each asignacion As Object() In {New Object() {"Ventas", "Ana", 911111111}, New Object() {"Finanzas", "Luis", 922222222}, New Object() {"Ventas", "Eva", 933333333}}
            Cybeno.modulo.Consultar("update centroco set nombre = ?, usuario = ? where numero = ?", asignacion)
        Next
        Return ini
    End Function

    ''' <summary>The same with the lines of folio 123 given; every phone gets centre Ventas.</summary>
    Public Function Preparar(ByVal d As Dialogos, ByVal ParamArray lineas() As String) As Form
        Forma("inicial").Show()
        Clic(Forma("inicial"), "SalirToolStripMenuItem")
        ' Start deletes an empty TRADUCCI; one field name keeps it, and with it the choices of
        ' ConsultasEspecificas.
        Cybeno.modulo.Consultar("insert into traducci values (?, ?)", "campo1", "Sucursal")
        Dim ini As Form = Cargar(d, lineas)
        Cargar(d, Linea(124, 130612, 911111111, "01.- Cargo Fijo", "Plan fijo", 12000),
            Linea(124, 130612, 933333333, "01.- Cargo Fijo", "Plan fijo", 8000))
        Elegir(ini, "ComboBox1", "18/05/12")
        Elegir(ini, "ComboBox2", "4455")
        Clic(ini, "CentrosDeCostoToolStripMenuItem")
        Forma("mantenedorCentrodeCosto").Close()
        Cybeno.modulo.Consultar("update centroco set nombre = ?", "Ventas")
        Return ini
    End Function

    ''' <summary>Lines of folio 123: each phone has every concept, concepts spread over groups.</summary>
    Public Function Lineas(ByVal telefonos As Integer, ByVal grupos As Integer, ByVal conceptos As Integer) As String()
        Dim r As New List(Of String)
        For t As Integer = 1 To telefonos
            For c As Integer = 1 To conceptos
                r.Add(Linea(123, 130512, 900000000 + t, Format(c Mod grupos + 1, "00") & ".- Grupo", "Concepto " & Format(c, "000"), 100 * c))
            Next
        Next
        Return r.ToArray()
    End Function

    Public Sub Elegir(ByVal dueño As Form, ByVal combo As String, ByVal texto As String)
        Dim c As ComboBox = Parte(dueño, combo)
        c.SelectedIndex = c.Items.Cast(Of Object).Select(Function(x) x.ToString).ToList().IndexOf(texto)
    End Sub

    ''' <summary>The cells of a grid as text, row by row, the cells of a row joined by '|'.</summary>
    Public Function Celdas(ByVal dueño As Form, Optional ByVal grilla As String = "DataGridView1") As String()
        Dim g As DataGridView = Parte(dueño, grilla)
        Return g.Rows.Cast(Of DataGridViewRow).Select(Function(r) String.Join("|", r.Cells.Cast(Of DataGridViewCell).Select(Function(c) Convert.ToString(c.FormattedValue)))).ToArray()
    End Function
End Module
