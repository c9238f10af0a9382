''' <summary>
''' Form that loads install text into its embedded WebBrowser and offers two buttons, each playing
''' the click sound, opening a different install page through OpenFolderOrPage and then ending the
''' application; cancel closes only this form. Both handlers build the same error message in gE,
''' shown only when gD is 1.
''' </summary>
Public Class frmInstall
    Private Sub cmdCancel_Click(sender As Object, e As EventArgs) Handles cmdCancel.Click
        Close()
    End Sub

    Private Sub frmInstall_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Navigate loads asynchronously, so the form can appear before the text arrives.
        WebBrowser1.Navigate("http://www.productsite.example/install-R9-Lite/Install-Text.html")
    End Sub

    Private Sub cmdInstallRamp8_Click(sender As Object, e As EventArgs) Handles cmdInstallRamp8.Click
        Const cMe As String = "frmInstall cmdInstallRamp8_Click"
        Dim cWhere As String = " Go to Install-Ramp-8.html Page. "

        Try
            ClickSound()
            Dim oinstallram8Page As String = "http://www.productsite.example/install-R9-Lite/Install-Ramp-8.html"
            ' End exits the whole application once the browser launch returns.
            OpenFolderOrPage(oinstallram8Page)
            End
        Catch ex As Exception
            ' If OpenFolderOrPage throws, End is skipped, so the application keeps running with
            ' this form still open.
            gE = "Error in sub " & cMe & vbCrLf & "Section = " & cWhere & vbCrLf & "Error = " & ex.ToString
            If gD = 1 Then MsgBox(gE)
        End Try
    End Sub

    Private Sub cmdInstallRamp9_Click(sender As Object, e As EventArgs) Handles cmdInstallRamp9.Click
        Const cMe As String = "frmInstall cmdInstallRamp9_Click"
        Dim cWhere As String = " Go to Install-Ramp-9.html Page. "

        Try
            ClickSound()
            Dim oinstallram9Page As String = "http://www.productsite.example/install-R9-Lite/Install-Ramp-9.html"
            ' As in the Ramp 8 handler, End exits the application once the page is handed on.
            OpenFolderOrPage(oinstallram9Page)

            End
        Catch ex As Exception
            gE = "Error in sub " & cMe & vbCrLf & "Section = " & cWhere & vbCrLf & "Error = " & ex.ToString
            If gD = 1 Then MsgBox(gE)
        End Try
    End Sub
End Class
