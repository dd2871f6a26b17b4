' Declares access to a database project. Initialize opens a project by name, and the other members
' then list tables, columns and field values, run SQL, and fill DataSets. Readers and adapters
' come back as the System.Data.Common base classes, so the returned types stay the same whichever
' enumDBType provider lies behind them. CopyPDoxSupportTables and ResetPDox are specific to
' Paradox, which is also the default provider for CreateTempProject. clsInstantiate.LoadLibrary
' creates the implementation from WRDBProject as WRDB.Project.clsProject, and clsTable's
' WRDBProject property also returns one.
Option Explicit On
Option Strict On

Imports System.Data

Public Interface clsProject

#Region "Enumerations"

    ''' <summary>
    ''' Members are numbered from 0, for Paradox, through 11, for CSV, so adding a member anywhere
    ''' but the end renumbers the members after it.
    ''' </summary>
    Enum enumDBType
        Paradox
        Access
        SQL_Server
        Oracle
        Firebird
        Firebird_Embedded
        MySQL
        SQLite
        DBase
        Excel
        Text
        CSV
    End Enum
    Enum enumTableTypes
        Temporary
        Working
        Master
        Stations
        PCodes
        CCodes
        RCodes
        QCodes
        Branches
        StaGrp
        PCodeGrp
        Tracking
    End Enum

#End Region

    Sub Initialize(ByVal ProjectName As String, Optional ByVal IsTempProject As Boolean = False)
    Function FullTableName(ByVal TableName As String) As String
    ''' <summary>
    ''' Being a ParamArray, TableType accepts any number of table types, including none.
    ''' </summary>
    Function GetTableList(ByVal ParamArray TableType() As clsProject.enumTableTypes) As List(Of String)
    Function GetColumnList(ByVal TableName As String) As List(Of String)
    Function GetFieldList(ByVal TableName As String, ByVal ColumnName As String, Optional ByVal WhereClause As String = "") As List(Of String)
    ''' <summary>
    ''' Args is a ParamArray of strings passed alongside the SQL text.
    ''' </summary>
    Function ExecuteReader(ByVal SqlString As String, ByVal ParamArray Args() As String) As System.Data.Common.DbDataReader
    ''' <summary>
    ''' DataSet is ByRef, so the caller's variable may be replaced; the adapter is returned to the
    ''' caller.
    ''' </summary>
    Function AddTable(ByRef DataSet As DataSet, ByVal TableName As String, ByVal SqlString As String) As System.Data.Common.DbDataAdapter
    Function CopyPDoxSupportTables(ByVal DataTabletype As clsProject.enumTableTypes, ByVal ParamArray TableTypes() As clsProject.enumTableTypes) As Boolean
    Function DateTime(ByVal DateTimeValue As System.DateTime) As String
    Function ResetPDox(Optional ByVal TableName As String = "") As Boolean
    Function CreateTempProject(Optional ByVal ProviderType As enumDBType = enumDBType.Paradox, Optional ByVal DataSource As String = "", Optional ByVal _WorkingDir As String = "", Optional ByVal _MasterDir As String = "", Optional ByVal _SupportDir As String = "", Optional ByVal _SupportDirProj As String = "") As Boolean
End Interface
