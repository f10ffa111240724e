' Holds the shared state of the task capture window: folder and XML file paths, the fields of the
' task being entered, and the default target map read from the registry. Display_Capture shows the
' single formCapture instance and, on repeated calls while it is visible, steps its map part
' selection. CloseFrmCapture hides the window and clears the visibility flag that drives that
' stepping. ClearVariables resets the task fields between captures, and CountTasks reads the queue
' file for the waiting count shown in the title.
Imports System.Reflection
Module M_Main
    Public formCapture As F_Capture = New F_Capture
    ''' <summary>
    ''' The CodeBase URI path keeps spaces escaped as %20, which f_ResourceDirectory and
    ''' f_AddinDirectory turn back into spaces.
    ''' </summary>
    Public strDirectoryResource As String = IO.Path.Combine(System.IO.Path.GetDirectoryName(System.IO.Path.GetFullPath(New Uri(System.Reflection.Assembly.GetExecutingAssembly().CodeBase).AbsolutePath)), "Resources")
    Public strDirectoryAddin As String = System.IO.Path.GetDirectoryName(System.IO.Path.GetFullPath(New Uri(System.Reflection.Assembly.GetExecutingAssembly().CodeBase).AbsolutePath))
    Public strDirectoryXml As String = Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) & "\TaskQ\XML\"
    Public strFileXmlTargetMapList As String = System.Environment.GetFolderPath(System.Environment.SpecialFolder.ApplicationData) & "\TaskQ\XML\TargetMapList.xml"
    Public strFileXmlTaskQueueList As String = System.Environment.GetFolderPath(System.Environment.SpecialFolder.ApplicationData) & "\TaskQ\XML\TaskQueue.xml"

    Public strTaskDescription As String = String.Empty
    Public strNameTaskMapPart As String = "Default Task"
    Public strTaskPriority As String = String.Empty
    Public strTaskProgress As String = String.Empty
    Public strTaskDateType As String = String.Empty
    Public datTaskDate As String = String.Empty
    Public intTaskDuration As String = String.Empty
    Public strTaskDurationUnit As String = String.Empty
    Public boolTaskMilestone As Boolean = False
    Public boolClipboardNotes As Boolean = False
    Public boolClipboardHyperlink As Boolean = False
    Public strTaskResources As String = String.Empty
    Public strPathStaticTargetMap As String = String.Empty
    ''' <summary>
    ''' This is evaluated when the module is first touched, so a missing registry value shows its
    ''' message box at that moment.
    ''' </summary>
    Public strPathTargetMap As String = f_GetDefaultTargetMap()
    Public strNameTargetMap As String = String.Empty
    Public datTaskRecorded As String = String.Empty
    Public strOriginalMapPart As String = String.Empty

    ''' <summary>
    ''' If the registry holds no library path, this becomes just "\Map Parts\".
    ''' </summary>
    Public strDirectoryMapParts As String = F_MindManagerMapPartPath()

    Public strHotKey As String = "W"

    ''' <summary>
    ''' Any open F_Capture form counts as open, but every step acts on the shared formCapture
    ''' instance.
    ''' </summary>
    Public Sub Display_Capture()
        Dim boolIsOpen As Boolean = False
        For Each openForm As Form In Application.OpenForms
            If TypeOf openForm Is F_Capture Then
                formCapture.Show()
                formCapture.BringToFront()
                formCapture.TopMost = True
                formCapture.Focus()
                formCapture.txtTaskDescription.Focus()
                formCapture.Text = "Task-Q | Ver. " & Version() & " | Waiting: " & CStr(CountTasks)
                formCapture.WindowState = FormWindowState.Normal

                ' TaskQVisible is True only if the window was shown since the last
                ' CloseFrmCapture, so a repeat call cycles the map part: with three items, index 2
                ' wraps to 0, and otherwise the index moves up by one.
                If F_App.TaskQVisible = True Then
                    If formCapture.cboMapPart.SelectedIndex = formCapture.cboMapPart.Items.Count - 1 Then
                        formCapture.cboMapPart.SelectedIndex = 0
                    Else
                        formCapture.cboMapPart.SelectedIndex = formCapture.cboMapPart.SelectedIndex + 1
                    End If
                End If
                boolIsOpen = True
                F_App.TaskQVisible = True
                Exit For
            End If
        Next
        If boolIsOpen = False Then
            formCapture.Show()
            formCapture.BringToFront()
            formCapture.TopMost = True
            formCapture.Focus()
            formCapture.txtTaskDescription.Focus()
            formCapture.Text = "Task-Q | Ver. " & Version() & " | Waiting: " & CStr(CountTasks)
            ' Starts at the second map part, which needs at least two items in the list.
            formCapture.cboMapPart.SelectedIndex = 1
            F_App.TaskQVisible = True
        End If
    End Sub

    Public Sub CloseFrmCapture()

        formCapture.Hide()
        F_App.TaskQVisible = False

    End Sub
    Public Sub ExitFrmCapture()

    End Sub

    Function f_ResourceDirectory() As String
        f_ResourceDirectory = Replace(strDirectoryResource, "%20", " ")
    End Function
    Function f_AddinDirectory() As String
        f_AddinDirectory = Replace(strDirectoryAddin, "%20", " ")
    End Function
    Function f_StaticDefaultTargetMap() As String
        'Do we have a reg value?
        Dim str_RegPath As String = "HKEY_CURRENT_USER\Software\Norritro\TaskQ\Settings"
        Dim strDefault As String = ""
        ' Only a missing value triggers the message; an existing empty value returns empty
        ' silently.
        If Not My.Computer.Registry.GetValue(str_RegPath, "DefaultTaskInboxMap", Nothing) Is Nothing Then
            strDefault = Microsoft.Win32.Registry.GetValue(str_RegPath, "DefaultTaskInboxMap", "")
        Else
            MsgBox("There is an issue locating the Default Task-Q Inbox Map. Task-Q may not have installed correctly. Please try again and contact support if the problem is not resolved")
        End If
        Return strDefault
    End Function
    Function f_GetDefaultTargetMap() As String
        'Do we have a reg value?
        Dim str_RegPath As String = "HKEY_CURRENT_USER\Software\Norritro\TaskQ\Settings"
        Dim strDefault As String = ""
        ' Comparing Nothing to an empty string is True in Visual Basic, so a missing value and an
        ' empty value both fall through to the installer default.
        If Not My.Computer.Registry.GetValue(str_RegPath, "UserDefinedDefaultTaskInboxMap", Nothing) = "" Then
            strDefault = Microsoft.Win32.Registry.GetValue(str_RegPath, "UserDefinedDefaultTaskInboxMap", "")
        Else
            If Not My.Computer.Registry.GetValue(str_RegPath, "DefaultTaskInboxMap", Nothing) = "" Then
                strDefault = Microsoft.Win32.Registry.GetValue(str_RegPath, "DefaultTaskInboxMap", "")
            Else
                MsgBox("There is an issue locating the Default Task-Q Inbox Map. Task-Q may not have installed correctly. Please try again and contact support if the problem is not resolved")
            End If
        End If
        Return strDefault
    End Function

    Public Sub ClearVariables()
        strTaskDescription = String.Empty
        ' The map part reverts to strOriginalMapPart rather than being cleared, and the target map
        ' paths are kept.
        strNameTaskMapPart = strOriginalMapPart
        strTaskPriority = String.Empty
        strTaskProgress = String.Empty
        strTaskDateType = String.Empty
        datTaskDate = String.Empty
        intTaskDuration = String.Empty
        strTaskDurationUnit = String.Empty
        boolTaskMilestone = False
        boolClipboardNotes = False
        boolClipboardHyperlink = False
        strTaskResources = String.Empty
        datTaskRecorded = String.Empty
    End Sub

    Public Function CountTasks() As Integer
        Dim intCounter As Integer = 0
        If IO.File.Exists(strFileXmlTaskQueueList) = True Then
            Try
                Dim docXmlTaskQueue As Xml.XmlDocument = New Xml.XmlDocument
                docXmlTaskQueue.Load(strFileXmlTaskQueueList)
                Dim xmlTaskQueue As Xml.XmlNode = docXmlTaskQueue.SelectSingleNode("MyTasks")

                ' Each child node of MyTasks counts, so a file with three task elements gives 3;
                ' comment or text nodes would count too.
                For Each _xNode In xmlTaskQueue
                    intCounter += 1
                Next
            Catch ex As Exception
                ' An unreadable file, or no MyTasks node so that the loop runs over Nothing, lands
                ' here and reports zero.
                intCounter = 0
            End Try
        End If

        Return intCounter

    End Function

End Module
