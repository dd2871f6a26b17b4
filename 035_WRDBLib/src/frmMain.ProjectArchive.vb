' Lets the main form compare two data tables, report record counts for the project, and back up
' project data to zip archives. CompareTables merges both tables into one sorted result with UNION
' ALL and removes pairs of matching adjacent rows, so only differing records are shown.
' FileMgmtProjectStatus counts records table by table into an HTML report, and also refreshes
' tracking counts for the working tables. FileMgmtProjectBackup chooses the archive content and
' zip name, then calls WriteArchive, which exports tables as text files into a temporary zip
' folder and passes it to ArchiveFolderContents. ZipProgress is FastZip's progress callback, so a
' cancel in the shared progress display stops zipping, and WriteArchive then returns False.
Imports System.IO
Imports ICSharpCode.SharpZipLib.Core
Imports ICSharpCode.SharpZipLib.Zip
Imports WRDB.DBProviders
Imports WRDB.Project
Imports WRDB.Project.clsProject

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    '========================================================================
    '   METHOD SECTION
    '========================================================================

#Region "Methods"

#Region "   General"

    ''' <summary>
    ''' Shows the records that differ between two tables in a modal viewer; records present in both
    ''' tables with identical field values are removed.
    ''' </summary>
    Public Sub CompareTables(ByVal TableName1 As String, ByVal TableName2 As String)
        Dim pWRDB As clsProject = modWRDB.Project
        ' The check below allows Working against anything, Master against Working, and anything
        ' against Master; other combinations of table types only show the warning in the Else
        ' branch.
        Try
            'Check
            If (pWRDB.GetTableType(TableName1) = enumTableTypes.Working) _
            Or (pWRDB.GetTableType(TableName1) = enumTableTypes.Master And pWRDB.GetTableType(TableName2) = enumTableTypes.Working) _
            Or (pWRDB.GetTableType(TableName2) = enumTableTypes.Master) Then
                'Setup message
                WriteProgress("Comparing tables", ProgressBarStyle.Marquee, False)

                'Create strings for use in queries
                Dim ShortName1 As String = TableName1.PadRight(Max(TableName1.Length, TableName2.Length))
                ' Both labels are padded to the longer name's length, so the literal TableName
                ' column has one width in both halves of the UNION; for example "Work1" and
                ' "MasterData" both become 10 characters.
                Dim ShortName2 As String = TableName2.PadRight(Max(TableName1.Length, TableName2.Length))
                ' Every compared field is in the sort order, so two identical records from the two
                ' tables end up on adjacent rows, with TableName as the final tie-breaker.
                Dim OrderBy As String = "Station_ID,Date_Time,PCode,LEW_Pct,Depth_M,Agency,CCode,SCode,LCode,QCode,RCode,Result,Validated,Track_ID"
                Dim Fields1 As String = "a.Station_ID as Station_ID,a.Date_Time as Date_Time,a.PCode as PCode,a.LEW_Pct as LEW_Pct,a.Depth_M as Depth_M,a.Agency as Agency,a.CCode as CCode,a.LCode as LCode,a.SCode as SCode,a.QCode as QCode,a.RCode as RCode,a.Result as Result,a.Validated as Validated,a.Track_ID as Track_ID"
                Dim Fields2 As String = "b.Station_ID as Station_ID,b.Date_Time as Date_Time,b.PCode as PCode,b.LEW_Pct as LEW_Pct,b.Depth_M as Depth_M,b.Agency as Agency,b.CCode as CCode,b.LCode as LCode,b.SCode as SCode,b.QCode as QCode,b.RCode as RCode,b.Result as Result,b.Validated as Validated,b.Track_ID as Track_ID"
                'Run query
                Dim sSQL As String
                ' For SQL Server, Firebird and MySQL the derived table gets the alias u and the
                ' sort uses u-qualified columns; every other database type uses the unaliased form
                ' in Case Else.
                Select Case pWRDB.DB.DatabaseType
                    Case clsDB.enumDBType.SQL_Server, clsDB.enumDBType.Firebird, clsDB.enumDBType.MySQL
                        OrderBy = "u.Station_ID,u.Date_Time,u.PCode,u.LEW_Pct,u.Depth_M,u.CCode,u.LCode,u.SCode,u.QCode,u.RCode,u.Result,u.Validated,u.Track_ID"
                        sSQL = String.Format("SELECT " & vbCrLf &
                                     "    u.* " & vbCrLf &
                                     "FROM " & vbCrLf &
                                     "    (SELECT '{0}' as TableName, {1} FROM {2} a " & vbCrLf &
                                     "    UNION ALL " & vbCrLf &
                                     "    SELECT '{3}' as TableName, {4} FROM {5} b) u " & vbCrLf &
                                     "ORDER BY {6},u.Tablename", ShortName1, Fields1, TableName1, ShortName2, Fields2, TableName2, OrderBy)
                    Case Else
                        sSQL = String.Format("SELECT " & vbCrLf &
                                     "    * " & vbCrLf &
                                     "FROM " & vbCrLf &
                                     "    (SELECT '{0}' as TableName,{1} FROM {2} a " & vbCrLf &
                                     "    UNION ALL " & vbCrLf &
                                     "    SELECT '{3}' as TableName,{4} FROM {5} b) " & vbCrLf &
                                     "ORDER BY {6},Tablename", ShortName1, Fields1, TableName1, ShortName2, Fields2, TableName2, OrderBy)
                End Select

                'display
                Dim frmTableViewer As New frmTableViewer
                With frmTableViewer.dgTable
                    ' Null fields appear as "<Null>" in the grid, which tells them apart from
                    ' empty strings. The row comparison below also uses ToString, so a null and an
                    ' empty string compare as equal there.
                    .DefaultCellStyle.NullValue = "<Null>"
                End With

                'Do compare
                Call WriteProgress("Comparing records", ProgressBarStyle.Marquee, False)
                Dim dt As DataTable = Nothing
                ' AddTable fills dt with the result of sSQL; the pairing loop below depends on the
                ' sort order of that result.
                Call modWRDB.Project.DB.AddTable(dt, sSQL)
                With dt
                    ' Walks backward through adjacent pairs (X, X+1), starting with the last two
                    ' rows. A pair that matches in every field except TableName is removed, and
                    ' the walk then moves below both rows.
                    If .Rows.Count > 1 Then     'we want at least 2 rows
                        ' Example with three sorted rows [A:r1, B:r1, A:r2]: X=1 compares B:r1
                        ' with A:r2, which differ, so X becomes 0; rows 0 and 1 match, so both are
                        ' deleted and X becomes -2, which ends the loop with only A:r2 left.
                        Dim X As Integer = .Rows.Count - 2      'compare consequtive rows for changes starting at last record
                        Do
                            Dim NoMatch As Boolean = True
                            ' Column 0 is the TableName label, so it is skipped; fields are
                            ' compared by their string form.
                            For Y As Integer = 1 To .Columns.Count - 1      'find any changes in row, skipping the TableName column
                                If Not .Rows(X)(Y).ToString = .Rows(X + 1)(Y).ToString Then
                                    NoMatch = False
                                    Exit For
                                End If
                            Next
                            If NoMatch Then     'no field changes, delete both rows
                                ' Delete only marks the rows as deleted and does not remove them,
                                ' so Rows.Count and the indexes of the rows still to be checked
                                ' stay the same during the walk.
                                .Rows(X + 1).Delete()
                                .Rows(X).Delete()
                                ' Jumping by two keeps an already matched row from being paired
                                ' again with the row above it.
                                X -= 2          'advance loop
                            Else
                                X -= 1          'advance loop to compare next pair of recs
                            End If

                            'Update progress bar every 100 iterations
                            If X Mod 100 = 0 Then
                                ' A cancel leaves the Try block, so the viewer never opens;
                                ' Finally still clears the progress display.
                                If Not WriteProgress(.Rows.Count - X, .Rows.Count, "Comparing records", ProgressBarStyle.Marquee, True) Then Exit Try
                            End If
                        Loop While X >= 0
                    End If

                    With frmTableViewer.dgTable
                        ' The grid binds through the table's default view, which shows only
                        ' current rows, so the deleted matching pairs do not appear.
                        .DataSource = dt
                        If .RowCount > 0 Then
                            ' Sorting on the TableName column groups the remaining records by the
                            ' table they came from.
                            .Sort(.Columns(0), System.ComponentModel.ListSortDirection.Ascending)
                        End If

                        .AutoSize = True
                    End With
                End With
                dt.Dispose()
                Call ProgressComplete()

                With frmTableViewer
                    ' The title uses the grid's row count, which is the number of unmatched
                    ' records still shown.
                    .Text = String.Format("WRDB Table Viewer: Comparison of {0} and {1} ({2:N0} records)", TableName1, TableName2, frmTableViewer.dgTable.Rows.Count)
                    .ShowDialog(Me)
                    .Dispose()
                End With
                frmTableViewer = Nothing
            Else
                ' Reached for table-type combinations that the check above does not allow.
                Call WarningMsg("You can only compare records in Working and Master tables.", "", Nothing, False, "WRDB Warning")
            End If
        Catch ex As Exception
            Call ErrorMsg("", ex)
        Finally
            Call ProgressComplete()
        End Try
        pWRDB = Nothing
    End Sub

    Friend Sub EditSearchTables()
        Dim f As New frmSearchTables
        f.Show(Me)
    End Sub

    Friend Sub EditCheckTables()
        Dim f As New frmCheckTables
        f.Show(Me)
    End Sub

#End Region

#Region "   Files"

    ''' <summary>
    ''' Builds an HTML report of record counts for support, master and working tables, saves it in
    ''' the project temp folder and opens it.
    ''' </summary>
    Friend Sub FileMgmtProjectStatus()
        Try
            Call WriteProgress("Creating Project Status Report...", ProgressBarStyle.Marquee)

            'Create report
            Dim rpt As New HTMLBuilder.clsHTMLBuilder
            Dim pWRDB As clsProject = modWRDB.Project
            rpt.AppendHeading(HTMLBuilder.clsHTMLBuilder.enumHeading.Heading1, HTMLBuilder.clsHTMLBuilder.enumAlign.Center, "WRDB Project Status Report")
            rpt.AppendHeading(HTMLBuilder.clsHTMLBuilder.enumHeading.Heading2, HTMLBuilder.clsHTMLBuilder.enumAlign.Center, pWRDB.Name)
            rpt.AppendHeading(HTMLBuilder.clsHTMLBuilder.enumHeading.Heading3, HTMLBuilder.clsHTMLBuilder.enumAlign.Center, Now.ToString(MyDateTimeFormat))
            rpt.AppendPara(HTMLBuilder.clsHTMLBuilder.enumAlign.Left, "Description: " & pWRDB.Description)
            With pWRDB.DB
                rpt.AppendPara(HTMLBuilder.clsHTMLBuilder.enumAlign.Left, "Database Type: " & .DatabaseType.ToString)
                rpt.AppendList(HTMLBuilder.clsHTMLBuilder.enumListType.UnOrdered, New String() {"Datasource Name: " & .DataSource,
                                                                                                "Database Name: " & .DatabaseName})
            End With
            rpt.AppendHeading(HTMLBuilder.clsHTMLBuilder.enumHeading.Heading3, HTMLBuilder.clsHTMLBuilder.enumAlign.Left, "Table Record Counts")

            'Size table
            Dim TableList As List(Of String) = pWRDB.GetTableList()
            ' Sums the working tables, one master table, and every support table type from
            ' Stations to Settings inclusive. For example, 3 working tables and an enum span of 7
            ' give 3 + 1 + 7 + 1 = 12. This total is also the table count printed in the summary.
            Dim TableCount As Integer = TableList.Count + 1 + (enumTableTypes.Settings - enumTableTypes.Stations) + 1
            Dim CurrentTable As Integer = 0
            Dim sTableName As String
            Dim iRecordCount As Integer
            Dim iTotalRecords As Integer = 0
            rpt.AppendFont(HTMLBuilder.clsHTMLBuilder.enumFontSize.Size3, HTMLBuilder.clsHTMLBuilder.enumColors.Black)
            rpt.AppendTable(0, HTMLBuilder.clsHTMLBuilder.enumWidthUnits.Percent, HTMLBuilder.clsHTMLBuilder.enumBorderStyle.Single, 1, HTMLBuilder.clsHTMLBuilder.enumDividerStyle.All, HTMLBuilder.clsHTMLBuilder.enumAlign.NotSet)
            rpt.AppendTableColumn("", HTMLBuilder.clsHTMLBuilder.enumAlign.Left, HTMLBuilder.clsHTMLBuilder.enumAlign.Left, 0, HTMLBuilder.clsHTMLBuilder.enumWidthUnits.Auto, HTMLBuilder.clsHTMLBuilder.enumColors.White, HTMLBuilder.clsHTMLBuilder.enumColors.Black)
            rpt.AppendTableColumn("", HTMLBuilder.clsHTMLBuilder.enumAlign.Left, HTMLBuilder.clsHTMLBuilder.enumAlign.Right, 100, HTMLBuilder.clsHTMLBuilder.enumWidthUnits.Pixels, HTMLBuilder.clsHTMLBuilder.enumColors.White, HTMLBuilder.clsHTMLBuilder.enumColors.Black)

            'Support tables
            rpt.AppendTableRow()
            rpt.AppendTableCell()
            rpt.AppendHeading(HTMLBuilder.clsHTMLBuilder.enumHeading.Heading3, HTMLBuilder.clsHTMLBuilder.enumAlign.Left, "Support Tables:")
            rpt.AppendTableCellEnd()
            rpt.AppendTableRowEnd()

            ' Relies on the support table types being a contiguous range of enum values from
            ' Stations to Settings.
            For TableType As enumTableTypes = enumTableTypes.Stations To enumTableTypes.Settings
                sTableName = Proper(pWRDB.TableName(TableType))
                ' A cancel exits the Sub, but Finally still clears the progress display; no report
                ' is saved.
                If Not WriteProgress(CurrentTable, TableCount, String.Format("Summarizing table: {0}...", sTableName), ProgressBarStyle.Blocks, True) Then Exit Sub
                CurrentTable += 1
                iRecordCount = pWRDB.DB.GetRecordCount(sTableName)
                iTotalRecords += iRecordCount
                rpt.AppendTableRow(sTableName, iRecordCount.ToString("N0"))
            Next

            'Master
            If Not WriteProgress(CurrentTable, TableCount, String.Format("Summarizing table: {0}...", pWRDB.MasterTableName), ProgressBarStyle.Blocks, True) Then Exit Sub
            CurrentTable += 1
            rpt.AppendTableRowEmpty()
            rpt.AppendTableRow()
            rpt.AppendTableCell()
            rpt.AppendHeading(HTMLBuilder.clsHTMLBuilder.enumHeading.Heading3, HTMLBuilder.clsHTMLBuilder.enumAlign.Left, "Master Table:")
            rpt.AppendTableCellEnd()
            rpt.AppendTableRowEnd()
            ' The master table's count is added to the overall total like every other table.
            iRecordCount = pWRDB.DB.GetRecordCount(pWRDB.MasterTableName)
            iTotalRecords += iRecordCount
            rpt.AppendTableRow(Proper(pWRDB.MasterTableName), iRecordCount.ToString("N0"))

            'Working
            rpt.AppendTableRowEmpty()
            rpt.AppendTableRow()
            rpt.AppendTableCell()
            rpt.AppendHeading(HTMLBuilder.clsHTMLBuilder.enumHeading.Heading3, HTMLBuilder.clsHTMLBuilder.enumAlign.Left, "Working Tables:")
            rpt.AppendTableCellEnd()
            rpt.AppendTableRowEnd()
            For Each sTableName In TableList
                If Not WriteProgress(CurrentTable, TableCount, String.Format("Summarizing table: {0}...", sTableName), ProgressBarStyle.Blocks, True) Then Exit Sub
                CurrentTable += 1
                iRecordCount = pWRDB.DB.GetRecordCount(sTableName)
                ' Writing the report also updates the stored tracking count for each working
                ' table.
                pWRDB.UpdateTrackingRecord(sTableName, iRecordCount)
                iTotalRecords += iRecordCount
                rpt.AppendTableRow(Proper(sTableName), iRecordCount.ToString("N0"))
            Next
            rpt.AppendTableEnd()
            rpt.AppendFontEnd()

            'Summary
            rpt.AppendHeading(HTMLBuilder.clsHTMLBuilder.enumHeading.Heading4, HTMLBuilder.clsHTMLBuilder.enumAlign.Left, String.Format("Total number of data records in {0:N0} tables: {1:N0} records", TableCount, iTotalRecords))

            'View report
            Dim fn As String = clsProject.TempPath & "\Project_Status.htm"
            ' The report is saved to a fixed file name, so each run replaces the previous report
            ' before it is opened.
            rpt.Save(fn)
            System.Diagnostics.Process.Start(fn)

            'Cleanup
            pWRDB = Nothing

        Catch ex As Exception
            Call ErrorMsg("", ex)
        Finally
            Call ProgressComplete()
        End Try
    End Sub

    ''' <summary>
    ''' Runs Backup to Archive. When AutoArchiveOption is None the archive dialog picks the content;
    ''' any other value skips the dialog. The user then chooses the zip file, WriteArchive is
    ''' called, and for working tables the user may purge what was archived.
    ''' </summary>
    Friend Sub FileMgmtProjectBackup(Optional ByVal AutoArchiveOption As frmArchive.enumArchiveOption = frmArchive.enumArchiveOption.None)
        'Check
        If Not TestConnection() Then Exit Sub

        'Specify archive template
        Dim ArchiveFile As String
        Dim sw As New Stopwatch
        Try
            'Get location to backup project template
            Dim ArchiveOption As frmArchive.enumArchiveOption

            If AutoArchiveOption = frmArchive.enumArchiveOption.None Then
                Dim f As New frmArchive
                ' Without an active table, the Table and Selected options are disabled because
                ' both need ActiveTableName.
                If ActiveTableName() = "" Then
                    f.lnkTable.Enabled = False
                    f.lnkSelected.Enabled = False
                End If
                ' The Database option copies the DataSource path as a file (see WriteArchive), so
                ' it is offered only for the file-based types listed here.
                If Project Is Nothing OrElse
                        (Project.DB.DatabaseType <> clsDB.enumDBType.Access AndAlso
                         Project.DB.DatabaseType <> clsDB.enumDBType.Firebird AndAlso
                         Project.DB.DatabaseType <> clsDB.enumDBType.SQL_Server_CE AndAlso
                         Project.DB.DatabaseType <> clsDB.enumDBType.SQLite) Then
                    f.lnkDatabase.Enabled = False
                End If
                f.ShowDialog(Me)
                ArchiveOption = f.ArchiveOption
                f.Dispose()
                f = Nothing
            Else
                ArchiveOption = AutoArchiveOption
            End If

            'Specify initial zip filename
            Dim sBaseFileName As String = Project.Name
            ' The option adds a suffix to the default zip name. None means the dialog was closed
            ' without a choice, and Scheduled hands the work to WRDBTasks.exe; both exit here, and
            ' Finally re-enables the menus.
            Select Case ArchiveOption
                Case frmArchive.enumArchiveOption.None
                    Exit Sub
                Case frmArchive.enumArchiveOption.Scheduled
                    System.Diagnostics.Process.Start(Path.Combine(My.Application.Info.DirectoryPath, "WRDBTasks.exe"), "Archive")
                    Exit Sub
                Case frmArchive.enumArchiveOption.Database
                    sBaseFileName &= " DB"
                Case frmArchive.enumArchiveOption.Selected
                    sBaseFileName &= " Selected"
                Case frmArchive.enumArchiveOption.Table
                    sBaseFileName &= " " & ActiveTableName()
                Case frmArchive.enumArchiveOption.Validated, frmArchive.enumArchiveOption.Validated_Selected
                    sBaseFileName &= " Validated " & ActiveTableName()
            End Select

            'Specify file name
            Dim DlgFileOpen As New SaveFileDialog
            With DlgFileOpen
                .AddExtension = True
                .CreatePrompt = False
                .DefaultExt = ".zip"
                .InitialDirectory = GetSetting("WRDB6", "Archive", "Directory", MyDataPath())
                ' Example: project "Lake" with Table option and active table "WQ" suggests "Lake
                ' WQ Backup-yyyyMMdd HHmm.zip" with the current time filled in.
                .FileName = String.Format("{0} Backup-{1:yyyyMMdd HHmm}.zip", sBaseFileName, Now)
                .Filter = "Archive File (*.zip)|*.zip"
                .SupportMultiDottedExtensions = False
                .OverwritePrompt = True
                .Title = "Select Archive"
                ' Cancelling the file dialog ends the backup before the menus are disabled.
                If .ShowDialog(Me) = Windows.Forms.DialogResult.Cancel Then Exit Sub
                ArchiveFile = .FileName
            End With

            'Initialize display
            EnableMenus(False)
            sw.Start()

            ' On a failed export or a cancelled zip, no purge prompt is shown; Finally re-enables
            ' the menus.
            If Not WriteArchive(ArchiveOption, ArchiveFile) Then Exit Sub

            With Project
                'Prompt to delete records in working tables after archiving
                If ArchiveOption = frmArchive.enumArchiveOption.Table AndAlso ActiveTableType() = enumTableTypes.Working AndAlso Project.HasTablePermissions Then
                    If WarningMsgFmt("The Working table '{0}' has been successfully archived to '{1}'; do you want to permanently delete the table from your database? Note that all records in the Tracking table which reference the table will NOT be removed.",
                        ActiveTableName.Replace("\", "\\"), ArchiveFile.Replace("\", "\\")) = Windows.Forms.DialogResult.OK Then
                        modWRDB.Project.DB.DropTable(ActiveTableName)
                        modWRDB.ActiveBrowser.Close()
                    End If
                ElseIf ArchiveOption = frmArchive.enumArchiveOption.Validated AndAlso ActiveTableType() = enumTableTypes.Working Then
                    If WarningMsgFmt("Validated records from the Working table '{0}' have been successfully archived to '{1}'; do you want to permanently purge the validated records from the table?",
                                  ActiveTableName.Replace("\", "\\"), ArchiveFile.Replace("\", "\\")) = Windows.Forms.DialogResult.OK Then
                        ' Removes the validated rows that were just archived, then stores the
                        ' table's new record count and refreshes the grid.
                        modWRDB.Project.DB.ExecuteNonQuery("DELETE FROM {0} WHERE Validated={1}", Project.FullTableName(ActiveTableName), Project.DB.SQLLogical(True))
                        modWRDB.Project.UpdateTrackingRecord(ActiveTableName, modWRDB.Project.GetRecordCount(ActiveTableName, "", ""), False, Integer.MinValue)
                        modWRDB.ActiveBrowser.FillGrid()
                    End If
                ElseIf ArchiveOption = frmArchive.enumArchiveOption.Validated_Selected AndAlso ActiveTableType() = enumTableTypes.Working Then
                    If WarningMsgFmt("Validated records selected from the Working table '{0}' have been successfully archived to '{1}'; do you want to permanently purge the validated records from the table?",
                                  ActiveTableName.Replace("\", "\\"), ArchiveFile.Replace("\", "\\")) = Windows.Forms.DialogResult.OK Then
                        ' Limits the purge to validated rows whose RecID the current user selected
                        ' in TempData. Single quotes in the user name are doubled for the SQL
                        ' literal.
                        modWRDB.Project.DB.ExecuteNonQuery("DELETE FROM {0} WHERE Validated={1} AND RecID IN (SELECT RecID FROM {2} WHERE Selected_By = '{3}')", Project.FullTableName(ActiveTableName), Project.DB.SQLLogical(True), TempData, Replace(clsApplicationSettings.UserName, "'", "''"))
                        modWRDB.Project.UpdateTrackingRecord(ActiveTableName, modWRDB.Project.GetRecordCount(ActiveTableName, "", ""), False, Integer.MinValue)
                        modWRDB.ActiveBrowser.FillGrid()
                    End If
                End If

                ' The progress display is cleared before the message. The elapsed time is shown in
                ' minutes, so 90 seconds shows as 1.50.
                ProgressComplete()

                'report
                WarningMsg(String.Format("The requested archive has been saved to {0}; it took {1:N2} minutes.", ArchiveFile, sw.Elapsed.TotalSeconds / 60), "", Nothing, False, "Backup to Archive")
            End With
        Catch ex As Exception
            Call ErrorMsg("", ex)
        Finally
            Call EnableMenus(True)
            Call ProgressComplete()
        End Try
    End Sub

    ''' <summary>Writes the archive of the chosen content to ArchiveFile (the work of Backup to Archive after its dialogs); False when an export failed or the zip was cancelled.</summary>
    Friend Function WriteArchive(ByVal ArchiveOption As frmArchive.enumArchiveOption, ByVal ArchiveFile As String) As Boolean
        'Get temp directory
        With Project
            ' The zip staging folder is deleted and recreated, so files left over from an earlier
            ' or failed run are not added to this archive.
            Dim TempDir As String = clsProject.TempPath & "\zip"
            If My.Computer.FileSystem.DirectoryExists(TempDir) Then My.Computer.FileSystem.DeleteDirectory(TempDir, FileIO.DeleteDirectoryOption.DeleteAllContents)
            My.Computer.FileSystem.CreateDirectory(TempDir)

            'Save user settings
            SaveSetting("WRDB6", "Archive", "Directory", IO.Path.GetDirectoryName(ArchiveFile))

            'Copy archive for backup type
            Select Case ArchiveOption
                Case frmArchive.enumArchiveOption.Project
                    ' Exports each data, support and settings table of the project to its own text
                    ' file.
                    Dim TableList() As String = Project.GetTableListAll.ToArray
                    For i As Integer = 0 To TableList.Length - 1
                        If .IsDataTable(TableList(i)) OrElse .IsSupportTable(TableList(i)) OrElse .IsSettingsTable(TableList(i)) Then    'only export data and support tables
                            Call WriteProgressOverall(i, TableList.Length - 1, "Creating Archive")
                            ' When a table fails to export, the function exits and returns False
                            ' (the default Boolean), leaving the staging folder unzipped.
                            If Not .ExportTable(TableList(i), TempDir & "\" & TableList(i) & ".txt", "", False) Then
                                Call ProgressCompleteOverall()
                                Exit Function
                            End If
                        End If
                    Next
                    Call ProgressCompleteOverall()

                Case frmArchive.enumArchiveOption.Database
                    ' Copies the database file itself, overwriting any copy with the same name in
                    ' the staging folder.
                    My.Computer.FileSystem.CopyFile(Project.DB.DataSource, TempDir & "\" & IO.Path.GetFileName(Project.DB.DataSource), True)

                Case frmArchive.enumArchiveOption.Table, frmArchive.enumArchiveOption.Selected
                    ' Table exports the active table. Selected reads from TempData instead,
                    ' filtered to the current user's selection.
                    Dim SelectInto As String = IIf(ArchiveOption = frmArchive.enumArchiveOption.Table, ActiveTableName(), TempData)
                    Call WriteProgress("Exporting " & SelectInto, ProgressBarStyle.Marquee, False)
                    ' The text file is named after the active table in both cases, even when the
                    ' rows come from TempData.
                    If Not .ExportTable(SelectInto, TempDir & "\" & ActiveTableName() & ".txt",
                                       IIf(ArchiveOption = frmArchive.enumArchiveOption.Table, "", String.Format("SELECT * FROM {0} WHERE SELECTED_BY='{1}'", Project.FullTableName(SelectInto), Replace(clsApplicationSettings.UserName, "'", "''"))), False) Then Exit Function

                    'add journal entry
                    If ArchiveOption = frmArchive.enumArchiveOption.Table Then frmJournal.AddJournalEntry(ActiveTableName, frmJournal.enumJournalEntry.Archive, 0, "", "", "", DateTime.MinValue, False)

                    'Include support tables if working table being exported
                    For TableType As enumTableTypes = enumTableTypes.Stations To enumTableTypes.Settings
                        Dim sTableName As String = Project.TableName(TableType)
                        Call WriteProgress("Exporting " & sTableName, ProgressBarStyle.Marquee, False)
                        ' Only the code-list tables and Branches filter on a key column; every
                        ' other table type leaves this empty.
                        Dim SelectColumn As String = ""
                        Select Case TableType
                            Case enumTableTypes.Stations : SelectColumn = "Station_ID"
                            Case enumTableTypes.PCodes : SelectColumn = "PCode"
                            Case enumTableTypes.CCodes : SelectColumn = "CCode"
                            Case enumTableTypes.RCodes : SelectColumn = "RCode"
                            Case enumTableTypes.Branches : SelectColumn = "Branch_ID"
                        End Select
                        Select Case TableType
                            Case enumTableTypes.Stations, enumTableTypes.PCodes, enumTableTypes.CCodes, enumTableTypes.RCodes
                                'Archive records only from data items that were selected in the current table
                                Dim SelectData As String = String.Format("SELECT Dta.{0} FROM {1} Dta",
                                                                         SelectColumn,
                                                                         Project.FullTableName(SelectInto))
                                ' Example for Stations: SELECT Stations.* FROM <Stations> Stations
                                ' WHERE Stations.Station_ID IN (SELECT Dta.Station_ID FROM
                                ' <SelectInto> Dta), which keeps only the codes used by the
                                ' exported data.
                                If Not Project.DB.ExportTable(sTableName, TempDir & "\" & sTableName & ".txt",
                                                              String.Format("SELECT {0}.* FROM {1} {2} WHERE {3}.{4} IN ({5})",
                                                                            sTableName,
                                                                            Project.FullTableName(sTableName),
                                                                            sTableName,
                                                                            sTableName,
                                                                            SelectColumn,
                                                                            SelectData), False) Then Exit Function
                            ' Branches are kept, once each, when their Branch_ID belongs to a
                            ' station whose Station_ID appears in SelectInto.
                            Case enumTableTypes.Branches
                                Dim SelectData As String = String.Format("SELECT Dta.Station_ID FROM {0} Dta",
                                                                         Project.FullTableName(SelectInto))
                                If Not Project.DB.ExportTable(sTableName, TempDir & "\" & sTableName & ".txt",
                                                              String.Format("SELECT {0}.* FROM {1} {2} WHERE {5}.{6} IN " &
                                                                            "(SELECT Stations.{4} FROM {3} Stations WHERE Stations.Station_ID IN ({7}))",
                                                                            sTableName,
                                                                            Project.FullTableName(sTableName),
                                                                            sTableName,
                                                                            Project.FullTableName(enumTableTypes.Stations),
                                                                            SelectColumn,
                                                                            sTableName,
                                                                            SelectColumn,
                                                                            SelectData), False) Then Exit Function
                            ' Only tracking rows whose Temp_DB_Name equals SelectInto are
                            ' archived.
                            Case enumTableTypes.Tracking
                                If Not Project.DB.ExportTable(sTableName, TempDir & "\" & sTableName & ".txt",
                                                              String.Format("SELECT {0}.* FROM {1} {2} WHERE Temp_DB_Name='{3}'",
                                                                            sTableName,
                                                                            Project.FullTableName(sTableName),
                                                                            sTableName,
                                                                            SelectInto), False) Then Exit Function
                            Case Else
                                ' Every other support table is exported in full.
                                If Not Project.DB.ExportTable(sTableName, TempDir & "\" & sTableName & ".txt", "", False) Then Exit Function
                        End Select
                    Next

                Case frmArchive.enumArchiveOption.Validated
                    Call WriteProgress("Exporting validated records", ProgressBarStyle.Marquee, False)
                    ' Exports only the active table's rows whose Validated field equals the
                    ' database's true literal.
                    If Not .ExportTable(ActiveTableName(), TempDir & "\" & ActiveTableName() & ".txt",
                        String.Format("SELECT * FROM {0} WHERE Validated={1}", Project.FullTableName(ActiveTableName()), .DB.SQLLogical(True)), False) Then Exit Function

                Case frmArchive.enumArchiveOption.Validated_Selected
                    Call WriteProgress("Exporting validated records from selected records", ProgressBarStyle.Marquee, False)
                    ' Reads validated rows selected by the current user from clsProject.TempTable,
                    ' and writes them under the active table's file name.
                    If Not .ExportTable(ActiveTableName(), TempDir & "\" & ActiveTableName() & ".txt",
                                       String.Format("SELECT * FROM {0} WHERE Validated={1} AND Selected_By='{2}'",
                                                     Project.FullTableName(clsProject.TempTable),
                                                     .DB.SQLLogical(True),
                                                     Replace(clsApplicationSettings.UserName, "'", "''")), False) Then Exit Function
            End Select

            'Zip the archive
            Call WriteProgress(String.Format("Saving to zip file {0}", ArchiveFile), ProgressBarStyle.Marquee, False)
            ' The staging folder is zipped and then deleted, so a later run starts with an empty
            ' folder.
            Call ArchiveFolderContents(ArchiveFile, TempDir)
            Call ProgressComplete()
        End With
        ' Cancelling in the progress display while zipping leaves the archive incomplete.
        Return Not ProgressCancel
    End Function

    ''' <summary>
    ''' Zips every file in FolderName into ZipFile, sending progress through ZipProgress, and then
    ''' deletes the folder.
    ''' </summary>
    Private Sub ArchiveFolderContents(ZipFile As String, FolderName As String)
        Call WriteProgress("Updating archive file " & ZipFile, ProgressBarStyle.Marquee, False)
        Dim MyEvents As New FastZipEvents
        MyEvents.Progress = New ProgressHandler(AddressOf ZipProgress)

        'Zip files
        Dim zipper As New FastZip(MyEvents)
        ' The third argument is False, so subfolders are not added; all exports above write
        ' straight into the folder.
        Call zipper.CreateZip(ZipFile, FolderName, False, "", "")
        ' The staging folder is deleted even when zipping was cancelled.
        Call My.Computer.FileSystem.DeleteDirectory(FolderName, FileIO.DeleteDirectoryOption.DeleteAllContents)
        Call ProgressComplete()
    End Sub

    ''' <summary>
    ''' Converts FastZip's percentage to a 0–100 step of the progress bar. Once WriteProgress
    ''' reports a cancel, setting ContinueRunning to False tells FastZip to stop.
    ''' </summary>
    Private Sub ZipProgress(sender As Object, e As ProgressEventArgs)
        If Not WriteProgress(CLng(e.PercentComplete), 100, "Accessing archive", ProgressBarStyle.Blocks, True) Then e.ContinueRunning = False
    End Sub

#End Region

#End Region

End Class
