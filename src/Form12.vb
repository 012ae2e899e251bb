Imports System.ComponentModel
''' <summary>
''' Product viewer: Buscar looks up the typed code and Mostrar fills the labels, each shown or
''' hidden by its V_ flag. Panel2 edits the same V_ flags through CargarConf and GuardarConf, and
''' Timer1 blanks the screen TiempoCon seconds after each search.
''' </summary>
Public Class Form12
    Private Sub Form12_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Runs before CargarConf, which exits without touching the controls when
        ' MostrarTelrevexVisorProd returns no row for the station.
        Visor.InsertarTelrevexVisorProd(Estacion)
        Dim DT As DataTable = Maestro_Productos.MostrarDepositos("", "")
        If DT IsNot Nothing Then
            Dim Fila As DataRow = DT.NewRow()
            Fila("CodUbic") = ""
            Fila("Descrip") = "Todos"
            DT.Rows.InsertAt(Fila, 0)
            ComboBox3.DataSource = DT
            ComboBox3.ValueMember = "CodUbic"
            ComboBox3.DisplayMember = "Descrip"
        End If
        ' Runs after ComboBox3 has its DataSource, because CargarConf only sets SelectedValue when
        ' a DataSource exists.
        CargarConf()
        Limpiar()
    End Sub
    ''' <summary>
    ''' Lee la fila de la estación en los campos V_ del módulo Visor y los pasa a los controles de configuración.
    ''' </summary>
    Public Sub CargarConf()
        Dim DT As DataTable = Visor.MostrarTelrevexVisorProd(Estacion)
        ' With no row, the V_ fields keep their previous values and the controls keep what they
        ' show.
        If DT Is Nothing OrElse DT.Rows.Count = 0 Then Exit Sub
        Dim R As DataRow = DT.Rows(0)
        V_Exist = R("Exist") : V_Marca = R("Marca") : V_Linea = R("Linea") : V_Ubic = R("Ubic") : V_Imag = R("Imag")
        V_PGrab = R("PGrab") : V_Impuest = R("Impuest") : V_PConImp = R("PConImp") : V_UndVenta = R("UndVenta")
        V_Precio = R("Precio").ToString : V_Etiqueta = R("DescripEtiq").ToString
        V_VerProdEmpaq = R("VerProdEmpaq") : V_ExistU = R("ExistU") : V_VerCantEmpaq = R("CantEmpaq") : V_PGrabU = R("PGrabU")
        V_ImpuestU = R("ImpuestU") : V_PConImpU = R("PConImpU") : V_UndVentaU = R("UndVentaU")
        V_PrecioU = R("PrecioU").ToString : V_EtiquetaU = R("DescripEtiqU").ToString
        V_CodTarj = R("CodTarj").ToString : V_CodTarjU = R("CodTarjU").ToString : V_CodUbic = R("CodUbic").ToString
        V_BusqExta = R("BusqExta") : V_MtoConIm = R("TotalConImp") : V_TiempoCon = R("TiempoCon")
        V_TipoIMG = R("TipoIMG").ToString : V_RutaIMG = R("RutaIMG").ToString
        ' Str writes the number with a dot and a leading space for positives, which Trim removes.
        ' For example, 1000000 becomes "1000000", and DBNull becomes "0" through Num. Mostrar
        ' reads the amount back with Val, which expects the dot.
        V_ReconvActiv = R("ReconvActiv") : V_ReconvSigno = R("ReconvSigno") : V_ReconvMonto = Trim(Str(Num(R("ReconvMonto"))))
        V_ReconvExpM1 = R("ReconvExpM1").ToString : V_ReconvExpM2 = R("ReconvExpM2").ToString
        ' Sortable "s" form, for example 2021-10-01T00:00:00. It is empty when the column is null.
        V_ReconvFecha = If(IsDBNull(R("ReconvFecha")), "", CDate(R("ReconvFecha")).ToString("s"))
        ' Checks and Valores pair up by index, so CheckBox19 goes with V_ReconvActiv. A box is
        ' checked only when its value is exactly 1. A new flag must sit at the same position in
        ' both arrays and also be read back in GuardarConf.
        Dim Checks() As CheckBox = {CheckBox1, CheckBox2, CheckBox3, CheckBox4, CheckBox5, CheckBox6, CheckBox7, CheckBox8, CheckBox9,
            CheckBox10, CheckBox11, CheckBox12, CheckBox13, CheckBox14, CheckBox15, CheckBox16, CheckBox17, CheckBox18, CheckBox19}
        Dim Valores() As Integer = {V_Exist, V_Marca, V_Linea, V_Ubic, V_Imag, V_PGrab, V_Impuest, V_PConImp, V_UndVenta,
            V_VerProdEmpaq, V_ExistU, V_VerCantEmpaq, V_PGrabU, V_ImpuestU, V_PConImpU, V_UndVentaU, V_BusqExta, V_MtoConIm, V_ReconvActiv}
        For i As Integer = 0 To Checks.Length - 1
            Checks(i).Checked = Valores(i) = 1
        Next
        ' V_Precio is the suffix Mostrar appends to "Precio" to choose the price column. IndexOf
        ' gives -1 when it is not an item, which leaves nothing selected.
        ComboBox1.SelectedIndex = ComboBox1.Items.IndexOf(V_Precio)
        ComboBox2.SelectedIndex = ComboBox2.Items.IndexOf(V_PrecioU)
        TextBox2.Text = V_Etiqueta
        TextBox3.Text = V_EtiquetaU
        ' Keeps the value between 0 and Maximum, because assigning a Value outside the control's
        ' range throws.
        NumericUpDown1.Value = Math.Min(Math.Max(V_TiempoCon, 0), NumericUpDown1.Maximum)
        If ComboBox3.DataSource IsNot Nothing Then ComboBox3.SelectedValue = V_CodUbic
        ' "1" selects index 1, where Mostrar loads RutaIMG\CodProd.jpg. Any other value selects
        ' index 0, the image stored in the product row.
        ComboBox4.SelectedIndex = If(V_TipoIMG = "1", 1, 0)
        TextBox4.Text = V_RutaIMG
        ComboBox5.SelectedIndex = If(V_ReconvSigno = 1, 1, 0)
        TextBox5.Text = V_ReconvMonto
        TextBox6.Text = V_ReconvExpM1
        TextBox7.Text = V_ReconvExpM2
        ' With a null date the picker keeps its current value, while V_ReconvFecha stays "".
        If Not IsDBNull(R("ReconvFecha")) Then DateTimePicker1.Value = R("ReconvFecha")
    End Sub
    ''' <summary>
    ''' Pasa los controles a los campos V_ y guarda la configuración y la reconversión de la estación.
    ''' </summary>
    Public Sub GuardarConf()
        ' Each checkbox must go back to the same V_ field CargarConf read it from; CheckBox19 is
        ' read further down.
        V_Exist = ResultCheckBox(CheckBox1) : V_Marca = ResultCheckBox(CheckBox2) : V_Linea = ResultCheckBox(CheckBox3)
        V_Ubic = ResultCheckBox(CheckBox4) : V_Imag = ResultCheckBox(CheckBox5) : V_PGrab = ResultCheckBox(CheckBox6)
        V_Impuest = ResultCheckBox(CheckBox7) : V_PConImp = ResultCheckBox(CheckBox8) : V_UndVenta = ResultCheckBox(CheckBox9)
        V_VerProdEmpaq = ResultCheckBox(CheckBox10) : V_ExistU = ResultCheckBox(CheckBox11) : V_VerCantEmpaq = ResultCheckBox(CheckBox12)
        V_PGrabU = ResultCheckBox(CheckBox13) : V_ImpuestU = ResultCheckBox(CheckBox14) : V_PConImpU = ResultCheckBox(CheckBox15)
        V_UndVentaU = ResultCheckBox(CheckBox16) : V_BusqExta = ResultCheckBox(CheckBox17) : V_MtoConIm = ResultCheckBox(CheckBox18)
        V_Precio = ComboBox1.Text : V_PrecioU = ComboBox2.Text
        V_Etiqueta = TextBox2.Text : V_EtiquetaU = TextBox3.Text
        V_TiempoCon = NumericUpDown1.Value
        V_CodUbic = If(ComboBox3.SelectedValue, "").ToString
        ' Max turns an unselected index (-1) into "0".
        V_TipoIMG = Math.Max(ComboBox4.SelectedIndex, 0).ToString
        V_RutaIMG = TextBox4.Text
        V_ReconvActiv = ResultCheckBox(CheckBox19)
        V_ReconvSigno = Math.Max(ComboBox5.SelectedIndex, 0)
        ' A blank amount is saved as "0", and Mostrar then skips the reconversion because it needs
        ' a nonzero amount.
        V_ReconvMonto = If(Trim(TextBox5.Text) = "", "0", Trim(TextBox5.Text))
        V_ReconvExpM1 = TextBox6.Text : V_ReconvExpM2 = TextBox7.Text
        V_ReconvFecha = DateTimePicker1.Value.ToString("s")
        Visor.ModificarConfVistaProd(Estacion)
        Visor.ModificarReconvVisor(Estacion)
        ' Reloads from the stored row, so the controls and V_ fields show what was actually saved.
        CargarConf()
    End Sub
    ''' <summary>
    ''' Busca el código (exacto o por prefijo según BusqExta) en el depósito de la estación y muestra el
    ''' producto; si hay varios, el de código igual al buscado o el primero. Limpia a los TiempoCon segundos.
    ''' </summary>
    Public Sub Buscar()
        ' Hides the previous product and stops any pending timer before the new lookup.
        Limpiar()
        Dim Codigo As String = Trim(TextBox1.Text)
        If Codigo = "" Then Exit Sub
        Dim DT As DataTable = Maestro_Productos.BuscarCodProd(Codigo, V_CodUbic, V_BusqExta)
        Dim DP As DataTable = Nothing
        If DT IsNot Nothing AndAlso DT.Rows.Count > 0 Then
            Dim Fila As DataRow = DT.Rows(0)
            ' An exact code match beats the first row of a prefix search. For example, searching
            ' "100" may return "100" and "1001", and "100" is shown.
            Dim Igual() As DataRow = DT.Select("CodProd='" & CadSQL(Codigo) & "'")
            If Igual.Length > 0 Then Fila = Igual(0)
            ' A second query loads the display columns for the chosen code in the same deposit.
            DP = Maestro_Productos.MostrarProductosVisor(Fila("CodProd").ToString, V_CodUbic)
        End If
        If DP Is Nothing OrElse DP.Rows.Count = 0 Then
            Ver(Label23, 1, "Producto no encontrado")
        Else
            Mostrar(DP.Rows(0))
        End If
        TextBox1.SelectAll()
        ' With 0 the product stays on screen until the next search; 5 seconds gives an interval of
        ' 5000 ms.
        If V_TiempoCon > 0 Then
            Timer1.Interval = V_TiempoCon * 1000
            Timer1.Start()
        End If
    End Sub
    Sub Mostrar(ByVal R As DataRow)
        Dim Tax As Decimal = Num(R("MtoTax"))
        Ver(Label3, 1, R("Descrip").ToString)
        ' Precios returns the total it writes to Label5, which the reconversion below starts from.
        Dim Tot As Decimal = Precios(Num(R("Precio" & V_Precio)), Tax, V_Etiqueta, V_PGrab, V_Impuest, V_PConImp, Label4, Label5, Label7, Label8, Label9)
        Ver(Label10, V_Exist, "Existencia: " & Format(Num(R("Existen")), "#,##0.##"))
        Ver(Label11, V_UndVenta, "Unidad: " & R("Unidad").ToString)
        Ver(Label12, V_Marca, "Marca: " & R("Marca").ToString)
        Ver(Label13, V_Linea, "Línea: " & R("DesInsta").ToString)
        Ver(Label14, V_Ubic, "Ubicación: " & R("PuestoI").ToString)
        ' Reconversión: el total se divide (signo 0) o se multiplica (signo 1) por ReconvMonto.
        If V_ReconvActiv = 1 And Val(V_ReconvMonto) <> 0 Then
            Dim Conv As Decimal = If(V_ReconvSigno = 1, Tot * Val(V_ReconvMonto), Tot / Val(V_ReconvMonto))
            Label5.Text = Trim(V_ReconvExpM1 & " " & Label5.Text)
            Ver(Label6, 1, Trim(V_ReconvExpM2 & " " & Format(Conv, "#,##0.00")))
        End If
        ' Labels 15–22 are not reset by Limpiar; they are rewritten here each time Panel3 is
        ' shown.
        If V_VerProdEmpaq = 1 And Num(R("EsEmpaque")) = 1 Then
            Precios(Num(R("PrecioU" & V_PrecioU)), Tax, V_EtiquetaU, V_PGrabU, V_ImpuestU, V_PConImpU, Label15, Label16, Label17, Label18, Label19)
            Ver(Label20, V_ExistU, "Existencia: " & Format(Num(R("ExUnidad")), "#,##0.##"))
            Ver(Label21, V_UndVentaU, "Unidad: " & R("UndEmpaq").ToString)
            Ver(Label22, V_VerCantEmpaq, "Cant. empaque: " & Format(Num(R("CantEmpaq")), "#,##0.##"))
            Panel3.Visible = True
        End If
        If V_Imag = 1 Then
            ' The `& ""` turns a Nothing path into "", so Combine gets a string.
            Dim Ruta As String = IO.Path.Combine(V_RutaIMG & "", R("CodProd").ToString & ".jpg")
            Dim Campo As Object = R("Imagen")
            ' If TipoIMG is "1" but the file is missing, the image stored in the row's Imagen
            ' field is used instead.
            PictureBox3.Image = If(V_TipoIMG = "1" And IO.File.Exists(Ruta), Image.FromFile(Ruta), MostrarImagenesSQL(Campo))
            PictureBox3.Visible = True
        End If
    End Sub
    ''' <summary>
    ''' Muestra precio, impuesto y precio con impuesto; el total lleva impuesto si TotalConImp es 1.
    ''' </summary>
    Function Precios(ByVal Base As Decimal, ByVal Tax As Decimal, ByVal Etiq As String, ByVal VerBase As Integer, ByVal VerImp As Integer, ByVal VerConImp As Integer,
                     ByVal LEtiq As Label, ByVal LTot As Label, ByVal LBase As Label, ByVal LImp As Label, ByVal LConImp As Label) As Decimal
        ' Tax is a percentage: Base 100 and Tax 16 give Imp 16, and Tot 116 when V_MtoConIm is 1,
        ' else 100. "Precio + Impuesto" always shows 116.
        Dim Imp As Decimal = Base * Tax / 100
        ' The single V_MtoConIm flag applies to both the unit and the package prices.
        Dim Tot As Decimal = If(V_MtoConIm = 1, Base + Imp, Base)
        Ver(LEtiq, 1, Etiq)
        Ver(LTot, 1, Format(Tot, "#,##0.00"))
        Ver(LBase, VerBase, "Precio: " & Format(Base, "#,##0.00"))
        Ver(LImp, VerImp, "Impuesto: " & Format(Imp, "#,##0.00"))
        Ver(LConImp, VerConImp, "Precio + Impuesto: " & Format(Base + Imp, "#,##0.00"))
        Return Tot
    End Function
    Sub Ver(ByVal L As Label, ByVal Activo As Integer, ByVal Texto As String)
        L.Text = Texto
        ' Any value other than 1 hides the label; the text is still set.
        L.Visible = Activo = 1
    End Sub
    Function Num(ByVal Valor As Object) As Decimal
        ' Only DBNull becomes 0; CDec still throws on other values it cannot convert.
        If IsDBNull(Valor) Then Return 0
        Return CDec(Valor)
    End Function
    Public Sub Limpiar()
        Timer1.Stop()
        For Each L As Label In {Label3, Label4, Label5, Label6, Label7, Label8, Label9, Label10, Label11, Label12, Label13, Label14, Label23}
            Ver(L, 0, "")
        Next
        Panel3.Visible = False
        PictureBox3.Image = Nothing
        PictureBox3.Visible = False
    End Sub

    Private Sub TextBox1_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox1.KeyPress
        ' Enter's character code, 13, equals Keys.Enter. Marking the key handled keeps it out of
        ' the box.
        If Asc(e.KeyChar) = Keys.Enter Then
            e.Handled = True
            Buscar()
        End If
    End Sub

    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick
        ' Limpiar stops Timer1, so the timer fires once per search.
        Limpiar()
        TextBox1.Text = ""
        TextBox1.Focus()
    End Sub

    Private Sub PictureBox2_Click(sender As Object, e As EventArgs) Handles PictureBox2.Click
        Limpiar()
        ' Reloads the stored settings, so edits left by a cancelled earlier visit are discarded.
        CargarConf()
        Panel2.Visible = True
        Panel2.BringToFront()
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        GuardarConf()
        Panel2.Visible = False
        TextBox1.Focus()
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        ' Cancelling leaves the V_ fields and the stored row unchanged.
        Panel2.Visible = False
        TextBox1.Focus()
    End Sub

    Private Sub TextBox5_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox5.KeyPress
        KeyPres(TextBox5, e, Button1, 1)
    End Sub

    Private Sub PictureBox4_Click(sender As Object, e As EventArgs) Handles PictureBox4.Click
        Me.Close()
    End Sub

    Private Sub Form12_Closing(sender As Object, e As CancelEventArgs) Handles MyBase.Closing
        ' Stops a pending tick from clearing a closing form.
        Timer1.Stop()
        Form11.Show()
    End Sub
End Class
