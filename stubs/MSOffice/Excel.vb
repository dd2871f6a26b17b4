' Plain stand-in for Microsoft Excel's COM interop: Excel (a host program) and COM are not to be had here.
' It declares only the members that the project's code calls (035 modCompareStats and frmCompareStats, which
' write the comparative statistics into an Excel workbook) so that this code compiles and runs; objects keep
' the values set on them, nothing is drawn, saved or calculated as Excel would (worksheet functions give 0).
Imports System.Runtime.InteropServices

Namespace Microsoft.Office.Interop.Excel

    Public Enum XlWindowState
        xlMaximized = -4137
        xlMinimized = -4140
        xlNormal = -4143
    End Enum
    Public Enum XlObjectSize
        xlFitToPage = 2
    End Enum
    Public Enum XlDisplayBlanksAs
        xlZero = 2
    End Enum
    Public Enum XlAxisType
        xlCategory = 1
        xlValue = 2
    End Enum
    Public Enum XlChartType
        xlXYScatter = -4169
        xlXYScatterLines = 74
        xlXYScatterLinesNoMarkers = 75
    End Enum
    Public Enum XlMarkerStyle
        xlMarkerStyleDash = -4115
        xlMarkerStyleDiamond = 2
        xlMarkerStyleX = -4168
    End Enum
    Public Enum XlColorIndex
        xlColorIndexAutomatic = -4105
        xlColorIndexNone = -4142
    End Enum
    Public Enum XlScaleType
        xlScaleLinear = -4132
        xlScaleLogarithmic = -4133
    End Enum
    Public Enum XlPageOrientation
        xlPortrait = 1
        xlLandscape = 2
    End Enum
    Public Enum XlLineStyle
        xlContinuous = 1
        xlDash = -4115
        xlDot = -4118
        xlDouble = -4119
    End Enum
    Public Enum XlFormatConditionOperator
        xlEqual = 3
    End Enum
    Public Enum XlBorderWeight
        xlThin = 2
        xlMedium = -4138
    End Enum
    Public Enum XlFormatConditionType
        xlCellValue = 1
    End Enum
    Public Enum XlLegendPosition
        xlLegendPositionTop = -4160
    End Enum
    Public Enum Constants
        xlCenter = -4108
        xlLeft = -4131
        xlRight = -4152
        xlNone = -4142
    End Enum

    ''' <summary>A member holder: any member the code sets is kept and read back.</summary>
    Public Class XlObject
        Private ReadOnly Values As New Dictionary(Of String, Object)
        Protected Function GetValue(Name As String) As Object
            If Not Values.ContainsKey(Name) Then Values(Name) = New XlObject
            Return Values(Name)
        End Function
        Protected Sub SetValue(Name As String, Value As Object)
            Values(Name) = Value
        End Sub
    End Class

    <ComVisible(True), ProgId("Excel.Application")>
    Public Class Application
        Inherits XlObject
        Public Property Visible As Boolean
        Public Property ScreenUpdating As Boolean = True
        Public Property DisplayAlerts As Boolean = True
        Public Property StatusBar As Object
        Public Property Caption As String = "Microsoft Excel"
        Public Property SheetsInNewWorkbook As Integer = 3
        Public Property WindowState As XlWindowState = XlWindowState.xlNormal
        Public ReadOnly Property Workbooks As New Workbooks(Me)
        Public ReadOnly Property WorksheetFunction As New WorksheetFunction
        Public ReadOnly Property ActiveWindow As New Window
        Public ReadOnly Property ActiveCell As New Range
        Public Function InchesToPoints(Inches As Double) As Double
            Return Inches * 72
        End Function
    End Class

    Public Class Workbooks
        Inherits List(Of Workbook)
        Private ReadOnly App As Application
        Friend Sub New(App As Application)
            Me.App = App
        End Sub
        Public Overloads Function Add(Optional Template As Object = Nothing) As Workbook
            Dim wkb As New Workbook(App)
            MyBase.Add(wkb)
            Return wkb
        End Function
    End Class

    Public Class Workbook
        Inherits XlObject
        Public ReadOnly Property Worksheets As Sheets
        Public ReadOnly Property Charts As New Charts
        Public ReadOnly Property Styles As Object
            Get
                Return GetValue("Styles")
            End Get
        End Property
        Friend Sub New(App As Application)
            Worksheets = New Sheets
            For i As Integer = 1 To App.SheetsInNewWorkbook
                Worksheets.Add()
            Next
        End Sub
        Public Sub Activate()
        End Sub
    End Class

    Public Class Sheets
        Inherits XlObject
        Implements IEnumerable
        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return Items.ToList.GetEnumerator
        End Function
        Private ReadOnly Items As New List(Of Worksheet)
        Default Public ReadOnly Property Item(Index As Object) As Worksheet
            Get
                If TypeOf Index Is String Then Return Items.Find(Function(w) w.Name = CStr(Index))
                Return Items(CInt(Index) - 1)
            End Get
        End Property
        Public ReadOnly Property Count As Integer
            Get
                Return Items.Count
            End Get
        End Property
        Public Function Add(Optional Before As Object = Nothing, Optional After As Object = Nothing, Optional Count As Object = Nothing, Optional Type As Object = Nothing) As Worksheet
            Dim ws As New Worksheet(Me) With {.Name = "Sheet" & (Items.Count + 1)}
            Items.Add(ws)
            Return ws
        End Function
        Friend Sub Remove(ws As Worksheet)
            Items.Remove(ws)
        End Sub
    End Class

    Public Class Worksheet
        Inherits XlObject
        Private ReadOnly Parent As Sheets
        Private ReadOnly CellValues As New Dictionary(Of String, Range)
        Public Property Name As String
        Public Property StandardWidth As Double = 8.43
        Public ReadOnly Property PageSetup As New PageSetup
        Public ReadOnly Property ChartObjects As Object
            Get
                Return GetValue("ChartObjects")
            End Get
        End Property
        Friend Sub New(Parent As Sheets)
            Me.Parent = Parent
        End Sub
        Public ReadOnly Property Cells(Row As Integer, Column As Integer) As Range
            Get
                Dim Key As String = Row & "," & Column
                If Not CellValues.ContainsKey(Key) Then CellValues(Key) = New Range
                Return CellValues(Key)
            End Get
        End Property
        Public ReadOnly Property Range(Cell1 As Object, Optional Cell2 As Object = Nothing) As Range
            Get
                Return New Range
            End Get
        End Property
        Public Sub Activate()
        End Sub
        Public Sub Paste(Optional Destination As Object = Nothing, Optional Link As Object = Nothing)
        End Sub
        Public Sub Move(Optional Before As Object = Nothing, Optional After As Object = Nothing)
        End Sub
        Public Sub Delete()
            Parent.Remove(Me)
        End Sub
    End Class

    Public Class Range
        Inherits XlObject
        Public Property Value As Object
        Public Property Formula As Object
        Public Property NumberFormat As Object
        Public Property HorizontalAlignment As Object
        Public Property ColumnWidth As Object
        Public Property WrapText As Object
        Public Property VerticalAlignment As Object
        Public Property _Default As Object
            Get
                Return Value
            End Get
            Set(v As Object)
                Value = v
            End Set
        End Property
        Public ReadOnly Property Address(Optional RowAbsolute As Object = Nothing, Optional ColumnAbsolute As Object = Nothing) As String
            Get
                Return ""
            End Get
        End Property
        Public ReadOnly Property CurrentRegion As Range
            Get
                Return Me
            End Get
        End Property
        Public ReadOnly Property Offset(Optional RowOffset As Object = Nothing, Optional ColumnOffset As Object = Nothing) As Range
            Get
                Return New Range
            End Get
        End Property
        Public Function AddComment(Optional Text As Object = Nothing) As Object
            Return GetValue("Comment")
        End Function
        Public ReadOnly Property Font As Object
            Get
                Return GetValue("Font")
            End Get
        End Property
        Public ReadOnly Property Interior As Object
            Get
                Return GetValue("Interior")
            End Get
        End Property
        Public ReadOnly Property Borders As Object
            Get
                Return GetValue("Borders")
            End Get
        End Property
        Public ReadOnly Property FormatConditions As Object
            Get
                Return GetValue("FormatConditions")
            End Get
        End Property
        Public ReadOnly Property Rows As Object
            Get
                Return GetValue("Rows")
            End Get
        End Property
        Public ReadOnly Property Columns As Object
            Get
                Return GetValue("Columns")
            End Get
        End Property
        Public ReadOnly Property Range(Cell1 As Object, Optional Cell2 As Object = Nothing) As Range
            Get
                Return New Range
            End Get
        End Property
        Public Sub [Select]()
        End Sub
        Public Sub Merge(Optional Across As Object = Nothing)
        End Sub
        Public Sub AutoFit()
        End Sub
        Public Sub BorderAround(Optional LineStyle As Object = Nothing, Optional Weight As Object = Nothing, Optional ColorIndex As Object = Nothing, Optional Color As Object = Nothing)
        End Sub
    End Class

    Public Class Window
        Inherits XlObject
        Public ReadOnly Property RangeSelection As New Range
        Public Property DisplayGridlines As Boolean = True
        Public Property Zoom As Object = 100
    End Class

    Public Class PageSetup
        Inherits XlObject
        Public Property Orientation As XlPageOrientation = XlPageOrientation.xlPortrait
        Public Property LeftMargin As Double
        Public Property RightMargin As Double
        Public Property TopMargin As Double
        Public Property BottomMargin As Double
        Public Property HeaderMargin As Double
        Public Property FooterMargin As Double
        Public Property Zoom As Object
        Public Property FitToPagesWide As Object
        Public Property FitToPagesTall As Object
        Public Property CenterHorizontally As Boolean
        Public Property PrintGridlines As Boolean
        Public Property CenterHeader As String
        Public Property CenterFooter As String
        Public Property LeftHeader As String
        Public Property RightHeader As String
        Public Property LeftFooter As String
        Public Property RightFooter As String
        Public Property ChartSize As XlObjectSize
        Public Property PrintHeadings As Boolean
        Public Property PrintArea As String
    End Class

    Public Class Charts
        Implements IEnumerable
        Private ReadOnly Items As New List(Of Chart)
        Default Public ReadOnly Property Item(Index As Object) As Chart
            Get
                If TypeOf Index Is String Then Return Items.Find(Function(c) c.Name = CStr(Index))
                Return Items(CInt(Index) - 1)
            End Get
        End Property
        Public ReadOnly Property Count As Integer
            Get
                Return Items.Count
            End Get
        End Property
        Public Function Add(Optional Before As Object = Nothing, Optional After As Object = Nothing, Optional Count As Object = Nothing) As Chart
            Dim ch As New Chart
            Items.Add(ch)
            Return ch
        End Function
        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return Items.ToList.GetEnumerator
        End Function
    End Class

    Public Class Chart
        Inherits XlObject
        Private ReadOnly SeriesList As New List(Of Series)
        Public Property Name As String
        Public Property ChartType As XlChartType
        Public Property HasTitle As Boolean
        Public Property HasLegend As Boolean
        Public Property DisplayBlanksAs As XlDisplayBlanksAs
        Public Property SizeWithWindow As Boolean
        Public Sub Activate()
        End Sub
        Public Sub Deselect()
        End Sub
        Public ReadOnly Property ChartTitle As Object
            Get
                Return GetValue("ChartTitle")
            End Get
        End Property
        Public ReadOnly Property Legend As Object
            Get
                Return GetValue("Legend")
            End Get
        End Property
        Public ReadOnly Property PlotArea As Object
            Get
                Return GetValue("PlotArea")
            End Get
        End Property
        Public ReadOnly Property ChartArea As Object
            Get
                Return GetValue("ChartArea")
            End Get
        End Property
        Public ReadOnly Property PageSetup As New PageSetup
        Public Function SeriesCollection(Optional Index As Object = Nothing) As Object
            If Index Is Nothing Then Return New SeriesCollection(SeriesList)
            Return SeriesList(CInt(Index) - 1)
        End Function
        Private ReadOnly AxisList As New Dictionary(Of String, Axis)
        Public Function Axes(Optional Type As Object = Nothing, Optional AxisGroup As Object = Nothing) As Axis
            Dim Key As String = CStr(If(Type, ""))
            If Not AxisList.ContainsKey(Key) Then AxisList(Key) = New Axis
            Return AxisList(Key)
        End Function
        Public Sub SetSourceData(Source As Object, Optional PlotBy As Object = Nothing)
        End Sub
        Public Sub Location(Where As Object, Optional Name As Object = Nothing)
        End Sub
    End Class

    Public Class SeriesCollection
        Inherits XlObject
        Private ReadOnly Items As List(Of Series)
        Friend Sub New(Items As List(Of Series))
            Me.Items = Items
        End Sub
        Public ReadOnly Property Count As Integer
            Get
                Return Items.Count
            End Get
        End Property
        Public Function NewSeries() As Series
            Dim s As New Series(Items)
            Items.Add(s)
            Return s
        End Function
    End Class

    Public Class Series
        Inherits XlObject
        Private ReadOnly Owner As List(Of Series)
        Friend Sub New(Owner As List(Of Series))
            Me.Owner = Owner
        End Sub
        Public Property Name As Object
        Public Property Values As Object
        Public Property XValues As Object
        Public Property ChartType As XlChartType
        Public Property MarkerStyle As XlMarkerStyle
        Public Property MarkerSize As Integer
        Public Property MarkerForegroundColor As Integer
        Public Property MarkerBackgroundColor As Integer
        Public Property MarkerBackgroundColorIndex As XlColorIndex
        Public ReadOnly Property Border As Object
            Get
                Return GetValue("Border")
            End Get
        End Property
        Public Sub Delete()
            Owner.Remove(Me)
        End Sub
    End Class

    Public Class Axis
        Inherits XlObject
        Public Property ScaleType As XlScaleType = XlScaleType.xlScaleLinear
        Public Property MinimumScale As Double
        Public Property MaximumScale As Double
        Public Property HasTitle As Boolean
        Public Property MinimumScaleIsAuto As Boolean = True
        Public Property MaximumScaleIsAuto As Boolean = True
        Public Property HasMajorGridlines As Boolean
        Public Property HasMinorGridlines As Boolean
        Public Property HasDisplayUnitLabel As Boolean
        Public Property CrossesAt As Double
        Public Property TickLabelPosition As Object
        Public Property MajorTickMark As Object
        Public Property MinorTickMark As Object
        Public ReadOnly Property MajorGridlines As Object
            Get
                Return GetValue("MajorGridlines")
            End Get
        End Property
        Public ReadOnly Property MinorGridlines As Object
            Get
                Return GetValue("MinorGridlines")
            End Get
        End Property
        Public ReadOnly Property AxisTitle As Object
            Get
                Return GetValue("AxisTitle")
            End Get
        End Property
        Public ReadOnly Property TickLabels As Object
            Get
                Return GetValue("TickLabels")
            End Get
        End Property
    End Class

    ''' <summary>Excel's worksheet functions; without Excel they give 0.</summary>
    Public Class WorksheetFunction
        Public Function NormInv(Probability As Double, Mean As Double, StandardDeviation As Double) As Double
            Return 0
        End Function
        Public Function NormSInv(Probability As Double) As Double
            Return 0
        End Function
        Public Function TInv(Probability As Double, DegreesFreedom As Double) As Double
            Return 0
        End Function
        Public Function FDist(X As Double, DegreesFreedom1 As Double, DegreesFreedom2 As Double) As Double
            Return 0
        End Function
        Public Function Growth(KnownYs As Object, Optional KnownXs As Object = Nothing, Optional NewXs As Object = Nothing, Optional Constant As Object = Nothing) As Object
            Return 0
        End Function
    End Class

End Namespace
