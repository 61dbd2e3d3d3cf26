''' <summary>
''' Drives the main form's file list as a user would, through drops, toolbar buttons and keys, and
''' checks the listed names, the selection, the status-bar count and the drop hint. Each test runs
''' on the shared UI thread through OnUiThread, with a fresh install and a new FormMain. ListOfFour
''' builds the common list a, b, c, d from real 8×8 PNGs. An item's text is the file name and its
''' Tag the full path. The count label reads "N Items", "1 Item" or, for an empty list, nothing.
''' </summary>
Public Class FileListTests

    <Fact>
    Public Sub DropListsOnlyPngsAndSearchesFoldersRecursively()
        OnUiThread(
            Sub()
                Dim files As String = FreshInstall()
                NewPng(files, "folder/a.png")
                File.WriteAllText(Path.Combine(files, "folder", "notes.txt"), "not a picture")
                NewPng(files, "folder/sub/b.png")
                NewPng(files, "folder/sub/deeper/c.png")
                Dim loose As String = NewPng(files, "X.PNG")
                File.WriteAllText(Path.Combine(files, "y.jpg"), "not a png")
                Dim mForm As FormMain = StartMain()
                AddToList(mForm, Path.Combine(files, "folder"), loose, Path.Combine(files, "y.jpg"))
                ' Folder contents come first and the loose file after, in the order the paths were
                ' dropped.
                Assert.Equal({"a.png", "b.png", "c.png", "X.PNG"}, ListedNames(mForm))
                Assert.Equal(loose, mForm.ListViewMain.Items(3).Tag)
                Assert.Equal("4 Items", mForm.ToolStripStatusLabelFileCount.Text)
                Assert.False(mForm.LabelDropFiles.Visible)
            End Sub)
    End Sub

    Private Function ListOfFour(files As String) As FormMain
        Dim mForm As FormMain = StartMain()
        AddToList(mForm, {"a", "b", "c", "d"}.Select(Function(n) NewPng(files, n & ".png")).ToArray())
        Return mForm
    End Function

    <Fact>
    Public Sub MoveUpAndMoveDownMoveTheSelectedItemWithinTheList()
        OnUiThread(
            Sub()
                Dim mForm As FormMain = ListOfFour(FreshInstall())
                ' Index 2 is c: one move up gives a c b d, a second puts c on top, and a third at
                ' the top changes nothing.
                mForm.ListViewMain.Items(2).Selected = True
                mForm.ToolStripButtonMoveUp.PerformClick()
                Assert.Equal({"a", "c", "b", "d"}, ListedNames(mForm).Select(AddressOf Path.GetFileNameWithoutExtension))
                mForm.ToolStripButtonMoveUp.PerformClick()
                mForm.ToolStripButtonMoveUp.PerformClick()
                Assert.Equal({"c", "a", "b", "d"}, ListedNames(mForm).Select(AddressOf Path.GetFileNameWithoutExtension))
                ' Move down from the top puts c back to index 1.
                mForm.ToolStripButtonMoveDown.PerformClick()
                Assert.Equal({"a", "c", "b", "d"}, ListedNames(mForm).Select(AddressOf Path.GetFileNameWithoutExtension))
                ' c is deselected first so that only d, the last item, is selected when move down
                ' is tried and leaves the list unchanged.
                mForm.ListViewMain.SelectedItems(0).Selected = False
                mForm.ListViewMain.Items(3).Selected = True
                mForm.ToolStripButtonMoveDown.PerformClick()
                Assert.Equal({"a", "c", "b", "d"}, ListedNames(mForm).Select(AddressOf Path.GetFileNameWithoutExtension))
            End Sub)
    End Sub

    <Fact>
    Public Sub RemoveTakesTheSelectionAndSelectsTheItemAfterIt()
        OnUiThread(
            Sub()
                Dim mForm As FormMain = ListOfFour(FreshInstall())
                ' With b and c removed, d moves to index 1 and becomes the selected item.
                mForm.ListViewMain.Items(1).Selected = True
                mForm.ListViewMain.Items(2).Selected = True
                mForm.ToolStripButtonRemove.PerformClick()
                Assert.Equal({"a.png", "d.png"}, ListedNames(mForm))
                Assert.True(mForm.ListViewMain.Items(1).Selected)
                Assert.Equal("2 Items", mForm.ToolStripStatusLabelFileCount.Text)
                ' Removing the last item has no item after it, so the selection falls to a, the
                ' new last item at index 0.
                Press(mForm.ListViewMain, Keys.Delete)
                Assert.Equal({"a.png"}, ListedNames(mForm))
                Assert.True(mForm.ListViewMain.Items(0).Selected)
                Assert.Equal("1 Item", mForm.ToolStripStatusLabelFileCount.Text)
                Press(mForm.ListViewMain, Keys.Delete)
                Assert.Empty(ListedNames(mForm))
                ' Emptying the list shows the drop hint again.
                Assert.True(mForm.LabelDropFiles.Visible)
            End Sub)
    End Sub

    <Fact>
    Public Sub CtrlASelectsAllAndRemoveAllClearsTheListOnlyWhenConfirmed()
        OnUiThread(
            Sub()
                Dim mForm As FormMain = ListOfFour(FreshInstall())
                Press(mForm.ListViewMain, Keys.Control Or Keys.A)
                Assert.Equal(4, mForm.ListViewMain.SelectedItems.Count)
                ' Answered No, nothing is removed and the four items stay; answered Yes, the list
                ' clears and the count label becomes empty, not "0 Items".
                Dim asked As List(Of String) = Dialogs(Sub() mForm.ToolStripButtonRemoveAll.PerformClick(), DialogResult.No)
                Assert.Equal({"Do you really want to clear the 'File List'?"}, asked)
                Assert.Equal(4, mForm.ListViewMain.Items.Count)
                Dialogs(Sub() mForm.ToolStripButtonRemoveAll.PerformClick(), DialogResult.Yes)
                Assert.Empty(ListedNames(mForm))
                Assert.True(mForm.LabelDropFiles.Visible)
                Assert.Equal("", mForm.ToolStripStatusLabelFileCount.Text)
            End Sub)
    End Sub

End Class
