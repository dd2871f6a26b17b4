' Copies time-stamped readings from a SCADA export table into a table of the current WRDB project.
' Load and Save keep the source connection settings in an ini section. SCADADB opens and tests the
' source connection, and both BuildMapping and Import use it. BuildMapping reads the source column
' names, turns them into tag names and lets the user check which tags map to WRDB stations and
' parameters, saving the mapping on OK. Import reloads that mapping, reads the rows inside the
' import date window, replaces the matching WRDB records within one transaction, adds missing
' station and PCode rows, and commits.
Imports WRDB.DBProviders
Imports WRDB.IniFile
Imports WRDB.Project
Imports WRDBTasks.modWRDBTasks
Imports System.Windows.Forms
Public Class clsImportSCADA
    Inherits clsImport


    ''' <summary>
    ''' Picks the provider passed to GetDataProvider, and also decides how SCADADB forms the
    ''' database name and how BuildMapping reads column names.
    ''' </summary>
    Public Property DatabaseType As clsDB.enumDBType = clsDB.enumDBType.SQL_Server
    Public Property ServerName As String = ""
    Public Property DatabaseName As String = ""
    Public Property UserName As String = ""
    Public Property Password As String = ""
    Public Property SourceTable As String = ""
    ''' <summary>
    ''' When True, Import drops results equal to zero even though they pass the range check.
    ''' </summary>
    Public Property IgnoreZeros As Boolean = False

    ''' <summary>
    ''' Results outside MinAllowedResult to MaxAllowedResult are skipped, so negative values are
    ''' never imported, nor is the Double.MinValue used in place of a null value.
    ''' </summary>
    Const MinAllowedResult As Double = 0
    Const MaxAllowedResult As Double = Double.MaxValue

    ''' <summary>
    ''' Records the connection name and marks the task as a SCADA connection before any settings are
    ''' loaded.
    ''' </summary>
    Public Sub New(ConnectionName As String)
        MyBase.New()
        Me.ConnectionName = ConnectionName
        Me.ConnectionType = enumConnectionType.SCADA

    End Sub

#Region "Load & Save"
    Public Overrides Sub Load(SectionName As String, Optional ByVal IniFile As clsIniFile = Nothing)
        MyBase.Load(SectionName, IniFile)
        ' The enum is read back as an integer, with the current value (SQL_Server unless changed)
        ' as the default when the key is absent.
        DatabaseType = GetKey(SectionName, enumTaskKey.DatabaseType, CInt(DatabaseType), IniFile)
        ServerName = GetKey(SectionName, enumTaskKey.ServerName, "", IniFile)
        DatabaseName = GetKey(SectionName, enumTaskKey.DatabaseName, "", IniFile)
        UserName = GetKey(SectionName, enumTaskKey.UserName, "", IniFile)
        Password = GetKey(SectionName, enumTaskKey.Password, "", IniFile)
        SourceTable = GetKey(SectionName, enumTaskKey.SourceTable, "", IniFile)
        IgnoreZeros = GetKey(SectionName, enumTaskKey.IgnoreZeros, False, IniFile)

    End Sub
    ''' <summary>
    ''' Writes the same seven keys that Load reads, after the base class keys, so a Save followed by
    ''' Load restores these settings.
    ''' </summary>
    Public Overrides Sub Save(SectionName As String, Optional ByVal IniFile As clsIniFile = Nothing)
        MyBase.Save(SectionName, IniFile)
        SetKey(SectionName, enumTaskKey.DatabaseType, DatabaseType, IniFile)
        SetKey(SectionName, enumTaskKey.ServerName, ServerName, IniFile)
        SetKey(SectionName, enumTaskKey.DatabaseName, DatabaseName, IniFile)
        SetKey(SectionName, enumTaskKey.UserName, UserName, IniFile)
        SetKey(SectionName, enumTaskKey.Password, Password, IniFile)
        SetKey(SectionName, enumTaskKey.SourceTable, SourceTable, IniFile)
        SetKey(SectionName, enumTaskKey.IgnoreZeros, IgnoreZeros, IniFile)

    End Sub
#End Region

    ''' <summary>
    ''' Create a database connection to SCADA database
    ''' </summary>
    ''' <returns>Database object, or throws exception</returns>
    Private Function SCADADB() As clsDB

        Dim DBName As String = DatabaseName
        ' Firebird takes a file name, so a DatabaseName of Plant becomes \Plant.fdb; other
        ' providers use the name unchanged.
        If DatabaseType = clsDB.enumDBType.Firebird Then
            DBName = $"\{DatabaseName}.fdb"
        End If

        Dim DB As clsDB = clsDB.GetDataProvider(Me.DatabaseType, ServerName, DBName, UserName, Password, 60)

        ' Both failures throw instead of returning Nothing, so every caller must catch; the quick
        ' test finds an unreachable server before any query runs.
        If DB Is Nothing Then Throw New DbSqlException("Unable to connect to database: " & DBName)

        If Not DB.TestConnectionQuick(5) Then Throw New DbSqlException("Unable to connect to database: " & DBName)

        Return DB

    End Function

    ''' <summary>
    ''' Builds the tag list from the source table and shows the mapping form; it returns early, with
    ''' an error logged, if the connection fails.
    ''' </summary>
    Public Overrides Sub BuildMapping(MappingFile As String)
        MyBase.BuildMapping(MappingFile)

        If ImportForm IsNot Nothing Then
            ImportForm.lblProgress.Text = "Connecting to SCADA and logging in..."
            Application.DoEvents()
        End If

        '------- Open SCADA database 
        Dim DB As clsDB = Nothing

        Try
            DB = SCADADB()
        Catch ex As Exception
            AppendError("Unable to connect to SCADA; check username/password.")
            SetTrayText("An error occurred; check your settings and log file.")

            Exit Sub
        End Try

        '--- now get the table name and columns 
        If ImportForm IsNot Nothing Then
            ImportForm.lblProgress.Text = "Acquiring SCADA exported column names..."
            Application.DoEvents()
        End If

        Dim SCADAColNames As List(Of String) = Nothing

        ' On SQL Server the column names come from INFORMATION_SCHEMA for the dbo schema only,
        ' with single quotes in the table name doubled so the literal stays well formed; other
        ' providers use GetColumnList.
        If DatabaseType = clsDB.enumDBType.SQL_Server Then
            SCADAColNames = New List(Of String)
            Dim rdr As Common.DbDataReader
            rdr = DB.ExecuteReader($"SELECT COLUMN_NAME FROM INFORMATION_SCHEMA.columns WHERE TABLE_NAME='{SourceTable.Replace("'", "''")}' AND TABLE_SCHEMA='dbo'", CommandBehavior.Default)
            While rdr IsNot Nothing AndAlso rdr.Read
                SCADAColNames.Add(rdr.GetString(0))
            End While
            If rdr IsNot Nothing Then rdr.Close()
        Else
            SCADAColNames = DB.GetColumnList(SourceTable)
        End If

        '-- show mapping forms
        Dim SCADAColList As New List(Of String)

        ' Takes every second column starting at index 1, on the basis that each tag has a value
        ' column and a quality column. For columns TIME, P1-VAL, P1-VAL-Q, P2-VAL, P2-VAL-Q,
        ' indices 1 and 3 give P1-VAL and P2-VAL, which become P1 and P2. "-Q" is removed before
        ' "-VAL", so P1-VAL-Q would also become P1.
        For I As Integer = 1 To SCADAColNames.Count - 1 Step 2
            SCADAColList.Add(SCADAColNames(I).ToUpper.Replace("-Q", "").Replace("-VAL", ""))
        Next

        ' Sorting puts the tree nodes in alphabetical order.
        SCADAColList.Sort()

        If ImportForm IsNot Nothing Then
            ImportForm.lblProgress.Text = "Initializing mapping settings..."
            Application.DoEvents()
        End If

        ' The form appears only when LoadMapping succeeds, because it fills dictMapping, which
        ' decides which nodes start checked.
        If LoadMapping Then
            Dim MapForm As New frmBuildMapping
            MapForm.dictMapping = dictMapping
            MapForm.Project = New clsProject(WRDBProjectName, False)

            With MapForm.TreeView1
                .CheckBoxes = True
                For Each Key In SCADAColList
                    ' A node starts checked only when its tag already has an entry in the mapping.
                    .Nodes.Add(Key).Checked = dictMapping.ContainsKey(Key)
                Next

                .SelectedNode = Nothing
                .CollapseAll()
            End With

            If ImportForm IsNot Nothing Then
                ImportForm.lblProgress.Text = ""
                Application.DoEvents()
            End If
            ' The mapping file is rewritten only on OK; Cancel leaves it as it was. The form is
            ' disposed in both cases.
            If MapForm.ShowDialog() = DialogResult.OK Then
                SaveMapping()
            End If

            MapForm.Dispose()
            MapForm = Nothing

            If ImportForm IsNot Nothing Then
                ImportForm.lblProgress.Text = ""
            End If

        End If
    End Sub

    Public Overrides Sub Import()

        ' Declared outside both Try blocks so that the outer Catch and Finally can roll it back
        ' and dispose of it.
        Dim trans As Common.DbTransaction = Nothing
        Try

            MyBase.Import()

            ' A missing or unloadable mapping file stops the import before any connection is
            ' opened, with ErrorsOccurred set.
            If Not My.Computer.FileSystem.FileExists(MappingFile) Then
                AppendError("Unable to find specified import mapping file {0}.", MappingFile)
                SetTrayText("An error occurred; check your settings and log file.")
                Me.ErrorsOccurred = True
                Exit Sub
            End If

            If Not LoadMapping() Then
                Me.ErrorsOccurred = True
                Exit Sub
            End If

            Dim DB As clsDB
            Dim dt As DataTable
            Dim sSQL As String

            Dim MaxRecID As Integer
            Dim Points As Integer
            Dim PointCount As Integer

            Try
                DB = SCADADB()

                If Not DB.GetTableList.Contains(SourceTable) Then
                    WarningMsg($"Specified SCADA source table ({SourceTable}) was not found.", "", Nothing, False, "WRDB Warning")
                    Me.ErrorsOccurred = True
                    Exit Sub
                End If

                Progress(Nothing, -1, -1, $"Acquiring SCADA data from {SourceTable}...", False)

                dt = Nothing
                ' Only rows whose TIME lies in the import window are read, in time order, so each
                ' tag's records are inserted chronologically.
                sSQL = $"SELECT * FROM {DB.AddBrackets(SourceTable)}
                                      WHERE TIME BETWEEN {DB.SQLDateTime(FirstImportDate)}
                                                     AND {DB.SQLDateTime(LastImportDate)} 
                                      ORDER BY TIME"

                If Not DB.AddTable(dt, sSQL) Then Throw New DbSqlException("Unable to read SCADA table: " & SourceTable)

                ' RecID values are assigned here rather than by the database: they start from the
                ' current maximum (0 for an empty table), so with a maximum of 120 the first new
                ' record gets 121.
                MaxRecID = TestNull(Project.DB.ExecuteScalar("SELECT MAX(RecID) FROM {0}", Project.DB.AddBrackets(WRDBTable)), 0)

                ' Every delete and insert below goes through this transaction, so a cancel or an
                ' error before Commit leaves the project table unchanged.
                trans = Project.DB.BeginTransaction()

                Dim NumImported As Integer = 0

                PointCount = 0
                ' The progress total is mappings times rows, for example 4 tags by 1000 rows gives
                ' 4000. PointCount advances only for rows that have a TIME and only for tags whose
                ' columns exist, so the bar may stop short of the total.
                Points = dictMapping.Count * dt.Rows.Count

                For Each map In dictMapping
                    Dim SCADATagName As String = map.Key
                    Dim WRDBStationID As String = map.Value.StationID
                    Dim WRDBPCode As String = map.Value.PCode
                    Dim Depth As Double = map.Value.Depth
                    Dim LCode As String = map.Value.LCode
                    Dim CCode As String = map.Value.CCode


                    ' Existing records for this station and PCode in the window are deleted first,
                    ' so importing the same window again replaces data instead of duplicating it.
                    ' The delete runs even when the tag's columns are absent from the source.
                    Project.DB.ExecuteNonQuery(trans, $"DELETE FROM {Project.FullTableName(WRDBTable)} 
                                                        WHERE Station_ID={Project.DB.SQLTextString(WRDBStationID)}
                                                        AND PCode={Project.DB.SQLTextString(WRDBPCode)}
                                                        AND Date_Time BETWEEN {Project.DB.SQLDateTime(FirstImportDate)} 
                                                                          AND {Project.DB.SQLDateTime(LastImportDate)}")

                    ' A tag is imported only when both its -VAL and its -VAL-Q columns exist;
                    ' otherwise its rows are skipped.
                    If dt.Columns.Contains(SCADATagName & "-VAL") AndAlso dt.Columns.Contains(SCADATagName & "-VAL-Q") Then

                        For Each row As DataRow In dt.Rows
                            Progress(Nothing, PointCount, Points, $"Importing SCADA tag {SCADATagName} To {WRDBStationID}/{WRDBPCode}...", True)
                            ' A null TIME becomes Date.MinValue, which equals Nothing for Date, so
                            ' such rows are neither imported nor counted.
                            Dim dtSample As Date = TestNull(row("TIME"), Date.MinValue)
                            If dtSample <> Nothing Then

                                ' The quality code is upper-cased and cut to its first character,
                                ' so "1A" becomes "1"; only "1" passes the test below.
                                Dim SCADAQCode As String = TestNull(row(SCADATagName & "-VAL-Q"), "").ToString.ToUpper
                                If SCADAQCode.Length > 1 Then
                                    SCADAQCode = SCADAQCode.Substring(0, 1)
                                End If

                                ' A null value becomes Double.MinValue, which fails the lower
                                ' bound, so it is never inserted.
                                Dim SCADAValue As Double = TestNull(row(SCADATagName & "-VAL"), Double.MinValue)
                                If dtSample <> Nothing AndAlso SCADAQCode = "1" AndAlso SCADAValue >= MinAllowedResult AndAlso SCADAValue <= MaxAllowedResult Then
                                    If IgnoreZeros AndAlso SCADAValue = 0 Then
                                        ' skip this record...
                                    Else
                                        ' RecID advances only for rows actually inserted, so the
                                        ' new IDs stay consecutive.
                                        MaxRecID += 1

                                sSQL = $"INSERT INTO {Project.FullTableName(WRDBTable)} 
                                        (RecID, Station_ID, PCode, Date_Time, QCode, Result, Depth_M, LCode, Create_Update, Owner) 
                                        VALUES (
                                            {Project.DB.SQLNumeric(MaxRecID)}, 
                                            {Project.DB.SQLTextString(WRDBStationID.ToUpper, 25)}, 
                                            {Project.DB.SQLTextString(WRDBPCode.ToUpper, 10)}, 
                                            {DB.SQLDateTime(row("TIME"))}, 
                                            {Project.DB.SQLTextString(SCADAQCode, 3)}, 
                                            {Project.DB.SQLNumeric(SCADAValue)}, 
                                            {Project.DB.SQLNumeric(Depth)}, 
                                            {Project.DB.SQLTextString(LCode.ToUpper, 3)}, 
                                            {DB.SQLDateTime(DateAndTime.Now)}, 
                                            {Project.DB.SQLTextString(clsApplicationSettings.UserName, 3)})"
                                        Project.DB.ExecuteNonQuery(trans, sSQL)
                                        Application.DoEvents()
                                        NumImported += 1
                                        ' Cancellation is checked after each insert; rolling back
                                        ' discards every delete and insert of this run, including
                                        ' those for tags already done.
                                        If ImportProgressForm.IsCancelled Then
                                            AppendLog($"Import cancelled by user while importing {map.Key} to {WRDBTable}.")
                                            Me.ErrorsOccurred = True
                                            trans.Rollback()
                                            Exit Sub
                                        End If
                                    End If
                                End If
                                PointCount += 1
                            End If
                        Next

                    End If

                    ' After each tag, a Stations row with a placeholder name is added if the
                    ' station ID is not yet there; the PCodes insert below does the same for the
                    ' parameter code.
                    sSQL = $"IF NOT EXISTS (SELECT * FROM {Project.FullTableName(clsProject.enumTableTypes.Stations)} Stations WHERE Station_ID={Project.DB.SQLTextString(WRDBStationID, 25)}) 
                            INSERT INTO {Project.FullTableName(clsProject.enumTableTypes.Stations)} (Station_ID, Station_Name, Create_Update) 
                            VALUES (
                                {Project.DB.SQLTextString(WRDBStationID, 25)},
                                {Project.DB.SQLTextString("New SCADA station")},
                                {Project.DB.SQLDateTime(DateAndTime.Now)})"
                    Project.DB.ExecuteNonQuery(trans, sSQL)

                    sSQL = $"IF NOT EXISTS (SELECT * FROM {Project.FullTableName(clsProject.enumTableTypes.PCodes)} WHERE PCode={Project.DB.SQLTextString(WRDBPCode, 10)}) 
                            INSERT INTO {Project.FullTableName(clsProject.enumTableTypes.PCodes)} (PCode, Anal_Name, Create_Update) 
                            VALUES (
                                {Project.DB.SQLTextString(WRDBPCode, 10)},
                                {Project.DB.SQLTextString("New SCADA parameter")},
                                {Project.DB.SQLDateTime(DateAndTime.Now)})"
                    Project.DB.ExecuteNonQuery(trans, sSQL)

                Next

                ' When DeleteBeforeDate is set, records older than it are deleted from the whole
                ' table, for every station, inside the same transaction.
                If DeleteBeforeDate <> Nothing Then
                    Project.DB.ExecuteNonQuery(trans, $"DELETE FROM {Project.FullTableName(WRDBTable)} 
                                                       WHERE Date_Time<{Project.DB.SQLDateTime(DeleteBeforeDate)}")

                End If

                ' The tracking record is updated only after a successful commit, using the table's
                ' new total record count.
                trans.Commit()
                Project.UpdateTrackingRecord(Me.WRDBTable, Project.GetRecordCount(Me.WRDBTable, "", ""), True, Integer.MinValue)

                AppendLog($"Imported {NumImported} new records to {WRDBProjectName}/{WRDBTable}.")

            Catch ex As Exception
                ' Errors raised after the transaction begins land here, so it is never committed;
                ' the outer Finally disposes of it.
                AppendError($"Error occurred while trying to import: {ex.ToString}; StackTrace: {ex.StackTrace}")
                Me.ErrorsOccurred = True
            Finally
                ' Detaches the Progress handler from Project whether the import succeeded or
                ' failed.
                If Project IsNot Nothing Then RemoveHandler Project.Progress, AddressOf Progress
            End Try


        Catch ex As Exception
            Me.ErrorsOccurred = True
            ' Reached by errors outside the inner Try, such as those from the base Import; any
            ' open transaction is rolled back.
            If trans IsNot Nothing Then trans.Rollback()
            AppendError($"Error occurred while trying to import: {ex.ToString}; StackTrace: {ex.StackTrace}")
        Finally
            If trans IsNot Nothing Then
                trans.Dispose()
                trans = Nothing
            End If
        End Try

    End Sub


End Class
