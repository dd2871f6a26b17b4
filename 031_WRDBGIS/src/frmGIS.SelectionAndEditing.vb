' Handles the GIS form's commands for digitizing new vector layers, selecting shapes by file or by
' a drawn fence, saving selections, arranging graph windows, toggling toolbars and jumping the
' animation to a date. Several handlers share form state. MapMode picks what a map click means and
' what kind of layer SaveShapes writes. lstPolygon holds the digitized or fence vertices.
' ActiveFeatureLayer is the layer whose selection is read and changed. The save-selection text
' format (an optional "First Coord:" line, a "#" header, then I/J or ID rows) is the same format
' mnuSelectByFile reads back, so a saved selection can be reloaded later.
Imports System.IO
Imports DotSpatial.Controls
Imports DotSpatial.Data
Imports DotSpatial.Symbology
Imports DotSpatial.Topology
Imports Ookii.Dialogs.WinForms
Imports WRDB.Graph
Imports System.Drawing.Drawing2D
Imports Microsoft.VisualBasic.FileIO

Partial Public Class frmGIS
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Finds the selected feature whose centroid lies nearest fromCoord, skipping features whose ID
    ''' is already in lstOrderedFeatures, and appends that ID. Each call adds exactly one entry. If
    ''' every selected ID is already listed, idxClosest stays "" and the empty string is appended.
    ''' When two distances tie, the strict "&lt;" keeps the feature met first.
    ''' </summary>
    Private Sub AddClosestIndex(fromCoord As Coordinate, ByRef lstOrderedFeatures As List(Of String))
        Dim distClosest = Double.MaxValue
        Dim idxClosest = ""
        For Each f As Feature In ActiveFeatureLayer.Selection.ToFeatureList
            ' The DataRow value is compared against a list of strings, so IDs are matched by their
            ' string form.
            If Not lstOrderedFeatures.Contains(f.DataRow(IDField(ActiveFeatureLayer))) Then
                Dim dist = fromCoord.Distance(f.Centroid.Coordinates(0))
                If dist < distClosest Then
                    distClosest = dist
                    idxClosest = f.DataRow(IDField(ActiveFeatureLayer))
                End If
            End If
        Next
        lstOrderedFeatures.Add(idxClosest)
    End Sub

    Private Sub mnuEditLayerCreateVector_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuLayerEditCreateVector.Click
        ' Only sets the map mode here. Digitizing happens on later map clicks, and SaveShapes uses
        ' the same MapMode to decide between a polygon, line or point layer.
        Select Case frmSelectOption.SelectOption(Me, "Create Vector Layer", "Select the type of vector layer to create and digitize the first shape. Right-click or press ESC when done and save the shape file.", "", {"Polygon", "Polyline", "Points"})
            Case frmSelectOption.enumResult.Button1
                MapMode = enumMapMode.PolygonCreate
            Case frmSelectOption.enumResult.Button2
                MapMode = enumMapMode.PolylineCreate
            Case frmSelectOption.enumResult.Button3
                MapMode = enumMapMode.PointCreate
            Case Else
                Exit Sub
        End Select
    End Sub

    Private Sub mnuLayerEditFields_Click(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles mnuLayerEditFields.DropDownItemClicked
        Try
            With ActiveFeatureLayer
                Dim fs = DirectCast(.DataSet, DotSpatial.Data.FeatureSet)
                ' The position of the clicked drop-down item is passed to the edit form, so the
                ' order of items in mnuLayerEditFields matters to frmEditTable.
                Dim frm As New frmEditTable(fs, mnuLayerEditFields.DropDownItems.IndexOf(e.ClickedItem))
                .DataSet = fs
                If frm.ShowDialog = DialogResult.OK Then
                    RefreshPolygons()
                End If
            End With
        Catch ex As Exception
            ErrorMsg(, ex)
        End Try
    End Sub

    Private Sub mnuLayerEditCreateRaster_Click(sender As Object, e As EventArgs) Handles mnuLayerEditCreateRaster.Click
        Dim frm As New frmCreateRaster
        frm.ShowDialog()
        frm.Dispose()
    End Sub

    Private Sub mnuLayerEditCreateGrid_Click(sender As Object, e As EventArgs) Handles mnuLayerEditCreateGrid.Click
        ' This tool builds a static grid. mnuDataGrid opens the same form in its dynamic-grid
        ' configuration.
        frmInfoMsg.ShowInfoMsg("Create Grid", "This tool will create a STATIC grid that extends over the domain of a point or polygon layer where the grid cell colors are assigned based on the values of a specified attribute in the point/polygon source layer. The grid cell sizes are configurable and the computed grid can optionally be clipped using another polygon clipping layer. The color scheme for the new grid is based on the settings found in Data | Display Options.\n\nNote that this gives a static view of the current attribute values. If you want a dynamic view where the grid colors change in time, you must either launch from the WRDB application with the Project Preference GIS Data Output Option set to Grid or Both, or configure the data file to allow animation (e.g., a BMD2 file linked to a shape file).")

        Dim frm As New frmCreateGrid
        frm.ShowDialog()
        frm.Dispose()
    End Sub

    Private Sub SaveShapes()
        Try
            Dim newFS As FeatureLayer 'MapPolygonLayer, MapLineLayer, or MapPointLayer
            ' Too few vertices for the shape type (three for a polygon, two for a polyline, one for
            ' points) saves nothing. Exit Try still runs the Finally block, which returns the map to
            ' Select mode.
            If lstPolygon.Count < If(MapMode = enumMapMode.PolygonCreate, 3, If(MapMode = enumMapMode.PolylineCreate, 2, 1)) Then Exit Try
            Dim dlg As New SaveFileDialog
            ' The last saved file name and folder are remembered between sessions. The "AddLayer"
            ' key is also the folder used as the default for adding layers, so saving here changes
            ' that default too.
            dlg.FileName = GetSetting("WRDBGIS", Me.Name, "SaveShapes", "")
            dlg.InitialDirectory = GetSetting("WRDBGIS", Me.Name, "AddLayer", LayerDirectory)
            dlg.Filter = DataManager.DefaultDataManager.VectorWriteFilter
            dlg.AddExtension = True : dlg.DefaultExt = ".shp" : dlg.OverwritePrompt = True
            dlg.Title = "Select Vector Layer to Save"
            If dlg.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                newFS = Nothing
                If MapMode = enumMapMode.PolygonCreate Then
                    newFS = New MapPolygonLayer
                ElseIf MapMode = enumMapMode.PolylineCreate Then
                    newFS = New MapLineLayer
                ElseIf MapMode = enumMapMode.PointCreate Then
                    newFS = New MapPointLayer
                End If
                ' The legend text is the chosen file name without its extension. For example,
                ' "C:\maps\roads.shp" appears as "roads".
                newFS.LegendText = Path.GetFileNameWithoutExtension(dlg.FileName)
                newFS.LegendItemVisible = True
                newFS.DataSet.Filename = dlg.FileName
                ' Closes the polygon ring by repeating the first vertex. Three clicked vertices
                ' become four coordinates whose last equals the first. Polylines and points are
                ' written as digitized.
                If MapMode = enumMapMode.PolygonCreate Then lstPolygon.Add(lstPolygon(0))
                ' All digitized vertices go into one feature, so each save produces a single-shape
                ' layer.
                newFS.DataSet.Features.Add(lstPolygon)
                newFS.Projection = ProjectProjection
                ' The temporary layer is disposed after writing. The map instead gets a fresh
                ' layer loaded from the saved file through AddLayer.
                newFS.DataSet.SaveAs(dlg.FileName, True) : newFS.Dispose()
                AddLayer(dlg.FileName)
                MoveBelowPolylineLayers(GISMap.Layers.SelectedLayer)
                GISLegend.Refresh()
                SaveSetting("WRDBGIS", Me.Name, "SaveShapes", Path.GetFileName(dlg.FileName))
                SaveSetting("WRDBGIS", Me.Name, "AddLayer", Path.GetDirectoryName(dlg.FileName))
            End If
            dlg = Nothing
        Catch ex As Exception
            ErrorMsg(, ex)
        Finally
            MapMode = enumMapMode.Select
        End Try
    End Sub

    Private Sub mnuSelectByFile_Click(sender As Object, e As EventArgs) Handles mnuSelectByFile.Click, tbSelectByFile.Click
        Try
            If ActiveFeatureLayer Is Nothing Then
                WarningMsg("Please select the layer from which shapes will be selected.")
                Exit Sub
            End If
            ' Clears the I,J,K cell list so it holds only the cells read from this file.
            lst3DCells.Clear()
            Dim sMsg = "You will be prompted to select a delimited (comma, space, or tab) text file containing I, J, and optionally K indices for objects that are to be selected. If your attribute table does not contain I, J, K indices, you can provide a single column file containing ID values. The file need not contain an initial header row; comments can be preceded by C, #, or ; characters."
            frmInfoMsg.ShowInfoMsg("Select Cells by File", sMsg)
            Dim dlg As New OpenFileDialog
            dlg.AddExtension = True : dlg.CheckFileExists = True : dlg.DefaultExt = ".txt"
            dlg.Filter = "Text files with object list|*.txt"
            If Not String.IsNullOrEmpty(GISFileName) Then dlg.InitialDirectory = Path.GetDirectoryName(GISFileName)
            dlg.Multiselect = False
            If dlg.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                ' The flag tells other code that a file-driven selection is in progress. DoEvents
                ' lets pending UI messages, such as repaints after the dialog closes, run before
                ' the long loop starts.
                IsSelectingByFile = True
                Application.DoEvents()
                Using tp As New TextFieldParser(dlg.FileName)
                ' Because "C" is a comment token, any line starting with C is skipped along with
                ' "#" and ";" lines. The "#I"/"#ID" header written by mnuSaveSelected_Click is
                ' therefore ignored on reading.
                tp.CommentTokens = {"C", "#", ";"}
                tp.Delimiters = {",", vbTab, " "}
                tp.TextFieldType = FieldType.Delimited
                tp.TrimWhiteSpace = True
                ' Files written by the save-selection command always start with either a "First
                ' Coord: " line or a "#" header line. Only a "First Coord: " line is consumed
                ' here, so a headerless file loses no cell.
                Dim line = tp.PeekChars(13)  'Peek at the first line, to check whether it contains the first coordinate
                ' Thirteen characters is exactly the length of "First Coord: ". After that prefix,
                ' the rest of the line is split into X and Y. The stored start coordinate lets a
                ' later save reorder features from the same point.
                If line.StartsWith("First Coord: ") Then
                    line = tp.ReadLine
                    Dim s = line.Substring(13).Split(",")
                    lstPolygon.Clear()
                    lstPolygon.Add(New Coordinate(CDbl(s(0)), CDbl(s(1))))
                End If

                WriteProgress("Please stand by, selecting cells...")
                ActiveFeatureLayer.UnSelectAll()
                ' Change events are suspended so each appended selection does not trigger its own
                ' update. They are resumed after the loop, and also before the early exit below so
                ' the layer is never left suspended.
                ActiveFeatureLayer.SuspendChangeEvent()

                Do Until tp.EndOfData
                    'read in values
                    Dim fields = tp.ReadFields
                    ' A row with too many columns aborts the read. Rows already processed stay
                    ' selected, and the Finally block still refreshes the map and clears the flag.
                    If fields.Length < 1 Or fields.Length > 3 Then
                        ActiveFeatureLayer.ResumeChangeEvent()
                        WarningMsg("The text file should contain one to three columns containing (ID), (I,J) or (I,J,K) indices.")
                        Exit Sub
                    End If
                    If fields.Length >= 2 Then
                        ActiveFeatureLayer.SelectByAttribute(String.Format("[I]={0} AND [J]={1}", fields(0), fields(1)), ModifySelectionMode.Append)
                        Dim K = 0
                        If fields.Length = 3 AndAlso IsNumeric(fields(2)) Then K = CInt(fields(2))
                        Dim TCell = Tuple.Create(CInt(fields(0)), CInt(fields(1)), K)
                        lst3DCells.Add(TCell)
                    Else
                        ActiveFeatureLayer.SelectByAttribute(String.Format("[ID]={0}", fields(0)), ModifySelectionMode.Append)
                    End If
                Loop
                ActiveFeatureLayer.ResumeChangeEvent()
                ActiveFeatureLayer.SelectByAttribute("[ID]=-999", ModifySelectionMode.Append)

                End Using
            End If
            dlg.Dispose() : dlg = Nothing
        Catch ex As Exception
            ErrorMsg(, ex)
        Finally
            GISMap.Refresh()
            IsSelectingByFile = False
            ProgressComplete()
        End Try
    End Sub

    Private Sub mnuSaveSelected_Click(sender As Object, e As EventArgs) Handles mnuSelectSave.Click, tbSelectSave.Click
        Try
            If ActiveFeatureLayer Is Nothing Then
                WarningMsg("Please select the layer and select shapes.")
                Exit Sub
            End If
            ' With an empty selection the user may choose to select all. Cancel returns without
            ' saving anything.
            If ActiveFeatureLayer.Selection.Count = 0 Then
                If WarningMsg("No cells are currently selected; do you want to select all cells?") = Windows.Forms.DialogResult.Cancel Then Exit Sub
                ActiveFeatureLayer.SelectAll()
            End If
            Dim dlg As New SaveFileDialog
            dlg.InitialDirectory = Path.GetDirectoryName(ActiveFeatureLayer.DataSet.Filename)
            ' Suggests a name next to the source file. For example, "cells.shp" becomes
            ' "cells-Selected.shp".
            dlg.FileName = Path.GetFileName(ActiveFeatureLayer.DataSet.Filename.Replace(".shp", "-Selected.shp"))
            dlg.Filter = "All supported types|*.shp;*.txt|ESRI Shape files|*.shp|Text files with object list|*.txt"
            dlg.DefaultExt = ".shp" : dlg.OverwritePrompt = True
            dlg.Title = String.Format("Save {0} selected cells to new shapefile or text file", ActiveFeatureLayer.Selection.Count)
            If dlg.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                ' The extension decides the output. ".shp" in any letter case writes a shapefile
                ' of the selected features; any other extension writes the text object list.
                If Path.GetExtension(dlg.FileName).Equals(".SHP", StringComparison.OrdinalIgnoreCase) Then
                    Dim lyrSelect As New MapPolygonLayer(ActiveFeatureLayer.Selection.ToFeatureSet)
                    lyrSelect.DataSet.SaveAs(dlg.FileName, True)
                    If WarningMsg("Do you want to add this file as a new layer?") = Windows.Forms.DialogResult.OK Then AddLayer(dlg.FileName)
                Else
                    Using sw As New StreamWriter(dlg.FileName)
                    Dim lstFeatures As New List(Of Feature)
                    ' A known start coordinate makes the rows follow the order returned by
                    ' CreateOrderedListfromSelection from that point. The coordinate is written
                    ' first so mnuSelectByFile can restore it. Each ordered ID is looked up with
                    ' "ID=", and the first matching feature index is used.
                    If lstPolygon.Count > 0 Then
                        For Each ID As Integer In CreateOrderedListfromSelection(lstPolygon(0))
                            lstFeatures.Add(DirectCast(ActiveFeatureLayer.DataSet.Features(ActiveFeatureLayer.DataSet.SelectIndexByAttribute("ID=" & ID)(0)), Feature))
                        Next
                        sw.WriteLine("First Coord: {0},{1}", lstPolygon(0).X, lstPolygon(0).Y)
                    Else
                        lstFeatures.AddRange(ActiveFeatureLayer.Selection.ToFeatureList.ToArray)
                    End If
                    ' I/J rows are written when both columns exist; otherwise the layer's ID field
                    ' is written. The header starts with "#" so reading the file back skips it. K
                    ' is not written.
                    If ActiveFeatureLayer.DataSet.DataTable.Columns.Contains("I") AndAlso ActiveFeatureLayer.DataSet.DataTable.Columns.Contains("J") Then
                        sw.WriteLine("#I" & vbTab & "J")
                        For Each ft In lstFeatures
                            sw.WriteLine(ft.DataRow("I") & vbTab & ft.DataRow("J"))
                        Next
                    Else
                        sw.WriteLine("#ID")
                        For Each ft In lstFeatures
                            sw.WriteLine(ft.DataRow(IDField(ActiveFeatureLayer)))
                        Next
                    End If
                    End Using
                End If
            End If
            dlg.Dispose() : dlg = Nothing
        Catch ex As Exception
            ErrorMsg(, ex)
        End Try
    End Sub

    Private Sub GISMap_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles GISMap.MouseUp
        Try
            Select Case MapMode
                ' A cross-section fence is finished by the mouse-up. The map goes back to Pan and
                ' Select mode right away, so the release point is the last vertex of the fence.
                Case enumMapMode.XSect
                    GISMap.FunctionMode = FunctionMode.Pan
                    MapMode = enumMapMode.Select
                    ' Holding Ctrl keeps the existing selection and adds to it. Without Ctrl, the
                    ' selection is cleared and the layer's vertex and draw state are reset first.
                    If Not ((ModifierKeys And Keys.Control) > 0) Then
                        ActiveFeatureLayer.UnSelectAll()
                        ActiveFeatureLayer.DataSet.InitializeVertices()
                        ActiveFeatureLayer.DataSet.InvalidateVertices()
                        ActiveFeatureLayer.AssignFastDrawnStates()
                    End If
                    Dim coord = GISMap.PixelToProj(New System.Drawing.Point(e.X, e.Y))
                    lstPolygon.Add(coord)
                    ' The fence is the polyline through every point gathered in lstPolygon, ending
                    ' with the release point just added.
                    Dim lnFence As New LineString(lstPolygon)
                    ActiveFeatureLayer.SuspendChangeEvent()
                    ' Layers without an ID field get no fence selection. Otherwise every feature
                    ' is tested against the fence and each one it crosses is appended by its
                    ' quoted ID value.
                    If LayerHasIDField() Then
                        For i = 0 To ActiveFeatureLayer.DataSet.Features.Count - 1
                            If lnFence.Intersects(ActiveFeatureLayer.DataSet.Features(i).ToShape.ToGeometry) Then
                                Dim sel = String.Format("[{0}]='{1}'", IDField(ActiveFeatureLayer), ActiveFeatureLayer.DataSet.Features(i).DataRow(IDField(ActiveFeatureLayer)))
                                ActiveFeatureLayer.SelectByAttribute(sel, ModifySelectionMode.Append)
                            End If
                        Next
                    End If
                    ActiveFeatureLayer.ResumeChangeEvent()
                    GISMap.Refresh()

                    StatusLabel.Text = ""
            End Select
        Catch ex As Exception
            ErrorMsg(, ex)
        End Try
    End Sub

    Private Sub mnuGraphCloseAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuGraphCloseAll.Click
        Try
            ' GraphForms returns a separate list, so closing forms does not change the collection
            ' being enumerated.
            For Each frm In GraphForms()
                frm.Close()
            Next
        Catch ex As Exception
            ErrorMsg(, ex)
        End Try
    End Sub

    Private Function GraphForms() As List(Of Form)
        Dim NewList As New List(Of Form)
        For Each frm As Form In Application.OpenForms
            ' The graph library is loaded by reflection (see OutputGraph), so its form is known by name.
            If frm.GetType.FullName = "WRDB.Graph.frmGraph" Then NewList.Add(frm)
        Next frm
        Return NewList
    End Function

    Private Sub mnuGraphArrange_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuGraphArrange.Click
        Try
            If GraphForms.Count > 0 Then
                ' The main form takes the left half of the working area. Graphs are stacked in
                ' equal slices down the right half. For example, with three graphs and a height of
                ' 900, they start at 0, 300 and 600, and each is 300 high.
                Me.WindowState = FormWindowState.Normal
                Me.Location = New System.Drawing.Point(0, 0)   'top left corner
                Me.Size = New Size(My.Computer.Screen.WorkingArea.Width / 2, My.Computer.Screen.WorkingArea.Height)

                For i = 0 To GraphForms.Count - 1
                    'Position graphs down the right half of the screen
                    Dim GraphForm As Object = GraphForms(i)
                    GraphForm.MinimumSize = New Size(0, 0)
                    GraphForm.ShowGraphControls(False)
                    GraphForm.Location = New System.Drawing.Point(My.Computer.Screen.WorkingArea.Width / 2, My.Computer.Screen.WorkingArea.Height * i / GraphForms.Count)
                    GraphForm.Size = New Size(My.Computer.Screen.WorkingArea.Width / 2, My.Computer.Screen.WorkingArea.Height / (GraphForms.Count + 0))
                Next
            End If
        Catch ex As Exception
            ErrorMsg(, ex)
        End Try
    End Sub

    Private Sub mnuGraph_DropDownOpening(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuGraph.DropDownOpening
        mnuGraphArrange.Enabled = GraphForms.Count > 0
        mnuGraphCloseAll.Enabled = GraphForms.Count > 0
    End Sub

    'View menu
    Private Sub mnuToolbarMain_CheckedChanged(sender As Object, e As EventArgs) Handles mnuToolbarMain.CheckedChanged, mnuTbMain.CheckedChanged
        ' Both menu items are set to the sender's state so the two menus stay in step. Setting
        ' Checked to its current value does not raise CheckedChanged again, so the handlers do not
        ' loop.
        mnuToolbarMain.Checked = DirectCast(sender, ToolStripMenuItem).Checked
        mnuTbMain.Checked = DirectCast(sender, ToolStripMenuItem).Checked
        tbMain.Visible = mnuToolbarMain.Checked
    End Sub

    Private Sub mnuToolbarAnim_CheckedChanged(sender As Object, e As EventArgs) Handles mnuToolbarAnim.CheckedChanged, mnuTbAnim.CheckedChanged
        ' Only the visibility is set here. tblData_VisibleChanged then updates both menu check
        ' marks.
        tblData.Visible = DirectCast(sender, ToolStripMenuItem).Checked
    End Sub

    Private Sub mnuToolbarStatus_CheckedChanged(sender As Object, e As EventArgs) Handles mnuToolbarStatus.CheckedChanged, mnuTbStatus.CheckedChanged
        mnuToolbarStatus.Checked = DirectCast(sender, ToolStripMenuItem).Checked
        mnuTbStatus.Checked = DirectCast(sender, ToolStripMenuItem).Checked
        statusMain.Visible = mnuToolbarStatus.Checked
    End Sub

    Private Sub mnuToolbarText_CheckedChanged(sender As Object, e As EventArgs) Handles mnuToolbarText.CheckedChanged, mnuTbText.CheckedChanged
        mnuToolbarText.Checked = DirectCast(sender, ToolStripMenuItem).Checked
        mnuTbText.Checked = DirectCast(sender, ToolStripMenuItem).Checked
        For Each tbItem As ToolStripItem In tbMain.Items
            If Not TypeOf (tbItem) Is ToolStripSeparator Then
                ' Late binding through CObj sets AutoSize and DisplayStyle on any non-separator
                ' toolbar item, whatever its concrete type.
                With CObj(tbItem)
                    If mnuToolbarText.Checked Then
                        .AutoSize = True
                        .DisplayStyle = ToolStripItemDisplayStyle.ImageAndText
                    Else
                        .AutoSize = True
                        .DisplayStyle = ToolStripItemDisplayStyle.Image
                    End If
                End With
            End If
        Next
    End Sub

    Private Sub tblData_VisibleChanged(sender As Object, e As EventArgs) Handles tblData.VisibleChanged
        mnuToolbarAnim.Checked = tblData.Visible
        mnuTbAnim.Checked = tblData.Visible
    End Sub

    Private Sub mnuLayerColoringScheme_Click(sender As Object, e As EventArgs) Handles mnuLayerColoringScheme.Click
        ' The coloring scheme needs either an animated data layer or a grid layer.
        ' mnuLayers_DropDownOpening uses the same test to enable this item.
        If AnimationInfo.DataLayer Is Nothing AndAlso WRDBGridLayer Is Nothing Then
            WarningMsg("The coloring scheme can only be configured for the polygon layer associated with an active data file or a grid layer, but no such layer has been configured yet.")
            Exit Sub
        End If
        ' Animation is reset before the dialog opens. Afterwards a data layer takes precedence:
        ' its polygons are redrawn, and otherwise the grid and its scheme are rebuilt.
        ResetAnimation()
        Dim frm As New frmColorScheme
        frm.ShowDialog(Me)
        If AnimationInfo.DataLayer IsNot Nothing Then
            RefreshPolygons()
        Else 'Refresh the grid
            RefreshGrid()
            CreateGridScheme()
        End If
        DrawLegend()
        frm.Dispose()
    End Sub

    Private Sub mnuLayerEditClipRaster_Click(sender As Object, e As EventArgs) Handles mnuLayerEditClipRaster.Click, mnuLayerEditClipGrid.Click
        Dim frm As New frmClip
        frm.ShowDialog(Me)
        frm.Dispose()
    End Sub

    Private Sub mnuDataDateTime_Click(sender As Object, e As EventArgs) Handles mnuDataDateTime.Click
        With AnimationInfo
            Dim s = InputBox("Enter date or date-time you wish to jump to:", "Jump to Date", .MinDate.ToShortDateString)
            ' Blank or unparsable input leaves the trackbar unchanged. The prompt defaults to the
            ' animation's first date.
            If s.Trim <> "" Then
                Dim dt = .MinDate
                If Date.TryParse(s, dt) Then
                    ResetTrackbar(dt)
                End If
            End If
        End With
    End Sub

    Private Sub mnuDataGrid_Click(sender As Object, e As EventArgs) Handles mnuDataGrid.Click
        Dim frm As New frmCreateGrid
        With frm
            ' Reuses the static grid form in a dynamic configuration. The source layer and field
            ' choices are hidden and the enable-dynamic-grid option is shown.
            .Text = "Dynamic Grid Layer"
            .chkEnableDynamicGrid.Visible = True
            .lblLayerSource.Visible = False : .cboLayerSource.Visible = False
            .lblField.Visible = False : .cboField.Visible = False
        End With
        frm.ShowDialog()
        frm.Dispose()
    End Sub

    Private Sub ResetTrackbar(dt As Date)
        With AnimationInfo
            ' Converts the date into trackbar steps counted from MinDate in the animation's time
            ' unit, clamped to the trackbar's range. Fractional totals are rounded when assigned
            ' to the integer Value. For example, in hourly units a date 36 hours after MinDate on
            ' a trackbar whose maximum is 24 lands on 24.
            Select Case .TimeUnits
                Case enumTimeUnits.Minute
                    trkAnim.Value = Math.Max(trkAnim.Minimum, Math.Min(trkAnim.Maximum, dt.Subtract(.MinDate).TotalMinutes))
                Case enumTimeUnits.Hour
                    trkAnim.Value = Math.Max(trkAnim.Minimum, Math.Min(trkAnim.Maximum, dt.Subtract(.MinDate).TotalHours))
                Case enumTimeUnits.Day
                    trkAnim.Value = Math.Max(trkAnim.Minimum, Math.Min(trkAnim.Maximum, dt.Subtract(.MinDate).TotalDays))
                Case enumTimeUnits.Month
                    ' Whole calendar months since MinDate, the steps the trackbar counts.
                    trkAnim.Value = Math.Max(trkAnim.Minimum, Math.Min(trkAnim.Maximum, (dt.Year - .MinDate.Year) * 12 + dt.Month - .MinDate.Month))
                Case enumTimeUnits.Year
                    trkAnim.Value = Math.Max(trkAnim.Minimum, Math.Min(trkAnim.Maximum, dt.Year - .MinDate.Year))
            End Select
        End With
    End Sub

    Private Sub mnuLayers_DropDownOpening(sender As Object, e As EventArgs) Handles mnuLayers.DropDownOpening
        mnuLayerColoringScheme.Enabled = (AnimationInfo.DataLayer IsNot Nothing) Or (WRDBGridLayer IsNot Nothing)
    End Sub

    Partial Private Structure structMode
        Dim LastSettingsFilename As String           'Last settings file used to create the station
        Dim DataItemsVisible As Boolean ' whether the data items from WRDB are visible
        Dim AllowAnimation As Boolean               'Whether to animate dynamic data
        Dim AllowStationSelection As Boolean        'Whether you can select/create stations
        Dim DisplayCoordsByType As Boolean
        Dim SelectStationsFromDataTable As Boolean
        Dim DataTableName As String
    End Structure

End Class
