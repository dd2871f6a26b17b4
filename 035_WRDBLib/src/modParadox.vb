' Reads and writes Paradox table files directly from their binary layout, converting between a
' table and tab-delimited text. ExportToText, ImportFromText and NumRecords each begin with
' GetHeader. GetHeader fills a fixed 120-byte header by reflection, then parses the field
' descriptors, name pointers and names that follow it. Export walks the data blocks with
' GetNextRecord and GetField, which leave each record's decoded values in the shared mItems list.
' Import packs text rows into blocks with PutNextRecord and PutField, flushes full blocks through
' WriteBlock and finally rewrites the header with PutHeader. The record and block routines keep
' their position in Static locals, so a new pass must start with BlockNum at zero.
Imports System.IO
Imports System.Reflection

Module modParadox

    ''' <summary>
    ''' Holds the decoded values of the current record in field order; GetNextRecord clears and
    ''' refills it on each call, and ExportToText reads it straight afterwards.
    ''' </summary>
    Private mItems As New List(Of Object)

    ''' <summary>
    ''' Fixed part of the file header, read and written field by field in declaration order by
    ''' ReadStructure and WriteStructure. The widths sum to 120 bytes, which is where GetHeader
    ''' reads the field descriptors from, so fields must not be reordered, added or resized.
    ''' </summary>
    Private Structure PDoxHeader
        Public recordSize As UShort '  UShort
        Public headerSize As UShort '  UShort
        Public fileType As enumFileType '  Byte
        Public blockSizeCode As enumBlockSize '  Byte (in general seems to equal numFileBlocks headerSize/1024)
        Public numRecords As Integer '  Int32
        Public nextBlock As UShort '  UShort
        Public fileBlocks As UShort '  UShort
        Public firstBlock As UShort '  UShort
        Public lastBlock As UShort '  UShort
        Public unknown12x13 As UShort '  UShort
        Public modifiedFlags1 As Byte '  Byte
        Public indexFieldNumber As Byte '  Byte
        Public primaryIndexWorkspace As Integer '  Int32
        Public unknownPtr1A As Integer '  Int32
        Public unknown1Ex1F As Short '  Short
        Public unknown20 As Byte '  Byte
        Public numFields As Short '  Short
        Public primaryKeyFields As Short '  Short
        Public encryption1 As Integer '  Int32
        Public sortOrder As Byte '  Byte
        Public modifiedFlags2 As Byte '  Byte
        Public unknown2Bx2C As Short '  Short
        Public changeCount1 As Byte '  Byte
        Public changeCount2 As Byte '  Byte
        Public unknown2F As Byte '  Byte
        Public tableNamePtrPtr As Integer '  Int32
        Public fldInfoPtr As Integer '  Int32
        Public writeProtected As Byte '  Byte
        Public fileVersionID As enumFileVersion '  Byte
        Public maxBlocks As UShort '  UShort
        Public unknown3C As Byte '  Byte
        Public auxPassuint16s As Byte '  Byte
        Public unknown3Ex3F As Short '  Short
        Public cryptInfoStartPtr As Integer '  Int32
        Public cryptInfoEndPtr As Integer '  Int32
        Public unknown48 As Byte '  Byte
        Public autoIncVal As Integer '  Int32
        Public unknown4Dx4E As Short '  Short
        Public indexUpdateRequired As Byte '  Byte
        Public unknown50x53 As Integer '  Int32
        Public unknown54 As Byte '  Byte
        Public refIntegrity As Byte '  Byte
        Public unknown56x57 As Short '  Short
        Public fileVerID2 As Short '  Short
        Public fileVerID3 As Short '  Short
        Public encryption2 As Integer '  Int32
        Public fileUpdateTime As Integer '  Int32
        Public hiFieldID As UShort '  UShort
        Public hiFieldIDinfo As UShort '  UShort
        Public sometimesNumFields As Short '  Short
        Public dosCodePage As UShort '  UShort
        Public unknown6Cx6F As Integer '  Int32
        Public changeCount4 As Short '  Short
        Public unknown72x73 As Short '  Short
        Public unknown74x77 As Integer '  Int32
    End Structure

    ''' <summary>
    ''' Variable part of the header after the 120 fixed bytes, parsed by GetHeader and written back
    ''' by PutHeader in the same order: descriptors, table name pointer, name pointers, table name,
    ''' field names, field numbers, sort order text.
    ''' </summary>
    Private Structure PDoxHeader2
        Public fieldInfo() As FldInfoRec
        Public tableNamePtr As Integer '  Int32
        Public fieldNamePtr() As Integer '  Int32(numFields - 1)
        Public tableName As String
        Public fieldName() As String
        Public fieldNumber() As Short '  Short(0 To numFields - 1)
        Public sortOrderStr As String
    End Structure

    ''' <summary>
    ''' One two-byte descriptor per field: the type code, then the stored width in bytes.
    ''' </summary>
    Private Structure FldInfoRec
        Public fType As enumFieldType '  Byte
        Public fSize As Byte '  Byte
    End Structure

    ''' <summary>
    ''' On disk each block is a 6-byte link header followed by blockSizeCode * 1024 - 6 data bytes.
    ''' lastRecOffset is the byte offset of the last record in fileData, so a block holds
    ''' lastRecOffset / recordSize + 1 records.
    ''' </summary>
    Private Structure PDoxDataBlock
        Public nextBlock As UShort '  UShort
        Public prevBlock As UShort '  UShort
        Public lastRecOffset As Short '  Short
        Public fileData() As Byte '()
    End Structure

    Private Enum enumFileType As Byte
        IndexedDB = 0
        PrimaryPX = 1
        NonIndexedDB = 2
        SecondaryNonIncrXnn = 3
        SecondaryYnn = 4
        SecondaryIncrXnn = 5
        SecondaryNonIncrXGn = 6
        SecondaryYGn = 7
        SecondaryIncrXGn = 8
    End Enum

    ''' <summary>
    ''' Block size in bytes is computed throughout as blockSizeCode * 1024, e.g. code 2 gives
    ''' 2048-byte blocks.
    ''' </summary>
    Private Enum enumBlockSize As Byte
        _1024 = 1
        _2048 = 2
        _3072 = 3
        _4096 = 4
        _16384 = 16
        _32768 = 17
    End Enum

    Private Enum enumFileVersion As Byte
        v3 = 3
        v35 = 4
        v4_1 = 5
        v4_2 = 6
        v4_3 = 7
        v4_4 = 8
        v4_5 = 9
        v5_1 = 10
        v5_2 = 11
        v4 = v4_5
        v5 = v5_2
        v7 = 12
    End Enum

    Private Enum enumFileVersion2 As Short
        v4 = 265
        v5 = 267
        v7 = 268
    End Enum

    ''' <summary>
    ''' GetField and PutField pick the numeric types with the ranges pxfDate To pxfNumber (2 to 6)
    ''' and pxfTime To pxfAutoInc (20 to 22), so these values must keep their order.
    ''' </summary>
    Private Enum enumFieldType As Byte
        pxfAlpha = 1
        pxfDate = 2
        pxfShort = 3
        pxfLong = 4
        pxfCurrency = 5
        pxfNumber = 6
        pxfLogical = 9
        pxfMemoBLOb = 12
        pxfBLOb = 13
        pxfFmtMemoBLOb = 14
        pxfOLE = 15
        pxfGraphic = 16
        pxfTime = 20
        pxfTimestamp = 21
        pxfAutoInc = 22
        pxfBCD = 23
        pxfBytes = 24
    End Enum

    ''' <summary>
    ''' Accepts only block size codes 1 to 4, that is blocks of 1024 to 4096 bytes.
    ''' </summary>
    Private Function FileFormatIsOK(ByVal Hdr As PDoxHeader) As Boolean
        Return Hdr.blockSizeCode >= 1 And Hdr.blockSizeCode <= 4
    End Function

    ''' <summary>
    ''' Files at version v35 or earlier, and any file type other than the four listed, keep the
    ''' encryption marker in encryption1; the rest keep it in encryption2. A non-zero marker counts
    ''' as encrypted.
    ''' </summary>
    Private Function FileIsEncrypted(ByVal Hdr As PDoxHeader) As Boolean
        If Hdr.fileVersionID <= enumFileVersion.v35 Or Not ItemIn(Hdr.fileType, _
                              enumFileType.IndexedDB, _
                              enumFileType.NonIndexedDB, _
                              enumFileType.SecondaryNonIncrXnn, _
                              enumFileType.SecondaryIncrXnn) Then
            Return Hdr.encryption1 <> 0
        End If
        Return Hdr.encryption2 <> 0
    End Function

    ''' <summary>
    ''' Returns False on any error or when the user cancels through the progress callback. Once the
    ''' table is found and opened, the text file is overwritten with a line of field names followed
    ''' by one tab-separated line per record.
    ''' </summary>
    Friend Function ExportToText(ByVal PDoxFileName As String, ByVal TextFileName As String) As Boolean
        Dim fs As FileStream = Nothing
        Dim br As BinaryReader = Nothing
        Dim sw As StreamWriter = Nothing
        Dim Hdr As New PDoxHeader
        Dim Hdr2 As New PDoxHeader2

        Try
            ' Checked before any stream is opened, so a missing table goes to the warning below
            ' without creating the text file.
            If Not My.Computer.FileSystem.FileExists(PDoxFileName) Then Throw New FileNotFoundException("File not found", PDoxFileName)
            fs = New FileStream(PDoxFileName, FileMode.Open, FileAccess.Read, FileShare.Read, 1024)
            br = New BinaryReader(fs)
            sw = New StreamWriter(TextFileName, False)
            If Not GetHeader(br, Hdr, Hdr2) Then Return False

            For f As Integer = 0 To Hdr.numFields - 1
                If f > 0 Then sw.Write(vbTab)
                sw.Write(Hdr2.fieldName(f))
            Next
            sw.WriteLine()

            Dim Block As New PDoxDataBlock
            Dim BlockNum As Integer = 0
            Dim recIdx As Integer = 0

            ' BlockNum starts at zero so GetNextRecord loads block 1 and resets its static
            ' position; the loop ends once BlockNum passes Hdr.fileBlocks.
            While GetNextRecord(br, Hdr, Hdr2, Block, BlockNum)
                For f As Integer = 0 To mItems.Count - 1
                    If f > 0 Then sw.Write(vbTab)
                    ' Dates use MyDateTimeFormat and booleans become 1 or 0, forms PutField
                    ' accepts on import; other values are written in their default text form.
                    If TypeOf mItems(f) Is Date Then
                        sw.Write(String.Format("{0}", CDate(mItems(f)).ToString(MyDateTimeFormat)))
                    ElseIf TypeOf mItems(f) Is Boolean Then
                        sw.Write(IIf(mItems(f), "1", "0"))
                    Else
                        sw.Write(mItems(f))
                    End If
                Next
                sw.WriteLine()

                recIdx += 1
                ' Progress is reported every 100 records; a False return from WriteProgress stops
                ' the export and leaves a partial text file.
                If recIdx Mod 100 = 0 Then
                    If Not MainForm.WriteProgress(recIdx, Hdr.numRecords, String.Format("Exporting record {0} of {1}...", recIdx, Hdr.numRecords)) Then Return False
                End If
            End While

            Return True

        Catch ex As Exception
            WarningMsg(String.Format("Unable to export from Paradox file ({0}); the file may be corrupted.", PDoxFileName), , ex)
            Return False
        Finally
            ' The writer is closed first so its buffered text is flushed even when the export
            ' fails or is cancelled.
            If Not sw Is Nothing Then
                sw.Close()
                sw.Dispose()
            End If
            If Not br Is Nothing Then br.Close()
            If Not fs Is Nothing Then
                fs.Close()
                fs.Dispose()
            End If
            Hdr = Nothing
            Hdr2 = Nothing
        End Try
    End Function

    ''' <summary>
    ''' Reads the whole header from the start of the stream and leaves the reader just after the
    ''' sort order text. It returns True whenever it completes; a malformed header surfaces as an
    ''' exception from the reader.
    ''' </summary>
    Private Function GetHeader(ByRef br As BinaryReader, ByRef Hdr As PDoxHeader, ByRef Hdr2 As PDoxHeader2) As Boolean

        ' ReadStructure seeks to offset 0 itself, so this works whatever the stream position was.
        ReadStructure(br, Hdr)
        ' Descriptors are read straight after the 120 fixed bytes whatever pointer was stored;
        ' setting 120 here means PutHeader writes 120 back.
        Hdr.fldInfoPtr = 120

        ' numFields sizes every array below; with zero fields ReDim (-1) gives empty arrays and
        ' the loops do nothing.
        ReDim Hdr2.fieldInfo(Hdr.numFields - 1)
        For i As Integer = 0 To Hdr.numFields - 1
            With Hdr2.fieldInfo(i)
                .fType = CType(br.ReadByte, enumFieldType)
                .fSize = br.ReadByte
            End With
        Next

        Hdr2.tableNamePtr = br.ReadInt32

        ReDim Hdr2.fieldNamePtr(Hdr.numFields - 1)
        For i As Integer = 0 To Hdr.numFields - 1
            Hdr2.fieldNamePtr(i) = br.ReadInt32
        Next

        ' The table name is read one character at a time until the next character is zero; the
        ' loop always takes at least one character.
        Hdr2.tableName = ""
        Do
            Hdr2.tableName &= br.ReadChar
        Loop While br.PeekChar <> 0
        ' Consumes the terminator and all zero padding after the name. PutHeader pads the name to
        ' 261 bytes, so this skip reaches the first field name whatever the name's length.
        Do
            br.ReadByte()
        Loop While br.PeekChar = 0

        ReDim Hdr2.fieldName(Hdr.numFields - 1)
        For i As Integer = 0 To Hdr.numFields - 1
            ' fieldName(i) starts as Nothing, which concatenation treats as empty text.
            Do
                Hdr2.fieldName(i) &= br.ReadChar
            Loop While br.PeekChar <> 0
            br.ReadChar()   '' read the zero!
        Next

        ReDim Hdr2.fieldNumber(Hdr.numFields - 1)
        For i As Integer = 0 To Hdr.numFields - 1
            Hdr2.fieldNumber(i) = br.ReadInt16
        Next

        ' The zero that ends the sort order text is left unread, since nothing further is read
        ' from the header.
        Hdr2.sortOrderStr = ""
        Do
            Hdr2.sortOrderStr &= br.ReadChar
        Loop While br.PeekChar <> 0

        Return True

    End Function

    ''' <summary>
    ''' Decodes one record from the current block into mItems and moves BlockNum on once a block's
    ''' last record has been read. Static locals keep the loaded block number, record count and byte
    ''' position between calls. BlockNum = 0 forces block 1 to be reloaded, so a new export starts
    ''' clean even if LastBlockNum was left at 1.
    ''' </summary>
    Private Function GetNextRecord(ByRef br As BinaryReader, ByRef Hdr As PDoxHeader, ByVal Hdr2 As PDoxHeader2, ByRef Block As PDoxDataBlock, ByRef BlockNum As Integer) As Boolean

        Static LastBlockNum As Integer
        Static recNo As Integer
        Static Ptr As Integer

        mItems.Clear()

        ' Example: with fileBlocks 3, reading the last record of block 3 sets BlockNum to 4, and
        ' the next call returns False here.
        If BlockNum > Hdr.fileBlocks Then
            Return False
        End If

        If BlockNum = 0 Or BlockNum <> LastBlockNum Then
            If BlockNum = 0 Then BlockNum = 1
            ' Blocks are numbered from 1 and follow the header: with headerSize 2048 and code 2,
            ' block 3 starts at 2048 + 2 * 2048 = 6144.
            br.BaseStream.Seek(Hdr.headerSize + ((BlockNum - 1) * (Hdr.blockSizeCode * 1024)), SeekOrigin.Begin)
            Block.nextBlock = br.ReadUInt16
            Block.prevBlock = br.ReadUInt16
            Block.lastRecOffset = br.ReadInt16
            ' The ReDim only sets the length passed to ReadBytes; the array ReadBytes returns
            ' replaces it and may be shorter at end of file.
            ReDim Block.fileData(Hdr.blockSizeCode * 1024 - 6 - 1)
            Block.fileData = br.ReadBytes(Block.fileData.Length)
            Ptr = 0
            recNo = 0
            LastBlockNum = BlockNum
        End If

        ' GetField advances Ptr by each field's width, so after a record Ptr sits at the start of
        ' the next one.
        For f As Integer = 0 To Hdr.numFields - 1
            mItems.Add(GetField(Hdr, Hdr2, Block, Ptr, f))
        Next
        recNo += 1
        ' With recordSize 100 and lastRecOffset 200 the block holds three records; the third read
        ' makes recNo 3 > 2 and moves on to the next block.
        If recNo > Block.lastRecOffset / Hdr.recordSize Then
            BlockNum += 1
        End If

        Return True

    End Function

    ''' <summary>
    ''' Copies one field's bytes from fileData at ptr, advances ptr by the stored width and converts
    ''' the bytes to a .NET value. BCD fields always take 17 bytes whatever their descriptor says.
    ''' </summary>
    Private Function GetField(ByRef Hdr As PDoxHeader, ByRef Hdr2 As PDoxHeader2, ByRef Block As PDoxDataBlock, ByRef ptr As Integer, ByVal f As Integer) As Object
        Dim fSize As Integer = Hdr2.fieldInfo(f).fSize

        If Hdr2.fieldInfo(f).fType = enumFieldType.pxfBCD Then
            fSize = 17
        End If

        Dim b(fSize - 1) As Byte
        Buffer.BlockCopy(Block.fileData, ptr, b, 0, fSize)

        ' These types are stored big-endian with the top bit of the first byte flipped; an
        ' all-zero field is left as it is, so it decodes as zero or, for dates, as 1900-01-01.
        ' Example: a short stored as 80 05 becomes 00 05 after the flip and 05 00 after
        ' Array.Reverse, which BitConverter reads as 5.
        Dim bAllZero As Boolean = True
        Select Case Hdr2.fieldInfo(f).fType
            Case enumFieldType.pxfDate To enumFieldType.pxfNumber, enumFieldType.pxfTime To enumFieldType.pxfAutoInc, enumFieldType.pxfLogical
                For fi As Integer = 0 To fSize - 1
                    If b(fi) <> 0 Then
                        bAllZero = False
                        Exit For
                    End If
                Next

                If Not bAllZero Then
                    b(0) = b(0) Xor CByte(128)
                    Array.Reverse(b)
                End If
        End Select

        ' ptr moves on before conversion, so fields of unhandled types are still skipped by their
        ' full width.
        ptr += fSize

        Select Case Hdr2.fieldInfo(f).fType
            Case enumFieldType.pxfAlpha, enumFieldType.pxfMemoBLOb
                ' Text stops at the first zero byte; each byte becomes one character through Chr.
                Dim s As String = ""
                For si As Integer = 0 To fSize - 1
                    If b(si) = 0 Then Exit For
                    s &= Chr(b(si))
                Next
                Return s

            Case enumFieldType.pxfShort
                Return BitConverter.ToInt16(b, 0)

            Case enumFieldType.pxfLong, enumFieldType.pxfAutoInc
                Return BitConverter.ToInt32(b, 0)

            Case enumFieldType.pxfCurrency
                Return BitConverter.ToDouble(b, 0)

            Case enumFieldType.pxfNumber
                Return BitConverter.ToDouble(b, 0)

            Case enumFieldType.pxfDate, enumFieldType.pxfTimestamp
                ' Non-zero dates are read as a Double count of milliseconds from 0001-01-01, less
                ' one day, the inverse of the 86400000 that PutField adds.
                Dim A As New DateTime(1, 1, 1)
                If bAllZero Then
                    Return New DateTime(1900, 1, 1)
                Else
                    Return A.AddMilliseconds(BitConverter.ToDouble(b, 0)).AddDays(-1)
                End If

            Case enumFieldType.pxfLogical
                Return BitConverter.ToBoolean(b, 0)

            ' pxfTime, BCD, bytes and the BLOb, OLE and graphic types other than pxfMemoBLOb are
            ' all reported as the text UNKNOWN.
            Case Else
                Return "UNKNOWN"
        End Select

    End Function

    ''' <summary>
    ''' Writes each data line of a tab-delimited text file into the table's blocks from block 1
    ''' onward, then rewrites the header. The first text line names the columns, which are matched
    ''' to table fields by name regardless of case; unmatched columns are ignored. NumRec returns
    ''' the number of rows written, and a non-zero AutoIncStart replaces field 0 of each row with a
    ''' running counter.
    ''' </summary>
    Friend Function ImportFromText(ByVal PDoxFileName As String, ByVal TextFileName As String, _
                                    ByRef NumRec As Integer, _
                                    Optional ByVal AutoIncStart As Integer = 0) As Boolean
        Dim fs As FileStream = Nothing
        Dim br As BinaryReader = Nothing
        Dim bw As BinaryWriter = Nothing
        Dim sr As StreamReader = Nothing
        Dim Hdr As New PDoxHeader
        Dim Hdr2 As New PDoxHeader2

        Try
            ' The reader and writer share this one stream, so reads and writes move the same
            ' position.
            fs = New FileStream(PDoxFileName, FileMode.Open, FileAccess.ReadWrite, FileShare.Write, 1024)
            br = New BinaryReader(fs)
            bw = New BinaryWriter(fs)
            sr = New StreamReader(TextFileName)

            If Not GetHeader(br, Hdr, Hdr2) Then Return False

            Dim impCols() As String = sr.ReadLine.Split(vbTab)

            ' Uppercasing changes Hdr2.fieldName itself, and PutHeader writes these names back, so
            ' the table's field names are stored in upper case after an import.
            For f As Integer = 0 To Hdr2.fieldName.Length - 1
                Hdr2.fieldName(f) = Hdr2.fieldName(f).ToUpper
            Next
            For f As Integer = 0 To impCols.Length - 1
                impCols(f) = impCols(f).ToUpper
            Next
            ' colIdx maps each text column to its field index, or -1 when no field has that name;
            ' e.g. header NAME<TAB>X against fields ID, NAME gives 1 and -1.
            Dim colIdx(impCols.Length - 1) As Integer
            For f As Integer = 0 To colIdx.Length - 1
                colIdx(f) = Array.IndexOf(Hdr2.fieldName, impCols(f))
            Next

            Dim Block As New PDoxDataBlock
            Dim BlockNum As Integer = 0
            Dim fldsTemp(Hdr2.fieldName.Length - 1) As String

            NumRec = 0
            While sr.Peek >= 0
                ' Cleared so fields without a text column stay Nothing, which PutField stores as
                ' all-zero bytes, that is blank.
                Array.Clear(fldsTemp, 0, fldsTemp.Length)
                impCols = sr.ReadLine.Split(vbTab)
                For f As Integer = 0 To impCols.Length - 1
                    ' Columns beyond the header line's count, and unmatched columns, are dropped.
                    If f <= colIdx.Length - 1 AndAlso colIdx(f) <> -1 Then fldsTemp(colIdx(f)) = impCols(f)
                Next
                ' Example: AutoIncStart 100 puts 100, 101, 102 and so on into field 0, overriding
                ' any imported value.
                If AutoIncStart <> 0 Then
                    fldsTemp(0) = AutoIncStart
                    AutoIncStart += 1
                End If

                If Not PutNextRecord(bw, Hdr, Hdr2, Block, BlockNum, fldsTemp) Then Exit While
                NumRec += 1
                ' Progress is shown every 1000 rows; cancelling leaves the loop but still flushes
                ' the last block and the header below, and the import returns True.
                If NumRec Mod 1000 = 0 Then
                    If Not MainForm.WriteProgress(String.Format("Importing record {0:N0}...", NumRec)) Then Exit While
                End If
            End While

            ' fileData is Nothing only when no row was written. WriteBlock sets fileBlocks to each
            ' block it flushes, so once block 2 has been flushed this writes the partly filled
            ' block as block 3 and marks it as the end of the chain.
            If Not Block.fileData Is Nothing Then
                WriteBlock(bw, Hdr, Block, Hdr.fileBlocks + 1, True)
            End If
            ' The header goes last because WriteBlock and PutNextRecord update the block counters
            ' and numRecords it holds.
            PutHeader(bw, Hdr, Hdr2)

            Return True

        Catch ex As Exception
            WarningMsg(String.Format("Unable to import to Paradox file ({0}); the file may be corrupted.", PDoxFileName), , ex)
            Return False
        Finally
            If Not sr Is Nothing Then
                sr.Close()
                sr.Dispose()
            End If
            If Not br Is Nothing Then br.Close()
            If Not bw Is Nothing Then bw.Close()
            If Not fs Is Nothing Then
                fs.Close()
                fs.Dispose()
            End If
            Hdr = Nothing
            Hdr2 = Nothing
            ' Runs on every exit, including errors and cancellation.
            MainForm.ProgressComplete()
        End Try

    End Function

    ''' <summary>
    ''' Rewrites the header from offset 0 in the same order GetHeader parsed it, so the field count
    ''' and structure layout must match what was read.
    ''' </summary>
    Private Function PutHeader(ByRef bw As BinaryWriter, ByRef Hdr As PDoxHeader, ByRef Hdr2 As PDoxHeader2) As Boolean

        bw.Seek(0, SeekOrigin.Begin)

        ' Relies on the late-bound Write call choosing an overload from each field's runtime type,
        ' so the widths line up with what ReadStructure reads.
        WriteStructure(bw, Hdr)

        For i As Integer = 0 To Hdr.numFields - 1
            With Hdr2.fieldInfo(i)
                bw.Write(CByte(.fType))
                bw.Write(.fSize)
            End With
        Next

        bw.Write(Hdr2.tableNamePtr)

        For i As Integer = 0 To Hdr.numFields - 1
            bw.Write(Hdr2.fieldNamePtr(i))
        Next

        ' write table name out here

        For i As Integer = 0 To 260
            ' The table name is always written as exactly 261 bytes: zero padding after short
            ' names, and characters past that length are not written.
            If i <= Hdr2.tableName.Length - 1 Then
                bw.Write(CByte(Asc(Hdr2.tableName.Chars(i))))
            Else
                bw.Write(CByte(0))
            End If
        Next

        ' write column names out here

        For f As Integer = 0 To Hdr.numFields - 1
            ' Each field name is written as single bytes from Asc plus one zero terminator,
            ' matching GetHeader's read of the zero after each name.
            For fi As Integer = 0 To Hdr2.fieldName(f).Length - 1
                bw.Write(CByte(Asc(Hdr2.fieldName(f).Chars(fi))))
            Next
            bw.Write(CByte(0))
        Next

        For i As Integer = 0 To Hdr.numFields - 1
            bw.Write(Hdr2.fieldNumber(i))
        Next

        For i As Integer = 0 To Hdr2.sortOrderStr.Length - 1
            bw.Write(CByte(Asc(Hdr2.sortOrderStr.Chars(i))))
        Next

        ' Ends the sort order text; GetHeader stops reading before this byte.
        bw.Write(CByte(0))

        Return True

    End Function

    ''' <summary>
    ''' Packs one row into the current block and flushes the previous block through WriteBlock when
    ''' a new one is needed. recIdx and ptr are Static, so BlockNum = 0 is what resets them for a
    ''' new import. Fields is indexed by field position and must have at least numFields entries.
    ''' </summary>
    Private Function PutNextRecord(ByRef bw As BinaryWriter, ByRef Hdr As PDoxHeader, _
                                    ByRef Hdr2 As PDoxHeader2, ByRef Block As PDoxDataBlock, _
                                    ByRef BlockNum As Integer, ByVal Fields() As String) As Boolean
        Static recIdx As Integer
        Static ptr As Integer

        ' A new block starts on the first record, or when one more record would pass the
        ' blockSizeCode * 1024 - 6 data bytes. With recordSize 100 and code 1, the eleventh record
        ' (11 * 100 = 1100 > 1018) opens a new block, so ten fit per block.
        If BlockNum = 0 Or (recIdx + 1) * Hdr.recordSize > Hdr.blockSizeCode * 1024 - 6 Then
            If BlockNum > 0 Then WriteBlock(bw, Hdr, Block, BlockNum, False)
            BlockNum += 1
            ReDim Block.fileData(Hdr.blockSizeCode * 1024 - 6 - 1)
            ptr = 0
            recIdx = 0
        End If

        ' Set before the record is written, so after the last record it holds that record's
        ' offset, as GetNextRecord expects; e.g. the third record with recordSize 100 gives 200.
        Block.lastRecOffset = recIdx * Hdr.recordSize

        For f As Integer = 0 To Hdr.numFields - 1
            If Not PutField(Hdr, Hdr2, Block, ptr, f, Fields(f)) Then Return False
        Next
        recIdx += 1
        ' numRecords grows from the value read from the header, and PutHeader writes the total
        ' back.
        Hdr.numRecords += 1

        Return True

    End Function

    ''' <summary>
    ''' Writes a block's 6-byte link header and data at its numbered position and sets the header's
    ''' block counters to that number. Block 3, when not last, gets next 4 and previous 2; block 1
    ''' gets previous 0, and the last block gets next 0.
    ''' </summary>
    Private Sub WriteBlock(ByRef bw As BinaryWriter, ByRef Hdr As PDoxHeader, ByRef Block As PDoxDataBlock, ByVal BlockNum As Integer, ByVal IsLastBlock As Boolean)
        bw.BaseStream.Seek(Hdr.headerSize + ((BlockNum - 1) * (Hdr.blockSizeCode * 1024)), SeekOrigin.Begin)
        Block.nextBlock = IIf(IsLastBlock, 0, BlockNum + 1)
        Block.prevBlock = BlockNum - 1
        bw.Write(Block.nextBlock)
        bw.Write(Block.prevBlock)
        bw.Write(Block.lastRecOffset)
        bw.Write(Block.fileData)
        ' Blocks are written in increasing order, so these counters end at the last block number
        ' written.
        Hdr.fileBlocks = BlockNum
        Hdr.firstBlock = 1
        Hdr.nextBlock = BlockNum
        Hdr.lastBlock = BlockNum
        Hdr.maxBlocks = BlockNum
    End Sub

    ''' <summary>
    ''' Encodes one text value into fileData at ptr and advances ptr by the field width; BCD widths
    ''' are fixed at 17 as in GetField. A Nothing value leaves all bytes zero, and the function
    ''' always returns True.
    ''' </summary>
    Private Function PutField(ByRef Hdr As PDoxHeader, ByRef Hdr2 As PDoxHeader2, ByRef Block As PDoxDataBlock, ByRef ptr As Integer, ByVal f As Integer, ByVal Value As Object) As Boolean
        Dim fSize As Integer = Hdr2.fieldInfo(f).fSize

        If Hdr2.fieldInfo(f).fType = enumFieldType.pxfBCD Then
            fSize = 17
        End If

        Dim b(fSize - 1) As Byte

        If Not Value Is Nothing Then
            Select Case Hdr2.fieldInfo(f).fType
                Case enumFieldType.pxfAlpha, enumFieldType.pxfMemoBLOb
                    For fi As Integer = 0 To fSize - 1
                        ' Text longer than the field is cut off; shorter text is padded with zero
                        ' bytes.
                        If fi <= CStr(Value).Length - 1 Then
                            b(fi) = Asc(CStr(Value)(fi))
                        Else
                            b(fi) = 0
                        End If
                    Next

                Case enumFieldType.pxfShort
                    ' Val reads the leading number from the text, so non-numeric text becomes 0;
                    ' BitConverter returns a new little-endian array of the type's own width.
                    b = BitConverter.GetBytes(CShort(Val(Value)))

                Case enumFieldType.pxfLong, enumFieldType.pxfAutoInc
                    b = BitConverter.GetBytes(CInt(Val(Value)))

                Case enumFieldType.pxfCurrency, enumFieldType.pxfNumber
                    b = BitConverter.GetBytes(CDbl(Val(Value)))

                Case enumFieldType.pxfLogical
                    ' Only T or F in any case, 1 or 0, or the text True or False, is recognised; any
                    ' other string is stored as False.
                    If TypeOf (Value) Is String Then
                        If Value.ToString = "1" Then Value = "True"
                        If Value.ToString = "0" Then Value = "False"
                        If Value.ToString.ToUpper = "T" Then Value = "True"
                        If Value.ToString.ToUpper = "F" Then Value = "False"
                        If Value <> "True" And Value <> "False" Then
                            Value = "False"
                        End If
                    End If
                    b = BitConverter.GetBytes(CBool(Value))

                Case enumFieldType.pxfDate, enumFieldType.pxfTimestamp
                    Dim A As New DateTime(1, 1, 1)
                    If Not IsDate(Value) Then Value = New DateTime(1900, 1, 1)
                    ' Stored as milliseconds from 0001-01-01 plus one day; e.g. 0001-01-02 gives
                    ' 86400000 + 86400000 = 172800000. Values that IsDate rejects are stored as
                    ' 1900-01-01.
                    b = BitConverter.GetBytes(CDate(Value).Subtract(A).TotalMilliseconds + 86400000)

                Case Else
                    ' Other field types are not converted; b stays all zero and is stored blank.
            End Select
        End If

        Select Case Hdr2.fieldInfo(f).fType
            Case enumFieldType.pxfDate To enumFieldType.pxfNumber, enumFieldType.pxfTime To enumFieldType.pxfAutoInc, enumFieldType.pxfLogical
                Dim bAllZero As Boolean = True
                For fi As Integer = 0 To fSize - 1
                    If b(fi) <> 0 Then
                        bAllZero = False
                        Exit For
                    End If
                Next

                ' Reverse then flip, the exact inverse of GetField's flip then reverse: short 5
                ' gives 05 00, reversed 00 05, flipped 80 05. All-zero values, such as 0 or an
                ' empty field, are stored as plain zeros.
                If Not bAllZero Then
                    Array.Reverse(b)
                    b(0) = b(0) Xor CByte(128)
                End If
        End Select
        Buffer.BlockCopy(b, 0, Block.fileData, ptr, fSize)

        ptr += fSize

        Return True

    End Function

    ''' <summary>
    ''' Writes each public field of the boxed structure, in the order reflection returns them.
    ''' </summary>
    Private Sub WriteStructure(ByRef bw As BinaryWriter, ByRef struct As Object)
        For Each fld As FieldInfo In struct.GetType.GetFields
            bw.Write(fld.GetValue(struct))
        Next
    End Sub

    ''' <summary>
    ''' Fills a structure from offset 0 by reflection. The value is boxed in o so SetValue changes
    ''' the boxed copy, and assigning o back to struct lets ByRef copy the filled value out to the
    ''' caller. Enum fields are read as one byte, which fits the Byte-based enums in PDoxHeader.
    ''' Errors are reported here and not rethrown, so GetHeader carries on with whatever was read.
    ''' </summary>
    Private Sub ReadStructure(ByRef br As BinaryReader, ByRef struct As Object)
        Try
            br.BaseStream.Seek(0, SeekOrigin.Begin)
            Dim o As ValueType = struct
            Dim flds As FieldInfo() = o.GetType().GetFields()
            For i As Integer = 0 To flds.Length - 1
                If flds(i).FieldType Is GetType(Boolean) Then
                    flds(i).SetValue(o, br.ReadBoolean())
                ElseIf flds(i).FieldType Is GetType(Byte) Then
                    flds(i).SetValue(o, br.ReadByte())
                ElseIf flds(i).FieldType Is GetType(UInt16) Then
                    flds(i).SetValue(o, br.ReadUInt16())
                ElseIf flds(i).FieldType Is GetType(UInt32) Then
                    flds(i).SetValue(o, br.ReadUInt32())
                ElseIf flds(i).FieldType Is GetType(UInt64) Then
                    flds(i).SetValue(o, br.ReadUInt64())
                ElseIf flds(i).FieldType Is GetType(Int16) Then
                    flds(i).SetValue(o, br.ReadInt16())
                ElseIf flds(i).FieldType Is GetType(Int32) Then
                    flds(i).SetValue(o, br.ReadInt32())
                ElseIf flds(i).FieldType Is GetType(Int64) Then
                    flds(i).SetValue(o, br.ReadInt64())
                ElseIf flds(i).FieldType Is GetType(Single) Then
                    flds(i).SetValue(o, br.ReadSingle())
                ElseIf flds(i).FieldType Is GetType(Double) Then
                    flds(i).SetValue(o, br.ReadDouble())
                ElseIf flds(i).FieldType.IsEnum Then
                    flds(i).SetValue(o, br.ReadByte())                          ''FieldType.BaseType!
                End If
            Next
            struct = o

        Catch ex As Exception
            ErrorMsg("Unable to read Paradox file header; the file may be corrupted.", ex)
        End Try
    End Sub

    ''' <summary>
    ''' Compares with late-bound equality, returning True at the first match and False when there
    ''' are no items.
    ''' </summary>
    Private Function ItemIn(ByVal Target As Object, ByVal ParamArray Items() As Object) As Boolean
        For Each Item As Object In Items
            If Target = Item Then
                Return True
            End If
        Next
        Return False
    End Function

    ''' <summary>
    ''' Returns the record count stored in the header, or 0 when the file cannot be opened, is empty
    ''' or fails to parse. An empty file shows a warning, while a missing file or a parse exception
    ''' goes to ErrorMsg.
    ''' </summary>
    Friend Function NumRecords(ByVal PDoxFilename As String) As Integer
        Dim fs As FileStream = Nothing
        Dim br As BinaryReader = Nothing
        Dim Hdr As New PDoxHeader
        Dim Hdr2 As New PDoxHeader2

        Try
            If Not My.Computer.FileSystem.FileExists(PDoxFilename) Then Throw New FileNotFoundException("File not found", PDoxFilename)
            Try
                fs = New FileStream(PDoxFilename, FileMode.Open, FileAccess.Read, FileShare.Read, 1024)
            Catch ex As Exception
                ' Failing to open, e.g. through a sharing conflict, returns 0 with no message.
                Return 0
            End Try
            If fs.Length = 0 Then
                WarningMsgFmt("Paradox file appears to be corrupt ({0}). Please use table repair utility.", PDoxFilename)
                Return 0
            End If
            br = New BinaryReader(fs)
            If GetHeader(br, Hdr, Hdr2) Then
                Return Hdr.numRecords
            End If
            Return 0
        Catch ex As Exception
            ErrorMsg("", ex)
        Finally
            Hdr = Nothing
            Hdr2 = Nothing
            If Not fs Is Nothing Then
                fs.Close()
                fs.Dispose()
                If Not br Is Nothing Then
                    br.Close()
                End If
            End If
        End Try
    End Function

    ''' <summary>
    ''' Sets the process-wide current directory to this assembly's folder so the relative
    ''' Pdxrbld.exe path resolves there, then starts it minimized with focus. Shell returns without
    ''' waiting, so the rebuild may still be running when this returns.
    ''' </summary>
    Public Sub RebuildParadox()
        Environment.CurrentDirectory = IO.Path.GetDirectoryName(Reflection.Assembly.GetExecutingAssembly.Location)
        Dim PdxrbldPath As String = "Pdxrbld.exe"
        If Not My.Computer.FileSystem.FileExists(PdxrbldPath) Then Throw New ApplicationException(String.Format("The required utility could not be found: {0}", PdxrbldPath))

        Shell(PdxrbldPath, AppWinStyle.MinimizedFocus)
    End Sub

End Module
