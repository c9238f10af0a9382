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
                 Forms.frmScanList.Show()
                 Application.DoEvents()
                 Assert.Equal(13, Forms.frmScanList.lstScanners.Items.Count)
                 Forms.frmScanList.lstScanners.SelectedItem = "Murrey-Math"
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
