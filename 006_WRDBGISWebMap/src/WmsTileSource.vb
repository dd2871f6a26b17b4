' Builds a BruTile tile source from a WMS server description: Create sends a WMS-C request for one
' layer through a web tile provider and pairs that provider with an unprojected schema.
Imports System.Collections.Generic
Imports BruTile
Imports BruTile.Web

Public Class WmsServerInfo
    Public Property OnlineResource As String
    Public Property Version As String
    Public Property Layer As String
End Class

Public Class WmsTileSource
    Implements ITileSource

    Private _provider As ITileProvider
    Private _schema As ITileSchema

    Public Sub New(ByVal provider As ITileProvider, ByVal schema As ITileSchema)
        _provider = provider
        _schema = schema
    End Sub

    Public ReadOnly Property Provider As ITileProvider Implements ITileSource.Provider
        Get
            Return _provider
        End Get
    End Property

    Public ReadOnly Property Schema As ITileSchema Implements ITileSource.Schema
        Get
            Return _schema
        End Get
    End Property

    Public Shared Function Create(ByVal serverInfo As WmsServerInfo) As WmsTileSource
        Dim baseAddress As String = serverInfo.OnlineResource
        Dim layers As List(Of String) = New List(Of String)(New String() {serverInfo.Layer})

        ' One UnProjected instance serves as both the request's schema and the source's Schema, so
        ' tile indexes the provider resolves match what consumers see.
        Dim unp As UnProjected = New UnProjected()

        ' New Uri throws if OnlineResource is Nothing or not a valid URI; the style list and extra
        ' parameters are passed empty.
        Dim req As WmscRequest = New WmscRequest(New Uri(baseAddress), unp,
                layers, New List(Of String), New Dictionary(Of String, String), serverInfo.Version)
        Dim aTileProvider = New WebTileProvider(req)

        Dim source As WmsTileSource = New WmsTileSource(aTileProvider, unp)
        Return source
    End Function
End Class
