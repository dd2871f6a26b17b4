Imports System.IO
Imports WRDB.DBProviders
Imports WRDB.Project
Imports WRDB.Project.clsProject

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region " Select menu "

    ''' <summary>Selects every record of the active table (Reselect: the user confirmed the earlier selection).</summary>
    Friend Sub SelectAll(ByVal Reselect As Boolean)
        ' Each Select command needs an active browser and a working connection, and returns
        ' quietly without either. Reselect is passed unchanged to SelectData together with the
        ' query built for the active table.
        If ActiveBrowser Is Nothing OrElse Not TestConnection() Then Return
        SelectData(SelectBuildQuery(clsWRDB.enumSelectOption.SelectActiveCreate, ""), clsWRDB.enumSelectOption.SelectActiveCreate, Reselect)
    End Sub

    ''' <summary>Selects every record of all Working tables.</summary>
    Friend Sub SelectAllTables()
        If ActiveBrowser Is Nothing OrElse Not TestConnection() Then Return
        ' SelectAllCreate asks SelectBuildQuery for a query over every Working table rather than
        ' only the active one. The earlier selection is not treated as confirmed.
        SelectData(SelectBuildQuery(clsWRDB.enumSelectOption.SelectAllCreate, ""), clsWRDB.enumSelectOption.SelectAllCreate, False)
    End Sub

    Friend Sub SelectRanges()
        If ActiveBrowser Is Nothing OrElse Not TestConnection() Then Return
        ' frmRanges does its own selecting from the table name it is given. A form shown with
        ' ShowDialog is not disposed when it closes, so it is disposed here.
        Dim f As New frmRanges
        f.FullTableName = ActiveBrowser.FullTableName
        f.ShowDialog(Me)
        f.Dispose()
    End Sub

    ''' <summary>The query form: criteria for each field of the active table.</summary>
    Friend Sub SelectAdvanced()
        If ActiveBrowser Is Nothing OrElse Not TestConnection() Then Return
        ' As with the ranges form, frmQuery works from the full table name alone and is disposed
        ' after its modal run.
        Dim f As New frmQuery
        f.FullTableName = ActiveBrowser.FullTableName
        f.ShowDialog(Me)
        f.Dispose()
    End Sub

    ''' <summary>Selects records with a SELECT statement typed by the user (it starts from the last one).</summary>
    Friend Sub SelectSQL()
        If ActiveBrowser Is Nothing OrElse Not TestConnection() Then Return
        ' The last query run is kept in the application settings. When there is none yet, the
        ' prompt starts from the active table's query ending in "WHERE ", so the user only has to
        ' type the condition.
        Dim Last As String = clsApplicationSettings.GetKey(modSettings.enumKey.ActiveQuerySelect, "")
        If Last = "" Then Last = SelectBuildQuery(clsWRDB.enumSelectOption.SelectActiveCreate, "WHERE ")
        Dim sql As String = InputBox("Enter the SQL SELECT statement that selects the records:", "Select Using SQL", Last)
        ' InputBox returns an empty string when cancelled, so both cancelling and a blank entry
        ' end the command without running anything.
        If sql.Trim = "" Then Return
        SelectData(sql, clsWRDB.enumSelectOption.SelectActiveCreate, False)
    End Sub

    ''' <summary>Shows the selected records in their browser (Result: the records shown, -1 when none are selected).</summary>
    Friend Sub SelectDisplay(ByRef Result As Integer)
        Try
            ' An open browser on the temporary selection table is reused: it is refilled, brought
            ' to the front and its record count is returned, so at most one such browser is filled
            ' per call.
            For Each frm As Form In WRDBForms
                If TypeOf frm Is frmBrowser AndAlso CType(frm, frmBrowser).TableType = enumTableTypes.Temporary Then
                    With CType(frm, frmBrowser)
                        .FillGrid()
                        .Activate()
                        Result = .MyNumRecords
                    End With
                    Return
                End If
            Next
            ' With no open browser, the selection must exist in the database as a table or a view.
            ' Otherwise the user is warned and the caller gets -1.
            If Not (Project.DB.TableExists(clsProject.TempData) OrElse Project.DB.ViewExists(clsProject.TempData)) Then
                WarningMsg("No records have been selected yet.", "", Nothing, False, "Display Selected Records")
                Result = -1
                Return
            End If
            Dim Browser As New frmBrowser(clsProject.TempData, enumTableTypes.Temporary, Project, "Selected Data")
            ' The new browser becomes an MDI child only when the main form is an MDI container. It
            ' is shown before FillGrid and its record count is read after filling.
            If IsMdiContainer Then Browser.MdiParent = Me
            Browser.ShowAllOwnerRecords = True
            Browser.Show()
            Browser.FillGrid()
            Result = Browser.MyNumRecords
        Catch ex As Exception
            ErrorMsg("", ex)
        End Try
    End Sub

    ''' <summary>Saves the last query as a saved query (.sql) of the project.</summary>
    Friend Sub SelectSavePrevious()
        ' The query saved is the same settings key that SelectSQL reads, so an empty key means
        ' nothing has been run yet.
        Dim sql As String = clsApplicationSettings.GetKey(modSettings.enumKey.ActiveQuerySelect, "")
        If sql = "" Then
            WarningMsg("No query has been run yet.", "", Nothing, False, "Save Previous Query")
            Return
        End If
        ' The dialog starts in the project's SQL folder, with MyDataPath() given to TestNull as
        ' the alternative. AddExtension with DefaultExt makes a typed name such as "Monthly" save
        ' as "Monthly.sql".
        Using dlg As New SaveFileDialog With {.AddExtension = True, .DefaultExt = "sql", .Filter = "Saved SQL Query File (*.sql)|*.sql", .InitialDirectory = TestNull(Project.SQLDir, MyDataPath())}
            If dlg.ShowDialog(Me) = DialogResult.OK Then File.WriteAllText(dlg.FileName, sql)
        End Using
    End Sub

    ''' <summary>Opens a saved query in Notepad.</summary>
    Friend Sub SelectEdit()
        Try
            ' frmSelect is built with False here and True in SelectDelete, which reads
            ' SelectedItems. The list holds file names without their .sql extension.
            Using frmSel As New frmSelect(False)
                frmSel.Text = "Select Saved Query to Edit"
                For Each SqlFile As String In My.Computer.FileSystem.GetFiles(TestNull(Project.SQLDir, MyDataPath()), FileIO.SearchOption.SearchTopLevelOnly, "*.sql")
                    frmSel.lstItems.Items.Add(Path.GetFileNameWithoutExtension(SqlFile))
                Next
                frmSel.btnSelectAll.Visible = False
                ' OK alone is not enough: a selected item is needed too. The path is rebuilt from
                ' the list text plus ".sql" in the same folder that was listed.
                If frmSel.ShowDialog(Me) = DialogResult.OK AndAlso frmSel.lstItems.SelectedIndex <> -1 Then
                    Process.Start("Notepad.exe", Path.Combine(TestNull(Project.SQLDir, MyDataPath()), frmSel.lstItems.Text & ".sql"))
                End If
            End Using
        Catch ex As Exception
            ErrorMsg("", ex)
        End Try
    End Sub

    Friend Sub SelectDelete()
        Try
            ' Each item still selected when OK is pressed is deleted. An error on one file leaves
            ' the command at the catch, so the later items are not deleted.
            Using f As New frmSelect(True)
                f.Text = "Select Saved Queries to Delete"
                For Each SqlFile As String In My.Computer.FileSystem.GetFiles(TestNull(Project.SQLDir, MyDataPath()), FileIO.SearchOption.SearchTopLevelOnly, "*.sql")
                    f.lstItems.Items.Add(Path.GetFileNameWithoutExtension(SqlFile))
                Next
                If f.ShowDialog(Me) = DialogResult.OK Then
                    For Each s As String In f.lstItems.SelectedItems
                        ' The folder is recomputed with the same TestNull call used for the
                        ' listing, so the names match the files that were shown.
                        My.Computer.FileSystem.DeleteFile(Path.Combine(TestNull(Project.SQLDir, MyDataPath()), s & ".sql"))
                    Next
                End If
            End Using
        Catch ex As Exception
            ErrorMsg("", ex)
        End Try
    End Sub

    ''' <summary>A saved query's or report's file, found whatever its case: the menus show lower-case names in proper
    ''' case, and outside Windows file names are case-sensitive.</summary>
    Private Shared Function SavedFile(ByVal FileName As String) As String
        ' An exact match or a missing folder returns the name unchanged. The caller's File.Exists
        ' then decides whether the file is found.
        Dim Dir As String = Path.GetDirectoryName(FileName)
        If File.Exists(FileName) OrElse Not Directory.Exists(Dir) Then Return FileName
        ' The first file in the folder whose name matches ignoring case wins. For example, a
        ' request for "Monthly Report.sql" finds "monthly report.sql"; with no match the requested
        ' name comes back.
        Return If(Directory.GetFiles(Dir).FirstOrDefault(Function(f) String.Equals(Path.GetFileName(f), Path.GetFileName(FileName), StringComparison.OrdinalIgnoreCase)), FileName)
    End Function

    ''' <summary>Runs a saved query, asking for the value of each {prompt} it holds.</summary>
    Friend Sub SelectSaved(ByVal QueryName As String)
        Try
            If ActiveBrowser Is Nothing OrElse Not TestConnection() Then Return
            ' QueryName may come with or without an extension, because ChangeExtension forces
            ' ".sql" before the name is joined to the SQL folder.
            Dim FileName As String = Path.Combine(TestNull(Project.SQLDir, MyDataPath()), Path.ChangeExtension(QueryName, ".sql"))
            FileName = SavedFile(FileName)
            If Not File.Exists(FileName) Then
                WarningMsgFmt("The saved query {0} could not be found.", FileName.Replace("\", "\\"))
                Return
            End If
            Dim sql As String = File.ReadAllText(FileName)
            Dim sPrompt As String = GetSQLPrompt(sql)
            ' The loop asks once per distinct prompt. Replace fills in every copy of "{prompt}" at
            ' once, and the text is searched again until GetSQLPrompt returns "". For example,
            ' "WHERE Station_ID='{Station}'" answered with ABC becomes "WHERE Station_ID='ABC'".
            Do While sPrompt <> ""
                Dim sPromptValue As String = InputBox(String.Format("This saved query is prompting you for input.{0}{0}{1}:", vbCrLf, sPrompt), "Saved Query Prompt")
                ' An empty answer, including a cancelled box, abandons the query without running
                ' it.
                If sPromptValue = "" Then Return
                sql = sql.Replace("{" & sPrompt & "}", sPromptValue)
                sPrompt = GetSQLPrompt(sql)
            Loop
            SelectData(sql, clsWRDB.enumSelectOption.SelectActiveCreate, False)
        Catch ex As Exception
            ErrorMsg("", ex)
        End Try
    End Sub

#End Region

#Region " Calculate menu "

    ''' <summary>The general calculations work on the selected records.</summary>
    Private Sub ShowCalc(ByVal Mode As frmCalc.enumCalc)
        ' These calculations use the selected records, so the user must confirm the current
        ' selection before the form opens.
        If Not TestConnection() OrElse Not ConfirmSelection() Then Return
        ShowCalcForm(New frmCalc(Mode))
    End Sub

    Friend Sub EditCalcNew()
        ' Each EditCalc command below only picks the calculation mode of frmCalc, or the dedicated
        ' form, that ShowCalcForm then runs.
        ShowCalc(frmCalc.enumCalc.NewData)
    End Sub

    Friend Sub EditCalcAggregate()
        ShowCalc(frmCalc.enumCalc.Aggregate)
    End Sub

    Friend Sub EditCalcLoad()
        ShowCalc(frmCalc.enumCalc.Load)
    End Sub

    Friend Sub EditCalcTSI()
        ShowCalc(frmCalc.enumCalc.TSI)
    End Sub

    Friend Sub EditCalcWQI()
        ShowCalc(frmCalc.enumCalc.WQI)
    End Sub

    Friend Sub EditCalcDO()
        ' The DO, low-flow and synthetic time-series forms skip ConfirmSelection and go straight
        ' to ShowCalcForm.
        ShowCalcForm(New frmCalcDO)
    End Sub

    Friend Sub EditCalcLowFlow()
        ShowCalcForm(New frmLowFlow)
    End Sub

    Friend Sub EditCalcSynth()
        ShowCalcForm(New frmCalcTimeSeries)
    End Sub

    ''' <summary>The calculation forms add records to a Working table of the open project.</summary>
    Private Sub ShowCalcForm(ByVal frm As Form)
        Try
            ' The caller creates the form before these checks, so it is disposed here when the
            ' connection or the support tables fail.
            If Not TestConnection() OrElse Not CheckSupportTablesExist() Then frm.Dispose() : Return
            frm.ShowDialog(Me)
            frm.Dispose()
            ' The forms are refreshed after the dialog closes, because the calculation may have
            ' added records to a Working table.
            RefreshAllForms()
        Catch ex As Exception
            ErrorMsg("", ex)
        End Try
    End Sub

#End Region

#Region " Import "

    ''' <summary>Imports a data file into the active table through the import form (mapping, checks, preview).</summary>
    Friend Sub EditImportFile(ByVal FileName As String)
        Try
            If ActiveBrowser Is Nothing OrElse Not TestConnection() Then Return
            ' The active table's structure is checked before any file is asked for, so an unusable
            ' table stops the command early.
            If Not CheckDataTableStructure(ActiveTableName, Nothing) Then Return
            ' An empty FileName means the user picks the file. A name passed in, such as the
            ' temporary file from the LSPC or SB-19 import, skips the dialog.
            If FileName = "" Then
                Using dlg As New OpenFileDialog With {.Title = "Select File to Import", .Filter = "All files (*.*)|*.*", .InitialDirectory = MyDataPath()}
                    If dlg.ShowDialog(Me) <> DialogResult.OK Then Return
                    FileName = dlg.FileName
                End Using
            End If
            If Not CheckSupportTablesExist() OrElse Not CheckSupportTableStructures() Then Return
            ' Menus are disabled for the whole import. The Finally block re-enables them and
            ' clears the progress display on every exit path.
            EnableMenus(False)
            WriteProgress("Initializing import", ProgressBarStyle.Marquee)
            Dim WRDBImport As New WRDB.Import.clsWRDBImport(PrintDoc, Project)
            With WRDBImport
                InitializeImport(WRDBImport, True)
                .ImportFilename = FileName
                ' The marquee is cleared before ShowPreview so that no progress bar runs while the
                ' user works in the preview.
                ProgressComplete()
                ' Records reach the table only if the preview is accepted and ImportTable
                ' succeeds. The tracking record then gets the table's full record count, and the
                ' journal gets the count and description reported by the import.
                If .ShowPreview(Me) AndAlso Project.ImportTable(ActiveTableName, .DataTable, True, False) Then
                    Project.UpdateTrackingRecord(ActiveTableName, Project.GetRecordCount(ActiveTableName, "", ""), True, Integer.MinValue)
                    frmJournal.AddJournalEntry(ActiveTableName, frmJournal.enumJournalEntry.Import, .NumRecordsImported, .JournalDescription, FileName, "", Date.MinValue, False)
                    RefreshAllForms()
                    clsApplicationSettings.ResetEditTime()
                End If
                .Dispose()
            End With
        Catch ex As DbSqlException
            ' Database errors are shown as warnings with their message, while any other exception
            ' goes to ErrorMsg.
            WarningMsg(ex.Message, "", Nothing, False, "WRDB Warning")
        Catch ex As Exception
            ErrorMsg("", ex)
        Finally
            ' The journal description is cleared even after a failure, so it does not carry over
            ' into the next journal entry.
            frmJournal.ClearJournalDescription()
            EnableMenus(True)
            ProgressComplete()
        End Try
    End Sub

    ''' <summary>Downloads data from the internet data services into the project.</summary>
    Friend Sub ImportDownload()
        Try
            If Not TestConnection() Then Return
            Dim Description As String = ""
            ' The download routine fills Description by reference, and that text is used for the
            ' journal entry.
            Dim Count As Integer = WRDB.Download.modDownload.ImportDownload(Project, ActiveTableName, Me, Description)
            ' Only a download that added records is journaled, but the forms are refreshed either
            ' way.
            If Count > 0 Then frmJournal.AddJournalEntry(ActiveTableName, frmJournal.enumJournalEntry.Download, Count, Description, "", "", Date.MinValue, False)
            RefreshAllForms()
        Catch ex As Exception
            ErrorMsg("", ex)
        End Try
    End Sub

    ''' <summary>Imports the ICIS/NPDES permit data files of a folder into the project.</summary>
    Friend Sub EditImportICIS()
        Try
            ' Beyond the connection, this import needs table permissions on the project.
            If Not TestConnection() OrElse Not HasTablePermissions(Project) Then Return
            Dim ICIS As New WRDB.ImportICIS.clsImportICIS(Project)
            Using dlg As New Ookii.Dialogs.WinForms.VistaFolderBrowserDialog
                dlg.Description = "Select the folder holding the ICIS/NPDES data files to import."
                ' The last folder used is remembered in the user settings and is saved only when
                ' the dialog is accepted.
                dlg.SelectedPath = GetSetting("WRDB6", "ImportICIS", "Folder", MyDataPath())
                If dlg.ShowDialog(Me) <> DialogResult.OK Then Return
                ICIS.ImportURL = dlg.SelectedPath
                SaveSetting("WRDB6", "ImportICIS", "Folder", dlg.SelectedPath)
            End Using
            ' The importer's progress events are routed to the project progress handler before the
            ' import starts.
            AddHandler ICIS.Progress, AddressOf Project_Progress
            EnableMenus(False)
            ' A successful import is journaled against the master table with a count of 0 and the
            ' chosen folder as its source.
            If ICIS.ImportICIS() Then frmJournal.AddJournalEntry(Project.MasterTableName, frmJournal.enumJournalEntry.Import, 0, "ICIS/NPDES import", ICIS.ImportURL, "", Date.MinValue, False)
            RefreshAllForms()
        Catch ex As DbSqlException
            WarningMsg(ex.Message, "", Nothing, False, "WRDB Warning")
        Catch ex As Exception
            ErrorMsg("", ex)
        Finally
            EnableMenus(True)
            ProgressComplete()
        End Try
    End Sub

    ''' <summary>
    ''' Imports the results of an LSPC model output file into the active table (or, when IsConvert, saves
    ''' them as a tab-delimited WRDB data file): the stations and parameters chosen in frmImportLSPC, each
    ''' renamed as given there and scaled by its multiplier (or converted, C2F and F2C), within its dates.
    ''' </summary>
    Friend Sub EditImportLSPC(ByVal IsConvert As Boolean)
        ' The data source is declared outside the Try so that Finally can close it after any exit.
        Dim ds As WRDB.DataSource.clsData = Nothing
        Try
            ' Converting only writes a file, so the active-table checks apply only when importing.
            If Not IsConvert AndAlso (ActiveBrowser Is Nothing OrElse Not TestConnection() OrElse Not CheckDataTableStructure(ActiveTableName, Nothing)) Then Return
            Dim FileName As String
            Using dlg As New OpenFileDialog With {.Title = "Select LSPC Output File", .Filter = "LSPC output files (*.out;*.csv;*.txt)|*.out;*.csv;*.txt|All files (*.*)|*.*", .InitialDirectory = MyDataPath()}
                If dlg.ShowDialog(Me) <> DialogResult.OK Then Return
                FileName = dlg.FileName
            End Using
            ds = WRDB.DataSource.clsData.Instantiate(FileName)
            ' Instantiate returns Nothing for a file it cannot read, and the user is warned.
            If ds Is Nothing Then
                WarningMsgFmt("The file {0} is not an LSPC output file that WRDB can read.", FileName.Replace("\", "\\"))
                Return
            End If
            ' Each PCode starts out mapped to itself, and repeated codes are skipped because a
            ' Dictionary rejects a duplicate key.
            Dim Params As New Dictionary(Of String, String)
            For Each PCode As String In ds.PCodes
                If Not Params.ContainsKey(PCode) Then Params.Add(PCode, PCode)
            Next
            Dim Stations, Parameters As Dictionary(Of String, String)
            Dim MinDate, MaxDate As Date
            Using frm As New frmImportLSPC
                frm.Initialize(ds.StationIDs, Params)
                If frm.ShowDialog(Me) <> DialogResult.OK Then Return
                Stations = frm.SelectedStations
                Parameters = frm.SelectedParameters
                MinDate = frm.dtStart.Value
                MaxDate = frm.dtEnd.Value
            End Using
            ' When importing, the records go to a temporary "LSPC.txt". When converting, the user
            ' picks the output file, which starts as the source name with .txt in the source
            ' folder.
            Dim OutFile As String = Path.Combine(clsProject.TempPath, "LSPC.txt")
            If IsConvert Then
                Using dlg As New SaveFileDialog With {.Title = "Save Converted Data File", .DefaultExt = "txt", .Filter = "Tab-separated Text Files (*.txt)|*.txt", .FileName = Path.GetFileNameWithoutExtension(FileName) & ".txt", .InitialDirectory = Path.GetDirectoryName(FileName)}
                    If dlg.ShowDialog(Me) <> DialogResult.OK Then Return
                    OutFile = dlg.FileName
                End Using
            End If
            Dim Count As Integer = 0
            Using sw As New StreamWriter(OutFile)
                ' The header row names the columns of the tab-delimited file that EditImport or
                ' the user will read.
                sw.WriteLine(String.Join(vbTab, "Station_ID", "Date_Time", "PCode", "Result"))
                For Each sta In Stations
                    For Each par In Parameters
                        ' A parameter's value from the form is the new PCode, optionally followed
                        ' by a tab and a multiplier; without a tab the multiplier is "1".
                        Dim Parts() As String = par.Value.Split(CChar(vbTab))
                        Dim Mult As String = If(Parts.Length > 1, Parts(1).Trim.ToUpper, "1")
                        WriteProgress(String.Format("Reading {0} at {1}", par.Key, sta.Key), ProgressBarStyle.Marquee)
                        For Each row As DataRow In ds.GetDataTable(sta.Key, par.Key).Rows
                            Dim dt As Date = CDate(row("Date_Time"))
                            ' Rows before MinDate or after MaxDate, or with a null Result, are
                            ' skipped. Both end dates are included.
                            If dt < MinDate OrElse dt > MaxDate OrElse IsDBNull(row("Result")) Then Continue For
                            Dim v As Double = CDbl(row("Result"))
                            ' C2F and F2C convert temperature, and any other text is scaled by its
                            ' number. For example, 20 with C2F gives 20 × 1.8 + 32 = 68, and 10
                            ' with "0.5" gives 5.
                            Select Case Mult
                                Case "C2F" : v = v * 1.8 + 32
                                Case "F2C" : v = (v - 32) / 1.8
                                Case Else : v *= Val(Mult)
                            End Select
                            ' The station's value is its new name, and Parts(0) is the new PCode.
                            ' The invariant culture writes the result with a decimal point
                            ' whatever the user's locale.
                            sw.WriteLine(String.Join(vbTab, sta.Value, dt.ToString(MyDateTimeFormat), Parts(0), v.ToString(Globalization.CultureInfo.InvariantCulture)))
                            Count += 1
                        Next
                        ' The source is rewound after each station and parameter pair, before the
                        ' next GetDataTable call.
                        ds.Rewind()
                    Next
                Next
            End Using
            ProgressComplete()
            If IsConvert Then
                ' Only a conversion reports its count. An import hands the temporary file to
                ' EditImport, which brings its own mapping and preview.
                WriteStatus(String.Format("{0:N0} records were saved to {1}.", Count, OutFile), 5)
            Else
                EditImport(ActiveTableName, OutFile)
            End If
        Catch ex As Exception
            ErrorMsg("", ex)
        Finally
            If ds IsNot Nothing Then ds.Close()
            ProgressComplete()
        End Try
    End Sub

    ''' <summary>
    ''' Imports Seabird SB-19 profiler casts: each raw (.hex) file chosen is converted by the Seabird data
    ''' conversion program (DatCnvW.exe, with the setup and configuration files chosen in frmImportSB19) to a
    ''' .cnv file, whose depth and the sensors given a PCode there are imported into the active table, at the
    ''' station, date-time and CCode entered.
    ''' </summary>
    Friend Sub EditImportSB19()
        Try
            ' All the checks on the active table happen before any dialog opens, because the
            ' results are imported into it.
            If ActiveBrowser Is Nothing OrElse Not TestConnection() OrElse Not CheckDataTableStructure(ActiveTableName, Nothing) Then Return
            Dim StationID, CCode, Program, PSA, Config As String
            Dim CastTime As Date
            Dim PCodes As New Dictionary(Of String, String)
            Using frm As New frmImportSB19
                If frm.ShowDialog(Me) <> DialogResult.OK Then Return
                ' Station, CCode and the sensor PCodes are read through GetPickList from the
                ' form's combo boxes.
                StationID = Project.GetPickList(frm.cboStationID)
                CCode = Project.GetPickList(frm.cboCCode)
                Program = Path.Combine(frm.txtProgram.Text, "DatCnvW.exe")
                PSA = frm.txtPSA.Text
                Config = frm.txtConfig.Text
                ' CDate throws on a date-time it cannot parse, and the general catch reports it.
                CastTime = CDate(frm.txtDateTime.Text)
                ' Each sensor is recognized by the start of its column name in the .cnv file.
                Dim Sensors As New Dictionary(Of String, ComboBox) From {{"t0", frm.cboTemp}, {"c0", frm.cboCond}, {"sbeox", frm.cboDO}, {"ph", frm.cboPH}, {"turb", frm.cboTurb}, {"sal", frm.cboSalin}}
                For Each s In Sensors
                    ' A sensor is imported only when its box has a text that is not empty and does
                    ' not start with "(". PCodes maps the column-name prefix to the PCode chosen.
                    If Not s.Value.Text.StartsWith("(") AndAlso s.Value.Text <> "" Then PCodes(s.Key) = Project.GetPickList(s.Value)
                Next
            End Using
            If Not File.Exists(Program) Then
                WarningMsgFmt("The Seabird data conversion program was not found: {0}", Program.Replace("\", "\\"))
                Return
            End If
            Dim HexFiles() As String
            Using dlg As New OpenFileDialog With {.Title = "Select SB-19 Data Files", .Filter = "SB-19 raw data files (*.hex)|*.hex", .Multiselect = True, .InitialDirectory = MyDataPath()}
                If dlg.ShowDialog(Me) <> DialogResult.OK Then Return
                HexFiles = dlg.FileNames
            End Using
            Dim OutDir As String = Path.Combine(clsProject.TempPath, "SB19")
            ' The output folder for the .cnv files is created if needed, and CreateDirectory does
            ' nothing when it already exists.
            Directory.CreateDirectory(OutDir)
            Dim OutFile As String = Path.Combine(clsProject.TempPath, "SB19.txt")
            Using sw As New StreamWriter(OutFile)
                sw.WriteLine(String.Join(vbTab, "Station_ID", "Date_Time", "PCode", "CCode", "Depth_M", "Result"))
                For Each HexFile As String In HexFiles
                    WriteProgress("Converting " & Path.GetFileName(HexFile), ProgressBarStyle.Marquee)
                    ' Each argument is quoted so that paths with spaces survive: the raw file,
                    ' configuration, setup file and output folder. Shell execution is off so that
                    ' the program path is started directly.
                    Dim psi As New ProcessStartInfo(Program, String.Format("/i""{0}"" /c""{1}"" /p""{2}"" /o""{3}"" /s", HexFile, Config, PSA, OutDir)) With {.UseShellExecute = False}
                    Using p As Process = Process.Start(psi)
                        ' The program must finish before its .cnv file is looked for.
                        p.WaitForExit()
                    End Using
                    ' The converted file is expected in OutDir under the raw file's name with a
                    ' .cnv extension.
                    Dim CnvFile As String = Path.Combine(OutDir, Path.ChangeExtension(Path.GetFileName(HexFile), ".cnv"))
                    If Not File.Exists(CnvFile) Then
                        ' A file the program did not convert is reported and skipped, while the
                        ' other files go on.
                        WarningMsgFmt("The Seabird program made no converted file for {0}.", Path.GetFileName(HexFile))
                        Continue For
                    End If
                    ' Header lines start with * or #; "# name n = tag: description" gives the columns.
                    Dim Columns As New List(Of String)
                    For Each Line As String In File.ReadLines(CnvFile)
                        If Line.StartsWith("# name ") Then
                            ' For example, "# name 0 = depSM: Depth [salt water, m]" keeps the
                            ' text between "=" and ":", giving the column "depsm".
                            Columns.Add(Line.Substring(Line.IndexOf("=") + 1).Split(":"c)(0).Trim.ToLower)
                        ElseIf Not (Line.StartsWith("*") OrElse Line.StartsWith("#")) AndAlso Line.Trim <> "" Then
                            ' Data lines are split on runs of spaces or tabs, with empty pieces
                            ' dropped.
                            Dim Values() As String = Line.Split(New Char() {" "c, vbTab(0)}, StringSplitOptions.RemoveEmptyEntries)
                            Dim DepthCol As Integer = Columns.FindIndex(Function(c) c.StartsWith("dep"))
                            Dim TimeCol As Integer = Columns.FindIndex(Function(c) c.StartsWith("times"))
                            ' The first column starting with "dep" gives the depth, or "" when
                            ' there is none or the line is short.
                            Dim Depth As String = If(DepthCol >= 0 AndAlso DepthCol < Values.Length, Values(DepthCol), "")
                            ' A column starting with "times" is treated as seconds from the cast
                            ' time. For example, 12.5 gives CastTime plus 12.5 seconds; without
                            ' one, every row takes the cast time.
                            Dim t As Date = If(TimeCol >= 0 AndAlso TimeCol < Values.Length, CastTime.AddSeconds(Val(Values(TimeCol))), CastTime)
                            For Each Sensor In PCodes
                                ' Sensors match by prefix, and the first match wins, so "t0"
                                ' matches a column such as "t090c". Each data line writes one
                                ' record per chosen sensor found in it.
                                Dim Col As Integer = Columns.FindIndex(Function(c) c.StartsWith(Sensor.Key))
                                If Col < 0 OrElse Col >= Values.Length Then Continue For
                                sw.WriteLine(String.Join(vbTab, StationID, t.ToString(MyDateTimeFormat), Sensor.Value, CCode, Depth, Values(Col)))
                            Next
                        End If
                    Next
                Next
            End Using
            ProgressComplete()
            ' All the casts go into one temporary file, which EditImport imports into the active
            ' table.
            EditImport(ActiveTableName, OutFile)
        Catch ex As Exception
            ErrorMsg("", ex)
        Finally
            ProgressComplete()
        End Try
    End Sub

#End Region

End Class
