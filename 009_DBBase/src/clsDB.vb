Option Explicit On

Imports System.Collections.Generic
Imports System.ComponentModel
Imports System.Data.Common
Imports System.IO
Imports System.Reflection
Imports System.Text
Imports System.Windows.Forms

Public MustInherit Class clsDB
    Implements IDisposable

#Region "Declarations"

#Region "Enumerations"

    Public Enum enumColType
        [String]
        [Double]
        [Integer]
        [Boolean]
        [Date]
    End Enum
    Public Enum enumDBType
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

#End Region  'Enumerations

    Public Shared DataProviderName() As Object = _
        {"DBParadox", "DBAccess", "DBSQLServer", "DBOracle", "DBFirebird", "DBFirebird", "DBMySQL", "DBSQLite"}

    Protected TempDBName As String = "TempDB"

    ''' <summary>
    ''' Event is triggered during processing of datatable.
    ''' </summary>
    ''' <param name="Value">Current number of completed items.</param>
    ''' <param name="MaxValue">Total number of items.</param>
    ''' <param name="ProgressText">Text displayed to user during action (or nothing).</param>
    ''' <remarks></remarks>
    Public Event Progress(ByVal Value As Integer, ByVal MaxValue As Integer, ByVal ProgressText As String)

    Private WithEvents bwAddTable As BackgroundWorker
    Private bwAddTableDataAdapter As DbDataAdapter
    Private WithEvents bwExecuteNonQuery As BackgroundWorker
    Private WithEvents bwExecuteScalar As BackgroundWorker
    Private db_da As DbDataAdapter = Nothing
    Private dbCancelled As Boolean
    Private dbConnection As DbConnection
    Private dbDatabaseName As String
    Private dbDataSource As String
    Private dbPassword As String
    Private dbTimeout As Integer
    Private dbTimeoutOverride As Integer
    Private dbType As enumDBType
    Private dbUserName As String
    Private disposedValue As Boolean = False        'Used to detect redundant Dispose calls
    Private WithEvents dt As DataTable
    Public IsQueryBusy As Boolean
    Private QuerySQL As String

#End Region  'Declarations

#Region "Abstract Members"

    Public MustOverride Function Clone() As clsDB

    Public MustOverride Function CommandBuilder(ByVal da As DbDataAdapter) As DbCommandBuilder

    Public MustOverride Function DataAdapter(ByVal SqlString As String) As DbDataAdapter

    Public MustOverride Function Parameter(ByRef Command As DbCommand, ByVal ParameterName As String, ByVal DataType As System.Type, Optional ByVal Size As Short = 0) As DbParameter

    Public MustOverride Sub CreateConnection()

#End Region  'Abstract Members

#Region "Construction/Destruction"

    Public Sub Dispose() Implements System.IDisposable.Dispose
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub

#End Region  'Construction

#Region "SQL Execution"

    ''' <summary>
    ''' Runs a non-query SQL command (eg. Insert, Update, Create Table, Create Index, Drop Table, etc.)
    ''' </summary>
    ''' <param name="SqlString">The SQL statement to run.</param>
    ''' <returns>The Integer return value of the ExecuteNonQuery command or -2 if SQL failed.</returns>
    ''' <remarks></remarks>
    <DebuggerStepThrough()> Public Function ExecuteNonQuery(ByVal SqlString As String) As Integer
        If Not OpenConnection() Then Return False

        Dim dbCommand As DbCommand = dbConnection.CreateCommand()
        If SqlString.Contains("JOIN") Then
            Select Case dbType
                Case enumDBType.SQLite
                    SqlString = SqlString.Replace("FROM (((", "FROM ")
                    SqlString = SqlString.Replace("FROM ((", "FROM ")
                    SqlString = SqlString.Replace("FROM (", "FROM ")
                    SqlString = SqlString.Replace(") LEFT", " LEFT")
                    SqlString = SqlString.Replace(") GROUP", " GROUP")
                    SqlString = SqlString.Replace(") WHERE", " WHERE")
                    SqlString = SqlString.Replace(") ORDER", " ORDER")
            End Select
        End If
        dbCommand.CommandText = SqlString.Replace("\n", Microsoft.VisualBasic.vbCr).Replace("\N", Microsoft.VisualBasic.vbCr)
        dbCommand.CommandTimeout = dbTimeout

        Try
            Dim intRecsAffected As Integer = dbCommand.ExecuteNonQuery
            If (dbConnection.State <> ConnectionState.Closed) Then
                dbConnection.Close()
            End If
            Return intRecsAffected
        Catch exDB As DbException
            If (dbType = enumDBType.Paradox) Then
                Throw New DbSqlException( _
                    "An error occurred while executing a query. This may be caused by a corrupted table; " & _
                    "you should be able to rebuild the table using File | File Management | Explore Database | Compact/Repair.", _
                    SqlString, _
                        exDB)
            End If
            Throw New DbSqlException(exDB.Message, SqlString, exDB)
        Catch ex As Exception
            Return -2
        Finally
            dbCommand.Dispose()
        End Try
    End Function

    ''' <summary>
    ''' Runs a non-query SQL command, with formating (eg. Insert, Update, Create Table, Create Index, Drop Table, etc.)
    ''' </summary>
    ''' <param name="SqlStringFormat">The SQL statement to run.</param>
    ''' <param name="Args">The parameters that will be substituted for place holders in the format string.</param>
    ''' <returns>The Integer return value of the ExecuteNonQuery command or -2 if SQL failed.</returns>
    ''' <remarks></remarks>
    Public Function ExecuteNonQuery(ByVal SqlStringFormat As String, ByVal ParamArray Args() As Object) As Integer
        Return ExecuteNonQuery(String.Format(SqlStringFormat, Args))
    End Function

    ''' <summary>
    ''' Runs a non-query SQL command within a transaction (eg. Insert, Update, Create Table, Create Index, Drop Table, etc.)
    ''' </summary>
    ''' <param name="Transaction">The transaction to use with this command.</param>
    ''' <param name="SqlStringFormat">The SQL statement to run.</param>
    ''' <param name="Args">The parameters that will be substituted for place holders in the format string.</param>
    ''' <returns>The Integer return value of the ExecuteNonQuery command.</returns>
    ''' <remarks></remarks>
    Public Function ExecuteNonQuery(ByRef Transaction As DbTransaction, ByVal SqlStringFormat As String, ByVal ParamArray Args() As Object) As Integer
        Return ExecuteNonQuery(Transaction, String.Format(SqlStringFormat, Args))
    End Function

    ''' <summary>
    ''' Runs a non-query SQL command within a transaction (eg. Insert, Update, Create Table, Create Index, Drop Table, etc.)
    ''' </summary>
    ''' <param name="Transaction">The transaction to use with this command.</param>
    ''' <param name="SqlString">The SQL statement to run.</param>
    ''' <returns>The Integer return value of the ExecuteNonQuery command.</returns>
    ''' <remarks></remarks>
    Public Function ExecuteNonQuery(ByRef Transaction As DbTransaction, ByVal SqlString As String) As Integer
        If Not OpenConnection() Then Return False

        Dim dbCommand As DbCommand = dbConnection.CreateCommand()
        dbCommand.Transaction = Transaction
        dbCommand.CommandText = SqlString

        Try
            Return dbCommand.ExecuteNonQuery()
        Catch e As Exception
            Throw New DbSqlException(e.Message, SqlString, e)
        Finally
            dbCommand.Dispose()
        End Try

    End Function

    ''' <summary>
    ''' Executes the supplied SQL query that returns a datareader.
    ''' </summary>
    ''' <param name="SqlString">The SQL string to execute.</param>
    ''' <param name="CmdBehavior">WRDB uses default.</param>
    ''' <returns>The resulting data reader.</returns>
    ''' <remarks>Note that if the SqlString executes a stored procedure, the trans and cmdBehavior are ignored. You must close the returned DataReader using reader.Close()</remarks>
    <DebuggerStepThrough()> Public Function ExecuteReader(ByRef Trans As DbTransaction, ByVal SqlString As String, Optional ByVal CmdBehavior As CommandBehavior = CommandBehavior.Default) As DbDataReader

        If (dbConnection Is Nothing) Then Return Nothing

        If (Not OpenConnection()) Then Return Nothing

        Dim dbCmd As System.Data.Common.DbCommand = dbConnection.CreateCommand()
        With dbCmd
            If (Not Trans Is Nothing) Then
                .Transaction = Trans
            End If
            .CommandText = SqlString.Replace("\n", Microsoft.VisualBasic.vbCr)

            If dbTimeoutOverride <> 0 Then
                .CommandTimeout = dbTimeoutOverride
                dbTimeoutOverride = 0
            Else
                .CommandTimeout = dbTimeout 'Default command timeout
            End If

            Try
                Return .ExecuteReader(CmdBehavior)
            Catch ex As DbException
                If (dbType = enumDBType.Paradox) Then
                    Throw New DbSqlException( _
                     "An error occurred while executing a query. This may be caused by a corrupted table; " & _
                     "you should be able to rebuild the table using File | File Management | Explore Database | Compact/Repair.", _
                         SqlString, _
                             ex)
                Else
                    Throw New DbSqlException(ex.Message, SqlString, ex)
                End If
            Catch ex As Exception
                Throw
            Finally
            End Try
        End With
    End Function

    ''' <summary>
    ''' Executes the supplied SQL query that returns a datareader, with formating options.
    ''' </summary>
    ''' <param name="Trans">The transaction object.</param>
    ''' <param name="SqlStringFormat">The SQL string to execute.</param>
    ''' <param name="Args">Parameters used in formatting the SQL query.</param>
    ''' <returns>The resulting data reader.</returns>
    ''' <remarks>Note that if the SqlString executes a stored procedure, the trans and cmdBehavior are ignored. You must close the returned DataReader using reader.Close()</remarks>
    Public Function ExecuteReader(ByRef Trans As DbTransaction, ByVal SqlStringFormat As String, ByVal ParamArray Args() As Object) As DbDataReader
        Return ExecuteReader(Trans, String.Format(SqlStringFormat, Args), CommandBehavior.Default)
    End Function

    ''' <summary>
    ''' Executes the supplied SQL query that returns a datareader, with formating options.
    ''' </summary>
    ''' <param name="SqlString">The SQL string to execute.</param>
    ''' <param name="CmdBehavior">Used to set the CommandBehavior for the data reader.</param>
    ''' <returns>The resulting data reader.</returns>
    ''' <remarks>Note that if the SqlString executes a stored procedure, the trans and cmdBehavior are ignored. You must close the returned DataReader using reader.Close()</remarks>
    <DebuggerStepThrough()> Public Function ExecuteReader(ByVal SqlString As String, Optional ByVal CmdBehavior As CommandBehavior = CommandBehavior.Default) As DbDataReader
        Return ExecuteReader(Nothing, SqlString, CmdBehavior)
    End Function

    ''' <summary>
    ''' Executes the supplied SQL query (with formating options) that returns a datareader. Ee must close the returned DataReader using reader.Close()
    ''' </summary>
    ''' <param name="SqlStringFormat">The SQL string to execute.</param>
    ''' <param name="Args">Parameters used in formatting the SQL query.</param>
    ''' <returns>The resulting data reader.</returns>
    ''' <remarks>Note that if the SqlString executes a stored procedure, the trans and cmdBehavior are ignored. You must close the returned DataReader using reader.Close()</remarks>
    Public Function ExecuteReader(ByVal SqlStringFormat As String, ByVal ParamArray Args() As Object) As DbDataReader
        Return ExecuteReader(String.Format(SqlStringFormat, Args))
    End Function

    ''' <summary>
    ''' Executes a select query that returns the value of the first row and first column (eg. count, max)
    ''' </summary>
    ''' <param name="Trans">The transaction object.</param>
    ''' <param name="SqlString">The SQL select statement.</param>
    ''' <returns>The resulting data object or nothing if EOF.</returns>
    ''' <remarks></remarks>
    Public Function ExecuteScalar(ByRef Trans As DbTransaction, ByVal SqlString As String) As Object

        If (dbConnection Is Nothing) Then Return Nothing

        If (Not OpenConnection()) Then Return False

        Dim cmd As System.Data.Common.DbCommand = dbConnection.CreateCommand()
        With cmd
            .CommandText = SqlString.Replace("\n", Microsoft.VisualBasic.vbCr)
            If Not Trans Is Nothing Then
                .Transaction = Trans
            End If

            If dbTimeoutOverride <> 0 Then
                .CommandTimeout = dbTimeoutOverride
                dbTimeoutOverride = 0
            Else
                .CommandTimeout = dbTimeout 'Default command timeout
            End If

            Try
                Return .ExecuteScalar()
            Catch ex As DbException
                If (dbType = enumDBType.Paradox) Then
                    Throw New DbSqlException( _
                          "An error occurred while executing a query. This may be caused by a corrupted table; " & _
                          "you should be able to rebuild the table using File | File Management | Explore Database | Compact/Repair.", _
                              SqlString, _
                                  ex)
                Else
                    Throw New DbSqlException(ex.Message, SqlString, ex)
                End If
            Catch e As Exception
                Throw
            Finally
                .Dispose()
                If Trans Is Nothing Then dbConnection.Close()
            End Try
        End With
    End Function

    ''' <summary>
    ''' Executes a select query that returns the value of the first row and first column (eg. count, max)
    ''' </summary>
    ''' <param name="Trans">The transaction object.</param>
    ''' <param name="SqlStringFormat">The SQL select statement to run (with formating options).</param>
    ''' <param name="Args">Parameters used in formatting the SQL query.</param>
    ''' <returns>The resulting data object or nothing if EOF.</returns>
    ''' <remarks></remarks>
    Public Function ExecuteScalar(ByRef Trans As DbTransaction, ByVal SqlStringFormat As String, ByVal ParamArray Args() As Object) As Object
        Return ExecuteScalar(Trans, String.Format(SqlStringFormat, Args))
    End Function

    ''' <summary>
    ''' Executes a select query that returns the value of the first row and first column.
    ''' </summary>
    ''' <param name="SqlString">The SQL select statement to run.</param>
    ''' <returns>The resulting data object or nothing if EOF.</returns>
    ''' <remarks></remarks>
    <DebuggerStepThrough()> Public Function ExecuteScalar(ByVal SqlString As String) As Object
        Return ExecuteScalar(Nothing, SqlString)
    End Function

    ''' <summary>
    ''' Executes a select query that returns the value of the first row and first column (with formatting options).
    ''' </summary>
    ''' <param name="SqlStringFormat">The SQL select statement to run.</param>
    ''' <param name="Args">Parameters used in formatting the SQL query.</param>
    ''' <returns>The resulting data object or nothing if EOF.</returns>
    ''' <remarks></remarks>
    Public Function ExecuteScalar(ByVal SqlStringFormat As String, ByVal ParamArray Args() As Object) As Object
        Return ExecuteScalar(String.Format(SqlStringFormat, Args))
    End Function

    ''' <summary>
    ''' Checks to see if a SQL string properly works.
    ''' </summary>
    ''' <param name="SqlString">The SQL string to test.</param>
    ''' <returns></returns>
    ''' <remarks>The statement is run with a condition that can never be true, so no records are returned or changed.</remarks>
    <DebuggerStepThrough()> Public Function IsSqlValid(ByVal SqlString As String) As Boolean
        If SqlString.StartsWith("CREATE", StringComparison.OrdinalIgnoreCase) _
         Or SqlString.StartsWith("ALTER", StringComparison.OrdinalIgnoreCase) _
         Or SqlString.StartsWith("DROP", StringComparison.OrdinalIgnoreCase) _
         Or SqlString.StartsWith("INSERT", StringComparison.OrdinalIgnoreCase) Then
            Return True
        End If

        If Not OpenConnection() Then Return False

        Dim dbCommand As DbCommand = dbConnection.CreateCommand()
        SqlString = NullSQLString(SqlString)
        dbCommand.CommandText = SqlString.Replace("\N", Microsoft.VisualBasic.vbCr).Replace("\n", Microsoft.VisualBasic.vbCr)
        Try
            dbCommand.Transaction = dbConnection.BeginTransaction
            dbCommand.ExecuteNonQuery()
            Return True
        Catch e As Exception
            Return False
        Finally
            ' The transaction is never committed: disposing it rolls the statement back.
            If dbCommand.Transaction IsNot Nothing Then dbCommand.Transaction.Dispose()
            dbCommand.Dispose()
        End Try
    End Function

    Public Function IsSqlValid(ByVal SqlStringFormat As String, ByVal ParamArray Args() As Object) As Boolean
        Return IsSqlValid(String.Format(SqlStringFormat, Args))
    End Function

    Private Function NullSQLString(ByVal SqlStringFormat As String, ByVal ParamArray Args As String()) As String

        Dim sql As String = String.Format(SqlStringFormat, Args)
        sql = sql.ToUpper

        If sql.Contains("WHERE ") Then
            Dim i As Integer = sql.LastIndexOf("WHERE ")
            Dim iEnd As Integer = sql.TrimEnd(" "c, ";"c).Length
            For Each kw As String In New String() {"GROUP BY ", "ORDER BY ", "LIMIT "}
                Dim k As Integer = sql.IndexOf(kw, i)
                If k <> -1 AndAlso k < iEnd Then iEnd = k
            Next
            sql = sql.Insert(iEnd, ") ").Insert(i + 6, "'A'='B' AND (")
        ElseIf sql.Contains("GROUP BY ") Then
            sql = sql.Replace("GROUP BY ", " WHERE 'A'='B' GROUP BY ")
        ElseIf sql.Contains("ORDER BY ") Then
            sql = sql.Replace("ORDER BY ", " WHERE 'A'='B' ORDER BY ")
        ElseIf sql.Contains("LIMIT ") Then
            sql = sql.Replace("LIMIT ", " WHERE 'A'='B' LIMIT ")
        Else
            sql &= " WHERE 'A'='B'"
        End If

        Return sql

    End Function

#End Region  'SQL Execution

#Region "Shared"

    Public Shared Function DLLPath() As String
        Dim UseRemoteDB As Boolean = False
        My.User.InitializeWithWindowsUser()

        If UseRemoteDB And System.Diagnostics.Debugger.IsAttached And My.User.Name.Contains("GARVOVEL") Then
            Return "C:\Projects\WRDB 5.0\bin"
        Else
            Return GetSetting("WRDB", "Defaults", "DLL Path", "C:\Program Files\Water Resources Database 5.0")
        End If
    End Function

    ''' <summary>
    ''' Returns all data providers found in dll path
    ''' </summary>
    ''' <returns>List of data providers.</returns>
    ''' <remarks></remarks>
    Public Shared Function EnumDataProviders() As List(Of enumDBType)
        Dim DBTypes As New List(Of enumDBType)
        For Each strFileName As String In My.Computer.FileSystem.GetFiles(DLLPath, FileIO.SearchOption.SearchTopLevelOnly, "DB*.dll")
            Dim InstalledAssembly As [Assembly] = [Assembly].LoadFrom(strFileName)
            For Each InstalledType As Type In InstalledAssembly.GetTypes
                If InstalledType.Name = "clsDB" _
                    And Not System.IO.Path.GetFileNameWithoutExtension(strFileName).Equals("DBBase", StringComparison.OrdinalIgnoreCase) Then
                    DBTypes.Add(CType(Array.IndexOf(DataProviderName, InstalledAssembly.GetName().Name), enumDBType))
                End If
            Next InstalledType
        Next
        If DBTypes.Contains(enumDBType.Firebird) Then
            DBTypes.Add(enumDBType.Firebird_Embedded)
        End If
        DBTypes.Add(enumDBType.DBase)
        DBTypes.Add(enumDBType.Excel)
        DBTypes.Add(enumDBType.Text)
        DBTypes.Add(enumDBType.CSV)
        Return DBTypes
    End Function

    ''' <summary>
    ''' Returns the library for the specified DB type.
    ''' </summary>
    ''' <param name="DatabaseType">The database type.</param>
    ''' <returns>The clsDB library for this database.</returns>
    ''' <remarks>This is a factory method.</remarks>
    Public Shared Function GetDataProvider(ByVal DatabaseType As enumDBType, Optional ByVal DataSource As String = "", Optional ByVal DatabaseName As String = "", Optional ByVal UserName As String = "", Optional ByVal Password As String = "", Optional ByVal Timeout As Integer = 30) As clsDB
        If Not EnumDataProviders().Contains(DatabaseType) Then
            Throw New DbSqlException(String.Format( _
                "The requested data provider ({0}) could not be found on the requested path ({1}); please select a different provider or place the required library in the path. You can download data provider libraries from the WRDB web site.", DatabaseType.ToString, DLLPath))
        End If

        Dim db As clsDB = Nothing
        Select Case DatabaseType
            Case enumDBType.Paradox, enumDBType.Access, enumDBType.SQL_Server, enumDBType.Oracle, enumDBType.Firebird, enumDBType.Firebird_Embedded, enumDBType.MySQL, enumDBType.SQLite
                'Load the data provider library found in the DLL path
                Dim file_path As String = My.Computer.FileSystem.GetFiles(DLLPath, FileIO.SearchOption.SearchAllSubDirectories, DataProviderName(DatabaseType) & ".dll")(0)
                Dim Obj As Runtime.Remoting.ObjectHandle = Activator.CreateInstanceFrom(file_path, DataProviderName(DatabaseType) & ".clsDB")
                db = CType(Obj.Unwrap, clsDB)
            Case enumDBType.DBase
                db = New clsDBDBase
            Case enumDBType.Excel
                db = New clsDBExcel
            Case enumDBType.Text
                db = New clsDBText
            Case enumDBType.CSV
                db = New clsDBCsv
        End Select
        With db
            .DatabaseType = DatabaseType
            .DataSource = DataSource
            .DatabaseName = DatabaseName
            .UserName = UserName
            .Password = Password
            .CommandTimeout = Timeout
            If DataSource <> "" Then .CreateConnection()
        End With
        Return db
    End Function

#End Region  'Shared

#Region "Properties"

    ''' <summary>
    ''' Used to cancel the creation of the Add Table background worker.
    ''' </summary>
    ''' <remarks></remarks>
    Public Property Cancelled() As Boolean
        Get
            Return dbCancelled
        End Get
        Set(ByVal value As Boolean)
            dbCancelled = value
        End Set
    End Property

    ''' <summary>
    ''' Number of seconds before ALL database commands timeout (set to 0 for no timeout).
    ''' </summary>
    ''' <remarks></remarks>
    Public Property CommandTimeout() As Integer
        Get
            Return dbTimeout
        End Get
        Set(ByVal value As Integer)
            dbTimeout = value
        End Set
    End Property

    ''' <summary>
    ''' The connection to the database.
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property Connection() As DbConnection
        Get
            Return dbConnection
        End Get
        Set(ByVal value As DbConnection)
            dbConnection = value
        End Set
    End Property

    ''' <summary>
    ''' Database name if multi-database server.
    ''' </summary>
    ''' <remarks></remarks>
    Public Overloads Property DatabaseName() As String
        Get
            Select Case dbType
                Case enumDBType.SQL_Server, enumDBType.Oracle, enumDBType.Firebird, enumDBType.MySQL
                    Return dbDatabaseName
                Case Else
                    Return ""
            End Select
        End Get
        Set(ByVal value As String)
            dbDatabaseName = value
        End Set
    End Property

    ''' <summary>
    ''' The type of database.
    ''' </summary>
    ''' <remarks></remarks>
    Public Overridable Property DatabaseType() As enumDBType
        Get
            Return dbType
        End Get
        Set(ByVal value As enumDBType)
            dbType = value
        End Set
    End Property

    ''' <summary>
    ''' The full path to the database file or server.
    ''' </summary>
    ''' <remarks></remarks>
    Public Property DataSource() As String
        Get
            Return dbDataSource
        End Get
        Set(ByVal value As String)
            dbDataSource = value
        End Set
    End Property

    ''' <summary>
    ''' The database password (if any).
    ''' </summary>
    ''' <remarks></remarks>
    Public Property Password() As String
        Get
            Return dbPassword
        End Get
        Set(ByVal value As String)
            dbPassword = value
        End Set
    End Property

    ''' <summary>
    ''' The username used to login to the server (if any).
    ''' </summary>
    ''' <remarks></remarks>
    Public Property UserName() As String
        Get
            Return dbUserName
        End Get
        Set(ByVal value As String)
            dbUserName = value
        End Set
    End Property

#End Region  'Properties

#Region "Add Table Functions"

    ''' <summary>
    ''' Creates a data table from a SQL select query.
    ''' </summary>
    ''' <param name="DataSet">The dataset that will hold the returned table.</param>
    ''' <param name="TableName">The name of the DataTable created by this function.</param>
    ''' <param name="SqlString">The SQL select statement used to create the table or view.</param>
    ''' <returns>The dataadapter pointer (used to update the data).</returns>
    ''' <remarks></remarks>
    Public Overloads Function AddTable(ByRef DataSet As DataSet, ByVal TableName As String, ByVal SqlString As String, ByVal ParamArray Args() As Object) As DbDataAdapter
        Dim dtReturnTable As New DataTable
        Dim db_da As DbDataAdapter = AddTableAdapter(dtReturnTable, SqlString, Args)
        If Not (db_da Is Nothing) Then

            'add table to dataset
            If DataSet Is Nothing Then
                DataSet = New DataSet
            End If

            If DataSet.Tables.Contains(TableName) Then
                DataSet.Tables(TableName).Dispose()
                DataSet.Tables.Remove(TableName)
            End If

            'Add temp table to dataset
            dtReturnTable.TableName = TableName
            DataSet.Tables.Add(dtReturnTable)
        End If

        'return dataadapter
        Return db_da

    End Function

    ''' <summary>
    ''' Runs a SQL select command, placing results in an unindexed DataTable.
    ''' </summary>
    ''' <param name="Table">The datatable to which the data adapter will point.</param>
    ''' <param name="SqlString">The SQL string to run.</param>
    ''' <param name="Args">Arguments to be placed in format list.</param>
    ''' <returns>The data table is filled in, so the return value does not need to be saved by the calling function.</returns>
    ''' <remarks></remarks>
    Private Function AddTableAdapter(ByRef Table As DataTable, ByVal SqlString As String, ByVal ParamArray Args() As Object) As DbDataAdapter
        Try
            Try
                SqlString = String.Format(SqlString, Args)
                dt = New DataTable
                Dim db_cb As DbCommandBuilder = Nothing

                If dbType = enumDBType.SQLite Then
                    'SQLite chokes when parentheses are used with joins
                    If SqlString.ToUpper.Contains("JOIN") Then
                        'Look for join queries of form "FROM (tablename) LEFT JOIN tablename2..."
                        If SqlString.Contains("FROM (") And SqlString.EndsWith(")") Then
                            SqlString = SqlString.Replace("FROM (", "FROM ")
                            SqlString = SqlString.Substring(0, SqlString.Length - 1)
                        End If

                        'Look for join queries of form "FROM ((TableName T1 LEFT JOIN TableName2 T2 ON T1.ID = T2.ID) LEFT JOIN TableName3 T3 on T1.ID = T3.ID)..."
                        SqlString = SqlString.Replace("FROM (((", "FROM ")
                        SqlString = SqlString.Replace("FROM ((", "FROM ")
                        SqlString = SqlString.Replace("FROM (", "FROM ")
                        SqlString = SqlString.Replace(") LEFT", " LEFT")
                        SqlString = SqlString.Replace(") GROUP", " GROUP")
                        SqlString = SqlString.Replace(") WHERE", " WHERE")
                        SqlString = SqlString.Replace(") ORDER", " ORDER")
                    End If
                End If

                db_da = Me.DataAdapter(SqlString)

                db_cb = CommandBuilder(db_da)
                db_da.ReturnProviderSpecificTypes = False
                db_da.SelectCommand.CommandTimeout = Me.CommandTimeout

                dbCancelled = False

                db_da.Fill(dt)

                If dbCancelled Then Return Nothing

                Connection.Close()

                Table = dt.Copy()
                dt.Dispose()

                Return db_da
            Catch ex As DbException
                If Not ex.Message.Contains("aborted") Then
                    Throw New DbSqlException(ex.Message, SqlString, ex)
                End If
                Return Nothing
            Catch ex As Exception
                Throw
            End Try
        Finally
            RaiseProgress(1, 1, "")
        End Try
    End Function

    ''' <summary>
    ''' Adds a table or view to the DataTable.
    ''' </summary>
    ''' <param name="Table">The table to be filled in.</param>
    ''' <param name="SqlString">The SQL select statement used to create the table or view.</param>
    ''' <returns>True if successful.</returns>
    ''' <remarks></remarks>
    Public Overloads Function AddTable(ByRef Table As DataTable, ByVal SqlString As String, ByVal ParamArray Args() As Object) As Boolean
        Try
            SqlString = String.Format(SqlString, Args)
            dt = New DataTable
            dt.Clear()

            Dim db_cb As DbCommandBuilder = Nothing

            Select Case dbType
                Case enumDBType.SQLite
                    'SQLite chokes when parentheses are used with joins
                    If SqlString.ToUpper.Contains("JOIN") Then
                        'Look for join queries of form "FROM (tablename) LEFT JOIN tablename2..."
                        If SqlString.Contains("FROM (") And SqlString.EndsWith(")") Then
                            SqlString = SqlString.Replace("FROM (", "FROM ")
                            SqlString = SqlString.Substring(0, SqlString.Length - 1)
                        End If

                        'Look for join queries of form "FROM ((TableName T1 LEFT JOIN TableName2 T2 ON T1.ID = T2.ID) LEFT JOIN TableName3 T3 on T1.ID = T3.ID)..."
                        SqlString = SqlString.Replace("FROM (((", "FROM ")
                        SqlString = SqlString.Replace("FROM ((", "FROM ")
                        SqlString = SqlString.Replace("FROM (", "FROM ")
                        SqlString = SqlString.Replace(") LEFT", " LEFT")
                        SqlString = SqlString.Replace(") GROUP", " GROUP")
                        SqlString = SqlString.Replace(") WHERE", " WHERE")
                        SqlString = SqlString.Replace(") ORDER", " ORDER")
                    End If
                Case enumDBType.MySQL
                    'Wrap MIN(DATE_TIME) and MAX(DATE_TIME) in TIMESTAMP()
                    For i As Integer = 1 To 2
                        Dim StrInTimestamp As String = Choose(i, "MIN", "MAX") & "(DATE_TIME)"
                        Dim intHit As Integer = SqlString.IndexOf(StrInTimestamp, StringComparison.OrdinalIgnoreCase)
                        If intHit <> -1 Then
                            SqlString = SqlString.Substring(0, intHit) & "TIMESTAMP(" & StrInTimestamp & ")" & SqlString.Substring(intHit + StrInTimestamp.Length)
                        End If
                    Next
            End Select

            'Create the table structure using a query that returns no records
            Dim SqlNullTableString As String = NullSQLString(SqlString)
            db_da = Me.DataAdapter(SqlNullTableString)

            db_cb = CommandBuilder(db_da)
            db_da.ReturnProviderSpecificTypes = False
            db_da.SelectCommand.CommandTimeout = Me.CommandTimeout
            db_da.Fill(dt)

            dbCancelled = False
            Dim reader As DbDataReader = Me.ExecuteReader(SqlString, CommandBehavior.Default)

            If reader Is Nothing Then Return False
            Dim i2 As Long = 0
            Do While reader.Read

                Dim row As DataRow = dt.NewRow
                For j As Integer = 0 To dt.Columns.Count - 1
                    row(j) = reader.GetValue(j)
                Next j

                'Add row to datatable
                dt.Rows.Add(row)

                If i2 Mod 100 = 0 Then
                    RaiseProgress(-1, 0, "Filling table...")

                    If dbCancelled Then
                        reader.Close()
                        dt.Dispose()
                        Return False
                    End If
                End If
                i2 += 1
            Loop
            reader.Close()

            'Copy table and dispose of adapter objects
            Table = dt.Copy()
            dt.Dispose()
            db_da.Dispose()
            Return True
        Catch x As DbException
            Throw New DbSqlException(x.Message, SqlString, x)
        Catch e As Exception
            Throw
        Finally
            RaiseProgress(1, 1, "")
        End Try

    End Function

    ''' <summary>
    ''' Creates a new DataTable based on a supplied SQL select statement.
    ''' </summary>
    ''' <param name="DataSet">The dataset that will receive the new table.</param>
    ''' <param name="TableName">The name to instruct this function to make the table.</param>
    ''' <returns>The dataadapter pointer (used to update the data).</returns>
    ''' <remarks></remarks>
    Public Overloads Function AddTable(ByRef DataSet As DataSet, ByVal TableName As String) As DbDataAdapter
        Return AddTable(DataSet, TableName, String.Format("Select * from {0}", TableName))
    End Function

    ''' <summary>
    ''' Begin an asynchronous table query.
    ''' </summary>
    ''' <param name="DataSet">The dataset with the query results.</param>
    ''' <param name="TableName">The table name in the dataset.</param>
    ''' <param name="SqlString">The SQL string to run.</param>
    Public Overloads Function AddTableAsync(ByRef DataSet As DataSet, ByVal TableName As String, ByVal SqlString As String) As DbDataAdapter
        Me.Cancelled = False
        bwAddTable = New BackgroundWorker
        With bwAddTable
            .WorkerSupportsCancellation = True

            Dim args As New Collection
            args.Add(DataSet)
            args.Add(TableName)
            args.Add(SqlString)

            bwAddTableDataAdapter = Nothing
            Me.IsQueryBusy = True
            .RunWorkerAsync(args)

            Do
                Threading.Thread.Sleep(500)
                Application.DoEvents()
                If Me.Cancelled Then
                    .CancelAsync()
                    .Dispose()
                    bwAddTable = Nothing
                    Me.Cancelled = False
                    Return Nothing
                End If
            Loop Until Me.IsQueryBusy = False
            bwAddTable.Dispose()
            bwAddTable = Nothing
        End With
        Return bwAddTableDataAdapter
    End Function

    Public Function AppendTable(ByVal DestTable As String, ByVal SourceTable As String) As Boolean
        Dim Ok As Boolean = True
        Dim SourceColList As List(Of String) = GetColumnList(SourceTable)
        Dim DestColList As List(Of String) = GetColumnList(DestTable)
        If SourceColList.Count <> DestColList.Count Then
            Ok = False
        Else
            For i As Integer = 0 To SourceColList.Count - 1
                If SourceColList(i) <> DestColList(i) Then
                    Ok = False
                    Exit For
                End If
            Next
        End If
        If Not Ok Then
            Throw New DbSqlException("Source and destination table structures are not identical.")
        End If
        If Not (TableExists(DestTable) And (TableExists(SourceTable) Or ViewExists(SourceTable))) Then
            Throw New DbSqlException("Source or destination table not found.")
        End If
        Return ExecuteNonQuery("INSERT INTO {0} SELECT * FROM {1}", FullTableName(DestTable), FullTableName(SourceTable)) <> -2
    End Function

    Private Function BytesToSingles(ByVal b() As Byte) As Single()
        Dim ThisSingleArray(CInt(b.Length / 4 - 1)) As Single
        Buffer.BlockCopy(b, 0, ThisSingleArray, 0, b.Length)
        Return ThisSingleArray
    End Function

    Private Function BytesToString(ByVal b() As Byte) As String
        Dim ThisSingleArray(CInt(b.Length / 4 - 1)) As Single
        Buffer.BlockCopy(b, 0, ThisSingleArray, 0, b.Length)
        Dim sb As New StringBuilder
        For j As Integer = 0 To ThisSingleArray.Length - 1
            If j <> 0 Then
                sb.Append(";")
            End If
            sb.Append(ThisSingleArray(j))
        Next
        Return sb.ToString
    End Function

    ''' <summary>
    ''' Returns the symbol used by this data provider to concatenate text strings (&amp;, +, ||, etc.)
    ''' </summary>
    ''' <returns>String concatenation symbol.</returns>
    ''' <remarks></remarks>
    Public Function Concat() As String
        Select Case dbType
            Case enumDBType.Paradox, enumDBType.Access, enumDBType.DBase, enumDBType.Excel, enumDBType.Text, enumDBType.CSV
                Return "&"
            Case enumDBType.SQL_Server
                Return "+"
            Case enumDBType.Oracle, enumDBType.Firebird, enumDBType.Firebird_Embedded, enumDBType.MySQL, enumDBType.SQLite
                Return "||"
            Case Else
                Return ""
        End Select
    End Function

    ''' <summary>
    ''' Creates a new database, where applicable (not always).
    ''' </summary>
    ''' <param name="DatabaseName">The fully qualified database name. Can be modified in routine.</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Overridable Function CreateDatabase(ByRef DatabaseName As String) As Boolean
        Throw New DbSqlException("This data provider does not include a means to perform database creation. This function is provided by the database administrator using separate tools.")
    End Function

    Private Function GetFieldList(ByVal dtTemplate As DataTable) As List(Of String)
        Dim colName As String
        Dim colTypeList As New List(Of String)
        Dim colNameList As New List(Of String)
        Try
            For Each thisColumn As DataColumn In dtTemplate.Columns
                With thisColumn
                    colName = Me.GetValidObjectName(.ColumnName) & " "
                    If Me.DatabaseType = enumDBType.Access Then
                        colName = "[" & colName.Trim & "] "
                    End If
                    If .DataType Is GetType(String) Then
                        Select Case dbType
                            Case enumDBType.SQL_Server
                                colName &= "VARCHAR(" & IIf(.MaxLength = -1, 255, .MaxLength) & ")"
                            Case enumDBType.Oracle
                                colName &= "VARCHAR2(" & IIf(.MaxLength = -1, 255, .MaxLength) & ")"
                            Case enumDBType.DBase
                                colName &= "VARCHAR(" & IIf(.MaxLength = -1, 254, .MaxLength) & ")"
                            Case enumDBType.Access
                                colName &= IIf(.MaxLength > 250 Or .MaxLength = -1, "MEMO", "VARCHAR(" & IIf(.MaxLength = -1, 255, .MaxLength) & ")")
                            Case enumDBType.Paradox
                                colName &= IIf(.MaxLength > 3 Or .MaxLength = -1, "VAR", "") & "CHAR" & "(" & IIf(.MaxLength = -1 Or .MaxLength > 255, 255, .MaxLength) & ")"
                            Case Else
                                colName &= IIf(.MaxLength > 3 Or .MaxLength = -1, "VAR", "") & "CHAR" & "(" & IIf(.MaxLength = -1, 255, .MaxLength) & ")"
                        End Select
                    ElseIf .DataType Is GetType(Double) Or .DataType Is GetType(Single) Or .DataType Is GetType(Decimal) Then
                        Select Case dbType
                            Case enumDBType.Paradox, enumDBType.Access, enumDBType.DBase, enumDBType.Excel, enumDBType.Text, enumDBType.CSV
                                colName &= "SINGLE"
                            Case enumDBType.Oracle
                                colName &= "BINARY_DOUBLE"
                            Case enumDBType.MySQL
                                colName &= "DECIMAL(12,4)"
                            Case Else
                                colName &= "FLOAT"
                        End Select
                    ElseIf .DataType Is GetType(Int32) Or .DataType Is GetType(Int64) Or .DataType Is GetType(Int16) Or .DataType Is GetType(Integer) Then
                        Select Case dbType
                            Case enumDBType.Oracle
                                colName &= "NUMBER(8)"
                            Case Else
                                colName &= "INT"
                        End Select
                    ElseIf .DataType Is GetType(Boolean) Then
                        Select Case dbType
                            Case enumDBType.Paradox, enumDBType.Access, enumDBType.SQL_Server, enumDBType.DBase, enumDBType.Excel, enumDBType.Text, enumDBType.CSV
                                colName &= "BIT"
                            Case enumDBType.Firebird, enumDBType.Firebird_Embedded
                                colName &= "SMALLINT"
                            Case enumDBType.Oracle
                                colName &= "NUMBER(1)"
                            Case Else
                                colName &= "BOOL"
                        End Select
                    ElseIf .DataType Is GetType(Date) Then
                        Select Case dbType
                            Case enumDBType.Firebird, enumDBType.Firebird_Embedded
                                colName &= "TIMESTAMP"
                            Case enumDBType.Oracle
                                colName &= "DATE"
                            Case Else
                                colName &= "DATETIME"
                        End Select
                    ElseIf .DataType Is GetType(Byte()) Then
                        colName &= "BLOB"
                    Else
                        Debug.Assert(False)
                    End If
                    colTypeList.Add(colName)

                End With
            Next
            Return colTypeList
        Catch ex As Exception
            Throw New DbSqlException("Unable to upgrade table.", ex)
        End Try
    End Function

    ''' <summary>
    ''' Updates table to new database structure.
    ''' </summary>
    ''' <param name="TableName">The table name.</param>
    ''' <param name="dtTemplate">The modern table structure to which the old table should be converted.</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function UpgradeTable(ByVal TableName As String, ByVal dtTemplate As DataTable) As Boolean
        Dim SqlString As String = ""
        Try
            If Not TableExists(TableName) Then
                Return True
            End If

            Dim colNamesOld As List(Of String) = GetColumnList(TableName)
            Dim colNamesNew As List(Of String) = GetFieldList(dtTemplate)

            If DatabaseType = enumDBType.Paradox Then
                Return UpgradeTableBruteForce(TableName, dtTemplate)
            End If

            For j As Integer = dtTemplate.Columns.Count - 1 To 0 Step -1
                If colNamesOld.Contains(dtTemplate.Columns(j).ColumnName.ToUpper) Then
                    colNamesNew.RemoveAt(j)    'If already has field, delete from list
                End If
            Next
            For Each s1 As String In colNamesNew
                'Add each new field to the table
                Dim sbAddString As String = ""
                Select Case DatabaseType
                    Case enumDBType.Firebird, enumDBType.MySQL, enumDBType.SQLite
                        sbAddString = "ALTER TABLE {0} ADD COLUMN {1}"
                    Case enumDBType.Oracle
                        sbAddString = "ALTER TABLE {0} ADD ({1})"
                    Case Else
                        sbAddString = "ALTER TABLE {0} ADD {1}"
                End Select
                SqlString = String.Format(sbAddString, FullTableName(TableName), s1)
                If ExecuteNonQuery(SqlString) = -2 Then Throw New DbSqlException("An error occurred while trying to upgrade the table.", SqlString)
            Next

            'Delete fields in old table not used in new design
            Dim TempList As New List(Of String)
            For j As Integer = 0 To dtTemplate.Columns.Count - 1
                TempList.Add(dtTemplate.Columns(j).ColumnName.ToUpper)
            Next
            For Each s1 As String In colNamesOld
                If Not TempList.Contains(s1) Then
                    'If old field not used in new database, delete it
                    If GetIndexList(TableName).Contains(s1) Then Throw New Exception(String.Format("Unable to upgrade table {0} because the changed field ({1}) is a primary key. This indicates a serious problem with your table which will require that you delete it and rebuild it using the Database Explorer.", TableName, s1))

                    Dim sbAddString As String = ""
                    Select Case DatabaseType
                        Case enumDBType.Firebird, enumDBType.MySQL
                            sbAddString = "ALTER TABLE {0} DROP COLUMN {1}"
                        Case enumDBType.Oracle
                            sbAddString = "ALTER TABLE {0} DROP ({1})"
                        Case enumDBType.SQLite
                            Return UpgradeTableBruteForce(TableName, dtTemplate)
                        Case Else
                            sbAddString = "ALTER TABLE {0} DROP {1}"
                    End Select
                    SqlString = String.Format(sbAddString, FullTableName(TableName), s1)
                    If ExecuteNonQuery(SqlString) = -2 Then Throw New DbSqlException("An error occurred while trying to upgrade the table.", SqlString)
                End If
            Next
            Return UpdateRecord(TableName)

        Catch exDB As DbSqlException
            Throw
        Catch ex As Exception
            Throw New DbSqlException("Unable to upgrade table.", SqlString, ex)
        End Try
    End Function

    ''' <summary>
    ''' Upgrades table by exporting it and creating a new table. Used for databases that do not support changing table structure.
    ''' </summary>
    ''' <param name="TableName">The name of the table to be upgraded.</param>
    ''' <param name="dtTemplate">The template DataTable that specifies the table structure.</param>
    ''' <param name="MustBeUpdateable">Whether or not we need updateability (alters primary key).</param>
    ''' <returns>True if the table was successfully upgraded.</returns>
    ''' <remarks></remarks>
    Public Function UpgradeTableBruteForce(ByVal TableName As String, ByVal dtTemplate As DataTable, Optional ByVal MustBeUpdateable As Boolean = True) As Boolean
        Dim ExportFileName As String = ""
        If ExportTable(TableName, ExportFileName) Then
            DropTable(TableName)
            If ImportTable(TableName, ExportFileName, dtTemplate, False, False, MustBeUpdateable) AndAlso UpdateRecord(TableName) Then
                Return True
            Else
                Return False
            End If
        Else
            Return False
        End If
    End Function

    Private Function UpdateRecord(ByVal TableName As String) As Boolean
        If GetColumnList(TableName).Contains("CREATE_UPDATE") Then
            If Not dbConnection.State = ConnectionState.Open Then dbConnection.Open()
            Dim SqlString As String = String.Format("UPDATE {0} SET CREATE_UPDATE={1} WHERE CREATE_UPDATE IS NULL", FullTableName(TableName), ParameterName("Create_Update"))
            Dim Trans As DbTransaction = dbConnection.BeginTransaction
            Dim cmd As DbCommand = dbConnection.CreateCommand
            With cmd
                .Transaction = Trans
                .CommandText = SqlString
                .Parameters.Add(Parameter(cmd, "Create_Update", GetType(Date)))
                .Parameters("Create_Update").Value = Now
                .Prepare()
                .ExecuteNonQuery()
            End With
            Trans.Commit()
            Trans.Dispose()
            If dbConnection.State <> ConnectionState.Closed Then dbConnection.Close()
        End If
        Return True
    End Function

    ''' <summary>
    ''' Checks to see if table exists and is correct structure.
    ''' </summary>
    ''' <param name="TableName">The new table name (cannot be full name).</param>
    ''' <param name="dtTemplate">The template DataTable specifying design of the table to be created.</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function CheckTableStructure(ByVal TableName As String, ByVal dtTemplate As DataTable) As Boolean
        Dim ColNammesOld As List(Of String) = GetColumnList(TableName)
        Dim ColNammesNew As New List(Of String)
        For j As Integer = 0 To dtTemplate.Columns.Count - 1
            ColNammesNew.Add(GetValidObjectName(dtTemplate.Columns(j).ColumnName.ToUpper))
        Next

        For Each s As String In ColNammesOld
            If s = "RECID" And Not IsPrimaryKeyRequired() Then Return False
            If Not ColNammesNew.Contains(s) Then Return False
        Next

        For Each s As String In ColNammesNew
            If (s = "RECID" Or s = "AGENCY" Or s = "CREATE_UPDATE") And dbType = enumDBType.Paradox Then
                'These fields need not exist in Paradox tables
            ElseIf s = "RECID" Then
                'RECID need not exist
            Else
                If Not ColNammesOld.Contains(s) Then Return False
            End If
        Next

        Return True
    End Function

    ''' <summary>
    ''' Upgrades table by copying its data into a new table built from the template.
    ''' </summary>
    ''' <param name="TableName">The name of the table to be upgraded.</param>
    ''' <param name="dtTemplate">The template DataTable that specifies the table structure.</param>
    ''' <param name="MustBeUpdateable">Whether or not we need updateability (alters primary key).</param>
    ''' <returns>True if the table was successfully upgraded.</returns>
    ''' <remarks></remarks>
    Public Function UpgradeDataTable(ByVal TableName As String, ByVal dtTemplate As DataTable, Optional ByVal MustBeUpdateable As Boolean = True) As Boolean
        Dim SqlString As String = ""
        Try
            If Not TableExists(TableName) Then
                Return True
            End If

            'Create the temporary table based on the new template
            Dim strTempTableName As String = FullTableName("TEMP_" & RemoveBrackets(TableName))
            If TableExists(strTempTableName) Then DropTable(strTempTableName)
            If Not CreateTable(strTempTableName, dtTemplate, MustBeUpdateable) Then Return False

            'Generate the list of matching fields
            Dim ColNammesOld As List(Of String) = GetColumnList(TableName)
            Dim ColNammesNew As List(Of String) = GetColumnList(strTempTableName)
            If Not Me.IsPrimaryKeyRequired Then ColNammesNew.Remove("RECID")
            Dim SourceCSV As String = ""
            For Each s As String In ColNammesNew
                If Not SourceCSV = "" Then SourceCSV &= ","
                If ColNammesOld.Contains(s) Then SourceCSV &= s Else SourceCSV &= "NULL"
            Next

            'Copy the data into the temporary table
            SqlString = String.Format("INSERT INTO {0} ({1}) SELECT {2} FROM {3}", strTempTableName, ArrayToCSV(ColNammesNew), SourceCSV, FullTableName(TableName))
            Dim i As Integer = ExecuteNonQuery(SqlString)
            If i = -2 Then Throw New DbSqlException("An error occurred while trying to upgrade the table.", SqlString)
            DropTable(TableName)
            If Not RenameTable(strTempTableName, TableName, dtTemplate) Then Return False

            Return True
        Catch exDB As DbSqlException
            Throw
        Catch e As Exception
            Throw New DbSqlException("Unable to upgrade table.", SqlString, e)
        End Try
    End Function

#End Region  'Add Table Functions

#Region "Table Structure"

    ''' <summary>
    ''' Creates a table based on specified field/index names and types in data table template.
    ''' </summary>
    ''' <param name="TableName">The table name.</param>
    ''' <param name="dtTemplate">A datatable used to define the structure of the table.</param>
    ''' <param name="MustBeUpdateable">True if we will later be updating or inserting records.</param>
    ''' <returns>True if successful.</returns>
    ''' <remarks></remarks>
    Public Function CreateTable(ByRef TableName As String, ByVal dtTemplate As DataTable, Optional ByVal MustBeUpdateable As Boolean = True) As Boolean
        Dim SQL As String = ""
        Dim Result As Integer
        Try
            If TableExists(FullTableName(TableName)) Then
                ExecuteNonQuery("DELETE FROM " & FullTableName(TableName))
                Return True
            End If

            Dim ColStringNoIdx As List(Of String) = GetFieldList(dtTemplate)

            'Determine which fields are keys
            Dim ColKeys As New List(Of String)
            For i As Integer = 0 To dtTemplate.Columns.Count - 1
                Dim clmTemp As DataColumn = dtTemplate.Columns(i)
                With clmTemp
                    If MustBeUpdateable And IsPrimaryKey(dtTemplate, clmTemp) Then
                        Select Case dbType
                            Case enumDBType.Paradox, enumDBType.DBase, enumDBType.Excel, enumDBType.Text, enumDBType.CSV
                                'do nothing
                            Case Else
                                ColStringNoIdx(i) &= " NOT NULL"
                        End Select
                        ColKeys.Add(Me.GetValidObjectName(.ColumnName))
                    End If
                End With
            Next

            If MustBeUpdateable And ColKeys.Count > 0 Then
                Select Case dbType
                    Case enumDBType.Paradox
                        SQL = String.Format("CREATE TABLE {0} ({1})", FullTableName(TableName), ArrayToCSV(ColStringNoIdx.ToArray))
                        Result = ExecuteNonQuery(SQL)
                        If Not Result = -2 Then
                            SQL = String.Format("CREATE UNIQUE INDEX {0} ON {0} ({1}) WITH PRIMARY", FullTableName(TableName), ArrayToCSV(ColKeys.ToArray))
                            Result = ExecuteNonQuery(SQL)
                        End If
                    Case enumDBType.DBase, enumDBType.Excel, enumDBType.Text, enumDBType.CSV
                        'No primary keys in these file types
                        SQL = String.Format("CREATE TABLE {0} ({1})", FullTableName(TableName), ArrayToCSV(ColStringNoIdx.ToArray))
                        Result = ExecuteNonQuery(SQL)
                    Case Else
                        SQL = String.Format("CREATE TABLE {0} ({1}, PRIMARY KEY ({2}))", FullTableName(TableName), ArrayToCSV(ColStringNoIdx), ArrayToCSV(ColKeys))
                        Result = ExecuteNonQuery(SQL)
                End Select
            Else
                'If table is not updatable
                SQL = String.Format("CREATE TABLE {0} ({1})", FullTableName(TableName), ArrayToCSV(ColStringNoIdx))
                Result = ExecuteNonQuery(SQL)
            End If

            If Result = -2 Then
                Throw New DbSqlException("An error occurred while trying to create the table.", SQL)
            Else
                Return True
            End If
        Catch exDB As DbSqlException
            Throw
        Catch ex As Exception
            Throw New DbSqlException("Unable to create table.", SQL, ex)
        End Try

    End Function

    ''' <summary>
    ''' Creates a table based on specified field/index names and types.
    ''' </summary>
    ''' <param name="TableName">The table name.</param>
    ''' <param name="ColumnNames">Names of columns.</param>
    ''' <param name="ColumnTypes">Types of columns.</param>
    ''' <returns>True if successful.</returns>
    ''' <remarks></remarks>
    Public Function CreateTable(ByRef TableName As String, ByVal ColumnNames() As String, ByVal ColumnTypes() As enumColType) As Boolean
        Dim SQL As String = ""
        Try

            If TableExists(TableName) Then Return True

            Dim colTypeList As New List(Of String)
            For i As Integer = 0 To ColumnNames.Length - 1
                Dim colTypeName As String = ColumnNames(i) & " "
                If ColumnTypes(i) = enumColType.String Then
                    Select Case dbType
                        Case enumDBType.DBase
                            colTypeName &= "VARCHAR(254)"
                        Case Else
                            colTypeName &= "VARCHAR(255)"
                    End Select
                ElseIf ColumnTypes(i) = enumColType.Double Then
                    Select Case dbType
                        Case enumDBType.Paradox, enumDBType.Access, enumDBType.DBase, enumDBType.Excel, enumDBType.Text, enumDBType.CSV
                            colTypeName &= "SINGLE"
                        Case enumDBType.Oracle
                            colTypeName &= "BINARY_DOUBLE"
                        Case enumDBType.MySQL
                            colTypeName &= "DECIMAL(12,4)"
                        Case Else
                            colTypeName &= "FLOAT"
                    End Select
                ElseIf ColumnTypes(i) = enumColType.Integer Then
                    Select Case dbType
                        Case enumDBType.Oracle
                            colTypeName &= "NUMBER(8)"
                        Case Else
                            colTypeName &= "INT"
                    End Select
                ElseIf ColumnTypes(i) = enumColType.Boolean Then
                    Select Case dbType
                        Case enumDBType.Paradox, enumDBType.Access, enumDBType.SQL_Server, enumDBType.DBase, enumDBType.Excel, enumDBType.Text, enumDBType.CSV
                            colTypeName &= "BIT"
                        Case enumDBType.Firebird, enumDBType.Firebird_Embedded
                            colTypeName &= "SMALLINT"
                        Case enumDBType.Oracle
                            colTypeName &= "NUMBER(1)"
                        Case Else
                            colTypeName &= "BOOL"
                    End Select
                ElseIf ColumnTypes(i) = enumColType.Date Then
                    Select Case dbType
                        Case enumDBType.Firebird, enumDBType.Firebird_Embedded
                            colTypeName &= "TIMESTAMP"
                        Case enumDBType.Oracle
                            colTypeName &= "DATE"
                        Case Else
                            colTypeName &= "DATETIME"
                    End Select
                End If
                colTypeList.Add(colTypeName)
            Next i

            SQL = String.Format("CREATE TABLE {0} ({1})", FullTableName(TableName), ArrayToCSV(colTypeList))
            Dim i2 As Integer = ExecuteNonQuery(SQL)
            If i2 = -2 Then
                Throw New DbSqlException("An error occurred while trying to create the table.", SQL)
            End If

            'Assumes that the first column is the primary key
            If dbType = enumDBType.Paradox And ColumnNames(0).ToUpper = "RECID" Then
                SQL = String.Format("CREATE UNIQUE INDEX {0} ON {0} ({1}) WITH PRIMARY", FullTableName(TableName), "RECID")
                i2 = ExecuteNonQuery(SQL)
                If i2 = -2 Then
                    Throw New DbSqlException("An error occurred while trying to create the primary index.", SQL)
                End If
                Return True
            End If
            Return True
        Catch e As Exception
            Throw
        End Try
    End Function

#End Region  'Table Structure

#Region "Value Formatting"
    ''' <summary>
    ''' Converts an array of values to a formatted CSV string.
    ''' </summary>
    ''' <param name="ObjList">The array of values.</param>
    ''' <returns>The formatted CSV string.</returns>
    ''' <remarks></remarks>
    Public Function ValueList(ByVal ParamArray ObjList() As Object) As String
        Dim s As String = ""
        Dim thisobj As Object
        For Each thisobj In ObjList
            If s <> "" Then s &= ","
            If TypeOf thisobj Is String Then
                s &= TextString(thisobj)
            ElseIf TypeOf thisobj Is Boolean Then
                s &= Logical(thisobj)
            ElseIf TypeOf thisobj Is Date Then
                s &= DateTime(thisobj)
            Else
                s &= Numeric(thisobj)
            End If
        Next
        Return s
    End Function

    ''' <summary>
    ''' Returns properly formatted DateTime for current data provider.
    ''' </summary>
    ''' <param name="DateTimeValue">The datetime to be formatted (or nothing for "NULL" keyword).</param>
    ''' <returns>The formatted date/time string.</returns>
    ''' <remarks></remarks>
    Public Function DateTime(ByVal DateTimeValue As Object) As String
        If DateTimeValue Is Nothing OrElse IsDBNull(DateTimeValue) OrElse DateTimeValue.ToString = "" Then
            Return "NULL"
        Else
            Select Case dbType
                Case enumDBType.Paradox, enumDBType.Access, enumDBType.DBase, enumDBType.Excel, enumDBType.Text, enumDBType.CSV
                    Return String.Format(System.Globalization.CultureInfo.InvariantCulture, "#{0:MM/dd/yyyy HH:mm}#", CDate(DateTimeValue))
                Case enumDBType.SQLite
                    Return String.Format(System.Globalization.CultureInfo.InvariantCulture, "'{0:yyyy-MM-dd HH:mm:ss.fffffff}'", CDate(DateTimeValue))
                Case enumDBType.Oracle
                    Return String.Format(System.Globalization.CultureInfo.InvariantCulture, "TIMESTAMP '{0:yyyy-MM-dd HH:mm:00}'", CDate(DateTimeValue))
                Case enumDBType.MySQL
                    Return String.Format(System.Globalization.CultureInfo.InvariantCulture, "'{0:yyyy-MM-dd HH:mm:00}'", CDate(DateTimeValue))
                Case Else
                    Return String.Format(System.Globalization.CultureInfo.InvariantCulture, "'{0:MM/dd/yyyy HH:mm}'", CDate(DateTimeValue))
            End Select
        End If
    End Function

#End Region  'Value Formatting

#Region "Value Formatting"

    ''' <summary>
    ''' Returns a properly formatted string for SQL value.
    ''' </summary>
    ''' <param name="Text">The string to be formatted (or nothing for "NULL" keyword).</param>
    ''' <returns>The modified text, enclosed by single quotation marks (or "NULL" keyword without quotes).</returns>
    ''' <remarks></remarks>
    Public Function TextString(ByVal Text As Object) As String
        If Text Is Nothing OrElse IsDBNull(Text) Then
            Return "NULL"
        Else
            Return String.Format("'{0}'", CStr(Text).Replace("'", "''"))
        End If
    End Function

    ''' <summary>
    ''' Returns a properly formatted string for SQL numeric value.
    ''' </summary>
    ''' <param name="Value">The number to be formatted (or nothing for "NULL" keyword).</param>
    ''' <returns>The modified number, without quotes.</returns>
    ''' <remarks></remarks>
    Public Function Numeric(ByVal Value As Object) As String
        If Value Is Nothing OrElse IsDBNull(Value) OrElse CSng(Value) <= Single.MinValue Then
            Return "NULL"
        Else
            Return String.Format("{0}", Convert.ToString(Value, System.Globalization.CultureInfo.InvariantCulture))
        End If
    End Function

    ''' <summary>
    ''' Returns a properly formatted number for SQL logical field (null, 0, or 1).
    ''' </summary>
    ''' <param name="True_False">The SQL value to be formatted (or nothing for "NULL" keyword).</param>
    ''' <returns>The "NULL" or value string.</returns>
    ''' <remarks></remarks>
    Public Function Logical(ByVal True_False As Object) As String
        If True_False Is Nothing OrElse IsDBNull(True_False) Then
            Return "NULL"
        Else
            Select Case dbType
                Case enumDBType.Paradox, enumDBType.Access, enumDBType.SQL_Server, enumDBType.Oracle, enumDBType.Firebird, _
                     enumDBType.Firebird_Embedded, enumDBType.MySQL, enumDBType.SQLite, enumDBType.DBase, enumDBType.Excel, enumDBType.Text, enumDBType.CSV
                    Return IIf(CBool(True_False), "1", "0")
                Case Else
                    Debug.Assert(False)
                    Return IIf(CBool(True_False), "'True'", "'False'")
            End Select
        End If
    End Function

    ''' <summary>
    ''' Returns the SQL expression that formats a date field for the current database as MM/DD/YYYY.
    ''' </summary>
    ''' <param name="DateTimeFieldName">The name of the DateTime field.</param>
    ''' <returns>The sql command to generate the date/time.</returns>
    Public Function DateFormat(ByVal DateTimeFieldName As String) As String
        Select Case dbType
            Case enumDBType.Paradox, enumDBType.Access, enumDBType.DBase, enumDBType.Excel, enumDBType.Text, enumDBType.CSV
                Return String.Format("FORMAT({0},'MM/DD/YYYY')", DateTimeFieldName)
            Case enumDBType.SQLite
                Return String.Format("strftime('%m/%d/%Y',{0})", DateTimeFieldName)
            Case enumDBType.Firebird, enumDBType.Firebird_Embedded
                Return String.Format("CAST(EXTRACT(MONTH FROM {0}) AS VARCHAR(2)) || '/' || CAST(EXTRACT(DAY FROM {0}) AS VARCHAR(2)) || '/' || CAST(EXTRACT(YEAR FROM {0}) AS VARCHAR(4))", DateTimeFieldName)
            Case enumDBType.Oracle
                Return String.Format("TO_CHAR({0},'MM/DD/YYYY')", DateTimeFieldName)
            Case enumDBType.MySQL
                Return String.Format("DATE_FORMAT({0},'%m/%d/%Y')", DateTimeFieldName)
            Case enumDBType.SQL_Server
                Return String.Format("CONVERT(VARCHAR(10), {0}, 101)", DateTimeFieldName)
            Case Else
                Return DateTimeFieldName
        End Select
    End Function

    ''' <summary>
    ''' Returns the SQL expression that formats a numeric field for the current database.
    ''' </summary>
    ''' <param name="NumericFieldName">The name of the numeric field.</param>
    ''' <param name="NumDecimals">The number of decimal places.</param>
    ''' <returns>The sql command to generate the number field.</returns>
    Public Function NumberFormat(ByVal NumericFieldName As String, ByVal NumDecimals As Integer) As String
        Select Case dbType
            Case enumDBType.Paradox, enumDBType.Access, enumDBType.DBase, enumDBType.Excel, enumDBType.Text, enumDBType.CSV
                Return String.Format("FORMAT({0},'#.{1}')", NumericFieldName, "0".PadRight(NumDecimals, "0"c))
            Case enumDBType.SQLite
                Return String.Format("ROUND({0},{1})", NumericFieldName, NumDecimals)
            Case enumDBType.Firebird, enumDBType.Firebird_Embedded
                Return String.Format("CAST(CAST({0} AS DECIMAL(20,{1})) AS VARCHAR(20))", NumericFieldName, NumDecimals)
            Case enumDBType.Oracle
                Return String.Format("TRIM(TO_CHAR({0},'9999999999.{1}'))", NumericFieldName, "9".PadRight(NumDecimals, "9"c))
            Case enumDBType.MySQL
                Return String.Format("CAST(CAST({0} AS DECIMAL(20,{1})) AS CHAR)", NumericFieldName, NumDecimals)
            Case enumDBType.SQL_Server
                Return String.Format("CAST(CAST({0} AS DECIMAL(20,{1})) AS VARCHAR)", NumericFieldName, NumDecimals)
            Case Else
                Return NumericFieldName
        End Select
    End Function

#End Region  'Value Formatting

#Region "Table Tools"

    ''' <summary>
    ''' Exports the table to be changed into an ASCII file.
    ''' </summary>
    ''' <param name="TableName">The name of the table or view to be exported.</param>
    ''' <param name="ExportFileName">The name of the fully qualified filename for export file (or blank to create temp file - passed back via this ByRef parameter).</param>
    ''' <param name="SQLString">Used to override SELECT string.</param>
    ''' <returns>True if successful.</returns>
    ''' <remarks></remarks>
    Public Overridable Function ExportTable(ByVal TableName As String, ByRef ExportFileName As String, Optional ByVal SQLString As String = "") As Boolean
        Cancelled = False

        Dim drCommand As DbDataReader
        Dim colInfo As DataTable
        Dim txtFields As String()
        Dim vrtFields As String()
        Dim mxlFields As String()
        Dim curFields As String()
        Dim tickCount As Date
        Dim recCount As Long
        Dim recNum As Long
        Dim selectString As String
        Dim delimitedValues As Object()
        Dim sw As StreamWriter
        Dim byBits() As Byte

        'Make sure connection is open
        If Not OpenConnection() Then Return False

        RaiseProgress(0, 100, String.Format("Exporting {0}...", Proper(TableName)))

        selectString = SQLString
        If selectString = "" Then
            recCount = Me.GetRecordCount(TableName)
            selectString = String.Format("SELECT * FROM {0}", FullTableName(TableName))
        Else
            recCount = -1
        End If

        drCommand = ExecuteReader(selectString)
        If drCommand Is Nothing Then Return False

        ReDim delimitedValues(drCommand.FieldCount - 1)
        If ExportFileName = "" Then
            ExportFileName = My.Computer.FileSystem.GetTempFileName
        End If
        sw = New StreamWriter(ExportFileName, False)
        Try

        'Write headers
        recNum = 0
        colInfo = drCommand.GetSchemaTable
        ReDim txtFields(colInfo.Rows.Count - 1)
        ReDim mxlFields(colInfo.Rows.Count - 1)
        ReDim vrtFields(colInfo.Rows.Count - 1)
        ReDim curFields(colInfo.Rows.Count - 1)
        For i As Integer = 0 To colInfo.Rows.Count - 1
            sw.Write(IIf(i = 0, "", vbTab) & colInfo.Rows(i).Item("ColumnName"))
        Next
        sw.WriteLine()

        'Write table records
        tickCount = Now

        Do While drCommand.Read()
            If recNum = 0 OrElse Now.Subtract(tickCount).TotalSeconds > 1 Then
                RaiseProgress(CInt(recNum), CInt(recCount), String.Format("Extracting record {0}{1}{2}", recNum, IIf(recCount = -1, "", " of " & recCount), IIf(TableName = "", "", " from " & TableName)))
                If Cancelled Then
                    sw.Close()
                    drCommand.Close()
                    drCommand.Dispose()
                    Return False
                End If
                tickCount = Now
            End If
            recNum += 1

            If delimitedValues Is Nothing Then
                ReDim delimitedValues(drCommand.FieldCount - 1)
            End If
            drCommand.GetValues(delimitedValues)
            For i As Short = 0 To delimitedValues.Length - 1
                'Write out fields to export file
                If i > 0 Then
                    sw.Write(vbTab)
                End If

                If TypeOf (delimitedValues(i)) Is Boolean Then
                    sw.Write(IIf(CBool(delimitedValues(i)), 1, 0))
                ElseIf TypeOf (delimitedValues(i)) Is Date Then
                    sw.Write(String.Format("{0:yyyy-MM-dd HH:mm}", delimitedValues(i)))
                ElseIf TypeOf (delimitedValues(i)) Is String Then
                    sw.Write(CStr(TestNull(delimitedValues(i), "")).Replace(vbTab, "").Replace(vbCr, "").Replace(vbLf, ""))
                ElseIf TypeOf (delimitedValues(i)) Is Byte() Then
                    byBits = CType(delimitedValues(i), Byte())
                    sw.Write(BytesToString(byBits))
                Else
                    If IsDBNull(delimitedValues(i)) Then
                        sw.Write("")
                    Else
                        sw.Write(Val(delimitedValues(i)))
                    End If
                End If
            Next
            sw.WriteLine()
            If Cancelled Then Return False
        Loop
        Finally
            sw.Close()
            drCommand.Close()
        End Try

        drCommand.Dispose()
        RaiseEvent Progress(100, 100, "")

        Return True
    End Function

    ''' <summary>
    ''' Returns the fully qualified table name (including schema) if returned by GetTableList function.
    ''' </summary>
    ''' <param name="TableName">Used as the base for the return value.</param>
    ''' <returns></returns>
    ''' <remarks>Don't call this function until after the database has been configured and you have established a datasource.</remarks>
    Public Overridable Function FullTableName(ByVal TableName As String) As String
        Select Case dbType
            Case enumDBType.Oracle, enumDBType.Firebird, enumDBType.Firebird_Embedded, enumDBType.MySQL
                Return TableName
            Case Else
                Return "[" & RemoveBrackets(TableName) & "]"
        End Select
    End Function

    Public Overridable Function GetColumnList(ByVal TableName As String) As List(Of String)
        Dim SortCol As New SortedDictionary(Of Integer, String)
        Dim ColNames As New List(Of String)
        Try
            Dim TableSchema As DataTable = Nothing
            If Not OpenConnection() Then Return Nothing

            If dbType = enumDBType.Text Or dbType = enumDBType.CSV Then
                TableSchema = dbConnection.GetSchema("Columns", New String() {Nothing, Nothing, TableName})
            Else
                If dbDatabaseName = "" OrElse dbType = enumDBType.MySQL OrElse dbType = enumDBType.Oracle Then
                    TableSchema = dbConnection.GetSchema("Columns")
                Else
                    TableSchema = dbConnection.GetSchema("Columns", New String() {dbDatabaseName})
                End If
            End If

            'Get the sort order and column name
            For Each tRow As DataRow In TableSchema.Rows
                Dim tName As String = CStr(tRow.Item("Table_Name"))
                Dim cName As String = CStr(tRow.Item("Column_Name"))
                Dim Ordinal As Integer = CInt(tRow.Item("Ordinal_Position"))

                If tName.Equals(RemoveBrackets(TableName), StringComparison.OrdinalIgnoreCase) AndAlso Not SortCol.ContainsKey(Ordinal) Then
                    SortCol.Add(Ordinal, cName.ToUpper)
                End If

            Next

            'Make the ordered list
            For Each cName As KeyValuePair(Of Integer, String) In SortCol
                ColNames.Add(cName.Value)
            Next
            Return ColNames
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns a list of all indexed field names.
    ''' </summary>
    ''' <param name="TableName">The name of the table to examine.</param>
    ''' <returns>The collection of indexed field names.</returns>
    ''' <remarks></remarks>
    Public Overridable Function GetIndexList(ByVal TableName As String) As List(Of String)
        Dim thisRecord As DataRow
        Dim ColumnName As String, tName As String

        Try
            If Not OpenConnection() Then Return Nothing

            Dim IndexSchema As DataTable = Nothing
            Select Case dbType
                Case enumDBType.SQL_Server, enumDBType.Oracle, enumDBType.Firebird, enumDBType.Firebird_Embedded, enumDBType.MySQL, enumDBType.SQLite
                    IndexSchema = dbConnection.GetSchema("IndexColumns")
                Case Else
                    If dbDatabaseName <> "" Then
                        IndexSchema = dbConnection.GetSchema("Indexes", New String() {dbDatabaseName})
                    Else
                        IndexSchema = dbConnection.GetSchema("Indexes")
                    End If
            End Select

            Dim colNames As New List(Of String)
            For Each thisRecord In IndexSchema.Rows
                tName = CStr(thisRecord("Table_Name"))
                ColumnName = CStr(thisRecord("Column_Name"))
                If tName.Equals(TableName, StringComparison.OrdinalIgnoreCase) Then
                    colNames.Add(ColumnName.ToUpper)
                End If
            Next
            Return colNames
        Catch ex As Exception
            Throw
        Finally
            If dbConnection.State <> ConnectionState.Closed Then dbConnection.Close()
        End Try
    End Function

    Public Function GetPickList(ByRef cbo_text As Object) As String
        Dim sPickText As String
        If TypeOf cbo_text Is String Then
            sPickText = CStr(cbo_text)
        Else
            sPickText = cbo_text.text
        End If
        If sPickText.Contains(" - ") Then
            Return sPickText.Substring(0, sPickText.IndexOf(" - "))
        End If
        Return sPickText
    End Function

    ''' <summary>
    ''' Returns the number of records in a table.
    ''' </summary>
    ''' <param name="TableName">The name of the table to examine.</param>
    ''' <returns>The number of records or -1 if unable to determine number.</returns>
    ''' <remarks></remarks>
    <DebuggerStepThrough()> Public Overridable Function GetRecordCount(ByVal TableName As String, Optional ByVal CommandTimeout As Integer = 10) As Integer

        If dbConnection Is Nothing Then Return 0

        If (Not OpenConnection()) Then Return 0

        Dim dbCmd As DbCommand = dbConnection.CreateCommand()
        dbCmd.CommandText = String.Format("SELECT COUNT(*) FROM {0}", FullTableName(TableName))
        dbCmd.CommandTimeout = CommandTimeout
        Try
            Return CInt(dbCmd.ExecuteScalar)
        Catch e As DbException
            Return -1   'File is not available
        Finally
            dbCmd.Dispose()
        End Try
    End Function

    ''' <summary>
    ''' Returns a list of the values held in the table.
    ''' </summary>
    ''' <param name="TableName">The name of the table to examine.</param>
    ''' <param name="ColumnName">The field to read from.</param>
    ''' <returns>The list of names in the table.</returns>
    ''' <remarks></remarks>
    Public Overridable Function GetRecordList(ByVal TableName As String, ByVal ColumnName As String, Optional ByVal WhereClause As String = "") As List(Of String)
        Dim dr As DbDataReader = Nothing
        Try
            dr = ExecuteReader("SELECT DISTINCT {0} FROM {1} {2} ORDER BY {0}", ColumnName, FullTableName(TableName), WhereClause)
            Dim sl As New List(Of String)

            Do While Not dr Is Nothing AndAlso dr.HasRows AndAlso dr.Read()
                If Not dr.IsDBNull(0) Then
                    sl.Add(dr.GetValue(0).ToString)
                End If
            Loop
            If Not dr Is Nothing Then dr.Close()
            Return sl
        Catch ex As Exception
            Throw
        Finally
            If dbConnection.State <> ConnectionState.Closed Then Connection.Close()
        End Try
    End Function

    ''' <summary>
    ''' Returns a collection of words that cannot be used as names in the current database.
    ''' </summary>
    ''' <returns>The collection of reserved words for this database.</returns>
    ''' <remarks></remarks>
    Public Overridable Function GetReservedWords() As List(Of String)
        Dim sl As New List(Of String)
        Dim reservedWordSchema As DataTable = Nothing
        Try
            If Not OpenConnection() Then Return Nothing

            reservedWordSchema = dbConnection.GetSchema("ReservedWords")
            For Each thisRecord As DataRow In reservedWordSchema.Rows
                Dim FieldName As String = "ReservedWord"
                If dbType = enumDBType.MySQL Then FieldName = "Reserved Word"
                sl.Add(CStr(thisRecord(FieldName)))
            Next
            Return sl

        Catch ex As Exception
            Throw
        Finally
            If dbConnection.State <> ConnectionState.Closed Then dbConnection.Close()
        End Try
    End Function

    Public Function GetShortName(ByVal path As String) As String
        Dim fileNameBuffer As Integer
        Dim shortNameBuffer As New System.Text.StringBuilder(259)
        fileNameBuffer = GetShortPathName(path, shortNameBuffer, 259)
        If fileNameBuffer = 0 Then
            Throw New System.IO.IOException("Could not retrieve short name", fileNameBuffer)
        End If
        Return shortNameBuffer.ToString()
    End Function

    ''' <summary>
    ''' Gets a list of all databases on the server.
    ''' </summary>
    ''' <returns>The list of database names.</returns>
    ''' <remarks></remarks>
    Public Overridable Function GetDatabaseList() As List(Of String)
        Dim dbList As New List(Of String)
        If OpenConnection() Then
            Try
                Dim trSchema As DataTable = Connection.GetSchema("DATABASES")
                Dim bIsSystem As Boolean = False

                For Each thisRecord As DataRow In trSchema.Rows
                    dbList.Add(thisRecord.Item("Database_Name").ToString)
                Next
                trSchema.Dispose()
                trSchema = Nothing
            Finally
                Connection.Close()
            End Try
        End If
        Return dbList
    End Function

    ''' <summary>
    ''' Returns a list of the tables found in the database.
    ''' </summary>
    ''' <returns>Returns a list of the tables found in the current database.</returns>
    ''' <remarks></remarks>
    Public Overridable Function GetTableList() As List(Of String)
        Try
            If Not OpenConnection() Then Return Nothing

            Dim trSchema As DataTable
            If dbDatabaseName = "" OrElse dbType = enumDBType.MySQL OrElse dbType = enumDBType.Oracle Then
                trSchema = dbConnection.GetSchema("Tables")
            Else
                trSchema = dbConnection.GetSchema("Tables", New String() {dbDatabaseName, Me.TempDBName})
            End If

            Dim testTable As String
            Dim bIsSystem As Boolean
            Dim Tables As New List(Of String)

            For Each thisRecord As DataRow In trSchema.Rows
                testTable = CStr(thisRecord("Table_Name"))
                If DatabaseType = enumDBType.Oracle Then
                    bIsSystem = UserName.Equals(thisRecord("Owner").ToString, StringComparison.OrdinalIgnoreCase)
                Else
                    Dim TableType As String = CStr(thisRecord("Table_Type"))
                    bIsSystem = TableType.Equals("TABLE", StringComparison.OrdinalIgnoreCase) Or _
                                TableType.Equals("BASE TABLE", StringComparison.OrdinalIgnoreCase)
                End If
                If bIsSystem Then Tables.Add(Proper(testTable))
            Next
            Return Tables

        Catch ex As Exception
            Throw
        Finally
            If dbConnection IsNot Nothing Then dbConnection.Close()
        End Try
    End Function

    ''' <summary>
    ''' Returns a valid object name for the current database.
    ''' </summary>
    ''' <param name="ObjectName">The proposed object name.</param>
    ''' <returns>Returns the valid object name.</returns>
    ''' <remarks></remarks>
    Public Function GetValidObjectName(ByVal ObjectName As String) As String
        Dim specialchars As String = ""
        Dim length As Integer = 0
        Dim startwithchar As Boolean = False
        Dim specialasunderscore As Boolean = False

        Select Case dbType
            Case enumDBType.Firebird, enumDBType.Firebird_Embedded
                specialchars = "`~!%^&*()-=+[{]}\|;:'"",<.>/? "
                length = 31
                startwithchar = False
                specialasunderscore = False
            Case enumDBType.SQLite
                specialchars = "`~!%^&*()-=+[{]}\|;:'"",<.>/? "
                length = 128
                startwithchar = False
                specialasunderscore = False
            Case enumDBType.SQL_Server
                specialchars = "`~!%^&*()-=+[{]}\|;:'"",<.>/? "
                length = 128
                startwithchar = False
                specialasunderscore = False
            Case enumDBType.Oracle
                specialchars = "`~!@#$%^&*()-=+[{]}\|;:'"",<.>/? "
                length = 30
                startwithchar = False
                specialasunderscore = False
            Case enumDBType.MySQL
                specialchars = "`~!%^&*()-=+[{]}\|;:'"",<.>/? "
                length = 64
                startwithchar = True
                specialasunderscore = False
            Case enumDBType.Access, enumDBType.Excel, enumDBType.Text, enumDBType.CSV
                specialchars = "`|#*.!"
                length = 64
                startwithchar = True
                specialasunderscore = True
            Case enumDBType.DBase
                specialchars = "`|#*.! "
                length = 10
                startwithchar = True
                specialasunderscore = True
            Case enumDBType.Paradox
                specialchars = "`|#*.!)("
                length = 25
                startwithchar = True
                specialasunderscore = True
        End Select
        ObjectName = ObjectName.Trim
        If ObjectName = "" Then ObjectName = "NewTable"

        For Each c As Char In specialchars.ToCharArray
            ObjectName = ObjectName.Replace(CStr(c), "_")
        Next

        'Make sure name doesn't exceed name length limit
        ObjectName = ObjectName.Substring(0, Math.Min(ObjectName.Length, length))

        'Add A if name must not begin with a non-letter
        If startwithchar Then
            If Not specialasunderscore Then
                If IsNumeric(ObjectName) Then
                    ObjectName = "A" & ObjectName
                End If
            End If
        Else
            Dim AorZ As String = ObjectName.Substring(0, 1).ToUpper
            If (AorZ.ToUpper < "A") Or (AorZ.ToUpper > "Z") Then
                ObjectName = "A" & ObjectName
            End If
        End If

        'If name is a reserved word, append an underline
        If GetReservedWords().Contains(ObjectName) Then ObjectName &= "_"

        Return ObjectName

    End Function

    ''' <summary>
    ''' Returns a checked table name.
    ''' </summary>
    ''' <param name="TableName">Proposed table name.</param>
    ''' <param name="AutoRename">Set to true to rename table, false (default) to prompt for a valid name</param>
    ''' <returns>Valid table name.</returns>
    ''' <remarks></remarks>
    Public Function GetValidTableName(ByVal TableName As String, Optional ByVal AutoRename As Boolean = False) As String
        If TableName.StartsWith(TempDBName, StringComparison.OrdinalIgnoreCase) Then Return TableName

        Dim test_name As String = GetValidObjectName(TableName)
        If AutoRename Then Return test_name

        If Not test_name = TableName Then
            Dim uw As Boolean = Application.UseWaitCursor
            Application.UseWaitCursor = False
            test_name = InputBox(String.Format("The table name {0} is not valid for the current database provider; please confirm or edit the suggested new name; if the new name is not unique, an error message will occur.", TableName, test_name), "Warning", test_name)
            If Not test_name = "" Then
                test_name = GetValidTableName(test_name, False)
            End If
            Application.UseWaitCursor = uw
        End If
        Return test_name

    End Function

    ''' <summary>
    ''' Returns a list of the views found in the current database.
    ''' </summary>
    ''' <returns>The list of view names.</returns>
    Public Overridable Function GetViewList() As List(Of String)
        Try
            If Not OpenConnection() Then Return Nothing

            Dim viewSchema As DataTable
            If dbDatabaseName = "" OrElse dbType = enumDBType.MySQL OrElse dbType = enumDBType.Oracle Then
                viewSchema = dbConnection.GetSchema("Views")
            Else
                viewSchema = dbConnection.GetSchema("Views", New String() {dbDatabaseName})
            End If
            Dim ViewSearchField As String = ""
            Select Case dbType
                Case enumDBType.Oracle, enumDBType.Firebird, enumDBType.Firebird_Embedded
                    ViewSearchField = "View_Name"
                Case Else
                    ViewSearchField = "Table_Name"
            End Select
            Dim viewList As New List(Of String)
            For Each thisRecord As DataRow In viewSchema.Rows
                Dim tableName As String = CStr(thisRecord(ViewSearchField))
                viewList.Add(Proper(tableName))
            Next
            Return viewList
        Catch ex As Exception
            Throw
        Finally
            If dbConnection.State <> ConnectionState.Closed Then dbConnection.Close()
        End Try
    End Function

    ''' <summary>
    ''' Imports files into table.
    ''' </summary>
    ''' <param name="TableName">The name of the table (changes for two-step import).</param>
    ''' <param name="ImportFileName">The file to be imported.</param>
    ''' <param name="dtTemplate">A datatable used to define the structure of the table.</param>
    ''' <param name="Append_Update">Determines if table is to be appended or emptied and replaced.</param>
    ''' <param name="AppendOnly">True to append to table (data will changed/duplicated if not unique), false to insert if unique and update if non-unique.</param>
    ''' <param name="MustBeUpdateable">True if we will later be updating or inserting records.</param>
    ''' <returns>True if successful.</returns>
    Public Overridable Function ImportTable(ByRef TableName As String, ByVal ImportFileName As String, ByVal dtTemplate As DataTable, Optional ByVal Append_Update As Boolean = False, Optional ByVal AppendOnly As Boolean = False, Optional ByVal MustBeUpdateable As Boolean = True) As Boolean
        Dim lngTickTime As Integer = My.Computer.Clock.TickCount
        Cancelled = False

        'Exit if file not found
        If Not My.Computer.FileSystem.FileExists(ImportFileName) Then
            Return False
        End If

        'Look for file with zero records
        Dim tr As New StreamReader(ImportFileName)
        tr.ReadLine()
        If tr.EndOfStream Then
            tr.Close()
            Return True
        End If
        tr.Close()
        tr = New StreamReader(ImportFileName)
        Dim tw As StreamWriter = Nothing
        Try

        'Read the header line
        Dim strLine As String = tr.ReadLine()

        If strLine Is Nothing Then Return True

        Dim txtFields As New List(Of String)
        txtFields.AddRange(strLine.ToUpper.Split(CChar(vbTab)))
        Dim lngFileLength As Long = tr.BaseStream.Length

        Dim Error_While_Importing As Boolean = False

        If Not My.Computer.FileSystem.DirectoryExists(TempPath) Then
            My.Computer.FileSystem.CreateDirectory(TempPath)
        End If

        Dim strErrorFilename As String = String.Format("{0}\{1}_Errors.txt", TempPath, TableName)
        tw = New StreamWriter(strErrorFilename, False)
        tw.WriteLine("Line Number" & vbTab & strLine & vbTab & "Error Message")

        TableName = Me.GetValidTableName(TableName)
        If TableName = "" Then Return False

        If Not Append_Update Then
            DropTable(FullTableName(TableName))
            If Not CreateTable(TableName, dtTemplate, MustBeUpdateable) Then Return False
        Else
            'Create table if not already existing
            If Not TableExists(TableName) Then
                If Not CreateTable(TableName, dtTemplate, MustBeUpdateable) Then Return False
            End If
        End If
        Dim blnTableIndexed As Boolean = Me.IsTableIndexed(TableName)

        Dim lngLineCount As Integer = 1

        RaiseProgress(0, 100, String.Format("Importing data into {0}...", TableName))

        Dim dbColNames As List(Of String) = GetColumnList(TableName)
        Dim tmpColNames As New List(Of String)
        Dim datPrimaryColumnNames As New List(Of String)

        For i As Short = 0 To dtTemplate.Columns.Count - 1
            With dtTemplate.Columns(i)
                tmpColNames.Add(Me.GetValidObjectName(.ColumnName.ToUpper))
                If IsPrimaryKey(dtTemplate, i) Then
                    datPrimaryColumnNames.Add(.ColumnName.ToUpper)
                End If
            End With
        Next i

        'Template column, key flag and type of each file column
        Dim datInsertColNames(txtFields.Count - 1) As Integer
        Dim blnKeyField(txtFields.Count - 1) As Boolean
        Dim DTPKSeqType(txtFields.Count - 1) As Type
        For i As Integer = 0 To datInsertColNames.Length - 1
            datInsertColNames(i) = tmpColNames.IndexOf(Me.GetValidObjectName(txtFields(i)))
            If datInsertColNames(i) <> -1 Then
                blnKeyField(i) = IsPrimaryKey(dtTemplate, datInsertColNames(i)) And MustBeUpdateable
                DTPKSeqType(i) = dtTemplate.Columns(datInsertColNames(i)).DataType
            End If
        Next i

        'Template column of each table column
        Dim datUpdateColNames(dbColNames.Count - 1) As Integer
        Dim blnColInTmplt(dbColNames.Count - 1) As Boolean
        For i As Integer = 0 To datUpdateColNames.Length - 1
            datUpdateColNames(i) = tmpColNames.IndexOf(dbColNames(i))
            Debug.Assert(datUpdateColNames(i) <> -1)
        Next i

        'Table column of each file column
        Dim DTPKColumnPath(txtFields.Count - 1) As Integer
        For i As Integer = 0 To DTPKColumnPath.Length - 1
            DTPKColumnPath(i) = dbColNames.IndexOf(Me.GetValidObjectName(txtFields(i)))
        Next i

        If Not dbConnection.State = ConnectionState.Open Then
            dbConnection.Open()
        End If

        Dim t As DbTransaction = dbConnection.BeginTransaction
        Dim cmdInsertInto As DbCommand = dbConnection.CreateCommand
        Dim cmdUpdate As DbCommand = dbConnection.CreateCommand
        Dim cmdSelect As DbCommand = dbConnection.CreateCommand

        Dim strInsertInto As String = String.Format("INSERT INTO {0} ({1}) VALUES (", FullTableName(TableName), ArrayToCSV(dbColNames.ToArray))
        Dim strUpdateSqlString As String = String.Format("UPDATE {0} SET ", FullTableName(TableName))
        Dim strCountSelect As String = String.Format("SELECT COUNT(*) FROM {0} ", FullTableName(TableName))
        Dim strWhere As String = ""

        Dim Parms As New List(Of DbParameter)
        Dim OldParms As New List(Of DbParameter)
        For j As Integer = 0 To dbColNames.Count - 1
            With dtTemplate.Columns(datUpdateColNames(j))
                Dim strColParameterName As String = ParameterName(.ColumnName).ToUpper
                cmdInsertInto.Parameters.Add( _
                    Parameter(cmdInsertInto, _
                        strColParameterName, _
                        .DataType, CShort(.MaxLength)))
                cmdUpdate.Parameters.Add( _
                    Parameter(cmdUpdate, _
                        strColParameterName, _
                        .DataType, CShort(.MaxLength)))

                'Concatenate SQL strings for insert and update
                strInsertInto &= IIf(j = 0, "", ", ") & _
                    strColParameterName
                strUpdateSqlString &= IIf(j = 0, "", ", ") & _
                    .ColumnName & "=" & strColParameterName
                If txtFields.Contains(dbColNames(j)) AndAlso _
                    datPrimaryColumnNames.Contains(dbColNames(j)) Then
                    strWhere &= IIf(strWhere = "", " WHERE ", " AND ") & _
                        .ColumnName & " = " & _
                        strColParameterName
                    Parms.Add( _
                        Parameter(cmdUpdate, _
                            strColParameterName & "_Key", _
                            .DataType, CShort(.MaxLength)))
                    OldParms.Add( _
                        Parameter(cmdSelect, _
                            strColParameterName & "_Key", _
                            .DataType, CShort(.MaxLength)))
                End If
            End With
        Next

        For Each p1 As DbParameter In Parms
            cmdUpdate.Parameters.Add(p1)
        Next
        For Each p1 As DbParameter In OldParms
            cmdSelect.Parameters.Add(p1)
        Next

        strInsertInto &= ")"
        strUpdateSqlString &= strWhere
        strCountSelect &= strWhere

        With cmdInsertInto
            .Transaction = t
            .Connection = dbConnection
            .CommandText = strInsertInto
            .Prepare()
        End With
        With cmdUpdate
            .Transaction = t
            .Connection = dbConnection
            .CommandText = strUpdateSqlString
            .Prepare()
        End With
        With cmdSelect
            .Transaction = t
            .Connection = dbConnection
            .CommandText = strCountSelect
            .Prepare()
        End With

        'Loop over text lines in file
        Dim lngLineLength As Long = strLine.Length + 2
        Dim ImportingData As Boolean = True
        Dim datImportStart As Date = Now

        Do
            lngLineCount += 1

            If DatabaseType = enumDBType.Excel And lngLineCount >= UShort.MaxValue Then
                t.Commit()
                t.Dispose()
                tr.Close()
                tr.Dispose()
                dbConnection.Close()
                RaiseEvent Progress(100, 100, "")
                Throw New DbSqlException(String.Format("The maximum number or records in an Excel spreadsheet has been exceeded ({0}) so the import has been aborted.", UShort.MaxValue))
            End If

            strLine = tr.ReadLine()
            If String.IsNullOrEmpty(strLine) OrElse strLine.Replace(vbTab, "").Trim = "" Then
                'Skip blank lines
            Else
                'Stop at end-of-file marker
                If strLine.Substring(0, 1) = ChrW(26) Then Exit Do

                lngLineLength += strLine.Length + 1

                'Reset parameters to default values
                Dim tempI As Integer = 0
                For j As Integer = 0 To dbColNames.Count - 1
                    With dtTemplate.Columns(datUpdateColNames(j))
                        cmdInsertInto.Parameters(tempI).Value = IIf(blnColInTmplt(j), "", .DefaultValue)
                        cmdUpdate.Parameters(tempI).Value = cmdInsertInto.Parameters(tempI).Value
                        tempI += 1
                    End With
                Next j

                Try
                    Dim dbEventRow() As String = strLine.Split(CChar(vbTab))

                    If dbEventRow.Length <> txtFields.Count Then
                        Throw New DbSqlException("Invalid number of columns in " & strLine)
                    End If

                    Parms.Clear()
                    OldParms.Clear()
                    Dim Ok1 As Boolean = False

                    For k As Integer = 0 To dbEventRow.Length - 1
                        If DTPKColumnPath(k) = -1 Then
                            'File column is not in table
                        Else
                            If (dbEventRow(k) = "" AndAlso Not blnKeyField(k)) OrElse String.Equals(dbEventRow(k).ToUpper, "<NULL>", StringComparison.OrdinalIgnoreCase) Then
                                cmdInsertInto.Parameters(DTPKColumnPath(k)).Value = System.DBNull.Value
                            ElseIf DTPKSeqType(k) Is GetType(Date) Then
                                cmdInsertInto.Parameters(DTPKColumnPath(k)).Value = TestNull(CDate(dbEventRow(k)), System.DBNull.Value)
                            ElseIf DTPKSeqType(k) Is GetType(Boolean) Then
                                If dbEventRow(k).StartsWith("T", StringComparison.OrdinalIgnoreCase) _
                                        Or dbEventRow(k) = "1" Then
                                    dbEventRow(k) = "True"
                                ElseIf dbEventRow(k).StartsWith("F", StringComparison.OrdinalIgnoreCase) _
                                            Or dbEventRow(k) = "0" Then
                                    dbEventRow(k) = "False"
                                Else
                                    dbEventRow(k) = ""
                                End If
                                cmdInsertInto.Parameters(DTPKColumnPath(k)).Value = TestNull(CBool(dbEventRow(k)), System.DBNull.Value)
                            ElseIf DTPKSeqType(k) Is GetType(Byte()) Then
                                cmdInsertInto.Parameters(DTPKColumnPath(k)).Value = StringToBytes(dbEventRow(k))
                            ElseIf DTPKSeqType(k) Is GetType(Integer) Then
                                cmdInsertInto.Parameters(DTPKColumnPath(k)).Value = TestNull(dbEventRow(k), System.DBNull.Value)
                            ElseIf DTPKSeqType(k) Is GetType(Double) Then
                                cmdInsertInto.Parameters(DTPKColumnPath(k)).Value = TestNull(dbEventRow(k), System.DBNull.Value)
                            Else
                                cmdInsertInto.Parameters(DTPKColumnPath(k)).Value = TestNull(dbEventRow(k), System.DBNull.Value)
                            End If
                            cmdUpdate.Parameters(DTPKColumnPath(k)).Value = cmdInsertInto.Parameters(DTPKColumnPath(k)).Value
                            If blnKeyField(k) Then
                                Parms.Add(cmdUpdate.Parameters(DTPKColumnPath(k)))
                                Dim pSelect As DbParameter = Parameter(cmdSelect, cmdUpdate.Parameters(DTPKColumnPath(k)).ParameterName, DTPKSeqType(k), CShort(dtTemplate.Columns(datInsertColNames(k)).MaxLength))
                                pSelect.Value = cmdUpdate.Parameters(DTPKColumnPath(k)).Value
                                OldParms.Add(pSelect)
                                Ok1 = True
                            End If
                        End If
                    Next k

                    If Append_Update AndAlso blnTableIndexed AndAlso Parms.Count > 0 AndAlso Ok1 Then
                        'Check to see if record already exists
                        cmdSelect.Parameters.Clear()
                        For Each p As DbParameter In OldParms
                            cmdSelect.Parameters.Add(p)
                        Next

                        Dim ws As Integer = CInt(cmdSelect.ExecuteScalar)
                        If AppendOnly Then
                            If ws = 0 Then
                                cmdInsertInto.ExecuteNonQuery()
                            End If
                        Else
                            'Insert new record or update existing record
                            Dim parm_txt As String = cmdUpdate.CommandText

                            If TableName.ToUpper = "TRACKING" Then
                                For tj As Integer = 0 To dtTemplate.Columns.Count - 1
                                    With dtTemplate.Columns(tj)
                                        Dim dbp As DbParameter = cmdUpdate.Parameters(tj)
                                        If .ColumnName = "Project_Name" AndAlso (IsDBNull(dbp.Value) OrElse dbp.Value = "") Then
                                            cmdUpdate.CommandText = cmdUpdate.CommandText.Replace(.ColumnName & " = " & dbp.ParameterName, .ColumnName & " = " & dbp.ParameterName & " OR " & .ColumnName & " IS NULL")
                                        End If
                                    End With
                                Next
                            End If

                            If ws = 0 Then
                                cmdInsertInto.ExecuteNonQuery() 'Insert record
                            Else
                                cmdUpdate.ExecuteNonQuery() 'Update record
                            End If
                            Try
                                cmdUpdate.CommandText = parm_txt
                            Catch exCmd As Exception
                                Debug.Assert(False)
                            End Try
                        End If
                    Else
                        cmdInsertInto.ExecuteNonQuery()
                    End If
                    If DatabaseType = enumDBType.Oracle AndAlso lngLineCount Mod 5000 = 0 Then
                        t.Commit()
                        t = dbConnection.BeginTransaction
                    End If
                Catch ex As Exception
                    'Log errors but continue with import
                    Error_While_Importing = True
                    tw.WriteLine(String.Format("{0}\t{1}\t{2}", lngLineCount, strLine, ex.Message).Replace("\t", vbTab))
                Finally
                    If Now.Subtract(datImportStart).TotalSeconds > 1 Then
                        RaiseProgress(CInt(lngLineLength), CInt(lngFileLength), String.Format("Importing line {0} into {1}", lngLineCount, TableName))
                    End If
                End Try

                If Me.Cancelled Then
                    tr.Close()
                    tr.Dispose()
                    tw.Close()
                    tw.Dispose()
                    t.Rollback()
                    t.Dispose()
                    dbConnection.Close()
                    Return False
                End If
            End If
        Loop While Not tr.EndOfStream

        tw.Close()
        If Error_While_Importing Then Process.Start(strErrorFilename)
        t.Commit()
        t.Dispose()
        tr.Close()
        tr.Dispose()
        dbConnection.Close()

        UpdateRecord(TableName)

        RaiseEvent Progress(100, 100, "")

        Dim lngImportMadeRecords As Integer = lngLineCount - 2
        Dim elapsedTimeSeconds As Double = (My.Computer.Clock.TickCount - lngTickTime) / 1000

        Return True
        Finally
            tr.Close()
            If tw IsNot Nothing Then tw.Close()
        End Try
    End Function

    ''' <summary>
    ''' Check if DataColumn is a primary key for specified DataTable.
    ''' </summary>
    ''' <param name="columnNum">The column index to be examined.</param>
    ''' <param name="dt">The DataTable containing this column</param>
    ''' <returns>Boolean - primary key columm</returns>
    Public Function IsPrimaryKey(ByVal dt As DataTable, ByVal columnNum As Integer) As Boolean
        Return columnNum <= dt.Columns.Count - 1 AndAlso IsPrimaryKey(dt, dt.Columns(columnNum))
    End Function

    ''' <summary>
    ''' Check if DataColumn is a primary key for specified DataTable
    ''' </summary>
    ''' <param name="column">The DataColumn to be examined; this column should already be part of the supplied DataTable.</param>
    ''' <param name="dt">The DataTable containing this column</param>
    ''' <returns>Boolean - primary key columm</returns>
    Public Function IsPrimaryKey(ByVal dt As DataTable, ByVal column As DataColumn) As Boolean
        With dt
            Return Array.IndexOf(.PrimaryKey, column) <> -1
        End With
    End Function

    ''' <summary>
    ''' Opens the database connection for this object.
    ''' </summary>
    ''' <returns>True if successful.</returns>
    ''' <remarks></remarks>
    Public Overridable Function OpenConnection() As Boolean
        While dbConnection.State = ConnectionState.Connecting
            'You cannot call ANY methods on a connection
            'object while an open or close operation is in progress
            Threading.Thread.Sleep(500)
        End While

        If (Not (dbConnection.State = ConnectionState.Open)) Then
            'Open the connection
            Try
                dbConnection.Open()
                Return True
            Catch e As Exception
                Throw New DbSqlException("Unable to open connection to database; this may be due to an outage on the database server, entry of an invalid password, or if using a file-based database, the database file being opened by another user (or yourself).", e)
            End Try
        End If
        Return True
    End Function

    ''' <summary>
    ''' Prefixes the field name to make it a parameter name.
    ''' </summary>
    ''' <param name="ColumnName">The name of the column to be paramatized.</param>
    ''' <returns>The parameter name for this column.</returns>
    ''' <remarks></remarks>
    Public Overridable Function ParameterName(ByVal ColumnName As String) As String
        Select Case dbType
            Case enumDBType.Paradox, _
                enumDBType.Access, _
                enumDBType.DBase, enumDBType.Excel, enumDBType.Text, enumDBType.CSV
                Return "?"
            Case enumDBType.Oracle
                Return ":" & ColumnName
            Case enumDBType.SQL_Server, enumDBType.Firebird, enumDBType.Firebird_Embedded, enumDBType.SQLite
                Return "@" & ColumnName
            Case enumDBType.MySQL
                Return "?" & ColumnName
            Case Else
                Debug.Assert(False)
                Return ""
        End Select
    End Function

    ''' <summary>
    ''' Removes square brackets from table names.
    ''' </summary>
    ''' <param name="s">The string to be modified/examined.</param>
    ''' <returns>The string without square brackets.</returns>
    ''' <remarks></remarks>
    Protected Function RemoveBrackets(ByVal s As String) As String
        Return s.Replace("[", "").Replace("]", "")
    End Function

    ''' <summary>
    ''' Renames a table using SQL syntax that may vary depending on the data provider.
    ''' </summary>
    ''' <param name="OldName">The existing table name.</param>
    ''' <param name="NewName">The proposed new table name.</param>
    ''' <returns>True if successful.</returns>
    ''' <remarks></remarks>
    Public Overridable Function RenameTable(ByVal OldName As String, ByVal NewName As String, Optional ByVal dtTemplate As DataTable = Nothing) As Boolean
        Try
            If TableExists(NewName) Or Not TableExists(OldName) Then Return False
            Select Case DatabaseType
                Case enumDBType.Firebird, enumDBType.Firebird_Embedded
                    If dtTemplate Is Nothing Then
                        Throw New Exception("The data table template must be passed to Firebird's RenameTable function.")
                    End If
                    If Not Me.CreateTable(NewName, dtTemplate) Then Return False
                    If AppendTable(NewName, OldName) Then
                        DropTable(OldName)
                        Return True
                    Else
                        Return False
                    End If
                Case enumDBType.SQL_Server
                    Return ExecuteNonQuery("sp_RENAME '{0}','{1}'", OldName, NewName) <> -2
                Case Else
                    Return ExecuteNonQuery("ALTER TABLE {0} RENAME TO {1}", OldName, NewName) <> -2
            End Select
        Catch e As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Saves the selected table into the database.
    ''' </summary>
    ''' <param name="TableName">The destination table (replaces if already exists).</param>
    ''' <param name="dt">The source datatable to be saved.</param>
    ''' <returns>True if successful.</returns>
    ''' <remarks></remarks>
    Public Function SaveTable(ByVal TableName As String, ByVal dt As DataTable) As Boolean
        Dim t As DbTransaction = Nothing
        Dim c As DbCommand = Nothing
        Try
            Cancelled = False
            DropTable(TableName)
            If Not CreateTable(TableName, dt, True) Then Return False
            Connection.Open()
            t = Connection.BeginTransaction
            c = Connection.CreateCommand
            With c
                .Transaction = t
                .Connection = Connection
            End With

            'Add records to table
            For i As Integer = 0 To dt.Rows.Count - 1
                Dim SqlString As New StringBuilder(String.Format("INSERT INTO {0} VALUES (", TableName))
                For Each thisColumn As DataColumn In dt.Columns
                    With thisColumn
                        If .ColumnName.ToUpper = "RECID" And Not Me.IsPrimaryKeyRequired Then
                            'Skip recid field if not required
                        Else
                            If Not SqlString.ToString.EndsWith("(") Then SqlString.Append(",")
                            If .DataType Is GetType(String) Then
                                SqlString.Append(String.Format("'{0}'", dt.Rows(i)(thisColumn).ToString.Replace("'", "''")))
                            ElseIf .DataType Is GetType(Date) Then
                                If dt.Rows(i).IsNull(thisColumn) Then
                                    SqlString.Append("NULL")
                                Else
                                    SqlString.Append(Me.DateTime(dt.Rows(i)(thisColumn)))
                                End If
                            ElseIf .DataType Is GetType(Boolean) Then
                                If dt.Rows(i).IsNull(thisColumn) Then
                                    SqlString.Append("NULL")
                                Else
                                    SqlString.Append(String.Format("{0}", IIf(CBool(dt.Rows(i)(thisColumn)), 1, 0)))
                                End If
                            Else 'numeric
                                If dt.Rows(i).IsNull(thisColumn) Then
                                    SqlString.Append("NULL")
                                Else
                                    SqlString.Append(String.Format(System.Globalization.CultureInfo.InvariantCulture, "{0}", dt.Rows(i)(thisColumn)))
                                End If
                            End If
                        End If
                    End With
                Next
                SqlString.Append(")")
                c.CommandText = SqlString.ToString
                If c.ExecuteNonQuery = 0 Then
                    Debug.Assert(False)
                    Return False
                End If
                RaiseEvent Progress(i, dt.Rows.Count, "Writing to table...")
                If Me.Cancelled Then
                    t.Rollback()
                    t.Dispose()
                    t = Nothing
                    dt.Clear()
                    dt.Dispose()
                    dt = Nothing
                    Return False
                End If
                RaiseEvent Progress(i, dt.Rows.Count - 1, "Saving " & TableName)
            Next
            t.Commit()
            t.Dispose()
            t = Nothing
            Return True
        Catch e As Exception
            Throw
        Finally
            If t IsNot Nothing Then t.Dispose()
            If c IsNot Nothing Then c.Dispose()
            If Connection.State <> ConnectionState.Closed Then Connection.Close()
        End Try
    End Function

    Private Function SinglesToBytes(ByVal ar() As Single) As Byte()
        Dim byts(ar.Length * 4 - 1) As Byte
        Buffer.BlockCopy(ar, 0, byts, 0, byts.Length)
        Return byts
    End Function

    Private Function StringToBytes(ByVal s As String) As Byte()
        Dim tar() As String = CStr(s).Split(";")
        Dim flar(tar.Length - 1) As Single
        For i As Integer = 0 To flar.Length - 1
            flar(i) = MyNumber(tar(i))
        Next
        Dim byts(tar.Length * 4 - 1) As Byte
        Buffer.BlockCopy(flar, 0, byts, 0, byts.Length)
        Return byts

    End Function

    ''' <summary>
    ''' Checks to see if table exists in the currently selected database.
    ''' </summary>
    ''' <param name="TableName">The name of the table to be checked.</param>
    ''' <returns>True if table exists.</returns>
    ''' <remarks></remarks>
    Public Overridable Function TableExists(ByVal TableName As String) As Boolean
        Return GetTableList.Contains(Proper(RemoveBrackets(TableName)))
    End Function

    ''' <summary>
    ''' Checks to see if a list of tables exists in the currently selected database.
    ''' </summary>
    ''' <param name="TableNames">The array of table names to be checked.</param>
    ''' <returns>True if all tables exist.</returns>
    ''' <remarks></remarks>
    Public Function TableExists(ByVal TableNames() As String) As Boolean
        Dim TableList As List(Of String) = GetTableList()
        For Each s As String In TableNames
            If Not TableList.Contains(Proper(RemoveBrackets(s))) Then
                Return False
            End If
        Next
        Return True
    End Function

    ''' <summary>
    ''' Checks to see if view exists in the currently selected database.
    ''' </summary>
    ''' <param name="ViewName">The name of the view to be checked.</param>
    ''' <returns>True if view exists.</returns>
    ''' <remarks></remarks>
    Public Overridable Function ViewExists(ByVal ViewName As String) As Boolean
        If Not SupportsViews() Then Return False
        Return GetViewList.Contains(Proper(RemoveBrackets(ViewName)))
    End Function

    ''' <summary>
    ''' Checks to see if table has fields that are indexed.
    ''' </summary>
    ''' <param name="TableName">The name of the table being examined.</param>
    ''' <returns>True if indexed.</returns>
    ''' <remarks></remarks>
    Public Function IsTableIndexed(ByVal TableName As String) As Boolean
        Return GetIndexList(TableName).Count > 0
    End Function

#Region "Helper Routines"

    ''' <summary>
    ''' Returns a value indicating whether all update-capable tables require a primary key.
    ''' </summary>
    ''' <returns>True if all updatable tables require primary key.</returns>
    Public Function IsPrimaryKeyRequired() As Boolean
        Select Case dbType
            Case enumDBType.Paradox, enumDBType.DBase, enumDBType.Excel, enumDBType.Text, enumDBType.CSV
                Return True
            Case Else
                Return False
        End Select
    End Function

    ''' <summary>
    ''' Tests database connection by checking that the file or folder exists or by opening the connection.
    ''' </summary>
    ''' <returns>True if connection is good.</returns>
    Public Overridable Function TestConnection() As Boolean
        Try
            Dim ext As String = ""
            Select Case dbType
                Case enumDBType.Firebird, enumDBType.Firebird_Embedded
                    ext = ".fdb"
                Case enumDBType.Access
                    ext = ".mdb"
                Case enumDBType.SQLite
                    ext = ".sdb"
                Case enumDBType.Excel
                    ext = ".xls"
            End Select
            Select Case dbType
                Case enumDBType.Access, enumDBType.Firebird_Embedded, enumDBType.SQLite, enumDBType.Excel
                    If Not My.Computer.FileSystem.FileExists(dbDataSource) Then Return False
                    dbConnection.Close()
                    Me.CreateConnection()
                    Try
                        dbConnection.Open()
                        Return True
                    Catch ex As Exception
                        Throw New DbSqlException("Although the database file exists, WRDB was unable to open the connection. This may be due to an invalid password being used, or the database may be corrupted.", ex)
                    Finally
                        dbConnection.Close()
                    End Try
                Case enumDBType.Paradox, enumDBType.DBase, enumDBType.Text, enumDBType.CSV
                    Return My.Computer.FileSystem.DirectoryExists(dbDataSource)
                Case enumDBType.SQL_Server, enumDBType.Oracle, enumDBType.Firebird, enumDBType.MySQL
                    dbConnection.Close()
                    Me.CreateConnection()
                    Try
                        dbConnection.Open()
                        Return True
                    Catch ex As Exception
                        If dbType = enumDBType.Firebird Then
                            Throw New DbSqlException("Unable to connect to Firebird database on server. Note that you must create the database file on the root directory of the server using a database administrator tool like IBExpert. Thus, this database must be stored on the server as " & Me.DatabaseName.Replace("\", "/"), ex)
                        ElseIf dbType = enumDBType.Oracle Then
                            Throw New DbSqlException("Unable to connect to Oracle database on server. Note that you must also install Oracle Database Access Components (ODAC) libraries available from www.Oracle.com (search for 'download ODAC').", ex)
                        Else
                            Throw
                        End If
                    Finally
                        If dbConnection.State <> ConnectionState.Closed Then dbConnection.Close()
                    End Try
                Case Else
            End Select
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns a properly formated string to convert text to uppercase.
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function UCase() As String
        Select Case DatabaseType
            Case enumDBType.Paradox, enumDBType.Access, enumDBType.DBase, enumDBType.Excel, enumDBType.Text, enumDBType.CSV
                Return "UCASE"
            Case Else
                Return "UPPER"
        End Select
    End Function

#End Region  'Helper Routines

#End Region  'Table Tools

#Region "Background Workers"

    Private Sub bwAddTable_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles bwAddTable.DoWork
        Try
            Me.IsQueryBusy = True
            With CType(e.Argument, Collection)
                If bwAddTable.CancellationPending Then e.Cancel = True : Exit Sub
                Me.bwAddTableDataAdapter = Me.AddTable(.Item(1), .Item(2), .Item(3))
                e.Result = Me.bwAddTableDataAdapter
            End With
        Catch ex As Exception
            Throw New DbSqlException("Unable to add table.", ex)
        End Try
    End Sub

    Private Sub bwAddTable_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles bwAddTable.RunWorkerCompleted
        Me.IsQueryBusy = False
    End Sub

    Private Sub bwExecuteNonQuery_DoWork(ByVal sender As Object, ByVal e As DoWorkEventArgs) Handles bwExecuteNonQuery.DoWork
        Me.QuerySQL = CStr(e.Argument)
        IsQueryBusy = True
        e.Result = ExecuteNonQuery(QuerySQL)
    End Sub

    Private Sub bwExecuteNonQuery_RunWorkerCompleted(ByVal sender As Object, ByVal e As RunWorkerCompletedEventArgs) Handles bwExecuteNonQuery.RunWorkerCompleted
        Try
            RaiseEvent Progress(100, 100, "")

            If e.Error IsNot Nothing OrElse e.Result = -2 Then
                Throw New DbSqlException("Unable to execute SQL string.", Me.QuerySQL, e.Error)
            End If
        Finally
            IsQueryBusy = False
            bwExecuteNonQuery.Dispose()
            bwExecuteNonQuery = Nothing
        End Try
    End Sub

    Private Sub bwExecuteScalar_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles bwExecuteScalar.DoWork
        QuerySQL = CStr(e.Argument)
        IsQueryBusy = True

        e.Result = ExecuteScalar(QuerySQL)
    End Sub

    Private Sub bwExecuteScalar_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles bwExecuteScalar.RunWorkerCompleted
        RaiseEvent Progress(100, 100, "")

        IsQueryBusy = False
    End Sub

#End Region  'Background Workers

#Region "Methods"

    ''' <summary>
    ''' Used to cancel asynchronous database executions.
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub Cancel()
        dbCancelled = True
    End Sub

    ''' <summary>
    ''' Copies this object's connection settings to another object and creates its connection.
    ''' </summary>
    ''' <param name="DB">The object to be changed.</param>
    ''' <remarks></remarks>
    Public Sub CloneSelf(ByRef DB As clsDB)
        With DB
            .CommandTimeout = Me.dbTimeout
            .DatabaseName = Me.dbDatabaseName
            .DatabaseType = Me.dbType
            .DataSource = Me.dbDataSource
            .Password = Me.dbPassword
            .UserName = Me.dbUserName
            .CommandTimeout = Me.dbTimeout
            .CreateConnection()
        End With
    End Sub

    Public Sub CreateIndex(ByVal TableName As String, ByVal ColumnName As String, Optional ByVal dtWorkTemplate As DataTable = Nothing)
        If Not TableExists(TableName) Then Exit Sub

        Select Case DatabaseType
            Case enumDBType.Paradox
                'Index names in Paradox must match field names
                ExecuteNonQuery("CREATE INDEX {1} ON {2}({1})", TableName, ColumnName, FullTableName(TableName))
            Case Else
                ExecuteNonQuery("CREATE INDEX {0}_{1} ON {2}({1})", TableName, ColumnName, FullTableName(TableName))
        End Select

    End Sub

    Protected Overridable Sub Dispose(ByVal disposing As Boolean)
        If Not Me.disposedValue Then
            If disposing Then
            End If
        End If
        Me.disposedValue = True
    End Sub

    ''' <summary>
    ''' Deletes the supplied field index.
    ''' </summary>
    ''' <param name="TableName">The table that contains the index.</param>
    ''' <param name="ColumnName">The name of the indexed column.</param>
    ''' <param name="dtTempTemplate">Not used.</param>
    ''' <remarks></remarks>
    Public Sub DropIndex(ByVal TableName As String, ByVal ColumnName As String, Optional ByVal dtTempTemplate As DataTable = Nothing)
        If TableExists(TableName) AndAlso IsTableIndexed(TableName) Then
            Select Case DatabaseType
                Case enumDBType.Firebird, enumDBType.Firebird_Embedded, enumDBType.SQLite
                    ExecuteNonQuery("DROP INDEX {0}_{1}", TableName, ColumnName)
                Case enumDBType.Paradox
                    'Delete the Paradox index files
                    For i As Integer = 1 To 2
                        For Each sFound As String In My.Computer.FileSystem.GetFiles(DataSource, FileIO.SearchOption.SearchTopLevelOnly, String.Format("{0}.{1}", RemoveBrackets(TableName), Choose(i, "x*", "y*")))
                            My.Computer.FileSystem.DeleteFile(sFound)
                        Next sFound
                    Next
                Case Else
                    ExecuteNonQuery("DROP INDEX {0}_{1} ON {2}", TableName, ColumnName, FullTableName(TableName))
            End Select
        End If
    End Sub

    ''' <summary>
    ''' Checks to see if database supports views (ViewExists Function).
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function SupportsViews() As Boolean
        Select Case DatabaseType
            Case enumDBType.Paradox, enumDBType.DBase, enumDBType.Excel, enumDBType.Text, enumDBType.CSV
                Return False
            Case Else
                Return True
        End Select
    End Function

    ''' <summary>
    ''' Checks to see if database supports subqueries.
    ''' </summary>
    Public Function SupportsSubqueries() As Boolean
        Select Case DatabaseType
            Case enumDBType.SQL_Server, enumDBType.MySQL
                Return False
            Case Else
                Return True
        End Select
    End Function

    Public Sub DropTable(ByVal TableName As String)
        DropView(TableName)
        If TableExists(TableName) Then ExecuteNonQuery("DROP TABLE {0}", FullTableName(TableName))
    End Sub

    Public Sub DropView(ByVal ViewName As String)
        If ViewExists(ViewName) Then
            Try
                ExecuteNonQuery("DROP VIEW {0}", ViewName)
            Catch ex As Exception
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Raised by data table RowChanged event.
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub dt_RowChanged(ByVal sender As Object, ByVal e As System.Data.DataRowChangeEventArgs) Handles dt.RowChanged
        Static count As Integer = Integer.MinValue

        If count = Integer.MaxValue Then
            count = Integer.MinValue
        End If
        count += 1
        If count Mod 100 = 0 Then
            RaiseProgress(0, -1, "Filling table...")
        End If
        If dbCancelled AndAlso dbType <> enumDBType.Firebird AndAlso dbType <> enumDBType.Firebird_Embedded Then
            db_da.SelectCommand.Cancel()
        End If
    End Sub

    ''' <summary>
    ''' Used to populate combo and list boxes.
    ''' </summary>
    ''' <param name="List_ComboBox">Either a combo or list box or a Generic List of Strings.</param>
    ''' <param name="DataTablename">The data table name to be selected.</param>
    ''' <param name="SupportTableName">The table name used to set what values should be offered.</param>
    ''' <param name="KeyFieldName">The key field name.</param>
    ''' <param name="DescriptionFieldName">The field name that contains the description.</param>
    ''' <param name="AdditionalItem">A value to be added to the top of the list (default is blank).</param>
    ''' <param name="DefaultKey">The key field name to which this list should be set (default is blank).</param>
    ''' <param name="PDoxSupportDir">Used for Paradox tables only.</param>
    ''' <remarks></remarks>
    Public Overridable Sub FillPickList(ByRef List_ComboBox As Object, ByVal DataTablename As String, ByVal SupportTableName As String, ByVal KeyFieldName As String, ByVal DescriptionFieldName As String, Optional ByVal AdditionalItem As String = "", Optional ByVal DefaultKey As String = "", Optional ByVal PDoxSupportDir As String = "")
        Dim SelectedItem As String = ""
        Dim PickItems As New List(Of String)
        Dim dr As DbDataReader
        Dim ht As Dictionary(Of String, String)
        Dim thisPDoxSupportDir As String
        Dim strDescription As String
        Dim KeyFieldValue As String
        Dim KeyCount As Integer
        Dim selText As String
        With PickItems
            .Clear()
            'Add additional item at start of list
            If (AdditionalItem <> "") Then .Add(AdditionalItem)

            'Create a list of existing items from which items may be selected
            strDescription = ""
            ht = New Dictionary(Of String, String)
            thisPDoxSupportDir = DataSource
            If Not PDoxSupportDir = "" Then
                DataSource = PDoxSupportDir
                CreateConnection()
            End If
            If DescriptionFieldName <> "" Then
                dr = ExecuteReader("SELECT DISTINCT {0},{1} FROM {2} ORDER BY {0}", KeyFieldName, DescriptionFieldName, SupportTableName)
                If dr Is Nothing Then Exit Sub
                Do While dr.Read()
                    If Not dr.IsDBNull(0) Then
                        strDescription = CStr(TestNull(dr.GetValue(1), ""))
                        ht.Add(dr.GetString(0), strDescription)
                    End If
                Loop
                dr.Close()

            Else
                dr = ExecuteReader("SELECT DISTINCT {0} FROM {1} ORDER BY {0}", KeyFieldName, SupportTableName)
                If dr Is Nothing Then Exit Sub
                Do While dr.Read()
                    If Not dr.IsDBNull(0) Then
                        ht.Add(dr.GetString(0), "")
                    End If
                Loop
                dr.Close()
            End If

            If DataTablename <> "" And Not DataTablename.Equals(SupportTableName, StringComparison.OrdinalIgnoreCase) Then
                If Not PDoxSupportDir = "" Then
                    DataSource = thisPDoxSupportDir
                    CreateConnection()
                End If

                dbTimeoutOverride = 5

                Try
                    dr = ExecuteReader("SELECT DISTINCT {0} FROM {1} ORDER BY {0}", KeyFieldName, DataTablename)
                Catch ex As Exception
                    dr = Nothing
                End Try

                Do While Not dr Is Nothing AndAlso dr.Read()
                    KeyFieldValue = ""
                    If Not dr.IsDBNull(0) Then
                        KeyFieldValue = dr.GetString(0)
                        If Not ht.TryGetValue(KeyFieldValue, strDescription) Then
                            strDescription = "(Not Found)"
                        End If
                        selText = String.Format("{0} - {1}", KeyFieldValue, strDescription)
                        .Add(selText)
                        If KeyFieldValue.Equals(DefaultKey, StringComparison.OrdinalIgnoreCase) Then
                            SelectedItem = selText
                        End If
                    End If
                Loop
                If Not (dr Is Nothing) Then dr.Close()

                Try
                    If ht.Count > 0 Then
                        KeyCount = CInt(ExecuteScalar("SELECT COUNT(*) FROM {0} WHERE {1} IS NULL", DataTablename, KeyFieldName))
                        If KeyCount > 0 Then .Add("<NULL>")
                    End If
                Catch ex As Exception
                End Try
            ElseIf Not ht.Count = 0 Then
                For Each kvp As KeyValuePair(Of String, String) In ht
                    If kvp.Value <> "" Then
                        selText = String.Format("{0} - {1}", kvp.Key, kvp.Value)
                    Else
                        selText = kvp.Key
                    End If
                    .Add(selText)
                    If kvp.Key.Equals(DefaultKey, StringComparison.OrdinalIgnoreCase) Then
                        SelectedItem = selText
                    End If
                Next
            End If
            If Not PDoxSupportDir = "" AndAlso DataSource <> thisPDoxSupportDir Then
                DataSource = thisPDoxSupportDir
                CreateConnection()
            End If
        End With
        If TypeOf (List_ComboBox) Is List(Of String) Then
            List_ComboBox = PickItems
        Else
            With List_ComboBox
                .items.clear()
                For Each i As String In PickItems
                    .items.add(i)
                Next
                If SelectedItem <> "" Then
                    .Text = SelectedItem
                Else
                    .SelectedIndex = IIf(.Items.Count = 0, -1, 0)
                End If
            End With

        End If

    End Sub

    Public Sub RaiseProgress(ByVal Value As Integer, ByVal MaxValue As Integer, ByVal ProgressText As String)
        RaiseEvent Progress(Value, MaxValue, ProgressText)
    End Sub

    ''' <summary>
    ''' Repairs or compacts a damaged (corrupted) database.
    ''' </summary>
    ''' <param name="Interactive">True to prompt if normal error occurs, False to defer handling of errors to the calling function. </param>
    Public Overridable Sub RepairDatabase(Optional ByVal Interactive As Boolean = False)
        Throw New DbSqlException("This data provider does not include a means to perform database compaction or repair. This function is provided by the database administrator using separate tools.")
    End Sub

#End Region  'Methods

#Region "String Conversion"

    ''' <summary>
    ''' Changes the first letter in each word of a string to uppercase.
    ''' </summary>
    ''' <param name="s">The string to be modified.</param>
    ''' <returns>The modified string.</returns>
    ''' <remarks></remarks>
    Public Function Proper(ByVal s As String) As String
        Dim c() As Char = s.ToLower.ToCharArray
        For i As Integer = 0 To c.Length - 1
            If i = 0 OrElse " |\;_(".Contains(CStr(c(i - 1))) Then c(i) = Char.ToUpper(c(i))
        Next
        Return New String(c)
    End Function

    ''' <summary>
    ''' Changes regional-specific numbers to standard double-format.
    ''' </summary>
    ''' <param name="Number">The string to be converted (ostensibly representing a number).</param>
    ''' <returns>The converted number.</returns>
    ''' <remarks></remarks>
    Public Function MyNumber(ByVal Number As String) As Double
        Return Double.Parse(Number, System.Globalization.CultureInfo.InvariantCulture)
    End Function

    ''' <summary>
    ''' Converts a list of strings into a CSV string.
    ''' </summary>
    ''' <param name="List">The List to be converted.</param>
    ''' <param name="AddTextDelimiters">True to add ' to beginning and end of each data field (default False).</param>
    ''' <returns>The CSV string.</returns>
    ''' <remarks></remarks>
    Public Function ArrayToCSV(ByVal List As List(Of String), Optional ByVal AddTextDelimiters As Boolean = False) As String
        Return ArrayToCSV(List.ToArray, AddTextDelimiters)
    End Function

    ''' <summary>
    ''' Converts an array of strings into a CSV string.
    ''' </summary>
    ''' <param name="ar">The array of strings to be converted.</param>
    ''' <param name="AddTextDelimiters">True to add ' to beginning and end of each data field (default False).</param>
    ''' <returns>The CSV string.</returns>
    ''' <remarks></remarks>
    Public Function ArrayToCSV(ByVal ar() As String, Optional ByVal AddTextDelimiters As Boolean = False) As String
        Dim s As String = ""
        Dim q As String = CStr(IIf(AddTextDelimiters, "'", ""))
        Dim item As String
        For Each item In ar
            s &= IIf(s = "", "", ",") & q & item.Trim & q
        Next
        Return s
    End Function

#End Region

End Class
