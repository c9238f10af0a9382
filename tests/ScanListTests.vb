Public Class ScanListTests

    Private Function IsOpen(ByVal name As String) As Boolean
        For Each f As Form In Application.OpenForms
            If f.Name = name Then Return True
        Next
        Return False
    End Function

    <Fact>
    Public Sub PickingAScannerOpensItAndCloseAllScannersClosesIt()
        OnUI(Sub()
                 gAPF = NewAppFolder()
                 Global.Ramp9Lite.My.MyProject.Forms.frmScanList.Show()
                 Application.DoEvents()
                 Assert.Equal(13, Global.Ramp9Lite.My.MyProject.Forms.frmScanList.lstScanners.Items.Count)
                 Global.Ramp9Lite.My.MyProject.Forms.frmScanList.lstScanners.SelectedItem = "Murrey-Math"
                 Application.DoEvents()
                 Assert.Equal("Murrey-Math", gScannerName)
                 Assert.Equal("frmMurreyMath", gScannerFormName)
                 Assert.True(IsOpen("frmMurreyMath"))
                 Assert.False(IsOpen("frmScanList"))
                 CloseAllScanners()
                 Application.DoEvents()
                 Assert.False(IsOpen("frmMurreyMath"))
             End Sub)
    End Sub

End Class
