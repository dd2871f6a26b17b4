' Exports the current selection, or a whole table, to a file format the user picks: tab-separated
' text, Excel workbook or worksheet, Paradox, dBase, BMD, BMD2, WDM, or a wide-form R data frame.
' A single procedure first resolves the target path, the source table and an optional saved query.
' It then branches on the chosen format. Text, Excel, Paradox and dBase output go through
' Project.ExportTable, usually into a temporary Export.txt that is then loaded into the target
' format. BMD, BMD2, WDM and R output read the source table directly with their own SQL, narrowed
' only by the SelectedBy condition. Menus are disabled during the work, and the Finally block
' restores them on every exit path.
#If Config <> "Public" Then
Imports WRDB.DBProviders
Imports WRDB.MSExcel
Imports WRDB.Project
Imports WRDB.Graph
Imports WRDB.DataSource
Imports WRDB.StatProb
Imports System.Text
Imports System.Data.Common

#End If

Partial Public Class frmMain
    Inherits Form
#If Config <> "Public" Then
#Region "Menu Commands"
    ''' <summary>
    ''' Runs the whole export in one pass. It checks the connection, picks the file and format,
    ''' builds the source query, prompts for any saved-query inputs, and then writes the chosen
    ''' format. NewFileName is ByRef, so the caller receives the final path, whether it was
    ''' generated or chosen in the dialog. Each early Exit Sub inside the Try still runs the Finally
    ''' block, so progress is cleared and menus are re-enabled even when the user cancels.
    ''' </summary>
    Friend Sub OutputExport(ByVal TableName As String, _
                            Optional ByVal ExportAllRecords As Boolean = False, _
                            Optional ByVal AutoFileName As Boolean = False, _
                            Optional ByRef NewFileName As String = "", _
                            Optional ByVal ReportSQL As String = "")
        Try

            ' Both guards come before any dialog. With no connection, or when the user declines to
            ' confirm the current selection, nothing is asked or written.
            If Me.TestConnection = False Then Exit Sub
            If ExportAllRecords = False Then
                If Me.ConfirmSelection = False Then Exit Sub
            End If
            ' ExportType stays 0 when the name is generated automatically, so that path always
            ' ends in Case 0 and writes tab-separated text. Otherwise it takes the dialog's
            ' 1-based FilterIndex.
            Dim ExportType As Integer = 0
            If AutoFileName = True Then
                ' The automatic name is the table name plus .txt in the data folder. For example,
                ' table Working becomes <data path>\Working.txt.
                NewFileName = MyDataPath() & "\" & TableName & ".txt"
            Else 'Display File Save
                Dim dlgSaveFileAs As New SaveFileDialog
                With dlgSaveFileAs
                    .AddExtension = True
                    .CheckPathExists = True
                    ' The starting folder is the last export directory stored under the WRDB6
                    ' settings, falling back to a WRDB folder under My Documents.
                    .InitialDirectory = GetSetting("WRDB6", "Settings", "ExportDirectory", System.IO.Path.Combine(My.Computer.FileSystem.SpecialDirectories.MyDocuments, "WRDB"))
                    .FileName = TableName
                    .SupportMultiDottedExtensions = False
                    .Filter = "Tab-separated Text File|*.txt|" & _
                        "Excel Workbook|*.xlsx|" & _
                        "Excel 97-2003 Workbook|*.xls|" & _
                        "WRDB 4.5 Paradox Table|*.db|" & _
                        "dBase Table|*.dbf|" & _
                        "Binary Modeling Data|*.bmd|" & _
                        "Binary Modeling Data Version 2|*.bmd2|" & _
                        "Watershed Data Management File|*.wdm|" & _
                        "R Data Frame|*.txt"
                    ' The previously chosen format is restored, so repeated exports default to the
                    ' same file type.
                    .FilterIndex = GetSetting("WRDB6", "OutputExport", "FilterIndex", CStr(0))
                    .OverwritePrompt = True
                    .ValidateNames = True
                End With
                If dlgSaveFileAs.ShowDialog(Me) = DialogResult.OK Then
                    ' The extension is forced to match the selected filter through Choose, which
                    ' is 1-based like FilterIndex. For example, typing "Data.csv" with filter 2
                    ' selected yields "Data.xlsx". Filters 1 and 9 both produce .txt, so only
                    ' ExportType tells text and R output apart.
                    NewFileName = IO.Path.ChangeExtension(dlgSaveFileAs.FileName, Choose(CDbl(dlgSaveFileAs.FilterIndex), "txt", "xlsx", "xls", "db", "dbf", "bmd", "bmd2", "wdm", "txt"))
                    ' Both the format and the folder are saved only after OK, so a cancelled
                    ' dialog leaves the stored defaults unchanged.
                    SaveSetting("WRDB6", "OutputExport", "FilterIndex", dlgSaveFileAs.FilterIndex)
                    SaveSetting("WRDB6", "Settings", "ExportDirectory", IO.Path.GetDirectoryName(dlgSaveFileAs.FileName))
                    ExportType = dlgSaveFileAs.FilterIndex
                    dlgSaveFileAs.Dispose()
                Else
                    dlgSaveFileAs.Dispose()
                    Exit Sub
                End If
                dlgSaveFileAs = Nothing
            End If
            ' An open target file is refused before any work starts, since every branch below
            ' would need to overwrite or delete it.
            If IsFileOpen(NewFileName) Then
                ' Backslashes in the path are doubled because this message helper is also given
                ' text with backslash sequences such as \n (see the dBase warning below).
                WarningMsg(String.Format("The file '{0}' is currently open by another application and cannot be overwritten.", NewFileName.Replace("\", "\\")), "", Nothing, False, "WRDB Warning")
                Exit Sub
            End If
            Dim NewFileExt = IO.Path.GetExtension(NewFileName)
            Dim strSelectedData As String
            ' A partial export reads the shared temporary selection table. A full export reads the
            ' named table itself.
            If ExportAllRecords = False Then
                strSelectedData = clsProject.TempData
            Else : strSelectedData = TableName
            End If
            Dim sSQL As String = ""
            ' Only WRDB data tables get the Selected_By filter for the current user. For other
            ' table types sSQL stays empty unless a saved query supplies it, and the other formats'
            ' queries below take every record (SelectedBy stays a condition that always holds).
            Dim SelectedBy As String = "1=1"
            If Project.GetTableType(strSelectedData) = clsProject.enumTableTypes.Temporary Then
                ' Apostrophes in the user name are doubled so the quoted SQL literal stays closed.
                SelectedBy = String.Format("Selected_By='{0}'", clsApplicationSettings.UserName.Replace("'", "''"))
                sSQL = String.Format("SELECT Dta.* " & _
                                   "FROM {0} Dta " & _
                                   "WHERE Dta.Selected_By = '{1}'", _
                                   Project.FullTableName(strSelectedData), _
                                   clsApplicationSettings.UserName.Replace("'", "''"))
            End If

            ' A saved query replaces the default selection SQL entirely. That affects only the
            ' formats that pass sSQL to ExportTable (cases 1 to 5).
            If ReportSQL <> "" Then
                '----- Check for prompt input -----------------------------------------------
                Dim sPrompt As String = GetSQLPrompt(ReportSQL)
                ' Any running progress display is cleared before modal input boxes appear.
                ProgressComplete()
                ' Each pass finds the next {Name} placeholder and substitutes what the user types.
                ' For example, "... WHERE Station_ID='{Station}'" prompts for "Station", and
                ' entering S1 gives "... WHERE Station_ID='S1'". The loop ends when GetSQLPrompt
                ' finds no more placeholders.
                Do While sPrompt <> ""
                    ' A literal "\n" in the prompt text becomes a line break in the input box.
                    Dim sPromptValue As String = InputBox(String.Format("This saved query is prompting you for input.{0}{0}{1}", vbCrLf, sPrompt & ":").Replace("\n", vbCr), "Saved Query Prompt")
                    ' An empty answer, including pressing Cancel, abandons the whole export rather
                    ' than leaving a placeholder in the SQL.
                    If sPromptValue = "" Then Exit Sub
                    ReportSQL = ReportSQL.Replace("{" & sPrompt & "}", sPromptValue)
                    sPrompt = GetSQLPrompt(ReportSQL)
                Loop
                '----------------------------------------------------------------------------
                sSQL = ReportSQL
            End If

            ' Case numbers match the dialog filter order, 1 to 9. Case 0 is only reached with an
            ' automatic file name.
            Select Case ExportType
                Case 0, 1 'Output as Text File
                    WriteProgress("Initiating export", ProgressBarStyle.Marquee, False)
                    EnableMenus(False)
                    ' Text output is written straight to the target by ExportTable. Every other
                    ' ExportTable call below passes False in the last argument and writes to the
                    ' temporary Export.txt instead.
                    Project.ExportTable(strSelectedData, NewFileName, sSQL, True)
                Case 2 'Output as Excel Workbook
                    WriteProgress("Initiating export", ProgressBarStyle.Marquee, False)
                    EnableMenus(False)
                    ' The workbook is built from the temporary text file. If that export fails,
                    ' the branch stops before any spreadsheet is created.
                    If Project.ExportTable(strSelectedData, clsProject.TempPath & "\Export.txt", sSQL, False) = False Then Exit Sub
                    WriteProgress("Creating spreadsheet", ProgressBarStyle.Marquee, False)
                    Dim Excel As New clsExcel
                    ' The workbook is created at the target path and named after the source table.
                    ' ImportCSV then loads the temporary text, and SaveAs writes the result.
                    Excel.Create(NewFileName, TableName)
                    AddHandler Excel.ProgressChanged, AddressOf Import_Progress
                    Excel.ImportCSV(clsProject.TempPath & "\Export.txt")
                    Excel.SaveAs(NewFileName)
                    Excel.Close()
                    ProgressComplete()
                    ' The finished file is opened with the application registered for its
                    ' extension.
                    Process.Start(NewFileName)
                Case 3 'Output as Excel Worksheet
                    ' The .xls branch treats the workbook as a database, so each worksheet is a
                    ' table that ImportTable can fill.
                    Dim Excel As New clsDBExcel
                    AddHandler Excel.Progress, AddressOf Project_Progress
                    Excel.DatabaseType = clsDB.enumDBType.Excel
                    Excel.DataSource = NewFileName
                    Excel.CommandTimeout = 5
                    Dim NewTableName As String = TableName
                    ' The overwrite prompt is shown only for a file the user chose that already
                    ' exists.
                    If AutoFileName = False AndAlso My.Computer.FileSystem.FileExists(NewFileName) Then
                        Select Case MessageBox.Show("The selected file already exists; do you want to overwrite it?" & vbCr & vbCr & "(Select 'No' to be prompted for a new worksheet name to be created and added to the workbook)", "Export Table", MessageBoxButtons.YesNoCancel)
                            Case DialogResult.Yes
                                ' Yes deletes the whole workbook, so the sheet is written into a
                                ' fresh file.
                                My.Computer.FileSystem.DeleteFile(NewFileName)
                            Case DialogResult.No
                                ' No opens the existing workbook to list its sheets. The name
                                ' entered is either a new sheet or an existing one to overwrite,
                                ' and an empty name cancels.
                                Excel.CreateConnection()
                                NewTableName = InputBox(String.Format("This spreadsheet already contains the following worksheet names:\n\n{0}\n\nEnter the desired name of a new worksheet or the worksheet name you want to overwrite:".Replace("\n", vbCrLf), ArrayToCSV(Excel.GetTableList).Replace(",", ", ")), "Export Table", TableName)
                                If NewTableName = "" Then
                                    Exit Sub
                                End If
                            Case DialogResult.Cancel
                                Exit Sub
                        End Select
                    Else
                        ' This branch covers both a new file and an automatic name. Any existing
                        ' file is removed without asking.
                        If My.Computer.FileSystem.FileExists(NewFileName) Then My.Computer.FileSystem.DeleteFile(NewFileName)
                    End If
                    ' The connection is opened only after the file has been kept or deleted, so it
                    ' never points at a workbook that is about to be deleted.
                    Excel.CreateConnection()
                    WriteProgress("Initiating export", ProgressBarStyle.Marquee, False)
                    EnableMenus(False)
                    If Project.ExportTable(strSelectedData, clsProject.TempPath & "\Export.txt", sSQL, False) = False Then Exit Sub
                    WriteProgress("Creating spreadsheet", ProgressBarStyle.Marquee, False)
                    ' Columns for the sheet come from the table template of the source table, not
                    ' from the text file, so the sheet has the same layout as the WRDB table.
                    Excel.ImportTable(NewTableName, clsProject.TempPath & "\Export.txt", Project.GetTableTemplate(TableName), False, False)
                    RemoveHandler Excel.Progress, AddressOf Project_Progress
                    Excel.Connection.Close()
                    ' The connection is closed and the object disposed before Process.Start, so
                    ' the workbook is released when Excel opens it.
                    Excel.Dispose()
                    Excel = Nothing
                    Process.Start(NewFileName)
                Case 4 'Output as Paradox File
                    If AutoFileName = False AndAlso My.Computer.FileSystem.FileExists(NewFileName) Then
                        If MessageBox.Show("The selected file already exists; do you want to overwrite it?", "Export Table", MessageBoxButtons.OKCancel) = Windows.Forms.DialogResult.Cancel Then Exit Sub
                    End If
                    WriteProgress("Initiating export", ProgressBarStyle.Marquee, False)
                    EnableMenus(False)
                    If Project.ExportTable(strSelectedData, clsProject.TempPath & "\Export.txt", sSQL, False) = True Then
                        Dim ImportRows As Integer = 0
                        ' The Paradox file always takes the master table template, whatever table
                        ' is being exported. Rows are loaded from the temporary text only if the
                        ' file was created.
                        If clsDBParadox.CreateParadoxFile(NewFileName, Project.GetTableTemplate(clsProject.enumTableTypes.Master)) = True Then
                            clsDBParadox.ImportFromText(NewFileName, clsProject.TempPath & "\Export.txt", ImportRows)
                        End If
                    End If
                Case 5 'Output as dBase file
                    ' Times are lost in dBase, so the user confirms before any file is touched.
                    ' Cancel stops the export.
                    If WarningMsg("dBase files do not support the date-time format, so all times will be stripped from the data. Therefore, a different export format is recommended.\n\nDo you want to continue anyway?", "", Nothing, False, "WRDB Warning") = Windows.Forms.DialogResult.Cancel Then Exit Sub
                    If AutoFileName = False AndAlso My.Computer.FileSystem.FileExists(NewFileName) Then
                        If MessageBox.Show("The selected file already exists; do you want to overwrite it?", "Export Table", MessageBoxButtons.OKCancel) = Windows.Forms.DialogResult.Cancel Then Exit Sub
                    End If
                    WriteProgress("Initiating export", ProgressBarStyle.Marquee, False)
                    EnableMenus(False)
                    If Project.ExportTable(strSelectedData, clsProject.TempPath & "\Export.txt", sSQL, False) = True Then
                        'dBase supports direct-output
                        If MainWRDB.DataProviderAvailable(clsDB.enumDBType.dBase) Then
                            ' For dBase the provider's data source is the folder, and each .dbf
                            ' file in it is a table.
                            Dim ddb As clsDB = clsDB.GetDataProvider(clsDB.enumDBType.dBase, IO.Path.GetDirectoryName(NewFileName), "", "", "", 30)
                            WriteProgress("Initiating import", ProgressBarStyle.Marquee, False)
                            ' The table name is the file name without its extension, so
                            ' "C:\Out\Data.dbf" becomes table Data in C:\Out. The column layout
                            ' comes from the Working table.
                            ddb.ImportTable(IO.Path.GetFileNameWithoutExtension(NewFileName), clsProject.TempPath & "\Export.txt", Project.dsWRDB.Tables("Working"), False, False)
                            ddb.Dispose()
                        End If
                    End If
                Case 6 'Output as Binary Modeling Data (.bmd)
                    '--- Construct new file --------------------------------------------------------------------
                    If AutoFileName = False AndAlso My.Computer.FileSystem.FileExists(NewFileName) Then
                        If MessageBox.Show("The selected file already exists; do you want to overwrite it?", "Export Table", MessageBoxButtons.OKCancel) = Windows.Forms.DialogResult.Cancel Then Exit Sub
                    End If
                    WriteProgress("Initiating export", ProgressBarStyle.Marquee, False)
                    ' The BMD start year is taken from the earliest Date_Time in the whole source
                    ' table, ignoring the SelectedBy filter.
                    Dim dStartDate As Date = CDate(Project.DB.ExecuteScalar(String.Format("SELECT MIN(Date_Time) FROM {0}", Project.FullTableName(strSelectedData))))
                    Dim bmd As New clsBMD(NewFileName, True, dStartDate.Year, True, 0, 0, 0)
                    With bmd
                        '----------------------------------------------------------------------- Construct new file --
                        '--- Add stations, variables, times --------------------------------------------------------
                        Dim col As List(Of String)

                        ' The station, PCode and date lists from GetRecordList set the segment,
                        ' variable and time dimensions. Their order defines the indices stored in
                        ' the file.
                        col = Project.DB.GetRecordList(strSelectedData, "Station_ID", "")
                        bmd.NumSegments = col.Count
                        For i As Integer = 0 To col.Count - 1
                            bmd.SegmentName(i) = col(i)
                        Next
                        col = Nothing

                        col = Project.DB.GetRecordList(strSelectedData, "PCode", "")
                        bmd.NumVars = col.Count
                        For i As Integer = 0 To col.Count - 1
                            bmd.VarName(i) = col(i)
                        Next
                        col = Nothing

                        col = Project.DB.GetRecordList(strSelectedData, "Date_Time", "")
                        bmd.NumTimes = col.Count
                        For i As Integer = 0 To col.Count - 1
                            ' Times are parsed back from strings with CDate, so they must
                            ' round-trip through the current culture's date format.
                            bmd.Time(i) = CDate(col(i))
                        Next
                        col = Nothing
                        '-------------------------------------------------------- Add stations, variables, times --
                        '--- Add data ------------------------------------------------------------------------------
                        WriteProgress("Exporting", ProgressBarStyle.Marquee, False)
                        Dim drx As DbDataReader = Project.DB.ExecuteReader(String.Format("SELECT " & vbCrLf & _
                                                                                         "    Dta.Station_ID," & vbCrLf & _
                                                                                         "    Dta.PCode," & vbCrLf & _
                                                                                         "    Dta.Date_Time," & vbCrLf & _
                                                                                         "    Dta.Result " & vbCrLf & _
                                                                                         "FROM " & vbCrLf & _
                                                                                         "    {0} Dta " & vbCrLf & _
                                                                                         "WHERE " & vbCrLf & _
                                                                                         "    {1} " & vbCrLf & _
                                                                                         "ORDER BY " & vbCrLf & _
                                                                                         "    Dta.Station_ID,Dta.PCode,Dta.Date_Time", _
                                                                                         Project.FullTableName(strSelectedData), SelectedBy), CommandBehavior.Default)
                        Dim dtime As Date
                        Dim station As String
                        Dim pcode As String
                        Dim result As Single
                        Dim tindex As Integer
                        ' Rows come sorted by station, PCode and time. Each result is placed by
                        ' looking up its time slot with TimeIndex and addressing the cell by
                        ' variable and segment name.
                        While Not drx Is Nothing AndAlso drx.Read
                            station = drx.GetString(0)
                            pcode = drx.GetString(1)
                            dtime = drx.GetDateTime(2)
                            result = CType(drx.GetValue(3), Single)
                            tindex = .TimeIndex(dtime)
                            .Conc(pcode, station, tindex) = result
                        End While
                        ' Closing the BMD object is the last step of the file construction.
                        ' Nothing written earlier in this branch is final until this call.
                        .Close()
                    End With
                    '------------------------------------------------------------------------- Add data --
                Case 7 'Output as Binary Modeling Data Version 2 (.bmd2)
                    '--- Construct new file --------------------------------------------------------------------
                    Dim nullValue As Single = -999
                    If AutoFileName = False AndAlso My.Computer.FileSystem.FileExists(NewFileName) Then
                        If MessageBox.Show("The selected file already exists; do you want to overwrite it?", "Export Table", MessageBoxButtons.OKCancel) = Windows.Forms.DialogResult.Cancel Then Exit Sub
                    End If
                    WriteProgress("Initiating export", ProgressBarStyle.Marquee, False)
                    ' The start date passed to BMD2 comes from the earliest Date_Time. The
                    ' segment, constituent and time counts fix the file dimensions before any
                    ' frame is written.
                    Dim dStartDate As Date = CDate(Project.DB.ExecuteScalar("SELECT MIN(Date_Time) FROM {0}", strSelectedData))
                    Dim cols As List(Of String) = Project.DB.GetRecordList(strSelectedData, "Station_ID", "")
                    Dim cons As List(Of String) = Project.DB.GetRecordList(strSelectedData, "PCode", "")
                    Dim times As List(Of String) = Project.DB.GetRecordList(strSelectedData, "Date_Time", "")
                    ' The BMD2 constructor receives the file's dimensions here: station count,
                    ' PCode count and time count.
                    Dim bmd2File As BMD2Net.clsBMD2 = New BMD2Net.clsBMD2(NewFileName, cols.Count, cons.Count, times.Count, dStartDate, BMD2Net.clsBMD2.enumOptimization.OnClose)
                    '----------------------------------------------------------------------- Construct new file --
                    '--- Add stations, variables, times --------------------------------------------------------
                    For c As Integer = 0 To cols.Count - 1
                        bmd2File.SegmentName(c) = cols(c)
                    Next
                    ' PCodes are sorted before they are named and before the table columns are
                    ' built. Variable index cn then means the same constituent in VariableName, in
                    ' the columns and in the values array below.
                    cons.Sort()
                    For c As Integer = 0 To cons.Count - 1
                        bmd2File.VariableName(c) = cons(c)
                    Next
                    '-------------------------------------------------------- Add stations, variables, times --
                    '--- Add data ------------------------------------------------------------------------------
                    bmd2File.BeginFrames()
                    '--- Prepare data table and output streams -------------------------------------------------
                    Dim dt As New DataTable
                    ' The pivot table has one Date-Time column plus one Single column per station
                    ' and PCode pair, named "Station|PCode". For example, 2 stations and 3 PCodes
                    ' give 7 columns.
                    With dt
                        .Columns.Add("Date-Time", GetType(DateTime))
                        For Each c As String In cols
                            For Each cn As String In cons
                                .Columns.Add(c & "|" & cn, GetType(Single))
                            Next
                        Next
                    End With
                    '-------------------------------------------------------------------------------------------
                    WriteProgress("Summarizing data", ProgressBarStyle.Marquee, False)
                    ' Duplicate readings at the same time, station and PCode are averaged into one
                    ' value. Ordering by time first lets each pivot row be completed before the
                    ' next time starts.
                    Dim sql As String = String.Format("SELECT " & vbCrLf & _
                                                      "    Dta.Date_Time," & vbCrLf & _
                                                      "    Dta.Station_ID," & vbCrLf & _
                                                      "    Dta.PCode," & vbCrLf & _
                                                      "    AVG(Dta.Result) AS Result" & vbCrLf & _
                                                      "FROM " & vbCrLf & _
                                                      "    {0} Dta " & vbCrLf & _
                                                      "WHERE " & vbCrLf & _
                                                      "    Dta.Date_Time IS NOT NULL AND" & vbCrLf & _
                                                      "    Dta.Station_ID IS NOT NULL AND" & vbCrLf & _
                                                      "    Dta.Result IS NOT NULL AND" & vbCrLf & _
                                                      "    {1} " & vbCrLf & _
                                                      "GROUP BY" & vbCrLf & _
                                                      "    Dta.Date_Time," & vbCrLf & _
                                                      "    Dta.Station_ID," & vbCrLf & _
                                                      "    Dta.PCode" & vbCrLf & _
                                                      "ORDER BY " & vbCrLf & _
                                                      "    Dta.Date_Time," & vbCrLf & _
                                                      "    Dta.Station_ID," & vbCrLf & _
                                                      "    Dta.PCode", _
                                                      Project.FullTableName(strSelectedData), SelectedBy)
                    Debug.WriteLine(sql)
                    Dim drx As DbDataReader = Project.DB.ExecuteReader(sql, CommandBehavior.Default)
                    Dim prevTime As Date = DateTime.MinValue
                    Dim dtime As Date
                    Dim station As String
                    Dim pcode As String
                    Dim result As Single
                    Dim dRow As DataRow = Nothing
                    While Not drx Is Nothing AndAlso drx.Read
                        dtime = drx.GetDateTime(0)
                        station = drx.GetString(1)
                        pcode = drx.GetString(2)
                        result = CType(drx.GetValue(3), Single)
                        ' A new time closes the previous row and starts another. For example, for
                        ' (t1,S1,DO), (t1,S2,DO), (t2,S1,DO), the t1 row is added when t2 is read.
                        ' The first row is skipped because dRow is still Nothing, and the last is
                        ' added after the loop.
                        If dtime <> prevTime Then
                            WriteProgress(CLng(dt.Rows.Count), CLng(times.Count), "Compiling data", ProgressBarStyle.Blocks, False)
                            If Not dRow Is Nothing Then dt.Rows.Add(dRow)
                            prevTime = dtime
                            dRow = dt.NewRow
                        End If
                        dRow("Date-Time") = dtime
                        dRow(station & "|" & pcode) = result
                    End While
                    drx.Close()
                    ' The final time's row is added here, because no later time arrives inside the
                    ' loop to trigger it.
                    If Not dRow Is Nothing Then dt.Rows.Add(dRow)
                    Dim i As Integer = 0
                    For Each dRow In dt.Rows
                        Dim values(,) As Single
                        ' Each frame is a constituents-by-stations array, matching the dimensions
                        ' given to the BMD2 constructor.
                        ReDim values(cons.Count - 1, cols.Count - 1)
                        For col As Integer = 0 To cols.Count - 1
                            For cn As Integer = 0 To cons.Count - 1
                                ' A station and PCode pair with no reading at that time is DBNull
                                ' in the pivot row and is written as -999. In the earlier example,
                                ' the t2 row writes S2|DO as -999.
                                values(cn, col) = CType(TestNull(dRow(cols(col) & "|" & cons(cn)), nullValue), Single)
                            Next
                        Next
                        ' Frames are written in table row order, which is ascending time from the
                        ' query's ORDER BY.
                        bmd2File.SetNextFrame(CDate(dRow("Date-Time")), values)
                        i += 1
                        WriteProgress(CLng(i), CLng(times.Count), "Writing file", ProgressBarStyle.Marquee, False)
                    Next
                    dt.Dispose()
                    ' EndFrames comes before Close. The file was opened with OnClose optimization,
                    ' so the final file work happens at Close.
                    bmd2File.EndFrames()
                    bmd2File.Close()
                Case 8 '--- Output as Watershed Data Management file (.wdm) -------------------------------------
                    ' Static keeps the last scenario entered for this form, so the next WDM export
                    ' offers it as the default.
                    Static sDefaultScenario As String = "Observed"
                    Dim sScenario As String = InputBox("Enter the desired scenario name (8 characters max) for the WDM dataset to be created or overwritten:", "Export Table", sDefaultScenario)
                    If sScenario = "" Then Exit Sub
                    ' Only the first 8 characters are kept and used for the dataset. For example,
                    ' "Baseline2020" is written as "Baseline".
                    sDefaultScenario = Strings.Left(sScenario, 8)
                    If AutoFileName = False AndAlso My.Computer.FileSystem.FileExists(NewFileName) Then
                        ' Confirming keeps the existing WDM file. Datasets are added to it, and
                        ' any dataset with the same scenario, location and constituent is
                        ' replaced.
                        If MessageBox.Show("The selected file already exists; do you want to append this dataset to the existing WDM file (or overwrite any existing dataset having the same scenario, location, and constituent)?", "Export Table", MessageBoxButtons.OKCancel) = Windows.Forms.DialogResult.Cancel Then Exit Sub
                    End If
                    Dim wdm As New clsDataWDM
                    wdm.InitializeWrite(NewFileName)
                    ' One WDM dataset is written per station and PCode pair. The station name is
                    ' looked up from the Stations table, with an empty string when it is missing.
                    For Each s As String In Project.DB.GetRecordList(strSelectedData, "Station_ID", String.Format("WHERE {0}", SelectedBy))
                        Dim sLocationName As String = CType(TestNull(Project.DB.ExecuteScalar(String.Format("SELECT Station_Name FROM {0} Stations WHERE Station_ID='{1}'", Project.FullTableName(clsProject.enumTableTypes.Stations), s.Replace("'", "''"))), ""), String)
                        For Each p As String In Project.DB.GetRecordList(strSelectedData, "PCode", String.Format("WHERE Station_ID='{0}' AND {1}", s.Replace("'", "''"), SelectedBy))
                            Dim dtD As New List(Of Date)
                            Dim dblV As New List(Of Double)
                            ' Each series is read in time order into parallel lists of dates and
                            ' values, then passed to Write as arrays.
                            Dim drxD As DbDataReader = Project.DB.ExecuteReader(String.Format("SELECT " & vbCrLf & _
                                                                                              "    Dta.Date_Time," & vbCrLf & _
                                                                                              "    Dta.Result " & vbCrLf & _
                                                                                              "FROM " & vbCrLf & _
                                                                                              "    {0} Dta " & vbCrLf & _
                                                                                              "WHERE " & vbCrLf & _
                                                                                              "    Dta.Station_ID='{1}' " & vbCrLf & _
                                                                                              "    AND Dta.PCode='{2}' " & vbCrLf & _
                                                                                              "    AND {3} " & vbCrLf & _
                                                                                              "ORDER BY " & vbCrLf & _
                                                                                              "    Dta.Date_Time", _
                                                                                              Project.FullTableName(strSelectedData), s.Replace("'", "''"), p.Replace("'", "''"), SelectedBy), CommandBehavior.Default)
                            While Not drxD Is Nothing AndAlso drxD.Read
                                dtD.Add(drxD.GetDateTime(0))
                                dblV.Add(CType(drxD.GetValue(1), Double))
                            End While
                            drxD.Close()
                            ' An InvalidConstraintException is reported and the loop goes on to
                            ' the next PCode. Any other error is reported and Exit For leaves only
                            ' the PCode loop, so the next station is still attempted.
                            Try
                                wdm.Write(sDefaultScenario, s, sLocationName, p, dtD.ToArray, dblV.ToArray)
                            Catch cex As InvalidConstraintException
                                ErrorMsg("", cex)
                            Catch ex As Exception
                                ErrorMsg("", ex)
                                Exit For
                            End Try
                        Next
                    Next
                    ' Disposing the WDM object ends the write session opened by InitializeWrite.
                    wdm.Dispose()
                Case 9 'R Data frame (*.txt tab-delimited, wide-form data file)
                    If AutoFileName = False AndAlso My.Computer.FileSystem.FileExists(NewFileName) Then
                        If MessageBox.Show("The selected file already exists; do you want to overwrite it?", "Export Table", MessageBoxButtons.OKCancel) = Windows.Forms.DialogResult.Cancel Then Exit Sub
                    End If
                    WriteProgress("Initiating export", ProgressBarStyle.Marquee, False)
                    EnableMenus(False)
                    ' The R export builds its own wide table and writes it with a StreamWriter,
                    ' without ExportTable or a temporary file.
                    Dim sw As New IO.StreamWriter(NewFileName)

                    ' The sorted PCodes become the value columns, after Date-Time and Station_ID,
                    ' so column order is alphabetical by PCode.
                    Dim cons As List(Of String) = Project.DB.GetRecordList(strSelectedData, "PCode", "")
                    cons.Sort()

                    Dim dt As New DataTable
                    With dt
                        .Columns.Add("Date-Time", GetType(DateTime))
                        .Columns.Add("Station_ID", GetType(String))
                        For Each cn As String In cons
                            .Columns.Add(cn, GetType(Double))
                        Next
                    End With
                    WriteProgress("Summarizing data", ProgressBarStyle.Marquee, False)
                    ' Duplicates are averaged per station, PCode and time. Ordering by station and
                    ' then time groups all PCodes for one station and time next to each other.
                    Dim sql As String = String.Format("SELECT " & vbCrLf & _
                                                      "    Dta.Date_Time," & vbCrLf & _
                                                      "    Dta.Station_ID," & vbCrLf & _
                                                      "    Dta.PCode," & vbCrLf & _
                                                      "    AVG(Dta.Result) AS Result" & vbCrLf & _
                                                      "FROM " & vbCrLf & _
                                                      "    {0} Dta " & vbCrLf & _
                                                      "WHERE " & vbCrLf & _
                                                      "    Dta.Date_Time IS NOT NULL AND" & vbCrLf & _
                                                      "    Dta.Station_ID IS NOT NULL AND" & vbCrLf & _
                                                      "    {1} " & vbCrLf & _
                                                      "GROUP BY" & vbCrLf & _
                                                      "    Dta.Station_ID," & vbCrLf & _
                                                      "    Dta.PCode," & vbCrLf & _
                                                      "    Dta.Date_Time" & vbCrLf & _
                                                      "ORDER BY " & vbCrLf & _
                                                      "    Dta.Station_ID," & vbCrLf & _
                                                      "    Dta.Date_Time," & vbCrLf & _
                                                      "    Dta.PCode", _
                                                      Project.FullTableName(strSelectedData), SelectedBy)
                    Dim drx As DbDataReader = Project.DB.ExecuteReader(sql, CommandBehavior.Default)
                    Dim prevDate As Date = DateTime.MinValue
                    Dim newDate As Date
                    Dim prevStation As String = ""
                    Dim station As String
                    Dim pcode As String
                    Dim result As Double
                    Dim dRow As DataRow = Nothing
                    WriteProgress("Compiling data", ProgressBarStyle.Marquee, False)
                    While Not drx Is Nothing AndAlso drx.Read
                        newDate = drx.GetDateTime(0)
                        station = drx.GetString(1)
                        pcode = drx.GetString(2)
                        result = CType(drx.GetValue(3), Double)
                        ' A new output row starts when either the time or the station changes. For
                        ' example, S1 at t1 with DO and pH fills one row, and S1 at t2 starts the
                        ' next.
                        If newDate <> prevDate Or station <> prevStation Then
                            If Not dRow Is Nothing Then dt.Rows.Add(dRow)
                            prevDate = newDate
                            prevStation = station
                            dRow = dt.NewRow
                        End If
                        dRow("Date-Time") = newDate
                        dRow("Station_ID") = station
                        dRow(pcode) = result
                    End While
                    drx.Close()
                    ' The last station and time row is added here, because no later change arrives
                    ' inside the loop to add it.
                    If Not dRow Is Nothing Then dt.Rows.Add(dRow)
                    WriteProgress("Writing file", ProgressBarStyle.Marquee, False)
                    ' The header row holds the column names separated by tabs, with no leading tab
                    ' before the first.
                    For c As Integer = 0 To dt.Columns.Count - 1
                        sw.Write(IIf(c = 0, "", vbTab) & dt.Columns(c).ColumnName)
                    Next
                    sw.WriteLine()
                    For Each dRow In dt.Rows
                        For c As Integer = 0 To dt.Columns.Count - 1
                            Select Case c
                                Case 0
                                    ' Dates are written as month/day/year with 24-hour time, for
                                    ' example "03/15/2020 14:30".
                                    sw.Write(CDate(dRow(c)).ToString("MM/dd/yyyy HH:mm"))
                                Case 1
                                    sw.Write(vbTab & TestNull(dRow(c), ""))
                                Case Else
                                    Dim sValue As String = CType(TestNull(dRow(c), ""), String)
                                    ' Numeric values get five decimals, so 3.2 becomes "3.20000".
                                    ' A missing PCode for that station and time stays an empty
                                    ' cell.
                                    If IsNumeric(sValue) Then sValue = Val(sValue).ToString("0.00000")
                                    sw.Write(vbTab & sValue)
                            End Select
                        Next
                        sw.WriteLine()
                    Next
                    dt.Dispose()
                    sw.Close()
                    sw.Dispose()
            End Select
        Catch ex As Exception
            ErrorMsg("", ex)
        Finally
            ' This runs after success, error or any early Exit Sub. It clears progress and
            ' re-enables menus that the export branches disabled.
            ProgressComplete()
            EnableMenus(True)
        End Try
    End Sub

#End Region 'Menu Commands
#End If
End Class
