Imports System.ComponentModel
Imports ZedGraph

''' <summary>
''' One graph tab: the ZedGraph control on a tab page with its series, graph options and animation
''' state. The tab page's Tag holds it, which is how ActiveGraphTab finds it.
''' </summary>
Friend Class clsGraphTab
    Implements IDisposable

    ''' <summary>
    ''' The member order matters: SetGraphTitle picks the profile X title by position, so RiverMile
    ''' gives "River Mile", Distance gives "Distance" and WS_Elevation gives the third title,
    ''' "Segment Number".
    ''' </summary>
    Friend Enum enumProfileXPlot
        RiverMile
        Distance
        WS_Elevation
    End Enum

    ''' <summary>
    ''' Zed_MouseUpEvent reads this to choose which ZedGraph object to build from the dragged
    ''' points.
    ''' </summary>
    Friend Enum enumDrawType
        Arrow
        Line
        Box
        Ellipse
        Textbox
    End Enum

    ''' <summary>
    ''' While None, the mouse handlers return False and ZedGraph zooms and pans as usual. Any other
    ''' value makes the next left press and release draw one object, after which the mode falls back
    ''' to None.
    ''' </summary>
    Friend Enum enumDrawMode
        None
        FirstPoint
    End Enum

    ''' <summary>
    ''' Which axis the property grid edits, read by ConvAxisType to offer the scale types.
    ''' </summary>
    Friend Shared CurrentAxisType As enumAxisType = enumAxisType.XAxis

    ''' <summary>
    ''' WithEvents is what attaches the MouseDownEvent and MouseUpEvent handlers below. Dispose
    ''' removes the control from the page and disposes it.
    ''' </summary>
    Friend WithEvents Zed As ZedGraphControl
    ''' <summary>
    ''' The list order is also the curve order on the pane, because curves are re-added in list
    ''' order. Series.Count is read before a new series is added, so it gives the new series'
    ''' position for choosing its default colour and format.
    ''' </summary>
    Friend Series As New List(Of clsSeries)
    ''' <summary>
    ''' Keeps the last time window, date and aggregation period that the SetSeries methods applied
    ''' to the whole tab.
    ''' </summary>
    Friend AnimationInfo As New clsAnimationInfo
    Friend GraphOptions As clsGraphOptions
    Friend ProfileXPlot As enumProfileXPlot = enumProfileXPlot.RiverMile

    Friend DrawType As enumDrawType = enumDrawType.Line
    Friend DrawMode As enumDrawMode = enumDrawMode.None
    Friend DrawColor As Color = Color.Black
    Friend DrawWidth As Integer = 1
    ''' <summary>
    ''' Chart-fraction position of the left mouse press, kept until the release builds the drawing
    ''' object.
    ''' </summary>
    Private DrawStart As PointF

    ''' <summary>
    ''' The tab page that hosts the control; Name reads and writes its caption, and its Tag points
    ''' back to this object.
    ''' </summary>
    Private _Page As TabPage
    Private _GraphType As enumGraphType = enumGraphType.TimeSeries

    ''' <summary>
    ''' The order of steps matters: GraphOptions must exist before Reset, which reads its
    ''' FontScaleFactor and AutoGraphTitle. The pane starts with one Y and one Y2 axis, and the loop
    ''' adds four hidden ones to each side.
    ''' </summary>
    Friend Sub New(ByVal Page As TabPage)
        _Page = Page
        Zed = New ZedGraphControl
        With Zed
            .Dock = DockStyle.Fill
            .IsShowPointValues = True
            .GraphPane.Title.Text = ""
            .GraphPane.Legend.Position = LegendPos.BottomCenter
            ' Five Y axes a side, as the series' YAxisIndex (Axis_1 to Axis_5) expects.
            For i As Integer = 1 To 4
                ' AddYAxis and AddY2Axis return the new axis' index in their list. The axis stays
                ' hidden until ResetYAxes finds a series on it.
                .GraphPane.YAxisList(.GraphPane.AddYAxis("")).IsVisible = False
                .GraphPane.Y2AxisList(.GraphPane.AddY2Axis("")).IsVisible = False
            Next
        End With
        Page.Controls.Add(Zed)
        ' Tag is cleared again in Dispose, so a disposed tab is no longer found through its page.
        Page.Tag = Me
        GraphOptions = New clsGraphOptions(Zed)
        Reset()
    End Sub

    Friend Property Name() As String
        Get
            Return _Page.Text
        End Get
        Set(ByVal value As String)
            _Page.Text = value
        End Set
    End Property

    ''' <summary>
    ''' The setter also copies the value to modGraph._GraphType. It does not rebuild axes or
    ''' existing series; only later NewSeries calls and Reset read the new type.
    ''' </summary>
    Friend Property GraphType() As enumGraphType
        Get
            Return _GraphType
        End Get
        Set(ByVal value As enumGraphType)
            _GraphType = value
            modGraph._GraphType = value
        End Set
    End Property

#Region "Series"

    ''' <summary>
    ''' Adds a series of the tab's graph type from a table. Returns False when the table cannot be
    ''' read, so callers can list the series as missing.
    ''' </summary>
    Friend Function AddSeries(ByVal Table As clsTable, ByVal StationID As String, ByVal PCode As String, ByVal DateTime As Date,
                              ByVal TimeWindow As enumTimeWindow, ByVal AggregationPeriod As enumAggregationPeriod,
                              ByVal StationList As String, ByVal PCodeList As String, ByVal DateList As String,
                              ByVal YAxis As clsSeries.enumYAxis, ByVal YAxisIndex As clsSeries.enumYAxisIndex, ByVal AutoYAxisIndex As Boolean,
                              ByVal MoreCriteria As clsMoreCriteria, ByVal CalcPointsX As String, ByVal CalcPointsY As String,
                              ByVal SuspendGetData As Boolean) As Boolean
        Try
            ' Points are taken from the strings only when both lists are non-empty. In that case a
            ' missing or invalid table is allowed.
            Dim IsCalc As Boolean = CalcPointsX <> "" AndAlso CalcPointsY <> ""
            ' Returning here happens before any series exists, so nothing is added.
            If Not IsCalc AndAlso (Table Is Nothing OrElse Not Table.TableIsValid) Then Return False

            ' Data loading stays suspended while the properties are set, so the setters do not
            ' reload on each change. The caller's SuspendGetData is applied only after the series
            ' is in the list.
            Dim s As clsSeries = NewSeries()
            With s
                .SuspendGetData = True
                .Table = Table
                .StationID = StationID
                .PCode = PCode
                ' A new scatter series starts with its own station and PCode on the X axis too.
                If TypeOf s Is clsSeriesScatter Then CType(s, clsSeriesScatter).StationIDX = StationID : CType(s, clsSeriesScatter).PCodeX = PCode
                ' With no date given, a series that shows one date starts at the first of its date list.
                If DateTime <> Nothing Then
                    .DateTime = DateTime
                ElseIf DateList <> "" Then
                    ' Only the text before the first semicolon is used. A list with no semicolon
                    ' is used whole.
                    .DateTime = DateList.Split(";"c)(0)
                End If
                .TimeWindow = TimeWindow
                .AggregationPeriod = AggregationPeriod
                .StationList = StationList
                .PCodeList = PCodeList
                .DateList = DateList
                If MoreCriteria IsNot Nothing Then .MoreCriteria = MoreCriteria
                .IsCalc = IsCalc
                ' ApplyDefaultFormat comes after Table and IsCalc are set, because it reads both
                ' to choose line or symbols. It runs before Series.Add, so Series.Count equals the
                ' new series' position.
                ApplyDefaultFormat(s)
                .YAxis = YAxis
                If AutoYAxisIndex Then
                    ' Each new PCode gets the next axis on its side, up to the fifth; a PCode already
                    ' shown keeps the axis it has.
                    Dim Index As Integer = -1
                    Dim Used As New List(Of Integer)
                    For Each ser As clsSeries In Series
                        If ser.YAxis = YAxis Then
                            If ser.PCode = PCode Then Index = ser.YAxisIndex
                            If Not Used.Contains(ser.YAxisIndex) Then Used.Add(ser.YAxisIndex)
                        End If
                    Next
                    If Index = -1 Then Index = Math.Min(Used.Count, 4)
                    .YAxisIndex = CType(Index, clsSeries.enumYAxisIndex)
                Else
                    .YAxisIndex = YAxisIndex
                End If
                ' The default label is built only once station, PCode, date and axis are set.
                .GetDefaultLabel()
                If IsCalc Then
                    ' Pairs are matched by position up to the shorter list, and a pair with a
                    ' non-numeric side is skipped. For example, X "1;2;x" with Y "5;6;7" gives the
                    ' points (1,5) and (2,6).
                    Dim xs() As String = CalcPointsX.Split(";"c)
                    Dim ys() As String = CalcPointsY.Split(";"c)
                    .ZedCurve.Clear()
                    For i As Integer = 0 To Math.Min(xs.Length, ys.Length) - 1
                        If IsNumeric(xs(i)) AndAlso IsNumeric(ys(i)) Then .ZedCurve.AddPoint(Val(xs(i)), Val(ys(i)))
                    Next
                End If
                ' The curve is moved to the end so the curve order follows the series order.
                .RemoveZedCurve()
                .AddZedCurve()
            End With
            ' The series is added to the list before loading, so a load that fails after this
            ' still leaves the series listed. Calculated series never load from a table.
            Series.Add(s)
            s.SuspendGetData = SuspendGetData
            If Not SuspendGetData AndAlso Not IsCalc Then s.GetData()
            ' ResetYAxes shows the axis the new series uses and rebuilds the titles.
            ResetYAxes()
            Return True
        Catch ex As Exception
            ' Any failure is reported with its exception and the method returns False.
            ErrorMsg("", ex)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Adds a calculated curve (a fit, limit or average) made from an existing series; Details
    ''' becomes its statistics text.
    ''' </summary>
    Friend Sub AddSeries(ByVal SourceSeries As clsSeries, ByVal NewCurve As LineItem, ByVal Details As String, ByVal ShowDetails As Boolean)
        ' The new series takes its table, station, PCode, date and axis from the source, so it is
        ' drawn on the source's axis. Its colour and width come from NewCurve rather than from
        ' ApplyDefaultFormat. Axis visibility and titles are left as they are.
        Dim s As clsSeries = NewSeries()
        With s
            .SuspendGetData = True
            .Table = SourceSeries.Table
            .StationID = SourceSeries.StationID
            .PCode = SourceSeries.PCode
            .DateTime = SourceSeries.DateTime
            .IsCalc = True
            .YAxis = SourceSeries.YAxis
            .YAxisIndex = SourceSeries.YAxisIndex
            .LineColor = NewCurve.Color
            .LineWidth = NewCurve.Line.Width
            ' A visible line on NewCurve becomes Solid; otherwise the series has no line.
            .LineType = CType(IIf(NewCurve.Line.IsVisible, clsSeries.enumLineType.Solid, clsSeries.enumLineType.None), clsSeries.enumLineType)
            ' Only "no symbol" is taken from NewCurve; otherwise the series keeps the symbol type
            ' it already had.
            .SymbolType = CType(IIf(NewCurve.Symbol.Type = SymbolType.None, clsSeries.enumSymbolType.None, .SymbolType), clsSeries.enumSymbolType)
            .ZedCurve.Clear()
            ' NewCurve's points are added to the series' own curve; NewCurve itself is not put on
            ' the pane.
            For i As Integer = 0 To NewCurve.NPts - 1
                .ZedCurve.AddPoint(NewCurve.Points(i))
            Next
            .Label = NewCurve.Label.Text
            .StatsText = Details
            .StatsVisible = ShowDetails
            .RemoveZedCurve()
            .AddZedCurve()
        End With
        Series.Add(s)
    End Sub

    ''' <summary>
    ''' Adds a curve with no table behind it (pasted points).
    ''' </summary>
    Friend Sub AddSeries(ByVal NewCurve As LineItem, ByVal Details As String)
        ' No table, station or PCode is set, so this series adds nothing to the graph title or the
        ' auto axis titles. With IsCalc set, the Auto line option draws it as a line without
        ' symbols.
        Dim s As clsSeries = NewSeries()
        With s
            .SuspendGetData = True
            .IsCalc = True
            ApplyDefaultFormat(s)
            .ZedCurve.Clear()
            For i As Integer = 0 To NewCurve.NPts - 1
                .ZedCurve.AddPoint(NewCurve.Points(i))
            Next
            .Label = NewCurve.Label.Text
            .StatsText = Details
            .RemoveZedCurve()
            .AddZedCurve()
        End With
        Series.Add(s)
        ResetYAxes()
        ' Nothing is passed for the event-handler arguments, which ZoomExtents does not read.
        ZoomExtents(Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' Each graph type has its own series class, built on this tab's control. Time series and any
    ''' type not listed get the time-series class.
    ''' </summary>
    Private Function NewSeries() As clsSeries
        Select Case GraphType
            Case enumGraphType.Profile : Return New clsSeriesLongProfile(Zed)
            Case enumGraphType.Depth : Return New clsSeriesDepthProfile(Zed)
            Case enumGraphType.Width : Return New clsSeriesWidthProfile(Zed)
            Case enumGraphType.Scatter : Return New clsSeriesScatter(Zed)
            Case enumGraphType.Histogram : Return New clsSeriesHistogram(Zed)
            Case enumGraphType.Probability : Return New clsSeriesProbability(Zed)
            Case enumGraphType.FlowDuration : Return New clsSeriesFlowDuration(Zed)
            Case Else : Return New clsSeriesTimeSeries(Zed)
        End Select
    End Function

    ''' <summary>
    ''' Gives a new series the next default color and the graph option defaults; a saved default
    ''' series format at the same position wins.
    ''' </summary>
    Private Sub ApplyDefaultFormat(ByVal s As clsSeries)
        With GraphOptions
            ' Mod cycles through the palette. With eight colours, the eleventh series (Count 10)
            ' gets colour 2.
            s.LineColor = .DefaultSeriesColor(Series.Count Mod .DefaultSeriesColor.Length)
            s.SymbolBorderColor = s.LineColor
            s.SymbolFillColor = s.LineColor
            s.LineWidth = .LineWidth
            s.SymbolSize = .SymbolSize
            s.SymbolFill = .SymbolFill
            ' BMD and BMD2 tables count as model output, as do calculated series.
            Dim IsModel As Boolean = s.IsCalc OrElse (s.Table IsNot Nothing AndAlso (s.Table.TableType = clsTable.enumTableType.BMD Or s.Table.TableType = clsTable.enumTableType.BMD2))
            If .LineType = clsGraphOptions.enumLineType.Auto Then
                ' Model output is drawn as a line, measured data as symbols.
                s.LineType = CType(IIf(IsModel, clsSeries.enumLineType.Solid, clsSeries.enumLineType.None), clsSeries.enumLineType)
                s.SymbolType = CType(IIf(IsModel, clsSeries.enumSymbolType.None, clsSeries.enumSymbolType.Circle), clsSeries.enumSymbolType)
            ElseIf .LineType = clsGraphOptions.enumLineType.None Then
                s.LineType = clsSeries.enumLineType.None
                s.SymbolType = clsSeries.enumSymbolType.Circle
            Else
                ' Other options map onto clsSeries.enumLineType by their integer value, so the two
                ' enums must keep matching values. The symbol type is left unchanged in this
                ' branch.
                s.LineType = CType(CInt(.LineType), clsSeries.enumLineType)
            End If
            ' A saved format at this position overrides everything set above, including the
            ' palette colour.
            If Series.Count < .DefaultSeriesFormats.Count Then
                Dim f As clsSeries = .DefaultSeriesFormats(Series.Count)
                s.SmoothCurve = f.SmoothCurve
                s.LineColor = f.LineColor
                s.LineType = f.LineType
                s.LineWidth = f.LineWidth
                s.SymbolType = f.SymbolType
                s.SymbolSize = f.SymbolSize
                s.SymbolFill = f.SymbolFill
                s.SymbolBorderColor = f.SymbolBorderColor
                s.SymbolFillColor = f.SymbolFillColor
            End If
        End With
    End Sub

    ''' <summary>
    ''' Moves a series to a new position in the list and its curves to match.
    ''' </summary>
    Friend Sub SetSeriesOrder(ByVal s As clsSeries, ByVal NewIndex As Integer)
        Series.Remove(s)
        ' The index is clamped after the removal. With three series, moving one to index 10 puts
        ' it at 2, the end.
        Series.Insert(Math.Max(0, Math.Min(NewIndex, Series.Count)), s)
        ' All curves are taken off and re-added in list order, because the pane's curve order
        ' follows the order they were added.
        For Each ser As clsSeries In Series
            ser.RemoveZedCurve()
        Next
        For Each ser As clsSeries In Series
            ser.AddZedCurve()
        Next
        Zed.Refresh()
    End Sub

    ''' <summary>
    ''' Calculated series keep their points. Each other series is reloaded once for the new window,
    ''' and AxisChange then rescales to the new data.
    ''' </summary>
    Friend Sub SetSeriesTimeWindow(ByVal TimeWindow As enumTimeWindow)
        AnimationInfo.TimeWindow = TimeWindow
        For Each s As clsSeries In Series
            If Not s.IsCalc Then
                s.TimeWindow = TimeWindow
                s.GetData()
            End If
        Next
        Zed.AxisChange()
        Zed.Refresh()
    End Sub

    ''' <summary>
    ''' Moves every series to a new date; a TimeWindow of -1 keeps each series' own window.
    ''' </summary>
    Friend Sub SetSeriesDateTime(ByVal DateTime As Date, ByVal TimeWindow As enumTimeWindow)
        AnimationInfo.DateTime = DateTime
        For Each s As clsSeries In Series
            If Not s.IsCalc Then
                ' Suspending data loading around the two property sets means the explicit GetData
                ' is the only reload. Auto labels are rebuilt only after the new date is in place.
                s.SuspendGetData = True
                s.DateTime = DateTime
                If TimeWindow <> -1 Then s.TimeWindow = TimeWindow
                s.SuspendGetData = False
                s.GetData()
                If s.AutoLabel Then s.GetDefaultLabel()
            End If
        Next
        Zed.AxisChange()
        Zed.Refresh()
    End Sub

    ''' <summary>
    ''' Each non-calculated series reloads once through its setter before the scales are recomputed.
    ''' </summary>
    Friend Sub SetSeriesAggregationPeriod(ByVal AggregationPeriod As enumAggregationPeriod)
        AnimationInfo.AggregationPeriod = AggregationPeriod
        For Each s As clsSeries In Series
            ' The AggregationPeriod setter reloads the series.
            If Not s.IsCalc Then s.AggregationPeriod = AggregationPeriod
        Next
        Zed.AxisChange()
        Zed.Refresh()
    End Sub

#End Region

#Region "Axes and titles"

    ''' <summary>
    ''' Puts the tab's axes back to the defaults for its graph type.
    ''' </summary>
    Friend Sub Reset()
        ' The X axis is a Date scale for time series, Probability for probability graphs and
        ' Linear for all others. The clsAxis objects are used only to push these settings into the
        ' pane's axes.
        modGraph._GraphType = GraphType
        With Zed.GraphPane
            Dim XType As clsAxis.enumScaleType = clsAxis.enumScaleType.Linear
            If GraphType = enumGraphType.TimeSeries Then XType = clsAxis.enumScaleType.Date
            If GraphType = enumGraphType.Probability Then XType = clsAxis.enumScaleType.Probability
            With New clsAxis(Zed, clsAxis.enumAxis.XAxis, 0, GraphOptions.FontScaleFactor)
                .AxisType = XType
                .AutoScaleMin = True
                .AutoScaleMax = True
                .AutoTitle = True
            End With
            .X2Axis.IsVisible = False
            For i As Integer = 0 To .YAxisList.Count - 1
                With New clsAxis(Zed, clsAxis.enumAxis.YAxis, i, GraphOptions.FontScaleFactor)
                    .AxisType = clsAxis.enumScaleType.Linear
                    .AutoScaleMin = True
                    .AutoScaleMax = True
                    .AutoTitle = True
                End With
                ' Only a depth graph reverses its first left axis, so larger values are drawn
                ' lower.
                .YAxisList(i).Scale.IsReverse = (GraphType = enumGraphType.Depth And i = 0)
            Next
            For i As Integer = 0 To .Y2AxisList.Count - 1
                With New clsAxis(Zed, clsAxis.enumAxis.Y2Axis, i, GraphOptions.FontScaleFactor)
                    .AxisType = clsAxis.enumScaleType.Linear
                    .AutoScaleMin = True
                    .AutoScaleMax = True
                    .AutoTitle = True
                End With
            Next
            .XAxis.Scale.IsReverse = False
            ' Gridlines follow the saved registry setting, with "True" used when none is saved.
            ' The Y grid copies the X grid.
            .XAxis.MajorGrid.IsVisible = GetSetting(REGAPP, "GraphOptions", "Gridlines", "True")
            .YAxis.MajorGrid.IsVisible = .XAxis.MajorGrid.IsVisible
        End With
        SetGraphTitle()
        ResetYAxes()
    End Sub

    ''' <summary>
    ''' Shows the Y axes that carry a series (the first left axis always) and hides the rest.
    ''' </summary>
    Friend Sub ResetYAxes()
        ' The first left axis stays visible even with no series. A series whose index is past the
        ' end of its list shows no axis.
        With Zed.GraphPane
            For i As Integer = 0 To .YAxisList.Count - 1
                .YAxisList(i).IsVisible = (i = 0)
            Next
            For i As Integer = 0 To .Y2AxisList.Count - 1
                .Y2AxisList(i).IsVisible = False
            Next
            For Each s As clsSeries In Series
                If s.YAxis = clsSeries.enumYAxis.Left Then
                    If s.YAxisIndex < .YAxisList.Count Then .YAxisList(s.YAxisIndex).IsVisible = True
                Else
                    If s.YAxisIndex < .Y2AxisList.Count Then .Y2AxisList(s.YAxisIndex).IsVisible = True
                End If
            Next
        End With
        SetGraphTitle()
    End Sub

    ''' <summary>
    ''' Rescales profile, depth, width and probability graphs to the data.
    ''' </summary>
    Friend Sub ResetProfileScales()
        ' All scales go to auto and AxisChange computes them from the data.
        With Zed.GraphPane
            .XAxis.Scale.MinAuto = True
            .XAxis.Scale.MaxAuto = True
            For Each ax As Axis In .YAxisList
                ax.Scale.MinAuto = True
                ax.Scale.MaxAuto = True
            Next
            For Each ax As Axis In .Y2AxisList
                ax.Scale.MinAuto = True
                ax.Scale.MaxAuto = True
            Next
        End With
        Zed.AxisChange()
        ' The animation moves through dates, so the scales are held where the data put them.
        If GraphType = enumGraphType.Profile Or GraphType = enumGraphType.Depth Or GraphType = enumGraphType.Width Then
            With Zed.GraphPane
                .XAxis.Scale.MinAuto = False
                .XAxis.Scale.MaxAuto = False
            End With
        End If
    End Sub

    ''' <summary>
    ''' Builds the graph title and the auto axis titles from the series shown.
    ''' </summary>
    Friend Sub SetGraphTitle()
        ' Stations and PCodes are collected without duplicates, in the order first seen, skipping
        ' empty values. Series A at S1 and B at S1 give the title "A, B at S1". With no PCodes and
        ' no stations the title is empty and hidden.
        Dim Stations As New List(Of String)
        Dim PCodes As New List(Of String)
        For Each s As clsSeries In Series
            If s.StationID <> "" AndAlso Not Stations.Contains(s.StationID) Then Stations.Add(s.StationID)
            If s.PCode <> "" AndAlso Not PCodes.Contains(s.PCode) Then PCodes.Add(s.PCode)
        Next
        With Zed.GraphPane
            If GraphOptions IsNot Nothing AndAlso GraphOptions.AutoGraphTitle Then
                .Title.Text = String.Join(", ", PCodes.ToArray) & IIf(Stations.Count > 0, " at " & String.Join(", ", Stations.ToArray), "")
                .Title.IsVisible = .Title.Text <> ""
            End If
            ' Only axes whose AutoTitle is set get a title here. Probability has no case, so its X
            ' title is left unchanged.
            If clsAxis.AxisExtra(.XAxis.Tag).AutoTitle Then
                Select Case GraphType
                    Case enumGraphType.TimeSeries : .XAxis.Title.Text = "Date/Time"
                    Case enumGraphType.Profile : .XAxis.Title.Text = CStr(Choose(CInt(ProfileXPlot) + 1, "River Mile", "Distance", "Segment Number"))
                    Case enumGraphType.Width : .XAxis.Title.Text = "Percent of Width"
                    Case enumGraphType.Scatter : .XAxis.Title.Text = ""
                    Case enumGraphType.Histogram : .XAxis.Title.Text = "Value"
                    Case enumGraphType.FlowDuration : .XAxis.Title.Text = "Percent of Time Exceeded"
                    Case enumGraphType.Depth : .XAxis.Title.Text = String.Join(", ", PCodes.ToArray)
                End Select
            End If
            For side As Integer = 0 To 1
                Dim Axes As List(Of Axis) = CType(IIf(side = 0, .YAxisList.Cast(Of Axis).ToList, .Y2AxisList.Cast(Of Axis).ToList), List(Of Axis))
                For i As Integer = 0 To Axes.Count - 1
                    If clsAxis.AxisExtra(Axes(i).Tag).AutoTitle Then
                        If GraphType = enumGraphType.Depth Then
                            Axes(i).Title.Text = "Depth"
                        Else
                            Dim t As New List(Of String)
                            For Each s As clsSeries In Series
                                ' Each axis title lists the distinct PCodes on that axis. Two
                                ' series with PCode A on left axis 1 give that axis the title "A".
                                If CInt(s.YAxis) = side AndAlso s.YAxisIndex = i AndAlso s.PCode <> "" AndAlso Not t.Contains(s.PCode) Then t.Add(s.PCode)
                            Next
                            Axes(i).Title.Text = String.Join(", ", t.ToArray)
                        End If
                    End If
                Next
            Next
        End With
    End Sub

    ''' <summary>
    ''' Rescales every axis to the data (also the handler of the zoom-all command).
    ''' </summary>
    Friend Sub ZoomExtents(ByVal sender As Object, ByVal e As EventArgs)
        With Zed
            ' ZoomOutAll drops the user's zoom history before the scales return to auto.
            .ZoomOutAll(.GraphPane)
            With .GraphPane
                .XAxis.Scale.MinAuto = True
                .XAxis.Scale.MaxAuto = True
                For Each ax As Axis In .YAxisList
                    ax.Scale.MinAuto = True
                    ax.Scale.MaxAuto = True
                Next
                For Each ax As Axis In .Y2AxisList
                    ax.Scale.MinAuto = True
                    ax.Scale.MaxAuto = True
                Next
            End With
            .AxisChange()
            .Refresh()
        End With
    End Sub

#End Region

#Region "Drawing objects"

    ''' <summary>
    ''' Returning True tells ZedGraph the press is handled, so its own zoom or pan does not start
    ''' while drawing.
    ''' </summary>
    Private Function Zed_MouseDownEvent(ByVal sender As ZedGraphControl, ByVal e As MouseEventArgs) As Boolean Handles Zed.MouseDownEvent
        If DrawMode = enumDrawMode.None OrElse e.Button <> MouseButtons.Left Then Return False
        DrawStart = ChartFraction(e.Location)
        Return True
    End Function

    Private Function Zed_MouseUpEvent(ByVal sender As ZedGraphControl, ByVal e As MouseEventArgs) As Boolean Handles Zed.MouseUpEvent
        ' The object spans from the press point to this release point, both as fractions of the
        ' chart rectangle.
        If DrawMode = enumDrawMode.None OrElse e.Button <> MouseButtons.Left Then Return False
        Dim p As PointF = ChartFraction(e.Location)
        Dim Obj As GraphObj = Nothing
        Select Case DrawType
            Case enumDrawType.Arrow
                ' The arrow head is four times the line width, with a floor of 12. A width of 5
                ' gives a head size of 20.
                Obj = New ArrowObj(DrawColor, Math.Max(12, DrawWidth * 4), DrawStart.X, DrawStart.Y, p.X, p.Y) : CType(Obj, ArrowObj).Line.Width = DrawWidth
            Case enumDrawType.Line
                Obj = New LineObj(DrawColor, DrawStart.X, DrawStart.Y, p.X, p.Y) : CType(Obj, LineObj).Line.Width = DrawWidth
            Case enumDrawType.Box
                ' The corner and size are normalised, so any drag direction works. A press at
                ' (0.6,0.2) and release at (0.4,0.5) give a box at (0.4,0.2) of size 0.2 by 0.3.
                Obj = New BoxObj(Math.Min(DrawStart.X, p.X), Math.Min(DrawStart.Y, p.Y), Math.Abs(p.X - DrawStart.X), Math.Abs(p.Y - DrawStart.Y), DrawColor, Color.Transparent) : CType(Obj, BoxObj).Border.Width = DrawWidth
            Case enumDrawType.Ellipse
                Obj = New EllipseObj(Math.Min(DrawStart.X, p.X), Math.Min(DrawStart.Y, p.Y), Math.Abs(p.X - DrawStart.X), Math.Abs(p.Y - DrawStart.Y), DrawColor, Color.Transparent) : CType(Obj, BoxObj).Border.Width = DrawWidth
            Case enumDrawType.Textbox
                ' An empty or cancelled entry creates no object, but draw mode still ends below.
                Dim Text As String = InputBox("Enter the text to show:", "Draw Text")
                If Text <> "" Then
                    Obj = New TextObj(Text, p.X, p.Y, CoordType.ChartFraction, AlignH.Center, AlignV.Center)
                    CType(Obj, TextObj).FontSpec.FontColor = DrawColor
                End If
        End Select
        If Obj IsNot Nothing Then
            ' Setting the frame means the stored fractions are read relative to the chart
            ' rectangle rather than as axis values.
            Obj.Location.CoordinateFrame = CoordType.ChartFraction
            Zed.GraphPane.GraphObjList.Add(Obj)
        End If
        ' Each activation draws one object, then restores the normal cursor and zoom.
        DrawMode = enumDrawMode.None
        Zed.Cursor = Cursors.Default
        Zed.IsEnableZoom = True
        Zed.Refresh()
        Return True
    End Function

    Private Function ChartFraction(ByVal pt As Point) As PointF
        With Zed.GraphPane.Chart.Rect
            ' The point is measured from the chart rectangle's top-left corner and divided by its
            ' size. With Left 50 and Width 400, an X of 250 gives 0.5. Math.Max keeps a zero-size
            ' rectangle from dividing by zero. Points outside the chart give values below 0 or
            ' above 1.
            Return New PointF(CSng((pt.X - .Left) / Math.Max(.Width, 1)), CSng((pt.Y - .Top) / Math.Max(.Height, 1)))
        End With
    End Function

#End Region

#Region "Export"

    ''' <summary>
    ''' Writes the tab's curves to a new workbook, which the user then saves.
    ''' </summary>
    Friend Sub SendToExcel()
        Try
            Dim xl As New MSExcel.clsExcel
            xl.Create()
            ' The workbook is saved only when the export reports success. Any exception is shown
            ' with the message below.
            If xl.ExportZedChart(Zed, GraphOptions.FontScaleFactor, Name) Then xl.Save()
        Catch ex As Exception
            ErrorMsg("Error while writing to Excel file.", ex)
        End Try
    End Sub

#End Region

    Public Sub Dispose() Implements IDisposable.Dispose
        ' The series objects are only removed from the list here, not disposed.
        Series.Clear()
        If Zed IsNot Nothing Then
            _Page.Controls.Remove(Zed)
            Zed.Dispose()
            ' Zed is set to Nothing so a second Dispose skips the control part. The tab page
            ' itself stays.
            Zed = Nothing
        End If
        _Page.Tag = Nothing
    End Sub

End Class
