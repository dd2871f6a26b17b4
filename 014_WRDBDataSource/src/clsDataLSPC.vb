' Reads LSPC output files, tab-delimited text whose header lists constituent names between a "TT
' Label" line and a "TT" line, and serves their rows through the clsData reading interface.
' Initialize opens one file and takes every .out file in the same folder as the sorted station
' list. Open parses the header into field names and leaves the CSV reader on the data records.
' Read walks the records and, at the end of a file, moves on to the next station's file, so a
' caller can stream all stations in turn. Rewind, MinDate, MaxDate and setting ActiveStationID all
' reopen a file, so each resets the reading position.
Option Strict On
Option Explicit On

Public Class clsDataLSPC
	Inherits clsData

	Private sr As System.IO.StreamReader
	Private WithEvents csv As LumenWorks.Framework.IO.Csv.CsvReader
	Private mFileLength As Integer
	Private mLastLineRead As String
	Private Const cBufferSize As Integer = 100000

	Private disposed As Boolean = False

	Public Overrides Sub Initialize(ByVal _FileName As String)
		MyBase.Initialize(_FileName)

		'initialize data variables
		mDataType = clsData.enumDataType.LspcOut

		Open(_FileName)

		mStationIDs.Clear()
		' Station IDs are the base names of all .out files beside the given file, and sorting
		' fixes the order in which Read advances through them.
		For Each lstSpext As String In My.Computer.FileSystem.GetFiles(IO.Path.GetDirectoryName(_FileName), FileIO.SearchOption.SearchTopLevelOnly, "*.out")
			mStationIDs.Add(IO.Path.GetFileNameWithoutExtension(lstSpext))
		Next
		mStationIDs.Sort()
		mActiveStationID = IO.Path.GetFileNameWithoutExtension(_FileName)
	End Sub

	Public Overrides Property ActiveTable() As String
		Get
			Return MyBase.ActiveTable
		End Get
		Set(ByVal newTable As String)
			Debug.Assert(False, "Called LSPC ActiveTable!")
			MyBase.ActiveTable = newTable
		End Set
	End Property

	Public Overrides Property ActiveStationID() As String
		Get
			Return MyBase.ActiveStationID
		End Get
		Set(ByVal newStation As String)
			MyBase.ActiveStationID = newStation
			' Changing station reopens that station's file from the same folder and discards the
			' current position.
			Open(String.Format("{0}\{1}.out", IO.Path.GetDirectoryName(mFilename), mActiveStationID))
		End Set
	End Property

	Friend Sub Open(ByVal _FileName As String)
		If Not My.Computer.FileSystem.FileExists(_FileName) Then Throw New ApplicationException("The LSPC file was not found: " & _FileName)

		mFilename = _FileName
		mRecordNum = - 1

		If Not sr Is Nothing Then
			sr.Close()
			sr.Dispose()
		End If
		' The header is read straight from this reader, and the CSV reader created next shares it,
		' so the CSV reader only sees the lines left after the header.
		sr = New IO.StreamReader(_FileName, System.Text.Encoding.ASCII, False, cBufferSize)
		mFileLength = CInt(sr.BaseStream.Length)

		' Tab-delimited with no header row, and lines starting with T are treated as comments.
		csv = New LumenWorks.Framework.IO.Csv.CsvReader(sr, False, ControlChars.Tab, """"c, "\"c, "T"c, True)

		mFieldNames.Clear()
		mPCodes.Clear()

		'read header lines until the constituent label section, then read constituent names until the TT line
		mLastLineRead = ""
		Do
			mLastLineRead = sr.ReadLine
			' The end check runs after each line, so the exception is raised if "TT Label" is
			' missing or is the file's last line.
			If sr.EndOfStream Then Throw New ApplicationException("Unable to find constituent names in " & _FileName)
		Loop While mLastLineRead.Trim <> "TT Label"
		mFieldNames.Add("Station_ID")
		mFieldNames.Add("Date_Time")
		mLastLineRead = sr.ReadLine
		While mLastLineRead.Trim <> "TT"
			' Each name line has a three-character prefix that is dropped. Because Station_ID and
			' Date_Time come first, a constituent's field index is its mPCodes position plus two.
			Dim newPCode As String = mLastLineRead.Substring(3)
			mFieldNames.Add(newPCode)
			mPCodes.Add(newPCode)
			mLastLineRead = sr.ReadLine
		End While
	End Sub

	Public Overrides Sub Close()
		If Not sr Is Nothing Then sr.Close()
	End Sub

	Public Overrides Function Read() As Boolean
		Try
			If Not MyBase.Read Then Return False

			If csv.EndOfStream Then
				'Check for ActiveStationID change
				If mActiveStationIDSet Then Return False
				' If the active station is not in the list, IndexOf returns -1 and reading moves
				' to the first station.
				Dim idPos As Integer = mStationIDs.IndexOf(mActiveStationID)
				If idPos = mStationIDs.Count - 1 Then Return False

				ActiveStationID = mStationIDs(idPos + 1)
				mActiveStationIDSet = False
			End If

			' A record that cannot be read ends reading, and the error is shown.
			Try
				With csv
					.DefaultParseErrorAction = LumenWorks.Framework.IO.Csv.ParseErrorAction.RaiseEvent

					If .ReadNextRecord Then
						'setup .Item(0) station name, .Item(1) Date/Time, .Item(2) TT
						mItems.Clear()
						mItems.Add(.Item(0).Trim)
						' Fields 1 to 5 are year, month, day, hour and minute, so
						' "2001","12","15","10","30" becomes "12/15/2001 10:30".
						mItems.Add(String.Format("{0}/{1}/{2} {3:00}:{4:00}", .Item(2), .Item(3), .Item(1), .Item(4), .Item(5)))
						' Column 6 is skipped, so column i lands at mFieldNames index i-5.
						For i As Integer = 7 To .FieldCount - 1
							mItems.Add(.Item(i).Trim)
						Next
						Return True
					Else
						Return False
					End If
				End With
			Catch ex As Exception
				ErrorMsg("", ex)
				Return False
			End Try
		Catch ex As Exception
			ErrorMsg("", ex)
			Return False
		End Try
	End Function

	Private Overloads Function Read(ByVal ItemNum As Integer, ByRef DateTime As Date, ByRef Result As Single) As Boolean
		Try
			If Not MyBase.Read Then Return False

			If csv.EndOfStream Then
				'Check for ActiveStationID change
				If mActiveStationIDSet Then Return False
				Dim idPos As Integer = mStationIDs.IndexOf(mActiveStationID)
				If idPos = mStationIDs.Count - 1 Then Return False

				ActiveStationID = mStationIDs(idPos + 1)
				mActiveStationIDSet = False
			End If

			Try
				With csv
					.DefaultParseErrorAction = LumenWorks.Framework.IO.Csv.ParseErrorAction.RaiseEvent

					If .ReadNextRecord Then
						'setup .Item(0) station name, .Item(1) Date/Time, .Item(2) TT
						mItems.Clear()
						DateTime = MyCDate(String.Format("{0}/{1}/{2} {3:00}:{4:00}", .Item(2), .Item(3), .Item(1), .Item(4), .Item(5)))
						' ItemNum is an mFieldNames index, so the first constituent, at index 2,
						' is read from column 7. mItems is left empty.
						Result = CSng(.Item(ItemNum + 5))
						Return True
					Else
						Return False
					End If
				End With
			Catch ex As Exception
				ErrorMsg("", ex)
				Return False
			End Try
		Catch ex As Exception
			ErrorMsg("", ex)
			Return False
		End Try
	End Function

	Public Overrides Function GetDataTable(ByVal StationID As String, ByVal PCode As String) As System.Data.DataTable
		Dim lDateTime As Date
		Dim lValue As Single
		Dim itemNum As Integer = -1
		If mFieldNames.Contains(PCode) Then
			itemNum = mFieldNames.IndexOf(PCode)
		Else
			Throw New ApplicationException("LSPC file does not contain the column: " & PCode)
		End If

		' Setting the station reopens its file at the first data record.
		ActiveStationID = StationID                 'Will initialize the object for reading PCode

		Dim dt As System.Data.DataTable = MyBase.GetDataTable(StationID, PCode)
		While Read(itemNum, lDateTime, lValue)
			dt.Rows.Add(New Object() {lDateTime, lValue})
		End While
		Return dt
	End Function

	Public Overrides ReadOnly Property MinDate() As Date
		Get
			Rewind()
			If Read() Then Return MyCDate(Items(1))
			Return MyBase.MinDate
		End Get
	End Property

	Public Overrides ReadOnly Property MaxDate() As Date
		Get
			Dim lMaxDate As Date
			Rewind()
			If Read() Then
				With csv
					' Calls the CSV reader directly, so only the current file is drained and no
					' station change happens. The last record's date is kept.
					While .ReadNextRecord
						lMaxDate = MyCDate(String.Format("{0}/{1}/{2} {3:00}:{4:00}", .Item(2), .Item(3), .Item(1), .Item(4), .Item(5)))
					End While
				End With
				Return lMaxDate
			End If
			Return MyBase.MaxDate
		End Get
	End Property

	Public Overrides Sub Rewind()
		MyBase.Rewind()
		' Reopening rereads the header, so the next Read returns the first data record.
		Open(mFilename)
	End Sub

	Public Overrides Function PercentComplete() As Double
		' Uses the underlying stream position, which can run ahead of the parsed records by up to
		' the buffer size. For example, 50,000 of 200,000 bytes gives 25.
		Return CInt(sr.BaseStream.Position * 100 / mFileLength)
	End Function

	Protected Overrides Sub Dispose(ByVal disposing As Boolean)
		If Not disposed Then
			If disposing Then
				' The reader is released only on an explicit Dispose, not from a finalizer.
				sr.Close()
				sr.Dispose()
				sr = Nothing
			End If
		End If
		disposed = True
	End Sub

End Class
