''' <summary>
''' Checks what a start of the main form shows and what a close keeps: stored settings appear in the
''' controls, and the window size, selected tab and a column width set before closing return at the
''' next start. Settings.Save before the start, and Reload between the close and the restart, make
''' each form read stored values, not in-memory ones. The second test starts FormMain twice on the
''' same install.
''' </summary>
Public Class StartTests

    <Fact>
    Public Sub StartShowsTheSavedSettingsInTheControls()
        OnUiThread(
            Sub()
                Dim files As String = FreshInstall()
                Settings.S_OutputFolder = files
                Settings.S_ViewAfterConversion = True
                Settings.S_OutputMode = 2
                Settings.S_OutputPDFName = "album"
                Settings.Save()
                Dim mForm As FormMain = StartMain()
                Assert.Equal(DataActions.__ProductName, mForm.Text)
                ' The two tab captions, in order.
                Assert.Equal({"Converter", "Settings"}, mForm.TabControlMain.TabPages.Cast(Of TabPage)().Select(Function(p) p.Text).ToArray())
                Assert.Equal(files, mForm.TextBoxOutputFolder.Text)
                Assert.True(mForm.CheckBoxViewAfterConversion.Checked)
                Assert.True(mForm.RadioButtonOutputMode2.Checked)
                Assert.Equal("album", mForm.TextBoxOutputPDFName.Text)
            End Sub)
    End Sub

    <Fact>
    Public Sub WindowSizeTabAndColumnsChosenBeforeClosingComeBackAtTheNextStart()
        OnUiThread(
            Sub()
                FreshInstall()
                Dim mForm As FormMain = StartMain()
                mForm.Size = New Size(900, 600)
                mForm.TabControlMain.SelectedIndex = 1
                mForm.chlv1FileName.Width = 250
                ' Closing stores size, tab and column width, and Reload drops anything held only
                ' in memory before the second start.
                mForm.Close()
                Settings.Reload()
                mForm = StartMain()
                Assert.Equal(New Size(900, 600), mForm.Size)
                Assert.Equal(1, mForm.TabControlMain.SelectedIndex)
                Assert.Equal(250, mForm.chlv1FileName.Width)
            End Sub)
    End Sub

End Class
