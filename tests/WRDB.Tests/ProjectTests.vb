Imports System.IO
Imports WRDB.DBProviders
Imports WRDB.Project
Imports Xunit

''' <summary>
''' A project in the PostgreSQL database wrdb026 (on the server .ci/postgres starts), listed in a
''' workspace file of its own.
''' </summary>
Public Class ProjectTests

    ''' <summary>
    ''' The project's name in the workspace list and in every OpenProject call.
    ''' </summary>
    Private Const ProjectName As String = "Test026"
    ''' <summary>
    ''' CreateProject runs once for all tests in the class; OpenProject forces it through
    ''' Created.Value.
    ''' </summary>
    Private Shared ReadOnly Created As New Lazy(Of Boolean)(AddressOf CreateProject)

    ''' <summary>Creates the project and its tables, with a few stations, PCodes and criteria, and lists it.</summary>
    Private Shared Function CreateProject() As Boolean
        ' A fresh GUID folder for application data keeps the workspace file written below private
        ' to this run.
        clsApplicationSettings.SetTempAppDataPath(Path.Combine(Path.GetTempPath, Guid.NewGuid.ToString))
        Dim DBName As String = "wrdb026"
        Dim db As clsDB = clsDB.GetDataProvider(clsDB.enumDBType.PostgreSQL, If(Environment.GetEnvironmentVariable("WRDB_PGHOST"), "127.0.0.1"), DBName, "postgres", "postgres")
        ' An ApplicationException from CreateDatabase is ignored, so setup goes on against the
        ' database as it stands.
        Try : db.CreateDatabase(DBName) : Catch ex As ApplicationException : End Try
        Dim p As New clsProject(ProjectName, True) With {.Description = "Project tests"}
        p.CreateTempProject(db)
        For t As clsProject.enumTableTypes = clsProject.enumTableTypes.Master To clsProject.enumTableTypes.Settings
            Assert.True(p.CreateTable(t))
        Next
        ' S1 is a Lake and S2 a River. FindsCriteriaAndChecksRoles depends on these station types.
        db.ExecuteNonQuery("INSERT INTO Stations (Station_ID, Station_Type) VALUES ('S1','Lake'), ('S2','River')")
        db.ExecuteNonQuery("INSERT INTO PCodes (PCode, Anal_Name, Max_Criteria) VALUES ('DO','Dissolved oxygen',NULL), ('TEMP','Temperature',30)")
        ' Under RegGroup Reg, DO at Lake stations has minimum 5 in group Lakes. TEMP's maximum of
        ' 30 comes only from the PCodes table.
        db.ExecuteNonQuery("INSERT INTO Criteria (RegGroup, CritGroup, PCode, Station_Type, Min_Criteria) VALUES ('Reg','Lakes','DO','Lake',5)")
        ' Lists the project in the workspace, then resets the cached list so GetProjectList reads
        ' it again.
        clsConnections.SetProjectInfo(p)
        clsConnections.ResetProjectList()
        Return True
    End Function

    ''' <summary>
    ''' Opens a listed project by name. An unlisted name gives a project whose DB is Nothing, as
    ''' ListsReopensAndKeepsSettings checks.
    ''' </summary>
    Private Shared Function OpenProject(Optional Name As String = ProjectName) As clsProject
        Assert.True(Created.Value)
        Return New clsProject(Name, False)
    End Function

    <Fact>
    Public Sub ListsReopensAndKeepsSettings()
        Dim p As clsProject = OpenProject()
        Assert.Equal("Project tests", clsConnections.GetProjectList()(ProjectName))
        Assert.Equal(clsDB.enumDBType.PostgreSQL, p.DB.DatabaseType)
        Assert.True(p.TableExists(clsProject.enumTableTypes.Stations))
        Assert.Equal({"Stations"}, p.GetTableList(clsProject.enumTableTypes.Stations))

        Dim Settings As New clsProjectSettings(p)
        ' A setting saved through clsProjectSettings must show up as CriteriaRegGroup on a newly
        ' opened project.
        Settings.SetKey(modSettings.enumKey.CriteriaRegGroup, "Reg")
        Settings.Save()
        Assert.Equal("Reg", OpenProject().CriteriaRegGroup)

        Assert.Null(OpenProject("NotListed").DB)
    End Sub

    <Fact>
    Public Sub WritesAndReadsWorkingTableRecords()
        Dim p As clsProject = OpenProject()
        Dim tn As String = "Test026_Work"
        ' Creates a Working table under an explicit name.
        Assert.True(p.CreateTable(clsProject.enumTableTypes.Working, tn))
        Dim dt As New clsDataTable(p, tn)
        Assert.True(dt.InsertRecord(New clsDataRecord("S1", #6/1/2020 10:30:00 AM#, "DO", 4.5, Owner:="ABC")))
        Assert.True(dt.InsertRecordFast(New clsDataRecord("S2", #6/2/2020#, "TEMP", Nothing, "CC")))
        ' Both inserts, the normal one and the fast one, are visible only after the transaction is
        ' committed here.
        dt.Close(clsDataTable.enumEndTransaction.Commit, True)

        Dim Records As List(Of clsDataRecord) = New clsDataTable(p, tn).SelectRecords("", "Date_Time")
        Assert.Equal({"S1", "S2"}, Records.Select(Function(r) r.StationID))
        Assert.Equal(#6/1/2020 10:30:00 AM#, Records(0).DateTime)
        Assert.Equal(4.5, CDbl(Records(0).Result))
        ' A record inserted with a Nothing result reads back as null, not zero.
        Assert.Null(Records(1).Result)
        Assert.Equal("CC", Records(1).CCode)
        Assert.Equal(2, p.GetRecordCount(tn))
        ' With an owner filter, only the first record (owner ABC) is counted.
        Assert.Equal(1, p.GetRecordCount(tn, "ABC"))
        Assert.Equal(clsProject.enumTableTypes.Working, p.GetTableType(tn))

        ' Pick lists: the support table's keys, or the keys the data table holds.
        Dim List As Object = New List(Of String)
        ' With no data table, every key of the PCodes table is listed as "key - name".
        p.FillPickList(List, "", "PCodes", "PCode", "Anal_Name")
        Assert.Equal({"DO - Dissolved oxygen", "TEMP - Temperature"}, CType(List, List(Of String)))
        ' With a data table, only the stations it holds are listed, after the "(All)" entry.
        ' Station_Name is empty, so each entry ends in " - ".
        p.FillPickList(List, tn, "Stations", "Station_ID", "Station_Name", "(All)")
        Assert.Equal({"(All)", "S1 - ", "S2 - "}, CType(List, List(Of String)))
        ' GetPickList reverses the format, taking the key from the front of "key - name".
        Assert.Equal("DO", p.GetPickList("DO - Dissolved oxygen"))
    End Sub

    <Fact>
    Public Sub FindsCriteriaAndChecksRoles()
        Dim p As clsProject = OpenProject()
        ' Criteria are looked up for RegGroup Reg.
        Dim Crit As New clsCriteria(p, "", "Reg")
        Dim MinCrit, MaxCrit As Double
        Dim Group As String = ""
        ' S1 is a Lake with a DO row: the minimum is 5, and the missing maximum is reported as
        ' Double.MaxValue, in group Lakes.
        Assert.True(Crit.TryGetCriteria("S1", "DO", #6/1/2020#, "", 4.5, MinCrit, MaxCrit, Group))
        Assert.Equal({5.0, Double.MaxValue}, {MinCrit, MaxCrit})
        Assert.Equal("Lakes", Group)
        ' S2 is a River. There is no DO row for it and no DO limit in PCodes, so no criteria are
        ' found.
        Assert.False(Crit.TryGetCriteria("S2", "DO", #6/1/2020#, "", 4.5, MinCrit, MaxCrit))
        ' TEMP has no criteria row, so the PCodes limit applies: minimum Double.MinValue, maximum
        ' 30, group "PCODE TABLE".
        Assert.True(Crit.TryGetCriteria("S2", "TEMP", #6/1/2020#, "", 20, MinCrit, MaxCrit, Group))
        Assert.Equal({Double.MinValue, 30.0}, {MinCrit, MaxCrit})
        Assert.Equal("PCODE TABLE", Group)

        ' The default ReadOnly role is below Edit. A per-user Edit role for the current login then
        ' reaches Edit but not Admin.
        p.UserRoleDefault = clsProject.enumRoles.ReadOnly
        Assert.False(p.IsMinUserRole(clsProject.enumRoles.Edit))
        p.UserRoles(Environment.UserName) = clsProject.enumRoles.Edit
        Assert.True(p.IsMinUserRole(clsProject.enumRoles.Edit))
        Assert.False(p.IsMinUserRole(clsProject.enumRoles.Admin))
    End Sub

    ''' <summary>The tables the main program makes for a project include the Temporary table, which the time series editor reads before any selection.</summary>
    <Fact>
    Public Sub CreatesTemporaryTableWithSupportTables()
        Dim p As clsProject = OpenProject()
        ' Drops the Temporary table first, so CreateAllSupportTables must be the one that makes
        ' it.
        p.DB.DropTable(clsProject.TempData)
        Assert.True(p.CreateAllSupportTables())
        ' The query succeeds on an empty table, which proves the table exists.
        Assert.Empty(New clsDataTable(p, clsProject.TempData).SelectRecords(String.Format("Selected_By='{0}'", clsApplicationSettings.UserName), "Date_Time"))
    End Sub

    <Fact>
    Public Sub KeepsSelectionsAndMessagesForTheMainProgram()
        Dim p As clsProject = OpenProject()
        ' The main program's Select All: the user's earlier selection goes (the table is made on first use), the new one is inserted.
        p.DB.DropTable("TEMP_T026")
        ' The table was just dropped, so this call has to create it before deleting.
        p.DeleteRecordsSelectedByUser("TEMP_T026")
        ' Inserts a full row with Selected_By in the last column, once for the current user and
        ' once for ZZZ.
        Dim Sql As String = "INSERT INTO TEMP_T026 SELECT 1, 'S1', NULL, 'DO', NULL, NULL, NULL, NULL, NULL, NULL, NULL, NULL, 7.5, NULL, NULL, NULL, NULL, '{0}'"
        p.DB.ExecuteNonQuery(String.Format(Sql, clsApplicationSettings.UserName))
        p.DB.ExecuteNonQuery(String.Format(Sql.Replace("SELECT 1", "SELECT 2"), "ZZZ"))
        ' Only the current user's row goes, leaving ZZZ's: a count of 1.
        p.DeleteRecordsSelectedByUser("TEMP_T026")
        Assert.Equal(1, p.GetRecordCount("TEMP_T026"))
        ' TEMP_ names are reserved for the program's own tables: no Working table.
        Assert.DoesNotContain("temp_t026", p.GetTableList(clsProject.enumTableTypes.Working).Select(Function(t) t.ToLower))
        ' Settings is excluded from the support tables even though it is created with them.
        Assert.True(p.IsSupportTable("Stations") AndAlso p.IsDataTable("Master") AndAlso Not p.IsSupportTable("Settings"))

        p.SendMessage(Environment.UserName, clsUserMsg.enumPriority.Urgent, "Change my role")
        Dim Msgs As List(Of clsUserMsg) = p.GetMessages()
        Assert.Equal("Change my role", Msgs.Last.Message)
        Assert.Equal(clsUserMsg.enumPriority.Urgent, Msgs.Last.Priority)
        ' Clearing removes what the user is shown: the own messages and those sent to all users.
        p.SendMessage("", clsUserMsg.enumPriority.Standard, "Backup at noon")
        ' Removes the user's own message and the one sent to all users (blank recipient), leaving
        ' GetMessages empty.
        p.ClearMessages()
        Assert.Empty(p.GetMessages())
    End Sub

End Class
