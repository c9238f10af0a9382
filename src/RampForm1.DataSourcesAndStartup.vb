Imports System.Net

Partial Public Class RampForm1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Each If below tests the combo text on its own, with no Else, so a text holding more than one
    ''' key word runs every matching branch in turn. The "US Stocks" test uses InStr's default
    ''' compare mode, while the other tests pass vbTextCompare and ignore case.
    ''' </summary>
    Private Sub cmbSelectDataSource_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbSelectDataSource.SelectedIndexChanged
        '  This sub is used to load the folder to save bar data in.
        '   It is also used to select the data setDataSource.

        Dim msub As String = "cmbSelectDataSource_SelectedIndexChanged"
        ' msect is set before each step so the catch can report which step failed.
        Dim msect As String = "dims"
        Dim mbadate As Boolean = False
        Dim mitemp As Long = 0
        Dim mi As Integer = 0
        Dim mistr As String = ""
        Dim mstr As String = ""
        Dim mb As Boolean = False

        Try
            '  Get Number of Items in the listbox.
            mi = lstSymbols.Items.Count

            '  Play the click sound.
            ClickSound()

            ' cmdStartup_Click sets the selection before it turns gInStartup off, so the combo
            ' change made during startup shows no message. This warning appears only for later
            ' changes, and only when gl is below 3.
            If gInStartup = False Then
                If gl < 3 Then
                    MsgBox(" Before you select a new data source you must click the Help Button in Ramp Step 1.  There " &
                           "will be special instructions pertaining to your new data source. ")
                End If
            End If

            '  Select source output folder based on the data set being used.
            '*******************************
            msect = " Public Internet Data for US Stocks and FOREX. "
            ' gDataFolder is set before the setup sub is called, so that sub and anything it
            ' starts already see the folder for the new source.
            If InStr(1, cmbSelectDataSource.Text, "US Stocks") > 0 Then
                gRealTimeData = False
                gDataFolder = gAPF & "\InetData"
                Internet1Data()
            End If

            ' ******************************
            msect = " CoinMarketCap Data. "
            If InStr(1, cmbSelectDataSource.Text, "CoinMarketCap", vbTextCompare) > 0 Then
                gRealTimeData = False
                gDataFolder = gAPF & "\CoinMarketCap-Data"
                CoinMarketCapData()
            End If

            '  Select source data folder based on the data setDataSource being used.
            ' *************************************
            msect = " Text Data. "
            ' The trace line is written on every selection change, before the Text test is made.
            WriteTraceLine(msect)
            If InStr(1, cmbSelectDataSource.Text, "Text", vbTextCompare) > 0 Then
                gRealTimeData = False
                ' Text data gets the literal folder "none" instead of a path under gAPF.
                gDataFolder = "none"
                TextData()
            End If

            ' *************************************
            msect = " Binance Real Time Data. "
            ' This branch does not set gRealTimeData itself; BinanceData sets it to True only
            ' after the trial check passes.
            If InStr(1, cmbSelectDataSource.Text, "Binance", vbTextCompare) > 0 Then
                gDataFolder = gAPF & "\Binance-Data"
                BinanceData()
            End If

            ' *************************************
            msect = " More Data Providers "
            If InStr(1, cmbSelectDataSource.Text, "More Data", vbTextCompare) > 0 Then
                ' Resetting SelectedIndex to 0 raises this handler again, this time for item 0, so
                ' the source that item names becomes the active one.
                frmInstall.Show()
                cmbSelectDataSource.SelectedIndex = 0
            End If

        Catch ex As Exception
            ' The error text is always kept in gE but is shown only when gD is 1, so by default
            ' the failure is silent and the rest of the handler is skipped.
            gE = "Error in sub " & msub & vbCrLf &
                    "Section = " & msect & vbCrLf &
                    "Error = " & ex.ToString
            If gD = 1 Then
                MsgBox(gE)
            End If

        End Try

    End Sub

    ''' <summary>
    ''' Switches the form into real-time mode: it runs the trial check, sets gDataSource and
    ''' gRealTimeData, shows the timeframe panel in place of the symbol panel and then calls
    ''' RTDataCollector.
    ''' </summary>
    Private Sub BinanceData()
        '  This sub is called when we select Binance data
        Dim msub As String = "BinanceData"
        Dim msect As String = "dims"
        Dim merr As String = ""
        Dim mi As Integer = 0
        Dim mitemp As Integer = 0

        Try
            ' On the Bronze level or when gl is 1, runs 1 to 10 are allowed and run 11 and later
            ' are refused. This matches the "run N of 10" notice shown at startup.
            If gLevel = "Bronze" Or gl = 1 Then
                If gRunNumber > 10 Then
                    MsgBox(" You need a Ramp Gold Real Time subscription to use Binance data. ")
                    ' Setting index 0 raises cmbSelectDataSource_SelectedIndexChanged again for
                    ' item 0. By then the handler has already set gDataFolder to the Binance
                    ' folder, and the nested run applies the values for item 0.
                    cmbSelectDataSource.SelectedIndex = 0
                    Exit Sub
                End If
            End If

            ' The lower-case value "binance" is what RTDataCollector compares against, so the two
            ' must be kept the same.
            gDataSource = "binance"
            gRealTimeData = True

            '  Get Number of Items in the listbox.
            mi = lstSymbols.Items.Count

            ' The panel being hidden is also moved below the form. For example, a form at Top 50
            ' with Height 700 puts the panel at 850, outside the client area. The visible panel
            ' takes the shared slot at (8, 137).
            msect = " Make panRTTimeFrames visible and hide the rest "
            panSelectSymbols1.Visible = False
            panSelectSymbols1.Left = 8
            panSelectSymbols1.Top = Me.Top + Me.Height + 100

            panRTTimeFrames.Visible = True
            panRTTimeFrames.Left = 8
            panRTTimeFrames.Top = 137

            ' Days-per-bar is hidden in real-time mode, where the bar period comes from the
            ' timeframe check boxes instead.
            cmbDaysPerBar.Visible = False
            lblDaysPerBar.Visible = False
            cmdSelectSymbolList.Visible = True

            ' A label that holds a backslash is showing a path, not a list name, so it is cleared.
            ' A plain list name such as "SP-500" is kept.
            mitemp = InStr(1, lblSymbolListName.Text, "\")
            If mitemp > 0 Then
                lblSymbolListName.Text = ""
            End If

            ' RTDataCollector runs only after gDataSource and gRealTimeData are set above.
            RTDataCollector()

        Catch ex As Exception
            gE = "Error In Sub " & msub & vbCrLf &
                 "Section = " & msect & vbCrLf &
                    "Error = " & ex.ToString
            If gD = 1 Then
                MsgBox(gE)
            End If

        End Try

    End Sub

    ''' <summary>
    ''' Restores the symbol-list layout: the timeframe panel is moved off the form, the symbol panel
    ''' is put at (8, 137) and the days-per-bar controls are shown.
    ''' </summary>
    Private Sub Internet1Data()
        '  This sub is called when we select Internet1 data
        Dim msub As String = "Internet1Data"
        Dim msect As String = "dims"
        Dim merr As String = ""
        Dim mi As Integer = 0

        Try
            ' cmdStartup_Click turns "internet1" into "internet" before it searches the combo
            ' items, so changing this value also affects how the startup selection is found.
            gDataSource = "internet1"
            gRealTimeData = False

            msect = " Get panSelectSymbols1 frame visible and hide the rest "
            panRTTimeFrames.Visible = False
            panRTTimeFrames.Left = 8
            panRTTimeFrames.Top = Me.Top + Me.Height + 100

            panSelectSymbols1.Visible = True
            panSelectSymbols1.Left = 8
            panSelectSymbols1.Top = 137

            cmbDaysPerBar.Visible = True
            lblDaysPerBar.Visible = True
            cmdSelectSymbolList.Visible = True

            mi = InStr(1, lblSymbolListName.Text, "\")
            If mi > 0 Then
                lblSymbolListName.Text = ""
            End If

        Catch ex As Exception
            gE = "Error in sub " & msub & vbCrLf &
                    "Section = " & msect & vbCrLf &
                    "Error = " & ex.ToString
            If gD = 1 Then
                MsgBox(gE)
            End If

        End Try

    End Sub
    ''' <summary>
    ''' Sets gDataSource to "google" and applies the same non-real-time panel layout as
    ''' Internet1Data.
    ''' </summary>
    Public Sub GoogleData()
        '  This sub is called when we select Google data
        Dim msub As String = "GoogleData"
        Dim msect As String = "dims"
        Dim merr As String = ""
        Dim mi As Integer = 0
        Dim mstr As String = ""

        Try
            gDataSource = "google"

            gRealTimeData = False

            msect = " Get panSelectSymbols1 frame visible and hide the rest "
            panRTTimeFrames.Visible = False
            panRTTimeFrames.Left = 8
            panRTTimeFrames.Top = Me.Top + Me.Height + 100

            panSelectSymbols1.Visible = True
            panSelectSymbols1.Left = 8
            panSelectSymbols1.Top = 137

            cmbDaysPerBar.Visible = True
            lblDaysPerBar.Visible = True
            cmdSelectSymbolList.Visible = True

            mi = InStr(1, lblSymbolListName.Text, "\")
            If mi > 0 Then
                lblSymbolListName.Text = ""
            End If


        Catch ex As Exception
            gE = "Error In Sub " & msub & vbCrLf &
                        "Section = " & msect & vbCrLf &
                        "Error = " & ex.ToString
            If gD = 1 Then
                MsgBox(gE)
            End If

        End Try

    End Sub
    ''' <summary>
    ''' Sets gDataSource to "coinmarketcap" and uses the symbol-list layout. At startup this value
    ''' finds the combo item that contains "CoinMarketCap", because that search ignores case.
    ''' </summary>
    Public Sub CoinMarketCapData()
        '  This sub is called when we select coinmarketcap data
        Dim msub As String = "CoinMarketCapData"
        Dim msect As String = "dims"
        Dim merr As String = ""
        Dim mi As Integer = 0
        Dim mstr As String = ""

        Try
            gDataSource = "coinmarketcap"

            gRealTimeData = False

            msect = " Get panSelectSymbols1 frame visible and hide the rest "
            panRTTimeFrames.Visible = False
            panRTTimeFrames.Left = 8
            panRTTimeFrames.Top = Me.Top + Me.Height + 100

            panSelectSymbols1.Visible = True
            panSelectSymbols1.Left = 8
            panSelectSymbols1.Top = 137

            cmbDaysPerBar.Visible = True
            lblDaysPerBar.Visible = True
            cmdSelectSymbolList.Visible = True

            mi = InStr(1, lblSymbolListName.Text, "\")
            If mi > 0 Then
                lblSymbolListName.Text = ""
            End If


        Catch ex As Exception
            gE = "Error In Sub " & msub & vbCrLf &
                        "Section = " & msect & vbCrLf &
                        "Error = " & ex.ToString
            If gD = 1 Then
                MsgBox(gE)
            End If

        End Try

    End Sub

    Private Sub cmdBlankSubTemplate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdBlankSubTemplate.Click
        '  This sub is used to do nothing.  It is just a template for new subs.

        Dim msub As String = ""
        Dim msect As String = "dims"
        Dim merr As String = ""

        Try
            '  Play the click sound.
            ClickSound()

            merr = CStr(1)

            merr = DateMDYString(20140102)

            merr = ""

        Catch ex As Exception
            gE = "Error In Sub " & msub & vbCrLf &
            "Section = " & msect & vbCrLf &
            "Error = " & ex.ToString
            If gD = 1 Then
                MsgBox(gE)
            End If

        End Try

    End Sub

    ''' <summary>
    ''' Runs the shutdown steps in order: free file numbers 1 to 9, save the settings, close the
    ''' scanners, signal a stop, wait, then end the process.
    ''' </summary>
    Private Sub cmdExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdExit.Click

        '  This sub is used to exit Ramp.

        ClickSound()

        ' FileClose on each number from 1 to 9 makes sure no file handle is still open when
        ' SaveGlobalSettings runs.
        FileClose(1)
        FileClose(2)
        FileClose(3)
        FileClose(4)
        FileClose(5)
        FileClose(6)
        FileClose(7)
        FileClose(8)
        FileClose(9)

        SaveGlobalSettings()

        CloseAllScanners()

        ' cmdStop only sets gAbort, so the 500 ms wait gives running loops that check gAbort time
        ' to notice it before End ends the process.
        cmdStop.PerformClick()
        WaitMils(500)

        End

    End Sub

    ''' <summary>
    ''' Loops elsewhere poll gAbort to stop early; this handler does nothing else.
    ''' </summary>
    Private Sub cmdStop_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdStop.Click
        gAbort = True
    End Sub

    Private Sub cmdSelectSymbolList_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSelectSymbolList.Click
        '  This sub is used to select a list of symbols.

        Dim msect As String = "dims"
        Dim msub As String = "cmdSelectSymbolList_Click"

        Try

            '  Play the click sound.
            ClickSound()

            '******************
            msect = " Text File Format Data. "
            ' The comparison is exact and case-sensitive, so only the value "Files" opens the
            ' text-data form. Every other source opens the symbol-list form.
            If gDataSource = "Files" Then
                frmTextData.Show()
                Exit Sub
            End If

            frmSymbolLists.Show()

        Catch ex As Exception
            gE = "Error In Sub " & msub & vbCrLf &
            "Section = " & msect & vbCrLf &
            "Error = " & ex.ToString
            If gD = 1 Then
                MsgBox(gE)
            End If

        End Try
    End Sub
    ''' <summary>
    ''' Runs once at startup, from StartupTimer. It sets defaults, loads the saved settings over
    ''' them, makes sure a symbol list exists and loads it, selects the saved data source, loads the
    ''' scanner, clears gInStartup and finally checks the published release number.
    ''' </summary>
    Private Sub cmdStartup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdStartup.Click
        '  This sub is called to load previous default information.

        Dim msub As String = ""
        Dim mitemp As Long = 0
        Dim mlines As Long = 0
        Dim mstr As String = ""
        Dim mhstr As String = ""
        Dim mhstr1 As String = ""
        Dim mhstr2 As String = ""
        Dim msect As String = ""
        Dim msubLabel As String = "Load-Settings"
        Dim mi As Integer = "1"
        Dim mi2 As String = ""
        Dim mb As Boolean = False
        Dim mhtml As String = ""
        Dim mrbdur As String = ""
        Dim mMinutes As String = ""
        Dim mUnits As String = ""
        Dim mStockNo As String = ""
        Dim mNFS As String = ""
        Dim mindex As Integer = 0
        Dim mstr1 As String = ""
        Dim mcx As Integer = 0
        Dim mcy As Integer = 0
        Dim mb2 As Boolean = True
        Dim mc As Boolean = True
        Dim WebCtrl As New WebClient
        Dim mlitemp As Long = 0
        Dim mhtmlVer As String = ""

        Try
            '   Initialize Vars
            msect = " Initialize Variables "
            Me.Text = "Ramp9-Lite " & gLevel & " Rel. " & gReleaseNumber & "   User  = " & gUserName

            msect = " Handle Alt Keys "
            ' KeyPreview lets the form see key presses before the focused control, which the
            ' Alt-key handling needs.
            Me.KeyPreview = True

            '  Set default values. 
            msect = " Set Default Values. "
            ' These values are set before LoadGlobalSettings, so they act as defaults that the
            ' saved settings can replace.
            gOutputFolder = gAPF & "\output"
            gSymbolListName = "SP-500"
            gScannerName = "Candles"
            gScannerFormName = "frmCandles"
            ProgressBar1.Minimum = 0
            ProgressBar1.Maximum = 100
            gMyScanName = ""

            cmdSelectRTSymbols.Enabled = False
            cmdSelectRTSymbols.Visible = False

            '  Make sure sound file is loaded.  Otherwise, download it. 
            msect = " Download Click.wav "
            gSoundFile = gAPF & "\Click.wav"
            ' Dir returns an empty string when the file is missing, which triggers the download. A
            ' failed download is ignored and startup continues without the sound file.
            mhstr = Dir(gSoundFile)
            If mhstr = "" Then
                mstr = "http://www.vendor-downloads.example/install-R9/download-files/Click.wav"
                Try
                    WebCtrl.DownloadFile(mstr, gSoundFile)
                Catch
                    '  Continue loading settings without the sound file.
                End Try
            End If

            msect = " Call LoadGlobalSettings() "
            LoadGlobalSettings()

            msect = " Handle the global chart type. "
            ' Checking a radio button raises its CheckedChanged handler, which plays the click and
            ' writes gChartType again.
            If gChartType = "line" Then
                radLineChart.Checked = True
            End If
            If gChartType = "bar" Then
                radOHLCChart.Checked = True
            End If
            If gChartType = "candlestick" Then
                radCandlestickChart.Checked = True
            End If

            ' Handle Web Browser View
            msect = " Handle Web Browser View "
            If gShowWebBrowser = True Then
                chkShowWebBrowser.Checked = True
            Else
                chkShowWebBrowser.Checked = False
            End If

            '  Set the default Days Per Bar. 
            msect = " Set the default Days Per Bar. "
            ' gDaysPerBar is used as a list index. A value outside the combo's range throws, and
            ' the outer catch then skips every remaining startup step, including clearing
            ' gInStartup.
            cmbDaysPerBar.SelectedIndex = gDaysPerBar

            msect = " Does the Default Symbol List Exist? "
            mstr = gAPF & "\Symbol-Lists\" & gSymbolListName & ".txt"
            mhstr = Dir(mstr)
            ' Dir returns only the file name, so it is compared, ignoring case, with the expected
            ' "<name>.txt". If the saved list is missing, the code falls back to SP-500 and
            ' fetches that list.
            If LCase(mhstr) <> LCase(gSymbolListName) & ".txt" Then
                gSymbolListName = "SP-500"

                '  Try to download SP-500 here.
                msect = " Download SP-500.txt "
                mstr = "http://www.vendor-downloads.example/install-R9/download-files/SP-500.txt"
                WebBrowser1.Navigate(mstr)
                ' DoEvents keeps the message loop running so the browser can finish loading. Other
                ' handlers, such as button clicks, can also run during this wait.
                While WebBrowser1.ReadyState <> WebBrowserReadyState.Complete
                    Application.DoEvents()
                End While
                WebBrowser1.Refresh()
                While WebBrowser1.ReadyState <> WebBrowserReadyState.Complete
                    Application.DoEvents()
                End While
                mhtml = WebBrowser1.Document.Body.InnerHtml

                '  Get the stocks.
                mitemp = InStr(1, mhtml, ">")
                If (mitemp > 0) Then mhtml = Strings.Right(mhtml, Len(mhtml) - mitemp)
                mitemp = InStr(1, mhtml, "<")
                If (mitemp > 0) Then mhtml = Strings.Left(mhtml, mitemp - 1)

                '  Write SP-500.txt.
                msect = " Create the SP-500.txt file. "
                mstr = gAPF & "\Symbol-Lists\SP-500.txt"
                FileClose(1)
                ' Output mode replaces any existing SP-500.txt.
                FileOpen(1, mstr, OpenMode.Output)
                Print(1, mhtml)
                FileClose(1)

            End If

            msect = " Copy SP-500.txt to \Symbol-Lists\ folder if the download failed. "
            mstr = gAPF & "\Symbol-Lists\SP-500.txt"
            mhstr = Dir(mstr)
            ' The bundled SP-500.txt in gAPF is copied only when no list file exists. A downloaded
            ' file that is empty still counts as existing, so no copy is made.
            If mhstr = "" Then
                mhstr1 = gAPF & "\SP-500.txt"
                mhstr2 = Dir(mhstr1)
                If mhstr2 <> "" Then
                    FileCopy(mhstr1, mstr)
                End If
            End If

            '   Read in gSymbolListName.text if the file exists. 
            msect = " Load Default Symbol List. "
            mstr = gAPF & "\Symbol-Lists\" & gSymbolListName & ".txt"
            mhstr = Dir(mstr)
            If LCase(mhstr) = LCase(gSymbolListName) & ".txt" Then
                FileClose(1)
                FileOpen(1, mstr, OpenMode.Input)
                lblSymbolListName.Text = Trim(gSymbolListName)

                ' Each line becomes one list item. The list is not cleared first, so the items are
                ' added after any that are already there.
                While Not EOF(1)
                    mi2 = LineInput(1)
                    lstSymbols.Items.Add(mi2)
                End While
                FileClose(1)
            End If

            '   Count and display the number of symbols loaded. 
            mi2 = Str(lstSymbols.Items.Count)
            lblSymbolCount.Text = "There are " & mi2 & " symbols in this list."

            msect = " Set DataSource Pulldown to current DataSource. "
            mstr = gDataSource
            ' The saved value "internet1" is shortened to "internet" so it can be found inside the
            ' combo item text, with case ignored.
            If mstr = "internet1" Then
                mstr = "internet"
            End If

            ' There is no Exit For, so when several items match, the last one stays selected. Each
            ' change of SelectedIndex raises the data-source handler, which runs while gInStartup
            ' is still on.
            For mi = 0 To cmbSelectDataSource.Items.Count - 1
                mlitemp = InStr(1, CStr(cmbSelectDataSource.Items.Item(mi)), mstr, vbTextCompare)
                If mlitemp > 0 Then
                    cmbSelectDataSource.SelectedIndex = mi
                End If
            Next

            mindex = cmbSelectDataSource.SelectedIndex
            ' If no item matched, item 0 is selected instead, and that also runs the data-source
            ' handler.
            If mindex < 0 Then
                '  Default Data Setting
                cmbSelectDataSource.SelectedIndex = 0
            End If

            msect = " Display the default \Output\ Folder. "
            lblDataFolder.Text = gOutputFolder

            msect = " Load gMyScanName "
            gMyScanName = ""

            Me.Text = "Ramp9-Lite " & gLevel & " Rel. " & gReleaseNumber & "   User  = " & gUserName


            '    Select and load the default scanner.
            LoadScannerForm()

            msect = " Call ET() "
            ET()

            ' This runs only after every step above has succeeded. An earlier exception leaves
            ' gInStartup unchanged.
            gInStartup = False

            msect = " Check the test1 folder. "

            ' The run number is shown with Trim(Str()) so it has no leading space, for example
            ' "run 3 of 10".
            If gLevel = "Bronze" Or gl = 1 Then
                mstr = "You are in free trial run " & Trim(Str(gRunNumber)) & " of 10."
                MsgBox(mstr)
            End If

            '   Test for new release. 
            msect = " Download WebVersion.txt to temp.txt "
            mstr = gAPF & "\temp.txt"
            mhstr = Dir(mstr)
            ' Any old temp.txt is deleted first. If the download then throws, the outer catch ends
            ' startup before the file is read.
            If mhstr <> "" Then Kill(mstr)

            '  Read in webversion.txt
            mstr = "http://www.vendor-downloads.example/install-R9-Lite/webversion.txt"
            WebCtrl.DownloadFile(mstr, gAPF & "\temp.txt")

            '  Read webversion.txt file from temp. 
            mstr = gAPF & "\temp.txt"
            mhstr = Dir(mstr)
            If mhstr <> "" Then
                FileClose(1)
                FileOpen(1, mstr, OpenMode.Input)
                Do While Not EOF(1)
                    mhtmlVer = LineInput(1)

                    '  See if the line holds Rel=.
                    mitemp = InStr(1, mhtmlVer, "Rel=")
                    ' Mid always takes the four characters at positions 6 to 9 of the line,
                    ' wherever "Rel=" was found. For example, "Rel= 9512" gives "9512".
                    If mitemp > 0 Then

                        '   Get new release number. 
                        mi2 = Mid(mhtmlVer, 6, 4)

                        '  See if the current release is too old. 
                        msect = " Old Release.  Force new update. "
                        ' For example, 9512 minus 9500 is 12, which is over 10, so the update is
                        ' forced. A difference of 1 to 10 gives only the optional notice below.
                        mi = Val(mi2) - Val(gReleaseNumber)
                        If mi > 10 Then
                            mstr =
                                "You are running Ramp9-Lite Release " & gReleaseNumber & ".  The newest release is " & mi2 &
                                ".  Please click on the install button below and install the newest release."
                            mstr = mstr & "  Release " & gReleaseNumber & " is now too old."
                            AA_LITE.TextBox1.Text = mstr
                            AA_LITE.cmdLater.Text = "Exit Ramp"
                            ' The program ends after this dialog whichever button is clicked, so
                            ' the notice below is never reached in this case.
                            AA_LITE.ShowDialog()
                            End
                        End If

                        '  Notify of newer release. 
                        msect = " New Release message. "
                        If Val(mi2) > Val(gReleaseNumber) Then
                            mstr =
                                "You are running Ramp9-Lite Release " & gReleaseNumber & ".  The newest release is " & mi2 &
                                ".  Please click on the install button below and install the newest release."
                            AA_LITE.TextBox1.Text = mstr
                            AA_LITE.ShowDialog()
                        End If

                    End If

                Loop
                FileClose(1)
            End If

            ' Exit Sub means the title reset below runs only when the catch has handled an error.
            Exit Sub

        Catch ex As Exception
            ' msubLabel is used here because msub is empty in this sub.
            gE = "Error in sub " & msubLabel & vbCrLf &
                        "Section = " & msect & vbCrLf &
                        "Error = " & ex.ToString
            If gD = 1 Then
                MsgBox(gE)
            End If

        End Try

        Me.Text = "Ramp9-Lite " & gLevel & " Rel. " & gReleaseNumber & "   User  = " & gUserName

    End Sub

    ''' <summary>
    ''' The open scanners are closed before the scan list is shown.
    ''' </summary>
    Private Sub cmdSelectScan_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSelectScan.Click
        ClickSound()

        CloseAllScanners()

        frmScanList.Show()

    End Sub

    Private Sub cmdShowChart_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdShowChart.Click

        '  Play the click sound.
        ClickSound()

        frmPatChart.Show()
    End Sub

    ''' <summary>
    ''' CheckedChanged is raised both when a button is checked and when it is unchecked, so
    ''' switching chart type runs two of these handlers and plays the click twice.
    ''' </summary>
    Private Sub radLineChart_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles radLineChart.CheckedChanged
        ClickSound()
        gChartType = "line"
    End Sub

    Private Sub radOHLCChart_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles radOHLCChart.CheckedChanged
        ClickSound()
        gChartType = "bar"
    End Sub

    Private Sub radCandlestickChart_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles radCandlestickChart.CheckedChanged
        ClickSound()
        gChartType = "candlestick"
    End Sub

    ''' <summary>
    ''' Prepares real-time collection. It locks all fourteen timeframe check boxes, makes sure at
    ''' least one is checked and then builds the real-time symbol file.
    ''' </summary>
    Public Sub RTDataCollector()
        '  This sub is called to collect real time Binance data.
        '  It calls a sub for each real time timeframe to download.

        Dim WebCtrl As New WebClient

        Dim mstr As String
        Dim mstr1 As String = ""
        Dim msub As String = "RTDataCollector"
        Dim darrary(20) As String

        Try
            '  Get Number of Items in the listbox.
            Dim mi As Integer = lstSymbols.Items.Count

            '  Set gRealTimeData to True
            gRealTimeData = True
            ' All the timeframe boxes are disabled here, so the timeframe choice cannot change
            ' while collection is being set up.
            chk1Min.Enabled = False
            chk5Min.Enabled = False
            chk10Min.Enabled = False
            chk15Min.Enabled = False
            chk30Min.Enabled = False
            chk60Min.Enabled = False
            chk120Min.Enabled = False
            chk180Min.Enabled = False
            chk240Min.Enabled = False
            chk360Min.Enabled = False
            chk480Min.Enabled = False
            chk1Day.Enabled = False
            chk1Week.Enabled = False
            chk1Month.Enabled = False

            '  Make sure at least one timeframe is selected.
            mstr1 = " Make sure at least one timeframe is selected. "
            ' mstr is used as a flag. It stays "0" only if none of the fourteen boxes is checked.
            mstr = "0"
            If chk1Min.CheckState = CheckState.Checked Then mstr = "1"
            If chk5Min.CheckState = CheckState.Checked Then mstr = "1"
            If chk10Min.CheckState = CheckState.Checked Then mstr = "1"
            If chk15Min.CheckState = CheckState.Checked Then mstr = "1"
            If chk30Min.CheckState = CheckState.Checked Then mstr = "1"
            If chk60Min.CheckState = CheckState.Checked Then mstr = "1"
            If chk120Min.CheckState = CheckState.Checked Then mstr = "1"
            If chk180Min.CheckState = CheckState.Checked Then mstr = "1"
            If chk240Min.CheckState = CheckState.Checked Then mstr = "1"
            If chk360Min.CheckState = CheckState.Checked Then mstr = "1"
            If chk480Min.CheckState = CheckState.Checked Then mstr = "1"
            If chk1Day.CheckState = CheckState.Checked Then mstr = "1"
            If chk1Week.CheckState = CheckState.Checked Then mstr = "1"
            If chk1Month.CheckState = CheckState.Checked Then mstr = "1"

            ' When nothing is checked, 1 Day becomes the fallback. The box is enabled to check it
            ' and then disabled again, so it stays locked like the others.
            If mstr = "0" Then
                chk1Day.Enabled = True
                chk1Day.CheckState = CheckState.Checked
                chk1Day.Enabled = False
            End If

            '   Handle Binance API Downloads 
            mstr1 = " Handle Binance API Downloads "
            If gDataSource = "binance" Then

            End If

            mi = lstSymbols.Items.Count

            ' MakeRTSymbolFile is called after the fallback above, so at least one timeframe box
            ' is checked by then.
            MakeRTSymbolFile()

        Catch ex As Exception
            gE = "Error in sub " & msub & vbCrLf &
                    "Section = " & mstr1 & vbCrLf &
                    "Error = " & ex.ToString
            If gD = 1 Then
                MsgBox(gE)
            End If
        End Try

    End Sub

End Class
