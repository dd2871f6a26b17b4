Imports System.Data.Common
Imports System.IO
Imports System.Runtime.InteropServices
Imports WRDB.DBProviders
Imports Xunit

Public Class DBProvidersTests

    ''' <summary>
    ''' PostgreSQL is the server .ci/postgres starts on this machine; SQLite is a file, where its
    ''' native library loads (x64).
    ''' </summary>
    Private Shared Function Connect(DBType As clsDB.enumDBType) As clsDB
        If DBType = clsDB.enumDBType.PostgreSQL Then
            Return clsDB.GetDataProvider(DBType, If(Environment.GetEnvironmentVariable("WRDB_PGHOST"), "127.0.0.1"), "postgres", "postgres", "postgres")
        End If
        Dim fn As String = Path.Combine(Path.GetTempPath, Guid.NewGuid.ToString & ".db")
        Dim db As clsDB = clsDB.GetDataProvider(DBType, fn)
        db.CreateDatabase(fn)
        Return db
    End Function

    Private Shared Function Template() As DataTable
        Dim dt As New DataTable
        dt.Columns.Add("Station_ID", GetType(String)).MaxLength = 10
        dt.Columns.Add("Date_Time", GetType(Date))
        dt.Columns.Add("Result", GetType(Double))
        dt.Columns.Add("Validated", GetType(Boolean))
        dt.PrimaryKey = {dt.Columns(0), dt.Columns(1)}
        Return dt
    End Function

    Private Shared Sub Insert(db As clsDB, Table As String, Station As String, DateTime As Date, Result As Object, Validated As Boolean, Optional Trans As DbTransaction = Nothing)
        db.ExecuteNonQuery(Trans, "INSERT INTO {0} (Station_ID, Date_Time, Result, Validated) VALUES ({1}, {2}, {3}, {4})", db.FullTableName(Table),
                           db.SQLTextString(Station, 10), db.SQLDateTime(DateTime), db.SQLNumeric(Result), db.SQLLogical(Validated))
    End Sub

    <Theory>
    <InlineData(clsDB.enumDBType.PostgreSQL)>
    <InlineData(clsDB.enumDBType.SQLite)>
    Public Sub StoresQueriesExportsAndImports(DBType As clsDB.enumDBType)
        If DBType = clsDB.enumDBType.SQLite AndAlso RuntimeInformation.ProcessArchitecture <> Architecture.X64 Then Return
        Using db As clsDB = Connect(DBType)
            Dim tn As String = "Test036_Data", tnCopy As String = "Test036_Copy"
            db.DropTable(tn) : db.DropTable(tnCopy)
            Assert.True(db.CreateTable(tn, Template))
            Assert.True(db.TableExists(tn))
            Assert.Contains("Test036_Data", db.GetTableList)
            Assert.Equal({"STATION_ID", "DATE_TIME", "RESULT", "VALIDATED"}, db.GetColumnList(tn))

            ' Values go through the SQL value helpers: quotes dropped, text cut to the field length.
            Insert(db, tn, "ST'1", #1/2/2020 3:04:00 PM#, 1.5, True)
            Insert(db, tn, "STATION_TWO_LONG", #1/3/2020#, Nothing, False)
            Dim rows As New List(Of String)
            Using rd As DbDataReader = db.ExecuteReader("SELECT Station_ID, Date_Time, Result, Validated FROM {0} ORDER BY Date_Time", db.FullTableName(tn))
                While rd.Read
                    rows.Add(String.Format(Globalization.CultureInfo.InvariantCulture, "{0}|{1:yyyy-MM-dd HH:mm}|{2}|{3}", rd(0), rd(1), rd(2), CBool(rd(3))))
                End While
            End Using
            db.CloseConnection()
            Assert.Equal({"ST1|2020-01-02 15:04|1.5|True", "STATION_TW|2020-01-03 00:00||False"}, rows)

            ' A transaction rolled back leaves nothing behind.
            Dim tr As DbTransaction = db.BeginTransaction
            Insert(db, tn, "ST3", #1/4/2020#, 3, True, tr)
            Assert.Equal(3L, CLng(db.ExecuteScalar(tr, "SELECT COUNT(*) FROM " & db.FullTableName(tn))))
            db.EndTransaction(tr, clsDB.enumEndTransaction.Rollback)
            Assert.Null(tr)
            Assert.Equal(2L, CLng(db.ExecuteScalar("SELECT COUNT(*) FROM {0}", db.FullTableName(tn))))

            ' A statement is checked with a condition that is never true, so even one whose WHERE has
            ' an OR deletes nothing.
            Assert.True(db.IsSqlValid("DELETE FROM {0} WHERE Result = 1.5 OR Result IS NULL", db.FullTableName(tn)))
            Assert.Equal(2L, CLng(db.ExecuteScalar("SELECT COUNT(*) FROM {0}", db.FullTableName(tn))))
            ' Nor does one whose only WHERE is in a subquery.
            Assert.True(db.IsSqlValid("DELETE FROM {0} WHERE Station_ID NOT IN (SELECT Station_ID FROM {0} WHERE Result > 100)", db.FullTableName(tn)))
            Assert.Equal(2L, CLng(db.ExecuteScalar("SELECT COUNT(*) FROM {0}", db.FullTableName(tn))))

            ' Tab-delimited round trip into a new table.
            Dim fn As String = Path.Combine(Path.GetTempPath, Guid.NewGuid.ToString & ".txt")
            Assert.True(db.ExportTable(tn, fn))
            Assert.True(db.ImportTable(tnCopy, fn, Template))
            Assert.Equal(2L, CLng(db.ExecuteScalar("SELECT COUNT(*) FROM {0}", db.FullTableName(tnCopy))))
            Assert.Equal(1.5, CDbl(db.ExecuteScalar("SELECT Result FROM {0} WHERE Station_ID = {1}", db.FullTableName(tnCopy), db.SQLTextString("ST1"))))
            ' An append whose file names the keys in another order updates the record they name.
            File.WriteAllLines(fn, {"Date_Time" & vbTab & "Station_ID" & vbTab & "Result", "2020-01-03" & vbTab & "STATION_TW" & vbTab & "7"})
            Assert.True(db.ImportTable(tnCopy, fn, Template, True))
            Assert.Equal(7.0, CDbl(db.ExecuteScalar("SELECT Result FROM {0} WHERE Station_ID = {1}", db.FullTableName(tnCopy), db.SQLTextString("STATION_TW"))))
            Assert.Equal(2L, CLng(db.ExecuteScalar("SELECT COUNT(*) FROM {0}", db.FullTableName(tnCopy))))
            ' A column the table lacks is left out, and a line shorter than the header leaves the
            ' missing fields empty.
            File.WriteAllLines(fn, {"Note" & vbTab & "Station_ID" & vbTab & "Date_Time" & vbTab & "Result" & vbTab & "Validated", "x" & vbTab & "ST7" & vbTab & "2020-01-07"})
            Assert.True(db.ImportTable(tnCopy, fn, Template))
            Assert.Equal(1L, CLng(db.ExecuteScalar("SELECT COUNT(*) FROM {0} WHERE Result IS NULL", db.FullTableName(tnCopy))))
            ' A row that the database refuses (a key without a date) keeps the rows before it. Mono here
            ' opens no document by its type, so opening the error log fails (README).
            File.WriteAllLines(fn, {"Station_ID" & vbTab & "Date_Time" & vbTab & "Result", "ST8" & vbTab & "2020-01-08" & vbTab & "8", "ST9" & vbTab & "" & vbTab & "9"})
            Try : db.ImportTable(tnCopy, fn, Template, True) : Catch ex As ComponentModel.Win32Exception : End Try
            Assert.Equal(1L, CLng(db.ExecuteScalar("SELECT COUNT(*) FROM {0} WHERE Station_ID = {1}", db.FullTableName(tnCopy), db.SQLTextString("ST8"))))
            ' An append that updates a record with an object stores the object file's contents, not
            ' its name (PostgreSQL's parameters here take no bytes).
            If DBType = clsDB.enumDBType.SQLite Then
                Dim tnObj As String = "Test036_Object", dtObj As DataTable = Template()
                dtObj.Columns.Add("Object_Type", GetType(String)).MaxLength = 10
                dtObj.Columns.Add("Object_Value", GetType(Byte()))
                Dim fnObj As String = Guid.NewGuid.ToString & ".txt"
                File.WriteAllLines(fn, {"Station_ID" & vbTab & "Date_Time" & vbTab & "Object_Type" & vbTab & "Object_Value", "ST1" & vbTab & "2020-01-02" & vbTab & "txt" & vbTab & fnObj})
                db.DropTable(tnObj)
                File.WriteAllText(Path.Combine(Path.GetTempPath, fnObj), "old")
                Assert.True(db.ImportTable(tnObj, fn, dtObj, True))
                File.WriteAllText(Path.Combine(Path.GetTempPath, fnObj), "new")
                Assert.True(db.ImportTable(tnObj, fn, dtObj, True))
                Assert.Equal(Text.Encoding.ASCII.GetBytes("new"), CType(db.ExecuteScalar("SELECT Object_Value FROM {0}", db.FullTableName(tnObj)), Byte()))
                db.DropTable(tnObj)
            End If
            ' An export whose query fails says so.
            Assert.False(db.ExportTable(tn, fn, "SELECT Nope FROM " & db.FullTableName(tn)))

            ' A save that fails part way (a ratio that came out infinite) leaves no transaction open
            ' behind it: the next statement runs and stays.
            Dim dtSave As DataTable = Template()
            dtSave.Rows.Add("ST5", #1/5/2020#, 5.0, True)
            dtSave.Rows.Add("ST6", #1/6/2020#, Double.PositiveInfinity, True)
            Assert.ThrowsAny(Of Exception)(Function() db.SaveTable(tnCopy, dtSave))
            Insert(db, tn, "ST4", #1/4/2020#, 4, True)
            Assert.Equal(3L, CLng(db.ExecuteScalar("SELECT COUNT(*) FROM {0}", db.FullTableName(tn))))

            ' Dates go into the SQL alike whatever the regional settings (Finnish writes 06.07 for the time).
            Dim culture As Globalization.CultureInfo = Threading.Thread.CurrentThread.CurrentCulture
            Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("fi-FI")
            Try : Insert(db, tn, "ST5", #1/5/2020 6:07:00 AM#, 5, True) : Finally : Threading.Thread.CurrentThread.CurrentCulture = culture : End Try
            Assert.Equal(1L, CLng(db.ExecuteScalar("SELECT COUNT(*) FROM {0} WHERE Date_Time = {1}", db.FullTableName(tn), db.SQLDateTime(#1/5/2020 6:07:00 AM#))))

            Assert.Throws(Of DbSqlException)(Sub() db.ExecuteNonQuery("INSERT INTO {0} VALUES (1)", "Test036_Missing"))
            Assert.Throws(Of DbSqlException)(Sub() db.ExecuteNonQuery("INSERT INTO {0} VALUES ('{1}')", "Test036_Missing", "{x}"))

            ' The time stamp goes on the record that the filter names, its text compared as written.
            Dim tnStamp As String = "Test036_Stamp", dtStamp As DataTable = Template()
            dtStamp.Columns.Add("Create_Update", GetType(Date))
            db.DropTable(tnStamp) : Assert.True(db.CreateTable(tnStamp, dtStamp))
            Insert(db, tnStamp, "st1", #1/1/2020#, 1, True)
            db.UpdateRecordTimeStamp(tnStamp, "WHERE Station_ID='st1'")
            Assert.Equal(1L, CLng(db.ExecuteScalar("SELECT COUNT(*) FROM {0} WHERE Create_Update IS NOT NULL", db.FullTableName(tnStamp))))
            db.DropTable(tnStamp)
            db.DropTable(tn) : db.DropTable(tnCopy)
            Assert.False(db.TableExists(tn))
        End Using
    End Sub

End Class
