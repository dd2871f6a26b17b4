Imports DBBase
Imports System.Data.OleDb
Imports System.Data.Common
Imports ADOX
Imports JRO
Imports ADODB

Public Class clsDB
    Inherits clsDBOleDB

    Public Overrides Sub CreateConnection()
        Dim ConnectionString As OleDbConnectionStringBuilder = _
            New OleDbConnectionStringBuilder
        With ConnectionString
            .Provider = "Microsoft.Jet.OLEDB.4.0"
            .DataSource = DataSource
            If Not String.IsNullOrEmpty(Password) Then
                .Add("Jet OLEDB:Database Password", Me.Password)
            End If
            Connection = New OleDbConnection(.ConnectionString)
        End With
    End Sub

    ''' <summary>Create a new Microsoft Access database file.</summary>
    ''' <returns>If the database file was successfully created, returns True.
    ''' Otherwise, returns False</returns>
    Public Overrides Function CreateDatabase( _
                            ByRef DatabaseName As String) As Boolean
        Try
            Dim cat As Catalog = New Catalog
            ' Any failure, including an existing file, yields False rather than an exception.
            cat.Create(ADOXConnectionString)
            CType(cat.ActiveConnection, ADODB.Connection).Close()
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    Private ReadOnly Property ADOXConnectionString() As String
        Get
            Dim ConnectionString As String
            Select Case DatabaseType
                Case clsDB.enumDBType.ODBC, clsDB.enumDBType.Access
                    ConnectionString = ""
                Case clsDB.enumDBType.SQLServer
                    ConnectionString = "Provider=SQLOLEDB;"
                Case clsDB.enumDBType.Oracle
                    ConnectionString = "Provider=MSDAORA;"
                Case Else
                    ConnectionString = ""
            End Select

            ' For Access the prefix is empty because the OLE DB string already names its provider.
            ' This needs CreateConnection to have run first.
            Return ConnectionString & Connection.ConnectionString
        End Get
    End Property

    ''' <summary>Resolves data integrity problems with the database.</summary>
    ''' <remarks>This method calls the CompactDatabase method of the
    ''' <see cref="http://msdn.microsoft.com/en-us/library/aa164587(v=office.10).aspx">
    ''' JRO JetEngine object</see>.</remarks>
    Public Overrides Sub RepairDatabase(Optional ByVal Interactive As Boolean = False)
        Dim engine As JetEngine = New JetEngine
        ' Lowercasing first lets the replace match any case of the extension, e.g.
        ' "C:\Data\Sales.MDB" becomes "c:\data\sales-backup.mdb".
        Dim tempDbName As String = Me.DataSource.ToLower.Replace(".mdb", "-backup.mdb")
        If String.Equals(tempDbName, Me.DataSource, StringComparison.OrdinalIgnoreCase) Then tempDbName = Me.DataSource & "-backup"
        If My.Computer.FileSystem.FileExists(tempDbName) Then
            My.Computer.FileSystem.DeleteFile(tempDbName)
        End If
        ' The original file is moved aside so that the compacted copy can be written back under
        ' the original path.
        My.Computer.FileSystem.RenameFile(Me.DataSource, IO.Path.GetFileName(tempDbName))
        Dim compacted As Boolean = False
        Try
            ' The source is the same connection string pointed at the backup (case-insensitive
            ' replace); the destination keeps the original path.
            engine.CompactDatabase(Replace(Connection.ConnectionString, Me.DataSource, tempDbName, , , CompareMethod.Text), _
                    Connection.ConnectionString & ";Jet OLEDB:Engine Type=5")
            compacted = True
        Catch ex As Exception
            Try
                ' A failed restore is swallowed so that the compaction error is what gets
                ' rethrown.
                If My.Computer.FileSystem.FileExists(Me.DataSource) Then
                    My.Computer.FileSystem.DeleteFile(Me.DataSource)
                End If
                My.Computer.FileSystem.RenameFile(tempDbName, IO.Path.GetFileName(Me.DataSource))
            Catch ex2 As Exception
            End Try
            Throw
        Finally
            ' On success this removes the backup; after a failed compaction the backup is kept.
            If compacted AndAlso My.Computer.FileSystem.FileExists(tempDbName) Then
                My.Computer.FileSystem.DeleteFile(tempDbName)
            End If
        End Try
    End Sub

    ''' <summary>Renames a database table.</summary>
    ''' <param name="OldName">The current name of the table.</param>
    ''' <param name="NewName">The new name to be used for the table.</param>
    ''' <param name="dtTemplate">(No effect.  This method renames tables only.)</param>
    ''' <returns>Returns True if the table was successfully renamed;
    ''' returns False if "NewName" already exists as a table or database field.</returns>
    Public Overrides Function RenameTable( _
                    ByVal OldName As String, _
                    ByVal NewName As String, _
                    Optional ByVal dtTemplate As DataTable = Nothing _
                    ) As Boolean
        ' The check runs before any connection is opened.
        If TableExists(NewName, OldName) Then Return False
        Dim cnn As New ADODB.Connection
        cnn.Open(ADOXConnectionString)
        Try
            Dim cat As New Catalog
            cat.ActiveConnection = cnn
            cat.Tables(OldName).Name = NewName
            Return True
        Catch ex As Exception
            Throw
        Finally
            cnn.Close()
            cnn = Nothing
        End Try
    End Function

End Class
