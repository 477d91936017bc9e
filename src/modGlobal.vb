''' <summary>
''' Holds shared state and picks the config path: beside the executable, or a sole command-line
''' argument.
''' </summary>
Module modGlobal

  Public gstrConfigFile As String = ""

  Public gobjSettings As Settings

  Public Sub SetGlobalVariables()
    gstrConfigFile = My.Application.Info.DirectoryPath & "\Doubleback.Config.xml"
    ' With zero arguments or two or more, the default path stays.
    If (My.Application.CommandLineArgs.Count = 1) Then gstrConfigFile = My.Application.CommandLineArgs(0)
  End Sub

End Module
