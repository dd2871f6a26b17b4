''' <summary>
''' Asks for the name and type of a new import connection (see frmImportScheduled.btnNew_Click);
''' the type list is in the order of clsImport.enumConnectionType.
''' </summary>
Public Class frmNewImport

    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click
        If txtName.Text.Trim = "" OrElse cboType.SelectedIndex = -1 Then
            WarningMsg("You must enter a name and select a type for the new connection.")
            Exit Sub
        End If
        txtName.Text = txtName.Text.Trim
        DialogResult = DialogResult.OK
        Close()
    End Sub

End Class
