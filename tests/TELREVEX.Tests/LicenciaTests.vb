''' <summary>The menu's licence checks, Licenciamiento (Form4), the licence information behind Form1.PictureBox2, the virtual keyboard.</summary>
Public Class LicenciaTests
    Private Const Rechazo As String = "Licencia no válida: serial "

    ''' <summary>
    ''' Resets Form11 before showing it, so each call gets a newly supplied menu whose opening
    ''' licence check runs again, not one an earlier test left hidden.
    ''' </summary>
    Private Function AbrirMenu() As Form11
        Formularios.Form11 = Nothing
        Formularios.Form11.Show()
        Application.DoEvents()
        Return Formularios.Form11
    End Function

    ''' <summary>
    ''' Expects a refused licence to turn off all twelve module buttons while Button13 and Button14
    ''' stay usable. The control name is passed to Assert.False so a failure says which button
    ''' stayed on.
    ''' </summary>
    Private Sub AssertDesactivado(m As Form11)
        For Each b In {m.Button1, m.Button2, m.Button3, m.Button4, m.Button5, m.Button6, m.Button7, m.Button8, m.Button9, m.Button10, m.Button11, m.Button12}
            Assert.False(b.Enabled, b.Name)
        Next
        Assert.True(m.Button13.Enabled)
        Assert.True(m.Button14.Enabled)
    End Sub

    <Fact>
    Public Sub Menu_LicenciaRechazada_DesactivaModulos_YLicenciamientoMuestraElRechazo()
        NuevaEmpresa()
        Ajustes.CodUsua = "001"
        ' The client serial is read before the menu opens, so every later text check compares
        ' against the same value.
        Dim serial = Ajustes.LicenSaintClient
        Dim m = AbrirMenu()
        Assert.True(Visto("Licencia TELREVEX Vencida"))
        AssertDesactivado(m)
        Assert.True(m.Panel7.Visible)

        Clic(m.Button13)
        Dim f = Formularios.Form4
        Assert.True(f.Visible)
        Assert.False(m.Visible)
        Assert.Contains(Ajustes.Serial, f.Label2.Text)
        Assert.Contains(serial, f.Label3.Text)
        ' Button1 asks for the licence data; the lines below expect the client data header, the
        ' refusal and the product line that repeats the refusal for the same serial.
        Clic(f.Button1)
        Dim t = f.TextBox1.Text
        Assert.Contains("Datos licencia SAINT " & serial, t)
        Assert.Contains(Rechazo & serial, t)
        Assert.Contains("Licencia TELREVEX " & serial & ": " & Rechazo & serial, t)
        ' With no expiry date and no "Sin respuesta" text, both answers arrived and both were
        ' refusals, not timeouts.
        Assert.DoesNotContain("Vence:", t)
        Assert.DoesNotContain("Sin respuesta", t)

        Clic(f.PictureBox1)
        Assert.False(f.Visible)
        Assert.True(Formularios.Form11.Visible)
        ' Hidden again so later tests that test Form11.Visible start from a closed menu.
        Formularios.Form11.Hide()
    End Sub

    <Fact>
    Public Sub RegistroDeLicenciaValida_NoPasaElRechazo_Y15DiasSinValidarAudita()
        Dim bd = NuevaEmpresa()
        Ajustes.CodUsua = "001"
        ' The menu is opened once before the licence row is edited, so its own licence pass has
        ' already run on this database.
        AbrirMenu().Hide()
        Dim serial = Ajustes.LicenSaintClient
        ' Builds a quoted yyyy-MM-dd literal n days from today; d(-15) is fifteen days ago and
        ' d(300) about ten months ahead.
        Dim d = Function(n As Integer) "'" & Now.AddDays(n).ToString("yyyy-MM-dd") & "'"
        ' Registered 15 days ago, never validated, with expiry and API dates still in the future
        ' and TipoLic 1. After reopening, the menu must still refuse, clear both dates, set
        ' TipoLic to 0 and write one audit row.
        Ejecutar(bd, "UPDATE TelrevexLic SET FechaReg=" & d(-15) & ", FechaVal=NULL, FechaVenc=" & d(300) & ", FechaApi=" & d(300) & ", TipoLic=1 WHERE Serial='" & serial & "'")
        Dim sql = "SELECT COUNT(*) FROM TelrevexAudi WHERE Modulo='Licenciamiento' AND Caso='Licencia " & serial & " con 15 dias sin validar'"
        ' The audit table lives in the shared TELREVEX database, so the count is taken first and
        ' only the increase of one is checked.
        Dim antes = CInt(Valor("TELREVEX", sql))
        ' Clearing the messages makes the Visto below prove the warning came from the second
        ' opening.
        Dialogos.Mensajes.Clear()

        Dim m = AbrirMenu()
        Assert.True(Visto("Licencia TELREVEX Vencida"))
        AssertDesactivado(m)
        m.Hide()
        Dim r = Consultar(bd, "SELECT FechaVenc, FechaApi, TipoLic FROM TelrevexLic").Rows(0)
        Assert.True(IsDBNull(r(0)))
        Assert.True(IsDBNull(r(1)))
        Assert.Equal(0, CInt(r(2)))
        Assert.Equal(antes + 1, CInt(Valor("TELREVEX", sql)))
    End Sub

    <Fact>
    Public Sub InfoLicencia_SoloConNivel1AutorizadoEnForm8_MuestraAmbasRespuestas()
        Dim bd = NuevaEmpresa()
        ' Records user 003 as this station's default user, so CargarBotonIngreso has a user to
        ' load.
        Ejecutar(bd, "INSERT INTO TelrevexPerLog (Estacion,CodUsua,Resp) VALUES ('" & Conex.Estacion & "','003',1)")
        Formularios.Form1 = Nothing
        Dim f = Formularios.Form1
        f.CargarBotonIngreso()
        Dim serial = Ajustes.LicenSaintClient
        ' User 002 is authorized first and 001 second; each is granted access, but only 001 must
        ' bring up the licence data. cu copies the loop variable so the lambda uses this pass's
        ' user.
        For Each u In {"002", "001"}
            Dim cu = u
            Formularios.Form8 = Nothing
            Dialogos.Acciones("Form8") = Sub(v As Form)
                                             Dim f8 = DirectCast(v, Form8)
                                             f8.TextBox1.Text = cu : f8.TextBox2.Text = cu
                                             Clic(f8.Button1)
                                         End Sub
            ' OnDoubleClick is raised directly on PictureBox2; the Form8 action above answers the
            ' authorization prompt that it opens.
            Evento(f.PictureBox2, "OnDoubleClick", EventArgs.Empty)
            Assert.Equal(1, ConAcceso)
            If u = "002" Then Assert.False(Visto("Datos licencia SAINT"))
        Next
        ' Single fails unless exactly one licence data message was shown, i.e. only on the second
        ' pass.
        Dim msj = Dialogos.Mensajes.Single(Function(x) x.Contains("Datos licencia SAINT " & serial))
        Dim i = msj.IndexOf("Licencia TELREVEX " & serial & ": " & Rechazo & serial)
        ' The product line must come after the first refusal text in the same message, so it was
        ' appended after the client data.
        Assert.True(i > msj.IndexOf(Rechazo & serial), msj)
    End Sub

    <Fact>
    Public Sub TecladoVirtual_DobleClicEnClave_DevuelveLoTecleado()
        Dialogos.Iniciar()
        Formularios.Form1 = Nothing
        Dim f = Formularios.Form1
        f.TextBox2.Text = "x"
        ' The keyboard action presses "A" and then "Aceptar". The box already holds "x" and must
        ' end as "xa", so the key adds a lowercase letter after the existing text.
        Dialogos.Acciones("FormTeclado") = Sub(v As Form)
                                               Clic(v.Controls.OfType(Of Button).First(Function(b) b.Text = "A"))
                                               Clic(v.Controls.OfType(Of Button).First(Function(b) b.Text = "Aceptar"))
                                           End Sub
        Evento(f.TextBox2, "OnDoubleClick", EventArgs.Empty)
        Assert.Equal("xa", f.TextBox2.Text)
    End Sub
End Class
