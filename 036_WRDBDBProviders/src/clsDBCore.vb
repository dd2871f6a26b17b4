' Defines the shared, provider-independent part of the database wrapper: saving a DataTable as a
' new table, checking whether tables and views exist, testing connections and upgrading table
' layouts to match a template DataTable. The upgrade paths combine the same primitives:
' TableExists, GetColumnList, CreateTable, DropTable and ExecuteNonQuery. They finish with
' UpdateRecordTimeStamp and ResetSchema so that stamps and cached schema reflect the new layout.
' Most operations open the shared connection themselves and close it in a Finally block, so
' callers need not open it first. Failures are recorded in LastException and usually rethrown as
' DbSqlException.
Imports WRDB.IO
Imports System.IO
Imports System.Threading
Imports System.Globalization
Imports System.Data.Common

Partial Public MustInherit Class clsDB
  Implements IDisposable

  '------------------------------------------------------------------------------------------------
  Public Enum enumSQLType
    [Scalar]
    [Reader]
    [NonQuery]
  End Enum

  '------------------------------------------------------------------------------------------------
  Public Delegate Sub ProgressEventHandler(ByRef DB As clsDB, ByVal Value As Long, ByVal MaxValue As Long, ByVal ProgressText As String, ByVal CanCancel As Boolean)

  '------------------------------------------------------------------------------------------------
  '------------------------------------------------------------------------------------------------
  '**********************************  FUNCTIONS TO IMPLEMENT  **********************************
  '------------------------------------------------------------------------------------------------
  '------------------------------------------------------------------------------------------------

  Public Overridable Sub RepairDatabase(Optional ByVal Interactive As Boolean = False)
    ' The default always throws; a provider that can compact or repair its database must override
    ' this.
    Throw New DbSqlException("This data provider does not include a means to perform database compaction or repair. This function is provided by the database administrator using separate tools.")
  End Sub

  '------------------------------------------------------------------------------------------------
  Public Function SaveTable(ByVal TableName As String, ByVal dt As DataTable) As Boolean
    ' SaveTable replaces any existing table of that name: it drops it, recreates it from the
    ' DataTable's columns, then inserts every row as a literal INSERT inside one transaction.
    Dim tr As DbTransaction = Nothing
    Dim cmd As DbCommand = Nothing
    Try
      Cancelled = False
      ' The drop happens before creation, so an existing table's old contents are lost even if a
      ' later insert fails.
      DropTable(TableName)
      If CreateTable(TableName, dt) = False Then
        Return False
      End If
      Connection.Open()
      tr = Connection.BeginTransaction()
      cmd = Connection.CreateCommand()
      cmd.Transaction = tr
      cmd.Connection = Connection

      For row As Integer = 0 To dt.Rows.Count - 1
        ' No column list is named, so values must line up with the column order CreateTable
        ' produced.
        Dim sb As New Text.StringBuilder(String.Format("INSERT INTO {0} VALUES (", FullTableName(TableName)))
        For Each col As DataColumn In dt.Columns
          ' A RECID column is left out of the VALUES list unless the provider requires a primary
          ' key; otherwise the inserted values would not match the created table's columns.
          If col.ColumnName.ToUpper = "RECID" And IsPrimaryKeyRequired() = False Then Continue For
          If sb.ToString.EndsWith("(") = False Then
            sb.Append(",")
          End If
          If col.DataType Is GetType(String) Then
            ' Embedded apostrophes are doubled so O'Brien becomes 'O''Brien'. A DBNull string
            ' converts to an empty string, so null text is saved as '' rather than NULL.
            sb.Append(String.Format("'{0}'", dt.Rows(row)(col).ToString.Replace("'", "''")))
          ElseIf col.DataType Is GetType(DateTime) Then
            If dt.Rows(row).IsNull(col) Then
              sb.Append("NULL")
            Else
              sb.Append(SQLDateTime(dt.Rows(row)(col)))
            End If
          ElseIf col.DataType Is GetType(Boolean) Then
            If dt.Rows(row).IsNull(col) Then
              sb.Append("NULL")
            Else
              ' Booleans are stored as 1 or 0 rather than as a provider-specific logical literal.
              sb.Append(String.Format("{0}", IIf(CBool(dt.Rows(row)(col)), 1, 0)))
            End If
          Else
            ' Null and NaN numbers both become SQL NULL, so NaN never reaches the database as
            ' text.
            If dt.Rows(row).IsNull(col) OrElse Single.IsNaN(dt.Rows(row)(col)) OrElse Double.IsNaN(dt.Rows(row)(col)) Then
              sb.Append("NULL")
            Else
              ' InvariantCulture keeps the decimal point as "." whatever the machine's locale,
              ' e.g. 1.5 is never written as 1,5.
              sb.Append(String.Format(CultureInfo.InvariantCulture, "{0}", dt.Rows(row)(col)))
            End If
          End If
        Next
        sb.Append(")")
        cmd.CommandText = sb.ToString()
        Dim recs As Integer = cmd.ExecuteNonQuery()
        ' Returns without committing; the transaction is disposed in Finally and never committed.
        If recs = 0 Then Return False

        ' Cancelled can be set by a Progress handler during RaiseEvent; it is checked after each
        ' insert, and setting it rolls back every row inserted so far.
        If Cancelled = True Then
          tr.Rollback()
          tr.Dispose()
          tr = Nothing
          dt.Clear()
          dt.Dispose()
          dt = Nothing
          Return False
        End If

        ' Reports the zero-based row index against Count - 1, so the last row reports Value equal
        ' to MaxValue.
        RaiseEvent Progress(Me, row, dt.Rows.Count - 1, "Saving " & TableName, True)
      Next
      tr.Commit()
      tr.Dispose()
      tr = Nothing
      Return True
    Catch ex As Exception
      LastException = ex
      Throw
    Finally
      ' Dispose here covers every early Return and exception path; on success tr was already set
      ' to Nothing.
      If tr IsNot Nothing Then tr.Dispose()
      If cmd IsNot Nothing Then cmd.Dispose()
      CloseConnection()
    End Try
  End Function

  '------------------------------------------------------------------------------------------------
  Private Function SinglesToBytes(ar() As Single) As Byte()
    ' Each Single takes 4 bytes, so an array of 3 values yields a 12-byte buffer holding the raw
    ' in-memory bytes.
    Dim bar(ar.Length * 4 - 1) As Byte
    Buffer.BlockCopy(ar, 0, bar, 0, bar.Length)
    Return bar
  End Function

  '------------------------------------------------------------------------------------------------
  Private Function StringToBytes(ByVal s As String) As Byte()
    ' Parses a semicolon-separated list such as "1.5;2" into Singles through MyNumber, then packs
    ' them as in SinglesToBytes: two values give 8 bytes.
    Dim sar() As String = s.Split(";")
    Dim dar(sar.Length - 1) As Single
    For i As Integer = 0 To dar.Length - 1
      dar(i) = MyNumber(sar(i))
    Next
    Dim bar(sar.Length * 4 - 1) As Byte
    Buffer.BlockCopy(dar, 0, bar, 0, bar.Length)
    Return bar
  End Function

  '------------------------------------------------------------------------------------------------
  Public Function SupportsViews() As Boolean
    ' SupportsViews is used by the view-checking methods to skip view lookups entirely for these
    ' providers.
    Select Case DatabaseType
      Case enumDBType.Paradox, enumDBType.SQL_Server_CE, enumDBType.DBase, enumDBType.Excel, enumDBType.Text, enumDBType.CSV
        Return False  '"System.NotSupportedException: The specified schema type is not supported."
      Case Else
        Return True
    End Select
  End Function

  '------------------------------------------------------------------------------------------------
  Public Overloads Function TableExists(ByVal TableNames() As String) As Boolean
    ' All names must be found for True; an empty array returns True. Each name is reduced by
    ' TableName and Proper so it matches the form the table list uses.
    Dim tl As List(Of String) = GetTableList()
    For Each tn As String In TableNames
      If tl.Contains(Proper(TableName(tn))) = False Then Return False
    Next
    Return True
  End Function

  '------------------------------------------------------------------------------------------------
  Public Overridable Overloads Function TableExists(ByVal TblName As String) As Boolean
    ' Parenthesised names are subqueries rather than tables and are always treated as existing.
    If TblName.StartsWith("(") Then       'With the many variations of SQL commands that could produce a full or partial table,
      Return True                         '  it gets too complicated to determine if they would produce results.  Run the query
    Else                                  '  to see, then manually check for results.
      ' And evaluates both sides, and any exception still held in LastException forces False even
      ' if the name is in the list.
      Return GetTableList().Contains(Proper(TableName(TblName))) And LastException Is Nothing
    End If
  End Function

  ''' <summary>
  ''' Strips brackets and any owner or database qualifier so that the bare table name can be
  ''' compared against schema lists.
  ''' </summary>
  Public Function TableName(ByVal FullTableName As String) As String
    Dim tn As String = RemoveBrackets(FullTableName)
    If tn.StartsWith("(") Then Return tn
    ' Keeps the part after the first dot once ".DBO" is removed, e.g. "MYDB.DBO.STATIONS"
    ' becomes "MYDB.STATIONS" and then "STATIONS". The removal ignores case.
    If tn.Contains(".") Then
      tn = Replace(tn, ".DBO", "", Compare:=CompareMethod.Text)
      ' A name such as "A.B.C" without a DBO part returns only "B", the second segment.
      Return tn.Split(".")(1)
    Else
      Return tn
    End If
  End Function

  '------------------------------------------------------------------------------------------------
  Public Overloads Function TableViewExists(ByVal TableViewName As String) As Boolean
    ' Or evaluates both checks even when the table is found.
    Return TableExists(TableViewName) Or ViewExists(TableViewName)
  End Function

  '------------------------------------------------------------------------------------------------
  Public Overloads Function TableViewExists(ByVal TableViewNames() As String) As Boolean
    ' Without view support, only the table list is checked.
    If SupportsViews() = False Then Return TableExists(TableViewNames)
    Dim tvl As List(Of String) = GetTableList()
    tvl.AddRange(GetViewList())
    For Each tv As String In TableViewNames
      ' Only brackets are removed here, unlike TableExists and ViewExists, so a qualified name
      ' such as "db.Table" is compared as given.
      If tvl.Contains(Proper(RemoveBrackets(tv))) = False Then Return False
    Next
    Return True
  End Function

  '------------------------------------------------------------------------------------------------
  Public Overridable Function TestConnection() As Boolean
    Try
      ' The provider kinds are grouped by how their existence can be checked: a single file, a
      ' directory of files, or a server connection.
      Select Case dbType
        Case enumDBType.Access, enumDBType.SQL_Server_CE, enumDBType.Firebird_Embedded, enumDBType.SQLite, enumDBType.Excel
          If My.Computer.FileSystem.FileExists(dbDataSource) = False Then Return False
          ' Any earlier connection is closed before CreateConnection replaces it, so no open
          ' connection is left behind.
          If dbConnection IsNot Nothing Then dbConnection.Close()
          CreateConnection()
          Try
            dbConnection.Open()
            Return True
          Catch ex As Exception
            LastException = ex
            Throw New DbSqlException("Although the database file exists, WRDB was unable to open the connection. This may be due to an invalid password being used, or the database may be corrupted.", ex)
          Finally
            dbConnection.Close()
          End Try
        Case enumDBType.Paradox, enumDBType.DBase, enumDBType.Text, enumDBType.CSV
          ' For these directory-based providers only the folder's existence is checked; no
          ' connection is opened.
          Return My.Computer.FileSystem.DirectoryExists(dbDataSource)
        Case enumDBType.SQL_Server, enumDBType.Oracle, enumDBType.Firebird, enumDBType.MySQL, enumDBType.PostgreSQL
          If dbConnection IsNot Nothing Then dbConnection.Close()
          CreateConnection()
          Try
            Return OpenConnection()
          Catch ex As Exception
            LastException = ex
            ' Only Firebird and Oracle failures are rethrown with setup guidance; other server
            ' failures just return False.
            If dbType = enumDBType.Firebird Then
              Throw New DbSqlException("Unable to connect to Firebird database on server. Note that you must create the database file on the root directory of the server using a database administrator tool like IBExpert. Thus, this database must be stored on the server as " & DatabaseName.Replace("\", "\\"), ex)
            ElseIf dbType = enumDBType.Oracle Then
              Throw New DbSqlException("Unable to connect to Oracle database on server. Note that you must also install Oracle Database Access Components (ODAC) libraries available from www.Oracle.com (search for 'download ODAC').", ex)
            Else
              Return False
            End If
          Finally
            CloseConnection()
          End Try
        Case Else
          ' Unknown or unlisted types report no connection.
          Return False
      End Select
    Catch ex As Exception
      LastException = ex
      ' The exception object is rethrown as is, after being stored in LastException.
      Throw ex
    End Try
  End Function

  '------------------------------------------------------------------------------------------------
  Public Function TestConnectionQuick(ByVal TimeOut As Integer) As Boolean
    ' TestConnectionQuick runs TestConnection on a background thread so a hung connection attempt
    ' cannot block the caller beyond TimeOut seconds.
    Dim oStopWatch As New Stopwatch
    Dim Result As Boolean = False

    Dim t As New Thread(
      Sub()
        Try
          oStopWatch.Start()
          ' Exceptions are swallowed, so any error, like a timeout, leaves Result at its initial
          ' False.
          Result = Me.TestConnection()
        Catch
        End Try
      End Sub
    )
    ' A background thread does not keep the process alive if the attempt is still hanging when the
    ' application exits.
    t.IsBackground = True
    t.Start()
    ' Polls with 1 ms joins until the thread ends or TimeOut seconds pass, e.g. TimeOut 5 gives up
    ' after 5000 ms and returns whatever Result holds then.
    Do Until oStopWatch.ElapsedMilliseconds >= TimeOut * 1000
      If t.Join(1) = True Then Exit Do
    Loop
    Return Result
  End Function

  '------------------------------------------------------------------------------------------------
  Public Function UpdateRecordTimeStamp(ByVal TableName As String, Optional ByVal WhereClause As String = "") As Boolean
    '----
    If GetColumnList(TableName).Contains("CREATE_UPDATE") And TableName.ToUpper <> "TRACKING" Then
      '----
      RaiseProgress(-1, 100, "Updating all records (please stand by, this may take several minutes)...", False)
      ' The connection is opened only if it is not already open, and the Finally below closes it
      ' either way.
      If dbConnection.State <> ConnectionState.Open Then dbConnection.Open()
      Try
      ' Only records whose CREATE_UPDATE is still NULL get stamped, so existing timestamps are
      ' kept; a parameter carries the current time instead of a date literal.
      Dim s As String = String.Format("UPDATE {0} SET CREATE_UPDATE={1} WHERE CREATE_UPDATE IS NULL", FullTableName(TableName), ParameterName("Create_Update"))
      If WhereClause <> "" Then
        ' A "WHERE " prefix, in any case, is removed before the clause is ANDed on.
        s &= " AND " & Replace(WhereClause, "WHERE ", "", Compare:=CompareMethod.Text)
      End If
      Dim cmd As DbCommand = dbConnection.CreateCommand
      With cmd
        ' A timeout of 0 lets the update run without limit, since it can touch every record of a
        ' large table.
        .CommandTimeout = 0
        .CommandText = s
        .Parameters.Add(Parameter(cmd, "Create_Update", GetType(DateTime), 0))
        .Parameters("Create_Update").Value = Now
        .Prepare()
        .ExecuteNonQuery()
      End With
      Finally
      ' The connection is closed here even if the caller opened it beforehand.
      If dbConnection.State <> ConnectionState.Closed Then dbConnection.Close()
      End Try
      ' Tables without CREATE_UPDATE, and the TRACKING table, are left untouched, yet the function
      ' still returns True.
      RaiseProgress(100, 100, "", False)
    End If
    '----
    Return True
  End Function

  '------------------------------------------------------------------------------------------------
  Public Function UpgradeDataTable(ByVal TableName As String, ByVal dtTemplate As DataTable) As Boolean
    ' UpgradeDataTable rebuilds the table by copying data into a new TEMP_ table built from the
    ' template, then swapping it in under the original name.
    Dim s As String = ""
    LastException = Nothing
    Try
      If Not TableExists(TableName) Then Return True
      Dim tn As String = FullTableName("TEMP_" & RemoveBrackets(TableName))
      ' A leftover TEMP_ table from an earlier run is dropped so CreateTable starts clean.
      If TableExists(tn) Then DropTable(tn)
      If CreateTable(tn, dtTemplate) = False Then Return False
      Dim colsOriginal As List(Of String) = GetColumnList(TableName)
      Dim colsNew As List(Of String) = GetColumnList(tn)
      Dim sNewCols As String = ""
      ' Builds the SELECT list in new-table order: kept columns copy across, new ones get NULL.
      ' With original (A,B) and template (A,C) this yields "INSERT INTO TEMP_x (A,C) SELECT A,NULL
      ' FROM x".
      For Each col As String In colsNew
        If sNewCols <> "" Then sNewCols &= ","
        If colsOriginal.Contains(col) Then
          sNewCols &= col
        Else
          sNewCols &= "NULL"
        End If
      Next
      If sNewCols = "" Then Return False
      s = String.Format("INSERT INTO {0} ({1}) SELECT {2} FROM {3}", tn, ArrayToCSV(colsNew, False), sNewCols, FullTableName(TableName))
      ' ExecuteNonQuery signals failure by returning -2 rather than throwing.
      If ExecuteNonQuery(s) = -2 Then
        Throw New DbSqlException("An error occurred while trying to upgrade the table.", s)
      End If
      ' The original is dropped only after the copy has succeeded, so a failed copy leaves the old
      ' table in place.
      DropTable(TableName)
      If RenameTable(tn, TableName, dtTemplate) = False Then Return False
      UpdateRecordTimeStamp(TableName)
      ' Cached schema information must be refreshed after the table is replaced.
      ResetSchema()
      Return True
    Catch ex As DbSqlException
      Throw
    Catch ex As Exception
      LastException = ex
      Throw New DbSqlException("Unable to upgrade table.", s, ex)
    End Try
  End Function

  '------------------------------------------------------------------------------------------------
  Public Function UpgradeTable(ByVal TableName As String, ByVal dtTemplate As DataTable) As Boolean
    ' UpgradeTable alters the table in place: missing template columns are added and extra
    ' existing columns are dropped. It falls back to a full rebuild where an in-place change is
    ' not possible.
    LastException = Nothing
    Dim s As String = ""
    Try
      If Not TableExists(TableName) Then Return True                             'No need to upgrade what does not exist
      Dim colsExisting As List(Of String) = GetColumnList(TableName)             'Columns currently in existing table
      Dim colsToAdd As List(Of String) = SQLGetFieldList(dtTemplate)             'All columns that should exist
      ' Paradox always takes the rebuild path.
      If DatabaseType = enumDBType.Paradox Then Return UpgradeTableBruteForce(TableName, dtTemplate)
      ' Runs backwards so RemoveAt does not shift entries still to be visited; this assumes the
      ' field list holds one definition per template column, in column order.
      For i As Integer = dtTemplate.Columns.Count - 1 To 0 Step -1
        If colsExisting.Contains(dtTemplate.Columns(i).ColumnName.ToUpper) Then colsToAdd.RemoveAt(i)
      Next
      ' Only missing columns are added; a column that exists with a different type is left
      ' unchanged.
      For Each col As String In colsToAdd                                        'Updating column data types is more involved
        '----
        Dim sTemplate As String = ""
        Select Case DatabaseType
          ' The ADD syntax differs by provider, e.g. Oracle wraps the definition in parentheses.
          Case enumDBType.Firebird, enumDBType.MySQL, enumDBType.SQLite
            sTemplate = "ALTER TABLE {0} ADD COLUMN {1}"
          Case enumDBType.Oracle
            sTemplate = "ALTER TABLE {0} ADD ({1})"
          Case Else
            sTemplate = "ALTER TABLE {0} ADD {1}"
        End Select
        s = String.Format(sTemplate, FullTableName(TableName), col)
        Dim i As Integer = ExecuteNonQuery(s)
        If i = -2 Then
          Throw New DbSqlException("An error occurred while trying to upgrade the table.", s)
        End If
        '----
      Next
      '----
      Dim colsNew As New List(Of String)                                         'Columns in new table (from metadata)
      For i As Integer = 0 To dtTemplate.Columns.Count - 1
        colsNew.Add(dtTemplate.Columns(i).ColumnName.ToUpper)
      Next
      '----
      For Each col As String In colsExisting                                     'Was a field deleted?
        ' Comparison is by upper-cased name, so a case-only difference does not count as a deleted
        ' column.
        If colsNew.Contains(col) = False Then
          '----
          If GetIndexList(TableName).Contains(col) Or TableName = "Tracking" Then  'Does it relate to an index field that has changed?
            Return UpgradeTableBruteForce(TableName, dtTemplate)                 'For some reason, a field thats part of an index cannot be removed, so create new table
          Else
            Dim sTemplate As String = ""
            Select Case DatabaseType
              Case enumDBType.Firebird, enumDBType.MySQL
                sTemplate = "ALTER TABLE {0} DROP COLUMN {1}"
              Case enumDBType.Oracle
                sTemplate = "ALTER TABLE {0} DROP ({1})"
              Case enumDBType.SQLite
                ' SQLite always rebuilds when a column has to be removed.
                Return UpgradeTableBruteForce(TableName, dtTemplate)
              Case enumDBType.SQL_Server, enumDBType.SQL_Server_CE, enumDBType.PostgreSQL
                sTemplate = "ALTER TABLE {0} DROP COLUMN {1}"
              Case Else
                sTemplate = "ALTER TABLE {0} DROP {1}"
            End Select
            s = String.Format(sTemplate, FullTableName(TableName), col)
            Dim i As Integer = ExecuteNonQuery(s)
            If i = -2 Then
              Throw New DbSqlException("An error occurred while trying to upgrade the table.", s)
            End If
          End If
          '----
        End If
      Next
      '----
      ResetSchema()
      ' The result comes from UpdateRecordTimeStamp, which stamps records still lacking a
      ' CREATE_UPDATE value.
      Return UpdateRecordTimeStamp(TableName)
      '----
    Catch ex As DbSqlException
      Throw
    Catch ex As Exception
      LastException = ex
      Throw New DbSqlException("Unable to upgrade table.", s, ex)
    End Try
  End Function

  ''' <summary>
  ''' The table is exported, dropped, recreated from the template and re-imported; if the export
  ''' fails, nothing is dropped and False is returned.
  ''' </summary>
  Public Function UpgradeTableBruteForce(ByVal TableName As String, ByVal dtTemplate As DataTable) As Boolean
    Dim TempFileName As String = ""
    If ExportTable(TableName, TempFileName, "", False) Then
      DropTable(TableName)
      If CreateTable(TableName, dtTemplate) = False Then Return False
      ' AndAlso means timestamps are updated only when the import succeeds.
      Return ImportTable(TableName, TempFileName, dtTemplate, False, False) AndAlso UpdateRecordTimeStamp(TableName)
    Else
      Return False
    End If
  End Function

  '------------------------------------------------------------------------------------------------
  Public Function ValueList(ParamArray ObjList() As Object) As String
    ' ValueList builds a comma-separated SQL value list, choosing a formatter by each argument's
    ' runtime type. For example, ValueList("A", True, 3) formats them as text, logical and numeric
    ' in turn.
    Dim s As String = ""
    For Each ob As Object In ObjList
      If s <> "" Then s &= ","
      If TypeOf ob Is String Then
        s &= SQLTextString(ob)
      ElseIf TypeOf ob Is Boolean Then
        s &= SQLLogical(ob)
      ElseIf TypeOf ob Is DateTime Then
        s &= SQLDateTime(ob)
      Else
        ' Anything other than String, Boolean or DateTime, including Nothing, is handed to
        ' SQLNumeric.
        s &= SQLNumeric(ob)
      End If
    Next
    Return s
  End Function

  '------------------------------------------------------------------------------------------------
  Public Overridable Overloads Function ViewExists(ByVal ViewName As String) As Boolean
    ' Names containing ".dbo." are assumed to exist so that no schema lookup is made for them.
    If ViewName.ToLower.Contains(".dbo.") Then            'Preventing SQL Server getting schema for system tables, bet Paradox would crash too!!!
      Return True
    ElseIf SupportsViews() = False Then
      Return False
    Else
      Return GetViewList.Contains(Proper(TableName(ViewName)))
    End If
  End Function

  '------------------------------------------------------------------------------------------------
  Public Overridable Overloads Function ViewExists(ByVal ViewNames() As String) As Boolean
    ' Without view support, even an empty array returns False, whereas with support an empty array
    ' returns True.
    If Not SupportsViews() Then Return False
    Dim vl As List(Of String) = GetViewList()
    For Each v As String In ViewNames
      If vl.Contains(Proper(TableName(v))) = False Then Return False
    Next
    Return True
  End Function


  '------------------------------------------------------------------------------------------------
  '------------------------------------------------------------------------------------------------
  '**********************************  HIDDEN INTERFACE ITEMS  **********************************
  '------------------------------------------------------------------------------------------------
  '------------------------------------------------------------------------------------------------
  '------------------------------------------------------------------------------------------------
  Public Enum enumDBType As Integer
    [Paradox]
    [Access]
    [SQL_Server]
    [SQL_Server_CE]
    [Oracle]
    [Firebird]
    [Firebird_Embedded]
    [MySQL]
    [PostgreSQL]
    [SQLite]
    [DBase]
    [Excel]
    [Text]
    [CSV]
    [Unknown]
  End Enum
  '------------------------------------------------------------------------------------------------
  Public Enum enumColType As Integer
    [String]
    [Double]
    [Integer]
    [Boolean]
    [Date]
  End Enum

  Public Enum enumEndTransaction As Integer
    None
    Commit
    Rollback
  End Enum

  Public Enum enumCastType As Integer
    [String_]
    [Number]
    [DateTime]
    [Integer_]
    [Boolean_]
  End Enum

  Public Enum enumDateFormat As Integer
    [MMDDYYYY]
    [MM01YYYY]
    [YYYYMM]
  End Enum
End Class
