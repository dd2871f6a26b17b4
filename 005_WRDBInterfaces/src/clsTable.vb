''' <summary>
''' Declares a table source that is initialized from a group file and can build a project from a BMD
''' file, another data source, or a WRDB 4 or 5 project name. LoadLibrary creates it from
''' WRDBGraphLib as WRDB.Graph.clsTable.
''' </summary>
Public Interface clsTable
    Enum enumTableType
        WRDB5
        WRDB4
        Database
        Folder
        BMD
        LSPC
    End Enum
    Sub Initialize(ByVal GroupFileName As String, ByVal ExpertMode As Boolean)
    Function CreateBMDProject(ByVal BMDFile As String, Optional ByVal RelativePath As String = "") As Boolean
    ''' <summary>
    ''' DataSource and TableFileName are ByRef, so the call may rewrite the caller's strings.
    ''' </summary>
    Function CreateOtherProject(ByRef DataSource As String, ByRef TableFileName As String, Optional ByVal RelativePath As String = "") As Boolean
    Function CreateWRDB4Project(ByVal WRDB4ProjectName As String) As Boolean
    Function CreateWRDB5Project(ByVal WRDB5ProjectName As String) As Boolean
    Property ProjectName() As String
    Property TableName() As String
    Property TableFile() As String
    Property DataSource() As String
    ReadOnly Property TableType() As enumTableType
    ReadOnly Property WRDBProject() As clsProject
End Interface
