''' <summary>
''' Shows a fixed list of scanner names just right of the main window. Picking one sets the global
''' scanner name and a form name derived from it, then calls LoadScannerForm. The close button shuts
''' only this list.
''' </summary>
Public Class frmScanList

    ''' <summary>
    ''' Lists the scanners by the names LoadScannerForm knows.  A pick opens that scanner;
    ''' LoadScannerForm closes this list with the other scanner windows.
    ''' </summary>
    Private Sub frmScanList_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        Dim lProc As String = "frmScanList_Load"
        Dim lSect As String = "dims"

        Try

            lSect = " Place the form beside the main window. "
            ' The left edge is set to the main window's right edge, so the two windows sit side by
            ' side with tops aligned.
            Me.Left = RampForm1.Left + RampForm1.Width
            Me.Top = RampForm1.Top

            lSect = " Load the scanner names. "
            ' Clearing first keeps a repeated load from listing each name twice.
            lstScanners.Items.Clear()
            lstScanners.Items.Add("Aroon-Lines")
            lstScanners.Items.Add("BobCharts")
            lstScanners.Items.Add("Candles")
            lstScanners.Items.Add("CSVFiles")
            lstScanners.Items.Add("DarvasBoxes")
            lstScanners.Items.Add("DoubleBottom")
            lstScanners.Items.Add("ElliottWave")
            lstScanners.Items.Add("Fibonacci")
            lstScanners.Items.Add("FlatPriceConsolidation")
            lstScanners.Items.Add("FoxWave")
            lstScanners.Items.Add("Index-Scanner")
            lstScanners.Items.Add("Murrey-Math")
            lstScanners.Items.Add("Significant-Price-Levels")

        Catch ex As Exception
            ' The error text stays in gE; the message box appears only when gD is 1.
            gE = "Error in sub " & lProc & vbCrLf & "Section = " & lSect & vbCrLf & "Error = " & ex.ToString
            If gD = 1 Then MsgBox(gE)
        End Try

    End Sub

    Private Sub lstScanners_SelectedIndexChanged(sender As Object, e As EventArgs) Handles lstScanners.SelectedIndexChanged

        Dim lProc As String = "lstScanners_SelectedIndexChanged"
        Dim lSect As String = "dims"

        Try

            lSect = " Open the scanner picked. "
            ' An index of -1 means no item is selected, so nothing is opened.
            If lstScanners.SelectedIndex < 0 Then Exit Sub
            ClickSound()
            gScannerName = lstScanners.SelectedItem
            ' Every hyphen is removed: "Significant-Price-Levels" gives
            ' "frmSignificantPriceLevels", and "Candles" gives "frmCandles".
            gScannerFormName = "frm" & Replace(gScannerName, "-", "")
            LoadScannerForm()

        Catch ex As Exception
            gE = "Error in sub " & lProc & vbCrLf & "Section = " & lSect & vbCrLf & "Error = " & ex.ToString
            If gD = 1 Then MsgBox(gE)
        End Try

    End Sub

    Private Sub cmdClose_Click(sender As Object, e As EventArgs) Handles cmdClose.Click
        ClickSound()
        Close()
    End Sub

End Class
