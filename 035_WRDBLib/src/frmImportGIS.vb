' Imports checked categories of downloaded GIS-project data into the WRDB project: meteorological
' WDM files, three kinds of NWIS files, and legacy and modern STORET files. The OK handler runs
' the matching importer for each checked box in a fixed order and stops at the first one that
' returns False. A typical importer builds a tab-delimited stations file in the project temp path
' from a dBase table or from text files and loads it into the Stations table. It then configures
' the shared clsWRDBImport object to run unattended, appends its result to the active browser's
' table, and loads the support tables it produced. GetFile resolves which layer to use, returning
' Nothing to mean abort and an empty string to mean nothing to import. The conversion group chosen
' in the combo box is saved between sessions and handed to the importer.
Imports System.IO
Imports WRDB.DBProviders
Imports WRDB.Data
Imports System.Data.OleDb
Imports WRDB.Project
Imports WRDB.Import


''' <summary>
''' Dialog that owns the import sequence; it needs the GIS project folder and an existing importer
''' object, both supplied through the constructor.
''' </summary>
Public Class frmImportGIS

    ''' <summary>
    ''' Chooses which dataset inside a meteorological WDM file is read; ImportMet maps each value to
    ''' the WDMScenario string.
    ''' </summary>
    Private Enum enumMet
        Observed
        Computed
    End Enum

    ''' <summary>
    ''' The ordinal values (Measure 0, Daily 1, WQ 2) are used as Choose indexes after adding 1, so
    ''' reordering these members changes which files ImportUsgs looks for.
    ''' </summary>
    Private Enum enumUsgs
        Measure
        Daily
        WQ
    End Enum

    Private Enum enumStoret
        Legacy
        Modern
    End Enum

    'Path to the GIS project directory.
    Private _GISProjectPath As String
    ''' <summary>
    ''' Shared importer received from the caller and reconfigured by each import; properties such as
    ''' UseHeadings, Delimiters and PCodeConvGroup are not reset between calls here, so a value set
    ''' by one import is still in place for the next.
    ''' </summary>
    Private _WRDBImport As clsWRDBImport


    ''' <summary>
    ''' Runs every checked import in turn, records one journal entry for the net change in row
    ''' count, and always closes the dialog.
    ''' </summary>
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Try
            ' Hidden rather than closed so the form can still serve as owner of the importer's
            ' preview windows while the work runs.
            Me.Visible = False
            ' Row count before any import; the difference after all imports becomes the journal
            ' count, e.g. 1000 rows before and 1250 after gives 250.
            Dim RecordCount = ActiveBrowser.GetRecordCount

            'Step 3: For each checked checkbox, get the appropriate data.
            If chkMetObs.Checked = True Then
                ' Exit Try jumps straight to Finally, so a cancelled or failed import skips all
                ' later imports and the journal entry, but the dialog still closes.
                If ImportMet(enumMet.Observed) = False Then Exit Try
            End If

            ' The order of these blocks fixes the import order: meteorological observed, then
            ' computed, then the three NWIS sets, then legacy and modern STORET.
            If chkMetComp.Checked = True Then
                If ImportMet(enumMet.Computed) = False Then Exit Try
            End If

            If chkUSGSDaily.Checked = True Then
                If ImportUsgs(enumUsgs.Daily) = False Then Exit Try
            End If

            If chkUSGSFlow.Checked = True Then
                If ImportUsgs(enumUsgs.Measure) = False Then Exit Try
            End If

            If chkUSGSWQ.Checked = True Then
                If ImportUsgs(enumUsgs.WQ) = False Then Exit Try
            End If

            If chkSTORETLegacy.Checked = True Then
                If ImportStoret() = False Then Exit Try
            End If

            If chkSTORETModern.Checked = True Then
                If ImportStoretModern() = False Then Exit Try
            End If

            ' Asks for a journal description only when the project's journal prompt setting is at
            ' or above the Import level.
            If modWRDB.MainWRDB.PromptJournal >= clsWRDB.enumJournalPrompt.Import Then frmJournal.GetJournalDescription()
            frmJournal.AddJournalEntry(ActiveTableName, frmJournal.enumJournalEntry.Import, _
                ActiveBrowser.GetRecordCount - RecordCount, , "BASINS")

            'Changes to the database have been committed, so reset the project edit timestamp.
            clsApplicationSettings.ResetEditTime()

            ' Finally sets OK again, so callers receive OK even after an error or a cancelled
            ' import.
            Me.DialogResult = System.Windows.Forms.DialogResult.OK
            Exit Try
        Catch ex As Exception
            ErrorMsg(, ex)
        Finally
            Me.DialogResult = System.Windows.Forms.DialogResult.OK
            Me.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Closes without importing anything.
    ''' </summary>
    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' Returns the base name (no extension) of the layer to import, which callers use as the dBase
    ''' table name in SELECT and to rebuild file paths. It returns an empty string after warning
    ''' when the folder or matching files are missing, and Nothing when the user cancels the picker
    ''' or an exception occurs. Callers treat an empty string as success with nothing to do and
    ''' Nothing as abort.
    ''' </summary>
    Private Function GetFile(ByVal folder As String, ByVal wildcard As String) As String
        Try
            If My.Computer.FileSystem.DirectoryExists(folder) = False Then
                WarningMsgFmt("The BASINS download directory ({0}) was not found; you must first download data using BASINS, then you can import them to WRDB.", _
                              folder.Replace("\", "\\"))
                Return ""
            End If

            ' Only the folder itself is searched; files in subfolders are ignored.
            Dim files As Collections.ObjectModel.ReadOnlyCollection(Of String) = _
                My.Computer.FileSystem.GetFiles(folder, FileIO.SearchOption.SearchTopLevelOnly, wildcard)

            If files.Count = 0 Then
                WarningMsgFmt("The no files were found in the BASINS download directory ({0}); you must first download data using BASINS, then you can import them to WRDB.", folder.Replace("\", "\\"))
                Return ""

            ElseIf files.Count = 1 Then
                ' A single match is used without asking the user.
                Dim file As String = Path.GetFileNameWithoutExtension(files(0))

                Return file

            Else
                ' With several matches the user picks one from a list of base names in the order
                ' GetFiles returned them.
                Dim Select_Renamed As New frmSelect(False)
                Dim file As String
                For Each file In files
                    Select_Renamed.lstItems.Items.Add(Path.GetFileNameWithoutExtension(file))
                Next
                Select_Renamed.Text = "Select the desired layer to import"
                If Select_Renamed.ShowDialog(Me) = System.Windows.Forms.DialogResult.Cancel Then
                    Return Nothing
                Else
                    ' The list's Text is the selected base name, which matches what the
                    ' single-file branch returns.
                    Return Select_Renamed.lstItems.Text
                End If
            End If
        Catch ex As Exception
            ErrorMsg(, ex)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Imports stations from the dBase file beside the chosen WDM file, then imports the chosen
    ''' scenario's time series through the shared importer, validated against the project's stations
    ''' and parameter codes.
    ''' </summary>
    Private Function ImportMet(ByVal Scenario As enumMet) As Boolean
        Try
            ' The WDM file and its station attribute table share a base name, so one GetFile
            ' result serves both.
            Dim file As String = GetFile(_GISProjectPath & "\met", "met*.wdm")
            If file Is Nothing Then Return False
            If file = "" Then Return True
            Dim dbffile As String = _GISProjectPath & "\met\" & file & ".dbf"
            If My.Computer.FileSystem.FileExists(dbffile) = False Then
                WarningMsg("Unable to find " & dbffile)
                Return False
            End If

            Dim table As DataTable = Nothing

            'Get a list of all stations already in the project.
            Dim StationList As New List(Of String)
            Dim dbr As Common.DbDataReader = Project.DB.ExecuteReader("SELECT STATION_ID FROM STATIONS", CommandBehavior.Default)
            While Not dbr Is Nothing AndAlso dbr.Read
                StationList.Add(dbr.GetString(0))
            End While
            dbr.Close()

            Dim stations As New clsDBDBase
            stations.DatabaseType = clsDB.enumDBType.DBase
            stations.DataSource = _GISProjectPath & "\met"
            stations.CreateConnection()
            Dim writer As StreamWriter = Nothing
            Try
                ' The dBase base name is the table name; on failure the inner Finally still closes
                ' the writer and the connection before False is returned.
                If stations.AddTable(table, "SELECT * FROM " & file) = False Then Return False

                ' False overwrites any Stations.txt left by an earlier import instead of appending
                ' to it.
                writer = New StreamWriter(clsProject.TempPath & "\Stations.txt", False)
                writer.WriteLine(StringFormat("Station_ID\tStation_Name\tStation_Type\tLatitude\tLongitude"))
                For Each row As System.Data.DataRow In table.Rows
                    ' IDs are cut to 25 characters and upper-cased, e.g. "Atlanta Hartsfield Intl
                    ' Airport" becomes "ATLANTA HARTSFIELD INTL A".
                    Dim StationID As String = Strings.Left(row.Item("LOCATION"), 25).ToUpper
                    ' Because each new ID is added at once, a LOCATION repeated within the file is
                    ' written only once.
                    If StationList.Contains(StationID) = False Then
                        StationList.Add(StationID)
                        ' Station type is always MET; names are proper-cased and limited to 60
                        ' characters.
                        writer.WriteLine(StringFormat("{0}\t{1}\tMET\t{2}\t{3}", StationID, Strings.Left(Proper(row.Item("STANAM")), 60), row.Item("LATITUDE"), row.Item("LONGITUDE")))
                    End If
                Next
            Finally
                If writer IsNot Nothing Then writer.Close()
                stations.Connection.Close()
            End Try
            writer.Close()
            writer.Dispose()
            table.Dispose()
            stations.Connection.Close()
            stations.Dispose()
            stations = Nothing
            ' Stations are loaded before the time-series import so the IDs referenced by the data
            ' already exist in the project.
            Project.ImportTable("Stations", clsProject.TempPath & "\Stations.txt", True)

            ' Existing parameter codes become the importer's valid PCode list.
            Dim ValidPCodeList As New List(Of String)
            dbr = Project.DB.ExecuteReader("SELECT PCODE FROM PCODES", CommandBehavior.Default)
            While Not dbr Is Nothing AndAlso dbr.Read
                ValidPCodeList.Add(dbr.GetString(0))
            End While
            dbr.Close()

            ' AutoContinue with zero delay and SkipPreview let the importer run without waiting on
            ' the user; the file handed over is the .wdm whose stations were just loaded.
            With _WRDBImport
                .PCodeConvGroup = cboConvGroup.Text
                .ImportFilename = _GISProjectPath & "\met\" & file & ".wdm"
                .AutoContinue = True
                .AutoContinueDelay = 0
                .SkipPreview = True
                .SetValidList(clsWRDBImport.enumTables.Stations, StationList)
                .SetValidList(clsWRDBImport.enumTables.PCodes, ValidPCodeList)
                .ValidateSupport = True
                Select Case Scenario
                    Case enumMet.Observed
                        .WDMScenario = "Observed"
                    Case enumMet.Computed
                        .WDMScenario = "Computed"
                End Select

                ' ShowPreview returning False (cancel or failure) makes ImportMet return False,
                ' which stops the remaining imports in the OK handler.
                If .ShowPreview(Me) Then
                    ' The importer's DataTable is appended to the table shown in the active
                    ' browser, and the edit timestamp is reset only when that load succeeds.
                    If Project.ImportTable(ActiveBrowser.TableName, .DataTable, True) Then clsApplicationSettings.ResetEditTime()

                    ' For each support table from Stations through Agency in enum order, a text
                    ' file named after the table is loaded from the importer's PrivateDir; the
                    ' first failed load ends the loop.
                    If .ValidateSupport Then
                        For i As clsProject.enumTableTypes = clsProject.enumTableTypes.Stations To clsProject.enumTableTypes.Agency
                            If Project.ImportTable(Project.TableName(i), .PrivateDir & Project.TableName(i) & ".txt", True) = False Then Exit For
                        Next
                    End If
                Else
                    Return False
                End If
            End With

            Return True
        Catch dbex As DbSqlException
            WarningMsg(dbex.Message)
            Return False
        Catch ex As Exception
            ErrorMsg(, ex)
            Return False
        End Try
    End Function

    '******************************************************************************************
    'The Basins NWIS import consists of several sets of data; each data type must 
    'be treated differently. One procedure is used to import a specific data type
    'and is called three times from the sub main procedure; i.e., once for each 
    'data type.
    '******************************************************************************************
    Private Function ImportUsgs(ByVal UsgsType As enumUsgs) As Boolean
        ' Imports one NWIS data set: stations from the matching NWIS_Stations dBase file, then
        ' every matching .rdb file in one pass through the shared importer.
        Try
            '******************************************************************************************
            'Step 1: Get User-selected data directory from Basins directory;
            'The ONLY file type that can be processed simultaneously is .RDB NWIS_*?.rdb
            'where ?=""  (all) when no user selected file is selected 
            '******************************************************************************************

            'This type of import is triggered by a file search pattern. If nothing, then
            'the user cancelled. If empty, then there are no files to process.
            Dim filename As String = GetFile(_GISProjectPath & "\nwis", _
                                             String.Format("NWIS_Stations_{0}*.dbf", Choose(UsgsType + 1, "measurements", "discharge", "qw")))
            ' Choose is 1-based, hence UsgsType + 1; Daily (1) selects "discharge", so the pattern
            ' is "NWIS_Stations_discharge*.dbf".
            If filename Is Nothing Then Return False
            If filename = "" Then Return True

            'Do the import for the stations (stations contained in the .dbf file).
            Dim dbffile As String = _GISProjectPath & "\nwis\" & filename & ".dbf"
            If My.Computer.FileSystem.FileExists(dbffile) = False Then
                WarningMsg("Unable to find " & dbffile)
                Return False
            End If

            'Now import all the rows. NOTE: This table should have unique rows but is not guaranteed
            'to (e.g., if two measurements were not integrated into a single row during export).
            Dim table As DataTable = Nothing
            ' Starts empty, unlike ImportMet, so only stations from this file become valid for the
            ' data import.
            Dim StationList As New List(Of String)

            Dim stations As New clsDBDBase
            stations.DatabaseType = clsDB.enumDBType.DBase
            stations.DataSource = _GISProjectPath & "\nwis"
            stations.CreateConnection()
            ' On failure the connection is closed before returning False.
            If stations.AddTable(table, "SELECT * FROM " & filename) = False Then stations.Connection.Close() : Return False

            Dim writer As New StreamWriter(clsProject.TempPath & "\Stations.txt", False)
            ' The header uses literal \t sequences that Replace turns into real tab characters.
            writer.WriteLine("Station_ID\tStation_Name\tStation_Type\tAgency\tLatitude\tLongitude\tHUC\tDr_Area\tElevation".Replace("\t", vbTab))
            For Each row As System.Data.DataRow In table.Rows
                ' Every row is written and added to StationList with no duplicate check; IDs are
                ' cut to 25 characters but not upper-cased.
                writer.Write(Strings.Left(row.Item("SITE_NO"), 25) & vbTab)
                writer.Write(Strings.Left(Proper(row.Item("STATION_NM")), 60) & vbTab)
                ' Station type records which set the station came from, e.g. "NWIS Discharge".
                writer.Write("NWIS " & Choose(UsgsType + 1, "Measurements", "Discharge", "WQ") & vbTab)
                writer.Write(Strings.Left(row.Item("AGENCY_CD"), 10) & vbTab)
                ' Val turns non-numeric or empty coordinates into 0, so the column always holds a
                ' number, e.g. "33.75" stays 33.75.
                writer.Write(CStr(Val(row.Item("DEC_LAT_VA"))) & vbTab)
                writer.Write(CStr(Val(row.Item("DEC_LONG_V"))) & vbTab)
                ' A null HUC becomes an empty string before being cut to 14 characters.
                writer.Write(Strings.Left(TestNull(row.Item("HUC_CD"), ""), 14) & vbTab)
                writer.Write(row.Item("DRAIN_AREA") & vbTab)
                writer.Write(row.Item("ALT_VA") & vbCrLf)
                StationList.Add(Strings.Left(row.Item("SITE_NO"), 25))
            Next
            writer.Close()
            writer.Dispose()
            table.Dispose()
            stations.Connection.Close()
            stations.Dispose()
            stations = Nothing
            Project.ImportTable("Stations", clsProject.TempPath & "\Stations.txt", True)
            ' This temp file is deleted once loaded; the other imports leave theirs in place.
            My.Computer.FileSystem.DeleteFile(clsProject.TempPath & "\Stations.txt")

            '************************************************************************
            'Now Import the .RDB files
            '*************************************************************************
            With _WRDBImport
                ' Windows paths ignore case, so this is the same folder the stations came from; if
                ' it is missing the stations are kept and the method still succeeds.
                Dim filefilter As String = _GISProjectPath & "\NWIS"
                If My.Computer.FileSystem.DirectoryExists(filefilter) = False Then
                    Return True
                End If

                'NOTE: Multiple files of the same type may exist in the NWIS directory. Multiple
                'files can be imported if separated by semicolons. Get all matching files to 
                'create a semicolon delimited list; otherwise only a single file will be imported.
                'Note that the selected filefilter is a misnomer in this context; the NWIS directory
                'is scanned to find all matching files.
                Dim filelist As Collections.ObjectModel.ReadOnlyCollection(Of String) = _
                    My.Computer.FileSystem.GetFiles(filefilter, FileIO.SearchOption.SearchTopLevelOnly, _
                    String.Format("NWIS_{0}*.rdb", Choose(UsgsType + 1, "measurements", "discharge", "wq")))
                ' No .rdb files means only stations are imported, which still counts as success.
                If filelist.Count = 0 Then Return True
                Dim filenames As String = ""
                For i As Integer = 0 To filelist.Count - 1
                    ' Builds a semicolon-separated list, e.g. two matches give
                    ' "...\NWIS_discharge_a.rdb;...\NWIS_discharge_b.rdb".
                    filenames &= IIf(filenames = "", "", ";") & filelist.Item(i)
                Next

                .ImportFilename = filenames
                .AutoContinue = True
                .AutoContinueDelay = 0
                .SkipPreview = True
                ' Only stations are restricted here; PCodeConvGroup is not set, so it keeps
                ' whatever value the shared object already holds.
                .SetValidList(clsWRDBImport.enumTables.Stations, StationList)
                .ValidateSupport = True
                ' As in ImportMet, a cancelled preview stops the remaining imports.
                If .ShowPreview(Me) Then
                    If Project.ImportTable(ActiveBrowser.TableName, .DataTable, True) Then clsApplicationSettings.ResetEditTime()
                    If .ValidateSupport Then
                        For i As clsProject.enumTableTypes = clsProject.enumTableTypes.Stations To clsProject.enumTableTypes.Agency
                            If Project.ImportTable(Project.TableName(i), .PrivateDir & Project.TableName(i) & ".txt", True) = False Then Exit For
                        Next
                    End If
                Else
                    Return False
                End If
            End With

            Return True
        Catch ex As Exception
            ErrorMsg(, ex)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Converts every legacy STORET .sta station file and .res result file in the STORET-Legacy
    ''' folder into tab-delimited text, then imports the results through the shared importer.
    ''' </summary>
    Private Function ImportStoret() As Boolean
        Try
            ' Existing station IDs are preloaded so stations repeated across files or already in
            ' the project are written only once.
            Dim StationList As New List(Of String)
            Dim reader As Common.DbDataReader = Project.DB.ExecuteReader("SELECT STATION_ID FROM STATIONS", CommandBehavior.Default)
            While Not reader Is Nothing AndAlso reader.Read
                StationList.Add(reader.GetString(0))
            End While
            reader.Close()

            Dim writer As New StreamWriter(clsProject.TempPath & "\Stations.txt", False)
            writer.WriteLine("Station_ID\tStation_Name\tAgency\tLatitude\tLongitude\tHUC\tRiver_Mile\tReach_ID\tOther\tStation_Type\tRemarks".Replace("\t", vbTab))
            ' A missing STORET-Legacy folder makes GetFiles throw, which is reported by the catch
            ' block and returns False.
            For Each stafile As String In My.Computer.FileSystem.GetFiles(_GISProjectPath & "\STORET-Legacy", FileIO.SearchOption.SearchTopLevelOnly, "*.sta")
                Dim sr As New StreamReader(stafile)
                ' The first line of each file is a header and is skipped.
                sr.ReadLine()
                ' File length is the progress bar's maximum, measured in bytes against the stream
                ' position.
                Dim max As Long = sr.BaseStream.Length
                Dim data() As String
                ' Peek returns -1 at the end of the stream, which ends the loop.
                While sr.Peek > 0
                    data = sr.ReadLine.Split(vbTab)
                    ' Only rows with exactly 17 fields are used; any other row is skipped without
                    ' a message but still advances the progress bar.
                    If data.Length = 17 Then
                        Dim Org_ID As String = Strings.Left(data(0), 10)
                        Dim Sta_ID As String = Strings.Left(data(1), 25)
                        Dim Name As String = Strings.Left(Proper(data(2)), 60)
                        ' Val yields 0 for non-numeric coordinates and river miles.
                        Dim lat As Single = Val(data(4))
                        Dim lon As Single = Val(data(5))
                        Dim HUC As String = data(6)
                        Dim mile As Single = Val(data(8))
                        Dim ReachID As String = Strings.Left(data(10), 25)
                        Dim other As String = Strings.Left(data(11), 60)
                        Dim [type] As String = Strings.Left(Proper(data(12)), 60)
                        Dim remark As String = Strings.Left(Proper(data(16)), 50)

                        'Each file has a list of unique stations, but multiple files may be selected, and the
                        'station file lists are not mutually exclusive (overlaps). Therefore, only write the 
                        'stations which haven't already been imported.
                        If StationList.Contains(Sta_ID) = False Then
                            StationList.Add(Sta_ID)
                            ' Field order must match the header written above: ID, name,
                            ' organisation as Agency, coordinates, HUC, mile, reach, other, type,
                            ' remarks.
                            writer.WriteLine(StringFormat("{0}\t{1}\t{2}\t{3}\t{4}\t{5}\t{6}\t{7}\t{8}\t{9}\t{10}", _
                                Sta_ID, Name, Org_ID, lat, lon, HUC, mile, ReachID, other, [type], remark))
                        End If
                    End If

                    ' WriteProgress returning False is treated as a cancel: both files are closed
                    ' and False ends the whole OK sequence.
                    If MainForm.WriteProgress(sr.BaseStream.Position, max, "Converting " & stafile) = False Then
                        sr.Close()
                        writer.Close()
                        Return False
                    End If
                End While
                sr.Close()
                sr.Dispose()
            Next

            writer.Close()
            writer.Dispose()
            Project.ImportTable("Stations", clsProject.TempPath & "\Stations.txt", True)

            Dim ValidPcodeList As New List(Of String)
            reader = Project.DB.ExecuteReader("SELECT PCODE FROM PCODES", CommandBehavior.Default)
            While Not reader Is Nothing AndAlso reader.Read
                ValidPcodeList.Add(reader.GetString(0))
            End While
            reader.Close()

            ' Result rows from all .res files are collected into one file, so the importer runs
            ' only once for legacy STORET.
            writer = New StreamWriter(clsProject.TempPath & "\StoretData.txt", False)
            writer.WriteLine("Station_ID\tPCode\tDate_Time\tRCode\tResult".Replace("\t", vbTab))
            For Each resfile As String In My.Computer.FileSystem.GetFiles(_GISProjectPath & "\STORET-Legacy", FileIO.SearchOption.SearchTopLevelOnly, "*.res")
                Dim sr As New StreamReader(resfile)
                sr.ReadLine()
                Dim max As Long = sr.BaseStream.Length
                Dim data() As String
                While sr.Peek > 0
                    data = sr.ReadLine().Split(vbTab)
                    ' Result rows must have exactly 18 fields; others are skipped.
                    If data.Length = 18 Then
                        ' Time normalisation: "2500" becomes "00:00", a four-character value such
                        ' as "1430" becomes "14:30", any other length becomes "00:00", and a
                        ' result that still fails IsDate (e.g. "99:99") is reset to "00:00".
                        If data(7) = "2500" Then
                            data(7) = "00:00"
                        Else
                            If data(7).Length = 4 Then
                                data(7) = data(7).Insert(2, ":")
                            Else
                                data(7) = "00:00"
                            End If
                        End If
                        If IsDate(data(7)) = False Then data(7) = "00:00"

                        ' Field 6 holds the date and is combined with the normalised time.
                        Dim dateValue As Date = MyCDate(data(6) & " " & data(7))
                        Dim FlagWRDB As String
                        Dim FlagSTORET As String = data(3)
                        Select Case FlagSTORET
                            Case "K"  'Less than
                                FlagWRDB = "<"
                            Case "@"  'Present below quantitation limit
                                FlagWRDB = ""
                            Case "L"    'Not detected
                                FlagWRDB = ">"
                            Case "P"    'Present above quantitation limit
                                FlagWRDB = "T"
                            Case "T"    'Trace level
                                FlagWRDB = "N"
                            Case "M"
                                FlagWRDB = "<"
                            Case "<"
                                FlagWRDB = "<"
                            Case ">"
                                FlagWRDB = ">"
                            Case Else   'Present above background
                                FlagWRDB = ""
                        End Select

                        ' Output columns are station (field 1), parameter (field 5), formatted
                        ' date, translated flag and result (field 2), matching the header.
                        writer.WriteLine(String.Format("{0}\t{1}\t{2}\t{3}\t{4}", data(1), data(5), dateValue.ToString(MyDateTimeFormat), FlagWRDB, data(2)).Replace("\t", vbTab))
                    End If

                    If MainForm.WriteProgress(sr.BaseStream.Position, max, "Converting " & resfile) = False Then
                        sr.Close()
                        writer.Close()
                        Return False
                    End If
                End While
                sr.Close()
                sr.Dispose()
            Next
            writer.Close()
            writer.Dispose()

            With _WRDBImport
                ' The data file is this method's own tab-delimited text with a header row, so the
                ' importer is told to read headings and split on tabs.
                .UseHeadings = True
                .Delimiters = vbTab
                .ImportFilename = clsProject.TempPath & "\StoretData.txt"
                .AutoContinue = True
                .AutoContinueDelay = 0
                .SkipPreview = True
                ' Valid stations include both pre-existing ones and those found in the .sta files.
                .SetValidList(clsWRDBImport.enumTables.Stations, StationList)
                .SetValidList(clsWRDBImport.enumTables.PCodes, ValidPcodeList)
                .ValidateSupport = True
                If .ShowPreview(Me) Then
                    If Project.ImportTable(ActiveBrowser.TableName, .DataTable, True) Then clsApplicationSettings.ResetEditTime()
                    If .ValidateSupport Then
                        For i As clsProject.enumTableTypes = clsProject.enumTableTypes.Stations To clsProject.enumTableTypes.Agency
                            If Project.ImportTable(Project.TableName(i), .PrivateDir & Project.TableName(i) & ".txt", True) = False Then Exit For
                        Next
                    End If
                Else
                    Return False
                End If
            End With
            Return True
        Catch ex As Exception
            ErrorMsg(, ex)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Imports stations from storet.dbf in the STORET folder, then imports each .STORETresults file
    ''' there through its own importer run.
    ''' </summary>
    Private Function ImportStoretModern() As Boolean
        Try
            ' The pattern is an exact file name, so GetFile returns "storet" when the file exists
            ' and never shows the picker.
            Dim filename As String = GetFile(_GISProjectPath & "\STORET", "storet.dbf")
            If filename Is Nothing Then Return False
            If filename = "" Then Return True
            Dim dBaseFile As String = _GISProjectPath & "\STORET\storet.dbf"
            If My.Computer.FileSystem.FileExists(dBaseFile) = False Then
                WarningMsg("Unable to find " & dBaseFile)
                Return False
            End If

            ' Starts empty, so only stations listed in storet.dbf are valid for the result files.
            Dim StationList As New List(Of String)

            Dim table As DataTable = Nothing
            Dim dbDBase As New clsDBDBase
            dbDBase.DatabaseType = clsDB.enumDBType.DBase
            ' Same folder as above despite the different case, since Windows paths ignore case.
            dbDBase.DataSource = _GISProjectPath & "\storet"
            dbDBase.CreateConnection()
            If dbDBase.AddTable(table, "SELECT * FROM " & filename) = False Then dbDBase.Connection.Close() : Return False

            Dim writer As New StreamWriter(clsProject.TempPath & "\StoretStations.txt", False)
            writer.WriteLine("Station_ID\tStation_Name\tStation_Type\tLatitude\tLongitude\tAgency".Replace("\t", vbTab))
            For Each row As DataRow In table.Rows
                ' IDs are cut to 25 characters and trimmed; the same expression fills StationList
                ' so the file and the list agree.
                writer.Write(Strings.Left(row.Item("LOCID"), 25).Trim & vbTab)
                ' Backtick characters are removed from station names.
                writer.Write(Strings.Left(Proper(row.Item("LOCNAME")), 60).Trim.Replace("`", "") & vbTab)
                writer.Write(Strings.Left(Proper(row.Item("LOCTYPE")), 60).Trim & vbTab)
                ' Coordinates are rounded to four decimals, e.g. 33.7490123 is written as 33.749.
                writer.Write(Math.Round(Val(row.Item("LATITUDE")), 4) & vbTab)
                writer.Write(Math.Round(Val(row.Item("LONGITUDE")), 4) & vbTab)
                writer.Write(Strings.Left((row.Item("ORGID")), 10).Trim & vbCrLf)
                StationList.Add(Strings.Left(row.Item("LOCID"), 25).Trim)
            Next
            writer.Close()
            writer.Dispose()
            table.Dispose()
            dbDBase.Connection.Close()
            dbDBase.Dispose()
            dbDBase = Nothing
            ' Uses its own temp file name, StoretStations.txt, rather than Stations.txt.
            Project.ImportTable("Stations", clsProject.TempPath & "\StoretStations.txt", True)

            ' Each results file gets a separate importer run; cancelling any one returns False and
            ' leaves later files unimported.
            For Each file As String In My.Computer.FileSystem.GetFiles(_GISProjectPath & "\STORET", FileIO.SearchOption.SearchTopLevelOnly, _
                                                                       "*.STORETresults")
                With _WRDBImport
                    .PCodeConvGroup = cboConvGroup.Text
                    .ImportFilename = file
                    .AutoContinue = True
                    .AutoContinueDelay = 0
                    .SkipPreview = True
                    .SetValidList(clsWRDBImport.enumTables.Stations, StationList)
                    .ValidateSupport = True
                    If .ShowPreview(Me) Then
                        If Project.ImportTable(ActiveBrowser.TableName, .DataTable, True) Then clsApplicationSettings.ResetEditTime()
                        If .ValidateSupport Then
                            For i As clsProject.enumTableTypes = clsProject.enumTableTypes.Stations To clsProject.enumTableTypes.Agency
                                If Project.ImportTable(Project.TableName(i), .PrivateDir & Project.TableName(i) & ".txt", True) = False Then Exit For
                            Next
                        End If
                    Else
                        Return False
                    End If
                End With
            Next

            Return True
        Catch dbex As DbSqlException
            WarningMsg(dbex.Message)
            Return False
        Catch ex As Exception
            ErrorMsg(, ex)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Imports a wqobs dBase station table from the project root, then every table in its wqobs
    ''' subfolder as data, writing each through a temp file and finally adding every parameter code
    ''' it met to PCodes.
    ''' </summary>
    Private Function ImportWQObs() As Boolean
        Try
            Dim filename As String = GetFile(_GISProjectPath, "wqobs*.dbf")
            If filename Is Nothing Then Return False
            If filename = "" Then Return True

            Dim table As DataTable = Nothing
            Dim stations As New clsDBDBase
            stations.DatabaseType = clsDB.enumDBType.DBase
            stations.DataSource = _GISProjectPath
            stations.CreateConnection()
            If stations.AddTable(table, "SELECT * FROM " & filename) = False Then stations.Connection.Close() : Return False

            'BSTAT_ID, location, type, agency, lat, long, mile, bcu, source_comment, DATA_SOURCE, COMMENT
            Dim writer As New StreamWriter(clsProject.TempPath & "\Stations.txt", False)
            writer.WriteLine("Station_ID\tStation_Name\tStation_Type\tAgency\tLatitude\tLongitude\tRiver_Mile\tHUC".Replace("\t", vbTab))
            For Each row As DataRow In table.Rows
                ' Values are written as read, without the truncation the other imports apply.
                writer.Write(row.Item("BSTAT_ID") & vbTab)
                writer.Write(Proper(row.Item("LOCATION")) & vbTab)
                writer.Write(row.Item("TYPE") & vbTab)
                writer.Write(row.Item("AGENCY") & vbTab)
                writer.Write(row.Item("LAT") & vbTab)
                writer.Write(row.Item("LONG") & vbTab)
                writer.Write(row.Item("MILE") & vbTab)
                writer.Write(row.Item("BCU") & vbCrLf)
            Next
            writer.Close()
            writer.Dispose()
            table.Dispose()
            stations.Connection.Close()
            ' The connection object is kept because it is pointed at the wqobs subfolder next.
            Project.ImportTable("Stations", clsProject.TempPath & "\Stations.txt", True)

            Dim ValidPcodes As New List(Of String)
            With stations
                ' Every dBase table in the subfolder is read as a data table with BSTAT_ID, PARM,
                ' DATE, TIME, REMARK and VALUE columns.
                .DataSource &= "\wqobs"
                stations.CreateConnection()

                For Each TableName As String In .GetTableList
                    If .AddTable(table, "SELECT * FROM " & TableName) = False Then Return False
                    ' Data.txt is rewritten for each table and loaded into the active browser's
                    ' table before the next table is read.
                    writer = New StreamWriter(clsProject.TempPath & "\Data.txt", False)
                    writer.WriteLine("Station_ID\tPCode\tDate_Time\tRCode\tResult".Replace("\t", vbTab))
                    For Each row As DataRow In table.Rows
                        writer.Write(row.Item("BSTAT_ID") & vbTab)

                        Dim pcode As String = TestNull(row.Item("PARM"), "")
                        ' pcode is passed to ConvertValue with the selected conversion group, and
                        ' the value written afterwards is whatever pcode then holds.
                        _WRDBImport.ConvertGroup.ConvertValue(cboConvGroup.Text, pcode)
                        If ValidPcodes.Contains(pcode) = False Then ValidPcodes.Add(pcode)
                        writer.Write(pcode & vbTab)

                        If ValidPcodes.Contains(pcode) = False Then ValidPcodes.Add(pcode)
                        ' DATE is read as yyyymmdd and TIME as hhmm, e.g. "20030715" and "0930"
                        ' become "07/15/2003 09:30"; a null TIME becomes midnight, and shorter
                        ' strings make Substring throw, which the catch turns into False.
                        Dim dt As String = row.Item("DATE")
                        Dim tm As String = TestNull(row.Item("TIME"), "0000")
                        writer.Write(MyCDate(dt.Substring(4, 2) & "/" & dt.Substring(6, 2) & "/" & dt.Substring(0, 4) & " " & _
                            tm.Substring(0, 2) & ":" & tm.Substring(2, 2)).ToString(modCommon.MyDateTimeFormat) & vbTab)

                        Dim rcode As String = TestNull(row.Item("REMARK"), "")
                        ' Same flag translation as the legacy STORET results, with a missing
                        ' REMARK giving an empty flag.
                        Select Case rcode
                            Case "K"  'Less than
                                rcode = "<"
                            Case "@"  'Present below quantitation limit
                                rcode = ""
                            Case "L"    'Not detected
                                rcode = ">"
                            Case "P"    'Present above quantitation limit
                                rcode = "T"
                            Case "T"    'Trace level
                                rcode = "N"
                            Case "M"
                                rcode = "<"
                            Case ">"
                                rcode = ">"
                            Case "<"
                                rcode = "<"
                            Case Else   'Present above background
                                rcode = ""
                        End Select
                        writer.Write(rcode & vbTab)
                        writer.Write(row.Item("VALUE") & vbCrLf)
                    Next
                    writer.Close()
                    writer.Dispose()
                    table.Dispose()
                    stations.Connection.Close()
                    Project.ImportTable(ActiveBrowser.TableName, clsProject.TempPath & "\Data.txt", True)
                Next
            End With


            ' Every code met in the data is added to PCodes with the analysis name "Unknown".
            writer = New StreamWriter(clsProject.TempPath & "\PCodes.txt", False)
            writer.WriteLine("PCode\tAnal_Name".Replace("\t", vbTab))
            For Each pcode As String In ValidPcodes
                writer.WriteLine(pcode & vbTab & "Unknown")
            Next
            writer.Close()
            writer.Dispose()
            Project.ImportTable("PCodes", clsProject.TempPath & "\PCodes.txt", True)

            Return True
        Catch ex As Exception
            ErrorMsg(, ex)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Imports facility stations from a pcs dBase table through a Jet OLE DB connection, then
    ''' result rows from every CSV file in the pcs subfolder, followed by the parameter codes found.
    ''' </summary>
    Private Function ImportPCS() As Boolean
        Try
            Dim filename As String = GetFile(_GISProjectPath, "pcs*.dbf")
            If filename Is Nothing Then Return False
            If filename = "" Then Return True

            Dim sb As New OleDbConnectionStringBuilder
            Dim cn As New OleDbConnection
            Dim table As New DataTable
            Dim da As OleDbDataAdapter

            With sb
                ' The Jet provider with "DBASE III" treats the folder as the database and each
                ' .dbf file in it as a table.
                .Provider = "Microsoft.Jet.OLEDB.4.0"
                .Item("Extended Properties") = "DBASE III"
                .DataSource = _GISProjectPath
                cn.ConnectionString = .ConnectionString

                Try
                    cn.Open()
                Catch ex As Exception
                    'This fails with "Invalid Buffer length" error when the table is corrupt, in which case we're just going to skip it.
                    ErrorMsg("Unable to open table " & filename & " for processing; it may be corrupted.", ex)
                    ' Returning True skips this layer without stopping the other imports.
                    Return True
                End Try

                da = New OleDbDataAdapter("SELECT * FROM " & filename, cn)
                ' Allows 60 seconds for the query before it times out.
                da.SelectCommand.CommandTimeout = 60
                da.Fill(table)

                Dim writer As New StreamWriter(clsProject.TempPath & "\Stations.txt", False)
                writer.WriteLine("Station_ID\tStation_Name\tStation_Type\tAgency\tLatitude\tLongitude\tRiver_Mile\tHUC\tReach_ID".Replace("\t", vbTab))
                For Each row As DataRow In table.Rows
                    ' The NPDES value is the station ID; OWNERSHIP fills Agency, BCU fills HUC and
                    ' the receiving water fills Reach_ID, all cut to column widths.
                    writer.Write(Strings.Left(row.Item("NPDES"), 25) & vbTab)
                    writer.Write(Strings.Left(Proper(row.Item("FAC_NAME")), 60) & vbTab)
                    writer.Write("PCS" & vbTab)
                    writer.Write(Strings.Left(row.Item("OWNERSHIP"), 10) & vbTab)
                    writer.Write(CStr(Val(row.Item("BLAT"))) & vbTab)
                    writer.Write(CStr(Val(row.Item("BLONG"))) & vbTab)
                    writer.Write(row.Item("STREAM_MIL") & vbTab)
                    writer.Write(Strings.Left(row.Item("BCU"), 14) & vbTab)
                    writer.Write(Strings.Left(TestNull(row.Item("REC_WATER"), ""), 25) & vbCrLf)
                Next
                writer.Close()
                writer.Dispose()
                cn.Close()
                Project.ImportTable("Stations", clsProject.TempPath & "\Stations.txt", True)

                Dim pcodes As New List(Of String)
                .DataSource &= "\pcs"
                cn.ConnectionString = sb.ConnectionString
                cn.Open()

                writer = New StreamWriter(clsProject.TempPath & "\Data.txt", False)
                writer.WriteLine("Station_ID\tPCode\tDate_Time\tRCode\tResult".Replace("\t", vbTab))
                ' Data comes from CSV files read as text, not through the OLE DB connection.
                For Each tablefile As String In My.Computer.FileSystem.GetFiles(_GISProjectPath & "\pcs", FileIO.SearchOption.SearchTopLevelOnly, "*.csv")
                    Dim reader As New StreamReader(tablefile)
                    reader.ReadLine()
                    Do While reader.EndOfStream = False
                        ' Split on commas alone; the columns used are 0 station, 2 result, 9 date
                        ' and 11 parameter.
                        Dim csv() As String = reader.ReadLine.Split(",")

                        'Only import if all numbers and dates
                        If csv.Length >= 12 AndAlso IsDate(csv(9)) AndAlso IsNumeric(csv(2).TrimStart("<"c, ">"c)) Then
                            ' Only rows with at least 12 fields, a date in column 9 and a numeric
                            ' result, optionally prefixed with < or >, in column 2 get here.
                            Dim Flag As String = ""
                            Dim Value As Double

                            ' A leading < or > becomes the flag and is stripped, e.g. "<0.5" gives
                            ' flag "<" and value 0.5.
                            If csv(2).StartsWith("<") Or csv(2).StartsWith(">") Then
                                Flag = CStr(csv(2).Substring(0, 1))
                                csv(2) = csv(2).Substring(1)
                            End If

                            ' Parameter codes are zero-padded to five digits, e.g. "60" becomes
                            ' "00060"; a non-numeric code becomes "00000".
                            Dim pcode As String = String.Format("{0:00000}", Val(csv(11)))
                            _WRDBImport.ConvertGroup.ConvertValue(cboConvGroup.Text, pcode)
                            If pcodes.Contains(pcode) = False Then pcodes.Add(pcode)

                            'Screen for 0 values; numeric check was already done above
                            Value = Val(csv(2))

                            ' A value of zero, including one such as "<0", is dropped.
                            If Value = 0 Then
                            Else
                                writer.WriteLine(String.Format("{0}\t{1}\t{2}\t{3}\t{4}", csv(0), pcode, csv(9), Flag, Value).Replace("\t", vbTab))
                            End If
                        End If
                    Loop
                    reader.Close()
                Next
                writer.Close()
                writer.Dispose()
                cn.Close()
                Project.ImportTable(ActiveBrowser.TableName, clsProject.TempPath & "\Data.txt", True)

                writer = New StreamWriter(clsProject.TempPath & "\PCodes.txt", False)
                writer.WriteLine("PCode\tAnal_Name".Replace("\t", vbTab))
                For Each pcode As String In pcodes
                    writer.WriteLine(pcode & vbTab & "Unknown")
                Next
                writer.Close()
                writer.Dispose()
                Project.ImportTable("PCodes", clsProject.TempPath & "\PCodes.txt", True)

            End With
            cn.Close()
            cn.Dispose()
            table.Dispose()
            da.Dispose()

            Return True
        Catch ex As Exception
            ErrorMsg(, ex)
            Return False
        End Try
    End Function


    ''' <summary>
    ''' Takes the GIS project folder that all import paths are built from and the importer object
    ''' that every import reconfigures.
    ''' </summary>
    <CLSCompliant(False)> _
    Public Sub New( _
        ByVal GISProjectPath As String, _
        ByRef WRDBImport As clsWRDBImport)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        _GISProjectPath = GISProjectPath
        _WRDBImport = WRDBImport

        ' Restores the position saved by FormClosed under the same "WRDB6" key.
        GetWindowPos("WRDB6", Me)
    End Sub

    ''' <summary>
    ''' Sets every control in Panel1 to match chkAll, which relies on Panel1 holding only
    ''' CheckBoxes; changing Checked in code does not raise Click, so chkMet_Click does not run for
    ''' each box.
    ''' </summary>
    Private Sub chkAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkAll.Click
        Dim obj As Object
        For Each obj In Panel1.Controls
            CType(obj, CheckBox).Checked = chkAll.Checked
        Next
    End Sub

    ''' <summary>
    ''' Keeps chkAll in step with the panel: all checked gives Checked, none gives Unchecked, and a
    ''' mix such as 3 of 7 gives Indeterminate.
    ''' </summary>
    Private Sub chkMet_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkMetObs.Click, chkMetComp.Click, _
        chkUSGSDaily.Click, chkUSGSFlow.Click, chkUSGSWQ.Click, chkSTORETLegacy.Click, chkSTORETModern.Click, chkSTORETMod.Click

        Dim obj As Object
        Dim allChecked As Boolean = True
        Dim allUnchecked As Boolean = True

        For Each obj In Panel1.Controls
            If CType(obj, CheckBox).Checked = True Then
                allUnchecked = False
            Else
                allChecked = False
            End If
        Next
        If allChecked = True Then
            chkAll.CheckState = CheckState.Checked
        ElseIf allUnchecked = True Then
            chkAll.CheckState = CheckState.Unchecked
        Else
            chkAll.CheckState = CheckState.Indeterminate
        End If
    End Sub

    Private Sub frmImportGIS_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' Saves the chosen conversion group so the next Load can select it again.
        SaveSetting("WRDB6", Me.Name, "cboConvGroup", cboConvGroup.Text)
        SaveWindowPos("WRDB6", Me)
    End Sub

    Private Sub frmImportGIS_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Fills the combo with conversion groups plus a "(None)" entry and selects the saved
        ' group, defaulting to "(None)".
        Project.FillPickList(cboConvGroup, "", "ConvGrp", "ConvGroup", , "(None)", GetSetting("WRDB6", Me.Name, "cboConvGroup", "(None)"))
    End Sub

    Private Sub btnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelp.Click
        ' Opens the import topic of the WRDB help manual.
        modHelp.ShowHelp(enumHelpManuals.WRDB, enumHelpTopics.basins_import)
    End Sub
End Class
