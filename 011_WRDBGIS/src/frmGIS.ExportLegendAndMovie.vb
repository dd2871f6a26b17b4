' Exports the current thematic values to a shapefile or dBase table, draws a color-gradient legend
' that also rebuilds the data layer's polygon categories, and records the animation to an AVI
' file. Export, legend and movie all read the shared AnimationInfo state (current and next date,
' min/max values, colors, speed, data layer) together with the PCode and display combo boxes.
' Movie recording steps the trkAnim track bar one tick at a time, captures each frame with
' MapSnapshot, and passes it through Crop, which cuts out the map and legend and stamps a caption.
' DrawLegend runs on every legend paint and after the options dialog, so legend bands and map
' categories stay in step.
Imports System.IO
Imports DotSpatial.Data
Imports DotSpatial.Symbology
Imports DotSpatial.Controls
Imports DotSpatial.Serialization
Imports DotSpatial.Topology
Imports System.IO.Compression
Imports WRDB
Imports WRDB.Common
Imports WRDB.DBProviders
Imports WRDB.Data
Imports WRDB.Controls
Imports WRDB.Geo

Partial Public Class frmGIS
    Inherits System.Windows.Forms.Form

#Region "Variables"

#End Region

#Region "Exporting Data"

    ''' <summary>
    ''' After an explanatory message, asks for a destination file; its extension picks the path.
    ''' ".shp" saves the whole current layer with its attribute table, while any other extension
    ''' builds a two-column dBase table of station IDs and values. Any exception is reported through
    ''' ErrorMsg, and the progress display is cleared in the outer Finally.
    ''' </summary>
    Private Sub mnuFileExport_Click(sender As System.Object, e As System.EventArgs) Handles mnuFileExport.Click, tbExport.Click
        Try
            Call frmInfoMsg.ShowInfoMsg("Export Data", "This will allow you to export data for the currently thematic map " & _
            "for the currently selected PCode, type of data, aggregation period, and time step to a separate export file which can be used in an external GIS application. " & _
            "The export file can be in either of two formats:\n" & _
            "\n" & _
            "\t\b Shape file: contains all polygon or point shapes and the attribute table will have the current data file values appended. " & _
            "The GIS application can use the data fields to prepare a thematic map (the current thematic mapping scheme cannot be preserved).\n" & _
            "\n" & _
            "\t\b dBase table: contains only the shape keys and data values. The GIS application can 'join' this table to the original shape file " & _
            "so that the data field can be used to display a thematic map.")

            Dim db As New DBProviders.clsDBDBase
            Dim DestinationFile As String
            Dim DestinationFileName As String
            Dim Fields As List(Of String)
            Dim DataTypes As List(Of DBProviders.clsDB.enumColType)
            Dim da As System.Data.Common.DbDataAdapter
            Dim ds As DataSet
            Dim dt As DataTable
            Dim i As Integer
            Dim lngVal As Integer
            Dim ShapeField As String
            Dim ShapeValue As Single
            Dim strPCode As String
            Dim FeatureCount As Integer
            Dim NewRecord As DataRow
            Dim StationName As String
            Dim StationCol As Integer
            Dim StationKey As String
            Dim VarValue As Double

            'Prepare the default file to export to
            strPCode = Choose(DisplayMode() + 1, "ALL", "NUM", "MIN", "MAX", "AVG") & "_" & (cboPCode.Text.Split(" ")(0))
            ' Choose is 1-based, so DisplayMode() 0 maps to "ALL" and 4 to "AVG". With PCode text
            ' "DO mg/L" and mode 4 the name starts "AVG_DO"; Period of Record adds "_POR", any
            ' other aggregation adds the current animation date as yyyyMMdd.
            If Aggregate = enumAggregate.POR Then
                strPCode &= "_POR"
            Else
                strPCode &= String.Format("_{0:yyyyMMdd}", AnimationInfo.ThisDate)
            End If

            'Get the desired file from the user
            DestinationFile = ""
            Dim dlgExport As New SaveFileDialog
            With dlgExport
                .AddExtension = True
                .CheckPathExists = True
                .CreatePrompt = False
                .Filter = "Shape File (*.shp)|*.shp|dBase Table (*.dbf)|*.dbf"
                .FilterIndex = 0
                .OverwritePrompt = True
                .Title = "Export Data File"
                .ValidateNames = True
                ' The start folder is read from the "AddLayer" setting, defaulting to a WRDB
                ' folder under My Documents.
                .InitialDirectory = GetSetting("WRDBGIS", Me.Name, "AddLayer", Path.Combine(My.Computer.FileSystem.SpecialDirectories.MyDocuments, "WRDB"))
                .FileName = String.Format("WRDBGIS_{0}", strPCode)
                If .ShowDialog(Me) = Windows.Forms.DialogResult.OK Then DestinationFile = .FileName
            End With
            dlgExport.Dispose()
            dlgExport = Nothing
            ' An empty name means the dialog was cancelled, so nothing is written.
            If DestinationFile = "" Then Exit Sub

            'If it's shape file, then just copy the current file
            If Path.GetExtension(DestinationFile).ToUpper = ".SHP" Then
                ShapeField = ""
                Select Case Mode
                    Case enumMode.Thematic2D
                        ShapeField = WRDBShapeFileName
                    Case enumMode.Animated3D
                        ShapeField = CType(AnimationInfo.DataLayer, FeatureLayer).DataSet.Filename
                End Select
                ' In 2D mode the station layer is saved, in 3D mode the animation data layer;
                ' SaveAs with True overwrites existing files. Any other Mode writes nothing.
                Select Case Mode
                    Case enumMode.Animated3D
                        Call CType(AnimationInfo.DataLayer, FeatureLayer).DataSet.SaveAs(DestinationFile, True)
                    Case enumMode.Thematic2D
                        Call WRDBLayer.DataSet.SaveAs(DestinationFile, True)
                End Select

            Else

                'Get the destination file and folder
                With db
                    ' The destination folder becomes the dBase data source and the bare file name
                    ' becomes the table name.
                    .DatabaseType = DBProviders.clsDB.enumDBType.DBase
                    .DataSource = Path.GetDirectoryName(DestinationFile)
                    DestinationFileName = Path.GetFileNameWithoutExtension(DestinationFile)
                    Call .CreateConnection()
                    Try

                    'Get the desired columns of data
                    Fields = New List(Of String)
                    DataTypes = New List(Of DBProviders.clsDB.enumColType)
                    ' Two columns: Station_ID as text, and a value column named from strPCode
                    ' after GetValidObjectName. The same converted name is used again when filling
                    ' rows, so both must go through that call.
                    Fields.Add("Station_ID")
                    DataTypes.Add(DBProviders.clsDB.enumColType.String)
                    Fields.Add(.GetValidObjectName(strPCode))
                    DataTypes.Add(DBProviders.clsDB.enumColType.Double)

                    'Create a new file based on the previous file
                    Call modGIS.DeleteShapeFiles(DestinationFile)
                    If .TableExists(DestinationFileName) Then Call .DropTable(DestinationFileName)
                    ' If CreateTable or AddTable fails, no rows are written and the Finally still
                    ' disposes the connection.
                    If .CreateTable(DestinationFileName, Fields.ToArray, DataTypes.ToArray) Then
                        ds = New DataSet
                        ' AddTable loads the empty new table into ds and returns the adapter that
                        ' later writes added rows back; ds.Tables(0) is that table.
                        da = .AddTable(ds, DestinationFileName)
                        If da IsNot Nothing Then
                            dt = ds.Tables(0)

                            Select Case Mode

                                Case enumMode.Thematic2D
                                    If dtResults IsNot Nothing Then
                                        ' The filter keeps result rows whose MinDate lies in
                                        ' [ThisDate, NextDate), the current step; the invariant
                                        ' culture keeps the #date# literals parseable in any
                                        ' locale. Sorting by Station_ID is required because
                                        ' DataView.Find searches the sort key.
                                        dtResults.DefaultView.RowFilter = String.Format(System.Globalization.CultureInfo.InvariantCulture, "MinDate>=#{0}# AND MinDate<#{1}#", AnimationInfo.ThisDate, AnimationInfo.NextDate)
                                        dtResults.DefaultView.Sort = "Station_ID"
                                        ShapeField = .GetValidObjectName(strPCode)
                                        ' Each feature's first attribute column is used as its
                                        ' station ID; Find returns -1 when no result row matches.
                                        For FeatureCount = 0 To WRDBShapefile.Features.Count - 1
                                            i = dtResults.DefaultView.Find(WRDBShapefile.DataTable.Rows(FeatureCount).Item(0))
                                            StationName = ""
                                            ShapeValue = 0D
                                            If i <> -1 Then
                                                StationName = CStr(TestNull(dtResults.DefaultView(i)("Station_ID"), ""))
                                                ' The value column is picked by the display mode's
                                                ' name; a null value becomes 0.
                                                ShapeValue = CSng(TestNull(dtResults.DefaultView(i).Item(DisplayMode().ToString), 0))
                                            End If
                                            ' Rows are skipped when the station is missing or the
                                            ' value is exactly zero, so a station whose result is
                                            ' 0.0 gets no row in 2D mode.
                                            If (StationName <> "") And (ShapeValue <> 0) Then
                                                NewRecord = dt.NewRow
                                                NewRecord("Station_ID") = StationName
                                                NewRecord(ShapeField) = ShapeValue
                                                dt.Rows.Add(NewRecord)
                                            End If
                                            Call WriteProgress(FeatureCount, WRDBShapefile.Features.Count - 1, "Saving data...")
                                        Next
                                    End If

                                Case enumMode.Animated3D
                                    ' In 3D mode the station ID column is located by
                                    ' AnimationInfo.DataField, and values come from
                                    ' AnimationInfo.CurrentResults keyed by station name.
                                    StationCol = modGIS.GetFieldIndex(CType(AnimationInfo.DataLayer, FeatureLayer).DataSet.DataTable, AnimationInfo.DataField)
                                    StationKey = String.Format("{0}", .GetValidObjectName(strPCode))
                                    For FeatureCount = 0 To CType(AnimationInfo.DataLayer, FeatureLayer).DataSet.Features.Count - 1
                                        StationName = CStr(CType(AnimationInfo.DataLayer, FeatureLayer).DataSet.DataTable.Rows(FeatureCount).Item(StationCol))
                                        NewRecord = dt.NewRow
                                        NewRecord("Station_ID") = StationName
                                        VarValue = CDbl(AnimationInfo.CurrentResults.Item(StationName))
                                        ' The colon puts both statements under the If: a row is
                                        ' only added when its value is zero or more, so negative
                                        ' values leave the station out.
                                        If VarValue >= 0 Then NewRecord(StationKey) = VarValue : dt.Rows.Add(NewRecord)
                                        Call WriteProgress(FeatureCount, CType(AnimationInfo.DataLayer, FeatureLayer).DataSet.Features.Count - 1, "Saving data...")
                                    Next
                            End Select

                            'Save the revised values
                            Call WriteProgress("Saving data...")
                            ' Update inserts the added rows into the dBase file; the returned row
                            ' count goes into lngVal.
                            lngVal = da.Update(ds, DestinationFileName)
                            ds.Dispose()
                            da.Dispose()
                        End If
                    End If
                    Finally
                        ' Disposing here closes the connection even when filling throws; the outer
                        ' Catch then reports the error.
                        Call .Dispose()
                    End Try
                End With
            End If

        Catch ex As Exception
            Call ErrorMsg("", ex)
        Finally
            ProgressComplete()
        End Try
    End Sub

#End Region

#Region "Legend"

    ''' <summary>
    ''' Splits the legend box into as many bands as fit at 1.5 times the text height, colors each by
    ''' its position on GradientColor, and labels it with its midpoint value. Each band also becomes
    ''' a PolygonCategory on the "Result" field, so map colors match legend rows. Example: box 150
    ''' px high and text 14 px high give LineHeight 21 and 7 bands.
    ''' </summary>
    Private Sub DrawLegend()
        Try
            With picLegend
                .Font = New System.Drawing.Font("Arial", 8)
                Using lGraphics As Graphics = .CreateGraphics
                Dim LineHeight As Short = lGraphics.MeasureString("0.00", .Font).Height * 1.5
                Dim NumSegs As Short = Int(.Height / LineHeight)
                ' At least two bands are needed because each band's gradient position divides by
                ' NumSegs - 1; otherwise the layer's symbology is left unchanged.
                If NumSegs <= 1 Then Exit Sub

                Dim PolyScheme = New PolygonScheme
                Dim ValueStep As Double
                Dim SegColor As Color
                Dim SegCount As Short
                Dim SegBrush As SolidBrush
                For SegCount = 0 To NumSegs - 1
                    ' The position runs from 0 for the top band to 1 for the bottom one; with 7
                    ' bands, band 3 sits at 0.5.
                    SegColor = GradientColor(SegCount * 1.0 / (NumSegs - 1))
                    SegBrush = New SolidBrush(SegColor)
                    lGraphics.FillRectangle(SegBrush, New Rectangle(0, LineHeight * SegCount, .Width, LineHeight))
                    SegBrush.Dispose()
                    Dim sf As New StringFormat
                    sf.Alignment = StringAlignment.Center
                    sf.LineAlignment = StringAlignment.Center
                    Dim pt As PointF
                    ' Each label is drawn twice, first in black offset one pixel and then in
                    ' white, giving a shadow that stays readable on any band color.
                    pt = New PointF((.Width / 2) + 1, ((SegCount + 0.5) * LineHeight) + 1)
                    ' The extra 0.0001 on the range lifts the top edge of the last band just above
                    ' MaxValue, so MaxValue still falls into a category, and keeps the step above
                    ' zero when all values are equal. With Min 0, Max 14 and 14 bands, the step is
                    ' about 1.00001 and the labels read 0.500, 1.500 and so on.
                    ValueStep = (AnimationInfo.MaxValue - AnimationInfo.MinValue + 0.0001) / NumSegs
                    Dim SegValue As Double = AnimationInfo.MinValue + ((SegCount + 0.5) * ValueStep)
                    lGraphics.DrawString(SegValue.ToString("N3"), .Font, Brushes.Black, pt, sf)
                    pt = New PointF((.Width / 2), (SegCount + 0.5) * LineHeight)
                    lGraphics.DrawString(SegValue.ToString("N3"), .Font, Brushes.White, pt, sf)

                    'Make sure that we have values that properly correspond to the thematic mapping as presented
                    'Otherwise the color values outside of these ranges might not match.
                    Dim NewCat As New PolygonCategory(SegColor, Color.Gray, 1)
                    ' Each category covers [SegValue - step/2, SegValue + step/2), exactly one
                    ' band. With Min 10, Max 20 and 5 bands the step is 2.00002, band 0 is
                    ' labelled 11.000 and filters Result>=10 and Result<12.00002.
                    NewCat.FilterExpression = String.Format("Result>={0} and Result<{1}", SegValue - (ValueStep / 2), SegValue + (ValueStep / 2))
                    PolyScheme.AddCategory(NewCat)
                Next

                ' Features with a null Result still draw, using Colors(0), after all the value
                ' bands.
                Dim NullCat As New PolygonCategory(AnimationInfo.Colors(0), Color.Gray, 1)
                NullCat.FilterExpression = String.Format("Result IS NULL")
                PolyScheme.AddCategory(NullCat)
                ' The new scheme replaces the data layer's symbology; the cast needs the animation
                ' layer to be a polygon layer, and a failure is reported through ErrorMsg.
                CType(AnimationInfo.DataLayer, PolygonLayer).Symbology = PolyScheme

                End Using
            End With
        Catch ex As Exception
            Call ErrorMsg("", ex)
        End Try
    End Sub

    ''' <summary>
    ''' The menu check and the legend's visibility are flipped together so they always agree.
    ''' </summary>
    Private Sub mnuViewLegend_Click(sender As System.Object, e As System.EventArgs) Handles mnuViewLegend.Click, tbLegend.Click
        mnuViewLegend.Checked = Not mnuViewLegend.Checked
        picLegend.Visible = mnuViewLegend.Checked
    End Sub

    ''' <summary>
    ''' The dialog is filled from AnimationInfo by color name, threshold index and threshold value.
    ''' On OK the values are copied back, the stations are redrawn, then the legend is rebuilt from
    ''' the new colors, and IsModified marks the project as changed.
    ''' </summary>
    Private Sub mnuDataOptions_Click(sender As System.Object, e As System.EventArgs) Handles mnuDataOptions.Click
        Try
            Dim OptionsForm As New frmGISOptions
            With OptionsForm
                .cboColor0.Text = AnimationInfo.Colors(0).Name
                .cboColor1.Text = AnimationInfo.Colors(1).Name
                .cboColor2.Text = AnimationInfo.Colors(2).Name
                .cboColor3.Text = AnimationInfo.Colors(3).Name
                .cboColor4.Text = AnimationInfo.Colors(4).Name
                .chkInvert.Checked = AnimationInfo.InvertColor
                .cboThreshold.SelectedIndex = AnimationInfo.ThresholdType
                .txtThreshold.Text = AnimationInfo.ThresholdValue
                If .ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                    AnimationInfo.Colors(0) = Color.FromName(.cboColor0.Text)
                    AnimationInfo.Colors(1) = Color.FromName(.cboColor1.Text)
                    AnimationInfo.Colors(2) = Color.FromName(.cboColor2.Text)
                    AnimationInfo.Colors(3) = Color.FromName(.cboColor3.Text)
                    AnimationInfo.Colors(4) = Color.FromName(.cboColor4.Text)
                    AnimationInfo.InvertColor = .chkInvert.Checked
                    AnimationInfo.ThresholdType = .cboThreshold.SelectedIndex
                    AnimationInfo.ThresholdValue = .txtThreshold.Text
                    Call RefreshStationsDisplay()
                    Call DrawLegend()
                    IsModified = True
                End If
                .Dispose()
                OptionsForm = Nothing
            End With
        Catch ex As Exception
            Call ErrorMsg("", ex)
        Finally
            ProgressComplete()
        End Try
    End Sub

    ''' <summary>
    ''' The legend is rebuilt on every paint, so resizing the box changes the band count and with it
    ''' the layer's categories.
    ''' </summary>
    Private Sub picLegend_Paint(sender As System.Object, e As System.Windows.Forms.PaintEventArgs) Handles picLegend.Paint
        Call DrawLegend()
    End Sub

#End Region

#Region "Movie"

    ''' <summary>
    ''' Period of Record is refused because a movie needs a series of dates to step through.
    ''' Recording starts at the track bar's minimum, creates the stream on the first frame, appends
    ''' one frame per tick, then closes the file and opens it with the associated player.
    ''' </summary>
    Private Sub mnuFileMovie_Click(sender As System.Object, e As System.EventArgs) Handles mnuFileMovie.Click
        If Aggregate = enumAggregate.POR Then Call WarningMsg("You cannot create a movie unless the aggregation period is something other than Period of Record.") : Exit Sub
        Dim mgrFile As AviFile.AviManager = Nothing
        Try
            ' Unlike the export name, this uses the whole PCode text, not only its first word.
            Dim pcode As String = Choose(DisplayMode() + 1, "ALL", "NUM", "MIN", "MAX", "AVG") & "_" & cboPCode.Text
            Dim DestinationFile As String = ""
            Dim dlgMovie As New SaveFileDialog
            With dlgMovie
                .FileName = Path.ChangeExtension(GISFileName, ".avi")
                .AddExtension = True
                .CheckPathExists = True
                .CreatePrompt = False
                .DefaultExt = ".avi"
                .Filter = "Movie File (*.avi)|*.avi"
                .FilterIndex = 0
                .OverwritePrompt = True
                .Title = "Create Animation Movie"
                .ValidateNames = True
                .FileName = String.Format("WRDBGIS_{0}.avi", pcode)
                If .ShowDialog(Me) = Windows.Forms.DialogResult.OK Then DestinationFile = .FileName
            End With
            dlgMovie.Dispose()
            dlgMovie = Nothing
            If DestinationFile = "" Then Exit Sub

            ' An old file is deleted first; if that fails, the method returns before any recording
            ' starts.
            Try
                If My.Computer.FileSystem.FileExists(DestinationFile) Then My.Computer.FileSystem.DeleteFile(DestinationFile)
            Catch ex As Exception
                ErrorMsg("Unable to delete old video file; it might be open by another application.", ex)
                Exit Sub
            End Try

            With trkAnim
                .Value = .Minimum

                Try
                    mgrFile = New AviFile.AviManager(DestinationFile, False)
                Catch ex As Exception
                    ErrorMsg("Unable to create video file; it might be open by another application.", ex)
                    Exit Sub
                End Try
                Dim pVideoStr As AviFile.VideoStream = Nothing
                Do
                    ' DoEvents lets pending messages, including repaints after the track bar
                    ' moves, run before the screen is copied.
                    Application.DoEvents()
                    If .Value = .Minimum Then
                        Dim pFPS As Double
                        Try
                            ' Speed 1 to 5 gives 2.4, 3, 4.8, 8 or 12 frames per second; Speed 3
                            ' gives 4.8. The first snapshot is passed in when the stream is
                            ' created.
                            pFPS = Choose(AnimationInfo.Speed, 2.4, 3, 4.8, 8, 12)
                            pVideoStr = mgrFile.AddVideoStream(True, pFPS, MapSnapshot())
                        Catch ex As Exception
                            ErrorMsg("Unable to create video file; it might be open by another application or the selected compression scheme may be unsupported on your computer.", ex)
                            Exit Sub
                        End Try
                    Else
                        pVideoStr.AddFrame(MapSnapshot())
                    End If
                    ' The loop ends after the last tick that fits: with Minimum 0, Maximum 10 and
                    ' TickFrequency 3, frames are taken at 0, 3, 6 and 9, then 12 > 10 stops it.
                    If IsCancelled Or (.Value + .TickFrequency > .Maximum) Then Exit Do
                    .Value = .Value + .TickFrequency
                Loop
                .Value = .Minimum
            End With
            ' Setting mgrFile to Nothing after closing keeps the Finally from closing it twice; on
            ' early exits or errors the Finally closes it instead.
            mgrFile.Close()
            mgrFile = Nothing
            Process.Start(DestinationFile)

        Catch ex As Exception
            Call ErrorMsg("", ex)
        Finally
            If Not mgrFile Is Nothing Then mgrFile.Close()
        End Try
    End Sub

#End Region

#Region "Snapshot"

    ''' <summary>
    ''' Copies the form's client area from its screen device context into a bitmap of the form's
    ''' size with BitBlt, then hands it to Crop. The intermediate graphics and bitmap are disposed,
    ''' and Nothing is returned after an error.
    ''' </summary>
    Private Function MapSnapshot() As System.Drawing.Bitmap
        Dim lNewBitmapGraphic As Graphics
        Dim lDestDeviceContext As IntPtr
        Dim lSourceDeviceContext As IntPtr
        Dim lNewBitmap As Bitmap

        Try
            Dim g = Me.CreateGraphics()
            lNewBitmap = New Bitmap(Me.Width, Me.Height, g)
            lNewBitmapGraphic = Graphics.FromImage(lNewBitmap)

            lDestDeviceContext = g.GetHdc()
            lSourceDeviceContext = lNewBitmapGraphic.GetHdc()
            BitBlt(lSourceDeviceContext, 0, 0, Me.ClientSize.Width, Me.ClientSize.Height, lDestDeviceContext, 0, 0, &HCC0020)
            ' Both device contexts are released right after the copy, before their Graphics
            ' objects are used again or disposed.
            g.ReleaseHdc(lDestDeviceContext)
            lNewBitmapGraphic.ReleaseHdc(lSourceDeviceContext)

            ' Crop draws into a new bitmap, so the full-form bitmap can be disposed afterwards.
            MapSnapshot = Crop(lNewBitmap)
            lNewBitmapGraphic.Dispose()
            g.Dispose()
            lNewBitmap.Dispose()
        Catch ex As Exception
            Call ErrorMsg("", ex)
            MapSnapshot = Nothing
        End Try

    End Function

    ''' <summary>
    ''' Width runs from the map's left edge to the legend's right edge in screen coordinates, height
    ''' is the map's. Example: map left at screen x 100 and legend right at 900 give width 800. The
    ''' map's top-left is converted to form client coordinates to find the source rectangle.
    ''' </summary>
    Private Function Crop(ByVal bmForm As Bitmap) As Bitmap
        Try
            Dim LegendRight As Integer
            With picLegend
                LegendRight = .PointToScreen(New Point(.Width, .Height)).X
            End With
            Dim w As Integer = LegendRight - GISMap.PointToScreen(New Point(0, 0)).X
            Dim h As Integer = GISMap.Height
            Dim bmp As New Bitmap(w, h)
            Dim g As Graphics = Graphics.FromImage(bmp)
            Dim tl As Point = GISMap.PointToScreen(New Point(0, 0))
            g.DrawImage(bmForm,
                New Rectangle(0, 0, w, h),
                New Rectangle(Me.PointToClient(tl), New Size(w, h)),
                GraphicsUnit.Pixel)

            Dim sf As New StringFormat
            sf.Alignment = StringAlignment.Near
            sf.LineAlignment = StringAlignment.Near
            ' The caption gives display type, first PCode word, aggregation and the current date
            ' in MyDateFormat, plus the threshold value when a threshold type is set.
            Dim strText As String = String.Format("{0} of {1} aggregated by {2}: {3:" & MyDateFormat() & "}{4}", cboDisplay.Text, cboPCode.Text.Split(" ")(0), cboAggregate.Text, AnimationInfo.ThisDate, IIf(AnimationInfo.ThresholdType = enumThreshold.None, "", "; Color threshold=" & CStr(AnimationInfo.ThresholdValue)))
            Dim szText As SizeF = g.MeasureString(strText, picLegend.Font, 0)
            ' A black box sized by MeasureString sits behind the white text, keeping the caption
            ' readable over the map.
            g.FillRectangle(Brushes.Black, 0, 0, szText.Width, szText.Height)
            g.DrawString(strText, picLegend.Font, Brushes.White, New Point(0, 0), sf)
            sf.Dispose()
            g.Dispose()

            Crop = bmp

        Catch ex As Exception
            Call ErrorMsg("", ex)
            Crop = Nothing
        End Try
    End Function

    ''' <summary>
    ''' Copies from the map control's own device context with BitBlt into a bitmap as wide as map
    ''' plus legend, releasing both device contexts afterwards.
    ''' </summary>
    Private Function MapSnapshotold3() As System.Drawing.Bitmap
        Dim lDestDeviceContext As IntPtr
        Dim lSourceDeviceContext As IntPtr
        Dim lNewBitmap As Bitmap

        Try
            Dim g As Graphics = GISMap.CreateGraphics
            lNewBitmap = New Bitmap(GISMap.ClientRectangle.Width, GISMap.ClientRectangle.Height, g)

            Dim LegendRight As Integer
            With picLegend
                LegendRight = .PointToScreen(New Point(.Right, .Bottom)).X
            End With
            Dim w As Integer = LegendRight - GISMap.PointToScreen(New Point(0, 0)).X
            w = GISMap.Width + picLegend.Width
            Dim h As Integer = GISMap.Height
            Dim bmp As New Bitmap(w, h)
            Dim g2 As Graphics = Graphics.FromImage(bmp)

            lDestDeviceContext = g.GetHdc()
            lSourceDeviceContext = g2.GetHdc()
            BitBlt(lSourceDeviceContext, 0, 0, w, h, lDestDeviceContext, 0, 0, &HCC0020)
            g.ReleaseHdc(lDestDeviceContext)
            g2.ReleaseHdc(lSourceDeviceContext)

            MapSnapshotold3 = lNewBitmap

        Catch ex As Exception
            Call ErrorMsg("", ex)
            MapSnapshotold3 = Nothing
        End Try
    End Function

#End Region

    ''' <summary>
    ''' Label visibility follows the menu's current check state; the station display is then
    ''' refreshed to show the change.
    ''' </summary>
    Private Sub mnuViewLabels_Click(sender As System.Object, e As System.EventArgs) Handles mnuViewLabels.Click, tbLabels.Click
        ActiveLayer = clsLayer.Reset(GISMap, WRDBLayerName)
        ActiveLayer.LabelVisible = mnuViewLabels.Checked
        Call RefreshStationsDisplay()
    End Sub

    ''' <summary>
    ''' Forwards to WriteProgress unchanged, with Value counted against MaxValue.
    ''' </summary>
    Private Sub Progress(ByVal Value As Integer, ByVal MaxValue As Integer, ByVal ProgressText As String)
        Call WriteProgress(Value, MaxValue, ProgressText)
    End Sub

    ''' <summary>
    ''' Opens DotSpatial's projection dialog for the map frame modally, so the map's projection is
    ''' changed there.
    ''' </summary>
    Private Sub mnuToolsProjectionChange_Click(sender As System.Object, e As System.EventArgs) Handles mnuToolsProjectionChange.Click
        Dim dlgProj As New DotSpatial.Controls.MapFrameProjectionDialog(GISMap.MapFrame)
        dlgProj.ShowDialog(Me)
        dlgProj = Nothing
    End Sub

End Class
