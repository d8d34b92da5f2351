Imports System.Reflection

''' <summary>
''' Answers, on this thread, what the program opens: message boxes (with Respuestas, else OK,
''' keeping their texts), file dialogs (with the paths in Archivos), print and page setup dialogs
''' (with OK) and print previews (closed once drawn, keeping their number of pages).
''' </summary>
Public Class Dialogos
    Implements IDisposable

    Public ReadOnly Textos As New List(Of String)
    Public ReadOnly Respuestas As New Queue(Of DialogResult)
    Public ReadOnly Archivos As New Queue(Of String)
    Public ReadOnly Paginas As New List(Of Integer)
    ''' <summary>
    ''' A Windows Forms Timer ticks through this thread's message loop, and a modal dialog keeps
    ''' that loop running, so Responder answers the dialog while the call that opened it is still
    ''' waiting.
    ''' </summary>
    Private ReadOnly reloj As New Timer With {.Interval = 100}
    ''' <summary>
    ''' The reflected type and private field names are those of the Windows Forms implementation the
    ''' tests run on. Where one is missing, GetField returns Nothing and the tick throws.
    ''' </summary>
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
                ' Setting DialogResult closes the modal box. An empty queue answers OK, and each
                ' Return means at most one dialog is answered per 100 ms tick.
                f.DialogResult = If(Respuestas.Count > 0, Respuestas.Dequeue(), DialogResult.OK)
                Return
            End If
            If TypeOf f Is PrintPreviewDialog Then
                Dim vista As PrintPreviewControl = GetType(PrintPreviewDialog).GetField("print_preview", Privado).GetValue(f)
                Dim hojas As Array = GetType(PrintPreviewControl).GetField("page_infos", Privado).GetValue(vista)
                ' page_infos stays Nothing until the preview has drawn its pages, so the dialog is
                ' left open for a later tick.
                If hojas Is Nothing Then Return
                Paginas.Add(hojas.Length)
                f.Close()
                Return
            End If
            If f.GetType().Name = "DialogForm" Then
                Dim dialogo As Object = f.GetType().GetField("owner", Privado).GetValue(f)
                If TypeOf dialogo Is FileDialog Then
                    Dim nombre As ComboBox = GetType(FileDialog).GetField("fileNameComboBox", Privado).GetValue(dialogo)
                    nombre.Text = If(Archivos.Count > 0, Archivos.Dequeue(), "")
                    ' Clicking the dialog's own open or save button accepts the typed name the way
                    ' a user would, and an empty queue submits an empty name.
                    CType(GetType(FileDialog).GetField("openSaveButton", Privado).GetValue(dialogo), Button).PerformClick()
                    Return
                End If
                ' Any other dialog of this kind, such as print or page setup, is answered with OK.
                f.DialogResult = DialogResult.OK
                Return
            End If
        Next
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        reloj.Dispose()
    End Sub
End Class
