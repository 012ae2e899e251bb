' SQL Server stand-in (not the real server): command line, seeding and the TCP listener on 127.0.0.1.
Module Program
    Sub Main(args As String())
        Dim port = 14330, data = "data", login = "sa", password = "", seeds As New List(Of String())
        Dim i = 0
        While i < args.Length - 1
            Select Case args(i).ToLowerInvariant()
                Case "--port" : port = CInt(args(i + 1))
                Case "--data" : data = args(i + 1)
                Case "--login" : login = args(i + 1)
                Case "--password" : password = args(i + 1)
                Case "--seed" : seeds.Add(args(i + 1).Split("="c, 2))
            End Select
            i += 2
        End While
        Directory.CreateDirectory(data)
        For Each s In seeds
            Session.Seed(data, s(0), s(1))
        Next
        Dim defaultDb = If(seeds.Count > 0, seeds(0)(0), "master")
        ' Only loopback clients can connect here, unlike SQL Server, which can listen on any
        ' network interface.
        Dim listener As New TcpListener(IPAddress.Loopback, port)
        listener.Start()
        Console.WriteLine("listening on 127.0.0.1:" & port)
        Do
            Dim client = listener.AcceptTcpClient()
            client.NoDelay = True
            Dim conn As New TdsConnection(client, data, login, password, defaultDb)
            Dim t As New Threading.Thread(AddressOf conn.Run) With {.IsBackground = True}
            t.Start()
        Loop
    End Sub
End Module
