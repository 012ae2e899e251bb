''' <summary>
''' The stored TELREVEX connections; the selected rows are deleted through BorrarConexion.
''' </summary>
Public Class Form3
    Private Sub Form3_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        VerConexiones()
    End Sub

    Sub VerConexiones()
        If Not IO.File.Exists(Dir_ConexApp) Then Exit Sub
        Conexiones.DataSource = MostrarConexionesAPP()
        ' The password stays hidden; CadConex stays in the grid because BorrarConexion reads it.
        Conexiones.Columns("Pass").Visible = False
        Conexiones.Columns("CadConex").Visible = False
        Conexiones.Columns("App").Visible = False
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        BorrarConexion()
        VerConexiones()
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Close()
    End Sub
End Class
