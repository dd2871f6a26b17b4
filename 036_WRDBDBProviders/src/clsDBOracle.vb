' Provides the Oracle version of the clsDB database layer, using the Oracle Data Access client for
' connections, data adapters, command builders and typed parameters. CreateConnection builds the
' shared Connection from the DataSource, UserName and Password values, and most other methods call
' OpenConnection before using it. The schema lookups query Oracle's all_tab_cols, all_tables,
' all_views and all_indexes dictionary views, keep only objects owned by WRDB, and read the rows
' through ExecuteReader. Methods that need a connection return Nothing when there is none or it
' cannot be opened, so callers must check for Nothing.
Imports Oracle.DataAccess.Client

Public Class clsDBOracle
   Inherits clsDB

   Public Overrides Function Clone() As clsDB
      ' A new clsDBOracle is created so the copy stays an Oracle instance. The base class then fills it
      ' through CloneSelf.
      Dim db As clsDB = New clsDBOracle
      MyBase.CloneSelf(db)
      Return db
   End Function

   Public Overrides Function CommandBuilder( _
         ByVal da As System.Data.Common.DbDataAdapter) _
         As System.Data.Common.DbCommandBuilder

      ' CType throws InvalidCastException unless da is an OracleDataAdapter, so the adapter should
      ' come from DataAdapter in this class.
      Return New Oracle.DataAccess.Client.OracleCommandBuilder( _
               CType(da, Oracle.DataAccess.Client.OracleDataAdapter))

   End Function

   ' Create a Data Adapter for the passed SQL query
   Public Overrides Function DataAdapter(ByVal SqlString As String) _
         As System.Data.Common.DbDataAdapter

      ' Connection is set by CreateConnection, so this returns Nothing if that has not run yet.
      If Connection Is Nothing Then Return Nothing

      If OpenConnection() Then
         Return New Oracle.DataAccess.Client.OracleDataAdapter( _
               SqlString, CType(Connection, OracleConnection))
      Else
         Return Nothing
      End If

   End Function

   ' Create a Oracle parameter
   Public Overrides Function Parameter(ByRef Command As System.Data.Common.DbCommand, _
         ByVal ParameterName As String, _
         ByVal DataType As System.Type, _
         Optional ByVal Size As Integer = 0 _
         ) As System.Data.Common.DbParameter

      Dim Param As Oracle.DataAccess.Client.OracleParameter
      Dim DataDbType As Oracle.DataAccess.Client.OracleDbType

      ' This check comes before the type mapping, so an unsupported type only raises an exception
      ' when a connection exists.
      If Connection Is Nothing Then Return Nothing

      ' --- Get Oracle data type for the passed type
      If DataType Is GetType(System.String) Then
         DataDbType = Oracle.DataAccess.Client.OracleDbType.Varchar2
      ElseIf DataType Is GetType(System.DateTime) Then
         DataDbType = Oracle.DataAccess.Client.OracleDbType.Date
      ElseIf DataType Is GetType(System.Double) Then
         DataDbType = Oracle.DataAccess.Client.OracleDbType.Double
      ElseIf DataType Is GetType(System.Int32) Then
         DataDbType = Oracle.DataAccess.Client.OracleDbType.Int32
      ElseIf DataType Is GetType(System.Boolean) Then
         ' Boolean values are sent as OracleDbType.Byte, a numeric type.
         DataDbType = Oracle.DataAccess.Client.OracleDbType.Byte
      ElseIf DataType Is GetType(System.Int16) Then
         DataDbType = Oracle.DataAccess.Client.OracleDbType.Int16
      Else
         ' Any type not listed above is rejected; for example GetType(Single) or GetType(Decimal)
         ' raises this ApplicationException.
         Throw New ApplicationException("Invalid type passed to Parameter")
      End If

      ' --- Create the parameter
      Param = CType(Command.CreateParameter(), Oracle.DataAccess.Client.OracleParameter)

      With Param
         .ParameterName = ParameterName
         .OracleDbType = DataDbType

         ' The default Size of 0 leaves the provider's size unchanged.
         If Size > 0 Then
            .Size = Size
         End If
         ' Every parameter starts with an empty string as its value, whatever its type, until the
         ' caller assigns one.
         .Value = ""
      End With

      Return Param

   End Function

   Public Overrides Sub CreateConnection()
      ' --- Create a connection to the database
      Dim cb As OracleConnectionStringBuilder

      ' Only builds the connection object; opening it is left to OpenConnection.
      Try
         cb = New OracleConnectionStringBuilder()
         With cb
            .DataSource = DataSource
            .UserID = UserName
            .Password = Password
            ' The builder formats the connection string, so the three values do not need to be
            ' joined by hand.
            Connection = New Oracle.DataAccess.Client.OracleConnection(.ConnectionString)
         End With
      Catch ex As TypeInitializationException
         ' --- Most likely the Oracle client software is not installed
         Throw New ApplicationException("Unable to connect to Oracle because you " & _
            "do not have the necessary Oracle client libaries installed (these are not " & _
            "automatically installed by WRDB). Please download and install these client " & _
            "libraries before trying to access an Oracle database (or use a different " & _
            "database type). Note that you must also install Oracle Database Access Components " & _
            "(ODAC) libraries available from www.Oracle.com (search for 'download ODAC').", ex)
      End Try

   End Sub

   ' Get a list of the coluns in the passed table
   Public Overrides Function GetColumnList(ByVal TableName As String) As System.Collections.Generic.List(Of String)
      Dim List As List(Of String)
      Dim reader As System.Data.Common.DbDataReader

      Try
         ' Returns Nothing if the connection cannot be opened, but returns an empty list if the
         ' query fails.
         If Not OpenConnection() Then Return Nothing

         List = New List(Of String)
         ' The name is uppercased to match how Oracle stores unquoted names, and single quotes are
         ' doubled so the name stays inside the literal; for example "my'tbl" becomes 'MY''TBL'.
         ' ORDER BY column_id returns columns in table-definition order.
         reader = ExecuteReader(String.Format( _
            "SELECT column_name " & _
            "FROM all_tab_cols " & _
            "WHERE table_name='{0}' " & _
            "AND owner='WRDB' " & _
            "ORDER BY column_id", TableName.ToUpper.Replace("'", "''")), CommandBehavior.Default)

         ' The loop stops if ExecuteReader returned Nothing or the reader has no rows.
         While Not reader Is Nothing AndAlso reader.HasRows AndAlso reader.Read()
            List.Add(reader.GetString(0).ToUpper())
         End While

         ' Note that reader.Close runs without a Nothing check, so a Nothing reader raises an
         ' exception that the Catch turns into an empty list.
         reader.Close()
         Return List

      Catch ex As Exception
         ' Any error gives an empty list instead of an exception, unlike the table, view and index
         ' lookups, which rethrow.
         Return New List(Of String)
      Finally
      End Try

   End Function

   ''' <summary>
   ''' Shared by GetTableList and GetViewList. IsTable picks "table" or "view" for the {0}
   ''' placeholders, which names the all_tables or all_views view and its table_name or view_name
   ''' column. Each name passes through Proper before it is added.
   ''' </summary>
   Private Function GetTable_ViewList(ByVal IsTable As Boolean) As System.Collections.Generic.List(Of String)
      Dim List As List(Of String)
      Dim reader As System.Data.Common.DbDataReader

      Try
         If Not OpenConnection() Then Return Nothing
         List = New List(Of String)
         reader = ExecuteReader("SELECT {0}_name FROM all_{0}s WHERE owner='WRDB'", IIf(IsTable, "table", "view"))

         While Not reader Is Nothing AndAlso reader.HasRows AndAlso reader.Read()
            List.Add(Proper(reader.GetString(0)))
         End While

         reader.Close()
         Return List

      Catch ex As Exception
         ' Errors go to the caller, unlike GetColumnList.
         Throw
      Finally
      End Try

   End Function

   Public Overrides Function GetTableList() As System.Collections.Generic.List(Of String)
      Return GetTable_ViewList(True)
   End Function

   Public Overrides Function GetViewList() As System.Collections.Generic.List(Of String)
      Return GetTable_ViewList(False)
   End Function

   Public Overrides Function GetIndexList(ByVal TableName As String) As System.Collections.Generic.List(Of String)
      Dim reader As System.Data.Common.DbDataReader
      Dim Result As List(Of String)
      Dim Name As String


      '
      ' --- Get a list of indexes
      '

      Try
         ' Returns Nothing if the connection cannot be opened.
         If Not OpenConnection() Then Return Nothing
         Result = New List(Of String)
         reader = ExecuteReader( _
            String.Format("SELECT index_name FROM all_indexes WHERE table_name='{0}' AND owner='WRDB'", TableName.ToUpper.Replace("'", "''")), _
            CommandBehavior.Default)

         While Not reader Is Nothing AndAlso reader.HasRows AndAlso reader.Read()
            Name = reader.GetString(0)
            ' The index named RECID is left out of the result.
            If Name.ToUpper() <> "RECID" Then
               ' The table name plus an underscore is removed from the index name; for table
               ' Sites, index SITES_STATION is returned as STATION. Replace removes every
               ' occurrence, not only the leading one.
               Result.Add(Name.ToUpper().Replace(TableName.ToUpper() & "_", ""))
            End If
         End While

         reader.Close()
         Return Result

      Catch ex As Exception
         Throw
      Finally
      End Try
   End Function

   ''' <summary>
   ''' Returns a fixed list of Oracle reserved words in uppercase; no connection is needed.
   ''' </summary>
   Public Overrides Function GetReservedWords() As System.Collections.Generic.List(Of String)
      Dim Result As List(Of String)

      Try
         Result = New List(Of String)

         Result.AddRange(New String() { _
         "ACCESS", _
         "ADD", _
         "ALL", _
         "ALTER", _
         "AND", _
         "ANY", _
         "ARRAYLEN", _
         "AS", _
         "ASC", _
         "AUDIT", _
         "BETWEEN", _
         "BY", _
         "CHAR", _
         "CHECK", _
         "CLUSTER", _
         "COLUMN", _
         "COMMENT", _
         "COMPRESS", _
         "CONNECT", _
         "CREATE", _
         "CURRENT", _
         "DATE", _
         "DECIMAL", _
         "DEFAULT", _
         "DELETE", _
         "DESC", _
         "DISTINCT", _
         "DROP", _
         "ELSE", _
         "EXCLUSIVE", _
         "EXISTS", _
         "FILE", _
         "FLOAT", _
         "FOR", _
         "FROM", _
         "GRANT", _
         "GROUP", _
         "HAVING", _
         "IDENTIFIED", _
         "IMMEDIATE", _
         "IN", _
         "INCREMENT", _
         "INDEX", _
         "INITIAL", _
         "INSERT", _
         "INTEGER", _
         "INTERSECT", _
         "INTO", _
         "IS", _
         "LEVEL", _
         "LIKE", _
         "LOCK", _
         "LONG", _
         "MAXEXTENTS", _
         "MINUS", _
         "MODE", _
         "MODIFY", _
         "NOAUDIT", _
         "NOCOMPRESS", _
         "NOT", _
         "NOTFOUND", _
         "NOWAIT", _
         "NULL", _
         "NUMBER", _
         "OF", _
         "OFFLINE", _
         "ON", _
         "ONLINE", _
         "OPTION", _
         "OR", _
         "ORDER", _
         "PCTFREE", _
         "PRIOR", _
         "PRIVILEGES", _
         "PUBLIC", _
         "RAW", _
         "RENAME", _
         "RESOURCE", _
         "REVOKE", _
         "ROW", _
         "ROWID", _
         "ROWLABEL", _
         "ROWNUM", _
         "ROWS", _
         "START", _
         "SELECT", _
         "SESSION", _
         "SET", _
         "SHARE", _
         "SIZE", _
         "SMALLINT", _
         "SQLBUF", _
         "SUCCESSFUL", _
         "SYNONYM", _
         "SYSDATE", _
         "TABLE", _
         "THEN", _
         "TO", _
         "TRIGGER", _
         "UID", _
         "UNION", _
         "UNIQUE", _
         "UPDATE", _
         "USER", _
         "VALIDATE", _
         "VALUES", _
         "VARCHAR", _
         "VARCHAR2", _
         "VIEW", _
         "WHENEVER", _
         "WHERE", _
         "WITH"})

         Return Result
      Catch ex As Exception
         ' Returns Nothing on failure, while the normal result is a non-empty list.
         Return Nothing
      End Try
   End Function


End Class
