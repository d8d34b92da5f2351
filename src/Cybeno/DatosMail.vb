Imports System.IO

''' <summary>
''' Settings of the mail sender (ConsoleApplication1), kept in datosmai.dbf beside the program
''' with the folio of the invoice date chosen in inicial: that is the folio whose summaries are sent.
''' </summary>
Public Class DatosMail

    ''' <summary>The fields in the order of datosmai's columns.</summary>
    Private ReadOnly Property Cajas As TextBox()
        Get
            Return {TextBox1, TextBox2, TextBox3, TextBox4, TextBox5, TextBox6, TextBox7}
        End Get
    End Property

    Private Sub DatosMail_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If File.Exists(Application.StartupPath & "\datosmai.dbf") Then
            Dim dt As DataTable = Consultar("select mailserver, mailorigen, user, pass, asunto, mensaje, carpeta from datosmai")
            If dt.Rows.Count > 0 Then
                For i As Integer = 0 To Cajas.Length - 1
                    Cajas(i).Text = dt.Rows(0)(i).ToString
                Next
            End If
        End If
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        For Each caja As TextBox In Cajas
            If Trim(caja.Text) = "" Then
                MessageBox.Show("Debe completar todos los campos", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If
        Next
        Dim ii As item = inicial.ComboBox1.Items(inicial.ComboBox1.SelectedIndex)
        If File.Exists(Application.StartupPath & "\datosmai.dbf") Then File.Delete(Application.StartupPath & "\datosmai.dbf")
        Consultar("create table datosmai (mailserver varchar(100), mailorigen varchar(100), user varchar(100), pass varchar(100), asunto varchar(200), mensaje varchar(254), carpeta varchar(254), folio varchar(15))")
        Consultar("insert into datosmai values (?, ?, ?, ?, ?, ?, ?, ?)", TextBox1.Text, TextBox2.Text, TextBox3.Text, TextBox4.Text, TextBox5.Text, TextBox6.Text, TextBox7.Text, ii.Value)
        MessageBox.Show("Datos Guardados", "Aviso", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Close()
    End Sub
End Class
