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

    ''' <summary>The program as its start leaves it (expert mode: no confirmations; the user's initials stored), with the project opened by SetProject and the Master table's browser active.</summary>
    Private Shared Function OpenProject() As frmMain
        clsApplicationSettings.SetTempAppDataPath(AppData)
        StoreInitials()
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

    ''' <summary>Select menu: a query built for the active table, one narrowed from it, one typed as SQL, a saved query, and a drill-down into and an append to the previous selection.</summary>
    <Fact>
    Public Sub SelectsRecordsByEachQueryKind()
        OnUIThread(Sub()
            Dim f As frmMain = OpenProject()
            Dim sql As String = f.SelectBuildQuery(clsWRDB.enumSelectOption.SelectActiveCreate, "WHERE Dta.PCode='DO'")
            Assert.Contains("FROM", sql)
            Assert.True(f.SelectData(sql, clsWRDB.enumSelectOption.SelectActiveCreate))
            Assert.Equal(3, SelectedCount())
            Assert.True(f.IsSelectionCurrent())
            ' An empty selection (a query that could not be built) is not run and leaves the previous one current.
            Assert.False(f.SelectData("", clsWRDB.enumSelectOption.SelectActiveCreate))
            Assert.NotEqual("", clsApplicationSettings.GetKey(modSettings.enumKey.ActiveQuerySelect, ""))
            ' The selected-records browser names the table and stands for it when it is the active window.
            Dim Selected As New frmBrowser(clsProject.TempData, clsProject.enumTableTypes.Temporary, modWRDB.Project)
            Assert.StartsWith("Selected from " & clsApplicationSettings.GetKey(modSettings.enumKey.ActiveDB, "?") & " at ", Selected.Text)
            Assert.DoesNotContain("1900", Selected.Text)
            ActiveBrowser = Selected
            Assert.True(f.IsSelectionCurrent())
            ActiveBrowser = New frmBrowser("Master", clsProject.enumTableTypes.Master, modWRDB.Project, "Master")

            Assert.True(f.SelectData(f.SelectBuildQuery(clsWRDB.enumSelectOption.SelectActiveCreate, "WHERE Dta.Result > 5.5 AND Dta.Result < 21"), clsWRDB.enumSelectOption.SelectActiveCreate))
            Assert.Equal(3, SelectedCount())

            ' A saved query asks for the value of each {prompt} in it; the menu shows a lower-case file name in proper case.
            Dim Saved As String = f.SelectBuildQuery(clsWRDB.enumSelectOption.SelectActiveCreate, "WHERE Dta.Station_ID='{Station}'")
            Assert.Equal("Station", GetSQLPrompt(Saved))
            modWRDB.Project.SQLDir = Directory.CreateDirectory(AppData).FullName
            File.WriteAllText(Path.Combine(AppData, "s2 only.sql"), Saved.Replace("{Station}", "S2"))
            f.SelectSaved("S2 Only")
            Assert.Equal(2, SelectedCount())

            ' Drill down into the previous selection, then append to it.
            Dim Drill As String = f.SelectBuildQuery(clsWRDB.enumSelectOption.SelectDrilldown, "WHERE Dta.Result > 10")
            Assert.Contains("'S2'", Drill)
            Assert.True(f.SelectData(Drill, clsWRDB.enumSelectOption.SelectDrilldown))
            Assert.Equal(1, SelectedCount())
            Assert.True(f.SelectData(f.SelectBuildQuery(clsWRDB.enumSelectOption.SelectActiveAppend, "WHERE Dta.Station_ID='S1' AND Dta.PCode='DO'"), clsWRDB.enumSelectOption.SelectActiveAppend))
            Assert.Equal(3, SelectedCount())

            ' The query assistant's date range takes the whole of its second day, whatever time of day that date holds.
            Using qa As New frmQueryAssist(ActiveBrowser.FullTableName, "Date_Time", frmQueryAssist.enumAssist.DateTimeValue)
                qa.Show()
                qa.optDTRange.Checked = True
                qa.txt1.Text = #6/1/2020#.ToString
                qa.txt2.Text = #6/1/2020 12:00:00 PM#.ToString
                Assert.True(f.SelectData(f.SelectBuildQuery(clsWRDB.enumSelectOption.SelectActiveCreate, "WHERE Dta.Date_Time " & qa.QueryString), clsWRDB.enumSelectOption.SelectActiveCreate))
                qa.Close()
            End Using
            Assert.Equal(4, SelectedCount())
        End Sub)
    End Sub

    ''' <summary>Select | Select Data Ranges: the date range is the whole of the pickers' days, whatever time of day they hold.</summary>
    <Fact>
    Public Sub SelectsDataRangesByWholeDays()
        OnUIThread(Sub()
            Dim f As frmMain = OpenProject()
            Try
                Using Ranges As New frmRanges With {.FullTableName = ActiveBrowser.FullTableName}
                    Ranges.Show()
                    Application.DoEvents()
                    Ranges.dtStart.Value = #6/1/2020 5:02:00 PM#
                    Ranges.dtEnd.Value = #6/1/2020 5:02:00 PM#
                    Assert.True(f.SelectData(Ranges.BuildSQL(), clsWRDB.enumSelectOption.SelectActiveCreate))
                End Using
                Assert.Equal(4, SelectedCount())
            Finally
                CloseWindows()
            End Try
        End Sub)
    End Sub

    ''' <summary>Edit | Search: the tables' station and PCode groups are listed, also after an earlier operation was cancelled.</summary>
    <Fact>
    Public Sub SearchesTablesAfterCancelledOperation()
        OnUIThread(Sub()
            OpenProject()
            Try
                modWRDB.ProgressCancel = True
                Using Search As New frmSearchTables
                    Search.Show()
                    Search.btnSearch.PerformClick()
                    Assert.Contains("S2", Search.dgResults.Rows.Cast(Of DataGridViewRow).Where(Function(r) CStr(r.Cells(0).Value).ToLower = "master").Select(Function(r) CStr(r.Cells(1).Value)))
                End Using
            Finally
                CloseWindows()
            End Try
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

    ''' <summary>
    ''' Reports | Parameter Statistics by Branch ID, with the overall summary and its percentiles based on the branches' means:
    ''' the overall mean is the average of the four branch means (1, 2, 4 and 9), and its 50th percentile lies between the
    ''' second and third of them.
    ''' </summary>
    <Fact>
    Public Sub ReportsStatisticsOverBranchMeans()
        OnUIThread(Sub()
            Dim f As frmMain = OpenProject()
            Try
                modWRDB.Project.DB.ExecuteNonQuery("DELETE FROM Stations WHERE Station_ID IN ('PS1','PS2','PS3','PS4')")
                modWRDB.Project.DB.ExecuteNonQuery("INSERT INTO Stations (Station_ID, Branch_ID) VALUES ('PS1','A'), ('PS2','B'), ('PS3','C'), ('PS4','D')")
                NewWorkingTable("Stat035", {New clsDataRecord("PS1", #6/1/2020#, "DO", 1.0), New clsDataRecord("PS2", #6/1/2020#, "DO", 2.0), New clsDataRecord("PS3", #6/1/2020#, "DO", 4.0),
                                            New clsDataRecord("PS4", #6/1/2020#, "DO", 8.0), New clsDataRecord("PS4", #6/2/2020#, "DO", 10.0)})
                ActiveBrowser = New frmBrowser("Stat035", clsProject.enumTableTypes.Working, modWRDB.Project, "Stat035")
                Assert.True(f.SelectData(f.SelectBuildQuery(clsWRDB.enumSelectOption.SelectActiveCreate, ""), clsWRDB.enumSelectOption.SelectActiveCreate))
                AnswerDialogs(Sub() f.OutputReport(frmMain.enumReportType.SumStats),
                              Function(d)
                                  Dim p As frmParamStats = TryCast(d, frmParamStats)
                                  If p Is Nothing Then Return False
                                  p.cboField.Text = "Branch_ID"
                                  p.chkTabular.Checked = False
                                  p.cboAverages.SelectedIndex = frmMain.enumAverages.Summary
                                  p.cboPercentiles.SelectedIndex = frmMain.enumPercentiles.Means
                                  p.BeginInvoke(Sub() p.OK_Button.PerformClick())
                                  Return True
                              End Function)
                Dim Report As frmReport = Application.OpenForms.OfType(Of frmReport).Single
                Dim Loading As Stopwatch = Stopwatch.StartNew
                Do While Report.dgBrowser.DataSource Is Nothing AndAlso Loading.ElapsedMilliseconds < 20000 : Application.DoEvents() : Threading.Thread.Sleep(20) : Loop
                Dim Overall As DataRow = CType(Report.dgBrowser.DataSource, DataTable).Rows.Cast(Of DataRow).Single(Function(r) CStr(r("Summary_ID")).StartsWith("SUMMARY FOR ALL"))
                Assert.Equal("4.000", Overall("Mean"))
                Assert.Equal("3.000", Overall("Pct50"))
            Finally
                Control.CheckForIllegalCrossThreadCalls = False
                CloseWindows()
            End Try
        End Sub)
    End Sub

    ''' <summary>
    ''' Reports | Comparative Statistics: the statistics of two stations' DO records and the analysis of variance between them,
    ''' written to the workbook's cells (records without an RCode, as the RCodes table is empty); consolidated by Branch ID
    ''' and by 8-digit HUC, a branch's or a HUC's data are the records of all its stations; a non-detect's robust value, and
    ''' datasets holding zeros.
    ''' </summary>
    <Fact>
    Public Sub WritesComparativeStatistics()
        OnUIThread(Sub()
            OpenProject()
            Try
                modWRDB.Project.DB.ExecuteNonQuery("DELETE FROM Stations WHERE Station_ID IN ('CS1','CS2','CS3')")
                modWRDB.Project.DB.ExecuteNonQuery("INSERT INTO Stations (Station_ID, Branch_ID, HUC) VALUES ('CS1','UP','031300010101'), ('CS2','DOWN','031300020101'), ('CS3','UP','031300010202')")
                ' S1 and S2 hold the two series; so do branch UP (HUC 03130001: 3 records at CS1 and 3 at CS3) and branch DOWN (HUC 03130002: CS2).
                Dim Up = {5.0, 7.0, 6.0, 8.0, 6.5, 7.5}, Down = {4.0, 4.5, 5.5, 3.5, 5.0, 4.2}
                NewWorkingTable("CS035", Enumerable.Range(0, 6).SelectMany(Function(i) {New clsDataRecord("S1", #6/1/2020#.AddDays(7 * i), "DO", Up(i)), New clsDataRecord("S2", #6/1/2020#.AddDays(7 * i), "DO", Down(i)),
                                                                                    New clsDataRecord(If(i < 3, "CS1", "CS3"), #6/1/2020#.AddDays(7 * i), "DO", Up(i)), New clsDataRecord("CS2", #6/1/2020#.AddDays(7 * i), "DO", Down(i))}))
                modCompareStats.app = New Microsoft.Office.Interop.Excel.Application With {.SheetsInNewWorkbook = 1}
                Dim Cell = Function(r As Integer, c As Integer) modCompareStats.wkb.Worksheets("Summary Stats").Cells(r, c).Value
                Dim LogMean = Function(v As Double()) v.Average(Function(x) Math.Log(x))
                For Each k In {(modCompareStats.enumConsolidate.StationID, "S1", "S2"), (modCompareStats.enumConsolidate.BranchID, "UP", "DOWN"), (modCompareStats.enumConsolidate.HUC8, "03130001", "03130002")}
                    Assert.True(modCompareStats.PerformAnalysis("", True, k.Item1, "CS035", k.Item2, "DO", "(All)", #6/1/2020#, #7/31/2020#, "CS035", k.Item3, "DO", "(All)", #6/1/2020#, #7/31/2020#))
                    ' Log-transformed statistics (table at A9): count, mean, the 25th percentile of the fitted normal, Student's t (4 degrees of freedom)
                    Assert.Equal({6.0, 6.0}, {Cell(11, 2), Cell(11, 3)})
                    Assert.Equal(LogMean(Up), CDbl(Cell(14, 2)), 10)
                    Assert.Equal(LogMean(Down), CDbl(Cell(14, 3)), 10)
                    Assert.Equal(LogMean(Up) - 0.67448975 * 0.16922945, CDbl(Cell(19, 2)), 6)
                    Assert.Equal(2.7764451, CDbl(Cell(23, 2)), 6)
                    ' Analysis of variance (table at F14): the probability that the means are the same
                    Assert.Equal(0.0017546, CDbl(Cell(19, 7)), 6)
                    Assert.Equal("PASS: MEANS ARE DIFFERENT", Cell(18, 8))
                Next
                ' A non-detect (RCode "<", half its value) among three detected values takes the value of the line through the
                ' detected values' logs against their normal scores, at its own score (sheet Dataset 1, sorted data from A29).
                modWRDB.Project.DB.ExecuteNonQuery("DELETE FROM RCodes WHERE RCode='<'")
                modWRDB.Project.DB.ExecuteNonQuery("INSERT INTO RCodes (RCode, NonDetect_Result) VALUES ('<', TRUE)")
                Dim Zeros = {0.0, 0.0, 0.0, 0.001, 1.0, 10.0}
                NewWorkingTable("ND035", {New clsDataRecord("ND1", #6/1/2020#, "DO", 1.0, , "<"), New clsDataRecord("ND1", #6/2/2020#, "DO", 2.0), New clsDataRecord("ND1", #6/3/2020#, "DO", 4.0), New clsDataRecord("ND1", #6/4/2020#, "DO", 8.0)}.Concat(
                                         Enumerable.Range(0, 6).SelectMany(Function(i) {New clsDataRecord("Z1", #6/1/2020#.AddDays(i), "DO", Zeros(i)), New clsDataRecord("Z2", #6/1/2020#.AddDays(i), "DO", Zeros(i))})))
                Dim Sheet1 = Function(r As Integer, c As Integer) modCompareStats.wkb.Worksheets("Dataset 1").Cells(r, c).Value
                Assert.True(modCompareStats.PerformAnalysis("", True, modCompareStats.enumConsolidate.StationID, "ND035", "ND1", "DO", "(All)", #6/1/2020#, #7/31/2020#, "CS035", "S2", "DO", "(All)", #6/1/2020#, #7/31/2020#))
                Assert.Equal({"Yes", "No"}, {Sheet1(31, 5), Sheet1(32, 5)})
                Assert.Equal(0.9687, CDbl(Sheet1(31, 6)), 4)
                ' Zeros in either dataset are logged as 0.00001: the same values at two stations have the same log mean, and the
                ' log median of the zeros and 0.001 is that of 0.00001 and 0.001.
                Assert.True(modCompareStats.PerformAnalysis("", True, modCompareStats.enumConsolidate.StationID, "ND035", "Z1", "DO", "(All)", #6/1/2020#, #7/31/2020#, "ND035", "Z2", "DO", "(All)", #6/1/2020#, #7/31/2020#))
                Assert.Equal("FAILS: NO DIFFERENCE IN MEANS", Cell(18, 8))
                Assert.Equal((Math.Log(0.00001) + Math.Log(0.001)) / 2, CDbl(Sheet1(14, 3)), 10)
            Finally
                modWRDB.Project.DB.ExecuteNonQuery("DELETE FROM RCodes WHERE RCode='<'")
                CloseWindows()
            End Try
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

    ''' <summary>An answer for AnswerDialogs: a file dialog gets FileName and is accepted.</summary>
    Private Shared Function AnswerFile(FileName As String) As Func(Of Form, Boolean)
        Return Function(w)
                   Dim dlg As FileDialog = w.GetType.GetFields(Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Select(Function(x) x.GetValue(w)).OfType(Of FileDialog).FirstOrDefault
                   If dlg Is Nothing Then Return False
                   Dim Part = Function(Name As String) CType(GetType(FileDialog).GetField(Name, Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).GetValue(dlg), Control)
                   Part("fileNameComboBox").Text = FileName
                   CType(Part("openSaveButton"), Button).PerformClick()
                   Return True
               End Function
    End Function

    ''' <summary>File | Save Data File of a Working table (no Selected_By column) as a BMD2 file, the format chosen in the save dialog: all its records.</summary>
    <Fact>
    Public Sub SavesWorkingTableAsBmd2()
        OnUIThread(Sub()
            Dim f As frmMain = OpenProject()
            Try
                ' The database lists "DO" before "cond"; the file's variables take their values by name all the same.
                NewWorkingTable("Save035", {New clsDataRecord("S1", #6/1/2020#, "DO", 5.0), New clsDataRecord("S2", #6/1/2020#, "DO", 6.0), New clsDataRecord("S1", #6/2/2020#, "DO", 7.0), New clsDataRecord("S1", #6/1/2020#, "cond", 90.0)})
                Dim FileName As String = Path.Combine(AppData, "Save035.bmd2")
                ' The dialog's filter is the one chosen last; the menu passes the active table.
                SaveSetting("WRDB6", "OutputExport", "FilterIndex", "7")
                Assert.Empty(AnswerDialogs(Sub() f.OutputExport("Save035", True), AnswerFile(FileName)))
                Dim Saved As WRDB.DataSource.clsData = WRDB.DataSource.clsData.Instantiate(FileName)
                Assert.Equal({"S1", "S2"}, Saved.StationIDs.OrderBy(Function(s) s))
                Assert.Equal({5.0, 7.0}, Saved.GetDataTable("S1", "DO").Rows.Cast(Of DataRow).Select(Function(r) CDbl(r(1))))
                Assert.Equal(90.0, CDbl(Saved.GetDataTable("S1", "cond").Rows(0)(1)))
                Saved.Close()
            Finally
                CloseWindows()
            End Try
        End Sub)
    End Sub

    ''' <summary>Edit | Import | Seabird SB-19: the form's Configure starts the conversion program in the folder given (the stand-in, built beside the tests).</summary>
    <Fact>
    Public Sub StartsSeabirdConversionProgramFromImportForm()
        OnUIThread(Sub()
            OpenProject()
            Try
                Using frm As New frmImportSB19
                    frm.Show()
                    frm.txtProgram.Text = AppDomain.CurrentDomain.BaseDirectory
                    Assert.Empty(AnswerDialogs(AddressOf frm.btnConfigure.PerformClick, Function(d) False))
                End Using
            Finally
                CloseWindows()
            End Try
        End Sub)
    End Sub

    ''' <summary>A job that changed a table ends by closing the browser of selected records (Edit > Delete Selected, Paste, imports).</summary>
    <Fact>
    Public Sub ClosesSelectedRecordsBrowserAfterTableChanges()
        OnUIThread(Sub()
            OpenProject()
            Try
                Dim Selected As New frmBrowser(clsProject.TempData, clsProject.enumTableTypes.Undefined, modWRDB.Project)
                Selected.Show()
                Assert.Contains(Selected, WRDBForms.Cast(Of Form))
                Dim Master As New frmBrowser("Master", clsProject.enumTableTypes.Master, modWRDB.Project, "Master")
                Master.CloseSelectedRecordsBrowser()
                Assert.DoesNotContain(Selected, WRDBForms.Cast(Of Form))
                Assert.Same(Master, ActiveBrowser)
            Finally
                CloseWindows()
            End Try
        End Sub)
    End Sub

    ''' <summary>Edit > Import with validation: each support table's codes are checked against that table; an unknown station, a result that is no number and one outside its PCode's range are reported row by row.</summary>
    <Fact>
    Public Sub ValidatesImportAgainstEachSupportTable()
        OnUIThread(Sub()
            Dim f As frmMain = OpenProject()
            With modWRDB.Project.DB
                .ExecuteNonQuery("DELETE FROM Stations WHERE Station_ID IN ('S1','S2')")
                .ExecuteNonQuery("INSERT INTO Stations (Station_ID) VALUES ('S1'),('S2')")
                .ExecuteNonQuery("UPDATE PCodes SET Min_Limit=0, Max_Limit=20 WHERE PCode='DO'")
            End With
            Dim FileName As String = Path.Combine(Directory.CreateDirectory(AppData).FullName, "validate.txt")
            File.WriteAllLines(FileName, {"Station_ID|Date_Time|PCode|Result", "S1|2021-05-01 10:00|DO|8", "S2|2021-05-01 10:00|TEMP|21",
                                          "S9|2021-05-02 10:00|DO|7", "S2|2021-05-03 10:00|DO|abc", "S1|2021-05-04 10:00|DO|25"}.Select(Function(l) l.Replace("|", vbTab)))
            Using imp As New WRDB.Import.clsWRDBImport(New Printing.PrintDocument, modWRDB.Project) With {.ImportFilename = FileName}
                f.InitializeImport(imp, True)
                Assert.True(imp.Import(True))
                Dim Log As String = File.ReadAllText(Path.Combine(clsProject.TempPath, "WRDBImport.log"))
                Assert.DoesNotContain("Row 1:", Log)
                Assert.DoesNotContain("Row 2:", Log)
                Assert.Contains("Row 3: Station_ID 'S9' is not in the Stations support table", Log)
                Assert.Contains("Row 4: the result 'abc' is not a number", Log)
                Assert.Contains("Row 5: the result 25 of DO is outside its valid range (0 to 20)", Log)
                Assert.Equal({"S1 DO 8", "S2 TEMP 21", "S9 DO 7", "S1 DO 25"}, imp.DataTable.Rows.Cast(Of DataRow).Select(Function(r) String.Join(" ", r("Station_ID"), r("PCode"), r("Result"))))
            End Using
        End Sub)
    End Sub

    ''' <summary>The codes the calculations read and write: FLOW (maximum criterion 15), the output PCodes, and CCode 1.</summary>
    Private Shared Sub AddCalcCodes()
        With modWRDB.Project.DB
            .ExecuteNonQuery("DELETE FROM PCodes WHERE PCode IN ('FLOW','NEWDATA','AGGR','LOADS','TSI','WQI','LOWFLOW')")
            .ExecuteNonQuery("INSERT INTO PCodes (PCode, Max_Criteria) VALUES ('FLOW', 15), ('NEWDATA', NULL), ('AGGR', NULL), ('LOADS', NULL), ('TSI', NULL), ('WQI', NULL), ('LOWFLOW', NULL)")
            .ExecuteNonQuery("DELETE FROM CCodes WHERE CCode='1'")
            .ExecuteNonQuery("INSERT INTO CCodes (CCode, CCode_Name) VALUES ('1', 'Calculated')")
        End With
    End Sub

    ''' <summary>A new Working table (dropped first if it is there) holding Records.</summary>
    Private Shared Sub NewWorkingTable(TableName As String, Records As IEnumerable(Of clsDataRecord))
        If modWRDB.Project.DB.TableExists(TableName) Then modWRDB.Project.DB.DropTable(TableName)
        Assert.True(modWRDB.Project.CreateTable(clsProject.enumTableTypes.Working, TableName))
        Dim dt As New clsDataTable(modWRDB.Project, TableName)
        For Each r As clsDataRecord In Records : Assert.True(dt.InsertRecord(r)) : Next
        dt.Close(clsDataTable.enumEndTransaction.Commit, True)
    End Sub

    ''' <summary>A new Working table holding Records (the table Calc035 stays empty for the results), made the active table, with all its records selected.</summary>
    Private Shared Sub SelectFromWorkingTable(f As frmMain, Records As IEnumerable(Of clsDataRecord))
        AddCalcCodes()
        NewWorkingTable("Calc035", {})
        NewWorkingTable("CalcIn035", Records)
        ActiveBrowser = New frmBrowser("CalcIn035", clsProject.enumTableTypes.Working, modWRDB.Project, "CalcIn035")
        Assert.True(f.SelectData(f.SelectBuildQuery(clsWRDB.enumSelectOption.SelectActiveCreate, ""), clsWRDB.enumSelectOption.SelectActiveCreate))
    End Sub

    ''' <summary>Chooses the entry of a pick list whose code is Key.</summary>
    Private Shared Sub Pick(cbo As ComboBox, Key As String)
        cbo.SelectedIndex = cbo.Items.Cast(Of Object).ToList.FindIndex(Function(i) modWRDB.Project.GetPickList(i.ToString).Trim = Key)
        Assert.True(cbo.SelectedIndex <> -1, cbo.Name & ": " & String.Join("|", cbo.Items.Cast(Of Object)))
    End Sub

    ''' <summary>Closes the browsers a job opened and the main window, on this thread, so no later test finds them.</summary>
    Private Shared Sub CloseWindows()
        CloseAllForms()
        For Each frm As Form In Application.OpenForms.Cast(Of Form).Where(Function(o) o.GetType.Assembly Is GetType(frmMain).Assembly AndAlso Not o.InvokeRequired).ToList
            frm.Close()
        Next
        MainForm.Dispose()
        MainForm = Nothing
    End Sub

    ''' <summary>Runs one kind of Calculate | New Data... WQI on the selected records into Calc035; the new records of PCodeOut.</summary>
    Private Shared Function RunCalc(Mode As frmCalc.enumCalc, PCodeOut As String, Inputs As Action(Of frmCalc)) As List(Of clsDataRecord)
        Using Calc As New frmCalc(Mode)
            Calc.Show()
            Inputs(Calc)
            Calc.cboTableName.SelectedItem = Calc.cboTableName.Items.Cast(Of String).First(Function(t) t.ToLower = "calc035")
            Pick(Calc.cboPCodeOut, PCodeOut)
            Calc.btnCalc.PerformClick()
        End Using
        Return New clsDataTable(modWRDB.Project, "Calc035").SelectRecords(String.Format("PCode='{0}'", PCodeOut), "Station_ID, Date_Time")
    End Function

    ''' <summary>Calculate menu, general kinds: each one's new records, added to a Working table, from DO, TEMP and FLOW at two times.</summary>
    <Fact>
    Public Sub CalculatesEachGeneralKind()
        OnUIThread(Sub()
            Dim f As frmMain = OpenProject()
            Try
                Dim t1 As Date = #6/1/2020 8:00:00 AM#, t2 As Date = #6/15/2020 8:00:00 AM#
                SelectFromWorkingTable(f, {New clsDataRecord("S1", t1, "DO", 8.0), New clsDataRecord("S1", t2, "DO", 6.0), New clsDataRecord("S1", t1, "TEMP", 20.0),
                                           New clsDataRecord("S1", t2, "TEMP", 25.0), New clsDataRecord("S1", t1, "FLOW", 10.0), New clsDataRecord("S1", t2, "FLOW", 20.0)})
                Dim Values = Function(r As List(Of clsDataRecord)) r.Select(Function(x) Math.Round(CDbl(x.Result), 2))
                ' (DO + TEMP) x 2 + 1
                Dim NewData = RunCalc(frmCalc.enumCalc.NewData, "NEWDATA", Sub(c)
                                                                             Pick(c.cboIn1, "DO") : Pick(c.cboIn2, "TEMP") : c.cboOp.SelectedIndex = 0
                                                                             c.txtFactor.Text = "2" : c.txtOffset.Text = "1"
                                                                         End Sub)
                Assert.Equal({57.0, 63.0}, Values(NewData))
                Assert.Equal({t1, t2}, NewData.Select(Function(x) x.DateTime))
                ' Monthly average, dated at the start of the month
                Dim Aggr = RunCalc(frmCalc.enumCalc.Aggregate, "AGGR", Sub(c)
                                                                         Pick(c.cboIn1, "DO") : c.cboOp.SelectedIndex = 0 : c.cboPeriod.SelectedIndex = 2
                                                                     End Sub)
                Assert.Equal({7.0}, Values(Aggr))
                Assert.Equal(#6/1/2020#, Aggr.Single.DateTime)
                ' DO x FLOW x 5.394
                Assert.Equal({431.52, 647.28}, Values(RunCalc(frmCalc.enumCalc.Load, "LOADS", Sub(c)
                                                                                                   Pick(c.cboIn1, "DO") : Pick(c.cboIn2, "FLOW") : c.txtFactor.Text = "5.394"
                                                                                               End Sub)))
                ' Carlson's index of chlorophyll a (DO stands in for it here): 9.81 ln(x) + 30.6
                Assert.Equal({51.0, 48.18}, Values(RunCalc(frmCalc.enumCalc.TSI, "TSI", Sub(c) Pick(c.cboIn1, "DO"))))
                ' CCME index of FLOW against its maximum 15 in June: one of two tests fails by 1/3
                Assert.Equal({34.92}, Values(RunCalc(frmCalc.enumCalc.WQI, "WQI", Sub(c)
                                                                                       c.clbIn.SetItemChecked(c.clbIn.Items.IndexOf("FLOW"), True) : c.cboPeriod.SelectedIndex = 0
                                                                                   End Sub)))
            Finally
                CloseWindows()
            End Try
        End Sub)
    End Sub

    ''' <summary>Calculate | DO Saturation: the saturation, percent saturation and deficit of each DO and temperature pair, before they are written.</summary>
    <Fact>
    Public Sub CalculatesDOSaturation()
        OnUIThread(Sub()
            Dim f As frmMain = OpenProject()
            Try
                SelectFromWorkingTable(f, {New clsDataRecord("S1", #6/1/2020#, "DO", 8.0), New clsDataRecord("S1", #6/1/2020#, "TEMP", 20.0),
                                           New clsDataRecord("S1", #6/2/2020#, "DO", 7.0), New clsDataRecord("S1", #6/2/2020#, "TEMP", 25.0)})
                ' Another user's selection of the same temperatures pairs with none of this user's DO.
                modWRDB.Project.DB.ExecuteNonQuery(String.Format("INSERT INTO {0} (RecID, Station_ID, Date_Time, PCode, Result, Selected_By) SELECT RecID, Station_ID, Date_Time, PCode, Result + 5, 'ZZZ' FROM {0} WHERE PCode='TEMP'", modWRDB.Project.FullTableName(clsProject.TempData)))
                Using Calc As New frmCalcDO
                    Calc.Show()
                    Pick(Calc.cboDO, "DO") : Pick(Calc.cboTemp, "TEMP") : Pick(Calc.cboDoSat, "NEWDATA") : Pick(Calc.cboPctSat, "AGGR") : Pick(Calc.cboDoDef, "LOADS") : Pick(Calc.cboCCode, "1")
                    Calc.TabControl1.SelectedIndex = 1
                    Dim Rows As List(Of DataRow) = modWRDB.Project.DataSet.Tables("CrossTab").Rows.Cast(Of DataRow).OrderBy(Function(r) CDate(r("Date_Time"))).ToList
                    Assert.Equal({9.09, 8.26}, Rows.Select(Function(r) CDbl(r("DO_Sat"))))
                    Assert.Equal({88.01, 84.75}, Rows.Select(Function(r) CDbl(r("Pct_Sat"))))
                    Assert.Equal({1.09, 1.26}, Rows.Select(Function(r) CDbl(r("DO_Def"))))
                End Using
            Finally
                modWRDB.Project.DB.ExecuteNonQuery(String.Format("DELETE FROM {0} WHERE Selected_By='ZZZ'", modWRDB.Project.FullTableName(clsProject.TempData)))
                If modWRDB.Project.DataSet.Tables.Contains("CrossTab") Then modWRDB.Project.DataSet.Tables.Remove("CrossTab")
                CloseWindows()
            End Try
        End Sub)
    End Sub

    ''' <summary>Edit | Convert Records by a user below Project Manager with all owners' records shown: the count asked about is that of the records the update changes, the user's own; a group that swaps two codes converts each record once.</summary>
    <Fact>
    Public Sub ConvertsOwnRecordsByGroup()
        OnUIThread(Sub()
            OpenProject()
            Try
                modWRDB.Project.DB.ExecuteNonQuery("DELETE FROM ConvGrp WHERE ConvGroup='G035'")
                modWRDB.Project.DB.ExecuteNonQuery("INSERT INTO ConvGrp (ConvGroup, ConvFrom, ConvTo) VALUES ('G035', 'S1', 'S9'), ('G035', 'S9', 'S1')")
                NewWorkingTable("Conv035", {New clsDataRecord("S1", #6/1/2020#, "DO", 8.0), New clsDataRecord("S1", #6/2/2020#, "DO", 7.0), New clsDataRecord("S9", #6/3/2020#, "DO", 6.0)})
                Dim tn As String = modWRDB.Project.FullTableName("Conv035")
                modWRDB.Project.DB.ExecuteNonQuery(String.Format("UPDATE {0} SET Owner='ZZZ' WHERE Result=7", tn))
                ActiveBrowser = New frmBrowser("Conv035", clsProject.enumTableTypes.Working, modWRDB.Project, "Conv035") With {.ShowAllOwnerRecords = True}
                Assert.False(modWRDB.Project.IsMinUserRole(clsProject.enumRoles.ProjectManager))
                Using frm As New frmConvertRecords("Conv035")
                    frm.Show()
                    frm.dgv(1, frm.dgv.Rows.Cast(Of DataGridViewRow).First(Function(r) CStr(r.Cells(0).Value) = "Station_ID").Index).Value = "G035"
                    Assert.Contains(AnswerDialogs(AddressOf frm.btnOK.PerformClick, Function(d) False), Function(m) m.StartsWith("You are about to change 2 records"))
                End Using
                Assert.Equal(8.0, CDbl(modWRDB.Project.DB.ExecuteScalar(String.Format("SELECT SUM(Result) FROM {0} WHERE Station_ID='S9'", tn))))
            Finally
                CloseWindows()
            End Try
        End Sub)
    End Sub

    ''' <summary>Edit | Import LSPC: the date range kept when the form closes comes back when it opens again, in a culture whose dates put the day first.</summary>
    <Fact>
    Public Sub KeepsLSPCImportDates()
        OnUIThread(Sub()
            Dim Culture As Globalization.CultureInfo = Threading.Thread.CurrentThread.CurrentCulture
            Try
                ' The program's date format is kept from its first use: taken here, in the culture of the other tests.
                WRDB.Lib.modCommon.MyDateFormat()
                Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("de-DE")
                For Each Start As Date In {#3/4/2020#, Nothing}
                    Using frm As New frmImportLSPC
                        frm.Initialize(New List(Of String) From {"ST1"}, New Dictionary(Of String, String) From {{"FLOW", "FLOW"}})
                        frm.Show()
                        If Start = Nothing Then Assert.Equal(#3/4/2020#, frm.dtStart.Value) Else frm.dtStart.Value = Start
                        frm.Close()
                    End Using
                Next
            Finally
                Threading.Thread.CurrentThread.CurrentCulture = Culture
            End Try
        End Sub)
    End Sub

    ''' <summary>Calculate | Low Flow: the annual series of 7-day minima of two calendar years of daily flows; years whose minimum is zero get 0.005, told once.</summary>
    <Fact>
    Public Sub CalculatesAnnualLowFlows()
        Dim Flow As Func(Of Date, Double) = Function(d) If(d >= #8/10/2020# AndAlso d <= #8/16/2020#, 2.0, If(d >= #9/1/2021# AndAlso d <= #9/7/2021#, 5.0, 10.0))
        Dim ZeroFlow As Func(Of Date, Double) = Function(d) If(d.Month = 8, 0.0, 10.0)
        For Each Series In {Flow, ZeroFlow}
            OnUIThread(Sub()
                Dim f As frmMain = OpenProject()
                Try
                    SelectFromWorkingTable(f, Enumerable.Range(0, 731).Select(Function(i) #1/1/2020#.AddDays(i)).Select(Function(d) New clsDataRecord("S1", d, "FLOW", Series(d), "1")))
                    Using Calc As New frmLowFlow
                        Calc.Show()
                        Pick(Calc.cboPCodeIn, "FLOW") : Pick(Calc.cboCCodeIn, "1") : Pick(Calc.cboPCodeOut, "LOWFLOW") : Pick(Calc.cboCCodeOut, "1")
                        Calc.cboTableName.SelectedItem = Calc.cboTableName.Items.Cast(Of String).First(Function(t) t.ToLower = "calc035")
                        Calc.cboNumDays.SelectedItem = "7" : Calc.cboExtractType.SelectedIndex = 0 : Calc.cboExtractFor.SelectedIndex = 0 : Calc.cboMissingValues.SelectedIndex = 0
                        If Series Is Flow Then
                            ' Next on less than a year of data stops with a warning and leaves no transaction open on the connection.
                            Dim MaxDate As String = Calc.txtMaxDate.Text
                            Calc.txtMaxDate.Text = #3/31/2020#.ToString(WRDB.Lib.modCommon.MyDateFormat)
                            Assert.Single(AnswerDialogs(AddressOf Calc.btnCalc.PerformClick, Function(d) False))
                            Assert.Equal(ConnectionState.Closed, modWRDB.Project.DB.Connection.State)
                            Calc.txtMaxDate.Text = MaxDate
                        End If
                        Dim Warnings As List(Of String) = AnswerDialogs(Sub() Assert.True(Calc.CalcLowFlow()), Function(d) False)
                        Dim Annual As List(Of DataGridViewRow) = Calc.dgAnnual.Rows.Cast(Of DataGridViewRow).Where(Function(r) Not r.IsNewRow).ToList
                        If Series Is ZeroFlow Then
                            Assert.Single(Warnings)
                            Assert.Equal({0.005, 0.005}, Annual.Select(Function(r) CDbl(r.Cells(1).Value)))
                            Return
                        End If
                        Assert.Empty(Warnings)
                        Assert.Equal({#8/13/2020#, #9/4/2021#}, Annual.Select(Function(r) CDate(r.Cells(0).Value)))
                        Assert.Equal({2.0, 5.0}, Annual.Select(Function(r) CDbl(r.Cells(1).Value)))
                        Dim Plotting As List(Of DataGridViewRow) = Calc.dgPlotting.Rows.Cast(Of DataGridViewRow).Where(Function(r) Not r.IsNewRow).ToList
                        Assert.Equal({1 / 3, 2 / 3}, Plotting.Select(Function(r) CDbl(r.Cells(0).Value)))
                        ' Closed without Finish, the window adds nothing to the table.
                        Calc.Close()
                        Assert.Equal(0, New clsDataTable(modWRDB.Project, "Calc035").GetCount("PCode='LOWFLOW'"))
                    End Using
                Finally
                    ' The series waits in an open transaction for Finish's confirmation: closing the connection rolls it back.
                    modWRDB.Project.DB.CloseConnection()
                    CloseWindows()
                End Try
            End Sub)
        Next
    End Sub

    ''' <summary>Reports menu: the annual summary, a sorted listing, the laboratory-limit screen and a saved report, each written to the report table.</summary>
    <Fact>
    Public Sub WritesEachReportTable()
        OnUIThread(Sub()
            Dim f As frmMain = OpenProject()
            Try
                Assert.True(f.SelectData(f.SelectBuildQuery(clsWRDB.enumSelectOption.SelectActiveCreate, "WHERE Dta.PCode='DO'"), clsWRDB.enumSelectOption.SelectActiveCreate))
                Dim Written = Function() As List(Of DataRow)
                                  Dim Rpt As New DataTable
                                  Assert.True(modWRDB.Project.DB.AddTable(Rpt, "SELECT * FROM {0}", modWRDB.Project.FullTableName(clsProject.RptData)))
                                  Return Rpt.Rows.Cast(Of DataRow).ToList
                              End Function
                Dim Report = Function(Kind As frmMain.enumReportType, Sql As String) As List(Of DataRow)
                                 f.OutputReport(Kind, True, "", Sql)
                                 Return Written()
                             End Function
                Dim Annual = Report(frmMain.enumReportType.SumAnnual, "")
                Assert.Equal({"S1 2020 2 6", "S2 2020 1 6"}, Annual.Select(Function(r) String.Format("{0} {1} {2} {3}", r("Station_ID"), r("Year_Of"), r("Num"), CDbl(r("Avg_Result")))))
                Assert.Equal({"S1 5", "S2 6", "S1 7"}, Report(frmMain.enumReportType.SortDate, "").Select(Function(r) String.Format("{0} {1}", r("Station_ID"), r("Result"))))
                modWRDB.Project.DB.ExecuteNonQuery("UPDATE PCodes SET Min_Limit=5.5 WHERE PCode='DO'")
                Try
                    Assert.Equal({"S1 5"}, Report(frmMain.enumReportType.ScreenLab, "").Select(Function(r) String.Format("{0} {1}", r("Station_ID"), r("Result"))))
                Finally
                    modWRDB.Project.DB.ExecuteNonQuery("UPDATE PCodes SET Min_Limit=NULL WHERE PCode='DO'")
                End Try
                ' A saved report runs from its menu, which shows a lower-case file name in proper case.
                modWRDB.Project.RptDir = Directory.CreateDirectory(AppData).FullName
                File.WriteAllText(Path.Combine(AppData, "stapcode.rpt"), "SELECT Station_ID, COUNT(*) AS N FROM Master GROUP BY Station_ID ORDER BY Station_ID")
                ' As opening the menu does, without a drop-down window (Mono's menu manager would keep it, made on this thread, as the active menu).
                GetType(ToolStripDropDownItem).GetMethod("OnDropDownShow", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(f.mnuRptSaved, {EventArgs.Empty})
                f.mnuRptSaved.DropDownItems.Cast(Of ToolStripItem).Single(Function(i) i.Text = "Stapcode").PerformClick()
                Assert.Equal({"S1 3", "S2 2"}, Written().Select(Function(r) String.Format("{0} {1}", r("Station_ID"), r("N"))))
            Finally
                CloseWindows()
            End Try
        End Sub)
    End Sub

    ''' <summary>File | Backup to Archive of the whole project and Restore from it: a dropped Working table comes back with its records, an existing table is overwritten, not doubled.</summary>
    <Fact>
    Public Sub ArchivesAndRestoresProject()
        OnUIThread(Sub()
            Dim f As frmMain = OpenProject()
            Try
                Dim db As clsDB = modWRDB.Project.DB
                NewWorkingTable("Arc035", {New clsDataRecord("S1", #7/1/2020#, "DO", 9.5), New clsDataRecord("S2", #7/2/2020#, "TEMP", 24.0)})
                Dim Zip As String = Path.Combine(AppData, "Test035 Backup.zip")
                Assert.True(f.WriteArchive(frmArchive.enumArchiveOption.Project, Zip))
                db.DropTable("Arc035")
                f.RestoreArchive(Zip, frmArchiveRestore.enumResult.Overwrite)
                Dim Records As List(Of clsDataRecord) = New clsDataTable(modWRDB.Project, "Arc035").SelectRecords("", "Station_ID")
                Assert.Equal({"S1 DO 9.5", "S2 TEMP 24"}, Records.Select(Function(r) String.Format("{0} {1} {2}", r.StationID, r.PCode, CDbl(r.Result))))
                Assert.Equal(5, modWRDB.Project.GetRecordCount("Master", "", ""))
            Finally
                CloseWindows()
            End Try
        End Sub)
    End Sub

    ''' <summary>File | Restore from Archive with "Restore to new table" for all: every archived table comes back whole under its new name, with its own fields.</summary>
    <Fact>
    Public Sub RestoresArchiveToNewTables()
        OnUIThread(Sub()
            Dim f As frmMain = OpenProject()
            Dim p As clsProject = modWRDB.Project
            Try
                For Each tn As String In p.GetTableListAll.Where(Function(t) t.ToLower.EndsWith("_restored")) : p.DB.DropTable(tn) : Next
                Dim Counts As Dictionary(Of String, Integer) = p.GetTableListAll.Where(Function(t) p.IsDataTable(t) OrElse p.IsSupportTable(t) OrElse p.IsSettingsTable(t)).ToDictionary(Function(t) t, Function(t) p.GetRecordCount(t, "", ""))
                Dim Zip As String = Path.Combine(AppData, "Test035 New.zip")
                Assert.True(f.WriteArchive(frmArchive.enumArchiveOption.Project, Zip))
                Assert.Empty(AnswerDialogs(Sub() f.RestoreArchive(Zip, frmArchiveRestore.enumResult.NewTable), Function(d) False))
                For Each t In Counts
                    Assert.Equal(p.DB.GetColumnList(t.Key), p.DB.GetColumnList(t.Key & "_Restored"))
                    Assert.Equal(t.Value, p.GetRecordCount(t.Key & "_Restored", "", ""))
                Next
            Finally
                For Each tn As String In p.GetTableListAll.Where(Function(t) t.ToLower.EndsWith("_restored")) : p.DeleteTable(tn) : Next
                CloseWindows()
            End Try
        End Sub)
    End Sub

    ''' <summary>File | Copy Support Tables: the window opens on the open project's support tables; Stations picked from another project replaces the open project's.</summary>
    <Fact>
    Public Sub CopiesSupportTableFromAnotherProject()
        OnUIThread(Sub()
            Dim f As frmMain = OpenProject()
            Try
                Dim db As clsDB = clsDB.GetDataProvider(clsDB.enumDBType.PostgreSQL, If(Environment.GetEnvironmentVariable("WRDB_PGHOST"), "127.0.0.1"), "wrdb035b", "postgres", "postgres")
                Try : db.CreateDatabase("wrdb035b") : Catch ex As ApplicationException : End Try
                Dim Other As New clsProject("Test035b", True)
                Other.CreateTempProject(db)
                Assert.True(Other.CreateTable(clsProject.enumTableTypes.Stations))
                db.ExecuteNonQuery("INSERT INTO Stations (Station_ID, Station_Name) VALUES ('S1', 'Upstream'), ('S2', 'Downstream')")
                clsConnections.SetProjectInfo(Other)
                clsConnections.ResetProjectList()
                Dim Listed As New List(Of String)
                Assert.Empty(AnswerDialogs(AddressOf f.FileMgmtSupport,
                                           Function(d)
                                               Dim frm As frmCopyTables = TryCast(d, frmCopyTables)
                                               If frm Is Nothing OrElse frm.lstTables.Items.Count = 0 Then Return False
                                               Listed.AddRange(frm.lstTables.Items.Cast(Of String).Select(Function(t) t.ToLower))
                                               frm.cboProject.SelectedItem = "Test035b"
                                               frm.lstTables.SelectedItem = frm.lstTables.Items.Cast(Of String).First(Function(t) t.ToLower = "stations")
                                               frm.btnOK.PerformClick()
                                               Return True
                                           End Function))
                Assert.Contains("pcodes", Listed)
                Assert.DoesNotContain("master", Listed)
                Dim Rows As New DataTable
                Assert.True(modWRDB.Project.DB.AddTable(Rows, "SELECT Station_ID, Station_Name FROM Stations ORDER BY Station_ID"))
                Assert.Equal({"S1 Upstream", "S2 Downstream"}, Rows.Rows.Cast(Of DataRow).Select(Function(r) r(0) & " " & r(1)))
            Finally
                modWRDB.Project.DB.ExecuteNonQuery("DELETE FROM Stations")
                CloseWindows()
            End Try
        End Sub)
    End Sub

    ''' <summary>Select | Using SQL before any query: the offered statement, completed by the user, selects the records as this user's.</summary>
    <Fact>
    Public Sub SelectsUsingOfferedSQL()
        OnUIThread(Sub()
            Dim f As frmMain = OpenProject()
            Try
                clsApplicationSettings.SetKey(modSettings.enumKey.ActiveQuerySelect, "")
                Assert.Empty(AnswerDialogs(AddressOf f.SelectSQL,
                                           Function(d)
                                               Dim Box As TextBox = d.Controls.OfType(Of TextBox).FirstOrDefault
                                               If Box Is Nothing Then Return False
                                               Box.Text &= "Dta.PCode='DO'"
                                               d.Controls.OfType(Of Button).First(Function(b) b.DialogResult = DialogResult.OK OrElse b.Text = "OK").PerformClick()
                                               Return True
                                           End Function))
                Assert.Equal(3, SelectedCount())
            Finally
                CloseWindows()
            End Try
        End Sub)
    End Sub

    ''' <summary>The register prompt at the start, answered "Cancel (bypass permanently)", is not asked at the next start.</summary>
    <Fact>
    Public Sub RegisterPromptBypassedForGood()
        OnUIThread(Sub()
            Dim f As frmMain = OpenProject()
            Dim Old As String = clsApplicationSettings.GetKey(modSettings.enumKey.RegSoftware, CStr(False))
            Try
                clsApplicationSettings.SetKey(modSettings.enumKey.RegSoftware, CStr(False))
                Dim Prompts As Integer = 0
                Dim Cancel = Function(d As Form)
                                 If d.Text <> "Register Software" Then Return False
                                 Prompts += 1
                                 d.BeginInvoke(Sub() d.DialogResult = DialogResult.Cancel)
                                 Return True
                             End Function
                Assert.Empty(AnswerDialogs(AddressOf f.CheckRegistered, Cancel))
                Assert.Equal(1, Prompts)
                Assert.Empty(AnswerDialogs(AddressOf f.CheckRegistered, Cancel))
                Assert.Equal(1, Prompts)
            Finally
                clsApplicationSettings.SetKey(modSettings.enumKey.RegSoftware, Old)
                CloseWindows()
            End Try
        End Sub)
    End Sub

    ''' <summary>Output | Move to Table: the selected records of a Working table go to another Working table picked from the project's data tables, and leave the source.</summary>
    <Fact>
    Public Sub MovesSelectedRecordsToWorkingTable()
        OnUIThread(Sub()
            Dim f As frmMain = OpenProject()
            Try
                SelectFromWorkingTable(f, {New clsDataRecord("S1", #6/1/2020#, "DO", 8.0), New clsDataRecord("S2", #6/1/2020#, "DO", 7.0),
                                           New clsDataRecord("S1", #6/1/2020#, "TEMP", 20.0), New clsDataRecord("S2", #6/1/2020#, "TEMP", 22.0)})
                Assert.True(f.SelectData(f.SelectBuildQuery(clsWRDB.enumSelectOption.SelectActiveCreate, "WHERE Dta.PCode='DO'"), clsWRDB.enumSelectOption.SelectActiveCreate))
                Dim Listed As New List(Of String)
                Dim Seen As List(Of String) = AnswerDialogs(AddressOf f.OutputMove,
                                                            Function(d)
                                                                Dim frm As frmOpen = TryCast(d, frmOpen)
                                                                If frm Is Nothing Then Return False
                                                                Listed.AddRange(frm.lstTables.Items.Cast(Of String).Select(Function(t) t.ToLower))
                                                                frm.lstTables.SelectedItem = frm.lstTables.Items.Cast(Of String).FirstOrDefault(Function(t) t.ToLower = "calc035")
                                                                frm.btnOpen.PerformClick()
                                                                If frm.DialogResult <> DialogResult.OK Then frm.Close()
                                                                Return True
                                                            End Function)
                Assert.Contains("master", Listed)
                Dim Codes = Function(tn As String) New clsDataTable(modWRDB.Project, tn).SelectRecords("", "PCode, Station_ID").Select(Function(r) r.PCode & " " & r.StationID)
                Assert.Equal({"DO S1", "DO S2"}, Codes("Calc035"))
                Assert.Equal({"TEMP S1", "TEMP S2"}, Codes("CalcIn035"))
                Assert.Contains(Seen, Function(s) s.Contains("have been moved"))
            Finally
                CloseWindows()
            End Try
        End Sub)
    End Sub

    ''' <summary>A shown browser of a new Working table, filled and made the active one.</summary>
    Private Shared Function ShowNewWorkingTable(TableName As String) As frmBrowser
        If modWRDB.Project.DB.TableExists(TableName) Then modWRDB.Project.DeleteTable(TableName)
        Assert.True(modWRDB.Project.CreateTable(clsProject.enumTableTypes.Working, TableName))
        Dim Browser As New frmBrowser(TableName, clsProject.enumTableTypes.Working, modWRDB.Project, TableName)
        Browser.Show()
        Browser.FillGrid()
        ActiveBrowser = Browser
        Return Browser
    End Function

    ''' <summary>Edit | Copy of two rows picked in a browser, then Edit | Paste into another Working table: exactly those rows land there.</summary>
    <Fact>
    Public Sub CopiesPickedRowsToAnotherTable()
        OnUIThread(Sub()
            Dim f As frmMain = OpenProject()
            Try
                ShowNewWorkingTable("Copy035")
                Dim dt As New clsDataTable(modWRDB.Project, "Copy035")
                For Each r In {("S1", "DO", 8.0), ("S2", "DO", 7.0), ("S1", "TEMP", 20.0), ("S2", "TEMP", 22.0)}
                    Assert.True(dt.InsertRecord(New clsDataRecord(r.Item1, #6/1/2020#, r.Item2, r.Item3)))
                Next
                dt.Close(clsDataTable.enumEndTransaction.Commit, True)
                With ActiveBrowser
                    .FillGrid()
                    .dgBrowser.ClearSelection()
                    For Each i As Integer In {1, 2} : .dgBrowser.Rows(i).Selected = True : Next
                End With
                Dim Picked As List(Of String) = {1, 2}.Select(Function(i) ActiveBrowser.dgBrowser.Rows(i)).Select(Function(r) CStr(r.Cells("pcode").Value) & " " & CStr(r.Cells("station_id").Value)).ToList
                f.EditCopy()
                ShowNewWorkingTable("Paste035")
                Assert.Empty(AnswerDialogs(AddressOf f.EditPaste, Function(d) False))
                Assert.Equal(Picked, New clsDataTable(modWRDB.Project, "Paste035").SelectRecords("", "RecID").Select(Function(r) r.PCode & " " & r.StationID))
            Finally
                CloseWindows()
            End Try
        End Sub)
    End Sub

    ''' <summary>Records pasted without an owner are the user's: Edit | Delete All (this user's records) reaches them.</summary>
    <Fact>
    Public Sub DeletesAllPastedRecords()
        OnUIThread(Sub()
            Dim f As frmMain = OpenProject()
            Try
                ShowNewWorkingTable("Paste035")
                Clipboard.SetText(String.Join(vbCrLf, "Station_ID" & vbTab & "Date_Time" & vbTab & "PCode" & vbTab & "Result", "S1" & vbTab & "2020-06-01" & vbTab & "DO" & vbTab & "8", "S2" & vbTab & "2020-06-01" & vbTab & "DO" & vbTab & "7"))
                Assert.Empty(AnswerDialogs(AddressOf f.EditPaste, Function(d) False))
                Assert.Equal(2, modWRDB.Project.GetRecordCount("Paste035", clsApplicationSettings.UserName))
                Dim Seen As List(Of String) = AnswerDialogs(AddressOf f.EditDelete, Function(d) False)
                Assert.Contains(Seen, Function(s) s.StartsWith("All 2 records"))
                Assert.Equal(0, modWRDB.Project.GetRecordCount("Paste035"))
            Finally
                CloseWindows()
            End Try
        End Sub)
    End Sub

    ''' <summary>Select | Select From All Tables over two Working tables that both number their records from 1: every row of both is selected, by each of two users who see all records.</summary>
    <Fact>
    Public Sub SelectsOverlappingRecordsOfAllTablesForTwoUsers()
        OnUIThread(Sub()
            Dim f As frmMain = OpenProject()
            Dim User As String = clsApplicationSettings.UserName
            Try
                NewWorkingTable("All1035", {New clsDataRecord("S1", #6/1/2020#, "DO", 8.0), New clsDataRecord("S2", #6/1/2020#, "DO", 7.0)})
                NewWorkingTable("All2035", {New clsDataRecord("S1", #6/2/2020#, "DO", 9.0), New clsDataRecord("S2", #6/2/2020#, "DO", 6.0), New clsDataRecord("S3", #6/2/2020#, "DO", 5.0)})
                For Each tn As String In {"All1035", "All2035"}
                    ActiveBrowser = New frmBrowser(tn, clsProject.enumTableTypes.Working, modWRDB.Project, tn) With {.ShowAllOwnerRecords = True}
                    ActiveBrowser.Show()
                Next
                For Each u As String In {"AAA", "BBB"}
                    clsApplicationSettings.UserName = u
                    Assert.Empty(AnswerDialogs(AddressOf f.SelectAllTables, Function(d) False))
                    Assert.Equal(5, SelectedCount())
                Next
                clsApplicationSettings.UserName = "AAA"
                Assert.Equal(5, SelectedCount())
            Finally
                clsApplicationSettings.UserName = User
                CloseWindows()
            End Try
        End Sub)
    End Sub

    ''' <summary>File | Open Support Tables: a table description typed on the Tracking tab is written when the form closes (expert mode: without asking).</summary>
    <Fact>
    Public Sub WritesEditedTrackingRow()
        OnUIThread(Sub()
            OpenProject()
            Try
                Dim Support As New frmSupport
                Support.Show()
                Dim Loading As Stopwatch = Stopwatch.StartNew
                Do While Support.UseWaitCursor AndAlso Loading.ElapsedMilliseconds < 20000 : Application.DoEvents() : Threading.Thread.Sleep(20) : Loop
                Dim Tracking As DataTable = modWRDB.Project.DataSet.Tables(modWRDB.Project.TableName(clsProject.enumTableTypes.Tracking))
                Assert.NotNull(Tracking)
                Dim r As DataRow = Tracking.NewRow
                r("Temp_DB_Name") = "Sup035" : r("Description") = "Field data 2021"
                Tracking.Rows.Add(r)
                Support.btnClose.PerformClick()
                Assert.Equal("Field data 2021", modWRDB.Project.DB.ExecuteScalar("SELECT Description FROM Tracking WHERE Temp_DB_Name='Sup035'"))
            Finally
                CloseWindows()
            End Try
        End Sub)
    End Sub

    ''' <summary>A selection of part of a table is reported against that table's count, not against the selected records' browser it opens.</summary>
    <Fact>
    Public Sub ReportsSelectionAgainstItsTable()
        OnUIThread(Sub()
            Dim f As frmMain = OpenProject()
            Try
                ' WRDB.exe's main window, started (registered), holds the selected records' browser that the selection opens.
                clsApplicationSettings.SetKey(modSettings.enumKey.RegSoftware, CStr(True))
                f.Show()
                Application.DoEvents()
                MainWRDB.ExpertMode = False
                ActiveBrowser.Show()
                ActiveBrowser.FillGrid()
                Assert.True(f.SelectData(f.SelectBuildQuery(clsWRDB.enumSelectOption.SelectActiveCreate, "WHERE Dta.Station_ID='S2'"), clsWRDB.enumSelectOption.SelectActiveCreate))
                Assert.StartsWith("The query selected 2 of 5 records (40%)", f.StatusBarPanelText.Text)
            Finally
                f.Dispose()
                CloseWindows()
            End Try
        End Sub)
    End Sub

    ''' <summary>In the MapWindow host the main window has no MDI area and hides its Edit, Select and Output menus: the browser's own Select | Use All Data selects its table.</summary>
    <Fact>
    Public Sub RunsBrowserMenuWithoutMdiArea()
        OnUIThread(Sub()
            Dim f As frmMain = OpenProject()
            Try
                f.IsMdiContainer = False ' as clsWRDB.ShowMainFormMW leaves it
                modWRDB.Project.DeleteRecordsSelectedByUser(clsProject.TempData)
                ActiveBrowser.Show()
                ActiveBrowser.FillGrid()
                f.EnableBrowserMenus()
                ActiveBrowser.mnuSelectAll.PerformClick()
                Assert.Equal(5, SelectedCount())
            Finally
                CloseWindows()
            End Try
        End Sub)
    End Sub

    ''' <summary>Edit in Grid by the logged-in supervisor, with all owners shown and All records chosen: the browser holds every owner's records, in the order chosen by Edit | Sort.</summary>
    <Fact>
    Public Sub EditsAllOwnersRecordsInSortOrder()
        OnUIThread(Sub()
            OpenProject()
            Try
                NewWorkingTable("Own035", {New clsDataRecord("S1", #6/1/2020#, "DO", 5.0), New clsDataRecord("S2", #6/1/2020#, "DO", 9.0), New clsDataRecord("S3", #6/1/2020#, "DO", 7.0)})
                modWRDB.Project.DB.ExecuteNonQuery("UPDATE Own035 SET Owner='ZZZ' WHERE Station_ID='S2'")
                modWRDB.Project.IsLoggedIn = True
                Dim b As New frmBrowser("Own035", clsProject.enumTableTypes.Working, modWRDB.Project, "Own035") With {.ShowAllOwnerRecords = True}
                ActiveBrowser = b
                b.Show()
                b.FillGrid()
                b.AllowEditing = True
                b.lstSortFields.Add("Result DESC")
                b.cboNumRecords.SelectedIndex = b.cboNumRecords.Items.Count - 1 ' All
                GetType(ComboBox).GetMethod("OnSelectionChangeCommitted", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(b.cboNumRecords, {EventArgs.Empty})
                Dim Loading As Stopwatch = Stopwatch.StartNew
                Do While b.dgBrowser.DataSource Is Nothing AndAlso Loading.ElapsedMilliseconds < 20000 : Application.DoEvents() : Threading.Thread.Sleep(20) : Loop
                Assert.Equal({9.0, 7.0, 5.0}, CType(b.dgBrowser.DataSource, DataTable).Rows.Cast(Of DataRow).Select(Function(r) CDbl(r("Result"))))
            Finally
                modWRDB.Project.IsLoggedIn = False
                Control.CheckForIllegalCrossThreadCalls = False
                CloseWindows()
            End Try
        End Sub)
    End Sub

    ''' <summary>A browser's background fill (which makes control access from another thread throw) and File > Open Support Tables report their progress to the main window from their worker threads: both load with no warning.</summary>
    <Fact>
    Public Sub LoadsInBackgroundWithProgressOnMainWindow()
        OnUIThread(Sub()
            Dim f As frmMain = OpenProject()
            AddHandler modWRDB.Project.Progress, AddressOf f.Project_Progress
            Try
                Dim Window As IntPtr = f.Handle ' the main window has its handle, as when shown
                Dim Browser As New frmBrowser("Master", clsProject.enumTableTypes.Master, modWRDB.Project, "Master")
                Assert.Empty(AnswerDialogs(Sub()
                                               Browser.Show()
                                               Browser.FillGridInBackground()
                                               Dim Loading As Stopwatch = Stopwatch.StartNew
                                               Do While Browser.dgBrowser.DataSource Is Nothing AndAlso Loading.ElapsedMilliseconds < 20000 : Application.DoEvents() : Threading.Thread.Sleep(20) : Loop
                                               Dim Support As New frmSupport
                                               Support.Show()
                                               Do While Support.UseWaitCursor AndAlso Loading.ElapsedMilliseconds < 40000 : Application.DoEvents() : Threading.Thread.Sleep(20) : Loop
                                           End Sub, Function(d) False))
                Assert.Equal(5, CType(Browser.dgBrowser.DataSource, DataTable).Rows.Count)
                Assert.Equal(Of Integer?)(modWRDB.Project.GetRecordCount("PCodes", "", ""), modWRDB.Project.DataSet.Tables(modWRDB.Project.TableName(clsProject.enumTableTypes.PCodes))?.Rows.Count)
            Finally
                Control.CheckForIllegalCrossThreadCalls = False
                CloseWindows()
            End Try
        End Sub)
    End Sub

    ''' <summary>Calculate | Synthetic Time Series cancelled from the progress bar after its first record, or given a negative time step (refused with a warning): nothing is added to the table.</summary>
    <Fact>
    Public Sub CancelledSyntheticSeriesAddsNothing()
        OnUIThread(Sub()
            OpenProject()
            Try
                AddCalcCodes()
                NewWorkingTable("Calc035", {})
                modWRDB.Project.DB.ExecuteNonQuery("DELETE FROM Stations WHERE Station_ID='SY1'")
                modWRDB.Project.DB.ExecuteNonQuery("INSERT INTO Stations (Station_ID) VALUES ('SY1')")
                Using Calc As New frmCalcTimeSeries
                    Calc.Show()
                    Calc.txtMean.Text = "10" : Calc.txtStdDev.Text = "1" : Calc.txtLagOne.Text = "0.5" : Calc.txtTimeStep.Text = "24"
                    Calc.dtStart.Value = #6/1/2020# : Calc.dtEnd.Value = #6/10/2020#
                    Pick(Calc.cboStationID, "SY1") : Pick(Calc.cboPCodeOut, "NEWDATA") : Pick(Calc.cboCCodeOut, "1")
                    Calc.cboTableName.SelectedItem = Calc.cboTableName.Items.Cast(Of String).First(Function(t) t.ToLower = "calc035")
                    modWRDB.ProgressCancel = True
                    Calc.btnCalc.PerformClick()
                    modWRDB.ProgressCancel = False
                    Calc.txtTimeStep.Text = "-24"
                    Assert.Single(AnswerDialogs(AddressOf Calc.btnCalc.PerformClick, Function(d) False))
                End Using
                Assert.Equal(0, modWRDB.Project.GetRecordCount("Calc035", "", ""))
            Finally
                modWRDB.ProgressCancel = False
                CloseWindows()
            End Try
        End Sub)
    End Sub

    ''' <summary>Output | Export to LSPC, stairstep: the raw crosstab holds a row a month with the month's average of this user's selected flows (another user's selection of the same station is left out), also in a culture whose dates put the day first.</summary>
    <Fact>
    Public Sub BuildsMonthlyStairstepCrosstabForLSPC()
        OnUIThread(Sub()
            Dim f As frmMain = OpenProject()
            Dim Temp As String = modWRDB.Project.FullTableName(clsProject.TempData)
            Dim Culture As Globalization.CultureInfo = Threading.Thread.CurrentThread.CurrentCulture
            Try
                SelectFromWorkingTable(f, {New clsDataRecord("S1", #6/1/2020#, "FLOW", 10.0), New clsDataRecord("S1", #6/15/2020#, "FLOW", 20.0), New clsDataRecord("S1", #7/1/2020#, "FLOW", 30.0)})
                modWRDB.Project.DB.ExecuteNonQuery(String.Format("INSERT INTO {0} (RecID, Station_ID, Date_Time, PCode, Result, Selected_By) SELECT RecID, Station_ID, Date_Time, PCode, Result + 100, 'ZZZ' FROM {0} WHERE PCode='FLOW'", Temp))
                ' The program's date format is kept from its first use: taken here, in the culture of the other tests.
                WRDB.Lib.modCommon.MyDateTimeFormat()
                For Each c As Globalization.CultureInfo In {Culture, New Globalization.CultureInfo("de-DE")}
                    Threading.Thread.CurrentThread.CurrentCulture = c
                    Dim Months As String() = {#6/1/2020#.ToString(WRDB.Lib.modCommon.MyDateTimeFormat()), #7/1/2020#.ToString(WRDB.Lib.modCommon.MyDateTimeFormat())}
                    Using frm As New frmExportLSPC("LSPC.mdb")
                        Dim ds As DataSet = CType(GetType(frmExportLSPC).GetField("dsLSPC", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(frm), DataSet)
                        ds.Tables.Add("WRDB_Stations").Columns.AddRange({New DataColumn("Station_ID"), New DataColumn("Subbasin", GetType(Integer))})
                        ds.Tables("WRDB_Stations").Rows.Add("S1", 1)
                        ds.Tables.Add("WRDB_PCodes").Columns.AddRange({New DataColumn("Parm"), New DataColumn("PCode_Conc"), New DataColumn("PCode_Load")})
                        ds.Tables.Add("WRDB_Defaults").PrimaryKey = {ds.Tables("WRDB_Defaults").Columns.Add("Parm")}
                        frm.cboFlowPCode.SelectedIndex = frm.cboFlowPCode.Items.Add("FLOW")
                        frm.chkStairstep.Checked = True : frm.chkAddMissing.Checked = False : frm.txtOutlier.Text = "3"
                        frm.dtStartDate.Value = #1/1/2020# : frm.dtEndDate.Value = #12/31/2020#
                        Assert.Empty(AnswerDialogs(Sub() GetType(frmExportLSPC).GetMethod("CreateCrossTabRaw", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(frm, Nothing), Function(d) False))
                        Dim Rows As List(Of DataGridViewRow) = frm.dgCrosstabRaw.Rows.Cast(Of DataGridViewRow).Where(Function(r) Not r.IsNewRow).ToList
                        Assert.Equal(Months, Rows.Select(Function(r) CStr(r.Cells("Date_Time").Value)))
                        Assert.Equal({15.0, 30.0}, Rows.Select(Function(r) CDbl(r.Cells("Flow").Value)))
                    End Using
                Next
            Finally
                Threading.Thread.CurrentThread.CurrentCulture = Culture
                modWRDB.Project.DB.ExecuteNonQuery(String.Format("DELETE FROM {0} WHERE Selected_By='ZZZ'", Temp))
                CloseWindows()
            End Try
        End Sub)
    End Sub

    ''' <summary>Calculate | Low Flow while another user's selection holds the same station's flows: the series is made of this user's selected records alone.</summary>
    <Fact>
    Public Sub CalculatesLowFlowsOfOwnSelection()
        OnUIThread(Sub()
            Dim f As frmMain = OpenProject()
            Dim Temp As String = modWRDB.Project.FullTableName(clsProject.TempData)
            Try
                Dim Flow = Function(d As Date) If(d >= #8/10/2020# AndAlso d <= #8/16/2020#, 2.0, If(d >= #9/1/2021# AndAlso d <= #9/7/2021#, 5.0, 10.0))
                SelectFromWorkingTable(f, Enumerable.Range(0, 731).Select(Function(i) #1/1/2020#.AddDays(i)).Select(Function(d) New clsDataRecord("S1", d, "FLOW", Flow(d), "1")))
                modWRDB.Project.DB.ExecuteNonQuery(String.Format("INSERT INTO {0} (RecID, Station_ID, Date_Time, PCode, CCode, Result, Selected_By) SELECT RecID, Station_ID, Date_Time, PCode, CCode, 1, 'ZZZ' FROM {0} WHERE PCode='FLOW'", Temp))
                Using Calc As New frmLowFlow
                    Calc.Show()
                    Pick(Calc.cboPCodeIn, "FLOW") : Pick(Calc.cboCCodeIn, "1") : Pick(Calc.cboPCodeOut, "LOWFLOW") : Pick(Calc.cboCCodeOut, "1")
                    Calc.cboTableName.SelectedItem = Calc.cboTableName.Items.Cast(Of String).First(Function(t) t.ToLower = "calc035")
                    Calc.cboNumDays.SelectedItem = "7" : Calc.cboExtractType.SelectedIndex = 0 : Calc.cboExtractFor.SelectedIndex = 0 : Calc.cboMissingValues.SelectedIndex = 0
                    Assert.Empty(AnswerDialogs(Sub() Assert.True(Calc.CalcLowFlow()), Function(d) False))
                    Assert.Equal({2.0, 5.0}, Calc.dgAnnual.Rows.Cast(Of DataGridViewRow).Where(Function(r) Not r.IsNewRow).Select(Function(r) CDbl(r.Cells(1).Value)))
                End Using
            Finally
                modWRDB.Project.DB.CloseConnection()
                modWRDB.Project.DB.ExecuteNonQuery(String.Format("DELETE FROM {0} WHERE Selected_By='ZZZ'", Temp))
                CloseWindows()
            End Try
        End Sub)
    End Sub

    ''' <summary>An output job after the active table changed, with Select Again picked in the confirm-selection window: the previous criteria select from the active table.</summary>
    <Fact>
    Public Sub SelectsAgainFromActiveTable()
        OnUIThread(Sub()
            Dim f As frmMain = OpenProject()
            Try
                Assert.True(f.SelectData(f.SelectBuildQuery(clsWRDB.enumSelectOption.SelectActiveCreate, "WHERE Dta.PCode='DO'"), clsWRDB.enumSelectOption.SelectActiveCreate))
                NewWorkingTable("Again035", {New clsDataRecord("S1", #6/1/2020#, "DO", 8.0), New clsDataRecord("S1", #6/1/2020#, "TEMP", 20.0)})
                ActiveBrowser = New frmBrowser("Again035", clsProject.enumTableTypes.Working, modWRDB.Project, "Again035")
                Assert.Empty(AnswerDialogs(Sub() Assert.True(f.ConfirmSelection()),
                                           Function(d)
                                               If TypeOf d IsNot frmConfirmSelection Then Return False
                                               CType(d, frmConfirmSelection).btnSelectPrev.PerformClick()
                                               Return True
                                           End Function))
                Assert.Equal(1, SelectedCount())
            Finally
                CloseWindows()
            End Try
        End Sub)
    End Sub

    ''' <summary>File | Backup to Archive: a table archive holds a branch that two of its stations belong to once; an archive cancelled in the progress display while the zip is written is not reported as written.</summary>
    <Fact>
    Public Sub BacksUpToArchive()
        OnUIThread(Sub()
            Dim f As frmMain = OpenProject()
            Dim Zip As String = Path.Combine(Path.GetTempPath, Guid.NewGuid.ToString & ".zip")
            Try
                With modWRDB.Project.DB
                    .ExecuteNonQuery("DELETE FROM Stations WHERE Station_ID IN ('S1','S2')")
                    .ExecuteNonQuery("INSERT INTO Stations (Station_ID, Branch_ID) VALUES ('S1','BR1'), ('S2','BR1')")
                    .ExecuteNonQuery("DELETE FROM Branches WHERE Branch_ID='BR1'")
                    .ExecuteNonQuery("INSERT INTO Branches (Branch_ID) VALUES ('BR1')")
                End With
                Assert.True(f.WriteArchive(frmArchive.enumArchiveOption.Table, Zip))
                Using z As New ICSharpCode.SharpZipLib.Zip.ZipFile(Zip), r As New StreamReader(z.GetInputStream(z.GetEntry("Branches.txt")))
                    Assert.Equal(1, r.ReadToEnd.Split({vbLf}, StringSplitOptions.None).Count(Function(l) l.Contains("BR1")))
                End Using
                File.Delete(Zip)
                ProgressCancel = True ' the user has answered Yes to Cancel
                Assert.False(f.WriteArchive(frmArchive.enumArchiveOption.Project, Zip))
            Finally
                ProgressCancel = False
                File.Delete(Zip)
                CloseWindows()
            End Try
        End Sub)
    End Sub

    ''' <summary>The query assistant's Paste (context menu) puts the clipboard text in place of the selected text.</summary>
    <Fact>
    Public Sub PastesInPlaceOfSelection()
        OnUIThread(Sub()
            OpenProject()
            Try
                Using qa As New frmQueryAssist(ActiveBrowser.FullTableName, "Result", frmQueryAssist.enumAssist.RealValue)
                    qa.Show()
                    qa.txt1.Text = "1, x, 4"
                    qa.txt1.Select(3, 1)
                    Clipboard.SetText("2" & vbCrLf & "3" & vbCrLf)
                    ' As a right-click on the box and a click on Paste do, without the drop-down window.
                    GetType(ContextMenuStrip).GetMethod("SetSourceControl", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(qa.ContextMenuStrip1, {qa.txt1})
                    GetType(ToolStrip).GetMethod("OnItemClicked", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(qa.ContextMenuStrip1, {New ToolStripItemClickedEventArgs(qa.mnuPaste)})
                    Assert.Equal("1, 2, 3, 4", qa.txt1.Text)
                    qa.Close()
                End Using
            Finally
                CloseWindows()
            End Try
        End Sub)
    End Sub

    ''' <summary>Calculate | Synthetic Time Series with the new-table entry still chosen (its creation cancelled) while the Master table is active: nothing is written to the Master table.</summary>
    <Fact>
    Public Sub SyntheticSeriesLeavesActiveMasterAlone()
        OnUIThread(Sub()
            OpenProject()
            Try
                AddCalcCodes()
                modWRDB.Project.DB.ExecuteNonQuery("DELETE FROM Stations WHERE Station_ID='SY1'")
                modWRDB.Project.DB.ExecuteNonQuery("INSERT INTO Stations (Station_ID) VALUES ('SY1')")
                Using Calc As New frmCalcTimeSeries
                    Calc.Show()
                    Calc.txtMean.Text = "10" : Calc.txtStdDev.Text = "1" : Calc.txtLagOne.Text = "0.5" : Calc.txtTimeStep.Text = "24"
                    Calc.dtStart.Value = #6/1/2020# : Calc.dtEnd.Value = #6/3/2020#
                    Pick(Calc.cboStationID, "SY1") : Pick(Calc.cboPCodeOut, "NEWDATA") : Pick(Calc.cboCCodeOut, "1")
                    Calc.cboTableName.SelectedIndex = 0
                    AnswerDialogs(AddressOf Calc.btnCalc.PerformClick, Function(d) False)
                End Using
                Assert.Equal(0, New clsDataTable(modWRDB.Project, "Master").GetCount("PCode='NEWDATA'"))
            Finally
                modWRDB.Project.DB.ExecuteNonQuery("DELETE FROM Master WHERE PCode='NEWDATA'")
                CloseWindows()
            End Try
        End Sub)
    End Sub

    ''' <summary>The scripts' data file in the station-per-column layout holds plain numbers, and the project's connection is free for the next query.</summary>
    <Fact>
    Public Sub WritesSelectedDataByStationColumns()
        OnUIThread(Sub()
            Dim f As frmMain = OpenProject()
            Dim Dir As String = Directory.CreateDirectory(Path.Combine(Path.GetTempPath, Guid.NewGuid.ToString)).FullName
            Try
                NewWorkingTable("Wide035", {New clsDataRecord("S1", #6/1/2020#, "DO", 1234.5), New clsDataRecord("S1", #6/1/2020#, "TEMP", 20.0)})
                ActiveBrowser = New frmBrowser("Wide035", clsProject.enumTableTypes.Working, modWRDB.Project, "Wide035")
                Assert.True(f.SelectData(f.SelectBuildQuery(clsWRDB.enumSelectOption.SelectActiveCreate, ""), clsWRDB.enumSelectOption.SelectActiveCreate))
                MainWRDB.ScriptDir = Dir
                MainWRDB.DataFrameFormat = clsWRDB.enumRDataFrameFormat.Cross_Tab
                GetType(frmMain).GetMethod("RefreshSelected", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(f, Nothing)
                Dim Lines() As String = File.ReadAllLines(Path.Combine(Dir, "Selected Data.txt"))
                Assert.Equal(2, Lines.Length)
                Assert.Contains(vbTab & "1234.500", Lines(1))
                Assert.Equal(2, modWRDB.Project.GetRecordCount(clsProject.TempData, "", clsApplicationSettings.UserName))
                ' A relative scripts folder is the one of that name under the data path, as the Scripts menu lists it.
                MainWRDB.ScriptDir = Path.GetFileName(Dir)
                Directory.CreateDirectory(Path.Combine(WRDB.Lib.modCommon.MyDataPath, MainWRDB.ScriptDir))
                GetType(frmMain).GetMethod("RefreshSelected", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(f, Nothing)
                Assert.True(File.Exists(Path.Combine(WRDB.Lib.modCommon.MyDataPath, MainWRDB.ScriptDir, "Selected Data.txt")))
            Finally
                Directory.Delete(Dir, True)
                If Directory.Exists(Path.Combine(WRDB.Lib.modCommon.MyDataPath, Path.GetFileName(Dir))) Then Directory.Delete(Path.Combine(WRDB.Lib.modCommon.MyDataPath, Path.GetFileName(Dir)), True)
                CloseWindows()
            End Try
        End Sub)
    End Sub

    ''' <summary>Output | Export Multiple to text with Julian dates: the days after the reference date are plain numbers.</summary>
    <Fact>
    Public Sub ExportsJulianDaysAsPlainNumbers()
        OnUIThread(Sub()
            Dim f As frmMain = OpenProject()
            Dim Dir As String = Path.Combine(Path.GetTempPath, Guid.NewGuid.ToString)
            Try
                Assert.True(f.SelectData(f.SelectBuildQuery(clsWRDB.enumSelectOption.SelectActiveCreate, "WHERE Dta.PCode='DO'"), clsWRDB.enumSelectOption.SelectActiveCreate))
                AnswerDialogs(Sub() f.OutputExportMult("Master"),
                              Function(d)
                                  Dim m As frmExportMult = TryCast(d, frmExportMult)
                                  If m Is Nothing Then Return False
                                  m.txtDestFolder.Text = Dir : m.cboFileFormat.SelectedIndex = 1 : m.cboDateFormat.SelectedIndex = 1 : m.dtRefDate.Value = #1/1/2017#
                                  m.BeginInvoke(Sub() m.OK_Button.PerformClick())
                                  Return True
                              End Function)
                Assert.Contains("1247.0000" & vbTab & "5", File.ReadAllLines(Path.Combine(Dir, "DO", "S1.txt")))
            Finally
                If Directory.Exists(Dir) Then Directory.Delete(Dir, True)
                CloseWindows()
            End Try
        End Sub)
    End Sub

    ''' <summary>Degrees, minutes and seconds with no whole degrees (half a degree north) land where the same decimal degrees do.</summary>
    <Fact>
    Public Sub ConvertsDmsWithZeroDegrees()
        Dim c As New clsCoordinates(clsCoordinates.enumEllipsoid.WGS84, 16, clsCoordinates.enumNorthSouth.North)
        Assert.Equal(c.LatLontoUTM(-84.5, 0.5), CType(c.LatLontoUTM(-84, 30, 0, 0, 30, 0), PointF))
    End Sub

    ''' <summary>File | Preferences of a PostgreSQL project: Test Connection reports no success when the user declines to create a missing database or the server refuses its creation (a user name it does not know), and a cancelled browse for the R binaries folder keeps that folder.</summary>
    <Fact>
    Public Sub PreferencesReportFailedConnectionsAndKeepCancelledFolder()
        OnUIThread(Sub()
            OpenProject()
            Dim Server As clsDB = clsDB.GetDataProvider(clsDB.enumDBType.PostgreSQL, If(Environment.GetEnvironmentVariable("WRDB_PGHOST"), "127.0.0.1"), "postgres", "postgres", "postgres")
            Server.ExecuteNonQuery("DROP DATABASE IF EXISTS wrdb035none WITH (FORCE)")
            Dim Cancel As Func(Of Form, Boolean) = Function(d)
                                                       d.BeginInvoke(Sub() d.DialogResult = DialogResult.Cancel)
                                                       Return True
                                                   End Function
            modWRDB.Project.IsLoggedIn = True
            Dim Prefs As New frmPrefs
            Try
                AnswerDialogs(Sub() Prefs.Show(), Function(d) False)
                Prefs.txtDatabaseName.Text = "wrdb035none"
                AnswerDialogs(Sub() Prefs.btnTest.PerformClick(), Cancel)
                Assert.Equal(0L, CLng(Server.ExecuteScalar("SELECT COUNT(*) FROM pg_database WHERE datname='wrdb035none'")))
                Prefs.txtDatabaseName.Text = "wrdb035"
                Prefs.txtUserName.Text = "nobody035"
                Assert.DoesNotContain(AnswerDialogs(Sub() Prefs.btnTest.PerformClick(), Function(d) False), Function(m) m.StartsWith("Successfully connected"))
                MainWRDB.RBinaryDir = "C:\R\bin"
                Dim Options As Object = Prefs.pgAppOptions.SelectedObject
                Dim RBinaryDir As ComponentModel.PropertyDescriptor = ComponentModel.TypeDescriptor.GetProperties(Options)("RBinaryDir")
                Dim Editor As Drawing.Design.UITypeEditor = CType(RBinaryDir.GetEditor(GetType(Drawing.Design.UITypeEditor)), Drawing.Design.UITypeEditor)
                AnswerDialogs(Sub() RBinaryDir.SetValue(Options, Editor.EditValue(Nothing, Nothing, RBinaryDir.GetValue(Options))), Cancel)
                Assert.Equal("C:\R\bin", MainWRDB.RBinaryDir)
            Finally
                modWRDB.Project.IsLoggedIn = False
                Prefs.Dispose()
                CloseWindows()
            End Try
        End Sub)
    End Sub

End Class
