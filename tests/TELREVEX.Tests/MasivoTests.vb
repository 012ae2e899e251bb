Imports System.IO
Imports System.Reflection
Imports ClosedXML.Excel

''' <summary>Cambio de Precios Masivos (Form14, Form16), undo/redo, report by e-mail, Excel.</summary>
Public Class MasivoTests
    Implements IDisposable

    ''' <summary>
    ''' Sets user 001 and the given level before Form14 opens, because the level decides what the
    ''' screen shows; the default is level "1".
    ''' </summary>
    Private Function Abrir(Optional nivel As String = "1") As Form14
        Ajustes.CodUsua = "001"
        Ajustes.CodNivl = nivel
        Dim f = Formularios.Form14
        f.Show()
        Application.DoEvents()
        Return f
    End Function

    ''' <summary>
    ''' Puts the same percentage in all six boxes (TextBox1-3 and 6-8). Each Yes is queued just
    ''' before the click whose confirmation it answers: Button2 first, then Button4.
    ''' </summary>
    Private Sub Aumentar(f As Form14, porc As String)
        f.TextBox1.Text = porc
        f.TextBox2.Text = porc
        f.TextBox3.Text = porc
        f.TextBox6.Text = porc
        f.TextBox7.Text = porc
        f.TextBox8.Text = porc
        Respuestas.Enqueue(DialogResult.Yes)
        Clic(f.Button2)
        Respuestas.Enqueue(DialogResult.Yes)
        Clic(f.Button4)
    End Sub

    ''' <summary>
    ''' Precio1 to Precio3 of one SAPROD product. Rows(0) throws when the code does not exist, so a
    ''' missing product fails loudly.
    ''' </summary>
    Private Function Precios(bd As String, cod As String) As Decimal()
        Dim r = Consultar(bd, "SELECT Precio1,Precio2,Precio3 FROM SAPROD WHERE CodProd='" & cod & "'").Rows(0)
        Return {CDec(r(0)), CDec(r(1)), CDec(r(2))}
    End Function

    ''' <summary>
    ''' Sorted so the code checks do not depend on the grid's row order.
    ''' </summary>
    Private Function Codigos(f As Form14) As String()
        Return f.ServProd.Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells("CodItem").Value)).OrderBy(Function(c) c).ToArray()
    End Function

    <Fact>
    Public Sub AumentoDel10_GuardaConControlZYEnviaReporte()
        Dim bd = NuevaEmpresa()
        Ajustes.EmpAct = bd
        GuardarConexion(bd)
        ' One recipient with every copy field empty; the mail checks below look for that address
        ' in the To line.
        Ejecutar(bd, "INSERT INTO TelrevexEmail (Email,CC1,CC2,CO1,CO2) VALUES ('gerencia@comercialdemo.com','','','','')")
        Dim f = Abrir()
        Aumentar(f, "10")
        ' A 10 % rise on 0001 turns 80, 76 and 72 (the values undo restores below) into 88, 83.6
        ' and 79.2.
        Assert.Equal({88D, 83.6D, 79.2D}, Precios(bd, "0001"))
        ' 0003 likewise: 720 becomes 792, and 748 and 704 are 680 and 640 plus 10 %.
        Assert.Equal({792D, 748D, 704D}, Precios(bd, "0003"))
        Dim z = Consultar(bd, "SELECT Precio1,Precio1N,PrecioU1,PrecioU1N,CodMod,EsServ FROM TelrevexControlZ WHERE CodProd='0003'").Rows(0)
        ' The undo log keeps old and new values side by side: Precio1 720 to 792 and PrecioU1 64
        ' to 70.4, again plus 10 %.
        Assert.Equal({720D, 792D, 64D, 70.4D}, {CDec(z(0)), CDec(z(1)), CDec(z(2)), CDec(z(3))})
        Assert.Equal("2", z(4).ToString)
        ' Four log rows, one per product of the four the listing holds.
        Assert.Equal(4, CInt(Valor(bd, "SELECT COUNT(*) FROM TelrevexControlZ")))
        ' The sent mail must carry the subject, a PDF report with the product title and document
        ' number 000001.
        Dim correo = CorreoRecibido(bd)
        Assert.Contains("To: gerencia@comercialdemo.com", correo)
        Assert.Contains("Subject: Cambio de precios", correo)
        Assert.Contains("%PDF-1.4", correo)
        Assert.Contains("CAMBIO PRECIOS PROD TELREVEX", correo)
        Assert.Contains("NumeroD = 000001", correo)
    End Sub

    <Fact>
    Public Sub DeshacerYRehacer_RestauranPreciosViejosYNuevos()
        Dim bd = NuevaEmpresa()
        Dim f = Abrir()
        Aumentar(f, "10")
        ' Button7 undoes the change and must disable itself; Button8 then redoes it, both in the
        ' table and in the grid's Precio1 cell.
        Clic(f.Button7)
        Assert.Equal({80D, 76D, 72D}, Precios(bd, "0001"))
        Assert.False(f.Button7.Enabled)
        Clic(f.Button8)
        Assert.Equal({88D, 83.6D, 79.2D}, Precios(bd, "0001"))
        Assert.Equal(88D, CDec(f.ServProd.Rows.Cast(Of DataGridViewRow).First(Function(r) CStr(r.Cells("CodItem").Value) = "0001").Cells("Precio1").Value))
    End Sub

    <Fact>
    Public Sub FiltroInstancia_MuestraLaInstanciaYSusHijas()
        NuevaEmpresa()
        Dim f = Abrir()
        Assert.Equal({"0001", "0002", "0003", "0004"}, Codigos(f))
        f.ComboBox2.Text = "VIVERES"
        ' Setting Text alone does not raise SelectionChangeCommitted, which WinForms raises only
        ' for user choices, so the protected OnSelectionChangeCommitted is invoked by reflection.
        GetType(ComboBox).GetMethod("OnSelectionChangeCommitted", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(f.ComboBox2, {EventArgs.Empty})
        ' VIVERES with its child GRANOS keeps 0001, 0002 and 0004; 0003 drops out.
        Assert.Equal({"0001", "0002", "0004"}, Codigos(f))
        Assert.Equal("VIVERES, GRANOS", f.Label17.Text)
        ' The "Cancelar" icon shows TODAS again, and the listing follows it.
        Clic(f.PictureBox4)
        Assert.Equal("TODAS", f.ComboBox2.Text)
        Assert.Equal({"0001", "0002", "0003", "0004"}, Codigos(f))
    End Sub

    <Fact>
    Public Sub Form25_ProveedorElegido_FiltraSusProductos()
        NuevaEmpresa()
        Dim f = Abrir()
        ' The action runs when Form25 opens: it makes P002's row current and confirms with
        ' Button1. The screen must then show that supplier's code and name and list only its
        ' product 0003.
        Acciones("Form25") = Sub(x)
                                 Dim p = CType(x, Form25)
                                 p.MultiData.CurrentCell = p.MultiData.Rows.Cast(Of DataGridViewRow).First(Function(r) CStr(r.Cells(0).Value) = "P002").Cells(0)
                                 Clic(p.Button1)
                             End Sub
        Clic(f.Button5)
        Assert.Equal("P002", f.TextBox4.Text)
        Assert.Equal("QUIMICOS DEL NORTE C.A.", f.Label18.Text)
        Assert.Equal({"0003"}, Codigos(f))
    End Sub

    <Fact>
    Public Sub Form16_DecideLasColumnas_ConAutorizacionDeSupervisor()
        Dim bd = NuevaEmpresa()
        ' Opened as level 2, where Precio1 starts visible.
        Dim f = Abrir("2")
        Assert.True(f.ServProd.Columns("Precio1").Visible)
        ' Form8 is answered with user 001's credentials, so Button10's column choice is authorized
        ' before Form16 opens.
        Acciones("Form8") = Sub(x)
                                Dim a = CType(x, Form8)
                                a.TextBox1.Text = "001"
                                a.TextBox2.Text = "001"
                                Clic(a.Button1)
                            End Sub
        ' Form16 unticks P1 and Cost2; Precio1 and CostPro must hide, Precio2 and CostAct stay,
        ' and EsPrecio1 is stored as 0 in TelrevexConfigMasivo.
        Acciones("Form16") = Sub(x)
                                 Dim s = CType(x, Form16)
                                 s.P1.Value = False
                                 s.Cost2.Value = False
                                 Clic(s.Button1)
                             End Sub
        Clic(f.Button10)
        Assert.False(f.ServProd.Columns("Precio1").Visible)
        Assert.False(f.ServProd.Columns("CostPro").Visible)
        Assert.True(f.ServProd.Columns("Precio2").Visible)
        Assert.True(f.ServProd.Columns("CostAct").Visible)
        Assert.Equal(0, CInt(Valor(bd, "SELECT EsPrecio1 FROM TelrevexConfigMasivo")))
    End Sub

    <Fact>
    Public Sub ExcelExportadoEImportado_MuestraLosValoresDelArchivo()
        NuevaEmpresa()
        Dim f = Abrir()
        Dim ruta = Path.Combine(Environment.CurrentDirectory, "Precios masivos de Productos.xlsx")
        File.Delete(ruta)
        ' Mono's file dialogs: the proposed name typed with its folder, then Save/Open.
        Acciones("DialogForm") = Sub(d)
                                     ' Finds the file-name box by its proposed .xlsx name, writes
                                     ' the full path into it and presses the dialog's accept
                                     ' button.
                                     d.Controls.OfType(Of ComboBox).First(Function(c) c.Text.EndsWith(".xlsx")).Text = ruta
                                     Clic(CType(d.AcceptButton, Control))
                                 End Sub
        Clic(f.Button6)
        Assert.Equal(ruta, f.SaveFileDialog1.FileName)
        Using libro As New XLWorkbook(ruta)
            Dim hoja = libro.Worksheet(1)
            Assert.Equal("Codigo", hoja.Cell(1, 1).GetString())
            Assert.Equal("Precio 1", hoja.Cell(1, 6).GetString())
            ' "@" is Excel's text format, so codes such as 0002 keep their leading zeros; price
            ' cells get a number format with two to four decimals.
            Assert.Equal("@", hoja.Cell(2, 1).Style.NumberFormat.Format)
            Assert.Equal("#,##0.00##", hoja.Cell(2, 6).Style.NumberFormat.Format)
            ' Data rows 2 to 5 hold the four products in some order, so 0002's row is searched
            ' rather than assumed.
            Dim n = Enumerable.Range(2, 4).First(Function(i) hoja.Cell(i, 1).GetString() = "0002")
            ' Column 6 (Precio 1) gets a valid amount and column 7 a non-numeric text, to check
            ' that the import skips bad cells.
            hoja.Cell(n, 6).Value = 155.5
            hoja.Cell(n, 7).Value = "abc"
            libro.Save()
        End Using
        ' A program of the user's that is named EXCEL, already running, outlives the import.
        Dim excel = Path.Combine(Path.GetTempPath(), "EXCEL")
        ' Copies /bin/sleep under the name EXCEL and runs it for 60 seconds.
        File.Copy("/bin/sleep", excel, True)
        Dim usuario = Process.Start(excel, "60")
        Clic(f.Button13)
        ' WaitForExit(500) returning False means that process was still alive after Button13's
        ' import; Kill then stops it so it does not linger.
        Assert.False(usuario.WaitForExit(500))
        usuario.Kill()
        Assert.Equal(ruta, f.OpenFileDialog1.FileName)
        Assert.Equal({"0001", "0002", "0003", "0004"}, Codigos(f))
        Dim fila = f.ServProd.Rows.Cast(Of DataGridViewRow).First(Function(r) CStr(r.Cells("CodItem").Value) = "0002")
        Assert.Equal(155.5D, CDec(fila.Cells("Precio1").Value))
        ' "abc" is no amount: Precio 2 keeps its price.
        Assert.Equal(132D, CDec(fila.Cells("Precio2").Value))
    End Sub

    ''' <summary>The percentage boxes stop new digits past four decimals, but Backspace still deletes.</summary>
    <Fact>
    Public Sub CuatroDecimales_BackspaceSigueBorrando()
        NuevaEmpresa()
        Dim f = Abrir()
        f.TextBox1.Text = "1.2345"
        ' Handled stays False unless the box's key handler sets it, so it shows whether the key
        ' was refused.
        Dim digito As New KeyPressEventArgs("6"c)
        Evento(f.TextBox1, "OnKeyPress", digito)
        Assert.True(digito.Handled)
        Dim borrar As New KeyPressEventArgs(ChrW(Keys.Back))
        Evento(f.TextBox1, "OnKeyPress", borrar)
        Assert.False(borrar.Handled)
    End Sub

    ''' <summary>The first row (16 % tax), current since binding, edited by hand "con Impuesto": 116 is kept as 100; that amount replicated to the whole column with its tax put back once and taken out row by row; all saved through Button1/Button3.</summary>
    <Fact>
    Public Sub EdicionManualYReplicar_GuardaLaPrimeraFilaYLasDemas()
        Dim bd = NuevaEmpresa()
        Dim f = Abrir()
        Dim g = f.ServProd
        f.RadioButton2.Checked = True
        g.CurrentCell = g.Rows(0).Cells("Precio1")
        g.BeginEdit(True)
        g.EditingControl.Text = "116"
        g.EndEdit()
        Assert.Equal(100D, CDec(g.Rows(0).Cells("Precio1").Value))
        ' A right-button press on Precio1 of row 0 is raised through the protected
        ' OnCellMouseDown. The grid's context menu must then offer the replicate command as its
        ' first item, which is clicked through the protected OnClick.
        Dim derecho As New MouseEventArgs(MouseButtons.Right, 1, 5, 5, 0)
        GetType(DataGridView).GetMethod("OnCellMouseDown", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(g, {New DataGridViewCellMouseEventArgs(g.Columns("Precio1").Index, 0, 5, 5, derecho)})
        Dim todos = g.ContextMenuStrip.Items(0)
        Assert.Equal("Replicar Monto a Toda la columna", todos.Text)
        GetType(ToolStripItem).GetMethod("OnClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(todos, {EventArgs.Empty})
        Clic(f.Button1)
        Respuestas.Enqueue(DialogResult.Yes)
        Clic(f.Button3)
        ' 0001 is exempt; the others have 16 % tax: 116 / 1,16.
        Assert.Equal({116D, 100D, 100D, 100D}, {"0001", "0002", "0003", "0004"}.Select(Function(c) Precios(bd, c)(0)).ToArray())
        ' One undo log row with CodMod 2 for each of the four products.
        Assert.Equal(4, CInt(Valor(bd, "SELECT COUNT(*) FROM TelrevexControlZ WHERE CodMod='2'")))
    End Sub

    ''' <summary>Services take their own branch (SASERV, log rows with EsServ 1, undo); "Es Monto" adds the amount instead of a percentage.</summary>
    <Fact>
    Public Sub Servicios_AumentoPorMonto_GuardaYDeshaceEnSaserv()
        Dim bd = NuevaEmpresa()
        Dim f = Abrir()
        ' SelectedIndex 1 switches the listing to services.
        f.ComboBox1.SelectedIndex = 1
        ' Queued before CheckBox1 is ticked, so it answers the dialog that ticking it raises.
        Respuestas.Enqueue(DialogResult.Yes)
        f.CheckBox1.Checked = True
        f.TextBox1.Text = "50"
        f.TextBox2.Text = "10"
        Respuestas.Enqueue(DialogResult.Yes)
        Clic(f.Button2)
        Respuestas.Enqueue(DialogResult.Yes)
        Clic(f.Button4)
        Dim serv = Function() Consultar(bd, "SELECT Precio1,Precio2,Precio3,Costo FROM SASERV WHERE CodServ='S001'").Rows(0).ItemArray.Select(Function(v) CDec(v)).ToArray()
        ' S001 goes from 800, 720, 640 and 400 (the values undo restores) to 850, 792, 640 and
        ' 400: Precio1 plus 50, Precio2 720 to 792, Precio3 and Costo unchanged.
        Assert.Equal({850D, 792D, 640D, 400D}, serv())
        Assert.Equal(2, CInt(Valor(bd, "SELECT COUNT(*) FROM TelrevexControlZ WHERE EsServ=1")))
        Clic(f.Button7)
        Assert.Equal({800D, 720D, 640D, 400D}, serv())
    End Sub

    ''' <summary>
    ''' xUnit disposes the class after each test, so Form14 is disposed between tests.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        Formularios.Form14.Dispose()
    End Sub
End Class
