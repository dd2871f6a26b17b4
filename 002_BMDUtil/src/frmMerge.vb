''' <summary>
''' A modal OK/Cancel dialog in which each button sets DialogResult and closes, so the caller learns
''' the choice from ShowDialog.
''' </summary>
Public Class frmMerge

    Private Sub OK_Button_Click(sender As System.Object, e As System.EventArgs) Handles OK_Button.Click
        DialogResult = Windows.Forms.DialogResult.OK
        Close()
    End Sub

    Private Sub Cancel_Button_Click(sender As System.Object, e As System.EventArgs) Handles Cancel_Button.Click
        DialogResult = Windows.Forms.DialogResult.Cancel
        Close()
    End Sub
End Class
