''' <summary>
''' Modal progress dialog whose worker starts in the constructor, so processing begins as soon as
''' the form is created, before ShowDialog is called.
''' </summary>
Public Class F_TaskImportProgress

    Private Sub bgw_DoWOrk(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles BackgroundWorker1.DoWork

        ' Both maximums come from module state filled by ImportTaskQ; with Step 1, pbMaps reaches
        ' its maximum after one step per distinct map.
        pbMaps.Maximum = arrTargetMapList.Count
        pbTasks.Maximum = iTaskCount

        pbMaps.Value = 0
        pbTasks.Value = 0

        Try

            Try

                For Each map As String In arrTargetMapList

                    'backgroundworker handler.
                    ActionTaskMap(map)
                    'Increment the maps progress bar by one to show we've cleared it down.
                    pbMaps.PerformStep()

                Next

            Catch ex As Exception
                MsgBox(ex.Message)
            End Try

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
        Exit Sub

    End Sub

    Private Sub bgw_Completed(ByVal sender As Object, ByVal e As System.ComponentModel.AsyncCompletedEventArgs) Handles BackgroundWorker1.RunWorkerCompleted
        ' 1 is DialogResult.OK; setting it closes the modal form so ShowDialog returns.
        DialogResult = 1
    End Sub
    Private Sub cancelAsyncButton_Click( _
            ByVal sender As System.Object, _
            ByVal e As System.EventArgs) _
            Handles Me.FormClosing

        If (BackgroundWorker1.WorkerSupportsCancellation = True) Then

            ' Cancel the asynchronous operation.
            BackgroundWorker1.CancelAsync()
            ' 2 is DialogResult.Cancel. CancelAsync only sets CancellationPending.
            DialogResult = 2
        End If
    End Sub


    Public Sub New()

        InitializeComponent()

        'Run our processing thread
        BackgroundWorker1.WorkerSupportsCancellation = True
        If BackgroundWorker1.IsBusy <> True Then
            'start the background worker running (we've fired it async).
            BackgroundWorker1.RunWorkerAsync()
        End If

    End Sub


End Class
