''' <summary>
''' Collects one task's details from the user and appends them as a Task element to the task queue
''' XML file. Each control's change handler copies its value into a shared field of M_Main, and the
''' six flags record which optional fields the user touched. btnSend_Click reads those fields and
''' flags, writes "null" for untouched ones, then clears the shared state. A second XML file lists
''' target maps for cboTargetMap, and the add and remove buttons edit it and reload the list. A tree
''' view lists the map-part folder one level at a time, and the selected node sets the task's map
''' part.
''' </summary>
Public Class F_Advanced

    ''' <summary>
    ''' btnSend_Click writes "null" for any field whose flag is still False. The constructor resets
    ''' each flag right after setting its control, because that setting raises the control's change
    ''' handler, which sets the flag True.
    ''' </summary>
    Private boolPriorityChanged As Boolean = False
    Private boolProgressChanged As Boolean = False
    Private boolDurationUnitChanged As Boolean = False
    Private boolDurationValueChanged As Boolean = False
    Private boolMilestoneChanged As Boolean = False
    Private boolResourceChanged As Boolean = False

    ' Screen position used to place the Settings form
    Public Shared FormScreenPosition As Point

    ' Declare a structure for the rectangle windows location
    Public Structure RECT
        ''' <summary>
        ''' Field order must stay left, top, right, bottom, because GetWindowRect fills this
        ''' structure by reference in that layout.
        ''' </summary>
        Public Left As Integer
        Public Top As Integer
        Public Right As Integer
        Public Bottom As Integer
    End Structure

    ' Grab Procedure from the Windows API
    Public Declare Function GetWindowRect Lib "user32" (ByVal hWnd As IntPtr, ByRef lpRect As RECT) As Boolean

    ''' <summary>
    ''' llSettings_LinkClicked fills both shared values just before placing the settings form.
    ''' </summary>
    Public Shared PtrCaptureForm As IntPtr
    Public Shared _rect As RECT


    Public Sub New()

        InitializeComponent()

        ' Setting SelectedIndex raises cboPriority_SelectedIndexChanged, which stores the text in
        ' M_Main and sets the flag, so the next line clears it and the default counts as
        ' unchanged.
        Me.cboPriority.SelectedIndex = 0
        Me.boolPriorityChanged = False

        Me.cboProgress.SelectedIndex = 0
        Me.boolProgressChanged = False

        ' The date type has no flag: its handler stores the text and disables dtpDate only for
        ' "None", and btnSend_Click always writes DateType and Date.
        Me.cboDateType.SelectedIndex = 0
        ' The short date string converts back to a Date at midnight of today. If that differs from
        ' the current value, dtpDate_ValueChanged stores it in M_Main.
        Me.dtpDate.Value = Date.Now.ToShortDateString
        Me.nudDuration.Value = 0
        Me.boolDurationValueChanged = False
        Me.cboDurationUnit.SelectedIndex = 0
        Me.boolDurationUnitChanged = False

        Me.cbxMilestone.Checked = False
        Me.boolMilestoneChanged = False

        Me.txtResources.Text = String.Empty
        Me.boolResourceChanged = False

        ' Whatever description M_Main holds is shown, and txtTaskName_TextChanged writes any edit
        ' back and enables btnSend only for non-empty text.
        Me.txtTaskName.Text = M_Main.strTaskDescription
        ' The Integer count is converted implicitly to the label's text.
        Me.lblWaitingTasks.Text = CountTasks()

        ' Check Clipboard contents and allow relevant end comboBoxes depending on Clipboard contents

        Dim strClipboard As String = Windows.Forms.Clipboard.GetText

        ' if string is not empty
        If strClipboard.Length > 0 Then
            ' if string starts with a 'http' marker
            If strClipboard.ToLower.StartsWith("http") Or strClipboard.ToLower.StartsWith("https") Or strClipboard.ToLower.StartsWith("ftp") Or strClipboard.ToLower.StartsWith("mailto") Or strClipboard.ToLower.StartsWith("www") Then
                ' Text beginning with http, ftp, mailto or www, compared in lower case, may only
                ' be sent as a hyperlink. Both boxes start unchecked, so nothing from the
                ' clipboard is sent unless the user opts in.
                Me.cbxSendNotes.Enabled = False
                Me.cbxSendNotes.Checked = False
                Me.cbxSendHyperlink.Enabled = True
                Me.cbxSendHyperlink.Checked = False
                Me.llNotesPreview.Enabled = True
                Me.llClearClipboard.Enabled = True
            Else
                ' it is text, so send it to the notes
                Me.cbxSendNotes.Enabled = True
                Me.cbxSendNotes.Checked = False
                Me.cbxSendHyperlink.Enabled = False
                Me.cbxSendHyperlink.Checked = False
                Me.llNotesPreview.Enabled = True
                Me.llClearClipboard.Enabled = True
            End If
        Else
            ' With no clipboard text there is nothing to send, preview or clear, so all four
            ' clipboard controls are disabled.
            Me.cbxSendNotes.Enabled = False
            Me.cbxSendNotes.Checked = False
            Me.cbxSendHyperlink.Enabled = False
            Me.cbxSendHyperlink.Checked = False
            Me.llNotesPreview.Enabled = False
            Me.llClearClipboard.Enabled = False
        End If

        ' This fills cboTargetMap and sets M_Main.strPathTargetMap from the entry marked Default.
        Me.InitialiseTargetMapList()

        ' This runs after the list load, so this name overrides the combo text chosen from the
        ' Default attribute. FileInfo.Name is the file name without its folder. With no default
        ' map stored the list's choice stays, as f_GetDefaultTargetMap has said why.
        Dim strDefaultMap As String = M_Main.f_GetDefaultTargetMap
        If strDefaultMap <> "" Then
            Dim pInfo As New System.IO.FileInfo(strDefaultMap)
            Me.cboTargetMap.Text = pInfo.Name
        End If
  
    End Sub

    ''' <summary>
    ''' Clears the combo and refills it from the children of the TargetMaps root. Each child needs
    ''' FileName, Default and FilePath attributes, or .Value throws, the message box shows the error
    ''' and the items added so far stay. When several entries have Default "True" (case-sensitive),
    ''' the last one sets both the combo text and the path.
    ''' </summary>
    Private Sub InitialiseTargetMapList()

        Me.cboTargetMap.Items.Clear()

        Try

            Dim doc As New System.Xml.XmlDocument
            ' With no resolver the document does not fetch external resources such as DTDs. Each
            ' XML load in this form does the same.
            doc.XmlResolver = Nothing
            doc.Load(M_Main.strFileXmlTargetMapList)

            ' Without a TargetMaps root, node is Nothing and the loop throws, which the Catch
            ' reports.
            Dim node As Xml.XmlNode = doc.SelectSingleNode("TargetMaps")

            For Each item As Xml.XmlNode In node
                Me.cboTargetMap.Items.Add(item.Attributes("FileName").Value)
                If item.Attributes("Default").Value = "True" Then
                    Me.cboTargetMap.Text = item.Attributes("FileName").Value
                    M_Main.strPathTargetMap = item.Attributes("FilePath").Value
                End If
            Next

        Catch ex As Exception

            MsgBox(ex.ToString)

        End Try

    End Sub

    ''' <summary>
    ''' The send button is only usable while a task name exists.
    ''' </summary>
    Private Sub txtTaskName_TextChanged(sender As Object, e As EventArgs) Handles txtTaskName.TextChanged

        If Me.txtTaskName.Text.Length > 0 Then
            Me.btnSend.Enabled = True
        Else
            Me.btnSend.Enabled = False
        End If

        M_Main.strTaskDescription = Me.txtTaskName.Text

    End Sub

    ''' <summary>
    ''' This and the following handlers copy the control's value into the matching M_Main field.
    ''' Where a flag exists they set it, so btnSend_Click writes the value instead of "null".
    ''' </summary>
    Private Sub cboPriority_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboPriority.SelectedIndexChanged

        M_Main.strTaskPriority = Me.cboPriority.Text
        Me.boolPriorityChanged = True

    End Sub

    Private Sub cboProgress_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboProgress.SelectedIndexChanged

        M_Main.strTaskProgress = Me.cboProgress.Text
        Me.boolProgressChanged = True

    End Sub

    Private Sub cboDateType_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboDateType.SelectedIndexChanged

        ' Only the literal "None" disables the date picker.
        M_Main.strTaskDateType = Me.cboDateType.Text

        If M_Main.strTaskDateType = "None" Then
            Me.dtpDate.Enabled = False
        Else
            Me.dtpDate.Enabled = True
        End If

    End Sub

    Private Sub dtpDate_ValueChanged(sender As Object, e As EventArgs) Handles dtpDate.ValueChanged
        ' Stored as a short date string in the current culture's format, which btnSend_Click
        ' writes as the Date attribute.
        M_Main.datTaskDate = Me.dtpDate.Value.ToShortDateString
    End Sub

    Private Sub nudDuration_ValueChanged(sender As Object, e As EventArgs) Handles nudDuration.ValueChanged
        M_Main.intTaskDuration = Me.nudDuration.Value
        Me.boolDurationValueChanged = True
    End Sub

    Private Sub cboDurationUnit_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboDurationUnit.SelectedIndexChanged
        M_Main.strTaskDurationUnit = Me.cboDurationUnit.Text
        Me.boolDurationUnitChanged = True
    End Sub

    Private Sub cbxMilestone_CheckedChanged(sender As Object, e As EventArgs) Handles cbxMilestone.CheckedChanged
        M_Main.boolTaskMilestone = Me.cbxMilestone.Checked
        Me.boolMilestoneChanged = True
    End Sub

    Private Sub txtResources_TextChanged(sender As Object, e As EventArgs) Handles txtResources.TextChanged
        M_Main.strTaskResources = Me.txtResources.Text
        Me.boolResourceChanged = True
    End Sub

    ''' <summary>
    ''' The hover shows the full path of the current target map, since the combo shows only the file
    ''' name.
    ''' </summary>
    Private Sub cboTargetMap_MouseHover(sender As Object, e As EventArgs) Handles cboTargetMap.MouseHover
        Me.ToolTip1.Show(M_Main.strPathTargetMap, Me.cboTargetMap)
    End Sub
    ''' <summary>
    ''' These two shared flags decide in btnSend_Click whether clipboard text goes into Notes or
    ''' Url.
    ''' </summary>
    Private Sub cbxSendNotes_CheckedChanged(sender As Object, e As EventArgs) Handles cbxSendNotes.CheckedChanged
        M_Main.boolClipboardNotes = Me.cbxSendNotes.Checked
    End Sub
    Private Sub cbxSendHyperlink_CheckedChanged(sender As Object, e As EventArgs) Handles cbxSendHyperlink.CheckedChanged
        M_Main.boolClipboardHyperlink = Me.cbxSendHyperlink.Checked
    End Sub

    ''' <summary>
    ''' The root node's Tag holds the map-part folder path. Fill adds its subfolders with
    ''' placeholder children, and the loop below adds the root's own files.
    ''' </summary>
    Private Sub F_Advanced_Load(sender As Object, e As EventArgs) Handles Me.Load

        Dim root As New TreeNode("Map Parts")
        root.Tag = F_MindManagerMapPartPath()
        TreeView1.Nodes.Add(root)

        ' build a tree for the root node
        Fill(root)

        ' Fill lists only subfolders, so the root's files are added here, as
        ' TreeView1_BeforeExpand does for deeper levels; files end up after folders.
        Dim di As New System.IO.DirectoryInfo(F_MindManagerMapPartPath())
        ' add a default "branch" node 

        For Each diA As System.IO.FileInfo In di.GetFiles()
            Dim newNode As New TreeNode(diA.Name)
            newNode.Tag = diA.FullName
            newNode.ImageIndex = 1
            root.Nodes.Add(newNode)
        Next

        ' The root's first child is a real folder or file, not "*", so BeforeExpand leaves these
        ' nodes as they are.
        Me.TreeView1.Nodes(0).Expand()

    End Sub

    ''' <summary>
    ''' Lets the user pick a .mmap file, makes it the current target map in M_Main, and appends it
    ''' to the list with Default "False" unless an entry with the same FilePath already exists.
    ''' </summary>
    Private Sub pbAddTargetMap_Click(sender As Object, e As EventArgs) Handles pbAddTargetMap.Click

        Dim OFD As New System.Windows.Forms.OpenFileDialog

        OFD.Title = "Select New Target Map"
        OFD.Filter = "Map Files|*.mmap"

        If OFD.ShowDialog() = Windows.Forms.DialogResult.OK Then

            Dim pInfo As New System.IO.FileInfo(OFD.FileName)
            M_Main.strPathTargetMap = pInfo.FullName
            M_Main.strNameTargetMap = pInfo.Name

            Me.cboTargetMap.Text = M_Main.strNameTargetMap

            Try
                Dim doc As New System.Xml.XmlDocument
                doc.XmlResolver = Nothing
                doc.Load(M_Main.strFileXmlTargetMapList)

                Dim NewTargetMap As Xml.XmlElement
                ' Each entry element is named "TargetMaps", the same as the root;
                ' InitialiseTargetMapList reads every child whatever its name.
                NewTargetMap = doc.CreateElement("TargetMaps")

                Dim ListContainsItem As Boolean = False

                Dim node As Xml.XmlNode = doc.SelectSingleNode("TargetMaps")

                For Each item As Xml.XmlNode In node
                    ' Duplicates are found by an exact string compare of the full path.
                    If (item.Attributes("FilePath").Value) = M_Main.strPathTargetMap Then
                        ListContainsItem = True
                        Exit For
                    End If
                Next

                If ListContainsItem Then
                    MsgBox("This file already exists in the Target Map List", MsgBoxStyle.Information, "Target Map Already Listed")
                Else
                    ' Name and FileName both get the bare file name. pbRemoveTargetMap_Click
                    ' matches on Name, and the other lookups match on FileName.
                    NewTargetMap.SetAttribute("Name", M_Main.strNameTargetMap)
                    NewTargetMap.SetAttribute("FileName", M_Main.strNameTargetMap)
                    NewTargetMap.SetAttribute("Default", "False")
                    NewTargetMap.SetAttribute("FilePath", M_Main.strPathTargetMap)

                    doc.DocumentElement.AppendChild(NewTargetMap)
                    doc.Save(M_Main.strFileXmlTargetMapList)
                End If

            Catch ex As Exception
                ' On failure the method returns before reloading, so the combo keeps the chosen
                ' name.
                MsgBox(ex.ToString)
                OFD.Dispose()
                Return
            End Try
            OFD.Dispose()
        Else
            OFD.Dispose()
        End If

        ' The list reloads even when the file dialog was cancelled. The reload shows the default
        ' map, so a map just chosen is shown and used again.
        Me.InitialiseTargetMapList()
        ' The reload resets the combo text and path to the Default entry, so these lines restore
        ' the chosen file. FileName is empty after a cancel, which leaves the default in place.
        If OFD.FileName <> "" Then
            Me.cboTargetMap.Text = M_Main.strNameTargetMap
            M_Main.strPathTargetMap = New System.IO.FileInfo(OFD.FileName).FullName
        End If

    End Sub

    ''' <summary>
    ''' Builds one Task element from the M_Main fields and appends it to the queue file. Only after
    ''' a successful save does it refresh the title count and clear the shared variables. On an
    ''' error it returns with everything kept, so the user can send again.
    ''' </summary>
    Private Sub btnSend_Click(sender As Object, e As EventArgs) Handles btnSend.Click

        Try

            Dim doc As New System.Xml.XmlDocument
            doc.XmlResolver = Nothing
            doc.Load(M_Main.strFileXmlTaskQueueList)

            Dim NewTask As Xml.XmlElement

            NewTask = doc.CreateElement("Task")

            ' Date.Now is converted implicitly to a string in the current culture's format.
            NewTask.SetAttribute("DateRecorded", Date.Now)
            NewTask.SetAttribute("Description", M_Main.strTaskDescription)

            If Me.boolPriorityChanged Then
                NewTask.SetAttribute("Priority", M_Main.strTaskPriority)
            Else
                NewTask.SetAttribute("Priority", "null")
            End If

            If Me.boolProgressChanged Then
                NewTask.SetAttribute("Progress", M_Main.strTaskProgress)
            Else
                NewTask.SetAttribute("Progress", "null")
            End If

            ' Date holds whatever dtpDate_ValueChanged last stored, even when DateType is "None".
            NewTask.SetAttribute("DateType", M_Main.strTaskDateType)
            NewTask.SetAttribute("Date", M_Main.datTaskDate)

            If Me.boolDurationValueChanged Then
                NewTask.SetAttribute("Duration", M_Main.intTaskDuration)
            Else
                NewTask.SetAttribute("Duration", "null")
            End If

            If Me.boolDurationUnitChanged Then
                NewTask.SetAttribute("DurationUnit", M_Main.strTaskDurationUnit)
            Else
                NewTask.SetAttribute("DurationUnit", "null")
            End If

            If Me.boolMilestoneChanged Then
                NewTask.SetAttribute("Milestone", M_Main.boolTaskMilestone)
            Else
                NewTask.SetAttribute("Milestone", "null")
            End If

            If Me.boolResourceChanged Then
                NewTask.SetAttribute("Resources", M_Main.strTaskResources)
            Else
                NewTask.SetAttribute("Resources", "null")
            End If

            ' Get current contents of clipboard, if any.
            Dim strClipBoardText As String = String.Empty
            strClipBoardText = Windows.Forms.Clipboard.GetText

            If strClipBoardText.Length > 0 Then
                If M_Main.boolClipboardHyperlink Then
                    If strClipBoardText.ToLower.StartsWith("www.") Or strClipBoardText.ToLower.StartsWith("http://") Or strClipBoardText.ToLower.StartsWith("https://") Or strClipBoardText.ToLower.StartsWith("ftp") Or strClipBoardText.ToLower.StartsWith("mailto") Then
                        NewTask.SetAttribute("Url", strClipBoardText)
                    End If
                Else
                    NewTask.SetAttribute("Url", "")
                End If
                If M_Main.boolClipboardNotes Then
                    NewTask.SetAttribute("Notes", strClipBoardText)
                Else
                    NewTask.SetAttribute("Notes", "")
                End If
            Else
                NewTask.SetAttribute("Url", "")
                NewTask.SetAttribute("Notes", "")
            End If

            ' The path comes from the target map list or the add button, and the map part comes
            ' from the tree selection.
            NewTask.SetAttribute("TargetMapPath", M_Main.strPathTargetMap)
            NewTask.SetAttribute("TaskMapPart", M_Main.strNameTaskMapPart)

            doc.DocumentElement.AppendChild(NewTask)
            doc.Save(M_Main.strFileXmlTaskQueueList)

        Catch ex As Exception
            MsgBox(ex.ToString)
            Return
        End Try

        ' CountTasks rereads the saved file, so the title includes the task just added.
        Me.Text = "Task-Q | " & "Ver. " & M_CheckForUpdates.Version() & " | Waiting: " & CountTasks()

        M_Main.ClearVariables()

    End Sub

    ' This method begins the sampling and walking
    ' of the specified directory name.
    Private Sub Fill(ByVal dirNode As TreeNode)

        ' Tag holds a folder path string. Only subfolders are added here, each with a "*" child so
        ' the tree draws an expand glyph.
        Dim dir As New System.IO.DirectoryInfo(CType(dirNode.Tag, String))

        Try
            ' Add directory nodes to the specified
            ' root node.
            For Each aDir As System.IO.DirectoryInfo In dir.GetDirectories
                Dim newNode As New TreeNode(aDir.Name)
                newNode.Tag = aDir.FullName
                newNode.ImageIndex = 0
                dirNode.Nodes.Add(newNode)

                ' This node has a dummy object,
                ' so it can be expanded.
                newNode.Nodes.Add("*")
            Next
        Catch ex As UnauthorizedAccessException
            ' Ignore folders for which the user has
            ' no access.
        End Try

    End Sub

    ' This method fills the child nodes of the node
    ' being expanded, if the child nodes have not already
    ' been filled.
    Private Sub TreeView1_BeforeExpand(ByVal sender As Object, ByVal e As TreeViewCancelEventArgs) Handles TreeView1.BeforeExpand

        ' A first child named "*" marks a node not yet filled. After filling, the first child is
        ' real, so later expands do not reload.
        If e.Node.Nodes(0).Text = "*" Then

            ' Increase performance by using the
            ' BeginUpdate method. This prevents the TreeView
            ' from repainting every time a node is added.
            Me.TreeView1.BeginUpdate()
            ' The placeholder is removed before Fill adds subfolders; files are then added after
            ' them.
            e.Node.Nodes.Clear()
            Fill(e.Node)

            Dim dir As New System.IO.DirectoryInfo(CType(e.Node.Tag, String))

            Try
                For Each aFile As System.IO.FileInfo In dir.GetFiles()
                    Dim newNode As New TreeNode(aFile.Name)
                    newNode.Tag = aFile.FullName
                    newNode.ImageIndex = 1
                    e.Node.Nodes.Add(newNode)
                Next
            Catch ex As UnauthorizedAccessException
                ' As in Fill, a folder the user has no access to shows no files.
            End Try
            Me.TreeView1.EndUpdate()

        End If

    End Sub

    ''' <summary>
    ''' A Tag path containing ".mmmp" anywhere counts as a map part and becomes the task's map part.
    ''' Any other node restores M_Main.strOriginalMapPart. Image indexes are set to match.
    ''' </summary>
    Private Sub TreeView1_AfterSelect(ByVal sender As Object, ByVal e As TreeViewEventArgs) Handles TreeView1.AfterSelect

        ' If a map part - store the path in M_Main so that it can be used
        ' as the map part of the task

        If e.Node.Tag.ToString.Contains(".mmmp") Then
            e.Node.ImageIndex = 1
            e.Node.SelectedImageIndex = 1
            M_Main.strNameTaskMapPart = e.Node.Tag.ToString
        Else
            e.Node.ImageIndex = 0
            e.Node.SelectedImageIndex = 0
            M_Main.strNameTaskMapPart = M_Main.strOriginalMapPart
        End If

        ' An empty result falls back to the original map part, so the stored name is not left
        ' empty.
        If M_Main.strNameTaskMapPart.Length = 0 Then
            M_Main.strNameTaskMapPart = M_Main.strOriginalMapPart
        End If

    End Sub

    ''' <summary>
    ''' Shows the current clipboard text in a dialog; the result is not used, and both branches
    ''' close and dispose it.
    ''' </summary>
    Private Sub llNotesPreview_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles llNotesPreview.LinkClicked

        Dim frmD As New F_ClipboardPreview

        frmD.TextBox1.Text = Windows.Forms.Clipboard.GetText

        If frmD.ShowDialog() = Windows.Forms.DialogResult.OK Then
            frmD.Close()
            frmD.Dispose()
        Else
            frmD.Close()
            frmD.Dispose()
        End If

    End Sub

    ''' <summary>
    ''' Clearing disables the preview links. The send checkboxes keep their state, but btnSend_Click
    ''' rereads the now empty clipboard and writes empty Url and Notes.
    ''' </summary>
    Private Sub llClearClipboard_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles llClearClipboard.LinkClicked
        My.Computer.Clipboard.Clear()
        Me.llClearClipboard.Enabled = False
        Me.llNotesPreview.Enabled = False
    End Sub
    ''' <summary>
    ''' Removes the entry whose Name matches the combo text. The entry with FileName
    ''' "Task-Q_Inbox.mmap" is kept. The file is saved and the list reloaded whether or not anything
    ''' matched.
    ''' </summary>
    Private Sub pbRemoveTargetMap_Click(sender As Object, e As EventArgs) Handles pbRemoveTargetMap.Click

        Dim doc As New System.Xml.XmlDocument
        doc.XmlResolver = Nothing
        doc.Load(M_Main.strFileXmlTargetMapList)

        Dim node As Xml.XmlNode = doc.SelectSingleNode("TargetMaps")

        For Each item As Xml.XmlNode In node
            If item.Attributes("Name").Value = cboTargetMap.Text Then
                If item.Attributes("FileName").Value = "Task-Q_Inbox.mmap" Then
                    MsgBox("The Task-Q default Map cannot be removed!", MsgBoxStyle.Information, "Task-Q Information")
                Else
                    node.RemoveChild(item)
                    MsgBox("The Target Map has been removed from the list!!", MsgBoxStyle.Information, "Task-Q Information")
                End If
            End If
        Next

        doc.Save(M_Main.strFileXmlTargetMapList)

        Me.InitialiseTargetMapList()

    End Sub

    ''' <summary>
    ''' Places the settings dialog 25 pixels right and down from this form's screen corner; a form
    ''' at (100, 200) gives (125, 225).
    ''' </summary>
    Private Sub llSettings_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles llSettings.LinkClicked

        ' Store handle of this form
        PtrCaptureForm = Me.Handle

        GetWindowRect(PtrCaptureForm, _rect)

        Dim frmF As New F_Settings

        FormScreenPosition = New Point(_rect.Left + 25, _rect.Top + 25)

        frmF.Location = FormScreenPosition

        ' The dialog result is not used; both branches close and dispose the form.
        If frmF.ShowDialog() = DialogResult.OK Then
            frmF.Close()
            frmF.Dispose()
        Else
            frmF.Close()
            frmF.Dispose()
        End If

    End Sub

    ''' <summary>
    ''' Rereads the list on every selection and takes FilePath from the entry whose FileName equals
    ''' the combo text. With no match the previous path stays; with several, the last wins.
    ''' </summary>
    Private Sub cboTargetMap_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboTargetMap.SelectedIndexChanged

        Dim doc As New System.Xml.XmlDocument
        doc.XmlResolver = Nothing
        doc.Load(M_Main.strFileXmlTargetMapList)

        Dim node As Xml.XmlNode = doc.SelectSingleNode("TargetMaps")

        For Each item As Xml.XmlNode In node
            If item.Attributes("FileName").Value = Me.cboTargetMap.Text Then
                M_Main.strPathTargetMap = item.Attributes("FilePath").Value
            End If
        Next

    End Sub

    ''' <summary>
    ''' Counts every child node, of any kind, under the MyTasks root of the queue file. A missing
    ''' file, a missing root or any load error gives 0.
    ''' </summary>
    Public Function CountTasks() As Integer

        Dim i As Integer = 0
        If IO.File.Exists(M_Main.strFileXmlTaskQueueList) Then
            Try
                Dim doc As New System.Xml.XmlDocument
                doc.XmlResolver = Nothing
                doc.Load(M_Main.strFileXmlTaskQueueList)

                Dim node As Xml.XmlNode = doc.SelectSingleNode("MyTasks")

                For Each item As Xml.XmlNode In node
                    i = i + 1
                Next
            Catch ex As Exception
                i = 0
            End Try
        End If

        Return i

    End Function

End Class
