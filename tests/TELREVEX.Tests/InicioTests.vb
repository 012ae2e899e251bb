''' <summary>The start and its expiry check.</summary>
Public Class InicioTests
    ''' <summary>
    ''' Show runs Form1's start-up; the expired-version warning must be recorded and the form end
    ''' disposed, not merely hidden.
    ''' </summary>
    <Fact>
    Public Sub Form1_VersionVencida_AvisaYCierra()
        Dialogos.Iniciar()
        Dim f = Formularios.Form1
        f.Show()
        Application.DoEvents()
        Assert.True(Dialogos.Visto("Esta versión esta vencida contacte a su canal para actualizarla!!"))
        Assert.True(f.IsDisposed)
    End Sub
End Class
