Imports JRO

Public Class clsDBAccess
	Inherits clsDBOleDB


	Public Overrides Function Clone() As clsDB
		Dim OtherDB As clsDB = New clsDBAccess
		CloneSelf(OtherDB)
		Return OtherDB
	End Function

	Public Overrides Sub CreateConnection()
		' Create a connectionString
		Dim ConnectionString As New Data.OleDb.OleDbConnectionStringBuilder
		ConnectionString.Provider = "Microsoft.Jet.OLEDB.4.0"
		ConnectionString.DataSource = DataSource

		If Not String.IsNullOrEmpty(Password) Then ConnectionString.Add("Jet OLEDB:Database Password", Password)

		' Initialize the connection
		Connection = New Data.OleDb.OleDbConnection(ConnectionString.ConnectionString)

		' Tidy up
		ConnectionString = Nothing


	End Sub

	Public Overrides Function CreateDatabase(ByRef DatabaseName As String) As Boolean

		Try
			Dim ADOXDB As New ADOX.Catalog
			ADOXDB.Create(ADOXConnectionString).Close()

			' No errors so we've done it
			Return True
		Catch ex As Exception
			' Something went wrong
			Return False
		End Try

	End Function
	Private ReadOnly Property ADOXConnectionString As String
		Get
			Dim Prefix As String

			Select Case DatabaseType
				Case clsDB.enumDBType.Access
					Prefix = ""
				Case clsDB.enumDBType.SQL_Server
					Prefix = "Provider=SQLOLEDB;"
				Case clsDB.enumDBType.Oracle
					Prefix = "Provider=MSDAORA;"
				Case Else
					Prefix = ""
			End Select

			' Access needs no prefix because the connection string already names the Jet provider.
			Return Prefix & Connection.ConnectionString

		End Get
	End Property

	Public Overrides Sub RepairDatabase(Optional Interactive As Boolean = False)

		' Things would have to be pretty broken for ADO/JRO to work but we try to 
		' compact and repair as best we can

		Dim JRO As New JetEngine

		' Make a backup of the database, compact to the temp version and then rename the temp databse to 'databasename'
		' Backup of the backup version follows the same approach

		Dim FSO = My.Computer.FileSystem

		' Rename current db
		Dim BackupFilename As String = DataSource.ToLower.Replace(".mdb", "-backup.mdb")
		If String.Equals(BackupFilename, DataSource, StringComparison.OrdinalIgnoreCase) Then BackupFilename = DataSource & "-backup"

		' RenameFile fails if the target exists, so a stale backup is removed first. For example,
		' C:\Data\Flow.mdb gives c:\data\flow-backup.mdb.
		If FSO.FileExists(BackupFilename) Then FSO.DeleteFile(BackupFilename)
		FSO.RenameFile(DataSource, IO.Path.GetFileName(BackupFilename))
		Dim Compacted As Boolean = False

		Try
			' Compact the renamed backup into a new file at the original path. Engine Type 5
			' writes the Jet 4.0 format.
			JRO.CompactDatabase(Replace(Connection.ConnectionString, DataSource, BackupFilename, , , CompareMethod.Text), Connection.ConnectionString & ";Jet OLEDB:Engine Type=5")
			Compacted = True
		Catch ex As Exception
			' Put the untouched backup back under the original name, then rethrow. A partial file
			' left at the original path is removed first; if the rename still fails, the backup is
			' kept.
			Try
				' Try to cope with failure
				If FSO.FileExists(DataSource) Then FSO.DeleteFile(DataSource)
				FSO.RenameFile(BackupFilename, IO.Path.GetFileName(DataSource))
			Catch

			End Try
			Throw

		Finally
			' Remove the backup once the compaction has succeeded
			If Compacted AndAlso My.Computer.FileSystem.FileExists(BackupFilename) Then My.Computer.FileSystem.DeleteFile(BackupFilename)

		End Try

		FSO = Nothing

	End Sub

End Class
