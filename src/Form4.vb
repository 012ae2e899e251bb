Imports System.ComponentModel
''' <summary>
''' Licenciamiento: shows the serials and, on Validar, the answers of the Saint API and the licence
''' service, which also renew what TelrevexLic records.
''' </summary>
Public Class Form4
    Private Sub Form4_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Label2.Text = "Serial TELREVEX: " & My.Settings.Serial
        Label3.Text = "Licencia Saint: " & My.Settings.LicenSaintClient
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Dim Numserial As String = My.Settings.LicenSaintClient
        TextBox1.Text = "Datos licencia SAINT " & Numserial & vbCrLf & ApiSaintWeb.ConsultarApiSaint(Numserial) & vbCrLf & vbCrLf &
            Licencia.ConsultarCNX(Numserial)
    End Sub

    Private Sub PictureBox1_Click(sender As Object, e As EventArgs) Handles PictureBox1.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Closing this screen brings Form11 back.
    ''' </summary>
    Private Sub Form4_Closing(sender As Object, e As CancelEventArgs) Handles MyBase.Closing
        Form11.Show()
    End Sub
End Class
