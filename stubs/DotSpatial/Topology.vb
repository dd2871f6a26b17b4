' Stand-in for DotSpatial.Topology (DotSpatial 1.x, outside library, not served): the geometry
' types the program names. Real work: each geometry holds a NetTopologySuite geometry, which does
' the tests (intersects, contains), the intersection, centroid and envelope.
Imports NTS = NetTopologySuite.Geometries

Namespace DotSpatial.Topology
    Public Enum FeatureType
        Unspecified
        Point
        Line
        Polygon
        MultiPoint
    End Enum

    Public Class Coordinate
        Public X As Double
        Public Y As Double
        Public Sub New(x As Double, y As Double)
            Me.X = x
            Me.Y = y
        End Sub
        Public Function Distance(c As Coordinate) As Double
            Return Math.Sqrt((X - c.X) ^ 2 + (Y - c.Y) ^ 2)
        End Function
        Friend Function ToNts() As NTS.Coordinate
            Return New NTS.Coordinate(X, Y)
        End Function
    End Class

    Public Class Envelope
        Public Property MinX As Double
        Public Property MinY As Double
        Public Property MaxX As Double
        Public Property MaxY As Double
        Public ReadOnly Property Width As Double
            Get
                Return MaxX - MinX
            End Get
        End Property
        Public ReadOnly Property Height As Double
            Get
                Return MaxY - MinY
            End Get
        End Property
        Friend Sub New(e As NTS.Envelope)
            MinX = e.MinX : MinY = e.MinY : MaxX = e.MaxX : MaxY = e.MaxY
        End Sub
    End Class

    ''' <summary>A geometry, held as a NetTopologySuite geometry.</summary>
    Public MustInherit Class Geometry
        Friend Shared ReadOnly Factory As New NTS.GeometryFactory()
        Friend G As NTS.Geometry

        Friend Shared Function Wrap(g As NTS.Geometry) As Geometry
            ' A multi-polygon or multi-line result is kept as a single Polygon or LineString here,
            ' and a multi-point or mixed collection as a type outside the public ones, unlike
            ' DotSpatial, which has MultiPolygon, MultiLineString and MultiPoint classes for such
            ' results.
            Select Case True
                Case TypeOf g Is NTS.Point : Return New Point With {.G = g}
                Case TypeOf g Is NTS.IPolygonal : Return New Polygon With {.G = g}
                Case TypeOf g Is NTS.ILineal : Return New LineString With {.G = g}
                Case Else : Return New GeometryOther With {.G = g}
            End Select
        End Function

        Friend Shared Function ToNts(coords As IEnumerable(Of Coordinate)) As NTS.Coordinate()
            Return coords.Select(Function(c) c.ToNts).ToArray
        End Function

        Public ReadOnly Property Coordinates As IList(Of Coordinate)
            Get
                Return G.Coordinates.Select(Function(c) New Coordinate(c.X, c.Y)).ToList
            End Get
        End Property
        Public ReadOnly Property Envelope As Envelope
            Get
                Return New Envelope(G.EnvelopeInternal)
            End Get
        End Property
        Public Function Centroid() As Point
            Return New Point With {.G = G.Centroid}
        End Function
        Public Function Distance(other As Geometry) As Double
            Return G.Distance(other.G)
        End Function
        Public Function Intersects(other As Geometry) As Boolean
            Return G.Intersects(other.G)
        End Function
        Public Function Contains(other As Geometry) As Boolean
            Return G.Contains(other.G)
        End Function
        Public Function Intersection(other As Geometry) As Geometry
            Return Wrap(G.Intersection(other.G))
        End Function
        Public ReadOnly Property Area As Double
            Get
                Return G.Area
            End Get
        End Property
    End Class

    Public Class LineSegment
        Private ReadOnly S As NTS.LineSegment
        Public Sub New(p0 As Coordinate, p1 As Coordinate)
            S = New NTS.LineSegment(p0.ToNts, p1.ToNts)
        End Sub
        ''' <summary>The point where the two segments meet, or Nothing when they do not.</summary>
        Public Function Intersection(other As LineSegment) As Coordinate
            Dim c = S.Intersection(other.S)
            Return If(c Is Nothing, Nothing, New Coordinate(c.X, c.Y))
        End Function
    End Class

    Friend Class GeometryOther
        Inherits Geometry
    End Class

    Public Class Point
        Inherits Geometry
        Friend Sub New()
        End Sub
        Public Sub New(x As Double, y As Double)
            G = Factory.CreatePoint(New NTS.Coordinate(x, y))
        End Sub
        Public Sub New(c As Coordinate)
            Me.New(c.X, c.Y)
        End Sub
        Public ReadOnly Property X As Double
            Get
                Return DirectCast(G, NTS.Point).X
            End Get
        End Property
        Public ReadOnly Property Y As Double
            Get
                Return DirectCast(G, NTS.Point).Y
            End Get
        End Property
    End Class

    Public Class LineString
        Inherits Geometry
        Friend Sub New()
        End Sub
        Public Sub New(coords As IEnumerable(Of Coordinate))
            G = Factory.CreateLineString(ToNts(coords))
        End Sub
        Public Sub New(points As IEnumerable(Of Point))
            G = Factory.CreateLineString(points.Select(Function(p) New NTS.Coordinate(p.X, p.Y)).ToArray)
        End Sub
    End Class

    Public Class Polygon
        Inherits Geometry
        Friend Sub New()
        End Sub
        ''' <summary>A polygon with the given shell; the ring is closed when the last point is not the first.</summary>
        Public Sub New(shell As IEnumerable(Of Coordinate))
            G = Factory.CreatePolygon(ClosedRing(ToNts(shell)))
        End Sub
        Friend Shared Function ClosedRing(c As NTS.Coordinate()) As NTS.Coordinate()
            If c.Length > 0 AndAlso Not c(0).Equals2D(c(c.Length - 1)) Then c = c.Concat({c(0).Copy}).ToArray
            Return c
        End Function
        Public ReadOnly Property ExteriorRing As LineString
            Get
                ' On a multi-polygon, which Wrap also keeps as a Polygon, only the shell of the
                ' first part comes back.
                Dim p = If(TypeOf G Is NTS.Polygon, DirectCast(G, NTS.Polygon), DirectCast(G.GetGeometryN(0), NTS.Polygon))
                Return New LineString With {.G = p.ExteriorRing}
            End Get
        End Property
    End Class
End Namespace
