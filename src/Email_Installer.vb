Imports System.Data.SqlClient
Imports System
Imports System.Net
Imports System.Net.Mail
Imports System.Windows

Module Email_Installer
    ''' <summary>
    ''' Result of the last Enviar_Correo call: "1" after a successful send, otherwise the exception
    ''' message. Callers read it after the call returns.
    ''' </summary>
    Public RespCorreo As String
    ''' <summary>
    ''' Shared SMTP settings. MostrarConfEmailSaint refills them from Saconf, and Enviar_Correo
    ''' calls it on every send.
    ''' </summary>
    Public EmailSaint As New DatosEmail
    Public Destinatario As String
    Public CC1 As String
    Public CC2 As String
    Public CO1 As String
    Public CO2 As String
    Public CUERPO As String

    ''' <summary>
    ''' Runs as one batch and can be run again: an existing TelrevexEmail table gains CO1 and CO2
    ''' only when they are missing, and the table is created with all six columns only when it is
    ''' absent. Errors are shown in a message box and not rethrown, and cnn is closed in every case
    ''' if it is open.
    ''' </summary>
    Public Sub CrearTablaEmail()
        Conexion()
        Dim query As String = "IF OBJECT_ID (N'dbo.TelrevexEmail', N'U') IS NOT NULL
        BEGIN
        IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE COLUMN_NAME='CO1' AND TABLE_NAME ='TelrevexEmail')
                 BEGIN
				 ALTER TABLE TelrevexEmail ADD CO1 VARCHAR(200) NULL;
				 END;
         IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE COLUMN_NAME='CO2' AND TABLE_NAME ='TelrevexEmail')
                 BEGIN
				 ALTER TABLE TelrevexEmail ADD CO2 VARCHAR(200) NULL;
                 END;
        END;
        IF OBJECT_ID (N'dbo.TelrevexEmail', N'U') IS NULL
                 Create Table TelrevexEmail(
                 CodEmail INT IDENTITY (1, 1) PRIMARY KEY NOT NULL,
                 Email VARCHAR(200),
                 CC1 VARCHAR(200),  
                 CC2 VARCHAR(200),
                 CO1 VARCHAR(200),
                 CO2 VARCHAR(200))"
        Dim cmd As New SqlCommand(query, cnn)
        Try
            cmd.ExecuteNonQuery()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error al Crear Tabla de Email", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            If cnn.State = ConnectionState.Open Then
                cnn.Close()
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Returns every TelrevexEmail row, filled through a SqlDataAdapter. After any error it shows a
    ''' message box and returns Nothing.
    ''' </summary>
    Public Function MostrarEmail() As DataTable
        Try
            Conexion()
            ' cmd is not declared in this method, so this assigns a variable declared outside it.
            cmd = New SqlCommand("SELECT * FROM TelrevexEmail")
            cmd.Connection = cnn
            If cmd.ExecuteNonQuery Then
                Using DtTabla As New DataTable, DaTabla As New SqlDataAdapter(cmd)
                    DaTabla.Fill(DtTabla)
                    Return DtTabla
                End Using
            Else
                Return Nothing
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error al ejecutar Query Mostrar Email (Mod Email_Installer)", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return Nothing
        Finally
            If cnn.State = ConnectionState.Open Then
                cnn.Close()
            End If
        End Try
    End Function

    ''' <summary>
    ''' Reads the first Saconf row into EmailSaint. When no row exists, the earlier EmailSaint
    ''' values stay. The password column holds Base64 text, decoded here as ASCII, so bytes above
    ''' 127 come out as '?'. Errors, including invalid Base64, go to a message box and can leave
    ''' EmailSaint partly filled.
    ''' </summary>
    Public Sub MostrarConfEmailSaint()
        Dim PassB64 As String = ""
        Try
            Conexion()
            Dim query As String
            query = "Select * From Saconf"
            Dim cmd As New SqlCommand(query, cnn)
            Dim dr As SqlDataReader
            dr = cmd.ExecuteReader()
            If dr.Read() Then
                PassB64 = dr("IMailPWD").ToString
                EmailSaint.Host = dr("IMailHost").ToString
                EmailSaint.Email = dr("IMailUser").ToString
                EmailSaint.Titulo = dr("IMailSender").ToString
                ' The port is kept as text. SmtpClient.Port converts it when Enviar_Correo assigns
                ' it.
                EmailSaint.Puerto = dr("IMailPort").ToString
            End If
            Dim Pass64() As Byte
            Dim enc As New System.Text.ASCIIEncoding
            Pass64 = System.Convert.FromBase64String(PassB64)
            EmailSaint.Password = enc.GetString(Pass64)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error al ver configuracion de email", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            If cnn.State = ConnectionState.Open Then
                cnn.Close()
            End If
        End Try

    End Sub
    ''' <summary>
    ''' Only Host is ByRef; the other parameters are ByVal, and none is reassigned. The UPDATE has
    ''' no WHERE, so it writes every SACONF row. Password is stored exactly as passed, while
    ''' MostrarConfEmailSaint decodes that column from Base64, so callers must pass the Base64 form
    ''' for the value to round-trip.
    ''' </summary>
    Public Sub ModificarEmailSaint(ByRef Host As String, Puerto As String, Correo As String, Password As String, Titulo As String)
        Conexion()
        Dim query As String = "UPDATE SACONF SET IMailHost=@Host,
                                    IMailPort=@Puerto,
				                    IMailUser=@Correo,
				                    IMailPwd=@Password,
				                    IMailSender=@Titulo"
        Dim cmd As New SqlCommand(query, cnn)
        ' Nothing arguments are stored as empty strings rather than NULL.
        cmd.Parameters.AddWithValue("@Host", If(Host, ""))
        cmd.Parameters.AddWithValue("@Puerto", If(Puerto, ""))
        cmd.Parameters.AddWithValue("@Correo", If(Correo, ""))
        cmd.Parameters.AddWithValue("@Password", If(Password, ""))
        cmd.Parameters.AddWithValue("@Titulo", If(Titulo, ""))
        ' 30 * 60 gives 1800 seconds, a 30-minute command timeout in place of the 30-second
        ' default.
        Dim tiempoDeEsperaEnSegundos As Integer = 30 * 60
        cmd.CommandType = CommandType.Text
        cmd.CommandTimeout = tiempoDeEsperaEnSegundos
        Try
            cmd.ExecuteNonQuery()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error al guardar cambios Email Saint", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            If cnn.State = ConnectionState.Open Then
                cnn.Close()
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Keeps recipients in the row whose CodEmail is 1. MERGE updates that row when it exists;
    ''' otherwise it inserts a row whose key comes from the IDENTITY column. Nothing arguments
    ''' become empty strings, and errors go to a message box.
    ''' </summary>
    Public Sub InsertarEmail(ByRef Destinatario As String, Copia1 As String, Copia2 As String, CopiaO1 As String, CopiaO2 As String)
        Conexion()
        Dim query As String = "MERGE TelrevexEmail
                  USING (SELECT '1' AS CodEmail) AS SRC ON SRC.CodEmail = TelrevexEmail.CodEmail
                  WHEN MATCHED THEN
                  UPDATE SET Email = @Email,CC1 = @CC1, CC2 = @CC2, CO1 = @CO1, CO2 = @CO2
                  WHEN NOT MATCHED THEN
                  INSERT (Email,CC1,CC2,CO1,CO2) VALUES (@Email,@CC1,@CC2,@CO1,@CO2);"

        Dim cmd As New SqlCommand(query, cnn)
        cmd.Parameters.AddWithValue("@Email", If(Destinatario, ""))
        cmd.Parameters.AddWithValue("@CC1", If(Copia1, ""))
        cmd.Parameters.AddWithValue("@CC2", If(Copia2, ""))
        cmd.Parameters.AddWithValue("@CO1", If(CopiaO1, ""))
        cmd.Parameters.AddWithValue("@CO2", If(CopiaO2, ""))
        Try
            cmd.ExecuteNonQuery()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error al Insertar reg Email", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            If cnn.State = ConnectionState.Open Then
                cnn.Close()
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Looks up this machine's addresses twice. PCIpv4 takes the first IPv4 address; when there is
    ''' none, FirstOrDefault yields Nothing and ToString throws. The loop leaves PCIpv6 holding the
    ''' last address of the second list, of any family. So the result is that last address whenever
    ''' the list is non-empty, and the IPv4 one otherwise.
    ''' </summary>
    Public Function MiIp() As String
        Dim LocalIPAddr As IPAddress = Nothing
        Dim IPAddr As String = ""
        Dim PCIpv4 As String = ""
        Dim PCIpv6 As String = ""
        Dim adressPC As IPAddress() = Dns.GetHostEntry(My.Computer.Name).AddressList
        PCIpv4 = adressPC.FirstOrDefault(Function(i) i.AddressFamily = System.Net.Sockets.AddressFamily.InterNetwork).ToString
        Dim adress As IPAddress() = Dns.GetHostByName(My.Computer.Name).AddressList
        For i As Integer = 0 To adress.LongCount - 1
            PCIpv6 = adress(i).ToString
        Next

        If IPAddress.TryParse(PCIpv6, LocalIPAddr) Then
            IPAddr = PCIpv6

        Else
            IPAddr = PCIpv4
        End If
        Return IPAddr
    End Function
    ''' <summary>
    ''' Reads the Pais column from the first row returned for the saved ConxSQL connection string.
    ''' An empty result makes Rows(0) throw.
    ''' </summary>
    Public Function Pais() As String
        Dim _EnlacePropiedades As New Propiedades
        _EnlacePropiedades.Cadena = My.Settings.ConxSQL
        Dim dt As DataTable = MostrarConeXActiva(_EnlacePropiedades)
        Return dt.Rows(0)("Pais").ToString
    End Function
    Public Function ValidarCampo_Mail(ByVal sMail As String) As String
        Try
            If (Not System.Text.RegularExpressions.Regex.IsMatch(sMail, "^[_a-z0-9-.]+(\.[_a-z0-9-]+)*@[a-z0-9-]+(\.[a-z0-9-]+)*(\.[a-z]{2,})$", System.Text.RegularExpressions.RegexOptions.IgnoreCase)) Then
                Return "Dirección de correo electronico no valida," & vbCrLf & "El correo debe tener el formato: nombre@dominio.com, " & vbCrLf & "Por favor seleccione un correo valido"
            Else
                Return "1"
            End If
        Catch ex As Exception
            Return ex.Message
        End Try
    End Function
    ''' <summary>
    ''' Sends a fixed new-installation notice built from the first MostrarSaconf row, ApiSaintWeb
    ''' values and Form2 controls, which must already hold their values. An SmtpException is
    ''' swallowed silently. Other failures propagate, such as an empty Saconf result or an invalid
    ''' port.
    ''' </summary>
    Public Sub Enviar_Correo_Installer()
        ServicePointManager.Expect100Continue = False
        Dim Puerto As String
        ' Port 587 when Form2.ComboBox1 shows "Venezuela", and 25 for any other text.
        If Form2.ComboBox1.Text = "Venezuela" Then
            Puerto = "587"
        Else
            Puerto = "25"
        End If
        Dim CorreoSal As String = "helpdesk@correo.example"
        Dim PswCorreo As String = "SMTP_PASSWORD_PLACEHOLDER"
        Dim ServidorSMTP As String = "smtp.gmail.com"
        Dim Destinatario As String = "soporte@proveedor.example"

        Dim ConCopiaA As String = "consultor@socio.example"
        Dim ConCopiaB As String = "info@distribuidor.example"

        ' Desencriptar returns Nothing when the stored value cannot be decrypted, and that Nothing
        ' becomes the credential password.
        Dim _Pass As String = Desencriptar(PswCorreo)
        Dim dt As DataTable = MostrarSaconf()
        Dim NroSerial As String = dt.Rows(0)("NroSerial").ToString
        Dim KeySerial As String = dt.Rows(0)("KeySerial").ToString
        Dim razon As String = ApiSaintWeb.Api_DescripEmp
        Dim rif As String = dt.Rows(0)("RIF").ToString & " Api " & ApiSaintWeb.Api_Rif
        Dim Direc1 As String = dt.Rows(0)("Direc1").ToString
        Dim Direc2 As String = dt.Rows(0)("Direc2").ToString
        Dim Telef As String = dt.Rows(0)("Telef").ToString & " Api " & ApiSaintWeb.Api_Telefono
        Dim SaVersion As String = dt.Rows(0)("IdVersion").ToString
        Dim MesCurso As String = dt.Rows(0)("MesCurso").ToString
        Dim Email As String = dt.Rows(0)("Email").ToString & " Api " & ApiSaintWeb.Api_Email


        Dim correo As New MailMessage
        Dim smtp As New SmtpClient

        Try
            smtp.Credentials = New Net.NetworkCredential(CorreoSal, _Pass)
            smtp.Host = ServidorSMTP
            smtp.Port = Puerto
            ' SSL is enabled whichever port was chosen above.
            smtp.EnableSsl = True
            correo.To.Add(Destinatario)
            correo.CC.Add(ConCopiaA)
            correo.CC.Add(ConCopiaB)
            ' The sender address is the first CC address, not the account used for the
            ' credentials.
            correo.From = New MailAddress(ConCopiaA, "TELREVEX", System.Text.Encoding.UTF8)
            correo.Subject = "Nueva Instalación"
            correo.SubjectEncoding = System.Text.Encoding.UTF8
            correo.Body = "La Aplicacón TELREVEX a Registrado una nueva instalación al cliente:" & vbCrLf &
                razon & vbCrLf &
                rif & vbCrLf &
                Direc1 & " " & Direc2 & vbCrLf &
                Telef & "  Email:  " & Email & vbCrLf &
                "Licencia  " & NroSerial & "  Key  " & KeySerial & vbCrLf &
                "Versión Saint  " & SaVersion & "  Mes Curso Actual  " & MesCurso & "  Estación  " & Conex.Estacion & vbCrLf &
                "Pais " & Pais() & " Api " & ApiSaintWeb.Api_Pais & vbCrLf &
                "Versión de producto  " & Conex.IdVersion & vbCrLf &
                "Canal Integrador  " & Form2.Label12.Text & vbCrLf &
                "ID  " & Form2.TextBox6.Text & " Representante  " & Form2.Label20.Text & vbCrLf
            correo.BodyEncoding = System.Text.Encoding.UTF8
            correo.Priority = System.Net.Mail.MailPriority.Normal
            correo.IsBodyHtml = False
            correo.DeliveryNotificationOptions = DeliveryNotificationOptions.OnFailure
            smtp.Send(correo)
        Catch ex As SmtpException
        End Try
        correo = Nothing
        smtp = Nothing
    End Sub

    ''' <summary>
    ''' Sends a test message with the given settings without saving them. It returns True when Send
    ''' succeeds and False on SmtpException. Other errors propagate to the caller, such as a
    ''' non-numeric port or a malformed address.
    ''' </summary>
    Public Function ProbarCorreo(ByRef ServSMTP As String, Puerto As String, CorreoSal As String, Password As String, Titulo As String, CorreoEnt As String) As Boolean
        ServicePointManager.Expect100Continue = False

        Dim correo As New MailMessage
        Dim smtp As New SmtpClient

        Try
            smtp.Credentials = New Net.NetworkCredential(CorreoSal, Password)
            smtp.Host = ServSMTP
            smtp.Port = Puerto
            ' SSL is chosen by host name alone, and the port plays no part. "smtp.gmail.com"
            ' contains "smtp" in any letter case and gets SSL, while a host named mail.example
            ' would not.
            If LCase(ServSMTP) Like "*smtp*" Then
                smtp.EnableSsl = True
            Else
                smtp.EnableSsl = False
            End If
            correo.From = New MailAddress(CorreoSal, Titulo, System.Text.Encoding.UTF8)
            correo.To.Add(CorreoEnt)
            correo.Subject = "Prueba"
            correo.SubjectEncoding = System.Text.Encoding.UTF8
            correo.Body = "La Aplicacón TELREVEX a enviado un correo de prueba"
            correo.BodyEncoding = System.Text.Encoding.UTF8
            correo.Priority = System.Net.Mail.MailPriority.Normal
            correo.IsBodyHtml = False
            correo.DeliveryNotificationOptions = DeliveryNotificationOptions.OnFailure
            smtp.Send(correo)
            Return True
        Catch ex As SmtpException
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Reloads settings through MostrarConfEmailSaint, then sends one message, skipping empty CC
    ''' and BCC arguments. It reports through RespCorreo rather than a return value or exception.
    ''' </summary>
    Public Sub Enviar_Correo(ByRef CorreoDestino As String, ConCopiaA As String, ConCopiaB As String, ConCopiaOA As String, ConCopiaOB As String, Asunto As String, Cuerpo As String, RutaAdjunto As String)
        ServicePointManager.Expect100Continue = False
        MostrarConfEmailSaint()
        Dim Adjunto As Net.Mail.Attachment = Nothing
        If RutaAdjunto <> "" Then
            ' The attachment is created before the Try, so a missing file throws out of this
            ' method and RespCorreo keeps its earlier value.
            Adjunto = New Net.Mail.Attachment(RutaAdjunto)
        End If

        Dim CorreoSal As String = EmailSaint.Email
        Dim PswCorreo As String = EmailSaint.Password
        Dim Puerto As String = EmailSaint.Puerto
        Dim ServidorSMTP As String = EmailSaint.Host
        Dim De As String = EmailSaint.Titulo
        'mails
        Dim correo As New MailMessage
        Dim smtp As New SmtpClient
        Try
            smtp.Credentials = New Net.NetworkCredential(CorreoSal, PswCorreo)
            smtp.Host = ServidorSMTP
            smtp.Port = Puerto
            ' Same host-name rule as ProbarCorreo: SSL only when the host contains "smtp".
            If LCase(ServidorSMTP) Like "*smtp*" Then
                smtp.EnableSsl = True
            Else
                smtp.EnableSsl = False
            End If

            correo.From = New MailAddress(CorreoSal, De, System.Text.Encoding.UTF8)
            correo.To.Add(CorreoDestino)
            If ConCopiaA <> "" Then
                correo.CC.Add(ConCopiaA)
            End If
            If ConCopiaB <> "" Then
                correo.CC.Add(ConCopiaB)
            End If
            If ConCopiaOA <> "" Then
                correo.Bcc.Add(ConCopiaOA)
            End If
            If ConCopiaOB <> "" Then
                correo.Bcc.Add(ConCopiaOB)
            End If
            correo.Subject = Asunto
            correo.SubjectEncoding = System.Text.Encoding.UTF8
            correo.Body = Cuerpo
            correo.BodyEncoding = System.Text.Encoding.UTF8
            If RutaAdjunto <> "" Then
                correo.Attachments.Add(Adjunto)
            End If
            correo.Priority = System.Net.Mail.MailPriority.Normal
            correo.IsBodyHtml = False
            correo.DeliveryNotificationOptions = DeliveryNotificationOptions.OnFailure

            smtp.Send(correo)
            ' Disposing the collection releases the attachment's file handle, so the file can be
            ' reused or deleted afterwards.
            correo.Attachments.Dispose()
            RespCorreo = "1"
        Catch ex As Exception
            ' The Catch disposes the collection and also the attachment itself, because a failure
            ' can come before the attachment was added to the collection.
            correo.Attachments.Dispose()
            If Adjunto IsNot Nothing Then Adjunto.Dispose()
            RespCorreo = ex.Message

        End Try
        correo = Nothing
        smtp = Nothing
    End Sub
End Module
''' <summary>
''' Holds SMTP settings as text. Puerto is a string and is converted when assigned to
''' SmtpClient.Port.
''' </summary>
Class DatosEmail
    Public Property Password As String
    Public Property Host As String
    Public Property Puerto As String
    Public Property Email As String
    Public Property Titulo As String
End Class
