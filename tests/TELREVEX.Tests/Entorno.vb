Imports System.Data.SqlClient
Imports System.IO

''' <summary>
''' The test environment: the SQL Server stand-in that run.sh starts, a fresh Saint company database
''' per test, made the program's active connection the way Form1 leaves it after choosing a company.
''' </summary>
Friend Module Entorno
    Public Const Servidor As String = "127.0.0.1,14330"
    Public Const UsuarioSql As String = "sa"
    Public Const ClaveSql As String = "Telrevex2024"

    ''' <summary>The program's default form instances (My.Forms) and settings (My.Settings).</summary>
    Public ReadOnly Property Formularios As Global.TELREVEX.My.MyProject.MyForms
        Get
            Return Global.TELREVEX.My.MyProject.Forms
        End Get
    End Property

    Public ReadOnly Property Ajustes As Global.TELREVEX.My.MySettings
        Get
            Return Global.TELREVEX.My.MySettings.Default
        End Get
    End Property

    Public Function Cadena(bd As String) As String
        Return "Data Source=" & Servidor & "; initial catalog = " & bd & "; user id =" & UsuarioSql & "; password =" & ClaveSql
    End Function

    Public Function Raiz(ruta As String) As String
        Dim dir = New DirectoryInfo(AppDomain.CurrentDomain.BaseDirectory)
        Do Until File.Exists(Path.Combine(dir.FullName, ruta))
            dir = dir.Parent
        Loop
        Return Path.Combine(dir.FullName, ruta)
    End Function

    ''' <summary>Creates a company database from the Saint script and makes it the program's connection; with instalar, runs the install on it.</summary>
    Public Function NuevaEmpresa(Optional instalar As Boolean = True) As String
        Dialogos.Iniciar()
        Dim bd = "EMP" & Guid.NewGuid().ToString("N").Substring(0, 10).ToUpper()
        Ejecutar("master", "CREATE DATABASE " & bd)
        Ejecutar(bd, File.ReadAllText(Raiz("stubs/SqlServer/saint.sql")))
        Conex.IdVersion = "1.3.7"
        Conex.ConxSQL = Cadena(bd)
        Ajustes.ConxSQL = Conex.ConxSQL
        Ajustes.LicenSaintClient = VerCampoSaconf("NroSerial")
        If instalar Then Instalacion.Programar(New ProgressBar, New Label, New Panel)
        Return bd
    End Function

    ''' <summary>Raises a control's event through its On... method, as a user's action does, also on a form that is not shown.</summary>
    Public Sub Evento(c As Control, metodo As String, e As EventArgs)
        c.GetType().GetMethod(metodo, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(c, {e})
        Application.DoEvents()
    End Sub

    ''' <summary>Clicks a control as a user would (PerformClick does nothing on hidden forms).</summary>
    Public Sub Clic(c As Control)
        Evento(c, "OnClick", EventArgs.Empty)
    End Sub

    ''' <summary>Signs in through Form1's Button1 (user code = password); with actualizar, answers Yes to the install question.</summary>
    Public Sub Ingresar(usuario As String, Optional actualizar As Boolean = False)
        If actualizar Then Respuestas.Enqueue(DialogResult.Yes)
        Formularios.Form11 = Nothing
        Formularios.Form1.TextBox1.Text = usuario
        Formularios.Form1.TextBox2.Text = usuario
        Clic(Formularios.Form1.Button1)
    End Sub

    ''' <summary>Stores the company's connection as Form2's save does; the report printer reads it.</summary>
    Public Sub GuardarConexion(bd As String)
        Dim f2 = Formularios.Form2
        f2.TextBox1.Text = Servidor : f2.TextBox2.Text = bd : f2.TextBox3.Text = UsuarioSql
        f2.TextBox4.Text = ClaveSql : f2.TextBox5.Text = bd : f2.ComboBox1.Text = "Venezuela"
        CrearDirectorioConexiones()
        InsertarRegConex()
        Formularios.Form2 = Nothing
    End Sub

    ''' <summary>The mail the local SMTP server stored for the company (its name is in the body), base64 parts decoded; "" if none.</summary>
    Public Function CorreoRecibido(bd As String) As String
        For Each a In IO.Directory.GetFiles(Environment.GetEnvironmentVariable("TELREVEX_MAIL"), "*", IO.SearchOption.AllDirectories)
            Dim t = File.ReadAllText(a)
            For Each m As Text.RegularExpressions.Match In Text.RegularExpressions.Regex.Matches(t, "base64\r?\n(?:.+\r?\n)*?\r?\n([A-Za-z0-9+/=\r\n]+)")
                t &= Text.Encoding.UTF8.GetString(Convert.FromBase64String(m.Groups(1).Value))
            Next
            If t.Contains("empresa: " & bd) Then Return t
        Next
        Return ""
    End Function

    ''' <summary>In Form5, picks the level group in the left tree, clicks the modules' root, right-clicks the module and chooses "No Permite Acceso".</summary>
    Public Sub Negar(f As Form5, nivel As String, modulo As String)
        f.TreeView1.SelectedNode = f.TreeView1.Nodes(0).Nodes.Cast(Of TreeNode).First(Function(n) n.Text.StartsWith(nivel & " "))
        Dim nodo = f.TreeView2.Nodes(0).Nodes.Cast(Of TreeNode).First(Function(n) n.Text = modulo)
        f.TreeView2.SelectedNode = f.TreeView2.Nodes(0)
        Evento(f.TreeView2, "OnNodeMouseClick", New TreeNodeMouseClickEventArgs(nodo, MouseButtons.Right, 1, 0, 0))
        f.TreeView2.ContextMenuStrip.Items.Cast(Of ToolStripItem).First(Function(i) i.Text = "No Permite Acceso").PerformClick()
        Application.DoEvents()
    End Sub

    Public Sub Ejecutar(bd As String, sql As String)
        Using cn As New SqlConnection(Cadena(bd)), cmd As New SqlCommand(sql, cn)
            cn.Open()
            cmd.ExecuteNonQuery()
        End Using
    End Sub

    Public Function Consultar(bd As String, sql As String) As DataTable
        Dim dt As New DataTable
        Using da As New SqlDataAdapter(sql, Cadena(bd))
            da.Fill(dt)
        End Using
        Return dt
    End Function

    Public Function Valor(bd As String, sql As String) As Object
        Dim dt = Consultar(bd, sql)
        Return If(dt.Rows.Count = 0, Nothing, dt.Rows(0)(0))
    End Function
End Module
