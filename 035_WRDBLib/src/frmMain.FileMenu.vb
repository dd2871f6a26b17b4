Imports System.IO
Imports ICSharpCode.SharpZipLib.Zip
Imports WRDB.DBProviders
Imports WRDB.Project
Imports WRDB.Project.clsProject

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region " File menu "

    ''' <summary>Opens a data file (any format the data sources read) as an external table in a browser.</summary>
    Friend Sub FileOpenDataFile()
        ' Any exception raised after the guard, including one from the file dialog or from opening
        ' the file, ends here in ErrorMsg, so the caller never sees it.
        Try
            ' When TestConnection returns False, the method stops before any dialog is shown.
            If Not TestConnection() Then Return
            Dim FileName As String
            ' The filter admits every file because the format is judged afterwards by
            ' clsData.Instantiate, not by the extension.
            Using dlg As New OpenFileDialog With {.Title = "Open Data File", .Filter = "All files (*.*)|*.*", .InitialDirectory = MyDataPath()}
                If dlg.ShowDialog(Me) <> DialogResult.OK Then Return
                FileName = dlg.FileName
            End Using
            Dim DataSource As WRDB.DataSource.clsData = WRDB.DataSource.clsData.Instantiate(FileName)
            ' Instantiate returns Nothing for a file it cannot read, and the user is only warned;
            ' no browser is opened.
            If DataSource Is Nothing Then
                ' The same doubling of backslashes is done to the folder path in
                ' FileMgmtSupportImport before it goes into WarningMsgFmt.
                WarningMsgFmt("The format of the file {0} is not one that WRDB can read.", FileName.Replace("\", "\\"))
                Return
            End If
            ' Passing True makes OpenExternalData show the table-mapping dialog instead of the
            ' table-selection dialog.
            OpenExternalData(New WRDB.External.clsExternalData(Project, DataSource, False), True)
        Catch ex As Exception
            ErrorMsg("", ex)
        End Try
    End Sub

    ''' <summary>Opens a table of an external database connection in a browser.</summary>
    Friend Sub FileOpenConnection()
        Try
            If Not TestConnection() Then Return
            ' Passing False makes OpenExternalData show the table-selection dialog for the
            ' connection.
            OpenExternalData(New WRDB.External.clsExternalData(Project), False)
        Catch ex As Exception
            ErrorMsg("", ex)
        End Try
    End Sub

    ''' <summary>
    ''' Shared by both open commands. The Progress handler is attached for the whole exchange, and
    ''' the Finally block removes it and ends progress on every exit, including the early Return
    ''' when a dialog is cancelled.
    ''' </summary>
    Private Sub OpenExternalData(ExtData As WRDB.External.clsExternalData, IsDataFile As Boolean)
        AddHandler ExtData.Progress, AddressOf Project_Progress
        Try
            ' If() picks the dialog by IsDataFile. A False from either dialog ends the method
            ' without reading any data.
            If Not If(IsDataFile, ExtData.ShowTableMapping(Me), ExtData.ShowSelectTable(Me, True)) Then Return
            Dim NewProject As clsProject = Nothing
            Dim TableName As String = ""
            ' GetData fills NewProject and TableName by reference, and the table is opened in a
            ' browser only when GetData returns True.
            If ExtData.GetData(NewProject, TableName) Then OpenDataTable(TableName, NewProject, "")
        Finally
            RemoveHandler ExtData.Progress, AddressOf Project_Progress
            ProgressComplete()
        End Try
    End Sub

    ''' <summary>Opens the map window with the map last used.</summary>
    Friend Sub FileGIS()
        Try
            CheckGisData()
            Dim frmGIS As New WRDB.GIS.frmGIS("", True)
            Shell = frmGIS
            frmGIS.Show(Me)
        Catch ex As Exception
            ErrorMsg("", ex)
        End Try
    End Sub

    ''' <summary>Opens the street map of the project's stations.</summary>
    Friend Sub FileGoogle()
        Try
            If Not TestConnection() Then Return
            ' Unlike frmGIS, this form is given the open project, so the connection test above
            ' must pass first.
            Dim frm As New WRDB.GIS.frmGMap(Project)
            frm.Show(Me)
        Catch ex As Exception
            ErrorMsg("", ex)
        End Try
    End Sub

    Friend Sub FilePrinterSetup()
        ' Binding PrintDoc lets the dialog write the chosen page settings into it, so no result
        ' needs to be checked here.
        Using dlg As New PageSetupDialog With {.Document = PrintDoc}
            dlg.ShowDialog(Me)
        End Using
    End Sub

    Friend Sub FilePrintSelected()
        Try
            ' With no active browser there is no grid to print, and nothing happens.
            If ActiveBrowser Is Nothing Then Return
            ActiveBrowser.PrintGrid()
        Catch ex As Exception
            ErrorMsg("", ex)
        End Try
    End Sub

    ''' <summary>
    ''' Restores the tables of an archive made by Backup to Archive (one text file per table); a table that
    ''' already exists is overwritten, appended to, restored under a new name or skipped, as chosen.
    ''' </summary>
    Friend Sub FileMgmtProjectRestore()
        If Not TestConnection() Then Return
        ' The start folder is read with GetSetting under WRDB6/Archive/Directory and falls back to
        ' MyDataPath() when no value is stored.
        Using dlg As New OpenFileDialog With {.Title = "Select Archive", .Filter = "Archive File (*.zip)|*.zip", .InitialDirectory = GetSetting("WRDB6", "Archive", "Directory", MyDataPath())}
            If dlg.ShowDialog(Me) = DialogResult.OK Then RestoreArchive(dlg.FileName)
        End Using
    End Sub

    ''' <summary>The work of Restore from Archive after its dialog; ApplyToAll, when given, is the choice for every table that exists.</summary>
    Friend Sub RestoreArchive(ByVal ArchiveFile As String, Optional ByVal ApplyToAll As frmArchiveRestore.enumResult = frmArchiveRestore.enumResult.None)
        ' Every archive is extracted into the same fixed folder under the project temp path.
        Dim TempDir As String = Path.Combine(clsProject.TempPath, "unzip")
        Try
            ' The folder is emptied first because every *.txt file found in it below is restored
            ' as a table, so leftovers from an earlier extraction would otherwise be restored too.
            If Directory.Exists(TempDir) Then Directory.Delete(TempDir, True)
            WriteProgress("Extracting from archive file " & ArchiveFile, ProgressBarStyle.Marquee)
            With New FastZip
                ' The empty string is the file filter argument of FastZip.ExtractZip.
                .ExtractZip(ArchiveFile, TempDir, "")
            End With
            ' Menus stay disabled for the whole restore and are enabled again only in the Finally
            ' block.
            EnableMenus(False)
            ' GetFiles searches only the top level of the folder, and each file name without its
            ' extension is the table name: Stations.txt restores table Stations.
            Dim Files() As String = Directory.GetFiles(TempDir, "*.txt")
            For i As Integer = 0 To Files.Length - 1
                Dim TableName As String = Path.GetFileNameWithoutExtension(Files(i))
                ' A table restored under a new name keeps the type (fields) of the archived table.
                Dim TableType As enumTableTypes = Project.GetTableType(TableName)
                ' NewTable is the default for a table that does not exist yet. The _Restored
                ' suffix is added only inside the If below, so a new table keeps its archived
                ' name.
                Dim Action As frmArchiveRestore.enumResult = frmArchiveRestore.enumResult.NewTable
                If Project.DB.TableExists(TableName) Then
                    ' ApplyToAll is a ByVal copy, so a choice made with Apply to All lasts for the
                    ' remaining files of this call only.
                    Action = ApplyToAll
                    If Action = frmArchiveRestore.enumResult.None Then
                        Using frm As New frmArchiveRestore
                            ' The tblname and newtbl placeholders in the form's texts are replaced
                            ' with the real names before it is shown.
                            frm.lblWarning.Text = frm.lblWarning.Text.Replace("tblname", TableName)
                            frm.btnNewTable.Text = frm.btnNewTable.Text.Replace("newtbl", TableName & "_Restored")
                            frm.ShowDialog(Me)
                            Action = frm.RestoreAction
                            If frm.chkApplyToAll.Checked Then ApplyToAll = Action
                        End Using
                    End If
                    ' Cancel, or None when the form was closed without a choice, stops the loop.
                    ' Tables restored before that point stay restored, and RefreshAllForms still
                    ' runs.
                    If Action = frmArchiveRestore.enumResult.Cancel OrElse Action = frmArchiveRestore.enumResult.None Then Exit For
                    If Action = frmArchiveRestore.enumResult.Skip Then Continue For
                    ' For example, Stations becomes Stations_Restored. If a table of that name
                    ' already exists, it is not created again below.
                    If Action = frmArchiveRestore.enumResult.NewTable Then TableName &= "_Restored"
                    ' Overwrite empties the existing table but keeps it, so the import below goes
                    ' into the same table structure with Append False.
                    If Action = frmArchiveRestore.enumResult.Overwrite Then Project.DB.ExecuteNonQuery("DELETE FROM {0}", Project.DB.AddBrackets(Project.FullTableName(TableName)))
                End If
                ' Overall progress runs from 0 to Files.Length - 1, so the last file shows as
                ' complete.
                WriteProgressOverall(i, Files.Length - 1, "Restoring " & TableName)
                ' A table created here gets the type of the archived table name, even when its own
                ' name carries the _Restored suffix.
                If Not Project.DB.TableExists(TableName) Then Project.CreateTable(TableType, TableName)
                ' Append is True only for the Append choice and is passed as both of the last two
                ' arguments of ImportTable.
                Dim Append As Boolean = Action = frmArchiveRestore.enumResult.Append
                ' A failed import stops the restore of every remaining file.
                If Not Project.DB.ImportTable(TableName, Files(i), Project.GetTableTemplate(TableType), Append, Append) Then Exit For
                ' The tracking record and the journal entry are written after each table's import,
                ' using the record count read after that import.
                Project.UpdateTrackingRecord(TableName, Project.GetRecordCount(TableName, "", ""), True, Integer.MinValue)
                frmJournal.AddJournalEntry(TableName, frmJournal.enumJournalEntry.Restore, Project.GetRecordCount(TableName, "", ""), "", ArchiveFile, "", Date.MinValue, True)
            Next
            RefreshAllForms()
        Catch ex As DbSqlException
            WarningMsg(ex.Message, "", Nothing, False, "WRDB Warning")
        Catch ex As Exception
            ErrorMsg("", ex)
        Finally
            ProgressCompleteOverall()
            ProgressComplete()
            EnableMenus(True)
            ' The extracted files are removed on every exit, whether the restore succeeded or not.
            If Directory.Exists(TempDir) Then Directory.Delete(TempDir, True)
        End Try
    End Sub

    ''' <summary>Copies Working and Master tables (or all tables) from another project.</summary>
    Friend Sub FileMgmtProjectCopy()
        ' Index 0 selects the first entry of the table-type list in frmCopyTables.
        CopyTablesFrom(0)
    End Sub

    ''' <summary>Copies support tables from another project.</summary>
    Friend Sub FileMgmtSupport()
        ' Index 1 selects the second entry of the same list.
        CopyTablesFrom(1)
    End Sub

    ''' <summary>
    ''' Copies the tables picked in frmCopyTables from the project picked there into the open project,
    ''' replacing tables of the same name.
    ''' </summary>
    Private Sub CopyTablesFrom(ByVal TableTypeIndex As Integer)
        ' Both the connection test and the table permission check must pass before the form is
        ' shown.
        If Not TestConnection() OrElse Not HasTablePermissions(Project) Then Return
        Try
            ' Both values are captured inside the Using block because the form is disposed before
            ' the copy starts.
            Dim SourceName As String, Tables As New List(Of String)
            Using frm As New frmCopyTables
                ' After the form's own Load: the table type asked for is picked and, when a project is picked, the list filled for it.
                AddHandler frm.Load, Sub()
                                         frm.cboTableType.SelectedIndex = TableTypeIndex
                                         ' The table list is filled at load only when a project is
                                         ' already selected in the form.
                                         If frm.cboProject.SelectedIndex <> -1 Then frm.FillTableList()
                                     End Sub
                ' Cancelling, or confirming with no table selected, ends without changes.
                If frm.ShowDialog(Me) <> DialogResult.OK OrElse frm.lstTables.SelectedItems.Count = 0 Then Return
                SourceName = frm.cboProject.Text
                For Each item As Object In frm.lstTables.SelectedItems
                    Tables.Add(CStr(item))
                Next
            End Using
            ' Projects are compared by Name, so choosing the open project is refused before
            ' anything is exported or deleted.
            If SourceName = Project.Name Then
                WarningMsg("Tables cannot be copied from the project into itself; select another project.", "", Nothing, False, "WRDB Warning")
                Return
            End If
            If Not MainWRDB.DataProviderAvailable(SourceName) Then Return
            ' OtherProject is a form-level field set only for the copy and reset to Nothing in the
            ' Finally block.
            OtherProject = New clsProject(SourceName, False)
            EnableMenus(False)
            ' The same file path is used for every table in the loop.
            Dim TempFile As String = Path.Combine(clsProject.TempPath, "Copy.txt")
            For i As Integer = 0 To Tables.Count - 1
                WriteProgressOverall(i, Tables.Count - 1, "Copying " & Tables(i))
                ' A failed export stops the loop, leaving the tables already copied in place.
                If Not OtherProject.ExportTable(Tables(i), TempFile, "", False) Then Exit For
                ' An existing table is emptied and then refilled. A missing table is created here
                ' only when the source table is of type Working.
                If Project.DB.TableExists(Tables(i)) Then
                    Project.DB.ExecuteNonQuery("DELETE FROM {0}", Project.DB.AddBrackets(Project.FullTableName(Tables(i))))
                ElseIf OtherProject.GetTableType(Tables(i)) = enumTableTypes.Working Then
                    Project.CreateTable(enumTableTypes.Working, Tables(i))
                End If
                ' A failed import stops the loop. The destination may already have been emptied by
                ' then.
                If Not Project.ImportTable(Tables(i), TempFile, False, False) Then Exit For
                ' The entry is logged as an Append and names the source project in its text.
                frmJournal.AddJournalEntry(Tables(i), frmJournal.enumJournalEntry.Append, Project.GetRecordCount(Tables(i), "", ""), "", "Copied from project " & SourceName, "", Date.MinValue, True)
            Next
            RefreshAllForms()
        Catch ex As DbSqlException
            WarningMsg(ex.Message, "", Nothing, False, "WRDB Warning")
        Catch ex As Exception
            ErrorMsg("", ex)
        Finally
            ' The Finally block always clears OtherProject and restores the progress display and
            ' menus, even after a failure.
            OtherProject = Nothing
            ProgressCompleteOverall()
            ProgressComplete()
            EnableMenus(True)
        End Try
    End Sub

    ''' <summary>Imports support tables from the text files (one per table, named after it) in a folder.</summary>
    Friend Sub FileMgmtSupportImport()
        If Not TestConnection() OrElse Not HasTablePermissions(Project) Then Return
        Try
            Dim Folder As String
            ' The Ookii Vista folder dialog is used to pick the folder, starting in MyDataPath().
            Using dlg As New Ookii.Dialogs.WinForms.VistaFolderBrowserDialog
                dlg.Description = "Select the folder holding the support tables (tab-delimited text files named after each table) to import."
                dlg.SelectedPath = MyDataPath()
                If dlg.ShowDialog(Me) <> DialogResult.OK Then Return
                Folder = dlg.SelectedPath
            End Using
            Dim Files As New List(Of String)
            For Each f As String In Directory.GetFiles(Folder, "*.txt")
                ' Only files whose base name IsSupportTable accepts are kept, for example
                ' PCodes.txt is checked as PCodes. Other text files in the folder are ignored.
                If Project.IsSupportTable(Path.GetFileNameWithoutExtension(f)) Then Files.Add(f)
            Next
            ' This check comes before EnableMenus(False), but the Finally block still calls
            ' EnableMenus(True) on this Return.
            If Files.Count = 0 Then
                WarningMsgFmt("No support table files were found in {0}.", Folder.Replace("\", "\\"))
                Return
            End If
            EnableMenus(False)
            For i As Integer = 0 To Files.Count - 1
                Dim TableName As String = Path.GetFileNameWithoutExtension(Files(i))
                WriteProgressOverall(i, Files.Count - 1, "Importing " & TableName)
                ' Tables are imported in the order GetFiles returned them, and the first failed
                ' import ends the run.
                If Not Project.ImportTable(TableName, Files(i), False, False) Then Exit For
            Next
            RefreshAllForms()
        Catch ex As DbSqlException
            WarningMsg(ex.Message, "", Nothing, False, "WRDB Warning")
        Catch ex As Exception
            ErrorMsg("", ex)
        Finally
            ProgressCompleteOverall()
            ProgressComplete()
            EnableMenus(True)
        End Try
    End Sub

    Friend Sub FileMgmtUpgradeWizard()
        Try
            Using frm As New frmUpgradeWiz
                frm.ShowDialog(Me)
            End Using
            ' The project list is reset after the wizard closes, whatever the wizard's result was.
            clsConnections.ResetProjectList()
        Catch ex As Exception
            ErrorMsg("", ex)
        End Try
    End Sub

    ''' <summary>Shows the tables of the project's database with their record counts.</summary>
    Friend Sub FileMgmtExplore()
        Try
            If Not TestConnection() Then Return
            WriteProgress("Getting table list", ProgressBarStyle.Marquee)
            Dim dt As New DataTable
            dt.Columns.Add("Table Name", GetType(String))
            dt.Columns.Add("Table Type", GetType(String))
            dt.Columns.Add("Records", GetType(Integer))
            ' Each table gets one row holding its name, the type Project.GetTableType gives it and
            ' the record count from the database.
            For Each TableName As String In Project.DB.GetTableList
                dt.Rows.Add(TableName, Project.GetTableType(TableName).ToString, Project.DB.GetRecordCount(TableName))
            Next
            ' Progress is ended before the modal viewer opens. The Finally block ends it again for
            ' the error path.
            ProgressComplete()
            Using frm As New frmTableViewer
                ' {1:N0} formats the table count with group separators and no decimals, so 1234
                ' shows as 1,234.
                frm.Text = String.Format("Explore Database: {0} ({1:N0} tables)", Project.Name, dt.Rows.Count)
                frm.dgTable.DataSource = dt
                frm.ShowDialog(Me)
            End Using
        Catch ex As Exception
            ErrorMsg("", ex)
        Finally
            ProgressComplete()
        End Try
    End Sub

#End Region

#Region " Users and messages "

    ''' <summary>Makes the open project the workspace's Shared Project, which holds user status and messages.</summary>
    Friend Sub FileUserProject()
        ' Only a supervisor with an open project may change the Shared Project.
        If Project Is Nothing OrElse Not SupervisorEnabled() Then Return
        clsConnections.SharedProjectName = Project.Name
        ' The shared name is set before SetProjectInfo is called with the project.
        clsConnections.SetProjectInfo(Project)
        ' The interval converts minutes to milliseconds, so 5 minutes gives 300000.
        tmrMessages.Interval = MessageTimerMinutes * 60 * 1000
        tmrMessages.Start()
        WarningMsg(String.Format("Project {0} is now the Shared Project; user status and messages are kept in it.", Project.Name), "", Nothing, False, "Set Shared Project")
    End Sub

    Friend Sub FileUserDisable()
        If Project Is Nothing OrElse Not SupervisorEnabled() Then Return
        ' An empty Shared Project name turns the feature off, and the timer that checks for
        ' messages is stopped.
        clsConnections.SharedProjectName = ""
        clsConnections.SetProjectInfo(Project)
        tmrMessages.Stop()
    End Sub

    ''' <summary>Lists who is using WRDB (user, project, version, status, time) from the Shared Project.</summary>
    Friend Sub FileUserReport()
        Try
            Dim Users As List(Of clsUserInfo) = Project.GetUserInfo()
            Dim dt As New DataTable
            dt.Columns.Add("User", GetType(String))
            dt.Columns.Add("Project", GetType(String))
            dt.Columns.Add("Version", GetType(String))
            dt.Columns.Add("Status", GetType(String))
            dt.Columns.Add("Time Stamp", GetType(Date))
            For Each u As clsUserInfo In Users
                ' Version and Status are converted to text before they go into the string columns.
                dt.Rows.Add(u.UserName, u.ProjectName, u.Version.ToString, u.Status.ToString, u.TimeStamp)
            Next
            Using frm As New frmTableViewer
                frm.Text = "WRDB User Status Report"
                frm.dgTable.DataSource = dt
                frm.ShowDialog(Me)
            End Using
        Catch ex As Exception
            ErrorMsg("", ex)
        End Try
    End Sub

    ''' <summary>Sends a message to another user (or everyone) through the Shared Project.</summary>
    Friend Sub FileUserMsg()
        Try
            ' InputBox returns an empty string on Cancel, so cancelling the recipient box means
            ' all users, as the prompt says.
            Dim Recipient As String = InputBox("Enter the user name of the recipient (leave blank to send to all users):", "Send Message")
            Dim Message As String = InputBox("Enter the message:", "Send Message")
            ' A blank or cancelled message sends nothing.
            If Message.Trim = "" Then Return
            ' The recipient is trimmed, so a name typed with spaces around it still matches. Every
            ' message is sent at Standard priority.
            Project.SendMessage(Recipient.Trim, clsUserMsg.enumPriority.Standard, Message)
        Catch ex As Exception
            ErrorMsg("", ex)
        End Try
    End Sub

    ''' <summary>Shows the messages waiting for this user; False when there were none.</summary>
    Friend Function FileUserCheck() As Boolean
        Dim Messages As List(Of clsUserMsg) = Project.GetMessages()
        ' Nothing and an empty list are treated alike: False, and no box is shown.
        If Messages Is Nothing OrElse Messages.Count = 0 Then Return False
        For Each msg As clsUserMsg In Messages
            ' Each message gets its own modal box. {3} is a line break between the header lines
            ' and the body, and Urgent messages get the warning icon.
            MessageBox.Show(Me, String.Format("From: {0}{3}Sent: {1}{3}{3}{2}", msg.Sender, msg.TimeStamp, msg.Message, vbCrLf), String.Format("WRDB Message ({0})", msg.Priority), MessageBoxButtons.OK,
                            If(msg.Priority = clsUserMsg.enumPriority.Urgent, MessageBoxIcon.Warning, MessageBoxIcon.Information))
        Next
        Return True
    End Function

    Friend Sub FileUserClear()
        ' Cancel in the confirmation leaves every message in place.
        If WarningMsg("Delete all of your messages?", "", Nothing, False, "Clear Messages") = DialogResult.Cancel Then Return
        Project.ClearMessages()
    End Sub

#End Region

#Region " Edit menu "

    ''' <summary>Allows or stops editing of the Master table shown in the active browser.</summary>
    Friend Sub EditMaster()
        If ActiveBrowser Is Nothing Then Return
        ' Confirmation is asked only when editing is being turned on. Turning it off needs no
        ' confirmation.
        If Not AllowEditMaster AndAlso WarningMsg("Master tables normally hold validated data that should not be changed. Do you want to allow editing of the Master table?", "", Nothing, False, "Edit Master Table") = DialogResult.Cancel Then Return
        AllowEditMaster = Not AllowEditMaster
        ' The menu check, the browser caption and the browser menus are updated together so they
        ' all show the new state.
        mnuEditMaster.Checked = AllowEditMaster
        ActiveBrowser.SetCaption()
        EnableBrowserMenus()
    End Sub

    ''' <summary>The file that holds the backup of a table (in the temporary folder, so it lasts for this session).</summary>
    Private Function BackupFileName(ByVal TableName As String) As String
        ' The path depends only on the table name, so every backup of one table uses the same
        ' file: table Working gives Backup_Working.txt in the temp path.
        Return Path.Combine(clsProject.TempPath, "Backup_" & TableName & ".txt")
    End Function

    ''' <summary>Saves the active table so that EditRestore can bring it back after a major edit.</summary>
    Friend Sub EditBackup()
        Try
            If ActiveBrowser Is Nothing OrElse Not TestConnection() Then Return
            WriteProgress("Backing up " & ActiveTableName(), ProgressBarStyle.Marquee)
            ' Unlike EditTransfer, no query string is passed to ExportTable here, and the status
            ' line reports success only when the export returns True.
            If Project.ExportTable(ActiveTableName, BackupFileName(ActiveTableName), "", False) Then
                WriteStatus(String.Format("A backup of table {0} was made; use Edit | Restore Table to return to it.", ActiveTableName), 5)
            End If
        Catch ex As Exception
            ErrorMsg("", ex)
        Finally
            ProgressComplete()
        End Try
    End Sub

    Friend Sub EditRestore()
        Try
            If ActiveBrowser Is Nothing OrElse Not TestConnection() Then Return
            Dim FileName As String = BackupFileName(ActiveTableName)
            ' Only the backup file's presence is checked, so a backup from any earlier call in
            ' this temp path counts.
            If Not File.Exists(FileName) Then
                WarningMsgFmt("No backup of table {0} was made in this session (Edit | Backup Table).", ActiveTableName)
                Return
            End If
            ' The file's last write time is shown as the time the backup was made.
            If WarningMsgFmt("All records of table {0} will be replaced by those of its backup, made at {1}. Continue?", ActiveTableName, File.GetLastWriteTime(FileName)) = DialogResult.Cancel Then Return
            WriteProgress("Restoring " & ActiveTableName(), ProgressBarStyle.Marquee)
            ' All rows of the table are deleted before the backup is imported, so the table ends
            ' up holding exactly the backup's records.
            Project.DB.ExecuteNonQuery("DELETE FROM {0}", Project.DB.AddBrackets(ActiveBrowser.FullTableName))
            Project.ImportTable(ActiveTableName, FileName, False, False)
            Project.UpdateTrackingRecord(ActiveTableName, Project.GetRecordCount(ActiveTableName, "", ""), True, Integer.MinValue)
            frmJournal.AddJournalEntry(ActiveTableName, frmJournal.enumJournalEntry.Restore, Project.GetRecordCount(ActiveTableName, "", ""), "Restored from backup", "", "", Date.MinValue, True)
            ' The grid is refilled and the selected-records browser is closed, because the records
            ' it listed may be gone.
            ActiveBrowser.FillGrid()
            ActiveBrowser.CloseSelectedRecordsBrowser()
        Catch ex As DbSqlException
            WarningMsg(ex.Message, "", Nothing, False, "WRDB Warning")
        Catch ex As Exception
            ErrorMsg("", ex)
        Finally
            ProgressComplete()
        End Try
    End Sub

    ''' <summary>
    ''' Copies the records selected in the active browser's grid (all of them when none is) to the clipboard,
    ''' tab-delimited under the names of the fields shown, as Paste reads them.
    ''' </summary>
    Friend Sub EditCopy()
        If ActiveBrowser Is Nothing Then Return
        With ActiveBrowser.dgBrowser
            ' A row counts as selected when it or one of its cells is (Mono marks no cell of a selected row).
            Dim IsSelected = Function(r As DataGridViewRow) r.Selected OrElse r.Cells.Cast(Of DataGridViewCell).Any(Function(c) c.Selected)
            ' The grid's new-row placeholder is left out of the copy.
            Dim Rows As List(Of DataGridViewRow) = .Rows.Cast(Of DataGridViewRow).Where(Function(r) Not r.IsNewRow).ToList
            ' When any row counts as selected, only those rows are copied. Otherwise every row is
            ' copied.
            If Rows.Any(IsSelected) Then Rows = Rows.Where(IsSelected).ToList
            ' Only visible columns are copied, in the order they are displayed rather than their
            ' internal order.
            Dim Cols As List(Of DataGridViewColumn) = .Columns.Cast(Of DataGridViewColumn).Where(Function(c) c.Visible).OrderBy(Function(c) c.DisplayIndex).ToList
            ' The header line uses DataPropertyName, the bound field names, not the column header
            ' text, so EditPaste can match the fields.
            Dim Lines As New List(Of String) From {String.Join(vbTab, Cols.Select(Function(c) c.DataPropertyName))}
            ' FormattedValue copies each cell as it is shown in the grid.
            Lines.AddRange(Rows.Select(Function(r) String.Join(vbTab, Cols.Select(Function(c) r.Cells(c.Index).FormattedValue))))
            ' With no rows in the grid, the clipboard is left unchanged.
            If Rows.Count > 0 Then Clipboard.SetText(String.Join(vbCrLf, Lines))
        End With
    End Sub

    ''' <summary>
    ''' Imports the tab-delimited records on the clipboard (first line: field names) into the active table;
    ''' those without an owner become the user's, as the records that imports and calculations write are.
    ''' </summary>
    Friend Sub EditPaste()
        If ActiveBrowser Is Nothing OrElse Not Clipboard.ContainsText Then Return
        Dim FileName As String = Path.Combine(clsProject.TempPath, "Paste.txt")
        ' The clipboard text is written to a temp file so that it goes through the same import
        ' path as a file.
        File.WriteAllText(FileName, Clipboard.GetText)
        EditImport(ActiveTableName, FileName)
        ' UpdateOwnerField runs after the import, so it covers the rows just pasted.
        Project.UpdateOwnerField(ActiveTableName)
        ActiveBrowser.FillGrid()
    End Sub

    ''' <summary>Deletes all records of the active table (those of this user unless all owners are shown).</summary>
    Friend Sub EditDelete()
        Try
            If ActiveBrowser Is Nothing OrElse Not TestConnection() Then Return
            ' CheckTableStructure must accept the table, and ShowAllRecordsWarning runs, before
            ' the count is taken.
            If Not CheckTableStructure(ActiveTableName) Then Return
            ShowAllRecordsWarning()
            ' The count is taken before the delete, so the confirmation and the journal entry
            ' report the rows that were deleted.
            Dim Count As Integer = ActiveBrowser.GetEditableRecordCount
            If WarningMsgFmt("All {0:N0} records that you may edit in table {1} will be permanently deleted. Continue?", Count, ActiveTableName) = DialogResult.Cancel Then Return
            ' All rows are deleted only when the browser shows all owners' records and the user is
            ' at least ProjectManager. Otherwise only rows owned by this user are deleted.
            If ActiveBrowser.ShowAllOwnerRecords AndAlso Project.IsMinUserRole(enumRoles.ProjectManager) Then
                Project.DB.ExecuteNonQuery("DELETE FROM {0}", Project.DB.AddBrackets(ActiveBrowser.FullTableName))
            Else
                ' The owner is passed as a command parameter, not placed in the SQL text.
                Using cmd As Data.Common.DbCommand = NewCommand(Project.DB, String.Format("DELETE FROM {0} WHERE Owner={1}", Project.DB.AddBrackets(ActiveBrowser.FullTableName), Project.DB.ParameterName("Own")),
                                                                New List(Of KeyValuePair(Of String, Object)) From {New KeyValuePair(Of String, Object)("Own", clsApplicationSettings.UserName)})
                    cmd.ExecuteNonQuery()
                End Using
            End If
            frmJournal.AddJournalEntry(ActiveTableName, frmJournal.enumJournalEntry.Delete, Count, "All records deleted", "", "", Date.MinValue, False)
            Project.UpdateTrackingRecord(ActiveTableName, Project.GetRecordCount(ActiveTableName, "", ""), True, Integer.MinValue)
            ActiveBrowser.ResetMyTotalRecords()
            ActiveBrowser.FillGrid()
            ActiveBrowser.CloseSelectedRecordsBrowser()
            clsApplicationSettings.ResetEditTime()
        Catch ex As DbSqlException
            WarningMsg(ex.Message, "", Nothing, False, "WRDB Warning")
        Catch ex As Exception
            ErrorMsg("", ex)
        Finally
            ' The journal description is cleared on every exit, including a Cancel in the
            ' confirmation.
            frmJournal.ClearJournalDescription()
        End Try
    End Sub

    ''' <summary>Marks the selected records of the active Working table as validated.</summary>
    Friend Sub EditValidate()
        Try
            ' ConfirmSelection must accept the selection before anything is counted or changed.
            If ActiveBrowser Is Nothing OrElse Not TestConnection() OrElse Not ConfirmSelection() Then Return
            Dim Count As Integer = ActiveBrowser.GetSelectedRecordCount
            If WarningMsgFmt("The {0:N0} selected records in table {1} will be marked as validated. Continue?", Count, ActiveTableName) = DialogResult.Cancel Then Return
            ' Records are matched by RecID against the rows the current user marked Selected_By in
            ' the TempData table. SQLLogical(True) supplies the database's own literal for true.
            Using cmd As Data.Common.DbCommand = NewCommand(Project.DB, String.Format("UPDATE {0} SET Validated={1} WHERE RecID IN (SELECT RecID FROM {2} WHERE Selected_By={3})",
                                       Project.DB.AddBrackets(ActiveBrowser.FullTableName), Project.DB.SQLLogical(True), Project.FullTableName(clsProject.TempData), Project.DB.ParameterName("SelBy")),
                                       New List(Of KeyValuePair(Of String, Object)) From {New KeyValuePair(Of String, Object)("SelBy", clsApplicationSettings.UserName)})
                cmd.ExecuteNonQuery()
            End Using
            frmJournal.AddJournalEntry(ActiveTableName, frmJournal.enumJournalEntry.Validate, Count, "", "", "", Date.MinValue, False)
            ActiveBrowser.FillGrid()
            ActiveBrowser.CloseSelectedRecordsBrowser()
            clsApplicationSettings.ResetEditTime()
        Catch ex As DbSqlException
            WarningMsg(ex.Message, "", Nothing, False, "WRDB Warning")
        Catch ex As Exception
            ErrorMsg("", ex)
        Finally
            frmJournal.ClearJournalDescription()
        End Try
    End Sub

    ''' <summary>Moves the validated records of the active Working table into the project's Master table.</summary>
    Friend Sub EditTransfer()
        Try
            If ActiveBrowser Is Nothing OrElse Not TestConnection() Then Return
            Dim Master As String = Project.MasterTableName
            ' An empty Master name and a missing Master table are both refused before anything is
            ' changed.
            If String.IsNullOrEmpty(Master) OrElse Not Project.DB.TableExists(Master) Then
                WarningMsg("The Master table has not been specified or is missing; set it in the Project Preferences.", "", Nothing, False, "WRDB Warning")
                Return
            End If
            ' This query limits the export to the validated rows of the active table.
            Dim Validated As String = String.Format("SELECT * FROM {0} WHERE Validated={1}", Project.DB.AddBrackets(ActiveBrowser.FullTableName), Project.DB.SQLLogical(True))
            Dim FileName As String = Path.Combine(clsProject.TempPath, "Transfer.txt")
            ' The user confirms before the progress display starts and the menus are disabled.
            If WarningMsgFmt("The validated records of table {0} will be moved to the Master table {1}. Continue?", ActiveTableName, Master) = DialogResult.Cancel Then Return
            WriteProgress("Transferring validated records", ProgressBarStyle.Marquee)
            EnableMenus(False)
            ' The export and then the import must both succeed before the delete below runs, so a
            ' failure returns with the Working rows still in place.
            If Not Project.ExportTable(ActiveTableName, FileName, Validated, False) Then Return
            If Not Project.ImportTable(Master, FileName, True, True) Then Return
            ' ExecuteNonQuery returns the number of rows deleted, and that number is logged as the
            ' count transferred.
            Dim Count As Integer = Project.DB.ExecuteNonQuery("DELETE FROM {0} WHERE Validated={1}", Project.DB.AddBrackets(ActiveBrowser.FullTableName), Project.DB.SQLLogical(True))
            frmJournal.AddJournalEntry(ActiveTableName, frmJournal.enumJournalEntry.Transfer, Count, "", "Transferred to " & Master, "", Date.MinValue, False)
            Project.UpdateTrackingRecord(ActiveTableName, Project.GetRecordCount(ActiveTableName, "", ""), True, Integer.MinValue)
            RefreshAllForms()
            clsApplicationSettings.ResetEditTime()
        Catch ex As DbSqlException
            WarningMsg(ex.Message, "", Nothing, False, "WRDB Warning")
        Catch ex As Exception
            ErrorMsg("", ex)
        Finally
            frmJournal.ClearJournalDescription()
            ProgressComplete()
            EnableMenus(True)
        End Try
    End Sub

#End Region

End Class
