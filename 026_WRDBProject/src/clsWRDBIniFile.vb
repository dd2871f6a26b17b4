' Maps typed section and key identifiers to the text names used in an INI settings file, and reads
' and writes values through a clsIniFile that is created on first use. SectionName and KeyName
' turn enum values into the strings stored in the file. Every getter, setter and management call
' first builds the clsIniFile from the path the constructor fixed, if none is held yet. The
' ExternalConnections section holds two kinds of keys: plain connection names, whose value is a
' tab-separated connection record, and "connection:table" keys, whose value is a colon-separated
' table mapping. SetProjectName must be called before the Project section is used, because that
' section is named after the current project, and SetKey never saves while both property setters
' save immediately.
Imports System.IO
Imports WRDB.IniFile
Imports WRDB.DBProviders

Public Class clsWRDBIniFile
    ''' <summary>
    ''' Section name returned for enumSection.Project; it stays Nothing until SetProjectName assigns
    ''' it.
    ''' </summary>
    Private _ProjectName As String
    ''' <summary>
    ''' Full path of the settings file, set only by the constructors; FileName exposes it and every
    ''' clsIniFile instance is built from it.
    ''' </summary>
    Private _IniFileName As String
    ''' <summary>
    ''' Built on first use by whichever member needs it; Create replaces it, and Reopen clears it so
    ''' that the next access constructs a new instance.
    ''' </summary>
    Private _IniFile As clsIniFile

    Public ReadOnly Property FileName() As String
        Get
            Return _IniFileName
        End Get
    End Property

    ''' <summary>
    ''' Application and Settings both resolve to the same "Settings" section, Project resolves to
    ''' the current project name, and GIS and the two gis_ values use their identifier text.
    ''' </summary>
    Public Enum enumSection
        Application
        Project
        ExternalConnection
        GIS
        Settings
        gis_Animation
        gis_Mapping
    End Enum

    ''' <summary>
    ''' Members declared before Aggregate need their own case in KeyName to get a stored name.
    ''' Aggregate and every member after it are stored under their identifier text, so the position
    ''' of a new key decides how it is named in the file.
    ''' </summary>
    Public Enum enumKey
        AppLastProjectName   'LastProject
        AppLastQueryProject  'Query Project
        AppLastQueryTable    'Query Table
        AppLastQueryTime     'Query Time
        AppLastQuerySQL      'Query SQL
        AppLastQueryRecords  'Query Records
        AppLastEditTime      'Last Edit Time
        AppExpertMode        'Expert
        AppShowStartup       'Show Startup
        AppShowNewProject    'Show New Project
        AppShowGettingStarted 'Show Getting Started
        AppCheckUpdates      'Check Updates
        AppUpdateLocation    'Update Location
        AppProxyAddress      'Proxy Address
        AppProxyUsername     'Proxy UserName
        AppProxyPassword     'Proxy Password
        AppRptHeading1       'Report Heading 1
        AppRptHeading2       'Report Heading 2
        AppRptScaling        'Report Scaling
        AppRptLanguage       'Report Language
        AppPromptImport      'Prompt Import
        AppUserName          'User Name
        AppPrintMarginsLeft
        AppPrintMarginsRight
        AppPrintMarginsTop
        AppPrintMarginsBottom
        AppGridFontName      'Grid Font Name
        AppGridFontSize      'Grid Font Size
        AppSQLServerURL
        AppSQLUserName
        AppSQLPassword
        AppSQLReportPath
        AppSQLTimeout        'SQL Timeout
        AppSQLReports        'SQL Reports
        Description           'ProjectDesc
        Password
        TitleBarText
        DesktopGraphic
        DesktopColorTheme
        MasterTable         'MasterDB
        Path_Master         'MasterPath
        Path_Support        'SupportPath
        Path_SupportProj    'ProjectSupportPath
        Path_Working        'TempPath
        Path_Archive        'SupportArchivePath
        Path_BulkInsert     'BulkInsertDir
        Path_SQL            'SQLDir
        DatabaseType
        DataSource
        DatabaseName
        DbUserName
        DbPassword
        ExportPath
        ExportFormat
        Rpt_OutputTo
        Rpt_Comments
        Rpt_DateTimeRCode  'RptDateTimeRCode
        Rpt_DateTimeDate   'RptDateTimeDate
        ShowTablesOnly
        Timeout
        DisplayRecordCount
        QueryOption
        AdvancedMenus
        IsReadOnly
        WQXVisible
        GisQuickList
        GisQuickTable
        GisDirectory
        GisBasemapStations
        GisBasemapOutput

        ' other stuff
        NumGIS
        GIS_XMin
        GIS_XMax
        GIS_YMin
        GIS_YMax
        GIS_Display
        GIS_PCode
        GIS_Aggregate
        GIS_DateTime
        GIS_AnimSpeed
        GIS_DataFile
        GIS_DataFileRelative
        GIS_DataLayer
        GIS_DataField
        GIS_DataColor0
        GIS_DataColor1
        GIS_DataColor2
        GIS_DataColor3
        GIS_DataColor4
        GIS_DataInvert
        GIS_DataThresholdType
        GIS_DataThresholdValue
        GISName
        GISShapeFile
        GISShapeFileRelative
        GISLineColor
        GISLineWidth
        GISLineStipple
        GISFilled
        GISFillColor
        GISFillStipple
        GISFillTransparency
        GISVisible
        GISPointColor
        GISOutlineColor
        GISPointSize
        GISPointAngle
        GISPointType

        ' GIS map settings files: each key below is stored under its own name
        Aggregate
        AnimateColor1
        AnimateColor2
        AnimateColor3
        AnimateColor4
        AnimateDataField
        AnimateDataLayer
        AnimateInvert
        AnimateSpeed
        AnimateThreshColor
        AnimateThresholdType
        AnimateThresholdValue
        DisplayType
        ExtentsXMax
        ExtentsXMin
        ExtentsYMax
        ExtentsYMin
        GraphLayerName
        GraphLayerVisible
        GraphLineColor
        GraphLineSize
        GraphLineStipple
        GraphPointColor
        GraphPointSize
        GraphPointType
        GraphPolygonFillColor
        GraphPolygonFillStipple
        GraphPolygonFilled
        GraphPolygonTransparent
        GraphShapeFilePath
        GraphShapeFileRelativePath
        JAggregate
        JColor1
        JColor2
        JColor3
        JColor4
        JColor5
        JDSField
        JDSLayer
        JDataFile
        JDataRelative
        JDate
        JDisplay
        JInvertColor
        JMaxX
        JMaxY
        JMinX
        JMinY
        JNumLayers
        JPcode
        JSpeed
        JThresholdType
        JThresholdValue
        Layer_FileName
        Layer_FilePath
        Layer_LineColor
        Layer_LinePattern
        Layer_LineSize
        Layer_Name
        Layer_OBFillColor
        Layer_OBFillFlag
        Layer_OBFillOpacity
        Layer_Point_FillColor
        Layer_Point_PointAngle
        Layer_Point_PointOutline
        Layer_Point_PointShape
        Layer_Point_PointSize
        Layer_Visible
        Layers
        PCode
        StormData
        StormRelPath
        ThisDate
        gis_Animation_HighestColor
        gis_Animation_InvertColor
        gis_Animation_LowestColor
        gis_Animation_MidColor
        gis_Animation_NoDataColor
        gis_Animation_OverageColor
        gis_Animation_Speed
        gis_Animation_ThisDate
        gis_Animation_ThresholdType
        gis_Animation_ThresholdValue
        gis_Extent_XMAX
        gis_Extent_XMIN
        gis_Extent_YMAX
        gis_Extent_YMIN
        gis_Layer_AttachedTable
        gis_Layer_JoinKey
        gis_Layer_Name
        gis_Layer_Path
        gis_Layer_PointColor
        gis_Layer_PointType
        gis_NumberLayers
        gis_Output_Aggregate
        gis_Output_DisplayType
        gis_Output_PCode
        gis_Table_Path
        gis_Table_Shape
    End Enum

    ''' <summary>
    ''' Example: after SetProjectName("River"), Project yields "River" and gis_Mapping yields
    ''' "gis_Mapping". Only an integer cast to enumSection outside its seven members reaches the
    ''' Else branch.
    ''' </summary>
    Private Function SectionName(ByVal SectionType As enumSection) As String
        Select Case SectionType
            Case enumSection.Application : Return "Settings"
            Case enumSection.Project : Return _ProjectName
            Case enumSection.ExternalConnection : Return "ExternalConnections"
            Case enumSection.GIS, enumSection.Settings, enumSection.gis_Animation, enumSection.gis_Mapping : Return SectionType.ToString
            Case Else
                Debug.Assert(False, "Invalid section passed to SectionName")
                Return "Unknown"
        End Select
    End Function

    ''' <summary>
    ''' Many stored names differ from the identifiers: GISShapeFile is written as "ShapeFile",
    ''' Rpt_OutputTo as "OutputTo" and MasterTable as "MasterDB", so the enum name alone does not
    ''' show what appears in the file.
    ''' </summary>
    Private Function KeyName(ByVal KeyType As enumKey) As String
        Select Case KeyType
            Case enumKey.AppLastProjectName : Return "LastProject"
            Case enumKey.AppLastQueryProject : Return "Query Project"
            Case enumKey.AppLastQueryTable : Return "Query Table"
            Case enumKey.AppLastQueryTime : Return "Query Time"
            Case enumKey.AppLastQuerySQL : Return "Query SQL"
            Case enumKey.AppLastQueryRecords : Return "Query Records"
            Case enumKey.AppExpertMode : Return "Expert"
            Case enumKey.AppPromptImport : Return "Prompt Import"
            Case enumKey.AppRptHeading1 : Return "Report Heading 1"
            Case enumKey.AppRptHeading2 : Return "Report Heading 2"
            Case enumKey.AppRptScaling : Return "Report Scaling"
            Case enumKey.AppRptLanguage : Return "Report Language"
            Case enumKey.AppShowStartup : Return "Show Startup"
            Case enumKey.AppShowNewProject : Return "Show New Project"
            Case enumKey.AppShowGettingStarted : Return "Show Getting Started"
            Case enumKey.AppCheckUpdates : Return "Check Updates"
            Case enumKey.AppUpdateLocation : Return "Update Location"
            Case enumKey.AppProxyAddress : Return "Proxy Address"
            Case enumKey.AppProxyUsername : Return "Proxy UserName"
            Case enumKey.AppProxyPassword : Return "Proxy Password"
            Case enumKey.AppUserName : Return "User Name"
            Case enumKey.AppLastEditTime : Return "Last Edit Time"
            Case enumKey.AppPrintMarginsLeft : Return "Print Margins Left"
            Case enumKey.AppPrintMarginsRight : Return "Print Margins Right"
            Case enumKey.AppPrintMarginsTop : Return "Print Margins Top"
            Case enumKey.AppPrintMarginsBottom : Return "Print Margins Bottom"
            Case enumKey.AppGridFontName : Return "Grid Font Name"
            Case enumKey.AppGridFontSize : Return "Grid Font Size"
            Case enumKey.AppSQLServerURL : Return "SQL Server URL"
            Case enumKey.AppSQLUserName : Return "SQL User Name"
            Case enumKey.AppSQLPassword : Return "SQL Password"
            Case enumKey.AppSQLReportPath : Return "SQL Report Path"
            Case enumKey.AppSQLTimeout : Return "SQL Timeout"
            Case enumKey.AppSQLReports : Return "SQL Reports"
            Case enumKey.Description : Return "ProjectDesc"
            Case enumKey.Password : Return "Password"
            Case enumKey.TitleBarText : Return "TitleBarText"
            Case enumKey.DesktopGraphic : Return "DesktopGraphic"
            Case enumKey.DesktopColorTheme : Return "DesktopColorTheme"

            Case enumKey.MasterTable : Return "MasterDB"
            Case enumKey.Path_Master : Return "MasterPath"
            Case enumKey.Path_Support : Return "SupportPath"
            Case enumKey.Path_SupportProj : Return "ProjectSupportPath"
            Case enumKey.Path_Working : Return "TempPath"
            Case enumKey.Path_Archive : Return "SupportArchivePath"
            Case enumKey.Path_BulkInsert : Return "BulkInsertDir"
            Case enumKey.Path_SQL : Return "SQLDir"
            Case enumKey.DatabaseType : Return "DatabaseType"
            Case enumKey.DataSource : Return "DataSource"
            Case enumKey.DatabaseName : Return "DatabaseName"
            Case enumKey.DbUserName : Return "DbUserName"
            Case enumKey.DbPassword : Return "DbPassword"
            Case enumKey.Timeout : Return "Timeout"
            Case enumKey.DisplayRecordCount : Return "DisplayRecordCount"
            Case enumKey.QueryOption : Return "QueryOption"
            Case enumKey.AdvancedMenus : Return "AdvancedMenus"
            Case enumKey.IsReadOnly : Return "IsReadOnly"
            Case enumKey.WQXVisible : Return "WQXVisible"
            Case enumKey.ExportPath : Return "ExportPath"
            Case enumKey.ExportFormat : Return "ExportFormat"
            Case enumKey.Rpt_OutputTo : Return "OutputTo"
            Case enumKey.Rpt_Comments : Return "RptComments"
            Case enumKey.ShowTablesOnly : Return "ShowTablesOnly"

            Case enumKey.NumGIS : Return "NumGIS"
            Case enumKey.GIS_XMin : Return "GIS_XMin"
            Case enumKey.GIS_XMax : Return "GIS_XMax"
            Case enumKey.GIS_YMin : Return "GIS_YMin"
            Case enumKey.GIS_YMax : Return "GIS_YMax"
            Case enumKey.GIS_Aggregate : Return "GIS_Aggregate"
            Case enumKey.GIS_AnimSpeed : Return "GIS_AnimSpeed"
            Case enumKey.GIS_DateTime : Return "GIS_DateTime"
            Case enumKey.GIS_Display : Return "GIS_Display"
            Case enumKey.GIS_PCode : Return "GIS_PCode"
            Case enumKey.GIS_DataFile : Return "GIS_DataFile"
            Case enumKey.GIS_DataFileRelative : Return "GIS_DataFileRelative"
            Case enumKey.GIS_DataLayer : Return "GIS_DataLayer"
            Case enumKey.GIS_DataField : Return "GIS_DataField"
            Case enumKey.GIS_DataColor0 : Return "GIS_DataColor0"
            Case enumKey.GIS_DataColor1 : Return "GIS_DataColor1"
            Case enumKey.GIS_DataColor2 : Return "GIS_DataColor2"
            Case enumKey.GIS_DataColor3 : Return "GIS_DataColor3"
            Case enumKey.GIS_DataColor4 : Return "GIS_DataColor4"
            Case enumKey.GIS_DataInvert : Return "GIS_DataInvert"
            Case enumKey.GIS_DataThresholdType : Return "GIS_DataThresholdType"
            Case enumKey.GIS_DataThresholdValue : Return "GIS_DataThresholdValue"
            Case enumKey.GISName : Return "GISName"
            Case enumKey.GISShapeFile : Return "ShapeFile"
            Case enumKey.GISShapeFileRelative : Return "ShapeFileRelative"
            Case enumKey.GISLineColor : Return "LineColor"
            Case enumKey.GISLineWidth : Return "LineWidth"
            Case enumKey.GISLineStipple : Return "LineStipple"
            Case enumKey.GISFilled : Return "Filled"
            Case enumKey.GISFillColor : Return "FillColor"
            Case enumKey.GISFillStipple : Return "Stipple"
            Case enumKey.GISFillTransparency : Return "FillTransparency"
            Case enumKey.GISVisible : Return "Visible"
            Case enumKey.GISPointColor : Return "PointColor"
            Case enumKey.GISOutlineColor : Return "PointOutline"
            Case enumKey.GISPointSize : Return "PointSize"
            Case enumKey.GISPointAngle : Return "PointAngle"
            Case enumKey.GISPointType : Return "PointType"
            Case enumKey.Rpt_DateTimeRCode : Return "RptDateTimeRCode"
            Case enumKey.Rpt_DateTimeDate : Return "RptDateTimeDate"
            Case enumKey.GisQuickList : Return "GisQuickList"
            Case enumKey.GisQuickTable : Return "GisQuickTable"
            Case enumKey.GisDirectory : Return "GisDirectory"
            Case enumKey.GisBasemapStations : Return "GisBasemapStations"
            Case enumKey.GisBasemapOutput : Return "GisBasemapOutput"
            ' Relies on declaration order: Aggregate and every later member compare greater or
            ' equal, so gis_Layer_Name is returned as "gis_Layer_Name". Every member before
            ' Aggregate has its own case above, so only a negative value cast to enumKey falls
            ' through to Else.
            Case Is >= enumKey.Aggregate : Return KeyType.ToString
            Case Else
                Debug.Assert(False, "Invalid key passed to SetKey")
                Return "Unknown"
        End Select
    End Function

#Region "Key Setting Methods"
    ''' <summary>
    ''' The three overloads let either the section or the key be given as raw text instead of an
    ''' enum. The value is only handed to clsIniFile with a fixed fourth argument, and keeping it in
    ''' the file needs a later Save.
    ''' </summary>
    Public Sub SetKey(ByVal SectionType As enumSection, ByVal KeyType As enumKey, ByVal KeyText As String)
        If _IniFile Is Nothing Then _IniFile = New clsIniFile(_IniFileName, False)
        _IniFile.SetKeyText(SectionName(SectionType), KeyName(KeyType), KeyText, "qwerty")
    End Sub
    ''' <summary>
    ''' Uses the caller's section text unchanged, so another project's section can be written
    ''' without changing _ProjectName.
    ''' </summary>
    Public Sub SetKey(ByVal SectionName As String, ByVal KeyType As enumKey, ByVal KeyText As String)
        If _IniFile Is Nothing Then
            _IniFile = New clsIniFile(_IniFileName, False)
        End If
        _IniFile.SetKeyText(SectionName, KeyName(KeyType), KeyText, "qwerty")
    End Sub
    ''' <summary>
    ''' KeyName here is the parameter, which hides the KeyName function, so the text is used as the
    ''' key exactly as given.
    ''' </summary>
    Public Sub SetKey(ByVal SectionType As enumSection, ByVal KeyName As String, ByVal KeyText As String)
        If _IniFile Is Nothing Then _IniFile = New clsIniFile(_IniFileName, False)
        _IniFile.SetKeyText(SectionName(SectionType), KeyName, KeyText, "qwerty")
    End Sub
#End Region

#Region "Key Getting Methods"
    ''' <summary>
    ''' Any value that reads back empty is replaced by DefaultKeyText, so an entry deliberately
    ''' stored as "" looks the same as a missing one.
    ''' </summary>
    Public Function GetKey(ByVal SectionType As enumSection, ByVal KeyType As enumKey, Optional ByVal DefaultKeyText As String = "") As String
        Dim kt As String
        If _IniFile Is Nothing Then _IniFile = New clsIniFile(_IniFileName, False)
        kt = _IniFile.GetKeyText(SectionName(SectionType), KeyName(KeyType))
        ' VB string comparison treats Nothing as equal to "", so a Nothing result from GetKeyText
        ' also falls back to the default.
        If kt = "" Then
            kt = DefaultKeyText
        End If
        Return kt

    End Function
    ''' <summary>
    ''' Same default fallback as the enum overload, but reads from a section named by the caller,
    ''' for example a project other than the current one.
    ''' </summary>
    Public Function GetKey(ByVal SectionName As String, ByVal KeyType As enumKey, Optional ByVal DefaultKeyText As String = "") As String
        Dim kt As String
        If _IniFile Is Nothing Then _IniFile = New clsIniFile(_IniFileName, False)
        kt = _IniFile.GetKeyText(SectionName, KeyName(KeyType))
        If kt = "" Then
            kt = DefaultKeyText
        End If
        Return kt
    End Function
    ''' <summary>
    ''' KeyName is the parameter here, so the key text is looked up as given, with no mapping.
    ''' </summary>
    Public Function GetKey(ByVal SectionType As enumSection, ByVal KeyName As String, Optional ByVal DefaultKeyText As String = "") As String
        Dim kt As String
        If _IniFile Is Nothing Then _IniFile = New clsIniFile(_IniFileName, False)
        kt = _IniFile.GetKeyText(SectionName(SectionType), KeyName)
        If kt = "" Then kt = DefaultKeyText
        Return kt
    End Function
#End Region

#Region "Management Functions"
    ''' <summary>
    ''' Removes the whole section whose name is ProjectName and returns what
    ''' clsIniFile.DeleteSection reports; nothing is saved here.
    ''' </summary>
    Public Function DeleteProject(ByVal ProjectName As String) As Boolean
        If _IniFile Is Nothing Then _IniFile = New clsIniFile(_IniFileName, False)
        Return _IniFile.DeleteSection(ProjectName)
    End Function

    ''' <summary>
    ''' Only the section is renamed. _ProjectName is not updated, so after renaming the current
    ''' project, SetProjectName must be called with NewName for Project-section access to follow it.
    ''' </summary>
    Public Function RenameProject(ByVal OldName As String, ByVal NewName As String) As Boolean
        If _IniFile Is Nothing Then _IniFile = New clsIniFile(_IniFileName, False)
        Return _IniFile.RenameSection(OldName, NewName)
    End Function

    ''' <summary>
    ''' Passes the key name before the section name to clsIniFile.DeleteKey, the reverse of the
    ''' section-then-key order used by the get and set calls.
    ''' </summary>
    Public Function DeleteKey(ByVal SectionType As enumSection, ByVal KeyName As String) As Boolean
        If _IniFile Is Nothing Then _IniFile = New clsIniFile(_IniFileName, False)
        Return _IniFile.DeleteKey(KeyName, SectionName(SectionType))
    End Function

    ''' <summary>
    ''' Every section not removed below is reported as a project. Example: sections Settings,
    ''' ExternalConnections, River and Lake give River and Lake.
    ''' </summary>
    Public Function GetProjectNames() As ArrayList
        If _IniFile Is Nothing Then _IniFile = New clsIniFile(_IniFileName, False)
        Dim al As ArrayList = _IniFile.GetSectionNames()
        al.Remove(SectionName(enumSection.Application))
        al.Remove(SectionName(enumSection.ExternalConnection))
        ' ArrayList.Remove drops only the first match, so this second check removes another
        ' ExternalConnections entry if the list held two.
        If al.Contains(SectionName(enumSection.ExternalConnection)) Then
            al.Remove(SectionName(enumSection.ExternalConnection))
        End If
        ' Blank and single-space section names are dropped so they never show up as projects; each
        ' is removed once at most.
        If al.Contains("") Then al.Remove("")
        If al.Contains(" ") Then al.Remove(" ")
        Return al
    End Function

    ''' <summary>
    ''' Only stores the name; it does not check that a section with that name exists.
    ''' </summary>
    Public Sub SetProjectName(ByVal ProjectName As String)
        _ProjectName = ProjectName
    End Sub

    ''' <summary>
    ''' VB string literals have no escape sequences, so the "\n" markers are swapped for vbCr before
    ''' String.Format inserts the file path and the exception message.
    ''' </summary>
    Public Function ErrorText(ByVal ex As Exception) As String
        Dim strError As String = "A file error occurred while trying to update the WRDB settings file: \n\n{0}\n\nThe detailed error message was:\n\n{1}"
        Return String.Format(strError.Replace("\n", vbCr), FileName, ex.Message)
    End Function

#End Region

#Region "External Connection Functions"
    ''' <summary>
    ''' Connection names are the keys with no colon, while "connection:table" keys belong to
    ''' GetMappingTables. Example: keys Lab and Lab:Results return only Lab.
    ''' </summary>
    Public Function GetConnectionNames() As ArrayList
        If _IniFile Is Nothing Then _IniFile = New clsIniFile(_IniFileName, False)
        Dim alResults As New ArrayList
        Dim str As String
        For Each key As String In _IniFile.GetKeyNames(SectionName(enumSection.ExternalConnection))
            str = CStr(key)
            If Not str.Contains(":") Then alResults.Add(str)
        Next
        Return alResults
    End Function

    ''' <summary>
    ''' Stored value is tab-separated: DatabaseType enum name, server, database, user and the
    ''' password passed through EncryptText. Parts absent from the stored text leave the
    ''' clsExternalConnection defaults unchanged.
    ''' </summary>
    Default Public Property ConnectionInfo(ByVal ConnectionName As String) As clsExternalConnection
        Get
            If _IniFile Is Nothing Then _IniFile = New clsIniFile(_IniFileName, False)
            Dim str As String = _IniFile.GetKeyText(SectionName(enumSection.ExternalConnection), ConnectionName)
            ' Example: text with only three tab-separated parts sets the type, server and
            ' database, and leaves the user name and password at the clsExternalConnection
            ' defaults.
            Dim cons() As String = str.Split(vbTab)
            Dim con As New clsExternalConnection(ConnectionName)
            With con
                ' Parts are assigned by position, and any part beyond the fifth is ignored.
                For i As Integer = 0 To cons.Length - 1
                    Select Case i
                        Case 0
                            ' Enum.Parse needs the first part to be a member name of
                            ' clsDB.enumDBType, as the setter writes it. Empty text splits into
                            ' one empty part, and Parse then throws ArgumentException. The parsed
                            ' member is stored as its integer value.
                            .DatabaseType = CInt([Enum].Parse(GetType(clsDB.enumDBType), cons(i)))
                        Case 1
                            .ServerAddress = cons(i)
                        Case 2
                            .DatabaseName = cons(i)
                        Case 3
                            .UserName = cons(i)
                        Case 4
                            .Password = DecryptText(cons(i))
                    End Select
                Next
            End With
            Return con
        End Get
        Set(ByVal value As clsExternalConnection)
            If _IniFile Is Nothing Then _IniFile = New clsIniFile(_IniFileName, False)
            With value
                ' Placeholders are joined by "\t" markers that Replace turns into real tabs after
                ' formatting. The type is written as its enum member name so that the getter's
                ' Enum.Parse can read it back.
                Dim Str As String = String.Format("{0}\t{1}\t{2}\t{3}\t{4}", CType(.DatabaseType, clsDB.enumDBType).ToString, .ServerAddress, .DatabaseName, .UserName, EncryptText(.Password)).Replace("\t", vbTab)
                ' Stored under the plain connection name; both property setters pass the same
                ' fixed fourth argument, which differs from the one SetKey uses.
                _IniFile.SetKeyText(SectionName(enumSection.ExternalConnection), ConnectionName, Str, "alwayscreate")
                ' Saves straight away, without the Sort that Save() performs first.
                _IniFile.Save("")
            End With

        End Set
    End Property
#End Region

#Region "Table Mapping Management"
    ''' <summary>
    ''' Example: keys Lab, Lab:Results, Lab:Sites and Field:Results with ConnectionName "Lab" return
    ''' Results and Sites. Only the text between the first and second colon is added.
    ''' </summary>
    Public Function GetMappingTables(ByVal ConnectionName As String) As ArrayList
        If _IniFile Is Nothing Then _IniFile = New clsIniFile(_IniFileName, False)
        Dim alResults As New ArrayList
        Dim str As String
        Dim TableName As Boolean
        For Each key As String In _IniFile.GetKeyNames(SectionName(enumSection.ExternalConnection))
            str = CStr(key)
            If str.Contains(":") Then
                If str.Split(":")(0) = ConnectionName Then
                    TableName = True
                Else
                    TableName = False
                End If
            Else
                TableName = False
            End If
            If TableName Then
                alResults.Add(str.Split(":")(1))
            End If
        Next
        Return alResults

    End Function

    ''' <summary>
    ''' Stored text holds, separated by colons, the table name, field names, available stations,
    ''' selected stations, available parameters, selected parameters, minimum date, maximum date and
    ''' bypass flag, with each list joined by tabs. A colon inside any part shifts every later
    ''' position.
    ''' </summary>
    Public Property TableMappingInfo(ByVal ConnectionName As String, ByVal TableConnectionName As String) As clsTableMapping
        Get
            If _IniFile Is Nothing Then _IniFile = New clsIniFile(_IniFileName, False)
            ' If the stored text is empty, the split gives a single empty part: TableName becomes
            ' "", every list stays empty, the dates fall back to Date.MinValue and Date.MaxValue,
            ' and BypassMapping is False.
            Dim str As String = _IniFile.GetKeyText(SectionName(enumSection.ExternalConnection), ConnectionName & ":" & TableConnectionName)
            Dim tms() As String = str.Split(":")
            Dim tm As New clsTableMapping(TableConnectionName)
            With tm
                .TableName = tms(0)
                If tms.Length >= 2 AndAlso tms(1) <> "" Then
                    ' Each list part is split on tabs, the separator the setter uses when joining.
                    .alFieldNames.AddRange(tms(1).Split(vbTab))
                End If
                If tms.Length >= 3 AndAlso tms(2) <> "" Then
                    .alAvailStations.AddRange(tms(2).Split(vbTab))
                End If
                If tms.Length >= 4 AndAlso tms(3) <> "" Then
                    .alSelectedStations.AddRange(tms(3).Split(vbTab))
                End If
                If tms.Length >= 5 AndAlso tms(4) <> "" Then
                    .alAvailParameters.AddRange(tms(4).Split(vbTab))
                End If
                If tms.Length >= 6 AndAlso tms(5) <> "" Then
                    .alSelectedParameters.AddRange(tms(5).Split(vbTab))
                End If
                Dim dt As Date
                ' Parsed with the same format and culture the setter writes. A missing or
                ' unparsable part leaves MinDate at Date.MinValue, which puts no lower bound on
                ' it.
                If tms.Length >= 7 AndAlso Date.TryParseExact(tms(6), "MM/dd/yyyy", System.Globalization.CultureInfo.CurrentCulture, System.Globalization.DateTimeStyles.None, dt) Then
                    .MinDate = dt
                Else
                    .MinDate = Date.MinValue
                End If
                ' A stored Date.MaxValue is written as its date only, so it reads back as midnight
                ' of that last day rather than as Date.MaxValue itself.
                If tms.Length >= 8 AndAlso Date.TryParseExact(tms(7), "MM/dd/yyyy", System.Globalization.CultureInfo.CurrentCulture, System.Globalization.DateTimeStyles.None, dt) Then
                    .MaxDate = dt
                Else
                    .MaxDate = Date.MaxValue
                End If
                If tms.Length >= 9 Then
                    ' CBool accepts the "True" or "False" text produced when the setter
                    ' concatenates the Boolean; any other text makes CBool throw.
                    .BypassMapping = CBool(tms(8))
                Else
                    .BypassMapping = False
                End If
            End With
            Return tm
        End Get
        Set(ByVal TableMapping As clsTableMapping)
            If _IniFile Is Nothing Then _IniFile = New clsIniFile(_IniFileName, False)
            With TableMapping
                ' Each list is joined with tabs, and IIf suppresses the leading tab. Example:
                ' fields A and B become "A", a tab, then "B".
                Dim lst As String = ""
                For Each s As String In .alFieldNames
                    lst &= IIf(lst = "", "", vbTab) & s
                Next
                Dim vstr As String = ""
                ' A list that is Nothing is written as an empty part, which the getter reads back
                ' as an empty list.
                If Not .alAvailStations Is Nothing Then
                    For Each s As String In .alAvailStations
                        vstr &= IIf(vstr = "", "", vbTab) & s
                    Next
                End If
                Dim sstr As String = ""
                If Not .alSelectedStations Is Nothing Then
                    For Each s As String In .alSelectedStations
                        sstr &= IIf(sstr = "", "", vbTab) & s
                    Next
                End If
                Dim spstr As String = ""
                If Not .alSelectedParameters Is Nothing Then
                    For Each s As String In .alSelectedParameters
                        spstr &= IIf(spstr = "", "", vbTab) & s
                    Next
                End If
                Dim vpstr As String = ""
                If Not .alAvailParameters Is Nothing Then
                    For Each s As String In .alAvailParameters
                        vpstr &= IIf(vpstr = "", "", vbTab) & s
                    Next
                End If

                ' Available parameters (vpstr) are written before selected ones (spstr), matching
                ' getter positions 4 and 5. Dates keep only the day part.
                _IniFile.SetKeyText(SectionName(enumSection.ExternalConnection), ConnectionName & ":" & TableConnectionName, .TableName & ":" & lst & ":" & vstr & ":" & sstr & ":" & vpstr & ":" & spstr & ":" & .MinDate.Date.ToString("MM/dd/yyyy") & ":" & .MaxDate.Date.ToString("MM/dd/yyyy") & ":" & .BypassMapping, "alwayscreate")
                ' Save() sorts the file's contents before writing them.
                Save()

            End With

        End Set
    End Property
#End Region

    ''' <summary>
    ''' Does nothing when no member has touched the file since construction or Reopen, because
    ''' _IniFile is still Nothing. Otherwise it sorts, then saves.
    ''' </summary>
    Public Sub Save()
        If _IniFile IsNot Nothing Then
            _IniFile.Sort()
            _IniFile.Save("")
        End If
    End Sub
    ''' <summary>
    ''' The next member that needs the file constructs a fresh clsIniFile from _IniFileName.
    ''' </summary>
    Public Sub Reopen()
        _IniFile = Nothing
    End Sub

    'Constructor with no parameters uses the default settings file location
    Public Sub New()
        ' GetSetting reads the VB program-settings registry area. If no path is stored there, it
        ' falls back to a subfolder of the user's documents folder.
        Dim AppPath As String = GetSetting("WRDB6", "General", "AppDataPath", My.Computer.FileSystem.SpecialDirectories.MyDocuments & "\WRDB")
        _IniFileName = AppPath & "\WRDB.INI"
    End Sub

    'Constructor with filename (uses the default location if blank)
    Public Sub New(ByRef FileName As String)
        ' FileName is passed ByRef, so a blank argument is replaced by the default path and that
        ' path is written back to the caller's variable.
        If FileName = "" Then
            Dim AppPath As String = GetSetting("WRDB6", "General", "AppDataPath", My.Computer.FileSystem.SpecialDirectories.MyDocuments & "\WRDB")
            FileName = AppPath & "\WRDB.INI"
            _IniFileName = FileName
        Else
            _IniFileName = FileName
        End If

    End Sub


    'This function will create the file, replacing any existing file
    Public Sub Create()
        ' Any existing file is deleted before clsIniFile is constructed with True; every other
        ' path passes False.
        If My.Computer.FileSystem.FileExists(_IniFileName) Then My.Computer.FileSystem.DeleteFile(_IniFileName)
        _IniFile = New clsIniFile(_IniFileName, True)

    End Sub
    ''' <summary>
    ''' DebuggerStepThrough makes the debugger step over this method instead of into it.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThrough()> _
    Public Function Exists() As Boolean
        Dim Reader As StreamReader
        Try
            ' Returns True only when the file exists and can be opened for reading; otherwise it
            ' falls through and the function value stays False. An IOException from opening is
            ' rethrown with its stack intact, and other exceptions propagate as well.
            If My.Computer.FileSystem.FileExists(_IniFileName) Then
                Reader = New StreamReader(FileName)
                Reader.Dispose()
                Exists = True
            End If
        Catch ex As IOException
            Throw
        End Try
    End Function
End Class
