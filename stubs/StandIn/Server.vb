' Stand-in for the vendor's web servers and for the SMTP server the program mails through.
' HTTP on 127.0.0.1:<port>, reached as the program's http_proxy: GET http://<host>/<path> serves
' <www>/<host>/<path> (200 with the bytes, 200 for the root of a host folder, else 404).
' SMTP on 127.0.0.1:587: EHLO, STARTTLS, AUTH LOGIN/PLAIN checked against the account in
' <www>/www.vendor-main.example/TerzaSestaNonna.txt (lines 3, 6, 9) as read at start, MAIL, RCPT,
' DATA, QUIT; each accepted message is written to <mail>/ as a .eml file.
' Usage: StandIn.exe <port> <www> <mail> <certificate.pfx> <pfx password>
Imports System.Net.Security
Imports System.Security.Authentication
Imports System.Security.Cryptography.X509Certificates
Imports System.Text

''' <summary>
''' Main loads the account lines and the certificate before either listener opens, then runs the
''' SMTP accept loop on a background thread and the HTTP accept loop on its own thread. Accept gives
''' each connection a background thread of its own, logs any exception the handler throws and closes
''' the client in every case. Smtp keeps its TLS, login and open-message state per connection, so
''' each new session starts unauthenticated.
''' </summary>
Module Server
    Private www, mail As String
    Private login, password As String
    Private certificate As X509Certificate2
    Private ReadOnly Latin1 As Encoding = Encoding.GetEncoding(28591)
    Private stored As Integer

    Sub Main(ByVal args() As String)
        www = Path.GetFullPath(args(1))
        mail = Path.GetFullPath(args(2))
        Directory.CreateDirectory(mail)
        Dim account() As String = File.ReadAllLines(Path.Combine(www, "www.vendor-main.example", "TerzaSestaNonna.txt"))
        login = account(2) & "@gmail.com"
        password = account(5)
        certificate = New X509Certificate2(args(3), args(4))
        Dim mailListener As New TcpListener(IPAddress.Loopback, 587)
        mailListener.Start()
        Dim t As New Thread(Sub() Accept(mailListener, AddressOf Smtp))
        t.IsBackground = True
        t.Start()
        Dim web As New TcpListener(IPAddress.Loopback, CInt(args(0)))
        web.Start()
        Console.WriteLine("stand-in: http on " & args(0) & ", smtp on 587")
        Accept(web, AddressOf Http)
    End Sub

    Private Sub Accept(ByVal listener As TcpListener, ByVal serve As Action(Of TcpClient))
        Do
            Dim client As TcpClient = listener.AcceptTcpClient()
            Dim t As New Thread(Sub()
                                    Try
                                        serve(client)
                                    Catch ex As Exception
                                        Console.WriteLine("stand-in: " & ex.Message)
                                    Finally
                                        client.Close()
                                    End Try
                                End Sub)
            t.IsBackground = True
            t.Start()
        Loop
    End Sub

    Private Sub Http(ByVal client As TcpClient)
        Dim stream As NetworkStream = client.GetStream()
        Dim reader As New StreamReader(stream, Latin1)
        Dim request() As String = reader.ReadLine().Split(" "c)
        Dim host As String = ""
        Dim line As String = reader.ReadLine()
        Do While line <> ""
            If line.StartsWith("Host:", StringComparison.OrdinalIgnoreCase) Then host = line.Substring(5).Trim()
            line = reader.ReadLine()
        Loop
        Dim target As String = request(1)
        If target.StartsWith("http://", StringComparison.OrdinalIgnoreCase) Then
            Dim uri As New Uri(target)
            host = uri.Host
            target = uri.AbsolutePath
        End If
        host = host.Split(":"c)(0).ToLowerInvariant()
        Dim local As String = Path.Combine(www, host, Uri.UnescapeDataString(target).TrimStart("/"c))
        Dim body() As Byte = Nothing
        If File.Exists(local) Then
            body = File.ReadAllBytes(local)
        ElseIf target = "/" AndAlso Directory.Exists(local) Then
            body = New Byte() {}
        End If
        Dim status As String = If(body Is Nothing, "404 Not Found", "200 OK")
        If body Is Nothing Then body = New Byte() {}
        Console.WriteLine("stand-in: " & request(0) & " " & host & target & " " & status)
        Dim head() As Byte = Latin1.GetBytes("HTTP/1.1 " & status & vbCrLf & "Content-Length: " & body.Length & vbCrLf & "Connection: close" & vbCrLf & vbCrLf)
        stream.Write(head, 0, head.Length)
        If request(0) <> "HEAD" Then stream.Write(body, 0, body.Length)
        stream.Flush()
    End Sub

    Private Sub Smtp(ByVal client As TcpClient)
        Dim stream As Stream = client.GetStream()
        Dim reader As New StreamReader(stream, Latin1)
        Dim secure, authenticated As Boolean
        Dim message As StringBuilder = Nothing
        Dim say = Sub(text As String)
                      Dim bytes() As Byte = Latin1.GetBytes(text & vbCrLf)
                      stream.Write(bytes, 0, bytes.Length)
                      stream.Flush()
                  End Sub
        say("220 smtp.gmail.com ESMTP stand-in")
        Do
            Dim line As String = reader.ReadLine()
            If line Is Nothing Then Exit Do
            Dim verb As String = line.Split(" "c)(0).ToUpperInvariant()
            Select Case verb
                Case "EHLO", "HELO"
                    say(If(secure, "250-smtp.gmail.com" & vbCrLf & "250 AUTH LOGIN PLAIN", "250-smtp.gmail.com" & vbCrLf & "250 STARTTLS"))
                Case "STARTTLS"
                    say("220 2.0.0 Ready to start TLS")
                    Dim ssl As New SslStream(stream)
                    ssl.AuthenticateAsServer(certificate, False, SslProtocols.Tls12 Or SslProtocols.Tls11 Or SslProtocols.Tls, False)
                    stream = ssl
                    reader = New StreamReader(stream, Latin1)
                    secure = True
                Case "AUTH"
                    Dim words() As String = line.Split(" "c)
                    Dim user, pass As String
                    If words(1).ToUpperInvariant() = "PLAIN" Then
                        Dim plain As String
                        If words.Length > 2 Then
                            plain = words(2)
                        Else
                            say("334 ")
                            plain = reader.ReadLine()
                        End If
                        Dim parts() As String = Decode(plain).Split(ChrW(0))
                        user = parts(1)
                        pass = parts(2)
                    Else
                        If words.Length > 2 Then
                            user = Decode(words(2))
                        Else
                            say("334 VXNlcm5hbWU6")
                            user = Decode(reader.ReadLine())
                        End If
                        say("334 UGFzc3dvcmQ6")
                        pass = Decode(reader.ReadLine())
                    End If
                    authenticated = secure AndAlso user = login AndAlso pass = password
                    say(If(authenticated, "235 2.7.0 Accepted", "535 5.7.8 Username and Password not accepted"))
                Case "MAIL"
                    If authenticated Then
                        message = New StringBuilder()
                        say("250 2.1.0 OK")
                    Else
                        say("530 5.7.0 Authentication Required")
                    End If
                Case "RCPT"
                    say(If(message Is Nothing, "503 5.5.1 MAIL first", "250 2.1.5 OK"))
                Case "DATA"
                    ' DATA is taken after MAIL even when no RCPT came, since only the MAIL step is
                    ' checked, unlike standard SMTP, which answers 503 when there is no recipient.
                    If message Is Nothing Then
                        say("503 5.5.1 RCPT first")
                    Else
                        say("354 Go ahead")
                        line = reader.ReadLine()
                        Do Until line Is Nothing OrElse line = "."
                            If line.StartsWith(".") Then line = line.Substring(1)
                            message.Append(line).Append(vbCrLf)
                            line = reader.ReadLine()
                        Loop
                        Dim name As String = Path.Combine(mail, DateTime.Now.ToString("yyyyMMdd-HHmmss-") & Interlocked.Increment(stored) & ".eml")
                        File.WriteAllText(name, message.ToString(), Latin1)
                        message = Nothing
                        say("250 2.0.0 OK stored")
                    End If
                ' RSET only replies 250 and leaves an open MAIL transaction in place, unlike
                ' standard SMTP, where RSET discards it.
                Case "RSET", "NOOP"
                    say("250 2.0.0 OK")
                Case "QUIT"
                    say("221 2.0.0 closing")
                    Exit Do
                Case Else
                    say("502 5.5.1 Unrecognized command")
            End Select
        Loop
    End Sub

    Private Function Decode(ByVal text As String) As String
        Return Encoding.UTF8.GetString(Convert.FromBase64String(text.Trim()))
    End Function
End Module
