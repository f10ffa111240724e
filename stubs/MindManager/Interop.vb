' Stand-in for MindManager's interop types: MindManager is the host program and is not rebuilt.
' Only the members that the add-in calls are here. A map is kept as this stand-in's own plain XML
' in its .mmap file (a map part, .mmmp, holds one topic the same way). Collections enumerate a copy,
' so a caller may remove from one while walking it.
Namespace Mindjet.MindManager.Interop
    Public Class Application
        Public ReadOnly Property Ribbon As New Ribbon
        Public ReadOnly Property AllDocuments As New Documents(Me)
        Public Property ActiveDocument As Document
        ''' <summary>Commands shown in the topic context menu.</summary>
        Public ReadOnly Property TopicContextMenu As New List(Of Command)
    End Class

    Public Class Ribbon
        Public ReadOnly Property Tabs As New RibbonTabs
    End Class

    Public Class RibbonTabs
        Inherits List(Of RibbonTab)
        Public Overloads Function Add(index As Integer, name As String, uri As String) As RibbonTab
            Dim tab As New RibbonTab With {.Name = name, .Uri = uri}
            Insert(index, tab)
            Return tab
        End Function
    End Class

    Public Class RibbonTab
        Public Property Name As String
        Public Property Uri As String
        Public ReadOnly Property Groups As New RibbonGroups
    End Class

    Public Class RibbonGroups
        Inherits List(Of RibbonGroup)
        ''' <summary>
        ''' The image path is dropped, so no group image is shown, unlike MindManager's ribbon,
        ''' which draws it.
        ''' </summary>
        Public Overloads Function Add(index As Integer, name As String, uri As String, imagePath As String) As RibbonGroup
            Dim group As New RibbonGroup With {.Name = name, .Uri = uri}
            Insert(index, group)
            Return group
        End Function
    End Class

    Public Class RibbonGroup
        Public Property Name As String
        Public Property Uri As String
        Public ReadOnly Property GroupControls As New List(Of Command)
    End Class

    Public Class Command
        Public Property Caption As String
        Public Property ToolTip As String
        Public Property LargeImagePath As String
        Public Event Click()
        Public Event UpdateState(ByRef pEnabled As Boolean, ByRef pChecked As Boolean)

        ''' <summary>What the host does when the user clicks the command.</summary>
        Public Sub Execute()
            RaiseEvent Click()
        End Sub

        ''' <summary>What the host asks before it draws the command.</summary>
        Public Function IsEnabled() As Boolean
            ' The checked value an UpdateState handler sets is discarded, so no command is ever
            ' shown as checked, unlike MindManager, which draws a checked command as pressed.
            Dim enabled As Boolean = True, checked As Boolean = False
            RaiseEvent UpdateState(enabled, checked)
            Return enabled
        End Function
    End Class

    Public Class Documents
        Implements IEnumerable
        Private ReadOnly app As Application
        Private ReadOnly items As New List(Of Document)

        Friend Sub New(owner As Application)
            app = owner
        End Sub

        Public ReadOnly Property Count As Integer
            Get
                Return items.Count
            End Get
        End Property

        ''' <summary>Opens the map (or brings it forward when it is open already) and makes it active.</summary>
        Public Function Open(path As String) As Document
            Dim full As String = IO.Path.GetFullPath(path)
            Dim doc As Document = items.Find(Function(d) d.FullName = full)
            If doc Is Nothing Then
                doc = New Document(Me, full)
                items.Add(doc)
            End If
            app.ActiveDocument = doc
            Return doc
        End Function

        Friend Sub Remove(doc As Document)
            items.Remove(doc)
            If app.ActiveDocument Is doc Then app.ActiveDocument = If(items.Count > 0, items(items.Count - 1), Nothing)
        End Sub

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return items.ToArray().GetEnumerator()
        End Function
    End Class

    Public Class Document
        Private ReadOnly owner As Documents
        Public ReadOnly Property FullName As String
        Public ReadOnly Property CentralTopic As Topic
        Public ReadOnly Property Selection As New Selection

        Friend Sub New(documents As Documents, path As String)
            owner = documents
            FullName = path
            Dim xml As New XmlDocument
            ' Only this stub's plain XML loads; a real MindManager .mmap, which is a zip package,
            ' throws here.
            xml.Load(path)
            CentralTopic = Topic.FromXml(CType(xml.DocumentElement.SelectSingleNode("Topic"), XmlElement), Me, Nothing)
        End Sub

        Public ReadOnly Property Name As String
            Get
                Return IO.Path.GetFileName(FullName)
            End Get
        End Property

        ''' <summary>
        ''' Only the fields this stub models are written, and anything else the file held was
        ''' already dropped on load, so a save here loses it, unlike MindManager, which keeps the
        ''' whole map.
        ''' </summary>
        Public Sub Save()
            Dim xml As New XmlDocument
            xml.AppendChild(xml.CreateElement("Map")).AppendChild(CentralTopic.ToXml(xml))
            xml.Save(FullName)
        End Sub

        Public Sub Close()
            owner.Remove(Me)
        End Sub
    End Class

    Public Class TopicCollection
        Implements IEnumerable
        Friend ReadOnly Items As New List(Of Topic)

        Public ReadOnly Property Count As Integer
            Get
                Return Items.Count
            End Get
        End Property

        Default Public ReadOnly Property Item(index As Integer) As Topic
            Get
                Return Items(index)
            End Get
        End Property

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return Items.ToArray().GetEnumerator()
        End Function
    End Class

    Public Class Selection
        Inherits TopicCollection
        Public Sub Add(topic As Topic)
            If Not Items.Contains(topic) Then Items.Add(topic)
        End Sub
        Public Sub Remove(topic As Topic)
            Items.Remove(topic)
        End Sub
        Public Sub RemoveAll()
            Items.Clear()
        End Sub
    End Class

    Public Class Topics
        Inherits TopicCollection
        Private ReadOnly parent As Topic

        Friend Sub New(owner As Topic)
            parent = owner
        End Sub

        Public Function AddSubTopic(text As String) As Topic
            Dim t As New Topic(parent.Document, parent) With {.Text = text}
            Items.Add(t)
            Return t
        End Function

        ''' <summary>Adds the topic that a map part file holds, with its subtopics.</summary>
        Public Function AddFromFile(path As String) As Topic
            Dim xml As New XmlDocument
            xml.Load(path)
            Dim t As Topic = Topic.FromXml(CType(xml.DocumentElement.SelectSingleNode("Topic"), XmlElement), parent.Document, parent)
            t.NewGuids()
            Items.Add(t)
            Return t
        End Function

        ''' <summary>Adds a copy of a topic, from any map, with all its subtopics and fields.</summary>
        Public Function AddCopy(source As Topic) As Topic
            Dim xml As New XmlDocument
            Dim t As Topic = Topic.FromXml(source.ToXml(xml), parent.Document, parent)
            t.NewGuids()
            Items.Add(t)
            Return t
        End Function
    End Class

    Public Class Task
        Public Property Priority As Integer
        ''' <summary>Percentage complete; -1 when the topic has no progress.</summary>
        Public Property Complete As Integer = -1
        Public Property StartDate As Date
        Public Property DueDate As Date
        Public Property Duration As Double
        Public Property DurationUnit As String = ""
        Public Property IsMilestone As Boolean
        Public Property Resources As String = ""
    End Class

    Public Class Attributes
        Private ReadOnly values As Dictionary(Of String, String)
        Private ReadOnly ns As String

        Friend Sub New(store As Dictionary(Of String, String), nameSpaceUri As String)
            values = store
            ns = nameSpaceUri
        End Sub

        Public Function GetAttributeValue(name As String) As String
            Dim value As String = ""
            values.TryGetValue(ns & vbTab & name, value)
            Return value
        End Function

        Public Sub SetAttributeValue(name As String, value As String)
            values(ns & vbTab & name) = value
        End Sub

        Public Sub DeleteAttribute(name As String)
            values.Remove(ns & vbTab & name)
        End Sub
    End Class

    Public Class Topic
        Private ReadOnly attributeValues As New Dictionary(Of String, String)
        Public ReadOnly Property Document As Document
        Public ReadOnly Property ParentTopic As Topic
        Public ReadOnly Property SubTopics As Topics
        Public ReadOnly Property Task As New Task
        Public ReadOnly Property Icons As New List(Of String)
        Public Property Text As String = ""
        Public Property Notes As String = ""
        Public Property Hyperlink As String = ""
        Public Property Guid As String = System.Guid.NewGuid().ToString()

        Friend Sub New(doc As Document, parent As Topic)
            Document = doc
            ParentTopic = parent
            SubTopics = New Topics(Me)
        End Sub

        Public ReadOnly Property Attributes(nameSpaceUri As String) As Attributes
            Get
                Return New Attributes(attributeValues, nameSpaceUri)
            End Get
        End Property

        ''' <summary>Every topic below this one, parents before their children.</summary>
        Public ReadOnly Property AllSubTopics As TopicCollection
            Get
                Dim all As New TopicCollection
                For Each t As Topic In SubTopics.Items
                    all.Items.Add(t)
                    all.Items.AddRange(t.AllSubTopics.Items)
                Next
                Return all
            End Get
        End Property

        Public Sub Delete()
            If ParentTopic IsNot Nothing Then ParentTopic.SubTopics.Items.Remove(Me)
            If Document IsNot Nothing Then Document.Selection.Remove(Me)
        End Sub

        Friend Sub NewGuids()
            Guid = System.Guid.NewGuid().ToString()
            For Each t As Topic In SubTopics.Items
                t.NewGuids()
            Next
        End Sub

        Friend Function ToXml(xml As XmlDocument) As XmlElement
            Dim e As XmlElement = xml.CreateElement("Topic")
            e.SetAttribute("Text", Text)
            e.SetAttribute("Guid", Guid)
            If Task.Priority <> 0 Then e.SetAttribute("Priority", CStr(Task.Priority))
            If Task.Complete >= 0 Then e.SetAttribute("Complete", CStr(Task.Complete))
            If Task.StartDate <> Date.MinValue Then e.SetAttribute("StartDate", Task.StartDate.ToString("yyyy-MM-dd"))
            If Task.DueDate <> Date.MinValue Then e.SetAttribute("DueDate", Task.DueDate.ToString("yyyy-MM-dd"))
            If Task.Duration <> 0 Then e.SetAttribute("Duration", XmlConvert.ToString(Task.Duration))
            If Task.DurationUnit <> "" Then e.SetAttribute("DurationUnit", Task.DurationUnit)
            If Task.IsMilestone Then e.SetAttribute("Milestone", "true")
            If Task.Resources <> "" Then e.SetAttribute("Resources", Task.Resources)
            If Hyperlink <> "" Then e.SetAttribute("Hyperlink", Hyperlink)
            If Notes <> "" Then e.AppendChild(xml.CreateElement("Notes")).InnerText = Notes
            For Each icon As String In Icons
                e.AppendChild(xml.CreateElement("Icon")).InnerText = icon
            Next
            For Each pair As KeyValuePair(Of String, String) In attributeValues
                Dim a As XmlElement = xml.CreateElement("Attribute")
                a.SetAttribute("Ns", pair.Key.Split(CChar(vbTab))(0))
                a.SetAttribute("Name", pair.Key.Split(CChar(vbTab))(1))
                a.SetAttribute("Value", pair.Value)
                e.AppendChild(a)
            Next
            For Each t As Topic In SubTopics.Items
                e.AppendChild(t.ToXml(xml))
            Next
            Return e
        End Function

        Friend Shared Function FromXml(e As XmlElement, doc As Document, parent As Topic) As Topic
            Dim t As New Topic(doc, parent)
            t.Text = e.GetAttribute("Text")
            If e.HasAttribute("Guid") Then t.Guid = e.GetAttribute("Guid")
            If e.HasAttribute("Priority") Then t.Task.Priority = CInt(e.GetAttribute("Priority"))
            If e.HasAttribute("Complete") Then t.Task.Complete = CInt(e.GetAttribute("Complete"))
            If e.HasAttribute("StartDate") Then t.Task.StartDate = XmlConvert.ToDateTime(e.GetAttribute("StartDate"), "yyyy-MM-dd")
            If e.HasAttribute("DueDate") Then t.Task.DueDate = XmlConvert.ToDateTime(e.GetAttribute("DueDate"), "yyyy-MM-dd")
            If e.HasAttribute("Duration") Then t.Task.Duration = XmlConvert.ToDouble(e.GetAttribute("Duration"))
            t.Task.DurationUnit = e.GetAttribute("DurationUnit")
            t.Task.IsMilestone = e.GetAttribute("Milestone") = "true"
            t.Task.Resources = e.GetAttribute("Resources")
            t.Hyperlink = e.GetAttribute("Hyperlink")
            For Each child As XmlElement In e.ChildNodes.OfType(Of XmlElement)()
                Select Case child.Name
                    Case "Notes" : t.Notes = child.InnerText
                    Case "Icon" : t.Icons.Add(child.InnerText)
                    Case "Attribute" : t.attributeValues(child.GetAttribute("Ns") & vbTab & child.GetAttribute("Name")) = child.GetAttribute("Value")
                    Case "Topic" : t.SubTopics.Items.Add(FromXml(child, doc, t))
                End Select
            Next
            Return t
        End Function
    End Class
End Namespace
