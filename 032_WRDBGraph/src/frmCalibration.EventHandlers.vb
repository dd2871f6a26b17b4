Imports System.Text.RegularExpressions
Imports WRDB.IniFile

''' <summary>
''' The event half of the calibration mapping form: branches hold aggregate stations, and each
''' aggregate parameter of a station is mapped to checked measured stations and PCodes and to
''' simulated stations and variables (for 3-D BMD files through ranges of I, J and layers).
''' </summary>
Partial Public Class frmCalibration
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' While True, the handlers that store check marks return at once, so filling lists or setting
    ''' checks from code is not written back into the mapped parameter.
    ''' </summary>
    Private Loading As Boolean = False
    Private EfdcCells As New Dictionary(Of String, Point)
    Private Shared ReadOnly CellPattern As New Regex("I\s*=\s*(\d+).*?J\s*=\s*(\d+)", RegexOptions.IgnoreCase)
    ''' <summary>
    ''' Group 1 is the name before a trailing K=n, without spaces, underscores or an opening
    ''' parenthesis. Group 2 is the layer. For example, "Temp (K = 2)" gives "Temp" and "K = 2", and
    ''' "Salinity_k=3" gives "Salinity" and "k=3".
    ''' </summary>
    Private Shared ReadOnly LayerPattern As New Regex("^(.*?)[\s_(]*(K\s*=\s*\d+)\)?$", RegexOptions.IgnoreCase)

    ''' <summary>
    ''' The dataset edited here; OK leaves the edits in it.
    ''' </summary>
    Friend Property Calibration As clsCalibration
        Get
            Return _Calibration
        End Get
        Set(value As clsCalibration)
            ' If nothing is set before the form loads, Load creates a dataset named "Calibration".
            _Calibration = value
        End Set
    End Property

#Region "Current selection"

    ''' <summary>
    ''' The branch is looked up by the combo's text. Text that is not a key, or no dataset at all,
    ''' gives Nothing.
    ''' </summary>
    Private Function CurrentBranch() As clsBranch
        If _Calibration Is Nothing OrElse Not _Calibration.Branches.ContainsKey(cboBranch.Text) Then Return Nothing
        Return _Calibration.Branches(cboBranch.Text)
    End Function

    ''' <summary>
    ''' Nothing when there is no branch, no selected station, or a selected name that is no longer a
    ''' key.
    ''' </summary>
    Private Function CurrentStation() As clsStation
        Dim b As clsBranch = CurrentBranch()
        If b Is Nothing OrElse lstStationsAgg.SelectedItem Is Nothing OrElse Not b.dictStations.ContainsKey(CStr(lstStationsAgg.SelectedItem)) Then Return Nothing
        Return b.dictStations(CStr(lstStationsAgg.SelectedItem))
    End Function

    ''' <summary>
    ''' The end of the branch, station and parameter chain. Every mapping edit goes through it, so
    ''' with nothing selected at any level those edits do nothing.
    ''' </summary>
    Private Function CurrentParameter() As clsParameter
        Dim s As clsStation = CurrentStation()
        If s Is Nothing OrElse lstParmsAgg.SelectedItem Is Nothing OrElse Not s.dictParameters.ContainsKey(CStr(lstParmsAgg.SelectedItem)) Then Return Nothing
        Return s.dictParameters(CStr(lstParmsAgg.SelectedItem))
    End Function

    ''' <summary>
    ''' Returns the first open table of that name that is not itself a calibration table. An empty
    ''' or unknown name gives Nothing.
    ''' </summary>
    Private Shared Function TableByName(ByVal Name As String) As clsTable
        For Each t As clsTable In OpenTables
            If t.TableType <> clsTable.enumTableType.Calibration AndAlso t.TableName = Name Then Return t
        Next
        Return Nothing
    End Function

    ''' <summary>
    ''' Items may be shown as an ID followed by " - " and a description. Only the first piece is
    ''' kept, so "STA01 - River at bridge" is stored as "STA01".
    ''' </summary>
    Private Shared Function CheckedList(ByVal lst As CheckedListBox) As List(Of String)
        Dim l As New List(Of String)
        For Each o As Object In lst.CheckedItems
            l.Add(StringSplit(CStr(o), " - ", True, False)(0))
        Next
        Return l
    End Function

    ''' <summary>
    ''' Every item is set, so items missing from Items are unchecked. The comparison uses the same
    ''' first piece that CheckedList keeps, so the two round-trip, and it is case-sensitive.
    ''' </summary>
    Private Sub SetChecked(ByVal lst As CheckedListBox, ByVal Items As List(Of String))
        For i As Integer = 0 To lst.Items.Count - 1
            lst.SetItemChecked(i, Items.Contains(StringSplit(CStr(lst.Items(i)), " - ", True, False)(0)))
        Next
    End Sub

#End Region

#Region "Load and close"

    Private Sub frmCalibration_Load(sender As Object, e As EventArgs) Handles Me.Load
        Try
            ' The combo handlers return early while Loading is True. The table and branch lists
            ' are therefore filled quietly, and their handlers are called once, below, after
            ' Loading is cleared.
            Loading = True
            GetWindowPos(REGAPP, Me)
            ' Mono's table layout leaves the station list no height; the list needs some to show
            ' and to take a selection.
            lstStationsAgg.MinimumSize = New Size(0, 80)
            ' A missing dataset is replaced with a new empty one, so the rest of the form can
            ' assume it exists.
            If _Calibration Is Nothing Then _Calibration = New clsCalibration("Calibration")
            For Each t As clsTable In OpenTables
                If t.TableType <> clsTable.enumTableType.Calibration Then
                    cboTableMeas.Items.Add(t.TableName)
                    cboTableSim.Items.Add(t.TableName)
                End If
            Next
            With _Calibration
                Text = "Model Calibration Table Mapping: " & .Name
                ' With no saved table, the first listed table becomes the measured one.
                If .tblMeasured IsNot Nothing Then cboTableMeas.Text = .tblMeasured.TableName Else If cboTableMeas.Items.Count > 0 Then cboTableMeas.SelectedIndex = 0
                ' With no saved table, the second listed table becomes the simulated one, so the
                ' two do not start out the same. With a single table, the simulated choice stays
                ' blank.
                If .tblSimulated IsNot Nothing Then cboTableSim.Text = .tblSimulated.TableName Else If cboTableSim.Items.Count > 1 Then cboTableSim.SelectedIndex = 1
                ' A calibration always has at least one branch, and "Main" is supplied when there
                ' are none.
                If .Branches.Count = 0 Then .Branches.Add("Main", New clsBranch("Main"))
                cboBranch.Items.AddRange(.Branches.Keys.ToArray)
                ' Date.MinValue and Date.MaxValue mean that no limit is stored. They are shown as
                ' one year ago and today.
                dtMinDate.Value = IIf(.MinDate = Date.MinValue, Today.AddYears(-1), .MinDate)
                dtMaxDate.Value = IIf(.MaxDate = Date.MaxValue, Today, .MaxDate)
                ' The enum value is used directly as the combo index, so the combo's items must
                ' keep the enum's order.
                cboSeriesOrder.SelectedIndex = CInt(.SeriesOrder)
                For Each f As clsSeriesFormat In .SeriesFormats
                    lstSeries.Items.Add(FormatName(f))
                Next
                For Each g As clsSeriesGroup In .SeriesGroups
                    lstGroup.Items.Add(g.GroupName)
                Next
            End With
            cboEfdcBranchType.Items.AddRange(New Object() {"Longitudinal (indices are J values)", "Lateral (indices are I values)"})
            cboEfdcBranchType.SelectedIndex = 0
            Loading = False
            cboTableMeas_SelectedIndexChanged(Nothing, Nothing)
            cboTableSim_SelectedIndexChanged(Nothing, Nothing)
            ' Moving from no selection to the first branch fires the branch handler, which fills
            ' the station list.
            cboBranch.SelectedIndex = 0
            ' Brings the 3-D panel into line with the checkbox and the table just loaded.
            chkShow3D_CheckedChanged(Nothing, Nothing)
        Catch ex As Exception
            ErrorMsg("", ex)
        Finally
            ' Reset even after an error; otherwise every save handler would stay muted.
            Loading = False
        End Try
    End Sub

    Private Sub frmCalibration_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        SaveWindowPos(REGAPP, Me)
    End Sub

    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click
        ' Stores the current check marks first, so the last edit is not lost.
        SaveParameter()
        With _Calibration
            ' Both tables are written to the dataset before the check below. A missing table
            ' leaves the form open, with that field set to Nothing.
            .tblMeasured = TableByName(cboTableMeas.Text)
            .tblSimulated = TableByName(cboTableSim.Text)
            If .tblMeasured Is Nothing OrElse .tblSimulated Is Nothing Then
                WarningMsg("Please select both the measured and the simulated data tables.")
                Return
            End If
            .MinDate = dtMinDate.Value
            .MaxDate = dtMaxDate.Value
            ' A combo with no selection (index -1) is stored as the enum's first value.
            .SeriesOrder = CType(Math.Max(0, cboSeriesOrder.SelectedIndex), clsCalibration.enumOrder)
        End With
        DialogResult = DialogResult.OK
        Close()
    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        ' Cancel only reports the result. Mapping edits were written into the dataset as they were
        ' made and stay there.
        DialogResult = DialogResult.Cancel
        Close()
    End Sub

    ''' <summary>
    ''' Saves the mappings (branches, stations, parameters, formats and groups) to a file.
    ''' </summary>
    Private Sub btnSave_Click(sender As Object, e As EventArgs) Handles btnSave.Click
        SaveParameter()
        Dim dlg As New SaveFileDialog
        dlg.Filter = "Calibration Mapping Files (*.calib)|*.calib"
        If dlg.ShowDialog(Me) <> DialogResult.OK Then Return
        ' The earlier file is removed, so the saved file holds only what SaveSettings writes
        ' below.
        If IO.File.Exists(dlg.FileName) Then IO.File.Delete(dlg.FileName)
        Dim ini As New clsIniFile(dlg.FileName, True)
        _Calibration.SaveSettings(ini, "Calibration")
        ini.Save()
    End Sub

    Private Sub btnLoad_Click(sender As Object, e As EventArgs) Handles btnLoad.Click
        Dim dlg As New OpenFileDialog
        dlg.Filter = "Calibration Mapping Files (*.calib)|*.calib"
        If dlg.ShowDialog(Me) <> DialogResult.OK Then Return
        ' The tables and name are kept aside because LoadSettings may overwrite them, and they are
        ' restored after it.
        Dim Meas As clsTable = _Calibration.tblMeasured, Sim As clsTable = _Calibration.tblSimulated, Name As String = _Calibration.Name
        _Calibration.LoadSettings(New clsIniFile(dlg.FileName, False), "Calibration")
        ' The tables stay those chosen here; the file holds only the mappings.
        _Calibration.tblMeasured = Meas
        _Calibration.tblSimulated = Sim
        _Calibration.Name = Name
        ' All three lists are rebuilt from the loaded data. Choosing the first branch fires the
        ' branch handler, which refills the stations.
        cboBranch.Items.Clear()
        If _Calibration.Branches.Count = 0 Then _Calibration.Branches.Add("Main", New clsBranch("Main"))
        cboBranch.Items.AddRange(_Calibration.Branches.Keys.ToArray)
        cboBranch.SelectedIndex = 0
        lstSeries.Items.Clear()
        For Each f As clsSeriesFormat In _Calibration.SeriesFormats
            lstSeries.Items.Add(FormatName(f))
        Next
        lstGroup.Items.Clear()
        For Each g As clsSeriesGroup In _Calibration.SeriesGroups
            lstGroup.Items.Add(g.GroupName)
        Next
    End Sub

    Private Sub tabMain_SelectedIndexChanged(sender As Object, e As EventArgs) Handles tabMain.SelectedIndexChanged
        ' Stores the marks shown so far, then redisplays them from the parameter, so each tab
        ' shows the same mapping.
        SaveParameter()
        ShowParameter()
    End Sub

#End Region

#Region "Tables"

    Private Sub cboTableMeas_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboTableMeas.SelectedIndexChanged
        If Loading Then Return
        Dim t As clsTable = TableByName(cboTableMeas.Text)
        ' The lists are emptied even when the name matches no table, so stale items never stay.
        chkStationsMeas.Items.Clear()
        chkParmsMeas.Items.Clear()
        If t Is Nothing Then Return
        _Calibration.tblMeasured = t
        chkStationsMeas.Items.AddRange(t.GetStationListFormatted("").ToArray)
        chkParmsMeas.Items.AddRange(t.GetPCodeList("").ToArray)
        ' Saved IDs that the new table lacks get no check mark. The next SaveParameter, which
        ' keeps only checked items, drops them from the parameter.
        ShowParameter()
    End Sub

    Private Sub cboTableSim_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboTableSim.SelectedIndexChanged
        If Loading Then Return
        Dim t As clsTable = TableByName(cboTableSim.Text)
        ' Unlike the measured side, an unknown name leaves the simulated lists and the stored
        ' table as they were.
        If t Is Nothing Then Return
        _Calibration.tblSimulated = t
        ' The type flags are set before the segment and variable handlers run again, so those
        ' handlers see the new table.
        IsBMD2 = t.TableType = clsTable.enumTableType.BMD2
        IsWasp = t.TableType = clsTable.enumTableType.BMD
        txtSegments_TextChanged(Nothing, Nothing)
        txtVariables_TextChanged(Nothing, Nothing)
        FillEfdc(t)
        ShowParameter()
    End Sub

    ''' <summary>
    ''' A file whose segments are named by I and J cells is a 3-D (EFDC) model: its cells, index
    ''' ranges, layers and parameters fill the 3-D lists.
    ''' </summary>
    Private Sub FillEfdc(ByVal t As clsTable)
        EfdcCells.Clear()
        For Each s As String In t.StationSupport.Keys
            Dim m As Match = CellPattern.Match(s)
            If m.Success Then EfdcCells(s) = New Point(CInt(m.Groups(1).Value), CInt(m.Groups(2).Value))
        Next
        IsEfdc = EfdcCells.Count > 0
        chkShow3D.Enabled = IsEfdc
        ' The 3-D controls are cleared even for a non-3-D table, so nothing from the previous
        ' table remains.
        For Each c As ComboBox In {cboEFDCMinI, cboEFDCMaxI, cboEFDCMinJ, cboEFDCMaxJ, cboEFDCWeightingParm}
            c.Items.Clear()
        Next
        chkEFDCDepth.Items.Clear()
        chkEFDCParms.Items.Clear()
        dgEFDC.Rows.Clear()
        If Not IsEfdc Then Return
        Dim Is_ As List(Of Integer) = EfdcCells.Values.Select(Function(p) p.X).Distinct.OrderBy(Function(x) x).ToList
        Dim Js As List(Of Integer) = EfdcCells.Values.Select(Function(p) p.Y).Distinct.OrderBy(Function(x) x).ToList
        For Each i As Integer In Is_
            cboEFDCMinI.Items.Add(i) : cboEFDCMaxI.Items.Add(i)
        Next
        For Each j As Integer In Js
            cboEFDCMinJ.Items.Add(j) : cboEFDCMaxJ.Items.Add(j)
        Next
        cboEFDCMinI.SelectedIndex = 0 : cboEFDCMaxI.SelectedIndex = cboEFDCMaxI.Items.Count - 1
        cboEFDCMinJ.SelectedIndex = 0 : cboEFDCMaxJ.SelectedIndex = cboEFDCMaxJ.Items.Count - 1
        ' "(None)" is index 0 and is the default.
        cboEFDCWeightingParm.Items.Add("(None)")
        For Each v As String In t.PCodeSupport.Keys
            ' Each variable is split into a parameter and a layer, and each is listed once.
            ' "Salinity K=3" adds Salinity and K=3; "DO" adds DO and the depth-averaged layer.
            Dim Parm As String = v, Layer As String = DEPTH_AVERAGED
            SplitLayer(v, Parm, Layer)
            If Not chkEFDCDepth.Items.Contains(Layer) Then chkEFDCDepth.Items.Add(Layer)
            If Not chkEFDCParms.Items.Contains(Parm) Then chkEFDCParms.Items.Add(Parm)
            If Not cboEFDCWeightingParm.Items.Contains(Parm) Then cboEFDCWeightingParm.Items.Add(Parm)
        Next
        cboEFDCWeightingParm.SelectedIndex = 0
        ' Columns are added only once, so reloading a table keeps the grid's columns.
        If dgEFDC.ColumnCount = 0 Then
            dgEFDC.Columns.Add("I", "I") : dgEFDC.Columns.Add("J", "J") : dgEFDC.Columns.Add("DX", "DX") : dgEFDC.Columns.Add("DY", "DY")
        End If
        For Each p As Point In EfdcCells.Values.Distinct.OrderBy(Function(c) c.X * 100000 + c.Y)
            dgEFDC.Rows.Add(p.X, p.Y, 1, 1)
        Next
        ' The grid editor is attached only once per form.
        If dgvEFDC Is Nothing Then dgvEFDC = New WRDB.Controls.DGVEditor(dgEFDC)
    End Sub

    ''' <summary>
    ''' Variables named like "Salinity K=3" hold one vertical layer; others are depth independent.
    ''' </summary>
    Private Shared Sub SplitLayer(ByVal Variable As String, ByRef Parm As String, ByRef Layer As String)
        Dim m As Match = LayerPattern.Match(Variable)
        ' A name with nothing before the layer, such as "K=3", does not count as layered. It stays
        ' whole, as a depth-averaged parameter.
        If m.Success AndAlso m.Groups(1).Value.Trim <> "" Then
            Parm = m.Groups(1).Value.Trim
            ' Spaces are removed and letters made upper case, so "k = 3" and "K=3" give the same
            ' layer entry.
            Layer = m.Groups(2).Value.Replace(" ", "").ToUpper
        Else
            Parm = Variable
            Layer = DEPTH_AVERAGED
        End If
    End Sub

    Private Sub chkShow3D_CheckedChanged(sender As Object, e As EventArgs) Handles chkShow3D.CheckedChanged
        ' Exactly one of the two panels is visible. The 3-D tab needs both the checkbox and a 3-D
        ' table.
        tabSim.Visible = chkShow3D.Checked AndAlso IsEfdc
        tblSimGeneral.Visible = Not tabSim.Visible
    End Sub

#End Region

#Region "Branches, stations and parameters"

    Private Sub btnNewBranch_Click(sender As Object, e As EventArgs) Handles btnNewBranch.Click
        ' A cancelled InputBox returns an empty string, which ends the method below.
        Dim Name As String = InputBox("Enter the name of the new branch:", "New Branch").Trim
        If Name = "" Then Return
        If _Calibration.Branches.ContainsKey(Name) Then WarningMsg("That branch already exists.") : Return
        _Calibration.Branches.Add(Name, New clsBranch(Name))
        cboBranch.Items.Add(Name)
        ' Setting the text selects the new item, which fires the branch handler and shows its
        ' (empty) station list.
        cboBranch.Text = Name
    End Sub

    Private Sub btnDeleteBranch_Click(sender As Object, e As EventArgs) Handles btnDeleteBranch.Click
        ' The last branch can never be deleted, so CurrentBranch can always find one.
        If cboBranch.Items.Count <= 1 Then WarningMsg("A calibration needs at least one branch.") : Return
        If WarningMsg("Delete branch {0} and all of its aggregate stations?", cboBranch.Text) <> DialogResult.OK Then Return
        _Calibration.Branches.Remove(cboBranch.Text)
        cboBranch.Items.Remove(cboBranch.Text)
        ' Selecting the first remaining branch fires the reload of its stations.
        cboBranch.SelectedIndex = 0
    End Sub

    Private Sub cboBranch_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboBranch.SelectedIndexChanged
        SaveParameter()
        ' The station list is refilled from the branch now named in the combo.
        FillStations()
    End Sub

    Private Sub FillStations(Optional ByVal Selected As String = "")
        lstStationsAgg.BeginUpdate()
        ' Clearing the selection first fires the station handler with nothing selected, which
        ' empties the parameter list.
        lstStationsAgg.SelectedIndex = -1
        lstStationsAgg.Items.Clear()
        Dim b As clsBranch = CurrentBranch()
        If b IsNot Nothing Then lstStationsAgg.Items.AddRange(b.dictStations.Keys.ToArray)
        lstStationsAgg.EndUpdate()
        ' An empty name picks the first station.
        If Selected <> "" Then lstStationsAgg.SelectedItem = Selected Else If lstStationsAgg.Items.Count > 0 Then lstStationsAgg.SelectedIndex = 0
        ' With no stations, no selection event follows, so the parameter list and the check marks
        ' are cleared here.
        If lstStationsAgg.Items.Count = 0 Then lstParmsAgg.Items.Clear() : ShowParameter()
    End Sub

    Private Sub lstStationsAgg_SelectedIndexChanged(sender As Object, e As EventArgs) Handles lstStationsAgg.SelectedIndexChanged
        lstParmsAgg.BeginUpdate()
        ' The selection is cleared before the items, so the parameter handler sees no parameter
        ' during the refill.
        lstParmsAgg.SelectedIndex = -1
        lstParmsAgg.Items.Clear()
        Dim s As clsStation = CurrentStation()
        If s IsNot Nothing Then lstParmsAgg.Items.AddRange(s.dictParameters.Keys.ToArray)
        lstParmsAgg.EndUpdate()
        If s Is Nothing Then Return
        txtLength.Text = s.Length.ToString
        ' Selecting the first parameter shows it through the parameter handler. With no
        ' parameters, ShowParameter is called directly to clear the checks.
        If lstParmsAgg.Items.Count > 0 Then lstParmsAgg.SelectedIndex = 0 Else ShowParameter()
    End Sub

    Private Sub txtLength_Validated(sender As Object, e As EventArgs) Handles txtLength.Validated
        ' Non-numeric text is ignored; the old length stays in the station while the box keeps the
        ' typed text.
        If CurrentStation() IsNot Nothing AndAlso IsNumeric(txtLength.Text) Then CurrentStation.Length = CDbl(txtLength.Text)
    End Sub

    Private Sub lstParmsAgg_SelectedIndexChanged(sender As Object, e As EventArgs) Handles lstParmsAgg.SelectedIndexChanged
        ShowParameter()
    End Sub

    ''' <summary>
    ''' Checks the measured and simulated items mapped to the selected aggregate parameter.
    ''' </summary>
    Private Sub ShowParameter()
        ' Loading is set so that handlers fired by these check changes do not save a half-shown
        ' state. It is left False afterwards whatever it was before.
        Loading = True
        Dim p As clsParameter = CurrentParameter()
        Dim Empty As New List(Of String)
        SetChecked(chkStationsMeas, If(p Is Nothing, Empty, p.lstStationsMeas))
        SetChecked(chkParmsMeas, If(p Is Nothing, Empty, p.lstParametersMeas))
        SetChecked(chkStationsSim, If(p Is Nothing, Empty, p.lstStationsSim))
        SetChecked(chkParmsSim, If(p Is Nothing, Empty, p.lstParametersSim))
        ' The MinValue and MaxValue sentinels mean no depth limit and are shown blank. With no
        ' parameter, the boxes are emptied and disabled.
        txtMinDepth.Text = If(p Is Nothing OrElse p.MinDepth = Double.MinValue, "", p.MinDepth.ToString)
        txtMaxDepth.Text = If(p Is Nothing OrElse p.MaxDepth = Double.MaxValue, "", p.MaxDepth.ToString)
        txtMinDepth.Enabled = p IsNot Nothing
        txtMaxDepth.Enabled = p IsNot Nothing
        Loading = False
    End Sub

    ''' <summary>
    ''' Stores the checked items and depth range in the selected aggregate parameter.
    ''' </summary>
    Private Sub SaveParameter()
        If Loading Then Return
        Dim p As clsParameter = CurrentParameter()
        ' Each list is replaced wholesale by what is checked now, so only IDs shown in the lists
        ' can survive a save.
        If p Is Nothing Then Return
        p.lstStationsMeas = CheckedList(chkStationsMeas)
        p.lstParametersMeas = CheckedList(chkParmsMeas)
        p.lstStationsSim = CheckedList(chkStationsSim)
        p.lstParametersSim = CheckedList(chkParmsSim)
        ' Blank or non-numeric text stores the open sentinel, which ShowParameter shows as blank
        ' again. For example, "" gives Double.MinValue.
        p.MinDepth = If(IsNumeric(txtMinDepth.Text), CDbl(txtMinDepth.Text), Double.MinValue)
        p.MaxDepth = If(IsNumeric(txtMaxDepth.Text), CDbl(txtMaxDepth.Text), Double.MaxValue)
    End Sub

    ''' <summary>
    ''' The check marks change after this event, so the parameter is saved once they have.
    ''' </summary>
    Private Sub chkLists_SelectedIndexChanged(sender As Object, e As EventArgs) Handles chkStationsMeas.SelectedIndexChanged, chkParmsMeas.SelectedIndexChanged, chkStationsSim.SelectedIndexChanged, chkParmsSim.SelectedIndexChanged
        ' Loading is tested when the event fires, and SaveParameter tests it again when it runs.
        If Not Loading Then BeginInvoke(New Action(AddressOf SaveParameter))
    End Sub

    Private Sub txtDepth_Validated(sender As Object, e As EventArgs) Handles txtMinDepth.Validated, txtMaxDepth.Validated
        SaveParameter()
    End Sub

    Private Sub mnuChkList_ItemClicked(sender As Object, e As ToolStripItemClickedEventArgs) Handles mnuChkList.ItemClicked
        ' The menu is shared by the check lists; SourceControl is the list it was opened on.
        Dim lst As CheckedListBox = TryCast(mnuChkList.SourceControl, CheckedListBox)
        If lst Is Nothing Then Return
        For i As Integer = 0 To lst.Items.Count - 1
            ' Only the Check All item checks; any other item unchecks every entry.
            lst.SetItemChecked(i, e.ClickedItem Is mnuCheckAll)
        Next
        SaveParameter()
        UpdateEfdcCount()
    End Sub

    ''' <summary>
    ''' Returns the existing station when the name is already used, so nothing is overwritten. With
    ''' no branch or a blank name it returns Nothing.
    ''' </summary>
    Private Function NewStation(ByVal Name As String) As clsStation
        Dim b As clsBranch = CurrentBranch()
        If b Is Nothing OrElse Name = "" Then Return Nothing
        If Not b.dictStations.ContainsKey(Name) Then b.dictStations.Add(Name, New clsStation(Name))
        Return b.dictStations(Name)
    End Function

    Private Sub mnuStaList_ItemClicked(sender As Object, e As ToolStripItemClickedEventArgs) Handles mnuStaList.ItemClicked
        ' Selected holds the station to show once the list is rebuilt by FillStations at the end.
        mnuStaList.Close()
        SaveParameter()
        Dim b As clsBranch = CurrentBranch()
        If b Is Nothing Then Return
        Dim Selected As String = CStr(lstStationsAgg.SelectedItem)
        If e.ClickedItem Is mnuNewSta Then
            Dim Name As String = InputBox("Enter the name of the new aggregate station:", "New Station").Trim
            ' A name already in use just selects that station.
            If NewStation(Name) IsNot Nothing Then Selected = Name
        ElseIf e.ClickedItem Is mnuNewStaChecked Then
            ' One aggregate station for each checked measured station, named after it.
            For Each s As String In CheckedList(chkStationsMeas)
                NewStation(s)
                Selected = s
            Next
        ElseIf e.ClickedItem Is mnuDeleteSta Then
            ' Removing a station also drops every parameter mapped under it.
            If Selected <> "" Then b.dictStations.Remove(Selected) : Selected = ""
        ElseIf e.ClickedItem Is mnuDeleteStaAll Then
            If WarningMsg("Delete all aggregate stations of branch {0}?", b.Name) = DialogResult.OK Then b.dictStations.Clear()
            ' Cleared even when the user declines, so the first station ends up selected.
            Selected = ""
        ElseIf e.ClickedItem Is mnuRenameSta Then
            If Selected = "" Then Return
            Dim Name As String = InputBox("Enter the new name of the aggregate station:", "Rename Station", Selected).Trim
            ' A blank name or one already taken leaves the station unchanged.
            If Name = "" OrElse b.dictStations.ContainsKey(Name) Then Return
            Dim s As clsStation = b.dictStations(Selected)
            b.dictStations.Remove(Selected)
            s.Name = Name
            ' The station is re-added under the new key, so its dictionary key and its Name stay
            ' equal.
            b.dictStations.Add(Name, s)
            Selected = Name
        End If
        FillStations(Selected)
    End Sub

    Private Sub mnuParmList_ItemClicked(sender As Object, e As ToolStripItemClickedEventArgs) Handles mnuParmList.ItemClicked
        mnuParmList.Close()
        SaveParameter()
        Dim b As clsBranch = CurrentBranch()
        Dim s As clsStation = CurrentStation()
        ' The station may be Nothing; only the branch is required for the actions below.
        If b Is Nothing Then Return
        Dim Selected As String = CStr(lstParmsAgg.SelectedItem)
        If e.ClickedItem Is mnuNewParm Or e.ClickedItem Is mnuNewParmAll Then
            Dim Name As String = InputBox("Enter the name of the new aggregate parameter:", "New Parameter").Trim
            If Name = "" Then Return
            ' New Parameter adds to the selected station only, or to none if no station is
            ' selected. The All version adds to every station of the branch. A station that
            ' already has the name keeps its parameter.
            For Each st As clsStation In If(e.ClickedItem Is mnuNewParm, If(s Is Nothing, New clsStation() {}, New clsStation() {s}), b.dictStations.Values.ToArray)
                If Not st.dictParameters.ContainsKey(Name) Then st.dictParameters.Add(Name, New clsParameter(Name))
            Next
            Selected = Name
        ElseIf e.ClickedItem Is mnuAssignParm Then
            ' The selected parameter's PCodes, variables and depths go to every station of the
            ' branch; each keeps its own stations.
            Dim p As clsParameter = CurrentParameter()
            If p Is Nothing Then Return
            For Each st As clsStation In b.dictStations.Values
                If st Is s Then Continue For
                ' An existing parameter is reused, so its station lists remain. New lists are made
                ' so the stations never share one list object, and an edit to one cannot change
                ' the others.
                Dim np As clsParameter = If(st.dictParameters.ContainsKey(p.Name), st.dictParameters(p.Name), New clsParameter(p.Name))
                np.lstParametersMeas = New List(Of String)(p.lstParametersMeas)
                np.lstParametersSim = New List(Of String)(p.lstParametersSim)
                np.MinDepth = p.MinDepth
                np.MaxDepth = p.MaxDepth
                st.dictParameters(p.Name) = np
            Next
        ElseIf e.ClickedItem Is mnuDeleteParm Then
            ' Deletes from the selected station only.
            If s IsNot Nothing AndAlso Selected <> "" Then s.dictParameters.Remove(Selected)
            Selected = ""
        ElseIf e.ClickedItem Is mnuDeleteParmAll Then
            If Selected = "" Then Return
            For Each st As clsStation In b.dictStations.Values
                ' Deletes the parameter from every station of the branch; stations without it are
                ' left unchanged.
                st.dictParameters.Remove(Selected)
            Next
            Selected = ""
        ElseIf e.ClickedItem Is mnuRenameParm Then
            If s Is Nothing OrElse Selected = "" Then Return
            Dim Name As String = InputBox("Enter the new name of the aggregate parameter:", "Rename Parameter", Selected).Trim
            ' Renames within the selected station only; the other stations keep the old name.
            If Name = "" OrElse s.dictParameters.ContainsKey(Name) Then Return
            Dim p As clsParameter = s.dictParameters(Selected)
            s.dictParameters.Remove(Selected)
            p.Name = Name
            s.dictParameters.Add(Name, p)
            Selected = Name
        End If
        ' Rebuilds the parameter list through the station handler, then reselects the kept name.
        ' When Selected is empty, the first parameter stays selected.
        lstStationsAgg_SelectedIndexChanged(Nothing, Nothing)
        If Selected <> "" Then lstParmsAgg.SelectedItem = Selected
    End Sub

    Private Sub btnStationsAgg_Click(sender As Object, e As EventArgs) Handles btnStationsAgg.Click
        ' The button does exactly what the menu item does.
        mnuNewSta.PerformClick()
    End Sub

    Private Sub btnParmsAgg_Click(sender As Object, e As EventArgs) Handles btnParmsAgg.Click
        mnuNewParm.PerformClick()
    End Sub

    ''' <summary>
    ''' Advanced filters of the simulated lists, as in the series form: stations from the table's
    ''' station metadata, variables from those of the checked stations.
    ''' </summary>
    Private Sub btnSegments_Click(sender As Object, e As EventArgs) Handles btnSegments.Click
        ' Static keeps each button's filter text between clicks on the same form.
        Static FilterString As String = ""
        Dim t As clsTable = TableByName(cboTableSim.Text)
        If t IsNot Nothing Then FilterList(chkStationsSim, t.GetStationTable(""), FilterString)
    End Sub

    Private Sub btnVariables_Click(sender As Object, e As EventArgs) Handles btnVariables.Click
        Static FilterString As String = ""
        Dim t As clsTable = TableByName(cboTableSim.Text)
        ' The variables offered are those of the simulated stations checked now.
        If t IsNot Nothing Then FilterList(chkParmsSim, t.GetPCodeTable(CheckedList(chkStationsSim)), FilterString)
    End Sub

    ''' <summary>
    ''' One aggregate station per checked measured station, each with one aggregate parameter per
    ''' checked measured PCode; the simulated station and variable of the same names are mapped
    ''' where the simulated table has them.
    ''' </summary>
    Private Sub lnkBuildMeas_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lnkBuildMeas.LinkClicked
        SaveParameter()
        Dim Sim As clsTable = TableByName(cboTableSim.Text)
        Dim Stations As List(Of String) = CheckedList(chkStationsMeas), PCodes As List(Of String) = CheckedList(chkParmsMeas)
        ' Both lists need at least one check, since each station is paired with each PCode.
        If Stations.Count = 0 OrElse PCodes.Count = 0 Then WarningMsg("Please check the measured stations and parameters first.") : Return
        For Each sta As String In Stations
            ' An existing station of that name is reused; for example, STA01 with DO gives
            ' aggregate station STA01 holding parameter DO.
            Dim s As clsStation = NewStation(sta)
            For Each pc As String In PCodes
                Dim p As New clsParameter(pc)
                p.lstStationsMeas.Add(sta)
                p.lstParametersMeas.Add(pc)
                ' The simulated side is mapped only where the simulated table has an identical ID.
                ' Otherwise that list stays empty.
                If Sim IsNot Nothing AndAlso Sim.StationSupport.ContainsKey(sta) Then p.lstStationsSim.Add(sta)
                If Sim IsNot Nothing AndAlso Sim.PCodeSupport.ContainsKey(pc) Then p.lstParametersSim.Add(pc)
                ' A parameter of the same PCode is replaced, not merged.
                s.dictParameters(pc) = p
            Next
        Next
        ' Shows the current branch's stations, with the first one selected.
        FillStations()
    End Sub

#End Region

#Region "3-D model cells"

    Private Sub cboEFDCMin_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboEFDCMinI.SelectedIndexChanged, cboEFDCMaxI.SelectedIndexChanged
        ' The range is kept in order: a minimum above the maximum moves the maximum with it.
        If cboEFDCMinI.SelectedIndex > cboEFDCMaxI.SelectedIndex AndAlso cboEFDCMaxI.Items.Count > 0 Then
            ' Whichever combo moved, the other follows it. For example, raising the minimum to
            ' index 4 while the maximum is at index 2 moves the maximum to 4. J is not kept in
            ' order here, but ApplyEfdcSelection uses Min and Max on both ranges.
            If sender Is cboEFDCMinI Then cboEFDCMaxI.SelectedIndex = cboEFDCMinI.SelectedIndex Else cboEFDCMinI.SelectedIndex = cboEFDCMaxI.SelectedIndex
        End If
    End Sub

    Private Sub cboEFDC_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles cboEFDCMinI.SelectionChangeCommitted, cboEFDCMaxI.SelectionChangeCommitted, cboEFDCMinJ.SelectionChangeCommitted, cboEFDCMaxJ.SelectionChangeCommitted, cboEFDCWeightingParm.SelectionChangeCommitted
        ' SelectionChangeCommitted fires only on a user's choice, so filling the combos from code
        ' does not remap the parameter. The update is posted to run after this event.
        BeginInvoke(New Action(AddressOf ApplyEfdcSelection))
    End Sub

    Private Sub chkEFDC_SelectedIndexChanged(sender As Object, e As EventArgs) Handles chkEFDCDepth.SelectedIndexChanged, chkEFDCParms.SelectedIndexChanged
        ' As with the mapping lists, the check state changes after this event, so the update runs
        ' later.
        BeginInvoke(New Action(AddressOf ApplyEfdcSelection))
    End Sub

    ''' <summary>
    ''' Maps the selected aggregate parameter to every cell in the I and J ranges and to the
    ''' variables of the checked parameters and layers.
    ''' </summary>
    Private Sub ApplyEfdcSelection()
        ' Needs a 3-D table and selected combos; the combos are empty until FillEfdc has filled
        ' them.
        If Loading OrElse Not IsEfdc OrElse cboEFDCMinI.SelectedItem Is Nothing OrElse cboEFDCMinJ.SelectedItem Is Nothing Then Return
        Dim p As clsParameter = CurrentParameter()
        Dim Sim As clsTable = TableByName(cboTableSim.Text)
        ' The count label is refreshed even when nothing can be mapped.
        If p Is Nothing OrElse Sim Is Nothing Then UpdateEfdcCount() : Return
        Dim i0 As Integer = CInt(cboEFDCMinI.SelectedItem), i1 As Integer = CInt(cboEFDCMaxI.SelectedItem)
        Dim j0 As Integer = CInt(cboEFDCMinJ.SelectedItem), j1 As Integer = CInt(cboEFDCMaxJ.SelectedItem)
        p.lstStationsSim = EfdcCells.Where(Function(c) c.Value.X >= Math.Min(i0, i1) AndAlso c.Value.X <= Math.Max(i0, i1) AndAlso c.Value.Y >= Math.Min(j0, j1) AndAlso c.Value.Y <= Math.Max(j0, j1)).Select(Function(c) c.Key).ToList
        p.lstParametersSim = New List(Of String)
        For Each v As String In Sim.PCodeSupport.Keys
            Dim Parm As String = v, Layer As String = DEPTH_AVERAGED
            SplitLayer(v, Parm, Layer)
            ' A variable is kept when its parameter is checked and its layer is checked, or when
            ' no layer is checked at all. The full variable name is stored; for example, Salinity
            ' with K=1 checked keeps "Salinity K=1" but not "Salinity K=2".
            If chkEFDCParms.CheckedItems.Contains(Parm) AndAlso (chkEFDCDepth.CheckedItems.Count = 0 OrElse chkEFDCDepth.CheckedItems.Contains(Layer)) Then p.lstParametersSim.Add(v)
        Next
        ' Redraws the check marks from the newly mapped lists.
        ShowParameter()
        UpdateEfdcCount()
    End Sub

    Private Sub UpdateEfdcCount()
        Dim p As clsParameter = CurrentParameter()
        ' Both counts are zero when no parameter is selected.
        lblEFDCNum.Text = String.Format("Selected Cells: {0}; Parameters: {1}", If(p Is Nothing, 0, p.lstStationsSim.Count), If(p Is Nothing, 0, p.lstParametersSim.Count))
    End Sub

    Private Sub cboEfdcBranchType_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboEfdcBranchType.SelectedIndexChanged
        ' The & marks the label's access key.
        lblEfdcIndices.Text = IIf(cboEfdcBranchType.SelectedIndex = 0, "List of &J indices:", "List of &I indices:")
    End Sub

    ''' <summary>
    ''' Builds one branch per listed index: a longitudinal branch holds the cells of one J along
    ''' all I, a lateral one the cells of one I along all J. Each cell becomes an aggregate station
    ''' with the cumulative length from the cell sizes (DX or DY) and the listed parameters.
    ''' </summary>
    Private Sub btnEfdcBuildBranches_Click(sender As Object, e As EventArgs) Handles btnEfdcBuildBranches.Click
        Dim Sim As clsTable = TableByName(cboTableSim.Text)
        If Sim Is Nothing OrElse Not IsEfdc Then WarningMsg("The simulated table is not a 3-D model file with I and J cells.") : Return
        Dim Longitudinal As Boolean = cboEfdcBranchType.SelectedIndex = 0
        Dim Parms As New List(Of String)
        ' Parameter names are separated by commas; blank entries are skipped.
        For Each s As String In txtEfdcParmList.Text.Split(","c)
            If s.Trim <> "" Then Parms.Add(s.Trim)
        Next
        Dim Sizes As New Dictionary(Of Point, Double)
        For Each r As DataGridViewRow In dgEFDC.Rows
            If IsNumeric(r.Cells(0).Value) AndAlso IsNumeric(r.Cells(1).Value) Then
                Sizes(New Point(CInt(r.Cells(0).Value), CInt(r.Cells(1).Value))) = Val(r.Cells(If(Longitudinal, 2, 3)).Value)
            End If
        Next
        ' Indices may be separated by commas, spaces or line breaks, and non-numeric entries are
        ' skipped.
        For Each idx As String In txtEfdcIndices.Text.Split(New Char() {","c, " "c, ControlChars.Cr, ControlChars.Lf}, StringSplitOptions.RemoveEmptyEntries)
            If Not IsNumeric(idx) Then Continue For
            Dim n As Integer = CInt(idx)
            Dim BranchName As String = If(Longitudinal, "J=", "I=") & n
            Dim b As New clsBranch(BranchName)
            ' A longitudinal branch takes the cells with J = n, ordered by I; a lateral one takes
            ' those with I = n, ordered by J.
            Dim Cells As List(Of Point) = EfdcCells.Values.Where(Function(c) If(Longitudinal, c.Y = n, c.X = n)).Distinct.OrderBy(Function(c) If(Longitudinal, c.X, c.Y)).ToList
            Dim Length As Double = 0
            For Each c As Point In Cells
                ' The cell's own size is added before the station is made, so Length is the
                ' distance to the end of the cell; a cell without a size counts as 1. For example,
                ' DX values of 100, 150 and 200 give 100, 250 and 450.
                Length += If(Sizes.ContainsKey(c), Sizes(c), 1)
                Dim st As New clsStation(String.Format("I={0}  J={1}", c.X, c.Y))
                st.Length = Length
                For Each pn As String In Parms
                    Dim p As New clsParameter(pn)
                    ' Every segment name on this cell is mapped.
                    p.lstStationsSim.AddRange(EfdcCells.Where(Function(x) x.Value = c).Select(Function(x) x.Key))
                    For Each v As String In Sim.PCodeSupport.Keys
                        Dim Parm As String = v, Layer As String = DEPTH_AVERAGED
                        SplitLayer(v, Parm, Layer)
                        ' Case is ignored and every layer is taken, so "salinity" maps both
                        ' "Salinity K=1" and "Salinity K=2".
                        If String.Equals(Parm, pn, StringComparison.OrdinalIgnoreCase) Then p.lstParametersSim.Add(v)
                    Next
                    st.dictParameters(pn) = p
                Next
                b.dictStations(st.Name) = st
            Next
            ' A branch of the same name is replaced whole.
            _Calibration.Branches(BranchName) = b
            If Not cboBranch.Items.Contains(BranchName) Then cboBranch.Items.Add(BranchName)
        Next
        ' Refreshes the stations of the branch still selected; the new branches are only added to
        ' the combo.
        FillStations()
    End Sub

#End Region

#Region "Formats and groups"

    Private Shared Function FormatName(ByVal f As clsSeriesFormat) As String
        ' Blank filters are shown as "*"; for example, "Stations: *; Parameters: DO".
        Return String.Format("Stations: {0}; Parameters: {1}", If(f.StationFilter = "", "*", f.StationFilter), If(f.ParameterFilter = "", "*", f.ParameterFilter))
    End Function

    Private Sub lstSeries_SelectedIndexChanged(sender As Object, e As EventArgs) Handles lstSeries.SelectedIndexChanged
        ' The list index matches the position in SeriesFormats; every add and delete below keeps
        ' the two in step. The grid edits the format object itself.
        pgFormat.SelectedObject = If(lstSeries.SelectedIndex = -1, Nothing, _Calibration.SeriesFormats(lstSeries.SelectedIndex))
    End Sub

    Private Sub pgFormat_PropertyValueChanged(s As Object, e As PropertyValueChangedEventArgs) Handles pgFormat.PropertyValueChanged
        ' Redraws the entry so it shows the edited filters.
        If lstSeries.SelectedIndex <> -1 Then lstSeries.Items(lstSeries.SelectedIndex) = FormatName(_Calibration.SeriesFormats(lstSeries.SelectedIndex))
    End Sub

    Private Sub btnAddSeries_Click(sender As Object, e As EventArgs) Handles btnAddSeries.Click, mnuListAdd.Click
        Dim f As New clsSeriesFormat
        _Calibration.SeriesFormats.Add(f)
        lstSeries.Items.Add(FormatName(f))
        ' Selecting the new entry shows it in the property grid.
        lstSeries.SelectedIndex = lstSeries.Items.Count - 1
    End Sub

    Private Sub btnDeleteSeries_Click(sender As Object, e As EventArgs) Handles btnDeleteSeries.Click, mnuListDelete.Click
        Dim i As Integer = lstSeries.SelectedIndex
        If i = -1 Then Return
        _Calibration.SeriesFormats.RemoveAt(i)
        lstSeries.Items.RemoveAt(i)
        ' Selects the entry that took the deleted one's place, or the new last one. Deleting the
        ' only entry gives -1, which clears the grid.
        lstSeries.SelectedIndex = Math.Min(i, lstSeries.Items.Count - 1)
    End Sub

    Private Sub mnuListDeleteAll_Click(sender As Object, e As EventArgs) Handles mnuListDeleteAll.Click
        _Calibration.SeriesFormats.Clear()
        lstSeries.Items.Clear()
        pgFormat.SelectedObject = Nothing
    End Sub

    Private Sub lstGroup_SelectedIndexChanged(sender As Object, e As EventArgs) Handles lstGroup.SelectedIndexChanged
        ' Indices match SeriesGroups in the same way as the series list matches SeriesFormats.
        pgGroup.SelectedObject = If(lstGroup.SelectedIndex = -1, Nothing, _Calibration.SeriesGroups(lstGroup.SelectedIndex))
    End Sub

    Private Sub pgGroup_PropertyValueChanged(s As Object, e As PropertyValueChangedEventArgs) Handles pgGroup.PropertyValueChanged
        If lstGroup.SelectedIndex <> -1 Then lstGroup.Items(lstGroup.SelectedIndex) = _Calibration.SeriesGroups(lstGroup.SelectedIndex).GroupName
    End Sub

    Private Sub btnAddGroup_Click(sender As Object, e As EventArgs) Handles btnAddGroup.Click
        Dim g As New clsSeriesGroup("New Group")
        _Calibration.SeriesGroups.Add(g)
        lstGroup.Items.Add(g.GroupName)
        lstGroup.SelectedIndex = lstGroup.Items.Count - 1
    End Sub

    Private Sub btnDeleteGroup_Click(sender As Object, e As EventArgs) Handles btnDeleteGroup.Click
        Dim i As Integer = lstGroup.SelectedIndex
        If i = -1 Then Return
        _Calibration.SeriesGroups.RemoveAt(i)
        lstGroup.Items.RemoveAt(i)
        ' Selects the next group, or -1 once the list is empty.
        lstGroup.SelectedIndex = Math.Min(i, lstGroup.Items.Count - 1)
    End Sub

    ''' <summary>
    ''' One group per aggregate station, matching that station and every parameter.
    ''' </summary>
    Private Sub lnkBuildGroups_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lnkBuildGroups.LinkClicked
        ' All existing groups are discarded before the new ones are built.
        _Calibration.SeriesGroups.Clear()
        lstGroup.Items.Clear()
        For Each s As String In _Calibration.StationIDs
            _Calibration.SeriesGroups.Add(New clsSeriesGroup(s, s, ""))
            lstGroup.Items.Add(s)
        Next
    End Sub

#End Region

End Class
