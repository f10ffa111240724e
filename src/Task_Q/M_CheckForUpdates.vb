' Checks on a separate thread whether a newer add-in build exists by probing a web server, and
' offers to open a download page. UpdateThread starts CheckForMapUpdate, which calls CheckUpdates;
' that builds a file address from the assembly's major.minor file version and asks UrlIsValid
' about both the site and that file. An update is reported only when the site answers but the
' versioned file does not.
Imports System
Imports System.Reflection
Imports System.Windows
Imports Mindjet.MindManager.Interop
Imports System.Windows.Forms
Imports System.IO.File
Imports System.IO
Imports System.Threading
Imports Microsoft.Win32
Imports System.Net
Imports System.Diagnostics.FileVersionInfo

Module M_CheckForUpdates

    Public Sub UpdateThread()

        ' The network waits and the message box run off the caller's thread, so they don't block
        ' it.
        Dim myThread As New System.Threading.Thread(AddressOf CheckForMapUpdate)
        myThread.Start()

    End Sub

    Public Sub CheckForMapUpdate()

        If CheckUpdates() = True Then
            If MsgBox("There is a Task-Q update available!" & vbNewLine & vbNewLine & "Do you want to download it now?", vbYesNo, "Task-Q Update") = vbYes Then

                Try

                    Process.Start("https://www.updates.example/download-gateway/downloads-access/")


                Catch ex As Exception
                    MsgBox(ex.Message)
                End Try
            End If

        End If


    End Sub

    Public Function Version() As String

        ' To get the locaton the assembly normally placed in an application directory  
        Dim info As FileVersionInfo = FileVersionInfo.GetVersionInfo(System.Reflection.Assembly.GetExecutingAssembly().Location)

        Version = info.FileMajorPart & "." & info.FileMinorPart

    End Function

    Public Function CheckUpdates() As Boolean

        Dim strMyDownload As String
        Dim strWebSite As String
        Dim boolUpdateAvailable As Boolean

        strWebSite = "https://www.updates.example"
        strMyDownload = "https://www.updates.example/addin_updates/TQ." & Version & ".txt"

        Select Case True

            Case UrlIsValid(strWebSite) = True

                If UrlIsValid(strMyDownload) = True Then
                    'The file exists so there's no update to do yet.
                    boolUpdateAvailable = False
                Else
                    ' For version 2.5, a reachable site with no matching file means an update.
                    boolUpdateAvailable = True
                End If

            ' An unreachable site never prompts, so working offline stays silent.
            Case Else
                'Can't connect to the web server.
                boolUpdateAvailable = False

        End Select

        CheckUpdates = boolUpdateAvailable

    End Function

    Public Function UrlIsValid(ByVal url As String) As Boolean
        If url.ToLower.StartsWith("www.") Then url = "https://" & url

        Dim request As System.Net.HttpWebRequest
        Dim response As System.Net.HttpWebResponse = Nothing

        Try
            request = System.Net.WebRequest.Create(url)
            response = request.GetResponse
            Return True
        Catch
            ' Any failure, including an HTTP error status that GetResponse throws on, counts as
            ' invalid.
            Return False
        Finally
            If Not response Is Nothing Then response.Close()
        End Try
    End Function
End Module
