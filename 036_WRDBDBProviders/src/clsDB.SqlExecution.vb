Imports System.Data.Common
Imports System.Globalization

' Transactions, the Execute* queries, SetCommandTimeout and the SQL value helpers of clsDB, as
' the older DBBase copy of this class has them, adapted to the database types and fields of this version.
Partial Public MustInherit Class clsDB
    Implements IDisposable

#Region "Transactions"

    ''' <summary>
    ''' Opens the connection and starts a transaction on it. The connection stays open until
    ''' EndTransaction is called.
    ''' </summary>
    ''' <returns>The new transaction, to be passed to ExecuteNonQuery/ExecuteReader/ExecuteScalar.</returns>
    ''' <exception cref="DbSqlException">Thrown when the connection cannot be opened.</exception>
    Public Function BeginTransaction() As DbTransaction
        If Not OpenConnection() Then Throw New DbSqlException("Unable to begin a transaction.", LastException)
        Return dbConnection.BeginTransaction()
    End Function

    ''' <summary>
    ''' Commits or rolls back a transaction started by BeginTransaction, disposes it and closes
    ''' the connection. With enumEndTransaction.None the transaction is left as it is.
    ''' </summary>
    ''' <param name="Trans">The transaction; set to Nothing once it has ended.</param>
    ''' <param name="EndAction">Commit (default) or Rollback.</param>
    Public Sub EndTransaction(ByRef Trans As DbTransaction, Optional ByVal EndAction As enumEndTransaction = enumEndTransaction.Commit)
        If Trans Is Nothing OrElse EndAction = enumEndTransaction.None Then Exit Sub
        Try
            If EndAction = enumEndTransaction.Commit Then Trans.Commit() Else Trans.Rollback()
        Catch ex As Exception
            LastException = ex
            Throw New DbSqlException("Unable to end the transaction.", ex)
        Finally
            Trans.Dispose()
            Trans = Nothing
            CloseConnection()
        End Try
    End Sub

#End Region

#Region "Execute"

    ''' <summary>
    ''' Runs a non-query SQL command (eg. Insert, Update, Create Table, Create Index, Drop Table, etc.)
    ''' </summary>
    ''' <param name="SqlString">The SQL statement to run.</param>
    ''' <returns>The number of records affected, or -2 if the command failed.</returns>
    ''' <exception cref="DbSqlException">Thrown when the database reports an error.</exception>
    <DebuggerStepThrough()> _
    Public Function ExecuteNonQuery(ByVal SqlString As String) As Integer
        If Not OpenConnection() Then Return -2

        If dbType = enumDBType.SQLite AndAlso SqlString.Contains("JOIN") Then
            SqlString = SqlString.Replace("FROM (((", "FROM ")
            SqlString = SqlString.Replace("FROM ((", "FROM ")
            SqlString = SqlString.Replace("FROM (", "FROM ")
            SqlString = SqlString.Replace(") LEFT", " LEFT")
            SqlString = SqlString.Replace(") GROUP", " GROUP")
            SqlString = SqlString.Replace(") WHERE", " WHERE")
            SqlString = SqlString.Replace(") ORDER", " ORDER")
        End If

        Dim cmd As DbCommand = dbConnection.CreateCommand()
        cmd.CommandText = SqlString.Replace("\n", vbCr).Replace("\N", vbCr)
        SetCommandTimeout(cmd)

        LastException = Nothing
        Try
            Return cmd.ExecuteNonQuery
        Catch ex As DbException
            LastException = ex
            Throw New DbSqlException(IIf(dbType = enumDBType.Paradox, ParadoxMessage, ex.Message), SqlString, ex)
        Catch ex As Exception
            LastException = ex
            Return -2
        Finally
            cmd.Dispose()
            CloseConnection()
        End Try
    End Function

    ''' <summary>
    ''' Runs a non-query SQL command, with formatting.
    ''' </summary>
    ''' <param name="SqlStringFormat">The SQL statement to run.</param>
    ''' <param name="Args">The values that replace the place holders in the format string.</param>
    ''' <returns>The number of records affected, or -2 if the command failed.</returns>
    Public Function ExecuteNonQuery(ByVal SqlStringFormat As String, ByVal ParamArray Args() As Object) As Integer
        Return ExecuteNonQuery(String.Format(SqlStringFormat, Args))
    End Function

    ''' <summary>
    ''' Runs a non-query SQL command within a transaction, with formatting.
    ''' </summary>
    Public Function ExecuteNonQuery(ByRef Trans As DbTransaction, ByVal SqlStringFormat As String, ByVal ParamArray Args() As Object) As Integer
        Return ExecuteNonQuery(Trans, String.Format(SqlStringFormat, Args))
    End Function

    ''' <summary>
    ''' Runs a non-query SQL command within a transaction; the connection stays open for the
    ''' transaction.
    ''' </summary>
    ''' <param name="Trans">The transaction from BeginTransaction (or Nothing).</param>
    ''' <param name="SqlString">The SQL statement to run.</param>
    ''' <returns>The number of records affected.</returns>
    ''' <exception cref="DbSqlException">Thrown when the command fails.</exception>
    Public Function ExecuteNonQuery(ByRef Trans As DbTransaction, ByVal SqlString As String) As Integer
        If Not OpenConnection() Then Return -2

        If dbType = enumDBType.PostgreSQL Then SqlString = SQLIfExistsBlock(SqlString)
        Dim cmd As DbCommand = dbConnection.CreateCommand()
        cmd.Transaction = Trans
        cmd.CommandText = SqlString
        SetCommandTimeout(cmd)

        LastException = Nothing
        Try
            Return cmd.ExecuteNonQuery()
        Catch ex As Exception
            LastException = ex
            Throw New DbSqlException(ex.Message, SqlString, ex)
        Finally
            cmd.Dispose()
            If Trans Is Nothing Then CloseConnection()
        End Try
    End Function

    ''' <summary>
    ''' Turns a T-SQL "IF [NOT] EXISTS (query) statement [ELSE statement]" into the PostgreSQL block that
    ''' does the same (DO $$BEGIN IF ... THEN ...; ELSE ...; END IF; END$$); other SQL is returned as is.
    ''' </summary>
    Private Shared Function SQLIfExistsBlock(ByVal SqlString As String) As String
        Dim m As Text.RegularExpressions.Match = Text.RegularExpressions.Regex.Match(SqlString, "^\s*IF\s+(NOT\s+)?EXISTS\s*\(", Text.RegularExpressions.RegexOptions.IgnoreCase)
        If Not m.Success Then Return SqlString
        ' The query's closing parenthesis and a top-level ELSE, outside quoted text.
        Dim Depth As Integer = 1, InQuote As Boolean = False, QueryEnd As Integer = -1, ElseAt As Integer = -1
        For i As Integer = m.Length To SqlString.Length - 1
            Dim c As Char = SqlString(i)
            If c = "'"c Then
                InQuote = Not InQuote
            ElseIf InQuote Then
            ElseIf QueryEnd = -1 Then
                If c = "("c Then Depth += 1
                If c = ")"c Then Depth -= 1
                If Depth = 0 Then QueryEnd = i
            ElseIf ElseAt = -1 AndAlso Text.RegularExpressions.Regex.IsMatch(SqlString.Substring(i), "^\sELSE\s", Text.RegularExpressions.RegexOptions.IgnoreCase) Then
                ElseAt = i
            End If
        Next
        If QueryEnd = -1 Then Return SqlString
        Dim Block As String = "DO $$BEGIN IF " & m.Groups(1).Value & "EXISTS (" & SqlString.Substring(m.Length, QueryEnd - m.Length) & ") THEN "
        If ElseAt = -1 Then
            Block &= SqlString.Substring(QueryEnd + 1).Trim & ";"
        Else
            Block &= SqlString.Substring(QueryEnd + 1, ElseAt - QueryEnd - 1).Trim & "; ELSE " & SqlString.Substring(ElseAt + 5).Trim & ";"
        End If
        Return Block & " END IF; END$$"
    End Function

    ''' <summary>
    ''' Executes the supplied SQL query that returns a datareader.
    ''' </summary>
    ''' <param name="Trans">The transaction object (or Nothing).</param>
    ''' <param name="SqlString">The SQL string to execute.</param>
    ''' <param name="CmdBehavior">WRDB uses default.</param>
    ''' <returns>The resulting data reader; close it with reader.Close().</returns>
    ''' <exception cref="DbSqlException">Thrown when the database reports an error.</exception>
    <DebuggerStepThrough()> _
    Public Function ExecuteReader(ByRef Trans As DbTransaction, ByVal SqlString As String, Optional ByVal CmdBehavior As CommandBehavior = CommandBehavior.Default) As DbDataReader
        If dbConnection Is Nothing OrElse Not OpenConnection() Then Return Nothing

        Dim cmd As DbCommand = dbConnection.CreateCommand()
        If Trans IsNot Nothing Then cmd.Transaction = Trans
        cmd.CommandText = SqlString.Replace("\n", vbCr)
        SetCommandTimeout(cmd)

        LastException = Nothing
        Try
            Return cmd.ExecuteReader(CmdBehavior)
        Catch ex As DbException
            LastException = ex
            Throw New DbSqlException(IIf(dbType = enumDBType.Paradox, ParadoxMessage, ex.Message), SqlString, ex)
        Catch ex As Exception
            LastException = ex
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Executes the supplied SQL query that returns a datareader, within a transaction, with formatting.
    ''' </summary>
    Public Function ExecuteReader(ByRef Trans As DbTransaction, ByVal SqlStringFormat As String, ByVal ParamArray Args() As Object) As DbDataReader
        Return ExecuteReader(Trans, String.Format(SqlStringFormat, Args), CommandBehavior.Default)
    End Function

    ''' <summary>
    ''' Executes the supplied SQL query that returns a datareader.
    ''' </summary>
    <DebuggerStepThrough()> _
    Public Function ExecuteReader(ByVal SqlString As String, Optional ByVal CmdBehavior As CommandBehavior = CommandBehavior.Default) As DbDataReader
        Return ExecuteReader(Nothing, SqlString, CmdBehavior)
    End Function

    ''' <summary>
    ''' Executes the supplied SQL query that returns a datareader, with formatting.
    ''' </summary>
    Public Function ExecuteReader(ByVal SqlStringFormat As String, ByVal ParamArray Args() As Object) As DbDataReader
        Return ExecuteReader(String.Format(SqlStringFormat, Args))
    End Function

    ''' <summary>
    ''' Executes a select query that returns the value of the first row and first column (eg. count, max)
    ''' </summary>
    ''' <param name="Trans">The transaction object (or Nothing).</param>
    ''' <param name="SqlString">The SQL select statement.</param>
    ''' <returns>The resulting data object or nothing if EOF.</returns>
    ''' <exception cref="DbSqlException">Thrown when the database reports an error.</exception>
    Public Function ExecuteScalar(ByRef Trans As DbTransaction, ByVal SqlString As String) As Object
        If dbConnection Is Nothing Then Return Nothing
        If Not OpenConnection() Then Return False

        Dim cmd As DbCommand = dbConnection.CreateCommand()
        cmd.CommandText = SqlString.Replace("\n", vbCr)
        If Trans IsNot Nothing Then cmd.Transaction = Trans
        SetCommandTimeout(cmd)

        LastException = Nothing
        Try
            Return cmd.ExecuteScalar()
        Catch ex As DbException
            LastException = ex
            Throw New DbSqlException(IIf(dbType = enumDBType.Paradox, ParadoxMessage, ex.Message), SqlString, ex)
        Catch ex As Exception
            LastException = ex
            Throw
        Finally
            cmd.Dispose()
            If Trans Is Nothing Then CloseConnection()
        End Try
    End Function

#End Region

#Region "Command Timeout"

    ''' <summary>
    ''' Applies the command timeout: a CommandTimeoutOverride set just before applies to this one
    ''' command (0 = no limit), otherwise the CommandTimeout setting. SQL Server CE commands take
    ''' no timeout.
    ''' </summary>
    Public Sub SetCommandTimeout(ByVal cmd As DbCommand)
        If dbType = enumDBType.SQL_Server_CE Then Exit Sub
        If dbTimeoutOverride <> -1 Then
            cmd.CommandTimeout = dbTimeoutOverride
            dbTimeoutOverride = -1
        Else
            cmd.CommandTimeout = CommandTimeout
        End If
    End Sub

#End Region

#Region "SQL Values"

    ''' <summary>
    ''' Returns properly formatted DateTime for current data provider.
    ''' </summary>
    ''' <param name="DateTimeValue">The datetime to be formatted (or nothing for "NULL" keyword).</param>
    ''' <returns>The formatted date/time string.</returns>
    Public Function SQLDateTime(ByVal DateTimeValue As Object) As String
        If DateTimeValue Is Nothing OrElse IsDBNull(DateTimeValue) OrElse DateTimeValue.ToString = "" Then
            Return "NULL"
        Else
            Select Case dbType
                Case enumDBType.Paradox, enumDBType.Access, enumDBType.DBase, enumDBType.Excel, enumDBType.Text, enumDBType.CSV
                    Return String.Format(CultureInfo.InvariantCulture, "#{0:MM/dd/yyyy HH:mm}#", CDate(DateTimeValue))
                Case enumDBType.SQLite
                    Return String.Format(CultureInfo.InvariantCulture, "'{0:yyyy-MM-dd HH:mm:ss.fffffff}'", CDate(DateTimeValue))
                Case enumDBType.Oracle
                    Return String.Format(CultureInfo.InvariantCulture, "TIMESTAMP '{0:yyyy-MM-dd HH:mm:00}'", CDate(DateTimeValue))
                Case enumDBType.MySQL, enumDBType.PostgreSQL
                    Return String.Format(CultureInfo.InvariantCulture, "'{0:yyyy-MM-dd HH:mm:00}'", CDate(DateTimeValue))
                Case Else
                    Return String.Format(CultureInfo.InvariantCulture, "'{0:MM/dd/yyyy HH:mm}'", CDate(DateTimeValue))
            End Select
        End If
    End Function

    ''' <summary>
    ''' Returns a properly formatted string for SQL value.
    ''' </summary>
    ''' <param name="Text">The string to be formatted (or nothing for "NULL" keyword).</param>
    ''' <param name="MaxLen">If above zero, the text is cut to this many characters (the field length).</param>
    ''' <returns>The text without single quotation marks, enclosed by them (or "NULL" keyword without quotes).</returns>
    Public Function SQLTextString(ByVal Text As Object, Optional ByVal MaxLen As Integer = 0) As String
        If Text Is Nothing OrElse IsDBNull(Text) Then
            Return "NULL"
        Else
            Dim s As String = CStr(Text).Replace("'", "")
            If MaxLen > 0 Then s = Left(s, MaxLen)
            Return String.Format("'{0}'", s)
        End If
    End Function

    ''' <summary>
    ''' Returns a properly formatted string for SQL numeric value (decimal point whatever the
    ''' regional settings).
    ''' </summary>
    ''' <param name="Value">The number to be formatted (or nothing for "NULL" keyword).</param>
    ''' <returns>The number, without quotes.</returns>
    Public Function SQLNumeric(ByVal Value As Object) As String
        If Value Is Nothing OrElse IsDBNull(Value) OrElse CSng(Value) <= Single.MinValue OrElse Single.IsNaN(CSng(Value)) Then
            Return "NULL"
        Else
            Return String.Format(CultureInfo.InvariantCulture, "{0}", Value)
        End If
    End Function

    ''' <summary>
    ''' Returns a properly formatted value for SQL logical field (NULL, 0 or 1; PostgreSQL's
    ''' boolean takes 'True' or 'False').
    ''' </summary>
    ''' <param name="True_False">The SQL value to be formatted (or nothing for "NULL" keyword).</param>
    Public Function SQLLogical(ByVal True_False As Object) As String
        If True_False Is Nothing OrElse IsDBNull(True_False) Then
            Return "NULL"
        Else
            Select Case dbType
                Case enumDBType.PostgreSQL
                    Return IIf(CBool(True_False), "'True'", "'False'")
                Case Else
                    Return IIf(CBool(True_False), "1", "0")
            End Select
        End If
    End Function

    ''' <summary>
    ''' Returns the name of the function that converts text to uppercase.
    ''' </summary>
    Public Function SQLUCase() As String
        Select Case DatabaseType
            Case enumDBType.Paradox, enumDBType.Access, enumDBType.DBase, enumDBType.Excel, enumDBType.Text, enumDBType.CSV
                Return "UCASE"
            Case Else
                Return "UPPER"
        End Select
    End Function

    ''' <summary>
    ''' Returns an expression that numbers the rows of a query (used as its RecID column).
    ''' </summary>
    Public Function SQLRecordID() As String
        Select Case dbType
            Case enumDBType.SQL_Server, enumDBType.SQL_Server_CE
                Return "ROW_NUMBER() OVER (ORDER BY (SELECT 1))"
            Case enumDBType.Oracle
                Return "ROWNUM"
            Case enumDBType.SQLite
                Return "ROWID"
            Case Else
                Return "ROW_NUMBER() OVER ()"
        End Select
    End Function

    ''' <summary>
    ''' Returns a table name that is valid for the current database provider.
    ''' </summary>
    ''' <param name="TableName">Proposed table name.</param>
    ''' <param name="AutoRename">Set to true to rename table, false (default) to prompt for a valid name</param>
    ''' <returns>Valid table name, or "" if the user cleared it.</returns>
    Public Function SQLGetValidTableName(ByVal TableName As String, Optional ByVal AutoRename As Boolean = False) As String
        If TableName.StartsWith(TempDBName, StringComparison.OrdinalIgnoreCase) Then Return TableName

        Dim test_name As String = GetValidObjectName(TableName)
        If AutoRename Then Return test_name

        If Not test_name = TableName Then
            Dim uw As Boolean = Application.UseWaitCursor
            Application.UseWaitCursor = False
            test_name = InputBox(String.Format("The table name {0} is not valid for the current database provider; please confirm or edit the suggested new name; if the new name is not unique, an error message will occur.", TableName), "Warning", test_name)
            If Not test_name = "" Then
                test_name = SQLGetValidTableName(test_name, False)
            End If
            Application.UseWaitCursor = uw
        End If
        Return test_name
    End Function

    ''' <summary>
    ''' Returns the column definitions ("NAME TYPE") of a template table for the current
    ''' database provider, one per column and in column order.
    ''' </summary>
    ''' <param name="dtTemplate">Template whose columns are to be defined.</param>
    Public Function SQLGetFieldList(ByVal dtTemplate As DataTable) As List(Of String)
        Dim colName As String
        Dim colTypeList As New List(Of String)
        Try
            For Each thisColumn As DataColumn In dtTemplate.Columns
                With thisColumn
                    colName = GetValidObjectName(.ColumnName) & " "
                    If dbType = enumDBType.Access Then
                        colName = "[" & colName.Trim & "] "
                    End If
                    If .DataType Is GetType(String) Then
                        Select Case dbType
                            Case enumDBType.SQL_Server, enumDBType.PostgreSQL
                                colName &= "VARCHAR(" & IIf(.MaxLength = -1, 255, .MaxLength) & ")"
                            Case enumDBType.SQL_Server_CE
                                colName &= "NVARCHAR(" & IIf(.MaxLength = -1, 255, .MaxLength) & ")"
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
                    ElseIf .DataType Is GetType(Int32) Or .DataType Is GetType(Int64) Or .DataType Is GetType(Int16) Then
                        Select Case dbType
                            Case enumDBType.Oracle
                                colName &= "NUMBER(8)"
                            Case Else
                                colName &= "INT"
                        End Select
                    ElseIf .DataType Is GetType(Boolean) Then
                        Select Case dbType
                            Case enumDBType.Paradox, enumDBType.Access, enumDBType.SQL_Server, enumDBType.SQL_Server_CE, enumDBType.DBase, enumDBType.Excel, enumDBType.Text, enumDBType.CSV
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
                            Case enumDBType.Firebird, enumDBType.Firebird_Embedded, enumDBType.PostgreSQL
                                colName &= "TIMESTAMP"
                            Case enumDBType.Oracle
                                colName &= "DATE"
                            Case Else
                                colName &= "DATETIME"
                        End Select
                    ElseIf .DataType Is GetType(Byte()) Then
                        Select Case dbType
                            Case enumDBType.PostgreSQL
                                colName &= "BYTEA"
                            Case enumDBType.SQL_Server
                                colName &= "VARBINARY(MAX)"
                            Case enumDBType.SQL_Server_CE
                                colName &= "IMAGE"
                            Case Else
                                colName &= "BLOB"
                        End Select
                    Else
                        Debug.Assert(False)
                    End If
                    colTypeList.Add(colName)
                End With
            Next
            Return colTypeList
        Catch ex As Exception
            LastException = ex
            Throw New DbSqlException("Unable to build the field list.", ex)
        End Try
    End Function

    ''' <summary>
    ''' Returns the query with a condition that is never true, so it returns no records (used to
    ''' test a query or to get the schema of its result).
    ''' </summary>
    Public Function SQLNullString(ByVal SqlStringFormat As String, ByVal ParamArray Args As String()) As String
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

#End Region

End Class
