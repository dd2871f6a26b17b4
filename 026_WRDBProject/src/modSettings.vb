Option Explicit On

Imports IniFile
Imports WRDB.Generic
Imports WRDB.DataSource

''' <summary>
''' Maps setting categories to their section names in the settings file, and lists every key a
''' setting may use.
''' </summary>
Public Module modSettings

    ''' <summary>
    ''' Each member needs a matching Case in SectionName, or its settings get the "Unknown" section.
    ''' </summary>
    Friend Enum enumSection
        Application
        Project
        ExternalConnection
        Security
        UserInfo
        UserMsg
        _General
    End Enum

    ''' <summary>
    ''' Returns the section under which settings of the given category are stored.
    ''' </summary>
    Friend Function SectionName(SectionType As enumSection) As String
        Select Case SectionType
            Case enumSection.Application : Return "Settings"
            ' Project settings have no fixed section name here, so callers get an empty string
            ' rather than a name.
            Case enumSection.Project : Return ""
            Case enumSection.ExternalConnection : Return "ExternalConnections"
            Case enumSection.Security : Return "Security"
            Case enumSection.UserInfo : Return "UserInfo"
            Case enumSection.UserMsg : Return "UserMsg"
            Case enumSection._General : Return "_General"
        End Select

        ' Reached for any value without a Case, such as an integer cast to enumSection outside its
        ' members.
        Return "Unknown"
    End Function


    '---- this list of allowed keys in WQDB.ini
    Public Enum enumKey
        ''' <summary>
        ''' Members take implicit values counting up from 0 in this order, so inserting a key in the
        ''' middle shifts the number of every later key.
        ''' </summary>
        AppDataPath
        WorkspaceName
        LastProjectName
        LastQueryProject
        LastQueryTable
        LastQueryTime
        LastQuerySQL
        LastQueryRecords
        LastQueryOption
        LastEditTime
        UserName               'user's printed name, or public name if login is anonymous (empty if not logged in to WQDB.NET)
        LoginName              'WQDB.Net username (empty if not connection not needed yet)
        ExpertMode
        ShowStartup
        ShowNewProject
        ShowGettingStarted
        CheckUpdates
        UpdateLocation
        PromptJournal
        PrintMarginsLeft
        PrintMarginsRight
        PrintMarginsTop
        PrintMarginsBottom
        GridFontName
        GridFontSize
        EnableMessaging
        Gis_DownloadPrompt
        IsRegistered
        SharedProjectName      'when opening projects, indicates last shared WQDB project, if any
        RequireProjectPasswords 'if True then each project opened or linked will require a project password (if one is set)
        DatabaseType
        DataSource
        DatabaseName
        DbUserName
        DbPassword
        Password               'user entry of project password for locked project, not persistent
        Description            'description of currently-open project
        TitleBarText
        DesktopGraphic
        DesktopGraphicOption
        DesktopColorTheme
        SupervisorUserName     'the installing (supervisor) user, when installing in SharedProject mode
        MasterTable            'the name of the master table, for future backup administration
        MasterTableCount       'the number of supporting master tables
        MasterTableList        'a comma-separated list of table
        UserRoleDefault        '.Guest .Visitor .Entry .Editor .Administrator
        Path_Master            'UNC path for shared master files, from home drive or mdw path
        Path_Support           'UNC path for shared support files, from home drive or mdw path
        Path_SupportProj       'UNC path for project-specific support files, from home drive or mdw path
        Path_Working           'user-specific working folder in A:\ drive, etc.
        Path_Archive           'user-specific archive folder in user's documents folder
        Path_BulkInsert        'explicit server UNC path for bulk insert features on server
        Path_SQL               'UNC path for shared SQL files, from Server home path
        Path_Rpt               'UNC path for shared report files, from Server home path
        Path_Script            'UNC path for shared script file, from Server home path
        Path_RBinary           'the path to the R binary to run R scripts
        Path_RStudio           'the path to the RStudio program to edit R scripts
        Path_PyBinary          'the path to the Python binary to run Python scripts
        Path_PyCharm           'the path to the PyCharm program to edit Python scripts

        DataFrameFormat
        RunWithRStudio         'indicates whether to start the R script directly with the RBinary or to run in RStudio

        Select_Available       'last saved configuration
        ExportPath
        ExportFormat

        Rpt_Heading1
        Rpt_Heading2
        Rpt_Scaling
        Rpt_Language
        Rpt_OutputTo
        Rpt_Comments
        Rpt_DateTimeRCode
        Rpt_DateTimeDate
        Rpt_DateTimeHighlight
        Rpt_Compatibility

        CriteriaRegGroup
        AllowedUsers
        ProhibitedUsers
        ShowTablesOnly
        Timeout
        DisplayRecordCount
        QueryOption
        DataCheckOption
        ExtendedFieldSize
        StoreObjects
        AdvancedMenus
        IsReadOnly
        WQXVisible
        AutoBackup
        AutoBDL
        DisplaySeconds

        'default settings for tblUnits_QAQC.source field
        UnitSource

        Gis_QuickList
        Gis_QuickTable
        Gis_Directory
        Gis_BasemapStations
        Gis_BasemapOutput
        Gis_ClippingLayerName
        Gis_OutputOption
        Gis_PointColor
        Gis_PointSize
        Gis_OutputGridSize
        Gis_NumPoints
        Gis_RecalcWeights
        Gis_AdvancedInterpolation
        Gis_SimplifyClipping

        'SQL Server Reports
        SQL_ServerURL
        SQL_UserName
        SQL_Password
        SQL_ReportPath
        SQL_ReportDir
        SQL_Timeout
        SQL_Reports
        SQL_NumReports
        SQL_Report_

        'keys read and written by the main program's forms
        ActiveDB
        ActiveProject
        ActiveQueryCount
        ActiveQueryDate
        ActiveQuerySelect
        ActiveSelectOption
        ActiveTableModifiedDate
        AdvancedMenusVisible
        Browser
        LastProject
        PageMargin1
        PageMargin2
        PageMargin3
        PageMargin4
        PyBinaryDir
        PyCharmDir
        RBinaryDir
        RStudioDir
        RegGroupStats
        RegSoftware
        RegulatoryGroup_ParameterExcursionsReport
        RunWithIDE
        ScriptDir
        SelAddition
        SelectSQL
        UnselectedView
        IsFirstRun
        DateSelectedRefreshed

    End Enum    'enumKey

End Module
