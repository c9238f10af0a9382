' Event handlers for RampForm1 that pick bar time frames, move on to choosing symbol lists, fill
' the symbol list from a folder of text files, and open other forms and pages. Choosing time
' frames is a two-step flow: cmdSelectTimeFrames_Click enables the time-frame boxes allowed for
' the current gDataSource and reveals cmdSelectRTSymbols, whose handler locks those boxes and
' opens frmSymbolLists. TextData switches the form to file-based data and rebuilds lstSymbols from
' gTextDataFolder, logging each stage through WriteTraceLine. The handlers share state through
' globals such as gDataSource, gAPF and gRealTimeData rather than through parameters. Option
' Strict Off lets the late-bound browser object in lblDataFolder_Click compile.
Option Strict Off
Option Explicit On

Imports System.IO
Imports System.Math

Partial Public Class RampForm1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Unlocks the bar-size boxes, then clears and locks those the current data source cannot
    ''' supply. The last step reveals the button that moves on to symbol selection.
    ''' </summary>
    Private Sub cmdSelectTimeFrames_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSelectTimeFrames.Click
        Dim gSection = "dims"
        Dim gMod As String = "cmdSelectTimeFrames_Click"

        Try

            Call ClickSound()

            ' All boxes are enabled first so that a box locked for an earlier data source becomes
            ' usable again when the source changes.
            gSection = " Enable all time per bar check boxes. "
            chk1Min.Enabled = True
            chk5Min.Enabled = True
            chk10Min.Enabled = True
            chk15Min.Enabled = True
            chk30Min.Enabled = True
            chk60Min.Enabled = True
            chk120Min.Enabled = True
            chk180Min.Enabled = True
            chk240Min.Enabled = True
            chk360Min.Enabled = True
            chk480Min.Enabled = True
            chk1Day.Enabled = True
            chk1Week.Enabled = True
            chk1Month.Enabled = True

            gSection = " Disable selected time per bar check boxes. "
            ' Each locked box is also unchecked, so a time frame chosen earlier cannot stay
            ' selected once its box is disabled. For MT4 this locks the 10, 180, 360 and 480
            ' minute boxes and the monthly box.
            If gDataSource = "MT4" Then
                chk10Min.Checked = False
                chk180Min.Checked = False
                chk360Min.Checked = False
                chk480Min.Checked = False
                chk1Month.Checked = False
                chk10Min.Enabled = False
                chk180Min.Enabled = False
                chk360Min.Enabled = False
                chk480Min.Enabled = False
                chk1Month.Enabled = False
            End If

            If gDataSource = "activetick" Then
                chk180Min.Checked = False
                chk360Min.Checked = False
                chk480Min.Checked = False
                chk1Month.Checked = False
                chk180Min.Enabled = False
                chk360Min.Enabled = False
                chk480Min.Enabled = False
                chk1Month.Enabled = False
            End If

            If gDataSource = "xenith" Then
                chk180Min.Checked = False
                chk360Min.Checked = False
                chk480Min.Checked = False
                chk1Month.Checked = False
                chk180Min.Enabled = False
                chk360Min.Enabled = False
                chk480Min.Enabled = False
                chk1Month.Enabled = False
            End If

            ' The fxconnect source loses only the 10 minute box.
            If gDataSource = "fxconnect" Then
                chk10Min.Checked = False
                chk10Min.Enabled = False
            End If

            ' These checks run after the first group. Each one only unchecks and disables boxes,
            ' so running a source's check twice leaves the same state as running it once.
            gSection = " Disable selected time per bar check boxes. "
            If gDataSource = "MT4" Then
                chk10Min.Checked = False
                chk180Min.Checked = False
                chk360Min.Checked = False
                chk480Min.Checked = False
                chk1Month.Checked = False
                chk10Min.Enabled = False
                chk180Min.Enabled = False
                chk360Min.Enabled = False
                chk480Min.Enabled = False
                chk1Month.Enabled = False
            End If

            If gDataSource = "activetick" Then
                chk180Min.Checked = False
                chk360Min.Checked = False
                chk480Min.Checked = False
                chk1Month.Checked = False
                chk180Min.Enabled = False
                chk360Min.Enabled = False
                chk480Min.Enabled = False
                chk1Month.Enabled = False
            End If

            If gDataSource = "xenith" Then
                chk180Min.Checked = False
                chk360Min.Checked = False
                chk480Min.Checked = False
                chk1Month.Checked = False
                chk180Min.Enabled = False
                chk360Min.Enabled = False
                chk480Min.Enabled = False
                chk1Month.Enabled = False

            End If

            ' The binance source is handled only in this group. It locks the 10 and 180 minute
            ' boxes and leaves the 360, 480 and monthly boxes usable.
            If gDataSource = "binance" Then
                chk10Min.Checked = False
                chk180Min.Checked = False
                chk10Min.Enabled = False
                chk180Min.Enabled = False
            End If

            If gDataSource = "fxconnect" Then
                chk10Min.Checked = False
                chk10Min.Enabled = False

            End If

            ' The symbol-list button is shown only after the time frames have been set, which
            ' enforces time frames first, then symbols.
            cmdSelectRTSymbols.Enabled = True
            cmdSelectRTSymbols.Visible = True

        Catch ex As Exception
            gE = "Error in sub " & gMod & vbCrLf & "Section = " & gSection & vbCrLf & "Error = " & ex.ToString
            If gD = 1 Then MsgBox(gE)
        End Try

    End Sub

    ''' <summary>
    ''' Second step of the flow started in cmdSelectTimeFrames_Click. It freezes the chosen time
    ''' frames and hands control to frmSymbolLists.
    ''' </summary>
    Private Sub cmdSelectRTSymbols_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSelectRTSymbols.Click
        Dim gMod As String = "cmdSelectRTSymbols_Click"
        Dim gSection = "dims"

        Try

            gSection = " Disable All TimeFrame Check Boxes. "

            Call ClickSound()
            ' Scanners are closed before the symbol lists open. The same call appears before the
            ' email setup and special offers forms.
            Call CloseAllScanners()

            ' The button hides itself, so selecting time frames again means going back through
            ' cmdSelectTimeFrames_Click.
            cmdSelectRTSymbols.Enabled = False
            cmdSelectRTSymbols.Visible = False

            ' Every time-frame box is disabled, not unchecked, so the checked set stays readable
            ' but cannot change while symbols are chosen.
            chk1Min.Enabled = False
            chk5Min.Enabled = False
            chk10Min.Enabled = False
            chk15Min.Enabled = False
            chk30Min.Enabled = False
            chk60Min.Enabled = False
            chk120Min.Enabled = False
            chk180Min.Enabled = False
            chk240Min.Enabled = False
            chk360Min.Enabled = False
            chk480Min.Enabled = False
            chk1Day.Enabled = False
            chk1Week.Enabled = False
            chk1Month.Enabled = False

            gSection = " Call frmSymbolLists "

            frmSymbolLists.Show()

        Catch ex As Exception
            gE = "Error in sub " & gMod & vbCrLf & "Section = " & gSection & vbCrLf & "Error = " & ex.ToString
            If gD = 1 Then MsgBox(gE)
        End Try

    End Sub

    Private Sub EmailSettingsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EmailSettingsToolStripMenuItem.Click
        Call ClickSound()
        Call CloseAllScanners()
        frmEmailSetup.Show()

    End Sub

    Private Sub lblDataFolder_Click(sender As System.Object, e As System.EventArgs) Handles lblDataFolder.Click
        ' Declared as Object and created with CreateObject, so the Visible and Navigate2 calls are
        ' resolved only at run time. The window opens on the output subfolder of gAPF.
        Dim objIE As Object
        objIE = CreateObject("InternetExplorer.Application")
        objIE.Visible = True
        objIE.Navigate2(gAPF & "\output\")

    End Sub

    Private Sub cmdPriceAndVolume_Click(sender As System.Object, e As System.EventArgs) Handles cmdPriceAndVolume.Click
        frmPriceAndVolume.Show()

    End Sub

    ''' <summary>
    ''' Switches the form to file-based data and rebuilds lstSymbols with one entry per usable file
    ''' in gTextDataFolder. Each stage is logged to the trace file.
    ''' </summary>
    Private Sub TextData()
        Dim gMod As String = "TextData"
        Dim gSection = "dims"
        Dim nextfile As String = ""
        Dim symbol As String = ""
        Dim pos As Integer = 0

        Try

            gSection = " Setup Text data. "

            WriteTraceLine(gSection)

            gDataSource = "Files"
            ' Turning real-time data off, together with the time-frame panel hidden below, leaves
            ' the days-per-bar choice as the way to set bar size for file data.
            gRealTimeData = False
            cmbDaysPerBar.Visible = True
            lblDaysPerBar.Visible = True

            gSection = " Get panSelectSymbols1 frame visible and hide the rest "
            WriteTraceLine(gSection)

            panRTTimeFrames.Visible = False
            panRTTimeFrames.Left = 8
            ' The time-frame panel is hidden and also moved below the bottom of the form, so it
            ' stays out of view even if something makes it visible again.
            panRTTimeFrames.Top = Me.Top + Me.Height + 100

            panSelectSymbols1.Visible = True
            panSelectSymbols1.Left = 8
            panSelectSymbols1.Top = 137

            cmdSelectSymbolList.Visible = False
            ' A list name holding a backslash is treated as a file path and cleared, since the
            ' list is about to be rebuilt from the folder instead.
            pos = InStr(1, lblSymbolListName.Text, "\")
            If pos > 0 Then lblSymbolListName.Text = ""

            gSection = " Create the symbol list. "
            WriteTraceLine(gSection)

            lstSymbols.Items.Clear()


            ' Dir with a pattern starts a directory scan, and each later Dir() call with no
            ' argument returns the next match until it returns an empty string.
            nextfile = Dir(gTextDataFolder & "\" & "*.*")           ' Get the first text file.
            Do While nextfile <> ""                                 ' Search files

                ' The extension test lowercases the last four characters, so "AAPL.CSV" and
                ' "aapl.csv" are both accepted, while "data.xlsx" is skipped.
                If LCase(Microsoft.VisualBasic.Right(nextfile, 4)) = ".csv" Or LCase(Microsoft.VisualBasic.Right(nextfile, 4)) = ".txt" Then

                    ' Names containing "-upd" are skipped. For example, "msft-upd.txt" adds
                    ' nothing, while "msft.txt" becomes "MSFT" by dropping the four-character
                    ' extension and uppercasing.
                    pos = InStr(1, nextfile, "-upd")
                    If pos = 0 Then
                        symbol = Strings.Left(nextfile, Len(nextfile) - 4)
                        symbol = UCase(symbol)

                        lstSymbols.Items.Add(UCase(symbol))

                    End If

                End If

                nextfile = Dir()    ' Get next file.

            Loop

            lblSymbolCount.Text = "There are " & Trim(Str(lstSymbols.Items.Count)) & " symbols in this list."

            gSection = " frmTextData.Show() "
            WriteTraceLine(gSection)

            ' While gInStartup is true the list is filled without opening frmTextData, so startup
            ' can prepare the data without showing that form.
            If gInStartup = False Then
                frmTextData.Show()
            End If

        Catch ex As Exception
            gE = "Error in sub " & gMod & vbCrLf & "Section = " & gSection & vbCrLf & "Error = " & ex.ToString
            If gD = 1 Then MsgBox(gE)

            WriteTraceLine(gE)

        End Try

    End Sub

    ''' <summary>
    ''' Copies the chosen symbol, uppercased, into the symbol box of frmBobCharts so that form works
    ''' on the symbol just picked.
    ''' </summary>
    Private Sub lstSymbols_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles lstSymbols.SelectedIndexChanged
        Dim gMod As String = "cmdSelectRTSymbols_Click"
        Dim gSection = "dims"
        Dim symbol As String = ""

        Try

            symbol = lstSymbols.SelectedItem

            frmBobCharts.txtSymbol.Text = UCase(symbol)

        Catch ex As Exception
            gE = "Error in sub " & gMod & vbCrLf & "Section = " & gSection & vbCrLf & "Error = " & ex.ToString
            If gD = 1 Then MsgBox(gE)
        End Try

    End Sub

    ''' <summary>
    ''' Replaces the scan list with the unique symbol prefixes from lstSymbolsFound. Each item has
    ''' its own Try, so one bad entry is reported and the rest are still copied.
    ''' </summary>
    Private Sub cmdPutSymbolsFound_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPutSymbolsFound.Click

        Dim gMod As String = "cmdPutSymbolsFound_Click"
        Dim gSection = "dims"

        Dim i As Integer = 0
        Dim symbol As String = ""
        Dim pos As Integer = 0
        Dim count As Integer = 0


        gSection = " Add symbols found to Symbols to Scan List. "

        Call ClickSound()

        lstSymbols.Items.Clear()

        For i = 0 To lstSymbolsFound.Items.Count - 1
            Try
                symbol = lstSymbolsFound.Items.Item(i)
                If Len(symbol) < 1 Then Continue For
                ' Text before the first underscore is kept only when the underscore is not the
                ' first character. For example, "IBM_60" becomes "IBM", while "_x" stays "_x".
                pos = InStr(1, symbol, "_")
                If pos > 1 Then
                    symbol = Microsoft.VisualBasic.Left(symbol, pos - 1)
                    If Len(symbol) < 1 Then Continue For
                End If
                ' Duplicates are dropped, so "IBM_60" and "IBM_D" yield one "IBM" entry. Because
                ' the list was cleared first, count ends equal to the number of items added.
                If lstSymbols.Items.Contains(symbol) = True Then Continue For
                count = count + 1
                lstSymbols.Items.Add(symbol)

            Catch ex As Exception
                gE = "Error in sub " & gMod & vbCrLf & "Section = " & gSection & vbCrLf & "Error = " & ex.ToString
                If gD = 1 Then MsgBox(gE)
            End Try

        Next

        gSection = " Rename the Symbols to Scan List. "

        lblSymbolListName.Text = "Symbols Found in Last Scan"

        gSection = " Update the Symbols to Scan List Count. "

        lblSymbolCount.Text = "There are " & Trim(Str(count)) & " symbols in this list."

    End Sub

    Private Sub cmdNewsLetter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNewsLetter.Click
        Dim gMod As String = "frmAbout Label4_Click"
        Dim gSection = " Go to Gallanix's Home Page. "

        Try

            Call ClickSound()

            ' The page address is fixed here, and OpenFolderOrPage is given the job of opening it.
            Dim target As String = "http://www.gallanix.example/ramp-tc2000-tcNet-metastock-newsletter.htm"
            OpenFolderOrPage(target)

        Catch ex As Exception
            gE = "Error in sub " & gMod & vbCrLf & "Section = " & gSection & vbCrLf & "Error = " & ex.ToString
            If gD = 1 Then MsgBox(gE)
        End Try

    End Sub

    ''' <summary>
    ''' Appends one line to TextDataTest.txt in gAPF, opening and closing the file on each call so
    ''' every line is written before the next step runs.
    ''' </summary>
    Private Sub WriteTraceLine(line1 As String)
        Dim gMod As String = "WriteTraceLine"
        Dim gSection = "dims"

        Try

            ' Closing file number 2 first means an open left by an earlier failed call cannot
            ' block the reopen. It also closes whatever else is open on number 2 in this program.
            FileClose(2)
            FileOpen(2, gAPF & "\TextDataTest.txt", OpenMode.Append)
            PrintLine(2, line1)
            FileClose(2)

        Catch ex As Exception
            gE = "Error in sub " & gMod & vbCrLf & "Section = " & gSection & vbCrLf & "Error = " & ex.ToString
            If gD = 1 Then MsgBox(gE)
        End Try

    End Sub

    Private Sub SpecialOffersToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles SpecialOffersToolStripMenuItem.Click
        Call CloseAllScanners()
        frmWebPage1.Show()
    End Sub

    Private Sub chkShowWebBrowser_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkShowWebBrowser.CheckedChanged
        ' Copies the box state into the global gShowWebBrowser, so other code reads the setting
        ' without touching this form's control.
        If chkShowWebBrowser.Checked = True Then
            gShowWebBrowser = True
        Else
            gShowWebBrowser = False
        End If
    End Sub

    Private Sub InstallFullVersionsToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles InstallFullVersionsToolStripMenuItem.Click
        frmInstall.Show()
    End Sub


End Class
