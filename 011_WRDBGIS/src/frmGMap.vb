' Shows the project's stations on a GMap.NET map. Load restores the window position, map type and
' zoom, builds a filtered and sorted list of map providers, adds a "Stations" marker overlay and
' fills the station-type filter. The zoom trackbar and the map's zoom event keep each other in
' step through an offset of the map's MinZoom. Typed text is first looked up as a station ID in
' the STATIONS table, then passed to the map's keyword search. Clicking a marker shows every
' column of its station, and map type and zoom are saved on close.
Imports WRDB.Utilities
Imports System.Drawing.Imaging
Imports System.Data.Common
Imports WRDB.Project

Public Class frmGMap

    ''' <summary>
    ''' Point that ReCenter moves the map to.
    ''' </summary>
    Private CenterPt As Global.GMap.NET.PointLatLng
    ''' <summary>
    ''' Marker overlay named "Stations", created once in Load and added to the map's overlay
    ''' collection.
    ''' </summary>
    Private lyrStations As Global.GMap.NET.WindowsForms.GMapOverlay

    Private Sub frmGMap_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        SaveWindowPos("WRDBGIS", Me)
        ' The saved value is a list index, so it only matches the same filtered, sorted list that
        ' Load builds.
        SaveSetting("WRDBGIS", Me.Name, "MapType", cboMapType.SelectedIndex)
        ' Saved as the trackbar value, which is the map zoom minus MinZoom.
        SaveSetting("WRDBGIS", Me.Name, "Zoom", trkZoom.Value)
    End Sub

    Private Sub frmGMap_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            GetWindowPos("WRDBGIS", Me)

            With gMap
                .MarkersEnabled = True

                lyrStations = New Global.GMap.NET.WindowsForms.GMapOverlay(gMap, "Stations")
                .Overlays.Add(lyrStations)

                .MouseWheelZoomType = Global.GMap.NET.MouseWheelZoomType.ViewCenter
                ' Panning uses the middle button, which leaves left clicks free for markers.
                .DragButton = Windows.Forms.MouseButtons.Middle
                .IgnoreMarkerOnMouseWheel = True

                With cboMapType
                    .DropDownStyle = ComboBoxStyle.DropDownList
                    .MaxDropDownItems = 50
                    ' Because the list is sorted, the restored SelectedIndex refers to
                    ' alphabetical order.
                    .Sorted = True
                    .Items.Clear()
                    For Each s As String In System.Enum.GetNames(GetType(Global.GMap.NET.MapType))
                        ' Leaves out the regional providers and "None"; every other MapType name
                        ' is listed.
                        If Not (s.Contains("China") Or s.Contains("Korea") Or s.Contains("Turkey") Or s.Contains("Spain") Or s.EndsWith("Ru") Or s.Contains("Bender") Or s.Contains("MapsLT") Or s.Contains("SurferTerrain") Or s.Contains("KarteLV") Or s.Contains("MapyCZ") Or s.Equals("None") Or s.Contains("Yandex")) Then
                            ' Underscores become spaces for display, and
                            ' cboMapType_SelectedIndexChanged turns them back to parse the enum.
                            .Items.Add(s.Replace("_", " "))
                        End If
                    Next

                    ' Setting the index raises SelectedIndexChanged, which applies the map type at
                    ' once.
                    .SelectedIndex = GetSetting("WRDBGIS", Me.Name, "MapType", 0)
                End With

                With cboDisplay
                    .Items.Add("All Stations")
                    WRDBProject.ResetPDox("Stations")
                    ' "All Stations" stays at index 0, ahead of the Station_Type values read from
                    ' the project database.
                    .Items.AddRange(WRDBProject.DB.GetRecordList("Stations", "Station_Type", "").ToArray)
                    ' The handler added in the constructor is already attached, so this selection
                    ' raises it.
                    .SelectedIndex = 0
                    ReCenter()
                End With

                ' Raises trkZoom_ValueChanged, which sets the map zoom; the default is 7.
                trkZoom.Value = GetSetting("WRDBGIS", Me.Name, "Zoom", 7)
            End With

        Catch ex As Exception
            ErrorMsg("", ex)
        End Try
    End Sub

    Private Sub trkZoom_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles trkZoom.ValueChanged
        Try
            With gMap
                ' The trackbar starts at zero and the map at MinZoom; for example, MinZoom 2 and
                ' trackbar 7 give zoom 9.
                .Zoom = trkZoom.Value + .MinZoom
            End With
        Catch ex As Exception
            ErrorMsg("", ex)
        End Try

    End Sub

    Private Sub cboMapType_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboMapType.SelectedIndexChanged
        ' Focus goes back to the map so the mouse wheel acts on it.
        gMap.MapType = [Enum].Parse(GetType(Global.GMap.NET.MapType), cboMapType.Text.Replace(" ", "_"))
        gMap.Focus()
    End Sub

    Private Sub ReCenter()
        gMap.Position = CenterPt
    End Sub

    Private Sub LocatePlace()
        Try
            If txtLocation.Text = "" Then Exit Sub

            With gMap
                ' The ID is upper-cased and trimmed, and its quotes are doubled to fit inside the
                ' quoted SQL literal.
                Dim rdr As DbDataReader = WRDBProject.DB.ExecuteReader("SELECT LATITUDE,LONGITUDE FROM STATIONS WHERE STATION_ID='{0}'", txtLocation.Text.ToUpper.Trim.Replace("'", "''"))
                If Not rdr Is Nothing AndAlso rdr.Read Then
                    Dim lat As Single = TestNull(rdr.GetValue(0), 0)
                    ' The longitude is always made negative; a stored 84.5 or -84.5 both become
                    ' -84.5.
                    Dim lon As Single = -Math.Abs(TestNull(rdr.GetValue(1), 0))
                    ' Nulls read as 0 fail this check, so a station without coordinates gives a
                    ' warning instead of moving the map.
                    If lat < 1 Or lat > 90 Or Math.Abs(lon) < 1 Or Math.Abs(lon) > 180 Then
                        WarningMsg("Station ID {0} does not have valid values for latitude and longitude.", txtLocation.Text)
                    Else
                        .Position = New Global.GMap.NET.PointLatLng(lat, lon)
                    End If

                    rdr.Close()
                Else
                    If rdr IsNot Nothing Then rdr.Close()
                    ' With no matching station, the text goes to the map's keyword search, and a
                    ' nonzero result counts as found.
                    If .SetCurrentPositionByKeywords(txtLocation.Text) <> 0 Then
                        'nothing to do
                    Else
                        WarningMsg("That Station ID was not found and Google maps unable to find named place: " & txtLocation.Text)
                    End If
                End If
            End With
            ' Cleared after each attempt that raises no exception, whether found or not.
            txtLocation.Text = ""

        Catch ex As Exception
            ErrorMsg("", ex)
        End Try
    End Sub

    Private Sub btnLocation_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLocation.Click
        LocatePlace()
    End Sub

    Private Sub frmGMap_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
        If txtLocation.Focused And e.KeyChar = Chr(13) Then
            LocatePlace()
            ' Marks the Enter key as handled so it is not processed further.
            e.Handled = True
        End If
    End Sub

    Private Sub gMap_OnMapZoomChanged() Handles gMap.OnMapZoomChanged
        With gMap
            ' Clamped so that map zooms outside the trackbar range do not raise an error; this
            ' reverses the offset in trkZoom_ValueChanged.
            trkZoom.Value = Math.Max(trkZoom.Minimum, Math.Min(trkZoom.Maximum, .Zoom - .MinZoom))
        End With
    End Sub

    Private Sub gMap_OnMarkerClick(ByVal item As Global.GMap.NET.WindowsForms.GMapMarker, ByVal e As MouseEventArgs) Handles gMap.OnMarkerClick
        Try
            ' The station ID is the marker tooltip text before the first carriage return.
            Dim st As String = item.ToolTipText.Split(Chr(13))(0)
            Dim rdr As DbDataReader = WRDBProject.DB.ExecuteReader("SELECT * FROM STATIONS WHERE STATION_ID='{0}'", st.Replace("'", "''"))
            If Not rdr Is Nothing AndAlso rdr.Read Then
                Dim s = ""
                For i As Integer = 0 To rdr.FieldCount - 1
                    ' One line per column: the name padded to 15, a tab, then the value, with
                    ' nulls shown blank.
                    s &= (rdr.GetName(i) & ":").PadRight(15) & vbTab & TestNull(rdr.GetValue(i), "") & vbCr
                Next
                MessageBox.Show(s, "Station Information", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
            If rdr IsNot Nothing Then rdr.Close()
        Catch ex As Exception
            ErrorMsg("", ex)
        End Try

    End Sub

    Public Sub New(ByVal _WRDBProject As clsProject)
        MyBase.New()
        'This call is required by the Windows Form Designer.
        InitializeComponent()
        'Add any initialization after the InitializeComponent() call.
        WRDBProject = _WRDBProject
        ' Attached here, before Load runs, so Load's initial selection also raises it.
        AddHandler cboDisplay.SelectedIndexChanged, AddressOf cboDisplay_SelectedIndexChanged
    End Sub

    Private Sub ToolStripButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton1.Click
        Microsoft.VisualBasic.Compatibility.VB6.Support.WhatsThisMode(Me)
    End Sub

    Private Sub picPanUp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles picPanUp.Click
        With gMap
            ' Moves the center up by half the visible height; panning down mirrors this.
            .Position = New Global.GMap.NET.PointLatLng(.Position.Lat + .CurrentViewArea.HeightLat / 2, .Position.Lng)
        End With
    End Sub

    Private Sub picPanLt_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles picPanLt.Click
        With gMap
            .Position = New Global.GMap.NET.PointLatLng(.Position.Lat, .Position.Lng - .CurrentViewArea.WidthLng / 2)
        End With
    End Sub

    ''' <summary>
    ''' Also handles PictureBox1 clicks, so both pan right by half the visible width.
    ''' </summary>
    Private Sub picPanRt_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox1.Click, picPanRt.Click
        With gMap
            .Position = New Global.GMap.NET.PointLatLng(.Position.Lat, .Position.Lng + .CurrentViewArea.WidthLng / 2)
        End With
    End Sub

    Private Sub picPanDn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles picPanDn.Click
        With gMap
            .Position = New Global.GMap.NET.PointLatLng(.Position.Lat - .CurrentViewArea.HeightLat / 2, .Position.Lng)
        End With
    End Sub
End Class
