' Stand-in for the outside library GMap.NET (not served; its tile and geocoding servers cannot be
' reached here). Plain: the map control is a Control that holds its position, zoom, provider and
' marker overlays and draws the markers on a blank background; it fetches no tiles and finds no
' place by name. Only the members the program calls are here.
Imports System.Collections.ObjectModel

Namespace GMap.NET
    Public Structure PointLatLng
        Public Property Lat As Double
        Public Property Lng As Double
        Public Sub New(lat As Double, lng As Double)
            Me.Lat = lat
            Me.Lng = lng
        End Sub
    End Structure

    Public Structure RectLatLng
        Public Property HeightLat As Double
        Public Property WidthLng As Double
        ''' <summary>The top-left corner.</summary>
        Public Property Lat As Double
        Public Property Lng As Double
        Public Sub New(lat As Double, lng As Double, widthLng As Double, heightLat As Double)
            Me.Lat = lat
            Me.Lng = lng
            Me.WidthLng = widthLng
            Me.HeightLat = heightLat
        End Sub
    End Structure

    ''' <summary>The answer of a search by place name (0: nothing found, as here always).</summary>
    Public Enum GeoCoderStatusCode
        G_GEO_UNKNOWN_ADDRESS = 0
        G_GEO_SUCCESS = 200
    End Enum

    Public Enum MouseWheelZoomType
        MousePositionAndCenter
        ViewCenter
    End Enum
End Namespace

Namespace GMap.NET.MapProviders
    Public Class GMapProvider
        Public ReadOnly Property Name As String
        Public Sub New(name As String)
            Me.Name = name
        End Sub
        ''' <summary>The proxy tile requests would go through.</summary>
        Public Shared Property WebProxy As System.Net.IWebProxy
    End Class

    Public Class GMapProviders
        ''' <summary>The providers the library knows by name; none is reached here.</summary>
        Public Shared ReadOnly Property List As New List(Of GMapProvider) From {
            New GMapProvider("OpenStreetMap"), New GMapProvider("BingMap"), New GMapProvider("GoogleMap"),
            New GMapProvider("ArcGIS_World_Street_Map")}
    End Class
End Namespace

Namespace GMap.NET.WindowsForms
    Public Enum MarkerTooltipMode
        OnMouseOver
        Never
    End Enum

    Public MustInherit Class GMapMarker
        Public Property Position As PointLatLng
        Public Property Size As Size
        Public Property Offset As Point
        ''' <summary>
        ''' Tooltip text and mode are only stored and never drawn here, unlike GMap.NET, which shows
        ''' the tooltip when the mode is OnMouseOver and the mouse is over the marker.
        ''' </summary>
        Public Property ToolTipText As String
        Public Property ToolTipMode As MarkerTooltipMode
        ''' <summary>Pixel position on the control, set by the control before it draws the marker.</summary>
        Public Property LocalPosition As Point
        ''' <summary>Whether the mouse is over the marker, set by the control as the mouse moves.</summary>
        Public Property IsMouseOver As Boolean
        Public Sub New(pos As PointLatLng)
            Position = pos
        End Sub
        Public Overridable Sub OnRender(g As Graphics)
        End Sub
    End Class

    Public Class GMapOverlay
        Public ReadOnly Property Markers As New ObservableCollection(Of GMapMarker)
        Public ReadOnly Property Polygons As New ObservableCollection(Of GMapPolygon)
        ''' <summary>
        ''' The id is not kept, unlike GMap.NET, where it becomes the overlay's Id.
        ''' </summary>
        Public Sub New(control As GMapControl, id As String)
            AddHandler Markers.CollectionChanged, Sub() If control IsNot Nothing Then control.Invalidate()
            AddHandler Polygons.CollectionChanged, Sub() If control IsNot Nothing Then control.Invalidate()
        End Sub
    End Class

    ''' <summary>A closed outline of points, drawn with Stroke and filled with Fill.</summary>
    Public Class GMapPolygon
        Public ReadOnly Property Points As List(Of PointLatLng)
        Public ReadOnly Property Name As String
        Public Property Fill As Brush
        Public Property Stroke As Pen = Pens.Black
        Public Sub New(points As List(Of PointLatLng), name As String)
            Me.Points = points
            Me.Name = name
        End Sub
    End Class

    Public Class GMapControl
        Inherits UserControl

        Public Delegate Sub MapZoomChanged()
        Public Delegate Sub MarkerClick(item As GMapMarker, e As MouseEventArgs)
        Public Event OnMapZoomChanged As MapZoomChanged
        Public Event OnMarkerClick As MarkerClick

        Private _Zoom As Double, _Position As PointLatLng
        ''' <summary>
        ''' These settings are only stored and nothing in this control reads them. Unlike GMap.NET,
        ''' the map cannot be dragged or zoomed with the wheel, routes are not drawn, and no
        ''' grayscale, negative or bearing effect is applied.
        ''' </summary>
        Public Property Bearing As Single
        Public Property CanDragMap As Boolean = True
        Public Property GrayScaleMode As Boolean
        Public Property LevelsKeepInMemmory As Integer
        Public Property MarkersEnabled As Boolean = True
        Public Property MaxZoom As Integer = 17
        Public Property MinZoom As Integer = 2
        Public Property MouseWheelZoomType As MouseWheelZoomType
        Public Property NegativeMode As Boolean
        Public Property PolygonsEnabled As Boolean = True
        Public Property RetryLoadTile As Integer
        Public Property RoutesEnabled As Boolean = True
        Public Property ShowTileGridLines As Boolean
        Public Property DragButton As MouseButtons = MouseButtons.Left
        Public Property IgnoreMarkerOnMouseWheel As Boolean
        Public Property MapProvider As MapProviders.GMapProvider
        Public ReadOnly Property Overlays As New ObservableCollection(Of GMapOverlay)

        Public Property Zoom As Double
            Get
                Return _Zoom
            End Get
            Set(value As Double)
                value = Math.Max(MinZoom, Math.Min(MaxZoom, value))
                If value = _Zoom Then Exit Property
                _Zoom = value
                Invalidate()
                RaiseEvent OnMapZoomChanged()
            End Set
        End Property

        Public Property Position As PointLatLng
            Get
                Return _Position
            End Get
            Set(value As PointLatLng)
                _Position = value
                Invalidate()
            End Set
        End Property

        ''' <summary>Degrees shown, from the Web Mercator tile size of 256 pixels at this zoom.</summary>
        Public ReadOnly Property CurrentViewArea As RectLatLng
            Get
                Dim degPerPixel = 360.0 / (256.0 * 2 ^ Zoom)
                ' Only the width and height are set. Lat and Lng stay 0, unlike GMap.NET, where
                ' they give the top-left corner of the view.
                Return New RectLatLng With {.WidthLng = Width * degPerPixel, .HeightLat = Height * degPerPixel * Math.Cos(Position.Lat * Math.PI / 180)}
            End Get
        End Property

        ''' <summary>Finding a place by name needs a geocoding server, which cannot be reached here.</summary>
        Public Function SetCurrentPositionByKeywords(keys As String) As Boolean
            Return False
        End Function

        Public Function SetZoomToFitRect(rect As RectLatLng) As Boolean
            Position = New PointLatLng(rect.Lat - rect.HeightLat / 2, rect.Lng + rect.WidthLng / 2)
            Dim z As Integer = MaxZoom
            Do While z > MinZoom AndAlso (Math.Abs(rect.WidthLng) > Width * 360.0 / (256.0 * 2 ^ z) OrElse Math.Abs(rect.HeightLat) > Height * 360.0 / (256.0 * 2 ^ z) * Math.Cos(Position.Lat * Math.PI / 180))
                z -= 1
            Loop
            Zoom = z
            Return True
        End Function

        Public ReadOnly Property IsMouseOverMarker As Boolean
            Get
                Return Overlays.Any(Function(o) o.Markers.Any(Function(m) m.IsMouseOver))
            End Get
        End Property

        ''' <summary>The latitude and longitude of a pixel of the control (the inverse of the drawing's projection).</summary>
        Public Function FromLocalToLatLng(x As Integer, y As Integer) As PointLatLng
            Dim degPerPixel = 360.0 / (256.0 * 2 ^ Zoom)
            Return New PointLatLng(Position.Lat - (y - Height / 2) * degPerPixel * Math.Cos(Position.Lat * Math.PI / 180), Position.Lng + (x - Width / 2) * degPerPixel)
        End Function

        Protected Overrides Sub OnMouseMove(e As MouseEventArgs)
            For Each o In Overlays
                For Each m In o.Markers
                    m.IsMouseOver = New Rectangle(m.LocalPosition, m.Size).Contains(e.Location)
                Next
            Next
            MyBase.OnMouseMove(e)
        End Sub

        ''' <summary>
        ''' Points are placed by a linear scale about the centre, with latitude stretched by the
        ''' cosine at the centre. GMap.NET uses the Mercator projection instead, so positions far
        ''' from the centre differ from the real control.
        ''' </summary>
        Private Function ToPixel(p As PointLatLng) As Point
            Dim degPerPixel = 360.0 / (256.0 * 2 ^ Zoom)
            Return New Point(CInt(Width / 2 + (p.Lng - Position.Lng) / degPerPixel),
                             CInt(Height / 2 - (p.Lat - Position.Lat) / degPerPixel / Math.Cos(Position.Lat * Math.PI / 180)))
        End Function

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            MyBase.OnPaint(e)
            If PolygonsEnabled Then
                For Each o In Overlays
                    For Each pg In o.Polygons
                        Dim pts = pg.Points.Select(Function(p) ToPixel(p)).ToArray
                        If pts.Length < 2 Then Continue For
                        If pg.Fill IsNot Nothing Then e.Graphics.FillPolygon(pg.Fill, pts)
                        e.Graphics.DrawPolygon(pg.Stroke, pts)
                    Next
                Next
            End If
            If Not MarkersEnabled Then Exit Sub
            For Each o In Overlays
                For Each m In o.Markers
                    Dim pt = ToPixel(m.Position)
                    m.LocalPosition = New Point(pt.X + m.Offset.X, pt.Y + m.Offset.Y)
                    m.OnRender(e.Graphics)
                Next
            Next
        End Sub

        Protected Overrides Sub OnMouseClick(e As MouseEventArgs)
            MyBase.OnMouseClick(e)
            For Each o In Overlays
                For Each m In o.Markers
                    If New Rectangle(m.LocalPosition, m.Size).Contains(e.Location) Then RaiseEvent OnMarkerClick(m, e) : Exit Sub
                Next
            Next
        End Sub
    End Class
End Namespace
