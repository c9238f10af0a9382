' Provides the helper routines behind the scanner forms: LoadScannerForm closes every listed form
' and then shows and starts the one form whose name matches gScannerName. Other routines read one
' field from a comma-separated line, turn a month-name date into a yyyymmdd string, fill
' gSymbolArray from a file or from RampForm1's symbol list, write the found symbols to result
' files, play sounds, open folders or pages, and derive a bar time frame. LoadHistDataArrays
' handles a symbol written as A~B by loading B first and keeping its series. It then loads A and
' divides A's values by B's, bar by bar. Most routines trap their own exceptions, put the routine
' name, current Section and exception text into gE, and show gE only when gD is 1.
Partial Module modPubSubs

    Public Sub LoadScannerForm()

        ' Line and Section are used only to build the error text in the Catch block.
        Dim Line As String = "Public Sub LoadScannerForm()"
        Dim Section As String = "dims"

        Try

            ' All forms are closed first, so this routine leaves at most one scanner form open.
            CloseAllScanners()

            ' Each branch compares the whole name. A name with no branch leaves every form closed.
            ' PerformClick on cmdStartup runs that form's startup handler right after the form is
            ' shown.
            If (gScannerName = "Aroon-Lines") Then
                frmAroonLines.Show()
                frmAroonLines.cmdStartup.PerformClick()
            End If

            If (gScannerName = "BobCharts") Then
                frmBobCharts.Show()
                frmBobCharts.cmdStartup.PerformClick()
            End If

            If (gScannerName = "BollingerBands") Then
                frmBollingerBands.Show()
                frmBollingerBands.cmdStartup.PerformClick()
            End If

            If (gScannerName = "Candles") Then
                frmCandles.Show()
                frmCandles.cmdStartup.PerformClick()
            End If

            If (gScannerName = "CSVFiles") Then
                frmCSVFiles.Show()
                frmCSVFiles.cmdStartup.PerformClick()
            End If

            If (gScannerName = "DarvasBoxes") Then
                frmDarvasBoxes.Show()
                frmDarvasBoxes.cmdStartup.PerformClick()
            End If

            If (gScannerName = "DoubleBottom") Then
                frmDoubleBottom.Show()
                frmDoubleBottom.cmdStartup.PerformClick()
            End If

            If (gScannerName = "ElliottWave") Then
                frmElliottWave.Show()
                frmElliottWave.cmdStartup.PerformClick()
            End If

            If (gScannerName = "Fibonacci") Then
                frmFibonacci.Show()
                frmFibonacci.cmdStartup.PerformClick()
            End If

            If (gScannerName = "FlatPriceConsolidation") Then
                frmFlatPriceConsolidation.Show()
                frmFlatPriceConsolidation.cmdStartup.PerformClick()
            End If

            If (gScannerName = "FoxWave") Then
                frmFoxWave.Show()
                frmFoxWave.cmdStartup.PerformClick()
            End If
            If (gScannerName = "Index-Scanner") Then
                frmIndexScanner.Show()
                frmIndexScanner.cmdStartup.PerformClick()
            End If

            If (gScannerName = "Murrey-Math") Then
                frmMurreyMath.Show()
                frmMurreyMath.cmdStartup.PerformClick()
            End If

            If (gScannerName = "Significant-Price-Levels") Then
                frmSignificantPriceLevels.Show()
                frmSignificantPriceLevels.cmdStartup.PerformClick()
            End If

            If (gScannerName = "TrendLines") Then
                frmTrendLines.Show()
                frmTrendLines.cmdStartup.PerformClick()
            End If

        Catch ex As Exception
            ' The full exception text is stored in gE whether or not the message box appears.
            gE = "Error in sub " & Line & vbCrLf & "Section = " & Section & vbCrLf & "Error = " & ex.ToString
            If gD = 1 Then MsgBox(gE)
        End Try

    End Sub

    ''' <summary>
    ''' Closes the scanner forms and also the utility forms (about, options, email setup, splash,
    ''' lists, web page), so a newly chosen scanner starts without other forms open.
    ''' </summary>
    Public Sub CloseAllScanners()
        frmAbout.Close()
        frmAroonLines.Close()
        frmBobCharts.Close()
        frmBollingerBands.Close()

        frmCSVFiles.Close()
        frmCandles.Close()
        frmDarvasBoxes.Close()
        frmDoubleBottom.Close()
        frmElliottWave.Close()
        frmFibonacci.Close()
        frmFlatPriceConsolidation.Close()
        frmEmailSetup.Close()
        frmFoxWave.Close()
        frmIndexScanner.Close()
        frmMurreyMath.Close()
        frmOptions.Close()
        frmScanList.Close()
        frmSplash.Close()
        frmSymbolLists.Close()
        frmWebPage1.Close()
        frmSignificantPriceLevels.Close()
        frmTrendLines.Close()
    End Sub
    ''' <summary>
    ''' Returns the FieldNumber-th field of Line1, counting from 1, with one trailing % removed. A
    ''' field counts only when a comma follows it, so the text after the last comma is never
    ''' returned. For 'AB,12%,x', field 1 is 'AB', field 2 is '12' and field 3 is ''. A FieldNumber
    ''' of 0 or less never matches, so the loop runs out of commas and returns ''.
    ''' </summary>
    Public Function ReturnCSVFieldValue(ByVal FieldNumber As Integer, ByVal Line1 As String) As String
        Dim SectionStartPosition As Integer = 0
        Dim SectionEndPosition As Integer = 0
        Dim HexValue As String = ""
        Dim LastChar As String = ""
        Dim Line As String = "ReturnCSVFieldValue"
        Dim Section As String = "dims"
        Dim ValueCount As Integer = 0
        Try
            SectionStartPosition = InStr(1, Line1, ",")
            ' A line with no comma has no complete field.
            If SectionStartPosition = 0 Then
                ReturnCSVFieldValue = ""
                Exit Function
            End If

            ' When the line starts with a comma, field 1 is the empty text before it.
            If SectionStartPosition = 1 And FieldNumber = 1 Then
                ReturnCSVFieldValue = ""
                Exit Function
            End If

            SectionStartPosition = 0
            While True
                ' SectionStartPosition holds the 1-based position of the comma before the current
                ' field, or 0 for the first field. The search starts just past it to find the
                ' comma that ends the field.
                SectionEndPosition = InStr(SectionStartPosition + 1, Line1, ",")
                If SectionEndPosition = 0 Then
                    ReturnCSVFieldValue = ""
                    Exit Function
                End If

                ValueCount = ValueCount + 1
                HexValue = Mid(Line1, SectionStartPosition + 1, SectionEndPosition - SectionStartPosition - 1)

                If ValueCount = FieldNumber Then
                    HexValue = Mid(Line1, SectionStartPosition + 1, SectionEndPosition - SectionStartPosition - 1)
                    ReturnCSVFieldValue = HexValue

                    ' Only one trailing % is stripped, so '5%%' becomes '5%'.
                    LastChar = Right(ReturnCSVFieldValue, 1)
                    If LastChar = "%" Then
                        ReturnCSVFieldValue = Left(ReturnCSVFieldValue, Len(ReturnCSVFieldValue) - 1)
                    End If
                    Exit Function
                End If

                SectionStartPosition = SectionEndPosition
            End While

        Catch ex As Exception
            ' Any exception returns '' rather than a partial field.
            ReturnCSVFieldValue = ""
            gE = "Error in sub " & Line & vbCrLf & "Section = " & Section & vbCrLf & "Error = " & ex.ToString
            If gD = 1 Then MsgBox(gE)
        End Try
    End Function
    ''' <summary>
    ''' Converts a date string that names a month by its three-letter English abbreviation into
    ''' year, month and day digits. Month 3 and day 5 become '03' and '05', so the result is the
    ''' year followed by '0305'. Any other input returns ''.
    ''' </summary>
    Public Function NumericDateFormat(StrVal As String) As String

        Dim tdate As Date = Now
        Dim YearValue As Integer = 0
        Dim DateFlag As Boolean = False
        Dim Line As String = "NumericDateFormat"
        Dim Section As String = "dims"
        Dim TestStr As String = ""
        Dim Y As String = ""
        Dim m As String = ""
        Dim d As String = ""
        NumericDateFormat = ""
        Try
            Section = " Check for invalid date formats. "

            NumericDateFormat = ""

            ' Empty input and these not-available markers return '' before any parsing.
            If StrVal = "" Or StrVal = "N/A" Or StrVal = "na" Or StrVal = "n/a" Then
                NumericDateFormat = ""
                Exit Function
            End If

            DateFlag = False
            ' Each check is a plain substring test. Input without one of these abbreviations, such
            ' as an all-numeric date, is rejected here.
            If InStr(1, StrVal, "Jan") > 0 Then DateFlag = True
            If InStr(1, StrVal, "Feb") > 0 Then DateFlag = True
            If InStr(1, StrVal, "Mar") > 0 Then DateFlag = True
            If InStr(1, StrVal, "Apr") > 0 Then DateFlag = True
            If InStr(1, StrVal, "May") > 0 Then DateFlag = True
            If InStr(1, StrVal, "Jun") > 0 Then DateFlag = True
            If InStr(1, StrVal, "Jul") > 0 Then DateFlag = True
            If InStr(1, StrVal, "Aug") > 0 Then DateFlag = True
            If InStr(1, StrVal, "Sep") > 0 Then DateFlag = True
            If InStr(1, StrVal, "Oct") > 0 Then DateFlag = True
            If InStr(1, StrVal, "Nov") > 0 Then DateFlag = True
            If InStr(1, StrVal, "Dec") > 0 Then DateFlag = True
            If DateFlag = False Then
                StrVal = ""
                NumericDateFormat = ""
                Exit Function
            End If

            Section = " Convert the date string to a date. "
            ' CDate parses according to the current culture. A string it cannot parse throws, and
            ' the Catch returns ''.
            tdate = CDate(StrVal)
            Y = CStr(tdate.Year)
            m = CStr(tdate.Month)
            d = CStr(tdate.Day)
            ' Zero-padding month and day keeps the result at eight digits, so the strings sort in
            ' date order.
            If Len(d) < 2 Then d = "0" & d
            If Len(m) < 2 Then m = "0" & m
            NumericDateFormat = Y & m & d

        Catch ex As Exception
            gE = "Error in sub " & Line & vbCrLf & "Section = " & Section & vbCrLf & "Error = " & ex.ToString
            If gD = 1 Then MsgBox(gE)
            NumericDateFormat = ""
        End Try

    End Function
    ''' <summary>
    ''' gSymbolArray is filled from index 1 up to gSymbolCount, and index 0 is left unused. Symbols
    ''' come from RTSymbols.txt in gAPF when gRealTimeData is True, and otherwise from
    ''' RampForm1.lstSymbols.
    ''' </summary>
    Public Sub LoadGlobalSymbolsArray()
        ' Sub to load symbols into a string array.

        Dim Line As String = "LoadGlobalSymbolsArray"
        Dim Section As String = ""
        Dim CurrentSymbol As Integer = 1
        Dim Symbol As String = ""
        Dim TestFilePath As String = ""

        Try

            ' A MetaStock data source always takes the list-box path.
            If gDataSource = "MetaStock" Then
                gRealTimeData = False
            End If

            Section = " Load Real Time Symbols . "
            If gRealTimeData = True Then
                ' The array is fixed at 100000 slots. A file with more nonblank lines throws an
                ' exception in the loop, the Catch reports it, and gSymbolCount keeps its earlier
                ' value.
                ReDim gSymbolArray(100000)
                TestFilePath = gAPF + "\RTSymbols.txt"
                ' File number 1 is shared with SaveResults and LoadHistDataArrays. It is closed
                ' first in case it was left open.
                FileClose(1)
                FileOpen(1, TestFilePath, OpenMode.Input)
                CurrentSymbol = 0
                While Not EOF(1)
                    ' TestFilePath is reused to hold each line read. Blank lines are skipped, and
                    ' kept lines are trimmed and upper-cased.
                    TestFilePath = LineInput(1)
                    If Len(TestFilePath) > 0 Then
                        CurrentSymbol = CurrentSymbol + 1
                        gSymbolArray(CurrentSymbol) = Trim(UCase(TestFilePath))
                    End If
                End While
                FileClose(1)
                gSymbolCount = CurrentSymbol
            End If

            Section = " DataSource <> Real Time. "
            If gRealTimeData = False Then
                ' With an empty list the routine exits and leaves gSymbolArray and gSymbolCount
                ' unchanged.
                If RampForm1.lstSymbols.Items.Count < 1 Then
                    MsgBox("There are no symbols in your symbol to scan list.")
                    Exit Sub
                End If
                ' Load the symbols into the symbol array.
                gSymbolCount = RampForm1.lstSymbols.Items.Count
                ' ReDim without Preserve discards the earlier contents. It allocates gSymbolCount
                ' + 1 slots, so the last 1-based index is valid.
                ReDim gSymbolArray(gSymbolCount)
                RampForm1.ProgressBar1.Value = 0
                Section = " Load gSymbolArray() "
                For CurrentSymbol = 0 To gSymbolCount - 1
                    gSymbolArray(CurrentSymbol + 1) = RampForm1.lstSymbols.Items(CurrentSymbol)
                    RampForm1.ProgressBar1.Minimum = 0
                    RampForm1.ProgressBar1.Maximum = 100
                    ' For 4 symbols the bar reads 0, 25, 50 and 75. The last item sets
                    ' (n-1)/n*100, which rounds up to 100 only for large lists.
                    RampForm1.ProgressBar1.Value = CInt((CurrentSymbol / gSymbolCount) * 100)
                Next
            End If

        Catch ex As Exception
            gE = "Error in sub " & Line & vbCrLf & "Section = " & Section & vbCrLf & "Error = " & ex.ToString
            If gD = 1 Then MsgBox(gE)
        End Try

    End Sub
    ''' <summary>
    ''' Writes each line of lstSymbolsFound to '&lt;gScannerName&gt;-Scan-Results.txt' in
    ''' gOutputFolder, overwriting that file even when the list is empty. If any symbols were found
    ''' and a Symbol-Lists folder exists under gRamp8Path, the same lines are also written to
    ''' Ramp9-Scan-Results.txt there.
    ''' </summary>
    Public Sub SaveResults()

        Dim Line As String = "SaveResults"
        Dim Section As String = "dims"
        Dim FullPath As String = ""
        Dim FileLine As String = ""
        Dim LastFolder As String = ""
        Dim i As Integer = 0

        Try
            ' Write the results to the selected scanners output file.
            i = RampForm1.lstSymbolsFound.Items.Count
            RampForm1.lblSymbolsFoundCount.Text = Trim(Str(i)) & " Symbols Found"
            Section = " Send the results to the Output Folder. "

            FileClose(1)
            ' OpenMode.Output truncates any earlier results file.
            FileOpen(1, gOutputFolder & "\" & gScannerName + "-Scan-Results.txt", OpenMode.Output)
            For i = 0 To RampForm1.lstSymbolsFound.Items.Count - 1
                FileLine = RampForm1.lstSymbolsFound.Items(i)
                PrintLine(1, FileLine)
            Next
            FileClose(1)

            Section = " Send the results to Ramp 8. "

            If RampForm1.lstSymbolsFound.Items.Count > 0 Then
                FullPath = gRamp8Path & "\Symbol-Lists"
                ' Dir returns a non-empty name only when the Symbol-Lists path exists. Otherwise
                ' the second file is not written.
                LastFolder = Dir(FullPath, vbDirectory)
                If LastFolder <> "" Then
                    FileClose(1)
                    FileOpen(1, gRamp8Path & "\" & "Symbol-Lists\Ramp9-Scan-Results.txt", OpenMode.Output)
                    For i = 0 To RampForm1.lstSymbolsFound.Items.Count - 1
                        FileLine = RampForm1.lstSymbolsFound.Items(i)
                        PrintLine(1, FileLine)
                    Next
                    FileClose(1)
                End If
            End If

        Catch ex As Exception
            gE = "Error in sub " & Line & vbCrLf & "Section = " & Section & vbCrLf & "Error = " & ex.ToString
            If gD = 1 Then MsgBox(gE)
        End Try

    End Sub
    ''' <summary>
    ''' Plays FullPath only when Dir finds it as a file, so a missing sound file is skipped without
    ''' any message. Load reads the file before Play starts playback on another thread, so this
    ''' routine returns without waiting for the sound to end.
    ''' </summary>
    Public Sub PlaySoundFile(ByVal FullPath As String)

        Dim Line As String = "PlaySoundFile"
        Dim Section As String = "dims"
        Dim TestFullPath As String = ""
        Dim LastFolder As String = ""
        Dim audioPlayer As New System.Media.SoundPlayer()

        Try
            TestFullPath = FullPath
            LastFolder = Dir(TestFullPath, FileAttribute.Normal)
            If LastFolder <> "" Then
                audioPlayer.SoundLocation = FullPath
                audioPlayer.Load()
                audioPlayer.Play()
            End If
        Catch ex As Exception
            gE = "Error in sub " & Line & vbCrLf & "Section = " & Section & vbCrLf & "Error = " & ex.ToString
            If gD = 1 Then MsgBox(gE)
        End Try

    End Sub
    Public Sub ClickSound()
        ' This sub plays a Sound if the user has requested it.

        If gClickSound = 1 Then
            ' The sound plays only when gClickSound is exactly 1.
            PlaySoundFile(gSoundFile)
        End If

    End Sub
    Public Sub OpenFolderOrPage(ByVal Place As String)
        ' Opens a folder or web page as Process.Start does on Windows. Under Mono (Linux)
        ' Process.Start of a folder or web page throws, so the desktop's xdg-open opens it there.

        Dim Line As String = "OpenFolderOrPage"
        Dim Section As String = " Open " & Place
        Try
            ' A backslash separator is taken to mean Windows. Elsewhere, backslashes in Place
            ' become forward slashes, and the result is quoted so xdg-open gets it as one argument
            ' even if it contains spaces.
            If IO.Path.DirectorySeparatorChar = "\" Then
                Process.Start(Place)
            Else
                Process.Start("xdg-open", """" & Replace(Place, "\", "/") & """")
            End If
        Catch ex As Exception
            gE = "Error in sub " & Line & vbCrLf & "Section = " & Section & vbCrLf & "Error = " & ex.ToString
            If gD = 1 Then MsgBox(gE)
        End Try

    End Sub
    ''' <summary>
    ''' Returns '1' by default. For the coinmarketcap, MetaStock and internet1 sources it returns
    ''' the days-per-bar combo text. For real-time data it returns the text after the first
    ''' underscore in Symbol, when Symbol has the expected shape. Symbol is typed Object and is
    ''' converted to text by InStr, Len and Mid.
    ''' </summary>
    Public Function GetTimeFrame(ByVal Symbol As Object) As String

        Dim Line As String = "GetTimeFrame"
        Dim Section As String = "dims"
        Dim StartChr As Integer = 0
        Dim EndChr As Integer = 0

        GetTimeFrame = "1"
        Try
            ' Handle Percent Changes of Periods Other Than 1 Day.

            If gDataSource = "coinmarketcap" Or gDataSource = "MetaStock" Or gDataSource = "internet1" Then
                GetTimeFrame = RampForm1.cmbDaysPerBar.Text
            End If

            If gRealTimeData = True Then

                ' Get The Symbol to be Scanned

                StartChr = InStr(1, Symbol, "_")
                ' An underscore must exist and must not be the first character. Otherwise the
                ' value set above is kept.
                If StartChr < 2 Then
                    Exit Function
                End If
                ' A space must appear at least two characters after the underscore, and it must
                ' not be the last character.
                EndChr = InStr(StartChr + 2, Symbol, " ")
                If EndChr = 0 Or EndChr = Len(Symbol) Then
                    Exit Function
                End If
                ' The whole remainder after the underscore is returned, space included. 'ABC_5 X'
                ' has its underscore at 4 and length 7, so Mid returns '5 X'.
                GetTimeFrame = Mid(Symbol, StartChr + 1, Len(Symbol) - StartChr)
            End If

        Catch ex As Exception
            gE = "Error in sub " & Line & vbCrLf & "Section = " & Section & vbCrLf & "Error = " & ex.ToString
            If gD = 1 Then MsgBox(gE)
        End Try

    End Function
    Public Sub LoadHistDataArrays()
        ' Sub to load the price and volume data of the first symbol.

        ' Check if there is a valid data divider.

        Dim Divisor As String = ""
        Dim ActualBarsRequested As Integer = 0
        Dim FirstSymbol As String = ""
        Dim FirstDataSource As String = ""
        Dim BarsRequested As Integer = 0
        Dim DividerSymbol As String = ""
        Dim GLoadIGData As Boolean = False
        Dim CurrentBar As Integer
        Dim Section As String = "dims"
        Dim BaseSymbol As String = ""
        Dim Line As String = "LoadHistDataArrays"
        Dim ValidDivider As Boolean = False
        Try

            ' In this routine BarsRequested first holds the position of '~', not a bar count.
            Section = " Is there a Price Divider ~ "
            FirstSymbol = gSymbol
            BarsRequested = InStr(1, gSymbol, "~")
            ' For 'ABC~GOLD', '~' is at 4, so Divisor is 'ABC' and DividerSymbol is 'GOLD'. A
            ' leading '~' is not treated as a divider.
            If BarsRequested > 1 Then

                ValidDivider = True
                ' Backup the original settings.
                Divisor = Left(FirstSymbol, BarsRequested - 1)
                ' Set the price divider symbol and datasource.
                DividerSymbol = Right(gSymbol, Len(FirstSymbol) - BarsRequested)
                FirstDataSource = gDataSource
                ' When both sides name the same symbol, nothing is loaded and gBarsRequested is
                ' left at 0.
                If (Divisor = DividerSymbol) Then
                    gBarsRequested = 0
                    GoTo LeaveLoad
                End If
                ' Check to see if the divider symbol is currency.
                If DividerSymbol = "$$USD" Then
                    ' A $$USD divider clears ValidDivider, so only the left-hand symbol is loaded
                    ' and left undivided.
                    gSymbol = Divisor
                    ValidDivider = False
                Else
                    Section = " Is the divider symbol a Forex symbol? "
                    ' Any other divider starting with '$$' takes the FOREX branch.
                    If Left(DividerSymbol, 2) = "$$" Then
                        DividerSymbol = "FOREX"
                    End If
                    Section = " Handle Gold, Silver and Forex Dividers "
                    Select Case DividerSymbol
                        Case "GOLD"
                            gDataSource = "internet1"
                            gSymbol = "XGLD"
                        Case "SILVER"
                            gDataSource = "internet1"
                            gSymbol = "XSLV.X"
                        Case "FOREX"
                            ' Handle Forex Price Dividers.
                            GLoadIGData = True
                            gDataSource = "internet1"
                            ' The last five characters of the full symbol come from the divider
                            ' part. 'XYZ~$$EUR' gives '$$EUR', so the internet1 request is for
                            ' '$$EURUSD'.
                            BaseSymbol = Right(FirstSymbol, 5)
                            gSymbol = BaseSymbol & "USD"
                        Case Else
                            ' Any other divider is requested from coinmarketcap under its own
                            ' name.
                            gDataSource = "coinmarketcap"
                            gSymbol = DividerSymbol
                    End Select

                    ' Load the data for the price divider into the PriceDivider array.

                    LoadHistDataArraysPart2()
                    ' The divider needs more than 50 bars. Otherwise gBarsRequested is set to 0,
                    ' gSymbol and gDataSource are restored, and the first symbol is not loaded.
                    If gBarsRequested > 50 Then
                        For CurrentBar = 1 To gBarsRequested
                            ' C and Dates are copied into the divider arrays because the next
                            ' LoadHistDataArraysPart2 call refills them for the first symbol.
                            PriceDivider(CurrentBar) = C(CurrentBar)
                            PriceDividerDate(CurrentBar) = Dates(CurrentBar)
                        Next
                    Else
                        gBarsRequested = 0
                        gSymbol = Divisor
                        gDataSource = FirstDataSource
                        GoTo LeaveLoad
                    End If
                    ' Restore the original settings.
                    ActualBarsRequested = gBarsRequested
                    gSymbol = Divisor
                    ' The settings must be restored before the second load, or it would fetch the
                    ' divider source again.
                    gDataSource = FirstDataSource
                End If
            End If

            ' Load the data for the first symbol into the arrays (O, H, l, C)

            LoadHistDataArraysPart2()

            ' Divide the prices for the 1st symbol by the corresponding divider price.

            If ValidDivider = True Then
                ' Match the number of available bars.
                Section = " Match the number of available bars. "
                ' Both series are cut to the shorter length. 300 first-symbol bars against 250
                ' divider bars leaves 250.
                If gBarsRequested >= ActualBarsRequested Then
                    gBarsRequested = ActualBarsRequested
                Else
                    ActualBarsRequested = gBarsRequested
                End If
                Section = " Apply the price divider. "
                For CurrentBar = 1 To gBarsRequested
                    ' Bars are paired by index only. PriceDividerDate is not compared with the
                    ' first symbol's dates here.
                    O(CurrentBar) = O(CurrentBar) / PriceDivider(CurrentBar)
                    H(CurrentBar) = H(CurrentBar) / PriceDivider(CurrentBar)
                    l(CurrentBar) = l(CurrentBar) / PriceDivider(CurrentBar)
                    C(CurrentBar) = C(CurrentBar) / PriceDivider(CurrentBar)
                Next
            End If
            ' gSymbol is set back to the full 'A~B' text for the caller.
            gSymbol = FirstSymbol

LeaveLoad:

        Catch ex As Exception
            ' On failure gSymbol is set to 'skipped' and file number 1 is closed, in case the load
            ' left it open.
            gSymbol = "skipped"
            FileClose(1)
            gE = "Error In Sub " & Line & vbCrLf & "Section = " & Section & vbCrLf & "Error = " & ex.ToString
            If gD = 1 Then MsgBox(gE)
        End Try

    End Sub

End Module
