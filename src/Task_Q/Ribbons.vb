Imports System.Windows.Forms
Imports System.ComponentModel
Imports Mindjet.MindManager.Interop
Public Class Ribbons

    ''' <summary>
    ''' Returns the existing tab with a matching Uri, or appends a new one; on error it shows the
    ''' message and returns Nothing.
    ''' </summary>
    Public Shared Function CreateRibbon(ByVal m_app As Mindjet.MindManager.Interop.Application, ByVal ribbonDisplayName As String, ByVal ribbonURI As String) As RibbonTab

        Try
            'Check for the existence of our ribbontab and then a group within
            Dim objRibbonTabs As RibbonTabs = m_app.Ribbon.Tabs

            Dim objRibbonTab As RibbonTab = Nothing
            Dim boolfound As Boolean = False

            '*************RIBBON TAB***********************

            'Firstly test for whether the Ribbon already exists
            For Each objTab As RibbonTab In objRibbonTabs

                ' Matching is by Uri, not display name; if several tabs match, the last one is
                ' kept.
                If objTab.Uri = ribbonURI Then
                    boolfound = True
                    objRibbonTab = objTab
                End If

            Next

            'Ribbon could already exist which means it won't be added a second time.
            If boolfound = True Then

                CreateRibbon = objRibbonTab
                Exit Function

            End If

            ' Passing Count as the index places the new tab after all existing ones.
            objRibbonTab = objRibbonTabs.Add(objRibbonTabs.Count, ribbonDisplayName, ribbonURI)
            CreateRibbon = objRibbonTab

        Catch ex As Exception
            MsgBox(ex.ToString)

            Exit Function
        End Try

    End Function

    ''' <summary>
    ''' Same find-or-add rule for groups, but the first matching group is returned.
    ''' </summary>
    Public Shared Function CreateGroupTab(ByVal ribbonTab As RibbonTab, ByVal Displayname As String, ByVal URI As String) As RibbonGroup

        Try

            'Now test if we want to add our group
            For Each objGroup As RibbonGroup In ribbonTab.Groups

                If objGroup.Uri = URI Then
                    CreateGroupTab = objGroup
                    Exit Function
                End If
            Next

            'We'll only add the group if it doesn't already exist
            CreateGroupTab = ribbonTab.Groups.Add(ribbonTab.Groups.Count, Displayname, URI, String.Empty)

        Catch ex As Exception
            MsgBox(ex.ToString)

            Exit Function
        End Try

    End Function
End Class
