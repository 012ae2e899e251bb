Imports System.IO

''' <summary>Precio Factor (Form17, Form18, Form7).</summary>
Public Class FactorTests
    ''' <summary>
    ''' Sets the signed-in user and level in the settings, then shows Form17 and pumps messages so
    ''' its load runs before the test touches the grid.
    ''' </summary>
    Private Function Abrir(usuario As String, nivel As String) As Form17
        Ajustes.CodUsua = usuario
        Ajustes.CodNivl = nivel
        Dim f = Formularios.Form17
        f.Show()
        Application.DoEvents()
        Return f
    End Function

    ''' <summary>
    ''' Valor returns Nothing when the query gives no rows, and Convert.ToDecimal turns that into 0.
    ''' </summary>
    Private Function Dec(bd As String, sql As String) As Decimal
        Return Convert.ToDecimal(Valor(bd, sql))
    End Function

    ''' <summary>A supervisor sets the factor in Form18; Form17 turns the factor prices into local prices, saves, mails the report; Form7 lists the rate.</summary>
    <Fact>
    Public Sub Factor_NuevoEnForm18_GuardaPreciosTasaYReporte()
        Dim bd = NuevaEmpresa()
        ' EmpAct is the database name, so the mailed body names this company and CorreoRecibido
        ' can pick it out. GuardarConexion stores the connection that the report printer reads.
        Ajustes.EmpAct = bd
        GuardarConexion(bd)
        ' One recipient row gives the report mail an address to go to.
        Ejecutar(bd, "INSERT INTO TelrevexEmail (Email, CC1, CC2, CO1, CO2) VALUES ('gerencia@comercialdemo.com', '', '', '', '')")
        ' User 003 at level 3 is not allowed to open Form18 directly. The Form8 action signs in
        ' with 001 as supervisor, and only then does Form18 show.
        Dim f = Abrir("003", "3")
        Try
            Dialogos.Acciones("Form8") = Sub(s)
                                             Dim g = CType(s, Form8)
                                             g.TextBox1.Text = "001"
                                             g.TextBox2.Text = "001"
                                             Clic(g.Button1)
                                         End Sub
            Dialogos.Acciones("Form18") = Sub(s)
                                              Dim g = CType(s, Form18)
                                              ' An action runs under the watcher thread's culture: set the form's own.
                                              Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("es-ES")
                                              ' Under es-ES the comma is the decimal separator, so
                                              ' this reads as fifty.
                                              g.TextBox1.Text = "50,00"
                                              g.ComboBox2.SelectedValue = "USD"
                                              Clic(g.Button1)
                                          End Sub
            ' Button8 leads through Form8 and Form18, and the saved factor comes back into
            ' TextBox1.
            Clic(f.Button8)
            Assert.Equal("50,00", f.TextBox1.Text)
            ' Button6 calculates and makes Button7 visible. The queued Yes answers the
            ' confirmation that Button7 asks before saving.
            Clic(f.Button6)
            Assert.True(f.Button7.Visible)
            Dialogos.Respuestas.Enqueue(DialogResult.Yes)
            Clic(f.Button7)

            ' 0001 is exempt: 2 x 50; 0002 has 16 % tax taken out: 3,5 x 50 / 1,16.
            Assert.Equal(100D, Dec(bd, "SELECT Precio1 FROM SAPROD WHERE CodProd='0001'"))
            Assert.Equal(75D, Dec(bd, "SELECT CostAct FROM SAPROD WHERE CodProd='0001'"))
            Assert.Equal(150.8621D, Dec(bd, "SELECT Precio1 FROM SAPROD WHERE CodProd='0002'"))
            ' TelrevexControlZ keeps the old and new local prices of 0002 for undo. The old value
            ' 140 is 3,5 × 40 at the previous rate; the new one is 175 / 1,16 = 150,86206…, stored
            ' as 150.8621.
            Dim z = Consultar(bd, "SELECT Precio1, Precio1N FROM TelrevexControlZ WHERE CodProd='0002' AND CodMod='4'")
            Assert.Equal(140D, Convert.ToDecimal(z.Rows(0)("Precio1")))
            Assert.Equal(150.8621D, Convert.ToDecimal(z.Rows(0)("Precio1N")))
            ' The factor is written to SACONF and as the USD card amount. Every rate row gets 50,
            ' and the first keeps the previous 40 in TasAnt.
            Assert.Equal(50D, Dec(bd, "SELECT Factor FROM SACONF"))
            Assert.Equal(50D, Dec(bd, "SELECT Monto FROM SATARJ WHERE CodTarj='USD'"))
            Dim tasas = Consultar(bd, "SELECT TasAnt, TasAct FROM TelrevexTasasDia ORDER BY CodTas")
            Assert.Equal(40D, Convert.ToDecimal(tasas.Rows(0)("TasAnt")))
            Assert.True(tasas.Rows.Cast(Of DataRow).All(Function(r) Convert.ToDecimal(r("TasAct")) = 50D))

            Dim historia = ""
            Dialogos.Acciones("Form7") = Sub(s)
                                             Dim g = CType(s, Form7).HistData
                                             ' Joins the header of column 3 with its first
                                             ' formatted value, which shows the rate with a dot
                                             ' and two decimals.
                                             historia = g.Columns(3).HeaderText & " " & g.Rows(0).Cells(3).FormattedValue.ToString()
                                             ' Closing the form inside the action lets the modal
                                             ' call made by Button5 return.
                                             s.Close()
                                         End Sub
            Clic(f.Button5)
            Assert.Equal("Tasa actual 50.00", historia)

            ' The mail of this company (its name is in the body), with the report PDF attached.
            Dim correo = CorreoRecibido(bd)
            ' An empty string would mean no stored mail names this company.
            Assert.NotEqual("", correo)
            Assert.Contains("Subject: Cambio de precios en Factor", correo)
            Assert.Contains("CAMBIO FACTOR PROD TELREVEX", correo)
            Assert.Contains("Actual.  50.00", correo)
        Finally
            f.Dispose()
        End Try
    End Sub

    ''' <summary>Form17's undo and redo put back the factor columns too (CtrolZFactor / CtrolYFactor), not only the local prices.</summary>
    <Fact>
    Public Sub Factor_DeshacerRehacer_RestauraPreciosYFactor()
        Dim bd = NuevaEmpresa()
        ' Presetting the factor to 50 in the table skips going through Form18.
        Ejecutar(bd, "UPDATE TelrevexConfigFactor SET Factor=50")
        Dim f = Abrir("001", "1")
        Try
            Dim fila = f.ServProd.Rows.Cast(Of DataGridViewRow).First(Function(r) r.Cells("CodItem").Value.ToString() = "0002")
            ' Raising 0002's factor price from 3,5 to 4 and saving gives 4 × 50 / 1,16 = 200 /
            ' 1,16 = 172,41379…, stored as 172.4138. P1Factor still reads 3,5 after the save.
            fila.Cells("PrecioI1").Value = 4D
            Clic(f.Button6)
            Dialogos.Respuestas.Enqueue(DialogResult.Yes)
            Clic(f.Button7)
            Dim precio = Function() Consultar(bd, "SELECT Precio1, PrecioI1, P1Factor FROM SAPROD WHERE CodProd='0002'").Rows(0).ItemArray.Select(Function(v) Convert.ToDecimal(v)).ToArray()
            Assert.Equal({172.4138D, 4D, 3.5D}, precio())
            ' Button11 undoes the save: the local price goes back to 140 and PrecioI1 to 3,5.
            ' Button10 redoes it and also sets P1Factor to 4.
            Clic(f.Button11)
            Assert.Equal({140D, 3.5D, 3.5D}, precio())
            Clic(f.Button10)
            Assert.Equal({172.4138D, 4D, 4D}, precio())
        Finally
            f.Dispose()
        End Try
    End Sub

    ''' <summary>Services take their own branch: SASERV is saved (Costo from CostoI) and undone.</summary>
    <Fact>
    Public Sub Factor_Servicios_GuardaYDeshaceEnSaserv()
        Dim bd = NuevaEmpresa()
        Ejecutar(bd, "UPDATE TelrevexConfigFactor SET Factor=50")
        Dim f = Abrir("001", "1")
        Try
            ' Index 1 switches the grid to services, which the script provides two of.
            f.ComboBox1.SelectedIndex = 1
            Assert.Equal(2, f.ServProd.RowCount)
            Clic(f.Button6)
            Dialogos.Respuestas.Enqueue(DialogResult.Yes)
            Clic(f.Button7)
            Dim precio = Function(c As String) Consultar(bd, "SELECT Precio1, Costo FROM SASERV WHERE CodServ='" & c & "'").Rows(0).ItemArray.Select(Function(v) Convert.ToDecimal(v)).ToArray()
            ' S001: 20 x 50 / 1,16 and 10 x 50 / 1,16; S002 is exempt.
            Assert.Equal({862.069D, 431.0345D}, precio("S001"))
            ' S002 is exempt, so its values are 15 × 50 and 5 × 50.
            Assert.Equal({750D, 250D}, precio("S002"))
            Clic(f.Button11)
            ' Undo puts S001 back to its previous 800 and 400.
            Assert.Equal({800D, 400D}, precio("S001"))
        Finally
            f.Dispose()
        End Try
    End Sub

    ''' <summary>Form17's own Excel import (AgregarDatosExcel): a factor amount edited in the exported sheet comes back into the grid and is saved with its local price.</summary>
    <Fact>
    Public Sub Factor_ExcelEditadoEImportado_GuardaElFactorDelArchivo()
        Dim bd = NuevaEmpresa()
        Ejecutar(bd, "UPDATE TelrevexConfigFactor SET Factor=50")
        Dim f = Abrir("001", "1")
        Try
            ' The export target is deleted first, so the workbook opened afterwards is the one
            ' this export wrote.
            Dim ruta = Path.Combine(Environment.CurrentDirectory, "Precios factor de Productos.xlsx")
            File.Delete(ruta)
            ' The save dialog's action finds the file-name combo by its .xlsx text, puts the
            ' target path in it and presses the accept button.
            Dialogos.Acciones("DialogForm") = Sub(d)
                                                  d.Controls.OfType(Of ComboBox).First(Function(c) c.Text.EndsWith(".xlsx")).Text = ruta
                                                  Clic(CType(d.AcceptButton, Control))
                                              End Sub
            Clic(f.Button3)
            Using libro As New ClosedXML.Excel.XLWorkbook(ruta)
                Dim hoja = libro.Worksheet(1)
                Dim col = hoja.Row(1).CellsUsed().First(Function(c) c.GetString() = "Factor 1").Address.ColumnNumber
                ' Rows 2 to 5 hold the four products; this finds the row of 0002.
                Dim n = Enumerable.Range(2, 4).First(Function(i) hoja.Cell(i, 1).GetString() = "0002")
                hoja.Cell(n, col).Value = 4.5
                ' Text in Factor 2 checks that the import skips a value that is not a number.
                hoja.Cell(n, hoja.Row(1).CellsUsed().First(Function(c) c.GetString() = "Factor 2").Address.ColumnNumber).Value = "abc"
                libro.Save()
            End Using
            ' Button13 reads the edited sheet back into the grid, and all four products must be
            ' present.
            Clic(f.Button13)
            Assert.Equal({"0001", "0002", "0003", "0004"}, f.ServProd.Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells("CodItem").Value)).OrderBy(Function(c) c).ToArray())
            ' "abc" is no amount: Factor 2 keeps its value.
            Dim fila = f.ServProd.Rows.Cast(Of DataGridViewRow).First(Function(r) CStr(r.Cells("CodItem").Value) = "0002")
            Assert.Equal(Dec(bd, "SELECT PrecioI2 FROM SAPROD WHERE CodProd='0002'"), CDec(fila.Cells("PrecioI2").Value))
            Clic(f.Button6)
            Dialogos.Respuestas.Enqueue(DialogResult.Yes)
            Clic(f.Button7)
            ' 4,5 x 50 / 1,16
            Assert.Equal(4.5D, Dec(bd, "SELECT PrecioI1 FROM SAPROD WHERE CodProd='0002'"))
            Assert.Equal(193.9655D, Dec(bd, "SELECT Precio1 FROM SAPROD WHERE CodProd='0002'"))
            ' 0001's factor was not edited, so it still saves as 2 × 50 = 100, with no tax taken
            ' out.
            Assert.Equal(100D, Dec(bd, "SELECT Precio1 FROM SAPROD WHERE CodProd='0001'"))
        Finally
            f.Dispose()
        End Try
    End Sub

    ''' <summary>A factor cell that already has its decimal comma takes no dot, which would become a second comma.</summary>
    <Fact>
    Public Sub Factor_CeldaConComa_NoAceptaOtroSeparador()
        NuevaEmpresa()
        Dim f = Abrir("001", "1")
        Try
            Dim g = f.ServProd
            ' Putting PrecioI1 of the first row into edit mode creates the EditingControl that
            ' receives the key, with a comma already in its text.
            g.CurrentCell = g.Rows(0).Cells("PrecioI1")
            g.BeginEdit(True)
            g.EditingControl.Text = "1,5"
            Dim punto As New KeyPressEventArgs("."c)
            Evento(g.EditingControl, "OnKeyPress", punto)
            ' Handled set to true means the dot was swallowed rather than typed.
            Assert.True(punto.Handled)
        Finally
            f.Dispose()
        End Try
    End Sub

    ''' <summary>Form18 adds a rate to the history only when the factor changes: saving other settings with the same factor adds none.</summary>
    <Fact>
    Public Sub Factor_SinCambioEnForm18_NoRegistraTasa()
        Dim bd = NuevaEmpresa()
        Ejecutar(bd, "UPDATE TelrevexConfigFactor SET Factor=50")
        Dim f = Abrir("001", "1")
        Try
            Dialogos.Acciones("Form18") = Sub(s)
                                              Dim g = CType(s, Form18)
                                              Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("es-ES")
                                              ' Only the symbol changes, while the factor stays at
                                              ' 50.
                                              g.TextBox2.Text = "USD$"
                                              Clic(g.Button1)
                                          End Sub
            Clic(f.Button8)
            Assert.Equal("USD$", Valor(bd, "SELECT SimbFac FROM TelrevexConfigFactor").ToString())
            ' No row in TelrevexTasasDia shows that no rate was recorded, because the factor did
            ' not change.
            Assert.Equal(0, CInt(Valor(bd, "SELECT COUNT(*) FROM TelrevexTasasDia")))
        Finally
            f.Dispose()
        End Try
    End Sub
End Class
