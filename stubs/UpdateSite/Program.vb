' Stand-in for the program's update site: a small HTTP proxy on 127.0.0.1 answering the update check's requests from files in this folder.
'
' Usage: mono UpdateSite.exe [port] [folder]   (defaults: 8089, the exe's folder)
' Point the program at it with http_proxy=http://127.0.0.1:PORT/ . Each GET is answered by the
' request target's path (absolute URI as sent to a proxy, or a plain path):
'   "/"         -> 200 with a short text body (the connection probe to http://www.google.com/)
'   other path  -> the file named by the last path segment from the folder (e.g. /DES/up.txt -> up.txt), else 404

Module Program

    Private folder As String

    Function Main(args As String()) As Integer
        Dim port As Integer = 8089
        If args.Length > 0 AndAlso Not Integer.TryParse(args(0), port) Then
            Console.Error.WriteLine("usage: mono UpdateSite.exe [port] [folder]")
            Return 2
        End If
        folder = If(args.Length > 1, args(1), AppDomain.CurrentDomain.BaseDirectory)
        folder = Path.GetFullPath(folder)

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
                Dim stream As NetworkStream = client.GetStream()
                Dim requestLine As String = ReadLine(stream)
                If requestLine Is Nothing Then Return
                ' Skip the headers up to the empty line.
                Dim header As String = ReadLine(stream)
                While header IsNot Nothing AndAlso header.Length > 0
                    header = ReadLine(stream)
                End While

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
                        If file IsNot Nothing AndAlso IO.File.Exists(file) Then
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
