' Reads delimited text files as rows of string fields through one of two parsers sharing a
' StreamReader. The LumenWorks CsvReader is used for tabular data with a single-character
' delimiter, and a TextFieldParser otherwise. Open builds the reader and the field names, taken
' from a header row or left blank, one per column. Rewind reopens the file through Open, and the
' lookups (station IDs, parameters, dates, GetDataTable) scan with Read and then rewind. Read
' skips rows of other stations, ReadRow fills mItems from the active parser, and a CsvReader event
' handler flags malformed lines so the read stops there.
Option Strict On

Imports System.Text
Imports System.IO
Imports atcUtility
Imports LumenWorks.Framework.IO.Csv

Imports VB = Microsoft.VisualBasic
Imports WRDB.WRDBData

Public Class clsDataText
    Inherits clsData

    ''' <summary>
    ''' Shared by both parsers; Open closes it and opens a new one on every open, reopen and rewind.
    ''' </summary>
    Protected sr As System.IO.StreamReader
    ''' <summary>
    ''' Byte length of the file, used by PercentComplete.
    ''' </summary>
    Protected mFileLength As Long
    Protected mLastLineRead As String
    ''' <summary>
    ''' Buffer size in characters for both the StreamReader and the CsvReader.
    ''' </summary>
    Protected cBufferSize As Integer = 10000
    ''' <summary>
    ''' TextFieldParser treats the whole string as one delimiter, while CsvReader takes it as its
    ''' single character.
    ''' </summary>
    Protected mDelimiters As String

    Private WithEvents csv As CsvReader
    ''' <summary>
    ''' True while CsvReader is the active parser; cleared when its header row cannot be read.
    ''' </summary>
    Private mIsCSV As Boolean
    Private mIsTabular As Boolean 'data stored in a tabular format; a single row with fields across the width of the table
    Private tfp As Microsoft.VisualBasic.FileIO.TextFieldParser = Nothing
    ''' <summary>
    ''' Set by csv_ParseError during ReadNextRecord so that ReadRow rejects that row.
    ''' </summary>
    Private csvParseError As Boolean = False
    Private disposed As Boolean = False

    ''' <summary>
    ''' Delimiters, header row and layout come from the caller; the base initialization runs here
    ''' and again inside Open.
    ''' </summary>
    Public Overloads Sub Initialize(ByVal _Filename As String, ByVal _Delimiters As String, ByVal _HasHeaders As Boolean, ByVal _IsTabular As Boolean)
        MyBase.Initialize(_Filename)
        mDataType = enumDataType.Text
        Open(_Filename, _Delimiters, _HasHeaders, _IsTabular)
    End Sub

    ''' <summary>
    ''' The delimiter comes from the extension: .TXT gives tab, .CSV gives comma, anything else
    ''' gives a space; a header row and tabular layout are always assumed, so "data.csv" uses
    ''' CsvReader.
    ''' </summary>
    Public Overrides Sub Initialize(ByVal _Filename As String)
        Dim tDelimiter As String = ""
        Select Case IO.Path.GetExtension(_Filename).ToUpper
            Case ".TXT" : tDelimiter = vbTab
            Case ".CSV" : tDelimiter = ","
            Case Else : tDelimiter = " "
        End Select
        mDataType = enumDataType.Text
        Open(_Filename, tDelimiter, True, True)
    End Sub

    ''' <summary>Starts a new delimited parser on sr at its current position.</summary>
    Private Sub NewParser()
        tfp = New Microsoft.VisualBasic.FileIO.TextFieldParser(sr)
        tfp.TextFieldType = FileIO.FieldType.Delimited
        tfp.Delimiters = New String() {New String(mDelimiters.ToCharArray)}

        ' Lines starting with # or ; are skipped as comments, fields are trimmed, and quoted
        ' fields are allowed.
        tfp.CommentTokens = New String() {"#", ";"}
        tfp.TrimWhiteSpace = True
        tfp.HasFieldsEnclosedInQuotes = True
    End Sub

    ''' <summary>
    ''' With RewindOnly the base initialization is skipped; the reader, parser and field names are
    ''' always rebuilt from the start of the file.
    ''' </summary>
    Private Sub Open(ByVal _Filename As String, ByVal _Delimiters As String, ByVal _HasHeaders As Boolean, ByVal _IsTabular As Boolean, Optional ByVal RewindOnly As Boolean = False)
        Dim ValueString As String
        Dim longestrow As Integer
        Try
            If Not RewindOnly Then MyBase.Initialize(_Filename)

            mDelimiters = _Delimiters
            mHasHeaders = _HasHeaders
            mIsTabular = _IsTabular
            mIsCSV = False

            ' The previous reader is closed first, because Rewind and Reopen call this while the
            ' file is open.
            If Not sr Is Nothing Then
                sr.Close()
                sr.Dispose()
            End If

            sr = New System.IO.StreamReader(mFilename, Encoding.ASCII, False, cBufferSize)

            ' CsvReader needs exactly one delimiter character, so tab-delimited and comma files
            ' qualify, but a multi-character delimiter string does not.
            If _IsTabular AndAlso Not mDelimiters Is Nothing AndAlso mDelimiters.Length = 1 Then
                mIsCSV = True
                If Not csv Is Nothing Then csv.Dispose()
                ' Quote and escape are both the double quote and # starts a comment; -1 sets every
                ' bit of ValueTrimmingOptions, turning on all trimming options.
                csv = New CsvReader(sr, mHasHeaders, CChar(mDelimiters), """"c, """"c, "#"c, CType(-1, ValueTrimmingOptions), cBufferSize, Nothing)
                ' Malformed data raises the ParseError event handled by csv_ParseError instead of
                ' throwing.
                csv.DefaultParseErrorAction = ParseErrorAction.RaiseEvent
            End If

            mFileLength = sr.BaseStream.Length

            mFieldNames.Clear()
            If mHasHeaders Then
                If mIsCSV Then
                    Try
                        For Each ValueString In csv.GetFieldHeaders
                            mFieldNames.Add(ValueString)
                        Next
                    Catch ex2 As Exception
                        'something occured that prevented us from reading the headers
                        mIsCSV = False
                        csv.Dispose()
                        sr.Close()
                        sr.Dispose()
                        sr = New System.IO.StreamReader(mFilename, Encoding.ASCII, False, cBufferSize)
                    End Try
                End If

                If Not mIsCSV Then
                    NewParser()

                    ' With a space delimiter, runs of spaces yield empty fields, which are
                    ' removed, e.g. "A  B" gives A and B.
                    mFieldNames.AddRange(tfp.ReadFields)
                    If _Delimiters.Contains(" ") Then
                        mFieldNames.RemoveAll(AddressOf String.IsNullOrEmpty)
                    End If
                End If
            Else 'There are no headers define header as COLUMN_#

                'first read all the items in the file to see how many columns are needed
                If mIsCSV Then
                    ' Without headers, the column count comes from CsvReader's FieldCount, or from
                    ' reading the first row with the other parser.
                    longestrow = csv.FieldCount
                Else
                    NewParser()

                    If Read() Then
                        longestrow = mItems.Count
                    End If

                    ' Buffered data must be discarded before the seek, or the reader would return
                    ' characters already read past row one; a new parser is needed because the old
                    ' one has read ahead.
                    sr.DiscardBufferedData()
                    sr.BaseStream.Seek(0, IO.SeekOrigin.Begin)
                    NewParser()
                End If

                ' One empty name per column, e.g. 4 fields give 4 empty names.
                For icol As Integer = 0 To longestrow - 1
                    mFieldNames.Add("")
                Next
            End If
        Catch exa As Exception
            ' The line number and text are added only when a TextFieldParser exists.
            Dim annotation As String = ""
            If Not tfp Is Nothing Then
                annotation = String.Format("Error occurred while reading line {0:N0}:" & vbCrLf & vbCrLf & "{1}" & vbCrLf & vbCrLf & "Note that all column headings must be unique and all rows must have the same number of cells", tfp.ErrorLineNumber, tfp.ErrorLine)
            End If
            ErrorMsg(annotation, exa)
        End Try
    End Sub


    ''' <summary>
    ''' Reopens only when the delimiters or header setting change, keeping the tabular setting; the
    ''' base initialization runs again, since RewindOnly is False.
    ''' </summary>
    Public Overridable Sub Reopen(ByVal _Delimiters As String, ByVal _HasHeaders As Boolean)
        If _Delimiters <> mDelimiters Or _HasHeaders <> mHasHeaders Then
            Open(mFilename, _Delimiters, _HasHeaders, mIsTabular, False)
        End If
    End Sub

    Public Overrides Sub Close()
        If Not csv Is Nothing Then csv.Dispose()
        If Not sr Is Nothing Then
            sr.Close()
            sr.Dispose()
        End If
    End Sub

    ''' <summary>
    ''' Scans once and then caches: distinct non-empty STATION_ID values are collected, sorted and
    ''' followed by a rewind. Read's station filter also applies, so with an active station only
    ''' that one is found. Without the column the list stays empty and each call rewinds again.
    ''' </summary>
    Public Overrides Function StationIDs() As List(Of String)
        If mStationIDs.Count = 0 Then
            Dim _STATION_IDFld As Integer = FieldIndex("STATION_ID")
            If _STATION_IDFld <> -1 Then 'station ID field exists in file
                Rewind()
                Do While Read()
                    If _STATION_IDFld <> -1 AndAlso mItems(_STATION_IDFld) <> "" Then
                        If Not mStationIDs.Contains(mItems(_STATION_IDFld)) Then
                            'new station not added yet
                            mStationIDs.Add(mItems(_STATION_IDFld))
                        End If
                    End If
                Loop
            End If
            mStationIDs.Sort()
            Rewind()
        End If
        Return mStationIDs
    End Function


    ''' <summary>
    ''' Same caching as StationIDs; the list is returned through the base class's PCodes.
    ''' </summary>
    Public Overrides Function PCodes() As List(Of String)
        If mPCodes.Count = 0 Then
            Dim _PCodeFld As Integer = FieldIndex("PCODE")
            If _PCodeFld <> -1 Then
                Rewind()
                Do While Read()
                    If _PCodeFld <> -1 AndAlso mItems(_PCodeFld) <> "" Then
                        If Not mPCodes.Contains(mItems(_PCodeFld)) Then 'new PCode not added yet
                            mPCodes.Add(mItems(_PCodeFld))
                        End If
                    End If
                Loop
                Rewind()
            Else
                ' Without a PCODE column, every non-WRDB column name counts as a parameter, one
                ' column per parameter; no row is read, so a read under way goes on where it is.
                For Each _fld As String In mFieldNames
                    If Not IsWRDBField(_fld) Then
                        mPCodes.Add(_fld)
                    End If
                Next
            End If
        End If
        Return MyBase.PCodes()
    End Function

    ''' <summary>Once a station is chosen (ActiveStationID), rows of other stations are skipped, as the other readers do.</summary>
    Public Overrides Function Read() As Boolean
        ' The column is looked up only once a station is chosen; rows that don't match exactly are
        ' skipped until a match or the end of data, and without the column nothing is filtered.
        Dim StationFld As Integer = If(mActiveStationIDSet, FieldIndex("STATION_ID"), -1)
        Do
            If Not ReadRow() Then Return False
        Loop While StationFld <> -1 AndAlso mItems(StationFld) <> mActiveStationID
        Return True
    End Function

    ''' <summary>
    ''' Fills mItems with one row from the active parser, returning False at end of data, on a
    ''' malformed CSV row, or on any error.
    ''' </summary>
    Private Function ReadRow() As Boolean
        Try
            If mIsCSV Then
                ' Only the CSV path consults the base Read before reading a record.
                If Not MyBase.Read() Then Return False

                Try
                    ' The error action is set again before each record, so parse errors keep going
                    ' to the event.
                    csv.DefaultParseErrorAction = ParseErrorAction.RaiseEvent
                    csvParseError = False

                    If csv.ReadNextRecord Then
                        ' A malformed row returns False, which ends a Read loop at that line even
                        ' though the handler advanced past it.
                        If csvParseError Then
                            Return False
                        Else
                            mItems.Clear()
                            For iField As Integer = 0 To csv.FieldCount - 1
                                mItems.Add(csv(iField))
                            Next
                            Return True
                        End If
                    Else
                        Return False
                    End If
                Catch ex As Exception
                    ' Errors inside CSV reading are reported, like the outer handler, and end the
                    ' read.
                    ErrorMsg("", ex)
                    Return False
                End Try
            Else 'must be data is tab-delimited (or some other special character)
                If tfp.EndOfData Then Return False
                mItems.Clear()
                mItems.AddRange(tfp.ReadFields())
                ' Empty fields from repeated spaces are removed, e.g. "1  2" gives two fields.
                If mDelimiters.Contains(" ") Then mItems.RemoveAll(AddressOf String.IsNullOrEmpty)
            End If
            Return True
        Catch ex As Exception
            ErrorMsg("", ex)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Uses the first row's Date_Time, relying on rows in date order; an empty file falls back to
    ''' the base value, and the reader is left after row one.
    ''' </summary>
    Public Overrides ReadOnly Property MinDate() As Date

        Get
            Rewind()
            If Read() Then 'Assume data is sorted
                Return CDate(Me("Date_Time"))
            End If
            Return MyBase.MinDate
        End Get
    End Property

    ''' <summary>
    ''' Reads to the end keeping the last Date_Time, a full pass over the file; CDate throws on a
    ''' value that is not a date.
    ''' </summary>
    Public Overrides ReadOnly Property MaxDate() As Date
        Get
            Rewind()
            If Read() Then 'Assume data is sorted
                Dim lastDate As Date = CDate(Me("Date_Time"))
                While Read()
                    lastDate = CDate(Me("Date_Time"))
                End While
                Return lastDate
            End If
            Return MyBase.MaxDate
        End Get
    End Property

    ''' <summary>
    ''' Resets the base state, then reopens from the top with the current settings while keeping the
    ''' base initialization.
    ''' </summary>
    Public Overrides Sub Rewind()
        MyBase.Rewind()
        Open(mFilename, mDelimiters, mHasHeaders, mIsTabular, True)
    End Sub

    Public Overrides Function GetDataTable(ByVal StationID As String, ByVal PCode As String) As DataTable
        ' A file without a STATION_ID column holds one station, so any StationID reads all of its rows.
        If ContainsFieldName("STATION_ID") AndAlso Not StationIDs.Contains(StationID) Then Throw New ApplicationException("Text file does not contain the station: " & StationID)

        ' A value of -1 means the column is not used; a _PCodeIndex of -1 selects the wide layout
        ' in the loop below.
        Dim RESULT_Index As Integer = -1, _STATION_ID As Integer = -1, _PCodeIndex As Integer = -1

        ' A column named after the parameter means a wide layout, so every row of the station is
        ' taken. Otherwise PCODE and STATION_ID select the rows by exact, case-sensitive match.
        If ContainsFieldName(PCode) Then
            RESULT_Index = FieldIndex(PCode)
        ElseIf ContainsFieldName("RESULT") And ContainsFieldName("PCODE") Then
            RESULT_Index = FieldIndex("RESULT")
            _PCodeIndex = FieldIndex("PCODE")
            _STATION_ID = FieldIndex("STATION_ID")
        Else
            Throw New ApplicationException("Text file does not contain the column: " & PCode)
        End If
        Dim Date_Index As Integer = -1
        If ContainsFieldName("DATE_TIME") Then
            Date_Index = FieldIndex("DATE_TIME")
        Else
            Throw New ApplicationException("Text file does not contain the column: DATE_TIME")
        End If

        ' Dates and results are added as the raw strings read from the file.
        Dim dt As DataTable = SetupDataTable(enumDataTableColumns.Date_Result)

        ' Choosing the station rewinds the file, and Read then skips the rows of other stations.
        ActiveStationID = StationID
        While read()
            If _PCodeIndex = -1 Then
                dt.Rows.Add(mItems(Date_Index), mItems(RESULT_Index))
            Else
                ' Long layout: for GetDataTable("S1", "TN") a row with PCODE "TN" and STATION_ID
                ' "S1" is kept, while "tn" is not.
                If mItems(_PCodeIndex) = PCode And (_STATION_ID = -1 OrElse mItems(_STATION_ID) = StationID) Then
                    dt.Rows.Add(mItems(Date_Index), mItems(RESULT_Index))
                End If
            End If
        End While
        ' Rewinds so that the next caller starts at the top of the file.
        Rewind()
        Return dt

    End Function


    ''' <summary>
    ''' Uses the stream's byte position, which runs ahead of parsing by up to one buffer, e.g. 5,000
    ''' of 20,000 bytes gives 25; an empty file reports 100.
    ''' </summary>
    Public Overrides Function PercentComplete() As Double
        If mFileLength = 0 Then Return 100
        Return CInt(sr.BaseStream.Position * 100.0 / mFileLength)
    End Function

#Region " IDisposable Support "
    ''' <summary>
    ''' Releases the reader and the CsvReader once, setting both to Nothing.
    ''' </summary>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Check to see if Dispose has already been called.
        If Not Me.disposed Then
            ' Dispose managed resources.
            If disposing Then
                If Not (sr Is Nothing) Then
                    sr.Close()
                    sr.Dispose()
                    sr = Nothing
                End If
                If Not (csv Is Nothing) Then
                    csv.Dispose()
                    csv = Nothing
                End If
            End If
        End If
        disposed = True
    End Sub
#End Region ' IDisposable Support

    ''' <summary>
    ''' Scans the raw buffer back from three characters before the error position for a CR or LF to
    ''' find the start of the bad line, then forward for its end.
    ''' </summary>
    Private Sub csv_ParseError(ByVal sender As Object, ByVal e As LumenWorks.Framework.IO.Csv.ParseErrorEventArgs) Handles csv.ParseError
        Dim err As MalformedCsvException = e.Error
        Dim startRow As Integer
        For iPos As Integer = err.CurrentPosition - 3 To 0 Step -1
            If err.RawData.Substring(iPos, 1) = vbCr Or err.RawData.Substring(iPos, 1) = vbLf Then
                startRow = iPos + 1
                Exit For
            End If
        Next
        Dim endRow As Integer
        For iPos As Integer = startRow To err.RawData.Length - 1
            If err.RawData.Substring(iPos, 1) = vbCr Or err.RawData.Substring(iPos, 1) = vbLf Then
                endRow = iPos - 1
                Exit For
            End If
        Next

        ' CsvReader continues after the bad line, and the flag makes ReadRow report this record as
        ' not read.
        e.Action = ParseErrorAction.AdvanceToNextLine
        csvParseError = True
    End Sub
End Class
