' Stand-in for the licence server: the licence service (SOAP 1.1 GetLicenseBySerial) and the Saint API; it always refuses.
Imports System.IO
Imports System.Net
Imports System.Text
Imports System.Text.Json
Imports System.Xml.Linq

Module Program
    Sub Main(args As String())
        Dim Puerto As String = If(args.Length > 1 AndAlso args(0) = "--port", args(1), "8731")
        Dim Servidor As New HttpListener()
        Servidor.Prefixes.Add("http://127.0.0.1:" & Puerto & "/")
        Servidor.Start()
        Console.WriteLine("Licencia: http://127.0.0.1:" & Puerto & "/ (siempre rechaza)")
        Do
            Dim Ctx As HttpListenerContext = Servidor.GetContext()
            Try
                Responder(Ctx)
            Catch ex As Exception
                Console.Error.WriteLine(ex.Message)
                Ctx.Response.Abort()
            End Try
        Loop
    End Sub

    Sub Responder(Ctx As HttpListenerContext)
        Dim Req As HttpListenerRequest = Ctx.Request
        Dim Cuerpo As String = New StreamReader(Req.InputStream, Encoding.UTF8).ReadToEnd()
        Dim Accion As String = If(Req.Headers("SOAPAction"), "")
        Dim Tipo As String = "application/json; charset=utf-8"
        Dim Texto As String = ""
        Ctx.Response.StatusCode = 200
        Dim t As XNamespace = "http://tempuri.org/"
        If Accion.Contains("GetLicenseBySerial") Then
            Dim s As XNamespace = "http://schemas.xmlsoap.org/soap/envelope/"
            Dim Serial As String = XDocument.Parse(Cuerpo).Descendants(t + "serial").Select(Function(x) x.Value).FirstOrDefault()
            Texto = New XElement(s + "Envelope", New XAttribute(XNamespace.Xmlns + "s", s.NamespaceName),
                New XElement(s + "Body", New XElement(t + "GetLicenseBySerialResponse",
                New XElement(t + "GetLicenseBySerialResult", Negativa(Serial))))).ToString(SaveOptions.DisableFormatting)
            Tipo = "text/xml; charset=utf-8"
        ElseIf Req.Url.AbsolutePath.StartsWith("/api/") Then
            Texto = Negativa(Req.QueryString("serial"))
        Else
            Ctx.Response.StatusCode = 404
        End If
        Console.WriteLine(Req.HttpMethod & " " & Req.Url.PathAndQuery & " " & Accion & " -> " & Ctx.Response.StatusCode)
        Dim Datos As Byte() = Encoding.UTF8.GetBytes(Texto)
        Ctx.Response.ContentType = Tipo
        Ctx.Response.ContentLength64 = Datos.Length
        Ctx.Response.OutputStream.Write(Datos, 0, Datos.Length)
        Ctx.Response.Close()
    End Sub

    Function Negativa(Serial As String) As String
        Return JsonSerializer.Serialize(New With {.Valida = False, .Mensaje = "Licencia no válida: serial " & Serial & " no encontrado"})
    End Function
End Module
