''' <summary>
''' A dialog that collects options for parameter statistics and stores them under the "WRDB6" key.
''' On load it restores the window position and control values, and only OK saves them again, so
''' Cancel leaves the stored values unchanged. Percentile and observation-count inputs are enabled
''' only when earlier choices make them meaningful.
''' </summary>
Public Class frmParamStats

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        SaveControlValues("WRDB6", Me)
        SaveWindowPos("WRDB6", Me)

        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub chkShowDetails_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkShowDetails.CheckedChanged
        chkSuppressSummary.Enabled = chkShowDetails.Checked
    End Sub

    Private Sub frmParamStats_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        GetWindowPos("WRDB6", Me)

        chkSuppressSummary.Enabled = chkShowDetails.Checked
        GetControlValues("WRDB6", Me)
    End Sub

    Private Sub cbo_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboAverages.SelectedIndexChanged, cboPercentiles.SelectedIndexChanged
        ' Setting cboPercentiles.SelectedIndex re-enters this handler. For example, if averages is
        ' 2 and percentiles is -1, percentiles becomes 0, and the second pass changes nothing
        ' more.
        If cboAverages.SelectedIndex = 0 Then
            cboPercentiles.SelectedIndex = -1
        Else
            If cboPercentiles.SelectedIndex = -1 Then
                cboPercentiles.SelectedIndex = 0
            End If
        End If
        lblPercentiles.Enabled = cboAverages.SelectedIndex > 0
        cboPercentiles.Enabled = cboAverages.SelectedIndex > 0
        ' The observation count is enabled only from the third percentile entry onward, at index 2
        ' or higher.
        lblNumObs.Enabled = cboPercentiles.SelectedIndex > 1
        txtNumObs.Enabled = cboPercentiles.SelectedIndex > 1
    End Sub
End Class
