Imports DotSpatial.Controls
Imports DotSpatial.Symbology

' The form's modes, map modes, display enums and structures (from the older copy, 011 frmGIS.DeclarationsAndTools.vb,
' extended with what this version reads).
Partial Public Class frmGIS

    ''' <summary>
    ''' The last four members are aliases: [Select] and Station carry SelectStations' value,
    ''' ViewData carries OutputData's and ViewAnimate carries Animate's, so no comparison can tell
    ''' an alias from the mode it names.
    ''' </summary>
    Public Enum enumMode
        DisplayStations
        SelectStations
        OutputData
        Animate
        AreaOfInterest
        StationsList
        SelectPolygons
        ' The names the main program's callers use for the same modes
        [Select] = SelectStations
        Station = SelectStations
        ViewData = OutputData
        ViewAnimate = Animate
    End Enum

    Friend Enum enumMapMode
        [Select]
        ZoomWin
        ZoomPan
        PointCreate
        PolygonCreate
        PolylineCreate
        PolygonSelect
        PolylineSelect
        XSect
    End Enum

    ''' <summary>In the order of cboAggregation's items (the value is the item's index).</summary>
    Friend Enum enumAggregate
        None
        POR
        Hour
        Day
        Month
        Growing
        Annual
        ''' <summary>
        ''' PeriodOfRecord has POR's value, 1, so it selects the same cboAggregation item.
        ''' </summary>
        PeriodOfRecord = POR
    End Enum

    ''' <summary>In the order of cboStatistic's items, which is that of clsData.enumAggregateFunction.</summary>
    Friend Enum enumStatistic
        Num
        Min
        Max
        Mean
        ''' <summary>
        ''' Count has Num's value, 0, the first cboStatistic item; for this statistic
        ''' RefreshPolygons rounds its band widths up to whole numbers.
        ''' </summary>
        Count = Num
    End Enum

    Friend Enum enumTimeUnits
        None
        Minute
        Hour
        Day
        Month
        Year
    End Enum

    ''' <summary>
    ''' RefreshPolygons spaces its bands in log10 units only for DataLog; the other options give
    ''' linear bands.
    ''' </summary>
    Friend Enum enumScalingOption
        DataRange
        DataLog
        StatRange
        Threshold
    End Enum

    Partial Private Structure structMode
        ''' <summary>
        ''' Each flag is derived from the mode alone. For Animate the settings file is LastAnim.GIS,
        ''' data items are visible, animation is allowed, station selection is not, coordinates are
        ''' not shown by type and data comes from TempData. For SelectStations it is LastGIS.GIS,
        ''' selection is allowed, coordinates are shown by type and data comes from the active
        ''' project table.
        ''' </summary>
        Public Sub Initialize(ByVal WRDBShapeDirectory As String, ByVal Mode As enumMode)
            LastSettingsFilename = WRDBShapeDirectory & IIf(Mode = enumMode.Animate, "\LastAnim.GIS", "\LastGIS.GIS")
            DataItemsVisible = Mode = enumMode.Animate
            AllowAnimation = Mode = enumMode.Animate Or Mode = enumMode.OutputData
            AllowStationSelection = Mode = enumMode.SelectStations Or Mode = enumMode.StationsList
            DisplayCoordsByType = Mode = enumMode.DisplayStations Or Mode = enumMode.SelectStations
            If Mode = enumMode.SelectStations Then
                DataTableName = WRDBProject.FullTableName(ActiveTableName)
            Else
                DataTableName = TempData
            End If
            ' OutputData always selects stations from the data table, SelectStations only while
            ' the project's GisQuickTable is off, and every other mode never does.
            SelectStationsFromDataTable = (Mode = enumMode.OutputData OrElse (Mode = enumMode.SelectStations AndAlso Not WRDBProject.GisQuickTable))
        End Sub
    End Structure

    ''' <summary>
    ''' ThisDate and NextDate bound the current animation step, and the export keeps results from
    ''' ThisDate inclusive to NextDate exclusive. RefreshPolygons treats MinThresholdValue equal to
    ''' Integer.MinValue and MaxThresholdValue equal to Integer.MaxValue as unset, treats MinValue
    ''' equal to Double.MaxValue as no data, and uses Colors(0) for its out-of-range category.
    ''' </summary>
    Friend Structure structAnimate
        Public dsData As clsData
        Public DataLayer As MapPolygonLayer
        Public DataVectorLayer As FeatureLayer
        Public DataLayerName As String
        Public DataAttribute As String
        Public DataField As String
        Public DataLinkageType As enumLinkageType
        Public DataShowVectors As Boolean
        Public DataXParm As String
        Public DataYParm As String
        Public DataArrowLength As Double
        Public DataArrowColor As Color
        Public StationList As List(Of String)
        Public CurrentResults As Dictionary(Of String, Single)
        Public CurrentVectors As Dictionary(Of String, Tuple(Of Single, Single))
        Public DataHandle As Integer
        Public MinDate As Date
        Public MaxDate As Date
        Public ThisDate As Date
        Public NextDate As Date
        Public MinValue As Double
        Public MaxValue As Double
        Public MinVector As Double
        Public MaxVector As Double
        Public MinNum As Integer
        Public MaxNum As Integer
        Public TimeStep As Double
        Public TimeUnits As enumTimeUnits
        Public Speed As Integer
        Public Colors() As Color
        Public InvertColor As Boolean
        Public MinThresholdValue As Double
        Public MaxThresholdValue As Double
        Public NumCategories As Integer
        Public CustomScheme As List(Of Tuple(Of Double, Color))
        Public OverrideScheme As Boolean
        Private _LegendFontSize As Single
        ''' <summary>8 (the form's default) until set: the legend can be drawn before the form is shown.</summary>
        Public Property LegendFontSize As Single
            Get
                ' A stored 0 reads back as 8, so setting the size to 0 also gives 8.
                Return If(_LegendFontSize = 0, 8, _LegendFontSize)
            End Get
            Set(value As Single)
                _LegendFontSize = value
            End Set
        End Property
        Public ScalingOption As enumScalingOption
        Public IsAnimating As Boolean
    End Structure

End Class
