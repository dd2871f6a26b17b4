Imports DotSpatial.Controls
Imports DotSpatial.Data
Imports DotSpatial.Projections

''' <summary>
''' The map's web basemap: the service providers it offers, the one chosen and the opacity of its
''' layer. Choosing a provider puts the map into Web Mercator and sets a basemap image layer at the
''' bottom of the map's layers; "None" takes that layer away again.
''' </summary>
Public Class clsWebMap
    ''' <summary>Raised with the text to show while the basemap works; Nothing ends the display.</summary>
    Public Event Progress(Text As String)

    Private ReadOnly Map As Map
    Private BasemapLayer As MapImageLayer
    Private _ServiceProviderName As String = "None"
    Private _Opacity As Single = 100

    Public Sub New(map As Map)
        Me.Map = map
    End Sub

    ''' <summary>The names of the basemap services, "None" first.</summary>
    Public Function GetDefaultServiceProviders() As List(Of String)
        Return New List(Of String) From {"None", "OpenStreetMap", "Google Map", "Google Satellite", "Bing Roads", "Bing Aerial", "Bing Hybrid"}
    End Function

    ''' <summary>Opacity of the basemap layer in percent (100 is fully opaque).</summary>
    Public Property Opacity As Single
        Get
            Return _Opacity
        End Get
        Set(value As Single)
            _Opacity = value
            If BasemapLayer IsNot Nothing Then BasemapLayer.Opacity = value / 100
        End Set
    End Property

    Public Property ServiceProviderName As String
        Get
            Return _ServiceProviderName
        End Get
        Set(value As String)
            _ServiceProviderName = value
            If BasemapLayer IsNot Nothing Then
                Map.Layers.Remove(BasemapLayer)
                BasemapLayer = Nothing
            End If
            If value <> "None" Then
                Map.MapFrame.Projection = KnownCoordinateSystems.Projected.World.WebMercator
                BasemapLayer = New MapImageLayer With {.LegendText = value, .Opacity = _Opacity / 100}
                Map.Layers.Insert(0, BasemapLayer)
            End If
            Refresh()
        End Set
    End Property

    ''' <summary>
    ''' Fits the basemap layer to the map's view. The tiles come from the provider's web server;
    ''' none is reached here, so the layer stays blank.
    ''' </summary>
    Public Sub Refresh()
        If BasemapLayer Is Nothing Then Exit Sub
        RaiseEvent Progress("Loading " & _ServiceProviderName & " basemap...")
        BasemapLayer.Extent = Map.ViewExtents
        RaiseEvent Progress(Nothing)
    End Sub
End Class
