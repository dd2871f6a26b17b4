' Handles the map form's export, legend, colour-option and animation-movie commands. Export builds
' a field name from the display mode, parameter code and period. It then either copies the
' background shapefile and writes each shape's current value into a numeric attribute column, or
' writes station/value rows into a new dBase table. The legend painter splits its box into equal
' bands whose colour and label come from the same 0-to-1 fraction, mapped onto AnimationInfo's
' minimum and maximum. The movie command steps the animation track bar and captures one frame per
' step, using MapSnapshot to copy the form and Crop to cut out the map and stamp a title.
Partial Public Class frmGIS
    Inherits System.Windows.Forms.Form

#Region "Variables"
#End Region

#Region "Controls"
#End Region

#Region "Structures"
    Partial Private Structure structMode
    End Structure
#End Region

#Region "General Events"
    ''' <summary>
    ''' Exports the values shown for the current period either as a copy of the background shapefile
    ''' with a new value column, or as a two-column dBase table keyed by station. The file extension
    ''' chosen in the dialog decides which. Progress is reported per shape and is cleared in the
    ''' Finally block on every exit path, including cancellation and early returns.
    ''' </summary>
    Private Sub mnuFileExport_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuFileExport.Click, tbExport.Click
        ' Static keeps its value between clicks on this form, so the explanatory warning appears
        ' only on the first export.
        Static HasBeenWarned As Boolean = False
        Dim wrdbfile As DBProviders.clsDBDBase
        Dim filename As String, fieldname As String
        Dim SourceFile As String
        Dim pos As Integer
        Dim GISFile As MapWinGIS.Shapefile
        Dim GISField As String
        Dim N As Integer, F As Integer
        Dim NewField As MapWinGIS.Field
        Dim GISFldInd As Integer
        Dim ID As Integer
        Dim Station As String
        Dim Value As Double
        Try
            ' Display warning message
            If HasBeenWarned = False Then _
            WarningMsg("This will allow you to export data for the currently " & _
                       "thematic map for the currently selected PCode, type of data, " & _
                       "aggregation period, and time step to a separate export file which " & _
                       "can be used in an external GIS application. " & _
                       "The export file can be in either of two formats:\n\n" & _
                       "\t\b Shape file: contains all polygon or point shapes " & _
                       "and the attribute table will have the current data file values appended. " & _
                       "The GIS application can use the data field to prepare a thematic map.\n" & _
                       "\t\b dBase table: contains only the shape keys and data values. " & _
                       "The GIS application can 'join' this table to the original shape file so " & _
                       "that the data field can be used to display a thematic map.\n\n" & _
                       "This message will not be repeated this session.")
            HasBeenWarned = True

            ' The dBase provider object is created up front but is only configured and used on the
            ' .dbf branch.
            wrdbfile = New DBProviders.clsDBDBase

            ' Create a new filename for this export
            fieldname = Choose(DisplayMode + 1, "ALL", "NUM", "MIN", "MAX", "AVG") _
                      & "_" & cboPCode.Text.Split(" ")(0)
            ' Choose is 1-based, so DisplayMode 0 gives ALL and 4 gives AVG. With DisplayMode 3
            ' and a PCode text whose first word is TEMP, a period-of-record export gives
            ' MAX_TEMP_POR. Otherwise an eight-digit year-month-day stamp of the current animation
            ' date is appended.
            If Aggregate = enumAggregate.POR Then _
            fieldname &= "_POR" Else _
            fieldname &= String.Format("_{0:yyyyMMdd}", AnimationInfo.ThisDate)

            ' An empty filename is the signal that the dialog was cancelled; the check after the
            ' dialog exits on it.
            filename = ""

            ' Show the browse dialog to get the new filename & save each filename to the registry
            With New SaveFileDialog
                ' Configure the dialog
                .AddExtension = True
                .CheckPathExists = True
                .CreatePrompt = False
                .Filter = "Shape File (*.shp)|*.shp|dBase Table (*.dbf)|*.dbf"
                .FilterIndex = 0
                .OverwritePrompt = True
                .Title = "Export Data File"
                .ValidateNames = True
                ' The starting folder is read from the per-user registry settings under this
                ' form's name, defaulting to a WRDB folder in My Documents.
                .InitialDirectory = GetSetting("WRDBGRAPH", Me.Name, "AddLayer", System.IO.Path.Combine(My.Computer.FileSystem.SpecialDirectories.MyDocuments, "WRDB"))
                ' The suggested name is WRDBGIS_ plus the field name, for example
                ' WRDBGIS_MAX_TEMP_POR.
                .FileName = String.Format("WRDBGIS_{0}", fieldname)

                ' Display the dialog and see if it really is okay
                If .ShowDialog(Me) = Windows.Forms.DialogResult.OK Then _
                filename = .FileName

                ' Dispose of the dialog
                .Dispose()
            End With

            ' Check if the filename is okay
            If filename = "" Then Exit Sub

            ' The comparison is case-insensitive on the extension; any other extension, in
            ' practice .dbf from the filter, takes the dBase branch.
            If System.IO.Path.GetExtension(filename).ToUpper = ".SHP" Then          ' Shape file
                ' Get the name of the background shape file
                SourceFile = ""
                ' EASE mode exports over the built-in WRDB station shapefile. FILE mode uses the
                ' file behind the layer currently animated on the map.
                Select Case Mode
                    Case enumMode.EASE
                        SourceFile = WRDBShapeFileName
                    Case enumMode.FILE
                        SourceFile = CType(GISMap.GetObject(AnimationInfo.DataHandle), MapWinGIS.Shapefile).Filename
                End Select

                ' Delete the old file
                MapWinGeoProc.DataManagement.DeleteShapefile(filename)

                ' Copy the background shape file
                If MapWinGeoProc.DataManagement.CopyShapefile(SourceFile, filename) = False Then Exit Sub

                ' Open the new file for modification
                GISFile = New MapWinGIS.Shapefile
                ' The copied file is opened rather than the source, so the original layer's
                ' attribute table is never edited.
                If GISFile.Open(filename) = False Then Exit Sub
                ' The Finally closes the shapefile even when table editing cannot start or a later
                ' step throws.
                Try
                If GISFile.StartEditingTable = False Then Exit Sub

                ' Get/create the data field
                GISField = String.Format("{0}", fieldname)
                ' dBase attribute tables allow at most ten characters in a field name.
                ' MAX_TEMP_POR (12 characters) therefore becomes MAX_TEMP_P, and an exact match on
                ' that shortened name is what the search below looks for.
                If GISField.Length > 10 Then GISField = GISField.Substring(0, 10)
                GISFldInd = -1
                ' Reusing an existing field with the same truncated name lets a repeated export
                ' overwrite that column instead of adding a duplicate.
                For F = 0 To GISFile.NumFields - 1
                    If GISFile.Field(F).Name = GISField Then
                        GISFldInd = F
                        Exit For
                    End If
                Next
                If GISFldInd = -1 Then
                    NewField = New MapWinGIS.Field
                    With NewField
                        .Type = MapWinGIS.FieldType.DOUBLE_FIELD
                        .Name = GISField
                    End With
                    ' Inserting at position NumFields appends the field, which is why its index is
                    ' NumFields - 1 afterwards.
                    GISFile.EditInsertField(NewField, GISFile.NumFields)
                    GISFldInd = GISFile.NumFields - 1
                End If

                ' Find the key and target fields and prepare to process one record
                pos = GetFieldIndex(GISFile, AnimationInfo.DataField)

                For N = 0 To GISFile.NumShapes - 1
                    ' The station key for each shape comes from the field named in
                    ' AnimationInfo.DataField, the same field used to link shapes to data while
                    ' animating.
                    Station = GISFile.CellValue(pos, N)

                    Value = GetCurrentValue(Station, AnimationInfo.ThisDate, AnimationInfo.NextDate)
                    ' Negative results are not written, so those shapes keep whatever the new
                    ' column holds by default.
                    If Value >= 0 Then _
                    GISFile.EditCellValue(GISFldInd, N, Value)

                    WriteProgress(N, GISFile.NumShapes - 1, "Saving data...")
                Next

                ' Stopping the edit is what commits the new column and values to the copied file;
                ' the file is closed afterwards in the Finally.
                GISFile.StopEditingTable()
                Finally
                GISFile.Close()
                End Try
            Else                                ' Database file
                ' For a dBase connection the data source is the folder, and each .dbf in it is a
                ' table named by its base file name.
                wrdbfile.DatabaseType = DBProviders.clsDB.enumDBType.FileSystem_dBase
                wrdbfile.DataSource = System.IO.Path.GetDirectoryName(filename)
                Dim TableName As String = System.IO.Path.GetFileNameWithoutExtension(filename)
                wrdbfile.CreateConnection()

                Dim FieldNames As New List(Of String)
                Dim FieldTypes As New List(Of DBProviders.clsDB.enumColType)

                FieldNames.Add("Station_ID")
                FieldTypes.Add(DBProviders.clsDB.enumColType.Text)
                ' The value column name passes through the provider's name validation so it is
                ' legal for dBase. The same validated name must be used when filling rows below.
                FieldNames.Add(wrdbfile.GetValidObjectName(fieldname))
                FieldTypes.Add(DBProviders.clsDB.enumColType.Numeric)

                Dim ShapeFile As String = System.IO.Path.ChangeExtension(filename, ".shp")
                ' A shapefile with the same base name would share the .dbf being written, so that
                ' shapefile set is removed before the table is rebuilt.
                MapWinGeoProc.DataManagement.DeleteShapefile(ShapeFile)

                ' Dropping an existing table lets CreateTable start from an empty table with
                ' exactly the two columns defined above.
                If wrdbfile.TableExists(TableName) Then _
                wrdbfile.DropTable(TableName)

                If wrdbfile.CreateTable(TableName, FieldNames.ToArray, FieldTypes.ToArray) Then
                    Dim ds As New DataSet
                    ' AddTable loads the new, empty table into the DataSet and returns the adapter
                    ' that later pushes added rows back to the file. Nothing means the table could
                    ' not be opened, and nothing is written.
                    Dim da As Common.DbDataAdapter = wrdbfile.AddTable(ds, TableName)
                    If da Is Nothing = False Then
                        Dim dbase As DataTable = ds.Tables(0)
                        Select Case Mode
                            Case enumMode.EASE
                                If dtResults Is Nothing = False Then
                                    ' Limits the results to rows whose MinDate is at or after
                                    ' ThisDate and before NextDate, one aggregation step. The
                                    ' invariant culture keeps the #date# literals in a form the
                                    ' filter parser accepts whatever the user's locale.
                                    dtResults.DefaultView.RowFilter = String.Format(System.Globalization.CultureInfo.InvariantCulture, "MinDate>=#{0}# AND MinDate<#{1}#", AnimationInfo.ThisDate, AnimationInfo.NextDate)
                                    ' DefaultView.Find searches on the sort key, so sorting by
                                    ' Station_ID is required for the lookup by station below.
                                    dtResults.DefaultView.Sort = "Station_ID"

                                    Dim ColumnName As String = wrdbfile.GetValidObjectName(fieldname)
                                    Dim StationValue As Single

                                    For N = 0 To WRDBShapefile.NumShapes - 1
                                        ' Look for the current shape
                                        F = dtResults.DefaultView.Find(WRDBShapefile.CellValue(0, N))

                                        Station = ""
                                        StationValue = 0
                                        If F <> -1 Then
                                            Station = TestNull(dtResults.DefaultView(F)("Station_ID"), "")
                                            ' The column read is named after the DisplayMode enum
                                            ' value, so each display mode reads its own statistic
                                            ' column from the results table.
                                            StationValue = CSng(TestNull(dtResults.DefaultView(F)(DisplayMode.ToString), 0))
                                        End If
                                        ' Stations with no match, a null ID or a zero value
                                        ' produce no row, so zero results are left out of the EASE
                                        ' export.
                                        If Station <> "" And StationValue <> 0 Then
                                            Dim dr As DataRow = dbase.NewRow
                                            dr("Station_ID") = Station
                                            dr(ColumnName) = StationValue
                                            dbase.Rows.Add(dr)
                                        End If

                                        WriteProgress(N, WRDBShapefile.NumShapes - 1, "Saving data...")
                                    Next
                                End If
                            Case enumMode.FILE
                                ' FILE mode reads station keys from the live map layer rather than
                                ' from a copy.
                                GISFile = CType(GISMap.GetObject(AnimationInfo.DataHandle), MapWinGIS.Shapefile)
                                With GISFile
                                    ' Get the field name and index to set the values for the field
                                    Dim Index As Integer = GetFieldIndex(GISFile, AnimationInfo.DataField)
                                    Dim ColumnName As String = String.Format("{0}", wrdbfile.GetValidObjectName(fieldname))

                                    ' Add new records for this field
                                    For N = 0 To .NumShapes - 1
                                        Station = .CellValue(Index, N)
                                        ' A row is built for every shape but only added to the
                                        ' table when a non-negative value was found.
                                        Dim dr As DataRow = dbase.NewRow
                                        dr("Station_ID") = Station
                                        Value = GetCurrentValue(Station, AnimationInfo.ThisDate, AnimationInfo.NextDate)
                                        ' Check to make sure that a valid number was obtained.
                                        If Value >= 0 Then
                                            dr(ColumnName) = Value
                                            dbase.Rows.Add(dr)
                                        End If

                                        WriteProgress(N, .NumShapes - 1, "Saving data...")
                                    Next
                                End With
                        End Select
                        WriteProgress("Saving data...")
                        ' Update inserts every added row into the .dbf file; N is reused here only
                        ' to receive the count of rows written.
                        N = da.Update(ds, TableName)
                        ds.Dispose()
                        da.Dispose()
                    End If
                End If
                wrdbfile.Dispose()
            End If
        Catch ex As Exception
            ErrorMsg("", ex)
        Finally
            ' Runs on every exit path, so the progress display is reset even after cancellation or
            ' an error.
            ProgressComplete()
        End Try
    End Sub

    ''' <summary>
    ''' Draws the colour legend as horizontal bands from top (minimum) to bottom (maximum), each
    ''' labelled with its value in three decimals.
    ''' </summary>
    Private Sub picLegend_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles picLegend.Paint
        Dim y As Short, dy As Short
        Dim g As Graphics
        Dim Row As Short, N As Short
        Dim b As SolidBrush
        Dim sf As StringFormat
        Dim i As PointF
        Dim Value As Double

        Try
            With picLegend
                ' Fixing the font to Arial 8 keeps band height and label size stable however the
                ' control's font was set elsewhere.
                If .Font.Name <> "Arial" Or .Font.Size <> 8 Then .Font = New Font("Arial", 8)
                g = e.Graphics
                ' Each band is one and a half text heights tall. A text height of about 14 pixels
                ' gives bands of about 21 pixels, so a 300-pixel legend fits Int(300/21) = 14
                ' bands.
                dy = g.MeasureString("0.00", .Font).Height * 1.5
                N = Int(.Height / dy)
                ' At least two bands are needed because the fraction below divides by N - 1.
                If N <= 1 Then Exit Sub
                For Row = 0 To N - 1
                    ' The fraction runs from 0 on the first band to 1 on the last, so the legend
                    ' shows the full gradient range.
                    b = New SolidBrush(GradientColor(CType(Row / (N - 1), Single)))
                    g.FillRectangle(b, New Rectangle(0, dy * Row, .Width, dy))

                    sf = New StringFormat
                    sf.Alignment = StringAlignment.Center
                    sf.LineAlignment = StringAlignment.Center

                    i = New PointF(.Width / 2 + 1, (Row + 0.5) * dy + 1)
                    ' Linear interpolation with the same fraction as the colour. With MinValue 0,
                    ' MaxValue 10 and 11 bands, band 5 is labelled 5.000.
                    Value = Row / (N - 1) * (AnimationInfo.MaxValue - AnimationInfo.MinValue) + AnimationInfo.MinValue

                    ' The black copy is drawn one pixel down and right, then the white copy on
                    ' top, giving a shadow that keeps labels readable on light and dark bands
                    ' alike.
                    g.DrawString(Value.ToString("N3"), .Font, Brushes.Black, i, sf)
                    i = New PointF(.Width / 2, (Row + 0.5) * dy)
                    g.DrawString(Value.ToString("N3"), .Font, Brushes.White, i, sf)
                    sf.Dispose()
                    b.Dispose()
                Next
            End With
        Catch ex As Exception
            ErrorMsg("", ex)
        End Try
    End Sub


    Private Sub mnuViewLegend_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuViewLegend.Click, tbLegend.Click
        ' The menu item and toolbar button share this handler, so the check mark is the single
        ' record of whether the legend is visible.
        mnuViewLegend.Checked = Not mnuViewLegend.Checked
        picLegend.Visible = mnuViewLegend.Checked
    End Sub
#End Region


#Region "Customization"
    ''' <summary>
    ''' Opens the options dialog loaded with the current five gradient colours, invert flag and
    ''' threshold settings. Only on OK are the edits copied back, the map redrawn and the document
    ''' marked modified.
    ''' </summary>
    Private Sub mnuDataOptions_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuDataOptions.Click
        Try
            With New frmGISOptions
                ' Colours travel through the dialog by name and are rebuilt with Color.FromName,
                ' so the combo boxes must hold known colour names.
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
                    RefreshDisplay()
                    IsModified = True
                End If
                .Dispose()
            End With
        Catch ex As Exception
            ErrorMsg("", ex)
        Finally
            ProgressComplete()
        End Try
    End Sub
#End Region


#Region "Movie"
    ''' <summary>
    ''' Records an AVI movie by stepping the animation track bar from its minimum to its maximum and
    ''' adding one map snapshot per step, then opens the file with its associated program.
    ''' </summary>
    Private Sub mnuFileMovie_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuFileMovie.Click
        Dim avi As AviFile.AviManager
        Dim filename As String, fieldname As String
        Dim movie As AviFile.VideoStream
        Dim fps As Double

        ' With period-of-record aggregation there is only one period, so there is nothing to
        ' animate.
        If Aggregate = enumAggregate.POR Then
            WarningMsg("You cannot create a movie unless the aggregation period is something other than Period of Record.")
            Exit Sub
        End If

        avi = Nothing
        Try
            ' Create a new filename for this export
            fieldname = Choose(DisplayMode + 1, "ALL", "NUM", "MIN", "MAX", "AVG") _
                      & "_" & cboPCode.Text

            filename = ""

            ' Show the browse dialog to get the new filename & save each filename to the registry
            With New SaveFileDialog
                .FileName = System.IO.Path.ChangeExtension(GISFileName, ".avi")
                .AddExtension = True
                .CheckPathExists = True
                .CreatePrompt = False
                .DefaultExt = ".avi"
                .Filter = "Movie File (*.avi)|*.avi"
                .FilterIndex = 0
                .OverwritePrompt = True
                .Title = "Create Animation Movie"
                .ValidateNames = True
                ' This assignment replaces the name set at the start of the dialog setup, so the
                ' suggestion is always WRDBGIS_ plus the field name.
                .FileName = String.Format("WRDBGIS_{0}.avi", fieldname)
                If .ShowDialog(Me) = DialogResult.OK Then filename = .FileName

                ' Dispose of the dialog
                .Dispose()
            End With

            ' Check if the filename is okay
            If filename = "" Then Exit Sub

            Try
                ' See if the file was there and, if yes, if we can delete it first
                If My.Computer.FileSystem.FileExists(filename) Then My.Computer.FileSystem.DeleteFile(filename)
            Catch ex As Exception
                ErrorMsg("Unable to delete old video file; it might be open by another application.", ex)
                Exit Sub
            End Try

            ' Return back to the beginning
            With trkAnim
                ' Rewinding the track bar makes the first loop pass take the branch that creates
                ' the video stream.
                .Value = .Minimum

                ' Generate the movie file
                Try
                    avi = New AviFile.AviManager(filename, False)
                Catch ex As Exception
                    ErrorMsg("Unable to create video file; it might be open by another application.", ex)
                    Exit Sub
                End Try
                movie = Nothing

                Do
                    ' Processes pending window messages so the map can repaint for the current
                    ' step before its pixels are copied, and so a cancel request can be seen.
                    Application.DoEvents()
                    ' Initialize the movie
                    If .Value = .Minimum Then
                        Try
                            ' Choose is 1-based on Speed: speed 1 gives 2.4 frames per second and
                            ' speed 5 gives 12.
                            fps = Choose(AnimationInfo.Speed, 2.4, 3, 4.8, 8, 12)
                            ' The first snapshot is handed to the stream when it is created. True
                            ' requests compression, which is why failure here may be an
                            ' unsupported compression scheme.
                            movie = avi.AddVideoStream(True, fps, MapSnapshot)
                        Catch ex As Exception
                            ErrorMsg("Unable to create video file; it might be open by another application " _
                                   & "or the selected compression scheme may be unsupported on your computer.", ex)
                            Exit Sub
                        End Try
                    Else
                        ' Add a frame to the movie
                        movie.AddFrame(MapSnapshot)
                    End If

                    ' Move to the next frame and then check to see if the animation is finished
                    If IsCancelled Or .Value + .TickFrequency > .Maximum Then Exit Do
                    .Value += .TickFrequency
                Loop

                ' Rewinds the track bar so the form is left at the first period after recording.
                .Value = .Minimum
            End With

            ' Show the movie when done
            System.Diagnostics.Process.Start(filename)

        Catch ex As Exception
            ErrorMsg("", ex)
        Finally
            ' Closing the manager finalises the AVI file; it runs after errors and early exits
            ' too, once the manager exists.
            If Not avi Is Nothing Then avi.Close()
        End Try

    End Sub

    ''' <summary>
    ''' Captures the form's client area from the screen into a bitmap and returns the cropped
    ''' map-and-legend image, or Nothing after reporting an error.
    ''' </summary>
    Private Function MapSnapshot() As Bitmap
        Dim bm As Bitmap, g As Graphics
        Dim g2 As Graphics
        Dim dcDisplay As IntPtr, dcDest As IntPtr
        Dim ns As Bitmap
        Try
            ' get dc of the form and create a bitmap with its size
            g = CreateGraphics()
            ' The bitmap takes the form's outer size and the screen graphics' resolution; only the
            ' client area is copied into its top-left part.
            ns = New Bitmap(Me.Width, Me.Height, g)
            ' get graphics object from created bitmap
            g2 = Graphics.FromImage(ns)
            ' copy screen to bitmap using BitBlt api function
            dcDisplay = g.GetHdc()
            dcDest = g2.GetHdc()
            BitBlt(dcDest, 0, 0, Me.ClientSize.Width, Me.ClientSize.Height, dcDisplay, 0, 0, 13369376)
            ' Device contexts are released before their Graphics objects are disposed, since a
            ' Graphics cannot be used or freed cleanly while its handle is held.
            g.ReleaseHdc(dcDisplay)
            g2.ReleaseHdc(dcDest)
            g2.Dispose()
            g.Dispose()

            Dim bmCrop As Bitmap = Crop(ns)
            ' Crop draws a new bitmap from the full capture, so the capture can be freed before
            ' returning.
            ns.Dispose()
            Return bmCrop

        Catch ex As Exception
            ErrorMsg("", ex)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Cuts the map area out of a full-form capture and overlays a title naming the display,
    ''' parameter, aggregation, current date and any colour threshold.
    ''' </summary>
    Private Function Crop(ByVal bmForm As Bitmap) As Bitmap
        Dim w As Integer, h As Integer
        Dim pt As Point
        Dim x As Integer
        Dim bmMap As Bitmap
        Dim g As Graphics
        Dim sf As StringFormat
        Dim txt As String
        Dim ts As SizeF
        Try
            ' Figure out where the map control begins
            x = picLegend.PointToScreen(New Point(picLegend.Width, picLegend.Height)).X
            w = x - Me.GISMap.PointToScreen(New Point(0, 0)).X
            h = Me.GISMap.Height

            ' Create the map only image
            bmMap = New Bitmap(w, h)
            g = Graphics.FromImage(bmMap)
            pt = Me.GISMap.PointToScreen(New Point(0, 0))          ' Gets the upper left corner of the map on the screen
            ' The map's screen corner is turned into form client coordinates because the capture
            ' starts at the client area's top-left.
            g.DrawImage(bmForm, New Rectangle(0, 0, w, h), New Rectangle(Me.PointToClient(pt), New Size(w, h)), GraphicsUnit.Pixel)

            ' Title the map
            sf = New StringFormat
            sf.Alignment = StringAlignment.Near
            sf.LineAlignment = StringAlignment.Near
            ' The date uses the application's date format, and the threshold clause is added only
            ' when a threshold type other than None is set.
            txt = String.Format("{0} of {1} aggregated by {2}: {3:" & MyDateFormat() & "}{4}", Me.cboDisplay.Text, Me.cboPCode.Text.Split(" ")(0), Me.cboAggregate.Text, AnimationInfo.ThisDate, IIf(AnimationInfo.ThresholdType = enumThreshold.None, "", "; Color threshold=" & AnimationInfo.ThresholdValue))
            ts = g.MeasureString(txt, Me.picLegend.Font, 0)
            ' A black box of the measured text size sits behind the white title so it stays
            ' readable over any map colour.
            g.FillRectangle(Brushes.Black, 0, 0, ts.Width, ts.Height)
            g.DrawString(txt, Me.picLegend.Font, Brushes.White, New Point(0, 0), sf)
            sf.Dispose()
            g.Dispose()

            Return bmMap
        Catch ex As Exception
            ErrorMsg("", ex)
            Return Nothing
        End Try
    End Function

    Private Function MapSnapshotold3() As Bitmap
        Dim g As Graphics, dcDisplay As IntPtr, dcDest As IntPtr, g2 As Graphics
        Dim w As Integer, h As Integer
        Dim ns As Bitmap, ms As Bitmap

        Try
            g = Me.GISMap.CreateGraphics
            ns = New Bitmap(Me.GISMap.ClientRectangle.Width, Me.GISMap.ClientRectangle.Height, g)
            Dim x As Integer = Me.picLegend.PointToScreen(New Point(Me.picLegend.Right, Me.picLegend.Bottom)).X
            w = x - Me.GISMap.PointToScreen(New Point(0, 0)).X
            w = Me.GISMap.Width + Me.picLegend.Width
            h = Me.GISMap.Height
            ms = New Bitmap(w, h)
            g2 = Graphics.FromImage(ms)

            ' copy screen to bitmap using BitBlt api function
            dcDisplay = g.GetHdc()
            dcDest = g2.GetHdc()
            BitBlt(dcDest, 0, 0, w, h, dcDisplay, 0, 0, 13369376)
            g.ReleaseHdc(dcDisplay)
            g2.ReleaseHdc(dcDest)

            Return ns
        Catch ex As Exception
            ErrorMsg("", ex)
            Return Nothing
        End Try
    End Function

#End Region


#Region "General Subs"
    Private Sub mnuViewLabels_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuViewLabels.Click, tbLabels.Click
        RefreshDisplay()
    End Sub

    ''' <summary>
    ''' Forwards value, maximum and text to WriteProgress unchanged.
    ''' </summary>
    Private Sub Progress(ByVal Value As Integer, ByVal MaxValue As Integer, ByVal ProgressText As String)
        WriteProgress(Value, MaxValue, ProgressText)
    End Sub
#End Region

End Class
