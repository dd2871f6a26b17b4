Imports System.Globalization
Imports System.IO
Imports WRDB.IniFile
Imports WRDB.Project

''' <summary>
''' One scheduled import connection: where its data goes, when it runs and how its source series
''' map to WRDB stations and PCodes. Each connection type (file, SCADA, Aquarius, Hydrolynx) adds
''' its own settings and import; the settings are kept in the registry section or INI file section
''' named for the connection (Connection_0, Connection_1, ...).
''' </summary>
Public Class clsImport

    ''' <summary>The order is that of the type list in frmNewImport.</summary>
    Public Enum enumConnectionType
        File = 0
        SCADA
        Aquarius
        Hydrolynx
    End Enum

    ''' <summary>Import at set times of day, or every so many minutes (counted from midnight).</summary>
    Public Enum enumImportTimeOption
        Times = 0
        Interval
    End Enum

    Public Property ConnectionName As String = ""
    Public Property ConnectionType As enumConnectionType = enumConnectionType.File
    Public Property WRDBProjectName As String = ""
    Public Property WRDBTable As String = ""
    Public Property MappingFile As String = ""
    Public Property MinDays As Integer = 0
    Public Property MaxDays As Integer = 1
    Public Property Activated As Boolean = False
    Public Property OverrideDateRange As Boolean = False
    Public Property FirstDate As Date = Today
    Public Property LastDate As Date = Today
    Public Property HideProgress As Boolean = False

    ''' <summary>Times of day as "HH:mm, HH:mm"; under the Interval option they are made from ImportInterval.</summary>
    Public Property ImportTimes As String = ""
    Public Property ImportInterval As Integer = 60
    Public Property ImportTimeOption As enumImportTimeOption = enumImportTimeOption.Times

    ''' <summary>When the schedule last ran (or was last reset); the next run is the first import time after it.</summary>
    Public Property LastImportRun As Date = Now

    Public Property ErrorsOccurred As Boolean = False
    Public Property Project As clsProject = Nothing
    Public Property FirstImportDate As Date
    Public Property LastImportDate As Date
    ''' <summary>Records dated before this are purged after an import; Date.MinValue purges nothing.</summary>
    Public Property DeleteBeforeDate As Date = Date.MinValue

    Public dictMapping As New Dictionary(Of String, clsMapping)

    ''' <summary>Makes the import of the type stored in the section, or Nothing if the section holds none.</summary>
    Public Shared Function GetImport(SectionName As String, IniFile As clsIniFile) As clsImport
        Dim Name As String = GetKey(SectionName, enumTaskKey.ConnectionName, "", IniFile)
        Dim TypeText As String = GetKey(SectionName, enumTaskKey.ConnectionType, "", IniFile)
        If Name = "" OrElse Not IsNumeric(TypeText) Then Return Nothing
        Select Case CType(CInt(TypeText), enumConnectionType)
            Case enumConnectionType.File : Return New clsImportFile(Name)
            Case enumConnectionType.SCADA : Return New clsImportSCADA(Name)
            Case enumConnectionType.Aquarius : Return New clsImportAquarius(Name)
            Case enumConnectionType.Hydrolynx : Return New clsImportHydrolynx(Name)
            Case Else : Return Nothing
        End Select
    End Function

    Public Overridable Sub Load(SectionName As String, Optional IniFile As clsIniFile = Nothing)
        ConnectionName = GetKey(SectionName, enumTaskKey.ConnectionName, ConnectionName, IniFile)
        ConnectionType = CInt(GetKey(SectionName, enumTaskKey.ConnectionType, CInt(ConnectionType), IniFile))
        WRDBProjectName = GetKey(SectionName, enumTaskKey.WRDBProjectName, "", IniFile)
        WRDBTable = GetKey(SectionName, enumTaskKey.WRDBTable, "", IniFile)
        MappingFile = GetKey(SectionName, enumTaskKey.MappingFile, "", IniFile)
        MinDays = Val(GetKey(SectionName, enumTaskKey.MinDays, MinDays, IniFile))
        MaxDays = Val(GetKey(SectionName, enumTaskKey.MaxDays, MaxDays, IniFile))
        Activated = CBool(GetKey(SectionName, enumTaskKey.Activated, False, IniFile))
        OverrideDateRange = CBool(GetKey(SectionName, enumTaskKey.OverrideDateRange, False, IniFile))
        FirstDate = ReadDate(GetKey(SectionName, enumTaskKey.FirstDate, "", IniFile), Today)
        LastDate = ReadDate(GetKey(SectionName, enumTaskKey.LastDate, "", IniFile), Today)
        HideProgress = CBool(GetKey(SectionName, enumTaskKey.HideProgress, False, IniFile))
        ImportTimes = GetKey(SectionName, enumTaskKey.ImportTimes, "", IniFile)
        ImportTimeOption = CInt(GetKey(SectionName, enumTaskKey.ImportTimeOption, 0, IniFile))
        ImportInterval = Val(GetKey(SectionName, enumTaskKey.ImportInterval, ImportInterval, IniFile))
        LastImportRun = ReadDate(GetKey(SectionName, enumTaskKey.LastImportDates, "", IniFile), Now)
    End Sub

    Public Overridable Sub Save(SectionName As String, Optional IniFile As clsIniFile = Nothing)
        SetKey(SectionName, enumTaskKey.ConnectionName, ConnectionName, IniFile)
        SetKey(SectionName, enumTaskKey.ConnectionType, CInt(ConnectionType), IniFile)
        SetKey(SectionName, enumTaskKey.WRDBProjectName, WRDBProjectName, IniFile)
        SetKey(SectionName, enumTaskKey.WRDBTable, WRDBTable, IniFile)
        SetKey(SectionName, enumTaskKey.MappingFile, MappingFile, IniFile)
        SetKey(SectionName, enumTaskKey.MinDays, MinDays, IniFile)
        SetKey(SectionName, enumTaskKey.MaxDays, MaxDays, IniFile)
        SetKey(SectionName, enumTaskKey.Activated, Activated, IniFile)
        SetKey(SectionName, enumTaskKey.OverrideDateRange, OverrideDateRange, IniFile)
        SetKey(SectionName, enumTaskKey.FirstDate, FirstDate.ToString("s"), IniFile)
        SetKey(SectionName, enumTaskKey.LastDate, LastDate.ToString("s"), IniFile)
        SetKey(SectionName, enumTaskKey.HideProgress, HideProgress, IniFile)
        SetKey(SectionName, enumTaskKey.ImportTimes, ImportTimes, IniFile)
        SetKey(SectionName, enumTaskKey.ImportTimeOption, CInt(ImportTimeOption), IniFile)
        SetKey(SectionName, enumTaskKey.ImportInterval, ImportInterval, IniFile)
        SetKey(SectionName, enumTaskKey.LastImportDates, LastImportRun.ToString("s"), IniFile)
    End Sub

    Private Shared Function ReadDate(Text As String, DefaultDate As Date) As Date
        Dim d As Date
        Return If(Date.TryParse(Text, CultureInfo.InvariantCulture, DateTimeStyles.None, d), d, DefaultDate)
    End Function

    ''' <summary>
    ''' Names the mapping file if the connection has none yet (MyDataPath\connection name.txt); the
    ''' connection types that map series show frmBuildMapping after this.
    ''' </summary>
    Public Overridable Sub BuildMapping(MappingFile As String)
        If String.IsNullOrEmpty(Me.MappingFile) Then Me.MappingFile = Path.Combine(MyDataPath(), ConnectionName & ".txt")
    End Sub

    ''' <summary>
    ''' Opens the destination project and sets the date range to import: the fixed range, or from
    ''' MaxDays before now to MinDays before now.
    ''' </summary>
    Public Overridable Sub Import()
        ErrorsOccurred = False
        Project = New clsProject(WRDBProjectName, False)
        AddHandler Project.Progress, AddressOf Progress
        If OverrideDateRange Then
            FirstImportDate = FirstDate.Date
            LastImportDate = LastDate.Date.AddDays(1).AddSeconds(-1)
        Else
            FirstImportDate = Now.AddDays(-MaxDays)
            LastImportDate = Now.AddDays(-MinDays)
        End If
    End Sub

#Region "Mapping"

    ''' <summary>
    ''' Reads the mapping file (tab-delimited: source series, Station_ID, PCode, Depth_M, LCode,
    ''' CCode, QCode, after a heading line) into dictMapping. A file not made yet gives an empty
    ''' mapping; a file that can't be read is logged and gives False.
    ''' </summary>
    Public Function LoadMapping() As Boolean
        dictMapping = New Dictionary(Of String, clsMapping)
        If MappingFile = "" OrElse Not File.Exists(MappingFile) Then Return True
        Try
            Dim Lines() As String = File.ReadAllLines(MappingFile)
            For i As Integer = 1 To Lines.Length - 1
                If Lines(i).Trim = "" Then Continue For
                Dim f() As String = (Lines(i) & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab).Split(vbTab)
                dictMapping(f(0)) = New clsMapping With {.StationID = f(1), .PCode = f(2),
                    .Depth = If(f(3) = "", Double.NaN, Double.Parse(f(3), CultureInfo.InvariantCulture)),
                    .LCode = f(4), .CCode = f(5), .QCode = f(6)}
            Next
            Return True
        Catch ex As Exception
            AppendError("Unable to read mapping file {0}: {1}", MappingFile, ex.Message)
            Return False
        End Try
    End Function

    ''' <summary>Writes dictMapping to the mapping file, in the form LoadMapping reads.</summary>
    Public Sub SaveMapping()
        Using sw As New StreamWriter(MappingFile, False)
            sw.WriteLine(String.Join(vbTab, {"Source", "Station_ID", "PCode", "Depth_M", "LCode", "CCode", "QCode"}))
            For Each kvp In dictMapping
                With kvp.Value
                    sw.WriteLine(String.Join(vbTab, {kvp.Key, .StationID, .PCode,
                        If(Double.IsNaN(.Depth), "", .Depth.ToString(CultureInfo.InvariantCulture)), .LCode, .CCode, .QCode}))
                End With
            Next
        End Using
    End Sub

#End Region

#Region "Schedule"

    ''' <summary>
    ''' Starts the schedule afresh from now: takes new import times if given (under the Times
    ''' option), or makes them from the interval (under the Interval option).
    ''' </summary>
    Public Sub ResetLastImportDates(Optional Times As String = Nothing)
        If ImportTimeOption = enumImportTimeOption.Times Then
            If Times IsNot Nothing Then ImportTimes = Times
        ElseIf ImportInterval > 0 Then
            Dim lst As New List(Of String)
            For m As Integer = 0 To 24 * 60 - 1 Step ImportInterval
                lst.Add(Date.MinValue.AddMinutes(m).ToString("HH:mm"))
            Next
            ImportTimes = String.Join(", ", lst)
        End If
        LastImportRun = Now
    End Sub

    ''' <summary>The time the import is next due: the first import time after its last run.</summary>
    Public Function NextImportTime() As Date
        Return NextRunTime(LastImportRun, ImportTimes)
    End Function

    ''' <summary>
    ''' The first of the times of day (listed as "HH:mm, HH:mm" or split by spaces or semicolons)
    ''' that falls after LastRun; Date.MaxValue if none is listed.
    ''' </summary>
    Public Shared Function NextRunTime(LastRun As Date, Times As String) As Date
        Dim NextRun As Date = Date.MaxValue
        For Each s As String In Times.Split({" "c, ","c, ";"c}, StringSplitOptions.RemoveEmptyEntries)
            If Not IsDate(s) Then Continue For
            Dim t As Date = LastRun.Date.Add(CDate(s).TimeOfDay)
            If t <= LastRun Then t = t.AddDays(1)
            If t < NextRun Then NextRun = t
        Next
        Return NextRun
    End Function

#End Region

End Class
