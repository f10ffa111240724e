' Stand-in for the MindManager window: the example that plays the host. It loads Task_Q.Connect
' from its own folder, shows each ribbon group's commands as buttons, the active map's topics in
' a list whose multi-selection is Document.Selection, opens and saves maps, and unloads the add-in
' when it closes.
Namespace Mindjet.MindManager.Interop
    Public Module HostProgram
        <STAThread>
        Public Sub Main(args As String())
            System.Windows.Forms.Application.EnableVisualStyles()
            ' Like the host, the stand-in outlives an add-in command that fails.
            AddHandler System.Windows.Forms.Application.ThreadException, Sub(sender, e) MessageBox.Show(e.Exception.Message)
            System.Windows.Forms.Application.Run(New HostForm(args))
        End Sub
    End Module

    Public Class HostForm
        Inherits Form
        Public ReadOnly App As New Application
        Private addIn As Extensibility.IDTExtensibility2
        Private ReadOnly ribbonPanel As New FlowLayoutPanel With {.Dock = DockStyle.Top, .Height = 90}
        Private ReadOnly topicList As New ListBox With {.Dock = DockStyle.Fill, .SelectionMode = SelectionMode.MultiExtended}
        Private ReadOnly buttons As New Dictionary(Of Button, Command)
        Private ReadOnly refresh As New Timer With {.Interval = 500}
        Private shownDocument As Document
        Private ReadOnly documentPaths As String()

        Public Sub New(args As String())
            Text = "MindManager (stand-in host)"
            Size = New Drawing.Size(900, 600)
            Dim fileMenu As New ToolStripMenuItem("File")
            fileMenu.DropDownItems.Add("Open...", Nothing, AddressOf OpenMap)
            fileMenu.DropDownItems.Add("Save", Nothing, Sub() If App.ActiveDocument IsNot Nothing Then App.ActiveDocument.Save())
            Dim menu As New MenuStrip
            menu.Items.Add(fileMenu)
            topicList.ContextMenuStrip = New ContextMenuStrip
            Controls.Add(topicList)
            Controls.Add(ribbonPanel)
            Controls.Add(menu)
            AddHandler topicList.SelectedIndexChanged, AddressOf SelectTopics
            AddHandler refresh.Tick, Sub() RefreshView()
            documentPaths = args
        End Sub

        ''' <summary>The add-in is loaded once the window is up, so that its splash shows over it.</summary>
        Protected Overrides Sub OnShown(e As EventArgs)
            MyBase.OnShown(e)
            Dim assembly As Reflection.Assembly = Reflection.Assembly.LoadFrom(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Task_Q.dll"))
            addIn = CType(Activator.CreateInstance(assembly.GetType("Task_Q.Connect")), Extensibility.IDTExtensibility2)
            Dim custom As Array = New Object() {}
            ' Nothing is passed for AddInInst, where MindManager passes an object for the add-in
            ' instance, so add-in code that reads it gets Nothing here.
            addIn.OnConnection(App, Extensibility.ext_ConnectMode.ext_cm_Startup, Nothing, custom)
            addIn.OnStartupComplete(custom)
            For Each path As String In documentPaths
                App.AllDocuments.Open(path)
            Next
            BuildRibbon()
            refresh.Start()
        End Sub

        Private Sub BuildRibbon()
            For Each tab As RibbonTab In App.Ribbon.Tabs
                For Each group As RibbonGroup In tab.Groups
                    ribbonPanel.Controls.Add(New Label With {.Text = tab.Name & " / " & group.Name, .AutoSize = True})
                    For Each cmd As Command In group.GroupControls
                        Dim b As New Button With {.AutoSize = True, .Text = cmd.Caption}
                        AddHandler b.Click, Sub() RunCommand(cmd)
                        buttons.Add(b, cmd)
                        ribbonPanel.Controls.Add(b)
                    Next
                Next
            Next
            For Each cmd As Command In App.TopicContextMenu
                topicList.ContextMenuStrip.Items.Add(cmd.Caption, Nothing, Sub() RunCommand(cmd))
            Next
        End Sub

        Private Sub RunCommand(cmd As Command)
            ' Only ribbon buttons are grayed out by RefreshView; context-menu items always look
            ' enabled here, so clicking a disabled one silently does nothing, unlike MindManager,
            ' which grays it out.
            If cmd.IsEnabled() Then cmd.Execute()
            shownDocument = Nothing
            RefreshView()
        End Sub

        Private Sub OpenMap()
            Using dialog As New OpenFileDialog With {.Filter = "Map Files|*.mmap"}
                If dialog.ShowDialog() = DialogResult.OK Then App.AllDocuments.Open(dialog.FileName)
            End Using
            RefreshView()
        End Sub

        Private Sub RefreshView()
            For Each pair As KeyValuePair(Of Button, Command) In buttons
                pair.Key.Enabled = pair.Value.IsEnabled()
                pair.Key.Text = pair.Value.Caption
            Next
            Dim doc As Document = App.ActiveDocument
            ' The topic list is rebuilt only when the active map changes or after RunCommand
            ' clears shownDocument, so unlike MindManager a timer tick alone never shows topics
            ' edited in the same map.
            If doc Is shownDocument Then Return
            shownDocument = doc
            topicList.Items.Clear()
            If doc Is Nothing Then Return
            Text = "MindManager (stand-in host) - " & doc.Name
            AddTopic(doc.CentralTopic, 0)
        End Sub

        Private Sub AddTopic(t As Topic, depth As Integer)
            topicList.Items.Add(New TopicItem With {.Topic = t, .Depth = depth})
            For Each child As Topic In t.SubTopics
                AddTopic(child, depth + 1)
            Next
        End Sub

        Private Sub SelectTopics(sender As Object, e As EventArgs)
            If shownDocument Is Nothing Then Return
            shownDocument.Selection.RemoveAll()
            For Each item As TopicItem In topicList.SelectedItems
                shownDocument.Selection.Add(item.Topic)
            Next
        End Sub

        Protected Overrides Sub OnFormClosing(e As FormClosingEventArgs)
            refresh.Stop()
            Dim custom As Array = New Object() {}
            addIn.OnBeginShutdown(custom)
            Try
                addIn.OnDisconnection(Extensibility.ext_DisconnectMode.ext_dm_HostShutdown, custom)
            Catch ex As Exception
                Console.Error.WriteLine(ex.Message)
            End Try
            MyBase.OnFormClosing(e)
        End Sub

        Private Class TopicItem
            Public Topic As Topic
            Public Depth As Integer
            Public Overrides Function ToString() As String
                Return New String(" "c, Depth * 4) & Topic.Text & If(Topic.Task.Complete >= 0, " [" & Topic.Task.Complete & "%]", "")
            End Function
        End Class
    End Class
End Namespace
