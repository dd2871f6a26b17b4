Imports System.IO
Imports System.Xml
Imports VBTools
Imports Xunit

Public Class VBToolsTests

    <Fact>
    Public Sub BeachSettingsAreWrittenAndReadBack()
        Dim doc As New XmlDocument
        ' beach_orientation and longitude_dd are empty elements, so the site location has a
        ' latitude but no longitude.
        doc.LoadXml("<site><project_name>Lake Erie</project_name><beach_orientation /><site_location><latitude_dd>41.49</latitude_dd><longitude_dd /></site_location>" &
                    "<beach_location><marker1_dd_lat /><marker1_dd_lon /></beach_location></site>")
        Dim nav = doc.CreateNavigator()
        Assert.Equal("Lake Erie", XmlUtils.getProjectname(nav))
        ' With its longitude empty, the site location reads as Nothing.
        Assert.Null(XmlUtils.getSitelocation(nav))
        Assert.True(Double.IsNaN(XmlUtils.getBeachorientation(nav)))

        ' The setters fill the existing empty elements through the navigator.
        XmlUtils.setBeachorientation(nav, 45.5)
        XmlUtils.setMarker1(nav, New PointGeo With {.Latitude = 41.5, .Longitude = -81.7})
        Dim doc2 As New XmlDocument
        ' The document is reloaded from its text, so the values below are read from serialized
        ' XML.
        doc2.LoadXml(doc.OuterXml)
        Dim nav2 = doc2.CreateNavigator()
        Assert.Equal(45.5, XmlUtils.getBeachorientation(nav2))
        Assert.Equal(-81.7, XmlUtils.getMarker1(nav2).Longitude)

        ' A NaN part clears both coordinates, so the point reads back as missing.
        XmlUtils.setMarker1(nav2, New PointGeo With {.Latitude = Double.NaN, .Longitude = 1})
        Assert.Null(XmlUtils.getMarker1(nav2))
    End Sub

    <Fact>
    Public Sub DataTableFileKeepsItsSchema()
        Dim dt As New DataTable("obs")
        dt.Columns.Add("ecoli", GetType(Double))
        dt.Rows.Add(235.0)
        ' The GUID folder does not exist yet, so writeXmlFile must create it for the write to
        ' succeed.
        Dim fn = Path.Combine(Path.GetTempPath, Guid.NewGuid.ToString, "obs.xml")
        XmlUtils.writeXmlFile(dt, fn)
        Dim back = XmlUtils.readXmlFileDT(fn)
        ' The Double column type comes back from the file, not a string column inferred from its
        ' text.
        Assert.Equal(GetType(Double), back.Columns("ecoli").DataType)
        Assert.Equal(235.0, back.Rows(0)(0))
    End Sub

End Class
