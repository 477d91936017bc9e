''' <summary>
''' Checks how Synchronizer and frmFileView find differences between a source and a destination
''' folder. PrepareFolders builds one src/dst pair that holds each kind of difference, and FindDiffs
''' searches it on a separate thread, turning each DiffFound event into a sorted text row. The form
''' tests replace the global gobjSettings and run frmFileView on the shared form thread. There they
''' wait for the search thread by pumping messages and read the titles of the message boxes that
''' appeared. Separate tests cover TrimBackTo and ManualFolderCopy.
''' </summary>
Public Class CompareTests

    'Prepares a pair of folders with every kind of difference
    Private Shared Function PrepareFolders(ByVal objFolder As TestFolder) As Synchronizer
        ' new.txt exists only in src, so it is expected as a NoDest file row.
        objFolder.Write("src/new.txt", "new")
        objFolder.Write("src/changed.txt", "changed")
        ' The dst copy differs from src in both text and modified date, which gives the single
        ' Diff row.
        objFolder.Write("dst/changed.txt", "old", TestFolder.OldDate)
        ' same.txt has the same text and date on both sides, so no row is expected for it.
        objFolder.Write("src/same.txt", "same", TestFolder.OldDate)
        objFolder.Write("dst/same.txt", "same", TestFolder.OldDate)
        ' gone.txt exists only in dst, so it is expected as a NoSource row.
        objFolder.Write("dst/gone.txt", "gone")
        ' Matched by name against ExcludedFiles below, so no row appears for temp.tmp.
        objFolder.Write("src/temp.tmp", "t")
        objFolder.Write("src/sub/b.txt", "b")
        ' dst/sub exists but is empty, so the folder itself gives no row, while b.txt inside it
        ' shows up as NoDest with source "/sub", and only when recursing.
        Directory.CreateDirectory(objFolder.PathOf("dst/sub"))
        ' Only a Folder row for the whole of "only" is expected; x.txt inside it gets no row of
        ' its own, and the same holds for y.txt under dst/extra.
        objFolder.Write("src/only/x.txt", "x")
        objFolder.Write("dst/extra/y.txt", "y")
        objFolder.Write("src/skip/s.txt", "s")
        Dim objTask As Synchronizer = objFolder.NewTask()
        ' These names match the "skip" folder and temp.tmp created above, which keeps both out of
        ' every expected list.
        objTask.ExcludedFolders.Add("skip")
        objTask.ExcludedFiles.Add("temp.tmp")
        Return objTask
    End Function

    'Searches as frmFileView.DiffFolders does; returns the rows as "type name code source"
    Private Shared Function FindDiffs(ByVal objTask As Synchronizer, ByVal blnRecurse As Boolean) As List(Of String)
        Dim lstRows As New List(Of String)
        ' A copy of the task is searched, so setting Recursive does not change the task passed in.
        Dim objSync As New Synchronizer
        objSync.CopySettingsFrom(objTask)
        objSync.Recursive = blnRecurse
        ' The task's SourceFolder prefix is cut from the source path and backslashes become "/",
        ' so a file in src/sub gives "/sub" and a file in src itself gives "". This is why rows
        ' such as "File changed.txt Diff " end in a space.
        AddHandler objSync.DiffFound, Sub(strType, strSource, strDest, strFile, strDiff) lstRows.Add(strType & " " & strFile & " " & strDiff & " " & strSource.Substring(objTask.SourceFolder.Length).Replace("\", "/"))
        Dim objThread As New Threading.Thread(AddressOf objSync.FindDiffs)
        objThread.Start()
        ' Join makes sure every event has been added to lstRows before it is sorted.
        objThread.Join()
        ' Sorting makes the comparison independent of the order of the events; "File" rows sort
        ' before "Folder" rows.
        lstRows.Sort()
        Return lstRows
    End Function

    <Fact>
    Public Sub CompareJobRaisesARowForEachDifference()
        Using objFolder As New TestFolder
            Assert.Equal({"File b.txt NoDest /sub", "File changed.txt Diff ", "File gone.txt NoSource ", "File new.txt NoDest ",
                          "Folder extra NoSource /extra", "Folder only NoDest /only"}, FindDiffs(PrepareFolders(objFolder), True))
        End Using
    End Sub

    <Fact>
    Public Sub CompareScreenListsEveryTaskAndFindsTheDiffsOfOne()
        Using objFolder As New TestFolder
            Dim objMissing As Synchronizer = objFolder.NewTask()
            objMissing.SourceFolder = objFolder.PathOf("missing")
            objMissing.Recursive = True
            ' Tasks(0) has a missing source folder, so the form must cope with it and still list
            ' the task after it.
            gobjSettings = New Settings
            gobjSettings.Tasks.Add(objMissing)
            gobjSettings.Tasks.Add(PrepareFolders(objFolder))
            gobjSettings.Tasks(1).Recursive = True
            Dim lstTitles As New List(Of String)

            FormThread.Run(
                Sub()
                    ' A timer records the title of each message box and closes it, so the box
                    ' shown at the end of the search cannot block the form thread.
                    Using objForm As New frmFileView, objAnswer As IDisposable = FormThread.AnswerMessageBoxes(lstTitles)
                        objForm.Show()
                        ' A task whose source folder is missing is listed, and so are the tasks after it.
                        Assert.Equal({"Task", "Task"}, objForm.treeFolders.Nodes.Cast(Of System.Windows.Forms.TreeNode).Select(Function(objNode) objNode.Text))
                        ' The task with the missing source folder gets no child nodes.
                        Assert.Equal(0, objForm.treeFolders.Nodes(0).Nodes.Count)
                        objForm.treeFolders.SelectedNode = objForm.treeFolders.Nodes(1)
                        objForm.btnExpandAll.PerformClick()
                        ' btnExpandAll becomes enabled again when the search ends; DoEvents pumps
                        ' messages so the results from the search thread reach the form.
                        Do Until objForm.btnExpandAll.Enabled
                            System.Windows.Forms.Application.DoEvents()
                        Loop
                        ' Six matches the six rows of the recursive search in
                        ' CompareJobRaisesARowForEachDifference.
                        Assert.Equal(6, objForm.lstDiffs.Items.Count)
                        Assert.Equal("6 differences found!", objForm.lblSearchResults.Text)
                    End Using
                End Sub)

            ' Exactly one message box appeared, the one raised when the search finished.
            Assert.Equal({"Find Complete"}, lstTitles)
        End Using
    End Sub

    <Fact>
    Public Sub ClosingTheCompareScreenDuringASearchEndsTheSearchQuietly()
        Using objFolder As New TestFolder
            gobjSettings = New Settings
            gobjSettings.Tasks.Add(PrepareFolders(objFolder))
            Dim lstTitles As New List(Of String)

            FormThread.Run(
                Sub()
                    Using objAnswer As IDisposable = FormThread.AnswerMessageBoxes(lstTitles)
                        ' As the menu does, the window is closed and disposed while the search runs.
                        Dim objForm As New frmFileView
                        objForm.Show()
                        objForm.treeFolders.SelectedNode = objForm.treeFolders.Nodes(0)
                        objForm.btnExpandAll.PerformClick()
                        ' The private search thread is read through reflection so the test can
                        ' wait for it after the form is gone.
                        Dim objThread As Threading.Thread = objForm.GetType.GetField("mobjThread", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(objForm)
                        objForm.Close()
                        objForm.Dispose()
                        ' Pumping while the thread runs lets any callback it posts to the form
                        ' thread run before the asserts.
                        Do While objThread.IsAlive
                            System.Windows.Forms.Application.DoEvents()
                        Loop
                        ' The search's end no longer reaches the window; in the program its message box
                        ' over the disposed window ended the program.
                        Assert.Equal("", objForm.lblSearchResults.Text)
                    End Using
                End Sub)

            ' No message box appeared at all.
            Assert.Empty(lstTitles)
        End Using
    End Sub

    <Fact>
    Public Sub ThisFolderOnlyListsNothingFromSubfolders()
        Using objFolder As New TestFolder
            ' Without recursion, b.txt in sub and both Folder rows drop out, leaving only the rows
            ' for files in the top folder.
            Assert.Equal({"File changed.txt Diff ", "File gone.txt NoSource ", "File new.txt NoDest "}, FindDiffs(PrepareFolders(objFolder), False))
        End Using
    End Sub

    <Fact>
    Public Sub TrimBackToTakesTheNameFromThePathsOfThisMachine()
        Using objFolder As New TestFolder
            Directory.CreateDirectory(objFolder.PathOf("src/sub"))

            ' Mono returns the folder as given, then "/" and the name: ".../src/sub" from "...\src".
            Assert.Equal("sub", Synchronizer.TrimBackTo(Directory.GetDirectories(objFolder.Root & "\src")(0), "\"))
            ' With plain backslash paths, the part after the last "\" is returned.
            Assert.Equal("c", Synchronizer.TrimBackTo("a\b\c", "\"))
            ' A string with no "\" comes back whole.
            Assert.Equal("name", Synchronizer.TrimBackTo("name", "\"))
        End Using
    End Sub

    <Fact>
    Public Sub FolderCopyTakesSubfoldersOnlyWhenAsked()
        Using objFolder As New TestFolder
            objFolder.Write("src/a.txt", "a")
            objFolder.Write("src/sub/b.txt", "b")

            ' Passing False copies only the top-level files, so flat/sub must not exist.
            Synchronizer.ManualFolderCopy(objFolder.PathOf("src"), objFolder.PathOf("flat"), False)
            Synchronizer.ManualFolderCopy(objFolder.PathOf("src"), objFolder.PathOf("deep"), True)

            Assert.Equal("a", File.ReadAllText(objFolder.PathOf("flat/a.txt")))
            Assert.False(Directory.Exists(objFolder.PathOf("flat/sub")))
            Assert.Equal("b", File.ReadAllText(objFolder.PathOf("deep/sub/b.txt")))
        End Using
    End Sub

End Class
