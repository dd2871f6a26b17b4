''' <summary>
''' Closes with OK or Cancel from its two buttons, and treats two quick clicks on the same option
''' button as pressing OK.
''' </summary>
Public Class frmFindFile
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub opt_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles optBrowse.Click, optOrig.Click, optLocal.Click, optRel.Click
        ' These values persist between calls and are shared by all four option buttons.
        Static s_lngTimeDiff As Date = Date.MinValue
        Static s_sender As Object = Nothing

        Dim dblDiff As Double = Date.Now.Subtract(s_lngTimeDiff).TotalMilliseconds

        ' With a 500 ms double-click time, a second click on the same option 300 ms later presses
        ' OK, but a click on a different option does not.
        If s_sender Is sender And dblDiff <= SystemInformation.DoubleClickTime Then
            OK_Button.PerformClick()
        End If

        s_lngTimeDiff = Date.Now
        s_sender = sender
    End Sub
End Class
