Option Explicit On
Imports System.Drawing
''' <summary>
''' This time-series series draws calibration data as two curves: simulated on ZedCurve and
''' measured on ZedCurveMeas. Otherwise it plots one station and parameter from the table,
''' optionally aggregated by period.
''' </summary>
Friend Class clsSeriesTimeSeries
    Inherits clsSeries

    ''' <summary>
    ''' The value is in hours; 0 disables line breaks.
    ''' </summary>
    Friend _MissingDataInterval As Double = 0.0

    Friend Sub New(ByRef Zed As ZedGraph.ZedGraphControl)
        MyBase.New(Zed, modGraph.enumGraphType.TimeSeries)
    End Sub

    <System.ComponentModel.DisplayName("8. Aggregation Period"), _
    System.ComponentModel.Category("(Data)"), _
    System.ComponentModel.Description("Time period over which data are aggregated for display of statistical data"), _
    System.ComponentModel.ReadOnly(False)> _
    Public Property AggregationPeriod_TS() As modGraph.enumAggregationPeriod
        Get
            ' This only forwards to the base property so it can have its own display name and
            ' category in the property grid.
            Return MyBase.AggregationPeriod
        End Get
        Set(ByVal value As modGraph.enumAggregationPeriod)
            MyBase.AggregationPeriod = value
        End Set
    End Property

    Friend Overrides Sub GetDefaultLabel()
        ' A calibration table with a fixed prefix uses that prefix. Otherwise the label is
        ' built as "PCode at StationID".
        If Table.TableType = clsTable.enumTableType.Calibration AndAlso Not Table.Calibration.AutoSeriesPrefix Then
            Label = Table.Calibration.SeriesPrefix
        Else
            Label = String.Format("{0} at {1}", _PCode, _StationID)
        End If
        AutoLabel = True
    End Sub

    Public Overrides Property Label() As String
        Get
            If Not Table Is Nothing AndAlso Table.TableType = clsTable.enumTableType.Calibration Then
                ' The stored label carries the simulated suffix the setter appended, so it is
                ' stripped to return the bare text. The first matching format's own simulated
                ' suffix is removed too.
                Dim strTcode As String = MyBase.Label.Replace(Table.Calibration.LegendSuffixSimulated, "").Trim
                For Each sf As clsSeriesFormat In Table.Calibration.SeriesFormats
                    ' Like is VB pattern matching, and an empty filter matches every station
                    ' or parameter.
                    If String.IsNullOrEmpty(sf.StationFilter) OrElse Me.StationID Like sf.StationFilter Then
                        If String.IsNullOrEmpty(sf.ParameterFilter) OrElse Me.PCode Like sf.ParameterFilter Then
                            ' Only a format with a nonblank simulated suffix ends the search;
                            ' other matching formats fall through.
                            If sf.LegendSuffixSimulated.Trim <> "" Then
                                Return strTcode.Replace(sf.LegendSuffixSimulated, "").Trim
                            End If
                        End If
                    End If
                Next
                Return strTcode.Trim
            Else
                Return MyBase.Label
            End If
        End Get
        Set(ByVal Value As String)
            If Not Table Is Nothing AndAlso Table.TableType = clsTable.enumTableType.Calibration Then
                ' A blank value yields just the suffix with no leading space. Both curves
                ' share the text and differ only by their suffixes.
                ZedCurve.Label.Text = IIf(Value = "", "", Value & " ") & Table.Calibration.LegendSuffixSimulated
                ZedCurveMeas.Label.Text = IIf(Value = "", "", Value & " ") & Table.Calibration.LegendSuffixMeasured
                For Each sf As clsSeriesFormat In Table.Calibration.SeriesFormats
                    If String.IsNullOrEmpty(sf.StationFilter) OrElse Me.StationID Like sf.StationFilter Then
                        If String.IsNullOrEmpty(sf.ParameterFilter) OrElse Me.PCode Like sf.ParameterFilter Then
                            ' The EndsWith test keeps repeated sets from appending the same
                            ' suffix again.
                            If sf.LegendSuffixSimulated.Trim <> "" And Not ZedCurve.Label.Text.EndsWith(sf.LegendSuffixSimulated.Trim) Then
                                ZedCurve.Label.Text &= " " & sf.LegendSuffixSimulated.Trim
                            End If
                            If sf.LegendSuffixMeasured.Trim <> "" And Not ZedCurveMeas.Label.Text.EndsWith(sf.LegendSuffixMeasured.Trim) Then
                                ZedCurveMeas.Label.Text &= " " & sf.LegendSuffixMeasured.Trim
                            End If
                            ' Only the first format whose filters both match is applied, even
                            ' when its suffixes are blank.
                            Exit For
                        End If
                    End If
                Next
            Else
                MyBase.Label = Value
            End If
        End Set
    End Property

    Public Overrides Property Table() As clsTable
        Get
            Return MyBase.Table
        End Get
        Set(ByVal value As clsTable)
            MyBase.Table = value
            ' The measured curve must be in CurveList to be drawn. Index 0 or 1 sets whether
            ' it sits before or after the first existing curve, depending on SeriesOrder.
            If Not value Is Nothing AndAlso Table.TableType = clsTable.enumTableType.Calibration Then
                Dim index As Integer = 0
                If Table.Calibration.SeriesOrder = clsCalibration.enumOrder.ByStation Then
                    index = 0
                Else
                    index = 1
                End If
                _Zed.GraphPane.CurveList.Insert(index, ZedCurveMeas)
            End If
        End Set
    End Property

    Public Overrides Property SymbolType() As clsSeries.enumSymbolType
        Get
            Return MyBase.SymbolType
        End Get
        Set(ByVal value As clsSeries.enumSymbolType)
            MyBase.SymbolType = value
            If Not Table Is Nothing AndAlso Table.TableType = clsTable.enumTableType.Calibration Then
                ' This runs after the base setter so the simulated calibration curve stays a
                ' plain line whatever symbol type is chosen.
                ZedCurve.Symbol.IsVisible = False
            End If
        End Set
    End Property

    <System.ComponentModel.DisplayName("5. Break Interval"), _
    System.ComponentModel.Category("Format: Lines"), _
    System.ComponentModel.Description("Set to 0 to always connect points with lines. Otherwise, is maximum number of hours for points to be connected. When this interval is exceeded, there is a break in the line indicating missing data.")> _
    Public Property MissingDataInterval() As Double
        Get
            Return _MissingDataInterval
        End Get
        Set(ByVal value As Double)
            _MissingDataInterval = value
            ' Break markers are inserted while points are loaded, so a new interval requires a
            ' full reload.
            GetData()
        End Set
    End Property

    ''' <summary>
    ''' Adds an X-MAXDOUBLE point to break the line between non-adjacent data when MissingDataInterval
    ''' is not zero and LineType is not None.
    ''' </summary>
    ''' <param name="ZedCurve">Curve object</param>
    ''' <param name="dt">Date/time for this data point</param>
    ''' <remarks></remarks>
    Private Sub CheckMissing(ByVal ZedCurve As ZedGraph.CurveItem, ByVal dt As Date)
        ' No break is added before the first point, when the interval is 0, or when no line is
        ' drawn, because breaks only affect connecting lines.
        If ZedCurve.NPts > 0 AndAlso MissingDataInterval > 0.0 AndAlso LineType <> enumLineType.None Then
            Dim LastXDbl As Double = ZedCurve.Points(ZedCurve.NPts - 1).X
            ' OADate values are in days, so the gap is scaled to hours. For example, a last
            ' point at 1.0 and a new date at 1.5 give 12 hours, which exceeds an interval of 6
            ' and inserts a break.
            Dim DXHOURS As Double = (dt.ToOADate - LastXDbl) * 24.0
            ' ZedGraph treats Double.MaxValue as a missing point, so the line is not drawn
            ' across it.
            If DXHOURS > MissingDataInterval Then ZedCurve.AddPoint(Double.MaxValue, Double.MaxValue)
        End If
    End Sub

    ''' <summary>
    ''' This rebuilds the curve points from the table and recomputes StatsText. It exits early
    ''' while statistics are being calculated, when there is no valid table, or while loading is
    ''' suspended.
    ''' </summary>
    Friend Overrides Sub GetData()
        Dim ScaleType As clsAxis.enumScaleType
        Dim Calib As clsCalibration
        Dim dtMeas As DataTable
        Dim dtSim As DataTable
        Dim Stats() As clsCalibration.structStats
        Dim intValCount As Integer
        Dim EStats As clsCalibration.structErrorStats

        Try

            'Return if we are currently calculating series statistics. 
            If IsCalc Then Exit Sub

            'Return if there is no table or the table is invalid 
            If Table Is Nothing OrElse Not Table.TableIsValid Then Exit Sub

            'Return if the SuspendGetData flag is true.
            If SuspendGetData Then Exit Sub

            'Call the base class method
            MyBase.GetData()

            'Each Series is associated with a station ID and a parameter code.
            If _StationID <> "" And _PCode <> "" Then

                'Get the axis scale type from the AxisExtra object attached to the Axis Tag
                ScaleType = clsAxis.AxisExtra(_Zed.GraphPane.XAxis.Tag).ScaleType

                'For calibration data the DataTable contains Measured and Simulated data
                If Table.TableType = clsTable.enumTableType.Calibration Then

                    'Set reference for cleaner code.
                    Calib = Table.Calibration

                    'Get the measured and simulated data for this curve
                    dtMeas = Calib.GetData(_StationID, _PCode, clsCalibration.enumDataType.Measured)
                    ' Either table may be Nothing, in which case its loop is skipped and the
                    ' curve stays empty.
                    dtSim = Calib.GetData(_StationID, _PCode, clsCalibration.enumDataType.Simulated)

                    'Now loop through the simulated data, add points to ZedCurve. 
                    'See comments in the measured data loop below for other details.
                    ZedCurve.Clear()
                    If Not dtSim Is Nothing Then
                        For Each dr As DataRow In dtSim.Rows
                            Dim dt As Date = CDate(dr.Item(0))
                            If ScaleType = clsAxis.enumScaleType.Date_Julian Then
                                ' On a Julian scale every date is moved into 1900 so different
                                ' years overlay on one annual axis.
                                dt = New Date(1900, dt.Month, 1, dt.Hour, dt.Minute, dt.Second).AddDays(dt.Day - 1)
                            End If
                            ZedCurve.AddPoint(dt.ToOADate, CDbl(dr.Item(1)))
                        Next
                    End If

                    'Now do the same for measured data, using the DataTable created when the table 
                    'was opened, as cloned, sorted Gagings and Sample DataViews. Note that this is a
                    'a clone from clsCalibration Dictionary object of actual worksheet data.

                    'This creates a new datatable with merged sample and gage data 
                    '(setting the date to gage time if available)  unique to this station and
                    'pcode, and time-ordered. This is currently a clone of underlying 
                    'datatable that comes from the worksheet.
                    'Iterate through the datatable and add points to ZedCurve
                    ZedCurveMeas.Clear()
                    If Not dtMeas Is Nothing Then
                        For Each dr As DataRow In dtMeas.Rows
                            Dim Dt0 As Date = CDate(dr.Item(0))

                            'Convert dates to Julian if selected
                            If ScaleType = clsAxis.enumScaleType.Date_Julian Then
                                Dt0 = New Date(1900, Dt0.Month, 1, Dt0.Hour, Dt0.Minute, Dt0.Second).AddDays(Dt0.Day - 1)
                            End If

                            'Add the point to the curve for a Measured value
                            ZedCurveMeas.AddPoint(Dt0.ToOADate, CDbl(dr.Item(1)))
                        Next
                    End If

                    'Calculate statistics and put text in StatsText
                    Stats = Nothing
                    Calib.CalcStats(dtMeas, dtSim, Stats, intValCount, EStats, Nothing)
                    If Not Stats Is Nothing Then
                        ' The simulated block uses Stats(1) and the measured block uses
                        ' Stats(0).
                        StatsText = String.Format("Station: {0}\nPCode: {1}" & _
                            "\nMin Date: {2}\nMax Date: {3}" & _
                            "\n----{4} Data----" & _
                            "\nCount: {5}" & _
                            "\nMean Value: {6:N3}" & _
                            "\n{7} %tile: {8:N3}" & _
                            "\n{9} %tile: {10:N3}" & _
                            "\n----{11} Data----" & _
                            "\nCount: {12}" & _
                            "\nMean Value: {13:N3}" & _
                            "\n{14} %tile: {15:N3}" & _
                            "\n{16} %tile: {17:N3}", _
                            _StationID, _PCode, _
                            Table.Calibration.MinDate.ToString(modCommon.MyDateTimeFormat), Table.Calibration.MaxDate.ToString(modCommon.MyDateTimeFormat), _
                            Table.Calibration.LegendSuffixSimulated, Stats(1).Count, Stats(1).Mean, Calib.PercentileStringLo, Calib.PercentileLo(Stats(1).Percentiles), Calib.PercentileStringHi, Calib.PercentileHi(Stats(1).Percentiles), _
                            Table.Calibration.LegendSuffixMeasured, Stats(0).Count, Stats(0).Mean, Calib.PercentileStringLo, Calib.PercentileLo(Stats(0).Percentiles), Calib.PercentileStringHi, Calib.PercentileHi(Stats(0).Percentiles))
                    End If

                    'Set no-longer-used reference to nothing to help with garbage collection
                    Calib = Nothing

                Else
                    Dim Curve As ZedGraph.LineItem = ZedCurve
                    Dim dr As DataRow

                    'Check for valid table for a WRDB6 data table
                    If Table.TableType = clsTable.enumTableType.WRDB6 Then
                        ' A WRDB6 project or table can disappear after the series is set up.
                        ' Exiting here, before Clear, keeps the previous points.
                        If Table.WRDBProject Is Nothing OrElse Not Table.WRDBProject.DB.TableViewExists(Table.TableName) Then
                            modCommon.WarningMsg("Unable to retrieve data from WRDB because either the Project or table are no longer available.")
                            Exit Sub
                        End If
                    End If

                    Curve.Clear()

                    'Read the data for this station from the table, using the
                    'extended criteria properties that are in the MoreCriteria
                    'object of this series.
                    Dim vmc As clsMoreCriteria = MoreCriteria
                    Dim dTable As DataTable
                    ' With no extra criteria, #1/1/1000# is passed for both dates, with full
                    ' Double ranges for depth and width and no code lists.
                    If Not MoreCriteria Is Nothing AndAlso MoreCriteria.ToString <> "None" Then
                        dTable = Table.GetResults(_StationID, _PCode, vmc.MinDate, vmc.MaxDate, vmc.MinDepth, vmc.MaxDepth, vmc.MinWidth, vmc.MaxWidth, vmc.lstCCodes, vmc.lstLCodes, vmc.lstSCodes, vmc.lstQCodes)
                    Else
                        dTable = Table.GetResults(_StationID, _PCode, #1/1/1000#, #1/1/1000#, Double.MinValue, Double.MaxValue, Double.MinValue, Double.MaxValue, Nothing, Nothing, Nothing, Nothing)
                    End If
                    vmc = Nothing

                    ' An empty result leaves the cleared curve and the previous StatsText.
                    If dTable Is Nothing OrElse dTable.Rows.Count = 0 Then Exit Sub

                    ' These start at the extremes so the first value replaces them.
                    Dim sum As Double = 0
                    Dim min As Single = Single.MaxValue
                    Dim max As Single = Single.MinValue
                    ' The sorted dictionary keeps period dates ascending, which CheckMissing
                    ' and the bar begin dates depend on. It also gathers rows that share a
                    ' date under one key.
                    Dim Values As New SortedDictionary(Of Date, List(Of Double))

                    For Each dr In dTable.Rows
                        Dim Dt As Date = CDate(dr.Item(0))
                        Dim Date0 As Date

                        'Aggregate longer summary periods using values assigned as begin, middle or end. This routine
                        'collects the values for each aggregation date in a sorted dictionary.
                        Select Case AggregationPeriod
                            Case modGraph.enumAggregationPeriod.None 'No summarization
                                Date0 = Dt
                            Case modGraph.enumAggregationPeriod.Minute 'Minutes
                                ' AggAssign 0, 1 or 2 selects the first, second or third
                                ' Choose value, since Choose is one-based. For example,
                                ' 10:17:45 with AggAssign 1 becomes 10:17:30.
                                Date0 = New Date(Dt.Year, Dt.Month, Dt.Day, Dt.Hour, Dt.Minute, 0).AddSeconds(Choose(AggAssign + 1, 0, 30, 60))
                            Case modGraph.enumAggregationPeriod.Hour 'Hours
                                Date0 = New Date(Dt.Year, Dt.Month, Dt.Day, Dt.Hour, 0, 0).AddMinutes(Choose(AggAssign + 1, 0, 30, 60))
                            Case modGraph.enumAggregationPeriod.Day 'Days
                                Date0 = New Date(Dt.Year, Dt.Month, Dt.Day, 0, 0, 0).AddHours(Choose(AggAssign + 1, 0, 12, 24))
                            Case modGraph.enumAggregationPeriod.Week 'Weeks
                                ' DayOfWeek is 0 on Sunday, so weeks start on Sunday. A
                                ' Thursday maps back to that Sunday, plus 3.5 days (Wednesday
                                ' noon) for the middle or 7 days for the end.
                                Date0 = Dt.Date.AddDays(-Dt.Date.DayOfWeek).AddDays(Choose(AggAssign + 1, 0, 3.5, 7))
                            Case modGraph.enumAggregationPeriod.Month 'Months
                                ' The middle uses the 15th (the first plus 14 days), and the
                                ' end uses the first of the next month.
                                Date0 = New Date(Dt.Year, Dt.Month, 1, 0, 0, 0).AddMonths(Choose(AggAssign + 1, 0, 0, 1)).AddDays(Choose(AggAssign + 1, 0, 14, 0))
                            Case modGraph.enumAggregationPeriod.Year 'Years
                                Date0 = New Date(Dt.Year, 1, 1).AddYears(Choose(AggAssign + 1, 0, 0, 1))
                                'Use July 1 as middle date for aggregation period
                                If AggAssign = enumAggAssign.Middle Then Date0 = New Date(Date0.Year, 7, 1)
                                'Use December 31 as ending date for aggregation period
                                If AggAssign = enumAggAssign.End Then Date0 = Date0.AddDays(-1)
                        End Select

                        'Add this date to the collection if does not already exist
                        If Not Values.ContainsKey(Date0) Then Values.Add(Date0, New List(Of Double))

                        'Add this value to the collection for this date
                        Values.Item(Date0).Add(CDbl(dr.Item(1)))

                    Next


                    ' Keys are sorted, so this is the earliest year; Julian folding moves
                    ' every date into it.
                    Dim firstYear As Integer = Values.Keys.First.Year
                    Dim keys As Date() = Values.Keys.ToArray()

                    ' i indexes keys, and for bars it also indexes rows of the table's default
                    ' view.
                    For i As Integer = 0 To Values.Keys.Count - 1
                        Dim key As Date = keys(i)
                        Dim esum As Double
                        Dim intNumLessThan As Integer = 0
                        Dim eMed, eMean, eMin, eMax As Double
                        ' esum takes CalcStats' Mean argument, so the value plotted for
                        ' aggregated lines and bars is the period mean.
                        modProbability.CalcStats(Values(key).ToArray, eMed, esum, eMean, intNumLessThan, eMin, eMax)

                        'For non-aggregated "none" points and line, add each point
                        If AggregationPeriod = modGraph.enumAggregationPeriod.None And LineType <> clsSeries.enumLineType.Bars Then
                            For Each eValue As Double In Values(key)

                                'Convert dates to Julian if selected
                                If ScaleType = clsAxis.enumScaleType.Date_Julian Then
                                    key = New DateTime(firstYear, key.Month, 1, key.Hour, key.Minute, key.Second).AddDays(key.Day - 1)
                                End If

                                'Check to see if we need to insert X=MAXDOUBLE point(s) to break the line between non-adjacent data.
                                Me.CheckMissing(ZedCurve, key)

                                'Add the point to the curve
                                ZedCurve.AddPoint(key.ToOADate, eValue)
                                sum += eValue

                                'Calculate the minimum and maximum sample values for labels
                                min = Math.Min(min, eValue)
                                max = Math.Max(max, eValue)
                            Next
                            ' The sum, min and max were already accumulated per value, so the
                            ' period-level accumulation below is skipped.
                            Continue For
                        ElseIf LineType = clsSeries.enumLineType.Bars And ScaleType <> clsAxis.enumScaleType.Date_Julian Then
                            Dim begindate As Date
                            ' A bar spans from its begin date to key. The first bar reuses the
                            ' gap to the second key, mirrored backwards. Later bars begin at
                            ' the previous key.
                            If key = Values.Keys.First Then
                                Dim begininterval As TimeSpan = TimeSpan.Zero
                                If keys.Length > 1 Then
                                    begininterval = keys(1).Subtract(key)
                                End If
                                begindate = key.Add(-begininterval)
                            Else
                                begindate = keys(i - 1)
                            End If

                            ' These four points trace the bar outline: up at the begin date,
                            ' across at esum, and down at key.
                            ZedCurve.AddPoint(begindate.ToOADate, 0)
                            ZedCurve.AddPoint(begindate.ToOADate, esum)
                            ZedCurve.AddPoint(key.ToOADate, esum)
                            ZedCurve.AddPoint(key.ToOADate, 0)
                        ElseIf ScaleType = clsAxis.enumScaleType.Date_Julian Then

                            'Convert dates to Julian if selected
                            If ScaleType = clsAxis.enumScaleType.Date_Julian Then
                                key = New DateTime(firstYear, key.Month, 1, key.Hour, key.Minute, key.Second).AddDays(key.Day - 1)
                            End If

                            'Check to see if we need to insert X=MAXDOUBLE point(s) to break the line between non-adjacent data.
                            Me.CheckMissing(ZedCurve, key)

                            'Add the point to the curve
                            ZedCurve.AddPoint(key.ToOADate, esum)

                        ElseIf IsBoxWhisker Then
                            'Create box-whisker series if selected

                            'Add width
                            Dim Width As Double = Choose(AggregationPeriod + 1, 0, 0, 1 / 24, 1, 7, 30, 365) / 2
                            ' Width is the Choose entry for the period in days, scaled by
                            ' SymbolSize/10. For example, an entry of 1 day with SymbolSize 5
                            ' gives 0.5 day.
                            Width = Choose(AggregationPeriod + 1, 0, 0, 1 / 24, 1, 7, 30, 365) * SymbolSize / 10

                            Dim Mean As Double, BW25 As Double, BW75 As Double, BWMin As Double, BWMax As Double
                            CalcStats(Values(key), Mean, BW25, BW75, BWMin, BWMax)

                            'Add the mean of the probability distribution to LineType
                            With ZedCurve
                                'if this is not a no-line chart, add the line data
                                If Me.LineType <> clsSeries.enumLineType.None Then
                                    Me.CheckMissing(ZedCurve, key)
                                    ' The mean is added both before and after the box so the
                                    ' line passes through the symbol.
                                    .AddPoint(key.ToOADate, Mean)
                                End If
                                'Make sure this is always visible.
                                .Line.IsVisible = True
                                'Make sure style is solid line if None LineType is cleared.
                                If Me.LineType = enumLineType.None Then .Line.Style = System.Drawing.Drawing2D.DashStyle.Solid

                                'Add the box-whisker
                                Dim Values1 As List(Of Double) = IIf(SymbolType = clsSeries.enumSymbolType.Box_Whisker, Nothing, Values.Item(key))
                                ' The period's raw values are passed only when the symbol type
                                ' is not Box_Whisker.
                                AddBWSymbol(ZedCurve, key.ToOADate, Width, Mean, BW25, BW75, BWMin, BWMax, Values1)
                                'and add the second point to the line item if needed.
                                'Lines are drawn in next routine.
                                If Me.LineType <> clsSeries.enumLineType.None Then
                                    .AddPoint(key.ToOADate, Mean)
                                End If
                            End With
                        Else
                            'Check to see if we need to insert X=MAXDOUBLE point(s) to break the line between non-adjacent data.
                            Me.CheckMissing(ZedCurve, key)

                            'Add the bar or line point
                            ZedCurve.AddPoint(key.ToOADate, esum)
                        End If

                        'Increment the sum of all data for the average statistic  and calculate
                        'the minimum and maximum sample values for labels
                        sum += esum
                        ' For aggregated series, min, max and mean are taken over period
                        ' totals, not individual samples.
                        min = Math.Min(min, esum)
                        max = Math.Max(max, esum)

                    Next

                    'Write text to StatsText for this series.
                    'Get the date range for the label
                    Dim minDate, maxDate As Date
                    ' With no points, the label shows zero values and the current time for
                    ' both dates.
                    If Curve.NPts = 0 Then
                        min = 0
                        max = 0
                        minDate = Now()
                        maxDate = Now()
                    Else
                        minDate = Values.Keys.First
                        maxDate = Values.Keys.Last
                    End If

                    ' Count is the number of distinct dates or periods, and the mean divides
                    ' the running sum by it. Max(…,1) keeps an empty set from dividing by
                    ' zero. The exceed percentage uses raw rows, so 3 of 60 rows gives 5.0%.
                    ' VB does not treat \n as an escape, so the text holds literal backslash-n
                    ' pairs.
                    StatsText = String.Format(
                        "Station: {0}\nPCode: {1}" & _
                        "\nCount: {2}" & _
                        "\nNon-Calc: {3}" & _
                        "\nNon-Det: {4}" & _
                        "\nExceed: {5} ({11:N1}%)" & _
                        "\nMin Date: {6}" & _
                        "\nMax Date: {7}" & _
                        "\nMin Value: {8:N3}" & _
                        "\nMax Value: {9:N3}" & _
                        "\nMean Value: {10:N3}", _
                        _StationID, _PCode, Values.Count, Table.NumNonCalc, Table.NumNonDetect, Table.NumExceed, minDate.ToString(modCommon.MyDateTimeFormat), maxDate.ToString(modCommon.MyDateTimeFormat), min, max, _
                        sum / Math.Max(Values.Count, 1), _
                        Table.NumExceed * 100 / Math.Max(dTable.Rows.Count, 1))

                    'Set no-longer-used reference to nothing to help with garbage collection
                    Curve = Nothing
                End If
            End If
            ' Only a pass that reaches here clears the reload flag. Every Exit Sub above,
            ' including the WRDB6 warning and the empty result, leaves it set.
            _NeedsReload = False
        Catch ex As Exception
            ' Errors are reported, not rethrown, so a failed load can leave a partly built
            ' curve.
            modCommon.ErrorMsg("", ex)
        End Try
    End Sub
End Class
