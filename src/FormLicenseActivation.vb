Partial Class FormLicenseActivation

#Region "Form Level Events"

    Private Sub FormLicenseActivation_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        Try
            ' DL is the days left and TD the trial length: with TD = 30 and DL = 27 this reads "27
            ' of 30 trial days left.", and a fresh trial reads TD of TD.
            LabelTrialDays.Text = DataActions.DL & " of " & DataActions.TD & " trial days left."
        Catch ex As Exception
        End Try

    End Sub

#End Region

#Region "Button Events"

    Private Sub ButtonActivate_Click(sender As Object, e As EventArgs) Handles ButtonActivate.Click

        ' An exception from validation, registration or a message box is swallowed and leaves the
        ' dialog as it was.
        Try
            ' Only a key that passes ValidateKey registers the user. A refused key writes nothing
            ' and leaves the dialog open.
            If DataActions.ValidateKey(Trim(TextBoxLicenseKey.Text)) = True Then
                ' The trimmed user name goes to RegTrial, after which the next CheckCopy in
                ' TrialTests reports a non-trial copy.
                DataActions.RegTrial(Trim(TextBoxUserName.Text))
                ' Clears the in-memory trial flag at once, before any later CheckCopy runs.
                DataActions.IsTrial = False
                MsgBox("Your license has been activated. Thank you!", MsgBoxStyle.Information Or MsgBoxStyle.OkOnly, DataActions.__ProductName)
                Me.Close()
            Else
                MsgBox("The license key is not valid.", MsgBoxStyle.Exclamation Or MsgBoxStyle.OkOnly, DataActions.__ProductName)
            End If
        Catch ex As Exception
        End Try

    End Sub

#End Region

End Class
