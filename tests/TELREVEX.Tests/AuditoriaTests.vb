''' <summary>Auditoria (Form9) lists what Form5 and Form14 leave in the audit log, filtered by dates.</summary>
Public Class AuditoriaTests
    Implements IDisposable

    ''' <summary>
    ''' Creates a new company and signs in as user 001 at level 1. EmpAct is set to the database
    ''' name, and Filas filters on that name, so only this test's audit rows count.
    ''' </summary>
    Private Function Empresa() As String
        Dim bd = NuevaEmpresa()
        Ajustes.EmpAct = bd
        Ajustes.CodUsua = "001"
        Ajustes.CodNivl = "1"
        Return bd
    End Function

    ''' <summary>Form5: group 2 selected, right click on a module, "No Permite Acceso".</summary>
    Private Sub QuitarPermiso(modulo As String)
        ' Form5 is shown and its messages pumped so its trees are filled before Negar looks up
        ' nodes. Clearing the default instance afterwards means the next use gets a new Form5.
        Dim f = Formularios.Form5
        f.Show()
        Application.DoEvents()
        Negar(f, "2", modulo)
        Formularios.Form5 = Nothing
    End Sub

    Private Function Filas(f As TELREVEX.Form9) As DataRow()
        ' Reads the table bound to Form9's grid and keeps only rows whose Empresa is the current
        ' company, because the audit log also holds rows that other tests' companies left.
        Return CType(f.AudiData.DataSource, DataTable).Rows.Cast(Of DataRow).Where(Function(r) r("Empresa").ToString = Ajustes.EmpAct).ToArray()
    End Function

    <Fact>
    Public Sub Form9_MuestraCambioDePermisoYCambioDePrecios()
        Dim bd = Empresa()
        QuitarPermiso("Auditoria")
        Dim m = Formularios.Form14
        m.Show()
        Application.DoEvents()
        m.TextBox1.Text = "10"
        m.TextBox2.Text = "10"
        m.TextBox3.Text = "10"
        ' Each Yes is queued just before its click, so the watcher thread answers the confirmation
        ' that click raises.
        Respuestas.Enqueue(DialogResult.Yes)
        Clic(m.Button2)
        Respuestas.Enqueue(DialogResult.Yes)
        Clic(m.Button4)
        ' The price check proves the mass change was written before the audit log is read.
        Assert.Equal(88D, CDec(Valor(bd, "SELECT Precio1 FROM SAPROD WHERE CodProd='0001'")))
        Formularios.Form14 = Nothing
        Dim f = Formularios.Form9
        f.Show()
        Application.DoEvents()
        Dim casos = Filas(f).Select(Function(r) r("Caso").ToString).ToArray()
        ' Exactly two entries are expected: one for the permission change in Form5 and one for the
        ' price change in Form14.
        Assert.Equal(2, casos.Length)
        Assert.Contains(casos, Function(c) c.StartsWith("Mod:. NO permite acceso al nivel: ") And c.EndsWith(", del modulo: Auditoria"))
        Assert.Contains(casos, Function(c) c.StartsWith("Mod:. Modificado precios masivos de productos") And c.Contains("4 Items con nuevo precio"))
        Assert.All(Filas(f), Sub(r) Assert.Equal("001", r("Usuario").ToString))
    End Sub

    <Fact>
    Public Sub Filtrar_IncluyeElDiaDeHoyYExcluyeFechasSinRegistros()
        Empresa()
        QuitarPermiso("Visor de Precios")
        Dim f = Formularios.Form9
        f.Show()
        Application.DoEvents()
        ' Both dates are set to today, so the filter must include the current day for the single
        ' Form5 entry to appear.
        f.DateTimePicker1.Value = Today
        f.DateTimePicker2.Value = Today
        Clic(f.Button1)
        Assert.Single(Filas(f))
        ' A new company has no entries in a range ending yesterday. The bound grid itself must
        ' also be empty, not just the company-filtered rows.
        f.DateTimePicker1.Value = Today.AddDays(-30)
        f.DateTimePicker2.Value = Today.AddDays(-1)
        Clic(f.Button1)
        Assert.Empty(Filas(f))
        Assert.Equal(0, f.AudiData.Rows.Count)
    End Sub

    ''' <summary>
    ''' Clears Form9's default instance so the next test opens a new form.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        Formularios.Form9 = Nothing
    End Sub
End Class
