<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmFileView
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmFileView))
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.treeFolders = New System.Windows.Forms.TreeView()
        Me.imglstFolders = New System.Windows.Forms.ImageList(Me.components)
        Me.lstDiffs = New System.Windows.Forms.ListView()
        Me.colType = New System.Windows.Forms.ColumnHeader()
        Me.colSourceFolder = New System.Windows.Forms.ColumnHeader()
        Me.colDestFolder = New System.Windows.Forms.ColumnHeader()
        Me.colDiffShort = New System.Windows.Forms.ColumnHeader()
        Me.colRelativeFolder = New System.Windows.Forms.ColumnHeader()
        Me.colFileName = New System.Windows.Forms.ColumnHeader()
        Me.colDiff = New System.Windows.Forms.ColumnHeader()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnExpandAll = New System.Windows.Forms.Button()
        Me.lblSearchResults = New System.Windows.Forms.Label()
        Me.ctrlContextMenuStrip = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ctrlBackupFile = New System.Windows.Forms.ToolStripMenuItem()
        Me.ctrlBackupFolder = New System.Windows.Forms.ToolStripMenuItem()
        Me.ctrlRestoreFile = New System.Windows.Forms.ToolStripMenuItem()
        Me.ctrlRestoreFolder = New System.Windows.Forms.ToolStripMenuItem()
        Me.ctrlCompareFiles = New System.Windows.Forms.ToolStripMenuItem()
        Me.ctrlOpenSourceFile = New System.Windows.Forms.ToolStripMenuItem()
        Me.ctrlOpenDestinationFile = New System.Windows.Forms.ToolStripMenuItem()
        Me.ctrlFolderMenuStrip = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ctrlMenuExpand = New System.Windows.Forms.ToolStripMenuItem()
        Me.ctrlMenuFindDiff = New System.Windows.Forms.ToolStripMenuItem()
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.ctrlFolderLabel = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ctrlMenuFindDiffNoRecurse = New System.Windows.Forms.ToolStripMenuItem()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.ctrlContextMenuStrip.SuspendLayout()
        Me.ctrlFolderMenuStrip.SuspendLayout()
        Me.StatusStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.SplitContainer1.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer1.Name = "SplitContainer1"
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.treeFolders)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.lstDiffs)
        Me.SplitContainer1.Panel2.Controls.Add(Me.Panel1)
        Me.SplitContainer1.Size = New System.Drawing.Size(706, 505)
        Me.SplitContainer1.SplitterDistance = 197
        Me.SplitContainer1.TabIndex = 1
        '
        'treeFolders
        '
        Me.treeFolders.BackColor = System.Drawing.Color.White
        Me.treeFolders.Dock = System.Windows.Forms.DockStyle.Fill
        Me.treeFolders.ForeColor = System.Drawing.Color.Black
        Me.treeFolders.FullRowSelect = True
        Me.treeFolders.HideSelection = False
        Me.treeFolders.ImageIndex = 0
        Me.treeFolders.ImageList = Me.imglstFolders
        Me.treeFolders.Location = New System.Drawing.Point(0, 0)
        Me.treeFolders.Name = "treeFolders"
        Me.treeFolders.SelectedImageIndex = 1
        Me.treeFolders.Size = New System.Drawing.Size(197, 505)
        Me.treeFolders.TabIndex = 3
        '
        'imglstFolders
        '
        Me.imglstFolders.ImageStream = CType(resources.GetObject("imglstFolders.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imglstFolders.TransparentColor = System.Drawing.Color.Magenta
        Me.imglstFolders.Images.SetKeyName(0, "buttonTaskFolder.gif")
        Me.imglstFolders.Images.SetKeyName(1, "buttonTaskFolderSelected.gif")
        Me.imglstFolders.Images.SetKeyName(2, "buttonFolder.gif")
        Me.imglstFolders.Images.SetKeyName(3, "buttonFolderSelected.gif")
        '
        'lstDiffs
        '
        Me.lstDiffs.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.colType, Me.colSourceFolder, Me.colDestFolder, Me.colDiffShort, Me.colRelativeFolder, Me.colFileName, Me.colDiff})
        Me.lstDiffs.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lstDiffs.FullRowSelect = True
        Me.lstDiffs.GridLines = True
        Me.lstDiffs.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.lstDiffs.HideSelection = False
        Me.lstDiffs.Location = New System.Drawing.Point(0, 44)
        Me.lstDiffs.Name = "lstDiffs"
        Me.lstDiffs.Size = New System.Drawing.Size(505, 461)
        Me.lstDiffs.TabIndex = 0
        Me.lstDiffs.UseCompatibleStateImageBehavior = False
        Me.lstDiffs.View = System.Windows.Forms.View.Details
        '
        'colType
        '
        Me.colType.Text = "Type"
        Me.colType.Width = 0
        '
        'colSourceFolder
        '
        Me.colSourceFolder.DisplayIndex = 3
        Me.colSourceFolder.Text = "Source"
        Me.colSourceFolder.Width = 200
        '
        'colDestFolder
        '
        Me.colDestFolder.DisplayIndex = 4
        Me.colDestFolder.Text = "Destination"
        Me.colDestFolder.Width = 200
        '
        'colDiffShort
        '
        Me.colDiffShort.DisplayIndex = 5
        Me.colDiffShort.Text = "DiffShort"
        Me.colDiffShort.Width = 0
        '
        'colRelativeFolder
        '
        Me.colRelativeFolder.DisplayIndex = 6
        Me.colRelativeFolder.Text = "Folder"
        Me.colRelativeFolder.Width = 0
        '
        'colFileName
        '
        Me.colFileName.DisplayIndex = 1
        Me.colFileName.Text = "File"
        Me.colFileName.Width = 113
        '
        'colDiff
        '
        Me.colDiff.DisplayIndex = 2
        Me.colDiff.Text = "Difference"
        Me.colDiff.Width = 200
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.btnCancel)
        Me.Panel1.Controls.Add(Me.btnExpandAll)
        Me.Panel1.Controls.Add(Me.lblSearchResults)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(505, 44)
        Me.Panel1.TabIndex = 2
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(108, 9)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(83, 25)
        Me.btnCancel.TabIndex = 3
        Me.btnCancel.Text = "&Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        Me.btnCancel.Visible = False
        '
        'btnExpandAll
        '
        Me.btnExpandAll.Image = CType(resources.GetObject("btnExpandAll.Image"), System.Drawing.Image)
        Me.btnExpandAll.Location = New System.Drawing.Point(12, 9)
        Me.btnExpandAll.Name = "btnExpandAll"
        Me.btnExpandAll.Size = New System.Drawing.Size(90, 25)
        Me.btnExpandAll.TabIndex = 1
        Me.btnExpandAll.Text = "&Find Diffs"
        Me.btnExpandAll.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnExpandAll.UseVisualStyleBackColor = True
        '
        'lblSearchResults
        '
        Me.lblSearchResults.AutoSize = True
        Me.lblSearchResults.Location = New System.Drawing.Point(108, 14)
        Me.lblSearchResults.Name = "lblSearchResults"
        Me.lblSearchResults.Size = New System.Drawing.Size(280, 13)
        Me.lblSearchResults.TabIndex = 2
        Me.lblSearchResults.Text = "Select a task or folder on the left to search for differences."
        '
        'ctrlContextMenuStrip
        '
        Me.ctrlContextMenuStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ctrlBackupFile, Me.ctrlBackupFolder, Me.ctrlRestoreFile, Me.ctrlRestoreFolder, Me.ctrlCompareFiles, Me.ctrlOpenSourceFile, Me.ctrlOpenDestinationFile})
        Me.ctrlContextMenuStrip.Name = "ctrlContextMenuStrip"
        Me.ctrlContextMenuStrip.Size = New System.Drawing.Size(215, 158)
        '
        'ctrlBackupFile
        '
        Me.ctrlBackupFile.Image = CType(resources.GetObject("ctrlBackupFile.Image"), System.Drawing.Image)
        Me.ctrlBackupFile.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ctrlBackupFile.Name = "ctrlBackupFile"
        Me.ctrlBackupFile.Size = New System.Drawing.Size(214, 22)
        Me.ctrlBackupFile.Text = "Backup File to Destination"
        Me.ctrlBackupFile.ToolTipText = "Copy the selected file(s) from the source folder to the destination"
        '
        'ctrlBackupFolder
        '
        Me.ctrlBackupFolder.Image = CType(resources.GetObject("ctrlBackupFolder.Image"), System.Drawing.Image)
        Me.ctrlBackupFolder.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ctrlBackupFolder.Name = "ctrlBackupFolder"
        Me.ctrlBackupFolder.Size = New System.Drawing.Size(214, 22)
        Me.ctrlBackupFolder.Text = "Backup Folder to Destination"
        Me.ctrlBackupFolder.ToolTipText = "Copy the selected folder from the source to the destination"
        '
        'ctrlRestoreFile
        '
        Me.ctrlRestoreFile.Image = CType(resources.GetObject("ctrlRestoreFile.Image"), System.Drawing.Image)
        Me.ctrlRestoreFile.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ctrlRestoreFile.Name = "ctrlRestoreFile"
        Me.ctrlRestoreFile.Size = New System.Drawing.Size(214, 22)
        Me.ctrlRestoreFile.Text = "Restore File to Source"
        Me.ctrlRestoreFile.ToolTipText = "Copy the selected file(s) from the destination folder to the source"
        '
        'ctrlRestoreFolder
        '
        Me.ctrlRestoreFolder.Image = CType(resources.GetObject("ctrlRestoreFolder.Image"), System.Drawing.Image)
        Me.ctrlRestoreFolder.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ctrlRestoreFolder.Name = "ctrlRestoreFolder"
        Me.ctrlRestoreFolder.Size = New System.Drawing.Size(214, 22)
        Me.ctrlRestoreFolder.Text = "Restore Folder to Source"
        Me.ctrlRestoreFolder.ToolTipText = "Copy the selected folder from the destination folder to the source"
        '
        'ctrlCompareFiles
        '
        Me.ctrlCompareFiles.Name = "ctrlCompareFiles"
        Me.ctrlCompareFiles.Size = New System.Drawing.Size(214, 22)
        Me.ctrlCompareFiles.Text = "Compare Files"
        '
        'ctrlOpenSourceFile
        '
        Me.ctrlOpenSourceFile.Name = "ctrlOpenSourceFile"
        Me.ctrlOpenSourceFile.Size = New System.Drawing.Size(214, 22)
        Me.ctrlOpenSourceFile.Text = "Open Source File"
        '
        'ctrlOpenDestinationFile
        '
        Me.ctrlOpenDestinationFile.Name = "ctrlOpenDestinationFile"
        Me.ctrlOpenDestinationFile.Size = New System.Drawing.Size(214, 22)
        Me.ctrlOpenDestinationFile.Text = "Open Destination File"
        '
        'ctrlFolderMenuStrip
        '
        Me.ctrlFolderMenuStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ctrlMenuExpand, Me.ctrlMenuFindDiff, Me.ctrlMenuFindDiffNoRecurse})
        Me.ctrlFolderMenuStrip.Name = "ctrlFolderMenuStrip"
        Me.ctrlFolderMenuStrip.Size = New System.Drawing.Size(207, 92)
        '
        'ctrlMenuExpand
        '
        Me.ctrlMenuExpand.Name = "ctrlMenuExpand"
        Me.ctrlMenuExpand.Size = New System.Drawing.Size(206, 22)
        Me.ctrlMenuExpand.Text = "Expand Folder"
        '
        'ctrlMenuFindDiff
        '
        Me.ctrlMenuFindDiff.Image = CType(resources.GetObject("ctrlMenuFindDiff.Image"), System.Drawing.Image)
        Me.ctrlMenuFindDiff.Name = "ctrlMenuFindDiff"
        Me.ctrlMenuFindDiff.Size = New System.Drawing.Size(206, 22)
        Me.ctrlMenuFindDiff.Text = "Find Diffs"
        '
        'StatusStrip1
        '
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ctrlFolderLabel})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 505)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Size = New System.Drawing.Size(706, 22)
        Me.StatusStrip1.TabIndex = 2
        Me.StatusStrip1.Text = "StatusStrip1"
        '
        'ctrlFolderLabel
        '
        Me.ctrlFolderLabel.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ctrlFolderLabel.Name = "ctrlFolderLabel"
        Me.ctrlFolderLabel.Size = New System.Drawing.Size(691, 17)
        Me.ctrlFolderLabel.Spring = True
        Me.ctrlFolderLabel.Text = "Status"
        Me.ctrlFolderLabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ctrlMenuFindDiffNoRecurse
        '
        Me.ctrlMenuFindDiffNoRecurse.Image = CType(resources.GetObject("ctrlMenuFindDiffNoRecurse.Image"), System.Drawing.Image)
        Me.ctrlMenuFindDiffNoRecurse.Name = "ctrlMenuFindDiffNoRecurse"
        Me.ctrlMenuFindDiffNoRecurse.Size = New System.Drawing.Size(206, 22)
        Me.ctrlMenuFindDiffNoRecurse.Text = "Find Diffs (This Folder Only)"
        '
        'frmFileView
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(706, 527)
        Me.Controls.Add(Me.SplitContainer1)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmFileView"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Doubleback Compare Files"
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        Me.SplitContainer1.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.ctrlContextMenuStrip.ResumeLayout(False)
        Me.ctrlFolderMenuStrip.ResumeLayout(False)
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents treeFolders As System.Windows.Forms.TreeView
    Friend WithEvents btnExpandAll As System.Windows.Forms.Button
    Friend WithEvents lblSearchResults As System.Windows.Forms.Label
    Friend WithEvents lstDiffs As System.Windows.Forms.ListView
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents colType As System.Windows.Forms.ColumnHeader
    Friend WithEvents colSourceFolder As System.Windows.Forms.ColumnHeader
    Friend WithEvents colDestFolder As System.Windows.Forms.ColumnHeader
    Friend WithEvents colDiffShort As System.Windows.Forms.ColumnHeader
    Friend WithEvents colRelativeFolder As System.Windows.Forms.ColumnHeader
    Friend WithEvents colFileName As System.Windows.Forms.ColumnHeader
    Friend WithEvents colDiff As System.Windows.Forms.ColumnHeader
    Friend WithEvents ctrlContextMenuStrip As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ctrlBackupFile As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ctrlBackupFolder As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ctrlRestoreFile As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ctrlRestoreFolder As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ctrlCompareFiles As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents imglstFolders As System.Windows.Forms.ImageList
    Friend WithEvents ctrlFolderMenuStrip As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ctrlMenuExpand As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ctrlMenuFindDiff As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Friend WithEvents ctrlFolderLabel As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents ctrlOpenSourceFile As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ctrlOpenDestinationFile As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ctrlMenuFindDiffNoRecurse As System.Windows.Forms.ToolStripMenuItem
End Class
