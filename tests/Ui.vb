Imports System.Reflection
Imports System.Runtime.ExceptionServices
Imports System.Threading

' The tests share the program's static state (app-data folder, settings, trial state): one at a time.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

' Runs the program's own forms as the program does: on a UI thread with a message loop, on an
' install of its own (app data and settings), with its message boxes and dialogs answered.
Friend Module Ui

    Friend ReadOnly Property Settings As PNG_to_PDF_Converter.My.MySettings
        Get
            Return PNG_to_PDF_Converter.My.Settings
        End Get
    End Property

    ' A new install: app data in a folder of its own, default settings, and the program's folder,
    ' which holds Support_Files, as the working directory. Returns a folder for the test's files.
    Friend Function FreshInstall() As String
        Dim folder As String = Path.Combine(Path.GetTempPath(), "png2pdf-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(Path.Combine(folder, "files"))
        Environment.SetEnvironmentVariable("XDG_DATA_HOME", Path.Combine(folder, "appdata"))
        Environment.CurrentDirectory = AppDomain.CurrentDomain.BaseDirectory
        Settings.Reset()
        Return Path.Combine(folder, "files")
    End Function

    Friend Function AppDataFile(name As String) As String
        Return Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData),
                            DataActions.__AppDataFolder, DataActions.__AppDataProductName, name)
    End Function

    ' A value that DataActions keeps to itself, read as it stands.
    Friend Function Hidden(name As String) As Object
        Return GetType(DataActions).GetField(name, BindingFlags.Static Or BindingFlags.NonPublic).GetValue(Nothing)
    End Function

    Friend ReadOnly Property StateFile As String
        Get
            Return AppDataFile(Hidden("__SubFile"))
        End Get
    End Property

    ' All tests run on one UI thread, as Mono's Windows Forms posts work to the thread that first
    ' used it.
    Private ReadOnly Work As New System.Collections.Concurrent.BlockingCollection(Of Action)
    Private ReadOnly UiThread As Thread = StartUiThread()

    Private Function StartUiThread() As Thread
        Dim mThread As New Thread(Sub()
                                      SynchronizationContext.SetSynchronizationContext(New WindowsFormsSynchronizationContext())
                                      For Each mWork As Action In Work.GetConsumingEnumerable()
                                          mWork()
                                      Next
                                  End Sub) With {.IsBackground = True}
        mThread.SetApartmentState(ApartmentState.STA)
        mThread.Start()
        Return mThread
    End Function

    Friend Sub OnUiThread(body As Action)
        Dim failure As Exception = Nothing
        Using done As New ManualResetEventSlim()
            Work.Add(Sub()
                         Try
                             body()
                         Catch ex As Exception
                             failure = ex
                         Finally
                             For Each mForm As Form In Application.OpenForms.Cast(Of Form)().ToArray()
                                 mForm.Dispose()
                             Next
                             done.Set()
                         End Try
                     End Sub)
            done.Wait()
        End Using
        If failure IsNot Nothing Then ExceptionDispatchInfo.Capture(failure).Throw()
    End Sub

    ' Pumps messages until the condition holds, for 30 seconds at most.
    Friend Function WaitFor(condition As Func(Of Boolean)) As Boolean
        Dim deadline As DateTime = DateTime.Now.AddSeconds(30)
        Do
            Application.DoEvents()
            If condition() Then Return True
            Thread.Sleep(20)
        Loop While DateTime.Now < deadline
        Return False
    End Function

    Friend Function StartMain() As FormMain
        Dim mForm As New FormMain()
        mForm.Show()
        Application.DoEvents()
        Return mForm
    End Function

    ' Runs the body and answers each message box that opens meanwhile with pAnswer, handing each
    ' other new form to pOther and then closing it. Returns the texts of the message boxes and the
    ' names of the other forms, in order.
    Friend Function Dialogs(body As Action, Optional pAnswer As DialogResult = DialogResult.OK,
                            Optional pOther As Action(Of Form) = Nothing) As List(Of String)
        Dim seen As New List(Of String)
        Dim handled As New HashSet(Of Form)(Application.OpenForms.Cast(Of Form)())
        Dim finished As New HashSet(Of Form)
        Dim mTimer As New System.Windows.Forms.Timer With {.Interval = 100}
        AddHandler mTimer.Tick,
            Sub()
                For Each mForm As Form In Application.OpenForms.Cast(Of Form)().ToArray()
                    If Not mForm.Visible Then Continue For
                    Dim mText As FieldInfo = mForm.GetType().GetField("msgbox_text", BindingFlags.Instance Or BindingFlags.NonPublic)
                    Dim isNew As Boolean = handled.Add(mForm)
                    If mText IsNot Nothing Then
                        ' Answered from its own message loop, and again at each tick until it closes.
                        If isNew Then seen.Add(mText.GetValue(mForm))
                        mForm.BeginInvoke(Sub(f As Form) f.DialogResult = pAnswer, mForm)
                    ElseIf isNew Then
                        seen.Add(mForm.Name)
                        mForm.BeginInvoke(Sub(f As Form)
                                              If pOther IsNot Nothing Then pOther(f)
                                              finished.Add(f)
                                              f.Close()
                                          End Sub, mForm)
                    ElseIf finished.Contains(mForm) Then
                        ' A close that came before the form's own message loop is given again.
                        mForm.BeginInvoke(Sub(f As Form) f.Close(), mForm)
                    End If
                Next
            End Sub
        mTimer.Start()
        Try
            body()
            Application.DoEvents()
        Finally
            mTimer.Dispose()
        End Try
        Return seen
    End Function

    ' Drops files and folders on the list, as a file manager does, and waits until the worker has
    ' listed them.
    Friend Sub AddToList(pForm As FormMain, ParamArray paths() As String)
        CType(pForm.ListViewMain, IDropTarget).OnDragDrop(New DragEventArgs(New DataObject(DataFormats.FileDrop, paths), 0, 0, 0,
                                                                            DragDropEffects.Copy, DragDropEffects.Copy))
        Assert.True(WaitFor(Function() pForm.ToolStripButtonAddFiles.Enabled))
    End Sub

    ' Raises a key press on a control, as the keyboard does.
    Friend Sub Press(target As Control, pKeys As Keys)
        GetType(Control).GetMethod("OnKeyDown", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(target, {New KeyEventArgs(pKeys)})
    End Sub

    Friend Function ListedNames(pForm As FormMain) As String()
        Return pForm.ListViewMain.Items.Cast(Of ListViewItem)().Select(Function(i) i.Text).ToArray()
    End Function

    Friend Function NewPng(folder As String, name As String) As String
        Dim mPath As String = Path.Combine(folder, name)
        Directory.CreateDirectory(Path.GetDirectoryName(mPath))
        Using mImage As New Bitmap(8, 8)
            mImage.Save(mPath, Imaging.ImageFormat.Png)
        End Using
        Return mPath
    End Function

    ' Puts a program named pName first on PATH that writes its arguments to a log, and returns
    ' the log's path.
    Friend Function Recorder(pName As String) As String
        Dim folder As String = Path.Combine(Path.GetTempPath(), "png2pdf-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(folder)
        Dim mLog As String = Path.Combine(folder, "log")
        File.WriteAllText(Path.Combine(folder, pName), "#!/bin/sh" & vbLf & "printf '%s\n' ""$*"" >> '" & mLog & "'" & vbLf)
        Process.Start("chmod", "+x """ & Path.Combine(folder, pName) & """").WaitForExit()
        Environment.SetEnvironmentVariable("PATH", folder & ":" & Environment.GetEnvironmentVariable("PATH"))
        Return mLog
    End Function

End Module
