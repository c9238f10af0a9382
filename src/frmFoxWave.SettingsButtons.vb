' Handles three settings buttons on the form. Save hands off to SaveSettings, Default writes fixed
' values into the form's text boxes, check boxes and combo boxes, and Stop raises the shared
' main.gAbort flag. The reset routine catches any exception, stores the message in main.gE and
' shows it only when main.gD equals 1.
Imports System.Data.SqlClient
Imports Button1ForRamp
Imports System.Windows.Forms.DataVisualization.Charting
Partial Public Class frmFoxWave
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' All saving work is delegated to SaveSettings, which lives elsewhere in the class.
    ''' </summary>
    Private Sub cmdSaveSettings_Click(sender As Object, e As EventArgs) Handles cmdSaveSettings.Click
        SaveSettings()
    End Sub
    Private Sub cmdDefaultSettings_Click(sender As Object, e As EventArgs) Handles cmdDefaultSettings.Click
        ' gF names the routine and gerrorLoc is reassigned before each block, so the error text
        ' reports which section was running when it failed.
        Dim gF, gerrorLoc, gLocalE As String
        gF = " frmFoxWave.cmdDefaultSettings_Click "
        gerrorLoc = "dims"
        gLocalE = ""
        Try
            ClickSound()
            '-----------------------------------------------------------------------------------------------------------   
            gerrorLoc = " Handle Text Box Values. "
            '-----------------------------------------------------------------------------------------------------------   
            txtLastPivotRetraceMin.Text = "50"
            txtLastPivotRetraceMax.Text = "150"
            '-----------------------------------------------------------------------------------------------------------   
            gerrorLoc = " Handle Check Box Values. "
            '-----------------------------------------------------------------------------------------------------------   
            chkBullishOriginalFoxWave.CheckState = CheckState.Checked
            ' Per side, only the Original variant starts checked and Inside and Outside are
            ' cleared, while all three support and all three resistance boxes are checked.
            chkBullishInsideFoxWave.CheckState = CheckState.Unchecked
            chkBullishOutsideFoxWave.CheckState = CheckState.Unchecked
            chkSupport1.CheckState = CheckState.Checked
            chkSupport2.CheckState = CheckState.Checked
            chkSupport3.CheckState = CheckState.Checked
            chkBearishOriginalFoxWave.CheckState = CheckState.Checked
            chkBearishInsideFoxWave.CheckState = CheckState.Unchecked
            chkBearishOutsideFoxWave.CheckState = CheckState.Unchecked
            chkResistance1.CheckState = CheckState.Checked
            chkResistance2.CheckState = CheckState.Checked
            chkResistance3.CheckState = CheckState.Checked
            '-----------------------------------------------------------------------------------------------------------   
            gerrorLoc = " Handle Combo Box Values. "
            '-----------------------------------------------------------------------------------------------------------   
            cmbRequiredPercFromTarget.SelectedIndex = 3
            cmbMaxSwingSize.SelectedIndex = 6
            cmbMinSwingSize.SelectedIndex = 1
        Catch ex As Exception
            ' After a failure the remaining defaults are left unset, and unless main.gD is 1 the
            ' error is only recorded, not shown.
            main.gE = "Error in sub " & gF & vbCrLf & "Section = " & gerrorLoc & vbCrLf & "Error = " & ex.ToString
            If main.gD = 1 Then MsgBox(main.gE)
        End Try
    End Sub
    Private Sub cmdStopScan_Click(sender As Object, e As EventArgs) Handles cmdStopScan.Click
        ' The handler only sets the flag; it halts nothing directly and never resets it to False.
        main.gAbort = True
    End Sub
End Class
