Imports System.IO
Imports System.IO.Path
Imports System.Math
Imports System.Runtime.InteropServices

Imports WRDB.Project.clsProject

Partial Public Class frmGIS
  Inherits System.Windows.Forms.Form

#Region " Form Variables/Properties "

  ' Database/display

  'Station locations

  'Animation

#End Region

  ''' <summary>
  ''' Adds one or more shapefiles as map layers, placing each below the polyline layers.
  ''' </summary>
  Private Sub AddLayer()
    Try
      Dim openfile As New OpenFileDialog
      openfile.InitialDirectory = GetSetting("WRDBGRAPH", Name, "AddLayer", Combine(My.Computer.FileSystem.SpecialDirectories.MyDocuments, "WRDB"))
      openfile.Filter = "ArcView Shape Files (*.shp)|*.shp"
      openfile.AddExtension = True
      openfile.CheckFileExists = True
      openfile.DefaultExt = ".shp"
      openfile.Multiselect = True
      openfile.Title = "Select GIS Layer(s) to Add"
      If openfile.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
        Dim newLayerName As String = ""
        For Each filename As String In openfile.FileNames
          Dim activeName As String = ""

          ' The stations shapefile is closed while the new layer is added and is reopened from its
          ' saved file name afterwards.
          If Not WRDBShapefile Is Nothing Then
            activeName = WRDBShapefile.Filename
            WRDBShapefile.Close()
          End If

          Try
            ActiveLayer = clsLayer.Add(GISMap, filename)
          Finally
            If Not WRDBShapefile Is Nothing Then
              WRDBShapefile.Open(activeName)
            End If
          End Try

          If Not ActiveLayer Is Nothing Then
            newLayerName = ActiveLayer.Name
            ActiveLayer.MoveBelowPolylineLayers()

            ' The folder of the last added file becomes the next dialog's starting folder.
            SaveSetting("WRDBGRAPH", Name, "AddLayer", GetDirectoryName(filename))
          End If
        Next
        RefreshLayerList()

        ' Set to last added layer
        lstLayers.Text = newLayerName

        ' Zoom to extents
        If lstLayers.Items.Count = openfile.FileNames.Length Then GISMap.ZoomToMaxExtents()

        openfile.Dispose()
      End If
      openfile = Nothing
    Catch ex As Exception
      ErrorMsg("", ex)
    End Try
  End Sub

  Private Sub AnimTimer_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles AnimTimer.Tick

    ' Disable timer while animation is running so that if it doesn't complete within
    ' the step time, it won't run again
    AnimTimer.Enabled = False
    ' The flag is cleared before the slider moves so that only a cancel raised during this step
    ' stops the timer.
    IsCancelled = False

    With trkAnim
      ' Check whether or not the slider is at its max
      If .Value = .Maximum Then
        ' After the last step the slider wraps to the start, so the animation loops.
        .Value = .Minimum
      Else
        ' Min keeps the step from passing Maximum; with Value 9, SmallChange 3 and Maximum 10 the
        ' slider lands on 10.
        .Value = CInt(Min(.Maximum, .Value + .SmallChange))
      End If
    End With

    ' Re-enable the timer unless the animation was cancelled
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

  Private Sub cbo_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboDisplay.SelectedIndexChanged, cboPCode.SelectedIndexChanged, cboAggregate.SelectedIndexChanged
    Try
      ' Lets code set combo selections without triggering a summary and redraw.
      If SuspendMapUpdate Then Exit Sub

      IsCancelled = False
      ' The sender is disabled during the update so it cannot be changed mid-run; Finally
      ' re-enables it even after an error.
      CType(sender, ToolStripComboBox).Enabled = False

      If sender Is cboDisplay Then
        CheckDropDownItem(mnuDataDisplay, cboDisplay.SelectedIndex)
      ElseIf sender Is cboAggregate Then
        ' Animation controls appear only for aggregate choices other than the first.
        tbAnim.Visible = (cboAggregate.SelectedIndex <> 0)
        mnuViewAnimate.Enabled = (cboAggregate.SelectedIndex <> 0)
        mnuViewAnimateSpeed.Enabled = (cboAggregate.SelectedIndex <> 0)
        CheckDropDownItem(mnuDataAggregate, cboAggregate.SelectedIndex)

        ' Set data type
        Aggregate = CType(cboAggregate.SelectedIndex, enumAggregate)
        If Mode = enumMode.Output Then
          SummarizeStationData()
        Else
          ResetAnimation()
        End If
      Else
        If Mode = enumMode.Animate Then
          SummarizePolygonData()
        Else
          SummarizeStationData()
        End If

        CheckDropDownItem(mnuDataPCode, cboPCode.SelectedIndex)
      End If

      RefreshDisplay()

      ProgressComplete()
    Catch ex As Exception
      ErrorMsg("", ex)
    Finally
      CType(sender, ToolStripComboBox).Enabled = True
    End Try
  End Sub

  ''' <summary>
  ''' Copies the visible map client area to the clipboard as a bitmap.
  ''' </summary>
  Friend Sub CopyMap(ByVal AxMap1 As AxMapWinGIS.AxMap)
    Try
      Dim objGraphic As Graphics = AxMap1.CreateGraphics()

      Dim bmpA As New Bitmap(AxMap1.ClientRectangle.Width, AxMap1.ClientRectangle.Height, objGraphic)
      Dim grfx As Graphics = Graphics.FromImage(bmpA)

      ' get device context handle for earlier set window graphics, bit copy (blit) earlier 
      '  window image, from window dc to memory dc; then release the dcs or lose system resources 
      Dim hdc1 As IntPtr = objGraphic.GetHdc
      Dim hdc2 As IntPtr = grfx.GetHdc

      Dim doData As New DataObject
      ' Copies what is on screen in the map window, so anything covering the map is captured as
      ' well.
      BitBlt(hdc2, 0, 0, AxMap1.ClientRectangle.Width, AxMap1.ClientRectangle.Height, hdc1, 0, 0, &HCC0020)
      ' Both device contexts are released before either Graphics object is used again.
      objGraphic.ReleaseHdc(hdc1)
      grfx.ReleaseHdc(hdc2)
      grfx.Dispose()
      objGraphic.Dispose()

      doData.SetData(DataFormats.Bitmap, bmpA)

      ' Without the copy flag, the data does not stay on the clipboard after the application
      ' exits.
      Clipboard.SetDataObject(doData)
    Catch ex As Exception
      ErrorMsg("", ex)
    End Try
  End Sub

  ''' <summary>
  ''' Builds or loads the WRDB stations point layer and leaves WRDBShapefile open on it.
  ''' </summary>
  Private Sub CreateStationsLayer()
    Try
      ' Close shape file
      If Not WRDBShapefile Is Nothing Then WRDBShapefile.Close()

      ' Create a new shapefile, which is a set of points (type SHP_POINT=1)
      WRDBShapefile = New MapWinGIS.Shapefile

      ' Check to see if a WRDB Stations shapefile exists
      If Mode = enumMode.Display AndAlso WRDBProject.IsStationShapefileValid() Then

        ' Open shape file in MapWinGIS - full path is needed!
        If WRDBShapefile.Open(WRDBShapeFileName) Then

          ' Add layer to map
          ActiveLayer = clsLayer.Add(GISMap, WRDBShapeFileName)
          If ActiveLayer Is Nothing Then Exit Sub


          ' Format layer
          Dim LayerPoint As clsLayerPoint = CType(ActiveLayer, clsLayerPoint)
          With LayerPoint
            .Name = WRDBLayerName
            .PointSize = 8
            .PointType = MapWinGIS.tkPointType.ptTriangleDown
          End With

          ' Store layer for future reference
          WRDBLayerHandle = LayerPoint.LayerHandle
          LayerPoint = Nothing

          ' Display layer
          RefreshDisplay()
          RefreshLayerList()

          ' Set to newly added layer
          lstLayers.Text = ActiveLayer.Name

          ' Exit sub
          Exit Sub
        End If
      End If

      Try
        Dim StationTable As DataTable = Nothing

        ' Query stations with location data from the database
        Dim Query As String = ""
        Dim FieldsOfInterest As String = "Station_ID,Station_Name as Stat_Name,Station_Type as Stat_Type,Latitude,Longitude"
        ' With the quick table, only the first five fields are queried and written.
        If Not WRDBProject.GisQuickTable Then FieldsOfInterest &= ",Data_Freq,Elevation,Branch_ID,Reach_ID,River_Mile,Dr_Area,Stations.Agency,Ref_ID,Remarks,Other,HUC"
        With WRDBProject
          If ModeSettings.SelectStationsFromDataTable Then
            ' DISTINCT collapses the many data rows per station into one row per station.
            Query = String.Format("SELECT DISTINCT Dta.{0} " & _
                "FROM ({1} Dta LEFT OUTER JOIN STATIONS " & _
                "ON Dta.Station_ID=Stations.Station_ID) " & _
                "WHERE Latitude IS NOT NULL AND Longitude IS NOT NULL", FieldsOfInterest, ModeSettings.DataTableName)
            .ResetPDox(ActiveTableName)
            .CopyPDoxSupportTables(.GetTableType(ActiveTableName), enumTableTypes.Stations)
          Else
            Query = String.Format("SELECT {0} " & _
                "FROM STATIONS WHERE Latitude IS NOT NULL AND Longitude IS NOT NULL", FieldsOfInterest)
            .ResetPDox(enumTableTypes.Stations, False)
          End If

          ' Query stations
          WriteProgress("Loading data...")
          If Not .DB.AddTable(StationTable, Query) Then Exit Sub
          ProgressComplete()
        End With

        ' Set the Station_ID to be the primary key
        StationTable.PrimaryKey = {StationTable.Columns.Item("Station_ID")}

        ' If there are no stations, exit sub
        If StationTable.Rows.Count = 0 Then Exit Sub

        ' If a WRDB Stations layer exists, remove it
        With GISMap
          ' Layers are walked from the top index down so a removal does not shift the indexes
          ' still to be visited.
          For LayerIndex As Integer = .NumLayers - 1 To 0 Step -1
            Dim LayerHandle As Integer = .LayerHandle(LayerIndex)
            If Not .LayerName(LayerHandle) Is Nothing AndAlso .LayerName(LayerHandle).Equals(WRDBLayerName, StringComparison.OrdinalIgnoreCase) Then
              .RemoveLayer(LayerHandle)
            End If
          Next
        End With

        ' Create the Shape File
        Dim stn_cnt As Integer = 0
        With WRDBShapefile

          ' Delete existing WRDB Station Files
          Dim WRDBStationsShapeFile As String = ""
          Dim Ext As Short
          Try
            ' All five sidecar files are deleted so CreateNew starts from nothing.
            For Ext = 1 To 5
              Dim file_ext As String = Choose(Ext, "shp", "shx", "dbf", "prj", "mwsr")
              WRDBStationsShapeFile = ChangeExtension(WRDBShapeFileName, file_ext)

              ' Delete if it exists
              If My.Computer.FileSystem.FileExists(WRDBStationsShapeFile) Then My.Computer.FileSystem.DeleteFile(WRDBStationsShapeFile)
            Next
          Catch e As Exception
            ' A failed delete only aborts the rebuild if the file is still present.
            If My.Computer.FileSystem.FileExists(WRDBStationsShapeFile) Then
              WarningMsg("Unable to delete file: {0}; it may be locked by another program.", WRDBStationsShapeFile)
              Exit Sub
            End If
          End Try

          ' Create station files 
          If Not My.Computer.FileSystem.DirectoryExists(GetDirectoryName(WRDBShapeFileName)) Then My.Computer.FileSystem.CreateDirectory(GetDirectoryName(WRDBShapeFileName))
          If .CreateNew(WRDBShapeFileName, MapWinGIS.ShpfileType.SHP_POINT) Then
            .StartEditingShapes(True)
            .StartEditingTable()

            ' Add DataTable Collection fields to Point Table
            For Col As Integer = 0 To IIf(WRDBProject.GisQuickTable, 4, StationTable.Columns.Count - 1)
              Dim DataColumn As DataColumn = StationTable.Columns(Col)

              ' Add column
              Dim fld As New MapWinGIS.Field
              fld.Name = DataColumn.ColumnName
              If DataColumn.DataType Is System.Type.GetType("System.String") Then
                fld.Type = MapWinGIS.FieldType.STRING_FIELD
                fld.Width = 60
              ElseIf DataColumn.DataType Is GetType(Integer) Then
                fld.Type = MapWinGIS.FieldType.INTEGER_FIELD
              Else
                fld.Type = MapWinGIS.FieldType.DOUBLE_FIELD
                fld.Precision = 5
              End If
              .EditInsertField(fld, .NumFields + 1)
            Next Col

            ' Add each station to the ShapeFile's PointLayer
            Dim RowCount As Integer = 0
            Dim MinLongitude As Double = Double.MaxValue
            Dim MaxLongitude As Double = -MinLongitude
            For Each StationRow As DataRow In StationTable.Rows
              ' Longitude is forced negative whatever its stored sign, so 84.3 and -84.3 both plot
              ' at -84.3; stations are placed in the western hemisphere.
              Dim Longitude As Single = -Abs(TestNull(StationRow.Item("Longitude"), 0))
              Dim Latitude As Single = TestNull(StationRow.Item("Latitude"), 0)
              ' Only points with 1 < |longitude| < 180 and 1 < latitude < 90 are kept; a null
              ' coordinate becomes 0 and is skipped, and so is any southern latitude.
              If Abs(Longitude) > 1.0! And Latitude > 1.0! And Abs(Longitude) < 180.0! And Latitude < 90.0! Then

                ' Add to calculation for map zooming
                MinLongitude = Min(MinLongitude, Longitude)
                MaxLongitude = Max(MaxLongitude, Longitude)

                ' Create a new station point
                Dim NewPoint As MapWinGIS.Point = New MapWinGIS.Point
                NewPoint.x = Longitude
                NewPoint.y = Latitude

                ' Add the station point to a station shape
                Dim NewShape As MapWinGIS.Shape = New MapWinGIS.Shape
                ' EditInsertShape at NumShapes appends, so the new shape's index is NumShapes - 1
                ' in the cell edits below.
                If NewShape.Create(MapWinGIS.ShpfileType.SHP_POINT) AndAlso NewShape.InsertPoint(NewPoint, 0) AndAlso .EditInsertShape(NewShape, .NumShapes) Then

                  ' Add the station data (attributes) to the PointShape
                  For ColumnNumber As Integer = 0 To IIf(WRDBProject.GisQuickTable, 4, StationTable.Columns.Count - 1)
                    If Not IsDBNull(StationRow.Item(ColumnNumber)) Then
                      If StationTable.Columns(ColumnNumber).DataType Is GetType(String) Then
                        ' Column numbers match field indexes because the fields were inserted in
                        ' table column order.
                        .EditCellValue(ColumnNumber, .NumShapes - 1, CType(StationRow.Item(ColumnNumber), String))
                      ElseIf StationTable.Columns(ColumnNumber).DataType Is GetType(Integer) Then
                        .EditCellValue(ColumnNumber, .NumShapes - 1, CType(StationRow.Item(ColumnNumber), Integer))
                      Else
                        .EditCellValue(ColumnNumber, .NumShapes - 1, CType(StationRow.Item(ColumnNumber), Double))
                      End If
                    End If
                  Next
                Else
                  WarningMsg("Unable to create shape")
                End If
              End If

              ' Increment the count
              RowCount += 1
              WriteProgress(RowCount, StationTable.Rows.Count - 1, "Creating WRDB stations shape file...")
            Next

            ' Finally, coerce the Shapefile to be drawn in the Map control
            WriteProgress("Saving shape file...")
            .StopEditingTable()

            ' Disconnect PointLayer; otherwise temporary shape file remains locked
            .StopEditingShapes(True, True)
            ' The count is taken after editing stops, when NumShapes reflects the saved shapes.
            stn_cnt = .NumShapes

            ' Set projection; otherwise map extents are zoomed badly
            .Projection = "+proj=latlong +ellps=WGS84 +datum=WGS84"
            .SaveAs(WRDBShapeFileName)
            .Close()

            If stn_cnt = 0 Then WarningMsg("No stations have been added to the WRDB Stations layer because none of the selected data items referenced stations with valid latitude and longitude.")

            ' Reproject stations layer if necessary
            If (stn_cnt > 0) And ProjectProjection <> "" And Not GISMap.IsSameProjection("+proj=latlong +ellps=WGS84 +datum=WGS84", ProjectProjection) Then
              Reproject(GISMap, WRDBShapeFileName, ProjectProjection, True)
            End If
          Else
            ErrorMsg(GISMap.ErrorMsg(GISMap.LastErrorCode), Nothing)
          End If

          ' Add layer to map
          ActiveLayer = clsLayer.Add(GISMap, WRDBShapeFileName)
          If ActiveLayer Is Nothing Then Exit Sub

          ' Format layer
          Dim LayerPoint As clsLayerPoint = CType(ActiveLayer, clsLayerPoint)
          With LayerPoint
            .Name = WRDBLayerName
            .PointSize = 8
            .PointType = MapWinGIS.tkPointType.ptTriangleDown
          End With

          ' Store layer for future reference
          WRDBLayerHandle = LayerPoint.LayerHandle
          LayerPoint = Nothing

          ' Open shape file in MapWinGIS - full path is needed!
          WRDBShapefile.Open(WRDBShapeFileName)
        End With
        StationTable.Dispose()
      Catch ex As Exception
        ErrorMsg("", ex)
      Finally
        ProgressComplete()
      End Try

    Catch ex As Exception
      ErrorMsg("", ex)
    End Try
  End Sub

End Class
