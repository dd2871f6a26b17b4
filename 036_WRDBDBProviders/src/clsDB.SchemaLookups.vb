Imports System.IO
Imports System.Text
Imports System.Data.Common
Imports WRDB

Partial Public MustInherit Class clsDB

  ''' <summary>
  ''' Deletes the specified index from a table
  ''' </summary>
  ''' <param name="TableName">Table name to delete the index from</param>
  ''' <param name="ColumnName">Table's column name to delete an index for</param>
  ''' <param name="dtTempTemplate">Template exists in the schema temp database</param>
  ''' <remarks></remarks>
  Public Sub DropIndex(ByVal TableName As String, ByVal ColumnName As String, Optional ByVal dtTempTemplate As DataTable = Nothing)

    ' Nothing is dropped unless the table exists and has an index. The index name is expected to
    ' be TableName_ColumnName.
    If TableExists(TableName) AndAlso IsTableIndexed(TableName) Then
      Select Case DatabaseType
        ' For these engines the statement is sent without an ON clause naming the table.
        Case enumDBType.MySQL, enumDBType.Oracle, enumDBType.SQLite
          ExecuteNonQuery("DROP INDEX {0}_{1}", TableName, ColumnName)
        Case Else
          ExecuteNonQuery("DROP INDEX {0}_{1} ON {2}", TableName, ColumnName, FullTableName(TableName))
      End Select
      ' Clears the cached index schema so that the next GetIndexList fetches it again.
      Schema_Indexes = Nothing : Schema_IndexColumns = Nothing
    End If

  End Sub

  ''' <summary>
  ''' Deletes the specified table from the database
  ''' </summary>
  ''' <param name="TableName">Table name to be deleted</param>
  ''' <remarks></remarks>
  <Diagnostics.DebuggerStepThrough()>
  Public Sub DropTable(ByVal TableName As String)

    ' The view is dropped first, so calling this with a view's name removes the view even when no
    ' table of that name exists.
    DropView(TableName)

    If TableExists(TableName) Then
      ExecuteNonQuery("DROP TABLE {0}", FullTableName(TableName))
      ' Resets the schema so the cached schema no longer lists the dropped table.
      ResetSchema()
    End If

  End Sub

  ''' <summary>
  ''' Deletes the specified view from the database
  ''' </summary>
  ''' <param name="ViewName">View name to be removed</param>
  ''' <remarks></remarks>
  Public Sub DropView(ByVal ViewName As String)

    If ViewExists(ViewName) Then
      ' A failed drop is only recorded in LastException and is not thrown. ResetSchema runs only
      ' when the drop succeeds.
      Try : ExecuteNonQuery("DROP VIEW {0}", ViewName) : ResetSchema()
      Catch ex As Exception : LastException = ex : End Try
    End If

  End Sub

  Private Sub dt_RowChanged(ByVal sender As Object, ByVal e As System.Data.DataRowChangeEventArgs) Handles dt.RowChanged

    ' The counter wraps from Int32.MaxValue back to MinValue before incrementing, so it never
    ' overflows.
    Static iChangeCount As Integer = System.Int32.MinValue
    If iChangeCount = Int32.MaxValue Then iChangeCount = Int32.MinValue
    iChangeCount += 1
    If dbCancelled Then
      ' Firebird connections never have Cancel called, so dbCancelled has no effect for them here.
      If dbType <> enumDBType.Firebird AndAlso dbType <> enumDBType.Firebird_Embedded Then db_da.SelectCommand.Cancel()
    End If

  End Sub

  ''' <summary>
  ''' Executes an SQL command
  ''' </summary>
  ''' <param name="SQLType">Type of SQL to execute</param>
  ''' <param name="ProgressText">Progress text to display</param>
  ''' <param name="SQLString">SQL command to be processed</param>
  ''' <param name="Args">Additional parameters to be passed</param>
  ''' <returns></returns>
  ''' <remarks></remarks>
  Public Function ExecuteSQL(ByVal SQLType As enumSQLType, ByVal ProgressText As String, ByVal SQLString As String, ByVal ParamArray Args() As Object) As Object

    'Using the specified Command Timeout as the maximum completion time,
    ' launch a separate thread to process the query.
    'This prevents the main thread from continuing while the nested thread
    ' hasn't successfully completed.

    Dim oResult As Object = Nothing

    ' SQL Server CE runs on the calling thread, with no timeout polling and no progress reports.
    Select Case DatabaseType
      Case enumDBType.SQL_Server_CE
        Select Case SQLType
          Case enumSQLType.Scalar
            oResult = ExecuteScalar(SQLString, Args)
          Case enumSQLType.Reader
            oResult = ExecuteReader(SQLString, Args)
          Case enumSQLType.NonQuery
            oResult = ExecuteNonQuery(SQLString, Args)
        End Select
      Case Else

        Dim s As New Stopwatch() : s.Start()

        ' The worker writes its result into the captured oResult, which is read after the wait
        ' loop.
        Dim thdRunThread As New Threading.Thread(Sub()
                                                   Select Case SQLType
                                                     Case enumSQLType.Scalar
                                                       oResult = ExecuteScalar(SQLString, Args)
                                                     Case enumSQLType.Reader
                                                       oResult = ExecuteReader(SQLString, Args)
                                                     Case enumSQLType.NonQuery
                                                       oResult = ExecuteNonQuery(SQLString, Args)
                                                   End Select
                                                 End Sub)
        ' A background thread does not keep the process alive if a query is still running after
        ' the wait ends.
        thdRunThread.IsBackground = True
        thdRunThread.Start()

        RaiseProgress(0, 10, ProgressText, False)
        ' The loop ends when the thread finishes, when CommandTimeout seconds have passed, or when
        ' the call is cancelled. Join(1) waits at most 1 ms, so progress is raised on almost every
        ' pass.
        While s.Elapsed.TotalSeconds < CommandTimeout
          If thdRunThread.Join(1) Then Exit While
          RaiseProgress(-1, 10, ProgressText, False)
          If Cancelled Then thdRunThread.Abort() : Exit While
        End While

        s.Stop()

        RaiseProgress(10, 10, ProgressText, False)

    End Select

    ' After a timeout or a cancel, the worker may not have set oResult, so this can be Nothing.
    Return oResult

  End Function

  ''' <summary>
  ''' Places the contents of a given table into an extracted text file
  '''	Fields are tab delimited
  ''' </summary>
  ''' <param name="TableName">Table to extract data from</param>
  ''' <param name="ExportFileName">Filename and Path to store data extract file. If empty, the temp directory will be used with the filename of "<paramref name="TableName"/>.txt"</param>
  ''' <param name="SQLString">A valid SQL Query</param>
  ''' <param name="UseCurrentCulture">If True, decimals will be written based upon the computer's region settings (in decimal or comma format)</param>
  ''' <returns></returns>
  Public Overridable Function ExportTable(ByVal TableName As String, ByRef ExportFileName As String, Optional ByVal SQLString As String = "", Optional ByVal UseCurrentCulture As Boolean = False) As Boolean

    ' Returns False before any file is created when no table or view has this name.
    If (TableExists(TableName) Or ViewExists(TableName)) = False Then Return False

    'Start a timing process
    Dim s As New Stopwatch() : s.Start()

    'Setup required IO operators
    Dim sw As StreamWriter = Nothing
    Dim dtr As DbDataReader = Nothing
    Try

      Cancelled = False

      If Not OpenConnection() Then Return False
      RaiseProgress(0, 100, String.Format("Exporting {0}...", Proper(TableName)), True)
      Dim lRecCount = -1L
      ' The record count is known only for a whole-table export. Custom SQL gives -1, which drops
      ' the "of N" part from the progress text.
      Select Case SQLString
        Case ""
          lRecCount = GetRecordCount(TableName)
          SQLString = String.Format("SELECT * FROM {0}", FullTableName(TableName))
        Case Else
          lRecCount = -1
      End Select
      Try : dtr = ExecuteReader(SQLString, CommandBehavior.Default)
      Catch ex As Exception : LastException = ex : Return False : End Try
      If dtr Is Nothing Then Return False
      Dim oData(dtr.FieldCount - 1) As Object
      ' ExportFileName is ByRef, so the caller gets back the default path when none was given.
      If ExportFileName = "" Then ExportFileName = Path.Combine(modDB.TempPath, TableName & ".txt")
      sw = New StreamWriter(ExportFileName, False, Encoding.UTF8, 4096)
      sw.AutoFlush = False

      Dim lPos As Long = CLng(0)
      Dim dtSchema As DataTable = dtr.GetSchemaTable()
      Dim bAddTab As Boolean = False
      Dim iObjectType As Integer = -1
      Dim iRecid As Integer = -1
      Dim iDateTime As Integer = -1

      ' The RECID column is left out of the header. The data loop skips the same index, so the
      ' columns stay aligned.
      For i = 0 To dtSchema.Rows.Count - 1
        Dim sColName As String = dtSchema.Rows(i)("ColumnName")
        If sColName.ToUpper = "RECID" Then iRecid = i : Continue For
        If sColName.ToUpper = "DATE_TIME" Then iDateTime = i
        If sColName.ToUpper = "OBJECT_TYPE" Then iObjectType = i
        sw.Write(IIf(bAddTab, vbTab, "") & sColName)
        bAddTab = True
      Next
      sw.WriteLine()

      Dim dtLastChanged As DateTime = Now

      While dtr.Read
        ' Progress is raised on the first record, then only on multiples of 10,000 records, and
        ' only if more than a second has passed since the last report.
        If lPos = 0 OrElse
           ((lPos Mod 10000) = 0 AndAlso Now.Subtract(dtLastChanged).TotalSeconds > 1) Then
          RaiseProgress(lPos, lRecCount, String.Format("Extracting record {0:N0}{1}{2}", lPos, IIf(lRecCount = -1, "", " of " & lRecCount.ToString("N0")), IIf(TableName = "", "", " from " & TableName)), True)
          If Cancelled Then sw.Close() : dtr.Close() : dtr.Dispose() : Return False
          dtLastChanged = Now
        End If
        lPos += CLng(1)
        If oData Is Nothing Then ReDim oData(dtr.FieldCount - 1)
        ' If GetValues fails for the row, each field is read on its own and any field that fails
        ' becomes DBNull, so the row is still written.
        Try
          dtr.GetValues(oData)
        Catch ex As Exception
          For i2 = 0 To dtSchema.Rows.Count - 1
            Try : oData(i2) = dtr.GetValue(i2)
            Catch exField As Exception
              oData(i2) = DBNull.Value
            End Try
          Next
        End Try
        ' dtDate is reset for each row. It is set only when the DATE_TIME column comes before the
        ' blob column in the row.
        Dim dtDate As Date = Nothing
        bAddTab = False
        For i3 As Int16 = 0 To oData.Length - 1
          If i3 <> iRecid Then
            If bAddTab Then sw.Write(vbTab)
            ' Booleans are written as 1 or 0.
            If TypeOf oData(i3) Is Boolean Then : sw.Write(IIf(oData(i3), 1, 0))
            ElseIf TypeOf oData(i3) Is DateTime Then : sw.Write(String.Format("{0:yyyy-MM-dd HH:mm:ss}", oData(i3))) : If i3 = iDateTime Then dtDate = oData(i3)
            ElseIf TypeOf oData(i3) Is String Then
              ' Tabs, CRs and LFs are removed so that each record stays on one line with its
              ' columns aligned.
              Dim sField As String = DirectCast(TestNull(oData(i3), ""), String).Replace(vbTab, "").Replace(vbCr, "").Replace(vbLf, "")
              ' Embedded quotes are doubled and the field is wrapped in quotes. For example, ab"c
              ' becomes "ab""c".
              If sField.Contains("""") Then sField = """" + sField.Replace("""", """""") + """"
              sw.Write(sField)
            ElseIf TypeOf oData(i3) Is Byte() Then
              ' Without an OBJECT_TYPE column, blobs are written as empty fields.
              If iObjectType = -1 Then
                sw.Write("")
              Else
                Dim sObjectType As String = TestNull(oData(iObjectType), "")
                ' The blob file goes in the export folder and is named after the zero-based record
                ' number, with the object type as its extension. For example, C:\out\Data.txt with
                ' record lPos=6 and type PDF gives C:\out\Data_5.pdf.
                Dim sOutFilename As String = String.Format("{0}\{1}_{2}.{3}", Path.GetDirectoryName(ExportFileName), Path.GetFileNameWithoutExtension(ExportFileName), lPos - 1, sObjectType.ToLower)
                clsBlob.SaveBlob(sObjectType, sOutFilename, CType(oData(i3), Byte()), dtDate)
                sw.Write(Path.GetFileName(sOutFilename))
              End If
            ElseIf IsDBNull(oData(i3)) Then : sw.Write("")
            Else
              ' All other values pass through Val and are rounded to 6 decimals, so 3.14159265 is
              ' written as 3.141593 and text Val cannot parse becomes 0. InvariantCulture always
              ' writes a period as the decimal separator.
              If UseCurrentCulture Then
                sw.Write(Math.Round(Val(oData(i3)), 6).ToString(System.Globalization.CultureInfo.CurrentCulture))
              Else
                sw.Write(Math.Round(Val(oData(i3)), 6).ToString(System.Globalization.CultureInfo.InvariantCulture))
              End If
            End If
            bAddTab = True
          End If
        Next
        sw.WriteLine()
        ' Cancellation is also checked after every row, not only at progress points.
        If Cancelled Then
          sw.Close()
          dtr.Close() : dtr.Dispose()
          Return False
        End If
      End While

      Return True
    Catch
      Throw
    Finally
      ' Runs on every exit path, including early returns and rethrown errors. It closes the file,
      ' reader and connection and always sends a final 100/100 progress report.
      If sw IsNot Nothing Then sw.Close() : sw.Dispose()
      If dtr IsNot Nothing Then dtr.Close() : dtr.Dispose()
      CloseConnection()
      RaiseEvent Progress(Me, 100, 100, "", False)
    End Try

  End Function

  ''' <summary>
  ''' Returns the full table name format
  ''' </summary>
  ''' <param name="TblName">Table name to be adjusted</param>
  ''' <returns></returns>
  ''' <remarks></remarks>
  Public Overridable Function FullTableName(ByVal TblName As String) As String

    ' Names starting with "(" are treated as subqueries and returned unchanged.
    If TblName.StartsWith("(") Then Return TblName

    Select Case dbType
      Case enumDBType.Firebird, enumDBType.Firebird_Embedded, enumDBType.MySQL, enumDBType.PostgreSQL : Return TblName
      ' For Oracle, the name is qualified with DatabaseName.
      Case enumDBType.Oracle : Return AddBrackets(RemoveBrackets(DatabaseName & "." & TableName(TblName)))
      ' For Paradox, the name is upper-cased and its .DB suffix removed. For example, sites.db
      ' becomes [SITES].
      Case enumDBType.Paradox : Return "[" & RemoveBrackets(TblName.ToUpper.Replace(".DB", "")) & "]"
      Case Else : Return AddBrackets(RemoveBrackets(TblName))
    End Select

  End Function

  ''' <summary>
  ''' Retrieves a list of aggregate functions supported by this provider.
  '''	Used for the Edit queries in the "calculated/aggregate fields" section of the field selection
  ''' </summary>
  Public Overridable Function GetAggregateFunctions() As List(Of String)

    Dim sFunctions As New List(Of String)
    sFunctions.AddRange(New String() {"COUNT(fld)", "SUM(fld)", "AVG(fld)", "MIN(fld)", "MAX(fld)"})

    ' Only MySQL and Oracle add functions. The other listed engines keep the five common
    ' aggregates.
    Select Case dbType
      Case enumDBType.MySQL :
        sFunctions.AddRange(New String() {"STDDEV(fld)", "VARIANCE(fld)"})
      Case enumDBType.Oracle :
        sFunctions.AddRange(New String() {"STDDEV(fld)", "VARIANCE(fld)"})
      Case enumDBType.Access
      Case enumDBType.SQL_Server
      Case enumDBType.SQL_Server_CE
      Case enumDBType.PostgreSQL
      Case enumDBType.SQLite
    End Select

    Return sFunctions

  End Function

  ''' <summary>
  ''' Returns the existing columns in a given table
  ''' </summary>
  ''' <param name="TableName">Table to be evaluated</param>
  ''' <returns>Column names in order</returns>
  ''' <remarks></remarks>
  Public Overridable Function GetColumnList(ByVal TableName As String) As List(Of String)

    Try
      LastException = Nothing

      ' Brackets are stripped so the name can be compared with schema table names.
      TableName = RemoveBrackets(TableName)

      ' The connection is opened only when the column schema must be fetched.
      If Schema_Columns Is Nothing Then If Not OpenConnection() Then Return New List(Of String)

      Try
        ' For these engines, the schema fetch is restricted to this table name.
        If dbType = enumDBType.Text Or dbType = enumDBType.CSV Or dbType = enumDBType.DBase Then
          OpenConnection() : If Schema_Columns Is Nothing Then Schema_Columns = dbConnection.GetSchema("Columns", New String() {Nothing, Nothing, TableName})
        ElseIf dbDatabaseName = "" OrElse
               dbType = enumDBType.MySQL OrElse
               dbType = enumDBType.Oracle Then
          ' For MySQL, Oracle or an empty database name, the schema is fetched with no
          ' restriction.
          If Schema_Columns Is Nothing Then Schema_Columns = dbConnection.GetSchema("Columns")
        Else
          If Schema_Columns Is Nothing Then Schema_Columns = dbConnection.GetSchema("Columns", New String() {dbDatabaseName})
        End If
      Catch exSchema As Exception
        ' The outer Catch records this exception in LastException and passes it on.
        Throw New ApplicationException("A severe error has occurred while accessing the database schema, indicating that the database has become corrupted. It is recommended that you either restore the database from a recent computer backup or create a new database and restore backup data from your most recent archive.")
      End Try

      'Get valid field names
      Dim oList As New SortedDictionary(Of Integer, String)
      For Each oRow As DataRow In Schema_Columns.Rows
        Dim sTableName As String = oRow("Table_Name")
        Dim sColumnName As String = oRow("Column_Name")
        Dim iPosition As Integer = oRow("Ordinal_Position")
        If sTableName.Equals(TableName, StringComparison.OrdinalIgnoreCase) OrElse
         (dbType = enumDBType.Excel And sTableName.Equals("_" & TableName, StringComparison.OrdinalIgnoreCase)) Then
          If Not oList.ContainsKey(iPosition) Then oList.Add(iPosition, sColumnName.ToUpper())
        End If
      Next

      Dim oColumnList As New List(Of String)
      For Each sKeyPair As KeyValuePair(Of Integer, String) In oList
        oColumnList.Add(GetValidObjectName(sKeyPair.Value))
      Next

      Return oColumnList
    Catch ex As Exception
      LastException = ex
      Throw
    End Try

  End Function

  ''' <summary>
  ''' Retrieves a listing of available databases for this connection.
  ''' </summary>
  Public Overridable Function GetDatabaseList() As List(Of String)

    Dim sList As New List(Of String)
    Dim dtSchema As DataTable
    If OpenConnection() Then
      ' If the connection cannot be opened, an empty list is returned. Otherwise the connection is
      ' closed after reading.
      Try
        dtSchema = Connection.GetSchema("DATABASES")
        For Each oRow As DataRow In dtSchema.Rows
          sList.Add(oRow.Item("Database_Name").ToString)
        Next
        dtSchema.Dispose() : dtSchema = Nothing
      Finally
        Connection.Close()
      End Try
    End If

    Return sList

  End Function

  ''' <summary>
  ''' Retrieves a list of date/time functions supported by this provider
  '''	Used for the Edit queries in the "Where clauses" section
  ''' </summary>
  ''' <remarks></remarks>
  Public Overridable Function GetDateFunctions() As List(Of String)

    Dim sFunctions As New List(Of String)
    sFunctions.AddRange(New String() {})

    Select Case dbType
      Case enumDBType.Access
        sFunctions.AddRange(New String() {"DATEPART(part,fld)", "DAY(fld)", "MONTH(fld)", "YEAR(fld)", "DATEDIFF(part,fld,date)", "DATEADD(part,num,fld)"})
      Case enumDBType.Firebird, enumDBType.Firebird_Embedded
        sFunctions.AddRange(New String() {"DATEDIFF(fld,date)", "DATEADD(n DAY TO fld)", "EXTRACT(DAY FROM fld)"})
      Case enumDBType.MySQL
        sFunctions.AddRange(New String() {"DATE(fld)", "TIME(fld)", "DAY(fld)", "MONTH(fld)", "YEAR(fld)", "HOUR(fld)", "MINUTE(fld)", "DATEDIFF(fld,date)", "DATE_ADD(fld,INTERVAL n DAY)", "DATE_SUB(fld,INTERVAL num DAY)"})
      Case enumDBType.Oracle
        sFunctions.AddRange(New String() {})
      Case enumDBType.SQLite
        sFunctions.AddRange(New String() {"DATE(fld)", "TIME(fld)", "DATETIME(fld)", "STRFTIME(fmt,fld)"})
      Case enumDBType.SQL_Server, enumDBType.SQL_Server_CE
        sFunctions.AddRange(New String() {"DATEPART(part,fld)", "DAY(fld)", "MONTH(fld)", "YEAR(fld)", "DATEDIFF(part,fld,date)", "DATEADD(part,num,fld)"})
      Case enumDBType.PostgreSQL
        sFunctions.AddRange(New String() {"DATEPART(part,fld)"})
    End Select

    Return sFunctions

  End Function

  ''' <summary>
  ''' Gets all index names for a given table name
  ''' </summary>
  ''' <param name="TableName">Table whose indexes are being retrieved</param>
  ''' <returns>List(Of String) containing index names</returns>
  ''' <remarks></remarks>
  Public Overridable Function GetIndexList(ByVal TableName As String) As List(Of String)

    Try
      LastException = Nothing

      If Schema_IndexColumns Is Nothing OrElse Schema_Indexes Is Nothing Then If Not OpenConnection() Then Return Nothing

      Dim oIndexList As New List(Of String)
      Select Case DatabaseType
        ' For these engines, indexed column names come from the IndexColumns schema first.
        Case enumDBType.Access, enumDBType.SQL_Server, enumDBType.SQL_Server_CE, enumDBType.SQLite, enumDBType.MySQL, enumDBType.Oracle, enumDBType.Firebird, enumDBType.Firebird_Embedded
          If Schema_IndexColumns Is Nothing Then Schema_IndexColumns = dbConnection.GetSchema("IndexColumns")
          'Get valid field names
          For Each oRow As DataRow In Schema_IndexColumns.Rows
            Dim sTableName As String = oRow("Table_Name")
            Dim sColumnName As String = oRow("Column_Name")
            If sTableName.Equals(TableName, StringComparison.OrdinalIgnoreCase) Then oIndexList.Add(sColumnName.ToUpper)
          Next
      End Select
      If dbDatabaseName <> "" Then
        If Schema_Indexes Is Nothing Then Schema_Indexes = dbConnection.GetSchema("Indexes", New String() {dbDatabaseName})
      Else
        If Schema_Indexes Is Nothing Then Schema_Indexes = dbConnection.GetSchema("Indexes")
      End If
      'Get valid field names
      For Each oRow As DataRow In Schema_Indexes.Rows
        Dim sTableName As String = oRow("Table_Name")
        Dim sColumnName As String = "PrimaryKey"
        If Schema_Indexes.Columns.Contains("Column_Name") AndAlso Not IsDBNull(oRow("Column_Name")) Then sColumnName = oRow("Column_Name")
        ' The Indexes schema adds only the first matching row, and only when IndexColumns found
        ' nothing. A missing or null Column_Name is reported as PRIMARYKEY.
        If sTableName.Equals(TableName, StringComparison.OrdinalIgnoreCase) AndAlso oIndexList.Count = 0 Then oIndexList.Add(sColumnName.ToUpper)
      Next
      Return oIndexList
    Catch ex As Exception
      LastException = ex
      Throw
    Finally
      ' The connection is always closed here, even when both schemas came from the cache.
      If dbConnection.State <> ConnectionState.Closed Then dbConnection.Close()
    End Try

  End Function

  ''' <summary>
  ''' Retrieves a list of mathematical functions supported by this provider
  '''	Used for the Edit queries in the "Where clauses" section
  ''' </summary>
  Public Overridable Function GetMathFunctions() As List(Of String)

    Dim sFunctions As New List(Of String)
    sFunctions.AddRange(New String() {"ABS(fld)", "CEIL(fld)", "FLOOR(fld)", "EXP(fld)", "LN(fld)", "MOD(fld,div)", "POWER(fld,exp)", "SQRT(fld)"})

    Select Case dbType
      Case enumDBType.Access
        sFunctions.AddRange(New String() {"ROUND(fld,dec)"})
      Case enumDBType.Firebird, enumDBType.Firebird_Embedded
        sFunctions.AddRange(New String() {"ROUND(fld,dec)", "TRUNC(fld,dec)"})
      Case enumDBType.MySQL
        sFunctions.AddRange(New String() {"ROUND(fld,dec)", "TRUNCATE(fld,dec)"})
      Case enumDBType.Oracle
        sFunctions.AddRange(New String() {"ROUND(fld,dec)", "TRUNC(fld,dec)"})
      Case enumDBType.PostgreSQL
        sFunctions.AddRange(New String() {"ROUND(fld,dec)", "TRUNC(fld,dec)"})
      Case enumDBType.SQLite
        sFunctions.AddRange(New String() {"ROUND(fld,dec)"})
      Case enumDBType.SQL_Server, enumDBType.SQL_Server_CE
        sFunctions.AddRange(New String() {"ROUND(fld,dec)", "TRUNCATE(fld,dec)"})
    End Select

    Return sFunctions

  End Function

  ''' <summary>
  ''' Returns the number of rows contained in a specific table
  ''' </summary>
  ''' <param name="TableName">The table that needs to be evaluated</param>
  ''' <returns>Number of rows in the table, 0 if it is unavailable or -1 on a query error</returns>
  ''' <remarks></remarks>
  <Diagnostics.DebuggerStepThrough()>
  Public Overridable Function GetRecordCount(ByVal TableName As String) As Integer
    ' The default timeout is 10.
    Return GetRecordCount(TableName, 10)
  End Function

  ''' <summary>
  ''' Returns the number of rows contained in a specific table
  ''' </summary>
  ''' <param name="TableName">The table that needs to be evaluated</param>
  ''' <param name="CommandTimeout">How long to wait before canceling the attempt</param>
  ''' <returns>Number of rows in the table, 0 if it is unavailable or -1 on a query error</returns>
  ''' <remarks></remarks>
  <Diagnostics.DebuggerStepThrough()>
  Public Overridable Function GetRecordCount(ByVal TableName As String, ByVal CommandTimeout As Integer) As Integer

    ' Returns 0 when there is no connection, no table or view of that name, or the connection
    ' cannot be opened.
    If dbConnection Is Nothing Then Return 0
    If TableExists(TableName) = False AndAlso ViewExists(TableName) = False Then Return 0

    If Not OpenConnection() Then Return 0

    Dim cmd As DbCommand = dbConnection.CreateCommand
    cmd.CommandText = String.Format("SELECT COUNT(*) FROM {0} Dta", FullTableName(TableName))
    If dbType = enumDBType.SQL_Server_CE Then CommandTimeout = 0
    SetCommandTimeout(cmd)
    cmd.CommandTimeout = CommandTimeout
    ' Only a DbException gives -1. Any other exception propagates.
    Try : GetRecordCount = cmd.ExecuteScalar
    Catch ex As DbException : Return -1
    Finally : cmd.Dispose()
    End Try

  End Function

  ''' <summary>
  ''' Retrieves a list of DISTINCT values for a given column name
  ''' </summary>
  ''' <param name="TableName">Table where the data is being retrieved from</param>
  ''' <param name="ColumnName">Name of field where data will be grouped on</param>
  ''' <param name="WhereClause">Conditions to be applied to the group listing</param>
  ''' <returns></returns>
  ''' <remarks></remarks>
  Public Overridable Function GetRecordList(ByVal TableName As String, ByVal ColumnName As String, Optional ByVal WhereClause As String = "") As List(Of String)

    Dim dtr As DbDataReader = Nothing
    LastException = Nothing

    Try
      ' WhereClause is inserted verbatim, so it must include the WHERE keyword. It can refer to
      ' the table through the alias Dta.
      dtr = ExecuteReader("SELECT DISTINCT {0} FROM {1} Dta {2} ORDER BY {0}", ColumnName, FullTableName(TableName), WhereClause)
      Dim aList As New List(Of String)
      While Not dtr Is Nothing AndAlso dtr.Read
        ' Null values are skipped, and all other values are returned as strings.
        If Not dtr.IsDBNull(0) Then aList.Add(dtr.GetValue(0).ToString)
      End While
      Return aList
    Catch ex As Exception
      LastException = ex
      Throw
    Finally
      If Not dtr Is Nothing Then dtr.Close()
      CloseConnection()
    End Try

  End Function

  ''' <summary>
  ''' Retrieves the list of reserved words for the current connection
  ''' </summary>
  ''' <returns>List of reserve words</returns>
  ''' <remarks></remarks>
  Public Overridable Function GetReservedWords() As List(Of String)

    ' A Static local in an instance method keeps one list per instance, filled on the first call.
    Static aList As List(Of String) = Nothing
    LastException = Nothing

    If aList Is Nothing Then
      aList = New List(Of String)

      Try
        Dim dt As DataTable = Nothing
        If Not OpenConnection() Then aList = Nothing : Return Nothing
        dt = dbConnection.GetSchema("ReservedWords")
        For Each row As DataRow In dt.Rows
          Dim sColName As String = "ReservedWord"
          ' Older MySQL providers name the column with a space.
          If dbType = enumDBType.MySQL AndAlso dt.Columns.Contains("Reserved Word") Then sColName = "Reserved Word"
          aList.Add(row(sColName))
        Next
      Catch ex As Exception
        LastException = ex
        aList = Nothing
        Throw
      End Try

    End If

    Return aList

  End Function

  Public Function GetShortName(ByVal path As String) As String
    ' The buffer holds 259 characters. A zero return from GetShortPathName is treated as failure.
    Dim result As New StringBuilder(259)
    Dim res As Integer = GetShortPathName(path, result, 259)
    If res = 0 Then Throw New IOException("Could Not retrieve short name", res)
    Return result.ToString
  End Function

End Class
