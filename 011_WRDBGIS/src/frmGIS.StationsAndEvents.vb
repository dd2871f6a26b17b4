' Manages the WRDB stations map layer and the map interactions around it: adding user shapefiles,
' building the stations point shapefile, and responding to combo boxes, keys, the animation timer
' and map selection. CreateStationsLayer gathers station rows from a database query or a
' tab-delimited list, merges any dtResults columns by Station_ID, and rewrites the shapefile on
' disk. It then loads that file as the layer named WRDBLayerName and reopens WRDBShapefile on it.
' AddLayer closes that same shapefile while each new layer loads, then reopens it. Selecting on
' the map fills lstStations, which SelectedStations hands to callers; IsCancelled and AnimTimer
' are shared by the timer tick and the Escape key.
Imports System.IO
Imports DotSpatial.Controls
Imports DotSpatial.Projections
Imports DotSpatial.Data

Partial Public Class frmGIS
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns the form's own list object, so a caller's reference reflects later clears and
    ''' refills done by GISMap_SelectBoxFinal.
    ''' </summary>
    Public Function SelectedStations() As List(Of String)
        Return lstStations
    End Function

    Public Function AOIRectangle() As RectangleF
        Return _AOIRectangle
    End Function

    ''' <summary>
    ''' Adds one or more chosen shapefiles as map layers, keeps each below polyline layers, and
    ''' remembers the last folder in the "AddLayer" setting.
    ''' </summary>
    Private Sub AddLayer()

        Dim ofdOpen As New OpenFileDialog
        Try

            ' The start folder is the saved setting, or a WRDB folder under My Documents on first
            ' use.
            ofdOpen.InitialDirectory = GetSetting("WRDBGIS", Name, "AddLayer", Path.Combine(My.Computer.FileSystem.SpecialDirectories.MyDocuments, "WRDB"))
            ofdOpen.Filter = "ArcView Shape Files (*.shp)|*.shp"
            ofdOpen.AddExtension = True
            ofdOpen.CheckFileExists = True
            ofdOpen.DefaultExt = ".shp"
            ofdOpen.Multiselect = True
            ofdOpen.Title = "Select GIS Layer(s) to Add"

            If ofdOpen.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then

                Dim strLayer As String = ""
                ' Each file goes through its own close, add and reopen cycle; strLayer ends as the
                ' name of the last layer that loaded and is then selected in the list.
                For Each strShapeFile As String In ofdOpen.FileNames

                    Dim strWRDBFile As String = ""

                    ' The stations shapefile is closed while the new layer is added and is
                    ' reopened from its saved file name once the add has been tried.
                    If WRDBShapefile IsNot Nothing AndAlso Not String.IsNullOrEmpty(WRDBShapefile.Filename) Then
                        strWRDBFile = WRDBShapefile.Filename
                        WRDBShapefile.Close()
                    End If

                    ' When clsLayer.Add returns Nothing, neither the layer name nor the saved
                    ' folder is updated for that file.
                    ActiveLayer = clsLayer.Add(GISMap, strShapeFile)
                    If ActiveLayer IsNot Nothing Then
                        strLayer = ActiveLayer.Name
                        ActiveLayer.MoveBelowPolylineLayers()
                        SaveSetting("WRDBGIS", Name, "AddLayer", Path.GetDirectoryName(strShapeFile))
                    End If
                    ' The stations file is reopened whether or not the add succeeded, because it
                    ' was closed above.
                    If strWRDBFile <> "" Then WRDBShapefile.Open(strWRDBFile)
                Next
                RefreshLayerList()
                lstLayers.Text = strLayer
                ' Zooms to full extent only when the layer count equals the number of files
                ' chosen, e.g. two files into an empty map give two items; with existing layers
                ' the view is kept.
                If lstLayers.Items.Count = ofdOpen.FileNames.Length Then GISMap.ZoomToMaxExtent()
                ofdOpen.Dispose()

            End If

            ofdOpen.Dispose()
            ' Clearing the reference makes the Finally block dispose only when an exception left
            ' the dialog alive.
            ofdOpen = Nothing
        Catch ex As Exception
            ErrorMsg("", ex)
        Finally
            If ofdOpen IsNot Nothing Then ofdOpen.Dispose()
        End Try

    End Sub

    ''' <summary>
    ''' Moves the animation trackbar one step per tick, wrapping to the minimum once the maximum is
    ''' reached.
    ''' </summary>
    Private Sub AnimTimer_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles AnimTimer.Tick

        AnimTimer.Enabled = False ' Prevent event stacking
        ' IsCancelled is cleared and re-checked after the step, so an Escape handled during the
        ' step stops the timer from restarting; between ticks the Escape handler stops the timer.
        IsCancelled = False
        With trkAnim
            If .Value = .Maximum Then
                .Value = .Minimum ' Restart
            Else
                ' Math.Min clamps the step, e.g. value 9, SmallChange 2, Maximum 10 gives 10, and
                ' the next tick wraps to Minimum.
                .Value = Math.Min(.Maximum, .Value + .SmallChange) ' Step one
            End If
        End With
        If Not IsCancelled Then AnimTimer.Enabled = True

    End Sub

    Private Sub btnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelp.Click

        mnuHelpContents.PerformClick()

    End Sub

    Private Sub btnLocation_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLocation.Click

        LocatePlace()

    End Sub

    Private Sub btnWhatsThis_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnWhatsThis.Click

        mnuHelpWhatsThis.PerformClick()

    End Sub

    ''' <summary>
    ''' Shared by three toolbar combos; the sender is disabled during the work to block re-entry and
    ''' re-enabled in Finally, which also runs on the early Return.
    ''' </summary>
    Private Sub cbo_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboDisplay.SelectedIndexChanged, cboPCode.SelectedIndexChanged, cboAggregate.SelectedIndexChanged

        Try

            ' SuspendMapUpdate lets other code change these selections without recalculating or
            ' redrawing.
            If SuspendMapUpdate Then Return
            IsCancelled = False
            CType(sender, ToolStripComboBox).Enabled = False

            If sender Is cboDisplay Then

                CheckDropDownItem(mnuDataDisplay, Me.cboDisplay.SelectedIndex)
                SummarizeStationData()

            ElseIf sender Is cboAggregate Then

                ' Animation controls are enabled only when the aggregate choice is not the first
                ' entry; the index maps onto enumAggregate by position.
                tbAnim.Visible = (Me.cboAggregate.SelectedIndex <> 0)
                mnuViewAnimate.Enabled = (Me.cboAggregate.SelectedIndex <> 0)
                mnuViewAnimateSpeed.Enabled = (Me.cboAggregate.SelectedIndex <> 0)
                CheckDropDownItem(mnuDataAggregate, Me.cboAggregate.SelectedIndex)
                Me.Aggregate = CType(Me.cboAggregate.SelectedIndex, enumAggregate)

                ' An aggregate change resummarizes station data only in OutputData mode; in other
                ' modes the stations are just redrawn below.
                If Mode = enumMode.OutputData Then SummarizeStationData()

            Else
                SummarizeStationData()
                CheckDropDownItem(Me.mnuDataPCode, Me.cboPCode.SelectedIndex)
            End If

            ' Every combo change resets the animation and redraws the stations, whichever branch
            ' ran.
            ResetAnimation()
            RefreshStationsDisplay()

            ProgressComplete()

        Catch ex As Exception
            ErrorMsg("", ex)
        Finally
            CType(sender, ToolStripComboBox).Enabled = True
        End Try

    End Sub

    ''' <summary>
    ''' Copies the current WRDB Project map to the clipboard.
    ''' </summary>
    ''' <param name="Map"></param>
    ''' <remarks></remarks>
    Friend Sub CopyMap(ByVal Map As Map)

        Try

            ' The bitmap matches the control's client size so DrawToBitmap renders the whole map;
            ' Using disposes it once it is on the clipboard.
            Using bmpMap As New Bitmap(Map.ClientRectangle.Width, Map.ClientRectangle.Height)
                Map.DrawToBitmap(bmpMap, New Rectangle(0, 0, Map.ClientRectangle.Width, Map.ClientRectangle.Height))
                My.Computer.Clipboard.SetImage(bmpMap)
            End Using

        Catch ex As Exception
            ErrorMsg("", ex)
        End Try

    End Sub

    ''' <summary>
    ''' In DisplayStations mode with a valid stations shapefile, the existing file is reused.
    ''' Otherwise rows come from the database (StationsList Nothing) or from StationsList lines of
    ''' ID, name, type, latitude and longitude, and the shapefile is rebuilt.
    ''' </summary>
    Private Sub CreateStationsLayer(Optional ByVal StationsList As List(Of String) = Nothing)

        Try

            ' The old shapefile is closed before its layer is removed and its files are deleted
            ' below.
            If WRDBShapefile IsNot Nothing Then WRDBShapefile.Close()

            ' Only the first exact legend match is removed; Exit For is needed because changing
            ' the collection while enumerating it would throw.
            For Each lyr As IMapLayer In GISMap.Layers
                If lyr.LegendText = WRDBLayerName Then
                    GISMap.Layers.Remove(lyr)
                    Exit For
                End If
            Next

            WRDBShapefile = New PointShapefile

            ' Inside this branch Mode is always DisplayStations, so the Select Case below always
            ' picks a triangle turned 90 degrees.
            If Mode = enumMode.DisplayStations AndAlso WRDBProject.IsStationShapefileValid Then
                ActiveLayer = clsLayer.Add(GISMap, WRDBShapeFileName)
                If ActiveLayer Is Nothing Then Return
                With CType(ActiveLayer, clsLayerPoint)
                    .Name = WRDBLayerName
                    Select Case Mode
                        Case enumMode.SelectStations, enumMode.AreaOfInterest
                            .PointShape = DotSpatial.Symbology.PointShape.Ellipse
                        Case Else
                            .PointShape = DotSpatial.Symbology.PointShape.Triangle
                            .PointAngle = 90
                    End Select
                    WRDBLayer = CType(.Layer, MapPointLayer)
                End With
                lstLayers.Text = WRDBLayerName
                WRDBShapefile.Open(WRDBShapeFileName)
                Return
            End If

            Try

                Dim dt As DataTable = Nothing

                If StationsList Is Nothing Then
                    Dim strSQL As String = ""
                    Dim strFields As String = "Station_ID as Station_ID,Station_Name as Stat_Name,Station_Type as Stat_Type,Latitude,Longitude"
                    ' GisQuickTable keeps only the five core fields; otherwise the extra station
                    ' attributes are queried too.
                    If Not WRDBProject.GisQuickTable Then strFields &= ",Data_Freq,Elevation,Branch_ID,Reach_ID,River_Mile,Dr_Area,Stations.Agency as Agency,Ref_ID,Remarks,Other,HUC"
                    With WRDBProject
                        If ModeSettings.SelectStationsFromDataTable Then
                            ' Selecting from a data table returns only stations that have rows in
                            ' it, joined to STATIONS for coordinates; stations lacking latitude or
                            ' longitude are left out in both queries.
                            strSQL = String.Format("SELECT DISTINCT Dta.{0} FROM ({1} Dta LEFT OUTER JOIN STATIONS ON Dta.Station_ID=Stations.Station_ID) WHERE Latitude IS NOT NULL AND Longitude IS NOT NULL", strFields, ModeSettings.DataTableName)
                            .CopyPDoxSupportTables(.GetTableType(ActiveTableName), New WRDB.Project.clsProject.enumTableTypes() {WRDB.Project.clsProject.enumTableTypes.Stations})
                        Else
                            strSQL = String.Format("SELECT {0} FROM STATIONS WHERE Latitude IS NOT NULL AND Longitude IS NOT NULL", strFields)
                        End If
                        WriteProgress("Loading data...")
                        ' When the query fails the method returns without a new layer, though the
                        ' outer Finally still runs.
                        If Not .DB.AddTable(dt, strSQL) Then Return
                        ProgressComplete()
                    End With
                    ' The key on Station_ID lets Rows.Find match result rows; setting it throws if
                    ' two rows share an ID, which the inner Catch reports.
                    dt.PrimaryKey = New DataColumn() {dt.Columns("Station_ID")}
                    If dt.Rows.Count = 0 Then Return
                Else
                    dt = New DataTable
                    dt.Columns.Add("Station_ID", GetType(String))
                    dt.Columns.Add("Station_Name", GetType(String))
                    dt.Columns.Add("Station_Type", GetType(String))
                    dt.Columns.Add("Latitude", GetType(Double))
                    dt.Columns.Add("Longitude", GetType(Double))
                    WriteProgress("Loading data...")
                    For Each strLine As String In StationsList
                        ' Tab-separated fields fill the five columns in order and DataTable
                        ' converts the coordinate text to Double; a line with more than five
                        ' fields throws.
                        dt.Rows.Add(strLine.Split(ControlChars.Tab))
                        Application.DoEvents()
                    Next
                    ProgressComplete()
                    dt.PrimaryKey = New DataColumn() {dt.Columns("Station_ID")}
                    If dt.Rows.Count = 0 Then Return
                End If

                ' Column 0 of dtResults is skipped as the station key; the other columns are typed
                ' by name: NUM, MONTH or YEAR give Integer (checked first, so "Date_Num" is
                ' Integer), DATE gives Date, anything else Double.
                If dtResults IsNot Nothing Then
                    For intCol As Integer = 1 To dtResults.Columns.Count - 1
                        With dtResults.Columns(intCol)
                            Dim typ As Type = GetType(Double)
                            If .ColumnName.ToUpper.Contains("NUM") Or .ColumnName.ToUpper.Contains("MONTH") Or .ColumnName.ToUpper.Contains("YEAR") Then
                                typ = GetType(Integer)
                            ElseIf .ColumnName.ToUpper.Contains("DATE") Then
                                typ = GetType(Date)
                            Else
                                typ = GetType(Double)
                            End If
                            dt.Columns.Add(.ColumnName, typ)
                        End With
                    Next
                    ' Result rows whose Station_ID is not among the loaded stations are dropped.
                    For Each rowResult As DataRow In dtResults.Rows
                        Dim rowStation As DataRow = dt.Rows.Find(rowResult("Station_ID"))
                        If rowStation IsNot Nothing Then
                            For intResultCol As Integer = 1 To dtResults.Columns.Count - 1
                                Dim strColumn As String = dtResults.Columns(intResultCol).ColumnName
                                rowStation(strColumn) = rowResult(strColumn)
                            Next
                        End If
                    Next
                End If

                With GISMap
                    ' This second pass runs backward and ignores case, removing one matching
                    ' layer.
                    For intLayer As Integer = .Layers.Count - 1 To 0 Step -1
                        If .Layers(intLayer).LegendText.Equals(WRDBLayerName, StringComparison.OrdinalIgnoreCase) Then
                            .Layers.RemoveAt(intLayer)
                            Exit For
                        End If
                    Next
                End With

                Dim NumStations As Integer = 0
                WRDBShapefile = New PointShapefile

                With WRDBShapefile

                    Dim strFile As String = ""
                    Try
                        ' The five files of the old stations shapefile are deleted so SaveAs
                        ' starts clean; a delete failure aborts only if the file still exists
                        ' afterwards.
                        For intExt As Short = 1 To 5
                            Dim strExt As String = CStr(Choose(intExt, "shp", "shx", "dbf", "prj", "mwsr"))
                            strFile = Path.ChangeExtension(WRDBShapeFileName, strExt)
                            If My.Computer.FileSystem.FileExists(strFile) Then My.Computer.FileSystem.DeleteFile(strFile)
                        Next
                    Catch ex As Exception
                        If My.Computer.FileSystem.FileExists(strFile) Then
                            WarningMsg("Unable to delete file: {0}; it may be locked by another program.", strFile)
                            Return
                        End If
                    End Try

                    If Not My.Computer.FileSystem.DirectoryExists(Path.GetDirectoryName(WRDBShapeFileName)) Then My.Computer.FileSystem.CreateDirectory(Path.GetDirectoryName(WRDBShapeFileName))

                    If WRDBShapefile IsNot Nothing Then
                        .IndexMode = True
                        ' The shapefile's attribute table takes dt's schema, so the
                        ' field-by-position copy below lines up.
                        For intCol As Integer = 0 To dt.Columns.Count - 1
                            Dim col As DataColumn
                            With dt.Columns(intCol)
                                col = New DataColumn(.ColumnName, .DataType)
                            End With
                            .DataTable.Columns.Add(col)
                        Next

                        Dim intRow As Integer = 0
                        Dim MinX As Double = Double.MaxValue
                        Dim MaxX As Double = -MinX

                        For Each row As DataRow In dt.Rows
                            ' Longitude is forced negative, e.g. 84.4 and -84.4 both become -84.4;
                            ' null coordinates become 0 and fail the range test.
                            Dim sngX As Single = -Math.Abs(TestNull(row("Longitude"), 0))
                            Dim sngY As Single = TestNull(row("Latitude"), 0)
                            ' Keeps points with absolute longitude between 1 and 180 and latitude
                            ' between 1 and 90, so latitude -33 or longitude 0.5 is skipped.
                            If Math.Abs(sngX) > 1 And sngY > 1 And Math.Abs(sngX) < 180 And sngY < 90 Then
                                MinX = Math.Min(MinX, sngX)
                                MaxX = Math.Max(MaxX, sngX)
                                Dim shp As New Shape(New DotSpatial.Topology.Coordinate(sngX, sngY))
                                Dim newRow As DataRow = .DataTable.NewRow
                                For intField As Integer = 0 To .DataTable.Columns.Count - 1
                                    newRow(intField) = row(intField)
                                Next
                                .AddShape(shp)
                                .DataTable.Rows.Add(newRow)
                            End If
                            intRow += 1
                            ' Progress is reported against Rows.Count - 1, for each row including
                            ' skipped ones.
                            WriteProgress(intRow, dt.Rows.Count - 1, "Creating WRDB stations shape file...")
                        Next

                        WriteProgress("Saving shape file...")
                        NumStations = .DataTable.Rows.Count
                        ' The file is saved as latitude/longitude and reprojected afterwards when
                        ' the project projection is not lat/long.
                        .Projection = New ProjectionInfo
                        .Projection.IsLatLon = True
                        .SaveAs(WRDBShapeFileName, True)
                        .Close()

                        ' NumStations counts only rows that passed the coordinate filter.
                        If NumStations = 0 Then WarningMsg("No stations have been added to the WRDB Stations layer because none of the selected data items referenced stations with valid latitude and longitude.")

                        If NumStations > 0 And ProjectProjection IsNot Nothing AndAlso Not ProjectProjection.IsLatLon Then Reproject(GISMap, WRDBShapeFileName, ProjectProjection, True)
                    End If

                    ' Layer events are held while the layer is added and styled; they resume in
                    ' the outer Finally.
                    GISMap.Layers.SuspendEvents()

                    ActiveLayer = clsLayer.Add(GISMap, WRDBShapeFileName)
                    If ActiveLayer Is Nothing Then Return
                    With CType(ActiveLayer, clsLayerPoint)
                        .Name = WRDBLayerName
                        ' Selection and area-of-interest modes draw larger circles (size 20) than
                        ' the size 12 triangles used elsewhere.
                        Select Case Mode
                            Case enumMode.SelectStations, enumMode.AreaOfInterest
                                .PointShape = DotSpatial.Symbology.PointShape.Ellipse
                                .PointSize = 20
                            Case Else
                                .PointShape = DotSpatial.Symbology.PointShape.Triangle
                                .PointSize = 12
                                .PointAngle = 90
                        End Select
                        WRDBLayer = CType(.Layer, MapPointLayer)
                    End With
                    ' Reopening keeps WRDBShapefile pointed at the saved file so AddLayer can
                    ' close and reopen it later.
                    WRDBShapefile.Open(WRDBShapeFileName)
                End With

                dt.Dispose()

            Catch ex As Exception
                ErrorMsg("", ex)
            Finally
                ProgressComplete()
            End Try

        Catch ex As Exception
            ErrorMsg("", ex)
        Finally
            ' Station ID labels are attached but hidden, and this runs after errors too whenever
            ' WRDBLayer is set.
            If WRDBLayer IsNot Nothing Then
                Dim fnt As New Font("Tahoma", 8)
                GISMap.AddLabels(WRDBLayer, "[STATION_ID]", fnt, Color.Black)
                With WRDBLayer.LabelLayer.Symbolizer
                    .PreventCollisions = False
                    .OffsetY = 12
                    WRDBLayer.LabelLayer.IsVisible = False
                End With
            End If
            GISMap.Layers.ResumeEvents()
            RefreshLayerList()
        End Try

    End Sub

    ''' <summary>
    ''' Enter in the location box runs the place search; Escape stops the animation and clears
    ''' selection over the current view.
    ''' </summary>
    Private Sub frmGIS_KeyPress(ByVal sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress

        'Hook the enter key on the search location field
        If txtLocation.Focused And e.KeyChar = ControlChars.Cr Then
            LocatePlace()
            e.Handled = True

            'Cancel animation on escape
        ElseIf e.KeyChar = ChrW(27) Then
            ' Setting IsCancelled also stops a tick that is mid-step from re-enabling the timer.
            IsCancelled = True
            AnimTimer.Enabled = False
            With GISMap
                ' The envelope is built as minimum X, maximum X, minimum Y, maximum Y from the
                ' visible extents.
                .ClearSelection(New DotSpatial.Topology.Envelope(.ViewExtents.X, .ViewExtents.X + .ViewExtents.Width, .ViewExtents.Y, .ViewExtents.Y + .ViewExtents.Height))
            End With
        End If

    End Sub

    Private Sub GISMap_MouseDown(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles GISMap.MouseDown

        ' Middle button switches to panning; the extents handler below returns to Select once the
        ' view changes, so panning lasts for one move.
        If e.Button = Windows.Forms.MouseButtons.Middle Then GISMap.FunctionMode = FunctionMode.Pan

    End Sub

    Private Sub GISMap_ExtentsChanged(sender As Object, e As System.EventArgs) Handles GISMap.ViewExtentsChanged

        GISMap.FunctionMode = DotSpatial.Controls.FunctionMode.Select
        ' Coordinates shown for the old view no longer apply after the extents change.
        lstCoords.Clear()

    End Sub

    Private Sub GISMap_MouseDownEvent(sender As Object, e As System.Windows.Forms.MouseEventArgs)

        ' The context menu opens at the cursor, converted from screen to form coordinates.
        If e.Button = Windows.Forms.MouseButtons.Right Then
            ContextMenuMap.Show( _
                Me, Me.PointToClient(Control.MousePosition))

        ElseIf Mode = enumMode.AreaOfInterest And Me.AOIDrawingHandle <> -1 Then
            ' In area-of-interest mode any other click ends handle dragging by setting the handle
            ' to -1.
            Me.AOIDrawingHandle = -1
        End If

    End Sub

    Private Sub GISMap_SelectBoxDrag(sender As Object, e As System.EventArgs) Handles GISMap.SelectionChanged

    End Sub

    ''' <summary>
    ''' Rebuilds lstStations and the info text from the selected feature indexes when the map is in
    ''' Select mode and station selection is allowed.
    ''' </summary>
    Private Sub GISMap_SelectBoxFinal(sender As Object, e As System.EventArgs) Handles GISMap.SelectionChanged

        Try

            With GISMap
                If .FunctionMode = FunctionMode.Select Then
                    If Me.ModeSettings.AllowStationSelection AndAlso Me.WRDBLayer IsNot Nothing AndAlso Me.WRDBLayer.Selection IsNot Nothing Then

                        lstStations.Clear()
                        txtInfo.Text = "Selected Stations:"

                        For Each intHandle As Integer In CType(Me.WRDBLayer.Selection, DotSpatial.Symbology.IndexSelection)

                            ' Columns 0, 1 and 2 are ID, name and type because CreateStationsLayer
                            ' builds the table in that order.
                            Dim strStation As String = TestNull(Me.WRDBLayer.DataSet.DataTable.Rows(intHandle)(0), "")
                            Dim strStatName As String = TestNull(Me.WRDBLayer.DataSet.DataTable.Rows(intHandle)(1), "")
                            Dim strStatType As String = TestNull(Me.WRDBLayer.DataSet.DataTable.Rows(intHandle)(2), "")

                            ' In SelectStations mode only stations whose type matches the display
                            ' combo text are kept, unless its first entry is chosen; other modes
                            ' keep all.
                            If Mode <> enumMode.SelectStations Or cboDisplay.SelectedIndex = 0 Or cboDisplay.Text = strStatType Then
                                lstStations.Add(strStation)
                                With txtInfo
                                    .Text = .Text & vbCrLf & strStation & ": " & strStatName
                                End With
                            End If
                        Next
                        ' The Select button shows only when at least one station was collected.
                        If ModeSettings.AllowStationSelection Then btnSelect.Visible = lstStations.Count > 0
                    End If
                End If
            End With

        Catch ex As Exception
            ErrorMsg("", ex)
        Finally
            ProgressComplete()
        End Try

    End Sub

End Class
