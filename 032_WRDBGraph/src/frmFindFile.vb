''' <summary>
''' Dialog returning OK or Cancel, where two quick clicks on one option button act as pressing OK.
''' </summary>
Public Class frmFindFile

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As EventArgs) Handles OK_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub opt_Click(ByVal sender As Object, ByVal e As EventArgs) Handles optOrig.Click, optRel.Click, optLocal.Click, optBrowse.Click
        ' check sender
        Static dtLastClick As DateTime = DateTime.MinValue
        Static objLastSender As Object = Nothing
        ' The static values are shared by all four option buttons, so only a repeat click on the
        ' same button within the system double-click time confirms, e.g. 300 ms apart under a 500
        ' ms setting.
        If objLastSender Is sender And DateTime.Now.Subtract(dtLastClick).TotalMilliseconds <= SystemInformation.DoubleClickTime Then
            Me.OK_Button.PerformClick()
        End If
        ' Saved after the check, so each click is compared with the one before.
        dtLastClick = DateTime.Now
        objLastSender = sender
    End Sub

End Class
