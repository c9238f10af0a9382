' Stand-in for the vendor's and data providers' web servers (not reachable here).
' Serves the host named in each request's Host header from the files under
' <data folder>/<host>/<path>, on 127.0.0.1 port 80 (http) and 443 (https, with the .pfx that
' setup.sh makes). A host that needs more than its files gets a handler in Answer().
' The files under data/ stand in for the vendor's files of the same names.
' Run: mono WebStandIn.exe <data folder> <server .pfx>      (setup.sh builds and starts it)
Module WebStandIn

    Dim gDataFolder As String
    Dim gCert As X509Certificate2

    Sub Main(args As String())
        Dim section As String = ""
        Try
            section = " Read the data folder and the certificate. "
            gDataFolder = args(0)
            gCert = New X509Certificate2(args(1), "")

            section = " Listen on 127.0.0.1 ports 80 and 443. "
            Dim l80 As New TcpListener(IPAddress.Loopback, 80)
            Dim l443 As New TcpListener(IPAddress.Loopback, 443)
            l80.Start()
            l443.Start()
            Console.WriteLine(Now & " WebStandIn serving " & gDataFolder)
            Dim t As New Thread(AddressOf Listen)
            t.Start(l443)
            Listen(l80)

        Catch ex As Exception
            Console.WriteLine("Error in sub Main" & vbCrLf & "Section = " & section & vbCrLf & "Error = " & ex.ToString)
        End Try
    End Sub

    Sub Listen(l As Object)
        Do
            Dim t As New Thread(AddressOf Serve)
            t.Start(l.AcceptTcpClient())
        Loop
    End Sub

    ' One request per connection: read it, answer it, close.
    Sub Serve(c As Object)
        Dim section As String = ""
        Dim s As Stream
        Dim head As String = ""
        Dim lines() As String
        Dim method As String = ""
        Dim url As String = ""
        Dim host As String = ""
        Dim query As String = ""
        Dim length As Integer = 0
        Dim body() As Byte
        Dim data() As Byte
        Dim ltype As String = ""
        Dim status As String = "200 OK"
        Dim b As Integer
        Dim i As Integer
        Dim n As Integer
        Try
            section = " Open the stream, TLS on port 443. "
            s = c.GetStream()
            If c.Client.LocalEndPoint.Port = 443 Then
                Dim ssl As New SslStream(s)
                ssl.AuthenticateAsServer(gCert)
                s = ssl
            End If

            section = " Read the request line and headers. "
            Do Until head.EndsWith(vbCrLf & vbCrLf)
                b = s.ReadByte()
                If b < 0 Then Exit Do
                head = head & Chr(b)
            Loop
            lines = Split(head, vbCrLf)
            method = Split(lines(0), " ")(0)
            url = Split(lines(0), " ")(1)
            For i = 1 To UBound(lines)
                n = InStr(lines(i), ":")
                If n > 0 Then
                    Select Case LCase(Trim(Left(lines(i), n - 1)))
                        Case "host"
                            host = LCase(Trim(Mid(lines(i), n + 1)))
                            If InStr(host, ":") > 0 Then host = Left(host, InStr(host, ":") - 1)
                        Case "content-length"
                            length = CInt(Trim(Mid(lines(i), n + 1)))
                        Case "expect"
                            data = Encoding.ASCII.GetBytes("HTTP/1.1 100 Continue" & vbCrLf & vbCrLf)
                            s.Write(data, 0, data.Length)
                    End Select
                End If
            Next

            section = " Read the body. "
            ReDim body(length - 1)
            n = 0
            Do While n < length
                b = s.Read(body, n, length - n)
                If b <= 0 Then Exit Do
                n = n + b
            Loop

            section = " Answer. "
            n = InStr(url, "?")
            If n > 0 Then
                query = Mid(url, n + 1)
                url = Left(url, n - 1)
            End If
            data = Answer(host, method, Uri.UnescapeDataString(url), query, Encoding.UTF8.GetString(body), ltype)
            If data Is Nothing Then
                status = "404 Not Found"
                ltype = "text/plain"
                data = Encoding.ASCII.GetBytes(status)
            End If

            section = " Write the answer. "
            head = "HTTP/1.1 " & status & vbCrLf & "Content-Type: " & ltype & vbCrLf &
                "Content-Length: " & data.Length & vbCrLf & "Connection: close" & vbCrLf & vbCrLf
            s.Write(Encoding.ASCII.GetBytes(head), 0, Len(head))
            s.Write(data, 0, data.Length)
            s.Flush()
            Console.WriteLine(Now & " " & host & " " & method & " " & url & " " & status)
            s.Close()

        Catch ex As Exception
            Console.WriteLine("Error in sub Serve " & host & " " & method & " " & url & vbCrLf &
                "Section = " & section & vbCrLf & "Error = " & ex.ToString)
        End Try
        c.Close()
    End Sub

    ' The answer's bytes, or Nothing for 404. Hosts without a handler answer their files.
    Function Answer(host As String, method As String, path As String, query As String, body As String, ByRef ltype As String) As Byte()
        Select Case host
            Case "members.vendor.example"
                Return SignIn(host, ltype)
            Case Else
                Return DataFile(host, path, ltype)
        End Select
    End Function

    ' The sign-in service: no member is known here, so every login, on any path, fails.
    ' It never answers "You are logged in." (no paid level is granted).
    Function SignIn(host As String, ByRef ltype As String) As Byte()
        Return DataFile(host, "/amember/login-failed.html", ltype)
    End Function

    Function DataFile(host As String, path As String, ByRef ltype As String) As Byte()
        Dim lfile As String
        lfile = gDataFolder & "/" & host & path
        If InStr(host & path, "..") > 0 Or Not File.Exists(lfile) Then Return Nothing
        Select Case LCase(System.IO.Path.GetExtension(lfile))
            Case ".html", ".htm"
                ltype = "text/html; charset=utf-8"
            Case ".txt", ".csv"
                ltype = "text/plain"
            Case ".wav"
                ltype = "audio/wav"
            Case Else
                ltype = "application/octet-stream"
        End Select
        Return File.ReadAllBytes(lfile)
    End Function

End Module
