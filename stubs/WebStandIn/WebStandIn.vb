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
            Case "www.data-feed.example"
                Return Feed(host, path, ltype)
            Case "coinmarketcap.com"
                Return CoinMarketCap(host, path, query, ltype)
            Case "api.binance.com"
                Return Klines(host, path, query, ltype)
            Case Else
                Return DataFile(host, path, ltype)
        End Select
    End Function

    ' The sign-in service: no member is known here, so every login, on any path, fails.
    ' It never answers "You are logged in." (no paid level is granted).
    Function SignIn(host As String, ByRef ltype As String) As Byte()
        Return DataFile(host, "/amember/login-failed.html", ltype)
    End Function

    ' The end-of-day feed: txtdata/<SYM>.csv is the whole history and txtdata/<SYM>-upd.csv the
    ' newest 30 bars, both newest first after 7 header lines (line 2 the company name), each field
    ' followed by a comma.
    Function Feed(host As String, path As String, ByRef ltype As String) As Byte()
        Dim m As Match = Regex.Match(path, "^/txtdata/([^/]+?)(-upd)?\.csv$", RegexOptions.IgnoreCase)
        If Not m.Success Then Return DataFile(host, path, ltype)
        Dim sym As String = UCase(m.Groups(1).Value)
        Dim title As String = ""
        Dim rows As List(Of String()) = PriceFile(host, sym, title)
        If rows Is Nothing Then Return Nothing
        Dim first As Integer = 0
        If m.Groups(2).Success Then first = Math.Max(0, rows.Count - 30)
        Dim sb As New StringBuilder(sym & vbCrLf & title & vbCrLf & "Date,Open,High,Low,Close,Volume," & vbCrLf & vbCrLf & vbCrLf & vbCrLf & vbCrLf)
        For i As Integer = rows.Count - 1 To first Step -1
            sb.Append(Join(rows(i), ",") & "," & vbCrLf)
        Next
        ltype = "text/plain"
        Return Encoding.UTF8.GetBytes(sb.ToString())
    End Function

    ' currencies/<slug>/historical-data/ (slug in any case): the coin's page with its daily bars newest first in a
    ' table; ?start=yyyymmdd&end=yyyymmdd gives the bars of those days, without it the last 30.
    ' The current price and volume are the newest bar's close and volume.
    Function CoinMarketCap(host As String, path As String, query As String, ByRef ltype As String) As Byte()
        Dim m As Match = Regex.Match(path, "^/currencies/([^/]+)/historical-data/?$")
        If Not m.Success Then Return DataFile(host, path, ltype)
        Dim title As String = ""
        Dim rows As List(Of String()) = PriceFile(host, LCase(m.Groups(1).Value), title)
        If rows Is Nothing Then Return Nothing
        Dim pick As List(Of String())
        If QueryValue(query, "start") <> "" Then
            pick = rows.FindAll(Function(r) Val(r(0)) >= Val(QueryValue(query, "start")) And (QueryValue(query, "end") = "" Or Val(r(0)) <= Val(QueryValue(query, "end"))))
        Else
            pick = rows.GetRange(Math.Max(0, rows.Count - 30), Math.Min(30, rows.Count))
        End If
        Dim newest() As String = rows(rows.Count - 1)
        Dim sb As New StringBuilder("<html><head><title>" & Split(title, ",")(0) & " Historical Data | CoinMarketCap</title></head><body>" & vbCrLf)
        If InStr(title, ",") > 0 Then sb.Append("<a title=""Website"" href=""" & Mid(title, InStr(title, ",") + 1) & """ target=""_blank"">Website</a>" & vbCrLf)
        sb.Append("<div>Price <span data-currency-price data-usd=""" & newest(4) & """>" & newest(4) & "</span> Volume <span data-currency-volume data-usd=""" & newest(5) & """>" & newest(5) & "</span></div>" & vbCrLf)
        sb.Append("<table><tr><th>Date</th><th>Open</th><th>High</th><th>Low</th><th>Close</th><th>Volume</th></tr>" & vbCrLf)
        For i As Integer = pick.Count - 1 To 0 Step -1
            sb.Append("<tr><td class=""text-left"">" & Stamp(pick(i)(0)).ToString("MMM dd, yyyy", CultureInfo.InvariantCulture) & "</td>")
            For j As Integer = 1 To 5
                sb.Append("<td data-format-value=""" & pick(i)(j) & """>" & pick(i)(j) & "</td>")
            Next
            sb.Append("</tr>" & vbCrLf)
        Next
        sb.Append("</table></body></html>")
        ltype = "text/html; charset=utf-8"
        Return Encoding.UTF8.GetBytes(sb.ToString())
    End Function

    ' api/v1/klines?symbol=&interval=&limit= : the symbol's newest bars of that interval, at most
    ' limit (500 when not given), oldest first, as [openMs,"o","h","l","c","v",closeMs,...]. They
    ' join the bars of prices/<SYMBOL>-<1d|1h|1m>.csv, the coarsest file whose bars divide the
    ' interval, by the interval they open in (a week from Monday, a month from the 1st).
    Function Klines(host As String, path As String, query As String, ByRef ltype As String) As Byte()
        If path <> "/api/v1/klines" Then Return DataFile(host, path, ltype)
        Dim sym As String = UCase(QueryValue(query, "symbol"))
        Dim interval As String = QueryValue(query, "interval")
        Dim limit As Integer = Val(QueryValue(query, "limit"))
        If limit < 1 Then limit = 500
        Dim minutes As Long = IntervalMinutes(interval)
        If minutes = 0 Then Return Nothing
        Dim title As String = ""
        Dim rows As List(Of String()) = Nothing
        For Each f As String In {"1d", "1h", "1m"}
            If minutes Mod IntervalMinutes(f) = 0 Then rows = PriceFile(host, sym & "-" & f, title)
            If Not rows Is Nothing Then Exit For
        Next
        If rows Is Nothing Then Return Nothing

        Dim epoch As New DateTime(1970, 1, 1, 0, 0, 0, DateTimeKind.Utc)
        Dim bars As New List(Of Object())     ' open time, o, h, l, c, v, close time
        Dim t As DateTime
        Dim open As DateTime
        For Each r As String() In rows
            t = Stamp(r(0))
            If Right(interval, 1) = "M" Then
                open = New DateTime(t.Year, t.Month, 1, 0, 0, 0, DateTimeKind.Utc)
            ElseIf Right(interval, 1) = "w" Then
                open = epoch.AddDays(4 + (Math.Floor((t - epoch).TotalDays - 4) \ 7) * 7)
            Else
                open = epoch.AddMinutes(Math.Floor((t - epoch).TotalMinutes / minutes) * minutes)
            End If
            If bars.Count = 0 OrElse bars(bars.Count - 1)(0) <> open Then
                bars.Add(New Object() {open, Val(r(1)), Val(r(2)), Val(r(3)), Val(r(4)), Val(r(5)), open.AddMinutes(minutes)})
                If Right(interval, 1) = "M" Then bars(bars.Count - 1)(6) = open.AddMonths(Val(interval))
            Else
                Dim b() As Object = bars(bars.Count - 1)
                b(2) = Math.Max(b(2), Val(r(2))) : b(3) = Math.Min(b(3), Val(r(3))) : b(4) = Val(r(4)) : b(5) = b(5) + Val(r(5))
            End If
        Next

        Dim sb As New StringBuilder("[")
        For i As Integer = Math.Max(0, bars.Count - limit) To bars.Count - 1
            Dim ms As Long = (CDate(bars(i)(0)) - epoch).TotalMilliseconds
            If sb.Length > 1 Then sb.Append(",")
            sb.Append("[" & ms & ",""" & Num(bars(i)(1)) & """,""" & Num(bars(i)(2)) & """,""" & Num(bars(i)(3)) & """,""" & Num(bars(i)(4)) & """,""" &
                Num(bars(i)(5)) & """," & ((CDate(bars(i)(6)) - epoch).TotalMilliseconds - 1) & ",""0"",0,""0"",""0"",""0""]")
        Next
        sb.Append("]")
        ltype = "application/json"
        Return Encoding.UTF8.GetBytes(sb.ToString())
    End Function

    ' Minutes in a Binance interval such as 5m, 4h, 1d, 1w, 1M (a month counted as 30 days, to find a
    ' file whose bars divide it); 0 when it is not one.
    Function IntervalMinutes(interval As String) As Long
        Dim m As Match = Regex.Match(interval, "^(\d+)([mhdwM])$")
        If Not m.Success Then Return 0
        Return Val(m.Groups(1).Value) * Choose(InStr("mhdwM", m.Groups(2).Value), 1, 60, 1440, 10080, 43200)
    End Function

    Function Num(v As Double) As String
        Return v.ToString("0.########", CultureInfo.InvariantCulture)
    End Function

    ' A price file's time, yyyymmdd or yyyymmdd hhmm, as UTC.
    Function Stamp(s As String) As DateTime
        Return DateTime.ParseExact(s, {"yyyyMMdd", "yyyyMMdd HHmm"}, CultureInfo.InvariantCulture, DateTimeStyles.AssumeUniversal Or DateTimeStyles.AdjustToUniversal)
    End Function

    Function QueryValue(query As String, name As String) As String
        Return Uri.UnescapeDataString(Regex.Match(query, "(^|&)" & name & "=([^&]*)").Groups(2).Value)
    End Function

    ' data/<host>/prices/<name>.csv: line 1 the name (a coin's also its website, after a comma), then
    ' one bar a line, oldest first: yyyymmdd[ hhmm],open,high,low,close,volume. Nothing when missing.
    Function PriceFile(host As String, name As String, ByRef title As String) As List(Of String())
        Dim lfile As String = gDataFolder & "/" & host & "/prices/" & name & ".csv"
        If InStr(name, "/") > 0 Or InStr(name, "..") > 0 Or Not File.Exists(lfile) Then Return Nothing
        Dim lines() As String = File.ReadAllLines(lfile)
        Dim rows As New List(Of String())
        title = lines(0)
        For i As Integer = 1 To UBound(lines)
            If Trim(lines(i)) <> "" Then rows.Add(Split(Trim(lines(i)), ","))
        Next
        Return rows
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
