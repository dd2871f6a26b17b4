' Abstract base for the database providers. It holds the connection settings, cached schema tables
' and a busy flag, and it builds SQL text that differs by database type. Subclasses supply the
' connection, data adapters, command builders, parameters and cloning. Three BackgroundWorkers run
' AddTable, ExecuteNonQuery and ExecuteScalar off the calling thread: each DoWork sets IsQueryBusy
' and each RunWorkerCompleted clears it. The SQL helpers branch on the current database type, so
' DatabaseType must be set before any SQL is generated.
Imports System.Data.Common
Imports System.ComponentModel

Partial Public MustInherit Class clsDB
    Implements IDisposable

#Region "    Properties, constants, variables... "

    ''' <summary>
    ''' Raised with 100 of 100, empty text and False when a background non-query or scalar call
    ''' completes, whether or not it failed.
    ''' </summary>
    Public Event Progress As ProgressEventHandler

    ''' <summary>
    ''' The two vbCr characters leave a blank line between the two paragraphs of the message.
    ''' </summary>
    Friend Const ParadoxMessage As String = "An error occurred while executing a query. This may be caused by a corrupted table; you should be able to rebuild the table using File | File Management | Explore Database | Compact/Repair." & _
            vbCr & _
            vbCr & _
            "Another possible problem could be that you are logged in as a limited (non-Administrator) user, and the Borland Database Engine is not properly configured. See the WRDB help topic 'Paradox Data Provider'"

    ''' <summary>
    ''' Declared WithEvents so the Handles clauses below attach the DoWork and RunWorkerCompleted
    ''' handlers when an instance is assigned.
    ''' </summary>
    Private WithEvents bwAddTable As BackgroundWorker
    ''' <summary>
    ''' Holds the adapter AddTable returned on the worker thread, in addition to e.Result, so it can
    ''' be read after the worker finishes.
    ''' </summary>
    Private bwAddTableDataAdapter As DbDataAdapter
    Private WithEvents bwExecuteNonQuery As BackgroundWorker
    Private WithEvents bwExecuteScalar As BackgroundWorker

    Private dbCancelled As Boolean
    Friend dbConnection As DbConnection
    Private dbDatabaseName As String
    Private dbDataSource As String
    Private dbPassword As String
    Private dbTimeout As Integer
    ''' <summary>
    ''' Starts at -1 and is changed only through the write-only CommandTimeoutOverride property.
    ''' </summary>
    Private dbTimeoutOverride As Integer = -1
    Private dbType As enumDBType
    Private dbUserName As String

    Private db_da As DbDataAdapter = Nothing
    Private disposedValue As Boolean = False        ' To detect redundant calls

    Private WithEvents dt As DataTable
    ''' <summary>
    ''' Set True at the start of each worker's DoWork, on the worker thread, and set False in that
    ''' worker's RunWorkerCompleted handler.
    ''' </summary>
    Public IsQueryBusy As Boolean
    ''' <summary>
    ''' bwAddTable_DoWork stores the failure here before wrapping and rethrowing it.
    ''' </summary>
    Public LastException As Exception = Nothing
    ''' <summary>
    ''' Shared by the non-query and scalar workers: DoWork stores the SQL here so the completion
    ''' handler can include it in the exception. A second background call started before the first
    ''' completes overwrites it.
    ''' </summary>
    Private QuerySQL As String

    Private Schema_Columns As DataTable = Nothing
    Private Schema_IndexColumns As DataTable = Nothing
    Private Schema_Indexes As DataTable = Nothing
    Private Schema_Tables As DataTable = Nothing
    Private Schema_Views As DataTable = Nothing
    ''' <summary>
    ''' Protected with a default of "TempDB", so a subclass can assign its own name.
    ''' </summary>
    Protected TempDBName As String = "TempDB"

    ''' <summary>
    ''' Each provider subclass supplies the members marked MustOverride below, and the rest of the
    ''' class relies on them for provider-specific objects.
    ''' </summary>
    Public MustOverride Function Clone() As clsDB

    Public MustOverride Function CommandBuilder(ByVal da As DbDataAdapter) As DbCommandBuilder

    Public MustOverride Sub CreateConnection()

    Public MustOverride Function DataAdapter(ByVal SqlString As String) As DbDataAdapter

    ''' <summary>
    ''' Create a parameter
    ''' </summary>
    ''' <param name="Command">A reference to the Command object to which the parameter should be added.</param>
    ''' <param name="ParameterName">The name of the parameter</param>
    ''' <param name="DataType">The data type of the parameter</param>
    ''' <param name="Size">The size or length of the parameter</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public MustOverride Function Parameter(ByRef Command As DbCommand, ByVal ParameterName As String, ByVal DataType As Type, Optional ByVal Size As Integer = 0) As DbParameter

    ''' <summary>
    ''' Shared array of nine names; "DBFirebird" appears at two positions.
    ''' </summary>
    Public Shared DataProviderName As Object() = {"DBParadox", "DBAccess", "DBSQLServer", "DBSQLServerCE", "DBOracle", "DBFirebird", "DBFirebird", "DBMySQL", "DBSQLite"}

    Private Shared _DLLPath As String = ""

    ''' <summary>
    ''' Drops all five cached schema tables together, so none of them outlives the others.
    ''' </summary>
    Private Sub ResetSchema()

        Schema_Columns = Nothing
        Schema_IndexColumns = Nothing
        Schema_Indexes = Nothing
        Schema_Tables = Nothing
        Schema_Views = Nothing

    End Sub

    Public Property Cancelled() As Boolean
        Get
            Return dbCancelled
        End Get
        Set(ByVal value As Boolean)
            dbCancelled = value
        End Set
    End Property

    ''' <summary>
    ''' The getter ignores the stored value for SQL_Server_CE. For example, after setting 30 on a
    ''' SQL_Server_CE instance, the getter returns 0. The setter still stores the value, so changing
    ''' DatabaseType later exposes it again.
    ''' </summary>
    Public Property CommandTimeout() As Integer
        Get
            'SqlCECommand does not support timeout
            If dbType = enumDBType.SQL_Server_CE Then Return 0
            Return dbTimeout
        End Get
        Set(ByVal value As Integer)
            dbTimeout = value
        End Set
    End Property

    ''' <summary>
    ''' Write-only, so the override can be read only through dbTimeoutOverride inside the class.
    ''' </summary>
    Public WriteOnly Property CommandTimeoutOverride() As Integer
        Set(ByVal value As Integer)
            dbTimeoutOverride = value
        End Set
    End Property

    Public Property Connection() As DbConnection
        
        Get
            Return dbConnection
        End Get
        Set(ByVal value As DbConnection)
            dbConnection = value
        End Set

    End Property

    ''' <summary>
    ''' The getter hides the stored name for types outside the five listed server types. For
    ''' example, with "Main" set on an Access or Firebird_Embedded instance it returns "", while the
    ''' field keeps "Main".
    ''' </summary>
    Public Property DatabaseName() As String

        Get
            Select Case dbType
                Case enumDBType.SQL_Server, enumDBType.Oracle, enumDBType.Firebird, enumDBType.MySQL, enumDBType.PostgreSQL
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
    ''' Overridable, but most helpers below read dbType directly; only SQLCase and SQLComment go
    ''' through this property, so an override that changes the returned value affects just those
    ''' two.
    ''' </summary>
    Public Overridable Property DatabaseType() As enumDBType
        Get
            Return dbType
        End Get
        Set(ByVal value As enumDBType)
            dbType = value
        End Set
    End Property

    Public Property DataSource() As String
        Get
            Return dbDataSource
        End Get
        Set(ByVal value As String)
            dbDataSource = value
        End Set
    End Property

    Public Property Password() As String
        Get
            Return dbPassword
        End Get
        Set(ByVal value As String)
            dbPassword = value
        End Set
    End Property

    Public Property UserName() As String
        Get
            Return dbUserName
        End Get
        Set(ByVal value As String)
            dbUserName = value
        End Set
    End Property

#End Region


#Region "    BackgroundWorkers... "
    ''' <summary>
    ''' The argument is a Visual Basic Collection, which is 1-based, so items 1 to 3 are the three
    ''' AddTable arguments. Cancellation is checked once, before AddTable starts; once it is
    ''' running, a cancel request has no effect. Any failure is stored in LastException and rethrown
    ''' as DbSqlException, which the BackgroundWorker passes to RunWorkerCompleted as e.Error.
    ''' </summary>
    Private Sub bwAddTable_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles bwAddTable.DoWork
        Try

            IsQueryBusy = True
            Dim vColl As Microsoft.VisualBasic.Collection = e.Argument

            If bwAddTable.CancellationPending = True Then
                e.Cancel = True
                Exit Sub
            End If

            bwAddTableDataAdapter = AddTable(vColl.Item(1), vColl.Item(2), vColl.Item(3))
            e.Result = bwAddTableDataAdapter

        Catch ex As Exception
            LastException = ex
            Throw New DbSqlException("Unable to add table.", ex)
        End Try
    End Sub


    ''' <summary>
    ''' Only clears the busy flag; neither e.Error nor e.Result is read here, so callers use
    ''' bwAddTableDataAdapter or LastException.
    ''' </summary>
    Private Sub bwAddTable_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles bwAddTable.RunWorkerCompleted
        IsQueryBusy = False
    End Sub

    Private Sub bwExecuteNonQuery_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles bwExecuteNonQuery.DoWork
        QuerySQL = e.Argument
        IsQueryBusy = True
        ' The return value of ExecuteNonQuery becomes e.Result, which the completion handler tests
        ' for -2.
        e.Result = ExecuteNonQuery(QuerySQL)
    End Sub

    ''' <summary>
    ''' Progress is raised before the check, so listeners see 100 percent even when the call failed.
    ''' OrElse matters here: reading e.Result when e.Error is set rethrows the worker's exception,
    ''' so Result is read only after Error is found to be Nothing. Either an error or a result of -2
    ''' raises a DbSqlException that carries the SQL from QuerySQL.
    ''' </summary>
    Private Sub bwExecuteNonQuery_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles bwExecuteNonQuery.RunWorkerCompleted
        Try
            RaiseEvent Progress(Me, 100, 100, "", False)
            If e.Error IsNot Nothing OrElse e.Result = -2 Then Throw New DbSqlException("Unable to execute SQL string.", QuerySQL, e.Error)
        Finally
            IsQueryBusy = False
            bwExecuteNonQuery.Dispose()
            bwExecuteNonQuery = Nothing
        End Try
    End Sub

    Private Sub bwExecuteScalar_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles bwExecuteScalar.DoWork
        QuerySQL = e.Argument
        IsQueryBusy = True
        e.Result = ExecuteScalar(QuerySQL)
    End Sub

    ''' <summary>
    ''' Unlike the non-query handler, this one does not read e.Error or e.Result and keeps the
    ''' worker instance. It only reports completion and clears the flag.
    ''' </summary>
    Private Sub bwExecuteScalar_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles bwExecuteScalar.RunWorkerCompleted
        RaiseEvent Progress(Me, 100, 100, "", False)

        IsQueryBusy = False
    End Sub
#End Region


#Region "SQL Syntax Standards"

    ' Implement methods to convert from standard SQL statement elements to
    ' the particular requirements of our supported databases.

    Public Function SQLCase(ByVal ParamArray whenthenclauses() As String) As String
        ' Jet-style types get the SWITCH function and every other type gets CASE. Arguments
        ' alternate between condition and value, and an odd trailing argument is the default. For
        ' example, ("x=1", "'a'", "'b'") gives SWITCH ( x=1, 'a', True, 'b' ) for Access, or CASE
        ' WHEN x=1 THEN 'a' ELSE 'b' END otherwise.
        Dim bSwitch As Boolean = False

        Select Case DatabaseType
            Case enumDBType.Paradox, enumDBType.Access, enumDBType.DBase, enumDBType.Excel, enumDBType.Text, enumDBType.CSV
                bSwitch = True
        End Select


        Dim sSQL As String = ""
        ' Steps in pairs and stops at Length - 2, so an unpaired last argument is left for the
        ' default branch below.
        For i As Integer = 0 To whenthenclauses.Length - 2 Step 2
            If bSwitch Then
                If i = 0 Then
                    sSQL = "SWITCH ( "
                Else
                    sSQL &= ", "
                End If
                sSQL &= whenthenclauses(i) & ", " & whenthenclauses(i + 1)
            Else
                If i = 0 Then sSQL = "CASE"
                sSQL &= " WHEN " & whenthenclauses(i) & " THEN " & whenthenclauses(i + 1)
            End If
        Next
        If whenthenclauses.Length Mod 2 <> 0 Then
            If bSwitch Then
                ' SWITCH has no ELSE, so a constant True condition is added last to catch every
                ' row that no earlier pair matched.
                sSQL &= ", True, " & whenthenclauses(whenthenclauses.Length - 1)
            Else
                sSQL &= " ELSE " & whenthenclauses(whenthenclauses.Length - 1)
            End If
        End If
        If bSwitch Then
            sSQL &= " )"
        Else
            sSQL &= " END"
        End If
        Return sSQL
    End Function

    ''' <summary>
    ''' Access gets an IIF(ISNULL(...)) conversion instead of CAST, which turns nulls into '', 0,
    ''' 0.0 or FALSE. Every other type gets CAST(field AS type). Length applies only to String_. For
    ''' example, MySQL with String_ and 20 gives CAST(f AS CHAR(20)), and Oracle with Integer_ gives
    ''' CAST(f AS NUMBER(8)).
    ''' </summary>
    Public Function SQLCastAs(ByVal FieldName As String, ByVal CastType As enumCastType, Optional ByVal Length As Integer = -1) As String
        Dim sCastTypeSQL As String = ""
        Select Case CastType
            Case enumCastType.String_
                Select Case dbType
                    Case enumDBType.Access
                        Return String.Format("IIF(ISNULL({0}),'',CSTR({1}))", FieldName, FieldName)
                    Case enumDBType.SQL_Server_CE
                        sCastTypeSQL = "NVARCHAR"
                    Case enumDBType.Oracle
                        sCastTypeSQL = "VARCHAR2"
                    Case enumDBType.MySQL
                        sCastTypeSQL = "CHAR"
                    Case Else    ' Ansi
                        sCastTypeSQL = "VARCHAR"
                End Select
                ' The default of -1 leaves the type without a length, while a Length of 0 still
                ' appends "(0)".
                If Length >= 0 Then sCastTypeSQL &= String.Format("({0})", Length)
            Case enumCastType.DateTime
                Select Case dbType
                    Case enumDBType.Access
                        Return String.Format("IIF(ISNULL({0}),'',CDATE({1}))", FieldName, FieldName)
                    Case enumDBType.Firebird, enumDBType.Firebird_Embedded, enumDBType.PostgreSQL, enumDBType.DBase
                        sCastTypeSQL = "TIMESTAMP"
                    Case enumDBType.Oracle
                        sCastTypeSQL = "DATE"
                    Case Else
                        sCastTypeSQL = "DATETIME"
                End Select
            Case enumCastType.Number
                Select Case dbType
                    Case enumDBType.Access
                        Return String.Format("IIF(ISNULL({0}),0.0,CSNG({1}))", FieldName, FieldName)
                    Case enumDBType.Paradox, enumDBType.DBase, enumDBType.Excel, enumDBType.Text, enumDBType.CSV
                        sCastTypeSQL = "SINGLE"
                    Case enumDBType.Oracle
                        sCastTypeSQL = "BINARY_DOUBLE"
                    Case enumDBType.MySQL
                        sCastTypeSQL = "DECIMAL(12,4)"
                    Case Else    ' Ansi
                        sCastTypeSQL = "FLOAT"
                End Select
            Case enumCastType.Integer_
                Select Case dbType
                    Case enumDBType.Access
                        Return String.Format("IIF(ISNULL({0}),0,CINT({1}))", FieldName, FieldName)
                    Case enumDBType.Oracle
                        sCastTypeSQL = "NUMBER(8)"
                    Case enumDBType.PostgreSQL
                        sCastTypeSQL = "INTEGER"
                    Case Else
                        sCastTypeSQL = "INT"
                End Select
            Case enumCastType.Boolean_
                Select Case dbType
                    Case enumDBType.Access
                        Return String.Format("IIF(ISNULL({0}),FALSE,CBOOL({1}))", FieldName, FieldName)
                    Case enumDBType.Paradox, enumDBType.SQL_Server, enumDBType.SQL_Server_CE, enumDBType.DBase, enumDBType.Excel, enumDBType.Text, enumDBType.CSV
                        sCastTypeSQL = "BIT"
                    Case enumDBType.Firebird, enumDBType.Firebird_Embedded
                        sCastTypeSQL = "SMALLINT"
                    Case enumDBType.Oracle
                        sCastTypeSQL = "NUMBER(1)"
                    Case enumDBType.PostgreSQL
                        sCastTypeSQL = "BOOLEAN"
                    Case Else
                        sCastTypeSQL = "BOOL"
                End Select
        End Select
        Return String.Format("CAST({0} AS {1})", FieldName, sCastTypeSQL)
    End Function

    ''' <summary>
    ''' Returns SQL injected with db specific comment element. 
    ''' </summary>
    ''' <param name="Comment">Comment to be embedded in SQL.</param>
    Public Function SQLComment(ByVal Comment As String) As String
        Select Case DatabaseType
            Case enumDBType.Access
                Return ""
            Case Else
                Return String.Format("/*{0}*/", Comment)
        End Select
    End Function


    ''' <summary>
    ''' Returns the string concatenation operator of the current database type:
    ''' &amp; for the Jet-based types, + for SQL Server and || for the others.
    ''' </summary>
    Public Function SQLConcat() As String
        Select Case dbType
            Case enumDBType.Paradox, enumDBType.Access, enumDBType.DBase, enumDBType.Excel, enumDBType.Text, enumDBType.CSV
                Return "&"
            Case enumDBType.SQL_Server, enumDBType.SQL_Server_CE
                Return "+"
            Case enumDBType.Oracle, enumDBType.Firebird, enumDBType.Firebird_Embedded, enumDBType.MySQL, enumDBType.PostgreSQL, enumDBType.SQLite
                Return "||"
            Case Else
                Return ""
        End Select
    End Function

    ''' <summary>
    ''' Create a view of the same structure as a physical table, but with all fields
    ''' set to DBNull so that the view never returns records.
    ''' </summary>
    Public Function SQLCreateNullView(ByVal TableName As String, ByVal dtTemplate As DataTable) As String

        ' Names are always bracketed, whatever the database type. For example, columns A and B
        ' give CREATE VIEW [T] AS SELECT NULL AS [A], NULL AS [B] WHERE 1=2.
        Dim sSQL As String = String.Format("CREATE VIEW [{0}] AS SELECT ", TableName)

        For Each col As DataColumn In dtTemplate.Columns
            sSQL &= String.Format("NULL AS [{0}], ", col.ColumnName)
        Next
        ' Removes the ", " after the last column, which assumes the template has at least one
        ' column.
        sSQL = sSQL.Substring(0, sSQL.Length - 2) & " WHERE 1=2"

        Return sSQL
    End Function

    Public Function SQLCreateTable(ByVal TableName As String, ByVal dtTemplate As DataTable, Optional ByRef SqlStringIndex As String = "") As String
        Dim sCreateSQL As String = ""
        ' The list must hold one entry per column in column order, because the loop below appends
        ' NOT NULL by the same index, iCol.
        Dim lstFields As List(Of String) = SQLGetFieldList(dtTemplate)
        Dim lstPks As New List(Of String)

        For iCol As Integer = 0 To dtTemplate.Columns.Count - 1
            Dim col As DataColumn = dtTemplate.Columns(iCol)
            With col
                ' Key columns get NOT NULL except on the Paradox and flat-file types. Their names,
                ' passed through GetValidObjectName and AddBrackets, are collected for the key
                ' clause.
                If IsPrimaryKey(dtTemplate, col) Then
                    Select Case dbType
                        Case enumDBType.Paradox, enumDBType.DBase, enumDBType.Excel, enumDBType.Text, enumDBType.CSV
                            Exit Select
                        Case Else
                            lstFields(iCol) &= " NOT NULL"
                    End Select
                    lstPks.Add(AddBrackets(GetValidObjectName(.ColumnName)))
                End If

            End With
        Next

        ' There are three outcomes when a key exists. Paradox returns a plain CREATE TABLE and
        ' puts a separate CREATE UNIQUE INDEX ... WITH PRIMARY statement in the ByRef
        ' SqlStringIndex; the index takes the table's own name, since {0} is used twice. DBase,
        ' Excel, Text and CSV drop the key entirely. Every other type declares an inline PRIMARY
        ' KEY clause.
        If lstPks.Count > 0 Then
            Select Case dbType
                Case enumDBType.Paradox
                    sCreateSQL = String.Format("CREATE TABLE {0} ({1})", FullTableName(TableName), ArrayToCSV(lstFields.ToArray, False))
                    SqlStringIndex = String.Format("CREATE UNIQUE INDEX {0} ON {0} ({1}) WITH PRIMARY", FullTableName(TableName), ArrayToCSV(lstPks.ToArray, False))
                Case enumDBType.DBase, enumDBType.Excel, enumDBType.Text, enumDBType.CSV
                    sCreateSQL = String.Format("CREATE TABLE {0} ({1})", FullTableName(TableName), ArrayToCSV(lstFields.ToArray, False))
                Case Else
                    sCreateSQL = String.Format("CREATE TABLE {0} ({1}, PRIMARY KEY ({2}))", FullTableName(TableName), ArrayToCSV(lstFields, False), ArrayToCSV(lstPks, False))
            End Select
        Else
            ' Without key columns, SqlStringIndex is never assigned and the caller's value is left
            ' unchanged.
            sCreateSQL = String.Format("CREATE TABLE {0} ({1})", FullTableName(TableName), ArrayToCSV(lstFields, False))
        End If

        Return sCreateSQL

    End Function

    ''' <summary>
    ''' Return a SELECT sting for formatting DateTime strings.
    ''' </summary>
    Public Function SQLDateFormat(ByVal DateTimeFieldName As String) As String
        ' Produces a month/day/year string in each dialect, and unknown types get the field name
        ' back unchanged. SQL Server uses CONVERT style 101. Firebird builds the string from
        ' EXTRACT parts, which are not zero-padded, so month 3 day 7 comes out as 3/7 rather than
        ' 03/7 or 03/07.
        Dim sSQL As String = ""

        Select Case dbType
            Case enumDBType.Paradox, enumDBType.Access, enumDBType.DBase, enumDBType.Excel, enumDBType.Text, enumDBType.CSV
                sSQL = String.Format("FORMAT({0},'MM/DD/YYYY')", DateTimeFieldName)
            Case enumDBType.SQLite
                sSQL = String.Format("strftime('%m/%d/%Y',{0})", DateTimeFieldName)
            Case enumDBType.Firebird, enumDBType.Firebird_Embedded
                ' {0} appears three times in the format string, so the field expression is
                ' repeated in each EXTRACT.
                sSQL = String.Format("CAST(EXTRACT(MONTH FROM {0}) AS VARCHAR(2)) || '/' || CAST(EXTRACT(DAY FROM {0}) AS VARCHAR(2)) || '/' || CAST(EXTRACT(YEAR FROM {0}) AS VARCHAR(4))", DateTimeFieldName)
            Case enumDBType.Oracle
                sSQL = String.Format("TO_CHAR({0},'MM/DD/YYYY')", DateTimeFieldName)
            Case enumDBType.MySQL
                sSQL = String.Format("DATE_FORMAT({0},'%m/%d/%Y')", DateTimeFieldName)
            Case enumDBType.PostgreSQL
                sSQL = String.Format("TO_CHAR({0},'MM/DD/YYYY')", DateTimeFieldName)
            Case enumDBType.SQL_Server, enumDBType.SQL_Server_CE
                sSQL = String.Format("CONVERT(VARCHAR(10), {0}, 101)", DateTimeFieldName)
            Case Else
                sSQL = DateTimeFieldName
        End Select
        Return sSQL
    End Function

    ''' <summary>
    ''' Return a SELECT sting for formatting DateTime strings.
    ''' </summary>
    Public Function SQLDateFormat(ByVal DateTimeFieldName As String, ByVal Format As enumDateFormat) As String
        ' Builds the same three layouts for each dialect. MM01YYYY writes a literal 01 in place of
        ' the day to give the first of the month, and YYYYMM gives year then month. For Firebird,
        ' sDateFormat holds a whole SQL template with {0} placeholders rather than a pattern, and
        ' it is formatted with the field name afterwards.
        Dim sSQL As String = ""
        Dim sDateFormat As String = ""
        Dim iVarcharLength As Integer
        Dim iSqlConvDTFormat As Integer

        Select Case dbType
            Case enumDBType.Paradox, enumDBType.Access, enumDBType.DBase, enumDBType.Excel, enumDBType.Text, enumDBType.CSV
                Select Case Format
                    Case enumDateFormat.MMDDYYYY
                        sDateFormat = "MM/DD/YYYY"
                    Case enumDateFormat.MM01YYYY
                        sDateFormat = "MM/01/YYYY"
                    Case enumDateFormat.YYYYMM
                        sDateFormat = "YYYYMM"
                End Select
                sSQL = String.Format("FORMAT({0},'{1}')", DateTimeFieldName, sDateFormat)
            Case enumDBType.SQLite
                Select Case Format
                    Case enumDateFormat.MMDDYYYY
                        sDateFormat = "%m/%d/%Y"
                    Case enumDateFormat.MM01YYYY
                        sDateFormat = "%m/01/%Y"
                    Case enumDateFormat.YYYYMM
                        sDateFormat = "%Y%m"
                End Select
                sSQL = String.Format("strftime('{1}',{0})", DateTimeFieldName, sDateFormat)
            Case enumDBType.Firebird, enumDBType.Firebird_Embedded
                Select Case Format
                    Case enumDateFormat.MMDDYYYY
                        sDateFormat = "CAST(EXTRACT(MONTH FROM {0}) AS VARCHAR(2)) || '/' || CAST(EXTRACT(DAY FROM {0}) AS VARCHAR(2)) || '/' || CAST(EXTRACT(YEAR FROM {0}) AS VARCHAR(4))"
                    Case enumDateFormat.MM01YYYY
                        sDateFormat = "CAST(EXTRACT(MONTH FROM {0}) AS VARCHAR(2)) || '/01/' || CAST(EXTRACT(YEAR FROM {0}) AS VARCHAR(4))"
                    Case enumDateFormat.YYYYMM
                        ' EXTRACT results are not padded, so month 3 gives a single digit and the
                        ' YYYYMM result is five characters instead of six.
                        sDateFormat = "CAST(EXTRACT(YEAR FROM {0}) AS VARCHAR(4)) || CAST(EXTRACT(MONTH FROM {0}) AS VARCHAR(2))"
                End Select
                sSQL = String.Format(sDateFormat, DateTimeFieldName)
            Case enumDBType.Oracle
                Select Case Format
                    Case enumDateFormat.MMDDYYYY
                        sDateFormat = "MM/DD/YYYY"
                    Case enumDateFormat.MM01YYYY
                        sDateFormat = "MM/01/YYYY"
                    Case enumDateFormat.YYYYMM
                        sDateFormat = "YYYYMM"
                End Select
                sSQL = String.Format("TO_CHAR({0},'{1}')", DateTimeFieldName, sDateFormat)
            Case enumDBType.MySQL
                Select Case Format
                    Case enumDateFormat.MMDDYYYY
                        sDateFormat = "%m/%d/%Y"
                    Case enumDateFormat.MM01YYYY
                        sDateFormat = "%m/01/%Y"
                    Case enumDateFormat.YYYYMM
                        sDateFormat = "%Y%m"
                End Select
                sSQL = String.Format("DATE_FORMAT({0},'{1}')", DateTimeFieldName, sDateFormat)
            Case enumDBType.PostgreSQL

                Select Case Format
                    Case enumDateFormat.MMDDYYYY
                        sDateFormat = "MM/DD/YYYY"
                    Case enumDateFormat.MM01YYYY
                        sDateFormat = "MM/01/YYYY"
                    Case enumDateFormat.YYYYMM
                        sDateFormat = "YYYYMM"
                End Select
                sSQL = String.Format("TO_CHAR({0},'{1}')", DateTimeFieldName, sDateFormat)

            Case enumDBType.SQL_Server, enumDBType.SQL_Server_CE
                Select Case Format
                    Case enumDateFormat.MMDDYYYY
                        sDateFormat = "MM/DD/YYYY"
                        iSqlConvDTFormat = 101
                    Case enumDateFormat.MM01YYYY
                        sDateFormat = "MM/01/YYYY"
                        iSqlConvDTFormat = 101
                        ' Style 101 cannot insert a literal day, so the field is first moved back
                        ' to day 1. For example, on day 17 DATEADD adds 1 - 17 = -16 days, which
                        ' lands on day 1 of the same month.
                        DateTimeFieldName = String.Format("DATEADD(day, 1 - DATEPART(day, {0}), {0})", DateTimeFieldName)
                    Case enumDateFormat.YYYYMM
                        sDateFormat = "YYYYMM"
                        iSqlConvDTFormat = 112
                End Select
                ' The VARCHAR length is the pattern's length: 10 for MM/DD/YYYY and 6 for YYYYMM.
                ' Style 112 returns yyyymmdd, eight characters, so VARCHAR(6) keeps only yyyymm.
                iVarcharLength = sDateFormat.Length
                ' Only this branch adds a column alias, which is the pattern text itself, for
                ' example AS [MM/DD/YYYY]. The other dialects return a bare expression. The
                ' placeholders are filled out of order: 0 is the field, 1 the length, 3 the style
                ' and 2 the alias.
                sSQL = String.Format("CONVERT(VARCHAR({1}), {0}, {3}) AS [{2}]", DateTimeFieldName, iVarcharLength, sDateFormat, iSqlConvDTFormat)
            Case Else
                sSQL = DateTimeFieldName
        End Select
        Return sSQL
    End Function

#End Region

#Region " IDisposable Support "

    ''' <summary>
    ''' Calls the Boolean overload with True, then tells the garbage collector to skip finalization
    ''' for this instance.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub

#End Region

End Class
