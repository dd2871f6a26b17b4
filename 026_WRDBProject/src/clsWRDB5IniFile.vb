' Maps typed section and key enums to the string names used in an INI settings file, and reads and
' writes values through a clsIniFile object. Application-wide values live in the section
' "Settings", per-project values in a section named after the current project, and external
' connections and their table mappings in "ExternalConnections". Every member that touches the
' file first creates the clsIniFile from _IniFileName if none is held yet. Reopen drops the held
' object so the next call reloads it, and Create deletes the file and starts a new one.
' SetProjectName must be called before any Project-section call, since that section name comes
' from _ProjectName.
Option Strict Off
Option Explicit On

Imports WRDB.DBProviders
Imports WRDB.IniFile

Public Class clsWRDB5IniFile
    '======================================================================
    '==============  CONST AND ENUM SECTION
    '======================================================================

    Public Enum enumSection
        Application
        Project
        ExternalConnection
    End Enum

    ''' <summary>
    ''' Each member is turned into its stored key text by KeyName. Several stored names differ from
    ''' the member names, for example MasterTable is stored as MasterDB and Path_Working as
    ''' TempPath. Renaming a member is harmless, but changing its string in KeyName orphans values
    ''' already saved in existing files.
    ''' </summary>
    Public Enum enumKey
        AppLastProjectName
        AppLastQueryProject
        AppLastQueryTable
        AppLastQueryTime
        AppLastQuerySQL
        AppLastQueryRecords
        AppLastEditTime
        AppExpertMode
        AppShowStartup
        AppShowNewProject
        AppShowGettingStarted
        AppCheckUpdates
        AppUpdateLocation
        AppRptHeading1
        AppRptHeading2
        AppRptScaling
        AppRptLanguage
        AppPromptJournal
        AppUserName
        AppPrintMarginsLeft
        AppPrintMarginsRight
        AppPrintMarginsTop
        AppPrintMarginsBottom
        AppGridFontName
        AppGridFontSize
        AppSQLServerURL
        AppSQLUserName
        AppSQLPassword
        AppSQLReportPath
        AppSQLTimeout
        AppSQLReports

        Description
        Password
        TitleBarText
        DesktopGraphic
        DesktopGraphicOption
        DesktopColorTheme
        MasterTable
        Path_Master
        Path_Support
        Path_SupportProj
        Path_Working
        Path_Archive
        Path_BulkInsert
        Path_SQL
        Path_Rpt
        Path_Scripts
        Path_RBinary
        Path_RStudio
        DataFrameFormat
        RunWithIDE

        Select_Available
        DatabaseType
        DataSource
        DatabaseName
        DbUserName
        DbPassword

        ExportPath
        ExportFormat
        Rpt_OutputTo
        Rpt_Comments

        Rpt_DateTimeRCode
        Rpt_DateTimeDate
        ShowTablesOnly
        Timeout
        DisplayRecordCount
        QueryOption
        AdvancedMenus
        IsReadOnly
        WQXVisible
        'spatial
        GisQuickList
        GisQuickTable
        GisDirectory
        GisBasemapStations
        GisBasemapOutput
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
    End Enum

    '=================================================================
    '==============  PRIVATE VARIABLE DECLARATION SECTION
    '=================================================================

    Private _ProjectName As String
    ''' <summary>
    ''' Full path of the settings file. Both constructors set it, and it never changes afterwards.
    ''' </summary>
    Private _IniFileName As String
    ''' <summary>
    ''' Cached file object, created on first use by each public member. Reopen resets it to Nothing
    ''' and Create replaces it.
    ''' </summary>
    Private _IniFile As clsIniFile

    '=================================================================
    '==============  PROPERTIES SECTION
    '=================================================================

    Public ReadOnly Property FileName() As String
        Get
            ' Reports the path chosen at construction, whether or not the file exists or has been
            ' loaded.
            FileName = _IniFileName
        End Get
    End Property

    '=================================================================
    '==============  PRIVATE METHODS AND FUNCTIONS SECTION
    '=================================================================

    Private Function SectionName(ByVal SectionType As enumSection) As String
        ' The string returned here is the literal section header in the file. Application maps to
        ' "Settings", so GetProjectNames can filter it out by calling this same function.
        Select Case SectionType
            Case enumSection.Application
                SectionName = "Settings"
            Case enumSection.Project
                ' Returns _ProjectName as is. Until SetProjectName runs this is Nothing, so
                ' Project-section reads and writes depend on that call coming first.
                SectionName = _ProjectName
            Case enumSection.ExternalConnection
                SectionName = "ExternalConnections"
            Case Else
                SectionName = "Unknown"
        End Select
    End Function

    ''' <summary>
    ''' Converts a key enum to the exact text written in the file. Settings from every section share
    ''' this one mapping, and the section only decides where the key is placed.
    ''' </summary>
    Private Function KeyName(ByVal KeyType As enumKey) As String
        Select Case KeyType
            Case enumKey.AppLastProjectName
                KeyName = "LastProject"
            Case enumKey.AppLastQueryProject
                KeyName = "Query Project"
            Case enumKey.AppLastQueryTable
                KeyName = "Query Table"
            Case enumKey.AppLastQueryTime
                KeyName = "Query Time"
            Case enumKey.AppLastQuerySQL
                KeyName = "Query SQL"
            Case enumKey.AppLastQueryRecords
                KeyName = "Query Records"
            Case enumKey.AppExpertMode
                KeyName = "Expert"
            Case enumKey.AppPromptJournal
                KeyName = "Prompt Journal"
            Case enumKey.AppRptHeading1
                KeyName = "Report Heading 1"
            Case enumKey.AppRptHeading2
                KeyName = "Report Heading 2"
            Case enumKey.AppRptScaling
                KeyName = "Report Scaling"
            Case enumKey.AppRptLanguage
                KeyName = "Report Language"
            Case enumKey.AppShowStartup
                KeyName = "Show Startup"
            Case enumKey.AppShowNewProject
                KeyName = "Show New Project"
            Case enumKey.AppShowGettingStarted
                KeyName = "Show Getting Started"
            Case enumKey.AppCheckUpdates
                KeyName = "Check Updates"
            Case enumKey.AppUpdateLocation
                KeyName = "Update Location"
            Case enumKey.AppUserName
                KeyName = "User Name"
            Case enumKey.AppLastEditTime
                KeyName = "Last Edit Time"
            Case enumKey.AppPrintMarginsLeft
                KeyName = "Print Margins Left"
            Case enumKey.AppPrintMarginsRight
                KeyName = "Print Margins Right"
            Case enumKey.AppPrintMarginsTop
                KeyName = "Print Margins Top"
            Case enumKey.AppPrintMarginsBottom
                KeyName = "Print Margins Bottom"
            Case enumKey.AppGridFontName
                KeyName = "Grid Font Name"
            Case enumKey.AppGridFontSize
                KeyName = "Grid Font Size"
            Case enumKey.AppSQLServerURL
                KeyName = "SQL Server URL"
            Case enumKey.AppSQLUserName
                KeyName = "SQL User Name"
            Case enumKey.AppSQLPassword
                KeyName = "SQL Password"
            Case enumKey.AppSQLReportPath
                KeyName = "SQL Report Path"
            Case enumKey.AppSQLTimeout
                KeyName = "SQL Timeout"
            Case enumKey.AppSQLReports
                KeyName = "SQL Reports"

            Case enumKey.Description
                KeyName = "ProjectDesc"
            Case enumKey.Password
                KeyName = "Password"
            Case enumKey.TitleBarText
                KeyName = "TitleBarText"
            Case enumKey.DesktopGraphic
                KeyName = "DesktopGraphic"
            Case enumKey.DesktopColorTheme
                KeyName = "DesktopColorTheme"
            Case enumKey.MasterTable
                KeyName = "MasterDB"
            Case enumKey.Path_Master
                KeyName = "MasterPath"
            Case enumKey.Path_Support
                KeyName = "SupportPath"
            Case enumKey.Path_SupportProj
                KeyName = "ProjectSupportPath"
            Case enumKey.Path_Working
                KeyName = "TempPath"
            Case enumKey.Path_Archive
                KeyName = "SupportArchivePath"
            Case enumKey.Path_BulkInsert
                KeyName = "BulkInsertDir"
            Case enumKey.Path_SQL
                KeyName = "SQLDir"
            Case enumKey.Path_Scripts
                KeyName = "ScriptDir"
            Case enumKey.Path_RBinary
                KeyName = "RBinaryDir"
            Case enumKey.Path_RStudio
                KeyName = "RStudioDir"
            Case enumKey.DataFrameFormat
                KeyName = "DataFrameFormat"
            Case enumKey.RunWithIDE
                KeyName = "RunWithIDE"
            Case enumKey.DatabaseType
                KeyName = "DatabaseType"
            Case enumKey.DataSource
                KeyName = "DataSource"
            Case enumKey.DatabaseName
                KeyName = "DatabaseName"
            Case enumKey.DbUserName
                KeyName = "DbUserName"
            Case enumKey.DbPassword
                KeyName = "DbPassword"
            Case enumKey.Timeout
                KeyName = "Timeout"
            Case enumKey.DisplayRecordCount
                KeyName = "DisplayRecordCount"
            Case enumKey.QueryOption
                KeyName = "QueryOption"
            Case enumKey.AdvancedMenus
                KeyName = "AdvancedMenus"
            Case enumKey.IsReadOnly
                KeyName = "IsReadOnly"
            Case enumKey.WQXVisible
                KeyName = "WQXVisible"
            Case enumKey.ExportPath
                KeyName = "ExportPath"
            Case enumKey.ExportFormat
                KeyName = "ExportFormat"
            Case enumKey.Rpt_OutputTo
                KeyName = "OutputTo"
            Case enumKey.Rpt_Comments
                KeyName = "RptComments"
            Case enumKey.ShowTablesOnly
                KeyName = "ShowTablesOnly"

            Case enumKey.NumGIS
                KeyName = "NumGIS"
            Case enumKey.GIS_XMin
                KeyName = "GIS_XMin"
            Case enumKey.GIS_XMax
                KeyName = "GIS_XMax"
            Case enumKey.GIS_YMin
                KeyName = "GIS_YMin"
            Case enumKey.GIS_YMax
                KeyName = "GIS_YMax"
            Case enumKey.GIS_Aggregate
                KeyName = "GIS_Aggregate"
            Case enumKey.GIS_AnimSpeed
                KeyName = "GIS_AnimSpeed"
            Case enumKey.GIS_DateTime
                KeyName = "GIS_DateTime"
            Case enumKey.GIS_Display
                KeyName = "GIS_Display"
            Case enumKey.GIS_PCode
                KeyName = "GIS_PCode"
            Case enumKey.GIS_DataFile
                KeyName = "GIS_DataFile"
            Case enumKey.GIS_DataFileRelative
                KeyName = "GIS_DataFileRelative"
            Case enumKey.GIS_DataLayer
                KeyName = "GIS_DataLayer"
            Case enumKey.GIS_DataField
                KeyName = "GIS_DataField"
            Case enumKey.GIS_DataColor0
                KeyName = "GIS_DataColor0"
            Case enumKey.GIS_DataColor1
                KeyName = "GIS_DataColor1"
            Case enumKey.GIS_DataColor2
                KeyName = "GIS_DataColor2"
            Case enumKey.GIS_DataColor3
                KeyName = "GIS_DataColor3"
            Case enumKey.GIS_DataColor4
                KeyName = "GIS_DataColor4"
            Case enumKey.GIS_DataInvert
                KeyName = "GIS_DataInvert"
            Case enumKey.GIS_DataThresholdType
                KeyName = "GIS_DataThresholdType"
            Case enumKey.GIS_DataThresholdValue
                KeyName = "GIS_DataThresholdValue"
            Case enumKey.GISName
                KeyName = "GISName"
            Case enumKey.GISShapeFile
                KeyName = "ShapeFile"
            Case enumKey.GISShapeFileRelative
                KeyName = "ShapeFileRelative"
            Case enumKey.GISLineColor
                KeyName = "LineColor"
            Case enumKey.GISLineWidth
                KeyName = "LineWidth"
            Case enumKey.GISLineStipple
                KeyName = "LineStipple"
            Case enumKey.GISFilled
                KeyName = "Filled"
            Case enumKey.GISFillColor
                KeyName = "FillColor"
            Case enumKey.GISFillStipple
                KeyName = "Stipple"
            Case enumKey.GISFillTransparency
                KeyName = "FillTransparency"
            Case enumKey.GISVisible
                KeyName = "Visible"
            Case enumKey.GISPointColor
                KeyName = "PointColor"
            Case enumKey.GISOutlineColor
                KeyName = "PointOutline"
            Case enumKey.GISPointSize
                KeyName = "PointSize"
            Case enumKey.GISPointAngle
                KeyName = "PointAngle"
            Case enumKey.GISPointType
                KeyName = "PointType"
            Case enumKey.Rpt_DateTimeRCode
                KeyName = "RptDateTimeRCode"
            Case enumKey.Rpt_DateTimeDate
                KeyName = "RptDateTimeDate"
            Case enumKey.GisQuickList
                KeyName = "GisQuickList"
            Case enumKey.GisQuickTable
                KeyName = "GisQuickTable"
            Case enumKey.GisDirectory
                KeyName = "GisDirectory"
            Case enumKey.GisBasemapStations
                KeyName = "GisBasemapStations"
            Case enumKey.GisBasemapOutput
                KeyName = "GisBasemapOutput"
            ' Any enum member without its own case above resolves to the shared key "Unknown", so
            ' all such members read and write one common entry.
            Case Else
                KeyName = "Unknown"
        End Select
    End Function

    '=================================================================
    '==============  PUBLIC METHODS AND FUNCTIONS SECTION
    '=================================================================

    Public Sub SetKey(ByVal SectionType As enumSection, ByVal KeyType As enumKey, ByVal KeyText As String)
        ' Writes a value using both enums. The SetKey overloads never call Save, unlike the
        ' ConnectionInfo and TableMappingInfo setters, so callers need a later Save call to sort
        ' and store the file.
        Dim sSectionName As String
        Dim sKeyName As String

        ' Lazy load on first use. The False argument is used everywhere except Create, which
        ' passes True after deleting the old file.
        If _IniFile Is Nothing Then
            _IniFile = New clsIniFile(_IniFileName, False)
        End If

        ' Convert the enums to valid strings
        sSectionName = SectionName(SectionType)
        sKeyName = KeyName(KeyType)

        ' The fourth argument passed to SetKeyText is a fixed string, and all three SetKey
        ' overloads pass the same value.
        Call _IniFile.SetKeyText(sSectionName, sKeyName, KeyText, "qwerty")
    End Sub

    ''' <summary>
    ''' Overload for a caller-supplied section name, such as a project other than the current one.
    ''' The text is used unchanged, with no lookup through SectionName.
    ''' </summary>
    Public Sub SetKey(ByVal SectionName As String, ByVal KeyType As enumKey, ByVal KeyText As String)
        Dim sKeyName As String

        If _IniFile Is Nothing Then
            _IniFile = New clsIniFile(_IniFileName, False)
        End If

        ' Convert the enums to valid strings
        sKeyName = KeyName(KeyType)

        Call _IniFile.SetKeyText(SectionName, sKeyName, KeyText, "qwerty")
    End Sub

    ''' <summary>
    ''' Overload for a free-form key name, for keys that have no enum member. Examples are per-layer
    ''' or indexed names built by the caller.
    ''' </summary>
    Public Sub SetKey(ByVal SectionType As enumSection, ByVal KeyName As String, ByVal KeyText As String)
        Dim sSectionName As String

        If _IniFile Is Nothing Then
            _IniFile = New clsIniFile(_IniFileName, False)
        End If

        ' Convert the enums to valid strings
        sSectionName = SectionName(SectionType)

        Call _IniFile.SetKeyText(sSectionName, KeyName, KeyText, "qwerty")
    End Sub

    ''' <summary>
    ''' Reads a value, falling back to DefaultKeyText. For example, if "Settings"/"Expert" is
    ''' missing or empty, GetKey(Application, AppExpertMode, "False") returns "False".
    ''' </summary>
    Public Function GetKey(ByVal SectionType As enumSection, ByVal KeyType As enumKey, Optional ByVal DefaultKeyText As String = "") As String
        Dim sSectionName As String
        Dim sKeyName As String
        Dim sAns As String

        If _IniFile Is Nothing Then
            _IniFile = New clsIniFile(_IniFileName, False)
        End If

        ' Convert the enums to valid strings
        sSectionName = SectionName(SectionType)
        sKeyName = KeyName(KeyType)

        sAns = _IniFile.GetKeyText(sSectionName, sKeyName)

        ' A stored empty value cannot be told apart from a missing key, so both return the
        ' default. In Visual Basic a Nothing string also compares equal to "", which sends it to
        ' the default as well.
        If sAns = "" Then
            sAns = DefaultKeyText
        End If

        GetKey = sAns
    End Function

    ''' <summary>
    ''' Same lookup with a literal section name. This lets settings of a project that is not the
    ''' current one be read without calling SetProjectName.
    ''' </summary>
    Public Function GetKey(ByVal SectionName As String, ByVal KeyType As enumKey, Optional ByVal DefaultKeyText As String = "") As String
        Dim sKeyName As String
        Dim sAns As String

        If _IniFile Is Nothing Then
            _IniFile = New clsIniFile(_IniFileName, False)
        End If

        ' Convert the enums to valid strings
        sKeyName = KeyName(KeyType)

        sAns = _IniFile.GetKeyText(SectionName, sKeyName)

        If sAns = "" Then
            sAns = DefaultKeyText
        End If

        GetKey = sAns
    End Function

    ''' <summary>
    ''' Same lookup with a literal key name inside an enum-selected section.
    ''' </summary>
    Public Function GetKey(ByVal SectionType As enumSection, ByVal KeyName As String, Optional ByVal DefaultKeyText As String = "") As String
        Dim sSectionName As String
        Dim sAns As String

        If _IniFile Is Nothing Then
            _IniFile = New clsIniFile(_IniFileName, False)
        End If

        ' Convert the enums to valid strings
        sSectionName = SectionName(SectionType)

        sAns = _IniFile.GetKeyText(sSectionName, KeyName)

        If sAns = "" Then
            sAns = DefaultKeyText
        End If

        GetKey = sAns
    End Function

    ''' <summary>
    ''' Removes the whole section whose header equals ProjectName and returns the result of
    ''' clsIniFile.DeleteSection. It does not save.
    ''' </summary>
    Public Function DeleteProject(ByVal ProjectName As String) As Boolean
        If _IniFile Is Nothing Then
            _IniFile = New clsIniFile(_IniFileName, False)
        End If

        DeleteProject = _IniFile.DeleteSection(ProjectName)
    End Function

    ''' <summary>
    ''' Renames a project section in place, keeping all its keys. It returns the result of
    ''' clsIniFile.RenameSection and does not save.
    ''' </summary>
    Public Function RenameProject(ByVal OldName As String, ByVal NewName As String) As Boolean
        If _IniFile Is Nothing Then
            _IniFile = New clsIniFile(_IniFileName, False)
        End If

        RenameProject = _IniFile.RenameSection(OldName, NewName)
    End Function

    ''' <summary>
    ''' Only a literal key name is accepted here, so enum keys must be passed through their stored
    ''' text.
    ''' </summary>
    Public Function DeleteKey(ByVal SectionType As enumSection, ByVal KeyName As String) As Boolean
        Dim sSectionName As String

        If _IniFile Is Nothing Then
            _IniFile = New clsIniFile(_IniFileName, False)
        End If

        ' Convert the enums to valid strings
        sSectionName = SectionName(SectionType)

        ' clsIniFile.DeleteKey takes the key first and the section second, the reverse of the
        ' order used by SetKeyText and GetKeyText.
        DeleteKey = _IniFile.DeleteKey(KeyName, sSectionName)
    End Function

    ''' <summary>
    ''' Treats every section except "Settings", "ExternalConnections" and blank headers as a
    ''' project. Any new fixed section added to the file would also have to be removed here, or it
    ''' would appear in the project list.
    ''' </summary>
    Public Function GetProjectNames() As ArrayList
        Dim alSections As ArrayList

        If _IniFile Is Nothing Then
            _IniFile = New clsIniFile(_IniFileName, False)
        End If

        alSections = _IniFile.GetSectionNames

        ' ArrayList.Remove deletes only the first equal item, does nothing when the item is
        ' absent, and compares case-sensitively. A header spelled "settings" would therefore stay
        ' in the list.
        alSections.Remove(SectionName(enumSection.Application))
        alSections.Remove(SectionName(enumSection.ExternalConnection))

        ' A second "ExternalConnections" entry is removed here if the section list held the header
        ' twice. The first Remove above takes out only one.
        If alSections.Contains(SectionName(enumSection.ExternalConnection)) Then
            alSections.Remove(SectionName(enumSection.ExternalConnection))
        End If
        ' Drops empty and single-space headers so they are not offered as project names.
        If alSections.Contains("") Then
            alSections.Remove("")
        End If
        If alSections.Contains(" ") Then
            alSections.Remove(" ")
        End If
        ' Returns the same list obtained from GetSectionNames after the removals above.
        GetProjectNames = alSections
    End Function

    ''' <summary>
    ''' Sets the name that SectionName returns for enumSection.Project. It does not check that such
    ''' a section exists.
    ''' </summary>
    Public Sub SetProjectName(ByVal ProjectName As String)
        _ProjectName = ProjectName
    End Sub

    Public Function ErrorText(ByVal ex As Exception) As String
        ' Visual Basic strings do not interpret \n, so the literal is rewritten with vbCr before
        ' formatting. {0} receives the file path and {1} receives the exception message.
        Return String.Format("A file error occurred while trying to update the WRDB settings file: \n\n{0}\n\nThe detailed error message was:\n\n{1}".Replace("\n", vbCr), FileName, ex.Message)
    End Function

    ''' <summary>
    ''' The ExternalConnections section holds two kinds of keys: plain connection names and
    ''' "connection:table" mapping keys.
    ''' </summary>
    Public Function GetConnectionNames() As ArrayList
        Dim alKeyNames As New ArrayList
        If _IniFile Is Nothing Then
            _IniFile = New clsIniFile(_IniFileName, False)
        End If

        For Each keyname As String In _IniFile.GetKeyNames(SectionName(enumSection.ExternalConnection))
            ' Keeping only keys without a colon excludes table mappings. A connection name that
            ' itself contained ":" would be skipped here as well.
            If Not keyname.Contains(":") Then
                alKeyNames.Add(keyname)
            End If
        Next
        GetConnectionNames = alKeyNames
    End Function

    ''' <summary>
    ''' Default indexed property, so ini("MyConn") reads or assigns a whole connection at once. Each
    ''' Get builds a new clsExternalConnection from the stored text, and changes to it are not
    ''' written back until it is assigned again.
    ''' </summary>
    Default Public Property ConnectionInfo(ByVal ConnectionName As String) As clsExternalConnection
        Get
            If _IniFile Is Nothing Then
                _IniFile = New clsIniFile(_IniFileName, False)
            End If

            ' Reads the raw value stored under the connection name in ExternalConnections.
            Dim connstring As String = _IniFile.GetKeyText(SectionName(enumSection.ExternalConnection), ConnectionName)

            ' The stored value is tab-separated and positional: database type, server,
            ' database name, user name, encrypted password. Missing trailing fields leave the
            ' clsExternalConnection defaults and extra fields are ignored.
            Dim strvals As String() = connstring.Split(vbTab(0))
            Dim newcon As New clsExternalConnection(ConnectionName)
            With newcon
                For i As Integer = 0 To strvals.Length - 1
                    Select Case i
                        Case 0
                            ' Enum.Parse raises ArgumentException when the first field is empty or
                            ' is not a member name of clsDB.enumDBType. A name with no stored
                            ' value therefore fails here instead of returning a default object.
                            .DatabaseType = [Enum].Parse(GetType(clsDB.enumDBType), strvals(i))
                        Case 1
                            .ServerAddress = strvals(i)
                        Case 2
                            .DatabaseName = strvals(i)
                        Case 3
                            .UserName = strvals(i)
                        Case 4
                            ' Reverses the EncryptText applied by the setter, so Password holds
                            ' clear text in memory and encrypted text in the file.
                            .Password = DecryptText(strvals(i))
                        Case Else
                            'do nothing
                    End Select
                Next
            End With
            Return newcon
        End Get
        Set(ByVal value As clsExternalConnection)
            If _IniFile Is Nothing Then
                _IniFile = New clsIniFile(_IniFileName, False)
            End If

            Dim con As clsExternalConnection = value
            ' Builds the five tab-separated fields in the order the getter expects. DatabaseType
            ' is written by enum name so that Enum.Parse can read it back, and the password is
            ' encrypted before storing.
            Dim constring As String = String.Format("{0}" & vbTab & "{1}" & vbTab & "{2}" & vbTab & "{3}" & vbTab & "{4}", con.DatabaseType.ToString, con.ServerAddress, con.DatabaseName, con.UserName, EncryptText(con.Password))
            ' The fourth argument passed to SetKeyText here and in TableMappingInfo differs from
            ' the one passed by the SetKey overloads.
            _IniFile.SetKeyText(SectionName(enumSection.ExternalConnection), ConnectionName, constring, "alwayscreate")
            con = Nothing
            ' Saves immediately without the Sort that the public Save performs, so the key order
            ' in the file may differ from a later Save.
            _IniFile.Save()
        End Set
    End Property

    ''' <summary>
    ''' Lists the table names mapped under one connection by scanning "connection:table" keys. For
    ''' example, keys "Lab:Results" and "Lab:Sites" give Results and Sites for ConnectionName "Lab".
    ''' </summary>
    Public Function GetMappingTables(ByVal ConnectionName As String) As ArrayList
        Dim alKeyNames As New ArrayList

        If _IniFile Is Nothing Then
            _IniFile = New clsIniFile(_IniFileName, False)
        End If

        For Each keyname As String In _IniFile.GetKeyNames(SectionName(enumSection.ExternalConnection))
            ' Only the parts before and after the first colon are used. A table name containing
            ' another colon would come back cut at that colon.
            If keyname.Contains(":") AndAlso keyname.Split(":"c)(0) = ConnectionName Then
                alKeyNames.Add(keyname.Split(":"c)(1))
            End If
        Next
        GetMappingTables = alKeyNames
    End Function

    ''' <summary>
    ''' Stores one table mapping under the key ConnectionName &amp; ":" &amp; TableConnectionName.
    ''' The value is a colon-separated record whose list fields are tab-joined. Neither names nor
    ''' list items may contain ":" without shifting the field positions.
    ''' </summary>
    Public Property [TableMappingInfo](ByVal ConnectionName As String, ByVal TableConnectionName As String) As clsTableMapping
        Get
            If _IniFile Is Nothing Then
                _IniFile = New clsIniFile(_IniFileName, False)
            End If

            Dim tablestring As String = _IniFile.GetKeyText(SectionName(enumSection.ExternalConnection), ConnectionName & ":" & TableConnectionName)

            ' The positions are table name, fields, available stations, selected stations,
            ' available parameters, selected parameters, minimum date, maximum date and bypass
            ' flag. Missing trailing positions fall back to the defaults below.
            Dim vals As String() = tablestring.Split(":"c)
            Dim tablemapping As New clsTableMapping(TableConnectionName)
            With tablemapping
                .TableName = vals(0)
                If vals.Length >= 2 Then
                    ' Unlike the station and parameter lists, field names are added without an
                    ' empty check. An empty field section therefore yields one empty name.
                    .alFieldNames.AddRange(vals(1).Split(vbTab(0)))
                End If
                If vals.Length >= 3 AndAlso vals(2) <> "" Then
                    .alAvailStations.AddRange(vals(2).Split(vbTab(0)))
                End If
                If vals.Length >= 4 AndAlso vals(3) <> "" Then
                    .alSelectedStations.AddRange(vals(3).Split(vbTab(0)))
                End If
                If vals.Length >= 5 AndAlso vals(4) <> "" Then
                    .alAvailParameters.AddRange(vals(4).Split(vbTab(0)))
                End If
                If vals.Length >= 6 AndAlso vals(5) <> "" Then
                    .alSelectedParameters.AddRange(vals(5).Split(vbTab(0)))
                End If
                ' The setter writes dates as MM/dd/yyyy, and IsDate and CDate parse with the
                ' current culture settings. Anything unparsable or absent gives Date.MinValue or
                ' Date.MaxValue, meaning an open range.
                If vals.Length >= 7 AndAlso IsDate(vals(6)) Then
                    .MinDate = CDate(vals(6))
                Else
                    .MinDate = Date.MinValue
                End If
                If vals.Length >= 8 AndAlso IsDate(vals(7)) Then
                    .MaxDate = CDate(vals(7))
                Else
                    .MaxDate = Date.MaxValue
                End If
                ' The setter writes the Boolean through string concatenation as "True" or "False",
                ' which CBool reads back.
                If vals.Length >= 9 Then
                    .BypassMapping = CBool(vals(8))
                Else
                    .BypassMapping = False
                End If
            End With

            TableMappingInfo = tablemapping
        End Get
        Set(ByVal TableMapping As clsTableMapping)
            If _IniFile Is Nothing Then
                _IniFile = New clsIniFile(_IniFileName, False)
            End If

            ' Example of a mapping for table T with fields A and B, empty lists, open date range
            ' and no bypass. It is stored as "T:A<tab>B:::::01/01/0001:12/31/9999:False", which
            ' the getter splits back into nine values.
            With TableMapping
                Dim fields As String = ""
                For Each field As String In .alFieldNames
                    ' Joins items with tabs and puts no separator before the first item. The same
                    ' pattern is repeated for each list below, and the station and parameter lists
                    ' are skipped when they are Nothing.
                    fields &= IIf(fields = "", "", vbTab) & field
                Next
                Dim availstations As String = ""
                If Not .alAvailStations Is Nothing Then
                    For Each station As String In .alAvailStations
                        availstations &= IIf(availstations = "", "", vbTab) & station
                    Next
                End If
                Dim selstations As String = ""
                If Not .alSelectedStations Is Nothing Then
                    For Each sstation As String In .alSelectedStations
                        selstations &= IIf(selstations = "", "", vbTab) & sstation
                    Next
                End If
                Dim selparams As String = ""
                If Not .alSelectedParameters Is Nothing Then
                    For Each param As String In .alSelectedParameters
                        selparams &= IIf(selparams = "", "", vbTab) & param
                    Next
                End If
                Dim avparams As String = ""
                If Not .alAvailParameters Is Nothing Then
                    For Each param As String In .alAvailParameters
                        avparams &= IIf(avparams = "", "", vbTab) & param
                    Next
                End If

                ' Writes available stations, selected stations, available parameters and selected
                ' parameters in that order, matching getter positions 2 to 5. Only the date part
                ' of MinDate and MaxDate is kept.
                _IniFile.SetKeyText(SectionName(enumSection.ExternalConnection), ConnectionName & ":" & TableConnectionName, .TableName & ":" & fields & ":" & availstations & ":" & selstations & ":" & avparams & ":" & selparams & ":" & .MinDate.Date.ToString("MM/dd/yyyy") & ":" & .MaxDate.Date.ToString("MM/dd/yyyy") & ":" & .BypassMapping, "alwayscreate")
                ' Calls the class's own Save, which sorts and then writes, unlike the
                ' ConnectionInfo setter, which writes without sorting.
                Save()
            End With
        End Set
    End Property

    ''' <summary>
    ''' Does nothing if the file was never loaded or was just cleared by Reopen. In those cases no
    ''' change made through this object can be pending in a held clsIniFile.
    ''' </summary>
    Public Sub Save()
        If Not _IniFile Is Nothing Then
            _IniFile.Sort()
            _IniFile.Save()
        End If
    End Sub

    'Used to reloaded the ini file in case it was changed outside of this object.
    Public Sub Reopen()
        ' Only drops the cached object. Any unsaved changes held in it are lost, and the next
        ' member call reloads the file from disk.
        _IniFile = Nothing
    End Sub
    '=================================================================
    '==============  CONSTRUCTOR SECTION
    '=================================================================

    Public Sub New()
        Dim AppDataPath As String

        ' GetSetting reads the Visual Basic application settings store under "WRDB6", "General",
        ' "AppDataPath". When no value is stored it falls back to a WRDB folder under the user's
        ' Documents directory.
        AppDataPath = GetSetting("WRDB6", "General", "AppDataPath", IO.Path.Combine(My.Computer.FileSystem.SpecialDirectories.MyDocuments, "WRDB"))
        _IniFileName = IO.Path.Combine(AppDataPath, "WRDB.INI")
    End Sub

    ''' <summary>
    ''' FileName is passed ByRef. When it is empty, the resolved default path is written back into
    ''' the caller's variable.
    ''' </summary>
    Public Sub New(ByRef FileName As String)
        Dim AppDataPath As String

        ' An empty name uses the same default location as the parameterless constructor.
        If FileName = "" Then
            AppDataPath = GetSetting("WRDB6", "General", "AppDataPath", IO.Path.Combine(My.Computer.FileSystem.SpecialDirectories.MyDocuments, "WRDB"))
            FileName = IO.Path.Combine(AppDataPath, "WRDB.INI")
            _IniFileName = FileName
        Else
            _IniFileName = FileName
        End If
    End Sub

    '=================================================================
    '==============  FILE HANDLING SECTION
    '=================================================================

    <DebuggerStepThrough()>
    Public Function Exists() As Boolean
        ' Returns True only when the file exists and can be opened for reading. An IOException
        ' from opening it, such as a sharing conflict, is passed on to the caller.
        Try
            'Get the input file
            If My.Computer.FileSystem.FileExists(_IniFileName) Then
                ' Opening and immediately disposing a reader checks read access without loading
                ' the contents. Reaching the end of the function without a Return yields False
                ' when the file is absent.
                Dim SRead As New IO.StreamReader(FileName)
                SRead.Dispose()
                Return True
            End If
        Catch ex As IO.IOException
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Replaces any existing settings file with an empty one. The file object held before is
    ''' discarded, so unsaved changes in it are lost.
    ''' </summary>
    Public Sub Create()
        If My.Computer.FileSystem.FileExists(_IniFileName) Then
            My.Computer.FileSystem.DeleteFile(_IniFileName)
        End If
        ' Deletes the old file first so the new clsIniFile starts from nothing. This is the only
        ' place that passes True as the second argument.
        _IniFile = New clsIniFile(_IniFileName, True)
    End Sub

End Class
