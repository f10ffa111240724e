' Shows the user's options, read from the current user's registry settings key when the form is
' built, and writes each option back as soon as its control changes, so there is no separate save
' step. The two startup check boxes are kept mutually exclusive, and each one adds or removes the
' program's entry under the Windows Run key. The three hotkey combo boxes are checked against each
' other so that no two share a key; on a clash a box falls back to the value it had when the form
' opened. The default map's FileInfo is shared by the constructor, the browse button and the hover
' tooltip. Hotkeys are registered again only when Close is clicked.
Imports System.Xml
Imports System.IO
Imports Microsoft.Win32
Imports Syncfusion.Windows.Forms

Public Class F_Settings
    ''' <summary>
    ''' Stays Nothing until a default map is loaded or browsed, which is why the hover handler tests
    ''' it first.
    ''' </summary>
    Dim fi_DefaultMap As FileInfo
    ''' <summary>
    ''' Set only in the constructor, so a clash reverts a box to its value when the form opened, not
    ''' to the last valid choice.
    ''' </summary>
    Dim cbShowValue, cbHideValue, cbExitValue As String
    Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Me.cbxStartTaskQWithMindManager.Checked = Microsoft.Win32.Registry.GetValue("HKEY_CURRENT_USER\Software\Norritro\TaskQ\Settings", "StartTaskQCaptureWithMindManager", Nothing)
        ' A missing registry value comes back as Nothing and converts to False. The Handles
        ' clauses are already wired, so an assignment that changes a box's state runs its
        ' CheckedChanged handler. Loading can therefore rewrite the settings and the Run key; for
        ' example, a stored 1 for MindManager clears WithWindows and removes the Run entry.
        Me.cbxStartTaskQWithWindows.Checked = Microsoft.Win32.Registry.GetValue("HKEY_CURRENT_USER\Software\Norritro\TaskQ\Settings", "StartTaskQCaptureWithWindows", Nothing)
        Me.cbxCheckTasksWhenMindManagerStarts.Checked = Microsoft.Win32.Registry.GetValue("HKEY_CURRENT_USER\Software\Norritro\TaskQ\Settings", "PurgeTaskQOnMindManagerStart", Nothing)
        Me.cbxMinimize.Checked = Microsoft.Win32.Registry.GetValue("HKEY_CURRENT_USER\Software\Norritro\TaskQ\Settings", "StartTaskQMinimized", Nothing)
        ' The full path is kept for the hover tooltip, while the box shows only the file name.
        ' With no default map stored the box stays empty, as f_GetDefaultTargetMap has said why.
        Dim strDefaultMap As String = M_Main.f_GetDefaultTargetMap()
        If strDefaultMap <> "" Then
            fi_DefaultMap = New FileInfo(strDefaultMap)
            Me.txtDefaultMap.Text = fi_DefaultMap.Name
        End If
        ' A missing hotkey value leaves the box's text empty, and that empty text is what a later
        ' clash falls back to.
        Me.cbShow.Text = Microsoft.Win32.Registry.GetValue("HKEY_CURRENT_USER\Software\Norritro\TaskQ\Settings", "strHotKeyOpen", Nothing)
        cbShowValue = Me.cbShow.Text
        Me.cbHide.Text = Microsoft.Win32.Registry.GetValue("HKEY_CURRENT_USER\Software\Norritro\TaskQ\Settings", "strHotKeyHide", Nothing)
        cbHideValue = Me.cbHide.Text
        Me.cbExit.Text = Microsoft.Win32.Registry.GetValue("HKEY_CURRENT_USER\Software\Norritro\TaskQ\Settings", "strHotKeyClose", Nothing)
        cbExitValue = Me.cbExit.Text

    End Sub
    Private Sub cbxStartTaskQWithMindManager_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbxStartTaskQWithMindManager.CheckedChanged
        ' Changing the other box runs its handler, which comes back here without firing again
        ' because this box already has the state it sets. Both flags are written twice with the
        ' same result, and exactly one box ends up checked. Unchecking one box checks the other.
        If cbxStartTaskQWithMindManager.Checked Then
            cbxStartTaskQWithWindows.Checked = False
            ' The Integer values are stored as DWORDs.
            My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Norritro\TaskQ\Settings", "StartTaskQCaptureWithMindManager", 1, Microsoft.Win32.RegistryValueKind.DWord)
            My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Norritro\TaskQ\Settings", "StartTaskQCaptureWithWindows", 0, Microsoft.Win32.RegistryValueKind.DWord)
            ' Opened writable with the second argument, because the entry is deleted or set
            ' through this key.
            Using keyRun As RegistryKey = My.Computer.Registry.CurrentUser.OpenSubKey("SOFTWARE\Microsoft\Windows\CurrentVersion\Run", True)
                ' With False, no error is raised when there is no Run entry.
                keyRun.DeleteValue(Application.ProductName, False)
            End Using
        ElseIf Not cbxStartTaskQWithMindManager.Checked Then
            cbxStartTaskQWithWindows.Checked = True
            My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Norritro\TaskQ\Settings", "StartTaskQCaptureWithWindows", 1, Microsoft.Win32.RegistryValueKind.DWord)
            My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Norritro\TaskQ\Settings", "StartTaskQCaptureWithMindManager", 0, Microsoft.Win32.RegistryValueKind.DWord)
            Using keyRun As RegistryKey = My.Computer.Registry.CurrentUser.OpenSubKey("SOFTWARE\Microsoft\Windows\CurrentVersion\Run", True)
                ' The Run entry is named after the product and points at the running executable,
                ' so Windows starts this same file at logon.
                keyRun.SetValue(Application.ProductName, Application.ExecutablePath)
            End Using
        End If

    End Sub

    Private Sub cbxStartTaskQWithWindows_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbxStartTaskQWithWindows.CheckedChanged
        If cbxStartTaskQWithWindows.Checked Then
            cbxStartTaskQWithMindManager.Checked = False
            My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Norritro\TaskQ\Settings", "StartTaskQCaptureWithMindManager", 0, Microsoft.Win32.RegistryValueKind.DWord)
            My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Norritro\TaskQ\Settings", "StartTaskQCaptureWithWindows", 1, Microsoft.Win32.RegistryValueKind.DWord)
            Using keyRun As RegistryKey = My.Computer.Registry.CurrentUser.OpenSubKey("SOFTWARE\Microsoft\Windows\CurrentVersion\Run", True)
                keyRun.SetValue(Application.ProductName, Application.ExecutablePath)
            End Using
        ElseIf Not cbxStartTaskQWithWindows.Checked Then
            cbxStartTaskQWithMindManager.Checked = True
            My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Norritro\TaskQ\Settings", "StartTaskQCaptureWithWindows", 0, Microsoft.Win32.RegistryValueKind.DWord)
            My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Norritro\TaskQ\Settings", "StartTaskQCaptureWithMindManager", 1, Microsoft.Win32.RegistryValueKind.DWord)
            Using keyRun As RegistryKey = My.Computer.Registry.CurrentUser.OpenSubKey("SOFTWARE\Microsoft\Windows\CurrentVersion\Run", True)
                keyRun.DeleteValue(Application.ProductName, False)
            End Using
        End If

    End Sub

    Private Sub cbxCheckTasksWhenMindManagerStarts_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbxCheckTasksWhenMindManagerStarts.CheckedChanged
        If cbxCheckTasksWhenMindManagerStarts.Checked Then
            ' An Integer passed without a kind is stored as a DWORD, which matches the values the
            ' startup handlers write.
            Registry.SetValue("HKEY_CURRENT_USER\Software\Norritro\TaskQ\Settings", "PurgeTaskQOnMindManagerStart", 1)
        ElseIf Not cbxCheckTasksWhenMindManagerStarts.Checked Then
            Registry.SetValue("HKEY_CURRENT_USER\Software\Norritro\TaskQ\Settings", "PurgeTaskQOnMindManagerStart", 0)
        End If
    End Sub

    Private Sub llClearTaskQ_LinkClicked(sender As System.Object, e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles llClearTaskQ.LinkClicked
        Dim doc As XmlDocument = New XmlDocument
        Try
            ' A missing or malformed queue file is reported by the Catch too.
            doc.Load(M_Main.strFileXmlTaskQueueList)

            ' Matches only a root element named MyTasks. If it is absent, node is Nothing and
            ' RemoveAll throws, which the Catch reports.
            Dim node As XmlNode = doc.SelectSingleNode("MyTasks")
            ' Removes every child and attribute but keeps the empty MyTasks element, so the file
            ' still loads afterwards.
            node.RemoveAll()
            doc.Save(M_Main.strFileXmlTaskQueueList)
        Catch myError As Exception
            MsgBox(myError.Message)
            ' Leaving here skips the success message when clearing failed.
            Exit Sub
        End Try
        MsgBox("Task-Q cleared!", MsgBoxStyle.Information, "Task-Q Cleared")

    End Sub


    Private Sub btnBrowse_Click(sender As System.Object, e As System.EventArgs) Handles btnBrowse.Click
        Dim fileDlg As New OpenFileDialog
        Dim myKey As String = "HKEY_CURRENT_USER\Software\Norritro\TaskQ\Settings"

        ' On Cancel, the previous map, text box and registry value are left unchanged.
        If fileDlg.ShowDialog = Windows.Forms.DialogResult.OK Then
            fi_DefaultMap = New FileInfo(fileDlg.FileName)
            txtDefaultMap.Text = fi_DefaultMap.Name
            ' The full path is stored while the box shows only the name; the tooltip reads the
            ' path back from fi_DefaultMap.
            My.Computer.Registry.SetValue(myKey, "UserDefinedDefaultTaskInboxMap", fi_DefaultMap.FullName, Microsoft.Win32.RegistryValueKind.String)
        End If
    End Sub

    Private Sub txtDefaultMap_MouseHover(sender As System.Object, e As System.EventArgs) Handles txtDefaultMap.MouseHover
        If fi_DefaultMap IsNot Nothing Then ToolTip1.Show(fi_DefaultMap.FullName, txtDefaultMap)
    End Sub

    Private Sub cbShow_SelectedValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbShow.SelectedValueChanged
        ' For example, with Show set to F9 and F9 already chosen for Hide, Show returns to its
        ' opening value. The registry is written either way, so the reverted value is saved.
        If cbShow.Text = cbHide.Text Or cbShow.Text = cbExit.Text Then
            cbShow.Text = cbShowValue
        End If
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Norritro\TaskQ\Settings", "strHotKeyOpen", cbShow.Text, Microsoft.Win32.RegistryValueKind.String)
    End Sub

    Private Sub cbHide_SelectedValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbHide.SelectedValueChanged
        ' Same clash rule as Show, checked against the Show and Exit boxes.
        If cbHide.Text = cbShow.Text Or cbHide.Text = cbExit.Text Then
            cbHide.Text = cbHideValue
        End If
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Norritro\TaskQ\Settings", "strHotKeyHide", cbHide.Text, Microsoft.Win32.RegistryValueKind.String)
    End Sub

    Private Sub cbExit_SelectedValueChanged(sender As System.Object, e As System.EventArgs) Handles cbExit.SelectedValueChanged
        ' Same clash rule, checked against Show and Hide.
        If cbExit.Text = cbShow.Text Or cbExit.Text = cbHide.Text Then
            cbExit.Text = cbExitValue
        End If
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Norritro\TaskQ\Settings", "strHotKeyClose", cbExit.Text, Microsoft.Win32.RegistryValueKind.String)
    End Sub

    Private Sub btnClose_Click(sender As System.Object, e As System.EventArgs) Handles btnClose.Click
        ' The old combinations are released before the current ones are registered, and saved
        ' hotkey changes take effect only through this handler.
        SyraRia.F_App.UnRegisterHotKeys()
        SyraRia.F_App.RegisterHotKeys()
    End Sub

    Private Sub cbxMinimize_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles cbxMinimize.CheckedChanged
        ' Saved as a DWORD in the same way as the purge flag.
        If cbxMinimize.Checked Then
            Registry.SetValue("HKEY_CURRENT_USER\Software\Norritro\TaskQ\Settings", "StartTaskQMinimized", 1)
        ElseIf Not cbxMinimize.Checked Then
            Registry.SetValue("HKEY_CURRENT_USER\Software\Norritro\TaskQ\Settings", "StartTaskQMinimized", 0)
        End If
    End Sub

End Class
