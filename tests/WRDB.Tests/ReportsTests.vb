Imports System.IO
Imports System.Reflection
Imports Microsoft.Reporting.WinForms
Imports WRDB.DBProviders
Imports WRDB.Project
Imports WRDB.Reports
Imports WRDB.Reports.RdlViewer
Imports Xunit

''' <summary>
''' Reports (037) on a project in the PostgreSQL database db_biol: the metric data sets name DB_BIOL.DBO tables, which
''' PostgreSQL resolves in the database of that name (schema dbo).
''' </summary>
Public Class ReportsTests

    ''' <summary>
    ''' Builds the db_biol project once and shares it among the data tests.
    ''' </summary>
    Private Shared ReadOnly Proj As New Lazy(Of clsProject)(AddressOf CreateProject)

    ''' <summary>
    ''' Creates support tables and a Master-type table named Maestra. It then seeds stations, PCode
    ''' limits, groups and samples, and copies some tables into schema dbo for the metric report.
    ''' </summary>
    Private Shared Function CreateProject() As clsProject
        clsApplicationSettings.SetTempAppDataPath(Path.Combine(Path.GetTempPath, Guid.NewGuid.ToString))
        Dim db As clsDB = clsDB.GetDataProvider(clsDB.enumDBType.PostgreSQL, If(Environment.GetEnvironmentVariable("WRDB_PGHOST"), "127.0.0.1"), "db_biol", "postgres", "postgres")
        ' An ApplicationException from CreateDatabase is ignored, so setup goes on with the
        ' database as it stands.
        Try : db.CreateDatabase("db_biol") : Catch ex As ApplicationException : End Try
        Dim p As New clsProject("Test037", True)
        p.CreateTempProject(db)
        For Each t As clsProject.enumTableTypes In {clsProject.enumTableTypes.Stations, clsProject.enumTableTypes.PCodes, clsProject.enumTableTypes.StationGroup, clsProject.enumTableTypes.PCodeGroup, clsProject.enumTableTypes.Criteria}
            Assert.True(p.CreateTable(t))
        Next
        Assert.True(p.CreateTable(clsProject.enumTableTypes.Master, "Maestra"))
        db.ExecuteNonQuery("INSERT INTO Stations (Station_ID, Station_Name) VALUES ('S1','Lake'), ('S2','River')")
        ' pH limits run from 6.5 to 8.5. FLR and NO3 have only maxima, 0.8 and 0.5.
        db.ExecuteNonQuery("INSERT INTO PCodes (PCode, Min_Criteria, Max_Criteria) VALUES ('PH',6.5,8.5), ('FLR',NULL,0.8), ('NO3',NULL,0.5)")
        ' Group Grp holds S1 and S3 but not S2. FLR and NO3 share GRUPO III, which the April
        ' compliance check depends on.
        db.ExecuteNonQuery("INSERT INTO StaGrp VALUES ('Grp','S1'), ('Grp','S3'); INSERT INTO PCodeGrp VALUES ('CLR_PH_TURB','PH'), ('GRUPO III','FLR'), ('GRUPO III','NO3')")
        ' Samples the report tests count: S1 pH 9 and 7 in March, S1 fluoride 0.6 and 1.0, S2 pH 9
        ' outside Grp, S1 pH a year earlier, and S3 fluoride and nitrate in April.
        db.ExecuteNonQuery("INSERT INTO Maestra (RecID, Station_ID, Date_Time, PCode, Result) VALUES (1,'S1','2020-03-10','PH',9), (2,'S1','2020-03-20','PH',7), " &
                           "(3,'S1','2020-03-11','FLR',0.6), (4,'S1','2020-03-12','FLR',1.0), (5,'S2','2020-03-10','PH',9), (6,'S1','2019-01-10','PH',7), " &
                           "(7,'S3','2020-04-11','FLR',0.7), (8,'S3','2020-04-12','FLR',0.9), (9,'S3','2020-04-25','NO3',0.3)")
        ' dbo.StaGrp copies the groups. Maestra_Algas gets Maestra's columns and a single ALGAE
        ' row, and Maestra_Otros is an empty copy of it.
        db.ExecuteNonQuery("CREATE SCHEMA IF NOT EXISTS dbo; DROP TABLE IF EXISTS dbo.StaGrp, dbo.Maestra_Algas, dbo.Maestra_Otros; " &
                           "CREATE TABLE dbo.StaGrp AS SELECT * FROM StaGrp; CREATE TABLE dbo.Maestra_Algas AS SELECT * FROM Maestra WHERE FALSE; " &
                           "CREATE TABLE dbo.Maestra_Otros AS SELECT * FROM dbo.Maestra_Algas; " &
                           "INSERT INTO dbo.Maestra_Algas (Station_ID, Date_Time, PCode, Result) VALUES ('S1','2020-03-05','ALGAE',3)")
        Return p
    End Function

    ''' <summary>A small report: a station picked from a data set, a start date that defaults to ten years ago, a hidden title.</summary>
    Private Shared Function WriteReport() As String
        ' The RDL has a query with two parameters, a lookup data set, a valid-values parameter, an
        ' expression default and a hidden text parameter.
        Dim FileName As String = Path.Combine(Path.GetTempPath, Guid.NewGuid.ToString & ".rdl")
        Dim Rdl As XElement =
            <Report xmlns="http://schemas.microsoft.com/sqlserver/reporting/2008/01/reportdefinition">
                <Description>Results of one station</Description>
                <DataSets>
                    <DataSet Name="Results">
                        <Query>
                            <CommandText>SELECT Station_ID, Date_Time, Result FROM Maestra WHERE Station_ID = @Station AND Date_Time &gt;= @From ORDER BY Date_Time</CommandText>
                            <QueryParameters>
                                <QueryParameter Name="@Station"><Value>=Parameters!Station.Value</Value></QueryParameter>
                                <QueryParameter Name="@From"><Value>=Parameters!From.Value</Value></QueryParameter>
                            </QueryParameters>
                        </Query>
                    </DataSet>
                    <DataSet Name="Stations">
                        <Query><CommandText>SELECT Station_ID FROM Stations ORDER BY Station_ID</CommandText></Query>
                        <Fields><Field Name="StationID"><DataField>Station_ID</DataField></Field></Fields>
                    </DataSet>
                </DataSets>
                <ReportParameters>
                    <ReportParameter Name="Station"><DataType>String</DataType><Prompt>Station</Prompt>
                        <ValidValues><DataSetReference><DataSetName>Stations</DataSetName><ValueField>StationID</ValueField></DataSetReference></ValidValues>
                    </ReportParameter>
                    <ReportParameter Name="From"><DataType>DateTime</DataType><Prompt>From date</Prompt>
                        <DefaultValue><Values><Value>=DateAdd("yyyy", -10, Today())</Value></Values></DefaultValue>
                    </ReportParameter>
                    <ReportParameter Name="Title"><DataType>String</DataType><Hidden>true</Hidden>
                        <DefaultValue><Values><Value>Station results</Value></Values></DefaultValue>
                    </ReportParameter>
                </ReportParameters>
            </Report>
        ' Written under a GUID name so each call gets its own file.
        Rdl.Save(FileName)
        Return FileName
    End Function

    <Fact>
    Public Sub ReadsReportDefinitionAndDefaults()
        Dim Info As New clsReportInfo(WriteReport())
        ' The definition must be parsed before any of its properties, data sets or parameters are
        ' read.
        Info.Initialize()
        Assert.Equal("Results of one station", Info.ReportProperties.Description)
        Assert.Equal({"Results", "Stations"}, Info.DataSets.Keys)
        Assert.Equal({"Station", "From", "Title"}, Info.ReportParameters.Select(Function(p) p.Name))
        ' Title is hidden, so two of the three parameters are visible.
        Assert.Equal(2, Info.NumVisibleReportParameters)
        Dim Station As ReportParmInfo = Info.ReportParameters(0)
        Assert.Equal("Stations", Station.ValidDatasets(0).datasetName)
        ' The field list maps to the column name Station_ID, not to the field name StationID.
        Assert.Equal("Station_ID", Station.ValidDatasets(0).fields(0).Key)

        ' Station has no default and stays Nothing. From's expression is evaluated to today minus
        ' ten years, and Title keeps its literal text.
        Info.SetParameterDefaults(Nothing)
        Assert.Null(Station.Value)
        Assert.Equal(Today.AddYears(-10), CDate(Info.ReportParameters(1).Value))
        Assert.Equal("Station results", Info.ReportParameters(2).Value)
    End Sub

    <Fact>
    Public Sub GetsDataForParameters()
        Dim FileName As String = WriteReport()
        Dim Info As New clsReportInfo(FileName)
        Info.Initialize()
        ' The LocalReport only carries parameter values, which GetData puts into @Station and
        ' @From.
        Dim Report As New LocalReport With {.ReportPath = FileName}
        Report.SetParameters(New ReportParameter("Station", "S1", True))
        Report.SetParameters(New ReportParameter("From", "1/1/2020", True))
        Dim dt As DataTable = Info.GetData("Results", Report.GetParameters(), Proj.Value)
        ' S1 has rows 1 to 4 on or after From. Row 6 is earlier and row 5 belongs to S2, which
        ' leaves 4.
        Assert.Equal(4, dt.Rows.Count)
        Assert.True(dt.Rows.Cast(Of DataRow).All(Function(r) CStr(r("Station_ID")) = "S1" AndAlso CDate(r("Date_Time")) >= #1/1/2020#))
        ' The valid values of a parameter, read with the values held (none are needed).
        Assert.Equal({"S1", "S2"}, Info.GetData("Stations", Nothing, Proj.Value).Rows.Cast(Of DataRow).Select(Function(r) CStr(r(0))))
    End Sub

    <Fact>
    Public Sub ComputesMonthlyCompliance()
        Dim FileName As String = Path.Combine(Path.GetTempPath, Guid.NewGuid.ToString & ".rdl")
        ' A bare definition with just the two parameters clsReportMetricos reads.
        Call <Report><ReportParameters><ReportParameter Name="StationGroup"/><ReportParameter Name="Year"/></ReportParameters></Report>.Save(FileName)
        Dim Report As New LocalReport With {.ReportPath = FileName}
        Report.SetParameters(New ReportParameter("StationGroup", "Grp", True))
        Report.SetParameters(New ReportParameter("Year", "2020", True))
        ' Returns one row per metric group and month, each ending in count, exceedances and value.
        Dim dt As DataTable = clsReportMetricos.GetData(Proj.Value, Report.GetParameters())

        ' Count/exceedances/value of a group in a month.
        Dim Cell = Function(Group As String, YearMo As Integer) String.Join("/", dt.Rows.Cast(Of DataRow).First(Function(r) CStr(r("Parametro")).StartsWith(Group) AndAlso CInt(r("YearMo")) = YearMo).ItemArray.Skip(6))
        ' pH 9 and 7 against 6.5 to 8.5 (S2 is not in the group): one of two exceeds.
        Assert.Equal("2/1/0.5", Cell("Cl Residual", 202003))
        ' Fluoride 0.6 and 1.0 average to 0.8: one sample, within the limit.
        Assert.Equal("1/0/1", Cell("Grupo III ", 202003))
        ' Likewise in April, where the fluoride average is held to fluoride's limit, not to that of nitrate read after it.
        Assert.Equal("2/0/1", Cell("Grupo III ", 202004))
        ' Any algae found counts against Grupo VI, and ASEP A scales by its target 0.5.
        Assert.Equal("1/1/0", Cell("Grupo VI", 202003))
        ' Same as Grupo VI: one algae sample, counted as an exceedance, giving a value of 0.
        Assert.Equal("1/1/0", Cell("A-Car", 202003))
        ' A group with no samples in a month that has data scores full marks; a month with no data at all gets none.
        Assert.Equal("0/0/0.05", Cell("E-Car", 202003))
        ' YearMo 201910 has no data at all, so all three fields are empty.
        Assert.Equal("//", Cell("Cl Residual", 201910))
        ' 144 rows, the same number for every year and station group.
        Assert.Equal(12 * 12, dt.Rows.Count)
    End Sub

    <Fact>
    Public Sub ParameterPromptShowsAndKeepsATextDefault()
        ' A single-value text parameter with a default: its box shows it, so accepting the prompt keeps it.
        Dim FileName As String = Path.Combine(Path.GetTempPath, Guid.NewGuid.ToString & ".rdl")
        ' A String parameter defaulting to EPA and a Boolean defaulting to true, neither with
        ' valid values.
        Call <Report><ReportParameters><ReportParameter Name="Agency"><DataType>String</DataType><DefaultValue><Values><Value>EPA</Value></Values></DefaultValue></ReportParameter>
                 <ReportParameter Name="Final"><DataType>Boolean</DataType><DefaultValue><Values><Value>true</Value></Values></DefaultValue></ReportParameter></ReportParameters></Report>.Save(FileName)
        Dim Info As New clsReportInfo(FileName)
        Info.Initialize()
        Info.SetParameterDefaults(Nothing)
        OnUIThread(Sub()
                       ' frmParameters is built through its non-public constructor, taking no
                       ' owner and the initialized report info.
                       Using frm As frmParameters = Activator.CreateInstance(GetType(frmParameters), BindingFlags.Instance Or BindingFlags.NonPublic, Nothing, {Nothing, Info}, Nothing)
                           frm.Show()
                           ' Runs the OK button's handler by name, as a click would.
                           GISTests.Call_(frm, "OK_Button_Click", Nothing, EventArgs.Empty)
                       End Using
                   End Sub)
        Assert.Equal("EPA", Info.ReportParameters(0).Value)
        ' A parameter of another type gets a text box too.
        Assert.Equal("true", Info.ReportParameters(1).Value)
    End Sub

End Class
