' Runs the main window of a PNG-to-PDF converter. Users build an ordered list of PNG files, set
' output options, and start a conversion that runs magick.exe from a background worker. Adding
' files and converting both call LockScreen(True, ...) before a BackgroundWorker starts and
' LockScreen(False, ...) when it finishes; the __Processing flag set in between blocks tab
' switches and list shortcuts. LoadSettings copies options from My.Settings into the controls,
' SaveSettings copies them back on tab changes and at exit, and the conversion code reads
' My.Settings rather than the controls. Window bounds, the selected tab and column widths are
' tracked as they change and stored when the form closes.
Imports System.IO
Imports System.ComponentModel

Partial Class FormMain

#Region "Module Variables"

    ''' <summary>
    ''' Set by each settings control's change handler. While it is True, selecting any tab saves the
    ''' settings. Nothing here clears it, so once it is set, every later tab change saves again.
    ''' </summary>
    Private __IsOptionsChanged As Boolean = False
    ''' <summary>
    ''' Last size and location seen while the window was not minimized. AppExit stores these instead
    ''' of the current bounds, so closing from the minimized state still saves usable values.
    ''' </summary>
    Private __LastWindowsSize As Size
    Private __LastWindowsLocation As Point
    ''' <summary>
    ''' True from LockScreen(True, ...) until LockScreen(False, ...). While it is set, tab changes
    ''' are cancelled and Ctrl+A and Delete in the list are ignored.
    ''' </summary>
    Private __Processing As Boolean = False
    ''' <summary>
    ''' Set only when LoadSettings runs to its end. AppExit writes nothing unless it is True, so a
    ''' startup that failed before loading cannot overwrite stored settings with blank controls and
    ''' empty window bounds.
    ''' </summary>
    Private __SettingsLoaded As Boolean = False

#End Region

#Region "Form Level Events"

    Private Sub FormMain_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        ' Exceptions during startup are swallowed here, as in most handlers of this form, so the
        ' window still opens with whatever state was set before the failure.
        Try
            AppStart()
        Catch ex As Exception
        End Try

    End Sub

    Private Sub FormMain_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing

        Try
            AppExit()
        Catch ex As Exception
        End Try

    End Sub

    Private Sub FormMain_Resize(sender As Object, e As EventArgs) Handles MyBase.Resize

        Try
            ' Centers the drop label on the main tab page. VB's / yields Doubles, which are
            ' rounded to Integers for the Point. For example, a page 401 wide and a label 100 wide
            ' give 200.5 - 50 = 150.5, stored as 150 by rounding to even.
            LabelDropFiles.Location = New Point(TabPageMain.Width / 2 - LabelDropFiles.Width / 2, TabPageMain.Height / 2 - LabelDropFiles.Height / 2)
        Catch ex As Exception
        End Try

    End Sub

#End Region

#Region "Main Menu Events"

    Private Sub ToolStripMenuItemBuyLicense_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItemBuyLicense.Click

        Try
            ' Hands the purchase address held in DataActions to the shell, which opens it with its
            ' default handler.
            Process.Start(DataActions.__Purchase)
        Catch ex As Exception
        End Try

    End Sub

    Private Sub ToolStripMenuItemActivateLicense_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItemActivateLicense.Click

        Try
            ' The dialog is modal, so IsTrial is read only after it closes. If the dialog ended
            ' the trial, the license drop-down is hidden for the rest of the session.
            FormLicenseActivation.ShowDialog()
            If DataActions.IsTrial = False Then
                ToolStripDropDownButtonLicense.Visible = False
            End If
        Catch ex As Exception
        End Try

    End Sub

    Private Sub ToolStripMenuItemViewHelp_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItemViewHelp.Click

        Try
            Process.Start(DataActions.__ProductHelp)
        Catch ex As Exception
        End Try

    End Sub

    Private Sub ToolStripMenuItemVisitWebsite_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItemVisitWebsite.Click

        Try
            Process.Start(DataActions.__ProductWebsite)
        Catch ex As Exception
        End Try

    End Sub

    Private Sub ToolStripMenuItemContactSupport_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItemContactSupport.Click

        Try
            Process.Start(DataActions.__Contact)
        Catch ex As Exception
        End Try

    End Sub

    Private Sub ToolStripMenuItemAbout_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItemAbout.Click

        Try
            FormAbout.ShowDialog()
        Catch ex As Exception
        End Try

    End Sub

#End Region

#Region "Tab Control Events"

    Private Sub TabControlMain_Selected(sender As Object, e As TabControlEventArgs) Handles TabControlMain.Selected

        ' Fires after the new tab is shown, so leaving the settings tab commits its control values
        ' to My.Settings before the converter reads them.
        If __IsOptionsChanged = True Then
            SaveSettings()
        End If

    End Sub

    Private Sub TabControlMain_Selecting(sender As Object, e As TabControlCancelEventArgs) Handles TabControlMain.Selecting

        Try
            ' Cancelling in Selecting keeps the user on the current tab while a worker runs, so
            ' options cannot be edited during a conversion.
            If __Processing = True Then
                e.Cancel = True
            End If
        Catch ex As Exception
        End Try

    End Sub

#End Region

#Region "Converter Events"

#Region "Toolstrip Events"

    Private Sub ToolStripButtonAddFiles_Click(sender As Object, e As EventArgs) Handles ToolStripButtonAddFiles.Click

        Try
            ' Clearing FileName keeps the previous pick out of the dialog's name box. The worker
            ' receives FileNames, which holds every selected file.
            OpenFileDialogForFileList.FileName = ""
            If OpenFileDialogForFileList.ShowDialog = DialogResult.OK Then
                ' The screen is locked before the worker starts. RunWorkerCompleted unlocks it,
                ' and the Catch unlocks it if RunWorkerAsync itself throws, for example when the
                ' worker is already busy.
                LockScreen(True, "Adding files...")
                BackgroundWorkerForAddingFiles.RunWorkerAsync(OpenFileDialogForFileList.FileNames)
            End If
        Catch ex As Exception
            LockScreen(False, String.Empty)
        End Try

    End Sub

    Private Sub ToolStripButtonAddFolders_Click(sender As Object, e As EventArgs) Handles ToolStripButtonAddFolders.Click

        Try
            ' Reopens the dialog at the last folder picked, but only when that folder still
            ' exists.
            If Directory.Exists(My.Settings.LastFolderSelected) = True Then
                FolderBrowserDialogForFileList.SelectedPath = My.Settings.LastFolderSelected
            End If
            If FolderBrowserDialogForFileList.ShowDialog = DialogResult.OK Then
                My.Settings.LastFolderSelected = FolderBrowserDialogForFileList.SelectedPath
                LockScreen(True, "Adding files...")
                ' The folder is passed as a one-element array, so DoWork treats chosen folders,
                ' chosen files and dropped paths the same way.
                BackgroundWorkerForAddingFiles.RunWorkerAsync(New String() {FolderBrowserDialogForFileList.SelectedPath})
            End If
        Catch ex As Exception
            LockScreen(False, String.Empty)
        End Try

    End Sub

    Private Sub ToolStripButtonConvert_Click(sender As Object, e As EventArgs) Handles ToolStripButtonConvert.Click

        Try
            ' StartConvert does its own checks and shows its own messages; this Catch only guards
            ' the call.
            StartConvert()
        Catch ex As Exception
        End Try

    End Sub

    Private Sub ToolStripButtonMoveUp_Click(sender As Object, e As EventArgs) Handles ToolStripButtonMoveUp.Click

        Try
            MoveUp()
        Catch ex As Exception
        End Try

    End Sub

    Private Sub ToolStripButtonMoveDown_Click(sender As Object, e As EventArgs) Handles ToolStripButtonMoveDown.Click

        Try
            MoveDown()
        Catch ex As Exception
        End Try

    End Sub

    Private Sub ToolStripButtonRemove_Click(sender As Object, e As EventArgs) Handles ToolStripButtonRemove.Click

        Try
            RemoveSelectedItems()
        Catch ex As Exception
        End Try

    End Sub

    Private Sub ToolStripButtonRemoveAll_Click(sender As Object, e As EventArgs) Handles ToolStripButtonRemoveAll.Click

        Try
            RemoveAllItems()
        Catch ex As Exception
        End Try

    End Sub

#End Region

#Region "ListView Events"

    Private Sub ListViewMain_DragDrop(sender As Object, e As DragEventArgs) Handles ListViewMain.DragDrop

        Try
            ' FileDrop data is an array of full paths that may mix files and folders; DoWork sorts
            ' them out.
            Dim mFiles() As String = e.Data.GetData(DataFormats.FileDrop)
            LockScreen(True, "Adding files...")
            BackgroundWorkerForAddingFiles.RunWorkerAsync(mFiles)
        Catch ex As Exception
            LockScreen(False, String.Empty)
        End Try

    End Sub

    Private Sub ListViewMain_DragEnter(sender As Object, e As DragEventArgs) Handles ListViewMain.DragEnter

        ' Any drag is accepted with Copy. Data that is not a file list yields Nothing from
        ' GetData, DoWork then fails on the missing array, and its Catch unlocks the screen.
        e.Effect = DragDropEffects.Copy

    End Sub

    Private Sub ListViewMain_KeyDown(sender As Object, e As KeyEventArgs) Handles ListViewMain.KeyDown

        Try
            If __Processing = False Then
                ' Ctrl+A selects every item and Delete removes the selection. Both are ignored
                ' while __Processing is True.
                If e.KeyCode = Keys.A And e.Control = True Then
                    For Each mItem As ListViewItem In ListViewMain.Items
                        mItem.Selected = True
                    Next
                End If
                If e.KeyCode = Keys.Delete Then
                    RemoveSelectedItems()
                End If
            End If
        Catch ex As Exception
        End Try

    End Sub

#End Region

#Region "Drop Label Events"

    ''' <summary>
    ''' Same path as the list's DragDrop. The label is shown while the list is empty, so drops onto
    ''' it must also add files.
    ''' </summary>
    Private Sub LabelDropFiles_DragDrop(sender As Object, e As DragEventArgs) Handles LabelDropFiles.DragDrop

        Try
            Dim mFiles() As String = e.Data.GetData(DataFormats.FileDrop)
            LockScreen(True, "Adding files...")
            BackgroundWorkerForAddingFiles.RunWorkerAsync(mFiles)
        Catch ex As Exception
            LockScreen(False, String.Empty)
        End Try

    End Sub

    Private Sub LabelDropFiles_DragEnter(sender As Object, e As DragEventArgs) Handles LabelDropFiles.DragEnter

        e.Effect = DragDropEffects.Copy

    End Sub

#End Region

#End Region

#Region "Settings Events"

    Private Sub ButtonRestoreDefaults_Click(sender As Object, e As EventArgs) Handles ButtonRestoreDefaults.Click

        ' My.Settings.Reset reverts the stored values, and LoadSettings pushes them back into the
        ' controls.
        RestoreDefaults()

    End Sub

    Private Sub TextBoxOutputFolder_TextChanged(sender As Object, e As EventArgs) Handles TextBoxOutputFolder.TextChanged

        Try
            ' Any edit marks the options dirty. The value is saved on the next tab change, and
            ' again by AppExit.
            __IsOptionsChanged = True
        Catch ex As Exception
        End Try

    End Sub

    Private Sub CheckBoxSameAsSource_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBoxSameAsSource.CheckedChanged

        Try
            __IsOptionsChanged = True
            ' With "same as source" checked, the output folder is not used. RunWorkerCompleted
            ' opens the output folder only when this box is unchecked, so the folder box and the
            ' view option are disabled, and the view option is also unchecked.
            If CheckBoxSameAsSource.Checked = True Then
                TextBoxOutputFolder.Enabled = False
                CheckBoxViewAfterConversion.Checked = False
                CheckBoxViewAfterConversion.Enabled = False
            Else
                TextBoxOutputFolder.Enabled = True
                CheckBoxViewAfterConversion.Enabled = True
            End If
        Catch ex As Exception
        End Try

    End Sub

    Private Sub ButtonBrowse_Click(sender As Object, e As EventArgs) Handles ButtonBrowse.Click

        Try
            ' BrowseFolder returns Nothing on cancel or error, which leaves the text unchanged. A
            ' new value raises TextChanged, which marks the options dirty.
            Dim mSelectedFolder As String = BrowseFolder(TextBoxOutputFolder.Text)
            If mSelectedFolder Is Nothing = False Then
                TextBoxOutputFolder.Text = mSelectedFolder
            End If
        Catch ex As Exception
        End Try

    End Sub

    Private Sub ButtonOpen_Click(sender As Object, e As EventArgs) Handles ButtonOpen.Click

        Try
            ' Opens the text currently in the box, whether saved or not. A failure to launch
            ' Explorer is reported by OpenFolder.
            OpenFolder(TextBoxOutputFolder.Text)
        Catch ex As Exception
        End Try

    End Sub

    Private Sub CheckBoxViewAfterConversion_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBoxViewAfterConversion.CheckedChanged

        Try
            __IsOptionsChanged = True
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Both radio handlers run the same body and test only RadioButtonOutputMode2, so whichever one
    ''' fires, the controls end in the same state. Mode 2 writes one named PDF into the output
    ''' folder, so "same as source" is forced off and disabled and the name box is enabled.
    ''' Unchecking that box also runs its own handler, which re-enables the folder and view
    ''' controls.
    ''' </summary>
    Private Sub RadioButtonOutputMode1_CheckedChanged(sender As Object, e As EventArgs) Handles RadioButtonOutputMode1.CheckedChanged

        Try
            __IsOptionsChanged = True
            If RadioButtonOutputMode2.Checked = True Then
                CheckBoxSameAsSource.Enabled = False
                CheckBoxSameAsSource.Checked = False
                CheckBoxViewAfterConversion.Enabled = True
                TextBoxOutputPDFName.Enabled = True
                TextBoxOutputFolder.Enabled = True
            Else
                TextBoxOutputPDFName.Enabled = False
                CheckBoxSameAsSource.Enabled = True
            End If
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Switching modes raises CheckedChanged on both buttons, so this body and its twin above both
    ''' run once per switch, with the same result.
    ''' </summary>
    Private Sub RadioButtonOutputMode2_CheckedChanged(sender As Object, e As EventArgs) Handles RadioButtonOutputMode2.CheckedChanged

        Try
            __IsOptionsChanged = True
            If RadioButtonOutputMode2.Checked = True Then
                CheckBoxSameAsSource.Enabled = False
                CheckBoxSameAsSource.Checked = False
                CheckBoxViewAfterConversion.Enabled = True
                TextBoxOutputPDFName.Enabled = True
                TextBoxOutputFolder.Enabled = True
            Else
                TextBoxOutputPDFName.Enabled = False
                CheckBoxSameAsSource.Enabled = True
            End If
        Catch ex As Exception
        End Try

    End Sub

    Private Sub TextBoxOutputPDFName_TextChanged(sender As Object, e As EventArgs) Handles TextBoxOutputPDFName.TextChanged

        Try
            __IsOptionsChanged = True
        Catch ex As Exception
        End Try

    End Sub

#End Region

#Region "Folder Browse Dialog BackgroundWorker Events"

    ''' <summary>
    ''' Runs on a worker thread and never touches controls directly. Each PNG it finds is sent
    ''' through ReportProgress and added to the list on the UI thread. Folders are searched
    ''' recursively, and single files pass only when their lower-cased extension is ".png", so
    ''' "Scan.PNG" is kept and "scan.jpg" is dropped.
    ''' </summary>
    Private Sub BackgroundWorkerForAddingFiles_DoWork(sender As Object, e As System.ComponentModel.DoWorkEventArgs) Handles BackgroundWorkerForAddingFiles.DoWork

        Try
            Dim mPaths() As String = e.Argument
            For i As Integer = 0 To mPaths.Length - 1
                Dim mFileOrFolder As String = mPaths(i)
                If Directory.Exists(mFileOrFolder) = True Then
                    DirectorySearch(mFileOrFolder)
                Else
                    Dim mFile As New FileInfo(mFileOrFolder)
                    Dim mExt As String = LCase(mFile.Extension)
                    If mFile Is Nothing = False Then
                        If mExt = ".png" Then
                            BackgroundWorkerForAddingFiles.ReportProgress(0, mFileOrFolder)
                        End If
                    End If
                End If
            Next
        Catch ex As Exception
            ' DoWork runs off the UI thread, so the unlock is marshalled with Invoke.
            ' RunWorkerCompleted unlocks again afterwards.
            Me.Invoke(Sub() LockScreen(False, String.Empty))
        End Try

    End Sub

    Private Sub BackgroundWorkerForAddingFiles_ProgressChanged(sender As Object, e As System.ComponentModel.ProgressChangedEventArgs) Handles BackgroundWorkerForAddingFiles.ProgressChanged

        Try
            ' UserState is a path string from DoWork or a FileInfo from DirectorySearch. ToString
            ' gives the path in both cases.
            Dim mFile As New FileInfo(e.UserState.ToString)
            ' Icons are cached in the ImageList by extension. The shell icon is extracted only for
            ' the first file of each extension, and later items reuse it through ImageKey.
            If ImageListForFileList.Images.ContainsKey(mFile.Extension) = False Then
                Dim mFileIcon As Icon = System.Drawing.Icon.ExtractAssociatedIcon(mFile.FullName)
                ImageListForFileList.Images.Add(mFile.Extension, mFileIcon)
            End If
            ' The item shows the file name and folder, and Tag keeps the full path that
            ' StartConversionProcess later reads. Adding a path that is already listed adds it a
            ' second time.
            Dim mItem As New ListViewItem(mFile.Name) With {.ImageKey = mFile.Extension}
            With mItem
                .SubItems.Add(mFile.DirectoryName)
                .Tag = mFile.FullName
            End With
            ListViewMain.Items.Add(mItem)
            ' Details view shows the name and folder columns once items exist, and the drop hint
            ' is hidden.
            ListViewMain.View = View.Details
            LabelDropFiles.Visible = False
            ' Singular only for exactly one, so the label reads "1 Item" or "2 Items".
            If ListViewMain.Items.Count = 1 Then
                ToolStripStatusLabelFileCount.Text = ListViewMain.Items.Count & " Item"
            Else
                ToolStripStatusLabelFileCount.Text = ListViewMain.Items.Count & " Items"
            End If
        Catch ex As Exception
        End Try

    End Sub

    Private Sub BackgroundWorkerForAddingFiles_RunWorkerCompleted(sender As Object, e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles BackgroundWorkerForAddingFiles.RunWorkerCompleted

        Try
            ' Runs on the UI thread after DoWork returns, whether or not DoWork hit an error, so
            ' the screen is unlocked here in both cases.
            LockScreen(False, String.Empty)
        Catch ex As Exception
        End Try

    End Sub

#End Region

#Region "Functions and Subroutines"

    ''' <summary>
    ''' Reports each *.png in pDirectory, then recurses into each subfolder. Each call has its own
    ''' Try, so a folder that cannot be read ends only its own branch, and the caller's loop moves
    ''' on to the next sibling.
    ''' </summary>
    Private Sub DirectorySearch(ByVal pDirectory As String)
        Try
            Dim mFilePath As String
            For Each mFilePath In Directory.GetFiles(pDirectory, "*.png")
                Dim mFile As New FileInfo(mFilePath)
                BackgroundWorkerForAddingFiles.ReportProgress(0, mFile)
            Next
            For Each mFolderPath As String In Directory.GetDirectories(pDirectory)
                DirectorySearch(mFolderPath)
            Next
        Catch ex As Exception
        End Try
    End Sub

    Private Sub AppStart()

        Try
            ' CheckCopy runs first. If it throws, ReadyMainForm is skipped, which leaves the form
            ' unprepared and __SettingsLoaded False.
            DataActions.CheckCopy()
            ReadyMainForm()
        Catch ex As Exception
        End Try

    End Sub

    Private Sub ReadyMainForm()

        Try
            LoadSettings()
            Me.Text = DataActions.__ProductName
            ' A maximized window only gets its state restored; the saved size and location are not
            ' applied. Otherwise a non-empty saved location takes precedence over the start
            ' position, and a window saved as minimized opens as Normal.
            If My.Settings.MainFormWindowState = FormWindowState.Maximized Then
                Me.WindowState = My.Settings.MainFormWindowState
            Else
                If My.Settings.MainFormLocation.IsEmpty = False Then
                    Me.Location = My.Settings.MainFormLocation
                Else
                    Me.StartPosition = My.Settings.MainFormStartPosition
                End If
                Me.Size = My.Settings.MainFormSize
                If My.Settings.MainFormWindowState = FormWindowState.Minimized Then
                    Me.WindowState = FormWindowState.Normal
                Else
                    Me.WindowState = My.Settings.MainFormWindowState
                End If
            End If
            ' The saved tab index also decides the initial focus: the list on the first tab, the
            ' settings group otherwise.
            TabControlMain.SelectedIndex = My.Settings.MainFormTabNo
            If My.Settings.MainFormTabNo = 0 Then
                ListViewMain.Focus()
            Else
                GroupBoxSettings.Focus()
            End If
            ListViewMain.View = View.Details
            ' Column widths are applied while the list is in Details view. It then drops back to
            ' List view, the mode used while the list is empty and the drop label shows.
            ListViewMain.Columns(0).Width = My.Settings.ListviewCol1
            ListViewMain.Columns(1).Width = My.Settings.ListviewCol2
            ListViewMain.View = View.List
            ToolStripStatusLableProcessText.Text = String.Empty
            ToolStripProgressBarProcessing.Visible = False
            LabelDropFiles.Visible = True
            ToolStripStatusLabelFileCount.Text = String.Empty
            ToolStripMenuItemVisitWebsite.ToolTipText = DataActions.__ProductWebsite
            ToolStripMenuItemBuyLicense.ToolTipText = DataActions.__Purchase
            ToolStripMenuItemViewHelp.ToolTipText = DataActions.__ProductHelp
            ToolStripMenuItemContactSupport.ToolTipText = DataActions.__Contact
            If DataActions.IsTrial = False Then
                ToolStripDropDownButtonLicense.Visible = False
            End If
        Catch ex As Exception
        End Try

    End Sub

    Private Sub RestoreDefaults()

        Try
            My.Settings.Reset()
            ' LoadSettings also sets __SettingsLoaded again, and through the control handlers it
            ' can mark the options dirty.
            LoadSettings()
        Catch ex As Exception
        End Try

    End Sub

    Private Sub AppExit()

        Try
            If __SettingsLoaded = True Then
                With My.Settings
                    ' Size and location come from the fields kept by OnResize and
                    ' OnLocationChanged, not from Me.Size, so a form closed while minimized keeps
                    ' its last normal bounds. WindowState may be Minimized here, and ReadyMainForm
                    ' turns that into Normal at the next start.
                    .MainFormStartPosition = Me.StartPosition
                    .MainFormWindowState = Me.WindowState
                    .MainFormSize = __LastWindowsSize
                    .MainFormLocation = __LastWindowsLocation
                    .ListviewCol1 = ListViewMain.Columns(0).Width
                    .ListviewCol2 = ListViewMain.Columns(1).Width
                    .MainFormTabNo = TabControlMain.SelectedIndex
                    ' SaveSettings stores the option controls and calls Save, which also persists
                    ' the window values assigned just above.
                    SaveSettings()
                End With
            End If
        Catch ex As Exception
        End Try

    End Sub

    Private Sub RemoveSelectedItems()

        Try
            With ListViewMain
                If .SelectedItems.Count > 0 Then
                    .BeginUpdate()
                    ' Removes the selection by deleting SelectedItems(0) as many times as items
                    ' were selected; the loop bound is fixed before the collection shrinks. The
                    ' first selected index is remembered so that the selection moves to the item
                    ' that took its place, or to the new last item. Example: with 5 items and
                    ' items 3 and 4 selected, mItemIndex = 3, 3 items remain, and 3 > 2 selects
                    ' item 2.
                    Dim mItemIndex As Integer = .SelectedItems(0).Index
                    For i As Integer = 0 To .SelectedItems.Count - 1
                        .SelectedItems(0).Remove()
                    Next
                    If .Items.Count > 0 Then
                        If mItemIndex <= .Items.Count - 1 Then
                            .Items(mItemIndex).Selected = True
                        Else
                            .Items(mItemIndex - 1).Selected = True
                        End If
                    End If
                    .EndUpdate()
                    ' An emptied list goes back to List view with the drop hint. Otherwise the
                    ' counter text is refreshed and Details view is kept.
                    If .Items.Count = 0 Then
                        LabelDropFiles.Visible = True
                        ToolStripStatusLabelFileCount.Text = ""
                        .View = View.List
                    Else
                        LabelDropFiles.Visible = False
                        If .Items.Count = 1 Then
                            ToolStripStatusLabelFileCount.Text = ListViewMain.Items.Count & " Item"
                        Else
                            ToolStripStatusLabelFileCount.Text = ListViewMain.Items.Count & " Items"
                        End If
                        .View = View.Details
                    End If
                End If
            End With
        Catch ex As Exception
        End Try

    End Sub

    Private Sub RemoveAllItems()

        Try
            If ListViewMain.Items.Count > 0 Then
                ' Asks before clearing, and only when there is something to clear.
                If MsgBox("Do you really want to clear the 'File List'?", MsgBoxStyle.Exclamation Or MsgBoxStyle.YesNo Or MsgBoxStyle.Question,
                          DataActions.__ProductName) = MsgBoxResult.Yes Then
                    With ListViewMain
                        .BeginUpdate()
                        .Items.Clear()
                        .View = View.List
                        .EndUpdate()
                        LabelDropFiles.Visible = True
                        ToolStripStatusLabelFileCount.Text = String.Empty
                        .View = View.List
                    End With
                End If
            End If
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Moves only the first selected item up one place, by removing it and reinserting it at index
    ''' - 1 (for example 3 becomes 2). MultiSelect is off during the move and on again afterwards.
    ''' With nothing selected, SelectedItems(0) throws and the Try ends the call silently. List
    ''' order is the order handed to the converter, which in mode 2 is the page order of the
    ''' combined PDF.
    ''' </summary>
    Private Sub MoveUp()

        Try
            If ListViewMain.SelectedItems(0).Index > 0 Then
                Dim MoveItem = ListViewMain.SelectedItems(0)
                Dim mIndex As Integer = ListViewMain.SelectedItems(0).Index
                ListViewMain.MultiSelect = False
                ListViewMain.Items.Remove(ListViewMain.SelectedItems(0))
                ListViewMain.Items.Insert(mIndex - 1, MoveItem)
                ListViewMain.MultiSelect = True
            End If
        Catch ex As Exception
        End Try

    End Sub

    Private Sub MoveDown()

        Try
            ' Mirror of MoveUp. The bound check stops at the last index, and the item is
            ' reinserted at index + 1.
            If ListViewMain.SelectedItems(0).Index < ListViewMain.Items.Count - 1 Then
                Dim MoveItem = ListViewMain.SelectedItems(0)
                Dim mIndex As Integer = ListViewMain.SelectedItems(0).Index
                ListViewMain.MultiSelect = False
                ListViewMain.Items.Remove(ListViewMain.SelectedItems(0))
                ListViewMain.Items.Insert(mIndex + 1, MoveItem)
                ListViewMain.MultiSelect = True
            End If
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' The Object parameter is assigned to SelectedPath as is. The function returns the chosen
    ''' folder, or Nothing on cancel or error.
    ''' </summary>
    Private Function BrowseFolder(pSelectedPath As Object) As String

        Try
            With FolderBrowserDialogForOutputFolder
                .SelectedPath = pSelectedPath
                If .ShowDialog = DialogResult.OK Then
                    Return .SelectedPath
                Else
                    Return Nothing
                End If
            End With
        Catch ex As Exception
            Return Nothing
        End Try

    End Function

    Private Sub OpenFolder(pFolderPath As String)

        Try
            ' Explorer receives the path as its argument. Only a failure to start Explorer reaches
            ' the Catch, which shows the raw message.
            Process.Start("explorer.exe", pFolderPath)
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

    End Sub

    Private Sub StartConvert()

        Try
            ' Reads My.Settings, not the controls. Reaching the Convert button means leaving the
            ' settings tab, which saves any changed options first.
            If ListViewMain.Items.Count > 0 Then
                ' The output-folder checks apply only when saving to a separate folder. With "same
                ' as source", each PNG's own folder is used without a check.
                If My.Settings.S_SaveAsSource = False Then
                    If My.Settings.S_OutputFolder <> String.Empty Then
                        If Directory.Exists(My.Settings.S_OutputFolder) = False Then
                            ' A missing folder is created here, so the first conversion to a new
                            ' path builds it. A failed create stops with the permission message.
                            If CanCreateDirectory(My.Settings.S_OutputFolder) = False Then
                                MsgBox("Your selected 'Output Folder' does not have write permission. Please select non-restricted location from " &
                                       "settings or run program as administrator.", MsgBoxStyle.Exclamation Or MsgBoxStyle.OkOnly, DataActions.__ProductName)
                                Exit Sub
                            End If
                        End If
                    End If
                    ' Even an existing folder must pass a real write test, in which CanWriteFile
                    ' creates and deletes a GUID-named file.
                    If CanWriteFile(My.Settings.S_OutputFolder) = False Then
                        MsgBox("Your selected 'Output Folder' does not have write permission. Please select non-restricted location from " &
                               "settings or run program as administrator.", MsgBoxStyle.Exclamation Or MsgBoxStyle.OkOnly, DataActions.__ProductName)
                        Exit Sub
                    End If
                End If
                ' Mode 2 writes one combined PDF and therefore needs a name. The check reads the
                ' saved setting, which SaveSettings has already trimmed.
                If My.Settings.S_OutputMode = 2 Then
                    If My.Settings.S_OutputPDFName = String.Empty Then
                        MsgBox("Please, specify the correct output PDF name in the settings.", MsgBoxStyle.Exclamation Or MsgBoxStyle.OkOnly, DataActions.__ProductName)
                        Exit Sub
                    End If
                End If
                ' A trial copy with DataActions.DL equal to 0 shows the activation dialog, and
                ' converts only if that dialog ended the trial. Any other DL value, or a licensed
                ' copy, converts directly.
                If DataActions.IsTrial = True Then
                    If DataActions.DL = 0 Then
                        FormLicenseActivation.ShowDialog()
                        If DataActions.IsTrial = False Then
                            ToolStripDropDownButtonLicense.Visible = False
                            StartConversionProcess()
                        Else
                            Exit Sub
                        End If
                    Else
                        StartConversionProcess()
                    End If
                Else
                    StartConversionProcess()
                End If
            Else
                MsgBox("Please, add files in the list to start process.", MsgBoxStyle.Exclamation Or MsgBoxStyle.OkOnly, DataActions.__ProductName)
                Exit Sub
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical Or MsgBoxStyle.OkOnly, DataActions.__ProductName)
        End Try

    End Sub

    Private Function CanCreateDirectory(pPath As Object) As Boolean
        Try
            ' CreateDirectory builds every missing parent level and also succeeds when the folder
            ' exists; any exception yields False.
            Directory.CreateDirectory(pPath)
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    Private Function CanWriteFile(pPath As Object) As Boolean

        Try
            ' A GUID name avoids clashing with existing files. The writer is closed before the
            ' delete, and a failure in either the create or the delete returns False.
            Dim mTempFileName As String = System.Guid.NewGuid.ToString
            File.CreateText(pPath & "\" & mTempFileName).Close()
            File.Delete(pPath & "\" & mTempFileName)
            Return True
        Catch ex As Exception
            Return False
        End Try

    End Function

    Private Sub LockScreen(pIsLock As Boolean, pProcessingMessage As String)

        Try
            ' The status text is always replaced. Unlocking passes String.Empty, which clears it.
            ToolStripStatusLableProcessText.Text = pProcessingMessage
            If pIsLock = True Then
                __Processing = True
                ToolStripProgressBarProcessing.Visible = True
                ' Marquee style gives a moving bar without a percentage. The drop targets and all
                ' toolbar and menu buttons are disabled until the unlock below reverses each of
                ' these steps.
                ToolStripProgressBarProcessing.Style = ProgressBarStyle.Marquee
                ListViewMain.AllowDrop = False
                LabelDropFiles.AllowDrop = False
                ToolStripButtonAddFiles.Enabled = False
                ToolStripButtonAddFolders.Enabled = False
                ToolStripButtonConvert.Enabled = False
                ToolStripButtonMoveUp.Enabled = False
                ToolStripButtonMoveDown.Enabled = False
                ToolStripButtonRemove.Enabled = False
                ToolStripButtonRemoveAll.Enabled = False
                ToolStripDropDownButtonHelp.Enabled = False
                ToolStripDropDownButtonLicense.Enabled = False
            Else
                __Processing = False
                ToolStripProgressBarProcessing.Visible = False
                ToolStripProgressBarProcessing.Style = ProgressBarStyle.Blocks
                ToolStripButtonAddFiles.Enabled = True
                ToolStripButtonAddFolders.Enabled = True
                ListViewMain.AllowDrop = True
                LabelDropFiles.AllowDrop = True
                ToolStripButtonConvert.Enabled = True
                ToolStripButtonMoveUp.Enabled = True
                ToolStripButtonMoveDown.Enabled = True
                ToolStripButtonRemove.Enabled = True
                ToolStripButtonRemoveAll.Enabled = True
                ToolStripDropDownButtonHelp.Enabled = True
                ToolStripDropDownButtonLicense.Enabled = True
            End If
        Catch ex As Exception
        End Try

    End Sub

    Private Sub StartConversionProcess()

        Try
            LockScreen(True, "Processing…")
            ' Paths are copied from the item Tags in list order, on the UI thread, because DoWork
            ' runs off that thread and must not read the ListView. If starting fails, the Catch
            ' unlocks the screen.
            Dim mFiles(ListViewMain.Items.Count - 1) As String
            For i As Integer = 0 To ListViewMain.Items.Count - 1
                mFiles(i) = ListViewMain.Items(i).Tag
            Next
            BackgroundWorkerImageMagick.RunWorkerAsync(mFiles)
        Catch ex As Exception
            LockScreen(False, String.Empty)
        End Try

    End Sub

    Private Function GetPageCount(pInput As String) As Integer

        Try
            ' Returns the number of frames along the Page dimension. The image is disposed to
            ' release the file lock that Image.FromFile holds, and 0 is returned if the file
            ' cannot be loaded.
            Dim mImage As Image = Image.FromFile(pInput)
            Dim mPageCount As Integer = mImage.GetFrameCount(System.Drawing.Imaging.FrameDimension.Page)
            mImage.Dispose()
            Return mPageCount
        Catch ex As Exception
            Return 0
        End Try

    End Function

#End Region

#Region "Form Overrides Events"

    Protected Overrides Sub OnLocationChanged(e As System.EventArgs)

        Try
            ' A minimized form's position is not recorded. Calling MyBase keeps the
            ' LocationChanged event raised.
            If Me.WindowState <> FormWindowState.Minimized Then
                __LastWindowsLocation = Me.Location
            End If
            MyBase.OnLocationChanged(e)
        Catch ex As Exception
        End Try

    End Sub

    Protected Overrides Sub OnResize(e As System.EventArgs)

        Try
            ' A minimized form's size is not recorded. MyBase.OnResize raises Resize, so
            ' FormMain_Resize still re-centers the drop label.
            If Me.WindowState <> FormWindowState.Minimized Then
                __LastWindowsSize = Me.Size
            End If
            MyBase.OnResize(e)
        Catch ex As Exception
        End Try

    End Sub

#End Region

#Region "Settings Save and Load Section"

    Private Sub SaveSettings()

        Try
            With My.Settings
                ' Text values are trimmed before saving. If neither radio button is checked,
                ' S_OutputMode keeps its previous value.
                .S_OutputFolder = Trim(TextBoxOutputFolder.Text)
                .S_SaveAsSource = CheckBoxSameAsSource.Checked
                .S_ViewAfterConversion = CheckBoxViewAfterConversion.Checked
                If RadioButtonOutputMode1.Checked = True Then
                    .S_OutputMode = 1
                ElseIf RadioButtonOutputMode2.Checked = True Then
                    .S_OutputMode = 2
                End If
                .S_OutputPDFName = Trim(TextBoxOutputPDFName.Text)
                .Save()
            End With
        Catch ex As Exception
        End Try

    End Sub

    Private Sub LoadSettings()

        Try
            With My.Settings
                ' A stored folder equal to the literal "Output" is replaced by
                ' DataActions.__DefaultOutputFolder and saved at once, before the controls are
                ' filled.
                If My.Settings.S_OutputFolder = "Output" Then
                    My.Settings.S_OutputFolder = DataActions.__DefaultOutputFolder
                    My.Settings.Save()
                End If
                ' Assigning these controls raises their change handlers, which re-apply the enable
                ' rules and can set __IsOptionsChanged. A mode other than 1 or 2 leaves both radio
                ' buttons as they are.
                TextBoxOutputFolder.Text = .S_OutputFolder
                CheckBoxSameAsSource.Checked = .S_SaveAsSource
                CheckBoxViewAfterConversion.Checked = .S_ViewAfterConversion
                If .S_OutputMode = 1 Then
                    RadioButtonOutputMode1.Checked = True
                ElseIf .S_OutputMode = 2 Then
                    RadioButtonOutputMode2.Checked = True
                End If
                TextBoxOutputPDFName.Text = .S_OutputPDFName
            End With
            __SettingsLoaded = True
        Catch ex As Exception
        End Try

    End Sub

#End Region

#Region "ImageMagick BackgroundWorker Events"

    Private Sub BackgroundWorkerImageMagick_DoWork(sender As Object, e As System.ComponentModel.DoWorkEventArgs) Handles BackgroundWorkerImageMagick.DoWork

        Try
            Dim mItemsArray() As String = e.Argument
            Dim mOutputFolder As String

            Dim mOutputFileName, mAppArguments As String
            mAppArguments = String.Empty
            Dim mAppStartInfo As New ProcessStartInfo
            With mAppStartInfo
                ' UseShellExecute must be False for CreateNoWindow to take effect, so no console
                ' window appears.
                .UseShellExecute = False
                .WindowStyle = ProcessWindowStyle.Hidden
                .CreateNoWindow = True
                Select Case My.Settings.S_OutputMode
                    Case 1
                        ' Mode 1 runs magick.exe from the product folder under
                        ' LocalApplicationData once per file, waiting for each run to end before
                        ' starting the next.
                        .FileName = Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData) & "\" & DataActions.__AppDataFolder & "\" _
                            & DataActions.__AppDataProductName & "\magick.exe"
                        For i As Integer = 1 To mItemsArray.Length
                            ' i counts from 1, so ProgressChanged shows "(1/5)" for the first of
                            ' five files. It is reported before the existence check, so missing
                            ' files still advance the count.
                            BackgroundWorkerImageMagick.ReportProgress(0, i)
                            If File.Exists(mItemsArray(i - 1)) = True Then
                                If My.Settings.S_SaveAsSource = True Then
                                    mOutputFolder = Path.GetDirectoryName(mItemsArray(i - 1))
                                Else
                                    mOutputFolder = My.Settings.S_OutputFolder
                                End If
                                mOutputFileName = Path.GetFileNameWithoutExtension(mItemsArray(i - 1)) & ".pdf"
                                ' Both paths are quoted so spaces survive. For example, C:\Scans\p
                                ' 1.png with "same as source" gives "C:\Scans\p 1.png" "C:\Scans\p
                                ' 1.pdf".
                                mAppArguments = """" & mItemsArray(i - 1) & """ """ _
                                       & mOutputFolder & "\" _
                                       & mOutputFileName & """"
                                If mAppArguments <> String.Empty Then
                                    .Arguments = mAppArguments
                                    ' Using disposes the process object after WaitForExit; the
                                    ' exit code is not read.
                                    Using mProcess As Process = Process.Start(mAppStartInfo)
                                        mProcess.WaitForExit()
                                    End Using
                                End If
                            End If
                        Next
                    Case 2
                        ' Mode 2 reports once, and ProgressChanged shows a fixed message for this
                        ' mode.
                        BackgroundWorkerImageMagick.ReportProgress(0, 0)
                        ' The batch file and the list file get GUID names so that each run's
                        ' temporary files are distinct.
                        Dim mBatchFileName As String = System.Guid.NewGuid.ToString & ".bat"
                        Dim mListOfFilesName As String = System.Guid.NewGuid.ToString & ".txt"
                        ' The batch file runs with the product folder as its working directory, so
                        ' the relative "magick.exe" and "@list" inside it resolve there.
                        .FileName = Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData) & "\" & DataActions.__AppDataFolder & "\" _
                            & DataActions.__AppDataProductName & "\" & mBatchFileName
                        .WorkingDirectory = Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData) & "\" & DataActions.__AppDataFolder & "\" _
                            & DataActions.__AppDataProductName
                        mOutputFileName = Path.GetFileNameWithoutExtension(My.Settings.S_OutputPDFName) & ".pdf"
                        mOutputFolder = My.Settings.S_OutputFolder
                        Dim mListOfFilesWriter As New StreamWriter(Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData) & "\" _
                                                                 & DataActions.__AppDataFolder & "\" & DataActions.__AppDataProductName & "\" _
                                                                 & mListOfFilesName)
                        ' The list file holds one quoted path per existing file, in list order;
                        ' the @ argument points magick at this file.
                        For Each mPath As String In mItemsArray
                            If File.Exists(mPath) = True Then
                                mListOfFilesWriter.WriteLine("""" & mPath & """")
                            End If
                        Next
                        mListOfFilesWriter.Close()
                        ' cmd reads a batch file in the console's OEM code page, so the batch is written in
                        ' it, and an output path with letters such as "ë" reaches magick unchanged.
                        Dim mBatchFileWriter As New StreamWriter(Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData) & "\" _
                                                                 & DataActions.__AppDataFolder & "\" & DataActions.__AppDataProductName & "\" & mBatchFileName,
                                                                 False, System.Text.Encoding.GetEncoding(System.Globalization.CultureInfo.CurrentCulture.TextInfo.OEMCodePage))
                        ' The PDF name loses any extension first, so S_OutputPDFName "book.png"
                        ' with folder D:\Out writes the line magick.exe @<list name>
                        ' "D:\Out\book.pdf".
                        mAppArguments = "magick.exe @" & mListOfFilesName & " """ _
                                       & mOutputFolder & "\" _
                                       & mOutputFileName & """"
                        ' cmd treats % as a variable marker inside batch files, so each one is
                        ' doubled; "100%.pdf" is written as "100%%.pdf".
                        mBatchFileWriter.WriteLine(mAppArguments.Replace("%", "%%"))
                        mBatchFileWriter.Close()
                        ' The code waits for the batch file to end, then deletes the list file and
                        ' the batch file.
                        Process.Start(mAppStartInfo).WaitForExit()
                        File.Delete(Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData) & "\" & DataActions.__AppDataFolder & "\" _
                                    & DataActions.__AppDataProductName & "\" & mListOfFilesName)
                        File.Delete(Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData) & "\" & DataActions.__AppDataFolder & "\" _
                                    & DataActions.__AppDataProductName & "\" & mBatchFileName)
                End Select
            End With

        Catch ex As Exception
            ' An error stops the remaining work and is shown in a message box. RunWorkerCompleted
            ' still runs afterwards and unlocks the screen.
            MsgBox(ex.Message, MsgBoxStyle.Critical Or MsgBoxStyle.OkOnly, DataActions.__ProductName)
        End Try

    End Sub

    Private Sub BackgroundWorkerImageMagick_ProgressChanged(sender As Object, e As System.ComponentModel.ProgressChangedEventArgs) Handles BackgroundWorkerImageMagick.ProgressChanged

        Try
            ' The mode is read from My.Settings. In mode 1, UserState is the file number and the
            ' total is the current list count, which cannot change while the screen is locked.
            Select Case My.Settings.S_OutputMode
                Case 1
                    ToolStripStatusLableProcessText.Text = "Converting each PNG to PDF (" & e.UserState.ToString & "/" & ListViewMain.Items.Count & ")..."
                Case 2
                    ToolStripStatusLableProcessText.Text = "Combining all PNG to PDF..."
            End Select
        Catch ex As Exception
        End Try

    End Sub

    Private Sub BackgroundWorkerImageMagick_RunWorkerCompleted(sender As Object, e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles BackgroundWorkerImageMagick.RunWorkerCompleted

        Try
            ' The screen is unlocked first. The output folder is opened only when "view after
            ' conversion" is on and "same as source" is off; mode 2 always has the latter off
            ' through the radio handlers.
            LockScreen(False, String.Empty)
            If My.Settings.S_ViewAfterConversion = True Then
                If My.Settings.S_SaveAsSource = False Then
                    OpenFolder(My.Settings.S_OutputFolder)
                End If
            End If
        Catch ex As Exception
        End Try

    End Sub

#End Region

End Class
