Imports System.Text.RegularExpressions

Public Class ConvertTests

    ''' <summary>
    ''' Clicks Convert inside Dialogs, so any message box is answered OK and its text returned, and
    ''' pumps messages until the button is enabled again, the sign that conversion has ended.
    ''' </summary>
    Private Shared Function Convert(pForm As FormMain) As List(Of String)
        Return Dialogs(Sub()
                           pForm.ToolStripButtonConvert.PerformClick()
                           Assert.True(WaitFor(Function() pForm.ToolStripButtonConvert.Enabled))
                       End Sub)
    End Function

    Private Shared Sub AssertOnePagePdf(pPath As String)
        ' Code page 28591 (ISO-8859-1) maps each byte to one character, so binary PDF streams read
        ' as text without failing and the regex can scan the whole file.
        Dim mText As String = File.ReadAllText(pPath, Text.Encoding.GetEncoding(28591))
        Assert.StartsWith("%PDF", mText)
        ' "/Type /Page" followed by any character but "s" matches page objects and skips the
        ' "/Pages" tree node, so exactly one match means a one-page PDF.
        Assert.Single(Regex.Matches(mText, "/Type\s*/Page[^s]"))
    End Sub

    <Fact>
    Public Sub ConvertEachPngWritesOnePdfEachIntoTheOutputFolderAndOpensIt()
        OnUiThread(
            Sub()
                Dim files As String = FreshInstall()
                Dim output As String = Path.Combine(files, "out")
                Settings.S_OutputFolder = output
                Settings.S_ViewAfterConversion = True
                ' The fake explorer.exe logs its arguments, and the last assertion expects the
                ' output folder opened once for both files, not once per file.
                Dim opened As String = Recorder("explorer.exe")
                Dim mForm As FormMain = StartMain()
                ' "two words.png" checks that a space in a name reaches the PDF name unchanged.
                AddToList(mForm, NewPng(files, "one.png"), NewPng(files, "two words.png"))
                Assert.Empty(Convert(mForm))
                AssertOnePagePdf(Path.Combine(output, "one.pdf"))
                AssertOnePagePdf(Path.Combine(output, "two words.pdf"))
                Assert.Equal({output}, File.ReadAllLines(opened))
            End Sub)
    End Sub

    <Fact>
    Public Sub SameAsSourceWritesEachPdfBesideItsPng()
        OnUiThread(
            Sub()
                Dim files As String = FreshInstall()
                Settings.S_SaveAsSource = True
                Dim mForm As FormMain = StartMain()
                ' Sources in two different subfolders show that each PDF follows its own PNG, not
                ' one shared folder.
                AddToList(mForm, NewPng(files, "x/one.png"), NewPng(files, "y/two.png"))
                Assert.Empty(Convert(mForm))
                AssertOnePagePdf(Path.Combine(files, "x", "one.pdf"))
                AssertOnePagePdf(Path.Combine(files, "y", "two.pdf"))
            End Sub)
    End Sub

    ' Windows' cmd reads a batch file in the console's code page. Mono cannot start the batch, so it
    ' stays behind to be read.
    <Fact>
    Public Sub CombinedModeWritesItsBatchInTheConsoleCodePage()
        OnUiThread(
            Sub()
                Dim files As String = FreshInstall()
                ' "Zoë" holds a non-ASCII letter, so the batch's text only matches when it is read
                ' in the console code page.
                Dim output As String = Path.Combine(files, "Zoë")
                Settings.S_OutputFolder = output
                ' Mode 2 combines all files into one PDF named by S_OutputPDFName; the messages
                ' are not checked here, only the batch left in the app-data folder.
                Settings.S_OutputMode = 2
                Settings.S_OutputPDFName = "album"
                Dim mForm As FormMain = StartMain()
                AddToList(mForm, NewPng(files, "one.png"))
                Convert(mForm)
                ' Single also asserts that exactly one batch file was written.
                Dim mBatch As String = Directory.GetFiles(AppDataFile(""), "*.bat").Single()
                Dim mConsole As Text.Encoding = Text.Encoding.GetEncoding(Globalization.CultureInfo.CurrentCulture.TextInfo.OEMCodePage)
                Assert.Contains("""" & output & "\album.pdf""", File.ReadAllText(mBatch, mConsole))
            End Sub)
    End Sub

    <Fact>
    Public Sub ConvertRefusesAnEmptyListAMissingPdfNameAndAFolderItCannotCreate()
        OnUiThread(
            Sub()
                Dim files As String = FreshInstall()
                Dim mForm As FormMain = StartMain()
                ' An empty list is refused first, before the name or folder is looked at.
                Assert.Equal({"Please, add files in the list to start process."}, Convert(mForm))
                Dim png As String = NewPng(files, "one.png")
                AddToList(mForm, png)
                Settings.S_OutputFolder = files
                ' Mode 2 with the reset PDF name, which RestoreDefaults shows to be empty, is
                ' refused.
                Settings.S_OutputMode = 2
                Assert.Equal({"Please, specify the correct output PDF name in the settings."}, Convert(mForm))
                Settings.S_OutputMode = 1
                ' A folder under a PNG, which is a file, cannot be created, so this path fails the
                ' write check.
                Settings.S_OutputFolder = Path.Combine(png, "out")
                Assert.Equal({"Your selected 'Output Folder' does not have write permission. Please select non-restricted location from " &
                              "settings or run program as administrator."}, Convert(mForm))
                ' None of the three refused runs may have written a PDF anywhere under the test
                ' folder.
                Assert.Empty(Directory.GetFiles(files, "*.pdf", SearchOption.AllDirectories))
            End Sub)
    End Sub

End Class
