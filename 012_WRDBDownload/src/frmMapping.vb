' Shows a dialog that maps imported station and parameter codes to codes in the project's Stations
' and PCodes tables, with a unit conversion multiplier for parameters and a download date range.
' The constructor stores the project and calls Initialize, which builds one DataTable per grid and
' binds it. It then turns column 4 (Convert To) into a DGVEditor combo box filled from the project
' pick list. Grid events, select all/none buttons, the context menu and map-file load/save all
' edit those tables through fixed column indexes: 0 Import, 1 code, 2 name, 3 units, 4 Convert To,
' 5 Multiplier. OK writes the checked mappings to project settings and saves the dates, and the
' caller then reads SelectedStations and SelectedParameters.
Imports WRDB.Project
Imports WRDB.Controls

Public Class frmMapping
    ''' <summary>
    ''' Application key used by GetWindowPos, SaveWindowPos and SaveSetting, so window position and
    ''' the chosen dates are stored under the same name.
    ''' </summary>
    Const REGAPP As String = "WRDB6"
    ''' <summary>
    ''' Editors created in Initialize; dgParameters_CellValueChanged uses them to re-apply the combo
    ''' box list after a new code is created.
    ''' </summary>
    Dim dgvStations, dgvParameters As DGVEditor
    Dim _Project As clsProject

    ''' <summary>
    ''' _Project must be assigned before Initialize runs, because Initialize reads the pick lists
    ''' and table names from it.
    ''' </summary>
    Public Sub New(lstStations As List(Of String), lstParameters As List(Of String), ByRef Project As clsProject)
        MyBase.New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        _Project = Project
        Call Initialize(lstStations, lstParameters)


    End Sub

    ''' <summary>
    ''' Each station entry is "code&lt;TAB&gt;name", and each parameter entry is
    ''' "code&lt;TAB&gt;name&lt;TAB&gt;units". The loop makes two passes, i = 1 for stations and i =
    ''' 2 for parameters, and Choose picks the matching object for each pass. Any exception, such as
    ''' an entry with too few fields, ends setup and is reported through ErrorMsg rather than
    ''' thrown.
    ''' </summary>
    Friend Sub Initialize(lstStations As List(Of String), lstParameters As List(Of String))
        Try
            Dim dtStations = New DataTable
            Dim dtParams = New DataTable
            Dim Settings = New WRDB.Project.clsProjectSettings(_Project)

            'put the mapping information from the project settings into the grids
            For i = 1 To 2
                ' Choose returns Object, so every pick is cast back to its real type.
                Dim dt = CType(Choose(i, dtStations, dtParams), DataTable)
                Dim lstImported = CType(Choose(i, lstStations, lstParameters), List(Of String))
                Dim lstPickLists = New List(Of String)
                ' The trailing "(Create New)" entry is the value that
                ' dgParameters_CellValueChanged detects with StartsWith("(Create") to prompt for a
                ' new code.
                _Project.FillPickList(lstPickLists, , Choose(i, "Stations", "PCodes"), Choose(i, "Station_ID", "PCode"), Choose(i, "Station_Name", "Anal_Name"), "(Create New)")
                Dim dgv = CType(Choose(i, dgStations, dgParameters), DataGridView)

                With dt
                    'set up columns
                    .Columns.Add("Import", GetType(Boolean))
                    ' Column titles differ per pass, for example "Station Code" and "Parameter
                    ' Code", but the rest of the form addresses columns only by index, so this
                    ' order must not change.
                    .Columns.Add(Choose(i, "Station", "Parameter") & " Code", GetType(String))
                    .Columns.Add(Choose(i, "Station", "Parameter") & " Name", GetType(String))
                    .Columns.Add("Units", GetType(String))
                    .Columns.Add("Convert To", GetType(String))
                    .Columns.Add("Multiplier", GetType(Single))


                    'populate the table

                    For Each str As String In lstImported
                        Dim s = str.Split(vbTab)
                        If i = 1 Then
                            ' Names are cut to 60 characters. Station rows leave Units, Convert To
                            ' and Multiplier as DBNull, so an unmapped station has a null Convert
                            ' To.
                            .Rows.Add(True, s(0), Microsoft.VisualBasic.Left(s(1), 60))
                        Else
                            ' Parameter rows start with an empty Convert To and a multiplier of
                            ' 1.0. Because "" is not DBNull, these rows pass the IsDBNull tests in
                            ' OK_Button_Click and SelectedParameters whenever Import is checked.
                            .Rows.Add(True, s(0), Microsoft.VisualBasic.Left(s(1), 60), s(2), "", 1.0)
                        End If
                    Next 'for each station
                End With

                With dgv
                    ' Mono binds a grid again when its window is made, putting the Convert To column that DGVEditor
                    ' replaces below first; the window is made before the grid is bound so the columns keep their order.
                    Dim hWnd As IntPtr = .Handle
                    .DataSource = dt
                    .AllowUserToAddRows = False
                    .AllowUserToDeleteRows = False
                    .AllowUserToOrderColumns = False
                    .AllowUserToResizeColumns = False
                    .AllowUserToResizeRows = False
                    ' j runs 1 to 6 over column indexes 0 to 5. Convert To (j = 5) takes the
                    ' remaining width, and the code, name and units columns (j = 2 to 4) are
                    ' read-only and grey.
                    For j = 1 To 6
                        With .Columns(j - 1)
                            .SortMode = DataGridViewColumnSortMode.NotSortable
                            .HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter

                            .HeaderCell.Style.WrapMode = DataGridViewTriState.False
                            If j = 5 Then .AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill Else .AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
                            Select Case j
                                Case 1
                                    .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                                Case 6
                                    .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                                Case Else
                                    .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                            End Select
                            Select Case j
                                Case 2 To 4
                                    .ReadOnly = True
                                    .DefaultCellStyle.ForeColor = Color.Gray
                                Case Else
                                    .ReadOnly = False
                                    .DefaultCellStyle.ForeColor = Color.Black
                            End Select

                        End With
                    Next
                End With

                'set up the DGVEditor for this datagridview
                Dim dgve = CType(Choose(i, dgvStations, dgvParameters), DGVEditor)
                ' A new editor wraps the grid and makes column 4 a combo box. It is stored in the
                ' field by the branches below, because assigning the local alone would not change
                ' dgvStations or dgvParameters.
                dgve = New DGVEditor(dgv)
                dgve.SetColumnFormat(DGVEditor.enumColumnTypes.ComboBox, 4, lstPickLists)
                If i = 1 Then
                    dgvStations = dgve
                    With dgv
                        ' Stations carry no units, so the Units and Multiplier columns are hidden
                        ' for them.
                        .Columns(3).Visible = False
                        .Columns(5).Visible = False
                    End With
                Else
                    dgvParameters = dgve
                End If
                ' Sorting changes only the bound view. Loops over DataSource.Rows elsewhere still
                ' walk rows in the order they were added.
                dgv.Sort(dgv.Columns(1), System.ComponentModel.ListSortDirection.Ascending)
                UpdateLabels(dgv)
            Next 'for each tab
        Catch ex As Exception
            Call ErrorMsg("", ex)
        End Try

    End Sub
    Private Sub frm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Restores the size and position saved by frm_FormClosed.
        Call GetWindowPos(REGAPP, Me)
        dtStart.Format = DateTimePickerFormat.Custom
        ' Both pickers use the application's date format.
        dtStart.CustomFormat = MyDateFormat()
        dtEnd.Format = DateTimePickerFormat.Custom
        dtEnd.CustomFormat = MyDateFormat()

    End Sub
    Private Sub frm_FormClosed(sender As Object, e As FormClosedEventArgs) Handles MyBase.FormClosed
        Try
            ' Saved on every close, whether OK or Cancel.
            Call SaveWindowPos(REGAPP, Me)
        Catch ex As Exception
            Call ErrorMsg("", ex)
        End Try

    End Sub
    ''' <summary>
    ''' For each grid, writes checked rows to the project settings. All keys are saved with one
    ''' Settings.Save call, then the dates are stored and the dialog closes with OK.
    ''' </summary>
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Dim Settings = New WRDB.Project.clsProjectSettings(_Project)
        For i = 1 To 2

            Dim dgv = CType(Choose(i, dgStations, dgParameters), DataGridView)
            Dim intCount = 0
            For Each dr As DataRow In dgv.DataSource.Rows
                ' A row counts when Import is checked and Convert To is non-null; the null test is
                ' skipped while column 4 is hidden.
                If dr(0) AndAlso (Not IsDBNull(dr.Item(4)) Or Not dgv.Columns(4).Visible) Then
                    intCount += 1
                    ' At most 20 rows per grid are saved, in table order. For example, with 25
                    ' qualifying rows, rows 1 to 20 are written and the loop exits on the 21st.
                    If intCount > 20 Then
                        Exit For
                    End If
                    'save this combination to the project data settings; after adding parameters
                    Dim strSection As String = "DownloadMapping\" & Choose(i, "Stations\", "Parameters\") & dr(1)
                    ' Keys take the form DownloadMapping\Stations\<code>\Checked, or Parameters\
                    ' for the second grid.
                    Settings.SetKey(strSection & "\Checked", dr(0))
                    ' The combo text is passed through GetPickList before saving, the same
                    ' conversion SelectedStations and SelectedParameters apply.
                    Settings.SetKey(strSection & "\Convert", _Project.GetPickList(dr(4)))
                    ' Only parameters store a multiplier.
                    If i = 2 Then Settings.SetKey(strSection & "\Mult", dr(5))
                End If
            Next
            Call UpdateLabels(dgv)
        Next
        ' Writes all keys from both grids at once.
        Call Settings.Save()
        ' Stored with VB SaveSetting under REGAPP and the form's name.
        SaveSetting(REGAPP, Me.Name, "StartDate", dtStart.Value)
        SaveSetting(REGAPP, Me.Name, "EndDate", dtEnd.Value)
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub


    ''' <summary>
    ''' Shared by both grids through SourceControl. "Check all" sets Import true on every row and
    ''' any other item sets it false; unlike the select buttons, Convert To is left unchanged.
    ''' </summary>
    Private Sub ContextMenuStrip1_ItemClicked(sender As Object, e As ToolStripItemClickedEventArgs) Handles ContextMenuStrip1.ItemClicked
        Try
            Dim dt = CType(CType(CType(sender, ContextMenuStrip).SourceControl, DataGridView).DataSource, DataTable)
            For Each dr As DataRow In dt.Rows
                dr(0) = e.ClickedItem Is CheckAllToolStripMenuItem
            Next
            Call UpdateLabels(CType(CType(sender, ContextMenuStrip).SourceControl, DataGridView))
        Catch ex As Exception
            Call ErrorMsg("", ex)
        End Try


    End Sub
    ''' <summary>
    ''' Maps each checked station code with a non-null Convert To to its GetPickList result. If a
    ''' code appears twice, the first row in table order wins.
    ''' </summary>
    Friend Function SelectedStations() As Dictionary(Of String, String)
        Dim dct As New Dictionary(Of String, String)
        Dim dt = CType(dgStations.DataSource, DataTable)
        For Each dr As DataRow In dt.Rows
            ' And, not AndAlso, so all three tests are evaluated for every row.
            If dr(0) And Not IsDBNull(dr.Item(4)) And Not dct.ContainsKey(dr(1)) Then
                dct.Add(dr(1), _Project.GetPickList(dr(4)))
            End If
        Next
        Return dct
    End Function
    ''' <summary>
    ''' Maps each parameter code to a two-element array: the converted code and the multiplier.
    ''' </summary>
    Friend Function SelectedParameters() As Dictionary(Of String, String())
        Dim dct As New Dictionary(Of String, String())
        Dim dt = CType(dgParameters.DataSource, DataTable)

        For Each dr As DataRow In dt.Rows
            ' The array is built for every row before the filter. Null Convert To becomes "", and
            ' a null multiplier becomes 1.0, stored as text because the array holds strings.
            Dim dar(1) As String
            dar(0) = _Project.GetPickList(TestNull(dr(4), ""))
            dar(1) = TestNull(dr(5), 1.0)
            If dr(0) And Not IsDBNull(dr.Item(4)) And Not dct.ContainsKey(dr(1)) Then
                dct.Add(dr(1), dar)
            End If
        Next
        Return dct
    End Function

    ''' <summary>
    ''' Handles both grids. A change to Import may fill in a default Convert To, and a change to
    ''' Convert To may create a new code and then resyncs Import.
    ''' </summary>
    Private Sub dgParameters_CellValueChanged(sender As Object, e As DataGridViewCellEventArgs) Handles dgStations.CellValueChanged, dgParameters.CellValueChanged
        Try
            ' Header-row notifications are ignored.
            If e.RowIndex < 0 Then Exit Sub
            Dim dgv = CType(sender, DataGridView)
            With dgv
                ' Code length limit: with extended field size, 60 for stations and 25 for
                ' parameters; otherwise 25 and 10.
                Dim intLimit As Integer = IIf(_Project.ExtendedFieldSize, IIf(dgv Is dgStations, 60, 25), IIf(dgv Is dgStations, 25, 10))
                Dim dgvcb = CType(.Columns(4), DataGridViewComboBoxColumn)
                'if the Import checkbox changed, need to add the Del unit to the combobox list if it's not there already
                If e.ColumnIndex = 0 Then
                    Call UpdateLabels(sender)
                    If TestNull(.Item(0, e.RowIndex).Value, "False") = True AndAlso TestNull(.Item(4, e.RowIndex).Value, "") = "" Then
                        ' The default is built from the import code: uppercase, trim, drop "_WQX",
                        ' turn ":" into a space and ", " or "; " into "_", then cut to the limit.
                        ' For example, "ab, cd_wqx" becomes "AB_CD".
                        Dim strEntry As String = Microsoft.VisualBasic.Left(.Item(1, e.RowIndex).Value.ToUpper.Trim.Replace("_WQX", "").Replace(":", " ").Replace(", ", "_").Replace("; ", "_"), intLimit)
                        If strEntry.EndsWith("_") Then strEntry = strEntry.Substring(0, strEntry.Length - 1)
                        ' Added to the combo items so the cell value is a valid choice.
                        dgvcb.Items.Add(strEntry)
                        .Item(4, e.RowIndex).Value = strEntry
                    End If
                Else
                    If e.ColumnIndex = 4 Then
                        ' The user picked the "(Create New)" entry.
                        If .Item(e.ColumnIndex, e.RowIndex).Value.startswith("(Create") Then
                            Dim strImportCode As String = .Item(1, e.RowIndex).Value
                            Dim tbl As String = IIf(sender Is dgStations, "Stations", "PCodes")
                            Dim keycol As String = IIf(sender Is dgStations, "Station_ID", "PCode")
                            Dim namecol As String = IIf(sender Is dgStations, "Station_Name", "Anal_Name")
                            ' The grid's editor is used to re-apply the combo format with the
                            ' enlarged list.
                            Dim dgve As DGVEditor = IIf(sender Is dgStations, dgvStations, dgvParameters)

                            'popup to create new Station_ID or PCode
                            Dim strNew = InputBox(String.Format("Enter the new {0} you wish to add (later you can edit the Support table to add the name and other fields):", keycol.Replace("_", " ")), String.Format("Create New {0}", keycol), strImportCode.ToUpper().Substring(0, Math.Min(strImportCode.Length, intLimit))).ToUpper.Trim
                            ' A cancelled or blank entry selects the second list item instead, if
                            ' the list has one.
                            If strNew = "" Then
                                If dgvcb.Items.Count > 1 Then
                                    .Item(e.ColumnIndex, e.RowIndex).Value = dgvcb.Items(1)
                                End If
                            ElseIf strNew.Length > intLimit Then
                                ' A code over the limit only shows a warning, and the cell keeps
                                ' the "(Create New)" value.
                                Call WarningMsgFmt("The PCode must be no more than {0} characters.", intLimit)
                            ElseIf _Project.DB.GetRecordList(tbl, keycol).Contains(strNew) Then
                                Call WarningMsg("The PCode you entered already exists.", "", , , "WRDB Warning")
                            Else
                                ' The current combo items are copied so the new code can be
                                ' appended without duplicates.
                                Dim lst As New List(Of String)
                                For Each s As String In dgvcb.Items
                                    lst.Add(s)
                                Next

                                'add the new item to the combobox and select it
                                If Not lst.Contains(strNew) Then
                                    lst.Add(strNew)
                                End If
                                dgve.SetColumnFormat(DGVEditor.enumColumnTypes.ComboBox, e.ColumnIndex, lst)
                                .Item(e.ColumnIndex, e.RowIndex).Value = strNew
                            End If
                        End If
                        ' Import follows whether Convert To is non-empty. Setting it raises this
                        ' handler again for column 0, which updates the count label.
                        .Item(0, e.RowIndex).Value = Not String.IsNullOrEmpty(TestNull(.Item(4, e.RowIndex).Value, ""))
                    End If
                End If
            End With
        Catch ex As Exception
            Call ErrorMsg("", ex)
        End Try

    End Sub

    ''' <summary>
    ''' Committing the dirty cell at once makes CellValueChanged fire as soon as a checkbox or combo
    ''' value changes, not when the cell loses focus.
    ''' </summary>
    Private Sub dgParameters_CurrentCellDirtyStateChanged(sender As Object, e As EventArgs) Handles dgStations.CurrentCellDirtyStateChanged, dgParameters.CurrentCellDirtyStateChanged
        With CType(sender, DataGridView)
            'need to commit edits in toggle buttons when clicked to prevent delays
            If .CurrentCell.ColumnIndex = 2 Then
                .EndEdit()
            ElseIf .IsCurrentCellDirty Then
                .CommitEdit(DataGridViewDataErrorContexts.Commit)
            End If
        End With
    End Sub

    ''' <summary>
    ''' Counts rows whose Import cell is true. Any grid other than dgStations updates the parameters
    ''' label.
    ''' </summary>
    Private Sub UpdateLabels(dg As DataGridView)
        With dg
            Dim I As Integer = 0
            For iRow As Integer = 0 To .RowCount - 1
                If .Item(0, iRow).Value Then I += 1
            Next
            If dg Is dgStations Then
                lblNumStations.Text = "Stations Selected: " & I
            Else
                lblNumPCodes.Text = "Parameters Selected: " & I

            End If
        End With
    End Sub
    ''' <summary>
    ''' Widens the range to the pickers' full minimum and maximum.
    ''' </summary>
    Private Sub lnkSelectAll_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lnkSelectAll.LinkClicked
        dtStart.Value = dtStart.MinDate
        dtEnd.Value = dtEnd.MaxDate
    End Sub
    ''' <summary>
    ''' Both pickers share this handler; {0:d} shows the short date for the current culture.
    ''' </summary>
    Private Sub dtStart_ValueChanged(sender As Object, e As EventArgs) Handles dtEnd.ValueChanged, dtStart.ValueChanged
        lblDates.Text = String.Format("Date Range: {0:d} to {1:d}", dtStart.Value, dtEnd.Value)
    End Sub

    ''' <summary>
    ''' Four buttons share this handler, and the sender picks both the grid and whether to select
    ''' all or none.
    ''' </summary>
    Private Sub btnSelectAllSta_Click(sender As Object, e As EventArgs) Handles btnSelectAllSta.Click, btnSelectAllPCode.Click, btnSelectNoneSta.Click, btnSelectNonePCode.Click
        Try
            Dim dgv = CType(IIf(sender Is btnSelectAllSta Or sender Is btnSelectNoneSta, dgStations, dgParameters), DataGridView)
            Dim bln As Boolean = (sender Is btnSelectAllSta Or sender Is btnSelectAllPCode)
            Dim dt = CType(dgv.DataSource, DataTable)
            ' Same length limits as in dgParameters_CellValueChanged.
            Dim intLimit As Integer = IIf(_Project.ExtendedFieldSize, IIf(dgv Is dgStations, 60, 25), IIf(dgv Is dgStations, 25, 10))
            Dim dgvcb = CType(dgv.Columns(4), DataGridViewComboBoxColumn)

            'when selecting all Stations/Parameters, fill in the blank Units with an EMPTY unit; get list of current Units
            Dim lst As New List(Of String)
            For Each s As String In dgvcb.Items
                lst.Add(s)
            Next

            For Each dr As DataRow In dt.Rows
                dr(0) = bln
                If bln Then
                    If TestNull(dr.Item(4), "") = "" Then
                        ' Same default-code transform as in dgParameters_CellValueChanged, without
                        ' removing a trailing "_".
                        Dim strEntry As String = Microsoft.VisualBasic.Left(dr.Item(1).ToUpper.Trim.Replace("_WQX", "").Replace(":", " ").Replace(", ", "_").Replace("; ", "_"), intLimit)
                        dr(4) = strEntry
                        If Not lst.Contains(strEntry) Then lst.Add(strEntry)
                    End If
                End If
                ' Select none sets Convert To to an empty string rather than DBNull. These rows
                ' are unchecked, so OK and the Selected functions skip them.
                If Not bln Then dr(4) = ""
            Next

            'fill in the comboboxcolumn
            dgvcb.Items.Clear()
            ' The combo list is rebuilt from the previous items plus the new defaults.
            dgvcb.Items.AddRange(lst.ToArray)

            dt = Nothing
            dgv.Refresh()
            UpdateLabels(dgv)
        Catch ex As Exception
            Call ErrorMsg("", ex)
        End Try
    End Sub

    ''' <summary>
    ''' Reads a tab-delimited map file. Station lines are "CODE&lt;TAB&gt;TARGET", and parameter
    ''' lines add "&lt;TAB&gt;MULTIPLIER".
    ''' </summary>
    Private Sub btnLoad_Click(sender As Object, e As EventArgs) Handles btnLoadSta.Click, btnLoadPCode.Click
        Dim dlgOpen As New OpenFileDialog
        With dlgOpen
            .AddExtension = True
            .CheckFileExists = True
            .DefaultExt = ".txt"
            .FileName = IIf(sender Is btnLoadSta, "StationMap.txt", "PCodeMap.txt")
            .Filter = "Text files|*.txt|All files|*.*"
            .InitialDirectory = clsApplicationSettings.AppDataPath
            .Multiselect = False
            .Title = "Load Mapping File"
            If .ShowDialog = Windows.Forms.DialogResult.OK Then
                Dim sr = New System.IO.StreamReader(.FileName, System.Text.Encoding.UTF8)
                Dim dgv = CType(IIf(sender Is btnLoadSta, dgStations, dgParameters), DataGridView)
                Dim intLimit As Integer = IIf(_Project.ExtendedFieldSize, IIf(dgv Is dgStations, 60, 25), IIf(dgv Is dgStations, 25, 10))
                Dim dgvcb = CType(dgv.Columns(4), DataGridViewComboBoxColumn)

                'when loading Stations and Parameters, fill  Units combobox with current values; this list will be added to
                Dim lst As New List(Of String)
                For Each s As String In dgvcb.Items
                    lst.Add(s)
                Next

                If sender Is btnLoadSta Then
                    Dim dct = New Dictionary(Of String, String)
                    While Not sr.EndOfStream
                        ' The line is uppercased and empty fields are dropped; only lines with
                        ' exactly two fields are used. For example, "abc<TAB>def" maps ABC to DEF.
                        Dim sar = sr.ReadLine.ToUpper.Split(vbTab.ToCharArray, StringSplitOptions.RemoveEmptyEntries)
                        ' If a code appears more than once, the first line wins.
                        If sar.Length = 2 AndAlso Not dct.ContainsKey(sar(0)) Then
                            dct.Add(sar(0), Microsoft.VisualBasic.Left(sar(1), intLimit))
                        End If
                    End While

                    ' Rows are matched by uppercased code. Matched rows are checked and mapped,
                    ' and unmatched rows keep their values.
                    For Each dr As DataRow In dgv.DataSource.Rows
                        If dct.ContainsKey(dr(1).ToString.ToUpper) Then
                            dr(0) = True
                            dr(4) = dct(dr(1).ToString.ToUpper)
                            If Not lst.Contains(dr(4)) Then lst.Add(dr(4))
                        End If
                    Next

                Else
                    'load code and multiplier to parameters
                    Dim dct = New Dictionary(Of String, Tuple(Of String, Double))
                    While Not sr.EndOfStream
                        Dim sar = sr.ReadLine.ToUpper.Split(vbTab.ToCharArray, StringSplitOptions.RemoveEmptyEntries)
                        If sar.Length = 3 AndAlso Not dct.ContainsKey(sar(0)) Then
                            ' Val reads the leading number, so "P1<TAB>code<TAB>2.5" gives
                            ' ("CODE", 2.5), and a non-numeric multiplier gives 0.
                            dct.Add(sar(0), Tuple.Create(Of String, Double)(Microsoft.VisualBasic.Left(sar(1), intLimit), CDbl(Val(sar(2)))))
                        End If
                    End While

                    'fill the Import code and multiplier controls
                    For Each dr As DataRow In dgv.DataSource.Rows
                        If dct.ContainsKey(dr(1).ToString.ToUpper) Then
                            dr(0) = True
                            dr(4) = dct(dr(1).ToString.ToUpper).Item1
                            If Not lst.Contains(dr(4)) Then lst.Add(dr(4))
                            ' The multiplier is written into the Multiplier column of the matched
                            ' row.
                            dr(5) = dct(dr(1).ToString.ToUpper).Item2
                        End If
                    Next

                End If 'station or parameter mapping
                ' The reader is released before the grid is refreshed.
                sr.Close() : sr.Dispose()

                'fill in the comboboxcolumn
                dgvcb.Items.Clear()
                ' The combo list is rebuilt from the old items plus the loaded targets, so each
                ' loaded value is a valid choice.
                dgvcb.Items.AddRange(lst.ToArray)

                ' Re-sorts by code after the load.
                dgv.Sort(dgv.Columns(1), System.ComponentModel.ListSortDirection.Ascending)
                Call UpdateLabels(dgv)

            End If
        End With
    End Sub

    ''' <summary>
    ''' Writes every row, checked or not, in table order and in the layout btnLoad_Click reads. On
    ''' reload, a row with an empty Convert To yields too few fields and is skipped.
    ''' </summary>
    Private Sub btnSave_Click(sender As Object, e As EventArgs) Handles btnSaveSta.Click, btnSavePCode.Click
        Dim dlgSave As New SaveFileDialog
        With dlgSave
            .AddExtension = True
            .CheckFileExists = False
            .DefaultExt = ".txt"
            .FileName = IIf(sender Is btnSaveSta, "StationMap.txt", "PCodeMap.txt")
            .Filter = "Text files|*.txt|All files|*.*"
            .InitialDirectory = clsApplicationSettings.AppDataPath
            .Title = "Save Mapping File"
            If .ShowDialog = Windows.Forms.DialogResult.OK Then
                ' Written with StreamWriter's default UTF-8 encoding, which matches the reader in
                ' btnLoad_Click.
                Dim sw = New System.IO.StreamWriter(.FileName)
                Dim dgv = CType(IIf(sender Is btnSaveSta, dgStations, dgParameters), DataGridView)
                For Each dr As DataRow In dgv.DataSource.Rows
                    If sender Is btnSaveSta Then
                        sw.WriteLine(dr(1) & vbTab & dr(4))
                    Else
                        sw.WriteLine(dr(1) & vbTab & dr(4) & vbTab & dr(5))
                    End If
                Next
                sw.Close() : sw.Dispose()
            End If
        End With
    End Sub

    ''' <summary>
    ''' Opens the import/download topic of the WRDB manual.
    ''' </summary>
    Private Sub btnHelp_Click(sender As Object, e As EventArgs) Handles btnHelp.Click
        Call ShowHelp(enumHelpManuals.WRDB, enumHelpTopics.import_download)
    End Sub


End Class
