' Firebird-specific database layer that specializes the base DB class for client-server and
' embedded Firebird. Choosing the embedded type checks that the native engine files sit beside
' this assembly and copies any missing ones into the application folder. CreateConnection builds
' the connection from DataSource, DatabaseName and the credentials according to that type.
' DataAdapter and Parameter return Nothing until Connection is set. RepairDatabase rebuilds an
' embedded database by a backup and restore through a temporary file, waiting on a shared flag
' that the service output handler raises.
Option Explicit On
Option Strict On
Imports DBBase
Imports FirebirdSql.Data.FirebirdClient
Imports System.Data.Common
Public Class clsDB
    Inherits DBBase.clsDB
    ''' <summary>
    ''' Cleared by RepairDatabase before each Execute and set by FirebirdBackupDone, which ends the
    ''' matching wait loop.
    ''' </summary>
    Private FirebirdBackupFlag As Boolean
    Public Overrides Property DatabaseType() As clsDB.enumDBType
        Get
            Return MyBase.DatabaseType
        End Get
        Set(ByVal value As clsDB.enumDBType)
            MyBase.DatabaseType = value

            ' Tests the value just stored in the base class, so other database types skip all file
            ' handling.
            If DatabaseType = DBBase.clsDB.enumDBType.Firebird_Embedded Then
                ' DeployFolder is where this assembly was loaded from and InstallFolder is the
                ' application directory. When both are the same folder, the copy loop finds every
                ' file and copies nothing.
                Dim DeployFolder As String = IO.Path.GetDirectoryName(System.Reflection.Assembly.GetExecutingAssembly.Location)
                Dim InstallFolder As String = My.Application.Info.DirectoryPath
                Dim datafiles() As String = {"fbembed.dll", "icudt30.dll", "icuin30.dll", "icuuc30.dll", _
                                              "firebird.conf", "firebird.msg"}
                Dim Successful As Boolean = True
                For Each f As String In datafiles
                    ' One missing file stops the check at once, and the exception then lists all
                    ' six names.
                    If my.Computer.FileSystem.FileExists(DeployFolder & "\" & f) = False Then
                        Successful = False
                        Exit For
                    End If
                Next
                If Successful = False Then
                    Throw New DBBase.DbSqlException("One or more of the following files which are required for access to Firebird embedded databases " & _
                        "were not found in the WRDB installation folder: " & _
                        ArrayToCSV(datafiles, False).Replace(",", ", ") & _
                        ". Please manually install these files before attempting to access any tables.")
                End If
                ' Runs only after every file is confirmed in DeployFolder. It copies only the
                ' files missing from InstallFolder and leaves existing ones untouched.
                For Each f As String In datafiles
                    If my.Computer.FileSystem.FileExists(InstallFolder & "\" & f) = False Then
                        ' Throws exception on failure:
                        FileCopy(DeployFolder & "\" & f, InstallFolder & "\" & f)
                    End If
                Next
            End If
        End Set
    End Property
    Public Overrides Function Clone() As DBBase.clsDB
        ' Creates this derived type so the clone keeps the Firebird overrides, then lets the base
        ' copy its own settings into it.
        Dim c As DBBase.clsDB = New DBFirebird.clsDB
        MyBase.CloneSelf(c)
        Return c
    End Function
    Public Overrides Function CommandBuilder(ByVal da As DbDataAdapter) As DbCommandBuilder
        ' The cast throws InvalidCastException if the adapter did not come from DataAdapter here.
        Return New FbCommandBuilder(CType(da, FbDataAdapter))
    End Function
    Public Overrides Function DataAdapter(ByVal SqlString As String) As DbDataAdapter
        If Connection Is Nothing Then
            Return Nothing
        Else
            Return New FbDataAdapter(SqlString, CType(Connection, FbConnection))
        End If
    End Function
    Public Overrides Function Parameter(ByRef Command As DbCommand, ByVal ParameterName As String, ByVal DataType As Type, Optional ByVal Size As Short = 0) As DbParameter
        Dim dt As FbDbType
        ' Returns Nothing instead of throwing when there is no connection.
        If Connection Is Nothing Then Return Nothing
        ' Matches exact Type identity, so Int64, Decimal or a nullable Integer reach the
        ' ApplicationException.
        If DataType Is GetType(String) Then
            dt = FbDbType.VarChar
        ElseIf DataType Is GetType(Date) Then
            dt = FbDbType.TimeStamp
        ElseIf DataType Is GetType(Double) Then
            dt = FbDbType.Double
        ElseIf DataType Is GetType(Int32) Then
            dt = FbDbType.Integer
        ElseIf DataType Is GetType(Boolean) Then
            dt = FbDbType.Boolean
        ElseIf DataType Is GetType(Int16) Then
            dt = FbDbType.SmallInt
        Else
            Throw New ApplicationException("Invalid type passed to Parameter")
        End If
        With CType(Command, FbCommand)
            Dim prm As FbParameter = .CreateParameter()
            With prm
                .ParameterName = ParameterName
                .FbDbType = dt
                ' A Size of 0 or less leaves the provider's default size.
                If Size > 0 Then .Size = Size
                ' Every parameter starts as an empty string, whatever FbDbType was chosen.
                .Value = ""
            End With
            ' The parameter is created from Command but not added to its Parameters collection.
            Return prm
        End With
    End Function
    Public Overrides Sub CreateConnection()
        Try
            Dim csb As New FbConnectionStringBuilder
            With csb
                ' Client mode treats DataSource as the server and DatabaseName as the database on
                ' it. Embedded mode uses DataSource as the database file and passes no
                ' credentials.
                If DatabaseType = DBBase.clsDB.enumDBType.Firebird_Client Then
                    .ServerType = FbServerType.Default
                    .DataSource = DataSource
                    .Database = DatabaseName
                    .UserID = UserName
                    .Password = Password
                Else
                    .ServerType = FbServerType.Embedded
                    .Database = DataSource
                End If
                .Dialect = 3
                ' The command timeout also serves as the connection timeout.
                .ConnectionTimeout = CommandTimeout
                Connection = New FirebirdSql.Data.FirebirdClient.FbConnection(.ConnectionString)
            End With
        Catch ex As Exception
            Throw
        End Try

    End Sub
    Public Overrides Function CreateDatabase(ByRef DatabaseName As String) As Boolean
        Try
            Dim csb As New FbConnectionStringBuilder
            With csb
                If DatabaseType = DBBase.clsDB.enumDBType.Firebird_Client Then
                    ' Always raised for client databases, then wrapped by the Catch below.
                    Throw New DBBase.DbSqlException("Firebird does not include a means to perform database creation on a remote server. This function is provided by the database administrator using separate tools such as IBExpert.")
                Else
                    .ServerType = FbServerType.Embedded
                    .Database = DataSource
                End If
                ' Unlike CreateConnection, embedded creation passes the user name and password.
                .UserID = UserName
                .Password = Password
                .Dialect = 3
                FirebirdSql.Data.FirebirdClient.FbConnection.CreateDatabase(.ConnectionString)
                Return True
            End With
        Catch ex As Exception
            ' Every failure, including the refusal for client databases, is raised with its cause.
            Throw New DBBase.DbSqlException("Unable to create database " & DataSource & ": " & ex.Message, ex)
        End Try
    End Function
    ''' <summary>
    ''' Any output line sets the flag, so the first verbose message from the service ends the wait.
    ''' </summary>
    Private Sub FirebirdBackupDone(ByVal sender As Object, ByVal e As FirebirdSql.Data.Services.ServiceOutputEventArgs)
        FirebirdBackupFlag = True
    End Sub
    Public Overrides Sub RepairDatabase(Optional ByVal Interactive As Boolean = False)
        If DatabaseType = DBBase.clsDB.enumDBType.Firebird_Embedded Then
            With My.Computer.FileSystem
                Dim DataBase As String = DataSource
                ' For example, a DataSource of C:\data\db.fdb backs up to C:\data\db.bak. A
                ' leftover file from an earlier run is deleted first.
                Dim TempDb As String = IO.Path.ChangeExtension(DataSource, ".bak")
                If .FileExists(TempDb) Then .DeleteFile(TempDb)
                Try
                    Dim backup As New FirebirdSql.Data.Services.FbBackup
                    With backup
                        .ConnectionString = Connection.ConnectionString
                        .Options = FirebirdSql.Data.Services.FbBackupFlags.IgnoreLimbo
                        .Verbose = True
                        ' The current file length is the backup file size. CInt throws
                        ' OverflowException above Int32.MaxValue bytes, and the Catch wraps it.
                        .BackupFiles.Add(New FirebirdSql.Data.Services.FbBackupFile(TempDb, CInt(FileLen(DataSource))))
                        FirebirdBackupFlag = False
                        AddHandler .ServiceOutput, AddressOf FirebirdBackupDone
                        .Execute()
                        ' Polls every 100 ms and has no timeout.
                        Do
                            Threading.Thread.Sleep(100)
                        Loop Until FirebirdBackupFlag
                        RemoveHandler .ServiceOutput, AddressOf FirebirdBackupDone
                    End With

                    Dim restore As New FirebirdSql.Data.Services.FbRestore
                    With restore
                        ' Copies the current connection settings but points them at the original
                        ' database path, which Replace then overwrites.
                        Dim sb As New FbConnectionStringBuilder(Connection.ConnectionString)
                        sb.Database = DataBase
                        .ConnectionString = sb.ConnectionString
                        .Options = FirebirdSql.Data.Services.FbRestoreFlags.Create Or _
                            FirebirdSql.Data.Services.FbRestoreFlags.Replace _
                            Or FirebirdSql.Data.Services.FbRestoreFlags.DeactivateIndexes
                        .Verbose = True
                        .PageSize = 4096
                        ' Closes pooled connections before the restore replaces the database file.
                        FirebirdSql.Data.FirebirdClient.FbConnection.ClearAllPools()
                        ' Restores from the same temporary file, again sized by the current
                        ' database length.
                        .BackupFiles.Add(New FirebirdSql.Data.Services.FbBackupFile(TempDb, CInt(FileLen(DataSource))))
                        FirebirdBackupFlag = False
                        AddHandler .ServiceOutput, AddressOf FirebirdBackupDone
                        .Execute()
                        Do
                            Threading.Thread.Sleep(100)
                        Loop Until FirebirdBackupFlag
                        RemoveHandler .ServiceOutput, AddressOf FirebirdBackupDone
                    End With
                    ' The backup is removed only when both steps succeed. On failure it stays on
                    ' disk, and the exception carries the cause.
                    My.Computer.FileSystem.DeleteFile(TempDb)
                Catch ex As Exception
                    Throw New DBBase.DbSqlException("Unable to compact " & DataSource, ex)
                End Try
            End With
        Else
            ' Client databases use the base class repair.
            MyBase.RepairDatabase(Interactive)
        End If
    End Sub
End Class
