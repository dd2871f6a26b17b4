' Plots a frequency histogram of one station's results for one PCode as a ZedGraph curve. GetData
' reads the values from a BMD file, a BMD2 file or a database table and finds their range. It
' counts them into NumIntervals equal-width bins and draws each bin as a four-point outline whose
' height is that bin's share of all values, then builds the StatsText summary. GetData skips
' calibration tables, but Label and the line style still give them their own handling. Setting
' NumIntervals reloads and rezooms at once; HistOption only marks the series for reload through
' _NeedsReload.
Imports System.Math
Imports System.Collections.Generic
Imports System.ComponentModel
Imports System.Drawing.Drawing2D
Imports System.Windows.Forms
Imports ZedGraph
Imports WRDBControls.ctlHtmlBuilder
Imports HTMLBuilder.HTMLPage

Friend Class clsSeriesHistogram
    Inherits clsSeries

    ''' <summary>
    ''' Plot style shown read-only in the property grid; changing it marks the series for reload.
    ''' </summary>
    Private _HistOptions As enumHistOptions = enumHistOptions.Histogram
    ''' <summary>
    ''' Bin count used by GetData; the setter keeps it at 1 or more, so the bin array and the point
    ''' loop always have at least one bin.
    ''' </summary>
    Private _NumIntervals As Integer = 8

    Friend Sub New(ByRef Zed As ZedGraphControl)
        MyBase.New(Zed, enumGraphType.Histogram)

        Me.LineType = enumLineType.Solid
        Me.SymbolType = enumSymbolType.None
        ' For calibration tables the measured curve is drawn dashed, which sets it apart from the
        ' simulated curve.
        If (Not (Me.Table Is Nothing)) AndAlso (Me.Table.TableType = clsTable.enumTableType.Calibration) Then
            Me.ZedCurveMeas.Line.Style = DashStyle.Dash
        End If
    End Sub

    ''' <summary>
    ''' For calibration tables the label is split across two curves. The setter gives the simulated
    ''' curve the value plus the simulated suffix and the measured curve the value plus the measured
    ''' suffix, and the getter strips the simulated suffix back off. With an empty value each curve
    ''' shows only its suffix. Other tables use the base label.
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

    <DisplayName("1. Type of Plot"), Category("Histogram"), Description("Defines the type of histogram plot (read-only)"), [ReadOnly](True)> _
    Public Property HistOption() As enumHistOptions
        Get
            Return _HistOptions
        End Get
        Set(ByVal Value As enumHistOptions)
            _HistOptions = Value
            _NeedsReload = True
        End Set
    End Property

    <DisplayName("2. Number of Intervals"), Category("Histogram"), Description("Defines the number of intervals (bins) the histograph is divided into")> _
    Public Property NumIntervals() As Integer
        Get
            Return _NumIntervals
        End Get
        Set(ByVal Value As Integer)
            ' Values below 1 become 1. The new count takes effect at once: the data is reloaded
            ' and the active tab is zoomed to the new extents.
            _NumIntervals = Math.Max(1, Value)
            _NeedsReload = True
            GetData()
            ActiveGraphTab.ZoomExtents(Nothing, Nothing)
        End Set
    End Property

    'Disallow certain properties from being set

    Public Overrides Property LineType() As clsSeries.enumLineType
        Get
            ' The getter always reports None, whatever the base holds.
            Return clsSeries.enumLineType.None
        End Get
        Set(ByVal Value As enumLineType)
            ' The setter acts only on a request for None, which it turns into Solid on the base;
            ' any other value leaves the base line style as it was.
            If Value = enumLineType.None Then
                MyBase.LineType = clsSeries.enumLineType.Solid
            End If
            ' Reapplies the dash to the measured curve for calibration tables after every line
            ' type request.
            If (Not (Me.Table Is Nothing)) AndAlso (Me.Table.TableType = clsTable.enumTableType.Calibration) Then
                Me.ZedCurveMeas.Line.Style = DashStyle.Dash
            End If
        End Set
    End Property

    Public Overrides Property SymbolType() As clsSeries.enumSymbolType
        Get
            Return MyBase.SymbolType
        End Get
        Set(ByVal Value As enumSymbolType)
            ' Every request sets None on the base, whatever value was asked for.
            MyBase.SymbolType = enumSymbolType.None
        End Set
    End Property

    Friend Overrides Sub GetData()
        ' Nothing is loaded for calculated series, while loading is suspended, or for calibration
        ' tables; in those cases _NeedsReload keeps its value.
        If Not IsCalc AndAlso Not SuspendGetData _
            AndAlso (Table.TableType <> clsTable.enumTableType.Calibration) Then
            MyBase.GetData()
            ' Both a station and a PCode must be chosen before any values are read.
            If (_StationID <> "") And (_PCode <> "") Then
                Dim ValueList As New List(Of Double)

                'Determine what type of table we are working with
                Select Case Table.TableType
                    Case clsTable.enumTableType.WRDBData
                        ' WRDBData tables leave here without plotting, which also skips the reset
                        ' of _NeedsReload at the end.
                        Exit Sub
                    Case clsTable.enumTableType.BMD
                        'Create data set
                        _Zed.Cursor = Cursors.WaitCursor
                        Dim ds As WRDB.DataSource.clsBMD = Table.dsBMD
                        ' The file is reopened for this read and closed afterwards, unless it is
                        ' set to stay open.
                        If Not Table.KeepFileOpen Then ds.Reopen()
                        ' Conc yields the series for the station's segment index and the PCode's
                        ' variable index; each Single is widened to Double.
                        For Each ObsConc As Single In ds.Conc(ds.SegmentIndex(_StationID), ds.VarIndex(_PCode))
                            ValueList.Add(ObsConc)
                        Next
                        If Not ds.KeepFileOpen Then ds.Close()
                        ds = Nothing
                        _Zed.Cursor = Cursors.Default

                    Case clsTable.enumTableType.BMD2
                        'create data set
                        _Zed.Cursor = Cursors.WaitCursor
                        Dim ds As BMD2Net.clsBMD2 = Table.dsBMD2
                        If Not Table.KeepFileOpen Then ds.Reopen()
                        ' Same pattern as the BMD case, using BMD2's own segment and variable
                        ' lookups.
                        For Each ObsConc As Single In ds.DataOverTime(ds.SegmentIndex(_StationID), ds.VariableIndex(_PCode))
                            ValueList.Add(ObsConc)
                        Next
                        If Not Table.KeepFileOpen Then ds.Close()
                        ds = Nothing
                        _Zed.Cursor = Cursors.Default
                    Case Else
                        ' create data set 
                        _Zed.Cursor = Cursors.WaitCursor
                        ' Quotes in the station and PCode are doubled so they stay inside the SQL
                        ' string literals. SelectedByClause appends any further filter joined with
                        ' AND.
                        Dim rDataReader As System.Data.Common.DbDataReader = _
                            Table.WRDBProject.DB.ExecuteReader( _
                            "Select RCode,Result from {0} where Station_ID='{1}' and PCode='{2}'{3}", _
                            Table.WRDBProject.DB.AddBrackets(Table.TableName), _
                            _StationID.Replace("'", "''"), _PCode.Replace("'", "''"), Table.SelectedByClause("AND"))
                        ' A null reader restores the cursor and leaves without drawing.
                        If rDataReader Is Nothing Then _Zed.Cursor = Cursors.Default : Exit Sub
                        Dim Value As Double
                        While rDataReader.Read
                            ' GetResult turns the RCode and Result columns into a numeric Value,
                            ' and only rows it accepts are counted. DoEvents keeps the window
                            ' responsive during long reads.
                            If Table.GetResult(_StationID, _PCode, Date.MinValue, rDataReader.GetValue(0), rDataReader.GetValue(1), Value) Then
                                ValueList.Add(Value)
                            End If
                            Application.DoEvents()
                        End While
                        rDataReader.Close()
                        _Zed.Cursor = Cursors.Default
                End Select

                ' declare local variables
                Dim Mean As Double = 0
                ' Min and Max start at the opposite extremes, so the first value replaces both.
                Dim Min As Double = Double.MaxValue
                Dim Max As Double = Double.MinValue
                Dim ValueCount As Integer = 0

                'Calculate minimum and maximum value 

                For Each ObsConc As Double In ValueList
                    ValueCount = ValueCount + 1
                    Mean = Mean + ObsConc
                    Min = Math.Min(Min, ObsConc)
                    Max = Math.Max(Max, ObsConc)
                Next

                ZedCurve.IsVisible = True
                ' The tiny extra width keeps the maximum inside the last bin. Example: Min 0, Max
                ' 8 and 8 bins give a width of 1.000000125, so 8 falls in bin 7 and 3.5 in bin 3.
                Dim IncrementVal As Double = (Max - Min + 0.000001) / NumIntervals
                Dim HistValues(NumIntervals - 1) As Integer
                ' When all values are equal no counting is done, and every bin stays at zero.
                If Min <> Max Then
                    'Set up the histogram values
                    For Each ObsConc As Double In ValueList
                        Dim Interval As Integer = CInt(Int((ObsConc - Min) / IncrementVal))
                        ' Math.Min clamps any index that rounding pushes past the last bin.
                        HistValues(Math.Min(Interval, NumIntervals - 1)) += 1
                    Next
                End If

                'Set up the plots

                With ZedCurve
                    .Clear()
                    .Label.Text = MyBase.Label & "-Histogram"
                    ' Each bin adds four points, (left, 0), (left, f), (right, f) and (right, 0),
                    ' where f is the bin count divided by ValueCount. The line therefore traces
                    ' one bar outline after another.
                    For i As Integer = 0 To NumIntervals - 1 Step 1
                        Dim CurrVal As Double = Min + (IncrementVal * i)
                        .AddPoint(CurrVal, 0)
                        .AddPoint(CurrVal, HistValues(i) / ValueCount)
                        .AddPoint(CurrVal + IncrementVal, HistValues(i) / ValueCount)
                        .AddPoint(CurrVal + IncrementVal, 0)
                    Next
                    If .NPts = 0 Then Min = 0 : Max = 0
                    ' Statistics use the number of values, not .NPts, which counts four points per bin.
                    StatsText = String.Format("Station: {0}\nPCode: {1}\nCount: {2}\nNon-Calc: {3}\nNon-Det: {4}\nExceed: {5} ({10:N1}%)\nMin Value: {6:N3}\nMax Value: {7:N3}\nMean Value: {8:N3}\nNum Bins: {9}", _
                        _StationID, _PCode, ValueCount, Table.NumNonCalc, Table.NumNonDetect, Table.NumExceed, Min, Max, Mean / Math.Max(ValueCount, 1), NumIntervals, Table.NumExceed * 100 / Math.Max(ValueCount, 1))
                End With

            End If
            ' Marks the data as current; this line is reached only when the call actually loaded
            ' data.
            _NeedsReload = False
        End If
    End Sub

    Public Enum enumHistOptions
        Histogram
        Cumulative
        Histogram_Cumulative
    End Enum
End Class
