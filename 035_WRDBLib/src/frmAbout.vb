''' <summary>
''' Help | About: the program's name, version and copyright, read from the assembly.
''' </summary>
Public Class frmAbout

    Private Sub frmAbout_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        With My.Application.Info
            lblProduct.Text = .ProductName
            lblVersion.Text = "Version " & .Version.ToString
            lblCopyright.Text = .Copyright
            lblDescription.Text = .Description
        End With
    End Sub

End Class
