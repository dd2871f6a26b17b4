' Lets the user choose a hydrologic unit and a set of data layers from one of three sources,
' downloads them with D4EM, and adds the results to the main GIS map. The code can be typed into
' txtHUC, or the user clicks Select to load reference shapefiles into the local HucMap and picks
' one watershed polygon, whose CU value fills txtHUC. A valid code plus at least one checked data
' type enables Download. The downloads then run on a background task while the UI thread polls it,
' and the shapefiles and rasters found afterwards are added to GISForm's map. IsDownloading and
' IsCancelled are shared by the close button, the FormClosing handler, the polling loop and the
' worker, so closing during a download becomes a cancel request.
Imports D4EM.Data
Imports DotSpatial.Controls
Imports DotSpatial.Data
Imports DotSpatial.Symbology
Imports DotSpatial.Topology
Imports System.IO.Path
Imports System.Threading.Tasks
Imports WRDB.GIS.modGIS
Public Class frmD4EM
    ''' <summary>
    ''' Set by the Close/Cancel button or by a confirmed FormClosing prompt. It is read by the
    ''' worker as each group starts and by the polling loop in DownloadLayers, and is reset to False
    ''' at the start of each download.
    ''' </summary>
    Dim IsCancelled As Boolean = False
    ''' <summary>
    ''' True from just after the main map's layer events are suspended until the Finally block of
    ''' DownloadLayers. While it is true, the form refuses to close and the close button only
    ''' requests cancellation.
    ''' </summary>
    Dim IsDownloading As Boolean = False

    Public Sub New()
        InitializeComponent()
        AddHandler HucMap.MouseMove, AddressOf HucMap_MouseMove
    End Sub

    Private Sub btnDownload_Click(sender As Object, e As EventArgs) Handles btnDownload.Click
        ' DownloadLayers keeps this handler busy until it returns, because it pumps messages
        ' itself while waiting. Close therefore runs afterwards whatever the outcome, including an
        ' invalid code or a cancel.
        tblMap.Visible = False
        DownloadLayers()
        Close()
    End Sub

    Private Sub btnClose_Click(sender As Object, e As EventArgs) Handles btnClose.Click
        ' During a download this button's caption is "Cancel". It only raises the flag and shows
        ' the status label, and the polling loop in DownloadLayers ends the wait. When no download
        ' is running it closes the form at once.
        IsCancelled = True
        lblStatus.Visible = True
        If Not IsDownloading Then Close()
    End Sub
    
    Private Sub cboCategory_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboCategory.SelectedIndexChanged
        With lstDataTypes.Items
            .Clear()
            ' "All" always sits at index 0. lstDataTypes_ItemCheck treats index 0 as the master
            ' toggle, and DownloadLayers skips this text.
            .Add("All")

            ' Index order 0 BASINS, 1 USGS, 2 NHDPlus must match the DownloadMode cases and the
            ' parallelism check in DownloadLayers. Each item's text must match a GroupName case
            ' there exactly, or the worker reaches Case Else and throws.
            Select Case cboCategory.SelectedIndex
                Case 0 'BASINS
                    .AddRange({"BASINS Core",
                               "Census Data",
                               "DEM Grid",
                               "GIRAS Land Use",
                               "12-Digit Cataloging Unit Boundaries",
                               "Legacy STORET Stations",
                               "National Elevation Dataset",
                               "National Hydrologic Dataset"
                              })

                Case 1 'USGS
                    .AddRange({"1992 LandCover",
                               "2001 LandCover",
                               "2001 Canopy",
                               "2001 Impervious",
                               "2006 LandCover",
                               "2006 Impervious",
                               "NED 1 ArcSecond",
                               "NED 1/3 ArcSecond"
                              })

                Case 2 'NHDPlus
                    .AddRange({"Catchment Grid",
                               "Catchment Polygons",
                               "Elevation Grid",
                               "Flow Accumulation Grid",
                               "Flow Direction Grid",
                               "Slope Grid",
                               "Hydrography Area",
                               "Hydrography Flowline",
                               "Hydrography Line",
                               "Hydrography Point",
                               "Hydrography Waterbody",
                               "Hydrologic Units-Region Polygons",
                               "Hydrologic Units-Sub Basin Polygons",
                               "Hydrologic Units-Sub Watershed Polygons",
                               "Hydrologic Units-Watershed Polygons"})
            End Select
        End With
    End Sub

    Private Sub lstDataTypes_ItemCheck(sender As Object, e As ItemCheckEventArgs) Handles lstDataTypes.ItemCheck
        ' Static guard against re-entry. SetItemChecked and SetItemCheckState below raise
        ' ItemCheck again, and the flag makes those nested calls return at once, so only the
        ' user's click drives this logic.
        Static ItemBeingChecked As Boolean = False

        Try
            If ItemBeingChecked Then Exit Sub

            ItemBeingChecked = True

            With lstDataTypes

                ' Toggling "All" copies its new state to every data item.
                If e.Index = 0 Then 'All item was checked/unchecked
                    For Item As Integer = 1 To .Items.Count - 1
                        .SetItemChecked(Item, CType(e.NewValue, Boolean))
                    Next
                Else
                    Dim CheckAll As Boolean = True
                    Dim CheckNone As Boolean = False

                    ' ItemCheck is raised before the list commits the change, so the clicked item
                    ' is judged by e.NewValue (0 is Unchecked) and every other item by its current
                    ' state. This pass leaves CheckAll true only if every data item will be
                    ' checked.
                    For Item As Integer = 1 To .Items.Count - 1

                        If Item = e.Index Then

                            If e.NewValue = 0 Then CheckAll = False

                        ElseIf Not .GetItemChecked(Item) Then

                            CheckAll = False
                        End If
                    Next

                    ' This second pass leaves the flag true if any data item will be checked.
                    For Item As Integer = 1 To .Items.Count - 1

                        If Item = e.Index Then

                            If e.NewValue = CheckState.Checked Then CheckNone = True

                        ElseIf .GetItemChecked(Item) Then

                            CheckNone = True
                        End If
                    Next

                    ' Example with three data items: two are checked and the user checks the
                    ' third, so CheckAll stays true and "All" becomes Checked. If the user then
                    ' unchecks one of the three, "All" becomes Indeterminate. Unchecking the last
                    ' checked item makes it Unchecked.
                    .SetItemCheckState(0, IIf(CheckAll, CheckState.Checked, IIf(CheckNone, CheckState.Indeterminate, CheckState.Unchecked)))
                End If
            End With

            Application.DoEvents()

            UpdateBtnDownload()

        Catch ex As Exception
            ErrorMsg("", ex)
        Finally
            ' Clearing the guard in Finally matters: if an error left it set, every later check
            ' would return early and the "All" item would stop following the data items.
            ItemBeingChecked = False
        End Try
    End Sub

    Private Sub frmD4EM_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' While downloading, the close is refused every time. Confirming the prompt only sets the
        ' flag, the polling loop then exits, and the Close call in btnDownload_Click runs again
        ' with IsDownloading False and succeeds.
        If IsDownloading Then
            If WarningMsg("Do you want to abort the downloading operation?") = Windows.Forms.DialogResult.OK Then
                IsCancelled = True
            End If

            e.Cancel = True
        End If
    End Sub

    Private Sub frmD4EM_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        ' 27 is the Escape key code, which returns the map to pan mode.
        If e.KeyCode = 27 Then
            HucMap.FunctionMode = FunctionMode.Pan
        End If
    End Sub

    Private Sub frmD4EM_Load(sender As Object, e As EventArgs) Handles Me.Load
        lblFiles.Text = GISForm.LayerDirectory
        lblCache.Text = GISForm.CacheDirectory

        ' GetSetting reads Visual Basic's per-user application settings under "WRDBGIS" and this
        ' form's name. DownloadLayers writes these values only after a code passes validation.
        cboHUC.Text = GetSetting("WRDBGIS", Me.Name, "cboHUC", "HUC8")
        txtHUC.Text = GetSetting("WRDBGIS", Me.Name, "HUC", "")
        lblHUCName.Text = GetSetting("WRDBGIS", Me.Name, "HUCName", "")

        ' Moving from the initial -1 to 0 raises cboCategory_SelectedIndexChanged, which fills the
        ' list with the BASINS items.
        cboCategory.SelectedIndex = 0

        ' The button stays disabled until UpdateBtnDownload sees a code of the right length and at
        ' least one checked item.
        btnDownload.Enabled = False
    End Sub

    Private Sub frmD4EM_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        ' Detaches the selection handler that btnSelect_Click attaches.
        RemoveHandler HucMap.SelectionChanged, AddressOf MapSelectionChanged
    End Sub

    Private Sub btnSelect_Click(sender As Object, e As EventArgs) Handles btnSelect.Click
        Cursor = Cursors.WaitCursor

        ' Counties and states are outline-only reference layers with selection disabled, so clicks
        ' can only select polygons in the HUC layer.
        LoadIfNotFound("cnty", "Political", "Counties", Color.Gray, 1, True, False, False, True, 20)
        LoadIfNotFound("st", "Political", "States", Color.Red, 3, True, False, False, False)

        ' Choose maps combo index 0 to huc250d3 (the HUC8 choice) and index 1 to huc12. IsSelected
        ' True makes this the map's selected layer, which MapSelectionChanged checks for.
        Dim hHUCLayer As FeatureLayer = LoadIfNotFound(Choose(cboHUC.SelectedIndex + 1, "huc250d3", "huc12"),
                    "Hydrology", "HUC Basins", Color.Blue, 2, True, True, True, True, 10)

        ' Nothing comes back when the shapefile is missing or loading failed; the map panel then
        ' stays hidden.
        If hHUCLayer IsNot Nothing Then
            'Zoom to the HUC extents:
            HucMap.ViewExtents = hHUCLayer.Extent

            tblMap.Visible = True

            'Make the map active (if we don't do this first, then Map.Focus() can't be set):
            HucMap.Select()

            frmInfoMsg.ShowInfoMsg("Select HUC Watershed", "To select the desired HUC watershed, zoom/pan to your geographic area of interest and then select the watershed by clicking on it.\n\nNote: you are initially set to 'Pan/Zoom' mode where you left click and drag to pan, and roll the mouse wheel to zoom. To select a particular HUC, you must change to 'Select' mode by clicking on the top toolbar button. You can also toggle between Select and Pan/Zoom modes by double-clicking on the map.")

            ' Select mode is set directly, so the toolbar and menu check marks are not updated to
            ' match.
            HucMap.FunctionMode = FunctionMode.Select

            ' From here on, each selection change on the map refreshes txtHUC and lblHUCName.
            AddHandler HucMap.SelectionChanged, AddressOf MapSelectionChanged
        End If

        Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Reuses a layer already on HucMap when one reads the named shapefile. Otherwise it loads the
    ''' file from the application's data\National folder into a group named GroupName, creating that
    ''' group when none matches. It returns Nothing after reporting a missing file or an error.
    ''' </summary>
    Private Function LoadIfNotFound(ByVal ShapeFileName As String,
                 ByVal GroupName As String,
                 ByVal LayerName As String,
                 ByVal OutlineColor As Color,
                 ByVal OutlineWidth As Integer,
                 ByVal Visible As Boolean,
                 ByVal CanSelect As Boolean,
                 ByVal IsSelected As Boolean,
                 Optional ByVal UseDynamic As Boolean = False,
                 Optional ByVal DynamicWidth As Double = 0) As FeatureLayer
        Try
            With HucMap
                Dim GroupIndex As MapGroup = Nothing
                For Each grp As MapGroup In .GetAllGroups
                    For Each lyr As IMapLayer In grp.GetLayers
                        ' The match is on the base file name, ignoring case, so "cnty" matches a
                        ' layer whose data file is cnty.shp in any folder. A matching layer is
                        ' only made visible; the styling arguments are ignored for it.
                        If TypeOf lyr Is FeatureLayer AndAlso String.Equals(GetFileNameWithoutExtension(CType(lyr, FeatureLayer).DataSet.Filename), ShapeFileName, StringComparison.OrdinalIgnoreCase) Then
                            lyr.IsVisible = True
                            Return CType(lyr, FeatureLayer)
                        End If
                    Next
                Next
                'layer was not found; search for the group by name and use the first one found
                For Each Group As MapGroup In .GetAllGroups()
                    ' The first group whose legend text matches, ignoring case, receives the new
                    ' layer.
                    If String.Equals(Group.LegendText, GroupName, StringComparison.OrdinalIgnoreCase) Then
                        GroupIndex = Group
                        Exit For 'GroupIndex found
                    End If
                Next
                If GroupIndex Is Nothing Then 'add new group
                    GroupIndex = New MapGroup(HucMap, GroupName)
                End If

                'couldn't find layer by ShapeFileName, create new layer using ShapeFileName
                Dim l_shp As String = String.Format("{0}\data\National\{1}.shp", My.Application.Info.DirectoryPath, ShapeFileName)
                If Not My.Computer.FileSystem.FileExists(l_shp) Then
                    WarningMsg("Unable to find the required reference shape file: {0}.", l_shp.Replace("\", "\\"))
                    Return Nothing
                End If
                Dim AddedLayer As FeatureLayer = GroupIndex.Layers.Add(l_shp)
                AddedLayer.LegendText = LayerName
                ' Each reference layer is reprojected to modGIS.ProjectProjection so that the
                ' counties, states and HUC outlines line up on the same map.
                AddedLayer.Reproject(modGIS.ProjectProjection)
                ' Create an outline pattern
                Dim pat As New SimplePattern(OutlineColor)
                pat.Opacity = 0.5F 'Tried to make sure outline layer doesn't mess with the rendering of other project layers, but didn't work
                ' A transparent fill draws only the outline, so layers beneath stay visible.
                Dim Symbo As New PolygonSymbolizer(Color.Transparent, OutlineColor, OutlineWidth)
                ' Apply the symbolizer to the layer
                AddedLayer.Symbolizer = Symbo
                AddedLayer.IsVisible = Visible
                AddedLayer.SelectionEnabled = CanSelect
                AddedLayer.IsSelected = IsSelected
                ' With UseDynamic True, the layer is drawn only when the view is zoomed in past
                ' DynamicWidth. Counties use 20 and the HUC layer 10, while states leave it off
                ' and are always drawn.
                AddedLayer.DynamicVisibilityMode = DynamicVisibilityMode.ZoomedIn
                AddedLayer.UseDynamicVisibility = UseDynamic
                AddedLayer.DynamicVisibilityWidth = DynamicWidth
                Return AddedLayer
            End With
        Catch ex As Exception
            ErrorMsg("", ex)
            Return Nothing
        End Try
    End Function

    Private Sub MapSelectionChanged(sender As Object, e As EventArgs)
        'If there is a selected Polygon in HUC15, then extract it's CU:
        With HucMap
            ' Both fields are cleared first, so any selection that is not exactly one qualifying
            ' polygon leaves them blank.
            txtHUC.Text = ""
            lblHUCName.Text = ""
            If TypeOf .Layers.SelectedLayer Is MapPolygonLayer Then
                Dim hSelectedLayer As MapPolygonLayer = .Layers.SelectedLayer
                ' The layer needs a CU column, which supplies the code. The display name comes
                ' from CATNAME when that column exists, otherwise from HU_12_Name.
                If hSelectedLayer.DataSet.DataTable.Columns.Contains("CU") Then
                    'CATNAME is only for HUC15; the HUC12 layer names its units in HU_12_Name
                    If hSelectedLayer.DataSet.DataTable.Columns.Contains("CATNAME") OrElse hSelectedLayer.DataSet.DataTable.Columns.Contains("HU_12_Name") Then
                        ' An empty or multiple selection leaves the fields blank.
                        If hSelectedLayer.Selection.Count = 1 Then
                            txtHUC.Text = hSelectedLayer.Selection.ToFeatureList(0).DataRow("CU")
                            lblHUCName.Text = hSelectedLayer.Selection.ToFeatureList(0).DataRow(If(hSelectedLayer.DataSet.DataTable.Columns.Contains("CATNAME"), "CATNAME", "HU_12_Name"))
                        End If
                    End If
                End If
            End If
        End With
    End Sub
    
    Private Function LoadDLL(ByVal FileName As String) As Reflection.Assembly
        ' The path is the application directory plus Plugins\GDAL\ plus FileName and ".dll". A
        ' missing file raises FileLoadException carrying that path instead of attempting the load.
        Dim FilePath As String = Combine(My.Application.Info.DirectoryPath, "Plugins\GDAL\", FileName & ".dll")
        If My.Computer.FileSystem.FileExists(FilePath) Then
            Return System.Reflection.Assembly.LoadFrom(FilePath)
        Else
            Throw New System.IO.FileLoadException("Unable to find required library; please reinstall the application.", FilePath)
        End If
    End Function

    Private Sub DownloadLayers()
        Try
            ' For example, "0307010" with HUC8 selected fails the length test, and letters fail
            ' IsNumeric. Even this early exit runs the Finally block below.
            Dim sHUC As String = txtHUC.Text.Trim
            ' Index 0 (HUC8) requires 8 digits and index 1 (HUC12) requires 12.
            Dim iHucLen As Integer = CInt(Choose(cboHUC.SelectedIndex + 1, 8, 12))
            If Not (sHUC.Length = iHucLen And IsNumeric(sHUC)) Then
                WarningMsg("The HUC must be a valid 8- or 12-digit hydrologic unit code.")
                Exit Sub
            End If

            'Save for the program to reload next time:
            SaveSetting("WRDBGIS", Me.Name, "cboHUC", cboHUC.Text)
            ' Settings are saved only after validation, so the Load handler restores the last
            ' accepted code and its name.
            SaveSetting("WRDBGIS", Me.Name, "HUC", sHUC)
            SaveSetting("WRDBGIS", Me.Name, "HUCName", lblHUCName.Text)

            'Initialize the D4EM operations:
            Dim lyrSpec As LayerSpecification = Choose(cboHUC.SelectedIndex + 1, D4EM.Data.Region.RegionTypes.huc8, D4EM.Data.Region.RegionTypes.huc12)
            Dim hRegion As New D4EM.Data.Region(lyrSpec, sHUC)
            Dim Proj As New D4EM.Data.Project(ProjectProjection, GISForm.CacheDirectory, GISForm.LayerDirectory, hRegion, False, False, False, False)

            ' Layer events on the main map are suspended while files are added. Every exit after
            ' this point calls ResumeEvents: the cancel branch in the polling loop, the normal
            ' end, and the Catch block.
            GISForm.GISMap.Layers.SuspendEvents()

            IsCancelled = False
            IsDownloading = True
            btnDownload.Enabled = False
            btnClose.Text = "Cancel"

            Dim swTimer As New Stopwatch
            swTimer.Start()

            ' The category is read here on the UI thread; the worker uses only this copy, never
            ' the combo box.
            Dim DownloadMode As Integer = cboCategory.SelectedIndex

            ' Each key is the full path of a downloaded .shp or .tif file, and each value is the
            ' list item text later passed to ApplyRendering. Worker threads fill it under
            ' SyncLock, as they do Warnings.
            Dim Layers As Dictionary(Of String, String) = New Dictionary(Of String, String)
            Dim Warnings As List(Of String) = New List(Of String)
            Dim GroupNames As List(Of String) = New List(Of String)

            'Populate anything but "All"
            For Each item In lstDataTypes.CheckedItems
                If item.ToString <> "All" Then GroupNames.Add(item.ToString)
            Next

            ' gps is shared by the workers and incremented atomically; gpCount is fixed before
            ' they start.
            Dim gps As Integer = 0
            Dim gpCount As Integer = GroupNames.Count

            GISForm.WriteProgress("Downloading {0} layers; please stand by...", GroupNames.Count)

            Dim HUC As New Task(Sub()
                Dim p As New ParallelOptions
                ' BASINS and NHDPlus groups run one at a time. Only the USGS category lets
                ' Parallel.ForEach run several groups at once.
                If DownloadMode <> 1 Then
                    p.MaxDegreeOfParallelism = 1
                End If

                Parallel.ForEach(GroupNames, p, Sub(GroupName As String)

                                                    ' Cancellation is checked only when a group starts.
                                                    ' A group that is already downloading runs to its
                                                    ' end.
                                                    If IsCancelled Then
                                                        Exit Sub
                                                    End If

                                                    Dim hLyrSpec As LayerSpecification = Nothing

                                                    Select Case GroupName
                                                        Case "BASINS Core"
                                                            hLyrSpec = D4EM.Data.Source.BASINS.LayerSpecifications.core31.all
                                                        Case "Census Data"
                                                            hLyrSpec = D4EM.Data.Source.BASINS.LayerSpecifications.Census.all
                                                        Case "DEM Shapefile"
                                                            hLyrSpec = D4EM.Data.Source.BASINS.LayerSpecifications.dem
                                                        Case "DEM Grid"
                                                            hLyrSpec = D4EM.Data.Source.BASINS.LayerSpecifications.DEMG
                                                        Case "GIRAS Land Use"
                                                            hLyrSpec = D4EM.Data.Source.BASINS.LayerSpecifications.giras
                                                        Case "12-Digit Cataloging Unit Boundaries"
                                                            hLyrSpec = D4EM.Data.Source.BASINS.LayerSpecifications.huc12
                                                        Case "Legacy STORET Stations"
                                                            hLyrSpec = D4EM.Data.Source.BASINS.LayerSpecifications.lstoret
                                                        Case "National Elevation Dataset"
                                                            hLyrSpec = D4EM.Data.Source.BASINS.LayerSpecifications.NED
                                                        Case "National Hydrologic Dataset"
                                                            hLyrSpec = D4EM.Data.Source.BASINS.LayerSpecifications.nhd
                                                        Case "Permit Compliance System"
                                                            hLyrSpec = D4EM.Data.Source.BASINS.LayerSpecifications.pcs3

                                                        Case "1992 LandCover"
                                                            hLyrSpec = D4EM.Data.Source.USGS_Seamless.LayerSpecifications.NLCD1992.LandCover
                                                        Case "2001 LandCover"
                                                            hLyrSpec = D4EM.Data.Source.USGS_Seamless.LayerSpecifications.NLCD2001.LandCover
                                                        Case "2001 Canopy"
                                                            hLyrSpec = D4EM.Data.Source.USGS_Seamless.LayerSpecifications.NLCD2001.Canopy
                                                        Case "2001 Impervious"
                                                            hLyrSpec = D4EM.Data.Source.USGS_Seamless.LayerSpecifications.NLCD2001.Impervious
                                                        Case "2006 LandCover"
                                                            hLyrSpec = D4EM.Data.Source.USGS_Seamless.LayerSpecifications.NLCD2006.LandCover
                                                        Case "2006 Impervious"
                                                            hLyrSpec = D4EM.Data.Source.USGS_Seamless.LayerSpecifications.NLCD2006.Impervious
                                                        Case "NED 1 ArcSecond"
                                                            hLyrSpec = D4EM.Data.Source.USGS_Seamless.LayerSpecifications.NED.OneArcSecond
                                                        Case "NED 1/3 ArcSecond"
                                                            hLyrSpec = D4EM.Data.Source.USGS_Seamless.LayerSpecifications.NED.OneThirdArcSecond

                                                        Case "Catchment Grid"
                                                            hLyrSpec = D4EM.Data.Source.NHDPlus.LayerSpecifications.CatchmentGrid
                                                        Case "Catchment Polygons"
                                                            hLyrSpec = D4EM.Data.Source.NHDPlus.LayerSpecifications.CatchmentPolygons
                                                        Case "Elevation Grid"
                                                            hLyrSpec = D4EM.Data.Source.NHDPlus.LayerSpecifications.ElevationGrid
                                                        Case "Flow Accumulation Grid"
                                                            hLyrSpec = D4EM.Data.Source.NHDPlus.LayerSpecifications.FlowAccumulationGrid
                                                        Case "Flow Direction Grid"
                                                            hLyrSpec = D4EM.Data.Source.NHDPlus.LayerSpecifications.FlowDirectionGrid
                                                        Case "Slope Grid"
                                                            hLyrSpec = D4EM.Data.Source.NHDPlus.LayerSpecifications.SlopeGrid
                                                        Case "Hydrography Area"
                                                            hLyrSpec = D4EM.Data.Source.NHDPlus.LayerSpecifications.Hydrography.Area
                                                        Case "Hydrography Flowline"
                                                            hLyrSpec = D4EM.Data.Source.NHDPlus.LayerSpecifications.Hydrography.Flowline
                                                        Case "Hydrography Line"
                                                            hLyrSpec = D4EM.Data.Source.NHDPlus.LayerSpecifications.Hydrography.Line
                                                        Case "Hydrography Point"
                                                            hLyrSpec = D4EM.Data.Source.NHDPlus.LayerSpecifications.Hydrography.Point
                                                        Case "Hydrography Waterbody"
                                                            hLyrSpec = D4EM.Data.Source.NHDPlus.LayerSpecifications.Hydrography.Waterbody
                                                        Case "Hydrologic Units-Region Polygons"
                                                            hLyrSpec = D4EM.Data.Source.NHDPlus.LayerSpecifications.HydrologicUnits.RegionPolygons
                                                        Case "Hydrologic Units-Sub Basin Polygons"
                                                            hLyrSpec = D4EM.Data.Source.NHDPlus.LayerSpecifications.HydrologicUnits.SubBasinPolygons
                                                        Case "Hydrologic Units-Sub Watershed Polygons"
                                                            hLyrSpec = D4EM.Data.Source.NHDPlus.LayerSpecifications.HydrologicUnits.SubWatershedPolygons
                                                        Case "Hydrologic Units-Watershed Polygons"
                                                            hLyrSpec = D4EM.Data.Source.NHDPlus.LayerSpecifications.HydrologicUnits.WatershedPolygons

                                                        Case Else
                                                            Throw New IndexOutOfRangeException("Invalid DataType encountered.")
                                                    End Select

                                                    ' For example, a tag T with HUC 03070101 gives
                                                    ' T_03070101. That becomes the folder under
                                                    ' GISForm.LayerDirectory where this code looks for
                                                    ' the downloaded files.
                                                    Dim GroupNamePlusHUC = hLyrSpec.Tag & "_" & sHUC

                                                    Dim LayerDirectory = System.IO.Path.Combine(GISForm.LayerDirectory, GroupNamePlusHUC)

                                                    ' With three groups, the third one to start gets gp
                                                    ' 3. It reports two of three done on the progress
                                                    ' bar and "3 of 3" in the text.
                                                    Dim gp As Integer = Threading.Interlocked.Increment(gps)
                                                    GISForm.WriteProgress(gp - 1, gpCount, "Downloading {0} of {1} layers; please stand by...", gp, gpCount)

                                                    Application.DoEvents()

                                                    ' Download and extraction errors become warnings so
                                                    ' the remaining groups continue. Only the Case Else
                                                    ' above throws out of the lambda.
                                                    Try
                                                        Select Case DownloadMode
                                                            Case 0 'BASINS
                                                                D4EM.Data.Source.BASINS.GetBASINS(Proj, GroupNamePlusHUC, sHUC, hLyrSpec)

                                                            Case 1 'USGS
                                                                D4EM.Data.Source.USGS_Seamless.Execute(Proj, GroupNamePlusHUC, hLyrSpec)

                                                            Case 2 'NHDPlus
                                                                D4EM.Data.Source.NHDPlus.GetNHDPlus(Proj, GroupNamePlusHUC, sHUC, True, {hLyrSpec})
                                                        End Select

                                                        ' The group folder is searched recursively for .shp
                                                        ' and .tif files, and each one is queued under its
                                                        ' group's name. A missing folder becomes a warning
                                                        ' instead.
                                                        If My.Computer.FileSystem.DirectoryExists(LayerDirectory) Then
                                                            ' make the layer available for loading
                                                            For Each sFile As String In My.Computer.FileSystem.GetFiles(LayerDirectory,
                                                                                FileIO.SearchOption.SearchAllSubDirectories,
                                                                                "*.shp", "*.tif")
                                                                SyncLock Layers
                                                                    Layers.Add(sFile, GroupName)
                                                                End SyncLock
                                                            Next
                                                        Else
                                                            SyncLock Warnings
                                                                Warnings.Add(String.Format("{0} in {1}; No downloaded data could be found.", GroupName, LayerDirectory))
                                                            End SyncLock
                                                        End If
                                                    Catch ex As Exception
                                                        SyncLock Warnings
                                                            Warnings.Add(String.Format("{0} in {1}; Unable to download and/or extract information; the projection string on the downloaded layer may be invalid; you can try to manually open the file and correct this condition.", GroupName, LayerDirectory))
                                                        End SyncLock
                                                    End Try

                                                End Sub)
                            End Sub)

            ' The task runs on the thread pool while the UI thread polls it below.
            HUC.Start()

            ' Polling every 100 ms with DoEvents keeps the form responsive, so the Cancel click
            ' and FormClosing can run while the work continues.
            While Not HUC.IsCompleted
                System.Threading.Thread.Sleep(100)
                ' On cancel, events are resumed and the method returns without loading anything;
                ' the Finally block still resets the form's state.
                If IsCancelled Then GISForm.GISMap.Layers.ResumeEvents() : Exit Sub
                Application.DoEvents()
            End While
            ' A group that throws ends the task Faulted; its error is shown by the Catch below.
            If HUC.IsFaulted Then Throw HUC.Exception.GetBaseException

            ' Layers are added on the UI thread only after every group has finished.
            ' ApplyRendering receives the group name so it can style each file.
            For Each l In Layers
                GISForm.WriteProgress("Loading layer: {0}...", GetFileName(l.Key))
                Dim AddedLayer As IMapLayer = GISForm.GISMap.Layers.Add(l.Key)
                GISForm.ApplyRendering(AddedLayer, l.Key, l.Value)
            Next

            ' Warnings appear only when at least one file was found; when none were found, a
            ' single message replaces them.
            If Layers.Count = 0 Then
                WarningMsg("No layer files were downloaded.")
            ElseIf Warnings.Count > 0 Then
                Dim Message As String = ""
                For Each warning In Warnings
                    Message &= warning & "\n\n"
                Next
                WarningMsg(StringFormat("The following warnings were issued:\n\n" & Message))
            End If

            GISForm.GISMap.Layers.ResumeEvents()

            GISForm.GISMap.ZoomToMaxExtent()
            GISForm.GISLegend.RefreshNodes()
            GISForm.mnuLayerCollapseAll.PerformClick()
        Catch ex As Exception
            ' IsDownloading True means SuspendEvents has already run, so events are resumed only
            ' in that case.
            If IsDownloading Then GISForm.GISMap.Layers.ResumeEvents()
            ErrorMsg("", ex)
        Finally
            ' This runs on every exit, including the validation exit and a cancel, restoring the
            ' button caption and closing the progress display.
            IsDownloading = False
            GISForm.ProgressComplete()
            btnClose.Text = "Close"
        End Try
    End Sub

    ''' <summary>
    ''' A single handler serves each pair of matching menu and toolbar items. It clears every check
    ''' mark, then sets the mode and marks the pair for the item that was clicked.
    ''' </summary>
    Private Sub mnuView_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuPan2.Click, mnuSelect2.Click, mnuZoomExtents2.Click, mnuZoomIn2.Click, mnuZoomOut2.Click, mnuZoomPrevious2.Click, mnuZoomWindow2.Click, tbPan.Click, tbSelect.Click, tbZoomExtents.Click, tbZoomIn.Click, tbZoomOut.Click, tbZoomPrevious.Click, tbZoomWindow.Click
        Try
            'Reset buttons:
            mnuSelect2.Checked = False
            mnuZoomIn2.Checked = False
            mnuZoomOut2.Checked = False
            mnuZoomWindow2.Checked = False
            mnuPan2.Checked = False
            tbSelect.Checked = False
            tbZoomIn.Checked = False
            tbZoomOut.Checked = False
            tbZoomWindow.Checked = False
            tbPan.Checked = False


            With HucMap

                If sender Is tbSelect Or sender Is mnuSelect2 Then
                    .FunctionMode = FunctionMode.Select
                    mnuSelect2.Checked = True
                    tbSelect.Checked = True
                ElseIf sender Is tbZoomWindow Or sender Is mnuZoomWindow2 Then
                    .FunctionMode = FunctionMode.ZoomIn 'Actually a zoom window!
                    mnuZoomWindow2.Checked = True
                    tbZoomWindow.Checked = True
                ElseIf sender Is tbZoomIn Or sender Is mnuZoomIn2 Then
                    .FunctionMode = FunctionMode.ZoomIn
                    ' Zoom In sets the mode and also zooms once immediately. Zoom Out does the
                    ' same in the opposite order.
                    .ZoomIn()
                    mnuZoomIn2.Checked = True
                    tbZoomIn.Checked = True
                ElseIf sender Is tbZoomOut Or sender Is mnuZoomOut2 Then
                    .ZoomOut()
                    .FunctionMode = FunctionMode.ZoomOut
                    mnuZoomOut2.Checked = True
                    tbZoomOut.Checked = True
                ElseIf sender Is tbZoomPrevious Or sender Is mnuZoomPrevious2 Then
                    ' Zoom Previous and Zoom Extents change only the view and leave the current
                    ' function mode as it was.
                    .ZoomToPrevious()
                    mnuSelect2.Checked = True
                    tbPan.Checked = True
                ElseIf sender Is tbZoomExtents Or sender Is mnuZoomExtents2 Then
                    HucMap.ZoomToMaxExtent()
                    mnuPan2.Checked = True
                    tbPan.Checked = True
                ElseIf sender Is tbPan Or sender Is mnuPan2 Then
                    .FunctionMode = FunctionMode.Pan
                    mnuPan2.Checked = True
                    tbPan.Checked = True
                End If
            End With
        Catch ex As Exception
            ErrorMsg("", ex)
        End Try
    End Sub

    Private Sub HucMap_MouseDoubleClick(sender As Object, e As MouseEventArgs) Handles HucMap.MouseDoubleClick
        ' The double-click clicks the toolbar button, so mnuView_Click switches the mode and
        ' updates the check marks on both the toolbar and the menu.
        If tbSelect.Checked Then
            tbPan.PerformClick()
        Else
            tbSelect.PerformClick()
        End If
    End Sub

    Private Sub txtHUC_MouseLeave(sender As Object, e As EventArgs) Handles txtHUC.MouseLeave
        ' The typed code is re-checked when the mouse leaves the box, not on each keystroke.
        UpdateBtnDownload()
    End Sub

    Private Sub UpdateBtnDownload()
        ' Choose yields 8 for index 0 and 12 for index 1, so a 12-digit code with HUC8 selected
        ' keeps the button disabled, as does a list with nothing checked.
        btnDownload.Enabled = (IsNumeric(txtHUC.Text) AndAlso
                                txtHUC.Text.Length = Choose(cboHUC.SelectedIndex + 1, 8, 12) AndAlso
                                lstDataTypes.CheckedItems.Count > 0)
    End Sub

End Class
