''' <summary>
''' Tests the backup run on real folders made by TestFolder, checking the counts ThreadDone reports,
''' the files left on disk, the history and error logs, and the thread and order of events. Most
''' tests call Backup directly through RunBackup; the events test and the two frmProgress tests run
''' on a FormThread, pumping messages with DoEvents while the worker blocks in Send. The frmProgress
''' tests replace the global gobjSettings. The named-pipe tests rely on mkfifo and on a copy that
''' blocks until ReleasePipe opens the pipe for writing.
''' </summary>
Public Class BackupTests

    'Runs the backup on this thread; returns ThreadDone's files analyzed, files copied and errors
    Private Shared Function RunBackup(ByVal objSync As Synchronizer) As Integer()
        ' Raise delivers events by a direct call or a blocking Send, so ThreadDone's handler has
        ' run by the time Backup returns.
        Dim intResult() As Integer = Nothing
        AddHandler objSync.ThreadDone, Sub(intFiles, intCopied, intErrors) intResult = {intFiles, intCopied, intErrors}
        objSync.Backup()
        Return intResult
    End Function

    <Fact>
    Public Sub BackupJobCopiesDeletesAndLogsByTheTaskSettings()
        Using objFolder As New TestFolder
            objFolder.Write("src/new.txt", "new")
            objFolder.Write("src/changed.txt", "changed")
            ' The old date on the destination makes changed.txt differ under ModifiedDate, the
            ' default type.
            objFolder.Write("dst/changed.txt", "old", TestFolder.OldDate)
            objFolder.Write("src/same.txt", "same", TestFolder.OldDate)
            objFolder.Write("dst/same.txt", "same", TestFolder.OldDate)
            objFolder.Write("src/sub/deep/c.txt", "c")
            objFolder.Write("src/skip/s.txt", "s")
            objFolder.Write("src/temp.tmp", "t")
            objFolder.Write("dst/gone.txt", "gone")
            objFolder.Write("dst/old/o.txt", "o")
            Dim objTask As Synchronizer = objFolder.NewTask()
            objTask.Recursive = True
            objTask.DeleteMissing = True
            objTask.PerformCRC = True
            objTask.ExcludedFolders.Add("skip")
            objTask.ExcludedFiles.Add("temp.tmp")

            ' As frmProgress does: its Synchronizer takes the task's settings and runs on a thread.
            Dim objSync As New Synchronizer
            objSync.ErrorFile = objFolder.PathOf("errors.log")
            objSync.HistoryFile = objFolder.PathOf("history.log")
            ' Called after the log files are set, which CopySettingsFrom leaves alone.
            objSync.CopySettingsFrom(objTask)
            ' Six source files: new, changed, same, sub/deep/c, skip/s and temp.tmp; CountFiles
            ' ignores exclusions.
            Assert.Equal(6, Synchronizer.CountFiles(objSync.SourceFolder, objSync.Recursive))
            Dim intResult() As Integer = Nothing
            ' Join waits for the whole run, ThreadDone included, so the checks below see its final
            ' result.
            AddHandler objSync.ThreadDone, Sub(intFiles, intCopied, intErrors) intResult = {intFiles, intCopied, intErrors}
            Dim objThread As New Threading.Thread(AddressOf objSync.Backup)
            objThread.Start()
            objThread.Join()

            ' Four analyzed, because skip is an excluded folder and temp.tmp an excluded file;
            ' three copied, because same.txt has the same date as its copy; no errors.
            Assert.Equal({4, 3, 0}, intResult)
            Assert.Equal("changed", File.ReadAllText(objFolder.PathOf("dst/changed.txt")))
            Assert.True(File.Exists(objFolder.PathOf("dst/new.txt")))
            Assert.True(File.Exists(objFolder.PathOf("dst/sub/deep/c.txt")))
            Assert.False(Directory.Exists(objFolder.PathOf("dst/skip")))
            Assert.False(File.Exists(objFolder.PathOf("dst/temp.tmp")))
            Assert.False(File.Exists(objFolder.PathOf("dst/gone.txt")))
            Assert.False(Directory.Exists(objFolder.PathOf("dst/old")))
            Dim strHistory() As String = File.ReadAllLines(objFolder.PathOf("history.log"))
            Assert.Equal(3, strHistory.Count(Function(strLine) strLine.Contains("Copied")))
            ' The two deletions are gone.txt and the old folder with its contents.
            Assert.Equal(2, strHistory.Count(Function(strLine) strLine.Contains("Deleted")))
            ' LogError creates the error file only when it writes to it, so its absence means no
            ' errors.
            Assert.False(File.Exists(objFolder.PathOf("errors.log")))

            ' A second run of unchanged files copies nothing.
            Assert.Equal({4, 0, 0}, RunBackup(objSync))
        End Using
    End Sub

    <Fact>
    Public Sub BackupRaisesItsEventsOnTheThreadThatCreatedTheSynchronizer()
        Using objFolder As New TestFolder
            objFolder.Write("src/a.txt", "a")
            Dim objFormThread As Threading.Thread = Nothing
            Dim objHandlerThread As Threading.Thread = Nothing
            ' As frmProgress does: the Synchronizer is created on a thread that owns a form.
            FormThread.Run(
                Sub()
                    ' Creating a control installs the WinForms synchronization context on this
                    ' thread, so the Synchronizer made below captures it; reading Handle creates
                    ' the window.
                    Using objForm As New System.Windows.Forms.Form
                        Dim objHandle As IntPtr = objForm.Handle
                        objFormThread = Threading.Thread.CurrentThread
                        Dim objSync As Synchronizer = objFolder.NewTask()
                        Dim blnDone As Boolean = False
                        AddHandler objSync.CopyFile, Sub(strFolder, strFile) objHandlerThread = Threading.Thread.CurrentThread
                        AddHandler objSync.ThreadDone, Sub(intFiles, intCopied, intErrors) blnDone = True
                        ' The worker blocks in Send on each event until this thread handles it, so
                        ' the loop below has to pump messages or neither thread moves on.
                        Call New Threading.Thread(AddressOf objSync.Backup).Start()
                        Do Until blnDone
                            System.Windows.Forms.Application.DoEvents()
                        Loop
                    End Using
                End Sub)
            ' CopyFile ran on the form thread, not on the worker.
            Assert.Same(objFormThread, objHandlerThread)
        End Using
    End Sub

    'Shows the window, starts its backup and returns once the first copy, that of a named pipe,
    'has begun; the copy waits for ReleasePipe
    Private Shared Sub StartAndWaitForTheCopy(ByVal objForm As frmProgress)
        objForm.Show()
        ' No window manager activates it here, so the test raises Activated, which starts the backup.
        objForm.GetType.GetMethod("OnActivated", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(objForm, {EventArgs.Empty})
        ' Pumps messages while waiting, so events sent from the worker can be handled.
        Do Until objForm.lblStatus.Text.StartsWith("Copying File")
            System.Windows.Forms.Application.DoEvents()
        Loop
    End Sub

    'A writer in the background: it waits for the copy, if the copy never started
    Private Shared Sub ReleasePipe(ByVal strPipe As String)
        ' Opening a named pipe for writing blocks until a reader opens it; writing nothing and
        ' closing lets the reader's copy finish with an empty file. As a background thread, the
        ' writer does not keep the process alive if no reader ever comes.
        Dim objWriter As New Threading.Thread(Sub() File.WriteAllText(strPipe, "")) With {.IsBackground = True}
        objWriter.Start()
    End Sub

    <Fact>
    Public Sub FilesAddedDuringABackupDoNotStopTheRestOfIt()
        Using objFolder As New TestFolder
            ' The run counts two files, the pipe and f.txt, and two more come while the pipe is copied.
            Dim strPipe As String = objFolder.PathOf("src/pipe")
            objFolder.Write("src/sub/deeper/f.txt", "f")
            ' WaitForExit makes sure the pipe exists before the run starts.
            Process.Start("mkfifo", strPipe).WaitForExit()
            gobjSettings = New Settings
            Dim objTask As Synchronizer = objFolder.NewTask()
            objTask.Recursive = True
            gobjSettings.Tasks.Add(objTask)
            Dim lstTitles As New List(Of String)

            FormThread.Run(
                Sub()
                    ' Every message box shown during the run adds its title to lstTitles.
                    Using objForm As New frmProgress, objAnswer As IDisposable = FormThread.AnswerMessageBoxes(lstTitles)
                        Call StartAndWaitForTheCopy(objForm)
                        ' Both files go into src/sub, which the recursive run has not yet listed
                        ' while the pipe in src is being copied.
                        objFolder.Write("src/sub/added1.txt", "1")
                        objFolder.Write("src/sub/added2.txt", "2")
                        Call ReleasePipe(strPipe)
                        Do Until objForm.IsDisposed
                            System.Windows.Forms.Application.DoEvents()
                        Loop
                    End Using
                End Sub)

            ' f.txt lies below src/sub, so the run carried on past the added files into deeper
            ' folders.
            Assert.True(File.Exists(objFolder.PathOf("dst/sub/deeper/f.txt")))
            ' The summary, and no offer of the error log.
            Assert.Equal(1, lstTitles.Count)
        End Using
    End Sub

    <Fact>
    Public Sub ClosingARunningBackupAsksAndCancelsIt()
        Using objFolder As New TestFolder
            ' Copying a named pipe waits for a writer, so the first task is still running when the
            ' window is closed.
            Dim strPipe As String = objFolder.PathOf("src/pipe")
            ' mkfifo needs the folder to exist, and no file is written here to create it.
            Directory.CreateDirectory(objFolder.PathOf("src"))
            Process.Start("mkfifo", strPipe).WaitForExit()
            gobjSettings = New Settings
            ' Two tasks, so the test can show that the second never starts.
            gobjSettings.Tasks.Add(objFolder.NewTask())
            gobjSettings.Tasks.Add(objFolder.NewTask())
            Dim lstTitles As New List(Of String)

            FormThread.Run(
                Sub()
                    ' The answer Yes goes to the question asked on closing.
                    Using objForm As New frmProgress, objAnswer As IDisposable = FormThread.AnswerMessageBoxes(lstTitles, "Yes")
                        Try
                            Call StartAndWaitForTheCopy(objForm)
                            ' The form is not disposed yet, because the copy is still blocked on
                            ' the pipe.
                            objForm.Close()
                            Assert.False(objForm.IsDisposed)
                        Finally
                            ' In Finally, so the blocked copy is released and the worker can
                            ' finish even if an assertion above fails.
                            Call ReleasePipe(strPipe)
                        End Try
                        Do Until objForm.IsDisposed
                            System.Windows.Forms.Application.DoEvents()
                        Loop
                        ' The second task never ran.
                        Assert.Equal("(Task 1 of 2)", objForm.lblTask.Text)
                        Assert.Equal("Backup Cancelled", objForm.lblStatus.Text)
                    End Using
                End Sub)

            ' The question, then the summary.
            Assert.Equal(2, lstTitles.Count)
        End Using
    End Sub

    ' near: same text, dates 1 second apart (within the threshold); far: same text, 10 seconds
    ' apart; content: other text, same date.
    <Theory>
    <InlineData(Enums.DifferenceType.ModifiedDate, "far")>
    <InlineData(Enums.DifferenceType.CRCCheck, "content")>
    <InlineData(Enums.DifferenceType.ModifiedDateCRC, "content,far")>
    <InlineData(Enums.DifferenceType.ForceOverwrite, "content,far,near")>
    Public Sub EachDifferenceTypeCopiesTheFilesItFindsDifferent(ByVal enmType As Enums.DifferenceType, ByVal strCopied As String)
        ' With DateThreshold 2: near is 1 second apart, not above 2, so only ForceOverwrite copies
        ' it; far is 10 seconds apart; content has equal dates, so only a CRC finds it.
        Using objFolder As New TestFolder
            objFolder.Write("src/near.txt", "x", TestFolder.OldDate.AddSeconds(1))
            objFolder.Write("dst/near.txt", "x", TestFolder.OldDate)
            objFolder.Write("src/far.txt", "x", TestFolder.OldDate.AddSeconds(10))
            objFolder.Write("dst/far.txt", "x", TestFolder.OldDate)
            objFolder.Write("src/content.txt", "new", TestFolder.OldDate)
            objFolder.Write("dst/content.txt", "older", TestFolder.OldDate)
            Dim objSync As Synchronizer = objFolder.NewTask()
            objSync.DiffType = enmType
            objSync.DateThreshold = 2
            Dim lstCopied As New List(Of String)
            ' Names without their extension, so the expected strings stay short.
            AddHandler objSync.CopyFile, Sub(strFolder, strFile) lstCopied.Add(Path.GetFileNameWithoutExtension(strFile))

            RunBackup(objSync)

            ' Sorted because Directory.GetFiles returns files in no fixed order.
            lstCopied.Sort()
            Assert.Equal(strCopied, String.Join(",", lstCopied))
        End Using
    End Sub

    <Fact>
    Public Sub WithoutRecursiveOnlyTheTopFolderIsBackedUpAndCleaned()
        Using objFolder As New TestFolder
            objFolder.Write("src/a.txt", "a")
            objFolder.Write("src/sub/b.txt", "b")
            objFolder.Write("dst/extra.txt", "x")
            objFolder.Write("dst/keep/k.txt", "k")
            Dim objSync As Synchronizer = objFolder.NewTask()
            objSync.DeleteMissing = True

            ' One file analyzed and copied, a.txt; sub/b.txt is never visited.
            Assert.Equal({1, 1, 0}, RunBackup(objSync))

            Assert.False(Directory.Exists(objFolder.PathOf("dst/sub")))
            Assert.False(File.Exists(objFolder.PathOf("dst/extra.txt")))
            ' Kept because DeleteMissingItems removes folders only in recursive runs.
            Assert.True(File.Exists(objFolder.PathOf("dst/keep/k.txt")))
        End Using
    End Sub

    <Fact>
    Public Sub ErrorsAreCountedAndLoggedAndTheRestStillRuns()
        Using objFolder As New TestFolder
            objFolder.Write("src/a.txt", "a")
            ' A link to nothing is copied as a link, and cannot be read for its CRC.
            objFolder.Link("src/broken.txt", "/nonexistent")
            ' Mono copies no bytes of a /proc file, so the copy's CRC differs from the source's.
            objFolder.Link("src/uptime.txt", "/proc/uptime")
            Dim objSync As Synchronizer = objFolder.NewTask()
            ' ForceOverwrite copies all three files, so each link is copied and then CRC-checked.
            objSync.DiffType = Enums.DifferenceType.ForceOverwrite
            objSync.PerformCRC = True
            objSync.ErrorFile = objFolder.PathOf("errors.log")

            ' Three analyzed and three copied, as a copy is counted before its CRC check; two
            ' errors, one for the unreadable link and one for the mismatch on uptime.txt.
            Assert.Equal({3, 3, 2}, RunBackup(objSync))

            Assert.True(File.Exists(objFolder.PathOf("dst/a.txt")))
            Dim strErrors() As String = File.ReadAllLines(objSync.ErrorFile)
            Assert.Equal(2, strErrors.Length)
            Assert.Contains(strErrors, Function(strLine) strLine.Contains("broken.txt"))
            Assert.Contains(strErrors, Function(strLine) strLine.Contains("uptime.txt") AndAlso strLine.Contains("CRC"))

            ' A missing source folder is one error, and the run still reports its end.
            objSync.SourceFolder = objFolder.PathOf("missing")
            ' The counters reset at the start of the run, and listing the missing folder throws
            ' before any file is counted, giving one error.
            Assert.Equal({0, 0, 1}, RunBackup(objSync))
            ' The third line is appended to the same error file.
            Assert.Equal(3, File.ReadAllLines(objSync.ErrorFile).Length)
        End Using
    End Sub

    <Fact>
    Public Sub CancelledRunsStillRaiseTheirLastEvent()
        Using objFolder As New TestFolder
            objFolder.Write("src/a.txt", "a")
            Dim objSync As Synchronizer = objFolder.NewTask()
            Dim intRows As Integer = 0
            Dim blnDiffDone As Boolean = False
            AddHandler objSync.DiffFound, Sub(strType, strSource, strDest, strFile, strDiff) intRows += 1
            AddHandler objSync.DiffDone, Sub() blnDiffDone = True

            ' Cancelling before either run: mblnCancel is never cleared, so both runs below stop
            ' at their first file.
            objSync.Cancel()

            ' NextFolder is still raised and the destination folder is created before the first
            ' check, but no file is analyzed.
            Assert.Equal({0, 0, 0}, RunBackup(objSync))
            Assert.False(File.Exists(objFolder.PathOf("dst/a.txt")))
            ' DiffFolder returns at its first source file, before any DiffFound, and DiffDone is
            ' still raised.
            objSync.FindDiffs()
            Assert.True(blnDiffDone)
            Assert.Equal(0, intRows)
        End Using
    End Sub

End Class
