Public Class frmTrendLines

    ' Named only by LoadScannerForm and CloseAllScanners; this scan is not offered in frmScanList.
    Private Sub cmdStartup_Click(sender As Object, e As EventArgs) Handles cmdStartup.Click
        Me.Left = RampForm1.Left + RampForm1.Width
        Me.Top = RampForm1.Top
        gScannerFormName = "frmTrendLines"
        gScannerName = "TrendLines"
    End Sub

End Class
