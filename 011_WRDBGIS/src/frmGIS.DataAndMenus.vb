' Loads a time-series data file for map animation, binds it to a polygon layer's station field,
' and handles the form's file, layer, view and help commands. AssignData opens the data source and
' checks its required fields. It then reloads the chosen layer, fills the parameter-code lists,
' infers the time step from the first two records, and prepares the layer's attribute table to
' hold results. The menu handlers change GISMap's layers or view and set IsModified.
' AnimationInfo, ActiveLayer and GISMap are shared by all of this code, and lstLayers lists map
' layers in reverse order.
Imports DotSpatial.Symbology
Imports DotSpatial.Controls
Imports DotSpatial.Data
Imports System.IO

Partial Public Class frmGIS
    Inherits System.Windows.Forms.Form

#Region "Animation"

    ''' <summary>
    ''' Returns True only when every step succeeds. It returns False when the data source cannot be
    ''' created, when either required field is missing, when the layer dialog is cancelled, or when
    ''' any exception is reported through ErrorMsg. When LayerName or FieldName is empty, the user
    ''' picks both, and GetField then enables the station mismatch report and the default parameter
    ''' selection.
    ''' </summary>
    Private Function AssignData(ByVal DataFileName As String, ByVal LayerName As String, ByVal FieldName As String) As Boolean
        Try
            WriteProgress("Initializing data file...")
            AnimationInfo.dsData = DataSource.clsData.Instantiate(DataFileName)

            'Open a data source.
            If AnimationInfo.dsData Is Nothing Then Return False
            ' Hides the progress display before any warning dialog can appear; the Finally block
            ' calls it again on every exit path.
            ProgressComplete()

            ' Both fields must exist; And evaluates both ContainsFieldName calls, with no
            ' short-circuit.
            If Not (AnimationInfo.dsData.ContainsFieldName("Station_ID") And _
                    AnimationInfo.dsData.ContainsFieldName("Date_Time")) Then
                WarningMsg("The selected data file does not contain the required fields: Station_ID and Date_Time.")
                Return False
            End If

            Dim GetField As Boolean = False
            ' Either value being empty opens the dialog, and both values are then replaced by the
            ' user's choice.
            If LayerName = "" Or FieldName = "" Then
                Dim loLayer As New frmSelectLayer(Me.GISMap)
                If loLayer.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                    LayerName = loLayer.cboLayer.Text
                    FieldName = loLayer.cboField.Text
                    GetField = True
                    loLayer.Dispose()
                Else
                    loLayer.Dispose()
                    Return False
                End If
                loLayer = Nothing
            End If

            AnimationInfo.DataLayerName = LayerName
            AnimationInfo.DataField = FieldName
            ' The cast throws if the named layer is not a polygon layer, and the Catch turns that
            ' into False. The layer is removed and reloaded from its file, so ActiveLayer becomes
            ' a fresh layer object.
            AnimationInfo.DataHandle = GetLayerIndex(GISMap, AnimationInfo.DataLayerName)
            Dim FileName As String = CType(GISMap.Layers(AnimationInfo.DataHandle), MapPolygonLayer).DataSet.Filename
            GISMap.Layers.RemoveAt(AnimationInfo.DataHandle)

            ActiveLayer = clsLayer.Add(Me.GISMap, FileName)

            cboPCode.Items.Clear()
            cboPCode.Items.AddRange(AnimationInfo.dsData.PCodes.ToArray())
            mnuDataPCode.DropDownItems.Clear()
            ' The count is checked after each Add, so the menu stops at 51 entries, while cboPCode
            ' receives every code.
            For Each pcode As String In AnimationInfo.dsData.PCodes()
                mnuDataPCode.DropDownItems.Add(pcode)
                If mnuDataPCode.DropDownItems.Count > 50 Then Exit For
            Next

            ' Infers the time unit from the gap between the first two records. For example, 08:00
            ' then 08:15 gives 0.25 h, so the unit is Minute with step 15. 08:00 then 14:00 gives
            ' 0.25 days, so the unit is Hour with step 6. A two-day gap gives Day with step 2.
            ' With fewer than two records, TimeUnits and TimeStep keep their previous values.
            Dim prevDate, nextDate As Date
            If AnimationInfo.dsData.Read() Then
                prevDate = AnimationInfo.dsData.Items("Date_Time")
                If AnimationInfo.dsData.Read() Then
                    nextDate = AnimationInfo.dsData.Items("Date_Time")
                    Dim delta As System.TimeSpan = nextDate.Subtract(prevDate)
                    If delta.TotalHours <= 1 Then
                        AnimationInfo.TimeUnits = enumTimeUnits.Minute
                        AnimationInfo.TimeStep = nextDate.Subtract(prevDate).TotalMinutes
                    ElseIf nextDate.Subtract(prevDate).TotalDays <= 1 Then
                        AnimationInfo.TimeUnits = enumTimeUnits.Hour
                        AnimationInfo.TimeStep = nextDate.Subtract(prevDate).TotalHours
                    Else
                        AnimationInfo.TimeUnits = enumTimeUnits.Day
                        AnimationInfo.TimeStep = nextDate.Subtract(prevDate).TotalDays
                    End If
                End If
                ' Rewinds the reader so that later reads start again from the first record.
                AnimationInfo.dsData.Rewind()
            End If

            ' Collects each distinct value of the station field, one row per feature. Contains is
            ' a linear scan, so the cost grows with the square of the feature count. Sorting the
            ' list gives a stable order for the later lookups.
            Dim stations As String
            AnimationInfo.StationList = New List(Of String)
            AnimationInfo.DataLayer = GetLayer(GISMap, AnimationInfo.DataLayerName)
            Dim fld As Integer = GetFieldIndex(AnimationInfo.DataLayer.DataSet.DataTable, AnimationInfo.DataField)

            For Cnt As Integer = 0 To AnimationInfo.DataLayer.DataSet.Features.Count - 1
                stations = AnimationInfo.DataLayer.DataSet.DataTable.Rows(Cnt)(fld)
                If Not AnimationInfo.StationList.Contains(stations) Then AnimationInfo.StationList.Add(stations)
            Next Cnt
            AnimationInfo.StationList.Sort()

            If Not AnimationInfo.DataLayer.DataSet.AttributesPopulated Then AnimationInfo.DataLayer.DataSet.FillAttributes()

            ' GetFieldIndex returns -1 for an absent column, and in that case a Double Result
            ' column is added to receive per-station values. The station field then becomes the
            ' primary key, so rows can be found by station ID. Duplicate or null station values
            ' make this assignment throw, which ends in False.
            fld = GetFieldIndex(AnimationInfo.DataLayer.DataSet.DataTable, "Result")
            If fld = -1 Then AnimationInfo.DataLayer.DataSet.DataTable.Columns.Add("Result", GetType(Double))
            AnimationInfo.DataLayer.DataSet.DataTable.PrimaryKey = New System.Data.DataColumn() {AnimationInfo.DataLayer.DataSet.DataTable.Columns(AnimationInfo.DataField)}


            ' Counts mismatches in both directions. For example, with 10 data-file stations of
            ' which 2 have no shape, and 12 distinct shape stations of which 4 have no data, the
            ' warning reports 2 of 10 and 4 of 12. Both totals count unique IDs.
            If GetField Then
                AnimationInfo.MinDate = AnimationInfo.dsData.MinDate
                AnimationInfo.MaxDate = AnimationInfo.dsData.MaxDate
                Dim dsStationIDs As List(Of String) = AnimationInfo.dsData.StationIDs
                Dim nMissingStationChecks As Integer = 0
                For Each sStation As String In dsStationIDs
                    If Not AnimationInfo.StationList.Contains(sStation) Then nMissingStationChecks += 1
                Next sStation
                Dim Unmatched As Integer = 0
                For Each StationID As String In AnimationInfo.StationList
                    If Not dsStationIDs.Contains(StationID) Then Unmatched += 1
                Next StationID
                If nMissingStationChecks + Unmatched > 0 Then WarningMsg("There are some mismatches between the data layer shapefile and available Station IDs in the data file: \n\n" & _
                    "\t\b {0} out of the total of {1} unique Station IDs in the data file are missing from the shape file\n\n" & _
                    "\t\b {2} out of the total of {3} shapes in the data layer had no associated data stations\n\n" & _
                    "As a result, some shapes in the data layer will not be visible during animation.", nMissingStationChecks, dsStationIDs.Count, Unmatched, AnimationInfo.StationList.Count)
                ' Preselects the first parameter code only after an interactive layer choice.
                If cboPCode.Items.Count > 0 Then cboPCode.SelectedIndex = 0
            End If

            lstLayers.Text = AnimationInfo.DataLayerName

            For cnt As Integer = 0 To GISMap.Layers.Count - 1
            Next cnt

            ' Makes the data layer the active layer and shows its properties in the grid.
            ActiveLayer = clsLayer.Reset(Me.GISMap, AnimationInfo.DataLayerName)
            Me.pgLayers.SelectedObject = ActiveLayer

            picLegend.Visible = True
            mnuViewLegend.Checked = True
            Return True
        Catch ex As Exception
            ErrorMsg("", ex)
            Return False
        Finally
            ProgressComplete()
        End Try
    End Function

    ''' <summary>
    ''' One handler serves open, append and the toolbar button; only the append item sets AddTo.
    ''' Unsaved changes are checked only when replacing: Cancel aborts, Yes saves and aborts if the
    ''' save fails, and No continues. On append, GISFileName is kept, so later saves still go to the
    ''' current file.
    ''' </summary>
    Private Sub mnuFileOpenGroup_Click(sender As System.Object, e As System.EventArgs) Handles mnuFileOpenGroup.Click, mnuFileAddGroup.Click, tbOpenGroup.Click
        Try
            Dim AddTo As Boolean = (sender Is mnuFileAddGroup)
            If IsModified And Not AddTo Then
                Select Case SaveChangesWarning(GISFileName)
                    Case vbCancel : Exit Sub
                    Case vbYes : If Not SaveSettings(GISFileName) Then Exit Sub
                End Select
            End If

            With New OpenFileDialog
                .AddExtension = True
                .CheckFileExists = True
                .CheckPathExists = True
                .DefaultExt = ".gis"
                .Filter = "WRDB GIS Files (*.gis)|*.gis"
                .FilterIndex = 0
                .Title = IIf(AddTo, "Append", "Load") & " GIS File"
                .ValidateNames = True

                If .ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                    If Not AddTo Then GISFileName = .FileName
                    ResetTitleBar()
                    .Dispose()
                Else
                    Exit Sub
                End If

                ' AddTo is passed through, so LoadSettings merges into the current settings on
                ' append and replaces them otherwise.
                LoadSettings(.FileName, AddTo)
            End With

            'Turn off animation if any
            ResetAnimation()

            ' After any load, animation is stopped and station symbols are redrawn; only a
            ' replaced file is recorded in the recent-files list.
            RefreshStationsDisplay()

            'Add this file to the list of most recently used settings files.
            If Not AddTo Then mru.AddFile(GISFileName)

        Catch ex As Exception
            ErrorMsg("", ex)
        End Try
    End Sub

    Private Sub mnuFileOpenLast_Click(sender As System.Object, e As System.EventArgs) Handles mnuFileOpenLast.Click, tbOpenLast.Click
        Try
            ' The first entry of the recent submenu is the most recent file; clicking it reuses
            ' that entry's own open handler, and nothing happens when the list is empty.
            If mnuFileRecent.DropDownItems.Count > 0 Then mnuFileRecent.DropDownItems(0).PerformClick()
        Catch ex As Exception
            ErrorMsg("", ex)
        End Try
    End Sub

    Private Sub mnuFileSaveGroup_Click(sender As System.Object, e As System.EventArgs) Handles mnuFileSaveGroup.Click, tbSave.Click
        SaveSettings(GISFileName)
    End Sub

    Private Sub mnuFileSaveGroupAs_Click(sender As System.Object, e As System.EventArgs) Handles mnuFileSaveGroupAs.Click, tbSaveAs.Click
        ' GISFileName is read after SaveSettings returns, so any name the save stored there is
        ' what gets recorded, and only when the save reports success.
        If SaveSettings(GISFileName, True) Then mru.AddFile(GISFileName)
    End Sub

#End Region

#Region "Water Quality"

    ''' <summary>
    ''' Dispatches on the sender's position in the Help dropdown, so reordering those items changes
    ''' which action runs. Positions without a case, including -1, fall through to the
    ''' not-implemented warning.
    ''' </summary>
    Private Sub mnuHelp_Click(sender As Object, e As System.EventArgs) Handles mnuHelpAbout.Click, mnuHelpContents.Click, mnuHelpWhatsThis.Click, mnuHelpEMail.Click, mnuHelpWeb.Click
        Try
            Dim ndx As Integer = mnuHelp.DropDownItems.IndexOf(sender)
            Select Case ndx
                Case 0 : ShowHelp()
                Case 1 : Microsoft.VisualBasic.Compatibility.VB6.Support.WhatsThisMode(Me)
                Case 3 : System.Diagnostics.Process.Start("http://www.waterdb.example")
                Case 4 : System.Diagnostics.Process.Start("mailto:support@waterdb.example")
                Case 6
                    With New frmAbout
                        .ShowDialog(Me)
                        .Dispose()
                    End With
                Case Else : WarningMsg("This is not yet implemented.")
            End Select
        Catch ex As Exception
            ErrorMsg("", ex)
        End Try
    End Sub

    Private Sub mnuLayerAdd_Click(sender As System.Object, e As System.EventArgs) Handles mnuLayerAdd.Click, mnuLayerAdd2.Click, tbLayerAdd.Click
        Try
            AddLayer()
            IsModified = True
        Catch ex As Exception
            ErrorMsg("", ex)
        End Try
    End Sub

    Private Sub mnuLayerDown_Click(sender As System.Object, e As System.EventArgs) Handles mnuLayerDown.Click, mnuLayerDown2.Click, tbLayerDown.Click
        Try
            ActiveLayer.MoveDown()
            RefreshLayerList()
            IsModified = True
        Catch ex As Exception
            ErrorMsg("", ex)
        End Try
    End Sub

    Private Sub mnuLayerRemove_Click(sender As System.Object, e As System.EventArgs) Handles mnuLayerRemove.Click, mnuLayerRemove2.Click, tbLayerRemove.Click
        Try
            ActiveLayer.Remove()
            RefreshLayerList()
            ' Removing the last layer resets the project projection to geographic WGS 1984, the
            ' same state that Remove All leaves.
            If GISMap.Layers.Count = 0 Then ProjectProjection = DotSpatial.Projections.KnownCoordinateSystems.Geographic.World.WGS1984
            IsModified = True
        Catch ex As Exception
            ErrorMsg("", ex)
        End Try
    End Sub

    Private Sub mnuLayerRemoveAll_Click(sender As Object, e As System.EventArgs) Handles mnuLayerRemoveAll.Click, mnuLayerRemoveAll2.Click, tbRemoveAll.Click
        Try
            ' Drops WRDBLayer and WRDBShapefile along with every map layer, so neither keeps
            ' referring to a cleared layer.
            WRDBLayer = Nothing
            WRDBShapefile = Nothing
            GISMap.Layers.Clear()
            RefreshLayerList()
            ProjectProjection = DotSpatial.Projections.KnownCoordinateSystems.Geographic.World.WGS1984
            IsModified = True
        Catch ex As Exception
            ErrorMsg("", ex)
        End Try
    End Sub

    Private Sub mnuLayerTop_Click(sender As System.Object, e As System.EventArgs) Handles mnuLayerTop.Click, mnuLayerTop2.Click, tbLayerTop.Click
        Try
            ActiveLayer.MoveTop()

            RefreshLayerList()
            ' The list shows the topmost map layer first, so index 0 is the layer just moved to
            ' the top.
            lstLayers.SelectedIndex = 0

            IsModified = True
        Catch ex As Exception
            ErrorMsg("", ex)
        End Try
    End Sub

    Private Sub mnuLayerUp_Click(sender As System.Object, e As System.EventArgs) Handles mnuLayerUp.Click, mnuLayerUp2.Click, tbLayerUp.Click
        Try
            ActiveLayer.MoveUp()

            RefreshLayerList()
            IsModified = True
        Catch ex As Exception
            ErrorMsg("", ex)
        End Try
    End Sub


    Private Sub mnuLocate_Click(sender As System.Object, e As System.EventArgs) Handles mnuLocate.Click
        Try
            ' look for the wrdbStationID and pan the map so it is in the center of the screen.
            txtLocation.Text = InputBox("Enter the Station ID you wish to use as a new center point on the map:", "Locate")
            ' Reuses the Locate button's handler; a cancelled InputBox yields an empty string, and
            ' the click still runs.
            btnLocation.PerformClick()
        Catch ex As Exception
            ErrorMsg("", ex)
        End Try
    End Sub

    ''' <summary>
    ''' Selects the action by comparing the sender with each menu and toolbar item. Select, zoom
    ''' window and pan only change FunctionMode for later mouse use, while zoom in, zoom out,
    ''' previous, extents and copy act immediately.
    ''' </summary>
    Private Sub mnuView_Click(sender As Object, e As System.EventArgs) Handles mnuZoomWindow.Click, mnuZoomIn.Click, mnuZoomOut.Click, mnuZoomPrevious.Click, mnuZoomExtents.Click, mnuPan.Click, mnuCopyToClipboard.Click, mnuZoomWindow2.Click, mnuZoomIn2.Click, mnuZoomOut2.Click, mnuZoomPrevious2.Click, mnuZoomExtents2.Click, mnuPan2.Click, mnuCopyClipboard2.Click, tbZoomIn.Click, tbZoomWindow.Click, tbZoomOut.Click, tbZoomPrevious.Click, tbZoomExtents.Click, tbPan.Click, tbCopy.Click, tbSelect.Click, mnuSelect.Click
        Try
            With GISMap
                If sender Is mnuSelect Or sender Is mnuSelect2 Or sender Is tbSelect Then
                    .FunctionMode = DotSpatial.Controls.FunctionMode.Select
                ElseIf sender Is mnuZoomWindow Or sender Is mnuZoomWindow2 Or sender Is tbZoomWindow Then
                    .FunctionMode = DotSpatial.Controls.FunctionMode.ZoomIn
                ElseIf sender Is mnuZoomIn Or sender Is mnuZoomIn2 Or sender Is tbZoomIn Then
                    .ZoomIn()
                ElseIf sender Is mnuZoomOut Or sender Is mnuZoomOut2 Or sender Is tbZoomOut Then
                    .ZoomOut()
                ElseIf sender Is mnuZoomPrevious Or sender Is mnuZoomPrevious2 Or sender Is tbZoomPrevious Then
                    .ZoomToPrevious()
                ElseIf sender Is mnuZoomExtents Or sender Is mnuZoomExtents2 Or sender Is tbZoomExtents Then
                    ZoomExtents()
                ElseIf sender Is mnuPan Or sender Is mnuPan2 Or sender Is tbPan Then
                    .FunctionMode = DotSpatial.Controls.FunctionMode.Pan
                ElseIf sender Is mnuCopyToClipboard Or sender Is mnuCopyClipboard2 Or sender Is tbCopy Then
                    ' Processes pending messages, such as repaints, before the map image is
                    ' copied.
                    Application.DoEvents()
                    CopyMap(GISMap)
                End If
            End With

        Catch ex As Exception
            ErrorMsg("", ex)
        End Try

    End Sub

    ''' <summary>
    ''' Shows the animation toolbar and makes playback follow the menu's check state; the timer runs
    ''' only while playing. IsAnimating is set either way, which keeps ProgressComplete from
    ''' clearing the status text.
    ''' </summary>
    Private Sub mnuViewAnimate_Click(sender As System.Object, e As System.EventArgs) Handles mnuViewAnimate.Click
        Try
            'Init animation from current data in data map.
            tbAnim.Visible = True
            tbAnimPlay.Checked = mnuViewAnimate.Checked
            AnimTimer.Enabled = tbAnimPlay.Checked
            AnimationInfo.IsAnimating = True

        Catch ex As Exception
            ErrorMsg("", ex)
        End Try
    End Sub

    Private Sub mnuViewAttributes_Click(sender As System.Object, e As System.EventArgs) Handles mnuViewAttributes.Click, tbAttrTable.Click
        Try
            With New frmTable
                ' Opens the attribute table of the layer named in lstLayers; if no such layer
                ' exists, the resulting exception is reported.
                .SetShapeFile(GetLayer(GISMap, lstLayers.Text).DataSet)
                .ShowDialog(Me)
                .Dispose()
            End With
        Catch ex As Exception
            ErrorMsg("", ex)
        End Try
    End Sub

    Private Sub mnuViewData_Click(sender As System.Object, e As System.EventArgs) Handles mnuViewData.Click, tbDataTable.Click
        Try
            ' Data can be viewed only after AssignData has created the data source.
            If AnimationInfo.dsData Is Nothing Then
                WarningMsg("You must open a data table before you can view it.")
            Else
                With New frmTable
                    .SetDataSource(AnimationInfo.dsData)
                    .ShowDialog(Me)
                    .Dispose()
                End With
            End If
        Catch ex As Exception
            ErrorMsg("", ex)
        End Try
    End Sub

    ''' <summary>
    ''' Resets the wait cursor and progress bar; the status text is cleared only when not animating,
    ''' so the animation's status message survives.
    ''' </summary>
    Public Sub ProgressComplete()
        Try
            ProgressBar.Visible = False
            If Not AnimationInfo.IsAnimating Then StatusLabel.Text = ""
            StatusStripGIS.Refresh()
            Application.UseWaitCursor = False
            Application.DoEvents()
        Catch ex As Exception
            ErrorMsg("", ex)
        End Try
    End Sub

    ''' <summary>
    ''' Matches the display combo text with Like patterns, and the first match wins. For example,
    ''' text containing both "No." and "Average" gives NumResult; text matching none of them gives
    ''' None.
    ''' </summary>
    Private Function DisplayMode() As enumDisplay
        If cboDisplay.Text Like "*No.*" Then Return enumDisplay.NumResult
        If cboDisplay.Text Like "*Minimum*" Then Return enumDisplay.MinResult
        If cboDisplay.Text Like "*Maximum*" Then Return enumDisplay.MaxResult
        If cboDisplay.Text Like "*Average*" Then Return enumDisplay.AvgResult
        Return enumDisplay.None
    End Function

    Private Sub pgLayers_GotFocus(sender As Object, e As System.EventArgs) Handles pgLayers.GotFocus
        With lstLayers
            ' Converts the list position to a map layer index because the list is reversed: with 5
            ' items, selection 0 maps to layer 4.
            ActiveLayer = clsLayer.Reset(GISMap, .Items.Count - 1 - .SelectedIndex)
        End With
    End Sub

    ''' <summary>
    ''' Any property edit in the grid redraws the stations and marks the settings as modified.
    ''' </summary>
    Private Sub pgLayers_PropertyValueChanged(s As Object, e As System.Windows.Forms.PropertyValueChangedEventArgs) Handles pgLayers.PropertyValueChanged
        RefreshStationsDisplay()
        IsModified = True
    End Sub


#End Region

End Class
