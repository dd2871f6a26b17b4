' Dialog for picking one entry from each of two series lists. OK stays disabled until both lists
' have a selection, and a double-click in either list clicks OK.
Imports WRDB.Data

Public Class frmSelect2Series

	Private Sub OK_Button_Click(sender As Object, e As EventArgs) Handles btnOK.Click
		DialogResult = DialogResult.OK
		Close()
	End Sub

	Private Sub Cancel_Button_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
		DialogResult = DialogResult.Cancel
		Close()
	End Sub

	Private Sub lst_DoubleClick(sender As Object, e As EventArgs) Handles lstSeries1.DoubleClick, lstSeries2.DoubleClick
		' PerformClick does nothing while btnOK is disabled, so a double-click closes the dialog
		' only once both lists have a selection.
		btnOK.PerformClick()
	End Sub

	Private Sub lst_SelectedIndexChanged(sender As Object, e As EventArgs) Handles lstSeries1.SelectedIndexChanged, lstSeries2.SelectedIndexChanged
		btnOK.Enabled = lstSeries1.SelectedIndex <> -1 And lstSeries2.SelectedIndex <> -1
	End Sub

End Class
