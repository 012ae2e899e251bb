''' <summary>
''' Shows and saves one configuration record for a conversion factor: its value, symbol, web page,
''' conversion type, reference-currency code, an update switch and eighteen on/off toggles for costs
''' and prices. On load it fixes the culture to es-ES, fills both combo boxes and then copies the
''' first row from Maestro_Factor.MostrarConfigFactor into the controls, keeping the loaded factor
''' in FactorIni and a text summary in Auditoria.Resultado. Saving copies every control back into
''' Maestro_Factor, adds a rate record only when the rounded factor differs from FactorIni, updates
''' the configuration, writes an audit entry and closes. The toggles come in pairs, and switching
''' off the first of a pair also switches off its M partner.
''' </summary>
Public Class Form18

    Private Sub Form18_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' The es-ES culture makes the comma the decimal separator for every Convert.ToDecimal,
        ' Format and implicit string-to-number conversion in this form, so a factor of 1.5 is read
        ' and shown as "1,50".
        Application.CurrentCulture = New System.Globalization.CultureInfo("es-ES")
        Utilitarios.Configuracion_Regional_Personalizado()
        VerConfiguracion()

    End Sub

    Public Sub VerConfiguracion()
        ' Both combos are bound before the row is read, so the SelectedValue assignments below can
        ' find matching entries.
        CargarComboTipoConversion()
        CargarComboMonedaRef()

        Dim dt As DataTable = Maestro_Factor.MostrarConfigFactor()
        ' With no configuration row all controls keep their defaults and FactorIni stays 0, so
        ' saving any non-zero factor will add a rate record.
        If dt.Rows.Count > 0 Then
            ' Formatting and converting back rounds the stored factor to two decimals, for example
            ' 1.5 becomes "1,50" and then 1.5, so the comparison on save ignores differences
            ' beyond the second decimal.
            FactorIni = CDec(Format(Convert.ToDecimal(dt.Rows(0)("Factor").ToString), "##0.00"))
            TextBox1.Text = Format(Convert.ToDecimal(dt.Rows(0)("Factor").ToString), "##0.00")
            TextBox2.Text = dt.Rows(0)("SimbFac").ToString
            TextBox3.Text = dt.Rows(0)("PagWeb").ToString
            CheckBox1.Checked = dt.Rows(0)("ActSaint").ToString

            ' Flag columns are compared as text: only an exact "1" switches a toggle on, and any
            ' other value, including a null that turns into an empty string, switches it off.
            Cost1.Value = If(dt.Rows(0)("EsCostActI").ToString = "1", 1, 0)
            Cost2.Value = If(dt.Rows(0)("EsCostProI").ToString = "1", 1, 0)
            Cost3.Value = If(dt.Rows(0)("EsCostAntI").ToString = "1", 1, 0)
            CostM1.Value = If(dt.Rows(0)("EsCostAct").ToString = "1", 1, 0)
            CostM2.Value = If(dt.Rows(0)("EsCostPro").ToString = "1", 1, 0)
            CostM3.Value = If(dt.Rows(0)("EsCostAnt").ToString = "1", 1, 0)

            P1.Value = If(dt.Rows(0)("EsPrecioI1").ToString = "1", 1, 0)
            P2.Value = If(dt.Rows(0)("EsPrecioI2").ToString = "1", 1, 0)
            P3.Value = If(dt.Rows(0)("EsPrecioI3").ToString = "1", 1, 0)
            PM1.Value = If(dt.Rows(0)("EsPrecio1").ToString = "1", 1, 0)
            PM2.Value = If(dt.Rows(0)("EsPrecio2").ToString = "1", 1, 0)
            PM3.Value = If(dt.Rows(0)("EsPrecio3").ToString = "1", 1, 0)

            PU1.Value = If(dt.Rows(0)("EsPrecioUI1").ToString = "1", 1, 0)
            PU2.Value = If(dt.Rows(0)("EsPrecioUI2").ToString = "1", 1, 0)
            PU3.Value = If(dt.Rows(0)("EsPrecioUI3").ToString = "1", 1, 0)
            PUM1.Value = If(dt.Rows(0)("EsPrecioU1").ToString = "1", 1, 0)
            PUM2.Value = If(dt.Rows(0)("EsPrecioU2").ToString = "1", 1, 0)
            PUM3.Value = If(dt.Rows(0)("EsPrecioU3").ToString = "1", 1, 0)

            ComboBox1.SelectedValue = dt.Rows(0)("TipoFactor").ToString
            ComboBox2.SelectedValue = dt.Rows(0)("CodTarj").ToString
            ' The stored code is kept in Maestro_Factor.CodTarj so that CheckBox1_CheckedChanged
            ' can restore it when the update switch is turned back on.
            Maestro_Factor.CodTarj = dt.Rows(0)("CodTarj").ToString

            ' Setting CheckBox1 above may already have run its CheckedChanged handler before
            ' CodTarj was stored, so the combo's state and selection are set again here from the
            ' row.
            If CheckBox1.Checked = True Then
                ComboBox2.Enabled = True
            Else : ComboBox2.Enabled = False
            End If

            If CheckBox1.Checked = True Then
                ComboBox2.SelectedValue = dt.Rows(0)("CodTarj").ToString
            Else
                ComboBox2.Text = "No Actualiza"
            End If

        End If
        ' The summary is built from the values shown at load time, even when no row was found, and
        ' RegistroAudi later writes this same text.
        Auditoria.Resultado = " Factor: " & TextBox1.Text & " Simb: " & TextBox2.Text & " PagWeb: " & TextBox3.Text & " TipoFac: " & ComboBox1.Text
    End Sub
    ''' <summary>
    ''' Fills the conversion-type combo from a fixed in-memory table: value "0" is the "Seleccionar"
    ''' placeholder, "1" divides and "2" multiplies by the factor.
    ''' </summary>
    Public Sub CargarComboTipoConversion()
        Dim dt As DataTable = New DataTable
        dt.Columns.Add("TipoFactor")
        dt.Columns.Add("Descrip")
        Dim Dr As DataRow
        Dr = dt.NewRow()
        Dr("TipoFactor") = "0"
        Dr("Descrip") = "Seleccionar"
        dt.Rows.Add(Dr)
        Dr = dt.NewRow()
        Dr("TipoFactor") = "1"
        Dr("Descrip") = "Divide entre factor de reconversión"
        dt.Rows.Add(Dr)
        Dr = dt.NewRow()
        Dr("TipoFactor") = "2"
        Dr("Descrip") = "Multiplica entre factor de reconversión"
        dt.Rows.Add(Dr)
        ComboBox1.DataSource = dt
        ComboBox1.ValueMember = "TipoFactor"
        ComboBox1.DisplayMember = "Descrip"
    End Sub
    Public Sub CargarComboMonedaRef()
        ComboBox2.DataSource = Maestro_Factor.MostrarMonedasRef()
        ComboBox2.ValueMember = "CodTarj"
        ComboBox2.DisplayMember = "Descrip"
        ' The extra row is added by position, so the table from MostrarMonedasRef must have the
        ' code as its first column and the description as its second; choosing it gives an empty
        ' SelectedValue.
        TryCast(ComboBox2.DataSource, DataTable).Rows.Add("", "No Actualiza")
        ' Setting the text selects the appended row by its display text, which is the state shown
        ' when the update switch is off.
        ComboBox2.Text = "No Actualiza"
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        ' Parsing uses es-ES, so "1,5" gives 1.5; formatting and converting back rounds to two
        ' decimals, and text that is not a number throws here.
        Dim Fac As Decimal = CDec(Format(Convert.ToDecimal(TextBox1.Text), "####0.00"))
        ' The decimal is turned into text with a comma under es-ES and then swapped to a point, so
        ' 1.50 is stored as "1.50".
        Maestro_Factor.Factor = Replace(Fac, ",", ".")
        ' The "Seleccionar" entry is saved as type 0.
        Maestro_Factor.TipoFactor = CInt(ComboBox1.SelectedValue.ToString)
        ' When the switch is off the combo shows the appended row, so an empty code and the text
        ' "No Actualiza" are saved.
        Maestro_Factor.CodTarj = ComboBox2.SelectedValue.ToString
        Maestro_Factor.DesTarj = ComboBox2.Text.ToString
        Maestro_Factor.SimbFac = TextBox2.Text
        Maestro_Factor.PagWeb = TextBox3.Text


        If CheckBox1.Checked Then
            Maestro_Factor.ActSaint = 1
        Else
            Maestro_Factor.ActSaint = 0
        End If


        ' Each toggle is saved as 1 or 0 into the same column it was loaded from: the plain
        ' toggles go to the columns ending in I, the M toggles to the ones without it.
        If P1.Value Then
            Maestro_Factor.EsPrecioI1 = 1
        Else
            Maestro_Factor.EsPrecioI1 = 0
        End If

        If P2.Value Then
            Maestro_Factor.EsPrecioI2 = 1
        Else
            Maestro_Factor.EsPrecioI2 = 0
        End If

        If P3.Value Then
            Maestro_Factor.EsPrecioI3 = 1
        Else
            Maestro_Factor.EsPrecioI3 = 0
        End If

        If PM1.Value Then
            Maestro_Factor.EsPrecio1 = 1
        Else
            Maestro_Factor.EsPrecio1 = 0
        End If

        If PM2.Value Then
            Maestro_Factor.EsPrecio2 = 1
        Else
            Maestro_Factor.EsPrecio2 = 0
        End If

        If PM3.Value Then
            Maestro_Factor.EsPrecio3 = 1
        Else
            Maestro_Factor.EsPrecio3 = 0
        End If

        'unitario
        If PU1.Value Then
            Maestro_Factor.EsPrecioUI1 = 1
        Else
            Maestro_Factor.EsPrecioUI1 = 0
        End If

        If PU2.Value Then
            Maestro_Factor.EsPrecioUI2 = 1
        Else
            Maestro_Factor.EsPrecioUI2 = 0
        End If

        If PU3.Value Then
            Maestro_Factor.EsPrecioUI3 = 1
        Else
            Maestro_Factor.EsPrecioUI3 = 0
        End If

        If PUM1.Value Then
            Maestro_Factor.EsPrecioU1 = 1
        Else
            Maestro_Factor.EsPrecioU1 = 0
        End If

        If PUM2.Value Then
            Maestro_Factor.EsPrecioU2 = 1
        Else
            Maestro_Factor.EsPrecioU2 = 0
        End If

        If PUM3.Value Then
            Maestro_Factor.EsPrecioU3 = 1
        Else
            Maestro_Factor.EsPrecioU3 = 0
        End If
        'cost

        If Cost1.Value Then
            Maestro_Factor.EsCostActI = 1
        Else
            Maestro_Factor.EsCostActI = 0
        End If

        If Cost2.Value Then
            Maestro_Factor.EsCostProI = 1
        Else
            Maestro_Factor.EsCostProI = 0
        End If

        If Cost3.Value Then
            Maestro_Factor.EsCostAntI = 1
        Else
            Maestro_Factor.EsCostAntI = 0
        End If

        If CostM1.Value Then
            Maestro_Factor.EsCostAct = 1
        Else
            Maestro_Factor.EsCostAct = 0
        End If

        If CostM2.Value Then
            Maestro_Factor.EsCostPro = 1
        Else
            Maestro_Factor.EsCostPro = 0
        End If

        If CostM3.Value Then
            Maestro_Factor.EsCostAnt = 1
        Else
            Maestro_Factor.EsCostAnt = 0
        End If

        ' FactorIni and Fac are both rounded to two decimals, so only a visible change in the
        ' factor adds a rate record, and it is added before the configuration row is updated.
        If FactorIni <> Fac Then
            'Registro_Tasa
            Maestro_Factor.AgregarTasa(Maestro_Factor.Factor)
        End If

        Maestro_Factor.ModificarConfgFactor()
        RegistroAudi()
        ' The audit entry is written before the form closes, using the summary captured at load.
        Me.Close()
    End Sub

    Private Sub TextBox1_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox1.KeyPress
        Utilitarios.KeyPres(TextBox1, e, ComboBox1, 1)
    End Sub

    Private Sub TextBox1_LostFocus(sender As Object, e As EventArgs) Handles TextBox1.LostFocus
        Dim Fac As Decimal
        ' An empty box becomes "0,00", so leaving the field never leaves it blank.
        If TextBox1.Text = "" Then TextBox1.Text = "0,00"
        ' Points are changed to commas before the implicit es-ES conversion, so "2.5" and "2,5"
        ' both become 2.5 and are shown as "2,50"; text that is not a number throws here.
        Fac = Replace(TextBox1.Text, ".", ",")
        TextBox1.Text = Format(Fac, "##0.00")
    End Sub

    Private Sub ComboBox1_KeyPress(sender As Object, e As KeyPressEventArgs) Handles ComboBox1.KeyPress
        ' Enter is swallowed and moves focus to the symbol box.
        If e.KeyChar = ControlChars.Cr Then
            e.Handled = True
            TextBox2.Focus()
        End If
    End Sub

    Private Sub TextBox2_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox2.KeyPress
        Utilitarios.KeyPres(TextBox2, e, TextBox3, 0)
    End Sub
    Private Sub TextBox3_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox3.KeyPress
        Utilitarios.KeyPres(TextBox3, e, Button1, 0)
    End Sub
    Private Sub PictureBox4_Click(sender As Object, e As EventArgs) Handles PictureBox4.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Holds the factor as loaded and rounded to two decimals; Button1_Click compares the new
    ''' factor with it to decide whether to add a rate record.
    ''' </summary>
    Dim FactorIni As Decimal

    ''' <summary>
    ''' Builds the audit record from separate Propiedades objects, each carrying one value: the
    ''' module name, the current user, "N/A" for the document and number, and the case text made
    ''' from the type tag plus the summary from VerConfiguracion.
    ''' </summary>
    Public Sub RegistroAudi()
        'Auditoria de la accion del insert
        Dim PropDoc As New Propiedades
        Dim PropNum As New Propiedades
        Dim PropAud As New Propiedades
        Dim PropDatos As New Propiedades
        Dim PropModulo As New Propiedades
        Dim PropRegis As New Propiedades

        PropModulo.Modulo = "Precio Factor"
        PropAud.Usuario = My.Settings.CodUsua
        PropDoc.NumeroD = "N/A"
        PropNum.NumeroN = "N/A"

        Auditoria.TipoReg = "Mod:."
        PropDatos.Caso = Auditoria.TipoReg & " " & Auditoria.Resultado
        Auditoria.InsertarRegAudi(PropAud, PropDatos, PropDoc, PropNum, PropModulo)
    End Sub


    Private Sub CheckBox1_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox1.CheckedChanged
        If CheckBox1.Checked = True Then
            ComboBox2.Enabled = True
        Else : ComboBox2.Enabled = False
        End If

        ' Turning the switch off shows "No Actualiza"; turning it on restores the code stored at
        ' load rather than any earlier choice.
        If CheckBox1.Checked = False Then
            ComboBox2.Text = "No Actualiza"
        Else
            ComboBox2.SelectedValue = Maestro_Factor.CodTarj
        End If
    End Sub

    ''' <summary>
    ''' Turning off a plain toggle also turns off its M partner, so an M toggle cannot stay on after
    ''' its partner is switched off; turning the plain toggle on leaves the partner unchanged.
    ''' </summary>
    Private Sub Cost1_OnValueChange(sender As Object, e As EventArgs) Handles Cost1.OnValueChange
        If Cost1.Value = False Then
            CostM1.Value = False
        End If
    End Sub
    Private Sub Cost2_OnValueChange(sender As Object, e As EventArgs) Handles Cost2.OnValueChange
        If Cost2.Value = False Then
            CostM2.Value = False
        End If
    End Sub
    Private Sub Cost3_OnValueChange(sender As Object, e As EventArgs) Handles Cost3.OnValueChange
        If Cost3.Value = False Then
            CostM3.Value = False
        End If
    End Sub

    Private Sub P1_OnValueChange(sender As Object, e As EventArgs) Handles P1.OnValueChange
        If P1.Value = False Then
            PM1.Value = False
        End If
    End Sub
    Private Sub P2_OnValueChange(sender As Object, e As EventArgs) Handles P2.OnValueChange
        If P2.Value = False Then
            PM2.Value = False
        End If
    End Sub
    Private Sub P3_OnValueChange(sender As Object, e As EventArgs) Handles P3.OnValueChange
        If P3.Value = False Then
            PM3.Value = False
        End If
    End Sub

    Private Sub PU1_OnValueChange(sender As Object, e As EventArgs) Handles PU1.OnValueChange
        If PU1.Value = False Then
            PUM1.Value = False
        End If
    End Sub
    Private Sub PU2_OnValueChange(sender As Object, e As EventArgs) Handles PU2.OnValueChange
        If PU2.Value = False Then
            PUM2.Value = False
        End If
    End Sub
    Private Sub PU3_OnValueChange(sender As Object, e As EventArgs) Handles PU3.OnValueChange
        If PU3.Value = False Then
            PUM3.Value = False
        End If
    End Sub
End Class
