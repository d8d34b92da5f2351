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

    ''' <summary>Loads billing lines through inicial.Button1, as the user does; returns inicial.</summary>
    Public Function Cargar(ByVal dialogos As Dialogos, ByVal ParamArray lineas() As String) As Form
        Dim ini As Form = Forma("inicial")
        If Not ini.Visible Then ini.Show()
        dialogos.Archivos.Enqueue(Factura(lineas))
        Clic(ini, "Button1")
        Return ini
    End Function

    Public Function Consultar(ByVal sql As String) As DataTable
        Return Cybeno.modulo.Consultar(sql)
    End Function
End Module
