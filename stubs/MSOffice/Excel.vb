' Plain stand-in for Microsoft Excel's COM interop: Excel (a host program) and COM are not to be had here.
' It declares only the members that the project's code calls (035 modCompareStats and frmCompareStats, which
' write the comparative statistics into an Excel workbook); CreateObject("Excel.Application") makes its
' Application (ProgId below). A worksheet keeps its cells' values: Paste puts the clipboard's tab-delimited
' text into the cells from the selection on, as Excel does, and Range, Cells, CurrentRegion and Offset
' address them. The worksheet functions compute their results (through MathNet.Numerics). Formats, comments
' and charts only keep what is set on them; nothing is drawn, saved or shown.
Imports System.Dynamic
Imports System.Runtime.InteropServices
Imports MathNet.Numerics.Distributions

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

    ''' <summary>
    ''' A member holder: a member the code sets is kept and read back, and one read before it is set (as
    ''' Font in .Font.Bold = True) is a new holder. Visual Basic reads a member late-bound as a call without
    ''' arguments; a call with arguments (Styles("Normal"), LegendEntries(1)) gives the holder kept under
    ''' its name and arguments. The classes below hold their own members; the others fall to this one.
    ''' </summary>
    Public Class XlObject
        Inherits DynamicObject
        Private ReadOnly Values As New Dictionary(Of String, Object)(StringComparer.OrdinalIgnoreCase)
        Protected Function GetValue(Name As String) As Object
            If Not Values.ContainsKey(Name) Then Values(Name) = New XlObject
            Return Values(Name)
        End Function
        Public Overrides Function TrySetMember(binder As SetMemberBinder, value As Object) As Boolean
            Values(binder.Name) = value
            Return True
        End Function
        Public Overrides Function TryGetMember(binder As GetMemberBinder, ByRef result As Object) As Boolean
            result = GetValue(binder.Name)
            Return True
        End Function
        Public Overrides Function TryInvokeMember(binder As InvokeMemberBinder, args() As Object, ByRef result As Object) As Boolean
            result = GetValue(binder.Name & If(args.Length = 0, "", "(" & String.Join(",", args) & ")"))
            Return True
        End Function
        Public Overrides Function TryInvoke(binder As InvokeBinder, args() As Object, ByRef result As Object) As Boolean
            result = GetValue("(" & String.Join(",", args) & ")")
            Return True
        End Function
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
        ''' <summary>The top left cell of the selection.</summary>
        Public ReadOnly Property ActiveCell As Range
            Get
                Return ActiveWindow.RangeSelection.Cells(1, 1)
            End Get
        End Property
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
        ''' <summary>
        ''' Template is ignored here. Each new workbook gets SheetsInNewWorkbook worksheets, whereas
        ''' in Excel a template argument decides what the new workbook holds.
        ''' </summary>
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
            Worksheets = New Sheets(App)
            For i As Integer = 1 To App.SheetsInNewWorkbook
                Worksheets.Add()
            Next
        End Sub
        ''' <summary>
        ''' This stub does nothing when a workbook is activated. Excel makes that workbook the
        ''' active one.
        ''' </summary>
        Public Sub Activate()
        End Sub
    End Class

    Public Class Sheets
        Inherits XlObject
        Implements IEnumerable
        Friend ReadOnly App As Application
        Private ReadOnly Items As New List(Of Worksheet)
        Friend Sub New(App As Application)
            Me.App = App
        End Sub
        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return Items.ToList.GetEnumerator
        End Function
        Default Public ReadOnly Property Item(Index As Object) As Worksheet
            Get
                ' An unknown sheet name gives Nothing in this stub, unlike Excel, which raises an
                ' error for a name it cannot find.
                If TypeOf Index Is String Then Return Items.Find(Function(w) w.Name = CStr(Index))
                Return Items(CInt(Index) - 1)
            End Get
        End Property
        Public ReadOnly Property Count As Integer
            Get
                Return Items.Count
            End Get
        End Property
        ''' <summary>
        ''' Before, After, Count and Type are ignored here, so one worksheet is always appended at
        ''' the end. Excel adds Count sheets and, without Before or After, puts them before the
        ''' active sheet.
        ''' </summary>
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
        Friend ReadOnly Parent As Sheets
        ''' <summary>The cells' values by row and column; a cell not here is empty.</summary>
        Friend ReadOnly CellValues As New Dictionary(Of (Row As Integer, Column As Integer), Object)
        Public Property Name As String
        Public Property StandardWidth As Double = 8.43
        Public ReadOnly Property PageSetup As New PageSetup
        Friend Sub New(Parent As Sheets)
            Me.Parent = Parent
        End Sub
        Public ReadOnly Property Cells(Row As Integer, Column As Integer) As Range
            Get
                Return New Range(Me, Row, Column, Row, Column)
            End Get
        End Property
        ''' <summary>The range at an address ("B3", "A1:I42", "$A$43") or between two cells.</summary>
        Public ReadOnly Property Range(Cell1 As Object, Optional Cell2 As Object = Nothing) As Range
            Get
                Return Cells(1, 1).Range(Cell1, Cell2)
            End Get
        End Property
        Public Sub Activate()
        End Sub
        ''' <summary>Puts the clipboard's text into the cells from the selection's top left cell, a line a row and a
        ''' tab a column (numbers as numbers), and selects the cells pasted.</summary>
        Public Sub Paste(Optional Destination As Object = Nothing, Optional Link As Object = Nothing)
            ' Destination and Link are ignored, so the text always lands at the current selection.
            ' Excel pastes into Destination when one is given.
            Dim Sel As Range = Parent.App.ActiveWindow.RangeSelection
            Dim Lines As New List(Of String)(System.Windows.Forms.Clipboard.GetText.Split({vbCrLf, vbLf}, StringSplitOptions.None))
            If Lines.Count > 1 AndAlso Lines.Last = "" Then Lines.RemoveAt(Lines.Count - 1)
            Dim Columns As Integer = 1
            For r As Integer = 0 To Lines.Count - 1
                Dim Fields() As String = Lines(r).Split(vbTab(0))
                Columns = Math.Max(Columns, Fields.Length)
                For c As Integer = 0 To Fields.Length - 1
                    Dim Number As Double
                    Dim Key = (Sel.Row + r, Sel.Column + c)
                    If Fields(c) = "" Then
                        CellValues.Remove(Key)
                    ElseIf Double.TryParse(Fields(c), Number) Then
                        CellValues(Key) = Number
                    Else
                        CellValues(Key) = Fields(c)
                    End If
                Next
            Next
            Cells(Sel.Row, Sel.Column).Range(Cells(1, 1), Cells(Lines.Count, Columns)).Select()
        End Sub
        ''' <summary>
        ''' Moving a sheet does nothing in this stub, and the sheet keeps its place in Parent's
        ''' list. Excel moves it before or after the given sheet.
        ''' </summary>
        Public Sub Move(Optional Before As Object = Nothing, Optional After As Object = Nothing)
        End Sub
        Public Sub Delete()
            Parent.Remove(Me)
        End Sub
    End Class

    ''' <summary>A rectangle of a worksheet's cells; its value is its top left cell's.</summary>
    Public Class Range
        Inherits XlObject
        Private ReadOnly Sheet As Worksheet
        Friend ReadOnly Row, Column, LastRow, LastColumn As Integer
        Friend Sub New(Sheet As Worksheet, Row As Integer, Column As Integer, LastRow As Integer, LastColumn As Integer)
            Me.Sheet = Sheet
            Me.Row = Math.Min(Row, LastRow) : Me.LastRow = Math.Max(Row, LastRow)
            Me.Column = Math.Min(Column, LastColumn) : Me.LastColumn = Math.Max(Column, LastColumn)
        End Sub
        ''' <summary>
        ''' Reading a range of several cells gives only its top left cell's value here. Excel
        ''' returns a two-dimensional array of all the range's values.
        ''' </summary>
        Public Property Value As Object
            Get
                Dim v As Object = Nothing
                Sheet.CellValues.TryGetValue((Row, Column), v)
                Return v
            End Get
            Set(v As Object)
                For r As Integer = Row To LastRow
                    For c As Integer = Column To LastColumn
                        Sheet.CellValues((r, c)) = v
                    Next
                Next
            End Set
        End Property
        Public Property _Default As Object
            Get
                Return Value
            End Get
            Set(v As Object)
                Value = v
            End Set
        End Property
        ''' <summary>
        ''' A formula set here is only kept. It is neither evaluated nor written into the cells'
        ''' values, unlike Excel, which computes it and shows the result as the value.
        ''' </summary>
        Public Property Formula As Object
        Public Property NumberFormat As Object
        Public Property HorizontalAlignment As Object
        Public Property VerticalAlignment As Object
        Public Property WrapText As Object
        Public ReadOnly Property Cells(Row As Integer, Column As Integer) As Range
            Get
                Return New Range(Sheet, Me.Row + Row - 1, Me.Column + Column - 1, Me.Row + Row - 1, Me.Column + Column - 1)
            End Get
        End Property
        ''' <summary>The range at an address ("A3:A13") or between two cells, counted from this range's top left cell.</summary>
        Public ReadOnly Property Range(Cell1 As Object, Optional Cell2 As Object = Nothing) As Range
            Get
                Dim First As Range, Last As Range
                If TypeOf Cell1 Is String Then
                    Dim Ends() As String = CStr(Cell1).Replace("$", "").Split(":"c)
                    First = Cell(Ends(0)) : Last = Cell(Ends(Ends.Length - 1))
                Else
                    First = Cells(CType(Cell1, Range).Row, CType(Cell1, Range).Column)
                    Last = If(Cell2 Is Nothing, First, Cells(CType(Cell2, Range).Row, CType(Cell2, Range).Column))
                End If
                Return New Range(Sheet, First.Row, First.Column, Last.Row, Last.Column)
            End Get
        End Property
        ''' <summary>The cell at an address such as "AB12", counted from this range's top left cell.</summary>
        Private Function Cell(Address As String) As Range
            Dim Letters As String = New String(Address.TakeWhile(AddressOf Char.IsLetter).ToArray).ToUpper
            Dim Col As Integer = Letters.Aggregate(0, Function(n, ch) n * 26 + AscW(ch) - AscW("A"c) + 1)
            Return Cells(CInt(Address.Substring(Letters.Length)), Col)
        End Function
        ''' <summary>The address, as $A$1 or $A$1:$B$2.</summary>
        Public ReadOnly Property Address(Optional RowAbsolute As Object = Nothing, Optional ColumnAbsolute As Object = Nothing) As String
            Get
                ' RowAbsolute and ColumnAbsolute are ignored, so both parts always carry "$".
                ' Excel leaves out the "$" of a part passed as False.
                Dim Name = Function(r As Integer, c As Integer) As String
                               Dim Letters As String = ""
                               Do While c > 0
                                   Letters = ChrW(AscW("A"c) + (c - 1) Mod 26) & Letters
                                   c = (c - 1) \ 26
                               Loop
                               Return "$" & Letters & "$" & r
                           End Function
                Return Name(Row, Column) & If(LastRow = Row AndAlso LastColumn = Column, "", ":" & Name(LastRow, LastColumn))
            End Get
        End Property
        ''' <summary>The block of filled cells around this one, up to the first empty row and column on each side.</summary>
        Public ReadOnly Property CurrentRegion As Range
            Get
                Dim r1 As Integer = Row, c1 As Integer = Column, r2 As Integer = LastRow, c2 As Integer = LastColumn
                Dim Filled = Function(r As Integer, c As Integer) Sheet.CellValues.ContainsKey((r, c))
                Dim Grown As Boolean = True
                Do While Grown
                    Grown = False
                    If r1 > 1 AndAlso Enumerable.Range(c1 - 1, c2 - c1 + 3).Any(Function(c) Filled(r1 - 1, c)) Then r1 -= 1 : Grown = True
                    If Enumerable.Range(c1 - 1, c2 - c1 + 3).Any(Function(c) Filled(r2 + 1, c)) Then r2 += 1 : Grown = True
                    If c1 > 1 AndAlso Enumerable.Range(r1 - 1, r2 - r1 + 3).Any(Function(r) Filled(r, c1 - 1)) Then c1 -= 1 : Grown = True
                    If Enumerable.Range(r1 - 1, r2 - r1 + 3).Any(Function(r) Filled(r, c2 + 1)) Then c2 += 1 : Grown = True
                Loop
                Return New Range(Sheet, r1, c1, r2, c2)
            End Get
        End Property
        Public ReadOnly Property Offset(Optional RowOffset As Object = Nothing, Optional ColumnOffset As Object = Nothing) As Range
            Get
                Dim dr As Integer = CInt(If(RowOffset, 0)), dc As Integer = CInt(If(ColumnOffset, 0))
                Return New Range(Sheet, Row + dr, Column + dc, LastRow + dr, LastColumn + dc)
            End Get
        End Property
        Public ReadOnly Property Rows As Counted
            Get
                Return New Counted(LastRow - Row + 1)
            End Get
        End Property
        Public ReadOnly Property Columns As Counted
            Get
                Return New Counted(LastColumn - Column + 1)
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
        Public Sub [Select]()
            Sheet.Parent.App.ActiveWindow.RangeSelection = Me
        End Sub
        ''' <summary>
        ''' Merge and BorderAround below do nothing in this stub, and no merged area or border is
        ''' kept on the range.
        ''' </summary>
        Public Sub Merge(Optional Across As Object = Nothing)
        End Sub
        Public Sub BorderAround(Optional LineStyle As Object = Nothing, Optional Weight As Object = Nothing, Optional ColorIndex As Object = Nothing, Optional Color As Object = Nothing)
        End Sub
    End Class

    ''' <summary>The rows or the columns of a range.</summary>
    Public Class Counted
        Inherits XlObject
        Public ReadOnly Property Count As Integer
        Friend Sub New(Count As Integer)
            Me.Count = Count
        End Sub
    End Class

    Public Class Window
        Inherits XlObject
        Public Property RangeSelection As Range
    End Class

    Public Class PageSetup
        Inherits XlObject
        Public Property Orientation As XlPageOrientation = XlPageOrientation.xlPortrait
        Public Property LeftMargin As Double
        Public Property RightMargin As Double
        Public Property TopMargin As Double
        Public Property BottomMargin As Double
        Public Property FooterMargin As Double
        Public Property CenterHorizontally As Boolean
        Public Property CenterFooter As String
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
        ''' <summary>
        ''' Before, After and Count are ignored, and the new chart's Name stays Nothing until the
        ''' code sets it. Excel names each new chart sheet itself, so looking a chart up here by a
        ''' name Excel would have given finds nothing.
        ''' </summary>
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
        Public ReadOnly Property Legend As New Legend(SeriesList)
        Public ReadOnly Property PageSetup As New PageSetup
        Public Function SeriesCollection(Optional Index As Object = Nothing) As Object
            If Index Is Nothing Then Return New SeriesCollection(SeriesList)
            Return SeriesList(CInt(Index) - 1)
        End Function
        Private ReadOnly AxisList As New Dictionary(Of String, Axis)
        ''' <summary>
        ''' AxisGroup is ignored, and each Type value keys a single Axis. Called without Type, this
        ''' gives one Axis stored under the empty key, whereas Excel returns the collection of all
        ''' axes.
        ''' </summary>
        Public Function Axes(Optional Type As Object = Nothing, Optional AxisGroup As Object = Nothing) As Axis
            Dim Key As String = CStr(If(Type, ""))
            If Not AxisList.ContainsKey(Key) Then AxisList(Key) = New Axis
            Return AxisList(Key)
        End Function
    End Class

    ''' <summary>A chart's legend: an entry for each series, which the code may delete from the legend.</summary>
    Public Class Legend
        Inherits XlObject
        Private ReadOnly SeriesList As List(Of Series)
        Private ReadOnly Deleted As New List(Of Series)
        Public Property Position As Object
        Friend Sub New(SeriesList As List(Of Series))
            Me.SeriesList = SeriesList
        End Sub
        ''' <summary>The entries (Index omitted) or the entry at Index, from 1.</summary>
        Public Function LegendEntries(Optional Index As Object = Nothing) As Object
            Dim Shown As List(Of Series) = SeriesList.Except(Deleted).ToList
            If Index Is Nothing Then Return New Counted(Shown.Count)
            Return New LegendEntry(Sub() Deleted.Add(Shown(CInt(Index) - 1)))
        End Function
    End Class

    Public Class LegendEntry
        Inherits XlObject
        Private ReadOnly OnDelete As Action
        Friend Sub New(OnDelete As Action)
            Me.OnDelete = OnDelete
        End Sub
        Public Sub Delete()
            OnDelete()
        End Sub
    End Class

    Public Class SeriesCollection
        Inherits XlObject
        Implements IEnumerable
        Private ReadOnly Items As List(Of Series)
        Friend Sub New(Items As List(Of Series))
            Me.Items = Items
        End Sub
        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return Items.ToList.GetEnumerator
        End Function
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

    ''' <summary>Excel's worksheet functions the statistics use.</summary>
    Public Class WorksheetFunction
        ''' <summary>The value whose normal probability (of Mean and StandardDeviation) is Probability.</summary>
        Public Function NormInv(Probability As Double, Mean As Double, StandardDeviation As Double) As Double
            Return Normal.InvCDF(Mean, StandardDeviation, Probability)
        End Function
        Public Function NormSInv(Probability As Double) As Double
            Return Normal.InvCDF(0, 1, Probability)
        End Function
        ''' <summary>Student's t of two-tailed probability Probability.</summary>
        Public Function TInv(Probability As Double, DegreesFreedom As Double) As Double
            Return StudentT.InvCDF(0, 1, DegreesFreedom, 1 - Probability / 2)
        End Function
        ''' <summary>The right-tail probability of F.</summary>
        Public Function FDist(X As Double, DegreesFreedom1 As Double, DegreesFreedom2 As Double) As Double
            Return 1 - FisherSnedecor.CDF(DegreesFreedom1, DegreesFreedom2, X)
        End Function
        ''' <summary>The exponential curve y = b*m^x fitted to the known values, at each new x; as in Excel, a known y
        ''' not above zero is an error, and the values come back in an array that starts at 1.</summary>
        Public Function Growth(KnownYs As Object, Optional KnownXs As Object = Nothing, Optional NewXs As Object = Nothing, Optional Constant As Object = Nothing) As Object
            ' KnownYs, KnownXs and NewXs must be .NET enumerables such as arrays; a Range of this
            ' stub is not enumerable and fails the cast, though Excel accepts ranges. Constant is
            ' ignored and b is always fitted, whereas in Excel False forces b to 1.
            Dim Ys() As Double = CType(KnownYs, IEnumerable).Cast(Of Object).Select(Function(y) CDbl(y)).ToArray
            If Ys.Any(Function(y) y <= 0) Then Throw New ArgumentOutOfRangeException(NameOf(KnownYs), "#NUM!")
            Dim Xs() As Double = If(KnownXs Is Nothing, Enumerable.Range(1, Ys.Length).Select(Function(i) CDbl(i)).ToArray, CType(KnownXs, IEnumerable).Cast(Of Object).Select(Function(x) CDbl(x)).ToArray)
            Dim Fit = MathNet.Numerics.Fit.Line(Xs, Ys.Select(AddressOf Math.Log).ToArray)
            Dim Fitted() As Object = CType(If(NewXs, Xs), IEnumerable).Cast(Of Object).Select(Function(x) CObj(Math.Exp(Fit.Item1 + Fit.Item2 * CDbl(x)))).ToArray
            Dim Result As Array = Array.CreateInstance(GetType(Object), {Fitted.Length}, {1})
            Array.Copy(Fitted, 0, Result, 1, Fitted.Length)
            Return Result
        End Function
    End Class

End Namespace
