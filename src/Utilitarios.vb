' Shared helpers for a Windows Forms program: thread culture setup, key-press filters that keep
' text boxes numeric, conversion between images and byte arrays for database fields, finding and
' selecting rows in a DataGridView, switching groups of controls on or off, quote escaping for SQL
' text, and moving grid data to and from Excel through Office automation. KeyPres is the entry
' point for the three key filters and picks one by its mode number. The two Excel routines drive a
' progress panel the caller passes in. They report failure through the module field MsgError
' rather than by throwing. ImportarExcel uses CentrarPanel for layout and CerrarEjecAct to end the
' Excel processes it started.
Imports System.IO
Imports System.Data.SqlClient
Imports Excel = Microsoft.Office.Interop.Excel

Module Utilitarios
    Public FiltroBusq As String
    Public BotonPres As String
    Public Seleccion As String
    Public FiltroBusq2 As String
    ''' <summary>
    ''' Read by CentrarPanel, which adds NH minus 18 to the panel height; it stays zero until some
    ''' caller assigns it.
    ''' </summary>
    Public NH As Integer
    ''' <summary>
    ''' Result channel for ExportarExcel and ImportarExcel: it is set to "" on success and to a
    ''' message with the exception text on failure, so it must be checked after each call.
    ''' </summary>
    Public MsgError As String

#Region "Configuracion regional de fechas, monedas, numeros, etc"

    ''' <summary>
    ''' Both assignments change the culture of the calling thread only. The second, a copy of es-ES
    ''' with separators and short date pattern set explicitly, replaces the first. Afterwards 1234.5
    ''' formatted with "N2" prints as "1.234,50", and dates print day first with a four-digit year.
    ''' Other threads keep their own culture.
    ''' </summary>
    Sub Configuracion_Regional_Personalizado()
        ' DEFINIMOS NUESTRO OBJETO ESPAÑOL(ESPAÑA) Y MODIFICAMOS SU COMPORTAMIENTO A NUESTRAS NECESIDADES
        System.Windows.Forms.Application.CurrentCulture = New System.Globalization.CultureInfo("es-ES")
        Dim esp = New System.Globalization.CultureInfo("es-ES")
        esp.NumberFormat.CurrencyDecimalSeparator = ","
        esp.NumberFormat.NumberDecimalSeparator = ","
        esp.NumberFormat.NumberGroupSeparator = "."
        esp.NumberFormat.CurrencyGroupSeparator = "."
        esp.DateTimeFormat.ShortDatePattern = "dd/MM/yyyy"
        System.Threading.Thread.CurrentThread.CurrentCulture = esp
    End Sub

    ''' <summary>
    ''' Filters one key press for TextB by mode. Mode 1 allows digits and one dot with at most four
    ''' decimals, mode 2 digits only, and mode 3 the same as 1 plus a percent sign. Any other value
    ''' applies no filter. Enter is then swallowed and focus moves to Ctrol_Focus, so in every mode
    ''' it acts as a jump to the next field.
    ''' </summary>
    Sub KeyPres(ByRef TextB As TextBox, ByVal e As System.Windows.Forms.KeyPressEventArgs, ByVal Ctrol_Focus As Control, ByVal EsDec_1_Ent_2_DecPorc_3_F As Integer)
        If EsDec_1_Ent_2_DecPorc_3_F = 1 Then
            NumerosyDecimal(TextB, e)
        ElseIf EsDec_1_Ent_2_DecPorc_3_F = 2 Then
            NumerosEnteros(TextB, e)
        ElseIf EsDec_1_Ent_2_DecPorc_3_F = 3 Then
            NumerosyDecimalPorc(TextB, e)
        End If
        ' Runs after the filter so it overrides the filter's choice; the filters let Enter through
        ' as a control character.
        If Asc(e.KeyChar) = Keys.Enter Then '13 = ENTER
            e.Handled = True
            Ctrol_Focus.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Digits and control characters such as Backspace pass; every other key, including the minus
    ''' sign and the dot, is discarded by setting Handled.
    ''' </summary>
    Sub NumerosEnteros(ByVal CajaTexto As TextBox, ByVal e As KeyPressEventArgs)
        'Solo acepta enteros...
        If Char.IsDigit(e.KeyChar) Then
            e.Handled = False
        ElseIf Char.IsControl(e.KeyChar) Then
            e.Handled = False
        Else
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' CajaTexto.Text holds the text before the key is applied, so all counts below describe the
    ''' current content, not the result.
    ''' </summary>
    Sub NumerosyDecimal(ByVal CajaTexto As TextBox, ByVal e As KeyPressEventArgs)
        Dim Cant_Decimal As Integer 'Para validar  Cant de Decimales 
        'Buscamos q ya no haya mas de 4 decimales
        If InStr(1, CajaTexto.Text, ".") > 0 Then
            ' Reversing the text and finding the last dot gives the number of characters after the
            ' first dot, plus one. For example, "12.345" reversed is "543.21", with the dot at
            ' position 4 for three decimals. The limit below therefore trips at 5, once four
            ' decimals exist. The count ignores the caret position, so from then on digits typed
            ' before the dot are blocked too.
            Cant_Decimal = InStrRev(StrReverse(CajaTexto.Text), ".")
        End If
        'Acepta sólo números el signo punto
        If Char.IsDigit(e.KeyChar) Then
            e.Handled = False
        ElseIf Char.IsControl(e.KeyChar) Then
            e.Handled = False
        ElseIf e.KeyChar = "." And Not CajaTexto.Text.IndexOf(".") Then
            e.Handled = True
        ElseIf e.KeyChar = "." Then
            e.Handled = False
        Else
            e.Handled = True
        End If
        ' Past four decimals only control keys such as Backspace still go through.
        If Cant_Decimal > 4 And Not Char.IsControl(e.KeyChar) Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Same rules as NumerosyDecimal, plus a single percent sign; once any character follows the
    ''' first percent sign, only control keys still pass.
    ''' </summary>
    Sub NumerosyDecimalPorc(ByVal CajaTexto As TextBox, ByVal e As KeyPressEventArgs)
        Dim Cant_Decimal As Integer 'Para validar  Cant de Decimales 
        Dim CountStr As Integer 'Para validar  la posicion del signo % 

        'Buscamos q ya no haya mas de 4 decimales
        If InStr(1, CajaTexto.Text, ".") > 0 Then
            Cant_Decimal = InStrRev(StrReverse(CajaTexto.Text), ".")
        End If

        If InStr(1, CajaTexto.Text, "%") > 0 Then
            ' Same reversal approach: the value is the number of characters from the first percent
            ' sign to the end, so "12%" gives 1 and "12%5" gives 2.
            CountStr = InStrRev(StrReverse(CajaTexto.Text), "%")
        End If

        'Acepta sólo números el signo punto
        If Char.IsDigit(e.KeyChar) Then
            e.Handled = False
        ElseIf Char.IsControl(e.KeyChar) Then
            e.Handled = False
        ElseIf e.KeyChar = "." And Not CajaTexto.Text.IndexOf(".") Then
            e.Handled = True
        ElseIf e.KeyChar = "." Then
            e.Handled = False
        ElseIf e.KeyChar = "%" And Not CajaTexto.Text.IndexOf("%") Then
            e.Handled = True
        ElseIf e.KeyChar = "%" Then
            e.Handled = False
        Else
            e.Handled = True
        End If
        ' Past four decimals only control keys such as Backspace still go through.
        If Cant_Decimal > 4 And Not Char.IsControl(e.KeyChar) Then
            e.Handled = True
        End If
        ' With "12%" CountStr is 1, so one more key still passes; from "12%5" on, CountStr is 2
        ' and every non-control key is blocked.
        If CountStr > 1 And Not Char.IsControl(e.KeyChar) Then
            e.Handled = True
        End If
    End Sub

#End Region

#Region "Conv Imagnes para BD"
    ''' <summary>
    ''' Expects a Byte array, such as a binary column value. A DBNull, Nothing or bytes that are not
    ''' an image raise inside the Try and yield Nothing. The stream is left open because an Image
    ''' created by FromStream needs its stream for as long as the image lives.
    ''' </summary>
    Function MostrarImagenesSQL(ByRef CampoSQL As Object) As Image
        Try
            Dim imagenBD As Byte()
            Dim tmpms As IO.MemoryStream
            imagenBD = CampoSQL
            tmpms = New IO.MemoryStream(imagenBD)
            Return Image.FromStream(tmpms)
        Catch ex As Exception
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Inverse of MostrarImagenesSQL: encodes the image in the format it was loaded from and
    ''' returns the bytes, or Nothing for a Nothing image or when Save fails.
    ''' </summary>
    Function DevolverImagenesSQL(ByRef ImagenD As Image) As Object
        Try
            Dim cachimage As IO.MemoryStream
            If Not ImagenD Is Nothing Then
                cachimage = New IO.MemoryStream
                ImagenD.Save(cachimage, ImagenD.RawFormat)
                Return cachimage.ToArray
            End If
            Return Nothing
        Catch ex As Exception
            Return Nothing
        End Try
    End Function
#End Region

#Region "Posicionar Filas en DataGrid"

    ''' <summary>
    ''' Does nothing on a grid with no current row, such as an empty grid. Every row whose first
    ''' cell text equals Valor1 is selected, but the last match becomes the current row. With no
    ''' match, the current cell moves to the first row.
    ''' </summary>
    Sub PosicionarFilaDG_0(ByVal Valor1 As String, ByVal DataGrid As DataGridView)
        If DataGrid.CurrentRow IsNot Nothing Then 'Si tiene un registro seleccionado
            Dim rowInd As Integer = 0
            For Each dataRow As DataGridViewRow In DataGrid.Rows
                ' Convert.ToString turns a Nothing or DBNull cell into "", so an empty Valor1
                ' matches empty cells.
                If Convert.ToString(dataRow.Cells(0).Value) = Valor1 Then
                    rowInd = dataRow.Index
                    dataRow.Selected = True
                End If
            Next
            DataGrid.CurrentCell = DataGrid.Item(0, rowInd)
        End If
    End Sub

    ''' <summary>
    ''' Matches on FormattedValue, the text as the grid displays it with the column's format, so
    ''' Valor must be written the same way. As in PosicionarFilaDG_0, the last matching row wins and
    ''' an unmatched search lands on row 0. A ColumnName not in the grid throws when the cells are
    ''' indexed.
    ''' </summary>
    Sub PosicionarFilaDG_1(ByVal ColumnName As String, ByVal Valor As String, ByVal DataGrid As DataGridView)
        If DataGrid.CurrentRow IsNot Nothing Then 'Si tiene un registro seleccionado
            Dim rowInd As Integer = 0
            Dim Col_Ind As Integer = 0
            For Each dataRow As DataGridViewRow In DataGrid.Rows
                If dataRow.Cells(ColumnName).FormattedValue = Valor Then
                    rowInd = dataRow.Index
                    dataRow.Selected = True
                End If
            Next
            For Each Columna As DataGridViewColumn In DataGrid.Columns
                If Columna.Name = ColumnName Then
                    Col_Ind = Columna.Index
                End If
            Next
            DataGrid.CurrentCell = DataGrid.Item(Col_Ind, rowInd)
        End If
    End Sub

    ''' <summary>
    ''' Same search, except a row must match both values; the current cell is placed in ColumnName1.
    ''' </summary>
    Sub PosicionarFilaDG_2(ByVal ColumnName1 As String, ByVal ColumnName2 As String, ByVal Valor1 As String, ByVal Valor2 As String, ByVal DataGrid As DataGridView)
        If DataGrid.CurrentRow IsNot Nothing Then 'Si tiene un registro seleccionado
            Dim rowInd As Integer = 0
            Dim Col_Ind As Integer = 0
            For Each dataRow As DataGridViewRow In DataGrid.Rows
                ' And evaluates both comparisons without short-circuiting, so both columns must
                ' exist even when the first value already differs.
                If dataRow.Cells(ColumnName1).FormattedValue = Valor1 And dataRow.Cells(ColumnName2).FormattedValue = Valor2 Then
                    rowInd = dataRow.Index
                    dataRow.Selected = True
                End If
            Next
            For Each Columna As DataGridViewColumn In DataGrid.Columns
                If Columna.Name = ColumnName1 Then
                    Col_Ind = Columna.Index
                End If
            Next
            DataGrid.CurrentCell = DataGrid.Item(Col_Ind, rowInd)
        End If
    End Sub

    ''' <summary>
    ''' Three-column version of PosicionarFilaDG_2, again landing on ColumnName1 of the last
    ''' matching row.
    ''' </summary>
    Sub PosicionarFilaDG_3(ByVal ColumnName1 As String, ByVal ColumnName2 As String, ByVal ColumnName3 As String,
        ByVal Valor1 As String, ByVal Valor2 As String, ByVal Valor3 As String, ByVal DataGrid As DataGridView)
        If DataGrid.CurrentRow IsNot Nothing Then 'Si tiene un registro seleccionado
            Dim rowInd As Integer = 0
            Dim Col_Ind As Integer = 0
            For Each dataRow As DataGridViewRow In DataGrid.Rows
                If dataRow.Cells(ColumnName1).FormattedValue = Valor1 And dataRow.Cells(ColumnName2).FormattedValue = Valor2 And
                    dataRow.Cells(ColumnName3).FormattedValue = Valor3 Then
                    rowInd = dataRow.Index
                    dataRow.Selected = True
                End If
            Next
            For Each Columna As DataGridViewColumn In DataGrid.Columns
                If Columna.Name = ColumnName1 Then
                    Col_Ind = Columna.Index
                End If
            Next
            DataGrid.CurrentCell = DataGrid.Item(Col_Ind, rowInd)
        End If
    End Sub

#End Region

#Region "SaberSiElFORM_ESTA_ABIERTO"

    ''' <summary>
    ''' Compares by Name, so any open form with the same name counts, including another instance of
    ''' the same form class. The result is the string "Activo" or Nothing, not a Boolean.
    ''' </summary>
    Function FormActivo(ByRef Formulario As Form) As String
        Dim Nombre As String = Formulario.Name
        For Each Frm As Form In Application.OpenForms
            If Frm.Name = Nombre Then Return "Activo"
        Next
        Return Nothing
    End Function

#End Region

#Region "Cadenas SQL"

    ''' <summary>
    ''' Doubles each single quote so the text can sit inside a quoted SQL literal, so it's becomes
    ''' it''s. Only quotes change; every other character passes as is.
    ''' </summary>
    Public Function CadSQL(ByRef Cadena As String) As String
        Return Replace(Cadena, "'", "''")
    End Function
#End Region

#Region "Tiempo Query SQL"

    ''' <summary>
    ''' Changes the shared command Conex.cmd, so that command must already exist. The settings then
    ''' hold for every later query sent through it.
    ''' </summary>
    Sub TiempoQuerySQL()
        Dim Max_TimeOut_SQL As Integer = 1800 ' * Establece el tiempo de espera (30 minutos), SQL suele cortar a los 30 segundos de espera, 
        'y generar errores en ejecuciones constantes de STOR_PROC !!! (Max_TimeOut: 32767)"
        With Conex.cmd
            .CommandType = CommandType.Text
            .CommandTimeout = Max_TimeOut_SQL
        End With
    End Sub

#End Region

#Region "ApagarPrenderControles"

    ''' <summary>
    ''' Walks the form, its children and their children, three levels in all. A text box nested
    ''' deeper, for example inside a group box on a tab page of a tab control, keeps its state. True
    ''' enables, False disables.
    ''' </summary>
    Sub ApagPrendTextBox(ByRef Form As Form, ByVal ApagPrend As Boolean)
        For Each ctl As Control In Form.Controls
            If TypeOf ctl Is TextBox Then
                ctl.Enabled = ApagPrend
            End If
            For Each ctl2 As Control In ctl.Controls
                If TypeOf ctl2 Is TextBox Then
                    ctl2.Enabled = ApagPrend
                End If
                For Each ctl3 As Control In ctl2.Controls
                    If TypeOf ctl3 Is TextBox Then
                        ctl3.Enabled = ApagPrend
                    End If
                Next
            Next
        Next
    End Sub

    ''' <summary>
    ''' Same three-level walk as ApagPrendTextBox, applied to ComboBox.
    ''' </summary>
    Sub ApagPrendComboBox(ByRef Form As Form, ByVal ApagPrend As Boolean)
        For Each ctl As Control In Form.Controls
            If TypeOf ctl Is ComboBox Then
                ctl.Enabled = ApagPrend
            End If
            For Each ctl2 As Control In ctl.Controls
                If TypeOf ctl2 Is ComboBox Then
                    ctl2.Enabled = ApagPrend
                End If
                For Each ctl3 As Control In ctl2.Controls
                    If TypeOf ctl3 Is ComboBox Then
                        ctl3.Enabled = ApagPrend
                    End If
                Next
            Next
        Next
    End Sub

    ''' <summary>
    ''' Same three-level walk, applied to DateTimePicker.
    ''' </summary>
    Sub ApagPrendDateTimePicker(ByRef Form As Form, ByVal ApagPrend As Boolean)
        For Each ctl As Control In Form.Controls
            If TypeOf ctl Is DateTimePicker Then
                ctl.Enabled = ApagPrend
            End If
            For Each ctl2 As Control In ctl.Controls
                If TypeOf ctl2 Is DateTimePicker Then
                    ctl2.Enabled = ApagPrend
                End If
                For Each ctl3 As Control In ctl2.Controls
                    If TypeOf ctl3 Is DateTimePicker Then
                        ctl3.Enabled = ApagPrend
                    End If
                Next
            Next
        Next
    End Sub

    ''' <summary>
    ''' Same three-level walk for CheckBox; TypeOf also matches classes derived from CheckBox.
    ''' </summary>
    Sub ApagPrendCheckBox(ByRef Form As Form, ByVal ApagPrend As Boolean)
        For Each ctl As Control In Form.Controls
            If TypeOf ctl Is CheckBox Then
                ctl.Enabled = ApagPrend
            End If
            For Each ctl2 As Control In ctl.Controls
                If TypeOf ctl2 Is CheckBox Then
                    ctl2.Enabled = ApagPrend
                End If
                For Each ctl3 As Control In ctl2.Controls
                    If TypeOf ctl3 Is CheckBox Then
                        ctl3.Enabled = ApagPrend
                    End If
                Next
            Next
        Next
    End Sub

    ''' <summary>
    ''' Same three-level walk for Button and classes derived from it.
    ''' </summary>
    Sub ApagPrendButton(ByRef Form As Form, ByVal ApagPrend As Boolean)
        For Each ctl As Control In Form.Controls
            If TypeOf ctl Is Button Then
                ctl.Enabled = ApagPrend
            End If
            For Each ctl2 As Control In ctl.Controls
                If TypeOf ctl2 Is Button Then
                    ctl2.Enabled = ApagPrend
                End If
                For Each ctl3 As Control In ctl2.Controls
                    If TypeOf ctl3 Is Button Then
                        ctl3.Enabled = ApagPrend
                    End If
                Next
            Next
        Next
    End Sub

    ''' <summary>
    ''' Only the top level is touched, but in Windows Forms a disabled container also makes
    ''' everything inside it unusable, so False locks the whole form. True re-enables the
    ''' containers, while children disabled by the routines above stay disabled.
    ''' </summary>
    Sub ApagPrendControles(ByRef Form As Form, ByVal ApagPrend As Boolean)
        For Each ctl As Control In Form.Controls
            ctl.Enabled = ApagPrend
        Next
    End Sub

#End Region

#Region "Resultados CheckBox"

    ''' <summary>
    ''' Maps Checked to 1 or 0; a three-state box in the Indeterminate state also reports Checked as
    ''' True and gives 1.
    ''' </summary>
    Function ResultCheckBox(ByRef CheckBox As CheckBox) As Integer
        If CheckBox.Checked = True Then
            Return 1
        Else
            Return 0
        End If
    End Function
    ''' <summary>
    ''' Line feeds are replaced first, then carriage returns, so a Windows line break becomes two
    ''' replacement strings: "a" &amp; vbCrLf &amp; "b" with " " gives "a  b". Passing "" removes
    ''' the breaks.
    ''' </summary>
    Function QuitarSaltosLinea(ByVal texto As String, caracterReemplazar As String) As String
        ' Reemplaza tanto '\r' como '\n' por un caracter
        Return Replace(Replace(texto, vbLf, caracterReemplazar), vbCr, caracterReemplazar)
    End Function

#End Region

#Region "Exportar Datos del Data Grid a Excel"
    ''' <summary>
    ''' Fills a new workbook from the grid's visible columns and rows, updating the panel, bar and
    ''' labels for each row. It then saves the workbook to Rut, reopens it in the same Excel
    ''' instance and shows it to the user. Boton1 is hidden here and not shown again. On failure the
    ''' panel stays visible, MsgError gets the message and Excel is quit.
    ''' </summary>
    Sub ExportarExcel(ByVal DGV As DataGridView, ByVal Rut As String, ByVal Form As Form, ByVal Panel As Panel,
                      ByVal Label1 As Label, ByVal Label2 As Label, ByVal Label3 As Label, ByVal ProgresBar As ProgressBar, ByVal Boton1 As Button)
        Dim Contador As Integer = DGV.RowCount
        Dim Cont_Porcent As Integer = 0
        Panel.Size = New Drawing.Size(370, 100)
        Boton1.Visible = False
        Panel.Visible = True
        ProgresBar.Refresh()
        ProgresBar.Minimum = 0
        ProgresBar.Maximum = Contador
        ProgresBar.Value = 0
        Label1.Text = ""
        Label2.Text = "0%"
        Label3.Text = "Cargando Información espere por favor . . ."
        ' Centering uses the form's outer size including borders; the Double produced by / is
        ' rounded when stored in Left and Top.
        Panel.Left = (Form.Width - Panel.Width) / 2
        Panel.Top = (Form.Height - Panel.Height) / 2
        Panel.Refresh()

        Dim ExcelApp As New Microsoft.Office.Interop.Excel.Application
        Try
            ' The sheet is looked up by the name Hoja1, so a new workbook whose sheet has another
            ' name raises and ends in the Catch.
            Dim Hoja As Excel.Worksheet = ExcelApp.Workbooks.Add.Worksheets("Hoja1")
            'EXPORTAR TITULOS DE COLUMNAS
            Dim Ind_ExcelCol As Integer = 0 'Ind Columnas Excel 
            ' Only visible columns get an Excel column, numbered one after another, so hidden grid
            ' columns leave no gaps in the sheet.
            For Each Columna As DataGridViewColumn In DGV.Columns
                If Columna.Visible = True Then
                    Dim Columna_Titulo As String = Trim(Columna.HeaderText.ToString)
                    Ind_ExcelCol += 1
                    Hoja.Cells(1, Ind_ExcelCol) = Columna_Titulo
                    Hoja.Cells(1, Ind_ExcelCol).Interior.Color = Drawing.Color.DarkGreen
                    Hoja.Cells(1, Ind_ExcelCol).Font.Color = Drawing.Color.White
                    Hoja.Cells(1, Ind_ExcelCol).Font.Bold = True
                    Hoja.Cells(1, Ind_ExcelCol).Font.Size = 9
                    Hoja.Cells(1, Ind_ExcelCol).Font.Name = "Tahoma"
                    Hoja.Cells(1, Ind_ExcelCol).HorizontalAlignment = 3
                End If
            Next
            'EXPORTAR LOS DATOS DE GRID
            For I_Row As Integer = 0 To DGV.RowCount - 1
                Dim fila As DataGridViewRow = DGV.Rows(I_Row)
                Panel.Refresh()
                ProgresBar.Refresh()
                ProgresBar.Value = I_Row + 1
                Ind_ExcelCol = 0
                For Each Columna As DataGridViewColumn In DGV.Columns
                    If Columna.Visible = True Then
                        Dim Columna_Nom As String = Columna.Name.ToString
                        If Columna_Nom <> "" Then
                            Ind_ExcelCol += 1
                            If Columna_Nom = "CodItem" Or Columna_Nom = "Descrip" Then
                                ' The format is set before the value is written, so Excel stores
                                ' codes and descriptions as text and keeps leading zeros. Every
                                ' other visible column gets a number format with two to four
                                ' decimals.
                                Hoja.Cells(I_Row + 2, Ind_ExcelCol).NumberFormat = "@" 'PONER FORMATO DE TEXTO A LAS COLUMNAS (COD_ITEM, DESCRIP)
                            Else
                                Hoja.Cells(I_Row + 2, Ind_ExcelCol).NumberFormat = "#,##0.00##" 'PONER FORMATO DE NUMERO A LAS COLUMNAS DECIMALES 
                            End If
                            ' The grid indexer takes the column name first, then the row.
                            Hoja.Cells(I_Row + 2, Ind_ExcelCol) = DGV(Columna_Nom, I_Row).Value
                        End If
                    End If
                Next
                Label1.Refresh()
                Label2.Refresh()
                ' Truncated percentage of rows done: with 200 rows, after row index 49 it is 100 /
                ' 200 * 50 = 25.
                Cont_Porcent = Math.Truncate(((100 / Contador) * (I_Row + 1)))
                ' Reads the column named Descrip, so the grid must have one; a missing column
                ' raises and ends the export in the Catch.
                Label1.Text = fila.Cells("Descrip").Value
                Label2.Text = Cont_Porcent & "%  Completado"
            Next
            Hoja.Columns.AutoFit()
            Hoja.Cells(1, 1).Activate()

            ' Si el archivo exist Elimino
            If File.Exists(Rut) Then
                File.Delete(Rut)
            End If
            'Guardo como....)
            Hoja.SaveAs(Rut)
            ' Reopening the file and making the instance visible hands the workbook to the user;
            ' this instance is not quit on success.
            ExcelApp.Workbooks.Open(Rut)
            ExcelApp.Visible = True

            Hoja = Nothing
            ExcelApp = Nothing
            Label3.Refresh()
            Label3.Text = (Contador & " registros cargados ")
            Label3.Refresh()
            Panel.Visible = False
            MsgError = ""

        Catch ex As Exception
            MsgError = "Error al exportar excel ! ! !" & vbCrLf & ex.Message
            If ExcelApp IsNot Nothing Then ExcelApp.Quit()
        End Try

    End Sub

#End Region

#Region "Importar Datos de Excel a un DataTable"
    ''' <summary>
    ''' Reads the first sheet of the workbook at Ruta into a new DataTable. Row 1, columns A to T,
    ''' supplies the column names. Each later row with a non-blank column A becomes one record. Any
    ''' failure returns Nothing with MsgError set.
    ''' </summary>
    Function ImportarExcel(Ruta As String, ByVal Form As Form, Panel1 As Panel,
                           Progresbar As ProgressBar, Texto1 As Label, Texto2 As Label, Texto3 As Label) As DataTable
        Dim Dt_Carga As New DataTable()
        Dim objApp As Object
        Dim ObjP As Object
        Dim obJH As Object
        Dim i, ColIni, ColFin, FilIni, FilFin, Col_aux As Integer
        Dim Hoja_Nom As String = ""
        Dim Valor As String = ""
        Dim Dato_Cell1 As String = "A1"
        Dim Dato_Cell2 As String = "T1"
        Dim Contador, Cont_Porcent As Integer
        Try
            Panel1.Visible = True
            Texto1.Text = ""
            Texto2.Text = "0%"
            Texto3.Text = "Cargando Información espere por favor . . ."
            CentrarPanel(Panel1, Form)

            ' Excel processes already running are the user's, and the cleanup below leaves them.
            Dim ExcelPrevios As New List(Of Integer)(Process.GetProcessesByName("EXCEL").Select(Function(p) p.Id))
            ' Late binding through CreateObject: members used on objApp, ObjP and obJH are
            ' resolved at run time.
            objApp = CreateObject("Excel.Application")
            ObjP = objApp.Workbooks.Open(Ruta)
            Hoja_Nom = ObjP.Sheets(1).Name
            obJH = ObjP.Sheets(Hoja_Nom)

            ' Rangos de búsquedas
            ColIni = obJH.Range(Dato_Cell1).Column
            ColFin = obJH.Range(Dato_Cell2).Column
            FilIni = obJH.Range(Dato_Cell1).Row
            FilFin = obJH.Cells.SpecialCells(Excel.XlCellType.xlCellTypeLastCell).Row ' Número de filas
            ' Col_aux holds the first column index (A). It is used to reset the column sweep for
            ' each row and to read the key cell of each row.
            Col_aux = ColIni
            i = FilIni ' Fila de titulos
            'BUSCA TODOS LOS COMBINADOS DE DESCRIP, PARA ALMACENARLO
            Contador = FilFin
            Cont_Porcent = 0
            Progresbar.Minimum = 0
            ' The bar's maximum is the last row number and Value below is the current sheet row,
            ' so Value stays within range.
            Progresbar.Maximum = Contador
            Progresbar.Value = 0
            ' Each non-blank title becomes a string column; a repeated title makes Columns.Add
            ' throw, which ends the import in the Catch.
            While (ColIni <= ColFin) 'Barrido Columnas
                Valor = obJH.Cells(i, ColIni).value
                If Valor <> "" Then
                    Dt_Carga.Columns.Add(Valor)
                End If
                ColIni = ColIni + 1
            End While
            ColIni = Col_aux
            FilIni = FilIni + 1
            While (FilIni <= FilFin)   'Barrido Filas
                Dim Registro = Dt_Carga.NewRow()
                ' Column A is the row's key. Trim of a blank or empty cell gives "", and such rows
                ' are skipped entirely, though the row counter and progress still advance.
                Dim Fila_Nom As String = Trim(obJH.Cells(FilIni, Col_aux).value)
                Progresbar.Value = FilIni
                If Fila_Nom <> "" Then
                    While (ColIni <= ColFin) 'Barrido Columnas
                        ' The title is read again for each cell; columns under a blank title are
                        ' skipped, matching the title sweep above.
                        Dim Columna_Nom As String = obJH.Cells(i, ColIni).value
                        ' Assigning the cell to a String converts numbers and dates to text in the
                        ' current culture, so the table holds only strings.
                        Valor = obJH.Cells(FilIni, ColIni).value
                        If Columna_Nom <> "" Then
                            Registro.Item(Columna_Nom) = Valor
                        End If
                        ColIni = ColIni + 1
                    End While
                    Dt_Carga.Rows.Add(Registro)
                    ' The reset sits inside the If because a skipped row never advances ColIni, so
                    ' the next row still starts at column A.
                    ColIni = Col_aux
                End If
                FilIni = FilIni + 1
                'LABEL % DE AVANCE
                Texto1.Refresh()
                Texto2.Refresh()
                ' The result is stored in an Integer, so it is rounded rather than truncated. With
                ' FilFin 200 and 51 rows done, 100 / 200 * 51 = 25.5 is stored as 26.
                Cont_Porcent = ((100 / Contador) * (FilIni - 1))
                Texto1.Text = Fila_Nom & "  * * * CARGANDO * * *"
                Texto2.Text = Cont_Porcent & "%  Completado"
            End While
            obJH = Nothing
            ObjP = Nothing
            ' Closing the workbooks and quitting happen before the process sweep, which then ends
            ' any Excel process left behind by this import.
            objApp.Workbooks.Close()
            objApp.quit
            objApp = Nothing

            ' Ends the processes named EXCEL that were not running before this import.
            CerrarEjecAct("EXCEL", ExcelPrevios)

            MsgError = ""
            Return Dt_Carga
        Catch ex As Exception
            MsgError = "Error al cargar excel!" & vbCrLf & ex.Message
            ' The Catch quits the instance, if one was created, but does not run the process
            ' sweep.
            If objApp IsNot Nothing Then objApp.Quit()
            Return Nothing
        End Try
    End Function
#End Region
    ''' <summary>
    ''' Ends every process with the given name except this program's own and those whose Id is in
    ''' Excluir; Kill does not wait for the process to exit. An error, such as lacking rights over
    ''' one process, stops the loop and shows a message box instead of raising.
    ''' </summary>
    Sub CerrarEjecAct(ByRef NombProces As String, Optional Excluir As List(Of Integer) = Nothing)
        Try
            Dim procesos As Process() = Process.GetProcessesByName(NombProces)  'EJEMP: (mysqld)
            If procesos.Length > 0 Then
                Dim proceso As Process = Process.GetCurrentProcess()
                ' eliminando todos los procesos con ese nombre Basandonos en el ID
                For Each obj As Process In procesos
                    ' The current process is excluded by Id, so calling this with this program's
                    ' own name never ends it; so are the Ids in Excluir.
                    If proceso.Id <> obj.Id AndAlso (Excluir Is Nothing OrElse Not Excluir.Contains(obj.Id)) Then obj.Kill()
                Next
            End If
        Catch ex As Exception
            MsgBox("Error cerrando ejecutables . . ." & vbCrLf & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' The panel is first reset to 370 by 100, then its height grows by NH - 18: NH = 118 gives a
    ''' height of 200, and NH = 0 gives 82. Centering then uses the form's outer size, as in
    ''' ExportarExcel.
    ''' </summary>
    Sub CentrarPanel(ByVal Panel As Panel, ByVal Form As Form)
        Panel.Size = New Drawing.Size(370, 100)
        Dim pWidth As Integer = Panel.Size.Width
        Dim pHeight As Integer = Panel.Size.Height
        Dim varHeight As Integer = (NH - 18) ' ALTURA DEL FORM SIN LA BARRA DE CONTROLES
        Panel.Size = New Drawing.Size(pWidth, pHeight + varHeight)
        Panel.Left = (Form.Width - Panel.Width) / 2
        Panel.Top = (Form.Height - Panel.Height) / 2
    End Sub

End Module
