Option Strict Off
Option Explicit On

Imports System.IO
Imports LumenWorks.Framework.IO.Csv

''' <summary>
''' Reads tab-delimited LSPC output with one file per station. Other files in the same folder with
''' the same extension are treated as the other stations.
''' </summary>
Public Class clsDataLspcOut
    Inherits clsData

    Protected sr As StreamReader
    Private WithEvents csv As CsvReader
    Protected mFileLength As Integer
    Protected mLastLineRead As String

    Private disposed As Boolean = False
    Protected cBufferSize As Integer = 100000

    Public Sub New()
        MyBase.New()
    End Sub

    Public Overrides Sub Initialize(ByVal _FileName As String)
        MyBase.Initialize(_FileName)
        mDataType = enumDataType.LspcOut
        Open(_FileName)

        mStationIDs.Clear()
        ' The station list is the upper-cased, sorted names of those files. Read steps through
        ' them in this order.
        For Each sFile As String In My.Computer.FileSystem.GetFiles(IO.Path.GetDirectoryName(_FileName), FileIO.SearchOption.SearchTopLevelOnly, "*" & IO.Path.GetExtension(_FileName))
            mStationIDs.Add(System.IO.Path.GetFileNameWithoutExtension(sFile).ToUpper)
        Next
        mStationIDs.Sort()

        ' Upper-cased so it matches the entries in mStationIDs.
        mActiveStationID = System.IO.Path.GetFileNameWithoutExtension(_FileName).ToUpper
    End Sub

    Public Overrides Property ActiveTable() As String
        Set(ByVal Value As String)
            MyBase.ActiveTable = Value
        End Set
        Get
            Return MyBase.ActiveTable
        End Get
    End Property

    Public Overrides Property ActiveStationID() As String
        Set(ByVal Value As String)
            MyBase.ActiveStationID = Value
            ' Reopens the file whose path is built from the folder, mActiveStationID as set by the
            ' base setter, and the current extension.
            Open(String.Format("{0}\{1}{2}", IO.Path.GetDirectoryName(mFilename), mActiveStationID, IO.Path.GetExtension(mFilename)))
        End Set
        Get
            Return MyBase.ActiveStationID
        End Get
    End Property

    Public Overrides Function PCodeFromField(ByVal FieldName As String) As String
        'Returns the PCode for the first field found in the LSPC output file.
        'For AIR files the Name field contains a comma which can be used as the delimiter.
        'For HLB/MSS files the Name field is separated by a space.

        Dim sResults() As String
        ' The first word is kept, cut to 10 characters and upper-cased: "FLOW cfs" gives "FLOW".
        Dim sDelimiter As String = " "
        If FileName.ToLower.EndsWith(".air") Then sDelimiter = ","
        sResults = FieldName.Split(sDelimiter)
        Return Left(sResults(0), 10).ToUpper
    End Function

    Friend Overridable Sub Open(ByVal _FileName As String)
        If Not My.Computer.FileSystem.FileExists(_FileName) Then Throw New ApplicationException("The LSPC file was not found: " & _FileName)
        mFilename = _FileName
        ' The record number starts at -1 again each time a file is opened.
        mRecordNum = -1
        If Not sr Is Nothing Then
            sr.Close()
            sr.Dispose()
        End If

        'Get the Stream reader setup
        sr = New StreamReader(_FileName, System.Text.Encoding.ASCII, False, cBufferSize)
        mFileLength = sr.BaseStream.Length
        'Get the CSV reader attached to the stream reader
        csv = New CsvReader(sr, False, CChar(vbTab), """"c, "\"c, "T"c, cBufferSize)
        mFieldNames.Clear()
        mPCodes.Clear()

        mLastLineRead = ""

        'Find first line of actual data   Labels identified by 'TT'
        Do
            mLastLineRead = sr.ReadLine()
            ' EndOfStream is tested after each ReadLine, so a "TT Label" on the very last line
            ' also counts as not found.
            If sr.EndOfStream Then
                Throw New ApplicationException("Unable to find constituent names in " & _FileName)
            End If
        Loop Until (mLastLineRead.Trim = "TT Label")

        'First two columns are station and date
        mFieldNames.Add("Station_ID")
        mFieldNames.Add("Date_Time")

        'Now figure out the names of the variables, culling the "TT" from the front of the line

        'Add the name of the constituent to the list
        mLastLineRead = sr.ReadLine()
        ' Each line between "TT Label" and a bare "TT" names one constituent. The first three
        ' characters are dropped: "TT FLOW cfs" gives "FLOW cfs".
        Do Until mLastLineRead.Trim = "TT"
            Dim strFieldName As String = mLastLineRead.Substring(3)
            mFieldNames.Add(strFieldName)
            mPCodes.Add(PCodeFromField(strFieldName))
            mLastLineRead = sr.ReadLine
        Loop

    End Sub

    Public Overrides Sub Close()
        If Not sr Is Nothing Then sr.Close()
    End Sub

    Public Overrides Function Read() As Boolean
        'Return Read of next record in file, return True if all is OK, False if EOF or error

        Try
            If Not MyBase.Read() Then Return False

            If csv Is Nothing Then Return True

            ' At the end of a file, reading moves to the next station file in sorted order, unless
            ' a station was chosen explicitly. A station that is not in the list gives index -1,
            ' which moves to the first station.
            If csv.EndOfStream Then
                If mActiveStationIDSet Then Return False 'only one stationID in data
                Dim i As Integer = mStationIDs.IndexOf(mActiveStationID)
                If i = mStationIDs.Count - 1 Then Return False 'last stationID in data
                ActiveStationID = mStationIDs(i + 1)
                ' The flag is cleared after the switch so the next end of file also moves on.
                mActiveStationIDSet = False
            End If
            With csv
                Try
                    .DefaultParseErrorAction = ParseErrorAction.RaiseEvent
                    If .ReadNextRecord Then
                        mItems.Clear()
                        mItems.Add(.Item(0).Trim)
                        ' Columns are 0 station, 1 year, 2 month, 3 day, 4 hour and 5 minute.
                        ' Column 6 is not used, and constituent values start at column 7.
                        Dim lHour As Integer = .Item(4)
                        Dim lMinute As Integer = .Item(5)
                        ' Hour 24 becomes 00:00 on the next day: day 31, hour 24 of a 31-day month
                        ' gives 00:00 on the 1st of the next month.
                        If lHour = 24 Then
                            'No midnight in LSPC.OUT, use 24 o'clock
                            Dim lDate As Date = New Date(.Item(1), .Item(2), .Item(3), 0, lMinute, 0)
                            lDate = lDate.AddDays(1)
                            mItems.Add(lDate.ToString("MM/dd/yyyy HH:mm"))
                        Else 'midnight in LSPC.OUT, use zero o'clock
                            ' Other hours are written as month/day/year with a two-digit hour and
                            ' minute.
                            mItems.Add(String.Format("{0}/{1}/{2} {3:00}:{4:00}", .Item(2), .Item(3), .Item(1), lHour, lMinute))
                        End If
                        For iCol As Integer = 7 To .FieldCount - 1 'constituent values
                            mItems.Add(.Item(iCol).Trim)
                        Next
                        Return True
                    Else
                        Return False
                    End If
                Catch e As Exception
                    ' Parse errors end the read with False and are passed to ErrorMsg.
                    ErrorMsg("", e)
                    Return False
                End Try
            End With
        Catch e As Exception
            ErrorMsg("", e)
            Read = False
        End Try
    End Function

    ''' <summary>
    ''' Returns one constituent value without filling mItems. ItemNum is the zero-based constituent
    ''' index, offset by 7 columns. Like Read, it moves on to the next station file at the end of a
    ''' file.
    ''' </summary>
    Friend Overridable Function ReadItem(ByVal ItemNum As Integer, ByRef DateTime As DateTime, ByRef Result As Single) As Boolean
        'Return Read of requested data
        Try
            If Not MyBase.Read() Then Return False

            If csv.EndOfStream Then
                If mActiveStationIDSet Then Return False 'only one EDT in data
                Dim i As Integer = mStationIDs.IndexOf(mActiveStationID)
                If i = mStationIDs.Count - 1 Then Return False 'last EDT in data
                ActiveStationID = mStationIDs(i + 1)
                mActiveStationIDSet = False
            End If
            With csv
                Try
                    .DefaultParseErrorAction = ParseErrorAction.RaiseEvent
                    If .ReadNextRecord Then
                        mItems.Clear()
                        Dim lHour As Integer = .Item(4)
                        If lHour = 24 Then
                            DateTime = New Date(.Item(1), .Item(2), .Item(3), 0, .Item(5), 0)
                            DateTime = DateTime.AddDays(1)
                        Else
                            DateTime = New Date(.Item(1), .Item(2), .Item(3), lHour, .Item(5), 0)
                        End If
                        ' Text that cannot convert to Single throws, is passed to ErrorMsg and is returned as False.
                        Result = .Item(ItemNum + 7)
                        Return True
                    Else
                        Return False
                    End If
                Catch e As Exception
                    ErrorMsg("", e)
                    Return False
                End Try
            End With
        Catch e As Exception
            ErrorMsg("", e)
            Return False
        End Try
    End Function

    Public Overloads Function GetDataTable(ByVal StationID As String) As DataTable
        Dim lDataTable As DataTable = SetupDataTable(enumDataTableColumns.All)

        ActiveStationID = StationID
        While Read()
            Dim lDataRow As DataRow = lDataTable.NewRow
            For iCol As Integer = 0 To NumItems - 1
                lDataRow.Item(iCol) = Me.Items(iCol)
            Next
            lDataTable.Rows.Add(lDataRow)
        End While

        Return lDataTable
    End Function

    Public Overloads Function GetDataTable(ByVal StationID As String, ByVal PCode As String) As DataTable
        Dim iItemNum As Integer = -1
        ' The match is case-sensitive and stored PCodes are upper-case, so PCode must be
        ' upper-case too.
        If mPCodes.Contains(PCode) Then
            iItemNum = mPCodes.IndexOf(PCode)
        Else
            Throw New ApplicationException("LSPC file does not contain the column: " & PCode)
        End If

        ActiveStationID = StationID
        Dim lDataTable As DataTable = SetupDataTable(enumDataTableColumns.Date_Result)
        Dim lDateTime As Date
        Dim lResult As Single
        While ReadItem(iItemNum, lDateTime, lResult)
            lDataTable.Rows.Add(lDateTime, lResult)
        End While

        Return lDataTable
    End Function

    Protected Overrides Sub GetMinMaxDates()
        Rewind()
        Dim lResult As Single = 0
        Dim lEndDate As Date = Date.MinValue
        ' The first record gives the minimum date and the last one read gives the maximum. With a
        ' single record, mMaxDate is that record's date. When no station was chosen, the loop
        ' continues into later station files.
        If ReadItem(0, mMinDate, lResult) Then mMaxDate = mMinDate
        While ReadItem(0, lEndDate, lResult)
            mMaxDate = lEndDate
        End While
    End Sub

    Public Overrides Function GetDataTable() As System.Data.DataTable

        Dim lDataTable As DataTable = MyBase.GetDataTable()

        While Read()
            Dim lDataRow As DataRow = lDataTable.NewRow
            For iCol As Integer = 0 To NumItems - 1
                lDataRow.Item(iCol) = Me.Items(iCol)
            Next
            lDataTable.Rows.Add(lDataRow)
        End While

        Return lDataTable
    End Function

    Public Overrides ReadOnly Property MinDate() As Date
        Get
            Rewind()
            If Read() Then
                ' Item(1) is the date string formatted by Read.
                Return CDate(Items(1))
            Else
                Return MyBase.MinDate
            End If
        End Get
    End Property

    Public Overrides ReadOnly Property MaxDate() As Date
        Get
            Rewind()
            Dim lEndDate As Date
            If Read() Then 'read first record
                With csv
                    ' The remaining records are read straight from csv, bypassing Read, so the
                    ' loop stays within this station's file.
                    While .ReadNextRecord
                        lEndDate = MyCDate(String.Format("{0}/{1}/{2} {3:00}:{4:00}", .Item(2), .Item(3), .Item(1), .Item(4), .Item(5)))
                    End While
                End With
                Return lEndDate
            Else
                Return MyBase.MaxDate
            End If
        End Get
    End Property

    Public Overrides Sub Rewind()
        MyBase.Rewind()
        ' Reopening the file reads its header again and resets the record number.
        Open(Me.mFilename)
    End Sub

    Public Overrides Function PercentComplete() As Double
        ' Based on byte position, which includes data already buffered, so the figure can run
        ' ahead: 50000 of 200000 bytes gives 25.
        Return CInt(((sr.BaseStream.Position) * 100.0) / mFileLength)
    End Function

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If Not Me.disposed Then
            If disposing Then
                ' Dispose other objects owned by this instance.
                sr.Close()
                sr.Dispose()
                sr = Nothing
            End If
        End If
        Me.disposed = True
    End Sub

End Class
