Imports DotSpatial.Data
Imports DotSpatial.Topology

Partial Public Class clsGrid

    ''' <summary>
    ''' The clipping layer's polygons, held in memory for the loops that test grid cells against
    ''' them. With SimplifyClipping, each outline keeps only vertices at least Tolerance (in map
    ''' units) from the last one kept.
    ''' </summary>
    Private Function SimplifiedClip() As List(Of Polygon)
        Dim Result As New List(Of Polygon)
        For Each f As IFeature In lyrClip.DataSet.Features
            Dim Coords As New List(Of Coordinate)
            For Each c As Coordinate In f.Coordinates
                If Not SimplifyClipping OrElse Coords.Count = 0 OrElse c.Distance(Coords.Last) >= Tolerance Then Coords.Add(c)
            Next
            If Coords.Count < 3 Then Continue For
            If Coords.First.X <> Coords.Last.X OrElse Coords.First.Y <> Coords.Last.Y Then Coords.Add(Coords.First)
            Result.Add(New Polygon(Coords))
        Next
        Return Result
    End Function

End Class
