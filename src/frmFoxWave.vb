' Routes form events to other buttons' click handlers through PerformClick, so loading, the Alt+S
' shortcut and closing run the same code as clicking those buttons. Closing sets gAbort, saves
' settings, then closes the form. The close and help handlers catch any exception and build a
' message in gE naming the sub and section, which is shown only when gD equals 1.
Partial Public Class frmFoxWave
    Inherits System.Windows.Forms.Form

    Protected WithEvents cmbMinSwingSize As System.Windows.Forms.ComboBox

    Private Sub frmFoxWave_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load
        ' Startup runs through the startup button's handler when the form loads.
        cmdStartup.PerformClick()
    End Sub

    Private Sub frmFoxWave_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' Only the Alt+S combination starts a scan; S without Alt is ignored here.
        If e.Alt = True AndAlso e.KeyCode = Keys.S Then
            cmdStartScan.PerformClick()
        End If
    End Sub

    Private Sub cmdClose_Click(sender As Object, e As System.EventArgs) Handles cmdClose.Click
        Dim sSubName As String = "cmdClose_Click"
        Dim sSection As String = "dims"

        Try
            ' gAbort is set first, before the settings are saved and the form closes.
            gAbort = True
            cmdSaveSettings.PerformClick()
            Me.Close()
        Catch ex As Exception
            gE = "Error in sub " & sSubName & vbCrLf & _
            "Section = " & sSection & vbCrLf & _
            "Error = " & ex.ToString
            ' When gD is not 1, the error is only stored in gE and never shown.
            If gD = 1 Then MsgBox(gE)
        End Try
    End Sub

    Private Sub cmdHelp_Click(sender As Object, e As EventArgs) Handles cmdHelp.Click
        Dim sSubName As String = "cmdHelp_Click"
        '***************************************************************************************
        '*Function: Opens the windows help page.                                               *
        '*Returns:            N/A                                                                                               *
        '*Modified:          08/01/2017                                                                                   *
        '***************************************************************************************

        Dim sSection As String = " Go to Help Page. "

        Try
            Const HelpUrl As String = "http://www.rampsupport.example/help-files-for-Ramp9/Foxwave-Scanner.html"
            ' The click sound plays before the help page is opened.
            ClickSound()
            OpenFolderOrPage(HelpUrl)

        Catch ex As Exception
            gE = "Error in sub " & sSubName & vbCrLf & _
            "Section = " & sSection & vbCrLf & _
            "Error = " & ex.ToString
            If gD = 1 Then MsgBox(gE)

        End Try
    End Sub
End Class
