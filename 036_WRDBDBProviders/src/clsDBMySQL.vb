' Gives the clsDB base a MySQL back end: it builds connections, data adapters, command builders
' and typed parameters from the inherited DataSource, DatabaseName, UserName and Password
' settings, and answers schema questions by querying information_schema through the inherited
' ExecuteReader and ExecuteScalar. CreateConnection has to run first, because DataAdapter and
' Parameter return Nothing while Connection is unset. The column, index and table lists call
' OpenConnection before they query. Any name written as "db.table" is split into schema and table;
' a plain name is looked up in DatabaseName.
Imports System.Data.Common
Imports System.Data
Imports MySql.Data.MySqlClient

Public Class clsDBMySQL
    Inherits clsDB

    Public Overrides Function Clone() As clsDB
        ' A new clsDBMySQL is created and handed to the base CloneSelf, so the clone keeps the
        ' MySQL type rather than becoming a plain clsDB.
        Dim db As clsDB = New clsDBMySQL
        MyBase.CloneSelf(db)
        Return db
    End Function

    Public Overrides Function CommandBuilder(ByVal da As System.Data.Common.DbDataAdapter) As System.Data.Common.DbCommandBuilder
        Return New MySqlCommandBuilder(da)
    End Function

    Public Overrides Function DataAdapter(ByVal SqlString As String) As System.Data.Common.DbDataAdapter
        If Connection Is Nothing Then Return Nothing
        Return New MySqlDataAdapter(SqlString, Connection)
    End Function

    Public Overrides Function Parameter(ByRef Command As DbCommand, ByVal ParameterName As String, ByVal DataType As System.Type, Optional ByVal Size As Integer = 0) As System.Data.Common.DbParameter
        If Connection Is Nothing Then Return Nothing
        Dim mDBT As MySqlDbType
        ' Each supported .NET type maps to one MySqlDbType, chosen by exact type identity, so a
        ' subclass or a nullable type does not match.
        If DataType Is GetType(String) Then
            mDBT = MySqlDbType.VarChar
        ElseIf DataType Is GetType(DateTime) Then
            mDBT = MySqlDbType.DateTime
        ElseIf DataType Is GetType(Double) Then
            mDBT = MySqlDbType.Double
        ElseIf DataType Is GetType(Integer) Then
            mDBT = MySqlDbType.Int32
        ElseIf DataType Is GetType(Boolean) Then
            ' Boolean is sent as a single byte and Double as Double. Any other type throws.
            mDBT = MySqlDbType.Byte
        ElseIf DataType Is GetType(Short) Then
            mDBT = MySqlDbType.Int16
        Else
            Throw New ApplicationException("Invalid type passed to Parameter")
        End If
        ' The result is held as a MySqlParameter, so Command has to be a MySQL command.
        Dim p As MySqlParameter = Command.CreateParameter
        With p
            .ParameterName = ParameterName
            .MySqlDbType = mDBT
            ' A Size of 0 (the default) leaves the provider's own size in place.
            If Size > 0 Then .Size = Size
            ' The value starts as an empty string whatever the mapped type is.
            .Value = ""
        End With
        Return p
    End Function

    Public Overrides Sub CreateConnection()
        Try
            ' This only builds and stores the connection; nothing here opens it.
            Dim csb As New MySqlConnectionStringBuilder
            With csb
                .Server = DataSource
                .Database = DatabaseName
                .UserID = UserName
                .Password = Password
                Connection = New MySqlConnection(csb.ConnectionString)
            End With
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Overrides Function CreateDatabase(ByRef DatabaseName As String) As Boolean
        Dim csb As New MySqlConnectionStringBuilder
        With csb
            .Server = DataSource
            ' The database name is left blank because the target database does not exist yet, so
            ' the connection goes to the server alone.
            .Database = ""
            .UserID = UserName
            .Password = Password
            Dim cn As New MySqlConnection(csb.ConnectionString)
            ' Backticks in the name are doubled so it stays one quoted identifier, e.g. a`b
            ' becomes `a``b`.
            Dim cm As New MySqlCommand("CREATE DATABASE `" & DatabaseName.Replace("`", "``") & "`", cn)
            Try
                cn.Open()
                cm.ExecuteNonQuery()
                Return True
            Catch ex As Exception
                ' Every failure is rethrown wrapped with the database name, so this function
                ' either returns True or throws and never returns False.
                Throw New ApplicationException("Unable to create MySQL database: " & DatabaseName, ex)
            Finally
                ' The Finally block disposes the command and closes the connection on success and
                ' on failure alike.
                cm.Dispose()
                cn.Close()
                cn.Dispose()
            End Try
        End With
    End Function

    ''' <summary>
    ''' Backslashes and single quotes are doubled for use inside a quoted SQL string, e.g. O'Brien\x
    ''' becomes O''Brien\\x; Nothing is returned unchanged.
    ''' </summary>
    Private Shared Function SqlLiteral(ByVal Value As String) As String
        If Value Is Nothing Then Return Value
        Return Value.Replace("\", "\\").Replace("'", "''")
    End Function

    Public Overrides Function GetColumnList(ByVal TableName As String) As List(Of String)
        Try
            If OpenConnection() = False Then Return Nothing
            Dim tc As New List(Of String)
            Dim dbName As String = DatabaseName
            Dim tbName As String = TableName
            ' Only the first two dot-separated parts are used, so "a.b.c" gives schema a and table
            ' b.
            If TableName.Contains(".") Then
                dbName = TableName.Split(CChar("."))(0)
                tbName = TableName.Split(CChar("."))(1)
            End If
            ' The names are matched with LIKE rather than =, so % and _ inside them behave as
            ' wildcards.
            Using rdr As DbDataReader = Me.ExecuteReader(String.Format("SELECT column_name FROM information_schema.columns " & _
                                                                      "WHERE table_name LIKE '{0}' AND table_schema LIKE '{1}'", _
                                                                      SqlLiteral(tbName), SqlLiteral(dbName)), CommandBehavior.Default)
            While Not rdr Is Nothing AndAlso rdr.HasRows AndAlso rdr.Read
                ' Column names are upper-cased, so callers should compare them in upper case.
                tc.Add(rdr.GetString(0).ToUpper)
            End While
            End Using
            Return tc
        Catch ex As Exception
            Throw
        Finally
        End Try
    End Function

    Public Overrides Function GetIndexList(ByVal TableName As String) As List(Of String)
        Try
            If OpenConnection() = False Then Return Nothing
            Dim ti As New List(Of String)
            Dim dbName As String = DatabaseName
            Dim tbName As String = TableName
            If TableName.Contains(".") Then
                dbName = TableName.Split(CChar("."))(0)
                tbName = TableName.Split(CChar("."))(1)
            End If
            ' information_schema.statistics has one row per column of each index, so a composite
            ' index adds several names and a column that sits in two indexes appears twice.
            Using rdr As DbDataReader = Me.ExecuteReader(String.Format("SELECT column_name FROM information_schema.statistics " & _
                                                                      "WHERE table_name LIKE '{0}' AND table_schema LIKE '{1}'", _
                                                       SqlLiteral(tbName), SqlLiteral(dbName)), CommandBehavior.Default)
            While Not rdr Is Nothing AndAlso rdr.HasRows AndAlso rdr.Read
                ti.Add(rdr.GetString(0).ToUpper)
            End While
            End Using
            Return ti
        Catch ex As Exception
            Throw
        Finally
        End Try
    End Function

    Private Function GetTable_ViewList(ByVal IsTable As Boolean) As List(Of String)
        Try
            If OpenConnection() = False Then Return Nothing
            ' These Static locals live on for each instance between calls; the one-day-old start
            ' time makes the first call query the server.
            Static TableListLastTime As DateTime = Now.AddDays(-1)
            Static Tables As New List(Of String)
            Static Views As New List(Of String)
            ' A call within one second of the last refresh returns the cached list objects
            ' themselves, and the next refresh clears and refills those same objects.
            If Now.Subtract(TableListLastTime).TotalSeconds < 1 Then Return If(IsTable, Tables, Views)
            Tables.Clear()
            Views.Clear()
            For dbIndex As Integer = 1 To 2
                ' The first pass lists DatabaseName and the second lists TempDBName, so both lists
                ' mix objects from the two schemas.
                Using rdr As DbDataReader = Me.ExecuteReader("SELECT table_name,table_type FROM information_schema.tables " & _
                                                           "WHERE table_schema LIKE '{0}'", _
                                                           Choose(dbIndex, DatabaseName, TempDBName))
                Dim tbName, tbType As String
                While Not rdr Is Nothing AndAlso rdr.HasRows AndAlso rdr.Read
                    tbName = Proper(rdr.GetString(0))
                    tbType = rdr.GetString(1)
                    ' table_type is compared without regard to case, and rows that are neither
                    ' "Base Table" nor "View" are skipped.
                    If String.Compare(tbType, "Base Table", True) = 0 Then
                        Tables.Add(tbName)
                    ElseIf String.Compare(tbType, "View", True) = 0 Then
                        Views.Add(tbName)
                    End If
                End While
                End Using
            Next
            ' The time stamp is updated only after both schemas have been read; if reading throws,
            ' the next call queries again.
            TableListLastTime = Now
            Return IIf(IsTable, Tables, Views)
        Catch ex As Exception
            Throw
        Finally
        End Try
    End Function

    Public Overrides Function GetTableList() As List(Of String)
        Return GetTable_ViewList(True)
    End Function

    Public Overrides Function GetViewList() As List(Of String)
        Return GetTable_ViewList(False)
    End Function

    Public Overrides Function GetRecordCount(ByVal TableName As String, ByVal CommandTimeout As Integer) As Integer
        ' The COUNT(*) scalar is converted to Integer; TableName is passed as a format argument as
        ' given, without SqlLiteral.
        Return CType(ExecuteScalar("SELECT COUNT(*) FROM {0}", TableName), Integer)
    End Function

    Private Function Table_ViewExists(ByVal Name As String, ByVal IsTable As Boolean) As Boolean
        Dim dbName As String = DatabaseName
        Dim vwName As String = Name
        If Name.Contains(".") Then
            dbName = Name.Split(CChar("."))(0)
            vwName = Name.Split(CChar("."))(1)
        End If
        ' The result is True when at least one information_schema row matches the schema, the name
        ' and the type; the table_type pattern is "Base Table" for tables and "View" for views.
        Return ExecuteScalar("SELECT COUNT(*) FROM information_schema.tables WHERE table_schema LIKE '{0}'" & _
                                                                                " AND table_name LIKE '{1}'" & _
                                                                                " AND table_type LIKE '{2}'", _
                             SqlLiteral(dbName), SqlLiteral(vwName), IIf(IsTable, "Base Table", "View")) <> 0
    End Function

    Public Overrides Function TableExists(ByVal TableName As String) As Boolean
        Return Table_ViewExists(TableName, True)
    End Function

    Public Overrides Function ViewExists(ByVal ViewName As String) As Boolean
        Return Table_ViewExists(ViewName, False)
    End Function

End Class
