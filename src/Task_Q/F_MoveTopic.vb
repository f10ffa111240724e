' A dialog for choosing a target map file, either from a list read from an XML map-list file or by
' browsing for a .mmap file. The chosen path and name go into shared Connect fields, which the
' selection handlers overwrite. The Move button is enabled only while the stored path names an
' existing file.
Option Explicit On
Option Strict On
Imports System.IO
Imports System.Xml

Public Class F_MoveTopic

    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Must follow InitializeComponent, because filling the combo box needs its controls to
        ' exist.
        InitialiseTargetMapList()

    End Sub

    Private Sub btnBrowse_Click(sender As System.Object, e As System.EventArgs) Handles btnBrowse.Click
        Dim OpenFileDialog1 As New OpenFileDialog
        OpenFileDialog1.Title = "Task-Q Move Map"
        OpenFileDialog1.Filter = "Map Files|*.mmap"
        If (OpenFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK) Then
            Connect.strSelectedTargetMapPath = OpenFileDialog1.FileName
            Connect.strSelectedTargetMapName = OpenFileDialog1.SafeFileName
            Me.cboTargetMaps.Text = Connect.strSelectedTargetMapName
            ' Setting Text also selects a listed map of that name, whose path SelectedIndexChanged
            ' stores; the browsed path is the one to keep.
            Connect.strSelectedTargetMapPath = OpenFileDialog1.FileName
            btnMove.Enabled = File.Exists(Connect.strSelectedTargetMapPath)
            OpenFileDialog1.Dispose()
        Else
            OpenFileDialog1.Dispose()
        End If
    End Sub

    Private Sub InitialiseTargetMapList()
        Me.cboTargetMaps.Items.Clear()
        Try
            Dim xmlDoc As New XmlDocument()
            ' With no resolver, loading fetches no external DTD or entity.
            xmlDoc.XmlResolver = Nothing
            xmlDoc.Load(Connect.strFileXmlTargetMapList)

            ' Store all mindmap list
            Dim xListTargetMaps As XmlNode = xmlDoc.SelectSingleNode("TargetMaps")
            ' Each child node needs FileName and Default attributes, or an exception is raised and
            ' shown by the Catch. If several are Default, the last one's name stays in the box.
            For Each xNodeTargetMap As XmlNode In xListTargetMaps
                Me.cboTargetMaps.Items.Add(xNodeTargetMap.Attributes("FileName").Value)
                If xNodeTargetMap.Attributes("Default").Value = "True" Then
                    Me.cboTargetMaps.Text = xNodeTargetMap.Attributes("FileName").Value
                End If
            Next
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Private Sub cboTargetMaps_TextChanged(sender As System.Object, e As System.EventArgs) Handles cboTargetMaps.TextChanged
        ' This checks the stored path, not the typed text. Typing a new name leaves the previous
        ' path in force until a listed item is selected.
        If File.Exists(Connect.strSelectedTargetMapPath) Then
            btnMove.Enabled = True
        Else
            btnMove.Enabled = False
        End If
    End Sub

    Private Sub cboTargetMaps_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles cboTargetMaps.SelectedIndexChanged
        Dim xmlDoc As New XmlDocument()
        xmlDoc.XmlResolver = Nothing
        ' The list file is read again on each selection rather than cached.
        xmlDoc.Load(Connect.strFileXmlTargetMapList)

        ' Store all mindmap list
        Dim xListTargetMaps As XmlNode = xmlDoc.SelectSingleNode("TargetMaps")

        ' With duplicate FileName values, the last match's FilePath wins. With no match, the
        ' earlier path is kept.
        For Each xNodeTargetMap As XmlNode In xListTargetMaps
            If xNodeTargetMap.Attributes("FileName").Value = Me.cboTargetMaps.Text Then
                Connect.strSelectedTargetMapPath = xNodeTargetMap.Attributes("FilePath").Value
            End If
        Next

        If File.Exists(Connect.strSelectedTargetMapPath) Then
            btnMove.Enabled = True
        Else
            btnMove.Enabled = False
        End If
    End Sub

End Class
