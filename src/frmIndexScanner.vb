' Runs the Index-Scanner settings window. It places itself beside RampForm1, restores indicator
' periods, thresholds, check boxes and radio choices from Index-Scanner.txt under gAPF, and writes
' them back. Loading raises the startup button's Click handler, which reads the file as name,value
' lines and then calls SaveSettings, so afterwards the file exists and holds the controls
' SaveSettings writes. The reader and SaveSettings share file number 1, and each closes that
' number before opening it. Closing the form saves first, Alt+S clicks cmdStartIndexScan, and the
' stop button only raises gAbort.
Partial Public Class frmIndexScanner
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Saves through the Save Settings button's handler and then closes, so changes on screen are
    ''' written even if the user never pressed Save.
    ''' </summary>
    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click

        Const mySourceCodeName As String = "cmdClose_Click"
        Dim mySourceCodeLine As String = "dims"

        Try

            ' Saving comes before Close so the file matches the controls as they stand when the
            ' user leaves.
            cmdSaveSettings.PerformClick()

            Close()

        Catch ex As Exception
            ' Builds the error text with the section label held in mySourceCodeLine, so the
            ' failing step can be located; it is shown in a message box only when gD equals 1.
            gE = "Error in sub " & mySourceCodeName &
                  vbCrLf & "Section = " & mySourceCodeLine &
                  vbCrLf & "Error = " & ex.ToString
            If gD = 1 Then MsgBox(gE)
        End Try

    End Sub

    Private Sub frmIndexScanner_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' All startup work sits in cmdStartup's Click handler. Raising it here runs the
        ' positioning, the key preview setting and the settings restore each time the form loads.
        cmdStartup.PerformClick()
    End Sub

    Private Sub frmIndexScanner_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown

        ' Works only because cmdStartup sets KeyPreview. This lets the form see Alt+S before the
        ' focused control does.
        If e.Alt = True AndAlso e.KeyCode = Keys.S Then cmdStartIndexScan.PerformClick()

    End Sub

    Private Sub cmdHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdHelp.Click
        Const mySourceCodeName As String = "cmdHelp_Click"
        Const mySourceCodeLine As String = " Go to Help Page. "

        Try
            Dim myHelpPage As String = "http://www.scanner-help.example/help-files-for-Ramp9/Stochastics-RSI-CCI-MACD-Index-Scanner.html"

            ' The click sound plays before the page opens, even if opening then fails.
            ClickSound()

            ' A URL passed to OpenFolderOrPage opens in the default browser. Any failure ends in the
            ' Catch below.
            OpenFolderOrPage(myHelpPage)

        Catch ex As Exception
            gE = "Error in sub " & mySourceCodeName &
                  vbCrLf & "Section = " & mySourceCodeLine &
                  vbCrLf & "Error = " & ex.ToString
            If gD = 1 Then MsgBox(gE)
        End Try

    End Sub

    ''' <summary>
    ''' Restores the saved control values, then rewrites the file through SaveSettings. Each line is
    ''' split at its first comma into a control name and a value. Every line is checked against the
    ''' full list of names, so the order of lines in the file does not matter. mySourceCodeLine is
    ''' updated before each section so an error message names the step that failed.
    ''' </summary>
    Private Sub cmdStartup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdStartup.Click
        Const mySourceCodeName As String = "frmIndexScanner.cmdStartup_Click"
        Dim mySourceCodeLine As String = "dims"
        Dim myScanValue As Long = 0
        Dim myInputLine As String = ""
        Dim myControlName As String = ""
        Dim myControlValue As String = ""
        Dim myFileName As String = ""

        Try

            mySourceCodeLine = " Handle scan name and screen position. "
            ' Places the form against the right edge of RampForm1, with both tops aligned.
            Left = RampForm1.Left + RampForm1.Width
            Top = RampForm1.Top
            ' Stores this scanner's form name and scan name in shared globals.
            gScannerFormName = "frmIndexScanner"
            gScannerName = "Index-Scanner"

            mySourceCodeLine = " Handle Alt Keys "
            KeyPreview = True

            mySourceCodeLine = " Read Saved Scan Settings "
            myFileName = gAPF & "\Scanner-Settings\Index-Scanner.txt"
            ' Dir returns the file name when the file exists and an empty string when it does not,
            ' so a first run skips the read loop. Here myControlName only holds that result.
            myControlName = Dir(myFileName)

            If myControlName <> "" Then

                ' Closes number 1 first so that a handle left open on it does not block this open.
                FileClose(1)
                FileOpen(1, myFileName, OpenMode.Input)

                Do While EOF(1) = False

                    myInputLine = LineInput(1)
                    ' A line of two characters or fewer cannot hold a name, a comma and a value,
                    ' so it is skipped.
                    If Len(myInputLine) > 2 Then

                        ' For example, in chkValueOver,1 the comma is found at position 13. The
                        ' name becomes the 12 characters to its left and the value becomes the 1
                        ' character to its right, which is 1.
                        myScanValue = InStr(1, myInputLine, ",")

                        ' A result of 0 means there is no comma, and 1 means the name is empty;
                        ' the line is skipped in both cases.
                        If myScanValue > 1 Then

                            myControlName = Strings.Left(myInputLine, myScanValue - 1)
                            ' Only the first comma splits the line, so a value that itself
                            ' contains commas is kept whole.
                            myControlValue = Strings.Right(myInputLine, Len(myInputLine) - myScanValue)
                            ' An empty value leaves the control as it was. A blank box saved as
                            ' its name plus a comma therefore comes back with its initial value,
                            ' not blank.
                            If Len(myControlValue) > 0 Then

                                mySourceCodeLine = " Handle Text Values. "
                                ' A name must match a control name exactly to be applied. A name
                                ' that matches nothing is ignored, and it disappears when
                                ' SaveSettings rewrites the file.
                                If myControlName = "txtBarsBack" Then txtBarsBack.Text = myControlValue
                                If myControlName = "txtStochSet1" Then txtStochSet1.Text = myControlValue
                                If myControlName = "txtStochSet2" Then txtStochSet2.Text = myControlValue
                                If myControlName = "txtStochSet3" Then txtStochSet3.Text = myControlValue
                                If myControlName = "txtRSISet1" Then txtRSISet1.Text = myControlValue
                                If myControlName = "txtRSISet2" Then txtRSISet2.Text = myControlValue
                                If myControlName = "txtCCISet1" Then txtCCISet1.Text = myControlValue
                                If myControlName = "txtOverValue" Then txtOverValue.Text = myControlValue
                                If myControlName = "txtUnderValue" Then txtUnderValue.Text = myControlValue
                                If myControlName = "txtUpThroughValue" Then txtUpThroughValue.Text = myControlValue
                                If myControlName = "txtDownThroughValue" Then txtDownThroughValue.Text = myControlValue
                                If myControlName = "txtMACDSet1" Then txtMACDSet1.Text = myControlValue
                                If myControlName = "txtMACDSet2" Then txtMACDSet2.Text = myControlValue
                                If myControlName = "txtMACDSet3" Then txtMACDSet3.Text = myControlValue
                                If myControlName = "txtBullFirstMin" Then txtBullFirstMin.Text = myControlValue
                                If myControlName = "txtBullFirstMax" Then txtBullFirstMax.Text = myControlValue
                                If myControlName = "txtBullCurrentMin" Then txtBullCurrentMin.Text = myControlValue
                                If myControlName = "txtBullCurrentMax" Then txtBullCurrentMax.Text = myControlValue
                                If myControlName = "txtBearFirstMin" Then txtBearFirstMin.Text = myControlValue
                                If myControlName = "txtBearFirstMax" Then txtBearFirstMax.Text = myControlValue
                                If myControlName = "txtBearCurrentMin" Then txtBearCurrentMin.Text = myControlValue
                                If myControlName = "txtBearCurrentMax" Then txtBearCurrentMax.Text = myControlValue

                                mySourceCodeLine = " Handle Combo Box Values. "

                                mySourceCodeLine = " Handle Check Box Values. "
                                ' Val turns the saved digit back into a number that converts to
                                ' CheckState: 0 is unchecked, 1 checked and 2 indeterminate. Text
                                ' that is not a number gives 0.
                                If myControlName = "chkShowAllCharts" Then chkShowAllCharts.CheckState = Val(myControlValue)
                                If myControlName = "chkValueOver" Then chkValueOver.CheckState = Val(myControlValue)
                                If myControlName = "chkValueUnder" Then chkValueUnder.CheckState = Val(myControlValue)
                                If myControlName = "chkCrossingUp" Then chkCrossingUp.CheckState = Val(myControlValue)
                                If myControlName = "chkCrossingDown" Then chkCrossingDown.CheckState = Val(myControlValue)
                                If myControlName = "chkBullishDivergence" Then chkBullishDivergence.CheckState = Val(myControlValue)
                                If myControlName = "chkBearishDivergence" Then chkBearishDivergence.CheckState = Val(myControlValue)
                                If myControlName = "chkShowSRLines" Then chkShowSRLines.CheckState = Val(myControlValue)
                                If myControlName = "chkMDINewLow" Then chkMDINewLow.CheckState = Val(myControlValue)
                                If myControlName = "chkMDIHammer" Then chkMDIHammer.CheckState = Val(myControlValue)
                                If myControlName = "chkMDINewHigh" Then chkMDINewHigh.CheckState = Val(myControlValue)
                                If myControlName = "chkMDIShootingStar" Then chkMDIShootingStar.CheckState = Val(myControlValue)

                                mySourceCodeLine = " Handle Radio Button Values. "
                                ' The saved text True or False converts to Boolean on assignment.
                                ' Any other text raises an error, which ends the restore in the
                                ' Catch below and also skips SaveSettings.
                                If myControlName = "radStochastics" Then radStochastics.Checked = myControlValue
                                If myControlName = "radRSI" Then radRSI.Checked = myControlValue
                                If myControlName = "radCCI" Then radCCI.Checked = myControlValue
                                If myControlName = "radMACD_Index" Then radMACD_Index.Checked = myControlValue
                                If myControlName = "radMACD_Div_Index" Then radMACD_Div_Index.Checked = myControlValue
                                If myControlName = "radSimpleRSI" Then radSimpleRSI.Checked = myControlValue
                                If myControlName = "radSmoothedRSI" Then radSmoothedRSI.Checked = myControlValue
                                If myControlName = "radMACDSimple" Then radMACDSimple.Checked = myControlValue
                                If myControlName = "radMACDExponential" Then radMACDExponential.Checked = myControlValue

                            End If ' If Len(myControlValue) > 0 Then

                        End If  ' If myScanValue > 1 Then

                    End If  ' If Len(myInputLine) > 2 Then

                Loop 'Do While EOF(1) = False

            End If  ' If myControlName <> "" Then

            mySourceCodeLine = " Call SaveSettings to be sure a Scanner-Settings File Exists. "
            ' Rewriting straight after the read creates the file on a first run and leaves it
            ' holding exactly the lines SaveSettings writes. SaveSettings closes file number 1
            ' before opening it, which releases the input handle opened above.
            SaveSettings()

        Catch ex As Exception
            ' Same error report as the other handlers, labelled with the section that failed.
            gE = "Error in sub " & mySourceCodeName &
                  vbCrLf & "Section = " & mySourceCodeLine &
                  vbCrLf & "Error = " & ex.ToString
            If gD = 1 Then MsgBox(gE)
        End Try

        ' Runs after both success and error. It closes the input file if the Catch ran partway
        ' through the loop.
        FileClose(1)

    End Sub

    ''' <summary>
    ''' Writes one name,value line for each text box, check box and radio button to
    ''' Index-Scanner.txt, replacing the earlier content. It is called from startup, from the Save
    ''' button and, through that button, on close. The lines are written in a different order from
    ''' the reader's checks, which is fine because the reader matches each line by name.
    ''' </summary>
    Public Sub SaveSettings()
        Dim myIndex As Integer = 0
        Dim myCount As Integer = 0
        Const mySourceCodeName As String = "frmIndexScanner.SaveSettings"
        Dim mySourceCodeLine As String = "dims"
        Dim myOutputLine As String = ""
        Dim myFileName As String = ""
        Dim myScanValue As String = ""

        Try

            mySourceCodeLine = " Save data to Index-Scanner.txt "
            myFileName = gAPF & "\Scanner-Settings\Index-Scanner.txt"
            FileClose(1)
            ' Output mode creates the file or truncates it, so the file holds only the lines
            ' written below. If the Scanner-Settings folder is missing, this call throws and the
            ' Catch reports it.
            FileOpen(1, myFileName, OpenMode.Output)

            mySourceCodeLine = " Handle Text Values. "
            ' Text is written as typed. An empty box gives a line such as txtBullFirstMin followed
            ' by a comma and nothing else.
            myOutputLine = "txtStochSet1," & txtStochSet1.Text
            PrintLine(1, myOutputLine)
            myOutputLine = "txtStochSet2," & txtStochSet2.Text
            PrintLine(1, myOutputLine)
            myOutputLine = "txtStochSet3," & txtStochSet3.Text
            PrintLine(1, myOutputLine)
            myOutputLine = "txtRSISet1," & txtRSISet1.Text
            PrintLine(1, myOutputLine)
            myOutputLine = "txtRSISet2," & txtRSISet2.Text
            PrintLine(1, myOutputLine)
            myOutputLine = "txtCCISet1," & txtCCISet1.Text
            PrintLine(1, myOutputLine)
            myOutputLine = "txtOverValue," & txtOverValue.Text
            PrintLine(1, myOutputLine)
            myOutputLine = "txtUnderValue," & txtUnderValue.Text
            PrintLine(1, myOutputLine)
            myOutputLine = "txtUpThroughValue," & txtUpThroughValue.Text
            PrintLine(1, myOutputLine)
            myOutputLine = "txtDownThroughValue," & txtDownThroughValue.Text
            PrintLine(1, myOutputLine)
            myOutputLine = "txtBarsBack," & txtBarsBack.Text
            PrintLine(1, myOutputLine)
            myOutputLine = "txtMACDSet1," & txtMACDSet1.Text
            PrintLine(1, myOutputLine)
            myOutputLine = "txtMACDSet2," & txtMACDSet2.Text
            PrintLine(1, myOutputLine)
            myOutputLine = "txtMACDSet3," & txtMACDSet3.Text
            PrintLine(1, myOutputLine)
            myOutputLine = "txtBullFirstMin," & txtBullFirstMin.Text
            PrintLine(1, myOutputLine)
            myOutputLine = "txtBullFirstMax," & txtBullFirstMax.Text
            PrintLine(1, myOutputLine)
            myOutputLine = "txtBullCurrentMin," & txtBullCurrentMin.Text
            PrintLine(1, myOutputLine)
            myOutputLine = "txtBullCurrentMax," & txtBullCurrentMax.Text
            PrintLine(1, myOutputLine)
            myOutputLine = "txtBearFirstMin," & txtBearFirstMin.Text
            PrintLine(1, myOutputLine)
            myOutputLine = "txtBearFirstMax," & txtBearFirstMax.Text
            PrintLine(1, myOutputLine)
            myOutputLine = "txtBearCurrentMin," & txtBearCurrentMin.Text
            PrintLine(1, myOutputLine)
            myOutputLine = "txtBearCurrentMax," & txtBearCurrentMax.Text
            PrintLine(1, myOutputLine)

            mySourceCodeLine = " Handle Combo Box Values. "

            mySourceCodeLine = " Handle Check Box Values. "
            ' Str puts a space in front of a non-negative number, so Checked becomes a space
            ' followed by 1. Trim leaves just the digit, which is the form Val reads back.
            myOutputLine = "chkShowAllCharts," & Trim(Str(chkShowAllCharts.CheckState))
            PrintLine(1, myOutputLine)
            myOutputLine = "chkValueOver," & Trim(Str(chkValueOver.CheckState))
            PrintLine(1, myOutputLine)
            myOutputLine = "chkValueUnder," & Trim(Str(chkValueUnder.CheckState))
            PrintLine(1, myOutputLine)
            myOutputLine = "chkCrossingUp," & Trim(Str(chkCrossingUp.CheckState))
            PrintLine(1, myOutputLine)
            myOutputLine = "chkCrossingDown," & Trim(Str(chkCrossingDown.CheckState))
            PrintLine(1, myOutputLine)
            myOutputLine = "chkBullishDivergence," & Trim(Str(chkBullishDivergence.CheckState))
            PrintLine(1, myOutputLine)
            myOutputLine = "chkBearishDivergence," & Trim(Str(chkBearishDivergence.CheckState))
            PrintLine(1, myOutputLine)
            myOutputLine = "chkShowSRLines," & Trim(Str(chkShowSRLines.CheckState))
            PrintLine(1, myOutputLine)
            myOutputLine = "chkMDINewLow," & Trim(Str(chkMDINewLow.CheckState))
            PrintLine(1, myOutputLine)
            myOutputLine = "chkMDIHammer," & Trim(Str(chkMDIHammer.CheckState))
            PrintLine(1, myOutputLine)
            myOutputLine = "chkMDINewHigh," & Trim(Str(chkMDINewHigh.CheckState))
            PrintLine(1, myOutputLine)
            myOutputLine = "chkMDIShootingStar," & Trim(Str(chkMDIShootingStar.CheckState))
            PrintLine(1, myOutputLine)

            mySourceCodeLine = " Handle Radio Button Values. "
            ' Trim converts the Boolean to the text True or False, which the startup reader
            ' converts straight back.
            myOutputLine = "radStochastics," & Trim(radStochastics.Checked)
            PrintLine(1, myOutputLine)
            myOutputLine = "radRSI," & Trim(radRSI.Checked)
            PrintLine(1, myOutputLine)
            myOutputLine = "radCCI," & Trim(radCCI.Checked)
            PrintLine(1, myOutputLine)
            myOutputLine = "radMACD_Index," & Trim(radMACD_Index.Checked)
            PrintLine(1, myOutputLine)
            myOutputLine = "radMACD_Div_Index," & Trim(radMACD_Div_Index.Checked)
            PrintLine(1, myOutputLine)
            myOutputLine = "radSimpleRSI," & Trim(radSimpleRSI.Checked)
            PrintLine(1, myOutputLine)
            myOutputLine = "radSmoothedRSI," & Trim(radSmoothedRSI.Checked)
            PrintLine(1, myOutputLine)
            myOutputLine = "radMACDSimple," & Trim(radMACDSimple.Checked)
            PrintLine(1, myOutputLine)
            myOutputLine = "radMACDExponential," & Trim(radMACDExponential.Checked)
            PrintLine(1, myOutputLine)

            ' Closes the file on success. The FileClose after End Try covers the case where an
            ' exception skipped this line.
            FileClose(1)

        Catch ex As Exception
            gE = "Error in sub " & mySourceCodeName &
                  vbCrLf & "Section = " & mySourceCodeLine &
                  vbCrLf & "Error = " & ex.ToString
            If gD = 1 Then MsgBox(gE)
        End Try

        ' Closes the file in case an error in the Try left number 1 open.
        FileClose(1)

    End Sub

    Private Sub cmdSaveSettings_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSaveSettings.Click

        ' cmdClose_Click reaches this through PerformClick, so saving by button and saving on
        ' close take the same path.
        SaveSettings()

    End Sub

    ''' <summary>
    ''' Puts the built-in default values on screen only. Nothing is written until SaveSettings runs,
    ''' through the Save button or on close.
    ''' </summary>
    Private Sub cmdDefaultSettings_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDefaultSettings.Click

        Const mySourceCodeName As String = "frmIndexScanner.cmdDefaultSettings_Click"
        Dim mySourceCodeLine As String = "dims"
        Dim myScanValue As String = ""

        Try

            ClickSound()

            mySourceCodeLine = " Handle Text Box Values. "
            ' Default periods and thresholds. The down-through level matches the over level at 80,
            ' and the up-through level matches the under level at 20.
            txtStochSet1.Text = "15"
            txtStochSet2.Text = "4"
            txtStochSet3.Text = "4"
            txtRSISet1.Text = "14"
            txtRSISet2.Text = "4"
            txtCCISet1.Text = "20"
            txtOverValue.Text = "80"
            txtUnderValue.Text = "20"
            txtDownThroughValue.Text = "80"
            txtUpThroughValue.Text = "20"
            txtBarsBack.Text = "1"
            txtMACDSet1.Text = "5"
            txtMACDSet2.Text = "34"
            txtMACDSet3.Text = "1"
            ' The divergence limits default to blank. Because the reader skips empty values, a
            ' blank saved here does not carry over to the next start.
            txtBullFirstMin.Text = ""
            txtBullFirstMax.Text = ""
            txtBullCurrentMin.Text = ""
            txtBullCurrentMax.Text = ""
            txtBearFirstMin.Text = ""
            txtBearFirstMax.Text = ""
            txtBearCurrentMin.Text = ""
            txtBearCurrentMax.Text = ""

            mySourceCodeLine = " Handle Check Box Values. "
            chkShowAllCharts.CheckState = CheckState.Unchecked
            ' Only the over and under value checks start on; every other check box starts off.
            chkValueOver.CheckState = CheckState.Checked
            chkValueUnder.CheckState = CheckState.Checked
            chkCrossingDown.CheckState = CheckState.Unchecked
            chkCrossingUp.CheckState = CheckState.Unchecked
            chkBullishDivergence.CheckState = CheckState.Unchecked
            chkBearishDivergence.CheckState = CheckState.Unchecked
            chkShowSRLines.CheckState = CheckState.Unchecked
            chkMDINewLow.CheckState = CheckState.Unchecked
            chkMDIHammer.CheckState = CheckState.Unchecked
            chkMDINewHigh.CheckState = CheckState.Unchecked
            chkMDIShootingStar.CheckState = CheckState.Unchecked

            mySourceCodeLine = " HandleRadio Buttons. "
            ' Each radio button is set explicitly, True and False alike, so the defaults of
            ' Stochastics, simple RSI and simple MACD hold whichever containers group the buttons.
            radStochastics.Checked = True
            radRSI.Checked = False
            radCCI.Checked = False
            radMACD_Index.Checked = False
            radMACD_Div_Index.Checked = False
            radSimpleRSI.Checked = True
            radSmoothedRSI.Checked = False
            radMACDSimple.Checked = True
            radMACDExponential.Checked = False

        Catch ex As Exception
            gE = "Error in sub " & mySourceCodeName &
                  vbCrLf & "Section = " & mySourceCodeLine &
                  vbCrLf & "Error = " & ex.ToString
            If gD = 1 Then MsgBox(gE)
        End Try

    End Sub

    Private Sub cmdStopScan_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdStopScan.Click

        ' Only sets the shared gAbort flag; nothing in this form stops a scan directly.
        gAbort = True

    End Sub

End Class
