''' <summary>
''' Form that either just closes, or plays the click sound, hands an install page address to
''' OpenFolderOrPage, waits, then ends the whole application.
''' </summary>
Public Class AA_LITE
    Private Sub AA_LITE_Load(sender As Object, e As EventArgs) Handles MyBase.Load
    End Sub

    Private Sub cmdLater_Click(sender As Object, e As EventArgs) Handles cmdLater.Click
        Close()
    End Sub

    Private Sub cmdInstall_Click(sender As Object, e As EventArgs) Handles cmdInstall.Click
        Const cMe As String = "AA_Lite cmdInstall_Click"
        Dim cWhere As String = " Go to http://www.vendorhome.example/Install-Ramp9-Lite.htm "

        Try
            Dim oinstallram9Page As String = "http://www.vendorhome.example/Install-Ramp9-Lite.html"
            ClickSound()
            OpenFolderOrPage(oinstallram9Page)
            WaitMils(1000)
            ' End after Close exits the whole application.
            Close()
            End
        Catch ex As Exception
            ' The message joins the handler name, section text and full exception text; when gD is
            ' not 1 it stays in gE without being shown.
            gE = "Error in sub " & cMe & vbCrLf & "Section = " & cWhere & vbCrLf & "Error = " & ex.ToString
            If gD = 1 Then MsgBox(gE)
        End Try
    End Sub
End Class
