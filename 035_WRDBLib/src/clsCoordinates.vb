''' <summary>
''' Converts between UTM grid coordinates in metres and geographic longitude and latitude in
''' degrees, on one ellipsoid, zone and hemisphere chosen when the object is built. The constructor
''' builds the ellipsoid table, turns the chosen ellipsoid's axes into kilometres and works out the
''' flattening terms, the series coefficients a, b and d, and the false origin. UTMtoLatLon and
''' LatLontoUTM both read these shared fields, so they work in kilometres and convert metres at
''' their edges. Both return a PointF with X as easting or longitude and Y as northing or latitude.
''' </summary>
Public Class clsCoordinates

    Private Ellipsoid As enumEllipsoid
    Private Hemisphere As enumNorthSouth
    Private Zone As Integer

    Public Enum enumEllipsoid
        Airy_1830
        Airy_Modificado_1965
        Bessel_1841
        Clarke_1866
        Clarke_1880
        Fischer_1968
        GRS80
        Hayford_1909
        Helmert_1906
        Hough_1960
        Internacional_1909
        Internacional_1924
        Krasovsky_1940
        Mercury_1960
        Mercury_Modificado_1968
        Nuevo_International_1967
        Sudamericano_1969
        Walbeck_1817
        WGS66
        WGS72
        WGS84
    End Enum

    Public Enum enumNorthSouth
        North = 1
        South = -1
    End Enum

    Public Enum enumEastWest
        East = 1
        West = -1
    End Enum

    ''' <summary>
    ''' Returns the enum names in declaration order, with underscores turned into spaces. The enum
    ''' has no explicit values, so a list index cast back to enumEllipsoid gives the matching
    ''' ellipsoid.
    ''' </summary>
    Public Shared Function Ellipsoids() As List(Of String)
        Dim list As New List(Of String)
        For Each item In [Enum].GetNames(GetType(enumEllipsoid))
            list.Add(item.Replace("_", " "))
        Next
        Return list
    End Function

    Private Class clsEllipsoid
        Friend Name As String
        Friend A As Double
        Friend B As Double
    End Class

    ''' <summary>
    ''' An instance field, so each object fills and then changes its own table of 21 entries.
    ''' </summary>
    Private dictEllipsoid As New Dictionary(Of enumEllipsoid, clsEllipsoid)

    Public Sub New(ByVal Ellipsoid As enumEllipsoid, ByVal Zone As Integer, ByVal Hemisphere As enumNorthSouth)

        With dictEllipsoid
            .Add(enumEllipsoid.Airy_1830, New clsEllipsoid With {.Name = "Airy 1830", .A = 6377563.396, .B = 6356256.91})
            .Add(enumEllipsoid.Airy_Modificado_1965, New clsEllipsoid With {.Name = "Airy Modificado 1965", .A = 6377340.189, .B = 6356034.4479})
            .Add(enumEllipsoid.Bessel_1841, New clsEllipsoid With {.Name = "Bessel 1841", .A = 6377397.155, .B = 6356078.96284})
            .Add(enumEllipsoid.Clarke_1866, New clsEllipsoid With {.Name = "Clarke 1866", .A = 6378206.4, .B = 6356583.8})
            .Add(enumEllipsoid.Clarke_1880, New clsEllipsoid With {.Name = "Clarke 1880", .A = 6378249.145, .B = 6356514.86955})
            .Add(enumEllipsoid.Fischer_1968, New clsEllipsoid With {.Name = "Fischer 1968", .A = 6378150.0, .B = 6356768.33})
            .Add(enumEllipsoid.GRS80, New clsEllipsoid With {.Name = "GRS80", .A = 6378137.0, .B = 6356752.31414})
            .Add(enumEllipsoid.Hayford_1909, New clsEllipsoid With {.Name = "Hayford 1909", .A = 6378388.0, .B = 6356911.94613})
            .Add(enumEllipsoid.Helmert_1906, New clsEllipsoid With {.Name = "Helmert 1906", .A = 6378200.0, .B = 6356818.17})
            .Add(enumEllipsoid.Hough_1960, New clsEllipsoid With {.Name = "Hough 1960", .A = 6378270.0, .B = 6356794.343479})
            .Add(enumEllipsoid.Internacional_1909, New clsEllipsoid With {.Name = "Internacional 1909", .A = 6378388.0, .B = 6356911.94613})
            .Add(enumEllipsoid.Internacional_1924, New clsEllipsoid With {.Name = "Internacional 1924", .A = 6378388.0, .B = 6356911.94613})
            .Add(enumEllipsoid.Krasovsky_1940, New clsEllipsoid With {.Name = "Krasovsky 1940", .A = 6378245.0, .B = 6356863.0188})
            .Add(enumEllipsoid.Mercury_1960, New clsEllipsoid With {.Name = "Mercury 1960", .A = 6378166.0, .B = 6356784.283666})
            .Add(enumEllipsoid.Mercury_Modificado_1968, New clsEllipsoid With {.Name = "Mercury Modificado 1968", .A = 6378150.0, .B = 6356768.337303})
            .Add(enumEllipsoid.Nuevo_International_1967, New clsEllipsoid With {.Name = "Nuevo International 1967", .A = 6378157.5, .B = 6356772.2})
            .Add(enumEllipsoid.Sudamericano_1969, New clsEllipsoid With {.Name = "Sudamericano 1969", .A = 6378160.0, .B = 6356774.72})
            .Add(enumEllipsoid.Walbeck_1817, New clsEllipsoid With {.Name = "Walbeck 1817", .A = 6376896.0, .B = 6355834.8467})
            .Add(enumEllipsoid.WGS66, New clsEllipsoid With {.Name = "WGS66", .A = 6378145.0, .B = 6356759.769356})
            .Add(enumEllipsoid.WGS72, New clsEllipsoid With {.Name = "WGS72", .A = 6378135.0, .B = 6356750.519915})
            .Add(enumEllipsoid.WGS84, New clsEllipsoid With {.Name = "WGS84", .A = 6378137.0, .B = 6356752.314245})
        End With

        Me.Ellipsoid = Ellipsoid
        Me.Zone = Zone
        Me.Hemisphere = Hemisphere

        ' The check runs only after the table is filled and the fields are set, so a bad zone
        ' throws from a partly built object.
        If Zone < 1 Or Zone > 60 Then
            Throw New ArgumentOutOfRangeException("Zone", "Zone must be an integer between 1 and 60")

        End If

        ' The chosen entry's A and B are divided in place, so every later read of .A in this
        ' instance is in kilometres. With WGS84, f = (6378.137 - 6356.752314245) / 6378.137 ≈
        ' 0.0033528, n ≈ 0.0016792, and AA ≈ 6367.449 km.
        With dictEllipsoid(Ellipsoid)
            .A /= 1000.0
            .B /= 1000.0
            f = (.A - .B) / .A
            n = f / (2 - f)
            AA = .A / (1 + n) * (1 + n ^ 2 / 4 + n ^ 4 / 64)
        End With

        ' These are third-order series in n: a drives the forward projection, b drives the
        ' inverse, and d turns the recovered angle Chi into latitude.
        a(1) = 1 / 2 * n - 2 / 3 * n ^ 2 + 5 / 16 * n ^ 3
        a(2) = 13 / 48 * n ^ 2 - 3 / 5 * n ^ 3
        a(3) = 61 / 240 * n ^ 3
        b(1) = 1 / 2 * n - 2 / 3 * n ^ 2 + 37 / 96 * n ^ 3
        b(2) = 1 / 48 * n ^ 2 + 1 / 15 * n ^ 3
        b(3) = 17 / 480 * n ^ 3
        d(1) = 2 * n - 2 / 3 * n ^ 2 - 2 * n ^ 3
        d(2) = 7 / 3 * n ^ 2 - 8 / 5 * n ^ 3
        d(3) = 56 / 15 * n ^ 3

        ' Gives 0 km for North and 10000 km for South. This puts southern northings 10,000,000 m
        ' above the equator-based value.
        N0 = IIf(Hemisphere = enumNorthSouth.North, 0, 10000) 'False Northing
        E0 = 500                 ' False Easting
        k0 = 0.9996              ' Central Meridian Scale Factor
    End Sub
    ''' <summary>
    ''' These values are set once in the constructor and are read by both conversions, all lengths
    ''' in kilometres.
    ''' </summary>
    Dim f, n, AA As Double
    Dim a(3), b(3), d(3) As Double
    Dim N0, E0, k0 As Double

    Public Function UTMtoLatLon(ByVal UTM_E As Double, ByVal UTM_N As Double) As PointF

        ' Metres become kilometres to match AA, E0 and N0.
        UTM_E /= 1000
        UTM_N /= 1000

        With dictEllipsoid(Ellipsoid)
            ' Removing the false origin and the scale factor gives normalised distances. For
            ' example, a northing of 5,000,000 m in the north gives xi = 5000 / 0.9996 / 6367.449
            ' ≈ 0.7855.
            Dim xi As Double = (UTM_N - N0) / k0 / AA
            Dim eta As Double = (UTM_E - E0) / k0 / AA
            Dim xi_, eta_ As Double
            Dim C_ As Double
            Dim D_ As Double

            xi_ = xi : eta_ = eta : C_ = 1 : D_ = 0
            For j = 1 To 3
                xi_ -= b(j) * Math.Sin(2 * j * xi) * Math.Cosh(2 * j * eta)
                eta_ -= b(j) * Math.Cos(2 * j * xi) * Math.Sinh(2 * j * eta)
                C_ -= 2 * j * b(j) * Math.Cos(2 * j * xi) * Math.Cosh(2 * j * eta)
                D_ += 2 * j * b(j) * Math.Sin(2 * j * xi) * Math.Sinh(2 * j * eta)
            Next
            Dim Chi As Double = Math.Asin(Math.Sin(xi_) / Math.Cosh(eta_))
            Dim Lat As Double = Chi
            For j = 1 To 3
                Lat += d(j) * Math.Sin(2 * j * Chi)
            Next
            Lat *= 180 / Math.PI
            ' The central meridian is Zone * 6 - 183, so zone 31 gives 3° and zone 1 gives -177°.
            Dim Lon As Double = (Zone * 6 - 183) + Math.Atan(Math.Sinh(eta_) / Math.Cos(xi_)) * 180 / Math.PI

            Dim k As Double = k0 * AA / .A * Math.Sqrt((1 + ((1 - n) / (1 + n) * Math.Tan(Lat)) ^ 2) * (Math.Cos(xi_) ^ 2 + Math.Sinh(eta_) ^ 2) / (C_ ^ 2 + D_ ^ 2))
            Dim hemi As Double = CInt(Hemisphere)
            Dim Gamma As Double = Math.Atan((D_ + C_ * Math.Tan(xi_) * Math.Tanh(eta_)) / (C_ - D_ * Math.Tan(xi_) * Math.Tanh(eta_)))
            ' PointF stores Singles, so results keep only about seven significant digits. X is
            ' longitude and Y is latitude, both in degrees.
            Return New PointF(Lon, Lat)
        End With
    End Function

    Private Function Atanh(ByVal x As Double) As Double
        ' Reaches infinity at x = ±1, which happens when the latitude is ±90° in LatLontoUTM.
        Return Math.Log((1 + x) / (1 - x)) / 2
    End Function

    Public Function LatLontoUTM(ByVal Lon As Double, ByVal Lat As Double, Optional ByVal EW As enumEastWest = enumEastWest.East) As PointF
        With dictEllipsoid(Ellipsoid)

            ' With West, any longitude is forced negative, so 75 and -75 both become -75.
            If EW = enumEastWest.West Then
                Lon = -Math.Abs(Lon)
            End If
            Dim Lam_0 As Double = Zone * 6 - 183
            ' The series take radians; latitude and longitude are given in degrees.
            Dim Phi As Double = Lat * Math.PI / 180
            Dim Lam As Double = (Lon - Lam_0) * Math.PI / 180
            ' 2 * Sqrt(n) / (1 + n) equals the eccentricity. t1 is the tangent of the conformal
            ' latitude, taken from the geodetic latitude Phi.
            Dim t1 As Double = Math.Sinh(Atanh(Math.Sin(Phi)) - 2 * Math.Sqrt(n) / (1 + n) * Atanh(2 * Math.Sqrt(n) / (1 + n) * Math.Sin(Phi)))
            ' xi_ and eta_ are the spherical transverse Mercator coordinates, which the a series
            ' below corrects to the ellipsoid.
            Dim xi_ As Double = Math.Atan(t1 / Math.Cos(Lam))
            Dim eta_ As Double = Atanh(Math.Sin(Lam) / Math.Sqrt(1 + t1 ^ 2))
            Dim C_ As Double = 1
            Dim D_ As Double = 0
            For j = 1 To 3
                C_ += 2 * j * a(j) * Math.Cos(2 * j * xi_) * Math.Cosh(2 * j * eta_)
                D_ += 2 * j * a(j) * Math.Sin(2 * j * xi_) * Math.Sinh(2 * j * eta_)
            Next
            Dim eta As Double = eta_
            Dim xi As Double = xi_
            For j = 1 To 3
                eta += a(j) * Math.Cos(2 * j * xi_) * Math.Sinh(2 * j * eta_)
                xi += a(j) * Math.Sin(2 * j * xi_) * Math.Cosh(2 * j * eta_)
            Next
            Dim UTM_E As Double = E0 + k0 * AA * eta
            Dim UTM_N As Double = N0 + k0 * AA * xi

            ' Kilometres go back to metres. X is easting and Y is northing.
            Return New PointF(UTM_E * 1000, UTM_N * 1000)

        End With

    End Function

    ''' <summary>
    ''' Converts each degree, minute and second triple with DMStoDeg before calling the decimal
    ''' overload, so out-of-range minutes or seconds throw here.
    ''' </summary>
    Public Function LatLontoUTM(ByVal LonDeg As Integer, ByVal LonMin As Integer, ByVal LonSec As Double, _
                                ByVal LatDeg As Integer, ByVal LatMin As Integer, ByVal LatSec As Double, _
                                Optional ByVal EW As enumEastWest = enumEastWest.East)
        Return LatLontoUTM(DMStoDeg(LonDeg, LonMin, LonSec), DMStoDeg(LatDeg, LatMin, LatSec), EW)
    End Function

    ''' <summary>
    ''' Minutes and seconds may equal 60. The sign comes from D alone, so -12°30'36" gives -12.51.
    ''' With D = 0 the result is positive, so 0°30'0" gives 0.5.
    ''' </summary>
    Private Function DMStoDeg(ByVal D As Integer, ByVal M As Integer, ByVal S As Double) As Double
        If M < 0 Or M > 60 Or S < 0 Or S > 60 Then Throw New ArgumentOutOfRangeException
        Return (Math.Abs(D) + M / 60 + S / 3600) * If(D < 0, -1, 1)
    End Function

End Class
