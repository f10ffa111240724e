Imports System.Reflection
Imports Microsoft.Win32
Imports SyraRia

''' <summary>The capture program's jobs, driven through F_App and the forms it opens.</summary>
Public Class CaptureTests
    Implements IDisposable

    ''' <summary>
    ''' The map-part path is concatenated with "Task-Q", so F_MindManagerMapPartPath ends with a
    ''' separator.
    ''' </summary>
    Private ReadOnly mapParts As String = M_Functions.F_MindManagerMapPartPath() & "Task-Q"

    Public Sub New()
        Fresh()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' The capture window is closed before the tray form, and NoDialogLeft runs last.
        M_Main.CloseFrmCapture()
        If Not Global.SyraRia.My.MyProject.Forms.F_App.IsDisposed Then Global.SyraRia.My.MyProject.Forms.F_App.Close()
        NoDialogLeft()
    End Sub

    Private Shared Function App() As F_App
        ' Reads the default-instance property each time; once that form is disposed, reading it
        ' again yields a new form.
        Return Global.SyraRia.My.MyProject.Forms.F_App
    End Function

    Private Shared Function Capture() As F_Capture
        ' The capture window the capture module keeps once it has been shown.
        Return M_Main.formCapture
    End Function

    ''' <summary>
    ''' Builds a WM_HOTKEY message whose wParam is the hotkey id and passes it straight to the
    ''' private WndProc, so no system-wide hotkey is needed; the tests use 100 to open, 300 to hide
    ''' and 200 to exit.
    ''' </summary>
    Private Shared Sub SendHotKey(id As Integer)
        Dim message As Message = Message.Create(App.Handle, F_App.WM_HOTKEY, New IntPtr(id), IntPtr.Zero)
        GetType(F_App).GetMethod("WndProc", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(App, {message})
    End Sub

    <Fact>
    Public Sub StartPutsTheFilesInPlaceAndShowsTheCaptureWindow()
        If Directory.Exists(mapParts) Then Directory.Delete(mapParts, True)
        File.Delete(InboxMap)
        ' Written first so the value surely exists; DeleteValue throws when the value is missing,
        ' and the test wants it absent when the app starts.
        Registry.SetValue(Settings, "LastMapPartIndexValue", "")
        Registry.CurrentUser.OpenSubKey("Software\Norritro\TaskQ\Settings", True).DeleteValue("LastMapPartIndexValue")
        App.Show()
        ' Starting the app writes the seven map parts, recreates the inbox map and marks it
        ' Default in the target list.
        Assert.Equal(7, Directory.GetFiles(mapParts, "*.mmmp").Length)
        Assert.True(File.Exists(InboxMap))
        Dim list As New XmlDocument
        list.Load(TargetListFile)
        Assert.Equal(InboxMap, CType(list.SelectSingleNode("TargetMaps/*[@Default='True']"), XmlElement).GetAttribute("FilePath"))
        ' With no stored index, the app stores 1.
        Assert.Equal(1, Registry.GetValue(Settings, "LastMapPartIndexValue", Nothing))
        Assert.True(Capture.Visible)
        ' The title carries the version and the queue count, "Waiting: 0" with nothing queued.
        Assert.Matches("^Task-Q \| Ver\. \d+\.\d+ \| Waiting: 0$", Capture.Text)
    End Sub

    <Fact>
    Public Sub StartMinimizedLeavesTheCaptureWindowHidden()
        Registry.SetValue(Settings, "StartTaskQMinimized", 1)
        App.Show()
        Assert.False(Capture.Visible)
        ' Starting minimized leaves both the window and the app's visibility flag off.
        Assert.False(F_App.TaskQVisible)
    End Sub

    <Fact>
    Public Sub AddedTasksAreQueuedAndCounted()
        App.Show()
        Capture.cboMapPart.SelectedItem = "Idea.mmmp"
        Capture.txtTaskDescription.Text = "First task"
        ' Enter (character 13) in the description box queues the task as the Add button does.
        Raise(Capture.txtTaskDescription, "OnKeyPress", New KeyPressEventArgs(ChrW(13)))
        Capture.txtTaskDescription.Text = "Second task"
        Capture.btnAdd.PerformClick()
        Dim tasks As List(Of XmlElement) = QueuedTasks()
        Assert.Equal({"First task", "Second task"}, tasks.Select(Function(t) t.GetAttribute("Description")))
        Assert.All(tasks, Sub(t)
                              Assert.Equal(InboxMap, t.GetAttribute("TargetMapPath"))
                              Assert.Equal("Idea.mmmp", t.GetAttribute("TaskMapPart"))
                          End Sub)
        Assert.EndsWith("Waiting: 2", Capture.Text)
        ' After adding, the Add button is disabled again.
        Assert.False(Capture.btnAdd.Enabled)
    End Sub

    <Fact>
    Public Sub HideAndShowAgainMovesToTheNextMapPart()
        App.Show()
        Dim shown As Integer = Capture.cboMapPart.SelectedIndex
        ' ButtonAdv1 hides the window.
        Capture.ButtonAdv1.PerformClick()
        Assert.False(Capture.Visible)
        App.OpenTaskQToolStripMenuItem.PerformClick()
        Assert.True(Capture.Visible)
        ' Reopening from the tray menu keeps the same map part.
        Assert.Equal(shown, Capture.cboMapPart.SelectedIndex)
        ' A left click on the tray icon shows the window again and moves to the next map part.
        Raise(App.NotifyIcon1, "OnMouseDown", New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0))
        Assert.Equal(shown + 1, Capture.cboMapPart.SelectedIndex)
    End Sub

    <Fact>
    Public Sub ShowingAgainAfterTheLastMapPartWrapsToTheFirst()
        App.Show()
        Capture.cboMapPart.SelectedIndex = Capture.cboMapPart.Items.Count - 1
        ' From the last map part, showing again wraps to index 0.
        M_Main.Display_Capture()
        Assert.Equal(0, Capture.cboMapPart.SelectedIndex)
    End Sub

    ''' <summary>
    ''' Shows the app, types a description, opens the advanced options and lets fill set fields
    ''' before Send queues the task.
    ''' </summary>
    Private Sub Advanced(fill As Action(Of F_Advanced))
        App.Show()
        Capture.txtTaskDescription.Text = "Advanced task"
        Answering(Sub() Click(Capture.llAdvancedOptions),
                  Sub(f)
                      fill(CType(f, F_Advanced))
                      CType(f, F_Advanced).btnSend.PerformClick()
                  End Sub)
    End Sub

    <Fact>
    Public Sub AdvancedOptionsQueueTheTaskWithItsFields()
        Clipboard.Clear()
        Dim start As New Date(2026, 3, 4)
        Advanced(Sub(f)
                     f.cboPriority.SelectedIndex = 2
                     f.cboProgress.SelectedIndex = 3
                     f.cboDateType.SelectedItem = "Start"
                     f.dtpDate.Value = start
                     f.nudDuration.Value = 3
                     f.cboDurationUnit.SelectedItem = "Day(s)"
                     f.cbxMilestone.Checked = True
                     f.txtResources.Text = "Ann"
                     ' Picks the "Task-Q" node under the tree's first root node.
                     f.TreeView1.SelectedNode = f.TreeView1.Nodes(0).Nodes.Cast(Of TreeNode).First(Function(n) n.Text = "Task-Q")
                 End Sub)
        Dim task As XmlElement = QueuedTasks().Single()
        Assert.Equal("Advanced task", task.GetAttribute("Description"))
        ' Priority index 2 is queued as "Priority 2" and progress index 3 as "25 %".
        Assert.Equal("Priority 2", task.GetAttribute("Priority"))
        Assert.Equal("25 %", task.GetAttribute("Progress"))
        Assert.Equal("Start", task.GetAttribute("DateType"))
        ' The date is stored as short-date text in the current culture.
        Assert.Equal(start.ToShortDateString(), task.GetAttribute("Date"))
        Assert.Equal("3", task.GetAttribute("Duration"))
        Assert.Equal("Day(s)", task.GetAttribute("DurationUnit"))
        Assert.Equal("True", task.GetAttribute("Milestone"))
        Assert.Equal("Ann", task.GetAttribute("Resources"))
        Assert.Equal(InboxMap, task.GetAttribute("TargetMapPath"))
    End Sub

    <Fact>
    Public Sub FieldsLeftUntouchedAreQueuedAsNull()
        Clipboard.Clear()
        Advanced(Sub(f)
                 End Sub)
        Dim task As XmlElement = QueuedTasks().Single()
        ' Untouched fields are queued as the literal text "null", which the add-in's
        ' ApplyTaskFields reads as no value.
        For Each field As String In {"Priority", "Progress", "Duration", "DurationUnit", "Milestone", "Resources"}
            Assert.Equal("null", task.GetAttribute(field))
        Next
    End Sub

    <Fact>
    Public Sub ClipboardTextGoesToTheHyperlinkOrTheNotes()
        Clipboard.SetText("https://example.org/page")
        Advanced(Sub(f)
                     ' A URL on the clipboard enables only the hyperlink option, and plain text
                     ' enables only the notes option.
                     Assert.False(f.cbxSendNotes.Enabled)
                     f.cbxSendHyperlink.Checked = True
                 End Sub)
        Clipboard.SetText("Call back about the report")
        Advanced(Sub(f)
                     Assert.False(f.cbxSendHyperlink.Enabled)
                     f.cbxSendNotes.Checked = True
                 End Sub)
        Dim tasks As List(Of XmlElement) = QueuedTasks()
        ' The URL goes to Url and the plain text to Notes, each task leaving the other empty.
        Assert.Equal({"https://example.org/page", ""}, {tasks(0).GetAttribute("Url"), tasks(0).GetAttribute("Notes")})
        Assert.Equal({"", "Call back about the report"}, {tasks(1).GetAttribute("Url"), tasks(1).GetAttribute("Notes")})
    End Sub

    <Fact>
    Public Sub TargetMapsAreAddedOnceRemovedAndChosen()
        Dim other As String = Path.Combine(Path.GetDirectoryName(InboxMap), "Projects.mmap")
        File.Copy(InboxMap, other, True)
        App.Show()
        Capture.txtTaskDescription.Text = "For projects"
        Answering(Sub() Click(Capture.llAdvancedOptions),
                  Sub(f)
                      Dim advanced As F_Advanced = CType(f, F_Advanced)
                      Answering(Sub() Raise(advanced.pbAddTargetMap, "OnClick", EventArgs.Empty), ChooseFile(other))
                      ' Adding the same map again shows "already exists", and the list still holds
                      ' two maps.
                      Answering(Sub() Raise(advanced.pbAddTargetMap, "OnClick", EventArgs.Empty), ChooseFile(other), Reply(DialogResult.OK, "already exists"))
                      Assert.Equal(2, advanced.cboTargetMap.Items.Count)
                      advanced.cboTargetMap.SelectedItem = "Task-Q_Inbox.mmap"
                      ' The default inbox map cannot be removed.
                      Answering(Sub() Raise(advanced.pbRemoveTargetMap, "OnClick", EventArgs.Empty), Reply(DialogResult.OK, "cannot be removed"))
                      advanced.cboTargetMap.SelectedItem = "Projects.mmap"
                      advanced.btnSend.PerformClick()
                  End Sub)
        ' The chosen map becomes the task's TargetMapPath.
        Assert.Equal(other, QueuedTasks().Single().GetAttribute("TargetMapPath"))
        Capture.txtTaskDescription.Text = "Removing"
        Answering(Sub() Click(Capture.llAdvancedOptions),
                  Sub(f)
                      Dim advanced As F_Advanced = CType(f, F_Advanced)
                      advanced.cboTargetMap.SelectedItem = "Projects.mmap"
                      Answering(Sub() Raise(advanced.pbRemoveTargetMap, "OnClick", EventArgs.Empty), Reply(DialogResult.OK, "has been removed"))
                      Assert.Equal({"Task-Q_Inbox.mmap"}, advanced.cboTargetMap.Items.Cast(Of String))
                      ' Cancel closes the dialog without queuing a second task.
                      f.DialogResult = DialogResult.Cancel
                  End Sub)
    End Sub

    <Fact>
    Public Sub ClipboardIsPreviewedAndCleared()
        Clipboard.SetText("Notes to keep")
        App.Show()
        Capture.txtTaskDescription.Text = "Clipboard"
        Answering(Sub() Click(Capture.llAdvancedOptions),
                  Sub(f)
                      Dim advanced As F_Advanced = CType(f, F_Advanced)
                      Answering(Sub() Click(advanced.llNotesPreview), Sub(preview)
                                                                          Assert.Equal("Notes to keep", CType(preview, F_ClipboardPreview).TextBox1.Text)
                                                                          CType(preview, F_ClipboardPreview).btnClose.PerformClick()
                                                                      End Sub)
                      ' Clearing the clipboard disables the preview link and, as asserted below,
                      ' empties the clipboard.
                      Click(advanced.llClearClipboard)
                      Assert.False(advanced.llNotesPreview.Enabled)
                      f.DialogResult = DialogResult.Cancel
                  End Sub)
        Assert.Equal("", Clipboard.GetText())
    End Sub

    <Fact>
    Public Sub SettingsAreStoredAndTheHotKeysRegisteredAgain()
        ' The data file is copied as it is, without replacing its placeholders, because the test
        ' only clears the queue.
        File.Copy(Path.Combine(Data, "..", "..", "tests", "data", "ThreeTasks.xml"), QueueFile, True)
        App.Show()
        Answering(Sub() App.tsSettings.PerformClick(),
                  Sub(f)
                      Dim settingsForm As F_Settings = CType(f, F_Settings)
                      settingsForm.cbxMinimize.Checked = True
                      ' Open and hide are both set to Q; only open is stored as Q, and hide is
                      ' stored as H.
                      settingsForm.cbShow.SelectedItem = "Q"
                      settingsForm.cbHide.SelectedItem = "Q"
                      Answering(Sub() Click(settingsForm.llClearTaskQ), Reply(DialogResult.OK, "cleared"))
                      ' The browsed map becomes the default target map, as the assertion below
                      ' shows.
                      Answering(Sub() settingsForm.btnBrowse.PerformClick(), ChooseFile(TrackingMap))
                      settingsForm.btnClose.PerformClick()
                  End Sub)
        Assert.Equal("Q", Registry.GetValue(Settings, "strHotKeyOpen", Nothing))
        Assert.Equal("H", Registry.GetValue(Settings, "strHotKeyHide", Nothing))
        Assert.Equal(1, Registry.GetValue(Settings, "StartTaskQMinimized", Nothing))
        Assert.Empty(QueuedTasks())
        Assert.Equal(TrackingMap, M_Main.f_GetDefaultTargetMap())
        ' The open key is now held by F_App: the stand-in refuses Ctrl+Alt+Q to another window.
        Assert.Equal(0, F_App.RegisterHotKey(New IntPtr(1), 1, 3, Keys.Q))
        ' Modifier 3 is Alt plus Ctrl; T is not held, so it registers, and the next line releases
        ' it.
        Assert.Equal(1, F_App.RegisterHotKey(New IntPtr(1), 1, 3, Keys.T))
        F_App.UnregisterHotKey(New IntPtr(1), 1)
    End Sub

    <Fact>
    Public Sub SettingsAndAdvancedOptionsOpenWithNoDefaultMapStored()
        App.Show()
        Capture.txtTaskDescription.Text = "No default"
        ' With the default map missing, both the settings form and the advanced options show the
        ' "issue locating" message and then open.
        Registry.CurrentUser.OpenSubKey("Software\Norritro\TaskQ\Settings", True).DeleteValue("DefaultTaskInboxMap")
        Try
            Answering(Sub() App.tsSettings.PerformClick(), Reply(DialogResult.OK, "issue locating"),
                      Sub(f)
                          Assert.Equal("", CType(f, F_Settings).txtDefaultMap.Text)
                          f.DialogResult = DialogResult.OK
                      End Sub)
            Answering(Sub() Click(Capture.llAdvancedOptions), Reply(DialogResult.OK, "issue locating"),
                      Sub(f) f.DialogResult = DialogResult.Cancel)
        Finally
            ' Restored so later tests see the inbox as the default map.
            Registry.SetValue(Settings, "DefaultTaskInboxMap", InboxMap)
        End Try
    End Sub

    <Fact>
    Public Sub HotKeysOpenHideAndExit()
        Registry.SetValue(Settings, "StartTaskQMinimized", 1)
        App.Show()
        SendHotKey(100)
        Assert.True(Capture.Visible)
        SendHotKey(300)
        Assert.False(Capture.Visible)
        ' Kept in a variable: after exit, App() would give a new form.
        Dim form As F_App = App()
        SendHotKey(200)
        Assert.True(form.IsDisposed)
        ' Exit also hides the tray icon, so none is left behind.
        Assert.False(form.NotifyIcon1.Visible)
    End Sub

    <Fact>
    Public Sub AboutShowsTheLicenceStatusAndExitCloses()
        App.Show()
        Answering(Sub() App.tsAbout.PerformClick(),
                  Sub(f)
                      Assert.IsAssignableFrom(Of Task_Q.F_About)(f)
                      Assert.Contains("Trial version", AllText(f))
                      f.Close()
                  End Sub)
        Dim form As F_App = App()
        ' The Exit menu item closes the app as hotkey 200 does.
        form.tsExit.PerformClick()
        Assert.True(form.IsDisposed)
        Assert.False(form.NotifyIcon1.Visible)
    End Sub

    <Fact>
    Public Sub NoUpdateIsOfferedWhenTheSiteCannotBeReached()
        Dim watch As Stopwatch = Stopwatch.StartNew()
        Assert.False(M_CheckForUpdates.CheckUpdates())
        ' Failure must come within ten seconds rather than waiting on a long timeout.
        Assert.True(watch.Elapsed.TotalSeconds < 10)
    End Sub

    <Fact>
    Public Sub DefaultTargetMapIsTheUsersChoiceBeforeTheInstalledOne()
        Assert.Equal(InboxMap, M_Main.f_GetDefaultTargetMap())
        Registry.SetValue(Settings, "UserDefinedDefaultTaskInboxMap", "/somewhere/Mine.mmap")
        ' A user-defined default map takes precedence; f_StaticDefaultTargetMap still returns the
        ' installed inbox map.
        Assert.Equal("/somewhere/Mine.mmap", M_Main.f_GetDefaultTargetMap())
        Assert.Equal(InboxMap, M_Main.f_StaticDefaultTargetMap())
    End Sub

    <Fact>
    Public Sub CountTasksIsZeroForAMissingOrBrokenQueue()
        ' An unclosed element makes the queue invalid XML; both that and a missing file count as 0
        ' tasks.
        File.WriteAllText(QueueFile, "<MyTasks><Task/>")
        Assert.Equal(0, M_Main.CountTasks())
        File.Delete(QueueFile)
        Assert.Equal(0, M_Main.CountTasks())
    End Sub
End Class
