Public Class frmFilter
    Private dtFilter As New DataTable
    Public FilterString As String = ""
    Public SelectedItems As List(Of String)

    Sub New(dt As DataTable)
        ' This call is required by the designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
        dtFilter = dt
    End Sub

    Private Sub frmFilter_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Show the filter descriptions
        dgFilter.DataSource = dtFilter
        ' A FilterString set by the caller before showing becomes the starting filter. Setting the
        ' text also triggers ResetFilter.
        txtFilter.Text = FilterString
        ResetFilter()
        ' Populate the column names
        With dgFilter
            cboColumnName.Items.Clear()
            For Each dc As DataGridViewColumn In .Columns
                If dc.Visible Then cboColumnName.Items.Add(dc.Name)
            Next
        End With
        If cboColumnName.Items.Count > 0 Then cboColumnName.SelectedIndex = 0
    End Sub

    Private Sub btnAddFilter_Click(
    sender As Object, e As EventArgs) Handles btnAddFilter.Click
        ' Add the new filter text
        Dim FilterString As String = txtFilter.Text
        Dim ColumnName As String = cboColumnName.Text
        ' Comparing strings use LIKE or =; if the column must be 
        '   compared by value and not like a string, enclose the 
        '   condition with CONVERT for LIKE to work. If the column 
        '   is a number, then the search text must be an equal 
        '   sign and enclosing is not allowed.
        ' Test if every row is numeric (blank values are allowed)
        Dim CompareAsNumber As Boolean = True
        ' Scans every row of the table, not only the rows shown. Blank or null cells count as
        ' numeric, so "12", "" and "3.5" keep the column numeric, while "12a" does not.
        For Each dr As DataRow In dtFilter.Rows
            If Not (TestNull(dr(ColumnName), "").trim = "" _
            Or IsNumeric(dr(ColumnName))) Then
                ' At least one row is not numeric.
                CompareAsNumber = False
                Exit For
            End If
        Next
        ' Create this part of the search for the new column
        If FilterString <> "" Then
            ' The joining word is added only when a condition already exists. cboCondition is
            ' hidden while the filter is empty.
            FilterString = FilterString & " " & cboCondition.Text & " "
        End If
        ' Any value mentioning NULL is appended as typed, so "IS NULL" gives "COL IS NULL".
        If cboFilter.Text.ToUpper.Contains("NULL") Then
            FilterString =
                FilterString & String.Format("{0} {1}", ColumnName, cboFilter.Text)
        Else
            If dgFilter.Columns(ColumnName).ValueType Is GetType(String) Then
                If CompareAsNumber Then
                    ' An all-numeric text column is converted so it compares as a number. A
                    ' numeric value gets "=" inserted, so "42" becomes
                    ' "CONVERT(COL,'System.Double') = 42". Other text must bring its own operator,
                    ' such as ">= 5".
                    FilterString =
                        FilterString & String.Format(
                        "CONVERT({0},'System.Double') {2} {1}",
                        ColumnName, cboFilter.Text,
                        IIf(IsNumeric(cboFilter.Text), "=", ""))
                Else
                    ' The value is wrapped in single quotes, so any quote still in it is doubled.
                    ' Quotes are also stripped from cboFilter on Validated.
                    FilterString =
                        FilterString & String.Format(
                        "{0} LIKE '{1}'", ColumnName, cboFilter.Text.Replace("'", "''"))
                End If
            ElseIf (dgFilter.Columns(ColumnName).ValueType Is GetType(Double)) _
            Or (dgFilter.Columns(ColumnName).ValueType Is GetType(Decimal)) _
            Or (dgFilter.Columns(ColumnName).ValueType Is GetType(Integer)) _
            Or (dgFilter.Columns(ColumnName).ValueType Is GetType(Long)) _
            Or (dgFilter.Columns(ColumnName).ValueType Is GetType(Short)) Then
                FilterString =
                    FilterString & String.Format(
                    "{0} {2} {1}", ColumnName, cboFilter.Text,
                    IIf(IsNumeric(cboFilter.Text), "=", ""))
            ElseIf dgFilter.Columns(ColumnName).ValueType Is GetType(Date) Then
                ' "=" is inserted only when the text parses as a date. Otherwise the text must
                ' begin with an operator.
                FilterString =
                    FilterString & String.Format(
                    "{0} {2} {1}", ColumnName,
                    If(IsDate(cboFilter.Text),
                       "#" & CDate(cboFilter.Text).ToString("MM/dd/yyyy HH:mm:ss",
                           System.Globalization.CultureInfo.InvariantCulture) & "#",
                       cboFilter.Text),
                    IIf(IsDate(cboFilter.Text), "=", ""))
            Else
                FilterString =
                    FilterString & String.Format(
                    "{0} = {1}", ColumnName, cboFilter.Text)
            End If
        End If
        cboFilter.Text = ""  ' Clear filter
        txtFilter.Text = FilterString ' Update text
        ResetFilter()
    End Sub

    Private Sub btnCancel_Click(
    sender As Object, e As EventArgs) Handles btnCancel.Click
        DialogResult = DialogResult.Cancel
        Close()
    End Sub

    Private Sub btnClearFilters_Click(
    sender As Object, e As EventArgs) Handles btnClearFilters.Click
        txtFilter.Text = ""
        ResetFilter()
    End Sub

    Private Sub btnHints_Click(sender As Object, e As EventArgs) Handles btnHints.Click
        MessageBox.Show(
            "Text columns are filtered by selecting an exact match or by typing wildcard characters (e.g., *stream* finds 'Downstream' and 'Trout Stream Park'); the character case is ignored. For an exact match, select on the drop-down or double-click a cell in the grid.\n\nNumeric columns are filtered by exact matches or you can add comparison operators like <, >=, etc.\n\nYou can build more complex filtering criteria by editing the current filter string, perhaps adding parenthesis or changing AND to OR conditions.".replace(
                "\n", vbCr), "Selection Hints", MessageBoxButtons.OK)
    End Sub

    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click
        SelectedItems = New List(Of String)
        ' Rows reflect the filter in effect. NAME is used when present, otherwise DESCRIPTION, and
        ' null becomes "".
        For Each row As DataGridViewRow In dgFilter.Rows
            SelectedItems.Add(
                TestNull(
                    row.Cells(
                        IIf(dtFilter.Columns.Contains("NAME"), "NAME", "DESCRIPTION")).Value, ""))
        Next
        FilterString = txtFilter.Text
        DialogResult = DialogResult.OK
        Close()
    End Sub

    Private Sub cboColumnName_SelectedIndexChanged(
    sender As Object, e As EventArgs) Handles cboColumnName.SelectedIndexChanged, cboCondition.SelectedIndexChanged
        ' Get list of current values in the data grid
        If cboColumnName.Text = "" Then Exit Sub
        cboFilter.Text = ""
        ' Select only unique values; SOURCE_CATEGORY has both parent and ID.
        Dim lst As New List(Of String)
        ' Values come only from the rows currently shown. The combo index is used as the grid
        ' column index.
        For Each row As DataGridViewRow In dgFilter.Rows
            Dim tStr As String =
                TestNull(row.Cells(cboColumnName.SelectedIndex).Value, "")
            ' Only include unique values
            If Not lst.Contains(tStr) Then lst.Add(tStr)
        Next
        ' Update the list of values
        With cboFilter
            .Text = ""
            .Items.Clear()
            .Items.AddRange(lst.ToArray)
        End With
    End Sub

    Private Sub cboFilter_Enter(sender As Object, e As EventArgs) Handles cboFilter.Enter
        ' While typing a value, Enter adds the filter instead of closing the dialog.
        AcceptButton = btnAddFilter
    End Sub

    Private Sub cboFilter_Leave(sender As Object, e As EventArgs) Handles cboFilter.Leave
        AcceptButton = btnOK
    End Sub

    Private Sub cboFilter_Validated(sender As Object, e As EventArgs) _
    Handles cboFilter.Validated
        ' Clear single quotes
        cboFilter.Text = cboFilter.Text.Replace("'", "")
    End Sub

    Private Sub dgFilter_DoubleClick(sender As Object, e As EventArgs) _
    Handles dgFilter.DoubleClick
        ' Add this selected row to the filter
        If dgFilter.SelectedCells.Count = 0 Then Exit Sub
        ' Changing the column clears and refills cboFilter, so the cell value must be set after
        ' this line.
        cboColumnName.SelectedIndex = dgFilter.SelectedCells(0).ColumnIndex
        cboFilter.Text = TestNull(dgFilter.SelectedCells(0).Value, "")
        btnAddFilter.PerformClick()
    End Sub

    Private Sub dgFilter_KeyDown(sender As Object, e As KeyEventArgs) Handles dgFilter.KeyDown
        ' Enter accepts the current selection
        If e.KeyCode = Keys.Return Then btnOK.PerformClick()
    End Sub

    Private Sub dgFilter_SelectionChanged(sender As Object, e As EventArgs) _
    Handles dgFilter.SelectionChanged
        If dgFilter.SelectedCells.Count > 0 _
        AndAlso cboColumnName.Items.Count > 0 Then
            ' Keeps the column combo on the selected cell's column, which refills the value list.
            cboColumnName.SelectedIndex = dgFilter.SelectedCells(0).ColumnIndex
        End If
    End Sub

    Private Sub ResetFilter()
        Dim BS As New BindingSource(dtFilter, dgFilter.DataMember)
        Dim OldSource As Object = dgFilter.DataSource
        Dim OldFilterString As String = FilterString
        Try
            ' Apply the new filter
            Dim tStr As String = txtFilter.Text
            If tStr = "" Then
                BS.RemoveFilter()
                cboCondition.Visible = False
            Else
                BS.RemoveFilter()
                ' An invalid expression or unknown column throws here. The catch then leaves the
                ' grid on its previous source, while txtFilter keeps the rejected text.
                BS.Filter = tStr
                cboCondition.Visible = True
                ' This also raises the shared SelectedIndexChanged handler, which clears the typed
                ' value when the index changes.
                cboCondition.SelectedIndex = 0
            End If
            ' Data grid to the filtered values
            dgFilter.DataSource = BS
            If TypeOf OldSource Is BindingSource Then DirectCast(OldSource, BindingSource).Dispose()
            ' Save the current filter string
            FilterString = tStr
        Catch ex As Exception
            ' Invalid filter condition (from the user). Restore the old filter.
            FilterString = OldFilterString
            BS.Filter = FilterString
            BS.Dispose()
        End Try
    End Sub

    Private Sub txtFilter_TextChanged(sender As Object, e As EventArgs) Handles txtFilter.TextChanged
        ' Runs on every keystroke. Partial expressions fail and leave the last valid filter in
        ' place.
        ResetFilter()
    End Sub
End Class
