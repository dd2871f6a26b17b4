' Declares read access to settings kept for the application and for each project. GetKeyApp reads
' an application key, and GetKey reads a key for a named project; each takes a DefaultKeyText that
' is empty unless given. GetProjectNames returns the project names as an untyped ArrayList.
' clsInstantiate.LoadLibrary builds the implementation from WRDBProject as
' WRDB.Project.clsWRDBIniFile.
Option Explicit On
Option Strict On

Public Interface clsWRDBIniFile

#Region " Enumerations "

    Enum enumSection
        Application
        Project
    End Enum

    ''' <summary>
    ''' A blank line separates the App-prefixed keys from the rest, which begin at Description. Both
    ''' groups share one enum, so the type itself does not stop a project key from being passed to
    ''' GetKeyApp.
    ''' </summary>
    Enum enumKey
        AppLastProjectName
        AppLastQueryProject
        AppLastQueryTable
        AppLastQueryTime
        AppLastQuerySQL
        AppLastQueryRecords
        AppLastEditTime
        AppExpertMode
        AppShowStartup
        AppRptHeading1
        AppRptHeading2
        AppRptScaling
        AppPromptImport
        AppUserName
        AppPrintMarginsLeft
        AppPrintMarginsRight
        AppPrintMarginsTop
        AppPrintMarginsBottom
        AppGridFontName
        AppGridFontSize

        Description
        Password
        TitleBarText
        DesktopGraphic
        MasterTable
        Path_Master
        Path_Support
        Path_SupportProj
        Path_Working
        Path_Archive
        Path_BulkInsert
        DatabaseType
        DataSource
        DatabaseName
        DbUserName
        DbPassword
        ExportPath
        ExportFormat
        Rpt_OutputTo
        Rpt_Comments
        ShowTablesOnly
        Timeout
    End Enum

#End Region

    Function GetProjectNames() As ArrayList
    Function GetKey(ByVal ProjectName As String, ByVal KeyType As clsWRDBIniFile.enumKey, Optional ByVal DefaultKeyText As String = "") As String
    Function GetKeyApp(ByVal KeyType As clsWRDBIniFile.enumKey, Optional ByVal DefaultKeyText As String = "") As String
End Interface
