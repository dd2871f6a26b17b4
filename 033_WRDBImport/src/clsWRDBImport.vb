Imports System.Data.Common
Imports System.Drawing.Printing
Imports System.Globalization
Imports System.IO
Imports WRDB.DataSource

''' <summary>
''' The import engine. It reads a data file through a clsData reader (or the grid of the data entry
''' form), maps its columns to the fields of a data table by a header (template), checks the codes
''' against the project's support tables, converts codes by conversion groups, and leaves the
''' records in DataTable, which the caller adds to the working table with clsProject.ImportTable.
''' Progress and messages are shown in frmProgress, where the user continues or cancels.
''' </summary>
Public Class clsWRDBImport
    Implements IDisposable

    ''' <summary>
    ''' The support tables whose key values are valid lists; the other names are those other callers
    ''' use. frmMain.InitializeImport hands each table type its list by the values of its aliases,
    ''' with 10 for RCodes.
    ''' </summary>
    Public Enum enumTables
        Stations = 1
        PCodes
        CCodes
        QCodes
        Branches
        StationGroups
        PCodeGroups
        ConvGroups
        Agencies
        RCodes
        tStationTable = Stations
        tPCodeTable = PCodes
        SampleType = Stations
        Sample = PCodes
        Transfer = CCodes
        Analyte = QCodes
        Reason = Branches
        Limit = StationGroups
        Precision = PCodeGroups
        Relationship = ConvGroups
        Qualifier2 = Agencies
    End Enum

    ''' <summary>The key field of each support table, in enumTables order.</summary>
    Private Shared ReadOnly KeyFields As String() = {"Station_ID", "PCode", "CCode", "QCode", "Branch_ID", "StationGroup", "PCodeGroup", "ConvGroup", "Agency", "RCode"}

    ''' <summary>The project's table type of each support table, in enumTables order.</summary>
    Private Shared ReadOnly TableTypes As clsProject.enumTableTypes() = {clsProject.enumTableTypes.Stations, clsProject.enumTableTypes.PCodes, clsProject.enumTableTypes.CCodes,
        clsProject.enumTableTypes.QCodes, clsProject.enumTableTypes.Branches, clsProject.enumTableTypes.StationGroup, clsProject.enumTableTypes.PCodeGroup,
        clsProject.enumTableTypes.ConvGroup, clsProject.enumTableTypes.Agency, clsProject.enumTableTypes.RCodes}

    ''' <summary>Columns that name a field of the data table (upper case).</summary>
    Private Shared ReadOnly DataFields As String() = {"DATE_TIME", "STATION_ID", "PCODE", "RESULT", "CCODE", "RCODE", "QCODE", "LCODE", "SCODE", "AGENCY", "LEW_PCT", "DEPTH_M"}

    ''' <summary>Columns that are never imported (upper case).</summary>
    Private Shared ReadOnly IgnoredFields As String() = {"", "IGNORE", "RECID", "VALIDATED", "TRACK_ID", "OWNER", "CREATE_UPDATE", "SELECTED_BY"}

    Private Project As clsProject
    Private Log As StreamWriter = Nothing
    Private ProgressForm As frmProgress = Nothing
    Private ValidLists As New Dictionary(Of enumTables, List(Of String))
    Private ValidSets As New Dictionary(Of enumTables, HashSet(Of String))
    Private NewSupport As New Dictionary(Of enumTables, List(Of String))
    Private PCodeLimits As New Dictionary(Of String, Double())(StringComparer.OrdinalIgnoreCase)

    Public Sub New(ByVal PrintDoc As PrintDocument, ByVal Project As clsProject)
        printDoc = PrintDoc
        Me.Project = Project
        WRDBProject = Project
        ConvertGroup = New clsConvertGroup(Project)
        AutoContinue = CBool(GetSetting("WRDBImport", "General", "AUTOCONTINUE", "False"))
    End Sub

#Region "Results and data source"

    Friend printDoc As PrintDocument
    Friend GridFont As Font = SystemFonts.DefaultFont

    ''' <summary>The reader of the import file; opened from ImportFilename when not set.</summary>
    Public Property WRDBDataSource As clsData
    Public Property ImportFilename As String = ""
    ''' <summary>The records of the last import, with the fields of a working table.</summary>
    Public ReadOnly Property DataTable As DataTable
    Public Property NumRecordsImported As Integer = 0
    Public Property JournalDescription As String = ""
    Public ReadOnly Property ConvertGroup As clsConvertGroup

#End Region

#Region "Options"

    Public Property ValidateSupport As Boolean = True
    Public Property AssumeSupport As Boolean = False
    ''' <summary>Conversion group for remark codes given within the result (e.g. "&lt;1.2").</summary>
    Public Property RCodeConvGroup As String = ""
    ''' <summary>Conversion group for the PCodes (PCode column or PCode column headings).</summary>
    Public Property PCodeConvGroup As String = ""
    ''' <summary>Culture of the numbers and dates of the file; "(Current...)" or "" for the current one.</summary>
    Public Property CultureName As String = "(Current)"
    ''' <summary>Skip records whose value is not in a conversion group, instead of keeping it.</summary>
    Public Property SkipMissingConv As Boolean = False
    Public Property ExcelSheet As String = ""
    Public Property ExcelTable As String = ""
    Public Property AutoContinue As Boolean = False
    ''' <summary>Seconds frmProgress waits before it continues by itself.</summary>
    Public Property AutoContinueDelay As Single = 5
    ''' <summary>ShowPreview imports at once, without the options dialog.</summary>
    Public Property SkipPreview As Boolean = False
    Public Property UseHeadings As Boolean = True
    ''' <summary>Delimiters of a text file; "" keeps the reader's own (tab for .txt, comma for .csv).</summary>
    Public Property Delimiters As String = ""
    Public Property WDMScenario As String = ""
    ''' <summary>How the data entry form fills the date of a new row from the row above.</summary>
    Public Property AutoIncrement As String = "No Auto Increment"

#End Region

#Region "Header"

    ''' <summary>Times are daylight saving time and are imported as standard time.</summary>
    Public Property DST As Boolean = False
    Public Property Description As String = ""
    ' Default values of the fields for columns the file does not have.
    Public Property StationID As String = ""
    Public Property PCode As String = ""
    Public Property CCode As String = ""
    Public Property QCode As String = ""
    Public Property LCode As String = ""
    Public Property SCode As String = ""
    Public Property DataAgency As String = ""
    Public Property DataDateTime As String = ""
    Public Property LEW_Pct As String = ""
    Public Property Depth_M As String = ""
    ' Layout of files with the date in parts; kept in the header.
    Public Property DataFormat As String = ""
    Public Property Increment As String = ""
    Public Property IncrementType As String = ""
    Public Property DataMonth As String = ""
    Public Property DataDay As String = ""
    Public Property DataYear As String = ""
    Public Property DataTime As String = ""
    Public Property OtherDelimiter As String = ""
    Public Property PCodeGroup As String = ""
    Public Property StationGroup As String = ""
    ''' <summary>Multiplier of all results.</summary>
    Public Property Multiplier As Double = 1
    ' Per column: its meaning (a field name, a PCode, a Station ID or Ignore), and its CCode,
    ' multiplier, conversion group, filter (a Like pattern the value must match) and depth.
    Public ReadOnly Property HeaderField As New List(Of String)
    Public ReadOnly Property CCodes As New List(Of String)
    Public ReadOnly Property Multipliers As New List(Of Double)
    Public ReadOnly Property ConversionGroups As New List(Of String)
    Public ReadOnly Property Filters As New List(Of String)
    Public ReadOnly Property Depths As New List(Of Double)
    ''' <summary>Rows of the data entry grid kept in the header, each "~"-separated.</summary>
    Public ReadOnly Property TemplateContents As New List(Of String)

    ''' <summary>The number of columns; new columns are ignored until named.</summary>
    Public Property NumCols As Integer
        Get
            Return HeaderField.Count
        End Get
        Set(value As Integer)
            Do While HeaderField.Count > value
                For Each l As IList In {HeaderField, CCodes, Multipliers, ConversionGroups, Filters, Depths}
                    l.RemoveAt(l.Count - 1)
                Next
            Loop
            Do While HeaderField.Count < value
                HeaderField.Add("Ignore") : CCodes.Add("") : Multipliers.Add(1) : ConversionGroups.Add("") : Filters.Add("") : Depths.Add(Double.NaN)
            Loop
        End Set
    End Property

    ''' <summary>
    ''' Reads a header file (as frmDataEntry.SaveHeader writes it). With no file, the columns are
    ''' those of the import file, or for an empty file the 50 columns of a new data entry grid.
    ''' </summary>
    Friend Function ReadHeader(ByVal HeaderFile As String) As Boolean
        If HeaderFile = "" Then
            Dim Names As List(Of String) = If(WRDBDataSource Is Nothing, New List(Of String), WRDBDataSource.FieldNames)
            NumCols = 0
            NumCols = If(Names.Count = 0, 50, Names.Count)
            For i As Integer = 0 To Names.Count - 1
                HeaderField(i) = Names(i)
            Next
            If Names.Count = 0 Then HeaderField(0) = "Date_Time"
            Return True
        End If
        Dim F As New IniFile.clsIniFile(HeaderFile, False)
        UseHeadings = CBool(F.GetKeyText("General", "UseHeadings", UseHeadings))
        CCode = F.GetKeyText("General", "CCode")
        Description = F.GetKeyText("General", "Description")
        DST = CBool(F.GetKeyText("General", "DST", False))
        DataFormat = F.GetKeyText("General", "Format")
        Increment = F.GetKeyText("General", "Increment")
        IncrementType = F.GetKeyText("General", "IncrementType")
        DataMonth = F.GetKeyText("General", "Month")
        Multiplier = CDbl(F.GetKeyText("General", "Multiplier", 1))
        OtherDelimiter = F.GetKeyText("General", "OtherDelimiter")
        PCode = F.GetKeyText("General", "PCode")
        LCode = F.GetKeyText("General", "LCode")
        SCode = F.GetKeyText("General", "SCode")
        QCode = F.GetKeyText("General", "QCode")
        StationID = F.GetKeyText("General", "StationID")
        DataTime = F.GetKeyText("General", "Time")
        DataDateTime = F.GetKeyText("General", "DateTime")
        DataDay = F.GetKeyText("General", "Day")
        DataYear = F.GetKeyText("General", "Year")
        ValidateSupport = CBool(F.GetKeyText("General", "ValidateSupport", ValidateSupport))
        RCodeConvGroup = F.GetKeyText("General", "ConvertRCodes", RCodeConvGroup)
        CultureName = F.GetKeyText("General", "CultureName", CultureName)
        DataAgency = F.GetKeyText("General", "Agency")
        PCodeGroup = F.GetKeyText("General", "PCodeGroup")
        StationGroup = F.GetKeyText("General", "StationGroup")
        LEW_Pct = F.GetKeyText("General", "LEW_Pct")
        Depth_M = F.GetKeyText("General", "Depth_M")
        AutoIncrement = F.GetKeyText("General", "AutoIncrement", AutoIncrement)
        Delimiters = F.GetKeyText("General", "Delimiter", Delimiters).Replace("<TAB>", vbTab)
        NumCols = 0
        NumCols = CInt(F.GetKeyText("General", "NumCols", 0))
        For i As Integer = 0 To NumCols - 1
            HeaderField(i) = F.GetKeyText("Columns", i + 1, "Ignore")
            CCodes(i) = F.GetKeyText("CCodes", i + 1)
            Multipliers(i) = CDbl(F.GetKeyText("Multipliers", i + 1, 1))
            ConversionGroups(i) = F.GetKeyText("ConversionGroups", i + 1)
            Filters(i) = F.GetKeyText("Filters", i + 1)
            Dim Depth As String = F.GetKeyText("Depths", i + 1)
            Depths(i) = If(Depth = "", Double.NaN, CDbl(Depth))
        Next
        TemplateContents.Clear()
        For i As Integer = 0 To CInt(F.GetKeyText("General", "NumRows", 0)) - 1
            TemplateContents.Add(F.GetKeyText("General", String.Format("Row {0}", i)))
        Next
        Return NumCols > 0
    End Function

#End Region

#Region "Valid lists"

    ''' <summary>Sets the valid values of a support table (else they are read from the project).</summary>
    Public Sub SetValidList(ByVal Table As enumTables, ByVal List As List(Of String))
        ValidLists(Table) = If(List, New List(Of String))
        ValidSets.Remove(Table)
    End Sub

    ''' <summary>Sets the range of valid results of a PCode.</summary>
    Public Sub SetValidPCodeLimits(ByVal PCode As String, ByVal MinLimit As Double, ByVal MaxLimit As Double)
        PCodeLimits(PCode) = {MinLimit, MaxLimit}
    End Sub

    ''' <summary>The valid values of a support table, ";"-separated.</summary>
    Public Function ValidValueList(ByVal Table As enumTables) As String
        Return String.Join(";", ValidList(Table))
    End Function

    Private Function ValidList(ByVal Table As enumTables) As List(Of String)
        Dim List As List(Of String) = Nothing
        If Not ValidLists.TryGetValue(Table, List) Then
            Dim TableType As clsProject.enumTableTypes = TableTypes(Table - 1)
            List = If(Project.TableExists(TableType), Project.DB.GetRecordList(Project.TableName(TableType), KeyFields(Table - 1)), New List(Of String))
            ValidLists(Table) = List
        End If
        Return List
    End Function

    Private Function IsValid(ByVal Table As enumTables, ByVal Value As String) As Boolean
        Dim ValidSet As HashSet(Of String) = Nothing
        If Not ValidSets.TryGetValue(Table, ValidSet) Then
            ValidSet = New HashSet(Of String)(ValidList(Table).Select(Function(s) s.Trim), StringComparer.OrdinalIgnoreCase)
            ValidSets.Add(Table, ValidSet)
        End If
        Return ValidSet.Contains(Value)
    End Function

    ''' <summary>
    ''' Reports a code that is not in its support table, once, and keeps it to be added to that table
    ''' when the import is continued.
    ''' </summary>
    Private Sub Validate(ByVal Table As enumTables, ByVal Value As String, ByVal RowNum As Integer)
        If Value = "" OrElse IsValid(Table, Value) Then Return
        AddLog("Row {0}: {1} '{2}' is not in the {3} support table; it will be added there.", RowNum, KeyFields(Table - 1), Value, Project.TableName(TableTypes(Table - 1)))
        ValidSets(Table).Add(Value)
        If Not NewSupport.ContainsKey(Table) Then NewSupport.Add(Table, New List(Of String))
        NewSupport(Table).Add(Value)
    End Sub

    ''' <summary>Adds the codes found missing during the import to their support tables.</summary>
    Private Sub AddSupportRecords()
        For Each kv As KeyValuePair(Of enumTables, List(Of String)) In NewSupport
            Dim TableType As clsProject.enumTableTypes = TableTypes(kv.Key - 1)
            If Not Project.TableExists(TableType) Then Project.CreateTable(TableType)
            For Each Value As String In kv.Value
                Using cmd As DbCommand = CreateCommand(Project.DB, String.Format("INSERT INTO {0} ({1}) VALUES ({{0}})", Project.FullTableName(TableType), KeyFields(kv.Key - 1)), Value)
                    cmd.ExecuteNonQuery()
                End Using
            Next
        Next
        NewSupport.Clear()
        Project.DB.CloseConnection()
    End Sub

#End Region

#Region "Import"

    Private Shared ReadOnly Property LogFileName As String
        Get
            Return Path.Combine(clsProject.TempPath, "WRDBImport.log")
        End Get
    End Property

    ''' <summary>
    ''' The import's folder in the temporary path (ending in a separator), where a caller looks for support-table files
    ''' named after their tables. This import adds missing codes to the support tables itself, so it leaves none there.
    ''' </summary>
    Public ReadOnly Property PrivateDir As String
        Get
            Return Path.Combine(clsProject.TempPath, "WRDBImport") & Path.DirectorySeparatorChar
        End Get
    End Property

    ''' <summary>Writes a line to the import log and to the progress window.</summary>
    Private Sub AddLog(ByVal TextFormat As String, ByVal ParamArray Args() As Object)
        Dim Text As String = String.Format(TextFormat, Args)
        If Log IsNot Nothing Then Log.WriteLine(Text)
        If ProgressForm IsNot Nothing Then ProgressForm.TextBox.AppendText(Text & vbLf)
    End Sub

    Private Sub OpenDataSource()
        WRDBDataSource = clsData.Instantiate(ImportFilename)
        If WRDBDataSource Is Nothing Then Throw New ApplicationException("The format of this file is not one that can be imported: " & ImportFilename)
    End Sub

    ''' <summary>
    ''' Opens the file, reads its header (the .hdr file beside it, if there is one) and, unless
    ''' SkipPreview, lets the user set the import options; then imports it with progress.
    ''' </summary>
    Public Function ShowPreview(ByVal Owner As Form) As Boolean
        Try
            If WRDBDataSource Is Nothing Then OpenDataSource()
            If NumCols = 0 Then
                Dim HeaderFile As String = Path.ChangeExtension(ImportFilename, ".hdr")
                ReadHeader(If(File.Exists(HeaderFile), HeaderFile, ""))
            End If
            If Not SkipPreview Then
                Using frm As New frmOptions(Me)
                    If frm.ShowDialog(Owner) <> DialogResult.OK Then Return False
                    ValidateSupport = frm.chkValidate.Checked
                    RCodeConvGroup = If(frm.cboRCodes.SelectedIndex <= 0, "", frm.cboRCodes.Text)
                    CultureName = frm.cboCulture.Text
                    SkipMissingConv = frm.chkSkipConv.Checked
                    ExcelSheet = frm.txtSheet.Text
                    ExcelTable = frm.txtTable.Text
                End Using
            End If
        Catch ex As Exception
            ErrorMsg("", ex)
            Return False
        End Try
        Return Import(False)
    End Function

    ''' <summary>Shows the data entry form; True if records were entered and imported.</summary>
    Public Function ShowDataEntry(ByVal Owner As Form) As Boolean
        Try
            If WRDBDataSource Is Nothing Then OpenDataSource()
            Using frm As New frmDataEntry(Me, False)
                Return frm.ShowDialog(Owner) = DialogResult.OK AndAlso frm.SomeAdded AndAlso NumRecordsImported > 0
            End Using
        Catch ex As Exception
            ErrorMsg("", ex)
            Return False
        End Try
    End Function

    ''' <summary>Imports a file by the given header file (as the scheduled imports do).</summary>
    Public Function ReadHeaderAndImport(ByVal HeaderFile As String, ByVal FileName As String, ByVal HideProgress As Boolean) As Boolean
        If WRDBDataSource IsNot Nothing Then WRDBDataSource.Close()
        ImportFilename = FileName
        OpenDataSource()
        If Not ReadHeader(HeaderFile) Then Throw New ApplicationException("Unable to read the header file " & HeaderFile)
        Return Import(HideProgress)
    End Function

    ''' <summary>
    ''' Reads the data source by the header into DataTable. Unless HideProgress, frmProgress shows
    ''' the progress, the column mapping, the first records and the warnings, and the import goes on
    ''' only when the user continues. Returns False if cancelled or failed.
    ''' </summary>
    Public Function Import(ByVal HideProgress As Boolean) As Boolean
        NumRecordsImported = 0
        _DataTable = Project.GetTableTemplate(clsProject.enumTableTypes.Working)
        NewSupport.Clear()
        Try
            If WRDBDataSource Is Nothing Then OpenDataSource()
            If Delimiters <> "" AndAlso TypeOf WRDBDataSource Is clsDataText Then DirectCast(WRDBDataSource, clsDataText).Reopen(Delimiters, UseHeadings)
            If NumCols = 0 Then ReadHeader("")
            Log = New StreamWriter(LogFileName, False)
            If Not HideProgress Then
                ProgressForm = New frmProgress With {.WRDBImport = Me, .StartTime = CSng(DateAndTime.Timer)}
                ProgressForm.Show()
            End If
            Dim Culture As CultureInfo = If(CultureName = "" OrElse CultureName.StartsWith("("), CultureInfo.CurrentCulture, New CultureInfo(CultureName))
            AddLog("Importing {0}", ImportFilename)

            ' The meaning of each column: a data field, a PCode or a Station ID with results, or none.
            Dim Fields(NumCols - 1) As String, ValueCols As New List(Of Integer)
            For i As Integer = 0 To NumCols - 1
                Dim h As String = HeaderField(i).Trim
                If IgnoredFields.Contains(h.ToUpper) Then Continue For
                If DataFields.Contains(h.ToUpper) Then
                    Fields(i) = h.ToUpper
                    If Fields(i) = "RESULT" Then ValueCols.Add(i)
                    AddLog("Column {0} ({1}): field {2}", i + 1, h, Fields(i))
                Else
                    Fields(i) = If(IsValid(enumTables.Stations, h) AndAlso Not IsValid(enumTables.PCodes, h), "STATION_ID", "PCODE")
                    ValueCols.Add(i)
                    AddLog("Column {0} ({1}): results of {2} {1}", i + 1, h, Fields(i))
                End If
            Next

            Dim RowNum As Integer = 0, NumSkipped As Integer = 0
            WRDBDataSource.Rewind()
            Do While WRDBDataSource.Read()
                RowNum += 1
                If ProgressForm IsNot Nothing AndAlso RowNum Mod 100 = 0 Then
                    ProgressForm.UpdateProgress(Math.Min(100, Math.Max(0, WRDBDataSource.PercentComplete)))
                    If ProgressForm.ImportCancelled Then Exit Do
                End If
                Dim Items(NumCols - 1) As String
                For i As Integer = 0 To NumCols - 1
                    Items(i) = WRDBDataSource(i).Trim
                Next
                If Items.All(Function(s) s = "") Then Continue Do
                If Not ImportRow(Items, Fields, ValueCols, Culture, RowNum) Then NumSkipped += 1
            Loop

            AddLog("{0:N0} records were read from {1:N0} rows; {2:N0} rows were skipped.", _DataTable.Rows.Count, RowNum, NumSkipped)
            If ProgressForm IsNot Nothing Then
                ProgressForm.DoImport()
                If ProgressForm.ImportCancelled OrElse ProgressForm.DialogResult <> DialogResult.OK Then
                    _DataTable.Rows.Clear()
                    Return False
                End If
            End If
            AddSupportRecords()
            NumRecordsImported = _DataTable.Rows.Count
            If JournalDescription = "" Then JournalDescription = Description
            Return True
        Catch ex As Exception
            ErrorMsg("", ex)
            Return False
        Finally
            If Log IsNot Nothing Then Log.Close()
            Log = Nothing
            If ProgressForm IsNot Nothing Then ProgressForm.Dispose()
            ProgressForm = Nothing
        End Try
    End Function

    ''' <summary>Adds the records of one row; False if the row was skipped.</summary>
    Private Function ImportRow(ByVal Items As String(), ByVal Fields As String(), ByVal ValueCols As List(Of Integer), ByVal Culture As CultureInfo, ByVal RowNum As Integer) As Boolean
        For i As Integer = 0 To Items.Length - 1
            If Fields(i) Is Nothing Then Continue For
            If Filters(i) <> "" AndAlso Not Items(i) Like Filters(i) Then Return False
            If Items(i) <> "" AndAlso Not ConvertGroup.ConvertValue(ConversionGroups(i), Items(i)) AndAlso SkipMissingConv Then
                AddLog("Row {0}: '{1}' is not in conversion group {2}; the row is skipped.", RowNum, Items(i), ConversionGroups(i))
                Return False
            End If
        Next

        ' The row's fields: the header's defaults, replaced by the field columns.
        Dim Values As New Dictionary(Of String, String) From {{"STATION_ID", StationID}, {"PCODE", PCode}, {"CCODE", CCode}, {"QCODE", QCode}, {"LCODE", LCode},
            {"SCODE", SCode}, {"AGENCY", DataAgency}, {"DATE_TIME", DataDateTime}, {"LEW_PCT", LEW_Pct}, {"DEPTH_M", Depth_M}, {"RCODE", ""}}
        For i As Integer = 0 To Items.Length - 1
            If Fields(i) IsNot Nothing AndAlso Not ValueCols.Contains(i) Then Values(Fields(i)) = Items(i)
        Next

        Dim DateTime As Date
        If Values("DATE_TIME") = "" OrElse Not (Date.TryParse(Values("DATE_TIME"), Culture, DateTimeStyles.None, DateTime) OrElse ParseDateTime(Values("DATE_TIME"), DateTime)) Then
            AddLog("Row {0}: the date '{1}' is not valid; the row is skipped.", RowNum, Values("DATE_TIME"))
            Return False
        End If
        If DST AndAlso TimeZoneInfo.Local.IsDaylightSavingTime(DateTime) Then DateTime = DateTime.AddHours(-1)

        For Each i As Integer In ValueCols
            If Items(i) = "" Then Continue For
            Dim Rec As New Dictionary(Of String, String)(Values)
            If Fields(i) <> "RESULT" Then Rec(Fields(i)) = HeaderField(i).Trim
            Dim Result As String = Items(i)
            ' A remark code may lead the result, e.g. "<1.2".
            If Not Char.IsDigit(Result(0)) AndAlso Not "+-.,".Contains(Result(0)) Then
                Rec("RCODE") = Result.Substring(0, 1)
                Result = Result.Substring(1).Trim
                If Not ConvertGroup.ConvertValue(RCodeConvGroup, Rec("RCODE")) AndAlso SkipMissingConv Then
                    AddLog("Row {0}: RCode '{1}' is not in conversion group {2}; the record is skipped.", RowNum, Rec("RCODE"), RCodeConvGroup)
                    Continue For
                End If
            End If
            If Not ConvertGroup.ConvertValue(PCodeConvGroup, Rec("PCODE")) AndAlso SkipMissingConv Then
                AddLog("Row {0}: PCode '{1}' is not in conversion group {2}; the record is skipped.", RowNum, Rec("PCODE"), PCodeConvGroup)
                Continue For
            End If
            Dim Value As Double = Double.NaN
            If Result <> "" AndAlso Not Double.TryParse(Result, NumberStyles.Float Or NumberStyles.AllowThousands, Culture, Value) Then
                AddLog("Row {0}: the result '{1}' is not a number; the record is skipped.", RowNum, Items(i))
                Continue For
            End If
            If Not Double.IsNaN(Value) Then Value *= Multiplier * Multipliers(i)
            If Rec("STATION_ID") = "" OrElse Rec("PCODE") = "" Then
                AddLog("Row {0}: the record has no {1}; it is skipped.", RowNum, If(Rec("STATION_ID") = "", "Station ID", "PCode"))
                Continue For
            End If

            If ValidateSupport Then
                For Each t As enumTables In {enumTables.Stations, enumTables.PCodes, enumTables.CCodes, enumTables.RCodes, enumTables.QCodes, enumTables.Agencies}
                    Validate(t, Rec(KeyFields(t - 1).ToUpper), RowNum)
                Next
                Dim Limits As Double() = Nothing
                If Not Double.IsNaN(Value) AndAlso PCodeLimits.TryGetValue(Rec("PCODE"), Limits) AndAlso (Value < Limits(0) OrElse Value > Limits(1)) Then
                    AddLog("Row {0}: the result {1} of {2} is outside its valid range ({3} to {4}).", RowNum, Value, Rec("PCODE"), Limits(0), Limits(1))
                End If
            End If

            Dim Row As DataRow = _DataTable.NewRow
            Row("RecID") = _DataTable.Rows.Count + 1
            Row("Station_ID") = Rec("STATION_ID")
            Row("Date_Time") = DateTime
            Row("PCode") = Rec("PCODE")
            If Not Double.IsNaN(Value) Then Row("Result") = Value
            Row("RCode") = Rec("RCODE")
            Row("CCode") = If(CCodes(i) <> "", CCodes(i), Rec("CCODE"))
            Row("QCode") = Rec("QCODE")
            Row("LCode") = Rec("LCODE")
            Row("SCode") = Rec("SCODE")
            Row("Agency") = Rec("AGENCY")
            Dim Number As Double
            If Double.TryParse(Rec("LEW_PCT"), NumberStyles.Float, Culture, Number) Then Row("LEW_Pct") = Number
            If Not Double.IsNaN(Depths(i)) Then
                Row("Depth_M") = Depths(i)
            ElseIf Double.TryParse(Rec("DEPTH_M"), NumberStyles.Float, Culture, Number) Then
                Row("Depth_M") = Number
            End If
            Row("Validated") = False
            Row("Owner") = clsApplicationSettings.UserName
            Row("Create_Update") = Now
            _DataTable.Rows.Add(Row)
            If _DataTable.Rows.Count <= 5 Then AddLog("Record {0}: {1} {2:" & MyDateTimeFormat() & "} {3} {4}{5}", _DataTable.Rows.Count, Row("Station_ID"), DateTime, Row("PCode"), Row("RCode"), Row("Result"))
        Next
        Return True
    End Function

#End Region

    Public Sub Dispose() Implements IDisposable.Dispose
        If WRDBDataSource IsNot Nothing Then WRDBDataSource.Dispose()
        WRDBDataSource = Nothing
        If _DataTable IsNot Nothing Then _DataTable.Dispose()
    End Sub

End Class

''' <summary>
''' The conversion groups of a project (table ConvGrp: ConvGroup, ConvFrom, ConvTo), each read once.
''' </summary>
Public Class clsConvertGroup

    Private Project As clsProject
    Private Groups As New Dictionary(Of String, Dictionary(Of String, String))(StringComparer.OrdinalIgnoreCase)

    Friend Sub New(ByVal Project As clsProject)
        Me.Project = Project
    End Sub

    ''' <summary>
    ''' Converts Value by the named group. Returns False (leaving Value as it was) where the group
    ''' has no such value; True where it was converted or no group is named ("" or "(None)").
    ''' </summary>
    Public Function ConvertValue(ByVal GroupName As String, ByRef Value As String) As Boolean
        If String.IsNullOrEmpty(GroupName) OrElse GroupName.StartsWith("(") Then Return True
        Dim Group As Dictionary(Of String, String) = Nothing
        If Not Groups.TryGetValue(GroupName, Group) Then
            Group = New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
            Using cmd As DbCommand = CreateCommand(Project.DB, String.Format("SELECT ConvFrom,ConvTo FROM {0} WHERE ConvGroup={{0}}", Project.FullTableName(clsProject.enumTableTypes.ConvGroup)), GroupName)
                Using dr As DbDataReader = cmd.ExecuteReader
                    While dr.Read
                        Group(CStr(TestNull(dr.GetValue(0), ""))) = CStr(TestNull(dr.GetValue(1), ""))
                    End While
                End Using
            End Using
            Project.DB.CloseConnection()
            Groups.Add(GroupName, Group)
        End If
        Dim ToValue As String = Nothing
        If Not Group.TryGetValue(Value, ToValue) Then Return False
        Value = ToValue
        Return True
    End Function

End Class

Friend Module modWRDBImport

    ''' <summary>The project of the current import (set by clsWRDBImport.New).</summary>
    Friend WRDBProject As clsProject

    ''' <summary>A command on the database whose {0}, {1}... are the given values, as parameters.</summary>
    Friend Function CreateCommand(ByVal DB As clsDB, ByVal SqlFormat As String, ByVal ParamArray Values() As Object) As DbCommand
        If Not DB.OpenConnection() Then Throw DB.LastException
        Dim cmd As DbCommand = DB.Connection.CreateCommand()
        Dim Names(Values.Length - 1) As Object
        For i As Integer = 0 To Values.Length - 1
            Dim p As DbParameter = cmd.CreateParameter()
            p.ParameterName = DB.ParameterName("p" & i)
            p.Value = Values(i)
            cmd.Parameters.Add(p)
            Names(i) = p.ParameterName
        Next
        cmd.CommandText = String.Format(SqlFormat, Names)
        Return cmd
    End Function

End Module
