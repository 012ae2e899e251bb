''' <summary>
''' Welcome form that centers itself, starts its timer on load and closes once the timer has ticked
''' 30 times. A double-click on its text box replaces the text with what Teclado.Virtual.VerTeclado
''' returns.
''' </summary>
Public Class Bienvenida

    Dim S As Integer
    Public Sub New()

        ' Esta llamada es exigida por el diseñador.
        InitializeComponent()

    End Sub

    Private Sub Bienvenida_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Timer1.Start()
    End Sub
    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick
        S = S + 1
        If S = 30 Then
            Me.Close()
            S = 0
        End If
    End Sub

    Private Sub TextBox1_DoubleClick(sender As Object, e As EventArgs) Handles TextBox1.DoubleClick
        TextBox1.Text = Teclado.Virtual.VerTeclado(TextBox1.Text)
    End Sub
End Class
