Imports System.Reflection
Imports Microsoft.Win32
Imports Mindjet.MindManager.Interop
Imports Task_Q

''' <summary>The add-in's jobs, with Connect loaded into the stand-in host as MindManager loads it.</summary>
Public Class AddInTests
    Implements IDisposable

    ''' <summary>
    ''' The application object the add-in was connected to in the constructor; Command and the tests
    ''' read its Ribbon and TopicContextMenu, and LoadBuildsTheRibbonAndCountsTheQueue checks it is
    ''' the object Connect kept.
    ''' </summary>
    Private host As Mindjet.MindManager.Interop.Application
    ''' <summary>
    ''' A second target map beside the inbox map, so imports and moves have a target other than the
    ''' default; the constructor copies the inbox data file here and registers it in the target
    ''' list.
    ''' </summary>
    Private ReadOnly projects As String = Path.Combine(Path.GetDirectoryName(InboxMap), "Projects.mmap")

    ''' <summary>
    ''' The order is Fresh, then the map copy and the list entry, then Load, so the add-in is
    ''' connected only after both target maps exist on disk and in the list.
    ''' </summary>
    Public Sub New()
        Fresh()
        ' Overwrite is True, so a copy left by an earlier test does not make File.Copy throw.
        File.Copy(Path.Combine(Data, "Task-Q_Inbox.mmap"), projects, True)
        Dim list As New XmlDocument
        list.Load(TargetListFile)
        Dim entry As XmlElement = list.CreateElement("TargetMaps")
        ' Name and FileName hold the bare file name that the move dialog lists (tests pick
        ' "Projects.mmap" in cboTargetMaps), FilePath holds the full path, and Default is False so
        ' the inbox stays the default target.
        For Each pair As String() In {({"Name", "Projects.mmap"}), ({"FileName", "Projects.mmap"}), ({"Default", "False"}), ({"FilePath", projects})}
            entry.SetAttribute(pair(0), pair(1))
        Next
        list.DocumentElement.AppendChild(entry)
        list.Save(TargetListFile)
        host = Load()
    End Sub

    ''' <summary>
    ''' Every form left open by a test is closed before NoDialogLeft runs.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        ' ToList takes a snapshot first, because closing a form removes it from OpenForms while
        ' the loop would still be enumerating it.
        For Each f As Form In System.Windows.Forms.Application.OpenForms.Cast(Of Form).ToList()
            f.Close()
        Next
        NoDialogLeft()
    End Sub

    ''' <summary>A new host with the add-in loaded, as MindManager starts it; the splash is closed.</summary>
    Private Shared Function Load() As Mindjet.MindManager.Interop.Application
        ' Each call builds a new host object, so a test that calls Load again gets a second,
        ' separate connection.
        Dim app As New Mindjet.MindManager.Interop.Application
        ' An empty array for the custom argument that OnConnection takes by reference.
        Dim custom As Array = New Object() {}
        ' The add-in is connected through IDTExtensibility2 with the startup mode, as a host would
        ' do when it starts.
        CType(New Connect, Extensibility.IDTExtensibility2).OnConnection(app, Extensibility.ext_ConnectMode.ext_cm_Startup, Nothing, custom)
        ' Connecting must show the splash; this asserts it before the splash is closed, so every
        ' test that loads the add-in also checks it.
        Assert.NotEmpty(System.Windows.Forms.Application.OpenForms.OfType(Of F_Splash))
        For Each splash As F_Splash In System.Windows.Forms.Application.OpenForms.OfType(Of F_Splash).ToList()
            splash.Close()
        Next
        Return app
    End Function

    ''' <summary>
    ''' Matches on the caption's start, not the whole caption, because the import command's caption
    ''' carries the queue count, e.g. "Import Queued Tasks (3)"; First takes the earliest match in
    ''' ribbon order.
    ''' </summary>
    Private Function Command(caption As String) As Command
        Return host.Ribbon.Tabs.Single(Function(t) t.Name = "Task-Q").Groups.Single().GroupControls.First(Function(c) c.Caption.StartsWith(caption))
    End Function

    Private Sub QueueThreeTasks()
        ' The data file holds placeholders: INBOX and PROJECTS become the two map paths and PARTS
        ' becomes the map-parts directory with forward slashes plus "Task-Q"; the tests then
        ' expect one task for the inbox and two for the projects map.
        File.WriteAllText(QueueFile, File.ReadAllText(Path.Combine(Data, "..", "..", "tests", "data", "ThreeTasks.xml")) _
            .Replace("INBOX", InboxMap).Replace("PROJECTS", projects).Replace("PARTS", Connect.strDirectoryMapParts.Replace("\", "/") & "Task-Q"))
    End Sub

    ''' <summary>
    ''' Reads the saved map file as XML rather than through the host, so assertions check what
    ''' reached the disk; //Topic returns topics in document order, with the central topic first.
    ''' </summary>
    Private Shared Function MapTopics(mapFile As String) As List(Of XmlElement)
        Dim doc As New XmlDocument
        doc.Load(mapFile)
        Return doc.SelectNodes("//Topic").Cast(Of XmlElement).ToList()
    End Function

    ''' <summary>
    ''' Clears the selection, then adds, in argument order, the first topic whose text matches each
    ''' string; First throws if no topic has that text.
    ''' </summary>
    Private Function SelectIn(doc As Document, ParamArray texts() As String) As Topic()
        doc.Selection.RemoveAll()
        Dim topics As Topic() = texts.Select(Function(text) M_MoveTopic.F_AllTopics(doc).First(Function(t) t.Text = text)).ToArray()
        For Each t As Topic In topics
            doc.Selection.Add(t)
        Next
        Return topics
    End Function

    <Fact>
    Public Sub LoadBuildsTheRibbonAndCountsTheQueue()
        ' The queue is written after the constructor loaded the add-in, so the "(3)" asserted
        ' below reflects the queue as it is when the command is queried.
        QueueThreeTasks()
        Assert.Same(host, Connect.O_TaskQMm)
        Dim group As RibbonGroup = host.Ribbon.Tabs.Single(Function(t) t.Name = "Task-Q").Groups.Single()
        ' The captions must appear in exactly this order; Command and the other tests find
        ' commands by these captions.
        Assert.Equal({"Import Queued Tasks", "Move Topic", "Set Target Topic", "Open Inbox Map", "Open Tracked Tasks", "Update Tracked Tasks", "Settings", "User Guide", "About"},
                     group.GroupControls.Select(Function(c) c.Caption))
        ' Icon paths are built with backslashes; they are converted before File.Exists so the
        ' check works where '/' is the separator.
        Assert.All(group.GroupControls, Sub(c) Assert.True(File.Exists(c.LargeImagePath.Replace("\", "/"))))
        Dim import As Command = group.GroupControls(0)
        Assert.True(import.IsEnabled())
        Assert.Equal("Import Queued Tasks (3)", import.Caption)
        ' With tasks in the queue, the command shows the full-inbox icon.
        Assert.EndsWith("inbox_full.ico", import.LargeImagePath)
        Assert.Equal("Move Topic", host.TopicContextMenu.Single().Caption)
        ' Loading stores "Trial" as the licence key in the settings.
        Assert.Equal("Trial", Registry.GetValue(Settings, "LicenseKey", Nothing))
    End Sub

    <Fact>
    Public Sub LoadStartsTheCaptureProgramWhenSetTo()
        ' The setting is written before this second Load, so this connection sees it at startup.
        Registry.SetValue(Settings, "StartTaskQCaptureWithMindManager", 1)
        Load()
        Dim started As Process = Nothing
        ' Polls up to 50 times, 100 ms apart (about five seconds), because the capture program is
        ' started asynchronously.
        For i As Integer = 1 To 50
            ' The started program is found by reading each process's /proc/<id>/cmdline for
            ' "TaskQ.exe", skipping the test process itself.
            started = Process.GetProcesses().FirstOrDefault(Function(p) p.Id <> Process.GetCurrentProcess().Id AndAlso File.Exists("/proc/" & p.Id & "/cmdline") AndAlso File.ReadAllText("/proc/" & p.Id & "/cmdline").Contains("TaskQ.exe"))
            If started IsNot Nothing Then Exit For
            Threading.Thread.Sleep(100)
        Next
        Assert.NotNull(started)
        ' Killed so the capture program does not outlive the test.
        started.Kill()
    End Sub

    <Fact>
    Public Sub SplashShowsTheTrialAndRefusesATypedKey()
        Dim splash As New F_Splash
        splash.Show()
        Assert.Equal("Trial version", splash.lblLicenseStatus.Text)
        ' In trial mode the splash does not let the user turn it off.
        Assert.False(splash.chkShowSplash.Enabled)
        Assert.Contains(M_CheckForUpdates.Version(), splash.lblSplashVersion.Text)
        Try
            ' An invalid key is still stored in the registry, and ForceSplash is set so the splash
            ' keeps appearing.
            splash.txtLicense.Text = "ABCD-1234"
            splash.btnEnter.PerformClick()
            Assert.Equal("Invalid licence key", splash.lblLicenseStatus.Text)
            Assert.Equal("ABCD-1234", Registry.GetValue(Settings, "LicenseKey", Nothing))
            Assert.True(OOptions.ForceSplash)
        Finally
            ' Both the registry value and the in-memory licence are put back to "Trial", so later
            ' tests see the trial state whatever the assertions did.
            Registry.SetValue(Settings, "LicenseKey", "Trial")
            OOptions.License.KeyText = "Trial"
        End Try
    End Sub

    <Fact>
    Public Sub ImportPutsEachTaskUnderItsMapsTargetTopic()
        Dim inbox As Document = host.AllDocuments.Open(InboxMap)
        ' "Next" is made the inbox's target topic through the command, so inbox tasks must land
        ' under it rather than under the central topic.
        Dim target As Topic = inbox.CentralTopic.SubTopics.AddSubTopic("Next")
        SelectIn(inbox, "Next")
        Command("Set Target Topic").Execute()
        QueueThreeTasks()
        ' The worker leaves the dialog's progress bars to the dialog's own thread.
        Control.CheckForIllegalCrossThreadCalls = True
        ' The Finally resets the cross-thread check so later tests run with it off even if the
        ' import fails.
        Try
            ' Expects a Yes to a prompt naming three tasks bound for two maps, then an OK to a
            ' message containing "distributed".
            Answering(Sub() Command("Import Queued Tasks").Execute(), Reply(DialogResult.Yes, "3 Task-Q items pending import to 2"), Reply(DialogResult.OK, "distributed"))
        Finally
            Control.CheckForIllegalCrossThreadCalls = False
        End Try
        ' Single also proves the report task was imported exactly once.
        Dim report As XmlElement = MapTopics(InboxMap).Single(Function(t) t.GetAttribute("Text") = "Write the report")
        Assert.Equal("Next", CType(report.ParentNode, XmlElement).GetAttribute("Text"))
        ' Each queued field becomes the matching topic attribute: priority 1, 50% complete, due
        ' date, a two-day duration, milestone, resource and hyperlink.
        Assert.Equal({"1", "50", "2026-12-20", "2", "Day(s)", "true", "Ann", "https://example.org/report"},
                     {"Priority", "Complete", "DueDate", "Duration", "DurationUnit", "Milestone", "Resources", "Hyperlink"}.Select(Function(a) report.GetAttribute(a)))
        Assert.Equal("Use the new figures", report.SelectSingleNode("Notes").InnerText)
        Dim projectTopics As List(Of XmlElement) = MapTopics(projects)
        ' The projects map gets its two tasks after its central topic, in queue order.
        Assert.Equal({"Task-Q Inbox", "Book the room", "Call Bob"}, projectTopics.Select(Function(t) t.GetAttribute("Text")))
        Assert.Equal("0", projectTopics(1).GetAttribute("Complete"))
        ' An empty attribute means the field was not set on that topic.
        Assert.Equal({"2026-12-18", "", ""}, {"StartDate", "Priority", "Complete"}.Select(Function(a) projectTopics(2).GetAttribute(a)))
        ' A fully successful import leaves the queue empty.
        Assert.Empty(QueuedTasks())
    End Sub

    <Fact>
    Public Sub AMapThatFailsToImportKeepsItsTasksQueued()
        QueueThreeTasks()
        ' Overwriting the projects map with text that is not a map makes opening it fail during
        ' the import.
        File.WriteAllText(projects, "not a map")
        Answering(Sub() Command("Import Queued Tasks").Execute(), Reply(DialogResult.Yes, "pending import"), Reply(DialogResult.OK))
        ' The inbox task is imported even though the other map failed.
        Assert.Contains(MapTopics(InboxMap), Function(t) t.GetAttribute("Text") = "Write the report")
        ' Only the failed map's two tasks stay queued, in their original order.
        Assert.Equal({"Book the room", "Call Bob"}, QueuedTasks().Select(Function(t) t.GetAttribute("Description")))
    End Sub

    <Fact>
    Public Sub ClosingTheProgressDialogStopsBeforeTheNextMap()
        QueueThreeTasks()
        ' Enough tasks for the inbox that the dialog is closed while they are imported.
        Dim queue As New XmlDocument
        queue.Load(QueueFile)
        For i As Integer = 1 To 1000
            ' Prepending leaves LastChild unchanged, so each pass clones the same task to the
            ' front and retargets it to the inbox: 1000 clones plus the original three make 1003
            ' tasks, 1001 of them for the inbox.
            queue.DocumentElement.PrependChild(queue.DocumentElement.LastChild.CloneNode(True))
            CType(queue.DocumentElement.FirstChild, XmlElement).SetAttribute("TargetMapPath", InboxMap)
        Next
        queue.Save(QueueFile)
        Dim progress As F_TaskImportProgress = Nothing
        ' The timer ticks on the message loop every 10 ms until the progress dialog is visible,
        ' then stops itself before closing it, so the dialog is closed only once.
        Dim closer As New Timer With {.Interval = 10}
        AddHandler closer.Tick, Sub()
                                    progress = System.Windows.Forms.Application.OpenForms.OfType(Of F_TaskImportProgress).FirstOrDefault(Function(f) f.Visible)
                                    If progress Is Nothing Then Return
                                    closer.Stop()
                                    progress.Close()
                                End Sub
        closer.Start()
        ' Only the confirmation is answered; the closed dialog shows no completion message.
        Answering(Sub() Command("Import Queued Tasks").Execute(), Reply(DialogResult.Yes, "pending import"))
        ' Pumps messages until the worker ends, so its callbacks on the dialog's thread can run;
        ' progress was set by the timer.
        While progress.BackgroundWorker1.IsBusy
            System.Windows.Forms.Application.DoEvents()
        End While
        ' The projects map is not reached, and each inbox task is either imported or still queued.
        Assert.Single(MapTopics(projects))
        ' 1003 = inbox topics minus the central topic, plus tasks still queued: no task is lost or
        ' imported twice.
        Assert.Equal(1003, MapTopics(InboxMap).Count - 1 + QueuedTasks().Count)
        ' Both projects tasks stay queued because the import stopped before their map.
        Assert.Equal(2, QueuedTasks().Where(Function(t) t.GetAttribute("TargetMapPath") = projects).Count)
    End Sub

    <Fact>
    Public Sub ImportWithoutAQueueFileReportsIt()
        File.Delete(QueueFile)
        ' Expects one OK to a message that the queue file was not found.
        Answering(Sub() Command("Import Queued Tasks").Execute(), Reply(DialogResult.OK, "could not locate the Queue file"))
        ' Reporting the missing file does not create it.
        Assert.False(File.Exists(QueueFile))
        Assert.Single(MapTopics(InboxMap))
    End Sub

    ''' <summary>
    ''' Alpha's child is selected along with Alpha, so the move must carry it inside Alpha's subtree
    ''' rather than move it again; the dialog answers Yes to tracking and picks Projects.mmap.
    ''' </summary>
    Private Sub MoveAlphaAndBeta()
        Dim inbox As Document = host.AllDocuments.Open(InboxMap)
        inbox.CentralTopic.SubTopics.AddSubTopic("Alpha").SubTopics.AddSubTopic("Alpha child")
        inbox.CentralTopic.SubTopics.AddSubTopic("Beta")
        SelectIn(inbox, "Alpha", "Alpha child", "Beta")
        Answering(Sub() host.TopicContextMenu.Single().Execute(),
                  Reply(DialogResult.Yes, "track these tasks"),
                  Sub(f)
                      Dim dialog As F_MoveTopic = CType(f, F_MoveTopic)
                      dialog.cboTargetMaps.SelectedItem = "Projects.mmap"
                      dialog.btnMove.PerformClick()
                  End Sub)
    End Sub

    <Fact>
    Public Sub MoveTopicMovesEachSubtreeOnceAndTracksIt()
        MoveAlphaAndBeta()
        ' Nothing is left in the inbox but its central topic.
        Assert.Equal({"Task-Q Inbox"}, MapTopics(InboxMap).Select(Function(t) t.GetAttribute("Text")))
        Dim moved As List(Of XmlElement) = MapTopics(projects)
        Assert.Equal({"Task-Q Inbox", "Alpha", "Alpha child", "Beta"}, moved.Select(Function(t) t.GetAttribute("Text")))
        ' moved(2) is "Alpha child", still under Alpha: the subtree moved once.
        Assert.Equal("Alpha", CType(moved(2).ParentNode, XmlElement).GetAttribute("Text"))
        ' Skip(1) drops the tracking map's central topic; only the moved roots are tracked, not
        ' Alpha's child.
        Dim tracked As List(Of XmlElement) = MapTopics(TrackingMap).Skip(1).ToList()
        Assert.Equal({"Alpha", "Beta"}, tracked.Select(Function(t) t.GetAttribute("Text")))
        ' The tracked topic links to the moved topic as the map path, "#", and that topic's Guid.
        Assert.Equal(projects & "#" & moved(1).GetAttribute("Guid"), tracked(0).GetAttribute("Hyperlink"))
        Assert.Equal(Connect.str_TaskQIconTracked, tracked(0).SelectSingleNode("Icon").InnerText)
    End Sub

    <Fact>
    Public Sub TheBrowsedMapIsTheMoveTargetAndATopicThatCannotMoveStays()
        ' Same file name in another folder, so the test can tell the browsed map from the listed
        ' one by path.
        Dim elsewhere As String = Path.Combine(Path.GetDirectoryName(InboxMap), "Elsewhere", "Projects.mmap")
        Directory.CreateDirectory(Path.GetDirectoryName(elsewhere))
        File.Copy(projects, elsewhere, True)
        Dim inbox As Document = host.AllDocuments.Open(InboxMap)
        inbox.CentralTopic.SubTopics.AddSubTopic("Alpha")
        inbox.CentralTopic.SubTopics.AddSubTopic("Beta")
        SelectIn(inbox, "Alpha")
        Answering(Sub() Command("Move Topic").Execute(),
                  Reply(DialogResult.No, "track these tasks"),
                  Sub(f)
                      Dim dialog As F_MoveTopic = CType(f, F_MoveTopic)
                      ' A nested Answering handles the browse dialog that btnBrowse opens and
                      ' chooses the other file.
                      Answering(Sub() dialog.btnBrowse.PerformClick(), ChooseFile(elsewhere))
                      dialog.btnMove.PerformClick()
                  End Sub)
        Assert.Equal({"Task-Q Inbox", "Alpha"}, MapTopics(elsewhere).Select(Function(t) t.GetAttribute("Text")))
        ' The listed Projects.mmap is left untouched: the browsed map was the target.
        Assert.Single(MapTopics(projects))
        ' A target map that cannot be opened: the error is shown and Beta is not deleted.
        File.WriteAllText(projects, "not a map")
        SelectIn(inbox, "Beta")
        Answering(Sub() Command("Move Topic").Execute(),
                  Reply(DialogResult.No, "track these tasks"),
                  Sub(f)
                      Dim dialog As F_MoveTopic = CType(f, F_MoveTopic)
                      dialog.cboTargetMaps.SelectedItem = "Projects.mmap"
                      dialog.btnMove.PerformClick()
                  End Sub, Reply(DialogResult.OK))
        Assert.Equal({"Task-Q Inbox", "Beta"}, MapTopics(InboxMap).Select(Function(t) t.GetAttribute("Text")))
    End Sub

    <Fact>
    Public Sub SetTargetTopicIsForOneSelectedTopicAndMarksIt()
        Dim inbox As Document = host.AllDocuments.Open(InboxMap)
        inbox.CentralTopic.SubTopics.AddSubTopic("First")
        inbox.CentralTopic.SubTopics.AddSubTopic("Second")
        Dim setTarget As Command = Command("Set Target Topic")
        SelectIn(inbox, "First", "Second")
        ' The command is disabled while two topics are selected.
        Assert.False(setTarget.IsEnabled())
        SelectIn(inbox, "First")
        setTarget.Execute()
        SelectIn(inbox, "Second")
        Assert.True(setTarget.IsEnabled())
        ' Setting a second target leaves only that topic marked, as the Single below requires.
        setTarget.Execute()
        ' The mark is an attribute element named TargetTopic, plus the signature icon;
        ' F_TargetTopic finds the same topic through the host.
        Dim marked As XmlElement = MapTopics(InboxMap).Single(Function(t) t.SelectSingleNode("Attribute[@Name='TargetTopic']") IsNot Nothing)
        Assert.Equal("Second", marked.GetAttribute("Text"))
        Assert.Equal(Connect.str_TaskQIconSignature, marked.SelectSingleNode("Icon").InnerText)
        Assert.Equal("Second", M_MoveTopic.F_TargetTopic(inbox).Text)
    End Sub

    <Fact>
    Public Sub OpenInboxAndTrackedTasksOpenThoseMaps()
        Command("Open Inbox Map").Execute()
        ' GetFullPath is used because FullName holds the full path.
        Assert.Equal(Path.GetFullPath(InboxMap), host.ActiveDocument.FullName)
        Command("Open Tracked Tasks").Execute()
        Assert.Equal(Path.GetFullPath(TrackingMap), host.ActiveDocument.FullName)
    End Sub

    <Fact>
    Public Sub UpdateTrackedTasksShowsTheNewProgress()
        MoveAlphaAndBeta()
        Dim projectMap As Document = host.AllDocuments.Open(projects)
        ' Alpha's progress is changed in the projects map and saved before the update runs; Beta
        ' is left unchanged.
        M_MoveTopic.F_AllTopics(projectMap).First(Function(t) t.Text = "Alpha").Task.Complete = 75
        projectMap.Save()
        Command("Update Tracked Tasks").Execute()
        Assert.Equal("75", MapTopics(TrackingMap).Single(Function(t) t.GetAttribute("Text") = "Alpha").GetAttribute("Complete"))
        ' Beta's Complete stays empty because only changed progress is copied.
        Assert.Equal("", MapTopics(TrackingMap).Single(Function(t) t.GetAttribute("Text") = "Beta").GetAttribute("Complete"))
    End Sub

    <Fact>
    Public Sub SettingsWrittenThereAreTheOnesConnectReads()
        QueueThreeTasks()
        Answering(Sub() Command("Settings").Execute(),
                  Sub(f)
                      Dim settingsForm As F_Settings1 = CType(f, F_Settings1)
                      ' The settings form stores the start-with-system choice as a Run entry
                      ' holding the capture program's path, and leaves
                      ' StartTaskQCaptureWithMindManager at 0.
                      settingsForm.cbxStartTaskQWithWindows.Checked = True
                      settingsForm.cbxCheckTasksWhenMindManagerStarts.Checked = True
                      settingsForm.btnClose.PerformClick()
                  End Sub)
        Assert.Equal("C:\Program Files\Norritro Limited\TaskQ\TaskQ.exe", Registry.CurrentUser.OpenSubKey("SOFTWARE\Microsoft\Windows\CurrentVersion\Run").GetValue("Task-Q"))
        Assert.Equal(0, Registry.GetValue(Settings, "StartTaskQCaptureWithMindManager", Nothing))
        ' Fifteen ticks after start, Connect reads the import-on-start setting and offers the import.
        Dim tick As MethodInfo = GetType(Connect).GetMethod("Timer1_Tick", BindingFlags.NonPublic Or BindingFlags.Instance)
        ' A new, unconnected Connect; Timer1_Tick is private, so reflection calls it with a null
        ' sender.
        Dim addIn As New Connect
        Answering(Sub()
                      For i As Integer = 1 To 15
                          tick.Invoke(addIn, {Nothing, EventArgs.Empty})
                      Next
                  End Sub, Reply(DialogResult.No, "pending import"))
        ' Answering No to the offer leaves all three tasks queued.
        Assert.Equal(3, QueuedTasks().Count)
        ' Put back to 0 so later tests do not offer an import on start.
        Registry.SetValue(Settings, "PurgeTaskQOnMindManagerStart", 0)
    End Sub

    <Fact>
    Public Sub SettingsOpenWithNoDefaultMapStored()
        ' Deleting the value makes the settings form start with no default map.
        Registry.CurrentUser.OpenSubKey("Software\Norritro\TaskQ\Settings", True).DeleteValue("DefaultTaskInboxMap")
        Try
            ' Expects an OK to the missing-map message, then the form opens with an empty default
            ' path and is closed with OK.
            Answering(Sub() Command("Settings").Execute(), Reply(DialogResult.OK, "issue locating the Default Task-Q Inbox Map"),
                      Sub(f)
                          Assert.Equal("", CType(f, F_Settings1).txtDefaultMap.Text)
                          f.DialogResult = DialogResult.OK
                      End Sub)
            ' The add-in's other settings form, which no command opens, builds all the same.
            Answering(Sub() Call New F_Settings().Dispose(), Reply(DialogResult.OK, "issue locating the Default Task-Q Inbox Map"))
        Finally
            ' Restored so later tests keep the inbox as the default map.
            Registry.SetValue(Settings, "DefaultTaskInboxMap", InboxMap)
        End Try
    End Sub

    <Fact>
    Public Sub LibraryPathIsEmptyWithoutTheHostVersionsKey()
        ' Saved first, because DeleteSubKeyTree removes the whole key; the Finally writes back
        ' only this one value.
        Dim library As Object = Registry.GetValue("HKEY_CURRENT_USER\Software\Mindjet\MindManager\22\Settings", "LocalLibraryDirectory", Nothing)
        Registry.CurrentUser.DeleteSubKeyTree("Software\Mindjet\MindManager\22")
        Try
            ' Concatenating "" turns Nothing into "", so either Nothing or an empty string passes.
            Assert.Equal("", Connect.F_MindManagerLibraryPath() & "")
            Assert.Equal("", SyraRia.M_Functions.F_MindManagerLibraryPath() & "")
        Finally
            Registry.SetValue("HKEY_CURRENT_USER\Software\Mindjet\MindManager\22\Settings", "LocalLibraryDirectory", library)
        End Try
    End Sub

    <Fact>
    Public Sub UserGuideIsHandedToTheShell()
        ' strDirectoryAddin ends with a separator, since the file name is appended without one.
        Assert.True(File.Exists(Connect.strDirectoryAddin & "Task-Q User Guide.mmap"))
        ' Mono cannot hand a document to a shell here: the hand-over itself is what fails.
        Assert.IsType(Of ComponentModel.Win32Exception)(Record.Exception(Sub() Command("User Guide").Execute()))
    End Sub

    <Fact>
    Public Sub QueueFieldsAreMappedFromTheirText()
        Dim xml As New XmlDocument
        ' Texts are mapped by content: "Priority 9" gives 9, "100 % - finished" gives 100,
        ' DateType "None" sets no date, Duration "null" gives 0, Resources "None" gives "".
        xml.LoadXml("<Task Priority=""Priority 9"" Progress=""100 % - finished"" DateType=""None"" Date=""2026-01-02"" Milestone=""False"" Duration=""null"" Resources=""None"" />")
        Dim topic As Topic = host.AllDocuments.Open(InboxMap).CentralTopic.SubTopics.AddSubTopic("t")
        F_TaskImportProgress.ApplyTaskFields(topic, CType(xml.DocumentElement, XmlElement))
        Assert.Equal(9, topic.Task.Priority)
        Assert.Equal(100, topic.Task.Complete)
        Assert.Equal(Date.MinValue, topic.Task.StartDate)
        Assert.Equal(Date.MinValue, topic.Task.DueDate)
        Assert.False(topic.Task.IsMilestone)
        Assert.Equal(0, topic.Task.Duration)
        Assert.Equal("", topic.Task.Resources)
    End Sub

    <Fact>
    Public Sub MapPartIsFoundByNameOrByFullPath()
        ' A bare name is joined to the map-parts directory plus "Task-Q\"; a rooted path is
        ' returned unchanged.
        Assert.Equal(Connect.strDirectoryMapParts & "Task-Q\Idea.mmmp", F_TaskImportProgress.F_MapPartPath("Idea.mmmp"))
        Assert.Equal("/parts/Idea.mmmp", F_TaskImportProgress.F_MapPartPath("/parts/Idea.mmmp"))
    End Sub

    <Fact>
    Public Sub LicenceIsTrialWithNoKeyAndInvalidWithAnyOther()
        ' Nothing and "Trial" both count as trial; any other text, including "NON-EXPIRING", is
        ' invalid.
        Assert.Equal(ClsLicense.EnumLicenseKeyStatus.LksTrial, New ClsLicense With {.KeyText = Nothing}.LicenseStatus)
        Assert.Equal(ClsLicense.EnumLicenseKeyStatus.LksTrial, New ClsLicense With {.KeyText = "Trial"}.LicenseStatus)
        Assert.Equal(ClsLicense.EnumLicenseKeyStatus.LksInvalid, New ClsLicense With {.KeyText = "NON-EXPIRING"}.LicenseStatus)
    End Sub
End Class
