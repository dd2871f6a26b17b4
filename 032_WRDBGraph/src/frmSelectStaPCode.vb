''' <summary>
''' Dialog for selecting Stations and ParameterCodes for building graphs
''' </summary>
''' <remarks>Graph types include; TimeSeries, Profiles, Scatter plots, Histograms, Probability Plots, and Load-Duration.</remarks>
Public Class frmSelectStaPCode

    'Flag indicating if the form is being checked \ unchecked as part of a select\unselect all procedure
    Dim IsUpdating As Boolean = False

#Region " Check box handlers "

    Private Sub chk_ItemCheck(sender As Object, e As ItemCheckEventArgs) Handles chkParameter.ItemCheck, chkStation.ItemCheck
        ' Skipped during bulk check or uncheck so the selection is not cleared once per item.
        If Not IsUpdating Then CType(sender, CheckedListBox).ClearSelected()
        ' CheckedItems still holds the old state here, so the pending change is counted in.
        Dim delta As Integer = If(e.NewValue <> CheckState.Unchecked, 1, 0) - If(e.CurrentValue <> CheckState.Unchecked, 1, 0)
        Dim staCount As Integer = chkStation.CheckedItems.Count + If(sender Is chkStation, delta, 0)
        Dim parmCount As Integer = chkParameter.CheckedItems.Count + If(sender Is chkParameter, delta, 0)
        btnOK.Enabled = staCount > 0 And parmCount > 0
    End Sub

    'Select or Deselect all \ none
    Private Sub mnuChkList_ItemClicked(sender As Object, e As ToolStripItemClickedEventArgs) Handles mnuChkList.ItemClicked

        ' Both lists share this menu, so SourceControl tells which list opened it.
        With CType(CType(sender, ContextMenuStrip).SourceControl, CheckedListBox)
            'Check or uncheck all items in the list
            For i As Integer = 0 To .Items.Count - 1
                .SetItemChecked(i, CBool(e.ClickedItem Is mnuCheckAll))
            Next i
        End With

        'Enable OK if something has been checked
        btnOK.Enabled = chkStation.CheckedItems.Count > 0 And chkParameter.CheckedItems.Count > 0

    End Sub

    'Enable OK if something has been checked
    Private Sub chk_SelectedValueChanged(sender As Object, e As EventArgs) _
    Handles chkParameter.SelectedValueChanged, chkStation.SelectedValueChanged

        btnOK.Enabled = chkStation.CheckedItems.Count > 0 And chkParameter.CheckedItems.Count > 0

    End Sub

    Private Sub btnStaAll_Click(sender As Object, e As EventArgs) Handles btnStaNone.Click, btnStaAll.Click, btnParmNone.Click, btnParmAll.Click

        Dim chkBox As CheckedListBox = IIf(sender Is btnStaAll Or sender Is btnStaNone, chkStation, chkParameter)
        chkBox.SuspendLayout()

        'Check or uncheck all items in the list
        Dim newValue As Boolean = CBool(sender Is btnStaAll Or sender Is btnParmAll)
        ' Suppresses chk_ItemCheck while every item is set.
        IsUpdating = True
        For i As Integer = 0 To chkBox.Items.Count - 1
            chkBox.SetItemChecked(i, newValue)
        Next i
        IsUpdating = False
        ' SetItemChecked does not change the selection, so OK is recomputed here. It needs at
        ' least one station and one parameter checked.
        btnOK.Enabled = chkStation.CheckedItems.Count > 0 And chkParameter.CheckedItems.Count > 0

        'Re-display
        chkBox.ResumeLayout()

    End Sub

#End Region

#Region "Form Handlers"

    Private Sub frmSelectStaPCode_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed

        'Save current values
        If chkTitle.Checked Then SaveSetting(REGAPP, Me.Name, "TitlePrefix", txtTitle.Text)
        ' Values are saved only while their box is checked, so an unchecked box leaves the stored
        ' value as it was.
        If chkYMin.Checked Then SaveSetting(REGAPP, Me.Name, "YMin", txtYMin.Text)
        If chkYMax.Checked Then SaveSetting(REGAPP, Me.Name, "YMax", txtYMax.Text)

    End Sub

    ''' <summary>
    ''' Only the text is restored. The check boxes start unchecked, so restored text stays disabled
    ''' until the user checks them.
    ''' </summary>
    Private Sub frmSelectStaPCode_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load

        'Default button state
        txtTitle.Text = GetSetting(REGAPP, Me.Name, "TitlePrefix", "Branch ID: ~B")
        txtYMin.Text = GetSetting(REGAPP, Me.Name, "YMin", "")
        txtYMax.Text = GetSetting(REGAPP, Me.Name, "YMax", "")
        btnOK.Enabled = chkStation.CheckedItems.Count > 0 And chkParameter.CheckedItems.Count > 0

        'Get current graph type or set default
        If ActiveGraphTab() IsNot Nothing Then
            ' GraphType is used directly as an index, so the combo item order must match it. A
            ' value outside 0 to 7 throws.
            cboGraphType.SelectedIndex = ActiveGraphTab.GraphType
        Else
            cboGraphType.SelectedIndex = 0
        End If

    End Sub

    Private Sub chkTitle_CheckedChanged(sender As Object, e As EventArgs) Handles chkTitle.CheckedChanged
        txtTitle.Enabled = chkTitle.Checked
    End Sub

    Private Sub chkYMin_CheckedChanged(sender As Object, e As EventArgs) Handles chkYMin.CheckedChanged
        txtYMin.Enabled = chkYMin.Checked
    End Sub

    Private Sub chkYMax_CheckedChanged(sender As Object, e As EventArgs) Handles chkYMax.CheckedChanged
        txtYMax.Enabled = chkYMax.Checked
    End Sub

#End Region

End Class
