''' <summary>
''' Provides database access for a project stored as a folder of Paradox .db files. Queries go
''' through the Jet OLE DB provider of the clsDBOleDB base, while listing, renaming, counting and
''' column lookups work on the files directly. Bulk import and export skip SQL and read or write the
''' table file through header and record routines: ImportTable creates a Temp_Import file from a
''' DataTable template, fills it from tab-delimited text, then appends it to the target or renames
''' it over the target. RepairDatabase runs the external Pdxrbld.exe utility on the folder.
''' </summary>
Public Class clsDBParadox
	Inherits clsDBOleDB

	Sub New()
		DatabaseType = enumDBType.Paradox
	End Sub

	Public Overrides Sub CreateConnection()
		Dim objOleSB As OleDb.OleDbConnectionStringBuilder

		' If this Borland Database Engine registry value is absent, the connection is cleared and
		' an exception tells the user how to install the engine.
		If My.Computer.Registry.GetValue("HKEY_LOCAL_MACHINE\SOFTWARE\BORLAND\DATABASE ENGINE", "CONFIGFILE01", "") = "" Then
			Connection = Nothing
			Throw New ApplicationException("This project utilizes Paradox tables, however it does not appear that the Borland Database Engine is installed on this computer. Please run SetupBDE.bat in the WRDB program folder. You will need Adminitrator rights to do this; if you wish to run WRDB using limited permissions (non-Administrator), you MUST configure the Borland Database Engine's NET DIR variable to an existing directory other than C:\")

		Else
			objOleSB = New OleDb.OleDbConnectionStringBuilder
			objOleSB.Provider = "Microsoft.Jet.OLEDB.4.0"

			' Jet opens Paradox tables through this Extended Properties setting, with DataSource
			' as the folder that holds the .db files, not as a single file.
			objOleSB("Extended Properties") = "Paradox 7.x"
			objOleSB.DataSource = DataSource
			Connection = New OleDb.OleDbConnection(objOleSB.ConnectionString)

			objOleSB = Nothing
		End If
	End Sub

	Public Overloads Overrides Function TableExists(ByVal TableName As String) As Boolean
		' Each Paradox table is one file named after the table, so existence is a file check.
		' Brackets are stripped so "[Results]" and "Results" find the same file.
		Return My.Computer.FileSystem.FileExists(String.Format("{0}\{1}.db", DataSource, RemoveBrackets(TableName)))
	End Function

	Public Overrides Function RenameTable(ByVal OldName As String, ByVal NewName As String, Optional ByVal dtTemplate As Data.DataTable = Nothing) As Boolean
		' Fails without changes if the new name is already taken or the old table is missing.
		' Otherwise every file that shares the old base name, whatever its extension, is renamed.
		If TableExists(NewName) Or Not TableExists(OldName) Then Return False
		For Each strFileName As String In My.Computer.FileSystem.GetFiles(DataSource, FileIO.SearchOption.SearchTopLevelOnly, RemoveBrackets(OldName) & ".*")
			' The whole path is upper-cased before the old name is replaced, so the new name keeps
			' its own casing and everything else is upper case. For example, renaming
			' "Temp_Import" to "Results" turns Temp_Import.db into "Results.DB".
			Dim strNewFileName As String = System.IO.Path.GetFileName(strFileName.ToUpper.Replace(RemoveBrackets(OldName.ToUpper), RemoveBrackets(NewName)))
			My.Computer.FileSystem.RenameFile(strFileName, strNewFileName)
		Next

		Return True
	End Function

	Overrides Function CreateDatabase(ByRef DatabaseName As String) As Boolean
		Return Nothing
	End Function

	Public Overrides Sub RepairDatabase(Optional ByVal Interactive As Boolean = False)
		Dim strCMD As String = "Pdxrbld.exe"

		' Sets the process-wide current directory to the assembly folder, so that the relative
		' utility name below and the existence check find it there.
		System.Environment.CurrentDirectory = IO.Path.GetDirectoryName(System.Reflection.Assembly.GetExecutingAssembly.Location)

		If Not My.Computer.FileSystem.FileExists(strCMD) Then
			Throw New ApplicationException(String.Format("The required utility could not be found: {0}", strCMD))
		End If

		If Interactive Then
			' In interactive mode the utility opens minimized, and this call returns without
			' waiting for it.
			Shell(strCMD, AppWinStyle.MinimizedFocus)
		Else
			' In non-interactive mode the folder is passed through GetShortName, and the last
			' Shell argument makes this call wait until the rebuild finishes.
			Shell(String.Format("{0} /F{1} -R1 -L+ -Q+", strCMD, GetShortName(DataSource)), AppWinStyle.NormalFocus, True)
		End If
	End Sub

	Public Overrides Function GetTableList() As List(Of String)
		Dim TableList As List(Of String)

		Try
			TableList = New List(Of String)

			For Each strTableName As String In My.Computer.FileSystem.GetFiles(DataSource, FileIO.SearchOption.SearchTopLevelOnly, "*.db")
				' Table names come from the file names, put into Proper case. For example,
				' TEMP_IMPORT.DB is listed as "Temp_Import".
				TableList.Add(Proper(IO.Path.GetFileNameWithoutExtension(strTableName)))
			Next

			Return TableList
		Catch ex As Exception
			Throw
		End Try
	End Function

	Public Overrides Function ImportTable(ByRef TableName As String, ByVal ImportFileName As String, ByVal dtTemplate As Data.DataTable, Optional ByVal Append_Update As Boolean = False, Optional ByVal AppendOnly As Boolean = False) As Boolean
		Dim strTempTable As String = "Temp_Import"
		Dim NumRecs As Integer

		Try
			Cancelled = False
			If Not My.Computer.FileSystem.FileExists(ImportFileName) Then Return False

			' TableName is ByRef, so the caller gets back the name that was actually used.
			TableName = SQLGetValidTableName(TableName)
			If TableName = "" Then Return False

			' Import into TEMP table first, then drop and rename -- OLE DB hates DROP, ALTER TABLE, and CREATE TABLE
			Dim iStart As Int32 = My.Computer.Clock.TickCount

			' The target is dropped just before the rename because RenameTable refuses an existing
			' target. When appending, the target must exist to receive rows.
			If Append_Update AndAlso Not TableExists(TableName) Then
				' When appending, the target must exist before rows can be added to it, so it is
				' created from the template if it is missing.
				CreateTable(TableName, dtTemplate)
			End If

			RaiseProgress(0, 100, String.Format("Importing data into {0}...", TableName), True)

			Dim strTempFile As String = String.Format("{0}\{1}.db", DataSource, strTempTable)

			' Removes any temp table left over from an earlier run, so that CreateTable starts
			' with a new, empty file.
			DropTable(strTempTable)

			If CreateTable(strTempTable, dtTemplate) Then
				' Fills the temp file by writing records straight into the .db file rather than by
				' SQL inserts. NumRecs receives the number of rows written.
				If ImportFromText(strTempFile, ImportFileName, NumRecs) Then
					If Append_Update Then
						RaiseProgress(0, 100, String.Format("Appending to table {0}...", TableName), True)

						Try
							Return AppendTable(TableName, strTempTable)
						Catch ex As Exception
							' If the direct append throws, the whole import is repeated through
							' the base OLE DB implementation.
							Return MyBase.ImportTable(TableName, ImportFileName, dtTemplate, Append_Update, AppendOnly)
						End Try
					End If

					DropTable(TableName)
					' RenameTable refuses an existing target, so the target is dropped first. The
					' result of the import is the result of this rename.
					Return RenameTable(strTempTable, TableName)
				End If
			End If

			Return False

		Catch ex As Exception
			Throw New DbSqlExceptionPDox("Error occurred while trying to import to Paradox.", ex)
		Finally
			' Runs on every exit path. After a successful rename no Temp_Import file remains, so
			' this drop only cleans up after a failed or append import.
			DropTable(strTempTable)

			RaiseProgress(100, 100, "", False)
		End Try
	End Function

	Public Shared Function CreateParadoxFile(ByVal PDoxFileName As String, ByVal dtTemplate As Data.DataTable) As Boolean
		Dim fsStream As IO.FileStream = Nothing
		Dim brStream As IO.BinaryWriter = Nothing
		Dim objPDoxHdr As PDoxHeader
		Dim objPDoxHdr2 As PDoxHeader2

		objPDoxHdr = New PDoxHeader
		objPDoxHdr2 = New PDoxHeader2

		Try
			Dim PDFields As List(Of clsParadoxField) = New List(Of clsParadoxField)
			Dim objParadoxField As clsParadoxField

			For Each dc As Data.DataColumn In dtTemplate.Columns
				objParadoxField = Nothing
				With dc
					If .DataType Is GetType(String) Then
						' Each supported .NET type maps to one Paradox field type, and only
						' strings carry a width, taken from MaxLength. A column of any other type
						' leaves objParadoxField as Nothing, and that Nothing is still added to
						' PDFields.
						objParadoxField = New clsParadoxField(.ColumnName, enumFieldType.pxfAlpha, .MaxLength)
					ElseIf .DataType Is GetType(Double) Or .DataType Is GetType(Single) Or .DataType Is GetType(Decimal) Then
						objParadoxField = New clsParadoxField(.ColumnName, enumFieldType.pxfNumber, 0)
					ElseIf .DataType Is GetType(Integer) Or .DataType Is GetType(Long) Or .DataType Is GetType(Int16) Or .DataType Is GetType(Int32) Then
						objParadoxField = New clsParadoxField(.ColumnName, enumFieldType.pxfLong, 0)
					ElseIf .DataType Is GetType(Boolean) Then
						objParadoxField = New clsParadoxField(.ColumnName, enumFieldType.pxfLogical, 0)
					ElseIf .DataType Is GetType(Date) Then
						objParadoxField = New clsParadoxField(.ColumnName, enumFieldType.pxfTimestamp, 0)
					End If

					PDFields.Add(objParadoxField)
				End With
			Next

			' The file is opened with FileMode.CreateNew below, which throws if the file exists,
			' so an existing file is deleted first.
			If My.Computer.FileSystem.FileExists(PDoxFileName) Then My.Computer.FileSystem.DeleteFile(PDoxFileName)

			InitializeHeader(IO.Path.GetFileName(PDoxFileName.ToUpper), PDFields, objPDoxHdr, objPDoxHdr2)

			fsStream = New IO.FileStream(PDoxFileName, IO.FileMode.CreateNew, IO.FileAccess.Write, IO.FileShare.Write, 1024)
			brStream = New IO.BinaryWriter(fsStream)

			' The new file contains only the header built from the fields and no data blocks. The
			' Finally block closes the writer and the stream whether this succeeds or fails.
			Return (PutHeader(brStream, objPDoxHdr, objPDoxHdr2))

		Catch ex As Exception
			Throw

		Finally
			If Not brStream Is Nothing Then brStream.Close()
			If Not fsStream Is Nothing Then
				fsStream.Close()
				fsStream.Dispose()
			End If
		End Try

	End Function

	Public Shared Function ImportFromText(ByVal PDoxFileName As String, ByVal ImportFileName As String, ByRef NumRec As Int32) As Boolean
		Dim fsPDox As IO.FileStream = Nothing
		Dim brPDox As IO.BinaryReader = Nothing
		Dim bwPDox As IO.BinaryWriter = Nothing
		Dim srInput As IO.StreamReader = Nothing
		Dim pdsHeader As PDoxHeader
		Dim pdsHeader2 As PDoxHeader2

		pdsHeader = New PDoxHeader
		pdsHeader2 = New PDoxHeader2

		NumRec = 0

		Try
			' The reader and the writer share this one stream, so they also share one file
			' position. GetHeader and PutNextRecord therefore move the same position.
			fsPDox = New IO.FileStream(PDoxFileName, IO.FileMode.Open, IO.FileAccess.ReadWrite, IO.FileShare.Write, 1024)
			brPDox = New IO.BinaryReader(fsPDox)
			bwPDox = New IO.BinaryWriter(fsPDox)
			srInput = New IO.StreamReader(ImportFileName)

			If Not GetHeader(brPDox, pdsHeader, pdsHeader2) Then Return (False)

			' The first text line holds the tab-separated column names. Each later line holds one
			' record.
			Dim BuffHdr As String() = srInput.ReadLine.Split(vbTab)

			For i As Integer = 0 To pdsHeader2.fieldName.Length - 1
				pdsHeader2.fieldName(i) = pdsHeader2.fieldName(i).ToUpper
			Next

			For i As Integer = 0 To BuffHdr.Length - 1
				' Both sides are upper-cased, and import names are cut to 25 characters, so column
				' names match without regard to case.
				If BuffHdr(i).Length > 25 Then BuffHdr(i) = BuffHdr(i).Substring(0, 25)
				BuffHdr(i) = BuffHdr(i).ToUpper
			Next

			Dim iCols(BuffHdr.Length - 1) As Integer

			For i As Integer = 0 To iCols.Length - 1
				' iCols maps each text column to its field index, or to -1 if no field has that
				' name. For example, a header "Station, Value, Extra" against fields {VALUE,
				' STATION} gives {1, 0, -1}.
				iCols(i) = Array.IndexOf(pdsHeader2.fieldName, BuffHdr(i))
			Next

			Dim db As PDoxDataBlock = New PDoxDataBlock
			Dim readIdx As Integer = 0

			Dim strData(pdsHeader2.fieldName.Length - 1) As String

			NumRec = 0
			Do While srInput.Peek() >= 0
				' The array is cleared for every line, so fields with no matching text column, or
				' missing from a short line, stay Nothing.
				Array.Clear(strData, 0, strData.Length)
				BuffHdr = srInput.ReadLine.Split(vbTab)

				For j As Integer = 0 To BuffHdr.Length - 1
					' Cells beyond the header's column count are ignored, which keeps the index
					' inside iCols.
					If j > iCols.Length - 1 Then Continue For
					If iCols(j) = -1 Then Continue For
					strData(iCols(j)) = BuffHdr(j)
				Next

				' PutNextRecord adds the record to the block buffer db and may write full blocks
				' to the file. Returning False stops the import but keeps the rows already added.
				If PutNextRecord(bwPDox, pdsHeader, pdsHeader2, db, readIdx, strData) = False Then Exit Do

				NumRec += 1
			Loop
			' Writes out the last, partly filled block that is still held in db, as block
			' fileBlocks + 1.
			If db.fileData IsNot Nothing Then WriteBlock(bwPDox, pdsHeader, db, pdsHeader.fileBlocks + 1, True)
			' Rewrites the header with the counts as changed during the loop. Without this the new
			' blocks would not be counted in the file.
			PutHeader(bwPDox, pdsHeader, pdsHeader2)

			Return True

		Catch ex As Exception
			Throw New DbSqlExceptionPDox(String.Format("Unable to import to Paradox file ({0}); the file may be corrupted.", ImportFileName), ex)

		Finally
			If Not srInput Is Nothing Then
				srInput.Close()
				srInput.Dispose()
			End If
			If Not brPDox Is Nothing Then brPDox.Close()
			If Not bwPDox Is Nothing Then bwPDox.Close()
			If Not fsPDox Is Nothing Then
				fsPDox.Close()
				fsPDox.Dispose()
			End If

			pdsHeader = Nothing
			pdsHeader2 = Nothing
		End Try
	End Function

	Public Overrides Function ExportTable(ByVal TableName As String, ByRef ExportFileName As String, Optional ByVal SQLString As String = "", Optional ByVal UseCurrentCulture As Boolean = False) As Boolean
		' An SQL query goes through the base OLE DB export, with culture formatting forced off. A
		' whole table is read straight from its file instead.
		If SQLString <> "" Then Return MyBase.ExportTable(TableName, ExportFileName, SQLString, False)

		Return (ExportToText(Connection.DataSource & "\" & RemoveBrackets(TableName) & ".db", ExportFileName))
	End Function

	Public Shared Function ExportToText(ByVal PDoxFileName As String, ByRef ExportFileName As String) As Boolean
		Dim fsPDox As IO.FileStream = Nothing
		Dim brInput As IO.BinaryReader = Nothing
		Dim swOutput As IO.StreamWriter = Nothing
		Dim pdsHeader As PDoxHeader
		Dim pdsHeader2 As PDoxHeader2

		pdsHeader = New PDoxHeader
		pdsHeader2 = New PDoxHeader2

		Try
			If Not My.Computer.FileSystem.FileExists(PDoxFileName) Then
				Throw New IO.FileNotFoundException("File not found", PDoxFileName)
			End If

			fsPDox = New IO.FileStream(PDoxFileName, IO.FileMode.Open, IO.FileAccess.Read, IO.FileShare.Read, 1024)
			brInput = New IO.BinaryReader(fsPDox)

			' If no export file name is given, a temp file is created, and its name is returned
			' through the ByRef parameter.
			If ExportFileName = "" Then
				ExportFileName = My.Computer.FileSystem.GetTempFileName
			End If

			swOutput = New IO.StreamWriter(ExportFileName, False)

			If Not GetHeader(brInput, pdsHeader, pdsHeader2) Then Return (False)

			For i As Integer = 0 To pdsHeader.numFields - 1
				If i > 0 Then swOutput.Write(vbTab)
				swOutput.Write(pdsHeader2.fieldName(i))
			Next
			swOutput.WriteLine()

			Dim db As PDoxDataBlock = New PDoxDataBlock
			Dim readIdx As Integer = 0
			Dim l As Integer = 0

			' A file with no blocks produces only the header line. Otherwise records are read
			' until GetNextRecord returns False, and each one is written from mItems.
			Do While pdsHeader.fileBlocks > 0
				If GetNextRecord(brInput, pdsHeader, pdsHeader2, db, readIdx) = False Then Exit Do
				For i As Integer = 0 To mItems.Count - 1
					If i > 0 Then swOutput.Write(vbTab)
					If TypeOf mItems(i) Is Date Then
						' Dates are written to minute precision without seconds. Booleans are
						' written as 1 or 0 instead of True or False.
						swOutput.Write(String.Format("{0:MM/dd/yyyy HH:mm}", mItems(i)))
					ElseIf TypeOf mItems(i) Is Boolean Then
						swOutput.Write(IIf(mItems(i), "1", "0"))
					Else
						swOutput.Write(mItems(i))
					End If
				Next
				swOutput.WriteLine()

				l += 1
			Loop

			Return True
		Catch ex As Exception
			Throw New ApplicationException(String.Format("Unable to export from Paradox file ({0}); the file may be corrupted.", PDoxFileName), ex)

		Finally
			If Not swOutput Is Nothing Then
				swOutput.Close()
				swOutput.Dispose()
			End If
			If Not brInput Is Nothing Then brInput.Close()
			If Not fsPDox Is Nothing Then
				fsPDox.Close()
				fsPDox.Dispose()
			End If

			pdsHeader = Nothing
			pdsHeader2 = Nothing
		End Try
	End Function

	Public Overrides Function GetRecordCount(ByVal TableName As String, ByVal CommandTimeout As Integer) As Integer
		Dim strPath = Connection.DataSource

		' Adds a trailing backslash only when one is missing. For example, a folder "Data" and
		' table "[Sites]" give "Data\Sites.db", and NumRecords counts that file.
		If Not strPath.EndsWith("\") Then strPath += "\"

		Return NumRecords(String.Format("{0}{1}.db", strPath, RemoveBrackets(TableName)))
	End Function

	Public Overrides Function GetColumnList(ByVal TableName As String) As List(Of String)
		Dim fsPDox As IO.FileStream = Nothing
		Dim brInput As IO.BinaryReader = Nothing
		Dim pdsHeader As PDoxHeader
		Dim pdsHeader2 As PDoxHeader2
		Dim strPDoxFile As String = Connection.DataSource & "\" & RemoveBrackets(TableName) & ".db"
		Dim ColList As List(Of String) = New List(Of String)

		pdsHeader = New PDoxHeader
		pdsHeader2 = New PDoxHeader2

		Try
			If Not My.Computer.FileSystem.FileExists(strPDoxFile) Then
				Throw New IO.FileNotFoundException("File not found", strPDoxFile)
			End If

			fsPDox = New IO.FileStream(strPDoxFile, IO.FileMode.Open, IO.FileAccess.Read, IO.FileShare.Read, 1024)
			brInput = New IO.BinaryReader(fsPDox)

			' Returns Nothing, not an empty list, when the header cannot be read. Names are
			' upper-cased, as in the import matching.
			If Not GetHeader(brInput, pdsHeader, pdsHeader2) Then Return (Nothing)
			For i As Integer = 0 To pdsHeader.numFields - 1
				ColList.Add(pdsHeader2.fieldName(i).ToUpper)
			Next

			Return ColList
		Catch ex As Exception
			Throw New ApplicationException(String.Format("Unable to open Paradox file ({0}); the file may be in use by another application or is corrupted.", strPDoxFile), ex)
		Finally
			' The stream is closed only when the reader was created. If opening the stream itself
			' failed, there is nothing here to close.
			If Not brInput Is Nothing Then
				brInput.Close()
				fsPDox.Close()
				fsPDox.Dispose()
			End If

			pdsHeader = Nothing
			pdsHeader2 = Nothing
		End Try
	End Function

	Public Function Proper(ByVal s As String) As String
		Dim Result As Char() = s.ToLower.ToCharArray

		For i As Int32 = 0 To Result.Length - 1
			' Upper-cases the first character and any character that follows a space, |, \, ;, _
			' or (. For example, "my_table(a)" becomes "My_Table(A)".
			If i = 0 OrElse " |\;_(".Contains(Result(i - 1)) Then Result(i) = Char.ToUpper(Result(i))
		Next

		Return New String(Result)
	End Function
End Class

Public Class DbSqlExceptionPDox
	Inherits DbSqlException

	Public Sub New(ByVal ErrorMsg As String, ByRef ex As System.Exception)
		MyBase.New(ErrorMsg, ex)
	End Sub

	Public Sub New(ByVal ErrorMsg As String, ByVal SQLString As String)
		' Adds repair advice and the failing SQL text to the message. This overload has no inner
		' exception.
		MyBase.New(String.Format("{0}; this error may be caused by a corrupted table; you should be able to rebuild the table using File | Explore Database | Compact/Repair. The SQL string was: {1}", ErrorMsg, SQLString))
	End Sub

	Public Sub New(ByVal ErrorMsg As String, ByVal SQLString As String, ByRef ex As System.Exception)
		MyBase.New(String.Format("{0}; this error may be caused by a corrupted table; you should be able to rebuild the table using File | Explore Database | Compact/Repair. The SQL string was: {1}", ErrorMsg, SQLString), ex)
	End Sub
End Class
