' Fills the about dialog on load with the application title, product name, version and license
' text, and closes it when OK is clicked. The license is loaded from an RTF file next to the
' application, with a plain message shown if loading fails.
Imports System
Imports System.IO

Public NotInheritable Class frmAboutBox

    Private Sub frmAboutBox_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Set the title of the form.
        Dim applicationTitle As String
        ' When the assembly title is empty, the assembly name without its extension is used
        ' instead.
        If My.Application.Info.Title <> "" Then
            applicationTitle = My.Application.Info.Title
        Else
            applicationTitle = System.IO.Path.GetFileNameWithoutExtension(My.Application.Info.AssemblyName)
        End If
        Me.Text = String.Format("About {0}", applicationTitle)
        ' Initialize all of the text displayed on the About Box.
        Me.LabelProductName.Text = My.Application.Info.ProductName
        Me.LabelVersion.Text = String.Format("Version {0}", My.Application.Info.Version.ToString)

        Try
            ' Any failure, such as a missing license.rtf or content that is not valid RTF, is
            ' caught and replaced by a plain-text message, so the dialog still opens.
            rtfLicense.Rtf = IO.File.ReadAllText(My.Application.Info.DirectoryPath & "\license.rtf")
        Catch ex As Exception
            rtfLicense.Text = "Error reading license file."
        End Try
    End Sub

    Private Sub OKButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OKButton.Click
        Me.Close()
    End Sub

End Class
