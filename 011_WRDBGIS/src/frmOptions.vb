' Options dialog where the user picks one .gis file path into a matching text box, and where a
' link resets all stored info messages.
Option Explicit On
Option Strict On

Public Class frmOptions

    Private Sub btnBrowse_Click(ByVal sender As System.Object, _
                                ByVal e As System.EventArgs) Handles btnAnimation.Click

        Dim openfile As New OpenFileDialog
        openfile.Filter = "GIS Files (*.gis)|*.gis"
        openfile.Multiselect = False

        If openfile.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            ' The target text box is found by swapping "btn" for "txt" in the clicked button's
            ' name, so btnAnimation fills txtAnimation. That box is looked up inside grpFiles'
            ' first child control.
            Me.grpFiles.Controls.Item(0).Controls.Item(CStr(DirectCast(sender, Button).Name).Replace("btn", "txt")).Text = openfile.FileName
        End If

        openfile = Nothing

    End Sub

    Private Sub lnkReset_LinkClicked(ByVal sender As System.Object, _
                                     ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkReset.LinkClicked
        frmInfoMsg.ResetAllInfoMsgs()
    End Sub

End Class
