' Stand-in for DotSpatial.Projections (DotSpatial 1.x, outside library, not served). Real work:
' a projection is a ProjNET coordinate system read from ESRI/OGC well-known text, and coordinates
' are transformed between two projections by ProjNET.
Imports ProjNet.CoordinateSystems
Imports ProjNet.CoordinateSystems.Transformations
Imports NTS = NetTopologySuite.Geometries

Namespace DotSpatial.Projections
    Public Interface IReproject
        Property Projection As ProjectionInfo
        ReadOnly Property CanReproject As Boolean
        Sub Reproject(targetProjection As ProjectionInfo)
    End Interface

    Public Class ProjectionInfo
        Friend CS As CoordinateSystem

        ''' <summary>An empty, not yet valid projection.</summary>
        Public Sub New()
        End Sub

        Public ReadOnly Property IsValid As Boolean
            Get
                Return CS IsNot Nothing
            End Get
        End Property

        Public ReadOnly Property IsLatLon As Boolean
            Get
                Return TypeOf CS Is GeographicCoordinateSystem
            End Get
        End Property

        ''' <summary>The linear unit of a projected system, the angular unit of a geographic one.</summary>
        Public ReadOnly Property Unit As IInfo
            Get
                If TypeOf CS Is ProjectedCoordinateSystem Then Return DirectCast(CS, ProjectedCoordinateSystem).LinearUnit
                If TypeOf CS Is GeographicCoordinateSystem Then Return DirectCast(CS, GeographicCoordinateSystem).AngularUnit
                Return New LinearUnit(1, "", "", 0, "", "", "")
            End Get
        End Property

        ''' <summary>The map projection of a projected system (Nothing for a geographic one).</summary>
        Public ReadOnly Property Transform As IInfo
            Get
                Return If(TypeOf CS Is ProjectedCoordinateSystem, DirectCast(CS, ProjectedCoordinateSystem).Projection, Nothing)
            End Get
        End Property

        Public Shared Function FromEsriString(esriString As String) As ProjectionInfo
            Return New ProjectionInfo With {.CS = New CoordinateSystemFactory().CreateFromWkt(esriString)}
        End Function

        Public Function TryParseEsriString(esriString As String) As Boolean
            Try
                CS = New CoordinateSystemFactory().CreateFromWkt(esriString)
                Return True
            Catch
                Return False
            End Try
        End Function

        Public Function ToEsriString() As String
            Return If(CS Is Nothing, "", CS.WKT)
        End Function

        ''' <summary>The projection as PROJ.4 parameters, e.g. "+proj=longlat +a=6378137 +rf=298.257223563 +no_defs".</summary>
        Public Function ToProj4String() As String
            If CS Is Nothing Then Return ""
            Dim geo As GeographicCoordinateSystem = If(TypeOf CS Is ProjectedCoordinateSystem, DirectCast(CS, ProjectedCoordinateSystem).GeographicCoordinateSystem, TryCast(CS, GeographicCoordinateSystem))
            Dim s As New Text.StringBuilder
            If TypeOf CS Is ProjectedCoordinateSystem Then
                Dim proj = DirectCast(CS, ProjectedCoordinateSystem).Projection
                ' In this stub, only the projection names and parameters listed in these two
                ' tables are translated. Any other projection keeps its lowercased WKT class name,
                ' and any other parameter is left out of the string, whereas DotSpatial writes out
                ' the parameters its ProjectionInfo holds.
                Dim names As New Dictionary(Of String, String) From {{"transverse_mercator", "tmerc"}, {"mercator", "merc"}, {"mercator_1sp", "merc"}, {"mercator_2sp", "merc"},
                    {"popular_visualisation_pseudo_mercator", "merc"}, {"lambert_conformal_conic", "lcc"}, {"lambert_conformal_conic_2sp", "lcc"}, {"albers", "aea"}, {"albers_conic_equal_area", "aea"}}
                Dim name = proj.ClassName.ToLowerInvariant.Replace(" ", "_").Replace("-", "_")
                s.Append("+proj=" & If(names.ContainsKey(name), names(name), name))
                Dim keys As New Dictionary(Of String, String) From {{"latitude_of_origin", "lat_0"}, {"central_meridian", "lon_0"}, {"scale_factor", "k"}, {"false_easting", "x_0"},
                    {"false_northing", "y_0"}, {"standard_parallel_1", "lat_1"}, {"standard_parallel_2", "lat_2"}}
                For i = 0 To proj.NumParameters - 1
                    Dim p = proj.GetParameter(i)
                    If keys.ContainsKey(p.Name.ToLowerInvariant) Then s.AppendFormat(Globalization.CultureInfo.InvariantCulture, " +{0}={1}", keys(p.Name.ToLowerInvariant), p.Value)
                Next
            Else
                s.Append("+proj=longlat")
            End If
            If geo IsNot Nothing Then s.AppendFormat(Globalization.CultureInfo.InvariantCulture, " +a={0} +rf={1}", geo.HorizontalDatum.Ellipsoid.SemiMajorAxis, geo.HorizontalDatum.Ellipsoid.InverseFlattening)
            If TypeOf CS Is ProjectedCoordinateSystem Then s.AppendFormat(Globalization.CultureInfo.InvariantCulture, " +to_meter={0}", DirectCast(CS, ProjectedCoordinateSystem).LinearUnit.MetersPerUnit)
            Return s.Append(" +no_defs").ToString
        End Function

        Public Overrides Function Equals(obj As Object) As Boolean
            Dim other = TryCast(obj, ProjectionInfo)
            Return other IsNot Nothing AndAlso ToProj4String() = other.ToProj4String()
        End Function

        Public Overrides Function GetHashCode() As Integer
            Return ToProj4String().GetHashCode
        End Function

        ''' <summary>Transforms the coordinates of a geometry in place from this projection to another.</summary>
        Friend Sub TransformTo(target As ProjectionInfo, g As NTS.Geometry)
            Dim mt = New CoordinateTransformationFactory().CreateFromCoordinateSystems(CS, target.CS).MathTransform
            g.Apply(New TransformFilter With {.Transform = mt})
            g.GeometryChanged()
        End Sub

        Private Class TransformFilter
            Implements NTS.IEntireCoordinateSequenceFilter
            Public Transform As MathTransform
            Public Sub Filter(seq As NTS.CoordinateSequence) Implements NTS.IEntireCoordinateSequenceFilter.Filter
                For i = 0 To seq.Count - 1
                    Dim xy = Transform.Transform(New Double() {seq.GetX(i), seq.GetY(i)})
                    seq.SetX(i, xy(0))
                    seq.SetY(i, xy(1))
                Next
            End Sub
            Public ReadOnly Property Done As Boolean = True Implements NTS.IEntireCoordinateSequenceFilter.Done
            Public ReadOnly Property GeometryChanged As Boolean = True Implements NTS.IEntireCoordinateSequenceFilter.GeometryChanged
        End Class
    End Class

    ''' <summary>The coordinate systems the program picks by name.</summary>
    Public Class KnownCoordinateSystems
        Private Const GeogcsWgs84 = "GEOGCS[""GCS_WGS_1984"",DATUM[""D_WGS_1984"",SPHEROID[""WGS_1984"",6378137,298.257223563]],PRIMEM[""Greenwich"",0],UNIT[""Degree"",0.0174532925199433]]"
        Private Const GeogcsNad83 = "GEOGCS[""GCS_North_American_1983"",DATUM[""D_North_American_1983"",SPHEROID[""GRS_1980"",6378137,298.257222101]],PRIMEM[""Greenwich"",0],UNIT[""Degree"",0.0174532925199433]]"

        Public Class Geographic
            Public Class World
                Public Shared ReadOnly Property WGS1984 As ProjectionInfo
                    Get
                        Return ProjectionInfo.FromEsriString(GeogcsWgs84)
                    End Get
                End Property
            End Class
        End Class

        Public Class Projected
            Public Class World
                Public Shared ReadOnly Property WebMercator As ProjectionInfo
                    Get
                        Return New ProjectionInfo With {.CS = ProjectedCoordinateSystem.WebMercator}
                    End Get
                End Property
            End Class

            Public Class UtmNad1983
                ''' <summary>A NAD 1983 UTM zone by its name, e.g. "NAD1983UTMZone17N".</summary>
                Public Shared Function GetProjection(name As String) As ProjectionInfo
                    Dim m = Text.RegularExpressions.Regex.Match(name, "^NAD1983UTMZone(\d+)N$")
                    If Not m.Success Then Throw New ArgumentException("Unknown projection " & name)
                    Dim zone = CInt(m.Groups(1).Value)
                    Return ProjectionInfo.FromEsriString(String.Format(Globalization.CultureInfo.InvariantCulture,
                        "PROJCS[""NAD_1983_UTM_Zone_{0}N"",{1},PROJECTION[""Transverse_Mercator""],PARAMETER[""False_Easting"",500000],PARAMETER[""False_Northing"",0]," &
                        "PARAMETER[""Central_Meridian"",{2}],PARAMETER[""Scale_Factor"",0.9996],PARAMETER[""Latitude_Of_Origin"",0],UNIT[""Meter"",1]]", zone, GeogcsNad83, zone * 6 - 183))
                End Function
            End Class
        End Class
    End Class
End Namespace
