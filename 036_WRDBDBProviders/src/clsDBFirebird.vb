' Firebird implementation of clsDB that supplies the Firebird client's adapter, command builder,
' parameters and connection, and handles both the server and the embedded engine. Setting
' DatabaseType to the embedded kind checks for the engine files and copies them beside the
' application, so that setter has to run before CreateConnection opens an embedded file.
' CreateConnection and CreateDatabase both build their connection strings from the inherited
' DataSource, DatabaseName, UserName and Password. RepairDatabase backs up and restores an
' embedded file through the Firebird services. It waits on FirebirdBackupFlag, a field that its
' event handler sets.
Imports FirebirdSql.Data.FirebirdClient

Public Class clsDBFirebird
    Inherits clsDB

    Public Overrides Property DatabaseType As enumDBType
        Set(value As enumDBType)
            MyBase.DatabaseType = value
            ' Every one of the six engine files must sit next to the executing assembly. If any is
            ' missing, nothing is copied and an exception is thrown. Otherwise each file missing
            ' from the application directory is copied there, and files already present are left
            ' as they are.
            If DatabaseType = enumDBType.Firebird_Embedded Then
                Dim AppPath As String, ProjectPath As String = My.Application.Info.DirectoryPath
                AppPath = System.IO.Path.GetDirectoryName(System.Reflection.Assembly.GetExecutingAssembly().Location)
                Dim arDBFiles() As String = {"fbembed.dll", "icudt30.dll", "icuin30.dll", "icuuc30.dll", "firebird.conf", "firebird.msg"}
                Dim AllFound As Boolean = True
                For Each MyFile As String In arDBFiles
                    If Not My.Computer.FileSystem.FileExists(AppPath & "\" & MyFile) Then
                        AllFound = False
                        Exit For
                    End If
                Next
                If Not AllFound Then
                    ' ArrayToCSV joins the names with commas, and the Replace adds a space after
                    ' each comma for a readable message.
                    Throw New DbSqlException("One or more of the following files which are required for access to Firebird embedded databases were not found in the WRDB installation folder: " & ArrayToCSV(arDBFiles, False).Replace(",", ", ") & ". Please manually install these files before attempting to access any tables.")
                Else
                    For Each MyFile As String In arDBFiles
                        If Not My.Computer.FileSystem.FileExists(ProjectPath & "\" & MyFile) Then
                            FileCopy(AppPath & "\" & MyFile, ProjectPath & "\" & MyFile)
                        End If
                    Next
                End If
            End If
        End Set
        Get
            Return MyBase.DatabaseType
        End Get
    End Property

    Public Overrides Function Clone() As clsDB
        ' A fresh Firebird instance is created so the copy keeps these overrides, and CloneSelf
        ' transfers the inherited state onto it.
        Dim Copy As clsDB = New clsDBFirebird
        CloneSelf(Copy)
        Return Copy
    End Function

    Public Overrides Function CommandBuilder(da As System.Data.Common.DbDataAdapter) As System.Data.Common.DbCommandBuilder
        Return New FbCommandBuilder(CType(da, FbDataAdapter))
    End Function

    Public Overrides Function DataAdapter(SqlString As String) As System.Data.Common.DbDataAdapter
        ' Returns Nothing until CreateConnection has set Connection, so callers must create the
        ' connection first.
        If Connection Is Nothing Then
            Return Nothing
        Else
            Return New FbDataAdapter(SqlString, CType(Connection, FbConnection))
        End If
    End Function

    Public Overrides Function Parameter(ByRef Command As System.Data.Common.DbCommand, ParameterName As String, DataType As System.Type, Optional Size As Integer = 0) As System.Data.Common.DbParameter
        If Connection Is Nothing Then Return Nothing

        Dim FirebirdParam As FbParameter
        Dim p As FbParameter

        'Convert .NET data type to Firebird SQL type
        Dim FbDataType As FbDbType
        ' Only these six .NET types map to a Firebird type. Any other type, such as Decimal or
        ' Long, throws.
        Select Case DataType
            Case GetType(String)
                FbDataType = FbDbType.VarChar
            Case GetType(DateTime)
                FbDataType = FbDbType.TimeStamp
            Case GetType(Double)
                FbDataType = FbDbType.Double
            Case GetType(Integer)
                FbDataType = FbDbType.Integer
            Case GetType(Boolean)
                FbDataType = FbDbType.Boolean
            Case GetType(Int16)
                FbDataType = FbDbType.SmallInt
            Case Else
                Throw New ApplicationException("Invalid type passed to Parameter")
        End Select

        FirebirdParam = CType(Command, FbCommand).CreateParameter()
        p = FirebirdParam
        With p
            .ParameterName = ParameterName
            .FbDbType = FbDataType
            ' A Size of 0, the default, leaves the provider's own size in place.
            If Size > 0 Then .Size = Size
            ' Starts as DBNull so a parameter the caller never assigns is sent as NULL.
            .Value = DBNull.Value
        End With
        Parameter = p

    End Function

    Overrides Sub CreateConnection()
        Try
            Dim ConnectionString As FbConnectionStringBuilder = New FbConnectionStringBuilder()

            ' In server mode DataSource is the host and DatabaseName is the database path. In
            ' embedded mode DataSource is itself the database file path, and no credentials are
            ' set.
            If DatabaseType = enumDBType.Firebird Then
                ConnectionString.ServerType = FbServerType.Default
                ConnectionString.DataSource = DataSource
                ConnectionString.Database = DatabaseName
                ConnectionString.UserID = UserName
                ConnectionString.Password = Password
            Else
                ConnectionString.ServerType = FbServerType.Embedded
                ConnectionString.Database = DataSource
            End If
            ConnectionString.Dialect = 3
            ' The connect timeout reuses the CommandTimeout setting.
            ConnectionString.ConnectionTimeout = CommandTimeout

            'Create connection
            Connection = New FbConnection(ConnectionString.ConnectionString)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Overrides Function CreateDatabase(ByRef DatabaseName As String) As Boolean
        'Note that the DatabaseName parameter is ignored; the DataSource property is used instead to construct the new database.
        Try
            Dim ConnectionString As FbConnectionStringBuilder = New FbConnectionStringBuilder()

            ' This Throw happens inside the Try, so the Catch below wraps it like any other
            ' failure.
            If Me.DatabaseType = clsDB.enumDBType.Firebird Then
                Throw New DbSqlException("Firebird does not include a means to perform database creation on a remote server. This function is provided by the database administrator using separate tools such as IBExpert.")
            End If
            ConnectionString.ServerType = FbServerType.Embedded
            ConnectionString.Database = Me.DataSource
            ConnectionString.UserID = Me.UserName
            ConnectionString.Password = Me.Password
            ConnectionString.Dialect = 3
            ' Success always returns True; failure never returns False and raises a DbSqlException
            ' instead.
            FbConnection.CreateDatabase(ConnectionString.ConnectionString)
            Return True
        Catch ex As Exception
            ' Every failure, including the refusal for client databases, is raised with its cause.
            Throw New DbSqlException("Unable to create database " & DataSource & ": " & ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Cleared before each service call and set by FirebirdBackupDone, so the polling loops in
    ''' RepairDatabase wait for it.
    ''' </summary>
    Dim FirebirdBackupFlag As Boolean
    ''' <summary>
    ''' Runs on a ServiceOutput event from the backup or restore service. The first event after the
    ''' flag is cleared ends the current wait loop.
    ''' </summary>
    Private Sub FirebirdBackupDone(sender As Object, e As FirebirdSql.Data.Services.ServiceOutputEventArgs)
        FirebirdBackupFlag = True
    End Sub

    Public Overrides Sub RepairDatabase(Optional Interactive As Boolean = False)
        'Firebird database repair is performed simply by backing up and restoring
        If DatabaseType = enumDBType.Firebird_Embedded Then
            Dim oFileSystem As Microsoft.VisualBasic.MyServices.FileSystemProxy = My.Computer.FileSystem
            Dim OrigDB As String = DataSource
            ' The backup sits beside the database with a .bak extension, so C:\data\proj.fdb
            ' becomes C:\data\proj.bak. Any leftover backup at that path is deleted first.
            Dim BakFile As String = IO.Path.ChangeExtension(DataSource, ".bak")

            If oFileSystem.FileExists(BakFile) Then oFileSystem.DeleteFile(BakFile)

            Try

                'Backup database
                Dim backup As FirebirdSql.Data.Services.FbBackup = New FirebirdSql.Data.Services.FbBackup()
                backup.ConnectionString = Me.Connection.ConnectionString
                backup.Options = FirebirdSql.Data.Services.FbBackupFlags.IgnoreLimbo
                backup.Verbose = True
                ' The backup file length is taken from the current database file size.
                backup.BackupFiles.Add(New FirebirdSql.Data.Services.FbBackupFile(BakFile, CInt(FileLen(DataSource))))
                FirebirdBackupFlag = False
                AddHandler backup.ServiceOutput, AddressOf FirebirdBackupDone
                backup.Execute()
                Do
                    Threading.Thread.Sleep(100)
                Loop While Not FirebirdBackupFlag
                RemoveHandler backup.ServiceOutput, AddressOf FirebirdBackupDone
                backup = Nothing

                'Restore database
                Dim restore As FirebirdSql.Data.Services.FbRestore = New FirebirdSql.Data.Services.FbRestore()
                ' The restore reuses the open connection string but points Database back at the
                ' original path. Create and Replace then overwrite that file from the backup.
                Dim csb As FbConnectionStringBuilder = New FirebirdSql.Data.FirebirdClient.FbConnectionStringBuilder(Me.Connection.ConnectionString)
                csb.Database = OrigDB
                restore.ConnectionString = csb.ConnectionString
                restore.Options = FirebirdSql.Data.Services.FbRestoreFlags.Create Or FirebirdSql.Data.Services.FbRestoreFlags.Replace Or FirebirdSql.Data.Services.FbRestoreFlags.DeactivateIndexes
                restore.Verbose = True
                restore.PageSize = 4096
                ' Empties the provider's connection pools before the file is replaced.
                FirebirdSql.Data.FirebirdClient.FbConnection.ClearAllPools()
                restore.BackupFiles.Add(New FirebirdSql.Data.Services.FbBackupFile(BakFile, CInt(FileLen(DataSource))))
                FirebirdBackupFlag = False
                AddHandler restore.ServiceOutput, AddressOf FirebirdBackupDone
                restore.Execute()
                Do
                    Threading.Thread.Sleep(100)
                Loop While Not FirebirdBackupFlag
                RemoveHandler restore.ServiceOutput, AddressOf FirebirdBackupDone
                restore = Nothing

                'Delete backup file
                My.Computer.FileSystem.DeleteFile(BakFile)
            Catch ex As Exception
                Throw New DbSqlException("Unable to compact " & DataSource, ex)
            End Try
            oFileSystem = Nothing
            ' Returns so the base repair is not run after an embedded restore.
            Return
        End If

        'Default code for other database types
        MyBase.RepairDatabase(Interactive)
    End Sub
End Class
