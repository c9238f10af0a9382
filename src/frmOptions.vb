''' <summary>
''' Works as a settings dialog over shared global variables. On load it fills its check boxes and
''' text boxes from those globals. Apply copies the controls back into the globals, raises the image
''' size to its minimum if needed, and calls SaveGlobalSettings before closing. Cancel closes
''' without writing any global. Errors in either handler are put into gE and shown only when gD is
''' 1.
''' </summary>
Public Class frmOptions

    Private Sub cmdApply_Click(sender As Object, e As EventArgs) Handles cmdApply.Click
        Dim cTHISPROC As String = "cmdApply_Click"
        Dim cSECTION1 As String = "dims"

        Try
            ' The sound plays before gClickSound is updated, so it follows the setting that was in
            ' force before this Apply.
            Call ClickSound()
            If chkClickSound.Checked = True Then
                gClickSound = 1
            Else
                gClickSound = 0
            End If
            If chkReportErrors.Checked = True Then
                ' The new gD value also decides whether the Catch below shows an error raised
                ' later in this handler.
                gD = 1
            Else
                gD = 0
            End If
            If chkOnClose.Checked = True Then
                gTrendlinesOnClose = 1
            Else
                gTrendlinesOnClose = 0
            End If
            ' Any state other than Unchecked, Indeterminate included, stores 1. Load casts the
            ' stored number back to a CheckState, so 0 and 1 come back as Unchecked and Checked.
            If chkLogCharts.CheckState = CheckState.Unchecked Then
                gLogCharts = 0
            Else
                gLogCharts = 1
            End If
            If chkCSVReport.Checked = True Then
                gCSVReport = True
            Else
                gCSVReport = False
            End If
            ' Val reads the leading number of the text, so "350" becomes 350 and is replaced by
            ' "400". Non-numeric text gives 0 and is replaced in the same way.
            If Val(txtImageHeight.Text) < 400 Then
                txtImageHeight.Text = "400"
                MsgBox("The minimum image height is 400")
            End If
            If Val(txtImageWidth.Text) < 500 Then
                txtImageWidth.Text = "500"
                MsgBox("The minimum image width is 500")
            End If
            gImageHeight = CInt(Val(txtImageHeight.Text))
            gImageWidth = CInt(Val(txtImageWidth.Text))
            ' Val gives 0 for non-numeric or empty text, no bars back, as for the image sizes.
            gBarsBack = CInt(Val(txtBarsBack.Text()))
            ' Called only after every global has been set from the controls.
            Call SaveGlobalSettings()
        Catch ex As Exception
            gE = "Error in sub " & cTHISPROC & vbNewLine & "Section = " & cSECTION1 & vbNewLine & "Error = " & ex.ToString
            If gD = 1 Then MsgBox(gE)
        End Try

        ' This is outside the Try, so the dialog closes even when an error stopped the save.
        Me.Close()
    End Sub

    Private Sub cmdCancel_Click(sender As Object, e As EventArgs) Handles cmdCancel.Click
        Call ClickSound()
        Me.Close()
    End Sub

    Private Sub frmOptions_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim cTHISPROC As String = "frmOptions_Load"
        Dim cSECTION1 As String = "dims"

        Try
            cSECTION1 = " Set form screen position. "
            ' Places the dialog just to the right of RampForm1, with their top edges aligned.
            Me.Left = RampForm1.Left + RampForm1.Width
            Me.Top = RampForm1.Top

            ' A flag of 1 checks the box, and any other value leaves the box as it already is.
            If gClickSound = 1 Then
                chkClickSound.Checked = True
            End If
            If gD = 1 Then
                chkReportErrors.Checked = True
            End If
            If gTrendlinesOnClose = 1 Then
                chkOnClose.Checked = True
            End If
            txtBarsBack.Text = Trim(Str(gBarsBack))
            chkLogCharts.CheckState = CType(gLogCharts, CheckState)
            txtImageHeight.Text = Trim(Str(gImageHeight))
            txtImageWidth.Text = Trim(Str(gImageWidth))
            If gCSVReport = True Then
                chkCSVReport.Checked = True
            End If

        Catch ex As Exception
            ' After an error here, the controls not yet filled keep their current contents.
            gE = "Error in sub " & cTHISPROC & vbNewLine & "Section = " & cSECTION1 & vbNewLine & "Error = " & ex.ToString
            If gD = 1 Then MsgBox(gE)
        End Try

    End Sub

    Private Sub txtBarsBack_TextChanged(sender As Object, e As EventArgs) Handles txtBarsBack.TextChanged

    End Sub

    Private Sub chkOnClose_CheckedChanged(sender As Object, e As EventArgs) Handles chkOnClose.CheckedChanged

    End Sub

    Private Sub lblDaysBack_Click(sender As Object, e As EventArgs) Handles lblDaysBack.Click

    End Sub
End Class
