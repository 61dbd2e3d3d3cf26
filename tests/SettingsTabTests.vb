''' <summary>
''' Checks the Settings tab: how its check boxes, radio buttons and text boxes enable and clear one
''' another, when their values reach My.Settings, and that Restore Defaults resets both the controls
''' and the stored settings. Reload rereads the stored values, so an assertion made after it shows
''' what was saved rather than what is only held in memory.
''' </summary>
Public Class SettingsTabTests

    <Fact>
    Public Sub OptionsEnableEachOtherAndAreSavedOnTabChange()
        OnUiThread(
            Sub()
                FreshInstall()
                Dim mForm As FormMain = StartMain()
                mForm.TabControlMain.SelectedIndex = 1
                mForm.CheckBoxViewAfterConversion.Checked = True
                mForm.CheckBoxSameAsSource.Checked = True
                ' Checking Same As Source disables the folder box and both unchecks and disables
                ' View After Conversion.
                Assert.False(mForm.TextBoxOutputFolder.Enabled)
                Assert.False(mForm.CheckBoxViewAfterConversion.Checked)
                Assert.False(mForm.CheckBoxViewAfterConversion.Enabled)
                ' Mode 2 unchecks and disables Same As Source and enables both the folder box and
                ' the PDF name box.
                mForm.RadioButtonOutputMode2.Checked = True
                Assert.False(mForm.CheckBoxSameAsSource.Checked)
                Assert.False(mForm.CheckBoxSameAsSource.Enabled)
                Assert.True(mForm.TextBoxOutputFolder.Enabled)
                Assert.True(mForm.TextBoxOutputPDFName.Enabled)
                mForm.TextBoxOutputPDFName.Text = " album "
                ' Still 1: nothing is saved while the Settings tab stays selected.
                Assert.Equal(1, Settings.S_OutputMode)
                ' Leaving for tab 0 saves; after Reload, mode 2 and the trimmed name "album" have
                ' been stored, and Same As Source is stored unchecked because mode 2 cleared it.
                mForm.TabControlMain.SelectedIndex = 0
                Settings.Reload()
                Assert.Equal(2, Settings.S_OutputMode)
                Assert.Equal("album", Settings.S_OutputPDFName)
                Assert.False(Settings.S_SaveAsSource)
                ' Back in mode 1, the name box is disabled and Same As Source is enabled again.
                mForm.RadioButtonOutputMode1.Checked = True
                Assert.False(mForm.TextBoxOutputPDFName.Enabled)
                Assert.True(mForm.CheckBoxSameAsSource.Enabled)
            End Sub)
    End Sub

    <Fact>
    Public Sub RestoreDefaultsBringsTheDefaultsBack()
        OnUiThread(
            Sub()
                Dim files As String = FreshInstall()
                Dim mForm As FormMain = StartMain()
                Assert.Equal(DataActions.__DefaultOutputFolder, mForm.TextBoxOutputFolder.Text)
                mForm.TextBoxOutputFolder.Text = files
                mForm.RadioButtonOutputMode2.Checked = True
                mForm.TextBoxOutputPDFName.Text = "album"
                mForm.TabControlMain.SelectedIndex = 1
                ' After Reload, the defaults are found in the stored settings as well as in the
                ' controls.
                mForm.ButtonRestoreDefaults.PerformClick()
                Assert.Equal(DataActions.__DefaultOutputFolder, mForm.TextBoxOutputFolder.Text)
                Assert.True(mForm.RadioButtonOutputMode1.Checked)
                Assert.Equal("", mForm.TextBoxOutputPDFName.Text)
                Settings.Reload()
                Assert.Equal(DataActions.__DefaultOutputFolder, Settings.S_OutputFolder)
                Assert.Equal(1, Settings.S_OutputMode)
            End Sub)
    End Sub

End Class
