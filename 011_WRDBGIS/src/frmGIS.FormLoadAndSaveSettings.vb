' Prepares the GIS map form when it loads, converts intensities to gradient colors, finds the
' shapes under a screen point and writes the map settings to a GIS settings file. On load the form
' restores its saved layout and prunes the recent-file list. It then adds the map control, fills
' the display and code lists for the current Mode, builds the stations layer that Mode needs and
' may load a settings file. SuspendMapUpdate stays True for most of the load and is cleared just
' before the Finally block shows the map and refreshes the station display. GradientColor blends
' colors 1 to 4 of a five-color array in gamma space and keeps color 0 for threshold hits.
' FindShapes reuses feature pixel positions cached in lstCoords.
Imports System.IO
Imports System.Data.Common

Imports WRDB
Imports WRDB.Project
Imports WRDB.Data
Imports WRDB.GoogleMaps
Imports WRDB.Navigation
Imports WRDB.Geometry
Imports WRDB.Validation
Imports WRDB.DataSeries

Imports DotSpatial
Imports DotSpatial.Data
Imports DotSpatial.Symbology
Imports DotSpatial.Projections.Forms
Imports DotSpatial.Projections
Imports DotSpatial.Controls
Imports DotSpatial.Topology
Imports DotSpatial.Serialization
Imports System.Drawing.Drawing2D

Partial Public Class frmGIS
    Inherits Form
    '++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
    '   CLASS MODULE:   frmGIS
    '       Manages GIS displays from WRDB projects
    '
    '++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++

    Private Sub frmGIS_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' The same counter serves the recent-file pruning loop and the default layer color loop.
        Dim i As Integer

        Try

            Application.EnableVisualStyles()     ' Makes the form look a little less archaic
            WriteProgress("Preparing GIS form...")

            '.. Retrieve screen position
            GetWindowPos("WRDBGIS", Me)
            ' Splitter values are stored under the form's Name. When nothing is saved, the
            ' splitter is not collapsed and the expanded distance is 200.
            splitMain.IsCollapsed = CBool(GetSetting("WRDBGIS", Name, "SplitMainCollapsed", False))
            splitMain.ExpandedDistance = GetSetting("WRDBGIS", Name, "SplitMainDistance", 200)
            ' This integer is later passed to CheckDropDownItem for mnuDataAggregate, so its value
            ' must match the position of an item in that menu.
            [Aggregate] = CInt(GetSetting("WRDBGIS", Name, "Aggregate", 0))

            '.. Create most recently used list
            mru = New clsMruStripMenu(mnuFileRecent, AddressOf RecentFileHandler, "Software\VB and VBA Program Settings\WRDBGRAPH\GIS Files", 9)
            With mru
                .MaxShortenPathLength = 30
                .LoadFromRegistry()

                '.. Check and remove any file that no longer exists
                For i = .NumEntries - 1 To 0 Step -1
                    ' The loop walks backwards so that removing entry i does not shift entries
                    ' that have not been checked yet.
                    If Not My.Computer.FileSystem.FileExists(.GetFileAt(i)) Then mru.RemoveFile(i)
                Next

                ' Saving again stores the pruned list, so files that are gone do not come back on
                ' the next start.
                .SaveToRegistry()
            End With

            '.. Map control
            Try
                ' If the map control cannot be added, the form closes and the sub exits. Exit Sub
                ' still runs the outer Finally, so ProgressComplete, the map visibility change and
                ' the station refresh are still attempted.
                splitMain.Panel2.Controls.Add(GISMap)
            Catch ex As Exception
                ErrorMsg("Unable to display GIS form because the MapWindow control has not been installed. Please download and install it from the WRDB web site.", ex)
                Me.Close()
                Exit Sub
            End Try

            '.. Global variables
            With GISMap
                .Dock = DockStyle.Fill
                .ProjectionModeDefine = DotSpatial.Controls.ActionMode.Always

                '.. Used to automatically reproject if a layer has a different projection than the map. We want to set the data projection manually
                .ProjectionModeReproject = DotSpatial.Controls.ActionMode.Always

                'The WGS 1984 equivalent is "+proj=longlat +datum=WGS84 +no_defs"
                '.. Right mouse click should pop up a menu
                .ContextMenuStrip = ContextMenuMap
            End With
            ' The form registers itself in modGIS before any mode-specific setup that may read
            ' modGIS.GISForm.
            modGIS.GISForm = Me
            modGIS.ProjectProjection = New DotSpatial.Projections.ProjectionInfo
            ' This assignment replaces the one above, so the project projection ends up as WGS
            ' 1984 geographic coordinates.
            modGIS.ProjectProjection = KnownCoordinateSystems.Geographic.World.WGS1984

            WRDBShapeDirectory = modGIS.TempPath
            ' Shapefiles go to the temporary path unless a project is open whose GIS directory is
            ' set and exists on disk.
            If modGIS.WRDBProject IsNot Nothing AndAlso modGIS.WRDBProject.GisDirectory <> "" AndAlso My.Computer.FileSystem.DirectoryExists(modGIS.WRDBProject.GisDirectory) Then WRDBShapeDirectory = modGIS.WRDBProject.GisDirectory
            ' For example, directory C:\Temp and WRDBFileName "Stations" give
            ' "C:\Temp\Stations.shp".
            WRDBShapeFileName = String.Format("{0}\{1}.shp", WRDBShapeDirectory, WRDBFileName)
            For i = 0 To DefaultLayerColor.Length - 1
                ' Choose is one-based, so (i Mod 14) + 1 cycles through the 14 colors. For
                ' example, i = 15 gives 2, which is Blue.
                DefaultLayerColor(i) = Choose((i Mod 14) + 1, _
                                    Color.Red, Color.Blue, Color.Green, Color.LightCyan, _
                                    Color.Magenta, Color.DarkOrange, Color.Gray, Color.Black, _
                                    Color.DarkRed, Color.DarkBlue, Color.DarkGreen, Color.DarkCyan, _
                                    Color.DarkMagenta, Color.Brown)
            Next

            '.. Default animation settings
            ReDim AnimationInfo.Colors(4)
            ' After the ReDim the array holds indices 0 to 4. GradientColor uses index 0 as the
            ' threshold color and blends through indices 1 to 4.
            AnimationInfo.Colors(0) = Color.LightGray
            AnimationInfo.Colors(1) = Color.Green
            AnimationInfo.Colors(2) = Color.Yellow
            AnimationInfo.Colors(3) = Color.Red
            AnimationInfo.Colors(4) = Color.White
            AnimationInfo.ThresholdType = enumThreshold.None
            AnimationInfo.ThresholdValue = 0
            AnimationInfo.InvertColor = False
            ' Speed is one-based. The speed menus check item Speed - 1, so the default 3 checks
            ' the third item.
            AnimationInfo.Speed = 3

            IsModified = False
            ' ModeSettings must be initialized here because its DataItemsVisible and
            ' AllowAnimation values are read just below.
            ModeSettings.Initialize(WRDBShapeDirectory, Mode)

            '.. Retrieve toolbar settings
            frmToolbar.GetToolbarSettings(tbMain)
            Dim Visible As Boolean

            '.. Variables based on mode settings
            Visible = ModeSettings.DataItemsVisible
            mnuFileSepData.Visible = Visible
            mnuFileOpen.Visible = Visible
            mnuFileOpenTable.Visible = Visible
            mnuFileClose.Visible = Visible
            mnuViewData.Visible = Visible
            mnuViewLegend.Visible = Visible
            mnuDataDateTime.Visible = Visible
            mnuDataSepOptions.Visible = Visible
            mnuDataOptions.Visible = Visible
            tbSepData.Visible = Visible
            tbOpen.Visible = Visible
            tbClose.Visible = Visible

            ' mnuDataDateTime was already set from DataItemsVisible above and is set again here,
            ' so its final visibility follows AllowAnimation. The location lookup controls take
            ' the opposite visibility of the animation controls.
            Visible = ModeSettings.AllowAnimation
            mnuFileExport.Visible = Visible
            mnuFileSepAnim.Visible = Visible
            mnuFileMovie.Visible = Visible
            mnuViewSepAnimate.Visible = Visible
            mnuViewAnimate.Visible = Visible
            mnuViewAnimateSpeed.Visible = Visible
            mnuDataDateTime.Visible = Visible
            mnuDataAggregate.Visible = Visible
            mnuDataPCode.Visible = Visible
            trkAnim.Visible = Visible
            tbAnim.Visible = Visible
            cboPCode.Visible = Visible
            cboAggregate.Visible = Visible
            lblLocation.Visible = Not Visible
            txtLocation.Visible = Not Visible
            btnLocation.Visible = Not Visible
            sepLocation.Visible = Not Visible

            '.. Configure interface
            tbMain.Refresh()
            ' DoEvents lets the toolbar repaint before the slow list setup. The map stays hidden
            ' until the Finally block.
            Application.DoEvents()
            GISMap.Visible = False

            '.. Create data layer that will contain all species and create animation
            SuspendMapUpdate = True

            Select Case Mode
                Case enumMode.Animate, enumMode.OutputData
                    ' cboDisplay and mnuDataDisplay get the same entries in the same order, so
                    ' index 0 checked in the menu matches the combo selection.
                    cboDisplay.Items.AddRange({"No. of Observations", "Minimum Values", "Maximum Values", "Average Values"})
                    cboDisplay.SelectedIndex = 0
                    With mnuDataDisplay.DropDownItems
                        .Add("No. of Observations")
                        .Add("Minimum Values")
                        .Add("Maximum Values")
                        .Add("Average Values")
                    End With
                    CheckDropDownItem(mnuDataDisplay, 0)

                    '.. List of primary codes
                    If Mode = enumMode.OutputData Then
                        ' PCode values come from the table named "PCodes" when GisQuickList is
                        ' set, and otherwise from the table named by TempData.
                        For Each s As String In WRDBProject.DB.GetRecordList(IIf(WRDBProject.GisQuickList, "PCodes", TempData), "PCODE", "")
                            cboPCode.Items.Add(s)
                            mnuDataPCode.DropDownItems.Add(s)
                        Next
                    End If
                    If cboPCode.Items.Count > 0 Then
                        cboPCode.SelectedIndex = 0
                        CheckDropDownItem(mnuDataPCode, 0)
                    End If

                    CheckDropDownItem(mnuDataAggregate, [Aggregate])
                    ' The animation toolbar is hidden when the aggregate is POR.
                    tbAnim.Visible = ([Aggregate] <> enumAggregate.POR)
                    cboAggregate.SelectedIndex = 0
                    CheckDropDownItem(mnuViewAnimateSpeed, AnimationInfo.Speed - 1)
                    CheckDropDownItem(tbAnimSpeed, AnimationInfo.Speed - 1)

                Case enumMode.Stations
                    '.. Set up displays
                    WRDBProject.ResetPDox("Stations")
                    cboDisplay.Items.Add("All Stations")
                    mnuDataDisplay.DropDownItems.Add("All Stations")
                    ' "All Stations" stays at index 0, and the Station_Type values from Stations
                    ' follow it.
                    For Each Str As String In WRDBProject.DB.GetRecordList("Stations", "Station_Type", "")
                        cboDisplay.Items.Add(Str)
                        mnuDataDisplay.DropDownItems.Add(Str)
                    Next
                    cboDisplay.SelectedIndex = 0
                    CheckDropDownItem(mnuDataDisplay, 0)

                Case enumMode.Navigation, enumMode.StationsList
                    cboDisplay.Items.Add("All Stations")
                    mnuDataDisplay.DropDownItems.Add("All Stations")

                    ' WRDBStationTypes works as a stored copy of the display list. When it already
                    ' has entries they are replayed and no lookup or query runs.
                    If WRDBStationTypes.Count = 0 Then
                        If Mode = enumMode.StationsList Then
                            For Each s As String In StationList
                                ' Each StationList entry is split on tabs, and the station type is
                                ' taken from the third field. For example, "S1<tab>Name<tab>River"
                                ' gives "River".
                                Dim Field() As String = s.Split(vbTab)
                                Dim sType As String = Field(2)

                                ' Blank types and types already in the combo are skipped, so each
                                ' type appears once.
                                If sType <> "" And Not cboDisplay.Items.Contains(sType) Then
                                    cboDisplay.Items.Add(sType)
                                    mnuDataDisplay.DropDownItems.Add(sType)
                                End If
                            Next
                        Else
                            '.. Run query to determine available station types
                            WRDBProject.ResetPDox("Stations")
                            Dim SQL As String
                            ' With GisQuickList, every distinct type in STATIONS is listed.
                            ' Otherwise a join on STATION_ID limits the list to stations that
                            ' appear in the active table.
                            If WRDBProject.GisQuickList Then
                                SQL = String.Format("SELECT DISTINCT Station_Type FROM STATIONS", WRDBProject.FullTableName(ActiveTableName))
                            Else
                                SQL = String.Format("SELECT DISTINCT Station_Type FROM STATIONS,{0} WHERE STATIONS.STATION_ID={0}.STATION_ID", WRDBProject.FullTableName(ActiveTableName))
                            End If
                            Dim drData As DbDataReader = WRDBProject.DB.ExecuteReader(SQL, CommandBehavior.Default)
                            ' A reader of Nothing simply skips the loop. Null types are not added.
                            Do While Not (drData Is Nothing) AndAlso drData.Read
                                If Not drData.IsDBNull(0) Then
                                    cboDisplay.Items.Add(drData.GetString(0))
                                    mnuDataDisplay.DropDownItems.Add(drData.GetString(0))
                                End If
                            Loop
                            If drData IsNot Nothing Then drData.Close()
                        End If

                        With WRDBStationTypes
                            .Clear()
                            ' The copy includes "All Stations" at position 0, so replaying it in
                            ' the Else branch rebuilds the same list in the same order.
                            For Each s As String In cboDisplay.Items
                                .Add(s)
                            Next
                        End With
                    Else
                        For Each Str As String In WRDBStationTypes
                            cboDisplay.Items.Add(Str)
                            mnuDataDisplay.DropDownItems.Add(Str)
                        Next
                    End If
                    cboDisplay.SelectedIndex = 0
                    CheckDropDownItem(mnuDataDisplay, 0)

                Case enumMode.Groups
                    mnuDataDisplay.Visible = False

            End Select
            ' The drop-down height is clamped to between 1 and 25 rows. For example, 40 entries
            ' show 25 rows and an empty list shows 1.
            cboDisplay.MaxDropDownItems = Math.Min(25, Math.Max(1, cboDisplay.Items.Count))
            cboPCode.MaxDropDownItems = 15

            '.. Load last GIS settings
            If LoadLast Then
                Dim FileName As String = ""
                If FileName <> "" Then
                    LoadSettings(FileName, False)
                    ResetAnimation()
                    RefreshStationsDisplay()
                End If
            End If

            '.. Create stationsdata layer
            Select Case Mode
                Case enumMode.Stations, enumMode.Navigation
                    ' The layer setup differs by Mode. Animate summarizes station data before
                    ' building the layer, OutputData only shows its table and legend buttons,
                    ' StationsList builds the layer from StationList, and Groups builds nothing.
                    CreateStationsLayer(Nothing)

                Case enumMode.Animate
                    SummarizeStationData()
                    CreateStationsLayer(Nothing)

                Case enumMode.OutputData
                    tbDataTable.Visible = True
                    tbLegend.Visible = True

                Case enumMode.StationsList
                    CreateStationsLayer(StationList)

                Case enumMode.Groups
                    '.. Do nothing

            End Select

            '.. Post GIS layer management
            If lstLayers.Items.Count > 0 Then lstLayers.SelectedIndex = 0
            ' The property grid shows whichever layer is active after the first list item is
            ' selected.
            pgLayers.SelectedObject = ActiveLayer

            '.. Summarize data
            WriteProgress("Summarizing data...")
            ' When LoadLast is not set, Animate mode reads its auto-load file name from saved
            ' settings, and other modes keep LoadFile as it is. A missing or blank file only
            ' resets the aggregate combo.
            If Not LoadLast Then
                Select Case Mode
                    Case enumMode.Animate
                        LoadFile = GetSetting("WRDBGIS", "AutoLoad", "Animation", "")
                End Select
                If LoadFile <> "" AndAlso My.Computer.FileSystem.FileExists(LoadFile) Then
                    LoadSettings(LoadFile, True)
                Else
                    cboAggregate.SelectedIndex = 0
                End If
                ResetAnimation()
            End If
            ' Map updates are resumed and IsModified is cleared last, so the changes made during
            ' setup are not counted as user edits.
            SuspendMapUpdate = False
            IsModified = False

        Catch ex As Exception
            ' After any error is reported, the Finally block still shows the map and refreshes
            ' stations.
            ErrorMsg("", ex)
        Finally
            ProgressComplete()

            GISMap.Visible = True
            RefreshStationsDisplay()

        End Try

    End Sub
    ''' <summary>
    ''' Runs when a recent-file menu entry is chosen. The Number argument is not used, and the same
    ''' load, reset and refresh sequence as on form load is applied to FileName.
    ''' </summary>
    Private Sub RecentFileHandler(ByVal Number As Integer, ByVal FileName As String)
        '++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
        '   RecentFileHandler
        '       Load most recently used project
        '
        '++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++

        LoadSettings(FileName, False)
        ResetAnimation()
        RefreshStationsDisplay()
        ' The chosen file is added to the list again and the list is saved, so the change
        ' persists.
        mru.AddFile(FileName)
        mru.SaveToRegistry()
        ' GISFileName is set only after loading, just before the title bar is redrawn.
        GISFileName = FileName
        ResetTitleBar()
    End Sub
    ''' <summary>
    ''' Takes an intensity expected in 0 to 1 and a five-color array. It returns a blend of colors 1
    ''' to 4, or color 0 when the threshold test is met.
    ''' </summary>
    Friend Shared Function GradientColor(ByVal Intensity As Single, ByVal _Colors() As Color, ByVal InvertColors As Boolean, ByVal ThresholdType As enumThreshold, ByVal ThresholdValue As Double) As Color
        '++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
        '   GradientColor
        '       Converts an intensity value to a gradient color
        '
        '++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++

        Dim Cx As Color
        ' Working on a clone means the reverse below does not change the caller's array, such as
        ' AnimationInfo.Colors.
        Dim Clrs() As Color = CType(_Colors.Clone, Color())

        ' Only indices 1 to 4 are reversed, so the threshold color stays at 0. For example, Green,
        ' Yellow, Red, White becomes White, Red, Yellow, Green.
        If InvertColors Then Array.Reverse(Clrs, 1, 4)

        '.. Set color based on intensity
        If Intensity < 0.33 Then
            ' The bands are: below 0.33 blends color 1 to 2, below 0.67 blends color 2 to 3, and
            ' anything else blends color 3 to 4. For example, 0.5 blends colors 2 and 3 with
            ' weight (0.5 - 0.33) / 0.33, about 0.52. Values outside 0 to 1 are clamped by
            ' ColorCombine to the end colors.
            Cx = ColorCombine(Clrs(1), Clrs(2), (Intensity - 0) / 0.33)
        ElseIf Intensity < 0.67 Then
            Cx = ColorCombine(Clrs(2), Clrs(3), (Intensity - 0.33) / 0.33)
        Else
            Cx = ColorCombine(Clrs(3), Clrs(4), (Intensity - 0.67) / 0.33)
        End If

        '.. Set threshold
        Select Case ThresholdType

            ' The threshold is compared with the raw intensity, so ThresholdValue must already be
            ' on the same 0 to 1 scale.
            Case enumThreshold.None

            Case enumThreshold.LessThan
                If Intensity < ThresholdValue Then Cx = Clrs(0)

            Case enumThreshold.GreaterThan
                If Intensity > ThresholdValue Then Cx = Clrs(0)

        End Select
        Return Cx
    End Function
    Friend Function GradientColor(ByVal Intensity As Single) As Color
        '++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
        '   GradientColor
        '       Converts an intensity value to a gradient color
        '
        '++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
        Dim Cx As Color

        ' The threshold is scaled into the 0 to 1 range between MinValue and MaxValue. For
        ' example, with min 10, max 50 and threshold 20 the result is 0.25.
        Dim ThresholdNorm As Double = (AnimationInfo.ThresholdValue - AnimationInfo.MinValue) / (AnimationInfo.MaxValue - AnimationInfo.MinValue)
        Cx = GradientColor(Intensity, AnimationInfo.Colors, AnimationInfo.InvertColor, AnimationInfo.ThresholdType, ThresholdNorm)
        Return Cx
    End Function
    Private Shared Function ColorCombine(ByVal Color1 As Color, ByVal Color2 As Color, ByVal Opacity As Double) As Color
        ' Opacity is clamped to 0 to 1, so any out-of-range intensity lands on one of the two end
        ' colors.
        Opacity = Math.Min(1, Math.Max(0, Opacity))
        ' FromArgb with three arguments gives a fully opaque color.
        Return Drawing.Color.FromArgb(GammaCombine(Color1.R, Color2.R, Opacity), GammaCombine(Color1.G, Color2.G, Opacity), GammaCombine(Color1.B, Color2.B, Opacity))
    End Function
    Private Shared Function GammaCombine(ByVal v1 As Integer, ByVal v2 As Integer, ByVal a As Double)
        ' Each channel is scaled to 0 to 1, raised to the power 2.2, mixed linearly by a, raised
        ' to 1/2.2, and rounded. For example, mixing 255 and 0 at a = 0.5 gives about 186 rather
        ' than 128.
        Dim dv1 As Double = v1 / 255
        Dim dv2 As Double = v2 / 255
        Dim g As Double = 2.2
        Dim c As Integer = Int(((dv1 ^ g) * (1 - a) + (dv2 ^ g) * a) ^ (1 / g) * 255 + 0.5)
        ' The result is capped at 255 for FromArgb.
        Return Math.Min(255, c)
    End Function
    Private Function ColorToUInt(ByVal c As Drawing.Color) As UInteger
        ' ToWin32 packs the color as a Win32 COLORREF integer, which is then returned as unsigned.
        Return System.Convert.ToUInt32(ColorTranslator.ToWin32(c))
    End Function
    Private Sub CustomizeToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuCustomize.Click
        '++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
        '   CustomizeToolStripMenuItem_Click
        '       Displays dialog box to customize toolbar
        '
        '++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++


        With New frmToolbar(tbMain)
            ' The dialog is modal and is disposed as soon as it closes.
            .ShowDialog(Me)
            .Dispose()
        End With

    End Sub
    ''' <summary>
    ''' Hit-tests the features of WRDBLayer against a screen point. It returns the feature indices,
    ''' which are also row indices in the layer's data table.
    ''' </summary>
    Private Function FindShapes(ByVal ScreenX As Integer, ByVal ScreenY As Integer) As List(Of Integer)
        '++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
        '   FindShapes
        '       Returns an array of all the shapes identified at the specified screen coordinates
        '
        '++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++

        Dim Index As New List(Of Integer)

        Try
            With WRDBLayer
                ' Pixel positions are computed only when the cache is empty, and later calls reuse
                ' them. Every feature is added so that cache positions match feature indices.
                If lstCoords.Count = 0 Then
                    ' IsCancelled is reset before the fill, so a cancel raised during the loop
                    ' ends it. A cancel or a null feature returns the empty list.
                    IsCancelled = False

                    For i As Integer = 0 To .DataSet.Features.Count - 1
                        If IsCancelled Or .DataSet.Features(i) Is Nothing Then Return Index
                        ' Only the first coordinate of each feature is converted, which for a
                        ' point feature is the point itself.
                        lstCoords.Add(GISMap.ProjToPixel(.DataSet.Features(i).Coordinates(0)))
                        ' DoEvents every 1000 features keeps the form responsive and lets a cancel
                        ' be seen during the loop.
                        If i Mod 1000 = 0 Then Application.DoEvents()
                    Next
                End If

                Dim CoordPx As System.Drawing.Point, Found As Boolean, sType As String
                ' The bound is the smaller of the cache count and the feature count, so neither
                ' list is indexed past its end.
                For i As Integer = 0 To Math.Min(lstCoords.Count, .DataSet.Features.Count) - 1
                    CoordPx = lstCoords(i)
                    Found = True
                    If ModeSettings.DisplayCoordsByType Then
                        ' Column 2 of the attribute table holds the station type. A feature
                        ' matches when the combo text equals its type, or when the first display
                        ' item is selected and the type is one of the listed ones.
                        sType = TestNull(.DataSet.DataTable.Rows(i).Item(2), "")
                        Found = (cboDisplay.Text = sType OrElse (cboDisplay.SelectedIndex = 0 AndAlso cboDisplay.Items.Contains(sType)))
                    End If

                    ' A match must be within 4 pixels on each axis. For example, a click at
                    ' (100,100) matches a feature at (104,96) but not one at (105,100).
                    If Found AndAlso Math.Abs(ScreenX - CoordPx.X) < 5 AndAlso _
                            Math.Abs(ScreenY - CoordPx.Y) < 5 Then
                        Index.Add(i)
                    End If
                Next
            End With

        Catch ex As Exception
            ' On an error, the indices collected so far are still returned.
            ErrorMsg("", ex)

        End Try

        Return Index
    End Function
    Private Function Invert(ByVal clr As Color) As Color
        ' Not on a Byte gives 255 minus the value. For example, red 200 becomes 55.
        Return Color.FromArgb(Not clr.R, Not clr.G, Not clr.B)
    End Function
    ''' <summary>
    ''' _FileName is ByRef, so a name chosen in the dialog flows back to the caller. The function
    ''' returns False when the user cancels or an error occurs.
    ''' </summary>
    Private Function SaveSettings(ByRef _FileName As String, Optional ByVal SaveAs As Boolean = False) As Boolean
        '++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
        '   SaveSettings
        '       Save animation settings
        '
        '++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++

        Try

            '.. Determine file name
            If SaveAs Or (_FileName = "") Then
                ' The dialog appears for Save As or when there is no name yet. Cancelling returns
                ' False before anything is written.
                With New SaveFileDialog
                    .AddExtension = True
                    .CheckPathExists = True
                    .CreatePrompt = False
                    .DefaultExt = ".GIS"
                    .Filter = "WRDB GIS File (*.GIS)|*.GIS"
                    .FilterIndex = 0
                    .OverwritePrompt = True
                    .Title = "Save GIS File"
                    .ValidateNames = True

                    If .ShowDialog(Me) = DialogResult.OK Then
                        _FileName = .FileName
                        ResetTitleBar()
                        .Dispose()
                    Else
                        .Dispose()
                        Return False
                    End If
                End With
            End If

            '.. Open INIFile
            Dim IniFile As New clsWRDBIniFile(_FileName)
            With IniFile
                .Create()
                ' The layer count and the current view extents are written first, followed by the
                ' display, code, aggregate and animation settings.
                .SetKey(clsWRDBIniFile.enumSection.GIS, clsWRDBIniFile.enumKey.JNumLayers, lstLayers.Items.Count)
                .SetKey(clsWRDBIniFile.enumSection.GIS, clsWRDBIniFile.enumKey.JMinX, GISMap.ViewExtents.MinX.ToString)
                .SetKey(clsWRDBIniFile.enumSection.GIS, clsWRDBIniFile.enumKey.JMaxX, GISMap.ViewExtents.MaxX.ToString)
                .SetKey(clsWRDBIniFile.enumSection.GIS, clsWRDBIniFile.enumKey.JMinY, GISMap.ViewExtents.MinY.ToString)
                .SetKey(clsWRDBIniFile.enumSection.GIS, clsWRDBIniFile.enumKey.JMaxY, GISMap.ViewExtents.MaxY.ToString)
                .SetKey(clsWRDBIniFile.enumSection.GIS, clsWRDBIniFile.enumKey.JDisplay, cboDisplay.Text)
                .SetKey(clsWRDBIniFile.enumSection.GIS, clsWRDBIniFile.enumKey.JPcode, cboPCode.Text)
                .SetKey(clsWRDBIniFile.enumSection.GIS, clsWRDBIniFile.enumKey.JAggregate, [Aggregate].ToString)
                .SetKey(clsWRDBIniFile.enumSection.GIS, clsWRDBIniFile.enumKey.JDate, AnimationInfo.ThisDate.ToString)
                .SetKey(clsWRDBIniFile.enumSection.GIS, clsWRDBIniFile.enumKey.JSpeed, AnimationInfo.Speed.ToString)
                .SetKey(clsWRDBIniFile.enumSection.GIS, clsWRDBIniFile.enumKey.JDSLayer, AnimationInfo.DataLayerName)
                .SetKey(clsWRDBIniFile.enumSection.GIS, clsWRDBIniFile.enumKey.JDSField, AnimationInfo.DataField)
                ' Colors are stored by Name, which is a known color name or a hex ARGB string for
                ' custom colors.
                .SetKey(clsWRDBIniFile.enumSection.GIS, clsWRDBIniFile.enumKey.JColor1, AnimationInfo.Colors(0).Name)
                .SetKey(clsWRDBIniFile.enumSection.GIS, clsWRDBIniFile.enumKey.JColor2, AnimationInfo.Colors(1).Name)
                .SetKey(clsWRDBIniFile.enumSection.GIS, clsWRDBIniFile.enumKey.JColor3, AnimationInfo.Colors(2).Name)
                .SetKey(clsWRDBIniFile.enumSection.GIS, clsWRDBIniFile.enumKey.JColor4, AnimationInfo.Colors(3).Name)
                .SetKey(clsWRDBIniFile.enumSection.GIS, clsWRDBIniFile.enumKey.JColor5, AnimationInfo.Colors(4).Name)
                .SetKey(clsWRDBIniFile.enumSection.GIS, clsWRDBIniFile.enumKey.JInvertColor, AnimationInfo.InvertColor.ToString)
                .SetKey(clsWRDBIniFile.enumSection.GIS, clsWRDBIniFile.enumKey.JThresholdType, AnimationInfo.ThresholdType.ToString)
                .SetKey(clsWRDBIniFile.enumSection.GIS, clsWRDBIniFile.enumKey.JThresholdValue, AnimationInfo.ThresholdValue.ToString)
                Dim FileName As String = ""
                ' The data file path is blank when no data set is loaded. A path relative to the
                ' settings file's folder is stored alongside it.
                If Not AnimationInfo.dsData Is Nothing Then FileName = AnimationInfo.dsData.FileName
                .SetKey(clsWRDBIniFile.enumSection.GIS, clsWRDBIniFile.enumKey.JDataFile, FileName)
                .SetKey(clsWRDBIniFile.enumSection.GIS, clsWRDBIniFile.enumKey.JDataRelative, GetRelativePath(IO.Path.GetDirectoryName(.FileName), FileName))

                '.. Suspend map updates
                GISMap.Layers.SuspendEvents()
                ' Each layer is selected in turn, last to first, and ActiveLayer is read after
                ' each selection. The index i is passed so each layer's entry matches its list
                ' position.
                For i As Integer = lstLayers.Items.Count - 1 To 0 Step -1
                    lstLayers.SelectedIndex = i
                    If ActiveLayer IsNot Nothing Then
                        ActiveLayer.Save(IniFile, i)
                    End If
                Next
                ' Map events are suspended while the selection changes and resumed before the file
                ' is written.
                GISMap.Layers.ResumeEvents()

                ' The file is written only after every key and layer has been set.
                .Save()
            End With
            ' IsModified is cleared only when the save succeeds.
            IsModified = False

            Return True

        Catch ex As Exception
            ' After any failure, an error is shown, False is returned and IsModified keeps its old
            ' value.
            ErrorMsg("", ex)
            Return False

        End Try
    End Function
End Class
