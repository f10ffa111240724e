Imports System.Reflection
Imports Microsoft.Win32

''' <summary>
''' What the tests share: the installed files put back as the installer left them, the program's
''' own dialogs answered from the test, and events raised as a user's click or key would.
''' </summary>
Public Module Support
    Public Const Settings As String = "HKEY_CURRENT_USER\Software\Norritro\TaskQ\Settings"
    Public ReadOnly Data As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "..", "..", "..", "..", "install", "data")
    Public ReadOnly XmlDir As String = Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) & "/TaskQ/XML/"
    Public ReadOnly QueueFile As String = XmlDir & "TaskQueue.xml"
    Public ReadOnly TargetListFile As String = XmlDir & "TargetMapList.xml"
    Public ReadOnly InboxMap As String = CStr(Registry.GetValue(Settings, "DefaultTaskInboxMap", ""))
    Public ReadOnly TrackingMap As String = CStr(Registry.GetValue(Settings, "DefaultTrackedTaskMap", ""))

    ''' <summary>The queue, the target-map list and the user's maps as the installer left them.</summary>
    Public Sub Fresh()
        Watch()
        NoDialogLeft()
        File.Copy(Path.Combine(Data, "TaskQueue.xml"), QueueFile, True)
        File.Copy(Path.Combine(Data, "TargetMapList.xml"), TargetListFile, True)
        File.Copy(Path.Combine(Data, "Task-Q_Inbox.mmap"), InboxMap, True)
        File.Copy(Path.Combine(Data, "Task-Q_Tracking_Map.mmap"), TrackingMap, True)
        Registry.SetValue(Settings, "StartTaskQCaptureWithMindManager", 0)
        Registry.SetValue(Settings, "StartTaskQMinimized", 0)
        Registry.SetValue(Settings, "UserDefinedDefaultTaskInboxMap", "")
        Registry.SetValue(Settings, "strHotKeyOpen", "T")
        Registry.SetValue(Settings, "strHotKeyHide", "H")
        Registry.SetValue(Settings, "strHotKeyClose", "C")
    End Sub

    Public Function QueuedTasks() As List(Of XmlElement)
        Dim doc As New XmlDocument
        doc.Load(QueueFile)
        Return doc.SelectNodes("MyTasks/Task").Cast(Of XmlElement).ToList()
    End Function

    Private ReadOnly replies As New Queue(Of Action(Of Form))
    Private ReadOnly answered As New HashSet(Of Form)
    Private ReadOnly failures As New List(Of String)
    Private watcher As Timer

    ''' <summary>
    ''' Watches for the program's modal dialogs while a test runs: each gets the next reply that
    ''' Answering queued; one that no reply awaits is closed and fails the test.
    ''' </summary>
    Private Sub Watch()
        If watcher IsNot Nothing Then Return
        watcher = New Timer With {.Interval = 100}
        AddHandler watcher.Tick, Sub()
                                     Dim dialog As Form = Application.OpenForms.Cast(Of Form).LastOrDefault(Function(f) f.Modal AndAlso f.Visible AndAlso Not answered.Contains(f) AndAlso Not TypeOf f Is Task_Q.F_TaskImportProgress)
                                     If dialog Is Nothing Then Return
                                     answered.Add(dialog)
                                     ' The reply runs from the message loop, not inside this Tick, so that the
                                     ' timer still ticks for a dialog that the reply itself opens.
                                     dialog.BeginInvoke(New Action(Sub()
                                                                       Try
                                                                           If replies.Count = 0 Then Throw New Exception("no reply awaited it")
                                                                           replies.Dequeue()(dialog)
                                                                       Catch ex As Exception
                                                                           failures.Add("Dialog """ & AllText(dialog) & """: " & ex.Message)
                                                                           dialog.DialogResult = DialogResult.Cancel
                                                                       End Try
                                                                   End Sub))
                                 End Sub
        watcher.Start()
    End Sub

    ''' <summary>Runs the action; the modal dialogs that open meanwhile get these replies, in order.</summary>
    Public Sub Answering(action As Action, ParamArray dialogReplies() As Action(Of Form))
        For Each r As Action(Of Form) In dialogReplies
            replies.Enqueue(r)
        Next
        action()
        Assert.Empty(failures)
        Assert.Empty(replies)
    End Sub

    ''' <summary>Fails a test during which a dialog went unanswered or was answered wrongly.</summary>
    Public Sub NoDialogLeft()
        Dim found As New List(Of String)(failures)
        failures.Clear()
        replies.Clear()
        Assert.Empty(found)
    End Sub

    ''' <summary>A reply that closes the dialog with this result, after checking its text.</summary>
    Public Function Reply(result As DialogResult, Optional textPart As String = "") As Action(Of Form)
        Return Sub(f)
                   Assert.Contains(textPart, AllText(f))
                   f.DialogResult = result
               End Sub
    End Function

    ''' <summary>A reply to a file dialog: types the path and presses its Open button.</summary>
    Public Function ChooseFile(filePath As String) As Action(Of Form)
        Return Sub(f)
                   Dim name As Control = Descendants(f).First(Function(c) TypeOf c Is ComboBox AndAlso CType(c, ComboBox).DropDownStyle = ComboBoxStyle.DropDown)
                   name.Text = filePath
                   CType(Descendants(f).First(Function(c) TypeOf c Is Button AndAlso c.Text.Replace("&", "") = "Open"), Button).PerformClick()
               End Sub
    End Function

    Public Function Descendants(c As Control) As IEnumerable(Of Control)
        Return c.Controls.Cast(Of Control).SelectMany(Function(child) {child}.Concat(Descendants(child)))
    End Function

    Public Function AllText(f As Form) As String
        ' A message box draws its message itself and keeps it in a field of its own.
        Dim fields As IEnumerable(Of String) = f.GetType().GetFields(BindingFlags.NonPublic Or BindingFlags.Instance Or BindingFlags.DeclaredOnly).Where(Function(x) x.FieldType Is GetType(String)).Select(Function(x) CStr(x.GetValue(f)))
        Return f.Text & " " & String.Join(" ", Descendants(f).Select(Function(c) c.Text).Concat(fields))
    End Function

    ''' <summary>Raises a control's event as a user's action would, through its protected On... method.</summary>
    Public Sub Raise(target As Object, onMethod As String, e As EventArgs)
        target.GetType().GetMethod(onMethod, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(target, {e})
    End Sub

    Public Sub Click(link As LinkLabel)
        Raise(link, "OnLinkClicked", New LinkLabelLinkClickedEventArgs(link.Links(0)))
    End Sub
End Module
