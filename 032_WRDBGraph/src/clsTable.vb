Imports System.Data.Common
Imports System.IO
Imports WRDB.DBProviders

''' <summary>
''' One data source open in the graph: a WRDB project table, a BMD or BMD2 model file, a data file
''' read through clsData, a database file or server table, an external connection or a
''' calibration. Series read their points through it, and it keeps the station and PCode support
''' data (river miles, branches, names, units and criteria).
''' </summary>
Public Class clsTable
    Implements IDisposable

    ''' <summary>
    ''' Stored as a number in .graph files; the first five keep the values of the older table
    ''' contract.
    ''' </summary>
    Public Enum enumTableType
        ''' <summary>
        ''' Values are positional, so WRDB5 is 0 and External is 10. Inserting or reordering members
        ''' would change the meaning of numbers read from saved graphs.
        ''' </summary>
        WRDB5
        WRDB4
        Database
        Folder
        BMD
        WRDB6
        WRDBData
        BMD2
        Calibration
        DatabaseFile
        External
    End Enum

    ''' <summary>
    ''' Keyed by StationID in StationSupport. For model files the ID is the segment name.
    ''' </summary>
    Public Structure structStationSupport
        Dim StationID As String
        Dim Name As String
        Dim BranchID As String
        Dim RiverMile As Double
    End Structure

    ''' <summary>
    ''' Criteria bounds are Double.MinValue and Double.MaxValue unless the PCodes table sets them,
    ''' so by default no value counts as an exceedance.
    ''' </summary>
    Public Structure structPCodeSupport
        Dim PCode As String
        Dim Name As String
        Dim Units As String
        Dim MinCriteria As Double
        Dim MaxCriteria As Double
    End Structure

    ''' <summary>
    ''' Set again by every Create method. The default only applies to a table that is never created.
    ''' </summary>
    Public TableType As enumTableType = enumTableType.WRDB6
    Public TableName As String = ""
    Public DataSource As String = ""
    Public TableFile As String = ""
    Public DatabaseName As String = ""
    Public RelativePath As String = ""
    Public SQLString As String = ""
    ''' <summary>
    ''' Zero means no sum has been recorded yet. CreateTempData then stores the new sum without
    ''' comparing.
    ''' </summary>
    Public ResultCheckSum As Double = 0
    Public TableIsValid As Boolean = True
    ''' <summary>
    ''' Set for text and CSV files, whose table name is wrapped as "[name#EXT]".
    ''' </summary>
    Public IsConvertedDB As Boolean = False
    Private _OriginalDBName As String = ""

    ''' <summary>
    ''' The file a converted table was read from; otherwise the data source.
    ''' </summary>
    Public Property OriginalDBName As String
        Get
            ' An empty stored value falls back to DataSource, so non-converted tables report their
            ' source.
            Return If(_OriginalDBName = "", DataSource, _OriginalDBName)
        End Get
        Set(value As String)
            _OriginalDBName = value
        End Set
    End Property
    ''' <summary>
    ''' Copied from the BMD reader when a BMD file is opened. When this is False, each read reopens
    ''' the model file and closes it again.
    ''' </summary>
    Public KeepFileOpen As Boolean = False
    ''' <summary>
    ''' These three counters are zeroed by GetResults and incremented by GetResult. Profiles read
    ''' them without resetting them.
    ''' </summary>
    Public NumNonCalc As Integer = 0
    Public NumNonDetect As Integer = 0
    Public NumExceed As Integer = 0

    Public WRDBProject As WRDB.Project.clsProject
    Public dsBMD As WRDB.DataSource.clsBMD
    Public dsBMD2 As BMD2Net.clsBMD2
    Public dsData As WRDB.DataSource.clsData
    Public Calibration As clsCalibration

    ''' <summary>
    ''' The first entry for an ID wins, because AddStation ignores duplicates.
    ''' </summary>
    Public StationSupport As New Dictionary(Of String, structStationSupport)
    Public PCodeSupport As New Dictionary(Of String, structPCodeSupport)
    ''' <summary>
    ''' Holds each non-empty branch ID once, in the order it was first met.
    ''' </summary>
    Public BranchName As New List(Of String)

    ''' <summary>
    ''' The .graph file path. Data files whose stored path no longer resolves are also looked for in
    ''' its folder.
    ''' </summary>
    Private GroupFile As String = ""
    ''' <summary>
    ''' Suppresses the open-error message in CreateWRDBTable and the changed-data warning in
    ''' CreateTempData.
    ''' </summary>
    Private ExpertMode As Boolean = False

    Public Sub New()
    End Sub

    Public Sub New(ByVal GroupFile As String, ByVal ExpertMode As Boolean)
        Me.GroupFile = GroupFile
        Me.ExpertMode = ExpertMode
    End Sub

#Region "Create"

    ''' <summary>
    ''' Opens a WRDB project by name; TableName and SQLString are set by the caller.
    ''' </summary>
    Public Function CreateWRDBTable(ByVal ProjectName As String, ByVal TableType As enumTableType) As Boolean
        Try
            Me.TableType = TableType
            DataSource = ProjectName
            WRDBProject = New WRDB.Project.clsProject(ProjectName, False)
            ' Support data is loaded only for a project that has a database. Any exception marks
            ' the table invalid and returns False.
            TableIsValid = WRDBProject IsNot Nothing AndAlso WRDBProject.DB IsNot Nothing
            If TableIsValid Then LoadSupport()
            Return TableIsValid
        Catch ex As Exception
            If Not ExpertMode Then ErrorMsg("Unable to open project " & ProjectName, ex)
            TableIsValid = False
            Return False
        End Try
    End Function

    Public Function CreateBMDTable(ByVal FileName As String, ByVal RelPath As String) As Boolean
        Try
            TableType = enumTableType.BMD
            ' FindFile returns "" when the file cannot be found, which invalidates the table
            ' without raising an error.
            FileName = FindFile(FileName, BaseDirectory(), RelPath)
            If FileName = "" Then TableIsValid = False : Return False
            DataSource = FileName
            TableName = FileName
            RelativePath = RelPath
            dsBMD = New WRDB.DataSource.clsBMD(FileName, False)
            KeepFileOpen = dsBMD.KeepFileOpen
            For i As Integer = 0 To dsBMD.NumSegments - 1
                ' BMD segments carry no river mile or branch, so the segment index stands in as
                ' the river mile (segment 0 at mile 0) and the branch stays empty.
                AddStation(dsBMD.SegmentName(i), "", "", i)
            Next
            For i As Integer = 0 To dsBMD.NumVars - 1
                AddPCode(dsBMD.VarName(i), "", dsBMD.VarUnits(i))
            Next
            ' The file is closed once its metadata is read. Later readers reopen it when
            ' KeepFileOpen is False.
            If Not KeepFileOpen Then dsBMD.Close()
            TableIsValid = True
            Return True
        Catch ex As Exception
            ErrorMsg("Unable to open BMD file " & FileName, ex)
            TableIsValid = False
            Return False
        End Try
    End Function

    Public Function CreateBMD2Table(ByVal FileName As String, ByVal RelPath As String) As Boolean
        Try
            TableType = enumTableType.BMD2
            FileName = FindFile(FileName, BaseDirectory(), RelPath)
            If FileName = "" Then TableIsValid = False : Return False
            ' The BMD2 library is native and gets the path as written; off Windows it needs the
            ' system's separator (the graph form writes paths with "\").
            FileName = FileName.Replace("\"c, Path.DirectorySeparatorChar)
            DataSource = FileName
            TableName = FileName
            RelativePath = RelPath
            dsBMD2 = New BMD2Net.clsBMD2
            If Not dsBMD2.Open(FileName) Then TableIsValid = False : Return False
            ' Segment metadata may carry the river mile and branch of each segment.
            Dim RMIndex As Integer = dsBMD2.SegmentMetadataIndex(BMD2Net.clsBMD2.METADATA_SEGMENT_RIVERMILE)
            Dim BrIndex As Integer = dsBMD2.SegmentMetadataIndex(BMD2Net.clsBMD2.METADATA_SEGMENT_BRANCH)
            For i As Integer = 0 To dsBMD2.NumSegments - 1
                ' Falls back to the segment index when there is no river-mile metadata or the
                ' stored value is not numeric. For example, "12.5" gives 12.5 and "n/a" on segment
                ' 3 gives 3.
                Dim rm As Double = i
                If RMIndex >= 0 AndAlso IsNumeric(dsBMD2.SegmentMetaData(i, RMIndex)) Then rm = Val(dsBMD2.SegmentMetaData(i, RMIndex))
                ' A branch taken from metadata is also added to BranchName, so it appears in
                ' GetBranchList.
                AddStation(dsBMD2.SegmentName(i), "", If(BrIndex >= 0, dsBMD2.SegmentMetaData(i, BrIndex), ""), rm)
            Next
            For i As Integer = 0 To dsBMD2.NumVariables - 1
                AddPCode(dsBMD2.VariableName(i), "", dsBMD2.VariableUnits(i))
            Next
            If Not KeepFileOpen Then dsBMD2.Close()
            TableIsValid = True
            Return True
        Catch ex As Exception
            ErrorMsg("Unable to open BMD2 file " & FileName, ex)
            TableIsValid = False
            Return False
        End Try
    End Function

    ''' <summary>
    ''' A model output or other data file read through clsData.
    ''' </summary>
    Public Function CreateWRDBDataTable(ByVal FileName As String, ByVal RelPath As String) As Boolean
        Try
            TableType = enumTableType.WRDBData
            FileName = FindFile(FileName, BaseDirectory(), RelPath)
            If FileName = "" Then TableIsValid = False : Return False
            DataSource = FileName
            TableName = FileName
            RelativePath = RelPath
            dsData = WRDB.DataSource.clsData.Instantiate(FileName)
            If dsData Is Nothing Then TableIsValid = False : Return False
            For Each s As String In dsData.StationIDs
                ' Data files give no river miles, so each station is stored with NaN.
                AddStation(s, "", "", Double.NaN)
            Next
            For Each p As String In dsData.PCodes
                AddPCode(p, "", "")
            Next
            TableIsValid = True
            Return True
        Catch ex As Exception
            ErrorMsg("Unable to open data file " & FileName, ex)
            TableIsValid = False
            Return False
        End Try
    End Function

    ''' <summary>
    ''' A text, csv, dBase or Paradox file, queried in place through the matching provider.
    ''' </summary>
    Public Function CreateDatabaseFileTable(ByVal Directory As String, ByVal FileName As String, ByVal RelPath As String) As Boolean
        Try
            TableType = enumTableType.DatabaseFile
            ' The directory and file name are joined before the search, so a moved file can still
            ' be found relative to the .graph folder or RelPath.
            Dim Full As String = FindFile(Path.Combine(Directory, FileName), BaseDirectory(), RelPath)
            If Full = "" Then TableIsValid = False : Return False
            ' For example, "C:\data\obs.csv" gives DataSource "C:\data" and TableFile "obs.csv".
            ' The folder is the data source the provider opens.
            DataSource = Path.GetDirectoryName(Full)
            TableFile = Path.GetFileName(Full)
            RelativePath = RelPath
            Dim dbType As clsDB.enumDBType
            ' The provider is chosen by extension: .csv, .dbf and .db map to CSV, DBase and
            ' Paradox. Every other extension, such as .txt, is read as Text.
            Select Case Path.GetExtension(Full).ToUpper
                Case ".CSV" : dbType = clsDB.enumDBType.CSV
                Case ".DBF" : dbType = clsDB.enumDBType.DBase
                Case ".DB" : dbType = clsDB.enumDBType.Paradox
                Case Else : dbType = clsDB.enumDBType.Text
            End Select
            Dim db As clsDB = clsDB.GetDataProvider(dbType, DataSource)
            If db Is Nothing Then TableIsValid = False : Return False
            WRDBProject = New WRDB.Project.clsProject(Path.GetFileName(DataSource), True)
            ' Wraps the provider in a temporary project so that the SQL-based list and result
            ' methods work the same way as for a WRDB project.
            WRDBProject.CreateTempProject(db)
            TableName = Path.GetFileNameWithoutExtension(Full)
            IsConvertedDB = dbType = clsDB.enumDBType.Text Or dbType = clsDB.enumDBType.CSV
            ' Text and CSV tables are addressed as "[obs#CSV]" or "[obs#TXT]". The other types use
            ' the bare file name without extension.
            If IsConvertedDB Then TableName = "[" & TableName & "#" & Path.GetExtension(Full).Substring(1).ToUpper & "]"
            OriginalDBName = Full
            LoadSupport()
            TableIsValid = True
            Return True
        Catch ex As Exception
            ErrorMsg("Unable to open file " & FileName, ex)
            TableIsValid = False
            Return False
        End Try
    End Function

    ''' <summary>
    ''' A table in a database server or file named by its provider type.
    ''' </summary>
    Public Function CreateDatabaseTable(ByVal DatabaseType As clsDB.enumDBType, ByVal DataSource As String, ByVal DatabaseName As String, ByVal TableName As String) As Boolean
        Try
            TableType = enumTableType.Database
            ' The parameters shadow the fields of the same names, so Me is needed to store them.
            Me.DataSource = DataSource
            Me.DatabaseName = DatabaseName
            Me.TableName = TableName
            Dim db As clsDB = clsDB.GetDataProvider(DatabaseType, DataSource, DatabaseName)
            If db Is Nothing Then TableIsValid = False : Return False
            WRDBProject = New WRDB.Project.clsProject(Path.GetFileName(DataSource), True)
            WRDBProject.CreateTempProject(db)
            LoadSupport()
            TableIsValid = True
            Return True
        Catch ex As Exception
            ErrorMsg("Unable to open database table " & TableName, ex)
            TableIsValid = False
            Return False
        End Try
    End Function

    ''' <summary>
    ''' A table of a named external connection; its data are copied into a temporary project.
    ''' </summary>
    Public Function CreateExternalTable(ByVal ConnectionName As String, ByVal TableConnectionName As String) As Boolean
        Try
            TableType = enumTableType.External
            DataSource = ConnectionName
            TableFile = TableConnectionName
            ' GetData makes its ExtData table only in a project it is given: a temporary one receives the data.
            WRDBProject = New WRDB.Project.clsProject("External", True)
            ' The external data is copied into a SQLite file "External.sdb" in the shared temp
            ' path. If the temporary project cannot be created, the table is invalid.
            If Not WRDBProject.CreateTempProject(clsDB.enumDBType.SQLite, Path.Combine(WRDB.Project.clsProject.TempPath, "External.sdb")) Then TableIsValid = False : Return False
            Dim ext As New WRDB.External.clsExternalData(WRDBProject, ConnectionName, TableConnectionName)
            Dim tbl As String = ""
            ' GetData returns through tbl the name of the table it created. That name becomes
            ' TableName for all later queries.
            If Not ext.GetData(WRDBProject, tbl) Then TableIsValid = False : Return False
            TableName = tbl
            LoadSupport()
            TableIsValid = True
            Return True
        Catch ex As Exception
            ErrorMsg("Unable to open external table " & TableConnectionName, ex)
            TableIsValid = False
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Has no error handling and always reports success. Station and PCode support is rebuilt from
    ''' the calibration's own lists, with NaN river miles.
    ''' </summary>
    Public Function CreateCalibrationTable(ByVal Calibration As clsCalibration) As Boolean
        TableType = enumTableType.Calibration
        Me.Calibration = Calibration
        TableName = Calibration.Name
        DataSource = Calibration.Name
        StationSupport.Clear()
        PCodeSupport.Clear()
        For Each s As String In Calibration.StationIDs
            AddStation(s, "", "", Double.NaN)
        Next
        For Each p As String In Calibration.PCodes
            AddPCode(p, "", "")
        Next
        TableIsValid = True
        Return True
    End Function

    ''' <summary>
    ''' Checks the SQL selection of a project table and records the sum of its results, so a later
    ''' load can tell whether the data changed.
    ''' </summary>
    Public Function CreateTempData(ByVal ShowErrors As Boolean) As Boolean
        Try
            If WRDBProject Is Nothing Then Return False
            ' A missing table or view marks the table invalid but still returns True. False is
            ' reserved for a missing project or an exception.
            If Not WRDBProject.DB.TableViewExists(RemoveBrackets(TableName)) Then TableIsValid = False : Return True
            Dim sum As Object = WRDBProject.DB.ExecuteScalar("SELECT SUM(Result) FROM {0}{1}", WRDBProject.DB.AddBrackets(TableName), SelectedByClause("WHERE"))
            ' An empty selection gives a NULL sum, which counts as 0.
            Dim NewSum As Double = TestNull(sum, 0.0)
            ' Uses a relative tolerance of 1e-6 with a floor of 1. For example, a stored sum of
            ' 1000 allows a difference of 0.001, and a stored sum of 0.5 allows 0.000001. A stored
            ' sum of 0 never warns.
            If ResultCheckSum <> 0 AndAlso Math.Abs(NewSum - ResultCheckSum) > 0.000001 * Math.Max(1, Math.Abs(ResultCheckSum)) AndAlso Not ExpertMode Then
                WarningMsg("The data in table {0} have changed since the graph was saved.", TableName)
            End If
            ResultCheckSum = NewSum
            Return True
        Catch ex As Exception
            If ShowErrors Then ErrorMsg("", ex)
            Return False
        End Try
    End Function

#End Region

    ''' <summary>
    ''' The folder of the .graph file, where moved data files are also looked for.
    ''' </summary>
    Private Function BaseDirectory() As String
        ' With no .graph file, FindFile gets an empty base directory.
        If String.IsNullOrEmpty(GroupFile) Then Return ""
        Return Path.GetDirectoryName(GroupFile)
    End Function

#Region "Support data"

    Private Sub AddStation(ByVal StationID As String, ByVal Name As String, ByVal BranchID As String, ByVal RiverMile As Double)
        ' Null IDs are skipped, and an ID already present keeps its first details.
        If StationID Is Nothing OrElse StationSupport.ContainsKey(StationID) Then Return
        Dim s As New structStationSupport
        s.StationID = StationID
        s.Name = Name
        s.BranchID = BranchID
        s.RiverMile = RiverMile
        StationSupport.Add(StationID, s)
        If BranchID <> "" AndAlso Not BranchName.Contains(BranchID) Then BranchName.Add(BranchID)
    End Sub

    Private Sub AddPCode(ByVal PCode As String, ByVal Name As String, ByVal Units As String)
        If PCode Is Nothing OrElse PCodeSupport.ContainsKey(PCode) Then Return
        Dim p As New structPCodeSupport
        p.PCode = PCode
        p.Name = Name
        p.Units = Units
        ' These extreme bounds mean no value can fall outside them, so a new PCode never counts an
        ' exceedance until LoadSupport sets real criteria.
        p.MinCriteria = Double.MinValue
        p.MaxCriteria = Double.MaxValue
        PCodeSupport.Add(PCode, p)
    End Sub

    ''' <summary>
    ''' Reads the stations and PCodes of a database table, with the names, branches, river miles,
    ''' units and criteria of the project's Stations and PCodes support tables where they exist.
    ''' </summary>
    Private Sub LoadSupport()
        ' All three collections are cleared first, so calling this again rebuilds them rather than
        ' merging.
        StationSupport.Clear()
        PCodeSupport.Clear()
        BranchName.Clear()
        If WRDBProject Is Nothing Then Return
        With WRDBProject.DB
            Dim HasStations As Boolean = .TableExists("Stations")
            Dim HasPCodes As Boolean = .TableExists("PCodes")
            Dim dr As DbDataReader
            If HasStations Then
                dr = .ExecuteReader("SELECT Station_ID, Station_Name, Branch_ID, River_Mile FROM Stations")
                While dr IsNot Nothing AndAlso dr.Read
                    ' A NULL river mile becomes NaN, which keeps that station out of measured
                    ' profiles.
                    AddStation(TestNull(dr.GetValue(0), ""), TestNull(dr.GetValue(1), ""), TestNull(dr.GetValue(2), ""), TestNull(dr.GetValue(3), Double.NaN))
                End While
                If dr IsNot Nothing Then dr.Close()
            End If
            If HasPCodes Then
                dr = .ExecuteReader("SELECT PCode, Anal_Name, Units, Min_Criteria, Max_Criteria FROM PCodes")
                While dr IsNot Nothing AndAlso dr.Read
                    AddPCode(TestNull(dr.GetValue(0), ""), TestNull(dr.GetValue(1), ""), TestNull(dr.GetValue(2), ""))
                    ' AddPCode keeps only the first row for a PCode, but the criteria are written
                    ' for every row, so a later duplicate overrides the criteria and leaves the
                    ' name unchanged.
                    Dim p As structPCodeSupport = PCodeSupport(TestNull(dr.GetValue(0), ""))
                    p.MinCriteria = TestNull(dr.GetValue(3), Double.MinValue)
                    p.MaxCriteria = TestNull(dr.GetValue(4), Double.MaxValue)
                    ' The structure is a value type, so the changed copy must be stored back into
                    ' the dictionary.
                    PCodeSupport(p.PCode) = p
                End While
                If dr IsNot Nothing Then dr.Close()
            End If
        End With
    End Sub

    ''' <summary>
    ''' The SQL selection of the table as a clause: " WHERE (...)" or " AND (...)", or "" with none.
    ''' </summary>
    Public Function SelectedByClause(ByVal Prefix As String) As String
        If SQLString Is Nothing OrElse SQLString.Trim = "" Then Return ""
        Dim s As String = SQLString.Trim
        ' The index is taken before any trimming. The +7 below skips the seven characters of "
        ' WHERE ".
        Dim i As Integer = s.ToUpper.IndexOf(" WHERE ")
        If s.ToUpper.StartsWith("SELECT ") Then
            ' A full SELECT with no WHERE adds no filter.
            If i < 0 Then Return ""
            s = s.Substring(i + 7)
            For Each kw As String In {" ORDER BY ", " GROUP BY "}
                Dim j As Integer = s.ToUpper.IndexOf(kw)
                ' Cuts the condition at ORDER BY and then at GROUP BY. For example, "SELECT * FROM
                ' t WHERE Depth_M<1 ORDER BY Date_Time" leaves "Depth_M<1".
                If j >= 0 Then s = s.Substring(0, j)
            Next
        ElseIf s.ToUpper.StartsWith("WHERE ") Then
            ' Text without SELECT or WHERE is used as a bare condition. For example, "x=1" with
            ' prefix "AND" gives " AND (x=1)".
            s = s.Substring(6)
        End If
        If s.Trim = "" Then Return ""
        Return String.Format(" {0} ({1})", Prefix, s)
    End Function

#End Region

#Region "Lists"

    Public Function GetBranchList() As List(Of String)
        Dim l As New List(Of String)
        ' "All Branches" is always the first entry, matching the value that OnBranch and the
        ' station lists treat as no filter.
        l.Add("All Branches")
        For Each b As String In BranchName
            If b <> "" AndAlso Not l.Contains(b) Then l.Add(b)
        Next
        Return l
    End Function

    ''' <summary>
    ''' Station IDs of a branch ("All Branches" or "" gives all) as "ID - name".
    ''' </summary>
    Public Function GetStationListFormatted(ByVal Branch As String) As List(Of String)
        Dim l As New List(Of String)
        For Each s As structStationSupport In GetStations()
            If Branch = "" OrElse Branch = "All Branches" OrElse s.BranchID = Branch Then
                ' Stations with no name are shown as the bare ID.
                l.Add(s.StationID & IIf(String.IsNullOrEmpty(s.Name), "", " - " & s.Name))
            End If
        Next
        Return l
    End Function

    ''' <summary>
    ''' The stations present in the data (project tables list only the stations they hold).
    ''' </summary>
    Private Function GetStations() As List(Of structStationSupport)
        Dim l As New List(Of structStationSupport)
        If WRDBProject IsNot Nothing AndAlso TableName <> "" Then
            ' Only stations that occur in the table's selected rows are listed.
            Dim dr As DbDataReader = WRDBProject.DB.ExecuteReader("SELECT DISTINCT Station_ID FROM {0}{1} ORDER BY Station_ID", WRDBProject.DB.AddBrackets(TableName), SelectedByClause("WHERE"))
            While dr IsNot Nothing AndAlso dr.Read
                Dim id As String = TestNull(dr.GetValue(0), "")
                ' IDs missing from the support tables are added with NaN river miles, so this call
                ' can grow StationSupport.
                If Not StationSupport.ContainsKey(id) Then AddStation(id, "", "", Double.NaN)
                l.Add(StationSupport(id))
            End While
            If dr IsNot Nothing Then dr.Close()
        Else
            ' Model, data-file and calibration tables list every known station, in dictionary
            ' order.
            l.AddRange(StationSupport.Values)
        End If
        Return l
    End Function

    Public Function GetPCodeList(ByVal StationID As String) As List(Of String)
        ' An empty station ID turns into an empty array, which means no station filter.
        Return GetPCodeList(If(StationID = "", New String() {}, New String() {StationID}))
    End Function

    ''' <summary>
    ''' PCodes measured at any of the stations (all PCodes when none is given).
    ''' </summary>
    Public Function GetPCodeList(ByVal StationIDs() As String) As List(Of String)
        Dim l As New List(Of String)
        If WRDBProject IsNot Nothing AndAlso TableName <> "" Then
            Dim Where As String = SelectedByClause("WHERE")
            If StationIDs.Length > 0 Then
                Dim ids As New List(Of String)
                For Each s As String In StationIDs
                    ' Single quotes are doubled so that IDs containing apostrophes stay valid SQL
                    ' literals.
                    ids.Add("'" & s.Replace("'", "''") & "'")
                Next
                Where &= IIf(Where = "", " WHERE ", " AND ") & "Station_ID IN (" & String.Join(",", ids.ToArray) & ")"
            End If
            Dim dr As DbDataReader = WRDBProject.DB.ExecuteReader("SELECT DISTINCT PCode FROM {0}{1} ORDER BY PCode", WRDBProject.DB.AddBrackets(TableName), Where)
            While dr IsNot Nothing AndAlso dr.Read
                l.Add(TestNull(dr.GetValue(0), ""))
            End While
            If dr IsNot Nothing Then dr.Close()
        Else
            ' Non-database tables return every PCode known from the file, whatever stations are
            ' given.
            l.AddRange(PCodeSupport.Keys)
        End If
        Return l
    End Function

    Public Function GetDateList(ByVal StationID As String, ByVal PCode As String) As List(Of String)
        Return GetDateList(If(StationID = "", New String() {}, New String() {StationID}), PCode)
    End Function

    ''' <summary>
    ''' The distinct dates of the data, formatted; model files give their output times.
    ''' </summary>
    Public Function GetDateList(ByVal StationIDs() As String, ByVal PCode As String) As List(Of String)
        Dim l As New List(Of String)
        Select Case TableType
            Case enumTableType.BMD
                For Each d As Date In dsBMD.Times
                    ' Model times are listed as stored, with no station or PCode filter.
                    l.Add(d.ToString(MyDateTimeFormat))
                Next
            Case enumTableType.BMD2
                If Not KeepFileOpen Then dsBMD2.Reopen()
                For Each d As Date In dsBMD2.Moments
                    l.Add(d.ToString(MyDateTimeFormat))
                Next
                If Not KeepFileOpen Then dsBMD2.Close()
            Case enumTableType.WRDBData
                For Each d As Date In dsData.Dates
                    l.Add(d.ToString(MyDateTimeFormat))
                Next
            Case enumTableType.Calibration
            ' Calibration tables give no dates.
            Case Else
                If WRDBProject Is Nothing Then Return l
                Dim Where As String = SelectedByClause("WHERE")
                If StationIDs.Length > 0 Then
                    Dim ids As New List(Of String)
                    For Each s As String In StationIDs
                        ' Station entries may be in the "ID - name" form. Only the first piece of
                        ' the split on " - " is used as the ID.
                        ids.Add("'" & StringSplit(s, " - ", True, False)(0).Replace("'", "''") & "'")
                    Next
                    Where &= IIf(Where = "", " WHERE ", " AND ") & "Station_ID IN (" & String.Join(",", ids.ToArray) & ")"
                End If
                If PCode <> "" Then Where &= IIf(Where = "", " WHERE ", " AND ") & "PCode='" & PCode.Replace("'", "''") & "'"
                Dim dr As DbDataReader = WRDBProject.DB.ExecuteReader("SELECT DISTINCT Date_Time FROM {0}{1} ORDER BY Date_Time", WRDBProject.DB.AddBrackets(TableName), Where)
                While dr IsNot Nothing AndAlso dr.Read
                    ' NULL dates are skipped rather than converted.
                    If Not IsDBNull(dr.GetValue(0)) Then l.Add(CDate(dr.GetValue(0)).ToString(MyDateTimeFormat))
                End While
                If dr IsNot Nothing Then dr.Close()
        End Select
        Return l
    End Function

    ''' <summary>
    ''' Station_ID and Station_Name of a branch, for the series manager's filter.
    ''' </summary>
    Public Function GetStationTable(ByVal Branch As String) As DataTable
        ' Uses the same branch rule as GetStationListFormatted, but returns ID and name as
        ' separate columns.
        Dim dt As New DataTable("Stations")
        dt.Columns.Add("Station_ID", GetType(String))
        dt.Columns.Add("Station_Name", GetType(String))
        For Each s As structStationSupport In GetStations()
            If Branch = "" OrElse Branch = "All Branches" OrElse s.BranchID = Branch Then dt.Rows.Add(s.StationID, s.Name)
        Next
        Return dt
    End Function

    Public Function GetPCodeTable(ByVal StationIDs As List(Of String)) As DataTable
        Dim dt As New DataTable("PCodes")
        dt.Columns.Add("PCode", GetType(String))
        dt.Columns.Add("Anal_Name", GetType(String))
        For Each p As String In GetPCodeList(StationIDs.ToArray)
            ' PCodes without support rows get an empty analysis name.
            dt.Rows.Add(p, IIf(PCodeSupport.ContainsKey(p), PCodeSupport(p).Name, ""))
        Next
        Return dt
    End Function

#End Region

#Region "Results"

    ''' <summary>
    ''' Turns one stored result and its RCode into a plotted value: non-calculable results are
    ''' dropped, non-detects count separately, and values outside the PCode criteria count as
    ''' exceedances. Returns False when the value is not plotted.
    ''' </summary>
    Public Function GetResult(ByVal StationID As String, ByVal PCode As String, ByVal DateTime As Date, ByVal RCode As Object, ByVal Result As Object, ByRef Value As Double) As Boolean
        ' Null or non-numeric results count as non-calculable and are not plotted.
        If IsDBNull(Result) OrElse Result Is Nothing OrElse Not IsNumeric(Result) Then
            NumNonCalc += 1
            Return False
        End If
        Value = CDbl(Result)
        Dim rc As String = TestNull(RCode, "").Trim.ToUpper
        ' When IgnoreRCodes is set, or the code is blank, the value is plotted without being
        ' classified.
        If Not IgnoreRCodes AndAlso rc <> "" Then
            ' Non-detects are counted but still plotted at their stored value. For example, RCode
            ' "<" with Result 0.5 plots 0.5 and adds one to NumNonDetect.
            If rc.StartsWith("<") OrElse rc = "ND" OrElse rc = "U" Then
                NumNonDetect += 1
            ElseIf rc = "NC" OrElse rc = "NA" OrElse rc = "X" Then
                NumNonCalc += 1
                Return False
            End If
        End If
        If PCodeSupport.ContainsKey(PCode) Then
            With PCodeSupport(PCode)
                ' The comparisons are strict, so a value exactly at a criterion is not counted as
                ' an exceedance.
                If Value < .MinCriteria OrElse Value > .MaxCriteria Then NumExceed += 1
            End With
        End If
        Return True
    End Function

    ''' <summary>
    ''' Date_Time and Result of one station and PCode, in date order, within the date (both
    ''' #1/1/1000# for no limit), depth and width ranges and, for project tables, the code lists.
    ''' </summary>
    Public Function GetResults(ByVal StationID As String, ByVal PCode As String, ByVal MinDate As Date, ByVal MaxDate As Date,
                               ByVal MinDepth As Double, ByVal MaxDepth As Double, ByVal MinWidth As Double, ByVal MaxWidth As Double,
                               Optional ByVal CCodes As List(Of String) = Nothing, Optional ByVal LCodes As List(Of String) = Nothing,
                               Optional ByVal SCodes As List(Of String) = Nothing, Optional ByVal QCodes As List(Of String) = Nothing) As DataTable
        Dim dt As New DataTable("Results")
        dt.Columns.Add("Date_Time", GetType(Date))
        dt.Columns.Add("Result", GetType(Double))
        ' Both dates equal to #1/1/1000# act as the marker for no date limit.
        Dim NoDates As Boolean = (MinDate = #1/1/1000# And MaxDate = #1/1/1000#)
        ' Counters start from zero for each series read, so the statistics describe only this
        ' call.
        NumNonCalc = 0 : NumNonDetect = 0 : NumExceed = 0
        Select Case TableType
            Case enumTableType.BMD
                If Not KeepFileOpen Then dsBMD.Reopen()
                Dim seg As Integer = dsBMD.SegmentIndex(StationID)
                Dim var As Integer = dsBMD.VarIndex(PCode)
                If seg >= 0 AndAlso var >= 0 Then
                    Dim vals() As Single = dsBMD.DataOverTime(seg, var)
                    ' The loop stops at whichever is shorter, the returned values or the file's
                    ' time count, so the value and time indexes stay in range.
                    For t As Integer = 0 To Math.Min(vals.Length, dsBMD.NumTimes) - 1
                        Dim d As Date = dsBMD.Time(t)
                        If (NoDates OrElse (d >= MinDate And d <= MaxDate)) AndAlso Not Single.IsNaN(vals(t)) Then dt.Rows.Add(d, vals(t))
                    Next
                End If
                If Not KeepFileOpen Then dsBMD.Close()
            Case enumTableType.BMD2
                If Not KeepFileOpen Then dsBMD2.Reopen()
                Dim seg As Integer = dsBMD2.SegmentIndex(StationID)
                Dim var As Integer = dsBMD2.VariableIndex(PCode)
                If seg >= 0 AndAlso var >= 0 Then
                    Dim vals() As Single = dsBMD2.DataOverTime(seg, var)
                    For t As Integer = 0 To Math.Min(vals.Length, dsBMD2.NumMoments) - 1
                        Dim d As Date = dsBMD2.NthMoment(t)
                        If (NoDates OrElse (d >= MinDate And d <= MaxDate)) AndAlso Not Single.IsNaN(vals(t)) Then dt.Rows.Add(d, vals(t))
                    Next
                End If
                If Not KeepFileOpen Then dsBMD2.Close()
            Case enumTableType.WRDBData
                ' Without a date limit, the whole Date range is passed to the data file.
                Dim src As DataTable = dsData.GetDataTable(New String() {StationID}, PCode, If(NoDates, Date.MinValue, MinDate), If(NoDates, Date.MaxValue, MaxDate))
                If src IsNot Nothing Then
                    Dim dc As Integer = src.Columns.IndexOf("Date_Time")
                    Dim rc As Integer = src.Columns.IndexOf("Result")
                    For Each r As DataRow In src.Rows
                        Dim v As Double
                        ' No RCode is passed, so file values are never counted as non-detects. If
                        ' the Date_Time column is missing, column 0 is read as the date.
                        If GetResult(StationID, PCode, Nothing, Nothing, r(Math.Max(rc, src.Columns.Count - 1)), v) Then dt.Rows.Add(CDate(r(Math.Max(dc, 0))), v)
                    Next
                End If
            Case enumTableType.Calibration
                ' The calibration's measured data is returned as it is. The counters stay at zero
                ' and the date, depth and width limits are not applied.
                Return Calibration.GetData(StationID, PCode, clsCalibration.enumDataType.Measured)
            Case Else
                If WRDBProject Is Nothing Then Return dt
                Dim Where As New System.Text.StringBuilder
                Where.AppendFormat(" WHERE Station_ID='{0}' AND PCode='{1}'", StationID.Replace("'", "''"), PCode.Replace("'", "''"))
                If Not NoDates Then Where.AppendFormat(" AND Date_Time BETWEEN {0} AND {1}", WRDBProject.DB.SQLDateTime(MinDate), WRDBProject.DB.SQLDateTime(MaxDate))
                ' The depth filter is added only when the range is narrower than the full Double
                ' span. The same rule applies to the width filter below.
                If MinDepth <> Double.MinValue OrElse MaxDepth <> Double.MaxValue Then Where.AppendFormat(" AND Depth_M BETWEEN {0} AND {1}", MinDepth, MaxDepth)
                If MinWidth <> Double.MinValue OrElse MaxWidth <> Double.MaxValue Then Where.AppendFormat(" AND LEW_Pct BETWEEN {0} AND {1}", MinWidth, MaxWidth)
                Dim Fields() As String = {"CCode", "LCode", "SCode", "QCode"}
                Dim Lists() As List(Of String) = {CCodes, LCodes, SCodes, QCodes}
                ' Each non-empty code list adds an IN filter on its matching column. Empty or
                ' missing lists do not filter.
                For i As Integer = 0 To 3
                    If Lists(i) IsNot Nothing AndAlso Lists(i).Count > 0 Then
                        Dim items As New List(Of String)
                        For Each c As String In Lists(i)
                            items.Add("'" & c.Replace("'", "''") & "'")
                        Next
                        Where.AppendFormat(" AND {0} IN ({1})", Fields(i), String.Join(",", items.ToArray))
                    End If
                Next
                ' The table's own selection is appended with AND after the station and PCode
                ' conditions.
                Dim dr As DbDataReader = WRDBProject.DB.ExecuteReader("SELECT Date_Time, RCode, Result FROM {0}{1}{2} ORDER BY Date_Time", WRDBProject.DB.AddBrackets(TableName), Where.ToString, SelectedByClause("AND"))
                While dr IsNot Nothing AndAlso dr.Read
                    Dim v As Double
                    ' Rows with a NULL date are skipped before GetResult runs, so they are not
                    ' counted.
                    If Not IsDBNull(dr.GetValue(0)) AndAlso GetResult(StationID, PCode, CDate(dr.GetValue(0)), dr.GetValue(1), dr.GetValue(2), v) Then dt.Rows.Add(CDate(dr.GetValue(0)), v)
                End While
                If dr IsNot Nothing Then dr.Close()
        End Select
        Return dt
    End Function

#End Region

    Public Overrides Function ToString() As String
        Select Case TableType
            Case enumTableType.WRDB4, enumTableType.WRDB5, enumTableType.WRDB6
                ' Project tables display as "project: table".
                Return String.Format("{0}: {1}", DataSource, TableName)
            Case enumTableType.DatabaseFile, enumTableType.Folder
                ' File tables display as their full path, for example "C:\data\obs.csv".
                Return Path.Combine(DataSource, TableFile)
            Case enumTableType.Calibration
                Return CALIBRATIONSTRING.Replace("...", "") & ": " & TableName
            Case enumTableType.Database, enumTableType.External
                Return String.Format("{0}: {1}", DataSource, TableName)
            Case Else
                ' Model and data-file tables display as their file path.
                Return DataSource
        End Select
    End Function

    ''' <summary>
    ''' Two tables are the same when they are of one kind and read the same source and table.
    ''' </summary>
    Public Overrides Function Equals(ByVal obj As Object) As Boolean
        If Not TypeOf obj Is clsTable Then Return False
        Dim t As clsTable = CType(obj, clsTable)
        ' Comparing the display strings makes paths equal regardless of letter case. The SQL
        ' selection must match exactly.
        Return t.TableType = TableType AndAlso String.Equals(t.ToString, ToString, StringComparison.OrdinalIgnoreCase) AndAlso t.SQLString = SQLString
    End Function

    Public Overrides Function GetHashCode() As Integer
        ' Hashes the upper-cased display string, so tables that are equal without regard to case
        ' get the same hash.
        Return ToString.ToUpper.GetHashCode
    End Function

    Public ReadOnly Property ProjectName() As String
        Get
            ' Tables without a project report their data source instead.
            If WRDBProject Is Nothing Then Return DataSource
            Return WRDBProject.Name
        End Get
    End Property

    Public Sub Dispose() Implements IDisposable.Dispose
        Try
            ' Each reader is closed and released. Exceptions from closing are caught and not
            ' reported.
            If dsBMD IsNot Nothing Then dsBMD.Close() : dsBMD = Nothing
            If dsBMD2 IsNot Nothing Then dsBMD2.Close() : dsBMD2 = Nothing
            If dsData IsNot Nothing Then dsData.Close() : dsData = Nothing
        Catch
        End Try
    End Sub

End Class
