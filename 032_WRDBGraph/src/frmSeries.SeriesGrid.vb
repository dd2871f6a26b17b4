' Fits normal, log-normal or log-Pearson III distributions to a plotted curve, and keeps the
' series grid in step with the graph's series objects. ComputeProbFit first calls ComputeProbStats
' for sample moments of the curve's Y values. It then appends points to a fitted curve, rewrites
' the Q10 value in the graph note, and builds a statistics text block. In the grid, a dirty cell
' is committed at once and passed to SaveGrid, which copies the value into the series at the same
' row index, refills dependent lists, reloads data and redraws. Row and selection events recompute
' which buttons and calculator menu items are enabled, and closing the form saves its window
' position and splitter distance.
Imports System.Drawing
Imports System.Windows.Forms
Imports WRDB.Graph.modGraph
Imports ZedGraph

Partial Public Class frmSeries
    Inherits System.Windows.Forms.Form

#Region " Designer Components "

#End Region

#Region " Compute Probability Statistics "
    ''' <summary>
    ''' Results come back through ByRef arguments: newcrv gets about 101 points appended to whatever
    ''' it already holds, and FitStats is overwritten with the statistics text. Any exception goes
    ''' to ErrorMsg, so the outputs may be left partly filled.
    ''' </summary>
    Public Shared Sub ComputeProbFit(ByVal FitType As enumProbFit, ByVal ProbOptions As enumProbOption, ByRef basecrv As ZedGraph.LineItem, ByRef newcrv As ZedGraph.LineItem, ByRef FitStats As String)
        Try
            Dim Stats As structProbStats
            ComputeProbStats(basecrv, FitType, Stats)

            ' Compute endpoints of new PDF
            Dim MinKN As Double = modProbability.NormalInv(1 / (basecrv.NPts + 1))
            Dim MaxKN As Double = modProbability.NormalInv(basecrv.NPts / (basecrv.NPts + 1))

            Dim QLog, Q, ProbPrev, ProbCurr, ProbStep As Double

            ' Create points for new PDF    
            ProbPrev = MinKN
            ProbCurr = MaxKN
            ' One hundred steps across the span. With N = 1 both ends come from 0.5, so the span
            ' is zero; a step of 1 then lets the loop run once instead of never advancing.
            ProbStep = (MaxKN - MinKN) / 100
            If ProbStep = 0 Then ProbStep = 1

            For KN As Double = ProbPrev To ProbCurr Step ProbStep
                Dim Prob As Double = modProbability.Normal(KN)
                ' For the GreaterThan options the X coordinate becomes 1 - Prob, so the curve
                ' plots probability of exceedance while the Y values stay the same.
                If ProbOptions = enumProbOption.GreaterThan_Decr Or ProbOptions = enumProbOption.GreaterThan_Incr Then Prob = 1 - Prob
                Select Case FitType
                    Case enumProbFit.Normal
                        ' Each fit turns the variate into a value as mean plus variate times
                        ' standard deviation, in real units for Normal and in log10 units for the
                        ' two log fits. LogPearson3 passes the non-exceedance probability and the
                        ' log skew to LP3 to get its frequency factor.
                        newcrv.AddPoint(Prob, Stats.Mean + (KN * Stats.StdDev))
                    Case enumProbFit.LogNormal
                        newcrv.AddPoint(Prob, 10 ^ (Stats.MeanLog + (KN * Stats.StdDevLog)))
                    Case enumProbFit.LogPearson3
                        newcrv.AddPoint(Prob, 10 ^ (Stats.MeanLog + (modProbability.LP3(modProbability.Normal(KN), Stats.SkewLog) * Stats.StdDevLog)))
                End Select
                ' DoEvents lets pending form events run during the loop, so the form keeps
                ' responding while points are added.
                System.Windows.Forms.Application.DoEvents()
            Next KN

            ' Compute discharge for Q10 only
            QLog = modProbability.NormalInv(0.1)
            ' Negating the variate mirrors it about the median. For the GreaterThan options Q10 is
            ' therefore taken from the opposite tail, the value exceeded 10% of the time.
            If ProbOptions = enumProbOption.GreaterThan_Decr Or ProbOptions = enumProbOption.GreaterThan_Incr Then QLog *= -1
            Select Case FitType
                Case enumProbFit.Normal
                    Q = Stats.Mean + (QLog * Stats.StdDev)
                Case enumProbFit.LogNormal
                    Q = 10 ^ (Stats.MeanLog + (QLog * Stats.StdDevLog))
                Case enumProbFit.LogPearson3
                    ' Normal(QLog) turns the possibly negated variate back into a probability for
                    ' LP3.
                    Q = 10 ^ (Stats.MeanLog + (modProbability.LP3(modProbability.Normal(QLog), Stats.SkewLog) * Stats.StdDevLog))
            End Select
            Dim TextPos As Integer
            ' Only a note that already contains "Q10 =" is changed. Everything after the last
            ' occurrence is replaced by a space and Q to two decimals, so trailing text is
            ' dropped: "Q10 = 4.00 cfs" becomes "Q10 = " plus the new value. TestNull keeps a null
            ' note from throwing.
            If modCommon.TestNull(ActiveGraphTab(0).GraphOptions.NoteText, "").Contains("Q10 =") Then
                TextPos = ActiveGraphTab(0).GraphOptions.NoteText.LastIndexOf("Q10 =")
                ActiveGraphTab(0).GraphOptions.NoteText = ActiveGraphTab(0).GraphOptions.NoteText.Substring(0, TextPos + 5) & " " & Q.ToString("N2")
            End If

            ' Get stats to show on graph
            If FitType = enumProbFit.Normal Then
                ' The Normal fit reports moments of the raw values. The log fits report the
                ' log-space moments, and their Skew line shows SkewLog.
                FitStats = String.Format("Num Pts = {0}\nMean = {1:N3}\nStd Dev = {2:N3}", Stats.NumPoints, Stats.Mean, Stats.StdDev)
            Else
                FitStats = String.Format("Num Pts = {0}\nMean = {1:N3}\nStd Dev = {2:N3}\nSkew = {3:N3}\n(Stats are for logs)", Stats.NumPoints, Stats.MeanLog, Stats.StdDevLog, Stats.SkewLog)
            End If

            ' Compute return frequency value
            FitStats &= "\nProbability estimates:"
            For i As Integer = 1 To 9
                ' Choose is 1-based, so i = 1..9 picks the nine fixed probabilities from 1% to
                ' 99%.
                Dim P As Double = Choose(i, 0.01, 0.02, 0.05, 0.1, 0.5, 0.9, 0.95, 0.98, 0.99)
                Dim KN As Double = modProbability.NormalInv(P)
                If ProbOptions = enumProbOption.GreaterThan_Decr Or ProbOptions = enumProbOption.GreaterThan_Incr Then KN *= -1
                Select Case FitType
                    Case enumProbFit.Normal
                        Q = Stats.Mean + (KN * Stats.StdDev)
                    Case enumProbFit.LogNormal
                        Q = 10 ^ (Stats.MeanLog + (KN * Stats.StdDevLog))
                    Case enumProbFit.LogPearson3
                        Q = 10 ^ (Stats.MeanLog + (modProbability.LP3(modProbability.Normal(KN), Stats.SkewLog) * Stats.StdDevLog))
                End Select
                ' P * 100 gives the percent label; for example 0.05 prints as "5%".
                FitStats &= String.Format("\n{0}%: {1:N2}", P * 100, Q)
            Next

        Catch ex As Exception
            ErrorMsg("", ex)
        End Try

    End Sub

    ''' <summary>
    ''' Takes one pass over the curve's Y values, whatever the local names say, and keeps running
    ''' sums of powers. Sample moments come from these sums with the usual n-1 and n-2 corrections,
    ''' and the log sums are only accumulated when the fit is not Normal.
    ''' </summary>
    Public Shared Sub ComputeProbStats(ByVal SourceCurve As LineItem, ByVal FitType As enumProbFit, ByRef Stats As structProbStats)

        Try
            Dim Sum, SumSqrd, SumCubed As Double
            Dim SumLog, SumSqrdLog, SumCubedLog As Double
            Dim MinX, MaxX As Double
            Sum = 0
            SumSqrd = 0
            SumCubed = 0
            SumLog = 0
            SumSqrdLog = 0
            SumCubedLog = 0
            ' Min and max start at the opposite extremes, so the first value always replaces both;
            ' they serve only to detect a curve whose values are all equal.
            MinX = Double.MaxValue
            MaxX = Double.MinValue

            For I As Integer = 0 To SourceCurve.NPts - 1
                Dim x As Double = CType(SourceCurve.Points.Item(I), PointPair).Y
                MinX = Math.Min(MinX, x)
                MaxX = Math.Max(MaxX, x)
                Sum += x
                SumSqrd += x * x
                SumCubed += x * x * x
                If FitType <> enumProbFit.Normal Then
                    ' The 0.0001 offset keeps a zero value from giving a log of negative infinity.
                    SumLog += Math.Log10(x + 0.0001)
                    SumSqrdLog += (Math.Log10(x + 0.0001) ^ 2)
                    SumCubedLog += (Math.Log10(x + 0.0001) ^ 3)
                End If
                ' DoEvents keeps the UI responsive on long curves.
                System.Windows.Forms.Application.DoEvents()
            Next

            With Stats
                .NumPoints = SourceCurve.NPts
                ' With zero points this is 0/0 in Double arithmetic, which gives NaN, not an
                ' exception.
                .Mean = Sum / .NumPoints
                ' Identical values give a standard deviation of exactly 0, instead of the square
                ' root of a tiny rounding remainder.
                If .NumPoints > 1 And MaxX <> MinX Then
                    ' Computational form of the sample standard deviation. Values 1, 2, 3 give n =
                    ' 3, Σ = 6, Σx² = 14, so (42 - 36) / 6 = 1 and the result is 1.
                    .StdDev = Math.Sqrt((.NumPoints * SumSqrd - Sum ^ 2) / (.NumPoints * (.NumPoints - 1)))
                Else
                    .StdDev = 0
                End If
                If .NumPoints > 2 And .StdDev <> 0 Then
                    ' Sample skew from raw sums; CDbl keeps the n(n-1)(n-2) product in Double so
                    ' large counts cannot overflow an integer. Values 1, 2, 3 give 9·36 - 3·3·6·14
                    ' + 2·216 = 324 - 756 + 432 = 0, a symmetric sample.
                    .Skew = ((.NumPoints ^ 2 * SumCubed) - (3 * .NumPoints * Sum * SumSqrd) + (2 * Sum ^ 3)) / ((CDbl(.NumPoints) * CDbl(.NumPoints - 1) * (.NumPoints - 2)) * .StdDev ^ 3)
                Else
                    .Skew = 0
                End If

                If FitType <> enumProbFit.Normal Then
                    .MeanLog = SumLog / .NumPoints
                    If .NumPoints > 1 Then
                        .StdDevLog = Math.Sqrt(((.NumPoints * SumSqrdLog) - SumLog ^ 2) / (.NumPoints * (.NumPoints - 1)))
                    Else
                        ' A single point gets a log standard deviation of 1, not 0.
                        .StdDevLog = 1
                    End If
                    If .NumPoints > 2 Then
                        .SkewLog = ((.NumPoints ^ 2 * SumCubedLog) - (3 * .NumPoints * SumLog * SumSqrdLog) + (2 * SumLog ^ 3)) / ((CDbl(.NumPoints) * CDbl(.NumPoints - 1) * (.NumPoints - 2)) * .StdDevLog ^ 3)
                    Else
                        .SkewLog = 0
                    End If

                End If

            End With

        Catch ex As Exception
            ErrorMsg("", ex)
        End Try

    End Sub

#End Region

#Region " DataGridView Control Handlers "

    ''' <summary>
    ''' Redraws after a cell validates so the graph shows the committed change.
    ''' </summary>
    Private Sub dgSeries_CellValidated(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs) Handles dgSeries.CellValidated
        ActiveGraphTab().Zed.Refresh()
    End Sub

    Private Sub dgSeries_CurrentCellDirtyStateChanged(ByVal sender As Object, ByVal e As EventArgs) Handles dgSeries.CurrentCellDirtyStateChanged
        Dim DGV As DataGridView
        Try
            DGV = dgSeries
            ' Committing on the dirty-state change applies combo and checkbox edits as soon as
            ' they are made, not when the user leaves the cell.
            If DGV.IsCurrentCellDirty Then
                DGV.SuspendLayout()
                DGV.CommitEdit(DataGridViewDataErrorContexts.Commit)
                SaveGrid()
                Dim CurrentCell As DataGridViewCell = DGV.CurrentCell
                ' lstFiles is rebuilt in OpenTables order after each save, because a table change
                ' can alter the open tables. SaveGrid looks up tables by their position in this
                ' list, so the two must stay aligned.
                lstFiles.Items.Clear()
                For Each Tab As clsTable In modGraph.OpenTables
                    lstFiles.Items.Add(Tab.ToString)
                Next
                ' The current cell is restored after the list rebuild so the user's position in
                ' the grid is kept.
                DGV.CurrentCell = CurrentCell
                DGV.ResumeLayout()
            End If
        Catch ex As Exception
            ErrorMsg("", ex)
        End Try
    End Sub

    Private Sub SaveGrid()

        Try

            ' Get state of dg row/cell
            Dim RowNo As Integer = dgSeries.CurrentCellAddress.Y
            ' The column index is cast straight to enumCol, so the grid's column order must match
            ' the enum order.
            Dim ColNo As enumCol = CType(dgSeries.CurrentCellAddress.X, enumCol)
            Dim CellVal As Object = dgSeries.CurrentCell.FormattedValue

            ' A negative row means no current row, so nothing is saved.
            If RowNo < 0 Then Exit Sub

            ' Grid row number equals the index in the active tab's Series collection.
            Dim SerX As clsSeries = ActiveGraphTab.Series.Item(RowNo)
            With SerX
                ' Check for a change in any of the detail items and make appropriate changes
                ' to this series and the grid display
                Select Case ColNo
                    Case enumCol.StaIX
                        ' Only scatter series have an X station and parameter, so this cast
                        ' assumes the row belongs to a scatter graph.
                        With CType(SerX, clsSeriesScatter)
                            .StationIDX = CType(CellVal, String)
                            .PCodeListX = .GetPCodeList(.StationIDX)
                            dgvSeries.SetCellFormatList(enumCol.PCodX, RowNo, .PCodeListX, "", False)
                            ' Check that the current PCodeX setting is in the new list, if not, set it to the first item in the list
                            Dim PCodeXList As New List(Of String)
                            ' Lists are semicolon-delimited. If the current code is not in the new
                            ' list, the first entry is used: list "A;B" with current "C" becomes
                            ' "A", and the grid cell is updated to match.
                            PCodeXList.AddRange(.PCodeListX.Split(";"c))
                            If Not PCodeXList.Contains(.PCodeX) Then
                                .PCodeX = PCodeXList(0)
                                dgSeries.Item(enumCol.PCodX, RowNo).Value = .PCodeX
                            End If
                        End With
                    Case enumCol.PCodX
                        CType(SerX, clsSeriesScatter).PCodeX = CType(CellVal, String)
                    Case enumCol.StaID
                        .StationID = CType(CellVal, String)
                        .PCodeList = .GetPCodeList(.StationID)
                        dgvSeries.SetCellFormatList(enumCol.PCode, RowNo, .PCodeList, "", False)
                        ' Check that the current PCode setting is in the new list, if not, set it to the first item in the list
                        Dim PCodeList As New List(Of String)
                        PCodeList.AddRange(.PCodeList.Split(";"c))
                        If Not PCodeList.Contains(.PCode) Then
                            .PCode = PCodeList(0)
                            dgSeries.Item(enumCol.PCode, RowNo).Value = .PCode
                        End If
                        ' Update DateTime combo only if graph is depth graph
                        If ActiveGraphTab.GraphType = enumGraphType.Depth Then
                            .DateList = .GetDateList(.StationID, .PCode)
                            dgvSeries.SetCellFormatList(enumCol.Dates, RowNo, .DateList, "", False)
                            ' Check that the current DateTime setting is in the new list, if not, set it to the first item in the list
                            Dim DateTimeList As New List(Of String)
                            DateTimeList.AddRange(.DateList.Split(";"c))
                            If Not DateTimeList.Contains(.DateTime) Then
                                .DateTime = DateTimeList(0)
                                dgSeries.Item(enumCol.Dates, RowNo).Value = .DateTime
                            End If
                        End If
                    Case enumCol.PCode
                        .PCode = CType(CellVal, String)
                        If dgSeries.Columns(enumCol.Dates).Visible Then
                            .DateList = SerX.GetDateList(.StationID, .PCode)
                            dgvSeries.SetCellFormatList(enumCol.Dates, RowNo, .DateList, "", False)
                            ' Check that the current DateTime setting is in the new list, if not, set it to the first item in the list
                            Dim DateTimeList As New List(Of String)
                            DateTimeList.AddRange(.DateList.Split(";"c))
                            If Not DateTimeList.Contains(.DateTime) Then
                                .DateTime = DateTimeList(0)
                                dgSeries.Item(enumCol.Dates, RowNo).Value = .DateTime
                            End If
                        End If
                    Case enumCol.Dates
                        .DateTime = CType(CellVal, String)
                    Case enumCol.TmWin
                        ' Window names other than All, None and BMD become enum member names by
                        ' adding an underscore prefix and turning spaces into underscores; for
                        ' example "30 Days" becomes "_30_Days".
                        If CellVal <> "All" And CellVal <> "None" And CellVal <> "BMD" Then CellVal = "_" & CType(CellVal, String).Replace(" ", "_")
                        .TimeWindow = CType([Enum].Parse(GetType(enumTimeWindow), CType(CellVal, String)), enumTimeWindow)
                    Case enumCol.TmAgg
                        .AggregationPeriod = CType([Enum].Parse(GetType(enumAggregationPeriod), CType(CellVal, String)), modGraph.enumAggregationPeriod)
                    Case enumCol.TblNm
                        ' The table is found by the name's position in lstFiles, which was filled
                        ' in OpenTables order.
                        .ReplaceTable(OpenTables(lstFiles.Items.IndexOf(CellVal)))
                        Dim StationIDList As New List(Of String)
                        StationIDList.AddRange(.StationList.Split(";"c))
                        If GraphType = enumGraphType.Scatter Then
                            With CType(SerX, clsSeriesScatter)
                                ' After the table changes, every dependent cell gets its list and
                                ' value reset from the series, so the grid shows what the new
                                ' table supplies.
                                dgvSeries.SetCellFormatList(enumCol.StaIX, RowNo, .StationList, "", False)
                                dgSeries.Item(enumCol.StaIX, RowNo).Value = .StationIDX
                                dgvSeries.SetCellFormatList(enumCol.PCodX, RowNo, .PCodeListX, "", False)
                                dgSeries.Item(enumCol.PCodX, RowNo).Value = .PCodeX
                            End With
                        End If
                        dgvSeries.SetCellFormatList(enumCol.StaID, RowNo, .StationList, "", False)
                        dgSeries.Item(enumCol.StaID, RowNo).Value = .StationID
                        dgvSeries.SetCellFormatList(enumCol.PCode, RowNo, .PCodeList, "", False)
                        dgSeries.Item(enumCol.PCode, RowNo).Value = .PCode
                        dgvSeries.SetCellFormatList(enumCol.Dates, RowNo, .DateList, "", False)
                        dgSeries.Item(enumCol.Dates, RowNo).Value = .DateTime
                        dgSeries.Item(enumCol.TmWin, RowNo).Value = System.Enum.GetName(GetType(enumTimeWindow), .TimeWindow)
                        dgSeries.Item(enumCol.TmAgg, RowNo).Value = System.Enum.GetName(GetType(enumAggregationPeriod), .AggregationPeriod)
                        With ActiveGraphTab()
                            .ResetYAxes()
                            .Zed.AxisChange()
                            .Zed.Refresh()
                            ' Zoom extents is applied only when this is the tab's only series.
                            If .Series.Count = 1 Then ActiveGraphTab.ZoomExtents(Nothing, Nothing)
                        End With
                    Case enumCol.Visbl
                        .Visible = CBool(CellVal)
                    Case enumCol.XAxis
                        ' Axis, index, style and symbol enums are taken from each entry's position
                        ' in its display list.
                        .XAxis = CType(XAxisList.IndexOf(CType(CellVal, String)), clsSeries.enumXAxis)
                    Case enumCol.YAxis
                        .YAxis = CType(YAxisList.IndexOf(CType(CellVal, String)), clsSeries.enumYAxis)
                    Case enumCol.YIndx
                        .YAxisIndex = CType(IndexList.IndexOf(CType(CellVal, String)), clsSeries.enumYAxisIndex)
                    Case enumCol.LColr
                        .LineColor = Color.FromName(CType(CellVal, String))
                    Case enumCol.LStyl
                        .LineType = CType(StyleList.IndexOf(CType(CellVal, String)) - 1, clsSeries.enumLineType)
                    Case enumCol.LWdth
                        .LineWidth = CType(CellVal, Single)
                    Case enumCol.SType
                        .SymbolType = CType(SymbolList.IndexOf(CType(CellVal, String)) - 1, clsSeries.enumSymbolType)
                        dgSeries.CurrentCell.Value = SymbolList(.SymbolType + 1)
                    Case enumCol.SSize
                        ' An empty or null size becomes 0 through TestNull.
                        .SymbolSize = CType(TestNull(CellVal, 0), Single)
                    Case enumCol.SFill
                        .SymbolFill = CType(CellVal, Boolean)
                    Case enumCol.Label
                        .Label = CType(CellVal, String)
                End Select

                ' Only these columns change which data the series holds, so only they trigger a
                ' data reload. A calculated series leaves by Exit Sub here, which also skips the
                ' axis change and refresh at the end.
                Select Case ColNo
                    Case enumCol.StaIX, enumCol.PCodX, enumCol.StaID, enumCol.PCode,
                         enumCol.Dates, enumCol.TmWin, enumCol.TmAgg

                        ' Skip the following if this is a calculated series; it will be done by the calculator dialog
                        If .IsCalc Then Exit Sub

                        ' If a data-related parameter changed, update the data then change the label and series scaling
                        .GetData()
                        .GetDefaultLabel()
                        ActiveGraphTab.SetGraphTitle()

                        ' Redo the Y-axis range for this series
                        ActiveGraphTab.ResetYAxes()
                        ' The regenerated default label is written back into the Label cell,
                        ' replacing whatever label the row showed.
                        dgSeries.Item(enumCol.Label, RowNo).Value = .Label

                        ' Need to reset the profile scale limts and dates if this is the only series in the graph
                        Select Case GraphType
                            ' When the edited series is the graph's only series, it sets the
                            ' graph's date, time window, animation state and profile scales.
                            Case enumGraphType.Profile, enumGraphType.Depth, enumGraphType.Width
                                If ActiveGraphTab.Series.Count = 1 Then
                                    ActiveGraphTab.SetSeriesDateTime(CDate(.DateTime), .TimeWindow)
                                    ActiveGraphTab.AnimationInfo.TimeWindow = .TimeWindow
                                    ActiveGraphTab.AnimationInfo.DateTime = CDate(.DateTime)
                                    ActiveGraphTab.ResetProfileScales()
                                    GraphForm.ResetAnimationLimits()
                                End If
                            Case enumGraphType.Scatter
                                If ActiveGraphTab.Series.Count = 1 Then
                                    ActiveGraphTab.AnimationInfo.TimeWindow = .TimeWindow
                                End If
                            Case enumGraphType.TimeSeries
                                If ActiveGraphTab.Series.Count = 1 Then
                                    ActiveGraphTab.AnimationInfo.AggregationPeriod = .AggregationPeriod
                                End If
                        End Select

                    ' Axis assignment changes affect only scaling, so no data is reloaded.
                    Case enumCol.XAxis, enumCol.YAxis, enumCol.YIndx
                        ' If an axis-related parameter changed, recompute the y range and profile scales
                        ActiveGraphTab.ResetYAxes()
                        If GraphType = enumGraphType.Profile Then
                            ActiveGraphTab.ResetProfileScales()
                        End If
                End Select
            End With

            Select Case ColNo
                ' These ranges depend on enum order: data and axis columns need AxisChange, while
                ' appearance-only edits just refresh.
                Case enumCol.StaIX To enumCol.TmAgg, enumCol.Visbl To enumCol.YIndx
                    ActiveGraphTab.Zed.AxisChange()
            End Select

            ActiveGraphTab.Zed.Refresh()

        Catch ex As Exception
            ErrorMsg("", ex)
        End Try

    End Sub

    Private Sub dgSeries_RowsAdded(ByVal sender As Object, ByVal e As DataGridViewRowsAddedEventArgs) Handles dgSeries.RowsAdded
        ' The button update is skipped while the grid is hidden.
        If dgSeries.Visible Then
            EnableSeriesButtons()
        End If
    End Sub

    Private Sub dgSeries_RowsRemoved(ByVal sender As Object, ByVal e As DataGridViewRowsRemovedEventArgs) Handles dgSeries.RowsRemoved
        If dgSeries.Visible Then
            EnableSeriesButtons()
        End If
    End Sub

    Private Sub dgSeries_SelectionChanged(ByVal sender As Object, ByVal e As EventArgs) Handles dgSeries.SelectionChanged
        If dgSeries.Visible Then
            EnableSeriesButtons()
        End If
    End Sub

    Private Sub EnableSeriesButtons()

        Try
            ' Select, remove and calculate need at least one row; calculate stays off for
            ' histograms.
            Dim SeriesExists As Boolean = dgSeries.RowCount > 0

            btnSeriesSelect.Enabled = SeriesExists
            btnSeriesRemove.Enabled = SeriesExists
            btnCalculate.Enabled = SeriesExists And GraphType <> enumGraphType.Histogram

            ' Check if there are selected series (used for enabling all calculation/editing menu items)
            Dim SeriesRowNos As New List(Of Integer)
            ' Several selected cells in one row count as one series, so three cells in row 2 give
            ' a count of 1.
            For Each DGVCell As DataGridViewCell In dgSeries.SelectedCells
                If Not SeriesRowNos.Contains(DGVCell.RowIndex) Then SeriesRowNos.Add(DGVCell.RowIndex)
            Next
            ' Enable edit/calculator menu items
            mnuCalcConst.Enabled = SeriesRowNos.Count = 1
            ' Single-series calculator items need exactly one selected row, while Add and Subtract
            ' accept one or more.
            mnuCalcVariable.Enabled = SeriesRowNos.Count = 1
            mnuCalcPCodeLimit.Enabled = SeriesRowNos.Count = 1
            mnuCalcDailyAvgMinMax.Enabled = SeriesRowNos.Count = 1
            mnuCalcMovingAvg.Enabled = SeriesRowNos.Count = 1
            mnuCalcSine.Enabled = SeriesRowNos.Count = 1
            mnuCalcAdjust.Enabled = SeriesRowNos.Count = 1
            mnuCalcDuplicate.Enabled = SeriesRowNos.Count = 1
            mnuCalcEdit.Enabled = SeriesRowNos.Count = 1
            mnuCalcAdd.Enabled = SeriesRowNos.Count >= 1
            mnuCalcSubtract.Enabled = SeriesRowNos.Count >= 1
        Catch ex As Exception
            ErrorMsg("", ex)
        End Try

    End Sub

#End Region

    Private Sub frmSeries_FormClosed(sender As Object, e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' Window position and splitter distance are stored under the application's settings key so
        ' the next session can restore them.
        SaveWindowPos(REGAPP, Me)
        SaveSetting(REGAPP, Me.Name, "SplitterDistance", CStr(Me.SplitContainer1.SplitterDistance))
    End Sub

End Class
