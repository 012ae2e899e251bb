Imports System.IO

''' <summary>E-mail settings (Form23), saved in SACONF and TelrevexEmail, and the test mail.</summary>
Public Class EmailTests
    Implements IDisposable

    ''' <summary>
    ''' Each call creates a new company, so the boxes start from the script's values. Showing the
    ''' form and pumping messages runs Form23's load before the test reads them.
    ''' </summary>
    Private Function Abrir() As TELREVEX.Form23
        NuevaEmpresa()
        Dim f = Formularios.Form23
        f.Show()
        Application.DoEvents()
        Return f
    End Function

    Private Function Correos() As String()
        ' TELREVEX_MAIL is the local SMTP server's mail folder. New messages land in its "new"
        ' subfolder, which may not exist before the first mail, so an empty array is returned
        ' then.
        Dim dir = Path.Combine(Environment.GetEnvironmentVariable("TELREVEX_MAIL"), "new")
        Return If(Directory.Exists(dir), Directory.GetFiles(dir), {})
    End Function

    <Fact>
    Public Sub Guardar_ConfiguracionVuelveDeSaconfYTelrevexEmail()
        Dim f = Abrir()
        ' These values come from the new company's SACONF, before anything is saved.
        Assert.Equal("127.0.0.1", f.TextBox1.Text)
        Assert.Equal("clave", f.TextBox4.Text)
        f.TextBox1.Text = "mail.comercialdemo.com"
        f.TextBox2.Text = "587"
        f.TextBox3.Text = "avisos@comercialdemo.com"
        f.TextBox4.Text = "Secreta#2026"
        f.TextBox5.Text = "Avisos Demo"
        f.TextBox6.Text = "gerencia@comercialdemo.com"
        f.TextBox7.Text = "compras@comercialdemo.com"
        f.TextBox9.Text = "auditor@comercialdemo.com"
        Clic(f.Button1)
        Assert.True(Visto("Configuración de correo guardada"))
        Email_Installer.MostrarConfEmailSaint()
        ' The connection must be closed again after each read, both after MostrarConfEmailSaint
        ' and after MostrarEmail.
        Assert.Equal(ConnectionState.Closed, Conex.cnn.State)
        Dim s = Email_Installer.EmailSaint
        Assert.Equal({"mail.comercialdemo.com", "587", "avisos@comercialdemo.com", "Secreta#2026", "Avisos Demo"}, {s.Host, s.Puerto, s.Email, s.Password, s.Titulo})
        Dim r = Email_Installer.MostrarEmail().Rows.Cast(Of DataRow).Single()
        ' TextBox6, TextBox7 and TextBox9 land in Email, CC1 and CO1. The boxes left empty come
        ' back as empty strings.
        Assert.Equal({"gerencia@comercialdemo.com", "compras@comercialdemo.com", "", "auditor@comercialdemo.com", ""},
                     {r("Email"), r("CC1"), r("CC2"), r("CO1"), r("CO2")}.Select(Function(v) v.ToString).ToArray())
        Assert.Equal(ConnectionState.Closed, Conex.cnn.State)
        f.TextBox6.Text = "ventas@comercialdemo.com"
        Clic(f.Button1)
        ' A second save updates the one TelrevexEmail row instead of adding another, which Single
        ' would reject.
        Assert.Equal("ventas@comercialdemo.com", Email_Installer.MostrarEmail().Rows.Cast(Of DataRow).Single()("Email").ToString)
    End Sub

    <Fact>
    Public Sub Probar_CorreoLlegaAlServidorLocal()
        Dim f = Abrir()
        Dim antes = Correos()
        f.TextBox6.Text = "gerencia@comercialdemo.com"
        Clic(f.Button2)
        Assert.Equal("Correo de prueba enviado", f.Label12.Text)
        ' Removing the files listed before the click leaves exactly the one this send produced.
        Dim correo = Correos().Except(antes).Select(Function(a) File.ReadAllText(a)).Single()
        Assert.Contains("gerencia@comercialdemo.com", correo)
        Assert.Contains("reportes@comercialdemo.com", correo)
        Assert.Contains("Subject: Prueba", correo)
        ' With the port changed to one where the test expects no server, the send fails, and the
        ' failure is shown in Label12.
        f.TextBox2.Text = "2599"
        Clic(f.Button2)
        Assert.Equal("No se pudo enviar el correo de prueba", f.Label12.Text)
    End Sub

    <Fact>
    Public Sub DireccionInvalida_SeRechazaConElMensajeDeValidarCampoMail()
        Dim f = Abrir()
        ' The message is taken from ValidarCampo_Mail itself, so the test does not depend on its
        ' full wording.
        Dim msg = Email_Installer.ValidarCampo_Mail("x")
        Assert.StartsWith("Dirección de correo electronico no valida", msg)
        f.TextBox8.Text = "compras@@comercialdemo"
        Clic(f.Button1)
        Assert.True(Visto(msg))
        ' One invalid address in TextBox8 blocks the whole save, so no row is written.
        Assert.Equal(0, Email_Installer.MostrarEmail().Rows.Count)
        f.TextBox8.Text = ""
        f.TextBox6.Text = ""
        Dim antes = Correos()
        Clic(f.Button2)
        ' With both boxes empty, Button2 shows the same validation message a second time and sends
        ' no mail.
        Assert.Equal(2, Mensajes.Where(Function(m) m = msg).Count())
        Assert.Equal(antes.Length, Correos().Length)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Formularios.Form23 = Nothing
    End Sub
End Class
