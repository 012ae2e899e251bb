Public Class Bienvenida

    Private Sub Bienvenida_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
    End Sub

    Private Sub TextBox1_DoubleClick(sender As Object, e As EventArgs) Handles TextBox1.DoubleClick
        ' Double-click overwrites the name with the text VerTeclado returns for the current value.
        TextBox1.Text = Teclado.Virtual.VerTeclado(TextBox1.Text)
    End Sub
End Class
