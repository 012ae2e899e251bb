''' <summary>The login against Saint's users, the recorded user, the reset, and Form8's supervisor authorization.</summary>
Public Class UsuariosTests
    ''' <summary>
    ''' Clears Form1 before reading it, so each test works on a newly supplied form.
    ''' </summary>
    Private Function NuevoForm1() As Form1
        Formularios.Form1 = Nothing
        Return Formularios.Form1
    End Function

    ''' <summary>The pixels the control shows.</summary>
    Private Function Pantalla(c As Control) As String
        Using bm As New Drawing.Bitmap(c.Width, c.Height)
            c.DrawToBitmap(bm, New Drawing.Rectangle(0, 0, c.Width, c.Height))
            ' Pixels are read column by column as ARGB values; equal strings mean identical
            ' rendering.
            Return String.Join(",", From x In Enumerable.Range(0, bm.Width) From y In Enumerable.Range(0, bm.Height) Select bm.GetPixel(x, y).ToArgb())
        End Using
    End Function

    ''' <summary>
    ''' Hides a menu left open by an earlier test, so the Visible checks start false.
    ''' </summary>
    Private Sub CerrarMenu()
        If Formularios.Form11.Visible Then Formularios.Form11.Hide()
    End Sub

    <Fact>
    Public Sub Login_ClaveCorrecta_GuardaUsuarioYAbreMenu()
        NuevaEmpresa()
        CerrarMenu()
        ' Cleared first so the checks below prove that the login set these values.
        Ajustes.CodUsua = "" : Ajustes.DesUsua = "" : Ajustes.CodNivl = ""
        Dim f = NuevoForm1()
        f.TextBox1.Text = "002"
        ' The password box masks what is typed: "***" and "002" look the same.
        f.TextBox2.Text = "***"
        Dim mascara = Pantalla(f.TextBox2)
        f.TextBox2.Text = "002"
        Assert.Equal(mascara, Pantalla(f.TextBox2))
        Clic(f.Button1)
        Assert.Equal("002", Ajustes.CodUsua)
        Assert.Equal("002", Usuarios.CodUsua)
        Assert.Equal("SUPERVISOR", Ajustes.DesUsua)
        Assert.Equal("2", Ajustes.CodNivl)
        Assert.True(Formularios.Form11.Visible)
        CerrarMenu()
    End Sub

    <Fact>
    Public Sub Login_ClaveErradaYUsuarioInexistente_Rechazados()
        NuevaEmpresa()
        CerrarMenu()
        Ajustes.CodUsua = "" : Ajustes.CodNivl = ""
        Dim f = NuevoForm1()
        f.TextBox1.Text = "001"
        f.TextBox2.Text = "002"
        ' A wrong password must keep the user code and empty the password; an unknown user must
        ' empty the user code and set nothing.
        Clic(f.BtnAcceder)
        Assert.True(Dialogos.Visto("Contraseña Invalida"))
        Assert.Equal("001", f.TextBox1.Text)
        Assert.Equal("", f.TextBox2.Text)
        f.TextBox1.Text = "XYZ"
        f.TextBox2.Text = "001"
        Clic(f.Button1)
        Assert.True(Dialogos.Visto("Usuario No Existe"))
        Assert.Equal("", f.TextBox1.Text)
        Assert.Equal("", Ajustes.CodUsua)
        Assert.Equal("", Ajustes.CodNivl)
        Assert.False(Formularios.Form11.Visible)
    End Sub

    <Fact>
    Public Sub UsuarioRegistrado_EntraConBtnNuevaConex_YResetLoBorra()
        Dim bd = NuevaEmpresa()
        ' Registers user 003 as this station's default, so CargarBotonIngreso turns BtnNuevaConex
        ' into "Ingresar" and loads that user and level 3.
        Ejecutar(bd, "INSERT INTO TelrevexPerLog (Estacion,CodUsua,Resp) VALUES ('" & Conex.Estacion & "','003',1)")
        Dim f = NuevoForm1()
        f.CargarBotonIngreso()
        Assert.Equal("Ingresar", f.BtnNuevaConex.ButtonText)
        Assert.Equal("003", Ajustes.CodUsua)
        Assert.Equal("3", Ajustes.CodNivl)
        CerrarMenu()
        ' The quick entry must open the menu directly, not Form2.
        Clic(f.BtnNuevaConex)
        Assert.True(Formularios.Form11.Visible)
        Assert.False(Formularios.Form2.Visible)
        CerrarMenu()

        ' PictureBox1 resets: the station row drops to Resp 0 and the stored IdVersion becomes
        ' 136. The session values are emptied, and a new Form1 no longer offers "Ingresar".
        Clic(f.PictureBox1)
        Assert.Equal(0, CInt(Valor(bd, "SELECT Resp FROM TelrevexPerLog WHERE Estacion='" & Conex.Estacion & "'")))
        Assert.Equal(136, CInt(Valor(bd, "SELECT IdVersion FROM DMXPARAM WHERE App='TELREVEX'")))
        Assert.Equal("", Ajustes.ConxSQL)
        Assert.Equal("", Ajustes.DesUsua)
        Assert.Equal("", Ajustes.CodNivl)
        Dim g = NuevoForm1()
        g.CargarBotonIngreso()
        Assert.NotEqual("Ingresar", g.BtnNuevaConex.ButtonText)
    End Sub

    <Fact>
    Public Sub Form8_ConcedeAccesoSoloConClaveCorrecta()
        NuevaEmpresa()
        Ajustes.CodUsua = "003"
        Usuarios.CodUsua = "003"
        ' -1 is outside the expected range, so reading 0 proves the value was captured after the
        ' wrong password.
        Dim trasErrada As Integer = -1
        Dialogos.Acciones("Form8") =
            Sub(v As Form)
                Dim f8 = DirectCast(v, Form8)
                f8.TextBox1.Text = "001" : f8.TextBox2.Text = "mala"
                Clic(f8.Button1)
                trasErrada = ConAcceso
                f8.TextBox1.Text = "001" : f8.TextBox2.Text = "001"
                Clic(f8.Button1)
            End Sub
        ' Preset to 1 so the wrong try must actively set it back to 0.
        ConAcceso = 1
        Formularios.Form8.ShowDialog()
        Formularios.Form8.Close()
        Assert.Equal(0, trasErrada)
        Assert.True(Dialogos.Visto("Contraseña Invalida"))
        Assert.Equal(1, ConAcceso)
        ' Authorizing with user 001 sets CodNivel to 1, while the logged user stays 003 in both
        ' Ajustes and Usuarios.
        Assert.Equal(1, CodNivel)
        Assert.Equal("003", Ajustes.CodUsua)
        Assert.Equal("003", Usuarios.CodUsua)

        Dialogos.Acciones("Form8") =
            Sub(v As Form)
                Dim f8 = DirectCast(v, Form8)
                f8.TextBox1.Text = "NOEXISTE" : f8.TextBox2.Text = "001"
                Clic(f8.Button1)
                ' Button2 leaves after an unknown user, so access must end at 0.
                Clic(f8.Button2)
            End Sub
        ' Reset because the previous Form8 was closed.
        Formularios.Form8 = Nothing
        Formularios.Form8.ShowDialog()
        Formularios.Form8.Close()
        Assert.True(Dialogos.Visto("Usuario No Existe"))
        Assert.Equal(0, ConAcceso)
    End Sub
End Class
