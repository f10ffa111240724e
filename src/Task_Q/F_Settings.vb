' Lets the user view and change per-user startup and queue settings kept under one registry
' Settings key, and clear the task queue file. The constructor reads the stored flags into three
' checkboxes and shows the default map's file name. Each checkbox handler writes its flag back,
' and the two startup handlers also add or remove the program's entry under the Windows Run key.
' Once either startup box is toggled, the two act as a pair: checking one clears the other, and
' clearing one checks the other. The default map path comes from f_GetDefaultTargetMap, which
' prefers a path picked with the browse button over the installed one.
Imports System.Xml
Imports Microsoft.Win32
Public Class F_Settings
    Dim fi_DefaultMap As IO.FileInfo
    Dim cbShowValue As String
    Dim cbHideValue As String
    Dim cbExitValue As String

    Public Sub New()
        InitializeComponent()
        ' A missing value comes back as Nothing, which converts to False. The Handles clauses are
        ' already wired by InitializeComponent, so a value that changes a box here runs its
        ' CheckedChanged handler. That means loading the form can rewrite the flags and the Run
        ' entry.
        cbxStartTaskQWithMindManager.Checked = Registry.GetValue("HKEY_CURRENT_USER\Software\Norritro\TaskQ\Settings", "StartTaskQCaptureWithMindManager", Nothing)
        cbxStartTaskQWithWindows.Checked = Registry.GetValue("HKEY_CURRENT_USER\Software\Norritro\TaskQ\Settings", "StartTaskQCaptureWithWindows", Nothing)
        cbxCheckTasksWhenMindManagerStarts.Checked = Registry.GetValue("HKEY_CURRENT_USER\Software\Norritro\TaskQ\Settings", "PurgeTaskQOnMindManagerStart", Nothing)
        ' With no default map stored the box stays empty, as f_GetDefaultTargetMap has said why.
        Dim strDefaultMap As String = f_GetDefaultTargetMap()
        If strDefaultMap <> "" Then
            ' Kept in a field so the hover tooltip can show the full path while the text box shows
            ' only the name.
            fi_DefaultMap = New IO.FileInfo(strDefaultMap)
            txtDefaultMap.Text = fi_DefaultMap.Name
        End If
    End Sub

    Private Sub cbxStartTaskQWithMindManager_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbxStartTaskQWithMindManager.CheckedChanged

        ' Changing the other box re-enters its handler, which writes the same final flags and Run
        ' entry before control returns here. For example, checking this box clears the Windows
        ' box. Its handler sets this box (already checked, so no event fires), writes Windows 0
        ' and this flag 1, and deletes the Run value. The lines below then repeat those writes.
        If cbxStartTaskQWithMindManager.Checked = True Then

            cbxStartTaskQWithWindows.Checked = False

            My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Norritro\TaskQ\Settings", "StartTaskQCaptureWithMindManager", 1)
            My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Norritro\TaskQ\Settings", "StartTaskQCaptureWithWindows", 0)
            Using keyRun As RegistryKey = My.Computer.Registry.CurrentUser.OpenSubKey("SOFTWARE\Microsoft\Windows\CurrentVersion\Run", True)
                ' Passing False makes the delete do nothing when the Run entry is already absent,
                ' instead of throwing.
                keyRun.DeleteValue(Application.ProductName, False)
            End Using

        ElseIf cbxStartTaskQWithMindManager.Checked = False Then

            cbxStartTaskQWithWindows.Checked = True

            My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Norritro\TaskQ\Settings", "StartTaskQCaptureWithWindows", 1)
            My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Norritro\TaskQ\Settings", "StartTaskQCaptureWithMindManager", 0)
            Using keyRun As RegistryKey = My.Computer.Registry.CurrentUser.OpenSubKey("SOFTWARE\Microsoft\Windows\CurrentVersion\Run", True)
                ' The Run value holds the current executable path, so Windows starts this program
                ' when the user logs on.
                keyRun.SetValue(Application.ProductName, Application.ExecutablePath)
            End Using

        End If
    End Sub

    ''' <summary>
    ''' This handler mirrors the one above with the roles swapped. It writes the two flags in the
    ''' opposite order but leaves the same values.
    ''' </summary>
    Private Sub cbxStartTaskQWithWindows_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbxStartTaskQWithWindows.CheckedChanged

        If cbxStartTaskQWithWindows.Checked = True Then

            cbxStartTaskQWithMindManager.Checked = False

            My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Norritro\TaskQ\Settings", "StartTaskQCaptureWithMindManager", 0)
            My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Norritro\TaskQ\Settings", "StartTaskQCaptureWithWindows", 1)
            Using keyRun As RegistryKey = My.Computer.Registry.CurrentUser.OpenSubKey("SOFTWARE\Microsoft\Windows\CurrentVersion\Run", True)
                keyRun.SetValue(Application.ProductName, Application.ExecutablePath)
            End Using

        ElseIf cbxStartTaskQWithWindows.Checked = False Then

            cbxStartTaskQWithMindManager.Checked = True

            My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Norritro\TaskQ\Settings", "StartTaskQCaptureWithWindows", 0)
            My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Norritro\TaskQ\Settings", "StartTaskQCaptureWithMindManager", 1)
            Using keyRun As RegistryKey = My.Computer.Registry.CurrentUser.OpenSubKey("SOFTWARE\Microsoft\Windows\CurrentVersion\Run", True)
                keyRun.DeleteValue(Application.ProductName, False)
            End Using
        End If
    End Sub

    Private Sub cbxCheckTasksWhenMindManagerStarts_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbxCheckTasksWhenMindManagerStarts.CheckedChanged

        If cbxCheckTasksWhenMindManagerStarts.Checked = True Then
            ' Stored as 1 or 0, which the constructor converts back into the checked state.
            Registry.SetValue("HKEY_CURRENT_USER\Software\Norritro\TaskQ\Settings", "PurgeTaskQOnMindManagerStart", 1)
        ElseIf cbxCheckTasksWhenMindManagerStarts.Checked = False Then
            Registry.SetValue("HKEY_CURRENT_USER\Software\Norritro\TaskQ\Settings", "PurgeTaskQOnMindManagerStart", 0)
        End If
    End Sub


    Private Sub llClearTaskQ_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles llClearTaskQ.LinkClicked
        Dim xdoc As New XmlDocument
        Try
            ' A missing or malformed queue file is reported by the Catch too.
            xdoc.Load(Connect.strFileXmlTaskQueueList)

            Dim xRoot As XmlNode
            ' If the root element is not named MyTasks, this returns Nothing and RemoveAll below
            ' throws into the Catch.
            xRoot = xdoc.SelectSingleNode("MyTasks")

            ' RemoveAll drops every child and attribute of the root but keeps the root element, so
            ' the saved file holds an empty MyTasks element.
            xRoot.RemoveAll()
            xdoc.Save(Connect.strFileXmlTaskQueueList)
        Catch ex As Exception
            MsgBox(ex.Message)
            ' Leaving here keeps the success message from showing after a failure.
            Exit Sub
        End Try

        MsgBox("Task-Q cleared!", MsgBoxStyle.Information, "Task-Q Cleared")
    End Sub

    Private Sub btnBrowse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBrowse.Click
        Dim fdlg As New OpenFileDialog
        Dim myRegKey As String = "HKEY_CURRENT_USER\Software\Norritro\TaskQ\Settings"

        If fdlg.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
            fi_DefaultMap = New IO.FileInfo(fdlg.FileName)
            txtDefaultMap.Text = fi_DefaultMap.Name

            ' Written as a string under the user-defined name, which f_GetDefaultTargetMap checks
            ' before the installed default. This choice therefore overrides the installed default
            ' from then on.
            My.Computer.Registry.SetValue(myRegKey, "UserDefinedDefaultTaskInboxMap", fi_DefaultMap.FullName, Microsoft.Win32.RegistryValueKind.String)
        End If

    End Sub

    Private Sub txtDefaultMap_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDefaultMap.MouseHover
        ' The field stays Nothing when no map was found at load and none has been browsed since.
        If fi_DefaultMap IsNot Nothing Then ToolTip1.Show(fi_DefaultMap.FullName, txtDefaultMap)
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
    End Sub

    ''' <summary>
    ''' Returns the full path of the map to use, or an empty string after warning the user when
    ''' neither registry value is set.
    ''' </summary>
    Function f_GetDefaultTargetMap() As String
        Dim myRegKey As String = "HKEY_CURRENT_USER\Software\Norritro\TaskQ\Settings"
        Dim defaultMap As String = ""

        ' CStr turns a missing value (Nothing) into an empty string, so a missing value and an
        ' empty value both fall through to the next check.
        If CStr(My.Computer.Registry.GetValue(myRegKey, "UserDefinedDefaultTaskInboxMap", Nothing)) <> "" Then
            defaultMap = Registry.GetValue(myRegKey, "UserDefinedDefaultTaskInboxMap", "").ToString
        ElseIf CStr(My.Computer.Registry.GetValue(myRegKey, "DefaultTaskInboxMap", Nothing)) <> "" Then
            defaultMap = Registry.GetValue(myRegKey, "DefaultTaskInboxMap", "").ToString
        Else
            MsgBox("There is an issue locating the Default Task-Q Inbox Map. Task-Q may not have installed correctly. Please try again and contact support if the problem is not resolved")
        End If

        Return defaultMap
    End Function

End Class
