' Acts as the tray host of the application. On load it registers three global hotkeys, points the
' default entry of the target-map XML list at the static default map, makes sure template files
' and that map exist on disk, and seeds a registry value. It then either prepares or shows the
' capture form, depending on a startup setting. Hotkey presses arrive as WM_HOTKEY messages in
' WndProc, which uses the id to show the capture form, exit or hide. Closing the form unregisters
' the same ids and hides the tray icon. Settings are read from the current user's Settings
' registry key each time they are needed.
Imports Microsoft.Win32

Public Class F_App
    'HotKey Registration
    Declare Function RegisterHotKey Lib "User32.dll" (
    ByVal hwnd As IntPtr, ByVal id As Integer, ByVal fsModifiers As Integer,
    ByVal vk As Integer) As Integer

    Declare Function UnregisterHotKey Lib "User32.dll" (
      ByVal hwnd As IntPtr, ByVal id As Integer) As Integer

    ''' <summary>
    ''' The MOD_ values are bit flags combined with Or, so MOD_ALT Or MOD_CONTROL gives &amp;H3 as
    ''' the fsModifiers argument.
    ''' </summary>
    Public Const MOD_ALT As Integer = &H1   'ALT 
    Public Const MOD_CONTROL As Integer = &H2   'CTRL 
    Public Const MOD_SHIFT As Integer = &H4  'SHIFT 
    ''' <summary>
    ''' Windows posts this message to the window that registered the hotkey, and WParam carries the
    ''' id passed to RegisterHotKey.
    ''' </summary>
    Public Const WM_HOTKEY As Integer = &H312   'Windows Message constant 

    ''' <summary>
    ''' Shared, so every reader of F_App.TaskQVisible sees one value. Load sets it False on the
    ''' minimized-start path.
    ''' </summary>
    Public Shared TaskQVisible As Boolean = False

    ''' <summary>
    ''' CheckTargetMapXmlHasDefault writes the static default map path into the XML list before
    ''' EnsureFileAccessability copies that map in, so for a moment the list can name a file that
    ''' does not exist yet.
    ''' </summary>
    Private Sub F_App_Load(sender As Object, e As EventArgs) Handles Me.Load
        RegisterHotKeys()
        CheckTargetMapXmlHasDefault()
        EnsureFileAccessability()
        CheckRegistrySettingExists()
        ' CInt(Nothing) is 0, so a missing setting takes the Else branch and the capture form is
        ' displayed.
        If CInt(Registry.GetValue("HKEY_CURRENT_USER\Software\Norritro\TaskQ\Settings", "StartTaskQMinimized", Nothing)) = 1 Then
            ' On the minimized path the capture form is still prepared, and its title gets the
            ' version and waiting count, e.g. "... | Waiting: 3".
            With M_Main.formCapture
                .BringToFront()
                .Focus()
                .txtTaskDescription.Focus()
                .Text = "Task-Q | Ver. " & Version() & " | Waiting: " & CountTasks()
                .WindowState = FormWindowState.Normal
            End With
            TaskQVisible = False
        Else
            Display_Capture()
        End If

        ' This sets display text only. A stored value of "Q" shows "Ctrl+Alt+Q", while the actual
        ' registration happens in RegisterHotKeys.
        Me.tsExit.ShortcutKeyDisplayString = "Ctrl+Alt+" & CStr(Registry.GetValue("HKEY_CURRENT_USER\Software\Norritro\TaskQ\Settings", "strHotKeyClose", Nothing))

    End Sub

    Private Sub EnsureFileAccessability()
        'CheckUpdate
        Dim Thread1 As New System.Threading.Thread(AddressOf OfferUpdate)
        ' The update check runs on its own thread so a slow check does not hold up startup. Its
        ' dialog is raised from that thread, which as a background thread ends with the program.
        Thread1.IsBackground = True
        Thread1.Start()

        'Create Task-Q Directory if it doesn't already exist and copy templates
        If Not System.IO.Directory.Exists(strDirectoryMapParts & "Task-Q") Then
                System.IO.Directory.CreateDirectory(strDirectoryMapParts & "Task-Q")
                Try
                    System.IO.File.Copy(f_AddinDirectory() & "\Appointment.mmmp", strDirectoryMapParts & "Task-Q\" & "Appointment.mmmp")
                    System.IO.File.Copy(f_AddinDirectory() & "\Default Task.mmmp", strDirectoryMapParts & "Task-Q\" & "Default Task.mmmp")
                    System.IO.File.Copy(f_AddinDirectory() & "\Idea.mmmp", strDirectoryMapParts & "Task-Q\" & "Idea.mmmp")
                    System.IO.File.Copy(f_AddinDirectory() & "\Meeting.mmmp", strDirectoryMapParts & "Task-Q\" & "Meeting.mmmp")
                    System.IO.File.Copy(f_AddinDirectory() & "\Priority Task.mmmp", strDirectoryMapParts & "Task-Q\" & "Priority Task.mmmp")
                    System.IO.File.Copy(f_AddinDirectory() & "\Reminder.mmmp", strDirectoryMapParts & "Task-Q\" & "Reminder.mmmp")
                    System.IO.File.Copy(f_AddinDirectory() & "\To-Do.mmmp", strDirectoryMapParts & "Task-Q\" & "To-Do.mmmp")
                Catch ex As Exception
                    MsgBox(ex.Message)
                End Try
        End If

        'Ensure at least Default Task.mmmp exists after deleting directory and existing templates
        If System.IO.Directory.Exists(strDirectoryMapParts & "Task-Q") Then
            If Not System.IO.File.Exists(strDirectoryMapParts & "Task-Q\" & "Default Task.mmmp") Then
                Try
                    System.IO.File.Copy(f_AddinDirectory() & "\Default Task.mmmp", strDirectoryMapParts & "Task-Q\" & "Default Task.mmmp")
                Catch ex As Exception
                    MsgBox(ex.ToString)
                End Try
            End If
        End If

        'Copy Task-Q_Inbox.mmap from read only templates directory into
        'new template directory, if not already present.
        If Not System.IO.File.Exists(f_StaticDefaultTargetMap()) Then
            Try
                System.IO.File.Copy(f_AddinDirectory() & "\Task-Q_Inbox.mmap", f_StaticDefaultTargetMap())
            Catch ex As Exception
                MsgBox(ex.ToString)
            End Try
        End If


    End Sub

    Private Sub F_App_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing

        UnRegisterHotKeys()
        NotifyIcon1.Visible = False

    End Sub

    ''' <summary>
    ''' MyBase.WndProc runs for every message, hotkeys included, so normal form processing continues
    ''' after the dispatch.
    ''' </summary>
    Protected Overrides Sub WndProc(ByRef m As Message)

        Select Case m.Msg
            Case WM_HOTKEY ' hotkey has been pressed 

                ' WParam is compared as text against the ids used in RegisterHotKeys. Any other id
                ' falls through with no action.
                Select Case m.WParam.ToString

                    Case "100" ' open Task-Q
                        Display_Capture()

                    Case "200" ' exit Task-Q
                        ' PerformClick goes through tsExit_Click and Me.Close, so FormClosing
                        ' still unregisters the hotkeys.
                        tsExit.PerformClick()

                    Case "300" ' hide and throw tasks away
                        CloseFrmCapture()

                End Select
        End Select
        MyBase.WndProc(m)

    End Sub 'Process WINMSG sent to window

    Private Sub tsExit_Click(sender As Object, e As EventArgs) Handles tsExit.Click

        Me.Close()

    End Sub

    Private Sub NotifyIcon1_MouseDown(sender As Object, e As MouseEventArgs) Handles NotifyIcon1.MouseDown

        ' Only the left button opens the capture form. Other buttons do nothing in this handler.
        If e.Button = Windows.Forms.MouseButtons.Left Then
            Display_Capture()
        End If

    End Sub

    Private Sub OpenTaskQToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles OpenTaskQToolStripMenuItem.Click
        Display_Capture()
    End Sub

    Private Sub tsAbout_Click(sender As System.Object, e As System.EventArgs) Handles tsAbout.Click
        ' Both branches close and dispose the same way, so the dialog result does not change the
        ' outcome.
        Dim fAbout As New F_About
        If fAbout.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
            fAbout.Close()
            fAbout.Dispose()
        Else
            fAbout.Close()
            fAbout.Dispose()
        End If
    End Sub

    Private Sub tsPurchase_Click(sender As Object, e As EventArgs) Handles tsPurchase.Click
        Process.Start("https://www.norritro-limited.co.uk/product/task-q")
    End Sub

    Private Sub tsHelp_Click(sender As Object, e As EventArgs) Handles tsHelp.Click
        Process.Start(f_AddinDirectory() & "\Task-Q User Guide.mmap")
    End Sub

    Private Sub tsSettings_Click(sender As Object, e As EventArgs) Handles tsSettings.Click
        Dim frmSettings As New F_Settings
        If frmSettings.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
            frmSettings.Close()
            frmSettings.Dispose()
        Else
            frmSettings.Close()
            frmSettings.Dispose()
        End If

    End Sub

    ''' <summary>
    ''' Only children of TargetMaps whose Default attribute is exactly "True" are changed, because
    ''' the string compare is case-sensitive. A child with no Default attribute makes ItemOf return
    ''' Nothing and throws, and so does a missing file. Either error is shown in a message box and
    ''' nothing is saved. Setting XmlResolver to Nothing stops the load from resolving external
    ''' references.
    ''' </summary>
    Sub CheckTargetMapXmlHasDefault()
        Try

            Dim doc As New Xml.XmlDocument
            doc.XmlResolver = Nothing
            doc.Load(strFileXmlTargetMapList)
            Dim nodeTargetMaps As Xml.XmlNode = doc.SelectSingleNode("TargetMaps")

            For Each node As Xml.XmlNode In nodeTargetMaps
                If node.Attributes.ItemOf("Default").Value = "True" Then
                    node.Attributes.ItemOf("FilePath").Value = f_StaticDefaultTargetMap()
                End If
            Next
            doc.Save(strFileXmlTargetMapList)

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' This is started only on the background thread from EnsureFileAccessability. Button2 as the
    ''' default makes Enter answer No.
    ''' </summary>
    Sub OfferUpdate()
        If CheckUpdates() Then
            If MessageBox.Show("There is a Task-Q update available!" & vbNewLine & vbNewLine & "Do you want to download it now?", "Task-Q Update", MessageBoxButtons.YesNo, MessageBoxIcon.Information, MessageBoxDefaultButton.Button2, MessageBoxOptions.ServiceNotification) = Windows.Forms.DialogResult.Yes Then
                Try
                    Process.Start("https://www.norritro-limited.co.uk/download-gateway/downloads-access/")
                Catch ex As Exception
                    MsgBox(ex.Message)
                End Try
            End If
        End If
    End Sub

    ' Get KeyCode from String
    Private Function GetKeyCode(S As String) As Keys
        ' KeysConverter parses key names such as "Q" or "F5" into Keys values. Any text it cannot
        ' parse becomes Keys.None.
        Dim KConverter As New KeysConverter
        Try
            GetKeyCode = KConverter.ConvertFromString(S)
        Catch
            GetKeyCode = Keys.None
        End Try
    End Function

    ''' <summary>
    ''' The modifiers MOD_ALT Or MOD_CONTROL make every hotkey Ctrl+Alt plus the key stored in the
    ''' registry. The ids 100, 200 and 300 must match the cases in WndProc and the ids in
    ''' UnRegisterHotKeys.
    ''' </summary>
    Public Shared Sub RegisterHotKeys()
        'Register Hotkeys - Open Task-Q 
        RegisterHotKey(F_App.Handle, 100, MOD_ALT Or MOD_CONTROL, F_App.GetKeyCode(Registry.GetValue("HKEY_CURRENT_USER\Software\Norritro\TaskQ\Settings", "strHotKeyOpen", Nothing)))

        'Register Hotkeys - Close Task-Q 
        RegisterHotKey(F_App.Handle, 200, MOD_ALT Or MOD_CONTROL, F_App.GetKeyCode(Registry.GetValue("HKEY_CURRENT_USER\Software\Norritro\TaskQ\Settings", "strHotKeyClose", Nothing)))

        'Register Hotkeys - Hide Task-Q 
        RegisterHotKey(F_App.Handle, 300, MOD_ALT Or MOD_CONTROL, F_App.GetKeyCode(Registry.GetValue("HKEY_CURRENT_USER\Software\Norritro\TaskQ\Settings", "strHotKeyHide", Nothing)))
    End Sub

    ''' <summary>
    ''' The ids must match RegisterHotKeys. The return values are ignored, so an id that was never
    ''' registered has no effect here.
    ''' </summary>
    Public Shared Sub UnRegisterHotKeys()
        UnregisterHotKey(F_App.Handle, 100)
        UnregisterHotKey(F_App.Handle, 200)
        UnregisterHotKey(F_App.Handle, 300)
    End Sub

    Private Sub CheckRegistrySettingExists()
        Dim strRegKey As String = "HKEY_CURRENT_USER\Software\Norritro\TaskQ\Settings"

        ' check a single value
        If My.Computer.Registry.GetValue(strRegKey, "LastMapPartIndexValue", Nothing) Is Nothing Then
            Registry.SetValue("HKEY_CURRENT_USER\Software\Norritro\TaskQ\Settings", "LastMapPartIndexValue", 1)
        End If
    End Sub

End Class
