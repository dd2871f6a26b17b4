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
    End Structure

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
    End Enum

    Public MustInherit Class GMapMarker
        Public Property Position As PointLatLng
        Public Property Size As Size
        Public Property Offset As Point
        Public Property ToolTipText As String
        Public Property ToolTipMode As MarkerTooltipMode
        ''' <summary>Pixel position on the control, set by the control before it draws the marker.</summary>
        Public Property LocalPosition As Point
        Public Sub New(pos As PointLatLng)
            Position = pos
        End Sub
        Public Overridable Sub OnRender(g As Graphics)
        End Sub
    End Class

    Public Class GMapOverlay
        Public ReadOnly Property Markers As New ObservableCollection(Of GMapMarker)
        Public Sub New(control As GMapControl, id As String)
            AddHandler Markers.CollectionChanged, Sub() If control IsNot Nothing Then control.Invalidate()
        End Sub
    End Class

    Public Class GMapControl
        Inherits UserControl

        Public Delegate Sub MapZoomChanged()
        Public Delegate Sub MarkerClick(item As GMapMarker, e As MouseEventArgs)
        Public Event OnMapZoomChanged As MapZoomChanged
        Public Event OnMarkerClick As MarkerClick

        Private _Zoom As Double, _Position As PointLatLng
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
                Return New RectLatLng With {.WidthLng = Width * degPerPixel, .HeightLat = Height * degPerPixel * Math.Cos(Position.Lat * Math.PI / 180)}
            End Get
        End Property

        ''' <summary>Finding a place by name needs a geocoding server, which cannot be reached here.</summary>
        Public Function SetCurrentPositionByKeywords(keys As String) As Boolean
            Return False
        End Function

        Private Function ToPixel(p As PointLatLng) As Point
            Dim degPerPixel = 360.0 / (256.0 * 2 ^ Zoom)
            Return New Point(CInt(Width / 2 + (p.Lng - Position.Lng) / degPerPixel),
                             CInt(Height / 2 - (p.Lat - Position.Lat) / degPerPixel / Math.Cos(Position.Lat * Math.PI / 180)))
        End Function

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            MyBase.OnPaint(e)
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
