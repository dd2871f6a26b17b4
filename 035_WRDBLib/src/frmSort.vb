''' <summary>
''' A dialog where the user builds an ordered list of sort terms from the columns of the temporary
''' table template. lstAvailable holds the unused columns, and lstSort holds the chosen terms in the
''' order they were added, each ending in " ASC" or " DESC". After each change to lstSort,
''' FillAvailableList rebuilds lstAvailable so that no column is in both lists. OK and Cancel only
''' set DialogResult, and the caller reads lstSort.
''' </summary>
Public Class frmSort

    Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddAsc.Click, btnAddDesc.Click
        ' Both buttons share this handler, and the sender picks the suffix. For example, selecting
        ' "Depth" and clicking btnAddDesc adds "Depth DESC".
        lstSort.Items.Add(lstAvailable.Text & IIf(sender Is btnAddAsc, " ASC", " DESC"))
        FillAvailableList()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Private Sub btnRemove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRemove.Click
        ' Removes the first item whose text matches the selection.
        lstSort.Items.Remove(lstSort.Text)
        FillAvailableList()
    End Sub

    Private Sub btnRemoveAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRemoveAll.Click
        lstSort.Items.Clear()
        FillAvailableList()
    End Sub

    Private Sub FillAvailableList()
        lstAvailable.Items.Clear()

        For Each clm As DataColumn In modWRDB.Project.GetTableTemplate(WRDB.Project.clsProject.enumTableTypes.Temporary).Columns
            ' RECID is skipped in any letter case. A column is hidden once either direction is in
            ' use, so it can be sorted only one way.
            If clm.ColumnName.ToUpper <> "RECID" _
                AndAlso Not lstSort.Items.Contains(clm.ColumnName & " ASC") _
                AndAlso Not lstSort.Items.Contains(clm.ColumnName & " DESC") Then
                lstAvailable.Items.Add(clm.ColumnName)
            End If
        Next
    End Sub

    Private Sub frmSort_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        FillAvailableList()
    End Sub

    Private Sub lstAvailable_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstAvailable.DoubleClick
        ' Double-clicking an available column adds it as ascending.
        btnAddAsc.PerformClick()
    End Sub

    Private Sub lstAvailable_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstAvailable.SelectedIndexChanged
        btnAddAsc.Enabled = lstAvailable.SelectedIndex <> -1
        btnAddDesc.Enabled = btnAddAsc.Enabled
    End Sub

    Private Sub lstSort_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstSort.DoubleClick
        btnRemove.PerformClick()
    End Sub

    Private Sub lstSort_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstSort.SelectedIndexChanged
        btnRemove.Enabled = lstSort.SelectedIndex <> -1
    End Sub
End Class
