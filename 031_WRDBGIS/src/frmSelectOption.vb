''' <summary>
''' Asks the user to choose one of up to three actions (one button each), with an optional check
''' box that keeps the choice for the rest of the session (the same title is then not asked again).
''' </summary>
Public Class frmSelectOption
    Inherits Form

    Public Enum enumResult
        Button1
        Button2
        Button3
        Cancel
    End Enum

    ''' <summary>
    ''' Shared, so remembered choices last for the whole process and are keyed by the dialog title.
    ''' A remembered title returns at once, without showing the form.
    ''' </summary>
    Private Shared ReadOnly Remembered As New Dictionary(Of String, enumResult)
    ''' <summary>
    ''' Stays Cancel unless a choice button is clicked.
    ''' </summary>
    Private Result As enumResult = enumResult.Cancel
    Private ReadOnly chkRemember As New CheckBox With {.AutoSize = True}

    Private Sub New(Title As String, Message As String, RememberText As String, Options() As String)
        Text = Title
        FormBorderStyle = FormBorderStyle.FixedDialog : MaximizeBox = False : MinimizeBox = False
        StartPosition = FormStartPosition.CenterParent : ShowInTaskbar = False
        Dim pnl As New FlowLayoutPanel With {.FlowDirection = FlowDirection.TopDown, .AutoSize = True, .Dock = DockStyle.Fill, .Padding = New Padding(10)}
        pnl.Controls.Add(New Label With {.Text = Message, .AutoSize = True, .MaximumSize = New Size(400, 0), .Margin = New Padding(3, 3, 3, 10)})
        For i As Integer = 0 To Options.Length - 1
            ' The Tag holds the button's position as an enumResult: the first option gives
            ' Button1, the second Button2 and the third Button3.
            Dim btn As New Button With {.Text = Options(i), .Width = 400, .Height = 28, .Tag = CType(i, enumResult), .TextAlign = ContentAlignment.MiddleLeft}
            AddHandler btn.Click, Sub(s, e)
                                      Result = CType(CType(s, Button).Tag, enumResult)
                                      ' Setting DialogResult closes the modal form, which ends
                                      ' ShowDialog with OK.
                                      DialogResult = DialogResult.OK
                                  End Sub
            pnl.Controls.Add(btn)
        Next
        Dim btnCancel As New Button With {.Text = "Cancel", .DialogResult = DialogResult.Cancel}
        CancelButton = btnCancel
        ' The check box is added only when remember text is supplied. Otherwise it stays unchecked
        ' and nothing is remembered.
        If RememberText <> "" Then chkRemember.Text = RememberText : pnl.Controls.Add(chkRemember)
        pnl.Controls.Add(btnCancel)
        Controls.Add(pnl)
        AutoSize = True : AutoSizeMode = AutoSizeMode.GrowAndShrink
    End Sub

    Public Shared Function SelectOption(Owner As IWin32Window, Title As String, Message As String, RememberText As String, ParamArray Options() As String) As enumResult
        If Remembered.ContainsKey(Title) Then Return Remembered(Title)
        Using frm As New frmSelectOption(Title, Message, RememberText, Options)
            ' The Cancel button, Esc and the close box all return Cancel, and none of them stores
            ' a choice.
            If frm.ShowDialog(Owner) <> DialogResult.OK Then Return enumResult.Cancel
            ' Only a choice made with the box checked is stored, so later calls with this title
            ' skip the dialog.
            If frm.chkRemember.Checked Then Remembered(Title) = frm.Result
            Return frm.Result
        End Using
    End Function

End Class
