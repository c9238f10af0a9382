' Loads, checks and trims one symbol's price bars, then writes them out for charting, with two
' small numeric helpers. LoadHistDataArraysPart2 fills the shared module arrays Dates, O, H, L, C,
' Vol and BarTime through a source-specific loader, then narrows gBarsRequested step by step:
' compression, bad-value cuts, the gBarsBack shift and the volume, price and surge filters.
' ReturnNumberFromString cleans the filter settings, and LogChartVal projects a straight line in
' log space. MakeChart later reads the first gChartBars entries of the same arrays, so they must
' already hold at least that many bars. Each routine reports failures by writing a message to gE
' rather than throwing.
Imports System, System.Collections, System.ComponentModel, System.Drawing
Imports System.Data, System.IO, System.Threading, System.Globalization

Partial Module modPubSubs
    Private a As Random

    ''' <summary>
    ''' Every rejection jumps to Line1 with a message in gE and skips the final ReDim Preserve, so
    ''' the arrays keep their 2500-slot size. Only a full pass trims them to gBarsRequested.
    ''' </summary>
    Public Sub LoadHistDataArraysPart2()
        Dim B As Integer = 0
        Dim iFactor As Integer = 1
        Dim fHigh As Single = 0.0
        Dim fLow As Single = 0.0
        Dim iFact As Integer = 1
        Dim sFileName As String = ""
        Dim section As String = "dims"
        Dim sub_name As String = "LoadHistDataArrays"
        Dim v1 As Boolean
        Dim nPerChance As Double
        Dim iFlat As Integer = 0
        Dim GetBars As Integer = 1
        Dim fPerChance As Single
        Dim fOpen As Double
        Dim sDateFile As String = ""
        Dim sDisplayDate As String = ""
        Dim iBarsNeeded As Integer
        Dim lvolume As Long
        Dim lTemp As Long = 1
        Dim nSum As Double
        Dim J As Long

        ' Cleared first so the previous symbol's values don't carry into the chart header records
        ' that MakeChart writes.
        section = " Initialize Variables "
        gCompanyName = ""
        gWebSite = ""

        section = " List Of Required Global Values "
        Try
            ' The symbol is copied here because later checks may overwrite gSymbol with "skipped",
            ' and the cleanup at Line1 still needs the real name to find the csv.
            sFileName = gSymbol

            If gDataSource = "internet1" Or gDataSource = "Files" Or gDataSource = "coinmarketcap" Or gDataSource = "MetaStock" Then
                GetBars = Val(RampForm1.cmbDaysPerBar.Text)
                ' The fetch is scaled up so compression can bring it back to the requested count.
                ' For example, 200 bars at 5 days per bar fetches 1000. If the combo text has no
                ' leading number, Val gives 0, which zeroes the request, and the symbol is skipped
                ' below.
                gBarsRequested = gBarsRequested * GetBars
            End If

            section = " Define the gTimePerBar "
            ' Later matches override earlier ones. A frame containing "MIN" such as "5 MIN"
            ' becomes "5 minute bars", while one matching none of the keywords gets " day bars"
            ' appended as is.
            sDisplayDate = GetTimeFrame(gSymbol)
            gTimePerBar = sDisplayDate & " day bars"
            If InStr(1, sDisplayDate, "MIN") Then
                gTimePerBar = LCase(sDisplayDate) & "ute bars"
            End If
            If InStr(1, sDisplayDate, "DAY") Then
                gTimePerBar = LCase(sDisplayDate) & " bars"
            End If
            If InStr(1, sDisplayDate, "WEEK") Then
                gTimePerBar = LCase(sDisplayDate) & " bars"
            End If
            If InStr(1, sDisplayDate, "MONTH") Then
                gTimePerBar = LCase(sDisplayDate) & " bars"
            End If

            section = "Clear Arrays"
            ' ReDim without Preserve discards the previous symbol's data and leaves indexes 0 to
            ' 2500. The loaders and all later steps use indexes from 1.
            ReDim Dates(2500)
            ReDim O(2500)
            ReDim H(2500)
            ReDim L(2500)
            ReDim C(2500)
            ReDim Vol(2500)
            ReDim BarTime(2500)

            section = " Check For illegal symbols. "
            ' The comparison is case-insensitive, and each match jumps straight to the cleanup
            ' with a message in gE.
            If UCase(gSymbol) = "PRN" Then
                gE = "PRN Is an illegal symbol."
                GoTo Line1
            End If
            If UCase(gSymbol) = "PRN.A" Then
                gE = "PRN.A Is an illegal symbol."
                GoTo Line1
            End If
            If UCase(gSymbol) = "PRN.B" Then
                gE = "PRN.B Is an illegal symbol."
                GoTo Line1
            End If

            section = " Get Text File Data "
            ' The source names are distinct, so at most one loader runs. From here on,
            ' gBarsRequested is treated as the count of bars now in the arrays.
            If gDataSource = "Files" Then
                GetTextFileData()
            End If

            section = " Get Internet1 File Data "
            If gDataSource = "internet1" Then
                GetInternet1Data()
            End If

            section = " Get CoinMarketCap Data "
            If gDataSource = "coinmarketcap" Then
                GetCoinMarketCapData()
            End If

            section = " Get Binance Data "
            If gDataSource = "binance" Then
                GetBinanceData()
            End If

            section = " Check the Symbol = skipped status. "
            If gSymbol = "skipped" Or gBarsRequested = 0 Then
                gE = "No Data Returned Symbol " & gSymbol & " skipped 1 "
                GoTo Line1
            End If

            section = " gBarsRequested = bars returned. "
            gBarsRequested = gBarsRequested

            section = "Compress To multi day bars."
            ' The compression happens in place. Target index B never exceeds its first source
            ' index (B-1)*iFact+1, so no source bar is overwritten before it is read. For example,
            ' 103 bars at iFact 5 give 20 new bars, and the 3 leftover bars are dropped.
            If gDataSource = "internet1" Or gDataSource = "Files" Or gDataSource = "coinmarketcap" Or gDataSource = "MetaStock" Then
                If GetBars > 1 Then
                    iFact = GetBars
                    iFactor = gBarsRequested
                    gBarsRequested = Int(iFactor / iFact)
                    For B = 1 To gBarsRequested
                        ' O is taken from the last bar of each group and C and Dates from the
                        ' first, matching newest-first order. For B=2 with iFact 5, O comes from
                        ' bar 10, and C and Dates come from bar 6.
                        O(B) = O((B - 1) * iFact + iFact)
                        C(B) = C((B - 1) * iFact + 1)
                        Dates(B) = Dates((B - 1) * iFact + 1)
                        fLow = 1000000
                        fHigh = -1
                        lvolume = 0
                        ' H becomes the group maximum, L the group minimum and Vol the sum of the
                        ' group.
                        For iBar As Integer = (B - 1) * iFact + 1 To (B - 1) * iFact + iFact
                            If H(iBar) > fHigh Then fHigh = H(iBar)
                            If L(iBar) < fLow Then fLow = L(iBar)
                            lvolume = lvolume + Vol(iBar)
                        Next iBar
                        H(B) = fHigh
                        L(B) = fLow
                        Vol(B) = lvolume
                    Next B
                End If
            End If

            section = " Set H() And L() To value Of C() For line charts. "
            ' For line charts, H and L are collapsed onto C so any range logic that follows sees
            ' zero-height bars.
            If gChartType = "line" Then
                For lTemp = 1 To gBarsRequested
                    H(lTemp) = C(lTemp)
                    L(lTemp) = C(lTemp)
                Next lTemp
            End If

            section = " Check For negative Or 0 values. "
            For lTemp = 1 To gBarsRequested
                If C(lTemp) <= 0 Or L(lTemp) < 0 Then
                    ' A non-positive close or negative low keeps only the bars newer than it, less
                    ' one more, e.g. a bad bar at 120 keeps 118. The newest bad bar decides.
                    gBarsRequested = lTemp - 2
                    Exit For
                End If
            Next

            section = " Were at least 50 bars returned? "
            ' This requires 30 bars beyond the gBarsBack bars that are removed later. For example,
            ' with gBarsBack 10, 39 bars are rejected and 40 pass.
            If gBarsRequested < 30 + gBarsBack Then
                gE = "No Data Returned Symbol " & gSymbol & " skipped 2 "
                gSymbol = "skipped"
                GoTo Line1
            End If

            section = " Skip data checks for Binance data. "
            ' Binance data skips the flatline and bad-value checks and goes straight to the
            ' gBarsBack shift.
            If gDataSource = "binance" Then GoTo Line777

            section = "Check For Flatline data."
            iFlat = 0
            ' iFlat counts consecutive equal closes and resets on any change. It passes 10 once 12
            ' equal closes appear in a row. If that run ends at bar 200, the history is cut to 190
            ' bars. If it ends at bar 160 or below, the symbol is rejected.
            For lTemp = 2 To gBarsRequested
                If C(lTemp) = C(lTemp - 1) Then
                    iFlat = iFlat + 1
                Else
                    iFlat = 0
                End If

                If iFlat > 10 Then
                    If (lTemp - 10) > 150 Then
                        gBarsRequested = lTemp - 10
                        Exit For
                    Else
                        gE = "Flat Line Data For over 10 bars. Symbol " & gSymbol & " skipped."
                        GoTo Line1
                    End If
                End If
            Next

            section = "Check For Bad Data"
            fPerChance = 5
            ' This scan runs only when gRT_Alerts is set and the symbol starts with "$$". With
            ' fPerChance 1.1, any O, C, H or L value more than 10% above, or below 1/1.1 of, the
            ' next older bar counts as bad.
            If Not gRT_Alerts Then GoTo Line777
            If Left(gSymbol, 2) = "$$" Then fPerChance = 1.1 Else GoTo Line777

            J = gBarsRequested
            ' The loop walks from older bars toward bar 1, so the newest bad bar found sets the
            ' final cut. A bad bar above 60 trims the history to just before it, while one at 60
            ' or lower rejects the symbol.
            For lTemp = J - 2 To 1 Step -1
                ' For example, with O(70)=115 and O(71)=100, 115 exceeds 110, so gBarsRequested
                ' becomes 69.
                If O(lTemp) > fPerChance * O(lTemp + 1) Then
                    If lTemp > 60 Then
                        gBarsRequested = lTemp - 1
                    Else
                        gE = "1 bad data in " & gSymbol & " on " & Str(Dates(lTemp)) & ", symbol skipped.J = " & Str(lTemp) & Str(J)
                        GoTo Line1
                    End If
                End If

                If O(lTemp) < (1 / fPerChance) * O(lTemp + 1) Then
                    If lTemp > 60 Then
                        gBarsRequested = lTemp - 1
                    Else
                        gE = "2 bad data in " & gSymbol & " on " & Str(Dates(lTemp)) & ", symbol skipped.J = " & Str(lTemp) & Str(J)
                        GoTo Line1
                    End If
                End If

                If C(lTemp) > fPerChance * C(lTemp + 1) Then
                    If lTemp > 60 Then
                        gBarsRequested = lTemp - 1
                    Else
                        gE = "3 bad data in " & gSymbol & " on " & Str(Dates(lTemp)) & ", symbol skipped.J = " & Str(lTemp) & Str(J)
                        GoTo Line1
                    End If
                End If

                If C(lTemp) < (1 / fPerChance) * C(lTemp + 1) Then
                    If lTemp > 60 Then
                        gBarsRequested = lTemp - 1
                    Else
                        gE = "4 bad data in " & gSymbol & " on " & Str(Dates(lTemp)) & ", symbol skipped.J = " & Str(lTemp) & Str(J)
                        GoTo Line1
                    End If
                End If

                If H(lTemp) > fPerChance * H(lTemp + 1) Then
                    If lTemp > 60 Then
                        gBarsRequested = lTemp - 1
                    Else
                        gE = "5 bad data in " & gSymbol & " on " & Str(Dates(lTemp)) & ", symbol skipped.J = " & Str(lTemp) & Str(J)
                        GoTo Line1
                    End If
                End If

                If H(lTemp) < (1 / fPerChance) * H(lTemp + 1) Then
                    If lTemp > 60 Then
                        gBarsRequested = lTemp - 1
                    Else
                        gE = "6 bad data in " & gSymbol & " on " & Str(Dates(lTemp)) & ", symbol skipped.J = " & Str(lTemp) & Str(J)
                        GoTo Line1
                    End If
                End If

                If L(lTemp) > fPerChance * L(lTemp + 1) Then
                    If lTemp > 60 Then
                        gBarsRequested = lTemp - 1
                    Else
                        gE = "7 bad data in " & gSymbol & " on " & Str(Dates(lTemp)) & ", symbol skipped.J = " & Str(lTemp) & Str(J)
                        GoTo Line1
                    End If
                End If

                If L(lTemp) < (1 / fPerChance) * L(lTemp + 1) Then
                    If lTemp > 60 Then
                        gBarsRequested = lTemp - 1
                    Else
                        gE = "8 bad data in " & gSymbol & " on " & Str(Dates(lTemp)) & ", symbol skipped.J = " & Str(lTemp) & Str(J)
                        GoTo Line1
                    End If
                End If
            Next
Line777:

            section = " Roll the date back to gBarsBack. "
            ' Every slot is shifted down by gBarsBack, counting upward so each source is read
            ' before any write reaches it. With gBarsBack 5, bar 6 becomes bar 1, and the five
            ' newest bars are dropped.
            If gBarsBack > 0 Then
                For lTemp = 1 To UBound(C)
                    If lTemp > gBarsBack Then
                        O(lTemp - gBarsBack) = O(lTemp)
                        H(lTemp - gBarsBack) = H(lTemp)
                        L(lTemp - gBarsBack) = L(lTemp)
                        C(lTemp - gBarsBack) = C(lTemp)
                        Vol(lTemp - gBarsBack) = Vol(lTemp)
                        Dates(lTemp - gBarsBack) = Dates(lTemp)
                    End If
                Next

                gBarsRequested = gBarsRequested - gBarsBack
            End If

            If gUseSurgeFilter = 1 Or gUsePVFilters = 1 Then
                section = " Calculate the average volume. "
                ' Vol is summed in hundreds from bar 3 through bar iBarsNeeded+3, skipping the two
                ' newest bars, then divided by iBarsNeeded. A blank or zero setting falls back to
                ' 30. fOpen holds this average for both filters.
                iBarsNeeded = Val(ReturnNumberFromString(gAverageBars))
                If iBarsNeeded = 0 Then iBarsNeeded = 30
                For lTemp = 3 To iBarsNeeded + 3
                    nSum = nSum + (Vol(lTemp) / 100)
                Next
                fOpen = nSum / iBarsNeeded
            End If

            section = " Handle the Volume Filter. "
            If gUsePVFilters = 1 Then
                If Not Left(gSymbol, 2) = "$$" Then
                    ' The average is in hundreds, so it is multiplied back to units only for
                    ' internet1 data. An average of 1 or less bypasses both volume limits.
                    lvolume = fOpen
                    If gDataSource = "internet1" Then lvolume = fOpen * 100
                    If lvolume > 1 Then
                        If lvolume < Val(ReturnNumberFromString(gMinVol)) Then
                            gBarsRequested = 0
                            gE = " Failed Min Volume Filter. "
                            GoTo Line1
                        End If
                        ' The maximum applies only when its cleaned setting exceeds 2. A blank
                        ' setting cleans to an empty string, which Val reads as 0 and so disables
                        ' it.
                        If lvolume > Val(ReturnNumberFromString(gMaxVol)) And Val(ReturnNumberFromString(gMaxVol)) > 2 Then
                            gBarsRequested = 0
                            gE = " Failed Max Volume Filter. "
                            GoTo Line1
                        End If
                    End If
                End If
            End If

            section = " Handle the Price Filter. "
            If gUsePVFilters = 1 Then
                ' Only the newest close, C(1), is tested. A blank minimum reads as 0, and the
                ' maximum is ignored unless it is positive.
                If C(1) < Val(ReturnNumberFromString(gMinPrice)) Then
                    gBarsRequested = 0
                    gE = " Failed Min Price Filter. "
                    GoTo Line1
                End If

                If C(1) > Val(ReturnNumberFromString(gMaxPrice)) And Val(ReturnNumberFromString(gMaxPrice)) > 0 Then
                    gBarsRequested = 0
                    gE = " Failed Max Price Filter. "
                    GoTo Line1
                End If
            End If

            section = " Handle the Volume Surge Filter. "
            If gUseSurgeFilter = 1 Then
                If Not Left(gSymbol, 2) = "$$" Then
                    v1 = False
                    For lTemp = 1 To gSurgeBars
                        section = " Caculate the surge percent. "
                        ' This is the percent by which a bar's volume, in hundreds, exceeds the
                        ' average. For example, an average of 5000 and a Vol of 800000 gives 8000,
                        ' which is a 60% surge. Any single bar among the first gSurgeBars above
                        ' gSurgePerc passes the filter.
                        nPerChance = ((Vol(lTemp) / 100 - fOpen) / fOpen) * 100

                        section = " Check the volume surge percent. "
                        If nPerChance > gSurgePerc Then
                            v1 = True
                        End If
                    Next

                    If Not v1 Then
                        gBarsRequested = 0
                        gE = "Surge Filter Failed" & Chr(34)
                        gSymbol = "skipped"
                        GoTo Line1
                    End If
                End If
            End If

            section = " Redim the arrays to match the data returned. "
            ' This trims the arrays to indexes 0 to gBarsRequested, so UBound matches the bar
            ' count for later code.
            ReDim Preserve Dates(gBarsRequested)
            ReDim Preserve O(gBarsRequested)
            ReDim Preserve H(gBarsRequested)
            ReDim Preserve L(gBarsRequested)
            ReDim Preserve C(gBarsRequested)
            ReDim Preserve Vol(gBarsRequested)
            ReDim Preserve BarTime(gBarsRequested)

Line1:
            section = " Delete potentially corrupt data files. "
            ' The cached csv is removed when the symbol was skipped, fewer than 50 bars remain, or
            ' gE holds anything other than "0". No file is deleted when the data folder is
            ' gAPF\none.
            If LCase(gSymbol) = "skipped" Or gBarsRequested < 50 Or gE <> "0" Then
                If gDataFolder <> gAPF & "\none" Then
                    sDisplayDate = gDataFolder & "\" & sFileName & ".csv"
                    ' Dir returns an empty string when the file is absent, which keeps Kill from
                    ' being called on a missing path.
                    sDateFile = Dir(sDisplayDate, FileAttribute.Normal)
                    If sDateFile <> "" Then Kill(sDisplayDate)
                End If
            End If

        Catch ex As Exception
            ' Section names the last step reached, so the message points to where the exception
            ' arose. The popup appears only when gD is 1.
            gE = "Error in sub " & sub_name & vbNewLine & "Section = " & section & vbNewLine & "Error = " & ex.ToString
            If gD = 1 Then MsgBox(gE)
        End Try

        Exit Sub

    End Sub

    Public Sub MACDDivTestSingleMACD()
        Dim sub_name As String = ""
        Dim section As String = "dims"
        Dim MACDFilter As String = ""

        section = " List of Required Global Values "
        Try
            MACDFilter = 1

        Catch ex As Exception
            gE = "Error in sub " & sub_name & vbNewLine & "Section = " & section & vbNewLine & "Error = " & ex.ToString
            If gD = 1 Then MsgBox(gE)
        End Try
    End Sub

    ''' <summary>
    ''' The function keeps only characters with codes 48 to 57 (digits) and 46 (period), dropping
    ''' everything else. For example, "$1,250.5k" becomes "1250.5". Input with no digits returns an
    ''' empty string, which Val turns into 0.
    ''' </summary>
    Public Function ReturnNumberFromString(s) As String
        Dim sub_name As String = "ReturnNumberFromString"
        Dim section As String = "dims"
        ReturnNumberFromString = ""

        Try

            Dim i1 As Integer
            Dim s1 As String
            Dim ReturnValue As String = ""
            Dim value As Integer
            For i1 = 1 To Len(s)
                s1 = Mid(s, i1, 1)
                value = Asc(s1)
                If (value >= 48 And value <= 57) Or value = 46 Then
                    ReturnValue = ReturnValue & s1
                End If
            Next
            ReturnNumberFromString = ReturnValue
        Catch ex As Exception
            gE = "Error in sub " & sub_name & vbNewLine & "Section = " & section & vbNewLine & "Error = " & ex.ToString
            If gD = 1 Then MsgBox(gE)
        End Try

    End Function

    ''' <summary>
    ''' The function draws a straight line through (LTB, ln LTV) and (RTB, ln RTV) and evaluates it
    ''' at TouchBar. For example, LTB 20 with value 10 and RTB 10 with value 20 give a slope of
    ''' ln2/10, about 0.0693. At TouchBar 0, that yields about 2.303 + 1.386 = 3.689 before
    ''' exponentiation with gBaseE.
    ''' </summary>
    Public Function LogChartVal(LTB As Integer, LTV As Single, RTB As Integer, RTV As Single, TouchBar As Integer) As Double
        Dim sub_name As String = "LogChartVal"
        Dim section As String = "dims"

        Try

            Dim ChartSlope As Single
            Dim LnTouchValue As Double

            ChartSlope = (Math.Log(RTV) - Math.Log(LTV)) / (LTB - RTB)
            LnTouchValue = Math.Log(LTV) + ChartSlope * (LTB - TouchBar)

            section = " Handle lines dropping below zero "
            ' A negative log-space value returns -1, so callers must check for it before using the
            ' result as a price.
            If LnTouchValue < 0 Then
                LogChartVal = -1
                Exit Function
            End If

            LogChartVal = gBaseE ^ LnTouchValue

        Catch ex As Exception
            gE = "Error in sub " & sub_name & vbNewLine & "Section = " & section & vbNewLine & "Error = " & ex.ToString
            If gD = 1 Then MsgBox(gE)
        End Try
        Return LogChartVal
    End Function

    ''' <summary>
    ''' Writes the current symbol's bars, newest first, to a csv under tempdatap and opens the chart
    ''' window.
    ''' </summary>
    Public Sub MakeChart()
        Dim j As Integer = 0
        Dim file_name As String
        Dim sub_name As String = "MakeChart"
        Dim section As String = "dims"
        Dim fileSymbol As String = ""

        Try

            section = " Skip chart if it has less than 30 bars. "
            ' Charts with fewer than 30 bars return without writing a file or opening the window.
            If gChartBars < 30 Then Exit Sub

            section = " Check the test1 folder. "
            ' When gLevel is "Bronze" or gl is 1, any run after the tenth closes the scanners,
            ' sets gAbort and leaves before anything is written.
            If gLevel = "Bronze" Or gl = 1 Then
                If gRunNumber > 10 Then
                    MsgBox("Your 10 free trial runs have expired.")
                    CloseAllScanners()
                    gAbort = True
                    frmWebPage1.Show()
                    MsgBox("You can use the Special Offers Window to subscribe with a discount.")
                    Exit Sub
                End If
            End If

            gSymbolToPlot = gSymbol
            fileSymbol = FileNameEncode(gSymbolToPlot)

            section = " Print the symbol found in the ouput file. "
            If Not gScannerName = "" Then
                file_name = gAPF & "\output\" & gScannerName & ".txt"
                ' Closing file number 1 first means an earlier routine that left it open cannot
                ' make FileOpen fail.
                FileClose(1)
                FileOpen(1, file_name, OpenMode.Append)
                PrintLine(1, gSymbol)
                FileClose(1)
            End If

            section = " Create the Chart OHLC data file. "
            FileClose(1)
            ' OpenMode.Output overwrites any earlier csv for this symbol. The file name comes from
            ' FileNameEncode, while record 1 keeps the raw symbol.
            FileOpen(1, gAPF & "\tempdatap\" & fileSymbol & ".csv", OpenMode.Output)
            PrintLine(1, "1," & gSymbolToPlot & ",")
            PrintLine(1, "2," & gCompanyName & ",")
            PrintLine(1, "3," & Format(gChartBars, "0") & ",")
            If gRealTimeData Then
                PrintLine(1, "4," & gDataFileDateTime & ",")
            Else
                PrintLine(1, "4,Unused Record,")
            End If
            PrintLine(1, "5," & gWebSite & ",")
            PrintLine(1, "6,Unused Record,")
            PrintLine(1, "7,Unused Record,")

            ' Records 1 to 7 are the header, so each bar is numbered bar+7, starting at 8. Every
            ' field, including the last, ends with a comma.
            For fBar As Single = 1 To gChartBars

                file_name = ""
                file_name = file_name & Format(fBar + 7, "0") & ","
                file_name = file_name & Format(Dates(fBar), "0") & ","
                file_name = file_name & BarTime(fBar) & ","
                file_name = file_name & Format(O(fBar), "0.0000000000") & ","
                file_name = file_name & Format(H(fBar), "0.0000000000") & ","
                file_name = file_name & Format(L(fBar), "0.0000000000") & ","
                file_name = file_name & Format(C(fBar), "0.0000000000") & ","
                file_name = file_name & Format(Vol(fBar), "0") & ","
                PrintLine(1, file_name)
            Next

            FileClose(1)

            section = " Open the Chart. "
            frmPatChart.Show()

            ' The window is always shown, but TLPlot runs only when gShowChartsAsFound is set.
            If gShowChartsAsFound Then
                frmPatChart.TLPlot()
            End If

        Catch ex As Exception
            gE = "Error in sub " & sub_name & vbNewLine & "Section = " & section & vbNewLine & "Error = " & ex.ToString
            If gD = 1 Then MsgBox(gE)
        End Try

        Exit Sub
    End Sub
End Module
