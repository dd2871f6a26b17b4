' Stand-in for DotSpatial.Controls (DotSpatial 1.x, outside library, not served). Real work: the map
' holds its layers and groups, opens data files into layers, moves them into its projection, and
' converts between pixels and map coordinates over its view extent. Plain: it draws only its
' background; the legend lists the map frame's layers without drawing them; the application manager
' loads no extensions; the project serializer keeps its custom settings in memory.
Imports System.Collections.ObjectModel
Imports DotSpatial.Data
Imports DotSpatial.Projections
Imports DotSpatial.Symbology
Imports DotSpatial.Topology

Namespace DotSpatial.Data
    ''' <summary>
    ''' Empty here, while DotSpatial's interface declares a Progress method, so no progress can be
    ''' reported through it.
    ''' </summary>
    Public Interface IProgressHandler
    End Interface
End Namespace

Namespace DotSpatial.Controls.Header
    ''' <summary>
    ''' Empty here, unlike DotSpatial's header control interface, so no buttons or menus can be
    ''' added through it.
    ''' </summary>
    Public Interface IHeaderControl
    End Interface
End Namespace

Namespace DotSpatial.Controls.Docking
    ''' <summary>
    ''' Empty here, unlike DotSpatial's dock manager interface, so no panel can be docked through
    ''' it.
    ''' </summary>
    Public Interface IDockManager
    End Interface
End Namespace

Namespace DotSpatial.Controls
    Public Enum FunctionMode
        None
        Pan
        ZoomIn
        ZoomOut
        ZoomPan
        [Select]
        Info
        Label
    End Enum
    Public Enum ActionMode
        Prompt
        PromptOnce
        Always
        Never
    End Enum
    Public Enum ShowExtensionsDialogMode
        [Default]
        MinimalOnly
        None
    End Enum

    Public Interface IMapLayer
        Inherits ILayer
    End Interface
    Public Interface IMapGroup
        Inherits IMapLayer
    End Interface
    Public Interface IMapPointLayer
        Inherits IMapLayer
    End Interface
    Public Interface IMapPolygonLayer
        Inherits IMapLayer
    End Interface

    Public Class MapPointLayer
        Inherits PointLayer
        Implements IMapPointLayer
        Public Sub New()
            MyBase.New(New FeatureSet(FeatureType.Point))
        End Sub
        Public Sub New(fs As IFeatureSet)
            MyBase.New(fs)
        End Sub
    End Class
    Public Class MapLineLayer
        Inherits LineLayer
        Implements IMapLayer
        Public Sub New()
            MyBase.New(New FeatureSet(FeatureType.Line))
        End Sub
        Public Sub New(fs As IFeatureSet)
            MyBase.New(fs)
        End Sub
    End Class
    Public Class MapPolygonLayer
        Inherits PolygonLayer
        Implements IMapPolygonLayer
        Public Sub New()
            MyBase.New(New FeatureSet(FeatureType.Polygon))
        End Sub
        Public Sub New(fs As IFeatureSet)
            MyBase.New(fs)
        End Sub
    End Class
    Public Class MapRasterLayer
        Inherits RasterLayer
        Implements IMapLayer
        Public Sub New(raster As IRaster)
            MyBase.New(raster)
        End Sub
    End Class
    ''' <summary>An image layer (such as a web basemap); it has no data set of its own.</summary>
    Public Class MapImageLayer
        Inherits Layer
        Implements IMapLayer
        Public Property Opacity As Single = 1
        Public Sub New()
            MyBase.New(Nothing)
        End Sub
    End Class
    Public Class MapTiledImageLayer
        Inherits Layer
        Implements IMapLayer
        Public Sub New()
            MyBase.New(Nothing)
        End Sub
    End Class
    Public Class MapLabelLayer
        Inherits LabelLayer
    End Class

    ''' <summary>The layers of a map or group; each layer added learns its parent.</summary>
    Public Class MapLayerCollection
        Inherits Collection(Of ILayer)
        Implements ISuspendEvents
        Private ReadOnly Owner As ILegendItem
        Private ReadOnly Map As Map
        Public Property SelectedLayer As ILayer

        Friend Sub New(owner As ILegendItem, map As Map)
            Me.Owner = owner
            Me.Map = map
        End Sub

        ''' <summary>Opens a shapefile or grid as a layer of this collection, in the map's projection.</summary>
        Public Overloads Function Add(fileName As String) As ILayer
            Dim lyr = Map.CreateLayer(DataManager.DefaultDataManager.OpenFile(fileName))
            Add(lyr)
            Return lyr
        End Function

        Protected Overrides Sub InsertItem(index As Integer, item As ILayer)
            If TypeOf item Is Layer Then DirectCast(item, Layer).Parent = Owner
            MyBase.InsertItem(index, item)
            If SelectedLayer Is Nothing Then SelectedLayer = item
            Map.Invalidate()
        End Sub
        Protected Overrides Sub RemoveItem(index As Integer)
            If Me(index) Is SelectedLayer Then SelectedLayer = Nothing
            MyBase.RemoveItem(index)
            Map.Invalidate()
        End Sub
        Protected Overrides Sub ClearItems()
            SelectedLayer = Nothing
            MyBase.ClearItems()
            Map.Invalidate()
        End Sub

        ' Nothing is redrawn per change here, so there is nothing to hold off.
        Public Sub SuspendEvents() Implements ISuspendEvents.SuspendEvents
        End Sub
        Public Sub ResumeEvents() Implements ISuspendEvents.ResumeEvents
        End Sub
    End Class

    Public Class MapGroup
        Inherits Layer
        Implements IMapGroup
        Public ReadOnly Property Layers As MapLayerCollection
        ''' <summary>A new group named name at the top of the map's layers.</summary>
        Public Sub New(map As Map, name As String)
            MyBase.New(Nothing)
            Layers = New MapLayerCollection(Me, map)
            LegendText = name
            map.Layers.Add(Me)
        End Sub
        Public Function GetLayers() As List(Of ILayer)
            Return Layers.Cast(Of ILayer).ToList
        End Function
        Public Overrides ReadOnly Property LegendType As LegendType = LegendType.Group
        Public Overrides ReadOnly Property LegendItems As IEnumerable(Of ILegendItem)
            Get
                Return Layers.Cast(Of ILegendItem).ToList
            End Get
        End Property
        Public Overrides Property Extent As Extent
            Get
                Return Map.UnionExtent(Layers)
            End Get
            Set(value As Extent)
            End Set
        End Property
    End Class

    ''' <summary>The frame of a map: its projection, and its layers as the legend shows them.</summary>
    Public Class MapFrame
        Implements IMapGroup
        Private ReadOnly Map As Map
        Public Property Projection As ProjectionInfo = KnownCoordinateSystems.Geographic.World.WGS1984 Implements IReproject.Projection
        ' As a group the frame stands for the whole map: its layers' extent, always shown.
        Public ReadOnly Property Extent As Extent Implements IRenderable.Extent
            Get
                Return Map.Extent
            End Get
        End Property
        Public Property IsVisible As Boolean = True Implements IRenderable.IsVisible
        Public Property SelectionEnabled As Boolean = True Implements ISelectable.SelectionEnabled
        Public ReadOnly Property CanReproject As Boolean = False Implements IReproject.CanReproject
        Public Sub Reproject(targetProjection As ProjectionInfo) Implements IReproject.Reproject
            Projection = targetProjection
        End Sub
        Public ReadOnly Property DataSet As IDataSet = Nothing Implements ILayer.DataSet
        Public Property LegendText As String = "Map Layers" Implements ILegendItem.LegendText
        Public Property LegendItemVisible As Boolean = True Implements ILegendItem.LegendItemVisible
        Public Property IsExpanded As Boolean = True Implements ILegendItem.IsExpanded
        Public ReadOnly Property LegendType As LegendType = LegendType.Group Implements ILegendItem.LegendType
        Friend Sub New(map As Map)
            Me.Map = map
        End Sub
        Public ReadOnly Property LegendItems As IEnumerable(Of ILegendItem) Implements ILegendItem.LegendItems
            Get
                Return Map.Layers.Cast(Of ILegendItem).ToList
            End Get
        End Property
        Public Function GetParentItem() As ILegendItem Implements ILegendItem.GetParentItem
            Return Nothing
        End Function
    End Class

    Public Interface IMapFunction
    End Interface

    Public MustInherit Class MapFunction
        Implements IMapFunction
        Protected ReadOnly Map As Map
        Protected Sub New(map As Map)
            Me.Map = map
        End Sub
        Public Sub Activate()
            Map.ActivateMapFunction(Me)
        End Sub
    End Class

    Public Class MapFunctionSelectPan
        Inherits MapFunction
        Public Sub New(map As Map)
            MyBase.New(map)
        End Sub
    End Class

    Public Class Map
        Inherits UserControl

        ''' <summary>
        ''' Never raised here, since this map has no selection tools, whereas DotSpatial raises it
        ''' when the selected features change.
        ''' </summary>
        Public Event SelectionChanged As EventHandler

        Private _ViewExtents As New Extent(-180, -90, 180, 90)
        Private ReadOnly PreviousViews As New Stack(Of Extent)
        Public ReadOnly Property Layers As MapLayerCollection
        Public ReadOnly Property MapFrame As MapFrame
        Public ReadOnly Property MapFunctions As New List(Of IMapFunction)
        ''' <summary>
        ''' Only stored: setting it starts no pan, zoom, select or info tool as it does in
        ''' DotSpatial, so mouse clicks on the map do nothing.
        ''' </summary>
        Public Property FunctionMode As FunctionMode
        Public Property ProjectionModeDefine As ActionMode
        Public Property ProjectionModeReproject As ActionMode
        Public Property Legend As Legend
        Public Property ProgressHandler As IProgressHandler
        Public Property IsBusy As Boolean
        Public Property SelectionEnabled As Boolean = True
        ''' <summary>
        ''' These settings are only stored and nothing here reads them, whereas in DotSpatial they
        ''' steer zooming, drawing and label placement.
        ''' </summary>
        Public Property ZoomOutFartherThanMaxExtent As Boolean
        Public Property RedrawLayersWhileResizing As Boolean
        Public Property CollectAfterDraw As Boolean
        Public Property CollisionDetection As Boolean
        Public Property ExtendBuffer As Boolean

        Public Sub New()
            Layers = New MapLayerCollection(Nothing, Me)
            MapFrame = New MapFrame(Me)
        End Sub

        Public Property Projection As ProjectionInfo
            Get
                Return MapFrame.Projection
            End Get
            Set(value As ProjectionInfo)
                MapFrame.Projection = value
            End Set
        End Property

        Public Property ViewExtents As Extent
            Get
                Return _ViewExtents
            End Get
            Set(value As Extent)
                PreviousViews.Push(_ViewExtents)
                _ViewExtents = value
                IsZoomedToMaxExtent = False
                Invalidate()
            End Set
        End Property

        ''' <summary>The extent of all layers.</summary>
        Public ReadOnly Property Extent As Extent
            Get
                Return UnionExtent(Layers)
            End Get
        End Property

        Friend Shared Function UnionExtent(layers As IEnumerable(Of ILayer)) As Extent
            Dim e As Extent = Nothing
            For Each lyr In layers
                Dim x = lyr.Extent
                If x Is Nothing OrElse (x.Width = 0 AndAlso x.Height = 0 AndAlso x.MinX = 0 AndAlso x.MinY = 0) Then Continue For
                If e Is Nothing Then e = New Extent(x.MinX, x.MinY, x.MaxX, x.MaxY) Else e.SetValues(Math.Min(e.MinX, x.MinX), Math.Min(e.MinY, x.MinY), Math.Max(e.MaxX, x.MaxX), Math.Max(e.MaxY, x.MaxY))
            Next
            Return If(e, New Extent)
        End Function

        Public Property IsZoomedToMaxExtent As Boolean

        Public Sub ZoomToMaxExtent()
            Dim e = Extent
            ViewExtents = New Extent(e.MinX, e.MinY, e.MaxX, e.MaxY)
            IsZoomedToMaxExtent = True
        End Sub
        Public Sub ZoomIn()
            Zoom(0.5)
        End Sub
        Public Sub ZoomOut()
            Zoom(2)
        End Sub
        Private Sub Zoom(factor As Double)
            Dim v = _ViewExtents, cx = (v.MinX + v.MaxX) / 2, cy = (v.MinY + v.MaxY) / 2
            ViewExtents = New Extent(cx - v.Width * factor / 2, cy - v.Height * factor / 2, cx + v.Width * factor / 2, cy + v.Height * factor / 2)
        End Sub
        Public Sub ZoomToPrevious()
            If PreviousViews.Count > 0 Then _ViewExtents = PreviousViews.Pop : Invalidate()
        End Sub

        ''' <summary>The map coordinate of a pixel of the control, over the view extent.</summary>
        Public Function PixelToProj(position As System.Drawing.Point) As Coordinate
            Dim v = _ViewExtents
            Return New Coordinate(v.MinX + position.X * v.Width / Math.Max(1, ClientSize.Width), v.MaxY - position.Y * v.Height / Math.Max(1, ClientSize.Height))
        End Function
        Public Function ProjToPixel(location As Coordinate) As System.Drawing.Point
            Dim v = _ViewExtents
            If v.Width = 0 OrElse v.Height = 0 Then Return System.Drawing.Point.Empty
            Return New System.Drawing.Point(CInt((location.X - v.MinX) * ClientSize.Width / v.Width), CInt((v.MaxY - location.Y) * ClientSize.Height / v.Height))
        End Function

        ''' <summary>A layer for a data set: points, lines or polygons for features, a raster layer for a grid.</summary>
        Friend Function CreateLayer(ds As IDataSet) As IMapLayer
            ' ProjectionModeDefine and ProjectionModeReproject are not consulted here. A data set
            ' in another projection is reprojected without asking, while DotSpatial may prompt or
            ' leave it unprojected by those modes.
            If Projection IsNot Nothing AndAlso Projection.IsValid AndAlso TypeOf ds Is IReproject AndAlso DirectCast(ds, IReproject).CanReproject AndAlso Not ds.Projection.Equals(Projection) Then
                ds.Reproject(Projection)
            End If
            If TypeOf ds Is IRaster Then Return New MapRasterLayer(DirectCast(ds, IRaster))
            Select Case DirectCast(ds, IFeatureSet).FeatureType
                Case FeatureType.Line : Return New MapLineLayer(ds)
                Case FeatureType.Polygon : Return New MapPolygonLayer(ds)
                Case Else : Return New MapPointLayer(ds)
            End Select
        End Function

        Public Function AddLayer(fileName As String) As ILayer
            Return Layers.Add(fileName)
        End Function

        ''' <summary>Every layer that is not a group, groups searched through.</summary>
        Public Function GetAllLayers() As List(Of ILayer)
            Dim result As New List(Of ILayer)
            AddAll(Layers, result, False)
            Return result
        End Function
        Public Function GetAllGroups() As List(Of IMapGroup)
            Dim result As New List(Of ILayer)
            AddAll(Layers, result, True)
            Return result.Cast(Of IMapGroup).ToList
        End Function
        Private Shared Sub AddAll(lyrs As IEnumerable(Of ILayer), result As List(Of ILayer), groups As Boolean)
            For Each lyr In lyrs
                If TypeOf lyr Is MapGroup Then
                    If groups Then result.Add(lyr)
                    AddAll(DirectCast(lyr, MapGroup).Layers, result, groups)
                ElseIf Not groups Then
                    result.Add(lyr)
                End If
            Next
        End Sub
        ''' <summary>The layers at the top level of the map.</summary>
        Public Function GetLayers() As List(Of ILayer)
            Return Layers.Cast(Of ILayer).ToList
        End Function
        Public Function GetPointLayers() As IMapPointLayer()
            Return GetAllLayers.OfType(Of IMapPointLayer).ToArray
        End Function
        Public Function GetPolygonLayers() As IMapPolygonLayer()
            Return GetAllLayers.OfType(Of IMapPolygonLayer).ToArray
        End Function
        Public Function GetRasterLayers() As MapRasterLayer()
            Return GetAllLayers.OfType(Of MapRasterLayer).ToArray
        End Function

        Public Sub ActivateMapFunction(f As IMapFunction)
            ' The function is only added to the list. No other function is deactivated and none
            ' handles the mouse, unlike DotSpatial, where activating one map function takes over
            ' the map's input.
            If Not MapFunctions.Contains(f) Then MapFunctions.Add(f)
        End Sub

        ''' <summary>Labels a feature layer with an expression of its fields, e.g. "[NAME]".</summary>
        Public Sub AddLabels(layer As FeatureLayer, expression As String, font As Font, fontColor As Color)
            layer.LabelLayer = New MapLabelLayer With {
                .Symbolizer = New LabelSymbolizer With {.FontFamily = font.FontFamily.ToString, .FontSize = font.Size, .FontColor = fontColor},
                .Symbology = New LabelScheme}
            layer.LabelLayer.Symbology.Categories.Add(New LabelCategory With {.Expression = expression})
            layer.ShowLabels = True
        End Sub
        Public Sub ClearLabels(layer As FeatureLayer)
            ' Nothing is drawn either way, so labels set here never appear on the map.
            layer.LabelLayer = Nothing
            layer.ShowLabels = False
        End Sub

    End Class

    ''' <summary>The map's legend: the map frames it lists.</summary>
    Public Class Legend
        Inherits UserControl
        Public ReadOnly Property RootNodes As New List(Of ILegendItem)
        Public Property ProgressHandler As IProgressHandler
        Public Property ControlRectangle As Rectangle
        Public Property DocumentRectangle As Rectangle
        Public Property HorizontalScrollEnabled As Boolean
        Public Property VerticalScrollEnabled As Boolean
        Public Property Indentation As Integer
        Public Property IsInitialized As Boolean
        Public Property ResetOnResize As Boolean
        Public Property SelectionFontColor As Color
        Public Property SelectionHighlight As Color
        Public Sub AddMapFrame(frame As MapFrame)
            If Not RootNodes.Contains(frame) Then RootNodes.Add(frame)
        End Sub
        Public Sub RefreshNodes()
            Invalidate()
        End Sub
        ''' <summary>
        ''' Does nothing, since this legend draws nothing and has nothing to scroll.
        ''' </summary>
        Public Sub ResetScroll()
        End Sub
    End Class

    ''' <summary>
    ''' Saves and opens map projects (.dspx): the map's projection, the data file and name of each
    ''' layer (groups flattened; the files are named relative to the project), and custom settings.
    ''' </summary>
    Public Class SerializationManager
        Private ReadOnly App As AppManager
        Private ReadOnly Settings As New Dictionary(Of String, Object)
        Public ReadOnly Property SaveDialogFilterText As String = "Project Files (*.dspx)|*.dspx"
        Public Sub New(app As AppManager)
            Me.App = app
        End Sub
        Public Sub SetCustomSetting(key As String, value As Object)
            Settings(key) = value
        End Sub
        ''' <summary>A setting read back from a project file is text: an enumeration's is its member's name.</summary>
        Public Function GetCustomSetting(Of T)(key As String, defaultValue As T) As T
            If Not Settings.ContainsKey(key) Then Return defaultValue
            If GetType(T).IsEnum AndAlso TypeOf Settings(key) Is String Then Return [Enum].Parse(GetType(T), Settings(key))
            Return CType(Settings(key), T)
        End Function
        ''' <summary>Changes are not tracked here: a project is saved when the program asks.</summary>
        Public Sub StartTrackingChanges()
        End Sub

        Public Sub SaveProject(fileName As String)
            Dim folder = IO.Path.GetDirectoryName(IO.Path.GetFullPath(fileName))
            ' Only the projection, layer files and names, and settings are written; symbology,
            ' labels and view extent are not, as they are in a DotSpatial project file.
            Dim doc As New XElement("Project", New XAttribute("Projection", App.Map.Projection.ToEsriString))
            For Each lyr In App.Map.GetAllLayers.Where(Function(l) l.DataSet IsNot Nothing AndAlso l.DataSet.Filename IsNot Nothing)
                Dim file = lyr.DataSet.Filename
                If IO.Path.GetDirectoryName(IO.Path.GetFullPath(file)) = folder Then file = IO.Path.GetFileName(file)
                doc.Add(New XElement("Layer", New XAttribute("File", file), New XAttribute("Name", If(lyr.LegendText, ""))))
            Next
            For Each kv In Settings
                doc.Add(New XElement("Setting", New XAttribute("Key", kv.Key), New XAttribute("Value", If(kv.Value, "").ToString)))
            Next
            doc.Save(fileName)
        End Sub

        Public Sub OpenProject(fileName As String)
            ' Only a file in the layout SaveProject writes can be read. A project saved by
            ' DotSpatial itself has another layout, and its layers and settings would not be
            ' found.
            Dim doc = XElement.Load(fileName)
            Dim folder = IO.Path.GetDirectoryName(IO.Path.GetFullPath(fileName))
            App.Map.Layers.Clear()
            Settings.Clear()
            If doc.@Projection <> "" Then App.Map.Projection = ProjectionInfo.FromEsriString(doc.@Projection)
            For Each el In doc.<Layer>
                App.Map.Layers.Add(IO.Path.Combine(folder, el.@File)).LegendText = el.@Name
            Next
            For Each el In doc.<Setting>
                Settings(el.@Key) = el.@Value
            Next
        End Sub
    End Class

    ''' <summary>The application manager: ties map, legend and the docking, header and status hosts together.</summary>
    Public Class AppManager
        Inherits System.ComponentModel.Component
        Public Property Directories As List(Of String) = New List(Of String)
        Public Property Map As Map
        Public Property Legend As Legend
        Public Property DockManager As Docking.IDockManager
        Public Property HeaderControl As Header.IHeaderControl
        Public Property ProgressHandler As IProgressHandler
        Public Property SerializationManager As SerializationManager = New SerializationManager(Me)
        Public Property ShowExtensionsDialogMode As ShowExtensionsDialogMode
        ''' <summary>Extensions are plug-ins found in Directories; none ships here, so none is loaded.</summary>
        Public Sub LoadExtensions()
        End Sub
    End Class

    ''' <summary>The print layout window; plain, it shows the map control it is given.</summary>
    Public Class LayoutForm
        Inherits Form
        Public Property MapControl As Map
    End Class
End Namespace
