Public Class frmSelect

    Private Sub lstItemsMulti_DoubleClick(sender As Object, e As EventArgs) Handles lstItems.DoubleClick
        ' Double-click acts as OK, so the dialog closes with the DialogResult.OK set on the
        ' button.
        btnOK.PerformClick()
    End Sub

    Public Sub New(AllowMultiSelect As Boolean)

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        lstItems.SelectionMode = IIf(AllowMultiSelect, SelectionMode.MultiExtended, SelectionMode.One)
        ' Select All is shown only when several items can be selected.
        btnSelectAll.Visible = AllowMultiSelect
    End Sub

    Private Sub btnSelectAll_Click(sender As Object, e As EventArgs) Handles btnSelectAll.Click
        For i As Integer = 0 To lstItems.Items.Count - 1
            lstItems.SetSelected(i, True)
        Next
    End Sub
End Class
