' Handles the main form's menus and buttons: start-up, exit, opening folders and help pages, and
' saving or opening a named scan. Saving writes a short definition file holding the scanner name
' and form name, then copies the global settings file and the current scanner's settings and grid
' files into Saved-Scans\Data under the scan name. Opening does the reverse: it reads the
' definition file back into gScannerName and gScannerFormName, copies the saved files over the
' live ones, closes the scanners, reloads global settings and loads the scanner form. Both paths
' share gAPF, gMyScanName and gScannerName, and both use ScannerSettingsFile so their file names
' agree. Caught errors go into gE and are shown in a message box only when gD is 1.
Imports System.ComponentModel

Partial Public Class RampForm1
    Inherits System.Windows.Forms.Form

    Private Sub RampForm1_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' Closing the window runs the same code as the Exit button and the Exit menu item.
        cmdExit.PerformClick()

    End Sub

    Private Sub Form1_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.Left = 5
        Me.Top = 50

        ' Start-up work is put off to a 200 ms timer so that Load can finish and the form can
        ' appear before cmdStartup's handler runs.
        StartupTimer.Interval = 200
        StartupTimer.Enabled = True

    End Sub

    Private Sub StartupTimer_Tick(sender As Object, e As EventArgs) Handles StartupTimer.Tick
        ' The timer is disabled first so that it fires only once. Left running, it would click
        ' cmdStartup every 200 ms.
        StartupTimer.Enabled = False
        cmdStartup.PerformClick()

    End Sub

    Private Sub GoToOutputFolderToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles GoToOutputFolderToolStripMenuItem.Click
        ' OpenFolderOrPage opens the folder in the desktop's file manager.
        OpenFolderOrPage(gOutputFolder)

    End Sub

    Private Sub GoToApplicationFolderToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles GoToApplicationFolderToolStripMenuItem.Click
        OpenFolderOrPage(gAPF)

    End Sub

    Private Sub ExitToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles ExitToolStripMenuItem1.Click
        cmdExit.PerformClick()
    End Sub

    Private Sub SaveSettingsToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SaveSettingsToolStripMenuItem.Click
        SaveGlobalSettings()

    End Sub

    ''' <summary>
    ''' Fires only when the user accepts a name in the dialog opened by
    ''' SaveScanToolStripMenuItem_Click, so the whole save happens here and a cancelled dialog saves
    ''' nothing.
    ''' </summary>
    Private Sub SaveFileDialog1_FileOk(sender As Object, e As CancelEventArgs) Handles SaveFileDialog1.FileOk
        Dim MyFullName As String = "Scan2"  ' For the Full Name.
        Dim MySlash As Integer = 0  'To points to where the last slash is in the full name.
        Dim MyPeriod As Integer = 0    'To point to where the the first period in the name.
        Dim MyData As String = ""
        Dim FromFile As String = ""
        Dim ToFile As String = ""
        Dim MyStep As String = "dims"

        Dim MyRoutine As String = "SaveFileDialog1_FileOk"
        Try

            '___________________________________________________________________________________________
            '           This Routine saves the Scan To the Scan by its Scan Name.
            '___________________________________________________________________________________________


            '--------------- Save the  Scan -------------------------------------------------

            MyStep = " Save the Scan by its Scan Name. "

            MyFullName = SaveFileDialog1.FileName 'First save the scan.

            ' File number 1 is also used by the open handler, so any handle still open on it is
            ' closed before reuse.
            FileClose(1)
            FileOpen(1, MyFullName, OpenMode.Output)
            ' The definition file has four lines: a header, the scanner name, the form name and
            ' End. The open handler reads the second and third lines back.
            MyData = "Start Ramp Scan Definition File" & vbCrLf
            MyData = MyData & gScannerName & vbCrLf
            MyData = MyData & gScannerFormName & vbCrLf
            MyData = MyData & "End" & vbCrLf
            Print(1, MyData)
            FileClose(1)

            MyStep = " Parce the Scan Name (gMyScanName). "
            ' Example: for "C:\App\Saved-Scans\Alpha.txt", the 13-character "\Saved-Scans\" is
            ' found at 7, and 7+13 = 20 points at "A". ".txt" is at 25, so Mid gives 5 characters,
            ' "Alpha". Replace changes no positions because it swaps one character for one. If
            ' either search fails, the length goes negative, Mid raises, and the catch ends the
            ' save after the definition file is already written.
            MySlash = InStr(1, Replace(MyFullName, "/", "\"), "\Saved-Scans\") ' The dialog gives "/" on Linux.
            MySlash = MySlash + 13  'To point past Saved-Scans
            MyPeriod = InStr(MySlash, MyFullName, ".txt")
            gMyScanName = Mid(MyFullName, MySlash, MyPeriod - MySlash)

            MyStep = " Call SaveGlobalSettings to save the Global Settings from RampForm1. "
            ' Global settings are saved first so that the copy below holds the form's current
            ' values.
            SaveGlobalSettings()

            MyStep = " Copy GlobalSettings.txt to the folder \Saved=Scans\Data\. "
            FromFile = gAPF & "\GlobalSettings.txt"
            ToFile = gAPF & "\Saved-Scans\Data\" & gMyScanName & "-GlobalSettings.txt"
            FileCopy(FromFile, ToFile)

            MyStep = " Copy the scanner settings to gMyScanName-ScannerSettings.txt "
            FromFile = gAPF & "\Scanner-Settings\" & ScannerSettingsFile(gScannerName)
            ' Dir returns "" when the file does not exist, so a scanner that has no settings file
            ' skips the copy instead of raising.
            ToFile = Dir(FromFile)
            If ToFile = "" Then
            Else
                ToFile = gAPF & "\Saved-Scans\Data\" & gMyScanName & "-Scanner-Settings.txt"
                FileCopy(FromFile, ToFile)
            End If

            MyStep = " Copy the scanner Grid to gMyScanName-ScannerGrid.txt "
            FromFile = gAPF & "\Scanner-Settings\" & gScannerName & "-Scanner-Grid.txt"
            ' The grid file is optional in the same way and is copied only if it exists.
            ToFile = Dir(FromFile)
            If ToFile = "" Then
            Else
                ToFile = gAPF & "\Saved-Scans\Data\" & gMyScanName & "-Scanner-Grid.txt"
                FileCopy(FromFile, ToFile)
            End If

            '===========  Reopen the form with the new gMyScanName.============

            Me.Text = "Ramp9-Lite " & gLevel & " Rel. " & gReleaseNumber & "   User  = " & gUserName & "   Scan Last Opened = " & gMyScanName


        Catch exc As Exception
            ' MyStep names the section that was reached, so the message shows which copy or parse
            ' failed.
            gE = "Error in sub " & MyRoutine & vbCrLf & "Section = " & MyStep & vbCrLf & "Error = " & exc.ToString
            If gD = 1 Then MsgBox(gE)
        End Try
    End Sub
    Private Sub SaveScanToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SaveScanToolStripMenuItem.Click
        Dim MyRoutine As String = " SaveScanToolStripMenuItem "
        Dim MyStep As String = " dims "
        Dim MyEx As String = ""

        SaveFileDialog1.Title = "Save Scan"
        SaveFileDialog1.DefaultExt = ".txt"
        SaveFileDialog1.AddExtension = True
        SaveFileDialog1.InitialDirectory = gAPF & "\Saved-Scans"

        Try

            MyStep = "Define the gMyScanName."
            ' An empty scan name gets "Default-Scan", so the dialog always offers a name.
            If gMyScanName = "" Then gMyScanName = "Default-Scan"
            SaveFileDialog1.FileName = gMyScanName

        Catch exc As Exception
            gE = "Error in sub " & MyRoutine & vbCrLf & "Section = " & MyStep & vbCrLf & "Error = " & exc.ToString
            If gD = 1 Then MsgBox(gE)
        End Try

        ' ShowDialog is outside the Try block. Any error in the save is reported by the FileOk
        ' handler itself.
        SaveFileDialog1.ShowDialog()

    End Sub

    ''' <summary>
    ''' The settings file that each scanner form writes in gAPF\Scanner-Settings\, by gScannerName.
    ''' </summary>
    Private Function ScannerSettingsFile(ByVal ScannerName As String) As String
        ' Scanners whose settings file doesn't follow the ScannerName & ".txt" pattern get their
        ' own case. For example, "Candles" gives "Candle-Settings.txt", while "Aroon-Lines" falls
        ' through to "Aroon-Lines.txt".
        Select Case ScannerName
            Case "BobCharts" : Return "BobChart-Form-Settings.txt"
            Case "Candles" : Return "Candle-Settings.txt"
            Case "CSVFiles" : Return "CSVFiles-Settings.txt"
            Case "DoubleBottom" : Return "DoubleBottom-Settings.txt"
            Case "ElliottWave" : Return "Elliott-Wave-Scanner-Settings.txt"
            Case "FlatPriceConsolidation" : Return "FlatPriceConsolidation-Settings.txt"
            Case "FoxWave" : Return "Fox-Wave-Scanner-Settings.txt"
            Case Else : Return ScannerName & ".txt" ' Aroon-Lines, DarvasBoxes, Fibonacci, Index-Scanner, Murrey-Math, ...
        End Select
    End Function

    Private Sub OpenScanToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles OpenScanToolStripMenuItem.Click
        Dim MyPeriod As Integer = 0
        Dim MyData As String = ""
        Dim MyRoutine As String = " OpenScanToolStripMenuItem "
        Dim MyStep As String = " dims "
        Dim FromFile As String = ""
        Dim ToFile As String = ""

        Dim MyDialog As New OpenFileDialog

        '_______ Open the gScannerName.txt file.___________________________________
        MyDialog.InitialDirectory = gAPF & "\Saved-Scans"
        MyDialog.Filter = "txt files (*.txt)|*.txt"
        MyDialog.RestoreDirectory = True
        If MyDialog.ShowDialog() = DialogResult.OK Then

            Try
                '--------------- Copy gMyScanName to GlobalSettings.txt --------------------

                MyStep = " Parce the Scan Name (gMyScanName). "
                ' SafeFileName has no path, so the scan is always looked up in gAPF\Saved-Scans,
                ' whatever folder the user browsed to. Example: "Alpha.txt" has ".txt" at 6, so
                ' Left takes 5 characters, "Alpha". Names shorter than 5 characters cannot hold a
                ' name plus ".txt".
                MyData = MyDialog.SafeFileName
                If Len(MyData) < 5 Then GoTo InitialLoad
                MyPeriod = InStr(1, MyData, ".txt")
                If MyPeriod = 0 Then GoTo InitialLoad
                gMyScanName = Microsoft.VisualBasic.Left(MyData, MyPeriod - 1)

                MyStep = " Open and Read the gMyScanName.txt file. "
                FromFile = gAPF & "\Saved-Scans\" & gMyScanName & ".txt"
                ' Each missing file jumps to InitialLoad, which resets the title and loads
                ' nothing. Files already copied before that point stay in place.
                If Dir(FromFile) = "" Then GoTo InitialLoad

                FileClose(1)
                FileOpen(1, FromFile, OpenMode.Input)

                ' The header line is read and discarded, and FromFile is reused just after.
                FromFile = LineInput(1)
                gScannerName = LineInput(1)
                gScannerFormName = LineInput(1)

                FileClose(1)

                MyStep = " Copy \Saved-Scans\Data\gMyScanName-GlobalSettings.txt to GlobalSettings.txt "
                FromFile = gAPF & "\Saved-Scans\Data\" & gMyScanName & "-GlobalSettings.txt"
                If Dir(FromFile) = "" Then GoTo InitialLoad
                ToFile = gAPF & "\GlobalSettings.txt"
                FileCopy(FromFile, ToFile)

                MyStep = " Copy the scanner settings to gMyScanName-Scanner-Settings.txt "
                FromFile = gAPF & "\Saved-Scans\Data\" & gMyScanName & "-Scanner-Settings.txt"
                If Dir(FromFile) = "" Then GoTo InitialLoad
                ' This uses the gScannerName just read from the definition file, so the settings
                ' return to the saved scanner's file and not to that of the scanner open before.
                ToFile = gAPF & "\Scanner-Settings\" & ScannerSettingsFile(gScannerName)
                FileCopy(FromFile, ToFile)

                MyStep = " Copy the scanner settings to gMyScanName-Scanner-Grid.txt "
                FromFile = gAPF & "\Saved-Scans\Data\" & gMyScanName & "-Scanner-Grid.txt"
                ' Unlike the global and scanner settings, a missing grid file does not stop the
                ' load; it is simply skipped.
                ToFile = Dir(FromFile)
                If ToFile = "" Then
                Else
                    ToFile = gAPF & "\Scanner-Settings\" & gScannerName & "-Scanner-Grid.txt"
                    FileCopy(FromFile, ToFile)
                End If

                '===========  Reopen the form with the new gMyScanName.============

                MyStep = " Load the new Scan. "
                ' Open scanners are closed before the global settings are reloaded and
                ' LoadScannerForm opens the scanner named in the definition file.
                CloseAllScanners()

                Me.Text = "Ramp9-Lite " & gLevel & " Rel. " & gReleaseNumber & "   User  = " & gUserName & "    Scan Last Opened = " & gMyScanName

                LoadGlobalSettings() ' because it may have changed ramp speed.
                LoadScannerForm()
                ' Leaving here skips InitialLoad, so the title keeps the scan name.
                Exit Sub

            Catch exc As Exception
                gE = "Error in sub " & MyRoutine & vbCrLf & "Section = " & MyStep & vbCrLf & "Error = " & exc.ToString
                If gD = 1 Then MsgBox(gE)
            End Try
        End If
' Reached when the dialog is cancelled, after any failed check, and after a caught exception. In
' each case the title is shown without a scan name.
InitialLoad:
        Me.Text = "Ramp9-Lite " & gLevel & " Rel. " & gReleaseNumber & "   User  = " & gUserName

    End Sub

    Private Sub GoToTheSymbolListsFolderToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles GoToTheSymbolListsFolderToolStripMenuItem.Click
        OpenFolderOrPage(gAPF & "\Symbol-Lists")

    End Sub

    Private Sub AboutToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles AboutToolStripMenuItem.Click
        ' Any open scanners are closed before the About form is shown. The Options handler below
        ' does the same.
        ClickSound()
        CloseAllScanners()
        frmAbout.Show()

    End Sub

    Private Sub OptionsToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles OptionsToolStripMenuItem.Click
        ClickSound()
        CloseAllScanners()
        frmOptions.Show()

    End Sub

    Private Sub cmdDataSourceHelp_Click(sender As Object, e As EventArgs) Handles cmdDataSourceHelp.Click
        Dim MyFullName As String
        Dim MyStep As String = " Go to Data Source Help Page. "
        Dim MyRoutine As String = "cmdDataSourceHelp_Click"
        ' The click sound and the page opening are both inside Try, so a failure in either only
        ' sets gE.
        Try
            MyFullName = "http://www.help-site.example/help-files-for-Ramp9/DataSourceHelp.html"
            ClickSound()
            ' OpenFolderOrPage opens the address in the default browser.
            OpenFolderOrPage(MyFullName)
        Catch exc As Exception
            gE = "Error in sub " & MyRoutine & vbCrLf & "Section = " & MyStep & vbCrLf & "Error = " & exc.ToString
            If gD = 1 Then MsgBox(gE)
        End Try
    End Sub

    Private Sub cmdSelectSymbolsHelp_Click(sender As Object, e As EventArgs) Handles cmdSelectSymbolsHelp.Click
        Dim MyFullName As String
        Dim MyStep As String = " Go to Select Symbols Help Page. "
        Dim MyRoutine As String = "cmdSelectSymbolsHelp_Click"
        Try
            ' Same pattern as the data source help handler, pointing at the symbol selection help
            ' page.
            MyFullName = "http://www.help-site.example/help-files-for-Ramp9/SelectSymbolsHelp.html"
            ClickSound()
            OpenFolderOrPage(MyFullName)
        Catch exc As Exception
            gE = "Error in sub " & MyRoutine & vbCrLf & "Section = " & MyStep & vbCrLf & "Error = " & exc.ToString
            If gD = 1 Then MsgBox(gE)
        End Try
    End Sub

End Class
