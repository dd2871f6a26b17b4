' Implements the PostgreSQL flavour of the clsDB provider through Npgsql: connections, adapters,
' command builders and typed parameters, plus database creation and bulk table import.
' CreateDatabase creates the database from the server's postgres maintenance database, then
' reconnects to the new one to add helper SQL functions. ImportTable reads a tab-delimited file
' into a text-typed staging DataTable and hands it in batches to ImportDataTable. ImportDataTable
' streams each batch to the server with COPY and then empties it for the next one. The import
' relies on the inherited dbConnection, transaction and progress helpers.
Imports System.IO
Imports Npgsql
Imports NpgsqlTypes
Imports System.Text
Imports System.Data.Common


Public Class clsDBPostgreSQL
    Inherits clsDB

    Enum enumImportRoutine
        Original
        CSVHuge
    End Enum

    Const ImportRoutine As enumImportRoutine = enumImportRoutine.CSVHuge
    ''' <summary>
    ''' Reader over the current import file; ImportTableCSVHuge opens it, closes it on success and
    ''' again in its Finally block, and its byte position drives the progress reports.
    ''' </summary>
    Dim sr As StreamReader = Nothing


    ''' <summary>
    ''' Builds a fresh PostgreSQL provider and lets the inherited CloneSelf copy settings onto it,
    ''' so the copy keeps this concrete type.
    ''' </summary>
    Public Overrides Function Clone() As clsDB
        Dim NewOBJ As clsDB = New clsDBPostgreSQL
        CloneSelf(NewOBJ)
        Return NewOBJ
    End Function

    Public Overrides Function CommandBuilder(da As System.Data.Common.DbDataAdapter) As System.Data.Common.DbCommandBuilder
        Return New Npgsql.NpgsqlCommandBuilder(da)
    End Function


    ''' <summary>
    ''' Returns Nothing rather than failing when no connection has been created yet, so callers must
    ''' check the result.
    ''' </summary>
    Public Overrides Function DataAdapter(ByVal SqlString As String) As System.Data.Common.DbDataAdapter
        If Connection Is Nothing Then
            Return Nothing
        End If
        Return New Npgsql.NpgsqlDataAdapter(SqlString, Connection)
    End Function

    ''' <summary>
    ''' Maps the .NET type to a PostgreSQL type and returns a parameter created by the command.
    ''' Short widens to Integer, and any type outside the six listed throws. The value starts as
    ''' DBNull until the caller sets it, and Size is applied only when positive.
    ''' </summary>
    Public Overrides Function Parameter(ByRef Command As System.Data.Common.DbCommand, ByVal ParameterName As String, ByVal DataType As Type, Optional ByVal Size As Integer = 0) As System.Data.Common.DbParameter
        If Connection Is Nothing Then
            Return Nothing
        End If

        Dim nType As NpgsqlDbType

        If DataType Is GetType(System.String) Then
            nType = NpgsqlDbType.Varchar
        ElseIf DataType Is GetType(Date) Then
            nType = NpgsqlDbType.Timestamp
        ElseIf DataType Is GetType(Double) Then
            nType = NpgsqlDbType.Double
        ElseIf DataType Is GetType(Integer) Then
            nType = NpgsqlDbType.Integer
        ElseIf DataType Is GetType(Boolean) Then
            nType = NpgsqlDbType.Boolean
        ElseIf DataType Is GetType(Short) Then
            nType = NpgsqlDbType.Integer
        Else
            Throw New ApplicationException("Invalid type passed to Parameter")
        End If

        Dim prm As NpgsqlParameter = CType(Command.CreateParameter(), NpgsqlParameter)
        With prm
            .ParameterName = ParameterName
            .NpgsqlDbType = nType
            If Size > 0 Then .Size = Size
            .Value = DBNull.Value
        End With
        Return prm
    End Function

    Public Overrides Sub CreateConnection()
        Try
            Dim sb As New NpgsqlConnectionStringBuilder
            With sb
                .Host = DataSource
                .Database = DatabaseName
                .Username = UserName
                .Password = Password
                ' With pooling off, each connection is its own server session, and closing it ends
                ' that session instead of returning it to a pool.
                .Pooling = False
            End With

            Connection = New NpgsqlConnection(sb.ConnectionString)
        Catch Ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' CREATE DATABASE must be issued while connected to an existing database, so it runs against
    ''' the standard postgres maintenance database with the same host and credentials.
    ''' </summary>
    Public Overrides Function CreateDatabase(ByRef DatabaseName As String) As Boolean
        Dim sb As New NpgsqlConnectionStringBuilder
        With sb
            .Host = DataSource
            .Database = "postgres"
            .Username = UserName
            .Password = Password
        End With

        Dim cnPost As NpgsqlConnection = New NpgsqlConnection(sb.ConnectionString)
        ' The name is wrapped in double quotes with any embedded quote doubled, so it is taken as
        ' an exact, case-sensitive identifier; My"Db becomes "My""Db".
        Dim npgsqlCmd As NpgsqlCommand = New NpgsqlCommand("CREATE DATABASE """ & Replace(DatabaseName, """", """""") & """", cnPost)

        Try
            cnPost.Open()
            ' Runs on its own, outside any transaction, because PostgreSQL refuses CREATE DATABASE
            ' inside a transaction block.
            npgsqlCmd.ExecuteNonQuery()
            ' The program's SQL uses ROUND(value, digits) and YEAR/MONTH/DAY(date) as Access and SQL Server have them;
            ' the new database gets functions of those names.
            sb.Database = DatabaseName
            Using cnNew As New NpgsqlConnection(sb.ConnectionString)
                cnNew.Open()
                ' PostgreSQL's two-argument round exists only for numeric, so the helper casts the
                ' double to numeric, rounds, and casts back; year, month and day each extract one
                ' field as an integer.
                For Each sql As String In {"CREATE FUNCTION round(double precision, integer) RETURNS double precision AS 'SELECT round($1::numeric, $2)::double precision' LANGUAGE sql IMMUTABLE",
                                           "CREATE FUNCTION year(timestamp) RETURNS integer AS 'SELECT extract(year FROM $1)::integer' LANGUAGE sql IMMUTABLE",
                                           "CREATE FUNCTION month(timestamp) RETURNS integer AS 'SELECT extract(month FROM $1)::integer' LANGUAGE sql IMMUTABLE",
                                           "CREATE FUNCTION day(timestamp) RETURNS integer AS 'SELECT extract(day FROM $1)::integer' LANGUAGE sql IMMUTABLE"}
                    Using cmd As New NpgsqlCommand(sql, cnNew)
                        cmd.ExecuteNonQuery()
                    End Using
                Next
            End Using
            Return True
        Catch ex As Exception
            ' A failure in either step surfaces as one ApplicationException wrapping the original
            ' error; a database already created stays in place if a later function fails.
            Throw New System.ApplicationException("Unable to create PostgreSQL database: " & DatabaseName, ex)
        Finally
            ' Cleanup of the maintenance connection runs on every path; the second connection is
            ' closed by its Using block.
            npgsqlCmd.Dispose()
            cnPost.Close()
            cnPost.Dispose()
        End Try
    End Function

    Public Overrides Function ImportTable( _
        ByRef TableName As String, _
        ByVal ImportFileName As String, _
        ByVal dtTemplate As System.Data.DataTable, _
        Optional ByVal Append_Update As Boolean = False, _
        Optional ByVal AppendOnly As Boolean = False) As Boolean


        ' Appending or updating is left to the base class; replacing a table's contents goes
        ' through the COPY-based loader.
        If Append_Update Then
            Return MyBase.ImportTable(TableName, ImportFileName, dtTemplate, Append_Update, AppendOnly)
        End If

        Return ImportTableCSVHuge(TableName, ImportFileName, dtTemplate, Append_Update, AppendOnly)

    End Function

    ''' <summary>
    ''' Replaces the table's contents with the file's rows. It creates the table from dtTemplate if
    ''' missing, or otherwise empties it inside a transaction. It then reads the file and sends it
    ''' in batches through ImportDataTable before committing. Returns False when the name is
    ''' rejected, table creation fails, the file is missing or the user cancels; an empty file
    ''' returns True.
    ''' </summary>
    Private Function ImportTableCSVHuge( _
        ByRef IMPORT_TABLE_NAME As String, _
        ByVal ImportFileName As String, _
        ByVal dtTemplate As System.Data.DataTable, _
        Optional ByVal Append_Update As Boolean = False, _
        Optional ByVal AppendOnly As Boolean = False) As Boolean

        Dim Tics0 As Integer

        Dim Trans As DbTransaction = Nothing
        Dim csv As LumenWorks.Framework.IO.Csv.CsvReader = Nothing
        Dim NextID As Integer = 1
        Dim nTable As DataTable = Nothing

        Try

            RaiseProgress(-1, 100, String.Format("Importing data into {0}", IMPORT_TABLE_NAME), False)
            Tics0 = My.Computer.Clock.TickCount
            Cancelled = False

            ' The normalised name is written back through the ByRef parameter, so the caller sees
            ' the name actually used; an empty result aborts the import.
            IMPORT_TABLE_NAME = SQLGetValidTableName(IMPORT_TABLE_NAME)


            If IMPORT_TABLE_NAME = "" Then
                Return False
            End If


            If Append_Update And dtTemplate.Columns.Contains("RECID") Then
                ' Numbering continues after the current maximum, e.g. MAX 41 gives 42; an empty
                ' table's NULL is treated as 0, so numbering starts at 1.
                NextID = CInt(TestNull(ExecuteScalar("SELECT MAX(RecID) FROM {0}", FullTableName(IMPORT_TABLE_NAME)), 0) + 1)
            End If

            If Not Append_Update Then
                If Not TableExists(IMPORT_TABLE_NAME) Then
                    If Not CreateTable(IMPORT_TABLE_NAME, dtTemplate) Then
                        Return False
                    End If
                    Trans = BeginTransaction()
                Else
                    Trans = BeginTransaction()

                    RaiseProgress(-1, 100, String.Format("Clearing data from {0}...", IMPORT_TABLE_NAME), False)
                    ' In PostgreSQL a failed statement aborts the whole transaction, so a
                    ' savepoint is set first. If TRUNCATE fails, rolling back to it makes the
                    ' transaction usable again, and DELETE clears the rows instead.
                    ExecuteNonQuery(Trans, "SAVEPOINT import_truncate")
                    Try
                        ExecuteNonQuery(Trans, String.Format("TRUNCATE TABLE {0}", FullTableName(IMPORT_TABLE_NAME)))
                    Catch Ex As Exception
                        CommandTimeoutOverride = 0
                        ExecuteNonQuery(Trans, "ROLLBACK TO SAVEPOINT import_truncate")
                        ExecuteNonQuery(Trans, String.Format("DELETE FROM {0}", FullTableName(IMPORT_TABLE_NAME)))
                    End Try

                End If
            Else
                If Not TableExists(IMPORT_TABLE_NAME) Then
                    If Not CreateTable(IMPORT_TABLE_NAME, dtTemplate) Then
                        Return False
                    End If
                End If
                Trans = BeginTransaction()
            End If

            ' ***************
            '     Primary Import
            ' ***************

            If Not My.Computer.FileSystem.FileExists(ImportFileName) Then
                Return False
            End If


            sr = New IO.StreamReader(ImportFileName, System.Text.Encoding.UTF8)
            ' Fields are tab-separated under a header row, quoted and escaped with double quotes,
            ' lines starting with # are skipped, and every value is trimmed; 4096 is the buffer
            ' size.
            csv = New LumenWorks.Framework.IO.Csv.CsvReader( _
                sr, True, vbTab, """"c, """"c, "#"c, LumenWorks.Framework.IO.Csv.ValueTrimmingOptions.All, 4096, Nothing)
            ' A short line yields Nothing for its missing fields, which is why later reads wrap
            ' csv(I) in If(..., ""), while malformed quoting throws and aborts the import.
            csv.MissingFieldAction = LumenWorks.Framework.IO.Csv.MissingFieldAction.ReplaceByNull
            csv.DefaultParseErrorAction = LumenWorks.Framework.IO.Csv.ParseErrorAction.ThrowException
            If csv.EndOfStream Then
                Return True
            End If

            ' The staging table follows the file's header order, with every column as text except
            ' Object_Value, which holds loaded blob bytes. TypeCol keeps each column's template
            ' type so that Boolean columns can be recognised.
            nTable = New DataTable(IMPORT_TABLE_NAME)
            Dim ColumnCount As Integer = csv.FieldCount
            Dim fnames() As String = csv.GetFieldHeaders

            Dim RecIDIdx As Integer = -1
            ' IndexOf gives -1 for a missing header, and no loop index is ever -1, so a file
            ' without Object_Value never enters the blob branch.
            Dim DateIDx As Integer = Array.IndexOf(fnames, "Date_Time")
            Dim TypeIdx As Integer = Array.IndexOf(fnames, "Object_Type")
            Dim DataIdx As Integer = Array.IndexOf(fnames, "Object_Value")

            Dim TypeCol As New List(Of Type)

            For i As Integer = 0 To ColumnCount - 1
                nTable.Columns.Add(fnames(i), CType(IIf(i = DataIdx, GetType(Byte()), GetType(String)), System.Type))
                If dtTemplate.Columns.Contains(fnames(i)) Then
                    TypeCol.Add(dtTemplate.Columns(fnames(i)).DataType)
                Else
                    TypeCol.Add(GetType(String))
                End If
            Next

            'Check if we are including a recid
            If dtTemplate.Columns.Contains("RECID") AndAlso Not nTable.Columns.Contains("RECID") Then
                ' When the template has RECID but the file does not, an integer RECID column is
                ' appended last and filled from NextID, one number per row.
                nTable.Columns.Add("RECID", GetType(Integer))
                RecIDIdx = nTable.Columns.IndexOf("RECID")
            End If

            ' ImportDataTable issues COPY directly on dbConnection, so it must be open before the
            ' first batch.
            If dbConnection.State <> ConnectionState.Open Then dbConnection.Open()
            Dim CommaFields As String = ""
            For I As Integer = 0 To nTable.Columns.Count - 1
                If dtTemplate.Columns.Contains(nTable.Columns(I).ColumnName) Then
                    CommaFields = CommaFields & IIf(CommaFields = "", "", ",") & nTable.Columns(I).ColumnName
                End If
            Next


            Dim RecCount As Integer = 0
            Dim LastUpdate As Date = Now
            Dim L As String = My.Application.Culture.Name

            Dim cmd As String = String.Format("COPY {0} ({1}) FROM STDIN WITH (FORMAT text, NULL '\N')", IMPORT_TABLE_NAME, CommaFields)

            While csv.ReadNextRecord

                With nTable
                    Dim newRow = .NewRow
                    For I = 0 To nTable.Columns.Count - 1
                        If I = RecIDIdx Then
                            newRow(I) = NextID
                            NextID += 1
                        ElseIf I = DataIdx Then
                            ' The blob's kind comes from Object_Type and its file name from
                            ' Object_Value, resolved against the import file's folder. Date_Time
                            ' is also read, so a file with Object_Value must carry both columns.
                            Dim fileType As clsBlob.enumObjectType = clsBlob.ObjectType(csv(TypeIdx))
                            Dim strValue As String = csv(DataIdx)

                            Dim BlobFolder As String = Path.GetDirectoryName(ImportFileName)
                            Dim FileName As String = Path.Combine(BlobFolder, strValue)
                            ' A name that resolves outside that folder, e.g. ..\other\x.bin, stops
                            ' the import; an empty name skips the check.
                            If Not String.IsNullOrEmpty(strValue) AndAlso Not IsInsideFolder(BlobFolder, FileName) Then
                                Throw New ApplicationException("Object file is not located in the import folder: " & strValue)
                            End If
                            Dim DateBlob As Date = CDate(csv(DateIDx))
                            Dim EmptyBlobTimeout As Integer = 0
                            Dim EmptyBlobResolution As Double = Double.NaN

                            newRow(I) = clsBlob.LoadBlob(fileType, FileName, DateBlob, EmptyBlobTimeout, EmptyBlobResolution)

                        Else


                            ' Boolean fields accept 0/F/FALSE and 1/T/TRUE in any case and are
                            ' stored as the text True or False, which PostgreSQL's boolean input
                            ' accepts; anything else, including blank, becomes null.
                            If TypeCol(I) Is GetType(Boolean) Then
                                Select Case If(csv(I), "").ToUpper
                                    Case "0", "F", "FALSE"
                                        newRow(I) = "False"
                                    Case "1", "T", "TRUE"
                                        newRow(I) = "True"
                                    Case Else
                                        newRow(I) = DBNull.Value
                                End Select

                            Else
                                ' Blank fields become null where the staging column allows it;
                                ' otherwise the already trimmed text is kept.
                                If If(csv(I), "").Trim = "" Then
                                    If nTable.Columns(I).AllowDBNull Then
                                        newRow(I) = DBNull.Value
                                    Else
                                        newRow(I) = ""
                                    End If
                                Else
                                    newRow(I) = csv.Item(I)
                                End If
                            End If
                        End If
                    Next
                    .Rows.Add(newRow)

                    ' The check runs before RecCount is incremented, so the first flush carries
                    ' 20,001 rows and later ones 20,000 each; ImportDataTable empties nTable after
                    ' each send, bounding memory.
                    If RecCount Mod 20000 = 0 And RecCount <> 0 Then
                        ImportDataTable(nTable, dtTemplate)

                    End If
                    ' Progress is reported at most every half second, in bytes of the underlying
                    ' stream, which can run ahead of parsed rows by the reader's buffer.
                    If Now.Subtract(LastUpdate).TotalSeconds > 0.5 Then
                        RaiseProgress(sr.BaseStream.Position, sr.BaseStream.Length, String.Format("Importing line {0:N0} into {1}", RecCount, IMPORT_TABLE_NAME), True)
                        LastUpdate = Now
                    End If

                    RecCount += 1

                    ' Cancellation is checked once per row; the rollback undoes the clearing of
                    ' the table done inside that transaction.
                    If Cancelled Then
                        EndTransaction(Trans, enumEndTransaction.Rollback)
                        Return False
                    End If

                End With
            End While

            ' Sends whatever remains after the last full batch; with fewer than 20,001 rows this
            ' is the only COPY.
            ImportDataTable(nTable, dtTemplate)


            ' Clearing of the old rows becomes permanent only here, after every batch has been
            ' written.
            EndTransaction(Trans, enumEndTransaction.Commit)

            sr.Close()
            sr.Dispose()
            dbConnection.Close()


            UpdateRecordTimeStamp(IMPORT_TABLE_NAME, "")
            RaiseProgress(100, 100, "", False)

            Dim RecordsProcessed = nTable.Rows.Count
            Dim TotalSeconds As Double = (My.Computer.Clock.TickCount - Tics0) / 1000


            Return True

        Catch
            Throw
        Finally
            ' Runs on every exit, including the early returns. It disposes any uncommitted
            ' transaction and closes the reader and connection again, even when the success path
            ' already closed them.
            If Not nTable Is Nothing Then nTable.Dispose()
            If Not Trans Is Nothing Then Trans.Dispose()
            Trans = Nothing
            If Not sr Is Nothing Then
                sr.Close()
                sr.Dispose()
            End If
            dbConnection.Close()
            RaiseProgress(100, 100, "", False)
        End Try

    End Function

    ''' <summary>
    ''' Both paths are made absolute first, so .. segments are resolved. The base gets a trailing
    ''' separator so C:\imp does not match C:\imp2\a.bin. The comparison ignores case, and an empty
    ''' base means the current directory.
    ''' </summary>
    Private Shared Function IsInsideFolder(ByVal BaseFolder As String, ByVal FileName As String) As Boolean
        Dim baseFull As String = Path.GetFullPath(If(String.IsNullOrEmpty(BaseFolder), ".", BaseFolder))
        If Not baseFull.EndsWith(Path.DirectorySeparatorChar.ToString()) Then baseFull &= Path.DirectorySeparatorChar
        Dim fileFull As String = Path.GetFullPath(FileName)
        Return fileFull.StartsWith(baseFull, StringComparison.OrdinalIgnoreCase)
    End Function

    ''' <summary>
    ''' Streams the batch to the table named by dtBulkInsert.TableName with COPY in text format,
    ''' then empties it. Only columns that also exist in dtTemplate are listed and written, in
    ''' staging order, so each row's fields line up with the column list.
    ''' </summary>
    Private Sub ImportDataTable(ByVal dtBulkInsert As DataTable, ByVal dtTemplate As DataTable)
        Dim TableName As String = dtBulkInsert.TableName
        Dim CommaFields As String = ""

        For I As Integer = 0 To dtBulkInsert.Columns.Count - 1
            If dtTemplate.Columns.Contains(dtBulkInsert.Columns(I).ColumnName) Then
                CommaFields = CommaFields & IIf(CommaFields = "", "", ",") & dtBulkInsert.Columns(I).ColumnName
            End If
        Next

        Dim cmd As String = String.Format("COPY {0} ({1}) FROM STDIN WITH (FORMAT text, NULL '\N')", TableName, CommaFields)
        Dim writer As NpgsqlCopyTextWriter = Nothing
        Dim L As String = My.Application.Culture.Name


        Try
            ' Writes under the invariant culture, so a non-string value such as the integer RECID
            ' has no culture-specific formatting; the original culture is restored in Finally even
            ' if COPY fails.
            My.Application.ChangeCulture(System.Globalization.CultureInfo.InvariantCulture.Name)

            writer = CType(dbConnection, NpgsqlConnection).BeginTextImport(cmd)


            For r As Integer = 0 To dtBulkInsert.Rows.Count - 1
                Dim FirstField As Boolean = True
                For I As Integer = 0 To dtBulkInsert.Columns.Count - 1
                    If dtTemplate.Columns.Contains(dtBulkInsert.Columns(I).ColumnName) Then
                        Dim value = dtBulkInsert.Rows(r).ItemArray(I)
                        ' COPY text format treats backslash, tab and line breaks specially. The
                        ' backslash is doubled first so the backslashes added for tab, LF and CR
                        ' are not doubled again; a\b<TAB>c becomes a\\b\tc.
                        If TypeOf (value) Is String Then value = Replace(Replace(Replace(Replace(value.ToString, "\", "\\"), vbTab, "\t"), vbLf, "\n"), vbCr, "\r")
                        ' Bytes are sent as bytea hex input; COPY collapses the doubled backslash,
                        ' so bytes 01 AB arrive as \x01AB.
                        If TypeOf (value) Is Byte() Then value = "\\x" & BitConverter.ToString(CType(value, Byte())).Replace("-", "")
                        ' Nulls become the \N marker declared in the COPY command, or an empty
                        ' string where the template column forbids nulls.
                        If IsDBNull(value) Then
                            If dtTemplate.Columns(dtBulkInsert.Columns(I).ColumnName).AllowDBNull Then
                                value = "\N"
                            Else
                                value = ""
                            End If
                        End If
                        If Not FirstField Then writer.Write(vbTab)
                        FirstField = False
                        writer.Write(value)
                    End If
                Next
                ' A newline ends each row; columns skipped above add no field, matching the COPY
                ' column list.
                writer.WriteLine()

            Next

            ' Closing the writer ends the COPY stream so the server processes the batch.
            writer.Flush()
            writer.Close()

        Finally
            My.Application.ChangeCulture(L)

        End Try

        ' Cleared only after a successful send, so the caller reuses the same table object for the
        ' next batch.
        dtBulkInsert.Clear()

    End Sub


End Class
