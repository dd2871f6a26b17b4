' Drives the time animation, zooming, data export and polygon colouring for the GIS form. Moving
' the animation trackbar recomputes the time step. It then refreshes the station display, or in
' other modes goes through ResetTrackbar to re-query aggregated results for the current interval,
' and finally pushes the trackbar position to each form in GraphForms. The export handler writes
' the displayed layer either as a shape file or as a two-column dBase table built from the same
' interval and statistic, reporting progress through WriteProgress. RefreshPolygons rebuilds the
' polygon layer's category scheme from AnimationInfo, using either a user-defined threshold list
' or evenly spaced linear or logarithmic bands between the data limits or the user limits.
Imports System.Threading.Thread
Imports System.Data.OleDb
Imports System.IO
Imports DotSpatial.Controls
Imports DotSpatial.Symbology
Imports DotSpatial.Topology
Imports DotSpatial.Data
Imports WRDB.Generic
Imports WRDB.DBProviders
Imports WRDB.DataSource
Imports AviFile
Imports System.Threading
Imports WRDB.Graph

Partial Public Class frmGIS
    Inherits System.Windows.Forms.Form

#Region "Variable declarations"
    'Variable declarations

    'Used to ensure cross-thread calls
#End Region

#Region "Animation"

    ''' <summary>
    ''' Pressing on the trackbar pauses the animation first, so the timer does not keep moving the
    ''' thumb while the user drags it.
    ''' </summary>
    Private Sub trkAnim_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles trkAnim.MouseDown
        'Try to stop the animation
        tbAnimPause.PerformClick()
    End Sub

    ''' <summary>
    ''' Clears IsCancelled before any recomputation, so a cancel from an earlier step does not abort
    ''' the work triggered by this move.
    ''' </summary>
    Private Sub trkAnim_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles trkAnim.ValueChanged
        '************************************************
        'This event is used to respond to changes
        'in the animation trackbar position.
        '************************************************
        IsCancelled = False

        ' In OutputData mode only the time step and the station display are refreshed here; the
        ' full re-summarising path is ResetTrackbar.
        If Mode = enumMode.OutputData Then
            'Update the interval to be summarized
            SetAnimationTimeStep()

            'Update station relative values based on the statistic type
            RefreshStationsDisplay()
        Else
            ' Every other mode goes through ResetTrackbar, which also checks SuspendMapUpdate and
            ' ModeSettings.AllowAnimation before doing anything.
            ResetTrackbar()
        End If

        'Go through all available graphs
        For Each frmEach As Object In GraphForms
            ' GraphForms is enumerated as Object, so this call is late-bound and resolved at run
            ' time against each graph form's SetAnimationTrackbar.
            frmEach.SetAnimationTrackbar(trkAnim.Value)
        Next
    End Sub

    ''' <summary>
    ''' Recomputes results for the interval from AnimationInfo.ThisDate to NextDate and redraws; on
    ''' any exception it stops AnimTimer so later ticks do not repeat the same failure.
    ''' </summary>
    Private Sub ResetTrackbar()
        Try
            ' Returns without touching the display while map updates are suspended or the current
            ' mode does not allow animation.
            If SuspendMapUpdate Or ModeSettings.AllowAnimation = False Then Exit Sub

            'Update the interval to be summarized
            SetAnimationTimeStep()

            'Update station relative values based on the statistic type
            If Mode = enumMode.OutputData Then
                ' Output mode re-summarises station data from the database, whereas Animate mode
                ' below reads from the already loaded dsData.
                SummarizeStationData()
            ElseIf Mode = enumMode.Animate Then
                With AnimationInfo
                    'Make sure we have data
                    If .dsData Is Nothing Then Exit Sub

                    ' The aggregate applied to the scalar results follows the form's Statistic
                    ' selection, while the vector results below always use Mean.
                    Dim Function_ As clsData.enumAggregateFunction = Me.Statistic

                    'Update the scalar data
                    If cboVariable.Text <> "None" Then
                        ' Scalar results are skipped when the variable box reads "None", so
                        ' CurrentResults keeps its previous contents in that case.
                        .CurrentResults = .dsData.GetResults(AnimationInfo.StationList, .DataLinkageType, cboVariable.Text, .ThisDate, .NextDate, Function_)
                    Else
                        'No need to update since we aren't showing these data.
                    End If

                    'Also update the vectors
                    If .DataShowVectors = True Then .CurrentVectors = .dsData.GetResults(.StationList, .DataXParm, .DataYParm, .ThisDate, .NextDate, clsData.enumAggregateFunction.Mean)
                End With
            End If

            'Finally update the display
            Me.RefreshStationsDisplay()

            'Only display the tooltip when animation is not active
            ToolTip.Active = Not AnimationInfo.IsAnimating

        Catch ex As Exception
            ' Stopping the timer first prevents the error message from being raised again on every
            ' following animation tick.
            AnimTimer.Stop()

            ErrorMsg("", ex)
        End Try
    End Sub
#End Region

#Region "Progress meter"
    ''' <summary>
    ''' Packs the format string and its arguments into one object array and hands it to
    ''' SynchContext.Send, which runs the callback synchronously on the context's thread.
    ''' </summary>
    Public Sub WriteProgress(ByVal FormatString As String, ByVal ParamArray Args() As Object)
        Try
            Dim objparms As Object = New Object() {FormatString, Args}
            SynchContext.Send(New SendOrPostCallback(
                              Sub()
                              End Sub), objparms)
        Catch ex As Exception
            ErrorMsg("", ex)
        End Try
    End Sub


    ''' <summary>
    ''' Overload that also receives the current and maximum step; callers in the export loop pass
    ''' the loop index and the feature count minus one.
    ''' </summary>
    Public Sub WriteProgress(ByVal Value As Integer, ByVal MaxValue As Integer, ByVal FormatString As String, ByVal ParamArray Args() As Object)
        Try
            '*************************************************************
            'This function is used to update progress
            '*************************************************************
            Static LastTick As Integer = My.Computer.Clock.TickCount

            Dim objparms As Object = New Object() {FormatString, Args}
            SynchContext.Send(New SendOrPostCallback(
                              Sub()
                              End Sub), objparms)
        Catch ex As Exception
            ErrorMsg("", ex)
        End Try
    End Sub
#End Region

#Region "Functions"
    ''' <summary>
    ''' Zooms to the selected layer, or to the whole map when no layer is selected, then widens the
    ''' view slightly so features are not drawn against the map edge.
    ''' </summary>
    Private Sub ZoomExtents()
        With GISMap
            .SuspendLayout()

            ' With no selected layer, the view is set to the combined extent of all layers.
            If .Layers.SelectedLayer Is Nothing Then
                'If no selected item set view to full extents of map
                .ViewExtents = .Extent
            Else
                'Otherwise set the view to the selected layer extents
                If CType(.Layers.SelectedLayer, DotSpatial.Symbology.IRenderable).Extent.Width > 0.0# And CType(.Layers.SelectedLayer, DotSpatial.Symbology.IRenderable).Extent.Height > 0.0# Then
                    ' Only applied when the layer's extent has both width and height above zero; a
                    ' layer with a single point has zero size and leaves the current view
                    ' unchanged.
                    .ViewExtents = CType(.Layers.SelectedLayer, DotSpatial.Symbology.IRenderable).Extent
                End If
            End If

            'Allow some margins. Otherwise, it will zoom fully in.
            With GISMap.ViewExtents
                ' The margin is 5% of the view width, so for a view 1000 units wide ExpandBy
                ' receives 50.
                .ExpandBy((.MaxX - .MinX) * 0.05)
            End With

            ' Layout was suspended above so the extent changes produce a single redraw here rather
            ' than one per assignment.
            .ResumeLayout(True)
            .Refresh()
        End With
    End Sub

    ''' <summary>
    ''' Exports the current interval's values either by saving the displayed layer as a shape file
    ''' or by writing a dBase table of station keys and values that a GIS package can join to the
    ''' layer.
    ''' </summary>
    Private Sub mnuFileExport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFileExport.Click, tbExport.Click
        Try
            ' Export is allowed only in OutputData and Animate modes, because only those modes
            ' hold per-station results for a time interval.
            If Mode <> enumMode.OutputData And Mode <> enumMode.Animate Then
                WarningMsg("The export feature is only designed for use when displaying thematic output maps.")
                Exit Sub
            End If

            'Ask user if they want to export data
            frmInfoMsg.ShowInfoMsg("Export Data", "This will allow you to export data for the currently thematic map for the currently selected PCode, type of data, aggregation period, and time step to a separate export file which can be used in an external GIS application. The export file can be in either of two formats:\n\n\t\b Shape file: contains all polygon or point shapes and the attribute table will have the current data file values appended. The GIS application can use the data fields to prepare a thematic map (the current thematic mapping scheme cannot be preserved).\n\n\t\b dBase table: contains only the shape keys and data values. The GIS application can 'join' this table to the original shape file so that the data field can be used to display a thematic map.")

            Dim dbf As New DBProviders.clsDBDBase

            Dim dtexport As DataTable
            Dim da As Common.DbDataAdapter
            ' av becomes the default file and column name: a prefix chosen by Statistic (enum
            ' value 0 gives "ALL", 4 gives "AVG"), then the first space-separated word of the
            ' variable, then either "_POR" or the interval start date formatted as yyyyMMdd.
            Dim av As String

            'Set default name
            av = Choose(CInt(Statistic) + 1, "ALL", "NUM", "MIN", "MAX", "AVG") & "_" & cboVariable.Text.Split(" ")(0)
            If [Aggregate] = enumAggregate.POR Then
                av &= "_POR"
            Else
                av &= String.Format("_{0:yyyyMMdd}", AnimationInfo.ThisDate)
            End If
            ' Stays empty if the dialog is cancelled, and that ends the export below.
            Dim FNDefault As String = ""

            'Prompt for name
            Dim sdgSave As New SaveFileDialog

            sdgSave.AddExtension = True
            sdgSave.CheckPathExists = True
            sdgSave.CreatePrompt = False
            sdgSave.Filter = "Shape File (*.shp)|*.shp|dBase Table (*.dbf)|*.dbf"
            sdgSave.FilterIndex = 0
            sdgSave.OverwritePrompt = True
            sdgSave.Title = "Export Data File"
            sdgSave.ValidateNames = True
            ' The starting folder comes from the stored "AddLayer" setting, falling back to a WRDB
            ' folder under My Documents.
            sdgSave.InitialDirectory = GetSetting("WRDBGIS", Me.Name, "AddLayer", Path.Combine(My.Computer.FileSystem.SpecialDirectories.MyDocuments, "WRDB"))
            sdgSave.FileName = String.Format("WRDBGIS_{0}", av)
            If sdgSave.ShowDialog(Me) = DialogResult.OK Then
                FNDefault = sdgSave.FileName
            End If

            sdgSave.Dispose()
            sdgSave = Nothing

            If FNDefault = "" Then Exit Sub

            ' The file type is chosen only by the extension of the chosen name, compared
            ' case-insensitively through ToUpper.
            If Path.GetExtension(FNDefault).ToUpper = ".SHP" Then
                'Exporting to a native shape file
                Dim fnam As String
                Select Case Me.Mode
                    Case enumMode.OutputData
                        fnam = WRDBStationsFileName
                    Case enumMode.Animate
                        fnam = Me.AnimationInfo.DataLayer.DataSet.Filename
                End Select

                'Export the shape file
                Select Case Me.Mode
                    Case enumMode.OutputData
                        ' SaveAs is called with overwrite set to True; the user already confirmed
                        ' any overwrite in the dialog through OverwritePrompt.
                        WRDBStationsLayer.DataSet.SaveAs(FNDefault, True)
                    Case enumMode.Animate
                        Me.AnimationInfo.DataLayer.DataSet.SaveAs(FNDefault, True)
                End Select
            Else
                'Use alternate file type, first create an empty table
                With dbf
                    ' For a dBase export the folder acts as the database and the file name without
                    ' its extension acts as the table name.
                    dbf.DatabaseType = clsDB.enumDBType.dBase
                    dbf.DataSource = Path.GetDirectoryName(FNDefault)
                    Dim FN As String = Path.GetFileNameWithoutExtension(FNDefault)
                    dbf.CreateConnection()
                    Try

                    Dim ColumnNames As New List(Of String)
                    Dim ColumnTypes As New List(Of clsDB.enumColType)

                    ' The table has exactly two columns: the station key and one numeric column
                    ' named from av, passed through GetValidObjectName so it is a legal dBase
                    ' column name.
                    ColumnNames.Add("Station_ID")
                    ColumnTypes.Add(clsDB.enumColType.[Integer])

                    ColumnNames.Add(dbf.GetValidObjectName(av))
                    ColumnTypes.Add(clsDB.enumColType.[Double])

                    'Make sure we don't have any shape files heading our way
                    DeleteShapeFiles(FNDefault)

                    'Delete the temp table if it already exists
                    If dbf.TableExists(FN) = True Then dbf.DropTable(FN)

                    'Create the new table
                    If dbf.CreateTable(FN, ColumnNames.ToArray, ColumnTypes.ToArray) = True Then
                        ' AddTable fills a new DataSet with the empty table and returns the
                        ' adapter that later writes the added rows back to the file.
                        Dim ds As New System.Data.DataSet
                        da = dbf.AddTable(ds, FN)
                        If da IsNot Nothing Then
                            dtexport = ds.Tables(0)

                            'finally add the data
                            Select Case Me.Mode
                                Case enumMode.OutputData
                                    'Make sure we have a place to get the data from
                                    If dtResults IsNot Nothing Then
                                        ' Keeps only result rows whose MinDate lies in the
                                        ' half-open interval from ThisDate to NextDate; invariant
                                        ' culture keeps the #MM/dd/yyyy# literals valid whatever
                                        ' the user's locale is.
                                        dtResults.DefaultView.RowFilter = String.Format(System.Globalization.CultureInfo.InvariantCulture, "MinDate >= #{0:MM/dd/yyyy}# AND MinDate < #{1:MM/dd/yyyy}#", Me.AnimationInfo.ThisDate, Me.AnimationInfo.NextDate)
                                        ' DefaultView.Find searches on the sort key, so sorting by
                                        ' Station_ID is what lets the lookup below match stations.
                                        dtResults.DefaultView.Sort = "Station_ID"

                                        Dim colvar As String = dbf.GetValidObjectName(av)
                                        For i As Integer = 0 To WRDBStationsLayer.DataSet.Features.Count - 1
                                            ' Each feature is matched through its first attribute
                                            ' column; Find returns -1 when that station has no row
                                            ' in the filtered results.
                                            Dim idx As Integer = dtResults.DefaultView.Find(WRDBStationsLayer.DataSet.DataTable.Rows(i).Item(0))
                                            Dim sID As String = ""
                                            Dim res As Single = 0
                                            Dim varn As String = ""

                                            ' Maps the statistic to its result column; any other
                                            ' statistic shows a warning and leaves, and the
                                            ' Finally blocks still dispose the adapter and
                                            ' complete the progress meter.
                                            Select Case Me.Statistic
                                                Case enumStatistic.Num
                                                    varn = "NumResult"
                                                Case enumStatistic.Min
                                                    varn = "MinResult"
                                                Case enumStatistic.Max
                                                    varn = "MaxResult"
                                                Case enumStatistic.Mean
                                                    varn = "AvgResult"
                                                Case Else
                                                    WarningMsg("This statistic type is not supported.")
                                                    Exit Sub
                                            End Select

                                            If idx <> -1 Then
                                                sID = TestNull(dtResults.DefaultView(idx)("Station_ID"), "")
                                                res = CSng(TestNull(dtResults.DefaultView(idx)(varn), 0))
                                            End If

                                            ' A row is written only when the station was found and
                                            ' its result is non-zero, so zero results and
                                            ' unmatched stations are absent from the table.
                                            If sID <> "" And res <> 0 Then
                                                Dim drow As DataRow = dtexport.NewRow
                                                drow.Item("Station_ID") = sID
                                                drow.Item(colvar) = res
                                                dtexport.Rows.Add(drow)
                                            End If

                                            ' Progress goes from 0 to the feature count minus one,
                                            ' one call per feature.
                                            WriteProgress(i, WRDBStationsLayer.DataSet.Features.Count - 1, "Saving data...")
                                        Next
                                    End If
                                ' In Animate mode the key comes from the field named by
                                ' AnimationInfo.DataAttribute, located by GetFieldIndex.
                                Case enumMode.Animate
                                    'Get index to the key field
                                    Dim idx As Integer = GetFieldIndex(Me.AnimationInfo.DataLayer.DataSet.DataTable, Me.AnimationInfo.DataAttribute)
                                    Dim colvar As String = String.Format("{0}", dbf.GetValidObjectName(av))
                                    For i As Integer = 0 To Me.AnimationInfo.DataLayer.DataSet.Features.Count - 1
                                        Dim sID As String = Me.AnimationInfo.DataLayer.DataSet.DataTable.Rows(i).Item(idx)

                                        Dim drow As DataRow = dtexport.NewRow
                                        drow.Item("Station_ID") = sID
                                        ' Looks up the result for this key in
                                        ' AnimationInfo.CurrentResults, the values computed for
                                        ' the current interval by ResetTrackbar.
                                        Dim res As Double = Me.AnimationInfo.CurrentResults(sID)
                                        ' Negative results are not written, which includes -1, the
                                        ' value that RefreshPolygons places in its "Out of range"
                                        ' category.
                                        If res >= 0 Then
                                            drow.Item(colvar) = res
                                            dtexport.Rows.Add(drow)
                                        End If
                                        WriteProgress(i, Me.AnimationInfo.DataLayer.DataSet.Features.Count - 1, "Saving data...")
                                    Next
                                Case enumMode.DisplayStations
                                Case enumMode.SelectStations

                            End Select

                            ' Reuses the progress text while the adapter writes the rows.
                            WriteProgress("Saving data...")

                            'Update the datasource, then close the connections
                            da.Update(ds, FN)

                            ' Released only after Update has written the added rows; the adapter is
                            ' released in Finally.
                            ds.Dispose()
                        End If
                    End If
                    Finally
                        ' The adapter and the dBase connection object are disposed here even when
                        ' a statistic warning or an exception ends the export early.
                        If da IsNot Nothing Then da.Dispose()
                        .Dispose()
                    End Try
                End With
            End If
        Catch ex As Exception
            ErrorMsg("", ex)
        Finally
            ' Runs on every exit path, including a cancelled dialog, so the progress display is
            ' always closed.
            ProgressComplete()
        End Try
    End Sub

    ''' <summary>
    ''' Builds a new PolygonScheme from AnimationInfo and assigns it to the data layer, or, when no
    ''' variable is shown, turns the layer into a plain half-transparent fill.
    ''' </summary>
    Friend Sub RefreshPolygons()
        Dim ps As PolygonScheme
        Dim pc As IPolygonCategory

        Try
            With Me.AnimationInfo
                ps = New PolygonScheme

                ' Change events are suspended while categories are added, so the scheme is not
                ' rebuilt once for each AddCategory.
                ps.Categories.Clear()
                ps.SuspendChangeEvent()
                ps.SuspendEvents()

                ' With a custom scheme, thresholds 1, 5 and 10 give four categories: below or
                ' equal to 1 in Colors(0), then 1 to 5, 5 to 10, and greater than or equal to 10,
                ' each later band in the colour stored with its lower threshold.
                If .OverrideScheme Then
                    For i As Integer = 0 To .CustomScheme.Count - 1
                        With .CustomScheme(i)
                            Dim col As Color = CType(.Item2, System.Drawing.Color)

                            ' Only the first threshold adds the extra lower band, so values below
                            ' it still have a category.
                            If i = 0 Then
                                pc = New PolygonCategory(Me.AnimationInfo.Colors(0), Me.AnimationInfo.Colors(0), 0.0#)
                                pc.FilterExpression = String.Format("[{0}]<={1:0.000}", "RESULT", .Item1)
                                pc.LegendText = String.Format("<{0:0.000}", .Item1)

                                ps.AddCategory(pc)
                            End If

                            pc = New PolygonCategory(col, col, 0.0#)
                            ' The last threshold has no upper neighbour, so its band is left
                            ' open-ended.
                            If i = Me.AnimationInfo.CustomScheme.Count - 1 Then
                                pc.FilterExpression = String.Format("[{0}]>={1:0.000}", "RESULT", .Item1)
                                pc.LegendText = String.Format(">{0:0.000}", .Item1)
                            Else
                                pc.FilterExpression = String.Format("[{0}]>={1:0.000} and [{0}]<={2:0.000}", "RESULT", .Item1, Me.AnimationInfo.CustomScheme(i + 1).Item1)
                                pc.LegendText = String.Format("{0:0.000} - {1:0.000}", .Item1, Me.AnimationInfo.CustomScheme(i + 1).Item1)
                            End If
                            ps.AddCategory(pc)
                        End With
                    Next
                Else
                    Static MakeTransparent As Boolean = False

                    ' With no variable selected there is nothing to classify: the legend is hidden
                    ' and every category after the first is removed.
                    If cboVariable.Text = "None" Then
                        picLegend.Visible = False
                        If Not .DataLayer Is Nothing Then
                            If Not DirectCast(.DataLayer, DotSpatial.Symbology.PolygonLayer).Symbology Is Nothing Then
                                DirectCast(.DataLayer, DotSpatial.Symbology.PolygonLayer).Symbology.Categories.RemoveRange(1, _
                                                    DirectCast(.DataLayer, DotSpatial.Symbology.PolygonLayer).Symbology.Categories.Count - 1)

                                'Set the first category to transparent
                                Dim psym As PolygonSymbolizer = DirectCast(.DataLayer, DotSpatial.Symbology.PolygonLayer).Symbolizer
                                ' An existing single SimplePattern is reused so the fill is
                                ' changed in place; otherwise the new pattern replaces all
                                ' existing patterns.
                                Dim pat As SimplePattern = New SimplePattern()

                                If psym.Patterns.Count = 1 Then
                                    If TypeOf (psym.Patterns(0)) Is SimplePattern Then
                                        pat = CType(psym.Patterns(0), SimplePattern)
                                    End If
                                End If

                                ' Half opacity lets the layers beneath show through the blue fill.
                                pat.FillColor = Color.Blue
                                pat.Opacity = 0.5

                                Dim slist As IList(Of IStroke)
                                If psym.OutlineSymbolizer IsNot Nothing Then
                                    slist = psym.OutlineSymbolizer.Strokes
                                Else
                                    slist = Nothing
                                End If
                                Dim liner As IList(Of IStroke) = slist
                                Dim lcol As New SimpleStroke(1.0, Color.DarkGray)
                                lcol.DashStyle = Drawing2D.DashStyle.Solid

                                liner.Clear()
                                liner.Add(lcol)

                                psym.Patterns.Clear()
                                psym.Patterns.Add(pat)

                                ' The remaining first category gets no filter so it matches every
                                ' polygon, and its legend entry is hidden.
                                pc = DirectCast(.DataLayer, DotSpatial.Symbology.PolygonLayer).Symbology.Categories(0)
                                pc.FilterExpression = Nothing
                                pc.LegendText = ""
                                pc.LegendItemVisible = False
                            End If
                        End If

                        ' Invalidating the vertices makes the layer redraw with the changed
                        ' symbolizer.
                        If Not .DataLayer Is Nothing Then
                            If Not CType(.DataLayer, FeatureLayer).DataSet Is Nothing Then
                                DirectCast(.DataLayer, DotSpatial.Symbology.FeatureLayer).DataSet.InvalidateVertices()
                            End If
                        End If

                        MakeTransparent = True
                        Exit Sub
                    Else
                        MakeTransparent = False
                    End If
                    ' Automatic banding: with mn 0, mx 100 and 5 categories, scl is 20 and the
                    ' bands are 0 to 20, 20 to 40, and so on up to 80 to 100, with colours spread
                    ' across the gradient from 0 to 1.
                    Dim n As Integer = .NumCategories
                    Dim mn, mx, ind As Double
                    Dim tmp As Color

                    mn = .MinValue
                    mx = .MaxValue

                    'Check for user limits
                    If .MinThresholdValue <> Integer.MinValue Then
                        ' MinThresholdValue equal to Integer.MinValue, or MaxThresholdValue equal
                        ' to Integer.MaxValue, means no user limit was set and the data limit is
                        ' kept.
                        mn = .MinThresholdValue
                    End If

                    If .MaxThresholdValue <> Integer.MaxValue Then
                        mx = .MaxThresholdValue
                    End If

                    'Loop through all categories
                    For i As Int16 = 0 To n - 1
                        'Get the colors from the gradient
                        tmp = GradientColor(i * 1.0 / (n - 1))

                        ' A minimum still equal to Double.MaxValue means no data value was found,
                        ' so the procedure returns before any categories or scheme are applied.
                        If mn = Double.MaxValue Then Exit Sub

                        'Determine the scaling value
                        Dim scl As Double = (mx - mn) / n

                        ' Log scaling divides the decade span instead; with mn 1, mx 1000 and 3
                        ' bands, scl is 1 and the bands are 1 to 10, 10 to 100 and 100 to 1000,
                        ' with non-positive limits replaced by 0.001 and 0.01 so Log10 is defined.
                        If Me.AnimationInfo.ScalingOption = enumScalingOption.DataLog Then
                            scl = (Math.Log10(IIf(mx <= 0, 0.01, mx)) - Math.Log10(IIf(mn <= 0, 0.001, mn))) / n
                        End If

                        'Scale up if we need to
                        If Double.IsNaN(scl) Or Double.IsInfinity(scl) Then scl = 100
                        ' Counts are whole numbers, so the step is rounded up: a span of 10 split
                        ' into 4 bands gives steps of 3, with bands 0 to 3, 3 to 6, 6 to 9 and 9
                        ' to 12.
                        If Statistic() = enumStatistic.Num Then scl = Math.Ceiling(scl)

                        'Calculate the value
                        ind = mn + i * scl
                        ' The upper bound is exclusive in the filter below, so adjoining linear
                        ' bands do not both match a value on their boundary.
                        Dim upr As Double = ind + scl

                        ' For log scaling both bounds are recomputed as powers of ten from the log
                        ' of the minimum, replacing the linear values above.
                        If Me.AnimationInfo.ScalingOption = enumScalingOption.DataLog Then
                            ind = 10 ^ (Math.Log10(IIf(mn <= 0, 0.001, mn)) + (i * scl))
                            upr = 10 ^ (Math.Log10(IIf(mn <= 0, 0.001, mn)) + ((i + 1) * scl))
                        End If

                        'Create a new category
                        pc = New PolygonCategory(tmp, Color.Gray, 0.0#)

                        ' This filter uses the field name "Result", while the custom scheme above
                        ' uses "RESULT".
                        pc.FilterExpression = String.Format("[{0}]>={1:0.000} and [{0}]<{2:0.000}", "Result", ind, upr)
                        pc.LegendText = String.Format(IIf(Me.Statistic = enumStatistic.Num, "{0:0}-{1:0}", "{0:0.00}-{1:0.00}"), ind, upr)
                        ps.AddCategory(pc)

                        ' After the last band, one catch-all category in Colors(0) covers values
                        ' outside mn to mx, nulls, and -1.
                        If i = n - 1 Then
                            'Add a new category
                            pc = New PolygonCategory(.Colors(0), Color.Gray, 0.0#)

                            'Set the expressions
                            pc.FilterExpression = String.Format("[{0}]<{1:0.000} or [{0}]>{2:0.000} or [{0}] IS NULL or [{0}] = -1", "Result", mn, mx)
                            pc.LegendText = "Out of range"

                            'Finally add it
                            ps.AddCategory(pc)
                        End If
                    Next

                End If

                ' Events resume only after every category is in place.
                ps.ResumeChangeEvent()
                ps.ResumeEvents()

                If Not .DataLayer Is Nothing Then
                    ' The scheme takes effect once assigned to the layer; AssignFastDrawnStates
                    ' then updates the features' drawing states before the map refresh.
                    DirectCast(.DataLayer, DotSpatial.Symbology.PolygonLayer).Symbology = ps
                    Dim fset As IFeatureSet = DirectCast(.DataLayer, DotSpatial.Symbology.FeatureLayer).DataSet
                    DirectCast(.DataLayer, DotSpatial.Symbology.FeatureLayer).AssignFastDrawnStates()
                End If

                ' A full map refresh runs even when there is no data layer, so the view always
                ' reflects the current state.
                GISMap.Refresh()

            End With
        Catch ex As Exception
            ErrorMsg("", ex)
        End Try
    End Sub
#End Region

End Class
