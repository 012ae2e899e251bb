' Stand-in for the Teclado.Virtual on-screen keyboard.
Namespace Teclado

    Public Module Virtual

        Public Function VerTeclado(Texto As String, Optional EsClave As Boolean = False) As String
            Using f As New FormTeclado(Texto, EsClave)
                If f.ShowDialog() = DialogResult.OK Then Return f.Caja.Text
            End Using
            Return Texto
        End Function

    End Module

    Friend Class FormTeclado
        Inherits Form
        Friend Caja As New TextBox
        Private Mayus As Boolean
        Private ReadOnly Filas() As String = {"1234567890", "QWERTYUIOP", "ASDFGHJKLÑ", "ZXCVBNM,.-_@"}

        Sub New(Texto As String, EsClave As Boolean)
            Text = "Teclado"
            FormBorderStyle = FormBorderStyle.FixedDialog
            StartPosition = FormStartPosition.CenterScreen
            MaximizeBox = False : MinimizeBox = False : ShowInTaskbar = False
            ClientSize = New Size(12 * 44 + 50, 6 * 44 + 56)
            Caja.SetBounds(8, 8, ClientSize.Width - 16, 30)
            Caja.Font = New Font("Tahoma", 12)
            Caja.Text = If(Texto, "")
            Caja.UseSystemPasswordChar = EsClave
            Controls.Add(Caja)
            For f As Integer = 0 To Filas.Length - 1
                For c As Integer = 0 To Filas(f).Length - 1
                    Tecla(Filas(f)(c).ToString, 8 + c * 44 + f * 10, 48 + f * 44, 40)
                Next
            Next
            Dim y As Integer = 48 + 4 * 44
            Tecla("Mayús", 8, y, 84)
            Tecla("Espacio", 96, y, 260)
            Tecla("Borrar", 360, y, 84)
            Tecla("Limpiar", 448, y, 84)
            Dim ok = Tecla("Aceptar", 8, y + 44, 256)
            Dim no = Tecla("Cancelar", 276, y + 44, 256)
            ok.DialogResult = DialogResult.OK
            no.DialogResult = DialogResult.Cancel
            AcceptButton = ok : CancelButton = no
        End Sub

        Private Function Tecla(t As String, x As Integer, y As Integer, w As Integer) As Button
            Dim b As New Button With {.Text = t, .Bounds = New Rectangle(x, y, w, 40), .TabStop = False}
            If t.Length = 1 Then AddHandler b.Click, AddressOf Pulsar
            Select Case t
                Case "Mayús" : AddHandler b.Click, Sub() Mayus = Not Mayus
                Case "Espacio" : AddHandler b.Click, Sub() Escribir(" ")
                Case "Borrar" : AddHandler b.Click, Sub() If Caja.Text.Length > 0 Then Caja.Text = Caja.Text.Substring(0, Caja.Text.Length - 1)
                Case "Limpiar" : AddHandler b.Click, Sub() Caja.Text = ""
            End Select
            Controls.Add(b)
            Return b
        End Function

        Private Sub Pulsar(sender As Object, e As EventArgs)
            Dim t As String = CType(sender, Button).Text
            Escribir(If(Mayus, t, t.ToLower))
        End Sub

        Private Sub Escribir(t As String)
            Caja.Text &= t
            Caja.SelectionStart = Caja.Text.Length
        End Sub
    End Class

End Namespace
