' Shows the project's stations as clickable markers on a GMap map and lets the user filter them by
' station type, choose a map provider, zoom, pan and search for a station or place. Choosing a
' display filter reloads the station overlay from the database and stores the centroid of the
' plotted stations in CenterPt, which ReCenter then applies. The zoom trackbar and the map's zoom
' update each other, offset by the map's MinZoom. The chosen map type index and trackbar value are
' saved on close and restored on load.
Imports WRDB.Project
Imports GMap.NET
Imports GMap.NET.WindowsForms
Imports GMap.NET.MapProviders
Imports GMap.NET.WindowsForms.Markers

Public Class frmGMap
    ''' <summary>
    ''' Mean latitude and longitude of the stations last plotted; it stays at its default when no
    ''' station passed the coordinate checks.
    ''' </summary>
    Private CenterPt As GMap.NET.PointLatLng
    Private lyrStations As GMap.NET.WindowsForms.GMapOverlay

    Private Sub frmGMap_FormClosed(sender As Object, e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' The map type is stored as its index in the sorted list and the zoom as the trackbar
        ' position, not the map's zoom level.
        SaveWindowPos("WRDBGIS", Me)
        SaveSetting("WRDBGIS", Me.Name, "MapType", CStr(cboMapType.SelectedIndex))
        SaveSetting("WRDBGIS", Me.Name, "Zoom", CStr(trkZoom.Value))

    End Sub

    Private Sub frmGMap_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load
        Try
            GetWindowPos("WRDBGIS", Me)

            ' Markers get their own overlay; panning uses the middle button so left clicks still
            ' reach markers, and the wheel zooms about the view centre.
            With gMap
                .MarkersEnabled = True
                lyrStations = New GMap.NET.WindowsForms.GMapOverlay(gMap, "Stations")
                .Overlays.Add(lyrStations)
                .MouseWheelZoomType = MouseWheelZoomType.ViewCenter
                .DragButton = Windows.Forms.MouseButtons.Middle
                .IgnoreMarkerOnMouseWheel = True
            End With

            With cboMapType
                .DropDownStyle = ComboBoxStyle.DropDownList
                .MaxDropDownItems = 50
                .Sorted = True
                .Items.Clear()
                For Each Provider As GMapProvider In GMapProviders.List
                    Dim strItem As String = Provider.Name
                    ' Keeps only providers whose names start with one of these prefixes and drops
                    ' their China and Korea variants.
                    If (strItem.ToUpper.StartsWith("ARCGIS") Or strItem.ToUpper.StartsWith("BING") Or strItem.ToUpper.StartsWith("GOOGLE") Or strItem.ToUpper.StartsWith("OPENSTREET") Or strItem.ToUpper.StartsWith("OVI") Or strItem.ToUpper.StartsWith("YAHOO")) AndAlso Not (strItem.ToUpper.Contains("CHINA") Or strItem.ToUpper.Contains("KOREA")) Then
                        ' Underscores become spaces for display; cboMapType_SelectedIndexChanged
                        ' reverses this to find the provider again.
                        .Items.Add(strItem.Replace("_", " "))
                    End If
                Next
                ' Because the list is sorted, the saved index refers to the sorted order.
                .SelectedIndex = GetSetting("WRDBGIS", Me.Name, "MapType", CStr(0))
            End With

            If Not WRDBProject Is Nothing Then
                With cboDisplay
                    .Items.Add("All Stations")
                    .Items.AddRange(WRDBProject.DB.GetRecordList("Stations", "Station_Type", "").ToArray)
                    ' Setting the index raises cboDisplay_SelectedIndexChanged, which plots the
                    ' markers and sets CenterPt, so ReCenter must come after it.
                    .SelectedIndex = 0
                End With

                ReCenter()
            End If

            'Zoom must be set after all other controls are initialized
            trkZoom.Value = GetSetting("WRDBGIS", Me.Name, "Zoom", CStr(7))

        Catch ex As Exception
            ErrorMsg("", ex)
        End Try

    End Sub

    Private Sub trkZoom_ValueChanged(sender As System.Object, e As System.EventArgs) Handles trkZoom.ValueChanged
        Try
            With gMap
                ' The trackbar counts from zero, so the map zoom is the trackbar value plus
                ' MinZoom; for example, value 7 with MinZoom 2 gives zoom 9.
                .Zoom = trkZoom.Value + .MinZoom
            End With
        Catch ex As Exception
            ErrorMsg("", ex)
        End Try
    End Sub

    Private Sub cboMapType_SelectedIndexChanged(sender As Object, e As System.EventArgs) Handles cboMapType.SelectedIndexChanged
        For Each Provider As GMapProvider In GMapProviders.List
            ' If no provider matches the text, the current provider is kept.
            If Provider.Name = cboMapType.Text.Replace(" ", "_") Then
                gMap.MapProvider = Provider
                Exit For
            End If
        Next
        gMap.Focus()
    End Sub

    ''' <summary>
    ''' Reloads the station markers for the selected type, or for every station at index 0, and
    ''' recomputes CenterPt as their mean position.
    ''' </summary>
    Private Sub cboDisplay_SelectedIndexChanged(sender As Object, e As System.EventArgs) Handles cboDisplay.SelectedIndexChanged
        Try
            If WRDBProject Is Nothing Then Exit Sub
            Dim LatSum As Single = 0
            Dim LonSum As Single = 0
            Dim NumP As Integer = 0

            lyrStations.Markers.Clear()
            Dim rdr As Common.DbDataReader = WRDBProject.DB.ExecuteReader("SELECT Station_ID,Station_Name,Latitude,Longitude FROM Stations" & _
                                                                          IIf(cboDisplay.SelectedIndex = 0, "", " WHERE Station_Type='" & cboDisplay.Text.Replace("'", "''") & "'"))
            Do While Not (rdr Is Nothing) AndAlso rdr.Read
                Dim StationID As String = TestNull(rdr.GetValue(0), "")
                Dim Name As String = TestNull(rdr.GetValue(1), "")
                Dim Lat As Single = TestNull(rdr.GetValue(2), 0)
                ' Longitude is always made negative, so a stored 84.3 is plotted at -84.3.
                Dim Lon As Single = -Math.Abs(TestNull(rdr.GetValue(3), 0))
                ' Skips rows without an ID and coordinates within 0.5 degree of zero or outside
                ' ±90 and ±180.
                If Not (StationID = "") And (Math.Abs(Lat) > 0.5) And (Math.Abs(Lon) > 0.5) And (Math.Abs(Lat) < 90) And (Math.Abs(Lon) < 180) Then
                    LatSum += Lat
                    LonSum += Lon
                    NumP += 1
                    ' The tooltip text starts with the station ID followed by a line break;
                    ' gMap_OnMarkerClick depends on this format to recover the ID.
                    Dim mrkStation As New GMapMarkerStation(New PointLatLng(Lat, Lon), 0.7, StationID & vbCrLf & Name)
                    lyrStations.Markers.Add(mrkStation)
                End If
            Loop

            If rdr IsNot Nothing Then rdr.Close()

            ' Plain mean of the accepted points; stations at (33, -84) and (35, -86) give a centre
            ' of (34, -85).
            If NumP > 0 Then CenterPt = New GMap.NET.PointLatLng(LatSum / NumP, LonSum / NumP)

        Catch ex As Exception
            ErrorMsg("", ex)
        End Try

    End Sub

    Private Sub ReCenter()
        gMap.Position = CenterPt
    End Sub

    ''' <summary>
    ''' Tries the text as a station ID first, then as a place name searched by the map's keyword
    ''' lookup.
    ''' </summary>
    Private Sub LocatePlace()
        Try
            If txtLocation.Text = "" Then Exit Sub
            With gMap
                If Not WRDBProject Is Nothing Then
                    Dim rdr As Common.DbDataReader = _
                        WRDBProject.DB.ExecuteReader("SELECT LATITUDE,LONGITUDE FROM STATIONS WHERE STATION_ID='{0}'", txtLocation.Text.ToUpper.Trim.Replace("'", "''"))
                    If Not rdr Is Nothing Then
                        If (rdr.Read) Then
                            Dim Lat As Single = TestNull(rdr.GetValue(0), 0)
                            Dim Lon As Single = -Math.Abs(TestNull(rdr.GetValue(1), 0))
                            ' This check rejects any latitude below 1, so southern-hemisphere
                            ' stations are reported as invalid here even though the marker loader
                            ' accepts them.
                            If (Lat < 1) Or (Lat > 90) Or (Math.Abs(Lon) < 1) Or (Math.Abs(Lon) > 180) Then
                                WarningMsg("Station ID {0} does not have valid values for latitude and longitude.", txtLocation.Text)
                            Else
                                .Position = New PointLatLng(Lat, Lon)
                            End If
                            rdr.Close()
                            ' A matching station ends the search even when its coordinates are
                            ' invalid, so the keyword lookup runs only when no ID matched.
                            Exit Sub
                        End If
                        rdr.Close()
                    End If
                End If
                If .SetCurrentPositionByKeywords(txtLocation.Text) Then
                Else
                    WarningMsg("That Station ID was not found and Google maps unable to find named place: " & txtLocation.Text)
                End If
            End With
        Catch ex As Exception
            ErrorMsg("", ex)
        Finally
            ' Runs on every exit, including the early Exit Sub paths, so the box is always cleared
            ' after a search attempt.
            txtLocation.Text = ""
        End Try
    End Sub

    Private Sub btnLocation_Click(sender As System.Object, e As System.EventArgs) Handles btnLocation.Click
        LocatePlace()
    End Sub

    Private Sub frmGMap_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
        If txtLocation.Focused And e.KeyChar = vbCr Then
            LocatePlace()
            ' Marks Enter as handled so it is not processed further as a typed character.
            e.Handled = True
        End If
    End Sub

    Private Sub gMap_OnMapZoomChanged() Handles gMap.OnMapZoomChanged
        With gMap
            ' Clamped to the trackbar range because the map can reach zoom levels the trackbar
            ' cannot show.
            trkZoom.Value = Math.Max(trkZoom.Minimum, Math.Min(trkZoom.Maximum, .Zoom - .MinZoom))
        End With
    End Sub

    Private Sub gMap_OnMarkerClick(item As GMap.NET.WindowsForms.GMapMarker, e As MouseEventArgs) Handles gMap.OnMarkerClick
        Try
            ' Takes the text before the first carriage return, which is the station ID set when
            ' the marker was made.
            Dim StationID As String = item.ToolTipText.Split(vbCr)(0)
            Dim rdr As Common.DbDataReader = WRDBProject.DB.ExecuteReader("SELECT * FROM STATIONS WHERE STATION_ID='{0}'", StationID.Replace("'", "''"))
            If Not rdr Is Nothing AndAlso rdr.Read Then
                Dim Text As String = ""
                For i As Integer = 0 To rdr.FieldCount - 1
                    ' Each field name is padded to 15 characters and followed by a tab, giving one
                    ' aligned name and value line per column.
                    Text &= (rdr.GetName(i) & ":").PadRight(15) & vbTab & TestNull(rdr.GetValue(i), "") & vbCr
                Next
                MessageBox.Show(Text, "Station Information", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
            If rdr IsNot Nothing Then rdr.Close()
        Catch ex As Exception
            ErrorMsg("", ex)
        End Try
    End Sub

    Public Sub New(ByVal _WRDBProject As clsProject)
        InitializeComponent()
        ' The project must be set here, before Load runs, because Load and the filter handler skip
        ' the database work when it is Nothing.
        WRDBProject = _WRDBProject
    End Sub

    Private Sub ToolStripButton1_Click(sender As Object, e As System.EventArgs) Handles ToolStripButton1.Click
        ' Puts the form into What's This help mode, where the next click shows help for the
        ' clicked control.
        Microsoft.VisualBasic.Compatibility.VB6.Support.WhatsThisMode(Me)
    End Sub

    Private Sub picPanUp_Click(sender As System.Object, e As System.EventArgs) Handles picPanUp.Click
        With gMap
            ' Each pan button moves the centre by half the visible height or width, so half of the
            ' old view stays on screen.
            .Position = New GMap.NET.PointLatLng(.Position.Lat + .CurrentViewArea.HeightLat / 2, .Position.Lng)
        End With
    End Sub

    Private Sub picPanLt_Click(sender As System.Object, e As System.EventArgs) Handles picPanLt.Click
        With gMap
            .Position = New GMap.NET.PointLatLng(.Position.Lat, .Position.Lng - .CurrentViewArea.WidthLng / 2)
        End With
    End Sub

    ''' <summary>
    ''' PictureBox1 shares this handler, so clicking it also pans right.
    ''' </summary>
    Private Sub picPanRt_Click(sender As System.Object, e As System.EventArgs) Handles picPanRt.Click, PictureBox1.Click
        With gMap
            .Position = New GMap.NET.PointLatLng(.Position.Lat, .Position.Lng + .CurrentViewArea.WidthLng / 2)
        End With
    End Sub

    Private Sub picPanDn_Click(sender As System.Object, e As System.EventArgs) Handles picPanDn.Click
        With gMap
            .Position = New GMap.NET.PointLatLng(.Position.Lat - .CurrentViewArea.HeightLat / 2, .Position.Lng)
        End With
    End Sub

    Private Sub TableLayoutZoom_MouseHover(sender As System.Object, e As System.EventArgs) Handles TableLayoutZoom.MouseHover
        With TableLayoutZoom
        End With
    End Sub

    Private Sub PanToolStripButton_Click(sender As System.Object, e As System.EventArgs) Handles PanToolStripButton.Click
        ' The pan and zoom panel is shown only while the Pan button is checked.
        TableLayoutZoom.Visible = PanToolStripButton.Checked
    End Sub
End Class
