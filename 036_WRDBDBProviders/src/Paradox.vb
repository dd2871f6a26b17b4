Imports System.Reflection

Module modParadox

    '// Stores data about a paradox file (actually only the header in most cases)
    Friend Structure PDoxHeader
        ''' <summary>
        ''' ReadStructure and WriteStructure walk these fields in the order GetFields returns them,
        ''' and the layout assumes that is declaration order. The order and width of each field here
        ''' therefore fix the on-disk byte layout; reordering or retyping one shifts every later
        ''' offset.
        ''' </summary>
        Dim recordSize As UShort        '//  00,01
        Dim headerSize As UShort        '//  02,03
        Dim fileType As enumFileType    '//  04
        Dim blockSizeCode As enumBlockSize '// 05
        Dim numRecords As Integer       '//  06,07,08,09
        Dim nextBlock As UShort         '//  0A,0B
        Dim fileBlocks As UShort        '//  0C,0D
        Dim firstBlock As UShort        '//  0E,0F
        Dim lastBlock As UShort         '//  10,11
        Dim unknown12x13 As UShort      '//  12,13
        Dim modifiedFlags1 As Byte      '//  14
        Dim indexFieldNumber As Byte    '//  15
        ''' <summary>
        ''' Integer (4 bytes) sitting after the byte at 15, so it covers bytes 16 to 19 and the next
        ''' field starts at 1A.
        ''' </summary>
        Dim primaryIndexWorkspace As Integer
        Dim unknownPtr1A As Integer     '//  1A,1B,1C,1D
        Dim unknown1Ex1F As Short
        Dim unknown20 As Byte           '//  20
        ''' <summary>
        ''' Short at bytes 21 and 22. It drives every per-field loop in GetHeader, PutHeader,
        ''' GetNextRecord and PutNextRecord.
        ''' </summary>
        Dim numFields As Short
        Dim primaryKeyFields As Short
        Dim encryption1 As Integer      '//  25,26,27,28
        Dim sortOrder As Byte
        Dim modifiedFlags2 As Byte      '//  2A
        Dim unknown2Bx2C As Short
        Dim changeCount1 As Byte        '//  2D
        Dim changeCount2 As Byte        '//  2E
        Dim unknown2F As Byte
        ''' <summary>
        ''' tableNamePtrPtr covers 30 to 33 and fldInfoPtr covers 34 to 37. That puts writeProtected
        ''' at 38 and fileVersionID at 39.
        ''' </summary>
        Dim tableNamePtrPtr As Integer  '//  30,31,32,33
        Dim fldInfoPtr As Integer       '//  34,35,36,37
        Dim writeProtected As Byte
        Dim fileVersionID As enumFileVersion '// FileVersionID: Byte -       0x0c for Paradox 7 file
        Dim maxBlocks As UShort
        Dim unknown3C As Byte
        Dim auxPassuint16s As Byte
        Dim unknown3Ex3F As Short
        ''' <summary>
        ''' cryptInfoStartPtr covers 40 to 43 and cryptInfoEndPtr covers 44 to 47. In this layout
        ''' autoIncVal then covers 49 to 4C.
        ''' </summary>
        Dim cryptInfoStartPtr As Integer
        Dim cryptInfoEndPtr As Integer
        Dim unknown48 As Byte
        Dim autoIncVal As Integer '// AutoIncValue: Long - For File type 3 (Paradox 3.5) and later only. For Paradox 7 this is stored at offset 0x52.
        Dim unknown4Dx4E As Short
        Dim indexUpdateRequired As Byte
        Dim unknown50x53 As Integer
        Dim unknown54 As Byte
        Dim refIntegrity As Byte
        Dim unknown56x57 As Short
        Dim fileVerID2 As Short
        Dim fileVerID3 As Short
        ''' <summary>
        ''' Covers bytes 5C to 5F. FileIsEncrypted reads it instead of encryption1 for newer
        ''' versions of the file types it lists.
        ''' </summary>
        Dim encryption2 As Integer
        Dim fileUpdateTime As Integer
        Dim hiFieldID As UShort
        Dim hiFieldIDinfo As UShort
        Dim sometimesNumFields As Short
        Dim dosCodePage As UShort
        Dim unknown6Cx6F As Integer
        Dim changeCount4 As Short
        Dim unknown72x73 As Short
        ''' <summary>
        ''' Ends at byte 77, so the fixed header is 0x78 = 120 bytes long. This is why fldInfoPtr is
        ''' set to 120 and why GetHeader reads field descriptors straight after ReadStructure.
        ''' </summary>
        Dim unknown74x77 As Integer
    End Structure

    ''' <summary>
    ''' Holds the variable-length part of the header that follows the 120 fixed bytes. The arrays
    ''' run in parallel, each indexed 0 to numFields - 1.
    ''' </summary>
    Friend Structure PDoxHeader2
        Dim fieldInfo() As FldInfoRec   '// List of field descriptors
        Dim tableNamePtr As Integer     '// Pointer to Table name (?)
        Dim fieldNamePtr() As Integer   '// Pointer to Field names (?) in header
        Dim tableName As String         '// Table name
        Dim fieldName() As String       '// Field name
        Dim fieldNumber() As Short      '// NOT '0' based
        Dim sortOrderStr As String      '// Collation order
    End Structure

    ''' <summary>
    ''' On disk a block starts with the three 2-byte link fields, and fileData holds the rest. Its
    ''' length is therefore block size minus 6; for example, code 4 gives 4096 - 6 = 4090 bytes.
    ''' </summary>
    Friend Structure PDoxDataBlock
        Dim nextBlock As UShort         '// Offset of next Block        
        Dim prevBlock As UShort         '// Offset of previous Block
        ''' <summary>
        ''' Byte offset in fileData where the last record starts. With three 10-byte records it is
        ''' 20, because PutNextRecord stores pCurAddPos * recordSize before writing each record.
        ''' </summary>
        Dim lastRecOffset As Short      '// The offset of the last record.
        Dim fileData() As Byte          '// The raw binary data in the file
    End Structure

    ''' <summary>
    ''' Stored as two bytes per field, type then size, which is how GetHeader reads them and
    ''' PutHeader writes them.
    ''' </summary>
    Friend Structure FldInfoRec
        Dim fType As enumFieldType
        Dim fSize As Byte
    End Structure

    ''' <summary>
    ''' The code multiplies this byte by 1024 to get the block size in bytes. FileFormatIsOK accepts
    ''' only codes 1 to 4.
    ''' </summary>
    Friend Enum enumBlockSize As Byte
        _1024 = 1
        _2048 = 2
        _3072 = 3
        _4096 = 4
        _16384 = 16
        _32768 = 17
    End Enum

    ''' <summary>
    ''' GetField and PutField treat 2 to 6, 9 and 20 to 22 as numeric-style values. Those are stored
    ''' big-endian with the top bit flipped. pxfBCD always takes 17 bytes, whatever fSize says.
    ''' </summary>
    Friend Enum enumFieldType As Byte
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
    ''' FileIsEncrypted tests for values 0, 2, 3 and 5 when choosing which encryption field to read.
    ''' </summary>
    Friend Enum enumFileType As Byte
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
    ''' v4 and v4_5 share 9, and v5 and v5_2 share 11, so those pairs compare equal.
    ''' </summary>
    Friend Enum enumFileVersion As Byte
        v3 = &H3                          ' Paradox 3 - Database doesn't exist?
        v35 = &H4                               ' Paradox 3.5 - Database doesn't exist?
        v4_1 = &H5                              ' Paradox 4.x
        v4_2 = &H6                              ' Paradox 4.x
        v4_3 = &H7                              ' Paradox 4.x
        v4_4 = &H8                              ' Paradox 4.x
        v4_5 = &H9                              ' Paradox 0x04 (Post?)
        v5_1 = &HA                              ' Paradox 5.x
        v5_2 = &HB                              ' Paradox 5.x
        v4 = 9
        v5 = 11
        v7 = &HC
    End Enum

    ''' <summary>
    ''' These 16-bit values match what InitializeHeader writes into fileVerID2 and fileVerID3
    ''' (&amp;H10C for v7).
    ''' </summary>
    Friend Enum enumFileVersion2 As Short
        v4 = &H109
        v5 = &H10B
        v7 = &H10C
    End Enum

    ''' <summary>
    ''' Holds the field values of the record most recently read by GetNextRecord. It is cleared at
    ''' the start of every call, so callers must copy values out before reading the next record.
    ''' </summary>
    Friend mItems As List(Of Object) = New List(Of Object)
    ''' <summary>
    ''' The first three are read cursors and the last two are write cursors. They live at module
    ''' level, so only one read pass and one write pass can be in progress at a time. Starting with
    ''' BlockNum 0 resets the matching set.
    ''' </summary>
    Private pCurBlockNum, pCurRecNum, pCurDataPtr, pCurAddPos, pCurAddDataPtr As Integer

    Private Function FileFormatIsOK(Hdr As PDoxHeader) As Boolean
        ' Non-short-circuit And, so both comparisons always run. Only block sizes of 1 KB to 4 KB
        ' pass.
        Return CByte(Hdr.blockSizeCode) >= 1 And CByte(Hdr.blockSizeCode) <= 4
    End Function

    Private Function FileIsEncrypted(Hdr As PDoxHeader) As Boolean
        ' For example, version 0x0C with file type 2 uses encryption2, while version 0x04 uses
        ' encryption1 whatever its type. ItemIn compares the enum value late-bound against the
        ' integers.
        If CByte(Hdr.fileVersionID) <= 4 Or Not ItemIn(Hdr.fileType, 0, 2, 3, 5) Then
            Return Hdr.encryption1 <> 0
        Else
            Return Hdr.encryption2 <> 0
        End If
    End Function

    ''' <summary>
    ''' Builds the headers for a new non-indexed v7 table. Only numFields and recordSize depend on
    ''' FieldList; the pointers stay 0. PutHeader and PutNextRecord rely on the numFields,
    ''' recordSize and blockSizeCode values set here.
    ''' </summary>
    Friend Sub InitializeHeader(TableName As String, FieldList As List(Of clsParadoxField), ByRef Hdr As PDoxHeader, ByRef Hdr2 As PDoxHeader2)
        Hdr.blockSizeCode = enumBlockSize._16384
        Hdr.dosCodePage = 850
        Hdr.encryption1 = &HFF00FF00
        Hdr.fileType = enumFileType.NonIndexedDB
        Hdr.fileVerID2 = &H10C
        Hdr.fileVerID3 = &H10C
        Hdr.fileVersionID = enumFileVersion.v7
        ' 120 is the length of the fixed header, so the field descriptors begin immediately after
        ' it.
        Hdr.fldInfoPtr = 120
        Hdr.headerSize = &H800
        Hdr.hiFieldID = 16
        Hdr.hiFieldIDinfo = &H1FB
        Hdr.numFields = CShort(FieldList.Count)
        ' Reset because the loop below accumulates into it and Hdr is passed ByRef. For example,
        ' Alpha 20 + Long 4 + Number 8 gives 32.
        Hdr.recordSize = 0
        Hdr.sortOrder = 0
        Hdr.tableNamePtrPtr = 0
        Hdr.unknown12x13 = &H3
        Hdr.unknown3Ex3F = &HF1F
        Hdr.unknown50x53 = &H27A00
        Hdr.unknown56x57 = &H20
        Hdr.unknown6Cx6F = &H2190101

        ' With an empty FieldList, Count - 1 is -1, which gives zero-length arrays, and the loop
        ' below does not run.
        Hdr2.fieldInfo = New FldInfoRec(FieldList.Count - 1) {}
        Hdr2.fieldName = New String(FieldList.Count - 1) {}
        Hdr2.fieldNamePtr = New Integer(FieldList.Count - 1) {}
        Hdr2.fieldNumber = New Short(FieldList.Count - 1) {}
        ' The string carries its own terminating null, and PutHeader writes a further null after
        ' it.
        Hdr2.sortOrderStr = "ascii" + ControlChars.NullChar
        Hdr2.tableName = TableName
        Hdr2.tableNamePtr = 0 '// How do I know this?

        For i = 0 To FieldList.Count - 1
            With Hdr2.fieldInfo(i)
                ' clsParadoxField.fSize is an Integer. Assigning it to the Byte here throws an
                ' overflow for sizes above 255.
                .fSize = FieldList(i).fSize
                .fType = FieldList(i).fType
            End With
            ' recordSize is a UShort, so a sum above 65535 throws an overflow under checked
            ' arithmetic.
            Hdr.recordSize += Hdr2.fieldInfo(i).fSize
            Hdr2.fieldName(i) = FieldList(i).fName
            Hdr2.fieldNamePtr(i) = 0
            ' Field numbers are 1-based, matching the note on PDoxHeader2.fieldNumber.
            Hdr2.fieldNumber(i) = CShort(i + 1)
        Next

    End Sub

    ''' <summary>
    ''' Reads strictly in sequence. First the fixed header, since ReadStructure seeks to 0. Then the
    ''' descriptors, the table-name pointer, the field-name pointers, the table name and its
    ''' padding, the field names, the field numbers and the sort order. The stored pointers are
    ''' never used to seek. Failures surface as exceptions, and the function always returns True.
    ''' </summary>
    Friend Function GetHeader(ByRef br As System.IO.BinaryReader, ByRef Hdr As PDoxHeader, ByRef Hdr2 As PDoxHeader2) As Boolean

        '// Read whole structure
        ReadStructure(br, Hdr)

        '// I don't know why, but the original SNA has this here and it allows files I throw
        '// exceptions on to be opened fine with SNA
        Hdr.fldInfoPtr = 120

        '// Read in the rest of the header that doesn't automatically fit into the structure
        ReDim Hdr2.fieldInfo(Hdr.numFields - 1)
        ' When numFields is 0, ReDim to -1 gives an empty array and this loop is skipped.
        For j = 0 To Hdr.numFields - 1
            With Hdr2.fieldInfo(j)
                .fType = br.ReadByte
                .fSize = br.ReadByte
            End With
        Next
        Hdr2.tableNamePtr = br.ReadInt32

        ReDim Hdr2.fieldNamePtr(Hdr.numFields - 1)
        For j = 0 To Hdr.numFields - 1
            Hdr2.fieldNamePtr(j) = br.ReadInt32
        Next

        ' The Do loop reads at least one character and stops when the next character is a null,
        ' leaving that null unread. ReadChar decodes using the reader's encoding.
        Hdr2.tableName = ""
        Do
            Hdr2.tableName += br.ReadChar
        Loop Until br.PeekChar = 0

        ' Consumes the table name's null and any zero padding after it. The loop stops when
        ' PeekChar is nonzero, which includes -1 at end of stream. PutHeader pads the name to 261
        ' bytes with zeros.
        Do
            br.ReadByte()
        Loop Until br.PeekChar

        ReDim Hdr2.fieldName(Hdr.numFields - 1)
        For j = 0 To Hdr.numFields - 1
            ' fieldName(j) starts as Nothing. VB concatenation treats that as an empty string, so
            ' the first character starts the name.
            Do
                Hdr2.fieldName(j) += br.ReadChar
            Loop Until br.PeekChar = 0

            ' Consumes the null terminator, so the next name starts on its first character.
            br.ReadChar()
        Next

        ReDim Hdr2.fieldNumber(Hdr.numFields - 1)
        For j = 0 To Hdr.numFields - 1
            Hdr2.fieldNumber(j) = br.ReadInt16
        Next

        ' Reads up to the sort order's terminating null but not including it.
        Hdr2.sortOrderStr = ""
        Do
            Hdr2.sortOrderStr += br.ReadChar
        Loop Until br.PeekChar = 0

        Return True
    End Function

    ''' <summary>
    ''' BlockNum 0 means start at block 1. A BlockNum equal to pCurBlockNum means continue in the
    ''' block already loaded. Any other value follows Block.nextBlock, and a link of 0 ends the scan
    ''' with False. Each call decodes one record into mItems.
    ''' </summary>
    Friend Function GetNextRecord(ByRef br As System.IO.BinaryReader, ByRef Hdr As PDoxHeader, Hdr2 As PDoxHeader2, ByRef Block As PDoxDataBlock, ByRef BlockNum As Integer) As Boolean
        Dim i As Integer

        mItems.Clear()

        If BlockNum <> 0 And BlockNum = pCurBlockNum Then
            'Continue
        Else
            If BlockNum = 0 Then
                BlockNum = 1
            Else
                ' The next block comes from the stored link, not from the incremented BlockNum.
                BlockNum = Block.nextBlock
                If BlockNum = 0 Then Return False
            End If

            ' Block n starts at headerSize + (n - 1) * block size. For example, headerSize 2048,
            ' code 2 and block 3 give 2048 + 2 * 2048 = 6144.
            br.BaseStream.Seek(Hdr.headerSize + ((BlockNum - 1) * CByte(Hdr.blockSizeCode) * 1024), System.IO.SeekOrigin.Begin)

            Block.nextBlock = br.ReadUInt16
            Block.prevBlock = br.ReadUInt16
            Block.lastRecOffset = br.ReadInt16
            ' ReadBytes replaces this array with the bytes actually read, which can be fewer at
            ' the end of the file.
            ReDim Block.fileData(CByte(Hdr.blockSizeCode) * 1024 - 6 - 1)
            Block.fileData = br.ReadBytes(Block.fileData.Length)

            pCurDataPtr = 0
            pCurRecNum = 0

            pCurBlockNum = BlockNum
        End If

        ' GetField advances pCurDataPtr by each field's width, so fields must be decoded in order
        ' to stay aligned.
        For i = 0 To Hdr.numFields - 1
            '// Get next field
            mItems.Add(GetField(Hdr, Hdr2, Block, pCurDataPtr, i))
        Next

        pCurRecNum += 1

        '// Detect Last Record in block
        If pCurRecNum > (Block.lastRecOffset / Hdr.recordSize) Then
            ' Bumping BlockNum makes it differ from pCurBlockNum, which forces the next call to
            ' load the linked block.
            BlockNum += 1
        End If

        Return True

    End Function

    ''' <summary>
    ''' Copies the field's bytes from fileData at ptr and advances ptr by that width before
    ''' decoding. This happens even for types that end up as "UNKNOWN", so later fields stay
    ''' aligned. Numeric-style values are converted from big-endian with a flipped top bit into the
    ''' little-endian form BitConverter expects.
    ''' </summary>
    Friend Function GetField(ByRef Hdr As PDoxHeader, ByRef Hdr2 As PDoxHeader2, ByRef Block As PDoxDataBlock, ByRef ptr As Integer, f As Integer) As Object
        Dim btn() As Byte
        Dim sLen As Integer
        Dim isFieldPositive As Boolean = False
        Dim isFieldEmpty As Boolean = True

        With Hdr2.fieldInfo(f)
            sLen = .fSize
            If .fType = enumFieldType.pxfBCD Then
                sLen = 17
            End If
            ReDim btn(sLen - 1)

            ' BlockCopy throws if ptr plus the field width runs past the end of fileData.
            System.Buffer.BlockCopy(Block.fileData, ptr, btn, 0, sLen)

            ptr += sLen

            '// See if the field is empty
            For i = 0 To sLen - 1
                ' A nonzero Byte converts to True, so any nonzero byte marks the field as
                ' non-empty.
                If btn(i) Then
                    isFieldEmpty = False
                    Exit For
                End If
            Next

            '// For all numeric field types, see if the value is reversed
            '// Note there's a missing block here where Dates are inverted
            '// and included in the actual numeric value
            If CInt(.fType) >= 2 And CInt(.fType) <= 6 _
            Or CInt(.fType) >= 20 And CInt(.fType) <= 22 _
            Or .fType = enumFieldType.pxfLogical Then

                If .fType = enumFieldType.pxfNumber Or .fType = enumFieldType.pxfCurrency Then

                    ' isFieldPositive is True when the stored top bit is clear. Example: 1.0 is
                    ' stored as BF F0 00…, so no inversion happens; it decodes as -1.0 and the
                    ' later sign step turns it into 1.0. -1.0 is stored as 40 0F FF…; inverting
                    ' restores BF F0 00…, which gives -1.0.
                    isFieldPositive = Not (btn(0) And 128) = 128

                    If isFieldPositive Then
                        For i = 0 To sLen - 1
                            btn(i) = btn(i) Xor 255
                        Next
                    End If
                Else
                    ' Example: Short 5 is stored as 80 05. Flipping gives 00 05, and reversing
                    ' gives 05 00, which is 5. For -5, 7F FB becomes FF FB, which is -5.
                    btn(0) = btn(0) Xor 128
                End If

                Array.Reverse(btn)

            Else
                ' All-zero non-numeric fields return DBNull. Numeric-style fields fall through and
                ' are decoded from their zero bytes.
                If isFieldEmpty Then Return DBNull.Value
            End If

            Select Case .fType
                Case enumFieldType.pxfAlpha, enumFieldType.pxfMemoBLOb
                    '// Return an empty string if the field is empty
                    Return System.Text.Encoding.Default.GetString(btn).TrimEnd(ControlChars.NullChar)

                Case enumFieldType.pxfShort
                    Return System.BitConverter.ToInt16(btn, 0)

                Case enumFieldType.pxfLong, enumFieldType.pxfAutoInc
                    Return System.BitConverter.ToInt32(btn, 0)

                Case enumFieldType.pxfCurrency
                    ' An all-zero currency field reads as 0.0, not DBNull.
                    If isFieldEmpty Then Return 0.0
                    Return System.BitConverter.ToDouble(btn, 0) * If(isFieldPositive, 1.0, -1.0)

                Case enumFieldType.pxfNumber
                    Dim holdnumber As Double = System.BitConverter.ToDouble(btn, 0)

                    If Not isFieldPositive Then holdnumber *= -1
                    If isFieldEmpty Then Return 0.0

                    ' Rounds away binary noise beyond five decimals; for example, 2.0000000001
                    ' becomes 2.
                    Return Math.Round(holdnumber, 5)

                Case enumFieldType.pxfDate, enumFieldType.pxfTimestamp
                    Dim mNow As New Date(1, 1, 1)
                    If isFieldEmpty Then
                        mNow = New Date(1900, 1, 1)
                    ElseIf .fType = enumFieldType.pxfDate Then
                        ' The Long is a day count where 1 means 0001-01-01, so a stored 2 gives
                        ' 0001-01-02.
                        mNow = mNow.AddDays(System.BitConverter.ToInt32(btn, 0) - 1)
                    Else
                        ' The Double is milliseconds from 0001-01-01, with one day subtracted.
                        ' This mirrors PutField, which adds 86400000.
                        mNow = mNow.AddMilliseconds(System.BitConverter.ToDouble(btn, 0)).AddDays(-1)
                    End If
                    Return mNow

                Case enumFieldType.pxfLogical
                    ' After the top-bit flip, a stored 0x81 gives 0x01, which is True, and 0x80
                    ' gives 0, which is False.
                    Return System.BitConverter.ToBoolean(btn, 0)

                Case Else
                    Return "UNKNOWN"

            End Select
        End With
    End Function

    ''' <summary>
    ''' Mirrors GetHeader's read order from offset 0, so anything written here must stay in the same
    ''' order and with the same widths. Returns True unless the writer throws.
    ''' </summary>
    Friend Function PutHeader(ByRef bw As System.IO.BinaryWriter, ByRef Hdr As PDoxHeader, ByRef Hdr2 As PDoxHeader2) As Boolean
        bw.Seek(0, IO.SeekOrigin.Begin)
        WriteStructure(bw, Hdr)

        For i = 0 To Hdr.numFields - 1
            With Hdr2.fieldInfo(i)
                bw.Write(CByte(.fType))
                bw.Write(CByte(.fSize))
            End With
        Next

        bw.Write(Hdr2.tableNamePtr)

        For i = 0 To Hdr.numFields - 1
            bw.Write(Hdr2.fieldNamePtr(i))
        Next

        ' Writes a fixed 261-byte area. "ORDERS", for example, becomes 6 bytes followed by 255
        ' zeros, which GetHeader skips. Names longer than 260 characters leave no null terminator.
        For i = 0 To 260
            If i <= Hdr2.tableName.Length - 1 Then
                bw.Write(CByte(Asc(Hdr2.tableName(i))))
            Else
                bw.Write(CByte(0))
            End If
        Next

        ' Each name is null-terminated, matching GetHeader's loop that consumes one null per name.
        For i = 0 To Hdr.numFields - 1
            For j = 0 To Hdr2.fieldName(i).Length - 1
                bw.Write(CByte(Asc(Hdr2.fieldName(i)(j))))
            Next
            bw.Write(CByte(0))
        Next

        For i = 0 To Hdr.numFields - 1
            bw.Write(Hdr2.fieldNumber(i))
        Next

        For i = 0 To Hdr2.sortOrderStr.Length - 1
            bw.Write(CByte(Asc(Hdr2.sortOrderStr(i))))
        Next
        bw.Write(CByte(0))

        Return True

    End Function

    ''' <summary>
    ''' Encodes one record into the in-memory Block, with one string in Fields per field in order. A
    ''' block is written only when the next record will not fit. The final block therefore needs its
    ''' own WriteBlock call, and PutHeader must be called afterwards to store numRecords and the
    ''' block counters.
    ''' </summary>
    Friend Function PutNextRecord(ByRef bw As System.IO.BinaryWriter, ByRef Hdr As PDoxHeader, ByRef Hdr2 As PDoxHeader2, ByRef Block As PDoxDataBlock, ByRef BlockNum As Integer, Fields() As String) As Boolean
        Dim i As Integer

        ' Example: code 1 leaves 1018 usable bytes. With 100-byte records, 10 fit (1000 ≤ 1018),
        ' and the 11th needs 1100 > 1018, so a new block starts.
        If BlockNum = 0 Or (pCurAddPos + 1) * Hdr.recordSize > (CByte(Hdr.blockSizeCode) * 1024 - 6) Then
            ' The numRecords guard skips writing on the very first call, when no block has been
            ' filled yet.
            If Hdr.numRecords > 0 Then WriteBlock(bw, Hdr, Block, BlockNum, False)
            BlockNum += 1
            ' ReDim gives a fresh zero-filled buffer, so the unused tail of each block is zeros on
            ' disk.
            ReDim Block.fileData(CByte(Hdr.blockSizeCode) * 1024 - 6 - 1)
            pCurAddDataPtr = 0
            pCurAddPos = 0
        End If

        ' Set before the record is written, so it always holds the start offset of the latest
        ' record in the block.
        Block.lastRecOffset = pCurAddPos * Hdr.recordSize

        For i = 0 To Hdr.numFields - 1
            ' Fields must have at least numFields entries, or indexing throws. PutField advances
            ' pCurAddDataPtr past each field.
            If Not PutField(Hdr, Hdr2, Block, pCurAddDataPtr, i, Fields(i)) Then
                Return False
            End If
        Next

        pCurAddPos += 1
        Hdr.numRecords += 1

        Return True
    End Function

    ''' <summary>
    ''' Links blocks purely by number: next is BlockNum + 1 unless this is the last block, and prev
    ''' is BlockNum - 1, so block 1 gets 0. Blocks are written in ascending order, so the header
    ''' counters end up describing the highest block. For example, block 3 that is not last gets
    ''' next 4, prev 2 and fileBlocks 3.
    ''' </summary>
    Friend Sub WriteBlock(ByRef bw As System.IO.BinaryWriter, ByRef Hdr As PDoxHeader, ByRef Block As PDoxDataBlock, BlockNum As Integer, IsLastBlock As Boolean)

        bw.BaseStream.Seek(Hdr.headerSize + ((BlockNum - 1) * CByte(Hdr.blockSizeCode) * 1024), System.IO.SeekOrigin.Begin)

        Block.nextBlock = CUShort(IIf(IsLastBlock, 0, BlockNum + 1))
        Block.prevBlock = CUShort(BlockNum - 1)

        bw.Write(Block.nextBlock)
        bw.Write(Block.prevBlock)
        bw.Write(Block.lastRecOffset)
        ' The whole buffer is written, so every block occupies its full block size on disk.
        bw.Write(Block.fileData)

        Hdr.fileBlocks = CUShort(BlockNum)
        Hdr.firstBlock = 1
        Hdr.nextBlock = CUShort(BlockNum)
        Hdr.lastBlock = CUShort(BlockNum)
        Hdr.maxBlocks = CUShort(BlockNum)

    End Sub

    ''' <summary>
    ''' Encodes Value into the field's width and copies it into fileData at ptr, then advances ptr.
    ''' Nothing or an empty string leaves the bytes zero; numeric-style types are still
    ''' post-processed below.
    ''' </summary>
    Friend Function PutField(ByRef Hdr As PDoxHeader, ByRef Hdr2 As PDoxHeader2, ByRef Block As PDoxDataBlock, ByRef ptr As Integer, f As Integer, Value As String) As Boolean
        Dim btn() As Byte
        Dim sLen As Integer
        Dim isFieldNegative As Boolean = False

        With Hdr2.fieldInfo(f)
            sLen = .fSize
            If .fType = enumFieldType.pxfBCD Then
                sLen = 17
            End If
            ReDim btn(sLen - 1)

            If Value IsNot Nothing AndAlso Value.Length Then

                Select Case .fType
                    Case enumFieldType.pxfAlpha, enumFieldType.pxfMemoBLOb
                        For i = 0 To sLen - 1
                            If i <= Value.Length - 1 Then
                                ' Characters past the field width are dropped, and shorter values
                                ' are zero-padded.
                                btn(i) = Asc(Value(i))
                            Else
                                btn(i) = 0
                            End If
                        Next

                    Case enumFieldType.pxfShort
                        ' Val parses leading numeric text, so "12abc" gives 12 and "abc" gives 0.
                        ' Values outside the Short range throw in CShort.
                        btn = System.BitConverter.GetBytes(CShort(Val(Value)))

                    Case enumFieldType.pxfLong, enumFieldType.pxfAutoInc
                        btn = System.BitConverter.GetBytes(CInt(Val(Value)))

                    Case enumFieldType.pxfCurrency, enumFieldType.pxfNumber
                        ' The sign is kept separately and only the magnitude is encoded. The sign
                        ' is applied by inverting bytes further down.
                        isFieldNegative = (Val(Value) < 0)

                        btn = System.BitConverter.GetBytes(CDbl(Math.Abs(Val(Value))))

                    Case enumFieldType.pxfLogical
                        If TypeOf (Value) Is String Then
                            ' "T" and "1" become True, and "F" and "0" become False. Any other
                            ' text except exactly "True" becomes False.
                            If Value.ToString.ToUpper = "T" Or Value = "1" Then Value = "True"
                            If Value.ToString.ToUpper = "F" Or Value = "0" Then Value = "False"
                            If Value <> "True" And Value <> "False" Then Value = "False"
                        End If
                        btn = System.BitConverter.GetBytes(CBool(Value))

                    Case enumFieldType.pxfDate, enumFieldType.pxfTimestamp
                        Dim mNow As New Date(1, 1, 1)
                        ' IsDate and CDate use the current culture. Text they reject is stored as
                        ' 1/1/1900.
                        If Not IsDate(Value) Then Value = "1/1/1900"
                        ' Both dates and timestamps are encoded as a Double of milliseconds from
                        ' 0001-01-01 plus one day, so 0001-01-01 itself becomes 86400000.
                        btn = System.BitConverter.GetBytes(CDate(Value).Subtract(mNow).TotalMilliseconds + 86400000)

                    Case Else
                        Return "UNKNOWN"

                End Select
            End If

            '// For all numeric field types, see if the value is reversed
            '// Note there's a missing block here where Dates are inverted
            '// and included in the actual numeric value
            If CInt(.fType) >= 2 And CInt(.fType) <= 6 _
            Or CInt(.fType) >= 20 And CInt(.fType) <= 22 _
            Or .fType = enumFieldType.pxfLogical Then

                ' The emptiness test runs on the encoded bytes, so a zero value looks the same as
                ' a missing one.
                Dim isFieldEmpty As Boolean = True
                For i = 0 To sLen - 1
                    If btn(i) Then
                        isFieldEmpty = False
                        Exit For
                    End If
                Next

                ' Zero values stay all-zero bytes and read back as empty, except for Number. A
                ' Number 0.0 is still encoded, as 80 00 00 00 00 00 00 00.
                If isFieldEmpty = False Or .fType = enumFieldType.pxfNumber Then

                    ' Turns BitConverter's byte order, which is little-endian on little-endian
                    ' machines, into the big-endian order GetField expects.
                    Array.Reverse(btn)

                    If .fType = enumFieldType.pxfNumber Then
                        If isFieldNegative Then
                            ' Example: -1.0 is encoded as 1.0 (3F F0 00…), inverted to C0 0F FF…,
                            ' and the top bit is then flipped to give 40 0F FF…. GetField reads
                            ' that back as -1.0.
                            For i = 0 To sLen - 1
                                btn(i) = btn(i) Xor 255
                            Next
                        End If
                    End If

                    ' Example: Short 5 becomes 05 00, is reversed to 00 05, and is stored as 80
                    ' 05.
                    btn(0) = btn(0) Xor 128

                End If
            End If

            ' Copies only the field width from btn. The BitConverter result must therefore be at
            ' least that long, or BlockCopy throws.
            System.Buffer.BlockCopy(btn, 0, Block.fileData, ptr, sLen)

            ptr += sLen

        End With

        Return True

    End Function

    Friend Sub WriteStructure(ByRef bw As System.IO.BinaryWriter, ByRef struct As Object)
        ' Relies on late binding to choose the Write overload from each value's runtime type. A
        ' UShort therefore writes 2 bytes and an Integer 4.
        For Each field As FieldInfo In struct.GetType().GetFields()
            bw.Write(field.GetValue(struct))
        Next
    End Sub

    ''' <summary>
    ''' Always reads from offset 0. The structure is boxed into a ValueType so that SetValue changes
    ''' the boxed copy, which is then assigned back; setting fields on an unboxed copy would be
    ''' lost. Field types not listed below are skipped without reading anything.
    ''' </summary>
    Friend Sub ReadStructure(ByRef br As System.IO.BinaryReader, ByRef struct As Object)
        Try
            br.BaseStream.Seek(0, System.IO.SeekOrigin.Begin)
            Dim tmp As ValueType = struct
            Dim items = tmp.GetType.GetFields()
            For i As Integer = 0 To items.Length - 1
                If items(i).FieldType Is GetType(Boolean) Then
                    items(i).SetValue(tmp, br.ReadBoolean)
                ElseIf items(i).FieldType Is GetType(Byte) Then
                    items(i).SetValue(tmp, br.ReadByte)
                ElseIf items(i).FieldType Is GetType(UInt16) Then
                    items(i).SetValue(tmp, br.ReadUInt16)
                ElseIf items(i).FieldType Is GetType(UInt32) Then
                    items(i).SetValue(tmp, br.ReadUInt32)
                ElseIf items(i).FieldType Is GetType(UInt64) Then
                    items(i).SetValue(tmp, br.ReadUInt64)
                ElseIf items(i).FieldType Is GetType(Short) Then
                    items(i).SetValue(tmp, br.ReadInt16)
                ElseIf items(i).FieldType Is GetType(Integer) Then
                    items(i).SetValue(tmp, br.ReadInt32)
                ElseIf items(i).FieldType Is GetType(Long) Then
                    items(i).SetValue(tmp, br.ReadInt64)
                ElseIf items(i).FieldType Is GetType(Single) Then
                    items(i).SetValue(tmp, br.ReadSingle)
                ElseIf items(i).FieldType Is GetType(Double) Then
                    items(i).SetValue(tmp, br.ReadDouble)
                ElseIf items(i).FieldType.IsEnum Then
                    ' Enum fields are read as one byte, which matches the As Byte enums used in
                    ' PDoxHeader.
                    items(i).SetValue(tmp, br.ReadByte)
                End If
            Next
            struct = tmp
        Catch ex As Exception
            ' Any read failure, such as end of stream in a file shorter than 120 bytes, surfaces
            ' as this single message.
            Throw New ApplicationException("Unable to read Paradox file header; the file may be corrupted.", ex)
        End Try
    End Sub

    Private Function ItemIn(Target As Object, ParamArray Items() As Object) As Boolean
        For Each o As Object In Items
            ' Late-bound Object equality compares numeric values across types, so an enum holding
            ' 2 matches the integer 2.
            If Target = o Then Return True
        Next
        Return False
    End Function

    ''' <summary>
    ''' Opens the file read-only with read sharing, parses the whole header through GetHeader and
    ''' returns numRecords. The file is closed in Finally on every path.
    ''' </summary>
    Friend Function NumRecords(PDoxFilename As String) As Integer
        Dim pDbFile As System.IO.FileStream = Nothing, pDbReader As System.IO.BinaryReader = Nothing
        Dim PDoxHdr As New PDoxHeader, PDoxHdr2 As New PDoxHeader2
        Try
            '// Get Paradox File Information
            If Not My.Computer.FileSystem.FileExists(PDoxFilename) Then
                Throw New System.IO.FileNotFoundException("File not found", PDoxFilename)
            End If

            Try
                pDbFile = New System.IO.FileStream(PDoxFilename, IO.FileMode.Open, IO.FileAccess.Read, IO.FileShare.Read, 1024)
            Catch ex As Exception
                Throw
            End Try
            ' A zero-length file gets its own message. A short but non-empty file fails inside
            ' ReadStructure instead.
            If pDbFile.Length = 0 Then Throw New ApplicationException(String.Format("Paradox file appears to be corrupt ({0}). Please use table repair utility.", PDoxFilename))

            pDbReader = New System.IO.BinaryReader(pDbFile)

            If GetHeader(pDbReader, PDoxHdr, PDoxHdr2) Then
                Return PDoxHdr.numRecords
            Else
                Return Nothing
            End If
        Catch ex As Exception
            Throw
        Finally
            PDoxHdr = Nothing
            PDoxHdr2 = Nothing
            If pDbFile IsNot Nothing Then
                pDbFile.Close()
                pDbFile.Dispose()
                If pDbReader IsNot Nothing Then
                    pDbReader.Close()
                End If
            End If
        End Try
    End Function

    Public Sub RebuildParadox()

        '// This can't work unless we switch to the folder where our code resides
        System.Environment.CurrentDirectory = System.IO.Path.GetDirectoryName(System.Reflection.Assembly.GetExecutingAssembly().Location)

        Dim sApp As String = "Pdxrbld.exe"
        If Not My.Computer.FileSystem.FileExists(sApp) Then
            Throw New ApplicationException(String.Format("The required utility could not be found: {0}", sApp))
        End If

        ' Starts the utility without waiting, so this returns before any rebuild finishes.
        Shell(sApp, AppWinStyle.MinimizedFocus, False)
    End Sub

End Module

''' <summary>
''' Describes one column for InitializeHeader. The constructor fixes the width from the type, and
''' only Alpha uses the caller's size.
''' </summary>
Friend Class clsParadoxField

    Friend fName As String
    Friend fType As modParadox.enumFieldType
    Friend fSize As Integer

    Friend Sub New(_fName As String, _fType As modParadox.enumFieldType, Optional ByVal _fSize As Integer = 0)
        fName = _fName
        fType = _fType

        Select Case fType
            Case modParadox.enumFieldType.pxfAlpha
                ' The size is taken as given. InitializeHeader stores it as a Byte, so values
                ' above 255 throw there.
                fSize = _fSize
            Case modParadox.enumFieldType.pxfTimestamp, modParadox.enumFieldType.pxfNumber
                ' Eight bytes match the Double encoding that PutField uses for both of these
                ' types.
                fSize = 8
            Case modParadox.enumFieldType.pxfLogical
                fSize = 1
            Case modParadox.enumFieldType.pxfLong
                fSize = 4
            Case modParadox.enumFieldType.pxfShort
                fSize = 2
            Case Else
                ' Every other type is rejected, so headers built from these objects can only
                ' contain these five types.
                Throw New ApplicationException("Invalid file type has been passed to clsParadoxField!")
        End Select
    End Sub

End Class
