' Acts as the COM add-in entry point that the mind-mapping host loads through IDTExtensibility2,
' and holds the shared paths and settings used by the rest of the add-in. Shared fields are filled
' from special folders and registry values the first time the class is used, so those registry
' values must already exist by then. After the host finishes starting, a one-second timer waits
' fifteen ticks and then imports the task queue if a registry flag asks for it. Ribbon click and
' state handlers open dialogs, move selected topics or report queue size, and disconnection
' releases the ribbon COM objects.
Imports System.IO
Imports Mindjet.MindManager.Interop
Imports Extensibility
Imports System.Runtime.InteropServices
Imports System.Environment
Imports System.Xml
Imports System.Drawing.Drawing2D
Imports System.Windows.Forms
Imports Microsoft.Win32

Imports System.Runtime.InteropServices.Marshal
<GuidAttribute("2B28A84F-C838-4B63-82EE-3C55D59BF9BF"), ProgId("Task_Q.Connect")> _
Partial Public Class Connect
    Implements Extensibility.IDTExtensibility2

    ''' <summary>
    ''' Joining the base with ".Connect" gives "Task_Q.Connect", the same text as the ProgId
    ''' attribute on the class.
    ''' </summary>
    Public Const AddinProgIdBase As String = "Task_Q"
    Public Const AddinProgIdAttr As String = AddinProgIdBase + ".Connect"
    Public Const AddInProgIdSuffix As String = ".1"

    Public addInConnected As Boolean = False
    ''' <summary>
    ''' A Windows Forms timer raises Tick on the UI thread, so the delayed import runs on the same
    ''' thread as the ribbon handlers.
    ''' </summary>
    Private WithEvents oTimer1 As New System.Windows.Forms.Timer
    ''' <summary>
    ''' Counts timer ticks since startup and is never reset, so the tick handler reaches fifteen
    ''' once.
    ''' </summary>
    Dim second As Integer = 0

    Public RegKeyTaskQSettings As RegistryKey
    Public O_RibbonTabTaskQ As RibbonTab
    Dim O_RibbonGroupTaskQ As RibbonGroup
    Public WithEvents cmdUpdateInbox As Command
    Public WithEvents cmdUserGuide As Command
    Public WithEvents cmdSetTargetTopic As Command
    Public WithEvents cmdSettings As Command
    Public WithEvents cmdAbout As Command
    Public WithEvents cmdMoveTopic As Command
    Public WithEvents cmdMoveTopicContext As Command
    Public WithEvents cmdOpenInboxMap As Command
    Public WithEvents cmdOpenTrackedTasks As Command
    Public WithEvents cmdUpdateTrackedTasks As Command

    ''' <summary>
    ''' Shared host application reference used by the command handlers; it is cleared again on
    ''' disconnection.
    ''' </summary>
    Public Shared O_TaskQMm As Mindjet.MindManager.Interop.Application = Nothing
    ''' <summary>
    ''' Selects the per-version registry key that F_MindManagerLibraryPath reads, and through it the
    ''' map part folder.
    ''' </summary>
    Public Shared strMindManagerVersion As String = "22"
    ''' <summary>
    ''' Computed once when the type is initialised; with a library path of "C:\Lib" it becomes
    ''' "C:\Lib\Map Parts\", and the trailing backslash lets callers append "Task-Q" directly.
    ''' </summary>
    Public Shared ReadOnly strDirectoryMapParts As String = F_MindManagerMapPartPath()
    Public Shared strTaskQAttributes As String = "http://www.norritro-limited.co.uk/Task-Q/"
    'Directories and Special Files
    Public strDirectoryAddin1 As String = System.IO.Path.GetDirectoryName(System.IO.Path.GetFullPath(New Uri(Reflection.Assembly.GetExecutingAssembly.CodeBase).AbsolutePath))
    ''' <summary>
    ''' The trailing backslash lets file names be appended by plain concatenation, as the two XML
    ''' file paths below do.
    ''' </summary>
    Public strDirectoryXml As String = System.Environment.GetFolderPath(SpecialFolder.ApplicationData) & "\TaskQ\XML\"
    Public Shared strDirectoryUser As String = System.Environment.GetFolderPath(SpecialFolder.MyDocuments) & "\Norritro\TaskQ\"
    Public Shared strDirectoryAddin As String = System.Environment.GetFolderPath(SpecialFolder.ProgramFiles) & "\Norritro Limited\TaskQ\"
    Public Shared strFileXmlTargetMapList As String = System.Environment.GetFolderPath(SpecialFolder.ApplicationData) & "\TaskQ\XML\TargetMapList.xml"
    Public Shared strFileXmlTaskQueueList As String = Environment.GetFolderPath(SpecialFolder.ApplicationData) & "\TaskQ\XML\TaskQueue.xml"
    ''' <summary>
    ''' Both FileInfo fields are built during type initialisation from registry values, so any
    ''' warning box from the lookup appears the first time the class is touched.
    ''' </summary>
    Public Shared strFileDefaultTargetMap As New System.IO.FileInfo(f_StaticDefaultTargetMap)
    Public Shared strFileDefaultTrackedMap As New System.IO.FileInfo(f_StaticDefaultTrackedMap)
    ''' <summary>
    ''' Read by cmdMoveTopic_Click as the destination map once the move dialog returns OK.
    ''' </summary>
    Public Shared strSelectedTargetMapPath As String
    Public Shared strSelectedTargetMapName As String
    Public Shared str_TaskQIconSignature As String
    Public Shared str_TaskQIconTracked As String

    ''' <summary>
    ''' Left empty because the interface requires these members and nothing has to happen at these
    ''' points.
    ''' </summary>
    Private Sub OnBeginShutdown(ByRef custom As System.Array) Implements Extensibility.IDTExtensibility2.OnBeginShutdown
    End Sub
    Private Sub OnAddInsUpdate(ByRef custom As System.Array) Implements Extensibility.IDTExtensibility2.OnAddInsUpdate
    End Sub
    Private Sub OnStartupComplete(ByRef custom As System.Array) Implements Extensibility.IDTExtensibility2.OnStartupComplete
        ' With a 1000 ms interval, fifteen ticks give a delay of about fifteen seconds after
        ' startup.
        oTimer1.Interval = 1000
        oTimer1.Start()
    End Sub
    Private Sub Timer1_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles oTimer1.Tick
        second = second + 1
        If second >= 15 Then
            oTimer1.Stop()
            ' GetValue returns the default 0 when the value is missing and Nothing when the key is
            ' missing, and both convert to False, so the import runs only when the stored value is
            ' non-zero, such as 1.
            If CType(Microsoft.Win32.Registry.GetValue("HKEY_CURRENT_USER\Software\Norritro\TaskQ\Settings", "PurgeTaskQOnMindManagerStart", 0), Boolean) Then
                F_TaskQImport.ImportTaskQ()
            End If
        End If
    End Sub
    Private Sub OnDisconnection(ByVal RemoveMode As Extensibility.ext_DisconnectMode, ByRef custom As System.Array) Implements Extensibility.IDTExtensibility2.OnDisconnection

        ' Each command and ribbon object is released only when the add-in reports itself
        ' connected, because ReleaseComObject rejects Nothing.
        If addInConnected Then
            Marshal.ReleaseComObject(cmdUpdateInbox)
            Marshal.ReleaseComObject(cmdSetTargetTopic)
            Marshal.ReleaseComObject(cmdSettings)
            Marshal.ReleaseComObject(cmdUserGuide)
            Marshal.ReleaseComObject(cmdAbout)
            Marshal.ReleaseComObject(cmdMoveTopic)
            Marshal.ReleaseComObject(cmdMoveTopicContext)
            Marshal.ReleaseComObject(cmdOpenInboxMap)
            Marshal.ReleaseComObject(cmdOpenTrackedTasks)
            Marshal.ReleaseComObject(cmdUpdateTrackedTasks)
            Marshal.ReleaseComObject(O_RibbonTabTaskQ)
            Marshal.ReleaseComObject(O_RibbonGroupTaskQ)
        End If
        ' Dropping the shared reference and forcing a collection lets the runtime free any
        ' remaining wrappers around host objects before the host unloads.
        O_TaskQMm = Nothing
        GC.Collect()
    End Sub

    ''' <summary>
    ''' Seeds the user's folders from the install folder: map part files go into a "Task-Q"
    ''' subfolder of the library, and the inbox and tracking maps go into the documents folder.
    ''' Files are copied only when absent, because File.Copy without overwrite fails when the target
    ''' already exists.
    ''' </summary>
    Private Sub EnsureFileAccessability()
        'First we make sure that there is an avaliable copy of the task partb file in the Mindjet User Library
        'We chose not to make a directory or modify the map part library but to simply use the right one

        'Before we used the System directory which is a mistake as that directory requires privilages to copy to

        If Not System.IO.Directory.Exists(strDirectoryMapParts & "Task-Q") Then
            ' All seven map part files are copied only when the "Task-Q" folder itself is missing.
            System.IO.Directory.CreateDirectory(strDirectoryMapParts & "Task-Q")
            System.IO.File.Copy(strDirectoryAddin & "Appointment.mmmp", strDirectoryMapParts & "Task-Q\Appointment.mmmp")
            System.IO.File.Copy(strDirectoryAddin & "Default Task.mmmp", strDirectoryMapParts & "Task-Q\Default Task.mmmp")
            System.IO.File.Copy(strDirectoryAddin & "Idea.mmmp", strDirectoryMapParts & "Task-Q\Idea.mmmp")
            System.IO.File.Copy(strDirectoryAddin & "Meeting.mmmp", strDirectoryMapParts & "Task-Q\Meeting.mmmp")
            System.IO.File.Copy(strDirectoryAddin & "Priority Task.mmmp", strDirectoryMapParts & "Task-Q\Priority Task.mmmp")
            System.IO.File.Copy(strDirectoryAddin & "Reminder.mmmp", strDirectoryMapParts & "Task-Q\Reminder.mmmp")
            System.IO.File.Copy(strDirectoryAddin & "To-Do.mmmp", strDirectoryMapParts & "Task-Q\To-Do.mmmp")
        End If
        'Now we should cove the possibility that if the Library directory exists but the Task-Q directory has been deleted or the Default Task Map Part has been removed
        If System.IO.Directory.Exists(strDirectoryMapParts & "Task-Q") Then
            If Not System.IO.File.Exists(strDirectoryMapParts & "Task-Q\Default Task.mmmp") Then
                Try
                    System.IO.File.Copy(strDirectoryAddin & "Default Task.mmmp", strDirectoryMapParts & "Task-Q\Default Task.mmmp")
                Catch ex As Exception
                    ' A failed copy is shown to the user and the method carries on with the next
                    ' step.
                    MsgBox(ex.ToString)
                End Try
            End If
        End If

        If Not System.IO.Directory.Exists(strDirectoryUser) Then
            System.IO.Directory.CreateDirectory(strDirectoryUser) 'make the Inbox
        End If
        ' Always true after the CreateDirectory call above, unless creation failed.
        If System.IO.Directory.Exists(strDirectoryUser) Then
            If Not System.IO.File.Exists(strDirectoryUser & "Task-Q_Inbox.mmap") Then
                Try 'copy the default inbox into place
                    System.IO.File.Copy(strDirectoryAddin & "Task-Q_Inbox.mmap", strDirectoryUser & "Task-Q_Inbox.mmap")
                Catch ex As Exception
                    MsgBox(ex.ToString)
                End Try
            End If

            If Not System.IO.File.Exists(strDirectoryUser & "Task-Q_Tracking_Map.mmap") Then
                Try 'copy the default tracking map into place
                    System.IO.File.Copy(strDirectoryAddin & "Task-Q_Tracking_Map.mmap", strDirectoryUser & "Task-Q_Tracking_Map.mmap")
                Catch ex As Exception
                    MsgBox(ex.ToString)
                End Try
            End If
        End If
    End Sub
    ''' <summary>
    ''' Fills in each settings value only when it is absent, so values the user has already chosen
    ''' are kept.
    ''' </summary>
    Public Sub CheckRegistrySettingsExist()
        Dim KeyTaskQSettings As String = "HKEY_CURRENT_USER\Software\Norritro\TaskQ\Settings"
        ' Creating or opening the key and closing it at once makes sure the key exists, so each
        ' GetValue below returns Nothing because a value is missing and not because the key is.
        Microsoft.Win32.Registry.CurrentUser.CreateSubKey("Software\Norritro\TaskQ\Settings").Close()
        If My.Computer.Registry.GetValue(KeyTaskQSettings, "StartTaskQCaptureWithMindManager", Nothing) Is Nothing Then
            ' Integer arguments are stored as DWORD values and string arguments as string values.
            Microsoft.Win32.Registry.SetValue("HKEY_CURRENT_USER\Software\Norritro\TaskQ\Settings", "StartTaskQCaptureWithMindManager", 1)
        End If
        If My.Computer.Registry.GetValue(KeyTaskQSettings, "StartTaskQCaptureWithWindows", Nothing) Is Nothing Then
            Microsoft.Win32.Registry.SetValue("HKEY_CURRENT_USER\Software\Norritro\TaskQ\Settings", "StartTaskQCaptureWithWindows", 0)
        End If
        If My.Computer.Registry.GetValue(KeyTaskQSettings, "PurgeTaskQOnMindManagerStart", Nothing) Is Nothing Then
            Microsoft.Win32.Registry.SetValue("HKEY_CURRENT_USER\Software\Norritro\TaskQ\Settings", "PurgeTaskQOnMindManagerStart", 0)
        End If
        If My.Computer.Registry.GetValue(KeyTaskQSettings, "LicenseKey", Nothing) Is Nothing Then
            Microsoft.Win32.Registry.SetValue("HKEY_CURRENT_USER\Software\Norritro\TaskQ\Settings", "LicenseKey", "Trial")
        End If
        If My.Computer.Registry.GetValue(KeyTaskQSettings, "strHotKeyOpen", Nothing) Is Nothing Then
            Microsoft.Win32.Registry.SetValue("HKEY_CURRENT_USER\Software\Norritro\TaskQ\Settings", "strHotKeyOpen", "T")
        End If
        If My.Computer.Registry.GetValue(KeyTaskQSettings, "strHotKeyHide", Nothing) Is Nothing Then
            Microsoft.Win32.Registry.SetValue("HKEY_CURRENT_USER\Software\Norritro\TaskQ\Settings", "strHotKeyHide", "H")
        End If
        If My.Computer.Registry.GetValue(KeyTaskQSettings, "strHotKeyClose", Nothing) Is Nothing Then
            Microsoft.Win32.Registry.SetValue("HKEY_CURRENT_USER\Software\Norritro\TaskQ\Settings", "strHotKeyClose", "C")
        End If
        If My.Computer.Registry.GetValue(KeyTaskQSettings, "LastMapPartIndexValue", Nothing) Is Nothing Then
            Microsoft.Win32.Registry.SetValue("HKEY_CURRENT_USER\Software\Norritro\TaskQ\Settings", "LastMapPartIndexValue", 1)
        End If
    End Sub
    ''' <summary>
    ''' These state handlers keep their buttons enabled and unchecked at all times.
    ''' </summary>
    Public Sub cmdOpenInboxMap_UpdateState(ByRef pEnabled As Boolean, ByRef pChecked As Boolean)
        pEnabled = True
        pChecked = False
    End Sub
    Public Sub cmdOpenTrackedTasksMap_UpdateState(ByRef pEnabled As Boolean, ByRef pChecked As Boolean)
        pEnabled = True
        pChecked = False
    End Sub

    Public Sub cmdAbout_UpdateState(ByRef pEnabled As Boolean, ByRef pChecked As Boolean)
        pEnabled = True
        pChecked = False
    End Sub
    Public Sub cmdSettings_UpdateState(ByRef pEnabled As Boolean, ByRef pChecked As Boolean)
        pEnabled = True
        pChecked = False
    End Sub
    Public Sub CmdUserGuide_UpdateState(ByRef pEnabled As Boolean, ByRef pChecked As Boolean)
        pEnabled = True
        pChecked = False
    End Sub
    ''' <summary>
    ''' Asks whether to track, trims the selection down to top-level topics, and passes each one to
    ''' M_MoveTopic.ActivateMove for the target chosen in F_MoveTopic. It then deletes the originals
    ''' that were moved and saves the document if it has a file name.
    ''' </summary>
    Public Sub cmdMoveTopic_Click()
        Dim O_Document As Document = O_TaskQMm.ActiveDocument
        Dim bolIsTracked As Boolean

        If MsgBox("Do you wish to track these tasks in the Task-Q Tracking Map?", MsgBoxStyle.YesNo, "Track Tasks") = MsgBoxResult.Yes Then
            bolIsTracked = True
        Else
            bolIsTracked = False
        End If
        Dim O_Selection As Selection = O_Document.Selection
        For Each topic As Topic In O_Selection
            ' For example, if A, its child B and grandchild C are all selected, B and C are
            ' dropped so that only A is moved, carrying its subtree with it once.
            If topic.SubTopics.Count <> 0 Then
                'the subtopics move with their parent, so drop them from the selection
                For Each subtopic As Topic In topic.AllSubTopics
                    O_Selection.Remove(subtopic)
                Next
            End If
        Next

        Dim F_Dialog As New F_MoveTopic
        If F_Dialog.ShowDialog() = DialogResult.OK Then
            'move the selected topics
            Try
                'activate the move. leave the original topics in place here so that we can check for children
                'if they do have children then they will all be moved
                For Each topic As Topic In O_Selection
                    Try
                        ' The tracking answer given at the start applies to every topic in this
                        ' batch.
                        Call M_MoveTopic.ActivateMove(topic, strSelectedTargetMapPath, bolIsTracked)
                    Catch ex As Exception
                        MsgBox(ex.ToString)
                        ' A topic that could not be moved stays where it is.
                        O_Selection.Remove(topic)
                    End Try
                Next
                'now remove the original topics since the move routine has seen these loop through and moved them
                For Each topic As Topic In O_Selection
                    topic.Delete()
                Next
            Catch ex As Exception
                MsgBox(ex.ToString)
            End Try
        End If
        ' The document is saved only when its name contains ".mmap".
        If O_Document.Name.Contains(".mmap") Then
            O_Document.Save()
        End If
    End Sub
    ''' <summary>
    ''' Shows the current queue size on the button; with three queued tasks the caption reads
    ''' "Import Queued Tasks (3)". The two branches differ only in the icon, and the button stays
    ''' enabled even when the queue is empty.
    ''' </summary>
    Public Sub cmdUpdateInbox_UpdateState(ByRef pEnabled As Boolean, ByRef pChecked As Boolean)
        If F_TaskQImport.CountTasks > 0 Then
            cmdUpdateInbox.LargeImagePath = strDirectoryAddin & "inbox_full.ico"
            cmdUpdateInbox.Caption = "Import Queued Tasks (" & F_TaskQImport.CountTasks & ")"
            cmdUpdateInbox.ToolTip = "Imports all outstanding Tasks in the queue to their respective Target Maps" _
               & vbCr & "There are currently (" & F_TaskQImport.CountTasks & ") Tasks waiting!" & vbLf & "Distribute outstanding Tasks"
            pEnabled = True
        Else
            cmdUpdateInbox.LargeImagePath = strDirectoryAddin & "inbox_empty.ico"
            cmdUpdateInbox.Caption = "Import Queued Tasks (" & F_TaskQImport.CountTasks & ")"
            cmdUpdateInbox.ToolTip = "Imports all outstanding Tasks in the queue to their respective Target Maps" _
                & vbCr & "There are currently (" & F_TaskQImport.CountTasks & ") Tasks waiting!" & vbLf & "Distribute outstanding Tasks"
            pEnabled = True
        End If
        pChecked = False
    End Sub
    ''' <summary>
    ''' Enabled only when a document is open and exactly one topic is selected; checking the
    ''' document count first avoids reading ActiveDocument when nothing is open.
    ''' </summary>
    Public Sub cmdSetTargetTopic_UpdateState(ByRef pEnabled As Boolean, ByRef pChecked As Boolean)
        Dim O_Document As Document
        If O_TaskQMm.AllDocuments.Count > 0 Then
            O_Document = O_TaskQMm.ActiveDocument
            If O_Document.Selection.Count = 1 Then 'then good to go
                pEnabled = True
            Else
                pEnabled = False
            End If
        Else
            pEnabled = False
        End If
        pChecked = False
    End Sub
    Public Sub cmdUpdateInbox_Click()
        'This should call a routine to carry out the import actions
        F_TaskQImport.ImportTaskQ()
    End Sub
    Public Sub cmdAbout_Click()
        Dim F_AboutTaskQ As New F_About
        ' The dialog is closed and disposed whichever button the user picks.
        If F_AboutTaskQ.ShowDialog() = DialogResult.OK Then
            F_AboutTaskQ.Close()
            F_AboutTaskQ.Dispose()
        Else
            F_AboutTaskQ.Close()
            F_AboutTaskQ.Dispose()
        End If
    End Sub
    Public Sub cmdUserGuide_Click()
        ' Process.Start opens the guide map with whatever program the shell associates with that
        ' file type.
        Diagnostics.Process.Start(strDirectoryAddin & "Task-Q User Guide.mmap")
    End Sub
    Public Sub cmdSettings_Click()
        Dim F_Settings As New F_Settings1
        ' As with the About box, both results lead to the same Close and Dispose.
        If F_Settings.ShowDialog() = DialogResult.OK Then
            F_Settings.Close()
            F_Settings.Dispose()
        Else
            F_Settings.Close()
            F_Settings.Dispose()
        End If
    End Sub
    ''' <summary>
    ''' Returns the registry path of the default inbox map, or an empty string after warning the
    ''' user when the value is missing. It is called during type initialisation and again by
    ''' CheckTargetMapXmlHasDefault.
    ''' </summary>
    Public Shared Function f_StaticDefaultTargetMap() As String
        Dim KeyTaskQSettings As String = "HKEY_CURRENT_USER\Software\Norritro\TaskQ\Settings"
        Dim DefaultTaskInboxMap As String = ""
        If My.Computer.Registry.GetValue(KeyTaskQSettings, "DefaultTaskInboxMap", Nothing) IsNot Nothing Then
            DefaultTaskInboxMap = CType(Microsoft.Win32.Registry.GetValue(KeyTaskQSettings, "DefaultTaskInboxMap", ""), String)
        Else
            MsgBox("There is an issue locating the Default Task-Q Inbox Map. Task-Q may not have installed correctly. Please try again and contact support if the problem is not resolved")
        End If
        Return DefaultTaskInboxMap
    End Function
    ''' <summary>
    ''' Works like f_StaticDefaultTargetMap, but for the tracking map value.
    ''' </summary>
    Public Shared Function f_StaticDefaultTrackedMap() As String
        Dim KeyTaskQSettings As String = "HKEY_CURRENT_USER\Software\Norritro\TaskQ\Settings"
        Dim DefaultTrackedTaskMap As String = ""
        If My.Computer.Registry.GetValue(KeyTaskQSettings, "DefaultTrackedTaskMap", Nothing) IsNot Nothing Then
            DefaultTrackedTaskMap = CType(Microsoft.Win32.Registry.GetValue(KeyTaskQSettings, "DefaultTrackedTaskMap", ""), String)
        Else
            MsgBox("There is an issue locating the Default Task-Q Tracking Map. Task-Q may not have installed correctly. Please try again and contact support if the problem is not resolved")
        End If
        Return DefaultTrackedTaskMap
    End Function
    Public Shared Function F_MindManagerLibraryPath() As String
        Dim RegKey As RegistryKey
        ' With version "22", this reads "Software\Mindjet\MindManager\22\Settings" under the
        ' current user. Without that key (another version installed) the path is empty, as it is
        ' without the value.
        Dim MindManagerMasterRegistryKeyPath As String = "Software\Mindjet\MindManager\" & strMindManagerVersion & "\Settings"
        ' Opened read-only; when the key is missing RegKey is Nothing, and the null-conditional
        ' calls below skip the read and the close.
        RegKey = Registry.CurrentUser.OpenSubKey(MindManagerMasterRegistryKeyPath, RegistryKeyPermissionCheck.ReadSubTree)
        Dim strLibraryPath As String = RegKey?.GetValue("LocalLibraryDirectory")
        RegKey?.Close()
        Return strLibraryPath
    End Function
    ''' <summary>
    ''' Rewrites the FilePath of each child of the TargetMaps element marked Default="True" with the
    ''' current registry default, then saves the list back to disk.
    ''' </summary>
    Public Sub CheckTargetMapXmlHasDefault()
        Try
            Dim xmlDoc As New XmlDocument
            xmlDoc.Load(strFileXmlTargetMapList)


            Dim xmlNodeTargetMap As XmlNode = xmlDoc.SelectSingleNode("TargetMaps")

            For Each xmlNode As XmlNode In xmlNodeTargetMap

                ' The comparison is case-sensitive, so only the exact text "True" counts. A child
                ' without a Default attribute throws, which lands in the Catch, and the file is
                ' then left unsaved.
                If xmlNode.Attributes("Default").Value = "True" Then 'finds the current topic node and updates the text attributes
                    xmlNode.Attributes("FilePath").Value = f_StaticDefaultTargetMap()
                End If

            Next
            xmlDoc.Save(strFileXmlTargetMapList)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Appends "\Map Parts\" to the library path; when that path is Nothing, the result is just
    ''' "\Map Parts\".
    ''' </summary>
    Public Shared Function F_MindManagerMapPartPath() As String
        Return F_MindManagerLibraryPath() & "\Map Parts\"
    End Function
End Class
