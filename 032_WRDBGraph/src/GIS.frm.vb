Imports System.Drawing.Imaging
Imports System.Runtime.InteropServices
Imports System.Drawing.Drawing2D

Partial Public Class frmGIS
    Inherits System.Windows.Forms.Form

    Private Sub frmGIS_Load(ByVal sender As System.Object, _
                            ByVal e As System.EventArgs) _
                            Handles MyBase.Load

        Dim clrIter As Integer
        Dim T As String

        Dim Stn As String
        Dim i As Integer
        Dim rdr As System.Data.Common.DbDataReader
        Dim sql As String
        Dim StationType As String
        Dim StationTypeItem As String
        Dim _StationTypes As List(Of String)

        Try
            WriteProgress("Preparing GIS form...")

            ' set form position
            modCommon.GetWindowPos("WRDBGRAPH", Me)
            ' restore splitter state and position
            splitMain.IsCollapsed = GetSetting("WRDBGRAPH", Me.Name, "SplitMainCollapsed", False)
            splitMain.ExpandedDistance = GetSetting("WRDBGRAPH", Me.Name, "SplitMainDistance", 200)

            ' restore form properties
            Aggregate = GetSetting("WRDBGRAPH", Me.Name, "Aggregate", 0)

            ' Create the MruStripMenu control
            Dim mru1 As clsMruStripMenu
            mru = New clsMruStripMenu(mnuFileRecent, _
                                      New clsMruStripMenu.ClickedHandler(AddressOf RecentFileHandler), _
                                      "Software\VB and VBA Program Settings\WRDBGRAPH\GIS Files", 9)

            mru1 = mru
            mru1.MaxShortenPathLength = 30
            mru1.LoadFromRegistry()

            ' Remove any non-existent files from the MRU list
            For i = mru1.NumEntries - 1 To 0 Step -1
                ' The loop runs backwards because RemoveFile shifts the later entries down one
                ' place.
                If Not My.Computer.FileSystem.FileExists(mru1.GetFileAt(i)) Then
                    Call mru1.RemoveFile(i)
                End If
            Next
            mru1.SaveToRegistry()
            mru1 = Nothing

            ' If the map control cannot be added, the form closes here. The Finally block below
            ' still runs.
            Try
                ' add the map control
                splitMain.Panel2.Controls.Add(GISMap)
            Catch ex As Exception
                ErrorMsg("Unable to display GIS form because the MapWindow control has not been installed. Please download and install it from the WRDB web site.", ex)
                Me.Close()
                Exit Sub
            End Try

            ' setup map control
            With Me.GISMap
                .Dock = DockStyle.Fill
                .SendMouseMove = True
                .SendSelectBoxFinal = True
                .SendSelectBoxDrag = True
                .SendMouseDown = True
                .SendMouseUp = False
                .SendOnDrawBackBuffer = False
            End With

            ' set global shortcut
            GISForm = Me
            ' clear base projection
            ProjectProjection = ""

            ' set shape directory to either original database location
            '  if the project is applied to a database and the Gis Files directory
            '  has been created and set, or to the current temp directory
            WRDBShapeDirectory = TempPath
            ' Shapes go to the project's GIS folder only when one is set and exists; otherwise
            ' they go to the temp folder.
            If WRDBProject IsNot Nothing AndAlso _
                WRDBProject.GisDirectory <> "" AndAlso _
                My.Computer.FileSystem.DirectoryExists(WRDBProject.GisDirectory) Then

                WRDBShapeDirectory = WRDBProject.GisDirectory

            End If
            ' The shapefile path is built from the folder and WRDBLayerName with a .shp extension.
            WRDBShapeFileName = String.Format("{0}\{1}.shp", WRDBShapeDirectory, WRDBLayerName)

            ' set initial layer colors
            For clrIter = 0 To DefaultLayerColor.Length - 1
                ' Choose is 1-based, hence Mod 14 + 1. Layer 14 starts the cycle again with red.
                DefaultLayerColor(clrIter) = Choose(clrIter Mod 14 + 1, Color.Red, Color.Blue, Color.Green, Color.Cyan, Color.Magenta, Color.DarkOrange, Color.Gray, Color.Black, _
                                                                        Color.DarkRed, Color.DarkBlue, Color.DarkGreen, Color.DarkCyan, Color.DarkMagenta, Color.Brown)
            Next

            ' set up animation info with initial values
            ReDim AnimationInfo.Colors(4)
            ' Five colours: item 0 is the threshold colour and items 1 to 4 form the gradient
            ' scale that GradientColor requires.
            AnimationInfo.Colors(0) = Color.LightGray
            AnimationInfo.Colors(1) = Color.Green
            AnimationInfo.Colors(2) = Color.Yellow
            AnimationInfo.Colors(3) = Color.Red
            AnimationInfo.Colors(4) = Color.White
            AnimationInfo.ThresholdType = enumThreshold.None
            AnimationInfo.ThresholdValue = 0
            AnimationInfo.InvertColor = False
            AnimationInfo.Speed = 3

            ' default to not modified
            IsModified = False

            ' apply filters based on GIS form mode
            ModeSettings.Initialize(WRDBShapeDirectory, Mode)
            If Not ModeSettings.DataItemsVisible Then
                ' remove all data item menu items, since not available
                mnuFileSepData.Visible = False
                mnuFileOpen.Visible = False
                mnuFileOpenTable.Visible = False
                mnuFileClose.Visible = False
                mnuViewData.Visible = False
                mnuViewLegend.Visible = False
                mnuDataDateTime.Visible = False
                mnuDataSepOptions.Visible = False
                mnuDataOptions.Visible = False
                ' remove all data item toobar buttons
                tbSepData.Visible = False
                tbOpen.Visible = False
                tbClose.Visible = False
            End If
            If ModeSettings.AllowAnimation Then
                ' remove all station location settings
                lblLocation.Visible = False
                txtLocation.Visible = False
                btnLocation.Visible = False
                sepLocation.Visible = False
                ' remove data item animation menu items
                mnuViewAnimate.Enabled = False
                mnuViewAnimateSpeed.Enabled = False
                ' remove all data item toolbar buttons
                tbAnim.Visible = False
            Else
                ' no animation allowed, so hide all animation selection dropdowns
                mnuFileExport.Visible = False
                mnuFileSepAnim.Visible = False
                mnuFileMovie.Visible = False
                mnuViewSepAnimate.Visible = False
                mnuViewAnimate.Visible = False
                mnuViewAnimateSpeed.Visible = False
                mnuDataDateTime.Visible = False
                mnuDataAggregate.Visible = False
                mnuDataPCode.Visible = False
                trkAnim.Visible = False
                tbAnim.Visible = False
                cboPCode.Visible = False
                cboAggregate.Visible = False
            End If


            ' make sure toolbar is updated
            tbMain.Refresh()
            Application.DoEvents()

            ' verify toolbar settings
            frmToolbar.GetToolbarSettings(tbMain)

            ' initialize GIS control
            Me.GISMap.Visible = False
            SuspendMapUpdate = True

            Select Case Mode

                Case enumMode.Output, enumMode.Animate
                    ' load summary / data display items
                    cboDisplay.Items.AddRange(New String() {"No. of Observations", "Minimum Values", "Maximum Values", "Average Values"})
                    cboDisplay.SelectedIndex = 0
                    With mnuDataDisplay.DropDownItems
                        .Add("No. of Observations")
                        .Add("Minimum Values")
                        .Add("Maximum Values")
                        .Add("Average Values")
                    End With
                    CheckDropDownItem(mnuDataDisplay, 0)

                    ' load parameter codes
                    If Mode = enumMode.Output Then
                        For Each PCode As String In WRDBProject.DB.GetRecordList(CStr(IIf(WRDBProject.GisQuickList, "PCodes", TempData)), "PCODE", "")
                            cboPCode.Items.Add(PCode)
                            mnuDataPCode.DropDownItems.Add(PCode)
                        Next
                    End If
                    If cboPCode.Items.Count > 0 Then
                        cboPCode.SelectedIndex = 0
                        Call CheckDropDownItem(mnuDataPCode, 0)
                    End If

                    CheckDropDownItem(mnuDataAggregate, Aggregate)
                    ' The animation toolbar is shown only when the aggregate is not POR.
                    tbAnim.Visible = (Aggregate <> enumAggregate.POR)
                    cboAggregate.SelectedIndex = Aggregate

                    ' set animation speed
                    Call CheckDropDownItem(mnuViewAnimateSpeed, AnimationInfo.Speed - 1)
                    ' The speed menus use zero-based indexes, so Speed 3 checks the third item.
                    Call CheckDropDownItem(tbAnimSpeed, AnimationInfo.Speed - 1)

                Case enumMode.Input
                    WRDBProject.ResetPDox("Stations")
                    cboDisplay.Items.Add("All Stations")
                    mnuDataDisplay.DropDownItems.Add("All Stations")
                    For Each T In WRDBProject.DB.GetRecordList("Stations", "Station_Type", "")
                        cboDisplay.Items.Add(T)
                        mnuDataDisplay.DropDownItems.Add(T)
                    Next
                    cboDisplay.SelectedIndex = 0
                    CheckDropDownItem(mnuDataDisplay, 0)

                Case enumMode.Flow, enumMode.Stations
                    ' set default selected station type
                    cboDisplay.Items.Add("All Stations")
                    mnuDataDisplay.DropDownItems.Add("All Stations")
                    ' WRDBStationTypes acts as a cache. When it is empty, the types are found and
                    ' stored. Otherwise the stored list is reused without querying.
                    If WRDBStationTypes.Count = 0 Then
                        ' load all station types in project
                        If Mode = enumMode.Stations Then
                            ' load all possible station types based on current station list
                            For Each Stn In modGIS.StationList
                                ' extract station type
                                StationType = Stn.Split(vbTab)(2)
                                ' Each StationList entry must have at least three tab-separated
                                ' fields; the third is the station type. Blank and repeated types
                                ' are skipped.
                                If StationType <> "" And Not cboDisplay.Items.Contains(StationType) Then
                                    ' add to list
                                    cboDisplay.Items.Add(StationType)
                                    mnuDataDisplay.DropDownItems.Add(StationType)
                                End If
                            Next
                        Else
                            ' get list of station types
                            WRDBProject.ResetPDox("Stations")
                            If WRDBProject.GisQuickList Then
                                ' no data applied because only data exists, not associated station information
                                sql = String.Format("SELECT DISTINCT Station_Type FROM STATIONS", _
                                                    WRDBProject.FullTableName(modGIS.ActiveTableName))
                            Else
                                ' The join keeps only station types that have rows in the active
                                ' table. The quick-list query above takes every type in STATIONS.
                                sql = String.Format("SELECT DISTINCT Station_Type FROM STATIONS,{0} WHERE STATIONS.STATION_ID={0}.STATION_ID", _
                                                    WRDBProject.FullTableName(modGIS.ActiveTableName))
                            End If
                            rdr = WRDBProject.DB.ExecuteReader(sql, CommandBehavior.Default)
                            Do While rdr IsNot Nothing AndAlso rdr.Read
                                If Not rdr.IsDBNull(0) Then
                                    cboDisplay.Items.Add(rdr.GetString(0))
                                    mnuDataDisplay.DropDownItems.Add(rdr.GetString(0))
                                End If
                            Loop
                            rdr.Close()
                        End If

                        ' create quick list of station types
                        _StationTypes = WRDBStationTypes
                        ' _StationTypes refers to the same list as WRDBStationTypes. Clearing and
                        ' adding here fills the shared cache with every item now in cboDisplay,
                        ' including "All Stations".
                        _StationTypes.Clear()
                        For Each StationTypeItem In cboDisplay.Items
                            _StationTypes.Add(StationTypeItem)
                        Next
                        _StationTypes = Nothing
                    Else
                        ' use quick list of station types
                        For Each StationTypeItem In WRDBStationTypes
                            If Not cboDisplay.Items.Contains(StationTypeItem) Then
                                cboDisplay.Items.Add(StationTypeItem)
                                mnuDataDisplay.DropDownItems.Add(StationTypeItem)
                            End If
                        Next
                    End If
                    cboDisplay.SelectedIndex = 0
                    CheckDropDownItem(mnuDataDisplay, 0)

                Case enumMode.Pieces
                    ' no station types for project pieces
                    mnuDataDisplay.Visible = False

            End Select
            ' MaxDropDownItems must be at least 1, so an empty list still gives 1. The list is
            ' capped at 25 visible items.
            cboDisplay.MaxDropDownItems = Math.Min(25, Math.Max(1, cboDisplay.Items.Count))
            cboPCode.MaxDropDownItems = 15
            SuspendMapUpdate = False

            ' load last
            If LoadLast Then
                ' When LoadLast is True, only the click handler of mnuFileOpenLast loads settings.
                ' The load, reset and refresh steps near the end of this method are skipped.
                mnuFileOpenLast.PerformClick()
            End If

            Select Case Mode
                Case enumMode.Input, enumMode.Flow
                    'create a stations shapefile and add it to the menu
                    Call CreateStationsLayer()

                Case enumMode.Output
                    ' create station layer
                    CreateStationsLayer()
                    SummarizeStationData()

                Case enumMode.Animate
                    ' nothing to load before summarizing

                Case enumMode.Stations
                    ' create station layer with proper stations
                    CreateStationsLayer(modGIS.StationList)

                Case enumMode.Pieces
                    ' nothing to do before summarizing data

            End Select
            If lstLayers.Items.Count > 0 Then
                lstLayers.SelectedIndex = 0
            End If

            ' initialize properties
            pgLayers.SelectedObject = ActiveLayer

            ' summarize data
            WriteProgress("Summarizing data...")
            If Not LoadLast Then
                If LoadFile <> "" AndAlso _
                    My.Computer.FileSystem.FileExists(LoadFile) Then

                    Call LoadSettings(LoadFile)
                Else
                    cboAggregate.SelectedIndex = Aggregate
                End If
                ResetAnimation()
                ResetTrackbar()
                RefreshDisplay()
            End If
            ' Set again at the end, so the form opens as unmodified whatever the steps above
            ' changed.
            IsModified = False

        Catch ex As Exception
            ErrorMsg("", ex)
        Finally
            ProgressComplete()
            ' Runs even after an error or the early close, so the map is never left hidden.
            GISMap.Visible = True
        End Try

    End Sub 'frmGis_Load

    Private Sub RecentFileHandler(ByVal Number As Integer, ByVal FileName As String)

        LoadSettings(FileName)
        ' The polygon summary is redone only in Animate mode, and only when the loaded settings
        ' gave an animation data set.
        If Mode = enumMode.Animate AndAlso _
            Not AnimationInfo.dsData Is Nothing Then
            SummarizePolygonData()
        End If
        ResetAnimation()
        ResetTrackbar()
        RefreshDisplay()

        ' The file is added to the recent list and saved at once, so the list survives a crash.
        ' GroupFileName becomes the target for later saves.
        mru.AddFile(FileName)
        mru.SaveToRegistry()
        GroupFileName = FileName
        ResetTitleBar()

    End Sub

    Friend Shared Function GradientColor(ByVal Intensity As Single, _
                                         ByVal _Colors() As Color, _
                                         ByVal InvertColors As Boolean, _
                                         ByVal ThresholdType As enumThreshold, _
                                         ByVal ThresholdValue As Double) As Color
        'Returns a color based on a gradient between colors specified in an array of color values()
        'as specified by the intensity of a value between vmin and vmax.
        'Intensity is interpreted as a percentage between min and max values
        'NOTE: array should be five colors -- first item should be the threshold color,
        ' the other four make up the gradient scale

        Dim Colors() As Color = _Colors.Clone, c As Color
        ' swap colors if inverted
        If InvertColors Then
            ' Colors is a clone of the caller's array, so this reverse never alters
            ' AnimationInfo.Colors. Only items 1 to 4 are swapped; item 0 stays the threshold
            ' colour. The array needs at least five items.
            Array.Reverse(Colors, 1, 4)
        End If
        ' calculate color based on intensity
        If (Intensity < 0.33) Then
            ' Three bands split at 0.33 and 0.67, each blending two neighbouring colours. For
            ' example, Intensity 0.5 falls in the middle band with opacity (0.5 - 0.33) / 0.33 =
            ' 0.52, between Colors(2) and Colors(3). Values below 0 or above 1 are held at the end
            ' colours by ColorCombine.
            c = ColorCombine(Colors(1), Colors(2), (Intensity - 0) / 0.33)
        ElseIf (Intensity < 0.67) Then
            c = ColorCombine(Colors(2), Colors(3), (Intensity - 0.33) / 0.33)
        Else
            c = ColorCombine(Colors(3), Colors(4), (Intensity - 0.67) / 0.33)
        End If
        ' select threshold color, if appropriate
        Select Case ThresholdType
            Case enumThreshold.Lower
                ' ThresholdValue is compared on the same 0-1 scale as Intensity, not in data
                ' units.
                If (Intensity < ThresholdValue) Then
                    c = Colors(0)
                End If
            Case enumThreshold.Upper
                If (Intensity > ThresholdValue) Then
                    c = Colors(0)
                End If
        End Select
        Return c

    End Function

    ''' <summary>
    ''' Converts the threshold from data units to the 0-1 fraction the shared overload expects. For
    ''' example, with MinValue 10, MaxValue 30 and ThresholdValue 20 it passes 0.5.
    ''' </summary>
    Friend Function GradientColor(ByVal Intensity As Single) As Color
        'Returns a color based on a gradient between colors specified in an array of color values()
        'as specified by the intensity of a value between vmin and vmax.
        'Intensity is interpreted as a percentage between min and max values
        'NOTE: array should be five colors -- first item should be the threshold color,
        ' the other four make up the gradient scale

        ' return color based on animation value settings
        Return GradientColor(Intensity, _
                             AnimationInfo.Colors, _
                             AnimationInfo.InvertColor, _
                             AnimationInfo.ThresholdType, _
                             (AnimationInfo.ThresholdValue - AnimationInfo.MinValue) / (AnimationInfo.MaxValue - AnimationInfo.MinValue))

    End Function

    ''' <summary>
    ''' Opacity is clamped to 0-1, so out-of-range intensities still give valid colours.
    ''' Color.FromArgb with three channels gives a fully opaque colour.
    ''' </summary>
    Private Shared Function ColorCombine(ByVal Color1 As Color, _
                                        ByVal Color2 As Color, _
                                        ByVal Opacity As Double) As Color
        ' Returns color1 with color2 combined into it using the specified opacity

        ' bound opacities to 0-1
        Opacity = Math.Min(1, Math.Max(0, Opacity))

        ' return combined colors
        Return Color.FromArgb(CInt(GammaCombine(Color1.R, Color2.R, Opacity)), _
                              CInt(GammaCombine(Color1.G, Color2.G, Opacity)), _
                              CInt(GammaCombine(Color1.B, Color2.B, Opacity)))

    End Function

    Private Shared Function GammaCombine(ByVal v1 As Integer, _
                                         ByVal v2 As Integer, _
                                         ByVal a As Double) As Object
        ' Each channel is blended in linear light: both values are raised to 2.2, mixed, then the
        ' 1/2.2 root is taken. For example, blending 0 and 255 at a = 0.5 gives 0.5^(1/2.2) =
        ' 0.73, or 186, not the plain midpoint 128.
        Const Gamma As Double = 2.2
        Dim v1g As Double = v1 / 255, v2g As Double = v2 / 255, vlg As Double
        Dim vl As Integer

        'Perform Gamma correction

        'compute l using gamma ---
        vlg = Math.Pow((Math.Pow(v1g, Gamma)) * (1 - a) + (Math.Pow(v2g, Gamma)) * a, (1 / Gamma))

        ' convert back from float to integer ---
        vl = Int(vlg * 255 + 0.5)

        ' The +0.5 rounding could exceed 255 without this cap. The result is returned as Object
        ' and turned into an Integer by the CInt calls in ColorCombine.
        Return Math.Min(255, vl)

    End Function

    Private Function ColorToUInt(ByVal c As Color) As UInt32
        Return Convert.ToUInt32(ColorTranslator.ToWin32(c))

    End Function

    Private Sub CustomizeToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) _
                                                Handles mnuCustomize.Click

        With New frmToolbar(tbMain)
            .ShowDialog(Me)
            ' A form shown with ShowDialog is not disposed when it closes, so it is disposed here.
            .Dispose()
        End With

    End Sub

    ''' <summary>
    ''' Returns the indexes of every shape whose cached pixel position lies less than 5 pixels from
    ''' the point on both axes, so several overlapping stations can be returned. On error the list
    ''' found so far is returned.
    ''' </summary>
    Private Function FindShapes(ByVal ScreenX As Integer, ByVal ScreenY As Integer) As List(Of Integer)
        ' Finds all shapes in the screen buffer at the specified coordinates
        ' Based on search results for a 5-pixel data (can change the condition to use
        ' a smaller sample set)

        Dim lstShapeNums As New List(Of Integer)
        Dim lngShapeNum As Integer
        Dim ptScreen As Point
        Dim i As Integer, blnSearch As Boolean
        Dim StationType As String

        Try
            With WRDBShapefile
                ' initialize screen locations
                '  only once for speed, in a new pieces file
                If lstCoords.Count = 0 Then
                    ' Pixel positions are computed only when lstCoords is empty; later calls reuse
                    ' them. Each shape is placed by its first point only. Cancelling, or a shape
                    ' with no geometry, returns an empty list.
                    For lngShapeNum = 0 To .NumShapes - 1
                        If IsCancelled OrElse .Shape(lngShapeNum) Is Nothing Then
                            Return lstShapeNums
                        End If
                        With .Shape(lngShapeNum)
                            Dim X As Double, Y As Double
                            Me.GISMap.ProjToPixel(.Point(0).X, .Point(0).Y, X, Y)
                            lstCoords.Add(New Point(X, Y))
                        End With
                        ' Yields every 1000 shapes so the window stays responsive and IsCancelled
                        ' can change during a long pass.
                        If lngShapeNum Mod 1000 = 0 Then
                            Application.DoEvents()
                        End If
                    Next
                End If
                ' process pixel locations
                For i = 0 To Math.Min(lstCoords.Count, .NumShapes) - 1

                    ' get pixel location
                    '  locations are set starting with 0 as the lower left
                    ptScreen = lstCoords(i)

                    ' check for station option & valid pixel range
                    blnSearch = True
                    ' Column 2 of the shapefile holds the station type. A point is skipped when
                    ' its type differs from the displayed text, unless "All Stations" (index 0) is
                    ' selected and the type is one of the listed ones.
                    If ModeSettings.DisplayCoordsByType Then
                        ' compare values based on station type
                        StationType = TestNull(.CellValue(2, i), "")
                        If cboDisplay.Text <> StationType AndAlso _
                            (cboDisplay.SelectedIndex <> 0 OrElse _
                             Not cboDisplay.Items.Contains(StationType)) Then
                            ' no match -- skip this point
                            blnSearch = False
                        End If
                    End If

                    ' The bound above uses the smaller of lstCoords.Count and NumShapes, so a
                    ' cache and shapefile of different sizes cannot index past either.
                    If blnSearch Then
                        ' check point coordinates
                        If Math.Abs(ScreenX - ptScreen.X) < 5 AndAlso _
                           Math.Abs(ScreenY - ptScreen.Y) < 5 Then
                            ' unique value
                            lstShapeNums.Add(i)
                        End If
                    End If
                Next
            End With
        Catch ex As Exception
            ErrorMsg("", ex)
        End Try

        Return lstShapeNums

    End Function

    Private Function Invert(ByVal clr As Color) As Color

        ' Not on a Byte channel gives 255 minus the value, so 200 becomes 55. The result is fully
        ' opaque.
        Return System.Drawing.Color.FromArgb(Not clr.R, Not clr.G, Not clr.B)

    End Function

    ''' <summary>
    ''' _FileName is ByRef, so a name chosen in the dialog goes back to the caller. The function
    ''' returns False on cancel, and also after an error because no value is set then.
    ''' </summary>
    Private Function SaveSettings(ByRef _FileName As String, Optional ByVal SaveAs As Boolean = False) As Boolean
        Dim Project As WRDB.Project.clsWRDBIniFile
        Dim Dlg As SaveFileDialog
        Dim StormFileName As String
        Dim i As Integer

        Try
            ' The dialog opens for Save As or when no file name exists yet.
            If SaveAs Or _FileName = "" Then
                'propmt user for filename
                Dlg = New SaveFileDialog
                With Dlg
                    .AddExtension = True
                    .CheckPathExists = True
                    .CreatePrompt = False
                    .DefaultExt = ".GIS"
                    .Filter = "WRDB GIS File (*.GIS)|*.GIS"
                    .FilterIndex = 0
                    .OverwritePrompt = True
                    .Title = "Save GIS File"
                    .ValidateNames = True
                    If .ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                        _FileName = .FileName
                        ResetTitleBar()
                        .Dispose()
                    Else
                        .Dispose()
                        Return False
                    End If
                End With
            End If

            'save project
            Project = New WRDB.Project.clsWRDBIniFile(_FileName)
            With Project
                'create project file
                .Create()
                'save layers to a ini file
                .SetKey(WRDB.Project.clsWRDBIniFile.enumSection.Settings, _
                        WRDB.Project.clsWRDBIniFile.enumKey.Layers, _
                        lstLayers.Items.Count)
                .SetKey(WRDB.Project.clsWRDBIniFile.enumSection.Settings, _
                        WRDB.Project.clsWRDBIniFile.enumKey.ExtentsXMin, _
                        GISMap.Extents.xMin.ToString)
                .SetKey(WRDB.Project.clsWRDBIniFile.enumSection.Settings, _
                        WRDB.Project.clsWRDBIniFile.enumKey.ExtentsXMax, _
                        GISMap.Extents.xMax.ToString)
                .SetKey(WRDB.Project.clsWRDBIniFile.enumSection.Settings, _
                        WRDB.Project.clsWRDBIniFile.enumKey.ExtentsYMin, _
                        GISMap.Extents.yMin.ToString)
                .SetKey(WRDB.Project.clsWRDBIniFile.enumSection.Settings, _
                        WRDB.Project.clsWRDBIniFile.enumKey.ExtentsYMax, _
                        GISMap.Extents.yMax.ToString)

                ' general settings
                .SetKey(WRDB.Project.clsWRDBIniFile.enumSection.Settings, _
                        WRDB.Project.clsWRDBIniFile.enumKey.DisplayType, _
                        cboDisplay.Text)
                .SetKey(WRDB.Project.clsWRDBIniFile.enumSection.Settings, _
                        WRDB.Project.clsWRDBIniFile.enumKey.PCode, _
                        cboPCode.Text)
                .SetKey(WRDB.Project.clsWRDBIniFile.enumSection.Settings, _
                        WRDB.Project.clsWRDBIniFile.enumKey.Aggregate, _
                        Aggregate.ToString)

                ' animation settings
                .SetKey(WRDB.Project.clsWRDBIniFile.enumSection.Settings, _
                        WRDB.Project.clsWRDBIniFile.enumKey.ThisDate, _
                        AnimationInfo.ThisDate.ToString)
                .SetKey(WRDB.Project.clsWRDBIniFile.enumSection.Settings, _
                        WRDB.Project.clsWRDBIniFile.enumKey.AnimateSpeed, _
                        AnimationInfo.Speed.ToString)
                .SetKey(WRDB.Project.clsWRDBIniFile.enumSection.Settings, _
                        WRDB.Project.clsWRDBIniFile.enumKey.AnimateDataLayer, _
                        AnimationInfo.DataLayer)
                .SetKey(WRDB.Project.clsWRDBIniFile.enumSection.Settings, _
                        WRDB.Project.clsWRDBIniFile.enumKey.AnimateDataField, _
                        AnimationInfo.DataField)
                ' Color.Name gives the known colour name or, for other colours, its ARGB value in
                ' hex.
                .SetKey(WRDB.Project.clsWRDBIniFile.enumSection.Settings, _
                        WRDB.Project.clsWRDBIniFile.enumKey.AnimateThreshColor, _
                        AnimationInfo.Colors(0).Name)
                .SetKey(WRDB.Project.clsWRDBIniFile.enumSection.Settings, _
                        WRDB.Project.clsWRDBIniFile.enumKey.AnimateColor1, _
                        AnimationInfo.Colors(1).Name)
                .SetKey(WRDB.Project.clsWRDBIniFile.enumSection.Settings, _
                        WRDB.Project.clsWRDBIniFile.enumKey.AnimateColor2, _
                        AnimationInfo.Colors(2).Name)
                .SetKey(WRDB.Project.clsWRDBIniFile.enumSection.Settings, _
                        WRDB.Project.clsWRDBIniFile.enumKey.AnimateColor3, _
                        AnimationInfo.Colors(3).Name)
                .SetKey(WRDB.Project.clsWRDBIniFile.enumSection.Settings, _
                        WRDB.Project.clsWRDBIniFile.enumKey.AnimateColor4, _
                        AnimationInfo.Colors(4).Name)
                .SetKey(WRDB.Project.clsWRDBIniFile.enumSection.Settings, _
                        WRDB.Project.clsWRDBIniFile.enumKey.AnimateInvert, _
                        AnimationInfo.InvertColor.ToString)
                .SetKey(WRDB.Project.clsWRDBIniFile.enumSection.Settings, _
                        WRDB.Project.clsWRDBIniFile.enumKey.AnimateThresholdType, _
                        AnimationInfo.ThresholdType.ToString)
                .SetKey(WRDB.Project.clsWRDBIniFile.enumSection.Settings, _
                        WRDB.Project.clsWRDBIniFile.enumKey.AnimateThresholdValue, _
                        AnimationInfo.ThresholdValue.ToString)

                ' related data file for animation / storm event
                ' storm settings
                StormFileName = ""
                If Not AnimationInfo.dsData Is Nothing Then
                    StormFileName = AnimationInfo.dsData.FileName
                End If
                .SetKey(WRDB.Project.clsWRDBIniFile.enumSection.Settings, _
                        WRDB.Project.clsWRDBIniFile.enumKey.StormData, _
                        StormFileName)
                ' The storm file is also stored relative to the GIS file's folder, so the link
                ' still works when both are moved together. With no data set, both keys are empty.
                .SetKey(WRDB.Project.clsWRDBIniFile.enumSection.Settings, _
                        WRDB.Project.clsWRDBIniFile.enumKey.StormRelPath, _
                        GetRelativePath(IO.Path.GetDirectoryName(.FileName), StormFileName))

                'save layer elements as settings
                For i = lstLayers.Items.Count - 1 To 0 Step -1
                    ' Selecting each item makes it the ActiveLayer before it is saved. Going
                    ' backwards leaves the first layer selected at the end.
                    Me.lstLayers.SelectedIndex = i
                    If Not ActiveLayer Is Nothing Then
                        ActiveLayer.Save(Project, i)
                    End If
                Next
                .Save()
            End With

            'mark as saved
            IsModified = False

            Return True

        Catch ex As Exception
            ErrorMsg("", ex)
        End Try

    End Function

#Region " Property Functions "

    Public Function SelectedStations() As List(Of String)

        Return lstStations

    End Function

    Public Function AOIRectangle() As RectangleF

        Return _AOIRectangle

    End Function

#End Region

End Class 'frmGIS
