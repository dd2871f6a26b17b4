' Implements the series form's Calculate menu, which turns the series in the current grid row into
' a new calculated ZedGraph curve, or rewrites a calculated series' points in place. The same file
' also moves series up and down, refreshes the table column of the series grid, and forwards
' several Tools and Files menu items to the main GraphForm. All handlers share one rule: a
' dgSeries row index is the same index into ActiveGraphTab.Series. After any change to the series
' list, the grid is cleared and rebuilt with AddSeriesToGrid, and only then is UpdateTableList
' called, so that the two lists line up again.
Option Strict Off
Option Explicit On

Imports WRDB.Controls
Imports System.ComponentModel

Partial Public Class frmSeries
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' One handler serves every Calculate menu item, and sender picks the branch. Each branch
    ''' except Edit fills NewLine with points, sets CalcDetails and extends the label, and then the
    ''' shared tail adds the curve to the tab and rebuilds the grid. A branch that exits early
    ''' leaves the tab unchanged. Any exception, including a failed cast, is reported through
    ''' ErrorMsg.
    ''' </summary>
    Private Sub mnuCalc_Click( _
        ByVal sender As System.Object, _
        ByVal e As System.EventArgs) _
    Handles _
        mnuCalcConst.Click, _
        mnuCalcAdd.Click, _
        mnuCalcSubtract.Click, _
        mnuCalcMovingAvg.Click, _
        mnuCalcDailyAvgMinMax.Click, _
        mnuCalcSine.Click, _
        mnuCalcAdjust.Click, _
        mnuCalcScatterLinear.Click, _
        mnuCalcScatterPower.Click, _
        mnuCalcScatterExponential.Click, _
        mnuCalcProbNormal.Click, _
        mnuCalcProbLogNormal.Click, _
        mnuCalcProbLogPearson.Click, _
        mnuCalcPCodeLimit.Click, _
        mnuCalcScatterOneToOne.Click, _
        mnuCalcVariable.Click, _
        mnuCalcDuplicate.Click, _
        mnuCalcEdit.Click

        Try

            'overview: this will prompt the user for information and
            'then calculate the appropriate series
            'Your calculation should do three things:
            '   calculate the X and Y values for each point
            '   create a string with details about the calculation (used for the tool tip below)
            '   label the series so the user knows its calculated

            Dim ActiveTab As clsGraphTab = ActiveGraphTab()
            ' Taken from the current grid row, so the grid must list series in the same order as
            ' ActiveTab.Series.
            Dim SourceSeries As clsSeries
            Dim NewLine As ZedGraph.LineItem
            Dim CalcDetails As String
            Dim cp As Point
            Dim RowIndex As Integer

            'determine which series we are talking about
            cp = dgSeries.CurrentCellAddress
            ' cp.Y is the current row index, for example row 3 selects ActiveTab.Series(3).
            SourceSeries = ActiveTab.Series(cp.Y)

            ' Edit rewrites the points of an existing series, so it is only allowed on series that
            ' were themselves calculated.
            If sender Is mnuCalcEdit Then

                If Not SourceSeries.IsCalc Then
                    WarningMsg("You cannot edit unless you select a calculated series.")
                    Exit Sub
                End If

            Else

                ' Add and Subtract are exempt because their two operands are chosen later in a
                ' dialog and may be any series in the list.
                If SourceSeries.IsCalc And sender IsNot mnuCalcAdd And sender IsNot mnuCalcSubtract Then
                    WarningMsg("You cannot create new calculated series from other calculated series.")
                    Exit Sub
                End If

            End If

            'we will either modify this new one or the existing one
            NewLine = New ZedGraph.LineItem( _
                SourceSeries.Label, _
                New ZedGraph.PointPairList(), _
                Color.Fuchsia, _
                ZedGraph.SymbolType.None, _
                1)

            'if this is a series created from calculation, keep track of how
            CalcDetails = ""

            'copy display properties
            NewLine.IsVisible = SourceSeries.ZedCurve.IsVisible
            ' The axis flags and Y axis index are copied so the new curve is scaled against the
            ' same axes as the current-row series, even when Add/Subtract later swaps SourceSeries
            ' for the first dialog choice.
            NewLine.IsX2Axis = SourceSeries.ZedCurve.IsX2Axis
            NewLine.IsY2Axis = SourceSeries.ZedCurve.IsY2Axis
            NewLine.YAxisIndex = SourceSeries.ZedCurve.YAxisIndex

            ' Add and Subtract combine two series chosen by the user into one new curve.
            If sender Is mnuCalcAdd Or sender Is mnuCalcSubtract Then

                Dim s As clsSeries = Nothing

                'find at which point to offset
                For i As Integer = 0 To dgSeries.SelectedCells.Count - 1
                    RowIndex = dgSeries.SelectedCells(i).RowIndex
                    If RowIndex <> dgSeries.CurrentCellAddress.Y Then
                        s = ActiveTab.Series(dgSeries.SelectedCells(i).RowIndex)
                        Exit For
                    End If
                Next

                Dim frm As New frmSelect2Series
                frm.Text = String.Format("{0} Selected Series", IIf(sender Is mnuCalcAdd, "Add", "Subtract"))

                ' {1} is filled with "plus" or "minus", and carriage returns in the result are
                ' widened to CR LF for the label.
                frm.lblInfo.Text = StringFormat("A new series will be computed, comprised of two series you select above." & _
                                                 " If no data point is found in the second series at the same time/place as a point in the first, a value will be linearly interpolated in the second for comparison." & _
                                                 "\n\n" & "For example, if you are comparing two BMD series or two WRDB table series, you can select the series in any order, and the computed differences will be equal to the values in the first series {1} coincident (or interpolated) values in the second series." & _
                                                 "\n\n" & "If you are comparing a BMD series and WRDB table series, select the WRDB table series first and then the BMD series in order to have the differences computed in a logical manner.",
                                                 IIf(sender Is mnuCalcAdd, "sum of", "difference between"),
                                                 IIf(sender Is mnuCalcAdd, "plus", "minus")).Replace(vbCr, vbCrLf)

                'add series to the combo boxes
                For Each formatSeriesRow As DataGridViewRow In dgSeries.Rows
                    ' Column 18 holds the series label. Both lists get every grid row in grid
                    ' order, so a list's SelectedIndex is also an index into
                    ' ActiveGraphTab.Series.
                    Dim _Label As String = formatSeriesRow.Cells(18).Value
                    frm.lstSeries1.Items.Add(_Label)
                    frm.lstSeries2.Items.Add(_Label)
                Next

                ' On OK, SourceSeries is replaced by the first selection and s by the second, so
                ' the result is first plus or minus second.
                If frm.ShowDialog(Me) = System.Windows.Forms.DialogResult.OK Then


                    'get current series for the first one
                    SourceSeries = ActiveGraphTab.Series(frm.lstSeries1.SelectedIndex)
                    s = ActiveGraphTab.Series(frm.lstSeries2.SelectedIndex)
                    ' The first argument is True for add and False for subtract. The label is then
                    ' replaced outright, for example "Flow + Stage", rather than having a suffix
                    ' appended.
                    ComputeAdd_Subtract(sender Is mnuCalcAdd, SourceSeries.ZedCurve, s.ZedCurve, NewLine, CalcDetails)
                    NewLine.Label.Text = SourceSeries.Label & IIf(sender Is mnuCalcAdd, " + ", " - ") & s.Label

                    frm.Dispose()
                Else
                    frm.Dispose()
                    ' Cancelling returns before the tail, so nothing is added.
                    Exit Sub
                End If

                frm = Nothing

            ElseIf sender Is mnuCalcAdjust Then

                ' Re-prompts until the input is valid, offering the previous entry as the default.
                ' A blank entry, which InputBox also returns on Cancel, quits.
                Dim _OpConst As String = ""
                Do
                    _OpConst = InputBox(String.Format("Enter arithmetic operator (one of +, -, *, or /) and then constant value to compute new calculated series to be associated with {0}:", SourceSeries.Label), _
                                "Adjust by Constant Value", _OpConst)
                    _OpConst = _OpConst.Trim()
                    If _OpConst.Trim() = "" Then Exit Sub
                    ' For example, "*2.5" passes: its length is 4, "*" is an operator and "2.5" is
                    ' numeric. "5" fails because it is only one character, and "x5" fails on its
                    ' operator.
                    If _OpConst.Length >= 2 AndAlso "+-*/".Contains(_OpConst.Substring(0, 1)) AndAlso IsNumeric(_OpConst.Substring(1)) Then
                        Exit Do
                    Else
                        WarningMsg("You must enter the arithmetic operator as the first character, and then the constant value to apply.")
                    End If
                Loop While True
                ComputeAdjust(_OpConst, SourceSeries.ZedCurve, NewLine, CalcDetails)
                NewLine.Label.Text &= " - Adjusted " & _OpConst

            ElseIf sender Is mnuCalcDuplicate Then

                ' Duplicate is an adjustment by "+0", so the source points carry over with
                ' unchanged values into a new calculated series.
                ComputeAdjust("+0", SourceSeries.ZedCurve, NewLine, CalcDetails)
                NewLine.Label.Text &= " - Duplicate "

            ElseIf sender Is mnuCalcConst Then

                Dim s As String = InputBox(String.Format("Enter constant value for new calculated series to be associated with {0}:", SourceSeries.Label), _
                                        "Calculate Constant Value")
                ' A comma decimal becomes a period because Val reads only the period as a decimal
                ' point, so "1,5" becomes 1.5. Without this, Val would stop at the comma and
                ' return 1.
                s = s.Replace(",", ".")
                ' Blank, cancelled or non-numeric input quits silently.
                If Not IsNumeric(s) Then Exit Sub
                ComputeConstant(Val(s), SourceSeries.ZedCurve, NewLine, CalcDetails)
                NewLine.Label.Text &= " - Constant=" & Val(s)

            ElseIf sender Is mnuCalcEdit Or sender Is mnuCalcVariable Then

                ' The X column is typed DateTime for time series and Double otherwise, so the grid
                ' editor validates dates or numbers to match.
                Dim table As New DataTable
                table.Columns.Add("X Values", _
                    IIf(ActiveGraphTab.GraphType = enumGraphType.TimeSeries, GetType(System.DateTime), GetType(Double)))
                table.Columns.Add("Y Values", GetType(Double))

                If sender Is mnuCalcEdit Then
                    'load the existing points
                    For i As Integer = 0 To SourceSeries.ZedCurve.NPts - 1
                        Dim p As ZedGraph.PointPair = SourceSeries.ZedCurve.Points(i)
                        Dim x As Object = p.X
                        ' Time-series X values are stored as OLE Automation date doubles. They are
                        ' shown as DateTime values here and converted back with ToOADate when
                        ' saved.
                        If ActiveGraphTab.GraphType = enumGraphType.TimeSeries Then x = DateTime.FromOADate(p.X)
                        table.Rows.Add(x, p.Y)
                        p = Nothing
                    Next
                Else
                    '100 rows
                    For i As Integer = 0 To 99
                        ' A new variable series starts with 100 empty rows for the user to fill
                        ' in.
                        table.Rows.Add()
                    Next
                End If

                Dim frm As New frmTable
                frm.SetDataTable(table)

                If frm.ShowDialog(Me) = System.Windows.Forms.DialogResult.OK Then
                    If sender Is mnuCalcEdit Then
                        'remove the current points from the original series
                        For i As Integer = 0 To SourceSeries.ZedCurve.NPts - 1
                            ' Always removing index 0 empties the curve. The loop bound NPts - 1
                            ' is evaluated once at the start, so the loop runs exactly the
                            ' original number of times.
                            SourceSeries.ZedCurve.RemovePoint(0)
                        Next
                        'set these points in the in the original series
                        For Each r As DataRow In table.Rows
                            ' Rows missing either value are skipped, so unused blank rows add no
                            ' points.
                            If Not IsDBNull(r.Item(0)) AndAlso Not IsDBNull(r.Item(1)) Then
                                If ActiveGraphTab.GraphType = enumGraphType.TimeSeries Then
                                    SourceSeries.ZedCurve.AddPoint(CDate(r(0)).ToOADate, CDbl(r(1)))
                                Else
                                    SourceSeries.ZedCurve.AddPoint(CDbl(r(0)), CDbl(r(1)))
                                End If
                            End If
                        Next
                        ActiveGraphTab.Zed.AxisChange()
                        ActiveGraphTab.Zed.Refresh()
                        frm.Dispose()
                        ' Edit changes the existing curve in place and returns before the tail, so
                        ' no new series is added and the grid is not rebuilt.
                        Exit Sub
                    Else
                        'add these currents points to the new series
                        ComputeVariable(table, SourceSeries.ZedCurve, NewLine, CalcDetails)
                    End If
                    NewLine.Label.Text &= " - Variable"
                Else
                    'they cancelled
                    frm.Dispose()
                    Exit Sub
                End If

                frm.Dispose()
                frm = Nothing


            ElseIf sender Is mnuCalcPCodeLimit Then

                ' These extremes act as "no limit" sentinels, and the check further down relies on
                ' them.
                Dim _MinCriteriaLimit As Double = Double.MinValue
                Dim _MaxCriteriaLimit As Double = Double.MaxValue

                ' For WRDB tables, the limits come from the criteria of the table's own project.
                ' The criteria object is disposed right after use.
                If SourceSeries.Table.TableType = clsTable.enumTableType.WRDB4 _
                    Or SourceSeries.Table.TableType = clsTable.enumTableType.WRDB5 _
                    Or SourceSeries.Table.TableType = clsTable.enumTableType.WRDB6 Then
                    'WRDB table - use the criteria of the table's project
                    Dim crit As New WRDB.Project.clsCriteria( _
                        SourceSeries.Table.WRDBProject, _
                        SourceSeries.Table.TableName, _
                        "")
                    ComputeLimits(ActiveGraphTab.GraphType, crit, SourceSeries.StationID, SourceSeries.PCode, SourceSeries.DateTime, SourceSeries.ZedCurve, NewLine, CalcDetails)
                    crit.Dispose()
                ElseIf SourceSeries.Table.TableType = clsTable.enumTableType.Calibration Then
                    'calibration series - use the criteria of the measured table
                    Select Case SourceSeries.Table.Calibration.tblMeasured.TableType
                        ' For calibration series, the criteria are read from the measured table.
                        ' The station and PCode are first translated to their source IDs in that
                        ' table.
                        Case clsTable.enumTableType.WRDB4, _
                            clsTable.enumTableType.WRDB5, _
                            clsTable.enumTableType.WRDB6
                            Dim crit As New WRDB.Project.clsCriteria( _
                                SourceSeries.Table.Calibration.tblMeasured.WRDBProject, _
                                SourceSeries.Table.Calibration.tblMeasured.TableName, _
                                "")
                            ComputeLimits( _
                                ActiveGraphTab.GraphType, _
                                crit, _
                                SourceSeries.Table.Calibration.GetSourceStationID(SourceSeries.StationID, SourceSeries.PCode), _
                                SourceSeries.Table.Calibration.GetSourcePCode(SourceSeries.StationID, SourceSeries.PCode), _
                                SourceSeries.DateTime, _
                                SourceSeries.ZedCurve, NewLine, CalcDetails)
                            crit.Dispose()
                    End Select
                Else
                    'load criteria limits
                    If SourceSeries.Table.PCodeSupport.ContainsKey(SourceSeries.PCode) Then
                        _MinCriteriaLimit = SourceSeries.Table.PCodeSupport(SourceSeries.PCode).MinCriteria
                        _MaxCriteriaLimit = SourceSeries.Table.PCodeSupport(SourceSeries.PCode).MaxCriteria
                        ComputeLimits(_MinCriteriaLimit, _MaxCriteriaLimit, SourceSeries.ZedCurve, NewLine, CalcDetails)
                    End If
                    ' This is true when the PCode has no entry or its criteria equal both
                    ' sentinels. The warning then ends the command without adding NewLine.
                    If _MinCriteriaLimit = Double.MinValue And _MaxCriteriaLimit = Double.MaxValue Then
                        WarningMsg("No criteria limits have been set for PCode " & SourceSeries.PCode)
                        Exit Sub
                    End If
                End If


                ' The label is replaced rather than extended, naming the PCode instead of the
                ' series.
                NewLine.Label.Text = SourceSeries.PCode & " - Criteria Limits"

            ElseIf sender Is mnuCalcDailyAvgMinMax Then

                Dim frm As New frmCalcAvgMinMax
                If frm.ShowDialog(Me) = System.Windows.Forms.DialogResult.OK Then
                    Dim s As String = frm.txtTime.Text
                    ' The time text is only checked with IsDate here and is passed on as a string.
                    If Not IsDate(s) Then
                        frm.Dispose()
                        WarningMsg("You must enter a valid time!")
                        Exit Sub
                    End If
                    ' Avg is the default. If more than one option were checked, Max wins because
                    ' it is tested last.
                    Dim _opt As enumAvgMinMax = enumAvgMinMax.Avg
                    If frm.optMin.Checked Then _opt = enumAvgMinMax.Min
                    If frm.optMax.Checked Then _opt = enumAvgMinMax.Max
                    ComputeDailyAvgMinMax(SourceSeries.ZedCurve, NewLine, CalcDetails, _opt, s)
                    ' Choose is 1-based, so an option value of 0 picks "Avg", 1 picks "Min" and 2
                    ' picks "Max".
                    NewLine.Label.Text &= " - Daily " & Choose(CInt(_opt) + 1, "Avg", "Min", "Max")
                Else
                    frm.Dispose()
                    Exit Sub
                End If
                frm.Dispose()
                frm = Nothing

            ElseIf sender Is mnuCalcMovingAvg Then

                Dim s As String = InputBox(String.Format("Enter the number of periods in the moving average to be associated with {0}:", SourceSeries.Label), _
                                        "Moving Average Curve Fit", CStr(7))
                If Not IsNumeric(s) Then Exit Sub
                ' Periods below 2 are rejected. A fractional entry passes this check and is then
                ' rounded by CInt, for example "2.5" gives Val 2.5, which passes, and CInt gives 2
                ' because of banker's rounding.
                If Val(s) < 2 Then
                    ErrorMsg("You must enter an integer number of periods greater than 1.", Nothing)
                    Exit Sub
                End If
                ComputeMovingAvg(CInt(Val(s)), SourceSeries.ZedCurve, NewLine, CalcDetails)
                NewLine.Label.Text &= " - Moving Avg=" & Val(s)

            ElseIf sender Is mnuCalcSine Then

                Dim s As String
                s = InputBox(String.Format("Enter the sine curve period in days (e.g., 365 computes an annual cycle) to be associated with {0}:", SourceSeries.Label), _
                                        "Sine Curve Fit", CStr(365))
                If Not IsNumeric(s) Then Exit Sub
                ' The period, in days, is the only field set before the fit. The input defaults to
                ' 365 for an annual cycle.
                Dim sine As New structSineCurve
                sine.Period = Val(s)
                ComputeSineCurve(sine, SourceSeries.ZedCurve, NewLine, CalcDetails)
                NewLine.Label.Text &= " - Sine Fit=" & sine.Period

            ElseIf sender Is mnuCalcScatterOneToOne Then

                ' The four scatter items share ComputeScatterFit and differ only in the
                ' enumCurveFit value and the label suffix.
                ComputeScatterFit(enumCurveFit.OneToOne, SourceSeries.ZedCurve, NewLine, CalcDetails)
                NewLine.Label.Text &= " - 1:1 Line"

            ElseIf sender Is mnuCalcScatterLinear Then

                ComputeScatterFit(enumCurveFit.Linear, SourceSeries.ZedCurve, NewLine, CalcDetails)
                NewLine.Label.Text &= " - Linear Fit"

            ElseIf sender Is mnuCalcScatterPower Then

                ComputeScatterFit(enumCurveFit.Power, SourceSeries.ZedCurve, NewLine, CalcDetails)
                NewLine.Label.Text &= " - Power Fit"

            ElseIf sender Is mnuCalcScatterExponential Then

                ComputeScatterFit(enumCurveFit.Exponential, SourceSeries.ZedCurve, NewLine, CalcDetails)
                NewLine.Label.Text &= " - Exponential Fit"

            ElseIf sender Is mnuCalcProbNormal Then

                ' The cast requires the current series to be a clsSeriesProbability. Any other
                ' type throws and ends in the ErrorMsg handler.
                ComputeProbFit(enumProbFit.Normal, CType(SourceSeries, clsSeriesProbability).ProbOption, SourceSeries.ZedCurve, NewLine, CalcDetails)
                NewLine.Label.Text &= " - Normal Fit"

            ElseIf sender Is mnuCalcProbLogNormal Then

                ComputeProbFit(enumProbFit.LogNormal, CType(SourceSeries, clsSeriesProbability).ProbOption, SourceSeries.ZedCurve, NewLine, CalcDetails)
                NewLine.Label.Text &= " - Log-Normal Fit"

            ElseIf sender Is mnuCalcProbLogPearson Then

                ComputeProbFit(enumProbFit.LogPearson3, CType(SourceSeries, clsSeriesProbability).ProbOption, SourceSeries.ZedCurve, NewLine, CalcDetails)
                NewLine.Label.Text &= " - Log-Pearson III Fit"

            End If

            'remember how the series was computed
            ActiveTab.AddSeries(SourceSeries, NewLine, CalcDetails, False)
            ' AxisChange rescales the axes to include the new curve before Refresh redraws it.
            ActiveTab.Zed.AxisChange()
            ActiveTab.Zed.Refresh()
            EnableSeriesButtons()

            ActiveTab = Nothing

            ' The current row is captured again before Rows.Clear, which discards the current
            ' cell.
            cp = dgSeries.CurrentCellAddress
            RowIndex = cp.Y

            ' The grid and graph are hidden while rows are re-added, so they are not repainted row
            ' by row.
            dgSeries.Rows.Clear()
            dgSeries.Visible = False
            ActiveGraphTab.Zed.Visible = False
            For Each s As clsSeries In ActiveGraphTab.Series
                AddSeriesToGrid(s)
            Next
            dgSeries.Visible = True
            ActiveGraphTab.Zed.Visible = True
            ' Moves the current cell to column 2 of the row just below the one that was current.
            dgSeries.CurrentCell = dgSeries(2, RowIndex + 1)
            dgSeries.HorizontalScrollingOffset = 0
            UpdateTableList()

        Catch ex As Exception
            ErrorMsg("", ex)
        End Try
    End Sub
    ''' <summary>
    ''' One context menu serves both add buttons. SourceControl tells which button opened it: the
    ''' first argument is True for the left button, and the second is True for Create as opposed to
    ''' Existing.
    ''' </summary>
    Private Sub mnuAddExisting_Click( _
        ByVal sender As System.Object, _
        ByVal e As System.EventArgs) _
    Handles _
        mnuAddExisting.Click, _
        mnuAddCreate.Click
        ' The sender's Owner must be a ContextMenuStrip whose SourceControl is a Button, or these
        ' casts throw.
        Dim thisButton As Button = CType(CType(sender, System.Windows.Forms.ToolStripItem).Owner, _
            System.Windows.Forms.ContextMenuStrip).SourceControl

        AddSeries(thisButton Is btnAddLeft, sender Is mnuAddCreate)
    End Sub
    ''' <summary>
    ''' Refreshes column 7 of the series grid. Its combo list is set to the open file names, and
    ''' then each row shows either "Calculated: " plus the label, or its table's name.
    ''' </summary>
    Private Sub UpdateTableList()


        Try

            'add any new tables to the data grid so we can add other tables
            Dim _Files As New List(Of String)
            For Each s As String In lstFiles.Items
                _Files.Add(s)
            Next
            ' Every row's combo offers the same list of entries from lstFiles.
            dgvSeries.SetColumnFormat(DGVEditor.enumColumnTypes.ComboBox, 7, _Files)

            For i As Integer = 0 To ActiveGraphTab.Series.Count - 1
                Dim _Series As clsSeries = ActiveGraphTab.Series(i)
                ' Calculated series have no file to pick. Their cell shows the "Calculated: " text
                ' and is passed to SetCellFormatList with that text.
                If _Series.IsCalc Then
                    Dim _CalcLabel As String = "Calculated: " & _Series.Label
                    dgSeries(7, i).Value = _CalcLabel
                    dgvSeries.SetCellFormatList(7, i, _CalcLabel, "", False)
                Else
                    dgSeries(7, i).Value = _Series.Table.ToString()
                End If
                _Series = Nothing
            Next


        Catch ex As Exception
            ErrorMsg("", ex)
        End Try
    End Sub
    ''' <summary>
    ''' After a bulk edit from the grid's context menu, each selected cell is made current in turn
    ''' and SaveGrid is called, so every changed cell is written back one at a time.
    ''' </summary>
    Private Sub dgvSeries_AfterContextMenu( _
        ByVal sender As System.Object, _
        ByVal e As WRDB.Controls.ContextMenuEventArgs) _
    Handles dgvSeries.AfterContextMenu

        Select Case e.ContextMenuType
            Case ContextMenuEventArgs.ContextMenuTypeEnum.Fill, ContextMenuEventArgs.ContextMenuTypeEnum.Cut, _
                ContextMenuEventArgs.ContextMenuTypeEnum.Paste, ContextMenuEventArgs.ContextMenuTypeEnum.Delete, _
                ContextMenuEventArgs.ContextMenuTypeEnum.Undo, ContextMenuEventArgs.ContextMenuTypeEnum.Replace, _
                ContextMenuEventArgs.ContextMenuTypeEnum.Add, ContextMenuEventArgs.ContextMenuTypeEnum.Multiply, _
                ContextMenuEventArgs.ContextMenuTypeEnum.Series
                For Each c As DataGridViewCell In dgSeries.SelectedCells
                    dgSeries.CurrentCell = c
                    SaveGrid()
                Next
        End Select


    End Sub
    ''' <summary>
    ''' Shared by the four ordering buttons. It computes the target index, moves the series with
    ''' SetSeriesOrder, rebuilds the grid, and then refreshes the title, Y axes and plot.
    ''' </summary>
    Private Sub btnTop_Click( _
        ByVal sender As System.Object, _
        ByVal e As System.EventArgs) _
    Handles _
        btnUp.Click, _
        btnDown.Click, _
        btnTop.Click, _
        btnBottom.Click


        Dim RowIndex As Integer
        Dim P As Point = dgSeries.CurrentCellAddress
        Dim ActiveTab As clsGraphTab
        Dim Series As List(Of clsSeries)
        Dim s As clsSeries
        Dim _NewIndex As Integer

        ' RowIndex is the current grid row, which is also the series' index in the tab.
        RowIndex = P.Y

        ActiveTab = ActiveGraphTab()
        Series = ActiveTab.Series
        s = Series(RowIndex)

        'which button was pressed?
        If sender Is btnTop Or sender Is btnUp Then
            'top or up
            _NewIndex = Math.Max(IIf(sender Is btnTop, 0, RowIndex - 1), _
                                 0)
        Else
            'bottom or down
            _NewIndex = Math.Min(IIf(sender Is btnBottom, Series.Count, RowIndex + 1), _
                                 Series.Count)
        End If

        ' With 5 series, Up from row 2 gives 1 and Up from row 0 stays 0. Down from row 4 gives
        ' Min(5, 5) = 5, and Bottom always gives 5, the Count.
        ActiveTab.SetSeriesOrder(s, _NewIndex)
        Series = Nothing

        'Reload grid with tables in current order
        dgSeries.Rows.Clear()
        For Each _Series As clsSeries In ActiveTab.Series
            AddSeriesToGrid(_Series)
        Next

        ' Update title and axis scaling
        UpdateTableList()
        ' _NewIndex can equal the row count, so it is clamped to the last row. With 5 rows, Min(5,
        ' 4) = 4.
        dgSeries.CurrentCell = dgSeries(2, Math.Min(_NewIndex, dgSeries.Rows.Count - 1))
        dgSeries.HorizontalScrollingOffset = 0
        With ActiveTab
            ' The title and Y axes are rebuilt because they depend on the new series order.
            .SetGraphTitle()
            .ResetYAxes()
            .Zed.AxisChange()
            .Zed.Refresh()
        End With


    End Sub
    ''' <summary>
    ''' Closes this form first, and DoEvents lets the close finish before the matching item on the
    ''' main GraphForm is clicked.
    ''' </summary>
    Private Sub mnuToolsBuildSingle_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuToolsBuildSingle.Click
        Me.Close()
        Application.DoEvents()
        GraphForm.mnuToolsBuildSingle.PerformClick()
    End Sub
    ''' <summary>
    ''' Same close-then-forward pattern as above, for the multi-P build.
    ''' </summary>
    Private Sub mnuToolsBuildMultiP_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuToolsBuildMultiP.Click
        Me.Close()
        Application.DoEvents()
        GraphForm.mnuToolsBuildMultiP.PerformClick()
    End Sub
    ''' <summary>
    ''' Same close-then-forward pattern, for the multi-station/PCode build.
    ''' </summary>
    Private Sub mnuToolsBuildMultiSP_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuToolsBuildMultiSP.Click
        Me.Close()
        Application.DoEvents()
        GraphForm.mnuToolsBuildMultiSP.PerformClick()
    End Sub
    ''' <summary>
    ''' Same pattern, forwarding to the calibration tab build on GraphForm.
    ''' </summary>
    Private Sub mnuToolsBuildCalib_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuToolsBuildCalib.Click
        Me.Close()
        Application.DoEvents()
        GraphForm.mnuToolsBuildCalib.PerformClick()
    End Sub
    ''' <summary>
    ''' Opens a calibration project through GraphForm, then reloads lstFiles from OpenTables in the
    ''' same order. If there are several calibration tables, the last one's text ends up selected.
    ''' </summary>
    Private Sub mnuBuildCalibrate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuToolsBuildCalibrate.Click


        'open calibration project
        GraphForm.mnuFileCalibration.PerformClick()

        lstFiles.Items.Clear()
        For Each TableItem As clsTable In OpenTables
            lstFiles.Items.Add(TableItem.ToString())
            If TableItem.TableType = clsTable.enumTableType.Calibration Then
                lstFiles.Text = TableItem.ToString()
            End If
        Next


    End Sub
    Private Sub mnuToolsBuildPaste_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuToolsBuildPaste.Click
        GraphForm.mnuToolsPaste.PerformClick()

        dgSeries.Rows.Clear()
        For Each _Series As clsSeries In ActiveGraphTab.Series
            AddSeriesToGrid(_Series)
        Next
    End Sub
    ''' <summary>
    ''' Relies on lstFiles being listed in OpenTables order. Calibration tables hide Close and show
    ''' the calibration items, and other tables do the reverse. With no selection, visibility stays
    ''' as it was.
    ''' </summary>
    Private Sub mnuFiles_Opening(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles mnuFiles.Opening
        If Me.lstFiles.SelectedIndex <> -1 Then
            If OpenTables(Me.lstFiles.SelectedIndex).TableType = clsTable.enumTableType.Calibration Then
                mnuFilesClose.Visible = False
                mnuFilesCalibManage.Visible = True
                mnuFilesCalibTabs.Visible = True
                mnuFilesCalibRpt.Visible = True
            Else
                mnuFilesClose.Visible = True
                mnuFilesCalibManage.Visible = False
                mnuFilesCalibTabs.Visible = False
                mnuFilesCalibRpt.Visible = False
            End If
        End If
    End Sub
    ''' <summary>
    ''' Forwards to the form's Close button.
    ''' </summary>
    Private Sub mnuFilesClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFilesClose.Click
        Me.btnClose.PerformClick()
    End Sub
    ''' <summary>
    ''' Reuses the calibration manager command above.
    ''' </summary>
    Private Sub mnuFilesManageCal_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFilesCalibManage.Click
        Me.mnuToolsBuildCalibrate.PerformClick()
    End Sub
    ''' <summary>
    ''' Reuses the calibration tab build command.
    ''' </summary>
    Private Sub mnuFilesCalibTabs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFilesCalibTabs.Click
        Me.mnuToolsBuildCalib.PerformClick()
    End Sub
    ''' <summary>
    ''' Opens the calibration manager without blocking, runs its statistics by clicking its button,
    ''' and closes it. If it reports changes, the main view is refreshed and flagged as modified.
    ''' </summary>
    Private Sub mnuFilesCalibRpt_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFilesCalibRpt.Click

        Dim _StatsForm As New frmCalibrationMgr
        _StatsForm.Show(Me)
        _StatsForm.btnStats.PerformClick()
        _StatsForm.Close()
        _StatsForm.Dispose()
        If _StatsForm.HasChanged Then
            GraphForm.mnuViewRefresh.PerformClick()
            GraphForm._IsModified = True
        End If


    End Sub
End Class
