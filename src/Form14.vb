' Drives bulk changes to the costs and prices of products or services, all shown in the ServProd
' grid. FiltrarProdServ is the central reload: it reads the column flags, queries
' MostrarProdServMasivo with the type, instance, supplier, text and stock filters, and lays out
' and colours the grid. Prices change in one of two ways. Cells are edited by hand and Button1
' narrows the grid to modified rows, or Button2 applies percentage or fixed increases to every
' row. Button3 or Button4 then saves through CambiarPreciosProdServ, mails a report and writes an
' audit entry. State is shared through ProdServ (EsServ, CodInst, CodProv), the Es* flags and
' globals such as MsgError, Seleccion, Resultado and NroCtrolZ.
Imports System.Globalization
Imports System.IO

Public Class Form14
    ''' <summary>
    ''' The order matters: the culture is set before anything parses or formats amounts, and the
    ''' column flags are read before the combos are bound, because the combo handlers end in
    ''' FiltrarProdServ, which lays out the grid.
    ''' </summary>
    Private Sub Form14_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' With es-ES the comma is the decimal separator, so the "0,00" literals, CDec and Format
        ' used across the form all read and write amounts such as 12,50.
        Application.CurrentCulture = New CultureInfo("es-ES")
        Configuracion_Regional_Personalizado()

        CentrarPanel(Panel1, Me)
        ' "2" is the module code passed to MostrarNroDControlZ, CtrolZ and CtrolY. ImprimirRPT in
        ' EnviarCorreoPrecioMProd receives the same "2" as a literal.
        CodMod = "2"

        ' Panel1 is the shared progress and message panel. It stays hidden until a save, export,
        ' import or error fills Texto1 to Texto3.
        Panel1.Visible = False
        VerConfiguracion()
        MostrarImagenEmpresa()
        PictureBox1.Image = ImagEmp
        CargarComboTipoProdServ()
        CargarComboInstancias()
    End Sub

    ''' <summary>
    ''' Copies the cost and price column switches from the first row of MostrarConfigMasivo into the
    ''' Es* flags that VerGridProductos and VerGridServicios compare with 1.
    ''' </summary>
    Sub VerConfiguracion()
        'Estados
        Dim D As DataTable
        D = MostrarConfigMasivo()

        ' Only row 0 is read. An empty table leaves every flag at whatever value it held before,
        ' so the column visibility also stays as it was.
        If D.Rows.Count > 0 Then
            'Costos y Precios
            EsPrecio1 = D.Rows(0)("EsPrecio1").ToString
            EsPrecio2 = D.Rows(0)("EsPrecio2").ToString
            EsPrecio3 = D.Rows(0)("EsPrecio3").ToString
            EsPrecioU1 = D.Rows(0)("EsPrecioU1").ToString
            EsPrecioU2 = D.Rows(0)("EsPrecioU2").ToString
            EsPrecioU3 = D.Rows(0)("EsPrecioU3").ToString
            EsCostAct = D.Rows(0)("EsCostAct").ToString
            EsCostPro = D.Rows(0)("EsCostPro").ToString
            EsCostAnt = D.Rows(0)("EsCostAnt").ToString
        End If
    End Sub

    ''' <summary>
    ''' Runs again on nearly every user action, so the grid always reflects the current type,
    ''' instance, supplier, text and stock filters. It also restores the default button set through
    ''' Prender.
    ''' </summary>
    Sub FiltrarProdServ()
        ' The flags are read again on each reload, so a change made through Form16 (Button10)
        ' shows up without reopening the form.
        VerConfiguracion()
        Dim EsExist As Integer
        ' Users type "*" as a wildcard and it becomes the SQL "%": "TOR*8" is sent as "TOR%8". The
        ' Binary comparison replaces only that exact character.
        Dim FiltroBusq As String = Replace(TextBox5.Text, "*", "%", , , CompareMethod.Binary)
        If Existe.Value = True Then
            EsExist = 1
        Else
            EsExist = 0
        End If
        ' CodProv takes the raw text of TextBox4. That text is the supplier code only after
        ' TextBox4_LostFocus or Button5 has resolved it.
        ProdServ.CodProv = TextBox4.Text
        ' The final False selects the normal listing. Button13 passes True to the same query when
        ' it prepares the grid for an Excel import.
        ServProd.DataSource = MostrarProdServMasivo(FiltroBusq, ProdServ.CodProv, ProdServ.CodInst, ProdServ.EsServ, EsExist, False)
        ' EsServ "0" gets the product layout with packaging prices. Any other value gets the
        ' service layout, and both layouts index columns by name, so each name must exist in the
        ' bound table.
        If ProdServ.EsServ = "0" Then
            VerGridProductos()
        Else
            VerGridServicios()
        End If

        ' The search box is emptied after each search so the next search starts clean.
        ' RadioButton1 goes back to checked, the mode in which MontoConSinImp keeps typed amounts
        ' as they are.
        TextBox5.Text = ""
        TextBox5.Focus()
        RadioButton1.Checked = True
        ' Styles live on the cells of the current rows, so they must be applied again after each
        ' rebinding or the new rows lose their colours and read-only state.
        ActStyleDataG()
        GroupBox1.Enabled = True
        GroupBox2.Enabled = True
        Prender()
    End Sub

    ''' <summary>
    ''' Builds a two-row in-memory table so ComboBox1 shows "Productos" and "Servicios" while its
    ''' SelectedValue yields "0" or "1". ComboBox1_SelectedIndexChanged stores that value in
    ''' ProdServ.EsServ.
    ''' </summary>
    Sub CargarComboTipoProdServ()
        Dim PS As New DataTable
        PS.Columns.Add("EsServ")
        PS.Columns.Add("Descrip")
        Dim Fila As DataRow
        Fila = PS.NewRow
        Fila("EsServ") = "0"
        Fila("Descrip") = "Productos"
        PS.Rows.Add(Fila)
        Fila = PS.NewRow
        Fila("EsServ") = "1"
        Fila("Descrip") = "Servicios"
        PS.Rows.Add(Fila)

        ComboBox1.ValueMember = "EsServ"
        ComboBox1.DisplayMember = "Descrip"
        ComboBox1.DataSource = PS
    End Sub

    ''' <summary>
    ''' Reloads the instance list for the current EsServ and adds a "TODAS" entry that stands for no
    ''' instance filter. CodInst is cleared at the same time so the grid is not filtered by an
    ''' instance from the other type.
    ''' </summary>
    Sub CargarComboInstancias()
        ProdServ.CodInst = ""
        ' The old source is dropped before the new table is bound, so the list reflects only the
        ' instances returned for the current type.
        ComboBox2.DataSource = Nothing
        ComboBox2.DataSource = MostrarInstancias("", ProdServ.EsServ, "")
        ComboBox2.ValueMember = "CodInst"
        ComboBox2.DisplayMember = "Descrip"
        'SE AGREGA LA OPCION TODAS
        CType(Me.ComboBox2.DataSource, DataTable).Rows.Add(New Object() {0, "TODAS"})

        ' The appended row is {0, "TODAS"}, so the table's first two columns must accept a code
        ' and a description in that order. Setting Text selects that entry by its display text.
        ComboBox2.Text = "TODAS"
    End Sub

    Private Sub ComboBox1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox1.SelectedIndexChanged
        ' The guard skips an event raised while SelectedValue is still the DataRowView itself.
        If ComboBox1.SelectedValue.ToString <> "System.Data.DataRowView" Then
            ' The value arrives as "0" or "1" and is stored as text. The checks below compare it
            ' with the number 1 through VB conversion.
            ProdServ.EsServ = ComboBox1.SelectedValue.ToString
            ' Services are not filtered by stock, so the Existe toggle and Label1 appear only for
            ' products.
            If ProdServ.EsServ = 1 Then
                'Si es un servicio no se filtra si existe en el inventario
                Existe.Visible = False
            Else
                'Si son productos si se filtra si existen en el inventario
                Existe.Visible = True
            End If
            If ProdServ.EsServ = 1 Then
                Label1.Visible = False
            Else
                Label1.Visible = True
            End If
            ' The order is fixed: instances are reloaded for the new type, Limpiar resets the
            ' inputs and layout, then the grid reloads with the new type.
            CargarComboInstancias()
            Limpiar()
            FiltrarProdServ()
        End If
    End Sub

    ''' <summary>
    ''' The handler reacts only to a selection the user commits, so the "TODAS" text set in code by
    ''' CargarComboInstancias and Limpiar does not trigger it.
    ''' </summary>
    Private Sub ComboBox2_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles ComboBox2.SelectionChangeCommitted
        Dim Instancias() As String
        ' "TODAS" clears the instance filter, so FiltrarProdServ lists every instance.
        If ComboBox2.Text = "TODAS" Then
            ProdServ.CodInst = ""
            Label17.Text = ""
        Else
            Dim QFila As DataRowView = Me.ComboBox2.SelectedItem
            If Not IsNothing(QFila) Then
                ProdServ.CodInst = QFila("CodInst").ToString
                ' VerInstanciasPadresHijos returns "codes|label". The string must contain "|" for
                ' Instancias(1) to exist. A result "5.8|Text" gives CodInst "5,8" and Label17
                ' "Text".
                Instancias = Split(Maestro_Instancias.VerInstanciasPadresHijos(ProdServ.CodInst), "|")
                ProdServ.CodInst = Replace(Instancias(0), ".", ",", , , CompareMethod.Binary)
                Label17.Text = Instancias(1)
            Else
                ProdServ.CodInst = ""
                Label17.Text = ""
            End If
        End If
        FiltrarProdServ()
    End Sub

    ''' <summary>
    ''' Disables every control while CambiarPreciosProdServ runs, so the grid cannot be edited in
    ''' the middle of a save.
    ''' </summary>
    Sub Apagar()
        ApagPrendControles(Me, False)
    End Sub

    ''' <summary>
    ''' Restores the starting state of both two-step flows: the first-step buttons (Button1 edit,
    ''' Button2 increase) are shown and enabled, the save buttons Button3 and Button4 are hidden,
    ''' and Panel1 is dismissed.
    ''' </summary>
    Sub Prender()
        Panel1.Visible = False
        ApagPrendControles(Me, True)
        Button1.Visible = True
        Button2.Visible = True
        Button3.Visible = False
        Button4.Visible = False
        Button1.Enabled = True
        Button2.Enabled = True

        ActualizaContadorFilas()
    End Sub

    ''' <summary>
    ''' Counts only visible columns, so the label matches what the user sees after the Es* flags
    ''' have hidden some cost or price columns.
    ''' </summary>
    Sub ActualizaContadorFilas()
        Dim contador As Integer = 0
        For Each colm As DataGridViewColumn In ServProd.Columns
            If colm.Visible Then
                contador = contador + 1
            End If
        Next
        Label8.Text = "Filas: " & ServProd.RowCount & "     Columnas: " & contador
    End Sub

    ''' <summary>
    ''' Resets the inputs and buttons to the starting state without querying again. Callers that
    ''' need fresh data call FiltrarProdServ afterwards.
    ''' </summary>
    Sub Limpiar()
        'Grupo 1 productos
        If ComboBox1.Text = "Productos" Then
            ' Panel2 is shown only for products, and GroupBox1 is widened from 201 to 279 to hold
            ' it. Any other text in ComboBox1 leaves the size unchanged.
            Panel2.Visible = True
            GroupBox1.Size = New Drawing.Size(279, 177)
        ElseIf ComboBox1.Text = "Servicios" Then
            Panel2.Visible = False
            GroupBox1.Size = New Drawing.Size(201, 177)
        End If

        '------------------------------------
        GroupBox1.Enabled = True
        GroupBox2.Enabled = True

        Panel1.Visible = False
        Button1.Visible = True
        Button2.Visible = True
        Button3.Visible = False
        Button4.Visible = False
        Button1.Enabled = True
        Button2.Enabled = True

        ' The instance filter goes back to "TODAS" with the shown selection.
        ComboBox2.Text = "TODAS"
        ProdServ.CodInst = ""
        ' Exactly "0,00" is required here: Button2 compares each increase box with this literal to
        ' decide whether anything was entered.
        TextBox1.Text = "0,00"
        TextBox2.Text = "0,00"
        TextBox3.Text = "0,00"
        TextBox6.Text = "0,00"
        TextBox7.Text = "0,00"
        TextBox8.Text = "0,00"
        TextBox4.Text = ""
        TextBox5.Text = ""
        Label17.Text = ""
        Label18.Text = ""
        ServProd.Refresh()
    End Sub

    ''' <summary>
    ''' Lays out the product grid: headers, number formats, the columns chosen by the Es* flags, and
    ''' widths. AgregarDatosExcel matches Excel column names against these headers, so renaming a
    ''' header changes which Excel column it imports.
    ''' </summary>
    Sub VerGridProductos()
        Dim AnchoPrecios As Integer = 90
        Dim AnchoPreciosEmpaq As Integer = 70

        ServProd.Columns("CodItem").HeaderText = "Codigo"
        ServProd.Columns("Descrip").HeaderText = "Descripción"
        ServProd.Columns("CostAct").HeaderText = "Costo Actual"
        ServProd.Columns("CostPro").HeaderText = "Costo Promedio"
        ServProd.Columns("CostAnt").HeaderText = "Costo Anterior"
        ServProd.Columns("Precio1").HeaderText = "Precio 1"
        ServProd.Columns("Precio2").HeaderText = "Precio 2"
        ServProd.Columns("Precio3").HeaderText = "Precio 3"
        ServProd.Columns("PrecioU1").HeaderText = "Precio1 Empaq"
        ServProd.Columns("PrecioU2").HeaderText = "Precio2 Empaq"
        ServProd.Columns("PrecioU3").HeaderText = "Precio3 Empaq"

        ' "##0.00##" shows between two and four decimals: 12,5 appears as "12,50" and 3,14159 as
        ' "3,1416".
        ServProd.Columns("CostAct").DefaultCellStyle.Format = "##0.00##"
        ServProd.Columns("CostPro").DefaultCellStyle.Format = "##0.00##"
        ServProd.Columns("CostAnt").DefaultCellStyle.Format = "##0.00##"
        ServProd.Columns("Precio1").DefaultCellStyle.Format = "##0.00##"
        ServProd.Columns("Precio2").DefaultCellStyle.Format = "##0.00##"
        ServProd.Columns("Precio3").DefaultCellStyle.Format = "##0.00##"
        ServProd.Columns("PrecioU1").DefaultCellStyle.Format = "##0.00##"
        ServProd.Columns("PrecioU2").DefaultCellStyle.Format = "##0.00##"
        ServProd.Columns("PrecioU3").DefaultCellStyle.Format = "##0.00##"
        Dim C2 As String
        ' Hides every column except code and description first. The helper columns MtoTax,
        ' EsExento and EsEmpaque stay hidden, although other handlers still read them.
        For Each columna As DataGridViewColumn In ServProd.Columns
            C2 = columna.Name.ToString
            If C2 = "CodItem" Or C2 = "Descrip" Then
                columna.Visible = True
            Else
                columna.Visible = False
            End If
        Next

        ' Each flag equal to 1 reveals one column. Any other value keeps that column hidden.
        If EsCostAct = 1 Then
            ServProd.Columns("CostAct").Visible = True
        Else
            ServProd.Columns("CostAct").Visible = False
        End If

        If EsCostPro = 1 Then
            ServProd.Columns("CostPro").Visible = True
        Else
            ServProd.Columns("CostPro").Visible = False
        End If

        If EsCostAnt = 1 Then
            ServProd.Columns("CostAnt").Visible = True
        Else
            ServProd.Columns("CostAnt").Visible = False
        End If

        If EsPrecio1 = 1 Then
            ServProd.Columns("Precio1").Visible = True
        Else
            ServProd.Columns("Precio1").Visible = False
        End If

        If EsPrecio2 = 1 Then
            ServProd.Columns("Precio2").Visible = True
        Else
            ServProd.Columns("Precio2").Visible = False
        End If

        If EsPrecio3 = 1 Then
            ServProd.Columns("Precio3").Visible = True
        Else
            ServProd.Columns("Precio3").Visible = False
        End If

        If EsPrecioU1 = 1 Then
            ServProd.Columns("PrecioU1").Visible = True
        Else
            ServProd.Columns("PrecioU1").Visible = False
        End If

        If EsPrecioU2 = 1 Then
            ServProd.Columns("PrecioU2").Visible = True
        Else
            ServProd.Columns("PrecioU2").Visible = False
        End If

        If EsPrecioU3 = 1 Then
            ServProd.Columns("PrecioU3").Visible = True
        Else
            ServProd.Columns("PrecioU3").Visible = False
        End If

        ' Only code and description are locked here. The visible cost and price columns stay
        ' editable, and ActStyleDataG then decides per row for the packaging prices.
        ServProd.Columns("CodItem").ReadOnly = True
        ServProd.Columns("Descrip").ReadOnly = True

        ServProd.Columns("CodItem").Width = 80
        ServProd.Columns("Descrip").Width = 310
        ServProd.Columns("CostAct").Width = 80
        ServProd.Columns("CostPro").Width = 80
        ServProd.Columns("CostAnt").Width = 80
        ServProd.Columns("Precio1").Width = AnchoPrecios
        ServProd.Columns("Precio2").Width = AnchoPrecios
        ServProd.Columns("Precio3").Width = AnchoPrecios
        ServProd.Columns("PrecioU1").Width = AnchoPreciosEmpaq
        ServProd.Columns("PrecioU2").Width = AnchoPreciosEmpaq
        ServProd.Columns("PrecioU3").Width = AnchoPreciosEmpaq

        ' Leaves no cell selected after binding.
        ServProd.ClearSelection()
    End Sub

    ''' <summary>
    ''' Service layout: a single cost column, headed "Costo", and Precio1 to Precio3 without
    ''' packaging prices. ActStyleDataG still reaches CostPro, CostAnt, PrecioU1 to PrecioU3 and
    ''' EsEmpaque by name, so the services listing must carry those columns even though they stay
    ''' hidden.
    ''' </summary>
    Sub VerGridServicios()
        Dim AnchoPrecios As Integer = 100
        ServProd.Columns("CodItem").HeaderText = "Codigo"
        ServProd.Columns("Descrip").HeaderText = "Descripción"
        ServProd.Columns("CostAct").HeaderText = "Costo"
        ServProd.Columns("Precio1").HeaderText = "Precio 1"
        ServProd.Columns("Precio2").HeaderText = "Precio 2"
        ServProd.Columns("Precio3").HeaderText = "Precio 3"

        ServProd.Columns("CostAct").DefaultCellStyle.Format = "##0.00##"
        ServProd.Columns("Precio1").DefaultCellStyle.Format = "##0.00##"
        ServProd.Columns("Precio2").DefaultCellStyle.Format = "##0.00##"
        ServProd.Columns("Precio3").DefaultCellStyle.Format = "##0.00##"

        Dim C2 As String
        For Each columna As DataGridViewColumn In ServProd.Columns
            C2 = columna.Name.ToString
            If C2 = "CodItem" Or C2 = "Descrip" Then
                columna.Visible = True
            Else
                columna.Visible = False
            End If
        Next

        If EsCostAct = 1 Then
            ServProd.Columns("CostAct").Visible = True
        Else
            ServProd.Columns("CostAct").Visible = False
        End If

        If EsPrecio1 = 1 Then
            ServProd.Columns("Precio1").Visible = True
        Else
            ServProd.Columns("Precio1").Visible = False
        End If

        If EsPrecio2 = 1 Then
            ServProd.Columns("Precio2").Visible = True
        Else
            ServProd.Columns("Precio2").Visible = False
        End If

        If EsPrecio3 = 1 Then
            ServProd.Columns("Precio3").Visible = True
        Else
            ServProd.Columns("Precio3").Visible = False
        End If

        ServProd.Columns("CodItem").ReadOnly = True
        ServProd.Columns("Descrip").ReadOnly = True
        ServProd.Columns("CodItem").Width = 80
        ServProd.Columns("Descrip").Width = 310
        ServProd.Columns("CostAct").Width = 80
        ServProd.Columns("Precio1").Width = AnchoPrecios
        ServProd.Columns("Precio2").Width = AnchoPrecios
        ServProd.Columns("Precio3").Width = AnchoPrecios

        ServProd.ClearSelection()
    End Sub

    Private FuentePrecios As Font
    ''' <summary>
    ''' Cost and price columns are drawn bold at 8 pt, smaller than the grid's 9 pt, in one font
    ''' made on the first call.
    ''' </summary>
    Private Sub ServProd_CellFormatting(sender As Object, e As DataGridViewCellFormattingEventArgs) Handles ServProd.CellFormatting
        ' The font is built once, from the family of the first cell style that reaches this
        ' handler. Every later formatting event reuses it instead of creating a new Font.
        Dim TamFuente As Integer = 8
        Dim CampoN As String = ServProd.Columns(e.ColumnIndex).Name.ToString
        If FuentePrecios Is Nothing Then FuentePrecios = New Font(e.CellStyle.Font.Name, TamFuente, FontStyle.Bold)
        ' Cost columns and the three main prices get the bold font. The packaging prices get the
        ' same font in the next check.
        If CampoN = "CostAct" Or CampoN = "CostPro" Or CampoN = "CostAnt" Or CampoN = "Precio1" Or CampoN = "Precio2" Or CampoN = "Precio3" Then
            e.CellStyle.Font = FuentePrecios
        End If
        If CampoN = "PrecioU1" Or CampoN = "PrecioU2" Or CampoN = "PrecioU3" Then
            e.CellStyle.Font = FuentePrecios
        End If

    End Sub

    ''' <summary>
    ''' Applies the row colours and read-only state again after a header click.
    ''' </summary>
    Private Sub ServProd_ColumnHeaderMouseClick(sender As Object, e As DataGridViewCellMouseEventArgs) Handles ServProd.ColumnHeaderMouseClick
        ActStyleDataG()
    End Sub

    ''' <summary>
    ''' The KeyPres calls chain the six increase boxes in the order TextBox1, 2, 3, 6, 7, 8, then
    ''' Button2, so the percentages for prices 1 to 3 come first, then the packaging ones, and the
    ''' last hop lands on the apply button.
    ''' </summary>
    Private Sub TextBox1_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox1.KeyPress
        KeyPres(TextBox1, e, TextBox2, 1)
    End Sub

    Private Sub TextBox2_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox2.KeyPress
        KeyPres(TextBox2, e, TextBox3, 1)
    End Sub

    Private Sub TextBox3_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox3.KeyPress
        KeyPres(TextBox3, e, TextBox6, 1)
    End Sub

    Private Sub TextBox4_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox4.KeyPress
        ' Enter is handled so the multiline supplier box never keeps a line break.
        If e.KeyChar = ControlChars.Cr Then
            e.Handled = True
            ' The filter uses the supplier text exactly as typed. The lookup in TextBox4_LostFocus
            ' runs only when focus then moves to TextBox5.
            FiltrarProdServ()
            TextBox5.Focus()
        End If
    End Sub

    Private Sub TextBox5_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox5.KeyPress
        If e.KeyChar = ControlChars.Cr Then
            e.Handled = True
            ' Enter runs the search, and the handled key adds no line break to the text.
            FiltrarProdServ()
        End If
    End Sub

    Private Sub TextBox6_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox6.KeyPress
        KeyPres(TextBox6, e, TextBox7, 1)
    End Sub

    Private Sub TextBox7_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox7.KeyPress
        KeyPres(TextBox7, e, TextBox8, 1)
    End Sub

    Private Sub TextBox8_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox8.KeyPress
        KeyPres(TextBox8, e, Button2, 1)
    End Sub

    ''' <summary>
    ''' An emptied increase box gets "0,00" back when it loses focus, so Button2 never passes an
    ''' empty string to CDec.
    ''' </summary>
    Private Sub TextBox1_LostFocus(sender As Object, e As EventArgs) Handles TextBox1.LostFocus
        If TextBox1.Text = "" Then
            TextBox1.Text = "0,00"
        End If
    End Sub
    Private Sub TextBox2_LostFocus(sender As Object, e As EventArgs) Handles TextBox2.LostFocus
        If TextBox2.Text = "" Then
            TextBox2.Text = "0,00"
        End If
    End Sub

    Private Sub TextBox3_LostFocus(sender As Object, e As EventArgs) Handles TextBox3.LostFocus
        If TextBox3.Text = "" Then
            TextBox3.Text = "0,00"
        End If
    End Sub

    ''' <summary>
    ''' Resolves what was typed into a supplier. The "*" wildcard becomes "%", the first row of
    ''' MostrarProveedores replaces the text with its CodProv and shows its name in Label18, and no
    ''' match clears both.
    ''' </summary>
    Private Sub TextBox4_LostFocus(sender As Object, e As EventArgs) Handles TextBox4.LostFocus
        Dim FiltroBusq As String = Replace(TextBox4.Text, "*", "%", , , CompareMethod.Binary)
        If TextBox4.Text <> "" Then
            Dim D1 As DataTable
            D1 = MostrarProveedores(FiltroBusq)
            If D1.Rows.Count > 0 Then
                TextBox4.Text = D1.Rows(0)("CodProv").ToString
                Label18.Text = D1.Rows(0)("Descrip").ToString
            Else
                TextBox4.Text = ""
                Label18.Text = ""
            End If
        Else
            TextBox4.Text = ""
            Label18.Text = ""
        End If
    End Sub

    Private Sub TextBox6_LostFocus(sender As Object, e As EventArgs) Handles TextBox6.LostFocus
        If TextBox6.Text = "" Then
            TextBox6.Text = "0,00"
        End If
    End Sub

    Private Sub TextBox7_LostFocus(sender As Object, e As EventArgs) Handles TextBox7.LostFocus
        If TextBox7.Text = "" Then
            TextBox7.Text = "0,00"
        End If
    End Sub

    Private Sub TextBox8_LostFocus(sender As Object, e As EventArgs) Handles TextBox8.LostFocus
        If TextBox8.Text = "" Then
            TextBox8.Text = "0,00"
        End If
    End Sub

    ''' <summary>
    ''' The arrow keys move through the six boxes as a 3×2 grid: TextBox1 to TextBox3 down the left
    ''' side, TextBox6 to TextBox8 down the right, with Right moving to the same row. Down from
    ''' TextBox3 continues to TextBox6, Up from TextBox6 returns to TextBox3, and TextBox8 has no
    ''' Down move.
    ''' </summary>
    Private Sub TextBox1_KeyDown(sender As Object, e As KeyEventArgs) Handles TextBox1.KeyDown
        If e.KeyValue = Keys.Right Then
            e.Handled = True
            TextBox6.Focus()
        ElseIf e.KeyValue = Keys.Down Then
            e.Handled = True
            TextBox2.Focus()
        End If
    End Sub

    Private Sub TextBox2_KeyDown(sender As Object, e As KeyEventArgs) Handles TextBox2.KeyDown
        If e.KeyValue = Keys.Up Then
            e.Handled = True
            TextBox1.Focus()
        ElseIf e.KeyValue = Keys.Right Then
            e.Handled = True
            TextBox7.Focus()
        ElseIf e.KeyValue = Keys.Down Then
            e.Handled = True
            TextBox3.Focus()
        End If
    End Sub

    Private Sub TextBox3_KeyDown(sender As Object, e As KeyEventArgs) Handles TextBox3.KeyDown
        If e.KeyValue = Keys.Up Then
            e.Handled = True
            TextBox2.Focus()
        ElseIf e.KeyValue = Keys.Right Then
            e.Handled = True
            TextBox8.Focus()
        ElseIf e.KeyValue = Keys.Down Then
            e.Handled = True
            TextBox6.Focus()
        End If
    End Sub

    Private Sub TextBox6_KeyDown(sender As Object, e As KeyEventArgs) Handles TextBox6.KeyDown
        If e.KeyValue = Keys.Left Then
            e.Handled = True
            TextBox1.Focus()
        ElseIf e.KeyValue = Keys.Up Then
            e.Handled = True
            TextBox3.Focus()
        ElseIf e.KeyValue = Keys.Down Then
            e.Handled = True
            TextBox7.Focus()
        End If
    End Sub

    Private Sub TextBox7_KeyDown(sender As Object, e As KeyEventArgs) Handles TextBox7.KeyDown
        If e.KeyValue = Keys.Left Then
            e.Handled = True
            TextBox2.Focus()
        ElseIf e.KeyValue = Keys.Up Then
            e.Handled = True
            TextBox6.Focus()
        ElseIf e.KeyValue = Keys.Down Then
            e.Handled = True
            TextBox8.Focus()
        End If
    End Sub

    Private Sub TextBox8_KeyDown(sender As Object, e As KeyEventArgs) Handles TextBox8.KeyDown
        If e.KeyValue = Keys.Left Then
            e.Handled = True
            TextBox3.Focus()
        ElseIf e.KeyValue = Keys.Up Then
            e.Handled = True
            TextBox7.Focus()
        End If
    End Sub

    ''' <summary>
    ''' First step of the hand-edit flow: shows only the rows the user changed and arms Button3 to
    ''' save them.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Try
            Dim tbl As DataTable = ServProd.DataSource
            ' DataTable.GetChanges returns Nothing when no row is Modified. The grid is then
            ' unbound, and ActStyleDataG fails on the missing columns, which ends in the Catch
            ' with the "no modifico" message and a reload of the listing. The current row's pending
            ' edit is committed first.
            ServProd.BindingContext(tbl).EndCurrentEdit()
            Dim tblMod As DataTable = tbl.GetChanges(DataRowState.Modified)
            ' The grid is bound to the table of modified rows only, so Button3 and
            ' CambiarPreciosProdServ work on just those rows. GroupBox1 is locked so no increase
            ' is mixed into the edit.
            ServProd.DataSource = tblMod
            Button3.Visible = True
            Button1.Visible = False
            GroupBox1.Enabled = False
            ActStyleDataG()
        Catch ex As Exception
            MsgBox("No modifico ningun precio", MsgBoxStyle.Exclamation)
            Button3.Visible = False
            Button1.Visible = True
            ' After the message the full listing is reloaded, which also restores the standard
            ' buttons through Prender.
            FiltrarProdServ()
        End Try
    End Sub

    ''' <summary>
    ''' First step of the increase flow. For each price level, an unchecked CheckBox means a
    ''' percentage increase and a checked one a fixed amount. Both apply to every row in the grid,
    ''' not only to the selected rows.
    ''' </summary>
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Dim TipoBase1 As String = ""
        Dim TipoBase2 As String = ""
        Dim TipoBase3 As String = ""
        ' TipoBase is only the "%" mark that the confirmation text shows after each percentage. It
        ' is not used in the calculation.
        If CheckBox1.Checked = False Then
            TipoBase1 = "%"
        End If
        If CheckBox2.Checked = False Then
            TipoBase2 = "%"
        End If
        If CheckBox3.Checked = False Then
            TipoBase3 = "%"
        End If
        ' The test compares text, so only the exact "0,00" counts as no change, and nothing
        ' happens unless at least one box holds something else.
        If TextBox1.Text <> "0,00" Or TextBox2.Text <> "0,00" Or TextBox3.Text <> "0,00" _
        Or TextBox6.Text <> "0,00" Or TextBox7.Text <> "0,00" Or TextBox8.Text <> "0,00" Then
            Beep()

            If MsgBox("Esta Seguro de Aumentar" & vbCr & _
                      "Precio 1: " & TextBox1.Text & " y " & TextBox6.Text & "  " & TipoBase1 & vbCr & _
                      "Precio 2: " & TextBox2.Text & " y " & TextBox7.Text & "  " & TipoBase2 & vbCr & _
                      "Precio 3: " & TextBox3.Text & " y " & TextBox8.Text & "  " & TipoBase3 & vbCr _
                      , MsgBoxStyle.Question + MsgBoxStyle.YesNo _
                      , "Cambio de Precios") = MsgBoxResult.Yes Then

                ' Current prices are read as Double through their text form, which the es-ES
                ' culture parses with a comma. The increases are parsed as Decimal.
                Dim montoNum1, montoNum2, montoNum3, montoNum6, montoNum7, montoNum8 As Double
                Dim Aumento1, Aumento2, Aumento3 As Decimal
                Dim Aumentod1, Aumentod2, Aumentod3 As Decimal
                For Each fila As DataGridViewRow In ServProd.Rows
                    montoNum1 = Convert.ToString(fila.Cells("Precio1").Value())
                    montoNum2 = Convert.ToString(fila.Cells("Precio2").Value())
                    montoNum3 = Convert.ToString(fila.Cells("Precio3").Value())
                    montoNum6 = Convert.ToString(fila.Cells("PrecioU1").Value())
                    montoNum7 = Convert.ToString(fila.Cells("PrecioU2").Value())
                    montoNum8 = Convert.ToString(fila.Cells("PrecioU3").Value())

                    ' A "." typed in an increase box is turned into "," first, so "2.5" is read as
                    ' 2,5 under es-ES.
                    Aumentod1 = CDec(Replace(TextBox6.Text, ".", ","))
                    Aumentod2 = CDec(Replace(TextBox7.Text, ".", ","))
                    Aumentod3 = CDec(Replace(TextBox8.Text, ".", ","))
                    Aumento1 = CDec(Replace(TextBox1.Text, ".", ","))
                    Aumento2 = CDec(Replace(TextBox2.Text, ".", ","))
                    Aumento3 = CDec(Replace(TextBox3.Text, ".", ","))

                    ' Percentage mode: a Precio1 of 100 with TextBox1 at 10 becomes 100 +
                    ' 100×10/100 = "110,00". The packaging price of the same row uses TextBox6
                    ' instead.
                    If CheckBox1.Checked = False Then
                        fila.Cells("Precio1").Value = Format(montoNum1 + (montoNum1 * CDbl(Aumento1) / 100), "####0.00")
                        fila.Cells("PrecioU1").Value = Format(montoNum6 + (montoNum6 * CDbl(Aumentod1) / 100), "####0.00")
                    Else
                        ' Fixed-amount mode adds the value directly: 100 with 10 gives "110,00".
                        ' Results are written as text with two decimals.
                        fila.Cells("Precio1").Value = Format(montoNum1 + CDbl(Aumento1), "####0.00")
                        fila.Cells("PrecioU1").Value = Format(montoNum6 + CDbl(Aumentod1), "####0.00")
                    End If

                    If CheckBox2.Checked = False Then
                        fila.Cells("Precio2").Value = Format(montoNum2 + (montoNum2 * CDbl(Aumento2) / 100), "####0.00")
                        fila.Cells("PrecioU2").Value = Format(montoNum7 + (montoNum7 * CDbl(Aumentod2) / 100), "####0.00")
                    Else
                        fila.Cells("Precio2").Value = Format(montoNum2 + CDbl(Aumento2), "####0.00")
                        fila.Cells("PrecioU2").Value = Format(montoNum7 + CDbl(Aumentod2), "####0.00")
                    End If

                    If CheckBox3.Checked = False Then
                        fila.Cells("Precio3").Value = Format(montoNum3 + (montoNum3 * CDbl(Aumento3) / 100), "####0.00")
                        fila.Cells("PrecioU3").Value = Format(montoNum8 + (montoNum8 * CDbl(Aumentod3) / 100), "####0.00")
                    Else
                        fila.Cells("Precio3").Value = Format(montoNum3 + CDbl(Aumento3), "####0.00")
                        fila.Cells("PrecioU3").Value = Format(montoNum8 + CDbl(Aumentod3), "####0.00")
                    End If
                Next
                ' The grid now holds the new prices. Button4 becomes the only way forward, and
                ' GroupBox2 is locked so the increase cannot be applied twice by accident.
                Button2.Visible = False
                Button4.Visible = True
                GroupBox2.Enabled = False
                Button4.Enabled = True
                ActStyleDataG()
            End If
        End If

        ' The inputs are always reset, including when the user answers No. Unchecking the boxes
        ' runs their CheckedChanged handlers, which only show the labels again and ask nothing.
        TextBox1.Text = "0,00"
        TextBox2.Text = "0,00"
        TextBox3.Text = "0,00"
        TextBox6.Text = "0,00"
        TextBox7.Text = "0,00"
        TextBox8.Text = "0,00"
        CheckBox1.Checked = False
        CheckBox2.Checked = False
        CheckBox3.Checked = False
    End Sub

    ''' <summary>
    ''' Dismisses the message panel after a finished or failed task and puts the screen back to its
    ''' starting state without querying again.
    ''' </summary>
    Private Sub BtnAcep1_Click(sender As Object, e As EventArgs) Handles BtnAcep1.Click
        Prender()
        Limpiar()
    End Sub

    ''' <summary>
    ''' Saves the hand-edited rows now shown in the grid. A result whose first word is "Error" keeps
    ''' Panel1 on screen with its message, and only a successful save goes on to the email.
    ''' </summary>
    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        Dim res, CorreoE As String
        res = ""
        CorreoE = ""
        Beep()
        If MsgBox("Esta Seguro de cambiar los montos de los items seleccionados?", MsgBoxStyle.Question + MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
            Apagar()
            ' CambiarPreciosProdServ receives the grid and the panel widgets, so it reads the rows
            ' to save from ServProd and reports progress and errors on Panel1.
            res = CambiarPreciosProdServ(ProdServ.EsServ, ServProd, Panel1, ProgressBar1, Texto1, Texto2, Texto3, BtnAcep1)
            If Split(res, " ")(0) = "Error" Then
                CentrarPanel(Panel1, Me)
            Else
                CorreoE = EnviarCorreoPrecioMProd()
                ' A failed mail leaves its message on Panel1, and BtnAcep1 then resets the screen.
                If Split(CorreoE, " ")(0) = "Error" Then
                    CentrarPanel(Panel1, Me)
                Else
                    Prender()
                    Limpiar()
                End If
            End If
            ' NroCtrolZ goes back to 0 so Button7 starts again from the first entry that
            ' MostrarNroDControlZ returns. The audit entry is written whether the save and the
            ' mail succeeded or not, with both results in its text.
            NroCtrolZ = 0
            Resultado = "Modificado precios de productos" & vbNewLine & res & vbNewLine & CorreoE
            RegistroAudi()
        End If
    End Sub

    ''' <summary>
    ''' Same steps as Button3, used after Button2 has applied an increase to the grid. Only the
    ''' audit text differs.
    ''' </summary>
    Private Sub Button4_Click(sender As Object, e As EventArgs) Handles Button4.Click
        Dim res, CorreoE As String
        res = ""
        CorreoE = ""
        Beep()
        If MsgBox("Esta Seguro de cambiar los montos de los items seleccionados?", MsgBoxStyle.Question + MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
            Apagar()
            res = CambiarPreciosProdServ(ProdServ.EsServ, ServProd, Panel1, ProgressBar1, Texto1, Texto2, Texto3, BtnAcep1)
            If Split(res, " ")(0) = "Error" Then
                CentrarPanel(Panel1, Me)
            Else
                CorreoE = EnviarCorreoPrecioMProd()
                ' A failed mail leaves its message on Panel1, and BtnAcep1 then resets the screen.
                If Split(CorreoE, " ")(0) = "Error" Then
                    CentrarPanel(Panel1, Me)
                Else
                    Prender()
                    Limpiar()
                End If
            End If
            NroCtrolZ = 0
            Resultado = "Modificado precios masivos de productos" & vbNewLine & res & vbNewLine & CorreoE
            RegistroAudi()
        End If
    End Sub

    ''' <summary>
    ''' Opens the Form25 picker. BotonPres tells it which list to show, FiltroBusq passes the typed
    ''' text, and Seleccion comes back as "code|name", which fills TextBox4 and Label18.
    ''' </summary>
    Private Sub Button5_Click(sender As Object, e As EventArgs) Handles Button5.Click
        BotonPres = "Proveedores"
        FiltroBusq = TextBox4.Text
        Form25.ShowDialog()
        Form25.Close()
        BotonPres = ""

        If Seleccion <> "" Then
            Dim D() As String = Split(Seleccion, "|")
            TextBox4.Text = D(0)
            Label18.Text = D(1)
        End If

        FiltrarProdServ()
        ' Seleccion is emptied so the next dialog does not reuse a stale choice.
        Seleccion = ""
    End Sub

    ''' <summary>
    ''' Exports the current grid to Excel. ExportarExcel reports failure through the global
    ''' MsgError, and a non-empty value is rethrown so the Catch shows it on Panel1 with BtnAcep1 to
    ''' dismiss it.
    ''' </summary>
    Private Sub Button6_Click(sender As Object, e As EventArgs) Handles Button6.Click
        Try
            If ServProd.Rows.Count > 0 Then
                Dim RutExcel As String = ""
                With SaveFileDialog1
                    .FileName = "Precios masivos de " & ComboBox1.Text & ".xlsx"
                    .Filter = "Excel|*.xlsx;*.xlsx|xlsx|*.xlsx|xls|*.xls"
                End With

                If SaveFileDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
                    RutExcel = SaveFileDialog1.FileName
                    ExportarExcel(ServProd, RutExcel, Me, Panel1, Texto1, Texto2, Texto3, ProgressBar1, BtnAcep1)

                    If MsgError <> Nothing Then
                        Throw New ArgumentException(MsgError)
                    End If
                    Prender()
                End If
            End If
        Catch ex As Exception
            Panel1.Visible = True
            BtnAcep1.Visible = True
            Texto3.Text = ex.Message
            Texto3.Refresh()
            CentrarPanel(Panel1, Me)
        End Try
    End Sub

    ''' <summary>
    ''' Steps through the entries from MostrarNroDControlZ for this module and type. With three
    ''' entries and NroCtrolZ at 0, a click runs CtrolZ on entry 0 and leaves the counter at 1.
    ''' After the third click Button7 is disabled.
    ''' </summary>
    Private Sub Button7_Click(sender As Object, e As EventArgs) Handles Button7.Click
        Dim D As DataTable
        Dim NumD As String

        ' The list is queried again on every click, so the index only refers to the same entry
        ' while the query returns the same rows in the same order.
        D = MostrarNroDControlZ(CodMod, ProdServ.EsServ)
        NumD = ""

        CantRe = D.Rows.Count
        If NroCtrolZ < CantRe Then
            NumD = D.Rows(NroCtrolZ)("NumeroD").ToString
            NroCtrolZ = NroCtrolZ + 1
            CtrolZ(CodMod, NumD, ProdServ.EsServ)
            FiltrarProdServ()
            Button8.Enabled = True
            If NroCtrolZ = CantRe Then
                Button7.Enabled = False
            End If
        End If
    End Sub

    ''' <summary>
    ''' Reverses the last step of Button7: the counter goes down first, then CtrolY runs on that
    ''' same entry. From 1, a click applies CtrolY to entry 0 and disables Button8.
    ''' </summary>
    Private Sub Button8_Click(sender As Object, e As EventArgs) Handles Button8.Click
        Dim D As DataTable
        Dim NumD As String
        D = MostrarNroDControlZ(CodMod, ProdServ.EsServ)
        NumD = ""

        If NroCtrolZ > 0 Then
            NroCtrolZ = NroCtrolZ - 1
            NumD = D.Rows(NroCtrolZ)("NumeroD").ToString
            CtrolY(CodMod, NumD, ProdServ.EsServ)
            FiltrarProdServ()
            Button7.Enabled = True
            If NroCtrolZ <= 0 Then
                Button8.Enabled = False
            End If
        End If
    End Sub

    ''' <summary>
    ''' Asks before opening the download in the default handler. Any failure in starting it is
    ''' swallowed with no message.
    ''' </summary>
    Private Sub Button9_Click(sender As Object, e As EventArgs) Handles Button9.Click
        Try
            Beep()
            If MsgBox("Quiere descargar el complemento AccessDatabaseEngine_2007_X64 ?", MsgBoxStyle.Question + MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                Process.Start("http://www.descargas.example/file/AccessDatabaseEngine_2007_X64.exe")
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Level 1 users go straight in. Anyone else must pass the Form8 dialog, which sets ConAcceso.
    ''' With access, Form16 opens and the grid reloads afterwards.
    ''' </summary>
    Private Sub Button10_Click(sender As Object, e As EventArgs) Handles Button10.Click
        If My.Settings.CodNivl = 1 Then
            ConAcceso = 1
        Else
            Form8.ShowDialog()
            Form8.Close()
        End If
        If ConAcceso = 1 Then
            Form16.ShowDialog()
            Form16.Close()
            FiltrarProdServ()
        End If
        ' Access is reset after each use, so the next click asks again.
        ConAcceso = 0
    End Sub

    Private Sub PictureBox2_Click(sender As Object, e As EventArgs) Handles PictureBox2.Click
        FiltrarProdServ()
    End Sub

    ''' <summary>
    ''' Converts a typed amount to the amount without tax that the grid stores. With RadioButton1
    ''' checked the amount is kept as it is. Otherwise it is treated as including tax: 116 at 16%
    ''' gives 116/1,16 = 100,00, and exempt rows use 0% and keep 116.
    ''' </summary>
    Private Function MontoConSinImp(ByRef Monto As Decimal, Porc_MtoTax As Decimal, EsExento As Integer) As Decimal
        MontoConSinImp = 0
        Dim EsSinIv As Integer = IIf(RadioButton1.Checked = True, 1, 0)
        Dim Impuesto As Decimal
        If EsExento = 1 Then
            Impuesto = 0
        Else
            Impuesto = Porc_MtoTax
        End If

        If EsSinIv = 1 Then
            MontoConSinImp = Monto
        Else
            ' Format rounds to two decimals as text, and the assignment converts it back to
            ' Decimal through the es-ES culture.
            MontoConSinImp = Format(Monto / (1 + (Impuesto / 100)), "####0.00")
        End If

        Return MontoConSinImp
    End Function

    ''' <summary>
    ''' Checking the box switches price 1 to fixed-amount mode after a confirmation. Answering No
    ''' unchecks it, which runs this handler again through its else branch. Label11 is visible only
    ''' in percentage mode.
    ''' </summary>
    Private Sub CheckBox1_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox1.CheckedChanged
        If CheckBox1.Checked = True Then
            If MsgBox("Esta Seguro de aumentar por Monto", MsgBoxStyle.Question + MsgBoxStyle.YesNo) = MsgBoxResult.No Then
                CheckBox1.Checked = False
            Else
                Label11.Visible = False
            End If
        Else
            Label11.Visible = True
        End If
    End Sub

    ''' <summary>
    ''' Same confirmation and label switch for price 2.
    ''' </summary>
    Private Sub CheckBox2_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox2.CheckedChanged
        If CheckBox2.Checked = True Then
            If MsgBox("Esta Seguro de aumentar por Monto", MsgBoxStyle.Question + MsgBoxStyle.YesNo) = MsgBoxResult.No Then
                CheckBox2.Checked = False
            Else
                Label12.Visible = False
            End If
        Else
            Label12.Visible = True
        End If
    End Sub

    ''' <summary>
    ''' Same confirmation and label switch for price 3.
    ''' </summary>
    Private Sub CheckBox3_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox3.CheckedChanged
        If CheckBox3.Checked = True Then
            If MsgBox("Esta Seguro de aumentar por Monto", MsgBoxStyle.Question + MsgBoxStyle.YesNo) = MsgBoxResult.No Then
                CheckBox3.Checked = False
            Else
                Label13.Visible = False
            End If
        Else
            Label13.Visible = True
        End If
    End Sub

    Private Sub ServProd_EditingControlShowing(sender As Object, e As DataGridViewEditingControlShowingEventArgs) Handles ServProd.EditingControlShowing
        ' The cast assumes every editable column uses a text box editing control. The grid reuses
        ' that box, so the handler is taken off before it is added again.
        Dim CajaTexto As TextBox = CType(e.Control, TextBox)
        RemoveHandler CajaTexto.KeyPress, AddressOf Validar_Keypress
        AddHandler CajaTexto.KeyPress, AddressOf Validar_Keypress
    End Sub
    ''' <summary>
    ''' Filters keys typed into a grid cell. Both "." and "," are entered as ",", while letra keeps
    ''' the original key. Digits, Backspace and a first separator are accepted, and And binds
    ''' tighter than Or, so the "no comma yet" test applies only to the separator.
    ''' </summary>
    Private Sub Validar_Keypress(sender As Object, e As KeyPressEventArgs)
        Dim letra As Char = e.KeyChar
        Dim Cajon As TextBox = CType(sender, TextBox)
        If e.KeyChar = "." Or e.KeyChar = "," Then
            e.KeyChar = ","
        End If
        ' With "12" in the cell, "." is accepted and appears as ",". With "12,5", a further "." or
        ' "," is rejected.
        If Char.IsNumber(letra) Or letra = ControlChars.Back Or letra = "." And Not Cajon.Text.Contains(",") Then
            e.Handled = False
        Else
            If Char.IsNumber(letra) Or letra = ControlChars.Back Or letra = "," And Not Cajon.Text.Contains(",") Then
                e.Handled = False
            Else
                e.Handled = True
            End If
        End If
        ' PosComa is the position of the first comma, counted from the end of the text. For
        ' "12,3456" the reversed text is "6543,21" and the comma is at 5, so the next key press
        ' clears the box. "12,345" gives 4 and is kept. The check sees the text before the pressed
        ' key is added.
        Dim PosComa As Integer
        If InStr(1, Cajon.Text, ",", CompareMethod.Binary) > 0 Then
            PosComa = InStrRev(StrReverse(Cajon.Text), ",", , CompareMethod.Binary)
        End If
        ' The length limit is set again on every key press because the editing box is shared
        ' between cells.
        Cajon.MaxLength = 15
        If PosComa > 4 Then
            Cajon.Text = ""
        End If
    End Sub
    ''' <summary>
    ''' Normalises a cell after editing. Empty becomes "0,00", then the value goes through
    ''' MontoConSinImp with the row's hidden MtoTax and EsExento. Typing 116 on a 16% row in "con
    ''' impuesto" mode stores "100,00".
    ''' </summary>
    Private Sub ServProd_CellEndEdit(sender As Object, e As DataGridViewCellEventArgs) Handles ServProd.CellEndEdit
        Try
            Dim Fila As DataGridViewRow = ServProd.CurrentRow
            If Fila.Cells(e.ColumnIndex).FormattedValue = "" Then
                Fila.Cells(e.ColumnIndex).Value = "0,00"
            End If
            Dim NueCost As Double = Convert.ToDecimal(Fila.Cells(e.ColumnIndex).Value)
            Dim MtoTax As Decimal = Fila.Cells("MtoTax").FormattedValue
            Dim EsExento As Integer = Fila.Cells("EsExento").FormattedValue
            Dim NuevoCostoSSImp As Decimal
            NuevoCostoSSImp = MontoConSinImp(NueCost, MtoTax, EsExento)
            ' "####0.00##" keeps up to four decimals, matching the column display format.
            Fila.Cells(e.ColumnIndex).Value = Format(NuevoCostoSSImp, "####0.00##")
            ' Once a cell has been edited, GroupBox1 is locked so the increase inputs are not used
            ' on half-edited data. FiltrarProdServ unlocks it. A conversion failure ends in the
            ' empty Catch and leaves the cell as typed.
            GroupBox1.Enabled = False
        Catch ex As Exception

        End Try
    End Sub

    Private Sub ServProd_KeyDown(sender As Object, e As KeyEventArgs) Handles ServProd.KeyDown
    End Sub

    ''' <summary>
    ''' Closing this form brings Form11 back into view.
    ''' </summary>
    Private Sub Form14_Closing(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        Form11.Show()
    End Sub

    ''' <summary>
    ''' Clears the search and the inputs and reloads the full listing.
    ''' </summary>
    Private Sub PictureBox3_Click(sender As Object, e As EventArgs) Handles PictureBox3.Click
        TextBox5.Text = ""
        TextBox5.Focus()
        Limpiar()
        FiltrarProdServ()
        GroupBox2.Enabled = True
    End Sub

    Private Sub PictureBox4_Click(sender As Object, e As EventArgs) Handles PictureBox4.Click
        TextBox5.Text = ""
        TextBox5.Focus()
        Limpiar()
        FiltrarProdServ()
        GroupBox1.Enabled = True
    End Sub

    ''' <summary>
    ''' Mails the price change report. Sender settings come from MostrarConfEmailSaint and
    ''' EmailSaint, recipients from the first row of MostrarEmail. With no recipient configured it
    ''' returns "" and sends nothing. Every failure returns text starting with "Error", which
    ''' Button3 and Button4 test by its first word.
    ''' </summary>
    Private Function EnviarCorreoPrecioMProd() As String
        Try
            Dim Result As String = ""

            MostrarConfEmailSaint()
            Dim D1 As DataTable = MostrarEmail()
            Dim ArchivoPDF, NombreRPT As String
            NombreRPT = ""
            If D1.Rows.Count > 0 Then
                Email_Installer.Destinatario = D1.Rows(0)("Email").ToString
                Email_Installer.CC1 = D1.Rows(0)("CC1").ToString
                Email_Installer.CC2 = D1.Rows(0)("CC2").ToString
                Email_Installer.CO1 = D1.Rows(0)("CO1").ToString
                Email_Installer.CO2 = D1.Rows(0)("CO2").ToString
            End If
            ' ValidarCampo_Mail returns "1" for a valid address. Both addresses are checked here,
            ' but a failure only matters once a recipient exists.
            Dim ExisConSmt As String = Email_Installer.ValidarCampo_Mail(LCase(EmailSaint.Email))
            Dim ExisConSmtCo As String = Email_Installer.ValidarCampo_Mail(LCase(Email_Installer.Destinatario))
            ' Any empty sender setting stops the mail before a report is built.
            If EmailSaint.Email = "" Or EmailSaint.Password = "" Or EmailSaint.Puerto = "" Or EmailSaint.Host = "" Or EmailSaint.Titulo = "" Then
                Throw New ArgumentException("Debe revisar configuración de correo")
            End If
            If Email_Installer.Destinatario <> "" Then
                If ExisConSmt <> "1" Then
                    Throw New ArgumentException("Correo de remitente1 no valido")
                End If
                If ExisConSmtCo <> "1" Then
                    Throw New ArgumentException("Correo de remitente2 no valido")
                End If

                BtnAcep1.Visible = False
                Texto3.Text = "Revisando datos de correo espere por favor . . ."
                Texto3.Refresh()
                ' The report name depends on the type, and the PDF name adds ControlZ.NumeroD, so
                ' each saved change gets its own file.
                If ProdServ.EsServ = 1 Then
                    NombreRPT = "CAMBIO PRECIOS SERV TELREVEX"
                Else
                    NombreRPT = "CAMBIO PRECIOS PROD TELREVEX"
                End If
                ArchivoPDF = RutReportEmail & NombreRPT & " Nro " & ControlZ.NumeroD & ".pdf"

                ' The folder is created if missing. Every PDF already in it is deleted, not only
                ' older copies of this report.
                My.Computer.FileSystem.CreateDirectory(RutReportEmail)
                Dim GetFiles() As String = IO.Directory.GetFiles(RutReportEmail, "*.pdf")
                For Each FileName As String In GetFiles
                    File.Delete(FileName)
                Next

                ' The three lists line up one to one: the parameter names :USER, :ESTACION, CodMod
                ' and NumeroD, their quoted values, and an "=" operator for each.
                ImprimirRPT("2", NombreRPT, ArchivoPDF, "1", ":USER,:ESTACION,CodMod,NumeroD" _
                            , "'" & My.Settings.CodUsua & "','" & Estacion & "','" & "2" & "','" & ControlZ.NumeroD & "'" _
                            , "=,=,=,=", "PDF")

                CUERPO = "Se a realizado un cambio de precios en la empresa: " & My.Settings.EmpAct
                Texto3.Refresh()
                Texto3.Text = "Enviando email..."
                Enviar_Correo(Email_Installer.Destinatario, Email_Installer.CC1, Email_Installer.CC2, Email_Installer.CO1, Email_Installer.CO2,
                              "Cambio de precios", CUERPO, ArchivoPDF)
                ' Enviar_Correo leaves "1" in RespCorreo on success. Any other value is thrown as
                ' the error message, and the PDFs are removed only after a successful send.
                If RespCorreo = "1" Then
                    Texto3.Refresh()
                    Texto3.Text = "Email Enviado Con exito"
                    Dim GetFiles2() As String = IO.Directory.GetFiles(RutReportEmail, "*.pdf")
                    For Each FileName As String In GetFiles2
                        File.Delete(FileName)
                    Next
                Else
                    Throw New ArgumentException(RespCorreo)
                End If
                Prender()
                Result = "Email Enviado Con exito"
            End If
            Return Result

        Catch ex As Exception
            BtnAcep1.Visible = True
            Texto3.Refresh()
            Texto3.Text = "Error Enviado email" & vbNewLine & ex.Message
            Return "Error Enviado email" & vbNewLine & ex.Message
        End Try
    End Function

    Private Sub Texto3_SizeChanged(sender As Object, e As EventArgs) Handles Texto3.SizeChanged
        ' Keeps NH equal to Texto3's current height whenever the message box resizes.
        NH = Texto3.Size.Height
    End Sub

    ''' <summary>
    ''' Imports prices from an Excel file: ImportarExcel reads it into a table, the grid is rebound
    ''' and laid out for the current type, and AgregarDatosExcel adds the listed items and copies
    ''' their amounts into the grid.
    ''' </summary>
    Private Sub Button13_Click(sender As Object, e As EventArgs) Handles Button13.Click
        Try
            ' Reset clears settings left by an earlier use of the dialog before the name and
            ' filter are set again.
            OpenFileDialog1.Reset()
            With OpenFileDialog1
                .Multiselect = False
                .FileName = "Precios masivos de " & ComboBox1.Text & ".xlsx"
                .Filter = "Archivo Excel|*.xlsx;*.xls;*.xlsm|Excel xlsx|*.xlsx|Excel xls|*.xls|Excel xlsm|*.xlsm"
            End With
            If OpenFileDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
                Dim RutExcel As String = OpenFileDialog1.FileName
                Dim DT As New DataTable
                DT = ImportarExcel(RutExcel, Me, Panel1, ProgressBar1, Texto1, Texto2, Texto3)

                ' ImportarExcel, like ExportarExcel, reports failure through MsgError, and a
                ' non-empty value is rethrown so the Catch shows it on Panel1.
                If MsgError <> Nothing Then
                    Throw New ArgumentException(MsgError)
                End If
                Dim EsExist As Integer
                If Existe.Value = True Then
                    EsExist = 1
                Else
                    EsExist = 0
                End If
                ' Rebinds with empty filters before the file's rows are appended. The grid is
                ' restyled first, so header matching sees the headers Button6 exports.
                ServProd.DataSource = MostrarProdServMasivo("", "", "", ProdServ.EsServ, EsExist, True)

                If ProdServ.EsServ = "0" Then
                    VerGridProductos()
                Else
                    VerGridServicios()
                End If

                MsgError = AgregarDatosExcel(DT)

                If MsgError <> Nothing Then
                    Throw New ArgumentException(MsgError)
                End If
                ActStyleDataG()
                Prender()
            End If
        Catch ex As Exception
            Panel1.Visible = True
            BtnAcep1.Visible = True
            Texto3.Text = "Error" & vbNewLine & ex.Message
            Texto3.Refresh()
            CentrarPanel(Panel1, Me)
        End Try
    End Sub

    ''' <summary>
    ''' Runs in two passes over the Excel table. First, each "Codigo" value is looked up in the full
    ''' listing of the type and its row is appended to the grid's table. Then each Excel column
    ''' whose trimmed name equals a grid header writes its value into every grid row with that code.
    ''' The sheet must have "Codigo" and "Descripción" columns.
    ''' </summary>
    Function AgregarDatosExcel(ByVal DT As DataTable) As String
        Try
            Dim IdTaxG As String = ""
            Dim CodExcel As String = ""
            Dim Desc As String = ""
            Dim CodGrid As String = ""
            Dim ColExcel As String = ""
            Dim DTProdServ As New DataTable
            Dim CostoImp As String
            Dim MontoExcel As Decimal = 0

            Panel1.Visible = True

            Texto1.Text = ""
            Texto2.Text = "0%"
            Texto3.Text = "Cargando Información espere por favor . . ."
            CentrarPanel(Panel1, Me)
            Dim Filas As Integer = DT.Rows.Count
            Dim Total As Integer = 0
            Dim Contador As Integer = 0
            ProgressBar1.Minimum = 0
            ProgressBar1.Maximum = Filas
            ProgressBar1.Value = 0

            ' The lookup table is unfiltered (empty text, supplier and instance, stock flag 0), so
            ' items outside the current filters can still be imported.
            DTProdServ = MostrarProdServMasivo("", "", "", ProdServ.EsServ, 0, False)
            For Each col As DataColumn In DT.Columns
                ColExcel = Trim(col.ColumnName.ToString)
                If ColExcel = "Codigo" Then
                    For Each fil As DataRow In DT.Rows
                        ProgressBar1.Value = Contador
                        CodExcel = fil(ColExcel).ToString

                        For Each fila As DataRow In DTProdServ.Rows
                            IdTaxG = fila("CodItem").ToString
                            ' Every matching row is appended, so a code listed twice in the file
                            ' is added to the grid twice.
                            If CodExcel = IdTaxG Then
                                CType(Me.ServProd.DataSource, DataTable).ImportRow(fila)
                            End If
                        Next

                        Contador = Contador + 1
                        Texto1.Refresh()
                        Texto2.Refresh()
                        ' The progress is a whole percentage: with 4 rows, the first row done
                        ' gives CInt(100/4×1) = 25. An empty file never enters the loops, so Filas
                        ' 0 is never divided by.
                        Total = CInt(100 / Filas * Contador)
                        Texto1.Text = fil("Descripción").ToString
                        Texto2.Text = Total & "%  Completado"
                    Next
                End If
            Next

            Contador = 0
            For Each fil As DataRow In DT.Rows
                ProgressBar1.Value = Contador
                For Each col As DataColumn In DT.Columns
                    ColExcel = Trim(col.ColumnName.ToString)
                    For Each columna As DataGridViewColumn In ServProd.Columns
                        Desc = Trim(columna.HeaderText.ToString)
                        IdTaxG = Trim(columna.Name.ToString)
                        ' Matching uses HeaderText as it stands when this runs, not the column
                        ' Name: the headers VerGridProductos/VerGridServicios set.
                        If ColExcel = Desc Then
                            ' Code and description are keys, not amounts, so they are never
                            ' written back. Hidden columns keep their headers, so an Excel column
                            ' named after a hidden cost is still imported.
                            If Desc <> "Codigo" And Desc <> "Descripción" Then
                                CodExcel = fil("Codigo").ToString
                                For Each fila As DataGridViewRow In ServProd.Rows
                                    CodGrid = fila.Cells("CodItem").FormattedValue
                                    If CodExcel = CodGrid Then
                                        ' A blank Excel cell counts as 0 and sets the price to
                                        ' zero.
                                        CostoImp = If(Trim(fil(ColExcel).ToString) = "", 0, fil(ColExcel))

                                        ' A value that is not a number leaves the grid cell as it was.
                                        If IsNumeric(CostoImp) Then
                                            MontoExcel = CostoImp
                                            fila.Cells(IdTaxG).Value = MontoExcel
                                        End If
                                    End If
                                Next
                            End If
                        End If
                    Next
                Next
                Contador = Contador + 1
                Texto1.Refresh()
                Texto2.Refresh()
                Total = CInt(100 / Filas * Contador)
                Texto1.Text = fil("Descripción").ToString
                Texto2.Text = Total & "%  Completado"
            Next

            Panel1.Visible = False
            Return ""
        Catch ex As Exception
            BtnAcep1.Visible = True
            Return "Error Cargando datos en Grid" & vbNewLine & ex.Message
        End Try
    End Function

    ''' <summary>
    ''' Colours cost and price cells Linen. The packaging prices become editable and Bisque only on
    ''' rows with EsEmpaque "1". Other rows get white text and read-only packaging cells. Every
    ''' column is reached by name, so a grid without these columns throws here.
    ''' </summary>
    Sub ActStyleDataG()
        ServProd.Columns("CodItem").ReadOnly = True
        ServProd.Columns("Descrip").ReadOnly = True
        Dim Fila As DataGridViewRow
        For i As Integer = 0 To ServProd.Rows.Count - 1
            Fila = ServProd.Rows(i)
            Fila.Cells("CostAct").Style.BackColor = Color.Linen
            Fila.Cells("CostPro").Style.BackColor = Color.Linen
            Fila.Cells("CostAnt").Style.BackColor = Color.Linen
            Fila.Cells("Precio1").Style.BackColor = Color.Linen
            Fila.Cells("Precio2").Style.BackColor = Color.Linen
            Fila.Cells("Precio3").Style.BackColor = Color.Linen
            If Fila.Cells("EsEmpaque").Value.ToString = "1" Then
                Fila.Cells("PrecioU1").ReadOnly = False
                Fila.Cells("PrecioU2").ReadOnly = False
                Fila.Cells("PrecioU3").ReadOnly = False
                Fila.Cells("PrecioU1").Style.BackColor = Color.Bisque
                Fila.Cells("PrecioU2").Style.BackColor = Color.Bisque
                Fila.Cells("PrecioU3").Style.BackColor = Color.Bisque
            Else
                Fila.Cells("PrecioU1").Style.ForeColor = Color.White
                Fila.Cells("PrecioU2").Style.ForeColor = Color.White
                Fila.Cells("PrecioU3").Style.ForeColor = Color.White

                Fila.Cells("PrecioU1").ReadOnly = True
                Fila.Cells("PrecioU2").ReadOnly = True
                Fila.Cells("PrecioU3").ReadOnly = True
            End If
        Next
    End Sub

    ''' <summary>
    ''' Writes one audit entry for this module. Each Propiedades instance carries a single field,
    ''' and the case text is "Mod:. " followed by Resultado, so the caller must set Resultado first,
    ''' as Button3 and Button4 do.
    ''' </summary>
    Sub RegistroAudi()
        Dim NumDoc As New Propiedades
        Dim NumRe As New Propiedades
        Dim Usu As New Propiedades
        Dim Casos As New Propiedades
        Dim DocN As New Propiedades
        Dim DocD As New Propiedades

        DocN.Modulo = "Precios Masivos"
        Usu.Usuario = My.Settings.CodUsua
        NumDoc.NumeroD = "N/A"
        NumRe.NumeroN = "N/A"

        TipoReg = "Mod:."

        ' CadSQL prepares the combined text before it is stored.
        Casos.Caso = CadSQL(TipoReg & " " & Resultado)

        InsertarRegAudi(Usu, Casos, NumDoc, NumRe, DocN)
    End Sub

    ''' <summary>
    ''' Builds a right-click menu only on editable amount cells: costs, the three prices, and the
    ''' packaging prices when the row has EsEmpaque "1". The parentheses make the EsEmpaque test
    ''' apply only to the packaging columns. Header clicks (row -1) are ignored.
    ''' </summary>
    Private Sub ServProd_CellMouseDown(sender As Object, e As DataGridViewCellMouseEventArgs) Handles ServProd.CellMouseDown
        Dim Fila As Integer = e.RowIndex
        Dim Columna As Integer = e.ColumnIndex
        If Fila >= 0 Then
            Dim CampoN As String = ServProd.Columns(Columna).Name.ToString
            Dim EsEmp As String = ServProd.Rows(Fila).Cells("EsEmpaque").FormattedValue
            If CampoN = "CostAct" Or CampoN = "CostPro" Or CampoN = "CostAnt" Or CampoN = "Precio1" Or CampoN = "Precio2" Or CampoN = "Precio3" Or (CampoN = "PrecioU1" Or CampoN = "PrecioU2" Or CampoN = "PrecioU3") And EsEmp = "1" Then
                If e.Button.ToString = "Right" Then
                    ' The clicked cell becomes CurrentCell because the replicate handlers read the
                    ' row, column and amount from CurrentCell.
                    ServProd.CurrentCell = ServProd.Item(Columna, Fila)
                    Dim context As New ContextMenuStrip
                    Dim RTodos As New ToolStripMenuItem
                    Dim RAbajo As New ToolStripMenuItem
                    Dim RArrib As New ToolStripMenuItem

                    RTodos.Text = "Replicar Monto a Toda la columna"
                    RAbajo.Text = "Replicar Monto Hacia Abajo"
                    RArrib.Text = "Replicar Monto Hacia Arriba"

                    context.Items.Add(RTodos)
                    context.Items.Add(RAbajo)
                    context.Items.Add(RArrib)

                    RTodos.Image = ImageList1.Images(0)
                    RAbajo.Image = ImageList1.Images(1)
                    RArrib.Image = ImageList1.Images(2)

                    ' The previous menu is disposed before it is replaced, so each right-click
                    ' creates a fresh menu and handlers from earlier menus do not pile up.
                    ServProd.ContextMenuStrip?.Dispose()
                    ServProd.ContextMenuStrip = context

                    AddHandler RTodos.Click, AddressOf RTodos_Click
                    AddHandler RAbajo.Click, AddressOf RAbajo_Click
                    AddHandler RArrib.Click, AddressOf RArrib_Click
                End If
            Else
                ' Pressing any button on a non-amount column removes the menu, so right-clicking
                ' the code or the description shows nothing.
                ServProd.ContextMenuStrip?.Dispose()
                ServProd.ContextMenuStrip = Nothing
            End If
        End If
    End Sub

    Private Sub RTodos_Click(sender As Object, e As EventArgs)
        Dim FilaEnt As Integer = ServProd.CurrentCell.RowIndex
        Dim ColumEnt As Integer = ServProd.CurrentCell.ColumnIndex
        ' Each target row runs its own MontoConSinImp. With "con impuesto", 116 copied to a 16%
        ' row gives 100,00, while an exempt row gets 116. The clicked cell holds its amount without
        ' tax, so with "con impuesto" its own row's tax is put back first.
        Dim Monto As Decimal = ServProd(ColumEnt, FilaEnt).FormattedValue
        If Not RadioButton1.Checked And ServProd.Rows(FilaEnt).Cells("EsExento").FormattedValue <> 1 Then Monto = Monto * (1 + ServProd.Rows(FilaEnt).Cells("MtoTax").FormattedValue / 100)
        ' Every row is written, the clicked row included, which passes its own amount through
        ' MontoConSinImp again.
        For x As Integer = 0 To ServProd.RowCount - 1
            Dim MtoTax As Decimal = ServProd.Rows(x).Cells("MtoTax").FormattedValue
            Dim EsExe As Integer = ServProd.Rows(x).Cells("EsExento").FormattedValue
            ServProd.Rows(x).Cells(ColumEnt).Value = Format(MontoConSinImp(Monto, MtoTax, EsExe), "####0.00##")
        Next
    End Sub

    ''' <summary>
    ''' Copies the clicked amount from the clicked row to the last row inclusive. The tax handling
    ''' and the per-row conversion are the same as in RTodos_Click.
    ''' </summary>
    Private Sub RAbajo_Click(sender As Object, e As EventArgs)

        Dim FilaEnt As Integer = ServProd.CurrentCell.RowIndex
        Dim ColumEnt As Integer = ServProd.CurrentCell.ColumnIndex
        Dim Monto As Decimal = ServProd(ColumEnt, FilaEnt).FormattedValue
        If Not RadioButton1.Checked And ServProd.Rows(FilaEnt).Cells("EsExento").FormattedValue <> 1 Then Monto = Monto * (1 + ServProd.Rows(FilaEnt).Cells("MtoTax").FormattedValue / 100)
        For x As Integer = 0 To ServProd.RowCount - 1
            ' Rows above the clicked one keep their values.
            If FilaEnt <= x Then
                Dim MtoTax As Decimal = ServProd.Rows(x).Cells("MtoTax").FormattedValue
                Dim EsExe As Integer = ServProd.Rows(x).Cells("EsExento").FormattedValue
                ServProd.Rows(x).Cells(ColumEnt).Value = Format(MontoConSinImp(Monto, MtoTax, EsExe), "####0.00##")
            End If
        Next

    End Sub

    ''' <summary>
    ''' Copies the clicked amount from the first row down to the clicked row inclusive, with the
    ''' same per-row tax conversion.
    ''' </summary>
    Private Sub RArrib_Click(sender As Object, e As EventArgs)
        Dim FilaEnt As Integer = ServProd.CurrentCell.RowIndex
        Dim ColumEnt As Integer = ServProd.CurrentCell.ColumnIndex
        Dim Monto As Decimal = ServProd(ColumEnt, FilaEnt).FormattedValue
        If Not RadioButton1.Checked And ServProd.Rows(FilaEnt).Cells("EsExento").FormattedValue <> 1 Then Monto = Monto * (1 + ServProd.Rows(FilaEnt).Cells("MtoTax").FormattedValue / 100)
        For x As Integer = 0 To ServProd.RowCount - 1
            If FilaEnt >= x Then
                Dim MtoTax As Decimal = ServProd.Rows(x).Cells("MtoTax").FormattedValue
                Dim EsExe As Integer = ServProd.Rows(x).Cells("EsExento").FormattedValue
                ServProd.Rows(x).Cells(ColumEnt).Value = Format(MontoConSinImp(Monto, MtoTax, EsExe), "####0.00##")
            End If
        Next
    End Sub

    ''' <summary>
    ''' Switching the stock toggle reloads the grid right away. Its value becomes the 1/0 stock flag
    ''' that FiltrarProdServ passes to the query.
    ''' </summary>
    Private Sub Existe_MouseClick(sender As Object, e As MouseEventArgs) Handles Existe.MouseClick
        FiltrarProdServ()
    End Sub
End Class
