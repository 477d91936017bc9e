Imports System, System.String, System.IO

Public Class TreeNodeSync : Inherits TreeNode

    Public SourcePath, DestPath As String
    Public FolderDiffers As Boolean
    Public FilesDiffer As Boolean

    ''' <summary>
    ''' Rebuilds this node's children from the folders directly under SourcePath, discarding any
    ''' children already present.
    ''' </summary>
    Public Sub FillSubFolders()

        'Delete all the current nodes in this tree control
        Nodes.Clear()

        Dim tnsChild As TreeNodeSync
        Dim strFolder As String
        Dim strSubFolder As String

        'Get a list of folders in this folder
        'and then loop through them.
        For Each strFolder In Directory.GetDirectories(SourcePath)

            'Strip out the folder path
            strSubFolder = Synchronizer.TrimBackTo(strFolder, "\")

            tnsChild = New TreeNodeSync
            tnsChild.Text = strSubFolder
            ' DestPath mirrors SourcePath by appending the same folder name.
            tnsChild.SourcePath = SourcePath & "\" & strSubFolder
            tnsChild.DestPath = DestPath & "\" & strSubFolder
            tnsChild.ImageIndex = 2
            tnsChild.SelectedImageIndex = 3
            ' A placeholder child makes the expand sign show for folders with subfolders. It is
            ' cleared when this node's FillSubFolders runs.
            If Directory.GetDirectories(tnsChild.SourcePath).Length > 0 Then tnsChild.Nodes.Add("Dumby")

            Nodes.Add(tnsChild)

        Next

    End Sub

End Class
