' Maps each help topic key to a fixed block of help text for the backup settings: folders,
' recursion, delete sync, CRC checks, difference type, date threshold, exclusions, log files and
' an external file diff tool. The enum names the topics, and the one shared function turns a key
' into its display string through a Select Case. Callers need no instance and no setup. Keys
' without text, including None, yield an empty string rather than an error.
Option Strict On

Public Class HelpTopics

    'Enumeration of the various values that correspond to specific help topics
    Public Enum HelpTopicKey
        ''' <summary>
        ''' None is pinned to zero, so it is the default of any unassigned HelpTopicKey variable.
        ''' Each later member takes the previous value plus one, making SourceFolder 1 and
        ''' FileDiffArg 15, so inserting a member in the middle renumbers all that follow it.
        ''' </summary>
        None = 0
        SourceFolder
        DestFolder
        TaskName
        Recursive
        TaskList
        DeleteMissing
        PerformCRC
        DiffType
        DateThreshold
        ExcludedFolders
        ExcludedFiles
        ErrorFile
        HistoryFile
        FileDiffSource
        FileDiffArg
    End Enum

    'Given the enumeration of value return the corresponding help topic
    Public Shared Function GetHelpText(ByVal enmHelpTopic As HelpTopicKey) As String

        ' Each topic has its own Case returning a literal, so a new key also needs a matching Case
        ' here or it falls through to the empty result below.
        Select Case enmHelpTopic
            Case HelpTopicKey.SourceFolder
                Return "The source folder is where the source files you wish to backup are located."
            Case HelpTopicKey.DestFolder
                Return "The destination folder is where copies of the files from the source folder will be placed."
            Case HelpTopicKey.TaskName
                Return "This is simply a label used to identify the task.  It can be anything, but should describe (in a general way) what that task is backing up."
            Case HelpTopicKey.Recursive
                Return "If this box is checked, all of the files from the source folder will be backed up, as well as any subfolders and their files. (Checking this option can significantly slow backups; depending on how many subfolders are included and how many files are contained in each.)"
            Case HelpTopicKey.TaskList
                Return "The task list shows all of the backup tasks you have set up.  Choose any from the list to view or edit the detail on the right."
            Case HelpTopicKey.DeleteMissing
                Return "If checked the source and destination folders will be fully synchronized each back.  If a file is deleted from the source folder, it will be deleted from the destination folder as well.  If this option is unchecked, the files delete from the source will remain in the destination.  (Checking this option can slow backups; depending on how often source files are deleted.)"
            Case HelpTopicKey.PerformCRC
                Return "If checked, after any new or modified file is copied to the destination folder, a CRC algorithm is run against both the source and destination files.  This check insures the source and destination files are the same and nothing was corrupted in the transfer.  (Checking this option can slow backups; depending on how large the copied files are.)"
            Case HelpTopicKey.DiffType
                ' The four difference types are split into separate paragraphs by joining the
                ' pieces with pairs of vbCrLf, which leaves a blank line between each block; the
                ' text only reads as paragraphs where the display honors line breaks.
                Return "The difference type determines how the source and destination files are compared.  The following options are available:" & vbCrLf & vbCrLf & "Modified Date" & vbCrLf & "If the source file and destination file have different modified dates, then the files are considered different and a new copy of the source will be made to the destination." & vbCrLf & vbCrLf & "CRC Check" & vbCrLf & "A CRC algorithm is run for both the source and destination, if the results are different, a new copy of the source will be made to the destination.  (CRC checks can take a significantly longer time to perform than a modified date check.)" & vbCrLf & vbCrLf & "Modified Date + CRC Check" & vbCrLf & "If the source file and destination file have different modified dates or the CRC algorithm results differ for the two files, a new copy of the source will be made to the destination." & vbCrLf & vbCrLf & "Force Overwrite" & vbCrLf & "No comparison is made.  A new copy of the source is always made to the destination."
            Case HelpTopicKey.DateThreshold
                ' Doubled quote characters inside the literal produce single quotation marks
                ' around the referenced setting names.
                Return "This setting is only relevant when ""Modified Date"" or ""Modified Date + CRC Check"" is selected for the ""Difference Type"" setting.  When the dates from two files are read for comparison, they can be slightly different, even though they should be exactly the same.  This is usually due to a difference in precision between NTFS and FAT file systems.  So, this setting is used to define a threshold for the dates.  If the difference between the two dates is within the threshold, the two are considered equal."
            Case HelpTopicKey.ExcludedFolders
                Return "Any folders added to the exclusion list will be ignored during backups."
            Case HelpTopicKey.ExcludedFiles
                Return "Any files added to the exclusion list will be ignored during backups."
            Case HelpTopicKey.ErrorFile
                Return "If specified, any errors encountered during backup will be written to the specified file.  If the file already exists when an error occurs, the error is appended to the end of the existing file."
            Case HelpTopicKey.HistoryFile
                Return "If specified, every file copy of delete is written to the specified file.  If the file already exists, the history entry is appended to the end of the existing file."
            Case HelpTopicKey.FileDiffSource
                Return "This specifies the location of an external file to be used for comparing two file from the ""Compare Files"" screen in Doubleback.  An example is WinDiff from Microsoft.  If no file is specified, the ""Compare Files…"" option will not appear on the ""Compare Files"" screen."
            Case HelpTopicKey.FileDiffArg
                ' Only returns descriptive text; nothing here replaces the %sourcefile and
                ' %destfile placeholders it mentions.
                Return " This setting allows you to control how the source and destination file will be passed to the file diff program.  When run, ""%sourcefile"" will be replaced with the location of the source file and ""%destfile"" will be replaced with the location of the destination file."
            Case Else
                ' Reached for None and for any integer cast to HelpTopicKey that matches no listed
                ' member, so the function never returns Nothing and every path yields a usable
                ' string.
                Return ""
        End Select

    End Function

End Class
