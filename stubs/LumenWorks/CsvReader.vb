' Stand-in for the LumenWorks CSV reader, which is not to be had here. Written from the project's own
' calls (036 clsDBSQLServer/clsDBPostgreSQL, 014 clsDataText/clsDataLSPC/clsDataLspcOut, 034 clsImportICIS):
' a reader of delimited text with quoting, escapes, comment lines and trimming, and only the members those
' callers use.

Imports System.IO
Imports System.Text

Namespace LumenWorks.Framework.IO.Csv

    Public Enum ValueTrimmingOptions
        All = 3
    End Enum

    Public Enum MissingFieldAction
        ParseError = 0
        ReplaceByNull = 1
    End Enum

    Public Enum ParseErrorAction
        [RaiseEvent] = 0
        AdvanceToNextLine = 1
        ThrowException = 2
    End Enum

    ''' <summary>A record that cannot be parsed; RawData is its text and CurrentPosition the offset of the fault in it.</summary>
    Public Class MalformedCsvException
        Inherits Exception

        Public ReadOnly Property RawData As String = ""
        Public ReadOnly Property CurrentPosition As Integer

        Public Sub New(message As String)
            MyBase.New(message)
        End Sub

        Public Sub New(message As String, rawData As String, currentPosition As Integer)
            MyBase.New(message)
            Me.RawData = rawData
            Me.CurrentPosition = currentPosition
        End Sub
    End Class

    Public Class MissingFieldCsvException
        Inherits MalformedCsvException

        Public Sub New(message As String)
            MyBase.New(message)
        End Sub

        Public Sub New(message As String, rawData As String, currentPosition As Integer)
            MyBase.New(message, rawData, currentPosition)
        End Sub
    End Class

    Public Class ParseErrorEventArgs
        Inherits EventArgs

        Public ReadOnly Property [Error] As MalformedCsvException
        Public Property Action As ParseErrorAction

        Public Sub New([error] As MalformedCsvException, action As ParseErrorAction)
            Me.Error = [error]
            Me.Action = action
        End Sub
    End Class

    ''' <summary>Reads delimited records from a TextReader, one at a time; nothing is read until the first call that needs it.</summary>
    Public Class CsvReader
        Implements IDataReader

        Private ReadOnly mReader As TextReader
        Private ReadOnly mHasHeaders As Boolean
        Private ReadOnly mDelimiter, mQuote, mEscape, mComment As Char
        Private ReadOnly mTrim As Boolean
        Private mHeaders() As String
        Private mRecord() As String
        Private mPending() As String
        Private mFieldCount As Integer = -1
        Private mStarted, mClosed As Boolean

        Public Property DefaultParseErrorAction As ParseErrorAction = ParseErrorAction.ThrowException
        Public Property MissingFieldAction As MissingFieldAction = MissingFieldAction.ParseError

        Public Event ParseError(sender As Object, e As ParseErrorEventArgs)

        ''' <summary>
        ''' The bufferSize and nullValue arguments are ignored here and reader is not checked. The
        ''' LumenWorks reader throws ArgumentNullException for a null reader and
        ''' ArgumentOutOfRangeException for a buffer size of zero or less, and it uses nullValue.
        ''' </summary>
        Public Sub New(reader As TextReader, hasHeaders As Boolean, delimiter As Char, quote As Char, escape As Char, comment As Char,
                       trimmingOptions As ValueTrimmingOptions, Optional bufferSize As Integer = 4096, Optional nullValue As String = Nothing)
            mReader = reader
            mHasHeaders = hasHeaders
            mDelimiter = delimiter : mQuote = quote : mEscape = escape : mComment = comment
            ' Any non-zero option trims both quoted and unquoted values here. The library also has
            ' UnquotedOnly and QuotedOnly, which trim only one of the two kinds.
            mTrim = trimmingOptions <> 0
        End Sub

        Public Sub New(reader As TextReader, hasHeaders As Boolean, delimiter As Char, quote As Char, escape As Char, comment As Char,
                       trimSpaces As Boolean, Optional bufferSize As Integer = 4096)
            Me.New(reader, hasHeaders, delimiter, quote, escape, comment, If(trimSpaces, ValueTrimmingOptions.All, CType(0, ValueTrimmingOptions)), bufferSize)
        End Sub

        Public Sub New(reader As TextReader, hasHeaders As Boolean, delimiter As Char, quote As Char, escape As Char, comment As Char,
                       bufferSize As Integer)
            Me.New(reader, hasHeaders, delimiter, quote, escape, comment, CType(0, ValueTrimmingOptions), bufferSize)
        End Sub

        ''' <summary>Number of fields: from the header line, or else from the first record.</summary>
        Public ReadOnly Property FieldCount As Integer Implements IDataRecord.FieldCount
            Get
                Start()
                If mFieldCount < 0 AndAlso mPending Is Nothing Then mPending = NextRecord()
                Return Math.Max(mFieldCount, 0)
            End Get
        End Property

        Public Function GetFieldHeaders() As String()
            Start()
            If mHeaders Is Nothing Then Return New String() {}
            Return CType(mHeaders.Clone, String())
        End Function

        ''' <summary>True when no record is left to read.</summary>
        Public ReadOnly Property EndOfStream As Boolean
            Get
                Start()
                Return mPending Is Nothing AndAlso mReader.Peek() = -1
            End Get
        End Property

        Public Function ReadNextRecord() As Boolean
            Start()
            If mPending IsNot Nothing Then
                mRecord = mPending
                mPending = Nothing
            Else
                mRecord = NextRecord()
            End If
            If mRecord IsNot Nothing Then _CurrentRecordIndex += 1
            Return mRecord IsNot Nothing
        End Function

        ''' <summary>The 0-based index of the current record (-1 before the first).</summary>
        Public ReadOnly Property CurrentRecordIndex As Long = -1

        Default Public ReadOnly Property Item(field As Integer) As String
            Get
                If mRecord Is Nothing Then Throw New InvalidOperationException("No current record.")
                ' An index outside the record fails here with the array's
                ' IndexOutOfRangeException. The library checks the index first and throws
                ' ArgumentOutOfRangeException.
                Return mRecord(field)
            End Get
        End Property

        Default Public ReadOnly Property Item(field As String) As String
            Get
                Return Item(GetOrdinal(field))
            End Get
        End Property

        Public Sub Dispose() Implements IDisposable.Dispose
            Close()
        End Sub

        Private Sub Start()
            If mStarted Then Return
            mStarted = True
            If mHasHeaders Then
                mHeaders = NextRecord()
                If mHeaders IsNot Nothing Then mFieldCount = mHeaders.Length
            End If
        End Sub

        ''' <summary>The next good record, applying the parse-error action to bad ones; Nothing at the end.</summary>
        Private Function NextRecord() As String()
            Do
                Try
                    Dim fields = ParseRecord()
                    If fields Is Nothing Then Return Nothing
                    If mFieldCount < 0 Then mFieldCount = fields.Count
                    If fields.Count < mFieldCount AndAlso MissingFieldAction = MissingFieldAction.ReplaceByNull Then
                        Do While fields.Count < mFieldCount : fields.Add(Nothing) : Loop
                    ElseIf fields.Count < mFieldCount Then
                        Throw New MissingFieldCsvException(String.Format("Record has {0} fields; {1} expected.", fields.Count, mFieldCount), mRaw.ToString, mRaw.Length)
                    ElseIf fields.Count > mFieldCount Then
                        Throw New MalformedCsvException(String.Format("Record has {0} fields; {1} expected.", fields.Count, mFieldCount), mRaw.ToString, mRaw.Length)
                    End If
                    Return fields.ToArray
                Catch ex As MalformedCsvException
                    Dim action As ParseErrorAction = DefaultParseErrorAction
                    If action = ParseErrorAction.RaiseEvent Then
                        Dim e As New ParseErrorEventArgs(ex, ParseErrorAction.ThrowException)
                        RaiseEvent ParseError(Me, e)
                        action = e.Action
                    End If
                    If action <> ParseErrorAction.AdvanceToNextLine Then Throw
                End Try
            Loop
        End Function

        Private mRaw As New StringBuilder

        Private Function ReadChar() As Integer
            Dim c As Integer = mReader.Read()
            If c <> -1 Then mRaw.Append(ChrW(c))
            Return c
        End Function

        Private Function IsBlank(c As Integer) As Boolean
            ' Only space and tab count as blank here. The library also counts Unicode space
            ' separators above the Latin-1 range, and it too excludes the delimiter.
            Return (c = 32 OrElse c = 9) AndAlso c <> AscW(mDelimiter)
        End Function

        ''' <summary>Parses one record (skipping blank and comment lines); Nothing at the end of the text.</summary>
        Private Function ParseRecord() As List(Of String)
            Dim c As Integer
            Do
                mRaw.Clear()
                c = mReader.Peek()
                If c = -1 Then Return Nothing
                If c = 13 OrElse c = 10 OrElse c = AscW(mComment) Then
                    mReader.ReadLine()
                Else
                    Exit Do
                End If
            Loop
            Dim fields As New List(Of String)
            Dim value As New StringBuilder
            Do
                value.Clear()
                If mTrim Then
                    Do While IsBlank(mReader.Peek()) : ReadChar() : Loop
                End If
                If mReader.Peek() = AscW(mQuote) Then
                    ReadChar()
                    Do
                        c = ReadChar()
                        If c = -1 Then Throw Malformed("Unterminated quoted field.")
                        If c = AscW(mEscape) AndAlso mReader.Peek() = AscW(mQuote) Then
                            value.Append(ChrW(ReadChar()))
                        ElseIf c = AscW(mQuote) Then
                            Exit Do
                        Else
                            value.Append(ChrW(c))
                        End If
                    Loop
                    If mTrim Then
                        Do While IsBlank(mReader.Peek()) : ReadChar() : Loop
                    End If
                    c = ReadChar()
                    If c <> -1 AndAlso c <> AscW(mDelimiter) AndAlso c <> 13 AndAlso c <> 10 Then Throw Malformed("Unexpected character after a quoted field.")
                Else
                    Do
                        c = ReadChar()
                        If c = -1 OrElse c = AscW(mDelimiter) OrElse c = 13 OrElse c = 10 Then Exit Do
                        value.Append(ChrW(c))
                    Loop
                End If
                fields.Add(If(mTrim, value.ToString.Trim(" "c, ControlChars.Tab), value.ToString))
                If c = 13 AndAlso mReader.Peek() = 10 Then ReadChar()
                If c <> AscW(mDelimiter) Then Return fields
            Loop
        End Function

        ''' <summary>The fault as an exception, after the rest of its line is consumed so that reading can go on.</summary>
        Private Function Malformed(message As String) As MalformedCsvException
            Dim position As Integer = mRaw.Length
            mRaw.Append(mReader.ReadLine())
            Return New MalformedCsvException(message, mRaw.ToString, position)
        End Function

#Region "IDataReader, for DataTable.Load"

        Public Sub Close() Implements IDataReader.Close
            If mClosed Then Return
            mClosed = True
            mReader.Dispose()
        End Sub

        Public Function GetOrdinal(name As String) As Integer Implements IDataRecord.GetOrdinal
            Start()
            Dim i As Integer = If(mHeaders Is Nothing, -1, Array.FindIndex(mHeaders, Function(h) String.Equals(h, name, StringComparison.OrdinalIgnoreCase)))
            If i < 0 Then Throw New ArgumentException("No field named " & name, NameOf(name))
            Return i
        End Function

        Private Function GetName(i As Integer) As String Implements IDataRecord.GetName
            Start()
            Return If(mHeaders Is Nothing, "Column" & (i + 1), mHeaders(i))
        End Function

        Private Function Read() As Boolean Implements IDataReader.Read
            Return ReadNextRecord()
        End Function

        Private Function GetSchemaTable() As DataTable Implements IDataReader.GetSchemaTable
            ' The library builds and returns a schema table describing each field, where this one
            ' returns Nothing.
            Return Nothing ' no key information: DataTable.Load then takes the names and types from GetName and GetFieldType
        End Function

        Private Function GetValue(i As Integer) As Object Implements IDataRecord.GetValue
            Return If(CObj(Item(i)), DBNull.Value)
        End Function

        Private Function GetValues(values() As Object) As Integer Implements IDataRecord.GetValues
            Dim n As Integer = Math.Min(values.Length, FieldCount)
            For i As Integer = 0 To n - 1
                values(i) = GetValue(i)
            Next
            Return n
        End Function

        Private Function GetString(i As Integer) As String Implements IDataRecord.GetString
            Return Item(i)
        End Function

        Private Function GetFieldType(i As Integer) As Type Implements IDataRecord.GetFieldType
            Return GetType(String)
        End Function

        Private Function GetDataTypeName(i As Integer) As String Implements IDataRecord.GetDataTypeName
            Return GetType(String).Name
        End Function

        Private Function IsDBNull(i As Integer) As Boolean Implements IDataRecord.IsDBNull
            Return Item(i) Is Nothing
        End Function

        Private ReadOnly Property RecordItem(i As Integer) As Object Implements IDataRecord.Item
            Get
                Return GetValue(i)
            End Get
        End Property

        Private ReadOnly Property RecordItem(name As String) As Object Implements IDataRecord.Item
            Get
                Return GetValue(GetOrdinal(name))
            End Get
        End Property

        Private ReadOnly Property Depth As Integer Implements IDataReader.Depth
            Get
                Return 0
            End Get
        End Property

        Private ReadOnly Property IsClosed As Boolean Implements IDataReader.IsClosed
            Get
                Return mClosed
            End Get
        End Property

        Private ReadOnly Property RecordsAffected As Integer Implements IDataReader.RecordsAffected
            Get
                Return -1
            End Get
        End Property

        Private Function NextResult() As Boolean Implements IDataReader.NextResult
            Return False
        End Function

        Private Function GetBoolean(i As Integer) As Boolean Implements IDataRecord.GetBoolean
            Return Boolean.Parse(Item(i))
        End Function

        Private Function GetByte(i As Integer) As Byte Implements IDataRecord.GetByte
            Return Byte.Parse(Item(i))
        End Function

        Private Function GetBytes(i As Integer, fieldOffset As Long, buffer() As Byte, bufferoffset As Integer, length As Integer) As Long Implements IDataRecord.GetBytes
            Throw New NotSupportedException
        End Function

        Private Function GetChar(i As Integer) As Char Implements IDataRecord.GetChar
            Return Item(i)(0)
        End Function

        Private Function GetChars(i As Integer, fieldoffset As Long, buffer() As Char, bufferoffset As Integer, length As Integer) As Long Implements IDataRecord.GetChars
            Dim s As String = Item(i)
            Dim n As Integer = Math.Max(0, Math.Min(length, s.Length - CInt(fieldoffset)))
            If buffer IsNot Nothing Then s.CopyTo(CInt(fieldoffset), buffer, bufferoffset, n)
            Return If(buffer Is Nothing, s.Length, n)
        End Function

        Private Function GetGuid(i As Integer) As Guid Implements IDataRecord.GetGuid
            Return Guid.Parse(Item(i))
        End Function

        Private Function GetInt16(i As Integer) As Short Implements IDataRecord.GetInt16
            Return Short.Parse(Item(i))
        End Function

        Private Function GetInt32(i As Integer) As Integer Implements IDataRecord.GetInt32
            Return Integer.Parse(Item(i))
        End Function

        Private Function GetInt64(i As Integer) As Long Implements IDataRecord.GetInt64
            Return Long.Parse(Item(i))
        End Function

        Private Function GetFloat(i As Integer) As Single Implements IDataRecord.GetFloat
            Return Single.Parse(Item(i))
        End Function

        Private Function GetDouble(i As Integer) As Double Implements IDataRecord.GetDouble
            Return Double.Parse(Item(i))
        End Function

        Private Function GetDecimal(i As Integer) As Decimal Implements IDataRecord.GetDecimal
            Return Decimal.Parse(Item(i))
        End Function

        Private Function GetDateTime(i As Integer) As Date Implements IDataRecord.GetDateTime
            Return Date.Parse(Item(i))
        End Function

        Private Function GetData(i As Integer) As IDataReader Implements IDataRecord.GetData
            Throw New NotSupportedException
        End Function

#End Region

    End Class

End Namespace
