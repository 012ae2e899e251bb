''' <summary>
''' Supervisor authorization: ConAcceso becomes 1, and CodNivel the supervisor's level, only when
''' ConsultarUsuario accepts the user and password. The signed-in user is left as it was.
''' </summary>
Public Class Form8
    Private Sub Form8_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Reset on each load, so an earlier authorization doesn't carry over to the caller that
        ' reads ConAcceso.
        ConAcceso = 0
    End Sub

    Sub Autorizar()
        ' 0 clears only the password, 2 clears both fields, and any other code does nothing.
        Select Case ConsultarUsuario(TextBox1.Text, TextBox2.Text, False)
            Case 1
                ConAcceso = 1
                Close()
            Case 0
                MsgBox("Contraseña Invalida", vbCritical)
                TextBox2.Text = ""
                TextBox2.Focus()
            Case 2
                MsgBox("Usuario No Existe", vbCritical)
                TextBox1.Text = ""
                TextBox2.Text = ""
                TextBox1.Focus()
        End Select
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Autorizar()
    End Sub

    Private Sub TextBox1_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox1.KeyPress
        ' Enter moves to the password box instead of being typed.
        If e.KeyChar = ControlChars.Cr Then
            e.Handled = True
            TextBox2.Focus()
        End If
    End Sub

    Private Sub TextBox2_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox2.KeyPress
        If e.KeyChar = ControlChars.Cr Then
            e.Handled = True
            Autorizar()
        End If
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Close()
    End Sub
End Class
