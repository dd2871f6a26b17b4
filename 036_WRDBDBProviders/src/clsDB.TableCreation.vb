Imports System.Data.Common
Imports System.Threading

''' <summary>
''' Class to provide a generic interface to a variety of relational database engines. Primarily intended
''' to abstract data retrieval, insertion, or update of WIN-LIMS databases, which consist of only three
''' data types, character, numeric, and date-time. Some analysis functions include grouping and
''' summary statistics.
''' </summary>
''' <remarks></remarks>
Partial Public MustInherit Class clsDB
    Implements IDisposable

#Region "Declarations"
#Region "Private Declarations"
#End Region
#Region "Public Declarations"
#End Region
#Region "Protected Declarations"
#End Region
#Region "Shared Declarations"
    ''' <summary>
    ''' Expected location of the .dll files for each supported database provider.
    ''' </summary>
    ''' <value>Location of DBProvider dlls (if not custom set by application developer, support provided with WRDB);
    ''' by default the folder holding this library.</value>
    ''' <returns></returns>
    ''' <remarks>
    ''' DEVELOPMENT NOTE: This property is set by developer when testing under Visual Studio and
    ''' set to a Registry key (Defaults:DLL Path) under the "WRDB" HKEY_CURRENT_USER directory
    ''' for actual (non-debugging) use.
    ''' </remarks>
    Public Shared Property DLLPath() As String
        Get
            Dim DisableDebugger As Boolean = False

            If _DLLPath = "" Then
                My.User.InitializeWithWindowsUser()

                If DisableDebugger And Debugger.IsAttached And My.User.Name.Contains("GARVOVEL") Then
                    'THIS IS A STUDIO DEVELOPMENT-ONLY USE LINE
                    _DLLPath = String.Format("D:\Projects\WRDB {0}\bin", My.Application.Info.Version.ToString(2))
                Else
                    _DLLPath = GetSetting("WRDB", "Defaults", String.Format("DLL Path {0}", My.Application.Info.Version.ToString(2)), IO.Path.GetDirectoryName(GetType(clsDB).Assembly.Location))
                End If

                If My.Computer.FileSystem.DirectoryExists(_DLLPath) = False Then Throw New System.IO.DirectoryNotFoundException("The directory containing the WRDB program was not found; please make sure that WRDB is installed and run it at least one time to initialize the system so that it may be found by other applications.")
            End If

            Return _DLLPath
        End Get
        Set(value As String)
            _DLLPath = value
        End Set
    End Property
#End Region
#End Region

#Region "Shared Functions"
    ''' <summary>
    ''' Load a list containing the supported database providers.
    ''' </summary>
    ''' <returns>List (of enumDBType) containing the supported database providers</returns>
    ''' <remarks></remarks>
    Public Shared Function EnumDataProviders() As List(Of enumDBType)
        Dim DataProviders As New List(Of enumDBType)

        DataProviders.AddRange( _
            New clsDB.enumDBType() {clsDB.enumDBType.Access, _
                                     clsDB.enumDBType.CSV, _
                                     clsDB.enumDBType.DBase, _
                                     clsDB.enumDBType.Excel, _
                                     clsDB.enumDBType.Firebird, _
                                     clsDB.enumDBType.Firebird_Embedded, _
                                     clsDB.enumDBType.MySQL, _
                                     clsDB.enumDBType.Oracle, _
                                     clsDB.enumDBType.Paradox, _
                                     clsDB.enumDBType.SQL_Server, _
                                     clsDB.enumDBType.SQL_Server_CE, _
                                     clsDB.enumDBType.SQLite, _
                                     clsDB.enumDBType.Text, _
                                     clsDB.enumDBType.PostgreSQL})
        Return DataProviders
    End Function

    Public Shared Function GetDataProvider(DatabaseType As clsDB.enumDBType, Optional DataSource As String = "", Optional DatabaseName As String = "", Optional UserName As String = "", Optional Password As String = "", Optional Timeout As Integer = 30) As clsDB
        'check for database provider to be installed in the path
        If EnumDataProviders().Contains(DatabaseType) = False Then Throw New DbSqlException(String.Format("The requested data provider ({0}) could not be found on the requested path ({1}); please select a different provider or place the required library in the path.", DatabaseType.ToString, DLLPath.Replace("\", "\\")))

        Dim db As clsDB = Nothing

        Select Case DatabaseType
            Case enumDBType.Access
                db = New clsDBAccess
            Case enumDBType.CSV
                db = New clsDBCsv
            Case enumDBType.DBase
                db = New clsDBDBase
            Case enumDBType.Excel
                db = New clsDBExcel
            Case enumDBType.Firebird
                db = New clsDBFirebird
            Case enumDBType.Firebird_Embedded
                db = New clsDBFirebird
            Case enumDBType.MySQL
                db = New clsDBMySQL
            Case enumDBType.Oracle
                db = New clsDBOracle
            Case enumDBType.Paradox
                db = New clsDBParadox
            Case enumDBType.SQL_Server
                db = New clsDBSQLServer
            Case enumDBType.SQL_Server_CE
                db = New clsDBSQLServerCE
            Case enumDBType.Text
                db = New clsDBText
            Case enumDBType.SQLite
                db = New clsDBSQLite
            Case enumDBType.PostgreSQL
                db = New clsDBPostgreSQL
        End Select

        If Is64BitProcess() Then
            Select Case DatabaseType
                Case enumDBType.Access
                    Throw New DbSqlException("You are running WRDB as a 64-bit application, however the selected data provider is not supported in this mode. Please use a different data provider or the 32-bit version of WRDB.")
            End Select
        End If

        With db
            .DatabaseType = DatabaseType
            .DataSource = DataSource
            .DatabaseName = DatabaseName
            .UserName = UserName
            .Password = Password
            .CommandTimeout = Timeout
            If DataSource <> "" Then .CreateConnection()
        End With

        GetDataProvider = db
    End Function
#End Region

#Region "Queries"
    Public Function ExecuteScalar(ByRef Trans As DbTransaction, SqlStringFormat As String, ParamArray Args() As Object) As Object
        ExecuteScalar = ExecuteScalar(Trans, String.Format(SqlStringFormat, Args))
    End Function

    <DebuggerStepThrough()> _
    Public Function ExecuteScalar(ByVal SqlString As String) As Object
        ExecuteScalar = ExecuteScalar(Nothing, SqlString)
    End Function

    Public Function ExecuteScalar(SqlStringFormat As String, ParamArray Args() As Object) As Object
        Dim tmpString As String = String.Format(SqlStringFormat, Args)
        ExecuteScalar = ExecuteScalar(tmpString)
    End Function


    ''' <summary>
    ''' Function used to test validity of SQL command.
    ''' </summary>
    ''' <param name="SqlString">SQL String to be evaluated</param>
    ''' <returns>Boolean</returns>
    <DebuggerStepThrough()> _
    Public Function IsSqlValid(ByVal SqlString As String) As Boolean
        Dim comd As DbCommand

        'CREATE, ALTER, and DROP commands would impact the schema to the point 
        'that it would be impractical to test for validity.
        If (SqlString.StartsWith("CREATE", StringComparison.OrdinalIgnoreCase) Or _
            SqlString.StartsWith("ALTER", StringComparison.OrdinalIgnoreCase) Or _
            SqlString.StartsWith("DROP", StringComparison.OrdinalIgnoreCase) Or _
            SqlString.StartsWith("INSERT", StringComparison.OrdinalIgnoreCase)) Then Return True

        If OpenConnection() = False Then Return False

        comd = dbConnection.CreateCommand
        SqlString = SQLNullString(SqlString)
        comd.CommandText = SqlString.Replace("\N", vbCr).Replace("\n", vbCr)

        LastException = Nothing
        Try
            comd.Transaction = dbConnection.BeginTransaction
            comd.ExecuteNonQuery()
            Return True
        Catch ex As Exception
            LastException = ex
            Return False
        Finally
            ' The transaction is never committed: disposing it rolls the statement back.
            If comd.Transaction IsNot Nothing Then comd.Transaction.Dispose()
            comd.Dispose()
        End Try
    End Function

    ''' <summary>
    ''' Function used to test validity of SQL command.
    ''' </summary>
    ''' <param name="SqlStringFormat">SQL String (including formatting Data Tokens which will be replaced by ParamArray values)</param>
    ''' <param name="Args">Values (which should include proper DBMS identifiers, e.g. quotes for text) that will replace matched Data Tokens in order.</param>
    ''' <returns>Boolean</returns>
    Public Function IsSqlValid(ByVal SqlStringFormat As String, ByVal ParamArray Args() As Object) As Boolean
        Return IsSqlValid(String.Format(SqlStringFormat, Args))
    End Function
#End Region

#Region "Tables"
    ''' <summary>
    ''' Add bracket characters between the elements in a 'fieldlist', being either a list of period-delimited
    ''' table and column names, or comma-delimited list of columns.  If the fieldlist argument is already
    ''' contained within parentheses, no changes are made.
    ''' </summary>
    ''' <param name="fieldlist">One or more table and/or column names</param>
    ''' <returns>Bracketed expression</returns>
    Public Function AddBrackets(ByVal fieldlist As String) As String
        If fieldlist.StartsWith("(") Then Return fieldlist

        Dim tmpAr() As String
        Dim tmpString As String = ""

        If fieldlist.Contains(",") Then
            tmpAr = fieldlist.Split(",")
        Else
            tmpAr = fieldlist.Split(".")
        End If

        For i As Integer = 0 To tmpAr.Length - 1
            If i > 0 Then tmpString &= IIf(fieldlist.Contains(","), ",", ".")

            tmpAr(i) = RemoveBrackets(tmpAr(i))
            Select Case DatabaseType
                Case enumDBType.Oracle, enumDBType.Firebird, enumDBType.Firebird_Embedded
                    tmpString &= Chr(34) & tmpAr(i).ToUpper & Chr(34)
                Case enumDBType.PostgreSQL
                    tmpString &= tmpAr(i).ToUpper
                Case enumDBType.MySQL
                    tmpString &= "`" & tmpAr(i) & "`"
                Case Else
                    tmpString &= "[" & tmpAr(i) & "]"
            End Select
        Next

        AddBrackets = tmpString
    End Function

    Public Function AddTable(ByRef DataSet As DataSet, TableName As String) As DbDataAdapter
        Return AddTable(DataSet, TableName, String.Format("Select * from {0}", TableName))
    End Function

    ''' <summary>
    ''' Create and populate a new DataTable within the specified DataSet.  If table exists, it will be deleted
    ''' prior to getting new schema definition and loading values.
    ''' </summary>
    ''' <param name="DataSet">Target DataSet</param>
    ''' <param name="TableName">Name of new DataTable</param>
    ''' <param name="SqlString">(Select) query used to define table, including any formatting Data Tokens
    ''' which will be replaced by ParamArray values.</param>
    ''' <param name="Args">Values (which should include proper DBMS identifiers, e.g. quotes for text) that
    ''' will replace matched Data Tokens in order.</param>
    ''' <returns>DbDataAdapter used to fill the table, or Nothing if unsuccessful.</returns>
    ''' <remarks></remarks>
    Public Function AddTable(ByRef DataSet As DataSet, ByVal TableName As String, ByVal SqlString As String, ByVal ParamArray Args() As Object) As DbDataAdapter
        Dim tbl As New DataTable
        Dim da As DbDataAdapter

        da = AddTableAdapter(tbl, SqlString, Args)
        If da Is Nothing Then Return Nothing

        If DataSet Is Nothing Then DataSet = New DataSet
        If DataSet.Tables.Contains(TableName) Then
            DataSet.Tables(TableName).Dispose()
            DataSet.Tables.Remove(TableName)
        End If

        tbl.TableName = TableName
        DataSet.Tables.Add(tbl)

        Return da
    End Function

    ''' <summary>
    ''' Create and populate a DataTable, overwriting the contents of the existing table.
    ''' </summary>
    ''' <param name="Table">DataTable to be populated.</param>
    ''' <param name="SqlString">(Select) query used to populate table, including any formatting 
    ''' Data Tokens which will be replaced by ParamArray values.</param>
    ''' <param name="Args">Values (which should include proper DBMS identifiers, e.g. quotes for text)
    ''' that will replace matched Data Tokens in order.</param>
    ''' <returns>Boolean - True if table successfully populated, False otherwise.</returns>
    ''' <remarks></remarks>
    Public Function AddTable(ByRef Table As DataTable, ByVal SqlString As String, ByVal ParamArray Args() As Object) As Boolean
        Dim dr As DbDataReader = Nothing

        Try
            LastException = Nothing
            SqlString = String.Format(SqlString, Args)

            dt = New DataTable
            dt.Clear()

            If dbType = enumDBType.MySQL Then
                Dim x As Integer
                Dim tmpFunction As String

                For k As Integer = 1 To 2
                    tmpFunction = Choose(k, "MIN", "MAX") & "(DATE_TIME)"
                    x = SqlString.IndexOf(tmpFunction, StringComparison.OrdinalIgnoreCase)
                    If x <> -1 Then SqlString = SqlString.Substring(0, x) & "TIMESTAMP(" & tmpFunction & ")" & SqlString.Substring(x + tmpFunction.Length)
                Next
            ElseIf dbType = enumDBType.SQLite Then
                If SqlString.ToUpper.Contains("JOIN") Then
                    If SqlString.Contains("FROM (") And SqlString.EndsWith(")") Then
                        SqlString = SqlString.Replace("FROM (", "FROM ")
                        SqlString = SqlString.Substring(0, SqlString.Length - 1)
                    End If
                    SqlString = SqlString.Replace("FROM (((", "FROM ")
                    SqlString = SqlString.Replace("FROM ((", "FROM ")
                    SqlString = SqlString.Replace("FROM (", "FROM ")
                    SqlString = SqlString.Replace(") LEFT", " LEFT")
                    SqlString = SqlString.Replace(") GROUP", " GROUP")
                    SqlString = SqlString.Replace(") WHERE", " WHERE")
                    SqlString = SqlString.Replace(") ORDER", " ORDER")
                End If
            End If

            Dim tmpString As String = SQLNullString(SqlString)

            db_da = DataAdapter(tmpString)
            CommandBuilder(db_da)

            db_da.ReturnProviderSpecificTypes = False
            db_da.SelectCommand.CommandTimeout = CommandTimeout

            db_da.Fill(dt)

            dt.Clear()

            dbCancelled = False

            Dim sw As New Stopwatch
            sw.Start()

            dr = ExecuteReader(SqlString, CommandBehavior.Default)

            If dr Is Nothing Then Return False

            Dim i As Long = 0

            Do While dr.Read
                Dim row As DataRow = dt.NewRow

                For j As Integer = 0 To dt.Columns.Count - 1
                    row(j) = dr.GetValue(j)
                Next

                dt.Rows.Add(row)

                If (i Mod 1000 = 0) Then
                    RaiseProgress(-1, 0, "Filling table...", False)
                    If dbCancelled Then Return False
                End If

                i += 1

                If sw.Elapsed.TotalSeconds > CommandTimeout Then Throw New TimeoutException(String.Format("The command timeout setting ({0} sec) has been exceeded; either narrow your query or increase the setting.", CommandTimeout))
            Loop

            Table = dt.Copy()
            Return True
        Catch ex As Exception
            LastException = ex
            Throw New DbSqlException(ex.Message, SqlString, ex)
        Finally
            If dt IsNot Nothing Then dt.Dispose()
            If db_da IsNot Nothing Then db_da.Dispose()
            If dr IsNot Nothing Then dr.Dispose()
            CloseConnection()
            RaiseProgress(1, 1, "", False)
        End Try
    End Function

    ''' <summary>
    ''' Create and populate a DataTable from the results of a (Select) query.
    ''' </summary>
    ''' <param name="Table">DataTable to which the values will be added.</param>
    ''' <param name="SqlString">(Select) query, including any formatting Data Tokens which will be replaced by
    ''' ParamArray values.</param>
    ''' <param name="Args">Values (which should include proper DBMS identifiers, e.g. quotes for text)
    ''' that will replace matched Data Tokens in order.</param>
    ''' <returns>DbDataAdapter</returns>
    ''' <remarks>The DbDataAdapter is required to perform updates to the database</remarks>
    ''' <exception cref="DbSqlException">Thrown when a DbException is raised</exception>
    Public Function AddTableAdapter(ByRef Table As DataTable, ByVal SqlString As String, ByVal ParamArray Args() As Object) As DbDataAdapter
        Try
            LastException = Nothing

            SqlString = String.Format(SqlString, Args)

            dt = New DataTable()
            If dbType = enumDBType.SQLite AndAlso SqlString.ToUpper.Contains("JOIN") Then
                If SqlString.Contains("FROM (") And SqlString.EndsWith(")") Then
                    SqlString = SqlString.Replace("FROM (", "FROM ")
                    SqlString = SqlString.Substring(0, SqlString.Length - 1)
                End If
                SqlString = SqlString.Replace("FROM (((", "FROM ")
                SqlString = SqlString.Replace("FROM ((", "FROM ")
                SqlString = SqlString.Replace("FROM (", "FROM ")
                SqlString = SqlString.Replace(") LEFT", " LEFT")
                SqlString = SqlString.Replace(") GROUP", " GROUP")
                SqlString = SqlString.Replace(") WHERE", " WHERE")
                SqlString = SqlString.Replace(") ORDER", " ORDER")
            End If

            db_da = DataAdapter(SqlString)
            CommandBuilder(db_da)

            db_da.ReturnProviderSpecificTypes = False
            db_da.SelectCommand.CommandTimeout = CommandTimeout

            dbCancelled = False
            db_da.Fill(dt)

            If dbCancelled Then Return Nothing

            Connection.Close()

            Table = dt.Copy()
            dt.Dispose()

            Return db_da
        Catch ex As DbException
            LastException = ex
            If ex.Message.Contains("aborted") Then Return Nothing
            Throw New DbSqlException(ex.Message, SqlString, ex)
        Catch ex As Exception
            LastException = ex
            Throw
        Finally
            RaiseProgress(1, 1, "", False)
        End Try
    End Function

    Public Function AddTableAsync(ByRef DataSet As DataSet, TableName As String, SqlString As String) As DbDataAdapter
        Cancelled = False
        bwAddTable = New System.ComponentModel.BackgroundWorker

        With bwAddTable
            .WorkerSupportsCancellation = True

            Dim d As New Collection

            d.Add(DataSet)
            d.Add(TableName)
            d.Add(SqlString)

            bwAddTableDataAdapter = Nothing
            IsQueryBusy = True
            .RunWorkerAsync(d)

            Do
                Thread.Sleep(500)
                Application.DoEvents()

                If Cancelled Then
                    .CancelAsync()
                    .Dispose()
                    bwAddTable = Nothing
                    Cancelled = False
                    Return Nothing
                End If
            Loop While IsQueryBusy

            bwAddTable.Dispose()
            bwAddTable = Nothing

            Return bwAddTableDataAdapter
        End With
    End Function

    ''' <summary>
    ''' Append contents of SourceTable to DestTable.  If the SourceTable does not match the structure
    ''' of the DestTable (same columns in same order), an exception is thrown.
    ''' </summary>
    ''' <param name="DestTable">Target table to which rows will be appended.</param>
    ''' <param name="SourceTable">Table from which rows will be copied.</param>
    ''' <returns>Boolean - True if rows successfully appended, False otherwise.</returns>
    ''' <exception cref="DbSqlException">Thrown when table structures are mis-matched or a table is not found.</exception>
    Public Function AppendTable(DestTable As String, SourceTable As String) As Boolean
        'test that both tables have same number and order of columns
        Dim ls1 As List(Of String) = GetColumnList(SourceTable)
        Dim ls2 As List(Of String) = GetColumnList(DestTable)
        Dim SameStructure As Boolean = True

        If ls1.Count <> ls2.Count Then
            SameStructure = False
        Else
            For i As Integer = 0 To ls1.Count - 1
                If ls1(i) <> ls2(i) Then
                    SameStructure = False
                    Exit For
                End If
            Next
        End If

        If Not SameStructure Then Throw New DbSqlException("Source and destination table structures are not identical.")
        If Not (TableExists(DestTable) And (TableExists(SourceTable) Or ViewExists(SourceTable))) Then Throw New DbSqlException("Source or destination table not found.")

        Return ExecuteNonQuery("INSERT INTO {0} SELECT * FROM {1}", FullTableName(DestTable), FullTableName(SourceTable)) <> -2
    End Function

    ''' <summary>
    ''' Convert an array of strings to a comma-delimited text list (option for text delimiters)
    ''' </summary>
    ''' <param name="ar">String array</param>
    ''' <param name="AddTextDelimiters">Option to place single-quotes around string text</param>
    ''' <returns>String</returns>
    ''' <remarks>The default is set NOT to add delimiters, so that the function can be used as-is for field lists.</remarks>
    Public Function ArrayToCSV(ar() As String, Optional AddTextDelimiters As Boolean = False) As String
        Dim tmpList As String = ""
        Dim TextDelimiter As String = IIf(AddTextDelimiters, "'", "")

        For Each Field As String In ar
            tmpList &= IIf(tmpList = "", "", ",") & TextDelimiter & Field.Trim & TextDelimiter
        Next
        Return tmpList
    End Function

    ''' <summary>
    ''' Convert a list of strings to a comma-delimited text list (option for text delimiters)
    ''' </summary>
    ''' <param name="List">String list</param>
    ''' <param name="AddTextDelimiters">Option to place single-quotes around string text</param>
    ''' <returns>String</returns>
    ''' <remarks>The default is set NOT to add delimiters, so that the function can be used as-is for field lists.</remarks>
    Public Function ArrayToCSV(List As List(Of String), Optional AddTextDelimiters As Boolean = False) As String
        Return ArrayToCSV(List.ToArray, AddTextDelimiters)
    End Function

    ''' <summary>
    ''' Create an single-dimension array of floating point values from a compatible byte array.
    ''' </summary>
    ''' <param name="b">Byte array with 4 bytes for each value</param>
    ''' <returns>Single array</returns>
    ''' <remarks>Should be used only for Singles, or 4-byte floating point arrays.</remarks>
    Private Function BytesToSingles(b() As Byte) As Single()
        Dim s(b.Length / 4 - 1) As Single

        Buffer.BlockCopy(b, 0, s, 0, b.Length)
        Return s
    End Function

    ''' <summary>
    ''' Create a string containing semi-colon delimited values from a compatible byte array.
    ''' </summary>
    ''' <param name="b">Byte array with 4 bytes for each value</param>
    ''' <returns>String</returns>
    Private Function BytesToString(b() As Byte) As String
        Dim s(b.Length / 4 - 1) As Single

        Buffer.BlockCopy(b, 0, s, 0, b.Length)
        Dim str As New Text.StringBuilder

        For i As Integer = 0 To s.Length - 1
            If i <> 0 Then str.Append(";")
            str.Append(s(i))
        Next

        Return str.ToString
    End Function
#End Region

#Region "Public Methods - provided by clsDB class directly, not inherited by child classes"
    Public Sub Cancel()
        dbCancelled = True
    End Sub

    ''' <summary>
    ''' Tests whether table specified by TableName has the same columns as dtTemplate
    ''' </summary>
    ''' <param name="TableName">The table to be tested.</param>
    ''' <param name="dtTemplate">DataTable defining schema to be tested against.</param>
    ''' <returns>Boolean</returns>
    ''' <remarks></remarks>
    Public Function CheckTableStructure(ByVal TableName As String, ByVal dtTemplate As DataTable) As Boolean
        'skip for sql_server systables since column structure can vary obove WRDB standards
        If TableName.ToLower.Contains(".dbo.") Then Return True

        Dim FieldList As List(Of String)
        Dim ColList As List(Of String) = GetColumnList(TableName)

        FieldList = New List(Of String)
        For i As Integer = 0 To dtTemplate.Columns.Count - 1
            FieldList.Add(GetValidObjectName(dtTemplate.Columns(i).ColumnName.ToUpper))
        Next

        'test for extra columns in table
        For Each Col As String In ColList
            If Not (FieldList.Contains(Col)) Then Return False
        Next

        'test for updates; table has all columns of template
        For Each Col As String In FieldList
            If ((Col = "RECID" Or Col = "AGENCY" Or Col = "CREATE_UPDATE") And dbType = enumDBType.Paradox) Then Continue For
            If Col.StartsWith("OBJECT") Then Continue For
            If Not (ColList.Contains(Col)) Then Return False
        Next

        'return true if the same
        Return True
    End Function

    Public Sub CloneSelf(ByRef DB As clsDB)
        With DB
            .CommandTimeout = dbTimeout
            .DatabaseName = dbDatabaseName
            .DatabaseType = dbType
            .DataSource = dbDataSource
            .Password = dbPassword
            .UserName = dbUserName

            .CommandTimeout = dbTimeout

            .CreateConnection()
        End With
    End Sub

    Public Sub CloseConnection()
        If dbConnection IsNot Nothing AndAlso dbConnection.State <> ConnectionState.Closed Then dbConnection.Close()
    End Sub

    ''' <summary>
    ''' Repopulates Station, Code, and Validated tables with only the required fields, and removes
    ''' redundant entries from Data-type tables.
    ''' </summary>
    ''' <param name="TableName">Incoming data table to be converted.</param>
    ''' <param name="dtTemplate">WRDB (default) template.</param>
    ''' <returns>Boolean - True if compression operation successful, False otherwise.</returns>
    ''' <exception cref="DbSqlException">Thrown when an operation fails.</exception>
    ''' <remarks></remarks>
    Public Function CompressDataTable(ByVal TableName As String, ByVal dtTemplate As DataTable) As Boolean
        LastException = Nothing
        Try
            If TableExists(TableName) = False Then Return True

            Dim fn As String = ""
            'obtain table filename and compress to new table
            If ExportTable(TableName, fn, String.Format("SELECT Dta.* FROM {0} Dta ORDER BY Dta.Station_ID, Dta.PCode, Dta.LEW_Pct, Dta.Depth_M, Dta.Agency, Dta.CCode, Dta.LCode, Dta.SCode, Dta.QCode, Dta.RCode, Dta.Validated, Dta.Owner, Dta.Date_time", TableName), False) Then
                Dim NewTableName As String = FullTableName("TEMP_" & RemoveBrackets(TableName))
                If TableExists(NewTableName) Then DropTable(NewTableName)
                If Not CreateTable(NewTableName, dtTemplate) Then Return False

                Return ImportTable(NewTableName, fn, dtTemplate, False, False) AndAlso _
                UpdateRecordTimeStamp(NewTableName, "")
            End If

            Return False
        Catch ex As Exception
            LastException = ex
            Throw New DbSqlException("Unable to compress table.", ex)
        End Try
    End Function

    Public Overridable Sub CreateAllCommands(db_da As DbDataAdapter)
    End Sub

    ''' <summary>
    ''' Create specified database; used to merge selected results into a new database.
    ''' </summary>
    ''' <param name="DatabaseName">Value is passed by reference, to account for possibility that the data provider will create a new DatabaseName, etc.</param>
    ''' <returns>Boolean - True if successful, False otherwise.</returns>
    ''' <remarks></remarks>
    Public Overridable Function CreateDatabase(ByRef DatabaseName As String) As Boolean
        Throw New NotImplementedException("This data provider does not include a means to perform database creation. This function is provided by the database administrator using separate tools.")
    End Function

    ''' <summary>
    ''' Method to create a typical database index with a specified column.
    ''' </summary>
    ''' <param name="TableName">Table for which the index will be created.</param>
    ''' <param name="ColumnName">Column to which the index will apply.</param>
    ''' <param name="dtWorkTemplate">Template to be used for (currently unused) additional indexing logic.</param>
    ''' <remarks></remarks>
    Public Sub CreateIndex(ByVal TableName As String, ByVal ColumnName As String, Optional ByVal dtWorkTemplate As DataTable = Nothing)
        If TableExists(TableName) Then
            ExecuteNonQuery("CREATE INDEX {0}_{1} ON {2}({1})", TableName, ColumnName, FullTableName(TableName))
            Schema_IndexColumns = Nothing
            Schema_Indexes = Nothing
        End If
    End Sub

    ''' <summary>
    ''' Create new datatable
    ''' </summary>
    ''' <param name="DT">Datatable to populate.</param>
    ''' <param name="ColumnNames">Column names to assign to new table.</param>
    ''' <param name="ColumnTypes">Column types (e.g. string, double, etc.) to be assigned.</param>
    ''' <param name="SqlString">Query (select) to be used to populate table.</param>
    ''' <returns>Boolean - True if table created successfully, False otherwise.</returns>
    ''' <remarks></remarks>
    Public Function CreateTable(ByRef DT As DataTable, ByVal ColumnNames() As String, ByVal ColumnTypes() As enumColType, ByVal SqlString As String) As Boolean
        Dim rd As DbDataReader = Nothing

        LastException = Nothing
        Try
            With DT
                For i As Integer = 0 To ColumnNames.Length - 1
                    .Columns.Add(ColumnNames(i), Choose((ColumnTypes(i) + 1), GetType(String), GetType(Double), GetType(Integer), GetType(Boolean), GetType(DateTime)))
                Next

                rd = ExecuteReader(SqlString, CommandBehavior.Default)
                Do While rd IsNot Nothing AndAlso rd.Read
                    'insert values into dt
                    Dim values(ColumnNames.Length - 1) As Object

                    rd.GetValues(values)
                    .Rows.Add(values)
                Loop
            End With

            Return True
        Catch ex As Exception
            LastException = ex
            Throw
        Finally
            If rd IsNot Nothing Then rd.Close()
        End Try
    End Function

    ''' <summary>
    ''' Create new database table.
    ''' </summary>
    ''' <param name="TableName">Name to assign to new table.</param>
    ''' <param name="ColumnNames">Array of column names for the table.</param>
    ''' <param name="ColumnTypes">Array of column types (either enumColType.String, enumColType.Double, enumColType.Integer,
    ''' enumColType.Boolean or enumColType.Date) for the table.</param>
    ''' <returns>Boolean - True if table created successfully or the table already exists.</returns>
    ''' <exception cref="DbSqlException">Thrown when the table or its primary index could not be created.</exception>
    Public Function CreateTable(ByRef TableName As String, ByVal ColumnNames() As String, ByVal ColumnTypes() As enumColType) As Boolean
        Dim ColDefinitions As New List(Of String)
        Dim AltCreateSQL As String = ""

        LastException = Nothing
        Try
            If TableExists(TableName) = True Then Return True

            'build table query portion
            For i As Integer = 0 To ColumnNames.Length - 1
                Dim tmpString As String = GetValidObjectName(ColumnNames(i)) & " "

                Select Case ColumnTypes(i)
                    Case enumColType.String
                        Select Case dbType
                            Case clsDB.enumDBType.SQL_Server_CE
                                tmpString &= "NVARCHAR(255)"
                            Case clsDB.enumDBType.DBase
                                tmpString &= "VARCHAR(254)"
                            Case Else
                                tmpString &= "VARCHAR(255)"
                        End Select
                    Case enumColType.Double
                        Select Case dbType
                            Case enumDBType.Paradox, enumDBType.Access, enumDBType.DBase, enumDBType.Excel, enumDBType.Text, enumDBType.CSV
                                tmpString &= "SINGLE"
                            Case enumDBType.Oracle
                                tmpString &= "BINARY_DOUBLE"
                            Case enumDBType.MySQL
                                tmpString &= "DECIMAL(12,4)"
                            Case Else
                                tmpString &= "FLOAT"
                        End Select
                    Case enumColType.Integer
                        Select Case dbType
                            Case enumDBType.Oracle
                                tmpString &= "NUMBER(8)"
                            Case Else
                                tmpString &= "INT"
                        End Select
                    Case enumColType.Boolean
                        Select Case dbType
                            Case enumDBType.Paradox, enumDBType.Access, enumDBType.SQL_Server, enumDBType.SQL_Server_CE, enumDBType.DBase, enumDBType.Excel, enumDBType.Text, enumDBType.CSV
                                tmpString &= "BIT"
                            Case enumDBType.Firebird, enumDBType.Firebird_Embedded
                                tmpString &= "SMALLINT"
                            Case enumDBType.Oracle
                                tmpString &= "NUMBER(1)"
                            Case Else
                                tmpString &= "BOOL"
                        End Select
                    Case enumColType.Date
                        Select Case dbType
                            Case enumDBType.Oracle
                                tmpString &= "DATE"
                            Case enumDBType.Firebird, enumDBType.Firebird_Embedded, enumDBType.PostgreSQL
                                tmpString &= "TIMESTAMP"
                            Case Else
                                tmpString &= "DATETIME"
                        End Select
                End Select

                ColDefinitions.Add(tmpString)
            Next

            AltCreateSQL = String.Format("CREATE TABLE {0} ({1})", FullTableName(TableName), ArrayToCSV(ColDefinitions, False))

            Dim iReturn As Integer = ExecuteNonQuery(AltCreateSQL)
            ResetSchema()

            If iReturn = -2 Then Throw New DbSqlException("An error occurred while trying to create the table.", AltCreateSQL)

            If dbType = enumDBType.Paradox And ColumnNames(0).ToUpper = "RECID" Then
                'add primary index in Paradox on RECID to facilitate updates to fields in table
                AltCreateSQL = String.Format("CREATE UNIQUE INDEX {0} ON {0} ({1}) WITH PRIMARY", FullTableName(TableName), "RECID")
                If ExecuteNonQuery(AltCreateSQL) = -2 Then Throw New DbSqlException("An error occurred while trying to create the primary index.", AltCreateSQL)
            End If

            Return True
        Catch ex As Exception
            LastException = ex
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Create a new database table using the TableName and DataTable based on the WRDB template with appropriate column definitions.
    ''' </summary>
    ''' <param name="TableName">Name of new table.  For Paradox, "TABLE::NAME" used to create table in TABLE database.</param>
    ''' <param name="dtTemplate">DataTable definition for WRDB template or from an existing datatable.</param>
    ''' <returns>Boolean - True if successful, False otherwise</returns>
    ''' <exception cref="DbSqlException">Thrown if there is a problem executing a command statement.</exception>
    Public Function CreateTable(ByRef TableName As String, ByVal dtTemplate As DataTable) As Boolean
        Dim AltCreateSQL As String = ""
        Dim sqlString As String = SQLCreateTable(TableName, dtTemplate, AltCreateSQL)

        LastException = Nothing

        Try
            If TableExists(FullTableName(TableName)) Then
                'clear table
                ExecuteNonQuery("DELETE FROM " & FullTableName(TableName))
                Return True
            End If

            'drop view with same name if it exists (and is supported by provider)
            DropView(FullTableName(TableName))
            Dim iReturn As Integer = -3

            If sqlString <> "" Then
                iReturn = ExecuteNonQuery(sqlString)
                If dbType = enumDBType.Paradox AndAlso iReturn <> -2 Then iReturn = ExecuteNonQuery(AltCreateSQL)
            Else
                iReturn = ExecuteNonQuery(sqlString)
            End If
            ResetSchema()
            If iReturn = -2 Then
                Throw New DbSqlException("An error occurred while trying to create the table.", sqlString)
            End If

            Return True
        Catch ex As DbSqlException
            Throw
        Catch ex As Exception
            LastException = ex
            Throw New DbSqlException("Unable to create table.", sqlString, ex)
        End Try
    End Function

    ''' <summary>
    ''' Convenience method to retrieve just the table name from a fully-qualified (partially bracketed) table
    ''' or view definition.
    ''' </summary>
    ''' <param name="FullTableName">Fully-qualified table or (partially bracketed) view.</param>
    ''' <returns>String</returns>
    ''' <remarks></remarks>
    Public Function DB_TableName(ByVal FullTableName As String) As String
        Return RemoveBrackets(FullTableName)
    End Function

    Protected Overridable Sub Dispose(disposing As Boolean)
        If Not Me.disposedValue Then
            If disposing Then
            End If
        End If
        Me.disposedValue = True
    End Sub
#End Region

End Class
