Imports System.Globalization
Imports System.Text
Imports WRDB.IniFile

''' <summary>
''' A calibration dataset: measured data (one open table) set against simulated data (another)
''' through aggregate stations and parameters kept by branch. Each aggregate parameter of an
''' aggregate station names the measured stations and PCodes and the simulated stations
''' (segments) and variables it is made of. It gives the paired data, their statistics and a
''' report, and the formats and groups used when graphs are built from it.
''' </summary>
Public Class clsCalibration

    ''' <summary>
    ''' Chooses which table, and which station and parameter lists of an aggregate parameter,
    ''' GetData reads.
    ''' </summary>
    Friend Enum enumDataType
        Measured
        Simulated
    End Enum

    ''' <summary>
    ''' Which curve is drawn on top (the items of frmCalibration.cboSeriesOrder): ByStation puts
    ''' the measured data over the simulated.
    ''' </summary>
    Friend Enum enumOrder
        ByStation
        ByParameter
    End Enum

    ''' <summary>
    ''' Decides which simulated values CalcStats uses for the simulated statistics: all of them, or
    ''' only those interpolated at measured times.
    ''' </summary>
    Friend Enum enumCalcMethod
        AllData
        PairedData
    End Enum

    ''' <summary>
    ''' The length of the period GetData averages over. AggregateDate maps each time to the start of
    ''' its period.
    ''' </summary>
    Friend Enum enumTimeAgg
        None
        Hour
        Day
        Week
        Month
    End Enum

    Friend Enum enumReportStyle
        Summary
        Detailed
    End Enum

    Friend Structure structStats
        ''' <summary>
        ''' Count is the number of values. All other fields stay 0 when it is zero.
        ''' </summary>
        Dim Count As Integer
        Dim Mean As Double
        Dim Min As Double
        Dim Max As Double
        Dim StdDev As Double
        ''' <summary>The 10th, 25th, 50th, 75th and 90th percentiles.</summary>
        Dim Percentiles() As Double
    End Structure

    Friend Structure structErrorStats
        ''' <summary>
        ''' Count is the number of measured values that could be paired with a simulated value.
        ''' Errors are simulated minus measured.
        ''' </summary>
        Dim Count As Integer
        Dim MeanError As Double
        Dim MeanAbsError As Double
        Dim RMSError As Double
        Dim RelativeError As Double
        Dim NashSutcliffe As Double
        Dim CorrCoef As Double
    End Structure

    ''' <summary>
    ''' The levels used by Describe. The first and last levels also give the report's low and high
    ''' percentile columns and their labels.
    ''' </summary>
    Private Shared ReadOnly PercentileLevels() As Double = {10, 25, 50, 75, 90}
    ''' <summary>
    ''' Marks a layout pane's text as a calibration reference. GetCalibrationString writes it and
    ''' TryParseCalibrationString requires it.
    ''' </summary>
    Private Const CALPREFIX As String = "Calibration: "

    Friend Name As String = ""
    Friend tblMeasured As clsTable
    Friend tblSimulated As clsTable
    Friend Branches As New Dictionary(Of String, clsBranch)
    ''' <summary>
    ''' MinValue and MaxValue together mean no date limits. GetData and CreateReport test for
    ''' exactly these values.
    ''' </summary>
    Friend MinDate As Date = Date.MinValue
    Friend MaxDate As Date = Date.MaxValue
    Friend SeriesFormats As New List(Of clsSeriesFormat)
    Friend SeriesGroups As New List(Of clsSeriesGroup)
    Friend SeriesOrder As enumOrder = enumOrder.ByStation
    Friend CalcMethod As enumCalcMethod = enumCalcMethod.PairedData
    Friend TimeAggregation As enumTimeAgg = enumTimeAgg.None
    Friend LegendSuffixMeasured As String = "Measured"
    Friend LegendSuffixSimulated As String = "Simulated"
    Friend SeriesPrefix As String = ""
    Friend AutoSeriesPrefix As Boolean = True

    Public Sub New(ByVal Name As String)
        Me.Name = Name
    End Sub

    ''' <summary>
    ''' A deep copy, edited by frmCalibration and kept only on OK.
    ''' </summary>
    Friend Function Clone() As clsCalibration
        ' MemberwiseClone copies the scalar settings and the two table references; the tables
        ' themselves stay shared with the original.
        Dim c As clsCalibration = CType(MemberwiseClone(), clsCalibration)
        c.Branches = New Dictionary(Of String, clsBranch)
        For Each b As KeyValuePair(Of String, clsBranch) In Branches
            ' Branches are cloned one by one, so editing stations and parameters in the copy
            ' leaves the original untouched.
            c.Branches.Add(b.Key, b.Value.Clone)
        Next
        ' These are new lists, but they hold the same format and group objects as the original.
        c.SeriesFormats = New List(Of clsSeriesFormat)(SeriesFormats)
        c.SeriesGroups = New List(Of clsSeriesGroup)(SeriesGroups)
        Return c
    End Function

#Region "Stations and parameters"

    ''' <summary>
    ''' The aggregate stations of every branch.
    ''' </summary>
    Friend Function StationIDs() As List(Of String)
        ' Each station ID appears once, in the order first met over the branches. Duplicates
        ' across branches are skipped.
        Dim l As New List(Of String)
        For Each b As clsBranch In Branches.Values
            For Each s As String In b.dictStations.Keys
                If Not l.Contains(s) Then l.Add(s)
            Next
        Next
        Return l
    End Function

    ''' <summary>
    ''' The aggregate parameters of every station.
    ''' </summary>
    Friend Function PCodes() As List(Of String)
        ' Works like StationIDs, but for parameter codes gathered over every station of every
        ' branch.
        Dim l As New List(Of String)
        For Each b As clsBranch In Branches.Values
            For Each s As clsStation In b.dictStations.Values
                For Each p As String In s.dictParameters.Keys
                    If Not l.Contains(p) Then l.Add(p)
                Next
            Next
        Next
        Return l
    End Function

    ''' <summary>
    ''' The aggregate parameter of an aggregate station, in whichever branch holds it.
    ''' </summary>
    Friend Function GetParameter(ByVal StationID As String, ByVal PCode As String) As clsParameter
        ' Branches are searched in dictionary order, and the first one holding both the station
        ' and its parameter wins. Returns Nothing when no branch does.
        For Each b As clsBranch In Branches.Values
            If b.dictStations.ContainsKey(StationID) AndAlso b.dictStations(StationID).dictParameters.ContainsKey(PCode) Then
                Return b.dictStations(StationID).dictParameters(PCode)
            End If
        Next
        Return Nothing
    End Function

    ''' <summary>
    ''' The first measured station behind an aggregate station and parameter (its criteria apply).
    ''' </summary>
    Friend Function GetSourceStationID(ByVal StationID As String, ByVal PCode As String) As String
        Dim p As clsParameter = GetParameter(StationID, PCode)
        ' Falls back to the aggregate ID itself when the parameter is unknown or lists no measured
        ' stations.
        If p Is Nothing OrElse p.lstStationsMeas.Count = 0 Then Return StationID
        Return p.lstStationsMeas(0)
    End Function

    Friend Function GetSourcePCode(ByVal StationID As String, ByVal PCode As String) As String
        Dim p As clsParameter = GetParameter(StationID, PCode)
        ' The same fallback for the PCode: the aggregate code is returned when no measured
        ' parameters are listed.
        If p Is Nothing OrElse p.lstParametersMeas.Count = 0 Then Return PCode
        Return p.lstParametersMeas(0)
    End Function

#End Region

#Region "Data"

    ''' <summary>
    ''' Date_Time and Result of the measured or simulated data of an aggregate station and
    ''' parameter within the calibration dates: the results of all its source stations and PCodes
    ''' (measured within its depth range), averaged where they share a time and then over the
    ''' time aggregation period.
    ''' </summary>
    Friend Function GetData(ByVal StationID As String, ByVal PCode As String, ByVal DataType As enumDataType) As DataTable
        Dim dt As New DataTable("Calibration")
        dt.Columns.Add("Date_Time", GetType(Date))
        dt.Columns.Add("Result", GetType(Double))
        Dim p As clsParameter = GetParameter(StationID, PCode)
        ' IIf picks the measured or the simulated table according to DataType.
        Dim tbl As clsTable = IIf(DataType = enumDataType.Measured, tblMeasured, tblSimulated)
        ' Returns the empty two-column table, so callers always get the same columns.
        If p Is Nothing OrElse tbl Is Nothing OrElse Not tbl.TableIsValid Then Return dt
        Dim Stations As List(Of String) = IIf(DataType = enumDataType.Measured, p.lstStationsMeas, p.lstStationsSim)
        Dim Parms As List(Of String) = IIf(DataType = enumDataType.Measured, p.lstParametersMeas, p.lstParametersSim)
        ' Sums is sorted by date, so the rows come out in time order. Counts holds how many values
        ' went into each sum.
        Dim Sums As New SortedDictionary(Of Date, Double), Counts As New Dictionary(Of Date, Integer)
        ' When both bounds are left at their defaults, #1/1/1000# is passed for both dates instead
        ' of the calibration dates.
        Dim NoDates As Boolean = (MinDate = Date.MinValue And MaxDate = Date.MaxValue)
        ' Every listed station is read with every listed parameter, so two stations and three
        ' PCodes make six queries.
        For Each sta As String In Stations
            For Each pc As String In Parms
                Dim r As DataTable
                If DataType = enumDataType.Measured Then
                    ' Measured results are limited to the parameter's depth range. Simulated
                    ' results pass the full Double range for depth.
                    r = tbl.GetResults(sta, pc, IIf(NoDates, #1/1/1000#, MinDate), IIf(NoDates, #1/1/1000#, MaxDate), p.MinDepth, p.MaxDepth, Double.MinValue, Double.MaxValue)
                Else
                    r = tbl.GetResults(sta, pc, IIf(NoDates, #1/1/1000#, MinDate), IIf(NoDates, #1/1/1000#, MaxDate), Double.MinValue, Double.MaxValue, Double.MinValue, Double.MaxValue)
                End If
                For Each row As DataRow In r.Rows
                    ' Values are keyed by the start of their aggregation period, so values of
                    ' different stations, PCodes and times within one period are averaged
                    ' together, each value weighing the same. With daily aggregation, values of 2
                    ' and 4 at one station and 6 at another on the same day give one row at
                    ' midnight with 4.
                    Dim d As Date = AggregateDate(CDate(row(0)))
                    If Sums.ContainsKey(d) Then
                        Sums(d) += CDbl(row(1)) : Counts(d) += 1
                    Else
                        Sums.Add(d, CDbl(row(1))) : Counts.Add(d, 1)
                    End If
                Next
            Next
        Next
        For Each kv As KeyValuePair(Of Date, Double) In Sums
            ' Each period's sum divided by its count gives the average written to the result.
            dt.Rows.Add(kv.Key, kv.Value / Counts(kv.Key))
        Next
        Return dt
    End Function

    ''' <summary>
    ''' The start of the aggregation period a date falls in.
    ''' </summary>
    Private Function AggregateDate(ByVal d As Date) As Date
        Select Case TimeAggregation
            Case enumTimeAgg.Hour : Return New Date(d.Year, d.Month, d.Day, d.Hour, 0, 0)
            Case enumTimeAgg.Day : Return d.Date
            ' DayOfWeek counts Sunday as 0, so weeks start on Sunday: a Wednesday at 15:00 goes
            ' back three days to Sunday at midnight.
            Case enumTimeAgg.Week : Return d.Date.AddDays(-CInt(d.DayOfWeek))
            Case enumTimeAgg.Month : Return New Date(d.Year, d.Month, 1)
            Case Else : Return d
        End Select
    End Function

    ''' <summary>
    ''' The simulated value at a time, linear between the nearest simulated times; Double.NaN
    ''' outside them.
    ''' </summary>
    Private Shared Function Interpolate(ByVal Sim As SortedList(Of Date, Double), ByVal d As Date) As Double
        If Sim.Count = 0 Then Return Double.NaN
        ' An exact time match returns the stored value without interpolation.
        If Sim.ContainsKey(d) Then Return Sim(d)
        Dim Keys As IList(Of Date) = Sim.Keys
        ' Times before the first or after the last simulated time give NaN, and CalcStats then
        ' leaves that measured value unpaired.
        If d < Keys(0) OrElse d > Keys(Keys.Count - 1) Then Return Double.NaN
        Dim lo As Integer = 0, hi As Integer = Keys.Count - 1
        ' Binary search that keeps Keys(lo) < d < Keys(hi). It ends with the two neighbours of d,
        ' where hi = lo + 1.
        While hi - lo > 1
            Dim m As Integer = (lo + hi) \ 2
            If Keys(m) < d Then lo = m Else hi = m
        End While
        ' Linear in seconds, so 10 at 00:00 and 20 at 06:00 give 15 at 03:00.
        Return Sim(Keys(lo)) + (Sim(Keys(hi)) - Sim(Keys(lo))) * d.Subtract(Keys(lo)).TotalSeconds / Keys(hi).Subtract(Keys(lo)).TotalSeconds
    End Function

    ''' <summary>
    ''' Statistics of the measured (Stats(0)) and simulated (Stats(1)) values, and the errors of
    ''' the simulated values at the measured times (ValCount pairs). With paired data the simulated
    ''' statistics use only those interpolated values. Pairs, when given, receives
    ''' Date_Time/Measured/Simulated rows.
    ''' </summary>
    Friend Sub CalcStats(ByVal dtMeas As DataTable, ByVal dtSim As DataTable, ByRef Stats() As structStats, ByRef ValCount As Integer,
                         ByRef EStats As structErrorStats, ByVal Pairs As DataTable)
        Dim Meas As New List(Of Double), SimAll As New List(Of Double), SimPaired As New List(Of Double), MeasPaired As New List(Of Double)
        Dim Sim As New SortedList(Of Date, Double)
        If dtSim IsNot Nothing Then
            For Each r As DataRow In dtSim.Rows
                ' Only the first value at a repeated time is used for interpolation, but every
                ' simulated value goes into SimAll.
                If Not Sim.ContainsKey(CDate(r(0))) Then Sim.Add(CDate(r(0)), CDbl(r(1)))
                SimAll.Add(CDbl(r(1)))
            Next
        End If
        ' Columns are added only to an empty table, so a table that already has them just gets
        ' rows appended.
        If Pairs IsNot Nothing AndAlso Pairs.Columns.Count = 0 Then
            Pairs.Columns.Add("Date_Time", GetType(Date))
            Pairs.Columns.Add("Measured", GetType(Double))
            Pairs.Columns.Add("Simulated", GetType(Double))
        End If
        If dtMeas IsNot Nothing Then
            For Each r As DataRow In dtMeas.Rows
                Meas.Add(CDbl(r(1)))
                ' Every measured value counts in the measured statistics, but it is paired only if
                ' the simulated series covers its time.
                Dim s As Double = Interpolate(Sim, CDate(r(0)))
                If Not Double.IsNaN(s) Then
                    MeasPaired.Add(CDbl(r(1)))
                    SimPaired.Add(s)
                    If Pairs IsNot Nothing Then Pairs.Rows.Add(CDate(r(0)), CDbl(r(1)), s)
                End If
            Next
        End If
        ReDim Stats(1)
        Stats(0) = Describe(Meas)
        ' With paired data the simulated statistics cover only the values at measured times, so
        ' both sides describe the same moments. Otherwise all simulated values are used.
        Stats(1) = Describe(IIf(CalcMethod = enumCalcMethod.PairedData, SimPaired, SimAll))
        ValCount = MeasPaired.Count
        EStats = New structErrorStats
        EStats.Count = ValCount
        ' Without pairs, the error fields keep their zero defaults and only Count is set.
        If ValCount = 0 Then Return
        ' The means are taken over the paired values only, so unpaired measured values do not
        ' shift the error statistics.
        Dim MeanMeas As Double = MeasPaired.Average, MeanSim As Double = SimPaired.Average
        Dim SumErr, SumAbs, SumSq, SumDev, Sxy, Sxx, Syy As Double
        For i As Integer = 0 To ValCount - 1
            ' Error is simulated minus measured, so a positive mean error means the simulated
            ' values run high. For example, the pairs (measured, simulated) (1, 2) and (3, 3) give
            ' a mean error of 0.5, an RMS error of about 0.707, a relative error of 0.25, a
            ' Nash-Sutcliffe of 0.5 and an R of 1.
            Dim e As Double = SimPaired(i) - MeasPaired(i)
            SumErr += e : SumAbs += Math.Abs(e) : SumSq += e * e
            SumDev += (MeasPaired(i) - MeanMeas) ^ 2
            Sxy += (MeasPaired(i) - MeanMeas) * (SimPaired(i) - MeanSim)
            Sxx += (MeasPaired(i) - MeanMeas) ^ 2
            Syy += (SimPaired(i) - MeanSim) ^ 2
        Next
        EStats.MeanError = SumErr / ValCount
        EStats.MeanAbsError = SumAbs / ValCount
        EStats.RMSError = Math.Sqrt(SumSq / ValCount)
        ' Relative error is the mean absolute error divided by the absolute measured mean. It is
        ' NaN when that mean is 0.
        EStats.RelativeError = IIf(MeanMeas = 0, Double.NaN, EStats.MeanAbsError / Math.Abs(MeanMeas))
        ' Nash-Sutcliffe compares the squared errors with the spread of the measured values about
        ' their mean. It is NaN when all measured values are equal.
        EStats.NashSutcliffe = IIf(SumDev = 0, Double.NaN, 1 - SumSq / SumDev)
        ' Pearson correlation of the pairs. It is NaN when either side has no spread.
        EStats.CorrCoef = IIf(Sxx = 0 Or Syy = 0, Double.NaN, Sxy / Math.Sqrt(Sxx * Syy))
    End Sub

    Private Shared Function Describe(ByVal Values As List(Of Double)) As structStats
        Dim s As New structStats
        s.Count = Values.Count
        ' The percentile array always gets one slot per level, so callers can index it even when
        ' the list is empty.
        ReDim s.Percentiles(PercentileLevels.Length - 1)
        If s.Count = 0 Then Return s
        ' Sorts a copy, so the caller's list is not reordered.
        Dim v As List(Of Double) = Values.OrderBy(Function(x) x).ToList
        s.Mean = v.Average
        s.Min = v(0)
        s.Max = v(v.Count - 1)
        ' Sample standard deviation, divided by n - 1. It is 0 for a single value.
        s.StdDev = IIf(v.Count > 1, Math.Sqrt(v.Sum(Function(x) (x - s.Mean) ^ 2) / (v.Count - 1)), 0)
        For i As Integer = 0 To PercentileLevels.Length - 1
            ' Linear between the ranked values (the Excel PERCENTILE rule).
            Dim r As Double = PercentileLevels(i) / 100 * (v.Count - 1)
            ' For the values 1, 2, 3, 4 and 5, the 90th level gives r = 3.6, so lo = 3, hi = 4 and
            ' the result is 4 + (5 - 4) * 0.6 = 4.6.
            Dim lo As Integer = CInt(Math.Floor(r))
            ' The clamp keeps hi inside the list when r lands on the last rank. With a single
            ' value, for example, the result is that value.
            Dim hi As Integer = Math.Min(lo + 1, v.Count - 1)
            s.Percentiles(i) = v(lo) + (v(hi) - v(lo)) * (r - lo)
        Next
        Return s
    End Function

    Friend ReadOnly Property PercentileStringLo As String
        Get
            ' Gives "10th" for the first level.
            Return PercentileLevels(0) & "th"
        End Get
    End Property

    Friend ReadOnly Property PercentileStringHi As String
        Get
            Return PercentileLevels(PercentileLevels.Length - 1) & "th"
        End Get
    End Property

    Friend Function PercentileLo(ByVal Percentiles() As Double) As Double
        ' Returns 0 when no percentiles were computed; otherwise returns the lowest level, the
        ' 10th percentile.
        If Percentiles Is Nothing OrElse Percentiles.Length = 0 Then Return 0
        Return Percentiles(0)
    End Function

    Friend Function PercentileHi(ByVal Percentiles() As Double) As Double
        If Percentiles Is Nothing OrElse Percentiles.Length = 0 Then Return 0
        Return Percentiles(Percentiles.Length - 1)
    End Function

    ''' <summary>
    ''' An HTML report of the statistics of the given aggregate stations and parameters (empty
    ''' lists or "(All)" take all of them): one row per pair in the summary style, the
    ''' percentiles and error statistics as well in the detailed one.
    ''' </summary>
    Friend Function CreateReport(ByVal Stations As List(Of String), ByVal Parameters As List(Of String), ByVal Style As enumReportStyle,
                                 ByVal FontSize As HTMLBuilder.clsHTMLBuilder.enumFontSize) As String
        ' "(All)" or a blank entry anywhere in a list widens it to every station or parameter.
        If Stations Is Nothing OrElse Stations.Count = 0 OrElse Stations.Contains("(All)") OrElse Stations.Contains("") Then Stations = StationIDs()
        If Parameters Is Nothing OrElse Parameters.Count = 0 OrElse Parameters.Contains("(All)") OrElse Parameters.Contains("") Then Parameters = PCodes()
        Dim Inv As CultureInfo = CultureInfo.InvariantCulture
        Dim h As New StringBuilder
        h.AppendFormat("<html><head><style>body,td,th{{font-family:Tahoma;font-size:{0}}} table{{border-collapse:collapse}} td,th{{border:1px solid gray;padding:2px 4px}}</style></head><body>", HTMLBuilder.clsHTMLBuilder.CssSize(FontSize))
        h.AppendFormat("<h3>Calibration Statistics: {0}</h3>", Net.WebUtility.HtmlEncode(Name))
        h.AppendFormat("<p>{0} vs. {1}", Net.WebUtility.HtmlEncode(LegendSuffixSimulated), Net.WebUtility.HtmlEncode(LegendSuffixMeasured))
        ' The date range is printed only when at least one bound was set.
        If MinDate <> Date.MinValue Or MaxDate <> Date.MaxValue Then h.AppendFormat("; {0} to {1}", MinDate.ToString(MyDateTimeFormat), MaxDate.ToString(MyDateTimeFormat))
        h.Append("</p><table><tr><th>Station</th><th>Parameter</th><th>Count Meas.</th><th>Mean Meas.</th><th>Count Sim.</th><th>Mean Sim.</th><th>Pairs</th><th>Mean Error</th><th>RMS Error</th>")
        If Style = enumReportStyle.Detailed Then h.AppendFormat("<th>Meas. {0}</th><th>Meas. {1}</th><th>Sim. {0}</th><th>Sim. {1}</th><th>Mean Abs. Error</th><th>Rel. Error</th><th>Nash-Sutcliffe</th><th>R</th>", PercentileStringLo, PercentileStringHi)
        h.Append("</tr>")
        For Each sta As String In Stations
            For Each pc As String In Parameters
                ' Station and parameter combinations that no branch defines get no row.
                If GetParameter(sta, pc) Is Nothing Then Continue For
                Dim Stats() As structStats = Nothing, n As Integer, e As structErrorStats
                ' Each row reads the measured and simulated data afresh through GetData, and no
                ' pairs table is kept.
                CalcStats(GetData(sta, pc, enumDataType.Measured), GetData(sta, pc, enumDataType.Simulated), Stats, n, e, Nothing)
                ' NaN statistics print as empty cells. Other values use three decimals in the
                ' current culture.
                Dim f As Func(Of Double, String) = Function(x As Double) IIf(Double.IsNaN(x), "", x.ToString("N3"))
                h.AppendFormat("<tr><td>{0}</td><td>{1}</td><td>{2}</td><td>{3}</td><td>{4}</td><td>{5}</td><td>{6}</td><td>{7}</td><td>{8}</td>",
                               Net.WebUtility.HtmlEncode(sta), Net.WebUtility.HtmlEncode(pc), Stats(0).Count, f(Stats(0).Mean), Stats(1).Count, f(Stats(1).Mean), n, f(e.MeanError), f(e.RMSError))
                If Style = enumReportStyle.Detailed Then
                    h.AppendFormat("<td>{0}</td><td>{1}</td><td>{2}</td><td>{3}</td><td>{4}</td><td>{5}</td><td>{6}</td><td>{7}</td>",
                                   f(PercentileLo(Stats(0).Percentiles)), f(PercentileHi(Stats(0).Percentiles)), f(PercentileLo(Stats(1).Percentiles)), f(PercentileHi(Stats(1).Percentiles)),
                                   f(e.MeanAbsError), f(e.RelativeError), f(e.NashSutcliffe), f(e.CorrCoef))
                End If
                h.Append("</tr>")
            Next
        Next
        h.Append("</table></body></html>")
        Return h.ToString
    End Function

#End Region

#Region "Layout strings"

    ''' <summary>
    ''' The text a layout pane holds for a calibration report.
    ''' </summary>
    Friend Shared Function GetCalibrationString(ByVal Calibration As String, ByVal Branch As String, ByVal Station As String, ByVal Parameter As String) As String
        ' For example, calibration C1, branch Main, station S1 and parameter DO give "Calibration:
        ' C1 | Main | S1 | DO".
        Return String.Format("{0}{1} | {2} | {3} | {4}", CALPREFIX, Calibration, Branch, Station, Parameter)
    End Function

    Friend Shared Function TryParseCalibrationString(ByVal Text As String, ByRef Calibration As String, ByRef Branch As String, ByRef Station As String, ByRef Parameter As String) As Boolean
        If Text Is Nothing OrElse Not Text.StartsWith(CALPREFIX) Then Return False
        Dim Parts() As String = Text.Substring(CALPREFIX.Length).Split("|"c)
        ' Exactly four parts are required, so a name holding a '|' makes the text fail to parse.
        If Parts.Length <> 4 Then Return False
        ' Trim removes the spaces the format puts around each separator, so parsing gives back the
        ' names that were written.
        Calibration = Parts(0).Trim
        Branch = Parts(1).Trim
        Station = Parts(2).Trim
        Parameter = Parts(3).Trim
        Return True
    End Function

#End Region

#Region "Settings"

    ''' <summary>
    ''' Reads the dataset from a .graph section. The measured and simulated tables come back as
    ''' placeholders holding only their table names, replaced by the open tables after loading.
    ''' </summary>
    Friend Sub LoadSettings(ByVal ini As clsIniFile, ByVal Sect As String)
        Dim Inv As CultureInfo = CultureInfo.InvariantCulture
        ' Each current value is passed as the default, so keys missing from the section leave
        ' those values unchanged.
        Name = ini.GetKeyText(Sect, "CalibrationName", Name)
        For Each k As String In {"Measured", "Simulated"}
            Dim t As String = ini.GetKeyText(Sect, k & "Table", "")
            If t <> "" Then
                Dim tbl As New clsTable
                tbl.TableName = t
                If k = "Measured" Then tblMeasured = tbl Else tblSimulated = tbl
            End If
        Next
        Dim d As Date
        ' Dates are read with the invariant culture that SaveSettings writes them in. A missing or
        ' unreadable date leaves the current bound.
        If Date.TryParse(ini.GetKeyText(Sect, "MinDate", ""), Inv, DateTimeStyles.None, d) Then MinDate = d
        If Date.TryParse(ini.GetKeyText(Sect, "MaxDate", ""), Inv, DateTimeStyles.None, d) Then MaxDate = d
        ' Enums are stored as integers. Val turns missing or non-numeric text into 0, the first
        ' member.
        SeriesOrder = CType(CInt(Val(ini.GetKeyText(Sect, "SeriesOrder", "0"))), enumOrder)
        CalcMethod = CType(CInt(Val(ini.GetKeyText(Sect, "CalcMethod", CStr(CInt(enumCalcMethod.PairedData))))), enumCalcMethod)
        TimeAggregation = CType(CInt(Val(ini.GetKeyText(Sect, "TimeAggregation", "0"))), enumTimeAgg)
        LegendSuffixMeasured = ini.GetKeyText(Sect, "LegendSuffixMeasured", LegendSuffixMeasured)
        LegendSuffixSimulated = ini.GetKeyText(Sect, "LegendSuffixSimulated", LegendSuffixSimulated)
        SeriesPrefix = ini.GetKeyText(Sect, "SeriesPrefix", SeriesPrefix)
        AutoSeriesPrefix = CBool(ini.GetKeyText(Sect, "AutoSeriesPrefix", CStr(AutoSeriesPrefix)))
        ' Branches are rebuilt from scratch here; formats and groups are cleared further down.
        Branches.Clear()
        For bi As Integer = 0 To CInt(Val(ini.GetKeyText(Sect, "NumBranches", "0"))) - 1
            ' Nested sections are named after their parents. For example,
            ' Sect-Branch0-Station1-Parm2 holds the third parameter of the second station of the
            ' first branch.
            Dim bs As String = String.Format("{0}-Branch{1}", Sect, bi)
            Dim b As New clsBranch(ini.GetKeyText(bs, "Name", ""))
            For si As Integer = 0 To CInt(Val(ini.GetKeyText(bs, "NumStations", "0"))) - 1
                Dim ss As String = String.Format("{0}-Station{1}", bs, si)
                Dim s As New clsStation(ini.GetKeyText(ss, "Name", ""))
                s.Length = Val(ini.GetKeyText(ss, "Length", "0"))
                For pi As Integer = 0 To CInt(Val(ini.GetKeyText(ss, "NumParameters", "0"))) - 1
                    Dim ps As String = String.Format("{0}-Parm{1}", ss, pi)
                    Dim p As New clsParameter(ini.GetKeyText(ps, "Name", ""))
                    p.lstStationsMeas.AddRange(SplitList(ini.GetKeyText(ps, "StationsMeas", "")))
                    p.lstParametersMeas.AddRange(SplitList(ini.GetKeyText(ps, "ParametersMeas", "")))
                    p.lstStationsSim.AddRange(SplitList(ini.GetKeyText(ps, "StationsSim", "")))
                    p.lstParametersSim.AddRange(SplitList(ini.GetKeyText(ps, "ParametersSim", "")))
                    ' A failed parse leaves MinDepth at 0. The check two lines below turns that
                    ' into Double.MinValue when no MinDepth is stored, so that check must come
                    ' after this parse.
                    Double.TryParse(ini.GetKeyText(ps, "MinDepth", ""), NumberStyles.Float, Inv, p.MinDepth)
                    ' A missing or unreadable maximum means there is no upper depth limit.
                    If Not Double.TryParse(ini.GetKeyText(ps, "MaxDepth", ""), NumberStyles.Float, Inv, p.MaxDepth) Then p.MaxDepth = Double.MaxValue
                    If ini.GetKeyText(ps, "MinDepth", "") = "" Then p.MinDepth = Double.MinValue
                    ' The dictionaries are keyed by name, so a later entry with a repeated name
                    ' replaces the earlier one.
                    s.dictParameters(p.Name) = p
                Next
                b.dictStations(s.Name) = s
            Next
            Branches(b.Name) = b
        Next
        SeriesFormats.Clear()
        For i As Integer = 0 To CInt(Val(ini.GetKeyText(Sect, "NumFormats", "0"))) - 1
            Dim fs As String = String.Format("{0}-Format{1}", Sect, i)
            Dim f As New clsSeriesFormat
            f.StationFilter = ini.GetKeyText(fs, "StationFilter", "")
            f.ParameterFilter = ini.GetKeyText(fs, "ParameterFilter", "")
            f.LegendSuffixMeasured = ini.GetKeyText(fs, "LegendSuffixMeasured", "")
            f.LegendSuffixSimulated = ini.GetKeyText(fs, "LegendSuffixSimulated", "")
            f.SymbolType = CType(CInt(Val(ini.GetKeyText(fs, "SymbolType", CStr(CInt(f.SymbolType))))), clsSeries.enumSymbolType)
            ' Colors are stored by name and rebuilt with Color.FromName.
            f.SymbolBorderColor = Color.FromName(ini.GetKeyText(fs, "SymbolBorderColor", f.SymbolBorderColor.Name))
            f.SymbolFillColor = Color.FromName(ini.GetKeyText(fs, "SymbolFillColor", f.SymbolFillColor.Name))
            f.SymbolSize = CSng(Val(ini.GetKeyText(fs, "SymbolSize", "4")))
            f.SymbolFill = CBool(ini.GetKeyText(fs, "SymbolFill", "True"))
            f.LineColor = Color.FromName(ini.GetKeyText(fs, "LineColor", f.LineColor.Name))
            f.LineType = CType(CInt(Val(ini.GetKeyText(fs, "LineType", CStr(CInt(f.LineType))))), clsSeries.enumLineType)
            f.LineWidth = CSng(Val(ini.GetKeyText(fs, "LineWidth", "0")))
            SeriesFormats.Add(f)
        Next
        SeriesGroups.Clear()
        For i As Integer = 0 To CInt(Val(ini.GetKeyText(Sect, "NumGroups", "0"))) - 1
            Dim gs As String = String.Format("{0}-Group{1}", Sect, i)
            SeriesGroups.Add(New clsSeriesGroup(ini.GetKeyText(gs, "GroupName", ""), ini.GetKeyText(gs, "StationFilter", ""), ini.GetKeyText(gs, "ParameterFilter", "")))
        Next
    End Sub

    ''' <summary>
    ''' Writes the same keys that LoadSettings reads. Nested sections are numbered in dictionary
    ''' order, matching the counts written before them.
    ''' </summary>
    Friend Sub SaveSettings(ByVal ini As clsIniFile, ByVal Sect As String)
        Dim Inv As CultureInfo = CultureInfo.InvariantCulture
        ini.SetKeyText(Sect, "CalibrationName", Name)
        If tblMeasured IsNot Nothing Then ini.SetKeyText(Sect, "MeasuredTable", tblMeasured.TableName)
        If tblSimulated IsNot Nothing Then ini.SetKeyText(Sect, "SimulatedTable", tblSimulated.TableName)
        ' Unset date bounds are not written, so loading leaves the defaults.
        If MinDate <> Date.MinValue Then ini.SetKeyText(Sect, "MinDate", MinDate.ToString(Inv))
        If MaxDate <> Date.MaxValue Then ini.SetKeyText(Sect, "MaxDate", MaxDate.ToString(Inv))
        ini.SetKeyText(Sect, "SeriesOrder", CInt(SeriesOrder))
        ini.SetKeyText(Sect, "CalcMethod", CInt(CalcMethod))
        ini.SetKeyText(Sect, "TimeAggregation", CInt(TimeAggregation))
        ini.SetKeyText(Sect, "LegendSuffixMeasured", LegendSuffixMeasured)
        ini.SetKeyText(Sect, "LegendSuffixSimulated", LegendSuffixSimulated)
        ini.SetKeyText(Sect, "SeriesPrefix", SeriesPrefix)
        ini.SetKeyText(Sect, "AutoSeriesPrefix", AutoSeriesPrefix)
        ' Only the count limits what LoadSettings reads, so sections with higher indexes left from
        ' an earlier save are ignored.
        ini.SetKeyText(Sect, "NumBranches", Branches.Count)
        Dim bi As Integer = 0
        For Each b As clsBranch In Branches.Values
            Dim bs As String = String.Format("{0}-Branch{1}", Sect, bi)
            ini.SetKeyText(bs, "Name", b.Name)
            ini.SetKeyText(bs, "NumStations", b.dictStations.Count)
            Dim si As Integer = 0
            For Each s As clsStation In b.dictStations.Values
                Dim ss As String = String.Format("{0}-Station{1}", bs, si)
                ini.SetKeyText(ss, "Name", s.Name)
                ini.SetKeyText(ss, "Length", s.Length.ToString(Inv))
                ini.SetKeyText(ss, "NumParameters", s.dictParameters.Count)
                Dim pi As Integer = 0
                For Each p As clsParameter In s.dictParameters.Values
                    Dim ps As String = String.Format("{0}-Parm{1}", ss, pi)
                    ini.SetKeyText(ps, "Name", p.Name)
                    ini.SetKeyText(ps, "StationsMeas", JoinList(p.lstStationsMeas))
                    ini.SetKeyText(ps, "ParametersMeas", JoinList(p.lstParametersMeas))
                    ini.SetKeyText(ps, "StationsSim", JoinList(p.lstStationsSim))
                    ini.SetKeyText(ps, "ParametersSim", JoinList(p.lstParametersSim))
                    ' Depth limits are written only when set. The round-trip "R" format makes the
                    ' value read back unchanged.
                    If p.MinDepth <> Double.MinValue Then ini.SetKeyText(ps, "MinDepth", p.MinDepth.ToString("R", Inv))
                    If p.MaxDepth <> Double.MaxValue Then ini.SetKeyText(ps, "MaxDepth", p.MaxDepth.ToString("R", Inv))
                    pi += 1
                Next
                si += 1
            Next
            bi += 1
        Next
        ini.SetKeyText(Sect, "NumFormats", SeriesFormats.Count)
        For i As Integer = 0 To SeriesFormats.Count - 1
            Dim fs As String = String.Format("{0}-Format{1}", Sect, i)
            With SeriesFormats(i)
                ini.SetKeyText(fs, "StationFilter", .StationFilter)
                ini.SetKeyText(fs, "ParameterFilter", .ParameterFilter)
                ini.SetKeyText(fs, "LegendSuffixMeasured", .LegendSuffixMeasured)
                ini.SetKeyText(fs, "LegendSuffixSimulated", .LegendSuffixSimulated)
                ini.SetKeyText(fs, "SymbolType", CInt(.SymbolType))
                ini.SetKeyText(fs, "SymbolBorderColor", .SymbolBorderColor.Name)
                ini.SetKeyText(fs, "SymbolFillColor", .SymbolFillColor.Name)
                ini.SetKeyText(fs, "SymbolSize", .SymbolSize.ToString(Inv))
                ini.SetKeyText(fs, "SymbolFill", .SymbolFill)
                ini.SetKeyText(fs, "LineColor", .LineColor.Name)
                ini.SetKeyText(fs, "LineType", CInt(.LineType))
                ini.SetKeyText(fs, "LineWidth", .LineWidth.ToString(Inv))
            End With
        Next
        ini.SetKeyText(Sect, "NumGroups", SeriesGroups.Count)
        For i As Integer = 0 To SeriesGroups.Count - 1
            Dim gs As String = String.Format("{0}-Group{1}", Sect, i)
            ini.SetKeyText(gs, "GroupName", SeriesGroups(i).GroupName)
            ini.SetKeyText(gs, "StationFilter", SeriesGroups(i).StationFilter)
            ini.SetKeyText(gs, "ParameterFilter", SeriesGroups(i).ParameterFilter)
        Next
    End Sub

    Private Shared Function SplitList(ByVal s As String) As String()
        ' An empty key gives an empty list rather than a list with one blank name.
        If s = "" Then Return New String() {}
        ' Split on tabs, the separator that JoinList writes.
        Return s.Split(ControlChars.Tab)
    End Function

    Private Shared Function JoinList(ByVal l As List(Of String)) As String
        Return String.Join(ControlChars.Tab, l.ToArray)
    End Function

#End Region

End Class
