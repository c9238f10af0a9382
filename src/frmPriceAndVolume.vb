''' <summary>
''' Lets the user view and change price and volume filter settings that live in shared global
''' variables. On load, the form sits beside RampForm1, and Startup copies the globals into the
''' checkboxes and text boxes, filling any blank field with a default. cmdApply_Click writes the
''' controls back to the same globals and closes the form, so the globals change only when Apply is
''' pressed. Each handler catches exceptions into gE and shows a message box only when gD is 1.
''' </summary>
Public Class frmPriceAndVolume

    Private Sub frmPriceAndVolume_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim mySubName As String = "frmPriceAndVolume_Load"
        Dim section As String = "dims"
        Try
            ' Places the form flush against the right edge of RampForm1, with their tops aligned.
            Me.Left = My.Forms.RampForm1.Left + My.Forms.RampForm1.Width
            Me.Top = My.Forms.RampForm1.Top
            Call Startup()

        Catch ex As System.Exception
            ' The error is stored in gE and not rethrown, so when gD is not 1 the failure is
            ' silent and the form stays usable.
            gE = "Error in sub " & mySubName & vbCrLf & "Section = " & section & vbCrLf & "Error = " & ex.ToString
            If gD = 1 Then MsgBox(gE)

        End Try
    End Sub

    Sub Startup()     'mod ramp8.2
        Dim mySubName As String = "frmPriceandVolume Startup"
        Dim section As String = "dims"
        Try

            ' The stored value is cast directly to CheckState, so 0 gives Unchecked, 1 gives
            ' Checked and 2 gives Indeterminate.
            chkFilters.CheckState = CType(gUsePVFilters, CheckState)
            txtMinPrice.Text = gMinPrice
            txtMaxPrice.Text = gMaxPrice
            txtMinVol.Text = gMinVol
            txtMaxVol.Text = gMaxVol
            chkUseVolumeSurgeFilter.CheckState = CType(gUseSurgeFilter, CheckState)
            txtAverageVolumeBars.Text = gAverageBars
            txtVolumeSurgeBars.Text = gSurgeBars
            txtVolumeSurgePercent.Text = gSurgePerc


            ' Defaults fill only fields whose global produced empty text, so a saved value such as
            ' "0" is kept rather than replaced.
            If Me.txtMinPrice.Text = "" Then Me.txtMinPrice.Text = "1"
            If Me.txtMaxPrice.Text = "" Then Me.txtMaxPrice.Text = "30,000"
            If Me.txtMinVol.Text = "" Then Me.txtMinVol.Text = "0"
            If Me.txtMaxVol.Text = "" Then Me.txtMaxVol.Text = "0"
            If Me.txtAverageVolumeBars.Text = "" Then Me.txtAverageVolumeBars.Text = "30"
            If Me.txtVolumeSurgeBars.Text = "" Then Me.txtVolumeSurgeBars.Text = "1"
            If Me.txtVolumeSurgePercent.Text = "" Then Me.txtVolumeSurgePercent.Text = "50"


        Catch ex As System.Exception
            gE = "Error in sub " & mySubName & vbCrLf & "Section = " & section & vbCrLf & "Error = " & ex.ToString
            If gD = 1 Then MsgBox(gE)

        End Try

    End Sub

    Private Sub cmdApply_Click(sender As Object, e As EventArgs) Handles cmdApply.Click
        Dim mySubName As String = "frmPriceandVolume cmdApply_Click"
        Dim section As String = "dims"
        Try

            gUsePVFilters = chkFilters.CheckState           'mod ramp8.2
            gMinPrice = txtMinPrice.Text                    'mod ramp8.2
            gMaxPrice = txtMaxPrice.Text                    'mod ramp8.2
            gMinVol = txtMinVol.Text                        'mod ramp8.2
            gMaxVol = txtMaxVol.Text                        'mod ramp8.2

            gUseSurgeFilter = chkUseVolumeSurgeFilter.CheckState 'mod ramp8.2
            gAverageBars = txtAverageVolumeBars.Text             'mod ramp8.2
            gSurgeBars = txtVolumeSurgeBars.Text                 'mod ramp8.2
            gSurgePerc = txtVolumeSurgePercent.Text              'mod ramp8.2


            ' Close is reached only if every assignment above succeeded; if one fails, the form
            ' stays open and the globals assigned before it keep their new values.
            Me.Close()
        Catch ex As System.Exception
            gE = "Error in sub " & mySubName & vbCrLf & "Section = " & section & vbCrLf & "Error = " & ex.ToString
            If gD = 1 Then MsgBox(gE)

        End Try
    End Sub

    Private Sub cmdHelp_Click(sender As Object, e As EventArgs) Handles cmdHelp.Click

    End Sub
End Class
