''' <summary>Module rights per level (Form5) shape the menu (Form11); a station's default user (Form6).</summary>
Public Class PermisosTests
    <Fact>
    Public Sub Form5_NegarModulo_LoOcultaEnElMenuDelNivel_YAudita()
        Dim bd = NuevaEmpresa()
        Const Caso As String = "Mod:. NO permite acceso al nivel: Supervisor, del modulo: Visor de Precios"
        ' Counted first because the audit table is shared, so only the increase of one is checked.
        Dim auditados = CInt(Valor("TELREVEX", "SELECT COUNT(*) FROM TelrevexAudi WHERE Caso = '" & Caso & "' AND Usuario = '001'"))
        Ingresar("001")
        Dim f = Formularios.Form5
        f.Show()
        Application.DoEvents()
        Negar(f, "2", "Visor de Precios")
        ' Level 1 may never lose Permisologia.
        Negar(f, "1", "Permisologia")
        f.Close()
        Application.DoEvents()

        Assert.True(Visto("Este nivel no permite bloqueos en este modulo!!!"))
        ' Permisologia is module 4 here; level 1's right stays 1 despite the denial.
        Assert.Equal(1, CInt(Valor(bd, "SELECT Resp FROM TelrevexPerMod WHERE CodNivel = 1 AND CodMod = 4")))
        Assert.Equal(auditados + 1, CInt(Valor("TELREVEX", "SELECT COUNT(*) FROM TelrevexAudi WHERE Caso = '" & Caso & "' AND Usuario = '001'")))

        Ingresar("002")
        Dim menu = Formularios.Form11
        Assert.True(menu.Visible)
        ' Rows by module: Visor now denied; Licenciamiento is level 1's alone; the rest stay, restacked from the top.
        Assert.Equal("False,True,True,True,True,True,False",
                     String.Join(",", {menu.Panel1, menu.Panel2, menu.Panel3, menu.Panel4, menu.Panel5, menu.Panel6, menu.Panel7}.Select(Function(p) p.Visible)))
        ' Visible panels restack 50 pixels apart from Top 5, so Panel2 takes the first slot.
        Assert.Equal(5, menu.Panel2.Top)
        Assert.Equal(55, menu.Panel3.Top)
        ' The connection must be closed again once login and menu are done.
        Assert.Equal(ConnectionState.Closed, Conex.cnn.State)
    End Sub

    ''' <summary>A level code of two digits (12) reads its own rights, not those of level 2.</summary>
    <Fact>
    Public Sub Menu_NivelDeDosDigitos_TomaLosDerechosDeSuNivel()
        Dim bd = NuevaEmpresa(instalar:=False)
        Ejecutar(bd, "INSERT INTO SSNIVL (CodNivl, Descrip) VALUES (12, 'Auditor')")
        Ejecutar(bd, "INSERT INTO SSUSRS (CodUsua, Descrip, Password, SData1, SData2) VALUES ('004', 'AUDITOR', '004', '" & New String("0"c, 76) & "2', '" & New String("0"c, 192) & "1')")
        ' Programar runs only after level 12 and user 004 exist, so the install sees the new
        ' level.
        Instalacion.Programar(New ProgressBar, New Label, New Panel)
        Ingresar("004")
        Dim menu = Formularios.Form11
        Assert.True(menu.Visible)
        ' Level 12 is neither 1 nor 2, so the install gave it no module.
        Assert.Equal("False,False,False,False,False,False,False",
                     String.Join(",", {menu.Panel1, menu.Panel2, menu.Panel3, menu.Panel4, menu.Panel5, menu.Panel6, menu.Panel7}.Select(Function(p) p.Visible)))
    End Sub

    <Fact>
    Public Sub Form6_GuardaElUsuarioPorDefectoDeLaEstacion()
        Dim bd = NuevaEmpresa()
        ' This action runs when Form5.Button2 opens Form6. It picks SUPERVISOR, ticks Permite and
        ' saves with Button1.
        Acciones("Form6") =
            Sub(f)
                Dim g = Formularios.Form6.MultiData
                Dim fila = g.Rows.Cast(Of DataGridViewRow).First(Function(r) CStr(r.Cells("Estacion").Value) = Conex.Estacion)
                ' The user opens the row's drop-down and picks SUPERVISOR from what it offers.
                g.CurrentCell = fila.Cells("Usuario por defecto")
                g.BeginEdit(True)
                Dim lista = DirectCast(g.EditingControl, ComboBox)
                ' Chooses by index among the combo's DataRowView items, matching on Descrip as a
                ' user would pick the entry shown.
                lista.SelectedIndex = lista.Items.Cast(Of DataRowView).ToList.FindIndex(Function(r) CStr(r("Descrip")) = "SUPERVISOR")
                g.EndEdit()
                g.CurrentCell = fila.Cells("Permite")
                ' Setting Value in code raises no end-edit, so OnCellEndEdit is raised by hand to
                ' run the grid's handler for that column.
                fila.Cells("Permite").Value = True
                Evento(g, "OnCellEndEdit", New DataGridViewCellEventArgs(g.Columns("Permite").Index, fila.Index))
                Clic(Formularios.Form6.Button1)
            End Sub
        Clic(Formularios.Form5.Button2)
        Dim mostrado As Object = Nothing
        ' The second opening only reads what the station's row shows and closes, proving the
        ' choice was stored.
        Acciones("Form6") =
            Sub(f)
                Dim g = Formularios.Form6.MultiData
                mostrado = g.Rows.Cast(Of DataGridViewRow).First(Function(r) CStr(r.Cells("Estacion").Value) = Conex.Estacion).Cells("Usuario por defecto").FormattedValue
                f.Close()
            End Sub
        Clic(Formularios.Form5.Button2)
        Assert.Equal("SUPERVISOR", mostrado)

        Dim t = Consultar(bd, "SELECT CodUsua, Resp FROM TelrevexPerLog WHERE Estacion = '" & Conex.Estacion & "'")
        ' The saved row holds user 002 with Resp 1.
        Assert.Equal("002|1", String.Join("|", t.Rows(0).ItemArray))
        ' Form1's quick entry reads it back.
        Assert.Equal("1 002", Permisologia.MostraPerLog())
        Assert.Equal(ConnectionState.Closed, Conex.cnn.State)
    End Sub
End Class
