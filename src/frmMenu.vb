''' <summary>
''' Main menu window that sends the user to the backup run, file view, task list and about dialogs,
''' and opens or deletes the configuration file and error log. On load it sets the global variables
''' and fills the shared gobjSettings object, either from the XML config file or from defaults; the
''' backup and error log handlers read that object afterwards. Most sub-windows are shown modally
''' with the menu hidden, then disposed, and the menu is shown again. Buttons and menu items that do
''' the same thing call the same private helper.
''' </summary>
Public Class frmMenu

    Private Sub StartBackup()
        ' A backup starts only when at least one task is configured; with zero tasks the menu
        ' stays visible and only a warning is shown.
        If (gobjSettings.Tasks.Count > 0) Then
            Me.Hide()
            Dim objForm As New frmProgress
            ' ShowDialog blocks, so the lines below run only after the progress window closes.
            objForm.ShowDialog(Me)
            objForm.Dispose()

            'cleanup
            GC.Collect()

            ' Brings the menu back once the backup run is over.
            Me.Show()
        Else
            MessageBox.Show(Me, "There are no backup tasks defined.  Tasks can be defined in the ""Configuration"" section.", "No Tasks", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End If
    End Sub

    Private Sub ShowAbout()
        Dim objForm As New frmAboutBox

        ' Shown without an owner, and unlike the other dialogs the menu stays visible behind it.
        objForm.ShowDialog()
        objForm.Dispose()
    End Sub

    Private Sub ShowFiles()
        Me.Hide()
        Dim objForm As New frmFileView

        objForm.ShowDialog(Me)
        objForm.Dispose()
        Me.Show()
    End Sub

    Private Sub ShowTaskList()
        Me.Hide()
        Dim objForm As New frmTaskList

        objForm.ShowDialog(Me)
        objForm.Dispose()
        Me.Show()
    End Sub

    Private Sub mnuExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuExit.Click 'exit
        Application.Exit()
    End Sub

    Private Sub mnuViewTaskFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuViewTaskFile.Click 'view config file
        If (IO.File.Exists(gstrConfigFile)) Then
            ' Passing a file path to Process.Start opens it in the program the shell associates
            ' with its extension.
            Process.Start(gstrConfigFile)
        Else
            MessageBox.Show(Me, "The configuration file (" & gstrConfigFile & ") does not exist!", "File Not Found", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
    End Sub

    Private Sub mnuViewErrorLog_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuViewErrorLog.Click 'view error log
        Dim file As String = gobjSettings.ErrorFile

        If (IO.File.Exists(file)) Then
            Process.Start(file)
        Else
            MessageBox.Show(Me, "No error log exists.", "File Not Found", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
    End Sub

    Private Sub mnuDeleteErrorLog_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuDeleteErrorLog.Click 'delete error log
        Dim file As String = gobjSettings.ErrorFile

        If (IO.File.Exists(file)) Then
            ' The file is deleted only if it exists and the user answers Yes; answering No leaves
            ' it in place and shows nothing further.
            If (MessageBox.Show(Me, "Are you sure that you want to delete the error log?", "Delete Error Log?", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes) Then 'verify user wants to delete file
                Try 'delete file
                    IO.File.Delete(file)
                    MessageBox.Show(Me, "The error log has been successfully deleted.", "Error Log Deleted", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Catch ex As Exception
                    ' The message includes the path so the user can find the file that could not
                    ' be removed.
                    MessageBox.Show(Me, "An error occurred while attempting to delete the error log (" & file & "): " & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
            End If
        Else
            MessageBox.Show(Me, "No error log exists.", "File Not Found", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
    End Sub

    Private Sub btnStart_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnStart.Click
        StartBackup()
    End Sub

    Private Sub mnuStartBackup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuStartBackup.Click
        StartBackup()
    End Sub

    Private Sub mnuAbout_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAbout.Click
        ShowAbout()
    End Sub

    Private Sub btnViewFiles_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnViewFiles.Click
        ShowFiles()
    End Sub

    Private Sub btnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExit.Click
        Application.Exit()
    End Sub

    Private Sub btnTaskList_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTaskList.Click
        ShowTaskList()
    End Sub

    Private Sub frmMenu_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' Runs before the config path is checked below.
            SetGlobalVariables()

            'load settings
            gobjSettings = New Settings
            ' With no config file, defaults are loaded, so the menu still opens on a first run.
            If (IO.File.Exists(gstrConfigFile)) Then
                gobjSettings.LoadFromXml(gstrConfigFile)
            Else
                gobjSettings.LoadDefaults()
            End If
        Catch ex As Exception
            ' Any exception from the steps above is reported here, and the form still opens
            ' afterwards.
            MessageBox.Show(Me, "Error loading the cofiguration file: " & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
End Class
