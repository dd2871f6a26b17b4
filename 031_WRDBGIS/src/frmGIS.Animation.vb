' Drives the map's time animation of station data. SummarizeStationData runs a per-station,
' per-period summary query, copies the results into the stations layer's attribute table, and
' sizes the trkAnim slider from the date range of the results. ResetAnimation does the same sizing
' from the in-memory data set in AnimationInfo.dsData, computes the value and vector ranges used
' to scale symbols, and then redraws the trackbar, legend and polygons. The toolbar handlers step
' or wrap the slider and start or stop AnimTimer. All of these share AnimationInfo, trkAnim,
' Aggregate and IsCancelled, so a change to any one of them affects the others.
Imports DotSpatial.Controls
Imports DotSpatial.Data
Imports DotSpatial.Symbology
Imports DotSpatial.Topology
Imports WRDB
Imports WRDB.DataSource
Imports WRDB.Project
Imports WRDB.DBProviders
Imports WRDB.Common
Imports WRDB.GIS.modGIS

Partial Public Class frmGIS

    ''' <summary>
    ''' Rebuilds the time range, slider extent and scaling ranges from AnimationInfo.dsData, then
    ''' redraws. It does nothing while map updates are suspended, while IsCancelled is set (Pause
    ''' sets it), or when no data set is loaded.
    ''' </summary>
    Private Sub ResetAnimation()
        Try
            If SuspendMapUpdate Or IsCancelled Then Exit Sub

            With AnimationInfo
                If .dsData Is Nothing Then Exit Sub

                ' Each aggregation level maps to a slider unit, with one unit per step. None uses
                ' Hour here, but further down its slider positions index dsData.Dates directly.
                Select Case Aggregate
                    Case enumAggregate.POR
                        .TimeUnits = enumTimeUnits.Day
                        .TimeStep = 1
                    Case enumAggregate.None
                        .TimeUnits = enumTimeUnits.Hour
                        .TimeStep = 1
                    Case enumAggregate.Hour
                        .TimeUnits = enumTimeUnits.Hour
                        .TimeStep = 1
                    Case enumAggregate.Day
                        .TimeUnits = enumTimeUnits.Day
                        .TimeStep = 1
                    Case enumAggregate.Month
                        .TimeUnits = enumTimeUnits.Month
                        .TimeStep = 1
                    Case enumAggregate.Growing, enumAggregate.Annual
                        .TimeUnits = enumTimeUnits.Year
                        .TimeStep = 1
                End Select

                ' These are sentinels, so the first real value always replaces them through
                ' Math.Min and Math.Max. If no value qualifies, the code below resets them to 0.
                Dim MinDate As Date = Date.MaxValue
                Dim MaxDate As Date = Date.MinValue
                Dim MinValue As Double = Double.MaxValue
                Dim MaxValue As Double = Double.MinValue

                With AnimationInfo
                    MinDate = .dsData.MinDate
                    MaxDate = .dsData.MaxDate

                    Select Case Aggregate
                        Case enumAggregate.Growing, enumAggregate.Annual
                            ' Widens the range to whole calendar years. For example, data from
                            ' 2001-03-15 to 2003-10-02 becomes 2001-01-01 to 2004-01-01, so the
                            ' last year is included in full.
                            .MinDate = New Date(MinDate.Year, 1, 1)
                            .MaxDate = New Date(MaxDate.Year + 1, 1, 1)
                        Case enumAggregate.Day
                            ' Drops the time of day, so both ends fall on midnight.
                            .MinDate = MinDate.Date
                            .MaxDate = MaxDate.Date
                        Case Else
                            .MinDate = MinDate
                            .MaxDate = MaxDate
                    End Select

                    trkAnim.SmallChange = .TimeStep
                    trkAnim.LargeChange = .TimeStep
                    trkAnim.TickFrequency = .TimeStep
                    trkAnim.Minimum = 0
                    If Aggregate = enumAggregate.None Then
                        ' With no aggregation, each slider position is an index into dsData.Dates.
                        ' For example, 50 distinct dates give positions 0 to 49.
                        trkAnim.Maximum = .dsData.Dates.Count - 1
                    Else
                        Select Case .TimeUnits
                            Case enumTimeUnits.Minute
                                ' CInt rounds the fractional span to a whole number of units, so a
                                ' partial last unit may round up or down.
                                trkAnim.Maximum = CInt(.MaxDate.Subtract(.MinDate).TotalMinutes)
                            Case enumTimeUnits.Hour
                                trkAnim.Maximum = CInt(.MaxDate.Subtract(.MinDate).TotalHours)
                            Case enumTimeUnits.Day
                                trkAnim.Maximum = CInt(.MaxDate.Subtract(.MinDate).TotalDays)
                            Case enumTimeUnits.Month
                                ' Counts calendar months only and ignores days. For example,
                                ' November 2000 to February 2001 gives 12 + (2 - 11) = 3.
                                trkAnim.Maximum = (.MaxDate.Year - .MinDate.Year) * 12 + (.MaxDate.Month - .MinDate.Month)
                            Case enumTimeUnits.Year
                                ' The year range ends at 1 January of the year after the last
                                ' year, hence the -1. For example, 2001-01-01 to 2004-01-01 gives
                                ' a maximum of 2, which is three positions for 2001, 2002 and
                                ' 2003.
                                trkAnim.Maximum = .MaxDate.Year - .MinDate.Year - 1
                        End Select
                    End If
                    ' Moves the slider back to the start before SetAnimationTimeStep reads the new
                    ' range.
                    trkAnim.Value = trkAnim.Minimum

                    SetAnimationTimeStep()

                    ' Symbol scaling is computed only when a variable is chosen. Otherwise
                    ' AnimationInfo.MinValue and MaxValue keep whatever they held before.
                    If cboVariable.Text <> "" And cboVariable.Text <> "None" AndAlso cboVariable.Text <> "None" Then
                        ' Values needed for scaling the symbols
                        Dim SumValues As Dictionary(Of String, Single)
                        Dim SumMinValues As Dictionary(Of String, Single)
                        Dim SumMaxValues As Dictionary(Of String, Single)

                        ' Minimum and maximum values
                        If Statistic() = enumStatistic.Count Then
                            ' For count statistic just use sum values
                            SumValues = .dsData.GetResults(.StationList, .DataLinkageType, cboVariable.Text, .MinDate, .MaxDate, clsData.enumAggregateFunction.Sum)
                            ' Each station is looked up by key, so a station in StationList that
                            ' is missing from the returned dictionary raises an exception, which
                            ' the outer Catch reports through ErrorMsg.
                            For Each StationID As String In .StationList
                                MinValue = Math.Min(MinValue, CDbl(SumValues(StationID)))
                                MaxValue = Math.Max(MaxValue, CDbl(SumValues(StationID)))
                            Next
                            .MinValue = MinValue
                            .MaxValue = MaxValue
                        Else
                            ' Remove values which are less than the minimum values for scaling
                            If .ScalingOption = enumScalingOption.DataRange Or .ScalingOption = enumScalingOption.DataLog Or .ScalingOption = enumScalingOption.Threshold Or Aggregate = enumAggregate.None Then
                                ' Fetches each station's minimum and maximum over the whole range;
                                ' the loop below takes the extremes across stations.
                                SumMinValues = .dsData.GetResults(.StationList, .DataLinkageType, cboVariable.Text, .MinDate, .MaxDate, clsData.enumAggregateFunction.Min)
                                SumMaxValues = .dsData.GetResults(.StationList, .DataLinkageType, cboVariable.Text, .MinDate, .MaxDate, clsData.enumAggregateFunction.Max)
                                If .ScalingOption = enumScalingOption.Threshold Then
                                    ' Threshold scaling uses the user's limits in place of the
                                    ' data extremes.
                                    MinValue = .MinThresholdValue
                                    MaxValue = .MaxThresholdValue
                                Else
                                    For Each StationID As String In .StationList
                                        ' Values of exactly 0 and -1 are skipped, so they never
                                        ' set an extreme. For example, station minima {0, 2.5, -1,
                                        ' 4} give a MinValue of 2.5.
                                        If SumMinValues(StationID) <> 0.0F And SumMinValues(StationID) <> -1 Then
                                            MinValue = Math.Min(MinValue, CDbl(SumMinValues(StationID)))
                                        End If
                                        If SumMaxValues(StationID) <> 0.0F And SumMaxValues(StationID) <> -1 Then
                                            MaxValue = Math.Max(MaxValue, CDbl(SumMaxValues(StationID)))
                                        End If
                                    Next
                                End If

                                ' If every station was skipped, the sentinels are still in place
                                ' and are replaced with 0.
                                If MinValue = Double.MaxValue Then MinValue = 0
                                If MaxValue = Double.MinValue Then MaxValue = 0
                            ' StatRange scaling walks the data period by period, computes the
                            ' chosen statistic for each station in each period, and keeps the
                            ' extremes of those results.
                            ElseIf .ScalingOption = enumScalingOption.StatRange Then
                                ' Uses the raw dsData dates, not the rounded AnimationInfo dates.
                                Dim StartDate As Date = MinDate
                                Dim EndDate As Date = MinDate
                                While StartDate < MaxDate
                                    Select Case Aggregate
                                        Case enumAggregate.None
                                            ' With no aggregation there is one window running to
                                            ' Date.MaxValue. StartDate then becomes Date.MaxValue,
                                            ' which ends the loop after a single pass.
                                            EndDate = Date.MaxValue
                                        Case Else
                                            Select Case .TimeUnits
                                                Case enumTimeUnits.Minute
                                                    EndDate = StartDate.AddMinutes(1)
                                                Case enumTimeUnits.Hour
                                                    EndDate = StartDate.AddHours(1)
                                                Case enumTimeUnits.Day
                                                    EndDate = StartDate.AddDays(1)
                                                Case enumTimeUnits.Month
                                                    ' Adds the number of days in the start date's month.
                                                    ' Starting on the 1st this lands on the 1st of the
                                                    ' next month; starting on 15 January it adds 31 days
                                                    ' and lands on 15 February.
                                                    EndDate = StartDate.AddDays(Date.DaysInMonth(StartDate.Year, StartDate.Month))
                                                Case enumTimeUnits.Year
                                                    ' Adds 366 days when the start year is a leap year
                                                    ' and 365 otherwise.
                                                    EndDate = StartDate.AddDays(IIf(Date.IsLeapYear(StartDate.Year), 366, 365))
                                            End Select
                                    End Select

                                    ' The SelectedIndex of cboStatistic is cast directly to
                                    ' enumAggregateFunction, so the combo's item order must match
                                    ' that enum's values.
                                    SumValues = .dsData.GetResults(.StationList, .DataLinkageType, cboVariable.Text, StartDate, EndDate, CType(cboStatistic.SelectedIndex, clsData.enumAggregateFunction))
                                    For Each StationID As String In .StationList
                                        If SumValues(StationID) <> 0.0F And SumValues(StationID) <> -1 Then
                                            MinValue = Math.Min(MinValue, CDbl(SumValues(StationID)))
                                            MaxValue = Math.Max(MaxValue, CDbl(SumValues(StationID)))
                                        End If
                                    Next
                                    ' Each window starts where the last one ended, so the windows
                                    ' are contiguous and do not overlap.
                                    StartDate = EndDate
                                End While
                                If MinValue = Double.MaxValue Then MinValue = 0
                                If MaxValue = Double.MinValue Then MaxValue = 0
                            End If

                            .MinValue = MinValue
                            .MaxValue = MaxValue
                        End If
                    End If

                    ' Values needed for scaling the vectors
                    If .DataShowVectors Then
                        ' The vector scale always starts at 0, and its maximum is the largest
                        ' first tuple item across stations. The second item is not used for
                        ' scaling.
                        .MinVector = 0
                        .MaxVector = Double.MinValue
                        Dim VectorStat As clsData.enumAggregateFunction = clsData.enumAggregateFunction.Max
                        ' The Count statistic scales vectors by summed values instead of maxima.
                        If Statistic() = enumStatistic.Count Then VectorStat = clsData.enumAggregateFunction.Sum
                        Dim SumVectors As Dictionary(Of String, Tuple(Of Single, Single)) = .dsData.GetResults(.StationList, .DataXParm, .DataYParm, .MinDate, .MaxDate, VectorStat)
                        For Each VectorValue As KeyValuePair(Of String, Tuple(Of Single, Single)) In SumVectors
                            .MaxVector = Math.Max(.MaxVector, CDbl(VectorValue.Value.Item1))
                        Next
                    End If

                    If Aggregate = enumAggregate.None Then
                        ' With no aggregation, the current window covers the whole data range.
                        .ThisDate = .MinDate
                        .NextDate = .MaxDate
                    End If
                    ' These routines read the AnimationInfo fields set above, so they must run
                    ' last.
                    ResetTrackbar()
                    DrawLegend()
                    RefreshPolygons()
                End With


            End With
        Catch ex As Exception
            ErrorMsg("", ex)
        End Try
    End Sub

    ''' <summary>
    ''' Acts only in OutputData mode. It queries the current user's selected rows for the chosen
    ''' variable, grouped by station and by the current aggregation period, and stores the result in
    ''' dtResults. It then pushes the summary into the stations layer and sizes the slider from the
    ''' summary's dates. The default unit and step are Day and 1.
    ''' </summary>
    Friend Sub SummarizeStationData()
        Try
            Dim Proj As clsProject = WRDBProject
            Select Case Mode
                Case enumMode.OutputData
                    ' Select_DateTimeCommaString is appended to GROUP BY, so each extra expression
                    ' splits a station's rows by period. Left empty for POR, it gives one row per
                    ' station.
                    Dim Select_DateTimeCommaString As String = ""
                    Dim Where_Season As String = ""
                    With AnimationInfo
                        .TimeUnits = enumTimeUnits.Day
                        .TimeStep = 1
                    End With
                    tblAnim.Enabled = True
                    Select Case Aggregate
                        Case enumAggregate.POR
                            ' POR gives a single summary, so the animation toolbar is disabled and
                            ' the window spans all time. TimeUnits None sets the slider maximum to
                            ' 0 further down.
                            tblAnim.Enabled = False
                            With AnimationInfo
                                .TimeUnits = enumTimeUnits.None
                                .ThisDate = Date.MinValue
                                .NextDate = Date.MaxValue
                            End With
                        Case enumAggregate.None
                            ' Grouping by the full Date_Time makes each distinct timestamp its own
                            ' row.
                            Select_DateTimeCommaString = ", Date_Time"
                            AnimationInfo.TimeUnits = enumTimeUnits.Hour
                        Case enumAggregate.Hour
                            ' Date-part syntax differs by database, so each branch builds the same
                            ' grouping in that provider's dialect. The Case Else branch uses
                            ' EXTRACT.
                            Select Case Proj.DB.DatabaseType
                                Case clsDB.enumDBType.Access, clsDB.enumDBType.Unknown, clsDB.enumDBType.MySQL, clsDB.enumDBType.DBase, clsDB.enumDBType.PostgreSQL
                                    Select_DateTimeCommaString = ", DATEPART(HOUR,Date_Time), DAY(Date_Time), MONTH(Date_Time), YEAR(Date_Time)"
                                Case clsDB.enumDBType.SQLite
                                    Select_DateTimeCommaString = ", STRFTIME('%H',Date_Time), STRFTIME('%d',Date_Time), STRFTIME('%m',Date_Time), STRFTIME('%Y',Date_Time)"
                                Case Else
                                    Select_DateTimeCommaString = ", EXTRACT(HOUR from Date_Time), EXTRACT(DAY from Date_Time), EXTRACT(MONTH from Date_Time), EXTRACT(YEAR from Date_Time)"
                            End Select
                            AnimationInfo.TimeUnits = enumTimeUnits.Hour
                        Case enumAggregate.Day
                            Select Case Proj.DB.DatabaseType
                                Case clsDB.enumDBType.Access, clsDB.enumDBType.MySQL, clsDB.enumDBType.DBase, clsDB.enumDBType.PostgreSQL
                                    Select_DateTimeCommaString = ", DATE(Date_Time)"
                                Case clsDB.enumDBType.Unknown
                                    Select_DateTimeCommaString = ", CONVERT(DATE,Date_Time)"
                                Case clsDB.enumDBType.SQLite
                                    Select_DateTimeCommaString = ", DATE(Date_Time)"
                                Case Else
                                    Select_DateTimeCommaString = ", EXTRACT(DATE from Date_Time)"
                            End Select
                            AnimationInfo.TimeUnits = enumTimeUnits.Day
                        Case enumAggregate.Month
                            Select Case Proj.DB.DatabaseType
                                Case clsDB.enumDBType.Access, clsDB.enumDBType.Unknown, clsDB.enumDBType.MySQL, clsDB.enumDBType.DBase, clsDB.enumDBType.PostgreSQL
                                    Select_DateTimeCommaString = ", MONTH(Date_Time), YEAR(Date_Time)"
                                Case clsDB.enumDBType.SQLite
                                    Select_DateTimeCommaString = ", STRFTIME('%m',Date_Time), STRFTIME('%Y',Date_Time)"
                                Case Else
                                    Select_DateTimeCommaString = ", EXTRACT(MONTH from Date_Time), EXTRACT(YEAR from Date_Time)"
                            End Select
                            AnimationInfo.TimeUnits = enumTimeUnits.Month
                        Case enumAggregate.Growing
                            Select Case Proj.DB.DatabaseType
                                Case clsDB.enumDBType.Access, clsDB.enumDBType.Unknown, clsDB.enumDBType.MySQL, clsDB.enumDBType.DBase, clsDB.enumDBType.PostgreSQL
                                    Select_DateTimeCommaString = ", YEAR(Date_Time)"
                                    ' Keeps only rows whose month * 100 + day falls between 315
                                    ' and 1115 inclusive, that is 15 March to 15 November. For
                                    ' example, 4 July gives 704 and is kept, while 20 November
                                    ' gives 1120 and is dropped.
                                    Where_Season = " AND MONTH(Date_Time) * 100 + DAY(Date_Time) >= " & 315 & " AND MONTH(Date_Time) * 100 + DAY(Date_Time) <= " & 1115
                                Case clsDB.enumDBType.SQLite
                                    Select_DateTimeCommaString = ", STRFTIME('%Y',Date_Time)"
                                    Where_Season = " AND STRFTIME('%m',Date_Time) * 100 + STRFTIME('%d',Date_Time) >= " & 315 & " AND STRFTIME('%m',Date_Time) * 100 + STRFTIME('%d',Date_Time) <= " & 1115
                                Case Else
                                    Select_DateTimeCommaString = ", EXTRACT(YEAR from Date_Time)"
                                    Where_Season = " AND EXTRACT(MONTH FROM Date_Time) * 100 + EXTRACT(DAY FROM Date_Time) >= " & 315 & " AND EXTRACT(MONTH FROM Date_Time) * 100 + EXTRACT(DAY FROM Date_Time) <= " & 1115
                            End Select
                            AnimationInfo.TimeUnits = enumTimeUnits.Year
                        Case enumAggregate.Annual
                            Select Case Proj.DB.DatabaseType
                                Case clsDB.enumDBType.Access, clsDB.enumDBType.Unknown, clsDB.enumDBType.MySQL, clsDB.enumDBType.DBase, clsDB.enumDBType.PostgreSQL
                                    Select_DateTimeCommaString = ", YEAR(Date_Time)"
                                Case clsDB.enumDBType.SQLite
                                    Select_DateTimeCommaString = ", STRFTIME('%Y',Date_Time)"
                                Case Else
                                    Select_DateTimeCommaString = ", EXTRACT(YEAR from Date_Time)"
                            End Select
                            AnimationInfo.TimeUnits = enumTimeUnits.Year
                    End Select

                    ' The placeholders are {0}, the temporary data table; {1}, the stations table;
                    ' {2}, the variable code with single quotes doubled; {3}, the user name,
                    ' escaped the same way; {4}, the season filter, appended after the Date_Time
                    ' null test; {5}, a 1900-01-01 lower date bound in the provider's format; and
                    ' {6}, the grouping extras. Rows also need a non-null result and a latitude
                    ' and longitude that are both non-null and non-zero.
                    Dim SQL As String = String.Format("SELECT Dta.Station_ID as Station_ID, " & vbCrLf &
                           "COUNT(Result) As NumResult, " & vbCrLf &
                           "MIN(Result) as MinResult, " & vbCrLf &
                           "MAX(Result) as MaxResult, " & vbCrLf &
                           "ROUND(AVG(Result),8) as AvgResult, " & vbCrLf &
                           "MIN(Date_Time) as MinDate, " & vbCrLf &
                           "MAX(Date_Time) as MaxDate " & vbCrLf &
                           "FROM {0} Dta " & vbCrLf &
                           "LEFT OUTER JOIN {1} Stations " & vbCrLf &
                           "     ON Dta.Station_ID=Stations.Station_ID " & vbCrLf &
                           "WHERE Dta.Station_ID Is Not NULL And " & vbCrLf &
                           "     PCode='{2}' AND " & vbCrLf &
                           "     Selected_By='{3}' AND" & vbCrLf &
                           "     Date_Time IS NOT NULL {4} AND " & vbCrLf &
                           "     Result Is Not NULL And " & vbCrLf &
                           "     Date_Time>{5} And " & vbCrLf &
                           "     Latitude Is Not NULL And Latitude <> 0.0 And " & vbCrLf &
                           "     Longitude Is Not NULL And Longitude <> 0.0 " & vbCrLf &
                           "GROUP BY Dta.Station_ID{6}" & vbCrLf &
                           "ORDER BY Dta.Station_ID, MinDate", TempData,
                                    WRDBProject.FullTableName(clsProject.enumTableTypes.Stations),
                                    Replace(cboVariable.Text, "'", "''"),
                                    Replace(clsApplicationSettings.UserName, "'", "''"),
                                    Where_Season,
                                    Proj.DB.SQLDateTime(New Date(1900, 1, 1)),
                                    Select_DateTimeCommaString)

                    ' The slider and step buttons stay disabled while the query runs. If AddTable
                    ' fails, the method exits and leaves them disabled.
                    tbAnimNext.Enabled = False
                    tbAnimPrev.Enabled = False
                    tbAnimBeg.Enabled = False
                    tbAnimEnd.Enabled = False
                    trkAnim.Enabled = False
                    If Not Proj.DB.AddTable(dtResults, SQL) Then Exit Sub

                    tbAnimNext.Enabled = True
                    tbAnimPrev.Enabled = True
                    tbAnimBeg.Enabled = True
                    tbAnimEnd.Enabled = True
                    trkAnim.Enabled = True

                    ' Within one station the groups cover separate periods or timestamps, so their
                    ' earliest dates differ. This makes Station_ID together with MinDate a unique
                    ' key.
                    dtResults.PrimaryKey = New DataColumn() {dtResults.Columns("Station_ID"), dtResults.Columns("MinDate")}

                    ' Copies the six summary columns that follow Station_ID (count, minimum,
                    ' maximum, average and the two dates) into the station's attribute row,
                    ' starting at its NumResult column. Those six columns must therefore sit next
                    ' to each other in that order.
                    If WRDBStationsLayer IsNot Nothing AndAlso GISMap.Layers.Contains(WRDBStationsLayer) Then
                        WRDBStationsLayer.DataSet.DataTable.PrimaryKey = New DataColumn() {WRDBStationsLayer.DataSet.DataTable.Columns("Station_ID")}
                        Dim StartSummary As Integer = WRDBStationsLayer.DataSet.DataTable.Columns.IndexOf("NumResult")
                        For Each dr As DataRow In dtResults.Rows
                            ' Stations with results but no matching layer row are skipped. When a
                            ' station has several period rows, each overwrites the previous one,
                            ' so the row left is its latest period in the ORDER BY.
                            Dim drStations As DataRow = WRDBStationsLayer.DataSet.DataTable.Rows.Find(dr("Station_ID"))
                            If drStations IsNot Nothing Then
                                For j As Integer = 1 To dtResults.Columns.Count - 1
                                    Dim StationItems As Object() = drStations.ItemArray
                                    Array.Copy(dr.ItemArray, 1, StationItems, StartSummary, 6)
                                    drStations.ItemArray = StationItems
                                Next
                            End If
                        Next
                        ' Writes the updated attribute table back to the layer's data set.
                        WRDBStationsLayer.DataSet.Save()
                    End If

                    ' ValueStat is set only for Count, Mean, Min and Max and stays empty for any
                    ' other statistic.
                    Dim ValueStat As String = ""
                    Select Case Statistic()
                        Case enumStatistic.Count
                            ValueStat = "NumResult"
                        Case enumStatistic.Mean
                            ValueStat = "AvgResult"
                        Case enumStatistic.Min
                            ValueStat = "MinResult"
                        Case enumStatistic.Max
                            ValueStat = "MaxResult"
                    End Select
                    Dim MinNum As Integer
                    Dim MaxNum As Integer
                    Dim MinDate As Date
                    Dim MaxDate As Date
                    Dim MinValue As Double
                    Dim MaxValue As Double
                    ' With no rows, these locals keep their defaults of 0 and Date's default, and
                    ' those defaults are what reach AnimationInfo below.
                    If dtResults.Rows.Count > 0 Then
                        If WRDBProject.DB.DatabaseType = clsDB.enumDBType.SQLite Then
                            ' For SQLite, extremes are read by sorting the default view and taking
                            ' its first or last row. The view is left sorted by the last key used.
                            With dtResults.DefaultView
                                .Sort = "NumResult"
                                MinNum = CInt(.Item(0)("NumResult"))
                                MaxNum = CInt(.Item(.Count - 1)("NumResult"))
                                .Sort = "MinDate"
                                MinDate = CDate(.Item(0)("MinDate"))
                                .Sort = "MaxDate"
                                MaxDate = CDate(.Item(.Count - 1)("MaxDate"))
                                Select Case AnimationInfo.ScalingOption
                                    Case enumScalingOption.DataRange, enumScalingOption.DataLog
                                        .Sort = "MinResult"
                                        MinValue = CDbl(.Item(0)("MinResult"))
                                        .Sort = "MaxResult"
                                        MaxValue = CDbl(.Item(.Count - 1)("MaxResult"))
                                    Case enumScalingOption.StatRange
                                        .Sort = ValueStat
                                        ' StatRange reads the column selected by ValueStat for the
                                        ' current statistic.
                                        MinValue = CDbl(.Item(0)(ValueStat))
                                        MaxValue = CDbl(.Item(.Count - 1)(ValueStat))
                                    Case enumScalingOption.Threshold
                                        MinValue = AnimationInfo.MinThresholdValue
                                        MaxValue = AnimationInfo.MaxThresholdValue
                                End Select
                            End With
                        Else
                            ' For other providers, DataTable.Compute takes the aggregate over all
                            ' rows of dtResults.
                            MinNum = CInt(dtResults.Compute("MIN(NumResult)", ""))
                            MaxNum = CInt(dtResults.Compute("MAX(NumResult)", ""))
                            MinDate = CDate(dtResults.Compute("MIN(MinDate)", ""))
                            MaxDate = CDate(dtResults.Compute("MAX(MaxDate)", ""))
                            Select Case AnimationInfo.ScalingOption
                                Case enumScalingOption.DataRange, enumScalingOption.DataLog
                                    MinValue = CDbl(dtResults.Compute("MIN(MinResult)", ""))
                                    MaxValue = CDbl(dtResults.Compute("MAX(MaxResult)", ""))
                                Case enumScalingOption.StatRange
                                    MinValue = CDbl(dtResults.Compute(String.Format("MIN({0})", ValueStat), ""))
                                    MaxValue = CDbl(dtResults.Compute(String.Format("MAX({0})", ValueStat), ""))
                                Case enumScalingOption.Threshold
                                    MinValue = AnimationInfo.MinThresholdValue
                                    MaxValue = AnimationInfo.MaxThresholdValue
                            End Select
                        End If
                    End If
                    With AnimationInfo
                        Select Case Aggregate
                            Case enumAggregate.Growing, enumAggregate.Annual
                                ' Same whole-year widening as in ResetAnimation. For example,
                                ' 2001-06-01 to 2002-02-01 becomes 2001-01-01 to 2003-01-01, which
                                ' gives a slider maximum of 1.
                                .MinDate = New Date(MinDate.Year, 1, 1)
                                .MaxDate = New Date(MaxDate.Year + 1, 1, 1)
                            Case enumAggregate.Day
                                .MinDate = MinDate.Date
                                .MaxDate = MaxDate.Date
                            Case enumAggregate.Month
                                ' Unlike ResetAnimation, Month aggregation here snaps both ends to
                                ' the 1st of their month.
                                .MinDate = New Date(MinDate.Year, MinDate.Month, 1)
                                .MaxDate = New Date(MaxDate.Year, MaxDate.Month, 1)
                            Case Else
                                .MinDate = MinDate
                                .MaxDate = MaxDate
                        End Select
                        .MinValue = MinValue
                        .MaxValue = MaxValue
                        ' The minimum and maximum result counts per row are also kept in
                        ' AnimationInfo.
                        .MinNum = MinNum
                        .MaxNum = MaxNum
                        trkAnim.SmallChange = .TimeStep
                        trkAnim.LargeChange = .TimeStep
                        trkAnim.Minimum = 0
                        Select Case .TimeUnits
                            Case enumTimeUnits.Minute
                                trkAnim.Maximum = CInt(.MaxDate.Subtract(.MinDate).TotalMinutes)
                            Case enumTimeUnits.Hour
                                trkAnim.Maximum = CInt(.MaxDate.Subtract(.MinDate).TotalHours)
                            Case enumTimeUnits.Day
                                trkAnim.Maximum = CInt(.MaxDate.Subtract(.MinDate).TotalDays)
                            Case enumTimeUnits.Month
                                ' Counts whole calendar months between the two dates. For example,
                                ' 1 Jan to 1 Jul 2001 gives 6.
                                trkAnim.Maximum = (.MaxDate.Year - .MinDate.Year) * 12 + (.MaxDate.Month - .MinDate.Month)
                            Case enumTimeUnits.Year
                                trkAnim.Maximum = .MaxDate.Year - .MinDate.Year - 1
                            ' With POR the slider has a single position.
                            Case enumTimeUnits.None
                                trkAnim.Maximum = 0
                        End Select
                    End With

                    ' Runs after the slider bounds are set, so it works from the new range.
                    SetAnimationTimeStep()
            End Select

        Catch ex As Exception
            ErrorMsg("", ex)
        End Try
    End Sub

    ''' <summary>
    ''' Handles the animation toolbar. Beginning, End, Next, Previous and Close first click Pause,
    ''' which re-enters this handler and stops the timer before the slider moves.
    ''' </summary>
    Private Sub tbAnim_ItemClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles tbAnim.ItemClicked
        Try
            With trkAnim
                If e.ClickedItem Is tbAnimBeg Then
                    tbAnimPause.PerformClick()
                    .Value = .Minimum
                ElseIf e.ClickedItem Is tbAnimEnd Then
                    tbAnimPause.PerformClick()
                    .Value = .Maximum
                ElseIf e.ClickedItem Is tbAnimNext Then
                    tbAnimPause.PerformClick()
                    ' Next wraps past the end. For example, with a maximum of 10 and a value of 10
                    ' it goes to 0.
                    If .Value + .SmallChange > .Maximum Then
                        .Value = .Minimum
                    Else
                        .Value += .SmallChange
                    End If
                ElseIf e.ClickedItem Is tbAnimPrev Then
                    tbAnimPause.PerformClick()
                    ' Previous wraps the other way: from the minimum it goes to the maximum.
                    If .Value - .SmallChange < .Minimum Then
                        .Value = .Maximum
                    Else
                        .Value -= .SmallChange
                    End If
                ElseIf e.ClickedItem Is tbAnimPause Then
                    AnimTimer.Enabled = False
                    ' Setting IsCancelled makes ResetAnimation return early until Play clears it.
                    IsCancelled = True
                    tbAnimPlay.Checked = False
                    mnuViewAnimate.Checked = False
                    AnimationInfo.IsAnimating = False
                ElseIf e.ClickedItem Is tbAnimPlay Then
                    ' Play decides from tbAnimPlay.Checked as read during this click. When Checked
                    ' reads False, the timer starts and IsCancelled clears; when it reads True,
                    ' the timer stops and IsCancelled is set.
                    AnimTimer.Enabled = Not tbAnimPlay.Checked
                    AnimationInfo.IsAnimating = Not tbAnimPlay.Checked
                    IsCancelled = Not AnimTimer.Enabled
                    mnuViewAnimate.Checked = Not tbAnimPlay.Checked
                ElseIf e.ClickedItem Is tbAnimClose Then
                    tbAnimPause.PerformClick()
                    ' Close pauses the animation and hides tblData.
                    tblData.Visible = False
                End If
            End With
            ' Tooltips are shown only while the timer is stopped.
            ToolTip.Active = Not AnimTimer.Enabled
        Catch ex As Exception
            ErrorMsg("", ex)
        End Try
    End Sub

    Private Sub tbAnimSpeed_DropDownItemClicked(ByVal sender As Object, ByVal e As ToolStripItemClickedEventArgs) Handles tbAnimSpeed.DropDownItemClicked, mnuViewAnimateSpeed.DropDownItemClicked
        ' Both the toolbar and the menu speed lists feed this handler, so the clicked item's
        ' position in its own list picks the speed.
        Dim iSpeed As Integer = sender.DropDownItems.IndexOf(e.ClickedItem)
        ' Speed is stored as the clicked position plus 1.
        AnimationInfo.Speed = iSpeed + 1
        If iSpeed >= 4 Then
            AnimTimer.Interval = 1
        Else
            ' Lower positions are slower. Position 0 gives 1 + 4 * 100 = 401 ms and position 3
            ' gives 101 ms, while position 4 and later use 1 ms.
            AnimTimer.Interval = 1 + (4 - iSpeed) * 100
        End If

        ' Checks the same position in both lists so the menu and the toolbar stay in step.
        CheckDropDownItem(mnuViewAnimateSpeed, iSpeed)
        CheckDropDownItem(tbAnimSpeed, iSpeed)
    End Sub


End Class
