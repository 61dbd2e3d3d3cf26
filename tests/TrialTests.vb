Imports System.Reflection

' The trial state through DataActions.CheckCopy, as each start runs it. An older start date is
' written with DataActions' own writer; nothing here makes a key or lengthens a trial.
Public Class TrialTests

    ''' <summary>
    ''' Calls DataActions' private static WriteMyFile with the state file path and text, so the file
    ''' is written in the program's own format.
    ''' </summary>
    Private Shared Sub WriteState(pData As String)
        GetType(DataActions).GetMethod("WriteMyFile", BindingFlags.Static Or BindingFlags.NonPublic).Invoke(Nothing, {StateFile, pData})
    End Sub

    Private Shared Sub StartedDaysAgo(pDays As Integer)
        ' The start record is the hidden split value followed by the Ticks of the date pDays ago.
        WriteState(Hidden("__SplitKey") & Now.AddDays(-pDays).Ticks)
    End Sub

    <Fact>
    Public Sub FirstRunStartsTheTrialAndLaterRunsCountTheDaysLeft()
        FreshInstall()
        ' The first run starts a trial with all TD days left and places magick.exe in the app-data
        ' folder.
        DataActions.CheckCopy()
        Assert.True(DataActions.IsTrial)
        Assert.Equal(DataActions.TD, DataActions.DL)
        Assert.True(File.Exists(AppDataFile("magick.exe")))
        ' A second run on the same day neither resets nor counts down the days.
        DataActions.CheckCopy()
        Assert.Equal(DataActions.TD, DataActions.DL)
        ' A start three days back leaves TD − 3 days, e.g. 27 of 30.
        StartedDaysAgo(3)
        DataActions.CheckCopy()
        Assert.True(DataActions.IsTrial)
        Assert.Equal(DataActions.TD - 3, DataActions.DL)
    End Sub

    <Fact>
    Public Sub ATrialStartedTdDaysAgoExpiresAndStaysExpired()
        FreshInstall()
        DataActions.CheckCopy()
        ' A start exactly TD days back leaves 0 days.
        StartedDaysAgo(DataActions.TD)
        Dim started As Byte() = File.ReadAllBytes(StateFile)
        DataActions.CheckCopy()
        Assert.Equal(0, DataActions.DL)
        ' The expired run rewrites the state file, and the next run still reports a trial with 0
        ' days, so expiry is not undone.
        Assert.NotEqual(started, File.ReadAllBytes(StateFile))
        DataActions.CheckCopy()
        Assert.True(DataActions.IsTrial)
        Assert.Equal(0, DataActions.DL)
    End Sub

    <Fact>
    Public Sub ARegisteredCopyIsNotATrialButABrokenRegistrationEndsTheTrial()
        FreshInstall()
        DataActions.CheckCopy()
        ' After RegTrial with a plain name, the next CheckCopy treats the copy as registered.
        DataActions.RegTrial("Tester")
        DataActions.CheckCopy()
        Assert.False(DataActions.IsTrial)
        ' A name holding the split value breaks the registration record, and the copy falls back
        ' to an ended trial with 0 days.
        DataActions.RegTrial("Tester" & Hidden("__SplitKey") & "Two")
        DataActions.CheckCopy()
        Assert.True(DataActions.IsTrial)
        Assert.Equal(0, DataActions.DL)
    End Sub

    <Fact>
    Public Sub ADamagedStateFileOrNoInstallerFileGivesNoTrialDays()
        FreshInstall()
        DataActions.CheckCopy()
        ' Sixteen bytes of text that WriteMyFile did not write leave a trial with 0 days.
        File.WriteAllBytes(StateFile, Text.Encoding.ASCII.GetBytes("damaged!damaged!"))
        DataActions.CheckCopy()
        Assert.True(DataActions.IsTrial)
        Assert.Equal(0, DataActions.DL)
        FreshInstall()
        ' From the temporary folder the program's Support_Files are not found, so the run gives 0
        ' days and writes no state file.
        Environment.CurrentDirectory = Path.GetTempPath()
        DataActions.CheckCopy()
        Assert.Equal(0, DataActions.DL)
        Assert.False(File.Exists(StateFile))
    End Sub

    <Fact>
    Public Sub AnExpiredTrialAsksForActivationAndConvertsNothing()
        OnUiThread(
            Sub()
                Dim files As String = FreshInstall()
                Settings.S_OutputFolder = files
                ' The first start creates the state file, which StartedDaysAgo then overwrites
                ' with a start TD + 1 days back.
                StartMain().Close()
                StartedDaysAgo(DataActions.TD + 1)
                Dim mForm As FormMain = StartMain()
                AddToList(mForm, NewPng(files, "one.png"))
                ' Convert opens only the activation dialog and shows no message box, the button is
                ' enabled again afterwards, and no PDF is written.
                Dim seen As List(Of String) = Dialogs(Sub() mForm.ToolStripButtonConvert.PerformClick())
                Assert.Equal({"FormLicenseActivation"}, seen)
                Assert.True(mForm.ToolStripButtonConvert.Enabled)
                Assert.True(mForm.ToolStripDropDownButtonLicense.Visible)
                Assert.Empty(Directory.GetFiles(files, "*.pdf"))
            End Sub)
    End Sub

End Class
