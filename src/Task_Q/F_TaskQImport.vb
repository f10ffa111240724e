Imports System
Imports System.IO
Imports System.Collections
Imports System.Collections.Generic
Imports System.Resources
Imports System.Windows.Forms
Imports Mindjet.MindManager.Interop
Imports System.Reflection
Imports System.Runtime.InteropServices
Imports System.Runtime.InteropServices.Marshal

Imports System.Xml
Imports System.Linq
''' <summary>
''' Shared state: the progress form reads iTaskCount and arrTargetMapList, so these must be filled
''' before it is created.
''' </summary>
Module F_TaskQImport

    'XML variables
    Public xmlDoc As New XmlDocument() 'create an XML document object
    Public xmlRootNode As XmlNode 'create the XmlNode object 
    Public xmlChildNode As XmlNode 'create child nodes 
    Public iTaskCount As Integer = 0

    Public arrTargetMapList As New ArrayList

    Public Sub ImportTaskQ()

        ' Reset so repeated imports don't add to the previous run's counts and maps.
        iTaskCount = 0
        arrTargetMapList.Clear()
        'Check that we have the Task-Q list file available.

        If File.Exists(Connect.strFileXmlTaskQueueList) Then

            Try
                'open and load file 
                xmlDoc.Load(Connect.strFileXmlTaskQueueList)

                'select root node
                xmlRootNode = xmlDoc.SelectSingleNode("MyTasks") 'the node name should match between <>.

                'Get a list of unique maps to be processed
                For Each xmlChildNode In xmlRootNode
                    'Count the tasks we need to do
                    iTaskCount = iTaskCount + 1
                    ' Keeps distinct paths in first-seen order, compared case-sensitively. A child
                    ' without TargetMapPath throws and ends the import at the catch.
                    If arrTargetMapList.Contains(xmlChildNode.Attributes("TargetMapPath").Value) = False Then
                        arrTargetMapList.Add(xmlChildNode.Attributes("TargetMapPath").Value)
                    End If
                Next

            Catch ex As Exception

                MsgBox(ex.ToString)
                Exit Sub

            End Try

            ' With an empty queue there is no prompt and nothing is cleared.
            If arrTargetMapList.Count > 0 Then
                If MsgBox("There are " & iTaskCount & " Task-Q items pending import to " & arrTargetMapList.Count & " Task-Q Maps. Do you wish to import them now?", vbYesNo, "Task-Q Items Pending!") = vbYes Then
                    'Yes was pressed
                    Call PurgeTaskList()

                End If
            End If

        Else
            'Task-Q list file could not be found.
            MsgBox("Task-Q could not locate the Queue file. Please check your installation!", vbInformation, "Task-Q Queue File Not Found!")
        End If


        Exit Sub


    End Sub

    ''' <summary>
    ''' ShowDialog blocks until the form closes; the queue is emptied only when every map was
    ''' imported. A closed dialog or a failed map leaves queued the tasks not yet imported.
    ''' </summary>
    Private Sub PurgeTaskList()

        Try

            Dim frm As F_TaskImportProgress
            frm = New F_TaskImportProgress
            If frm.ShowDialog() = DialogResult.OK Then
                ClearXMLTaskList()
                MsgBox("Tasks have been distributed!", vbInformation, "Task-Q Tasks Distributed")
            End If

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

    End Sub

    Private Sub ClearXMLTaskList()

        Try
            ' RemoveAll drops the children and attributes but keeps the MyTasks element, so later
            ' loads still find the root.
            xmlRootNode.RemoveAll()
            xmlDoc.Save(Connect.strFileXmlTaskQueueList)


        Catch ex As Exception

            MsgBox(ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Reuses the shared xmlDoc and xmlRootNode, replacing whatever ImportTaskQ loaded. Returns 0
    ''' when the file is missing or unreadable.
    ''' </summary>
    Public Function CountTasks() As Integer

        Dim iCount As Integer = 0
        'Check that we have the Task-Q list file available.

        If File.Exists(Connect.strFileXmlTaskQueueList) Then

            Try
                'open and load file 
                xmlDoc.Load(Connect.strFileXmlTaskQueueList)

                'select root node
                xmlRootNode = xmlDoc.SelectSingleNode("MyTasks") 'the node name should match between <>.

                For Each xmlChildNode In xmlRootNode
                    'Count the tasks we need to do
                    iCount = iCount + 1
                Next

            Catch ex As Exception

                ' Any partial count is discarded on error.
                iCount = 0

            End Try

        End If

        CountTasks = iCount

    End Function

End Module
