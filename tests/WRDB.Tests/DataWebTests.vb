Imports System.Drawing
Imports System.IO
Imports System.Reflection
Imports System.Threading
Imports System.Windows.Forms
Imports WRDB.DataWeb
Imports WRDB.DBProviders
Imports WRDB.Project
Imports Xunit

''' <summary>
''' The web providers read the answers of the local replacement of their services (stubs/WebServices, answering from
''' the files of DataWeb/) into records, and the download form brings them into a PostgreSQL project.
''' </summary>
<Collection("WinForms")>
Public Class DataWebTests

    ''' <summary>
    ''' Shared and lazy, so the stub starts once for the whole class, the first time any test reads
    ''' Server.Value, and the settings rewrite in StartServer also happens only then.
    ''' </summary>
    Private Shared ReadOnly Server As New Lazy(Of clsWebServiceServer)(AddressOf StartServer)

    ''' <summary>Starts the replacement and points the providers' service addresses (application settings) at it.</summary>
    Private Shared Function StartServer() As clsWebServiceServer
        ' The stub answers from the DataWeb folder one level above the test output directory.
        Dim s As New clsWebServiceServer(Path.Combine(AppContext.BaseDirectory, "..", "DataWeb"))
        ' The settings object is read by reflection from the WRDB.DataWeb assembly's
        ' My.MySettings.Default, because the tests hold no typed reference to it.
        Dim Settings = CType(GetType(clsWebProvider).Assembly.GetType("WRDB.DataWeb.My.MySettings").GetProperty("Default").GetValue(Nothing), Global.System.Configuration.SettingsBase)
        ' Every setting is first pointed at the stub's /soap route, so any service without a route
        ' of its own still reaches the stub; the five overrides below must come after this loop or
        ' it would reset them.
        For Each p As Global.System.Configuration.SettingsProperty In Settings.Properties
            Settings(p.Name) = s.Url & "/soap"
        Next
        Settings("WRDBDataWeb_gov_usgs_qwwebservices") = s.Url & "/qw"
        Settings("WRDBDataWeb_gov_usgs_waterservices") = s.Url
        Settings("WRDBDataWeb_gov_usgs_waterdata_nwis") = s.Url
        Settings("WRDBDataWeb_gov_noaa_ncdc_rest") = s.Url & "/ncdc"
        Settings("WRDBDataWeb_us_waterqualitydata") = s.Url & "/wqp"
        Return s
    End Function

    ''' <summary>A provider that fetched its networks, stations, parameters and results (all of them) near Atlanta.</summary>
    Private Shared Function Download(ByVal Type As clsWebProvider.enumProviderType, Optional ByVal Start As Date = #1/1/2020#) As clsWebProvider
        ' Reading Server.Value makes sure the service addresses point at the stub before the
        ' provider is created and called.
        Assert.NotNull(Server.Value)
        Dim p = clsWebProvider.GetWebProvider(Type)
        ' RectangleF(x, y, width, height) covers longitudes -84.6 to -84.1 and latitudes 33.5 to
        ' 34.0.
        Assert.True(p.GetNetworks(New RectangleF(-84.6F, 33.5F, 0.5F, 0.5F)))
        ' The selected networks are the provider names plus each found network's ServiceID as
        ' text, so every network the area returned is kept.
        Dim Networks = p.lstProviders.Concat(p.dictNetworks.Values.Select(Function(n) CStr(n.ServiceID))).ToList
        ' The date range is Start to Start plus 11 months; for the default 1/1/2020 that is
        ' 12/1/2020.
        p.Initialize(Start, Start.AddMonths(11), clsWebProvider.enumNCDCDataType.Daily, "United States", "Georgia", Networks, New List(Of String), New List(Of String), New List(Of HISCentral.SeriesRecord))
        ' On failure, the provider's last exception message becomes the assertion text.
        Assert.True(p.GetStations(), p.LastException?.Message)
        ' Each stage selects every key the previous call found before the next call, so results
        ' are fetched for all stations, parameters and series.
        p.SelectedStations = p.dictStations.Keys.ToList
        Assert.True(p.GetParameters(), p.LastException?.Message)
        p.SelectedParameters = p.dictParameters.Keys.ToList
        p.SelectedSeries = p.dictSeries.Values.ToList
        Assert.True(p.GetResults(), p.LastException?.Message)
        Return p
    End Function

    ''' <summary>
    ''' Each record becomes StationID|yyyy-MM-dd HH:mm|PCode|Result|RCode, so a missing result or
    ''' code is an empty field, as in "…|Ammonia;Dissolved;||&lt;".
    ''' </summary>
    Private Shared Function Rows(ByVal p As clsWebProvider) As String()
        Return p.lstData.Select(Function(r) String.Join("|", r.StationID, r.DateTime.ToString("yyyy-MM-dd HH:mm"), r.PCode, r.Result, r.RCode)).ToArray
    End Function

    <Fact>
    Public Sub NwisWaterQualityReadsWqxStationsAndResults()
        Dim p = Download(clsWebProvider.enumProviderType.NwisQW)
        ' Only these two stations lie inside the rectangle, and keys keep the USGS- prefix of the
        ' WQX answer.
        Assert.Equal({"USGS-02336000", "USGS-02336300"}, p.dictStations.Keys)
        ' The agency name is looked up by its organization code.
        Assert.Equal("USGS Georgia Water Science Center", p.dictAgencies("USGS-GA").AgencyName)
        'the second station has no results (the service answers 404); the non-detect has a same-day replicate
        Assert.Equal({"USGS-02336000|2020-06-01 00:00|Phosphorus;Total;mg/l as P|0.05|",
                      "USGS-02336000|2020-06-01 00:00|Ammonia;Dissolved;||<", "USGS-02336000|2020-06-01 00:00|Ammonia;Dissolved;||<",
                      "USGS-02336000|2020-07-01 00:00|Temperature, water;;deg C|24.5|"}, Rows(p))
    End Sub

    <Fact>
    Public Sub NwisDailyAndRealTimeReadRdbAndWaterML()
        Dim dv = Download(clsWebProvider.enumProviderType.NwisDV)
        ' Daily-value stations and parameters are keyed with an "NWIS:" prefix, unlike the
        ' WQX-based NwisQW keys.
        Assert.Equal({"NWIS:02336000", "NWIS:02336300"}, dv.dictStations.Keys)
        Assert.Equal({"NWIS:00010", "NWIS:00060"}, dv.dictParameters.Keys)
        Assert.Equal({"NWIS:02336000|2020-06-01 00:00|NWIS:00060|2450|", "NWIS:02336000|2020-06-02 00:00|NWIS:00060|2380|",
                      "NWIS:02336000|2020-06-03 00:00|NWIS:00060|-999999|", "NWIS:02336000|2020-06-04 00:00|NWIS:00060|1|<",
                      "NWIS:02336000|2020-06-05 00:00|NWIS:00060|2300|"}, Rows(dv)) 'the value after a censored one is not censored; an empty one is no record
        ' Units come from the parameter's description in the answer, not from the records.
        Assert.Equal("ft3/s", dv.dictParameters("NWIS:00060").Units)
        Assert.Equal("3", dv.lstData(0).SCode)

        ' The instantaneous service is asked for the last ten days, well inside the limit checked
        ' below.
        Dim iv = Download(clsWebProvider.enumProviderType.NwisIV, Today.AddDays(-10))
        Assert.Equal({21.5, 21.6}, iv.lstData.Select(Function(r) CDbl(r.Result)))
        Assert.Equal({"NWIS:02336000", "P"}, {iv.lstData(0).StationID, iv.lstData(0).QCode})
        ' StartDate is changed without calling Initialize again; GetResults itself rejects a start
        ' 121 days back.
        iv.StartDate = Today.AddDays(-121)
        ' It returns False rather than throwing, and the reason is kept in LastException.
        Assert.False(iv.GetResults())
        Assert.Equal("You can only retrieve data up to 120 days old.", iv.LastException.Message)
    End Sub

    <Fact>
    Public Sub NcdcKeepsStationsOfTheAreaAndValidValues()
        Dim p = Download(clsWebProvider.enumProviderType.Ncdc)
        ' Only one station of the answer is kept for the area.
        Assert.Equal({"090451"}, p.dictStations.Keys)
        ' Other data types are returned too, so only the PRCP rows are compared.
        Assert.Equal({"090451|2020-06-01 00:00|PRCP|125|", "090451|2020-06-02 00:00|PRCP|0|"}, Rows(p).Where(Function(r) r.Contains("PRCP")))
    End Sub

    <Fact>
    Public Sub StoretAndWaterQualityPortalReadWqxResults()
        Dim st = Download(clsWebProvider.enumProviderType.Storet)
        ' STORET station IDs carry the organization as a prefix before a colon.
        Assert.Equal({"21GAEPD:21GAEPD-1201|2020-06-02 10:30|Dissolved oxygen (DO); mg/l|7.8|", "21GAEPD:21GAEPD-1201|2020-06-02 10:30|Temperature, water; deg C|25.1|"}, Rows(st))
        Assert.Equal(0.1, CDbl(st.lstData(0).LEWPct)) 'the detection limit

        Dim wqp = Download(clsWebProvider.enumProviderType.WQP)
        ' The portal reports both underlying providers as its networks.
        Assert.Equal({"NWIS", "STORET"}, wqp.lstProviders)
        ' Unlike STORET, the portal's station IDs have no organization prefix; Take(2) leaves the
        ' third, censored record to the next check.
        Assert.Equal({"21GAEPD-1201|2020-06-02 10:30|Dissolved oxygen (DO); mg/l|7.8|", "21GAEPD-1201|2020-06-02 10:30|pH; None|7.1|"}, Rows(wqp).Take(2))
        Assert.Equal({"Zinc; Total; ug/l", "<"}, {wqp.lstData(2).PCode, wqp.lstData(2).RCode})
        ' Parameter groups are asked for the NWIS network alone, and the answer gives two groups.
        wqp.SelectedNetworks = New List(Of String) From {"NWIS"}
        Assert.True(wqp.GetParameterGroups())
        Assert.Equal({"Physical", "Inorganics, Major, Metals"}, wqp.dictParameterGroups.Keys)
    End Sub

    <Fact>
    Public Sub CuahsiReadsTheCatalogThenEachSeriesService()
        Dim p = Download(clsWebProvider.enumProviderType.HISCENTRAL)
        ' The catalog gives the EPA network the service ID 5, which is then used to reach that
        ' network's series service.
        Assert.Equal(5, p.dictNetworks("EPA").ServiceID)
        Assert.Equal({"EPA:21GAEPD-1201"}, p.dictStations.Keys)
        ' The second value is a non-detect, so its RCode is "<".
        Assert.Equal({"EPA:21GAEPD-1201|2020-06-02 10:30|EPA:DO/DataType=Sporadic|7.8|", "EPA:21GAEPD-1201|2020-06-16 10:00|EPA:DO/DataType=Sporadic|0.5|<"}, Rows(p))
    End Sub

    ''' <summary>
    ''' The download form, opened by the import: NWIS water-quality stations of an area drawn on the map, first with no
    ''' station checked (the program says no data were found), then all of them, mapped to project codes and imported
    ''' (the same-day non-detect replicate once) as the user's records.
    ''' </summary>
    <Fact>
    Public Sub DownloadFormImportsIntoPostgreSQLProject()
        ' The stub must be running and the addresses rewritten before the download form uses any
        ' provider.
        Assert.NotNull(Server.Value)
        ' Settings go to a new folder named by a GUID, so nothing stored by another run is read.
        clsApplicationSettings.SetTempAppDataPath(Path.Combine(Path.GetTempPath, Guid.NewGuid.ToString))
        Dim db As clsDB = clsDB.GetDataProvider(clsDB.enumDBType.PostgreSQL, If(Environment.GetEnvironmentVariable("WRDB_PGHOST"), "127.0.0.1"), "wrdb020", "postgres", "postgres")
        ' An ApplicationException from CreateDatabase is ignored, so the test carries on with a
        ' database that already exists.
        Try : db.CreateDatabase("wrdb020") : Catch ex As ApplicationException : End Try
        Dim p As New clsProject("Test020", True)
        p.CreateTempProject(db)
        ' Each table is dropped and created again, so Master holds only this test's records and
        ' the counts below are exact.
        For Each t In {clsProject.enumTableTypes.Master, clsProject.enumTableTypes.Stations, clsProject.enumTableTypes.PCodes, clsProject.enumTableTypes.Agency, clsProject.enumTableTypes.FIPSCodes, clsProject.enumTableTypes.Validation}
            p.DeleteTable(p.TableName(t), True)
            Assert.True(p.CreateTable(t))
        Next

        ' These are written on the UI thread and read only after Join returns.
        Dim Messages As New List(Of String)
        Dim Imported As Integer
        Dim err As Exception = Nothing
        ' ImportDownload shows the form and blocks until it closes, so the user's steps must run
        ' from timers inside that form's message loop.
        Dim th As New Thread(Sub()
                                 Try
                                     'the user's steps run in one timer's tick; another answers the dialogs they open meanwhile
                                     Dim Steps As New System.Windows.Forms.Timer With {.Interval = 50}
                                     Dim Dialogs As New System.Windows.Forms.Timer With {.Interval = 200}
                                     AddHandler Steps.Tick, Sub()
                                                                ' The timer stops before DriveDownload, because the
                                                                ' clicks open dialogs that pump messages and would
                                                                ' fire this tick again.
                                                                Steps.Stop()
                                                                DriveDownload(Application.OpenForms.OfType(Of WRDB.Download.frmDownload).First)
                                                            End Sub
                                     AddHandler Dialogs.Tick, Sub()
                                                                  ' The list is copied with ToList because closing
                                                                  ' dialogs changes Application.OpenForms during the
                                                                  ' loop.
                                                                  For Each f As Form In Application.OpenForms.Cast(Of Form).ToList
                                                                      If Not f.Visible Then Continue For
                                                                      Select Case f.GetType.Name
                                                                          Case "frmDownload"
                                                                              ' Tag records the form and marks the steps as
                                                                              ' started, so they begin only once, after the map is
                                                                              ' shown.
                                                                              If Find(f, "Map").Visible AndAlso Steps.Tag Is Nothing Then Steps.Tag = f : Steps.Start() 'loaded
                                                                          Case "frmMapping"
                                                                              MapToNewCodes(f)
                                                                          Case Else 'a message of the program: noted, and closed
                                                                              ' A message box form is read through its private
                                                                              ' msgbox_text field; any other form is noted by its
                                                                              ' title and txtErrorMsg text.
                                                                              Dim msg = f.GetType.GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)
                                                                              Messages.Add(If(msg IsNot Nothing, CStr(msg.GetValue(f)), f.Text & ": " & String.Join(" ", f.Controls.Find("txtErrorMsg", True).Select(Function(c) c.Text))))
                                                                              ' BeginInvoke sets the DialogResult after this tick
                                                                              ' returns, which lets the modal loop of the dialog
                                                                              ' close it.
                                                                              f.BeginInvoke(Sub() f.DialogResult = DialogResult.OK)
                                                                      End Select
                                                                  Next
                                                              End Sub
                                     Dialogs.Start()
                                     ' Returns the number of records imported.
                                     Imported = WRDB.Download.modDownload.ImportDownload(p, "Master")
                                     Dialogs.Stop()
                                 Catch ex As Exception
                                     err = ex
                                 End Try
                             End Sub)
        ' WinForms needs a single-threaded apartment thread.
        th.SetApartmentState(ApartmentState.STA)
        th.Start()
        ' After two minutes the test fails and lists the messages collected, to show where the
        ' form stopped.
        If Not th.Join(120000) Then Throw New TimeoutException("The download form was left open: " & String.Join(" / ", Messages))
        ' Rethrows on the test thread, with the original exception as the inner one.
        If err IsNot Nothing Then Throw New Exception(err.Message, err)

        ' The only message comes from the first OK, with no station checked.
        Assert.Equal({"No data were actually available for the stations, parameters, and date range specified."}, Messages)
        Assert.Equal(3, Imported)
        ' Sorting by date and then PCode puts P1 and P2 (both on 2020-06-01) before P3
        ' (2020-07-01).
        Using rd = db.ExecuteReader("SELECT Station_ID, PCode, Result, RCode FROM Master ORDER BY Date_Time, PCode")
            Dim l As New List(Of String)
            While rd.Read
                l.Add(String.Join("|", rd(0), rd(1), rd(2), rd(3)))
            End While
            Assert.Equal({"USGS-02336000|P1|0.05|", "USGS-02336000|P2||<", "USGS-02336000|P3|24.5|"}, l)
        End Using
        ' All three records are counted under the current user's name.
        Assert.Equal(3, p.GetRecordCount("Master", clsApplicationSettings.UserName))
        Assert.Equal("CHATTAHOOCHEE RIVER AT ATLANTA, GA", db.ExecuteScalar("SELECT Station_Name FROM Stations WHERE Station_ID='USGS-02336000'"))
        Assert.Equal("Phosphorus;Total;mg/l as P", db.ExecuteScalar("SELECT Anal_Name FROM PCodes WHERE PCode='P1'"))
        ' The agency is added to Agencies once.
        Assert.Equal(1L, CLng(db.ExecuteScalar("SELECT COUNT(*) FROM Agencies WHERE Agency='USGS-GA'")))
    End Sub

    ''' <summary>A download whose connection drops while the body is read fails, and leaves its file closed.</summary>
    <Fact>
    Public Sub DroppedDownloadLeavesTheFileClosed()
        ' Port 0 lets the system choose a free port, which is read back from LocalEndpoint below.
        Dim l As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
        l.Start()
        Tasks.Task.Run(Sub()
                           Using c = l.AcceptTcpClient(), s = c.GetStream()
                               ' The request is read before the reply is written.
                               s.Read(New Byte(4095) {}, 0, 4096)
                               ' The chunk header 7d0 announces 2000 bytes (hex), but only 1000
                               ' are sent before the Using block closes the connection, so the
                               ' body breaks off mid-chunk.
                               Dim b = System.Text.Encoding.ASCII.GetBytes("HTTP/1.1 200 OK" & vbCrLf & "Transfer-Encoding: chunked" & vbCrLf & vbCrLf & "7d0" & vbCrLf & New String("x"c, 1000))
                               s.Write(b, 0, b.Length)
                           End Using
                       End Sub)
        Dim fn As String = Path.GetTempFileName
        ' The non-public DownloadWebPage is called by reflection and must report failure.
        Assert.False(CBool(GISTests.Call_(clsWebProvider.GetWebProvider(clsWebProvider.enumProviderType.NwisDV), "DownloadWebPage", "http://127.0.0.1:" & CType(l.LocalEndpoint, Net.IPEndPoint).Port & "/", fn)))
        ' Opening the file with FileShare.None throws if any handle is still open, so this line
        ' proves the download closed it.
        File.Open(fn, FileMode.Open, FileAccess.ReadWrite, FileShare.None).Dispose()
        File.Delete(fn)
        l.Stop()
    End Sub

    ''' <summary>
    ''' Returns the first control of that name at any depth, typed Object so that callers can set
    ''' its properties through late binding.
    ''' </summary>
    Private Shared Function Find(ByVal f As Form, ByVal Name As String) As Object
        Return f.Controls.Find(Name, True)(0)
    End Function

    Private Shared Sub Mouse(ByVal c As Control, ByVal Handler As String, ByVal x As Integer, ByVal y As Integer)
        ' Calls Control's protected mouse handler by reflection with a left-button event at (x,
        ' y), which acts on the map without real input.
        GetType(Control).GetMethod(Handler, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(c, {New MouseEventArgs(MouseButtons.Left, 1, x, y, 0)})
    End Sub

    ''' <summary>As a user does: source and dates, an area dragged on the map, no station and OK, then all stations and OK.</summary>
    Private Shared Sub DriveDownload(ByVal f As Form)
        Find(f, "lstDataSource").SelectedIndex = 1 'USGS NWIS Water-Quality
        Find(f, "dtStart").Value = #1/1/2020#
        Find(f, "dtEnd").Value = #12/31/2020#
        Dim Map As Object = Find(f, "Map")
        ' The new position is built from the type of the current one, so the test needs no
        ' reference to the map control's library.
        Map.Position = Activator.CreateInstance(Map.Position.GetType, 33.84, -84.43)
        Map.Zoom = 9
        ' Enters area-of-interest mode, so the drag below draws the area instead of panning.
        Find(f, "btnSetAOI").PerformClick()
        Dim x As Integer = Map.Width \ 2, y As Integer = Map.Height \ 2
        ' Drags from 60 pixels up and left of the centre to 60 down and right, a 120-pixel square
        ' around the map's centre.
        Mouse(Map, "OnMouseDown", x - 60, y - 60)
        Mouse(Map, "OnMouseMove", x + 60, y + 60)
        Mouse(Map, "OnMouseUp", x + 60, y + 60) 'the area is set: the stations are listed, all checked
        Dim lvStations As ListView = Find(f, "lvStations")
        Assert.Equal(2, lvStations.Items.Count)
        Dim tabSelect As TabControl = Find(f, "tabSelect")
        ' The first pass, with every station unchecked, gives the "no data" message; the second,
        ' with every station checked, downloads.
        For Each Checked In {False, True}
            For Each item As ListViewItem In lvStations.Items
                item.Checked = Checked
            Next
            ' Changing to the first tab and then to the parameters tab makes sure a tab change
            ' happens before each OK.
            tabSelect.SelectedIndex = 0
            tabSelect.SelectedTab = Find(f, "TabPageParameters")
            Find(f, "btnOK").PerformClick()
        Next
    End Sub

    ''' <summary>Maps each downloaded station to a project station of the same ID, and each parameter to a new PCode P1, P2...</summary>
    Private Shared Sub MapToNewCodes(ByVal f As Form)
        For Each Grid In {"dgStations", "dgParameters"}
            Dim dgv As DataGridView = Find(f, Grid)
            Dim n As Integer = 0
            For Each dr As DataRow In CType(dgv.DataSource, DataTable).Rows
                n += 1
                ' Stations take their own ID from column 1; parameters get P1, P2… numbered within
                ' this grid, since n is reset for each grid.
                Dim Code As String = If(Grid = "dgStations", CStr(dr(1)), "P" & n)
                ' A DataGridViewComboBoxColumn accepts only values in its Items list, so the code
                ' is added there before the row takes it.
                CType(dgv.Columns(4), DataGridViewComboBoxColumn).Items.Add(Code)
                dr(4) = Code
            Next
        Next
        ' Confirms the mapping, which lets the import go on.
        Find(f, "OK_Button").PerformClick()
    End Sub

End Class
