' Draws a probability plot: a series' results sorted from smallest to largest, each placed on the
' X axis at the plotting position (i+1)/(n+1), or at one minus that for the greater-than options.
' ProbOption sets the X axis title and direction and marks the series for reload, and GetData then
' fills the curves and StatsText. For calibration tables the simulated values go to ZedCurve and
' the measured values to ZedCurveMeas, which the Table setter adds to the pane. With paired-data
' calculation the simulated series is first interpolated to the measured times. AddPoints does the
' sorting and plotting and returns the min, max and mean for each curve.
Imports System.Linq
Imports System.Collections.Generic
Imports System.ComponentModel
Imports System.Drawing.Drawing2D
Imports System.Windows.Forms
Imports ZedGraph
Imports WRDBControls.ctlHtmlBuilder

Friend Class clsSeriesProbability
    Inherits clsSeries

    ''' <summary>
    ''' Chosen probability scale; AddPoints reads it for every point, and the ProbOption setter
    ''' reads it to set up the axis.
    ''' </summary>
    Private _ProbOptions As enumProbOption

    Friend Sub New(ByRef Zed As ZedGraphControl)
        MyBase.New(Zed, enumGraphType.Probability)

        Me.LineType = enumLineType.None
        Me.SymbolType = enumSymbolType.Circle
        ' Assigning through the property rather than the field also sets the X axis title and
        ' direction.
        Me.ProbOption = enumProbOption.LessThan_Incr
    End Sub

    Friend Overrides Sub GetDefaultLabel()
        ' A calibration table with a fixed series prefix uses that prefix as the label. Otherwise
        ' the label names the PCode and the station, for example "DO at ST1 Plotting Probs".
        If (Me.Table.TableType = clsTable.enumTableType.Calibration) AndAlso (Not (Me.Table.Calibration.AutoSeriesPrefix)) Then
            Me.Label = Me.Table.Calibration.SeriesPrefix
        Else
            Me.Label = String.Format("{0} at {1} Plotting Probs", Me._PCode, Me._StationID)
        End If

        Me.AutoLabel = True
    End Sub

    ''' <summary>
    ''' Same split as in the histogram series: calibration labels are stored on both curves with
    ''' their simulated and measured suffixes, and read back without the simulated suffix.
    ''' </summary>
    Public Overrides Property Label() As String
        Get
            If Table IsNot Nothing _
                AndAlso (Table.TableType = clsTable.enumTableType.Calibration) Then
                Return MyBase.Label.Replace(Table.Calibration.LegendSuffixSimulated, "").Trim
            Else
                Return MyBase.Label
            End If
        End Get
        Set(ByVal value As String)
            If Table IsNot Nothing _
                AndAlso (Table.TableType = clsTable.enumTableType.Calibration) Then
                ZedCurve.Label.Text = IIf(value = "", "", value & " ") & Table.Calibration.LegendSuffixSimulated
                ZedCurveMeas.Label.Text = IIf(value = "", "", value & " ") & Table.Calibration.LegendSuffixMeasured
            Else
                MyBase.Label = value
            End If
        End Set
    End Property

    Public Overrides Property SymbolType() As clsSeries.enumSymbolType
        Get
            Return MyBase.SymbolType
        End Get
        Set(ByVal value As enumSymbolType)
            MyBase.SymbolType = value
            ' After the base applies the chosen symbol, calibration tables hide the symbols on the
            ' simulated curve.
            If Table IsNot Nothing _
                AndAlso (Table.TableType = clsTable.enumTableType.Calibration) Then
                ZedCurve.Symbol.IsVisible = False
            End If
        End Set
    End Property

    Public Overrides Property Table() As clsTable
        Get
            Return MyBase.Table
        End Get
        Set(ByVal value As clsTable)
            MyBase.Table = value
            If Table IsNot Nothing _
                AndAlso (Table.TableType = clsTable.enumTableType.Calibration) Then
                ' The measured curve is inserted at the second position of the pane's curve list,
                ' and only when a calibration table is assigned.
                Me._Zed.GraphPane.CurveList.Insert(1, ZedCurveMeas)
            End If
        End Set
    End Property


    <DisplayName("2a. Probability Option"), Category("(Data)"), Description("Controls how probabilities are plotted on the X Axis")>
    Public Property ProbOption() As enumProbOption
        Get
            Return _ProbOptions
        End Get
        Set(ByVal Value As enumProbOption)
            _ProbOptions = Value
            Dim LessOrGreater As String = "Greater"
            ' Both LessThan options title the axis "Probability Percent Less Than"; both
            ' GreaterThan options use "Greater".
            If (_ProbOptions = enumProbOption.LessThan_Decr) Or (_ProbOptions = enumProbOption.LessThan_Incr) Then LessOrGreater = "Less"

            _Zed.GraphPane.XAxis.Title.Text = _
                String.Format("Probability Percent {0} Than", LessOrGreater)

            'Set the axis to reverse if we are using decreasing probability scale
            _Zed.GraphPane.XAxis.Scale.IsReverse = False
            ' The axis is first reset to normal, so moving from a Decr option to an Incr option
            ' undoes the reversal. Only the two Decr options reverse it.
            If (_ProbOptions = enumProbOption.LessThan_Decr) _
                Or (_ProbOptions = enumProbOption.GreaterThan_Decr) _
                Then _Zed.GraphPane.XAxis.Scale.IsReverse = True

            _NeedsReload = True
        End Set
    End Property

    Friend Overrides Sub GetData()
        If Not IsCalc AndAlso Not SuspendGetData Then
            MyBase.GetData()
            ' Nothing is read until both a station and a PCode are set.
            If (_StationID <> "") And (_PCode <> "") Then

                If Table.TableType = clsTable.enumTableType.Calibration Then
                    'Table is of type calibration

                    Dim dtMin, dtMax, dtAvg As Double

                    ' The header is started here, and each curve's block of statistics is appended
                    ' after that curve is plotted.
                    StatsText = String.Format("Station: {0}\nPCode: {1}", _StationID, _PCode)

                    Dim dtMeas As DataTable = Table.Calibration.GetData(_StationID, _PCode, clsCalibration.enumDataType.Measured)
                    Dim dtSim As DataTable = Table.Calibration.GetData(_StationID, _PCode, clsCalibration.enumDataType.Simulated)

                    ' With paired data, only the simulated values at the measured times are
                    ' plotted. They are collected into a two-column table shaped like the tables
                    ' AddPoints reads.
                    If Table.Calibration.CalcMethod = clsCalibration.enumCalcMethod.PairedData Then

                        'Need to interpolate the simulated values at the times where we have measured data

                        Dim dt As New DataTable
                        dt.Columns.Add("DateTime", GetType(Date))
                        dt.Columns.Add("Result", GetType(Double))

                        ' Simulated values are keyed and sorted by time; when a time repeats, only
                        ' the first row is kept.
                        Dim lstSim As New SortedList(Of Date, Double)
                        For Each dataRow As DataRow In dtSim.Rows
                            If Not lstSim.ContainsKey(CDate(dataRow(0))) Then
                                lstSim.Add(CDate(dataRow(0)), CDbl(dataRow(1)))
                            End If
                        Next

                        Dim dtSimValue As Double

                        For Each dataRow As DataRow In dtMeas.Rows
                            Dim DateTime As Date = CDate(dataRow(0))
                            ' Double.MinValue marks that no simulated value has been found yet,
                            ' and prevDate starting at Date.MaxValue means there is no earlier
                            ' simulated time yet.
                            dtSimValue = Double.MinValue
                            Dim prevDate As Date = Date.MaxValue
                            For Each sirDate As Date In lstSim.Keys
                                'Interpolate the value of the simulated data at the time of the measured data and add it
                                If sirDate = DateTime Then
                                    dtSimValue = lstSim(sirDate)
                                    Exit For
                                ElseIf sirDate > DateTime Then
                                    ' A measured time before the first simulated time gets no
                                    ' value.
                                    If prevDate = Date.MaxValue Then Exit For
                                    ' Linear interpolation by elapsed days between the
                                    ' neighbouring simulated times. Example: 10 on day 0 and 20 on
                                    ' day 2 give 10 + 10 × 1 / 2 = 15 for a measurement on day 1.
                                    dtSimValue = lstSim(prevDate) + (lstSim(sirDate) - lstSim(prevDate)) * DateTime.Subtract(prevDate).TotalDays / sirDate.Subtract(prevDate).TotalDays
                                    Exit For
                                Else
                                    prevDate = sirDate
                                End If
                            Next
                            ' Measured times that still hold the marker are left out, such as
                            ' times after the last simulated time.
                            If dtSimValue <> Double.MinValue Then
                                dt.Rows.Add(DateTime, dtSimValue)
                            End If
                        Next
                        AddPoints(dt, ZedCurve, dtMin, dtMax, dtAvg)
                    Else
                        AddPoints(dtSim, ZedCurve, dtMin, dtMax, dtAvg)
                    End If

                    ' The simulated block is formatted now because the AddPoints call for the
                    ' measured curve below overwrites dtMin, dtMax and dtAvg. Count is the curve's
                    ' point count, while the non-calc, non-detect and exceed counts come from the
                    ' simulated table.
                    With Table.Calibration.tblSimulated
                        StatsText &= String.Format("\n*{0} Values*\nCount: {1}\nNon-Calc: {2}\nNon-Det: {3}\nExceed: {4} ({8:N1}%)\nMin Value: {5:N3}\nMax Value: {6:N3}\nMean Value: {7:N3}", _
                                                   Table.Calibration.LegendSuffixSimulated, _
                                                   ZedCurve.NPts, _
                                                   .NumNonCalc, _
                                                   .NumNonDetect, _
                                                   .NumExceed, dtMin, dtMax, dtAvg, _
                                                   .NumExceed * 100 / Math.Max(ZedCurve.NPts, 1))
                    End With

                    AddPoints(dtMeas, ZedCurveMeas, dtMin, dtMax, dtAvg)
                    With Table.Calibration.tblMeasured
                        StatsText &= String.Format("\n*{0} Values*\nCount: {1}\nNon-Calc: {2}\nNon-Det: {3}\nExceed: {4} ({8:N1}%)\nMin Value: {5:N3}\nMax Value: {6:N3}\nMean Value: {7:N3}", _
                                                   Table.Calibration.LegendSuffixMeasured, _
                                                   ZedCurveMeas.NPts, _
                                                   .NumNonCalc, _
                                                   .NumNonDetect, _
                                                   .NumExceed, dtMin, dtMax, dtAvg, _
                                                   .NumExceed * 100 / Math.Max(ZedCurveMeas.NPts, 1))
                    End With

                Else
                    Dim min, max, avg As Double

                    ' Other tables plot the results that GetResults returns for the station and
                    ' PCode, with Double's full range passed for both pairs of numeric limits.
                    AddPoints(Table.GetResults(_StationID, _PCode, _
                                               #1/1/1000#, #1/1/1000#, _
                                               Double.MinValue, Double.MaxValue, _
                                               Double.MinValue, Double.MaxValue), _
                              ZedCurve, min, max, avg)

                    StatsText = String.Format("Station: {0}\nPCode: {1}\nCount: {2}\nNon-Calc: {3}\nNon-Det: {4}\nExceed: {5} ({9:N1}%)\nMin Value: {6:N3}\nMax Value: {7:N3}\nMean Value: {8:N3}", _
                        _StationID, _PCode, ZedCurve.NPts, Table.NumNonCalc, Table.NumNonDetect, Table.NumExceed, min, max, avg, _
                        Table.NumExceed * 100 / Math.Max(ZedCurve.NPts, 1))

                End If

            End If
            _NeedsReload = False
        End If
    End Sub

    ''' <summary>
    ''' Clears zc, plots the rows of dt in ascending Result order and returns their min, max and
    ''' mean through the ByRef arguments. dt must have a Result column, and column 1 of each row is
    ''' read as the plotted value.
    ''' </summary>
    Private Sub AddPoints(ByVal dt As DataTable, ByVal zc As LineItem, ByRef min As Double, ByRef max As Double, ByRef avg As Double)

        zc.Clear()

        Dim total As Double = 0
        min = Single.MaxValue
        max = Single.MinValue

        ' Sorting goes through DefaultView, so rows are read in value order while dt.Rows keeps
        ' its stored order.
        dt.DefaultView.Sort = "Result"

        For i As Integer = 0 To dt.Rows.Count - 1
            Dim dblResult As Double = CDbl(dt.DefaultView(i).Item(1))
            total = total + dblResult
            min = Math.Min(min, dblResult)
            max = Math.Max(max, dblResult)
            ' Plotting position of the (i+1)-th smallest of n values. Example: with 4 values the
            ' positions are 0.2, 0.4, 0.6 and 0.8, and for the GreaterThan options they become
            ' 0.8, 0.6, 0.4 and 0.2.
            Dim dblPercent As Double = (i + 1) / (dt.Rows.Count + 1)
            If (_ProbOptions = enumProbOption.GreaterThan_Decr) Or (_ProbOptions = enumProbOption.GreaterThan_Incr) Then
                dblPercent = 1 - dblPercent
            End If
            zc.AddPoint(dblPercent, dblResult)
            Application.DoEvents()
        Next
        ' An empty table yields zero for min, max and mean instead of the starting extremes.
        If zc.NPts = 0 Then
            min = 0 : max = 0 : avg = 0
        Else
            avg = total / zc.NPts
        End If

    End Sub

End Class
