Imports System.Reflection

''' <summary>
''' Answers, on this thread, the message boxes (with Respuestas, else OK) and file dialogs (with
''' the paths in Archivos) that the program opens, and keeps the message texts.
''' </summary>
Public Class Dialogos
    Implements IDisposable

    Public ReadOnly Textos As New List(Of String)
    Public ReadOnly Respuestas As New Queue(Of DialogResult)
    Public ReadOnly Archivos As New Queue(Of String)
    Private ReadOnly reloj As New Timer With {.Interval = 100}
    Private Const Privado As BindingFlags = BindingFlags.Instance Or BindingFlags.NonPublic

    Public Sub New()
        AddHandler reloj.Tick, AddressOf Responder
        reloj.Start()
    End Sub

    Private Sub Responder(ByVal sender As Object, ByVal e As EventArgs)
        For Each f As Form In Application.OpenForms.Cast(Of Form)().ToList()
            If Not f.Visible Then Continue For
            If f.GetType().Name = "MessageBoxForm" Then
                Textos.Add(CStr(f.GetType().GetField("msgbox_text", Privado).GetValue(f)))
                f.DialogResult = If(Respuestas.Count > 0, Respuestas.Dequeue(), DialogResult.OK)
                Return
            End If
            If f.GetType().Name = "DialogForm" Then
                Dim dialogo As Object = f.GetType().GetField("owner", Privado).GetValue(f)
                If TypeOf dialogo Is FileDialog Then
                    Dim nombre As ComboBox = GetType(FileDialog).GetField("fileNameComboBox", Privado).GetValue(dialogo)
                    nombre.Text = If(Archivos.Count > 0, Archivos.Dequeue(), "")
                    CType(GetType(FileDialog).GetField("openSaveButton", Privado).GetValue(dialogo), Button).PerformClick()
                    Return
                End If
            End If
        Next
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        reloj.Dispose()
    End Sub
End Class
