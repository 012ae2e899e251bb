''' <summary>Connections saved from Form2, chosen in Form1's ComboBox1, deleted in Form3.</summary>
Public Class ConexionesTests
    ''' <summary>
    ''' Clearing the default instance before reading it gives a freshly loaded Form1, so each click
    ''' starts from a new form rather than one left by an earlier step.
    ''' </summary>
    Private Function NuevoForm1() As Form1
        Formularios.Form1 = Nothing
        Return Formularios.Form1
    End Function

    ''' <summary>Opens Form2 from Form1's BtnNuevaConex, as a user without a recorded login does, fills it and saves.</summary>
    Private Sub Guardar(bd As String, nombre As String, Optional clave As String = ClaveSql, Optional cerrar As Boolean = False)
        ' Form2 opens modally. Its filling is therefore registered as an action, which the watcher
        ' thread runs once the form shows; the click on BtnNuevaConex only opens it.
        Dialogos.Acciones("Form2") =
            Sub(v As Form)
                Dim f2 = DirectCast(v, Form2)
                f2.TextBox1.Text = Servidor : f2.TextBox2.Text = bd
                f2.TextBox3.Text = UsuarioSql : f2.TextBox4.Text = clave
                f2.TextBox5.Text = nombre : f2.ComboBox1.Text = "Venezuela"
                Clic(f2.Button1)
                ' With cerrar, Button4 closes the dialog after Button1. The wrong-password test
                ' passes True, so the modal call returns after the rejected save.
                If cerrar Then Clic(f2.Button4)
            End Sub
        ' Resetting Form2 makes the registered action apply to a new instance.
        Formularios.Form2 = Nothing
        Clic(NuevoForm1().BtnNuevaConex)
    End Sub

    ''' <summary>
    ''' Counts stored connections: all of them, or only those with the given connection string. It
    ''' returns 0 without reading anything when the connections file does not exist yet.
    ''' </summary>
    Private Function Filas(Optional cadConex As String = Nothing) As Integer
        If Not IO.File.Exists(Dir_ConexApp) Then Return 0
        Dim dt = MostrarConexionesAPP()
        ' The connection string is placed inside single quotes in a DataTable.Select filter
        ' expression.
        Return If(cadConex Is Nothing, dt.Rows.Count, dt.Select("CadConex='" & cadConex & "'").Length)
    End Function

    <Fact>
    Public Sub Form2_Guardar_QuedaAlmacenadaYActiva()
        Dim bd = NuevaEmpresa()
        ' Form11 is hidden first, so the last assertion shows that saving did not bring up the
        ' menu.
        Formularios.Form11.Hide()
        Guardar(bd, "Empresa " & bd)
        Assert.Equal(1, Filas(Cadena(bd)))
        Dim activa = MostrarConexEstatus1()
        Assert.Equal(1, activa.Rows.Count)
        Assert.Equal(Cadena(bd), activa.Rows(0)("CadConex"))
        Assert.Equal("Empresa " & bd, activa.Rows(0)("Descrip"))
        Assert.Equal("Venezuela", activa.Rows(0)("Pais"))
        Assert.Equal(Cadena(bd), Ajustes.ConxSQL)
        Assert.Equal("Empresa " & bd, Ajustes.EmpAct)
        Dim f = Formularios.Form1
        ' The test expects the name in ComboBox1 when more than one connection is stored, and in
        ' Label2 when only this one is.
        Assert.Equal("Empresa " & bd, If(Filas() > 1, f.ComboBox1.Text, f.Label2.Text))
        Assert.False(Formularios.Form11.Visible)

        ' Reopened, it shows the active connection; Button2 renames the company.
        Dim leido As String = Nothing
        Dialogos.Acciones("Form2") =
            Sub(v As Form)
                Dim f2 = DirectCast(v, Form2)
                ' Records the database box, Label7 and the name box as one string, so they can be
                ' checked after the dialog has closed.
                leido = f2.TextBox2.Text & "|" & f2.Label7.Text & "|" & f2.TextBox5.Text
                f2.TextBox5.Text = "Otra " & bd
                Clic(f2.Button2)
                Clic(f2.Button4)
            End Sub
        Formularios.Form2 = Nothing
        Clic(NuevoForm1().BtnNuevaConex)
        ' The reopened Form2 shows the database name in both TextBox2 and Label7, with the old
        ' company name. The rename keeps a single stored row for the same connection string.
        Assert.Equal(bd & "|" & bd & "|Empresa " & bd, leido)
        Assert.Equal(1, Filas(Cadena(bd)))
        Assert.Equal("Otra " & bd, MostrarConexEstatus1().Rows(0)("Descrip"))
        Assert.Equal("Otra " & bd, Ajustes.EmpAct)
    End Sub

    <Fact>
    Public Sub DosEmpresas_Form1LasOfrece_YElegirUnaLaActiva()
        Dim bdA = NuevaEmpresa()
        Guardar(bdA, "A " & bdA)
        Dim bdB = NuevaEmpresa()
        Guardar(bdB, "B " & bdB)
        Dim f = NuevoForm1()
        ' VerEmpresasActivas reloads the list. Of the two saved companies, B was saved last and is
        ' the one selected.
        f.VerEmpresasActivas()
        Dim nombres = f.ComboBox1.Items.Cast(Of DataRowView).Select(Function(r) r("Descrip").ToString).ToList()
        Assert.Contains("A " & bdA, nombres)
        Assert.Contains("B " & bdB, nombres)
        Assert.Equal("B " & bdB, f.ComboBox1.Text)

        ' Changing the selected index alone switches the active company: the status row,
        ' Conex.ConxSQL and both settings all move to A.
        f.ComboBox1.SelectedIndex = nombres.IndexOf("A " & bdA)
        Dim activa = MostrarConexEstatus1()
        Assert.Equal(1, activa.Rows.Count)
        Assert.Equal(Cadena(bdA), activa.Rows(0)("CadConex"))
        Assert.Equal(Cadena(bdA), Conex.ConxSQL)
        Assert.Equal(Cadena(bdA), Ajustes.ConxSQL)
        Assert.Equal("A " & bdA, Ajustes.EmpAct)
    End Sub

    <Fact>
    Public Sub DesdeElMenu_EmpresaNueva_VuelveAForm1_YAlIngresarSeInstalaYAbreSuMenu()
        ' B's database is created without the install and A's with it. A's connection is stored
        ' and the user signs in to it, so the menu Form11 opens.
        Dim bdB = NuevaEmpresa(instalar:=False)
        Dim bdA = NuevaEmpresa()
        GuardarConexion(bdA)
        Ingresar("001")
        Dim menu = Formularios.Form11
        Assert.True(menu.Visible)
        ' The licence refuses, so the menu's buttons are disabled: Conexión is driven directly.
        Clic(menu.Button9)
        Dim f2 = Formularios.Form2
        f2.TextBox1.Text = Servidor : f2.TextBox2.Text = bdB
        f2.TextBox3.Text = UsuarioSql : f2.TextBox4.Text = ClaveSql
        f2.TextBox5.Text = "B " & bdB : f2.ComboBox1.Text = "Venezuela"
        Dim f1 = Formularios.Form1
        ' Form1 is taken before the save because saving from the menu disposes Form11 and hands
        ' control back to Form1.
        Clic(f2.Button1)

        ' No menu is left for the new company and nothing read its rights.
        Assert.True(menu.IsDisposed)
        ' No message mentioning PERMOD shows that nothing tried to read rights in the new,
        ' uninstalled company.
        Assert.DoesNotContain(Mensajes, Function(m) m.ToUpper.Contains("PERMOD"))
        ' Form1 takes over with both companies, the new one chosen. Shown here for the first time,
        ' it runs its start check, which the shipped date fails.
        Assert.True(Visto("Esta versión esta vencida"))
        Assert.Equal("B " & bdB, f1.ComboBox1.Text)
        Assert.Contains(bdA, f1.ComboBox1.Items.Cast(Of DataRowView).Select(Function(r) r("Descrip").ToString))

        ' Signing in again with Yes queued for the install question installs B. B then gets 7 rows
        ' in TelrevexMod, and its menu shows with Panel1 visible.
        Ingresar("001", actualizar:=True)
        Assert.True(Visto("¿Desea actualizar a la nueva versión 1.3.7?"))
        Assert.True(Formularios.Form11.Visible)
        Assert.True(Formularios.Form11.Panel1.Visible)
        Assert.Equal(7, CInt(Valor(bdB, "SELECT COUNT(*) FROM TelrevexMod")))
    End Sub

    <Fact>
    Public Sub Form3_BorraLaSeleccionada()
        Dim bdA = NuevaEmpresa()
        Guardar(bdA, "A " & bdA)
        Dim bdB = NuevaEmpresa()
        Guardar(bdB, "B " & bdB)
        Dim antes = Filas()
        ' Button3 opens Form3, whose action is registered next, and Button4 then closes Form2 so
        ' the outer click returns.
        Dialogos.Acciones("Form2") =
            Sub(v As Form)
                Clic(DirectCast(v, Form2).Button3)
                Clic(DirectCast(v, Form2).Button4)
            End Sub
        Dialogos.Acciones("Form3") =
            Sub(v As Form)
                Dim g = DirectCast(v, Form3).Conexiones
                g.ClearSelection()
                For Each r As DataGridViewRow In g.Rows
                    ' Only the row with A's connection string stays selected, so Button1 removes
                    ' just A. Button2 then closes Form3.
                    r.Selected = r.Cells("CadConex").Value.ToString = Cadena(bdA)
                Next
                Clic(DirectCast(v, Form3).Button1)
                Clic(DirectCast(v, Form3).Button2)
            End Sub
        Formularios.Form2 = Nothing
        Formularios.Form3 = Nothing
        Clic(NuevoForm1().BtnNuevaConex)
        Assert.Equal(0, Filas(Cadena(bdA)))
        Assert.Equal(1, Filas(Cadena(bdB)))
        Assert.Equal(antes - 1, Filas())

        ' All the rest selected and deleted: the last one goes too.
        Dialogos.Acciones("Form3") =
            Sub(v As Form)
                ' Every remaining row is selected and deleted. The count must reach 0, so the last
                ' stored connection is removed as well.
                DirectCast(v, Form3).Conexiones.SelectAll()
                Clic(DirectCast(v, Form3).Button1)
                Clic(DirectCast(v, Form3).Button2)
            End Sub
        Formularios.Form2 = Nothing
        Formularios.Form3 = Nothing
        Clic(NuevoForm1().BtnNuevaConex)
        Assert.Equal(0, Filas())
    End Sub

    ''' <summary>Encriptacion: the per-user cipher takes a user code of any length, and base64 keeps accents.</summary>
    <Fact>
    Public Sub Encriptacion_UsuarioCortoYTextoConAcentos_VuelvenIguales()
        Dim u As New Propiedades With {.Usuario = "001"}
        ' A round trip with a three-character user code and a ñ must give back the same text, both
        ' through the per-user cipher and through base64.
        Assert.Equal("Contraseña", DesencriptarUser(EncriptarUser("Contraseña", u), u))
        Assert.Equal("Peña", DesTo64(EncTo64("Peña")))
    End Sub

    <Fact>
    Public Sub Form2_ClaveErrada_RechazadaSinGuardar()
        Dim bd = NuevaEmpresa()
        Dim antes = Filas()
        ' A wrong password must fail with the connection message and store nothing. The total
        ' stays the same, and no row holds the bad password.
        Guardar(bd, "Mala " & bd, "mala", True)
        Assert.True(Dialogos.Visto("Sin conexión a base de datos"))
        Assert.Equal(antes, Filas())
        Assert.Equal(0, Filas(Cadena(bd).Replace(ClaveSql, "mala")))
        ' The active connection remains the one NuevaEmpresa set, so a rejected save leaves it
        ' unchanged.
        Assert.Equal(Cadena(bd), Conex.ConxSQL)
        Assert.Equal(Cadena(bd), Ajustes.ConxSQL)
    End Sub
End Class
