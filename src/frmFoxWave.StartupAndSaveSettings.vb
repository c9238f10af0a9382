' Saves the scanner's option controls (two text boxes, three combo boxes and twelve check boxes)
' to a text file of "ControlName,value" lines, and restores them when the startup button is
' clicked. The startup handler places the form beside RampForm1 and sets the global scanner names.
' It then reads the file, if one exists, and applies each line it recognises to the matching
' control. Last, it calls SaveSettings so the file exists and matches the controls. Both methods
' use file number 1 and close it before opening and again after finishing. Errors are written to
' gE with the section label kept in dataWeAreFetching, and shown in a message box only when gD is
' 1.
Partial Public Class frmFoxWave
    Inherits System.Windows.Forms.Form

    Private Sub cmdStartup_Click(sender As Object, e As EventArgs) Handles cmdStartup.Click
        Dim currentMethodName As String = "frmFoxWave.cmdStartup_Click"
        Dim dataWeAreFetching As String = "dims"

        Dim iLine As String = ""
        Dim iPos As Long = 0
        Dim LineID As String = ""
        Dim LineData As String = ""

        Dim CheckFileName As String
        Dim CheckFileExists As String

        Try
            dataWeAreFetching = " Handle scan name and screen position. "
            ' Puts the form against the right edge of RampForm1, level with its top.
            Me.Left = RampForm1.Left + RampForm1.Width
            Me.Top = RampForm1.Top
            gScannerFormName = "frmFoxWave"
            gScannerName = "FoxWave"

            dataWeAreFetching = " Handle Alt Keys "
            ' KeyPreview lets the form receive key presses before the focused control does.
            KeyPreview = True

            dataWeAreFetching = " Read Saved Scan Settings "
            CheckFileName = gAPF + "\Scanner-Settings\Fox-Wave-Scanner-Settings.txt"
            ' Dir returns an empty string when the file is missing, so loading is skipped and the
            ' controls keep their designer values.
            CheckFileExists = Dir(CheckFileName)

            If CheckFileExists <> "" Then
                ' Frees file number 1 in case an earlier call left it open, since opening a number
                ' that is already in use raises an error.
                FileClose(1)
                FileOpen(1, CheckFileName, OpenMode.Input, OpenAccess.Default, OpenShare.Default, -1)
                Do While EOF(1) = False
                    iLine = LineInput(1)

                    ' Skips blank and very short lines; the shortest usable line is three
                    ' characters, such as "a,1".
                    If Len(iLine) > 2 Then

                        iPos = InStr(1, iLine, ",")

                        ' A line with no comma, or one that starts with a comma, is ignored. For
                        ' example, "chkSupport1,1" gives iPos 12, LineID "chkSupport1" and
                        ' LineData "1".
                        If iPos > 1 Then
                            LineID = Microsoft.VisualBasic.Left(iLine, iPos - 1)
                            ' The split is made only at the first comma, so a text value may
                            ' itself contain commas.
                            LineData = Microsoft.VisualBasic.Right(iLine, Len(iLine) - iPos)

                            ' An empty value leaves the control unchanged.
                            If Len(LineData) > 0 Then
                                dataWeAreFetching = " Handle Text Values. "
                                If LineID = "txtLastPivotRetraceMin" Then txtLastPivotRetraceMin.Text = LineData
                                If LineID = "txtLastPivotRetraceMax" Then txtLastPivotRetraceMax.Text = LineData

                                dataWeAreFetching = " Handle Combo Box Values. "
                                ' Val gives 0 for text that is not numeric and -1 for "-1", which
                                ' clears the selection. An index outside the list throws, which
                                ' jumps to the Catch and skips both the remaining lines and the
                                ' SaveSettings call.
                                If LineID = "cmbRequiredPercFromTarget" Then cmbRequiredPercFromTarget.SelectedIndex = Val(LineData)
                                If LineID = "cmbMaxSwingSize" Then cmbMaxSwingSize.SelectedIndex = Val(LineData)
                                If LineID = "cmbMinSwingSize" Then cmbMinSwingSize.SelectedIndex = Val(LineData)

                                dataWeAreFetching = " Handle Check Box Values. "
                                ' The integer read here is assigned directly to CheckState and
                                ' mirrors what SaveSettings writes for each check box.
                                If LineID = "chkBullishOriginalFoxWave" Then chkBullishOriginalFoxWave.CheckState = Val(LineData)
                                If LineID = "chkBullishInsideFoxWave" Then chkBullishInsideFoxWave.CheckState = Val(LineData)
                                If LineID = "chkBullishOutsideFoxWave" Then chkBullishOutsideFoxWave.CheckState = Val(LineData)
                                If LineID = "chkSupport1" Then chkSupport1.CheckState = Val(LineData)
                                If LineID = "chkSupport2" Then chkSupport2.CheckState = Val(LineData)
                                If LineID = "chkSupport3" Then chkSupport3.CheckState = Val(LineData)
                                If LineID = "chkBearishOriginalFoxWave" Then chkBearishOriginalFoxWave.CheckState = Val(LineData)
                                If LineID = "chkBearishInsideFoxWave" Then chkBearishInsideFoxWave.CheckState = Val(LineData)
                                If LineID = "chkBearishOutsideFoxWave" Then chkBearishOutsideFoxWave.CheckState = Val(LineData)
                                If LineID = "chkResistance1" Then chkResistance1.CheckState = Val(LineData)
                                If LineID = "chkResistance2" Then chkResistance2.CheckState = Val(LineData)
                                If LineID = "chkResistance3" Then chkResistance3.CheckState = Val(LineData)

                                dataWeAreFetching = " Handle Radio Button Values. "
                            End If
                        End If

                    End If
                Loop
            End If

            dataWeAreFetching = " Call SaveSettings to be sure a Scanner-Settings File Exists. "
            ' Rewrites the file from the current controls, so a missing file gets created and
            ' unrecognised lines are dropped.
            SaveSettings()

        Catch ex As Exception
            gE = "Error in sub " + currentMethodName + vbCrLf + "Section = " + dataWeAreFetching + vbCrLf + "Error = " + ex.ToString
            If gD = 1 Then MsgBox(gE)
        End Try

        ' Runs after the Try block whether or not it succeeded, so the file is released after an
        ' error too.
        FileClose(1)
    End Sub

    ''' <summary>
    ''' Writes one "name,value" line per control in a fixed order and replaces the previous file.
    ''' The loader matches lines by name, so their order does not matter.
    ''' </summary>
    Public Sub SaveSettings()
        Dim myLoop As Integer = 0
        Dim myLoop2 As Integer = 0

        Dim dataWeAreFetching As String = "dims"
        Dim currentMethodName As String = "frmFoxWave.SaveSettings"

        Dim CheckFileName As String = ""
        Dim iLine As String = ""
        Dim LineID As String = ""

        Try
            dataWeAreFetching = " Save data to Fox-Wave-Scanner-Settings.txt "
            CheckFileName = gAPF + "\Scanner-Settings\Fox-Wave-Scanner-Settings.txt"

            FileClose(1)
            ' Output mode creates the file or empties an existing one. A missing Scanner-Settings
            ' folder makes this throw, and the error goes to the Catch.
            FileOpen(1, CheckFileName, OpenMode.Output, OpenAccess.Default, OpenShare.Default, -1)

            dataWeAreFetching = " Handle Text Values. "
            iLine = "txtLastPivotRetraceMin," + txtLastPivotRetraceMin.Text : PrintLine(1, iLine)
            iLine = "txtLastPivotRetraceMax," + txtLastPivotRetraceMax.Text : PrintLine(1, iLine)

            dataWeAreFetching = " Handle Combo Box Values. "
            ' Str puts a leading space before non-negative numbers and Trim removes it, so index 3
            ' is written as "3" and no selection is written as "-1".
            iLine = "cmbRequiredPercFromTarget," + Trim(Str(cmbRequiredPercFromTarget.SelectedIndex)) : PrintLine(1, iLine)
            iLine = "cmbMinSwingSize," + Trim(Str(cmbMinSwingSize.SelectedIndex)) : PrintLine(1, iLine)
            iLine = "cmbMaxSwingSize," + Trim(Str(cmbMaxSwingSize.SelectedIndex)) : PrintLine(1, iLine)

            dataWeAreFetching = " Handle Check Box Values. "
            ' Check states go through the same Str and Trim conversion and are read back by the
            ' loader with Val.
            iLine = "chkBullishOriginalFoxWave," + Trim(Str(chkBullishOriginalFoxWave.CheckState)) : PrintLine(1, iLine)
            iLine = "chkBullishInsideFoxWave," + Trim(Str(chkBullishInsideFoxWave.CheckState)) : PrintLine(1, iLine)
            iLine = "chkBullishOutsideFoxWave," + Trim(Str(chkBullishOutsideFoxWave.CheckState)) : PrintLine(1, iLine)
            iLine = "chkSupport1," + Trim(Str(chkSupport1.CheckState)) : PrintLine(1, iLine)
            iLine = "chkSupport2," + Trim(Str(chkSupport2.CheckState)) : PrintLine(1, iLine)
            iLine = "chkSupport3," + Trim(Str(chkSupport3.CheckState)) : PrintLine(1, iLine)
            iLine = "chkBearishOriginalFoxWave," + Trim(Str(chkBearishOriginalFoxWave.CheckState)) : PrintLine(1, iLine)
            iLine = "chkBearishInsideFoxWave," + Trim(Str(chkBearishInsideFoxWave.CheckState)) : PrintLine(1, iLine)
            iLine = "chkBearishOutsideFoxWave," + Trim(Str(chkBearishOutsideFoxWave.CheckState)) : PrintLine(1, iLine)
            iLine = "chkResistance1," + Trim(Str(chkResistance1.CheckState)) : PrintLine(1, iLine)
            iLine = "chkResistance2," + Trim(Str(chkResistance2.CheckState)) : PrintLine(1, iLine)
            iLine = "chkResistance3," + Trim(Str(chkResistance3.CheckState)) : PrintLine(1, iLine)

            dataWeAreFetching = " Handle Radio Button Values. "
            FileClose(1)
        Catch ex As Exception
            gE = "Error in sub " + currentMethodName + vbCrLf + "Section = " + dataWeAreFetching + vbCrLf + "Error = " + ex.ToString
            If gD = 1 Then MsgBox(gE)
        End Try

        ' Closes the file again in case an exception stopped the writes before the close inside
        ' the Try.
        FileClose(1)
    End Sub

End Class
