''' <summary>Job 4: the login against Saint's users, and Form8's supervisor authorization.</summary>
Public Class UsuariosTests
    <Fact>
    Public Sub Login_ClaveCorrecta_GuardaUsuario()
        NuevaEmpresa()
        Dim f = Formularios.Form1
        f.TextBox1.Text = "002"
        f.TextBox2.Text = "002"
        Clic(f.Button1)
        Assert.Equal("002", Ajustes.CodUsua)
        Assert.Equal("2", Ajustes.CodNivl)
    End Sub
End Class
