''' <summary>
''' A new empty temporary folder for one test, deleted on Dispose.
''' </summary>
Public Class TestFolder : Implements IDisposable

    Public ReadOnly Root As String = Path.Combine(Path.GetTempPath(), "doubleback-" & Guid.NewGuid.ToString("N"))
    Public Shared ReadOnly OldDate As New Date(2020, 1, 1, 0, 0, 0, DateTimeKind.Utc)

    Public Sub New()
        Directory.CreateDirectory(Root)
    End Sub

    Public Function PathOf(ByVal strRelative As String) As String
        Return Path.Combine(Root, strRelative)
    End Function

    'Writes a file below Root, creating its folders; dtModified sets its modified date
    Public Function Write(ByVal strRelative As String, ByVal strText As String, Optional ByVal dtModified As Date = Nothing) As String
        Dim strPath As String = PathOf(strRelative)
        Directory.CreateDirectory(Path.GetDirectoryName(strPath))
        File.WriteAllText(strPath, strText)
        If dtModified <> Nothing Then File.SetLastWriteTimeUtc(strPath, dtModified)
        Return strPath
    End Function

    'A symbolic link below Root to strTarget
    Public Sub Link(ByVal strRelative As String, ByVal strTarget As String)
        Process.Start("ln", "-s " & strTarget & " " & PathOf(strRelative)).WaitForExit()
    End Sub

    'A task from src to dst below Root
    Public Function NewTask() As Synchronizer
        Dim objTask As New Synchronizer
        objTask.Title = "Task"
        objTask.SourceFolder = PathOf("src")
        objTask.DestFolder = PathOf("dst")
        Return objTask
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        Directory.Delete(Root, True)
    End Sub

End Class
