<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmTaskList
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lblTasks = New System.Windows.Forms.Label()
        Me.lstTasks = New System.Windows.Forms.ListBox()
        Me.btnAdd = New System.Windows.Forms.Button()
        Me.btnRemove = New System.Windows.Forms.Button()
        Me.grpTask = New System.Windows.Forms.GroupBox()
        Me.lblTaskName = New System.Windows.Forms.Label()
        Me.txtTaskName = New System.Windows.Forms.TextBox()
        Me.lblSourceFolder = New System.Windows.Forms.Label()
        Me.txtSourceFolder = New System.Windows.Forms.TextBox()
        Me.lblDestFolder = New System.Windows.Forms.Label()
        Me.txtDestFolder = New System.Windows.Forms.TextBox()
        Me.chkRecursive = New System.Windows.Forms.CheckBox()
        Me.chkDeleteMissing = New System.Windows.Forms.CheckBox()
        Me.chkPerformCRC = New System.Windows.Forms.CheckBox()
        Me.lblDiffType = New System.Windows.Forms.Label()
        Me.cboDiffType = New System.Windows.Forms.ComboBox()
        Me.lblDateThreshold = New System.Windows.Forms.Label()
        Me.nudDateThreshold = New System.Windows.Forms.NumericUpDown()
        Me.lblExcludedFolders = New System.Windows.Forms.Label()
        Me.txtExcludedFolders = New System.Windows.Forms.TextBox()
        Me.lblExcludedFiles = New System.Windows.Forms.Label()
        Me.txtExcludedFiles = New System.Windows.Forms.TextBox()
        Me.grpProgram = New System.Windows.Forms.GroupBox()
        Me.lblErrorFile = New System.Windows.Forms.Label()
        Me.txtErrorFile = New System.Windows.Forms.TextBox()
        Me.lblHistoryFile = New System.Windows.Forms.Label()
        Me.txtHistoryFile = New System.Windows.Forms.TextBox()
        Me.lblFileDiffSource = New System.Windows.Forms.Label()
        Me.txtFileDiffSource = New System.Windows.Forms.TextBox()
        Me.lblFileDiffArg = New System.Windows.Forms.Label()
        Me.txtFileDiffArg = New System.Windows.Forms.TextBox()
        Me.txtHelp = New System.Windows.Forms.TextBox()
        Me.btnSave = New System.Windows.Forms.Button()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.grpTask.SuspendLayout()
        Me.grpProgram.SuspendLayout()
        CType(Me.nudDateThreshold, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblTasks
        '
        Me.lblTasks.AutoSize = True
        Me.lblTasks.Location = New System.Drawing.Point(12, 9)
        Me.lblTasks.Name = "lblTasks"
        Me.lblTasks.Size = New System.Drawing.Size(180, 13)
        Me.lblTasks.TabIndex = 0
        Me.lblTasks.Text = "Tasks"
        '
        'lstTasks
        '
        Me.lstTasks.FormattingEnabled = True
        Me.lstTasks.IntegralHeight = False
        Me.lstTasks.Location = New System.Drawing.Point(12, 25)
        Me.lstTasks.Name = "lstTasks"
        Me.lstTasks.Size = New System.Drawing.Size(180, 381)
        Me.lstTasks.TabIndex = 1
        Me.lstTasks.Tag = HelpTopics.HelpTopicKey.TaskList
        '
        'btnAdd
        '
        Me.btnAdd.Location = New System.Drawing.Point(12, 412)
        Me.btnAdd.Name = "btnAdd"
        Me.btnAdd.Size = New System.Drawing.Size(85, 23)
        Me.btnAdd.TabIndex = 2
        Me.btnAdd.Text = "&Add"
        Me.btnAdd.UseVisualStyleBackColor = True
        '
        'btnRemove
        '
        Me.btnRemove.Location = New System.Drawing.Point(107, 412)
        Me.btnRemove.Name = "btnRemove"
        Me.btnRemove.Size = New System.Drawing.Size(85, 23)
        Me.btnRemove.TabIndex = 3
        Me.btnRemove.Text = "&Remove"
        Me.btnRemove.UseVisualStyleBackColor = True
        '
        'grpTask
        '
        Me.grpTask.Controls.Add(Me.lblTaskName)
        Me.grpTask.Controls.Add(Me.txtTaskName)
        Me.grpTask.Controls.Add(Me.lblSourceFolder)
        Me.grpTask.Controls.Add(Me.txtSourceFolder)
        Me.grpTask.Controls.Add(Me.lblDestFolder)
        Me.grpTask.Controls.Add(Me.txtDestFolder)
        Me.grpTask.Controls.Add(Me.chkRecursive)
        Me.grpTask.Controls.Add(Me.chkDeleteMissing)
        Me.grpTask.Controls.Add(Me.chkPerformCRC)
        Me.grpTask.Controls.Add(Me.lblDiffType)
        Me.grpTask.Controls.Add(Me.cboDiffType)
        Me.grpTask.Controls.Add(Me.lblDateThreshold)
        Me.grpTask.Controls.Add(Me.nudDateThreshold)
        Me.grpTask.Controls.Add(Me.lblExcludedFolders)
        Me.grpTask.Controls.Add(Me.txtExcludedFolders)
        Me.grpTask.Controls.Add(Me.lblExcludedFiles)
        Me.grpTask.Controls.Add(Me.txtExcludedFiles)
        Me.grpTask.Location = New System.Drawing.Point(205, 9)
        Me.grpTask.Name = "grpTask"
        Me.grpTask.Size = New System.Drawing.Size(423, 292)
        Me.grpTask.TabIndex = 4
        Me.grpTask.Text = "Task"
        '
        'lblTaskName
        '
        Me.lblTaskName.AutoSize = True
        Me.lblTaskName.Location = New System.Drawing.Point(10, 22)
        Me.lblTaskName.Name = "lblTaskName"
        Me.lblTaskName.Size = New System.Drawing.Size(105, 13)
        Me.lblTaskName.TabIndex = 0
        Me.lblTaskName.Text = "Task Name"
        '
        'txtTaskName
        '
        Me.txtTaskName.Location = New System.Drawing.Point(120, 19)
        Me.txtTaskName.Name = "txtTaskName"
        Me.txtTaskName.Size = New System.Drawing.Size(290, 20)
        Me.txtTaskName.TabIndex = 1
        Me.txtTaskName.Tag = HelpTopics.HelpTopicKey.TaskName
        '
        'lblSourceFolder
        '
        Me.lblSourceFolder.AutoSize = True
        Me.lblSourceFolder.Location = New System.Drawing.Point(10, 48)
        Me.lblSourceFolder.Name = "lblSourceFolder"
        Me.lblSourceFolder.Size = New System.Drawing.Size(105, 13)
        Me.lblSourceFolder.TabIndex = 2
        Me.lblSourceFolder.Text = "Source Folder"
        '
        'txtSourceFolder
        '
        Me.txtSourceFolder.Location = New System.Drawing.Point(120, 45)
        Me.txtSourceFolder.Name = "txtSourceFolder"
        Me.txtSourceFolder.Size = New System.Drawing.Size(290, 20)
        Me.txtSourceFolder.TabIndex = 3
        Me.txtSourceFolder.Tag = HelpTopics.HelpTopicKey.SourceFolder
        '
        'lblDestFolder
        '
        Me.lblDestFolder.AutoSize = True
        Me.lblDestFolder.Location = New System.Drawing.Point(10, 74)
        Me.lblDestFolder.Name = "lblDestFolder"
        Me.lblDestFolder.Size = New System.Drawing.Size(105, 13)
        Me.lblDestFolder.TabIndex = 4
        Me.lblDestFolder.Text = "Destination Folder"
        '
        'txtDestFolder
        '
        Me.txtDestFolder.Location = New System.Drawing.Point(120, 71)
        Me.txtDestFolder.Name = "txtDestFolder"
        Me.txtDestFolder.Size = New System.Drawing.Size(290, 20)
        Me.txtDestFolder.TabIndex = 5
        Me.txtDestFolder.Tag = HelpTopics.HelpTopicKey.DestFolder
        '
        'chkRecursive
        '
        Me.chkRecursive.AutoSize = True
        Me.chkRecursive.Location = New System.Drawing.Point(120, 97)
        Me.chkRecursive.Name = "chkRecursive"
        Me.chkRecursive.Size = New System.Drawing.Size(90, 17)
        Me.chkRecursive.TabIndex = 6
        Me.chkRecursive.Tag = HelpTopics.HelpTopicKey.Recursive
        Me.chkRecursive.Text = "Recursive"
        Me.chkRecursive.UseVisualStyleBackColor = True
        '
        'chkDeleteMissing
        '
        Me.chkDeleteMissing.AutoSize = True
        Me.chkDeleteMissing.Location = New System.Drawing.Point(210, 97)
        Me.chkDeleteMissing.Name = "chkDeleteMissing"
        Me.chkDeleteMissing.Size = New System.Drawing.Size(90, 17)
        Me.chkDeleteMissing.TabIndex = 7
        Me.chkDeleteMissing.Tag = HelpTopics.HelpTopicKey.DeleteMissing
        Me.chkDeleteMissing.Text = "Delete Missing"
        Me.chkDeleteMissing.UseVisualStyleBackColor = True
        '
        'chkPerformCRC
        '
        Me.chkPerformCRC.AutoSize = True
        Me.chkPerformCRC.Location = New System.Drawing.Point(320, 97)
        Me.chkPerformCRC.Name = "chkPerformCRC"
        Me.chkPerformCRC.Size = New System.Drawing.Size(90, 17)
        Me.chkPerformCRC.TabIndex = 8
        Me.chkPerformCRC.Tag = HelpTopics.HelpTopicKey.PerformCRC
        Me.chkPerformCRC.Text = "Perform CRC"
        Me.chkPerformCRC.UseVisualStyleBackColor = True
        '
        'lblDiffType
        '
        Me.lblDiffType.AutoSize = True
        Me.lblDiffType.Location = New System.Drawing.Point(10, 125)
        Me.lblDiffType.Name = "lblDiffType"
        Me.lblDiffType.Size = New System.Drawing.Size(105, 13)
        Me.lblDiffType.TabIndex = 9
        Me.lblDiffType.Text = "Difference Type"
        '
        'cboDiffType
        '
        Me.cboDiffType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboDiffType.FormattingEnabled = True
        Me.cboDiffType.Items.AddRange(New Object() {"Modified Date", "CRC Check", "Modified Date + CRC Check", "Force Overwrite"})
        Me.cboDiffType.Location = New System.Drawing.Point(120, 122)
        Me.cboDiffType.Name = "cboDiffType"
        Me.cboDiffType.Size = New System.Drawing.Size(290, 21)
        Me.cboDiffType.TabIndex = 10
        Me.cboDiffType.Tag = HelpTopics.HelpTopicKey.DiffType
        '
        'lblDateThreshold
        '
        Me.lblDateThreshold.AutoSize = True
        Me.lblDateThreshold.Location = New System.Drawing.Point(10, 151)
        Me.lblDateThreshold.Name = "lblDateThreshold"
        Me.lblDateThreshold.Size = New System.Drawing.Size(105, 13)
        Me.lblDateThreshold.TabIndex = 11
        Me.lblDateThreshold.Text = "Date Threshold (s)"
        '
        'nudDateThreshold
        '
        Me.nudDateThreshold.Location = New System.Drawing.Point(120, 149)
        Me.nudDateThreshold.Maximum = New Decimal(New Integer() {86400, 0, 0, 0})
        Me.nudDateThreshold.Name = "nudDateThreshold"
        Me.nudDateThreshold.Size = New System.Drawing.Size(80, 20)
        Me.nudDateThreshold.TabIndex = 12
        Me.nudDateThreshold.Tag = HelpTopics.HelpTopicKey.DateThreshold
        '
        'lblExcludedFolders
        '
        Me.lblExcludedFolders.AutoSize = True
        Me.lblExcludedFolders.Location = New System.Drawing.Point(10, 178)
        Me.lblExcludedFolders.Name = "lblExcludedFolders"
        Me.lblExcludedFolders.Size = New System.Drawing.Size(105, 13)
        Me.lblExcludedFolders.TabIndex = 13
        Me.lblExcludedFolders.Text = "Excluded Folders"
        '
        'txtExcludedFolders
        '
        Me.txtExcludedFolders.Location = New System.Drawing.Point(120, 175)
        Me.txtExcludedFolders.Multiline = True
        Me.txtExcludedFolders.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtExcludedFolders.Name = "txtExcludedFolders"
        Me.txtExcludedFolders.Size = New System.Drawing.Size(290, 52)
        Me.txtExcludedFolders.TabIndex = 14
        Me.txtExcludedFolders.Tag = HelpTopics.HelpTopicKey.ExcludedFolders
        '
        'lblExcludedFiles
        '
        Me.lblExcludedFiles.AutoSize = True
        Me.lblExcludedFiles.Location = New System.Drawing.Point(10, 236)
        Me.lblExcludedFiles.Name = "lblExcludedFiles"
        Me.lblExcludedFiles.Size = New System.Drawing.Size(105, 13)
        Me.lblExcludedFiles.TabIndex = 15
        Me.lblExcludedFiles.Text = "Excluded Files"
        '
        'txtExcludedFiles
        '
        Me.txtExcludedFiles.Location = New System.Drawing.Point(120, 233)
        Me.txtExcludedFiles.Multiline = True
        Me.txtExcludedFiles.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtExcludedFiles.Name = "txtExcludedFiles"
        Me.txtExcludedFiles.Size = New System.Drawing.Size(290, 52)
        Me.txtExcludedFiles.TabIndex = 16
        Me.txtExcludedFiles.Tag = HelpTopics.HelpTopicKey.ExcludedFiles
        '
        'grpProgram
        '
        Me.grpProgram.Controls.Add(Me.lblErrorFile)
        Me.grpProgram.Controls.Add(Me.txtErrorFile)
        Me.grpProgram.Controls.Add(Me.lblHistoryFile)
        Me.grpProgram.Controls.Add(Me.txtHistoryFile)
        Me.grpProgram.Controls.Add(Me.lblFileDiffSource)
        Me.grpProgram.Controls.Add(Me.txtFileDiffSource)
        Me.grpProgram.Controls.Add(Me.lblFileDiffArg)
        Me.grpProgram.Controls.Add(Me.txtFileDiffArg)
        Me.grpProgram.Location = New System.Drawing.Point(205, 307)
        Me.grpProgram.Name = "grpProgram"
        Me.grpProgram.Size = New System.Drawing.Size(423, 128)
        Me.grpProgram.TabIndex = 5
        Me.grpProgram.Text = "Program Settings"
        '
        'lblErrorFile
        '
        Me.lblErrorFile.AutoSize = True
        Me.lblErrorFile.Location = New System.Drawing.Point(10, 22)
        Me.lblErrorFile.Name = "lblErrorFile"
        Me.lblErrorFile.Size = New System.Drawing.Size(105, 13)
        Me.lblErrorFile.TabIndex = 0
        Me.lblErrorFile.Text = "Error File"
        '
        'txtErrorFile
        '
        Me.txtErrorFile.Location = New System.Drawing.Point(120, 19)
        Me.txtErrorFile.Name = "txtErrorFile"
        Me.txtErrorFile.Size = New System.Drawing.Size(290, 20)
        Me.txtErrorFile.TabIndex = 1
        Me.txtErrorFile.Tag = HelpTopics.HelpTopicKey.ErrorFile
        '
        'lblHistoryFile
        '
        Me.lblHistoryFile.AutoSize = True
        Me.lblHistoryFile.Location = New System.Drawing.Point(10, 48)
        Me.lblHistoryFile.Name = "lblHistoryFile"
        Me.lblHistoryFile.Size = New System.Drawing.Size(105, 13)
        Me.lblHistoryFile.TabIndex = 2
        Me.lblHistoryFile.Text = "History File"
        '
        'txtHistoryFile
        '
        Me.txtHistoryFile.Location = New System.Drawing.Point(120, 45)
        Me.txtHistoryFile.Name = "txtHistoryFile"
        Me.txtHistoryFile.Size = New System.Drawing.Size(290, 20)
        Me.txtHistoryFile.TabIndex = 3
        Me.txtHistoryFile.Tag = HelpTopics.HelpTopicKey.HistoryFile
        '
        'lblFileDiffSource
        '
        Me.lblFileDiffSource.AutoSize = True
        Me.lblFileDiffSource.Location = New System.Drawing.Point(10, 74)
        Me.lblFileDiffSource.Name = "lblFileDiffSource"
        Me.lblFileDiffSource.Size = New System.Drawing.Size(105, 13)
        Me.lblFileDiffSource.TabIndex = 4
        Me.lblFileDiffSource.Text = "File Diff Program"
        '
        'txtFileDiffSource
        '
        Me.txtFileDiffSource.Location = New System.Drawing.Point(120, 71)
        Me.txtFileDiffSource.Name = "txtFileDiffSource"
        Me.txtFileDiffSource.Size = New System.Drawing.Size(290, 20)
        Me.txtFileDiffSource.TabIndex = 5
        Me.txtFileDiffSource.Tag = HelpTopics.HelpTopicKey.FileDiffSource
        '
        'lblFileDiffArg
        '
        Me.lblFileDiffArg.AutoSize = True
        Me.lblFileDiffArg.Location = New System.Drawing.Point(10, 100)
        Me.lblFileDiffArg.Name = "lblFileDiffArg"
        Me.lblFileDiffArg.Size = New System.Drawing.Size(105, 13)
        Me.lblFileDiffArg.TabIndex = 6
        Me.lblFileDiffArg.Text = "File Diff Arguments"
        '
        'txtFileDiffArg
        '
        Me.txtFileDiffArg.Location = New System.Drawing.Point(120, 97)
        Me.txtFileDiffArg.Name = "txtFileDiffArg"
        Me.txtFileDiffArg.Size = New System.Drawing.Size(290, 20)
        Me.txtFileDiffArg.TabIndex = 7
        Me.txtFileDiffArg.Tag = HelpTopics.HelpTopicKey.FileDiffArg
        '
        'txtHelp
        '
        Me.txtHelp.Location = New System.Drawing.Point(12, 445)
        Me.txtHelp.Multiline = True
        Me.txtHelp.ReadOnly = True
        Me.txtHelp.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtHelp.Name = "txtHelp"
        Me.txtHelp.Size = New System.Drawing.Size(616, 48)
        Me.txtHelp.TabIndex = 6
        Me.txtHelp.TabStop = False
        '
        'btnSave
        '
        Me.btnSave.Location = New System.Drawing.Point(472, 499)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(75, 23)
        Me.btnSave.TabIndex = 7
        Me.btnSave.Text = "&Save"
        Me.btnSave.UseVisualStyleBackColor = True
        '
        'btnClose
        '
        Me.btnClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnClose.Location = New System.Drawing.Point(553, 499)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(75, 23)
        Me.btnClose.TabIndex = 8
        Me.btnClose.Text = "&Close"
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'frmTaskList
        '
        Me.AcceptButton = Me.btnSave
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnClose
        Me.ClientSize = New System.Drawing.Size(640, 534)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.btnSave)
        Me.Controls.Add(Me.txtHelp)
        Me.Controls.Add(Me.grpProgram)
        Me.Controls.Add(Me.grpTask)
        Me.Controls.Add(Me.btnRemove)
        Me.Controls.Add(Me.btnAdd)
        Me.Controls.Add(Me.lstTasks)
        Me.Controls.Add(Me.lblTasks)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmTaskList"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Doubleback Configuration"
        Me.grpTask.ResumeLayout(False)
        Me.grpTask.PerformLayout()
        Me.grpProgram.ResumeLayout(False)
        Me.grpProgram.PerformLayout()
        CType(Me.nudDateThreshold, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblTasks As System.Windows.Forms.Label
    Friend WithEvents lstTasks As System.Windows.Forms.ListBox
    Friend WithEvents btnAdd As System.Windows.Forms.Button
    Friend WithEvents btnRemove As System.Windows.Forms.Button
    Friend WithEvents grpTask As System.Windows.Forms.GroupBox
    Friend WithEvents lblTaskName As System.Windows.Forms.Label
    Friend WithEvents txtTaskName As System.Windows.Forms.TextBox
    Friend WithEvents lblSourceFolder As System.Windows.Forms.Label
    Friend WithEvents txtSourceFolder As System.Windows.Forms.TextBox
    Friend WithEvents lblDestFolder As System.Windows.Forms.Label
    Friend WithEvents txtDestFolder As System.Windows.Forms.TextBox
    Friend WithEvents chkRecursive As System.Windows.Forms.CheckBox
    Friend WithEvents chkDeleteMissing As System.Windows.Forms.CheckBox
    Friend WithEvents chkPerformCRC As System.Windows.Forms.CheckBox
    Friend WithEvents lblDiffType As System.Windows.Forms.Label
    Friend WithEvents cboDiffType As System.Windows.Forms.ComboBox
    Friend WithEvents lblDateThreshold As System.Windows.Forms.Label
    Friend WithEvents nudDateThreshold As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblExcludedFolders As System.Windows.Forms.Label
    Friend WithEvents txtExcludedFolders As System.Windows.Forms.TextBox
    Friend WithEvents lblExcludedFiles As System.Windows.Forms.Label
    Friend WithEvents txtExcludedFiles As System.Windows.Forms.TextBox
    Friend WithEvents grpProgram As System.Windows.Forms.GroupBox
    Friend WithEvents lblErrorFile As System.Windows.Forms.Label
    Friend WithEvents txtErrorFile As System.Windows.Forms.TextBox
    Friend WithEvents lblHistoryFile As System.Windows.Forms.Label
    Friend WithEvents txtHistoryFile As System.Windows.Forms.TextBox
    Friend WithEvents lblFileDiffSource As System.Windows.Forms.Label
    Friend WithEvents txtFileDiffSource As System.Windows.Forms.TextBox
    Friend WithEvents lblFileDiffArg As System.Windows.Forms.Label
    Friend WithEvents txtFileDiffArg As System.Windows.Forms.TextBox
    Friend WithEvents txtHelp As System.Windows.Forms.TextBox
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents btnClose As System.Windows.Forms.Button
End Class
