''' <summary>
''' A dialog for building a DataTable row-filter expression, applying it to a grid as it is edited,
''' and returning it with one label per matching row. The caller passes the table to the constructor
''' and may preset FilterString before showing the form; Load binds the grid, applies that filter
''' and lists the visible columns. Add Filter turns the chosen column and value, joined by the
''' AND/OR choice, into one clause and appends it to the text box. Every text change goes through
''' ResetFilter, which binds a new BindingSource filtered by the text and keeps the last expression
''' that parsed. OK collects the labels, stores the filter and closes.
''' </summary>
Public Class frmFilter
    Private dtFilter As New DataTable
    ''' <summary>
    ''' Read on Load to seed the text box; after each successful ResetFilter it holds the expression
    ''' actually applied.
    ''' </summary>
    Public FilterString As String = ""
    ''' <summary>
    ''' Stays Nothing until OK is clicked.
    ''' </summary>
    Public SelectedItems As List(Of String)

    Public Sub New(ByVal dt As DataTable)
        InitializeComponent()
        dtFilter = dt
    End Sub

    Private Sub btnAddFilter_Click(sender As Object, e As EventArgs) Handles btnAddFilter.Click
        Dim sFilter As String = txtFilter.Text
        Dim sColumnName As String = cboColumnName.Text
        Dim bIsNumeric As Boolean = True
        ' A text column counts as numeric when every value is blank or numeric: "12", "", "7.5"
        ' leave it True, while a single "12a" makes it False.
        For Each dtrow As DataRow In dtFilter.Rows
            If Not (TestNull(dtrow.Item(sColumnName), "").trim = "" Or IsNumeric(dtrow.Item(sColumnName))) Then
                bIsNumeric = False
                Exit For
            End If
        Next
        ' The AND/OR joiner is only inserted when a clause already exists.
        If sFilter <> "" Then sFilter &= " " & cboCondition.Text & " "
        ' A value containing NULL, such as "IS NULL", is appended verbatim after the column name.
        If cboFilter.Text.ToUpper.Contains("NULL") Then
            sFilter &= String.Format("{0} {1}", sColumnName, cboFilter.Text)
        ElseIf dgFilter.Columns(sColumnName).ValueType Is GetType(String) Then
            If bIsNumeric Then
                ' Numeric text is compared as Double. A bare number gets "=", so 5 gives
                ' "CONVERT(Flow,'System.Double') = 5"; otherwise the value must carry its own
                ' operator, as in ">= 5".
                sFilter &= String.Format("CONVERT({0},'System.Double') {2} {1}", sColumnName, cboFilter.Text, IIf(IsNumeric(cboFilter.Text), "=", ""))
            Else
                ' Apostrophes are doubled for the expression syntax, and any * wildcards the user
                ' typed pass through to LIKE.
                sFilter &= String.Format("{0} LIKE '{1}'", sColumnName, cboFilter.Text.Replace("'", "''"))
            End If
        ElseIf dgFilter.Columns(sColumnName).ValueType Is GetType(Double) Or _
            dgFilter.Columns(sColumnName).ValueType Is GetType(Decimal) Then
            sFilter &= String.Format("{0} {2} {1}", sColumnName, cboFilter.Text, IIf(IsNumeric(cboFilter.Text), "=", ""))
        ElseIf dgFilter.Columns(sColumnName).ValueType Is GetType(Date) Then
            ' IsDate decides whether "=" is supplied or the typed value already carries an
            ' operator.
            sFilter &= String.Format("{0} {2} {1}", sColumnName, cboFilter.Text, IIf(IsDate(cboFilter.Text), "=", ""))
        Else
            ' Any other type gets an unquoted equality test.
            sFilter &= String.Format("{0} = {1}", sColumnName, cboFilter.Text)
        End If
        cboFilter.Text = ""
        txtFilter.Text = sFilter
        ResetFilter()
    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub btnClearFilters_Click(sender As Object, e As EventArgs) Handles btnClearFilters.Click
        txtFilter.Text = ""
        ResetFilter()
    End Sub

    Private Sub btnHints_Click(sender As Object, e As EventArgs) Handles btnHints.Click
        MessageBox.Show(("Text columns are filtered by selecting an exact match " & _
                         "or by typing wildcard characters (e.g., *stream* finds " & _
                         "'Downstream' and 'Trout Stream Park'); the character case " & _
                         "is ignored. For an exact match, select on the drop-down " & _
                         "or double-click a cell in the grid.\n\n" & _
                         "Numeric columns are filtered by exact matches or you can add " & _
                         "comparison operators like <, >=, etc.\n\n" & _
                         "You can build more complex filtering criteria by editing the " & _
                         "current filter string, perhaps adding parenthesis or changing " & _
                         "AND to OR conditions.").Replace("\n", vbCr), _
                         "Selection Hints", MessageBoxButtons.OK)
    End Sub

    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click
        SelectedItems = New List(Of String)
        Dim sFirstColumn As String = txtFilter.Text.Split(" ")(0)
        ' The grid shows the filtered view, so only matching rows are collected. The NAME column
        ' is preferred, then DESCRIPTION, then the first cell.
        For Each drRow As DataGridViewRow In dgFilter.Rows
            If dtFilter.Columns.Contains("NAME") Then
                SelectedItems.Add(TestNull(drRow.Cells("NAME").Value, ""))
            ElseIf dtFilter.Columns.Contains("DESCRIPTION") Then
                SelectedItems.Add(TestNull(drRow.Cells("DESCRIPTION").Value, ""))
            Else
                SelectedItems.Add(TestNull(drRow.Cells(0).Value, ""))
            End If
        Next
        FilterString = txtFilter.Text
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    ''' <summary>
    ''' Also fires when the AND/OR choice changes. It rebuilds the value list from the rows
    ''' currently shown, so the list narrows as clauses are added.
    ''' </summary>
    Private Sub cboColumnName_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboColumnName.SelectedIndexChanged, cboCondition.SelectedIndexChanged
        If cboColumnName.Text <> "" Then
            cboFilter.Text = ""
            Dim slValues As New List(Of String)
            For Each drGrid As DataGridViewRow In dgFilter.Rows
                Dim sValue As String = TestNull(drGrid.Cells(cboColumnName.SelectedIndex).Value, "")
                If Not slValues.Contains(sValue) Then
                    slValues.Add(sValue)
                End If
            Next
            With cboFilter
                .Text = ""
                .Items.Clear()
                .Items.AddRange(slValues.ToArray)
            End With
        End If
    End Sub

    Private Sub cboFilter_Enter(sender As Object, e As EventArgs) Handles cboFilter.Enter
        ' While the value box has focus, Enter adds a clause instead of accepting the dialog.
        Me.AcceptButton = btnAddFilter
    End Sub

    Private Sub cboFilter_Leave(sender As Object, e As EventArgs) Handles cboFilter.Leave
        Me.AcceptButton = btnOK
    End Sub

    Private Sub cboFilter_Validated(sender As Object, e As EventArgs) Handles cboFilter.Validated
        ' Removes apostrophes once the value box has been validated.
        cboFilter.Text = cboFilter.Text.Replace("'", "")
    End Sub

    Private Sub dgFilter_DoubleClick(sender As Object, e As EventArgs) Handles dgFilter.DoubleClick
        ' Double-clicking a cell selects its column, copies its value and adds an exact-match
        ' clause.
        cboColumnName.SelectedIndex = dgFilter.SelectedCells.Item(0).ColumnIndex
        cboFilter.Text = TestNull(dgFilter.SelectedCells.Item(0).Value, "")
        btnAddFilter.PerformClick()
    End Sub

    Private Sub dgFilter_KeyDown(sender As Object, e As KeyEventArgs) Handles dgFilter.KeyDown
        If e.KeyCode = Keys.Enter Then btnOK.PerformClick()
    End Sub

    Private Sub dgFilter_SelectionChanged(sender As Object, e As EventArgs) Handles dgFilter.SelectionChanged
        With dgFilter
            If .SelectedCells.Count > 0 AndAlso cboColumnName.Items.Count > 0 Then
                ' Keeps the column choice in step with the selected cell once the column list has
                ' been filled.
                cboColumnName.SelectedIndex = .SelectedCells.Item(0).ColumnIndex
            End If
        End With
    End Sub

    Private Sub frmFilter_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        dgFilter.DataSource = dtFilter
        txtFilter.Text = FilterString
        ' Applies any filter preset by the caller.
        ResetFilter()
        With dgFilter
            cboColumnName.Items.Clear()
            For Each fld As DataGridViewColumn In .Columns
                If fld.Visible Then
                    cboColumnName.Items.Add(fld.Name)
                End If
            Next
        End With
        ' Selecting the first column raises SelectedIndexChanged, which fills the value list.
        If cboColumnName.Items.Count > 0 Then cboColumnName.SelectedIndex = 0
    End Sub

    Private Sub ResetFilter()
        ' A new BindingSource is built on every call, so a failed filter never touches the source
        ' the grid is showing.
        Dim bindingSource1 As New BindingSource(dtFilter, dgFilter.DataMember)
        Dim oldSource As Object = dgFilter.DataSource

        Dim sOldFilter As String = Me.FilterString
        Try
            Dim sNewFilter As String = Me.txtFilter.Text
            If sNewFilter = "" Then
                bindingSource1.RemoveFilter()
                cboCondition.Visible = False
            Else
                bindingSource1.RemoveFilter()
                ' An expression that does not parse throws here and is handled in the Catch block.
                bindingSource1.Filter = sNewFilter
                cboCondition.Visible = True
                cboCondition.SelectedIndex = 0
            End If
            dgFilter.DataSource = bindingSource1
            ' The previous source is disposed only after the new one is bound.
            If TypeOf oldSource Is BindingSource Then DirectCast(oldSource, BindingSource).Dispose()
            FilterString = sNewFilter
        Catch ex As Exception
            ' The grid keeps its old source and FilterString reverts, while the text box keeps the
            ' unparsed text so the user can keep editing.
            Me.FilterString = sOldFilter
            bindingSource1.Filter = Me.FilterString
            bindingSource1.Dispose()
        End Try
    End Sub

    Private Sub txtFilter_TextChanged(sender As Object, e As EventArgs) Handles txtFilter.TextChanged
        ' Each edit, including every keystroke, reapplies the filter.
        ResetFilter()
    End Sub

End Class
