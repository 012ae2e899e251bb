''' <summary>The first run's welcome screen; the menu's (Form11) way into each screen and back, and its exit.</summary>
Public Class MenuTests
    ''' <summary>
    ''' Snapshot of the menu layout: each panel's visibility and Top, the form height, and every
    ''' panel button's Enabled. Comparing snapshots proves that a screen's round trip left the menu
    ''' unchanged.
    ''' </summary>
    Private Function Estado(m As Form11) As String
        Return String.Join(",", {m.Panel1, m.Panel2, m.Panel3, m.Panel4, m.Panel5, m.Panel6, m.Panel7}.Select(Function(p) p.Visible & "@" & p.Top)) & " " & m.Height & " " &
            String.Join("", m.Controls.OfType(Of Panel).SelectMany(Function(p) p.Controls.OfType(Of Button)).Select(Function(b) b.Name & "=" & b.Enabled))
    End Function

    <Fact>
    Public Sub Menu_CadaPantallaAlCerrarseDevuelveElMenu_YCerrarElMenuCierraForm1()
        NuevaEmpresa()
        Ajustes.CodUsua = "001"
        Formularios.Form11 = Nothing
        Dim m = Formularios.Form11
        m.Show()
        Application.DoEvents()
        Dim antes = Estado(m)
        ' The licence refuses, so Button1-12 are disabled: their handlers are driven directly.
        Dim botones = {m.Button1, m.Button2, m.Button3, m.Button4, m.Button5, m.Button6, m.Button7, m.Button8, m.Button9, m.Button10, m.Button11, m.Button12, m.Button14}
        ' Each pair of module buttons opens the same screen; Button14 opens Form4.
        Dim pantallas = {"Form12", "Form12", "Form14", "Form14", "Form17", "Form17", "Form5", "Form5", "Form2", "Form2", "Form9", "Form9", "Form4"}
        ' Their close controls; the others close from the title bar.
        Dim cierre As New Dictionary(Of String, String) From {{"Form12", "PictureBox4"}, {"Form2", "Button4"}, {"Form9", "PictureBox4"}, {"Form4", "PictureBox1"}}
        For i = 0 To botones.Length - 1
            Dim n = pantallas(i)
            Clic(botones(i))
            ' CallByName reads the Formularios property with that name at run time, so one loop
            ' covers every screen.
            Dim f As Form = CallByName(Formularios, n, CallType.Get)
            Assert.True(f.Visible, botones(i).Name & " " & n)
            Assert.False(m.Visible, n)
            ' Find searches nested containers too (True), since the close controls may sit inside
            ' panels.
            If cierre.ContainsKey(n) Then Clic(f.Controls.Find(cierre(n), True)(0)) Else f.Close()
            Application.DoEvents()
            Assert.False(f.Visible, n)
            Assert.True(m.Visible, n)
            Assert.Equal(antes, Estado(m))
        Next

        ' A fresh Form1 must be disposed when the menu closes.
        Formularios.Form1 = Nothing
        Dim f1 = Formularios.Form1
        m.Close()
        Application.DoEvents()
        Assert.True(f1.IsDisposed)
    End Sub

    <Fact>
    Public Sub Bienvenida_Modal_SeCierraSolaAlCaboDeUnos3Segundos()
        Dialogos.Iniciar()
        Formularios.Bienvenida = Nothing
        Dim b = Formularios.Bienvenida
        ' Stops a timer that never closes it from hanging the run.
        Dim reserva As New Threading.Timer(Sub() b.BeginInvoke(Sub() b.Close()), Nothing, 15000, Threading.Timeout.Infinite)
        Dim t = Diagnostics.Stopwatch.StartNew()
        ' ShowDialog blocks until the form closes. The 2.5 to 10 second range allows a slow timer,
        ' while the 15-second fallback lies outside it and fails the check.
        b.ShowDialog()
        reserva.Dispose()
        Assert.InRange(t.ElapsedMilliseconds, 2500, 10000)
        Assert.False(b.Visible)
        b.Close()
    End Sub
End Class
