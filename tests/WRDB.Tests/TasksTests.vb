Imports System.IO
Imports ICSharpCode.SharpZipLib.Zip
Imports WRDB.DBProviders
Imports WRDB.IniFile
Imports WRDB.Project
Imports WRDBTasks
Imports Xunit

''' <summary>
''' The scheduled tasks (038) on a project in the PostgreSQL database wrdb038, made afresh on the
''' first run and listed in a workspace of its own; imports run with the progress window hidden.
''' </summary>
Public Class TasksTests

    Private Const ProjectName As String = "Tasks038"
    Private Shared ReadOnly Dir As String = Path.Combine(Path.GetTempPath, "wrdb038")
    ''' <summary>
    ''' Lazy runs CreateProject once, on the first read of Value, so the database and folder are
    ''' rebuilt only once however many tests call OpenProject. Lazy's default mode makes concurrent
    ''' first readers wait for that one run.
    ''' </summary>
    Private Shared ReadOnly Created As New Lazy(Of Boolean)(AddressOf CreateProject)

    Private Shared Function CreateProject() As Boolean
        ' Deleting the folder with its contents first means no log, mapping or config file from an
        ' earlier run is left behind.
        If Directory.Exists(Dir) Then Directory.Delete(Dir, True)
        Directory.CreateDirectory(Dir)
        ' The settings path is set before the project is made and recorded, so SetProjectInfo
        ' writes the project's listing under Dir.
        clsApplicationSettings.SetTempAppDataPath(Dir)
        Dim Host As String = If(Environment.GetEnvironmentVariable("WRDB_PGHOST"), "127.0.0.1")
        ' The drop is run while connected to the postgres maintenance database, not to wrdb038
        ' itself; IF EXISTS lets the first run pass when there is nothing to drop.
        clsDB.GetDataProvider(clsDB.enumDBType.PostgreSQL, Host, "postgres", "postgres", "postgres").ExecuteNonQuery("DROP DATABASE IF EXISTS wrdb038")
        Dim db As clsDB = clsDB.GetDataProvider(clsDB.enumDBType.PostgreSQL, Host, "wrdb038", "postgres", "postgres")
        db.CreateDatabase("wrdb038")
        Dim p As New clsProject(ProjectName, True)
        p.CreateTempProject(db)
        ' This creates every table type from Master to Settings in enum order, and the test fails
        ' at the first table that is not created.
        For t As clsProject.enumTableTypes = clsProject.enumTableTypes.Master To clsProject.enumTableTypes.Settings
            Assert.True(p.CreateTable(t))
        Next
        ' S1 and TEMP are the station and PCode that the file import's header names, and S1 is
        ' what the archive test looks for in stations.txt.
        db.ExecuteNonQuery("INSERT INTO Stations (Station_ID) VALUES ('S1')")
        db.ExecuteNonQuery("INSERT INTO PCodes (PCode) VALUES ('TEMP')")
        clsConnections.SetProjectInfo(p)
        ' The log path lives in Dir, where the missing-folder test reads the import's error
        ' message.
        modWRDBTasks.LogFile = Path.Combine(Dir, "WRDBTasks.log")
        Return True
    End Function

    Private Shared Function OpenProject() As clsProject
        Assert.True(Created.Value)
        ' The settings path and the project list are reset on every open, so the project is found
        ' again from the listing under Dir whatever an earlier test left.
        clsApplicationSettings.SetTempAppDataPath(Dir)
        clsConnections.ResetProjectList()
        Return New clsProject(ProjectName, False)
    End Function

    <Fact>
    Public Sub MappingAndConnectionRoundTripThroughConfigFile()
        Dim imp As New clsImportHydrolynx("Logger") With {.WRDBProjectName = ProjectName, .WRDBTable = "Logger", .ImportFolder = Dir,
            .MappingFile = Path.Combine(Dir, "Logger.txt"), .ImportTimes = "08:00, 14:00", .Resample = True, .ResampleInterval = 30, .Activated = True}
        ' A NaN depth is saved and must come back as NaN (checked below), not as zero or an empty
        ' value.
        imp.dictMapping.Add("STA 1.DO", New clsMapping With {.StationID = "STA_1", .PCode = "DO", .Depth = Double.NaN, .LCode = "", .CCode = "", .QCode = ""})
        imp.dictMapping.Add("STA 1.TEMP", New clsMapping With {.StationID = "STA_1", .PCode = "TEMP", .Depth = 1.5, .LCode = "L", .CCode = "C", .QCode = "Q"})
        imp.SaveMapping()
        Dim ConfigFile As String = Path.Combine(Dir, "tasks.impconfig")
        Dim ini As New clsIniFile(ConfigFile, True)
        imp.Save("Connection_0", ini)
        ini.Save("")

        ' A fresh clsIniFile on the same file makes every value below come from what was written
        ' to disk, not from memory.
        ini = New clsIniFile(ConfigFile, True)
        Dim imp2 As clsImportHydrolynx = clsImport.GetImport("Connection_0", ini)
        imp2.Load("Connection_0", ini)
        ' The Boolean and Integer properties are compared as strings through implicit conversion:
        ' True becomes "True" and 30 becomes "30".
        Assert.Equal(New String() {"Logger", ProjectName, "Logger", Dir, imp.MappingFile, "08:00, 14:00", "True", "30", "True"},
                     New String() {imp2.ConnectionName, imp2.WRDBProjectName, imp2.WRDBTable, imp2.ImportFolder, imp2.MappingFile, imp2.ImportTimes, imp2.Resample, imp2.ResampleInterval, imp2.Activated})
        ' A section that was never saved gives Nothing rather than an import object.
        Assert.Null(clsImport.GetImport("Connection_1", ini))
        Assert.True(imp2.LoadMapping())
        Assert.Equal({"STA 1.DO", "STA 1.TEMP"}, imp2.dictMapping.Keys)
        Assert.True(Double.IsNaN(imp2.dictMapping("STA 1.DO").Depth))
        With imp2.dictMapping("STA 1.TEMP")
            Assert.Equal(New String() {"STA_1", "TEMP", "1.5", "L", "C", "Q"}, New String() {.StationID, .PCode, .Depth.ToString, .LCode, .CCode, .QCode})
        End With
    End Sub

    <Fact>
    Public Sub FileImportAddsRecordsReplacesOverlapAndLogsMissingFolder()
        Dim p As clsProject = OpenProject()
        Assert.True(p.CreateTable(clsProject.enumTableTypes.Working, "Imported"))
        Dim Folder As String = Path.Combine(Dir, "files")
        Directory.CreateDirectory(Folder)
        ' The file holds a header row and two data rows, with values 10 and 11.
        File.WriteAllText(Path.Combine(Folder, "logger.txt"), "When" & vbTab & "Value" & vbLf & "2020-09-01 08:00" & vbTab & "10" & vbLf & "2020-09-01 09:00" & vbTab & "11" & vbLf)
        Dim Header As String = Path.Combine(Dir, "logger.hdr")
        ' The header file gives every row station S1 and reads column 1 as the date and time and
        ' column 2 as TEMP results.
        File.WriteAllLines(Header, {"[General]", "StationID=S1", "NumCols=2", "[Columns]", "1=Date_Time", "2=TEMP"})
        Dim imp As New clsImportFile("Files") With {.WRDBProjectName = ProjectName, .WRDBTable = "Imported", .ImportFolder = Folder, .MappingFile = Header, .HideProgress = True}
        modWRDBTasks.ImportProgressForm = New frmProgress
        modWRDBTasks.Tray = New NotifyIcon

        imp.Import()
        Assert.False(imp.ErrorsOccurred)
        Assert.Equal(2, p.GetRecordCount("Imported"))
        ' The same period imported again replaces the records instead of adding to them.
        imp.Import()
        Assert.Equal(2, p.GetRecordCount("Imported"))
        ' 10 + 11 = 21: the repeated import left one copy of each value. Doubled records would sum
        ' to 42.
        Assert.Equal(21.0, CDbl(p.DB.ExecuteScalar("SELECT SUM(Result) FROM Imported WHERE Station_ID='S1' AND PCode='TEMP'")))
        ' A file that adds no rows replaces nothing.
        File.WriteAllText(Path.Combine(Folder, "logger.txt"), "When" & vbTab & "Value" & vbLf)
        imp.Import()
        Assert.Equal(2, p.GetRecordCount("Imported"))

        ' The import now points at a folder that does not exist. ErrorsOccurred was False after
        ' the earlier runs, so True here comes from this run alone.
        imp.ImportFolder = Path.Combine(Dir, "missing")
        imp.Import()
        Assert.True(imp.ErrorsOccurred)
        Assert.Contains("Unable to find specified import folder " & imp.ImportFolder, File.ReadAllText(modWRDBTasks.LogFile))
    End Sub

    <Fact>
    Public Sub ArchiveHoldsEveryTable()
        Dim p As clsProject = OpenProject()
        Dim ZipName As String = clsAppContext.ArchiveProject(p, Dir)
        Assert.StartsWith(ProjectName & " Backup-", Path.GetFileName(ZipName))
        Using zip As New ZipFile(ZipName)
            ' Entry names are lower-cased so each table name from GetTableListAll matches whatever
            ' case the archive used.
            Dim Names As List(Of String) = zip.Cast(Of ZipEntry).Select(Function(e) e.Name.ToLower).ToList
            For Each t As String In p.GetTableListAll
                Assert.Contains(t.ToLower & ".txt", Names)
            Next
            ' The entry is found case-insensitively first, and GetEntry is then given its exact
            ' name.
            Using sr As New StreamReader(zip.GetInputStream(zip.GetEntry(zip.Cast(Of ZipEntry).First(Function(e) e.Name.ToLower = "stations.txt").Name)))
                Assert.Contains("S1", sr.ReadToEnd)
            End Using
        End Using
    End Sub

    <Fact>
    Public Sub PostgreSQLProjectRunsTheImportsTSqlUpserts()
        ' The form the Aquarius and SCADA imports use to add or update support records.
        Dim p As clsProject = OpenProject()
        ' This is T-SQL IF/ELSE syntax run against PostgreSQL. Its string literals hold
        ' parentheses and the word ELSE, so the statement must be taken apart without splitting
        ' inside quotes.
        Dim Sql As String = "IF EXISTS (SELECT * FROM Stations WHERE Station_ID='LOC(1)') UPDATE Stations SET Station_Name='Updated' WHERE Station_ID='LOC(1)' " &
                            "ELSE INSERT INTO Stations (Station_ID, Station_Name) VALUES ('LOC(1)', 'New ELSE name')"
        ' On the first pass LOC(1) is absent, so the INSERT branch runs. On the second it exists,
        ' so the UPDATE branch changes its name.
        For Each Expected As String In {"New ELSE name", "Updated"}
            Dim trans As Common.DbTransaction = p.DB.BeginTransaction
            p.DB.ExecuteNonQuery(trans, Sql)
            p.DB.EndTransaction(trans)
            Assert.Equal(Expected, p.DB.ExecuteScalar("SELECT Station_Name FROM Stations WHERE Station_ID='LOC(1)'"))
        Next
    End Sub

    <Fact>
    Public Sub NextRunIsFirstScheduledTimeAfterLastRun()
        Assert.Equal(#1/1/2024 2:00:00 PM#, clsImport.NextRunTime(#1/1/2024 9:00:00 AM#, "08:00, 14:00"))
        ' From exactly 14:00 the next run is 08:00 the next day: a time equal to the last run is
        ' not counted, list order does not matter, and a semicolon also separates times.
        Assert.Equal(#1/2/2024 8:00:00 AM#, clsImport.NextRunTime(#1/1/2024 2:00:00 PM#, "14:00;08:00"))
        ' With no times listed, the next run is Date.MaxValue.
        Assert.Equal(Date.MaxValue, clsImport.NextRunTime(#1/1/2024#, ""))

        ' Every 90 minutes from midnight.
        Dim imp As New clsImportFile("Interval") With {.ImportTimeOption = clsImport.enumImportTimeOption.Interval, .ImportInterval = 90}
        imp.ResetLastImportDates("90")
        Assert.StartsWith("00:00, 01:30, 03:00", imp.ImportTimes)
        Dim NextRun As Date = imp.NextImportTime
        ' The next run falls within 90 minutes after the last one and on a multiple of 90 minutes
        ' from midnight; for example 04:30 is 270 minutes, and 270 Mod 90 = 0.
        Assert.InRange(NextRun, imp.LastImportRun, imp.LastImportRun.AddMinutes(90))
        Assert.Equal(0, CInt(NextRun.TimeOfDay.TotalMinutes) Mod 90)
    End Sub

End Class
