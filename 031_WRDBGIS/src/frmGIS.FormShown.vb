' Runs the GIS window's startup and its general form events. The Shown handler works in a fixed
' order: it prunes the recent-files list and wires the DotSpatial app manager to the map and
' legend. It then reads stored settings and folders, and sets up menus and combo boxes according
' to Mode. After that it loads a settings file or zooms out, and builds the layers for the mode.
' Drag-drop, the recent-file menu and the legend click all reuse LoadSettings, ResetAnimation and
' RefreshStationsDisplay in that order. GradientColor and its helpers turn a 0–1 intensity into a
' gamma-blended colour from the four-stop AnimationInfo palette.
Imports WRDB.Utility
Imports WRDB.Data
Imports MapWinUtility
Imports atcData
Imports HTMLBuilder
Imports WRDB.Project
Imports DotSpatial.Data
Imports DotSpatial.Projections
Imports DotSpatial.Symbology
Imports DotSpatial.Controls
Imports DotSpatial.Topology

Partial Public Class frmGIS
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Everything runs inside one Try so that any failure is reported through ErrorMsg, while
    ''' Finally still closes the progress display and shows the map again.
    ''' </summary>
    Private Sub frmGIS_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        Try
            WriteProgress("Preparing GIS form...")
            Dim sw As System.Diagnostics.Stopwatch = System.Diagnostics.Stopwatch.StartNew
            ' The stopwatch started above is checked at the end to decide whether to suggest the
            ' GIS 'Quick' settings.
            mru = New clsMruStripMenu(mnuFileRecent, AddressOf RecentFileHandler, "Software\VB and VBA Program Settings\WRDBGRAPH\GIS Files", 9)
            With mru
                .MaxShortenPathLength = 30
                .LoadFromRegistry()
                ' The loop walks backwards so that RemoveFile does not shift the index of any
                ' entry not yet checked; missing files are dropped and the pruned list is saved
                ' back.
                For idx = .NumEntries - 1 To 0 Step -1
                    If Not My.Computer.FileSystem.FileExists(.GetFileAt(idx)) Then
                        .RemoveFile(idx)
                    End If
                Next
                .SaveToRegistry()
            End With

            'Set the default extensions and plugins folders
            Dim AppManager1 As AppManager = New AppManager()
            With AppManager1
                ' Clearing first leaves only these two relative folders as search locations for
                ' extensions.
                .Directories.Clear()
                .Directories.Add("Plugins")
                .Directories.Add("Application Extensions")
                .ShowExtensionsDialogMode = CType(2, ShowExtensionsDialogMode)
                .Map = GISForm.GISMap
                .Legend = GISForm.GISLegend
                .SerializationManager = New SerializationManager(AppManager1)  'This enables this main app manager to have the capability to save and open *.MapWin files. It serializes the *.MapWin into XML file and vice versa
                .DockManager = New GISDockManager()
                .ProgressHandler = New GISStatusControl()
                .HeaderControl = New GISHeaderControl()
                ' Extensions are loaded last, after Map, Legend, dock, progress and header
                ' controls are assigned, so each extension finds them in place.
                .LoadExtensions() 'load our plugins and tools
            End With

            GISLegend.AddMapFrame(GISMap.MapFrame)  'This is to make sure that the frame is added

            ' GetSetting reads the VB per-user settings store and falls back to enumAggregate.None
            ' when nothing is stored.
            Aggregate = GetSetting("WRDBGIS", Me.Name, "Aggregate", enumAggregate.None)

            WebMap = New WRDBGIS.WebMap.clsWebMap(GISMap)
            WebMap.Opacity = GetSetting("WRDBGIS", "WebMap", "Opacity", 100)
            ' Each provider except the skipped one is added to both the menu and the combo in the
            ' same order, so a position in one names the same provider in the other.
            For Each strProviderName In WebMap.GetDefaultServiceProviders
                If strProviderName = "Google Satellite" Then Continue For
                mnuLayerBasemap.DropDownItems.Add(strProviderName)
                cboLayerBasemap.Items.Add(strProviderName)
            Next
            CType(mnuLayerBasemap.DropDownItems.Item(2), ToolStripMenuItem).Checked = True
            cboLayerBasemap.SelectedIndex = 0

            GISForm = Me

            ' The project projection is geographic WGS 1984 latitude/longitude.
            ProjectProjection = New ProjectionInfo
            ProjectProjection = KnownCoordinateSystems.Geographic.World.WGS1984

            Dim strWRDBdir As String = My.Computer.FileSystem.SpecialDirectories.MyDocuments & "\WRDB"
            LayerDirectory = GetSetting("WRDBGIS", Me.Name, "LayerDir", strWRDBdir & "\GIS Layers")
            CacheDirectory = GetSetting("WRDBGIS", Me.Name, "CacheDir", strWRDBdir & "\GIS Cache")
            BackgroundColor = GetSetting("WRDBGIS", Me.Name, "BackgroundColor", Color.White.Name)
            GISMap.BackColor = Color.FromName(BackgroundColor)
            ' A non-empty GIS directory in the open project overrides the stored LayerDir setting.
            If WRDBProject IsNot Nothing AndAlso WRDBProject.GisDirectory <> "" Then LayerDirectory = WRDBProject.GisDirectory

            ' A failure to create the base WRDB folder only warns; the log file below is still
            ' pointed into it.
            Try
                If Not My.Computer.FileSystem.DirectoryExists(strWRDBdir) Then My.Computer.FileSystem.CreateDirectory(strWRDBdir)
            Catch ex As Exception
                WarningMsg("Unable to find or create this directory: {0}.\n\nPlease reset the directory under Project Preferences.", strWRDBdir)
            End Try

            MapWinUtility.Log.SetLogFile(IO.Path.Combine(strWRDBdir, "WRDBGis.log"))
            Try
                ' If the layer or cache folder cannot be created, the variable falls back to the
                ' default under the WRDB folder, and that fallback is not created here.
                If Not My.Computer.FileSystem.DirectoryExists(LayerDirectory) Then My.Computer.FileSystem.CreateDirectory(LayerDirectory)
            Catch ex As Exception
                WarningMsg("Unable to find or create this directory: {0}.\n\nPlease reset the directory under Project Preferences.", LayerDirectory)
                LayerDirectory = strWRDBdir & "\GIS Layers"
            End Try
            Try
                If Not My.Computer.FileSystem.DirectoryExists(CacheDirectory) Then My.Computer.FileSystem.CreateDirectory(CacheDirectory)
            Catch ex As Exception
                WarningMsg("Unable to find or create this directory: {0}.\n\nPlease reset the directory under Project Preferences.", CacheDirectory)
                CacheDirectory = strWRDBdir & "\GIS Cache"
            End Try

            ' The stations shapefile is named after WRDBFileName and placed in the layer folder.
            WRDBStationsFileName = String.Format("{0}\{1}.shp", LayerDirectory, WRDBFileName)
            ' The grid keeps its base name but moves to the current layer folder, e.g.
            ' "C:\x\Grid.shp" with LayerDirectory "D:\L" becomes "D:\L\Grid.shp".
            WRDBGridFileName = String.Format("{0}\{1}.shp", LayerDirectory, IO.Path.GetFileNameWithoutExtension(WRDBGridFileName))
            For idx As Integer = 0 To DefaultLayerColor.Length - 1
                ' Choose is 1-based, hence Mod 14 + 1, and the 14 colours repeat: idx 15 gives 15
                ' Mod 14 + 1 = 2, which is Blue.
                DefaultLayerColor(idx) = CType(Choose(idx Mod 14 + 1, Color.Red, Color.Blue, Color.Green, Color.DarkTurquoise, Color.Magenta, Color.Orange, Color.Gray, Color.Black, Color.DarkRed, Color.DarkBlue, Color.DarkGreen, Color.DarkCyan, Color.DarkMagenta, Color.SaddleBrown), Color)
            Next

            With AnimationInfo
                ' Index 0 is the out-of-threshold colour in GradientColor, and indices 1 to 4 are
                ' the gradient stops from low to high.
                ReDim .Colors(4)
                .Colors(0) = Color.LightGray 'grey
                .Colors(1) = Color.Green    'Green
                .Colors(2) = Color.Yellow   'Yellow
                .Colors(3) = Color.Red      'Red
                .Colors(4) = Color.White    'White
                ' Thresholds at the Int32 extremes normalise far outside 0–1 in GradientColor, so
                ' no value falls back to Colors(0) until the user sets real thresholds.
                .MinThresholdValue = System.Int32.MinValue
                .MaxThresholdValue = System.Int32.MaxValue
                .InvertColor = False
                ' Speed is 1-based; the menus below check item Speed - 1, so the default of 5
                ' checks the fifth item.
                .Speed = 5
                .NumCategories = 50

                .CustomScheme = New List(Of Tuple(Of Double, Color))
                .OverrideScheme = False
                .LegendFontSize = 8
                .ScalingOption = enumScalingOption.DataRange
            End With
            IsModified = False

            ModeSettings.Initialize(LayerDirectory, Mode)

            Dim AllowAnim As Boolean = ModeSettings.AllowAnimation
            mnuData.Visible = AllowAnim
            mnuFileExport.Visible = AllowAnim
            mnuFileMovie.Visible = AllowAnim
            mnuFileSepMovie.Visible = AllowAnim
            mnuViewSepAnimate.Visible = AllowAnim
            mnuViewAnimate.Visible = AllowAnim
            mnuViewAnimateSpeed.Visible = AllowAnim
            mnuDataDateTime.Visible = AllowAnim
            mnuDataAggregation.Visible = AllowAnim
            mnuDataVariable.Visible = AllowAnim
            mnuDataStatistic.Visible = AllowAnim
            mnuDataOptions.Visible = AllowAnim
            mnuDataSepOptions.Visible = AllowAnim
            tblData.Visible = Mode = enumMode.OutputData
            tblAnim.Enabled = (AllowAnim And (Mode = enumMode.OutputData))
            mnuGraph.Visible = AllowAnim
            tbGraphTS.Visible = AllowAnim

            AllowAnim = (Mode = enumMode.Animate)
            mnuDataOpen.Visible = AllowAnim
            mnuDataClose.Visible = AllowAnim
            mnuDataConfig.Visible = AllowAnim
            mnuDataSepOpen.Visible = AllowAnim
            mnuDataLayer.Visible = AllowAnim

            mnuViewData.Visible = AllowAnim
            mnuViewLegend.Visible = True

            ' The location lookup controls show in every mode except Animate.
            lblLocation.Visible = Not AllowAnim
            txtLocation.Visible = Not AllowAnim
            btnLocation.Visible = Not AllowAnim
            sepLocation.Visible = Not AllowAnim
            tbMain.Refresh()

            ' DoEvents lets the refreshed toolbar paint before the slow database queries below.
            Application.DoEvents()

            GISMap.Visible = False
            SuspendMapUpdate = True
            cboStatistic.Items.Clear()
            cboStationType.Visible = False

            WriteProgress("Compiling data...")

            Select Case Mode
                Case enumMode.OutputData, enumMode.Animate
                    Dim Statistics() As String = New String() {"Count", "Minimum", "Maximum", "Mean"}
                    cboStatistic.Items.AddRange(Statistics)
                    ' Index 3 is "Mean"; the menu gets the same four items in the same order, so
                    ' CheckDropDownItem can use the combo index.
                    cboStatistic.SelectedIndex = 3
                    With mnuDataStatistic.DropDownItems
                        For Each Item In Statistics
                            .Add(Item)
                        Next
                    End With
                    CheckDropDownItem(mnuDataStatistic, cboStatistic.SelectedIndex)
                    If Mode = enumMode.OutputData Then
                        Dim cmd As String = ""
                        ' The quick list takes every PCode in the PCodes table; otherwise only
                        ' PCodes with data in TempData are listed, for stations that have
                        ' non-null, non-zero coordinates and rows selected by the current user.
                        If WRDBProject.GisQuickList Then
                            cmd = String.Format("SELECT PCode FROM {0} PCodes ORDER BY PCode", WRDBProject.FullTableName(clsProject.enumTableTypes.PCodes))
                        Else
                            cmd = String.Format("SELECT DISTINCT " & vbCrLf & "    Dta.PCode, PCodes.Anal_Name" & vbCrLf &
                                                "FROM ({0} Dta " & vbCrLf &
                                                "LEFT OUTER JOIN {1} STATIONS ON Dta.Station_ID=Stations.Station_ID " & vbCrLf &
                                                "LEFT OUTER JOIN {2} PCODES ON Dta.PCode=PCodes.PCode) " & vbCrLf &
                                                "WHERE" & vbCrLf &
                                                "    Latitude IS NOT NULL " & vbCrLf &
                                                "    AND Longitude IS NOT NULL " & vbCrLf &
                                                "    AND Latitude <> 0.0 " & vbCrLf &
                                                "    AND Longitude <> 0.0 " & vbCrLf &
                                                "    AND Selected_By='{3}' " & vbCrLf &
                                                "ORDER BY Dta.PCode",
                                                TempData, WRDBProject.FullTableName(clsProject.enumTableTypes.Stations),
                                                WRDBProject.FullTableName(clsProject.enumTableTypes.PCodes), clsApplicationSettings.UserName.Replace("'", "''"))
                        End If
                        Dim dr As Common.DbDataReader = WRDBProject.DB.ExecuteReader(cmd, CommandBehavior.Default)
                        cboVariable.SuspendLayout()
                        ' The reader may be Nothing, in which case no variables are added; null
                        ' PCodes are skipped, and each kept value goes into both the combo and the
                        ' menu so their indexes match.
                        While dr IsNot Nothing AndAlso dr.Read
                            If Not dr.IsDBNull(0) Then
                                Dim strPCode As String = dr.GetString(0)
                                cboVariable.Items.Add(strPCode)
                                mnuDataVariable.DropDownItems.Add(strPCode)
                            End If
                        End While
                        If dr IsNot Nothing Then dr.Close()
                        cboVariable.ResumeLayout()
                        lblLayer.Enabled = False : cboLayer.Enabled = False
                    End If

                    If cboVariable.Items.Count > 0 Then
                        cboVariable.SelectedIndex = 0
                        CheckDropDownItem(mnuDataVariable, 0)
                    End If

                    With cboAggregation.Items
                        .Clear()
                        If True Or (Mode = enumMode.Animate) Then .Add("None")
                        .Add("Period of Record")
                        .Add("Hour")
                        .Add("Day")
                        .Add("Month")
                        .Add("Growing Season")
                        .Add("Annual")
                    End With
                    ' Animate starts with no aggregation and the other data modes start with
                    ' period of record.
                    cboAggregation.SelectedIndex = IIf(Mode = enumMode.Animate, 0, 1)
                    ResetAggregate()
                    If Mode = enumMode.Animate Then
                        mnuAggregateNone.Visible = True
                        CheckDropDownItem(mnuDataAggregation, 0)
                    Else
                        mnuAggregateNone.Visible = False
                        CheckDropDownItem(mnuDataAggregation, 1)
                    End If
                    ' Animation controls are enabled only while some aggregation is active.
                    tblAnim.Enabled = (Aggregate <> enumAggregate.None)
                    With AnimationInfo
                        CheckDropDownItem(mnuViewAnimateSpeed, .Speed - 1)
                        CheckDropDownItem(tbAnimSpeed, .Speed - 1)
                    End With

                Case enumMode.DisplayStations
                    cboStationType.Visible = True
                    ' "All Stations" is always item 0, the selected default; "<Null>" is appended
                    ' only when at least one station has no type.
                    cboStationType.Items.Add("All Stations")
                    For Each aItem In WRDBProject.DB.GetRecordList("Stations", "Station_Type", "")
                        cboStationType.Items.Add(aItem)
                    Next
                    If CInt(WRDBProject.DB.ExecuteScalar(String.Format("SELECT COUNT(*) FROM {0} Stations WHERE Station_Type IS NULL", WRDBProject.FullTableName(clsProject.enumTableTypes.Stations)))) > 0 Then cboStationType.Items.Add("<Null>")
                    cboStationType.SelectedIndex = 0

                Case enumMode.SelectStations, enumMode.StationsList  'Stations by type (Processes only data in Dta table)
                    cboStationType.Visible = True
                    cboStationType.Items.Add("All Stations")
                    ' WRDBStationTypes caches the combo list; once filled, later openings copy it
                    ' instead of querying again.
                    If WRDBStationTypes.Count = 0 Then
                        If Mode = enumMode.StationsList Then      'Stations by type (Processes only data in Dta table)
                            ' Each StationList line is tab-separated with the type in the third
                            ' field, so every line needs at least three fields; blank and repeated
                            ' types are skipped.
                            For Each strLine In StationList
                                Dim strType As String = strLine.Split(vbTab)(2)
                                If strType <> "" And Not cboStationType.Items.Contains(strType) Then cboStationType.Items.Add(strType)
                            Next
                            ' The jump skips the database query and goes straight to caching the
                            ' types gathered from StationList.
                            GoTo FixCboStationsWidth
                        End If
                        Dim strSql As String
                        ' The quick list reads every station type; otherwise only types of
                        ' stations with rows in the active data table are read.
                        If WRDBProject.GisQuickList Then
                            strSql = String.Format("SELECT DISTINCT Station_Type FROM {0} STATIONS", WRDBProject.FullTableName(clsProject.enumTableTypes.Stations))
                        Else
                            strSql = String.Format("SELECT DISTINCT Station_Type FROM {0} STATIONS, {1} Dta WHERE STATIONS.STATION_ID=Dta.STATION_ID", WRDBProject.FullTableName(clsProject.enumTableTypes.Stations), WRDBProject.FullTableName(ActiveTableName))
                        End If
                        Dim dr As Common.DbDataReader = WRDBProject.DB.ExecuteReader(strSql, CommandBehavior.Default)
                        While dr IsNot Nothing AndAlso dr.Read
                            If Not dr.IsDBNull(0) Then cboStationType.Items.Add(dr.GetString(0))
                        End While
                        If dr IsNot Nothing Then dr.Close()
FixCboStationsWidth:
                        ' The cache takes every combo item, "All Stations" included; "<Null>" is
                        ' added afterwards and so is worked out anew each time.
                        With WRDBStationTypes
                            .Clear()
                            For Each strItem As String In cboStationType.Items
                                .Add(strItem)
                            Next
                        End With
                    Else
                        For Each strItem As String In WRDBStationTypes
                            cboStationType.Items.Add(strItem)
                        Next
                    End If
                    If CInt(WRDBProject.DB.ExecuteScalar(String.Format("SELECT COUNT(*) FROM {0} Stations WHERE Station_Type IS NULL", WRDBProject.FullTableName(clsProject.enumTableTypes.Stations)))) > 0 Then cboStationType.Items.Add("<Null>")
                    cboStationType.SelectedIndex = 0

                Case enumMode.AreaOfInterest
                    mnuDataStatistic.Visible = False

                Case enumMode.SelectPolygons

            End Select

            ' The visible drop-down count is clamped to 1–25 because WinForms rejects values below
            ' 1; the four statistics give 4, and an empty list gives 1.
            cboStatistic.MaxDropDownItems = Math.Min(25, Math.Max(1, cboStatistic.Items.Count))
            cboVariable.MaxDropDownItems = 15
            If LoadLast Then
                Dim LastFile As String = ""
                If LastFile <> "" Then
                    LoadSettings(LastFile, False)
                    ResetAnimation()
                    RefreshStationsDisplay()
                End If
            End If

            WriteProgress("Summarizing data...")
            ' In Animate mode a stored auto-load path replaces LoadFile before the file check
            ' below.
            If Not LoadLast Then
                Select Case Mode
                    Case enumMode.Animate
                        Dim strAutoLoad As String = GetSetting("WRDBGIS", "AutoLoad", "Animation", "")
                        If Not String.IsNullOrWhiteSpace(strAutoLoad) Then LoadFile = strAutoLoad
                End Select
                If LoadFile <> "" Then
                    If My.Computer.FileSystem.FileExists(LoadFile) Then
                        LoadSettings(LoadFile, True)
                    Else
                        ' The message text uses escape sequences such as \n, so backslashes in the
                        ' path are doubled to show literally.
                        WarningMsg("The specified basemap file ({0}) could not be found.", LoadFile.Replace("\", "\\"))
                    End If
                Else
                    ' With no settings file, the aggregation default is reapplied and the map
                    ' zooms to the full extent of its layers.
                    cboAggregation.SelectedIndex = IIf(Mode = enumMode.Animate, 0, 1)
                    GISMap.ZoomToMaxExtent()
                End If
                ResetAnimation()
            End If

            Select Case Mode
                Case enumMode.DisplayStations, enumMode.SelectStations
                    CreateStationsLayer(Nothing)
                Case enumMode.OutputData
                    SummarizeStationData()
                    CreateStationsLayer(Nothing)
                    If OutputOption <> clsProject.enumGisOutputOption.None Then
                        ' The clipping layer is added only when the project names one and it is
                        ' not already on the map; once added, it moves to the bottom so the
                        ' stations and grid draw above it.
                        If WRDBProject.GisClippingLayerFilename <> "" AndAlso GetLayer(WRDBProject.GisClippingLayerFilename) Is Nothing Then
                            If AddLayer(WRDBProject.GisClippingLayerFilename, Nothing, True) Then moveLayerBottom(GetLayer(WRDBProject.GisClippingLayerFilename))
                        End If
                        ' The grid is built, given its colour scheme and drawn, in that order.
                        CreateGridLayer(Nothing)
                        CreateGridScheme()
                        RefreshGrid()
                    End If
                    ' For grid-only output the stations layer stays on the map but is hidden both
                    ' on the map and in the legend.
                    If OutputOption = clsProject.enumGisOutputOption.Grid Then
                        WRDBStationsLayer.IsVisible = False
                        WRDBStationsLayer.LegendItemVisible = False
                    End If
                    Collapse_Expand_All(True)
                Case enumMode.Animate
                    tbDataTable.Visible = True
                    tbLegend.Visible = True
                Case enumMode.StationsList
                    CreateStationsLayer(StationList)
            End Select

            ' Clicking the select button makes selection the active map tool at startup.
            tbSelect.PerformClick()
            SuspendMapUpdate = False
            ' Extents and reprojection are set here only when no settings file was named.
            If LoadFile = "" Then SetExtentsAndReproject()
            IsModified = False
            ' Past 30 seconds of setup, the user is advised to change the quick settings or add
            ' indices.
            If sw.Elapsed.TotalSeconds > 30 Then frmInfoMsg.ShowInfoMsg("GIS Performance", "It took a considerable amount of time to display the GIS form. Consider changing your GIS 'Quick' settings under Project preferences and/or add indices to data tables.")

            Me.Enabled = True

        Catch ex As Exception
            ErrorMsg("", ex)
        Finally
            ' Runs on success and on error, so the progress display always closes and the map is
            ' always shown again; stations are refreshed in every mode but Animate.
            ProgressComplete()
            GISMap.Visible = True
            If Mode <> enumMode.Animate Then RefreshStationsDisplay()
        End Try

    End Sub
    ''' <summary>
    ''' Loads the chosen recent file, refreshes animation and stations, then records the file in the
    ''' list, saves the list and puts the name in the title bar.
    ''' </summary>
    Private Sub RecentFileHandler(ByVal Number As Integer, ByVal FileName As String)
        LoadSettings(FileName, False)
        ResetAnimation()
        RefreshStationsDisplay()
        mru.AddFile(FileName)
        mru.SaveToRegistry()
        GISFileName = FileName
        ResetTitleBar()
    End Sub


    Private Sub frmGIS_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles Me.DragDrop
        ' Every dropped file is handled in turn: ".GIS" files load saved settings and join the
        ' recent list, ".SHP" files are added as layers, and any other extension is ignored; the
        ' comparison is case-insensitive.
        For i As Integer = 0 To e.Data.GetData(DataFormats.FileDrop).length - 1
            Dim strFilename As String = e.Data.GetData(DataFormats.FileDrop)(i)
            Select Case System.IO.Path.GetExtension(strFilename).ToUpper
                Case ".GIS"
                    GISFileName = strFilename
                    ResetTitleBar()
                    LoadSettings(strFilename, False)
                    ResetAnimation()
                    RefreshStationsDisplay()
                    mru.AddFile(GISFileName)
                Case ".SHP"
                    AddLayer(strFilename, Nothing, False)
            End Select
        Next
    End Sub

    Private Sub frmGIS_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles Me.DragEnter
        If e.Data.GetDataPresent(DataFormats.FileDrop) Then
            ' Only the first dropped file's extension decides whether the drop is accepted; the
            ' DragDrop handler then filters each file again.
            Select Case System.IO.Path.GetExtension(e.Data.GetData(DataFormats.FileDrop)(0)).ToUpper
                Case ".GIS", ".SHP"
                    e.Effect = DragDropEffects.Copy
                Case Else
                    e.Effect = DragDropEffects.None
            End Select
        End If
    End Sub

    Private Sub frmGIS_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        ' Applies only when the window is normal, at the screen's top-left corner and as tall as
        ' the working area.
        If WindowState = FormWindowState.Normal AndAlso Me.Location = New System.Drawing.Point(0, 0) Then
            If Me.Height = My.Computer.Screen.WorkingArea.Height Then
                ' Each graph form with a fixed border is moved to this window's right edge and
                ' widened to fill the rest of the screen, e.g. working width 1920 and this width
                ' 600 put it at x 600 with width 1320.
                For Each frm In GraphForms()
                    If frm.FormBorderStyle <> FormBorderStyle.Sizable Then
                        frm.Location = New System.Drawing.Point(Me.Size.Width, frm.Location.Y)
                        frm.Width = My.Computer.Screen.WorkingArea.Width - Me.Width
                    End If
                Next
            End If
        End If
    End Sub

    Private Sub GISLegend_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles GISLegend.Click
        ' Only the layer selected in the legend accepts map selection; every other layer has its
        ' selection cleared and selection turned off, which requires each layer to implement
        ' ISelectable.
        For Each layer In GISMap.Layers
            If layer Is GISMap.Layers.SelectedLayer Then
                CType(layer, ISelectable).SelectionEnabled = True
            Else
                ClearSelection(layer)
                CType(layer, ISelectable).SelectionEnabled = False
            End If
        Next
    End Sub

    Private Sub ClearSelection(ByVal lyr As Layer)
        ' Only feature layers hold selected features, so other layers are left as they are.
        If TypeOf lyr Is FeatureLayer Then
            CType(lyr, FeatureLayer).UnSelectAll()
        End If
    End Sub

    ''' <summary>
    ''' Maps Intensity onto three equal bands blended with gamma correction, e.g. 0.5 lies in the
    ''' middle band, (0.5 - 0.33) / 0.33 ≈ 0.52, about halfway from Colors(2) to Colors(3);
    ''' thresholds are on the same 0–1 scale.
    ''' </summary>
    Friend Shared Function GradientColor(ByVal Intensity As Single, ByVal _Colors() As Color, ByVal InvertColors As Boolean, ByVal MinThresholdValue As Double, ByVal MaxThresholdValue As Double) As Color
        Dim result As Color
        ' The palette is cloned so that reversing it does not change the caller's array.
        Dim Colors() As Color = _Colors.Clone
        ' Inverting reverses the four gradient stops (indices 1 to 4) and leaves the
        ' out-of-threshold colour at index 0 in place.
        If InvertColors Then Array.Reverse(Colors, 1, 4)
        If Intensity < 0.33 Then
            result = ColorCombine(Colors(1), Colors(2), (Intensity - 0) / 0.33)
        ElseIf Intensity < 0.67 Then
            result = ColorCombine(Colors(2), Colors(3), (Intensity - 0.33) / 0.33)
        Else
            result = ColorCombine(Colors(3), Colors(4), (Intensity - 0.67) / 0.33)
        End If
        ' Values outside the thresholds override the gradient with Colors(0).
        If Intensity < MinThresholdValue Or Intensity > MaxThresholdValue Then
            result = Colors(0)
        End If
        GradientColor = result
    End Function
    Friend Function GradientColor(ByVal Intensity As Single) As Color
        With AnimationInfo
            ' Thresholds are scaled to fractions of MinValue..MaxValue, e.g. MinValue 0, MaxValue
            ' 100 and MinThreshold 20 give 0.2, so intensity 0.1 draws in Colors(0).
            GradientColor = GradientColor(Intensity, .Colors, .InvertColor, (.MinThresholdValue - .MinValue) / (.MaxValue - .MinValue), (.MaxThresholdValue - .MinValue) / (.MaxValue - .MinValue))
        End With
    End Function

    Private Shared Function ColorCombine(ByVal Color1 As Color, ByVal Color2 As Color, ByVal Opacity As Double) As Color
        ' Clamping keeps the mix weight in 0–1, so intensities outside the range still yield valid
        ' components; the resulting colour is fully opaque.
        Opacity = Math.Min(1, Math.Max(0, Opacity))
        Return Color.FromArgb(GammaCombine(Color1.R, Color2.R, Opacity), GammaCombine(Color1.G, Color2.G, Opacity), GammaCombine(Color1.B, Color2.B, Opacity))
    End Function
    ''' <summary>
    ''' Each channel is converted to linear light with gamma 2.2, blended by weight a, then
    ''' converted back and rounded, e.g. 0 and 255 at a = 0.5 give 0.5^(1/2.2) × 255 + 0.5 ≈ 186.
    ''' </summary>
    Private Shared Function GammaCombine(ByVal v1 As Integer, ByVal v2 As Integer, ByVal a As Double)
        Dim d1 As Double = v1 / 255
        Dim d2 As Double = v2 / 255
        Dim g As Double = 2.2
        Dim result As Integer = Int(((d1 ^ g * (1 - a)) + (d2 ^ g * a)) ^ (1 / g) * 255 + 0.5)
        ' The upper cap keeps rounding from producing a component above 255.
        Return Math.Min(255, result)
    End Function

    Private Function ColorToUInt(ByVal c As Color) As UInt32
        ' ToWin32 yields the Windows colour value with red in the low byte and blue in the third
        ' byte, which is then converted to an unsigned integer.
        Return Convert.ToUInt32(System.Drawing.ColorTranslator.ToWin32(c))
    End Function

    Private Sub CustomizeToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuCustomize.Click
        ' The toolbar editor is shown modally over this form and disposed once it closes.
        Dim Toolbar As New frmToolbar(tbMain)
        Toolbar.ShowDialog(Me)
        Toolbar.Dispose()
    End Sub

End Class
