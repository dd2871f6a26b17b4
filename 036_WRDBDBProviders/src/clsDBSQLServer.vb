' Implements the SQL Server flavour of the clsDB data layer: it builds SqlClient connections,
' adapters, command builders and typed parameters, creates databases, and loads tab-delimited text
' files into tables with SqlBulkCopy. ImportTable is the entry point for loading; templates that
' carry a RECID column go to the streaming ImportTableCSVHuge routine and all others to the base
' class implementation. Each import routine follows the same order: validate the table name,
' create or clear the destination table, open the file, build rows in a DataTable, map columns to
' the destination by name, bulk write, then close the connection. The CSV routines keep their open
' StreamReader in the shared sr field, which RowChanged and the progress reports read for the byte
' position shown as progress. Only the streaming routine runs inside a transaction; the other two
' write without one.
#Region "Imports"

Imports System.ComponentModel
Imports System.IO
Imports System.Text
Imports System.Data.Common
Imports System.Data.SqlClient

Imports Microsoft.VisualBasic.FileIO
Imports LumenWorks.Framework.IO.Csv

#End Region ' Imports

''' <summary>
''' SQL Server provider built on clsDB; members such as Connection, dbConnection, TableExists,
''' CreateTable, ExecuteNonQuery and RaiseProgress come from the base class and are called by these
''' overrides.
''' </summary>
Public Class clsDBSQLServer
    Inherits clsDB

#Region "Enums and Variables"

    Public Enum enumImportRoutine
        Original = 0
        TFP = 1
        CSV = 2
        CSVHuge = 3
    End Enum
    Private Const ImportRoutine As enumImportRoutine = enumImportRoutine.CSVHuge

    ''' <summary>
    ''' Reader over the file being imported by ImportTableCSV or ImportTableCSVHuge, kept as a field
    ''' rather than a local so RowChanged can read its stream position for progress; it only refers
    ''' to a live file while one of those imports is running.
    ''' </summary>
    Private sr As StreamReader = Nothing

#End Region ' Enums and Variables

    Public Overrides Function Clone() As clsDB
        ' Creates a fresh SQL Server provider and hands it to CloneSelf, so the copy keeps this
        ' provider type rather than the base type.
        Clone = New clsDBSQLServer
        CloneSelf(Clone)
    End Function

#Region "Command Builder Functions"

    Public Overrides Function CommandBuilder(da As DbDataAdapter) As DbCommandBuilder
        ' SqlCommandBuilder generates insert, update and delete commands from the adapter's select
        ' command when they are requested.
        CommandBuilder = New SqlCommandBuilder(da)

    End Function

    Public Overrides Sub CreateAllCommands(db_da As DbDataAdapter)
        MyBase.CreateAllCommands(db_da)

        ' The builder derives the three commands from the adapter's SelectCommand, so that command
        ' must already be set, and update and delete generation needs a key column in its result.
        Dim b As New SqlCommandBuilder(db_da)
        ' Clones are stored so the adapter keeps working commands after the builder is disposed
        ' below.
        db_da.InsertCommand = b.GetInsertCommand.Clone
        db_da.UpdateCommand = b.GetUpdateCommand.Clone
        db_da.DeleteCommand = b.GetDeleteCommand.Clone
        b.Dispose()
        b = Nothing
    End Sub

    Public Overrides Function DataAdapter(SqlString As String) As DbDataAdapter
        ' Returns Nothing when no connection has been created yet, so callers must create or
        ' connect first.
        If Connection Is Nothing Then
            DataAdapter = Nothing
        Else
            DataAdapter = New SqlDataAdapter(SqlString, Connection)
        End If
    End Function

    ''' <summary>
    ''' Builds a SqlParameter for a .NET type and returns it with DBNull as its value; the caller
    ''' fills Value and adds it to Command. Returns Nothing when there is no connection.
    ''' </summary>
    Public Overrides Function Parameter(ByRef Command As System.Data.Common.DbCommand,
            ParameterName As String, DataType As System.Type, Optional Size As Integer = 0) As System.Data.Common.DbParameter
        If Connection Is Nothing Then
            Parameter = Nothing
        Else
            Dim sqlParameterType As SqlDbType
            ' Only seven types map; for example String with Size 50 becomes VarChar(50), while
            ' Decimal or Long reaches the Else and throws.
            If DataType Is GetType(String) Then
                sqlParameterType = SqlDbType.VarChar
            ElseIf DataType Is GetType(DateTime) Then
                sqlParameterType = SqlDbType.DateTime
            ElseIf DataType Is GetType(Double) Then
                sqlParameterType = SqlDbType.Float
            ElseIf DataType Is GetType(Integer) Then
                sqlParameterType = SqlDbType.Int
            ElseIf DataType Is GetType(Boolean) Then
                sqlParameterType = SqlDbType.Bit
            ElseIf DataType Is GetType(Short) Then
                sqlParameterType = SqlDbType.SmallInt
            ElseIf DataType Is GetType(Byte()) Then
                ' Byte arrays become Image with the size forced to Integer.MaxValue, whatever Size
                ' the caller passed.
                sqlParameterType = SqlDbType.Image
                Size = Integer.MaxValue
            Else
                Throw New ApplicationException("Invalid type passed to Parameter")
            End If

            ' CreateParameter on a SqlCommand yields a SqlParameter, so the implicit conversion
            ' succeeds; a command from another provider would fail here.
            Dim SqlParameter As SqlParameter = Command.CreateParameter
            With SqlParameter
                .ParameterName = ParameterName
                .SqlDbType = sqlParameterType
                ' A Size of zero or less leaves the provider's default length in place.
                If Size > 0 Then .Size = Size
                .Value = DBNull.Value
            End With

            Parameter = SqlParameter
        End If
    End Function

#End Region ' "Command Builder Functions"

#Region "Create Functions"

    ''' <summary>
    ''' Creates a connection object based on the provider type, data source,
    ''' database name , user name, and password passed into the constructor.
    ''' </summary>
    ''' <remarks>Called from Connect</remarks>
    Public Overrides Sub CreateConnection()
        Try
            ' The connection string is assembled from the instance's DataSource, DatabaseName,
            ' UserName and Password.
            Dim SQLStringBuilder As New SqlConnectionStringBuilder
            SQLStringBuilder.DataSource = DataSource
            SQLStringBuilder.InitialCatalog = DatabaseName
            ' An empty UserName selects Windows integrated security and ignores Password; any
            ' other value uses a SQL login with that name and password.
            SQLStringBuilder.IntegratedSecurity = (UserName = "")
            If Not SQLStringBuilder.IntegratedSecurity Then
                SQLStringBuilder.UserID = UserName
                SQLStringBuilder.Password = Password
            End If
            ' Connection attempts give up after 5 seconds.
            SQLStringBuilder.ConnectTimeout = 5

            Connection = New SqlConnection(SQLStringBuilder.ConnectionString)
            SQLStringBuilder = Nothing
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Creates a database on the DataSource server by connecting to master with integrated
    ''' security, regardless of UserName. The parameter shadows the DatabaseName property, and the
    ''' local Connection shadows the instance connection, which is left untouched.
    ''' </summary>
    Public Overrides Function CreateDatabase(ByRef DatabaseName As String) As Boolean
        Dim SQLStringBuilder As New SqlConnectionStringBuilder
        SQLStringBuilder.DataSource = DataSource
        SQLStringBuilder.InitialCatalog = "master"
        SQLStringBuilder.IntegratedSecurity = True
        Dim Connection As New SqlConnection(SQLStringBuilder.ConnectionString)
        ' Closing brackets are doubled so the name stays inside the bracketed identifier, e.g. a]b
        ' becomes [a]]b].
        Dim Command As New SqlCommand("CREATE DATABASE [" & Replace(DatabaseName, "]", "]]") & "]", Connection)

        Try
            Connection.Open()
            Command.ExecuteNonQuery()
            Return True
        Catch ex As Exception
            ' Any failure, including open or permission errors, is rethrown wrapped with the
            ' database name; the Finally releases command and connection either way.
            Throw New ApplicationException("Unable to create SQL Server database: " & DatabaseName, ex)
        Finally
            Command.Dispose()
            Connection.Close()
            Connection.Dispose()
        End Try
    End Function


#End Region ' Create Functions

#Region "Import Functions"

    ''' <summary>
    ''' Entry point for loading a tab-delimited file. A template with a RECID column takes the SQL
    ''' Server streaming import; the rest use the base implementation. TableName is ByRef because
    ''' the streaming path replaces it with the validated name.
    ''' </summary>
    Public Overrides Function ImportTable(ByRef TableName As String,
            ByVal ImportFileName As String,
            dtTemplate As DataTable,
            Optional ByVal Append_Update As Boolean = False,
            Optional ByVal AppendOnly As Boolean = False
            ) As Boolean

        If Not dtTemplate.Columns.Contains("RECID") Then
            ImportTable = MyBase.ImportTable(TableName, ImportFileName, dtTemplate, Append_Update, AppendOnly)
        Else
            ImportTable = ImportTableCSVHuge(TableName, ImportFileName, dtTemplate, Append_Update, AppendOnly)
        End If

    End Function

    ''' <summary>
    ''' Row-by-row import using TextFieldParser: each line is converted to the template's column
    ''' types, appended to a schema copy of the template, and pushed in batches with SqlBulkCopy.
    ''' Lines that fail to parse or convert are logged to an error file instead of stopping the
    ''' import.
    ''' </summary>
    Private Function ImportTableTFP(ByRef TableName As String,
            ByVal ImportFileName As String,
            dtTemplate As DataTable,
            Optional ByVal Append_Update As Boolean = False,
            Optional ByVal AppendOnly As Boolean = False
            ) As Boolean
        Dim ImportReader As StreamReader = Nothing
        Dim ErrorWriter As StreamWriter = Nothing
        Dim trans As DbTransaction = Nothing
        Dim ImportParser As TextFieldParser = Nothing
        Dim bulkCopy As SqlBulkCopy = Nothing
        Dim dtTable As DataTable = Nothing
        Try

            Dim start As Integer = My.Computer.Clock.TickCount
            ' Cleared at the start so a cancel from an earlier import does not stop this one; the
            ' loop checks it after every line.
            Cancelled = False

            ' File exists?
            If Not My.Computer.FileSystem.FileExists(ImportFileName) Then Return False

            ' File empty (except for header)?
            ImportReader = New StreamReader(ImportFileName, System.Text.Encoding.UTF8)
            ' Skips the header; if nothing follows and the table already exists, the import
            ' succeeds without touching the table.
            ImportReader.ReadLine()
            If ImportReader.EndOfStream And TableExists(TableName) Then
                ImportReader.Close()
                Return True
            End If
            ImportReader.Close()

            ' Load header from first row of file
            ImportReader = New StreamReader(ImportFileName, System.Text.Encoding.UTF8)
            ' The file is reopened so the parser starts at the header line.
            ImportParser = New TextFieldParser(ImportReader)
            With ImportParser
                .TextFieldType = FieldType.Delimited
                .Delimiters = New String() {vbTab}
                ' Lines starting with # or ; are skipped as comments, and quoted fields may
                ' contain tabs.
                .CommentTokens = New String() {"#", ";"}
                .TrimWhiteSpace = True
                .HasFieldsEnclosedInQuotes = True

                If .EndOfData Then Return True
            End With

            Dim ColumnNames As New List(Of String)
            ' Header names are upper-cased so they compare with the upper-cased template names
            ' built below.
            ColumnNames.AddRange(ImportParser.ReadFields)
            For c As Integer = 0 To ColumnNames.Count - 1
                ColumnNames(c) = ColumnNames(c).ToUpper
            Next c

            ' This will be false if we are only interested in the header.
            If ImportParser.EndOfData Then Return True

            ' We should be on the first row of data at this point
            ' Lets get some information about the file so we can report progress

            ' Bytes_Total is the size of the file which in my application we use as the total progress
            Dim Bytes_Total As Long = ImportReader.BaseStream.Length
            ' Set by either Catch below; when true the error log is opened once the import ends.
            Dim GotErrors As Boolean = False

            ' Create Error Log if necessary
            If Not My.Computer.FileSystem.DirectoryExists(TempPath) Then My.Computer.FileSystem.CreateDirectory(TempPath)
            ' The log lands in TempPath as <table>_Errors.txt and is overwritten on each run; its
            ' header lists the file's columns between Line Number and Error Message.
            Dim ErrorFilePath As String = String.Format("{0}\{1}_Errors.txt", TempPath, TableName)
            ErrorWriter = New StreamWriter(ErrorFilePath, False)

            ErrorWriter.Write("Line Number" & vbTab)
            For Each Column As String In ColumnNames
                ErrorWriter.Write(Column & vbTab)
            Next
            ErrorWriter.WriteLine("Error Message")

            ' Get the table name
            ' Make sure it is a valid table name
            ' Error out here if we can't, cElims any exceptions in the TransRelate table
            TableName = SQLGetValidTableName(TableName)
            ' An empty result from SQLGetValidTableName aborts the import with False before any
            ' table is touched.
            If TableName = "" Then Return False

            ' Create Table if necessary
            If Append_Update = False Then
                ' Create Table if necessary
                If Not TableExists(TableName) Then
                    If Not CreateTable(TableName, dtTemplate) Then Return False
                Else
                    ' Clear out data
                    RaiseProgress(-1, 100, String.Format("Clearing data from {0}...", TableName))
                    ' In replace mode the existing rows are deleted first; with no transaction in
                    ' this routine, this delete stays in effect if the load fails later.
                    ExecuteNonQuery("DELETE FROM {0}", FullTableName(TableName))

                End If
            Else
                ' Nothing special for append
                ' - FileHelper uses the connection and table name and appends the data

                ' Create Table if necessary
                If Not TableExists(TableName) Then
                    If Not CreateTable(TableName, dtTemplate) Then Return False
                End If
            End If

            ' If the table has an index, remove it
            IsTableIndexed(TableName)

            ' Outside of the record loop, we want a row counter
            Dim row_count As Integer = 1

            RaiseProgress(0, 100, String.Format("Importing data into {0}...", TableName), True)

            ' Get Column information for the entire table if "Append"
            Dim FullColumnList As List(Of String) = GetColumnList(TableName)
            ' RECID numbering starts at 1, or after the current maximum when appending: MAX(RecID)
            ' of 250 gives 251, and an empty table returns NULL, which TestNull turns into 0, so
            ' numbering starts at 1.
            Dim NextRecID As Integer = 1
            If Append_Update And FullColumnList.Contains("RECID") Then
                NextRecID = TestNull(ExecuteScalar("SELECT MAX(RecID) FROM {0}", FullTableName(TableName)), 0) + 1
            End If

            ' For each column in the data file...
            Dim max_length_list(ColumnNames.Count - 1) As Integer
            ' column_order maps each file column position to a template ordinal, or -1 when the
            ' template has no such column; those file columns are ignored.
            Dim column_order(ColumnNames.Count - 1) As Integer
            ' Create separate column list for primary key with this in mind
            Dim ValidColumnList As New List(Of String)
            Dim PrimaryKeyList As New List(Of String)
            ' ValidColumnList is index-aligned with dtTemplate.Columns, so an IndexOf result is
            ' also the template ordinal.
            For v As Int16 = 0 To dtTemplate.Columns.Count - 1
                Dim dc As DataColumn = dtTemplate.Columns(v)
                ValidColumnList.Add(GetValidObjectName(dc.ColumnName.ToUpper))
                If IsPrimaryKey(dtTemplate, v) Then PrimaryKeyList.Add(dc.ColumnName.ToUpper)
                dc = Nothing
            Next
            ' When we add the data, add it by Column Name, which will allow us to
            ' check for a validity and get the ordinal of the destination field
            Dim is_pk(ColumnNames.Count - 1) As Boolean
            Dim column_type(ColumnNames.Count - 1) As System.Type
            ' For example header CODE at file position 0 and template column Code at ordinal 3
            ' give column_order(0) = 3, and that file column's type, length and key flag are taken
            ' from ordinal 3.
            For c As Integer = 0 To column_order.Length - 1
                column_order(c) = ValidColumnList.IndexOf(GetValidObjectName(ColumnNames(c)))
                If column_order(c) <> -1 Then
                    is_pk(c) = IsPrimaryKey(dtTemplate, column_order(c))
                    column_type(c) = dtTemplate.Columns(column_order(c)).DataType
                    max_length_list(c) = dtTemplate.Columns(column_order(c)).MaxLength
                End If
            Next c

            ' Setup bulk copy operation
            '  - We will do a bulk write after 5,000 records or at the end, 
            '  - Whichever comes first
            bulkCopy = New SqlBulkCopy(dbConnection, SqlBulkCopyOptions.TableLock, trans)
            ' trans is never assigned in this routine, so the bulk copy runs outside a
            ' transaction, holding a table lock while it writes.
            bulkCopy.DestinationTableName = TableName
            ' Clone copies the template's schema without rows, so rows built here carry the
            ' template's column types.
            dtTable = dtTemplate.Clone

            If dbConnection.State <> System.Data.ConnectionState.Open Then
                dbConnection.Open()
            End If

            Dim position As Long = ImportReader.BaseStream.Position
            Dim update_time As DateTime = Now
            Do
                ' The flush check runs before the counter moves: row_count is 1 on the first pass
                ' and reaches 5000 after 4,999 lines, so the first batch holds 4,999 rows and each
                ' later one 5,000.
                If row_count Mod 5000 = 0 Then
                    bulkCopy.WriteToServer(dtTable)
                    dtTable.Clear()
                End If
                row_count += 1

                ' Add a row to the current TableCopy
                Dim row As DataRow = dtTable.NewRow()

                ' The byte position before the line is read feeds the progress bar, measured
                ' against the file length.
                position = ImportReader.BaseStream.Position
                If dtTemplate.Columns.Contains("RECID") Then row("RECID") = NextRecID

                Try
                    ' Throws MalformedLineException for a line the parser cannot split, handled by
                    ' the first Catch.
                    Dim ImportLine As String() = ImportParser.ReadFields

                    ' Load the temp dt
                    For x As Integer = 0 To ImportLine.Length - 1
                        ' Assumes the line has no more fields than the header; values are written
                        ' by the upper-cased header name.
                        Dim ColumnName As String = ColumnNames(x)
                        If column_order(x) <> -1 Then
                            ' Empty text becomes NULL except in key columns, where the empty
                            ' string is kept; the literal <NULL> in any case always becomes NULL.
                            If (ImportLine(x) = "" AndAlso Not is_pk(x)) OrElse
                                String.Equals(ImportLine(x).ToUpper, "<NULL>", StringComparison.OrdinalIgnoreCase) Then
                                row(ColumnName) = DBNull.Value
                            Else
                                If column_type(x) Is GetType(System.String) Then
                                    ' Single quotes are swapped for backticks and the value is cut
                                    ' to the template column's MaxLength.
                                    ImportLine(x) = ImportLine(x).Replace("'", "`")
                                    row(ColumnName) = TestNull(Left(ImportLine(x), max_length_list(x)), "")
                                ElseIf column_type(x) Is GetType(Double) Then
                                    ' Numbers are parsed with invariant culture, so the decimal
                                    ' separator is always a point whatever the user's culture.
                                    row(ColumnName) = TestNull((Double.Parse(ImportLine(x), System.Globalization.CultureInfo.InvariantCulture)), DBNull.Value)
                                ElseIf column_type(x) Is GetType(DateTime) Then
                                    Dim dt As DateTime = DateTime.MinValue
                                    ' Unparsable dates become NULL instead of being logged as
                                    ' errors.
                                    If DateTime.TryParse(ImportLine(x), System.Globalization.CultureInfo.InvariantCulture, Globalization.DateTimeStyles.None, dt) Then
                                        row(ColumnName) = dt
                                    Else
                                        row(ColumnName) = DBNull.Value
                                    End If
                                ElseIf column_type(x) Is GetType(Boolean) Then
                                    ' Values starting with T or F in any case, or equal to 1 or 0,
                                    ' map to True or False; anything else, such as Y, also becomes
                                    ' False.
                                    If ImportLine(x).StartsWith("T", StringComparison.OrdinalIgnoreCase) Or ImportLine(x) = "1" Then
                                        ImportLine(x) = "True"
                                    ElseIf ImportLine(x).StartsWith("F", StringComparison.OrdinalIgnoreCase) Or ImportLine(x) = "0" Then
                                        ImportLine(x) = "False"
                                    Else
                                        ImportLine(x) = "False"
                                    End If

                                    row(ColumnName) = TestNull(CBool(ImportLine(x)), DBNull.Value)
                                ElseIf column_type(x) Is GetType(Single) Then
                                    row(ColumnName) = TestNull(Single.Parse(ImportLine(x), System.Globalization.CultureInfo.InvariantCulture), DBNull.Value)
                                ElseIf column_type(x) Is GetType(Integer) Then
                                    row(ColumnName) = TestNull(Integer.Parse(ImportLine(x), System.Globalization.CultureInfo.InvariantCulture), DBNull.Value)
                                Else
                                    ' Other template types get the raw string and rely on DataRow
                                    ' conversion; a value it cannot convert throws into the error
                                    ' log.
                                    row(ColumnName) = TestNull(ImportLine(x), DBNull.Value)
                                End If
                            End If
                        End If
                    Next x

                    ' A row is only added when every field converted; otherwise the whole line is
                    ' skipped.
                    dtTable.Rows.Add(row)

                Catch ex As MalformedLineException
                    ' ErrorLine holds the raw text the parser rejected. Visual Basic strings have
                    ' no escape sequences, so the literal \t placeholders are swapped for real
                    ' tabs after formatting.
                    LastException = ex
                    GotErrors = True
                    ErrorWriter.WriteLine(String.Format("{0}\t{1}\t{2}", row_count, ImportParser.ErrorLine, ex.Message).Replace("\t", vbTab))
                Catch ex As Exception
                    LastException = ex
                    GotErrors = True
                    ErrorWriter.WriteLine(String.Format("{0}\t{1}\t{2}",
                                          row_count,
                                          "Unexpected error",
                                          ex.Message).Replace("\t", vbTab))

                Finally
                    ' Progress is raised at most about twice a second, whether the line succeeded
                    ' or not.
                    If Now.Subtract(update_time).TotalSeconds > 0.5 Then
                        RaiseProgress(position, Bytes_Total, String.Format("Importing line {0:N0} into {1}", row_count, TableName), True)
                        update_time = Now
                    End If

                End Try

                ' Cancelling closes reader, log and connection and returns False; batches already
                ' written stay in the table.
                If Cancelled Then
                    ImportReader.Close()
                    ImportReader.Dispose()

                    ErrorWriter.Close()
                    ErrorWriter.Dispose()

                    dbConnection.Close()
                    Return False
                End If

                ' The RECID counter advances for failed lines too, so a skipped line leaves a gap
                ' in the numbering.
                NextRecID += 1
            Loop Until ImportParser.EndOfData

            ' Dump the rest
            bulkCopy.WriteToServer(dtTable)
            ' The final, possibly partial batch is written before the log is closed and shown.
            bulkCopy.Close()

            ErrorWriter.Close()
            ' Opens the error log with the shell's default handler for text files.
            If GotErrors Then Process.Start(ErrorFilePath)

            ImportReader.Close()
            ImportReader.Dispose()

            dbConnection.Close()

            UpdateRecordTimeStamp(TableName, "")

            RaiseProgress(100, 100, "")

            Dim RecordsImported As Integer = row_count - 2
            Dim sec As Double = (My.Computer.Clock.TickCount - start) / 1000

            Return True

        Catch ex As Exception
            Throw
        Finally
            ' Cleanup runs on every exit, including the early Return paths: the connection is
            ' closed and progress reset to complete even after an exception.
            If dtTable IsNot Nothing Then dtTable.Dispose()
            If trans IsNot Nothing Then trans.Dispose() : trans = Nothing
            If ImportReader IsNot Nothing Then ImportReader.Close() : ImportReader.Dispose()
            If ErrorWriter IsNot Nothing Then ErrorWriter.Close() : ErrorWriter.Dispose()
            dbConnection.Close()
            RaiseProgress(100, 100, "")
        End Try

    End Function

    ''' <summary>
    ''' Whole-file import with the LumenWorks CsvReader: DataTable.Load reads every line into memory
    ''' as text, Boolean columns are normalised and RECID numbered in place, then one SqlBulkCopy
    ''' call writes all rows by matching column names.
    ''' </summary>
    Private Function ImportTableCSV(ByRef TableName As String,
            ByVal ImportFileName As String,
            dtTemplate As DataTable,
            Optional ByVal Append_Update As Boolean = False,
            Optional ByVal AppendOnly As Boolean = False
            ) As Boolean
        Dim ErrorWriter As StreamWriter = Nothing
        Dim trans As DbTransaction = Nothing
        Dim importParser As CsvReader = Nothing
        Dim bulkCopy As SqlBulkCopy = Nothing
        Dim dtTable As DataTable = Nothing
        Try

            Dim start As Integer = My.Computer.Clock.TickCount
            Cancelled = False

            ' Get the table name
            ' Make sure it is a valid table name
            ' Error out here if we can't, cElims any exceptions in the TransRelate table
            TableName = SQLGetValidTableName(TableName)
            If TableName = "" Then Return False

            ' Create Table if necessary
            If Append_Update = False Then
                ' Create Table if necessary
                If Not TableExists(TableName) Then
                    If Not CreateTable(TableName, dtTemplate) Then Return False
                Else
                    ' Clear out data
                    RaiseProgress(-1, 100, String.Format("Clearing data from {0}...", TableName))
                    ExecuteNonQuery("DELETE FROM {0}", FullTableName(TableName))

                End If
            Else
                ' Nothing special for append
                ' - FileHelper uses the connection and table name and appends the data

                ' Create Table if necessary
                If Not TableExists(TableName) Then
                    If Not CreateTable(TableName, dtTemplate) Then Return False
                End If
            End If

            RaiseProgress(0, 100, String.Format("Importing data into {0}", TableName), True)

            ' File exists?
            If Not My.Computer.FileSystem.FileExists(ImportFileName) Then Return False

            ' File empty (except for header)?
            sr = New StreamReader(ImportFileName, System.Text.Encoding.UTF8)
            sr.ReadLine()
            ' Same empty-file test as the TextFieldParser routine; here it runs after the table
            ' has already been created or cleared.
            If sr.EndOfStream And TableExists(TableName) Then
                sr.Close()
                Return True
            End If
            sr.Close()

            ' Load header from first row of file
            sr = New StreamReader(ImportFileName, System.Text.Encoding.UTF8)

            ' Arguments: header row present, tab delimiter, double quote as both quote and escape
            ' character, # for comment lines, and whitespace trimmed from every value.
            importParser = New CsvReader(sr, True, ControlChars.Tab, Chr(34), Chr(34), "#"c, ValueTrimmingOptions.All)
            ' A line with fewer fields than the header yields Nothing for the missing ones rather
            ' than an error.
            importParser.MissingFieldAction = MissingFieldAction.ReplaceByNull
            ' A malformed line throws, which ends the whole import through the outer Catch and
            ' Finally.
            importParser.DefaultParseErrorAction = ParseErrorAction.ThrowException

            If importParser.EndOfStream Then Return True

            ' LumenCSV is MUCH Faster than the DataReader
            dtTable = New DataTable(TableName)
            ' RowChanged fires as Load adds each row and turns that into throttled progress
            ' reports.
            AddHandler dtTable.RowChanged, AddressOf RowChanged
            ' Load builds the columns from the header names and reads all lines into memory.
            dtTable.Load(importParser)

            If dtTemplate.Columns.Contains("RECID") Then
                ' If the file lacks RECID, an Integer column is added so it can be numbered below.
                If Not dtTable.Columns.Contains("RECID") Then
                    dtTable.Columns.Add("RECID", GetType(Integer))
                End If

            End If

            ' Repeats the create-or-clear step done above; when the table was created above,
            ' TableExists is now true and this branch deletes its rows.
            If Append_Update = False Then
                ' Create Table if necessary
                If Not TableExists(TableName) Then
                    If Not CreateTable(TableName, dtTemplate) Then Return False
                Else
                    ' Clear out data
                    RaiseProgress(-1, 100, String.Format("Clearing data from {0}...", TableName))
                    ExecuteNonQuery("DELETE FROM {0}", FullTableName(TableName))

                End If
            Else
                ' Nothing special for append
                ' - FileHelper uses the connection and table name and appends the data

                ' Create Table if necessary
                If Not TableExists(TableName) Then
                    If Not CreateTable(TableName, dtTemplate) Then Return False
                End If
            End If

            ' Outside of the record loop, we want a row counter
            Dim row_count As Integer = 1
            ' When appending, numbering continues after the table's current maximum RecID, e.g.
            ' 250 gives 251.
            If dtTemplate.Columns.Contains("RECID") Then
                If Append_Update = True Then
                    If dtTable.Columns.Contains("RECID") Then
                        row_count = TestNull(ExecuteScalar("SELECT MAX(RecID) FROM {0}", FullTableName(TableName)), 0) + 1
                    End If

                End If

            End If

            ' Need to set all of our derived Boolean columns to Read/Write
            ' - And normalized the input data to True or False
            For x As Integer = 0 To dtTable.Columns.Count - 1
                Dim ColumnName As String = dtTable.Columns(x).ColumnName
                If dtTemplate.Columns.Contains(ColumnName) Then
                    If dtTemplate.Columns(ColumnName).DataType Is GetType(Boolean) Then
                        ' Cleared before the values are rewritten below, since assigning into a
                        ' read-only column throws.
                        dtTable.Columns(x).ReadOnly = False

                        For Each r As DataRow In dtTable.Rows
                            ' Values are compared upper-cased: 1, T and TRUE give True; 0, F,
                            ' FALSE and anything else, including empty, give False.
                            Dim value As String = r(x).ToString.ToUpper
                            If Not (value = "0" OrElse
                                    value = "F" OrElse
                                    value = "FALSE") Then
                                If value = "1" OrElse
                                        value = "T" OrElse
                                        value = "TRUE" Then
                                    r(x) = "True"
                                Else
                                    r(x) = "False"
                                End If
                            Else
                                r(x) = "False"
                            End If
                        Next
                    End If
                End If

                ' Every loaded row gets the next number in file order.
                If ColumnName.ToUpper = "RECID" Then
                    For Each r As DataRow In dtTable.Rows
                        r("RECID") = row_count
                        row_count += 1
                    Next
                End If

            Next

            If dbConnection.State <> System.Data.ConnectionState.Open Then
                dbConnection.Open()
            End If

            bulkCopy = New SqlBulkCopy(dbConnection, SqlBulkCopyOptions.TableLock, trans)
            bulkCopy.DestinationTableName = TableName

            ' Mapping the colums
            '  "I'm letting you know that the list is case sensitive.
            '  Meaning that if the column name specified in the XML list
            '  does not MATCH the case EXACTLY as it is stored in the 
            '  database table, it does NOT resolve the match EVEN if 
            '  the schema name and table name are correct."

            For Each Item As String In GetColumnList(TableName)
                ' Each destination column is mapped from the DataTable column of the same name
                ' with brackets stripped, by ordinal on both sides.
                bulkCopy.ColumnMappings.Add(dtTable.Columns.IndexOf(RemoveBrackets(Item)), GetColumnList(TableName).IndexOf(Item))
            Next

            ' One write sends every row; nothing is flushed earlier.
            bulkCopy.WriteToServer(dtTable)
            bulkCopy.Close()

            sr.Close()
            sr.Dispose()

            dbConnection.Close()

            UpdateRecordTimeStamp(TableName, "")

            RaiseProgress(100, 100, "")

            Dim RecordsImported As Integer = dtTable.Rows.Count
            Dim sec As Double = (My.Computer.Clock.TickCount - start) / 1000

            Return True

        Catch ex As Exception
            Throw
        Finally
            ' Runs on every exit; the shared sr is closed and progress reset to complete even
            ' after an exception.
            If dtTable IsNot Nothing Then dtTable.Dispose()
            If trans IsNot Nothing Then trans.Dispose() : trans = Nothing
            If sr IsNot Nothing Then sr.Close() : sr.Dispose()
            If ErrorWriter IsNot Nothing Then ErrorWriter.Close() : ErrorWriter.Dispose()
            dbConnection.Close()
            RaiseProgress(100, 100, "")
        End Try

    End Function

    ''' <summary>
    ''' Streaming import for large files: rows are read one at a time with CsvReader into a
    ''' DataTable whose columns mirror the file, written to the server in batches of about 100,000,
    ''' all inside one transaction committed only after the last batch. Object_Value cells are
    ''' replaced with blob contents loaded from files beside the import file.
    ''' </summary>
    Private Function ImportTableCSVHuge(ByRef TableName As String,
            ByVal ImportFileName As String,
            dtTemplate As DataTable,
            Optional ByVal Append_Update As Boolean = False,
            Optional ByVal AppendOnly As Boolean = False
            ) As Boolean
        Dim ErrorWriter As StreamWriter = Nothing
        Dim trans As DbTransaction = Nothing
        Dim importParser As CsvReader = Nothing
        Dim bulkCopy As SqlBulkCopy = Nothing
        Dim dtTable As DataTable = Nothing
        Try
            RaiseProgress(-1, 100, String.Format("Importing data into {0}", TableName))

            Dim start As Integer = My.Computer.Clock.TickCount
            Cancelled = False

            ' Get the table name
            ' Make sure it is a valid table name
            ' Error out here if we can't, cElims any exceptions in the TransRelate table
            TableName = SQLGetValidTableName(TableName)
            If TableName = "" Then Return False

            ' Get Column information for the entire table if "Append"
            ' Outside of the record loop, we want a row counter
            Dim row_count As Integer = 1
            ' The starting RECID is read before any clearing and only when appending to an
            ' existing table; MAX(RecID) of 250 starts numbering at 251, an empty table at 1.
            If Append_Update And dtTemplate.Columns.Contains("RECID") AndAlso TableExists(TableName) Then
                row_count = TestNull(ExecuteScalar("SELECT MAX(RecID) FROM {0}", FullTableName(TableName)), 0) + 1
            End If

            ' Create Table if necessary
            If Append_Update = False Then
                ' Create Table if necessary
                If Not TableExists(TableName) Then
                    If Not CreateTable(TableName, dtTemplate) Then Return False
                    ' A transaction is opened in every branch, so the later statements and the
                    ' bulk copy commit or roll back together.
                    trans = BeginTransaction()

                Else
                    ' Clear out data
                    trans = BeginTransaction()

                    RaiseProgress(-1, 100, String.Format("Clearing data from {0}...", TableName))
                    Try
                        ' TRUNCATE is tried first as the fast way to empty the table.
                        ExecuteNonQuery(trans, String.Format("TRUNCATE TABLE {0}", FullTableName(TableName)))

                    Catch ex As Exception
                        CommandTimeoutOverride = 0
                        ' When TRUNCATE fails, rows are deleted 10,000 at a time; the leading
                        ' SELECT sets @@ROWCOUNT to 1 so the loop body runs at least once, and the
                        ' loop stops when a DELETE removes nothing.
                        ExecuteNonQuery(trans, String.Format(
                                        "SELECT 'Starting'; WHILE @@ROWCOUNT <> 0 DELETE TOP (10000) FROM {0}",
                                        FullTableName(TableName)))

                    End Try
                End If
            Else
                ' Nothing special for append
                ' - FileHelper uses the connection and table name and appends the data
                If Not TableExists(TableName) Then
                    If Not CreateTable(TableName, dtTemplate) Then Return False
                End If

                ' Append mode keeps existing rows; only the transaction is started.
                trans = BeginTransaction()

            End If

            ' File exists?
            If Not My.Computer.FileSystem.FileExists(ImportFileName) Then Return False

            ' Reached only when the file exists; a missing file returned False above with the
            ' transaction left for the Finally to dispose uncommitted.
            sr = New StreamReader(ImportFileName, System.Text.Encoding.UTF8)

            ' Same reader settings as ImportTableCSV: header row, tab delimiter, double-quote
            ' quoting and escaping, # comments, full trimming.
            importParser = New CsvReader(sr, True, ControlChars.Tab, Chr(34), Chr(34), "#"c, ValueTrimmingOptions.All)

            importParser.MissingFieldAction = MissingFieldAction.ReplaceByNull
            importParser.DefaultParseErrorAction = ParseErrorAction.ThrowException

            ' A file with no data returns True without a commit; the Finally then disposes the
            ' open transaction.
            If importParser.EndOfStream Then Return True

            dtTable = New DataTable(TableName)

            Dim FieldCount As Integer = importParser.FieldCount
            Dim headers As String() = importParser.GetFieldHeaders
            Dim intRecID As Integer = -1
            ' Ordinals of the blob-related columns, matched case-sensitively against the header;
            ' -1 when a column is absent.
            Dim intDateTime As Integer = Array.IndexOf(headers, "Date_Time")
            Dim intObjectType As Integer = Array.IndexOf(headers, "Object_Type")
            Dim intObjectValue As Integer = Array.IndexOf(headers, "Object_Value")

            Dim type_list As New List(Of Type)
            For fld As Integer = 0 To FieldCount - 1
                ' Every file column is text except Object_Value, which holds the loaded bytes;
                ' values stay strings and SqlBulkCopy converts them to the destination column
                ' types.
                dtTable.Columns.Add(headers(fld), IIf(fld = intObjectValue, GetType(Byte()), GetType(String)))
                ' type_list records the template's type for each file column, defaulting to
                ' String; it is consulted only to spot Boolean columns.
                If dtTemplate.Columns.Contains(headers(fld)) Then
                    type_list.Add(dtTemplate.Columns(headers(fld)).DataType)
                Else
                    type_list.Add(GetType(String))
                End If
            Next

            If dtTemplate.Columns.Contains("RECID") Then
                ' intRecID stays -1 when the file supplies its own RECID, so those file values are
                ' written unchanged.
                If Not dtTable.Columns.Contains("RECID") Then
                    dtTable.Columns.Add("RECID", GetType(Integer))
                    ' The added column is last, at index FieldCount; e.g. with 5 file columns
                    ' RECID is column 5, beyond the end of type_list, which the Continue For below
                    ' keeps from being indexed.
                    intRecID = dtTable.Columns.IndexOf("RECID")
                End If

            End If

            If dbConnection.State <> System.Data.ConnectionState.Open Then
                dbConnection.Open()
            End If

            bulkCopy = New SqlBulkCopy(dbConnection, SqlBulkCopyOptions.TableLock, trans)
            ' Zero removes the bulk copy timeout, so long batches are not cut off.
            bulkCopy.BulkCopyTimeout = 0

            bulkCopy.DestinationTableName = TableName

            ' Mapping the colums
            '  "I'm letting you know that the list is case sensitive.
            '  Meaning that if the column name specified in the XML list
            '  does not MATCH the case EXACTLY as it is stored in the 
            '  database table, it does NOT resolve the match EVEN if 
            '  the schema name and table name are correct."

            For Each Item As String In GetColumnList(TableName)
                bulkCopy.ColumnMappings.Add(dtTable.Columns.IndexOf(RemoveBrackets(Item)), GetColumnList(TableName).IndexOf(Item))
            Next

            Dim count As Integer = 0
            Dim update_time As DateTime = Now

            ' The user's culture is saved so it can be restored after each invariant-culture
            ' write.
            Dim culture_name As String = My.Application.Culture.Name

            ' ReadNextRecord returns False at end of file; a malformed line throws and ends the
            ' import.
            While importParser.ReadNextRecord()

                With dtTable
                    Dim row As DataRow = .NewRow()

                    For i As Integer = 0 To dtTable.Columns.Count - 1
                        If i = intRecID Then
                            row(i) = row_count
                            row_count += 1
                            Continue For
                        End If

                        ' DBImportTemplate May not be the best guess 
                        If i = intObjectValue Then
                            ' Object_Type selects the blob kind, and the Object_Value cell is a
                            ' file name relative to the import file's folder.
                            Dim blobType As clsBlob.enumObjectType = clsBlob.ObjectType(importParser(intObjectType))
                            Dim objectValue As String = importParser(intObjectValue)
                            Dim importFolder As String = Path.GetDirectoryName(ImportFileName)
                            Dim objectFile As String = Path.Combine(importFolder, objectValue)
                            ' Names that resolve outside that folder, such as ..\other.bin, throw
                            ' and end the import.
                            If Not IsPathInFolder(importFolder, objectFile) Then
                                Throw New ApplicationException("Object file is outside the import folder: " & objectValue)
                            End If
                            ' The Date_Time text is converted to Date with the current culture's
                            ' rules and passed to LoadBlob along with the type and path.
                            Dim blobDate As Date = importParser(intDateTime)
                            row(intObjectValue) = clsBlob.LoadBlob(blobType, objectFile, blobDate)
                            Continue For
                        End If

                        ' Not performed in Original DBProc for SQLServer
                        ' Added here to fix problem with Boolean columns
                        If type_list(i) Is GetType(Boolean) Then
                            ' Missing fields arrive as Nothing and are treated as empty text.
                            Dim value As String = If(importParser(i), "").ToUpper
                            ' 0, F and FALSE give False; 1, T and TRUE give True; anything else,
                            ' including empty, becomes NULL here, whereas the other two routines
                            ' store False.
                            If Not (value = "0" OrElse
                                    value = "F" OrElse
                                    value = "FALSE") Then
                                If value = "1" OrElse
                                        value = "T" OrElse
                                        value = "TRUE" Then
                                    row(i) = "True"
                                Else
                                    row(i) = DBNull.Value
                                End If
                            Else
                                row(i) = "False"

                            End If

                        Else
                            ' Blank or whitespace-only text is stored as NULL; other text is
                            ' stored as read.
                            If If(importParser(i), "").Trim = "" Then
                                row(i) = DBNull.Value
                            Else
                                row(i) = importParser(i)
                            End If
                        End If
                    Next

                    .Rows.Add(row)

                    ' The check uses count before it is incremented, so the flush fires while
                    ' count is 100000, just after the 100,001st row was added; the first batch
                    ' holds 100,001 rows and each later one 100,000.
                    If count Mod 100000 = 0 And count <> 0 Then
                        ' The thread culture is invariant only while the batch is written, and the
                        ' Finally restores the saved culture even if the write throws.
                        My.Application.ChangeCulture(Globalization.CultureInfo.InvariantCulture.Name)
                        Try
                            bulkCopy.WriteToServer(dtTable)
                        Finally
                            My.Application.ChangeCulture(culture_name)
                        End Try
                        ' Clearing keeps the schema, so the next rows reuse the same columns and
                        ' mappings.
                        dtTable.Clear()

                    End If

                    If Now.Subtract(update_time).TotalSeconds > 0.5 Then
                        ' Progress compares the reader's byte position with the file length.
                        RaiseProgress(sr.BaseStream.Position, sr.BaseStream.Length, String.Format("Importing line {0:N0} into {1}", count, TableName), True)
                        update_time = Now
                    End If
                    count += 1

                    ' Cancelling rolls back everything done so far in this import, including the
                    ' clearing, and returns False.
                    If Cancelled Then
                        EndTransaction(trans, enumEndTransaction.Rollback)
                        Return False
                    End If
                End With

            End While

            ' The final batch holds the rows added since the last flush, possibly none.
            My.Application.ChangeCulture(Globalization.CultureInfo.InvariantCulture.Name)
            Try
                bulkCopy.WriteToServer(dtTable)
            Finally
                My.Application.ChangeCulture(culture_name)
            End Try
            bulkCopy.Close()


            ' The commit comes only after every batch is written, so the clearing and all batches
            ' are committed together.
            EndTransaction(trans, enumEndTransaction.Commit)

            sr.Close()
            sr.Dispose()

            dbConnection.Close()

            UpdateRecordTimeStamp(TableName, "")

            RaiseProgress(100, 100, "")

            Dim RecordsImported As Integer = dtTable.Rows.Count
            Dim sec As Double = (My.Computer.Clock.TickCount - start) / 1000

            Return True

        Catch ex As Exception
            Throw
        Finally
            ' Runs on every exit; after a commit the transaction object is only disposed, while
            ' disposing an uncommitted SqlTransaction rolls it back.
            If dtTable IsNot Nothing Then dtTable.Dispose()
            If trans IsNot Nothing Then trans.Dispose() : trans = Nothing
            If sr IsNot Nothing Then sr.Close() : sr.Dispose()
            If ErrorWriter IsNot Nothing Then ErrorWriter.Close() : ErrorWriter.Dispose()
            dbConnection.Close()
            RaiseProgress(100, 100, "")
        End Try

    End Function

    ''' <summary>
    ''' Returns True when filePath resolves to folder itself or to a path under it. Both are made
    ''' absolute with trailing separators trimmed and compared case-insensitively; an empty folder
    ''' means the current directory.
    ''' </summary>
    Private Shared Function IsPathInFolder(folder As String, filePath As String) As Boolean
        Dim baseFull As String = Path.GetFullPath(If(String.IsNullOrEmpty(folder), ".", folder)).TrimEnd(Path.DirectorySeparatorChar, Path.AltDirectorySeparatorChar)
        Dim fullPath As String = Path.GetFullPath(filePath).TrimEnd(Path.DirectorySeparatorChar, Path.AltDirectorySeparatorChar)
        ' Appending the separator to the base stops sibling folders from matching: with base
        ' C:\Imp, C:\Imp\a.bin passes but C:\Import\a.bin does not.
        Return String.Equals(fullPath, baseFull, StringComparison.OrdinalIgnoreCase) OrElse
            fullPath.StartsWith(baseFull & Path.DirectorySeparatorChar, StringComparison.OrdinalIgnoreCase)
    End Function

    ''' <summary>
    ''' Handler for dtTable.RowChanged during the Load in ImportTableCSV; reports progress at most
    ''' every half second using the shared reader's position and the row count so far.
    ''' </summary>
    Private Sub RowChanged(ByVal sender As Object, ByVal e As DataRowChangeEventArgs)
        ' Static keeps the last report time across calls for the life of this instance, so the
        ' throttle also carries over between imports.
        Static dt As DateTime = Now
        Dim dtTable As DataTable = sender

        If Now.Subtract(dt).TotalSeconds > 0.5 Then
            RaiseProgress(sr.BaseStream.Position, sr.BaseStream.Length, String.Format("Importing line {0:N0} into {1}", dtTable.Rows.Count, dtTable.TableName), True)
            dt = Now
        End If
    End Sub

#End Region ' Import Functions

    Public Sub test()

    End Sub

End Class
