Imports System.Data.SqlClient
Imports System.IO
Imports FirebirdSql.Data.FirebirdClient

Partial Public MustInherit Class clsDB
    Implements IDisposable


    ' Get the set of functions valid for a specific database type.
    '
    ' Returns:  List(Of String)
    '
    ' Notes:
    ' Date      Version     Why
    ' 21-Aug-09 2.2.240     Written
    ' 26-Jan-11             Adapted to .NET
    Public Overridable Function GetStringFunctions() As Object

        ' Callers receive a List(Of String), although the declared return type is Object.
        Dim ListFunctions As New List(Of String)
        ' These four are offered for every type, and types with no case below get only these.
        ListFunctions.AddRange({"LOWER(fld)", "UPPER(fld)", "TRIM(fld)", "TRANSLATE(fld USING name)"})
        Select Case dbType

            Case enumDBType.Access
                ListFunctions.AddRange({"LEN(fld)", "SUBSTR(fld,pos,len)", "LEFT(fld,num)", "RIGHT(fld,num)", "UCASE(fld)", "LCASE(fld)"})

            Case enumDBType.MySQL
                ListFunctions.AddRange({"CONCAT(fld,str)", "REPLACE(fld,find,str)", "SUBSTRING(fld,pos,len)"})

            Case enumDBType.PostgreSQL
                ListFunctions.AddRange({"CONCAT(fld,str)", "REPLACE(fld,find,str)", "SUBSTRING(fld,pos,len)"})

            Case enumDBType.Oracle
                ListFunctions.AddRange({"LENGTH(fld)", "SUBSTR(fld,pos,len)"})

            Case enumDBType.SQLite
                ListFunctions.AddRange({"LENGTH(fld)", "REPLACE(fld,find,str)", "SUBSTR(fld,pos,len)", "INSTR(fld,str)"})

            Case enumDBType.SQL_Server, enumDBType.SQL_Server_CE
                ListFunctions.AddRange({"CONCAT(fld,str)", "LEN(fld)", "REPLACE(fld,find,str)", "SUBSTR(fld,pos,len)", "LEFT(fld,num)", "RIGHT(fld,num)"})

        End Select

        Return ListFunctions

    End Function


    ' Get a list of tables in the Database
    '
    ' Returns:  A List collection of Strings
    '
    ' Notes:
    ' Date      Version     Why
    ' 19-Jul-10             Written

    Public Overridable Function GetTableList() As List(Of String)

        Dim TableList As New List(Of String)

        LastException = Nothing

        Try

            'Connect to the database
            If Schema_Tables Is Nothing Then
                If OpenConnection() = False Then
                    Return TableList
                End If
            End If

            ' Fill the DataTable
            If (dbDatabaseName = "" OrElse dbType = enumDBType.MySQL OrElse dbType = enumDBType.Oracle) _
                Or dbType = enumDBType.SQL_Server Or dbType = enumDBType.PostgreSQL Then    ' Ignore catalog for PostgreSQL

                If Schema_Tables Is Nothing Then
                    ' Once filled, this cached schema is reused and no connection is opened, so
                    ' tables created later in this object's life do not appear; nothing in this
                    ' method refreshes it.
                    Schema_Tables = dbConnection.GetSchema("Tables")
                End If

            Else

                If Schema_Tables Is Nothing Then
                    Schema_Tables = dbConnection.GetSchema("Tables", {dbDatabaseName, TempDBName})
                End If

            End If

            ' Put all the tables into the list
            For Each oRow As DataRow In Schema_Tables.Rows

                Dim SchemaTable As String = oRow.Item("Table_Name")
                Dim IsTable As Boolean


                Select Case DatabaseType
                    Case enumDBType.Oracle
                        ' Oracle rows count as tables by owner alone, matched without regard to
                        ' case; Table_Type is not read for Oracle.
                        IsTable = DatabaseName.Equals(oRow.Item("Owner").ToString, StringComparison.OrdinalIgnoreCase)
                    Case Else
                        Dim SchemaType As String = oRow.Item("Table_Type")
                        ' Providers report ordinary tables as either TABLE or BASE TABLE, so both
                        ' are accepted; views and other types are left out.
                        IsTable = SchemaType.Equals("TABLE", StringComparison.OrdinalIgnoreCase) Or SchemaType.Equals("BASE TABLE", StringComparison.OrdinalIgnoreCase)

                        ' Exclude Schema Tables (SQL Server)
                        Dim sTableSchema As String = ""
                        ' Not every provider returns a Table_Schema column.
                        If Schema_Tables.Columns.Contains("Table_Schema") Then
                            sTableSchema = TestNull(oRow.Item("Table_Schema"), "")
                        End If
                        If sTableSchema.Equals("SYS", StringComparison.OrdinalIgnoreCase) Then
                            IsTable = False
                        End If

                        ' Exclude pga's tables from PostgreSQL results
                        If DatabaseType = enumDBType.PostgreSQL And SchemaTable.ToUpper.StartsWith("PGA_") Then
                            IsTable = False
                        End If
                End Select

                If IsTable Then
                    TableList.Add(Proper(SchemaTable))
                End If

            Next oRow

            Return TableList

        Catch oExcept As Exception
            ' Errors are recorded in LastException and the rows gathered so far are returned,
            ' whereas GetViewList rethrows.
            LastException = oExcept
            Return TableList

        Finally
            'Disconnect from database
            If dbConnection IsNot Nothing Then
                ' This also runs when the cached schema was used and nothing was opened; Close is
                ' allowed on a connection that is already closed.
                dbConnection.Close()
            End If

        End Try

    End Function


    ' Get a list of tables and views in the Database
    '
    ' Returns:  A List collection of Strings
    '
    ' Notes:
    ' Date      Version     Why
    ' 1-Jun-12              Written

    Public Function GetTableViewList() As List(Of String)

        Dim TableViewList As List(Of String) = GetTableList()
        If TableViewList IsNot Nothing Then
            ' GetViewList clears LastException on entry, so a table-listing error is no longer
            ' visible after this call, and view-listing exceptions reach the caller.
            Dim ViewList As List(Of String) = GetViewList()
            If ViewList IsNot Nothing Then TableViewList.AddRange(ViewList)
        End If
        Return TableViewList

    End Function


    ' Get a valid object name.  All DBs are handled a little differently.  For example, some DBs might not like spaces in tbl or
    ' fld names.
    '
    ' Parameter List:
    ' -strObjectName  the original object name
    '
    ' Returns:  A string object
    '
    ' Notes:
    ' Date      Version     Why
    ' 26-Feb-08 1.0.5779    Written
    ' 28-Feb-08 1.0.5785    Added MySQL
    ' 2-Jun-08  1.0.5862    Allow for MySQL tables starting with Numbers
    ' 21-Aug-09 2.2.244     Allow capital letter A-Z in all major db types if string starts with a number
    ' 31-Dec-09 2.3.68      Changed DBase table name length limit to 10
    ' 20-Oct-14  6.1.0.11   Reserved names such as BEGIN are quoted
    ' 3-Apr-17   6.1.1.18   Names surrounded with brackets shouldn't have the brackets changed.

    Public Function GetValidObjectName(ObjectName As String) As String

        Dim strInvalidChars As String = ""
        Dim intMaxLength As Integer = 0
        Dim CanStartWithNumber As Boolean = False
        Dim IsFileDB As Boolean = False

        ' Remove any brackets around the name.
        ObjectName = RemoveBrackets(ObjectName)

        ' Database dependent rules
        Select Case Me.dbType

            ' Every type passed here must set intMaxLength above zero, because the truncation
            ' below would otherwise empty the name.
            Case enumDBType.Firebird, enumDBType.Firebird_Embedded
                strInvalidChars = "`~!%^&*()-=+[{]} \|;:'"",<.>/? "
                'Max length of 31 characters
                intMaxLength = 31
                CanStartWithNumber = False
                IsFileDB = False

            Case enumDBType.SQLite
                strInvalidChars = "`~!%^&*()-=+[{]}\|;:'"",<.>/? "
                intMaxLength = 128
                CanStartWithNumber = False
                IsFileDB = False

            Case enumDBType.SQL_Server, enumDBType.SQL_Server_CE
                strInvalidChars = "`~!%^&*()-=+[{]}\|;:'"",<.>/? "
                intMaxLength = 128
                CanStartWithNumber = False
                IsFileDB = False

            Case enumDBType.Oracle
                ' Apparently Oracle will allow the # and $ character in a table name in queries, if the name is surrounded in double quotes
                strInvalidChars = "`~!@#$%^&*()-=+[{]}\|;:'"",<.>/? "

                ' Max length of 30 characters
                intMaxLength = 30
                ' Cannot start with a number
                CanStartWithNumber = False
                IsFileDB = False

            Case enumDBType.PostgreSQL
                ' Apparently PostgreSQL can have a $ in a name.
                strInvalidChars = "`~!@#$%^&*()-=+[{]}\|;:'"",<.>/? "
                'Max length of 63 characters for version 8 and higher, 31 for lower
                intMaxLength = 63
                ' Cannot start with a number
                CanStartWithNumber = False
                IsFileDB = False

            Case enumDBType.MySQL
                ' Space is accepted if referenced by ObjectName surrounded with backticks "`"
                strInvalidChars = "`~!%^&*()-=+[{]}\|;:'"",<.>/? "
                'Max length of 64 characters
                intMaxLength = 64
                ' Can start with a number
                CanStartWithNumber = True
                IsFileDB = False

            Case enumDBType.Access, enumDBType.Excel, enumDBType.Text, enumDBType.CSV
                strInvalidChars = "`|#*.!"
                'Max length of 64 characters
                intMaxLength = 64
                ' Can start with a number
                CanStartWithNumber = True
                IsFileDB = True

            Case enumDBType.DBase
                strInvalidChars = "`|#*.! "
                'Max length of 10 characters prior to DBaseVII
                intMaxLength = 10
                ' Can start with a number
                CanStartWithNumber = True
                IsFileDB = True

            Case enumDBType.Paradox
                strInvalidChars = "`|#*.!)("
                'Max length of 25 characters for Standard Paradox v3.5 and lower, 64 for unicode v7
                intMaxLength = 25
                ' Can start with a number
                CanStartWithNumber = True
                IsFileDB = True

        End Select

        ' Make specified replacements for all db type
        ObjectName = ObjectName.Trim

        'Make sure the result is not blank.  If it is, use a default table name.
        If ObjectName = "" Then
            ' This runs before the replacements, so a name made only of invalid characters, such
            ' as "!!", becomes "__" rather than NewTable, and then "A__" where a letter must come
            ' first.
            ObjectName = "NewTable"
        End If

        ' Replace all invalid chars with underscores.
        For Each c As Char In strInvalidChars.ToCharArray
            ObjectName = ObjectName.Replace(c, "_")
        Next

        ' Truncate to the maximum length.
        ObjectName = ObjectName.Substring(0, Math.Min(ObjectName.Length, intMaxLength))

        If CanStartWithNumber Then
            ' A fully numeric name gets a leading letter, unless the database is file based
            If (Not IsFileDB) AndAlso IsNumeric(ObjectName) Then ObjectName = "A" & ObjectName
        Else
            ' The new string must start with a letter
            Dim strTemp As String = ObjectName.Substring(0, 1).ToUpper
            ' Only A to Z count as a valid first letter; for example, SQL Server "2019 data"
            ' becomes "2019_data" and then "A2019_data".
            If strTemp.ToUpper < "A" Or strTemp.ToUpper > "Z" Then ObjectName = "A" & ObjectName
        End If

        ' If the object is named using a reserved word, quote it.
        If GetReservedWords().Contains(ObjectName.ToUpper) Then
            Select Case Me.DatabaseType
                Case clsDB.enumDBType.Oracle, clsDB.enumDBType.Firebird, clsDB.enumDBType.Firebird_Embedded, clsDB.enumDBType.PostgreSQL
                    ObjectName = """" & ObjectName & """"
                Case clsDB.enumDBType.MySQL
                    ObjectName = "`" & ObjectName & "`"
                Case Else
                    ' SQL Server, SQLite and the file databases all use square brackets.
                    ObjectName = "[" & ObjectName & "]"
            End Select


        End If

        ' Return this new string.
        Return ObjectName

    End Function


    ' Get a list of views in the Database
    '
    ' Returns:  A List collection of Strings
    '
    ' Notes:
    ' Date      Version     Why
    ' 25-Oct-09 2.3.7       Written

    Public Overridable Function GetViewList() As List(Of String)

        Try
            LastException = Nothing

            'Connect to the database
            If OpenConnection() = False Then Return Nothing

            ' Views are not supported in SSCE and Excel
            If dbType = enumDBType.SQL_Server_CE Or dbType = enumDBType.Excel Or dbType = enumDBType.CSV _
                    Or dbType = enumDBType.DBase Or dbType = enumDBType.Paradox Or dbType = enumDBType.Text Then
                ' The connection is already open here; the Finally block still closes it after
                ' this early return.
                Return New List(Of String)
            End If

            ' Fill the DataTable
            If (dbDatabaseName = "" OrElse dbType = enumDBType.MySQL OrElse dbType = enumDBType.Oracle _
                OrElse dbType = enumDBType.PostgreSQL) Then    ' Ignore catalog for PostgreSQL

                If Schema_Views Is Nothing Then
                    Schema_Views = dbConnection.GetSchema("Views")
                End If

            Else

                If Schema_Views Is Nothing Then
                    Schema_Views = dbConnection.GetSchema("Views", {dbDatabaseName})
                End If

            End If

            ' Put all the views into the list
            Dim sView As String = ""
            Select Case dbType
                Case enumDBType.SQLite, enumDBType.SQL_Server, enumDBType.SQL_Server_CE
                    ' These providers name the view column View_Name; the others return it as
                    ' Table_Name.
                    sView = "View_Name"
                Case Else
                    sView = "Table_Name"
            End Select

            Dim lstViews As New List(Of String)
            For Each oRow As DataRow In Schema_Views.Rows
                Dim sViewName As String = oRow.Item(sView)
                Dim sSchema As String = ""
                If Schema_Views.Columns.Contains("Table_Schema") Then ' Not all providers return this column
                    ' TestNull turns a null schema into an empty string so the SYS comparison
                    ' below cannot fail.
                    sSchema = TestNull(oRow.Item("Table_Schema"), "")
                End If
                ' Exclude SYS schema tables (System views)
                If Not sSchema.Equals("SYS", StringComparison.OrdinalIgnoreCase) Then
                    lstViews.Add(Proper(sViewName))
                End If
            Next oRow

            Return lstViews

        Catch oExcept As Exception
            LastException = oExcept
            ' The exception is recorded and then passed on, so callers see both.
            Throw

        Finally
            'Disconnect from database
            If dbConnection.State <> ConnectionState.Closed Then
                dbConnection.Close()
            End If

        End Try

    End Function


    ' Checks a connection to see if the CREATE or RENAME TABLE command is allowed
    '
    ' Returns:  Boolean
    '
    ' Notes:
    ' Date      Version     Why
    ' 31-Jul-09 2.2.228     Written
    ' 18Jun11   4.3.3       Only delete table if it still exists
    <DebuggerStepThrough()>
    Public Function HasTablePermissions() As Boolean

        Select Case dbType

            Case enumDBType.SQL_Server, enumDBType.Oracle, enumDBType.Firebird, enumDBType.MySQL, enumDBType.PostgreSQL

                ' Test Connection
                If TestConnectionQuick(5) = False Then Return False

                Try

                    ' Delete tables if they exist
                    If TableExists("WRDBTestTable1") Then
                        ' Leftover test tables are removed first so that an earlier run cannot
                        ' make CREATE or the rename fail.
                        ExecuteNonQuery(String.Format("DROP TABLE {0}", "WRDBTestTable1"))
                    End If
                    If TableExists("WRDBTestTable2") Then
                        ExecuteNonQuery(String.Format("DROP TABLE {0}", "WRDBTestTable2"))
                    End If

                    ' Create the test table
                    ExecuteNonQuery(String.Format("CREATE TABLE {0} (TestCol VARCHAR(255))", "WRDBTestTable1"))

                    ' Test the table rename
                    Select Case dbType
                        Case enumDBType.SQL_Server
                            ' SQL Server renames through sp_rename instead of ALTER TABLE RENAME
                            ' TO.
                            ExecuteNonQuery(String.Format("sp_RENAME '{0}','{1}'", "WRDBTestTable1", "WRDBTestTable2"))
                        Case Else
                            ExecuteNonQuery(String.Format("ALTER TABLE {0} RENAME TO {1}", "WRDBTestTable1", "WRDBTestTable2"))
                    End Select

                    ' The Finally block still runs after this return and drops whichever test
                    ' table exists.
                    Return True

                Catch exc As Exception
                    ' A failure at any step, including dropping a leftover table, is reported as
                    ' missing permission.
                    Return False

                Finally
                    Try   ' Basically ignore any errors here.
                        ' Only one of the two tables exists at this point, so one of these drops
                        ' is expected to fail and is ignored.
                        ExecuteNonQuery(String.Format("DROP TABLE {0}", "WRDBTestTable1"))
                    Catch exc As Exception
                    End Try

                    Try
                        ExecuteNonQuery(String.Format("DROP TABLE {0}", "WRDBTestTable2"))
                    Catch exc As Exception
                    End Try

                End Try

            Case Else
                ' Types not listed are reported as permitted without any test.
                Return True

        End Select

    End Function


    ' Checks a connection to see if the CREATE VIEW command is allowed
    '
    ' Returns:  Boolean
    '
    ' Notes:
    ' Date      Version     Why
    ' 31-Jul-09 2.2.228     Written
    <DebuggerStepThrough()>
    Public Function HasViewPermissions() As Boolean

        Select Case dbType

            Case enumDBType.SQL_Server, enumDBType.Oracle, enumDBType.Firebird, enumDBType.MySQL, enumDBType.PostgreSQL

                ' Test Connection
                If TestConnectionQuick(5) = False Then Return False

                Try
                    'Delete test view if it exists
                    If ViewExists("WRDBTestView") Then
                        ExecuteNonQuery("DROP VIEW {0}", "WRDBTestView")
                    End If

                    ' A table is needed to create the test view
                    Dim lstTables As List(Of String) = GetTableList()
                    ' A database with no tables reports no view permission, because the test view
                    ' must select from an existing table.
                    If lstTables.Count = 0 Then Return False

                    Dim sTable As String = lstTables.Item(0)
                    ' The first listed table is used only as a source for the view, and the view
                    ' is dropped straight away.
                    ExecuteNonQuery("CREATE VIEW {0} AS (SELECT * FROM {1})", "WRDBTestView", sTable)
                    ExecuteNonQuery("DROP VIEW {0}", "WRDBTestView")
                    Return True

                Catch exc As Exception
                    Return False

                End Try

            Case Else
                ' Types not listed are reported as permitted without any test.
                Return True

        End Select

    End Function

End Class
