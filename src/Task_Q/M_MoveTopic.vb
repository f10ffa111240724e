Imports Mindjet.MindManager.Interop

''' <summary>
''' Moves topics between maps, and finds the topic that Task-Q puts tasks under in a map.
''' </summary>
Module M_MoveTopic

    ''' <summary>
    ''' Puts a copy of the topic, with all its subtopics, under the target map's target topic and
    ''' saves that map. When tracked, the tracking map gets an entry linking to the copy. The
    ''' caller deletes the original.
    ''' </summary>
    Public Sub ActivateMove(ByVal O_Topic As Topic, ByVal strTargetMapPath As String, ByVal bolIsTracked As Boolean)
        Dim O_SourceDocument As Document = Connect.O_TaskQMm.ActiveDocument
        Dim O_TargetDocument As Document = Connect.O_TaskQMm.AllDocuments.Open(strTargetMapPath)
        Dim O_Moved As Topic = F_TargetTopic(O_TargetDocument).SubTopics.AddCopy(O_Topic)
        O_TargetDocument.Save()
        If bolIsTracked Then
            Dim O_Tracking As Document = Connect.O_TaskQMm.AllDocuments.Open(Connect.strFileDefaultTrackedMap.FullName)
            Dim O_Entry As Topic = O_Tracking.CentralTopic.SubTopics.AddSubTopic(O_Topic.Text)
            O_Entry.Icons.Add(Connect.str_TaskQIconTracked)
            O_Entry.Hyperlink = O_TargetDocument.FullName & "#" & O_Moved.Guid
            O_Entry.Task.Complete = O_Moved.Task.Complete
            O_Tracking.Save()
        End If
        Connect.O_TaskQMm.ActiveDocument = O_SourceDocument
    End Sub

    ''' <summary>The topic marked by Set Target Topic, else the central topic.</summary>
    Public Function F_TargetTopic(ByVal O_Document As Document) As Topic
        Dim O_Target As Topic = F_AllTopics(O_Document).Find(Function(t) t.Attributes(Connect.strTaskQAttributes).GetAttributeValue("TargetTopic") = "True")
        Return If(O_Target, O_Document.CentralTopic)
    End Function

    ''' <summary>The central topic and every topic below it.</summary>
    Public Function F_AllTopics(ByVal O_Document As Document) As List(Of Topic)
        Dim O_Topics As New List(Of Topic) From {O_Document.CentralTopic}
        O_Topics.AddRange(O_Document.CentralTopic.AllSubTopics.Cast(Of Topic))
        Return O_Topics
    End Function
End Module
