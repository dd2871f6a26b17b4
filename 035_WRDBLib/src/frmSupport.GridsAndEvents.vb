Imports System.ComponentModel
Imports System.Data.Common
Imports WRDB.Controls
Imports WRDB.Project
Imports WRDB.Project.clsProject

Partial Public Class frmSupport
    Inherits System.Windows.Forms.Form

    ''' <summary>Tables shown here that the background load (Stations to Tracking) does not read, with their adapters.</summary>
    Private ReadOnly OtherAdapters As New Dictionary(Of String, DbDataAdapter)

    Public Sub New()
        InitializeComponent()
        ' ReDim takes an upper bound, so the array gets one element more than enumTableTypes has
        ' values.
        ReDim DataAdapter([Enum].GetValues(GetType(enumTableTypes)).Length)
    End Sub

#Region " Tables and grids "

    ''' <summary>A support table of the project's data set (read from the database when the load did not).</summary>
    Private Function SupportTable(ByVal Name As String) As DataTable
        ' The data set is created on first use. A table not yet in it is read with SELECT * and
        ' its adapter is kept in OtherAdapters under the table name. Later calls return the cached
        ' table, and only tables read here have an adapter in OtherAdapters.
        If Project.DataSet Is Nothing Then Project.DataSet = New DataSet
        If Not Project.DataSet.Tables.Contains(Name) Then
            OtherAdapters(Name) = Project.DB.AddTable(Project.DataSet, Name, "SELECT * FROM {0}", Project.FullTableName(Name))
        End If
        Return Project.DataSet.Tables(Name)
    End Function

    ''' <summary>The grid shown on the current tab (the Groups tab shows three; the one with focus, else stations).</summary>
    Private Function CurrentGrid() As DataGridView
        ' Indexes follow the tab order. On the Groups tab, Focused is tested at call time, and the
        ' station group grid is the fallback.
        Select Case TabControl1.SelectedIndex
            Case 0 : Return dgStations
            Case 1 : Return dgPCodes
            Case 2 : Return dgBranches
            Case 3 : Return If(dgPCodeGrp.Focused, dgPCodeGrp, If(dgConvGrp.Focused, dgConvGrp, dgStaGrp))
            Case 4 : Return dgValidate
            Case 5 : Return dgCriteria
            Case 6 : Return dgTracking
            Case Else : Return dgJournal
        End Select
    End Function

    ''' <summary>The database table behind the current tab's grid.</summary>
    Private Function CurrentTableName() As String
        ' Grids bound through Bind hold a DataView. Any other grid gives "", which callers treat
        ' as no table.
        Dim dv As DataView = TryCast(CurrentGrid.DataSource, DataView)
        If dv Is Nothing Then Return ""
        Return dv.Table.TableName
    End Function

    ''' <summary>
    ''' Binds the grids to the loaded tables (all of them for -1, else those of one tab) and applies the
    ''' filters chosen above them.
    ''' </summary>
    Friend Sub ResetGrids(ByVal TabIndex As Integer)
        ' Example: ResetGrids(3) rebinds the three group grids, which share lblNumRecGroup.
        ' Filters and drop-downs are then reapplied to every grid whatever the index, because each
        ' Bind replaces the DataView and loses its RowFilter. Errors are reported rather than
        ' thrown.
        Try
            If TabIndex = -1 OrElse TabIndex = 0 Then Bind(dgStations, "Stations", lblNumRecSta)
            If TabIndex = -1 OrElse TabIndex = 1 Then Bind(dgPCodes, "PCodes", lblNumRecPCode)
            If TabIndex = -1 OrElse TabIndex = 2 Then Bind(dgBranches, "Branches", lblNumRecBranch)
            If TabIndex = -1 OrElse TabIndex = 3 Then
                Bind(dgStaGrp, "StaGrp", lblNumRecGroup)
                Bind(dgPCodeGrp, "PCodeGrp", lblNumRecGroup)
                Bind(dgConvGrp, "ConvGrp", lblNumRecGroup)
            End If
            If TabIndex = -1 OrElse TabIndex = 4 Then BindValidate()
            If TabIndex = -1 OrElse TabIndex = 5 Then Bind(dgCriteria, "Criteria", lblNumRecCriteria)
            If TabIndex = -1 OrElse TabIndex = 6 Then Bind(dgTracking, "Tracking", lblNumRecTracking)
            If TabIndex = -1 OrElse TabIndex = 7 Then Bind(dgJournal, "Journal", lblNumRecJournal)
            ApplyFilters()
            ApplyDropDowns()
        Catch ex As Exception
            ErrorMsg("", ex)
        End Try
    End Sub

    Private Sub Bind(ByVal dg As DataGridView, ByVal TableName As String, ByVal lbl As Label)
        ' A new DataView is made on each call. The grid is editable only when the user is logged
        ' in or has at least the Edit role.
        dg.DataSource = New DataView(SupportTable(TableName))
        dg.ReadOnly = Not (Project.IsLoggedIn OrElse Project.IsMinUserRole(clsProject.enumRoles.Edit))
    End Sub

    ''' <summary>
    ''' The validation list chosen: CCodes, RCodes, QCodes and Agencies have tables of their own; the
    ''' other lists are the rows of the Validation table for one field.
    ''' </summary>
    Private Function ValidateList(ByRef FieldName As String) As String
        ' FieldName is cleared first so lists with their own table report "". Example: index 2
        ' gives "Validation" with FieldName "SCode". Index 0 gives "CCodes" with FieldName "". An
        ' index beyond the array gives "Validation" with FieldName "", meaning the whole table.
        FieldName = ""
        Select Case cboValidate.SelectedIndex
            Case 0 : Return "CCodes"
            Case 1 : Return "RCodes"
            Case 4 : Return "QCodes"
            Case 5 : Return "Agencies"
        End Select
        Dim Fields() As String = {"", "", "SCode", "LCode", "", "", "FIPS_Code", "Station_Type", "Basin_Name", "WaterBodyType", "EcoRegion", "PlanRegion",
                                  "WQX_CharacteristicName", "WQX_ResultSampFraction", "WQX_ResultMeasureUnit", "WQX_AnalyticalMethodIDContext"}
        If cboValidate.SelectedIndex >= 0 AndAlso cboValidate.SelectedIndex < Fields.Length Then FieldName = Fields(cboValidate.SelectedIndex)
        Return "Validation"
    End Function

    Private Sub BindValidate()
        ' With no list chosen the grid keeps whatever it showed.
        If cboValidate.SelectedIndex = -1 Then Return
        Dim FieldName As String = ""
        Bind(dgValidate, ValidateList(FieldName), lblNumRecValid)
        ' The field names come from the fixed array in ValidateList, so no quoting is applied.
        ' Field_Name is hidden while every shown row shares one value, and shown when the whole
        ' table is listed.
        If FieldName <> "" Then CType(dgValidate.DataSource, DataView).RowFilter = String.Format("Field_Name = '{0}'", FieldName)
        If dgValidate.Columns.Contains("Field_Name") Then dgValidate.Columns("Field_Name").Visible = FieldName = ""
        lblNumRecValid.Text = String.Format("{0:N0} records", dgValidate.Rows.Count)
    End Sub

    ''' <summary>Writes the changes of the validation list shown (asking first unless Save is True).</summary>
    Friend Function UpdateValidateTable(ByVal Save As Boolean) As Boolean
        Try
            Dim FieldName As String = ""
            Dim TableName As String = ValidateList(FieldName)
            ' Nothing is written when no list is chosen, when the table came from the background
            ' load (no entry in OtherAdapters), or when nothing changed. Each of these counts as
            ' success.
            If cboValidate.SelectedIndex = -1 OrElse Not OtherAdapters.ContainsKey(TableName) Then Return True
            Dim dt As DataTable = Project.DataSet.Tables(TableName)
            If dt.GetChanges Is Nothing Then Return True
            ' The list's display name is the text before the first "-", so "RCodes - Remark codes"
            ' becomes "RCodes". A Cancel answer discards the pending edits and still returns True.
            If Not Save AndAlso WarningMsgFmt("Do you want to save your changes to the {0} list?", cboValidate.Text.Split("-"c)(0).Trim) = DialogResult.Cancel Then
                dt.RejectChanges()
                Return True
            End If
            ' For the Validation table this writes the changes of every field's rows, not only
            ' those of the list shown.
            OtherAdapters(TableName).Update(dt)
            dt.AcceptChanges()
            Return True
        Catch ex As Exception
            WarningMsgFmt("An error occurred when trying to update the validation list. Make sure that you don't have any duplicate values. The error message was:\n\n{0}", ex.Message)
            ' False tells the caller the write failed, for example on a duplicate key.
            Return False
        End Try
    End Function

    ''' <summary>Each criteria record needs a PCode and a regulatory group, and its minimum may not exceed its maximum.</summary>
    Friend Function CheckCriteriaTable() As Boolean
        Dim dt As DataTable = Project.DataSet.Tables("Criteria")
        ' Only added or modified rows are checked, and the first bad row stops the check. The
        ' minimum is compared only when both limits are present. Min 5 with Max 2 fails, while Min
        ' 5 with Max empty passes.
        If dt Is Nothing OrElse dt.GetChanges Is Nothing Then Return True
        For Each row As DataRow In dt.Rows
            If row.RowState = DataRowState.Deleted OrElse row.RowState = DataRowState.Unchanged Then Continue For
            If TestNull(row("PCode"), "") = "" OrElse TestNull(row("RegGroup"), "") = "" Then
                WarningMsg("Each record of the Criteria table must have a PCode and a Regulatory Group; please correct the table and try again.", "", Nothing, False, "WRDB Warning")
                Return False
            End If
            If Not IsDBNull(row("Min_Criteria")) AndAlso Not IsDBNull(row("Max_Criteria")) AndAlso CDbl(row("Min_Criteria")) > CDbl(row("Max_Criteria")) Then
                WarningMsgFmt("The minimum criterion of PCode {0} is greater than its maximum; please correct the table and try again.", row("PCode"))
                Return False
            End If
        Next
        Return True
    End Function

    ''' <summary>The table groups of the Tracking table, for its filter.</summary>
    Friend Sub FillTrackingCombos()
        ' The previous choice is kept if its group still exists; otherwise "(All Groups)" is
        ' selected. That entry sits at index 0, which FieldIs and GroupFilter read as no filter.
        ' Setting SelectedItem in code does not raise SelectionChangeCommitted, so callers apply
        ' the filter themselves.
        Dim Current As String = cboTableGroup.Text
        cboTableGroup.Items.Clear()
        cboTableGroup.Items.Add("(All Groups)")
        For Each row As DataRow In SupportTable("Tracking").Rows
            If row.RowState = DataRowState.Deleted Then Continue For
            Dim Group As String = TestNull(row("TableGroup"), "")
            If Group <> "" AndAlso Not cboTableGroup.Items.Contains(Group) Then cboTableGroup.Items.Add(Group)
        Next
        cboTableGroup.SelectedItem = If(cboTableGroup.Items.Contains(Current), Current, "(All Groups)")
    End Sub

    ''' <summary>A row filter "Field IN ('a','b')" listing the members of a group, or "" for all groups.</summary>
    Private Function GroupFilter(ByVal cbo As ComboBox, ByVal GroupTable As String, ByVal GroupField As String, ByVal Field As String) As String
        ' Example: group "North's" selects rows where StationGroup = 'North''s'. Members A1 and
        ' B'2 give "Station_ID IN ('A1','B''2')". A group with no members gives "Station_ID IN
        ' ('')", so the grid shows no rows rather than all of them.
        If cbo.SelectedIndex <= 0 Then Return ""
        Dim Items As New List(Of String)
        For Each row As DataRow In SupportTable(GroupTable).Select(String.Format("{0} = '{1}'", GroupField, cbo.Text.Replace("'", "''")))
            Items.Add("'" & TestNull(row(Field), "").ToString.Replace("'", "''") & "'")
        Next
        If Items.Count = 0 Then Items.Add("''")
        Return String.Format("{0} IN ({1})", Field, String.Join(",", Items))
    End Function

    Private Shared Sub SetFilter(ByVal dg As DataGridView, ByVal Filter As String, ByVal lbl As Label)
        Dim dv As DataView = TryCast(dg.DataSource, DataView)
        ' Grids not yet bound are skipped. The label counts the rows left after the filter.
        If dv Is Nothing Then Return
        dv.RowFilter = Filter
        lbl.Text = String.Format("{0:N0} records", dv.Count)
    End Sub

    Private Shared Function FieldIs(ByVal Field As String, ByVal cbo As ComboBox) As String
        ' Index 0 (the all-groups entry) or no selection gives no condition. Otherwise, for
        ' example, "Class A" on RegGroup gives "RegGroup = 'Class A'", with single quotes doubled.
        If cbo.SelectedIndex <= 0 Then Return ""
        Return String.Format("{0} = '{1}'", Field, cbo.Text.Replace("'", "''"))
    End Function

    ''' <summary>Applies the filters chosen above the grids.</summary>
    Private Sub ApplyFilters()
        ' Stations and PCodes are filtered by membership of the group chosen, using the group
        ' tables. The group grids are filtered by their own group column. Branches always get an
        ' empty filter, which clears any earlier one.
        SetFilter(dgStations, GroupFilter(cboStationGrpFilter, "StaGrp", "StationGroup", "Station_ID"), lblNumRecSta)
        SetFilter(dgPCodes, GroupFilter(cboPCodeGrpFilter, "PCodeGrp", "PCodeGroup", "PCode"), lblNumRecPCode)
        SetFilter(dgBranches, "", lblNumRecBranch)
        SetFilter(dgStaGrp, FieldIs("StationGroup", cboStationGrp), lblNumRecGroup)
        SetFilter(dgPCodeGrp, FieldIs("PCodeGroup", cboPCodeGrp), lblNumRecGroup)
        SetFilter(dgConvGrp, FieldIs("ConvGroup", cboConvGrp), lblNumRecGroup)
        SetFilter(dgCriteria, FieldIs("RegGroup", cboRegGroup), lblNumRecCriteria)
        SetFilter(dgTracking, FieldIs("TableGroup", cboTableGroup), lblNumRecTracking)
        ' The journal conditions are joined with AND.
        Dim Journal As New List(Of String)
        If FieldIs("Table_Name", cboTableName) <> "" Then Journal.Add(FieldIs("Table_Name", cboTableName))
        If FieldIs("Entry_Type", cboJournalType) <> "" Then Journal.Add(FieldIs("Entry_Type", cboJournalType))
        ' Display choice 0 limits the rows to the last 30 days and choice 1 to the last year; any
        ' other choice sets no date limit. The date is written as #MM/dd/yyyy# in the invariant
        ' culture, the form DataView expressions read.
        If cboJournalDisplay.SelectedIndex = 0 OrElse cboJournalDisplay.SelectedIndex = 1 Then
            Journal.Add(String.Format(Globalization.CultureInfo.InvariantCulture, "Time_Stamp >= #{0:MM/dd/yyyy}#", If(cboJournalDisplay.SelectedIndex = 0, Today.AddDays(-30), Today.AddYears(-1))))
        End If
        SetFilter(dgJournal, String.Join(" AND ", Journal), lblNumRecJournal)
    End Sub

    ''' <summary>With the drop-down boxes ticked, the coded fields of a grid offer their valid values.</summary>
    Private Sub ApplyDropDowns()
        ' Nothing is done until the editors exist and the stations grid is bound. The PCode check
        ' box governs the PCodes grid and both group grids.
        If dgeStations Is Nothing OrElse dgStations.DataSource Is Nothing Then Return
        SetDropDowns(dgeStations, dgStations, chkStationDropdown.Checked, "Agency", "Branch_ID", "Station_Type", "WaterBodyType", "Basin_Name", "EcoRegion", "PlanRegion")
        SetDropDowns(dgePCodes, dgPCodes, chkPCodeDropDown.Checked, "WQX_CharacteristicName", "WQX_ResultSampFraction", "WQX_ResultMeasureUnit")
        SetDropDowns(dgeCriteria, dgCriteria, chkCriteriaDropDown.Checked, "PCode", "Station_ID", "Agency", "Branch_ID", "Station_Type", "WaterBodyType", "Basin_Name", "EcoRegion", "PlanRegion")
        SetDropDowns(dgePCodeGrp, dgPCodeGrp, chkPCodeDropDown.Checked, "PCode")
        SetDropDowns(dgeConvGrp, dgConvGrp, chkPCodeDropDown.Checked, "PCode")
    End Sub

    Private Sub SetDropDowns(ByVal dge As DGVEditor, ByVal dg As DataGridView, ByVal DropDowns As Boolean, ByVal ParamArray Fields() As String)
        If dge Is Nothing Then Return
        For Each Field As String In Fields
            ' Fields missing from the grid are skipped. A ticked box makes the column a combo box
            ' of the current valid values; an unticked box returns it to a plain column.
            If Not dg.Columns.Contains(Field) Then Continue For
            If DropDowns Then
                dge.SetColumnFormat(DGVEditor.enumColumnTypes.ComboBox, dg.Columns(Field).Index, ValidValues(Field))
            Else
                dge.SetColumnFormat(DGVEditor.enumColumnTypes.None, dg.Columns(Field).Index)
            End If
        Next
    End Sub

    ''' <summary>The valid values of a field: the keys of its own table, else its Validation rows.</summary>
    Private Function ValidValues(ByVal Field As String) As List(Of String)
        ' Station_ID, PCode, Agency and Branch_ID take their values from the key column of their
        ' own table. Any other field, such as Basin_Name, takes the Valid_Value of the Validation
        ' rows whose Field_Name matches.
        Dim Table As String = "", Key As String = Field
        Select Case Field
            Case "Station_ID" : Table = "Stations"
            Case "PCode" : Table = "PCodes"
            Case "Agency" : Table = "Agencies"
            Case "Branch_ID" : Table = "Branches"
        End Select
        Dim Values As New List(Of String)
        If Table <> "" Then
            ' Deleted rows are skipped here. In the Validation branch, DataTable.Select leaves
            ' them out by default. Duplicates are not removed, and the list is sorted with the
            ' default string comparison.
            For Each row As DataRow In SupportTable(Table).Rows
                If row.RowState <> DataRowState.Deleted Then Values.Add(TestNull(row(Key), "").ToString)
            Next
        Else
            For Each row As DataRow In SupportTable("Validation").Select(String.Format("Field_Name = '{0}'", Field))
                Values.Add(TestNull(row("Valid_Value"), "").ToString)
            Next
        End If
        Values.Sort()
        Return Values
    End Function

#End Region

#Region " Events "

    ''' <summary>The buttons that act on a tab are shown with it.</summary>
    Private Sub TabControl1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles TabControl1.SelectedIndexChanged
        ' Tab indexes match CurrentGrid. The map button shows only on the Stations tab, and only
        ' when IsMWForm is false.
        Dim Tab As Integer = TabControl1.SelectedIndex
        btnBuild.Visible = Tab = 0 OrElse Tab = 1
        btnGIS.Visible = Tab = 0 AndAlso Not IsMWForm
        btnGroups.Visible = Tab = 0 OrElse Tab = 1 OrElse Tab = 3 OrElse Tab = 6
        btnSync.Visible = Tab = 6
        btnCheck.Visible = Tab <= 2
        ' Skipped until the data set exists, so that switching tabs before the load finishes does
        ' not read Tracking through SupportTable.
        If Tab = 6 AndAlso Project.DataSet IsNot Nothing Then FillTrackingCombos()
    End Sub

    Private Sub bwGetTable_RunWorkerCompleted(sender As Object, e As RunWorkerCompletedEventArgs) Handles bwGetTable.RunWorkerCompleted
        ' Runs on the UI thread once the background load ends. Setting bwGetTable to Nothing is
        ' what cboFilter_Changed checks to know the load is over. After a cancel or an error the
        ' grids stay unbound and the controls are not enabled.
        MainForm.ProgressCompleteOverall()
        bwGetTable.Dispose()
        bwGetTable = Nothing
        UseWaitCursor = False
        If e.Cancelled OrElse e.Error IsNot Nothing Then Return
        ResetGrids(-1)
        FillTrackingCombos()
        EnableControls(True)
    End Sub

    Private Sub cboFilter_Changed(sender As Object, e As EventArgs) Handles cboStationGrpFilter.SelectionChangeCommitted, cboPCodeGrpFilter.SelectionChangeCommitted, cboStationGrp.SelectedIndexChanged, cboPCodeGrp.SelectedIndexChanged,
        cboConvGrp.SelectedIndexChanged, cboRegGroup.SelectedIndexChanged, cboTableGroup.SelectionChangeCommitted, cboTableName.SelectionChangeCommitted, cboJournalType.SelectionChangeCommitted, cboJournalDisplay.SelectionChangeCommitted
        ' Filter changes are ignored while no data is loaded or the load is still running. The
        ' group combos use SelectedIndexChanged and so also react to changes made in code; the
        ' others react only to user choices.
        If Project.DataSet IsNot Nothing AndAlso bwGetTable Is Nothing Then ApplyFilters()
    End Sub

    ''' <summary>Another validation list: the changes of the one shown are offered for saving first.</summary>
    Private Sub cboValidate_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles cboValidate.SelectionChangeCommitted
        ' The edits of the list being left are offered for saving first. The new list is then
        ' bound whatever that call returns.
        UpdateValidateTable(False)
        BindValidate()
    End Sub

    Private Sub chkDropDown_Click(sender As Object, e As EventArgs) Handles chkStationDropdown.Click, chkPCodeDropDown.Click, chkCriteriaDropDown.Click
        ApplyDropDowns()
    End Sub

    ''' <summary>New rows get the group chosen above their grid.</summary>
    Private Sub dgGroup_CellValidated(sender As Object, e As DataGridViewCellEventArgs) Handles dgConvGrp.CellValidated, dgPCodeGrp.CellValidated, dgCriteria.CellValidated
        Dim dg As DataGridView = CType(sender, DataGridView)
        ' The Criteria grid is handled too, taking its RegGroup from cboRegGroup.
        Dim Field As String = If(dg Is dgConvGrp, "ConvGroup", If(dg Is dgPCodeGrp, "PCodeGroup", "RegGroup"))
        Dim cbo As ComboBox = If(dg Is dgConvGrp, cboConvGrp, If(dg Is dgPCodeGrp, cboPCodeGrp, cboRegGroup))
        ' Only an empty group cell is filled, and only when a group is chosen. Example: with
        ' "Metals" chosen, a new conversion row gets ConvGroup "Metals", so it stays visible under
        ' the filter "ConvGroup = 'Metals'".
        If cbo.SelectedIndex <= 0 OrElse Not dg.Columns.Contains(Field) OrElse e.RowIndex < 0 Then Return
        Dim cell As DataGridViewCell = dg.Rows(e.RowIndex).Cells(Field)
        If TestNull(cell.Value, "").ToString = "" Then cell.Value = cbo.Text
    End Sub

    Private Sub dgGroup_GotFocus(sender As Object, e As EventArgs) Handles dgConvGrp.GotFocus, dgPCodeGrp.GotFocus
        ' Drop-downs are rebuilt on focus, so the PCode list includes PCodes added or removed on
        ' the PCodes tab since the last build.
        SetDropDowns(If(sender Is dgConvGrp, dgeConvGrp, dgePCodeGrp), CType(sender, DataGridView), chkPCodeDropDown.Checked, "PCode")
    End Sub

    ''' <summary>Rows added to a list of the Validation table belong to the field shown.</summary>
    Private Sub dgValidate_CellEndEdit(sender As Object, e As DataGridViewCellEventArgs) Handles dgValidate.CellEndEdit
        Dim FieldName As String = ""
        ValidateList(FieldName)
        ' Without this, a new row with an empty Field_Name would fall outside the filter
        ' "Field_Name = 'SCode'" and vanish from the grid.
        If FieldName = "" OrElse e.RowIndex < 0 OrElse Not dgValidate.Columns.Contains("Field_Name") Then Return
        Dim cell As DataGridViewCell = dgValidate.Rows(e.RowIndex).Cells("Field_Name")
        If TestNull(cell.Value, "").ToString = "" Then cell.Value = FieldName
    End Sub

    ''' <summary>Journal edits are written at once (the journal is not one of the tables saved by Apply).</summary>
    Private Sub dgJournal_CellValidated(sender As Object, e As DataGridViewCellEventArgs) Handles dgJournal.CellValidated
        Dim dt As DataTable = SupportTable("Journal")
        ' Edits are written on every validated cell, but only when the journal was read through
        ' SupportTable and so has an adapter. A failed write is shown as a warning, and the edits
        ' stay pending in the table.
        If dt.GetChanges Is Nothing OrElse Not OtherAdapters.ContainsKey("Journal") Then Return
        Try
            OtherAdapters("Journal").Update(dt)
            dt.AcceptChanges()
        Catch ex As Exception
            WarningMsg(ex.Message, "", Nothing, False, "WRDB Warning")
        End Try
    End Sub

    Private Sub dge_ProgressChanged(sender As Object, e As ProgressEventArgs) Handles dgeBranches.ProgressChanged, dgeConvGrp.ProgressChanged, dgeCriteria.ProgressChanged, dgeJournal.ProgressChanged,
        dgePCodeGrp.ProgressChanged, dgePCodes.ProgressChanged, dgeStaGrp.ProgressChanged, dgeStations.ProgressChanged, dgeTracking.ProgressChanged, dgeValidation.ProgressChanged
        ' Progress is reported as a percentage of 100. A False return from WriteProgress means the
        ' user cancelled, which is passed back to the editor.
        If Not MainForm.WriteProgress(e.Percent, 100, "Working on table", ProgressBarStyle.Blocks, e.CanCancel) Then e.Cancel = True
    End Sub

    Private Sub dge_ProgressComplete(sender As Object) Handles dgeBranches.ProgressComplete, dgeConvGrp.ProgressComplete, dgeCriteria.ProgressComplete, dgeJournal.ProgressComplete,
        dgePCodeGrp.ProgressComplete, dgePCodes.ProgressComplete, dgeStaGrp.ProgressComplete, dgeStations.ProgressComplete, dgeTracking.ProgressComplete, dgeValidation.ProgressComplete
        MainForm.ProgressComplete()
    End Sub

    Private Sub btnFind_Click(sender As Object, e As EventArgs) Handles btnFind.Click
        ' The find window is modeless, owned by this form, and searches the grid that was current
        ' when the button was clicked.
        With New frmFind
            .DataGrid = CurrentGrid()
            .Show(Me)
        End With
    End Sub

    Private Sub btnFilter_Click(sender As Object, e As EventArgs) Handles btnFilter.Click
        ' The grid's current row filter is offered for editing. A grid without a DataView is
        ' skipped.
        Dim dv As DataView = TryCast(CurrentGrid.DataSource, DataView)
        If dv Is Nothing Then Return
        Using frm As New frmFilter
            frm.DataGrid = CurrentGrid()
            frm.txtFilterString.Text = dv.RowFilter
            frm.ShowDialog(Me)
        End Using
    End Sub

    ''' <summary>Adds the Station IDs (or PCodes) found in the data tables but missing from the support table.</summary>
    Private Sub btnBuild_Click(sender As Object, e As EventArgs) Handles btnBuild.Click
        Try
            Dim Stations As Boolean = TabControl1.SelectedIndex = 0
            Dim Field As String = If(Stations, "Station_ID", "PCode")
            Dim dt As DataTable = SupportTable(If(Stations, "Stations", "PCodes"))
            ' Known holds the IDs already in the support table, excluding deleted rows.
            ' HashSet.Add returns False for an ID already held, so an ID found in several tables
            ' is added once. The comparison is case-sensitive, so "abc" and "ABC" are both added.
            Dim Known As New HashSet(Of String)(From r As DataRow In dt.Rows Where r.RowState <> DataRowState.Deleted Select ID = TestNull(r(Field), "").ToString)
            Dim Added As Integer = 0
            ' Both the Working tables and the master tables are scanned.
            Dim Tables As New List(Of String)(Project.GetTableList(enumTableTypes.Working))
            Tables.AddRange(Project.MasterTableList)
            For Each TableName As String In Tables
                MainForm.WriteProgress("Scanning " & TableName, ProgressBarStyle.Marquee)
                For Each ID As String In Project.DB.GetRecordList(TableName, Field, "")
                    If ID <> "" AndAlso Known.Add(ID) Then
                        Dim row As DataRow = dt.NewRow
                        row(Field) = ID
                        ' New rows exist only in the data set until the tables are saved.
                        dt.Rows.Add(row)
                        Added += 1
                    End If
                Next
            Next
            MainForm.ProgressComplete()
            ApplyFilters()
            MessageBox.Show(Me, String.Format("{0:N0} new {1} were added; click Apply to save them.", Added, If(Stations, "stations", "PCodes")), Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
        Catch ex As Exception
            ErrorMsg("", ex)
        Finally
            ' Clears the progress display also when scanning fails.
            MainForm.ProgressComplete()
        End Try
    End Sub

    Private Sub btnCheck_Click(sender As Object, e As EventArgs) Handles btnCheck.Click
        MainForm.EditCheckTables()
    End Sub

    ''' <summary>Adds a Tracking record for each table that has none, and removes those of tables that no longer exist.</summary>
    Private Sub btnSync_Click(sender As Object, e As EventArgs) Handles btnSync.Click
        ' Only Working tables are reconciled. Rows naming any other table are marked deleted.
        ' Names are matched ignoring case when deciding which rows are already listed.
        Dim dt As DataTable = SupportTable("Tracking")
        Dim Tables As New List(Of String)(Project.GetTableList(enumTableTypes.Working))
        Dim Listed As New HashSet(Of String)(StringComparer.OrdinalIgnoreCase)
        For Each row As DataRow In dt.Rows
            If row.RowState = DataRowState.Deleted Then Continue For
            Dim Name As String = TestNull(row("Temp_DB_Name"), "")
            If Not Tables.Contains(Name) Then row.Delete() Else Listed.Add(Name)
        Next
        For Each Name As String In Tables
            If Listed.Contains(Name) Then Continue For
            Dim row As DataRow = dt.NewRow
            row("Temp_DB_Name") = Name
            ' A new row starts with the table's current record count.
            row("Num_Records") = Project.GetRecordCount(Name, "", "")
            dt.Rows.Add(row)
        Next
        ' The combos are refilled for any new groups, and the filters are reapplied because
        ' refilling alone does not trigger them.
        FillTrackingCombos()
        ApplyFilters()
    End Sub

    ''' <summary>Picks stations on the map: the Stations tab then shows those stations.</summary>
    Private Sub btnGIS_Click(sender As Object, e As EventArgs) Handles btnGIS.Click
        Try
            MainForm.CheckGisData()
            ' The map dialog runs in station mode. Cancelling it leaves the grid unchanged.
            Using frmMap As New WRDB.GIS.frmGIS(Project, "Stations", clsProject.TempData, WRDB.GIS.frmGIS.enumMode.Station, MainWRDB.WRDBStationTypes, Project.GisBasemapStations, clsProject.enumGisOutputOption.Stations)
                If frmMap.ShowDialog(Me) <> DialogResult.OK Then Return
                Dim Items As New List(Of String)
                For Each s As String In frmMap.SelectedStations()
                    Items.Add("'" & s.Replace("'", "''") & "'")
                Next
                ' The station filter is replaced by the stations picked, with quotes doubled.
                ' Picking no stations keeps the current filter.
                If Items.Count > 0 Then SetFilter(dgStations, String.Format("Station_ID IN ({0})", String.Join(",", Items)), lblNumRecSta)
            End Using
        Catch ex As Exception
            ErrorMsg("", ex)
        End Try
    End Sub

    Private Sub btnGroups_Click(sender As Object, e As EventArgs) Handles btnGroups.Click
        Using frm As New frmSupportGroup
            ' Tab 1 (PCodes) opens the PCode groups, tab 6 (Tracking) opens the table groups, and
            ' any other tab opens the station groups. The tables are reloaded afterwards because
            ' groups may have changed.
            frm.InitialGroupType = If(TabControl1.SelectedIndex = 1, 1, If(TabControl1.SelectedIndex = 6, 2, 0))
            frm.ShowDialog(Me)
        End Using
        LoadTables()
    End Sub

    ''' <summary>Appends the records of a tab-delimited file to the table of the current tab.</summary>
    Private Sub btnImport_Click(sender As Object, e As EventArgs) Handles btnImport.Click
        Dim TableName As String = CurrentTableName()
        If TableName = "" Then Return
        Using dlg As New OpenFileDialog With {.Title = "Import into " & TableName, .Filter = "Tab-separated Text Files (*.txt)|*.txt", .InitialDirectory = MyDataPath()}
            If dlg.ShowDialog(Me) <> DialogResult.OK Then Return
            ' Pending edits are written first, and the import stops if that fails. The journal
            ' entry and the reload follow only a successful import.
            If Not UpdateTables() Then Return
            If Project.ImportTable(TableName, dlg.FileName, False, False) Then
                frmJournal.AddJournalEntry(TableName, frmJournal.enumJournalEntry.Import, 0, "", dlg.FileName, "", Date.MinValue, False)
                LoadTables()
            End If
        End Using
    End Sub

    Private Sub btnJournal_Click(sender As Object, e As EventArgs) Handles btnJournal.Click
        frmJournal.GetJournalDescription()
    End Sub

    Private Sub btnHelp_Click(sender As Object, e As EventArgs) Handles btnHelp.Click
        ShowHelp(enumHelpManuals.WRDB, enumHelpTopics.open_support)
    End Sub

    ''' <summary>
    ''' Converts the selected stations whose coordinates are UTM (easting in Longitude, northing in
    ''' Latitude) to latitude and longitude (WGS84), for the zone and hemisphere given.
    ''' </summary>
    Private Sub lnkConvertLatLong_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lnkConvertLatLong.LinkClicked
        Try
            If dgStations.SelectedRows.Count = 0 Then
                WarningMsg("Select the station records whose UTM coordinates (easting in the Longitude field, northing in the Latitude field) are to be converted.", "", Nothing, False, "Convert Coordinates")
                Return
            End If
            Dim Zone As Integer
            ' InputBox returns "" on cancel, so TryParse fails and the method returns quietly. An
            ' out-of-range zone does the same.
            If Not Integer.TryParse(InputBox("Enter the UTM zone (1 to 60):", "Convert Coordinates", "16"), Zone) OrElse Zone < 1 OrElse Zone > 60 Then Return
            Dim Hemisphere As clsCoordinates.enumNorthSouth = If(MessageBox.Show(Me, "Are the stations in the northern hemisphere?", "Convert Coordinates", MessageBoxButtons.YesNo) = DialogResult.Yes, clsCoordinates.enumNorthSouth.North, clsCoordinates.enumNorthSouth.South)
            Dim Coord As New clsCoordinates(clsCoordinates.enumEllipsoid.WGS84, Zone, Hemisphere)
            For Each row As DataGridViewRow In dgStations.SelectedRows
                Dim dr As DataRow = CType(row.DataBoundItem, DataRowView).Row
                ' Rows lacking either coordinate are skipped. The easting is read from Longitude
                ' and the northing from Latitude. The result's X replaces Longitude and its Y
                ' replaces Latitude, in the bound rows.
                If IsDBNull(dr("Latitude")) OrElse IsDBNull(dr("Longitude")) Then Continue For
                Dim pt As PointF = Coord.UTMtoLatLon(CDbl(dr("Longitude")), CDbl(dr("Latitude")))
                dr("Longitude") = pt.X
                dr("Latitude") = pt.Y
            Next
        Catch ex As Exception
            ErrorMsg("", ex)
        End Try
    End Sub

#End Region

End Class
