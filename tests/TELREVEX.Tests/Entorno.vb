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

    ''' <summary>Creates a company database from the Saint script; with activar, makes it the program's connection.</summary>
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

    ''' <summary>Clicks a control as a user would, also on a form that is not shown.</summary>
    Public Sub Clic(c As Control)
        GetType(Control).GetMethod("OnClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(c, {EventArgs.Empty})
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
