' SQL Server stand-in (not the real server): one client connection speaking TDS 7.4 (pre-login, login, batch, RPC, attention).
Public Class TdsConnection
    Private Shared NextSpid As Integer = 50
    Private ReadOnly Client As TcpClient, Net As NetworkStream
    Private ReadOnly DataFolder, LoginName, Pwd, DefaultDb As String
    Private ReadOnly Spid As Integer
    Private Sess As Session, LoginDb As String, PacketSize As Integer = 4096, PacketId As Integer

    Public Sub New(c As TcpClient, dataFolder As String, login As String, password As String, defaultDb As String)
        Client = c : Net = c.GetStream()
        Me.DataFolder = dataFolder : LoginName = login : Pwd = password : Me.DefaultDb = defaultDb
        Spid = Threading.Interlocked.Increment(NextSpid)
    End Sub

    Public Sub Run()
        Try
            Do
                Dim type = 0, status = 0
                Dim msg = ReadMessage(type, status)
                If msg Is Nothing Then Exit Do
                Select Case type
                    Case &H12 : Send(New Byte() {0, 0, 21, 0, 6, 1, 0, 27, 0, 1, 2, 0, 28, 0, 1, 4, 0, 29, 0, 1, &HFF, 15, 0, 7, &HD0, 0, 0, 2, 0, 0})
                    Case &H10 : If Not DoLogin(msg) Then Exit Do
                    Case &H1, &H3
                        If Sess Is Nothing Then Exit Do
                        If (status And &H18) <> 0 Then ResetSession()
                        Dim reply As Byte()
                        Try
                            reply = If(type = 1, Batch(msg), Rpc(msg))
                        Catch ex As Exception
                            Console.Error.WriteLine(ex)
                            Dim w As New TdsWriter
                            w.Err(&HAA, 50000, 1, 16, ex.Message)
                            reply = w.Finish()
                        End Try
                        Send(reply)
                    ' Attention is answered at once with no request to cancel, because each batch
                    ' here has finished before the next message is read, unlike SQL Server, which
                    ' stops the running request first.
                    Case &H6
                        Dim w As New TdsWriter
                        w.Done(&HFD, &H20, 0, 0)
                        Send(w.Ms.ToArray())
                    Case Else
                        Dim w As New TdsWriter
                        w.Err(&HAA, 40000, 1, 16, "The stand-in does not support TDS request type " & type & ".")
                        Send(w.Finish())
                End Select
            Loop
        Catch ex As IOException
        Catch ex As Exception
            Console.Error.WriteLine(ex)
        Finally
            Try
                If Sess IsNot Nothing Then Sess.Close()
            Catch
            End Try
            Client.Close()
        End Try
    End Sub

    Private Function ReadMessage(ByRef type As Integer, ByRef status As Integer) As Byte()
        Dim ms As New MemoryStream, h(7) As Byte, first = True
        Do
            If Not ReadFull(h, 8) Then Return Nothing
            If first Then type = h(0) : status = h(1) : first = False
            Dim body((CInt(h(2)) << 8 Or h(3)) - 9) As Byte
            If Not ReadFull(body, body.Length) Then Return Nothing
            ms.Write(body, 0, body.Length)
            If (h(1) And 1) <> 0 Then Return ms.ToArray()
        Loop
    End Function

    Private Function ReadFull(b As Byte(), n As Integer) As Boolean
        Dim got = 0
        While got < n
            Dim k = Net.Read(b, got, n - got)
            If k <= 0 Then Return False
            got += k
        End While
        Return True
    End Function

    ' Splits a reply into packets of the negotiated size, the last one marked end-of-message.
    Private Sub Send(data As Byte())
        Dim off = 0
        Do
            Dim n = Math.Min(PacketSize - 8, data.Length - off)
            Dim p(n + 7) As Byte
            p(0) = 4 : p(1) = If(off + n >= data.Length, 1, 0)
            p(2) = (n + 8) >> 8 : p(3) = (n + 8) And 255
            p(4) = (Spid >> 8) And 255 : p(5) = Spid And 255
            PacketId = (PacketId + 1) And 255 : p(6) = PacketId
            Array.Copy(data, off, p, 8, n)
            Net.Write(p, 0, p.Length)
            off += n
        Loop While off < data.Length
    End Sub

    Private Function DoLogin(m As Byte()) As Boolean
        Dim str = Function(o As Integer) Encoding.Unicode.GetString(m, BitConverter.ToUInt16(m, o), BitConverter.ToUInt16(m, o + 2) * 2)
        Dim user = str(40), db = str(68)
        Dim po = BitConverter.ToUInt16(m, 44), pn = BitConverter.ToUInt16(m, 46) * 2
        Dim pb(pn - 1) As Byte
        For i = 0 To pn - 1
            Dim b = CInt(m(po + i)) Xor &HA5
            pb(i) = ((b << 4) And &HF0) Or (b >> 4)
        Next
        Dim w As New TdsWriter, failed = "Login failed for user '" & user & "'."
        If Not String.Equals(user, LoginName, StringComparison.OrdinalIgnoreCase) OrElse Encoding.Unicode.GetString(pb) <> Pwd Then
            w.Err(&HAA, 18456, 1, 14, failed)
            w.Done(&HFD, 2, 0, 0)
            Send(w.Ms.ToArray())
            Return False
        End If
        If db = "" Then db = DefaultDb
        Try
            Sess = New Session(DataFolder)
            Sess.Open(db)
        Catch ex As Exception
            Dim e = TryCast(ex, SqlServerError)
            w.Err(&HAA, If(e Is Nothing, 4060, e.Number), 1, 11, If(e Is Nothing, "Cannot open database """ & db & """ requested by the login. " & ex.Message, ex.Message))
            w.Err(&HAA, 18456, 1, 14, failed)
            w.Done(&HFD, 2, 0, 0)
            Send(w.Ms.ToArray())
            Try
                Sess.Close()
            Catch
            End Try
            Sess = Nothing
            Return False
        End Try
        LoginDb = Sess.Database
        Dim size = BitConverter.ToInt32(m, 8)
        If size < 512 OrElse size > 32767 Then size = 4096
        w.Env(1, LoginDb, "master")
        w.B(&HE3) : w.U16(8) : w.B(7) : w.B(5) : w.Bytes(TdsWriter.Collation) : w.B(0)
        w.LoginAck()
        w.Env(4, CStr(size), CStr(PacketSize))
        w.Done(&HFD, 0, 0, 0)
        Send(w.Ms.ToArray())
        PacketSize = size
        Return True
    End Function

    ' A pooled connection's reset (RESETCONNECTION status bit) brings the session back to the login's database.
    Private Sub ResetSession()
        ' Only the database is restored here, while SQL Server's reset also drops temporary
        ' tables, resets SET options and ends open transactions.
        If String.Equals(Sess.Database, LoginDb, StringComparison.OrdinalIgnoreCase) Then Return
        Try
            Sess.Execute("USE [" & LoginDb & "]", New List(Of SqlParam))
        Catch ex As Exception
            Console.Error.WriteLine(ex.Message)
        End Try
    End Sub

    ' ALL_HEADERS (TDS 7.2+) precede a batch's text and an RPC's name: returns their total length.
    Private Shared Function Headers(m As Byte()) As Integer
        If m.Length < 4 Then Return 0
        Dim n = BitConverter.ToInt32(m, 0)
        Return If(n >= 4 AndAlso n <= m.Length, n, 0)
    End Function

    Private Function Batch(m As Byte()) As Byte()
        Dim h = Headers(m), w As New TdsWriter
        Exec(w, Encoding.Unicode.GetString(m, h, m.Length - h), New List(Of SqlParam), False)
        Return w.Finish()
    End Function

    Private Function Rpc(m As Byte()) As Byte()
        Dim r As New TdsReader(m, Headers(m)), w As New TdsWriter
        While r.Pos < m.Length
            Dim nl = r.U16(), name = "", id = 0
            If nl = &HFFFF Then id = r.U16() Else name = r.Str(nl)
            r.U16()
            Dim ps As New List(Of SqlParam), sql As String = Nothing
            Try
                While r.Pos < m.Length AndAlso m(r.Pos) <> &HFF AndAlso m(r.Pos) <> &H80
                    ps.Add(r.Param())
                End While
            Catch ex As SqlServerError
                w.Err(&HAA, ex.Number, 1, 16, ex.Message)
                Return w.Finish()
            End Try
            r.Pos += 1
            If id = 10 OrElse name.EndsWith("sp_executesql", StringComparison.OrdinalIgnoreCase) Then
                sql = CStr(ps(0).Value)
                ps = ps.Skip(2).ToList()
            ElseIf id = 0 AndAlso Not name.EndsWith("sp_reset_connection", StringComparison.OrdinalIgnoreCase) Then
                sql = "EXEC " & name & " " & String.Join(", ", ps.Select(Function(p) p.Name & " = " & p.Name))
            End If
            If name.EndsWith("sp_reset_connection", StringComparison.OrdinalIgnoreCase) Then
                ResetSession()
            ElseIf sql Is Nothing Then
                ' Procedure ids other than 10 get error 2812 here, whereas SQL Server also serves
                ' its other numbered system procedures such as sp_prepexec.
                w.Err(&HAA, 2812, 1, 16, "The stand-in does not support procedure id " & id & ".")
            Else
                Exec(w, sql, ps, True)
            End If
            ' The return status is always 0 and no output parameter values are sent back, unlike
            ' SQL Server, which returns the procedure's RETURN value and output parameters.
            w.B(&H79) : w.I32(0)
            w.Done(&HFE, 1, 0, 0)
        End While
        Return w.Finish()
    End Function

    ' Runs one batch on the session and writes its items: result sets, row counts, PRINT messages, errors.
    Private Sub Exec(w As TdsWriter, sql As String, ps As List(Of SqlParam), inProc As Boolean)
        Dim before = Sess.Database, items As List(Of BatchItem)
        Try
            items = Sess.Execute(sql, ps)
        Catch ex As Exception
            Dim e = TryCast(ex, SqlServerError)
            items = New List(Of BatchItem) From {New BatchItem With {.ErrorNumber = If(e Is Nothing, 50000, e.Number), .Message = ex.Message}}
        End Try
        If Sess.Database <> before Then w.Env(1, Sess.Database, before)
        Dim done = If(inProc, &HFF, &HFD)
        For Each it In items
            If it.ErrorNumber > 0 Then
                w.Err(&HAA, it.ErrorNumber, 1, 16, If(it.Message, ""))
                w.Done(done, 3, 0, 0)
            ElseIf it.Columns IsNot Nothing AndAlso it.Columns.Count > 0 Then
                Dim rows = If(it.Rows, New List(Of Object()))
                w.Results(it.Columns, rows)
                w.Done(done, &H11, &HC1, rows.Count)
            ElseIf it.Message IsNot Nothing Then
                w.Err(&HAB, 0, 1, 0, it.Message)
            ElseIf it.RowCount >= 0 Then
                w.Done(done, &H11, &HC3, it.RowCount)
            Else
                w.Done(done, 1, 0, 0)
            End If
        Next
    End Sub
End Class
