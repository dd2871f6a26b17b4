''' <summary>
''' Finds text in the cells of a grid: each Find Next selects the next cell (after the current one, row by
''' row) whose value holds the text, ignoring case.
''' </summary>
Public Class frmFind

    Friend Property DataGrid As DataGridView

    Private Sub btnFindNext_Click(sender As Object, e As EventArgs) Handles btnFindNext.Click
        If DataGrid Is Nothing OrElse txtFind.Text = "" Then Return
        Dim Cols As Integer = DataGrid.ColumnCount, Rows As Integer = DataGrid.RowCount
        If Cols = 0 OrElse Rows = 0 Then Return
        Dim Start As Integer = -1
        If DataGrid.CurrentCell IsNot Nothing Then Start = DataGrid.CurrentCell.RowIndex * Cols + DataGrid.CurrentCell.ColumnIndex
        For n As Integer = 1 To Rows * Cols
            Dim ndx As Integer = (Start + n) Mod (Rows * Cols)
            Dim cell As DataGridViewCell = DataGrid(ndx Mod Cols, ndx \ Cols)
            If cell.Visible AndAlso cell.Value IsNot Nothing AndAlso cell.Value.ToString.IndexOf(txtFind.Text, StringComparison.OrdinalIgnoreCase) >= 0 Then
                DataGrid.CurrentCell = cell
                Return
            End If
        Next
        MessageBox.Show(Me, String.Format("'{0}' was not found.", txtFind.Text), Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    Private Sub btnClose_Click(sender As Object, e As EventArgs) Handles btnClose.Click
        Close()
    End Sub

End Class
