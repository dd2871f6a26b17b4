Imports DotSpatial.Controls
Imports DotSpatial.Data
Imports DotSpatial.Projections
Imports DotSpatial.Symbology
Imports WRDB.IniFile
Imports WRDB.Project

' Members of the form that its other files call and none holds (several adapted from the older
' copy, 011: SelectedStations, AOIRectangle, CreateStationsLayer, RefreshStationsDisplay,
' ResetTitleBar, ProgressComplete and CopyMap).
Partial Public Class frmGIS

#Region "Results for the caller"

    ''' <summary>The Station_IDs of the stations selected on the stations layer (read after the window closes).</summary>
    Public Function SelectedStations() As List(Of String)
        ' Only a non-empty selection replaces lstStations, so a call with nothing selected returns
        ' whatever list lstStations already held. A selected feature whose Station_ID is null
        ' contributes "" to the list.
        If WRDBStationsLayer IsNot Nothing AndAlso WRDBStationsLayer.Selection.Count > 0 Then
            lstStations = (From f In WRDBStationsLayer.Selection.ToFeatureList Select CStr(TestNull(f.DataRow("Station_ID"), ""))).ToList
        End If
        Return lstStations
    End Function

    Public Function AOIRectangle() As RectangleF
        ' Returns the rectangle held in _AOIRectangle as it stands; nothing in these members sets
        ' it.
        Return _AOIRectangle
    End Function

#End Region

#Region "Form state"

    ''' <summary>The feature layer selected in the legend (Nothing when the selection is no feature layer).</summary>
    Friend Property ActiveFeatureLayer As FeatureLayer
        Get
            ' TryCast gives Nothing when the legend's selection is a group, a raster or no layer
            ' at all, so callers must test the result before using it.
            Return TryCast(GISMap.Layers.SelectedLayer, FeatureLayer)
        End Get
        Set(value As FeatureLayer)
            GISMap.Layers.SelectedLayer = value
        End Set
    End Property

    ''' <summary>The statistic chosen in cboStatistic.</summary>
    Friend Function Statistic() As enumStatistic
        ' Math.Max turns SelectedIndex -1 (nothing chosen) into 0, so the first enumStatistic
        ' value is the default; the combo's item order must match the enum's order.
        Return CType(Math.Max(0, cboStatistic.SelectedIndex), enumStatistic)
    End Function

    ''' <summary>The stations layer's field holding the chosen statistic (see SummarizeStationData).</summary>
    Private Function StationValueField() As String
        ' Choose is 1-based, hence the +1: Statistic 0 gives "NumResult" and 3 gives "AvgResult".
        ' These names must match the summary fields that CreateStationsLayer adds, and Choose
        ' returns Nothing for a value past 3.
        Return Choose(Statistic() + 1, "NumResult", "MinResult", "MaxResult", "AvgResult")
    End Function

    Private Sub ResetTitleBar()
        ' With no file the bare title is shown; otherwise only the file name is put in front, so a
        ' GISFileName ending in "lake.gis" gives "lake.gis - WRDB GIS 5.0".
        If GISFileName = "" Then
            Me.Text = "WRDB GIS 5.0"
        Else
            Me.Text = IO.Path.GetFileName(GISFileName) & " - WRDB GIS 5.0"
        End If
    End Sub

    Public Sub ProgressComplete()
        ' Ends a phase begun by WriteProgress; CreateStationsLayer and CreateGridLayer call it
        ' from Finally, so the wait cursor and progress bar are cleared even when they fail or
        ' exit early.
        Try
            ProgressBar.Visible = False
            ' While animating, the status label text is kept.
            If Not AnimationInfo.IsAnimating Then StatusLabel.Text = ""
            Application.UseWaitCursor = False
            ' Lets the hidden bar, the cleared label and the normal cursor repaint before the
            ' caller goes on with more work.
            Application.DoEvents()
        Catch ex As Exception
            ErrorMsg("", ex)
        End Try
    End Sub

    ''' <summary>Sets the aggregation from cboAggregation (its index is the enumAggregate value).</summary>
    Private Sub ResetAggregate()
        ' Clamped like Statistic, so an empty combo means the first enumAggregate value; the
        ' combo's item order must match the enum.
        Aggregate = CType(Math.Max(0, cboAggregation.SelectedIndex), enumAggregate)
        ' Animation is only offered with an aggregation other than None.
        mnuViewAnimate.Enabled = (Aggregate <> enumAggregate.None)
        mnuViewAnimateSpeed.Enabled = (Aggregate <> enumAggregate.None)
        ' Keeps the Data menu's checked item in step with the combo; the unclamped index is
        ' passed.
        CheckDropDownItem(mnuDataAggregation, cboAggregation.SelectedIndex)
    End Sub

    ''' <summary>Sets ThisDate and NextDate from the trackbar position and the time step.</summary>
    Private Sub SetAnimationTimeStep()
        With AnimationInfo
            Dim Steps As Integer = trkAnim.Value
            ' With no aggregation the trackbar position is an index into the dataset's own dates,
            ' clamped to the last one: with 3 dates and the trackbar at 5, Dates(2) is used.
            ' ThisDate and NextDate are then equal, and an empty date list leaves both unchanged.
            If Aggregate = enumAggregate.None AndAlso .dsData IsNot Nothing Then
                Dim Dates As List(Of Date) = .dsData.Dates
                If Dates.Count = 0 Then Exit Sub
                .ThisDate = Dates(Math.Min(Steps, Dates.Count - 1))
                .NextDate = .ThisDate
                Exit Sub
            End If
            ' Otherwise the trackbar counts single units from MinDate and the window is TimeStep
            ' units wide: with hours, position 6 and TimeStep 3, the window runs from MinDate+6h
            ' to MinDate+9h.
            Select Case .TimeUnits
                Case enumTimeUnits.Minute
                    .ThisDate = .MinDate.AddMinutes(Steps) : .NextDate = .ThisDate.AddMinutes(.TimeStep)
                Case enumTimeUnits.Hour
                    .ThisDate = .MinDate.AddHours(Steps) : .NextDate = .ThisDate.AddHours(.TimeStep)
                Case enumTimeUnits.Day
                    .ThisDate = .MinDate.AddDays(Steps) : .NextDate = .ThisDate.AddDays(.TimeStep)
                Case enumTimeUnits.Month
                    .ThisDate = .MinDate.AddMonths(Steps) : .NextDate = .ThisDate.AddMonths(.TimeStep)
                Case enumTimeUnits.Year
                    .ThisDate = .MinDate.AddYears(Steps) : .NextDate = .ThisDate.AddYears(.TimeStep)
                Case Else
                    ' Any other unit gives a window spanning every possible date.
                    .ThisDate = Date.MinValue : .NextDate = Date.MaxValue
            End Select
            ' The current date is shown in the status bar only while tblData is visible.
            If tblData.Visible Then StatusLabel.Text = .ThisDate.ToString(MyDateTimeFormat)
        End With
    End Sub

    ''' <summary>Copies the current WRDB Project map to the clipboard.</summary>
    Friend Sub CopyMap(ByVal Map As Map)
        Try
            ' The bitmap matches the control's client area exactly, so the whole visible map is
            ' copied. A zero-sized map makes the Bitmap constructor throw, which ends up in the
            ' Catch below.
            Dim bmpMap As New Bitmap(Map.ClientRectangle.Width, Map.ClientRectangle.Height)
            Map.DrawToBitmap(bmpMap, New Rectangle(0, 0, Map.ClientRectangle.Width, Map.ClientRectangle.Height))
            My.Computer.Clipboard.SetImage(bmpMap)
        Catch ex As Exception
            ErrorMsg("", ex)
        End Try
    End Sub

#End Region

#Region "Layers"

    ''' <summary>
    ''' Adds a shapefile or grid to the group (the map when Nothing or the map frame). Returns False
    ''' (after the program's message unless Quiet) when the file cannot be read as a layer.
    ''' </summary>
    Friend Function AddLayer(FileName As String, Optional Group As Object = Nothing, Optional Quiet As Boolean = False) As Boolean
        Try
            ' A missing file returns False before the map is touched; Quiet suppresses only the
            ' message.
            If Not My.Computer.FileSystem.FileExists(FileName) Then
                If Not Quiet Then WarningMsg("The layer file {0} could not be found.", FileName.Replace("\", "\\"))
                Return False
            End If
            Dim lyr As ILayer
            ' Only a MapGroup receives the layer itself; any other Group value, Nothing included,
            ' puts it in the map's top-level collection.
            If TypeOf Group Is MapGroup Then
                lyr = CType(Group, MapGroup).Layers.Add(FileName)
            Else
                lyr = GISMap.Layers.Add(FileName)
            End If
            ' A Nothing result returns False without any message, even when Quiet is False.
            If lyr Is Nothing Then Return False
            If TypeOf lyr Is FeatureLayer Then
                Dim fl As FeatureLayer = CType(lyr, FeatureLayer)
                ' An empty legend text falls back to the file name without extension, so
                ' "rivers.shp" becomes "rivers".
                If String.IsNullOrEmpty(fl.LegendText) Then fl.LegendText = IO.Path.GetFileNameWithoutExtension(FileName)
                ' Only polygon layers are repositioned here; point, line and grid layers stay
                ' where Add put them.
                If TypeOf lyr Is MapPolygonLayer Then MoveBelowPolylineLayers(CType(lyr, Layer))
            End If
            ' LoadLayer depends on this selection to find the layer it has just added.
            GISMap.Layers.SelectedLayer = lyr
            ' The first layer sets the view.
            If GISMap.Layers.Count = 1 Then GISMap.ZoomToMaxExtent()
            ' Marks the map as changed.
            IsModified = True
            Return True
        Catch ex As Exception
            ' Any exception while adding, such as an unreadable format, is reported with this
            ' second wording and returns False.
            If Not Quiet Then WarningMsg("Unable to add the layer {0}; it is not a shapefile or grid this program can read.", FileName.Replace("\", "\\"))
            Return False
        End Try
    End Function

    Friend Function AddLayer(FileName As String) As Boolean
        ' Equivalent to the full form with the layer going to the map and messages shown.
        Return AddLayer(FileName, Nothing, False)
    End Function

    ''' <summary>Names a downloaded layer after its file and puts it into the named group.</summary>
    Friend Sub ApplyRendering(Layer As IMapLayer, FileName As String, GroupName As String)
        ' A Nothing layer is ignored. The name is set before the group test, so an empty GroupName
        ' renames the layer and leaves it where it is.
        If Layer Is Nothing Then Exit Sub
        Layer.LegendText = IO.Path.GetFileNameWithoutExtension(FileName)
        If String.IsNullOrEmpty(GroupName) Then Exit Sub
        ' Groups are matched by legend text, ignoring case, across every group on the map; the
        ' first match wins.
        Dim grp As MapGroup = (From g In GISMap.GetAllGroups Where String.Equals(g.LegendText, GroupName, StringComparison.OrdinalIgnoreCase)).FirstOrDefault
        ' A group with that name is created when none matches.
        If grp Is Nothing Then grp = New MapGroup(GISMap, GroupName)
        ' The layer leaves the map's top-level collection before joining the group, so it is never
        ' listed in both.
        If GISMap.Layers.Contains(Layer) Then GISMap.Layers.Remove(Layer)
        grp.Layers.Add(Layer)
    End Sub

    Friend Sub SelectLayer(Layer As ILayer)
        ' The legend is rebuilt so its highlight follows the new selection.
        GISMap.Layers.SelectedLayer = Layer
        GISLegend.RefreshNodes()
    End Sub

    ''' <summary>The collection holding the layer: its group's layers, or the map's.</summary>
    Private Function ParentLayers(Layer As ILayer) As MapLayerCollection
        ' MoveLayer and the removals in CreateStationsLayer and CreateGridLayer rely on this to
        ' act on the collection that actually holds the layer, group or map.
        If TypeOf Layer.GetParentItem Is MapGroup Then Return CType(Layer.GetParentItem, MapGroup).Layers
        Return GISMap.Layers
    End Function

    ''' <summary>Moves the layer to a new place in its collection (0 is the bottom); Nothing moves nothing.</summary>
    Private Sub MoveLayer(Layer As ILayer, NewIndex As Func(Of Integer, Integer, Integer))
        ' NewIndex receives the current index and the collection count and returns the target. The
        ' result is clamped to 0..count-1, and a move to the same place does nothing: with 4
        ' layers, moveLayerUp on index 3 asks for 4, gets 3 and exits.
        If Layer Is Nothing Then Exit Sub
        Dim Layers As MapLayerCollection = ParentLayers(Layer)
        Dim i As Integer = Layers.IndexOf(Layer)
        ' A layer missing from the collection found by ParentLayers is left alone.
        If i < 0 Then Exit Sub
        Dim j As Integer = Math.Max(0, Math.Min(Layers.Count - 1, NewIndex(i, Layers.Count)))
        If i = j Then Exit Sub
        ' Removing and then inserting at j leaves the layer at index j whichever way it moves,
        ' because j was clamped against the full count.
        Layers.RemoveAt(i)
        Layers.Insert(j, Layer)
        ' The moved layer is selected again and the legend rebuilt so both show the new order.
        Layers.SelectedLayer = Layer
        GISLegend.RefreshNodes()
    End Sub

    ' Without a layer, the layer selected in the legend moves.
    Private Sub moveLayerTop()
        ' Uses the map's selected layer; a layer selected inside a group is passed the same way.
        moveLayerTop(GISMap.Layers.SelectedLayer)
    End Sub

    Private Sub moveLayerTop(Layer As ILayer)
        ' The top is the last index, n - 1.
        MoveLayer(Layer, Function(i, n) n - 1)
    End Sub

    Private Sub moveLayerBottom()
        moveLayerBottom(GISMap.Layers.SelectedLayer)
    End Sub

    Private Sub moveLayerBottom(Layer As ILayer)
        ' The bottom is index 0.
        MoveLayer(Layer, Function(i, n) 0)
    End Sub

    Private Sub moveLayerUp()
        ' One step toward the top; at the top the clamp makes this a no-op.
        MoveLayer(GISMap.Layers.SelectedLayer, Function(i, n) i + 1)
    End Sub

    Private Sub moveLayerDown()
        ' One step toward the bottom; at index 0 the clamp makes this a no-op.
        MoveLayer(GISMap.Layers.SelectedLayer, Function(i, n) i - 1)
    End Sub

    ''' <summary>Writes one layer of a .gis file: its file (absolute and relative), name, visibility and colour.</summary>
    Private Sub SaveLayer(IniFile As clsIniFile, Layer As ILayer, Section As String)
        With IniFile
            Dim FileName As String = ""
            ' A layer without a DataSet is saved with an empty file name, which LoadLayer's
            ' FindFile lookup then has to resolve.
            If Layer.DataSet IsNot Nothing Then FileName = Layer.DataSet.Filename
            .SetKeyText(Section, enumKey.ShapeFile.ToString, FileName, "alwayscreate")
            ' The relative path is taken from the .gis file's own folder, so LoadLayer can still
            ' find the layer when the two are moved together.
            .SetKeyText(Section, enumKey.ShapeFileRelative.ToString, GetRelativePath(IO.Path.GetDirectoryName(.FileName), FileName), "alwayscreate")
            .SetKeyText(Section, enumKey.LegendText.ToString, Layer.LegendText, "alwayscreate")
            .SetKeyText(Section, enumKey.Visible.ToString, Layer.IsVisible.ToString, "alwayscreate")
            ' Only polygon fills and simple point symbols are saved; every other layer keeps just
            ' its file, name and visibility.
            If TypeOf Layer Is PolygonLayer Then
                ' Color.Name gives a known name such as "Red", or hex ARGB such as "ff336699" for
                ' an unnamed colour; ColorFromName reads both back.
                .SetKeyText(Section, enumKey.FillColor.ToString, CType(CType(Layer, PolygonLayer).Symbolizer, PolygonSymbolizer).GetFillColor.Name, "alwayscreate")
            ElseIf TypeOf Layer Is PointLayer AndAlso TypeOf CType(Layer, PointLayer).Symbolizer Is PointSymbolizer Then
                Dim ps As PointSymbolizer = CType(Layer, PointLayer).Symbolizer
                .SetKeyText(Section, enumKey.PointColor.ToString, ps.GetFillColor.Name, "alwayscreate")
                ' Only the width is saved; LoadLayer rebuilds the symbol with that single size.
                .SetKeyText(Section, enumKey.PointSize.ToString, ps.GetSize.Width, "alwayscreate")
            End If
        End With
    End Sub

    ''' <summary>Reads one layer of a .gis file back into the map (the file is looked for as FindFile does).</summary>
    Private Sub LoadLayer(IniFile As clsIniFile, Group As Object, Section As String)
        With IniFile
            ' FindFile receives the saved absolute path, the .gis file's folder and the saved
            ' relative path.
            Dim FileName As String = modGIS.FindFile(.GetKeyText(Section, enumKey.ShapeFile.ToString, ""), IO.Path.GetDirectoryName(.FileName), .GetKeyText(Section, enumKey.ShapeFileRelative.ToString, ""))
            ' A file that cannot be found or added skips the whole section; AddLayer has already
            ' shown its message.
            If FileName = "" OrElse Not AddLayer(FileName, Group, False) Then Exit Sub
            ' AddLayer leaves the new layer selected, which is how it is found here.
            Dim lyr As ILayer = GISMap.Layers.SelectedLayer
            ' Missing keys keep the layer's current value; Visible defaults to "True", which CBool
            ' reads as written by SaveLayer.
            lyr.LegendText = .GetKeyText(Section, enumKey.LegendText.ToString, lyr.LegendText)
            lyr.IsVisible = CBool(.GetKeyText(Section, enumKey.Visible.ToString, "True"))
            Dim Fill As String = .GetKeyText(Section, enumKey.FillColor.ToString, "")
            If Fill <> "" AndAlso TypeOf lyr Is PolygonLayer Then CType(CType(lyr, PolygonLayer).Symbolizer, PolygonSymbolizer).SetFillColor(ColorFromName(Fill))
            Dim Pt As String = .GetKeyText(Section, enumKey.PointColor.ToString, "")
            If Pt <> "" AndAlso TypeOf lyr Is PointLayer Then
                ' The point symbol is rebuilt as an ellipse whatever shape it had, with the saved
                ' colour and a default size of 8; a size that Val cannot read becomes 0.
                CType(lyr, PointLayer).Symbolizer = New PointSymbolizer(ColorFromName(Pt), PointShape.Ellipse, Val(.GetKeyText(Section, enumKey.PointSize.ToString, "8")))
            End If
        End With
    End Sub

    ''' <summary>A colour saved by its Name: a known name, or the hex ARGB that an unnamed colour gives.</summary>
    Private Shared Function ColorFromName(Name As String) As Color
        Dim Argb As Integer
        ' Hex is tried only for names that are not known colours: "ff336699" is parsed as a 32-bit
        ' value whose high bit makes it negative, and FromArgb restores the same bits. A name that
        ' is neither known nor hex falls through to FromName.
        If Not Color.FromName(Name).IsKnownColor AndAlso Integer.TryParse(Name, Globalization.NumberStyles.HexNumber, Globalization.CultureInfo.InvariantCulture, Argb) Then Return Color.FromArgb(Argb)
        Return Color.FromName(Name)
    End Function

    ''' <summary>Centres the map on the station named in txtLocation.</summary>
    Private Sub LocatePlace()
        ' Blank input does nothing and shows no warning.
        If txtLocation.Text.Trim = "" Then Exit Sub
        If WRDBStationsLayer IsNot Nothing Then
            Dim i As Integer = FindFeatureIndex(WRDBStationsLayer, "Station_ID", txtLocation.Text.Trim)
            If i >= 0 Then
                ' A station is a point, so its first coordinate is its location.
                Dim c As DotSpatial.Topology.Coordinate = WRDBStationsLayer.DataSet.Features(i).Coordinates(0)
                Dim v As Extent = GISMap.ViewExtents
                ' The view keeps its current size and is centred on the station: a view 10 wide
                ' and 6 high around a station at (-84, 33) becomes (-89, 30)-(-79, 36).
                GISMap.ViewExtents = New Extent(c.X - v.Width / 2, c.Y - v.Height / 2, c.X + v.Width / 2, c.Y + v.Height / 2)
                Exit Sub
            End If
        End If
        ' Reached when there is no stations layer or no match; the untrimmed text is shown.
        WarningMsg("That Station ID was not found: {0}", txtLocation.Text)
    End Sub

#End Region

#Region "Stations layer"

    ''' <summary>
    ''' Builds the WRDB stations point shapefile (from the project's stations, or from StationsList
    ''' lines: ID, name, type, latitude, longitude separated by tabs) with the summary fields, and
    ''' puts it on top of the map as WRDBStationsLayer.
    ''' </summary>
    Private Sub CreateStationsLayer(Optional ByVal StationsList As List(Of String) = Nothing)
        Try
            ' The old layer is removed and forgotten first, so any early exit below leaves no
            ' stations layer rather than a stale one.
            Dim Old As ILayer = GetLayer(WRDBStationsLayerName)
            If Old IsNot Nothing Then ParentLayers(Old).Remove(Old)
            WRDBStationsLayer = Nothing

            Dim dt As DataTable = Nothing
            If StationsList Is Nothing Then
                ' With neither a list nor a project there is nothing to build.
                If WRDBProject Is Nothing Then Exit Sub
                ' The aliases keep every field name within the dBase limit of 10 characters that
                ' shapefile attribute tables impose.
                Dim strFields As String = "Stations.Station_ID as Station_ID,Station_Name as Stat_Name,Station_Type as Stat_Type,Latitude,Longitude"
                With WRDBProject
                    Dim strSQL As String
                    ' In this mode only stations referenced by the data table are loaded, with
                    ' DISTINCT giving one row per station despite many data rows. Both queries
                    ' drop stations without coordinates.
                    If ModeSettings.SelectStationsFromDataTable Then
                        strSQL = String.Format("SELECT DISTINCT {0} FROM ({1} Dta LEFT OUTER JOIN {2} Stations ON Dta.Station_ID=Stations.Station_ID) WHERE Latitude IS NOT NULL AND Longitude IS NOT NULL", strFields, ModeSettings.DataTableName, .FullTableName(clsProject.enumTableTypes.Stations))
                    Else
                        strSQL = String.Format("SELECT {0} FROM {1} Stations WHERE Latitude IS NOT NULL AND Longitude IS NOT NULL", strFields, .FullTableName(clsProject.enumTableTypes.Stations))
                    End If
                    WriteProgress("Loading data...")
                    ' A failed query exits; the Finally block still clears the progress display.
                    If Not .DB.AddTable(dt, strSQL) Then Exit Sub
                End With
            Else
                dt = New DataTable
                For Each col In {"Station_ID", "Stat_Name", "Stat_Type"}
                    dt.Columns.Add(col, GetType(String))
                Next
                dt.Columns.Add("Latitude", GetType(Double))
                dt.Columns.Add("Longitude", GetType(Double))
                For Each strLine As String In StationsList
                    ' Each tab-separated line supplies at most five values, in column order; a
                    ' shorter line leaves the later columns null. Text that cannot convert to the
                    ' Double columns throws and is reported by the Catch.
                    dt.Rows.Add(strLine.Split(ControlChars.Tab).Take(5).ToArray)
                Next
            End If

            Dim fs As New FeatureSet(DotSpatial.Topology.FeatureType.Point)
            With fs.DataTable.Columns
                ' The feature table copies the source columns first, so the copy loop below can
                ' assign by name.
                For Each col As DataColumn In dt.Columns
                    .Add(col.ColumnName, col.DataType)
                Next
                ' The summary fields SummarizeStationData copies, in this order, starting at NumResult
                .Add("NumResult", GetType(Integer))
                .Add("MinResult", GetType(Double))
                .Add("MaxResult", GetType(Double))
                .Add("AvgResult", GetType(Double))
                .Add("MinDate", GetType(Date))
                .Add("MaxDate", GetType(Date))
            End With
            For Each row As DataRow In dt.Rows
                ' Null coordinates become 0 and are skipped with out-of-range ones. A station
                ' lying exactly on latitude 0 or longitude 0 is dropped too, as is longitude -200.
                Dim X As Double = Val(TestNull(row("Longitude"), 0))
                Dim Y As Double = Val(TestNull(row("Latitude"), 0))
                If X = 0 OrElse Y = 0 OrElse Math.Abs(X) > 180 OrElse Math.Abs(Y) > 90 Then Continue For
                ' X is longitude and Y latitude.
                Dim f As IFeature = fs.AddFeature(New DotSpatial.Topology.Point(X, Y))
                For Each col As DataColumn In dt.Columns
                    ' Only the source columns are filled; the six summary fields stay null until
                    ' SummarizeStationData or RefreshStationsDisplay writes them.
                    f.DataRow(col.ColumnName) = row(col)
                Next
            Next
            dt.Dispose()
            ' With no valid station, the layer stays absent after the warning.
            If fs.Features.Count = 0 Then
                WarningMsg("No stations have been added to the WRDB Stations layer because none of the selected data items referenced stations with valid latitude and longitude.")
                Exit Sub
            End If
            ' The coordinates are raw degrees, so the set is tagged as geographic WGS 1984.
            fs.Projection = KnownCoordinateSystems.Geographic.World.WGS1984
            WriteProgress("Saving shape file...")
            If Not My.Computer.FileSystem.DirectoryExists(IO.Path.GetDirectoryName(WRDBStationsFileName)) Then My.Computer.FileSystem.CreateDirectory(IO.Path.GetDirectoryName(WRDBStationsFileName))
            ' Old shapefile parts are deleted before SaveAs writes the new set.
            DeleteShapeFiles(WRDBStationsFileName)
            fs.SaveAs(WRDBStationsFileName, True)

            ' The layer is loaded back from the saved file; a layer that is not a point layer
            ' makes the cast throw into the Catch.
            WRDBStationsLayer = CType(GISMap.Layers.Add(WRDBStationsFileName), MapPointLayer)
            With WRDBStationsLayer
                .LegendText = WRDBStationsLayerName
                ' Selection and area-of-interest modes draw 10-size circles; every other mode
                ' draws 12-size triangles.
                Select Case Mode
                    Case enumMode.SelectStations, enumMode.AreaOfInterest
                        .Symbolizer = New PointSymbolizer(Color.Red, PointShape.Ellipse, 10)
                    Case Else
                        .Symbolizer = New PointSymbolizer(Color.Red, PointShape.Triangle, 12)
                End Select
                ' SelectedStations reads this layer's Selection, which needs selection enabled.
                .SelectionEnabled = True
            End With
            GISMap.Layers.SelectedLayer = WRDBStationsLayer
            btnSelect.Visible = ModeSettings.AllowStationSelection
            ' Labels are created hidden; View | Labels shows them.
            GISMap.AddLabels(WRDBStationsLayer, "[STATION_ID]", New Font("Tahoma", 8), Color.Black)
            ' Labels are built once here and then only shown or hidden.
            WRDBStationsLayer.LabelLayer.IsVisible = False
            ' In output mode the summary fields are filled at once when results already exist.
            If Mode = enumMode.OutputData AndAlso dtResults IsNot Nothing Then SummarizeStationData()
        Catch ex As Exception
            ErrorMsg("", ex)
        Finally
            ProgressComplete()
        End Try
    End Sub

    ''' <summary>
    ''' Shows the current data on the map: the stations of the chosen type, the stations' values for
    ''' the current time step (colouring them by the chosen statistic), the grid built from them, or
    ''' the animated data layer's values.
    ''' </summary>
    Private Sub RefreshStationsDisplay()
        Try
            ' No drawing while cancelled or while updates are suspended.
            If IsCancelled OrElse SuspendMapUpdate Then Exit Sub
            Select Case Mode
                Case enumMode.DisplayStations, enumMode.SelectStations, enumMode.StationsList
                    If WRDBStationsLayer Is Nothing Then Exit Sub
                    Dim Scheme As New PointScheme
                    Dim Types As New List(Of String)
                    ' Item 0 never becomes a category. Index 0 or -1 takes every type from item 1
                    ' on, and any other index takes only that type: with items All, Lake and
                    ' River, index 0 gives two categories and index 2 gives River alone.
                    For k As Integer = 1 To cboStationType.Items.Count - 1
                        If cboStationType.SelectedIndex <= 0 OrElse cboStationType.SelectedIndex = k Then Types.Add(CStr(cboStationType.Items(k)))
                    Next
                    For k As Integer = 0 To Types.Count - 1
                        ' Colours follow position in Types, so a single chosen type always gets
                        ' DefaultLayerColor(0).
                        Dim pc As New PointCategory(DefaultLayerColor(k), PointShape.Ellipse, 10)
                        ' "<Null>" matches stations with no type; quotes are doubled for the
                        ' filter, so O'Neil becomes 'O''Neil'.
                        pc.FilterExpression = If(Types(k) = "<Null>", "[Stat_Type] IS NULL", String.Format("[Stat_Type]='{0}'", Types(k).Replace("'", "''")))
                        pc.LegendText = Types(k)
                        Scheme.AddCategory(pc)
                    Next
                    WRDBStationsLayer.Symbology = Scheme

                Case enumMode.OutputData
                    If WRDBStationsLayer Is Nothing OrElse dtResults Is Nothing Then Exit Sub
                    Dim tbl As DataTable = WRDBStationsLayer.DataSet.DataTable
                    Dim Fields() As String = {"NumResult", "MinResult", "MaxResult", "AvgResult", "MinDate", "MaxDate"}
                    ' Every summary field is cleared first, so a station without a result in this
                    ' step falls into StationsScheme's "No data" category.
                    For Each dr As DataRow In tbl.Rows
                        For Each fld In Fields
                            dr(fld) = DBNull.Value
                        Next
                    Next
                    With AnimationInfo
                        For Each rowResult As DataRow In dtResults.Rows
                            ' With POR aggregation every result row is used; otherwise only rows
                            ' whose MinDate lies in [ThisDate, NextDate).
                            If Aggregate <> enumAggregate.POR AndAlso (CDate(rowResult("MinDate")) < .ThisDate OrElse CDate(rowResult("MinDate")) >= .NextDate) Then Continue For
                            ' Every feature carrying that Station_ID is updated, and a later
                            ' result row for the same station overwrites an earlier one.
                            For Each dr As DataRow In tbl.Select(String.Format("[Station_ID]='{0}'", CStr(rowResult("Station_ID")).Replace("'", "''")))
                                For Each fld In Fields
                                    dr(fld) = rowResult(fld)
                                Next
                            Next
                        Next
                    End With
                    ' The colours follow the statistic chosen in cboStatistic.
                    WRDBStationsLayer.Symbology = StationsScheme(StationValueField)
                    If WRDBGridLayer IsNot Nothing Then RefreshGrid()

                Case enumMode.Animate
                    With AnimationInfo
                        If .dsData Is Nothing OrElse .DataLayer Is Nothing OrElse .CurrentResults Is Nothing Then Exit Sub
                        Dim tbl As DataTable = .DataLayer.DataSet.DataTable
                        ' The Result column is added once and reused on later steps.
                        If Not tbl.Columns.Contains("Result") Then tbl.Columns.Add("Result", GetType(Double))
                        Dim Col As Integer = GetFieldIndex(tbl, .DataAttribute)
                        If Col = -1 Then Exit Sub
                        For Each dr As DataRow In tbl.Rows
                            Dim NewResult As Single = -1
                            ' Values are looked up by the row's DataAttribute text. Missing keys
                            ' and a stored value of exactly -1 both become DBNull, since -1 is the
                            ' marker for no value.
                            If Not .CurrentResults.TryGetValue(CStr(TestNull(dr(Col), "")), NewResult) Then NewResult = -1
                            dr("Result") = If(NewResult = -1, DBNull.Value, CObj(NewResult))
                        Next
                        RefreshPolygons()
                        If .DataShowVectors Then RefreshVectors()
                        StatusLabel.Text = .ThisDate.ToString(MyDateTimeFormat)
                    End With
                    DrawLegend()
            End Select
            ' The map is redrawn after every branch, including modes not listed.
            GISMap.Refresh()
        Catch ex As Exception
            ErrorMsg("", ex)
        End Try
    End Sub

    ''' <summary>
    ''' A scheme colouring the stations by a value field over the animation's value range (the
    ''' colour scheme's gradient, in NumCategories classes), with out-of-range stations in the
    ''' first colour.
    ''' </summary>
    Friend Function StationsScheme(FieldName As String) As PointScheme
        Dim Scheme As New PointScheme
        With AnimationInfo
            ' Counts use the NumMin and NumMax range; every other field uses the value range.
            Dim mn As Double = If(FieldName = "NumResult", .MinNum, .MinValue)
            Dim mx As Double = If(FieldName = "NumResult", .MaxNum, .MaxValue)
            Dim n As Integer = Math.Max(1, .NumCategories)
            ' The class width is widened by 0.0001 so the maximum, excluded by each class's upper
            ' bound, still falls in the last class: with range 0-10 and 4 classes, the width is
            ' 2.500025 and the last class ends at 10.0001.
            Dim scl As Double = (mx - mn + 0.0001) / n
            For i As Integer = 0 To n - 1
                Dim v1 As Double = mn + i * scl
                ' Gradient positions run from 0 for the first class to 1 for the last; a single
                ' class sits at 0.
                Dim pc As New PointCategory(GradientColor(If(n = 1, 0, i / (n - 1)), .Colors, .InvertColor, Double.MinValue, Double.MaxValue), PointShape.Ellipse, 10)
                ' The invariant culture keeps "." as the decimal point in the filter whatever the
                ' locale; the legend text uses the current culture.
                pc.FilterExpression = String.Format(Globalization.CultureInfo.InvariantCulture, "[{0}] >= {1} AND [{0}] < {2}", FieldName, v1, v1 + scl)
                pc.LegendText = String.Format("{0:0.00}-{1:0.00}", v1, v1 + scl)
                Scheme.AddCategory(pc)
            Next
            ' Stations with a null field get a smaller 6-size dot in the first colour; a value
            ' outside every class matches none of these categories.
            Dim Out As New PointCategory(.Colors(0), PointShape.Ellipse, 6)
            Out.FilterExpression = String.Format("[{0}] IS NULL", FieldName)
            Out.LegendText = "No data"
            Scheme.AddCategory(Out)
        End With
        Return Scheme
    End Function

#End Region

#Region "Spatial grid"

    ''' <summary>
    ''' Creates the spatial grid over the stations layer (clipped by ClipLayer, or by the project's
    ''' clipping layer), interpolating the stations' values by inverse distance.
    ''' </summary>
    Private Sub CreateGridLayer(ClipLayer As FeatureLayer)
        Try
            If WRDBStationsLayer Is Nothing Then Exit Sub
            ' Without ClipLayer, the project's clipping layer is used only if it is loaded as a
            ' feature layer; otherwise the grid is not clipped.
            If ClipLayer Is Nothing AndAlso WRDBProject IsNot Nothing AndAlso WRDBProject.GisClippingLayerFilename <> "" Then ClipLayer = TryCast(GetLayer(WRDBProject.GisClippingLayerFilename), FeatureLayer)
            Dim Old As ILayer = GetLayer(WRDBGridLayerName)
            ' The old grid layer and its files go before the new grid is built, so its file name
            ' can be reused.
            If Old IsNot Nothing Then ParentLayers(Old).Remove(Old)
            DeleteShapeFiles(WRDBGridFileName)
            ' The grid interpolates the field of the chosen statistic into
            ' AnimationInfo.NumCategories classes, clipping only when a clip layer exists.
            WRDBGrid = New clsGrid(WRDBStationsLayer, StationValueField, WRDBGridFileName, clsGrid.enumCellSizeOption.NumCells, 50, clsGrid.enumInterpMethod.IDW,
                                   5, 0, 2, ClipLayer IsNot Nothing, 0.001, 1000, AnimationInfo.NumCategories, ClipLayer, False)
            WRDBGridLayer = TryCast(WRDBGrid.CreateGrid(), MapPolygonLayer)
            ' Without a polygon layer the grid object is discarded, so RefreshGrid and
            ' CreateGridScheme do nothing afterwards.
            If WRDBGridLayer Is Nothing Then WRDBGrid = Nothing : Exit Sub
            WRDBGridLayer.LegendText = WRDBGridLayerName
            WRDBGrid.lyrGrid = WRDBGridLayer
            ' The weights are computed once here; RefreshGrid only calls UpdateGrid with the
            ' current field.
            WRDBGrid.ComputeWeights(True)
        Catch ex As Exception
            ErrorMsg("", ex)
        Finally
            ProgressComplete()
        End Try
    End Sub

    ''' <summary>Recomputes the grid's cell values from the stations' current values.</summary>
    Friend Sub RefreshGrid()
        If WRDBGrid Is Nothing OrElse WRDBGridLayer Is Nothing Then Exit Sub
        ' Uses the chosen statistic's field, matching the stations' colours.
        WRDBGrid.UpdateGrid(StationValueField)
    End Sub

    ''' <summary>Colours the grid over the animation's value range.</summary>
    Friend Sub CreateGridScheme()
        If WRDBGrid Is Nothing Then Exit Sub
        ' The class count follows the animation settings each time the scheme is rebuilt.
        WRDBGrid.NumCats = AnimationInfo.NumCategories
        With AnimationInfo
            ' Data and statistic ranges use the animation's fixed MinValue and MaxValue; other
            ' options pass Double.MaxValue and Double.MinValue as the bounds, with the log flag
            ' set only for DataLog.
            If .ScalingOption = enumScalingOption.DataRange Or .ScalingOption = enumScalingOption.StatRange Then
                WRDBGrid.CreateScheme(.MinValue, .MaxValue, False)
            Else
                WRDBGrid.CreateScheme(Double.MaxValue, Double.MinValue, .ScalingOption = enumScalingOption.DataLog)
            End If
        End With
    End Sub

#End Region

End Class

' The managers the application manager is handed (docking, header, status): this form holds its
' panels, menus and status strip itself, so they have nothing more to do.
Friend Class GISDockManager
    Implements DotSpatial.Controls.Docking.IDockManager
End Class

''' <summary>
''' Declares no members of its own; the form keeps its menus and toolbars.
''' </summary>
Friend Class GISHeaderControl
    Implements DotSpatial.Controls.Header.IHeaderControl
End Class

''' <summary>
''' Declares no members; this file reports progress through WriteProgress and ProgressComplete.
''' </summary>
Friend Class GISStatusControl
    Implements DotSpatial.Data.IProgressHandler
End Class
