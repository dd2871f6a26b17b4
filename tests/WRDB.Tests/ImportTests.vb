Imports System.Drawing.Printing
Imports System.IO
Imports WRDB.DBProviders
Imports WRDB.Import
Imports WRDB.ImportICIS
Imports WRDB.Project
Imports Xunit

''' <summary>
''' Imports (033) and ICIS imports (034) into projects in the PostgreSQL databases wrdb033 and
''' wrdb033i, made afresh on the first run. Imports run with the progress window hidden.
''' </summary>
Public Class ImportTests

    ''' <summary>
    ''' Each Lazy builds its database on first use and then hands out the same project, so the tests
    ''' sharing Project work in one database with its seeded support rows, while the ICIS test gets
    ''' a database of its own.
    ''' </summary>
    Private Shared ReadOnly Project As New Lazy(Of clsProject)(Function() CreateProject("wrdb033"))
    Private Shared ReadOnly IcisProject As New Lazy(Of clsProject)(Function() CreateProject("wrdb033i"))
    ''' <summary>
    ''' Folder for the input files; WriteFile creates it on demand.
    ''' </summary>
    Private Shared ReadOnly Dir As String = Path.Combine(Path.GetTempPath, "wrdb033")
    ''' <summary>
    ''' The import log. ValidatesAndConvertsCodes reads its row messages from this file after an
    ''' import.
    ''' </summary>
    Private Shared ReadOnly LogFile As String = Path.Combine(clsProject.TempPath, "WRDBImport.log")

    ''' <summary>
    ''' Builds a project database from scratch on every run. It drops and recreates the database,
    ''' creates every table type from Master through Settings, and seeds two stations, two PCodes
    ''' and conversion group G1. The host comes from WRDB_PGHOST, or the loopback address if that is
    ''' unset.
    ''' </summary>
    Private Shared Function CreateProject(DBName As String) As clsProject
        ' A fresh GUID folder for application data keeps this run's settings and temp files apart
        ' from any other run.
        clsApplicationSettings.SetTempAppDataPath(Path.Combine(Path.GetTempPath, Guid.NewGuid.ToString))
        Dim Host As String = If(Environment.GetEnvironmentVariable("WRDB_PGHOST"), "127.0.0.1")
        ' The drop is sent over a connection to the postgres database, because PostgreSQL will not
        ' drop a database that the same connection is using.
        clsDB.GetDataProvider(clsDB.enumDBType.PostgreSQL, Host, "postgres", "postgres", "postgres").ExecuteNonQuery("DROP DATABASE IF EXISTS " & DBName)
        Dim db As clsDB = clsDB.GetDataProvider(clsDB.enumDBType.PostgreSQL, Host, DBName, "postgres", "postgres")
        db.CreateDatabase(DBName)
        Dim p As New clsProject(DBName, True)
        p.CreateTempProject(db)
        ' Every table type in the enum range Master..Settings is created, and the test fails at
        ' once if any one cannot be.
        For t As clsProject.enumTableTypes = clsProject.enumTableTypes.Master To clsProject.enumTableTypes.Settings
            Assert.True(p.CreateTable(t))
        Next
        db.ExecuteNonQuery("INSERT INTO Stations (Station_ID) VALUES ('S1'),('S2')")
        db.ExecuteNonQuery("INSERT INTO PCodes (PCode) VALUES ('DO'),('TEMP')")
        ' In group G1, DISSOX converts to DO. ValidatesAndConvertsCodes relies on this row and on
        ' S9 and NIT being absent from the seeds.
        db.ExecuteNonQuery("INSERT INTO ConvGrp (ConvGroup, ConvFrom, ConvTo) VALUES ('G1','DISSOX','DO')")
        Return p
    End Function

    ''' <summary>
    ''' Joins the lines with LF, turns each "|" into a tab and adds a final newline, then returns
    ''' the full path. For example, "S1|8.1" is written as S1, a tab, then 8.1.
    ''' </summary>
    Private Shared Function WriteFile(Name As String, ParamArray Lines As String()) As String
        Directory.CreateDirectory(Dir)
        Dim FileName As String = Path.Combine(Dir, Name)
        File.WriteAllText(FileName, String.Join(vbLf, Lines).Replace("|", vbTab) & vbLf)
        Return FileName
    End Function

    <Fact>
    Public Sub ImportsFileIntoWorkingTable()
        Dim p As clsProject = Project.Value
        ' A wide file: DO and TEMP are column headers naming PCodes, so each non-empty cell of a
        ' row becomes one record.
        Dim imp As New clsWRDBImport(New PrintDocument, p) With {
            .ImportFilename = WriteFile("wide.txt", "Station_ID|Date_Time|DO|TEMP", "S1|2020-06-01 10:00|8.1|21.5", "S2|2020-06-01 11:00|<0.5|")}
        Assert.True(imp.Import(True))
        ' Two rows times two PCodes gives four cells. S2's TEMP cell is blank, which leaves three
        ' records.
        Assert.Equal(3, imp.NumRecordsImported)

        Assert.True(p.CreateTable("Work033"))
        ' The imported rows are copied into the new working table Work033, which must then hold
        ' the same three records.
        Assert.True(p.ImportTable("Work033", imp.DataTable, True, False))
        Assert.Equal(3, p.GetRecordCount("Work033"))
        Dim Records As List(Of clsDataRecord) = New clsDataTable(p, "Work033").SelectRecords("", "Station_ID, PCode")
        ' RCode and Result are printed together. "S2 DO <0.5" therefore means the text "<0.5" was
        ' split into RCode "<" and Result 0.5 on import.
        Assert.Equal({"S1 DO 8.1", "S1 TEMP 21.5", "S2 DO <0.5"}, Records.Select(Function(r) String.Format("{0} {1} {2}{3}", r.StationID, r.PCode, r.RCode, r.Result)))
        ' Sorted by station and PCode, the third record is S2's, so it carries the 11:00 time of
        ' the second row.
        Assert.Equal(#6/1/2020 11:00:00 AM#, Records(2).DateTime)
    End Sub

    <Fact>
    Public Sub ValidatesAndConvertsCodes()
        Dim p As clsProject = Project.Value
        ' PCodes are mapped through group G1. With SkipMissingConv, a row whose PCode has no
        ' mapping is dropped instead of failing the import.
        Dim imp As New clsWRDBImport(New PrintDocument, p) With {.PCodeConvGroup = "G1", .SkipMissingConv = True,
            .ImportFilename = WriteFile("codes.txt", "Station_ID|Date_Time|PCode|Result", "S1|2020-08-01 10:00|DISSOX|8.1", "S9|2020-08-01 11:00|DISSOX|7", "S2|2020-08-01 12:00|NIT|1.5")}
        Assert.True(imp.Import(True))

        ' DISSOX is converted to DO; NIT is not in the group and is skipped.
        Assert.Equal({"S1 DO", "S9 DO"}, imp.DataTable.Rows.Cast(Of DataRow).Select(Function(r) r("Station_ID") & " " & r("PCode")))
        ' Rows are numbered from 1 after the header line: S9 is on row 2 and NIT on row 3. Each
        ' problem row is expected to write its own message.
        Dim Log As String = File.ReadAllText(LogFile)
        Assert.Contains("Row 2: Station_ID 'S9' is not in the Stations support table", Log)
        Assert.Contains("Row 3: PCode 'NIT' is not in conversion group G1", Log)
        ' The unknown station is added to the support table.
        Assert.Contains("S9", p.DB.GetRecordList("Stations", "Station_ID"))
    End Sub

    <Fact>
    Public Sub ImportsByHeaderFile()
        ' The header file sets station S2 for every row and three columns. [Columns] maps column 1
        ' to Date_Time, skips column 2 and makes column 3 the PCode TEMP. [Multipliers] doubles
        ' column 3, and [Depths] gives it depth 1.5.
        Dim Header As String = WriteFile("template.hdr", "[General]", "StationID=S2", "NumCols=3", "Multiplier=1", "[Columns]", "1=Date_Time", "2=Ignore", "3=TEMP",
                                         "[Multipliers]", "3=2", "[Depths]", "3=1.5")
        Dim imp As New clsWRDBImport(New PrintDocument, Project.Value)
        ' The data file's own first line names none of the fields; the header file supplies the
        ' station, PCode and column roles.
        Assert.True(imp.ReadHeaderAndImport(Header, WriteFile("logger.txt", "When|Note|Value", "2020-09-01 08:00|x|10", "2020-09-01 09:00|y|"), True))

        ' Only the first data row yields a record, because the second row's value is blank. Its
        ' Result is 10 × multiplier 2 = 20.
        Dim Row As DataRow = imp.DataTable.Rows.Cast(Of DataRow).Single
        Assert.Equal({"S2", "TEMP", "20", "1.5"}, {Row("Station_ID"), Row("PCode"), Row("Result").ToString, Row("Depth_M").ToString})
    End Sub

    <Fact>
    Public Sub ImportsIcisFilesAndReportsYear()
        Dim p As clsProject = IcisProject.Value
        ' FIPS row 13121 gives the station's FIPS County Code a county to resolve to.
        p.DB.ExecuteNonQuery("INSERT INTO FIPSCodes (FIPS_Code, County_Name, State) VALUES ('13121', 'Fulton', 'GA')")
        Dim Folder As String = Path.Combine(Dir, "icis")
        Directory.CreateDirectory(Folder)
        ' Each entry is a file name followed by the file's lines, header first. They are written
        ' as .csv files into the folder that ImportURL points at.
        For Each f As String() In New String()() {
            New String() {"Stations", "NPDES ID,Perm Feature ID,Version Nmbr,Permit Name,Perm Feature Desc,Latitude in Decimal Degrees,Longitude in Decimal Degrees,Issue Date,Expiration Date,Curr. Major Minor Status,FIPS County Code,State Water Body,State Water Body Name,Number of Limits,Number of Received DMR Values,Number of DMR Violations,Permit Status Desc",
                "GA0001234,001,1,ACME PLANT,OUTFALL 1,33.5,-84.2,2005-01-01,2010-12-31,Major,GA121,0313,SAVANNAH RIVER,5,12,1,Effective"},
            New String() {"PCodes", "Parameter Code,Parameter Desc,Parameter Unit Group Desc,Parameter SNC Group,State Code,Limit Unit Short Desc,Std. Concentration Unit Short Desc,Std. Quantity Unit Short Desc",
                "00300,""Oxygen, dissolved"",Conc,1,GA,mg/L,mg/L,lb/d", "50050,Flow,Quantity,2,GA,MGD,MGD,MGD"},
            New String() {"CCodes", "Limit Sample Type Code,Limit Sample Type Desc,State Code", "GR,GRAB,GA"},
            New String() {"RCodes", "NODI Code,NODI Desc,State Code", "C,No discharge,GA", "=,Equal,GA"},
            New String() {"SCodes", "Statistical Base Code,Statistical Base Long Desc,State Code", "MX,DAILY MAXIMUM,GA", "MN,DAILY MINIMUM,GA"},
            New String() {"LCodes", "Monitoring Location Code,Monitoring Location Desc,State Code", "1,EFFLUENT GROSS,GA"},
            New String() {"Data_Limits08-11", "NPDES ID,Perm Feature ID,Version Nmbr,Monitoring Period End Date,Parameter Code,DMR Value,DMR Value Qualifier Code,NODI Code,Limit Value,Limit Value Type Code,Limit Sample Type Code,Statistical Base Code,Monitoring Location Code,Limit Value Qualifier Code,Limit Unit Short Desc,Std. Concentration Unit Short Desc,Std. Quantity Unit Short Desc",
                "GA0001234,001,1,2009-01-31,00300,5.0,=,,4.0,C,GR,MN,1,>=,mg/L,mg/L,lb/d", "GA0001234,001,1,2009-02-28,00300,3.0,=,,4.0,C,GR,MN,1,>=,mg/L,mg/L,lb/d",
                "GA0001234,001,1,2009-01-31,50050,1.5,=,,1.0,Q,GR,MX,1,<=,MGD,MGD,MGD", "GA0001234,001,1,2009-03-31,50050,,,C,1.0,Q,GR,MX,1,<=,MGD,MGD,MGD"}}
            File.WriteAllLines(Path.Combine(Folder, f(0) & ".csv"), f.Skip(1))
        Next
        ' ImportURL names a local folder here, so the CSV files are read from disk.
        Dim icis As New clsImportICIS(p) With {.ImportURL = Folder}
        Assert.True(icis.ImportICIS())
        ' A second run on the same instance replaces what the first one imported.
        Assert.True(icis.ImportICIS())
        ' The station ID combines NPDES ID, Perm Feature ID and Version Nmbr as GA0001234, "+",
        ' 001, "-", 1.
        Assert.Equal({"GA0001234+001-1"}, p.DB.GetRecordList("Stations", "Station_ID"))
        ' The station's county comes from its FIPS county code (GA121 is 13121).
        Assert.Equal({"Fulton"}, p.DB.GetRecordList("Stations", "County_Name"))
        ' The Data_Limits file has four rows and Master holds four records, even after two
        ' imports.
        Assert.Equal(4, p.GetRecordCount("Master"))
        ' Cancelled while Master is reloaded: the import fails and the rows it had deleted are back.
        Dim CancelReload As clsImportICIS.ProgressEventHandler = Sub(ByRef DB As clsDB, v As Long, m As Long, Text As String, c As Boolean) If Text.Contains("into Master") Then DB.Cancel()
        AddHandler icis.Progress, CancelReload
        Assert.False(icis.ImportICIS())
        RemoveHandler icis.Progress, CancelReload
        ' The count is still four after the failed run, so the rows removed before the reload were
        ' brought back.
        Assert.Equal(4, p.GetRecordCount("Master"))

        ' One row per PCode, with monthly values, limits and violations: V below a minimum, T for
        ' flow at 1.5 times its limit under SNC group 2; a month with no discharge shows its code.
        Assert.True(icis.OutputReportIcis("Master", "GA0001234", 2009))
        Dim Rpt As New DataTable
        Assert.True(p.DB.AddTable(Rpt, "SELECT PCode, Jan, Feb, Mar, Avg, Jan_Lmt, Jan_Viol, Feb_Viol FROM TEMP__RptAnnual ORDER BY PCode"))
        ' 00300 had 5 in Jan and 3 in Feb, average 4, with a minimum limit of 4 (>=), so Feb's 3
        ' is flagged V. 50050 had 1.5 in Jan against a limit of 1, which is 1.5 times the limit,
        ' so Jan is flagged T; Mar has no discharge and shows code C.
        Assert.Equal({"00300|5|3||4|4||V", "50050|1.5||C|0.75|1|T|"}, Rpt.Rows.Cast(Of DataRow).Select(Function(r) String.Join("|", r.ItemArray)))
    End Sub

End Class
