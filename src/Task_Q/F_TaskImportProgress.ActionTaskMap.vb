Imports System.Xml
Imports Mindjet.MindManager.Interop

Partial Public Class F_TaskImportProgress

    ''' <summary>
    ''' Opens the map and puts each queued task for it under the map's target topic, made from the
    ''' task's map part, with its fields; then saves and closes the map and takes those tasks out
    ''' of the queue.
    ''' </summary>
    Private Sub ActionTaskMap(ByVal strMapPath As String)
        Dim O_Document As Document = Connect.O_TaskQMm.AllDocuments.Open(strMapPath)
        Dim O_Target As Topic = M_MoveTopic.F_TargetTopic(O_Document)
        Dim xmlQueue As New XmlDocument
        xmlQueue.Load(Connect.strFileXmlTaskQueueList)
        For Each xmlTask As XmlElement In xmlQueue.SelectNodes("MyTasks/Task").Cast(Of XmlElement).ToList()
            If xmlTask.GetAttribute("TargetMapPath") = strMapPath Then
                Dim strMapPart As String = F_MapPartPath(xmlTask.GetAttribute("TaskMapPart"))
                Dim O_Topic As Topic
                If System.IO.File.Exists(strMapPart) Then
                    O_Topic = O_Target.SubTopics.AddFromFile(strMapPart)
                    O_Topic.Text = xmlTask.GetAttribute("Description")
                Else
                    O_Topic = O_Target.SubTopics.AddSubTopic(xmlTask.GetAttribute("Description"))
                End If
                ApplyTaskFields(O_Topic, xmlTask)
                xmlTask.ParentNode.RemoveChild(xmlTask)
                BackgroundWorker1.ReportProgress(0, pbTasks)
            End If
        Next
        O_Document.Save()
        O_Document.Close()
        ' The map's tasks leave the queue once it is saved, so that a map that fails later, or a
        ' cancelled import, leaves queued just the tasks not yet imported.
        xmlQueue.Save(Connect.strFileXmlTaskQueueList)
    End Sub

    ''' <summary>A map part named in the queue: a file in the Task-Q map parts, or a full path.</summary>
    Public Shared Function F_MapPartPath(ByVal strMapPart As String) As String
        If System.IO.Path.IsPathRooted(strMapPart) Then Return strMapPart
        Return Connect.strDirectoryMapParts & "Task-Q\" & strMapPart
    End Function

    ''' <summary>
    ''' Copies the queued fields onto the topic. "None", "null" and empty fields are skipped.
    ''' </summary>
    Public Shared Sub ApplyTaskFields(ByVal O_Topic As Topic, ByVal xmlTask As XmlElement)
        Dim f As Func(Of String, String) = Function(name)
                                                Dim value As String = xmlTask.GetAttribute(name)
                                                Return If(value = "None" OrElse value = "null", "", value)
                                            End Function
        If f("Priority").StartsWith("Priority ") Then O_Topic.Task.Priority = CInt(f("Priority").Substring(9))
        If f("Progress") <> "" Then O_Topic.Task.Complete = CInt(Val(f("Progress")))
        If f("Date") <> "" Then
            If f("DateType") = "Start" Then O_Topic.Task.StartDate = CDate(f("Date"))
            If f("DateType") = "Due" Then O_Topic.Task.DueDate = CDate(f("Date"))
        End If
        If f("Duration") <> "" Then O_Topic.Task.Duration = Val(f("Duration"))
        If f("DurationUnit") <> "" Then O_Topic.Task.DurationUnit = f("DurationUnit")
        If f("Milestone") <> "" Then O_Topic.Task.IsMilestone = CBool(f("Milestone"))
        If f("Resources") <> "" Then O_Topic.Task.Resources = f("Resources")
        If f("Url") <> "" Then O_Topic.Hyperlink = f("Url")
        If f("Notes") <> "" Then O_Topic.Notes = f("Notes")
    End Sub
End Class
