' Builds and handles the main form's dynamic menus: saved queries and saved reports/exports listed
' from .sql and .rpt files in project folders, a reporting-server menu listed from report names
' kept in project settings, and a scripts menu listing R and Python files. Each DropDownOpening
' handler first strips the entries it added on the last opening and detaches their Click handlers,
' then rebuilds them, so every opening shows the folder or settings as they are at that moment.
' Running a script refreshes the user's selected records into "Selected Data.txt" in the scripts
' folder. It then starts a watcher that opens each output file the script writes, and launches the
' interpreter or IDE.
Imports System.IO
Imports WRDB.Project
Imports WRDB.Reports

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region "Saved Reports"
    Private Sub mnuSelectSaved_DropDownOpening(sender As Object, e As EventArgs) Handles mnuSelectSaved.DropDownOpening
        ' A disabled select menu leaves the list exactly as it was, with no rescan of the folder.
        If Not mnuSelect.Enabled Then Exit Sub
        Dim items As ToolStripItemCollection = mnuSelectSaved.DropDownItems
        ' Items 0 to 3 are fixed entries and stay. Only entries from index 4 on are removed,
        ' walking backwards so removal does not shift indexes still to be visited. Detaching the
        ' handler first keeps no stale Click hook on a discarded item.
        For d = items.Count - 1 To 4 Step -1
            RemoveHandler items.Item(d).Click, AddressOf SelectClicked
            items.RemoveAt(d)
        Next
        ' With the folder missing, the user is warned and the menu keeps only its fixed items.
        If Not My.Computer.FileSystem.DirectoryExists(Project.SQLDir) Then
            WarningMsgFmt("The specified path to saved queries could not be accessed: {0}; please check your network connections and/or Project Preferences.", Project.SQLDir.Replace("\", "\\"))
            Exit Sub
        End If
        ' Only the top level of the folder is scanned, and the extension is dropped for display.
        ' For example, "nitrate.sql" shows as the Proper form of "nitrate", while "MyQuery.sql"
        ' shows as "MyQuery".
        For Each pth In My.Computer.FileSystem.GetFiles(CStr(TestNull(Project.SQLDir, MyDataPath())), FileIO.SearchOption.SearchTopLevelOnly, "*.sql")
            Dim item As String = Path.GetFileNameWithoutExtension(pth)
            ' Names typed all in lower case are shown in proper case, while mixed-case names are
            ' kept as typed. The menu text is later used as the file name, so SelectSaved looks
            ' it up ignoring case.
            If item = item.ToLower() Then item = Proper(item)
            Dim itm As New ToolStripMenuItem(item)
            items.Add(itm)
            AddHandler itm.Click, AddressOf SelectClicked
        Next
    End Sub

    ''' <summary>
    ''' One handler serves both the report and the export menu. The sender decides which dropdown is
    ''' rebuilt, while both read the same .rpt folder.
    ''' </summary>
    Private Sub mnuSaved_DropDownOpening(sender As Object, e As EventArgs) Handles mnuRptSaved.DropDownOpening, mnuExportSaved.DropDownOpening
        Dim thisSender As ToolStripMenuItem = sender
        If Not thisSender.Enabled Then Exit Sub
        Dim items As ToolStripItemCollection = thisSender.DropDownItems
        For d = items.Count - 1 To 4 Step -1
            RemoveHandler items.Item(d).Click, AddressOf SavedReportClicked
            items.RemoveAt(d)
        Next
        If Not My.Computer.FileSystem.DirectoryExists(Project.RptDir) Then
            ' Cancelling the prompt leaves the folder uncreated and the menu with its fixed items
            ' only. Any other answer creates the folder, which then lists nothing until .rpt files
            ' are saved there.
            If WarningMsgFmt("The specified path to saved reports/exports could not be accessed: {0}; do you want to create the directory?", Project.RptDir.Replace("\", "\\")) = DialogResult.Cancel Then Exit Sub
            My.Computer.FileSystem.CreateDirectory(Project.RptDir)
        End If
        For Each pth In My.Computer.FileSystem.GetFiles(CStr(TestNull(Project.RptDir, MyDataPath())), FileIO.SearchOption.SearchTopLevelOnly, "*.rpt")
            Dim item As String = Path.GetFileNameWithoutExtension(pth)
            If item = item.ToLower() Then item = Proper(item)
            Dim itm As New ToolStripMenuItem(item)
            items.Add(itm)
            AddHandler itm.Click, AddressOf SavedReportClicked
        Next
    End Sub

    ''' <summary>
    ''' The menu text, possibly re-cased by Proper, is passed as the query name.
    ''' </summary>
    Private Sub SelectClicked(sender As Object, e As System.EventArgs)
        SelectSaved(DirectCast(sender, ToolStripMenuItem).Text)
    End Sub

    Private Sub SavedReportClicked(sender As Object, e As System.EventArgs)
        ' The file path is rebuilt from the displayed text, e.g. "Monthly" becomes
        ' RptDir\Monthly.rpt, and the result of SavedFile is what is then checked and read.
        Dim name As String = DirectCast(sender, ToolStripItem).Text
        Dim pth As String = Path.Combine(Project.RptDir, Path.ChangeExtension(name, ".rpt"))
        pth = SavedFile(pth)
        ' If the resolved file does not exist, the click does nothing.
        If My.Computer.FileSystem.FileExists(pth) Then
            Dim sql As String = My.Computer.FileSystem.ReadAllText(pth)
            ' Both saved menus share this handler, so the parent item tells an export click from a
            ' report click. The file's whole text goes to OutputExport or OutputReport.
            If DirectCast(sender, ToolStripMenuItem).OwnerItem Is mnuExportSaved Then
                OutputExport(Path.GetFileNameWithoutExtension(pth), False, False, "", My.Computer.FileSystem.ReadAllText(pth))
            Else
                OutputReport(enumReportType.SavedReport, False, name, sql)
            End If
        End If
    End Sub
#End Region

#Region "SQL Server Reporting"
    ''' <summary>
    ''' Merges two stored forms of the report list into display name to report entries. The older
    ''' single key holds entries separated by ':' as "name&lt;tab&gt;value" or "name=value". For
    ''' example, "Flow=FlowRpt:Temp=TempRpt" gives Flow to FlowRpt and Temp to TempRpt.
    ''' </summary>
    Private Function dictReports() As Dictionary(Of String, String)
        Dim ret As New Dictionary(Of String, String)
        Dim clsProjSettings As New clsProjectSettings(Project)
        For Each Report As String In clsProjSettings.GetKey(enumKey.SQL_Reports, "").Split(CChar(":"))
            Dim Rpt() As String = Report.Split(CChar(IIf(Report.Contains(vbTab), vbTab, "=")))
            ' Pieces that do not split into exactly two parts are skipped. A name repeated in this
            ' list makes Add throw.
            If Rpt.Length = 2 Then ret.Add(Rpt(0), Rpt(1))
        Next
        ' The numbered keys are read as "SQL_Report_1" up to "SQL_Report_N", where N is the stored
        ' count and a non-numeric count reads as 0. Entries with an empty side, or with a name
        ' already taken from the older key, are skipped.
        Dim cntReports As Integer = CInt(Val(clsProjSettings.GetKey(enumKey.SQL_NumReports, "0")))
        For d = 1 To cntReports
            Dim Rpt() As String = clsProjSettings.GetKey(enumKey.SQL_Report_.ToString & d, "").Split(CChar("="))
            If Rpt.Length = 2 AndAlso Rpt(0) <> "" AndAlso Rpt(1) <> "" AndAlso Not ret.ContainsKey(Rpt(0)) Then ret.Add(Rpt(0), Rpt(1))
        Next
        Return ret
    End Function

    ''' <summary>
    ''' Shows the configuration dialog seeded from project settings. On OK it writes back the server
    ''' values and rewrites the report list in numbered form only.
    ''' </summary>
    Private Sub SQLConfig()
        Try
            Dim clsProjSettings As New clsProjectSettings(Project)
            With New frmConfig(clsProjSettings.GetKey(enumKey.SQL_ServerURL, ""), _
                               clsProjSettings.GetKey(enumKey.UserName, ""), _
                               clsProjSettings.GetKey(enumKey.Password, ""), _
                               clsProjSettings.GetKey(enumKey.SQL_ReportPath, ""), _
                               clsProjSettings.GetKey(enumKey.SQL_ReportDir, ""), _
                               CInt(clsProjSettings.GetKey(enumKey.Timeout, "30")), _
                               Project, _
                               ActiveBrowser.ShowAllOwnerRecords, _
                               dictReports())
                If .ShowDialog(Me) = DialogResult.OK Then
                    clsProjSettings.SetKey(enumKey.SQL_ServerURL, .ServerURL)
                    clsProjSettings.SetKey(enumKey.UserName, .UserName)
                    clsProjSettings.SetKey(enumKey.Password, .Password)
                    clsProjSettings.SetKey(enumKey.SQL_ReportPath, .ReportPath)
                    clsProjSettings.SetKey(enumKey.Timeout, .Timeout.ToString)
                    clsProjSettings.SetKey(enumKey.SQL_ReportDir, .ReportDir)
                    ' The older single-key list is removed so that, after saving, dictReports
                    ' reads only the numbered keys. Numbered keys beyond the new count are left
                    ' behind but are never read, because the loop stops at SQL_NumReports.
                    clsProjSettings.RemoveKey(enumKey.SQL_Reports)
                    clsProjSettings.SetKey(enumKey.SQL_NumReports, .dictReports.Count.ToString)
                    Dim d = 1
                    For Each pair In .dictReports
                        clsProjSettings.SetKey(enumKey.SQL_Report_.ToString & d, String.Format("{0}={1}", pair.Key, pair.Value))
                        d += 1
                    Next
                End If
            End With
            ' Settings are saved after the dialog closes, whatever button closed it.
            clsProjSettings.Save()
        Catch ex As Exception
            ErrorMsg("", ex)
        End Try
    End Sub

    Private Sub mnuRptSQLServer_DropDownOpening(sender As Object, e As EventArgs) Handles mnuRptSQLServer.DropDownOpening
        Dim items As ToolStripItemCollection = mnuRptSQLServer.DropDownItems
        ' Items 0 and 1 stay fixed. Only report entries from index 2 on are cleared before the
        ' list is rebuilt from dictReports.
        For d = items.Count - 1 To 2 Step -1
            RemoveHandler items.Item(d).Click, AddressOf ReportClicked
            items.RemoveAt(d)
        Next
        For Each Report As String In dictReports().Keys
            ' Menu text treats '&' as a mnemonic marker, so it is doubled to show literally.
            ' ReportClicked undoes this to find the dictionary key, e.g. "R&D" is shown via "R&&D"
            ' and looked up as "R&D".
            Dim itm As New ToolStripMenuItem(Report.Replace("&", "&&"))
            items.Add(itm)
            AddHandler itm.Click, AddressOf ReportClicked
        Next
    End Sub

    Private Sub ReportClicked(sender As Object, e As EventArgs)
        Try
            ' The settings are read again on every click. A name no longer in the settings makes
            ' the indexer throw, which is reported by ErrorMsg.
            Dim ReportName As String = dictReports()(DirectCast(sender, ToolStripMenuItem).Text.Replace("&&", "&"))
            RunRBReport(ReportName)
        Catch ex As Exception
            ErrorMsg("", ex)
        End Try
    End Sub

    Private Sub RunRBReport(ReportName As String)
        Dim clsProjSettings As New clsProjectSettings(Project)
        Try
            ' Only names ending in .rdl, in any case, need the user to confirm the current
            ' selection first. Other names open the report form directly.
            If ReportName.ToUpper.EndsWith(".RDL") AndAlso Not ConfirmSelection() Then Exit Sub
            With New frmReporting(clsProjSettings.GetKey(enumKey.SQL_ServerURL, ""), _
                                  clsProjSettings.GetKey(enumKey.UserName, ""), _
                                  clsProjSettings.GetKey(enumKey.Password, ""), _
                                  clsProjSettings.GetKey(enumKey.SQL_ReportPath, ""), _
                                  clsProjSettings.GetKey(enumKey.SQL_ReportDir, ""), _
                                  CInt(clsProjSettings.GetKey(enumKey.Timeout, "30")), _
                                  ReportName, _
                                  Project, _
                                  False)
                ' The form is shown modeless with this form as owner, so the main window stays
                ' usable while the report runs.
                .Show(Me)
            End With
        Catch ex As Exception
            ErrorMsg("", ex)
        End Try
    End Sub
#End Region

#Region "R Scripts"

    Private Sub mnuRScript_DropDownOpening(sender As Object, e As EventArgs) Handles mnuScripts.DropDownOpening
        Try
            If Not mnuScripts.Enabled Then Exit Sub
            ' The IDE check mark is synced from the application setting on each opening, so it
            ' shows the current RunWithIDE value.
            mnuScriptIDE.Checked = MainWRDB.RunWithIDE
            Dim items As ToolStripItemCollection = mnuScripts.DropDownItems
            ' Fixed items 0 to 3 (including the IDE toggle) are kept, and script entries from
            ' index 4 on are replaced.
            For d = items.Count - 1 To 4 Step -1
                RemoveHandler items.Item(d).Click, AddressOf ScriptClicked
                items.RemoveAt(d)
            Next
            Dim ScriptDirStr As String = ScriptDirPath()
            If My.Computer.FileSystem.DirectoryExists(ScriptDirStr) Then
                For Each pth In My.Computer.FileSystem.GetFiles(ScriptDirStr, FileIO.SearchOption.SearchTopLevelOnly, "*.r", "*.py")
                    ' The extension is kept in the menu text because ScriptClicked picks R or
                    ' Python from it, comparing in upper case so Proper re-casing does no harm.
                    Dim item As String = Path.GetFileName(pth)
                    If item = item.ToLower() Then item = Proper(item)
                    Dim itm As New ToolStripMenuItem(item)
                    itm.ToolTipText = "Execute this script"
                    items.Add(itm)
                    AddHandler itm.Click, AddressOf ScriptClicked
                Next
            Else
                ' A missing folder shows a single disabled entry whose tooltip gives the resolved
                ' path, so the user can see where scripts were looked for.
                Dim itm As New ToolStripMenuItem("(No scripts found)")
                itm.ToolTipText = "Scripts directory currently set to: " & ScriptDirStr
                itm.Enabled = False
                items.Add(itm)
            End If
        Catch ex As Exception
            ErrorMsg("", ex)
        End Try
    End Sub

    Private Sub mnuRScriptRStudio_Click(sender As System.Object, e As System.EventArgs) Handles mnuScriptIDE.Click
        ' The menu's current checked state becomes the application-wide choice between running in
        ' the IDE and running headless.
        MainWRDB.RunWithIDE = mnuScriptIDE.Checked
    End Sub

    ''' <summary>The scripts folder: a relative ScriptDir lies under MyDataPath, and an empty one is MyDataPath itself.</summary>
    Private Function ScriptDirPath() As String
        ' Path.Combine returns the second part as is when it is rooted, so an absolute ScriptDir
        ' replaces MyDataPath entirely.
        Return Path.Combine(MyDataPath(), CStr(TestNull(MainWRDB.ScriptDir, "")))
    End Function

    ''' <summary>
    ''' Returns False to stop a run: either the user declined to create the missing scripts folder,
    ''' or the R binary folder or the IDE folder is missing. Both folders are required even though a
    ''' run uses only one of them.
    ''' </summary>
    Private Function RPathsExist() As Boolean
        Dim ScriptDirStr As String = ScriptDirPath()
        If Not My.Computer.FileSystem.DirectoryExists(ScriptDirStr) Then
            If WarningMsg(String.Format("The specified path to Scripts could not be accessed: {0}; do you want to automatically create this empty directory? Alternatively, you can select a different directory using Project Preferences.", ScriptDirStr), "", Nothing, False, "WRDB Warning") = DialogResult.OK Then
                My.Computer.FileSystem.CreateDirectory(ScriptDirStr)
            Else
                Return False
            End If
        End If
        If Not (My.Computer.FileSystem.DirectoryExists(MainWRDB.RBinaryDir) _
            And My.Computer.FileSystem.DirectoryExists(MainWRDB.RStudioDir)) Then
            WarningMsgFmt(String.Format("The specified paths to R binaries and/or RStudio executables could not be accessed: {0} and {1}; please check your Application Preferences. If you have not already done so, you must install the R and RStudio software; they are available from https://www.r-project.org and https://www.rstudio.com.", MainWRDB.RBinaryDir.Replace("\", "\\"), MainWRDB.RStudioDir.Replace("\", "\\")))
            Return False
        End If
        Return True
    End Function

    ''' <summary>
    ''' Mirrors RPathsExist for Python: the scripts folder first, then both the Python binary folder
    ''' and the IDE folder must exist.
    ''' </summary>
    Private Function PyPathsExist() As Boolean
        Dim ScriptDirStr As String = ScriptDirPath()
        If Not My.Computer.FileSystem.DirectoryExists(ScriptDirStr) Then
            If WarningMsg(String.Format("The specified path to Scripts could not be accessed: {0}; do you want to automatically create this empty directory? Alternatively, you can select a different directory using Project Preferences.", ScriptDirStr), "", Nothing, False, "WRDB Warning") = DialogResult.OK Then
                My.Computer.FileSystem.CreateDirectory(ScriptDirStr)
            Else
                Return False
            End If
        End If
        If Not (My.Computer.FileSystem.DirectoryExists(MainWRDB.PyBinaryDir) _
            And My.Computer.FileSystem.DirectoryExists(MainWRDB.PyCharmDir)) Then
            WarningMsgFmt(String.Format("The specified paths to Python binaries and/or PyCharm IDE executables could not be accessed: {0} and {1}; please check your Application Preferences. If you have not already done so, you must install the Python and PyCharm software; they are available from https://www.python.org/ and https://www.jetbrains.com/pycharm/.", MainWRDB.PyBinaryDir.Replace("\", "\\"), MainWRDB.PyCharmDir.Replace("\", "\\")))
            Return False
        End If
        Return True
    End Function

    Private Sub ScriptClicked(sender As Object, e As EventArgs)
        Try
            ' This first refresh makes sure the data file exists before any prompt. The second,
            ' after confirmation, rewrites it again if the refresh date has moved past the file's
            ' time.
            RefreshSelected()
            Dim ScriptName As String = DirectCast(sender, ToolStripMenuItem).Text.Replace("&&", "&")
            ' Any extension other than .r is treated as Python, since the menu only lists .r and
            ' .py files.
            If Not If(Path.GetExtension(ScriptName).ToUpper() = ".R", RPathsExist(), PyPathsExist()) Then Exit Sub
            If ConfirmSelection() Then RefreshSelected() Else Exit Sub

            Dim exePth = ""
            Dim execName = ""
            Dim warning = ""
            If Path.GetExtension(ScriptName).ToUpper() = ".R" Then
                ' RunWithIDE picks the IDE folder and executable, otherwise the command-line
                ' runner. The warning text goes to RunProgram with them.
                exePth = CStr(IIf(MainWRDB.RunWithIDE, MainWRDB.RStudioDir, MainWRDB.RBinaryDir))
                execName = CStr(IIf(MainWRDB.RunWithIDE, "RStudio.exe", "RScript.exe"))
                warning = "You must install the R and RStudio software; they are available from https://www.r-project.org and https://www.rstudio.com."
            Else
                exePth = CStr(IIf(MainWRDB.RunWithIDE, MainWRDB.PyCharmDir, MainWRDB.PyBinaryDir))
                execName = CStr(IIf(MainWRDB.RunWithIDE, "PyCharm64.exe", "Python.exe"))
                warning = "You must install the Python and PyCharm software; they are available from https://www.python.org/ and https://www.jetbrains.com/pycharm/."
            End If

            ' Add pandoc tool path environment variable (needed by RMarkdown)
            Environment.SetEnvironmentVariable("Path", Environment.GetEnvironmentVariable("Path") + ";" + Path.Combine(MainWRDB.RStudioDir, "pandoc"))

            Dim ScriptDirStr As String = ScriptDirPath()
            ' A new watcher is made for each run, and lstFiles is reset with it. As a result, each
            ' output file name is opened at most once per run.
            ScriptDirWatcher = New FileSystemWatcher(ScriptDirStr)
            AddHandler ScriptDirWatcher.Changed, AddressOf OnScriptDirectoryChanged
            AddHandler ScriptDirWatcher.Created, AddressOf OnScriptDirectoryChanged
            ScriptDirWatcher.EnableRaisingEvents = True
            lstFiles = New List(Of String)

            ' The script path is quoted so folders with spaces pass as one argument. The last
            ' argument is the script name with .txt, e.g. "Trend.r" gives "Trend.txt".
            RunProgram("WRDB6", execName, exePth, """" & Path.Combine(ScriptDirStr, ScriptName) & """", warning, ScriptDirStr, Path.ChangeExtension(ScriptName, ".txt"))
        Catch ex As Exception
            ErrorMsg("", ex)
        End Try
    End Sub

    Private Sub RefreshSelected()
        ' An unset refresh date reads as 1/1/1900, so any existing file counts as current until
        ' the stored date moves later.
        Dim LastRefresh As Date = MyCDate(clsApplicationSettings.GetKey(enumKey.DateSelectedRefreshed, "1/1/1900"))
        Dim PathName As String = Path.Combine(ScriptDirPath(), "Selected Data.txt")
        If (Not My.Computer.FileSystem.FileExists(PathName)) OrElse (File.GetLastWriteTime(PathName) < LastRefresh) Then
            If MainWRDB.DataFrameFormat = clsWRDB.enumRDataFrameFormat.WRDB_Records Then
                ' In record form, the current user's rows of the temporary table are exported as
                ' they stand, ordered by station, parameter and time. Single quotes in the user
                ' name are doubled to fit inside the SQL literal.
                Project.ExportTable(clsProject.TempData, PathName, String.Format("SELECT * FROM {0} WHERE Selected_By = '{1}' ORDER BY Station_ID,PCode,Date_Time", Project.FullTableName(clsProject.enumTableTypes.Temporary), clsApplicationSettings.UserName.Replace("'", "''")), False)
            Else
                ' In the other form, the data is pivoted: one row per station and date/time, and
                ' one column per parameter code found in the user's selection.
                Dim CriteriaClass As New clsCriteria(Project, clsProject.TempData, Project.CriteriaRegGroup)
                Dim dt As New DataTable()
                dt.Columns.Add(New DataColumn("Station_ID", GetType(String)))
                dt.Columns.Add(New DataColumn("Date_Time", GetType(String)))
                For Each pc In Project.DB.GetRecordList(clsProject.TempData, "PCode", String.Format("WHERE Selected_By = '{0}'", clsApplicationSettings.UserName.Replace("'", "''")))
                    ' Spaces and commas become underscores in column names, e.g. "Flow, cfs"
                    ' becomes "Flow__cfs". The Caption keeps the original code. Codes that map to
                    ' the same name share one column.
                    Dim ColumnName As String = pc.Replace(" ", "_").Replace(",", "_")
                    Dim NewColumn As New DataColumn(ColumnName, GetType(String))
                    NewColumn.Caption = pc
                    If Not dt.Columns.Contains(ColumnName) Then dt.Columns.Add(NewColumn)
                Next
                ' Grouping on station, time, code, RCode and result collapses repeated records
                ' into one. MIN picks a single Sig_Figs and Units value for each group.
                Dim sql As String = String.Format("Select Dta.Station_ID, {0}" _
                                                  & "Dta.Date_Time, {0}" _
                                                  & "Dta.PCode, {0}" _
                                                  & "Dta.RCode, {0}" _
                                                  & "Dta.Result, {0}" _
                                                  & "MIN(Sig_Figs), {0}" _
                                                  & "MIN(PCodes.Units) {0}" _
                                                  & "FROM {0}" _
                                                  & "    {1} Dta {0}" _
                                                  & "    LEFT OUTER JOIN {2} PCodes ON Dta.PCode=PCodes.PCode {0}" _
                                                  & "WHERE {0}" _
                                                  & "    Dta.Selected_By = '{3}' {0}" _
                                                  & "GROUP BY {0}" _
                                                  & "    Dta.Station_ID, Dta.Date_Time, Dta.PCode, Dta.RCode, Dta.Result {0}" _
                                                  & "ORDER BY {0}" _
                                                  & "    Dta.Station_ID, Dta.Date_Time, Dta.PCode", vbCrLf, Project.FullTableName(clsProject.enumTableTypes.Temporary), Project.FullTableName(clsProject.enumTableTypes.PCodes), clsApplicationSettings.UserName.Replace("'", "''"))
                Dim dr = Project.DB.ExecuteReader(sql, CommandBehavior.Default)
                If dr IsNot Nothing Then
                    Dim PrevStaID = ""
                    Dim r As DataRow = Nothing
                    Dim rowNum As Integer = 1
                    While dr.Read
                        Dim colNum As Integer = 0
                        Dim STAID As String = dr.GetString(0)
                        ' Records with no date or no parameter code are skipped entirely.
                        If Not dr.IsDBNull(1) AndAlso Not dr.IsDBNull(2) Then
                            Dim DATETIME As String = dr.GetDateTime(1).ToString(MyDateTimeFormat)
                            Dim PARAM As String = dr.GetString(2)
                            Dim GRP As String = TestNull(dr.GetValue(6), "")
                            ' Rows are ordered by station then time, so all results for one key
                            ' arrive together. A new key adds the finished row and starts the next
                            ' one with station and time filled in.
                            Dim s = String.Format("{0}   {1}", STAID, DATETIME)
                            If s <> PrevStaID Then
                                If r IsNot Nothing Then dt.Rows.Add(r)
                                r = dt.NewRow
                                r(colNum) = STAID
                                colNum += 1
                                r(colNum) = DATETIME
                                colNum += 1
                            End If

                            Dim RCODE As String = TestNull(dr.GetValue(3), "")
                            Dim Result As Double = TestNull(dr.GetValue(4), Double.NaN)
                            Dim Modifier As String = ""
                            Dim SigFigs As String = TestNull(dr.GetValue(5), "")
                            Dim FormatString As String = "F3"
                            ' Sig figs set the number of decimals. For example, "2" gives F2, so
                            ' 3.14159 becomes "3.14". No group separators are written: 1234.5
                            ' with F3 gives "1234.500".
                            If Not Double.IsNaN(Result) AndAlso IsNumeric(SigFigs) Then FormatString = "F" & SigFigs

                            Dim dblCritMin As Double = 0
                            Dim dblCritMax As Double = 0
                            Dim dblDepth As Double = 0
                            Dim Negative As Boolean = False
                            ' A null result enters the criteria lookup as Double.MinValue.
                            ' Non-negative criteria hits and misses both show the formatted
                            ' Result, and a NaN result leaves the cell text empty.
                            Dim tempCrit As Double = CDbl(TestNull(dr.GetValue(4), Double.MinValue))
                            If CriteriaClass.TryGetCriteria(STAID, PARAM, CDate(TestNull(dr.GetDateTime(1), "1/1/1900")), RCODE, tempCrit, dblCritMin, dblCritMax, "", Negative, True, dblDepth) Then
                                ' On a Negative hit the cell gets tempCrit as it stands after the
                                ' call, or nothing if it is still Double.MinValue.
                                If Negative Then
                                    If tempCrit = Double.MinValue Then
                                        Modifier = ""
                                    Else
                                        Modifier = String.Format("{0:" & FormatString & "}", tempCrit)
                                    End If
                                ElseIf Not Double.IsNaN(Result) Then
                                    Modifier = String.Format("{0:" & FormatString & "}", Result)
                                End If
                            ElseIf Not Double.IsNaN(Result) Then
                                Modifier = String.Format("{0:" & FormatString & "}", Result)
                            End If
                            Dim ColumnName As String = PARAM.Replace(" ", "_").Replace(",", "_")
                            ' Several results in one cell are joined with "; ", e.g. two RCodes
                            ' for one code at one time give "1.20; 1.50".
                            r(ColumnName) &= IIf(TestNull(r(ColumnName), "") = "", "", "; ") & Modifier
                            PrevStaID = s
                            rowNum += 1
                        End If
                    End While
                    dr.Close()
                    ' The last row under construction is added only here, since rows are otherwise
                    ' added when the next key begins.
                    If r IsNot Nothing Then dt.Rows.Add(r)
                    ' Writes a tab-separated file: a header of column names, then one line per
                    ' row. If the query returned no rows, only the header is written.
                    Dim sw As New StreamWriter(PathName)
                    With dt
                        For column As Integer = 0 To .Columns.Count - 1
                            sw.Write(IIf(column = 0, "", vbTab) & .Columns(column).ColumnName)
                        Next
                        sw.WriteLine()
                        For row As Integer = 0 To .Rows.Count - 1
                            For column As Integer = 0 To .Columns.Count - 1
                                sw.Write(IIf(column = 0, "", vbTab) & .Rows(row).Item(column))
                            Next
                            sw.WriteLine()
                        Next
                        sw.Close()
                        sw.Dispose()
                    End With
                End If
            End If
        End If
    End Sub

    Private Sub OnScriptDirectoryChanged(ByVal [source] As Object, ByVal e As FileSystemEventArgs)
        ' Upper-cased extensions are matched against the listed types. Names already opened in
        ' this run, and the script's own input file, are ignored.
        If ".TXT.HTML.DOCX.RTF.ODF.PDF.PS.BMP.PNG.JPG.JPEG".Contains(Path.GetExtension(e.Name).ToUpper) AndAlso (Not lstFiles.Contains(e.Name) And e.Name <> "Selected Data.txt") Then
            lstFiles.Add(e.Name)
            ' Waits in half-second steps, pumping messages, until the writing program releases the
            ' file, then opens it with the program the system associates with its type.
            While IsFileOpen(e.FullPath)
                Threading.Thread.Sleep(500)
                Application.DoEvents()
            End While
            Process.Start(e.FullPath)
        End If
    End Sub
#End Region

End Class
