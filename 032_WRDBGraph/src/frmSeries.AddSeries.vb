' Adds data series to the active graph tab from the selected open table and from the station,
' branch and parameter code selections, then mirrors each new series as a row of the series grid.
' AddSeries is the entry point for both add buttons. For a profile graph with the first branch
' entry selected, it steps through every other branch, reselects the same parameter codes and
' calls AddSeriesToGraph once per branch; otherwise it calls AddSeriesToGraph once.
' AddSeriesToGraph hands each station and parameter pair to the tab's AddSeries and calls
' AddSeriesToGrid for each series accepted. The other handlers show the build and calculation
' menus, close the form, or close a table, removing its series and rebuilding the lists and grid.
Imports System.Text
Imports WRDB.Controls

Partial Public Class frmSeries
    Inherits System.Windows.Forms.Form

#Region "Private Data"

#End Region

#Region "Grid Data"

#End Region

#Region "Methods"

    ''' <summary>
    ''' IsLeftAxis picks the left or right Y axis for every new series, and AutoYAxisIndex is passed
    ''' through to the tab's AddSeries together with Axis_1. Nothing happens when no file is
    ''' selected. The Finally block restores visibility, button states, cursor and progress on every
    ''' exit, including the early Exit Sub statements and exceptions.
    ''' </summary>
    Private Sub AddSeriesToGraph(ByVal IsLeftAxis As Boolean, ByVal AutoYAxisIndex As Boolean)
        Try
            If lstFiles.SelectedIndex = -1 Then Exit Sub

            With ActiveGraphTab()
                ' The graph and grid stay hidden while series are added; the Finally block shows
                ' them again.
                .Zed.Visible = False

                dgSeries.Visible = False

                Dim StationList As String = ""
                Dim PCodeList As String = ""
                For j As Integer = 0 To lstPCodes.Items.Count - 1
                    ' Every item in the parameter code list is joined, whether selected or not, so
                    ' items "A" and "B" give "A;B"; this full list travels with each series.
                    PCodeList &= IIf(PCodeList = "", "", ";") & lstPCodes.Items(j)
                Next
                Dim SDate As Date = Nothing
                Dim SDateList As String = ""

                ' BMD and BMD2 tables force the tab's animation time window to BMD before it is
                ' copied into TimeWindow, so every series from this call gets that window.
                If OpenTables(lstFiles.SelectedIndex).TableType = clsTable.enumTableType.BMD Or
                        OpenTables(lstFiles.SelectedIndex).TableType = clsTable.enumTableType.BMD2 Then
                    .AnimationInfo.TimeWindow = enumTimeWindow.BMD
                End If
                Dim TimeWindow As enumTimeWindow = .AnimationInfo.TimeWindow
                Dim TimePeriod As enumAggregationPeriod = .AnimationInfo.AggregationPeriod

                If .GraphType = enumGraphType.Profile Then
                    With cboBranch
                        Dim s As New StringBuilder
                        ' Index 0 of the branch combo is skipped and items 1 onward are joined, so
                        ' items (first, "A", "B") give "A;B". AddSeries treats index 0 as the
                        ' all-branches choice.
                        For j As Integer = 1 To cboBranch.Items.Count - 1
                            s.Append(IIf(j = 1, "", ";") & cboBranch.Items(j))
                        Next

                        StationList = s.ToString
                    End With

                    For j As Integer = 0 To lstPCodes.SelectedItems.Count - 1
                        With OpenTables(lstFiles.SelectedIndex)
                            ' Dates come from the stations formatted for the selected branch with
                            ' an empty parameter code; the first entry becomes SDate, and an empty
                            ' list leaves SDate at its previous value, Nothing on the first pass.
                            SDateList = ListToString(.GetDateList(.GetStationListFormatted(cboBranch.Text).ToArray, ""))
                            If SDateList <> "" Then SDate = CDate(SDateList.Split(";"c)(0))
                        End With
                        ' Each selected parameter code becomes one series on the current branch;
                        ' when AddSeries returns True the new series is the last one in the tab's
                        ' Series.
                        If .AddSeries(OpenTables(lstFiles.SelectedIndex), cboBranch.Text,
                             lstPCodes.SelectedItems(j), SDate, TimeWindow, TimePeriod,
                             StationList, PCodeList, SDateList,
                             IIf(IsLeftAxis, clsSeries.enumYAxis.Left, clsSeries.enumYAxis.Right),
                             clsSeries.enumYAxisIndex.Axis_1, AutoYAxisIndex, Nothing, "", "", False) Then
                            AddSeriesToGrid(.Series(ActiveGraphTab.Series.Count - 1))
                            Cursor = Cursors.WaitCursor
                            ' Progress runs from j to the selected count minus one, so three
                            ' selected codes report 0, 1 and 2 of 2.
                            WriteProgress(Owner, j, lstPCodes.SelectedItems.Count - 1, "Adding series...")
                        End If

                        ' IsClosing is set by btnClose_Click; checking it after each series stops
                        ' the loop once the form is closing, and Finally still runs.
                        If IsClosing Then Exit Sub
                    Next
                Else
                    With lstStations
                        Dim s As New StringBuilder
                        For j As Integer = 0 To lstStations.Items.Count - 1
                            ' Station items read as "ID - description", and only the part before "
                            ' - " is kept, so "S01 - Upper" gives "S01".
                            s.Append(IIf(j = 0, "", ";") &
                                     StringSplit(lstStations.Items(j), " - ", True, False)(0))
                        Next
                        StationList = s.ToString
                    End With

                    Dim iProgress As Integer = 0
                    ' The total is stations times codes, for example 2 × 3 = 6; iProgress counts
                    ' only series that AddSeries accepts, so it can finish below the total.
                    Dim iTotal As Integer = lstStations.SelectedItems.Count * lstPCodes.SelectedItems.Count
                    For i As Integer = 0 To lstStations.SelectedItems.Count - 1
                        For j As Integer = 0 To lstPCodes.SelectedItems.Count - 1
                            Dim stat As String = StringSplit(lstStations.SelectedItems(i), " - ", True, False)(0)
                            Dim pcode As String = lstPCodes.SelectedItems(j)

                            ' Only these graph types fetch a date list for each station and code;
                            ' for other types SDateList keeps its last value, starting as empty,
                            ' so SDate can remain Nothing.
                            Select Case .GraphType
                                Case enumGraphType.TimeSeries, enumGraphType.Profile, enumGraphType.Width, enumGraphType.Depth
                                    SDateList = ListToString(OpenTables(lstFiles.SelectedIndex).GetDateList(stat, pcode))

                            End Select

                            If SDateList <> "" Then SDate = CDate(SDateList.Split(";"c)(0))
                            If .AddSeries(OpenTables(lstFiles.SelectedIndex), stat, pcode, SDate,
                                          TimeWindow, TimePeriod, StationList,
                                          PCodeList, SDateList,
                                          IIf(IsLeftAxis, clsSeries.enumYAxis.Left, clsSeries.enumYAxis.Right),
                                          clsSeries.enumYAxisIndex.Axis_1, AutoYAxisIndex, MoreCriteria, "", "", False) Then
                                AddSeriesToGrid(.Series(ActiveGraphTab.Series.Count - 1))
                                iProgress += 1
                                WriteProgress(Owner, iProgress, iTotal, "Adding series...")
                            End If

                            If IsClosing Then Exit Sub
                        Next
                    Next
                End If

                ' With no series on the tab there is nothing to rescale or redraw, and the Finally
                ' block still restores the form.
                If .Series.Count = 0 Then Exit Sub
                ' The most recently added series decides whether its axis is rescaled.
                Dim ser As clsSeries = .Series(.Series.Count - 1)
                ' A Y axis keeps its current scale if an earlier series already uses the same axis
                ' and index, whether that axis is on the left or the right.
                Dim bFixedYAxis As Boolean = False
                For i As Integer = 0 To .Series.Count - 2
                    If .Series(i).YAxis = ser.YAxis And .Series(i).YAxisIndex = ser.YAxisIndex Then
                        bFixedYAxis = True
                        Exit For
                    End If
                Next
                ' Only when the new series is the first on its axis and index are min and max set
                ' to automatic. YAxisIndex selects the entry in YAxisList or Y2AxisList, so
                ' AxisChange fits that axis to the data.
                If Not bFixedYAxis Then
                    If ser.YAxis = clsSeries.enumYAxis.Left Then
                        With .Zed.GraphPane.YAxisList.Item(ser.YAxisIndex).Scale
                            .MinAuto = True
                            .MaxAuto = True
                        End With
                    Else
                        With .Zed.GraphPane.Y2AxisList.Item(ser.YAxisIndex).Scale
                            .MinAuto = True
                            .MaxAuto = True
                        End With
                    End If
                End If

                .SetGraphTitle()

                ' AxisChange recomputes scales after the series and auto flags change; Refresh
                ' then redraws with them.
                .Zed.AxisChange()
                .Zed.Refresh()

                ' When the tab holds exactly one series, the view zooms to its full extent.
                If .Series.Count = 1 Then ActiveGraphTab.ZoomExtents(Nothing, Nothing)
            End With

            If dgSeries.RowCount > 0 Then
                ' The current cell moves to the station ID column of the last row, and the grid
                ' scrolls back to its leftmost column.
                dgSeries.CurrentCell = dgSeries(2, dgSeries.RowCount - 1)
                dgSeries.HorizontalScrollingOffset = 0
            End If
        Catch ex As Exception
            ErrorMsg("", ex)
        Finally
            ActiveGraphTab.Zed.Visible = True
            dgSeries.Visible = True

            EnableSeriesButtons()

            Cursor = Cursors.Default
            WriteProgress(Owner)
        End Try
    End Sub
    ''' <summary>
    ''' Appends one grid row for ser. Columns 0 and 1 hold the X station and code of a scatter
    ''' series and are blank otherwise; 2 to 4 hold station, code and date; 5 and 6 hold window and
    ''' aggregation; 7 the source; 8 to 18 display settings. It also changes ser's TimeWindow and
    ''' DateList.
    ''' </summary>
    Private Sub AddSeriesToGrid(ByVal ser As clsSeries)
        Try
            Dim Station As String = ""
            Dim PCode As String = ""
            Dim PCodeList As String = ""

            ' Only scatter series carry a separate X station and code, so on a scatter graph ser
            ' must be a clsSeriesScatter or the cast throws.
            If GraphType = enumGraphType.Scatter Then
                With CType(ser, clsSeriesScatter)
                    Station = .StationIDX
                    PCode = .PCodeX
                    PCodeList = .PCodeListX
                End With
            End If

            Dim TimeWindowList As String = ""
            ' Enum names become dropdown choices with underscores shown as spaces, so "A_B"
            ' becomes "A B"; Trim drops spaces left by leading or trailing underscores.
            For Each s As String In [Enum].GetNames(GetType(enumTimeWindow))
                TimeWindowList &= IIf(TimeWindowList = "", "", ";") & s.Replace("_", " ").Trim
            Next

            Dim AggregationPeriodList As String = ""
            For Each s As String In [Enum].GetNames(GetType(enumAggregationPeriod))
                AggregationPeriodList &= IIf(AggregationPeriodList = "", "", ";") & s.Replace("_", " ").Trim
            Next

            With ser
                dgSeries.SuspendLayout()

                ' The table type overrides the series' own time window: BMD tables get BMD and
                ' WRDBData tables get None, while other tables and series without a table keep
                ' theirs.
                If .Table IsNot Nothing AndAlso (.Table.TableType = clsTable.enumTableType.BMD Or
                        .Table.TableType = clsTable.enumTableType.BMD2) Then
                    .TimeWindow = enumTimeWindow.BMD
                ElseIf .Table IsNot Nothing AndAlso .Table.TableType = clsTable.enumTableType.WRDBData Then
                    .TimeWindow = enumTimeWindow.None
                End If

                dgSeries.RowCount += 1
                Dim r As Integer = dgSeries.Rows.Count - 1

                ' The array order matches columns 0 to 6: X stations (the series StationList), X
                ' codes, stations, codes, dates, time windows and aggregation periods.
                dgvSeries.SetCellFormatList(r,
                    New String() {.StationList, PCodeList, .StationList, .PCodeList, .DateList, TimeWindowList,
                                  AggregationPeriodList})

                dgSeries(0, r).Value = Station
                dgSeries(1, r).Value = PCode
                dgSeries(2, r).Value = .StationID
                dgSeries(3, r).Value = .PCode

                Dim SDate As String = .DateTime
                ' A date missing from the series' date list is appended so the cell value is a
                ' valid choice, so "d1;d2" with date "d3" becomes "d1;d2;d3". A Nothing list
                ' becomes ";" followed by the date, with an empty first entry.
                If .DateList Is Nothing OrElse Array.IndexOf(.DateList.Split(";"c), SDate) = -1 Then
                    .DateList &= ";" & SDate
                End If
                dgSeries(4, r).Value = SDate

                ' The enum name is shown in the same underscore-to-space form as the dropdown
                ' entries, so the value matches one of them.
                dgSeries(5, r).Value = [Enum].GetName(GetType(enumTimeWindow), .TimeWindow).Replace("_", " ").Trim
                dgSeries(6, r).Value = [Enum].GetName(GetType(enumAggregationPeriod), .AggregationPeriod).Replace("_", " ").Trim
                ' Calculated series show their label as the source; all others show the table
                ' text, so they need a Table.
                If .IsCalc Then
                    dgSeries(7, r).Value = "Calculated: " & .Label
                Else
                    dgSeries(7, r).Value = .Table.ToString
                End If
                dgSeries(8, r).Value = .Visible
                dgSeries(9, r).Value = XAxisList(.XAxis)
                dgSeries(10, r).Value = YAxisList(.YAxis)
                dgSeries(11, r).Value = IndexList(.YAxisIndex)
                dgSeries(12, r).Value = .LineColor.Name
                ' LineType and SymbolType are offset by one into StyleList and SymbolList, so
                ' LineType 0 reads element 1.
                dgSeries(13, r).Value = StyleList(.LineType + 1)
                dgSeries(14, r).Value = CStr(.LineWidth)
                dgSeries(15, r).Value = SymbolList(.SymbolType + 1)
                ' Symbol size is shown as a whole number; CInt rounds it.
                dgSeries(16, r).Value = CStr(CInt(.SymbolSize))
                dgSeries(17, r).Value = .SymbolFill

                dgSeries(18, r).Value = .Label

                ' This pairs with SuspendLayout above and applies the pending layout once for the
                ' whole row.
                dgSeries.ResumeLayout(True)
            End With

            dgSeries.CurrentCell = dgSeries(2, dgSeries.Rows.Count - 1)
        Catch ex As Exception
            ErrorMsg("", ex)
        End Try
    End Sub

#End Region

#Region "Tabset Events"

    Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddLeft.Click, btnAddRight.Click
        ' The clicked button picks the axis: left button for the left axis, right button for the
        ' right axis. AutoYAxisIndex is True only when more than one parameter code is selected.
        AddSeries(sender Is btnAddLeft, lstPCodes.SelectedIndices.Count > 1)
    End Sub
    Private Sub AddSeries(ByVal IsLeftAxis As Boolean, ByVal AutoYAxisIndex As Boolean)
        Try
            Cursor = Cursors.WaitCursor
            WriteProgress(Owner, "Adding series...")

            ' A profile graph with index 0 selected and at least one real branch adds series for
            ' every branch. The selection is saved twice: the texts reselect codes for each
            ' branch, and the indices restore the selection afterwards.
            If GraphType = enumGraphType.Profile And
                    cboBranch.SelectedIndex = 0 And cboBranch.Items.Count > 1 Then
                Dim iPCodes As List(Of Integer) = New List(Of Integer)
                Dim sPCodes As List(Of String) = New List(Of String)
                For Each i As Integer In lstPCodes.SelectedIndices
                    iPCodes.Add(i)
                    sPCodes.Add(lstPCodes.Items(i))
                Next

                For j As Integer = 1 To cboBranch.Items.Count - 1
                    ' AddSeriesToGraph reads cboBranch.Text and the selected codes, so each branch
                    ' is selected and the same codes are reselected by text before each call.
                    cboBranch.SelectedIndex = j

                    lstPCodes.SelectedIndices.Clear()
                    For Each s As String In sPCodes
                        lstPCodes.SelectedItems.Add(s)
                    Next

                    AddSeriesToGraph(IsLeftAxis, AutoYAxisIndex)
                    WriteProgress(Owner, j, cboBranch.Items.Count - 1, "Adding series...")

                    If IsClosing Then Exit Sub
                Next

                ' The all-branches entry and the original code selection are restored after the
                ' loop.
                cboBranch.SelectedIndex = 0

                lstPCodes.SelectedIndices.Clear()
                For Each i As Integer In iPCodes
                    lstPCodes.SelectedIndices.Add(i)
                Next
            Else
                AddSeriesToGraph(IsLeftAxis, AutoYAxisIndex)
            End If

            ' Profile scales are reset once, after every branch has been added.
            If GraphType = enumGraphType.Profile Then ActiveGraphTab.ResetProfileScales()

            ' Owner must be a frmGraph; its menus and animation limits are refreshed to take in
            ' the new series.
            With CType(Owner, frmGraph)
                .EnableMenus()
                .ResetAnimationLimits()
                .EnableGraphMenus()
            End With

            ' AlreadyPromptedAddScatter limits the scatter notice to its first showing.
            If GraphType = enumGraphType.Scatter And Not AlreadyPromptedAddScatter Then
                frmInfoMsg.ShowInfoMsg("New Scatter Series", "This scatter series was initially assigned the same Station ID and PCode for both the X and Y axes " &
                                       "(resulting in a one-to-one match on the scatter plot). Reselect the values for the X or Y axes in the " &
                                       "series grid below to obtain the scatter graph you desire." &
                                       "\n\nThis message will not be repeated this session.")
                AlreadyPromptedAddScatter = True
            End If
        Catch ex As Exception
            ErrorMsg("", ex)
        Finally
            dgSeries.Refresh()

            Cursor = Cursors.Default
            WriteProgress(Owner)
        End Try
    End Sub

    Private Sub btnBuild_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnBuild.Click
        With btnBuild
            ' The menu opens at the button's centre; the / division gives a Double that is
            ' converted for the location.
            mnuBuild.Show(btnBuild, .Width / 2, .Height / 2)
        End With
    End Sub

    Private Sub btnCalculate_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCalculate.Click
        Try
            With btnCalculate
                ' Every calculation item is hidden first, then the items for the graph type are
                ' shown; FlowDuration shows none of them.
                mnuCalcConst.Visible = False
                mnuCalcVariable.Visible = False
                mnuCalcMovingAvg.Visible = False
                mnuCalcDailyAvgMinMax.Visible = False
                mnuCalcSine.Visible = False

                mnuCalcSepAdd.Visible = False
                mnuCalcAdd.Visible = False
                mnuCalcSubtract.Visible = False
                mnuCalcSepAdjust.Visible = False
                mnuCalcAdjust.Visible = False
                mnuCalcDuplicate.Visible = False
                mnuCalcEdit.Visible = False

                mnuCalcScatterOneToOne.Visible = False
                mnuCalcScatterLinear.Visible = False
                mnuCalcScatterPower.Visible = False
                mnuCalcScatterExponential.Visible = False

                mnuCalcProbNormal.Visible = False
                mnuCalcProbLogNormal.Visible = False
                mnuCalcProbLogPearson.Visible = False

                Select Case GraphType
                    Case enumGraphType.TimeSeries
                        mnuCalcSepAdd.Visible = True
                        mnuCalcAdd.Visible = True
                        mnuCalcSubtract.Visible = True
                        ' Add and Subtract are visible but enabled only when the tab holds at
                        ' least two series.
                        mnuCalcAdd.Enabled = ActiveGraphTab.Series.Count >= 2
                        mnuCalcSubtract.Enabled = ActiveGraphTab.Series.Count >= 2
                        mnuCalcSepAdjust.Visible = True
                        mnuCalcAdjust.Visible = True

                        mnuCalcDuplicate.Visible = True
                        mnuCalcEdit.Visible = True

                        mnuCalcConst.Visible = True
                        mnuCalcVariable.Visible = True
                        mnuCalcDailyAvgMinMax.Visible = True
                        mnuCalcMovingAvg.Visible = True
                        mnuCalcSine.Visible = True
                    Case enumGraphType.Profile, enumGraphType.Depth, enumGraphType.Width
                        mnuCalcSepAdd.Visible = True
                        mnuCalcAdd.Visible = True
                        mnuCalcSubtract.Visible = True
                        mnuCalcAdd.Enabled = ActiveGraphTab.Series.Count >= 2
                        mnuCalcSubtract.Enabled = ActiveGraphTab.Series.Count >= 2

                        mnuCalcSepAdjust.Visible = True
                        mnuCalcAdjust.Visible = True

                        mnuCalcDuplicate.Visible = True
                        mnuCalcEdit.Visible = True

                        mnuCalcConst.Visible = True
                        mnuCalcVariable.Visible = True
                    Case enumGraphType.Scatter
                        mnuCalcScatterOneToOne.Visible = True
                        mnuCalcScatterLinear.Visible = True
                        mnuCalcScatterPower.Visible = True
                        mnuCalcScatterExponential.Visible = True
                    Case enumGraphType.Probability
                        mnuCalcProbNormal.Visible = True
                        mnuCalcProbLogNormal.Visible = True
                        mnuCalcProbLogPearson.Visible = True
                    Case enumGraphType.FlowDuration

                End Select

                mnuCalc.Show(btnCalculate, .Width / 2, .Height / 2)
            End With
        Catch ex As Exception
            ErrorMsg("", ex)
        End Try
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        ' The status bar click runs before IsClosing is set; the flag then stops any running add
        ' loop.
        GraphForm.Statusbar.PerformClick()
        IsClosing = True
        Close()
    End Sub

    Private Sub btnFileClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFileClose.Click
        Try
            ' Only the table whose text matches the selected file is closed. Exit For leaves the
            ' loop right after OpenTables.Remove, before the changed collection is iterated again.
            For Each table As clsTable In OpenTables
                If lstFiles.Text = table.ToString Then
                    ' The loop stops at TabCount - 2, leaving the last tab page out.
                    For i As Integer = 0 To GraphForm.TabGraph.TabCount - 2
                        Dim tab As clsGraphTab = CType(GraphForm.TabGraph.TabPages(i).Tag, clsGraphTab)

                        ' The loop runs backwards so RemoveAt does not shift indices still to be
                        ' visited; calculated series stay.
                        For j As Integer = tab.Series.Count - 1 To 0 Step -1
                            If Not tab.Series(j).IsCalc AndAlso tab.Series(j).Table.Equals(table) Then
                                tab.Series(j).RemoveZedCurve()
                                tab.Series.RemoveAt(j)
                            End If
                        Next

                        tab.ResetYAxes()

                        tab.Zed.AxisChange()
                        tab.Zed.Refresh()

                        tab = Nothing
                    Next

                    ' The table is disposed before it leaves OpenTables.
                    table.Dispose()
                    OpenTables.Remove(table)
                    Exit For
                End If
            Next
            lstFiles.Items.Clear()
            For Each table As clsTable In OpenTables
                lstFiles.Items.Add(table.ToString)
            Next

            ' The grid is rebuilt from the active tab's remaining series only.
            dgSeries.Rows.Clear()
            For Each ser As clsSeries In ActiveGraphTab.Series
                AddSeriesToGrid(ser)
            Next

            cboBranch.Items.Clear()
            lstStations.Items.Clear()
            lstPCodes.Items.Clear()

            ' Setting -1 first means selecting index 0 counts as a change even if it was already
            ' selected.
            lstFiles.SelectedIndex = -1
            If lstFiles.Items.Count > 0 Then lstFiles.SelectedIndex = 0

            UpdateTableList()

            GraphForm.FillSeriesList()
            GraphForm.SetAxisProperties()
        Catch ex As Exception
            ErrorMsg("", ex)
        End Try
    End Sub

#End Region

End Class
