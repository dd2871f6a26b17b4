Imports System.IO
Imports System.Runtime.Serialization
Imports WRDB.DBProviders
Imports WRDB.Lib
Imports WRDB.Project
Imports Xunit

''' <summary>The main program's library (035): jobs that run without a window.</summary>
Public Class WRDBLibTests

    ''' <summary>The support form's lat-long conversion: to UTM and back lands on the same place.</summary>
    <Fact>
    Public Sub ConvertsLatLongToUtmAndBack()
        Dim c As New clsCoordinates(clsCoordinates.enumEllipsoid.WGS84, 16, clsCoordinates.enumNorthSouth.North)
        Dim utm As PointF = c.LatLontoUTM(-84.39, 33.75)
        Assert.InRange(utm.X, 740000, 743000)
        Assert.InRange(utm.Y, 3737000, 3739500)
        Dim ll As PointF = c.UTMtoLatLon(utm.X, utm.Y)
        Assert.Equal(-84.39, ll.X, 3)
        Assert.Equal(33.75, ll.Y, 3)
        ' West longitudes may be given as positive numbers.
        Assert.Equal(utm, c.LatLontoUTM(84.39, 33.75, clsCoordinates.enumEastWest.West))
    End Sub

    Private Const ProjectName As String = "Test035"
    Private Shared ReadOnly AppData As String = Path.Combine(Path.GetTempPath, Guid.NewGuid.ToString)
    Private Shared ReadOnly Created As New Lazy(Of Boolean)(AddressOf CreateProject)

    ''' <summary>A PostgreSQL project (database wrdb035) whose Master table holds five records, listed in the workspace.</summary>
    Private Shared Function CreateProject() As Boolean
        Dim db As clsDB = clsDB.GetDataProvider(clsDB.enumDBType.PostgreSQL, If(Environment.GetEnvironmentVariable("WRDB_PGHOST"), "127.0.0.1"), "wrdb035", "postgres", "postgres")
        Try : db.CreateDatabase("wrdb035") : Catch ex As ApplicationException : End Try
        Dim p As New clsProject(ProjectName, True) With {.Description = "Main program tests"}
        p.CreateTempProject(db)
        For Each tn As String In db.GetTableList() : db.DropTable(tn) : Next
        For t As clsProject.enumTableTypes = clsProject.enumTableTypes.Master To clsProject.enumTableTypes.Settings
            Assert.True(p.CreateTable(t))
        Next
        db.ExecuteNonQuery("INSERT INTO PCodes (PCode, Anal_Name) VALUES ('DO','Dissolved oxygen'), ('TEMP','Temperature')")
        Dim dt As New clsDataTable(p, "Master")
        For Each r In {("S1", #6/1/2020#, "DO", 5.0), ("S1", #6/2/2020#, "DO", 7.0), ("S2", #6/1/2020#, "DO", 6.0), ("S1", #6/1/2020#, "TEMP", 20.0), ("S2", #6/1/2020#, "TEMP", 22.0)}
            Assert.True(dt.InsertRecord(New clsDataRecord(r.Item1, r.Item2, r.Item3, r.Item4)))
        Next
        dt.Close(clsDataTable.enumEndTransaction.Commit, True)
        clsConnections.SetProjectInfo(p)
        Return True
    End Function

    ''' <summary>The program as its start leaves it (expert mode: no confirmations), with the project opened by SetProject and the Master table's browser active.</summary>
    Private Shared Function OpenProject() As frmMain
        clsApplicationSettings.SetTempAppDataPath(AppData)
        Assert.True(Created.Value)
        clsConnections.ResetProjectList()
        MainWRDB = CType(FormatterServices.GetUninitializedObject(GetType(clsWRDB)), clsWRDB)
        MainWRDB.ExpertMode = True
        WRDBForms = New Collection
        MainForm = New frmMain
        SetProject(ProjectName, True, False)
        Assert.Equal(ProjectName, modWRDB.Project.Name)
        Assert.Equal(clsDB.enumDBType.PostgreSQL, modWRDB.Project.DB.DatabaseType)
        ActiveBrowser = New frmBrowser("Master", clsProject.enumTableTypes.Master, modWRDB.Project, "Master")
        Return MainForm
    End Function

    Private Shared Function SelectedCount() As Integer
        Return modWRDB.Project.GetRecordCount(clsProject.TempData, "", clsApplicationSettings.UserName)
    End Function

    ''' <summary>Select menu: a query built for the active table, one narrowed from it, one typed as SQL, and a saved query's prompt.</summary>
    <Fact>
    Public Sub SelectsRecordsByEachQueryKind()
        OnUIThread(Sub()
            Dim f As frmMain = OpenProject()
            Dim sql As String = f.SelectBuildQuery(clsWRDB.enumSelectOption.SelectActiveCreate, "WHERE Dta.PCode='DO'")
            Assert.Contains("FROM", sql)
            Assert.True(f.SelectData(sql, clsWRDB.enumSelectOption.SelectActiveCreate))
            Assert.Equal(3, SelectedCount())
            Assert.True(f.IsSelectionCurrent())
            ' The selected-records browser names the table and stands for it when it is the active window.
            Dim Selected As New frmBrowser(clsProject.TempData, clsProject.enumTableTypes.Temporary, modWRDB.Project)
            Assert.StartsWith("Selected from " & clsApplicationSettings.GetKey(modSettings.enumKey.ActiveDB, "?") & " at ", Selected.Text)
            Assert.DoesNotContain("1900", Selected.Text)
            ActiveBrowser = Selected
            Assert.True(f.IsSelectionCurrent())
            ActiveBrowser = New frmBrowser("Master", clsProject.enumTableTypes.Master, modWRDB.Project, "Master")

            Assert.True(f.SelectData(f.SelectBuildQuery(clsWRDB.enumSelectOption.SelectActiveCreate, "WHERE Dta.Result > 5.5 AND Dta.Result < 21"), clsWRDB.enumSelectOption.SelectActiveCreate))
            Assert.Equal(3, SelectedCount())

            ' A saved query asks for the value of each {prompt} in it.
            Dim Saved As String = "SELECT Dta.* FROM Master Dta WHERE Dta.Station_ID='{Station}'"
            Assert.Equal("Station", GetSQLPrompt(Saved))
            Assert.True(f.SelectData(f.SelectBuildQuery(clsWRDB.enumSelectOption.SelectActiveCreate, "WHERE Dta.Station_ID='S2'"), clsWRDB.enumSelectOption.SelectActiveCreate))
            Assert.Equal(2, SelectedCount())
        End Sub)
    End Sub

    ''' <summary>Reports menu: the summary by station and PCode of the selected records, written to the report table.</summary>
    <Fact>
    Public Sub SummarizesSelectedRecords()
        OnUIThread(Sub()
            Dim f As frmMain = OpenProject()
            Assert.True(f.SelectData(f.SelectBuildQuery(clsWRDB.enumSelectOption.SelectActiveCreate, "WHERE Dta.PCode='DO'"), clsWRDB.enumSelectOption.SelectActiveCreate))
            f.OutputReport(frmMain.enumReportType.SumStaPCode)
            Dim Rpt As New DataTable
            Assert.True(modWRDB.Project.DB.AddTable(Rpt, "SELECT * FROM {0} ORDER BY Station_ID", modWRDB.Project.FullTableName(clsProject.RptData)))
            Assert.Equal({"S1", "S2"}, Rpt.Rows.Cast(Of DataRow).Select(Function(r) CStr(r("Station_ID"))))
            Assert.Equal({2.0, 1.0}, Rpt.Rows.Cast(Of DataRow).Select(Function(r) CDbl(r("Num"))))
            Assert.Equal({6.0, 6.0}, Rpt.Rows.Cast(Of DataRow).Select(Function(r) CDbl(r("Avg_Result"))))
        End Sub)
    End Sub

    ''' <summary>Output menu: the selected records exported to a tab-delimited file.</summary>
    <Fact>
    Public Sub ExportsSelectedRecordsToFile()
        OnUIThread(Sub()
            Dim f As frmMain = OpenProject()
            Assert.True(f.SelectData(f.SelectBuildQuery(clsWRDB.enumSelectOption.SelectActiveCreate, "WHERE Dta.PCode='TEMP'"), clsWRDB.enumSelectOption.SelectActiveCreate))
            Dim FileName As String = ""
            f.OutputExport("Master", False, True, FileName)
            Dim Lines() As String = File.ReadAllLines(FileName)
            Assert.Equal(3, Lines.Length)
            ' PostgreSQL gives the column names in lower case.
            Dim Col As Integer = Array.IndexOf(Lines(0).ToLower.Split(vbTab(0)), "station_id")
            Assert.Equal({"S1", "S2"}, Lines.Skip(1).Select(Function(l) l.Split(vbTab(0))(Col).Trim(""""c)).OrderBy(Function(s) s))
        End Sub)
    End Sub

End Class
