' Exports station data into an LSPC model database, working through the shared dsLSPC dataset.
' When the Stations, PCodes or Defaults grid is validated, its edits are written back through that
' grid's data adapter, and any cell edit in those grids marks the raw crosstab as stale. The
' Preview tabs rebuild the raw and processed crosstabs lazily whenever their stale flags are set,
' and GetMissing fills a gap in the processed grid from the nearest raw values for the same
' station. CreateTimeseries turns processed crosstab rows into WRDB_PS_Timeseries rows, which the
' Timeseries button allows only after a preview exists. CalcStats computes statistics with
' iterative outlier trimming, and RefreshStationStats with AddStatRow shows the stored monthly
' statistics in a grid and a ZedGraph chart.
Imports System.Data.OleDb
Imports ZedGraph
Imports WRDB.Project.clsProject
Imports WRDB.Interface.frmInterface
Imports WRDB.Controls
Imports WRDB.Interfaces
Imports WRDB.Data
Imports WRDB.Common.CommonModule
Imports WRDB.Graph
Imports WRDB.Reports
Imports WRDB.Excel

Partial Public Class frmExportLSPC
    Inherits System.Windows.Forms.Form

#Region " Form "
    ''' <summary>
    ''' Walks upward from the row above rowIndex through consecutive rows of the same station and
    ''' returns the first value that is neither blank nor italic; NumMissing gets the number of rows
    ''' skipped in between. Reaching another station's row returns -1, the not-found marker.
    ''' Example: asked for row 7, with row 6 blank and row 5 holding 2.4, it returns 2.4 with
    ''' NumMissing = 1.
    ''' </summary>
    Private Function GetPrior(columnIndex As Integer, rowIndex As Integer, ByRef NumMissing As Integer) As Single
        With dgCrosstabRaw
            Dim strStation As String = .Item("Station_ID", rowIndex).Value
            For i = rowIndex - 1 To 0 Step -1
                If (.Item("Station_ID", i).Value = strStation) Then
                    ' Italic cells are passed over like blank ones, so only non-italic values can
                    ' serve as the earlier neighbour.
                    Dim bItalic As Boolean = (.Item(columnIndex, i).Style.Font IsNot Nothing AndAlso .Item(columnIndex, i).Style.Font.Italic)
                    If (TestNull(.Item(columnIndex, i).Value, "").ToString <> "" And Not bItalic) Then
                        NumMissing = rowIndex - i - 1
                        Return CSng(.Item(columnIndex, i).Value)
                    End If
                Else
                    NumMissing = rowIndex - i - 1
                    Return -1
                End If
            Next
        End With

        NumMissing = rowIndex - 1
        Return -1
    End Function

    ''' <summary>
    ''' Scans downward in the same way as GetPrior: it returns the first non-blank value for the
    ''' same station below rowIndex and sets NumMissing to the blank rows in between. It returns -1
    ''' when another station's row or the end of the grid comes first. Unlike GetPrior, it skips
    ''' only blank cells, not italic ones. Example: from row 3, with rows 4 and 5 blank and row 6
    ''' holding 8.0, it returns 8.0 with NumMissing = 2.
    ''' </summary>
    Private Function GetNext(columnIndex As Integer, rowIndex As Integer, ByRef NumMissing As Integer) As Single
        With dgCrosstabRaw
            Dim strStation As String = .Item("Station_ID", rowIndex).Value
            For i = rowIndex + 1 To .RowCount - 1
                If (.Item("Station_ID", i).Value = strStation) Then
                    If (TestNull(.Item(columnIndex, i).Value, "").ToString = "") Then
                        Continue For
                    Else
                        NumMissing = i - rowIndex - 1
                        Return CSng(.Item(columnIndex, i).Value)
                    End If
                Else
                    NumMissing = i - rowIndex - 1
                    Return -1
                End If
            Next
        End With

        NumMissing = dgCrosstabRaw.RowCount - rowIndex - 1
        Return -1
    End Function

    ''' <summary>
    ''' Tries to fill one empty cell of the processed crosstab. It reads the nearest earlier and
    ''' later values for the same station from the raw crosstab and writes a result into
    ''' dgCrosstabProc at the same column and row, so both grids must share row and column
    ''' positions. Returns True only when a value was written.
    ''' </summary>
    Private Function GetMissing(columnIndex As Integer, rowIndex As Integer) As Boolean
        With dgCrosstabProc
            Dim NumPrior As Integer = 0
            Dim NumNext As Integer = 0

            Dim sngPrior As Single = GetPrior(columnIndex, rowIndex, NumPrior)
            Dim sngNext As Single = GetNext(columnIndex, rowIndex, NumNext)

            ' A fill happens only when both neighbours exist and the whole gap fits within the
            ' maximum typed in txtMaxMissing (converted from text for the comparison). The gap
            ' counts the blanks before, the blanks after and this cell. Example: NumPrior = 1 and
            ' NumNext = 2 give a gap of 4, which is rejected when the maximum is 3.
            If (sngPrior = -1 Or sngNext = -1 Or (NumPrior + NumNext + 1) > txtMaxMissing.Text) Then
                Return False         '  We either don't have a prior or later data point, or we've got more than the maximum number missing
            End If

            Dim gridCell As DataGridViewCell = .Item(columnIndex, rowIndex)

            If (sngPrior = -1 And sngNext = -1) Then
                '  no prior or later
                Return False
            ElseIf (sngPrior = -1) Then
                '  no prior - use later value
                gridCell.Value = sngNext
                Return True
            ElseIf (sngNext = -1) Then
                '  no later - use prior value
                gridCell.Value = sngPrior
                Return True
            Else
                '  Have both prior and later - take average of two
                gridCell.Value = (sngPrior + sngNext) / 2
                Return True
            End If
        End With
    End Function

    ''' <summary>
    ''' Writes pending edits of the stations table back to the database through its data adapter
    ''' after the grid is validated. AcceptChanges then clears the row states so the same edits are
    ''' not sent again. If Update throws, AcceptChanges is skipped, so the changes stay pending and
    ''' are sent again on the next validation.
    ''' </summary>
    Private Sub dgStations_Validated(sender As Object, e As EventArgs) _
        Handles dgStations.Validated
        Try
            Dim dt As DataTable = dsLSPC.Tables("WRDB_Stations")
            If (dt.GetChanges() IsNot Nothing) Then
                daStations.Update(dt)
                dt.AcceptChanges()
            End If
        Catch ex As Exception
            ErrorMsg("Unable to update Access database table; please close tool and reopen to try again.", ex)
        End Try
    End Sub

    ''' <summary>
    ''' Same save pattern as dgStations_Validated, applied to the parameter-code table.
    ''' </summary>
    Private Sub dgPCodes_Validated(sender As Object, e As EventArgs) _
        Handles dgPCodes.Validated
        Try
            Dim dt As DataTable = dsLSPC.Tables("WRDB_PCodes")
            If (dt.GetChanges IsNot Nothing) Then
                daPCodes.Update(dt)
                dt.AcceptChanges()
            End If
        Catch ex As Exception
            ErrorMsg("Unable to update Access database table; please close tool and reopen to try again.", ex)
        End Try
    End Sub

    ''' <summary>
    ''' An edit on any of the three settings grids marks the raw crosstab as stale, so the Preview
    ''' tabs rebuild it the next time they are shown.
    ''' </summary>
    Private Sub dg_CellValueChanged(sender As Object, e As DataGridViewCellEventArgs) _
        Handles dgStations.CellValueChanged, dgPCodes.CellValueChanged, dgDefaults.CellValueChanged
        CrossTabRawNeedsUpdate = True
    End Sub

    ''' <summary>
    ''' Same save pattern as dgStations_Validated, applied to the defaults table.
    ''' </summary>
    Private Sub dgDefaults_Validated(sender As Object, e As EventArgs) _
        Handles dgDefaults.Validated
        Try
            Dim dt As DataTable = dsLSPC.Tables("WRDB_Defaults")
            If (dt.GetChanges IsNot Nothing) Then
                daDefaults.Update(dt)
                dt.AcceptChanges()
            End If
        Catch ex As Exception
            ErrorMsg("Unable to update Access database table; please close tool and reopen to try again.", ex)
        End Try
    End Sub

    Private Sub btnReset_Click(sender As Object, e As EventArgs) _
        Handles btnReset.Click
        ' Reset runs only when the user confirms with OK in the warning dialog.
        If (WarningMsg("Are you sure you want to reset the contents of all WRDB_ tables stored in the LSPC database?", "", Nothing, False, "WRDB Warning") = DialogResult.OK) Then
            Reset()
        End If
    End Sub

    ''' <summary>
    ''' Creates the timeseries from the processed crosstab and offers to save it. The tabs are
    ''' disabled and the wait cursor is shown meanwhile; the Finally block restores them even on the
    ''' early Return or an exception.
    ''' </summary>
    Private Sub btnTimeseries_Click(sender As Object, e As EventArgs) _
        Handles btnTimeseries.Click
        Try
            TabMain.Enabled = False
            Application.UseWaitCursor = True

            ' An empty processed grid means no preview has been generated yet, so nothing is
            ' built.
            If (dgCrosstabProc.RowCount = 0) Then
                WarningMsg("You must click the 'Generate Preview' button and evaluate you data in the Crosstab tab before you can create the timeseries.", "", Nothing, False, "WRDB Warning")
                Return
            End If

            CreateTimeseries()
            ' The count shown is the total row count of the in-memory timeseries table, which
            ' includes rows from earlier runs unless they were cleared with btnClearGrid.
            If (WarningMsgFmt("A total of {0:N0} records have been created and placed in the table. Do you want to upload the timeseries to the table WRDB_PS_Timeseries in the LSPC database?", dsLSPC.Tables("WRDB_PS_Timeseries").Rows.Count) = DialogResult.OK) Then
                DB.SaveTable("WRDB_PS_Timeseries", dsLSPC.Tables("WRDB_PS_Timeseries"))
            End If

        Catch ex As Exception
            ErrorMsg("", ex)
        Finally
            TabMain.Enabled = True
            MainForm.ProgressComplete()
            Application.UseWaitCursor = False
        End Try
    End Sub

    ''' <summary>
    ''' Appends rows to the in-memory WRDB_PS_Timeseries table. It adds one row per visible load
    ''' column per crosstab row, for stations that have that parameter enabled, or two rows per such
    ''' cell in stair-step mode. Rows are only added here, never removed, so running it twice
    ''' without clearing doubles the data.
    ''' </summary>
    Private Sub CreateTimeseries()

        ' Validates the Station IDs before anything is written. A blank, null or repeated ID stops
        ' the whole run with a warning and no rows added. Subbasin defaults to 100 when empty.
        Dim dictSubBasin As New Dictionary(Of String, Integer)
        For Each rw As DataRow In dsLSPC.Tables("WRDB_Stations").Rows
            Dim StationID As Object = rw("Station_ID")
            If (IsDBNull(StationID) OrElse String.IsNullOrEmpty(StationID) OrElse dictSubBasin.ContainsKey(StationID)) Then
                WarningMsg("Each row on the Stations tab must have a unique Station ID entered.", "", Nothing, False, "WRDB Warning")
                Return
            Else
                dictSubBasin.Add(rw("Station_ID"), TestNull(rw("Subbasin"), 100))
            End If
        Next

        ' Maps each ModelParm LABEL to its PARM and PARMNAME pair. Rows with an empty label are
        ' ignored, and a repeated label makes Dictionary.Add throw, which the caller's handler
        ' reports.
        Dim dictParms As New Dictionary(Of String, String())
        '   First, fill in dictionary to interpret values in ModelParm table
        For Each rw As DataRow In dsLSPC.Tables("ModelParm").Rows
            If (Not IsDBNull(rw("LABEL")) AndAlso Not String.IsNullOrEmpty(rw("LABEL"))) Then
                dictParms.Add(rw("LABEL"), {rw("PARM"), rw("PARMNAME")})
            End If
        Next

        Dim tblTimeseries As DataTable = dsLSPC.Tables("WRDB_PS_Timeseries")
        ' Formats the columns at the positions where flow, load and date are placed in each row
        ' added below.
        With dgTimeseries
            For i = 5 To 6
                With .Columns(i).DefaultCellStyle
                    .Alignment = DataGridViewContentAlignment.MiddleRight
                    .Format = "N3"
                End With
            Next
            .Columns(7).DefaultCellStyle.Format = MyDateFormat()
        End With

        With dgCrosstabProc
            Dim iStartCol As Integer = 5        '  columns 5 and 6 are Flow and Flow-QA
            Dim colFlow As Integer = iStartCol

            Dim lstMissingStations As New List(Of String)
            ' The last grid row is not read. Within each row, flow is computed once and shared by
            ' every parameter's output row.
            For r = 0 To .RowCount - 2
                ' A blank flow cell counts as 0, and the multiplier text is converted implicitly.
                ' Example: a flow of 2.5 with a multiplier of 0.5 gives 1.25.
                Dim sngCFS As Double = Val(TestNull(.Item(colFlow, r).Value, 0)) * txtFlowMult.Text
                ' Starting at column 7 and stepping by 2 visits only the load columns, passing
                ' over the QA column that follows each one.
                For c = iStartCol + 2 To .ColumnCount - 1 Step 2            '  Step 2 is for skipping a QA column -- should end up with loading column only
                    If (.Columns(c).Visible = False) Then Continue For
                    Dim StationID As String = .Item("Station_ID", r).Value
                    Dim rw As DataRow = dsLSPC.Tables("WRDB_Stations").Rows.Find(StationID)
                    ' Turns the grid column name into the matching flag column of WRDB_Stations by
                    ' dropping "-Load" and turning dashes and spaces into underscores. For
                    ' example, a column named "NO2-NO3-Load" maps to "NO2_NO3". Load columns
                    ' without such a flag column produce no output.
                    Dim ColLoad As String = .Columns(c).Name.Replace("-Load", "").Replace("-", "_").Replace(" ", "_")
                    If (Not dsLSPC.Tables("WRDB_Stations").Columns.Contains(ColLoad)) Then Continue For
                    '  ColLoad is the text used in the WRDB_Stations table to define if the station can show this parm
                    '  If rw is nothing, then it's not defined in the WRDB_Stations table
                    If (rw Is Nothing) Then
                        If (Not lstMissingStations.Contains(StationID)) Then
                            lstMissingStations.Add(StationID)
                        End If
                        Continue For
                    ElseIf (CBool(TestNull(rw.Item(ColLoad), False)) = True) Then
                    Else
                        Continue For
                    End If

                    ' A blank load cell becomes 0 before the load multiplier is applied.
                    Dim LoadMult As Double = TestNull(.Item(c, r).Value, 0) * txtLoadMult.Text
                    ' The header text minus "-Load", without the underscore substitutions used
                    ' above, must be a LABEL in ModelParm. Otherwise the lookup throws, and the
                    ' rows already added stay in the table.
                    Dim Values() As String = dictParms(.Columns(c).HeaderText.Replace("-Load", ""))
                    Dim dtTimeStep As Date = .Item("Date_Time", r).Value

                    ' Stair-step mode writes the same flow and load on the first and last day of
                    ' the timestep's month, so the series holds a constant value across the month.
                    ' For a timestep in February of a non-leap year, AddMonths(1).AddDays(-1) from
                    ' February 1 gives February 28.
                    If (chkStairstep.Checked) Then
                        Dim dtStart As New Date(dtTimeStep.Year, dtTimeStep.Month, 1)
                        Dim dtEnd As Date = dtStart.AddMonths(1).AddDays(-1)
                        ' Each row holds crosstab columns 0, 2 and 3, then PARM, PARMNAME, flow,
                        ' load and date, in that order.
                        tblTimeseries.Rows.Add(.Item(0, r).Value, .Item(2, r).Value, .Item(3, r).Value, Values(0), Values(1), sngCFS, LoadMult, dtStart)
                        tblTimeseries.Rows.Add(.Item(0, r).Value, .Item(2, r).Value, .Item(3, r).Value, Values(0), Values(1), sngCFS, LoadMult, dtEnd)
                    Else
                        tblTimeseries.Rows.Add(.Item(0, r).Value, .Item(2, r).Value, .Item(3, r).Value, Values(0), Values(1), sngCFS, LoadMult, dtTimeStep)
                    End If
                Next
                ' A False return from WriteProgress ends the row loop early and keeps the rows
                ' already added.
                If (MainForm.WriteProgress(r, .RowCount - 1, "Creating timeseries...", ProgressBarStyle.Blocks, True) = False) Then Exit For
            Next
            MainForm.ProgressComplete()

            ' Stations added here get only their ID, in the row's first column, and their
            ' parameter flags stay unset. The timeseries therefore has to be rebuilt after they
            ' are configured.
            If (lstMissingStations.Count > 0) Then
                Dim strStations As String = ""
                For Each strID In lstMissingStations
                    strStations &= strID & vbCr
                Next
                If (WarningMsgFmt("The following stations were found in the Crosstab table but are not included on the Stations tab so they could not be sent to the Timeseries table:\n\n{0}\nDo you want WRDB to automatically add these stations? If you, you'll still need to select the desired parameters and then recreate the timeseries.", strStations) = DialogResult.OK) Then
                    For Each strID In lstMissingStations
                        dsLSPC.Tables("WRDB_Stations").Rows.Add(strID)
                    Next
                End If
            End If
        End With
        With dgTimeseries
            .Update()
            .AutoResizeColumns(DataGridViewAutoSizeColumnsMode.AllCells)
            .PerformLayout()
        End With
    End Sub

    ''' <summary>
    ''' Sorts the processed crosstab with ARowComparer and then reapplies the table styles, because
    ''' the rows have moved.
    ''' </summary>
    Private Sub btnSort_Click(sender As Object, e As EventArgs) _
        Handles btnSort.Click
        dgCrosstabProc.Sort(New ARowComparer(SortOrder.Ascending))
        ApplyTableStyles()
    End Sub

    Private Sub btnClose_Click(sender As Object, e As EventArgs) _
        Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub dgvCrossTab_AfterContextMenu(sender As Object, e As WRDB.Controls.ContextMenuEventArgs) _
        Handles dgvCrossTabProc.AfterContextMenu
        If (e.ContextMenuType = WRDB.Controls.ContextMenuEventArgs.ContextMenuTypeEnum.Fill) Then
            '  This is triggered once an auto calc routine has been run on the grid
            ApplyTableStyles()
        End If
    End Sub

    ''' <summary>
    ''' The max-missing and outlier settings apply only when missing values are filled, so the
    ''' checkbox enables them. The change also marks the raw crosstab for rebuilding.
    ''' </summary>
    Private Sub chkAddMissing_CheckedChanged(sender As Object, e As EventArgs) _
        Handles chkAddMissing.CheckedChanged
        lblMaxMissing.Enabled = chkAddMissing.Checked
        txtMaxMissing.Enabled = chkAddMissing.Checked
        chkOutlier.Enabled = chkAddMissing.Checked
        CrossTabRawNeedsUpdate = True
    End Sub

    Private Sub lnkWarnings_Click(sender As Object, e As EventArgs) _
        Handles lnkWarnings.Click
        ' Opens the warnings text file in TempPath with its associated program; if the file does
        ' not exist, nothing happens.
        If My.Computer.FileSystem.FileExists(TempPath & "\LSPC Export.txt") Then
            Process.Start(TempPath & "\LSPC Export.txt")
        End If
    End Sub

    Private Sub btnRefresh_Click(sender As Object, e As EventArgs) _
        Handles btnRefresh.Click
        ApplyTableStyles()
    End Sub

    ''' <summary>
    ''' Tabs are identified by index, so reordering the tab pages changes which branch runs. On
    ''' Preview, the raw crosstab is built only for sub-tabs 1 and 2 and the processed one for
    ''' sub-tab 3, each only when its stale flag is set.
    ''' </summary>
    Private Sub TabMain_SelectedIndexChanged(sender As Object, e As EventArgs) _
        Handles TabMain.SelectedIndexChanged
        If (TabMain.SelectedIndex = 2) Then                     '   Summary
            dgSummary.AutoResizeColumns(DataGridViewAutoSizeColumnsMode.AllCells)
        ElseIf (TabMain.SelectedIndex = 3) Then                 '   Stations
            For k = 2 To dgStations.ColumnCount - 2
                dgStations.ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            Next
            ' On the Stations tab the first two columns size to their content and the remaining
            ' columns share their width equally.
            dgStations.Columns(0).AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
            dgStations.Columns(1).AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
            dgvStations.AutoResizeColumnsEqual(2, dgStations.ColumnCount - 1, DataGridViewAutoSizeColumnMode.AllCells, "")
        ElseIf (TabMain.SelectedIndex = 6) Then                 '   Defaults
            dgvDefaults.AutoResizeColumnsEqual(1, dgDefaults.ColumnCount - 1, DataGridViewAutoSizeColumnMode.AllCells, "")
        ElseIf (TabMain.SelectedIndex = 7) Then                 ' Preview
            If (TabPreview.SelectedIndex = 1 Or TabPreview.SelectedIndex = 2) Then      '  Only need to fill crosstab raw when viewing them
                If (CrossTabRawNeedsUpdate) Then
                    CreateCrossTabRaw()
                End If
            ElseIf (TabPreview.SelectedIndex = 3) Then         ' Crosstab processed
                If (CrossTabProcNeedsUpdate) Then
                    CreateCrossTabProc()
                End If
            End If
        End If
    End Sub

    Private Sub btnClearGrid_Click(sender As Object, e As EventArgs) _
        Handles btnClearGrid.Click
        ' Clears only the in-memory timeseries table; the database table keeps its records.
        dsLSPC.Tables("WRDB_PS_Timeseries").Rows.Clear()
        dgTimeseries.Update()
    End Sub

    Private Sub btnClearTable_Click(sender As Object, e As EventArgs) _
        Handles btnClearTable.Click
        If (WarningMsg("Are you sure you want to delete all records in the WRDB_PS_Timeseries table in the LSPC database?", "", Nothing, False, "WRDB Warning") = DialogResult.OK) Then
            ' Deletes every record from the database table and leaves the in-memory rows shown in
            ' the grid untouched.
            DB.ExecuteNonQuery("DELETE FROM WRDB_PS_Timeseries")
        End If
    End Sub

    ''' <summary>
    ''' Computes the average, sample standard deviation, minimum, maximum and outlier count over
    ''' stats.Items. Without AnnualStats, the first pass uses every value. Later passes keep only
    ''' values within Avg ± Outlier × StdDev of the previous pass, until the outlier count stops
    ''' changing or exactly two values remain. With AnnualStats, a single pass keeps only values
    ''' within the annual average ± Outlier × annual StdDev.
    ''' </summary>
    Private Sub CalcStats(stats As clsStats, source As clsStats.enumSource, _
                          Optional ByRef AnnualStats As clsStats = Nothing)
        ' The outlier factor is converted implicitly from the text box, so non-numeric text
        ' throws.
        Dim Outlier As Double = txtOutlier.Text

        With stats
            Dim PrevOutliers As Integer = 0
            Dim NumOutliers As Integer = 0
            Dim NumMonths As Integer = 0
            Dim ll As Double = Double.MinValue
            Dim ul As Double = Double.MaxValue
            If (Not AnnualStats Is Nothing) Then
                With AnnualStats
                    ll = .Avg - Outlier * .StdDev
                    ul = .Avg + Outlier * .StdDev
                End With
            End If
            Do
                PrevOutliers = NumOutliers
                NumMonths = 0
                .Min = Double.MaxValue
                .Max = Double.MinValue
                Dim Sum As Double = 0
                Dim SumSqr As Double = 0
                For Each Value As Double In .Items
                    If (Value >= ll And Value <= ul) Then
                        NumMonths += 1
                        Sum += Value
                        SumSqr += Value * Value
                        .Min = Math.Min(.Min, Value)
                        .Max = Math.Max(.Max, Value)
                    End If
                Next
                ' With no values in range, every result is set to 0 instead of keeping the
                ' sentinel minimum and maximum.
                If (NumMonths = 0) Then
                    .Avg = 0
                    .Min = 0
                    .Max = 0
                Else
                    .Avg = Sum / NumMonths
                End If
                ' The sample standard deviation comes from the running sums: sqrt((n·ΣX² − (ΣX)²)
                ' / (n(n−1))), and fewer than two values give 0. Example: 1, 2 and 3 give (3·14 −
                ' 36) / (3·2) = 1, so StdDev = 1.
                If (NumMonths <= 1) Then
                    .StdDev = 0
                Else
                    .StdDev = Math.Sqrt(((NumMonths * SumSqr) - Sum ^ 2) / (NumMonths * (NumMonths - 1)))
                End If

                ' The next pass's bounds come from this pass's results, and outliers are counted
                ' against all items, including ones already excluded. Example with a factor of 1.5
                ' and items 10, 10, 10, 10, 50: pass one gives Avg 18 and StdDev about 17.9, so 50
                ' is an outlier. Pass two averages the four 10s with StdDev 0 and still counts one
                ' outlier, so the loop stops with Avg 10.
                ll = .Avg - Outlier * .StdDev
                ul = .Avg + Outlier * .StdDev
                NumOutliers = 0
                For Each Value As Double In .Items
                    If (Value < ll Or Value > ul) Then NumOutliers += 1
                Next
            Loop Until NumOutliers = PrevOutliers Or NumMonths = 2 Or Not AnnualStats Is Nothing
            .NumOutliers = NumOutliers
            .Source = source
        End With
    End Sub

    ''' <summary>
    ''' Any change of station, statistic or statistic type redraws the table and the chart.
    ''' </summary>
    Private Sub cbo_SelectedValueChanged(sender As Object, e As EventArgs) _
        Handles cboStationID.SelectedValueChanged, cboStatistic.SelectedValueChanged, cboStatType.SelectedValueChanged
        RefreshStationStats()
    End Sub

    ''' <summary>
    ''' Rebuilds the station-statistics grid and chart for the selected station: one row and curve
    ''' for flow, then one for each parameter in lstParm flagged for this station in WRDB_Stations.
    ''' Nothing is drawn until a station and a statistic type are chosen and dictStationStats
    ''' exists. Any exception is reported rather than thrown.
    ''' </summary>
    Private Sub RefreshStationStats()
        Try
            If (cboStationID.Text = "" Or dictStationStats Is Nothing Or cboStatType.Text = "") Then Return

            '  Clear out dataGridView and ZedGraph
            With zgStationStats.GraphPane
                .CurveList.Clear()
                .Legend.Position = LegendPos.BottomCenter
                .Legend.IsVisible = True

                .XAxis.Title.Text = "Month"
                .XAxis.Type = AxisType.Text
                ' A text axis places points 1 to 12 on the months and point 13 on "All Data",
                ' which matches the x values AddStatRow uses.
                .XAxis.Scale.TextLabels = {"Jan", "Feb", "Mar", "Apr", "May", "Jun", "Jul", "Aug", "Sep", "Oct", "Nov", "Dec", "All Data"}
                .YAxis.Title.Text = cboStatistic.Text
                .Title.Text = cboStatType.Text & " at " & cboStationID.Text
            End With

            ' Each curve takes the next color and symbol, so the curves stay distinguishable.
            Dim LineColor As New ColorSymbolRotator
            dgStationStats.Rows.Clear()

            '  Always add the flow row
            AddStatRow(cboStationID.Text, enumStatType.Conc, "Flow", LineColor.NextColor, LineColor.NextSymbol)

            '  Add the rows for parameters associated with this station
            For Each strParm As String In lstParm
                Dim rw As DataRow = dsLSPC.Tables("WRDB_Stations").Rows.Find(cboStationID.Text)
                If (Not rw Is Nothing) Then
                    ' The parameter name, with dashes turned into underscores, names the flag
                    ' column in WRDB_Stations; a null flag counts as false.
                    If (CBool(TestNull(rw(strParm.Replace("-", "_")), False))) Then
                        ' The combo's index is cast straight to enumStatType, so the combo items
                        ' must stay in the enum's order.
                        Dim StatType As enumStatType = cboStatType.SelectedIndex
                        AddStatRow(cboStationID.Text, StatType, strParm.Replace("-", "_"), LineColor.NextColor, LineColor.NextSymbol)
                    End If
                End If
            Next

            zgStationStats.AxisChange()
            zgStationStats.Refresh()

        Catch ex As Exception
            ErrorMsg("", ex)
        End Try
    End Sub

    ''' <summary>
    ''' Adds one grid row and one chart curve for a parameter. Columns 1 to 12 show the monthly
    ''' statistics, and column 13 shows the whole-record set stored at month index 0 of
    ''' dictStationStats(StationID)(Parm).
    ''' </summary>
    Private Sub AddStatRow(StationID As String, StatType As enumStatType, Parm As String,
                           LineColor As Color, Symbol As SymbolType)
        Dim listX As New PointPairList()
        Dim ZedItem As New ZedGraph.LineItem(Parm)

        With dgStationStats
            .Rows.Add(Parm)

            For i As Integer = 1 To 13
                Dim SS As clsStats = dictStationStats(StationID)(Parm)(StatType, IIf(i = 13, 0, i))
                ' Choose picks by the statistic combo's position: average, standard deviation,
                ' minimum, maximum, number of values, lower bound, upper bound, number of
                ' outliers. The bounds are Avg ∓ StdDev × outlier factor; for example, Avg 5,
                ' StdDev 2 and a factor of 1.5 give 2 and 8.
                Dim StatValue As Double = Choose(cboStatistic.SelectedIndex + 1,
                    SS.Avg, SS.StdDev, SS.Min, SS.Max, SS.Items.Count,
                    SS.Avg - SS.StdDev * Val(txtOutlier.Text), SS.Avg + SS.StdDev * Val(txtOutlier.Text),
                    SS.NumOutliers)
                dgStationStats(i, .RowCount - 1).Value = StatValue

                Dim clr As Color = Color.White
                Dim strTip As String = ""
                ' The cell colours that show where a value came from are applied only for the
                ' average statistic.
                If (cboStatistic.SelectedIndex = 0) Then
                    Select Case SS.Source
                        Case clsStats.enumSource.Unknown
                            clr = Color.Red
                            strTip = "Unknown value!"
                        Case clsStats.enumSource.Defaults
                            clr = Color.LightPink
                            strTip = "Global default"
                        Case clsStats.enumSource.FoundData
                            clr = Color.White
                        Case clsStats.enumSource.Annual
                            clr = Color.LightBlue
                            strTip = "Annual average"
                    End Select
                End If
                ' When the whole-record set for this parameter is empty, every month cell is
                ' shaded as using global defaults, and for the average it is blanked. The chart
                ' point still uses StatValue.
                If (dictStationStats(StationID)(Parm)(StatType, 0).Items.Count = 0) Then
                    clr = Color.LightPink
                    strTip = "No data; will use global defaults"
                    If (cboStatistic.SelectedIndex = 0) Then
                        dgStationStats(i, .RowCount - 1).Value = DBNull.Value
                    End If
                End If
                dgStationStats(i, .RowCount - 1).Style.BackColor = clr
                dgStationStats(i, .RowCount - 1).ToolTipText = strTip

                Dim StdDev As Double = dictStationStats(StationID)(Parm)(StatType, IIf(i = 13, 0, i)).StdDev
                Dim Outlier As Double = Val(txtOutlier.Text)

                listX.Add(i, StatValue)

                SS = Nothing                '  avoid pointers hanging around
                ' Statistics whose name starts with "Number" are counts and show without decimals.
                .Columns(i).DefaultCellStyle.Format = IIf(cboStatistic.Text.StartsWith("Number"), "N0", "N3")
                .Columns(i).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
                .Columns(i).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            Next

            zgStationStats.GraphPane.CurveList.Add(New LineItem(Parm, listX, LineColor, Symbol, 1))
        End With

    End Sub

    ''' <summary>
    ''' Sub-tabs 1 to 3 all depend on the raw crosstab, so a stale one is rebuilt first. For sub-tab
    ''' 3, the processed crosstab is produced through btnPreview's Click handler rather than by a
    ''' direct call.
    ''' </summary>
    Private Sub TabPreview_SelectedIndexChanged(sender As Object, e As EventArgs) _
        Handles TabPreview.SelectedIndexChanged
        If (TabPreview.SelectedIndex = 1) Then
            If (CrossTabRawNeedsUpdate) Then CreateCrossTabRaw()
            dgCrosstabRaw.AutoResizeColumns(DataGridViewAutoSizeColumnsMode.AllCells)
        ElseIf (TabPreview.SelectedIndex = 2) Then
            If (CrossTabRawNeedsUpdate) Then CreateCrossTabRaw()
            dgvStationDefaults.AutoResizeColumnsEqual(1, dgStationStats.ColumnCount - 1, DataGridViewAutoSizeColumnMode.AllCells, "")
        ElseIf (TabPreview.SelectedIndex = 3) Then
            If (CrossTabRawNeedsUpdate) Then CreateCrossTabRaw()
            If (CrossTabProcNeedsUpdate) Then btnPreview.PerformClick()
            dgCrosstabProc.AutoResizeColumns(DataGridViewAutoSizeColumnsMode.AllCells)
        End If
    End Sub

    Private Sub btnExcel_Click(sender As Object, e As EventArgs) Handles btnExcel.Click
        dgvCrossTabProc.SendToExcel()
    End Sub

    ''' <summary>
    ''' Keeps the organic and ortho phosphorus percentages summing to 100. Val turns the entry into
    ''' a number (text without a leading number becomes 0), and the partner box gets the remainder.
    ''' Example: 30 sets ortho to 70.
    ''' </summary>
    Private Sub txtPOrgan_Validated(sender As Object, e As EventArgs) Handles txtPOrgan.Validated
        txtPOrgan.Text = Val(txtPOrgan.Text)
        txtPOrtho.Text = 100 - txtPOrgan.Text
    End Sub

    ''' <summary>
    ''' Mirrors txtPOrgan_Validated with the roles of the two boxes reversed.
    ''' </summary>
    Private Sub txtPOrtho_Validated(sender As Object, e As EventArgs) Handles txtPOrtho.Validated
        txtPOrtho.Text = Val(txtPOrtho.Text)
        txtPOrgan.Text = 100 - txtPOrtho.Text
    End Sub

    ''' <summary>
    ''' The share that is not organic is split equally between NH3 and NOX; for example, organic 40
    ''' gives 30 each.
    ''' </summary>
    Private Sub txtNOrgan_Validated(sender As Object, e As EventArgs) Handles txtNOrgan.Validated
        txtNOrgan.Text = Val(txtNOrgan.Text)
        txtNH3.Text = (100 - txtNOrgan.Text) / 2
        txtNOX.Text = (100 - txtNOrgan.Text) / 2
    End Sub

    ''' <summary>
    ''' NOX takes whatever organic and NH3 leave; for example, organic 40 and NH3 20 give NOX 40.
    ''' </summary>
    Private Sub txtNH3_Validated(sender As Object, e As EventArgs) Handles txtNH3.Validated
        txtNH3.Text = Val(txtNH3.Text)
        txtNOX.Text = 100 - txtNOrgan.Text - txtNH3.Text
    End Sub

#End Region

End Class
