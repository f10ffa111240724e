Imports Mindjet.MindManager.Interop
Imports Microsoft.Win32

''' <summary>
''' The second part of Connect: loading the add-in into MindManager, and the command handlers
''' that the first part does not hold.
''' </summary>
Partial Public Class Connect

    ''' <summary>
    ''' The application object is cast and stored first, because every later step reaches
    ''' MindManager through O_TaskQMm. The icon paths are built from strDirectoryAddin only after
    ''' the setup checks have run.
    ''' </summary>
    Public Sub OnConnection(ByVal application As Object, ByVal connectMode As Extensibility.ext_ConnectMode, ByVal addInInst As Object, ByRef custom As System.Array) Implements Extensibility.IDTExtensibility2.OnConnection
        O_TaskQMm = CType(application, Mindjet.MindManager.Interop.Application)
        CheckRegistrySettingsExist()
        EnsureFileAccessability()
        CheckTargetMapXmlHasDefault()
        str_TaskQIconSignature = strDirectoryAddin & "TaskQ.ico"
        str_TaskQIconTracked = strDirectoryAddin & "Tracked.ico"

        ' The group is created inside the tab just made, and both take attribute names from the
        ' strTaskQAttributes prefix plus "Tab" or "Group".
        O_RibbonTabTaskQ = Ribbons.CreateRibbon(O_TaskQMm, "Task-Q", strTaskQAttributes & "Tab")
        O_RibbonGroupTaskQ = Ribbons.CreateGroupTab(O_RibbonTabTaskQ, "Task-Q", strTaskQAttributes & "Group")

        cmdUpdateInbox = f_AddCommand("Import Queued Tasks", "Imports all outstanding Tasks in the queue to their respective Target Maps", "inbox_empty.ico", AddressOf cmdUpdateInbox_Click, AddressOf cmdUpdateInbox_UpdateState)
        cmdMoveTopic = f_AddCommand("Move Topic", "Moves the selected Topics to a Target Map", "TaskQ.ico", AddressOf cmdMoveTopic_Click, AddressOf cmdMoveTopic_UpdateState)
        cmdSetTargetTopic = f_AddCommand("Set Target Topic", "Makes the selected Topic the one that Tasks are put under in this Map", "TaskQ.ico", AddressOf cmdSetTargetTopic_Click, AddressOf cmdSetTargetTopic_UpdateState)
        cmdOpenInboxMap = f_AddCommand("Open Inbox Map", "Opens the Task-Q Inbox Map", "TaskQ.ico", AddressOf cmdOpenInboxMap_Click, AddressOf cmdOpenInboxMap_UpdateState)
        cmdOpenTrackedTasks = f_AddCommand("Open Tracked Tasks", "Opens the Task-Q Tracking Map", "Tracked.ico", AddressOf cmdOpenTrackedTasks_Click, AddressOf cmdOpenTrackedTasksMap_UpdateState)
        cmdUpdateTrackedTasks = f_AddCommand("Update Tracked Tasks", "Brings the Tracking Map up to date with the Tasks it links to", "Tracked.ico", AddressOf cmdUpdateTrackedTasks_Click, AddressOf cmdUpdateTrackedTasks_UpdateState)
        cmdSettings = f_AddCommand("Settings", "Task-Q Settings", "TaskQ.ico", AddressOf cmdSettings_Click, AddressOf cmdSettings_UpdateState)
        cmdUserGuide = f_AddCommand("User Guide", "Opens the Task-Q User Guide", "TaskQ.ico", AddressOf cmdUserGuide_Click, AddressOf CmdUserGuide_UpdateState)
        cmdAbout = f_AddCommand("About", "About Task-Q", "TaskQ.ico", AddressOf cmdAbout_Click, AddressOf cmdAbout_UpdateState)
        ' The commands are added to the group in the order of this array.
        For Each O_Command As Command In {cmdUpdateInbox, cmdMoveTopic, cmdSetTargetTopic, cmdOpenInboxMap, cmdOpenTrackedTasks, cmdUpdateTrackedTasks, cmdSettings, cmdUserGuide, cmdAbout}
            O_RibbonGroupTaskQ.GroupControls.Add(O_Command)
        Next
        ' The context menu gets its own Command object wired to the same Move Topic handlers, so
        ' it is enabled and behaves like the ribbon button.
        cmdMoveTopicContext = f_AddCommand("Move Topic", "Moves the selected Topics to a Target Map", "TaskQ.ico", AddressOf cmdMoveTopic_Click, AddressOf cmdMoveTopic_UpdateState)
        O_TaskQMm.TopicContextMenu.Add(cmdMoveTopicContext)
        addInConnected = True

        M_CheckForUpdates.UpdateThread()
        ' A missing value falls back to 0, so the capture program starts only when the setting
        ' holds 1.
        If CInt(Registry.GetValue("HKEY_CURRENT_USER\Software\Norritro\TaskQ\Settings", "StartTaskQCaptureWithMindManager", 0)) = 1 Then
            Process.Start((strDirectoryAddin & "TaskQ.exe").Replace("\"c, System.IO.Path.DirectorySeparatorChar))
        End If
        ' Show is not modal, so OnConnection returns while the splash is still open.
        If OOptions.ShowSplash Or OOptions.ForceSplash Then
            Dim F_SplashScreen As New F_Splash
            F_SplashScreen.Show()
        End If
    End Sub

    ''' <summary>
    ''' The image path is the file name joined to the add-in directory. The caller must still place
    ''' the returned command in a group or menu.
    ''' </summary>
    Private Function f_AddCommand(ByVal strCaption As String, ByVal strToolTip As String, ByVal strImage As String, ByVal click As Command.ClickEventHandler, ByVal updateState As Command.UpdateStateEventHandler) As Command
        Dim O_Command As New Command With {.Caption = strCaption, .ToolTip = strToolTip, .LargeImagePath = strDirectoryAddin & strImage}
        AddHandler O_Command.Click, click
        AddHandler O_Command.UpdateState, updateState
        Return O_Command
    End Function

    Public Sub cmdMoveTopic_UpdateState(ByRef pEnabled As Boolean, ByRef pChecked As Boolean)
        ' AndAlso keeps Selection from being read when no document is open, and the command is
        ' enabled only when at least one topic is selected.
        pEnabled = O_TaskQMm.ActiveDocument IsNot Nothing AndAlso O_TaskQMm.ActiveDocument.Selection.Count > 0
        pChecked = False
    End Sub

    ''' <summary>
    ''' Marks the one selected topic as the map's target topic, taking the mark off any other topic.
    ''' </summary>
    Public Sub cmdSetTargetTopic_Click()
        ' Clearing the attribute and icon from every topic first means the map ends with a single
        ' target topic.
        Dim O_Document As Document = O_TaskQMm.ActiveDocument
        For Each O_Topic As Topic In M_MoveTopic.F_AllTopics(O_Document)
            O_Topic.Attributes(strTaskQAttributes).DeleteAttribute("TargetTopic")
            O_Topic.Icons.Remove(str_TaskQIconSignature)
        Next
        ' With several topics selected, only the first one is marked.
        Dim O_Target As Topic = O_Document.Selection(0)
        O_Target.Attributes(strTaskQAttributes).SetAttributeValue("TargetTopic", "True")
        O_Target.Icons.Add(str_TaskQIconSignature)
        ' Saving writes the new mark into the map file.
        O_Document.Save()
    End Sub

    Public Sub cmdOpenInboxMap_Click()
        O_TaskQMm.AllDocuments.Open(strFileDefaultTargetMap.FullName)
    End Sub

    Public Sub cmdOpenTrackedTasks_Click()
        O_TaskQMm.AllDocuments.Open(strFileDefaultTrackedMap.FullName)
    End Sub

    ''' <summary>
    ''' The command is always enabled, because its click handler opens the tracking map itself.
    ''' </summary>
    Public Sub cmdUpdateTrackedTasks_UpdateState(ByRef pEnabled As Boolean, ByRef pChecked As Boolean)
        pEnabled = True
        pChecked = False
    End Sub

    ''' <summary>
    ''' Brings each entry of the tracking map up to date from the topic its link (map path, "#",
    ''' topic Guid) points at. An entry whose map or topic is gone is left as it is.
    ''' </summary>
    Public Sub cmdUpdateTrackedTasks_Click()
        Dim O_Tracking As Document = O_TaskQMm.AllDocuments.Open(strFileDefaultTrackedMap.FullName)
        For Each O_Entry As Topic In O_Tracking.CentralTopic.AllSubTopics
            ' LastIndexOf splits at the final "#", so "C:\m\a#b.mmap#42" gives the path
            ' "C:\m\a#b.mmap" and the Guid "42". Requiring iHash > 0 skips links with no "#" (-1)
            ' and links that start with one (0), which would have an empty path.
            Dim iHash As Integer = O_Entry.Hyperlink.LastIndexOf("#")
            ' Checking that the file exists first means entries whose map is missing are never
            ' opened and stay as they were.
            If iHash > 0 AndAlso System.IO.File.Exists(O_Entry.Hyperlink.Substring(0, iHash)) Then
                Dim strGuid As String = O_Entry.Hyperlink.Substring(iHash + 1)
                ' Opening the linked map gives its Document, and all its topics are searched for
                ' the Guid. When no topic matches, Nothing is returned and the entry is left
                ' alone.
                Dim O_Linked As Topic = M_MoveTopic.F_AllTopics(O_TaskQMm.AllDocuments.Open(O_Entry.Hyperlink.Substring(0, iHash))).Find(Function(t) t.Guid = strGuid)
                If O_Linked IsNot Nothing Then
                    ' Only the text and the completion state are copied from the linked topic.
                    O_Entry.Text = O_Linked.Text
                    O_Entry.Task.Complete = O_Linked.Task.Complete
                End If
            End If
        Next
        ' The tracking map is saved once, after all of its entries have been updated.
        O_Tracking.Save()
        ' The loop may have opened other maps, so the tracking map is opened again at the end.
        O_TaskQMm.AllDocuments.Open(O_Tracking.FullName)
    End Sub
End Class
