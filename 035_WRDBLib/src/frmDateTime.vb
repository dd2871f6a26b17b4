''' <summary>
''' Dialog that collects date/time report options: aggregation, what the cells display, and whether
''' excursions are highlighted for a chosen RegGroup. On load it restores the window position and
''' control values saved under the "WRDB6" key, then rebuilds the RegGroup list. OK saves them back
''' under the same key before closing, and Cancel saves nothing. Changing the aggregation or the
''' station option rebuilds the display choices, and the display choice shows or hides the
''' weighted-average field.
''' </summary>
Public Class frmDateTime

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click

        SaveWindowPos("WRDB6", Me)
        SaveControlValues("WRDB6", Me)
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()

    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click

        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()

    End Sub

    Private Sub frmDateTime_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        GetWindowPos("WRDB6", Me)
        GetControlValues("WRDB6", Me)
        ' The restored values may leave nothing selected, so fall back to the first aggregation
        ' entry.
        If cboAggregate.SelectedIndex = -1 Then cboAggregate.SelectedIndex = 0
        ' Refilled on every load, so entry 0 is the project-default placeholder and the Criteria
        ' RegGroup values follow it.
        cboRegGroup.Items.Clear()
        cboRegGroup.Items.Add(String.Format("(Project Default: {0})", TestNull(Project.CriteriaRegGroup, "None")))
        cboRegGroup.Items.AddRange(Project.DB.GetRecordList("Criteria", "RegGroup", "").ToArray)
        ' Restored after the items are added so a saved text can match; if it comes back empty,
        ' the placeholder is selected.
        GetControlValue("WRDB6", cboRegGroup, "")
        If cboRegGroup.Text = "" Then cboRegGroup.SelectedIndex = 0

    End Sub

    Private Sub chkHighlightExcursions_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkHighlightExcursions.CheckedChanged

        lblRegGroup.Enabled = chkHighlightExcursions.Checked
        cboRegGroup.Enabled = lblRegGroup.Enabled

    End Sub

    Private Sub cboAggregate_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboAggregate.SelectedIndexChanged, optStations.CheckedChanged

        With cboDisplay
            Dim sCurrent As String = .Text
            .Items.Clear()
            .Items.AddRange(New String() {"Numeric Lists", "Prepend RCode/Detection Lmt Lists"})
            ' "None" offers only the two list modes and forces AddRows off.
            If cboAggregate.Text = "None" Then
                chkAddRows.Checked = False
                chkAddRows.Enabled = False
            Else
                chkAddRows.Enabled = True
                If optStations.Checked Then
                    .Items.AddRange(New String() {"Averages", "Weighted Averages", "Minima", "Maxima"})
                Else
                    .Items.AddRange(New String() {"Averages", "Minima", "Maxima"})
                End If
            End If
            ' Keeps the previous choice if it is still offered; for example, "Weighted Averages"
            ' falls back to index 0 once optStations is unchecked.
            If .Items.Contains(sCurrent) Then
                .Text = sCurrent
            Else
                .SelectedIndex = 0
            End If
        End With

    End Sub

    Private Sub btnHelp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnHelp.Click
        ShowHelp(enumHelpManuals.WRDB, enumHelpTopics.report_date_time)
    End Sub

    Private Sub cboDisplay_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboDisplay.SelectedIndexChanged
        ' Only "Weighted Averages" contains this word, so the field appears just for that mode.
        cboWtdAvgField.Visible = cboDisplay.Text.Contains("Weighted")
        lblWtdAvgField.Visible = cboWtdAvgField.Visible
    End Sub
End Class
