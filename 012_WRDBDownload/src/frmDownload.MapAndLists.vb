' Lets the user choose a map area, stations, parameters and series for download on a map-driven
' form, and draws that selection on the map. Dragging a box on the map fills the lat/lon boxes and
' AreaOfInterest, then calls FillNetworkList. That method fetches networks on a worker thread,
' then calls FillStationList, which fetches stations the same way and draws agency-coded markers
' through DrawStations. Marker order matches lvStations row order, so clicking a marker toggles
' the row with the same index. Both fetches poll their thread with DoEvents and rethrow the
' provider's LastException on the UI thread, and the two ShowProgress overloads drive the progress
' panel throughout.
Imports System.Math
Imports System.Threading
Imports GMap.NET
Imports GMap.NET.WindowsForms
Imports WRDB.Controls
Imports WRDB.DataWeb
Imports WRDB.DataWeb.HISCentral

Partial Public Class frmDownload
    Inherits Form

    Private Sub tabSelect_SelectedIndexChanged(sender As Object, e As EventArgs) Handles tabSelect.SelectedIndexChanged
        Try
            ' Tabs past the first need an area of interest, and tabs past the second also need at
            ' least one station, so the user is sent back to tab 0 with an explanation.
            If (AreaOfInterest.IsEmpty And tabSelect.SelectedIndex > 0) Or
               (lvStations.Items.Count = 0 And tabSelect.SelectedIndex > 1) Then
                tabSelect.SelectedIndex = 0
                Application.DoEvents()
                WarningMsg("Please select your desired Data Source and date range, and then specify your area of interest on the map by clicking the Set Area of Interest button (or by holding the Control key) and dragging the corners of a box on the map until one or more stations is shown.")
            ElseIf tabSelect.SelectedTab Is TabPageParameters Then
                ' Parameter-group and HISCentral providers refill the list on every visit, because
                ' their parameters depend on the current group or station selection; other
                ' providers fill it only once while it is empty.
                Select Case WebProvider.ProviderType
                    Case DataWeb.clsWebProvider.enumProviderType.ParameterGroupsWSDL
                        FillParameterGroupList()
                    Case DataWeb.clsWebProvider.enumProviderType.HISCentralWSDL
                        FillParameterList()
                    Case Else
                        If lvParameters.Items.Count = 0 Then FillParameterList()
                End Select
            ElseIf tabSelect.SelectedTab Is TabPageSeries Then
                If lvParameters.Items.Count = 0 Then FillParameterList()
                FillSeriesList()
            End If
            ' Tab index 4 gives focus to the series list so it can be used from the keyboard at
            ' once.
            If tabSelect.SelectedIndex = 4 Then lvSeries.Select()
        Catch ex As Exception
            ErrorMsg(, ex)
        End Try
    End Sub

    Private Sub txtFilterParmName_TextChanged(sender As Object, e As EventArgs) Handles txtFilterParmName.TextChanged
        With txtFilterParmName
            ' The box is made multiline so that pressing Enter adds a CrLf, which is the signal to
            ' apply the filter rather than refiltering on every keystroke.
            If .Visible Then
                .AcceptsReturn = True
                .Multiline = True
                .WordWrap = False 'MUST PRECEDE .Text = setting!
                If .Text.EndsWith(ControlChars.CrLf) Then
                    ' Assigning Text here raises TextChanged again, but the new text no longer
                    ' ends in CrLf, so the second pass does nothing. The box stays disabled while
                    ' the lists refill, since the refill pumps messages.
                    .Text = .Text.Replace(ControlChars.CrLf, "")
                    .Enabled = False
                    FillParameterList()
                    FillSeriesList()
                    .Enabled = True
                    .Focus()
                End If
            End If
        End With
    End Sub

    Private Sub txtFilterStaName_TextChanged(sender As Object, e As EventArgs) Handles txtFilterStaName.TextChanged
        With txtFilterStaName
            ' Works like the parameter filter: Enter applies the station-name filter by refetching
            ' stations; FillStationList reads this text in upper case.
            If .Visible Then
                .AcceptsReturn = True
                .Multiline = True
                .WordWrap = False 'MUST PRECEDE .Text = setting!
                If .Text.EndsWith(ControlChars.CrLf) Then
                    .Text = .Text.Replace(ControlChars.CrLf, "")
                    .Enabled = False
                    FillStationList()
                    .Enabled = True
                    .Focus()
                End If
            End If
        End With
    End Sub

    ''' <summary>Define descendant nodes as having the same checked status as the parent.</summary>
    Private Sub SetAllChecks(Node As TreeNode, Checked As Boolean)
        ' Assigning Checked in code raises AfterCheck with Action Unknown, which
        ' tvParameter_AfterCheck ignores, so the recursion does not re-enter the handler.
        Node.Checked = Checked
        For Each ChildNode As TreeNode In Node.Nodes
            SetAllChecks(ChildNode, Checked) 'recursive
        Next
    End Sub

    Private Sub tvParameter_AfterCheck(sender As Object, e As TreeViewEventArgs)
        'triggered by both mouse-click and keyboard-spacebar
        If e.Action = TreeViewAction.ByKeyboard Or e.Action = TreeViewAction.ByMouse Then
            ' Only user actions cascade a check to all descendants; programmatic changes made by
            ' SetAllChecks fall through, avoiding repeated cascades.
            SetAllChecks(e.Node, e.Node.Checked)
        End If
    End Sub

    Private Sub DrawRect(LatLon1 As GMap.NET.PointLatLng, LatLon2 As GMap.NET.PointLatLng)
        'Draw a rectangle of latlon coordinates using the rectangle layer.
        Dim LatLonPts As New List(Of PointLatLng)
        ' The five points trace the box corners in order and close it by repeating the first
        ' point. For example, (35,-84) and (34,-83) give
        ' (35,-84),(34,-84),(34,-83),(35,-83),(35,-84).
        LatLonPts.Add(New PointLatLng(LatLon1.Lat, LatLon1.Lng))
        LatLonPts.Add(New PointLatLng(LatLon2.Lat, LatLon1.Lng))
        LatLonPts.Add(New PointLatLng(LatLon2.Lat, LatLon2.Lng))
        LatLonPts.Add(New PointLatLng(LatLon1.Lat, LatLon2.Lng))
        LatLonPts.Add(New PointLatLng(LatLon1.Lat, LatLon1.Lng))
        ' Removing the previous polygon keeps only one rectangle on the layer while the mouse drag
        ' redraws it.
        lyrRect.Polygons.Clear() 'has effect only with Live map updating
        Dim rect = New GMapPolygon(LatLonPts, "Rect")
        rect.Fill = Brushes.Transparent
        Dim MyPen As New Pen(Brushes.Red, 3)
        MyPen.DashStyle = Drawing2D.DashStyle.DashDot
        rect.Stroke = MyPen
        lyrRect.Polygons.Add(rect)
    End Sub

    Private Sub DrawStations()
        'Draw the station/site locations on the map image, coding by agency.
        Try
            Dim i As Integer = 0 'site counter
            Dim agencyInitials As New List(Of String)
            'Determine agency abbreviations for marker identification, and assign colors:
            For Each kvp As KeyValuePair(Of String, clsWebProvider.clsAgency) In WebProvider.dictAgencies
                ' Colors are reused in cycle; with three colors the fourth agency (i = 3) gets
                ' color 3 Mod 3 = 0, the same as the first.
                kvp.Value.Color = lstColors(i Mod lstColors.Length) 'recycle if needed
                Dim ch As Char = "A"
                ' The letter is the first initial of a word in the agency name not yet taken by an
                ' earlier agency. Failing that it stays "A". With no name it is the first letter
                ' of the agency code, which may repeat an earlier letter.
                If String.IsNullOrEmpty(kvp.Value.AgencyName) Then
                    If Not String.IsNullOrEmpty(kvp.Value.AgencyCode) Then
                        ch = kvp.Value.AgencyCode.ToUpper.Substring(0, 1)
                    End If
                Else
                    ' Example: "Geological Survey" takes G; a later "Global Water" skips G and
                    ' takes W.
                    For Each w As String In kvp.Value.AgencyName.Split(" "c)
                        If Not String.IsNullOrEmpty(w) Then
                            Dim a As String = w.ToUpper.Substring(0, 1)
                            If Not agencyInitials.Contains(a) Then
                                ch = a
                                Exit For
                            End If
                        End If
                    Next
                End If
                ' Only A-Z letters are kept, since the marker resource name is built from the
                ' letter.
                If ch < "A" Or ch > "Z" Then ch = "A"
                If Not agencyInitials.Contains(ch) Then agencyInitials.Add(ch)
                kvp.Value.Letter = ch
                i += 1
            Next
            MapImageList.Images.Clear()
            If lyrStations IsNot Nothing Then lyrStations.Markers.Clear()
            Dim agencies As New List(Of String)
            For idx As Integer = 0 To lvStations.Items.Count - 1
                Dim agency As String = WebProvider.dictStations(lvStations.Items(idx).Text).AgencyName
                If Not agencies.Contains(agency) Then agencies.Add(agency)
            Next
            ' At most 1000 markers are drawn, matching the 1000-row cap in FillStationList. Marker
            ' index ndx must equal lvStations row ndx, because Map_MouseClick relies on that
            ' pairing.
            For ndx As Integer = 0 To Math.Min(1000, lvStations.Items.Count) - 1
                Dim Station As clsWebProvider.clsStation = GetStation(ndx)
                ' Unchecked stations, and checked stations whose agency is not in dictAgencies,
                ' keep the default pink "A" marker.
                Dim sMarker As String = "pink_MarkerA"
                If lvStations.Items(ndx).Checked Then
                    If WebProvider.dictAgencies.ContainsKey(Station.AgencyCode) Then
                        sMarker = String.Format("{0}_Marker{1}", WebProvider.dictAgencies(Station.AgencyCode).Color, WebProvider.dictAgencies(Station.AgencyCode).Letter)
                    End If
                    ' The image list is keyed by agency code and stores the marker of the first
                    ' checked station seen for that agency.
                    If Not MapImageList.Images.ContainsKey(Station.AgencyCode) Then
                        Dim img As Image = My.Resources.ResourceManager.GetObject(sMarker)
                        MapImageList.Images.Add(Station.AgencyCode, img)
                    End If
                End If
                'Add a marker for this station:
                lyrStations.Markers.Add(New GMapMarkerStation(
                                        New PointLatLng(Station.Latitude, Station.Longitude),
                                        0.75,
                                        Station.StationID & ControlChars.CrLf & Station.StationName,
                                        sMarker))
                ' Tooltips (station ID and name on two lines) follow the chkTooltips setting at
                ' draw time only; changing the box needs a redraw.
                lyrStations.Markers(ndx).ToolTipMode = IIf(chkTooltips.Checked, MarkerTooltipMode.OnMouseOver, MarkerTooltipMode.Never)
            Next
            lvNetworks.SmallImageList = MapImageList
            For idx As Integer = 0 To lvNetworks.Items.Count - 1
                Dim item As ListViewItem = lvNetworks.Items(idx)
                ' Each network row looks up its icon by its Tag in MapImageList, whose keys are
                ' agency codes. A Tag with no matching key shows no icon.
                item.ImageKey = CStr(item.Tag)
            Next
            lvNetworks.AutoResizeColumns()
        Catch ex As Exception
            ErrorMsg(, ex)
        End Try
    End Sub

    Private Sub ClearStations()
        MapImageList.Images.Clear()
        If lyrStations IsNot Nothing Then lyrStations.Markers.Clear() 'has effect only with Live map updating
    End Sub

    Private Sub ClearAOI()
        'Clear the graphic showing the area of interest, and reset the AOI dimensions:
        If lyrRect IsNot Nothing Then lyrRect.Polygons.Clear() 'has effect only with Live map updating
        ' A zero width makes AreaOfInterest report IsEmpty, which tabSelect, FillNetworkList and
        ' FillStationList all test.
        AreaOfInterest.Width = 0 'clears the rectangle
    End Sub

    Private Sub Map_MouseClick(sender As Object, e As MouseEventArgs) Handles Map.MouseClick
        If Map.IsMouseOverMarker Then
            'Toggle the Checked status of all stations co-located at this marker:
            For idx As Integer = 0 To lyrStations.Markers.Count - 1
                ' Several markers can be under the mouse when stations share a location, so every
                ' hovered marker's row is toggled.
                If lyrStations.Markers(idx).IsMouseOver Then
                    lvStations.Items(idx).Checked = Not lvStations.Items(idx).Checked
                End If
            Next
            ' Redrawing recolors the toggled stations. For HISCentral the parameter list also
            ' depends on which stations are checked.
            DrawStations()
            If WebProvider.ProviderType = clsWebProvider.enumProviderType.HISCentralWSDL Then
                FillParameterList()
            End If
            UpdateResultCount()
            ShowProgress(False)
        End If
    End Sub

    'Event handlers for drawing the area-of-interest rectangle:
    Private Sub Map_MouseDown(sender As Object, e As MouseEventArgs) Handles Map.MouseDown
        ' A drag starts with the left button plus either Ctrl or the Set Area of Interest mode;
        ' LatLonPt1 stays fixed as the anchor corner.
        If e.Button = MouseButtons.Left AndAlso (Control.ModifierKeys = Keys.Control Or AOIButtonClicked) Then
            With Map
                LatLonPt1 = .FromLocalToLatLng(e.X, e.Y)
                RectActive = True
            End With
        End If
    End Sub

    Private Sub Map_MouseMove(sender As Object, e As MouseEventArgs) Handles Map.MouseMove
        ' RectActive guards against moves that did not begin with a valid MouseDown on the map.
        If RectActive AndAlso e.Button = MouseButtons.Left AndAlso (Control.ModifierKeys = Keys.Control Or AOIButtonClicked) Then
            With Map
                LatLonPt2 = .FromLocalToLatLng(e.X, e.Y)
                DrawRect(LatLonPt1, LatLonPt2)
            End With
        End If
    End Sub

    Private Sub Map_MouseUp(sender As Object, e As MouseEventArgs) Handles Map.MouseUp
        If RectActive AndAlso e.Button = MouseButtons.Left Then
            AOIButtonClicked = False
            lblSetAOI.Visible = False
            btnSetAOI.Visible = True
            'Set Data Source AOI coords here:
            txtLatMin.Text = Round(Min(LatLonPt1.Lat, LatLonPt2.Lat), 4)
            txtLatMax.Text = Round(Max(LatLonPt1.Lat, LatLonPt2.Lat), 4)
            txtLonMin.Text = Round(Min(LatLonPt1.Lng, LatLonPt2.Lng), 4)
            txtLonMax.Text = Round(Max(LatLonPt1.Lng, LatLonPt2.Lng), 4)
            RectActive = False
            With AreaOfInterest
                ' Example: a drag from (35.1,-84.2) to (34.9,-83.8) gives X = -84.2, Width = 0.4,
                ' Y = 34.9 and Height = 0.2, so X/Width are longitude and Y/Height are latitude.
                .X = CSng(txtLonMin.Text)
                .Width = CDbl(txtLonMax.Text) - .X
                .Y = CSng(txtLatMin.Text)
                .Height = CDbl(txtLatMax.Text) - .Y
                lblInfo.Visible = False
                pnlResults.Visible = True
                FillNetworkList() 'if successful, FillStationList() will be called from there (inefficient but simpler)
            End With
        End If
    End Sub

    Private Sub Map_OnMapZoomChanged() Handles Map.OnMapZoomChanged
        With Map
            ' The trackbar holds the zoom relative to MinZoom. For example, with MinZoom 2 and
            ' zoom 10 the trackbar shows 8, and trkZoom_ValueChanged adds MinZoom back.
            trkZoom.Value = CInt(.Zoom - .MinZoom)
        End With
    End Sub

    Private Sub trkZoom_ValueChanged(sender As Object, e As EventArgs) Handles trkZoom.ValueChanged
        With Map
            .Zoom = CDbl(trkZoom.Value + .MinZoom)
        End With
    End Sub

#Region "Pan the Map"
    Private Sub picPanUp_Click(sender As Object, e As EventArgs) Handles picPanUp.Click
        With Map
            ' Each pan button moves the center by half the visible span, so half of the old view
            ' stays on screen.
            .Position = New PointLatLng(.Position.Lat + .CurrentViewArea.HeightLat / 2, .Position.Lng)
        End With
    End Sub

    Private Sub picPanDn_Click(sender As Object, e As EventArgs) Handles picPanDn.Click
        With Map
            .Position = New PointLatLng(.Position.Lat - .CurrentViewArea.HeightLat / 2, .Position.Lng)
        End With
    End Sub

    Private Sub picPanLt_Click(sender As Object, e As EventArgs) Handles picPanLt.Click
        With Map
            .Position = New PointLatLng(.Position.Lat, .Position.Lng - .CurrentViewArea.WidthLng / 2)
        End With
    End Sub

    Private Sub picPanRt_Click(sender As Object, e As EventArgs) Handles picPanRt.Click, PictureBox1.Click
        With Map
            .Position = New PointLatLng(.Position.Lat, .Position.Lng + .CurrentViewArea.WidthLng / 2)
        End With
    End Sub
#End Region

    Private Function ShowProgress(ValueOrIncrement As Integer,
                               Optional MaxValue As Integer = -1,
                               Optional Text As String = "") As Boolean
        ' With MaxValue = -1 the value is an increment added to the bar; otherwise it sets the
        ' maximum and an absolute value. Either way it is clamped to Maximum, so ShowProgress(150,
        ' 100) shows 100.
        If MaxValue = -1 Then
            ProgressBar1.Value = Min(ProgressBar1.Maximum, ProgressBar1.Value + ValueOrIncrement)
        Else
            ProgressBar1.Maximum = MaxValue
            ProgressBar1.Value = Min(ProgressBar1.Maximum, ValueOrIncrement)
        End If
        lblProgress.Text = Text
        ProgressTimer.Interval = 1000
        ProgressTimer.Enabled = True
        Application.DoEvents()
        ' Callers can check the result to stop work once the user has cancelled.
        Return Not Cancelled
    End Function
    Private Sub ProgressTimer_Tick(sender As Object, e As EventArgs) Handles ProgressTimer.Tick
        ' The tick does the delayed showing of the panel, then turns itself off so it fires once
        ' per arming.
        Dim Show As Boolean = True
        pnlProgress.Visible = Show
        lnkCancel.Visible = Show
        lblInfo.Visible = Not Show And AreaOfInterest.IsEmpty
        pnlResults.Visible = Not Show And Not AreaOfInterest.IsEmpty
        Cursor = IIf(Show, Cursors.WaitCursor, Cursors.Default)
        ProgressTimer.Enabled = False
    End Sub

    Private Sub ShowProgress(ShowIt As Boolean,
                               Optional MaxValue As Integer = -1,
                               Optional Text As String = "")
        ' LastTime starts at the minimum date, so the first request to show always takes the
        ' delayed path.
        Static LastTime As Date = Nothing
        Try
            Cancelled = False
            ProgressBar1.Value = 0
            If Text = "" Then Text = "Initializing..."
            lblProgress.Text = Text
            ' The maximum is set one above MaxValue, so a value equal to MaxValue never fills the
            ' bar completely.
            If MaxValue > 0 Then ProgressBar1.Maximum = (MaxValue + 1)
            ' A show request more than a second after the last immediate update is delayed by the
            ' timer, so quick operations never flash the panel. A hide, or a show within that
            ' second, takes effect at once and cancels any pending timer show.
            If ShowIt And Now.Subtract(LastTime).TotalSeconds > 1 Then
                ProgressTimer.Interval = 1000
                ProgressTimer.Enabled = True
            Else
                ProgressTimer.Enabled = False
                pnlProgress.Visible = ShowIt
                lblInfo.Visible = Not ShowIt And AreaOfInterest.IsEmpty
                pnlResults.Visible = Not ShowIt And Not AreaOfInterest.IsEmpty
                Cursor = IIf(ShowIt, Cursors.WaitCursor, Cursors.Default)
                LastTime = Now
            End If
            Application.DoEvents()
        Catch ex As Exception
        End Try
    End Sub

    Private Sub FillNetworkList()
        Dim Provider As clsWebProvider
        Try
            With AreaOfInterest
                ' No request is made unless all four rectangle values are nonzero, so a box whose
                ' rounded minimum longitude or latitude is exactly 0 also stops here.
                If .IsEmpty OrElse .X = 0 OrElse .Y = 0 OrElse .Width = 0 OrElse .Height = 0 Then Exit Sub
                ShowProgress(True, Text:="Retrieving available networks...")
                Provider = WebProvider
                ' GetNetworks runs on its own thread with AreaOfInterest as the parameter. The
                ' loop below sleeps 200 ms and pumps messages until the thread ends, keeping the
                ' form responsive.
                Dim t As New Thread(AddressOf Provider.GetNetworks)
                t.Start(AreaOfInterest)
                While t.IsAlive
                    Thread.Sleep(200)
                    Application.DoEvents()
                End While
                ' Errors on the worker thread are stored in LastException, then rethrown here so
                ' the Catch below reports them on the UI thread.
                If Provider.LastException IsNot Nothing Then Throw Provider.LastException
                'SUCCESS
                Provider = Nothing
                With lvNetworks
                    .Visible = False
                    .Sorting = SortOrder.Ascending
                    .MultiSelect = False
                    .FullRowSelect = True
                    .HideSelectedRow = False
                    .CheckOnClick = False 'no effect on plain listview items!
                    .Clear()
                    .AddColumns({"Name"})
                    ' Only parameter-group and HISCentral providers list networks; for other
                    ' provider types the list stays with just its column.
                    Select Case WebProvider.ProviderType
                        Case clsWebProvider.enumProviderType.ParameterGroupsWSDL
                            For Each Network As String In WebProvider.lstProviders
                                lvNetworks.AddRow(Network, {Network})
                            Next
                        Case clsWebProvider.enumProviderType.HISCentralWSDL
                            For Each Network As ServiceInfo In WebProvider.dictNetworks.Values
                                lvNetworks.AddRow(Network.NetworkName, {Network.Title})
                            Next
                    End Select
                    .AutoResizeColumns()
                    .Visible = True
                    .Enabled = True
                    lblNumNetworks.Text = String.Format("Available Networks: {0}", lvNetworks.Items.Count)
                End With
                ' The station list is refreshed after every network fetch, even when the network
                ' list is empty.
                FillStationList()
                If Not AreaOfInterest.IsEmpty Then
                    Select Case WebProvider.ProviderType
                        ' These three provider types go straight to the second tab (index 1); the
                        ' others return to the first tab.
                        Case clsWebProvider.enumProviderType.NCDC, clsWebProvider.enumProviderType.ParameterGroupsWSDL, clsWebProvider.enumProviderType.HISCentralWSDL
                            tabSelect.SelectedIndex = 1
                        Case Else
                            tabSelect.SelectedIndex = 0
                    End Select
                End If
            End With
        Catch ex As Exception
            ErrorMsg(, ex)
        Finally
            ShowProgress(False)
        End Try
    End Sub
    Private Sub FillStationList()
        Dim Provider As clsWebProvider
        Dim j As Integer
        Dim mess As String
        Try
            If AreaOfInterest.IsEmpty Then
                Exit Sub
            End If
            lvNetworks.Enabled = False
            Dim Area As New RectangleF(CSng(txtLonMin.Text), CSng(txtLatMax.Text), CDbl(txtLonMax.Text) - CDbl(txtLonMin.Text), CDbl(txtLatMin.Text) - CDbl(txtLatMax.Text))
            ' The old stations are discarded before fetching. Parameters and series are cleared
            ' below because they depend on the station set.
            WebProvider.dictStations.Clear()
            lblNumStations.Text = ""
            txtFilterParmName.Text = ""
            lvStations.Visible = False
            ShowProgress(True, Text:="Getting available stations...")
            lvStations.AddColumns({"Station ID", "Station Name", "Agency"})
            'Reset dependent lists:
            lvParameters.Clear()
            lvSeries.Clear()
            'Get WebProvider with settings from this Form:
            Provider = WebProvider
            ' The provider takes a snapshot of the form's dates, NCDC choices and the current
            ' network, station, parameter and series selections before the worker thread starts.
            Provider.Initialize(dtStart.Value, dtEnd.Value, lstNCDCDataset.SelectedIndex, lstNCDCCountry.Text, lstNCDCState.Text, GetSelectedNetworkIDs, GetSelectedStations, GetSelectedParameters, GetSelectedSeries)
            'Initialize the progress information for displaying progress and monitoring for cancellation:
            j = 0 '# of records retrieved so far
            mess = "" 'progress message
            ' The filter is read into a local before the thread starts, so the lambda never
            ' touches the text box from the worker thread.
            Dim StaName As String = txtFilterStaName.Text.ToUpper
            Dim t As New Thread(Sub() Provider.GetStations(StaName))
            t.Start()
            While t.IsAlive
                Thread.Sleep(200)
                ' GetProgress reports through ByRef j and mess; when it returns True, the bar
                ' shows j out of 100.
                If Provider.GetProgress(j, mess) Then ShowProgress(j, 100, mess)
                ' On cancel the method leaves at once; the Finally block still re-enables the
                ' network list and hides progress.
                If Provider.Cancelled Then Exit Sub
                Application.DoEvents()
            End While
            If Provider.LastException IsNot Nothing Then Throw Provider.LastException
            ' An empty result is reported only for HISCentral with networks checked; in other
            ' cases the empty list is simply shown.
            If Provider.dictStations.Count = 0 AndAlso
               Provider.ProviderType = clsWebProvider.enumProviderType.HISCentralWSDL AndAlso
               lvNetworks.CheckedItems.Count > 0 Then
                WarningMsgFmt("No stations having data were found for the selected networks in the specified area of interest for the requested date range ({0:d} - {1:d}). Enlarge your area, broaden your date range, or select a different network.", dtStart.Value, dtEnd.Value)
                Exit Sub
            End If
            'SUCCESS
            Provider = Nothing
            For Each Station In WebProvider.dictStations.Values
                lvStations.AddRow(Station.StationID,
                                  {Station.StationID, Station.StationName, Station.AgencyName})
                ' Rows are capped at 1000, but the label below still shows the full count from
                ' dictStations.
                If lvStations.Items.Count >= 1000 Then Exit For 'limit maximum number of stations to avoid performance problems
            Next
            lblNumStations.Text = String.Format("Available Stations: {0}", WebProvider.dictStations.Count)
            If WebProvider.dictStations.Count > 1000 Then lblNumStations.Text &= String.Format(" (only {0} shown)", lvStations.Items.Count)
            With lvStations
                ' All listed stations start checked, so DrawStations draws each with its agency
                ' color and letter.
                .CheckAll(True)
                .AutoResizeColumns()
                .Visible = True
                .Enabled = True
            End With
            DrawStations() 'display all stations (agency-coded) on the map
            'Update other lists relying on station choices being made:
            If WebProvider.ProviderType = clsWebProvider.enumProviderType.HISCentralWSDL Then
                FillParameterList()
                FillSeriesList()
            End If
            UpdateResultCount()
        Catch ex As Exception
            ErrorMsg("Unable to connect to database server; you may not have permission to view these data.", ex)
        Finally
            lvNetworks.Enabled = True
            ShowProgress(False)
        End Try
    End Sub

    Private Sub FillParameterGroupList()
        With WebProvider
            .GetParameterGroups()
            cboParmGroup.Items.Clear()
            ' Index 0 is a placeholder meaning no group. Setting SelectedIndex to 0 below raises
            ' cboParmGroup_SelectedIndexChanged, which fills the parameter list.
            cboParmGroup.Items.Add("(Select Individual Parameters)")
            For Each kvp As KeyValuePair(Of String, String) In .dictParameterGroups
                cboParmGroup.Items.Add(kvp.Key)
            Next
            cboParmGroup.SelectedIndex = 0
        End With
    End Sub

    Private Sub cboParmGroup_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboParmGroup.SelectedIndexChanged
        ' The provider receives the combo text, which for index 0 is the placeholder string rather
        ' than a group key.
        WebProvider.SelectedParameterGroup = cboParmGroup.Text
        FillParameterList()
    End Sub

End Class
