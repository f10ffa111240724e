''' <summary>
''' Decides whether a newer release exists by probing the web for a text file named after the
''' running version, and offers the download page when it does. OfferUpdate calls CheckUpdates,
''' which builds the probe address from Version and checks both it and the site root through
''' UrlIsValid.
''' </summary>
Module M_CheckForUpdates
    Public Sub CheckForMapUpdate()

    End Sub

    Public Function Version() As String
        Dim versionInfo As FileVersionInfo = FileVersionInfo.GetVersionInfo(System.Reflection.Assembly.GetExecutingAssembly().Location)
        Return versionInfo.FileMajorPart & "." & versionInfo.FileMinorPart
    End Function

    ''' <summary>
    ''' A reachable file for the current version means no update is needed; an unreachable site also
    ''' returns False, so offline runs never prompt.
    ''' </summary>
    Public Function CheckUpdates() As Boolean
        Dim strURL As String = "https://www.taskvendor.example/addin_updates/TQ." & Version() & ".txt"
        If UrlIsValid("https://www.taskvendor.example") Then
            If UrlIsValid(strURL) Then
                Return False
            Else
                Return True
            End If
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Any exception counts as invalid, including the WebException that GetResponse raises for an
    ''' error status.
    ''' </summary>
    Public Function UrlIsValid(ByVal url As String) As Boolean

        If url.ToLower().StartsWith("www.") Then
            url = "https://" & url
        End If


        Dim req As System.Net.HttpWebRequest
        Dim res As System.Net.HttpWebResponse = Nothing
        Try
            req =
              DirectCast(System.Net.HttpWebRequest.Create(url), System.Net.HttpWebRequest)
            res = DirectCast(req.GetResponse(), System.Net.HttpWebResponse)

            Return True
        Catch ex As Exception
            Return False
        Finally
            If res IsNot Nothing Then res.Close()
        End Try

    End Function


    Public Sub OfferUpdate()
        If CheckUpdates() = True Then
            If MessageBox.Show("There is a Task-Q update available!" & vbCrLf & vbCrLf & "Do you want to download it now?", "Task-Q Update", MessageBoxButtons.YesNo, MessageBoxIcon.Information, MessageBoxDefaultButton.Button2, MessageBoxOptions.ServiceNotification) = DialogResult.Yes Then


                Try
                    Process.Start("https://www.taskvendor.example/download-gateway/downloads-access/")
                Catch ex As Exception
                    MsgBox(ex.Message)
                End Try
            End If
        End If
    End Sub
End Module
