''' <summary>
''' Checks Settings.LoadFromXml. One test writes a settings file with two tasks, the first setting
''' every field and the second only a title and folders. It checks each value read and the defaults
''' the second task takes. The other test loads text that is not XML and checks that an XmlException
''' is raised and the defaults are left in place.
''' </summary>
Public Class SettingsTests

    <Fact>
    Public Sub LoadsTwoTasksFromTheSettingsFile()
        Using objFolder As New TestFolder
            ' Write returns the full path of the file it created, and this path is what gets
            ' loaded.
            Dim strFile As String = objFolder.Write("config.xml",
                "<Doubleback><ErrorFile>/e.log</ErrorFile><HistoryFile>/h.log</HistoryFile>" &
                "<ExternalApplications><FileDiff><Path>/bin/diff</Path><Args>-u %sourcefile %destfile</Args></FileDiff></ExternalApplications>" &
                "<Tasks><Task><Title>Documents</Title><SourceFolder>/a</SourceFolder><DestFolder>/b</DestFolder><Recursive>True</Recursive>" &
                "<DeleteMissing>True</DeleteMissing><PerformCRC>True</PerformCRC><DiffType>ModifiedDateCRC</DiffType><DateThreshold>5</DateThreshold>" &
                "<ExcludedFolders><Folder>cache</Folder></ExcludedFolders><ExcludedFiles><File>x.tmp</File><File>y.tmp</File></ExcludedFiles></Task>" &
                "<Task><Title>Pictures</Title><SourceFolder>/c</SourceFolder><DestFolder>/d</DestFolder></Task></Tasks></Doubleback>")
            Dim objSettings As New Settings

            objSettings.LoadFromXml(strFile)

            Assert.Equal("/e.log", objSettings.ErrorFile)
            Assert.Equal("/h.log", objSettings.HistoryFile)
            ' ExternalApplications is looked up by the element name under ExternalApplications,
            ' here "FileDiff".
            Assert.Equal("/bin/diff", objSettings.ExternalApplications("FileDiff").Path)
            Assert.Equal("-u %sourcefile %destfile", objSettings.ExternalApplications("FileDiff").Args)
            Assert.Equal(2, objSettings.Tasks.Count)
            Dim objTask As Synchronizer = objSettings.Tasks(0)
            Assert.Equal({"Documents", "/a", "/b"}, {objTask.Title, objTask.SourceFolder, objTask.DestFolder})
            Assert.True(objTask.Recursive AndAlso objTask.DeleteMissing AndAlso objTask.PerformCRC)
            Assert.Equal(Enums.DifferenceType.ModifiedDateCRC, objTask.DiffType)
            ' DateThreshold is read as the number 5 from the text "5".
            Assert.Equal(5, objTask.DateThreshold)
            Assert.Equal({"cache"}, objTask.ExcludedFolders)
            Assert.Equal({"x.tmp", "y.tmp"}, objTask.ExcludedFiles)
            ' Settings a task leaves out take the defaults.
            objTask = objSettings.Tasks(1)
            Assert.Equal("Pictures", objTask.Title)
            ' With no Recursive, DeleteMissing or PerformCRC elements, each flag is expected to be
            ' False.
            Assert.False(objTask.Recursive OrElse objTask.DeleteMissing OrElse objTask.PerformCRC)
            ' A task with no DiffType element is expected to get ModifiedDate.
            Assert.Equal(Enums.DifferenceType.ModifiedDate, objTask.DiffType)
            Assert.Empty(objTask.ExcludedFiles)
        End Using
    End Sub

    <Fact>
    Public Sub AFileThatIsNotXmlThrowsAndLeavesTheDefaults()
        Using objFolder As New TestFolder
            Dim strFile As String = objFolder.Write("config.xml", "not xml")
            Dim objSettings As New Settings

            ' ThrowsAny also accepts subclasses of XmlException.
            Assert.ThrowsAny(Of Xml.XmlException)(Sub() objSettings.LoadFromXml(strFile))

            Assert.Empty(objSettings.Tasks)
            Assert.Equal("", objSettings.ErrorFile)
            ' A "FileDiff" entry exists even when nothing has loaded, and its Path is empty.
            Assert.Equal("", objSettings.ExternalApplications("FileDiff").Path)
        End Using
    End Sub

End Class
