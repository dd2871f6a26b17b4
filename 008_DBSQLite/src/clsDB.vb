' Implements the generic database layer for SQLite. It builds connections from DataSource,
' Password and CommandTimeout, creates the database file, maps .NET types to DbType for
' parameters, and lists tables and views from sqlite_master. VACUUM and COUNT(*) run on
' BackgroundWorkers while the calling thread blocks, sleeping 500 ms and pumping DoEvents per
' pass, until the completed handler clears IsQueryBusy. Each worker field is created per call and
' set to Nothing when it finishes, so these operations expect one call at a time.
Option Strict On
Imports System.Data.Common
Imports System.Threading.Thread
Imports System.Windows.Forms

Public Class clsDB : Inherits DBBase.clsDB

#Region ""

    ''' <summary>
    ''' CloneSelf from the base class receives the new SQLite instance, so the copy keeps the SQLite
    ''' type.
    ''' </summary>
    Public Overrides Function Clone() As DBBase.clsDB
        Dim DB As DBBase.clsDB = New clsDB()
        CloneSelf(DB)
        Return DB
    End Function

    Public Overrides Function CommandBuilder(ByVal da As DbDataAdapter) As DbCommandBuilder
        ' The adapter must be a SQLiteDataAdapter, as returned by DataAdapter; any other adapter
        ' type fails the cast.
        Return New Data.SQLite.SQLiteCommandBuilder(CType(da, Data.SQLite.SQLiteDataAdapter))
    End Function
    Public Overrides Function DataAdapter(ByVal SqlString As String) As DbDataAdapter
        ' Returns Nothing until CreateConnection has set Connection.
        If Connection Is Nothing Then Return Nothing
        Return New Data.SQLite.SQLiteDataAdapter(SqlString, CType(Connection, Data.SQLite.SQLiteConnection))
    End Function
    ''' <summary>
    ''' Only seven .NET types are accepted. For example, GetType(Long) throws. DateTime maps to
    ''' DbType.Date, and Size defaults to 0.
    ''' </summary>
    Public Overrides Function Parameter(ByRef Command As DbCommand, ByVal ParameterName As String, ByVal DataType As System.Type, Optional ByVal Size As Short = 0) As DbParameter
        Dim ParmDbType As DbType
        ' Without a connection this returns Nothing before the type is checked, so an unsupported
        ' type goes unreported in that case.
        If Connection Is Nothing Then Return Nothing
        If DataType Is GetType(String) Then
            ParmDbType = Data.DbType.String
        ElseIf DataType Is GetType(DateTime) Then
            ParmDbType = Data.DbType.Date
        ElseIf DataType Is GetType(Double) Then
            ParmDbType = Data.DbType.Double
        ElseIf DataType Is GetType(Integer) Then
            ParmDbType = Data.DbType.Int32
        ElseIf DataType Is GetType(Boolean) Then
            ParmDbType = Data.DbType.Boolean
        ElseIf DataType Is GetType(Short) Then
            ParmDbType = Data.DbType.Int16
        ElseIf DataType Is GetType(Byte()) Then
            ParmDbType = Data.DbType.Binary
        Else
            Throw New ApplicationException("Invalid type passed to Parameter")
        End If

        Dim Parm As Data.SQLite.SQLiteParameter
        ' The command must come from a SQLite connection for this cast to succeed.
        Parm = CType(Command.CreateParameter(), Data.SQLite.SQLiteParameter)
        With Parm
            .ParameterName = ParameterName
            .DbType = ParmDbType
            .Size = Size
            ' The value starts as an empty string until the caller assigns one.
            .Value = ""
        End With
        Return Parm

    End Function

    Public Overrides Sub CreateConnection()
        Try
            Dim ConnBuilder As Data.SQLite.SQLiteConnectionStringBuilder
            ConnBuilder = New Data.SQLite.SQLiteConnectionStringBuilder()
            With ConnBuilder
                .DataSource = DataSource
                ' The password is only added to the connection string when it is non-empty.
                If Not String.IsNullOrEmpty(Password) Then .Password = Password
                Connection = New Data.SQLite.SQLiteConnection(ConnBuilder.ConnectionString())
                With CType(Connection, Data.SQLite.SQLiteConnection)
                    ' The inherited CommandTimeout becomes the connection's default command
                    ' timeout.
                    .DefaultTimeout = CommandTimeout
                End With
            End With
        Catch Ex As Exception
            Throw
        End Try

    End Sub
    Public Overrides Function CreateDatabase(ByRef DatabaseName As String) As Boolean

        Try
            ' Creates an empty database file at DataSource. Any failure is rethrown to the caller.
            Data.SQLite.SQLiteConnection.CreateFile(DataSource)

            Return True
        Catch ex As Exception
            Throw
        End Try
    End Function
    Private WithEvents bwExecuteNonQuery As System.ComponentModel.BackgroundWorker
    Private RepairError As Exception
    Private Sub bwExecuteNonQuery_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles bwExecuteNonQuery.DoWork

        Dim SQL As String = CType(e.Argument, String)

        ' Runs on the worker thread. The SQL comes from the argument given to RunWorkerAsync.
        IsQueryBusy = True
        e.Result = ExecuteNonQuery(SQL)


    End Sub

    Private Sub bwExecuteNonQuery_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles bwExecuteNonQuery.RunWorkerCompleted

        ' The error is stored because RepairDatabase rethrows it on the calling thread after the
        ' loop.
        RepairError = e.Error
        IsQueryBusy = False
        With bwExecuteNonQuery
            .Dispose()
        End With
        ' The field is cleared so that the next RepairDatabase call creates a fresh worker.
        bwExecuteNonQuery = Nothing
    End Sub

    ''' <summary>
    ''' VACUUM rebuilds the SQLite file. This call blocks until the worker completes, while DoEvents
    ''' keeps the window responsive.
    ''' </summary>
    Public Overrides Sub RepairDatabase(Optional ByVal Interactive As Boolean = False)

        bwExecuteNonQuery = New ComponentModel.BackgroundWorker
        Cancelled = False
        RepairError = Nothing

        With bwExecuteNonQuery
            .WorkerReportsProgress = False
            .WorkerSupportsCancellation = True
            ' Set before the worker starts so the loop cannot see False and exit early.
            IsQueryBusy = True
            .RunWorkerAsync("VACUUM")

            Do
                Sleep(500)
                Application.DoEvents()

                ' The Cancelled flag is passed on to the worker only as a cancellation request.
                If Cancelled Then .CancelAsync()
            Loop While IsQueryBusy
            If RepairError IsNot Nothing Then Throw RepairError

        End With

    End Sub

    Private Function GetTable_ViewList(ByVal IsTable As Boolean) As List(Of String)
        Try
            If Not OpenConnection() Then Return Nothing

            Dim t As List(Of String)
            Dim oCommand As DbDataReader

            t = New List(Of String)

            ' IsTable selects 'table' or 'view'. Each name is passed through Proper before it is
            ' added to the list.
            oCommand = ExecuteReader("SELECT name FROM sqlite_master WHERE type LIKE '{0}'", IIf(IsTable, "table", "view"))
            Do While oCommand IsNot Nothing AndAlso oCommand.HasRows AndAlso oCommand.Read()
                t.Add(Proper(oCommand.GetString(0)))
            Loop
            oCommand.Close()

            Return t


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

    Private WithEvents bwGetRecordCount As System.ComponentModel.BackgroundWorker
    Private RecordCount As Integer
    Private RecordCountCommand As DbCommand
    ''' <summary>
    ''' Returns the row count, -1 if cancelled or timed out, or 0 if the connection could not be
    ''' used. This CommandTimeout parameter hides the inherited property. With 10, the check after
    ''' about 10.5 s, the 21st poll, requests cancellation.
    ''' </summary>
    Public Overrides Function GetRecordCount(ByVal TableName As String, Optional ByVal CommandTimeout As Integer = 10) As Integer

        bwGetRecordCount = New ComponentModel.BackgroundWorker
        With bwGetRecordCount
            .WorkerSupportsCancellation = True
            IsQueryBusy = True
            .RunWorkerAsync(TableName)

            Dim StartTime As Date = Now()

            Do
                Sleep(500)
                Application.DoEvents()

                If Cancelled Or Now().Subtract(StartTime).TotalSeconds > CommandTimeout Then
                    .CancelAsync()
                    ' Cancelling the command interrupts ExecuteScalar. The resulting exception is
                    ' then caught in DoWork because CancellationPending is true.
                    If RecordCountCommand IsNot Nothing Then RecordCountCommand.Cancel()
                End If
            Loop While IsQueryBusy

        End With


        Return RecordCount
    End Function
    Private Sub bwGetRecordCount_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles bwGetRecordCount.DoWork
        If Connection Is Nothing Then
            ' A Nothing result becomes 0 through CInt in the completed handler.
            e.Result = Nothing
            Exit Sub
        End If
        If Not OpenConnection() Then
            e.Result = 0
            Exit Sub
        End If

        RecordCountCommand = Connection.CreateCommand
        With RecordCountCommand
            ' The table name goes through FullTableName and is inserted into the SQL text rather
            ' than bound as a parameter.
            .CommandText = String.Format("SELECT COUNT(*) FROM {0}", FullTableName(CStr(e.Argument)))
            IsQueryBusy = True
            Try
                e.Result = .ExecuteScalar()
            Catch ex As Exception When CType(sender, System.ComponentModel.BackgroundWorker).CancellationPending
                e.Cancel = True
            End Try
        End With
    End Sub
    Private Sub bwGetRecordCount_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles bwGetRecordCount.RunWorkerCompleted

        Try
            If e.Error IsNot Nothing Then
                ' The error is rethrown, but the Finally block still clears IsQueryBusy, so the
                ' polling loop ends.
                Throw e.Error
            ElseIf e.Cancelled Then
                RecordCount = -1
            Else
                RecordCount = CInt(e.Result)
            End If
        Finally
            IsQueryBusy = False
            With bwGetRecordCount
                .Dispose()
            End With
            bwGetRecordCount = Nothing
            If RecordCountCommand IsNot Nothing Then RecordCountCommand.Dispose()
            RecordCountCommand = Nothing
            ' The connection is closed after every count, whether it succeeded, failed or was
            ' cancelled.
            If Connection IsNot Nothing Then Connection.Close()
        End Try


    End Sub

#End Region


End Class
