' Provides the SQLite back end for clsDB by loading System.Data.SQLite at run time and creating
' its connection, adapter, command builder and parameter objects through reflection and late
' binding. The constructor must load the assembly first, because every other member creates
' objects through SQLiteAssembly. Repair runs VACUUM on a BackgroundWorker while the calling
' thread polls IsQueryBusy, pumps messages and raises progress. The record-count worker opens the
' connection in DoWork, and its completion handler closes it and stores the result in RecordCount.
Imports System.Data.Common
Imports System.Reflection
Imports System.IO
Imports System.ComponentModel

Public Class clsDBSQLite
    Inherits clsDB

    Private Const SQLiteName As String = "System.Data.SQLite"
    Private SQLiteAssembly As Assembly = Nothing
    ''' <summary>
    ''' The member name is prefixed with the namespace, and the type name is matched ignoring case.
    ''' With no arguments the parameterless constructor is used; otherwise the constructor matching
    ''' args is chosen. Assembly.CreateInstance returns Nothing when the type is not found.
    ''' </summary>
    Private Function CreateInstance(MemberName As String, ParamArray args() As Object) As Object
        If args.Length = 0 Then
            CreateInstance = SQLiteAssembly.CreateInstance(String.Format("{0}.{1}", SQLiteName, MemberName), True)
        Else
            CreateInstance = SQLiteAssembly.CreateInstance(String.Format("{0}.{1}", SQLiteName, MemberName), True, BindingFlags.CreateInstance, Nothing, args, Nothing, Nothing)
        End If
    End Function

    Public Sub New()
        Dim libPath As String = IO.Path.Combine(DLLPath, "x86")
        ' The assembly's bitness must match the running process, so the x64 copy is loaded only in
        ' a 64-bit process and the x86 copy otherwise. The native library is looked for beside it.
        If Is64BitProcess() Then
            libPath = IO.Path.Combine(DLLPath, "x64")
        End If
        Dim libFile As String = IO.Path.Combine(libPath, "System.Data.SQLite.dll")
        ' The constructor throws when the file is missing, so no instance exists with an unloaded
        ' assembly.
        If Not My.Computer.FileSystem.FileExists(libFile) Then
            Throw New DbSqlException(String.Format("The library for SQLite could not be found ({0}); please place the required library in the path.", libFile.Replace("\", "\\")))
        Else
            SQLiteAssembly = Assembly.LoadFile(libFile)
        End If
    End Sub

    Public Overrides Function Clone() As clsDB
        ' The new instance loads the library again in its own constructor, and CloneSelf then
        ' copies this instance's settings into it.
        Clone = New clsDBSQLite
        CloneSelf(Clone)
    End Function

    Public Overrides Function CommandBuilder(da As DbDataAdapter) As DbCommandBuilder
        Return CType(CreateInstance("SQLiteCommandBuilder", da), DbCommandBuilder)
    End Function

    Public Overrides Function DataAdapter(SqlString As String) As DbDataAdapter
        ' Callers get Nothing instead of an adapter until a connection has been created.
        If Connection Is Nothing Then
            Return Nothing
        Else
            Return CType(CreateInstance("SQLiteDataAdapter", SqlString, Connection), DbDataAdapter)
        End If
    End Function

    ''' <summary>
    ''' Maps the .NET type to a DbType and throws for any type not listed. For example,
    ''' GetType(Integer) gives Int32 with the Size passed in, while Byte() gives Binary with Size
    ''' forced to Integer.MaxValue.
    ''' </summary>
    Public Overrides Function Parameter(ByRef Command As DbCommand, ParameterName As String, DataType As Type, Optional Size As Integer = 0) As System.Data.Common.DbParameter
        If Connection Is Nothing Then
            Return Nothing
        Else
            Dim DbType As DbType
            If DataType Is GetType(String) Then
                DbType = DbType.String
            ElseIf DataType Is GetType(Date) Then
                DbType = DbType.Date
            ElseIf DataType Is GetType(Double) Then
                DbType = DbType.Double
            ElseIf DataType Is GetType(Integer) Then
                DbType = DbType.Int32
            ElseIf DataType Is GetType(Boolean) Then
                DbType = DbType.Boolean
            ElseIf DataType Is GetType(Short) Then
                DbType = DbType.Int16
            ElseIf DataType Is GetType(Byte()) Then
                DbType = DbType.Binary
                Size = Integer.MaxValue
            Else
                Throw New ApplicationException("Invalid type passed to Parameter")
            End If
            ' P is declared Object, so the property sets below are late-bound. Value starts as
            ' DBNull until the caller assigns one.
            Dim P As Object = Command.CreateParameter()
            With P
                .ParameterName = ParameterName
                .DbType = DbType
                .Size = Size
                .Value = DBNull.Value
            End With
            Parameter = CType(P, DbParameter)
        End If
    End Function

    Public Overrides Sub CreateConnection()
        Try
            With CreateInstance("SQLiteConnectionStringBuilder")
                .DataSource = DataSource
                ' A Password key is added only when a password is set, so files without a password
                ' get a connection string without one.
                If Not String.IsNullOrEmpty(Password) Then
                    .Password = Password
                End If
                Connection = CType(
                                   CreateInstance("SQLiteConnection", .ConnectionString),
                                   DbConnection)
            End With
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Overrides Function CreateDatabase(ByRef DatabaseName As String) As Boolean
        Try
            ' CreateFile is static, so it is invoked with no target. It creates the file named by
            ' DataSource.
            Dim mi As MethodInfo = SQLiteAssembly.GetType(SQLiteName & ".SQLiteConnection").GetMethod("CreateFile")
            Dim args() As Object = {DataSource}
            mi.Invoke(Nothing, args)
            Return True
        Catch ex As Exception
            Throw
        End Try
    End Function

#Region "Repair Database"
    Private WithEvents bwExecuteNonQuery As BackgroundWorker
    Private RepairError As Exception
    Private Sub bwExecuteNonQuery_DoWork(sender As Object, e As DoWorkEventArgs) Handles bwExecuteNonQuery.DoWork
        Dim SqlString As String = CType(e.Argument, String)
        ' Runs on the worker thread, and the result of the statement becomes e.Result.
        IsQueryBusy = True
        e.Result = ExecuteNonQuery(SqlString)
    End Sub
    Private Sub bwExecuteNonQuery_RunWorkerCompleted(sender As Object, e As RunWorkerCompletedEventArgs) Handles bwExecuteNonQuery.RunWorkerCompleted
        ' The error is kept so that RepairDatabase can rethrow it on the calling thread once
        ' polling stops.
        RepairError = e.Error
        IsQueryBusy = False
        bwExecuteNonQuery.Dispose()
        bwExecuteNonQuery = Nothing
    End Sub

    Public Overrides Sub RepairDatabase(Optional Interactive As Boolean = False)
        ' Repairing a SQLite database
        bwExecuteNonQuery = New BackgroundWorker
        Cancelled = False
        RepairError = Nothing
        With bwExecuteNonQuery
            .WorkerReportsProgress = False
            .WorkerSupportsCancellation = True
            IsQueryBusy = True
            ' VACUUM rebuilds the database file. IsQueryBusy is set before the worker starts so
            ' that the loop below cannot exit before DoWork runs.
            .RunWorkerAsync("VACUUM")
            Dim Progress As Integer = 0
            Do
                System.Threading.Thread.Sleep(500)
                ' DoEvents lets pending messages, including the worker's completion, be processed;
                ' that completion clears IsQueryBusy and ends the loop.
                Application.DoEvents()
                ' DoWork never checks CancellationPending, so the loop still waits for VACUUM to
                ' finish.
                If Cancelled Then .CancelAsync()
                ' The duration is unknown, so progress cycles from 0 to 99; for example, the 150th
                ' pass reports 49.
                RaiseProgress(Progress Mod 100, 100L, "Repairing...")
                Progress += 1
            Loop While IsQueryBusy
            If RepairError IsNot Nothing Then Throw RepairError
        End With
    End Sub
#End Region

#Region "Get Table/View List"
    Private Function GetTable_ViewList(IsTable As Boolean) As List(Of String)
        Dim Reader As DbDataReader = Nothing
        Try
            ' Even this early return passes through Finally, so CloseConnection still runs.
            If Not OpenConnection() Then Return Nothing
            Dim Result As New List(Of String)
            ' sqlite_master lists one row per schema object, and its type column selects tables or
            ' views.
            Reader = ExecuteReader("SELECT name FROM sqlite_master WHERE type LIKE '{0}'", IIf(IsTable, "table", "view"))
            Do While Reader IsNot Nothing AndAlso Reader.Read
                Result.Add(Proper(Reader.GetString(0)))
            Loop
            Return Result
        Catch ex As Exception
            Throw
        Finally
            If Reader IsNot Nothing Then Reader.Close()
            CloseConnection()
        End Try
    End Function

    Public Overrides Function GetTableList() As List(Of String)
        Return GetTable_ViewList(True)
    End Function

    Public Overrides Function GetViewList() As List(Of String)
        Return GetTable_ViewList(False)
    End Function
#End Region

#Region "Get Record Count"
    Private WithEvents bwGetRecordCount As BackgroundWorker
    Private RecordCount As Integer
    Private Sub bwGetRecordCount_DoWork(sender As Object, e As DoWorkEventArgs) Handles bwGetRecordCount.DoWork
        ' Gives Nothing when there is no connection and 0 when the connection cannot be opened.
        If Connection Is Nothing Then e.Result = Nothing : Exit Sub
        If Not OpenConnection() Then e.Result = 0 : Exit Sub
        Dim SqlCommand As DbCommand = Connection.CreateCommand
        SqlCommand.CommandText = String.Format("SELECT COUNT(*) FROM {0}", FullTableName(CType(e.Argument, String)))
        IsQueryBusy = True
        e.Result = SqlCommand.ExecuteScalar()
    End Sub
    Private Sub bwGetRecordCount_RunWorkerCompleted(sender As Object, e As RunWorkerCompletedEventArgs) Handles bwGetRecordCount.RunWorkerCompleted
        IsQueryBusy = False
        bwGetRecordCount.Dispose() : bwGetRecordCount = Nothing
        ' DoWork opened the connection, so it is closed here once the worker has finished.
        If Connection IsNot Nothing Then Connection.Close()
        ' The connection is already closed before an error is rethrown. A cancelled run stores -1,
        ' and a Nothing result converts to 0.
        If e.Error IsNot Nothing Then Throw e.Error
        If e.Cancelled Then
            RecordCount = -1
        Else
            RecordCount = CType(e.Result, Integer)
        End If
    End Sub
#End Region


End Class
