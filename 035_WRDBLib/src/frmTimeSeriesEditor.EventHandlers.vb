' Event handlers for the time series editor form: they respond to buttons, combo boxes, toolbar
' shortcuts and form lifetime events by refreshing pick lists, reloading data and redrawing the
' graph. Two sets of filters drive two data sets: the Mon-prefixed combos feed GetMonData and the
' Fld-prefixed combos feed GetFldData. Most filter handlers follow one order: refresh the
' dependent pick lists from the broadest filter down, reload data, call RefreshGraph, then
' ZoomExtents. Point selection is held in the Tag of each record in MonDataRecords, and
' RefreshNumSelected counts it to enable Apply and Update.
Imports System.Drawing.Drawing2D
Imports System.Math
Imports Microsoft.Win32
Imports WRDB.Project
Imports ZedGraph
Imports WRDB.Lib.ZedGraphEx.Cursor
Imports WRDB.Lib.ZedGraphEx

Partial Public Class frmTimeSeriesEditor
    Inherits System.Windows.Forms.Form

    Private Sub btnApply_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnApply.Click

        PerformAction()

    End Sub
    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click

        Me.Close()

    End Sub
    Private Sub btnReset_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReset.Click

        ' Clears the count label, restores the Mon data through ResetMonData and empties both the
        ' selected and adjusted record lists before redrawing, so the graph shows no pending
        ' changes.
        lblNumSelected.Text = ""
        ResetMonData()
        SelDataRecords.Clear()
        AdjDataRecords.Clear()

        RefreshGraph()

    End Sub
    Private Sub btnBackup_Click(sender As Object, e As EventArgs) Handles btnBackup.Click
        Try
            ' The form is disabled while the backup runs so no other edit can start. The Catch
            ' rethrows the error unchanged, and the Finally re-enables the form whether or not the
            ' backup throws.
            Me.Enabled = False
            MainForm.EditBackup()
        Catch ex As Exception
            Throw
        Finally
            Me.Enabled = True
        End Try
    End Sub
    Private Sub btnUpdate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUpdate.Click

        UpdateTable()

    End Sub
    Private Sub cboAction_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboAction.SelectedIndexChanged

        ' The combo index is compared directly with enumAction members below, so the item order
        ' added in the Load handler must match the enumAction order.
        PendingAction = cboAction.SelectedIndex

        ' Layout is suspended while every optional control is hidden and each case shows only its
        ' own. ResumeLayout at the end makes the panel reflow once instead of once per control.
        TableLayoutPanel2.SuspendLayout()
        lblFld.Visible = False
        lnkFldShow.Visible = False
        lblFldTable.Visible = False
        lblFldStationID.Visible = False
        lblFldPCode.Visible = False
        lblFldCCode.Visible = False
        lblFldLCode.Visible = False
        lblFldQCode.Visible = False
        cboFldTable.Visible = False
        cboFldStationID.Visible = False
        cboFldPCode.Visible = False
        cboFldCCode.Visible = False
        cboFldLCode.Visible = False
        cboFldQCode.Visible = False

        chkPermanentlyDeleteAdjust.Visible = False
        lblQCode.Visible = False
        cboQCode.Visible = False
        lblOutlierMin.Visible = False
        txtOutlierMin.Visible = False
        lblOutlierMax.Visible = False
        txtOutlierMax.Visible = False

        ' Window selection is available by default; only the drift correction cases disable it.
        tbSelectWin.Enabled = True

        Select Case PendingAction

            Case enumAction.DeleteSelected, enumAction.DeleteOutliers

                chkPermanentlyDeleteAdjust.Text = "&Permanently Delete Selected Points"
                chkPermanentlyDeleteAdjust.Visible = True
                lblQCode.Text = "Deleted &QCode:"
                ' The deleted-QCode picker is shown only when points are flagged rather than
                ' permanently removed.
                lblQCode.Visible = (chkPermanentlyDeleteAdjust.Checked = False)
                cboQCode.Visible = (chkPermanentlyDeleteAdjust.Checked = False)
                chkHideQCode.Visible = (chkPermanentlyDeleteAdjust.Checked = False)

                ' RefreshOutliers runs before the minimum and maximum boxes are shown, so they
                ' appear with current values.
                If PendingAction = enumAction.DeleteOutliers Then
                    RefreshOutliers()
                    lblOutlierMin.Text = "Mi&nimum Outlier:"
                    lblOutlierMin.Visible = True
                    txtOutlierMin.Visible = True
                    lblOutlierMax.Text = "Ma&ximum Outlier:"
                    lblOutlierMax.Visible = True
                    txtOutlierMax.Visible = True
                End If

            Case enumAction.ChangeQCodes

                ' Changing QCodes never deletes points, so the permanent-delete option is forced
                ' off.
                chkPermanentlyDeleteAdjust.Checked = False
                lblQCode.Text = "New &QCode:"
                lblQCode.Visible = True
                cboQCode.Visible = True
                chkHideQCode.Visible = True

            Case enumAction.AutoDriftCorr, enumAction.ManualDriftCorr

                ' Drift corrections turn off window selection and default to permanently deleting
                ' the original points.
                tbSelectWin.Enabled = False
                chkPermanentlyDeleteAdjust.Text = "&Permanently Delete Original Points"
                chkPermanentlyDeleteAdjust.Visible = True
                chkPermanentlyDeleteAdjust.Checked = True
                lblQCode.Text = "Adjusted &QCode:"

                If PendingAction = enumAction.ManualDriftCorr Then
                    lblOutlierMin.Text = "&Starting Adjustment:"
                    lblOutlierMin.Visible = True
                    ' Manual drift correction reuses the outlier text boxes for the starting and
                    ' ending adjustments, and both are reset to 0.
                    txtOutlierMin.Text = 0
                    lblOutlierMax.Text = "&Ending Adjustment:"
                    lblOutlierMax.Visible = True
                    txtOutlierMax.Text = 0
                    txtOutlierMin.Visible = True
                    txtOutlierMax.Visible = True
                End If

                lblFld.Visible = True
                lnkFldShow.Visible = True
                lblFldTable.Visible = True
                lblFldStationID.Visible = True
                lblFldPCode.Visible = True
                lblFldCCode.Visible = False
                lblFldLCode.Visible = False
                lblFldQCode.Visible = False
                cboFldTable.Visible = True
                cboFldStationID.Visible = True
                cboFldPCode.Visible = True
                cboFldCCode.Visible = False
                cboFldLCode.Visible = False
                cboFldQCode.Visible = False
                ' The extra C, L and Q filter rows are hidden only when all three combos still
                ' show an "(Any" entry. A specific choice in any one of them, for example a chosen
                ' LCode, keeps the rows shown.
                ShowMoreFldFilters(IIf(cboFldCCode.Text.StartsWith("(Any") _
                    AndAlso cboFldLCode.Text.StartsWith("(Any") _
                    AndAlso cboFldQCode.Text.StartsWith("(Any"), enumShowHideToggle.Hide, enumShowHideToggle.Show))
                GetFldData()

                ' If window selection is checked, tbSelect is clicked, and then tbSelectNone is
                ' clicked, so no points stay selected when a drift action starts.
                If tbSelectWin.Checked Then tbSelect.PerformClick()
                tbSelectNone.PerformClick()

            Case enumAction.InterpolateMissing

                ' The outlier minimum box is reused as a data threshold in hours, with a default
                ' of 1. The maximum box is set to 0 but stays hidden.
                chkPermanentlyDeleteAdjust.Checked = False
                cboQCode.Visible = (chkPermanentlyDeleteAdjust.Checked = False)
                lblOutlierMin.Text = "D&ata Threshold (hr):"
                lblOutlierMin.Visible = True
                txtOutlierMin.Text = 1
                txtOutlierMax.Text = 0
                txtOutlierMin.Visible = True
                lblQCode.Text = "Interpolated &QCode:"
                lblQCode.Visible = True
                chkHideQCode.Visible = True

            ' Unlike the drift cases, which collapse the C, L and Q rows through
            ' ShowMoreFldFilters, correlation shows every Fld filter row.
            Case enumAction.CorrelateMissing

                chkPermanentlyDeleteAdjust.Checked = False
                cboQCode.Visible = (chkPermanentlyDeleteAdjust.Checked = False)
                lblOutlierMin.Text = "D&ata Threshold (hr):"
                lblOutlierMin.Visible = True
                txtOutlierMin.Text = 1
                txtOutlierMax.Text = 0
                txtOutlierMin.Visible = True
                lblQCode.Text = "Interpolated &QCode:"
                lblQCode.Visible = True
                chkHideQCode.Visible = True
                lblFld.Visible = True
                lnkFldShow.Visible = True
                lblFldTable.Visible = True
                lblFldStationID.Visible = True
                lblFldPCode.Visible = True
                lblFldCCode.Visible = True
                lblFldLCode.Visible = True
                lblFldQCode.Visible = True
                cboFldTable.Visible = True
                cboFldStationID.Visible = True
                cboFldPCode.Visible = True
                cboFldCCode.Visible = True
                cboFldLCode.Visible = True
                cboFldQCode.Visible = True
                GetFldData()

        End Select
        TableLayoutPanel2.ResumeLayout()

        ResetLayers()

        ' PendingAction is assigned again after the case block and the PerformClick calls inside
        ' it, so it matches cboAction once any handlers triggered above have run.
        PendingAction = cboAction.SelectedIndex

        ' btnUpdate is enabled only while points are selected (see RefreshNumSelected). Switching
        ' actions with a selection pending therefore resets, which discards selections and
        ' adjustments made for the previous action.
        If btnUpdate.Enabled Then btnReset.PerformClick()

        RefreshGraph()

    End Sub
    ''' <summary>
    ''' Handles commits on both the Fld CCode and LCode combos. ZoomExtents follows the redraw so
    ''' the axes fit the newly loaded data.
    ''' </summary>
    Private Sub cboFldCCode_SelectionChangeCommitted(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboFldCCode.SelectionChangeCommitted, cboFldLCode.SelectionChangeCommitted

        GetFldData()
        RefreshGraph()
        ZoomExtents()

    End Sub
    Private Sub cboFldStationID_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboFldStationID.SelectedIndexChanged

        ' DoEvents lets the wait cursor paint before the slow pick-list refreshes begin.
        Me.UseWaitCursor = True
        Application.DoEvents()

        ' This handler and the one below both handle cboFldStationID, so a user pick in that combo
        ' runs both of them.
        RefreshFldPCodes()
        RefreshFldCCodes()
        RefreshFldLCodes()
        RefreshFldQCodes()
        ShowMoreFldFilters(IIf(cboFldCCode.Text.StartsWith("(Any") _
                    AndAlso cboFldLCode.Text.StartsWith("(Any") _
                    AndAlso cboFldQCode.Text.StartsWith("(Any"), enumShowHideToggle.Hide, enumShowHideToggle.Show))
        RefreshGraph()
        ZoomExtents()

        Me.UseWaitCursor = False

    End Sub
    Private Sub cboFldTable_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboFldTable.SelectedIndexChanged

        Me.UseWaitCursor = True
        Application.DoEvents()

        ' Changing the table refreshes the station list first, because the later lists depend on
        ' it, then the P, C, L and Q codes in turn.
        RefreshFldStationIDs()
        RefreshFldPCodes()
        RefreshFldCCodes()
        RefreshFldLCodes()
        RefreshFldQCodes()
        ShowMoreFldFilters(IIf(cboFldCCode.Text.StartsWith("(Any") _
                    AndAlso cboFldLCode.Text.StartsWith("(Any") _
                    AndAlso cboFldQCode.Text.StartsWith("(Any"), enumShowHideToggle.Hide, enumShowHideToggle.Show))
        GetFldData()

        RefreshGraph()
        ZoomExtents()

        Me.UseWaitCursor = False

    End Sub
    ''' <summary>
    ''' Despite its name, this handler serves the Mon LCode, Mon CCode, Mon QCode and Fld QCode
    ''' combos. It reloads both data sets whichever combo fired.
    ''' </summary>
    Private Sub cboLCode_SelectionChangeCommitted(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboMonLCode.SelectionChangeCommitted, cboMonCCode.SelectionChangeCommitted, cboFldQCode.SelectionChangeCommitted, cboMonQCode.SelectionChangeCommitted

        Me.UseWaitCursor = True
        Application.DoEvents()

        ' Outliers are recomputed only while Delete Outliers is the chosen action.
        If cboAction.SelectedIndex = enumAction.DeleteOutliers Then
            RefreshOutliers()
        End If

        GetMonData()
        GetFldData()

        RefreshGraph()
        ZoomExtents()

        Me.UseWaitCursor = False

    End Sub
    Private Sub cboMonStationID_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboMonStationID.SelectedIndexChanged, cboFldStationID.SelectionChangeCommitted

        Me.UseWaitCursor = True
        ' Assigning the cursor position to itself prompts Windows to update the cursor, so the
        ' wait cursor appears at once.
        Windows.Forms.Cursor.Position = Windows.Forms.Cursor.Position
        Application.DoEvents()

        ' The sender tells whether the Mon or the Fld station combo fired. Each path refreshes
        ' only its own dependent lists and data.
        If sender Is cboMonStationID Then
            RefreshMonPCodes()
            RefreshMonCCodes()
            RefreshMonLCodes()
            RefreshMonQCodes()
            GetMonData()
            If cboAction.SelectedIndex = enumAction.DeleteOutliers Then
                RefreshOutliers()
            End If
        Else
            RefreshFldPCodes()
            RefreshFldCCodes()
            RefreshFldLCodes()
            RefreshFldQCodes()
            GetFldData()
        End If

        RefreshGraph()
        ZoomExtents()

        Me.UseWaitCursor = False

    End Sub
    Private Sub cboPCode_SelectionChangeCommitted(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboMonPCode.SelectionChangeCommitted, cboFldPCode.SelectionChangeCommitted

        Me.UseWaitCursor = True
        Application.DoEvents()

        ' A parameter change leaves the station list alone and refreshes only the C, L and Q lists
        ' below it.
        If sender Is cboMonPCode Then
            RefreshMonCCodes()
            RefreshMonLCodes()
            RefreshMonQCodes()
            GetMonData()
            If cboAction.SelectedIndex = enumAction.DeleteOutliers Then
                RefreshOutliers()
            End If
        Else
            RefreshFldCCodes()
            RefreshFldLCodes()
            RefreshFldQCodes()
            ShowMoreFldFilters(IIf(cboFldCCode.Text.StartsWith("(Any") _
    AndAlso cboFldLCode.Text.StartsWith("(Any") _
    AndAlso cboFldQCode.Text.StartsWith("(Any"), enumShowHideToggle.Hide, enumShowHideToggle.Show))
            GetFldData()
        End If

        RefreshGraph()
        ZoomExtents()

        Me.UseWaitCursor = False

    End Sub
    Private Sub cboQCode_SelectionChangeCommitted(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboQCode.SelectionChangeCommitted

        ' A new QCode choice affects the graph only when chkHideQCode is checked, so a redraw is
        ' skipped otherwise.
        If chkHideQCode.Checked Then RefreshGraph()

    End Sub
    Private Sub chkHideQCode_CheckedChanged(sender As Object, e As EventArgs) Handles chkHideQCode.CheckedChanged

        RefreshGraph()

    End Sub
    Private Sub frmTimeSeriesEditor_Closing(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles Me.Closing

        ' Saves the window position and the chosen action under the same "WRDB6" key that the Load
        ' handler reads back.
        SaveWindowPos("WRDB6", Me)
        SaveControlValue("WRDB6", cboAction)

    End Sub
    Private Sub frmTimeSeriesEditor_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown

        ' Escape clears the selection, returns to window-select mode, restarts drawing at the
        ' first point and releases mouse capture on the graph. The key is suppressed so it does
        ' not reach the focused control.
        If e.KeyCode = Keys.Escape Then
            ClearSelected()
            tbSelect.Checked = False
            tbSelectWin.Checked = True
            DrawMode = enumDrawMode.FirstPoint
            Zed.Capture = False
            e.SuppressKeyPress = True
        ElseIf e.Modifiers = Keys.Control Then
            Dim btn As ToolStripButton = Nothing
            Select Case e.KeyCode
                Case Keys.S
                    btn = tbSelect
                Case Keys.B
                    btn = tbSelectWin
                Case Keys.A
                    btn = tbSelectAll
                Case Keys.W
                    btn = tbZoomWin
                Case Keys.P
                    btn = tbZoomPrev
                Case Keys.Z
                    btn = tbZoomAll
            End Select
            If Not btn Is Nothing Then
                btn.PerformClick()
                e.SuppressKeyPress = True
            End If
        End If

    End Sub
    Private Sub frmTimeSeriesEditor_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Try

            GetWindowPos("WRDB6", Me)
            ' KeyPreview lets the form's KeyDown handler see shortcuts before the focused control
            ' does.
            Me.KeyPreview = True

            With cboAction
                .Items.Clear()
                .Items.AddRange(New String() {"Delete Selected", "Delete Outliers", "Change QCode", "Auto Drift Correction", "Manual Drift Correction", "Interpolate Missing Values", "Correlate Missing Values"})
                ' Restores the action that was saved when the form last closed.
                GetControlValue("WRDB6", cboAction, "")
            End With

            ' Clearing these selections leaves no Fld series chosen until the user picks one.
            cboFldTable.SelectedIndex = -1
            cboFldStationID.SelectedIndex = -1
            cboFldPCode.SelectedIndex = -1
            cboFldCCode.SelectedIndex = -1
            cboFldLCode.SelectedIndex = -1

        Catch ex As Exception
            ErrorMsg(, ex)
        End Try

    End Sub
    Private Sub frmTimeSeriesEditor_Shown(sender As Object, e As EventArgs) Handles Me.Shown

        Try

            ' DoEvents lets the form paint before the slow database loading starts.
            Application.DoEvents()

            RefreshMonStationIDs()

            With cboFldTable.Items
                .Clear()
                ' "(Selected Data)" sits at index 0, ahead of the master and working tables.
                .Add("(Selected Data)")
                .AddRange(Project.GetTableList(clsProject.enumTableTypes.Master, clsProject.enumTableTypes.Working).ToArray)
            End With

            RefreshMonPCodes()
            RefreshMonCCodes()
            RefreshMonLCodes()
            RefreshMonQCodes()
            ShowMoreMonFilters(IIf(cboMonCCode.Text.StartsWith("(Any") _
    AndAlso cboMonLCode.Text.StartsWith("(Any") _
    AndAlso cboMonQCode.Text.StartsWith("(Any"), enumShowHideToggle.Hide, enumShowHideToggle.Show))

            Project.FillPickList(cboQCode, , "QCodes", "QCode", "QCode_Name")

            GetMonData()
            GetFldData()

            RefreshGraph()
            ZoomExtents()

            ' The form stays disabled while the information message is shown, and the Finally
            ' re-enables it even after an error.
            Me.Enabled = False
            frmInfoMsg.ShowInfoMsg("Time Series Editor", FormHelp)

        Catch ex As Exception
            ErrorMsg(, ex)
        Finally
            Me.Enabled = True
        End Try

    End Sub
    ''' <summary>
    ''' Converts a pixel point into fractions of the axis ranges. x runs from 0 at the Min to 1 at
    ''' the Max. y is measured down from the Max, so with a linear axis from 0 to 10, a value of 7.5
    ''' gives (10-7.5)/10 = 0.25. On a log axis from 1 to 100, a value of 10 gives
    ''' (ln100-ln10)/(ln100-ln1) = 0.5. A reversed axis flips the result, so 0.25 becomes 0.75.
    ''' </summary>
    Private Sub GetChartFraction(ByVal pt As Point, ByRef x As Double, ByRef y As Double)

        Dim pane As GraphPane = Zed.GraphPane

        pane.ReverseTransform(pt, x, y)

        With pane.XAxis.Scale
            x = (x - .Min) / (.Max - .Min)
        End With

        With pane.YAxis.Scale
            If .IsLog Then
                y = (Log(.Max) - Log(y)) / (Log(.Max) - Log(.Min))
            Else
                y = (.Max - y) / (.Max - .Min)
            End If
            If .IsReverse Then y = 1 - y
        End With

    End Sub
    Private Sub lnkHelp_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkHelp.LinkClicked

        MessageBox.Show(Me, StringFormat(FormHelp), "Time Series Editor", MessageBoxButtons.OK, MessageBoxIcon.Information)

    End Sub
    ''' <summary>
    ''' Counts the records whose Tag is True. For example, 1 gives "1 Point Selected", and 1234
    ''' gives "1,234 Points Selected" with culture-specific grouping. Apply and Update need at least
    ''' one selected point, while Reset is always enabled afterward.
    ''' </summary>
    Private Sub RefreshNumSelected()

        Dim tot As Integer = 0
        For Each Row As clsDataRecord In MonDataRecords
            If Row.Tag Then tot += 1
        Next

        lblNumSelected.Text = String.Format("{0:N0} Point{1} Selected", tot, IIf(tot <> 1, "s", ""))
        btnApply.Enabled = (tot > 0)
        btnReset.Enabled = True
        btnUpdate.Enabled = (tot > 0)

    End Sub

End Class
