''' <summary>
''' Shows each configured sync task as a tree of source folders, searches a chosen folder for
''' differences on a worker thread, and lists each difference so the user can copy, restore, open or
''' compare it. On load the tree is built from gobjSettings.Tasks: each task's Synchronizer is held
''' in its root node's Tag, and subfolders are filled when a node expands. A search copies the root
''' task's settings into a fresh mobjSync and runs FindDiffs on mobjThread. Rows then arrive through
''' the DiffFound event and the summary through DiffDone, via the WithEvents field. An enabled
''' btnExpandAll marks that no search is running, and the menu handlers check it before starting
''' one. The row columns written in objSync_DiffFound are what every context menu handler reads its
''' paths from.
''' </summary>
Public Class frmFileView

    Private mstrTaskListFile As String
    Private mxmlTasks As Xml.XmlDocument
    ''' <summary>
    ''' Reassigned for every search. Because it is declared WithEvents, each assignment moves the
    ''' DiffFound and DiffDone handlers to the new object, and setting it to Nothing detaches them.
    ''' </summary>
    Private WithEvents mobjSync As New Synchronizer

    Public Property TaskListFile() As String
        Get
            TaskListFile = mstrTaskListFile
        End Get
        Set(ByVal Value As String)
            mstrTaskListFile = Value
        End Set
    End Property

    ''' <summary>
    ''' Builds one root node per task, in the order of gobjSettings.Tasks. Each root node carries
    ''' its Synchronizer in Tag, which DiffFolders and treeFolders_AfterSelect read back.
    ''' </summary>
    Private Sub LoadTaskList()
        Try
            Dim objTask As Synchronizer
            Dim objNode As TreeNodeSync

            For Each objTask In gobjSettings.Tasks
                objNode = New TreeNodeSync
                objNode.SourcePath = objTask.SourceFolder
                objNode.DestPath = objTask.DestFolder
                objNode.Tag = objTask
                objNode.Text = objTask.Title
                ' Image 0 is shown normally and image 1 when selected; treeFolders_AfterSelect
                ' copies the selected index into the folder label.
                objNode.ImageIndex = 0
                objNode.SelectedImageIndex = 1
                ' A placeholder child makes the task expandable before its subfolders are read.
                ' A missing or unreachable source folder leaves the task listed with nothing to
                ' expand.
                If (objTask.Recursive) AndAlso IO.Directory.Exists(objNode.SourcePath) AndAlso (IO.Directory.GetDirectories(objNode.SourcePath).Length > 0) Then
                    objNode.Nodes.Add("Dumby")
                End If
                treeFolders.Nodes.Add(objNode)
            Next
        Catch ex As Exception
            MessageBox.Show(Me, "There was an error attempting to load the task list (): " & ex.Message, "Error Loading File", MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Error)
            ' Any other failure stops adding the remaining tasks and hides the window.
            Me.Hide()
        End Try

    End Sub

    ''' <summary>
    ''' Runs on each qualifying BeforeExpand, not only the first. A failure in FillSubFolders is
    ''' reported, but the expansion is not cancelled.
    ''' </summary>
    Private Sub FillNode(ByVal objCurrentNode As TreeNodeSync)
        Try
            Cursor.Current = Cursors.WaitCursor
            objCurrentNode.FillSubFolders()
        Catch ex As Exception
            MessageBox.Show(Me, "Error finding subfolders: " & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Loads the tree first, then blanks the label so that no folder shows until a node is
    ''' selected.
    ''' </summary>
    Private Sub frmFileView_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        LoadTaskList()
        Me.ctrlFolderLabel.Text = ""
        ' Handlers for events raised while FindDiffs runs on mobjThread update lstDiffs, labels
        ' and buttons directly. This turns off the framework check that would otherwise throw on
        ' that cross-thread access.
        System.Windows.Forms.Control.CheckForIllegalCrossThreadCalls = False
    End Sub

    ''' <summary>
    ''' The thread started by the latest DiffFolders call; objSync_DiffDone clears it.
    ''' </summary>
    Private mobjThread As System.Threading.Thread
    ''' <summary>
    ''' Searches from the selected node with recursion; with no node selected the click does
    ''' nothing.
    ''' </summary>
    Private Sub btnExpandAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExpandAll.Click
        Dim objNode As TreeNodeSync


        If Not Me.treeFolders.SelectedNode Is Nothing Then
            objNode = Me.treeFolders.SelectedNode

            DiffFolders(objNode, True)
        End If

    End Sub

    ''' <summary>
    ''' Searches objNode's folder pair on mobjThread, with the settings of the task it belongs to.
    ''' </summary>
    Private Sub DiffFolders(ByVal objNode As TreeNodeSync, ByVal blnRecurse As Boolean)
        ' Starts at the clicked node and walks Parent links up to the root, whose Tag holds the
        ' task's Synchronizer. For example, a node three levels down takes three steps.
        Dim objTaskNode As TreeNode = objNode

        ' Clears earlier results and puts the buttons into the searching state, which
        ' objSync_DiffDone later reverses.
        lstDiffs.Items.Clear()
        btnExpandAll.Enabled = False
        btnCancel.Visible = True
        btnCancel.Enabled = True
        lblSearchResults.Text = ""
        Do Until objTaskNode.Parent Is Nothing
            objTaskNode = objTaskNode.Parent
        Loop
        ' Each search gets a fresh Synchronizer. Settings come from the task, but the folder pair
        ' and the recursion flag come from the chosen node, so a subfolder search covers only that
        ' subfolder's pair.
        mobjSync = New Synchronizer
        mobjSync.CopySettingsFrom(objTaskNode.Tag)
        mobjSync.SourceFolder = objNode.SourcePath
        mobjSync.DestFolder = objNode.DestPath
        mobjSync.Recursive = blnRecurse
        ' Control returns to the form at once; results arrive only through the DiffFound and
        ' DiffDone events.
        mobjThread = New System.Threading.Thread(AddressOf mobjSync.FindDiffs)
        mobjThread.Start()
    End Sub

    ''' <summary>
    ''' lstDiffs was cleared when the search started, so its count is this search's result. For
    ''' example, 3 rows give "3 differences found!", 1 row gives the singular text and 0 rows give
    ''' "No difference found!". The handler then restores the idle button state, and clearing
    ''' mobjSync detaches the handlers.
    ''' </summary>
    Private Sub objSync_DiffDone() Handles mobjSync.DiffDone
        Dim strMsg As String

        btnCancel.Enabled = False

        If lstDiffs.Items.Count > 1 Then
            strMsg = lstDiffs.Items.Count.ToString & " differences found!"
        ElseIf lstDiffs.Items.Count = 1 Then
            strMsg = "1 difference found!"
        Else
            strMsg = "No difference found!"
        End If
        lblSearchResults.Text = strMsg

        MessageBox.Show(Me, strMsg, "Find Complete", MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Information)

        btnCancel.Enabled = False
        btnExpandAll.Visible = True
        btnExpandAll.Enabled = True
        btnCancel.Visible = False
        mobjThread = Nothing
        mobjSync = Nothing
    End Sub

    ''' <summary>
    ''' Adds one row per difference. Columns by SubItems index: 0 type, 1 source folder, 2
    ''' destination folder, 3 code (NoDest, NoSource or Diff), 4 source folder again, 5 file name, 6
    ''' readable description. The copy, compare and open handlers build their paths from indexes 1,
    ''' 2 and 5.
    ''' </summary>
    Private Sub objSync_DiffFound(ByVal strType As String, ByVal strSourceFolder As String, ByVal strDestFolder As String, ByVal strFileName As String, ByVal strDiff As String) Handles mobjSync.DiffFound
        Dim objItem As ListViewItem
        objItem = New ListViewItem(strType)
        objItem.SubItems.Add(strSourceFolder)
        objItem.SubItems.Add(strDestFolder)
        objItem.SubItems.Add(strDiff)
        objItem.SubItems.Add(strSourceFolder)
        objItem.SubItems.Add(strFileName)
        ' Only type "Folder" gets the folder texts; any other type is described as a file. A code
        ' outside the listed cases adds no description column.
        Select Case strType
            Case "Folder"
                Select Case strDiff
                    Case "NoDest"
                        objItem.SubItems.Add("Destination folder does not exist")
                    Case "NoSource"
                        objItem.SubItems.Add("Source folder does not exist")
                End Select
            Case Else
                Select Case strDiff
                    Case "NoDest"
                        objItem.SubItems.Add("Destination file does not exist")
                    Case "NoSource"
                        objItem.SubItems.Add("Source file does not exist")
                    Case "Diff"
                        objItem.SubItems.Add("Source file is different than destination")
                End Select
        End Select
        lstDiffs.Items.Add(objItem)
    End Sub

    ''' <summary>
    ''' Shows the diff context menu only for a right-click with at least one row selected.
    ''' </summary>
    Private Sub lstDiffs_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lstDiffs.MouseClick
        Dim objItem As ListViewItem
        If e.Button = Windows.Forms.MouseButtons.Right Then
            If lstDiffs.SelectedItems.Count = 0 Then
                Return
            End If

            ' Every item starts visible and each selected row can only hide items, so the menu
            ' keeps only what all selected rows allow. Example: a Folder row with NoDest hides 0,
            ' 2, 4, 5, 6 and then 2, 3, 4, 6, leaving only item 1.
            ctrlContextMenuStrip.Items(0).Visible = True
            ctrlContextMenuStrip.Items(1).Visible = True
            ctrlContextMenuStrip.Items(2).Visible = True
            ctrlContextMenuStrip.Items(3).Visible = True
            ctrlContextMenuStrip.Items(4).Visible = True
            ctrlContextMenuStrip.Items(5).Visible = True
            ctrlContextMenuStrip.Items(6).Visible = True
            For Each objItem In lstDiffs.SelectedItems()
                If objItem.SubItems(0).Text = "Folder" Then
                    ctrlContextMenuStrip.Items(0).Visible = False
                    ctrlContextMenuStrip.Items(2).Visible = False
                    ctrlContextMenuStrip.Items(4).Visible = False
                    ctrlContextMenuStrip.Items(5).Visible = False
                    ctrlContextMenuStrip.Items(6).Visible = False
                Else
                    ctrlContextMenuStrip.Items(1).Visible = False
                    ctrlContextMenuStrip.Items(3).Visible = False
                End If
                ' Rows already copied have code "" from the copy handlers, so they fall to Case
                ' Else and hide all seven items.
                Select Case objItem.SubItems(3).Text
                    Case "NoSource"
                        'Backup
                        ctrlContextMenuStrip.Items(0).Visible = False
                        ctrlContextMenuStrip.Items(1).Visible = False
                        ctrlContextMenuStrip.Items(4).Visible = False
                        ctrlContextMenuStrip.Items(5).Visible = False
                    Case "NoDest"
                        'Restore
                        ctrlContextMenuStrip.Items(2).Visible = False
                        ctrlContextMenuStrip.Items(3).Visible = False
                        ctrlContextMenuStrip.Items(4).Visible = False
                        ctrlContextMenuStrip.Items(6).Visible = False
                    Case "Diff"
                        ' For a file that differs, item 4 stays visible only when a FileDiff
                        ' program path is configured.
                        If gobjSettings.ExternalApplications("FileDiff").Path = "" Then
                            ctrlContextMenuStrip.Items(4).Visible = False
                        End If
                    Case Else
                        ctrlContextMenuStrip.Items(0).Visible = False
                        ctrlContextMenuStrip.Items(1).Visible = False
                        ctrlContextMenuStrip.Items(2).Visible = False
                        ctrlContextMenuStrip.Items(3).Visible = False
                        ctrlContextMenuStrip.Items(4).Visible = False
                        ctrlContextMenuStrip.Items(5).Visible = False
                        ctrlContextMenuStrip.Items(6).Visible = False
                End Select
            Next
            ctrlContextMenuStrip.Show(lstDiffs.PointToScreen(New Point(e.X, e.Y)))
        End If
    End Sub

    ''' <summary>
    ''' Copies each selected file from its source folder to its destination folder under the same
    ''' name. For example, source C:\S, destination D:\D and file a.txt copy to D:\D\a.txt.
    ''' </summary>
    Private Sub ctrlBackupFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ctrlBackupFile.Click
        Dim objItem As ListViewItem
        Dim intCount As Integer = 0
        Try
            Cursor.Current = Cursors.WaitCursor
            For Each objItem In lstDiffs.SelectedItems
                Synchronizer.ManualFileCopy(objItem.SubItems(1).Text & "\" & objItem.SubItems(5).Text, objItem.SubItems(2).Text & "\" & objItem.SubItems(5).Text)
                ' Marks the row as handled: its text colour changes and its code is emptied, so a
                ' later right-click offers no actions for it.
                objItem.ForeColor = System.Drawing.SystemColors.Control
                objItem.SubItems(3).Text = ""
                ' A failing copy jumps to Catch; files copied before it stay copied, and the count
                ' message is skipped.
                intCount = intCount + 1
            Next
            MessageBox.Show(Me, intCount.ToString & " file(s) copied to destination.", "Backup Complete", MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Information)
        Catch ex As Exception
            MessageBox.Show(Me, "There was an error copy a file: " & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Works like the file backup with the direction reversed, destination to source, after a
    ''' confirmation whose default button is No.
    ''' </summary>
    Private Sub ctrlRestoreFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ctrlRestoreFile.Click
        Dim objItem As ListViewItem
        Dim intCount As Integer = 0
        Try
            If MessageBox.Show(Me, "Are you sure you want to restore the selected file(s)?" & vbCrLf & "This cannot be undone.", "Restore File", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.Yes Then
                Cursor.Current = Cursors.WaitCursor
                For Each objItem In lstDiffs.SelectedItems
                    Synchronizer.ManualFileCopy(objItem.SubItems(2).Text & "\" & objItem.SubItems(5).Text, objItem.SubItems(1).Text & "\" & objItem.SubItems(5).Text)
                    objItem.ForeColor = System.Drawing.SystemColors.Control
                    objItem.SubItems(3).Text = ""
                    intCount = intCount + 1
                Next
                MessageBox.Show(Me, intCount.ToString & " file(s) restored to source.", "Backup Complete", MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Information)
            End If
        Catch ex As Exception
            MessageBox.Show(Me, "There was an error copy a file: " & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Cursor.Current = Cursors.Default
        End Try

    End Sub

    ''' <summary>
    ''' Copies each selected row's source folder onto its destination folder. Cancel on the
    ''' sub-folder question returns before any copy, and the Finally block still resets the cursor.
    ''' </summary>
    Private Sub ctrlBackupFolder_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ctrlBackupFolder.Click
        Dim blnRecurse As Boolean
        Dim objResult As DialogResult
        Dim objItem As ListViewItem
        Dim intCount As Integer = 0
        Try
            objResult = MessageBox.Show(Me, "This will backup the source folder and all of the files within it.  Do you want to include all sub-folders as well?", "Include Sub-Folders?", MessageBoxButtons.YesNoCancel, Windows.Forms.MessageBoxIcon.Question)
            Select Case objResult
                Case Windows.Forms.DialogResult.Yes
                    blnRecurse = True
                Case Windows.Forms.DialogResult.No
                    blnRecurse = False
                Case Else
                    Return
            End Select

            Cursor.Current = Cursors.WaitCursor
            For Each objItem In lstDiffs.SelectedItems
                Synchronizer.ManualFolderCopy(objItem.SubItems(1).Text, objItem.SubItems(2).Text, blnRecurse)
                objItem.ForeColor = System.Drawing.SystemColors.Control
                objItem.SubItems(3).Text = ""
                intCount = intCount + 1
            Next
            MessageBox.Show(Me, intCount.ToString & " folder(s) copied to destination.  (This count does not include sub-folders)", "Backup Complete", MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Information)
        Catch ex As Exception
            MessageBox.Show(Me, "There was an error copy a folder or file: " & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' First asks for confirmation, with No as the default, then asks whether to include
    ''' sub-folders. No on the first question or Cancel on the second copies nothing.
    ''' </summary>
    Private Sub ctrlRestoreFolder_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ctrlRestoreFolder.Click
        Dim blnRecurse As Boolean
        Dim objResult As DialogResult
        Dim objItem As ListViewItem
        Dim intCount As Integer = 0
        Try
            If MessageBox.Show(Me, "Are you sure you want to restore the selected folders(s)?" & vbCrLf & "This cannot be undone.", "Restore Folder", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.Yes Then
                objResult = MessageBox.Show(Me, "This will restore the folder and all of the files within it from the destination.  Do you want to include all sub-folders as well?", "Include Sub-Folders?", MessageBoxButtons.YesNoCancel, Windows.Forms.MessageBoxIcon.Question)
                Select Case objResult
                    Case Windows.Forms.DialogResult.Yes
                        blnRecurse = True
                    Case Windows.Forms.DialogResult.No
                        blnRecurse = False
                    Case Else
                        Return
                End Select

                Cursor.Current = Cursors.WaitCursor
                For Each objItem In lstDiffs.SelectedItems
                    ' Arguments are reversed from ctrlBackupFolder_Click, so the destination
                    ' folder is copied over the source.
                    Synchronizer.ManualFolderCopy(objItem.SubItems(2).Text, objItem.SubItems(1).Text, blnRecurse)
                    objItem.ForeColor = System.Drawing.SystemColors.Control
                    objItem.SubItems(3).Text = ""
                    intCount = intCount + 1
                Next
                MessageBox.Show(Me, intCount.ToString & " folder(s) restored to source.  (This count does not include sub-folders)", "Backup Complete", MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Information)
            End If
        Catch ex As Exception
            MessageBox.Show(Me, "There was an error copy a folder or file: " & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Starts the configured FileDiff program once per selected row.
    ''' </summary>
    Private Sub ctrlCompareFiles_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ctrlCompareFiles.Click
        Dim objItem As ListViewItem
        Dim strSource As String
        Dim strDest As String
        Dim strArgs As String
        Try
            Cursor.Current = Cursors.WaitCursor
            For Each objItem In lstDiffs.SelectedItems
                strSource = objItem.SubItems(1).Text & "\" & objItem.SubItems(5).Text
                strDest = objItem.SubItems(2).Text & "\" & objItem.SubItems(5).Text
                strArgs = gobjSettings.ExternalApplications("FileDiff").Args
                ' Substitutes the two placeholders in the configured argument text. For example,
                ' Args "%sourcefile %destfile" with source C:\S, destination D:\D and file a.txt
                ' gives "C:\S\a.txt D:\D\a.txt".
                strArgs = Replace(strArgs, "%sourcefile", strSource)
                strArgs = Replace(strArgs, "%destfile", strDest)
                Call Process.Start(gobjSettings.ExternalApplications("FileDiff").Path, strArgs)
            Next
        Catch ex As Exception
            MessageBox.Show(Me, "There was an error launching the comparison program: " & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Root nodes are tasks and read their folder from the Synchronizer in Tag; deeper nodes are
    ''' TreeNodeSync and use their own SourcePath.
    ''' </summary>
    Private Sub treeFolders_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles treeFolders.AfterSelect
        Dim strFolder As String
        If Not Me.treeFolders.SelectedNode Is Nothing Then
            If Me.treeFolders.SelectedNode.Parent Is Nothing Then
                strFolder = CType(Me.treeFolders.SelectedNode.Tag, Synchronizer).SourceFolder
                ctrlFolderLabel.Text = "Task -- " & strFolder
            Else
                strFolder = CType(Me.treeFolders.SelectedNode, TreeNodeSync).SourcePath
                ctrlFolderLabel.Text = "Folder -- " & strFolder
            End If
            ctrlFolderLabel.Image = Me.imglstFolders.Images(Me.treeFolders.SelectedNode.SelectedImageIndex)
        End If
    End Sub

    ''' <summary>
    ''' Fills subfolders only when the event's action is Expand; other actions let the node open
    ''' with whatever children it already has.
    ''' </summary>
    Private Sub treeFolders_BeforeExpand(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewCancelEventArgs) Handles treeFolders.BeforeExpand
        If e.Action = TreeViewAction.Expand Then
            FillNode(e.Node)
        End If
    End Sub

    Private Sub treeFolders_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles treeFolders.DoubleClick
    End Sub

    ''' <summary>
    ''' Offered only for a node with children that is not yet expanded (see
    ''' treeFolders_NodeMouseClick). Expand() raises BeforeExpand, which fills the node.
    ''' </summary>
    Private Sub ctrlMenuExpand_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ctrlMenuExpand.Click
        If Not Me.treeFolders.SelectedNode Is Nothing Then
            Me.treeFolders.SelectedNode.Expand()
        End If
    End Sub

    ''' <summary>
    ''' A disabled btnExpandAll means a search is running, so a second one is not started.
    ''' </summary>
    Private Sub ctrlMenuFindDiff_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ctrlMenuFindDiff.Click
        Dim objNode As TreeNodeSync
        If btnExpandAll.Enabled = False Then Return
        objNode = Me.treeFolders.SelectedNode
        DiffFolders(objNode, True)
    End Sub

    ''' <summary>
    ''' A right-click first selects the clicked node, so the menu handlers act on it through
    ''' SelectedNode.
    ''' </summary>
    Private Sub treeFolders_NodeMouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeNodeMouseClickEventArgs) Handles treeFolders.NodeMouseClick
        If e.Button = Windows.Forms.MouseButtons.Right Then
            Me.treeFolders.SelectedNode = e.Node
            ' The placeholder child counts here, so a task whose folders are not yet read still
            ' offers Expand.
            If (Me.treeFolders.SelectedNode.Nodes.Count > 0) AndAlso (Not Me.treeFolders.SelectedNode.IsExpanded) Then
                Me.ctrlMenuExpand.Visible = True
            Else
                Me.ctrlMenuExpand.Visible = False
            End If
            ' Find Difference is disabled while a search is running.
            Me.ctrlMenuFindDiff.Enabled = Me.btnExpandAll.Enabled

            ctrlFolderMenuStrip.Show(Me.treeFolders, e.X, e.Y)
        End If
    End Sub

    ''' <summary>
    ''' Asks the running search to stop. Once DiffDone has cleared mobjSync, or before any search
    ''' has started, it does nothing.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        If Not mobjSync Is Nothing Then
            mobjSync.Cancel()
        End If
    End Sub

    ''' <summary>
    ''' Opens each selected row's source file with Process.Start, which hands the path to the
    ''' shell's associated program.
    ''' </summary>
    Private Sub ctrlOpenSourceFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ctrlOpenSourceFile.Click
        Dim objItem As ListViewItem
        Dim strFile As String
        Try
            Cursor.Current = Cursors.WaitCursor
            For Each objItem In lstDiffs.SelectedItems
                strFile = objItem.SubItems(1).Text & "\" & objItem.SubItems(5).Text
                Call Process.Start(strFile)
            Next
        Catch ex As Exception
            MessageBox.Show(Me, "There was an error opening the file: " & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Same as ctrlOpenSourceFile_Click, but builds the path from the destination folder column.
    ''' </summary>
    Private Sub ctrlOpenDestinationFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ctrlOpenDestinationFile.Click
        Dim objItem As ListViewItem
        Dim strFile As String
        Try
            Cursor.Current = Cursors.WaitCursor
            For Each objItem In lstDiffs.SelectedItems
                strFile = objItem.SubItems(2).Text & "\" & objItem.SubItems(5).Text
                Call Process.Start(strFile)
            Next
        Catch ex As Exception
            MessageBox.Show(Me, "There was an error opening the file: " & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub

    Private Sub frmFileView_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        ' A search still running is cancelled, and its events no longer reach the closed window.
        Call btnCancel_Click(Me, EventArgs.Empty)
        mobjSync = Nothing
    End Sub

    ''' <summary>
    ''' Same as ctrlMenuFindDiff_Click, but passes False for recursion.
    ''' </summary>
    Private Sub ctrlMenuFindDiffNoRecurse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ctrlMenuFindDiffNoRecurse.Click
        Dim objNode As TreeNodeSync
        If btnExpandAll.Enabled = False Then Return
        objNode = Me.treeFolders.SelectedNode
        DiffFolders(objNode, False)
    End Sub
End Class
