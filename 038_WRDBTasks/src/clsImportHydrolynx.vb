Imports System.Globalization
Imports System.IO
Imports WRDB.IniFile
Imports WRDB.Project

''' <summary>
''' Task that imports the data logger files in ImportFolder: comma-delimited text whose first
''' column is the date and time and whose other columns are series named in the heading line;
''' MappingFile maps each series to a WRDB station and PCode.
''' </summary>
Public Class clsImportHydrolynx : Inherits clsImport

    Public Property ImportFolder As String = ""
    Public Property Resample As Boolean = False
    ''' <summary>With Resample, only values at whole multiples of this many minutes are kept.</summary>
    Public Property ResampleInterval As Integer = 15

    Public Sub New(ConnectionName As String)
        Me.ConnectionName = ConnectionName
        ConnectionType = enumConnectionType.Hydrolynx
    End Sub

    ''' <summary>
    ''' The key values are converted here. Val turns non-numeric ResampleInterval text into 0, and
    ''' at 0 Import keeps every row even when Resample is on.
    ''' </summary>
    Public Overrides Sub Load(SectionName As String, Optional IniFile As clsIniFile = Nothing)
        MyBase.Load(SectionName, IniFile)
        ImportFolder = GetKey(SectionName, enumTaskKey.ImportFolder, "", IniFile)
        Resample = CBool(GetKey(SectionName, enumTaskKey.Resample, False, IniFile))
        ResampleInterval = Val(GetKey(SectionName, enumTaskKey.ResampleInterval, 15, IniFile))
    End Sub

    Public Overrides Sub Save(SectionName As String, Optional IniFile As clsIniFile = Nothing)
        MyBase.Save(SectionName, IniFile)
        SetKey(SectionName, enumTaskKey.ImportFolder, ImportFolder, IniFile)
        SetKey(SectionName, enumTaskKey.Resample, Resample, IniFile)
        SetKey(SectionName, enumTaskKey.ResampleInterval, ResampleInterval, IniFile)
    End Sub

    ''' <summary>The visible files of the import folder.</summary>
    Private Function ImportFiles() As List(Of String)
        ' Hidden files are skipped, and the rest are ordered by full path, so files import in name
        ' order. Directory.GetFiles throws when the folder is missing, so both callers test
        ' Directory.Exists first.
        Return Directory.GetFiles(ImportFolder).Where(Function(f) (File.GetAttributes(f) And FileAttributes.Hidden) = 0).OrderBy(Function(f) f).ToList
    End Function

    ''' <summary>
    ''' Quoted fields may contain commas without being split. The caller owns the parser and
    ''' disposes it with Using.
    ''' </summary>
    Private Shared Function OpenFile(FileName As String) As FileIO.TextFieldParser
        Dim parser As New FileIO.TextFieldParser(FileName)
        parser.SetDelimiters(",")
        parser.HasFieldsEnclosedInQuotes = True
        Return parser
    End Function

    ''' <summary>Lists the series named in the files' headings in frmBuildMapping and saves the mapping made there.</summary>
    Public Overrides Sub BuildMapping(MappingFile As String)
        MyBase.BuildMapping(MappingFile)
        If Not Directory.Exists(ImportFolder) Then
            WarningMsg("You must first select the folder holding the files to import.")
            Exit Sub
        End If
        ' The SortedSet keeps each series name once, sorted, even when it heads columns in several
        ' files. Skip(1) drops the date column. An empty file returns Nothing from ReadFields and
        ' adds nothing.
        Dim Series As New SortedSet(Of String)
        For Each FileName As String In ImportFiles()
            Using parser = OpenFile(FileName)
                Dim Headings() As String = parser.ReadFields
                If Headings IsNot Nothing Then Series.UnionWith(Headings.Skip(1).Select(Function(s) s.Trim))
            End Using
        Next
        ' The existing mapping is loaded before the form is built, so series that are already
        ' mapped appear checked.
        If Not LoadMapping() Then Exit Sub

        Dim MapForm As New frmBuildMapping
        MapForm.dictMapping = dictMapping
        MapForm.Project = New clsProject(WRDBProjectName, False)
        With MapForm.TreeView1
            .CheckBoxes = True
            For Each Key In Series
                .Nodes.Add(Key).Checked = dictMapping.ContainsKey(Key)
            Next
            .SelectedNode = Nothing
        End With
        ' The mapping is written only when the dialog closes with OK.
        If MapForm.ShowDialog() = DialogResult.OK Then SaveMapping()
        MapForm.Dispose()
    End Sub

    Public Overrides Sub Import()
        Try
            MyBase.Import()
            If Not Directory.Exists(ImportFolder) Then
                AppendError("Unable to find specified import folder {0}.", ImportFolder)
                SetTrayText("An error occurred; check your settings and log file.")
                ErrorsOccurred = True
                Return
            End If
            If Not File.Exists(MappingFile) Then
                AppendError("Unable to find specified import mapping file {0}.", MappingFile)
                SetTrayText("An error occurred; check your settings and log file.")
                ErrorsOccurred = True
                Return
            End If
            If Not LoadMapping() Then ErrorsOccurred = True : Return

            ' Each file has its own Try, so a failure is logged and the loop moves on to the next
            ' file.
            For Each FileName As String In ImportFiles()
                If ImportProgressForm.IsCancelled Then
                    AppendLog("Import cancelled by user while importing {0} to {1}.", FileName, WRDBTable)
                    ErrorsOccurred = True
                    Exit For
                End If
                Try
                    SetTrayText("Connection: {0}; Importing file: {1}", ConnectionName, Path.GetFileName(FileName))
                    ' A new table for each file restarts RecID at 1 and sends one batch per file
                    ' to ImportTable.
                    Dim dt As DataTable = Project.GetTableTemplate(WRDBTable)
                    Using parser = OpenFile(FileName)
                        ' The heading line names the series for each column, and its length limits
                        ' how many fields are read.
                        Dim Headings() As String = parser.ReadFields
                        While Not parser.EndOfData
                            Dim Fields() As String = parser.ReadFields
                            Dim SampleDate As Date
                            ' A row whose first field is not a date in invariant-culture format is
                            ' skipped, such as a blank line or a repeated heading.
                            If Fields Is Nothing OrElse Not Date.TryParse(Fields(0), CultureInfo.InvariantCulture, DateTimeStyles.None, SampleDate) Then Continue While
                            ' For example, with interval 15, 10:30 gives 630 minutes, 630 Mod 15 =
                            ' 0, and the row is kept. 10:37 gives 637 Mod 15 = 7, and 10:30:30
                            ' gives 630.5 Mod 15 = 0.5, so both are skipped.
                            If Resample AndAlso ResampleInterval > 0 AndAlso SampleDate.TimeOfDay.TotalMinutes Mod ResampleInterval <> 0 Then Continue While
                            ' Using the shorter length keeps the index inside both arrays. Fields
                            ' past the last heading are ignored.
                            For i As Integer = 1 To Math.Min(Headings.Length, Fields.Length) - 1
                                Dim map As clsMapping = Nothing
                                Dim Value As Double
                                ' A column adds no row when its series is not in the mapping or
                                ' its field is not a number.
                                If Not dictMapping.TryGetValue(Headings(i).Trim, map) OrElse
                                   Not Double.TryParse(Fields(i), NumberStyles.Float, CultureInfo.InvariantCulture, Value) Then Continue For
                                Dim r As DataRow = dt.NewRow
                                ' RecID numbers the rows 1, 2, 3 and so on within the current
                                ' file.
                                r("RecID") = dt.Rows.Count + 1
                                r("Station_ID") = map.StationID.ToUpper
                                r("PCode") = map.PCode.ToUpper
                                r("Date_Time") = SampleDate
                                r("Result") = Value
                                ' NaN depth and empty codes leave those columns unset, so they
                                ' keep the template's defaults.
                                If Not Double.IsNaN(map.Depth) Then r("Depth_M") = map.Depth
                                If map.LCode <> "" Then r("LCode") = map.LCode.ToUpper
                                If map.CCode <> "" Then r("CCode") = map.CCode.ToUpper
                                If map.QCode <> "" Then r("QCode") = map.QCode.ToUpper
                                r("Create_Update") = Now
                                ' Owner holds at most the first three characters of the user name.
                                r("Owner") = Left(clsApplicationSettings.UserName, 3)
                                dt.Rows.Add(r)
                            Next
                        End While
                    End Using
                    Progress(Nothing, -1, -1, $"Importing {dt.Rows.Count} records from {Path.GetFileName(FileName)}...", False)
                    ' ImportTable is called only when rows were built. The tracking record is
                    ' updated with the new table count only when it returns True.
                    If dt.Rows.Count > 0 AndAlso Project.ImportTable(WRDBTable, dt, True, True) Then
                        Project.UpdateTrackingRecord(WRDBTable, Project.GetRecordCount(WRDBTable, "", ""), True, Integer.MinValue)
                    End If
                    AppendLog("Imported {0} records from {1} to {2}.", dt.Rows.Count, Path.GetFileName(FileName), WRDBTable)
                Catch ex As Exception
                    AppendError("Unable to import file: {0}--{1}", FileName, ex.Message)
                    ErrorsOccurred = True
                End Try
            Next
        Catch ex As Exception
            AppendError("Error occurred while trying to import: {0}", ex.Message)
            ErrorsOccurred = True
        Finally
            ' The Progress handler is removed on every exit, including the early Returns above.
            If Project IsNot Nothing Then RemoveHandler Project.Progress, AddressOf Progress
        End Try
    End Sub

End Class
