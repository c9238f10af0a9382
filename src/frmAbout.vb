Public Class frmAbout

    Private Sub frmAbout_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Dim d As String = "" 'Debug code.
        Dim sect As String = "dims"
        'Replace all msgboxes with gE = so we can display them at one time
        'or the not at all if the user chooses not to.

        Try


            sect = " Set form screen position. "
            ' Place this form against the right edge of RampForm1, with the tops aligned. For
            ' example, Left 100 and Width 400 put this form at Left 500.
            Me.Left = RampForm1.Left + RampForm1.Width
            Me.Top = RampForm1.Top


            sect = " Display the Release Number. "
            lblReleaseNo.Text = gReleaseNumber


        Catch ex As Exception

            ' gE keeps the message even when no box is shown. The box appears only when gD = 1.
            gE = "Error in sub " & d & vbCrLf & "Section = " & sect & vbCrLf & _
                "Error = " & ex.ToString

            If gD = 1 Then MsgBox(gE)

        End Try

    End Sub

    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click

        ClickSound()

        Me.Close()

    End Sub

    Private Sub cmdGallanix_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdGallanix.Click

        Dim d As String 'Debug code.
        Dim Sect As String

        d = "frmAbout Label4_Click" 'This will pop up both on Error and Debug
        'message boxes so we know which routine we were in. For this d
        'and the Sect help us pinpoint the trouble spot in the code.
        'Sect = a short description of the section of the code we are in.


        Sect = " Go to Gallanix's Home Page. "

        Try

            ClickSound()

            Dim url As String = "http://www.gallanix.example"

            ' Opens the URL in the default browser. Any failure is handled by the Catch below.
            OpenFolderOrPage(url)


        Catch ex As Exception

            gE = "Error in sub " & d & vbCrLf & "Section = " & Sect & vbCrLf & _
                "Error = " & ex.ToString

            If gD = 1 Then MsgBox(gE)

        End Try

    End Sub

End Class
