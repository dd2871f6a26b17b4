Imports VBD4EM
Imports Xunit

<Collection("NCDC")>
Public Class VBD4EMTests

    <Fact>
    Public Sub NCDCStationsParsesTheSitesInTheBox()
        Dim xml = "<sites><site><stationid>1</stationid><name>IN</name><lat>33.5</lat><lon>-84.0</lon></site>" &
                  "<site><stationid>2</stationid><name>OUT</name><lat>31.0</lat><lon>-84.0</lon></site></sites>"
        Using srv As New ClimateDataTests.LocalNcdc(xml)
            ' The box touches Georgia only (SupportFiles\GIS\states.shp), so one state is asked for.
            Dim stations = New D4EMData(-84.5, 33.0, -83.5, 34.0, "tk").NCDCStations()
            Assert.Equal({"1"}, stations.Select(Function(s) s.ID))
            Assert.Equal("IN", stations(0).Name)
            Assert.Equal(-84.0, stations(0).Longitude)
            Assert.StartsWith("/rest/services/sites/coop/stateAbbrev/GA/", srv.Requests.Single)
        End Using
        ' With the server gone, the network fault reaches the caller.
        Assert.Throws(Of Net.WebException)(Function() New D4EMData(-84.5, 33.0, -83.5, 34.0, "tk").NCDCStations())
    End Sub

End Class
