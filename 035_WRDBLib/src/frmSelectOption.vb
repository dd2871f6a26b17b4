''' <summary>
''' Asks the user to pick one of two actions. When the remember box (shown if its text is given) is
''' ticked, the choice is kept for the rest of the session and the question is not asked again.
''' </summary>
Public Class frmSelectOption

    Friend Enum enumResult
        Button1
        Button2
        Cancel
    End Enum

    Private Shared ReadOnly Remembered As New Dictionary(Of String, enumResult)
    Private Result As enumResult = enumResult.Cancel

    Friend Shared Function SelectOption(ByVal Owner As IWin32Window, ByVal Title As String, ByVal Message As String, ByVal RememberText As String, ByVal Button1Text As String, ByVal Button2Text As String) As enumResult
        If Remembered.ContainsKey(Title) Then Return Remembered(Title)
        Using frm As New frmSelectOption
            frm.Text = Title
            frm.lblMessage.Text = Message
            frm.btnOption1.Text = Button1Text
            frm.btnOption2.Text = Button2Text
            frm.chkRemember.Text = RememberText
            frm.chkRemember.Visible = RememberText <> ""
            frm.ShowDialog(Owner)
            If frm.chkRemember.Checked AndAlso frm.Result <> enumResult.Cancel Then Remembered(Title) = frm.Result
            Return frm.Result
        End Using
    End Function

    Private Sub btnOption_Click(sender As Object, e As EventArgs) Handles btnOption1.Click, btnOption2.Click
        Result = If(sender Is btnOption1, enumResult.Button1, enumResult.Button2)
        DialogResult = DialogResult.OK
    End Sub

End Class
