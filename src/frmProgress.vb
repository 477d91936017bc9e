''' <summary>
''' Runs each configured backup task in turn on a worker thread and shows task and file progress,
''' then a summary when all tasks end or the user cancels. Load sets up the task count, and the
''' first Activated calls BackupStart, which processes task 0. ProcessCurrentTask copies the task's
''' settings into mobjSync, counts its files and starts Synchronizer.Backup on a new thread. The
''' ThreadDone event adds that task's totals to the form's counters and moves on to the next task or
''' to BackupComplete, which reports and closes the form. While a run is in progress,
''' btnCancel.Enabled serves as the "backup running" flag that Closing checks.
''' </summary>
Public Class frmProgress
    Private mintTotalFileCount As Int32
    Private mintTotalTaskCount As Int32
    ''' <summary>
    ''' Zero-based index into gobjSettings.Tasks. The value -1 means no task has started yet, and
    ''' the form shows "Task 0 of N".
    ''' </summary>
    Private mintCurrentTask As Int32 = 0
    Private WithEvents mobjSync As New Synchronizer
    Private mobjThread As Threading.Thread
    Private mintErrors As Int32
    Private mintFilesAnalyzed As Int32
    Private mintFilesCopied As Int32
    Private mdtStartDateTime As Date
    Private mdtEndDateTime As Date

    Private mblnFirstShow As Boolean = True
    Private mblnCancelled As Boolean = False

    Delegate Sub SetTextCallback(ByVal strValue As String)
    Delegate Sub SetNumCallback(ByVal intValue As Int32)

    ''' <summary>
    ''' The bar value is the zero-based index, so with 5 tasks the second one (index 1) shows 1 of
    ''' 5. The bar only reaches Maximum in BackupComplete.
    ''' </summary>
    Private Sub UpdateTaskCount()

        If mintCurrentTask = -1 Then
            lblTaskTitle.Text = ""
            lblTask.Text = "(Task 0 of " & mintTotalTaskCount.ToString & ")"
            ctrlTaskProgress.Value = 0
        Else
            lblTaskTitle.Text = gobjSettings.Tasks.Item(mintCurrentTask).Title
            lblTask.Text = "(Task " & (mintCurrentTask + 1).ToString & " of " & mintTotalTaskCount.ToString & ")"
            ctrlTaskProgress.Value = mintCurrentTask
        End If
        System.Windows.Forms.Application.DoEvents()
    End Sub
    Private Sub InitializeTaskCount()
        If gobjSettings.Tasks Is Nothing Then
            mintTotalTaskCount = 0
            ctrlTaskProgress.Maximum = mintTotalTaskCount
        Else
            mintTotalTaskCount = gobjSettings.Tasks.Count
            ctrlTaskProgress.Maximum = mintTotalTaskCount
        End If
        ' Set to -1 so UpdateTaskCount shows an empty title and a zero bar before the run starts.
        mintCurrentTask = -1
        Call UpdateTaskCount()
    End Sub

    Private Sub UpdateFileCount(ByVal intFileCount As Int32)
        lblFile.Text = "(File " & intFileCount.ToString & " of " & mintTotalFileCount.ToString & ")"
        ' ProgressBar.Value throws ArgumentOutOfRangeException above Maximum. The count can pass the
        ' total when InitializeFileCount failed or files were added during the run.
        ctrlFileProgress.Value = Math.Min(intFileCount, ctrlFileProgress.Maximum)
        System.Windows.Forms.Application.DoEvents()
    End Sub
    Private Sub InitializeFileCount()
        Cursor.Current = Cursors.WaitCursor
        lblStatus.Text = "Getting File Count..."
        System.Windows.Forms.Application.DoEvents()
        Try
            ' The count uses the source folder and recursion flag that CopySettingsFrom has just
            ' set, so it must run after that call. If it fails, the total and Maximum keep their
            ' values from the previous task, and the backup still starts.
            mintTotalFileCount = Synchronizer.CountFiles(mobjSync.SourceFolder, mobjSync.Recursive)
            Cursor.Current = Cursors.Default
        Catch ex As Exception
            Cursor.Current = Cursors.Default
            MessageBox.Show(Me, "Error getting file count for """ & mobjSync.SourceFolder & """: " & vbCrLf & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try
        ctrlFileProgress.Maximum = mintTotalFileCount
        Call UpdateFileCount(0)
    End Sub

    ''' <summary>
    ''' Once the run is cancelled, no further task starts, even if more remain. Moving past the last
    ''' index ends the run normally.
    ''' </summary>
    Private Sub MoveToNextTask()
        If mblnCancelled = True Then
            Call BackupComplete()
            Exit Sub
        End If

        mintCurrentTask += 1
        If mintCurrentTask >= gobjSettings.Tasks.Count Then
            Call BackupComplete()
        Else
            Call ProcessCurrentTask()
        End If
    End Sub

    Private Sub ProcessCurrentTask()
        Call UpdateTaskCount()
        ' Settings are copied before the file count and before the thread starts, because both
        ' read mobjSync.
        mobjSync.CopySettingsFrom(gobjSettings.Tasks.Item(mintCurrentTask))
        Call InitializeFileCount()
        ' Backup runs off the UI thread, so the form stays responsive. The run continues only when
        ' the Synchronizer raises ThreadDone.
        mobjThread = New Threading.Thread(AddressOf mobjSync.Backup)
        mobjThread.Start()
    End Sub

    Private Sub BackupStart()
        mdtStartDateTime = Now()
        mblnCancelled = False
        btnCancel.Enabled = True
        mintErrors = 0
        mintFilesAnalyzed = 0
        mintFilesCopied = 0

        ' Starts directly at index 0 rather than through MoveToNextTask, which would first
        ' increment the index.
        mintCurrentTask = 0
        Call ProcessCurrentTask()
    End Sub
    Private Sub BackupComplete()
        mobjThread = Nothing
        ' Setting the WithEvents field to Nothing detaches this form's event handlers from the
        ' Synchronizer.
        mobjSync = Nothing
        btnCancel.Enabled = False

        Dim strMsg As String
        If mblnCancelled = True Then
            lblStatus.Text = "Backup Cancelled"
            strMsg = "Backup Cancelled:" & vbCrLf
        Else
            ' Both bars are filled only on a normal finish. A cancelled run leaves them where they
            ' stopped.
            ctrlTaskProgress.Value = ctrlTaskProgress.Maximum
            Call UpdateFileCount(mintTotalFileCount)
            lblStatus.Text = "Backup Completed"
            strMsg = "Backup Completed:" & vbCrLf
        End If

        mdtEndDateTime = Now()
        Dim lngElapsedSeconds As Int64
        lngElapsedSeconds = DateDiff(DateInterval.Second, mdtStartDateTime, mdtEndDateTime)

        strMsg &= mintFilesAnalyzed.ToString & " Files Analyzed" & vbCrLf
        strMsg &= mintFilesCopied.ToString & " Files Copied" & vbCrLf
        ' For example, 125 seconds gives Floor(125 / 60) = 2 minutes and 125 Mod 60 = 5 seconds.
        strMsg &= Math.Floor(lngElapsedSeconds / 60).ToString & " Minutes " & (lngElapsedSeconds Mod 60).ToString & " Seconds"

        MessageBox.Show(Me, strMsg, My.Application.Info.Title, MessageBoxButtons.OK, MessageBoxIcon.Information)

        ' The error count is summed over every task that finished.
        If mintErrors > 0 Then
            If MessageBox.Show(Me, "There were errors processing one or more of the tasks.  Would you like to review the error log?", My.Application.Info.Title, MessageBoxButtons.YesNo, MessageBoxIcon.Stop) = Windows.Forms.DialogResult.Yes Then
                Try
                    Process.Start(gobjSettings.ErrorFile)
                Catch ex As Exception
                    MessageBox.Show(Me, "There was an error trying to display the log file.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
            End If
        End If

        ' Close, not Hide: under Mono a dialog ended by Hide leaves the menu disabled. btnCancel is
        ' disabled above, so Closing does not ask about a backup in progress.
        Me.Close()
    End Sub

    Private Sub UpdateFolderName(ByVal txtValue As String)
        ' When called from another thread, the call is marshalled to the UI thread through Invoke,
        ' which blocks until the label is set.
        If Me.lblFolderName.InvokeRequired Then
            Dim d As New SetTextCallback(AddressOf Me.UpdateFolderName)
            Me.Invoke(d, txtValue)
        Else
            Me.lblFolderName.Text = txtValue
        End If
    End Sub

    Private Sub UpdateStatus(ByVal txtValue As String)
        If Me.lblStatus.InvokeRequired Then
            Dim d As New SetTextCallback(AddressOf Me.UpdateStatus)
            Me.Invoke(d, txtValue)
        Else
            Me.lblStatus.Text = txtValue
        End If
    End Sub

    ''' <summary>
    ''' Cancel only asks the Synchronizer to stop. The form then waits for ThreadDone, where
    ''' MoveToNextTask sees the flag and calls BackupComplete.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        mdtEndDateTime = Now()
        btnCancel.Enabled = False
        mblnCancelled = True
        mobjSync.Cancel()
        lblStatus.Text = "Cancelling Backup..."
    End Sub

    Private Sub frmProgress_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        ' Activated fires each time the form regains focus, so this flag makes sure the backup
        ' starts only once.
        If mblnFirstShow = True Then
            mblnFirstShow = False
            Call BackupStart()
        End If
    End Sub
    Private Sub frmProgress_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Turning off the cross-thread check lets the CopyFile and DeleteFile handlers set labels
        ' directly, without Invoke.
        CheckForIllegalCrossThreadCalls = False
        mobjSync.ErrorFile = gobjSettings.ErrorFile
        mobjSync.HistoryFile = gobjSettings.HistoryFile
        Call InitializeTaskCount()
    End Sub

    Private Sub frmProgress_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        ' While a run is active, closing is always refused. Answering Yes starts the cancel, and
        ' the form closes later from BackupComplete.
        If btnCancel.Enabled Then
            If MessageBox.Show(Me, "There is a backup in progress, would you like to cancel the backup?", My.Application.Info.Title, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                ' Checked again because the run may have ended or been cancelled while the
                ' question was open.
                If btnCancel.Enabled Then
                    btnCancel.PerformClick()
                End If
            End If
            e.Cancel = True
        End If
    End Sub

    Private Sub objSync_CopyFile(ByVal strFolder As String, ByVal strFile As String) Handles mobjSync.CopyFile
        lblFolderName.Text = strFolder
        lblStatus.Text = "Copying File: " & strFile
        System.Windows.Forms.Application.DoEvents()
    End Sub

    Private Sub objSync_DeleteFile(ByVal strFolder As String, ByVal strFile As String) Handles mobjSync.DeleteFile
        lblFolderName.Text = strFolder
        lblStatus.Text = "Deleting File: " & strFile
        System.Windows.Forms.Application.DoEvents()
    End Sub

    ''' <summary>
    ''' intFileCount is the running file count for the task. UpdateFileCount clamps it to the bar's
    ''' Maximum.
    ''' </summary>
    Private Sub objSync_NextFolder(ByVal strFolder As String, ByVal intFileCount As Integer) Handles mobjSync.NextFolder
        Call UpdateFolderName(strFolder)
        Call UpdateStatus("Analyzing Files...")
        Call UpdateFileCount(intFileCount)
    End Sub

    Private Sub objSync_ThreadDone(ByVal intFileCount As Integer, ByVal intFilesCopied As Integer, ByVal intErrors As Integer) Handles mobjSync.ThreadDone
        ' Totals add up across tasks, because BackupStart resets them only once per run.
        mintErrors += intErrors
        mintFilesAnalyzed += intFileCount
        mintFilesCopied += intFilesCopied
        Call MoveToNextTask()
    End Sub
End Class
