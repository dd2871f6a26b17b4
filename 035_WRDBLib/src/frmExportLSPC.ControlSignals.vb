' Event handlers that keep the export form's grids and inputs in step through staleness flags.
' Changes to the stairstep or add-missing boxes or to either date mark the raw cross-tab stale.
' Changes to the max-missing or outlier text, or toggling the outlier check, mark the processed
' cross-tab stale. Editing a raw grid cell recalculates station statistics immediately and marks
' the processed table stale, while editing a processed cell flags it as modified. After the NOX
' box is validated, it holds its numeric value and NH3 takes the remainder to 100, so organic 30
' and NOX 20 give NH3 50.
Partial Public Class frmExportLSPC
    Inherits System.Windows.Forms.Form

#Region " Declarations "

    Enum enumStatType
        Conc
        Load
    End Enum

#End Region

#Region " Form Loading/Unloading "

#End Region

#Region " Control Signals "

    Private Sub txtNOX_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtNOX.Validated
        txtNOX.Text = Val(txtNOX.Text)
        txtNH3.Text = 100.0# - txtNOrgan.Text - txtNOX.Text
    End Sub

    Private Sub btnOpenMDB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOpenMDB.Click
        System.Diagnostics.Process.Start(_MDBFile)
    End Sub

    Private Sub chk_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkStairstep.CheckedChanged, chkAddMissing.CheckedChanged
        CrossTabRawNeedsUpdate = True
    End Sub

    Private Sub txt_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtMaxMissing.TextChanged, txtOutlier.TextChanged
        CrossTabProcNeedsUpdate = True
    End Sub

    Private Sub dt_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtStartDate.ValueChanged, dtEndDate.ValueChanged
        CrossTabRawNeedsUpdate = True
    End Sub
    Private Sub btnRefreshRaw_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRefreshRaw.Click
        CreateCrossTabRaw()
    End Sub

    Private Sub btnRefreshStats_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRefreshStats.Click
        CalcStationStats()
    End Sub

    Private Sub chkOutlier_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkOutlier.CheckedChanged
        lblOutlier.Enabled = chkOutlier.Checked
        txtOutlier.Enabled = chkOutlier.Checked
        CrossTabProcNeedsUpdate = True
    End Sub

    Private Sub dgCrosstabRaw_CellEndEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgCrosstabRaw.CellEndEdit
        CalcStationStats()
        CrossTabProcNeedsUpdate = True
    End Sub

    Private Sub dgCrosstabProc_CellEndEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgCrosstabProc.CellEndEdit
        CrossTabProcModified = True
    End Sub

#End Region

End Class
