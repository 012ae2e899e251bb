Imports System.Globalization

''' <summary>Visor de Precios (Form12), lookups as the station's settings say.</summary>
Public Class VisorTests
    Implements IDisposable

    ''' <summary>
    ''' Every test starts from a fresh company through NuevaEmpresa and then opens the form, so each
    ''' lookup sees only the data that helper seeds.
    ''' </summary>
    Private Function Abrir() As TELREVEX.Form12
        NuevaEmpresa()
        ' Mono's Application.CurrentCulture setter does nothing: set the thread's culture.
        Threading.Thread.CurrentThread.CurrentCulture = New CultureInfo("es-ES")
        Dim f = Formularios.Form12
        f.Show()
        ' Pumping the message queue once lets the form's load and show events run before a test
        ' reads its controls.
        Application.DoEvents()
        Return f
    End Function

    Private Sub Buscar(f As TELREVEX.Form12, codigo As String)
        f.TextBox1.Text = codigo
        ' Calling Buscar directly runs the lookup without simulating a key press in the text box.
        f.Buscar()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' xUnit calls Dispose after each test, so the form reference held in Formularios is not
        ' reused by the next test.
        Formularios.Form12 = Nothing
    End Sub

    ''' <summary>The install rebuilds an older settings table that lacks ReconvActiv; the newer columns it already had keep their values.</summary>
    <Fact>
    Public Sub Instalar_TablaViejaDeAjustes_ConservaLoQueYaGuardaba()
        Dim bd = NuevaEmpresa(instalar:=False)
        ' This builds the settings table in its older layout, with no ReconvActiv column, so the
        ' install below has to rebuild it.
        Ejecutar(bd, "CREATE TABLE TelrevexVisorProd (Estacion VARCHAR(20) PRIMARY KEY NOT NULL, " &
                 String.Join(", ", "Exist Marca Linea Ubic Imag PGrab Impuest PConImp UndVenta VerProdEmpaq ExistU CantEmpaq PGrabU ImpuestU PConImpU UndVentaU".Split(" "c).Select(Function(c) c & " INT DEFAULT 0")) &
                 ", Precio VARCHAR(4) DEFAULT '1', PrecioU VARCHAR(4) DEFAULT '1', DescripEtiq VARCHAR(40), DescripEtiqU VARCHAR(40), CodUbic VARCHAR(10), BusqExta INT)")
        Ejecutar(bd, "INSERT INTO TelrevexVisorProd (Estacion, Marca, CodUbic, BusqExta) VALUES ('" & Conex.Estacion & "', 1, 'U01', 0)")
        Instalacion.Programar(New ProgressBar, New Label, New Panel)
        Dim r = Consultar(bd, "SELECT Marca, CodUbic, BusqExta, ReconvActiv FROM TelrevexVisorProd WHERE Estacion = '" & Conex.Estacion & "'").Rows(0)
        ' The first three values must survive the rebuild, and the added ReconvActiv column must
        ' read back as 0.
        Assert.Equal("1|U01|0|0", String.Join("|", r.ItemArray))
    End Sub

    <Fact>
    Public Sub Buscar_ProductoConImpuesto_MuestraTotalConImpuesto()
        Dim f = Abrir()
        Buscar(f, "0002")
        Assert.Equal("ACEITE VEGETAL 1 LT", f.Label3.Text)
        Assert.Equal("162,40", f.Label5.Text)
        Assert.True(f.Label5.Visible)
        Assert.False(f.Label7.Visible)
        Assert.False(f.Label23.Visible)
    End Sub

    <Fact>
    Public Sub Buscar_CodigoDesconocidoOPrefijoEnBusquedaExacta_NoEncontrado()
        Dim f = Abrir()
        Buscar(f, "ZZ99")
        Assert.True(f.Label23.Visible)
        Assert.Equal("Producto no encontrado", f.Label23.Text)
        Assert.False(f.Label3.Visible)
        ' By default only exact codes match, so a prefix is not found while the full barcode is.
        Buscar(f, "ACEI")
        Assert.True(f.Label23.Visible)
        Buscar(f, "7590000000028")
        Assert.Equal("ACEITE VEGETAL 1 LT", f.Label3.Text)
    End Sub

    <Fact>
    Public Sub GuardarConf_CambiaPrecioImpuestoBusquedaYReconversion()
        Dim f = Abrir()
        Clic(f.PictureBox2)
        f.ComboBox1.SelectedIndex = f.ComboBox1.Items.IndexOf("2")
        f.CheckBox1.Checked = True
        f.CheckBox5.Checked = True
        f.CheckBox10.Checked = True
        f.CheckBox6.Checked = True
        f.CheckBox7.Checked = True
        f.CheckBox8.Checked = True
        f.CheckBox17.Checked = False
        f.CheckBox18.Checked = False
        f.CheckBox19.Checked = True
        f.ComboBox5.SelectedIndex = 1
        f.TextBox5.Text = "10"
        f.TextBox7.Text = "Bs"
        f.NumericUpDown1.Value = 1
        Clic(f.Button1)
        Assert.False(f.Panel2.Visible)
        Buscar(f, "ACEI")
        Assert.Equal("ACEITE VEGETAL 1 LT", f.Label3.Text)
        ' The tax lines are consistent: 132,00 plus 21,12 (16% of 132) gives 153,12, and the Bs
        ' amount is 132 × 10 from TextBox5.
        Assert.Equal("132,00", f.Label5.Text)
        Assert.Equal("Precio: 132,00", f.Label7.Text)
        Assert.Equal("Impuesto: 21,12", f.Label8.Text)
        Assert.Equal("Precio + Impuesto: 153,12", f.Label9.Text)
        Assert.True(f.Label9.Visible)
        Assert.Equal("Bs 1.320,00", f.Label6.Text)
        Assert.Equal("Existencia: 30", f.Label10.Text)
        Assert.NotNull(f.PictureBox3.Image)
        Assert.False(f.Panel3.Visible)
        Buscar(f, "0003")
        Assert.True(f.Panel3.Visible)
        Assert.Equal("64,00", f.Label16.Text)
        Dim fin = Now.AddSeconds(3)
        ' The loop polls with DoEvents for up to 3 seconds so that timer events can run, which
        ' lets the form hide the result and clear the code box on its own.
        Do While f.Label3.Visible And Now < fin
            Application.DoEvents()
            Threading.Thread.Sleep(50)
        Loop
        Assert.False(f.Label3.Visible)
        Assert.Equal("", f.TextBox1.Text)
    End Sub
End Class
