''' <summary>
''' One backup task: its settings, the backup run (Backup) and the search for differences of the
''' Compare Files screen (FindDiffs). Both are started on a worker thread and report through
''' events; each raises its last event (ThreadDone or DiffDone) once, also after Cancel.
''' </summary>
Public Class Synchronizer

    Public Title As String = ""
    Public SourceFolder As String = ""
    Public DestFolder As String = ""
    Public Recursive As Boolean = False
    Public DeleteMissing As Boolean = False
    Public PerformCRC As Boolean = False
    Public DiffType As Enums.DifferenceType = Enums.DifferenceType.ModifiedDate
    'Seconds two modified dates may be apart and still count as equal
    Public DateThreshold As Integer = 2
    'Each entry names a folder or file, or gives its full path
    Public ExcludedFolders As New List(Of String)
    Public ExcludedFiles As New List(Of String)
    ''' <summary>
    ''' Not taken by CopySettingsFrom, so the caller sets these; when empty, LogError only counts
    ''' and WriteHistory writes nothing.
    ''' </summary>
    Public ErrorFile As String = ""
    Public HistoryFile As String = ""

    ''' <summary>
    ''' intFileCount is the number of files analyzed so far in the run, before this folder's.
    ''' </summary>
    Public Event NextFolder(ByVal strFolder As String, ByVal intFileCount As Integer)
    Public Event CopyFile(ByVal strFolder As String, ByVal strFile As String)
    Public Event DeleteFile(ByVal strFolder As String, ByVal strFile As String)
    ''' <summary>
    ''' mintErrors counts both failed files or folders and CRC mismatches after a copy.
    ''' </summary>
    Public Event ThreadDone(ByVal intFileCount As Integer, ByVal intFilesCopied As Integer, ByVal intErrors As Integer)
    ''' <summary>
    ''' strType is File or Folder and strDiff is NoDest, NoSource or Diff; for a Folder row the two
    ''' folder arguments are that folder's full path on each side.
    ''' </summary>
    Public Event DiffFound(ByVal strType As String, ByVal strSourceFolder As String, ByVal strDestFolder As String, ByVal strFileName As String, ByVal strDiff As String)
    Public Event DiffDone()

    ''' <summary>
    ''' Set only by Cancel and never cleared, so every later Backup or FindDiffs on this object
    ''' stops at its first check.
    ''' </summary>
    Private mblnCancel As Boolean = False
    'The events are raised on the thread that created this object, through its context
    Private ReadOnly mobjContext As Threading.SynchronizationContext = Threading.SynchronizationContext.Current
    ''' <summary>
    ''' Reset at the start of each Backup only; a FindDiffs error goes through LogError and adds to
    ''' mintErrors as well.
    ''' </summary>
    Private mintFilesAnalyzed As Integer
    Private mintFilesCopied As Integer
    Private mintErrors As Integer

    'Takes a task's settings; the error and history file stay as they are
    Public Sub CopySettingsFrom(ByVal objTask As Synchronizer)
        Title = objTask.Title
        SourceFolder = objTask.SourceFolder
        DestFolder = objTask.DestFolder
        Recursive = objTask.Recursive
        DeleteMissing = objTask.DeleteMissing
        PerformCRC = objTask.PerformCRC
        DiffType = objTask.DiffType
        DateThreshold = objTask.DateThreshold
        ' New lists, so changing the exclusions of one task does not change the other's.
        ExcludedFolders = New List(Of String)(objTask.ExcludedFolders)
        ExcludedFiles = New List(Of String)(objTask.ExcludedFiles)
    End Sub

    Public Sub Cancel()
        mblnCancel = True
    End Sub

    Public Sub Backup()
        mintFilesAnalyzed = 0
        mintFilesCopied = 0
        mintErrors = 0
        ' BackupFolder catches its own errors, so ThreadDone is raised after a failed or cancelled
        ' run too.
        Call BackupFolder(SourceFolder, DestFolder)
        Call Raise(Sub() RaiseEvent ThreadDone(mintFilesAnalyzed, mintFilesCopied, mintErrors))
    End Sub

    Private Sub BackupFolder(ByVal strSource As String, ByVal strDest As String)
        Dim strItem As String
        Dim strName As String

        ' Raised before the listing, so a folder that then fails to list is still reported.
        Call Raise(Sub() RaiseEvent NextFolder(strSource, mintFilesAnalyzed))
        Try
            ' An error here ends this folder only; one on a file ends that file only.
            Dim strFiles() As String = IO.Directory.GetFiles(strSource)
            ' The listing above comes first, so a missing source throws before any destination
            ' folder is made. The file list is fixed at that point, so files added to this folder
            ' later in the run are not seen.
            IO.Directory.CreateDirectory(strDest)
            For Each strItem In strFiles
                ' Exit Sub leaves before DeleteMissingItems and the subfolders, so a cancelled run
                ' deletes nothing more.
                If mblnCancel Then Exit Sub
                strName = TrimBackTo(strItem, "\")
                If Not IsExcluded(ExcludedFiles, strSource, strName) Then
                    ' Counted whether or not the file is then copied; excluded files are not
                    ' counted.
                    mintFilesAnalyzed += 1
                    Call BackupFile(strSource, strDest, strName)
                End If
            Next
            If DeleteMissing Then Call DeleteMissingItems(strSource, strDest)
            If Recursive Then
                For Each strItem In IO.Directory.GetDirectories(strSource)
                    If mblnCancel Then Exit Sub
                    strName = TrimBackTo(strItem, "\")
                    ' An excluded folder is skipped with its whole subtree; its destination is
                    ' neither created nor cleaned.
                    If Not IsExcluded(ExcludedFolders, strSource, strName) Then Call BackupFolder(strSource & "\" & strName, strDest & "\" & strName)
                Next
            End If
        Catch ex As Exception
            Call LogError(strSource, ex.Message)
        End Try
    End Sub

    Private Sub BackupFile(ByVal strSource As String, ByVal strDest As String, ByVal strName As String)
        Dim strSourceFile As String = strSource & "\" & strName
        Dim strDestFile As String = strDest & "\" & strName
        Try
            ' When the destination file is missing, the copy goes ahead without reading either
            ' file's date or CRC.
            If (Not IO.File.Exists(strDestFile)) OrElse FilesDiffer(strSourceFile, strDestFile) Then
                ' Raised before the copy, so the handler sees the file even if the copy then
                ' fails.
                Call Raise(Sub() RaiseEvent CopyFile(strSource, strName))
                Call ManualFileCopy(strSourceFile, strDestFile)
                mintFilesCopied += 1
                Call WriteHistory("Copied " & strSourceFile & " to " & strDestFile)
                ' Checked after the copy is counted and logged, so a mismatch adds an error but
                ' the file still counts as copied; a failure to read either CRC is caught below as
                ' an error as well.
                If PerformCRC AndAlso (GetCRC(strSourceFile) <> GetCRC(strDestFile)) Then
                    Call LogError(strDestFile, "The CRC of the copy does not match the source file.")
                End If
            End If
        Catch ex As Exception
            Call LogError(strSourceFile, ex.Message)
        End Try
    End Sub

    'Deletes the destination files, and for a recursive task the folders, that the source lacks
    Private Sub DeleteMissingItems(ByVal strSource As String, ByVal strDest As String)
        Dim strItem As String
        Dim strName As String
        Dim blnFolder As Boolean

        ' Names come from the destination and are checked against the source by name only; the
        ' exclusion lists are not consulted, so an item whose source is excluded but present is
        ' kept.
        For Each strItem In IO.Directory.GetFileSystemEntries(strDest)
            strName = TrimBackTo(strItem, "\")
            strItem = strDest & "\" & strName
            blnFolder = IO.Directory.Exists(strItem)
            ' Without Recursive only files are removed; a folder such as dst/keep with no src/keep
            ' survives a non-recursive run.
            If (Recursive OrElse Not blnFolder) AndAlso Not (IO.File.Exists(strSource & "\" & strName) OrElse IO.Directory.Exists(strSource & "\" & strName)) Then
                Try
                    Call Raise(Sub() RaiseEvent DeleteFile(strDest, strName))
                    ' A folder is deleted with everything in it.
                    If blnFolder Then IO.Directory.Delete(strItem, True) Else IO.File.Delete(strItem)
                    Call WriteHistory("Deleted " & strItem)
                Catch ex As Exception
                    Call LogError(strItem, ex.Message)
                End Try
            End If
        Next
    End Sub

    Public Sub FindDiffs()
        Try
            ' Unlike Backup, any error ends the whole search, logged once against the top source
            ' folder.
            Call DiffFolder(SourceFolder, DestFolder)
        Catch ex As Exception
            Call LogError(SourceFolder, ex.Message)
        End Try
        ' Raised after an error or a cancel too.
        Call Raise(Sub() RaiseEvent DiffDone())
    End Sub

    Private Sub DiffFolder(ByVal strSource As String, ByVal strDest As String)
        Dim strItem As String
        Dim strName As String
        ' Read once. When the destination is missing, every source file is reported NoDest and the
        ' destination listings are skipped.
        Dim blnDestExists As Boolean = IO.Directory.Exists(strDest)

        For Each strItem In IO.Directory.GetFiles(strSource)
            If mblnCancel Then Exit Sub
            strName = TrimBackTo(strItem, "\")
            If IsExcluded(ExcludedFiles, strSource, strName) Then Continue For
            If Not IO.File.Exists(strDest & "\" & strName) Then
                Call Raise(Sub() RaiseEvent DiffFound("File", strSource, strDest, strName, "NoDest"))
            ElseIf FilesDiffer(strSource & "\" & strName, strDest & "\" & strName) Then
                Call Raise(Sub() RaiseEvent DiffFound("File", strSource, strDest, strName, "Diff"))
            End If
        Next
        If blnDestExists Then
            ' Only the source loops check mblnCancel; the destination loops run to their end.
            For Each strItem In IO.Directory.GetFiles(strDest)
                strName = TrimBackTo(strItem, "\")
                ' Destination-only files. The exclusion check uses the source path, because the
                ' entries name source items.
                If Not (IO.File.Exists(strSource & "\" & strName) OrElse IsExcluded(ExcludedFiles, strSource, strName)) Then Call Raise(Sub() RaiseEvent DiffFound("File", strSource, strDest, strName, "NoSource"))
            Next
        End If
        ' Without Recursive, subfolders on either side are not reported.
        If Not Recursive Then Exit Sub

        For Each strItem In IO.Directory.GetDirectories(strSource)
            If mblnCancel Then Exit Sub
            strName = TrimBackTo(strItem, "\")
            If IsExcluded(ExcludedFolders, strSource, strName) Then Continue For
            ' A folder missing at the destination is reported as one Folder row, and its contents
            ' are not listed.
            If IO.Directory.Exists(strDest & "\" & strName) Then
                Call DiffFolder(strSource & "\" & strName, strDest & "\" & strName)
            Else
                Call Raise(Sub() RaiseEvent DiffFound("Folder", strSource & "\" & strName, strDest & "\" & strName, strName, "NoDest"))
            End If
        Next
        If blnDestExists Then
            For Each strItem In IO.Directory.GetDirectories(strDest)
                strName = TrimBackTo(strItem, "\")
                If Not (IO.Directory.Exists(strSource & "\" & strName) OrElse IsExcluded(ExcludedFolders, strSource, strName)) Then Call Raise(Sub() RaiseEvent DiffFound("Folder", strSource & "\" & strName, strDest & "\" & strName, strName, "NoSource"))
            Next
        End If
    End Sub

    'Whether the files differ by the task's difference type (see HelpTopicKey.DiffType)
    Private Function FilesDiffer(ByVal strSourceFile As String, ByVal strDestFile As String) As Boolean
        ' Computed for every type, so both files' times are read even for CRCCheck and
        ' ForceOverwrite. The gap must exceed DateThreshold: with 2, files 1 or 2 seconds apart
        ' count as equal, and files 10 seconds apart differ.
        Dim blnDates As Boolean = Math.Abs((IO.File.GetLastWriteTimeUtc(strSourceFile) - IO.File.GetLastWriteTimeUtc(strDestFile)).TotalSeconds) > DateThreshold

        Select Case DiffType
            Case Enums.DifferenceType.ModifiedDate
                Return blnDates
            Case Enums.DifferenceType.CRCCheck
                ' Reads both files in full.
                Return GetCRC(strSourceFile) <> GetCRC(strDestFile)
            Case Enums.DifferenceType.ModifiedDateCRC
                ' OrElse skips both CRCs once the dates already differ.
                Return blnDates OrElse (GetCRC(strSourceFile) <> GetCRC(strDestFile))
            Case Else
                ' ForceOverwrite ends up here, so every existing destination file counts as
                ' different.
                Return True
        End Select
    End Function

    ''' <summary>
    ''' CRC-32 of the whole file from System.IO.Hashing, read as a stream that is closed even if
    ''' reading fails.
    ''' </summary>
    Private Shared Function GetCRC(ByVal strFile As String) As UInteger
        Dim objCrc As New IO.Hashing.Crc32
        Using objStream As IO.Stream = IO.File.OpenRead(strFile)
            objCrc.Append(objStream)
        End Using
        Return objCrc.GetCurrentHashAsUInt32()
    End Function

    Private Shared Function IsExcluded(ByVal lstExcluded As List(Of String), ByVal strFolder As String, ByVal strName As String) As Boolean
        ' Slashes become backslashes on both sides, so a full-path entry matches in either form.
        ' For example, the entry skip excludes every item named skip at any depth, while
        ' C:\data\skip excludes only that one; both comparisons ignore case.
        Dim strPath As String = (strFolder & "\" & strName).Replace("/", "\")
        For Each strEntry As String In lstExcluded
            If String.Compare(strEntry, strName, True) = 0 OrElse String.Compare(strEntry.Replace("/", "\"), strPath, True) = 0 Then Return True
        Next
        Return False
    End Function

    Private Sub Raise(ByVal objRaise As Action)
        ' With no context, handlers run on the worker thread itself. Send blocks the worker until
        ' the handler returns on the context's thread, so that thread must keep processing
        ' messages or the run stalls.
        If mobjContext Is Nothing Then
            objRaise()
        Else
            mobjContext.Send(Sub(objState) objRaise(), Nothing)
        End If
    End Sub

    Private Sub LogError(ByVal strItem As String, ByVal strMessage As String)
        ' Counted even when no error file is set.
        mintErrors += 1
        If ErrorFile <> "" Then IO.File.AppendAllText(ErrorFile, Now.ToString & vbTab & strItem & ": " & strMessage & vbCrLf)
    End Sub

    Private Sub WriteHistory(ByVal strEntry As String)
        If HistoryFile <> "" Then IO.File.AppendAllText(HistoryFile, Now.ToString & vbTab & strEntry & vbCrLf)
    End Sub

    ''' <summary>
    ''' Counts every file, excluded ones included, and with blnRecursive set it descends into every
    ''' subfolder; a folder that cannot be listed throws to the caller.
    ''' </summary>
    Public Shared Function CountFiles(ByVal strFolder As String, ByVal blnRecursive As Boolean) As Integer
        Dim intCount As Integer = IO.Directory.GetFiles(strFolder).Length
        If blnRecursive Then
            For Each strSubFolder As String In IO.Directory.GetDirectories(strFolder)
                intCount += CountFiles(strSubFolder, True)
            Next
        End If
        Return intCount
    End Function

    ''' <summary>
    ''' The part of strText after its last strSeparator. The system's own separator counts too:
    ''' under Mono, Directory.GetDirectories joins the names it returns with "/".
    ''' </summary>
    Public Shared Function TrimBackTo(ByVal strText As String, ByVal strSeparator As String) As String
        ' Example: a\b/c.txt gives c.txt. With no separator, both LastIndexOf calls return -1, so
        ' the whole text comes back.
        Return strText.Substring(Math.Max(strText.LastIndexOf(strSeparator), strText.LastIndexOf(IO.Path.DirectorySeparatorChar)) + 1)
    End Function

    Public Shared Sub ManualFileCopy(ByVal strSource As String, ByVal strDest As String)
        ' Overwrites an existing destination; errors go to the caller.
        IO.File.Copy(strSource, strDest, True)
    End Sub

    ''' <summary>
    ''' Copies everything regardless of exclusions or differences, and stops at the first error.
    ''' </summary>
    Public Shared Sub ManualFolderCopy(ByVal strSource As String, ByVal strDest As String, ByVal blnRecurse As Boolean)
        IO.Directory.CreateDirectory(strDest)
        For Each strItem As String In IO.Directory.GetFiles(strSource)
            Call ManualFileCopy(strItem, strDest & "\" & TrimBackTo(strItem, "\"))
        Next
        If blnRecurse Then
            For Each strItem As String In IO.Directory.GetDirectories(strSource)
                Call ManualFolderCopy(strItem, strDest & "\" & TrimBackTo(strItem, "\"), True)
            Next
        End If
    End Sub

End Class
