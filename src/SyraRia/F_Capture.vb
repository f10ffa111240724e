' Captures a quick task: the user types a description and picks a map part, and pressing Enter or
' Add appends a Task element to the queue XML file. The title bar shows how many tasks are waiting
' in that file. Shared fields in M_Main carry the description, the map part and the advanced
' options between this form, SendTask and the Advanced form, and the text box and combo box update
' them as they change. The advanced link opens a modal dialog placed just off this form's corner,
' using the window bounds read through user32. The form can be dragged by its body, and one button
' hides it rather than closing it.
Imports System.Xml
Imports System.Reflection

Public Class F_Capture

    ''' <summary>
    ''' Top-left screen point of the Advanced form, recomputed each time the advanced link is
    ''' clicked.
    ''' </summary>
    Public Shared FormScreenPosition As Point
    Public Shared PtrCaptureForm As IntPtr
    ''' <summary>
    ''' Filled by GetWindowRect with this form's outer bounds in screen pixels.
    ''' </summary>
    Public Shared _rect As RECT

    Public Structure RECT
        Public Left As Integer
        Public Top As Integer
        Public Right As Integer
        Public Bottom As Integer
    End Structure

    ''' <summary>
    ''' Sent together with HT_CAPTION, this tells Windows the left button went down on the title
    ''' bar, so Windows runs its own window-move loop.
    ''' </summary>
    Public Const WM_NCLBUTTONDOWN As Integer = &HA1
    Public Const HT_CAPTION As Integer = &H2

    Public Declare Function GetWindowRect Lib "user32" (ByVal hWnd As IntPtr, ByRef lpRect As RECT) As Boolean

    <System.Runtime.InteropServices.DllImport("user32.dll", EntryPoint:="SendMessage")> _
    Public Shared Function SendMessage(ByVal hWnd As IntPtr, ByVal Msg As Integer, ByVal wParam As Integer, ByVal lParam As Integer) As Integer
    End Function

    <System.Runtime.InteropServices.DllImport("user32.dll", EntryPoint:="ReleaseCapture")> _
    Public Shared Function ReleaseCapture() As Boolean
    End Function

    Private Sub F_Capture_MouseDown(ByVal sender As Object, _
      ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseDown
        'Dragable
        If e.Button = Windows.Forms.MouseButtons.Left Then
            ' The capture must be released first, or the faked caption click cannot start the
            ' system move drag that makes the form body draggable.
            ReleaseCapture()
            SendMessage(Me.Handle, WM_NCLBUTTONDOWN, HT_CAPTION, 0)
        End If
    End Sub

    Private Sub F_Capture_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The title shows the major.minor version and the number of tasks read from the queue
        ' file.
        Me.Text = "Task-Q | Ver. " & Version() & " | Waiting: " & CountTasks()
        InitMapPartList()
        Me.BringToFront()
        Me.Focus()
        txtTaskDescription.Focus()
    End Sub

    Private Sub InitMapPartList()
        'Initialization of the Post-it Map Part list

        cboMapPart.Items.Clear()
        'Setup Post-it Map Part list
        If IO.Directory.Exists(M_Main.strDirectoryMapParts & "Task-Q") Then

            'Input folder exists, look for files to process
            Dim di As New IO.DirectoryInfo(M_Main.strDirectoryMapParts & "Task-Q")
            ' Only bare file names are listed, without the folder.
            If di.GetFiles.Count > 0 Then
                For Each fi In di.GetFiles
                    cboMapPart.Items.Add(fi.Name)
                Next

                'Set the default item to selected if it exists or if not, the first one
                Dim intItem As Integer
                ' FindString is a case-insensitive prefix match and returns -1 when nothing
                ' matches, so the first file is used instead; with files "A.mmap" and "Default
                ' Task.mmap" the index is 1.
                intItem = cboMapPart.FindString("Default Task.mmap")
                If intItem < 0 Then intItem = 0
                ' Setting SelectedIndex raises SelectedIndexChanged, which copies the name into
                ' M_Main.strNameTaskMapPart, so the shared map part is set on load.
                cboMapPart.SelectedIndex = intItem
            Else

                'No files in folder, add Default Task and set as selected
                cboMapPart.Items.Add("Default Task.mmap")
                cboMapPart.SelectedIndex = 0

            End If
        Else
            'Input folder does not exist, add Default Task and set as selected
            cboMapPart.Items.Add("Default Task.mmap")
            cboMapPart.SelectedIndex = 0
        End If
    End Sub

    Private Sub txtTaskDescription_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtTaskDescription.TextChanged
        'Only allow the Add button to be enabled when there is some Topic Text
        If txtTaskDescription.Text.Length > 0 Then
            btnAdd.Enabled = True
        Else
            btnAdd.Enabled = False
        End If
        ' SendTask reads the shared field, not the text box, so it is kept in step on every
        ' keystroke.
        M_Main.strTaskDescription = txtTaskDescription.Text
    End Sub

    Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        ' This must run before Clear, because Clear raises TextChanged and empties
        ' M_Main.strTaskDescription.
        SendTask()
        txtTaskDescription.Clear()
        txtTaskDescription.Focus()
        Me.Text = "Task-Q | Ver. " & Version() & " | Waiting: " & CountTasks()
    End Sub

    Private Sub SendTask()
        'Send the Task a new XML Topic in the TaskOut XML File for processing

        Try

            Dim xmlDoc As New XmlDocument()
            ' Load throws if the file is missing or malformed; the Catch then shows the full
            ' exception and no task is written.
            xmlDoc.Load(M_Main.strFileXmlTaskQueueList)

            Dim entry As XmlElement = xmlDoc.CreateElement("Task")

            'Task Text
            entry.SetAttribute("DateRecorded", Date.Now)
            entry.SetAttribute("Description", M_Main.strTaskDescription)

            'Task Advanced Options

            'Task Priority
            entry.SetAttribute("Priority", M_Main.strTaskPriority)
            entry.SetAttribute("Progress", M_Main.strTaskProgress)
            entry.SetAttribute("DateType", M_Main.strTaskDateType)
            ' Date, number and Boolean values are turned into text by implicit conversion in the
            ' current culture.
            entry.SetAttribute("Date", M_Main.datTaskDate)
            entry.SetAttribute("Duration", M_Main.intTaskDuration)
            entry.SetAttribute("DurationUnit", M_Main.strTaskDurationUnit)

            entry.SetAttribute("Milestone", M_Main.boolTaskMilestone)
            entry.SetAttribute("Resources", M_Main.strTaskResources)

            Dim strClipboardText As String = ""

            ' GetText returns an empty string when the clipboard holds no text, so Length below is
            ' always usable.
            strClipboardText = Clipboard.GetText

            If strClipboardText.Length > 0 Then
                If M_Main.boolClipboardHyperlink = True Then
                    ' The check ignores case; with the hyperlink option on, clipboard text that is
                    ' not a web address leaves the Url attribute absent.
                    If strClipboardText.ToLower.StartsWith("www.") = True Or strClipboardText.ToLower.StartsWith("http://") = True Or strClipboardText.ToLower.StartsWith("https://") = True Then
                        'The Clipboard contains a Web URL so insert it into the Topic Hyperlink
                        entry.SetAttribute("Url", strClipboardText)
                    End If
                Else
                    entry.SetAttribute("Url", "")
                End If

                ' Notes take the whole clipboard text, whatever was decided for Url.
                If M_Main.boolClipboardNotes = True Then
                    entry.SetAttribute("Notes", strClipboardText)
                Else
                    entry.SetAttribute("Notes", "")
                End If
            Else
                entry.SetAttribute("Url", "")
                entry.SetAttribute("Notes", "")
            End If

            'Target Map
            entry.SetAttribute("TargetMapPath", M_Main.f_GetDefaultTargetMap)
            ' This is the map part chosen in the combo box, stored by its SelectedIndexChanged
            ' handler.
            entry.SetAttribute("TaskMapPart", M_Main.strNameTaskMapPart)

            'Save doc
            xmlDoc.DocumentElement.AppendChild(entry)
            ' Save rewrites the whole file, including the appended element.
            xmlDoc.Save(M_Main.strFileXmlTaskQueueList)

        Catch ex As Exception
            MsgBox(ex.ToString())
        End Try
    End Sub

    Private Sub txtTaskDescription_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtTaskDescription.KeyPress
        ' Enter submits through the Add button; PerformClick does nothing while the button is
        ' disabled, so an empty description is never sent.
        If e.KeyChar = ControlChars.Cr Then
            btnAdd.PerformClick()
        End If
    End Sub

    Private Sub llAdvancedOptions_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles llAdvancedOptions.LinkClicked
        ' The description and map part are copied before the dialog opens so the Advanced form can
        ' read them.
        M_Main.strTaskDescription = txtTaskDescription.Text
        M_Main.strOriginalMapPart = cboMapPart.Text

        'Display the Advanced Options form
        PtrCaptureForm = Me.Handle
        GetWindowRect(PtrCaptureForm, _rect)

        Dim F_AdvancedForm As New F_Advanced
        ' The dialog opens 25 pixels right of and below this form's top-left corner.
        FormScreenPosition = New Point(_rect.Left + 25, _rect.Top + 25)
        F_AdvancedForm.Location = FormScreenPosition

        'If the Clipboard contains text, enable the Clipboard options.
        If Clipboard.GetText.Length > 0 Then
            ' The clipboard options are offered only when the clipboard holds text.
            F_AdvancedForm.GroupBox5.Enabled = True
        Else
            F_AdvancedForm.GroupBox5.Enabled = False
        End If

        Dim result As DialogResult
        result = F_AdvancedForm.ShowDialog()

        ' On OK the input is cleared for the next task; on cancel the typed text stays. In both
        ' cases the dialog is disposed, because ShowDialog leaves it undisposed.
        If result = DialogResult.OK Then
            'Reset this form
            F_AdvancedForm.Close()
            F_AdvancedForm.Dispose()
            txtTaskDescription.Clear()
            txtTaskDescription.Focus()
        Else
            'Form has been cancelled
            F_AdvancedForm.Close()
            F_AdvancedForm.Dispose()
        End If

    End Sub

    Private Sub F_Capture_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        ' Clearing raises TextChanged, which empties the shared description and disables Add.
        txtTaskDescription.Text = ""

    End Sub

    Private Sub cboMapPart_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboMapPart.SelectedIndexChanged
        ' Stores the chosen map part name for SendTask.
        M_Main.strNameTaskMapPart = cboMapPart.Text
    End Sub

    Public Function Version() As String
        Dim v As FileVersionInfo
        v = FileVersionInfo.GetVersionInfo(Assembly.GetExecutingAssembly.Location)
        Return v.FileMajorPart & "." & v.FileMinorPart
    End Function

    Public Function CountTasks() As Integer
        'Count the number of existing Tasks in the XML Output file
        Dim icount As Integer = 0

        ' A missing file or any load error gives 0.
        If IO.File.Exists(M_Main.strFileXmlTaskQueueList) Then
            Try
                'Open Xml Task Queue List file
                Dim xmlDoc As New XmlDocument()
                xmlDoc.Load(M_Main.strFileXmlTaskQueueList)

                'Count each task entry
                Dim nodes As XmlNode = xmlDoc.SelectSingleNode("MyTasks")

                ' This counts every child node of the MyTasks element. If that element is absent,
                ' nodes is Nothing, the loop throws, and the Catch returns 0.
                For Each Task In nodes
                    icount += 1
                Next
            Catch ex As Exception
                'Response to the error.
                icount = 0
            End Try
        End If

        Return icount
    End Function

    Private Sub ButtonAdv1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonAdv1.Click
        ' Hiding keeps the form and its state alive, and F_App is told it is no longer visible.
        Me.Hide()
        F_App.TaskQVisible = False
    End Sub

End Class
