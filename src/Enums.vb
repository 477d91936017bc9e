''' <summary>
''' Holds the program's enumerations.
''' </summary>
Public Class Enums

    'How a source file is compared with its destination copy (see HelpTopicKey.DiffType)
    Public Enum DifferenceType
        ModifiedDate = 0
        CRCCheck
        ModifiedDateCRC
        ForceOverwrite
    End Enum

End Class
