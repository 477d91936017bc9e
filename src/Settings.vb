''' <summary>
''' The program's settings: the backup tasks and the program-wide files, read from and written to
''' the settings file (plain XML).
''' </summary>
Public Class Settings

    ''' <summary>
    ''' An outside program, such as the file-diff program of the Compare Files screen.
    ''' </summary>
    Public Class ExternalApplication
        Public Path As String = ""
        Public Args As String = """%sourcefile"" ""%destfile"""
    End Class

    ''' <summary>
    ''' Tasks loaded here get no ErrorFile or HistoryFile of their own; those two are kept once, in
    ''' the fields below.
    ''' </summary>
    Public Tasks As New List(Of Synchronizer)
    Public ErrorFile As String = ""
    Public HistoryFile As String = ""
    ''' <summary>
    ''' Keyed by the element name under ExternalApplications in the file. LoadDefaults puts a
    ''' FileDiff entry in, and loading can only replace that entry, never remove it, so the task
    ''' form can index FileDiff without checking.
    ''' </summary>
    Public ExternalApplications As New Dictionary(Of String, ExternalApplication)

    ''' <summary>
    ''' Starting from the defaults means a new Settings already holds the FileDiff entry that the
    ''' task form's Save writes into.
    ''' </summary>
    Public Sub New()
        Call LoadDefaults()
    End Sub

    'No tasks, no error or history file and no file-diff program
    Public Sub LoadDefaults()
        Tasks.Clear()
        ErrorFile = ""
        HistoryFile = ""
        ExternalApplications.Clear()
        ExternalApplications.Add("FileDiff", New ExternalApplication)
    End Sub

    Public Sub LoadFromXml(ByVal strFile As String)
        Dim xmlDoc As New Xml.XmlDocument
        Dim xmlNode As Xml.XmlNode
        Dim xmlItem As Xml.XmlNode
        Dim objTask As Synchronizer
        Dim objApp As ExternalApplication

        ' A missing or malformed file throws here, before anything is changed.
        xmlDoc.Load(strFile)
        ' Defaults are restored only once the file has loaded, so earlier tasks are dropped rather
        ' than doubled, and a file without FileDiff still leaves the default entry in place.
        Call LoadDefaults()
        ErrorFile = GetText(xmlDoc.DocumentElement, "ErrorFile", "")
        HistoryFile = GetText(xmlDoc.DocumentElement, "HistoryFile", "")
        ' Each child element becomes an entry named by its element name, replacing any entry of
        ' that name, FileDiff included; a missing Path or Args keeps the new object's default.
        For Each xmlNode In xmlDoc.DocumentElement.SelectNodes("ExternalApplications/*")
            objApp = New ExternalApplication
            objApp.Path = GetText(xmlNode, "Path", objApp.Path)
            objApp.Args = GetText(xmlNode, "Args", objApp.Args)
            ExternalApplications(xmlNode.Name) = objApp
        Next
        For Each xmlNode In xmlDoc.DocumentElement.SelectNodes("Tasks/Task")
            objTask = New Synchronizer
            objTask.Title = GetText(xmlNode, "Title", "")
            objTask.SourceFolder = GetText(xmlNode, "SourceFolder", "")
            objTask.DestFolder = GetText(xmlNode, "DestFolder", "")
            ' The default is the field's own Boolean turned to text, so a missing element keeps
            ' the field's value; text CBool cannot read throws out of LoadFromXml.
            objTask.Recursive = CBool(GetText(xmlNode, "Recursive", objTask.Recursive))
            objTask.DeleteMissing = CBool(GetText(xmlNode, "DeleteMissing", objTask.DeleteMissing))
            objTask.PerformCRC = CBool(GetText(xmlNode, "PerformCRC", objTask.PerformCRC))
            ' Enum.Parse here is case-sensitive and takes the names SaveToXml writes, such as
            ' ModifiedDateCRC; a number string also parses, as the enum value of that number.
            objTask.DiffType = [Enum].Parse(GetType(Enums.DifferenceType), GetText(xmlNode, "DiffType", objTask.DiffType.ToString))
            objTask.DateThreshold = CInt(GetText(xmlNode, "DateThreshold", objTask.DateThreshold))
            ' Each Folder or File element is one exclusion entry, added in document order.
            For Each xmlItem In xmlNode.SelectNodes("ExcludedFolders/Folder")
                objTask.ExcludedFolders.Add(xmlItem.InnerText)
            Next
            For Each xmlItem In xmlNode.SelectNodes("ExcludedFiles/File")
                objTask.ExcludedFiles.Add(xmlItem.InnerText)
            Next
            Tasks.Add(objTask)
        Next
    End Sub

    Public Sub SaveToXml(ByVal strFile As String)
        Dim xmlDoc As New Xml.XmlDocument
        ' Everything hangs from this one root; LoadFromXml reads relative to DocumentElement and
        ' never checks the root's name.
        Dim xmlRoot As Xml.XmlElement = xmlDoc.AppendChild(xmlDoc.CreateElement("Doubleback"))
        Dim xmlParent As Xml.XmlElement
        Dim xmlNode As Xml.XmlElement
        Dim strName As String
        Dim objTask As Synchronizer

        Call AddText(xmlRoot, "ErrorFile", ErrorFile)
        Call AddText(xmlRoot, "HistoryFile", HistoryFile)
        ' Passing Nothing gives an empty container element for the loop below to fill.
        xmlParent = AddText(xmlRoot, "ExternalApplications", Nothing)
        ' Each entry becomes an element named by its key, so a key must be a valid XML name or
        ' CreateElement throws.
        For Each strName In ExternalApplications.Keys
            xmlNode = AddText(xmlParent, strName, Nothing)
            Call AddText(xmlNode, "Path", ExternalApplications(strName).Path)
            Call AddText(xmlNode, "Args", ExternalApplications(strName).Args)
        Next
        xmlParent = AddText(xmlRoot, "Tasks", Nothing)
        For Each objTask In Tasks
            xmlNode = AddText(xmlParent, "Task", Nothing)
            Call AddText(xmlNode, "Title", objTask.Title)
            Call AddText(xmlNode, "SourceFolder", objTask.SourceFolder)
            Call AddText(xmlNode, "DestFolder", objTask.DestFolder)
            ' Boolean.ToString writes True or False, which CBool reads back on load; DiffType is
            ' written by name, for Enum.Parse.
            Call AddText(xmlNode, "Recursive", objTask.Recursive.ToString)
            Call AddText(xmlNode, "DeleteMissing", objTask.DeleteMissing.ToString)
            Call AddText(xmlNode, "PerformCRC", objTask.PerformCRC.ToString)
            Call AddText(xmlNode, "DiffType", objTask.DiffType.ToString)
            Call AddText(xmlNode, "DateThreshold", objTask.DateThreshold.ToString)
            Dim xmlList As Xml.XmlElement = AddText(xmlNode, "ExcludedFolders", Nothing)
            For Each strName In objTask.ExcludedFolders
                Call AddText(xmlList, "Folder", strName)
            Next
            xmlList = AddText(xmlNode, "ExcludedFiles", Nothing)
            For Each strName In objTask.ExcludedFiles
                Call AddText(xmlList, "File", strName)
            Next
        Next
        ' The file is written only after the whole document is built, and Save replaces an
        ' existing file.
        xmlDoc.Save(strFile)
    End Sub

    'The text of the named child element, or strDefault where there is none
    Private Shared Function GetText(ByVal xmlParent As Xml.XmlNode, ByVal strName As String, ByVal strDefault As String) As String
        ' strName is an XPath relative to xmlParent and only its first match counts; an element
        ' that exists but is empty gives an empty string, not strDefault.
        Dim xmlNode As Xml.XmlNode = xmlParent.SelectSingleNode(strName)
        If xmlNode Is Nothing Then Return strDefault
        Return xmlNode.InnerText
    End Function

    'Appends a child element, holding strText unless it is Nothing
    Private Shared Function AddText(ByVal xmlParent As Xml.XmlNode, ByVal strName As String, ByVal strText As String) As Xml.XmlElement
        Dim xmlNode As Xml.XmlElement = xmlParent.OwnerDocument.CreateElement(strName)
        ' Nothing leaves a container element empty; an empty string also gives an element with no
        ' text, which GetText reads back as an empty string.
        If strText IsNot Nothing Then xmlNode.InnerText = strText
        xmlParent.AppendChild(xmlNode)
        Return xmlNode
    End Function

End Class
