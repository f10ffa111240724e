' Settings dialog that loads per-user values from the registry into its controls and writes each
' change straight back as it happens. It offers two ways to start the capture program, kept
' mutually exclusive by their CheckedChanged handlers. Choosing the Windows option also adds a
' "Task-Q" entry to the current user's Run key, and the other option removes it. The form also has
' an option to purge on start, a link that empties the task queue XML file, and a picker for the
' default inbox map. The chosen map's full path is kept in fi_DefaultMap so the hover tooltip can
' show it.
Imports Microsoft.Win32
Imports System.Xml
Imports System.IO
Public Class F_Settings1
    Dim TaskQApplicationPath32Bit As String = "C:\Program Files (x86)\Norritro Limited\TaskQ\TaskQ.exe"
    Dim TaskQApplicationPath64Bit As String = "C:\Program Files\Norritro Limited\TaskQ\TaskQ.exe"
    ''' <summary>
    ''' Chooses which of the two fixed executable paths goes into the Run entry; it is set once in
    ''' the constructor.
    ''' </summary>
    Dim MindManagerIs32Bit As Boolean = True

    Private fi_DefaultMap As FileInfo

    Public Sub New()
        InitializeComponent()
        ' Worked example: an executable under "C:\Program Files (x86)\..." contains "(x86)", so
        ' the 32-bit path is written later; any other location selects the 64-bit path.
        If Application.ExecutablePath.Contains("(x86)") Then
            MindManagerIs32Bit = True
        Else
            MindManagerIs32Bit = False
        End If
        Using keyRun As RegistryKey = My.Computer.Registry.CurrentUser.OpenSubKey("SOFTWARE\Microsoft\Windows\CurrentVersion\Run", True)
            ' Passing False makes DeleteValue ignore a missing value instead of throwing.
            keyRun.DeleteValue(Application.ProductName, False)
        End Using

        ' Get all the settings
        cbxStartTaskQWithMindManager.Checked = CBool(Registry.GetValue("HKEY_CURRENT_USER\Software\Norritro\TaskQ\Settings", "StartTaskQCaptureWithMindManager", Nothing))
        cbxStartTaskQWithWindows.Checked = CBool(Registry.GetValue("HKEY_CURRENT_USER\Software\Norritro\TaskQ\Settings", "StartTaskQCaptureWithWindows", Nothing))
        cbxCheckTasksWhenMindManagerStarts.Checked = CBool(Registry.GetValue("HKEY_CURRENT_USER\Software\Norritro\TaskQ\Settings", "PurgeTaskQOnMindManagerStart", Nothing))
        ' With no default map stored the box stays empty, as f_GetDefaultTargetMap has said why.
        Dim strDefaultMap As String = f_GetDefaultTargetMap()
        If strDefaultMap <> "" Then
            fi_DefaultMap = New FileInfo(strDefaultMap)
            txtDefaultMap.Text = fi_DefaultMap.Name
        End If
    End Sub

    Private Sub cbxStartTaskQWithMindManager_CheckedChanged(sender As Object, e As EventArgs) Handles cbxStartTaskQWithMindManager.CheckedChanged
        ' Unchecking the other box raises its handler with Checked False. That handler sets this
        ' box to True, which raises nothing because it is already True, then writes the same
        ' values. The back-and-forth stops because assigning an unchanged Checked value raises no
        ' event.
        If cbxStartTaskQWithMindManager.Checked = True Then
            cbxStartTaskQWithWindows.Checked = False
            ' These are written as DWORD 1 or 0.
            My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Norritro\TaskQ\Settings", "StartTaskQCaptureWithMindManager", 1, RegistryValueKind.DWord)
            My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Norritro\TaskQ\Settings", "StartTaskQCaptureWithWindows", 0, RegistryValueKind.DWord)
            Using keyRun As RegistryKey = My.Computer.Registry.CurrentUser.OpenSubKey("SOFTWARE\Microsoft\Windows\CurrentVersion\Run", True)
                keyRun.DeleteValue("Task-Q", False)
            End Using
        ElseIf cbxStartTaskQWithMindManager.Checked = False Then
            cbxStartTaskQWithWindows.Checked = True
            My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Norritro\TaskQ\Settings", "StartTaskQCaptureWithWindows", 1, RegistryValueKind.DWord)
            My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Norritro\TaskQ\Settings", "StartTaskQCaptureWithMindManager", 0, RegistryValueKind.DWord)
            If MindManagerIs32Bit = True Then
                Using keyRun As RegistryKey = My.Computer.Registry.CurrentUser.OpenSubKey("SOFTWARE\Microsoft\Windows\CurrentVersion\Run", True)
                    keyRun.SetValue("Task-Q", TaskQApplicationPath32Bit)
                End Using
            ElseIf MindManagerIs32Bit = False Then
                Using keyRun As RegistryKey = My.Computer.Registry.CurrentUser.OpenSubKey("SOFTWARE\Microsoft\Windows\CurrentVersion\Run", True)
                    keyRun.SetValue("Task-Q", TaskQApplicationPath64Bit)
                End Using
            End If
        End If
    End Sub

    Private Sub cbxStartTaskQWithWindows_CheckedChanged(sender As Object, e As EventArgs) Handles cbxStartTaskQWithWindows.CheckedChanged
        ' Mirrors the MindManager handler: the boxes switch each other, and only this branch or
        ' the other handler's unchecked branch writes the Run entry.
        If cbxStartTaskQWithWindows.Checked = True Then
            cbxStartTaskQWithMindManager.Checked = False
            My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Norritro\TaskQ\Settings", "StartTaskQCaptureWithMindManager", 0, RegistryValueKind.DWord)
            My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Norritro\TaskQ\Settings", "StartTaskQCaptureWithWindows", 1, RegistryValueKind.DWord)
            If MindManagerIs32Bit = True Then
                Using keyRun As RegistryKey = My.Computer.Registry.CurrentUser.OpenSubKey("SOFTWARE\Microsoft\Windows\CurrentVersion\Run", True)
                    keyRun.SetValue("Task-Q", TaskQApplicationPath32Bit)
                End Using
            ElseIf MindManagerIs32Bit = False Then
                Using keyRun As RegistryKey = My.Computer.Registry.CurrentUser.OpenSubKey("SOFTWARE\Microsoft\Windows\CurrentVersion\Run", True)
                    keyRun.SetValue("Task-Q", TaskQApplicationPath64Bit)
                End Using
            End If

        ElseIf cbxStartTaskQWithWindows.Checked = False Then
            cbxStartTaskQWithMindManager.Checked = True
            My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Norritro\TaskQ\Settings", "StartTaskQCaptureWithWindows", 0, RegistryValueKind.DWord)
            My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Norritro\TaskQ\Settings", "StartTaskQCaptureWithMindManager", 1, RegistryValueKind.DWord)
            Using keyRun As RegistryKey = My.Computer.Registry.CurrentUser.OpenSubKey("SOFTWARE\Microsoft\Windows\CurrentVersion\Run", True)
                keyRun.DeleteValue("Task-Q", False)
            End Using
        End If
    End Sub

    Private Sub cbxCheckTasksWhenMindManagerStarts_CheckedChanged(sender As Object, e As EventArgs) Handles cbxCheckTasksWhenMindManagerStarts.CheckedChanged
        If cbxCheckTasksWhenMindManagerStarts.Checked = True Then
            ' With no kind given, Registry.SetValue stores an Integer as a DWORD, matching the
            ' other settings.
            Registry.SetValue("HKEY_CURRENT_USER\Software\Norritro\TaskQ\Settings", "PurgeTaskQOnMindManagerStart", 1)
        ElseIf cbxCheckTasksWhenMindManagerStarts.Checked = False Then
            Registry.SetValue("HKEY_CURRENT_USER\Software\Norritro\TaskQ\Settings", "PurgeTaskQOnMindManagerStart", 0)
        End If
    End Sub

    Private Sub llClearTaskQ_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles llClearTaskQ.LinkClicked
        ' Load the queuefile, clear everything, save the file
        Dim xmlDoc As New XmlDocument
        Try
            ' A missing or malformed queue file is reported by the Catch too.
            xmlDoc.Load(Connect.strFileXmlTaskQueueList)
            Dim rootNode As XmlNode
            rootNode = xmlDoc.SelectSingleNode("MyTasks")
            ' RemoveAll drops every child and attribute but keeps the MyTasks element, so the
            ' saved file stays a valid empty list. If there is no MyTasks root, SelectSingleNode
            ' gives Nothing, and the resulting exception goes to the Catch.
            rootNode.RemoveAll()
            xmlDoc.Save(Connect.strFileXmlTaskQueueList)
        Catch exc As Exception
            MsgBox(exc.Message)
            ' Returning here skips the success message when loading or saving failed.
            Return
        End Try
        MsgBox("Task-Q cleared!", MsgBoxStyle.Information, "Task-Q Cleared")
    End Sub

    Private Sub btnBrowse_Click(sender As Object, e As EventArgs) Handles btnBrowse.Click
        Dim ofdSelectMapFile As New OpenFileDialog
        Dim strSettings As String = "HKEY_CURRENT_USER\Software\Norritro\TaskQ\Settings"
        ' Cancelling the dialog leaves the stored map, text box and registry unchanged.
        If ofdSelectMapFile.ShowDialog = Windows.Forms.DialogResult.OK Then
            fi_DefaultMap = New FileInfo(ofdSelectMapFile.FileName)
            txtDefaultMap.Text = fi_DefaultMap.Name
            ' The full path is stored, while the text box shows only the file name.
            My.Computer.Registry.SetValue(strSettings, "UserDefinedDefaultTaskInboxMap", fi_DefaultMap.FullName, RegistryValueKind.String)
        End If
    End Sub

    Private Sub txtDefaultMap_MouseHover(sender As Object, e As EventArgs) Handles txtDefaultMap.MouseHover
        ' Before any map has been loaded or chosen, hovering shows nothing.
        If fi_DefaultMap IsNot Nothing Then ToolTip1.Show(fi_DefaultMap.FullName, txtDefaultMap)
    End Sub

    ''' <summary>
    ''' Prefers the user-chosen map and falls back to DefaultTaskInboxMap. If neither is set, it
    ''' shows a message and returns "", which callers treat as no map.
    ''' </summary>
    Public Function f_GetDefaultTargetMap() As String

        'Retrieve the Registry Key to get the Default Task Inbox Map
        Dim strRegistryPath As String = "HKEY_CURRENT_USER\Software\Norritro\TaskQ\Settings"
        Dim strDefaultTaskInboxMap As String = ""
        ' CStr(Nothing) is "", so a missing value and an empty string both fall through to the
        ' next choice.
        If CStr(My.Computer.Registry.GetValue(strRegistryPath, "UserDefinedDefaultTaskInboxMap", Nothing)) <> "" Then
            strDefaultTaskInboxMap = Registry.GetValue(strRegistryPath, "UserDefinedDefaultTaskInboxMap", "").ToString
        ElseIf CStr(My.Computer.Registry.GetValue(strRegistryPath, "DefaultTaskInboxMap", Nothing)) <> "" Then
            strDefaultTaskInboxMap = Registry.GetValue(strRegistryPath, "DefaultTaskInboxMap", "").ToString
        Else
            MsgBox("There is an issue locating the Default Task-Q Inbox Map. Task-Q may not have installed correctly. Please try again and contact support if the problem is not resolved")
        End If
        Return strDefaultTaskInboxMap
    End Function
End Class
