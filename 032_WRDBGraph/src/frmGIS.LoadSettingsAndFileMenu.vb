' Restores a saved GIS project into the map form and handles the file and data menu commands.
' LoadSettings reads a settings file through clsWRDBIniFile: it releases any earlier data tables
' and station shapefile, re-adds the saved map layers, attaches the station point layer in animate
' or area-of-interest mode, restores the map extents, and re-joins the data table through
' AssignData. It then pushes animation and output settings into AnimationInfo and the combo boxes.
' LocatePlace centres the view on a station in the station shapefile. The menu handlers open or
' detach a data file and switch aggregation, display type and parameter code, sharing
' AnimationInfo, GISMap and the combo boxes with the loader.
Imports System.IO

Partial Class frmGIS
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' If the file does not exist the method returns without touching the map. Any other exit,
    ''' including a cancel or an exception, still runs the Finally block, which clears IsModified
    ''' and calls ProgressComplete.
    ''' </summary>
    Private Sub LoadSettings(ByRef _FileName As String)
        Dim sKey As String
        Dim sValue As String
        Dim tmpExtent As MapWinGIS.Extents
        Dim IsFound As Boolean
        Dim lyrCount As Integer
        Dim tmpColor As System.Drawing.Color
        Dim tmpPointType As MapWinGIS.tkPointType
        Dim dXMax As Double
        Dim dXMin As Double
        Dim dYMax As Double
        Dim dYMin As Double
        Dim sLayer As String
        Dim tmpDir As String
        Dim ndx As Integer
        Dim tmpLayerPoint As clsLayerPoint
        Dim NdxLayer As Integer
        Dim tmpINI As WRDB.Project.clsWRDBIniFile
        Try
            If Not My.Computer.FileSystem.FileExists(_FileName) Then Exit Sub
            ' The cancel flag is reset here so that a cancel from an earlier operation cannot stop
            ' this load. It is tested after each layer and after AssignData.
            IsCancelled = False
            '---if there's a WRDB Layer cleanup the WRDB Shapefile
            If WRDBShapefile IsNot Nothing Then WRDBShapefile.Close()
            '---clear the Data
            If AnimationInfo.dsData IsNot Nothing Then
                AnimationInfo.dsData.Dispose()
                AnimationInfo.dsData = Nothing
            End If
            If Me.dtPolygon IsNot Nothing Then
                Me.dtPolygon.Clear()
                Me.dtPolygon.Dispose()
                Me.dtPolygon = Nothing
            End If
            If Me.dtResults IsNot Nothing Then
                Me.dtResults.Clear()
                Me.dtResults.Dispose()
                Me.dtResults = Nothing
            End If
            ' Forces a collection so the tables released above are reclaimed before new layers and
            ' data are loaded.
            GC.Collect()

            tmpINI = Nothing
            '---LOAD THE LAYERS---
            tmpINI = New WRDB.Project.clsWRDBIniFile(_FileName)
            With tmpINI
                GISMap.RemoveAllLayers()
                ' Val gives 0 for missing or non-numeric text, so a bad count loads no layers
                ' instead of throwing.
                lyrCount = CInt(Val(.GetKey(WRDB.Project.clsWRDBIniFile.enumSection.gis_Mapping, WRDB.Project.clsWRDBIniFile.enumKey.gis_NumberLayers, "0")))
                tmpColor = Color.Red
                tmpPointType = MapWinGIS.tkPointType.ptCircle16
                ' Saved layers are added from the highest index down. For example, with a count of
                ' 3 the order is Layer_2, Layer_1, Layer_0.
                For NdxLayer = lyrCount - 1 To 0 Step -1
                    sKey = .GetKey("Layer_" & NdxLayer, WRDB.Project.clsWRDBIniFile.enumKey.gis_Layer_Path, "")
                    ' A layer section with a blank path is skipped silently.
                    If sKey.Trim = "" Then Continue For
                    sValue = .GetKey("Layer_" & NdxLayer, WRDB.Project.clsWRDBIniFile.enumKey.gis_Layer_Name, "")
                    ' The station layer is matched by file name without extension, ignoring case,
                    ' so "C:\maps\Name.shp" matches "Name". It is not loaded here; only its colour
                    ' and point type are kept for use further down.
                    If IO.Path.GetFileNameWithoutExtension(sKey).Equals(WRDBLayerName, StringComparison.OrdinalIgnoreCase) Then
                        '---if the layer is the WRDB layer
                        tmpColor = Color.FromName(.GetKey("Layer_" & NdxLayer, WRDB.Project.clsWRDBIniFile.enumKey.gis_Layer_PointColor, "Red"))
                        ' Enum.Parse throws if the stored text is not a tkPointType member name.
                        ' That sends control to Catch and the rest of the load is skipped.
                        tmpPointType = CType([Enum].Parse(GetType(MapWinGIS.tkPointType), .GetKey("Layer_" & NdxLayer, WRDB.Project.clsWRDBIniFile.enumKey.gis_Layer_PointType, MapWinGIS.tkPointType.ptCircle16.ToString)), MapWinGIS.tkPointType)
                    Else
                        ' FindFile is given the saved path, the settings file's folder and the
                        ' layer name. An empty result means the layer is left out.
                        sKey = FindFile(sKey, IO.Path.GetDirectoryName(.FileName), sValue)
                        If sKey <> "" Then
                            ' After the loop, ActiveLayer holds the last layer that was added
                            ' successfully.
                            ActiveLayer = clsLayer.Add(GISMap, sKey)
                            If ActiveLayer Is Nothing Then Continue For
                            ' The layer reads its own settings from the same Layer_n section
                            ' index.
                            ActiveLayer.Load(tmpINI, NdxLayer)
                            RefreshLayerList()
                        End If
                    End If
                    ' Cancelling stops the load here, so the extents, data and animation settings
                    ' below are not applied.
                    If IsCancelled Then Exit Sub
                Next
            End With
            If tmpINI IsNot Nothing Then tmpINI.Save()

            '---LOAD THE STATIONS---
            If ((Mode = enumMode.Animate) Or (Mode = enumMode.AreaOfInterest)) AndAlso My.Computer.FileSystem.FileExists(WRDBShapeFileName) Then
                tmpLayerPoint = CType(clsLayer.Add(GISMap, WRDBShapeFileName), clsLayerPoint)
                If Not tmpLayerPoint Is Nothing Then
                    With tmpLayerPoint
                        .Name = WRDBLayerName
                        .PointSize = 8
                        .PointColor = tmpColor
                        .PointType = tmpPointType
                        ' The handle and shapefile are kept on the form. LocatePlace searches this
                        ' shapefile, and the next LoadSettings closes it first.
                        Me.WRDBLayerHandle = .LayerHandle
                        Me.WRDBShapefile = .ShapeFile
                    End With
                    Me.WRDBShapefile.Open(WRDBShapeFileName)
                End If
            End If

            ' "-1" marks a missing extent. Only XMIN is tested below, so when it is absent the map
            ' keeps its current extents. Z bounds are set to 0.
            dXMin = Val(tmpINI.GetKey(WRDB.Project.clsWRDBIniFile.enumSection.gis_Mapping, WRDB.Project.clsWRDBIniFile.enumKey.gis_Extent_XMIN, "-1"))
            dXMax = Val(tmpINI.GetKey(WRDB.Project.clsWRDBIniFile.enumSection.gis_Mapping, WRDB.Project.clsWRDBIniFile.enumKey.gis_Extent_XMAX, "-1"))
            dYMin = Val(tmpINI.GetKey(WRDB.Project.clsWRDBIniFile.enumSection.gis_Mapping, WRDB.Project.clsWRDBIniFile.enumKey.gis_Extent_YMIN, "-1"))
            dYMax = Val(tmpINI.GetKey(WRDB.Project.clsWRDBIniFile.enumSection.gis_Mapping, WRDB.Project.clsWRDBIniFile.enumKey.gis_Extent_YMAX, "-1"))

            tmpExtent = CType(GISMap.Extents, MapWinGIS.Extents)
            If dXMin <> -1 Then
                tmpExtent.SetBounds(dXMin, dYMin, 0, dXMax, dYMax, 0)
                GISMap.Extents = CType(tmpExtent, Object)
            End If

            With Me.AnimationInfo
                .DataLayer = tmpINI.GetKey(WRDB.Project.clsWRDBIniFile.enumSection.gis_Mapping, WRDB.Project.clsWRDBIniFile.enumKey.gis_Layer_AttachedTable, "")
                .DataField = tmpINI.GetKey(WRDB.Project.clsWRDBIniFile.enumSection.gis_Mapping, WRDB.Project.clsWRDBIniFile.enumKey.gis_Layer_JoinKey, "")
                sLayer = tmpINI.GetKey(WRDB.Project.clsWRDBIniFile.enumSection.gis_Mapping, WRDB.Project.clsWRDBIniFile.enumKey.gis_Table_Shape, "")
                tmpDir = tmpINI.GetKey(WRDB.Project.clsWRDBIniFile.enumSection.gis_Mapping, WRDB.Project.clsWRDBIniFile.enumKey.gis_Table_Path, "")

                '---load the data
                IsFound = False
                ' LayerPosition turns a draw position into a handle for LayerName. If the saved
                ' data layer name matches no loaded layer, DataLayer is cleared, which stops the
                ' data re-join below.
                For ndx = 0 To GISMap.NumLayers - 1
                    If GISMap.LayerName(GISMap.LayerPosition(ndx)).Equals(.DataLayer, StringComparison.OrdinalIgnoreCase) Then
                        IsFound = True
                        Exit For
                    End If
                Next
                If Not IsFound Then .DataLayer = ""
                ' Data is re-attached only when the shape name, layer and field are all non-empty
                ' and FindFile locates the table. A cancel during AssignData ends the load.
                If sLayer <> "" AndAlso .DataLayer <> "" AndAlso .DataField <> "" AndAlso FindFile(sLayer, Path.GetDirectoryName(tmpINI.FileName), tmpDir) <> "" Then
                    AssignData(sLayer, .DataLayer, .DataField)
                    If IsCancelled Then Exit Sub
                End If

                ' Colour slots follow the key names: 0 no data, 1 lowest, 2 mid, 3 highest, 4
                ' overage.
                .Colors(0) = Color.FromName(tmpINI.GetKey(WRDB.Project.clsWRDBIniFile.enumSection.gis_Animation, WRDB.Project.clsWRDBIniFile.enumKey.gis_Animation_NoDataColor, Color.LightGray.Name))
                .Colors(1) = Color.FromName(tmpINI.GetKey(WRDB.Project.clsWRDBIniFile.enumSection.gis_Animation, WRDB.Project.clsWRDBIniFile.enumKey.gis_Animation_LowestColor, Color.Green.Name))
                .Colors(2) = Color.FromName(tmpINI.GetKey(WRDB.Project.clsWRDBIniFile.enumSection.gis_Animation, WRDB.Project.clsWRDBIniFile.enumKey.gis_Animation_MidColor, Color.Yellow.Name))
                .Colors(3) = Color.FromName(tmpINI.GetKey(WRDB.Project.clsWRDBIniFile.enumSection.gis_Animation, WRDB.Project.clsWRDBIniFile.enumKey.gis_Animation_HighestColor, Color.Red.Name))
                .Colors(4) = Color.FromName(tmpINI.GetKey(WRDB.Project.clsWRDBIniFile.enumSection.gis_Animation, WRDB.Project.clsWRDBIniFile.enumKey.gis_Animation_OverageColor, Color.White.Name))
                ' CBool accepts "True" or "False". Any other stored text throws and ends the load
                ' in Catch.
                .InvertColor = CBool(tmpINI.GetKey(WRDB.Project.clsWRDBIniFile.enumSection.gis_Animation, WRDB.Project.clsWRDBIniFile.enumKey.gis_Animation_InvertColor, False.ToString))
                .ThresholdType = CType([Enum].Parse(GetType(enumThreshold), tmpINI.GetKey(WRDB.Project.clsWRDBIniFile.enumSection.gis_Animation, WRDB.Project.clsWRDBIniFile.enumKey.gis_Animation_ThresholdType, enumThreshold.None.ToString)), enumThreshold)
                .ThresholdValue = CDbl(tmpINI.GetKey(WRDB.Project.clsWRDBIniFile.enumSection.gis_Animation, WRDB.Project.clsWRDBIniFile.enumKey.gis_Animation_ThresholdValue, "0"))
            End With
            ' Map updates are suspended while the controls below are set. The flag is cleared
            ' again at the end or in Catch.
            Me.SuspendMapUpdate = True
            ' Selects the first layer, or no selection (-1) when the list is empty.
            lstLayers.SelectedIndex = IIf(lstLayers.Items.Count = 0, -1, 0)
            cboDisplay.Text = tmpINI.GetKey(WRDB.Project.clsWRDBIniFile.enumSection.gis_Mapping, WRDB.Project.clsWRDBIniFile.enumKey.gis_Output_DisplayType, "Average Values")
            cboPCode.Text = tmpINI.GetKey(WRDB.Project.clsWRDBIniFile.enumSection.gis_Mapping, WRDB.Project.clsWRDBIniFile.enumKey.gis_Output_PCode, "")
            ' The parsed enumAggregate value is used directly as the combo index, so the combo's
            ' item order must follow the enum order.
            cboAggregate.SelectedIndex = CType([Enum].Parse(GetType(enumAggregate), tmpINI.GetKey(WRDB.Project.clsWRDBIniFile.enumSection.gis_Mapping, WRDB.Project.clsWRDBIniFile.enumKey.gis_Output_Aggregate, enumAggregate.None.ToString)), enumAggregate)
            ' A stored Date.MinValue, which is the default, means no date was saved, so the
            ' animation starts at MinDate.
            AnimationInfo.ThisDate = CDate(tmpINI.GetKey(WRDB.Project.clsWRDBIniFile.enumSection.gis_Animation, WRDB.Project.clsWRDBIniFile.enumKey.gis_Animation_ThisDate, Date.MinValue.ToString))
            If AnimationInfo.ThisDate = Date.MinValue Then AnimationInfo.ThisDate = AnimationInfo.MinDate
            AnimationInfo.Speed = tmpINI.GetKey(WRDB.Project.clsWRDBIniFile.enumSection.gis_Animation, WRDB.Project.clsWRDBIniFile.enumKey.gis_Animation_Speed, "3")
            Me.SuspendMapUpdate = False
            tmpINI = Nothing

        Catch ex As Exception
            ' Cleared here as well, so an error part-way through does not leave map updates
            ' suspended.
            Me.SuspendMapUpdate = False
            ErrorMsg("An error occurred while trying to read the .GIS file.", ex)
        Finally
            Me.IsModified = False
            ProgressComplete()
        End Try
    End Sub
    ''' <summary>
    ''' Looks for the trimmed, upper-cased input in attribute column 0 of the station shapefile. The
    ''' comparison is exact, so a stored ID must already be upper case to match.
    ''' </summary>
    Private Sub LocatePlace()
        Try
            If txtLocation.Text = "" Then Exit Sub
            '---Look for a match in the layer
            With WRDBShapefile
                Dim IsFound As Boolean = False
                For ndx As Integer = 0 To .NumShapes - 1
                    If .CellValue(0, ndx) = txtLocation.Text.Trim.ToUpper Then
                        IsFound = True
                        ' Only the first point of the matching shape is used as its position.
                        Dim X As Single = CSng(.Shape(ndx).Point(0).x)
                        Dim Y As Single = CSng(.Shape(ndx).Point(0).y)
                        Dim tmpExtent As MapWinGIS.Extents = CType(GISMap.Extents, MapWinGIS.Extents)
                        With tmpExtent
                            ' The current width and height are kept and the view is centred on the
                            ' station. For example, x from 0 to 100 with a station at 30 becomes x
                            ' from -20 to 80.
                            Dim W As Single = CSng(.xMax - .xMin)
                            Dim H As Single = CSng(.yMax - .yMin)
                            .SetBounds(X - (W / 2), Y - (H / 2), .zMin, X + (W / 2), Y + (H / 2), .zMax)
                            GISMap.Extents = CType(tmpExtent, Object)
                        End With
                        Exit For
                    End If
                Next
                If Not IsFound Then WarningMsg("Station ID {0} was not found.", txtLocation.Text)
            End With
            ' The search box is cleared whether or not a station was found.
            txtLocation.Text = ""
        Catch ex As Exception
            ErrorMsg("", ex)
        End Try
    End Sub
    ''' <summary>
    ''' Acts only when a data set is loaded and the user confirms. It releases the polygon table and
    ''' the data set and resets the join fields, with DataHandle set to -1.
    ''' </summary>
    Private Sub mnuFileClose_Click(sender As Object, e As System.EventArgs) Handles mnuFileClose.Click, tbClose.Click
        Try
            If AnimationInfo.dsData IsNot Nothing Then
                If WarningMsg("Are you sure you want to close the data table and detach it from the shape file?") = System.Windows.Forms.DialogResult.OK Then
                    If Me.dtPolygon IsNot Nothing Then
                        Me.dtPolygon.Clear()
                        Me.dtPolygon.Dispose()
                        Me.dtPolygon = Nothing
                    End If
                    AnimationInfo.dsData.Dispose()
                    AnimationInfo.dsData = Nothing
                    AnimationInfo.DataLayer = ""
                    AnimationInfo.DataField = ""
                    AnimationInfo.DataHandle = -1
                    '---clear the shapefile
                    For Ndx As Integer = 0 To GISMap.NumLayers - 1
                        GISMap.LayerKey(GISMap.LayerHandle(Ndx)) = ""
                    Next
                    If AnimationInfo.DataHandle <> -1 Then
                        GISMap.LayerKey(AnimationInfo.DataHandle) = AnimationInfo.dsData.FileName & ";" & AnimationInfo.DataField
                    End If

                    ' The property grid goes back to the active layer, and the legend is hidden
                    ' with its menu check cleared.
                    pgLayers.SelectedObject = ActiveLayer
                    picLegend.Visible = False
                    mnuViewLegend.Checked = False
                    GC.Collect()
                End If
            End If
        Catch ex As Exception
            ErrorMsg("", ex)
        End Try
    End Sub
    Private Sub mnuClose_Click(sender As Object, e As System.EventArgs) Handles mnuClose.Click
        Me.Close()
    End Sub
    Private Sub mnuFileOpen_Click(sender As Object, e As System.EventArgs) Handles mnuFileOpen.Click, tbOpen.Click
        Dim NewFileName As String
        Try
            ' A data file can be opened only after at least one map layer is loaded.
            If GISMap.NumLayers = 0 Then
                WarningMsg("You cannot open a data file until you open a GIS polygon shape file to which the data will be mapped.")
                Exit Sub
            End If

            NewFileName = ""
            With New OpenFileDialog
                .AddExtension = True
                .CheckFileExists = True
                .CheckPathExists = True
                .DefaultExt = ".bmd"
                .Filter = "All Data Formats|*.bmd;*.db;*.txt;*.csv;*.dbf;*.mdb;*.xls*;*.sdb;*.fdb;*.sdf;*.out;*.air|Binary Modeling Data Files (*.bmd)|*.bmd|Paradox Tables (*.db)|*.db|Tab-delimited Text Files (*.txt)|*.txt|Comma-separated Text Files (*.csv)|*.csv|dBase Tables (*.dbf)|*.dbf|Access Database Files (*.mdb)|*.mdb|Excel Spreadsheet Files (*.xls*)|*.xls*|Sqlite Database Files (*.sdb)|*.sdb|Firebird Database Files (*.fdb)|*.fdb|SQL Server CE Database Files (*.sdf)|*.sdf|LSPC Output Files (*.out)|*.out|LSPC Input Files (*.air)|*.air|EFDC Output Files (*.out)|*.out"
                ' The filter index is remembered per form, and the last folder under "General",
                ' both in the WRDBGRAPH settings.
                .FilterIndex = CInt(GetSetting("WRDBGRAPH", Me.Name, "FileFilter", 0))
                .InitialDirectory = GetSetting("WRDBGRAPH", "General", "LastOpenDir", "")
                .Title = "Open Data File"
                If .ShowDialog(Me) = System.Windows.Forms.DialogResult.OK Then
                    SaveSetting("WRDBGRAPH", Me.Name, "FileFilter", .FilterIndex)
                    If Not My.Computer.FileSystem.FileExists(.FileName) Then
                        ' The dialog is disposed on each path out of this block.
                        .Dispose()
                        Exit Sub
                    End If
                    NewFileName = .FileName
                    .Dispose()
                Else
                    .Dispose()
                    Exit Sub
                End If
            End With
            SaveSetting("WRDBGRAPH", "General", "LastOpenDir", Path.GetDirectoryName(NewFileName))
            ' AssignData gets empty layer and field names. If it fails, the join fields are reset
            ' and the data set is released.
            If Not AssignData(NewFileName, "", "") Then
                AnimationInfo.DataLayer = ""
                AnimationInfo.DataField = ""
                AnimationInfo.DataHandle = -1
                AnimationInfo.dsData.Dispose()
                AnimationInfo.dsData = Nothing
            End If
        Catch ex As Exception
            ErrorMsg("", ex)
        End Try
    End Sub
    Private Sub mnuDataAggregate_DropDownItemClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles mnuDataAggregate.DropDownItemClicked
        Try
            ' The clicked item's position in the drop-down is cast straight to enumAggregate, so
            ' the menu item order must follow the enum order.
            Me.Aggregate = CType(mnuDataAggregate.DropDownItems.IndexOf(e.ClickedItem), enumAggregate)
            ' For POR aggregation the animation toolbar is hidden and the animate menu items are
            ' disabled.
            tbAnim.Visible = (Me.Aggregate <> enumAggregate.POR)
            mnuViewAnimate.Enabled = (Me.Aggregate <> enumAggregate.POR)
            mnuViewAnimateSpeed.Enabled = (Me.Aggregate <> enumAggregate.POR)
            Me.CheckDropDownItem(mnuDataAggregate, CType(e.ClickedItem, ToolStripMenuItem))
            ' Ampersands marking menu access keys are removed before the text is copied into the
            ' combo box.
            cboAggregate.Text = e.ClickedItem.Text.Replace("&", "")
            ' In Output mode the station data is re-summarised; in other modes the animation is
            ' reset. Both paths then refresh the display.
            If Me.Mode = enumMode.Output Then
                SummarizeStationData()
            Else
                ResetAnimation()
            End If
            RefreshDisplay()
            ProgressComplete()
        Catch ex As Exception
            ErrorMsg("", ex)
        End Try
    End Sub
    Private Sub mnuDataDisplay_DropDownItemClicked(sender As Object, e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles mnuDataDisplay.DropDownItemClicked
        ' Lets the menu close and the form repaint before the display combo box is changed.
        Me.Refresh()
        Application.DoEvents()
        cboDisplay.Text = e.ClickedItem.Text
        CheckDropDownItem(mnuDataDisplay, CType(e.ClickedItem, ToolStripMenuItem))
    End Sub
    Private Sub mnuDataPCode_DropDownItemClicked(sender As Object, e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles mnuDataPCode.DropDownItemClicked
        Application.DoEvents()
        ' Unlike the aggregate handler, the item text is copied as is, without removing
        ' ampersands.
        cboPCode.Text = e.ClickedItem.Text
        Me.CheckDropDownItem(mnuDataPCode, CType(e.ClickedItem, ToolStripMenuItem))
    End Sub

End Class
