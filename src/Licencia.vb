Imports System.Data.SqlClient
Imports System.ServiceModel
Imports Newtonsoft.Json.Linq

''' <summary>
''' TELREVEX licence. The licence service (ServicioSaint.IService, endpoint "BasicHttpBinding_IService"
''' in App.config) answers JSON {Valida, Mensaje, FechaVenc, TipoLic}. Each answer is kept in
''' TelrevexLic (one row per Saint serial, also holding FechaApi from ApiSaintWeb), and the menu's
''' figures are days between that record and the Saint server's date. No answer keeps the record.
''' </summary>
Module Licencia
    Public FechaSaint As Date = Now.Date

    Function VerFechaSaint() As Date
        Try
            Conexion()
            Dim cmd As New SqlCommand("SELECT GETDATE()", cnn)
            Return CDate(cmd.ExecuteScalar()).Date
        Catch ex As Exception
            Return Now.Date
        Finally
            If cnn.State = ConnectionState.Open Then cnn.Close()
        End Try
    End Function

    Public Function ConsultarCNX(ByVal Serial As String) As String
        Dim Lic As JObject
        Try
            Dim Fabrica As New ChannelFactory(Of ServicioSaint.IService)("BasicHttpBinding_IService")
            ' Off the UI thread: there, Mono's WCF client at times waits out its whole timeout.
            Lic = JObject.Parse(Task.Run(Function() Fabrica.CreateChannel().GetLicenseBySerial(Serial, My.Settings.Serial)).Result)
            Fabrica.Close()
        Catch ex As Exception
            Return "Sin respuesta del servicio de licencias: " & ex.GetBaseException().Message
        End Try
        Dim FechaVenc As Date? = Lic.Value(Of Date?)("FechaVenc")
        Dim Valida As Boolean = If(Lic.Value(Of Boolean?)("Valida"), False) And FechaVenc.HasValue
        Dim Resp As String = "Licencia TELREVEX " & Serial & ": " & Lic.Value(Of String)("Mensaje")
        If Valida Then
            GuardarLic(Serial, "FechaVal=GETDATE(), FechaVenc=@Fecha, TipoLic=@TipoLic", FechaVenc, If(Lic.Value(Of Integer?)("TipoLic"), 0))
            Return Resp & vbCrLf & "Vence: " & FechaVenc.Value.ToShortDateString
        End If
        GuardarLic(Serial, "FechaVenc=@Fecha, TipoLic=@TipoLic", Nothing, 0)
        Return Resp
    End Function

    Public Function DiasLic() As Integer
        ConsultarCNX(My.Settings.LicenSaintClient)
        Dim Fecha As Object = CampoLic("FechaVenc")
        If Fecha Is Nothing Then Return 0
        Return DateDiff(DateInterval.Day, FechaSaint, CDate(Fecha).Date)
    End Function

    ' Days since the last valid answer, or since the serial was first recorded when none came.
    Public Function DiasSinValidar() As Integer
        Dim Fecha As Object = CampoLic("FechaVal")
        If Fecha Is Nothing Then Fecha = CampoLic("FechaReg")
        If Fecha Is Nothing Then Return 0
        Return DateDiff(DateInterval.Day, CDate(Fecha).Date, FechaSaint)
    End Function

    Public Function TipoLic() As Integer
        Dim Tipo As Object = CampoLic("TipoLic")
        If Tipo Is Nothing Then Return 0
        Return CInt(Tipo)
    End Function

    ' Audit entry for the load that finds the licence 15 days without validation.
    Public Sub InsertarReg()
        Dim Usuario As New Propiedades With {.Usuario = My.Settings.CodUsua}
        Dim Caso As New Propiedades With {.Caso = "Licencia " & My.Settings.LicenSaintClient & " con 15 dias sin validar"}
        Dim Modulo As New Propiedades With {.Modulo = "Licenciamiento"}
        Auditoria.InsertarRegAudi(Usuario, Caso, New Propiedades, New Propiedades, Modulo)
    End Sub

    Function MostrarLic(ByVal Serial As String) As DataTable
        Try
            Conexion()
            cmd = New SqlCommand(TablaLic & "SELECT * FROM TelrevexLic WHERE Serial=@Serial;", cnn)
            cmd.Parameters.AddWithValue("@Serial", Serial & "")
            Dim Data As New DataTable
            Using adp As New SqlDataAdapter(cmd)
                adp.Fill(Data)
            End Using
            Return Data
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error al consultar TelrevexLic", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return Nothing
        Finally
            If cnn.State = ConnectionState.Open Then cnn.Close()
        End Try
    End Function

    ' Campos is a fixed SET list from this code; the values go as parameters.
    Sub GuardarLic(ByVal Serial As String, ByVal Campos As String, ByVal Fecha As Date?, ByVal Tipo As Integer)
        Try
            Conexion()
            cmd = New SqlCommand(TablaLic & "IF NOT EXISTS(SELECT * FROM TelrevexLic WHERE Serial=@Serial)
                  INSERT INTO TelrevexLic (Serial,FechaReg) VALUES (@Serial,GETDATE());
                  UPDATE TelrevexLic SET " & Campos & " WHERE Serial=@Serial;", cnn)
            cmd.Parameters.AddWithValue("@Serial", Serial & "")
            cmd.Parameters.Add("@Fecha", SqlDbType.DateTime).Value = If(Fecha.HasValue, CObj(Fecha.Value), DBNull.Value)
            cmd.Parameters.AddWithValue("@TipoLic", Tipo)
            cmd.ExecuteNonQuery()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error al guardar TelrevexLic", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            If cnn.State = ConnectionState.Open Then cnn.Close()
        End Try
    End Sub

    Function CampoLic(ByVal Campo As String) As Object
        Dim Lic As DataTable = MostrarLic(My.Settings.LicenSaintClient)
        If Lic Is Nothing OrElse Lic.Rows.Count = 0 OrElse IsDBNull(Lic.Rows(0)(Campo)) Then Return Nothing
        Return Lic.Rows(0)(Campo)
    End Function

    Const TablaLic As String = "IF OBJECT_ID (N'dbo.TelrevexLic', N'U') IS NULL
                 CREATE TABLE TelrevexLic(
                 Serial VARCHAR(40) PRIMARY KEY NOT NULL,
                 FechaReg DATETIME,
                 FechaVal DATETIME,
                 FechaVenc DATETIME,
                 TipoLic INT,
                 FechaApi DATETIME);
                 "
End Module
