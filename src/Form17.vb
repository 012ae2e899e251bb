' Reprices products or services from a per-item factor and a rate of the day, and lets the user
' edit, replicate, import, export, save, step through earlier changes and mail a report of a
' change. FiltrarProdServ drives the screen: it re-reads the configuration into TasaDia and into
' shared flags such as TipoConver and the Es* visibility flags, loads ServProd from
' MostrarProdServFactor and lays the grid out for products or services. Editing or replicating a
' factor cell writes the converted value into the column just before it, while the bulk
' recalculations write the same pairs by name; both divide by the rate when TipoConver is 1 and
' multiply when it is 2, and can also remove the row's MtoTax percentage. A changed rate runs
' ActTasaDia, which swaps Button6 for Button7; Button7 stores the rate and prices, mails a report
' and writes an audit entry, and Prender swaps the buttons back. Much state is shared through
' globals such as ProdServ, NroCtrolZ, MsgError, Resultado and Seleccion.
Imports System.ComponentModel
Imports System.Data.OleDb
Imports System.Globalization
Imports System.Math

Public Class Form17
    ''' <summary>
    ''' Rate of the day as loaded by VerConfiguracion and rounded to two decimals; CellEndEdit and
    ''' CambMonLocFactor overwrite it with the rate shown in TextBox1, and the replicate handlers
    ''' divide or multiply by it.
    ''' </summary>
    Dim TasaDia As Decimal
    Dim Filtro As New Propiedades
    Dim CodigoInst As String
    Dim ResultFac1, ResultFac2, ResultFac3 As Decimal
    Dim ResultFacU1, ResultFacU2, ResultFacU3 As Decimal

    Private Sub Form17_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' es-ES is set as the current culture before Configuracion_Regional_Personalizado runs;
        ' the code throughout treats the comma as the decimal separator, which is why typed dots
        ' are turned into commas before converting, e.g. "40.5" becomes "40,5" and then 40.5.
        Application.CurrentCulture = New System.Globalization.CultureInfo("es-ES")
        Configuracion_Regional_Personalizado()
        CentrarPanel(Panel1, Me)
        ' CodMod is shared and is later passed to MostrarNroDControlZ and to the history calls of
        ' Button10 and Button11.
        CodMod = "4"
        Panel1.Visible = False

        ' VerConfiguracion fills TextBox1 and the shared flags; the two combo loaders then bind
        ' the type and instance lists, and the grid itself is filled by FiltrarProdServ, which the
        ' ComboBox1 selection handler calls.
        VerConfiguracion()
        CargarComboTipoProdServ()
        CargarComboInstancias()
    End Sub
    ''' <summary>
    ''' Copies the first configuration row into TasaDia, TextBox1, Label1 and the shared flags; with
    ''' no row, every value keeps what it had before. A DBNull flag turns into an empty string,
    ''' which CInt rejects with an exception.
    ''' </summary>
    Public Sub VerConfiguracion()
        Dim DT As New DataTable
        DT = MostrarConfigFactor()
        If DT.Rows.Count > 0 Then
            ' Format rounds to two decimals and returns es-ES text, which converts back to
            ' Decimal, e.g. a stored 40.456 becomes "40,46" and TasaDia becomes 40.46.
            TasaDia = Format(Convert.ToDecimal(DT.Rows(0)("Factor").ToString()), "####0.00")
            TextBox1.Text = Format(Convert.ToDecimal(DT.Rows(0)("Factor").ToString()), "####0.00")
            Label1.Text = DT.Rows(0)("SimbFac").ToString()
            PagWeb = DT.Rows(0)("PagWeb").ToString()
            ActSaint = CInt(DT.Rows(0)("ActSaint").ToString())
            EsPrecioI1 = CInt(DT.Rows(0)("EsPrecioI1").ToString())
            EsPrecioI2 = CInt(DT.Rows(0)("EsPrecioI2").ToString())
            EsPrecioI3 = CInt(DT.Rows(0)("EsPrecioI3").ToString())
            EsPrecio1 = CInt(DT.Rows(0)("EsPrecio1").ToString())
            EsPrecio2 = CInt(DT.Rows(0)("EsPrecio2").ToString())
            EsPrecio3 = CInt(DT.Rows(0)("EsPrecio3").ToString())
            EsPrecioUI1 = CInt(DT.Rows(0)("EsPrecioUI1").ToString())
            EsPrecioUI2 = CInt(DT.Rows(0)("EsPrecioUI2").ToString())
            EsPrecioUI3 = CInt(DT.Rows(0)("EsPrecioUI3").ToString())
            EsPrecioU1 = CInt(DT.Rows(0)("EsPrecioU1").ToString())
            EsPrecioU2 = CInt(DT.Rows(0)("EsPrecioU2").ToString())
            EsPrecioU3 = CInt(DT.Rows(0)("EsPrecioU3").ToString())
            EsCostActI = CInt(DT.Rows(0)("EsCostActI").ToString())
            EsCostProI = CInt(DT.Rows(0)("EsCostProI").ToString())
            EsCostAntI = CInt(DT.Rows(0)("EsCostAntI").ToString())
            EsCostAct = CInt(DT.Rows(0)("EsCostAct").ToString())
            EsCostPro = CInt(DT.Rows(0)("EsCostPro").ToString())
            EsCostAnt = CInt(DT.Rows(0)("EsCostAnt").ToString())
            TipoFactor = CInt(DT.Rows(0)("TipoFactor").ToString())
            CodTarj = DT.Rows(0)("CodTarj").ToString()
            ' TipoConver sets the conversion direction everywhere on this form: 1 divides a factor
            ' by the rate to reach the price and 2 multiplies, while CambMonLocFactor goes the
            ' other way.
            TipoConver = TipoFactor
        End If
    End Sub
    ''' <summary>
    ''' Reloads the grid for the current type, instance, supplier, search text and stock toggle.
    ''' Because it first calls VerConfiguracion, TextBox1 and TasaDia return to the stored rate, so
    ''' a typed but unsaved rate is replaced on every filter.
    ''' </summary>
    Public Sub FiltrarProdServ()
        VerConfiguracion()
        ' Each * in the search text becomes %, e.g. "TOR*8" is sent as "TOR%8".
        Dim BuscReemplazo As String = Replace(TextBox3.Text, "*", "%")

        ' The Existe toggle is passed as 1 or 0; for services the toggle is hidden, but its value
        ' is still sent.
        Dim Existencia As Integer = If(Existe.Value, 1, 0)

        ProdServ.CodProv = TextBox2.Text
        ' The supplier code is taken from TextBox2 as it stands; TextBox2_LostFocus replaces that
        ' text with a resolved code when focus leaves the box.
        ServProd.DataSource = MostrarProdServFactor(BuscReemplazo, ProdServ.CodProv, ProdServ.CodInst, ProdServ.EsServ, Existencia, False)

        ' EsServ "0" lays out products and any other value lays out services, in both cases
        ' against the columns just bound.
        If ProdServ.EsServ = "0" Then
            VerGridProductos()
        Else
            VerGridServicios()
        End If
        ' After each filter the search box is cleared and refocused and the without-tax mode is
        ' selected again; Prender then hides Button7, so a recalculation is needed before any
        ' save.
        TextBox3.Text = ""
        TextBox3.Focus()
        RadioButton1.Checked = True
        Prender()
    End Sub
    ''' <summary>
    ''' Builds the two-row type list in memory, "0" for products and "1" for services. EsServ values
    ''' are strings, and other code compares them with "0" or converts them with CDbl.
    ''' </summary>
    Public Sub CargarComboTipoProdServ()
        Dim DT As New DataTable
        DT.Columns.Add("EsServ")
        DT.Columns.Add("Descrip")
        Dim ROW As DataRow = DT.NewRow
        ROW("EsServ") = "0"
        ROW("Descrip") = "Productos"
        DT.Rows.Add(ROW)
        ROW = DT.NewRow
        ROW("EsServ") = "1"
        ROW("Descrip") = "Servicios"
        DT.Rows.Add(ROW)
        ' ValueMember is set before DataSource so that SelectedValue already returns the EsServ
        ' text when the binding selects the first row.
        ComboBox1.ValueMember = "EsServ"
        ComboBox1.DisplayMember = "Descrip"
        ComboBox1.DataSource = DT
    End Sub
    ''' <summary>
    ''' Clears the instance filter, rebinds ComboBox2 to the instances of the current type, then
    ''' adds a TODAS row so the user can drop the filter.
    ''' </summary>
    Public Sub CargarComboInstancias()
        ProdServ.CodInst = ""
        ' Setting DataSource to Nothing first detaches the previous table before the new one is
        ' bound.
        ComboBox2.DataSource = Nothing
        ComboBox2.DataSource = MostrarInstancias("", ProdServ.EsServ, "")
        ComboBox2.ValueMember = "CodInst"
        ComboBox2.DisplayMember = "Descrip"

        ' The appended row gets 0 and "TODAS" as its first two column values; the selection
        ' handler recognises it by its text, not by the 0.
        TryCast(ComboBox2.DataSource, DataTable).Rows.Add(0, "TODAS")
        ComboBox2.Text = "TODAS"
    End Sub
    Private Sub ComboBox1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox1.SelectedIndexChanged
        ' The guard skips an event raised while SelectedValue is still the DataRowView itself.
        If ComboBox1.SelectedValue.ToString <> "System.Data.DataRowView" Then
            ' EsServ is stored in the shared ProdServ object, which FiltrarProdServ, the history
            ' buttons, the import and the save all read.
            ProdServ.EsServ = ComboBox1.SelectedValue.ToString()
            ' Services have no stock filter, so the Existe toggle and Label7 are hidden for "1"
            ' and shown for "0".
            If CDbl(ProdServ.EsServ) = 1 Then
                Existe.Visible = False
            Else
                Existe.Visible = True
            End If
            If CDbl(ProdServ.EsServ) = 1 Then
                Label7.Visible = False
            Else
                Label7.Visible = True
            End If
            ' The instance list is rebuilt before filtering, so ProdServ.CodInst is already
            ' cleared for the new type when the grid reloads.
            CargarComboInstancias()
            FiltrarProdServ()
        End If
    End Sub
    Private Sub ComboBox2_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles ComboBox2.SelectionChangeCommitted
        ' TODAS means no instance filter, so CodInst and the hierarchy label are emptied.
        If ComboBox2.Text = "TODAS" Then
            ProdServ.CodInst = ""
            Label10.Text = ""
        Else
            Dim dataRow As DataRowView
            ' SelectedItem is a DataRowView of the bound instance table; when it is Nothing, the
            ' filter is left empty.
            dataRow = ComboBox2.SelectedItem
            If Not IsNothing(dataRow) Then
                ProdServ.CodInst = dataRow.Item("CodInst").ToString()

                Dim Texto1() As String
                ' VerInstanciasPadresHijos must return two parts separated by |, the instance
                ' codes and a text for Label10, since Texto1(1) is read.
                Texto1 = Split(VerInstanciasPadresHijos(ProdServ.CodInst), "|")
                ' Dots in the code list become commas, e.g. "12.15.18" is stored as "12,15,18".
                ProdServ.CodInst = Replace(Texto1(0), ".", ",")
                Label10.Text = Texto1(1)
            Else
                ProdServ.CodInst = ""
                Label10.Text = ""
            End If


        End If
        FiltrarProdServ()
    End Sub
    ''' <summary>
    ''' Lays out the product grid: headers, number formats, visibility and editability from the
    ''' shared flags, fixed widths, and then the per-row styling from ActStyleDataG. Every column
    ''' named here must exist in the bound table, because a lookup by a missing name returns Nothing
    ''' and the property access fails.
    ''' </summary>
    Public Sub VerGridProductos()

        ' Autosizing is off, so the fixed widths set at the end apply.
        ServProd.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.None

        ServProd.RowTemplate.Height = 40

        ServProd.Columns("CodItem").HeaderText = "Codigo"
        ServProd.Columns("Descrip").HeaderText = "Descripción"
        ServProd.Columns("CostAct").HeaderText = "Cost Actual"
        ServProd.Columns("CostPro").HeaderText = "Cost Promedio"
        ServProd.Columns("CostAnt").HeaderText = "Costo Anterior"
        ServProd.Columns("CostActI").HeaderText = "Factor Actual"
        ServProd.Columns("CostProI").HeaderText = "Factor Promedio"
        ServProd.Columns("CostAntI").HeaderText = "Factor Anterior"
        ServProd.Columns("Precio1").HeaderText = "Precio 1"
        ServProd.Columns("PrecioI1").HeaderText = "Factor 1"
        ServProd.Columns("Precio2").HeaderText = "Precio 2"
        ServProd.Columns("PrecioI2").HeaderText = "Factor 2"
        ServProd.Columns("Precio3").HeaderText = "Precio 3"
        ServProd.Columns("PrecioI3").HeaderText = "Factor 3"
        ServProd.Columns("PrecioU1").HeaderText = "Precio 1 Det"
        ServProd.Columns("PrecioIU1").HeaderText = "Factor 1 Det"
        ServProd.Columns("PrecioU2").HeaderText = "Precio 2 Det"
        ServProd.Columns("PrecioIU2").HeaderText = "Factor 2 Det"
        ServProd.Columns("PrecioU3").HeaderText = "Precio 3 Det"
        ServProd.Columns("PrecioIU3").HeaderText = "Factor 3 Det"

        ' Price and cost columns show grouped thousands with two to four decimals, e.g. 1234.5
        ' shows as "1.234,50" under es-ES; factor columns use no grouping.
        ServProd.Columns("CostAct").DefaultCellStyle.Format = "##,##0.00##"
        ServProd.Columns("CostPro").DefaultCellStyle.Format = "##,##0.00##"
        ServProd.Columns("CostAnt").DefaultCellStyle.Format = "##,##0.00##"
        ServProd.Columns("CostActI").DefaultCellStyle.Format = "##0.00##"
        ServProd.Columns("CostProI").DefaultCellStyle.Format = "##0.00##"
        ServProd.Columns("CostAntI").DefaultCellStyle.Format = "##0.00##"
        ServProd.Columns("Precio1").DefaultCellStyle.Format = "##,##0.00##"
        ServProd.Columns("Precio2").DefaultCellStyle.Format = "##,##0.00##"
        ServProd.Columns("Precio3").DefaultCellStyle.Format = "##,##0.00##"
        ServProd.Columns("PrecioI1").DefaultCellStyle.Format = "##0.00##"
        ServProd.Columns("PrecioI2").DefaultCellStyle.Format = "##0.00##"
        ServProd.Columns("PrecioI3").DefaultCellStyle.Format = "##0.00##"
        ServProd.Columns("PrecioU1").DefaultCellStyle.Format = "##,##0.00##"
        ServProd.Columns("PrecioU2").DefaultCellStyle.Format = "##,##0.00##"
        ServProd.Columns("PrecioU3").DefaultCellStyle.Format = "##,##0.00##"
        ServProd.Columns("PrecioIU1").DefaultCellStyle.Format = "##0.00##"
        ServProd.Columns("PrecioIU2").DefaultCellStyle.Format = "##0.00##"
        ServProd.Columns("PrecioIU3").DefaultCellStyle.Format = "##0.00##"

        'Identificando las columnas visibles o no por la configuración
        For Each column As DataGridViewColumn In ServProd.Columns
            Dim Nombre As String = column.Name.ToString
            ' Every column starts read-only and hidden except code and description; only the
            ' factor columns enabled below become editable, so price and cost columns change only
            ' through the conversions. Helper columns such as MtoTax and EsEmpaque stay hidden but
            ' remain available to the calculations.
            column.ReadOnly = True
            If Nombre = "CodItem" Or Nombre = "Descrip" Then
                column.Visible = True
            Else
                column.Visible = False
            End If
        Next
        ' Each pair follows the same rule: flag 0 hides both factor and price; otherwise the
        ' factor column is shown and editable, and the price beside it shows only when its own
        ' flag is 1. Example: EsCostActI 1 with EsCostAct 0 shows an editable Factor Actual and no
        ' Cost Actual.
        If EsCostActI = 0 Then
            ServProd.Columns("CostActI").Visible = False
            ServProd.Columns("CostAct").Visible = False
        Else
            ServProd.Columns("CostActI").ReadOnly = False
            ServProd.Columns("CostActI").Visible = True
            If EsCostAct = 1 Then
                ServProd.Columns("CostAct").Visible = True
            Else
                ServProd.Columns("CostAct").Visible = False
            End If
        End If

        If EsCostProI = 0 Then
            ServProd.Columns("CostProI").Visible = False
            ServProd.Columns("CostPro").Visible = False
        Else
            ServProd.Columns("CostProI").ReadOnly = False
            ServProd.Columns("CostProI").Visible = True
            If EsCostPro = 1 Then
                ServProd.Columns("CostPro").Visible = True
            Else
                ServProd.Columns("CostPro").Visible = False
            End If
        End If
        If EsCostAntI = 0 Then
            ServProd.Columns("CostAntI").Visible = False
            ServProd.Columns("CostAnt").Visible = False
        Else
            ServProd.Columns("CostAntI").ReadOnly = False
            ServProd.Columns("CostAntI").Visible = True
            If EsCostAnt = 1 Then
                ServProd.Columns("CostAnt").Visible = True
            Else
                ServProd.Columns("CostAnt").Visible = False
            End If
        End If

        If EsPrecioI1 = 0 Then
            ServProd.Columns("PrecioI1").Visible = False
            ServProd.Columns("Precio1").Visible = False
        Else
            ServProd.Columns("PrecioI1").ReadOnly = False
            ServProd.Columns("PrecioI1").Visible = True
            If EsPrecio1 = 1 Then
                ServProd.Columns("Precio1").Visible = True
            Else
                ServProd.Columns("Precio1").Visible = False
            End If
        End If
        If EsPrecioI2 = 0 Then
            ServProd.Columns("Precio2").Visible = False
            ServProd.Columns("PrecioI2").Visible = False
        Else
            ServProd.Columns("PrecioI2").ReadOnly = False
            ServProd.Columns("PrecioI2").Visible = True
            If EsPrecio2 = 1 Then
                ServProd.Columns("Precio2").Visible = True
            Else
                ServProd.Columns("Precio2").Visible = False
            End If
        End If
        If EsPrecioI3 = 0 Then
            ServProd.Columns("Precio3").Visible = False
            ServProd.Columns("PrecioI3").Visible = False
        Else
            ServProd.Columns("PrecioI3").ReadOnly = False
            ServProd.Columns("PrecioI3").Visible = True
            If EsPrecio3 = 1 Then
                ServProd.Columns("Precio3").Visible = True
            Else
                ServProd.Columns("Precio3").Visible = False
            End If
        End If

        'Precios detall
        If EsPrecioUI1 = 0 Then
            ' The per-unit pairs follow the same rule; ActStyleDataG later locks them again in
            ' rows whose EsEmpaque is not "1".
            ServProd.Columns("PrecioU1").Visible = False
            ServProd.Columns("PrecioIU1").Visible = False
        Else
            ServProd.Columns("PrecioIU1").ReadOnly = False
            ServProd.Columns("PrecioIU1").Visible = True
            If EsPrecioU1 = 1 Then
                ServProd.Columns("PrecioU1").Visible = True
            Else
                ServProd.Columns("PrecioU1").Visible = False
            End If
        End If
        If EsPrecioUI2 = 0 Then
            ServProd.Columns("PrecioU2").Visible = False
            ServProd.Columns("PrecioIU2").Visible = False
        Else
            ServProd.Columns("PrecioIU2").ReadOnly = False
            ServProd.Columns("PrecioIU2").Visible = True
            If EsPrecioU2 = 1 Then
                ServProd.Columns("PrecioU2").Visible = True
            Else
                ServProd.Columns("PrecioU2").Visible = False
            End If
        End If
        If EsPrecioUI3 = 0 Then
            ServProd.Columns("PrecioU3").Visible = False
            ServProd.Columns("PrecioIU3").Visible = False
        Else
            ServProd.Columns("PrecioIU3").ReadOnly = False
            ServProd.Columns("PrecioIU3").Visible = True
            If EsPrecioU3 = 1 Then
                ServProd.Columns("PrecioU3").Visible = True
            Else
                ServProd.Columns("PrecioU3").Visible = False
            End If
        End If


        ServProd.Columns("CodItem").Width = 100
        ServProd.Columns("Descrip").Width = 350
        ServProd.Columns("CostAct").Width = 80
        ServProd.Columns("CostActI").Width = 60
        ServProd.Columns("CostPro").Width = 80
        ServProd.Columns("CostProI").Width = 60
        ServProd.Columns("CostAnt").Width = 80
        ServProd.Columns("CostAntI").Width = 60
        ServProd.Columns("Precio1").Width = 80
        ServProd.Columns("PrecioI1").Width = 60
        ServProd.Columns("Precio2").Width = 80
        ServProd.Columns("PrecioI2").Width = 60
        ServProd.Columns("Precio3").Width = 80
        ServProd.Columns("PrecioI3").Width = 60
        ServProd.Columns("PrecioU1").Width = 80
        ServProd.Columns("PrecioIU1").Width = 60
        ServProd.Columns("PrecioU2").Width = 80
        ServProd.Columns("PrecioIU2").Width = 60
        ServProd.Columns("PrecioU3").Width = 80
        ServProd.Columns("PrecioIU3").Width = 60
        ' ClearSelection leaves no cell selected after rebinding, and ActStyleDataG then styles
        ' the rows that are now bound.
        ServProd.ClearSelection()
        ActStyleDataG()
    End Sub
    ''' <summary>
    ''' Service layout: only the current cost and the three price pairs are configured, and the
    ''' columns fill the grid width. The other factor columns, MtoTax and EsEmpaque are still
    ''' addressed by name in ActStyleDataG, the calculations and BorrarFilasSinMovimientos, so the
    ''' service data must carry them too; the loop below keeps them hidden.
    ''' </summary>
    Public Sub VerGridServicios()

        ServProd.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill

        ServProd.RowTemplate.Height = 40

        ServProd.Columns("CodItem").HeaderText = "Codigo"
        ServProd.Columns("Descrip").HeaderText = "Descripción"
        ServProd.Columns("CostAct").HeaderText = "Cost Actual"
        ServProd.Columns("CostActI").HeaderText = "Factor Actual"
        ServProd.Columns("Precio1").HeaderText = "Precio 1"
        ServProd.Columns("PrecioI1").HeaderText = "Factor 1"
        ServProd.Columns("Precio2").HeaderText = "Precio 2"
        ServProd.Columns("PrecioI2").HeaderText = "Factor 2"
        ServProd.Columns("Precio3").HeaderText = "Precio 3"
        ServProd.Columns("PrecioI3").HeaderText = "Factor 3"

        ServProd.Columns("CostAct").DefaultCellStyle.Format = "##,##0.00##"
        ServProd.Columns("CostActI").DefaultCellStyle.Format = "##0.00##"
        ServProd.Columns("Precio1").DefaultCellStyle.Format = "##,##0.00##"
        ServProd.Columns("Precio2").DefaultCellStyle.Format = "##,##0.00##"
        ServProd.Columns("Precio3").DefaultCellStyle.Format = "##,##0.00##"
        ServProd.Columns("PrecioI1").DefaultCellStyle.Format = "##0.00##"
        ServProd.Columns("PrecioI2").DefaultCellStyle.Format = "##0.00##"
        ServProd.Columns("PrecioI3").DefaultCellStyle.Format = "##0.00##"

        'Identificando las columnas visibles o no por la configuración
        For Each column As DataGridViewColumn In ServProd.Columns
            Dim Nombre As String = column.Name.ToString
            column.ReadOnly = True
            If Nombre = "CodItem" Or Nombre = "Descrip" Then
                column.Visible = True
            Else
                column.Visible = False
            End If
        Next
        ' Only EsCostActI and the three price flags are checked here, so the other factor columns
        ' stay hidden whatever their flags say.
        If EsCostActI = 0 Then
            ServProd.Columns("CostActI").Visible = False
            ServProd.Columns("CostAct").Visible = False
        Else
            ServProd.Columns("CostActI").ReadOnly = False
            ServProd.Columns("CostActI").Visible = True
            If EsCostAct = 1 Then
                ServProd.Columns("CostAct").Visible = True
            Else
                ServProd.Columns("CostAct").Visible = False
            End If
        End If
        If EsPrecioI1 = 0 Then
            ServProd.Columns("PrecioI1").Visible = False
            ServProd.Columns("Precio1").Visible = False
        Else
            ServProd.Columns("PrecioI1").ReadOnly = False
            ServProd.Columns("PrecioI1").Visible = True
            If EsPrecio1 = 1 Then
                ServProd.Columns("Precio1").Visible = True
            Else
                ServProd.Columns("Precio1").Visible = False
            End If
        End If
        If EsPrecioI2 = 0 Then
            ServProd.Columns("Precio2").Visible = False
            ServProd.Columns("PrecioI2").Visible = False
        Else
            ServProd.Columns("PrecioI2").ReadOnly = False
            ServProd.Columns("PrecioI2").Visible = True
            If EsPrecio2 = 1 Then
                ServProd.Columns("Precio2").Visible = True
            Else
                ServProd.Columns("Precio2").Visible = False
            End If
        End If
        If EsPrecioI3 = 0 Then
            ServProd.Columns("Precio3").Visible = False
            ServProd.Columns("PrecioI3").Visible = False
        Else
            ServProd.Columns("PrecioI3").ReadOnly = False
            ServProd.Columns("PrecioI3").Visible = True
            If EsPrecio3 = 1 Then
                ServProd.Columns("Precio3").Visible = True
            Else
                ServProd.Columns("Precio3").Visible = False
            End If
        End If


        ServProd.Columns("CodItem").Width = 70
        ServProd.Columns("Descrip").Width = 300
        ServProd.Columns("CostAct").Width = 80
        ServProd.Columns("CostActI").Width = 60
        ServProd.Columns("Precio1").Width = 80
        ServProd.Columns("PrecioI1").Width = 60
        ServProd.Columns("Precio2").Width = 80
        ServProd.Columns("PrecioI2").Width = 60
        ServProd.Columns("Precio3").Width = 80
        ServProd.Columns("PrecioI3").Width = 60

        ServProd.ClearSelection()
        ActStyleDataG()
    End Sub
    ''' <summary>
    ''' Draws every factor column in bold at size 8 while keeping the cell's font family, so factor
    ''' values stand out from the plain price columns.
    ''' </summary>
    Private Sub ServProd_CellFormatting(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellFormattingEventArgs) Handles ServProd.CellFormatting
        Dim TamLetra As Integer = 8
        Dim nomCol As String = ServProd.Columns(e.ColumnIndex).Name.ToString
        If nomCol = "CostActI" Or nomCol = "CostProI" Or nomCol = "CostAntI" Then
            e.CellStyle.Font = New Font(e.CellStyle.Font.Name, TamLetra, FontStyle.Bold)
        End If

        If nomCol = "PrecioI1" Or nomCol = "PrecioI2" Or nomCol = "PrecioI3" Then
            e.CellStyle.Font = New Font(e.CellStyle.Font.Name, TamLetra, FontStyle.Bold)
        End If
        If nomCol = "PrecioIU1" Or nomCol = "PrecioIU2" Or nomCol = "PrecioIU3" Then
            e.CellStyle.Font = New Font(e.CellStyle.Font.Name, TamLetra, FontStyle.Bold)
        End If
    End Sub
    ''' <summary>
    ''' After a header click, which can reorder the rows, the per-row colours and read-only states
    ''' are applied again.
    ''' </summary>
    Private Sub ServProd_ColumnHeaderMouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles ServProd.ColumnHeaderMouseClick
        ActStyleDataG()
    End Sub
    ''' <summary>
    ''' Colours the factor cells and decides, row by row, whether the three per-unit factor cells
    ''' can be edited. EsEmpaque "1" makes them editable and coloured; any other value locks them
    ''' and paints both the per-unit price text and the per-unit factor text white. It runs after
    ''' every layout, header click and Excel import.
    ''' </summary>
    Public Sub ActStyleDataG()
        For i As Integer = 0 To ServProd.Rows.Count - 1
            Dim ROW As DataGridViewRow = ServProd.Rows(i)
            ROW.Cells("CostActI").Style.BackColor = Color.Bisque
            ROW.Cells("CostProI").Style.BackColor = Color.Bisque
            ROW.Cells("CostAntI").Style.BackColor = Color.Bisque
            ROW.Cells("PrecioI1").Style.BackColor = Color.Bisque
            ROW.Cells("PrecioI2").Style.BackColor = Color.Bisque
            ROW.Cells("PrecioI3").Style.BackColor = Color.Bisque
            ' EsEmpaque is compared as text, so a DBNull value gives "" and counts as not "1".
            If ROW.Cells("EsEmpaque").Value.ToString = "1" Then
                ROW.Cells("PrecioIU1").ReadOnly = False
                ROW.Cells("PrecioIU2").ReadOnly = False
                ROW.Cells("PrecioIU3").ReadOnly = False
                ROW.Cells("PrecioIU1").Style.BackColor = Color.Bisque
                ROW.Cells("PrecioIU2").Style.BackColor = Color.Bisque
                ROW.Cells("PrecioIU3").Style.BackColor = Color.Bisque
            Else
                'Ocultando las columnas por tipo de Valoracion
                ROW.Cells("PrecioU1").Style.ForeColor = Color.White
                ROW.Cells("PrecioU2").Style.ForeColor = Color.White
                ROW.Cells("PrecioU3").Style.ForeColor = Color.White
                ROW.Cells("PrecioIU1").Style.ForeColor = Color.White
                ROW.Cells("PrecioIU2").Style.ForeColor = Color.White
                ROW.Cells("PrecioIU3").Style.ForeColor = Color.White

                ' Cell-level ReadOnly = True overrides the column-level ReadOnly = False set in
                ' VerGridProductos, but only for these rows.
                ROW.Cells("PrecioIU1").ReadOnly = True
                ROW.Cells("PrecioIU2").ReadOnly = True
                ROW.Cells("PrecioIU3").ReadOnly = True
            End If

        Next
    End Sub

    Private Sub TextBox1_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox1.KeyPress
        KeyPres(TextBox1, e, ServProd, 1)
    End Sub
    ''' <summary>
    ''' Enter in the supplier box filters at once and moves to the search box; e.Handled keeps the
    ''' key from being typed into TextBox2.
    ''' </summary>
    Private Sub TextBox2_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox2.KeyPress
        If e.KeyChar = ControlChars.Cr Then
            e.Handled = True
            FiltrarProdServ()
            TextBox3.Focus()
        End If
    End Sub
    ''' <summary>
    ''' Enter in the search box runs the filter, which then clears the box.
    ''' </summary>
    Private Sub TextBox3_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox3.KeyPress
        If e.KeyChar = ControlChars.Cr Then
            e.Handled = True
            FiltrarProdServ()
        End If
    End Sub
    ''' <summary>
    ''' Escape puts the stored rate back without recalculating anything.
    ''' </summary>
    Private Sub TextBox1_KeyDown(sender As Object, e As KeyEventArgs) Handles TextBox1.KeyDown
        If e.KeyData = Keys.Escape Then
            TextBox1.Text = TasaDia
        End If
    End Sub
    ''' <summary>
    ''' The rate box empties on focus so that a new rate can be typed; LostFocus puts TasaDia back
    ''' if nothing was entered.
    ''' </summary>
    Private Sub TextBox1_GotFocus(sender As Object, e As EventArgs) Handles TextBox1.GotFocus
        TextBox1.Text = ""
    End Sub
    Private Sub TextBox1_LostFocus(sender As Object, e As EventArgs) Handles TextBox1.LostFocus
        If TextBox1.Text = "" Then
            TextBox1.Text = TasaDia
        End If
        ' Dots become commas before the es-ES conversion, e.g. "41.2" gives 41.2 and is shown back
        ' as "41,2"; text that is not a number makes the conversion throw.
        Dim NuevTasa As Decimal = Replace(TextBox1.Text, ".", ",")
        TextBox1.Text = NuevTasa
        ' ActTasaDia runs only for a nonzero rate that differs from TasaDia, so leaving the box
        ' unchanged or at zero recalculates nothing.
        If NuevTasa <> 0 AndAlso NuevTasa <> TasaDia Then
            ActTasaDia()
        End If
    End Sub
    ''' <summary>
    ''' Resolves the supplier box through MostrarProveedores with * turned into %: the first match
    ''' replaces the text with its code and shows its name in Label11, while no match or an empty
    ''' box clears both.
    ''' </summary>
    Private Sub TextBox2_LostFocus(sender As Object, e As EventArgs) Handles TextBox2.LostFocus
        Dim BuscReemplazo As String = Replace(TextBox2.Text, "*", "%")
        If TextBox2.Text <> "" Then
            Dim DT As DataTable = MostrarProveedores(BuscReemplazo)
            If DT.Rows.Count > 0 Then
                TextBox2.Text = DT.Rows(0)("CodProv").ToString()
                Label11.Text = DT.Rows(0)("Descrip").ToString()
            Else
                TextBox2.Text = ""
                Label11.Text = ""
            End If
        Else
            TextBox2.Text = ""
            Label11.Text = ""
        End If
    End Sub
    ''' <summary>
    ''' Recalculates every price from its factor at the rate in TextBox1, removing tax when
    ''' RadioButton1 is checked. It then shows the rate with two decimals and swaps Button6 for
    ''' Button7 so the result can be saved. Both shown callers pass only a nonzero rate, which the
    ''' division in the TipoConver 1 path needs.
    ''' </summary>
    Public Sub ActTasaDia()
        If RadioButton1.Checked Then
            PrecioSinImpuesto()
            Dim Tasa1 As Decimal = Replace(TextBox1.Text, ".", ",")
            ' Rounds the shown rate to two decimals, e.g. 41.256 shows as "41,26"; the prices
            ' above were already computed with the unrounded value.
            TextBox1.Text = Format(Tasa1, "####0.00")
            Button6.Visible = False
            Button7.Visible = True
        Else
            PrecioConImpuesto()
            Dim Tasa2 As Decimal = Replace(TextBox1.Text, ".", ",")
            TextBox1.Text = Format(Tasa2, "####0.00")
            Button6.Visible = False
            Button7.Visible = True
        End If
        ' The row count can change because BorrarFilasSinMovimientos may have removed rows.
        ActualizaContadorFilas()
    End Sub

    ''' <summary>
    ''' Asks before starting the download with the default handler; any exception is caught and
    ''' ignored.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Try
            Beep()
            If MsgBox("Quiere descargar el complemento AccessDatabaseEngine_2007_X64 ?", MsgBoxStyle.Question + MsgBoxStyle.YesNo) = vbYes Then
                System.Diagnostics.Process.Start("http://www.downloads.example/file/AccessDatabaseEngine_2007_X64.exe")
            End If
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Exports the grid as shown to an Excel file the user chooses; nothing happens with an empty
    ''' grid or a cancelled dialog.
    ''' </summary>
    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        Try
            If ServProd.Rows.Count > 0 Then
                Dim direccion As String = ""
                With SaveFileDialog1
                    ' The suggested name follows the selected type, e.g. "Precios factor de
                    ' Productos.xlsx", the same name Button13 proposes when importing.
                    .FileName = "Precios factor de " & ComboBox1.Text & ".xlsx"
                    .Filter = "Excel|*.xlsx;*.xlsx|xlsx|*.xlsx|xls|*.xls"
                End With
                If SaveFileDialog1.ShowDialog = DialogResult.OK Then
                    direccion = SaveFileDialog1.FileName
                    ExportarExcel(ServProd, direccion, Me, Panel1, Texto1, Texto2, Texto3, ProgressBar1, BtnAcep1)
                    ' MsgError is a shared error text set by the export. Comparing a String with =
                    ' Nothing is also true for "", so only a non-empty message counts as a failure
                    ' and is rethrown to the handler below.
                    If Not MsgError = Nothing Then Throw New ArgumentException(MsgError)
                    Prender()
                End If
            End If
        Catch ex As Exception
            ' Failures are shown on Panel1 with BtnAcep1, whose click re-enables the form and
            ' reloads the grid.
            Panel1.Visible = True
            BtnAcep1.Visible = True
            Texto3.Text = ex.Message
            Texto3.Refresh()
            CentrarPanel(Panel1, Me)
        End Try
    End Sub
    ''' <summary>
    ''' Opens the supplier search with BotonPres and FiltroBusq as its input. A non-empty Seleccion
    ''' comes back as "code|name", e.g. "P01|Supplier" puts P01 in TextBox2 and the name in Label11.
    ''' </summary>
    Private Sub Button4_Click(sender As Object, e As EventArgs) Handles Button4.Click
        BotonPres = "Proveedores"
        FiltroBusq = TextBox2.Text
        Form25.ShowDialog()
        Form25.Close()
        ' BotonPres here and Seleccion at the end are cleared so the next opening of the shared
        ' search form starts empty.
        BotonPres = ""
        If Not Seleccion = "" Then
            Dim Seleccion1() As String
            Seleccion1 = Split(Seleccion, "|")
            TextBox2.Text = Seleccion1(0)
            Label11.Text = Seleccion1(1)
        End If
        ' The grid is reloaded even when the search was cancelled.
        FiltrarProdServ()
        Seleccion = ""
    End Sub
    Private Sub Button5_Click_1(sender As Object, e As EventArgs) Handles Button5.Click
        Form7.ShowDialog()
        Form7.Close()
    End Sub
    ''' <summary>
    ''' Recalculates at the typed rate. CDec raises an exception for text that is not a number, and
    ''' a zero rate does nothing.
    ''' </summary>
    Private Sub Button6_Click(sender As Object, e As EventArgs) Handles Button6.Click
        If CDec(Replace(TextBox1.Text, ".", ",")) <> 0 Then
            ActTasaDia()
        End If

    End Sub
    ''' <summary>
    ''' Saves the recalculated prices after confirmation: stores the new rate, writes the grid
    ''' through InsertarPreciosProdServFactor, mails the report only when that write worked, and
    ''' writes an audit entry with both results once the user has confirmed.
    ''' </summary>
    Private Sub Button7_Click(sender As Object, e As EventArgs) Handles Button7.Click
        Dim Result As String = ""
        Dim EnviarEmail As String = ""
        ' The rate from before the save is kept as text for the audit message.
        Dim TasaDiaActual As String = TasaDia
        Beep()
        If MsgBox("Esta Seguro de cambiar los montos de los items seleccionados?", MsgBoxStyle.Question + MsgBoxStyle.YesNo) = vbYes Then
            ' Controls stay disabled for the whole save; Prender re-enables them on success, and
            ' BtnAcep1 does it after a failure.
            Apagar()

            ' The rate is stored with a dot, e.g. "41,26" is saved as "41.26"; Factor is shared
            ' and also goes into the audit text.
            Factor = Replace(TextBox1.Text, ",", ".")
            AgregarTasa(Factor)
            ModificarFactor(Factor)

            ' A result whose first word is Error marks a failed write, e.g. "Error saving" splits
            ' to "Error"; the message then stays on Panel1 and no mail is sent.
            Result = InsertarPreciosProdServFactor(ProdServ.EsServ, ServProd, Panel1, ProgressBar1, Texto1, Texto2, Texto3, BtnAcep1)
            If Split(Result, " ")(0) = "Error" Then
                CentrarPanel(Panel1, Me)
            Else
                EnviarEmail = EnviarCorreoPrecioFactorProd()
                ' A failed mail leaves its message on Panel1, and BtnAcep1 then resets the screen.
                If Split(EnviarEmail, " ")(0) = "Error" Then
                    CentrarPanel(Panel1, Me)
                Else
                    Prender()
                    Limpiar()
                End If
            End If

            ' Resetting NroCtrolZ to 0 restarts the Button10/Button11 history walk from the first
            ' record.
            NroCtrolZ = 0 'Modificacion
            ' The audit text puts the type, the old and new rate and both result messages on
            ' separate lines.
            Resultado = "Modificado factor de precios en " & ComboBox1.Text & vbNewLine & "Factor ant: " & TasaDiaActual & " se cambio a: " & Factor & vbNewLine & Result & vbNewLine & EnviarEmail
            RegistroAudi()
        End If
    End Sub
    ''' <summary>
    ''' Users at level 1 go straight to Form18; other users are shown Form8 first and continue only
    ''' if ConAcceso is 1 afterwards. ConAcceso is reset at the end, so each click asks again.
    ''' </summary>
    Private Sub Button8_Click(sender As Object, e As EventArgs) Handles Button8.Click
        If CDbl(My.Settings.CodNivl) = 1 Then
            ConAcceso = 1
        Else
            Form8.ShowDialog()
            Form8.Close()
        End If
        If ConAcceso = 1 Then
            Form18.ShowDialog()
            Form18.Close()
            FiltrarProdServ()
        End If
        ConAcceso = 0
    End Sub
    ''' <summary>
    ''' Opens the configured web page, if there is one, with the default handler.
    ''' </summary>
    Private Sub Button9_Click(sender As Object, e As EventArgs) Handles Button9.Click
        If PagWeb <> "" Then
            Process.Start(PagWeb)
        End If
    End Sub
    ''' <summary>
    ''' Steps back one record in the history list. Example with three records and NroCtrolZ at 3:
    ''' the click sets 2, passes record 2's NumeroD to CtrolYFactor and reloads; once the index
    ''' reaches 0 the button disables itself. Button11 is re-enabled because a forward step is
    ''' possible again.
    ''' </summary>
    Private Sub Button10_Click(sender As Object, e As EventArgs) Handles Button10.Click
        Dim DT As DataTable = MostrarNroDControlZ(CodMod, ProdServ.EsServ)
        Dim Numero As String = ""
        If NroCtrolZ > 0 Then
            NroCtrolZ = NroCtrolZ - 1
            ' Records are read by position, so the history list must come back in the same order
            ' on every call.
            Numero = DT.Rows(NroCtrolZ)("NumeroD").ToString()
            CtrolYFactor(CodMod, Numero, ProdServ.EsServ)
            FiltrarProdServ()
            Button11.Enabled = True
            If NroCtrolZ <= 0 Then Button10.Enabled = False
        End If
    End Sub
    ''' <summary>
    ''' Steps forward by reading the record at the current index and then advancing. Example with
    ''' three records starting at 0: three clicks read records 0, 1 and 2 and leave NroCtrolZ at 3,
    ''' which equals CantRe and disables Button11.
    ''' </summary>
    Private Sub Button11_Click(sender As Object, e As EventArgs) Handles Button11.Click
        Dim DT As DataTable = MostrarNroDControlZ(CodMod, ProdServ.EsServ)
        Dim Numero As String = ""
        CantRe = DT.Rows.Count
        If NroCtrolZ < CantRe Then
            Numero = DT.Rows(NroCtrolZ)("NumeroD").ToString()
            NroCtrolZ = NroCtrolZ + 1
            CtrolZFactor(CodMod, Numero, ProdServ.EsServ)
            FiltrarProdServ()
            Button10.Enabled = True
            If NroCtrolZ = CantRe Then Button11.Enabled = False
        End If
    End Sub
    ''' <summary>
    ''' Fills the factor columns back from the current price columns at the rate in TextBox1.
    ''' </summary>
    Private Sub Button12_Click(sender As Object, e As EventArgs) Handles Button12.Click
        CambMonLocFactor()
    End Sub
    ''' <summary>
    ''' Imports values from an Excel file: the file is read into a table, the grid is rebound and
    ''' laid out for the current type, and AgregarDatosExcel then fills it from the file. Any stage
    ''' that sets MsgError is rethrown and shown on Panel1.
    ''' </summary>
    Private Sub Button13_Click(sender As Object, e As EventArgs) Handles Button13.Click
        Try
            OpenFileDialog1.Reset()
            With OpenFileDialog1
                .Multiselect = False
                .FileName = "Precios factor de " & ComboBox1.Text & ".xlsx"
                .Filter = "Archivo Excel|*.xlsx;*.xls;*.xlsm|Excel xlsx|*.xlsx|Excel xls|*.xls|Excel xlsm|*.xlsm" 'Filters the contents of the OpenFileDialog 
            End With
            If OpenFileDialog1.ShowDialog = DialogResult.OK Then
                Dim direccion As String = OpenFileDialog1.FileName
                Dim DT As New DataTable
                DT = ImportarExcel(direccion, Me, Panel1, ProgressBar1, Texto1, Texto2, Texto3)
                If Not MsgError = Nothing Then Throw New ArgumentException(MsgError)

                Dim Existencia As Integer = If(Existe.Value, 1, 0)
                ' Unlike the normal filter, no search, supplier or instance value is passed and
                ' the last argument is True; AgregarDatosExcel then adds the rows for the file's
                ' codes to this bound table.
                ServProd.DataSource = MostrarProdServFactor("", "", "", ProdServ.EsServ, Existencia, True)

                ' The column layout is applied first, so header matching sees the headers Button3 exports.
                If ProdServ.EsServ = "0" Then
                    VerGridProductos()
                Else
                    VerGridServicios()
                End If

                ' AgregarDatosExcel returns "" on success or an error text, which is rethrown in
                ' the same way as an import error.
                MsgError = AgregarDatosExcel(DT)
                If Not MsgError = Nothing Then Throw New ArgumentException(MsgError)
                ' Styles are applied again because AgregarDatosExcel added rows after the layout
                ' ran.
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
    Private Sub PictureBox1_Click(sender As Object, e As EventArgs) Handles PictureBox1.Click
        FiltrarProdServ()
    End Sub
    ''' <summary>
    ''' Any change to RadioButton2 calls Prender and hides Button7, so prices computed under one tax
    ''' mode cannot be saved after switching to the other without recalculating.
    ''' </summary>
    Private Sub RadioButton2_CheckedChanged(sender As Object, e As EventArgs) Handles RadioButton2.CheckedChanged
        Prender()
    End Sub
    ''' <summary>
    ''' Removes rows whose nine factor values are all zero, so a recalculation keeps only items that
    ''' have a factor. The loop runs from the last row upward, so removing a row never shifts a row
    ''' not yet visited.
    ''' </summary>
    Public Sub BorrarFilasSinMovimientos()
        For i As Integer = ServProd.Rows.Count - 1 To 0 Step -1
            Dim ROW As DataGridViewRow = ServProd.Rows(i)
            Dim CostAct As Decimal = CDec(ROW.Cells("CostActI").FormattedValue)
            Dim CostPro As Decimal = CDec(ROW.Cells("CostProI").FormattedValue)
            Dim CostAnt As Decimal = CDec(ROW.Cells("CostAntI").FormattedValue)
            Dim Precio1 As Decimal = CDec(ROW.Cells("PrecioI1").FormattedValue)
            Dim Precio2 As Decimal = CDec(ROW.Cells("PrecioI2").FormattedValue)
            Dim Precio3 As Decimal = CDec(ROW.Cells("PrecioI3").FormattedValue)
            Dim PrecioU1 As Decimal = CDec(ROW.Cells("PrecioIU1").FormattedValue)
            Dim PrecioU2 As Decimal = CDec(ROW.Cells("PrecioIU2").FormattedValue)
            Dim PrecioU3 As Decimal = CDec(ROW.Cells("PrecioIU3").FormattedValue)
            ' Example: a row with only PrecioI2 = 5 is kept; a row where every factor is 0 is
            ' removed, even if its price columns hold values.
            If CostAct = 0 And CostPro = 0 And CostAnt = 0 And Precio1 = 0 And Precio2 = 0 And Precio3 = 0 And PrecioU1 = 0 And PrecioU2 = 0 And PrecioU3 = 0 Then
                ServProd.Rows.Remove(ROW)
            End If
        Next
    End Sub
    ''' <summary>
    ''' Computes prices with tax. Each positive factor whose flag is 1 is converted at the rate in
    ''' TextBox1 and written into its price column with two to four decimals; a factor at zero or
    ''' with its flag off leaves the price untouched. BorrarFilasSinMovimientos runs first and drops
    ''' the all-zero rows.
    ''' </summary>
    Public Sub PrecioConImpuesto()
        BorrarFilasSinMovimientos()
        For Each row As DataGridViewRow In ServProd.Rows
            Dim CostAct As Decimal = row.Cells("CostActI").Value
            Dim CostPro As Decimal = row.Cells("CostProI").Value
            Dim CostAnt As Decimal = row.Cells("CostAntI").Value
            Dim Precio1 As Decimal = row.Cells("PrecioI1").Value
            Dim Precio2 As Decimal = row.Cells("PrecioI2").Value
            Dim Precio3 As Decimal = row.Cells("PrecioI3").Value
            Dim PrecioU1 As Decimal = row.Cells("PrecioIU1").Value
            Dim PrecioU2 As Decimal = row.Cells("PrecioIU2").Value
            Dim PrecioU3 As Decimal = row.Cells("PrecioIU3").Value
            Dim TasaCambio As Decimal = Replace(TextBox1.Text, ".", ",")

            ' Example at rate 40 with PrecioI1 = 400: TipoConver 1 writes 400 / 40 = "10,00" and
            ' TipoConver 2 writes 400 × 40 = "16000,00"; any other TipoConver value changes
            ' nothing.
            If TipoConver = 1 Then
                If CostAct > 0 And EsCostActI = 1 Then row.Cells("CostAct").Value = Format((CostAct / TasaCambio), "####0.00##")
                If CostPro > 0 And EsCostProI = 1 Then row.Cells("CostPro").Value = Format((CostPro / TasaCambio), "####0.00##")
                If CostAnt > 0 And EsCostAntI = 1 Then row.Cells("CostAnt").Value = Format((CostAnt / TasaCambio), "####0.00##")

                If Precio1 > 0 And EsPrecioI1 = 1 Then row.Cells("Precio1").Value = Format((Precio1 / TasaCambio), "####0.00##")
                If Precio2 > 0 And EsPrecioI2 = 1 Then row.Cells("Precio2").Value = Format((Precio2 / TasaCambio), "####0.00##")
                If Precio3 > 0 And EsPrecioI3 = 1 Then row.Cells("Precio3").Value = Format((Precio3 / TasaCambio), "####0.00##")
                If PrecioU1 > 0 And EsPrecioUI1 = 1 Then row.Cells("PrecioU1").Value = Format((PrecioU1 / TasaCambio), "####0.00##")
                If PrecioU2 > 0 And EsPrecioUI2 = 1 Then row.Cells("PrecioU2").Value = Format((PrecioU2 / TasaCambio), "####0.00##")
                If PrecioU3 > 0 And EsPrecioUI3 = 1 Then row.Cells("PrecioU3").Value = Format((PrecioU3 / TasaCambio), "####0.00##")

            ElseIf TipoConver = 2 Then
                If CostAct > 0 And EsCostActI = 1 Then row.Cells("CostAct").Value = Format((CostAct * TasaCambio), "####0.00##")
                If CostPro > 0 And EsCostProI = 1 Then row.Cells("CostPro").Value = Format((CostPro * TasaCambio), "####0.00##")
                If CostAnt > 0 And EsCostAntI = 1 Then row.Cells("CostAnt").Value = Format((CostAnt * TasaCambio), "####0.00##")

                If Precio1 > 0 And EsPrecioI1 = 1 Then row.Cells("Precio1").Value = Format((Precio1 * TasaCambio), "####0.00##")
                If Precio2 > 0 And EsPrecioI2 = 1 Then row.Cells("Precio2").Value = Format((Precio2 * TasaCambio), "####0.00##")
                If Precio3 > 0 And EsPrecioI3 = 1 Then row.Cells("Precio3").Value = Format((Precio3 * TasaCambio), "####0.00##")
                If PrecioU1 > 0 And EsPrecioUI1 = 1 Then row.Cells("PrecioU1").Value = Format((PrecioU1 * TasaCambio), "####0.00##")
                If PrecioU2 > 0 And EsPrecioUI2 = 1 Then row.Cells("PrecioU2").Value = Format((PrecioU2 * TasaCambio), "####0.00##")
                If PrecioU3 > 0 And EsPrecioUI3 = 1 Then row.Cells("PrecioU3").Value = Format((PrecioU3 * TasaCambio), "####0.00##")
            End If

        Next
    End Sub
    ''' <summary>
    ''' Computes prices without tax: the same conversion as PrecioConImpuesto, then divided by 1 +
    ''' MtoTax/100 of the row.
    ''' </summary>
    Public Sub PrecioSinImpuesto()
        BorrarFilasSinMovimientos()
        For Each row As DataGridViewRow In ServProd.Rows
            Dim TasaCambio As Decimal = Replace(TextBox1.Text, ".", ",")
            Dim IVA As Decimal = row.Cells("MtoTax").Value
            Dim CostAct As Decimal = row.Cells("CostActI").Value
            Dim CostPro As Decimal = row.Cells("CostProI").Value
            Dim CostAnt As Decimal = row.Cells("CostAntI").Value
            Dim Precio1 As Decimal = row.Cells("PrecioI1").Value
            Dim Precio2 As Decimal = row.Cells("PrecioI2").Value
            Dim Precio3 As Decimal = row.Cells("PrecioI3").Value
            Dim PrecioU1 As Decimal = row.Cells("PrecioIU1").Value
            Dim PrecioU2 As Decimal = row.Cells("PrecioIU2").Value
            Dim PrecioU3 As Decimal = row.Cells("PrecioIU3").Value
            ' Example at rate 40, MtoTax 16 and PrecioI1 = 400 with TipoConver 1: 400 / 40 = 10,
            ' then 10 / 1.16 = 8.62068…, written as "8,6207"; with MtoTax 0 the result equals the
            ' with-tax price.
            If TipoConver = 1 Then
                If CostAct > 0 And EsCostActI = 1 Then row.Cells("CostAct").Value = Format(((CostAct / TasaCambio) / (1 + (IVA / 100))), "####0.00##")
                If CostPro > 0 And EsCostProI = 1 Then row.Cells("CostPro").Value = Format(((CostPro / TasaCambio) / (1 + (IVA / 100))), "####0.00##")
                If CostAnt > 0 And EsCostAntI = 1 Then row.Cells("CostAnt").Value = Format(((CostAnt / TasaCambio) / (1 + (IVA / 100))), "####0.00##")
                If Precio1 > 0 And EsPrecioI1 = 1 Then row.Cells("Precio1").Value = Format(((Precio1 / TasaCambio) / (1 + (IVA / 100))), "####0.00##")
                If Precio2 > 0 And EsPrecioI2 = 1 Then row.Cells("Precio2").Value = Format(((Precio2 / TasaCambio) / (1 + (IVA / 100))), "####0.00##")
                If Precio3 > 0 And EsPrecioI3 = 1 Then row.Cells("Precio3").Value = Format(((Precio3 / TasaCambio) / (1 + (IVA / 100))), "####0.00##")
                If PrecioU1 > 0 And EsPrecioUI1 = 1 Then row.Cells("PrecioU1").Value = Format(((PrecioU1 / TasaCambio) / (1 + (IVA / 100))), "####0.00##")
                If PrecioU2 > 0 And EsPrecioUI2 = 1 Then row.Cells("PrecioU2").Value = Format(((PrecioU2 / TasaCambio) / (1 + (IVA / 100))), "####0.00##")
                If PrecioU3 > 0 And EsPrecioUI3 = 1 Then row.Cells("PrecioU3").Value = Format(((PrecioU3 / TasaCambio) / (1 + (IVA / 100))), "####0.00##")
            ElseIf TipoConver = 2 Then
                If CostAct > 0 And EsCostActI = 1 Then row.Cells("CostAct").Value = Format(((CostAct * TasaCambio) / (1 + (IVA / 100))), "####0.00##")
                If CostPro > 0 And EsCostProI = 1 Then row.Cells("CostPro").Value = Format(((CostPro * TasaCambio) / (1 + (IVA / 100))), "####0.00##")
                If CostAnt > 0 And EsCostAntI = 1 Then row.Cells("CostAnt").Value = Format(((CostAnt * TasaCambio) / (1 + (IVA / 100))), "####0.00##")
                If Precio1 > 0 And EsPrecioI1 = 1 Then row.Cells("Precio1").Value = Format(((Precio1 * TasaCambio) / (1 + (IVA / 100))), "####0.00##")
                If Precio2 > 0 And EsPrecioI2 = 1 Then row.Cells("Precio2").Value = Format(((Precio2 * TasaCambio) / (1 + (IVA / 100))), "####0.00##")
                If Precio3 > 0 And EsPrecioI3 = 1 Then row.Cells("Precio3").Value = Format(((Precio3 * TasaCambio) / (1 + (IVA / 100))), "####0.00##")
                If PrecioU1 > 0 And EsPrecioUI1 = 1 Then row.Cells("PrecioU1").Value = Format(((PrecioU1 * TasaCambio) / (1 + (IVA / 100))), "####0.00##")
                If PrecioU2 > 0 And EsPrecioUI2 = 1 Then row.Cells("PrecioU2").Value = Format(((PrecioU2 * TasaCambio) / (1 + (IVA / 100))), "####0.00##")
                If PrecioU3 > 0 And EsPrecioUI3 = 1 Then row.Cells("PrecioU3").Value = Format(((PrecioU3 * TasaCambio) / (1 + (IVA / 100))), "####0.00##")
            End If
        Next
    End Sub
    Private Sub ServProd_EditingControlShowing(sender As Object, e As DataGridViewEditingControlShowingEventArgs) Handles ServProd.EditingControlShowing
        ' Every editable column edits through a TextBox, which the DirectCast requires. The grid
        ' reuses that box, so the handler is taken off before it is added again.
        RemoveHandler DirectCast(e.Control, TextBox).KeyPress, AddressOf Validar_Keypress
        AddHandler DirectCast(e.Control, TextBox).KeyPress, AddressOf Validar_Keypress
    End Sub
    ''' <summary>
    ''' Only digits, Backspace and one decimal separator are let through, and a typed dot becomes a
    ''' comma for the es-ES culture, so a dot is refused once the text has a comma. The checks use
    ''' Letra, which holds the key as typed.
    ''' </summary>
    Private Sub Validar_Keypress(sender As Object, e As KeyPressEventArgs)
        ' Letra keeps the key as typed, because e.KeyChar is rewritten just below.
        Dim Letra As Char = e.KeyChar
        Dim Cajtexto As TextBox = sender
        If (e.KeyChar = ".") Or (e.KeyChar = ",") Then
            e.KeyChar = ","
        End If
        ' And binds tighter than Or, so digits and Backspace always pass and only the separator
        ' depends on the existing comma; the first branch tests a typed dot and the second a typed
        ' comma.
        If Char.IsNumber(Letra) Or (Letra = ChrW(Keys.Back)) Or (Letra = ".") And Not Cajtexto.Text.Contains(",") Then
            e.Handled = False
        ElseIf Char.IsNumber(Letra) Or (Letra = ChrW(Keys.Back)) Or (Letra = ",") And Not Cajtexto.Text.Contains(",") Then
            e.Handled = False
        Else
            e.Handled = True
        End If
        ' cont_A is the comma's position counted from the end, which is one plus the digits after
        ' it, e.g. "1,2345" reversed is "5432,1" with the comma at 5. Above 4 the box is emptied;
        ' the check looks at the text as it was before the current key is added.
        Dim cont_A As Integer
        If InStr(1, Cajtexto.Text, ",") > 0 Then
            cont_A = InStrRev(StrReverse(Cajtexto.Text), ",")
        End If
        ' MaxLength is set on the shared editing box at every key press, which limits any cell
        ' edit to 15 characters.
        Cajtexto.MaxLength = 15
        If cont_A > 4 Then
            Cajtexto.Text = ""
        End If
    End Sub
    ''' <summary>
    ''' After a factor cell is edited, converts it at TasaDia into the price column just before it,
    ''' removing tax when RadioButton1 is checked, and reformats the edited value. This relies on
    ''' every editable column having its price column immediately to its left in the bound table.
    ''' </summary>
    Private Sub ServProd_CellEndEdit(sender As Object, e As DataGridViewCellEventArgs) Handles ServProd.CellEndEdit
        ' TasaDia is first refreshed from TextBox1, so an edit uses the rate currently shown even
        ' if it has not been saved.
        TasaDia = CDec(TextBox1.Text)
        Dim Row As Integer = e.RowIndex
        Dim Col As Integer = e.ColumnIndex
        ' A cleared cell becomes "0,00", which converts to 0; a zero result then skips the price
        ' update and leaves the old price.
        If ServProd.Rows(Row).Cells(Col).FormattedValue = "" Then ServProd.Rows(Row).Cells(Col).Value = "0,00"
        Dim Monto As Decimal = CDec(ServProd.Rows(Row).Cells(Col).Value)
        Dim IVA As Decimal = CDec(ServProd.Rows(Row).Cells("MtoTax").Value)
        ' Example with TasaDia 40, MtoTax 12 and a typed 448: TipoConver 1 gives 11.2, written as
        ' "10,00" without tax (11.2 / 1.12) or "11,20" with tax; TipoConver 2 gives 17920, written
        ' as "16000,00" or "17920,00".
        If TipoConver = 1 Then
            Dim PrecioSI As Decimal = Monto / TasaDia
            If Not PrecioSI = 0 Then
                If RadioButton1.Checked Then
                    ServProd.Rows(Row).Cells(Col - 1).Value = Format((PrecioSI / (1 + (IVA / 100))), "####0.00##")
                    ServProd.Rows(Row).Cells(Col).Value = Format(ServProd.Rows(Row).Cells(Col).Value, "####0.00##")
                Else
                    ServProd.Rows(Row).Cells(Col - 1).Value = Format((PrecioSI), "####0.00##")
                    ServProd.Rows(Row).Cells(Col).Value = Format(ServProd.Rows(Row).Cells(Col).Value, "####0.00##")
                End If
            End If
        ElseIf TipoConver = 2 Then
            Dim PrecioCI As Decimal = Monto * TasaDia
            If Not PrecioCI = 0 Then
                If RadioButton1.Checked Then
                    ServProd.Rows(Row).Cells(Col - 1).Value = Format((PrecioCI / (1 + (IVA / 100))), "####0.00##")
                    ServProd.Rows(Row).Cells(Col).Value = Format(ServProd.Rows(Row).Cells(Col).Value, "####0.00##")
                Else
                    ServProd.Rows(Row).Cells(Col - 1).Value = Format((PrecioCI), "####0.00##")
                    ServProd.Rows(Row).Cells(Col).Value = Format(ServProd.Rows(Row).Cells(Col).Value, "####0.00##")
                End If
            End If
        End If
    End Sub
    Private Sub ServProd_KeyDown(sender As Object, e As KeyEventArgs) Handles ServProd.KeyDown
    End Sub
    ''' <summary>
    ''' Rebuilds factors from the current prices at the rate in TextBox1, going the other way from
    ''' the with-tax conversion: TipoConver 1 multiplies by the rate and TipoConver 2 divides. No
    ''' tax is applied, and a zero result leaves the factor as it was.
    ''' </summary>
    Public Sub CambMonLocFactor()

        ' TasaDia takes the shown rate here, so the replicate handlers use it afterwards too.
        TasaDia = CDec(Replace(TextBox1.Text, ".", ","))
        For Each row As DataGridViewRow In ServProd.Rows
            Dim CostAct As Decimal = row.Cells("CostAct").Value
            Dim CostPro As Decimal = row.Cells("CostPro").Value
            Dim CostAnt As Decimal = row.Cells("CostAnt").Value
            Dim Precio1 As Decimal = row.Cells("Precio1").Value
            Dim Precio2 As Decimal = row.Cells("Precio2").Value
            Dim Precio3 As Decimal = row.Cells("Precio3").Value
            Dim PrecioU1 As Decimal = row.Cells("PrecioU1").Value
            Dim PrecioU2 As Decimal = row.Cells("PrecioU2").Value
            Dim PrecioU3 As Decimal = row.Cells("PrecioU3").Value

            ' Example at rate 40 with Precio1 = 10: TipoConver 1 writes PrecioI1 as "400,00", and
            ' TipoConver 2 writes 10 / 40 = "0,25".
            If TipoConver = 1 Then
                Dim Result1 As Decimal = CostAct * TasaDia
                If Not Result1 = 0 Then row.Cells("CostActI").Value = Format(Result1, "####0.00##")
                Dim Result2 As Decimal = CostPro * TasaDia
                If Not Result2 = 0 Then row.Cells("CostProI").Value = Format(Result2, "####0.00##")
                Dim Result3 As Decimal = CostAnt * TasaDia
                If Not Result3 = 0 Then row.Cells("CostAntI").Value = Format(Result3, "####0.00##")
                Dim Result4 As Decimal = Precio1 * TasaDia
                If Not Result4 = 0 Then row.Cells("PrecioI1").Value = Format(Result4, "####0.00##")
                Dim Result5 As Decimal = Precio2 * TasaDia
                If Not Result5 = 0 Then row.Cells("PrecioI2").Value = Format(Result5, "####0.00##")
                Dim Result6 As Decimal = Precio3 * TasaDia
                If Not Result6 = 0 Then row.Cells("PrecioI3").Value = Format(Result6, "####0.00##")
                Dim Result7 As Decimal = PrecioU1 * TasaDia
                If Not Result7 = 0 Then row.Cells("PrecioIU1").Value = Format(Result7, "####0.00##")
                Dim Result8 As Decimal = PrecioU2 * TasaDia
                If Not Result8 = 0 Then row.Cells("PrecioIU2").Value = Format(Result8, "####0.00##")
                Dim Result9 As Decimal = PrecioU3 * TasaDia
                If Not Result9 = 0 Then row.Cells("PrecioIU3").Value = Format(Result9, "####0.00##")
            ElseIf TipoConver = 2 Then
                ' With TipoConver 2, a rate of zero or less skips the row entirely, which also
                ' avoids dividing by zero.
                If TasaDia > 0 Then
                    Dim Result1 As Decimal = CostAct / TasaDia
                    If Not Result1 = 0 Then row.Cells("CostActI").Value = Format(Result1, "####0.00##")
                    Dim Result2 As Decimal = CostPro / TasaDia
                    If Not Result2 = 0 Then row.Cells("CostProI").Value = Format(Result2, "####0.00##")
                    Dim Result3 As Decimal = CostAnt / TasaDia
                    If Not Result3 = 0 Then row.Cells("CostAntI").Value = Format(Result3, "####0.00##")
                    Dim Result4 As Decimal = Precio1 / TasaDia
                    If Not Result4 = 0 Then row.Cells("PrecioI1").Value = Format(Result4, "####0.00##")
                    Dim Result5 As Decimal = Precio2 / TasaDia
                    If Not Result5 = 0 Then row.Cells("PrecioI2").Value = Format(Result5, "####0.00##")
                    Dim Result6 As Decimal = Precio3 / TasaDia
                    If Not Result6 = 0 Then row.Cells("PrecioI3").Value = Format(Result6, "####0.00##")
                    Dim Result7 As Decimal = PrecioU1 / TasaDia
                    If Not Result7 = 0 Then row.Cells("PrecioIU1").Value = Format(Result7, "####0.00##")
                    Dim Result8 As Decimal = PrecioU2 / TasaDia
                    If Not Result8 = 0 Then row.Cells("PrecioIU2").Value = Format(Result8, "####0.00##")
                    Dim Result9 As Decimal = PrecioU3 / TasaDia
                    If Not Result9 = 0 Then row.Cells("PrecioIU3").Value = Format(Result9, "####0.00##")
                End If
            End If
        Next
    End Sub
    ''' <summary>
    ''' Resets the instance filter, supplier and search, reloads the grid and returns the screen to
    ''' the Button6 step.
    ''' </summary>
    Private Sub PictureBox5_Click(sender As Object, e As EventArgs) Handles PictureBox5.Click
        ComboBox2.Text = "TODAS"
        ProdServ.CodInst = ""
        Limpiar()
        FiltrarProdServ()
        Button6.Visible = True
        Button7.Visible = False
    End Sub
    ''' <summary>
    ''' Closing this form shows Form11 again.
    ''' </summary>
    Private Sub Form17_Closing(sender As Object, e As CancelEventArgs) Handles Me.Closing
        Form11.Show()
    End Sub
    ''' <summary>
    ''' Produces the change report as a PDF and mails it to the configured recipients. It returns
    ''' "Email Enviado Con exito", "" when no recipient is configured, or a text starting with
    ''' "Error" that Button7 checks. Progress and errors are shown in Texto3.
    ''' </summary>
    Private Function EnviarCorreoPrecioFactorProd() As String
        Try
            Dim Result As String = ""

            ' The sender settings in EmailSaint are checked after MostrarConfEmailSaint runs;
            ' recipients come from the first row of MostrarEmail and keep their previous values
            ' when that table is empty.
            MostrarConfEmailSaint()
            Dim DT As DataTable = MostrarEmail()
            Dim Titulo As String = ""
            If DT.Rows.Count > 0 Then
                Destinatario = DT.Rows(0)("Email").ToString()
                CC1 = DT.Rows(0)("CC1").ToString()
                CC2 = DT.Rows(0)("CC2").ToString()
                CO1 = DT.Rows(0)("CO1").ToString()
                CO2 = DT.Rows(0)("CO2").ToString()
            End If
            ' ValidarCampo_Mail returns "1" for an address it accepts; both addresses are checked
            ' in lower case.
            Dim RemCorreo As String = ValidarCampo_Mail(LCase(EmailSaint.Email))
            Dim DesCorreo As String = ValidarCampo_Mail(LCase(Destinatario))
            ' Incomplete sender settings fail before the recipient is checked, so they report an
            ' error even when no mail would be sent.
            If EmailSaint.Email = "" Or EmailSaint.Password = "" Or EmailSaint.Puerto = "" Or EmailSaint.Host = "" Or EmailSaint.Titulo = "" Then Throw New ArgumentException("Debe revisar configuración de correo")
            ' With no recipient, the report is skipped and "" is returned, which Button7 treats as
            ' success.
            If Destinatario <> "" Then
                If Not RemCorreo = "1" Then Throw New ArgumentException("Correo de remitente1 no valido")
                If Not DesCorreo = "1" Then Throw New ArgumentException("Correo de remitente2 no valido")
                Texto3.Text = "Revisando datos de correo espere por favor . . ."
                Texto3.Refresh()

                Dim TextoTasa As String = ""
                ' The filter keeps the history row with the largest CodTas, and its TasAnt is
                ' shown as the previous rate.
                Dim DT2 As DataTable = New DataView(MostrarHistorialTasas, "CodTas=MAX(CodTas)", "", DataViewRowState.CurrentRows).ToTable
                If DT2.Rows.Count > 0 Then
                    TextoTasa = DT2.Rows(0)("TasAnt").ToString()
                End If
                'Modificando el cuerpo del correo para no mostrar comas
                TextoTasa = "Ant. " & Replace(TextoTasa, ",", ".") & "  Actual.  " & Replace(TextBox1.Text, ",", ".") & " " & Label1.Text
                ' The title picks the service or the product wording; it is passed to ImprimirRPT
                ' and also names the PDF file.
                If CDbl(ProdServ.EsServ) = 1 Then
                    Titulo = "CAMBIO FACTOR SERV TELREVEX"
                Else
                    Titulo = "CAMBIO FACTOR PROD TELREVEX"
                End If
                ' NumeroD is a shared value that is not set in this function; it numbers the PDF
                ' name.
                Dim Archivo = RutReportEmail & Titulo & " Nro " & NumeroD & ".pdf"

                My.Computer.FileSystem.CreateDirectory(RutReportEmail)
                Dim IO As System.IO.DirectoryInfo = New System.IO.DirectoryInfo(RutReportEmail)

                ' Every PDF already in RutReportEmail is deleted before the new report is written,
                ' so only this report is in the folder when it is attached.
                For Each file As System.IO.FileInfo In IO.GetFiles("*.pdf")
                    System.IO.File.Delete(file.FullName)
                Next
                ' Cades2 puts each value in single quotes, in the same order as the names in
                ' Cades1, with CodMod fixed at '4'.
                Dim Cades1 As String = ":USER,:ESTACION,CodMod,NumeroD,:FACTOR"
                Dim Cades2 As String = "'" & My.Settings.CodUsua & "','" & Estacion & "','4','" & NumeroD & "','" & TextoTasa & "'"
                Dim Cades3 As String = "=,=,=,="

                ImprimirRPT("2", Titulo, Archivo, "1", Cades1, Cades2, Cades3, "PDF")
                CUERPO = "Se a realizado un cambio de precios tipo factor en la empresa: " & My.Settings.EmpAct
                Texto3.Refresh()
                Texto3.Text = "Enviando email..."
                Enviar_Correo(Destinatario, CC1, CC2, CO1, CO2, "Cambio de precios en Factor", CUERPO, Archivo)
                'Borrar todos los archivos de una ruta
                If RespCorreo = "1" Then
                    Texto3.Refresh()
                    Texto3.Text = "Email Enviado Con exito"
                    ' After a successful send the PDFs are deleted again; on failure the file
                    ' stays and RespCorreo is raised as the error text.
                    For Each file As System.IO.FileInfo In IO.GetFiles("*.pdf")
                        System.IO.File.Delete(file.FullName)
                    Next
                Else
                    Throw New ArgumentException(RespCorreo)
                End If
                Prender()
                Result = "Email Enviado Con exito"
            End If
            Return Result
        Catch ex As Exception
            ' BtnAcep1 is shown so the user can dismiss the message, which also resets the screen.
            BtnAcep1.Visible = True
            Texto3.Refresh()
            Texto3.Text = "Error Enviado email" & vbNewLine & ex.Message
            Return "Error Enviado email" & vbNewLine & ex.Message
        End Try
    End Function
    ''' <summary>
    ''' Disables the form's controls during long work; Prender turns them back on.
    ''' </summary>
    Public Sub Apagar()
        ApagPrendControles(Me, False)
    End Sub
    ''' <summary>
    ''' Returns the form to its idle state: hides the message panel, enables the controls, shows
    ''' Button6 instead of Button7 and refreshes the counters.
    ''' </summary>
    Public Sub Prender()
        Panel1.Visible = False
        ApagPrendControles(Me, True)
        Button6.Visible = True
        Button7.Visible = False
        ActualizaContadorFilas()
    End Sub
    ''' <summary>
    ''' Counts the visible columns and the grid's rows for Label6, e.g. "Filas: 12     Columnas: 6".
    ''' </summary>
    Public Sub ActualizaContadorFilas()
        Dim Col As Integer = 0
        For Each COLUMN As DataGridViewColumn In ServProd.Columns
            If COLUMN.Visible = True Then Col += 1
        Next
        Label6.Text = "Filas: " & ServProd.RowCount & "     Columnas: " & Col
    End Sub
    ''' <summary>
    ''' Clears the supplier, search and label texts and reloads the grid; ComboBox2 and
    ''' ProdServ.CodInst are left as they are.
    ''' </summary>
    Public Sub Limpiar()
        Panel1.Visible = False
        Button6.Visible = True
        Button7.Visible = False
        TextBox2.Text = ""
        TextBox3.Text = ""
        Label10.Text = ""
        Label11.Text = ""
        FiltrarProdServ()
    End Sub
    ''' <summary>
    ''' NH is a shared height kept in step with Texto3.
    ''' </summary>
    Private Sub Texto3_SizeChanged(sender As Object, e As EventArgs) Handles Texto3.SizeChanged
        NH = Texto3.Size.Height
    End Sub
    ''' <summary>
    ''' Acknowledging a message re-enables the form and reloads the grid, which drops any unsaved
    ''' edits.
    ''' </summary>
    Private Sub BtnAcep1_Click(sender As Object, e As EventArgs) Handles BtnAcep1.Click
        Prender()
        Limpiar()
    End Sub
    ''' <summary>
    ''' Fills the grid from an imported Excel table in two passes and returns "" or an error text.
    ''' The first pass adds to the grid's table the full-list rows whose CodItem matches a value in
    ''' the Excel column Codigo. The second copies each Excel column whose name equals a grid
    ''' header, other than Codigo and Descripción, into the rows with the same code. The Excel table
    ''' must therefore have Codigo and Descripción columns and use the headers set by
    ''' VerGridProductos or VerGridServicios.
    ''' </summary>
    Public Function AgregarDatosExcel(DT As DataTable) As String
        Try
            Dim BuscCod As String = ""
            Dim BuscCod2 As String = ""
            Dim Descrip As String = ""
            Dim NomCol As String = ""
            Dim DesCol As String = ""
            Dim NomCampDGV As String = ""
            Dim DT1 As New DataTable
            Dim NomCampExcel As String = ""
            Dim MontoExcel As Decimal = 0
            ' Cont sets the progress range; with no Excel rows neither pass runs and "" is
            ' returned.
            Dim Cont As Integer = DT.Rows.Count
            Dim item As Integer = 0
            Dim Cont1 As Integer = 0
            Panel1.Visible = True
            Texto1.Text = ""
            Texto2.Text = "0%"
            Texto3.Text = "Cargando Información espere por favor . . ."
            CentrarPanel(Panel1, Me)
            ProgressBar1.Minimum = 0
            ProgressBar1.Maximum = Cont
            ProgressBar1.Value = 0
            Dim Existencia As Integer = If(Existe.Value, 1, 0)
            ' DT1 is the full unfiltered list for the current type and stock toggle, used only to
            ' look rows up by CodItem.
            DT1 = MostrarProdServFactor("", "", "", ProdServ.EsServ, Existencia, False)
            For Each dr In DT.Columns
                NomCol = Trim(dr.ColumnName.ToString)
                If NomCol = "Codigo" Then
                    For Each row In DT.Rows
                        ProgressBar1.Value = Cont1
                        BuscCod = row(NomCol).ToString()
                        For Each row7 In DT1.Rows
                            BuscCod2 = row7("CodItem").ToString
                            If BuscCod = BuscCod2 Then
                                ' ImportRow copies the row into the grid's bound table, so it
                                ' appears in ServProd.
                                TryCast(ServProd.DataSource, DataTable).ImportRow(row7)
                            End If
                        Next
                        Cont1 += 1
                        Texto1.Refresh()
                        Texto2.Refresh()
                        ' The percentage is rounded to a whole number, e.g. with 3 rows it shows
                        ' 33, 67 and 100.
                        item = (100 / Cont) * Cont1
                        Texto1.Text = row("Descripción").ToString()
                        Texto2.Text = item & "%  Completado"
                    Next
                End If
            Next
            ' The counter restarts, so the second pass reports progress from 0% again.
            Cont1 = 0
            For Each row1 In DT.Rows
                ProgressBar1.Value = Cont1
                For Each dr1 In DT.Columns
                    NomCampExcel = Trim(dr1.ColumnName.ToString)
                    For Each dr2 As DataGridViewColumn In ServProd.Columns
                        DesCol = Trim(dr2.HeaderText.ToString)
                        NomCampDGV = Trim(dr2.Name.ToString)
                        ' Matching uses the trimmed header text, e.g. an Excel column "Factor 1"
                        ' fills PrecioI1 and "Precio 1" fills Precio1.
                        If NomCampExcel = DesCol Then
                            If Not DesCol = "Codigo" And Not DesCol = "Descripción" Then
                                BuscCod = row1("Codigo").ToString()
                                For Each row2 As DataGridViewRow In ServProd.Rows
                                    BuscCod2 = row2.Cells("CodItem").FormattedValue
                                    If BuscCod = BuscCod2 Then
                                        ' A blank Excel cell becomes 0 and sets the grid value to
                                        ' 0.
                                        Dim Monto As String = If(Trim(row1(NomCampExcel).ToString()) = "", 0, row1(NomCampExcel))
                                        ' A value that is not a number leaves the grid cell as it was.
                                        If IsNumeric(Monto) Then
                                            MontoExcel = CDec(Monto)
                                            row2.Cells(NomCampDGV).Value = MontoExcel
                                        End If
                                    End If
                                Next
                            End If
                        End If
                    Next
                Next
                Cont1 += 1
                Texto1.Refresh()
                Texto2.Refresh()
                item = (100 / Cont) * Cont1
                Texto1.Text = row1("Descripción").ToString()
                Texto2.Text = item & "%  Completado"
            Next
            ' The panel is hidden only on success; after an exception it stays up with BtnAcep1
            ' shown.
            Panel1.Visible = False
            Return ""
        Catch ex As Exception
            BtnAcep1.Visible = True
            Return "Error Cargando datos en Grid" & vbNewLine & ex.Message
        End Try
    End Function
    ''' <summary>
    ''' Writes one audit entry for the module "Precio Factor" with the current user, the "Mod:."
    ''' prefix and the shared Resultado text passed through CadSQL; both document numbers are "N/A".
    ''' </summary>
    Public Sub RegistroAudi()
        Dim DocAudi As New Propiedades
        Dim DocAudi2 As New Propiedades
        Dim UsuAudi As New Propiedades
        Dim UsuAudi2 As New Propiedades
        Dim ModAudi As New Propiedades
        Dim CasAudi As New Propiedades

        ModAudi.Modulo = "Precio Factor"
        UsuAudi.Usuario = My.Settings.CodUsua
        DocAudi.NumeroD = "N/A"
        DocAudi2.NumeroN = "N/A"
        TipoReg = "Mod:."
        CasAudi.Caso = CadSQL(TipoReg & " " & Resultado)
        InsertarRegAudi(UsuAudi, CasAudi, DocAudi, DocAudi2, ModAudi)
    End Sub
    ''' <summary>
    ''' Builds a new right-click menu at each right press on an eligible factor cell, offering to
    ''' copy its value to the whole column, downward or upward. A press on any other column removes
    ''' the menu; a header press (row -1) changes nothing.
    ''' </summary>
    Private Sub ServProd_CellMouseDown(sender As Object, e As DataGridViewCellMouseEventArgs) Handles ServProd.CellMouseDown
        Dim Row As Integer = e.RowIndex
        Dim Col As Integer = e.ColumnIndex
        If Not Row < 0 Then
            Dim NomCol As String = ServProd.Columns(Col).Name.ToString
            Dim EsEmp As String = ServProd.Rows(Row).Cells("EsEmpaque").FormattedValue
            ' And binds tighter than Or, so the per-unit factor columns qualify only in rows with
            ' EsEmpaque "1", while the cost and price factor columns always qualify.
            If NomCol = "CostActI" Or NomCol = "CostProI" Or NomCol = "CostAntI" Or NomCol = "PrecioI1" Or NomCol = "PrecioI2" Or NomCol = "PrecioI3" Or (NomCol = "PrecioIU1" Or NomCol = "PrecioIU2" Or NomCol = "PrecioIU3") And EsEmp = "1" Then
                If e.Button.ToString = "Right" Then
                    ' The pressed cell becomes current because the menu handlers read their value
                    ' and position from CurrentCell.
                    ServProd.CurrentCell = ServProd(Col, Row)

                    Dim cms As New ContextMenuStrip
                    Dim itemtsmi1 As New ToolStripMenuItem
                    Dim itemtsmi2 As New ToolStripMenuItem
                    Dim itemtsmi3 As New ToolStripMenuItem

                    itemtsmi1.Text = "Replicar Monto a Toda la columna"
                    itemtsmi2.Text = "Replicar Monto Hacia Abajo"
                    itemtsmi3.Text = "Replicar Monto Hacia Arriba"

                    cms.Items.Add(itemtsmi1)
                    cms.Items.Add(itemtsmi2)
                    cms.Items.Add(itemtsmi3)

                    ' ImageList1 must hold at least three images.
                    itemtsmi1.Image = ImageList1.Images(0)
                    itemtsmi2.Image = ImageList1.Images(1)
                    itemtsmi3.Image = ImageList1.Images(2)

                    ' The previous menu is disposed before it is replaced, so only one menu is
                    ' kept from press to press.
                    ServProd.ContextMenuStrip?.Dispose()
                    ServProd.ContextMenuStrip = cms
                    AddHandler itemtsmi1.Click, AddressOf RTodos_Click
                    AddHandler itemtsmi2.Click, AddressOf RAbajo_Click
                    AddHandler itemtsmi3.Click, AddressOf RArrib_Click
                End If
            Else
                ServProd.ContextMenuStrip?.Dispose()
                ServProd.ContextMenuStrip = Nothing
            End If
        End If
    End Sub
    ''' <summary>
    ''' Copies the current cell's value to every row of its column and converts it row by row, with
    ''' that row's MtoTax, into the price column just before it. The rate used is TasaDia, not the
    ''' text in TextBox1.
    ''' </summary>
    Private Sub RTodos_Click(ByVal sender As Object, ByVal e As EventArgs)
        Dim Row As Integer = ServProd.CurrentCell.RowIndex
        Dim Col As Integer = ServProd.CurrentCell.ColumnIndex
        ' The value is read from the formatted text, e.g. "12,50" becomes 12.5 under es-ES.
        Dim Valor As Decimal = CDec(ServProd(Col, Row).FormattedValue)
        For i As Integer = 0 To ServProd.RowCount - 1
            Dim IVA As Decimal = CDec(ServProd.Rows(i).Cells("MtoTax").Value)
            ServProd(Col, i).Value = Valor
            If TipoConver = 1 Then
                ' Example with TasaDia 40 and Valor 400 under TipoConver 1: every row gets 10 with
                ' tax, or 10 / (1 + MtoTax/100) without it, so rows with different tax rates get
                ' different prices.
                Dim PrecioSI As Decimal = Valor / TasaDia
                If Not PrecioSI = 0 Then
                    If RadioButton1.Checked Then
                        ServProd.Rows(i).Cells(Col - 1).Value = Format((PrecioSI / (1 + (IVA / 100))), "####0.00##")
                    Else
                        ServProd.Rows(i).Cells(Col - 1).Value = Format(PrecioSI, "####0.00##")
                    End If
                End If
            ElseIf TipoConver = 2 Then
                Dim PrecioCI As Decimal = Valor * TasaDia
                If Not PrecioCI = 0 Then
                    If RadioButton1.Checked Then
                        ServProd.Rows(i).Cells(Col - 1).Value = Format((PrecioCI / (1 + (IVA / 100))), "####0.00##")
                    Else
                        ServProd.Rows(i).Cells(Col - 1).Value = Format(PrecioCI, "####0.00##")
                    End If
                End If
            End If
        Next
    End Sub
    ''' <summary>
    ''' Same as RTodos_Click, but only for the current row and the rows below it; e.g. from row 3 of
    ''' 10, rows 3 to 9 change.
    ''' </summary>
    Private Sub RAbajo_Click(ByVal sender As Object, ByVal e As EventArgs)
        Dim Row As Integer = ServProd.CurrentCell.RowIndex
        Dim Col As Integer = ServProd.CurrentCell.ColumnIndex
        Dim Valor As Decimal = CDec(ServProd(Col, Row).FormattedValue)
        For i As Integer = 0 To ServProd.RowCount - 1
            If Row <= i Then
                Dim IVA As Decimal = CDec(ServProd.Rows(i).Cells("MtoTax").Value)
                ServProd(Col, i).Value = Valor
                If TipoConver = 1 Then
                    Dim PrecioSI As Decimal = Valor / TasaDia
                    If Not PrecioSI = 0 Then
                        If RadioButton1.Checked Then
                            ServProd.Rows(i).Cells(Col - 1).Value = Format((PrecioSI / (1 + (IVA / 100))), "####0.00##")
                        Else
                            ServProd.Rows(i).Cells(Col - 1).Value = Format(PrecioSI, "####0.00##")
                        End If
                    End If
                ElseIf TipoConver = 2 Then
                    Dim PrecioCI As Decimal = Valor * TasaDia
                    If Not PrecioCI = 0 Then
                        If RadioButton1.Checked Then
                            ServProd.Rows(i).Cells(Col - 1).Value = Format((PrecioCI / (1 + (IVA / 100))), "####0.00##")
                        Else
                            ServProd.Rows(i).Cells(Col - 1).Value = Format(PrecioCI, "####0.00##")
                        End If
                    End If
                End If
            End If
        Next
    End Sub
    ''' <summary>
    ''' Same as RTodos_Click, but only for rows 0 up to and including the current one.
    ''' </summary>
    Private Sub RArrib_Click(ByVal sender As Object, ByVal e As EventArgs)
        Dim Row As Integer = ServProd.CurrentCell.RowIndex
        Dim Col As Integer = ServProd.CurrentCell.ColumnIndex
        Dim Valor As Decimal = CDec(ServProd(Col, Row).FormattedValue)
        For i As Integer = 0 To ServProd.RowCount - 1
            If Row >= i Then
                Dim IVA As Decimal = CDec(ServProd.Rows(i).Cells("MtoTax").Value)
                ServProd(Col, i).Value = Valor
                If TipoConver = 1 Then
                    Dim PrecioSI As Decimal = Valor / TasaDia
                    If Not PrecioSI = 0 Then
                        If RadioButton1.Checked Then
                            ServProd.Rows(i).Cells(Col - 1).Value = Format((PrecioSI / (1 + (IVA / 100))), "####0.00##")
                        Else
                            ServProd.Rows(i).Cells(Col - 1).Value = Format(PrecioSI, "####0.00##")
                        End If
                    End If
                ElseIf TipoConver = 2 Then
                    Dim PrecioCI As Decimal = Valor * TasaDia
                    If Not PrecioCI = 0 Then
                        If RadioButton1.Checked Then
                            ServProd.Rows(i).Cells(Col - 1).Value = Format((PrecioCI / (1 + (IVA / 100))), "####0.00##")
                        Else
                            ServProd.Rows(i).Cells(Col - 1).Value = Format(PrecioCI, "####0.00##")
                        End If
                    End If
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' Toggling the stock filter reloads the grid at once.
    ''' </summary>
    Private Sub Existe_MouseClick(ByVal sender As Object, ByVal e As MouseEventArgs) Handles Existe.MouseClick
        FiltrarProdServ()
    End Sub
End Class
