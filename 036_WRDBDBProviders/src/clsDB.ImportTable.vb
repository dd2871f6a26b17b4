' Loads a tab-separated text file into a database table and provides the provider-specific helpers
' around that work: key checks, parameter naming, connection opening, progress reporting, and
' renaming tables and views. ImportTable reads the header row and maps the file's fields onto the
' template DataTable and onto the table's real columns. It then prepares parameterized INSERT,
' UPDATE and COUNT commands in table-column order, and fills and runs them once per record inside
' a transaction. Failed records are written to an error log in modDB.TempPath and the import
' carries on, with the Cancelled flag checked after each record. ImportTable closes dbConnection
' on every exit, and LastException holds the most recent failure.
Imports System.Data.Common
Imports System.IO
Imports System.Threading

Partial Public MustInherit Class clsDB

    Implements IDisposable

#Region "Variables"


#End Region




#Region "Import Data From Text File"

    ''' <summary>
    ''' Import the Table from a Tab-Separated Values file.
    ''' </summary>
    ''' <param name="TableName">Name of the table. This must be passed by reference, because the table might be renamed to avoid invalid table name conflicts with the host specification.</param>
    ''' <param name="ImportFileName">Name of Tab-Separated file.</param>
    ''' <param name="dtTemplate">Template datatable. If adding to an existing table, you can pass this mostly unpopulated. If the table is  new, then this must be fully populated.</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Overridable Function ImportTable(ByRef TableName As String, ImportFileName As String, dtTemplate As DataTable, Optional ByVal Append_Update As Boolean = False, Optional ByVal AppendOnly As Boolean = False) As Boolean

        ' Each record after the header becomes one INSERT, or one UPDATE when updating a keyed,
        ' indexed table. TableName comes back holding the name actually used after
        ' SQLGetValidTableName. The method returns False for a missing file, an unusable table
        ' name, a failed CreateTable or a cancel. It returns True when the file holds no records
        ' or the import finishes, and other exceptions propagate to the caller.
        Dim sr As StreamReader = Nothing
        Dim sw As StreamWriter = Nothing
        Dim Transaction As DbTransaction = Nothing
        Dim fp As Microsoft.VisualBasic.FileIO.TextFieldParser = Nothing
        Dim ClockTicks As Integer = My.Computer.Clock.TickCount
        Dim FileLength As Long
        Try
            ' Cleared at the start so that a cancel from an earlier run does not stop this one; it
            ' is checked after every record.
            Me.Cancelled = False
            If Not My.Computer.FileSystem.FileExists(ImportFileName) Then
                Return False
            End If

            ' A file whose first line is also its last (header only, or empty) needs no work when
            ' the table already exists, so True is returned before the table is touched. The
            ' reader is then reopened because ReadLine has already moved the stream past the first
            ' line, and the parser must start from the beginning.
            sr = New StreamReader(ImportFileName, System.Text.Encoding.UTF8)

            Dim s As String = sr.ReadLine
            If sr.EndOfStream And TableExists(TableName) Then
                sr.Close()
                Return True
            Else
                sr.Close()
                sr = New StreamReader(ImportFileName)
            End If

            ' The parser reads sr.BaseStream directly, so that stream's Position serves as the
            ' progress value against FileLength. Lines starting with # or ; are skipped as
            ' comments, fields are trimmed, and quoted fields may contain tabs.
            fp = New Microsoft.VisualBasic.FileIO.TextFieldParser(sr.BaseStream)
            With fp
                .TextFieldType = Microsoft.VisualBasic.FileIO.FieldType.Delimited
                .Delimiters = {vbTab}
                .CommentTokens = {"#", ";"}
                .TrimWhiteSpace = True
                .HasFieldsEnclosedInQuotes = True
            End With

            ' When there is no record at all (an empty file or only comment lines), True is
            ' returned without creating or clearing the table.
            If fp.EndOfData Then Return True
            FileLength = sr.BaseStream.Length

            Dim Fields As New List(Of String)
            ' The first record is the header. Its names are upper-cased so they match the
            ' upper-cased template names held in lstColumns and lstPrimaryKeys.
            Fields.AddRange(fp.ReadFields)

            For f As Integer = 0 To Fields.Count - 1
                Fields(f) = Fields(f).ToUpper
            Next
            Dim ImportError As Boolean = False
            ' The temporary folder is created if it is missing, so the error log has a place to be
            ' written.
            If Not My.Computer.FileSystem.DirectoryExists(modDB.TempPath) Then
                My.Computer.FileSystem.CreateDirectory(modDB.TempPath)
            End If
            ' The error log is named from TableName before that name is made valid, and it is
            ' overwritten by each import. Its header row repeats the file's field names between a
            ' Line Number column and an Error Message column.
            Dim ErrorFilename As String = String.Format("{0}\{1}_Errors.txt", modDB.TempPath, TableName)
            sw = New StreamWriter(ErrorFilename, False, System.Text.Encoding.UTF8)
            sw.Write("Line Number" & vbTab)
            For Each Field As String In Fields
                sw.Write(Field & vbTab)
            Next
            sw.WriteLine("Error Message")


            ' The valid name is written back to the caller's ByRef TableName; an empty result
            ' aborts the import with False.
            TableName = SQLGetValidTableName(TableName)

            If TableName = "" Then Return False


            ' A plain import empties an existing table or creates a missing one. Append_Update
            ' keeps the existing rows and only creates the table if it is missing. Both
            ' CreateTable calls rely on a fully populated dtTemplate.
            If Not Append_Update Then
                If Not TableExists(TableName) Then
                    If Not CreateTable(TableName, dtTemplate) Then
                        Return False
                    End If
                Else
                    ' Erase current table
                    Me.RaiseProgress(-1, 100, String.Format("Clearing data from {0}...", TableName), False)
                    ' This DELETE is issued before the import transaction is begun, so rolling
                    ' back that transaction on cancel does not bring these rows back.
                    ExecuteNonQuery("DELETE FROM {0}", FullTableName(TableName))
                End If
            ElseIf Not TableExists(TableName) Then
                If Not CreateTable(TableName, dtTemplate) Then
                    Return False
                End If
            End If

            ' Only an indexed table takes the exists-check and UPDATE path; an unindexed table
            ' receives plain INSERTs.
            Dim IsIndexed As Boolean = Me.IsTableIndexed(TableName)

            ' LineNo counts records. The header is 1 and the counter is raised before each data
            ' record, so the first data record is 2. Comment lines are skipped by the parser
            ' without being counted.
            Dim LineNo As Integer = 1
            Me.RaiseProgress(0, 100, String.Format("Importing data into {0}...", TableName), True)

            ' Columns is the table's own column list. Its order fixes the INSERT column list and
            ' the index of every parameter in cmdInsert and cmdUpdate.
            Dim Columns As List(Of String) = Me.GetColumnList(TableName)

            Dim RecID As Integer = 1
            ' When appending to a table with a RECID column, numbering continues after the current
            ' maximum. A maximum of 41 gives 42, and an empty table (MAX is NULL, which TestNull
            ' turns into 0) gives 1.
            If Append_Update And Columns.Contains("RECID") Then
                RecID = TestNull(ExecuteScalar("SELECT MAX(RecID) FROM {0}", FullTableName(TableName)), 0) + 1
            End If

            ' Get list of columns and primary keys
            Dim lstColumns As New List(Of String)
            ' lstColumns holds each template column's valid upper-cased name at that column's
            ' template index, so any IndexOf result is also a dtTemplate.Columns index.
            ' lstPrimaryKeys keeps the upper-cased names without passing them through
            ' GetValidObjectName.
            Dim lstPrimaryKeys As New List(Of String)
            For c As Int16 = 0 To dtTemplate.Columns.Count - 1
                Dim dc As DataColumn = dtTemplate.Columns(c)
                lstColumns.Add(Me.GetValidObjectName(dc.ColumnName.ToUpper))
                If Me.IsPrimaryKey(dtTemplate, c) Then
                    lstPrimaryKeys.Add(dc.ColumnName.ToUpper)
                End If
                dc = Nothing
            Next

            ' Each of these three indexes stays -1 unless the template has that column. Only when
            ' all three are found does each record get the stored-object handling further down.
            Dim intObjectTypeCol As Integer = -1
            Dim intObjectValueCol As Integer = -1
            Dim intDateTimeCol As Integer = -1
            For Each col As String In lstColumns
                If String.Equals(col, "Object_Type", StringComparison.OrdinalIgnoreCase) Then intObjectTypeCol = lstColumns.IndexOf(col)
                If String.Equals(col, "Object_Value", StringComparison.OrdinalIgnoreCase) Then intObjectValueCol = lstColumns.IndexOf(col)
                If String.Equals(col, "Date_time", StringComparison.OrdinalIgnoreCase) Then intDateTimeCol = lstColumns.IndexOf(col)
            Next

            ' Map import fields to table fields
            Dim FieldMap(Fields.Count - 1) As Integer
            ' FieldMap sends each file field to its template column index, or to -1 when the
            ' template lacks that field. FieldIsKey and FieldType are filled only for matched
            ' fields, so an unmatched field keeps False and Nothing.
            Dim FieldIsKey(Fields.Count - 1) As Boolean
            Dim FieldType(Fields.Count - 1) As Type
            For f As Integer = 0 To FieldMap.Length - 1
                FieldMap(f) = lstColumns.IndexOf(Me.GetValidObjectName(Fields(f)))
                If FieldMap(f) <> -1 Then
                    FieldIsKey(f) = Me.IsPrimaryKey(dtTemplate, FieldMap(f))
                    FieldType(f) = dtTemplate.Columns(FieldMap(f)).DataType
                End If
            Next

            ' Map table fields to import fields
            Dim ColumnMap(Columns.Count - 1) As Integer
            ' ColumnMap sends each table column to its template column. Every table column must
            ' exist in dtTemplate, because its parameter type and length come from there. The
            ' first missing column throws, which ends the import before the transaction starts.
            Dim ColumnRequired(Columns.Count - 1) As Boolean
            For c As Integer = 0 To ColumnMap.Length - 1
                ColumnMap(c) = lstColumns.IndexOf(Me.GetValidObjectName(Columns(c)))
                If ColumnMap(c) = -1 Then
                    Throw New ApplicationException(String.Format("An invalid field name ({0}) was found in the import file ({1}); import operation was aborted.", Columns(c), TableName))
                End If
            Next

            ' FieldMapIn sends each file field to its table column index, which is also its
            ' parameter index in cmdInsert and cmdUpdate. A RECID field in the file is mapped to
            ' -1 so the generated RecID is kept, and fields the table lacks are ignored.
            Dim FieldMapIn(Fields.Count - 1) As Integer
            For f As Integer = 0 To FieldMapIn.Length - 1
                If Fields(f) = "RECID" Then
                    FieldMapIn(f) = -1
                Else
                    FieldMapIn(f) = Columns.IndexOf(Me.GetValidObjectName(Fields(f)))
                End If
            Next

            ' The connection is opened only if needed; the outer Finally block closes it on every
            ' exit.
            If dbConnection.State <> Data.ConnectionState.Open Then dbConnection.Open()

            Transaction = dbConnection.BeginTransaction
            ' PostgreSQL aborts the whole transaction at a failed statement, so a savepoint, renewed
            ' after each row, lets the commit after an error keep the rows before it.
            If Me.DatabaseType = enumDBType.PostgreSQL Then ExecuteNonQuery(Transaction, "SAVEPOINT ImportRow")
            Dim cmdInsert As DbCommand = dbConnection.CreateCommand
            Dim cmdUpdate As DbCommand = dbConnection.CreateCommand
            Dim cmdExists As DbCommand = dbConnection.CreateCommand
            ' The INSERT lists every table column, and the VALUES placeholders are appended in the
            ' same order by the loop below.
            Dim sqlInsert As String = String.Format("INSERT INTO {0} ({1}) VALUES (", FullTableName(TableName), Me.ArrayToCSV(Columns.ToArray, False))
            Dim sqlUpdate As String = String.Format("UPDATE {0} SET ", FullTableName(TableName))
            Dim sqlExists As String = String.Format("SELECT COUNT(*) FROM {0} ", FullTableName(TableName))
            Dim sqlWhere As String = ""
            Dim pKeyUpd As New List(Of DbParameter)
            Dim pKeyExist As New List(Of DbParameter)
            ' The update command's key columns, in the WHERE clause's (column) order.
            Dim pKeyWhere As New List(Of DbParameter)
            ' For each table column in order, one parameter with the template's type and MaxLength
            ' is added to both cmdInsert and cmdUpdate under the same name. Key columns found in
            ' the file also join the WHERE clause and get extra parameters: one suffixed _Key for
            ' cmdUpdate and one for cmdExists. These extra parameters are appended only after the
            ' loop, so the SET parameters keep indexes 0 to Columns.Count-1.
            For c As Integer = 0 To Columns.Count - 1
                Dim dc As DataColumn = dtTemplate.Columns(ColumnMap(c))
                Dim sParamName As String = Me.ParameterName(dc.ColumnName).ToUpper
                cmdInsert.Parameters.Add(Me.Parameter(cmdInsert, sParamName, dc.DataType, dc.MaxLength))
                cmdUpdate.Parameters.Add(Me.Parameter(cmdUpdate, sParamName, dc.DataType, dc.MaxLength))
                sqlInsert &= IIf(c = 0, "", ", ") & sParamName
                sqlUpdate &= IIf(c = 0, "", ", ") & dc.ColumnName & "=" & sParamName
                ' Example: with columns ID and NAME, and ID a key in the file, the update becomes
                ' SET ID=@ID, NAME=@NAME WHERE ID = @ID, with parameters @ID, @NAME and @ID_Key.
                ' With bare ? placeholders, the third ? binds by position to the appended key
                ' parameter, which is why that parameter's value is set separately for each
                ' record.
                If Fields.Contains(Columns(c)) AndAlso lstPrimaryKeys.Contains(Columns(c)) Then
                    sqlWhere &= IIf(sqlWhere = "", " WHERE ", " AND ") & dc.ColumnName & " = " & sParamName
                    pKeyUpd.Add(Me.Parameter(cmdUpdate, sParamName & "_Key", dc.DataType, dc.MaxLength))
                    pKeyExist.Add(Me.Parameter(cmdExists, sParamName, dc.DataType, dc.MaxLength))
                    pKeyWhere.Add(cmdUpdate.Parameters(c))
                End If
                dc = Nothing
            Next
            For Each pk As DbParameter In pKeyUpd
                cmdUpdate.Parameters.Add(pk)
            Next
            For Each pk As DbParameter In pKeyExist
                cmdExists.Parameters.Add(pk)
            Next


            sqlInsert &= ")"
            sqlUpdate &= sqlWhere
            sqlExists &= sqlWhere

            ' Each command is bound to the transaction and prepared once here; the bindings are
            ' renewed after a row error.
            With cmdInsert
                .Transaction = Transaction
                .Connection = dbConnection
                .CommandText = sqlInsert
                .Prepare()
            End With

            With cmdUpdate
                .Transaction = Transaction
                .Connection = dbConnection
                .CommandText = sqlUpdate
                .Prepare()
            End With

            With cmdExists
                .Transaction = Transaction
                .Connection = dbConnection
                .CommandText = sqlExists
                .Prepare()
            End With

            ' PrevPosition and PrevClock drive the throttled progress report in the Finally block
            ' of the record loop.
            Dim PrevPosition As Long = sr.BaseStream.Position
            Dim PrevClock As DateTime = Now
            Dim HasKeyValues As Boolean
            Do

                LineNo += 1
                If fp.EndOfData Then Exit Do
                PrevPosition = sr.BaseStream.Position

                ' Before each record, every parameter is reset. RECID gets the running RecID, and
                ' each other column gets its template DefaultValue, or DBNull through TestNull, so
                ' a column the file does not supply keeps that value. Size is restored from
                ' MaxLength.
                Dim ctr As Integer = 0
                For c As Integer = 0 To Columns.Count - 1
                    Dim dc As DataColumn = dtTemplate.Columns(ColumnMap(c))
                    If dc.ColumnName.ToUpper = "RECID" Then
                        cmdInsert.Parameters(ctr).Value = RecID
                    Else
                        cmdInsert.Parameters(ctr).Value = IIf(ColumnRequired(c), "", TestNull(dc.DefaultValue, DBNull.Value))
                    End If

                    If dc.MaxLength > 0 Then cmdInsert.Parameters(ctr).Size = dc.MaxLength
                    cmdUpdate.Parameters(ctr).Value = cmdInsert.Parameters(ctr).Value
                    If dc.MaxLength > 0 Then cmdUpdate.Parameters(ctr).Size = dc.MaxLength
                    ctr += 1
                    dc = Nothing
                Next

                Try
                    ' A record the parser cannot split raises MalformedLineException here, and it
                    ' is logged with its raw text.
                    Dim Fld() As String = fp.ReadFields
                    ' pKeyUpd and pKeyExist are reused per record only to note which key fields
                    ' that record carries; the values the commands actually use come from
                    ' pKeyWhere.
                    pKeyUpd.Clear()
                    pKeyExist.Clear()
                    HasKeyValues = False
                    Dim InsertDateTime As DateTime = Date.MinValue
                    For f As Integer = 0 To Fld.Length - 1
                        If FieldMapIn(f) <> -1 Then

                            ' AndAlso binds tighter than OrElse. An empty non-key field becomes
                            ' NULL, while an empty key field goes on to conversion, so an empty
                            ' Integer key fails to parse and the row is logged. The text <NULL>,
                            ' in any letter case, gives NULL even for a key.
                            If Fld(f) = "" AndAlso Not FieldIsKey(f) OrElse String.Equals(Fld(f).ToUpper, "<NULL>", StringComparison.OrdinalIgnoreCase) Then
                                cmdInsert.Parameters(FieldMapIn(f)).Value = DBNull.Value
                            ElseIf FieldType(f) Is GetType(DateTime) Then
                                Dim d As DateTime = Date.MinValue
                                If DateTime.TryParse(Fld(f), System.Globalization.CultureInfo.InvariantCulture, Globalization.DateTimeStyles.None, d) Then
                                    cmdInsert.Parameters(FieldMapIn(f)).Value = d
                                Else
                                    cmdInsert.Parameters(FieldMapIn(f)).Value = DBNull.Value
                                End If
                            ElseIf FieldType(f) Is GetType(Boolean) Then
                                ' Text starting with T or t, or the value 1, means True. Text
                                ' starting with F or f, or 0, means False, and any other text,
                                ' such as yes, also becomes False.
                                If Fld(f).StartsWith("T", StringComparison.OrdinalIgnoreCase) Or Fld(f) = "1" Then
                                    Fld(f) = "True"
                                ElseIf Fld(f).StartsWith("F", StringComparison.OrdinalIgnoreCase) Or Fld(f) = "0" Then
                                    Fld(f) = "False"
                                Else
                                    Fld(f) = "False"
                                End If
                                cmdInsert.Parameters(FieldMapIn(f)).Value = TestNull(CBool(Fld(f)), DBNull.Value)
                            ElseIf FieldType(f) Is GetType(Integer) Then
                                ' Numbers are parsed with the invariant culture, so the decimal
                                ' separator is a period. For example, 2.5 parses for a Double
                                ' column, while 2.5 in an Integer column throws and the row goes
                                ' to the error log.
                                cmdInsert.Parameters(FieldMapIn(f)).Value = TestNull(Integer.Parse(Fld(f), System.Globalization.CultureInfo.InvariantCulture), DBNull.Value)
                            ElseIf FieldType(f) Is GetType(Double) Then
                                cmdInsert.Parameters(FieldMapIn(f)).Value = TestNull(Double.Parse(Fld(f), System.Globalization.CultureInfo.InvariantCulture), DBNull.Value)
                            ElseIf FieldType(f) Is GetType(Single) Then
                                cmdInsert.Parameters(FieldMapIn(f)).Value = TestNull(Single.Parse(Fld(f), System.Globalization.CultureInfo.InvariantCulture), DBNull.Value)
                            ElseIf FieldType(f) Is GetType(String) Then
                                ' Single quotes become backticks, and then the text is cut to the
                                ' parameter's Size: with Size 4, don't stop becomes don`.
                                Fld(f) = Fld(f).Replace("'", "`")
                                cmdInsert.Parameters(FieldMapIn(f)).Value = TestNull(Left(Fld(f), cmdInsert.Parameters(FieldMapIn(f)).Size), "")
                            Else
                                ' Any other type passes the raw text through, leaving conversion
                                ' to the provider.
                                cmdInsert.Parameters(FieldMapIn(f)).Value = TestNull(Fld(f), DBNull.Value)
                            End If
                            ' cmdUpdate mirrors cmdInsert value for value, so either command can
                            ' store the record.
                            cmdUpdate.Parameters(FieldMapIn(f)).Value = cmdInsert.Parameters(FieldMapIn(f)).Value
                            ' Key values are gathered in file field order; the commands take them from
                            ' pKeyWhere, in column order.
                            If FieldIsKey(f) Then
                                pKeyUpd.Add(cmdUpdate.Parameters(FieldMapIn(f)))
                                pKeyExist.Add(cmdUpdate.Parameters(FieldMapIn(f)))
                                HasKeyValues = True
                            End If
                        End If
                    Next

                    ' For stored-object tables, the Object_Value text is a file name relative to
                    ' the import file's folder. The file is loaded through clsBlob.LoadBlob only
                    ' if its full path stays inside that folder. A name such as ..\x, or an
                    ' absolute path outside the folder, leaves both Object_Type and Object_Value
                    ' NULL, and so does a load that returns Nothing.
                    If intObjectTypeCol <> -1 And intObjectValueCol <> -1 And intDateTimeCol <> -1 Then
                        Dim sObjectType As String = TestNull(cmdInsert.Parameters(intObjectTypeCol).Value, "")
                        Dim sObjectName As String = TestNull(cmdInsert.Parameters(intObjectValueCol).Value, "")
                        Dim eObjectType As clsBlob.enumObjectType = clsBlob.ObjectType(sObjectType)
                        Dim intObjectID As Integer = 0
                        InsertDateTime = cmdInsert.Parameters(intDateTimeCol).Value
                        Dim sPath As String = IO.Path.Combine(IO.Path.GetDirectoryName(ImportFileName), sObjectName)
                        Dim objData As Byte() = Nothing
                        If IsPathInFolder(IO.Path.GetDirectoryName(ImportFileName), sPath) Then
                            objData = clsBlob.LoadBlob(eObjectType, sPath, InsertDateTime, intObjectID, Double.NaN)
                        End If
                        If objData IsNot Nothing Then
                            ' On success, the type text is replaced by clsBlob's name for the
                            ' resolved type, and the value by the file's bytes.
                            cmdInsert.Parameters(intObjectTypeCol).Value = clsBlob.ObjectName(eObjectType)
                            cmdInsert.Parameters(intObjectValueCol).Value = objData
                        Else
                            cmdInsert.Parameters(intObjectTypeCol).Value = DBNull.Value
                            cmdInsert.Parameters(intObjectValueCol).Value = DBNull.Value
                        End If
                        cmdUpdate.Parameters(intObjectTypeCol).Value = cmdInsert.Parameters(intObjectTypeCol).Value
                        cmdUpdate.Parameters(intObjectValueCol).Value = cmdInsert.Parameters(intObjectValueCol).Value
                    End If

                    cmdInsert.Prepare()


                    ' The exists check and UPDATE run only when appending or updating, the table
                    ' is indexed, and this record carried a key field; any other record is
                    ' inserted directly.
                    If Append_Update AndAlso IsIndexed AndAlso pKeyExist.Count > 0 AndAlso HasKeyValues Then
                        ' pKeyWhere and the WHERE clause were built in the same column loop, so
                        ' position p is the p-th key in both. Its value fills cmdExists parameter
                        ' p and cmdUpdate's appended key parameter at Columns.Count + p; with 3
                        ' columns and one key, that key goes to cmdUpdate parameter 3.
                        For p As Integer = 0 To pKeyWhere.Count - 1
                            cmdExists.Parameters(p).Value = pKeyWhere(p).Value
                            cmdUpdate.Parameters(Columns.Count + p).Value = pKeyWhere(p).Value
                        Next
                        Dim exists As Integer = cmdExists.ExecuteScalar
                        ' AppendOnly inserts only keys not yet in the table and leaves existing
                        ' rows untouched. Otherwise, an existing key is updated and a new key is
                        ' inserted.
                        If AppendOnly Then
                            If exists = 0 Then cmdInsert.ExecuteNonQuery()
                        Else
                            Dim sql As String = cmdUpdate.CommandText
                            If exists = 0 Then
                                cmdInsert.ExecuteNonQuery()
                            Else
                                cmdUpdate.ExecuteNonQuery()
                            End If
                            Try
                                cmdUpdate.CommandText = sql
                            Catch ex As Exception

                            End Try
                        End If

                    Else
                        cmdInsert.ExecuteNonQuery()
                    End If
                    If Me.DatabaseType = enumDBType.PostgreSQL Then ExecuteNonQuery(Transaction, "RELEASE SAVEPOINT ImportRow; SAVEPOINT ImportRow")

                    ' Oracle commits every 5000 records counted by LineNo. Since the first data
                    ' record is LineNo 2, the first commit follows the 4999th record. Rows
                    ' committed this way stay in the table even if the import is later cancelled.
                    If Me.DatabaseType = enumDBType.Oracle AndAlso LineNo Mod 5000 = 0 Then
                        Transaction.Commit()
                        Transaction = dbConnection.BeginTransaction
                    End If


                Catch Mex As Microsoft.VisualBasic.FileIO.MalformedLineException
                    ' A malformed record has touched no command, so it is only logged with its
                    ' line number, raw text and message. The \t sequences in the format string are
                    ' literal text in Visual Basic, and Replace turns them into tabs.
                    Me.LastException = Mex
                    ImportError = True
                    sw.WriteLine(String.Format("{0}\t{1}\t{2}", LineNo, fp.ErrorLine, Mex.Message).Replace("\t", vbTab))
                Catch ex As Exception
                    ' Any other failure is logged and, on PostgreSQL, undone back to the
                    ' savepoint. The transaction is then committed, and a new one is begun and
                    ' rebound to all three commands. Each error therefore makes the rows before it
                    ' permanent, so a later cancel rolls back only the rows after the last error.
                    Me.LastException = ex
                    ImportError = True
                    sw.WriteLine(String.Format("{0}\t{1}\t{2}", LineNo, "Unexpected error", ex.Message).Replace("\t", vbTab))
                    If Me.DatabaseType = enumDBType.PostgreSQL Then ExecuteNonQuery(Transaction, "ROLLBACK TO SAVEPOINT ImportRow")
                    Transaction.Commit()
                    Transaction = dbConnection.BeginTransaction
                    If Me.DatabaseType = enumDBType.PostgreSQL Then ExecuteNonQuery(Transaction, "SAVEPOINT ImportRow")
                    cmdInsert.Transaction = Transaction
                    cmdUpdate.Transaction = Transaction
                    cmdExists.Transaction = Transaction
                Finally
                    ' Progress is raised at most about twice a second, with the stream position
                    ' measured against the file length.
                    Dim tDiff As TimeSpan = Now.Subtract(PrevClock)
                    If tDiff.TotalSeconds > 0.5 Then
                        RaiseProgress(PrevPosition, FileLength, String.Format("Importing line {0:N0} into {1}", LineNo, TableName), True)
                        PrevClock = Now
                    End If
                End Try
                ' A cancel rolls back the rows since the last commit, closes the reader, the log
                ' and the connection, and returns False; the outer Finally block still runs.
                If Me.Cancelled Then
                    sr.Close()
                    sr.Dispose()
                    sw.Close()
                    sw.Dispose()
                    Transaction.Rollback()
                    Transaction.Dispose()
                    Transaction = Nothing
                    dbConnection.Close()
                    Return False
                End If
                ' RecID advances for every record, including failed ones, so an error leaves a gap
                ' in the numbering.
                RecID += 1
            Loop Until fp.EndOfData

            sw.Close()
            ' The error log is opened through Process.Start only when at least one record failed.
            If ImportError Then System.Diagnostics.Process.Start(ErrorFilename)
            Try
                ' If the final commit fails, it is rolled back and the exception is rethrown to
                ' the caller.
                Transaction.Commit()
            Catch ex As Exception
                Transaction.Rollback()
                Throw
            End Try

            Transaction.Dispose()
            Transaction = Nothing

            sr.Close()
            sr.Dispose()

            dbConnection.Close()

            Me.UpdateRecordTimeStamp(TableName, "")
            RaiseEvent Progress(Me, 100, 100, "", False)
            Dim nSeconds As Double = (My.Computer.Clock.TickCount - ClockTicks) / 1000
            Return True
        Catch ex As Exception
            Throw
        Finally
            ' Every exit passes through here, including the early Return False paths. This block
            ' disposes what is still open, closes the connection and raises a final 100-of-100
            ' progress.
            If Transaction IsNot Nothing Then Transaction.Dispose()
            Transaction = Nothing

            If sr IsNot Nothing Then
                sr.Close()
                sr.Dispose()
            End If

            If sw IsNot Nothing Then
                sw.Close()
                sw.Dispose()
            End If

            dbConnection.Close()
            RaiseEvent Progress(Me, 100, 100, "", False)
        End Try

    End Function

    ''' <summary>
    ''' Both paths are made absolute, and the folder gets a trailing separator before the prefix
    ''' test. This rejects a sibling folder whose name merely starts with the same text, such as
    ''' imports2 beside imports. An empty folder means the current directory, and the comparison
    ''' ignores case.
    ''' </summary>
    Private Shared Function IsPathInFolder(BaseFolder As String, FilePath As String) As Boolean
        Dim root As String = IO.Path.GetFullPath(If(String.IsNullOrEmpty(BaseFolder), ".", BaseFolder))
        If Not root.EndsWith(IO.Path.DirectorySeparatorChar.ToString) Then root &= IO.Path.DirectorySeparatorChar
        Dim target As String = IO.Path.GetFullPath(FilePath)
        Return target.StartsWith(root, StringComparison.OrdinalIgnoreCase)
    End Function

#End Region


#Region "Primary Keys"



    Public Function IsPrimaryKey(dt As DataTable, column As DataColumn) As Boolean
        ' A column counts as a key when it is one of the table's PrimaryKey columns; a column from
        ' another table never matches.
        Return Array.IndexOf(dt.PrimaryKey, column) <> -1
    End Function

    Public Function IsPrimaryKey(dt As DataTable, columnNum As Integer) As Boolean
        ' An index past the last column returns False instead of throwing. The callers in this
        ' class pass indexes already known to be non-negative.
        If columnNum > dt.Columns.Count - 1 Then Return False
        Return Me.IsPrimaryKey(dt, dt.Columns(columnNum))
    End Function

    Public Function IsPrimaryKeyRequired() As Boolean
        ' Returns True only for Paradox, Access, DBase, Excel and Text; every other provider type,
        ' including an unlisted one, gives False.
        Select Case Me.dbType
            Case enumDBType.Paradox, enumDBType.Access, enumDBType.DBase, enumDBType.Excel, enumDBType.Text
                Return True
            Case Else
                Return False
        End Select
    End Function

#End Region

#Region "Indexes"

    ''' <summary>
    ''' Does the specified table have any indexes?
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function IsTableIndexed(TableName As String) As Boolean
        ' Any index at all counts, as listed by GetIndexList. ImportTable uses this to decide
        ' whether records may be updated by key.
        Return GetIndexList(TableName).Count > 0
    End Function

#End Region

#Region "Conversion"

    Public Function MyNumber(Number As String) As Double
        ' Parsing with the invariant culture means 3.5 reads the same on every machine; text that
        ' is not a number throws.
        Return Double.Parse(Number, System.Globalization.CultureInfo.InvariantCulture)
    End Function

#End Region

#Region "Open Connection"

    Public Overridable Function OpenConnection() As Boolean
        ' LastException is cleared first so that, after a False result, it describes this attempt
        ' only.
        LastException = Nothing
        ' A connection that is still connecting is polled every half second, with no time limit,
        ' before its state is tested.
        While dbConnection.State = ConnectionState.Connecting
            Thread.Sleep(500)
        End While

        If dbConnection.State <> ConnectionState.Open Then
            ' Oracle needs a schema name in DatabaseName. Without one, LastException is set and
            ' the function result is assigned Nothing, which a Boolean function returns as False.
            If dbType = enumDBType.Oracle And String.IsNullOrEmpty(DatabaseName.Trim) Then
                LastException = New DbSqlException("Unable to connect to Oracle database on server because a schema name has not been specified.")
                OpenConnection = Nothing
            Else
                Try
                    ' An open failure is not thrown. It is wrapped, together with the data source,
                    ' database and state, into LastException, and False is returned.
                    dbConnection.Open()
                    Return True
                Catch ex As Exception
                    With dbConnection
                        LastException = New DbSqlException("Unable to open connection to database; this may be due to an outage on the database server, entry of an invalid password, or if using a file-based database, the database file being opened by another user (or yourself)." & vbNewLine _
                            & vbNewLine _
                            & String.Format("Server: {0}, Database: {1}, State: {2}", .DataSource, .Database, .State), ex)
                        Return False
                    End With
                End Try
            End If
        Else
            Return True
        End If
    End Function

#End Region

#Region "Parameter Name"

    Public Overridable Function ParameterName(ColumnName As String) As String

        ' Returns the placeholder text for a parameter under this provider. That is a bare ? for
        ' the positional file-based types, :name for Oracle, @name for the SQL Server family,
        ' Firebird, PostgreSQL and SQLite, ?name for MySQL, and an empty string for any other
        ' type. Bare ? placeholders bind by position, so their parameters must be added in SQL
        ' order.
        Select Case Me.dbType
            Case enumDBType.Access, enumDBType.DBase, enumDBType.Excel, enumDBType.Text, enumDBType.Paradox, enumDBType.CSV
                Return "?"
            Case enumDBType.Oracle
                Return ":" & ColumnName
            Case enumDBType.SQL_Server, enumDBType.SQL_Server_CE, enumDBType.Firebird, enumDBType.Firebird_Embedded, enumDBType.PostgreSQL, enumDBType.SQLite
                Return "@" & ColumnName
            Case enumDBType.MySQL
                Return "?" & ColumnName
            Case Else

        End Select
        Return ""
    End Function

    Public Function Proper(s As String) As String
        ' Lower-cases the text, then upper-cases the first character and each character that
        ' follows a space, |, \, ;, _ or (. Example: ORDER_total value becomes Order_Total Value.
        Dim c() As Char = s.ToLower.ToCharArray
        For i As Integer = 0 To c.Length - 1
            If i = 0 OrElse " |\;_(".Contains(c(i - 1)) Then c(i) = Char.ToUpper(c(i))
        Next
        Return New String(c)
    End Function

#End Region

#Region "Raise Progress"

    Public Sub RaiseProgress(Value As Long, MaxValue As Long, ProgressText As String, Optional CanCancel As Boolean = False)
        ' Passes its arguments unchanged to the Progress event, with this object as the sender.
        RaiseEvent Progress(Me, Value, MaxValue, ProgressText, CanCancel)
    End Sub

#End Region

#Region "Remove Brackets"

    Public Function RemoveBrackets(s As String) As String
        ' Null or empty text comes back unchanged. Otherwise the provider's own quoting character
        ' is stripped: double quotes for Oracle, Firebird and PostgreSQL, backticks for MySQL, and
        ' square brackets for every other type.
        If String.IsNullOrEmpty(s) Then Return s
        Select Case DatabaseType
            Case enumDBType.Oracle, enumDBType.Firebird, enumDBType.Firebird_Embedded, enumDBType.PostgreSQL
                Return s.Replace("""", "")
            Case enumDBType.MySQL
                Return s.Replace("`", "")
        End Select
        Return s.Replace("[", "").Replace("]", "")
    End Function

#End Region


#Region "Rename Table"

    Public Overridable Function RenameTable(OldName As String, NewName As String, Optional ByVal dtTemplate As DataTable = Nothing) As Boolean
        Try
            ' Returns False when the new name is already taken or the old table is missing.
            ' Firebird rebuilds the table instead: it requires dtTemplate to create the new table,
            ' copies the rows with AppendTable, and drops the old table only after the copy
            ' succeeds.
            If TableExists(NewName) Or Not TableExists(OldName) Then Return False

            Select Case DatabaseType
                Case enumDBType.Firebird, enumDBType.Firebird_Embedded
                    If dtTemplate Is Nothing Then Throw New Exception("The data table template must be passed to Firebird's RenameTable function.")
                    If Not CreateTable(NewName, dtTemplate) Then Return False
                    If AppendTable(NewName, OldName) Then
                        DropTable(OldName)
                        Return True
                    Else
                        Return False
                    End If
                Case enumDBType.SQL_Server, enumDBType.SQL_Server_CE
                    ' A result of -2 from ExecuteNonQuery is treated as failure, here and in the
                    ' other branches.
                    Return ExecuteNonQuery("sp_RENAME '{0}','{1}'", OldName, NewName) <> -2
                Case enumDBType.Access
                    ' Access copies the table with SELECT INTO and drops the old table only after
                    ' the copy succeeds.
                    If ExecuteNonQuery("SELECT * INTO {0} FROM {1}", AddBrackets(NewName), AddBrackets(OldName)) <> -2 Then
                        DropTable(OldName)
                        Return True
                    Else
                        Return False
                    End If

                Case Else
                    Return ExecuteNonQuery("ALTER TABLE {0} RENAME TO {1}", OldName, NewName) <> -2
            End Select
        Catch ex As Exception
            ' Exceptions are stored in LastException and rethrown, and ResetSchema runs on every
            ' exit, including the early False returns.
            LastException = ex
            Throw
        Finally
            ResetSchema()
        End Try
    End Function

    Public Overridable Function RenameView(OldName As String, NewName As String) As Boolean
        Try
            ' Views are checked through TableExists, just like tables. Access, Firebird and SQLite
            ' refuse with an exception that, like any other, is saved in LastException and
            ' rethrown. MySQL renames with RENAME TABLE.
            If TableExists(NewName) Or Not TableExists(OldName) Then Return False

            Select Case DatabaseType

                Case enumDBType.Access, enumDBType.Firebird, enumDBType.Firebird_Embedded, enumDBType.SQLite
                    Throw New Exception("Unable to rename views using this data provider.")
                Case enumDBType.SQL_Server, enumDBType.SQL_Server_CE
                    Return ExecuteNonQuery("sp_RENAME '{0}','{1}'", OldName, NewName) <> -2
                Case enumDBType.MySQL
                    Return ExecuteNonQuery("RENAME TABLE {0} TO {1}", OldName, NewName) <> -2
                Case Else
                    Return ExecuteNonQuery("ALTER TABLE {0} RENAME TO {1}", OldName, NewName) <> -2
            End Select
        Catch ex As Exception
            LastException = ex
            Throw
        Finally
            ResetSchema()
        End Try
    End Function

#End Region


End Class
