' Stand-in for the program's update server (not the real one). One process on loopback (127.0.0.1):
' - HTTP (default port 80) answers GET /EMPlaner2012/Update.dat, asked for directly or through it as a
'   proxy ("GET http://www.download-server.example/EMPlaner2012/Update.dat HTTP/1.1"), from the data
'   folder; 404 while nothing was uploaded.
' - FTP (default port 21) takes the upload of /EMPlaner2012/Update.dat as FtpWebRequest sends it (USER and
'   PASS checked against the user and password given here, else 530; TYPE, PASV/EPSV, CWD, PWD, STOR) and
'   stores the bytes unchanged in the data folder, so what was uploaded is what is served.
' Start: mono UpdateServer.exe --data DIR [--http-port 80] [--ftp-port 21] --user NAME --password PASS
' The program's fixed names reach it through the hosts line
'   127.0.0.1 www.download-server.example www.upload-server.example
' (the download may instead go through the program's proxy setting "127.0.0.1:<http-port>").
' Runs until Ctrl+C or kill; a test can run it in its own process with Start and Stop.

Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports System.Text
Imports System.Threading

Public Module UpdateServer
    Const UpdatePath As String = "/EMPlaner2012/Update.dat"
    Private ReadOnly Gate As New Object
    Private DataFile As String
    Private FtpUser As String = ""
    Private FtpPassword As String = ""
    Private Listeners As TcpListener()

    Sub Main(args As String())
        Dim dataDir As String = "", httpPort As Integer = 80, ftpPort As Integer = 21, user As String = "", password As String = ""
        For i As Integer = 0 To args.Length - 2 Step 2
            Select Case args(i)
                Case "--data" : dataDir = args(i + 1)
                Case "--http-port" : httpPort = CInt(args(i + 1))
                Case "--ftp-port" : ftpPort = CInt(args(i + 1))
                Case "--user" : user = args(i + 1)
                Case "--password" : password = args(i + 1)
            End Select
        Next
        If dataDir = "" Or user = "" Or password = "" Then
            Console.Error.WriteLine("usage: mono UpdateServer.exe --data DIR [--http-port 80] [--ftp-port 21] --user NAME --password PASS")
            Environment.Exit(2)
        End If
        Start(dataDir, httpPort, ftpPort, user, password)
        Console.WriteLine("UpdateServer: HTTP 127.0.0.1:{0}, FTP 127.0.0.1:{1}, file {2}", httpPort, ftpPort, DataFile)
        Thread.Sleep(Timeout.Infinite)
    End Sub

    ''' <summary>Starts the HTTP and FTP listeners on loopback, each served on a background thread.</summary>
    Public Sub Start(dataDir As String, httpPort As Integer, ftpPort As Integer, user As String, password As String)
        FtpUser = user
        FtpPassword = password
        Directory.CreateDirectory(dataDir)
        DataFile = Path.Combine(Path.GetFullPath(dataDir), "Update.dat")
        Dim http As New TcpListener(IPAddress.Loopback, httpPort), ftp As New TcpListener(IPAddress.Loopback, ftpPort)
        Listeners = {http, ftp}
        ' A restart binds again at once, even while closed connections of the last run linger (TIME_WAIT).
        http.Server.SetSocketOption(SocketOptionLevel.Socket, SocketOptionName.ReuseAddress, True)
        ftp.Server.SetSocketOption(SocketOptionLevel.Socket, SocketOptionName.ReuseAddress, True)
        http.Start()
        ftp.Start()
        Dim t As New Thread(Sub() AcceptLoop(ftp, AddressOf ServeFtp)) With {.IsBackground = True}
        t.Start()
        t = New Thread(Sub() AcceptLoop(http, AddressOf ServeHttp)) With {.IsBackground = True}
        t.Start()
    End Sub

    ''' <summary>Stops both listeners (open connections end on their own).</summary>
    Public Sub [Stop]()
        Listeners(0).Stop()
        Listeners(1).Stop()
    End Sub

    Private Sub AcceptLoop(listener As TcpListener, serve As Action(Of TcpClient))
        Do
            Dim client As TcpClient
            Try
                client = listener.AcceptTcpClient()
            Catch ex As Exception ' Stop
                Exit Sub
            End Try
            client.ReceiveTimeout = 60000
            Dim t As New Thread(Sub()
                                    Try
                                        serve(client)
                                    Catch ex As Exception
                                        Console.WriteLine("  connection ended: " & ex.Message)
                                    Finally
                                        client.Close()
                                    End Try
                                End Sub) With {.IsBackground = True}
            t.Start()
        Loop
    End Sub

    Private Sub ServeHttp(client As TcpClient)
        Dim stream As NetworkStream = client.GetStream()
        Dim reader As New StreamReader(stream, Encoding.ASCII)
        Dim requestLine As String = reader.ReadLine(), line As String
        If requestLine Is Nothing Then Exit Sub
        Do ' the headers are not needed
            line = reader.ReadLine()
        Loop Until line Is Nothing OrElse line = ""
        Console.WriteLine("HTTP " & requestLine)
        Dim parts As String() = requestLine.Split(" "c)
        Dim target As String = If(parts.Length > 1, parts(1), "")
        ' Proxy form: the absolute URI of the file.
        If target.StartsWith("http://", StringComparison.OrdinalIgnoreCase) Then target = New Uri(target).AbsolutePath
        Dim body As Byte() = Nothing, status As String = "404 Not Found"
        If parts(0) <> "GET" Then
            status = "405 Method Not Allowed"
        ElseIf target = UpdatePath Then
            SyncLock Gate
                If File.Exists(DataFile) Then body = File.ReadAllBytes(DataFile) : status = "200 OK"
            End SyncLock
        End If
        If body Is Nothing Then body = Encoding.ASCII.GetBytes(status)
        Dim head As Byte() = Encoding.ASCII.GetBytes("HTTP/1.1 " & status & vbCrLf &
            "Content-Type: " & If(status = "200 OK", "application/octet-stream", "text/plain") & vbCrLf &
            "Content-Length: " & body.Length & vbCrLf & "Connection: close" & vbCrLf & vbCrLf)
        stream.Write(head, 0, head.Length)
        stream.Write(body, 0, body.Length)
    End Sub

    Private Sub ServeFtp(client As TcpClient)
        Dim reader As New StreamReader(client.GetStream(), Encoding.UTF8)
        Dim writer As New StreamWriter(client.GetStream(), New UTF8Encoding(False)) With {.NewLine = vbCrLf, .AutoFlush = True}
        Dim user As String = "", loggedIn As Boolean = False, cwd As String = "/", pasv As TcpListener = Nothing
        writer.WriteLine("220 Update server stand-in ready.")
        Try
            Do
                Dim line As String = reader.ReadLine()
                If line Is Nothing Then Exit Do
                Dim sp As Integer = line.IndexOf(" "c)
                Dim cmd As String = If(sp < 0, line, line.Substring(0, sp)).ToUpperInvariant()
                Dim arg As String = If(sp < 0, "", line.Substring(sp + 1))
                Console.WriteLine("FTP " & If(cmd = "PASS", "PASS ***", line))
                If Not loggedIn AndAlso cmd <> "USER" AndAlso cmd <> "PASS" AndAlso cmd <> "QUIT" Then
                    writer.WriteLine("530 Not logged in.")
                    Continue Do
                End If
                Select Case cmd
                    Case "USER" : user = arg : loggedIn = False : writer.WriteLine("331 Password required.")
                    Case "PASS"
                        loggedIn = (user = FtpUser AndAlso arg = FtpPassword)
                        writer.WriteLine(If(loggedIn, "230 Logged in.", "530 Login incorrect."))
                    Case "QUIT" : writer.WriteLine("221 Bye.") : Exit Do
                    Case "SYST" : writer.WriteLine("215 UNIX Type: L8")
                    Case "TYPE", "OPTS", "NOOP" : writer.WriteLine("200 OK.")
                    Case "PWD" : writer.WriteLine("257 """ & cwd & """ is the current directory.")
                    Case "CWD"
                        Dim dir As String = FtpPath(cwd, arg)
                        If dir = "/" Or dir = "/EMPlaner2012" Then cwd = dir : writer.WriteLine("250 Directory changed.") Else writer.WriteLine("550 No such directory.")
                    Case "PASV", "EPSV"
                        If pasv IsNot Nothing Then pasv.Stop()
                        pasv = New TcpListener(IPAddress.Loopback, 0)
                        pasv.Start()
                        Dim port As Integer = CType(pasv.LocalEndpoint, IPEndPoint).Port
                        writer.WriteLine(If(cmd = "PASV", String.Format("227 Entering Passive Mode (127,0,0,1,{0},{1}).", port \ 256, port Mod 256),
                                            String.Format("229 Entering Extended Passive Mode (|||{0}|).", port)))
                    Case "STOR"
                        If pasv Is Nothing Then
                            writer.WriteLine("425 Use PASV first.")
                        ElseIf FtpPath(cwd, arg) <> UpdatePath Then
                            writer.WriteLine("553 Only " & UpdatePath & " is taken.")
                        Else
                            writer.WriteLine("150 Ready for data.")
                            Dim accept As IAsyncResult = pasv.BeginAcceptTcpClient(Nothing, Nothing)
                            If Not accept.AsyncWaitHandle.WaitOne(30000) Then
                                writer.WriteLine("425 No data connection.")
                            Else
                                Dim data As New MemoryStream()
                                Using conn As TcpClient = pasv.EndAcceptTcpClient(accept)
                                    conn.ReceiveTimeout = 60000
                                    conn.GetStream().CopyTo(data)
                                End Using
                                SyncLock Gate
                                    File.WriteAllBytes(DataFile, data.ToArray())
                                End SyncLock
                                Console.WriteLine("  stored {0} bytes", data.Length)
                                writer.WriteLine("226 Transfer complete.")
                            End If
                        End If
                        If pasv IsNot Nothing Then pasv.Stop() : pasv = Nothing
                    Case Else : writer.WriteLine("502 Command not implemented.")
                End Select
            Loop
        Finally
            If pasv IsNot Nothing Then pasv.Stop()
        End Try
    End Sub

    ' An absolute FTP path, or one relative to the current directory, without "." and ".." parts.
    Private Function FtpPath(cwd As String, arg As String) As String
        Dim parts As New List(Of String)
        For Each p As String In (If(arg.StartsWith("/"), "", cwd) & "/" & arg).Split("/"c)
            If p = ".." Then
                If parts.Count > 0 Then parts.RemoveAt(parts.Count - 1)
            ElseIf p <> "" And p <> "." Then
                parts.Add(p)
            End If
        Next
        Return "/" & String.Join("/", parts)
    End Function
End Module
