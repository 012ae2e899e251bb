' This form is the app's start screen. On load it sets the culture, prepares directories and
' checks the expiry date in settings. It then shows either the welcome dialog, when no connection
' string is saved, or the active company connections. CargarBotonIngreso reads the login record
' and sets Pase to "SI" or "NO". Pase decides whether the user gets the username/password fields
' or a single "Ingresar" button. Both paths go through ActualizarVersion, which compares this
' executable's version with the installed one before Form11 opens. My.Settings carries user,
' level, company and connection between runs; the reset picture clears them.
Imports System.Threading                                ' libreria utilizada para crear hilos
Imports System.Web.Script.Serialization                 ' Libreria utilizada para Convertir a texto un codigo Binary en Clase VbJson de esta App
Imports Newtonsoft.Json.Linq
Imports Newtonsoft.Json
Imports System.Globalization
Imports System.Net

Public Class Form1

    Private User As New Propiedades
    ''' <summary>
    ''' Holds the current connection string so MostrarConeXActiva can look up which company is
    ''' active.
    ''' </summary>
    Private MostrarConex As New Propiedades
    Dim cadena As String
    Dim RespLog As String
    ''' <summary>
    ''' Shared switch: "SI" once a stored login was found, so BtnNuevaConex goes to the version
    ''' check; "NO" sends it to Form2 instead.
    ''' </summary>
    Dim Pase As String = "NO"

    Private Sub Form1_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        ' es-ES fixes date and number formatting for the whole run; turning off Expect100Continue
        ' makes HTTP requests send their body without waiting for a 100-Continue reply.
        Application.CurrentCulture = New CultureInfo("es-ES")
        System.Net.ServicePointManager.Expect100Continue = False

        IdVersion = "1.3.7"
        Instalacion.CrearDirectorios()
        Instalacion.Eliminar_Directorios_Versiones_Ant()

        Txt_Conex = Conex.CadConexDLL
        ApagarConex()               '- Acciona los Datos No Visibles en la app
        Label1.Text = "Versión " & IdVersion
        Dim FechaVencimiento As Date = My.Settings.FechaVenc
        Dim AñoMesDiaActual As Date = Now.Date

        ' DateDiff counts days from today to the expiry date, then adds one, so the expiry day
        ' itself still runs: expiry today gives 0+1=1 and continues, expiry yesterday gives -1+1=0
        ' and closes.
        If CInt(DateDiff(DateInterval.Day, AñoMesDiaActual, FechaVencimiento) + 1) <= 0 Then
            MsgBox("Esta versión esta vencida contacte a su canal para actualizarla!!", vbInformation)
            Close()
        Else
            ToolTip1.SetToolTip(PictureBox1, "Reset")
            ' An empty saved connection string marks a first run, so Bienvenida is shown before
            ' anything touches the database.
            If My.Settings.ConxSQL = "" Then
                Bienvenida.ShowDialog()
                Bienvenida.Close()
                ApagarConex()
            Else
                If Conexion() = False Then
                    ApagarConex()
                Else
                    VerEmpresasActivas()
                End If
            End If
        End If
        TextBox1.Focus()

    End Sub

    Sub CargarBotonIngreso()
        RespLog = MostraPerLog()
        ' The log value is a space-separated pair such as "0 campo" or "1 nombre"; only the first
        ' token is tested and only the second is kept as CodUsua.
        Dim ValReg() As String = Split(RespLog, " ")                    ' Divide el Registro en 2 Partes
        If ValReg(0) = "0" Then                                         ' Verifica si la cadena tiene 1 porque el resp del campo log consiste en "0 campo" o "1 nombrecm"
            Pase = "NO"
            PrenderConex()
            TextBox1.Focus()
            Exit Sub
        Else
            CodUsua = ValReg(1)
        End If

        ' The first row is read without a count check, so the code expects the user from the log
        ' record to exist.
        Dim MostrarUsua As DataTable = MostrarUsuarios(CodUsua, "")

        My.Settings.CodUsua = CodUsua
        My.Settings.DesUsua = MostrarUsua.Rows(0).Item("Descrip").ToString
        My.Settings.CodNivl = MostrarUsua.Rows(0).Item("CodNivl").ToString
        My.Settings.DesNivl = MostrarUsua.Rows(0).Item("DesNivl").ToString
        My.Settings.Save()
        Pase = "SI"
        ' From here BtnNuevaConex acts as the entry button, because Pase is now "SI".
        BtnNuevaConex.ButtonText = "Ingresar"
        ApagarConex()
        PictureBox1.Visible = True
    End Sub

    Sub VerEmpresasActivas()
        PrenderConex()
        MostrarConex.Cadena = ConxSQL
        Dim MostrarConexSTR As DataTable = MostrarConexionesAPP()
        Dim MostrarConexCheck As DataTable = MostrarConeXActiva(MostrarConex)
        ' Zero connections hides the login fields, several fill the combo, and exactly one is
        ' shown as plain text in Label2.
        If MostrarConexSTR.Rows.Count = 0 Then
            ApagarConex()
        ElseIf MostrarConexSTR.Rows.Count > 1 Then
            ComboBox1.Visible = True
            Label2.Visible = False
            MostrarConexSTR.Columns.Add()
            ' Binding raises SelectedIndexChanged before ValueMember is set, which is why the
            ' handler guards against a DataRowView value.
            ComboBox1.DataSource = MostrarConexSTR
            ComboBox1.ValueMember = "descrip"
            ComboBox1.DisplayMember = "descrip"
            ' Setting Text selects the matching item, which can fire SelectedIndexChanged and
            ' switch the saved connection to that company.
            ComboBox1.Text = MostrarConexCheck.Rows(0).Item("Descrip").ToString
        Else
            ComboBox1.Visible = False
            Label2.Visible = True
            Label2.Text = MostrarConexCheck.Rows(0).Item("Descrip").ToString
        End If
        CargarBotonIngreso()

    End Sub


    '------- Método para ocultar los datos de log in
    Sub ApagarConex()
        PictureBox1.Visible = True
        TextBox1.Visible = False
        TextBox2.Visible = False
        ' The last assignment wins, so the picture ends up hidden; Panel3 is hidden here but
        ' PrenderConex leaves it as it is.
        PictureBox1.Visible = False
        BtnAcceder.Visible = False
        Button1.Visible = False
        Panel3.Visible = False
        BtnNuevaConex.Visible = True
        TextBox1.Text = ""
        TextBox2.Text = ""
    End Sub

    '----- Método para mostrar los datos de log in
    Sub PrenderConex()
        PictureBox1.Visible = True
        TextBox1.Visible = True
        TextBox2.Visible = True
        PictureBox1.Visible = True
        BtnAcceder.Visible = True
        Button1.Visible = True
        BtnNuevaConex.Visible = False
        TextBox1.Text = ""
        TextBox2.Text = ""
    End Sub

    '-------- Funciones -------
    Private Sub ComboBox1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox1.SelectedIndexChanged
        ' Before ValueMember is set, SelectedValue is the row view itself and its text is the type
        ' name, so that event is ignored.
        If ComboBox1.SelectedValue.ToString = "System.Data.DataRowView" Then Exit Sub
        Dim drowView As DataRowView = ComboBox1.SelectedItem
        Dim ConexSQL = drowView.Item("CadConex").ToString
        Dim EmpAct = drowView.Item("Descrip").ToString
        Dim Istacia = drowView.Item("DesIstan").ToString
        Dim DesBD = drowView.Item("DesBD").ToString
        Dim Us = drowView.Item("Usuario").ToString
        Dim Pass = drowView.Item("Pass").ToString
        Dim Pais = drowView.Item("Pais").ToString
        ' Choosing a company rewrites the global connection, country, company name and serial, and
        ' saves them together, so the next start reconnects to this choice.
        ConxSQL = ConexSQL
        My.Settings.PaisAct = Pais
        My.Settings.EmpAct = EmpAct
        My.Settings.ConxSQL = ConexSQL
        My.Settings.LicenSaintClient = VerCampoSaconf("NroSerial")
        Conex.PaisAct = Pais
        My.Settings.Save()                     ' guarda los cambios en el archivo "Configuración App"
        CambiarStatusConexActual(ConxSQL)
        CargarBotonIngreso()
    End Sub

    '---------- Reset Aplicacion --------
    Private Sub PictureBox1_Click(sender As Object, e As EventArgs) Handles PictureBox1.Click
        My.Computer.Audio.Play(My.Resources.Windows_Navigation_Start, AudioPlayMode.Background)
        ' ResetVersion runs only when a connection is saved; CodUsua, DesNivl and PaisAct are not
        ' cleared by this reset.
        ModificarPermisosLog()
        If My.Settings.ConxSQL <> "" Then
            ResetVersion()
        End If
        My.Settings.DesUsua = ""
        My.Settings.CodNivl = ""
        My.Settings.LicenSaintClient = ""
        My.Settings.EmpAct = ""
        My.Settings.ConxSQL = ""
        My.Settings.Save()
        Close()
    End Sub

    '------ Ir al Txtbox2 (password) ------
    Private Sub TextBox1_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox1.KeyPress
        ' Enter is swallowed and only moves focus to the password box.
        If e.KeyChar = ControlChars.Cr Then
            e.Handled = True
            TextBox2.Focus()
        End If
    End Sub

    '------ Ir al Btn Acceder -------
    Private Sub TextBox2_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox2.KeyPress
        ' Handled keeps the Enter key from reaching the box; it only moves on to the button.
        If e.KeyChar = ControlChars.Cr Then
            e.Handled = True
            Button1.Focus()
        End If
    End Sub

    '------ Acciones del Btn Acceder -------
    Private Function ActualizarVersion() As String
        Dim Resp As String = ""
        Dim IdVersionInstalada As Integer
        Dim IdVersionEjecutable As Integer
        ' Dots are stripped and the rest converted, so "1.3.7" becomes 137 for the comparison.
        IdVersionEjecutable = Replace(IdVersion, ".", "")
        Dim VerVersionActual As DataTable = MostrarParamInstal()
        If VerVersionActual.Rows.Count > 0 Then
            IdVersionInstalada = VerVersionActual.Rows(0).Item("IdVersion").ToString
            ' With 137 here, an installed 136 gives "SI", 138 gives "Sup" and 137 gives "NO"; an
            ' empty parameter table returns "".
            If IdVersionEjecutable > IdVersionInstalada Then
                Resp = "SI"
            ElseIf IdVersionEjecutable < IdVersionInstalada Then
                Resp = "Sup"
                Beep()
                If MsgBox("Existe una Versión Superior instalada desea actualizar este ejecutable?", MsgBoxStyle.YesNo + MsgBoxStyle.Question) = vbYes Then
                    ' If the updater is started the form closes, but "Sup" is still returned to
                    ' the caller.
                    Process.Start(Application.StartupPath & "\Actualizador.exe")
                    Close()
                End If
            ElseIf IdVersionEjecutable = IdVersionInstalada Then
                Resp = "NO"
            End If
        End If

        Return Resp
    End Function

    Private Sub BtnNuevaConex_Click(sender As Object, e As EventArgs) Handles BtnNuevaConex.Click
        Dim RespVersion As String
        ' Only "SI" and "NO" lead anywhere; "Sup" or "" leaves the form as it is.
        If Pase = "SI" Then
            RespVersion = ActualizarVersion()
            If RespVersion = "SI" Then
                If MsgBox("Se ha detectado una versión inferior a la actual" & vbCr & "¿Desea actualizar a la nueva versión " & IdVersion & "?", vbQuestion + vbYesNo) = MsgBoxResult.Yes Then
                    If My.Settings.LicenSaintClient = "" Then
                        MsgBox("Se ha detectado que esta base de datos no posee licencia Saint verifique e intente de nuevo", vbCritical)
                        Exit Sub
                    End If
                    ' Programar gets the progress bar, label and panel so the upgrade can show its
                    ' progress on this form before Form11 opens.
                    Instalacion.Programar(ProgressBar1, Label10, Panel3)
                    Label1.Refresh()
                    Panel3.Refresh()
                    Form11.Show()
                    Hide()
                End If
            ElseIf RespVersion = "NO" Then
                If My.Settings.LicenSaintClient = "" Then
                    MsgBox("Se ha detectado que esta base de datos no posee licencia Saint verifique e intente de nuevo", vbCritical)
                    Exit Sub
                End If
                Form11.Show()
                Hide()
            End If
        Else
            ' Without a stored login, Form2 is shown modally and then closed.
            Form2.ShowDialog()
            Form2.Close()
            TextBox1.Focus()
        End If
    End Sub

    Sub Acceder()
        Dim Logueo As Integer

        ' 1 means signed in, 0 wrong password, 2 unknown user; any other number does nothing.
        Logueo = ConsultarUsuario(TextBox1.Text, TextBox2.Text)
        ' The version check runs before Logueo is tested, so the higher-version prompt can appear
        ' even when the login fails.
        Dim RespVersion As String = ActualizarVersion()
        If Logueo = 1 Then
            If RespVersion = "SI" Then
                If MsgBox("Se ha detectado una versión inferior a la actual" & vbCr & "¿Desea actualizar a la nueva versión " & IdVersion & "?", vbQuestion + vbYesNo) = MsgBoxResult.Yes Then
                    If My.Settings.LicenSaintClient = "" Then
                        MsgBox("Se ha detectado que esta base de datos no posee licencia Saint verifique e intente de nuevo", vbCritical)
                        Exit Sub
                    End If
                    Instalacion.Programar(ProgressBar1, Label10, Panel3)
                    Label1.Refresh()
                    Panel3.Refresh()
                    Form11.Show()
                    Hide()
                    ' Form2 is closed as well once Form11 takes over.
                    Form2.Close()
                Else
                    TextBox1.Text = ""
                    TextBox2.Text = ""
                    TextBox1.Focus()
                End If
            ElseIf RespVersion = "NO" Then
                If My.Settings.LicenSaintClient = "" Then
                    MsgBox("Se ha detectado que esta base de datos no posee licencia Saint verifique e intente de nuevo", vbCritical)
                    Exit Sub
                End If
                Form11.Show()
                Hide()
                Form2.Close()
            ElseIf RespVersion = "Sup" Then
                ' Only Button1 is disabled here; BtnAcceder keeps its enabled state.
                Button1.Enabled = False
                TextBox1.Text = ""
                TextBox2.Text = ""
                TextBox1.Focus()
            End If
        ElseIf Logueo = 0 Then
            MsgBox("Contraseña Invalida", vbCritical)
            TextBox2.Text = ""
            TextBox2.Focus()
        ElseIf Logueo = 2 Then
            MsgBox("Usuario No Existe", vbCritical)
            TextBox1.Text = ""
            TextBox2.Text = ""
            TextBox1.Focus()
        End If

    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Acceder()
    End Sub

    Private Sub BtnAcceder_Click(sender As Object, e As EventArgs) Handles BtnAcceder.Click
        Acceder()
    End Sub

    Private Sub PictureBox3_Click(sender As Object, e As EventArgs) Handles PictureBox3.Click
        Close()
    End Sub

    Private Sub PictureBox2_DoubleClick(sender As Object, e As EventArgs) Handles PictureBox2.DoubleClick
        ' Available when the login fields are showing or a stored login exists; Or evaluates both
        ' sides.
        If TextBox1.Visible = True Or Pase = "SI" Then
            Form8.ShowDialog()
            Form8.Close()
            ' After Form8 closes, the license details are shown only when both CodNivel and
            ' ConAcceso equal 1.
            If CodNivel = 1 And ConAcceso = 1 Then
                Dim Numserial As String = My.Settings.LicenSaintClient
                Dim vsl As String = "Datos licencia SAINT " & Numserial & vbCrLf & ApiSaintWeb.ConsultarApiSaint(Numserial)
                Dim vl As String = Licencia.ConsultarCNX(Numserial)
                MsgBox(vsl & vbCrLf & vbCrLf & vl)
            End If
        End If
    End Sub

    Private Sub TextBox1_DoubleClick(sender As Object, e As EventArgs) Handles TextBox1.DoubleClick
        TextBox1.Text = Teclado.Virtual.VerTeclado(TextBox1.Text, False)
    End Sub

    Private Sub TextBox2_DoubleClick(sender As Object, e As EventArgs) Handles TextBox2.DoubleClick
        ' True is passed for the password box and False for the user box.
        TextBox2.Text = Teclado.Virtual.VerTeclado(TextBox2.Text, True)
    End Sub
End Class
