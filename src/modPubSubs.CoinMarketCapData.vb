' Fills the shared price arrays Dates, O, H, l, C and Vol for the coin in gSymbol by scraping
' CoinMarketCap historical-data pages. It keeps a CSV cache for each symbol under
' gAPF\CoinMarketCap-Data. With no cache it downloads the full history page, parses each table row
' into the arrays, builds row 1 from the live price and writes the cache. With a cache older than
' ten minutes it downloads only the recent page, writes it to an -Update.csv and joins it onto the
' older cached rows through temp.csv. Each path that reaches EndReadCMC then reloads the arrays
' from the cache file, capped at 2500 rows, and sets gBarsRequested to the row count.
Imports System.IO

Partial Module modPubSubs

    Public Sub GetCoinMarketCapData()

        Dim EndDate As Date
        Dim PosA As Integer
        Dim PosB As Integer
        Dim PosC As Integer
        Dim i As Integer = 0
        Dim ADate As Date
        Dim CurrentPrice As Single = 0.0
        Dim CurrentVolume As Long = 0
        Dim fileAge As Long
        Dim NumericDate As Long
        Dim DateString As String
        Dim ModTime As DateTime
        Dim RequestedMonth As Integer = 0
        Dim CurrentDay As Integer = 0
        Dim CurrentMonth As Integer = 0
        Dim CurrentYear As Integer = 0
        Dim p1 As String = ""
        Dim ReadUpdateCsv As Boolean = False
        Dim s As String = ""
        Dim Counter As Integer = 0
        ' Each step stores a label in Section before it runs, so the Catch block can report which
        ' step failed.
        Dim Section As String = "dims"
        Dim p2 As String = ""
        Dim p3 As String = ""
        Dim p4 As String = ""
        Dim p5 As String = ""
        Dim data As Boolean = True
        Dim RequestedDay As String = ""
        Dim RequestedMonth2 As String = ""
        Dim RequestedYear As String = ""
        Dim SearchKey As String = ""
        Dim EndDateString As String = ""
        Const ThisFunction As String = "GetCoinMarketCapData"
        Dim waitSeconds As Long = 0
        Dim ChartUrl As String = ""

        Try

            Section = " Build the CoinMarketCap-Data folder. "
            ' Dir returns the folder's own name when the folder exists, so a case-insensitive
            ' compare with that name decides whether MkDir is needed.
            Dim FoundDir As String = Dir(gAPF & "\CoinMarketCap-Data", FileAttribute.Directory)
            If UCase(FoundDir) <> "COINMARKETCAP-DATA" Then

                MkDir(gAPF & "\CoinMarketCap-Data")

            End If

            Section = " Get the Current Date. "
            'Make an end date string of the current Date
            EndDate = Now()
            ' Builds a yyyymmdd key for today. Str adds a leading space, so Trim is needed before
            ' padding; for example month 3 becomes " 3", then "3", then "03". The key is later the
            ' end of the full-history URL.
            CurrentYear = EndDate.Year
            EndDateString = Trim(Str(CurrentYear))
            CurrentMonth = EndDate.Month
            DateString = Trim(Str(CurrentMonth))
            If Len(DateString) < 2 Then
                DateString = "0" + DateString
            End If
            CurrentDay = EndDate.Day
            RequestedDay = Trim(Str(CurrentDay))
            If Len(RequestedDay) < 2 Then
                RequestedDay = "0" + RequestedDay
            End If
            SearchKey = EndDateString + DateString + RequestedDay
            NumericDate = Val(SearchKey)
            ' Slot 1 of every array holds the bar built from live data, and scraped history starts
            ' at slot 2.
            Dates(1) = NumericDate

            Section = " Does a Local Data File Exist? "
            p2 = gAPF & "\CoinMarketCap-Data\" & gSymbol & ".csv"
            p4 = Dir(p2, FileAttribute.Normal)
            ' With no cached CSV there is nothing to merge into, so the code goes straight to the
            ' full-history download.
            If p4 = "" Then GoTo LargeData

            Section = "Check Minutes Since Last Update."
            p2 = gAPF & "\CoinMarketCap-Data\" & gSymbol & ".csv"
            p3 = Dir(p2, FileAttribute.Normal)
            If p3 <> "" Then
                ModTime = FileDateTime(p2)
                ' DateDiff with "n" counts whole minutes since the cache was written. A cache
                ' written less than ten minutes ago is read as it is, with no web request.
                fileAge = DateDiff("n", ModTime, Now())
                If fileAge < 10 Then GoTo EndReadCMC 'Less than ten minutes old.  Read the local file.
            End If

            Section = " Small file,  Create the data URL. "
            ' Spaces in the symbol become hyphens to form the currency path in the page URL.
            ' Without a query string this page returns only the recent rows.
            p2 = Replace(gSymbol.Trim(), " ", "-")
            ChartUrl = "https://coinmarketcap.com/currencies/" & p2 & "/historical-data/"

            Section = " Slow down data request or get shut down. "
            ' Pauses before each request so repeated calls are spaced out.
            WaitMils(250)

            Section = " Small file,  Download the page text with a stream reader. "
            p2 = GetWebPageText(ChartUrl)

            Section = " Small File, Print the returned page For trouble shooting failed logins. "
            FileClose(1)
            ' The raw page is written to a fixed HTML file in gAPF, replacing the previous one, so
            ' the last response can be inspected when parsing fails.
            FileOpen(1, gAPF & "\CoinMarketCap-Raw-Data-Update.html", OpenMode.Output)
            Print(1, p2)
            FileClose(1)

            Section = " Small File, Get the company name. "
            ' The name is the text between "<title>" and "Historical". Starting at PosA + 7 skips
            ' the seven tag characters, and the length PosB - PosA - 8 leaves out the one
            ' character just before "Historical". When either marker is missing, the symbol is
            ' used as the name.
            PosA = InStr(1, p2, "<title>", CompareMethod.Binary)
            If PosA > 0 Then
                PosB = InStr(PosA, p2, "Historical", CompareMethod.Binary)
                If PosB > PosA Then
                    p3 = Mid(p2, PosA + 3, PosB - PosA - 1)
                    p4 = Mid(p2, PosA + 7, PosB - PosA - 8)
                    gCompanyName = p4
                Else
                    gCompanyName = gSymbol
                End If
            Else
                gCompanyName = gSymbol
            End If

            Section = " Small File, Get the CurrentVolume. "
            p3 = "data-currency-volume data-usd="
            PosA = InStr(1, p2, p3, CompareMethod.Binary)
            If PosA > 0 Then
                ' The search text is 30 characters, so PosA + 31 also skips the opening quote. The
                ' length PosB - PosA - 1 stops before the closing quote that comes before ">".
                PosA = PosA + 31
                PosB = InStr(PosA, p2, ">", CompareMethod.Binary)
                If PosB > PosA Then
                    p4 = Mid(p2, PosA, PosB - PosA - 1)
                    CurrentVolume = Val(p4)
                Else
                    CurrentVolume = 0.0
                End If
            Else
                CurrentVolume = 0.0
            End If

            Section = " Small File, Get the Website URL. "
            p3 = "title=""Website"""
            PosA = InStr(1, p2, p3, CompareMethod.Binary)
            If PosA > 0 Then
                PosB = InStr(PosA, p2, "href=", CompareMethod.Binary)
                If PosB > 0 Then
                    PosC = InStr(PosB, p2, "target", CompareMethod.Binary)
                    If PosC > PosB Then
                        p3 = Mid(p2, PosB - 1, PosC - PosB + 10)
                        ' PosB + 6 skips the five characters of "href=" and the opening quote. The
                        ' length PosC - PosB - 8 ends three characters before "target", which
                        ' leaves out the closing quote and the character after it.
                        p4 = Mid(p2, PosB + 6, PosC - PosB - 8)
                        gWebSite = p4
                    Else
                        gWebSite = ""
                    End If
                Else
                    gWebSite = ""
                End If
            Else
                gWebSite = ""
            End If

            Section = " Small File, Get the Current Real Time Price. "
            ' The 15-character marker plus its opening quote gives the start at PosA + 16. The
            ' length PosB - PosA - 17 ends just before the closing quote.
            PosA = InStr(1, p2, "price data-usd=", CompareMethod.Binary)
            If PosA > 0 Then
                PosB = InStr(PosA, p2, ">", CompareMethod.Binary)
                If PosB > PosA Then
                    p3 = Mid(p2, PosA + 10, PosB - PosA - 5)
                    p4 = Mid(p2, PosA + 16, PosB - PosA - 17)
                    CurrentPrice = Val(p4)
                Else
                    ' Without a live price no current bar can be built. The sub then leaves
                    ' without reading the cache and without changing gBarsRequested.
                    GoTo ExitGetCMCData
                End If
            Else
                GoTo ExitGetCMCData
            End If

            Section = " Small File, Delete all text to the first line of data. "
            ' Cuts the page so it starts at the table's Volume header cell. Each "text-left"
            ' search after this then finds a data row, not an earlier match.
            PosA = InStr(1, p2, ">Volume</th>", CompareMethod.Binary)
            If PosA > 0 Then
                p2 = Microsoft.VisualBasic.Right(p2, Len(p2) - PosA + 1)
            Else
                GoTo ExitGetCMCData
            End If

            Section = " Small File, Loop through data rows "
            ' i starts at 1 and is raised before each row, so the first scraped row lands in slot
            ' 2.
            i = 1
            While data

                i = i + 1

                Section = " Small File Parse the date. "
                PosA = InStr(1, p2, "text-left", CompareMethod.Binary)
                If PosA > 0 Then
                    PosB = InStr(PosA, p2, "</td>", CompareMethod.Binary)
                    If PosB > 0 Then
                        ' PosA + 11 skips the nine characters of "text-left" and two more, and the
                        ' length ends just before "</td>". NumericDateFormat turns the page's date
                        ' text into the numeric form kept in Dates.
                        DateString = Mid(p2, PosA + 11, PosB - PosA - 11)
                        NumericDate = NumericDateFormat(DateString)
                        Dates(i) = NumericDate
                    Else
                        Exit While
                    End If
                Else
                    Exit While
                End If

                Section = " Small File Parse the open. "
                ' Each price cell is found by searching from the end of the previous field. The
                ' five "format-value=" searches therefore read open, high, low, close and volume
                ' in table order.
                PosA = InStr(PosB, p2, "format-value=", CompareMethod.Binary)
                If PosA > 0 Then
                    ' "format-value=" is 13 characters, so adding 14 also skips the opening quote.
                    ' The Mid length then stops before the closing quote.
                    PosA = PosA + 14
                    PosB = InStr(PosA, p2, ">", CompareMethod.Binary)
                    If PosB > 0 Then
                        p1 = Mid(p2, PosA, PosB - PosA - 1)
                        O(i) = Val(p1)
                    Else
                        Exit While
                    End If
                Else
                    Exit While
                End If

                Section = " Small File Parse the high. "
                PosA = InStr(PosB, p2, "format-value=", CompareMethod.Binary)
                If PosA > 0 Then
                    PosA = PosA + 14
                    PosB = InStr(PosA, p2, ">", CompareMethod.Binary)
                    If PosB > 0 Then
                        p1 = Mid(p2, PosA, PosB - PosA - 1)
                        H(i) = Val(p1)
                    Else
                        Exit While
                    End If
                Else
                    Exit While
                End If

                Section = " Small File Parse the low. "
                PosA = InStr(PosB, p2, "format-value=", CompareMethod.Binary)
                If PosA > 0 Then
                    PosA = PosA + 14
                    PosB = InStr(PosA, p2, ">", CompareMethod.Binary)
                    If PosB > 0 Then
                        p1 = Mid(p2, PosA, PosB - PosA - 1)
                        l(i) = Val(p1)
                    Else
                        Exit While
                    End If
                Else
                    Exit While
                End If

                Section = " Small File Parse the close. "
                PosA = InStr(PosB, p2, "format-value=", CompareMethod.Binary)
                If PosA > 0 Then
                    PosA = PosA + 14
                    PosB = InStr(PosA, p2, ">", CompareMethod.Binary)
                    If PosB > 0 Then
                        p1 = Mid(p2, PosA, PosB - PosA - 1)
                        C(i) = Val(p1)
                    Else
                        Exit While
                    End If
                Else
                    Exit While
                End If

                Section = " Small File Parse the volume. "
                PosA = InStr(PosB, p2, "format-value=", CompareMethod.Binary)
                If PosA > 0 Then
                    PosA = PosA + 14
                    PosB = InStr(PosA, p2, ">", CompareMethod.Binary)
                    If PosB > 0 Then
                        p1 = Mid(p2, PosA, PosB - PosA - 1)
                        Vol(i) = Val(p1)
                    Else
                        Exit While
                    End If
                Else
                    Exit While
                End If

                Section = " Crop the read data from the left of the data string st. "
                ' Drops everything up to and including the character after the volume cell's ">".
                ' The next pass then starts its "text-left" search at the following row.
                p2 = Microsoft.VisualBasic.Right(p2, Len(p2) - PosB - 1)

            End While

            Section = " Small File, Don't use the last row.  It may have an error. "
            ' The loop only exits from an index whose row failed to parse fully. Stepping back one
            ' leaves i at the last row whose six fields were all read.
            i = i - 1

            Section = " Small File, Replace all missing OHL prices with  close prices. "
            For x = 2 To i
                ' A row with any zero among open, high or low gets all three set to its close. For
                ' example O=0, H=12, L=11, C=11.5 becomes a flat 11.5 bar.
                If O(x) = 0 Or H(x) = 0 Or l(x) = 0 Then
                    O(x) = C(x)
                    H(x) = C(x)
                    l(x) = C(x)
                End If
            Next

            Section = " Small File, Create the current bar from real time data. "

            ' The live bar opens at the last scraped close, and its high and low are the larger
            ' and smaller of that close and the live price. For example C(2)=100 and price 95
            ' gives O=100, H=100, L=95, and price 105 gives O=100, H=105, L=100.
            If C(2) > CurrentPrice Then
                O(1) = C(2)
                H(1) = C(2)
                l(1) = CurrentPrice
            End If
            If C(2) <= CurrentPrice Then
                O(1) = C(2)
                H(1) = CurrentPrice
                l(1) = C(2)
            End If
            C(1) = CurrentPrice
            Vol(1) = CurrentVolume

            Section = " Small File, Print the new Update .csv data file. "
            FileClose(1)
            p2 = gAPF & "\CoinMarketCap-Data\" & gSymbol & "-Update.csv"
            FileOpen(1, p2, OpenMode.Output)
            ' The header is always seven lines: name, website and five placeholders. The cache
            ' reader skips the first seven lines for this reason.
            PrintLine(1, gCompanyName)
            PrintLine(1, gWebSite)
            PrintLine(1, "not used")
            PrintLine(1, "not used")
            PrintLine(1, "not used")
            PrintLine(1, "not used")
            PrintLine(1, "not used")
            ' Rows go from newest (slot 1) to oldest. Each row is date, O, H, L, C and volume,
            ' each followed by a comma. The reader depends on that trailing comma to find the end
            ' of the volume field.
            For x = 1 To i
                p1 = Format$(Dates(x), "0") + ","
                p1 = p1 + Format$(O(x), "0.0000000000") + ","
                p1 = p1 + Format$(H(x), "0.0000000000") + ","
                p1 = p1 + Format$(l(x), "0.0000000000") + ","
                p1 = p1 + Format$(C(x), "0.0000000000") + ","
                p1 = p1 + Format$(Vol(x), "0") + ","
                PrintLine(1, p1)
            Next
            FileClose(1)

            Section = " Merge the update and large file. "

            'Input the two files.
            p2 = gAPF & "\CoinMarketCap-Data\" & gSymbol & "-Update.csv"
            p3 = gAPF & "\CoinMarketCap-Data\" & gSymbol & ".csv"

            'Output the merged file.
            p4 = gAPF & "\CoinMarketCap-Data\temp.csv"

            ' FileOpen raises an error if a file number is still open, so numbers 1 to 3 are
            ' closed first.
            FileClose(1)
            FileClose(2)
            FileClose(3)

            FileOpen(1, p2, OpenMode.Input)
            FileOpen(2, p3, OpenMode.Input)
            FileOpen(3, p4, OpenMode.Output)

            'Copy the updates file to the output file.
            i = 0
            Section = " Add the newer update data. "
            ' All update lines, header included, are copied first. This puts the new header and
            ' the newest rows at the top of temp.csv, and i counts every line written.
            While Not EOF(1)
                s = LineInput(1)
                PrintLine(3, s)
                i = i + 1
            End While

            'Find the last line entered in the updates file and read
            'data from the large file until that line is found.
            p1 = s
            ' After this loop s holds the last, oldest line of the update file. That line is the
            ' anchor to look for in the old cache.
            ReadUpdateCsv = False
            Section = " Add the older data. "
            ' Old cache lines up to and including the anchor are skipped, because the update
            ' already has them. Only lines after the anchor are appended.
            While Not EOF(2)
                s = LineInput(2)

                If ReadUpdateCsv = False Then
                    If s = p1 Then
                        ReadUpdateCsv = True
                    End If
                Else
                    ' Appending stops once the total line count passes 2500.
                    i = i + 1
                    PrintLine(3, s)

                    'The ADR Length limits the output on LAN Server.
                    If i > 2500 Then Exit While

                End If

            End While

            FileClose(1)
            FileClose(2)
            FileClose(3)

            ' This count includes the header lines. It is replaced by the row count when the cache
            ' is read back below.
            gBarsRequested = i

            'Copy temp.csv over gSymbol.csv if ReadUpdateCsv = true.
            If ReadUpdateCsv = True Then
                ' temp.csv replaces the cache only when the anchor row was found. If the update
                ' and the old cache share no row, control falls through to LargeData and the whole
                ' history is downloaded again.
                Section = " Copy temp.csv to gSymbol.csv "
                FileCopy(p4, p3)
                GoTo EndReadCMC
            End If

' Reached when there is no cache, or when the update could not be joined to the old cache.
LargeData:

            Section = " Slow down data request or get shut down. "
            WaitMils(500)

            Section = " Large data,  Create the data URL. "
            p2 = Replace(gSymbol.Trim(), " ", "-")
            ' Adds start and end query values to request the history from a fixed start key up to
            ' today's SearchKey. The parsing below matches the small-file path.
            ChartUrl = "https://coinmarketcap.com/currencies/" & p2 & "/historical-data/?start=20130428&end=" & SearchKey

            Section = " Large Data,  Download the page text with a stream reader. "
            p2 = GetWebPageText(ChartUrl)

            Section = " Large File, Print the returned page for trouble shooting failed logins. "
            FileClose(1)
            ' The raw full-history page goes to its own HTML file, separate from the update page.
            FileOpen(1, gAPF & "\CoinMarketCap-Raw-Data.html", OpenMode.Output)
            Print(1, p2)
            FileClose(1)

            Section = " Large File, Get the company name. "
            PosA = InStr(1, p2, "<title>", CompareMethod.Binary)
            If PosA > 0 Then
                PosB = InStr(PosA, p2, "Historical", CompareMethod.Binary)
                If PosB > PosA Then
                    p3 = Mid(p2, PosA + 3, PosB - PosA - 1)
                    p4 = Mid(p2, PosA + 7, PosB - PosA - 8)
                    gCompanyName = p4
                Else
                    gCompanyName = gSymbol
                End If
            Else
                gCompanyName = gSymbol
            End If

            Section = " Large File, Get the Website URL. "
            p3 = "title=""Website"""
            PosA = InStr(1, p2, p3, CompareMethod.Binary)
            If PosA > 0 Then
                PosB = InStr(PosA, p2, "href=", CompareMethod.Binary)
                If PosB > 0 Then
                    PosC = InStr(PosB, p2, "target", CompareMethod.Binary)
                    If PosC > PosB Then
                        p3 = Mid(p2, PosB - 1, PosC - PosB + 10)
                        p4 = Mid(p2, PosB + 6, PosC - PosB - 8)
                        gWebSite = p4
                    Else
                        gWebSite = ""
                    End If
                Else
                    gWebSite = ""
                End If
            Else
                gWebSite = ""
            End If

            Section = " Large File, Get the CurrentVolume. "
            p3 = "data-currency-volume data-usd="
            PosA = InStr(1, p2, p3, CompareMethod.Binary)
            If PosA > 0 Then
                PosA = PosA + 31
                PosB = InStr(PosA, p2, ">", CompareMethod.Binary)
                If PosB > PosA Then
                    p4 = Mid(p2, PosA, PosB - PosA - 1)
                    CurrentVolume = Val(p4)
                Else
                    CurrentVolume = 0.0
                End If
            Else
                CurrentVolume = 0.0
            End If

            Section = " Get the Current Real Time Price. "
            PosA = InStr(1, p2, "price data-usd=", CompareMethod.Binary)
            If PosA > 0 Then
                PosB = InStr(PosA, p2, ">", CompareMethod.Binary)
                If PosB > PosA Then
                    p3 = Mid(p2, PosA + 10, PosB - PosA - 5)
                    p4 = Mid(p2, PosA + 16, PosB - PosA - 17)
                    CurrentPrice = Val(p4)
                Else
                    GoTo ExitGetCMCData
                End If
            Else
                GoTo ExitGetCMCData
            End If

            Section = " Delete all text to the first line of data. "
            PosA = InStr(1, p2, ">Volume</th>", CompareMethod.Binary)
            If PosA > 0 Then
                p2 = Microsoft.VisualBasic.Right(p2, Len(p2) - PosA + 1)
            Else
                GoTo ExitGetCMCData
            End If

            ' The row loop, the OHL repair and the live bar below work the same way as in the
            ' small-file path, but they fill the arrays from the full history.
            Section = " Loop through data rows "
            i = 1
            While data

                i = i + 1

                Section = " Parse the date. "
                PosA = InStr(1, p2, "text-left", CompareMethod.Binary)
                If PosA > 0 Then
                    PosB = InStr(PosA, p2, "</td>", CompareMethod.Binary)
                    If PosB > 0 Then
                        DateString = Mid(p2, PosA + 11, PosB - PosA - 11)
                        NumericDate = NumericDateFormat(DateString)
                        Dates(i) = NumericDate
                    Else
                        Exit While
                    End If
                Else
                    Exit While
                End If

                Section = " Parse the open. "
                PosA = InStr(PosB, p2, "format-value=", CompareMethod.Binary)
                If PosA > 0 Then
                    PosA = PosA + 14
                    PosB = InStr(PosA, p2, ">", CompareMethod.Binary)
                    If PosB > 0 Then
                        p1 = Mid(p2, PosA, PosB - PosA - 1)
                        O(i) = Val(p1)
                    Else
                        Exit While
                    End If
                Else
                    Exit While
                End If

                Section = " Parse the high. "
                PosA = InStr(PosB, p2, "format-value=", CompareMethod.Binary)
                If PosA > 0 Then
                    PosA = PosA + 14
                    PosB = InStr(PosA, p2, ">", CompareMethod.Binary)
                    If PosB > 0 Then
                        p1 = Mid(p2, PosA, PosB - PosA - 1)
                        H(i) = Val(p1)
                    Else
                        Exit While
                    End If
                Else
                    Exit While
                End If

                Section = " Parse the low. "
                PosA = InStr(PosB, p2, "format-value=", CompareMethod.Binary)
                If PosA > 0 Then
                    PosA = PosA + 14
                    PosB = InStr(PosA, p2, ">", CompareMethod.Binary)
                    If PosB > 0 Then
                        p1 = Mid(p2, PosA, PosB - PosA - 1)
                        l(i) = Val(p1)
                    Else
                        Exit While
                    End If
                Else
                    Exit While
                End If

                Section = " Parse the close. "
                PosA = InStr(PosB, p2, "format-value=", CompareMethod.Binary)
                If PosA > 0 Then
                    PosA = PosA + 14
                    PosB = InStr(PosA, p2, ">", CompareMethod.Binary)
                    If PosB > 0 Then
                        p1 = Mid(p2, PosA, PosB - PosA - 1)
                        C(i) = Val(p1)
                    Else
                        Exit While
                    End If
                Else
                    Exit While
                End If

                Section = " Parse the volume. "
                PosA = InStr(PosB, p2, "format-value=", CompareMethod.Binary)
                If PosA > 0 Then
                    PosA = PosA + 14
                    PosB = InStr(PosA, p2, ">", CompareMethod.Binary)
                    If PosB > 0 Then
                        p1 = Mid(p2, PosA, PosB - PosA - 1)
                        Vol(i) = Val(p1)
                    Else
                        Exit While
                    End If
                Else
                    Exit While
                End If

                Section = " Crop the read data from the left of the data string st. "
                p2 = Microsoft.VisualBasic.Right(p2, Len(p2) - PosB - 1)

            End While

            Section = " Don't use the last row.  It may have an error. "
            ' Leaves i at the last row whose fields were all read.
            i = i - 1

            Section = " Replace all missing OHL prices with  close prices. "
            For x = 2 To i
                If O(x) = 0 Or H(x) = 0 Or l(x) = 0 Then
                    O(x) = C(x)
                    H(x) = C(x)
                    l(x) = C(x)
                End If
            Next

            Section = " Create the current bar from real time data. "

            If C(2) > CurrentPrice Then
                O(1) = C(2)
                H(1) = C(2)
                l(1) = CurrentPrice
            End If
            If C(2) <= CurrentPrice Then
                O(1) = C(2)
                H(1) = CurrentPrice
                l(1) = C(2)
            End If
            C(1) = CurrentPrice
            Vol(1) = CurrentVolume

            Section = " Print the new .csv data file. "
            FileClose(1)
            ' The whole cache file is overwritten with the full scraped history. The write uses
            ' the same seven-line header and row format that the reader expects.
            p2 = gAPF & "\CoinMarketCap-Data\" & gSymbol & ".csv"
            FileOpen(1, p2, OpenMode.Output)
            PrintLine(1, gCompanyName)
            PrintLine(1, gWebSite)
            PrintLine(1, "not used")
            PrintLine(1, "not used")
            PrintLine(1, "not used")
            PrintLine(1, "not used")
            PrintLine(1, "not used")
            For x = 1 To i
                p1 = Format$(Dates(x), "0") + ","
                p1 = p1 + Format$(O(x), "0.0000000000") + ","
                p1 = p1 + Format$(H(x), "0.0000000000") + ","
                p1 = p1 + Format$(l(x), "0.0000000000") + ","
                p1 = p1 + Format$(C(x), "0.0000000000") + ","
                p1 = p1 + Format$(Vol(x), "0") + ","
                PrintLine(1, p1)
            Next
            FileClose(1)

EndReadCMC:

            Section = " Read Large .CSV File. "
            ' All successful paths end here, so the arrays are always filled from the cache file
            ' on disk and not from what was just scraped.
            p3 = gAPF & "\CoinMarketCap-Data\" & gSymbol & ".csv"
            p2 = Dir(p3, FileAttribute.Normal)
            If p2 = "" Then GoTo EndGetCMCData

            Counter = 0
            i = 0
            FileClose(1)
            FileOpen(1, gAPF & "\CoinMarketCap-Data\" & gSymbol & ".csv", OpenMode.Input)

            While Not EOF(1)

                Counter = Counter + 1
                s = LineInput(1)

                If Counter = 1 Then
                    gCompanyName = Trim(s)
                End If

                If Counter = 2 Then
                    gWebSite = Trim(s)
                End If

                ' Only lines after the seven-line header that are longer than 20 characters are
                ' treated as rows. Shorter lines are skipped and not counted.
                If Counter > 7 And Len(s) > 20 Then

                    i = i + 1

                    Section = " Parce Dates(i) in Large File. "
                    PosA = InStr(1, s, ",", CompareMethod.Binary)
                    ' The first comma must be at position 9, which means an eight-digit date. Any
                    ' other position ends the read, and gBarsRequested is set to 0.
                    If PosA = 9 Then
                        Dates(i) = Val(Microsoft.VisualBasic.Left(s, PosA - 1))
                    Else
                        GoTo EndGetCMCData
                    End If

                    Section = " Parce O(i) in Large File. "
                    ' Each field runs from just after one comma to just before the next. A row
                    ' missing a comma after any field, volume included, ends the read with
                    ' gBarsRequested at 0.
                    PosB = InStr(PosA + 1, s, ",", CompareMethod.Binary)
                    If PosB > PosA Then
                        O(i) = Val(Mid(s, PosA + 1, PosB - PosA - 1))
                    Else
                        GoTo EndGetCMCData
                    End If

                    Section = " Parce H(i) in Large File. "
                    PosA = PosB
                    PosB = InStr(PosA + 1, s, ",", CompareMethod.Binary)
                    If PosB > PosA Then
                        H(i) = Val(Mid(s, PosA + 1, PosB - PosA - 1))
                    Else
                        GoTo EndGetCMCData
                    End If

                    Section = " Parce l(i) in Large File. "
                    PosA = PosB
                    PosB = InStr(PosA + 1, s, ",", CompareMethod.Binary)
                    If PosB > PosA Then
                        l(i) = Val(Mid(s, PosA + 1, PosB - PosA - 1))
                    Else
                        GoTo EndGetCMCData
                    End If

                    Section = " Parce C(i) in Large File. "
                    PosA = PosB
                    PosB = InStr(PosA + 1, s, ",", CompareMethod.Binary)
                    If PosB > PosA Then
                        C(i) = Val(Mid(s, PosA + 1, PosB - PosA - 1))
                    Else
                        GoTo EndGetCMCData
                    End If

                    Section = " Parce vol(i) in Large File. "
                    PosA = PosB
                    PosB = InStr(PosA + 1, s, ",", CompareMethod.Binary)
                    If PosB > PosA Then
                        Vol(i) = Val(Mid(s, PosA + 1, PosB - PosA - 1))
                    Else
                        GoTo EndGetCMCData
                    End If

                End If

                ' Stops after 2500 parsed rows, whatever remains in the file.
                If i = 2500 Then

                    Exit While

                End If

            End While
            FileClose(1)
            ' Here gBarsRequested is the number of data rows loaded into slots 1 to i.
            gBarsRequested = i
            GoTo ExitGetCMCData

EndGetCMCData:

            ' Reached when there is no cache file or a cache row is malformed. File 1 is left open
            ' here and is closed at ExitGetCMCData.
            gBarsRequested = 0

        Catch ex As Exception

            ' A failure marks the symbol as "skipped" and stores the step label and exception text
            ' in gE. That text is shown in a message box only when gD is 1.
            gSymbol = "skipped"
            FileClose(1)
            gE = "Error in sub " & ThisFunction & vbCrLf &
            "Section = " & Section & vbCrLf &
            "Error = " & ex.ToString
            If gD = 1 Then MsgBox(gE)
            Err.Clear()

        End Try

ExitGetCMCData:

        ' Every exit path runs through here, so all three file numbers are released even after an
        ' early GoTo or an exception.
        FileClose(1)
        FileClose(2)
        FileClose(3)

    End Sub

End Module
