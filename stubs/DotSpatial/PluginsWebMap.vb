' Stand-in for DotSpatial.Plugins.WebMap (outside library, not served): the unprojected
' (geographic WGS84) tile schema. Plain: it names the schema; no tiles are fetched here.
Namespace DotSpatial.Plugins.WebMap.WMS
    Public Class UnProjected
        Implements BruTile.ITileSchema


    End Class
End Namespace
