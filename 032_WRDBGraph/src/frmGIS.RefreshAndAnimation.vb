' Redraws the map for the current mode: stations colored by display code, animated station points
' sized by a summarized value for the current time step, or polygons filled with a gradient from a
' per-station summary. The animation toolbar buttons and speed menu drive a trackbar and a timer,
' and each trackbar change clears IsCancelled and runs ResetTrackbar, which sets the time step and
' then calls RefreshDisplay. State is shared across these methods through AnimationInfo (step
' dates, min/max ranges, data layer), the result tables dtResults and dtPolygon, IsCancelled,
' SuspendMapUpdate and AnimTimer. SummarizePolygonData drops the old polygon table and checks the
' required columns before ResetAnimation runs. Two WriteProgress overloads show a marquee status
' and a throttled block progress bar.
Imports WRDB.Data
Imports WRDB.Geography
Imports MapWinGIS
Imports System.Drawing
Imports WRDB.Common


Partial Public Class frmGIS
    Inherits System.Windows.Forms.Form

    'Properties

#Region " Refresh "

    ''' <summary>
    ''' Updates the entire display.
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub RefreshDisplay()
        ' Records whether the station layer was hidden here, so the Finally block shows it again
        ' even after an early Return or an exception.
        Dim hidLayer As Boolean = False
        Try
            ' Returns before touching the map while paused or while updates are suspended; the
            ' Finally block still runs.
            If IsCancelled Or SuspendMapUpdate Then Return

            'Set up the layer
            If Not WRDBShapefile Is Nothing Then
                ' Outside point animation the layer is reset and hidden while every shape is
                ' updated, then shown again in Finally; point animation leaves it visible.
                If Mode <> enumMode.Animate Then
                    ' Nothing is redrawn when the user has hidden the layer, or when the parameter
                    ' combo is shown but no parameter is chosen.
                    If Not GISMap.LayerVisible(WRDBLayerHandle) Or (cboPCode.Visible And cboPCode.Text = "") Then Return
                    ActiveLayer = clsLayer.Reset(GISMap, WRDBLayerName)	'Clear previous selection, set up labeling AFTER we set the ActiveLayer property.
                    GISMap.ShapeLayerPointColor(WRDBLayerHandle) = MapColor(GISMap.ShapeLayerPointColor(WRDBLayerHandle))
                    GISMap.LayerVisible(WRDBLayerHandle) = False
                    hidLayer = True
                End If
                'Labels
                With GISMap
                    .ClearLabels(WRDBLayerHandle)
                    .LayerFont(WRDBLayerHandle, "Arial", 8)
                    .LayerLabelsScale(WRDBLayerHandle) = False
                    .LayerLabelsShadow(WRDBLayerHandle) = False
                    ' Evaluates to -4 (16 * -1 / 4).
                    .LayerLabelsOffset(WRDBLayerHandle) = 16 * -1 / 4
                    .UseLabelCollision(WRDBLayerHandle) = True
                End With
            End If

            'Set up the animation layer.
            If Not AnimationInfo.dsData Is Nothing Then
                With GISMap
                    .ClearLabels(AnimationInfo.DataHandle)
                    .LayerFont(AnimationInfo.DataHandle, "Arial", 8)
                    .LayerLabelsScale(AnimationInfo.DataHandle) = False
                    .LayerLabelsShadow(AnimationInfo.DataHandle) = False
                    .LayerLabelsOffset(AnimationInfo.DataHandle) = 16 * -1 / 4
                    .UseLabelCollision(AnimationInfo.DataHandle) = True
                End With
            End If

            'Update
            Select Case Mode
                Case enumMode.Animate
                    With GISMap
                        .ClearLabels(WRDBLayerHandle)
                        .LayerFont(WRDBLayerHandle, "Arial", 8)
                        .LayerLabelsScale(WRDBLayerHandle) = False
                        .LayerLabelsShadow(WRDBLayerHandle) = False
                        If Not dtResults Is Nothing Then
                            ' Keeps rows whose MinDate falls in the half-open range ThisDate up to
                            ' but not including NextDate, so a row on the boundary belongs to the
                            ' next step. Invariant culture gives the date format that DataView
                            ' filter #...# literals expect, whatever the user's locale.
                            dtResults.DefaultView.RowFilter = String.Format(System.Globalization.CultureInfo.InvariantCulture, "MinDate>=#{0}# AND MinDate<#{1}#", AnimationInfo.ThisDate, AnimationInfo.NextDate)
                            ' DataView.Find searches on the sort key, so the sort by Station_ID
                            ' must be set before the Find calls below.
                            dtResults.DefaultView.Sort = "Station_ID"
                            For z As Integer = 0 To WRDBShapefile.NumShapes - 1
                                ' The shape's first attribute column is used as the station ID;
                                ' Find returns -1 when that station has no row in this time step.
                                Dim rowIndex As Integer = dtResults.DefaultView.Find(WRDBShapefile.CellValue(0, z))
                                Dim currValue As Single = 0
                                ' The column is named after the display mode enum, so the selected
                                ' summary is read directly; a null value becomes 0.
                                If rowIndex <> -1 Then currValue = TestNull(dtResults.DefaultView(rowIndex)(DisplayMode().ToString()), 0)
                                ' A zero value counts as no data and the shape is hidden.
                                If currValue <> 0 Then
                                    Dim pointSize As Single
                                    If DisplayMode() = enumDisplay.NumResult Then
                                        ' Scales linearly to a point size from 4 to about 16. For
                                        ' example, MinNum 0, MaxNum 10 and a count of 5 give 5 /
                                        ' 10.0001 * 12 + 4 ≈ 10. The 0.0001 keeps the divisor
                                        ' non-zero when min equals max, and every size is then 4.
                                        pointSize = (currValue - AnimationInfo.MinNum) / (AnimationInfo.MaxNum - AnimationInfo.MinNum + 0.0001) * 12 + 4
                                    Else
                                        pointSize = (currValue - AnimationInfo.MinValue) / (AnimationInfo.MaxValue - AnimationInfo.MinValue + 0.0001) * 12 + 4
                                    End If
                                    .ShapePointSize(WRDBLayerHandle, z) = pointSize
                                    .ShapeVisible(WRDBLayerHandle, z) = True
                                Else
                                    .ShapeVisible(WRDBLayerHandle, z) = False
                                End If
                                ' Labels and progress are drawn only when the timer is not running
                                ' (manual stepping), so each timer tick only resizes or hides
                                ' shapes.
                                If Not AnimTimer.Enabled Then
                                    'Labels
                                    If mnuViewLabels.Checked And currValue <> 0 Then
                                        Dim mapX As Single, mapY As Single
                                        With WRDBShapefile.QuickExtents(z)
                                            ' Labels sit at the center of the shape's bounding
                                            ' box.
                                            mapX = ((.xMin + .xMax) / 2)
                                            mapY = ((.yMin + .yMax) / 2)
                                        End With
                                        ' Counts are shown as whole numbers and other summaries
                                        ' with three decimals.
                                        .AddLabel(WRDBLayerHandle, currValue.ToString(IIf(DisplayMode() = enumDisplay.NumResult, "0", "N3")), ColorToUInt(Color.Black), mapX, mapY, tkHJustification.hjCenter)
                                    End If
                                    WriteProgress(z, WRDBShapefile.NumShapes - 1, "Updating display...")
                                End If
                            Next
                            ProgressComplete()
                            StatusLabel.Text = AnimationInfo.ThisDate.ToString(MyDateTimeFormat())
                        End If
                    End With
                ' In the non-animated modes each station is shown or hidden by its display code,
                ' found in the third attribute column.
                Case enumMode.Stations, enumMode.Data, enumMode.Generalized
                    With GISMap
                        .ShapeLayerPointSize(WRDBLayerHandle) = .ShapeLayerPointSize(WRDBLayerHandle)
                        .ShapeLayerPointColor(WRDBLayerHandle) = MapColor(Color.Red)

                        For z As Integer = 0 To WRDBShapefile.NumShapes - 1
                            Dim DispCode As String = TestNull(WRDBShapefile.CellValue(2, z), "")
                            Dim DispColor As Color = Color.Black
                            ' A shape is shown when its code matches the selected display entry,
                            ' or when the first entry is selected, which shows every shape.
                            If (DispCode = cboDisplay.Text OrElse cboDisplay.SelectedIndex = 0) Then
                                If DispCode <> "" Then
                                    ' Picks the color by the code's position in the combo, one
                                    ' less than its item index. For example, a code at item 3 uses
                                    ' DefaultLayerColor(2). A code not in the list stays black.
                                    Dim tmpInt As Integer = cboDisplay.Items.IndexOf(DispCode)
                                    If tmpInt <> -1 Then DispColor = DefaultLayerColor(tmpInt - 1)
                                End If
                                .ShapePointColor(WRDBLayerHandle, z) = MapColor(DispColor)
                                .ShapeVisible(WRDBLayerHandle, z) = True

                                'Labels
                                If mnuViewLabels.Checked Then
                                    Dim mapX As Single, mapY As Single
                                    With WRDBShapefile.QuickExtents(z)
                                        mapX = ((.xMin + .xMax) / 2)
                                        mapY = ((.yMin + .yMax) / 2)
                                    End With
                                    ' Station labels show the first attribute column.
                                    Dim tmpStr As String = TestNull(WRDBShapefile.CellValue(0, z), "")
                                    .AddLabel(WRDBLayerHandle, tmpStr, ColorToUInt(Color.Black), mapX, mapY, tkHJustification.hjCenter)
                                End If
                            Else
                                .ShapeVisible(WRDBLayerHandle, z) = False
                            End If
                            ' Calls arrive on every shape, but the indexed WriteProgress redraws
                            ' at most once per 500 ms.
                            WriteProgress(z, WRDBShapefile.NumShapes - 1, "Updating display...")
                        Next
                    End With
                Case enumMode.AnimatePolygons
                    ' Reloads dtPolygon for the step only when a step date is set. The end is
                    ' NextDate minus one second, so the range stops before the next step starts.
                    ' With no date set, the previous table is reused.
                    If AnimationInfo.ThisDate <> Date.MinValue Then dtPolygon = AnimationInfo.dsData.GetDataTable(AnimationInfo.dsData.StationIDs().ToArray(), cboPCode.Text, AnimationInfo.ThisDate, AnimationInfo.NextDate.AddSeconds(-1))
                    ' With no data there is nothing to shade; Finally still restores the hidden
                    ' layer.
                    If dtPolygon Is Nothing Then Return
                    Dim dataShapefile As Shapefile = Nothing
                    Dim fieldIndex As Integer = -1
                    Dim dataLayerHandle As Integer = -1
                    ' Polygon shading needs a data layer. The chosen field in that layer holds the
                    ' station ID that is matched against Station_ID in dtPolygon.
                    If Not String.IsNullOrEmpty(AnimationInfo.DataLayer) Then
                        dataShapefile = GetShapeFile(GISMap, AnimationInfo.DataLayer)
                        fieldIndex = GetFieldIndex(dataShapefile, AnimationInfo.DataField)
                        dataLayerHandle = GetLayerHandle(GISMap, AnimationInfo.DataLayer)
                        For y As Integer = 0 To dataShapefile.NumShapes - 1
                            Dim stationID As String = dataShapefile.CellValue(fieldIndex, y)
                            Dim currValue As Double = GetCurrentValue(stationID)
                            ' GetCurrentValue returns -1 for no rows or an error, so any negative
                            ' value hides the polygon.
                            If currValue >= 0 Then
                                ' Passes a 0-to-1 fraction to GradientColor. For example, MinValue
                                ' 2, MaxValue 12 and a value of 7 give 5 / 10.0001 ≈ 0.5.
                                GISMap.ShapeFillColor(dataLayerHandle, y) = ColorToUInt(GradientColor((currValue - AnimationInfo.MinValue) / (AnimationInfo.MaxValue - AnimationInfo.MinValue + 0.0001)))
                                GISMap.ShapeVisible(dataLayerHandle, y) = True
                            Else
                                GISMap.ShapeVisible(dataLayerHandle, y) = False
                            End If
                            ' Pause sets IsCancelled, which ends the polygon loop early.
                            If IsCancelled Then Exit For
                            If Not AnimTimer.Enabled Then
                                'Labels
                                If mnuViewLabels.Checked And currValue >= 0 Then
                                    Dim mapX As Single, mapY As Single
                                    With dataShapefile.QuickExtents(y)
                                        mapX = ((.xMin + .xMax) / 2)
                                        mapY = ((.yMin + .yMax) / 2)
                                    End With
                                    ' Polygon labels are added on AnimationInfo.DataHandle, not on
                                    ' dataLayerHandle.
                                    GISMap.AddLabel(AnimationInfo.DataHandle, currValue.ToString("N3"), ColorToUInt(Color.Black), mapX, mapY, tkHJustification.hjCenter)
                                End If
                            End If
                        Next
                        ProgressComplete()
                        StatusLabel.Text = AnimationInfo.ThisDate.ToString(MyDateTimeFormat())
                    End If
            End Select

            'Pass it on to the legend
            picLegend.Refresh()

        Catch ex As Exception
            ' Errors are reported and not rethrown, so a timer-driven refresh keeps the form
            ' alive.
            ErrorMsg("", ex)
        Finally
            'Refresh Main Form
            If Not tbAnim.Visible Then ProgressComplete()
            ' Shows the layer again that was hidden for the batch update above.
            If hidLayer Then GISMap.LayerVisible(WRDBLayerHandle) = True
        End Try
    End Sub

    ''' <summary>
    ''' Helper function for <see cref="RefreshDisplay()"/>. Gets the summarized value for the station 
    ''' over the current time period.
    ''' </summary>
    ''' <param name="StationID"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function GetCurrentValue(ByVal StationID As String) As Double
        ' Summarizes over the current animation step's bounds.
        Return GetCurrentValue(StationID, AnimationInfo.ThisDate, AnimationInfo.NextDate)
    End Function

    ''' <summary>
    ''' Computes the display mode's summary of the Result column in dtPolygon for a single station.
    ''' </summary>
    Private Function GetCurrentValue(ByVal StationID As String, ByVal MinDate As Date, ByVal MaxDate As Date) As Double
        Try
            ' Apostrophes are doubled so an ID such as O'Hare still forms a valid filter; a
            ' Nothing ID becomes an empty string.
            Dim tmpFilter As String = String.Format("Station_ID='{0}'", If(StationID, "").Replace("'", "''"))
            ' -1 stays the result for a display mode not listed below. Count gives 0 when no rows
            ' match, while Min, Max and Avg give DBNull, which TestNull turns into -1.
            Dim currValue As Double = -1
            Select Case DisplayMode()
                Case enumDisplay.NumResult : currValue = TestNull(dtPolygon.Compute("Count(Result)", tmpFilter), -1)
                Case enumDisplay.Minimum : currValue = TestNull(dtPolygon.Compute("Min(Result)", tmpFilter), -1)
                Case enumDisplay.Maximum : currValue = TestNull(dtPolygon.Compute("Max(Result)", tmpFilter), -1)
                Case enumDisplay.Average : currValue = TestNull(dtPolygon.Compute("Avg(Result)", tmpFilter), -1)
            End Select
            Return currValue
        Catch ex As Exception
            ErrorMsg("", ex)
            Return -1
        End Try
    End Function

#End Region

#Region "Layer list"

    ''' <summary>
    ''' Refreshes the layer list with the actual layers currently in the map object.
    ''' </summary>
    ''' <remarks></remarks>
    Friend Sub RefreshLayerList()
        Try
            With lstLayers
                ' Remembers the selected layer name so the selection survives the rebuild.
                Dim tmpStr As String = .Text
                .Items.Clear()
                For n As Integer = 0 To GISMap.NumLayers - 1
                    ' Walks layer positions from last to first, so the list shows them in reverse
                    ' position order.
                    Dim lyrhandle As Integer = GISMap.LayerHandle(GISMap.NumLayers - 1 - n)
                    .Items.Add(GISMap.LayerName(lyrhandle))
                    ' The check box reflects whether the layer's labels are visible, not whether
                    ' the layer is.
                    .SetItemChecked(.Items.Count - 1, GISMap.LayerLabelsVisible(lyrhandle))
                Next
                ' If the remembered name is gone, the next line falls back to the first item.
                .Text = tmpStr
                If .SelectedIndex = -1 And .Items.Count > 0 Then .SelectedIndex = 0
            End With
        Catch ex As Exception
            ErrorMsg("", ex)
        End Try
    End Sub

#End Region

#Region " Title Bar "

    ''' <summary>
    ''' Resets the titlebar.
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub ResetTitleBar()
        ' With no GIS file loaded, the title shows only the application name.
        If GISFileName = "" Then
            Me.Text = "WRDB GIS 5.0"
        Else
            Me.Text = IO.Path.GetFileName(GISFileName) & " - WRDB GIS 5.0"
        End If
    End Sub

#End Region

#Region "Color and Display Code Summary"

    ''' <summary>
    ''' Summarizes color and auto display code data, i.e. when the setup dialog is closed.
    ''' </summary>
    ''' <remarks>Filters the data passed to the summarization.</remarks>
    Friend Sub SummarizePolygonData()
        Try
            ' Nothing can be summarized without a loaded dataset.
            If IsCancelled Or AnimationInfo.dsData Is Nothing Then Return	'Paramount
            ' The old table is cleared and disposed before the forced collection below so its
            ' memory can be reclaimed.
            If Not dtPolygon Is Nothing Then dtPolygon.Clear() : dtPolygon.Dispose() : dtPolygon = Nothing	'Reversed - paramount
            GC.Collect()	'Forces a garbage collection to release memory.

            With AnimationInfo.dsData
                WriteProgress("Summarizing data...")
                ' Removing before adding keeps repeated calls from attaching the Progress handler
                ' more than once.
                RemoveHandler AnimationInfo.dsData.Progress, AddressOf Progress
                AddHandler AnimationInfo.dsData.Progress, AddressOf Progress

                ' Rewinds the dataset so its field names and data are read from the start.
                .Rewind()

                'Summarize in two steps... First, check to make sure the date/time and pcode columns are in the file.
                Dim iPNDX As Integer = -1
                Dim iPCD As Integer = -1
                ' Column names are matched without regard to case; if several match, the last one
                ' wins.
                For i As Integer = 0 To .FieldNames.Count - 1
                    If .FieldNames(i).Equals("DATE_TIME", StringComparison.OrdinalIgnoreCase) Then iPNDX = i
                    If .FieldNames(i).Equals(cboPCode.Text, StringComparison.OrdinalIgnoreCase) Then iPCD = i
                Next

                'Second, Summarize if we need to!
                If iPNDX = -1 Or iPCD = -1 Then
                    ' A missing column ends the summary with a warning; the Finally block still
                    ' re-enables the menu and toolbar.
                    WarningMsg("The data file is missing the column: Date_Time, " & cboPCode.Text)
                Else
                    ' Menu and toolbar are disabled while ResetAnimation runs and are re-enabled
                    ' in Finally, even on error.
                    MenuMain.Enabled = False
                    tbMain.Enabled = False
                    Dim UnitList As New List(Of String)
                    ResetAnimation()
                End If
            End With
        Catch ex As Exception
            ErrorMsg("", ex)
        Finally
            ProgressComplete()
            MenuMain.Enabled = True
            tbMain.Enabled = True
        End Try
    End Sub

#End Region

#Region "Animation"

    ''' <summary>
    ''' Each navigation button first pauses and then moves the trackbar. The move raises
    ''' ValueChanged, which redraws through ResetTrackbar and RefreshDisplay.
    ''' </summary>
    Private Sub tbAnim_ItemClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles tbAnim.ItemClicked
        Try
            With trkAnim
                If e.ClickedItem Is tbAnimBeg Then
                    tbAnimPause.PerformClick()
                    .Value = .Minimum
                ElseIf e.ClickedItem Is tbAnimEnd Then
                    tbAnimPause.PerformClick()
                    .Value = .Maximum
                ElseIf e.ClickedItem Is tbAnimNext Then
                    tbAnimPause.PerformClick()
                    ' Stepping wraps around. For example, with Minimum 0, Maximum 10 and
                    ' SmallChange 1, Next at 10 goes to 0, and Previous at 0 goes to 10.
                    If .Value + .SmallChange > .Maximum Then
                        .Value = .Minimum
                    Else
                        .Value += .SmallChange
                    End If
                ElseIf e.ClickedItem Is tbAnimPrev Then
                    tbAnimPause.PerformClick()
                    If .Value - .SmallChange < .Minimum Then
                        .Value = .Maximum
                    Else
                        .Value -= .SmallChange
                    End If
                ElseIf e.ClickedItem Is tbAnimPause Then
                    ' Pause stops the timer and sets IsCancelled, which RefreshDisplay and the
                    ' polygon loop check.
                    AnimTimer.Enabled = False
                    IsCancelled = True
                    tbAnimPlay.Checked = False
                    mnuViewAnimate.Checked = False
                ElseIf e.ClickedItem Is tbAnimPlay Then
                    ' The timer runs only when Checked read here was false, and IsCancelled and
                    ' the menu item are kept the opposite of the timer state.
                    AnimTimer.Enabled = Not tbAnimPlay.Checked
                    IsCancelled = Not AnimTimer.Enabled
                    mnuViewAnimate.Checked = Not tbAnimPlay.Checked
                ElseIf e.ClickedItem Is tbAnimClose Then
                    tbAnimPause.PerformClick()
                    tbAnim.Visible = False
                End If
            End With
            ' Tooltips are switched off while playback runs.
            ToolTip.Active = Not AnimTimer.Enabled
        Catch ex As Exception
            ErrorMsg("", ex)
        End Try
    End Sub

    Private Sub tbAnim_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles tbAnim.Paint
        With trkAnim
            ' Places the trackbar over the toolbar, sized from the first button's width and
            ' leaving about nine button widths of room for the buttons.
            .Left = tbAnim.Left + tbAnimBeg.Width * 0.2
            .Top = tbAnim.Top + tbAnim.Height * 0.1
            .Height = tbAnim.Height * 0.8
            .Width = tbAnim.Width - (tbAnimBeg.Width * 9)
            .BringToFront()
        End With
    End Sub

    Private Sub tbAnim_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbAnim.VisibleChanged
        ' The trackbar is a separate control, so it must follow the toolbar's visibility by hand.
        trkAnim.Visible = tbAnim.Visible
    End Sub

    Private Sub tbAnimSpeed_DropDownItemClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles tbAnimSpeed.DropDownItemClicked, mnuViewAnimateSpeed.DropDownItemClicked
        ' The menu and the toolbar dropdown share this handler, so the index is taken from
        ' whichever one raised it.
        Dim idx As Integer = sender.DropDownItems.IndexOf(e.ClickedItem)
        AnimationInfo.Speed = idx + 1
        ' Higher entries run faster. For example, index 0 gives 1 + 4 * 100 = 401 ms and index 4
        ' gives 1 ms, while Speed becomes 1 through 5.
        AnimTimer.Interval = 1 + ((4 - (idx)) * 100)
        ' Keeps the checkmarks of both speed lists on the same entry.
        CheckDropDownItem(mnuViewAnimateSpeed, idx)
        CheckDropDownItem(tbAnimSpeed, idx)
    End Sub

    Private Sub trkAnim_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles trkAnim.MouseDown
        ' Grabbing the trackbar stops playback so the timer does not move the value during a drag.
        AnimTimer.Enabled = False
    End Sub

    Private Sub trkAnim_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles trkAnim.ValueChanged
        ' Clears the cancel flag so RefreshDisplay draws the new position.
        IsCancelled = False
        ResetTrackbar()
    End Sub

    Private Sub ResetTrackbar()
        Try
            If SuspendMapUpdate Or (Not ModeSettings.AllowAnimation) Then Return
            ' Runs before RefreshDisplay, which reads AnimationInfo's ThisDate and NextDate.
            SetAnimationTimeStep()
            RefreshDisplay()
            ToolTip.Active = Not AnimTimer.Enabled
        Catch ex As Exception
            ' On failure the timer is stopped so the same error is not raised again on each tick.
            AnimTimer.Stop()
            ErrorMsg("", ex)
        End Try
    End Sub

#End Region

#Region "Toolstrip progessbar: no index"

    ''' <summary>
    ''' Marquee progress for work with no known length. DoEvents keeps the UI painting and lets
    ''' clicks such as Pause through, which can re-enter other handlers.
    ''' </summary>
    Public Sub WriteProgress(ByVal FormatString As String, ByVal ParamArray Args() As Object)
        Try
            ProgressBar.Visible = True
            ProgressBar.Style = ProgressBarStyle.Marquee
            StatusLabel.Text = String.Format(FormatString, Args)
            StatusStripGIS.Refresh()
            Application.UseWaitCursor = True
            Application.DoEvents()
        Catch ex As Exception
            ErrorMsg("", ex)
        End Try
    End Sub

#End Region

#Region " Toolstrip progressbar: has index "

    Public Sub WriteProgress(ByVal Value As Integer, ByVal MaxValue As Integer, ByVal FormatString As String, ByVal ParamArray Args() As Object)
        Try
            ' The static timestamp is shared by every call of this overload and starts at the
            ' first call. That first call sees a difference of 0 and returns, so the bar first
            ' updates only once 500 ms have passed.
            Static t As Integer = My.Computer.Clock.TickCount	' To prevent overburdening the update process.
            If (My.Computer.Clock.TickCount - t) < 500 Then Return

            With ProgressBar
                .Style = ProgressBarStyle.Blocks
                .Maximum = MaxValue
                .Value = Value
                .Visible = True
            End With
            StatusLabel.Text = String.Format(FormatString, Args)
            StatusStripGIS.Refresh()
            Application.UseWaitCursor = True
            Application.DoEvents()
            ' The timestamp is reset only after a drawn update, so at most one update is shown per
            ' 500 ms.
            t = My.Computer.Clock.TickCount
        Catch ex As Exception
            ErrorMsg("", ex)
        End Try
    End Sub

#End Region

    Private Sub ZoomExtents()
        ' Zooms to the layer currently selected in the layer list.
        GISMap.ZoomToLayer(GetLayerHandle(GISMap, lstLayers.Text))
    End Sub

End Class
