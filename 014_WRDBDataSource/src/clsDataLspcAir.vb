' Reads an AIR text file. Open scans a header whose lines carry a two-character prefix and
' collects constituent names from the block after a "Label" line. It then skips to the line after
' the DATE/TIME ... VALUES heading, so the stream sits on the first data row. Read turns each data
' row into the file name as station ID, a timestamp and all values, while ReadItem returns only
' the timestamp and one constituent as a Single. Both rely on mFieldNames holding two fixed names
' plus one per constituent, because that count validates every data row.
Imports atcData
Imports System.IO
Imports System.Text

Public Class clsDataLspcAir : Inherits WRDB.DataSource.clsDataLspcOut

#Region " Public Subs and Functions "

	Public Overrides Sub Initialize(ByVal _FileName As String)
		MyBase.Initialize(_FileName)

		mDataType = clsData.enumDataType.LspcAir

	End Sub

	Friend Overrides Sub Open(ByVal _FileName As String)
		' A missing file throws here instead of being reported through ErrorMsg.
		If Not My.Computer.FileSystem.FileExists(_FileName) Then
			Throw New ApplicationException("The LSPC Air file was not found: " & _FileName)
		Else
			mFilename = _FileName
			mRecordNum = -1

			If sr IsNot Nothing Then
				sr.Close()
				sr.Dispose()
			End If

			sr = New System.IO.StreamReader(_FileName, System.Text.Encoding.ASCII, False, cBufferSize)
			mFileLength = CInt(sr.BaseStream.Length)

			mFieldNames.Clear()
			mPCodes.Clear()
			mLastLineRead = ""

			Do
				mLastLineRead = sr.ReadLine

				' The two-character prefix is stripped before the test; lines shorter than two
				' characters are tested as read.
				If mLastLineRead.Length >= 2 Then
					mLastLineRead = mLastLineRead.Substring(2).Trim
				End If

				' Reaching the end of the file without finding the label line closes the reader
				' before throwing.
				If sr.EndOfStream Then
					sr.Close()
					sr.Dispose()
					Throw New ApplicationException("Unable to find constituent names in " & _FileName)
				End If
			Loop Until mLastLineRead.StartsWith("Label       ")

			mFieldNames.Add("Station_ID")
			mFieldNames.Add("Date_Time")

			mLastLineRead = sr.ReadLine
			If mLastLineRead.Length >= 2 Then
				mLastLineRead = mLastLineRead.Substring(2).Trim
			End If

			Do Until mLastLineRead = ""
				' Each name is at most the first 24 characters of the line; mPCodes gets the same
				' list without the two fixed names.
				Dim sTemp As String = mLastLineRead.Substring(0, Math.Min(24, mLastLineRead.Length)).Trim
				mFieldNames.Add(sTemp)
				mPCodes.Add(sTemp)

				mLastLineRead = sr.ReadLine
				If mLastLineRead.Length >= 2 Then
					mLastLineRead = mLastLineRead.Substring(2).Trim
				End If
			Loop

			' Stops at the column heading or at the end of the file; the extra ReadLine then skips
			' the line under the heading.
			Do Until (mLastLineRead.ToUpper.Contains("DATE/TIME") And mLastLineRead.ToUpper.Contains("VALUES")) Or sr.EndOfStream
				mLastLineRead = sr.ReadLine
			Loop
			sr.ReadLine()

		End If

	End Sub

	Public Overrides Function Read() As Boolean
		Try
			If Not MyBase.Read() Then Return False

			Dim sTemp() As String
			Dim StationNum As Integer

			If sr.EndOfStream Then
				If mActiveStationIDSet Then
					Return False
				End If
				StationNum = mStationIDs.IndexOf(mActiveStationID)
				If StationNum = mStationIDs.Count - 1 Then Return False
				Me.ActiveStationID = mStationIDs.Item(StationNum + 1)
				mActiveStationIDSet = False
			End If

			With sr
				If .EndOfStream Then Return False

				mLastLineRead = .ReadLine
				sTemp = mLastLineRead.Split(New Char() {" "c, vbTab}, StringSplitOptions.RemoveEmptyEntries)
				' The tokens are an ignored first token, then year, month, day, hour and minute,
				' then one per constituent; 3 constituents make 5 field names and need 9 tokens.
				If sTemp.Length <> mFieldNames.Count + 4 Then
					Throw New Exception("The AIR file has an invalid format; the last line read was: " & mLastLineRead)
				End If

				mItems.Clear()
				mItems.Add(System.IO.Path.GetFileNameWithoutExtension(mFilename))

				Dim iDateTime As Integer = CInt(sTemp(4))

				' Hour 24 means 00:00 of the following day, and AddDays carries this across month
				' and year ends.
				If iDateTime = 24 Then
					Dim ValueDate As New Date(sTemp(1), sTemp(2), sTemp(3), 0, sTemp(5), 0)
					ValueDate = ValueDate.AddDays(1)
					mItems.Add(ValueDate.ToString("MM/dd/yyyy HH:mm"))
				Else
					mItems.Add(String.Format("{0}/{1}/{2} {3:00}:{4:00}", sTemp(2), sTemp(3), sTemp(1), iDateTime, sTemp(5)))
				End If

				For i As Integer = 6 To sTemp.Length - 1
					mItems.Add(sTemp(i))
				Next
			End With

			Return True
		Catch e As Exception
			ErrorMsg("", e)
			Return False
		End Try
	End Function

	Friend Overrides Function ReadItem(ByVal ItemNum As Integer, _
										ByRef DateTime As Date, ByRef Result As Single) As Boolean
		Try
			If Not MyBase.Read() Then Return False

			Dim sTemp() As String
			Dim StationNum As Integer

			If sr.EndOfStream Then
				If mActiveStationIDSet Then
					Return False
				End If
				StationNum = mStationIDs.IndexOf(mActiveStationID)
				If StationNum = mStationIDs.Count - 1 Then Return False
				Me.ActiveStationID = mStationIDs.Item(StationNum + 1)
				mActiveStationIDSet = False
			End If

			With sr
				If .EndOfStream Then Return False

				mLastLineRead = .ReadLine
				sTemp = mLastLineRead.Split(New Char() {" "c}, StringSplitOptions.RemoveEmptyEntries)
				If sTemp.Length <> mFieldNames.Count + 4 Then
					Throw New Exception("The AIR file has an invalid format; the last line read was: " & mLastLineRead)
				End If

				Dim iDateTime As Integer = CInt(sTemp(4))

				If iDateTime = 24 Then
					DateTime = New Date(sTemp(1), sTemp(2), sTemp(3), 0, sTemp(5), 0)
					DateTime = DateTime.AddDays(1)
				Else
					DateTime = New Date(sTemp(1), sTemp(2), sTemp(3), iDateTime, sTemp(5), 0)
				End If

				' ItemNum is the zero-based constituent index, so 0 reads token 6.
				Result = CSng(sTemp(ItemNum + 6)) 'Return data for the constituent of interest
			End With

			Return True
		Catch e As Exception
			ErrorMsg("", e)
			Return False
		End Try
	End Function

	Public Overrides ReadOnly Property MaxDate() As Date
		Get
			'Find maximum end date for all stations
			Rewind()
			' A fixed early date, returned unchanged when no record can be read.
			Dim Max As New Date(1901, 1, 1)
			' Walks every record and keeps the date of the last one read, leaving the stream
			' wherever Read stopped.
			While Read()
				Max = mItems(1)
			End While
			Return Max
		End Get
	End Property

#End Region

End Class
