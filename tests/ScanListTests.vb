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

    <Theory>
    <InlineData("Aroon-Lines", "frmAroonLines", "txtBarsBack")>
    <InlineData("BobCharts", "frmBobCharts", "txtStartDay")>
    <InlineData("Candles", "frmCandles", "txtBarsBack")>
    <InlineData("CSVFiles", "frmCSVFiles", "txtBarsBack")>
    <InlineData("DarvasBoxes", "frmDarvasBoxes", "txtBarsBack")>
    <InlineData("DoubleBottom", "frmDoubleBottom", "txtBarsBack")>
    <InlineData("ElliottWave", "frmElliottWave", "txtLeg1Min")>
    <InlineData("Fibonacci", "frmFibonacci", "txtTouchPercent")>
    <InlineData("FlatPriceConsolidation", "frmFlatPriceConsolidation", "txtPercentRange")>
    <InlineData("FoxWave", "frmFoxWave", "txtLastPivotRetraceMin")>
    <InlineData("Index-Scanner", "frmIndexScanner", "txtOverValue")>
    <InlineData("Murrey-Math", "frmMurreyMath", "txtTouchPercent")>
    <InlineData("Significant-Price-Levels", "frmSignificantPriceLevels", "txtTouchPerc")>
    Public Sub SaveSettingsThenStartupRestoresAChangedValue(ByVal key As String, ByVal formName As String, ByVal box As String)
        OnUI(Sub()
                 gAPF = NewAppFolder()
                 gScannerName = key
                 LoadScannerForm()
                 Dim f As Form = CallByName(Forms, formName, CallType.Get)
                 f.Controls.Find(box, True)(0).Text = "3"
                 CType(f.Controls.Find("cmdSaveSettings", True)(0), Button).PerformClick()
                 CloseAllScanners()
                 Application.DoEvents()
                 gScannerName = key
                 LoadScannerForm()
                 f = CallByName(Forms, formName, CallType.Get)
                 Assert.Equal("3", f.Controls.Find(box, True)(0).Text)
                 CloseAllScanners()
             End Sub)
    End Sub

End Class
