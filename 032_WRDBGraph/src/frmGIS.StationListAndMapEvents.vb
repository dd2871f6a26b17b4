' Builds a map layer of stations from tab-separated station records and handles the map's keyboard
' and mouse events: panning, wheel zoom, hover information and selection. The records become a
' point shapefile saved in WGS84 latitude/longitude, reprojected to the project projection if it
' differs, and added as the active layer. The layer handle and shapefile object are kept so that
' the mouse-move handler can later find the station under the cursor. Panning depends on
' MouseWheelDownEvent recording a start point and setting isPanning, and MouseWheelUpEvent
' clearing it. While isPanning is set, ExtentsChanged leaves the cursor mode and coordinate list
' alone.
Option Explicit On

Imports System.IO
Imports System.Data.OleDb
Imports ZedGraph

Imports WRDB.Data
Imports MapWinGIS
Imports MapWinGeoProc
Imports AxMapWinGIS
Imports System.Data.SqlClient

Partial Public Class frmGIS

    Inherits System.Windows.Forms.Form



    '-------------------------------
    'Stations layer methods
    '-------------------------------

    '   Create a point layer of WRDB stations
    Private Sub CreateStationsLayer(ByVal StationsList As List(Of String))
        ' The outer handler catches failures in closing or replacing the previous shapefile, which
        ' happen before the inner Try.
        Try
            If Not WRDBShapefile Is Nothing Then WRDBShapefile.Close()
            WRDBShapefile = New Shapefile
            Try
                '   Create fields
                ' Instantiate a new DataTable.
                Dim dt As DataTable = New DataTable()

                ' Create new DataColumn, set DataType, 
                ' ColumnName and add to DataTable.    
                dt.Columns.Add("Station_ID", GetType(String))
                dt.Columns.Add("Station_Name", GetType(String))
                dt.Columns.Add("Station_Type", GetType(String))
                dt.Columns.Add("Latitude", GetType(Double))
                dt.Columns.Add("Longitude", GetType(Double))

                '   Load Data
                WriteProgress("Loading data...")
                For Each strStation As String In StationsList
                    ' Each record is split on tabs and its fields fill the columns in order: ID,
                    ' name, type, latitude, longitude. Text that will not convert to Double in the
                    ' last two columns, or more than five fields, makes Rows.Add throw, which the
                    ' inner catch reports.
                    dt.Rows.Add(strStation.Split(vbTab))
                    System.Windows.Forms.Application.DoEvents()
                Next
                ProgressComplete()
                ' The key is set after loading, so duplicate Station_ID values make this
                ' assignment throw instead of being silently merged.
                dt.PrimaryKey = New DataColumn() {dt.Columns("Station_ID")}

                ' Leaving here still runs the Finally block. WRDBShapefile is then a new shapefile
                ' that has not been opened.
                If dt.Rows.Count = 0 Then Exit Sub

                '   Remove prior data from map
                With GISMap
                    ' Layers are walked from the top index down so that removing one does not
                    ' shift the indices still to be visited.
                    For i As Integer = .NumLayers - 1 To 0 Step -1
                        Dim layerHandle = .LayerHandle(i)
                        If .LayerName(layerHandle) IsNot Nothing AndAlso .LayerName(layerHandle).Equals(WRDBLayerName, StringComparison.OrdinalIgnoreCase) Then
                            .RemoveLayer(layerHandle)
                        End If
                    Next
                End With

                '   Create a new shapefile        
                Dim shpStation As Shapefile
                shpStation = WRDBShapefile

                Dim ext As String
                Dim fn As String = ""
                Try
                    ' All five sidecar files are deleted so that CreateNew starts from nothing. If
                    ' a delete throws and the file still exists, the method stops with a warning.
                    ' Otherwise it continues.
                    For i As Int16 = 1 To 5
                        ext = Choose(i, "shp", "shx", "dbf", "prj", "mwsr")
                        fn = Path.ChangeExtension(WRDBShapeFileName, ext)
                        If FileIO.FileSystem.FileExists(fn) Then FileIO.FileSystem.DeleteFile(fn)
                    Next
                Catch ex As Exception
                    '   Probably locked by another program
                    If FileIO.FileSystem.FileExists(fn) Then
                        WarningMsg("Unable to delete file: {0}; it may be locked by another program.", fn)
                        Exit Sub
                    End If
                End Try


                If Not FileIO.FileSystem.DirectoryExists(Path.GetDirectoryName(WRDBShapeFileName)) Then
                    FileIO.FileSystem.CreateDirectory(Path.GetDirectoryName(WRDBShapeFileName))
                End If
                ' If creation fails, the map's last error is shown, and flow still goes on to
                ' adding the layer below.
                If shpStation.CreateNew(WRDBShapeFileName, ShpfileType.SHP_POINT) Then
                    shpStation.StartEditingShapes(True)
                    shpStation.StartEditingTable()
                    '   Add fields
                    For i As Integer = 0 To dt.Columns.Count - 1
                        Dim col = dt.Columns(i)
                        Dim f As New Field
                        f.Name = col.ColumnName
                        ' Text columns become 60-character fields and the coordinate columns
                        ' become doubles with 5 decimals. Fields are appended in column order, so
                        ' field index equals DataTable column index later on.
                        If col.DataType Is System.Type.GetType("System.String") Then
                            f.Type = FieldType.STRING_FIELD
                            f.Width = 60
                        ElseIf col.DataType Is GetType(Integer) Then
                            f.Type = FieldType.INTEGER_FIELD
                        Else
                            f.Type = FieldType.DOUBLE_FIELD
                            f.Precision = 5
                        End If
                        shpStation.EditInsertField(f, shpStation.NumFields + 1)
                    Next

                    '   Add shapes
                    Dim ct As Integer = 0
                    Dim xMin As Double
                    Dim xMax As Double
                    xMin = Double.MaxValue
                    xMax = -xMin
                    For Each dr As DataRow In dt.Rows
                        ' Longitude is forced negative, so 84.39 and -84.39 both give -84.39. The
                        ' local names are swapped: y holds longitude and x holds latitude, which
                        ' is why the point's x gets y.
                        Dim y As Single = -Math.Abs(TestNull(dr("Longitude"), 0))
                        Dim x As Single = TestNull(dr("Latitude"), 0)
                        ' Only latitudes strictly between 1 and 90 and longitude magnitudes
                        ' strictly between 1 and 180 are kept. For example, latitude 33.75 with
                        ' longitude 84.39 gives the point (-84.39, 33.75), while latitude 0.5 is
                        ' dropped with no message.
                        If (Math.Abs(y) > 1 And x > 1) And (Math.Abs(y) < 180 And x < 90) Then
                            xMin = Math.Min(xMin, y)
                            xMax = Math.Max(xMax, y)
                            Dim pt As New MapWinGIS.Point
                            pt.x = y
                            pt.y = x

                            Dim shp As New MapWinGIS.Shape
                            ' AndAlso stops at the first failing step. The new shape is appended,
                            ' so its attribute row is NumShapes - 1.
                            If shp.Create(ShpfileType.SHP_POINT) AndAlso shp.InsertPoint(pt, 0) AndAlso shpStation.EditInsertShape(shp, shpStation.NumShapes) Then
                                For col As Integer = 0 To dt.Columns.Count - 1
                                    ' Null cells are left unset in the attribute table.
                                    If Not IsDBNull(dr(col)) Then
                                        If dt.Columns(col).DataType Is GetType(String) Then
                                            shpStation.EditCellValue(col, shpStation.NumShapes - 1, CType(dr(col), String))
                                        ElseIf dt.Columns(col).DataType Is GetType(Integer) Then
                                            shpStation.EditCellValue(col, shpStation.NumShapes - 1, CType(dr(col), Integer))
                                        Else
                                            shpStation.EditCellValue(col, shpStation.NumShapes - 1, CType(dr(col), Double))
                                        End If
                                    End If
                                Next
                            Else
                                WarningMsg("Unable to create shape")
                            End If
                        End If
                        ct += 1
                        ' The counter advances for every row, including rows skipped for bad
                        ' coordinates, so progress reaches the end either way.
                        WriteProgress(ct, dt.Rows.Count - 1, "Creating WRDB stations shape file...")
                    Next

                    WriteProgress("Saving shape file...")
                    shpStation.StopEditingTable(True)
                    shpStation.StopEditingShapes(True, True)
                    ' The count is re-read from the saved shapes, so it reflects only stations
                    ' that passed the coordinate test.
                    ct = shpStation.NumShapes
                    shpStation.Projection = "+proj=latlong +ellps=WGS84 +datum=WGS84"
                    shpStation.SaveAs(WRDBShapeFileName)
                    shpStation.Close()
                    If ct = 0 Then
                        WarningMsg("No stations have been added to the WRDB Stations layer because none of the selected data items referenced stations with valid latitude and longitude.")
                    End If
                    ' Reprojection happens only when there are shapes and a project projection is
                    ' set that differs from WGS84 latitude/longitude.
                    If ct > 0 And Not ProjectProjection = "" And Not GISMap.IsSameProjection("+proj=latlong +ellps=WGS84 +datum=WGS84", ProjectProjection) Then
                        Reproject(GISMap, WRDBShapeFileName, ProjectProjection, True)
                    End If
                Else
                    ErrorMsg(GISMap.ErrorMsg(GISMap.LastErrorCode), Nothing)
                End If

                ' WRDBLayerHandle is what the mouse-move handler compares against the active layer
                ' to decide whether hover text comes from stations.
                ActiveLayer = clsLayer.Add(GISMap, WRDBShapeFileName)
                If ActiveLayer Is Nothing Then Exit Sub
                With CType(ActiveLayer, clsLayerPoint)
                    .Name = WRDBLayerName
                    .PointSize = 8
                    .PointType = MapWinGIS.tkPointType.ptTriangleDown
                    WRDBLayerHandle = .LayerHandle
                End With
                ' The file is reopened through WRDBShapefile so that its attribute cells can be
                ' read by the hover code. The local alias is then dropped.
                WRDBShapefile.Open(WRDBShapeFileName)
                shpStation = Nothing

                dt.Dispose()
            Catch ex As Exception
                ErrorMsg("", ex)
            Finally
                ProgressComplete()
            End Try
        Catch ex As Exception
            ErrorMsg("", ex)
        End Try
    End Sub

    Private Sub frmGIS_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        ' Enter in the location box triggers the place search and is marked handled. Escape only
        ' sets IsCancelled for other code to check.
        If txtLocation.Focused And e.KeyChar = Chr(13) Then
            LocatePlace()
            e.Handled = True
        ElseIf e.KeyChar = Chr(27) Then
            IsCancelled = True
        End If
    End Sub

    Private Sub GISMap_ExtentsChanged(ByVal sender As Object, ByVal e As EventArgs) Handles GISMap.ExtentsChanged
        ' Extents change repeatedly while dragging (see the mouse-move handler), so during panning
        ' the cursor mode and coordinate list are left untouched.
        If isPanning Then
        Else
            GISMap.CursorMode = tkCursorMode.cmSelection
            lstCoords.Clear()
        End If
    End Sub

    Private Sub GISMap_MouseDownEvent(ByVal sender As Object, ByVal e As AxMapWinGIS._DMapEvents_MouseDownEvent) Handles GISMap.MouseDownEvent
        ' Button 2 opens the context menu at the cursor. Any other button in area-of-interest mode
        ' clears the previous drawing and resets its handle to the -1 "none" value.
        If e.button = 2 Then
            ContextMenuMap.Show(Me, Me.PointToClient(MousePosition))
        Else
            If Mode = enumMode.AreaOfInterest And Not AOIDrawingHandle = -1 Then
                GISMap.ClearDrawing(AOIDrawingHandle)
                AOIDrawingHandle = -1
            End If

        End If
    End Sub
    Private Sub GISMap_MouseWheelDownEvent(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles GISMap.MouseWheelDownEvent
        ' Stores the pointer's map coordinates and the current extents as the anchor for dragging.
        GISMap.PixelToProj(e.X, e.Y, startx, starty)
        startext = GISMap.Extents
        isPanning = True
    End Sub
    Private Sub GISMap_MouseWheelUpEvent(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles GISMap.MouseWheelUpEvent
        lstCoords.Clear()
        IsModified = True
        isPanning = False
        GISMap.Focus()
    End Sub

    Private Sub GISMap_MouseMoveEvent(ByVal sender As Object, ByVal e As AxMapWinGIS._DMapEvents_MouseMoveEvent) Handles GISMap.MouseMoveEvent
        Try

            Dim Success As Boolean
            Dim x, y As Double
            ' While e.button is 3, the extents are shifted by the pointer's offset from the
            ' anchor, which puts the anchor point back under the cursor. For example, with startx
            ' 100 and the pointer now at 105, xMin 90 becomes 85, and the pointer again reads 100.
            If e.button = 3 Then
                GISMap.PixelToProj(e.x, e.y, x, y)
                Dim xx As Double = x - startx
                Dim yy As Double = y - starty


                Dim ext As Extents = GISMap.Extents
                With ext
                    .SetBounds(ext.xMin - xx, ext.yMin - yy, 0, ext.xMax - xx, ext.yMax - yy, 0)
                End With
                GISMap.Extents = ext
                Exit Sub
            End If
            ' The last shown text is kept across calls so that lblInfo is assigned only when the
            ' text changes.
            Static LastText As String = ""
            If IsSelecting Then Exit Sub
            If GISMap.CursorMode <> tkCursorMode.cmSelection Then Exit Sub
            GISMap.PixelToProj(e.x, e.y, x, y)
            ' px and py keep map-unit coordinates for PointInShape, because ProjectPoint
            ' overwrites x and y with longitude and latitude for the status bar.
            Dim px As Double = x, py As Double = y
            Success = MapWinGeoProc.SpatialReference.ProjectPoint(x, y, ProjectProjection, "+proj=latlong +ellps=WGS84 +datum=WGS84")

            If Not ProgressBar.Visible Then
                StatusLabel.Text = String.Format("{0:N5},{1:N5}", x, y)
            End If


            Dim strText As String = ""
            '   Station layer
            If Not WRDBShapefile Is Nothing AndAlso Not ActiveLayer Is Nothing AndAlso ActiveLayer.LayerHandle = WRDBLayerHandle Then
                For Each n As Integer In FindShapes(e.x, e.y)
                    Dim shp As Shapefile = WRDBShapefile
                    Select Case Mode
                        Case enumMode.Timeseries
                            '   Station ID, Name        
                            If dtResults Is Nothing Then Exit Sub
                            ' Single quotes are stripped from the ID so that it cannot break the
                            ' quoted filter expression.
                            Dim dr() As DataRow = dtResults.Select(String.Format("Station_ID='{0}'", CType(shp.CellValue(0, n), String).Replace("'", "")))
                            For i As Integer = 0 To dr.Length - 1
                                ' Within this case Mode is Timeseries, so the test passes for the
                                ' first matching row, and only that row's summary is appended. The
                                ' literal "\n" sequences in these strings are swapped for real
                                ' newlines afterwards.
                                If Mode <> enumMode.Animate And Mode <> enumMode.Output Or dr(i)("MinDate") >= AnimationInfo.ThisDate Then
                                    strText &= String.Format("Station ID: {0}\n{1}\nNo. Data: {2}\nMin Value: {3:N3}\nMax Value: {4:N3}\nAvg Value: {5:N3}\nFirst Date: {6:d}\nLast Date: {7:d}\n------------------------------\n", shp.CellValue(0, n), shp.CellValue(1, n),
                                                                                     dr(i)("NumResult"), dr(i)("MinResult"), dr(i)("MaxResult"), dr(i)("AvgResult"), dr(i)("MinDate"), dr(i)("MaxDate")).Replace("\n", vbNewLine)
                                    Exit For
                                End If
                            Next
                        Case enumMode.Stations
                            ' Attributes are read by field position, so this text relies on the
                            ' station layer's field order.
                            strText &= String.Format("Station ID: {0}\n{1}\nType: {2}\nFreq: {3}\nElev: {4}\n------------------------------\n", shp.CellValue(0, n), shp.CellValue(1, n),
                                                                     shp.CellValue(2, n), shp.CellValue(3, n), shp.CellValue(6, n)).Replace("\n", vbNewLine)
                        Case enumMode.Checklimit, enumMode.Processed

                            ' Only the first station found is shown, as a tooltip. Exiting here
                            ' skips the lblInfo update below, and the tooltip is reset only when
                            ' its text changes.
                            strText &= String.Format("{0} - {1}", shp.CellValue(0, n), shp.CellValue(1, n))
                            ToolTip.AutomaticDelay = 200
                            If ToolTip.GetToolTip(GISMap) <> strText Then ToolTip.SetToolTip(GISMap, strText)
                            Exit Sub
                        Case Else
                    End Select
                Next
                If Mode = enumMode.Select Or Mode = enumMode.Stations Then ToolTip.Hide(Me.GISMap)
            ElseIf Not ActiveLayer Is Nothing AndAlso ActiveLayer.FileName <> "" AndAlso Not (dtPolygon Is Nothing) Then
                '   Shape file layer
                Dim shp As Shapefile = ActiveLayer.ShapeFile
                ' The first shape containing the pointer supplies every field as "name: value"
                ' lines.
                For i As Integer = 0 To shp.NumShapes - 1
                    If shp.PointInShape(i, px, py) Then
                        For j As Integer = 0 To shp.NumFields - 1
                            strText &= String.Format("{0}: {1}" & vbNewLine, shp.Field(j).Name, shp.CellValue(j, i))
                        Next
                        ' For the animation data layer, the shape's location ID is read from the
                        ' configured data field and used to add the current value. The PCode shown
                        ' is the first space-separated token of the combo text.
                        If ActiveLayer.Name = AnimationInfo.DataLayer Then
                            Dim idx As Integer = GetFieldIndex(ActiveLayer.ShapeFile, AnimationInfo.DataField)
                            Dim strLocationID As String = ActiveLayer.ShapeFile.CellValue(idx, i)
                            Dim cv As Double = GetCurrentValue(strLocationID)

                            strText &= String.Format("\nCurrent Data Value:\nDate-time: {0:MM/dd/yyyy}\nDisplay: {1}\nAggregation: {2}\nPCode: {3}\nValue: {4:N3}", AnimationInfo.ThisDate, cboDisplay.Text, cboAggregate.Text, cboPCode.Text.Split(" ")(0), cv).Replace("\n", vbNewLine)
                        End If
                        Exit For

                    End If

                Next
            End If


            If strText <> LastText Then

                lblInfo.Text = strText
                LastText = strText
            End If

        Catch ex As Exception
            ErrorMsg("", ex)
        End Try

    End Sub
    Private Sub GISMap_MouseWheelScrollEvent(ByVal sender As Object, ByVal e As MouseEventArgs) Handles GISMap.MouseWheelScrollEvent
        Try

            ' The zoom amount scales with wheel travel. For example, a Delta of 120 gives 120 /
            ' 100 * 15 = 18, and a negative Delta zooms out by that amount.
            If e.Delta < 0 Then
                GISMap.ZoomOut(Math.Abs(e.Delta) / 100 * 15)
            Else
                GISMap.ZoomIn(Math.Abs(e.Delta) / 100 * 15)
            End If

        Catch ex As Exception
            ErrorMsg("", ex)
        End Try

    End Sub

    Private Sub GISMap_SelectBoxDrag(ByVal sender As Object, ByVal e As AxMapWinGIS._DMapEvents_SelectBoxDragEvent) Handles GISMap.SelectBoxDrag
        ' And binds tighter than Or, so the flag is set either for a selection-mode drag that
        ' allows station selection or in area-of-interest mode. IsSelecting then suppresses the
        ' hover updates in the mouse-move handler.
        If GISMap.CursorMode = tkCursorMode.cmSelection And ModeSettings.AllowStationSelection Or Mode = enumMode.AreaOfInterest Then
            IsSelecting = True
        End If
    End Sub


End Class
