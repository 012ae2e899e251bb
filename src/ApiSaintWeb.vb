Imports System.Net
Imports Newtonsoft.Json.Linq

''' <summary>
''' Saint API (My.Settings.ApiSaint, GET ?serial=): answers JSON {Valida, Mensaje, DescripEmp, Rif,
''' Telefono, Email, Pais, FechaVenc}. The Api_ fields keep the last answer for Email_Installer, and
''' the Saint licence's expiry is kept in TelrevexLic.FechaApi (empty after a refusal).
''' </summary>
Module ApiSaintWeb
    Public Api_DescripEmp, Api_Rif, Api_Telefono, Api_Email, Api_Pais As String

    Public Function ConsultarApiSaint(ByVal Serial As String) As String
        Dim Api As JObject
        Try
            Using Cliente As New WebClient
                Cliente.Encoding = System.Text.Encoding.UTF8
                Api = JObject.Parse(Cliente.DownloadString(My.Settings.ApiSaint & "?serial=" & Uri.EscapeDataString(Serial & "")))
            End Using
        Catch ex As Exception
            Return "Sin respuesta de la Api Saint: " & ex.Message
        End Try
        Api_DescripEmp = Api.Value(Of String)("DescripEmp") & ""
        Api_Rif = Api.Value(Of String)("Rif") & ""
        Api_Telefono = Api.Value(Of String)("Telefono") & ""
        Api_Email = Api.Value(Of String)("Email") & ""
        Api_Pais = Api.Value(Of String)("Pais") & ""
        Dim FechaVenc As Date? = Api.Value(Of Date?)("FechaVenc")
        If Not If(Api.Value(Of Boolean?)("Valida"), False) Then FechaVenc = Nothing
        Licencia.GuardarLic(Serial, "FechaApi=@Fecha", FechaVenc, 0)
        If Not FechaVenc.HasValue Then Return Api.Value(Of String)("Mensaje") & ""
        Return Api_DescripEmp & vbCrLf & "RIF: " & Api_Rif & vbCrLf & "Telf: " & Api_Telefono & "  Email: " & Api_Email &
            vbCrLf & "Pais: " & Api_Pais & vbCrLf & "Vence: " & FechaVenc.Value.ToShortDateString
    End Function

    Public Function DiasLicApi() As Integer
        ConsultarApiSaint(My.Settings.LicenSaintClient)
        Dim Fecha As Object = Licencia.CampoLic("FechaApi")
        If Fecha Is Nothing Then Return 0
        Return DateDiff(DateInterval.Day, FechaSaint, CDate(Fecha).Date)
    End Function
End Module
