' Imports every visible file in a configured folder into a WRDB project table, using a header
' (mapping) file to turn each file's columns into table fields. The import folder is kept in the
' task's settings through Load and Save, next to the keys the base class handles. Import first
' checks the folder, then builds one clsWRDBImport and fills it once through InitializeImport and
' GetValidList with the allowed codes and PCode limits from the project's support tables. It then
' reuses that object for every file: read and map, append to the table, drop older overlapping
' rows, update the tracking record, and log the net change.
Imports System.IO
Imports WRDB.Import
Imports WRDB.IniFile
Imports WRDB.Project

Public Class clsImportFile : Inherits clsImport
    Public Sub New(ConnectionName As String)
        Me.ConnectionName = ConnectionName
        ' Marks this task as a file-based connection, as opposed to other kinds of import sources.
        ConnectionType = enumConnectionType.File
    End Sub
    Public Overrides Sub Load(SectionName As String,
                     Optional IniFile As clsIniFile = Nothing)
        MyBase.Load(SectionName, IniFile)
        ' When the key is missing the folder stays empty, which makes Import stop at its
        ' DirectoryExists check rather than scan anywhere.
        ImportFolder = GetKey(sectionName, enumTaskKey.ImportFolder, "", iniFile)
    End Sub
    Public Overrides Sub Save(SectionName As String,
                     Optional IniFile As clsIniFile = Nothing)
        MyBase.Save(SectionName, IniFile)
        SetKey(sectionName, enumTaskKey.ImportFolder, ImportFolder, iniFile)
    End Sub
    Public Overrides Sub BuildMapping(MappingFile As String)
        ' Nothing is built here and MappingFile is not used; the user is only told how to produce
        ' the HDR file with the interactive import tool.
        MessageBox.Show("Use the WRDB File Import tool to create the header file which maps import columns to WRDB table fields: open a Working table, Select " &
                        "Edit | Import | Import Data File and select a typical file that you want to import. Next the Preview Import Data form will be displayed. " &
                        "Interactively set the column mappings as desired and click the Save button to create a HDR file that can be selected by clicking the " &
                        "Browse button to the right.", "Build Header File")
    End Sub
    Public Property ImportFolder As String = ""

    Friend Sub InitializeImport(ByRef WRDBImport As clsWRDBImport, AllSupportTables As Boolean)
        Try
            With WRDBImport
                'get valid entries for controlled fields from those tables
                For table As clsProject.enumTableTypes = clsProject.enumTableTypes.Stations To clsProject.enumTableTypes.Agency
                    ' With AllSupportTables False only tables from StationGroup onward get valid
                    ' lists; Import always passes True, so every table from Stations to Agency is
                    ' loaded.
                    If Not AllSupportTables AndAlso (table < clsProject.enumTableTypes.StationGroup) Then Continue For
                    ' Choose is one-based and indexed by the enum value, so its two leading zeros
                    ' and GetValidList's three leading blanks (indexed by value+1) line up: entry
                    ' n here and entry n+1 there describe the same table.
                    .SetValidList(Choose(table, 0, 0, clsWRDBImport.enumTables.Stations, clsWRDBImport.enumTables.PCodes,
                                         clsWRDBImport.enumTables.CCodes, clsWRDBImport.enumTables.RCodes, clsWRDBImport.enumTables.QCodes,
                                         clsWRDBImport.enumTables.Branches, clsWRDBImport.enumTables.StationGroups, clsWRDBImport.enumTables.PCodeGroups,
                                         clsWRDBImport.enumTables.ConvGroups, clsWRDBImport.enumTables.Agencies), GetValidList(table))
                Next
                'also get any PCodes that have a valid range
                Dim reader As Common.DbDataReader = Nothing
                Try
                    ' Each PCode's Min_Limit and Max_Limit are read so the importer can check
                    ' measured values against their allowed range.
                    reader = Project.DB.ExecuteReader(String.Format("SELECT PCodes.PCode,PCodes.Min_Limit,PCodes.Max_Limit FROM {0} PCodes ORDER BY " &
                                                                    "PCodes.PCode", Project.FullTableName(clsProject.enumTableTypes.PCodes)))
                    If reader IsNot Nothing Then
                        While reader.Read()
                            Dim PCode = TestNull(reader.GetValue(0), "")
                            ' A blank PCode is skipped, and a null limit becomes Double.MinValue
                            ' or Double.MaxValue, so a PCode with only a maximum is unbounded
                            ' below.
                            If PCode <> "" Then .SetValidPCodeLimits(PCode, TestNull(reader.GetValue(1), Double.MinValue),
                                                                     TestNull(reader.GetValue(2), Double.MaxValue))
                        End While
                    End If
                Catch ex As Exception

                Finally
                    ' The reader is closed whether reading succeeded or not, so the later
                    ' GetValidList and import queries don't run while a reader is still open.
                    If reader IsNot Nothing Then
                        reader.Close()
                        reader = Nothing
                    End If
                End Try

            End With
        Catch ex As Exception
            Throw
        End Try
    End Sub
    Private Function GetValidList(TableType As clsProject.enumTableTypes) As List(Of String)
        Dim reader As Common.DbDataReader = Nothing
        Try
            ' The one-based Choose takes TableType+1, so the first three table types map to empty
            ' names; the final entry goes through GetValidObjectName so the column name suits the
            ' database in use.
            Dim fldName = Choose(TableType + 1, "", "", "", "Station_ID", "PCode", "CCode", "RCode", "QCode",
                                 "Branch_ID", "StationGroup", "PCodeGroup", "ConvGroup", "Agency", "FIPS_Code",
                                 Project.DB.GetValidObjectName("WQX_AnalyticalMethodIDContext"))
            Dim tblName = Project.FullTableName(TableType)
            ' DISTINCT with ORDER BY gives one sorted row per stored code; the trim below runs
            ' after the query, on the client.
            reader = Project.DB.ExecuteReader("SELECT DISTINCT Dta.{0} FROM {1} Dta ORDER BY Dta.{0}", fldName, tblName)
            Dim count = 0
            If reader IsNot Nothing Then
                Dim values As New List(Of String)
                While reader.Read()
                    count += 1
                    ' Null codes are left out of the list rather than added as empty strings.
                    If reader.IsDBNull(0) Then Continue While
                    values.Add(reader.GetValue(0).ToString.Trim)
                End While
                Return values
            Else
                ' Nothing is returned when no reader was obtained or a query failed (after
                ' ErrorMsg reports it), and that Nothing is passed straight to SetValidList.
                Return Nothing
            End If
        Catch ex As Exception
            ErrorMsg("", ex)
            Return Nothing
        Finally
            If reader IsNot Nothing Then
                reader.Close()
                reader = Nothing
            End If
        End Try
    End Function
#Region " Import "
    Public Overrides Sub Import()
        Try
            MyBase.Import()
            ' A missing folder is logged and flagged before the project or importer is touched, so
            ' no partial work is done.
            If My.Computer.FileSystem.DirectoryExists(ImportFolder) = False Then
                AppendError("Unable to find specified import folder {0}.", ImportFolder)
                SetTrayText("An error occurred; check your settings and log file.")
                ErrorsOccurred = True
                Return
            End If
            'open the WRDB project
            Try
                ' One importer serves every file in the folder, so the valid lists and PCode
                ' limits are loaded only once per run.
                Dim WRDBImport As New clsWRDBImport(New Printing.PrintDocument, Project)  'object to import our file
                With WRDBImport
                    InitializeImport(WRDBImport, AllSupportTables:=True)
                    'now process each file in the folder
                    For Each FileName As String In My.Computer.FileSystem.GetFiles(ImportFolder)
                        Dim info = My.Computer.FileSystem.GetFileInfo(FileName)
                        ' Hidden files are skipped; GetFiles lists only the folder's top level, so
                        ' subfolders are never imported.
                        If (info.Attributes And FileAttributes.Hidden) = FileAttributes.Hidden Then Continue For
                        ' Cancellation is checked before each file, so a file already being
                        ' imported is finished or abandoned by the inner checks.
                        If ImportProgressForm.IsCancelled Then
                            AppendLog(String.Format("Import cancelled by user while importing {0} to {1}.", FileName, WRDBTable))
                            ErrorsOccurred = True
                            Exit For
                        End If
                        Try
                            'write and read the header to import
                            SetTrayText("Connection: {0}; Importing file: {1}", ConnectionName, Path.GetFileName(FileName))
                            ' The header file maps the file's columns; the mapped rows end up in
                            ' .DataTable, which ImportTable appends below.
                            .ReadHeaderAndImport(MappingFile, FileName, HideProgress)
                            Dim RecordCount = Project.GetRecordCount(WRDBTable, "", "")
                            ' MaxRecID marks the last existing record. It stays Integer.MinValue
                            ' for an empty table and is then unused, since the overlap cleanup
                            ' needs RecordCount > 0.
                            Dim MaxRecID As Integer = Integer.MinValue
                            If RecordCount > 0 Then
                                MaxRecID = Project.DB.ExecuteScalar(String.Format("SELECT MAX(RecID) FROM {0}",
                                                                                   Project.FullTableName(WRDBTable)))
                            End If
                            If ImportProgressForm.IsCancelled Then Exit For
                            If Project.ImportTable(WRDBTable, .DataTable, True, True) Then
                                If IsCancelled Then Exit For
                                If RecordCount > 0 Then
                                    ' Rows with RecID above MaxRecID are the ones just imported.
                                    ' For example, with old RecIDs 1 to 100 and new rows spanning
                                    ' times T1 to T2, any old row (RecID ≤ 100) timed between T1
                                    ' and T2 is deleted, so a reimported period replaces the
                                    ' earlier data.
                                    Dim Date1 As Date = TestNull(Project.DB.ExecuteScalar(String.Format("SELECT MIN(Date_Time) FROM {0} WHERE RecID>{1}", Project.FullTableName(WRDBTable), MaxRecID)), Date.MinValue)
                                    Dim Date2 As Date = TestNull(Project.DB.ExecuteScalar(String.Format("SELECT MAX(Date_Time) FROM {0} WHERE RecID>{1}", Project.FullTableName(WRDBTable), MaxRecID)), Date.MaxValue)
                                    ' The cleanup runs only when both bounds were found; if either
                                    ' query returned null, the sentinel values leave old rows
                                    ' untouched.
                                    If Date1 <> Date.MinValue AndAlso Date2 <> Date.MaxValue Then
                                        Dim nRecs As Integer = Project.DB.ExecuteScalar(String.Format("DELETE FROM {0} WHERE RecID<={1} AND Date_Time BETWEEN {2} AND {3}",
                                                                                                      Project.FullTableName(WRDBTable), MaxRecID, Project.DB.SQLDateTime(Date1), Project.DB.SQLDateTime(Date2)))
                                    End If
                                End If
                                Project.UpdateTrackingRecord(WRDBTable, Project.GetRecordCount(WRDBTable, "", ""), True, Integer.MinValue)
                                ' DeleteBeforeDate of Date.MinValue means no trimming; otherwise
                                ' rows older than it are removed after each file and the tracking
                                ' record is updated again.
                                If DeleteBeforeDate <> Date.MinValue Then
                                    Project.DB.ExecuteNonQuery(String.Format("DELETE FROM {0} WHERE Date_Time<{1}", Project.FullTableName(WRDBTable), Project.DB.SQLDateTime(DeleteBeforeDate)))
                                    Project.UpdateTrackingRecord(WRDBTable, Integer.MinValue, False, Integer.MinValue)
                                End If
                            End If
                            ' The logged number is the net change in table size, so deleted
                            ' overlaps or trimmed old rows can make it smaller than the rows read,
                            ' or even negative.
                            RecordCount = Project.GetRecordCount(WRDBTable, "", "") - RecordCount
                            AppendLog("Imported {0} records to {1}.", RecordCount, WRDBTable)
                        Catch ex As Exception
                            ' A failure on one file is logged and flagged, and the loop moves on
                            ' to the next file.
                            AppendError(String.Format("Unable to import file: {0}--{1}; StackTrace: {2}", FileName, ex.Message, ex.StackTrace))
                            ErrorsOccurred = True
                        End Try
                    Next
                    ' Dispose is reached only when the loop ends, including through Exit For; an
                    ' exception that escapes the loop skips it.
                    .Dispose()
                End With 'WRDBImport
            Catch ex As Exception
                ' Any failure outside the per-file handler is reported as a project-opening error.
                AppendError("Unable to open project: {0}.", WRDBProjectName)
                ErrorsOccurred = True
            Finally
                ' The Progress handler is detached on every path out of the block, so later runs
                ' on the same project don't raise progress events into this task.
                If Project IsNot Nothing Then RemoveHandler Project.Progress, AddressOf Progress
            End Try

        Catch ex As Exception
            AppendError(String.Format("Error occurred while trying to import: {0}; StackTrace: {1}", ex.ToString, ex.StackTrace))
        End Try
    End Sub
#End Region

End Class
