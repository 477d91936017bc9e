''' <summary>
''' Drives frmTaskList on the shared form thread, with gstrConfigFile pointing at a temporary file.
''' One test adds a task, saves it, then reads the file back with a fresh Settings and also checks
''' the global gobjSettings. The other test saves a task first and then edits without saving, to
''' check that neither the file nor gobjSettings changes.
''' </summary>
Public Class ConfigurationTests

    <Fact>
    Public Sub ConfigurationJobSavesAnAddedTask()
        Using objFolder As New TestFolder
            gstrConfigFile = objFolder.PathOf("config.xml")
            gobjSettings = New Settings

            FormThread.Run(
                Sub()
                    Using objForm As New frmTaskList
                        objForm.Show()
                        objForm.btnAdd.PerformClick()
                        objForm.txtTaskName.Text = "Photos"
                        objForm.txtSourceFolder.Text = "/photos"
                        objForm.txtDestFolder.Text = "/backup"
                        objForm.chkRecursive.Checked = True
                        ' The index is taken straight from the enum value, so this test relies on
                        ' the combo items following the enum's order.
                        objForm.cboDiffType.SelectedIndex = Enums.DifferenceType.CRCCheck
                        objForm.txtExcludedFiles.Text = "a.tmp" & vbCrLf & vbCrLf & "b.tmp"
                        objForm.txtErrorFile.Text = "/errors.log"
                        objForm.btnSave.PerformClick()
                    End Using
                End Sub)

            ' A new Settings object is used so that the checks read what was written to the file,
            ' not what is held in memory.
            Dim objRead As New Settings
            objRead.LoadFromXml(gstrConfigFile)
            Assert.Equal("/errors.log", objRead.ErrorFile)
            Dim objTask As Synchronizer = Assert.Single(objRead.Tasks)
            Assert.Equal({"Photos", "/photos", "/backup"}, {objTask.Title, objTask.SourceFolder, objTask.DestFolder})
            Assert.True(objTask.Recursive)
            Assert.Equal(Enums.DifferenceType.CRCCheck, objTask.DiffType)
            Assert.Equal({"a.tmp", "b.tmp"}, objTask.ExcludedFiles)
            ' The running program uses the saved settings at once.
            Assert.Equal("Photos", Assert.Single(gobjSettings.Tasks).Title)
        End Using
    End Sub

    <Fact>
    Public Sub ClosingWithoutSavingChangesNothing()
        Using objFolder As New TestFolder
            gstrConfigFile = objFolder.PathOf("config.xml")
            gobjSettings = New Settings
            gobjSettings.Tasks.Add(objFolder.NewTask())
            gobjSettings.SaveToXml(gstrConfigFile)
            Dim strSaved As String = File.ReadAllText(gstrConfigFile)

            FormThread.Run(
                Sub()
                    Using objForm As New frmTaskList
                        objForm.Show()
                        ' The rename and the click on btnAdd are both left unsaved when btnClose
                        ' is clicked.
                        objForm.txtTaskName.Text = "Renamed"
                        objForm.btnAdd.PerformClick()
                        objForm.btnClose.PerformClick()
                    End Using
                End Sub)

            Assert.Equal(strSaved, File.ReadAllText(gstrConfigFile))
            ' The global settings still hold the one original task under its old title.
            Assert.Equal("Task", Assert.Single(gobjSettings.Tasks).Title)
        End Using
    End Sub

End Class
