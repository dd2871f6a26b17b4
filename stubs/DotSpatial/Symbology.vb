' Stand-in for DotSpatial.Symbology (DotSpatial 1.x, outside library, not served). Layers hold their
' data set for real: extent, projection, reprojection, and selection by attribute through the data
' table. Symbolizers, schemes and categories are plain: they keep the colours, strokes, patterns,
' labels and filter expressions the program gives them; nothing is drawn from them.
Imports DotSpatial.Data
Imports DotSpatial.Projections
Imports System.Drawing.Drawing2D

Namespace DotSpatial.Symbology
    Public Enum PointShape
        Undefined
        Rectangle
        Ellipse
        Triangle
        Diamond
        Hexagon
        Pentagon
        Star
    End Enum
    Public Enum LegendType
        Custom
        Group
        Layer
        Scheme
        Symbol
    End Enum
    Public Enum DynamicVisibilityMode
        ZoomedIn
        ZoomedOut
    End Enum
    Public Enum ModifySelectionMode
        Append
        Subtract
        Replace
        SelectFrom
    End Enum

    Public Interface ILegendItem
        Property LegendText As String
        Property LegendItemVisible As Boolean
        Property IsExpanded As Boolean
        ReadOnly Property LegendItems As IEnumerable(Of ILegendItem)
        ReadOnly Property LegendType As LegendType
        Function GetParentItem() As ILegendItem
    End Interface

    Public Interface IRenderable
        ReadOnly Property Extent As Extent
        Property IsVisible As Boolean
    End Interface

    Public Interface ISelectable
        Property SelectionEnabled As Boolean
    End Interface

    Public Interface ILayer
        Inherits ILegendItem, IRenderable, ISelectable, IReproject
        ReadOnly Property DataSet As IDataSet
    End Interface

    ''' <summary>A layer of the map over one data set.</summary>
    Public MustInherit Class Layer
        Implements ILayer, IDisposable
        Protected _DataSet As IDataSet
        Private _Extent As Extent
        Friend Parent As ILegendItem

        Public Property LegendText As String Implements ILegendItem.LegendText
        Public Property LegendItemVisible As Boolean = True Implements ILegendItem.LegendItemVisible
        Public Property IsExpanded As Boolean Implements ILegendItem.IsExpanded
        Public Property IsVisible As Boolean = True Implements IRenderable.IsVisible
        Public Property SelectionEnabled As Boolean = True Implements ISelectable.SelectionEnabled
        Public Property IsSelected As Boolean
        Public Overridable ReadOnly Property LegendType As LegendType = LegendType.Layer Implements ILegendItem.LegendType

        Protected Sub New(dataSet As IDataSet)
            _DataSet = dataSet
            If dataSet IsNot Nothing AndAlso dataSet.Filename IsNot Nothing Then LegendText = IO.Path.GetFileNameWithoutExtension(dataSet.Filename)
        End Sub

        Public ReadOnly Property DataSet As IDataSet Implements ILayer.DataSet
            Get
                Return _DataSet
            End Get
        End Property

        Public Overridable ReadOnly Property LegendItems As IEnumerable(Of ILegendItem) Implements ILegendItem.LegendItems
            Get
                Return New List(Of ILegendItem)
            End Get
        End Property

        Public Function GetParentItem() As ILegendItem Implements ILegendItem.GetParentItem
            Return Parent
        End Function

        ''' <summary>The data set's extent, or the one set on a layer that has no data set.</summary>
        Public Overridable Property Extent As Extent Implements IRenderable.Extent
            Get
                Return If(_DataSet IsNot Nothing, _DataSet.Extent, If(_Extent, New Extent))
            End Get
            Set(value As Extent)
                _Extent = value
            End Set
        End Property

        Public Property Projection As ProjectionInfo Implements IReproject.Projection
            Get
                Return If(_DataSet IsNot Nothing, _DataSet.Projection, New ProjectionInfo)
            End Get
            Set(value As ProjectionInfo)
                If _DataSet IsNot Nothing Then _DataSet.Projection = value
            End Set
        End Property

        Public ReadOnly Property CanReproject As Boolean Implements IReproject.CanReproject
            Get
                Return _DataSet IsNot Nothing AndAlso TypeOf _DataSet Is IReproject AndAlso DirectCast(_DataSet, IReproject).CanReproject
            End Get
        End Property

        Public Sub Reproject(targetProjection As ProjectionInfo) Implements IReproject.Reproject
            If _DataSet IsNot Nothing Then _DataSet.Reproject(targetProjection)
        End Sub

        ' A layer whose data is locked is not closed when it leaves the map.
        Private DisposeLocks As Integer
        Public Sub LockDispose()
            DisposeLocks += 1
        End Sub
        Public Sub UnlockDispose()
            DisposeLocks -= 1
        End Sub
        Public Sub Dispose() Implements IDisposable.Dispose
            If DisposeLocks <= 0 AndAlso _DataSet IsNot Nothing Then _DataSet.Close()
        End Sub
    End Class

    ''' <summary>The selected features of a layer, by index into its features.</summary>
    Public Class IndexSelection
        Inherits SortedSet(Of Integer)
        Private ReadOnly FeatureSet As IFeatureSet
        Friend Sub New(fs As IFeatureSet)
            FeatureSet = fs
        End Sub
        Public Function ToFeatureList() As List(Of IFeature)
            Return Me.Select(Function(i) FeatureSet.Features(i)).ToList
        End Function
        Public Function ToFeatureSet() As FeatureSet
            Return New FeatureSet(ToFeatureList()) With {.Projection = FeatureSet.Projection}
        End Function
    End Class

    Public Class FeatureLayer
        Inherits Layer
        Public Property Symbolizer As FeatureSymbolizer
        Public Property Symbology As FeatureScheme
        Public Property LabelLayer As LabelLayer
        Public Property ShowLabels As Boolean
        Public Property UseDynamicVisibility As Boolean
        Public Property DynamicVisibilityMode As DynamicVisibilityMode
        Public Property DynamicVisibilityWidth As Double
        Public Property Selection As IndexSelection

        Public Sub New(fs As IFeatureSet)
            MyBase.New(fs)
            Selection = New IndexSelection(fs)
        End Sub

        Public Shadows Property DataSet As IFeatureSet
            Get
                Return MyBase.DataSet
            End Get
            Set(value As IFeatureSet)
                _DataSet = value
                Selection = New IndexSelection(value)
            End Set
        End Property

        Public Overrides ReadOnly Property LegendType As LegendType
            Get
                Return If(Symbology IsNot Nothing AndAlso Symbology.NumCategories > 0, LegendType.Scheme, LegendType.Layer)
            End Get
        End Property

        Public Overrides ReadOnly Property LegendItems As IEnumerable(Of ILegendItem)
            Get
                Return If(Symbology Is Nothing, New List(Of ILegendItem), Symbology.GetCategories.Cast(Of ILegendItem).ToList)
            End Get
        End Property

        ''' <summary>Selects the features whose attribute rows fit a DataTable filter, e.g. "[ID]=3".</summary>
        Public Sub SelectByAttribute(filterExpression As String, mode As ModifySelectionMode)
            Dim hits = DataSet.SelectIndexByAttribute(filterExpression)
            Select Case mode
                Case ModifySelectionMode.Replace : Selection.Clear() : Selection.UnionWith(hits)
                Case ModifySelectionMode.Subtract : Selection.ExceptWith(hits)
                Case ModifySelectionMode.SelectFrom : Selection.IntersectWith(hits)
                Case Else : Selection.UnionWith(hits)
            End Select
        End Sub

        Public Sub UnSelectAll()
            Selection.Clear()
        End Sub
        Public Sub SelectAll()
            Selection.UnionWith(Enumerable.Range(0, DataSet.Features.Count))
        End Sub

        ''' <summary>Drawing states follow the categories and selection; nothing is drawn here.</summary>
        Public Sub AssignFastDrawnStates()
        End Sub
        ''' <summary>
        ''' The body of this method and of ResumeChangeEvent is empty in this stub. In DotSpatial,
        ''' this pair holds back the layer's change notifications until the resume call.
        ''' </summary>
        Public Sub SuspendChangeEvent()
        End Sub
        Public Sub ResumeChangeEvent()
        End Sub
    End Class

    Public Class PointLayer
        Inherits FeatureLayer
        Public Sub New(fs As IFeatureSet)
            MyBase.New(fs)
            Symbolizer = New PointSymbolizer(Color.Red, PointShape.Ellipse, 8)
        End Sub
    End Class

    Public Class LineLayer
        Inherits FeatureLayer
        Public Sub New(fs As IFeatureSet)
            MyBase.New(fs)
            Symbolizer = New LineSymbolizer(Color.Black, 1)
        End Sub
    End Class

    Public Class PolygonLayer
        Inherits FeatureLayer
        Public Sub New(fs As IFeatureSet)
            MyBase.New(fs)
            Symbolizer = New PolygonSymbolizer(Color.LightGray, Color.Black, 1)
            ' Like the library, a new layer's scheme holds one category drawn with its symbolizer.
            Symbology = New PolygonScheme
            Symbology.AddCategory(New PolygonCategory(Color.LightGray, Color.Black, 1))
        End Sub
        Public Shadows Property Symbology As PolygonScheme
            Get
                Return MyBase.Symbology
            End Get
            Set(value As PolygonScheme)
                MyBase.Symbology = value
            End Set
        End Property
    End Class

    Public Class RasterLayer
        Inherits Layer
        Public Property Symbolizer As New RasterSymbolizer
        Public Sub New(raster As IRaster)
            MyBase.New(raster)
        End Sub
        Public Shadows ReadOnly Property DataSet As Raster
            Get
                Return MyBase.DataSet
            End Get
        End Property
        Public ReadOnly Property Filename As String
            Get
                Return DataSet.Filename
            End Get
        End Property
        Public ReadOnly Property Minimum As Double
            Get
                Return DataSet.Minimum
            End Get
        End Property
        Public ReadOnly Property Maximum As Double
            Get
                Return DataSet.Maximum
            End Get
        End Property
    End Class

    ''' <summary>The labels of a feature layer.</summary>
    Public Class LabelLayer
        Public Property IsVisible As Boolean = True
        Public Property Symbolizer As LabelSymbolizer
        Public Property Symbology As LabelScheme
    End Class

    Public Class LabelSymbolizer
        Public Property FontFamily As String
        Public Property FontSize As Single
        Public Property FontColor As Color
        Public Property OffsetX As Single
        Public Property OffsetY As Single
        Public Property PreventCollisions As Boolean
        Public Property Orientation As ContentAlignment
        Public Property Angle As Double
    End Class

    Public Class LabelCategory
        Public Property Expression As String
    End Class

    Public Class LabelScheme
        Public ReadOnly Property Categories As New List(Of LabelCategory)
    End Class

    Public Interface IStroke
    End Interface

    Public Class SimpleStroke
        Implements IStroke
        Public Property Width As Double
        Public Property Color As Color
        Public Property DashStyle As DashStyle = DashStyle.Solid
        Public Sub New(width As Double, color As Color)
            Me.Width = width
            Me.Color = color
        End Sub
    End Class

    Public Class SimplePattern
        Public Property FillColor As Color
        Public Property Opacity As Single = 1
        Public Property UseOutline As Boolean = True
        Public Sub New()
        End Sub
        Public Sub New(fillColor As Color)
            Me.FillColor = fillColor
        End Sub
    End Class

    Public Class SimpleSymbol
        Public Property Color As Color
        Public Property PointShape As PointShape
        Public Property Size As Size2D
        Public Property Angle As Double
        Public Property OutlineColor As Color
        Public Property OutlineWidth As Double
        Public Property UseOutline As Boolean
        Public Sub New(color As Color, pointShape As PointShape, size As Double)
            Me.Color = color
            Me.PointShape = pointShape
            Me.Size = New Size2D(size, size)
        End Sub
    End Class

    Public MustInherit Class FeatureSymbolizer
    End Class

    Public Class PointSymbolizer
        Inherits FeatureSymbolizer
        Public ReadOnly Property Symbols As New List(Of SimpleSymbol)
        Public Sub New()
        End Sub
        Public Sub New(color As Color, shape As PointShape, size As Double)
            Symbols.Add(New SimpleSymbol(color, shape, size))
        End Sub
        Public Function GetSize() As Size2D
            Return If(Symbols.Count = 0, New Size2D(0, 0), Symbols(0).Size)
        End Function
        Public Function GetFillColor() As Color
            Return If(Symbols.Count = 0, Color.Transparent, Symbols(0).Color)
        End Function
    End Class

    Public Class LineSymbolizer
        Inherits FeatureSymbolizer
        Public ReadOnly Property Strokes As New List(Of IStroke)
        Public Sub New(color As Color, width As Double)
            Strokes.Add(New SimpleStroke(width, color))
        End Sub
    End Class

    Public Class PolygonSymbolizer
        Inherits FeatureSymbolizer
        Public ReadOnly Property Patterns As New List(Of SimplePattern)
        Public Property OutlineSymbolizer As LineSymbolizer
        Public Sub New(fillColor As Color, outlineColor As Color, outlineWidth As Double)
            Patterns.Add(New SimplePattern(fillColor))
            OutlineSymbolizer = New LineSymbolizer(outlineColor, outlineWidth)
        End Sub
        Public Sub SetFillColor(color As Color)
            For Each p In Patterns
                p.FillColor = color
            Next
        End Sub
        Public Function GetFillColor() As Color
            Return If(Patterns.Count = 0, Color.Transparent, Patterns(0).FillColor)
        End Function
    End Class

    Public Class RasterSymbolizer
        Public Property Scheme As ColorScheme
    End Class

    ''' <summary>A legend entry of a scheme: the features its filter expression picks, drawn with its symbolizer.</summary>
    Public MustInherit Class FeatureCategory
        Implements ILegendItem
        Public Property Symbolizer As FeatureSymbolizer
        Public Property FilterExpression As String
        Public Property LegendText As String = "" Implements ILegendItem.LegendText
        Public Property LegendItemVisible As Boolean = True Implements ILegendItem.LegendItemVisible
        Public Property IsExpanded As Boolean Implements ILegendItem.IsExpanded
        Public ReadOnly Property LegendItems As IEnumerable(Of ILegendItem) = Nothing Implements ILegendItem.LegendItems
        Public ReadOnly Property LegendType As LegendType = LegendType.Symbol Implements ILegendItem.LegendType
        Public Function GetParentItem() As ILegendItem Implements ILegendItem.GetParentItem
            Return Nothing
        End Function
    End Class

    Public Interface IPolygonCategory
        Function GetColor() As Color
        Property FilterExpression As String
        Property LegendText As String
        Property LegendItemVisible As Boolean
    End Interface

    Public Class PolygonCategory
        Inherits FeatureCategory
        Implements IPolygonCategory
        Public Sub New(fillColor As Color, outlineColor As Color, outlineWidth As Double)
            Symbolizer = New PolygonSymbolizer(fillColor, outlineColor, outlineWidth)
        End Sub
        Public Shadows Property Symbolizer As PolygonSymbolizer
            Get
                Return MyBase.Symbolizer
            End Get
            Set(value As PolygonSymbolizer)
                MyBase.Symbolizer = value
            End Set
        End Property
        Public Function GetColor() As Color Implements IPolygonCategory.GetColor
            Return Symbolizer.GetFillColor
        End Function
        Private Property FilterExpression1 As String Implements IPolygonCategory.FilterExpression
            Get
                Return FilterExpression
            End Get
            Set(value As String)
                FilterExpression = value
            End Set
        End Property
        Private Property LegendText1 As String Implements IPolygonCategory.LegendText
            Get
                Return LegendText
            End Get
            Set(value As String)
                LegendText = value
            End Set
        End Property
        Private Property LegendItemVisible1 As Boolean Implements IPolygonCategory.LegendItemVisible
            Get
                Return LegendItemVisible
            End Get
            Set(value As Boolean)
                LegendItemVisible = value
            End Set
        End Property
    End Class


    ''' <summary>The categories of a feature layer, in legend order.</summary>
    Public Class FeatureScheme
        Protected ReadOnly Items As New List(Of FeatureCategory)
        Public ReadOnly Property NumCategories As Integer
            Get
                Return Items.Count
            End Get
        End Property
        Public Function GetCategories() As List(Of FeatureCategory)
            Return Items.ToList
        End Function
        Public Sub AddCategory(category As FeatureCategory)
            Items.Add(category)
        End Sub
        ' Redrawing after each change is what the event pairs hold off; nothing is drawn here.
        Public Sub SuspendEvents()
        End Sub
        Public Sub ResumeEvents()
        End Sub
        Public Sub SuspendChangeEvent()
        End Sub
        Public Sub ResumeChangeEvent()
        End Sub
    End Class

    Public Class PolygonScheme
        Inherits FeatureScheme
        Public ReadOnly Property Categories As PolygonCategoryCollection
            Get
                Return New PolygonCategoryCollection(Items)
            End Get
        End Property
    End Class

    Public Class PointScheme
        Inherits FeatureScheme
    End Class

    Public Class PointCategory
        Inherits FeatureCategory
        Public Sub New(color As Color, shape As PointShape, size As Double)
            Symbolizer = New PointSymbolizer(color, shape, size)
        End Sub
        Public Shadows Property Symbolizer As PointSymbolizer
            Get
                Return MyBase.Symbolizer
            End Get
            Set(value As PointSymbolizer)
                MyBase.Symbolizer = value
            End Set
        End Property
    End Class

    ''' <summary>A polygon scheme's categories; changes go to the scheme itself.</summary>
    Public Class PolygonCategoryCollection
        Implements IEnumerable(Of IPolygonCategory)
        Private ReadOnly Items As List(Of FeatureCategory)
        Friend Sub New(items As List(Of FeatureCategory))
            Me.Items = items
        End Sub
        Default Public ReadOnly Property Item(index As Integer) As IPolygonCategory
            Get
                Return CType(Items(index), IPolygonCategory)
            End Get
        End Property
        Public ReadOnly Property Count As Integer
            Get
                Return Items.Count
            End Get
        End Property
        Public Sub Add(category As IPolygonCategory)
            Items.Add(CType(category, FeatureCategory))
        End Sub
        Public Sub Clear()
            Items.Clear()
        End Sub
        Public Sub RemoveRange(index As Integer, count As Integer)
            Items.RemoveRange(index, count)
        End Sub
        Public Function GetEnumerator() As IEnumerator(Of IPolygonCategory) Implements IEnumerable(Of IPolygonCategory).GetEnumerator
            Return Items.Cast(Of IPolygonCategory).GetEnumerator
        End Function
        Private Function GetEnumerator1() As IEnumerator Implements IEnumerable.GetEnumerator
            Return GetEnumerator()
        End Function
    End Class


    Public Class ColorCategory
        Public Property Minimum As Double
        Public Property Maximum As Double
        Public Property LowColor As Color
        Public Property HighColor As Color
        Public Property LegendText As String
        Public Sub New(startValue As Double, endValue As Double, lowColor As Color, highColor As Color)
            Minimum = startValue
            Maximum = endValue
            Me.LowColor = lowColor
            Me.HighColor = highColor
        End Sub
    End Class

    Public Class ColorScheme
        Public ReadOnly Property Categories As New List(Of ColorCategory)
        Public Sub AddCategory(category As ColorCategory)
            Categories.Add(category)
        End Sub
        ''' <summary>
        ''' These suspend and resume methods are all empty in this stub. In DotSpatial, they hold
        ''' back the scheme's change events until the matching resume call, so a batch of category
        ''' edits triggers one update.
        ''' </summary>
        Public Sub SuspendEvents()
        End Sub
        Public Sub ResumeEvents()
        End Sub
        Public Sub SuspendChangeEvent()
        End Sub
        Public Sub ResumeChangeEvent()
        End Sub
    End Class
End Namespace
