' A dialog for choosing which stations and parameters to import, with a per-row "Convert To" name,
' a per-parameter multiplier, a date range and an optional percentage filter. Initialize builds
' one DataTable per grid and binds it, so it must run before the form loads, because the Load
' handler walks those tables. Load then overlays choices saved in the registry, keyed by each
' row's name, and FormClosed writes them back. After the dialog closes, callers read the checked
' rows through SelectedStations and SelectedParameters.
Imports System.Windows.Forms
Public Class frmImportLSPC

    ''' <summary>
    ''' Used only to show a parameter's description; its keys are also the parameter grid's names,
    ''' and that name column is read-only, so the lookup key always exists.
    ''' </summary>
    Private dictLSPCParameters As Dictionary(Of String, String)     'key = code id; value = descriptive name

    ''' <summary>
    ''' Created at the end of Initialize, after the grids are bound and configured.
    ''' </summary>
    Private dgvStations As WRDB.Controls.DGVEditor
    Private dgvParameters As WRDB.Controls.DGVEditor

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' Also handles threshold text changes so the summary label always shows the current
    ''' percentage.
    ''' </summary>
    Private Sub chkFilter_CheckedChanged(sender As Object, e As System.EventArgs) Handles txtThreshDev.TextChanged, chkFilter.CheckedChanged
        tblFilter.Enabled = chkFilter.Checked
        lblFiltering.Text = String.Format("Filtering: {0}", IIf(chkFilter.Checked, String.Format("{0}% threshold", txtThreshDev.Text), "Off"))
    End Sub

    Private Sub frmImportLSPC_FormClosed(sender As Object, e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' Grid columns are 0 Import, 1 name, 2 Multiplier, 3 Convert To; a parameter row named
        ' FLOW is saved under keys such as "Parameters\FLOW\Checked".
        For i As Integer = 1 To 2
            Dim dg As DataGridView = Choose(i, dgStations, dgParameters)
            For Each dr As DataRow In dg.DataSource.Rows
                Dim SectionName As String = Choose(i, "Stations\", "Parameters\") & dr(1)
                SaveSetting("WRDB6", Me.Name, SectionName & "\Checked", dr(0))
                SaveSetting("WRDB6", Me.Name, SectionName & "\Mult", dr(2))
                SaveSetting("WRDB6", Me.Name, SectionName & "\Convert", dr(3))
            Next
            UpdateLabels(dg)
        Next
        ' Dates are written with the invariant culture so the invariant-culture Date.Parse in Load
        ' reads them back under any user locale.
        SaveSetting("WRDB6", Me.Name, "StartDate", dtStart.Value.ToString(System.Globalization.CultureInfo.InvariantCulture.DateTimeFormat))
        SaveSetting("WRDB6", Me.Name, "EndDate", dtEnd.Value.ToString(System.Globalization.CultureInfo.InvariantCulture.DateTimeFormat))

        ' Filter settings go in a fixed "ImportFilter" section rather than one named after this
        ' form.
        SaveSetting("WRDB6", "ImportFilter", "FilterChecked", chkFilter.Checked)
        SaveSetting("WRDB6", "ImportFilter", "ThreshDev", txtThreshDev.Text)
    End Sub

    Private Sub frmImportLSPC_Load(sender As Object, e As System.EventArgs) Handles Me.Load
        For i As Integer = 1 To 2
            Dim dg As DataGridView = Choose(i, dgStations, dgParameters)
            For Each dr As DataRow In dg.DataSource.Rows
                Dim SectionName As String = Choose(i, "Stations\", "Parameters\") & dr(1)
                ' A non-empty saved Convert value marks a row that was saved before; other rows
                ' keep the defaults from Initialize.
                Dim Conv As String = GetSetting("WRDB6", Me.Name, SectionName & "\Convert")
                Dim Mult As String = GetSetting("WRDB6", Me.Name, SectionName & "\Mult", "1.0")
                If Conv <> "" Then
                    dr(0) = GetSetting("WRDB6", Me.Name, SectionName & "\Checked", False)
                    ' Any numeric value equal to one, such as "1" or "1.00", is shown as "1.0";
                    ' other text is kept as saved.
                    dr(2) = IIf(IsNumeric(Mult) AndAlso CDbl(Mult) = 1.0, "1.0", Mult)
                    dr(3) = Conv.ToUpper
                End If
            Next
            UpdateLabels(dg)
        Next

        dtStart.Format = DateTimePickerFormat.Custom
        dtStart.CustomFormat = MyDateFormat()
        dtEnd.Format = DateTimePickerFormat.Custom
        dtEnd.CustomFormat = MyDateFormat()

        ' With nothing saved, the pickers default to their full Min–Max range, the same range the
        ' select-all link sets.
        dtStart.Value = Date.Parse(GetSetting("WRDB6", Me.Name, "StartDate", dtStart.MinDate.ToString(System.Globalization.CultureInfo.InvariantCulture.DateTimeFormat)), System.Globalization.CultureInfo.InvariantCulture)
        dtEnd.Value = Date.Parse(GetSetting("WRDB6", Me.Name, "EndDate", dtEnd.MaxDate.ToString(System.Globalization.CultureInfo.InvariantCulture.DateTimeFormat)), System.Globalization.CultureInfo.InvariantCulture)

        chkFilter.Checked = GetSetting("WRDB6", "ImportFilter", "FilterChecked", False)
        txtThreshDev.Text = GetSetting("WRDB6", "ImportFilter", "ThreshDev", "10")
    End Sub

    Private Sub ContextMenuStrip1_ItemClicked(sender As Object, _
        e As System.Windows.Forms.ToolStripItemClickedEventArgs) _
        Handles ContextMenuStrip1.ItemClicked
        ' SourceControl tells which grid the menu was opened on, so one menu serves both grids.
        Dim dt As DataTable = DirectCast(DirectCast(DirectCast(sender, ContextMenuStrip).SourceControl, DataGridView).DataSource, DataTable)
        For Each dr As DataRow In dt.Rows
            ' Rows become checked only for Check All; any other item clears them.
            dr(0) = (e.ClickedItem Is CheckAllToolStripMenuItem)
        Next
        dt = Nothing
        UpdateLabels(DirectCast(DirectCast(sender, ContextMenuStrip).SourceControl, DataGridView))
    End Sub

    ''' <summary>
    ''' Station names become station rows and parameter dictionary keys become parameter rows; every
    ''' row starts checked, with multiplier 1.0 and Convert To equal to its own name.
    ''' </summary>
    Friend Sub Initialize(lstStations As List(Of String), dictParameters As Dictionary(Of String, String))
        dictLSPCParameters = dictParameters

        Dim dtStations As New DataTable
        Dim dtParameters As New DataTable
        For i As Integer = 1 To 2
            Dim dt As DataTable = Choose(i, dtStations, dtParameters)
            Dim lst As List(Of String) = Nothing
            If i = 1 Then
                lst = lstStations
            Else
                lst = New List(Of String)
                For Each Key In dictParameters.Keys
                    lst.Add(Key)
                Next
            End If

            Dim dg As DataGridView = Choose(i, dgStations, dgParameters)
            With dt
                .Columns.Add("Import", GetType(Boolean))
                .Columns.Add(Choose(i, "Station", "Parameter") & " Name", GetType(String))
                .Columns.Add("Multiplier", GetType(String))
                .Columns.Add("Convert To", GetType(String))

                For Each txt In lst
                    ' The multiplier is stored as text because column 2 is a String column, which
                    ' allows non-numeric entries.
                    .Rows.Add(True, txt, 1.0, txt)
                Next
            End With

            With dg
                .DataSource = dt
                .AllowUserToAddRows = False
                .AllowUserToDeleteRows = False
                .AllowUserToOrderColumns = False
                .AllowUserToResizeColumns = False
                .AllowUserToResizeRows = False

                ' Only the name column is read-only and grayed; Convert To fills the remaining
                ' width and Multiplier is right-aligned.
                For j As Integer = 1 To 4
                    With .Columns(j - 1)
                        .SortMode = DataGridViewColumnSortMode.NotSortable
                        .AutoSizeMode = Choose(j, DataGridViewAutoSizeColumnMode.AllCells, DataGridViewAutoSizeColumnMode.AllCells, DataGridViewAutoSizeColumnMode.AllCells, DataGridViewAutoSizeColumnMode.Fill)
                        .ReadOnly = Choose(j, False, True, False, False)
                        .DefaultCellStyle.ForeColor = Choose(j, Color.Black, Color.Gray, Color.Black, Color.Black)
                        .HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
                        .HeaderCell.Style.WrapMode = DataGridViewTriState.[False]
                        If j = 3 Then
                            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                        End If
                    End With
                    .AutoResizeColumn(1, DataGridViewAutoSizeColumnMode.AllCells)
                Next
            End With

            'Stations have no multiplier
            dgStations.Columns(2).Visible = False
            UpdateLabels(Choose(i, dgStations, dgParameters))
        Next
        dgvStations = New WRDB.Controls.DGVEditor(dgStations)
        dgvParameters = New WRDB.Controls.DGVEditor(dgParameters)
    End Sub

    Friend Function SelectedStations() As Dictionary(Of String, String)
        Return SelectedItems(True)
    End Function

    Friend Function SelectedParameters() As Dictionary(Of String, String)
        Return SelectedItems(False)
    End Function

    ''' <summary>
    ''' Stations map name to converted name; parameters map name to converted name, a tab and the
    ''' multiplier, so FLOW converted to Q with multiplier 0.0283 gives "Q" &amp; vbTab &amp;
    ''' "0.0283".
    ''' </summary>
    Private Function SelectedItems(Stations As Boolean) As Dictionary(Of String, String)
        Dim dict As New Dictionary(Of String, String)
        Dim dt As DataTable = IIf(Stations, dgStations.DataSource, dgParameters.DataSource)
        For Each dr As DataRow In dt.Rows
            If dr(0) Then
                'key = name; value = converted name + TAB + multiplier (parameters only)
                dict.Add(dr(1), dr(3) & IIf(Stations, "", vbTab & dr(2)))
            End If
        Next
        Return dict
    End Function

    Private Sub dgParameters_CellValidated(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgParameters.CellValidated
        Dim dg As DataGridView = DirectCast(sender, DataGridView)

        ' Non-numeric multiplier text is uppercased, and a cleared cell (DBNull) goes back to
        ' "1.0".
        If e.ColumnIndex = 2 Then
            'Column 2 is Multiplier
            With dg(e.ColumnIndex, e.RowIndex)
                If Not IsDBNull(.Value) Then
                    If Not IsNumeric(.Value) Then .Value = .Value.ToUpper
                Else
                    .Value = "1.0"
                End If
            End With
        End If
        dg = Nothing
    End Sub

    Private Sub dg_CellValueChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgStations.CellValueChanged, dgParameters.CellValueChanged
        Dim dg As DataGridView = DirectCast(sender, DataGridView)
        ' Import clicks reach this handler at once because CurrentCellDirtyStateChanged commits
        ' them.
        If e.ColumnIndex = 0 Then
            'Column 0 is Import
            UpdateLabels(DirectCast(sender, DataGridView))
        ElseIf e.ColumnIndex = 3 Then
            'Column 3 is Convert To; also limit the length of the cell text
            With dg(e.ColumnIndex, e.RowIndex)
                ' Uppercase first, then cut to 25 characters for stations or 10 for parameters;
                ' "dissolved oxygen" in the parameter grid becomes "DISSOLVED ". Running both
                ' steps again on the result changes nothing.
                If Not IsDBNull(.Value) Then
                    .Value = .Value.ToUpper
                    .Value = Strings.Left(.Value, IIf(sender Is dgStations, 25, 10))
                End If
            End With
        End If
        dg = Nothing
    End Sub

    Private Sub dg_CurrentCellDirtyStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgStations.CurrentCellDirtyStateChanged, dgParameters.CurrentCellDirtyStateChanged
        Dim dg As DataGridView = DirectCast(sender, DataGridView)
        ' A checkbox edit stays uncommitted until the cell loses focus; committing it here makes
        ' CellValueChanged fire immediately, so the count label follows each click.
        If dg.IsCurrentCellDirty Then
            dg.CommitEdit(DataGridViewDataErrorContexts.Commit)
        End If
        dg = Nothing
    End Sub

    ''' <summary>
    ''' Counts checked rows by reading column 0 of the grid's cells, and picks the station or
    ''' parameter label by which grid was passed.
    ''' </summary>
    Private Sub UpdateLabels(ByVal dg As DataGridView)
        Dim iCount As Integer = 0
        With dg
            For iRow As Integer = 0 To .RowCount - 1
                If CBool(.Item(0, iRow).Value) Then iCount += 1
            Next
            If dg Is dgStations Then
                lblNumStations.Text = "Stations Selected: " & iCount
            Else
                lblNumPCodes.Text = "Parameters Selected: " & iCount
            End If
        End With
    End Sub

    Private Sub lnkSelectAll_LinkClicked(sender As Object, e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkSelectAll.LinkClicked
        ' Sets the full range the pickers allow, which is also the default when no dates were
        ' saved.
        dtStart.Value = dtStart.MinDate
        dtEnd.Value = dtEnd.MaxDate
    End Sub

    Private Sub dtStart_ValueChanged(sender As Object, e As System.EventArgs) Handles dtEnd.ValueChanged, dtStart.ValueChanged
        lblDates.Text = String.Format("Date Range: {0:d} to {1:d}", dtStart.Value, dtEnd.Value)
    End Sub

    Private Sub btnSelectAllSta_Click(sender As Object, e As System.EventArgs) Handles btnSelectNonePCode.Click, btnSelectNoneSta.Click, btnSelectAllPCode.Click, btnSelectAllSta.Click
        ' One handler serves four buttons; the grid depends on whether a station button was
        ' clicked, and rows are checked only for the two Select All buttons.
        Dim dg As DataGridView = IIf(sender Is btnSelectAllSta Or sender Is btnSelectNoneSta, dgStations, dgParameters)
        Dim dt As DataTable = dg.DataSource
        For Each dr As DataRow In dt.Rows
            dr(0) = (sender Is btnSelectAllSta Or sender Is btnSelectAllPCode)
        Next
        dt = Nothing
        UpdateLabels(dg)
    End Sub

    Private Sub btnJournal_Click(sender As Object, e As System.EventArgs) Handles btnJournal.Click
        frmJournal.GetJournalDescription()
    End Sub

    Private Sub dgParameters_SelectionChanged(sender As Object, e As System.EventArgs) Handles dgParameters.SelectionChanged
        ' The description appears only when exactly one cell is selected, and the constants button
        ' only when that cell is in the Multiplier column.
        btnConstant.Visible = False
        With dgParameters
            If .SelectedCells.Count = 1 Then
                ' Column 1 holds the parameter name, which is the key into the description
                ' dictionary.
                lblParameterInfo.Text = "LSPC Description: " & Proper(dictLSPCParameters(.Item(1, .SelectedCells(0).RowIndex).Value))
                If .CurrentCell.ColumnIndex = 2 Then btnConstant.Visible = True 'Column 2 is Multiplier
            Else
                lblParameterInfo.Text = ""
            End If
        End With
    End Sub

    Private Sub ContextMenuConstants_ItemClicked(sender As Object, e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles mnuEnglishToMetric.DropDownItemClicked, mnuMetricToEnglish.DropDownItemClicked, mnuOther.DropDownItemClicked
        ' The clicked item's tooltip text becomes the multiplier; this menu opens from
        ' btnConstant, which is shown only while the current cell is a Multiplier cell.
        dgParameters.CurrentCell.Value = e.ClickedItem.ToolTipText
    End Sub

    Private Sub btnConstant_Click(sender As Object, e As System.EventArgs) Handles btnConstant.Click
        ' Opens the constants menu just below the button's bottom edge.
        ContextMenuConstants.Show(btnConstant, 0, btnConstant.Height)
    End Sub

End Class
