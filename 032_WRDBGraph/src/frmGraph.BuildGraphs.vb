' Builds graph tabs in bulk from a data table: the user picks stations, PCodes, a graph type and
' axis options, and the code adds one or more tabs of series per selection. The remaining handlers
' manage the properties panel, the axis property grid, series removal and toolbar customizing. The
' build handler counts the series to add, warns, then walks calibration groups, PCodes and
' stations in the same nested order for counting and for building. For calibration builds it also
' fills the shared "Calibration" layout with a 2x2 page per station and PCode. SetAxisProperties
' and the private _Axis field keep the axis being edited in the property grid.
Imports WRDB.Table
Imports ZedGraph
Imports WRDB.Controls
Imports WRDB.Probability
Imports WRDB.Excel
Imports WRDB.Axis
Imports WRDB.IniFile
Imports WRDB.Word
Imports WRDB.Series
Imports WRDB.SeriesGroup

Partial Public Class frmGraph
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Shared handler for the four build modes, told apart by comparing sender with the menu and
    ''' toolbar items. Single puts every series into one new tab. MultiP adds a tab per PCode.
    ''' MultiSP adds a tab per station and PCode. Calib does the same, and each combination also
    ''' gets a probability tab and a scatter tab.
    ''' </summary>
    Private Sub mnuToolsBuild_Click(ByVal sender As Object, ByVal e As EventArgs) _
    Handles mnuToolsBuildMultiSP.Click, mnuToolsBuildMultiP.Click, mnuToolsBuildSingle.Click, mnuToolsBuildCalib.Click, _
        tbBuildSingle.Click, tbBuildMultiSP.Click, tbBuildMultiP.Click, tbBuildCalib.Click
        Try
            ' The flag is True only for calibration builds; when no table comes back the handler
            ' exits, though the Finally block still runs.
            Dim T As clsTable = GetTable(sender Is mnuToolsBuildCalib Or sender Is tbBuildCalib)
            If T Is Nothing Then Return

            WriteProgress(GraphForm, "Getting lists of stations and pcodes...")
            Dim CalibGroups As New List(Of clsSeriesGroup)
            ' Calibration tables with series groups build one pass per group; otherwise one group
            ' is added whose station and parameter filters are empty, so every station and PCode
            ' passes the filter tests below.
            If T.TableType = clsTable.enumTableType.Calibration AndAlso T.Calibration.SeriesGroups.Count > 0 Then
                CalibGroups.AddRange(T.Calibration.SeriesGroups.ToArray)
            Else
                CalibGroups.Add(New clsSeriesGroup("GARVOVEL GROUP", "", ""))
            End If

            Dim Stations As New List(Of String)
            Stations.AddRange(T.GetStationListFormatted(""))
            Dim PCodes As New List(Of String)
            PCodes.AddRange(T.GetPCodeList(""))

            ' Default graph settings file in the user's application data folder; new tabs are
            ' created and styled from it.
            Dim DefaultINI As String = My.Computer.FileSystem.SpecialDirectories.CurrentUserApplicationData & "\" & "Default.graph"
            Dim DefaultIniFile As New clsIniFile(DefaultINI, True)

            Dim fSTA As New frmSelectStaPCode
            ' For calibration tables with groups, the parameter checklist and its All/None buttons
            ' are disabled, so every PCode checked below stays checked.
            If T.TableType = clsTable.enumTableType.Calibration AndAlso T.Calibration.SeriesGroups.Count > 0 Then
                fSTA.lblCalibration.Visible = True
                fSTA.chkParameter.Enabled = False
                fSTA.btnParmAll.Enabled = False
                fSTA.btnParmNone.Enabled = False
            End If

            With fSTA.chkStation
                .Items.AddRange(Stations.ToArray)
                For I As Integer = 0 To .Items.Count - 1
                    .SetItemChecked(I, True)
                Next
            End With

            With fSTA.chkParameter
                .Items.AddRange(PCodes.ToArray)
                For I As Integer = 0 To .Items.Count - 1
                    .SetItemChecked(I, True)
                Next
            End With

            Dim AddTitle As Boolean
            Dim AddStats As Boolean
            Dim AddLimits As Boolean
            Dim AddYAxisPCode As Boolean
            Dim AddYAxisName As Boolean
            Dim AddYAxisUnits As Boolean
            Dim YSetMin As Boolean
            Dim YSetMax As Boolean
            Dim strTitle As String
            Dim strYMin As String
            Dim strYMax As String
            Dim GraphType As enumGraphType

            ' On OK the checked items and all option values are copied out before the dialog is
            ' disposed; on Cancel it is disposed and nothing is built.
            If fSTA.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                Stations.Clear()
                For Each Item As String In fSTA.chkStation.CheckedItems
                    Stations.Add(Item)
                Next

                PCodes.Clear()
                For Each Item As String In fSTA.chkParameter.CheckedItems
                    PCodes.Add(Item)
                Next

                AddTitle = fSTA.chkTitle.Checked
                AddStats = fSTA.chkStats.Checked
                AddLimits = fSTA.chkPCodeLimits.Checked
                AddYAxisPCode = fSTA.chkYAxisPCode.Checked
                AddYAxisName = fSTA.chkYAxisName.Checked
                AddYAxisUnits = fSTA.chkYAxisUnits.Checked
                YSetMin = fSTA.chkYMin.Checked
                YSetMax = fSTA.chkYMax.Checked
                strTitle = fSTA.txtTitle.Text
                strYMin = fSTA.txtYMin.Text
                strYMax = fSTA.txtYMax.Text
                ' The combo index is cast straight to enumGraphType, so the combo's item order
                ' must match the enum's order.
                GraphType = CType(fSTA.cboGraphType.SelectedIndex, enumGraphType)
                fSTA.Dispose()
            Else
                fSTA.Dispose()
                Return
            End If
            fSTA = Nothing

            ' Counting pass that applies the same group filters as the build loop, so the warning
            ' and progress total match the work done. Example: 3 stations and 2 PCodes with the
            ' default group gives 6.
            Dim lngSeries As Integer
            For Each CalibGroup As clsSeriesGroup In CalibGroups
                For Each strPCode As String In PCodes
                    For Each strSta As String In Stations
                        ' Items are split on " - " and only the first piece is used as the ID, for
                        ' both the filter test and the series lookup.
                        Dim strSta1 As String = StringSplit(strSta, " - ", False, True)(0)
                        Dim strPCode1 As String = StringSplit(strPCode, " - ", False, True)(0)
                        ' Like uses VB wildcard patterns, so a filter such as "ST*" matches
                        ' "ST01"; an empty filter matches everything.
                        If String.IsNullOrEmpty(CalibGroup.StationFilter) OrElse strSta1 Like CalibGroup.StationFilter Then
                            If String.IsNullOrEmpty(CalibGroup.ParameterFilter) OrElse strPCode1 Like CalibGroup.ParameterFilter Then
                                lngSeries += 1
                            End If
                        End If
                    Next
                Next
            Next

            If sender Is mnuToolsBuildCalib Or sender Is tbBuildCalib Then
                ' A calibration build makes three tabs per combination (time series, probability,
                ' scatter), and progress is advanced three times for each, so 6 combinations count
                ' as 18.
                lngSeries *= 3
            End If
            WriteProgress(GraphForm)

            ' In expert mode no confirmation is asked; Cancel exits before any tab is added.
            If ExpertMode = False AndAlso WarningMsg("You are about to add {0} series to one or more tabs; do you want to continue?", lngSeries) = Windows.Forms.DialogResult.Cancel Then Return

            If sender Is mnuToolsBuildSingle Or sender Is tbBuildSingle Then AddGraphTab(DefaultIniFile)
            Dim lngProgress As Integer
            ' Cleared before the build; it is checked after each combination so the build can stop
            ' part way.
            _IsBuildCancelled = False

            ' The tab control is hidden while tabs are added, and the Finally block shows it
            ' again.
            TabGraph.Visible = False
            Dim LayoutCalib As clsLayout = Nothing
            If sender Is mnuToolsBuildCalib Or sender Is tbBuildCalib Then
                ' Either way the "Calibration" layout exists afterwards and is fetched by key; its
                ' pages are cleared, so a new calibration build replaces any earlier pages.
                If Layouts.TryGetValue("Calibration", LayoutCalib) = False Then
                    Layouts.Add("Calibration", New clsLayout("Calibration"))
                End If

                LayoutCalib = Layouts("Calibration")
                With LayoutCalib
                    .PageContents.Clear()
                    .NumCols = 2
                    .NumRows = 2
                    .Landscape = False
                    .DrawBorders = True
                    .AutoAssign = False
                End With
            End If

            Dim NoStatsOrSims As Boolean = False
            WriteProgress(Me, "Building graphs...")
            For Each CalibGroup As clsSeriesGroup In CalibGroups
                ' With several groups, MultiSP and Calib builds make one tab per group, and the
                ' per-station tab creation below is skipped.
                If CalibGroups.Count > 1 Then
                    If sender Is mnuToolsBuildMultiSP OrElse sender Is mnuToolsBuildCalib OrElse sender Is tbBuildMultiSP OrElse sender Is tbBuildCalib Then AddGraphTab(DefaultIniFile)
                End If

                For Each strPCode As String In PCodes
                    If CalibGroups.Count = 1 AndAlso (sender Is mnuToolsBuildMultiP OrElse sender Is tbBuildMultiP) Then
                        AddGraphTab(DefaultIniFile)
                    End If

                    For Each strStation As String In Stations
                        If CalibGroups.Count = 1 AndAlso (sender Is mnuToolsBuildMultiSP OrElse sender Is mnuToolsBuildCalib OrElse sender Is tbBuildMultiSP OrElse sender Is tbBuildCalib) Then AddGraphTab(DefaultIniFile)
                        Dim strSta As String = StringSplit(strStation, " - ", False, True)(0)
                        Dim strPCode1 As String = StringSplit(strPCode, " - ", False, True)(0)

                        If String.IsNullOrEmpty(CalibGroup.StationFilter) OrElse strSta Like CalibGroup.StationFilter Then
                            If String.IsNullOrEmpty(CalibGroup.ParameterFilter) OrElse strPCode1 Like CalibGroup.ParameterFilter Then
                                Dim Info As New clsPaneContents

                                ' Works on the newest tab, or on the single tab for Single builds.
                                With ActiveGraphTab()
                                    .GraphType = GraphType
                                    .Reset()
                                    Dim strStartDate As String = ""
                                    Dim dateStart As Date = Nothing
                                    ' Depth and histogram graphs need the dates for the station
                                    ' and PCode; the list is ";"-joined and its first entry
                                    ' becomes the start date.
                                    Select Case .GraphType
                                        Case enumGraphType.Depth, enumGraphType.Histogram
                                            strStartDate = ListToString(T.GetDateList(strSta, strPCode1))
                                    End Select
                                    If strStartDate <> "" Then dateStart = CDate(strStartDate.Split(";")(0))
                                    ' The argument after the Y-axis index is True only for Single
                                    ' builds.
                                    .AddSeries(T, strSta, strPCode1, dateStart, enumTimeWindow.All, enumAggregationPeriod.None, strSta, strPCode1, strStartDate, clsSeries.enumYAxis.Left, clsSeries.enumYAxisIndex.Axis_1, sender Is mnuToolsBuildSingle Or sender Is tbBuildSingle, Nothing, "", "", False)
                                    If sender Is mnuToolsBuildMultiP Or sender Is tbBuildMultiP Then
                                        .Name = strPCode1
                                    ElseIf sender Is mnuToolsBuildMultiSP Or sender Is mnuToolsBuildCalib Or sender Is tbBuildMultiSP Or sender Is tbBuildCalib Then
                                        .Name = strPCode1 & " at " & strSta
                                    End If

                                    ' Looks up name and units for each series' PCode to build the
                                    ' axis title. For calibration tables the PCode is mapped to
                                    ' its source PCode and looked up in the measured table. Series
                                    ' without support info are skipped and their axes keep the
                                    ' defaults.
                                    For Each Ser As clsSeries In .Series
                                        Dim SourcePCode As String = ""
                                        Dim PCodeInfo As clsTable.structPCodeSupport
                                        If Not Ser.Table Is Nothing AndAlso Ser.Table.TableType = clsTable.enumTableType.Calibration Then
                                            SourcePCode = Ser.Table.Calibration.GetSourcePCode(Ser.StationID, Ser.PCode)
                                            If Ser.Table.Calibration.tblMeasured.PCodeSupport.ContainsKey(SourcePCode) = False Then
                                                Continue For
                                            Else
                                                PCodeInfo = Ser.Table.Calibration.tblMeasured.PCodeSupport(SourcePCode)
                                            End If
                                        Else
                                            SourcePCode = Ser.PCode
                                            If Ser.Table Is Nothing OrElse Ser.Table.PCodeSupport.ContainsKey(SourcePCode) = False Then
                                                Continue For
                                            Else
                                                PCodeInfo = Ser.Table.PCodeSupport(SourcePCode)
                                            End If
                                        End If

                                        ' Title is assembled from the chosen parts. Example: PCode
                                        ' "DO", name "Dissolved Oxygen", units "mg/L" with all
                                        ' options gives "DO: Dissolved Oxygen (mg/L)"; units alone
                                        ' give "mg/L".
                                        Dim strYTitle As String = ""
                                        If AddYAxisPCode Then
                                            strYTitle = SourcePCode
                                        End If
                                        If AddYAxisName AndAlso PCodeInfo.Name.Trim <> "" Then
                                            strYTitle = strYTitle & IIf(strYTitle = "", "", ": ") & PCodeInfo.Name.Trim
                                        End If
                                        If AddYAxisUnits AndAlso PCodeInfo.Units.Trim <> "" Then
                                            strYTitle = strYTitle & IIf(strYTitle = "", PCodeInfo.Units.Trim, " (" & PCodeInfo.Units.Trim & ")")
                                        End If

                                        ' Scatter graphs run twice so both Y (I = 1) and X (I = 2)
                                        ' receive the title and limits; depth and histogram put
                                        ' the values on the X axis.
                                        For I As Integer = 1 To IIf(GraphType = enumGraphType.Scatter, 2, 1)
                                            Dim IsXAxis As Boolean = False
                                            Select Case GraphType
                                                Case enumGraphType.Depth, enumGraphType.Histogram
                                                    IsXAxis = True
                                                Case enumGraphType.Scatter
                                                    If I = 2 Then
                                                        IsXAxis = True
                                                    Else
                                                        IsXAxis = False
                                                    End If
                                                Case Else
                                                    IsXAxis = False
                                            End Select

                                            ' X axes use index 0 and Y axes the series' own axis
                                            ' index. The clsAxis object is not kept, so only the
                                            ' settings its setters apply to the graph remain.
                                            With New clsAxis(ActiveGraphTab.Zed, IIf(IsXAxis, clsAxis.enumAxis.XAxis, clsAxis.enumAxis.YAxis), IIf(IsXAxis, 0, Ser.YAxisIndex), ActiveGraphTab.GraphOptions.FontScaleFactor)
                                                .Title = strYTitle
                                                .AutoTitle = False
                                                ' Auto-scaling stays on for each end unless the user
                                                ' asked for a fixed limit there; a non-numeric entry
                                                ' leaves that end unset even with auto-scaling off.
                                                .AutoScaleMin = YSetMin = False
                                                .AutoScaleMax = YSetMax = False
                                                If YSetMin And IsNumeric(strYMin) Then .Min = Val(strYMin)
                                                If YSetMax And IsNumeric(strYMax) Then .Max = Val(strYMax)
                                            End With
                                        Next
                                    Next
                                    ' Zooming to extents only when no limit was fixed keeps user
                                    ' limits from being overwritten; otherwise the axes are just
                                    ' recalculated.
                                    If YSetMin = False And YSetMax = False Then
                                        .ZoomExtents(Nothing, Nothing)
                                    Else
                                        .Zed.AxisChange()
                                    End If

                                    ' Calibration graphs have the X axis pinned to the
                                    ' calibration's date range, converted to OLE automation dates,
                                    ' the form ZedGraph date axes use.
                                    If T.TableType = clsTable.enumTableType.Calibration Then
                                        With New clsAxis(ActiveGraphTab.Zed, clsAxis.enumAxis.XAxis, 0, ActiveGraphTab.GraphOptions.FontScaleFactor)
                                            .Min = T.Calibration.MinDate.ToOADate
                                            .Max = T.Calibration.MaxDate.ToOADate
                                        End With
                                        .Zed.AxisChange()
                                    End If

                                    ' Top-left cell of the calibration page holds the time-series
                                    ' tab.
                                    If sender Is mnuToolsBuildCalib Or sender Is tbBuildCalib Then Info(0, 0) = ActiveGraphTab.Name
                                End With

                                lngProgress += 1
                                WriteProgress(GraphForm, lngProgress, lngSeries, "Adding series for {0} at {1} (click status bar to cancel)...", strPCode, strSta)

                                If sender Is mnuToolsBuildCalib Or sender Is tbBuildCalib Then
                                    'Build probability graph
                                    Dim ProbTimeWindow As enumTimeWindow = enumTimeWindow.All
                                    ' Maps the calibration's time aggregation to the window used
                                    ' for the probability and scatter series; any other value
                                    ' keeps All.
                                    Select Case T.Calibration.TimeAggregation
                                        Case clsCalibration.enumTimeAgg.None : ProbTimeWindow = enumTimeWindow.All
                                        Case clsCalibration.enumTimeAgg.Hour : ProbTimeWindow = enumTimeWindow._1_Hour
                                        Case clsCalibration.enumTimeAgg.Day : ProbTimeWindow = enumTimeWindow._1_Day
                                        Case clsCalibration.enumTimeAgg.Week : ProbTimeWindow = enumTimeWindow._1_Week
                                        Case clsCalibration.enumTimeAgg.Month : ProbTimeWindow = enumTimeWindow._1_Month
                                    End Select
                                    With LayoutCalib
                                        ' The With on LayoutCalib only matters for PageContents at
                                        ' the end; this adds the probability tab.
                                        AddGraphTab(DefaultIniFile)
                                        lngProgress += 1
                                        WriteProgress(GraphForm, lngProgress, lngSeries, "Adding probability series for {0} at {1} (click status bar to cancel)...", strPCode, strSta)
                                        With ActiveGraphTab()
                                            .Name = String.Format("Prob {0} at {1}", strPCode1, strSta)
                                            .GraphType = enumGraphType.Probability
                                            .AddSeries(T, strSta, strPCode1, Nothing, ProbTimeWindow, enumAggregationPeriod.None, strSta, strPCode1, "", clsSeries.enumYAxis.Left, clsSeries.enumYAxisIndex.Axis_1, True, Nothing, "", "", False)
                                            ' Reset and the default settings are applied after the
                                            ' series are added, then the title and axes are
                                            ' refreshed; zooming to extents happens only when
                                            ' exactly one series was added.
                                            .Reset()
                                            LoadSettings(DefaultIniFile)
                                            .SetGraphTitle()
                                            .Zed.AxisChange()
                                            .Zed.Refresh()
                                            If .Series.Count = 1 Then ActiveGraphTab.ZoomExtents(Nothing, Nothing)
                                            Info(1, 0) = .Name
                                        End With

                                        'Build scatter graph
                                        AddGraphTab(DefaultIniFile)
                                        lngProgress += 1
                                        WriteProgress(GraphForm, lngProgress, lngSeries, "Adding scatter series for {0} at {1} (click status bar to cancel)...", strPCode, strSta)
                                        With ActiveGraphTab()
                                            .Name = String.Format("Scatter {0} at {1}", strPCode1, strSta)
                                            .GraphType = enumGraphType.Scatter
                                            .AnimationInfo.TimeWindow = ProbTimeWindow
                                            .AddSeries(T, strSta, strPCode1, Nothing, ProbTimeWindow, enumAggregationPeriod.None, strSta, strPCode1, "", clsSeries.enumYAxis.Left, clsSeries.enumYAxisIndex.Axis_1, True, Nothing, "", "", False)

                                            ' Fits are added only when the scatter series exists;
                                            ' both copy the data curve's visibility and axis
                                            ' assignment so they are drawn against the same axes.
                                            If .Series.Count > 0 Then
                                                Dim Ser As clsSeries = .Series(0)

                                                'First add the 1:1 line
                                                Dim NewFit As New ZedGraph.LineItem(Ser.Label, New ZedGraph.PointPairList, Color.Fuchsia, SymbolType.None, 1.0F)
                                                Dim NewFitInfo As String = ""
                                                With NewFit
                                                    .IsVisible = Ser.ZedCurve.IsVisible
                                                    .IsX2Axis = Ser.ZedCurve.IsX2Axis
                                                    .IsY2Axis = Ser.ZedCurve.IsY2Axis
                                                    .YAxisIndex = Ser.ZedCurve.YAxisIndex
                                                End With
                                                ' Fills the fit curve's points and its info text
                                                ' from the data curve.
                                                frmSeries.ComputeScatterFit(enumCurveFit.OneToOne, Ser.ZedCurve, NewFit, NewFitInfo)
                                                NewFit.Label.Text &= " - 1:1 Line"
                                                .AddSeries(Ser, NewFit, NewFitInfo, False)
                                                NewFit.Line.Color = Color.Blue

                                                'Second add the linear fit
                                                NewFit = New LineItem(Ser.Label, New PointPairList, Color.Blue, SymbolType.None, 1.0F)
                                                NewFitInfo = ""
                                                With NewFit
                                                    .IsVisible = Ser.ZedCurve.IsVisible
                                                    .IsX2Axis = Ser.ZedCurve.IsX2Axis
                                                    .IsY2Axis = Ser.ZedCurve.IsY2Axis
                                                    .YAxisIndex = Ser.ZedCurve.YAxisIndex
                                                End With
                                                frmSeries.ComputeScatterFit(enumCurveFit.Linear, Ser.ZedCurve, NewFit, NewFitInfo)
                                                NewFit.Label.Text &= " - Linear Fit"
                                                .AddSeries(Ser, NewFit, NewFitInfo, False)
                                                NewFit.Line.Color = Ser.SymbolFillColor
                                            End If

                                            .Reset()
                                            LoadSettings(DefaultIniFile)
                                            .SetGraphTitle()
                                            .Zed.AxisChange()
                                            .Zed.Refresh()
                                            If .Series.Count = 1 Then ActiveGraphTab.ZoomExtents(Nothing, Nothing)
                                            ' Bottom-right cell holds the scatter tab and
                                            ' bottom-left the probability tab.
                                            Info(1, 1) = .Name
                                        End With

                                        ' Top-right cell holds the calibration description for
                                        ' this station and PCode under the "Default" name.
                                        Info(0, 1) = clsCalibration.GetCalibrationString(T.Calibration.Name, "Default", strSta, strPCode1)
                                        .PageContents.Add(Info)
                                    End With
                                End If

                                ' Cancel exits mid-build; tabs made so far stay, and the Finally
                                ' block restores the form.
                                If _IsBuildCancelled Then Return
                            End If
                        End If
                    Next
                Next
                ' After each group, the currently selected tab is removed if it ended up with no
                ' series.
                If ActiveGraphTab.Series.Count = 0 Then
                    TabGraph.TabPages.Remove(TabGraph.SelectedTab)
                End If
            Next

            If NoStatsOrSims Then
                WarningMsg("One or more series from a calibration dataset were not plotted because either the measured or simulated data were missing.")
            End If

            WriteProgress(GraphForm, "Annotating graphs...")
            ' Annotations run once all tabs are built, by clicking the menu items so their
            ' existing handlers do the work.
            If AddTitle Then
                AnnotateTitles(strTitle)
            End If
            If AddStats Then
                mnuToolsAnnotateStats.PerformClick()
            End If
            If AddLimits Then
                mnuToolsAnnotateLimits.PerformClick()
            End If
        Catch ex As Exception
            ErrorMsg("", ex)
        Finally
            ' Runs on every exit, including early Returns: clears progress, refreshes the tab list
            ' and menus, marks the document modified and shows the tabs again.
            WriteProgress(GraphForm)
            UpdateTabDropdown()
            EnableMenus()
            _IsModified = True
            TabGraph.Visible = True
        End Try
    End Sub

    Private Sub mnuViewProperties_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuViewProperties.Click
        ' Shows or hides the properties panel; the splitter handler keeps the menu check in sync.
        splitMain.ToggleState()
    End Sub

    Private Sub splitMain_SplitterMoved(ByVal sender As Object, ByVal e As SplitterEventArgs) Handles splitMain.SplitterMoved
        mnuViewProperties.Checked = Not splitMain.IsCollapsed
    End Sub

    ''' <summary>
    ''' X and X2 (indexes 0 and 1) offer one axis index, Y and Y2 (2 and 3) offer five. Clearing the
    ''' items resets the selection, so setting index 0 raises SelectedIndexChanged and loads the
    ''' axis into the grid.
    ''' </summary>
    Private Sub cboAxis_SelectionChangeCommitted(ByVal sender As Object, ByVal e As EventArgs) Handles cboAxis.SelectionChangeCommitted
        Try
            With cboAxisIndex
                .Items.Clear()
                Select Case cboAxis.SelectedIndex
                    Case 0, 1
                        .Items.Add("1")
                        clsGraphTab.CurrentAxisType = enumAxisType.XAxis
                    Case 2, 3
                        .Items.AddRange(New String() {"1", "2", "3", "4", "5"})
                        clsGraphTab.CurrentAxisType = enumAxisType.YAxis
                End Select
                .SelectedIndex = 0
            End With
        Catch ex As Exception
            ErrorMsg("", ex)
        End Try
    End Sub

    Private Sub cboAxisIndex_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cboAxisIndex.SelectedIndexChanged
        SetAxisProperties()
    End Sub

    ''' <summary>
    ''' Maps the axis combo to the ZedGraph axis and wraps it, with the chosen index, for the
    ''' property grid, so edits in the grid act on the active tab's graph.
    ''' </summary>
    Friend Sub SetAxisProperties()
        Dim Axis As clsAxis.enumAxis
        Try
            Select Case cboAxis.SelectedIndex
                Case 0
                    Axis = clsAxis.enumAxis.XAxis
                    clsGraphTab.CurrentAxisType = enumAxisType.XAxis
                Case 1
                    Axis = clsAxis.enumAxis.X2Axis
                    clsGraphTab.CurrentAxisType = enumAxisType.XAxis
                Case 2
                    Axis = clsAxis.enumAxis.YAxis
                    clsGraphTab.CurrentAxisType = enumAxisType.YAxis
                Case 3
                    Axis = clsAxis.enumAxis.Y2Axis
                    clsGraphTab.CurrentAxisType = enumAxisType.YAxis
            End Select
            _Axis = New clsAxis(ActiveGraphTab.Zed, Axis, cboAxisIndex.SelectedIndex, ActiveGraphTab.GraphOptions.FontScaleFactor)
            pgAxes.SelectedObject = _Axis
            ActiveGraphTab.Zed.AxisChange()
        Catch ex As Exception
            ErrorMsg("", ex)
        End Try
    End Sub

    ''' <summary>
    ''' Axis object currently shown in the pgAxes property grid, replaced on each call to
    ''' SetAxisProperties.
    ''' </summary>
    Private _Axis As clsAxis

    ''' <summary>
    ''' Forwards to the Manage menu handler.
    ''' </summary>
    Private Sub btnManage_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnManage.Click
        mnuToolsManage.PerformClick()
    End Sub

    ''' <summary>
    ''' The list box index must match the position in G.Series. With nothing selected the index is
    ''' -1 and the lookup throws, which is reported by ErrorMsg. The curve is removed from the graph
    ''' first, then the series, before the title, Y axes and drawing are refreshed.
    ''' </summary>
    Private Sub btnRemove_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnRemove.Click
        Try
            Dim G As clsGraphTab = ActiveGraphTab()
            Dim Ser As clsSeries = G.Series(lstSeries.SelectedIndex)
            Ser.RemoveZedCurve()
            G.Series.Remove(Ser)
            G.SetGraphTitle()
            G.ResetYAxes()
            G.Zed.AxisChange()
            G.Zed.Refresh()

            FillSeriesList()
        Catch ex As Exception
            ErrorMsg("", ex)
        End Try
    End Sub

    ''' <summary>
    ''' After the toolbar dialog closes, the graph menus are enabled again to match the changed
    ''' toolbar.
    ''' </summary>
    Private Sub mnuCustomize_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuCustomize.Click
        With New frmToolbar(tbMain)
            .ShowDialog(Me)
            .Dispose()
        End With

        EnableGraphMenus()
    End Sub

End Class
