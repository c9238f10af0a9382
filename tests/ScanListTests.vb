''' <summary>
''' Drives the scanner picker and the settings files through the real forms on the UI thread, each
''' test in a fresh folder from NewAppFolder. Picking a name in frmScanList sets gScannerName and
''' gScannerFormName and opens that scanner in place of the list. A value saved with cmdSaveSettings
''' must come back after CloseAllScanners and a new LoadScannerForm. A scan saved from the main menu
''' must reopen its scanner. The global settings must round-trip through LoadGlobalSettings.
''' AnswerFileDialog has to be armed before the menu click that opens a modal file dialog, because
''' that click doesn't return until the dialog closes.
''' </summary>
Public Class ScanListTests

    <Fact>
    Public Sub PickingAScannerOpensItAndCloseAllScannersClosesIt()
        OnUI(Sub()
                 gAPF = NewAppFolder()
                 Forms.frmScanList.Show()
                 ' Gives pending window messages a chance to run so the shown list is filled
                 ' before it is counted.
                 Application.DoEvents()
                 Assert.Equal(13, Forms.frmScanList.lstScanners.Items.Count)
                 ' Setting SelectedItem raises the selection change that loads the scanner;
                 ' DoEvents lets that handler and the list's closing run.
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

    ''' <summary>
    ''' One row per scanner form with a box it saves. The last three rows also blank a number box
    ''' saved before that box, to check that the blank doesn't cost the changed value.
    ''' </summary>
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
    <InlineData("BobCharts", "frmBobCharts", "txt_max_dist_from_Support", "txtStartDay")>
    <InlineData("Candles", "frmCandles", "txtBarsBack", "txtNRxBars")>
    <InlineData("Fibonacci", "frmFibonacci", "txtLevel2", "txtLevel1")>
    Public Sub SaveSettingsThenStartupRestoresAChangedValue(ByVal key As String, ByVal formName As String, ByVal box As String, Optional ByVal blank As String = "")
        OnUI(Sub()
                 gAPF = NewAppFolder()
                 gScannerName = key
                 LoadScannerForm()
                 ' The form type differs per row, so its default instance is fetched from Forms by
                 ' name.
                 Dim f As Form = CallByName(Forms, formName, CallType.Get)
                 ' A blank number box saved before box is written as 0 and does not lose box.
                 If blank <> "" Then f.Controls.Find(blank, True)(0).Text = ""
                 f.Controls.Find(box, True)(0).Text = "3"
                 CType(f.Controls.Find("cmdSaveSettings", True)(0), Button).PerformClick()
                 CloseAllScanners()
                 Application.DoEvents()
                 gScannerName = key
                 LoadScannerForm()
                 ' Fetched again because the instance read before the close was closed; the
                 ' assertion reads the newly loaded form.
                 f = CallByName(Forms, formName, CallType.Get)
                 Assert.Equal("3", f.Controls.Find(box, True)(0).Text)
                 CloseAllScanners()
             End Sub)
    End Sub

    ' Fills the next file dialog the program opens with fileName and presses its Open or Save button.
    Private Sub AnswerFileDialog(ByVal fileName As String)
        ' The file dialog runs its own modal loop, so a WinForms timer on the UI thread polls
        ' every 200 ms and fills in the dialog once it is open.
        Dim t As New Timer With {.Interval = 200, .Enabled = True}
        AddHandler t.Tick, Sub()
                               For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
                                   If f.GetType().Name = "DialogForm" Then
                                       Dim all As Reflection.BindingFlags = Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance
                                       ' The dialog's private fields are read by reflection, which
                                       ' ties this helper to the internals of the WinForms library
                                       ' the tests run on.
                                       Dim owner As Object = f.GetType().GetField("owner", all).GetValue(f)
                                       Dim fileDialogType As Type = GetType(FileDialog)
                                       CType(fileDialogType.GetField("fileNameComboBox", all).GetValue(owner), ComboBox).Text = fileName
                                       ' The timer is stopped before the button click, so each
                                       ' call answers exactly one dialog and the closing dialog
                                       ' isn't handled twice.
                                       t.Enabled = False
                                       CType(fileDialogType.GetField("openSaveButton", all).GetValue(owner), Button).PerformClick()
                                   End If
                               Next
                           End Sub
    End Sub

    <Fact>
    Public Sub AnOpenedScanReopensItsScannerWithTheSavedSettings()
        OnUI(Sub()
                 gAPF = NewAppFolder()
                 Directory.CreateDirectory(Path.Combine(gAPF, "Saved-Scans/Data"))
                 gScannerName = "Candles"
                 LoadScannerForm()
                 Forms.frmCandles.txtBarsBack.Text = "4"
                 Forms.frmCandles.cmdSaveSettings.PerformClick()
                 ' Armed before the menu click. The name is given without an extension, and the
                 ' open below uses MyScan.txt, the name the save produces.
                 AnswerFileDialog(Path.Combine(gAPF, "Saved-Scans", "MyScan"))
                 Forms.RampForm1.SaveScanToolStripMenuItem.PerformClick()
                 ' Saving 1 overwrites the scanner's own settings file, so reading 4 after the
                 ' open shows the value came from the saved scan.
                 Forms.frmCandles.txtBarsBack.Text = "1"
                 Forms.frmCandles.cmdSaveSettings.PerformClick()
                 CloseAllScanners()
                 Application.DoEvents()
                 ' Another scanner is named first, so the assertion shows that Open Scan sets
                 ' gScannerName from the file.
                 gScannerName = "Fibonacci"
                 AnswerFileDialog(Path.Combine(gAPF, "Saved-Scans", "MyScan.txt"))
                 Forms.RampForm1.OpenScanToolStripMenuItem.PerformClick()
                 Assert.Equal("Candles", gScannerName)
                 Assert.Equal("4", Forms.frmCandles.txtBarsBack.Text)
                 CloseAllScanners()
             End Sub)
    End Sub

    <Fact>
    Public Sub SavedGlobalSettingsAreWhatTheNextStartReads()
        OnUI(Sub()
                 gAPF = NewAppFolder()
                 gDelay = 2.5
                 Forms.RampForm1.SaveSettingsToolStripMenuItem.PerformClick()
                 gDelay = 1
                 LoadGlobalSettings()
                 Assert.Equal(2.5, gDelay)
                 ' gDelay is a shared global, so it is reset for later tests.
                 gDelay = 1
             End Sub)
    End Sub

End Class
