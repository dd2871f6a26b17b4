' Stand-in for the Chart control of System.Windows.Forms.DataVisualization, whose Mono copy only throws
' NotImplementedException. It holds the members that 002 BMDUtil calls (chart areas, legends, series of
' X-Y points drawn as lines) and hands the drawing on to ZedGraph.
Imports System.ComponentModel
Imports System.Collections
Imports ZedGraph

Namespace System.Windows.Forms.DataVisualization.Charting

    Public Enum SeriesChartType
        Point
        Line
    End Enum

    Public Enum ChartValueType
        Auto
        [Double]
        DateTime
    End Enum

    Public Class LabelStyle
        Public Property Format As String = ""
    End Class

    Public Class Axis
        Public ReadOnly Property LabelStyle As New LabelStyle
    End Class

    Public Class ChartArea
        Public Property Name As String
        Public ReadOnly Property AxisX As New Axis
        Public ReadOnly Property AxisY As New Axis
    End Class

    Public Class Legend
        Public Property Name As String
    End Class

    Public Class DataPoint
        Public Property XValue As Double
        Public Property YValues As Double()
    End Class

    Public Class DataPointCollection
        Inherits ObjectModel.Collection(Of DataPoint)

        Friend Owner As Series

        ''' <summary>
        ''' Adds a point; a date X is kept as an OLE automation date.
        ''' </summary>
        Public Function AddXY(X As Object, Y As Object) As Integer
            Add(New DataPoint With {.XValue = If(TypeOf X Is Date, CDate(X).ToOADate, CDbl(X)), .YValues = {CDbl(Y)}})
            Return Count - 1
        End Function

        Protected Overrides Sub ClearItems()
            MyBase.ClearItems()
            Owner?.Changed()
        End Sub

        Protected Overrides Sub InsertItem(index As Integer, item As DataPoint)
            MyBase.InsertItem(index, item)
            Owner?.Changed()
        End Sub
    End Class

    Public Class Series
        Friend Chart As Chart
        Public Property Name As String
        Public Property ChartArea As String
        Public Property Legend As String
        Public Property LegendText As String = ""
        Public Property ChartType As SeriesChartType = SeriesChartType.Line
        Public Property XValueType As ChartValueType = ChartValueType.Auto
        Public ReadOnly Property Points As New DataPointCollection

        Public Sub New()
            Points.Owner = Me
        End Sub

        Friend Sub Changed()
            Chart?.Redraw()
        End Sub
    End Class

    Public Class SeriesCollection
        Inherits ObjectModel.Collection(Of Series)

        Friend Chart As Chart

        Protected Overrides Sub InsertItem(index As Integer, item As Series)
            item.Chart = Chart
            MyBase.InsertItem(index, item)
        End Sub
    End Class

    ''' <summary>
    ''' A chart drawn by a ZedGraph control that fills it.
    ''' </summary>
    Public Class Chart
        Inherits Control
        Implements ISupportInitialize

        Private ReadOnly zg As New ZedGraphControl With {.Dock = DockStyle.Fill, .IsShowPointValues = True}
        Private Updating As Boolean

        Public ReadOnly Property ChartAreas As New ObjectModel.Collection(Of ChartArea)
        Public ReadOnly Property Legends As New ObjectModel.Collection(Of Legend)
        Public ReadOnly Property Series As New SeriesCollection

        Public Sub New()
            Series.Chart = Me
            Controls.Add(zg)
            zg.GraphPane.Title.IsVisible = False
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
            Updating = True
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
            Updating = False
            Redraw()
        End Sub

        ''' <summary>
        ''' Draws every series again.
        ''' </summary>
        Friend Sub Redraw()
            If Updating Then Return
            With zg.GraphPane
                .CurveList.Clear()
                .XAxis.Title.IsVisible = False
                .YAxis.Title.IsVisible = False
                Dim IsDate As Boolean = False
                ' The ChartArea and Legend names of a series are ignored, so every series lands in
                ' the one ZedGraph pane. The Chart control places each series in its named area.
                For Each s As Series In Series
                    Dim pts As New PointPairList
                    For Each p As DataPoint In s.Points
                        ' Only the first Y value of each point is drawn.
                        pts.Add(p.XValue, p.YValues(0))
                    Next
                    ' Every curve is blue here, and an empty LegendText gives an empty legend
                    ' entry. The Chart control gives each series its own palette colour and shows
                    ' its Name when LegendText is empty.
                    Dim c As LineItem = .AddCurve(s.LegendText, pts, Drawing.Color.Blue, If(s.ChartType = SeriesChartType.Point, SymbolType.Circle, SymbolType.None))
                    If s.ChartType = SeriesChartType.Point Then c.Line.IsVisible = False
                    IsDate = IsDate OrElse s.XValueType = ChartValueType.DateTime
                Next
                .XAxis.Type = If(IsDate, AxisType.Date, AxisType.Linear)
                If ChartAreas.Count > 0 AndAlso ChartAreas(0).AxisX.LabelStyle.Format <> "" Then .XAxis.Scale.Format = ChartAreas(0).AxisX.LabelStyle.Format
            End With
            zg.AxisChange()
            zg.Invalidate()
        End Sub

    End Class

End Namespace
