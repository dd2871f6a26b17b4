''' <summary>
''' Asks for the name and description of a new project (File | New Project).
''' </summary>
Public Class frmCreateProject

    ''' <summary>The name is required; it names the project's section in the workspace file.</summary>
    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click
        txtProjectName.Text = txtProjectName.Text.Trim
        If txtProjectName.Text = "" Then
            WarningMsg("Please enter a name for the new project.", "", Nothing, False, "Create New Project")
            txtProjectName.Focus()
            Return
        End If
        DialogResult = DialogResult.OK
    End Sub

End Class
