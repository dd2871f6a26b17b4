' Runs the startup and on-demand checks for a WRDB project. It offers sample GIS shapefiles,
' prompts for registration, tests the database connection, and checks that Support and data tables
' exist and match the project's table templates. Missing or outdated tables are created or
' upgraded only after the user confirms. Most checks call WriteProgress before long steps and
' ProgressComplete afterwards, and several call ProgressComplete in a Finally block. A
' BackgroundWorker runs a SQL non-query and reports its outcome through QuerySuccessful and
' LastError. CheckSupportTableStructures caches a successful pass in the project's
' SupportTableStructuresChecked flag, so later calls skip the per-table work.
#Region " Imports "

Imports System.IO
Imports WRDB.Generic
Imports WRDB.Project
Imports ICSharpCode.SharpZipLib.Zip
Imports WRDB.DBProviders.clsDB
Imports WRDB.Utility.modFile

#End Region

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region " Private Variables "

#End Region

#Region " Public Subs & Functions "

    ''' <summary>
    ''' Prompts only when the GIS folder is absent or has no top-level .shp files and IsFirstRun is
    ''' still true. Yes installs the files, Cancel clears IsFirstRun so the prompt stops, and No
    ''' changes nothing, so the prompt returns on a later call.
    ''' </summary>
    Friend Sub CheckGisData()
        Dim DataDir As String = modWRDB.Project.GisDirectory
        ' With no GIS directory in the project, the default is My Documents\WRDB\GIS Files, which
        ' is the same folder the extracted archive is registered under below.
        If String.IsNullOrEmpty(DataDir) Then DataDir = IO.Path.Combine(My.Computer.FileSystem.SpecialDirectories.MyDocuments, "WRDB", "GIS Files")
        ' Only the top level is searched, so shapefiles in subfolders do not count. The IsFirstRun
        ' default of True means a missing setting still allows the prompt.
        If (Not My.Computer.FileSystem.DirectoryExists(DataDir) OrElse My.Computer.FileSystem.GetFiles(DataDir, FileIO.SearchOption.SearchTopLevelOnly, "*.shp").Count <= 0) AndAlso CBool(clsApplicationSettings.GetKey(enumKey.IsFirstRun, True)) Then
            Select Case MessageBox.Show("No GIS files were found in <My Documents>\WRDB\GIS Files. These are useful to provide a reference for display of your WRDB data. " & _
                            "Do you want to acquire sample GIS files and install them?" & _
                            StringFormat("\n\n" & _
                            "\t\b Click 'Yes' to download GIS files from the Update Repository location defined under Project Preferences or select the archive you previously downloaded from the WRDB web site" & _
                            "\n\n" & _
                            "\t\b Click 'No' to skip acquisition of GIS files for the time being" & _
                            "\n\n" & _
                            "\t\b Click 'Cancel' to suppress this message in the future"), "GIS Files", MessageBoxButtons.YesNoCancel)
                Case Windows.Forms.DialogResult.Yes
                    Const UpdateFile As String = "GIS Files.zip"
                    Dim UpdatePackage As String = ""
                    ' A successful download puts the archive in clsProject.TempPath, and the
                    ' package path points there. If it fails, the user may browse for a copy they
                    ' saved earlier.
                    If MainWRDB.Updates.DownloadFile(MainWRDB.UpdateLocation, clsProject.TempPath, UpdateFile) Then
                        UpdatePackage = clsProject.TempPath & "\" & UpdateFile
                    ElseIf WarningMsgFmt("Unable to download sample files from Update Repository location defined in Project Preferences ({0}). Do you want to browse to select the '{1}' file you manually downloaded from the WRDB web site?", MainWRDB.UpdateLocation, UpdateFile) = DialogResult.OK Then
                        With New OpenFileDialog
                            .InitialDirectory = My.Computer.FileSystem.SpecialDirectories.MyDocuments
                            .FileName = UpdateFile
                            .Multiselect = False
                            .CheckFileExists = True
                            .CheckPathExists = True
                            .DefaultExt = ".zip"
                            .Title = "Select GIS Files Archive"
                            If .ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                                ' The selected path is used only if the file exists. Otherwise
                                ' UpdatePackage stays empty and the method exits at the next
                                ' check.
                                If My.Computer.FileSystem.FileExists(.FileName) Then UpdatePackage = .FileName
                            End If
                        End With
                    End If
                    ' An empty package path means the download failed and the browse was declined
                    ' or cancelled. The method leaves without touching the project's GisDirectory.
                    If UpdatePackage = "" Then Exit Sub
                    With New FastZip
                        WriteProgress("Extracting from archive file " & UpdatePackage, ProgressBarStyle.Marquee)
                        ' The empty filter extracts every entry into My Documents\WRDB. The
                        ' GisDirectory set next is the 'GIS Files' subfolder of that target.
                        .ExtractZip(UpdatePackage, IO.Path.Combine(My.Computer.FileSystem.SpecialDirectories.MyDocuments, "WRDB"), "")
                    End With
                    ' The folder is recorded after extraction, so later calls find the shapefiles
                    ' and do not prompt again.
                    modWRDB.Project.GisDirectory = IO.Path.Combine(My.Computer.FileSystem.SpecialDirectories.MyDocuments, "WRDB", "GIS Files")
                    ProgressComplete()
                    MessageBox.Show("All sample GIS files have been installed. You can now add the shape files as individual layers or open the preconfigured file 'National.gis'", "GIS Files", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Case Windows.Forms.DialogResult.Cancel
                    ' Storing IsFirstRun as the string "False" makes the condition above fail on
                    ' every later call, which suppresses the prompt.
                    clsApplicationSettings.SetKey(enumKey.IsFirstRun, CStr(False))
            End Select
        End If
    End Sub

    ''' <summary>
    ''' A missing RegSoftware setting defaults to "False", so unregistered installs close the splash
    ''' screen and then open the registration help.
    ''' </summary>
    Friend Sub CheckRegistered()
        If CBool(clsApplicationSettings.GetKey(enumKey.RegSoftware, CStr(False))) = False Then
            MainWRDB.CloseSplashScreen()
            HelpRegister()
        End If
    End Sub

    '--Check to see if we have a valid database connection still (file moved, renamed, deleted, unavailable, etc.
    Friend Function TestConnection() As Boolean
        ' With no project loaded there is no connection to test, so the check counts as passed.
        If Project Is Nothing Then Return True
        If Project.DB.TestConnection Then
            Return True
        Else
            Dim ExecAssembly As System.Reflection.Assembly = System.Reflection.Assembly.GetExecutingAssembly()
            ' The literal \n markers are not escapes in VB strings, so they are swapped for
            ' vbNewLine after formatting. The text reports the assembly's file location, version
            ' and last write time.
            WarningMsg(String.Format("Unable to connect to database; the database file or directory has been moved, deleted or renamed, or the database server is unavailable or misconfigured.\n\nInformation about the executing assembly:\n\nFull Name: {0}\nVersion: {1}\nLast Updated: {2:g}", ExecAssembly.Location, ExecAssembly.GetName.Version, IO.File.GetLastWriteTime(ExecAssembly.Location)).Replace("\n", vbNewLine), "", Nothing, False, "WRDB Warning")
            Return False
        End If
    End Function

    ''' <summary>
    ''' Check to see if all Support tables exist in database
    ''' </summary>
    ''' <returns>True if all required tables exist, false if data file is not selected or tables do not exist, or an exception has occured</returns>
    Public Function CheckSupportTablesExist() As Boolean

        ' Collects the names of missing tables for the prompt and result messages. It is filled
        ' only by the per-table loop below.
        Dim SupportTables As List(Of String)

        Try
            WriteProgress("Checking Support tables...")
            Dim MissingTable As Boolean = False
            SupportTables = New List(Of String)
            With Project
                ' For non-Paradox providers, one TableViewExists call over the whole
                ' Stations..Settings range is tried first. The per-table loop runs only when this
                ' bulk check fails, and Paradox always goes straight to the per-table loop.
                If Not .DB.DatabaseType = enumDBType.Paradox Then
                    ' One slot per support table, indexed by offset from Stations, so the Stations
                    ' table lands in slot 0 and Settings in the last slot.
                    Dim TempTableList(clsProject.enumTableTypes.Settings - clsProject.enumTableTypes.Stations) As String
                    ' The index is the enum value minus Stations. If Stations were 3, Stations
                    ' goes to slot 0 and the next table type to slot 1.
                    For i As clsProject.enumTableTypes = clsProject.enumTableTypes.Stations To clsProject.enumTableTypes.Settings
                        TempTableList(i - clsProject.enumTableTypes.Stations) = .TableName(i)
                    Next
                    ' A False result sets MissingTable, which forces the per-table pass below to
                    ' find out which tables are absent.
                    If Not .DB.TableViewExists(TempTableList) Then
                        MissingTable = True
                    End If
                End If
                '--If no shared tables exist (either none do or the choice was made not to use any of them) then init the shared table one by one.
                If (.DB.DatabaseType = enumDBType.Paradox) Or MissingTable Then
                    ' Each missing table type is recorded by name so the warning can list exactly
                    ' which tables will be created.
                    For TableType As clsProject.enumTableTypes = clsProject.enumTableTypes.Stations To clsProject.enumTableTypes.Settings
                        If Not .DB.TableViewExists(.TableName(TableType)) Then
                            MissingTable = True
                            SupportTables.Add(.TableName(TableType))
                        End If
                    Next
                End If

                If MissingTable Then
                    ' Templates are built before the prompt and before any CreateTable or
                    ' CreateAllSupportTables call further down.
                    .CreateTableTemplates()
                    ProgressComplete()
                    ' Only OK proceeds to creation. Any other answer returns False at the final
                    ' Else without creating anything.
                    If WarningMsgFmt("The following Support tables were Not found in the database:     \n\n{0}\n\nDo you want WRDB to create these empty Support tables?\n\nIf you later want to borrow Support information from another project Or import data from another source, you can select an option from the File | File Management menu.", ArrayToCSV(SupportTables).Replace(",", ", ")) = Windows.Forms.DialogResult.OK Then
                        '--We don't ever want programmed alterations of tables to occur in other than supervisor or admin mode
                        If Not SupervisorEnabled() Then
                            ' This return happens before the form is disabled, and the Finally
                            ' block still clears progress.
                            Return False
                        End If
                        '--Since the table needs to be created, we can surmise that the assigned project admin or database owner is different from the current user
                        Me.Enabled = False
                        '--But wait, the user may be following a workflow, using a checked-out project copy, etc.
                        If Not .TableExists(clsProject.enumTableTypes.Journal) Then
                            ' Journal rows are rebuilt only when the Journal table is missing and
                            ' a Tracking table exists to rebuild from.
                            If .TableExists(clsProject.enumTableTypes.Tracking) Then
                                ' The Journal table is created on its own, ahead of the other
                                ' tables, so that it can be filled before CreateAllSupportTables
                                ' runs. If creation fails, the method stops and the message adds a
                                ' note when HasTablePermissions is false.
                                If Not .CreateTable(clsProject.enumTableTypes.Journal) Then
                                    WarningMsgFmt("The following Support tables needed to be created\n\n{0}\n\nHowever WRDB was unable to create one Or more required Support tables. {1}Please correct this problem before continuing.", "Journal", IIf(.HasTablePermissions, "", "You do Not have adequate database permissions to create New tables. "))
                                    Return False
                                Else
                                    '--If we created the Journal table, then do our best to reconstruct from the Tracking table
                                    '--This is a hack, a shortcut, not a full attempt to verify all of the logic and avoid duplicates
                                    Dim TrackingTable As DataTable = Nothing
                                    ' Loads only tracking rows that have both a Temp_DB_Name and a
                                    ' Master_DB_Name, using "Tracking" as the table alias.
                                    .DB.AddTable(TrackingTable, String.Format("SELECT * FROM {0} Tracking WHERE Temp_DB_Name Is Not NULL And Master_DB_Name Is Not NULL", Project.FullTableName(clsProject.enumTableTypes.Tracking)))
                                    With TrackingTable
                                        For Each dRow As DataRow In .Rows
                                            ' Builds a shared description from Description,
                                            ' Source, QCode and Q_Info, with nulls turned into
                                            ' empty strings. The text is cut to 255 characters.
                                            Dim JournalInit As String = Strings.Left(String.Format("Created from Tracking table...Description {0}; Source: {1}; QCode: {2}; QInfo: {3}", TestNull(dRow("Description"), ""), TestNull(dRow("Source"), ""), TestNull(dRow("QCode"), ""), TestNull(dRow("Q_Info"), "")), 255)
                                            ' Each stage column is checked both for existence and
                                            ' for non-null initials. One tracking row can
                                            ' therefore yield up to four journal entries.
                                            If .Columns.Contains("Create_Init") Then
                                                If Not IsDBNull(dRow("Create_Init")) Then
                                                    ' The initials are cut to their first three
                                                    ' characters, and a null Create_Date is passed as
                                                    ' Nothing. The entry's source is the row's Source
                                                    ' column.
                                                    frmJournal.AddJournalEntry(dRow("Temp_DB_Name"), frmJournal.enumJournalEntry.CreateTbl, 0, JournalInit, TestNull(dRow("Source"), ""), Strings.Left(TestNull(dRow("Create_Init"), ""), 3), TestNull(dRow("Create_Date"), Nothing), True)
                                                End If
                                            End If
                                            If .Columns.Contains("Validate_Init") Then
                                                If Not IsDBNull(dRow("Validate_Init")) Then
                                                    frmJournal.AddJournalEntry(dRow("Temp_DB_Name"), frmJournal.enumJournalEntry.Validate, 0, JournalInit, TestNull(dRow("Source"), ""), Strings.Left(TestNull(dRow("Validate_Init"), ""), 3), TestNull(dRow("Validate_Date"), Nothing), True)
                                                End If
                                            End If
                                            If .Columns.Contains("Transfer_Init") Then
                                                If Not IsDBNull(dRow("Transfer_Init")) Then
                                                    frmJournal.AddJournalEntry(dRow("Temp_DB_Name"), frmJournal.enumJournalEntry.Transfer, 0, JournalInit, TestNull(dRow("Source"), ""), Strings.Left(TestNull(dRow("Transfer_Init"), ""), 3), TestNull(dRow("Transfer_Date"), Nothing), True)
                                                End If
                                            End If
                                            ' The Create_Init columns are tested a second time to
                                            ' write an Import entry whose source is Master_DB_Name
                                            ' instead of Source. A row with creator initials gets
                                            ' both a CreateTbl and an Import entry.
                                            If .Columns.Contains("Create_Init") Then
                                                If Not IsDBNull(dRow("Create_Init")) Then
                                                    frmJournal.AddJournalEntry(dRow("Temp_DB_Name"), frmJournal.enumJournalEntry.Import, 0, JournalInit, TestNull(dRow("Master_DB_Name"), ""), Strings.Left(TestNull(dRow("Create_Init"), ""), 3), TestNull(dRow("Create_Date"), Nothing), True)
                                                End If
                                            End If
                                        Next
                                        ' Disposes the tracking DataTable once every row has been
                                        ' turned into journal entries.
                                        .Dispose()
                                    End With
                                End If
                            End If
                        End If
                        ' Creates the remaining Support tables. The Journal table may already
                        ' exist from the step above.
                        If Not .CreateAllSupportTables() Then
                            WarningMsgFmt("The following Support tables needed to be created\n\n{0}\n\nHowever WRDB was unable to create one Or more required Support tables. {1}Please correct this problem before continuing.", ArrayToCSV(SupportTables).Replace(",", ", "), IIf(.HasTablePermissions, "", "You do Not have adequate database permissions to create New tables. "))
                            Return False
                        Else
                            ' The success summary is shown only outside expert mode; either way
                            ' the result is True.
                            If Not MainWRDB.ExpertMode Then frmInfoMsg.ShowInfoMsg("Create Support Tables", "The following Support tables were successfully created\n\n{0}", ArrayToCSV(SupportTables).Replace(",", ", "))
                            Return True
                        End If
                    Else
                        Return False
                    End If
                Else
                    Return True
                End If
            End With
        Catch excpSQL As WRDB.DBProviders.DbSqlException
            ' After either catch block the function ends without a Return and so yields False.
            WarningMsg(excpSQL.Message, , , , "WRDB Warning")
        Catch excp As Exception
            ErrorMsg(, excp)
        Finally
            ' The Finally block re-enables the form on every exit, including the returns that
            ' follow Me.Enabled = False.
            Me.Enabled = True
            ProgressComplete()
        End Try
    End Function

    ''' <summary>
    ''' Checks that the structure of the specified table is the same (or at least a superset of) the current template
    ''' </summary>
    ''' <param name="TableName">Name of the table being tested</param>
    ''' <param name="SelectedProject">The <see cref="clsProject">project</see> to be tested</param>
    ''' <returns>True if the current template is the same (or less than) the structure of the specified table</returns>
    Public Function CheckDataTableStructure(ByVal TableName As String, Optional ByVal SelectedProject As clsProject = Nothing) As Boolean

        Try
            ' Falls back to the globally loaded project when no project is passed in.
            If SelectedProject Is Nothing Then SelectedProject = modWRDB.Project
            With SelectedProject
                ' An unindexed Paradox table is treated as legacy and read-only and must be
                ' upgraded before use. This branch has no supervisor or permission check and no
                ' tracking or owner update.
                If .DB.DatabaseType = enumDBType.Paradox AndAlso Not .DB.IsTableIndexed(TableName) Then
                    If MessageBox.Show(StringFormat("You are trying to modify data in a legacy Or read-only WRDB data table ({0}) which Is Not allowed. Do you want to upgrade this to a fully editable WRDB data table And then perform the operation?\n\n" & _
                                    "\t\b Click 'OK' to upgrade the table to make it fully functional in this version of WRDB\n" & _
                                    "\t\b Click 'Cancel' to leave the table as read-only.", TableName), _
                                    "Warning", MessageBoxButtons.OKCancel, MessageBoxIcon.Question) = Windows.Forms.DialogResult.OK Then
                        ' Returns the outcome of the brute-force upgrade directly. The template
                        ' comparison below is skipped on this path.
                        Return .DB.UpgradeTableBruteForce(TableName, .GetTableTemplate(TableName))
                    Else
                        Return False
                    End If
                End If
                If .DB.CheckTableStructure(TableName, .GetTableTemplate(TableName)) Then
                    Return True
                Else
                    If WarningMsgFmt("The structure of table {0} is not consistent with your current version of WRDB. Do you want to upgrade the table?\n\n" & _
                                    "\t\b Click 'OK' to upgrade the table structure in place; your original data will not be altered.\n" & _
                                    "\t\b Click 'Cancel' to bypass upgrade; you may not alter the table and may encounter errors when viewing it.\n\n" & _
                                    "Note: make sure you are using the latest version of WRDB before changing the structure of shared tables.", TableName) = DialogResult.OK Then
                        ' If supervisor mode is not enabled or the user lacks table permissions,
                        ' the method returns False without upgrading.
                        If Not SupervisorEnabled() Then Return False
                        If Not HasTablePermissions(SelectedProject) Then Return False
                        WriteProgress("Upgrading table structure; please stand by...")
                        ' After a successful upgrade, the tracking record and owner field are
                        ' refreshed for the table.
                        If .DB.UpgradeTableBruteForce(TableName, .GetTableTemplate(TableName)) Then
                            .UpdateTrackingRecord(TableName)
                            .UpdateOwnerField(TableName)
                            ProgressComplete()
                            Return True
                        Else
                            ' A failed upgrade only clears progress. Control then falls out of the
                            ' With and Try blocks with no Return, so the result is False.
                            ProgressComplete()
                        End If
                    Else
                        Return False
                    End If
                End If
            End With
        Catch excpSQL As WRDB.DBProviders.DbSqlException
            ' SQL exceptions become a warning and other exceptions an error dialog; in both cases
            ' the result is False.
            WarningMsg(excpSQL.Message, , , , "WRDB Warning")
        Catch excp As Exception
            ErrorMsg(, excp)
        End Try

    End Function

    ''' <summary>
    ''' Checks that the structures of the Support tables (or a superset thereof) are the same as the current template
    ''' </summary>
    ''' <returns>True if current the tables are the same or alterable</returns>
    Public Function CheckSupportTableStructures() As Boolean

        Try
            With Project
                ' A project that has already passed this check returns at once. The Finally block
                ' still clears progress.
                If .SupportTableStructuresChecked Then Return True
                For TableType As clsProject.enumTableTypes = clsProject.enumTableTypes.Stations To clsProject.enumTableTypes.Settings
                    ' Progress is the table type's offset from Stations against a fixed maximum of
                    ' 16.
                    WriteProgress(CLng(TableType - clsProject.enumTableTypes.Stations), 16, "Checking Support table structures...", ProgressBarStyle.Blocks, False)
                    ' Stops at the first table that fails or whose upgrade is declined. The cached
                    ' flag stays unset, so the next call rechecks every table.
                    If Not CheckTableStructure(.TableName(TableType)) Then Return False
                Next
                ' The flag is set only after every table from Stations to Settings has passed or
                ' been upgraded.
                .SupportTableStructuresChecked = True
                Return True
            End With

        Catch excpSQL As WRDB.DBProviders.DbSqlException
            WarningMsg(excpSQL.Message, , , , "WRDB Warning")
        Catch excp As Exception
            ErrorMsg(, excp)
        Finally
            ' Progress is cleared on every path, including the cached early return and exceptions.
            ProgressComplete()
        End Try

    End Function

    ''' <summary>
    ''' Compares one table of the current project with its template and offers an in-place upgrade.
    ''' Unlike CheckDataTableStructure, it has no Paradox legacy branch, no supervisor check and no
    ''' tracking or owner update, and it calls UpgradeTable rather than UpgradeTableBruteForce.
    ''' </summary>
    Public Function CheckTableStructure(ByVal TableName As String) As Boolean

        Try
            With Project
                If .DB.CheckTableStructure(TableName, .GetTableTemplate(TableName)) Then
                    Return True
                Else
                    If WarningMsgFmt("The structure of table {0} is not consistent with the current version of WRDB. Do you want to upgrade the table?\n\n(The original data in the table will not be affected.)", TableName) = Windows.Forms.DialogResult.OK Then
                        ' Without table permissions the method returns False before any progress
                        ' is shown.
                        If Not HasTablePermissions(Project) Then Return False
                        WriteProgress("Upgrading/creating table structure; please stand by...")
                        ' Project here is the same object as the With target, so the template and
                        ' the upgrade both apply to the current project.
                        If Project.DB.UpgradeTable(TableName, .GetTableTemplate(TableName)) Then
                            ProgressComplete()
                            Return True
                        Else
                            ProgressComplete()
                            Return False
                        End If
                    Else
                        Return False
                    End If
                End If
            End With

        Catch excpSQL As WRDB.DBProviders.DbSqlException
            ' After either catch block, the function ends with its default False.
            WarningMsg(excpSQL.Message, , , , "WRDB Warning")
        Catch excp As Exception
            ErrorMsg(, excp)
        End Try

    End Function

    ''' <summary>
    ''' Returns a name the provider accepts, or an empty string if the user blanks the input box.
    ''' </summary>
    Public Function GetValidTableName(ByVal TableName As String) As String

        ' Names starting with the temporary-table prefix, in any case, are returned unchanged
        ' without validation.
        If TableName.StartsWith(clsProject.TempDBName, StringComparison.OrdinalIgnoreCase) Then Return TableName

        ' When the provider's valid form equals the input, the name is returned as is and no
        ' prompt appears.
        Dim ValidTableName As String = Project.DB.GetValidObjectName(TableName)
        If Not ValidTableName = TableName Then
            Dim WaitCursorState As Boolean = Me.UseWaitCursor
            ' The application-wide wait cursor is switched off while the input box is shown. It is
            ' restored afterwards from the form's own UseWaitCursor value saved just above.
            Application.UseWaitCursor = False
            ValidTableName = InputBox(String.Format("The table name {0} is not valid for the current database provider; please confirm or edit the suggested new name; if the new name is not unique, an error message will occur.", TableName, ValidTableName), "Warning", ValidTableName)
            ' An edited name goes through the same validation again. For example, if the user
            ' types a name that is still invalid, they are prompted again with a new suggestion,
            ' and this repeats until the name is valid or left blank.
            If Not ValidTableName = "" Then ValidTableName = GetValidTableName(ValidTableName)
            Application.UseWaitCursor = WaitCursorState
        End If

        ' An empty result means the user cleared or cancelled the input box.
        Return ValidTableName

    End Function

#End Region

#Region " Startup ToolStripStatusLabel progress "

    '--These form level subs are only to be called from the Main form, otherwise the update is on ToolStripStatusLabel of the MDI parent

    Private Sub bwExecuteQuery_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles bwExecuteQuery.DoWork
        ' Keeps the SQL in QuerySQL so the completion handler can show it if the execution result
        ' signals an error.
        Try
            QuerySQL = CStr(e.Argument)
            ' The return value of ExecuteNonQuery becomes e.Result, which the completion handler
            ' checks for -2.
            e.Result = Project.DB.ExecuteNonQuery(QuerySQL)
        Catch excp As Exception
            ' The exception is rethrown so that the BackgroundWorker passes it to
            ' RunWorkerCompleted as e.Error.
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Sets QuerySuccessful from the worker's outcome. An exception is stored in LastError without
    ''' showing a message.
    ''' </summary>
    Private Sub bwExecuteQuery_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles bwExecuteQuery.RunWorkerCompleted
        ProgressComplete()
        If e.Error IsNot Nothing Then
            QuerySuccessful = False
            LastError = e.Error
        Else
            ' A result of -2 is treated as failure and reported with the SQL text and the
            ' provider's LastException. Any other value, including 0 rows affected, counts as
            ' success.
            If CInt(e.Result) = -2 Then
                ErrorMsg("Unable to execute SQL string.", QuerySQL, Project.DB.LastException)
                QuerySuccessful = False
            Else
                QuerySuccessful = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' A value of -1 means the total is unknown, so a marquee is shown; otherwise a blocks bar
    ''' shows Value out of MaxValue.
    ''' </summary>
    Friend Sub Project_Progress(ByRef DB As WRDB.DBProviders.clsDB, ByVal Value As Long, ByVal MaxValue As Long, ByVal ProgressText As String, ByVal CanCancel As Boolean)
        If Value = -1 Then
            ' When WriteProgress returns False, both the reporting DB and the project's DB are
            ' cancelled. Nothing is cancelled when DB is Nothing.
            If WriteProgress(ProgressText, ProgressBarStyle.Marquee, CanCancel) = False Then
                If DB IsNot Nothing Then
                    DB.Cancel()
                    Project.DB.Cancel()
                End If
            End If
        Else
            If WriteProgress(Value, MaxValue, ProgressText, ProgressBarStyle.Blocks, CanCancel) = False Then
                If DB IsNot Nothing Then
                    DB.Cancel()
                    Project.DB.Cancel()
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' A percent of -1 shows an indeterminate marquee; otherwise progress is a percentage of 100.
    ''' This progress cannot be cancelled.
    ''' </summary>
    Friend Sub Import_Progress(ByVal sender As Object, ByVal PercentProgress As Integer)
        If PercentProgress = -1 Then
            WriteProgress("Importing data", ProgressBarStyle.Marquee)
        Else
            WriteProgress(PercentProgress, 100, "Importing data", ProgressBarStyle.Blocks, False)
        End If
    End Sub

    'Clear the overall Progress messages written by WriteProgressOverall, but leave intermediate updates from calls to WriteProgress intact
    Friend Sub ProgressCompleteOverall()
        ' Calls from a worker thread are re-invoked on the UI thread and then return, so the body
        ' runs once and only on the UI thread.
        If InvokeRequired Then Invoke(New Action(AddressOf ProgressCompleteOverall)) : Return
        ' When IsMWForm is true, the progress bars are left as they are and only the status text
        ' and cancel link are reset.
        If IsMWForm = False Then
            ProgressBarOverall.Visible = False
            ProgressBar.Visible = False
        End If
        StatusTextOverall = ""
        StatusBarPanelText.Text = ""
        lnkCancel.Visible = False
        StatusBar.Refresh()
        ' DoEvents lets the cleared status bar repaint before any long work that follows.
        Application.DoEvents()
    End Sub

    Friend Sub WriteProgressOverall(ByVal Value As Long, ByVal MaxValue As Long, ByVal StatusText As String)
        ' The lambda captures the arguments so the same call is repeated on the UI thread.
        If InvokeRequired Then Invoke(New Action(Sub() WriteProgressOverall(Value, MaxValue, StatusText))) : Return
        If IsMWForm = False Then
            With ProgressBarOverall
                ' The Long arguments are narrowed with CInt, so values beyond the Integer range
                ' raise an OverflowException.
                .Maximum = CInt(MaxValue)
                .Value = CInt(Value)
                .Visible = True
                ' Adding 0.001 to MaxValue avoids division by zero when MaxValue is 0. For
                ' example, Value 50 and MaxValue 200 give 5000/200.001, which formats as 25%.
                .ToolTipText = String.Format("{0}\nOverall {1:N0}% complete", StatusTextOverall, Value * 100 / (MaxValue + 0.001)).Replace("\n", vbNewLine)
            End With
        End If
        ' The ellipsis is stripped before the text is stored for the overall tooltip.
        StatusTextOverall = StatusText.Replace("...", "")
        StatusBarPanelText.Text = StatusText & "..."
        StatusBar.Refresh()
        Application.DoEvents()
    End Sub

    <DebuggerStepThrough()> _
    Public Sub ProgressComplete()
        ' Resetting is left to the numeric WriteProgress overload, which is given a full
        ' 100-of-100 value, blank text and no cancel option.
        WriteProgress(100, 100, "", ProgressBarStyle.Marquee, False)
    End Sub

    <DebuggerStepThrough()> _
    Friend Sub ProgressStart(ByVal StatusText As String, ByVal ParamArray Args() As Object)
        ' Sets the wait cursor for the whole application and shows a marquee with the cancel link
        ' hidden.
        Application.UseWaitCursor = True
        lnkCancel.Visible = False
        ProgressBar.Visible = True
        ProgressBar.Style = ProgressBarStyle.Marquee
        ' Formats the text with Args and then makes sure it ends in exactly one ellipsis. For
        ' example, "Loading {0}..." with "X" becomes "Loading X...".
        StatusBarPanelText.Text = String.Format(StatusText, Args).Replace("...", "") & "..."
        Application.DoEvents()
    End Sub

    <DebuggerStepThrough()> _
    Friend Function WriteProgress(ByVal StatusText As String, Optional ByVal ProgressBarStyle As ProgressBarStyle = ProgressBarStyle.Marquee, Optional ByVal CanCancel As Boolean = False) As Boolean
        ' Forwards text-only progress to the numeric overload with Value 0 and MaxValue -1 and
        ' returns that overload's Boolean, which Project_Progress uses to decide whether to
        ' cancel.
        Return WriteProgress(0, -1, StatusText, ProgressBarStyle, CanCancel)
    End Function

#End Region

End Class
