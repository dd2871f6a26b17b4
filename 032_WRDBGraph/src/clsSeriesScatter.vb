' Builds a scatter plot that pairs two time series by time: the Y series, whose StationIDY and
' PCodeY are stored in the base fields, and the X series, set by StationIDX and PCodeX. GetData
' loads both, keys the Y values by date in a sorted list, then looks up a Y value for each X row
' and plots the pair as (X, Y). For calibration tables Y is the simulated data and X the measured
' data, and Y is linearly interpolated at each X time; for other tables the nearest Y within the
' time window is used. X rows left unpaired are dropped, and StatsText summarises both axes.
' Setting any of the four keys marks the series for reload.
Imports System.Linq
Imports System.Collections.Generic
Imports System.ComponentModel
Imports System.Drawing.Drawing2D
Imports System.Windows.Forms
Imports ZedGraph
Imports WRDBControls.ctlHtmlBuilder
Imports WRDB.Database

Friend Class clsSeriesScatter
    Inherits clsSeries

    ''' <summary>
    ''' Station and PCode of the X-axis series; the Y series uses the base class's _StationID and
    ''' _PCode.
    ''' </summary>
    Private _StationIDX, _PCodeX As String
    Friend Property PCodeListX As String

    Friend Sub New(ByRef Zed As ZedGraphControl)
        MyBase.New(Zed, enumGraphType.Scatter)

        Me.LineType = enumLineType.None
        Me.SymbolType = enumSymbolType.Circle
    End Sub

    Friend Overrides Sub GetDefaultLabel()
        ' Calibration labels read "simulated suffix vs. measured suffix". Otherwise the label is
        ' one station name when both axes use the same station, or "Y station vs X station".
        If Me.Table.TableType = clsTable.enumTableType.Calibration Then
            Me.Label = String.Format("{0} vs. {1}", Me.Table.Calibration.LegendSuffixSimulated, Me.Table.Calibration.LegendSuffixMeasured)
        Else
            If Me._StationID = Me._StationIDX Then
                Me.Label = Me._StationID
            Else
                Me.Label = String.Format("{0} vs {1}", Me._StationID, Me._StationIDX)
            End If
        End If
        Me.AutoLabel = True
    End Sub

    <DisplayName("5a. Station ID (X-Axis)"), Category("(Data)"), Description("Station ID plotted on X-Axis (read-only)"), [ReadOnly](True)> _
    Public Property StationIDX() As String
        Get
            Return _StationIDX
        End Get
        Set(ByVal Value As String)
            _StationIDX = Value
            _NeedsReload = True
        End Set
    End Property

    <DisplayName("6a. PCode (X-Axis)"), Category("(Data)"), Description("PCode plotted on X-Axis (read-only)"), [ReadOnly](True)> _
    Public Property PCodeX() As String
        Get
            Return _PCodeX
        End Get
        Set(ByVal Value As String)
            _PCodeX = Value
            _NeedsReload = True
        End Set
    End Property

    ''' <summary>
    ''' Y-axis aliases for the base station and PCode fields, so they share state with the base
    ''' class's own properties.
    ''' </summary>
    Friend Property StationIDY() As String
        Get
            Return _StationID
        End Get
        Set(ByVal Value As String)
            _StationID = Value
            _NeedsReload = True
        End Set
    End Property

    Friend Property PCodeY() As String
        Get
            Return _PCode
        End Get
        Set(ByVal Value As String)
            _PCode = Value
            _NeedsReload = True
        End Set
    End Property

    'Disallow certain properties from being set

    Public Overrides Property LineType() As enumLineType
        Get
            ' Calculated series keep whatever line type is set, while data series always report
            ' and store None.
            If IsCalc Then Return MyBase.LineType
            Return clsSeries.enumLineType.None
        End Get
        Set(ByVal Value As enumLineType)
            If IsCalc Then
                MyBase.LineType = Value
            Else
                MyBase.LineType = enumLineType.None
            End If
        End Set
    End Property

    Public Overrides Property SymbolType() As enumSymbolType
        Get
            Return MyBase.SymbolType
        End Get
        Set(ByVal Value As enumSymbolType)
            ' A data series always keeps a symbol: a request for None becomes Circle, because with
            ' its line forced to None it would otherwise draw nothing visible.
            If Value = enumSymbolType.None And Not IsCalc Then
                MyBase.SymbolType = enumSymbolType.Circle
            Else
                MyBase.SymbolType = Value
            End If
        End Set
    End Property

    Friend Overrides Sub GetData()
        ' Skipped for calculated series, when there is no table, or while loading is suspended.
        If Not IsCalc AndAlso Table IsNot Nothing AndAlso Not SuspendGetData Then
            MyBase.GetData()
            ' All four station and PCode keys must be set before anything is read.
            If (_StationIDX <> "") And (_PCodeX <> "") And (_StationID <> "") And (_PCode <> "") Then
                ' min, max and avg accumulate the X values, and minx, maxx and avgx accumulate the
                ' Y values, matching the X and Y lines of StatsText.
                Dim avg As Double = 0
                Dim min As Double = Double.MaxValue
                Dim max As Double = Double.MinValue
                Dim avgx As Double = 0
                Dim minx As Double = Double.MaxValue
                Dim maxx As Double = Double.MinValue

                With ZedCurve
                    .Clear()
                    Dim dt As New SortedList(Of Date, Double)
                    'Populate sorted list with y-axis values
                    Dim dtYRS, dtXRS As DataTable
                    If Table.TableType = clsTable.enumTableType.Calibration Then
                        dtYRS = Table.Calibration.GetData(_StationID, _PCode, clsCalibration.enumDataType.Simulated) 'Y
                        dtXRS = Table.Calibration.GetData(_StationIDX, _PCodeX, clsCalibration.enumDataType.Measured)
                    Else
                        'Y axis
                        dtYRS = Table.GetResults(_StationID, _PCode, _
                                                 #1/1/1000#, #1/1/1000#, _
                                                 Double.MinValue, Double.MaxValue, _
                                                 Double.MinValue, Double.MaxValue)
                        'X axis
                        dtXRS = Table.GetResults(_StationIDX, _PCodeX, _
                                                 #1/1/1000#, #1/1/1000#, _
                                                 Double.MinValue, Double.MaxValue, _
                                                 Double.MinValue, Double.MaxValue)

                    End If
                    ' Y values keyed by date; when a time repeats, only the first value is kept.
                    For Each dataRow As DataRow In dtYRS.Rows
                        If Not dt.ContainsKey(CDate(dataRow(0))) Then
                            dt.Add(CDate(dataRow(0)), CDbl(dataRow(1)))
                        End If
                        Application.DoEvents()
                    Next

                    Dim interpY As Double
                    For Each dataRow As DataRow In dtXRS.Rows
                        Dim DateTime As Date = CDate(dataRow(0))
                        Dim dblX As Double = CDbl(dataRow(1))
                        ' Double.MinValue marks that no Y value has been paired with this X row.
                        interpY = Double.MinValue
                        'Need to interpolate Y value without going into the future beyond X DateTime
                        If Table.TableType = clsTable.enumTableType.Calibration Then
                            ' Linear interpolation by days between the simulated times on either
                            ' side. A measured time before the first simulated time, or after the
                            ' last one, stays unpaired.
                            Dim sirPrevDate As Date = Date.MaxValue
                            For Each sirDate As Date In dt.Keys
                                'Interpolate the value of the simulated data at the time of the measured data and add it
                                If sirDate = DateTime Then
                                    interpY = dt(sirDate)
                                    Exit For
                                ElseIf sirDate > DateTime Then
                                    If sirPrevDate = Date.MaxValue Then Exit For
                                    ' Example: Y is 4 at 0:00 and 8 at 12:00, so an X at 3:00 gets
                                    ' 4 + 4 × 0.25 = 5.
                                    interpY = dt(sirPrevDate) + (dt(sirDate) - dt(sirPrevDate)) * DateTime.Subtract(sirPrevDate).TotalDays / sirDate.Subtract(sirPrevDate).TotalDays
                                    Exit For
                                Else
                                    sirPrevDate = sirDate
                                End If
                            Next
                        Else
                            'result might not be exactly at time interval, add a time window to find it if possible
                            'stop looking into the future once we are beyond the time window keeping track of the 
                            'closet point.
                            Dim TargetDateTimeStart As Date = DateTime.AddMinutes(-TimeWindowMin(TimeWindow))
                            ' The window runs TimeWindowMin(TimeWindow) minutes on either side of
                            ' the X time.
                            Dim TargetDateTimeEnd As Date = DateTime.AddMinutes(TimeWindowMin(TimeWindow))
                            Dim DifMin As Double = Double.MaxValue
                            For Each sirDate As Date In dt.Keys
                                If sirDate >= TargetDateTimeStart AndAlso sirDate <= TargetDateTimeEnd Then
                                    'Within the time window
                                    Dim CurDif As Double = Math.Abs(DateTime.Subtract(sirDate).TotalDays)
                                    ' Among Y times inside the window the closest one wins, and a
                                    ' tie keeps the earlier time because keys are visited in
                                    ' ascending order. Example: with a 30-minute window, an X at
                                    ' 12:00 with Y values at 11:50 and 12:20 pairs with 11:50.
                                    If CurDif < DifMin Then
                                        DifMin = CurDif
                                        interpY = dt(sirDate)
                                    End If
                                End If
                                If DateTime > TargetDateTimeEnd Then Exit For
                            Next
                        End If
                        ' Paired points are plotted with X first; X rows with no Y value are left
                        ' out of both the plot and the statistics.
                        If interpY <> Double.MinValue Then
                            .AddPoint(dblX, interpY)
                            min = Math.Min(min, dblX)
                            max = Math.Max(max, dblX)
                            minx = Math.Min(minx, interpY)
                            maxx = Math.Max(maxx, interpY)
                            avg = avg + dblX
                            avgx = avgx + interpY

                        End If
                        Application.DoEvents()
                    Next

                    ' When nothing paired, the ranges are zeroed and the user is shown which
                    ' stations, PCodes and window were used.
                    If .NPts = 0 Then
                        min = 0D : max = 0D : minx = 0D : maxx = 0D
                        frmInfoMsg.ShowInfoMsg("Scatter Plot Warning", "No matching points were found for the combination of stations and PCodes you selected ({0}/{1} vs {2}/{3}) and the specified time window ({4} minutes). You may need to reselect your stations and/or PCodes or make the time window larger to allow points to be paired that are not exactly coincident in time.", _
                            _StationID, _PCode, _StationIDX, _PCodeX, TimeWindowMin(TimeWindow))
                    End If
                    ' The means divide by at least 1, so an empty plot shows 0.
                    StatsText = String.Format("StationY: {0}\nPCodeY: {1}\nStationX: {9}\nPCodeX: {10}\nCount: {2}\nMin X Value: {3:N3}\nMax X Value: {4:N3}\nMean X Value: {5:N3}\nMin Y Value: {6:N3}\nMax Y Value: {7:N3}\nMean Y Value: {8:N3}", _
                        _StationID, _PCode, .NPts, min, max, avg / Math.Max(.NPts, 1), minx, maxx, avgx / Math.Max(.NPts, 1), _StationIDX, _PCodeX, (Table.NumExceed * 100 / Math.Max(.NPts, 1)))
                End With

            End If
            ' Marks the data as current after a load.
            _NeedsReload = False
        End If
    End Sub

End Class
