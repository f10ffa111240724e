''' <summary>
''' Modal progress dialog whose worker starts in the constructor, so processing begins as soon as
''' the form is created, before ShowDialog is called.
''' </summary>
Public Class F_TaskImportProgress

    Private Sub bgw_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles BackgroundWorker1.DoWork

        Try

            Try

                For Each map As String In arrTargetMapList

                    ' Closing the dialog stops the import before the next map.
                    If BackgroundWorker1.CancellationPending Then
                        e.Cancel = True
                        Exit For
                    End If
                    'backgroundworker handler.
                    ActionTaskMap(map)
                    'Increment the maps progress bar by one to show we've cleared it down.
                    BackgroundWorker1.ReportProgress(0, pbMaps)

                Next

            Catch ex As Exception
                MsgBox(ex.Message)
                ' A failed map ends the import as a cancelled one: its tasks and those of the
                ' maps after it stay queued.
                e.Cancel = True
            End Try

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
        Exit Sub

    End Sub

    ''' <summary>The bars are stepped here, on the dialog's thread, for the worker.</summary>
    Private Sub bgw_ProgressChanged(ByVal sender As Object, ByVal e As System.ComponentModel.ProgressChangedEventArgs) Handles BackgroundWorker1.ProgressChanged
        CType(e.UserState, ProgressBar).PerformStep()
    End Sub

    Private Sub bgw_Completed(ByVal sender As Object, ByVal e As System.ComponentModel.AsyncCompletedEventArgs) Handles BackgroundWorker1.RunWorkerCompleted
        ' Setting DialogResult closes the modal form so ShowDialog returns.
        If e.Cancelled Then
            DialogResult = DialogResult.Cancel
        Else
            DialogResult = DialogResult.OK
        End If
    End Sub
    Private Sub F_TaskImportProgress_FormClosing( _
            ByVal sender As System.Object, _
            ByVal e As System.EventArgs) _
            Handles Me.FormClosing

        ' Only a close while the worker runs cancels it; the close that completion makes keeps OK.
        If BackgroundWorker1.IsBusy AndAlso (BackgroundWorker1.WorkerSupportsCancellation = True) Then

            ' Cancel the asynchronous operation.
            BackgroundWorker1.CancelAsync()
            ' CancelAsync only sets CancellationPending.
            DialogResult = DialogResult.Cancel
        End If
    End Sub


    Public Sub New()

        InitializeComponent()

        ' Both maximums come from module state filled by ImportTaskQ; with Step 1, pbMaps reaches
        ' its maximum after one step per distinct map.
        pbMaps.Maximum = arrTargetMapList.Count
        pbTasks.Maximum = iTaskCount

        pbMaps.Value = 0
        pbTasks.Value = 0

        'Run our processing thread
        BackgroundWorker1.WorkerSupportsCancellation = True
        BackgroundWorker1.WorkerReportsProgress = True
        If BackgroundWorker1.IsBusy <> True Then
            'start the background worker running (we've fired it async).
            BackgroundWorker1.RunWorkerAsync()
        End If

    End Sub


End Class
