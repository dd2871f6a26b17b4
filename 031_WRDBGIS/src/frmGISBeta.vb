' Handlers and helpers for the GIS map form. They cut a captured form image down to the map (and
' legend, if shown) and stamp a caption onto it, drive the menu commands for labels, legend
' layout, options, printing, measuring and projections, and offer lookup and geometry helpers used
' elsewhere in the form. The projection commands change the map frame's projection and then call
' SetExtentsAndReproject, which copies it into ProjectProjection, reprojects the layers and resets
' the view. The menu handlers share the form's GISMap, GISLegend and settings such as
' BackgroundColor, LayerDirectory and CacheDirectory.
Imports System.Data
Imports System.Drawing.Imaging
Imports atcData
Imports MapWinUtility
Imports DotSpatial.Controls
Imports DotSpatial.Projections
Imports DotSpatial.Data
Imports DotSpatial.Symbology
Imports Microsoft.VisualBasic.FileIO
Imports System.Runtime.InteropServices
Imports DotSpatial.Serialization

Partial Public Class frmGIS
    Inherits Form

    ''' <summary>
    ''' Returns a new bitmap cut from bmForm, holding the map area plus the legend when it is
    ''' visible, with a caption drawn in its top-left corner; returns Nothing after reporting any
    ''' error. bmForm must be an image of the whole form whose origin lies at the form's Location,
    ''' because the source rectangle is measured from there.
    ''' </summary>
    Private Function Crop(bmForm As Bitmap) As Bitmap
        Try
            If WindowState = FormWindowState.Minimized Then
                WarningMsg("You cannot capture a movie if the form is minimized!")
                WindowState = FormWindowState.Normal
            End If
            ' The width runs from the map's left edge to the right edge of the legend if it is
            ' visible, otherwise to the map's right edge. For example, a map left edge at screen
            ' X=100 and a legend right edge at X=900 give a width of 800.
            Dim MapWidth As Integer =
                    If(picLegend.Visible, picLegend.PointToScreen(New Point(picLegend.Width, picLegend.Height)).X,
                       GISMap.PointToScreen(New Point(GISMap.Width, GISMap.Height)).X) -
                    GISMap.PointToScreen(New Point(0, 0)).X
            Dim MapHeight As Integer = GISMap.Height
            ' Screen coordinates are turned into offsets within bmForm by subtracting the form's
            ' screen position.
            Dim MapLeft As Integer = GISMap.PointToScreen(New Point(0, 0)).X - Location.X
            Dim MapTop As Integer = GISMap.PointToScreen(New Point(0, 0)).Y - Location.Y

            Dim bmMap As New Bitmap(MapWidth, MapHeight)
            Dim grMap As Graphics = Graphics.FromImage(bmMap)
            Dim rectDestination As New Rectangle(0, 0, MapWidth, MapHeight)
            Dim rectSource As New Rectangle(New Point(MapLeft, MapTop), New Size(MapWidth, MapHeight))
            grMap.DrawImage(bmForm, rectDestination, rectSource, GraphicsUnit.Pixel)

            Dim fnt As New Font(picLegend.Font.FontFamily, CSng(picLegend.Font.SizeInPoints*1.5),
                                 FontStyle.Bold)
            Dim strFmt As New StringFormat
            strFmt.Alignment = StringAlignment.Near
            strFmt.LineAlignment = StringAlignment.Near
            ' The caption reads, for example, "Mean of Flow aggregated by Daily: <date>". Only the
            ' first word of the variable text is used. Thresholds at or beyond the Int32 limits
            ' are treated as unset and left out.
            Dim strText As String =
                    String.Format(
                        String.Concat("{0}{1}{2}: {3:", MyDateTimeFormat(), "}{4}"),
                        IIf(cboStatistic.SelectedIndex = -1, "", String.Concat(cboStatistic.Text, " of ")),
                        cboVariable.Text.Split(" "c)(0),
                        IIf(cboAggregation.Text = "None", "", String.Concat(" aggregated by ", cboAggregation.Text)),
                        AnimationInfo.ThisDate,
                        IIf(AnimationInfo.MinThresholdValue <= -2147483648.0, "",
                            "; Min color threshold=" & AnimationInfo.MinThresholdValue) &
                        IIf(AnimationInfo.MaxThresholdValue >= 2147483647.0, "",
                            "; Max color threshold=" & AnimationInfo.MaxThresholdValue)
                        )
            Dim sizf As SizeF = grMap.MeasureString(strText, fnt, 0, strFmt)

            ' A box in the map's back color, one pixel larger than the measured text, is filled
            ' first so the caption stays readable over map features.
            Using brBack As New SolidBrush(GISMap.BackColor)
                grMap.FillRectangle(brBack, 0, 0, sizf.Width + 1, sizf.Height + 1)
            End Using
            ' The text is drawn twice, offset by one pixel, to give a shadow. On a black
            ' background the shadow is black and the text white; on any other background the
            ' colors are swapped.
            If BackgroundColor = System.Drawing.Color.Black.Name Then
                grMap.DrawString(strText, fnt, System.Drawing.Brushes.Black, New Point(1, 1), strFmt)
                grMap.DrawString(strText, fnt, System.Drawing.Brushes.White, New Point(0, 0), strFmt)
            Else
                grMap.DrawString(strText, fnt, System.Drawing.Brushes.White, New Point(1, 1), strFmt)
                grMap.DrawString(strText, fnt, System.Drawing.Brushes.Black, New Point(0, 0), strFmt)
            End If

            strFmt.Dispose()
            fnt.Dispose()
            grMap.Dispose()
            Return bmMap
        Catch ex As Exception
            ErrorMsg("", ex)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Shared by the menu item and the toolbar button. Both the label layer's visibility and
    ''' ShowLabels follow the menu's checked state, and only for a selected feature layer that
    ''' already has a label layer.
    ''' </summary>
    Private Sub mnuViewLabels_Click(sender As Object, e As EventArgs) Handles mnuViewLabels.Click, tbLabels.Click
        If TypeOf GISMap.Layers.SelectedLayer Is FeatureLayer Then
            With CType(GISMap.Layers.SelectedLayer, FeatureLayer)
                If .LabelLayer IsNot Nothing Then
                    .LabelLayer.IsVisible = mnuViewLabels.Checked
                    .ShowLabels = mnuViewLabels.Checked
                End If
            End With
        End If
        RefreshStationsDisplay()
    End Sub

    Friend Sub Progress(Value As Integer, MaxValue As Integer, ProgressText As String)
        WriteProgress(Value, MaxValue, ProgressText)
    End Sub

    ''' <summary>
    ''' The legend picture is redrawn on every paint and resize, so its contents follow the
    ''' control's current size.
    ''' </summary>
    Private Sub picLegend_Paint(sender As Object, e As PaintEventArgs) Handles picLegend.Paint
        DrawLegend()
    End Sub

    Private Sub picLegend_Resize(sender As Object, e As EventArgs) Handles picLegend.Resize
        DrawLegend()
    End Sub

    ''' <summary>
    ''' Attaches a new projection to a file without changing its coordinates, then saves the file in
    ''' place. Any dataset that is not a Raster is saved through the Shapefile cast.
    ''' </summary>
    Private Sub mnuToolsProjectionAssign_Click(sender As Object, e As EventArgs) _
        Handles mnuToolsProjectionAssign.Click
        Try
            Dim dg As New OpenFileDialog
            dg.Filter = DataManager.DefaultDataManager.DialogReadFilter
            If dg.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                Dim FileName As String = dg.FileName
                Dim ds As DotSpatial.Data.DataSet = DataManager.DefaultDataManager.OpenFile(FileName)
                Dim strProjection As String = ""
                If ds.Projection Is Nothing Then
                    strProjection = "(None Assigned)"
                Else
                    strProjection = ds.Projection.ToString
                End If
                Dim result As DialogResult =
                        MessageBox.Show(
                            String.Format(
                                "This file's projection is: {0}; do you want to assign a different projection? This will NOT change the coordinates but instead will just change the existing file so a new projection is associated with it.",
                                strProjection), "Assign Projection", MessageBoxButtons.OKCancel)
                If result = Windows.Forms.DialogResult.OK Then
                    Dim psd As New DotSpatial.Projections.Forms.ProjectionSelectDialog()
                    If psd.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                        ds.Projection = psd.SelectedCoordinateSystem
                        If TypeOf ds Is Raster Then
                            CType(ds, Raster).Save()
                        Else
                            CType(ds, Shapefile).Save()
                        End If
                        If WarningMsg("Do you want to add this layer to your map?") = Windows.Forms.DialogResult.OK Then
                            GISMap.Layers.Add(FileName)
                        End If
                    End If
                End If
            End If
        Catch ex As Exception
            ErrorMsg("", ex)
        End Try
    End Sub

    ''' <summary>
    ''' Holds the active measure tool, declared WithEvents so this form can handle its events.
    ''' </summary>
    Private WithEvents mf As DotSpatial.Plugins.Measure.MapFunctionMeasure
    Private Sub mnuToolsMeasure_Click(sender As Object, e As EventArgs) Handles mnuToolsMeasure.Click
        With GISMap
            .FunctionMode = FunctionMode.None
            ' Any measure function already on the map is removed before a new one is added. The
            ' loop exits right after the removal because the collection it enumerates has just
            ' changed.
            For Each lyr As IMapFunction In .MapFunctions
                If TypeOf lyr Is DotSpatial.Plugins.Measure.MapFunctionMeasure Then
                    .MapFunctions.Remove(lyr)
                    Exit For
                End If
            Next
            mf = New DotSpatial.Plugins.Measure.MapFunctionMeasure(GISMap)
            .MapFunctions.Add(mf)
            .Cursor = Cursors.Cross
            mf.Activate()
        End With
    End Sub

    ''' <summary>
    ''' Reprojects a file's coordinates and saves the result under a new name chosen by the user.
    ''' The original file is left unchanged. Only rasters and feature sets are handled.
    ''' </summary>
    Private Sub mnuToolsProjectionReproject_Click(sender As Object, e As EventArgs) _
        Handles mnuToolsProjectionReproject.Click
        Try
            Dim dg As New OpenFileDialog
            dg.Filter = DataManager.DefaultDataManager.DialogReadFilter
            If dg.ShowDialog(Me) = DialogResult.OK Then
                Dim FileName As String = dg.FileName
                Dim ds As DotSpatial.Data.DataSet = DataManager.DefaultDataManager.OpenFile(FileName)
                ' A missing or invalid projection is replaced in memory with WGS 1984 before
                ' reprojecting.
                If ds.Projection Is Nothing OrElse ds.Projection.IsValid = False Then
                    WarningMsg(
                        "This shape file has no projection information assigned to it or it is invalid; it is assumed to use native latitude/longitude coordinates (WGS 1984).")
                    ds.Projection = KnownCoordinateSystems.Geographic.World.WGS1984
                End If
                Dim result As DialogResult =
                        MessageBox.Show(
                            String.Format(
                                "This file's projection is: {0}; do you want to reproject the file to a different projection? This will change the coordinates so that they match the new projection that will be assigned, and you can save the new file under a different name.",
                                ds.Projection.ToString()), "Reproject Layer", MessageBoxButtons.OKCancel)
                If result = DialogResult.OK Then
                    Dim psd As New DotSpatial.Projections.Forms.ProjectionSelectDialog()
                    If psd.ShowDialog(Me) = DialogResult.OK Then
                        Dim NewProjection As ProjectionInfo = psd.SelectedCoordinateSystem
                        Dim sd As New SaveFileDialog
                        ' The suggested name is the source name plus the target projection in
                        ' brackets, e.g. "rivers [<projection>]".
                        sd.FileName = System.IO.Path.GetFileNameWithoutExtension(FileName) & " [" & NewProjection.ToString & "]"
                        Dim filter As String = DataManager.DefaultDataManager.DialogReadFilter
                        sd.Filter = filter
                        sd.OverwritePrompt = True
                        If sd.ShowDialog(Me) = DialogResult.OK Then
                            If TypeOf ds Is Raster Then
                                ds.Reproject(NewProjection)
                                CType(ds, Raster).SaveAs(sd.FileName)
                            ElseIf TypeOf ds Is FeatureSet Then
                                ds.Reproject(NewProjection)
                                CType(ds, FeatureSet).SaveAs(sd.FileName, True)
                            Else
                                WarningMsg("Unable to reproject layer; unrecognized layer type.")
                                Exit Sub
                            End If
                            If WarningMsg("Do you want to add this reprojected file to your map?") =
                               DialogResult.OK Then
                                GISMap.Layers.Add(sd.FileName)
                            End If
                        End If
                    End If
                End If
            End If
        Catch ex As Exception
            ErrorMsg("", ex)
        End Try
    End Sub

    ''' <summary>
    ''' Loads the current settings into the options dialog and, on OK, stores them back. The
    ''' animation path goes to the application's settings store under "WRDBGIS" / "AutoLoad". The
    ''' map back color is reset from the chosen color name.
    ''' </summary>
    Private Sub mnuToolsOptions_Click(sender As Object, e As EventArgs) Handles mnuToolsOptions.Click
        Dim dg As New frmOptions
        dg.txtAnimation.Text = GetSetting("WRDBGIS", "AutoLoad", "Animation", "")
        dg.txtLayer.Text = LayerDirectory
        dg.txtCache.Text = CacheDirectory
        dg.cboBackground.Text = BackgroundColor
        If dg.ShowDialog(Me) = DialogResult.OK Then
            SaveSetting("WRDBGIS", "AutoLoad", "Animation", dg.txtAnimation.Text)
            LayerDirectory = dg.txtLayer.Text
            CacheDirectory = dg.txtCache.Text
            BackgroundColor = dg.cboBackground.Text
            GISMap.BackColor = Color.FromName(BackgroundColor)
            GISMap.Refresh()
            ' The layer and cache folders are created if they do not exist yet, so later code can
            ' write to them.
            If Not My.Computer.FileSystem _
                   .DirectoryExists(LayerDirectory) _
                Then
                My.Computer.FileSystem _
                    .CreateDirectory(LayerDirectory)
            End If

            If Not My.Computer.FileSystem _
                   .DirectoryExists(CacheDirectory) _
                Then
                My.Computer.FileSystem _
                    .CreateDirectory(CacheDirectory)
            End If
        End If
    End Sub

    ''' <summary>
    ''' One handler serves four menu items. Layers become visible only when the sender is one of the
    ''' two "show all" items; the "hide all" items hide them.
    ''' </summary>
    Private Sub mnuLayerShowHide_Click(sender As Object, e As EventArgs) _
        Handles mnuLayerShowAll.Click, mnuLayerHideAll.Click,
        mnuLayerShowAll2.Click, mnuLayerHideAll2.Click
        With GISMap
            WriteProgress("Refreshing map..")
            .SuspendLayout()
            ' Layer events and layout are suspended while visibility is set one layer at a time,
            ' then resumed once at the end.
            .Layers.SuspendEvents()
            For i As Integer = 0 To .Layers.Count - 1
                WriteProgress(i, .Layers.Count - 1, "Refreshing map...")
                .Layers(i).IsVisible = (sender Is mnuLayerShowAll Or sender Is mnuLayerShowAll2)
            Next
            .Layers.ResumeEvents()
            .ResumeLayout(True)
        End With
        GISLegend.Refresh()
        ProgressComplete()
    End Sub

    Private Sub mnuLayerCollapseAll_Click(sender As Object, e As EventArgs) Handles mnuLayerCollapseAll.Click
        Collapse_Expand_All(True)
    End Sub

    Private Sub mnuLayerExpandAll_Click(sender As Object, e As EventArgs) Handles mnuLayerExpandAll.Click
        Collapse_Expand_All(False)
    End Sub

    ''' <summary>
    ''' Starts from the children of each root node, so the root nodes keep their own expansion
    ''' state.
    ''' </summary>
    Private Sub Collapse_Expand_All(IsCollapse As Boolean)
        For Each lgndItem As ILegendItem In GISLegend.RootNodes
            For Each item As ILegendItem In lgndItem.LegendItems
                Collapse(item, IsCollapse)
            Next
        Next
        GISLegend.RefreshNodes()
        GISLegend.ResetScroll()
        GISLegend.Refresh()
    End Sub

    ''' <summary>
    ''' Recurses depth-first, setting each child before its parent. Every nested legend item ends up
    ''' collapsed or expanded.
    ''' </summary>
    Private Sub Collapse(item As ILegendItem, IsCollapse As Boolean)
        If item.LegendItems IsNot Nothing Then
            For Each lyr As ILegendItem In item.LegendItems
                Collapse(lyr, IsCollapse)
            Next
        End If
        item.IsExpanded = Not (IsCollapse)
    End Sub

    Private Sub mnuFilePrint_Click(sender As Object, e As EventArgs) Handles mnuFilePrint.Click
        Dim dg As New LayoutForm
        dg.Text = "WRDB GIS Print Layout"
        dg.MapControl = GISMap
        dg.ShowDialog(Me)
    End Sub

    ''' <summary>
    ''' Stops early if CheckIfCanReprojectLayers returns False. The dialog opens with the map's
    ''' current projection already selected.
    ''' </summary>
    Private Sub mnuToolsProjectionOther_Click(sender As Object, e As EventArgs) _
        Handles mnuToolsProjectionOther.Click
        Try
            If CheckIfCanReprojectLayers() = False Then
                Exit Sub
            End If
            Dim dg As New DotSpatial.Projections.Forms.ProjectionSelectDialog()
            Dim result As DialogResult
            dg.SelectedCoordinateSystem = GISMap.MapFrame.Projection
            result = dg.ShowDialog(Me)
            If result = Windows.Forms.DialogResult.OK Then
                GISMap.MapFrame.Projection = dg.SelectedCoordinateSystem
                SetExtentsAndReproject()
            End If
            dg.Dispose()
        Catch ex As Exception
            ErrorMsg("", ex)
        End Try
    End Sub

    ''' <summary>
    ''' Copies the map projection into ProjectProjection and reprojects every layer that can be
    ''' reprojected. An empty map gets a fixed default window: a one-unit square for lat/long,
    ''' otherwise 1000–5000 in both directions.
    ''' </summary>
    Private Sub SetExtentsAndReproject()
        Try
            With GISMap
                ProjectProjection = .Projection
                If .Layers.Count = 0 Then
                    If .Projection.IsLatLon Then
                        .ViewExtents = New Extent(-90, 35, -89, 36)
                    Else
                        .ViewExtents = New Extent(1000, 1000, 5000, 5000)
                    End If
                Else
                    For Each lyr In .Layers
                        If lyr.CanReproject Then
                            lyr.Reproject(ProjectProjection)
                        End If
                    Next
                    ' After zooming to the full extent, the view is narrowed to the first feature
                    ' layer found, padded by 5% of its height. For example, a height of 2.0 passes
                    ' 0.1 to ExpandBy.
                    .ZoomToMaxExtent()
                    For Each lyr In .Layers
                        If TypeOf lyr Is FeatureLayer Then
                            .ViewExtents = CType(lyr, FeatureLayer).Extent
                            .ViewExtents.ExpandBy(.ViewExtents.Height*0.05)
                            Exit For
                        End If
                    Next
                End If
            End With
        Catch ex As Exception
            ErrorMsg("", ex)
        End Try
    End Sub

    Private Sub mnuToolsProjectionUTM_Click(sender As Object, e As EventArgs) _
        Handles mnuToolsProjectionUTM.Click
        Try
            If CheckIfCanReprojectLayers() = False Then
                Exit Sub
            End If
            Dim dg As New frmUTMProjection
            If dg.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                ' The zone number is built into a known projection name; for example, zone 16
                ' gives "NAD1983UTMZone16N".
                GISMap.MapFrame.Projection =
                    KnownCoordinateSystems.Projected.UtmNad1983 _
                        .GetProjection(String.Format("NAD1983UTMZone{0}N", dg.SelectedZoneNumber))
                SetExtentsAndReproject()
            End If
            dg.Dispose()
        Catch ex As Exception
            ErrorMsg("", ex)
        End Try
    End Sub

    Private Sub mnuToolsProjectionWGS_Click(sender As Object, e As EventArgs) _
        Handles mnuToolsProjectionWGS.Click
        Try
            If CheckIfCanReprojectLayers() = False Then
                Exit Sub
            End If
            GISMap.MapFrame.Projection =
                KnownCoordinateSystems.Geographic.World.WGS1984
            SetExtentsAndReproject()
        Catch ex As Exception
            ErrorMsg("", ex)
        End Try
    End Sub

    ''' <summary>
    ''' Only polygon layers are moved. The layer is placed at the index of the first non-polygon
    ''' layer that comes before it, within its group, or within the map if it has no group parent.
    ''' If none comes before it, the layer stays where it is.
    ''' </summary>
    Friend Sub MoveBelowPolylineLayers(Layer As Layer)
        Try
            If Not TypeOf Layer Is MapPolygonLayer Then
                Exit Sub
            End If
            Dim parent As Object = Nothing
            If Layer.GetParentItem Is Nothing OrElse
               Not TypeOf Layer.GetParentItem Is MapGroup Then
                parent = GISMap
            Else
                parent = Layer.GetParentItem
            End If
            ' parent is typed Object, so Layers is resolved late-bound on either the map or the
            ' group.
            Dim I As Integer = parent.Layers.IndexOf(Layer)
            ' Example: in [Polygon A, Line B, Point C, Polygon D], D has I=3. The first
            ' non-polygon is at j=1, so D is inserted there, giving [A, D, B, C]. Because j is
            ' less than I, removing D does not shift index j.
            For j As Integer = 0 To I - 1
                If Not TypeOf parent.Layers(j) Is MapPolygonLayer Then
                    ' Disposal is locked while the layer is out of the collection, and its legend
                    ' text is saved and restored around the remove/insert.
                    Layer.LockDispose()
                    Dim strLegend As String = Layer.LegendText
                    parent.Layers.Remove(Layer)
                    parent.Layers.Insert(j, Layer)
                    Layer.LegendText = strLegend
                    Layer.UnlockDispose()
                    Exit For
                End If
            Next

        Catch ex As Exception
            ErrorMsg("", ex)
        End Try
    End Sub

    ''' <summary>
    ''' Returns the first layer whose legend text, or whose feature data set file name, matches
    ''' case-insensitively. Returns Nothing when no layer matches.
    ''' </summary>
    Friend Function GetLayer(LegendText As String) As ILayer
        For Each layer In GISMap.GetAllLayers
            If String.Equals(layer.LegendText, LegendText, StringComparison.OrdinalIgnoreCase) Then
                Return layer
            End If
            If TypeOf layer Is FeatureLayer Then
                If String.Equals(CType(layer, FeatureLayer).DataSet.Filename, LegendText, StringComparison.OrdinalIgnoreCase) Then
                    Return layer
                End If
            End If
        Next
        Return Nothing
    End Function

    ''' <summary>
    ''' Returns the row position of the first attribute row whose field equals FieldValue, or -1 if
    ''' none does. A Nothing value is searched as an empty string. Single quotes are doubled for the
    ''' filter syntax, so O'Brien becomes 'O''Brien'.
    ''' </summary>
    Friend Function FindFeatureIndex(lyr As FeatureLayer, FieldName As String, FieldValue As String) As Integer
        Dim drs() As DataRow =
                lyr.DataSet.DataTable.Select(
                    String.Format("[{0}]='{1}'", FieldName, If(FieldValue, "").Replace("'", "''")))
        If drs.Length = 0 Then
            Return -1
        Else
            Return lyr.DataSet.DataTable.Rows.IndexOf(drs(0))
        End If
    End Function

    ''' <summary>
    ''' Tests whether two polygon features, picked by layer and feature index, intersect. Under the
    ''' topology rules this is also True when they only touch at a boundary.
    ''' </summary>
    Friend Function OverlappingPolygons(lyr1 As MapPolygonLayer, ByVal fIndex1 As Integer,
                                        lyr2 As MapPolygonLayer, ByVal fIndex2 As Integer) As Boolean
        Dim pol1 As DotSpatial.Topology.Polygon = lyr1.DataSet.Features(fIndex1).BasicGeometry
        Dim pol2 As DotSpatial.Topology.Polygon = lyr2.DataSet.Features(fIndex2).BasicGeometry
        Return pol1.Intersects(pol2)
    End Function

    ''' <summary>
    ''' Returns the area of the shared region of two polygon features, in the units of their
    ''' coordinates; the result is 0 when they do not overlap.
    ''' </summary>
    Friend Function AreaOverlappingPolygons(lyr1 As MapPolygonLayer, ByVal fIndex1 As Integer,
                                            lyr2 As MapPolygonLayer, ByVal fIndex2 As Integer) As Double
        Dim pol1 As DotSpatial.Topology.Polygon = lyr1.DataSet.Features(fIndex1).BasicGeometry
        Dim pol2 As DotSpatial.Topology.Polygon = lyr2.DataSet.Features(fIndex2).BasicGeometry
        Return pol1.Intersection(pol2).Area
    End Function

End Class
