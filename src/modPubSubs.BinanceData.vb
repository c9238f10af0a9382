' Downloads candlestick bars for one symbol from the Binance klines API, keeps them in a CSV cache
' under gAPF, and loads up to 2500 cached bars into the shared arrays Dates, BarTime, O, H, L, C
' and Vol. The caller puts the Binance symbol and a bar size, joined by an underscore, in gSymbol.
' The number of bars loaded comes back in gBarsRequested, where 0 means nothing usable. When a
' cache file exists, a 100-bar update is fetched, written newest first and spliced onto the cache
' at its oldest bar; otherwise, or when that splice cannot be made, 1000 bars are fetched and the
' cache is rewritten. Both download paths end by reading the cache file back, so the arrays
' reflect the file and not the raw response.
Imports System.Runtime.InteropServices.WindowsRuntime
Imports Ramp9Lite.main
Imports System.IO
Partial Module modPubSubs
    Private randomGenerator As Random

    Public Sub GetBinanceData()
        Dim i As Integer, pq As Integer, CandleColor As String = "AM", u As Integer = 0, zvol As Long
        Dim iStart As String, iEndIndex As Integer, xClose As String = "", rDate As String = ""
        Dim cdt As Date, xDays As Integer = 0, xbase As Date = #1/1/1970#
        Dim xSym As String, xdate As String, choppedF As String = "", xHigh As String = "", tempRecord As String = ""
        Dim dataOK As Integer = 0, onDateFlag As Boolean = True, firstDateFound As String = "", firstFound As Boolean = False
        Dim linI As String = "", linJ As String = "", linX As String = "", cnt As Integer = 0, xLow As String = ""
        Dim xOpen As String = "", xVol As String = "", xMnth As String = "", xDay As String = "", xHH As String = ""
        Dim xClass As Integer = 0, xSym1 As String = ""
        Dim hh As String = "", Mn As String = "", ss As String = "", xfso As String = ""
        Dim xAllFiles As String = "", xScreen As String = "", xLine As String = ""
        Dim xPath As String, xFile As String = "", dimS As String = "dims", tSym As String = ""
        Dim xRecord As String = "", xbc As String = "", xPriorClose As String = "", xSubName As String = "GetBinanceData"
        Dim gBarTime As String = "", ii As Long = 0, ss1 As String = "", tInterval As String = "", uRequest As String = ""
        Dim binanceRecord As String = "", binanceData As String = "", fSymbol As String = "", ss2 As String = ""
        Dim ss3 As String = "", xBarsRetrieved As String = ""
        Try
            ' dimS is reassigned before each step so the Catch block can report which section
            ' failed; keep it current when adding steps.
            dimS = " Build the Binance-Data folder. "
            ' Dir with vbDirectory returns an empty string when the folder is missing, and only
            ' then is it created.
            xPath = Dir(gAPF + "\Binance-Data", vbDirectory)
            If UCase(xPath) = "" Then MkDir(gAPF + "\Binance-Data")
            dimS = " Parce the Root Symbol and Time Per Bar. "
            ' Text before the first underscore becomes tInterval and is sent as the symbol; text
            ' after it selects the interval code, e.g. "XXXYYY_15 MIN" sends symbol XXXYYY with
            ' interval 15m. No underscore, or one in the first position, makes i < 2, sets
            ' gBarsRequested to 0 and skips all work.
            i = InStr(1, gSymbol, "_")
            If i < 2 Then
                gBarsRequested = 0
                GoTo gCleanUpPlease
            Else
                tInterval = Left(gSymbol, i - 1)
                dimS = " Parce the Time Per Bar. "
                xSym1 = Right(gSymbol, Len(gSymbol) - i)
                ' A bar size not listed here leaves ss1 empty, so the request carries an interval
                ' parameter with no value.
                If xSym1 = "1 MIN" Then ss1 = "1m"
                If xSym1 = "5 MIN" Then ss1 = "5m"
                If xSym1 = "15 MIN" Then ss1 = "15m"
                If xSym1 = "30 MIN" Then ss1 = "30m"
                If xSym1 = "60 MIN" Then ss1 = "1h"
                If xSym1 = "120 MIN" Then ss1 = "2h"
                If xSym1 = "240 MIN" Then ss1 = "4h"
                If xSym1 = "360 MIN" Then ss1 = "6h"
                If xSym1 = "480 MIN" Then ss1 = "8h"
                If xSym1 = "1 DAY" Then ss1 = "1d"
                If xSym1 = "1 WEEK" Then ss1 = "1w"
                If xSym1 = "1 MONTH" Then ss1 = "1M"
                dimS = " Does a Local Data File Exist? "
                ' The cache file is named after the whole gSymbol, bar size included, so each
                ' symbol and bar size pair has its own file.
                xSym1 = gAPF + "\Binance-Data\" + gSymbol + ".csv"
                xFile = Dir(xSym1)
                If Not xFile = "" Then
                    'A local file exists. Get the smaller amount of incremented data.
                    dimS = " Small File. Build the Binance Data URL String. "
                    uRequest = "https://api.binance.com/api/v1/klines?"
                    uRequest = uRequest + "symbol=" + Trim(tInterval) + "&"
                    uRequest = uRequest + "interval=" + ss1 + "&"
                    ' Only 100 bars are asked for. The splice below needs the oldest of them to be
                    ' in the cache already, so a gap longer than that forces the full download.
                    uRequest = uRequest + "limit=100"
                    dimS = " Small File. Request the data from Binance "
                    WaitMils(250)
                    binanceData = GetWebPageText(uRequest)
                    ' The fetch time is kept for the fourth header line of the file written below.
                    gDataFileDateTime = Now
                    dimS = " Small File. Print the returned page For trouble shooting. "
                    ' The raw response overwrites BinanceRawText.txt on every call, so only the
                    ' latest response is kept.
                    FileClose(1)
                    FileOpen(1, gAPF + "\BinanceRawText.txt", OpenMode.Output)
                    Print(1, binanceData)
                    FileClose(1)
                    dimS = " Small File. Loop through data rows "
                    ' pq starts at 2 to pass the bracket that opens the outer array. Each pass
                    ' finds a row's "[" and takes the open time up to the first comma. Any missing
                    ' delimiter ends the loop, leaving u one past the last complete row.
                    onDateFlag = True
                    u = 1
                    pq = 2
                    While onDateFlag
                        i = InStr(pq, binanceData, "[")
                        If i > 0 Then
                            pq = InStr(i, binanceData, ",")
                            If pq > 0 Then
                                dimS = " Small File. Convert the records Date To a VB.Net standard Date data type. "
                                iStart = Mid(binanceData, i + 1, pq - i - 1)
                                zvol = CLng(iStart)
                                ' The open time is in milliseconds since 1970. xbase has no
                                ' DateTimeKind, so ToLocalTime treats it as UTC and shifts it to
                                ' the machine's zone. Month and day are zero-padded so the date
                                ' always has eight digits, e.g. month 3 and day 7 give yyyy0307,
                                ' which the reader later checks through the comma at position 9.
                                cdt = xbase.AddMilliseconds(CDbl(iStart))
                                cdt = cdt.ToLocalTime
                                xdate = CStr(cdt.Year)
                                xMnth = CStr(cdt.Month)
                                xDay = CStr(cdt.Day)
                                If Len(xDay) < 2 Then xDay = "0" + xDay
                                If Len(xMnth) < 2 Then xMnth = "0" + xMnth
                                rDate = xdate + xMnth + xDay
                                Dates(u) = CLng(rDate)
                                dimS = " Small File. Convert the record's time to Ramps standard time format. "
                                hh = CStr(cdt.Hour)
                                Mn = CStr(cdt.Minute)
                                ss = CStr(cdt.Second)
                                If Len(Mn) < 2 Then Mn = "0" + Mn
                                If Len(ss) < 2 Then ss = "0" + ss
                                CandleColor = "AM"
                                ' Converts to a 12-hour clock: hour 0 gives 12 AM, 12 gives 12 PM
                                ' and 13:05:09 gives "1:05:09 PM". The hour is not padded, so the
                                ' time text varies in width.
                                If Val(hh) >= 12 Then
                                    CandleColor = "PM"
                                    hh = CStr(Val(hh) - 12)
                                End If
                                If Val(hh) < 1 Then hh = "12"
                                gBarTime = hh + ":" + Mn + ":" + ss + " " + CandleColor
                                BarTime(u) = gBarTime
                            Else
                                Exit While
                            End If
                        Else
                            Exit While
                        End If
                        dimS = " Small File. Parse the Open "
                        ' pq + 2 skips the comma and the quote after it, and the length pq - i - 1
                        ' leaves out the quote before the next comma, so a quoted price comes out
                        ' bare. The invariant culture reads the decimal point the same under any
                        ' regional setting.
                        i = pq + 2
                        pq = InStr(i, binanceData, ",")
                        If pq > 0 Then
                            xOpen = Mid(binanceData, i, pq - i - 1)
                            ' A Single keeps about seven significant digits, so the ten decimals
                            ' written later carry no extra precision.
                            O(u) = Single.Parse(xOpen, CultureInfo.InvariantCulture)
                        Else
                            Exit While
                        End If
                        dimS = " Small File. Parse the High "
                        i = pq + 2
                        pq = InStr(i, binanceData, ",")
                        If pq > 0 Then
                            xHigh = Mid(binanceData, i, pq - i - 1)
                            H(u) = Single.Parse(xHigh, CultureInfo.InvariantCulture)
                        Else
                            Exit While
                        End If
                        dimS = " Small File. Parse the Low "
                        i = pq + 2
                        pq = InStr(i, binanceData, ",")
                        If pq > 0 Then
                            xLow = Mid(binanceData, i, pq - i - 1)
                            L(u) = Single.Parse(xLow, CultureInfo.InvariantCulture)
                        Else
                            Exit While
                        End If
                        dimS = " Small File. Parse the Close "
                        i = pq + 2
                        pq = InStr(i, binanceData, ",")
                        If pq > 0 Then
                            xClose = Mid(binanceData, i, pq - i - 1)
                            C(u) = Single.Parse(xClose, CultureInfo.InvariantCulture)
                        Else
                            Exit While
                        End If
                        dimS = " Small File. Parse the Volume "
                        i = pq + 2
                        pq = InStr(i, binanceData, ",")
                        If pq > 0 Then
                            xVol = Mid(binanceData, i, pq - i - 1)
                            ' Val reads the leading number and CLng rounds it to a whole unit, so
                            ' fractional volume is lost, e.g. 12.7 becomes 13.
                            Vol(u) = CLng(Val(xVol))
                        Else
                            Exit While
                        End If
                        ' pq now sits on the comma after the volume, so the next search for "["
                        ' passes the row's remaining fields and lands on the next row.
                        u = u + 1
                        xBarsRetrieved = ""
                    End While
                    onDateFlag = False
                    u = u - 1
                    ' The splice runs only when all 100 requested rows were parsed; a shorter
                    ' response falls through to the full download.
                    If u >= 100 Then
                        dimS = " Small File. Replace all missing OHL prices with  close prices. "
                        ' A bar with a zero in O, H or L gets all three set to its close, so it is
                        ' drawn flat at that level.
                        For i = 2 To u
                            If O(i) = 0 Or H(i) = 0 Or L(i) = 0 Then
                                O(i) = C(i)
                                H(i) = C(i)
                                L(i) = C(i)
                            End If
                        Next
                        dimS = " Small File. Print the new small symbol-update.csv data file. "
                        FileClose(1)
                        xSym1 = gAPF + "\Binance-Data\" + gSymbol + "-Update.csv"
                        FileOpen(1, xSym1, OpenMode.Output)
                        ' The header is seven lines: two blank lines, because gCompanyName and
                        ' gWebSite are cleared first, then the bar count, the fetch time and three
                        ' fillers. The reader skips exactly these seven lines.
                        gCompanyName = "" : gWebSite = ""
                        PrintLine(1, gCompanyName)
                        PrintLine(1, gWebSite)
                        PrintLine(1, CStr(u))
                        PrintLine(1, Trim(gDataFileDateTime))
                        PrintLine(1, "not used")
                        PrintLine(1, "not used")
                        PrintLine(1, "not used")
                        ' Rows are stored in response order; writing from u down to 1 puts the
                        ' newest bar first, the order the cache file uses.
                        For i = u To 1 Step -1
                            ' The date is written as a plain integer.
                            xLine = Format(Dates(i), "0") + ","
                            xLine = xLine + BarTime(i) + ","
                            ' Fixed ten-decimal formatting with the invariant culture gives each
                            ' bar the same line text every time it is written, which the merge
                            ' needs for its exact line comparison.
                            xLine = xLine + O(i).ToString("0.0000000000", CultureInfo.InvariantCulture) + ","
                            xLine = xLine + H(i).ToString("0.0000000000", CultureInfo.InvariantCulture) + ","
                            xLine = xLine + L(i).ToString("0.0000000000", CultureInfo.InvariantCulture) + ","
                            xLine = xLine + C(i).ToString("0.0000000000", CultureInfo.InvariantCulture) + ","
                            xLine = xLine + Format(Vol(i), "0") + ","
                            PrintLine(1, xLine)
                        Next
                        FileClose(1)
                        'Merge update data with large file.
                        dimS = " Merge the update and large file. "
                        xSym1 = gAPF + "\Binance-Data\" + gSymbol + "-Update.csv"
                        xFile = gAPF + "\Binance-Data\" + gSymbol + ".csv"
                        xSym = gAPF + "\Binance-Data\temp.csv"
                        FileClose(1) : FileClose(2) : FileClose(3)
                        FileOpen(1, xSym1, OpenMode.Input)
                        FileOpen(2, xFile, OpenMode.Input)
                        FileOpen(3, xSym, OpenMode.Output)
                        u = 0
                        dimS = " Add the newer update data. "
                        ' Every update line, its seven header lines included, is copied to
                        ' temp.csv, so the merged file carries the update's header. After the loop
                        ' tempRecord holds the last line, which is the oldest bar of the update.
                        While Not EOF(1)
                            u = u + 1 : tempRecord = LineInput(1)
                            PrintLine(3, tempRecord)
                        End While
                        firstDateFound = tempRecord : firstFound = False
                        dimS = " Add the older data. "
                        ' Cache lines up to and including the one identical to that oldest bar are
                        ' dropped, which removes the old header and the bars the update already
                        ' holds; later lines are appended. u counts header lines too, so the
                        ' merged file stops at 2501 lines.
                        While Not EOF(2)
                            tempRecord = LineInput(2)
                            If Not firstFound Then
                                If tempRecord = firstDateFound Then firstFound = True
                            Else
                                u = u + 1
                                PrintLine(3, tempRecord)
                                If u > 2500 Then Exit While
                            End If
                        End While
                        FileClose(1) : FileClose(2) : FileClose(3)
                        ' This is a line count. A successful read of the cache replaces it with
                        ' the number of bars loaded.
                        gBarsRequested = u
                        ' With no matching line, either because the cache ends more than 100 bars
                        ' back or because the line text differs, temp.csv is not used and the full
                        ' download below rebuilds the cache.
                        If firstFound Then
                            dimS = " Copy temp.csv to gSymbol.csv "
                            ' FileCopy overwrites the cache with the merged file before it is read
                            ' back.
                            FileCopy(xSym, xFile)
                            GoTo gReadLargeFile
                        End If
                    End If
                End If
                'Start Large Data Section.
                'Get the larger amount of data.
                dimS = " Large File. Build the Binance Data URL String. "
                uRequest = "https://api.binance.com/api/v1/klines?"
                uRequest = uRequest + "symbol=" + Trim(tInterval) + "&"
                uRequest = uRequest + "interval=" + ss1 + "&"
                ' The full download asks for 1000 bars.
                uRequest = uRequest + "limit=1000"
                dimS = " Large File. Request the data from Binance "
                WaitMils(1000)
                binanceData = GetWebPageText(uRequest)
                gDataFileDateTime = Now
                dimS = " Large File. Print the returned page For trouble shooting. "
                FileClose(1)
                FileOpen(1, gAPF + "\BinanceRawText.txt", OpenMode.Output)
                Print(1, binanceData)
                FileClose(1)
                dimS = " Large File. Loop through data rows "
                onDateFlag = True
                u = 1
                pq = 2
                While onDateFlag
                    i = InStr(pq, binanceData, "[")
                    If i > 0 Then
                        pq = InStr(i, binanceData, ",")
                        If pq > 0 Then
                            dimS = " Large File. Convert the records Date To a VB.Net standard Date data type. "
                            iStart = Mid(binanceData, i + 1, pq - i - 1)
                            zvol = CLng(iStart)
                            cdt = xbase.AddMilliseconds(CDbl(iStart))
                            cdt = cdt.ToLocalTime
                            xdate = CStr(cdt.Year)
                            xMnth = CStr(cdt.Month)
                            xDay = CStr(cdt.Day)
                            If Len(xDay) < 2 Then xDay = "0" + xDay
                            If Len(xMnth) < 2 Then xMnth = "0" + xMnth
                            rDate = xdate + xMnth + xDay
                            Dates(u) = CLng(rDate)
                            dimS = " Large File. Convert the record's time to Ramps standard time format. "
                            hh = CStr(cdt.Hour)
                            Mn = CStr(cdt.Minute)
                            ss = CStr(cdt.Second)
                            If Len(Mn) < 2 Then Mn = "0" + Mn
                            If Len(ss) < 2 Then ss = "0" + ss
                            CandleColor = "AM"
                            If Val(hh) >= 12 Then
                                CandleColor = "PM"
                                hh = CStr(Val(hh) - 12)
                            End If
                            If Val(hh) < 1 Then hh = "12"
                            gBarTime = hh + ":" + Mn + ":" + ss + " " + CandleColor
                            BarTime(u) = gBarTime
                        Else
                            Exit While
                        End If
                    Else
                        Exit While
                    End If
                    dimS = " Large File. Parse the Open "
                    i = pq + 2
                    pq = InStr(i, binanceData, ",")
                    If pq > 0 Then
                        xOpen = Mid(binanceData, i, pq - i - 1)
                        O(u) = Single.Parse(xOpen, CultureInfo.InvariantCulture)
                    Else
                        Exit While
                    End If
                    dimS = " Large File. Parse the High "
                    i = pq + 2
                    pq = InStr(i, binanceData, ",")
                    If pq > 0 Then
                        xHigh = Mid(binanceData, i, pq - i - 1)
                        H(u) = Single.Parse(xHigh, CultureInfo.InvariantCulture)
                    Else
                        Exit While
                    End If
                    dimS = " Large File. Parse the Low "
                    i = pq + 2
                    pq = InStr(i, binanceData, ",")
                    If pq > 0 Then
                        xLow = Mid(binanceData, i, pq - i - 1)
                        L(u) = Single.Parse(xLow, CultureInfo.InvariantCulture)
                    Else
                        Exit While
                    End If
                    dimS = " Large File. Parse the Close "
                    i = pq + 2
                    pq = InStr(i, binanceData, ",")
                    If pq > 0 Then
                        xClose = Mid(binanceData, i, pq - i - 1)
                        C(u) = Single.Parse(xClose, CultureInfo.InvariantCulture)
                    Else
                        Exit While
                    End If
                    dimS = " Large File. Parse the Volume "
                    i = pq + 2
                    pq = InStr(i, binanceData, ",")
                    If pq > 0 Then
                        xVol = Mid(binanceData, i, pq - i - 1)
                        Vol(u) = CLng(Val(xVol))
                    Else
                        Exit While
                    End If
                    u = u + 1
                    xBarsRetrieved = ""
                End While
                onDateFlag = False
                u = u - 1
                ' When no bar parses, the existing cache, if there is one, is read instead of
                ' being replaced by an empty file.
                If u < 1 Then GoTo gReadLargeFile
                dimS = " Large File. Replace all missing OHL prices with  close prices. "
                For i = 2 To u
                    If O(i) = 0 Or H(i) = 0 Or L(i) = 0 Then
                        O(i) = C(i)
                        H(i) = C(i)
                        L(i) = C(i)
                    End If
                Next
                dimS = " Large File. Print the new large .csv data file. "
                FileClose(1)
                xSym1 = gAPF + "\Binance-Data\" + gSymbol + ".csv"
                ' Opening for output truncates the cache, so the full download replaces all
                ' earlier history with at most 1000 bars.
                FileOpen(1, xSym1, OpenMode.Output)
                gCompanyName = "" : gWebSite = ""
                PrintLine(1, gCompanyName)
                PrintLine(1, gWebSite)
                PrintLine(1, CStr(u))
                PrintLine(1, Trim(gDataFileDateTime))
                PrintLine(1, "not used")
                PrintLine(1, "not used")
                PrintLine(1, "not used")
                For i = u To 1 Step -1
                    xLine = Format(Dates(i), "0") + ","
                    xLine = xLine + BarTime(i) + ","
                    xLine = xLine + O(i).ToString("0.0000000000", CultureInfo.InvariantCulture) + ","
                    xLine = xLine + H(i).ToString("0.0000000000", CultureInfo.InvariantCulture) + ","
                    xLine = xLine + L(i).ToString("0.0000000000", CultureInfo.InvariantCulture) + ","
                    xLine = xLine + C(i).ToString("0.0000000000", CultureInfo.InvariantCulture) + ","
                    xLine = xLine + Format(Vol(i), "0") + ","
                    PrintLine(1, xLine)
                Next
                FileClose(1)
            End If
            'Finished Large Data Section.
gReadLargeFile:
            dimS = " Read Large .CSV File. "
            xFile = gAPF + "\Binance-Data\" + gSymbol + ".csv"
            xSym1 = Dir(xFile)
            If Not xSym1 = "" Then
                ' u counts file lines and cnt counts accepted bars. The seven header lines and any
                ' line of 20 characters or fewer are skipped.
                u = 0 : cnt = 0
                FileClose(1)
                FileOpen(1, gAPF + "\Binance-Data\" + gSymbol + ".csv", OpenMode.Input)
                While Not EOF(1)
                    u = u + 1
                    xRecord = LineInput(1)
                    If u > 7 And Len(xRecord) > 20 Then
                        cnt = cnt + 1
                        dimS = " Parce Dates(i) in Large File. "
                        i = InStr(1, xRecord, ",")
                        ' The first comma must sit at position 9, right after an eight-digit date.
                        ' Any other position marks the whole file bad and sets gBarsRequested to
                        ' 0, even when earlier lines have already filled the arrays.
                        If Not i = 9 Then
                            GoTo gBadDataFile
                        Else
                            Dates(cnt) = CLng(Val(Left(xRecord, i - 1)))
                        End If
                        dimS = " Parce the time in large file. "
                        ' Each field lies between two consecutive commas, and a missing comma also
                        ' marks the file bad. Val reads a period as the decimal point under any
                        ' regional setting, so the numbers written above read back the same way.
                        pq = InStr((i + 1), xRecord, ",")
                        If pq > i Then BarTime(cnt) = Mid(xRecord, i + 1, pq - i - 1) Else GoTo gBadDataFile
                        dimS = " Parce O(i) in Large File. "
                        i = pq
                        pq = InStr((i + 1), xRecord, ",")
                        If pq > i Then O(cnt) = CSng(Val(Mid(xRecord, i + 1, pq - i - 1))) Else GoTo gBadDataFile
                        dimS = " Parce H(i) in Large File. "
                        i = pq
                        pq = InStr((i + 1), xRecord, ",")
                        If pq > i Then H(cnt) = CSng(Val(Mid(xRecord, i + 1, pq - i - 1))) Else GoTo gBadDataFile
                        dimS = " Parce l(i) in Large File. "
                        i = pq
                        pq = InStr((i + 1), xRecord, ",")
                        If pq > i Then L(cnt) = CSng(Val(Mid(xRecord, i + 1, pq - i - 1))) Else GoTo gBadDataFile
                        dimS = " Parce C(i) in Large File. "
                        i = pq
                        pq = InStr((i + 1), xRecord, ",")
                        If pq > i Then C(cnt) = CSng(Val(Mid(xRecord, i + 1, pq - i - 1))) Else GoTo gBadDataFile
                        dimS = " Parce vol(i) in Large File. "
                        i = pq
                        pq = InStr((i + 1), xRecord, ",")
                        If pq > i Then Vol(cnt) = CLng(Val(Mid(xRecord, i + 1, pq - i - 1))) Else GoTo gBadDataFile
                    End If
                    ' At most 2500 bars are loaded; later lines in the file are ignored.
                    If cnt = 2500 Then Exit While
                End While
                FileClose(1)
                gBarsRequested = cnt
                ' Jumping past gBadDataFile keeps the count just set from being reset to 0.
                GoTo gCleanUpPlease
            End If
' Reached when the cache file does not exist or when a line fails the checks above.
gBadDataFile:
            FileClose(1)
            gBarsRequested = 0
        Catch ex As Exception
            ' On any exception gSymbol becomes "skipped" and gBarsRequested keeps whatever value
            ' it had. gE gets the message with the failing section, and the message is shown only
            ' when gD is 1.
            gSymbol = "skipped"
            FileClose(1)
            gE = "Error in sub " + xSubName + Chr(13) + Chr(10) + "Section = " + dimS + Chr(13) + Chr(10) + "Error = " + ex.ToString
            If gD = 1 Then MsgBox(gE)
            Err.Clear()
        End Try
gCleanUpPlease:
        ' Every exit reaches this label, including the early underscore check and the Catch block,
        ' so all three file numbers are closed.
        FileClose(1) : FileClose(2) : FileClose(3)
    End Sub
End Module
