' Stand-in for the program's update site: a small HTTP proxy on 127.0.0.1 answering the update check's requests from files in this folder.
'
' Usage: mono UpdateSite.exe [port] [folder]   (defaults: 8089, the exe's folder)
' Point the program at it with http_proxy=http://127.0.0.1:PORT/ . Each GET is answered by the
' request target's path (absolute URI as sent to a proxy, or a plain path):
'   "/"         -> 200 with a short text body (the connection probe to http://www.google.com/)
'   other path  -> over HTTPS only (a CONNECT tunnel): the file named by the last path segment from the
'                  folder (e.g. /DES/up.txt -> up.txt), else 404; over plain HTTP, 404
' The tunnel's TLS uses a self-signed certificate for updates.example, made anew at each start; its
' key stays in memory, and the certificate is written beside the exe (updates.example.crt) for the
' client to trust.

Module Program

    Private folder As String
    Private certificate As X509Certificate2

    Function Main(args As String()) As Integer
        Dim port As Integer = 8089
        If args.Length > 0 AndAlso Not Integer.TryParse(args(0), port) Then
            Console.Error.WriteLine("usage: mono UpdateSite.exe [port] [folder]")
            Return 2
        End If
        folder = If(args.Length > 1, args(1), AppDomain.CurrentDomain.BaseDirectory)
        folder = Path.GetFullPath(folder)
        certificate = SiteCertificate(AppDomain.CurrentDomain.BaseDirectory)

        Dim listener As New TcpListener(IPAddress.Loopback, port)
        listener.Start()
        Console.WriteLine("listening on 127.0.0.1:" & port)
        Console.Out.Flush()
        Do
            Dim client As TcpClient = listener.AcceptTcpClient()
            ThreadPool.QueueUserWorkItem(Sub(state) Serve(client))
        Loop
    End Function

    Private Sub Serve(client As TcpClient)
        Try
            Using client
                client.ReceiveTimeout = 10000
                Dim stream As Stream = client.GetStream()
                Dim requestLine As String = ReadRequest(stream)
                Dim secure As Boolean = requestLine IsNot Nothing AndAlso requestLine.StartsWith("CONNECT ")
                If secure Then
                    Dim established As Byte() = Encoding.ASCII.GetBytes("HTTP/1.1 200 Connection established" & vbCrLf & vbCrLf)
                    stream.Write(established, 0, established.Length)
                    Dim tls As New SslStream(stream)
                    tls.AuthenticateAsServer(certificate)
                    stream = tls
                    requestLine = ReadRequest(stream)
                End If
                If requestLine Is Nothing Then Return

                Dim parts As String() = requestLine.Split(" "c)
                If parts.Length < 2 Then
                    Respond(stream, 400, "Bad Request", Encoding.ASCII.GetBytes("bad request" & vbLf))
                ElseIf parts(0) <> "GET" Then
                    Respond(stream, 405, "Method Not Allowed", Encoding.ASCII.GetBytes("only GET" & vbLf))
                Else
                    Dim target As String = RequestPath(parts(1))
                    Dim status As Integer
                    If target = "/" Then
                        Respond(stream, 200, "OK", Encoding.ASCII.GetBytes("UpdateSite stand-in is up" & vbLf))
                        status = 200
                    Else
                        Dim name As String = Uri.UnescapeDataString(target.Substring(target.LastIndexOf("/"c) + 1))
                        Dim file As String = Nothing
                        If name.Length > 0 AndAlso name <> "." AndAlso name <> ".." AndAlso
                           name.IndexOfAny(Path.GetInvalidFileNameChars()) < 0 AndAlso name.IndexOf("\"c) < 0 Then
                            file = Path.Combine(folder, name)
                        End If
                        If secure AndAlso file IsNot Nothing AndAlso IO.File.Exists(file) Then
                            Respond(stream, 200, "OK", IO.File.ReadAllBytes(file))
                            status = 200
                        Else
                            Respond(stream, 404, "Not Found", Encoding.ASCII.GetBytes("not found" & vbLf))
                            status = 404
                        End If
                    End If
                    Console.WriteLine(status & " " & requestLine)
                    Console.Out.Flush()
                End If
            End Using
        Catch ex As Exception
            Console.Error.WriteLine("error: " & ex.Message)
        End Try
    End Sub

    ' The request line, its headers skipped up to the empty line; Nothing at end of stream.
    Private Function ReadRequest(stream As Stream) As String
        Dim requestLine As String = ReadLine(stream)
        Dim header As String = requestLine
        While header IsNot Nothing AndAlso header.Length > 0
            header = ReadLine(stream)
        End While
        Return requestLine
    End Function

    ' A new self-signed certificate for updates.example with its key; the certificate is written to folder.
    Private Function SiteCertificate(folder As String) As X509Certificate2
        Dim key As New RSACryptoServiceProvider(2048)
        Dim builder As New Mono.Security.X509.X509CertificateBuilder(3)
        builder.SerialNumber = Guid.NewGuid().ToByteArray()
        builder.IssuerName = "CN=updates.example"
        builder.SubjectName = "CN=updates.example"
        builder.SubjectPublicKey = key
        builder.NotBefore = DateTime.UtcNow.AddDays(-1)
        builder.NotAfter = DateTime.UtcNow.AddYears(1)
        builder.Hash = "SHA256"
        Dim raw As Byte() = builder.Sign(key)
        IO.File.WriteAllText(Path.Combine(folder, "updates.example.crt"), "-----BEGIN CERTIFICATE-----" & vbLf &
                             Convert.ToBase64String(raw, Base64FormattingOptions.InsertLineBreaks).Replace(vbCrLf, vbLf) & vbLf & "-----END CERTIFICATE-----" & vbLf)
        ' PKCS #12 carries the key to SslStream, sealed with a password made for this start alone.
        Dim password As String = Guid.NewGuid().ToString("N")
        Dim bundle As New Mono.Security.X509.PKCS12()
        bundle.Password = password
        bundle.AddCertificate(New Mono.Security.X509.X509Certificate(raw))
        bundle.AddPkcs8ShroudedKeyBag(key)
        Return New X509Certificate2(bundle.GetBytes(), password)
    End Function

    ' Path part of a request target: "http://host/a/b?q" or "/a/b?q" -> "/a/b".
    Private Function RequestPath(target As String) As String
        Dim p As String = target
        Dim scheme As Integer = p.IndexOf("://", StringComparison.Ordinal)
        If scheme >= 0 Then
            Dim slash As Integer = p.IndexOf("/"c, scheme + 3)
            p = If(slash >= 0, p.Substring(slash), "/")
        End If
        Dim cut As Integer = p.IndexOfAny({"?"c, "#"c})
        If cut >= 0 Then p = p.Substring(0, cut)
        If p.Length = 0 Then p = "/"
        Return p
    End Function

    Private Sub Respond(stream As Stream, code As Integer, reason As String, body As Byte())
        Dim head As String = "HTTP/1.1 " & code & " " & reason & vbCrLf &
                             "Content-Type: text/plain" & vbCrLf &
                             "Content-Length: " & body.Length & vbCrLf &
                             "Connection: close" & vbCrLf & vbCrLf
        Dim headBytes As Byte() = Encoding.ASCII.GetBytes(head)
        stream.Write(headBytes, 0, headBytes.Length)
        stream.Write(body, 0, body.Length)
        stream.Flush()
    End Sub

    ' One CRLF- (or LF-) terminated line, Nothing at end of stream.
    Private Function ReadLine(stream As Stream) As String
        Dim sb As New StringBuilder()
        Do
            Dim b As Integer = stream.ReadByte()
            If b < 0 Then Return If(sb.Length > 0, sb.ToString(), Nothing)
            If b = 10 Then Exit Do
            If b <> 13 Then sb.Append(ChrW(b))
            If sb.Length > 8192 Then Exit Do
        Loop
        Return sb.ToString()
    End Function

End Module
