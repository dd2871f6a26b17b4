Imports WRDB.Lib
Imports Xunit

''' <summary>The main program's library (035): jobs that run without a window.</summary>
Public Class WRDBLibTests

    ''' <summary>The support form's lat-long conversion: to UTM and back lands on the same place.</summary>
    <Fact>
    Public Sub ConvertsLatLongToUtmAndBack()
        Dim c As New clsCoordinates(clsCoordinates.enumEllipsoid.WGS84, 16, clsCoordinates.enumNorthSouth.North)
        Dim utm As PointF = c.LatLontoUTM(-84.39, 33.75)
        Assert.InRange(utm.X, 740000, 743000)
        Assert.InRange(utm.Y, 3737000, 3739500)
        Dim ll As PointF = c.UTMtoLatLon(utm.X, utm.Y)
        Assert.Equal(-84.39, ll.X, 3)
        Assert.Equal(33.75, ll.Y, 3)
        ' West longitudes may be given as positive numbers.
        Assert.Equal(utm, c.LatLontoUTM(84.39, 33.75, clsCoordinates.enumEastWest.West))
    End Sub

End Class
