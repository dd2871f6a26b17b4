' Stand-in for the outside library BruTile 0.x (the served BruTile 6.0.0 targets net8.0 and up, so it
' cannot be referenced from net48, and its API differs). Plain: the tile interfaces, the WMS-C request
' and the web tile provider exist for the program to name; no tile server is reached here.
Namespace BruTile
    Public Interface ITileSchema
    End Interface

    Public Interface ITileProvider
    End Interface

    Public Interface ITileSource
        ReadOnly Property Provider As ITileProvider
        ReadOnly Property Schema As ITileSchema
    End Interface
End Namespace

Namespace BruTile.Web
    Public Interface IRequest
    End Interface

    Public Class WmscRequest
        Implements IRequest
        Public Sub New(baseUrl As Uri, schema As ITileSchema, layers As IList(Of String), styles As IList(Of String),
                       customParameters As IDictionary(Of String, String), version As String)
        End Sub
    End Class

    Public Class WebTileProvider
        Implements ITileProvider
        Public Sub New(request As IRequest)
        End Sub
    End Class
End Namespace
