' Rebuilds how the station point layer is drawn for the current mode, keeps the layer list and
' title bar in step with the map, and runs the animation toolbar. Toolbar clicks and trackbar
' moves change trkAnim's value, whose handler calls ResetTrackbar; that sets the time step,
' compiles results for the current date window and then calls RefreshStationsDisplay. Summarize
' mode gets graduated point sizes, the map, time series and output modes get one category per
' statistic type, and Animate shows or hides each station. Pause sets the shared IsCancelled flag,
' and the long loops check it between features.
Imports WRDB.Analysis
Imports WRDB.Data
Imports WRDB.Database
Imports WRDB.Providers
Imports WRDB.GIS.modCommon
Imports WRDB.GIS.modGIS
Imports System.IO
Imports GMap.NET
Imports APIs = GMap.NET.MapProviders
Imports System.Threading
Imports DotSpatial.Controls
Imports DotSpatial.Data
Imports DotSpatial.Projections
Imports DotSpatial.Serialization
Imports DotSpatial.Symbology
Imports DotSpatial.Topology

Partial Public Class frmGIS
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Rebuilds WRDBLayer's symbology and attributes for the current Mode. Its early exits are
    ''' inside the Try, so the Finally block still runs for them.
    ''' </summary>
    Private Sub RefreshStationsDisplay()

        ' Records whether the layer was already hidden on entry, so the Finally block does not
        ' show a layer the user turned off.
        Dim WasHidden As Boolean = False
        Try

            WasHidden = (WRDBLayer IsNot Nothing) AndAlso Not WRDBLayer.IsVisible
            If IsCancelled OrElse SuspendMapUpdate Then Exit Sub
            If WRDBLayer IsNot Nothing Then
                If (Mode <> enumMode.Animate) Then
                    ' Outside Animate mode nothing is drawn while the layer is hidden, or while
                    ' the parameter combo is shown but has nothing chosen.
                    If Not WRDBLayer.IsVisible OrElse (cboPCode.Visible And cboPCode.Text = "") Then Exit Sub
                    ActiveLayer = clsLayer.Reset(GISMap, WRDBLayerName)
                    WRDBLayer.IsVisible = True
                    If ActiveLayer IsNot Nothing Then mnuViewLabels.Checked = ActiveLayer.LabelVisible
                End If
            End If


            If Not AnimationInfo.dsData Is Nothing Then
                If Not AnimationInfo.DataLayer Is Nothing Then
                    With GISMap
                        If mnuViewLabels.Checked Then
                            .CollisionDetection = True
                            .AddLabels(CType(AnimationInfo.DataLayer, IFeatureLayer),
                                       "", New Font("Arial", 8), Color.Black)
                        End If
                    End With
                End If
            End If

            ' WRDBLayerInfo supplies the base colour, shape, size, outline and angle that every
            ' category built below copies.
            Dim WRDBLayerInfo As clsLayerPoint = CType(clsLayer.Reset(GISMap, WRDBLayerName), clsLayerPoint)

            Select Case Mode

                Case enumMode.Summarize
                    If (WRDBLayer IsNot Nothing) And (WRDBLayerInfo IsNot Nothing) Then
                        Dim intSizeMin As Integer = 6

                        ' Point sizes grow from 6 up to the layer's own point size, truncated to
                        ' an integer.
                        Dim intSizeMax As Integer = CInt(WRDBLayerInfo.PointSize)
                        Dim NumClasses As Integer = 20
                        Dim MinValue As Double
                        Dim MapRange As Double

                        If DisplayMode() = enumDisplay.NumResult Then
                            ' Adding 0.0001 keeps the range above zero when min equals max, and
                            ' puts the maximum inside the last half-open class. For example,
                            ' MinNum 2 and MaxNum 12 give a range of 10.0001 and a class width of
                            ' about 0.5, so 12 falls in the 20th class.
                            MapRange = AnimationInfo.MaxNum - AnimationInfo.MinNum + 0.0001
                            MinValue = AnimationInfo.MinNum
                        Else
                            MapRange = AnimationInfo.MaxValue - AnimationInfo.MinValue + 0.0001
                            MinValue = AnimationInfo.MinValue
                        End If

                        Dim thisScheme As New PointScheme()

                        With thisScheme
                            ' Events are held back while the 20 categories are added, then resumed
                            ' after the loop.
                            .SuspendChangeEvent()
                            .SuspendEvents()

                            With .EditorSettings
                                .NumBreaks = NumClasses
                                .ClassificationType = ClassificationType.Quantities
                                .IntervalMethod = IntervalMethod.Manual
                                .FieldName = DisplayMode().ToString
                                .IntervalSnapMethod = IntervalSnapMethod.Rounding
                            End With

                            .ClearCategories()
                            Dim v1 As Double, v2 As Double, PointSize As Double
                            For i As Integer = 0 To NumClasses - 1
                                ' Each class covers [v1, v2); with min 2 and width 0.5, class 3
                                ' covers 3.5 up to 4.0.
                                v1 = MinValue + i * MapRange / NumClasses
                                v2 = v1 + MapRange / NumClasses
                                Dim CurrCategory As New PointCategory(WRDBLayerInfo.FillColor, WRDBLayerInfo.PointShape, WRDBLayerInfo.PointSize)
                                ' The filter names the DisplayMode value as a field, so the
                                ' layer's attribute table needs a column of that name.
                                CurrCategory.FilterExpression =
                                    String.Format("[{0}] >= {1} AND [{0}] < {2}",
                                                  DisplayMode.ToString, v1, v2)
                                ' Sizes step evenly from intSizeMin to intSizeMax: with a maximum
                                ' of 16, class 0 is 6, class 10 is about 11.26 and class 19 is 16.
                                PointSize = intSizeMin + i * 1.0 / (NumClasses - 1) * (intSizeMax - intSizeMin)
                                CurrCategory.Symbolizer.SetSize(New Size2D(PointSize, PointSize))
                                CurrCategory.Symbolizer.Smoothing = False
                                CurrCategory.Symbolizer.SetOutline(WRDBLayerInfo.OutlineColor, 1)
                                CurrCategory.Symbolizer.Symbols(0).Angle = WRDBLayerInfo.PointAngle
                                CurrCategory.SelectionSymbolizer.SetSize(CurrCategory.Symbolizer.GetSize)
                                .AddCategory(CurrCategory)
                            Next
                            .ResumeChangeEvent()
                            .ResumeEvents()
                        End With

                        ' Attributes are loaded only when the table is still absent, so rows
                        ' already filled are not reloaded.
                        If WRDBLayer.DataSet.DataTable Is Nothing Then WRDBLayer.DataSet.FillAttributes()

                        ' Invariant culture keeps the #MM/dd/yyyy# literals readable by the row
                        ' filter in any locale; the window is [ThisDate, NextDate).
                        dtResults.DefaultView.RowFilter = String.Format(System.Globalization.CultureInfo.InvariantCulture, "MinDate>=#{0:MM/dd/yyyy HH:mm:ss}# AND MinDate<#{1:MM/dd/yyyy HH:mm:ss}#", AnimationInfo.ThisDate, AnimationInfo.NextDate)
                        ' Find searches on the sort key, so this sort must be set before the Find
                        ' calls below; Find returns -1 for a station with no row.
                        dtResults.DefaultView.Sort = "Station_ID"

                        Dim nFirstFieldIndex As Integer
                        ' The first attribute column of each station is matched against
                        ' Station_ID, and results columns from index 1 onward are copied by name.
                        ' Stations with no result get DBNull, so no category filter matches them.
                        For Each dr As DataRow In WRDBLayer.DataSet.DataTable.Rows
                            nFirstFieldIndex = dtResults.DefaultView.Find(dr.Item(0))
                            For j As Integer = 1 To dtResults.Columns.Count - 1
                                Dim FieldName As String = dtResults.Columns(j).ColumnName
                                If nFirstFieldIndex = -1 Then
                                    dr.Item(FieldName) = DBNull.Value
                                Else
                                    dr.Item(FieldName) = dtResults.DefaultView(nFirstFieldIndex)(j)
                                End If
                            Next
                        Next

                        ' The scheme is applied only after the attributes are filled, so the
                        ' filters test the current date's values.
                        WRDBLayer.Symbology = thisScheme

                        WRDBLayer.ShowLabels = mnuViewLabels.Checked
                        GISMap.Refresh()

                    End If

                Case enumMode.MapData, enumMode.Timeseries, enumMode.OutputData

                    If WRDBLayer IsNot Nothing Then
                        Dim thisScheme As New PointScheme()
                        thisScheme.ClearCategories()

                        ' Item 0 of cboDisplay acts as "all": when it is selected every statistic
                        ' type gets a category, otherwise only the selected one does. With exactly
                        ' two items, the layer's own fill colour is used instead of
                        ' DefaultLayerColor.
                        For k As Integer = 1 To cboDisplay.Items.Count - 1
                            Dim strClr = CType(IIf(cboDisplay.Items.Count = 2, WRDBLayerInfo.FillColor, DefaultLayerColor(k)), Color)
                            Dim MySymbol As New SimpleSymbol(strClr, WRDBLayerInfo.PointShape, WRDBLayerInfo.PointSize)
                            MySymbol.OutlineColor = WRDBLayerInfo.OutlineColor
                            MySymbol.OutlineWidth = 1
                            MySymbol.Angle = WRDBLayerInfo.PointAngle

                            Dim MyPS As New PointSymbolizer
                            MyPS.Symbols.Clear()
                            MyPS.Symbols.Add(MySymbol)

                            Dim PC As New PointCategory(MyPS)
                            ' Points are grouped by matching the STAT_TYPE attribute against the
                            ' combo item text.
                            PC.FilterExpression = String.Format("[STAT_TYPE]='{0}'", cboDisplay.Items(k))
                            If cboDisplay.SelectedIndex = 0 Or cboDisplay.SelectedIndex = k Then
                                thisScheme.AddCategory(PC)
                            End If
                        Next

                        WRDBLayer.DataSet.FillAttributes()
                        WRDBLayer.Symbology = thisScheme

                        WRDBLayer.ShowLabels = mnuViewLabels.Checked
                    End If

                Case enumMode.Animate 'Typical animation

                    Dim WRDBCol As Integer = -1
                    Dim DataCol As Integer = -1

                    If Not String.IsNullOrEmpty(AnimationInfo.DataLayerName) Then

                        ' WRDBCol is the index of the join field in the data layer's attribute
                        ' table; its value is looked up in CurrentResults.
                        WRDBCol = CInt(GetFieldIndex(AnimationInfo.DataLayer.DataSet.DataTable, AnimationInfo.DataField))
                        DataCol = GetLayerIndex(GISMap, AnimationInfo.DataLayerName)

                        ' Row i of the data layer and feature i of WRDBLayer are treated as the
                        ' same station, so both layers need their features in the same order.
                        For i As Integer = 0 To AnimationInfo.DataLayer.DataSet.Features.Count - 1

                            Dim dr As DataRow = AnimationInfo.DataLayer.DataSet.DataTable.Rows(i)
                            Dim strMatch As String = CStr(TestNull(dr(WRDBCol), ""))
                            Dim NewResult As Double = -1
                            ' -1 marks "no result". Any negative value hides the station, and a
                            ' value of exactly -1 is stored as DBNull.
                            If Not AnimationInfo.CurrentResults.TryGetValue(strMatch, NewResult) Then NewResult = -1

                            dr.Item("Result") = IIf(NewResult = -1, DBNull.Value, CType(NewResult, Object))

                            'If there is a record for this date or at least in the record,
                            'then display that result.  Otherwise, hide the station.
                            If Not WRDBLayer Is Nothing Then
                                If NewResult >= 0.0# Then
                                    WRDBLayer.SetVisible(WRDBLayer.DataSet.Features(i), True)
                                Else
                                    WRDBLayer.SetVisible(WRDBLayer.DataSet.Features(i), False)
                                End If
                            End If

                            ' A pause click, handled during DoEvents inside WriteProgress, sets
                            ' IsCancelled and stops this loop partway through.
                            If IsCancelled Then Exit For

                            ' Progress is shown only for single steps, not while playing, so
                            ' playback is not slowed by status updates.
                            If Not AnimationInfo.IsAnimating Then
                                WriteProgress(i, AnimationInfo.DataLayer.DataSet.Features.Count - 1, "Updating display...")
                            End If

                        Next
                        ProgressComplete()
                        StatusLabel.Text = AnimationInfo.ThisDate.ToString(MyDateTimeFormat)
                    End If
            End Select

            ' In Animate mode with a data layer, DrawLegend is called instead of GISMap.Refresh.
            If (Mode = enumMode.Animate) And (AnimationInfo.DataLayer IsNot Nothing) Then
                DrawLegend()
            Else
                GISMap.Refresh()
            End If

        Catch ex As Exception
            Call ErrorMsg("", ex)

        Finally

            ' Outside Animate mode, visibility is restored unless the layer was hidden on entry,
            ' and only when it has rows.
            If Not tbAnim.Visible Then ProgressComplete()
            If (Mode <> enumMode.Animate) AndAlso (WRDBLayer IsNot Nothing) AndAlso Not WasHidden Then
                If WRDBLayer.DataSet.NumRows > 0 Then WRDBLayer.IsVisible = True
            End If

        End Try

    End Sub

    ''' <summary>
    ''' Lists the layers in reverse index order, with check marks mirroring visibility. It puts back
    ''' the previous text selection and falls back to the first item.
    ''' </summary>
    Friend Sub RefreshLayerList()
        Try
            With lstLayers
                Dim txt As String = .Text
                .Items.Clear()
                ' The property grid is cleared because its selected layer may no longer match the
                ' rebuilt list.
                pgLayers.SelectedObject = Nothing
                For j As Integer = GISMap.Layers.Count - 1 To 0 Step -1
                    .Items.Add(GISMap.Layers(j).LegendText)
                    .SetItemChecked(.Items.Count - 1, GISMap.Layers(j).IsVisible)
                Next
                .Text = txt
                If .SelectedIndex = -1 And .Items.Count > 0 Then .SelectedIndex = 0
            End With
        Catch ex As Exception
            Call ErrorMsg("", ex)
        End Try
    End Sub

    Private Sub ResetTitleBar()

        If GISFileName = "" Then
            Me.Text = "WRDB GIS 5.0"
        Else
            Me.Text = Path.GetFileName(GISFileName) & " - WRDB GIS 5.0"
        End If

    End Sub

    ''' <summary>
    ''' Begin, End, Next and Prev pause first and then move trkAnim; its ValueChanged handler
    ''' redraws the map. Next wraps from the end back to Minimum, and Prev wraps from the start to
    ''' Maximum.
    ''' </summary>
    Private Sub tbAnim_ItemClicked(sender As Object, e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles tbAnim.ItemClicked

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
                    If .Value + .SmallChange > .Maximum Then
                        .Value = .Minimum
                    Else
                        .Value += .SmallChange
                    End If
                ElseIf e.ClickedItem Is tbAnimPrev Then
                    tbAnimPause.PerformClick()
                    If (.Value - .SmallChange) < (.Minimum) Then
                        .Value = .Maximum
                    Else
                        .Value -= .SmallChange
                    End If
                ElseIf e.ClickedItem Is tbAnimPause Then
                    AnimTimer.Enabled = False
                    IsCancelled = True
                    tbAnimPlay.Checked = False
                    mnuViewAnimate.Checked = False
                    AnimationInfo.IsAnimating = False
                ElseIf e.ClickedItem Is tbAnimPlay Then
                    ' The new playing state is the inverse of tbAnimPlay.Checked, so each Play
                    ' click switches between playing and paused; IsCancelled is set only when the
                    ' timer ends up off.
                    AnimTimer.Enabled = Not tbAnimPlay.Checked
                    AnimationInfo.IsAnimating = Not tbAnimPlay.Checked
                    IsCancelled = Not AnimTimer.Enabled
                    mnuViewAnimate.Checked = Not tbAnimPlay.Checked
                ElseIf e.ClickedItem Is tbAnimClose Then
                    tbAnimPause.PerformClick()
                    tbAnim.Visible = False
                End If

            End With

            ' Tooltips are turned off while the timer runs.
            ToolTip.Active = Not AnimTimer.Enabled

        Catch ex As Exception
            Call ErrorMsg("", ex)
        End Try

    End Sub

    ''' <summary>
    ''' Lays trkAnim over the toolbar: 0.2 button widths in, a 10% top margin and 80% of the height,
    ''' leaving nine button widths for the buttons. A toolbar 30 pixels high gives a top offset of 3
    ''' and a height of 24.
    ''' </summary>
    Private Sub tbAnim_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles tbAnim.Paint
        With trkAnim
            .Left = CInt(tbAnim.Left + tbAnimBeg.Width * 0.2)
            .Top = CInt(tbAnim.Top + tbAnim.Height * 0.1)
            .Height = CInt(tbAnim.Height * 0.8)
            .Width = tbAnim.Width - (tbAnimBeg.Width * 9)
            .BringToFront()
        End With
    End Sub

    Private Sub tbAnim_VisibleChanged(sender As Object, e As System.EventArgs) Handles tbAnim.VisibleChanged
        trkAnim.Visible = tbAnim.Visible
    End Sub

    ''' <summary>
    ''' Both speed menus share this handler and are kept checked alike. Index 0 to 4 gives Speed 1
    ''' to 5 and intervals of 401, 301, 201, 101 and 1 ms.
    ''' </summary>
    Private Sub tbAnimSpeed_DropDownItemClicked(sender As Object, e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles tbAnimSpeed.DropDownItemClicked, mnuViewAnimateSpeed.DropDownItemClicked

        Dim index As Integer = sender.DropDownItems.IndexOf(e.ClickedItem)
        AnimationInfo.Speed = index + 1

        AnimTimer.Interval = 1 + (4 - index) * 100

        Call CheckDropDownItem(mnuViewAnimateSpeed, index)
        Call CheckDropDownItem(tbAnimSpeed, index)

    End Sub

    ''' <summary>
    ''' Grabbing the trackbar pauses playback, so the timer does not fight the user's drag.
    ''' </summary>
    Private Sub trkAnim_MouseDown(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles trkAnim.MouseDown
        tbAnimPause.PerformClick()
    End Sub

    Private Sub trkAnim_ValueChanged(sender As Object, e As System.EventArgs) Handles trkAnim.ValueChanged
        ' Pause leaves IsCancelled set and RefreshStationsDisplay exits when it is set, so it is
        ' cleared here to let a manual step redraw.
        IsCancelled = False

        ResetTrackbar()

    End Sub

    Private Sub ResetTrackbar()

        Try

            ' The whole refresh is skipped while map updates are suspended or when the current
            ' mode does not allow animation.
            If SuspendMapUpdate Or Not ModeSettings.AllowAnimation Then Exit Sub

            SetAnimationTimeStep()

            If Me.Mode = enumMode.OutputData Then
                SummarizeStationData()
            ElseIf Me.Mode = enumMode.Animate Then
                If Not AnimationInfo.IsAnimating Then WriteProgress("Compiling data...")
                ' CurrentResults maps each station's join value to its result for [ThisDate,
                ' NextDate); the Animate branch reads it with TryGetValue.
                If AnimationInfo.dsData IsNot Nothing Then AnimationInfo.CurrentResults = AnimationInfo.dsData.GetResults(AnimationInfo.StationList, cboPCode.Text, AnimationInfo.ThisDate, AnimationInfo.NextDate, DisplayMode)
                If Not AnimationInfo.IsAnimating Then ProgressComplete()
            End If

            RefreshStationsDisplay()

            ToolTip.Active = Not AnimationInfo.IsAnimating

        Catch ex As Exception
            ' The timer is stopped so the same error is not raised again on every tick.
            AnimTimer.Stop()
            ErrorMsg(, ex)
        End Try

    End Sub

    Public Sub WriteProgress(FormatString As String, ParamArray Args() As Object)
        Try
            ProgressBar.Visible = True
            ProgressBar.Style = ProgressBarStyle.Marquee
            StatusLabel.Text = String.Format(FormatString, Args)
            StatusStripGIS.Refresh()
            ' DoEvents repaints the status strip and lets queued clicks, such as Pause, run during
            ' long loops.
            Application.UseWaitCursor = True
            Application.DoEvents()
        Catch ex As Exception
            Call ErrorMsg("", ex)
        End Try
    End Sub

    Public Sub WriteProgress(Value As Integer, MaxValue As Integer, FormatString As String, ParamArray Args() As Object)
        Try
            ' The Static LastTick limits updates to one every 500 ms. Because it starts at the
            ' first call's tick count, that first call always returns without drawing.
            Static LastTick As Integer = My.Computer.Clock.TickCount
            If My.Computer.Clock.TickCount - LastTick < 500 Then Exit Sub
            With ProgressBar
                .Style = ProgressBarStyle.Blocks
                ' Maximum is set before Value, so a value that fits the new maximum is not checked
                ' against an older, smaller maximum.
                .Maximum = MaxValue
                .Value = Value
                .Visible = True
            End With
            StatusLabel.Text = String.Format(FormatString, Args)
            StatusStripGIS.Refresh()
            Application.UseWaitCursor = True
            Application.DoEvents()
            LastTick = My.Computer.Clock.TickCount
        Catch ex As Exception
            Call ErrorMsg("", ex)
        End Try
    End Sub

    ''' <summary>
    ''' Fits the view to the extent of the layer named by the text of lstLayers.
    ''' </summary>
    Private Sub ZoomExtents()
        GISMap.ViewExtents = GetLayer(GISMap, lstLayers.Text).Extent
    End Sub

End Class
