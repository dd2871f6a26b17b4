Option Explicit On
Imports System.IO
Imports System.Text
Imports System.Runtime.InteropServices
Imports BMDUtil.modCommon


Partial Public Class clsBMD
   Implements IDisposable

   ''' <summary>
   ''' Header is 78 bytes with one byte per character: 5 signature, source and producer characters,
   ''' Version 4, OldSeedTime 4, SeedSecond 4, SeedJDay 4, optimized flag 1, Spaces 28, three counts
   ''' of 4 each, then StartTime and EndTime of 8 each. The running totals 9, 50, 54, 58, 62, 70 and
   ''' 78 are the offsets listed in enumLocation.
   ''' </summary>
   Private Const HeaderSize As Integer = 78 'in bytes
   Private Const SpaceSize As Integer = 28
   ''' <summary>
   ''' Each variable record is a name padded to VarNameSize plus units padded to VarUnitSize, 18 +
   ''' 12 = 30 characters, as WriteHeader builds it.
   ''' </summary>
   Private Const VarSize As Integer = 30 'bytes
   Private Const VarNameSize As Integer = 18
   Private Const VarUnitSize As Integer = 12
   ''' <summary>
   ''' Every concentration is a Single and every time a Double, which is why all offset arithmetic
   ''' uses 4 and 8 bytes.
   ''' </summary>
   Private Const ConcSize As Integer = 4 'bytes
   Private Const TimeSize As Integer = 8 'bytes
   Private Const SegNameSize As Integer = 15
   Private Const BufferSize_Large As Integer = 100 * 1024 'Value must be Greater than or equal to 0 (zero).
   Private Const BufferSize_Small As Integer = 128
   Const MemoryError As String = "Insufficient memory available to process this BMD file " & _
                                        "in RAM; configure software to use disk-based option."
   ''' <summary>
   ''' Day count subtracted in JulianToGregorian to turn a day number into days after 1 January of
   ''' year 1.
   ''' </summary>
   Private Const DATESHIFT As Integer = 1721439

   ''' <summary>
   ''' Byte offsets of the sections that follow the header, all derived from the three counts by
   ''' ComputeLocs. They are Long because the concentration block alone can pass Int32, e.g. 100
   ''' variables × 1000 segments × 10000 times × 4 bytes = 4,000,000,000.
   ''' </summary>
   Dim locConc As Long
   Dim locMinMaxOverVars As Long
   Dim locMinMaxOverVarSegs As Long
   Dim locSegmentNames As Long
   Dim locTimes As Long

   Private _BR As BinaryReader
   Private _BW As BinaryWriter
   Private _File As FileStream
   ''' <summary>
   ''' When True, Close writes the header and every trailing section back before closing.
   ''' </summary>
   Private _CreateFile As Boolean
   ''' <summary>
   ''' Chooses between holding the whole concentration block in _Conc and seeking to each value in
   ''' the file; it is switched to False automatically when allocation or loading fails.
   ''' </summary>
   Private _InRam As Boolean
   Property FileName As String
   ''' <summary>
   ''' When True, CheckIndices returns at once, so bad indices show up as array or stream errors
   ''' instead of the ApplicationException.
   ''' </summary>
   Property BypassBoundsChecking As Boolean = False
   ''' <summary>
   ''' Byte offsets of header fields; they follow the field order of structBMDHeader and of the
   ''' writes in WriteHeader.
   ''' </summary>
   Private Enum enumLocation As Integer
      locSeedTime = 9
      locNumSegments = 50
      locNumTimes = 54
      locNumVars = 58
      locStartTime = 62
      locEndTime = 70
      locVars = 78
   End Enum
   ''' <summary>
   ''' WriteHeader writes these fields one by one in this order, so the fixed widths of the string
   ''' fields must stay in step with enumLocation and HeaderSize.
   ''' </summary>
   Private Structure structBMDHeader
      <MarshalAs(UnmanagedType.ByValArray, SizeConst:=3), VBFixedString(3)> Dim Signature As String
      <MarshalAs(UnmanagedType.ByValArray, SizeConst:=1), VBFixedString(1)> Dim SourceType As String
      <MarshalAs(UnmanagedType.ByValArray, SizeConst:=1), VBFixedString(1)> Dim Producer As String
      Dim Version As Single
      Dim OldSeedTime As UInt32
      Dim SeedSecond As Int32
      Dim SeedJDay As Int32
      Dim IsOptimized As Boolean
      <MarshalAs(UnmanagedType.ByValArray, SizeConst:=28), VBFixedString(28)> Dim Spaces As String
      Dim NumSegments As Int32
      Dim NumTimes As Int32
      Dim NumVars As Int32
      Dim StartTime As Double
      Dim EndTime As Double
   End Structure
   Private _Header As structBMDHeader
   Private _VarNames() As String
   Private _VarUnits() As String
   ''' <summary>
   ''' The last index varies fastest in memory, which is the same record order as on disk, so
   ''' Buffer.BlockCopy can move the whole block in a single call.
   ''' </summary>
   Private _Conc(,,) As Single 'TimeIndex,SegIndex,VarIndex
   Private _Times() As Double
   ''' <summary>
   ''' Running extremes per variable, and per variable and segment; ResetMinMax seeds minimums with
   ''' Single.MaxValue and maximums with Single.MinValue so the first value seen replaces both.
   ''' </summary>
   Private _MinOverVars() As Single
   Private _MaxOverVars() As Single
   Private _MinOverVarSegs(,) As Single
   Private _MaxOverVarSegs(,) As Single
   Private _SegmentNames() As String
   ''' <summary>
   ''' Stored time values are fractional days after this date; GetDate and GetDouble convert in each
   ''' direction.
   ''' </summary>
   Private _SeedDate As Date
   Private Property IsFileOpen As Boolean = False 'This is necessary when KeepFileOpen is True
   Private _KeepFileOpen As Boolean = False
   Property KeepFileOpen As Boolean
      Get
         Return _KeepFileOpen
      End Get
      Set(value As Boolean)
         _KeepFileOpen = value
         ' Switching the option off closes at once, which for a file being created writes the
         ' header and all trailing sections.
         If Not _KeepFileOpen Then Close()
      End Set
   End Property
   ''' <summary>
   ''' Raised when the concentration block cannot be allocated or loaded into memory and access
   ''' falls back to reading single values from the file.
   ''' </summary>
   Event RevertingToDiskBased()
   Event Progress(status As String, pct As Integer)
   Public Sub New(FileName As String, CreateFile As Boolean, Optional SeedYear As Integer = 1970, Optional InRam As Boolean = True,
                     Optional NumTimes As Integer = 0, Optional NumSegments As Integer = 0, Optional NumVars As Integer = 0)
      Initialize(FileName, CreateFile, SeedYear, InRam, NumTimes, NumSegments, NumVars)
   End Sub

   ''' <summary>
   ''' Leaves every field at its default; counts, names and the file must be set up before any data
   ''' access.
   ''' </summary>
   Public Sub New()

   End Sub

   ''' <summary>
   ''' Adds TimeValue days to the seed date and rounds to the whole second, e.g. 1.5 gives the seed
   ''' date plus 1 day and 12 hours.
   ''' </summary>
   Private Function GetDate(TimeValue As Double) As Date
      Return RoundDateTime(_SeedDate.AddDays(TimeValue))
   End Function
   ''' <summary>
   ''' Inverse of GetDate but without rounding, so the fractional part of a day is kept.
   ''' </summary>
   Private Function GetDouble(DateTime As Date) As Double
      Return DateTime.Subtract(_SeedDate).TotalDays
   End Function
   Public Sub Reopen()
      ' With KeepFileOpen a repeated call is a no-op; without it, calling on a file that is still
      ' open is treated as a usage error.
      If Me.KeepFileOpen Then
         If Me.IsFileOpen Then Exit Sub
      Else
         If Me.IsFileOpen Then Throw New IOException("Tried to reopen BMD file that had not been closed")
      End If

      'Open file
      _File = New FileStream(_FileName, FileMode.Open, FileAccess.Read, FileShare.Read, BufferSize_Large, FileOptions.RandomAccess)
      _BR = New BinaryReader(_File, Encoding.ASCII)
      ' Cached concentrations and times are dropped so ReadConcs and ReadTimes reload them lazily
      ' from the reopened file.
      _Conc = Nothing
      _Times = Nothing
      ReadHeader()
      ' Offsets depend on the counts just read from the header, so ComputeLocs must run after
      ' ReadHeader.
      ComputeLocs()
      Me.IsFileOpen = True
   End Sub
   Public Sub Close()
      ' Only a file being created has its contents written here; an opened file is simply closed.
      If _CreateFile Then
         WriteHeader()
         ' Counts may have grown through the setters since the offsets were last computed, so they
         ' are recomputed before any section is written.
         ComputeLocs()

         'Conc array is written here instead of WriteConc
         'because memory must be freed up before computing min/max
         Dim bytBuff() As Byte = Nothing
         If _InRam Then
            ' An unset block is allocated as zeros so the file always gets a full-sized
            ' concentration section.
            If _Conc Is Nothing Then ReDim _Conc(_Header.NumTimes - 1, _Header.NumSegments - 1, _Header.NumVars - 1)
            _File.Seek(locConc, SeekOrigin.Begin)
            Try
               ReDim bytBuff(_Header.NumTimes * _Header.NumSegments * _Header.NumVars * ConcSize - 1)
               Buffer.BlockCopy(_Conc, 0, bytBuff, 0, bytBuff.Length)
               _BW.Write(bytBuff, 0, bytBuff.Length)
            Catch ex As OutOfMemoryException
               Throw New OutOfMemoryException(MemoryError, ex)
            Finally
               If bytBuff IsNot Nothing Then Array.Clear(bytBuff, 0, bytBuff.Length)
            End Try

            ' Extremes are rebuilt from the whole in-memory block before they are written below.
            RecalcMinMax()
         Else
            ' In disk mode the concentrations were already written by the Conc setters, so writing
            ' resumes directly at the times section.
            _File.Seek(locTimes, SeekOrigin.Begin)
         End If

         'Write times
         Try
            ' Times follow the concentration block directly and take NumTimes × 8 bytes.
            ReDim bytBuff(_Header.NumTimes * TimeSize - 1)
            Buffer.BlockCopy(_Times, 0, bytBuff, 0, bytBuff.Length)
            _BW.Write(bytBuff, 0, bytBuff.Length)
         Catch ex As OutOfMemoryException
            Throw New OutOfMemoryException(MemoryError, ex)
         Finally
            If bytBuff IsNot Nothing Then Array.Clear(bytBuff, 0, bytBuff.Length)
         End Try

         ' Each variable gets a min then a max, 8 bytes in all, matching the NumVars × ConcSize ×
         ' 2 size that ComputeLocs reserves.
         For VarIndex As Integer = 0 To _Header.NumVars - 1
            _BW.Write(_MinOverVars(VarIndex))
            _BW.Write(_MaxOverVars(VarIndex))
         Next
         ' Variable is the outer loop and segment the inner one; anything reading this section
         ' must use the same nesting.
         For VarIndex As Integer = 0 To _Header.NumVars - 1
            For SegIndex As Integer = 0 To _Header.NumSegments - 1
               _BW.Write(_MinOverVarSegs(VarIndex, SegIndex))
               _BW.Write(_MaxOverVarSegs(VarIndex, SegIndex))
            Next
         Next
         ' Each name becomes exactly SegNameSize characters, so this section is NumSegments × 15
         ' bytes.
         For SegIndex As Integer = 0 To _Header.NumSegments - 1
            _BW.Write(NullString(_SegmentNames(SegIndex), SegNameSize))
         Next
      End If

      ' Reader and writer are closed before the stream they wrap.
      If _BR IsNot Nothing Then _BR.Close()
      If _BW IsNot Nothing Then _BW.Close()
      Me.IsFileOpen = False
      If _File IsNot Nothing Then _File.Close()

   End Sub
   Public Function SeedDate() As Date
      Return _SeedDate
   End Function
   Public Function IsOptimized() As Boolean
      Return _Header.IsOptimized
   End Function
   Public Shared Property Optimization As Boolean

   ''' <summary>
   ''' Returns exactly length characters: the text is cut or extended with nul characters and the
   ''' last slot is forced to nul. For length 15, "Seg1" gives 4 letters and 11 nuls, and a
   ''' 20-letter name keeps only its first 14 letters. A null string is treated as empty.
   ''' </summary>
   Private Function NullString(ByVal s As String, ByVal length As Integer) As Char()
      Dim chars() As Char
      chars = If(s, "").ToCharArray()
      ReDim Preserve chars(length - 1)
      chars(length - 1) = ChrW(0)
      NullString = chars
   End Function
   ''' <summary>
   ''' Section order after the header is variable records, concentrations, times, per-variable
   ''' extremes, per-variable-and-segment extremes, segment names. With 2 variables, 3 segments and
   ''' 10 times: locConc = 78 + 60 = 138, locTimes = 138 + 240 = 378, locMinMaxOverVars = 378 + 80 =
   ''' 458, locMinMaxOverVarSegs = 458 + 16 = 474, locSegmentNames = 474 + 48 = 522.
   ''' </summary>
   Private Sub ComputeLocs()
      locConc = HeaderSize + (CLng(_Header.NumVars) * VarSize)
      locTimes = locConc + (CLng(_Header.NumVars) * _Header.NumSegments * _Header.NumTimes * ConcSize)

      'Update the locations of other stuff
      locMinMaxOverVars = locTimes + (CLng(_Header.NumTimes) * TimeSize)
      locMinMaxOverVarSegs = locMinMaxOverVars + (CLng(_Header.NumVars) * ConcSize * 2)
      locSegmentNames = locMinMaxOverVarSegs + (CLng(_Header.NumVars) * _Header.NumSegments * ConcSize * 2)
   End Sub

   ''' <summary>
   ''' Start of one transposed time series written by Optimize: series begin after the segment
   ''' names, are ordered variable-major then segment, and each takes NumTimes × 4 bytes. With the
   ''' counts above, segment 1 and variable 1 start at 522 + 45 + (1 + 3) × 10 × 4 = 727.
   ''' </summary>
   Private Function locOptimized(segIndex As Long, varIndex As Long) As Long
      Return locSegmentNames + (_Header.NumSegments * SegNameSize) + (((segIndex + varIndex * _Header.NumSegments) * _Header.NumTimes) * 4)
   End Function

   Private Sub WriteHeader()
      ' The header is rewritten in place at offset 0 on every call, so this can run both from
      ' Close and after Optimize.
      _File.Seek(0, SeekOrigin.Begin)

      _Header.Signature = "BMD"
      _Header.SourceType = ChrW(15)
      _Header.Producer = ChrW(9)
      _Header.Version = 2.0!
      ' Start and end times come from the first and last stored entries, so times are expected in
      ' ascending order.
      If _Times IsNot Nothing AndAlso _Header.NumTimes > 0 Then
         _Header.StartTime = _Times(0)
         _Header.EndTime = _Times(_Header.NumTimes - 1)
      End If

      _BW.Seek(0, SeekOrigin.Begin)
      _BW.Write(_Header.Signature.ToCharArray)
      _BW.Write(_Header.SourceType.ToCharArray)
      _BW.Write(_Header.Producer.ToCharArray)
      _BW.Write(_Header.Version)
      _BW.Write(_Header.OldSeedTime)
      _BW.Write(_Header.SeedSecond)
      _BW.Write(_Header.SeedJDay)
      ' The optimized flag is stored as one character, "1" or a space.
      _BW.Write(CStr(IIf(_Header.IsOptimized, "1", " ")).ToCharArray)
      _BW.Write(_Header.Spaces.ToCharArray)
      _BW.Write(_Header.NumSegments)
      _BW.Write(_Header.NumTimes)
      _BW.Write(_Header.NumVars)
      _BW.Write(_Header.StartTime)
      _BW.Write(_Header.EndTime)

      For i As Integer = 0 To _Header.NumVars - 1
         ' Name and units are trimmed, nul-padded and cut to 18 and 12 characters, giving one
         ' 30-character record per variable directly after the header.
         _BW.Write((TestNull(_VarNames(i), "").Trim.PadRight(VarNameSize, ChrW(0)).Substring(0, VarNameSize) & TestNull(_VarUnits(i), "").Trim.PadRight(VarUnitSize, ChrW(0)).Substring(0, VarUnitSize)).ToCharArray())
      Next

   End Sub

   ''' <summary>
   ''' Counts days since 1 January of year 1 and adds the same offset as DATESHIFT, so
   ''' JulianToGregorian maps the result back; CInt rounds any time-of-day fraction to the nearest
   ''' whole day.
   ''' </summary>
   Private Function GregorianToJulian(DateTime As Date) As Integer
      Dim zeroDate As Date = New DateTime(1, 1, 1)
      Dim span As TimeSpan = New TimeSpan(DateTime.Ticks - zeroDate.Ticks)
      GregorianToJulian = CInt(span.TotalDays + 1721439)
   End Function
   Private Function JulianToGregorian(Julian As Integer) As Date
      Dim Days As Integer = Julian - DATESHIFT
      Dim d As Date = New Date(1, 1, 1)
      With d
         Return .AddDays(Days)
      End With
   End Function

   ''' <summary>
   ''' Reads all NumTimes doubles in one call and copies the bytes into _Times; the temporary buffer
   ''' is zeroed afterwards.
   ''' </summary>
   Private Sub ReadTimes()
      _File.Seek(locTimes, SeekOrigin.Begin)
      Dim bytBuff() As Byte = Nothing
      Try
         ReDim _Times(_Header.NumTimes - 1)
         ReDim bytBuff(_Header.NumTimes * TimeSize - 1)
         _BR.Read(bytBuff, 0, bytBuff.Length)
         Buffer.BlockCopy(bytBuff, 0, _Times, 0, bytBuff.Length)
      Catch ex As OutOfMemoryException
         Throw New OutOfMemoryException(MemoryError, ex)
      Finally
         If bytBuff IsNot Nothing Then Array.Clear(bytBuff, 0, bytBuff.Length)
      End Try
   End Sub

   ''' <summary>
   ''' Loads the whole concentration block once; later calls return at once because _Conc is kept. A
   ''' False result means the object has switched to disk mode and the caller must read from the
   ''' file instead.
   ''' </summary>
   Private Function ReadConcs() As Boolean
      If _Conc IsNot Nothing Then Return True
      If Not RedimConcs() Then Return False

      'Read Concs
      _File.Seek(locConc, SeekOrigin.Begin)
      Dim bytBuff() As Byte = Nothing
      Try
         ReDim bytBuff(_Header.NumVars * _Header.NumSegments * _Header.NumTimes * ConcSize - 1)
         _BR.Read(bytBuff, 0, bytBuff.Length)
         Buffer.BlockCopy(bytBuff, 0, _Conc, 0, bytBuff.Length)
      Catch ex As OutOfMemoryException
         ' On failure the partial array is dropped and the object switches to disk mode instead of
         ' failing the read.
         _Conc = Nothing
         _InRam = False
         RaiseEvent RevertingToDiskBased()
         Return False
      Finally
         If bytBuff IsNot Nothing Then Array.Clear(bytBuff, 0, bytBuff.Length)
      End Try

      Return True
   End Function

   <DebuggerStepThrough()>
   Private Function RedimConcs() As Boolean
      ' Also returns True in disk mode, where nothing needs allocating, so callers pair it with
      ' _InRam to choose a path.
      If (_Conc IsNot Nothing) Or Not _InRam Then Return True 'Exit if already done

      'Redim _Conc(,,)
      Try
         ReDim _Conc(_Header.NumTimes - 1, _Header.NumSegments - 1, _Header.NumVars - 1)
      Catch ex As OutOfMemoryException
         'Could not fit all concentrations into memory;
         'Close file and read it from disk
         _InRam = False
         ' Closing and reopening rebuilds the reader so later access goes through single-value
         ' file reads.
         Me.Close()
         Me.Reopen()
         RaiseEvent RevertingToDiskBased()
         Return False
      End Try

      Return True
   End Function

   ''' <summary>
   ''' Allocates and seeds all four extreme arrays; if no value ever reaches RecalcMinMax, minimums
   ''' stay at Single.MaxValue and maximums at Single.MinValue.
   ''' </summary>
   Private Sub ResetMinMax()
      ReDim _MinOverVars(_Header.NumVars - 1)
      ReDim _MaxOverVars(_Header.NumVars - 1)
      For VarIndex As Integer = 0 To _Header.NumVars - 1
         _MinOverVars(VarIndex) = Single.MaxValue
         _MaxOverVars(VarIndex) = Single.MinValue
      Next
      ReDim _MinOverVarSegs(_Header.NumVars - 1, _Header.NumSegments - 1)
      ReDim _MaxOverVarSegs(_Header.NumVars - 1, _Header.NumSegments - 1)
      For VarIndex As Integer = 0 To _Header.NumVars - 1
         For SegIndex As Integer = 0 To _Header.NumSegments - 1
            _MinOverVarSegs(VarIndex, SegIndex) = Single.MaxValue
            _MaxOverVarSegs(VarIndex, SegIndex) = Single.MinValue
         Next
      Next
   End Sub

   ''' <summary>
   ''' Rescans the full in-memory block; it does nothing in disk mode, where the setters update the
   ''' extremes value by value instead.
   ''' </summary>
   Private Sub RecalcMinMax()
      If Not _InRam Then Exit Sub
      ResetMinMax()
      If True Then
         ' Time indices run in parallel and every iteration updates the same four arrays, so each
         ' update happens under one lock on _MinOverVars, an array that ResetMinMax has already
         ' replaced before the loop starts.
         Parallel.For(0, _Header.NumTimes, Sub(TimeIndex As Integer)
                                              For SegIndex As Integer = 0 To _Header.NumSegments - 1
                                                 For VarIndex As Integer = 0 To _Header.NumVars - 1
                                                    SyncLock _MinOverVars
                                                       RecalcMinMax(VarIndex, SegIndex, _Conc(TimeIndex, SegIndex, VarIndex))
                                                    End SyncLock
                                                 Next
                                              Next
                                           End Sub)
      Else
         For TimeIndex As Integer = 0 To _Header.NumTimes - 1
            For SegIndex As Integer = 0 To _Header.NumSegments - 1
               For VarIndex As Integer = 0 To _Header.NumVars - 1
                  RecalcMinMax(VarIndex, SegIndex, _Conc(TimeIndex, SegIndex, VarIndex))
               Next
            Next
         Next
      End If
   End Sub

   ''' <summary>
   ''' Folds one value into both the per-variable extremes and the per-variable-and-segment
   ''' extremes.
   ''' </summary>
   Private Sub RecalcMinMax(VarIndex As Integer, SegIndex As Integer, Conc As Single)
      _MinOverVars(VarIndex) = Math.Min(_MinOverVars(VarIndex), Conc)
      _MaxOverVars(VarIndex) = Math.Max(_MaxOverVars(VarIndex), Conc)
      _MinOverVarSegs(VarIndex, SegIndex) = Math.Min(_MinOverVarSegs(VarIndex, SegIndex), Conc)
      _MaxOverVarSegs(VarIndex, SegIndex) = Math.Max(_MaxOverVarSegs(VarIndex, SegIndex), Conc)
   End Sub

   ''' <summary>
   ''' Names are resolved with Array.IndexOf, which gives -1 for an unknown name; CheckIndices then
   ''' rejects it unless bounds checking is bypassed.
   ''' </summary>
   Default Property Conc(VarName As String, SegName As String, TimeIndex As Integer) As Single
      Get
         Return Conc(VarIndex(VarName), SegmentIndex(SegName), TimeIndex)
      End Get
      Set(value As Single)
         Conc(VarIndex(VarName), SegmentIndex(SegName), TimeIndex) = value
      End Set
   End Property

   'Given a varName and DateTime, returns an array of conc
   Default Public ReadOnly Property Conc(VarName As String, DateTime As Date) As Single()
      Get
         Conc = Conc(VarIndex(VarName), DateTime)
      End Get
   End Property

   'Given a varIndex and DateTime, returns an array of conc
   Default Public ReadOnly Property Conc(VarIndex As Integer, DateTime As Date) As Single()
      Get
         ' The date is matched to the nearest stored time and clamped to the first or last time
         ' when outside the range; the result has one value per segment.
         Dim ti As Integer = TimeIndex(DateTime)
         CheckIndices(VarIndex:=VarIndex, TimeIndex:=ti) 'throws an exception if indices are out of bounds

         Dim c(_Header.NumSegments - 1) As Single
         If ti >= 0 And ti <= _Header.NumTimes - 1 Then
            For SegIndex As Integer = 0 To _Header.NumSegments - 1
               c(SegIndex) = Conc(VarIndex, SegIndex, ti)
            Next
         End If
         Conc = c
      End Get
   End Property

   ''' <summary>
   ''' Int32.MinValue marks an index that was not passed, so each caller checks only the dimensions
   ''' it has; any passed index outside 0 to count - 1 throws.
   ''' </summary>
   Private Sub CheckIndices(Optional ByVal VarIndex As Integer = Int32.MinValue,
                            Optional ByVal SegIndex As Integer = Int32.MinValue,
                            Optional ByVal TimeIndex As Integer = Int32.MinValue)
      If BypassBoundsChecking Then Exit Sub
      If (VarIndex <> Int32.MinValue AndAlso (VarIndex < 0 OrElse VarIndex > _Header.NumVars - 1)) OrElse
         (SegIndex <> Int32.MinValue AndAlso (SegIndex < 0 OrElse SegIndex > _Header.NumSegments - 1)) OrElse
         (TimeIndex <> Int32.MinValue AndAlso (TimeIndex < 0 OrElse TimeIndex > _Header.NumTimes - 1)) Then
         Debug.Print("Vars: {0}/{1}; Segs: {2}/{3}; Times: {4}/{5}", VarIndex, _Header.NumVars, SegIndex, _Header.NumSegments, TimeIndex, _Header.NumTimes)
         Throw New ApplicationException("Out of bounds exception: invalid indices " &
                                        "were used when trying to retrieve concentration; the data file is most likely corrupted or empty.")
      End If
   End Sub

   Default Property Conc(VarIndex As Integer, SegIndex As Integer, TimeIndex As Integer) As Single
      Get
         If Not BypassBoundsChecking Then
            CheckIndices(VarIndex:=VarIndex, SegIndex:=SegIndex, TimeIndex:=TimeIndex) 'throws an exception if indices are out of bounds
         End If

         ' In memory mode the first access loads the whole block; if that load fails, _InRam is
         ' already False and the read falls through to the file.
         If _InRam AndAlso (_Conc IsNot Nothing OrElse ReadConcs()) Then
            'Returning data from RAM
            Return _Conc(TimeIndex, SegIndex, VarIndex)
         Else
            'Reading data from disk
            Dim pos As Long = locConc + ((((CLng(TimeIndex) * _Header.NumSegments) + SegIndex) * _Header.NumVars) + VarIndex) * ConcSize
            ' Reopens on demand so single-value reads still work after Close.
            If Not Me.IsFileOpen Then Reopen()
            _File.Seek(pos, SeekOrigin.Begin)
            Return _BR.ReadSingle
         End If
      End Get
      Set(Conc As Single)
         If _InRam AndAlso RedimConcs() Then
            'Writing data to RAM
            CheckIndices(VarIndex:=VarIndex, SegIndex:=SegIndex, TimeIndex:=TimeIndex) 'throws an exception if indices are out of bounds
            _Conc(TimeIndex, SegIndex, VarIndex) = Conc
         Else
            ' TimeIndex is not checked on the disk path because writing a later time extends the
            ' data, and NumTimes grows to cover it below.
            CheckIndices(VarIndex:=VarIndex, SegIndex:=SegIndex)
            'Writing to disk
            'Note that this is slow - we do not want to write to disk in a for loop
            _File.Seek(locConc + ((((CLng(TimeIndex) * _Header.NumSegments) + SegIndex) * _Header.NumVars) + VarIndex) * ConcSize, SeekOrigin.Begin)
            _BW.Write(Conc)
            ' Disk mode has no full block to rescan at Close, so the extremes are kept current on
            ' every write.
            RecalcMinMax(VarIndex, SegIndex, Conc)
            If TimeIndex + 1 > _Header.NumTimes Then _Header.NumTimes = TimeIndex + 1
         End If
      End Set
   End Property

   'Returns an array of all conc for a given segName and timeIndex
   Default Property Conc(ByVal SegName As String, TimeIndex As Integer) As Single()
      Get
         Conc = Conc(SegmentIndex(SegName), TimeIndex)
      End Get
      Set(Conc() As Single)
         Me.Conc(SegmentIndex(SegName), TimeIndex) = Conc
      End Set
   End Property

   ''' <summary>
   ''' Builds the whole series through the three-index getter, so in disk mode it costs one seek per
   ''' time; DataOverTime reads an optimized file in a single pass instead.
   ''' </summary>
   Default Public ReadOnly Property Conc(ByVal SegName As String, VarName As String) As Single()
      Get
         Dim SegIndex As Integer = SegmentIndex(SegName)
         Dim VarIndex As Integer = Me.VarIndex(VarName)
         Dim C(_Header.NumTimes - 1) As Single
         For TimeIndex As Integer = 0 To _Header.NumTimes - 1
            C(TimeIndex) = Me.Conc(VarIndex, SegIndex, TimeIndex)
         Next
         Conc = C
      End Get
   End Property

   'Returns an array of all conc for a given segIndex and timeIndex
   Default Property Conc(ByVal SegIndex As Integer, ByVal TimeIndex As Integer) As Single()
      Get
         CheckIndices(SegIndex:=SegIndex, TimeIndex:=TimeIndex) 'throws an exception if indices are out of bounds

         Dim C(_Header.NumVars - 1) As Single
         If _InRam AndAlso ReadConcs() Then
            For VarIndex As Integer = 0 To _Header.NumVars - 1
               C(VarIndex) = _Conc(TimeIndex, SegIndex, VarIndex)
            Next
            Return C
         Else
            'conc are stored sequentially for same time and segment -- but varying variables.
            Dim pos As Long = CLng((CLng(TimeIndex) * _Header.NumSegments + SegIndex) * _Header.NumVars * ConcSize) + locConc
            _File.Seek(pos, SeekOrigin.Begin)
            Dim bytBuff() As Byte = Nothing
            ReDim bytBuff(_Header.NumVars * ConcSize - 1)
            _BR.Read(bytBuff, 0, bytBuff.Length)
            Buffer.BlockCopy(bytBuff, 0, C, 0, bytBuff.Length)
            Return C
         End If
      End Get

      Set(ByVal Conc() As Single)
         If _InRam AndAlso RedimConcs() Then
            'Writing data to RAM
            CheckIndices(SegIndex:=SegIndex, TimeIndex:=TimeIndex)
            For VarIndex As Integer = 0 To _Header.NumVars - 1
               _Conc(TimeIndex, SegIndex, VarIndex) = Conc(VarIndex)
            Next
         Else
            'Writing to disk
            'Note that this is slow - we do not want to write to disk in a for loop
            CheckIndices(SegIndex:=SegIndex)
            _File.Seek(CLng((CLng(TimeIndex) * _Header.NumSegments + SegIndex) * _Header.NumVars * ConcSize) + locConc, SeekOrigin.Begin)
            Dim bytBuff() As Byte
            ReDim bytBuff(_Header.NumVars * ConcSize - 1) 'bytes
            ' The input array must hold at least NumVars values, since exactly NumVars × 4 bytes
            ' are copied from it.
            Buffer.BlockCopy(Conc, 0, bytBuff, 0, _Header.NumVars * ConcSize)
            _BW.Write(bytBuff)
            For VarIndex As Integer = 0 To _Header.NumVars - 1
               RecalcMinMax(VarIndex, SegIndex, Conc(VarIndex))
            Next
            If TimeIndex + 1 > _Header.NumTimes Then _Header.NumTimes = TimeIndex + 1
         End If
      End Set
   End Property

   'Returns an array of all conc for a given time
   Default Property Conc(ByVal TimeIndex As Integer, Optional ForceSeek As Boolean = False) As Single(,)
      Get
         CheckIndices(TimeIndex:=TimeIndex) 'throws an exception if indices are out of bounds

         ' A Static local in an instance member is kept per object, so every call returns this
         ' same array, sized once from the counts at the first call; callers that keep a result
         ' must copy it before calling again.
         Static _ConcTimeIndexGet(,) As Single = Nothing
         If _ConcTimeIndexGet Is Nothing Then ReDim _ConcTimeIndexGet(_Header.NumSegments - 1, _Header.NumVars - 1)

         ' The result is shaped segment by variable, which is also the order of one time's records
         ' on disk, so the disk path copies bytes straight into it.
         If _InRam AndAlso ReadConcs() Then
            'RAM
            For VarIndex As Integer = 0 To _Header.NumVars - 1
               For SegIndex As Integer = 0 To _Header.NumSegments - 1
                  _ConcTimeIndexGet(SegIndex, VarIndex) = _Conc(TimeIndex, SegIndex, VarIndex)
               Next
            Next
            Return _ConcTimeIndexGet
         Else
            ' The stream is positioned only for time 0 or on request; otherwise the read continues
            ' where the previous call stopped, so times read in order 0, 1, 2 need no seek while
            ' any other order needs ForceSeek. Each time block is NumSegments × NumVars × 4 bytes.
            If TimeIndex = 0 OrElse ForceSeek Then
               _File.Seek(CLng(CLng(TimeIndex) * _Header.NumSegments * _Header.NumVars * ConcSize) + locConc, SeekOrigin.Begin)
            End If
            Static _ConcTimeIndexGet_bytBuff() As Byte = Nothing
            Try
               If _ConcTimeIndexGet_bytBuff Is Nothing Then ReDim _ConcTimeIndexGet_bytBuff(_Header.NumVars * _Header.NumSegments * ConcSize - 1)
               _BR.Read(_ConcTimeIndexGet_bytBuff, 0, _ConcTimeIndexGet_bytBuff.Length)
               Buffer.BlockCopy(_ConcTimeIndexGet_bytBuff, 0, _ConcTimeIndexGet, 0, _ConcTimeIndexGet_bytBuff.Length)
            Catch ex As OutOfMemoryException
               Throw New OutOfMemoryException(MemoryError, ex)
            Finally
            End Try
            'Disk
            Return _ConcTimeIndexGet
         End If
      End Get
      Set(Conc As Single(,))
         If _InRam AndAlso RedimConcs() Then
            CheckIndices(TimeIndex:=TimeIndex)
            For VarIndex As Integer = 0 To _Header.NumVars - 1
               For SegIndex As Integer = 0 To _Header.NumSegments - 1
                  _Conc(TimeIndex, SegIndex, VarIndex) = Conc(SegIndex, VarIndex)
               Next
            Next
         Else
            ' Same positioning rule as the getter, so writing times in ascending order needs no
            ' seek after time 0.
            If TimeIndex = 0 OrElse ForceSeek Then
               _File.Seek(CLng(TimeIndex) * _Header.NumSegments * _Header.NumVars * ConcSize + locConc, SeekOrigin.Begin)
            End If
            Static _ConcTimeIndexSet_bytBuff() As Byte = Nothing
            Try
               If _ConcTimeIndexSet_bytBuff Is Nothing Then ReDim _ConcTimeIndexSet_bytBuff(_Header.NumVars * _Header.NumSegments * ConcSize - 1)
               Buffer.BlockCopy(Conc, 0, _ConcTimeIndexSet_bytBuff, 0, _ConcTimeIndexSet_bytBuff.Length)
               _BW.Write(_ConcTimeIndexSet_bytBuff, 0, _ConcTimeIndexSet_bytBuff.Length)
            Catch ex As OutOfMemoryException
               Throw New OutOfMemoryException(MemoryError, ex)
            Finally
            End Try
            For SegIndex As Integer = 0 To _Header.NumSegments - 1
               For VarIndex As Integer = 0 To _Header.NumVars - 1
                  RecalcMinMax(VarIndex, SegIndex, Conc(SegIndex, VarIndex))
                  If TimeIndex + 1 > _Header.NumTimes Then _Header.NumTimes = TimeIndex + 1
               Next
            Next
         End If
      End Set
   End Property

   Property EndTime As Date
      Get
         EndTime = GetDate(_Header.EndTime)
      End Get
      Set(ByVal Value As Date)
         _Header.EndTime = GetDouble(Value)
      End Set
   End Property
   Property NumSegments As Integer
      Get
         Return _Header.NumSegments
      End Get
      Set(ByVal Value As Integer)
         _Header.NumSegments = Value
         ' Changing the segment count discards the segment names, the in-memory block and all
         ' extremes. Only this setter reallocates _Conc using all three counts, so NumTimes and
         ' NumVars should be set before it.
         ReDim _SegmentNames(Value - 1)
         If _InRam Then
            ReDim _Conc(_Header.NumTimes - 1, _Header.NumSegments - 1, _Header.NumVars - 1)
         End If
         ComputeLocs()
         ResetMinMax()
      End Set
   End Property
   Property NumTimes As Integer
      Get
         Return _Header.NumTimes
      End Get
      Set(ByVal Value As Integer)
         _Header.NumTimes = Value
         ' Existing times are discarded and the concentration block is not resized here.
         ReDim _Times(Value - 1)
         ComputeLocs()
      End Set
   End Property
   Property NumVars As Integer
      Get
         Return _Header.NumVars
      End Get
      Set(ByVal Value As Integer)
         _Header.NumVars = Value
         ' Names, units and extremes are all reset for the new variable count.
         ReDim _VarNames(Value - 1)
         ReDim _VarUnits(Value - 1)
         ComputeLocs()
         ResetMinMax()
      End Set
   End Property
   Property SegmentName(SegIndex As Integer) As String
      Get
         Return _SegmentNames(SegIndex)
      End Get
      Set(ByVal Value As String)
         _SegmentNames(SegIndex) = Value
      End Set
   End Property
   ReadOnly Property SegmentNames As String()
      Get
         Return _SegmentNames
      End Get
   End Property
   ''' <summary>
   ''' Returns -1 when the name is absent; with duplicate names the first index wins.
   ''' </summary>
   Function SegmentIndex(SegmentName As String) As Integer
      Return Array.IndexOf(_SegmentNames, SegmentName)
   End Function
   Property StartTime As Date
      Get
         StartTime = GetDate(_Header.StartTime)
      End Get
      Set(ByVal Value As Date)
         _Header.StartTime = GetDouble(Value)
      End Set
   End Property
   Property VarName(VarIndex As Integer) As String
      Get
         Return _VarNames(VarIndex)
      End Get
      Set(ByVal Value As String)
         _VarNames(VarIndex) = Value
      End Set
   End Property
   Property VarUnits(VarIndex As Integer) As String
      Get
         Return _VarUnits(VarIndex)
      End Get
      Set(ByVal Value As String)
         _VarUnits(VarIndex) = Value
      End Set
   End Property
   Function VarIndex(VarName As String) As Integer
      Return Array.IndexOf(_VarNames, VarName)
   End Function

   Property Time(TimeIndex As Integer) As Date
      Get
         If _Times Is Nothing Then ReadTimes()
         If TimeIndex < 0 Or TimeIndex > _Header.NumTimes - 1 Then
            ' Out-of-range indices yield a fixed placeholder date converted from this literal
            ' instead of an exception.
            Return "1/1/1901"
         Else
            Return GetDate(_Times(TimeIndex))
         End If
      End Get
      Set(ByVal Value As Date)
         ' The array grows in steps of 500 so that appending times one at a time does not
         ' reallocate on every call; _Times must already exist, e.g. from the NumTimes setter.
         If TimeIndex > UBound(_Times) Then ReDim Preserve _Times(UBound(_Times) + 500)
         If TimeIndex + 1 > _Header.NumTimes Then _Header.NumTimes = TimeIndex + 1
         _Times(TimeIndex) = GetDouble(Value)
      End Set
   End Property
   Property Times As Date()
      Get
         If _Times Is Nothing Then ReadTimes()
         Dim t(_Header.NumTimes - 1) As Date
         For TimeIndex As Integer = 0 To _Header.NumTimes - 1
            t(TimeIndex) = GetDate(_Times(TimeIndex))
         Next
         Times = t
      End Get
      Set(ByVal Value As Date())
         ' Replaces all times and the count together, then moves the sections that follow the
         ' times.
         ReDim _Times(Value.Length - 1)
         For TimeIndex As Integer = 0 To Value.Length - 1
            _Times(TimeIndex) = GetDouble(Value(TimeIndex))
         Next
         _Header.NumTimes = Value.Length
         ComputeLocs()
      End Set
   End Property
   ''' <summary>
   ''' Relies on _Times being sorted ascending and on NumTimes being greater than zero.
   ''' </summary>
   Function TimeIndex(DateTime As Date) As Integer
      If _Times Is Nothing Then ReadTimes()

      'This algorithm is faster than checking against all times
      Dim d As Double = GetDouble(DateTime)
      If d < _Times(0) Then Return 0
      If d > _Times(_Header.NumTimes - 1) Then Return _Header.NumTimes - 1
      Dim result As Integer = Array.BinarySearch(_Times, 0, _Header.NumTimes, d)
      ' A negative result is the bitwise complement of the insertion point, which Xor -1 recovers.
      ' With times 0, 1, 2 and d = 1.4 the search returns -3, giving 2; time 1 is 0.4 away and
      ' time 2 is 0.6 away, so index 1 is returned.
      If result < 0 Then result = result Xor -1
      If result > _Header.NumTimes - 1 Then Return _Header.NumTimes - 1

      'Return nearest index
      If result > 0 Then
         If Math.Abs(_Times(result - 1) - d) < Math.Abs(_Times(result) - d) Then result -= 1
      End If
      Return result
   End Function

   Property VarMin(VarName As String) As Single
      Get
         Return VarMin(Me.VarIndex(VarName))
      End Get
      Set(value As Single)
         VarMin(Me.VarIndex(VarName)) = value
      End Set
   End Property
   Property VarMax(VarName As String) As Single
      Get
         Return VarMax(Me.VarIndex(VarName))
      End Get
      Set(value As Single)
         VarMax(Me.VarIndex(VarName)) = value
      End Set
   End Property
   Property VarSegMin(VarName As String, SegName As String) As Single
      Get
         Return VarSegMin(Me.VarIndex(VarName), Me.SegmentIndex(SegName))
      End Get
      Set(value As Single)
         VarSegMin(Me.VarIndex(VarName), Me.SegmentIndex(SegName)) = value
      End Set
   End Property
   Property VarSegMax(VarName As String, SegName As String) As Single
      Get
         Return VarSegMax(Me.VarIndex(VarName), Me.SegmentIndex(SegName))
      End Get
      Set(value As Single)
         VarSegMax(Me.VarIndex(VarName), Me.SegmentIndex(SegName)) = value
      End Set
   End Property

   ''' <summary>
   ''' Direct access to the running extremes; setting one changes only memory and what Close writes
   ''' for a created file.
   ''' </summary>
   Property VarMax(VarIndex As Integer) As Single
      Get
         Return _MaxOverVars(VarIndex)
      End Get
      Set(ByVal Value As Single)
         _MaxOverVars(VarIndex) = Value
      End Set
   End Property
   Property VarMin(VarIndex As Integer) As Single
      Get
         Return _MinOverVars(VarIndex)
      End Get
      Set(ByVal Value As Single)
         _MinOverVars(VarIndex) = Value
      End Set
   End Property
   Property VarSegMax(VarIndex As Integer, ByVal SegIndex As Integer) As Single
      Get
         Return _MaxOverVarSegs(VarIndex, SegIndex)
      End Get
      Set(ByVal Value As Single)
         _MaxOverVarSegs(VarIndex, SegIndex) = Value
      End Set
   End Property
   Property VarSegMin(VarIndex As Integer, ByVal SegIndex As Integer) As Single
      Get
         Return _MinOverVarSegs(VarIndex, SegIndex)
      End Get
      Set(ByVal Value As Single)
         _MinOverVarSegs(VarIndex, SegIndex) = Value
      End Set
   End Property


   ''' <summary>
   ''' Changing the flag neither loads nor frees the block; it only changes the path that later
   ''' accesses take.
   ''' </summary>
   Property InRam As Boolean
      Get
         Return _InRam
      End Get
      Set(value As Boolean)
         _InRam = value
      End Set
   End Property
   ''' <summary>
   ''' Rounds to the nearest whole second, half up, and drops the sub-second part: 12:00:00.600
   ''' becomes 12:00:01 and 12:00:00.400 becomes 12:00:00.
   ''' </summary>
   Private Function RoundDateTime(Original As Date) As Date
      If Original.Millisecond >= 500 Then Original = Original.AddSeconds(1.0#) 'round second
      Dim d As Date = New Date(Original.Year, Original.Month, Original.Day, Original.Hour, Original.Minute, Original.Second)
      RoundDateTime = d
   End Function

   Private WithEvents OptTimer As Timer
   ''' <summary>
   ''' Writes a second copy of the concentrations after the segment names, transposed so each
   ''' variable and segment has its NumTimes values contiguous, which lets DataOverTime read a
   ''' series with one seek. The block is processed in pages of time indices to limit memory,
   ''' reading through _BR and writing through _BW on the same stream.
   ''' </summary>
   Public Sub Optimize()
      Dim datasize As Long 'in bytes
      datasize = CLng(_Header.NumTimes) * _Header.NumSegments * _Header.NumVars * 4

      'Compute how much memory to allocate for each pass
      Dim avail As ULong = CULng(Math.Min(My.Computer.Info.AvailablePhysicalMemory, 2000000000.0))
      Debug.Print("avail mem (GB): " & avail / 1000000000.0)
      avail = CULng(Math.Min(avail, 2000000000.0))

      'Don't allow a page to be larger than 2 GB
      Dim numpages As Integer = CInt((datasize / avail) + 1)
      numpages *= 2 'multiply by 2 because it will read one page and write a page (times the same one) practically at the same time
      Debug.Print("numpages: " & numpages)
      Dim pagesize As Long = CInt((_Header.NumTimes / numpages) + 1)
      Dim pagebytes As Long = pagesize * _Header.NumSegments * _Header.NumVars * 4

      'Perform the optimization
      Dim pct As Integer = -1

      'Start Timers
      Dim sw_total As New Stopwatch : sw_total.Start()
      Dim sw_timer As New Stopwatch : sw_timer.Start()
      Dim sw_internal As New Stopwatch : sw_internal.Start()

      'Setup loop
      Dim _ConcPagePass1(pagesize - 1, _Header.NumSegments - 1, _Header.NumVars - 1) As Single
      Dim buff As Byte() : ReDim buff(_ConcPagePass1.Length * 4)
      Dim _ConcPagePass2(pagesize - 1) As Single
      Dim counter As Integer = 0
      Dim counterEnd As Integer = numpages * _Header.NumVars
      OptTimer = New Timer()
      OptTimer.Interval = 100

      'Main loop
      For page As Integer = 0 To numpages - 1
         RaiseEvent Progress("Optimizing file...", CInt(page * 100.0 / numpages))
         ' Lets the message loop run so progress reaches the user interface during a long run.
         Application.DoEvents()
         Debug.Print("Starting page " & page)
         sw_internal.Restart()

         'Read entire page (pass 1)
         Debug.Print("Seek/Read")
         _File.Seek(locConc + page * (pagesize * _Header.NumSegments * _Header.NumVars * 4), SeekOrigin.Begin)
         ' The last page is shorter: in the example, page 1 reads min(1,002,000, 998,000) =
         ' 998,000 bytes covering 499 time indices.
         Dim m As Long = Math.Min(pagebytes, datasize - page * pagebytes)
         Dim numTimeIndices As Integer = CInt(Math.Min(pagesize, _Header.NumTimes - page * pagesize))
         Dim pageBuff(numTimeIndices * 4 - 1) As Byte
         _BR.Read(buff, 0, CInt(m))
         Buffer.BlockCopy(buff, 0, _ConcPagePass1, 0, CInt(m))

         'Write concs
         Debug.Print("Write")
         If True Then
            For VarIndex As Integer = 0 To _Header.NumVars - 1
               RaiseEvent Progress("Optimizing...", CInt(counter * 100.0 / counterEnd))
               counter += 1
               For SegIndex As Integer = 0 To _Header.NumSegments - 1
                  For i As Integer = 0 To pagesize - 1
                     _ConcPagePass2(i) = _ConcPagePass1(i, SegIndex, VarIndex)
                  Next
                  Buffer.BlockCopy(_ConcPagePass2, 0, pageBuff, 0, pageBuff.Length)
                  ' Each page lands inside its series at page × pagesize × 4 bytes past the series
                  ' start given by locOptimized.
                  _File.Seek(locOptimized(SegIndex, VarIndex) + page * pagesize * 4, SeekOrigin.Begin)
                  _BW.Write(pageBuff, 0, pageBuff.Length)
               Next
            Next
         Else
            Dim sync As Object = New Object()
            Parallel.For(0, _Header.NumVars, Sub(VarIndex As Integer)
                                                OptPercentComplete = CInt(counter * 100.0 / counterEnd)
                                                Debug.Print(CStr(OptPercentComplete))
                                                counter += 1
                                                For SegIndex As Integer = 0 To _Header.NumSegments - 1
                                                   For TimeIndex As Integer = 0 To numTimeIndices - 1
                                                      _ConcPagePass2(TimeIndex) = _ConcPagePass1(TimeIndex, SegIndex, VarIndex)
                                                   Next
                                                   Buffer.BlockCopy(_ConcPagePass2, 0, pageBuff, 0, pageBuff.Length)
                                                   SyncLock sync
                                                      _File.Seek(locOptimized(SegIndex, VarIndex) + page * pagesize * 4, SeekOrigin.Begin)
                                                      _BW.Write(pageBuff, 0, pageBuff.Length)
                                                   End SyncLock
                                                Next
                                                Application.DoEvents()
                                             End Sub)
         End If
         Debug.Print("End page: " & sw_internal.ElapsedMilliseconds / 1000)
         Application.DoEvents()
      Next

      'End Timers
      OptTimer.Stop()
      RaiseEvent Progress("Optimizing...", 100)
      ' The flag is set only after every page is written and is persisted by rewriting the header,
      ' so an interrupted run leaves the file marked unoptimized.
      _Header.IsOptimized = True
      WriteHeader()
   End Sub

   Private OptPercentComplete As Integer
   ''' <summary>
   ''' Forwards the last stored percentage as a Progress event and lets the message loop run.
   ''' </summary>
   Private Sub OptTimer_Tick(sender As Object, e As EventArgs) Handles OptTimer.Tick
      Debug.Print("timer.tick=" & OptPercentComplete)
      RaiseEvent Progress("Optimizing...", OptPercentComplete)
      Application.DoEvents()
   End Sub

   ''' <summary>
   ''' Returns NumTimes values for one segment and variable.
   ''' </summary>
   Public Function DataOverTime(SegIndex As Integer, VarIndex As Integer) As Single()
      DataOverTime = New Single(_Header.NumTimes - 1) {}

      ' An optimized file holds each series contiguously, so one seek and one read suffice;
      ' otherwise every time is fetched separately, with a progress event for each.
      If Me.IsOptimized Then
         'Read Concs from disk
         Dim buff(DataOverTime.Length * 4 - 1) As Byte
         _File.Seek(locOptimized(SegIndex, VarIndex), SeekOrigin.Begin)
         _BR.Read(buff, 0, buff.Length)
         Buffer.BlockCopy(buff, 0, DataOverTime, 0, buff.Length)
      Else
         For TimeIndex As Integer = 0 To _Header.NumTimes - 1
            DataOverTime(TimeIndex) = Conc(VarIndex, SegIndex, TimeIndex)
            RaiseEvent Progress("Retrieving time series...", CInt(TimeIndex * 100.0 / _Header.NumTimes))
         Next
      End If
   End Function

   ''' <summary>
   ''' One row per segment, in index order, with a single Name column.
   ''' </summary>
   Function GetSegmentTable() As DataTable
      Dim result As New DataTable

      result.Columns.Add("Name", GetType(String))

      For SegIndex As Integer = 0 To Me.NumSegments - 1
         result.Rows.Add(Me.SegmentName(SegIndex))
      Next
      Return result
   End Function
   ''' <summary>
   ''' One row per variable, in index order, holding its name and units.
   ''' </summary>
   Function GetVariableTable() As DataTable
      Dim result As New DataTable

      result.Columns.Add("Name", GetType(String))
      result.Columns.Add("Units", GetType(String))
      For VarIndex As Integer = 0 To Me.NumVars - 1
         result.Rows.Add(Me.VarName(VarIndex), Me.VarUnits(VarIndex))
      Next
      Return result
   End Function

#Region " IDisposable Support "
   Private disposedValue As Boolean ' To detect redundant calls

   ' IDisposable
   Protected Overridable Sub Dispose(disposing As Boolean)
      ' Resources are released only on the first call; later calls do nothing. Dispose does not
      ' call Close, so for a created file the header and trailing sections are written only if
      ' Close ran first.
      If Not Me.disposedValue Then
         If disposing Then
            If _BR IsNot Nothing Then
               _BR.Dispose()
               _BR = Nothing
            End If
            If _BW IsNot Nothing Then
               _BW.Dispose()
               _BW = Nothing
            End If
            If _File IsNot Nothing Then
               _File.Dispose()
               _File = Nothing
            End If

            ' Assigning Nothing to a structure resets all its fields to their defaults.
            _Header = Nothing
            _VarNames = Nothing
            _VarUnits = Nothing
            _Conc = Nothing
            _Times = Nothing
            _MinOverVars = Nothing
            _MaxOverVars = Nothing
            _MinOverVarSegs = Nothing
            _MaxOverVarSegs = Nothing
            _SegmentNames = Nothing
         End If
      End If
      Me.disposedValue = True
   End Sub

   ' This code added by Visual Basic to correctly implement the disposable pattern.
   Public Sub Dispose() Implements IDisposable.Dispose
      ' Do not change this code.  Put cleanup code in Dispose(disposing As Boolean) above.
      Dispose(True)
      GC.SuppressFinalize(Me)
   End Sub
#End Region

End Class
