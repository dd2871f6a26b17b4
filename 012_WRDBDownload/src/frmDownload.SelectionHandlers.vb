Imports WRDB.Controls
Imports WRDB.Controls.Extensions
Imports WRDB.DataWeb
Imports System.Net
Imports GMap.NET
Imports GMap.NET.WindowsForms
Imports System.Drawing.Drawing2D
Imports GMap.NET.MapProviders

Partial Public Class frmDownload
    Inherits System.Windows.Forms.Form

    'private variables

#Region "Link Labels"
    ''' <summary>
    ''' Window position and control values go through modCommon, but the two NCDC lists and the map
    ''' view are saved separately under this form's name so that Load can read them back with its
    ''' own defaults.
    ''' </summary>
    Private Sub frmDownload_FormClosed(sender As Object, e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        'save last position of window
        modCommon.SaveWindowPos(REGAPP, Me)

        'save values of input controls
        modCommon.SaveControlValues(REGAPP, Me)

        ' The list text is stored rather than the index, so Load restores the choice by assigning
        ' Text, and the choice survives a change in list order.
        SaveSetting(REGAPP, Me.Name, Me.lstNCDCCountry.Name, Me.lstNCDCCountry.Text)
        SaveSetting(REGAPP, Me.Name, Me.lstNCDCState.Name, Me.lstNCDCState.Text)
        ' CStr formats with the current culture, and Load converts the strings back to Double
        ' implicitly, also with the current culture.
        SaveSetting(REGAPP, Me.Name, "MapLat", CStr(Map.Position.Lat))
        SaveSetting(REGAPP, Me.Name, "MapLon", CStr(Map.Position.Lng))
        SaveSetting(REGAPP, Me.Name, "Zoom", CStr(Map.Zoom))
    End Sub
    Private Sub frmDownload_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load
        Try
            ' The map stays hidden until both overlays exist and the saved view has been applied.
            Map.Visible = False
            ' The position of each entry matters: lstDataSource_SelectedIndexChanged passes
            ' SelectedIndex to clsWebProvider.GetWebProvider, so inserting or reordering entries
            ' changes which provider an entry creates.
            With Me.lstDataSource.Items
                .Add("USEPA STORET/WQX Water Quality")
                .Add("USGS NWIS Water-Quality")
                .Add("USGS NWIS Daily Values")
                .Add("USGS NWIS Real-time Instantaneous")
                .Add("NOAA NCDC Meteorologic Data")
                .Add("Water Quality Portal")
                'the HIS Central catalog, whose networks and series the form's HISCENTRAL branches show
                .Add("CUAHSI HIS Central")
            End With
            ' Moving the selection from -1 to 0 raises lstDataSource_SelectedIndexChanged, so a
            ' WebProvider exists and the tabs are set before the rest of Load runs.
            lstDataSource.SelectedIndex = 0

            'restore last window position and size
            GetWindowPos(REGAPP, Me)

            'populate the map type combobox
            With Me.cboMapType
                ' Sorted makes the combo alphabetical, whatever order GMapProviders.List uses.
                .DropDownStyle = ComboBoxStyle.DropDownList
                .MaxDropDownItems = 50
                .Sorted = True
                .Items.Clear()
                For Each mapProvider As GMapProvider In GMapProviders.List
                    Dim sMapName As String = mapProvider.Name
                    ' Only providers whose names start with one of these prefixes are offered, and
                    ' names containing CHINA or KOREA are then dropped.
                    If sMapName.ToUpper.StartsWith("ARCGIS") _
                        Or sMapName.ToUpper.StartsWith("BING") _
                        Or sMapName.ToUpper.StartsWith("GOOGLE") _
                        Or sMapName.ToUpper.StartsWith("OPENSTREET") _
                        Or sMapName.ToUpper.StartsWith("OVI") _
                        Or sMapName.ToUpper.StartsWith("YAHOO") Then
                        If Not (sMapName.ToUpper.Contains("CHINA") Or sMapName.ToUpper.Contains("KOREA")) Then
                            ' Underscores are shown as spaces, so a name A_B appears as "A B".
                            ' cboMapType_SelectedIndexChanged turns the spaces back into
                            ' underscores to find the provider.
                            .Items.Add(sMapName.Replace("_", " "))
                        End If
                    End If
                Next
            End With

            'restore last desaults
            Try : modCommon.GetControlValues(REGAPP, Me) : Catch ex As Exception : End Try

            'populate the list of countries
            For Each code As String In clsWebProvider.GetCountryCodes.Keys
                ' ProperCase turns a key such as "united states" into "United States". That is the
                ' form the saved text, the default and the UNITED STATES comparison in
                ' lstNCDCCountry_SelectedIndexChanged all rely on.
                lstNCDCCountry.Items.Add(StrConv(code, VbStrConv.ProperCase))
            Next
            ' Assigning Text selects the matching item and raises both country handlers. The
            ' station fill still waits, because no dataset is selected until later in Load.
            lstNCDCCountry.Text = GetSetting(REGAPP, Me.Name, Me.lstNCDCCountry.Name, "United States")

            'populate the list of states
            For Each code As String In clsWebProvider.GetStateCodes.Keys
                lstNCDCState.Items.Add(code)
            Next
            lstNCDCState.Sorted = True
            ' Georgia is used when no state was saved. The list is sorted before the text is set,
            ' so the lookup uses the final order.
            lstNCDCState.Text = GetSetting(REGAPP, Me.Name, Me.lstNCDCState.Name, "Georgia")

            'populate the list of NCDC datasets
            With Me.lstNCDCDataset.Items
                .Clear()
                .Add("Daily")
                .Add("Integrated Surface Hourly")
                .Add("Integrated Surface Daily")
            End With
            ' This is the last of the three NCDC selections to be set, so here
            ' lstNCDC_SelectedIndexChanged can pass its guard and fill the station list, provided
            ' the restored country and state texts matched items.
            lstNCDCDataset.SelectedIndex = 0

            'setup map
            With Map
                ' When nothing is saved, the map opens at latitude 51, longitude -132. The saved
                ' strings are converted implicitly to Double.
                .Position = New PointLatLng(GetSetting(REGAPP, Me.Name, "MapLat", CStr(51)), GetSetting(REGAPP, Me.Name, "MapLon", CStr(-132)))
                .MinZoom = 2
                .MaxZoom = 15
                ' The track bar counts zoom steps from MinZoom: 15 - 2 gives a range of 0 to 13,
                ' one position for each of the 14 zoom levels.
                trkZoom.Maximum = .MaxZoom - .MinZoom
                ' Zoom 4 is used when no zoom was saved.
                .Zoom = GetSetting(REGAPP, Me.Name, "Zoom", CStr(4))
                .MouseWheelZoomType = MouseWheelZoomType.ViewCenter
                .IgnoreMarkerOnMouseWheel = True
                ' Panning is moved to the middle mouse button.
                .DragButton = MouseButtons.Middle
                ' The rectangle overlay is added before the stations overlay, so station markers
                ' draw above the area-of-interest box.
                lyrRect = New GMapOverlay(Map, "Rect") : .Overlays.Add(lyrRect)
                ' The text boxes were refilled by GetControlValues. The box is redrawn only when
                ' all four values are numeric, from the north-west corner (LatMax, LonMin) to the
                ' south-east corner (LatMin, LonMax).
                If IsNumeric(txtLatMax.Text) AndAlso IsNumeric(txtLatMin.Text) AndAlso IsNumeric(txtLonMax.Text) AndAlso IsNumeric(txtLonMin.Text) Then
                    DrawRect(New PointLatLng(CDbl(txtLatMax.Text), CDbl(txtLonMin.Text)), New PointLatLng(CDbl(txtLatMin.Text), CDbl(txtLonMax.Text)))
                End If
                lyrStations = New GMapOverlay(Map, "Stations") : .Overlays.Add(lyrStations)

                'loading outside routines first ensures GMap.NET is initialized
                Map.Visible = True
            End With

            'restore proxy info for GMap.NET
            GMapProvider.WebProxy = WebRequest.DefaultWebProxy
            ' GMap.NET tile requests use the system proxy with the logged-on user's credentials.
            GMapProvider.WebProxy.Credentials = CredentialCache.DefaultCredentials
        Catch ex As Exception
            ErrorMsg("", ex)
        End Try
    End Sub
    Private Sub btnCancel_Click(sender As Object, e As System.EventArgs) Handles btnCancel.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
    ''' <summary>
    ''' DialogResult is set only when GetResults succeeds, and setting it closes a modal form. When
    ''' GetResults fails, the dialog stays open so the user can correct the input.
    ''' </summary>
    Private Sub btnOK_Click(sender As Object, e As System.EventArgs) Handles btnOK.Click
        If Me.GetResults Then
            Me.DialogResult = System.Windows.Forms.DialogResult.OK
        End If
    End Sub
    Private Sub btnHelp_Click(sender As Object, e As System.EventArgs) Handles btnHelp.Click
        ShowHelp(modHelp.enumHelpManuals.WRDB, modHelp.enumHelpTopics.import_download)
    End Sub
#End Region
#Region "Map Control"
    ''' <summary>
    ''' Enters area-selection mode: the button is swapped for the label, any old box is erased, and
    ''' a zero Width marks AreaOfInterest as not set.
    ''' </summary>
    Private Sub btnSetAOI_Click(sender As Object, e As EventArgs) Handles btnSetAOI.Click
        AOIButtonClicked = True
        btnSetAOI.Visible = False
        lblSetAOI.Visible = True
        'clear any drawn rectangle
        lyrRect.Polygons.Clear()
        AreaOfInterest.Width = 0
    End Sub
    ''' <summary>
    ''' Leaves area-selection mode and resets everything that depends on an area, including the
    ''' station markers already drawn.
    ''' </summary>
    Private Sub lblSetAOI_Click(sender As Object, e As EventArgs) Handles lblSetAOI.Click
        AOIButtonClicked = False
        btnSetAOI.Visible = True
        lblSetAOI.Visible = False
        RectActive = False
        lyrRect.Polygons.Clear()
        AreaOfInterest.Width = 0
        lyrStations.Markers.Clear()
    End Sub
    Private Sub cboMapType_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles cboMapType.SelectedIndexChanged
        'set provider for map
        For Each provider As GMapProvider In GMapProviders.List
            ' This reverses the underscore-to-space change made when the combo was filled. If no
            ' provider matches, the current map provider stays.
            If provider.Name = Me.cboMapType.Text.Replace(" ", "_") Then
                Map.MapProvider = provider : Exit For
            End If
        Next
        Map.Focus()
    End Sub
    Private Sub chkTooltips_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles chkTooltips.CheckedChanged
        ' CheckedChanged can fire while GetControlValues restores the checkbox in Load, before
        ' lyrStations is created, so the Nothing test is needed.
        If Not lyrStations Is Nothing Then
            For Each marker As GMapMarker In lyrStations.Markers
                ' IIf returns Object, which is converted implicitly to MarkerTooltipMode.
                marker.ToolTipMode = IIf(Me.chkTooltips.Checked, MarkerTooltipMode.OnMouseOver, MarkerTooltipMode.Never)
            Next
        End If
    End Sub
    ''' <summary>
    ''' A change to either date always discards the parameter list. For HIS Central it also clears
    ''' the area and the stations, so they have to be selected again for the new period.
    ''' </summary>
    Private Sub dt_Validated(sender As System.Object, e As System.EventArgs) Handles dtEnd.Validated, dtStart.Validated
        If Not Me.WebProvider Is Nothing Then
            If Me.WebProvider.ProviderType = clsWebProvider.enumProviderType.HISCENTRAL Then
                Me.ClearAOI()
                Me.ClearStations()
            End If
        End If
        Me.lvParameters.Items.Clear()
    End Sub
#End Region
#Region "Network/Source Selection"
    Private Sub lblDataSource_Click(sender As Object, e As System.EventArgs) Handles lblDataSource.Click
        ' The provider's URL is opened through the shell, normally in the default browser.
        If Not Me.WebProvider Is Nothing Then Process.Start(WebProvider.URL)
    End Sub
    Private Sub lnkCancel_LinkClicked(sender As System.Object, e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkCancel.LinkClicked
        WebProvider.Cancel()
    End Sub
    Private Sub lstDataSource_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles lstDataSource.SelectedIndexChanged
        Try
            'delete any stations from the previous data source
            ClearStations()

            'exit if nothing selected (as when form is first loading)
            If Me.lstDataSource.SelectedIndex = -1 Then Exit Sub

            'me.WebProvider is a HIS Central webservice, one of the NWIS web services, etc.
            WebProvider = clsWebProvider.GetWebProvider(Me.lstDataSource.SelectedIndex)

            If WebProvider Is Nothing AndAlso Not Debugger.IsAttached Then
                ' Without a provider, the selection falls back to entry 0. That raises this
                ' handler again, and entry 0 gets its own provider.
                WarningMsg("This data source is not yet implemented.", "", Nothing, False, "WRDB Warning") : Me.lstDataSource.SelectedIndex = 0 : Exit Sub
            End If
            ' The provider is given the form's current area of interest for its station queries.
            WebProvider.AreaOfInterest = Me.AreaOfInterest

            'show/hide appropriate tabs
            Select Case WebProvider.ProviderType
                Case clsWebProvider.enumProviderType.HISCENTRAL 'wqv
                    If Not tabSelect.TabPages.Contains(Me.TabPageNetworks) Then tabSelect.TabPages.Insert(1, Me.TabPageNetworks)
                    If Not tabSelect.TabPages.Contains(Me.TabPageSeries) Then tabSelect.TabPages.Insert(tabSelect.TabPages.Count, Me.TabPageSeries)
                    If tabSelect.TabPages.Contains(Me.TabPageNCDC) Then tabSelect.TabPages.Remove(Me.TabPageNCDC)
                Case clsWebProvider.enumProviderType.NCDC 'NCDC
                    If tabSelect.TabPages.Contains(Me.TabPageNetworks) Then tabSelect.TabPages.Remove(Me.TabPageNetworks)
                    If tabSelect.TabPages.Contains(Me.TabPageSeries) Then tabSelect.TabPages.Remove(Me.TabPageSeries)
                    If Not tabSelect.TabPages.Contains(Me.TabPageNCDC) Then tabSelect.TabPages.Insert(1, Me.TabPageNCDC)
                Case clsWebProvider.enumProviderType.USGSREAL 'usgs real-time
                    If Not tabSelect.TabPages.Contains(Me.TabPageNetworks) Then tabSelect.TabPages.Insert(1, Me.TabPageNetworks)
                    If tabSelect.TabPages.Contains(Me.TabPageSeries) Then tabSelect.TabPages.Remove(Me.TabPageSeries)
                    If tabSelect.TabPages.Contains(Me.TabPageNCDC) Then tabSelect.TabPages.Remove(Me.TabPageNCDC)
                Case Else
                    If tabSelect.TabPages.Contains(Me.TabPageNetworks) Then tabSelect.TabPages.Remove(Me.TabPageNetworks)
                    If tabSelect.TabPages.Contains(Me.TabPageSeries) Then tabSelect.TabPages.Remove(Me.TabPageSeries)
                    If tabSelect.TabPages.Contains(Me.TabPageNCDC) Then tabSelect.TabPages.Remove(Me.TabPageNCDC)
            End Select

            'show/hide objects by web service type
            Select Case WebProvider.ProviderType
                ' The parameter-group table applies only to USGS real-time.
                Case clsWebProvider.enumProviderType.USGSREAL
                    tblParameterGroup.Visible = True
                Case Else : tblParameterGroup.Visible = False
            End Select

            Me.lblDataSource.Text = WebProvider.Description

            'OpenHIS - populate network info
            Me.FillNetworkList()
        Catch ex As Exception
            ErrorMsg("", ex)
        End Try
    End Sub
    Private Sub lstNCDCCountry_SelectedIndexChanged(sender As Object, e As EventArgs) Handles lstNCDCCountry.SelectedIndexChanged
        ' States apply only to the United States. The comparison is case-insensitive because the
        ' text is proper-cased.
        Me.lstNCDCState.Enabled = (Me.lstNCDCCountry.Text.ToUpper = "UNITED STATES")
    End Sub
    Private Sub lstNCDC_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles lstNCDCState.SelectedIndexChanged, lstNCDCCountry.SelectedIndexChanged, lstNCDCDataset.SelectedIndexChanged
        ' This one handler serves all three NCDC lists, and stations are fetched only when each
        ' list has a selection.
        If Me.lstNCDCDataset.SelectedIndex >= 0 AndAlso _
            Me.lstNCDCCountry.SelectedIndex >= 0 AndAlso _
            Me.lstNCDCState.SelectedIndex >= 0 Then
            'fill/resize list of stations
            FillStationList()
            DrawStations()
        End If
    End Sub
    Private Sub lv_MouseClick(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles lvNetworks.MouseClick, _
                                                                                                   lvStations.MouseClick, lvParameters.MouseClick, lvSeries.MouseClick
        Dim oLV As MyListView = CType(sender, MyListView)
        ' GetItemAt returns Nothing when the click misses every item. In that case Select One in
        ' mnuSelect_Click does nothing.
        LastItemClicked = oLV.GetItemAt(e.X, e.Y)
    End Sub
    Private Sub lvNetworks_ItemChecked(sender As System.Object, e As System.Windows.Forms.ItemCheckedEventArgs) Handles lvNetworks.ItemChecked
        ' Visible is False while mnuSelect_Click checks items in bulk, so this per-item refresh is
        ' skipped then.
        If Me.lvNetworks.Visible Then
            Me.lvNetworks.SelectedItems.Clear()
            e.Item.Selected = True
            ' Only the item just toggled becomes the selected network, whether it was checked or
            ' unchecked.
            WebProvider.SelectedNetworks.Clear()
            WebProvider.SelectedNetworks.Add(e.Item.Text)
            ' DoEvents lets the list repaint before the station fetch, which may be slow.
            Application.DoEvents()
            FillStationList()
            DrawStations()
        End If
    End Sub
    Private Sub lvNetworks_ItemSelectionChanged(sender As System.Object, e As System.Windows.Forms.ListViewItemSelectionChangedEventArgs) Handles lvNetworks.ItemSelectionChanged
        UpdateNetworkDetails()
    End Sub
    Private Sub lvSeries_ItemChecked(sender As System.Object, e As System.Windows.Forms.ItemCheckedEventArgs) Handles lvSeries.ItemChecked
        If Me.lvSeries.Visible Then
            e.Item.Selected = True
            ' The result count is updated each time a series is checked, and the progress display
            ' is then reset.
            UpdateResultCount(True)
            ShowProgress(False, -1, "")
        End If
    End Sub
    Private Sub lvParameter_ItemChecked(sender As System.Object, e As System.Windows.Forms.ItemCheckedEventArgs) Handles lvParameters.ItemChecked
        If Me.lvParameters.Visible Then
            'remove series from list
            FillSeriesList()
        End If
    End Sub
    Private Sub lvSeries_ItemSelectionChanged(sender As System.Object, e As System.Windows.Forms.ListViewItemSelectionChangedEventArgs) Handles lvSeries.ItemSelectionChanged
        UpdateSeriesDetails()
    End Sub
    ''' <summary>
    ''' Rebuilds the two-column detail list from the first selected network. The lookup depends on
    ''' the provider type, and other types leave only the empty columns.
    ''' </summary>
    Private Sub UpdateNetworkDetails()
        Try
            If lvNetworks.SelectedItems.Count = 0 Then Exit Sub
            With WebProvider
                With lvNetworkInfo
                    .Clear()
                    .Sorting = SortOrder.None
                    .CheckBoxes = False
                    .AddColumns("Item", "Value")
                    .HeaderStyle = ColumnHeaderStyle.None
                    .FullRowSelect = False
                End With
                Select Case .ProviderType
                    Case clsWebProvider.enumProviderType.USGSREAL
                        ' USGS real-time networks are plain names, so the detail is just the
                        ' matching name.
                        For Each sText As String In .lstProviders
                            If sText = lvNetworks.SelectedItems(0).Text Then lvNetworkInfo.AddRow("", "Name:", sText)
                        Next
                    Case clsWebProvider.enumProviderType.HISCENTRAL
                        ' The HIS Central service is found by Title, not by dictionary key, and
                        ' only the first match is shown.
                        For Each net As WRDB.DataWeb.HISCentral.ServiceInfo In .dictNetworks.Values
                            If net.Title = lvNetworks.SelectedItems(0).Text Then
                                With lvNetworkInfo
                                    .AddRow("", "Name:", net.NetworkName)
                                    .AddRow("", "Title:", net.Title)
                                    .AddRow("", "Citation:", net.citation)
                                    .AddRow("", "Abstract:", net.aabstract)
                                    .AddRow("", "Organization:", net.organization)
                                    .AddRow("", "Website:", net.orgwebsite)
                                    .AddRow("", "Email:", net.Email)
                                    .AddRow("", "Phone:", net.phone)
                                    .AddRow("", "Description URL:", net.ServiceDescriptionURL)
                                    .AddRow("", "Service URL:", net.servURL)
                                    .AddRow("", "Status:", net.serviceStatus)
                                    .AddRow("", "No. Sites:", CStr(net.sitecount))
                                    .AddRow("", "No. Parms:", CStr(net.variablecount))
                                    .AddRow("", "No. Values:", CStr(net.valuecount))
                                End With : Exit For
                            End If
                        Next
                End Select
                lvNetworkInfo.AutoResizeColumns(True)
            End With
        Catch ex As Exception
            ErrorMsg("", ex)
        End Try
    End Sub
    Private Sub UpdateSeriesDetails()
        Try
            If lvSeries.SelectedItems.Count = 0 Then Exit Sub
            ' The series item's Tag must hold a HISCentral.SeriesRecord. Any other object makes
            ' CType throw, and the Catch reports it.
            Dim oSeries As HISCentral.SeriesRecord = CType(lvSeries.SelectedItems(0).Tag, HISCentral.SeriesRecord)
            With lvSeriesInfo
                .Clear()
                .Sorting = SortOrder.None
                .CheckBoxes = False
                .AddColumns("Item", "Value")
                .HeaderStyle = ColumnHeaderStyle.None
                .FullRowSelect = False
                .AddRow("", "Network:", oSeries.ServCode)
                .AddRow("", "Station ID:", oSeries.location)
                .AddRow("", "Station Name:", oSeries.Sitename)
                .AddRow("", "Parm Code:", oSeries.VarCode)
                .AddRow("", "Parm Name:", oSeries.VarName)
                .AddRow("", "Medium:", oSeries.samplemedium)
                .AddRow("", "Value Type:", oSeries.valuetype)
                .AddRow("", "Time Units:", oSeries.timeunits)
                .AddRow("", "Data Type:", oSeries.datatype)
                .AddRow("", "Begin Date:", oSeries.beginDate)
                .AddRow("", "End Date:", oSeries.endDate)
                .AddRow("", "No. Values:", CStr(oSeries.ValueCount))
                .AutoResizeColumns(True)
            End With
        Catch ex As Exception
            ErrorMsg("", ex)
        End Try
    End Sub
#End Region
#Region "Parameter Selection"
    Private Sub lvStations_ItemChecked(sender As System.Object, e As System.Windows.Forms.ItemCheckedEventArgs) Handles lvStations.ItemChecked
        ' The Visible test stops this running for each item while the list is checked in bulk.
        If Me.lvStations.Visible Then
            'delete any parameters added by the previous station(s)
            Me.lvParameters.Items.Clear()

            'select all station markers
            DrawStations()

            ' Only HIS Central lists parameters and series for the checked stations. Other
            ' providers just redraw the markers.
            If WebProvider.ProviderType = clsWebProvider.enumProviderType.HISCENTRAL Then
                FillParameterList()
                FillSeriesList()
            End If

        End If
    End Sub
#End Region
#Region "Context Menu Clicked"
    ''' <summary>
    ''' One handler serves all three selection commands on any list. The target list is the
    ''' SourceControl of the ContextMenuStrip that owns the clicked item.
    ''' </summary>
    Private Sub mnuSelect_Click(sender As System.Object, e As System.EventArgs) Handles mnuSelectAll.Click, mnuSelectNone.Click, mnuSelectOne.Click
        Try
            Dim c As Control = CType(CType(sender, ToolStripItem).Owner, ContextMenuStrip).SourceControl
            If TypeOf c Is MyListView Then
                Dim lv As MyListView = CType(c, MyListView)
                ' Hiding the list makes its ItemChecked handler skip each item, so the matching
                ' cascade below runs only once.
                lv.Visible = False
                If sender Is mnuSelectOne Then
                    If Not Me.LastItemClicked Is Nothing Then
                        ' Select One unchecks everything and then checks the item last clicked in
                        ' lv_MouseClick.
                        lv.CheckAll(False) : LastItemClicked.Checked = True
                    End If
                Else
                    lv.CheckAll(sender Is mnuSelectAll)
                End If
                lv.Visible = True : lv.Refresh()
                Application.DoEvents()
                If c Is Me.lvNetworks Then
                    FillStationList()
                ElseIf c Is Me.lvStations Then      'select all station markers
                    Me.lvParameters.Items.Clear()
                    DrawStations()
                    If WebProvider.ProviderType = clsWebProvider.enumProviderType.HISCENTRAL Then
                        FillParameterList()
                        FillSeriesList()
                    End If
                ElseIf c Is Me.lvParameters Then
                    FillSeriesList()
                End If
                ' The remembered item is cleared so a later Select One cannot reuse an item from
                ' an earlier click.
                Me.LastItemClicked = Nothing
                lv = Nothing
            ElseIf TypeOf c Is CheckedListBox Then
                Dim lv As CheckedListBox = CType(c, CheckedListBox)
                lv.Visible = False
                For i As Integer = 0 To lv.Items.Count - 1
                    ' Here only Select All checks the items. Select None and Select One both
                    ' uncheck every item.
                    lv.SetItemChecked(i, sender Is mnuSelectAll)
                Next
                lv.Visible = True
                FillStationList()
                lv = Nothing
            End If
        Catch ex As Exception
            ErrorMsg("", ex)
        End Try
    End Sub
    Private Sub mnuMap_ItemClicked(sender As Object, e As System.EventArgs) Handles mnuMapSelectAll.Click, mnuMapSelectNone.Click
        With Me.lvStations
            .Visible = False
            ' The map menu acts on the station list alone. Hiding it suppresses
            ' lvStations_ItemChecked, so markers are redrawn and HIS Central parameters refilled
            ' once.
            .CheckAll(sender Is Me.mnuMapSelectAll)
            .Visible = True
            DrawStations()
            If WebProvider.ProviderType = clsWebProvider.enumProviderType.HISCENTRAL Then
                FillParameterList()
            End If
        End With
    End Sub
#End Region
#Region "Map Context Menu Clicked"
    Private Sub mnuMapFind_Click(sender As Object, e As EventArgs) Handles mnuMapFind.Click
        Dim searchStr As String = InputBox("Enter the place name you wish to find:", "Find Location")
        If searchStr <> "" Then
            ' When the text matches a station key, this handler does not geocode it.
            If Not WebProvider.dictStations.ContainsKey(searchStr) Then
                Dim status As GeoCoderStatusCode = Map.SetCurrentPositionByKeywords(searchStr)
                ' The enum name is turned into readable text: a member named G_GEO_BAD_KEY, for
                ' example, would read "Bad Key".
                Dim statusText As String = StrConv(System.Enum.GetName(GetType(GeoCoderStatusCode), status).Replace("G_GEO_", ""), VbStrConv.ProperCase).Replace("_", " ")
                If status <> GeoCoderStatusCode.G_GEO_SUCCESS Then
                    WarningMsg("Unable to find location; error message was: " & statusText, "", Nothing, False, "WRDB Warning")
                End If
            End If
        End If
    End Sub
    Private Sub mnuMapZoom_Click(sender As Object, e As EventArgs) Handles mnuMapZoom.Click
        ' Nothing is zoomed until an area exists; a zero Width from btnSetAOI_Click or
        ' lblSetAOI_Click counts as empty.
        If Not AreaOfInterest.IsEmpty Then
            With AreaOfInterest
                ' Height is negated before it becomes RectLatLng's height. With Top 34, Left -85,
                ' Width 2 and Height -1, the map fits latitudes 33 to 34 and longitudes -85 to
                ' -83.
                Map.SetZoomToFitRect(New RectLatLng(CDbl(.Top), CDbl(.Left), CDbl(.Width), -CDbl(.Height)))
            End With
        End If
    End Sub
#End Region
End Class
