Imports System.IO
Imports System.Reflection
Imports System.Runtime.InteropServices
Imports System.Threading
Imports System.Windows.Forms
Imports DotSpatial.Controls
Imports DotSpatial.Data
Imports DotSpatial.Projections
Imports DotSpatial.Symbology
Imports WRDB.DBProviders
Imports WRDB.GIS
Imports WRDB.Project
Imports Xunit

''' <summary>
''' The GIS window (031) over point shapefiles the tests write, and over a small PostgreSQL
''' project (database wrdb031) with stations and results.
''' </summary>
<Collection("GIS")>
Public Class GISTests

    ''' <summary>
    ''' A new folder per run, created when the class is first used, holding every shapefile and
    ''' database the tests write.
    ''' </summary>
    Private Shared ReadOnly Dir As String = Directory.CreateDirectory(Path.Combine(Path.GetTempPath, "GISTests_" & Guid.NewGuid.ToString("N"))).FullName

#Region "Helpers"

    ''' <summary>A field, property or method (by name) of the form's own, non-public members.</summary>
    Friend Shared Function Get_(o As Object, Name As String) As Object
        ' A Type as the first argument reaches a static member; any other object reaches its own
        ' members.
        Dim t As Type = If(TypeOf o Is Type, CType(o, Type), o.GetType)
        ' Fields are tried first, static or instance, public or not; properties only if no field
        ' matches.
        Dim f = t.GetField(Name, BindingFlags.Instance Or BindingFlags.Static Or BindingFlags.NonPublic Or BindingFlags.Public)
        If f IsNot Nothing Then Return f.GetValue(If(TypeOf o Is Type, Nothing, o))
        Return t.GetProperty(Name, BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public).GetValue(o)
    End Function

    Friend Shared Function Call_(o As Object, Name As String, ParamArray Args() As Object) As Object
        Dim t As Type = If(TypeOf o Is Type, CType(o, Type), o.GetType)
        ' Takes the first method with that name and parameter count, so Args must match the count
        ' of the wanted overload.
        Dim m = t.GetMethods(BindingFlags.Instance Or BindingFlags.Static Or BindingFlags.NonPublic Or BindingFlags.Public).
                  First(Function(x) x.Name = Name AndAlso x.GetParameters.Length = Args.Length)
        ' A static method is invoked with no target.
        Return m.Invoke(If(TypeOf o Is Type, Nothing, o), Args)
    End Function

    ''' <summary>Writes a WGS 1984 point shapefile with the fields Station_ID and Value.</summary>
    Private Shared Function WritePoints(Name As String, ParamArray Points()() As Object) As String
        Dim fs As New FeatureSet(DotSpatial.Topology.FeatureType.Point)
        fs.DataTable.Columns.Add("Station_ID", GetType(String))
        fs.DataTable.Columns.Add("Value", GetType(Double))
        ' Each point is {Station_ID, X (longitude), Y (latitude), Value}.
        For Each p In Points
            Dim f As IFeature = fs.AddFeature(New DotSpatial.Topology.Point(CDbl(p(1)), CDbl(p(2))))
            f.DataRow("Station_ID") = p(0)
            f.DataRow("Value") = p(3)
        Next
        fs.Projection = KnownCoordinateSystems.Geographic.World.WGS1984
        Dim FileName As String = Path.Combine(Dir, Name & ".shp")
        ' True lets SaveAs overwrite a file of the same name.
        fs.SaveAs(FileName, True)
        Return FileName
    End Function

    Private Shared Function Rectangle(Name As String, MinX As Double, MinY As Double, MaxX As Double, MaxY As Double) As String
        Dim fs As New FeatureSet(DotSpatial.Topology.FeatureType.Polygon)
        ' The ring goes round the four corners and repeats the first one to close it.
        fs.AddFeature(New DotSpatial.Topology.Polygon({New DotSpatial.Topology.Coordinate(MinX, MinY), New DotSpatial.Topology.Coordinate(MinX, MaxY),
                                                      New DotSpatial.Topology.Coordinate(MaxX, MaxY), New DotSpatial.Topology.Coordinate(MaxX, MinY), New DotSpatial.Topology.Coordinate(MinX, MinY)}))
        fs.Projection = KnownCoordinateSystems.Geographic.World.WGS1984
        Dim FileName As String = Path.Combine(Dir, Name & ".shp")
        fs.SaveAs(FileName, True)
        Return FileName
    End Function

    ''' <summary>Shows the form and waits until its Shown handler has finished (it enables the form).</summary>
    Private Shared Sub ShowAndWait(frm As frmGIS)
        frm.Show()
        Dim sw = Stopwatch.StartNew
        ' Pumps messages so the Shown handler can run, for up to 45 seconds, until the form is
        ' enabled.
        Do
            Application.DoEvents()
        Loop Until frm.Enabled OrElse sw.Elapsed.TotalSeconds > 45
        Assert.True(frm.Enabled)
    End Sub

    ''' <summary>
    ''' The project: stations S1 (-84, 33) and S2 (-83, 34), and DO results over two years in the
    ''' temporary data table, selected by this user.
    ''' </summary>
    Private Shared ReadOnly Project As New Lazy(Of clsProject)(
        Function()
            Dim Host As String = If(Environment.GetEnvironmentVariable("WRDB_PGHOST"), "127.0.0.1")
            ' The database is dropped from the postgres maintenance database, so each run starts
            ' with an empty wrdb031 and CreateDatabase needs no guard.
            clsDB.GetDataProvider(clsDB.enumDBType.PostgreSQL, Host, "postgres", "postgres", "postgres").ExecuteNonQuery("DROP DATABASE IF EXISTS wrdb031")
            Dim db As clsDB = clsDB.GetDataProvider(clsDB.enumDBType.PostgreSQL, Host, "wrdb031", "postgres", "postgres")
            db.CreateDatabase("wrdb031")
            Return NewProject(db, "Test031")
        End Function)

    ''' <summary>The same project in a SQLite file.</summary>
    Private Shared ReadOnly SQLiteProject As New Lazy(Of clsProject)(
        Function()
            Dim fn As String = Path.Combine(Dir, "wrdb031.db")
            Dim db As clsDB = clsDB.GetDataProvider(clsDB.enumDBType.SQLite, fn)
            db.CreateDatabase(fn)
            Return NewProject(db, "Test031S")
        End Function)

    Private Shared Function NewProject(db As clsDB, Name As String) As clsProject
        ' Application settings are kept in the test folder.
        clsApplicationSettings.SetTempAppDataPath(Path.Combine(Dir, "AppData"))
        Dim p As New clsProject(Name, True)
        p.CreateTempProject(db)
        ' The tables are recreated, so the rows inserted below are the only ones.
        For Each t In {clsProject.enumTableTypes.Temporary, clsProject.enumTableTypes.Stations, clsProject.enumTableTypes.PCodes}
            If p.TableExists(t) Then p.DeleteTable(p.TableName(t))
            Assert.True(p.CreateTable(t))
        Next
        db.ExecuteNonQuery("INSERT INTO Stations (Station_ID, Station_Type, Latitude, Longitude) VALUES ('S1','Lake',33,-84), ('S2','River',34,-83)")
        db.ExecuteNonQuery("INSERT INTO PCodes (PCode, Anal_Name) VALUES ('DO','Dissolved oxygen')")
        ' Matches the Selected_By value of the inserted rows, so the GIS window counts them as
        ' this user's selection.
        clsApplicationSettings.UserName = "GIS"
        Dim n As Integer = 0
        ' S1 has 4 and 8 in 2020 and 10 in 2021; S2 has 2 in 2020 and 6 in 2021.
        For Each r In {("S1", "2020-06-01", 4.0), ("S1", "2020-07-01", 8.0), ("S1", "2021-06-01", 10.0), ("S2", "2020-06-01", 2.0), ("S2", "2021-06-01", 6.0)}
            n += 1
            ' RecID numbers the rows 1 to 5, and the dates are passed as text.
            db.ExecuteNonQuery(String.Format("INSERT INTO {0} (RecID, Station_ID, Date_Time, PCode, Result, Selected_By) VALUES ({1},'{2}','{3}','DO',{4},'GIS')", clsProject.TempData, n, r.Item1, r.Item2, r.Item3))
        Next
        Return p
    End Function

#End Region

    <Fact>
    Public Sub AddsShapefileLayerShowsItsAttributesAndRefusesOtherFiles()
        Using frm As New frmGIS()
            Dim Map As Map = Get_(frm, "GISMap")
            Dim FileName As String = WritePoints("points", {"A", -84.0, 33.0, 1.5}, {"B", -83.0, 34.0, 2.5})
            ' The layer name comes from the file name without its extension.
            Assert.True(Call_(frm, "AddLayer", FileName, Nothing, True))
            Dim lyr As FeatureLayer = Map.Layers(0)
            Assert.Equal("points", lyr.LegendText)
            Assert.Equal({"A", "B"}, lyr.DataSet.DataTable.Rows.Cast(Of DataRow).Select(Function(r) r("Station_ID")))
            Using tbl As New frmTable(lyr.LegendText, lyr.DataSet.DataTable)
                tbl.Show()
                ' Row 1 is station B, with the value 2.5.
                Assert.Equal(2.5, CDbl(CType(Get_(tbl, "dgTable"), DataGridView).Rows(1).Cells("Value").Value))
            End Using

            ' A file that is no shapefile is refused and leaves the map as it was.
            Dim Bad As String = Path.Combine(Dir, "notes.shp")
            File.WriteAllText(Bad, "not a shapefile")
            ' The map still has only the first layer.
            Assert.False(Call_(frm, "AddLayer", Bad, Nothing, True))
            Assert.Equal(1, Map.Layers.Count)

            ' Removes the only layer through the menu's handler.
            Call_(frm, "mnuLayerRemove_Click", Nothing, EventArgs.Empty)
            Assert.Equal(0, Map.Layers.Count)
        End Using
    End Sub

    <Fact>
    Public Sub StationValuesFollowTheStatisticAndAggregation()
        OnUIThread(AddressOf StationValues)
    End Sub

    Private Sub StationValues()
        Using frm As New frmGIS(Project.Value, "", clsProject.TempData, frmGIS.enumMode.ViewData, New List(Of String), "", clsProject.enumGisOutputOption.None)
            ShowAndWait(frm)
            Dim Stations As MapPointLayer = Get_(frm, "WRDBStationsLayer")
            ' Looks up a station's row in the layer's attribute table and returns the named field.
            Dim Value = Function(id As String, fld As String) Stations.DataSet.DataTable.Select(String.Format("Station_ID='{0}'", id))(0)(fld)

            ' Period of record, mean of each station's results
            Assert.Equal(22 / 3, CDbl(Value("S1", "AvgResult")), 6)
            Assert.Equal(4.0, CDbl(Value("S2", "AvgResult")))
            Dim cboStatistic As ComboBox = Get_(frm, "cboStatistic")
            cboStatistic.SelectedIndex = 2 ' Maximum
            ' The field is recomputed at once when the statistic changes.
            Assert.Equal(10.0, CDbl(Value("S1", "MaxResult")))

            ' The map colours the stations by the chosen statistic over the range of values.
            Dim Scheme As PointScheme = Stations.Symbology
            ' The lowest class starts at 2, the smallest result in the table, not at the smaller
            ' station maximum (6).
            Assert.Contains(Scheme.GetCategories, Function(c) c.FilterExpression.StartsWith("[MaxResult] >= 2 "))

            ' Annual aggregation: one step a year, each showing that year's values.
            Dim cboAggregation As ComboBox = Get_(frm, "cboAggregation")
            cboAggregation.SelectedIndex = 6
            Dim trk As TrackBar = Get_(frm, "trkAnim")
            ' Two years, 2020 and 2021, give steps 0 and 1.
            Assert.Equal(1, trk.Maximum)
            trk.Value = 0
            ' 2020: S1's maximum of 4 and 8 is 8.
            Assert.Equal(8.0, CDbl(Value("S1", "MaxResult")))
            trk.Value = 1
            ' 2021: S1 has only 10, and S2 only 6.
            Assert.Equal(10.0, CDbl(Value("S1", "MaxResult")))
            Assert.Equal(6.0, CDbl(Value("S2", "MaxResult")))
            frm.Close()
        End Using
    End Sub

    ''' <summary>On a SQLite project too, the growing season (15 March to 15 November) steps through each year's values.</summary>
    <Fact>
    Public Sub GrowingSeasonOnASQLiteProject()
        ' On other architectures the test returns without checking anything.
        If RuntimeInformation.ProcessArchitecture <> Architecture.X64 Then Return
        OnUIThread(AddressOf GrowingSeason)
    End Sub

    Private Sub GrowingSeason()
        Using frm As New frmGIS(SQLiteProject.Value, "", clsProject.TempData, frmGIS.enumMode.ViewData, New List(Of String), "", clsProject.enumGisOutputOption.None)
            ShowAndWait(frm)
            Dim Stations As MapPointLayer = Get_(frm, "WRDBStationsLayer")
            CType(Get_(frm, "cboAggregation"), ComboBox).SelectedIndex = 5
            Dim trk As TrackBar = Get_(frm, "trkAnim")
            ' The two seasons, 2020 and 2021, give steps 0 and 1.
            Assert.Equal(1, trk.Maximum)
            trk.Value = 0
            ' The 2020 season holds S1's 4 (1 June) and 8 (1 July), with a mean of 6.
            Assert.Equal(6.0, CDbl(Stations.DataSet.DataTable.Select("Station_ID='S1'")(0)("AvgResult")))
            frm.Close()
        End Using
    End Sub

    <Fact>
    Public Sub ColourSchemeSpansTheValuesAndGreysOutOfRange()
        ' The first colour is kept for values outside the range; the rest run from minimum to
        ' maximum.
        Dim Colors() As Color = {Color.LightGray, Color.Green, Color.Yellow, Color.Red, Color.White}
        Dim Gradient = Function(v As Single, mn As Double, mx As Double) CType(Call_(GetType(frmGIS), "GradientColor", v, Colors, False, mn, mx), Color)
        ' Compared by ARGB, because Color equality also compares the colour's name, not only its
        ' value.
        Assert.Equal(Color.Green.ToArgb, Gradient(0, 0, 1).ToArgb)
        Assert.Equal(Color.White.ToArgb, Gradient(1, 0, 1).ToArgb)
        ' 0.5 lies above the 0–0.4 range, so the first colour is returned; direct equality shows
        ' it is the named colour itself.
        Assert.Equal(Color.LightGray, Gradient(0.5, 0, 0.4))

        Using frm As New frmGIS()
            Dim fi As FieldInfo = GetType(frmGIS).GetField("AnimationInfo", BindingFlags.Instance Or BindingFlags.NonPublic)
            ' AnimationInfo is a structure, so GetValue returns a boxed copy; the fields are set
            ' on that box and the box is written back to the form.
            Dim Info As ValueType = CType(fi.GetValue(frm), ValueType)
            ' Values 0 to 10 in 5 categories, each 2 wide.
            For Each kv In {("Colors", CObj(Colors)), ("MinValue", 0.0), ("MaxValue", 10.0), ("NumCategories", 5)}
                Info.GetType.GetField(kv.Item1).SetValue(Info, kv.Item2)
            Next
            fi.SetValue(frm, Info)
            Dim Scheme As PointScheme = Call_(frm, "StationsScheme", "AvgResult")
            Dim Cats = Scheme.GetCategories
            ' Five ranges plus one category for stations with no value.
            Assert.Equal(6, Cats.Count)
            Assert.Equal("0.00-2.00", Cats(0).LegendText)
            Assert.Equal("8.00-10.00", Cats(4).LegendText)
            ' The first range takes Green, the second colour, because LightGray is kept for
            ' out-of-range values.
            Assert.Equal(Color.Green.ToArgb, CType(Cats(0).Symbolizer, PointSymbolizer).GetFillColor.ToArgb)
            Assert.Equal("[AvgResult] IS NULL", Cats(5).FilterExpression)
        End Using
    End Sub

    <Fact>
    Public Sub GridCellsTakeTheNearestStationValuesAndClipKeepsCellsInside()
        Using frm As New frmGIS()
            Dim Map As Map = Get_(frm, "GISMap")
            ' The corners of a 10 × 10 square carry 10, 20, 30 and 40, anticlockwise from the
            ' origin.
            Dim Points As String = WritePoints("gridpts", {"A", 0.0, 0.0, 10.0}, {"B", 10.0, 0.0, 20.0}, {"C", 10.0, 10.0, 30.0}, {"D", 0.0, 10.0, 40.0})
            Assert.True(Call_(frm, "AddLayer", Points, Nothing, True))
            Dim Grid As New clsGrid(Map.Layers(0), "Value", Path.Combine(Dir, "grid.shp"), clsGrid.enumCellSizeOption.NumCells, 4, clsGrid.enumInterpMethod.IDW,
                                    1, 0, 1, False, 0.001, 1000, 5, Nothing, False)
            Dim lyrGrid As FeatureLayer = Grid.CreateGrid()
            Grid.ComputeWeights(False)
            Grid.UpdateGrid("Value")
            ' 25 cells, five columns by five rows of 2.5 units, the cell size the checks below
            ' divide by.
            Assert.Equal(25, lyrGrid.DataSet.Features.Count)
            ' With one neighbour each cell takes the value of the station nearest its centre.
            For Each f As IFeature In lyrGrid.DataSet.Features
                Dim c = f.Centroid
                ' Cell centres lie at 1.25, 3.75, 6.25…; for example, the cell centred at (3.75,
                ' 6.25) is nearest D and takes 40.
                Dim Expected As Double = If(c.X < 5, If(c.Y < 5, 10, 40), If(c.Y < 5, 20, 30))
                Assert.Equal(Expected, CDbl(f.DataRow("Result")))
            Next

            ' Iterative smoothing between stations of 10 along the bottom and 30 along the top
            ' rises from row to row in every column, with 20 in the middle row.
            Assert.True(Call_(frm, "AddLayer", WritePoints("smoothpts", {"A", 0.0, 0.0, 10.0}, {"B", 10.0, 0.0, 10.0}, {"C", 10.0, 10.0, 30.0}, {"D", 0.0, 10.0, 30.0}), Nothing, True))
            Dim Smooth As New clsGrid(Map.Layers.Cast(Of ILayer).First(Function(l) l.LegendText = "smoothpts"), "Value", Path.Combine(Dir, "smooth.shp"), clsGrid.enumCellSizeOption.NumCells, 4,
                                      clsGrid.enumInterpMethod.Spatial, 1, 0, 1, False, 0.00001, 10000, 5, Nothing, False)
            Dim lyrSmooth As FeatureLayer = Smooth.CreateGrid()
            Smooth.InterpolateGrid()
            ' Each cell's column and row come from its centre divided by 2.5; a centre at 6.25
            ' falls in column 2.
            Dim Cells = lyrSmooth.DataSet.Features.Select(Function(f) (Col:=CInt(Math.Floor(f.Centroid.X / 2.5)), Row:=CInt(Math.Floor(f.Centroid.Y / 2.5)), Value:=CDbl(f.DataRow("Result")))).ToList
            For Col As Integer = 0 To 4
                Dim Column = Cells.Where(Function(c) c.Col = Col).OrderBy(Function(c) c.Row).Select(Function(c) c.Value).ToList
                Assert.Equal(5, Column.Count)
                ' Values must rise strictly from row 0 to row 4.
                Assert.All(Enumerable.Range(1, 4), Sub(r) Assert.True(Column(r) > Column(r - 1), String.Join(" ", Column)))
                ' The middle row must be 20 when rounded to two decimals.
                Assert.Equal(20.0, Column(2), 2)
            Next

            ' Clipping by a polygon over the lower half keeps only the cells wholly inside it.
            Assert.True(Call_(frm, "AddLayer", Rectangle("clip", -1, -1, 13, 5.5), Nothing, True))
            Dim lyrClip As PolygonLayer = Map.Layers.Cast(Of ILayer).First(Function(l) l.LegendText = "clip")
            Call_(GetType(clsGrid), "ClipWithPolygon", lyrGrid, lyrClip)
            Assert.Equal(10, lyrGrid.DataSet.Features.Count)
            Assert.All(lyrGrid.DataSet.Features, Sub(f) Assert.True(f.Envelope.MaxY <= 5.5))
        End Using
    End Sub

    <Fact>
    Public Sub SavedMapReopensWithItsLayersAndColours()
        OnUIThread(AddressOf SavedMap)
    End Sub

    Private Sub SavedMap()
        Using frm As New frmGIS()
            ShowAndWait(frm)
            Dim Map As Map = Get_(frm, "GISMap")
            Assert.True(Call_(frm, "AddLayer", Rectangle("area", 0, 0, 1, 1), Nothing, True))
            Dim Custom As Color = Color.FromArgb(255, 10, 120, 200)
            ' A fill colour other than the default shows that the colour is saved and restored.
            CType(CType(Map.Layers(0), PolygonLayer).Symbolizer, PolygonSymbolizer).SetFillColor(Custom)
            Dim FileName As String = Path.Combine(Dir, "map.gis")
            Assert.True(Call_(frm, "SaveSettings", FileName, False))
            ' The layer is removed before loading, so the layer checked below can only have come
            ' from the saved file.
            Call_(frm, "mnuLayerRemove_Click", Nothing, EventArgs.Empty)
            Call_(frm, "LoadSettings", FileName, False)
            Dim lyr As PolygonLayer = Map.Layers(0)
            Assert.Equal("area", lyr.LegendText)
            Assert.Equal(Custom.ToArgb, CType(lyr.Symbolizer, PolygonSymbolizer).GetFillColor.ToArgb)
        End Using
    End Sub

    <Fact>
    Public Sub ClosingAnOlderMapLeavesTheNewerOneInCharge()
        OnUIThread(AddressOf TwoMaps)
    End Sub

    Private Sub TwoMaps()
        Using Older As New frmGIS(), Newer As New frmGIS()
            ShowAndWait(Older)
            ShowAndWait(Newer)
            Older.Close()
            ' The map's dialogs (colour scheme, grid, raster) reach their window through GISForm.
            Assert.Same(Newer, Get_(GetType(frmGIS).Assembly.GetType("WRDB.GIS.modGIS"), "GISForm"))
            Newer.Close()
        End Using
    End Sub

    <Fact>
    Public Sub CustomizedToolbarKeepsButtonsInTheOverflow()
        OnUIThread(AddressOf CustomizedToolbar)
    End Sub

    Private Sub CustomizedToolbar()
        Using frm As New frmGIS()
            ShowAndWait(frm)
            ' At 500 pixels wide, the last item of the toolbar no longer fits and moves to the
            ' overflow.
            frm.Width = 500
            Application.DoEvents()
            Dim tb As ToolStrip = Get_(frm, "tbMain")
            Dim Help As ToolStripItem = tb.Items(tb.Items.Count - 1)
            Assert.Equal(ToolStripItemPlacement.Overflow, Help.Placement)
            ' Customize Main Toolbar..., closed at once: the button in the overflow stays shown there
            ' and at the next start.
            Using dlg As New frmToolbar(tb)
                dlg.Show()
                ' The dialog lists the overflowed button as checked.
                Assert.True(CType(Get_(dlg, "lstToolbarButtons"), CheckedListBox).GetItemChecked(tb.Items.Count - 1))
                Call_(dlg, "btnClose_Click", Nothing, EventArgs.Empty)
            End Using
            ' The stored toolbar settings are applied again, as at the next start.
            frmToolbar.GetToolbarSettings(tb)
            Assert.True(Help.Available)
            frm.Close()
        End Using
    End Sub

    ''' <summary>The map's messages (032's modCommon, which 031 links) show slashes, as in dates and paths, as they are.</summary>
    <Fact>
    Public Sub MessagesKeepTheirSlashes()
        ' StringFormat is called on the module by reflection.
        Dim Msg As String = Call_(GetType(frmGIS).Assembly.GetType("WRDB.GIS.modCommon"), "StringFormat", "Unable to delete file: {0} ({1})", New Object() {"/tmp/WRDB/Stations.shp", "1/2/2020"})
        Assert.Equal("Unable to delete file: /tmp/WRDB/Stations.shp (1/2/2020)", Msg)
    End Sub

    <Fact>
    Public Sub UTMProjectionMovesTheLayersIntoTheZone()
        Using frm As New frmGIS()
            Dim Map As Map = Get_(frm, "GISMap")
            Assert.True(Call_(frm, "AddLayer", WritePoints("utm", {"A", -84.0, 33.0, 1.0}), Nothing, True))
            ' What Tools | Projection | UTM does once zone 17 is chosen
            Map.MapFrame.Projection = KnownCoordinateSystems.Projected.UtmNad1983.GetProjection("NAD1983UTMZone17N")
            ' Reprojects every layer into the map's new projection.
            Call_(frm, "SetExtentsAndReproject")
            Dim c = CType(Map.Layers(0), FeatureLayer).DataSet.Features(0).Coordinates(0)
            ' The point at -84, 33 lands at these UTM metres, compared to whole metres.
            Assert.Equal(219700, c.X, 0)
            Assert.Equal(3655286, c.Y, 0)
        End Using
    End Sub

    ''' <summary>
    ''' Download Layers' map (frmD4EM): the HUC12 layer comes from data\National beside the program
    ''' whatever the current folder, a watershed picked on it gives its code and name, and Select,
    ''' Pan and a double-click between them set the modes their check marks show.
    ''' </summary>
    <Fact>
    Public Sub D4EMMapLoadsTheHUC12LayerAndPicksAWatershed()
        OnUIThread(AddressOf PickWatershed)
    End Sub

    Private Sub PickWatershed()
        ' The program's folder is that of the tests (under the test host it is the runtime's).
        Dim MyApp As Object = GetType(frmD4EM).Assembly.GetType("WRDB.GIS.My.MyProject").GetProperty("Application", BindingFlags.Static Or BindingFlags.NonPublic).GetValue(Nothing)
        ' The AssemblyInfo field is found by its type, and replacing it makes Info.DirectoryPath
        ' the folder of the tests; the old value is put back in Finally.
        Dim AppInfo As FieldInfo = GetType(ApplicationServices.ApplicationBase).GetFields(BindingFlags.Instance Or BindingFlags.NonPublic).First(Function(x) x.FieldType Is GetType(ApplicationServices.AssemblyInfo))
        Dim OldInfo As Object = AppInfo.GetValue(MyApp)
        AppInfo.SetValue(MyApp, New ApplicationServices.AssemblyInfo(GetType(GISTests).Assembly))
        ' A random suffix keeps this layer's files apart from any others in data\National.
        Dim Name As String = "huc12_" & Guid.NewGuid.ToString("N").Substring(0, 4)
        ' The folder is created under the program's folder as it now stands, where the form looks
        ' for the layer.
        Dim National As String = Directory.CreateDirectory(Path.Combine(MyApp.Info.DirectoryPath, "data", "National")).FullName
        Dim fs As New FeatureSet(DotSpatial.Topology.FeatureType.Polygon)
        fs.DataTable.Columns.Add("CU", GetType(String))
        fs.DataTable.Columns.Add("HU_12_Name", GetType(String))
        ' A closed triangle with the corners (0,0), (0,1) and (1,1).
        Dim f As IFeature = fs.AddFeature(New DotSpatial.Topology.Polygon({New DotSpatial.Topology.Coordinate(0, 0), New DotSpatial.Topology.Coordinate(0, 1),
                                                                         New DotSpatial.Topology.Coordinate(1, 1), New DotSpatial.Topology.Coordinate(0, 0)}))
        f.DataRow("CU") = "031300010101"
        f.DataRow("HU_12_Name") = "Upper Creek"
        fs.SaveAs(Path.Combine(National, Name & ".shp"), True)
        Dim Cwd As String = Environment.CurrentDirectory
        Using frm As New frmD4EM()
            Try
                ' Messages and error windows are closed, so a failure ends the case.
                AnswerDialogs(Sub()
                    Dim HucMap As Map = Get_(frm, "HucMap")
                    ' A file dialog has left the current folder elsewhere.
                    Environment.CurrentDirectory = Dir
                    Dim lyr As FeatureLayer = Call_(frm, "LoadIfNotFound", Name, "Hydrology", "HUC Basins", Color.Blue, 2, True, True, True, True, 10.0)
                    ' Null would mean the layer was not found.
                    Assert.NotNull(lyr)
                    HucMap.Layers.SelectedLayer = lyr
                    ' Selects the only feature, as a pick on the map would.
                    lyr.Selection.Add(0)
                    ' The selection handler fills the HUC code and name from the feature's CU and
                    ' HU_12_Name fields.
                    Call_(frm, "MapSelectionChanged", HucMap, EventArgs.Empty)
                    Assert.Equal("031300010101", CType(Get_(frm, "txtHUC"), TextBox).Text)
                    Assert.Equal("Upper Creek", CType(Get_(frm, "lblHUCName"), Label).Text)

                    ' The handler is given the Select button as the sender.
                    Call_(frm, "mnuView_Click", Get_(frm, "tbSelect"), EventArgs.Empty)
                    Assert.Equal(FunctionMode.Select, HucMap.FunctionMode)
                    ' A double-click switches the map to Pan and checks the Pan button.
                    Call_(frm, "HucMap_MouseDoubleClick", HucMap, New MouseEventArgs(MouseButtons.Left, 2, 0, 0, 0))
                    Assert.True(CType(Get_(frm, "tbPan"), ToolStripButton).Checked)
                    Assert.Equal(FunctionMode.Pan, HucMap.FunctionMode)
                End Sub, Function(d) False)
            Finally
                ' Restores the current folder and the application info even when an assertion
                ' fails.
                Environment.CurrentDirectory = Cwd
                AppInfo.SetValue(MyApp, OldInfo)
                ' Deletes every file of the shapefile (.shp and its companions) by its name.
                For Each fn In Directory.GetFiles(National, Name & ".*") : File.Delete(fn) : Next
            End Try
        End Using
    End Sub

End Class
