''' <summary>
''' Edits the backup tasks and the program-wide files in a dialog, working on copies of the tasks in
''' gobjSettings. Selecting a task in lstTasks runs ShowTask, which fills the right-hand controls
''' while mblnShowing is set; any later change to one of them runs TaskSetting_Changed, which writes
''' every control back into the selected copy. Add and Remove change mlstTasks and lstTasks
''' together, so the same index points to the same task in both. Save builds a fresh Settings from
''' the copies and the file boxes, writes it to disk, and only then replaces gobjSettings.
''' </summary>
Public Class frmTaskList

    ' The tasks being edited are copies, so closing without saving leaves gobjSettings as it was.
    Private mlstTasks As New List(Of Synchronizer)
    ' Index of the task shown on the right, -1 for none.
    Private mintTask As Integer = -1
    ' Set while the form fills its controls, so their change events store nothing.
    Private mblnShowing As Boolean = False

    Private Sub frmTaskList_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim objTask As Synchronizer
        Dim objCopy As Synchronizer

        ' Each copy takes only the task's own settings; the program-wide error and history files
        ' go into their own boxes below.
        For Each objTask In gobjSettings.Tasks
            objCopy = New Synchronizer
            objCopy.CopySettingsFrom(objTask)
            mlstTasks.Add(objCopy)
            lstTasks.Items.Add(objCopy.Title)
        Next
        txtErrorFile.Text = gobjSettings.ErrorFile
        txtHistoryFile.Text = gobjSettings.HistoryFile
        ' A Settings always carries a FileDiff entry, so this lookup finds one.
        txtFileDiffSource.Text = gobjSettings.ExternalApplications("FileDiff").Path
        txtFileDiffArg.Text = gobjSettings.ExternalApplications("FileDiff").Args
        ' Setting SelectedIndex raises SelectedIndexChanged, which calls ShowTask; with no tasks,
        ' ShowTask is called directly to blank and disable the task controls.
        If lstTasks.Items.Count > 0 Then lstTasks.SelectedIndex = 0 Else Call ShowTask()
    End Sub

    Private Sub ShowTask()
        Dim objTask As Synchronizer

        mblnShowing = True
        mintTask = lstTasks.SelectedIndex
        ' With no selection, a new Synchronizer supplies the defaults the controls are reset to.
        If mintTask < 0 Then objTask = New Synchronizer Else objTask = mlstTasks(mintTask)
        txtTaskName.Text = objTask.Title
        txtSourceFolder.Text = objTask.SourceFolder
        txtDestFolder.Text = objTask.DestFolder
        chkRecursive.Checked = objTask.Recursive
        chkDeleteMissing.Checked = objTask.DeleteMissing
        chkPerformCRC.Checked = objTask.PerformCRC
        ' The list's options are in the order of Enums.DifferenceType.
        cboDiffType.SelectedIndex = objTask.DiffType
        nudDateThreshold.Value = objTask.DateThreshold
        txtExcludedFolders.Lines = objTask.ExcludedFolders.ToArray
        txtExcludedFiles.Lines = objTask.ExcludedFiles.ToArray
        grpTask.Enabled = (mintTask >= 0)
        mblnShowing = False
    End Sub

    Private Sub TaskSetting_Changed(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtTaskName.TextChanged, txtSourceFolder.TextChanged, txtDestFolder.TextChanged, chkRecursive.CheckedChanged, chkDeleteMissing.CheckedChanged, chkPerformCRC.CheckedChanged, cboDiffType.SelectedIndexChanged, nudDateThreshold.ValueChanged, txtExcludedFolders.TextChanged, txtExcludedFiles.TextChanged
        ' Exits while ShowTask is filling the controls, and when no task is selected and the
        ' controls only show defaults.
        If mblnShowing OrElse mintTask < 0 Then Exit Sub

        ' Every control is stored each time, not only the sender, so one handler serves them all.
        Dim objTask As Synchronizer = mlstTasks(mintTask)
        objTask.Title = txtTaskName.Text
        objTask.SourceFolder = txtSourceFolder.Text
        objTask.DestFolder = txtDestFolder.Text
        objTask.Recursive = chkRecursive.Checked
        objTask.DeleteMissing = chkDeleteMissing.Checked
        objTask.PerformCRC = chkPerformCRC.Checked
        objTask.DiffType = cboDiffType.SelectedIndex
        objTask.DateThreshold = nudDateThreshold.Value
        ' One entry per line; blank lines are left out.
        objTask.ExcludedFolders = New List(Of String)(Array.FindAll(txtExcludedFolders.Lines, Function(strLine) strLine.Trim <> ""))
        objTask.ExcludedFiles = New List(Of String)(Array.FindAll(txtExcludedFiles.Lines, Function(strLine) strLine.Trim <> ""))
        ' Replacing the list item may raise SelectedIndexChanged; the flag stops that from running
        ' ShowTask and refilling the controls while the name is being typed.
        If sender Is txtTaskName Then
            mblnShowing = True
            lstTasks.Items(mintTask) = objTask.Title
            mblnShowing = False
        End If
    End Sub

    Private Sub lstTasks_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstTasks.SelectedIndexChanged
        If Not mblnShowing Then Call ShowTask()
    End Sub

    'Shows the help text of the setting that has the focus; each control's Tag holds its HelpTopicKey
    Private Sub Setting_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstTasks.Enter, txtTaskName.Enter, txtSourceFolder.Enter, txtDestFolder.Enter, chkRecursive.Enter, chkDeleteMissing.Enter, chkPerformCRC.Enter, cboDiffType.Enter, nudDateThreshold.Enter, txtExcludedFolders.Enter, txtExcludedFiles.Enter, txtErrorFile.Enter, txtHistoryFile.Enter, txtFileDiffSource.Enter, txtFileDiffArg.Enter
        txtHelp.Text = HelpTopics.GetHelpText(CType(sender, Control).Tag)
    End Sub

    Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        Dim objTask As New Synchronizer

        objTask.Title = "New Task"
        mlstTasks.Add(objTask)
        lstTasks.Items.Add(objTask.Title)
        ' Selecting the new task shows it through SelectedIndexChanged and ShowTask.
        lstTasks.SelectedIndex = lstTasks.Items.Count - 1
        txtTaskName.Focus()
    End Sub

    Private Sub btnRemove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRemove.Click
        Dim intIndex As Integer = lstTasks.SelectedIndex

        If intIndex < 0 Then Exit Sub
        ' The flag keeps the selection changes caused by the removal from running ShowTask partway
        ' through; ShowTask runs once at the end, with the final selection.
        mblnShowing = True
        mlstTasks.RemoveAt(intIndex)
        lstTasks.Items.RemoveAt(intIndex)
        ' Example: removing index 2 of three selects index 1; removing the only task gives -1,
        ' which leaves the task controls blank and disabled.
        lstTasks.SelectedIndex = Math.Min(intIndex, lstTasks.Items.Count - 1)
        mblnShowing = False
        Call ShowTask()
    End Sub

    ''' <summary>
    ''' Writes the settings to gstrConfigFile and, once written, makes them the program's settings.
    ''' </summary>
    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        ' A new Settings starts with the FileDiff entry, so the lines below can index it.
        Dim objSettings As New Settings

        ' The form's copies go in as they are, so once saved, those same objects become the
        ' program's tasks.
        objSettings.Tasks.AddRange(mlstTasks)
        objSettings.ErrorFile = txtErrorFile.Text
        objSettings.HistoryFile = txtHistoryFile.Text
        objSettings.ExternalApplications("FileDiff").Path = txtFileDiffSource.Text
        objSettings.ExternalApplications("FileDiff").Args = txtFileDiffArg.Text
        Try
            objSettings.SaveToXml(gstrConfigFile)
        Catch ex As Exception
            MessageBox.Show(Me, "Error saving the configuration file (" & gstrConfigFile & "): " & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try
        ' Reached only after a successful write; on failure the form stays open and gobjSettings
        ' is unchanged.
        gobjSettings = objSettings
        ' Setting DialogResult closes the form when it was shown with ShowDialog.
        Me.DialogResult = Windows.Forms.DialogResult.OK
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        ' Closes without saving, and the edited copies are dropped.
        Me.Close()
    End Sub

End Class
