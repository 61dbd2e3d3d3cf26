''' <summary>
''' Opens the About and license dialogs from the main form's menu and reads them while Dialogs holds
''' them open. The pOther handler runs inside each dialog's own message loop, so it reads labels and
''' clicks buttons while the dialog is shown, before Dialogs closes it. The activation test
''' snapshots the state file first and compares it byte for byte afterwards to prove a refused key
''' writes nothing.
''' </summary>
Public Class MenuTests

    <Fact>
    Public Sub AboutShowsTheProductsNameVersionAndCopyright()
        OnUiThread(
            Sub()
                FreshInstall()
                Dim mForm As FormMain = StartMain()
                Dim shown As String() = Nothing
                Dialogs(Sub() mForm.ToolStripMenuItemAbout.PerformClick(), pOther:=
                        Sub(f As Form)
                            shown = f.Controls.OfType(Of Label)().Select(Function(l) l.Text).ToArray()
                        End Sub)
                Assert.Equal({DataActions.__ProductName, "Version " & DataActions.__Version, DataActions.__Copyright}, shown)
            End Sub)
    End Sub

    <Fact>
    Public Sub ActivationRefusesAWrongOrEmptyKeyAndWritesNothing()
        OnUiThread(
            Sub()
                FreshInstall()
                Dim mForm As FormMain = StartMain()
                Dim state As Byte() = File.ReadAllBytes(StateFile)
                Dim shown As New List(Of String)
                Dim seen As List(Of String) = Dialogs(Sub() mForm.ToolStripMenuItemActivateLicense.PerformClick(), pOther:=
                    Sub(f As Form)
                        Dim dialog As FormLicenseActivation = f
                        shown.Add(dialog.LabelTrialDays.Text)
                        ' A 25-character key and an empty key must both be refused, each with its
                        ' own message box and the dialog still visible.
                        For Each key As String In {"ABCDEFGHJ0123456789ABCDEF", ""}
                            dialog.TextBoxUserName.Text = "Tester"
                            dialog.TextBoxLicenseKey.Text = key
                            dialog.ButtonActivate.PerformClick()
                            ' The Boolean is stored as text, so a dialog still shown adds "True".
                            shown.Add(dialog.Visible)
                        Next
                    End Sub)
                Assert.Equal({"FormLicenseActivation", "The license key is not valid.", "The license key is not valid."}, seen)
                ' A fresh install shows the full trial, TD of TD days.
                Assert.Equal({DataActions.TD & " of " & DataActions.TD & " trial days left.", "True", "True"}, shown)
                Assert.True(DataActions.IsTrial)
                Assert.True(mForm.ToolStripDropDownButtonLicense.Visible)
                Assert.Equal(state, File.ReadAllBytes(StateFile))
            End Sub)
    End Sub

End Class
