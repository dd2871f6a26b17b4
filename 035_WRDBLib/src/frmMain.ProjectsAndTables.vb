' Implements the main form's File-menu handlers for scripts, workspaces, projects and data tables.
' Most handlers follow one pattern: check the connection or project state, show a modal picker
' form, then act on what was picked. Table opening goes through OpenDataTable, which reuses an
' existing browser or creates a new one. The shared state these handlers read and reset includes
' the current Project, the WRDBForms collection, the login flag, the status bar, SuspendMapUpdate
' and ProgressCancel. The final refresh calls (EnableMenus, EnableBrowserMenus, RefreshAllForms,
' SetTitlebarText) keep menus and open browsers in step with the project after each action.
Imports System.IO
Imports WRDB.Project
Imports WRDB.Project.clsProject
Imports WRDB.DBProviders
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Lets the user pick one R or Python script from the script folder and opens it in the
    ''' matching IDE, passing the quoted script path as the only argument.
    ''' </summary>
    Friend Sub ScriptEdit()
        Try

            Dim myForm As frmSelect = New frmSelect(True)
            myForm.Text = "Select Script to Edit"
            ' Only files directly in the script folder are listed, matching *.r or *.py, and only
            ' file names are shown, so the full path is rebuilt from ScriptDirPath() later.
            For Each fname As String In My.Computer.FileSystem.GetFiles(ScriptDirPath(), FileIO.SearchOption.SearchTopLevelOnly, "*.r", "*.py")
                myForm.lstItems.Items.Add(Path.GetFileName(fname))
            Next
            ' Select All is hidden because only one script can be handed to the IDE; a dialog
            ' closed with OK but nothing selected (index -1) does nothing.
            myForm.btnSelectAll.Visible = False
            If myForm.ShowDialog(Me) = Windows.Forms.DialogResult.OK AndAlso myForm.lstItems.SelectedIndex <> -1 Then
                Dim sName As String = myForm.lstItems.Text
                Dim sPath As String = ""
                ' The extension is compared in upper case, so ".r" and ".R" both go to RStudio;
                ' any other listed file is treated as Python.
                If Path.GetExtension(sName).ToUpper = ".R" Then
                    ' RPathsExist runs before the RStudio path is built; when it returns False the
                    ' sub exits without launching anything.
                    If Not RPathsExist() Then Exit Sub
                    sPath = Path.Combine(MainWRDB.RStudioDir, "RStudio.exe")
                    frmInfoMsg.ShowInfoMsg("Edit Scripts", "If you want your R Scripts to operate on the currently selected data, use df <- read.csv(""Selected Data.txt"",sep=""\\t"") to load the data into a data frame. This file is automatically exported before the script is run and can be in either of two formats (specified under File | Preferences | Application Options).\n\nThe WRDB_Records option creates a file that contains all the normal WRDB columns (STATION_ID, DATE_TIME, PCODE, RESULT, etc.). If you want to further filter the data, use the subset command like this: df2 <- subset(df,PCODE == ""TEMP"" && as.Date(DATE_TIME) < as.Date(""1997-01-01"")) and then reference the data by these columns: x <- df$DATE_TIME; y <- df$RESULT.\n\nThe Cross_Tab option creates a file that contains these columns: STATION_ID, DATE_TIME, [one column for each available PCode]. To use data in this format you could subset the data by Station_ID and perhaps date range and then reference the data by column name: x <- df$Date_Time; y <- df$COND.\n\nYour R scripts can be written to automatically produce an output file (text, html, png, pdf, etc.). This is done using sink(file=""outfile.txt"") or options(device = ""png""). All newly created files are automatically displayed by WRDB using the programs associated with the file extensions (e.g., Acrobat Reader for PDF files).")
                Else
                    If Not PyPathsExist() Then Exit Sub
                    sPath = Path.Combine(MainWRDB.PyCharmDir, "PyCharm64.exe")
                    frmInfoMsg.ShowInfoMsg("Edit Scripts", "If you want your Python Scripts to operate on the currently selected data, use: IMPORT PANDAS then df = pandas.read_csv(""Selected Data.txt"", delimiter=""\\t"") to load the data into a data frame. This file is automatically exported before the script is run and can be in either of two formats (specified under File | Preferences | Application Options).\n\nThe WRDB_Records option creates a file that contains all the normal WRDB columns (STATION_ID, DATE_TIME, PCODE, RESULT, etc.). If you want to further filter the data, use these commands: filter_Temp=df['PCODE']=='TEMP' and then df_Temp=df[filter_Temp] and reference the data by these columns: x=df[DATE_TIME] and y=df['RESULT'].\n\nThe Cross_Tab option creates a file that contains these columns: STATION_ID, DATE_TIME, [one column for each available PCode]. To use data in this format you could subset the data by Station_ID and perhaps date range and then reference the data by column name: x=df['DATE_TIME'] and y=df['COND'].\n\nYour scripts can be written to automatically produce an output file (text, html, png, pdf, etc.). This is done using w=open('outfile.txt',mode='w') and print(df, file=w). All newly created files are automatically displayed by WRDB using the programs associated with the file extensions (e.g., Acrobat Reader for PDF files).")
                End If
                Try
                    ' Both the folder and the executable are checked so a missing IDE produces a
                    ' warning instead of a failed process start.
                    If Not (My.Computer.FileSystem.DirectoryExists(Path.GetDirectoryName(sPath)) AndAlso My.Computer.FileSystem.FileExists(sPath)) Then
                        ' Messages in this file pass literal \n and \t sequences to the message
                        ' routines, so backslashes in the path are doubled to keep them from being
                        ' read as such sequences.
                        WarningMsg(String.Format("The IDE executable was not found ({0}); please check your application preferences.", sPath.Replace("\", "\\")), "", Nothing, False, "WRDB Warning")
                        Exit Sub
                    End If
                    System.Diagnostics.Process.Start(sPath, """" & Path.Combine(ScriptDirPath(), myForm.lstItems.Text) & """")
                Catch ex As System.ComponentModel.Win32Exception
                    ErrorMsg(String.Format("The file extension {0} is not associated with any program. You should create an appropriate file association by using File Explorer to browse to the R Script folder, right-click on one of these file types, select Open With..., and browse to the RStudio executable (recommended). Thereafter RStudio will be automatically used to edit the file.", Path.GetExtension(myForm.lstItems.Text)), ex)
                Catch ex As Exception
                    ErrorMsg("", ex)
                End Try
            End If
            myForm.Dispose()
            myForm = Nothing
        Catch ex As System.Exception
            ErrorMsg("", ex)

        End Try
    End Sub

    ''' <summary>
    ''' Lists the *.r and *.rmd files in the script folder and deletes every entry the user selects,
    ''' with no further confirmation after OK.
    ''' </summary>
    Friend Sub ScriptDelete()
        Try
            If Not RPathsExist() Then Exit Sub
            Dim myForm As frmSelect = New frmSelect(True)
            myForm.Text = "Select R Scripts to Delete"
            For Each fname As String In My.Computer.FileSystem.GetFiles(ScriptDirPath(), FileIO.SearchOption.SearchTopLevelOnly, "*.r", "*.rmd")
                myForm.lstItems.Items.Add(Path.GetFileName(fname))
            Next
            If myForm.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                ' SelectedItems holds file names only, so each is joined with the script folder
                ' before deletion.
                For Each fname As String In myForm.lstItems.SelectedItems
                    My.Computer.FileSystem.DeleteFile(Path.Combine(ScriptDirPath(), fname))
                Next
            End If
            myForm.Dispose()
            myForm = Nothing
        Catch ex As System.Exception
            ErrorMsg("", ex)

        End Try
    End Sub

    ''' <summary>
    ''' Switches the application to the workspace defined by a chosen WRDB6.ini and then prompts for
    ''' a project; returns True when the switch happened, and False on cancel, declined creation or
    ''' error.
    ''' </summary>
    Friend Function FileSelectWorkspace() As Boolean
        Try
            Dim d As New System.Windows.Forms.OpenFileDialog()
            d.AutoUpgradeEnabled = True
            ' CheckFileExists is off so the user can point at a folder without a WRDB6.ini and
            ' then decide whether to create one.
            d.CheckFileExists = False
            d.CheckPathExists = True
            d.FileName = "WRDB6.ini"
            d.Filter = "WRDB 6 workspace configuration file|WRDB6.ini"
            d.InitialDirectory = clsApplicationSettings.AppDataPath
            d.Multiselect = False
            d.Title = "Browse to select WRDB workspace configuration file that will define the Project Workspace:"
            If d.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                Dim sPath As String = d.FileName
                If Not My.Computer.FileSystem.FileExists(sPath) Then
                    ' Cancel on this warning aborts before any state changes; any other answer
                    ' goes on as if a new empty file is wanted.
                    If WarningMsg("A WRDB workspace configuration file was not found in the folder you selected. Do you want to create a new empty file?", "", Nothing, False, "WRDB Warning") = DialogResult.Cancel Then
                        Return False
                    End If
                End If
                ' Open forms are closed before AppDataPath and MainWRDB change, so no form keeps
                ' working with the old workspace's settings.
                CloseAllForms()
                clsApplicationSettings.AppDataPath = Path.GetDirectoryName(sPath)
                ' MainWRDB is rebuilt after AppDataPath points at the new folder, and only then is
                ' the user asked to open a project in that workspace.
                MainWRDB = New clsWRDB()
                FileOpenProject()
                Return True
            Else
                Return False
            End If
        Catch ex As System.Exception
            ErrorMsg("", ex)

        End Try
    End Function

    ''' <summary>
    ''' Creates a project from a name and description, runs project preferences, then opens the
    ''' project; returns False on cancel or on a database error while creating it, True otherwise.
    ''' </summary>
    Friend Function FileNewProject() As Boolean
        Try
            Dim strName As String = ""
            Dim myForm As frmCreateProject
            Dim strDescrip As String = ""
            ' The loop reshows the form with the text already typed until the name is not in the
            ' project list. Example: entering an existing name shows the warning and reopens the
            ' form with both fields filled.
            Do
                myForm = New frmCreateProject
                myForm.txtProjectName.Text = strName
                myForm.txtDescription.Text = strDescrip
                If myForm.ShowDialog(Me) = Windows.Forms.DialogResult.Cancel Then
                    myForm.Dispose()
                    Return False
                End If
                strName = myForm.txtProjectName.Text
                strDescrip = myForm.txtDescription.Text
                myForm = Nothing
                If Not clsConnections.GetProjectList().ContainsKey(strName) Then Exit Do
                WarningMsg("This project name already exists; please enter a unique project name.", "", Nothing, False, "WRDB Warning")
            Loop
            Try
                ' DbSqlException from the constructor is shown as a warning and the function
                ' returns False before any preferences are shown.
                Project = New clsProject(strName, False)
                Project.Description = strDescrip
            Catch ex As DBProviders.DbSqlException
                WarningMsg(ex.Message, "", Nothing, False, "WRDB Warning")
                Return False
            End Try
            ' A blank desktop graphic is given the default bitmap from DLLPath.
            If Project.DesktopGraphicFile = "" Then Project.DesktopGraphicFile = DLLPath & "\TALVONORGray.bmp"
            ' Now run the preferences form - project level
            Dim oFrm As New frmPrefs
            ' The project is opened and wired up only when preferences are confirmed; the function
            ' still returns True when preferences are cancelled.
            If oFrm.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                ' Open the new project
                SetProject(strName, False, True)
                ' A new project with no Working tables offers to create one at once through
                ' FileNewWorking.
                If Project.GetTableList(enumTableTypes.Working).Count = 0 Then
                    If MessageBox.Show("No Working tables were found. Do you want to create a new, empty Working table and open it?", "Warning", MessageBoxButtons.YesNo, MessageBoxIcon.Information) = DialogResult.Yes Then
                        FileNewWorking()
                    End If
                End If
                Me.Refresh()
                EnableBrowserMenus()
                RefreshAllForms()
                mnuFileLogin.Checked = Project.IsLoggedIn
                tbLogin.Checked = mnuFileLogin.Checked
                ' Progress events from the new Project are routed to this form's handler.
                AddHandler Project.Progress, AddressOf Me.Project_Progress
            End If
            oFrm.Dispose()
            oFrm = Nothing
            ' The cached project list is reset so the next lookup includes the newly created
            ' project.
            clsConnections.ResetProjectList()
            Return True
        Catch ex As System.Exception
            ErrorMsg("", ex)

        End Try
    End Function

    ''' <summary>
    ''' Shows the project picker and makes the selected project current, records it in the MRU list
    ''' and hooks its Progress event.
    ''' </summary>
    Friend Sub FileOpenProject()
        Try
            Dim oForm As New frmProject
            ' The shared-project link is enabled only when a project is already loaded and logged
            ' in.
            oForm.lnkSharedProject.Enabled = Project IsNot Nothing AndAlso Project.IsLoggedIn
            If oForm.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                If oForm.lvwProjects.SelectedItems.Count > 0 Then
                    SetProject(oForm.lvwProjects.SelectedItems(0).Text, False, True)
                End If
                ' With no selection SetProject is skipped, so Project keeps its previous value; if
                ' none was loaded the rest is skipped.
                If Project Is Nothing Then Exit Sub
                AddMruProject()
                Me.Refresh()
                AddHandler Project.Progress, AddressOf Me.Project_Progress
            End If
            ' Preferences are saved whenever the shared-project link was used, whatever button
            ' closed the dialog.
            If oForm.SharedProjectClicked Then Project.SavePreferences()
            oForm.Dispose()
            oForm = Nothing
        Catch ex As System.Exception
            ErrorMsg("", ex)

        End Try
    End Sub

    ''' <summary>
    ''' Runs the project preferences form and reloads the project only when a setting that changes
    ''' how data is read was altered.
    ''' </summary>
    Friend Sub FileProjectPrefs()
        Try
            ' QueryOption, ExtendedFieldSize and the login state are captured before the dialog so
            ' they can be compared or restored afterwards.
            Dim currentQueryOption As enumQueryOption = Project.QueryOption
            Dim nourishdb As Boolean = Project.ExtendedFieldSize
            Dim oFrm As New frmPrefs
            Dim IsLoggedIn As Boolean = Project.IsLoggedIn
            Dim r As DialogResult = oFrm.ShowDialog(Me)
            If r = Windows.Forms.DialogResult.OK Then
                ' Either change forces SetProject on the same name; other preference changes only
                ' refresh menus and forms.
                If Not (currentQueryOption = Project.QueryOption) Or Not (nourishdb = Project.ExtendedFieldSize) Then
                    SetProject(Project.Name, False, False)
                End If
                EnableBrowserMenus()
                RefreshAllForms()
            End If
            ' A session that was logged out before the dialog is returned to logged out, even if
            ' the preferences form logged in.
            If Not IsLoggedIn Then Project.IsLoggedIn = False
            oFrm.Dispose()
            EnableBrowserMenus()
            SetTitlebarText()
            Me.Refresh()
        Catch ex As System.Exception
            ErrorMsg("", ex)

        End Try
    End Sub

    ''' <summary>
    ''' Creates a new Working table, opens it in a browser, optionally offers an import and journals
    ''' the creation; returns the table name, or "" on cancel or any failure.
    ''' </summary>
    Friend Function FileNewWorking(Optional ByVal OfferToImport As Boolean = True) As String
        Try
            If Not TestConnection() Then Return ""
            If Not HasTablePermissions(Project) Then Return ""
            ' The Tracking table structure is checked before frmTracking opens in Create mode.
            CheckTableStructure("Tracking")
            Dim myForm As New frmTracking(frmTracking.enumTrackingMode.Create, "", "")
            If myForm.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                Dim tblName As String = myForm.txtTableName.Text
                Project.CreateTable(enumTableTypes.Working, tblName)
                StatusBarPanelText.Text = "Opening " & tblName & "..."
                Application.UseWaitCursor = True
                Dim newBrowser As New frmBrowser(tblName, enumTableTypes.Working, Project, "")
                ' In MDI mode the browser becomes a child of the main form, and its own toolbar is
                ' shown only then.
                If MainForm.IsMdiContainer Then
                    newBrowser.MdiParent = MainForm
                End If
                newBrowser.tbMain.Visible = MainForm.IsMdiContainer
                newBrowser.Show()
                newBrowser.FillGrid()
                Application.UseWaitCursor = False
                ' The count comes from the browser after FillGrid has run, so it reflects what the
                ' grid loaded.
                StatusBarPanelText.Text = String.Format("{0:N0} records from {1} are displayed", newBrowser.MyNumRecords, tblName)
                newBrowser = Nothing
                If OfferToImport Then
                    ' The import prompt is skipped when OfferToImport is False or in expert mode;
                    ' OK on the prompt goes straight to EditImportFile.
                    If Not MainWRDB.ExpertMode Then
                        If WarningMsg("The new table has been created and the empty browser is displayed. Do you now want to import data to this table?\n\n\t\b Click 'OK' to select the file you want to import then the WRDB import form.\n\t\b Click 'Cancel' to import data later or use an alternative method to enter data.", "", Nothing, False, "Create New Working Table") = DialogResult.OK Then EditImportFile("")
                    End If
                End If
                ' The journal entry is written only after the table exists and the browser is
                ' open, so a cancelled or failed creation leaves no entry.
                Call frmJournal.AddJournalEntry(tblName, frmJournal.enumJournalEntry.CreateTbl, 0, "", "", "", Date.MinValue, False)
                Return tblName
            Else
                Return ""
            End If
        Catch ex As DBProviders.DbSqlException
            WarningMsg(ex.Message, "", Nothing, False, "WRDB Warning")
            Return ""
        Catch ex As System.Exception
            ErrorMsg("", ex)
            Return ""
        Finally
            ' On every path, success, cancel or error, the pending journal description is cleared
            ' and progress is marked complete.
            frmJournal.ClearJournalDescription()

            MainForm.ProgressComplete()
        End Try
    End Function

    ''' <summary>
    ''' Opens each Working table chosen in the open dialog through OpenDataTable; menus are
    ''' re-enabled on every exit.
    ''' </summary>
    Friend Sub FileOpenWorking()
        Try
            If Project Is Nothing Then Exit Sub
            If Not TestConnection() Then Exit Sub
            Dim oForm As New frmOpen(Project, True, "", enumTableTypes.Working)
            If oForm.ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then
                Exit Sub
            End If
            For Each tbl As String In oForm.SelectedTables
                OpenDataTable(tbl)
            Next
            oForm = Nothing
        Catch ex As System.Exception
            ErrorMsg("", ex)

        Finally
            EnableMenus(True)
        End Try
    End Sub

    ''' <summary>
    ''' Opens a Master table, defaulting to the project's Master table name when none is passed.
    ''' </summary>
    Friend Sub FileOpenMaster(Optional ByVal _TableName As String = "")
        Try
            If Project Is Nothing Then Exit Sub
            If Not TestConnection() Then Exit Sub
            Dim tblName As String = IIf(_TableName = "", Project.MasterTableName, _TableName)
            ' A picker is skipped only when the project has exactly one Master table and it is the
            ' requested one. Example: a list of {"Master"} with "Master" requested opens it
            ' directly; two listed tables show the dialog with the requested one preselected.
            If Project.MasterTableList.Count = 1 And Project.MasterTableList.Contains(tblName) Then
                If Project.DB.TableViewExists(tblName) Then
                    OpenDataTable(tblName)
                Else
                    WarningMsg("The Master table has not been specified or is missing, so it cannot be opened.", "", Nothing, False, "WRDB Warning")
                    Exit Sub
                End If
            Else
                Dim oForm As New frmOpen(Project, True, tblName, enumTableTypes.Master)
                If oForm.ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then
                    Exit Sub
                End If
                For Each tbl As String In oForm.SelectedTables
                    OpenDataTable(tbl)
                    ' Tables picked here that are not yet registered as Master tables are added to
                    ' the project's Master list.
                    If Not Project.MasterTableList.Contains(tbl) Then Project.MasterTableAdd(tbl)
                Next
                oForm = Nothing
            End If
            ' Opening a Master table turns Master editing off, and the menu check is cleared to
            ' match.
            AllowEditMaster = False
            mnuEditMaster.Checked = False
        Catch ex As System.Exception
            ErrorMsg("", ex)

        Finally
            EnableMenus(True)
        End Try
    End Sub

    ''' <summary>
    ''' Opens a Working or Master table from another project on the same server, allowed only for
    ''' the four client/server database types listed.
    ''' </summary>
    Friend Sub FileOpenAlternate()
        Try
            If Project Is Nothing Then Exit Sub
            If Not TestConnection() Then Exit Sub
            Select Case Project.DB.DatabaseType
                Case clsDB.enumDBType.SQL_Server, clsDB.enumDBType.ORACLE, clsDB.enumDBType.MYSQL, clsDB.enumDBType.FIREBIRD
                    frmInfoMsg.ShowInfoMsg("Open Alternate Data Table", "This will allow you to open Working or Master tables from other Projects that store their data on the same server as the current project. This feature is only available for projects utilizing client/server data providers SQL Server, Oracle, MySQL, and Firebird.\n\nPlease note that alternate data tables likely utilize a completely different set of Support tables than the current project, so you may see unfamiliar Station IDs and/or PCodes (for example) that have no corresponding support records in this project. You can still perform all query operations on the table but will not see the corresponding descriptions, etc.")
                    Dim oForm As New frmOpenAlternate()
                    ProgressComplete()
                    If oForm.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                        ' The chosen table opens against the chosen project, not the current one,
                        ' so table checks and the browser use that project's database.
                        OpenDataTable(oForm.SelectedTable, oForm.SelectedProject)
                        oForm = Nothing
                    End If
                Case Else
                    WarningMsg("This feature allows you to open Working or Master tables from other Projects that store their data on the same server as the current project. This feature is only available for projects utilizing client/server data providers SQL Server, Oracle, MySQL, and Firebird. Because the current project is not using one of these database types, this feature is not available to you.", "", Nothing, False, "WRDB Warning")
            End Select
        Catch ex As System.Exception
            ErrorMsg("", ex)

        Finally
            EnableMenus(True)
        End Try
    End Sub

    ''' <summary>
    ''' Shows a table in a browser, reusing an open browser for the same table name; returns True
    ''' when a browser is shown and False when checks fail or an error occurs.
    ''' </summary>
    Friend Function OpenDataTable(ByVal TableName As String, Optional ByVal SelectedProject As clsProject = Nothing, Optional ByVal FormCaption As String = "") As Boolean
        Try
            ' A missing project argument means the current Project.
            If SelectedProject Is Nothing Then SelectedProject = Project
            If Not CheckSupportTablesExist() Then Return False
            If FormCaption = "" Then FormCaption = RemoveBrackets(TableName)
            For Each oForm As Form In WRDBForms
                If TypeOf (oForm) Is frmBrowser Then
                    Dim br As frmBrowser = CType(oForm, frmBrowser)
                    ' Names are compared with brackets removed and the match is on table name
                    ' alone; a hit re-captions, reloads and activates that browser instead of
                    ' opening a second one.
                    If StringsEqual(br.TableName, RemoveBrackets(TableName)) Then
                        br.SetCaption(FormCaption)
                        br.FillGrid()
                        br.Activate()
                        Return True
                    End If
                End If
            Next
            ' The name may refer to a table or a view; if neither exists in the selected project's
            ' database, a warning is shown and nothing opens.
            If Not SelectedProject.DB.TableExists(TableName) AndAlso Not SelectedProject.DB.ViewExists(TableName) Then
                WarningMsgFmt("The table {0} cannot be found.", TableName)
                Return False
            End If
            ' ProgressCancel is cleared before the structure check and grid fill so an earlier
            ' cancel request does not stop this load.
            ProgressCancel = False
            If Not CheckDataTableStructure(TableName, SelectedProject) Then Return False

            ' Map updates are suspended while the browser loads and are resumed on both the
            ' success and the error path.
            SuspendMapUpdate = True
            StatusBarPanelText.Text = "Opening " & FormCaption & "..."
            Application.DoEvents()
            Dim newBrowser As New frmBrowser(TableName, SelectedProject.GetTableType(TableName), SelectedProject, FormCaption)
            With newBrowser
                If MainForm.IsMdiContainer Then
                    .MdiParent = MainForm
                Else
                    ' Outside MDI mode the browser is placed using the saved window position
                    ' rather than the default.
                    newBrowser.StartPosition = Windows.Forms.FormStartPosition.Manual
                    GetWindowPos("WRDB6", newBrowser)
                End If

                EnableMenus(True)
                .Show()
                ' All owners' records are shown when the current project is logged in, the user's
                ' role is at least ProjectManager, or the table is Master or Temporary. Example: a
                ' plain user, not logged in, opening a Working table sees only their own records.
                .ShowAllOwnerRecords = (Project.IsLoggedIn OrElse Project.IsMinUserRole(clsProject.enumRoles.ProjectManager) OrElse (SelectedProject.GetTableType(TableName) = enumTableTypes.Master OrElse SelectedProject.GetTableType(TableName) = enumTableTypes.Temporary))
                mnuEditShowAll.Checked = .ShowAllOwnerRecords
                ActiveBrowser.mnuOptionsShowAll.Checked = .ShowAllOwnerRecords
                .FillGrid()
                ' A negative total is left to ProgressComplete instead of being reported as a
                ' record count.
                If .MyTotalRecords < 0 Then
                    ProgressComplete()
                Else
                    StatusBarPanelText.Text = String.Format("{0:N0} records found in table {1}", .MyTotalRecords, .TableName)
                End If
            End With
            SuspendMapUpdate = False
            Return True
        Catch ex As System.Exception
            ErrorMsg("", ex)

            SuspendMapUpdate = False
            ProgressComplete()
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Opens the single Support tables form after checking the connection and the Support tables'
    ''' existence and structure.
    ''' </summary>
    Friend Sub FileOpenSupport()
        Try
            If Not TestConnection() Then Exit Sub
            If Not CheckSupportTablesExist() Then Exit Sub
            If Not CheckSupportTableStructures() Then Exit Sub
            Dim sForm As New frmSupport
            With sForm
                ' Open forms are looked up by caption; if one exists it is focused and the newly
                ' built form is disposed, so only one Support form is open at a time.
                If WRDBForms.Contains(.Text) Then
                    WRDBForms(.Text).focus()
                    sForm.Dispose()
                    sForm = Nothing
                    Exit Sub
                Else
                    GetWindowPos("WRDB6", sForm)
                    ' Menus are disabled while the modeless form is shown; the Finally block
                    ' re-enables them on every exit, including right after Show returns.
                    EnableMenus(False)
                    .Show(Me)
                End If
            End With
        Catch ex As System.Exception
            ErrorMsg("", ex)

        Finally
            EnableMenus(True)
        End Try
    End Sub

    ''' <summary>
    ''' Toggles the login state. Logging out limits each Working browser to the user's own records;
    ''' logging in goes through SupervisorEnabled.
    ''' </summary>
    Private Sub FileLogin()
        If Project.IsLoggedIn Then
            Project.IsLoggedIn = False
            For Each oForm As Form In WRDBForms
                If TypeOf (oForm) Is frmBrowser Then
                    With CType(oForm, frmBrowser)
                        If .TableType = enumTableTypes.Working Then
                            .ShowAllOwnerRecords = False
                            .FillGrid()
                            ' Each Working browser's selected-records browser is closed along with
                            ' the switch to own records only.
                            .CloseSelectedRecordsBrowser()
                        End If
                    End With
                End If
            Next
        Else
            SupervisorEnabled()
        End If
        ' Menu and toolbar checks are read back from Project, so they reflect the outcome of
        ' SupervisorEnabled rather than assuming the login succeeded.
        mnuFileLogin.Checked = Project.IsLoggedIn
        tbLogin.Checked = Project.IsLoggedIn
        SetTitlebarText()
        ' Every open browser is refilled under the new login state, including Working browsers
        ' already refilled during logout.
        For Each oForm As Form In WRDBForms
            If TypeOf (oForm) Is frmBrowser Then
                CType(oForm, frmBrowser).FillGrid()
            End If
        Next
        EnableBrowserMenus()
    End Sub

End Class
