''' <summary>
''' Extends the list view item with public source and destination file strings and a FileDiff value.
''' </summary>
Public Class ListViewItemSync : Inherits ListViewItem

    Public SourceFile As String
    Public DestFile As String
    Public FileDiff As Enums

End Class
