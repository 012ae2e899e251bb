Imports System.Text
Public Class Form23
    Private Sub Form23_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Fills the EmailSaint fields that the next lines copy into the text boxes.
        MostrarConfEmailSaint()
        TextBox1.Text = EmailSaint.Host
        TextBox2.Text = EmailSaint.Puerto
        TextBox3.Text = EmailSaint.Email
        TextBox4.Text = EmailSaint.Password
        TextBox5.Text = EmailSaint.Titulo
        Dim DT As DataTable = MostrarEmail()
        ' With no stored row, the recipient boxes stay as they are.
        If DT IsNot Nothing AndAlso DT.Rows.Count > 0 Then
            TextBox6.Text = DT.Rows(0)("Email").ToString()
            TextBox7.Text = DT.Rows(0)("CC1").ToString()
            TextBox8.Text = DT.Rows(0)("CC2").ToString()
            TextBox9.Text = DT.Rows(0)("CO1").ToString()
            TextBox10.Text = DT.Rows(0)("CO2").ToString()
        End If
        ' Clears the result of an earlier test send.
        Label12.Text = ""
    End Sub
    ''' <summary>
    ''' Devuelve "1" o el mensaje de ValidarCampo_Mail de la primera dirección no válida. Las vacías no se
    ''' validan, salvo el destinatario cuando ConPara es True (correo de prueba).
    ''' </summary>
    Public Function Validar(ByVal ConPara As Boolean) As String
        ' TextBox3 is the sender and TextBox6 the recipient. The order of this list sets which bad
        ' address is reported and focused first.
        For Each T As TextBox In {TextBox3, TextBox6, TextBox7, TextBox8, TextBox9, TextBox10}
            ' When ConPara is False, an empty recipient passes. When it is True, an empty
            ' recipient still goes to ValidarCampo_Mail.
            If Trim(T.Text) <> "" Or (ConPara And T Is TextBox6) Then
                ' Lowercasing applies only to the check; Guardar stores the trimmed text as typed.
                Dim R As String = ValidarCampo_Mail(LCase(Trim(T.Text)))
                If R <> "1" Then
                    T.Focus()
                    Return R
                End If
            End If
        Next
        Return "1"
    End Function
    ''' <summary>
    ''' La contraseña se guarda en Base64, como la lee MostrarConfEmailSaint.
    ''' </summary>
    Public Function Guardar() As String
        Dim R As String = Validar(False)
        If R <> "1" Then Return R
        ' The password is the only field not trimmed, so leading and trailing spaces are kept.
        Dim Pass As String = Convert.ToBase64String(Encoding.ASCII.GetBytes(TextBox4.Text))
        ModificarEmailSaint(Trim(TextBox1.Text), Trim(TextBox2.Text), Trim(TextBox3.Text), Pass, Trim(TextBox5.Text))
        InsertarEmail(Trim(TextBox6.Text), Trim(TextBox7.Text), Trim(TextBox8.Text), Trim(TextBox9.Text), Trim(TextBox10.Text))
        Return "1"
    End Function

    Public Function Probar() As Boolean
        Try
            ' Tests what is typed now, not what was saved. Any exception counts as a failed send.
            Return ProbarCorreo(Trim(TextBox1.Text), Trim(TextBox2.Text), Trim(TextBox3.Text), TextBox4.Text, Trim(TextBox5.Text), Trim(TextBox6.Text))
        Catch ex As Exception
            Return False
        End Try
    End Function

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Dim R As String = Guardar()
        If R = "1" Then
            MsgBox("Configuración de correo guardada", vbInformation)
        Else
            MsgBox(R, vbExclamation)
        End If
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Dim R As String = Validar(True)
        If R <> "1" Then
            MsgBox(R, vbExclamation)
            Exit Sub
        End If
        ' The send runs on the UI thread, so the wait cursor covers the pause.
        Cursor = Cursors.WaitCursor
        Dim Ok As Boolean = Probar()
        Cursor = Cursors.Default
        Label12.Text = If(Ok, "Correo de prueba enviado", "No se pudo enviar el correo de prueba")
        MsgBox(Label12.Text, If(Ok, vbInformation, vbExclamation))
    End Sub

    Private Sub PictureBox4_Click(sender As Object, e As EventArgs) Handles PictureBox4.Click
        Me.Close()
    End Sub
End Class
