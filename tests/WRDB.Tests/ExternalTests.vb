Imports System.IO
Imports WRDB.DBProviders
Imports WRDB.External
Imports WRDB.Project
Imports Xunit

''' <summary>
''' An external table (samples in the PostgreSQL database wrdb030, on the server .ci/postgres starts)
''' reached through a stored connection and table configuration, and a project in the same database.
''' </summary>
Public Class ExternalTests

    ''' <summary>
    ''' The name under which the external connection and table configuration are stored.
    ''' </summary>
    Private Const Conn As String = "PG030"
    ''' <summary>
    ''' Lazy, so the table and the connection are created once for the class, the first time a test
    ''' opens a project.
    ''' </summary>
    Private Shared ReadOnly Created As New Lazy(Of clsDB)(AddressOf CreateExternalTable)

    Private Shared Function CreateExternalTable() As clsDB
        ' A new settings folder, so the connections and mappings stored below start empty.
        clsApplicationSettings.SetTempAppDataPath(Path.Combine(Path.GetTempPath, Guid.NewGuid.ToString))
        ' The user's initials are stored first, because the jobs tag the user's records by them.
        StoreInitials()
        Dim Host As String = If(Environment.GetEnvironmentVariable("WRDB_PGHOST"), "127.0.0.1")
        Dim db As clsDB = clsDB.GetDataProvider(clsDB.enumDBType.PostgreSQL, Host, "wrdb030", "postgres", "postgres")
        ' An ApplicationException from CreateDatabase is ignored, so an existing wrdb030 is
        ' reused.
        Try : db.CreateDatabase("wrdb030") : Catch ex As ApplicationException : End Try
        ' The table is recreated with three rows: S1 has DO and TEMP at 2020-06-01 10:30, and S2
        ' has DO on 2021-07-01.
        db.ExecuteNonQuery("DROP TABLE IF EXISTS samples")
        db.ExecuteNonQuery("CREATE TABLE samples (site VARCHAR(20), param VARCHAR(10), sampled TIMESTAMP, val FLOAT)")
        db.ExecuteNonQuery("INSERT INTO samples VALUES ('S1','DO','2020-06-01 10:30',4.5), ('S1','TEMP','2020-06-01 10:30',21), ('S2','DO','2021-07-01',7)")
        clsConnections.ConnectionInfo(Conn) = New clsExternalConnection(Conn, clsDB.enumDBType.PostgreSQL, Host, "wrdb030", "postgres", "postgres")
        Return db
    End Function

    ''' <summary>Stores the table configuration "Samples": Station_ID, PCode, Date_Time and Result mapped unless given otherwise.</summary>
    Private Shared Sub StoreMapping(Optional Station As String = "site", Optional Selected As String() = Nothing,
                                    Optional MinDate As Date = Nothing, Optional MaxDate As Date = Nothing, Optional Bypass As Boolean = False, Optional PCodes As String() = Nothing)
        ' The first four fields hold the source columns mapped to Station_ID, PCode, Date_Time and
        ' Result, in that order; "(None)" as the station leaves it unmapped.
        Dim Fields As New ArrayList({Station, "param", "sampled", "val"})
        ' Pads the list to 20 entries, with fields 4 to 19 left unmapped.
        For i As Integer = 4 To 19
            Fields.Add("(None)")
        Next
        ' Stations S1 and S2 and PCodes DO and TEMP are offered, with only the given ones
        ' selected; a MaxDate left as Nothing becomes Date.MaxValue, so by default the range is
        ' open at both ends.
        clsConnections.TableMappingInfo(Conn, "Samples") = New clsTableMapping("Samples", "samples", Bypass, Fields, New ArrayList({"S1", "S2"}),
            New ArrayList(If(Selected, {})), New ArrayList({"DO", "TEMP"}), New ArrayList(If(PCodes, {})), MinDate, If(MaxDate = Nothing, Date.MaxValue, MaxDate))
    End Sub

    Private Shared Function OpenProject() As clsProject
        Dim p As New clsProject("Test030", True)
        ' Reading Created.Value makes sure the external table and connection exist before any
        ' project is used.
        p.CreateTempProject(Created.Value.Clone)
        Return p
    End Function

    <Fact>
    Public Sub GetDataCopiesSelectedStationsIntoProjectTable()
        Dim p As clsProject = OpenProject()
        ' Only S1 is selected, so the S2 row is left out.
        StoreMapping(Selected:={"S1"})
        ' The target table is dropped first, so GetData creates it and holds only this copy.
        p.DeleteTable("Samples030", True)
        Dim NewProject As clsProject = Nothing
        Dim tn As String = "Samples030"
        Assert.True(New clsExternalData(p, Conn, "Samples", True).GetData(NewProject, tn))
        ' The records go into the project that was passed in, which is handed back.
        Assert.Same(p, NewProject)
        Dim Records As List(Of clsDataRecord) = New clsDataTable(p, tn).SelectRecords("", "PCode")
        Assert.Equal({"DO", "TEMP"}, Records.Select(Function(r) r.PCode))
        Assert.Equal({"S1", "S1"}, Records.Select(Function(r) r.StationID))
        Assert.Equal(#6/1/2020 10:30:00 AM#, Records(0).DateTime)
        Assert.Equal(4.5, CDbl(Records(0).Result))
    End Sub

    <Fact>
    Public Sub GetDataForALookReplacesOwnRecordsInExtData()
        Dim p As clsProject = OpenProject()
        ' Only 2021 falls in the range, which leaves the single S2 row.
        StoreMapping(MinDate:=#1/1/2021#, MaxDate:=#12/31/2021#)
        ' The second run must replace the first one's records, or S2 would appear twice.
        For i As Integer = 1 To 2
            Dim NewProject As clsProject = Nothing
            Dim tn As String = ""
            Assert.True(New clsExternalData(p, Conn, "Samples").GetData(NewProject, tn))
            ' With no table name given, the records go to the project's ExtData table.
            Assert.Equal(clsProject.ExtData, tn)
        Next
        Dim Records As List(Of clsDataRecord) = New clsDataTable(p, clsProject.ExtData).SelectRecords("", "")
        Assert.Equal({"S2"}, Records.Select(Function(r) r.StationID))
    End Sub

    <Fact>
    Public Sub GetSQLTypeFollowsMappingProjectAndSource()
        Dim p As clsProject = OpenProject()
        StoreMapping()
        ' With a project and no bypass the type is Import, with bypass it is ImportBypass, and
        ' with no project it is Direct.
        Assert.Equal(clsExternalData.enumSQLType.Import, New clsExternalData(p, Conn, "Samples").GetSQLType)
        StoreMapping(Bypass:=True)
        Assert.Equal(clsExternalData.enumSQLType.ImportBypass, New clsExternalData(p, Conn, "Samples").GetSQLType)
        Assert.Equal(clsExternalData.enumSQLType.Direct, New clsExternalData(Nothing, Conn, "Samples").GetSQLType)
        ' Direct: a project of its own on the external database, reading the table in place.
        Dim NewProject As clsProject = Nothing
        Dim tn As String = ""
        Assert.True(New clsExternalData(Nothing, Conn, "Samples").GetData(NewProject, tn))
        ' All three rows are counted in place.
        Assert.Equal(3, NewProject.GetRecordCount(tn))
    End Sub

    <Fact>
    Public Sub GetDataReadsWideDataFileOnceForEachStationAndParameter()
        Dim p As clsProject = OpenProject()
        Dim File As String = Path.Combine(Path.GetTempPath, "wrdb030.csv")
        ' A wide file has one column per PCode; RIV02 has no TEMP value, and one station ID
        ' contains a space.
        IO.File.WriteAllText(File, "Station_ID,Date_Time,DO,TEMP" & vbCrLf & "RIV01 up,6/1/2020,4.5,20" & vbCrLf & "RIV02,6/2/2020,5," & vbCrLf)
        ' PCode is unmapped, so the value columns DO and TEMP give the PCodes.
        Dim Fields As New ArrayList({"Station_ID", "(None)", "Date_Time"})
        clsConnections.TableMappingInfo("DataFiles", "wrdb030.csv") = New clsTableMapping("wrdb030.csv", "wrdb030.csv", False, Fields,
            New ArrayList({"RIV01 up", "RIV02"}), New ArrayList, New ArrayList({"DO", "TEMP"}), New ArrayList, Date.MinValue, Date.MaxValue)
        Using Source As WRDB.DataSource.clsData = WRDB.DataSource.clsData.Instantiate(File)
            Dim ext As New clsExternalData(p, Source, False) With {.TableConnectionName = "wrdb030.csv"}
            Assert.Equal(clsExternalData.enumSQLType.ImportDatasource, ext.GetSQLType)
            ' It runs twice to show the second read replaces the first instead of adding to it.
            For i As Integer = 1 To 2
                Assert.True(ext.GetData(Nothing, ""))
            Next
        End Using
        Dim Records As List(Of clsDataRecord) = New clsDataTable(p, clsProject.ExtData).SelectRecords("", "Station_ID, PCode")
        ' Four records, one per station and PCode: "RIV01 up" is stored as RIV01, and RIV02's
        ' empty TEMP is a record with an empty result.
        Assert.Equal({"RIV01 DO 4.5", "RIV01 TEMP 20", "RIV02 DO 5", "RIV02 TEMP "}, Records.Select(Function(r) String.Format("{0} {1} {2}", r.StationID, r.PCode, r.Result)))
        ' The same as a tab-separated .txt file, with no depth column mapped, read once from a file just opened.
        Dim Txt As String = Path.ChangeExtension(File, "txt")
        ' The same rows with tabs in place of commas.
        IO.File.WriteAllText(Txt, IO.File.ReadAllText(File).Replace(",", vbTab))
        clsConnections.TableMappingInfo("DataFiles", "wrdb030.txt") = New clsTableMapping("wrdb030.txt", "wrdb030.txt", False, Fields,
            New ArrayList({"RIV01 up", "RIV02"}), New ArrayList, New ArrayList({"DO", "TEMP"}), New ArrayList, Date.MinValue, Date.MaxValue)
        Using Source As WRDB.DataSource.clsData = WRDB.DataSource.clsData.Instantiate(Txt)
            Assert.True(New clsExternalData(p, Source, False) With {.TableConnectionName = "wrdb030.txt"}.GetData(Nothing, ""))
        End Using
        Records = New clsDataTable(p, clsProject.ExtData).SelectRecords("", "Station_ID, PCode")
        Assert.Equal({"RIV01 DO 4.5", "RIV01 TEMP 20", "RIV02 DO 5", "RIV02 TEMP "}, Records.Select(Function(r) String.Format("{0} {1} {2}", r.StationID, r.PCode, r.Result)))

        ' Cancelled at the first progress message: nothing is kept, and the caller is told so.
        Using Source As WRDB.DataSource.clsData = WRDB.DataSource.clsData.Instantiate(File)
            Dim ext As New clsExternalData(p, Source, False) With {.TableConnectionName = "wrdb030.csv"}
            ' Cancels at the first progress event that allows it.
            AddHandler ext.Progress, Sub(ByRef DB As clsDB, Value As Long, MaxValue As Long, ProgressText As String, CanCancel As Boolean)
                                         If CanCancel Then ext.CancelProgress()
                                     End Sub
            ' GetData reports the cancel as False.
            Assert.False(ext.GetData(Nothing, ""))
        End Using
        ' The four records the earlier reads left in ExtData are gone as well.
        Assert.Empty(New clsDataTable(p, clsProject.ExtData).SelectRecords("", ""))
    End Sub

    ''' <summary>File | Open Data File on a BMD2 file as Save Data File writes it (a column per variable, -999 where a station has no value): each value under its station, date and PCode, and no record for the empty slot.</summary>
    <Fact>
    Public Sub GetDataReadsBmd2FileByVariable()
        Dim p As clsProject = OpenProject()
        Dim File As String = Path.Combine(Path.GetTempPath, "wrdb030.bmd2")
        Dim b As New BMD2Net.clsBMD2(File, 2, 2, 2, #6/1/2020#, BMD2Net.clsBMD2.enumOptimization.OnClose)
        b.SegmentName(0) = "S1" : b.SegmentName(1) = "S2"
        b.VariableName(0) = "DO" : b.VariableName(1) = "TEMP"
        b.BeginFrames()
        ' Values by (variable, station).
        b.SetNextFrame(#6/1/2020#, New Single(,) {{4.5, 6}, {20, -999}})
        b.SetNextFrame(#6/2/2020#, New Single(,) {{5, 7}, {21, 22}})
        b.EndFrames() : b.Close()
        clsConnections.TableMappingInfo("DataFiles", "wrdb030.bmd2") = New clsTableMapping("wrdb030.bmd2", "wrdb030.bmd2", False, New ArrayList({"Station_ID", "(None)", "Date_Time"}),
            New ArrayList({"S1", "S2"}), New ArrayList, New ArrayList({"DO", "TEMP"}), New ArrayList, Date.MinValue, Date.MaxValue)
        Using Source As WRDB.DataSource.clsData = WRDB.DataSource.clsData.Instantiate(File)
            Assert.True(New clsExternalData(p, Source, False) With {.TableConnectionName = "wrdb030.bmd2"}.GetData(Nothing, ""))
        End Using
        Dim Records As List(Of clsDataRecord) = New clsDataTable(p, clsProject.ExtData).SelectRecords("", "Station_ID, PCode, Date_Time")
        ' Seven records from eight values: S2 TEMP on 6/1 (-999) has none.
        Assert.Equal({"S1 DO 4.5 6/1", "S1 DO 5 6/2", "S1 TEMP 20 6/1", "S1 TEMP 21 6/2", "S2 DO 6 6/1", "S2 DO 7 6/2", "S2 TEMP 22 6/2"},
                     Records.Select(Function(r) String.Format("{0} {1} {2} {3:M/d}", r.StationID, r.PCode, r.Result, r.DateTime)))
    End Sub

    ''' <summary>File | Open Data File on a text file of one result a row (columns for station, date, PCode and result): the selected station's selected PCodes.</summary>
    <Fact>
    Public Sub GetDataReadsLongDataFileRowByRow()
        Dim p As clsProject = OpenProject()
        Dim File As String = Path.Combine(Path.GetTempPath, "wrdb030long.txt")
        ' A tab-separated long file with one result per row: S1 has two 00300 rows and one 00010
        ' row, and S2 has one 00300 row.
        IO.File.WriteAllText(File, String.Join(vbTab, "Station_ID", "Date_Time", "PCode", "Result") & vbCrLf & String.Join(vbCrLf,
            {"S1|6/1/2020|00300|7.5", "S1|6/1/2020|00010|21", "S2|6/1/2020|00300|6", "S1|6/2/2020|00300|8"}).Replace("|", vbTab) & vbCrLf)
        Dim Fields As New ArrayList({"Station_ID", "PCode", "Date_Time", "Result"})
        ' Only station S1 and PCode 00300 are selected.
        clsConnections.TableMappingInfo("DataFiles", "wrdb030long.txt") = New clsTableMapping("wrdb030long.txt", "wrdb030long.txt", False, Fields,
            New ArrayList({"S1", "S2"}), New ArrayList({"S1"}), New ArrayList({"00010", "00300"}), New ArrayList({"00300"}), Date.MinValue, Date.MaxValue)
        Using Source As WRDB.DataSource.clsData = WRDB.DataSource.clsData.Instantiate(File)
            Assert.True(New clsExternalData(p, Source, False) With {.TableConnectionName = "wrdb030long.txt"}.GetData(Nothing, ""))
        End Using
        Dim Records As List(Of clsDataRecord) = New clsDataTable(p, clsProject.ExtData).SelectRecords("", "Date_Time")
        ' The S2 row and the 00010 row are dropped, which leaves S1's two 00300 results in date
        ' order.
        Assert.Equal({"S1 00300 7.5 6/1/2020", "S1 00300 8 6/2/2020"}, Records.Select(Function(r) String.Format("{0} {1} {2} {3:M/d/yyyy}", r.StationID, r.PCode, r.Result, r.DateTime)))
    End Sub

    <Fact>
    Public Sub BuildSQLFillsUnmappedStationAndFiltersDates()
        Dim p As clsProject = OpenProject()
        ' With the station unmapped and S9 selected, every row gets the constant 'S9'.
        StoreMapping(Station:="(None)", Selected:={"S9"})
        Dim Sql As String = New clsExternalData(p, Conn, "Samples").BuildSQL(p.DB, "X")
        Assert.Contains("'S9' AS Station_ID", Sql)
        ' The default open date range adds no date filter.
        Assert.DoesNotContain("BETWEEN", Sql)
        StoreMapping(Station:="(None)", PCodes:={"DO"})
        ' With no station selected, the constant is an empty string.
        Assert.Contains("'' AS Station_ID", New clsExternalData(p, Conn, "Samples").BuildSQL(p.DB, "X"))
        StoreMapping(MinDate:=#1/1/2021#, MaxDate:=#12/31/2021#)
        ' A bounded range filters on Date_Time of the Dta alias.
        Assert.Contains("Dta.Date_Time BETWEEN", New clsExternalData(p, Conn, "Samples").BuildSQL(p.DB, "X"))
        'Stored and read back where the day comes before the month, the dates stay the same
        Dim Culture As Globalization.CultureInfo = Threading.Thread.CurrentThread.CurrentCulture
        Try
            ' A VB date literal is always month/day, so #1/2/2021# is 2 January; under en-GB, text
            ' written and read back day-first must still give 2 January.
            Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("en-GB")
            StoreMapping(MinDate:=#1/2/2021#, MaxDate:=#12/31/2021#)
            Assert.Equal(#1/2/2021#, clsConnections.TableMappingInfo(Conn, "Samples").MinDate)
            Assert.Equal(#12/31/2021#, clsConnections.TableMappingInfo(Conn, "Samples").MaxDate)
        Finally
            ' Restores the thread's culture even if an assertion fails.
            Threading.Thread.CurrentThread.CurrentCulture = Culture
        End Try
    End Sub

End Class
