' Reads a space-delimited text output file where each line holds three grid and layer indices, a
' day offset and a run of values. Each line becomes a station label, a calendar timestamp and the
' values. Open, which Initialize, Reopen and Rewind all use, reopens the stream, resets mRecordNum
' to -1 and rebuilds mFieldNames from the header line, so every restart reads that header again.
' CalendarYear picks the year whose first day is day 0, and it must be set before reading to take
' effect.
Imports atcData
Imports System.IO

Public Class clsDataEFDC : Inherits WRDB.DataSource.clsDataText

    Public Overrides Sub Initialize(ByVal _Filename As String)
        MyBase.Initialize(_Filename)
        mDataType = clsData.enumDataType.EFDC
        Open(_Filename)
    End Sub

    Private _CalendarYear As Integer = 2000

    Public Property CalendarYear() As Integer
        Get
            Return _CalendarYear
        End Get
        Set(ByVal value As Integer)
            _CalendarYear = value
        End Set
    End Property

    Private Sub Open(ByVal _Filename As String)
        mFilename = _Filename
        mRecordNum = -1

        If sr IsNot Nothing Then
            sr.Close()
            sr.Dispose()
        End If
        sr = New StreamReader(mFilename, System.Text.Encoding.ASCII, False, cBufferSize)
        mFileLength = sr.BaseStream.Length
        mDelimiters = " "

        mFieldNames.Clear()
        mLastLineRead = sr.ReadLine

        Dim aHeader() As String = mLastLineRead.Split(New Char() {" "c}, StringSplitOptions.RemoveEmptyEntries)

        mFieldNames.Add("Station_ID")
        mFieldNames.Add("Date_Time")
        ' The first five header tokens are skipped; each later token names a value column.
        For FieldNum As Integer = 5 To aHeader.Length - 1
            mFieldNames.Add(aHeader(FieldNum))
        Next
        mFieldNames.Add("LEW_Pct")
        mFieldNames.Add("Depth_M")
    End Sub

    ''' <summary>
    ''' Reads a single record
    ''' </summary>
    ''' <returns>True if the record is successfully read. Otherwise returns 
    ''' false and consumer should not use data since it is invalid</returns>
    Public Overrides Function Read() As Boolean
        Try
            ' When a station filter is set, lines for other stations are skipped until one matches
            ' or the file ends.
            Do
                If sr.EndOfStream Then Return False

                mLastLineRead = sr.ReadLine

                mItems.Clear()
                Dim aLine() As String = mLastLineRead.Split(mDelimiters.ToCharArray, StringSplitOptions.RemoveEmptyEntries)
                ' A line with fewer than four tokens, such as a blank line, ends reading.
                If aLine.Length < 4 Then Return False

                ' The tokens are I, J and layer; "12 7 3" gives "Lyr= 3; I= 12; J=  7".
                mItems.Add(String.Format("Lyr={2,2}; I={0,3}; J={1,3}", _
                                         aLine(0), aLine(1), aLine(2)))

                Dim ValueDate As New Date(_CalendarYear, 1, 1)
                ' The offset is in fractional days, so "1.5" gives noon on the second day of
                ' CalendarYear.
                ValueDate = ValueDate.AddDays(CDbl(aLine(3)))
                ' Seconds are dropped, and more than 30 of them round up by a minute: 10:14:45
                ' becomes 10:15:00, while 10:14:30 stays 10:14:00.
                ValueDate = New Date(ValueDate.Year, ValueDate.Month, ValueDate.Day, ValueDate.Hour, ValueDate.Minute, 0).AddMinutes(IIf(ValueDate.Second > 30, 1, 0))
                mItems.Add(ValueDate.ToString("MM/dd/yyyy HH:mm:ss"))

                For i As Integer = 4 To aLine.Length - 1
                    mItems.Add(aLine(i))
                Next
                mItems.Add(aLine(0))
                mItems.Add(aLine(2))
            Loop While mActiveStationIDSet AndAlso mItems(0) <> mActiveStationID

            Return True
        Catch e As Exception
            ErrorMsg("", e)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' The delimiter and header arguments are ignored because the layout is fixed.
    ''' </summary>
    Public Overrides Sub Reopen(ByVal _Delimiters As String, ByVal _HasHeaders As Boolean)
        Open(mFilename)
    End Sub

    Public Overrides Sub Rewind()
        mRecordNum = -1
        Open(mFilename)
    End Sub

End Class
