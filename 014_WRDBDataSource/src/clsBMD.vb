Option Strict Off
Option Explicit On

Imports System.IO
Imports System.Runtime.InteropServices
Imports System.Windows.Forms

''' <summary>
''' Class for reading and writing BMD files
''' </summary>
''' <remarks></remarks>
Public Class clsBMD
    Implements IDisposable


#Region "File structure"
    Private Structure structBMDHeader
        <MarshalAs(UnmanagedType.ByValArray, SizeConst:=3), VBFixedString(3)>
        Public Signature As String
        <MarshalAs(UnmanagedType.ByValArray, SizeConst:=1), VBFixedString(1)>
        Public SourceType As String
        <MarshalAs(UnmanagedType.ByValArray, SizeConst:=1), VBFixedString(1)>
        Public Producer As String
        Public Version As Single
        Public OldSeedTime As UInteger
        Public SeedSecond As Integer
        Public SeedJDay As Integer
        Public IsOptimized As Boolean
        <MarshalAs(UnmanagedType.ByValArray, SizeConst:=28), VBFixedString(28)>
        Public Spaces As String
        Public NumSegments As Integer
        Public NumTimes As Integer
        Public NumVars As Integer
        Public StartTime As Double
        Public EndTime As Double
    End Structure

    Private Const HeaderSize = 78
    Private Const SpaceSize = 28
    Private Const VarSize = 30 ' Total size (30 characters, including name, null character, end-line character(s), and space padding)
    Private Const VarNameSize = 18
    Private Const VarUnitSize = 12
    Private Const ConcSize = 4
    Private Const TimeSize = 8
    Private Const SegNameSize = 15
    Private Const BufferSize_Large = 102400
    Private Const BufferSize_Small = 128
    Private Const MemoryError = "Insufficient memory available to process this BMD file in RAM; configure software to use disk-based option."
    Private Const DATESHIFT = 1721439

    Private Enum enumLocation
        locSeedTime = 9
        locNumSegments = 50
        locNumTimes = 54
        locNumVars = 58
        locStartTime = 62
        locEndTime = 70
        locVars = HeaderSize
    End Enum

    Private locConc As Long
    Private locMinMaxOverVars As Long
    Private locMinMaxOverVarSegs As Long
    Private locSegmentNames As Long
    Private locTimes As Long

#End Region

#Region "Class variables"
    Private _BR As BinaryReader
    Private _BW As BinaryWriter
    Private _File As FileStream
    Private _CreateFile As Boolean
    Private _InRam As Boolean
    Private _FileName As String
    Private _BypassBoundsChecking As Boolean = False ' Set with caution!
    Private _Header As structBMDHeader
    Private _VarNames() As String
    Private _VarUnits() As String
    Private _Conc(,,) As Single
    Private _Times() As Double
    Private _MinOverVars() As Single
    Private _MaxOverVars() As Single
    Private _MinOverVarSegs(,) As Single
    Private _MaxOverVarSegs(,) As Single
    Private _SegmentNames() As String
    Private _SeedDate As Date
    Public Property FileName() As String
        Get
            Return _FileName
        End Get
        Set(value As String)
            _FileName = value
        End Set
    End Property
    Public Property BypassBoundsChecking() As Boolean
        Get
            Return _BypassBoundsChecking
        End Get
        Set(value As Boolean)
            _BypassBoundsChecking = value
        End Set
    End Property
    Private Property IsFileOpen() As Boolean = False
    Private _KeepFileOpen As Boolean = False

    Public Event RevertingToDiskBased()
    Public Event Progress(status As String, pct As Integer)

#End Region

#Region "Constructors"
    ''' <summary>
    ''' Create a new clsBMD object, possibly creating a BMD file in the process
    ''' </summary>
    ''' <param name="FileName">The name of the file to read or create</param>
    ''' <param name="CreateFile">Indicates whether a new file should be created or an existing one read</param>
    ''' <param name="SeedYear">The year when the new file is to be created</param>
    ''' <param name="InRam">Indicates whether the new object should be in memory or disk based</param>
    ''' <param name="NumTimes">The number of time points</param>
    ''' <param name="NumSegments">The number of segments</param>
    ''' <param name="NumVars">The number of variables</param>
    Public Sub New(FileName As String, CreateFile As Boolean, Optional SeedYear As Integer = 1970, Optional InRam As Boolean = True, Optional NumTimes As Integer = 0, Optional NumSegments As Integer = 0, Optional NumVars As Integer = 0)
        Initialize(FileName, CreateFile, SeedYear, InRam, NumTimes, NumSegments, NumVars)
    End Sub

    ''' <summary>
    ''' Create a new clsBMD that is disk-based
    ''' </summary>
    Public Sub New()
    End Sub

    ''' <summary>
    ''' Initializes this object
    ''' </summary>
    ''' <param name="Filename">The BMD file path to use</param>
    ''' <param name="CreateFile">Indicates whether to create a new file or read from an existing one</param>
    ''' <param name="SeedYear">The seed year of the BMD file, used only when creating a new file</param>
    ''' <param name="InRam">Indicates whether to load the file into memory upon instantiation</param>
    ''' <param name="NumTimes">The number of timesteps for the data set</param>
    ''' <param name="NumSegments">The number of segments for the data set</param>
    ''' <param name="NumVars">The number of variables for the data set</param>
    ''' <remarks></remarks>
    Public Sub Initialize(Filename As String, CreateFile As Boolean, Optional SeedYear As Integer = 1970, Optional InRam As Boolean = True, Optional NumTimes As Integer = 0, Optional NumSegments As Integer = 0, Optional NumVars As Integer = 0)

        _FileName = Filename
        _CreateFile = CreateFile

        With _Header

            If CreateFile Then
                If IO.File.Exists(Filename) Then
                    IO.File.Delete(Filename)
                End If

                ' Initialize the header values
                .OldSeedTime = 0
                _SeedDate = New Date(SeedYear, 1, 1)
                .SeedJDay = GregorianToJulian(_SeedDate)
                .SeedSecond = 0
                .IsOptimized = False
                .Spaces = "".PadRight(SpaceSize, " ")

                .NumTimes = NumTimes
                .NumSegments = NumSegments
                .NumVars = NumVars

                ' Initialize the arrays
                Try
                    If .NumVars > 0 Then
                        ReDim _VarNames(.NumVars - 1)
                        ReDim _VarUnits(.NumVars - 1)
                        ReDim _MinOverVars(.NumVars - 1)
                        ReDim _MaxOverVars(.NumVars - 1)
                    Else
                        ReDim _VarNames(5)
                        ReDim _VarUnits(5)
                    End If
                    If .NumSegments > 0 Then
                        ReDim _SegmentNames(.NumSegments - 1)
                    Else
                        ReDim _SegmentNames(5)
                    End If
                    If .NumVars > 0 And .NumSegments > 0 Then
                        ReDim _MinOverVarSegs(.NumVars - 1, .NumSegments - 1)
                        ReDim _MaxOverVarSegs(.NumVars - 1, .NumSegments - 1)
                        ResetMinMax()
                    End If
                    If .NumTimes > 0 Then
                        ReDim _Times(.NumTimes - 1)
                    Else
                        ReDim _Times(500) ' default to an extra 500 spaces
                    End If
                Catch ex As OutOfMemoryException
                    Throw New OutOfMemoryException(MemoryError, ex)
                End Try

                ComputeLocs()

                ' Create the file and write the header
                _File = New FileStream(_FileName, FileMode.CreateNew, FileAccess.ReadWrite, FileShare.ReadWrite, BufferSize_Small, FileOptions.RandomAccess)
                _BR = New BinaryReader(_File, System.Text.ASCIIEncoding.ASCII)
                _BW = New BinaryWriter(_File, System.Text.ASCIIEncoding.ASCII)
                Me.IsFileOpen = True
            Else
                _InRam = InRam
                ' If NumTimes, NumSegments, or NumVars is non-zero, throw an exception
                If NumTimes + NumSegments + NumVars <> 0 Then
                    Throw New ApplicationException("clsBMD.Initialize: do not specify dimensions unless CreateFile is true!")
                Else

                    ' Open the file and read the header
                    If Not IO.File.Exists(Filename) Then
                        Throw New FileNotFoundException()
                    End If

                    _File = New FileStream(_FileName, FileMode.Open, FileAccess.Read, FileShare.Read, BufferSize_Large, FileOptions.RandomAccess)
                    _BR = New BinaryReader(_File, System.Text.ASCIIEncoding.ASCII)
                    Me.IsFileOpen = True
                    ReadHeader()

                End If
            End If
        End With

    End Sub

    ''' <summary>
    ''' Retrieves a DateTime from a Julian date
    ''' </summary>
    ''' <param name="TimeValue">The amount of days from SeedDate</param>
    ''' <value>The date and time corresponding to TimeValue</value>
    Private Function GetDate(ByVal TimeValue As Double) As DateTime
        Return RoundDateTime(_SeedDate.AddDays(TimeValue))
    End Function

    ''' <summary>
    ''' Retrieves a Julian date (in days) backs from a DateTime
    ''' </summary>
    ''' <param name="DateTime">The DateTime to be converted</param>
    ''' <returns>The difference between DateTime and SeedDate</returns>
    Private Function GetDouble(ByVal DateTime As DateTime) As Double
        Return DateTime.Subtract(_SeedDate).TotalDays
    End Function

    ''' <summary>Reopens the data file, assuming it had been closed (e.g., by Close)</summary>
    ''' <remarks>All cached data are lost</remarks>
    Public Sub Reopen()
        If KeepFileOpen Then
            If IsFileOpen Then
                Exit Sub
            End If
        ElseIf IsFileOpen Then
            Throw New IO.IOException("Tried to reopen BMD file that had not been closed")
        End If

        _File = New FileStream(_FileName, FileMode.Open, FileAccess.Read, FileShare.Read, BufferSize_Large, FileOptions.RandomAccess)
        _BR = New BinaryReader(_File, System.Text.ASCIIEncoding.ASCII)

        _Conc = Nothing
        _Times = Nothing

        ReadHeader()
        ComputeLocs()

        Me.IsFileOpen = True
    End Sub

    ''' <summary>
    ''' Closes the file and writes unwritten data to the file
    ''' </summary>
    ''' <remarks>
    ''' If <em>CreateFile</em> was true when initializing, this routine should be called to
    ''' ensure that all unwritten data is flushed to disk.
    ''' </remarks>
    Public Sub Close()

        If _CreateFile Then
            With _Header
                WriteHeader()
                ComputeLocs()

                Dim bytesConc() As Byte = Nothing
                If _InRam Then
                    If _Conc Is Nothing Then
                        ReDim _Conc(.NumTimes - 1, .NumSegments - 1, .NumVars - 1)
                    End If

                    ' Write the concentration array
                    _File.Seek(locConc, SeekOrigin.Begin)
                    Try
                        ReDim bytesConc(.NumTimes * .NumSegments * .NumVars * ConcSize - 1)
                        Buffer.BlockCopy(_Conc, 0, bytesConc, 0, bytesConc.Length)
                        _BW.Write(bytesConc, 0, bytesConc.Length)
                    Catch ex As OutOfMemoryException
                        Throw New OutOfMemoryException(MemoryError, ex)
                    Finally
                        If bytesConc IsNot Nothing Then
                            Array.Clear(bytesConc, 0, bytesConc.Length)
                        End If
                    End Try
                    RecalcMinMax()
                Else
                    ' Seek past the concentration array
                    _File.Seek(locTimes, SeekOrigin.Begin)
                End If

                ' Write the Times array
                Try
                    ReDim bytesConc(.NumTimes * TimeSize - 1)
                    Buffer.BlockCopy(_Times, 0, bytesConc, 0, bytesConc.Length)
                    _BW.Write(bytesConc, 0, bytesConc.Length)
                Catch ex As OutOfMemoryException
                    Throw New OutOfMemoryException(MemoryError, ex)
                Finally
                    If bytesConc IsNot Nothing Then
                        Array.Clear(bytesConc, 0, bytesConc.Length)
                    End If
                End Try

                ' Write the MinMaxOverVars and MinMaxOverVarSegs arrays
                For i As Integer = 0 To .NumVars - 1
                    _BW.Write(_MinOverVars(i))
                    _BW.Write(_MaxOverVars(i))
                Next

                For i As Integer = 0 To .NumVars - 1
                    For j As Integer = 0 To .NumSegments - 1
                        _BW.Write(_MinOverVarSegs(i, j))
                        _BW.Write(_MaxOverVarSegs(i, j))
                    Next
                Next

                ' Write the segment names
                For i As Integer = 0 To .NumSegments - 1
                    _BW.Write(NullString(_SegmentNames(i), SegNameSize))
                Next
            End With
        End If

        If _BR IsNot Nothing Then
            _BR.Close()
        End If
        If _BW IsNot Nothing Then
            _BW.Close()
        End If

        Me.IsFileOpen = False
        If _File IsNot Nothing Then _File.Close()
    End Sub

    Public Property KeepFileOpen() As Boolean
        Get
            Return _KeepFileOpen
        End Get
        Set(value As Boolean)
            _KeepFileOpen = value
            If Not _KeepFileOpen Then
                Close()
            End If
        End Set
    End Property


    ''' <summary>
    ''' Returns the seed date (start) of this file
    ''' </summary>
    ''' <returns>The seed date</returns>
    Public Function SeedDate() As Date
        Return _SeedDate
    End Function

    ''' <summary>
    ''' Returns whether this BMD file is optimized
    ''' </summary>
    ''' <returns>True if the file is optimized, false otherwise.</returns>
    Public Function IsOptimized() As Boolean
        Return _Header.IsOptimized
    End Function

    ''' <summary>
    ''' Toggles optimization status
    ''' </summary>
    Public Shared Property Optimization() As Boolean
#End Region

#Region "Private methods"
    ''' <summary>
    ''' Returns a null-terminated string with a padded maximum length, used for disk storage
    ''' </summary>
    ''' <param name="length">The maximum length of the returned string</param>
    ''' <param name="s">The string to be truncated and/or padded</param>
    ''' <returns>The required string</returns>
    ''' <remarks></remarks>
    Private Function NullString(s As String, length As Integer) As Char()
        Dim ns() As Char = If(s, "").ToCharArray
        ReDim Preserve ns(length - 1)
        ns(length - 1) = vbNullChar
        Return ns
    End Function

    ''' <summary>
    ''' Computes the locations of the variables given the current header
    ''' </summary>
    Private Sub ComputeLocs()
        With _Header
            locConc = HeaderSize + CLng(.NumVars) * VarSize
            locTimes = locConc + CLng(.NumVars) * CLng(.NumSegments) * .NumTimes * ConcSize
            locMinMaxOverVars = locTimes + CLng(.NumTimes) * TimeSize
            locMinMaxOverVarSegs = locMinMaxOverVars + CLng(.NumVars) * ConcSize * 2
            locSegmentNames = locMinMaxOverVarSegs + CLng(.NumVars) * CLng(.NumSegments) * ConcSize * 2
        End With
    End Sub

    ''' <summary>
    ''' Computes the location of an optimized time series
    ''' </summary>
    ''' <param name="segIndex">The segment index for the time series data</param>
    ''' <param name="varIndex">The variable index for the time series data</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function locOptimized(segIndex As Long, varIndex As Long) As Long
        With _Header
            Return locSegmentNames + .NumSegments * SegNameSize + (segIndex + varIndex * .NumSegments) * .NumTimes * ConcSize
        End With
    End Function

    ''' <summary>
    ''' Reads the header for the current binary file
    ''' </summary>
    Private Sub ReadHeader()
        Try
            _File.Seek(0, SeekOrigin.Begin)

            With _Header
                .Signature = New String(_BR.ReadChars(3))
                .SourceType = New String(_BR.ReadChars(1))
                .Producer = New String(_BR.ReadChars(1))
                .Version = _BR.ReadSingle
                .OldSeedTime = _BR.ReadUInt32
                .SeedSecond = _BR.ReadInt32
                .SeedJDay = _BR.ReadInt32
                .IsOptimized = New String(_BR.ReadChars(1)) = "1"
                .Spaces = New String(_BR.ReadChars(SpaceSize))

                .NumSegments = _BR.ReadInt32
                .NumTimes = _BR.ReadInt32
                .NumVars = _BR.ReadInt32
                .StartTime = _BR.ReadDouble
                .EndTime = _BR.ReadDouble

                ' Ensure the dimensions are consistent with the data actually present in the file
                If .NumSegments < 0 OrElse .NumTimes < 0 OrElse .NumVars < 0 Then
                    Throw New InvalidDataException("The header of the BMD file contains negative dimensions.")
                End If
                ComputeLocs()
                If locMinMaxOverVars + CLng(.NumVars) * ConcSize * 2 > _File.Length Then
                    Throw New InvalidDataException("The dimensions in the header of the BMD file exceed the size of the file.")
                End If

                ' Calculate seed date
                If .SeedJDay <> 0 And .OldSeedTime = 0 Then
                    _SeedDate = JulianToGregorian(.SeedJDay).AddSeconds(.SeedSecond)
                ElseIf .OldSeedTime <> 0 Then
                    _SeedDate = #1/1/1901#.AddSeconds(.OldSeedTime)
                Else
                    _SeedDate = #1/1/1970#
                End If

                ' Read variable names and units
                ReDim _VarNames(.NumVars - 1)
                ReDim _VarUnits(.NumVars - 1)
                For i As Integer = 0 To .NumVars - 1
                    _VarNames(i) = Replace(New String(_BR.ReadChars(VarNameSize)), vbNullChar, "").Trim
                    _VarUnits(i) = Replace(New String(_BR.ReadChars(VarUnitSize)), vbNullChar, "").Trim
                Next i

                ComputeLocs()

                ' Read the min/max values
                _File.Seek(locMinMaxOverVars, SeekOrigin.Begin)

                ReDim _MinOverVars(.NumVars - 1)
                ReDim _MaxOverVars(.NumVars - 1)

                For i As Integer = 0 To .NumVars - 1
                    _MinOverVars(i) = _BR.ReadSingle()
                    _MaxOverVars(i) = _BR.ReadSingle()
                Next

                ReDim _MinOverVarSegs(.NumVars - 1, .NumSegments - 1)
                ReDim _MaxOverVarSegs(.NumVars - 1, .NumSegments - 1)
                Dim mima(.NumVars - 1, .NumSegments - 1, 1) As Single
                Dim temp(2 * .NumVars * .NumSegments * 4 - 1) As Byte
                _BR.Read(temp, 0, temp.Length)
                Buffer.BlockCopy(temp, 0, mima, 0, temp.Length)
                For i As Integer = 0 To .NumVars - 1
                    For j As Integer = 0 To .NumSegments - 1
                        _MinOverVarSegs(i, j) = mima(i, j, 0)
                        _MaxOverVarSegs(i, j) = mima(i, j, 1)
                    Next
                Next

                ' Read in the segment names; catch should only occur with older BMD files from the Chesapeake Bay model
                ReDim _SegmentNames(.NumSegments - 1)
                Try
                    For i As Integer = 0 To .NumSegments - 1
                        _SegmentNames(i) = New String(_BR.ReadChars(SegNameSize))
                        _SegmentNames(i) = _SegmentNames(i).Replace(vbNullChar, "").Trim
                    Next
                Catch ex As Exception
                    For i As Integer = 0 To .NumSegments - 1
                        _SegmentNames(i) = String.Format("Segment {0:00}", i)
                    Next
                End Try

                ' Rename segments so that they are sequentially numbered
                Dim numusedk As Integer = 0
                Dim prevJ As Integer = Integer.MaxValue
                If _SegmentNames(0) Like "I=??? J=??? K" Then
                    For i As Integer = 0 To .NumSegments - 1
                        If _SegmentNames(i) Like "I=??? J=??? K" Then
                            Dim ii As Integer = CInt(_SegmentNames(i).Substring(2, 3))
                            Dim jj As Integer = CInt(_SegmentNames(i).Substring(8, 3))
                            If jj < prevJ Then
                                numusedk += 1
                            End If
                            prevJ = jj
                        End If
                    Next
                    prevJ = Integer.MaxValue
                    Dim k As Integer = numusedk + 1
                    For i As Integer = 0 To .NumSegments - 1
                        If _SegmentNames(i) Like "I=??? J=??? K" Then
                            Dim ii As Integer = CInt(_SegmentNames(i).Substring(2, 3))
                            Dim jj As Integer = CInt(_SegmentNames(i).Substring(8, 3))
                            If jj < prevJ Then
                                k -= 1
                            End If
                            prevJ = jj
                            _SegmentNames(i) = String.Format("I={0,-3}J={1,-3}K={2,-3}", ii, jj, k).Trim
                        End If
                    Next
                End If

                ' Eliminate duplicate segment names
                Dim newnames As New List(Of String)
                Dim uniquenames As New HashSet(Of String)
                For i As Integer = 0 To .NumSegments - 1
                    Dim n As Integer = 0
                    Dim newname As String = _SegmentNames(i)
                    While uniquenames.Contains(newname)
                        n += 1
                        newname = String.Format("{0} ({1})", _SegmentNames(i), n)
                    End While
                    uniquenames.Add(newname)
                    newnames.Add(newname)
                Next
                _SegmentNames = newnames.ToArray()
            End With
        Catch ex As Exception
            If _BR IsNot Nothing Then _BR.Close()
            If _BW IsNot Nothing Then _BW.Close()
            If _File IsNot Nothing Then _File.Close()
            IsFileOpen = False
            Throw New InvalidDataException("Error occurred trying to read the header of the BMD file named: " & _FileName & "; the file may be corrupted.", ex)
        End Try
    End Sub

    ''' <summary>
    ''' Writes the header for the current binary file
    ''' </summary>
    Private Sub WriteHeader()
        _File.Seek(0, SeekOrigin.Begin)

        With _Header
            .Signature = "BMD"
            .SourceType = Chr(15)
            .Producer = Chr(9)
            .Version = 2.0

            If _Times IsNot Nothing AndAlso .NumTimes > 0 Then
                .StartTime = _Times(0)
                .EndTime = _Times(.NumTimes - 1)
            End If

            _BW.Seek(0, SeekOrigin.Begin)

            _BW.Write(.Signature.ToCharArray)
            _BW.Write(.SourceType.ToCharArray)
            _BW.Write(.Producer.ToCharArray)
            _BW.Write(.Version)
            _BW.Write(.OldSeedTime)
            _BW.Write(.SeedSecond)
            _BW.Write(.SeedJDay)
            _BW.Write(CStr(IIf(.IsOptimized, "1", " ")).ToCharArray)
            _BW.Write(.Spaces.ToCharArray)

            _BW.Write(.NumSegments)
            _BW.Write(.NumTimes)
            _BW.Write(.NumVars)
            _BW.Write(.StartTime)
            _BW.Write(.EndTime)

            ' Write Vars
            For i As Integer = 0 To .NumVars - 1
                _BW.Write((TestNull(_VarNames(i), "").Trim.PadRight(VarNameSize, vbNullChar).Substring(0, VarNameSize) & TestNull(_VarUnits(i), "").Trim.PadRight(VarUnitSize, vbNullChar).Substring(0, VarUnitSize)).ToCharArray())
            Next
        End With
    End Sub

    ''' <summary>
    ''' Converts a Gregorian Date to a Julian date
    ''' </summary>
    ''' <param name="DateTime">The DateTime object to be converted</param>
    ''' <returns>The Julian date corresponding to DateTime</returns>
    Private Function GregorianToJulian(ByVal DateTime As DateTime) As Integer
        Dim baseDate As Date = New DateTime(1, 1, 1)
        Dim tspan = New TimeSpan(DateTime.Ticks - baseDate.Ticks)
        Return CInt(tspan.TotalDays + 1721439)
    End Function

    ''' <summary>
    ''' Converts a Julian to a Gregorian date time
    ''' </summary>
    ''' <param name="Julian">The Julian date to be converted</param>
    ''' <returns>The DateTime object corresponding to the Julian date</returns>
    Private Function JulianToGregorian(ByVal Julian As Integer) As DateTime
        Dim days As Integer = Julian - DATESHIFT
        Return New DateTime(1, 1, 1).AddDays(days)
    End Function

    ''' <summary>
    ''' Reads the Times array from disk
    ''' </summary>
    Private Sub ReadTimes()
        With _Header
            _File.Seek(locTimes, SeekOrigin.Begin)
            Dim bytesConc() As Byte = Nothing
            Try
                ReDim _Times(.NumTimes - 1)
                ReDim bytesConc(.NumTimes * TimeSize - 1)
                _BR.Read(bytesConc, 0, bytesConc.Length)
                Buffer.BlockCopy(bytesConc, 0, _Times, 0, bytesConc.Length)
            Catch ex As OutOfMemoryException
                Throw New OutOfMemoryException(MemoryError, ex)
            Finally
                If bytesConc IsNot Nothing Then
                    Array.Clear(bytesConc, 0, bytesConc.Length)
                End If
            End Try
        End With
    End Sub

    ''' <summary>
    ''' Reads the Concs array from disk
    ''' </summary>
    Private Function ReadConcs() As Boolean
        If _Conc Is Nothing Then
            If Not RedimConcs() Then
                Return False
            End If

            With _Header
                ' Read the concentration array
                _File.Seek(locConc, SeekOrigin.Begin)
                Dim bytesConc() As Byte = Nothing
                Try
                    ReDim bytesConc(.NumVars * .NumSegments * .NumTimes * ConcSize - 1)
                    _BR.Read(bytesConc, 0, bytesConc.Length)
                    Buffer.BlockCopy(bytesConc, 0, _Conc, 0, bytesConc.Length)
                Catch ex As OutOfMemoryException
                    _Conc = Nothing
                    _InRam = False
                    RaiseEvent RevertingToDiskBased()
                    Return False
                Finally
                    If bytesConc IsNot Nothing Then
                        Array.Clear(bytesConc, 0, bytesConc.Length)
                    End If
                End Try
            End With
        End If

        Return True
    End Function

    ''' <summary>
    ''' Returns whether the concentrations redimensioned successfully
    ''' </summary>
    <DebuggerStepThrough()>
    Private Function RedimConcs() As Boolean
        If _Conc IsNot Nothing Or Not _InRam Then
            Return True
        End If

        With _Header
            Try
                ReDim _Conc(.NumTimes - 1, .NumSegments - 1, .NumVars - 1)
                Return True
            Catch ex As OutOfMemoryException
                Me.Close()
                Me.Reopen()
                RaiseEvent RevertingToDiskBased()
                _InRam = False
                Return False
            End Try
        End With
    End Function

    ''' <summary>
    ''' Setup the Min/Max arrays for new data
    ''' </summary>
    Private Sub ResetMinMax()
        ReDim _MinOverVars(_Header.NumVars - 1)
        ReDim _MaxOverVars(_Header.NumVars - 1)

        For i As Integer = 0 To _Header.NumVars - 1
            _MinOverVars(i) = Single.MaxValue
            _MaxOverVars(i) = Single.MinValue
        Next

        ReDim _MinOverVarSegs(_Header.NumVars - 1, _Header.NumSegments - 1)
        ReDim _MaxOverVarSegs(_Header.NumVars - 1, _Header.NumSegments - 1)

        For i As Integer = 0 To _Header.NumVars - 1
            For j As Integer = 0 To _Header.NumSegments - 1
                _MinOverVarSegs(i, j) = Single.MaxValue
                _MaxOverVarSegs(i, j) = Single.MinValue
            Next
        Next
    End Sub

    ''' <summary>
    ''' Recalculates the min/ max arrays
    ''' </summary>
    Private Sub RecalcMinMax()
        If Not _InRam Then Exit Sub

        ' Setup the Min/Max arrays
        ResetMinMax()

        ' Recompute in parallel; each variable is handled by a single task
        Parallel.For(0, _Header.NumVars, Sub(v)
                                             For t As Integer = 0 To _Header.NumTimes - 1
                                                 For s As Integer = 0 To _Header.NumSegments - 1
                                                     RecalcMinMax(v, s, _Conc(t, s, v))
                                                 Next
                                             Next
                                         End Sub)
    End Sub

    ''' <summary>
    ''' Updates the min/ max array for the values.
    ''' </summary>
    ''' <param name="VarIndex">The variable index of the value</param>
    ''' <param name="SegIndex">The segment index of the value</param>
    ''' <param name="Conc">The new concentration</param>
    ''' <remarks></remarks>
    Private Sub RecalcMinMax(ByVal VarIndex As Integer, ByVal SegIndex As Integer, ByVal Conc As Single)
        ' Setup the Min/Max arrays
        _MinOverVars(VarIndex) = Math.Min(_MinOverVars(VarIndex), Conc)
        _MaxOverVars(VarIndex) = Math.Max(_MaxOverVars(VarIndex), Conc)

        _MinOverVarSegs(VarIndex, SegIndex) = Math.Min(_MinOverVarSegs(VarIndex, SegIndex), Conc)
        _MaxOverVarSegs(VarIndex, SegIndex) = Math.Max(_MaxOverVarSegs(VarIndex, SegIndex), Conc)
    End Sub
#End Region

#Region "Public functions"

    ''' <summary>
    ''' Returns or sets the concentration for the specified variable, segment and time index.
    ''' </summary>
    ''' <param name="VarName">The name of the variable to request</param>
    ''' <param name="SegName">The name of the segment to request</param>
    ''' <param name="TimeIndex">The time index to get or set</param>
    ''' <returns>The concentration of the variable at the given time index and segment index</returns>
    Default Public Property Conc(VarName As String, SegName As String, TimeIndex As Integer) As Single
        Get
            Return Conc(VarIndex(VarName), SegmentIndex(SegName), TimeIndex)
        End Get
        Set(value As Single)
            Conc(VarIndex(VarName), SegmentIndex(SegName), TimeIndex) = value
        End Set
    End Property

    Default Public ReadOnly Property Conc(ByVal VarName As String, ByVal DateTime As DateTime) As Single()
        Get
            Return Conc(VarIndex(VarName), DateTime)
        End Get
    End Property

    ''' <summary>
    ''' Returns the all segment concentrations for the given variable and date time
    ''' </summary>
    ''' <param name="VarIndex">The index of the variable to request</param>
    ''' <param name="DateTime">The date time to be requested</param>
    ''' <returns>The conocentrations for the given variable at the specified date time</returns>
    ''' <remarks></remarks>
    Default Public ReadOnly Property Conc(ByVal VarIndex As Integer, ByVal DateTime As DateTime) As Single()
        Get
            Dim ti As Integer = Me.TimeIndex(DateTime)

            ' Check indices
            CheckIndices(VarIndex, , ti)

            With _Header

                Dim res(.NumSegments - 1) As Single
                If ti >= 0 And ti <= .NumTimes - 1 Then
                    For s As Integer = 0 To .NumSegments - 1
                        res(s) = Conc(VarIndex, s, ti)
                    Next
                End If
                Return res
            End With
        End Get
    End Property

    ''' <summary>
    ''' Throws an out of bounds exception if the given indices are invalid
    ''' </summary>
    ''' <param name="VarIndex">The variable index, or min int if not in use</param>
    ''' <param name="SegIndex">The segment index, or min int if not in use</param>
    ''' <param name="TimeIndex">The time index, or min int if not in use</param>
    ''' <remarks></remarks>
    Private Sub CheckIndices(Optional ByVal VarIndex As Integer = Integer.MinValue, Optional ByVal SegIndex As Integer = Integer.MinValue, Optional ByVal TimeIndex As Integer = Integer.MinValue)
        If Not _BypassBoundsChecking Then
            With _Header
                If ((VarIndex <> Integer.MinValue AndAlso (VarIndex < 0 OrElse VarIndex > .NumVars - 1)) OrElse _
                    (SegIndex <> Integer.MinValue AndAlso (SegIndex < 0 OrElse SegIndex > .NumSegments - 1)) OrElse _
                    (TimeIndex <> Integer.MinValue AndAlso (TimeIndex < 0 OrElse TimeIndex > .NumTimes - 1))) Then
                    Throw New ApplicationException("Out of bounds exception: invalid indices were used when trying to retrieve concentration; the data file is most likely corrupted or empty.")
                End If
            End With
        End If
    End Sub

    ''' <summary>
    ''' Returns or sets the concentration for the specified variable, segment, and time
    ''' </summary>
    ''' <param name="VarIndex">The index of the variable to request</param>
    ''' <param name="SegIndex">The index of the segment to request</param>
    ''' <param name="TimeIndex">The time index to request</param>
    ''' <value>The new concentration to set</value>
    ''' <returns>The requested concentration</returns>
    Default Public Property Conc(ByVal VarIndex As Integer, ByVal SegIndex As Integer, ByVal TimeIndex As Integer) As Single
        Get
            If Not _BypassBoundsChecking Then
                ' Check the indices
                CheckIndices(VarIndex, SegIndex, TimeIndex)
            End If

            If _InRam Then
                ' Return value already in memory
                If _Conc IsNot Nothing OrElse ReadConcs() Then
                    Return _Conc(TimeIndex, SegIndex, VarIndex)
                End If
            End If

            ' Return value from disk
            Dim locbyte As Long = locConc + ((CType(TimeIndex, Long) * CType(_Header.NumSegments, Long) + SegIndex) * _Header.NumVars + VarIndex) * ConcSize
            If Not IsFileOpen Then
                Me.Reopen()
            End If
            _File.Seek(locbyte, SeekOrigin.Begin)
            Return _BR.ReadSingle()
        End Get
        Set(value As Single)
            If _InRam AndAlso RedimConcs() Then
                ' Check the indices
                CheckIndices(VarIndex, SegIndex, TimeIndex)

                ' Store value in memory
                _Conc(TimeIndex, SegIndex, VarIndex) = value
            Else
                ' Check the indices
                CheckIndices(VarIndex, SegIndex)

                ' Store value on disk
                _File.Seek(locConc + ((CType(TimeIndex, Long) * _Header.NumSegments + SegIndex) * _Header.NumVars + VarIndex) * ConcSize, SeekOrigin.Begin)
                _BW.Write(value)

                ' Update min/max for new value
                RecalcMinMax(VarIndex, SegIndex, value)

                ' Update max time index
                If TimeIndex + 1 > _Header.NumTimes Then
                    _Header.NumTimes = TimeIndex + 1
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' Returns or sets the concentration of all variables in the given segment and time index.
    ''' </summary>
    ''' <param name="SegName">The name of the segment desired</param>
    ''' <param name="TimeIndex">The time index desired</param>
    ''' <value>The requested/given concentrations</value>
    ''' <returns>The concentrations of the given segment and time index</returns>
    Default Public Property Conc(SegName As String, TimeIndex As Integer) As Single()
        Get
            Return Conc(SegmentIndex(SegName), TimeIndex)
        End Get
        Set(value As Single())
            Conc(SegmentIndex(SegName), TimeIndex) = value
        End Set
    End Property

    ''' <summary>
    ''' Returns the time series of all timesteps for the given variable name and segment name
    ''' </summary>
    ''' <param name="SegName">The name of the segment to request</param>
    ''' <param name="VarName">The name of the variable to request</param>
    ''' <returns>An array containing time series data for the given arguments</returns>
    Default Public ReadOnly Property Conc(SegName As String, VarName As String) As Single()
        Get
            With _Header
                ' Get variable and time indices
                Dim s As Integer = SegmentIndex(SegName)
                Dim v As Integer = VarIndex(VarName)

                ' Set up return value
                Dim res(.NumTimes - 1) As Single

                ' Grab the time series data 1 by 1
                For i As Integer = 0 To .NumTimes - 1
                    res(i) = Conc(v, s, i)
                Next

                Return res
            End With
        End Get
    End Property

    ''' <summary>
    ''' Returns or sets the concentration of all variables in the given segment and time index.
    ''' </summary>
    ''' <param name="SegIndex">The segment index desired</param>
    ''' <param name="TimeIndex">The time index desired</param>
    ''' <value>The requested/given concentrations</value>
    ''' <returns>The concentrations of the given segment and time index</returns>
    Default Public Property Conc(SegIndex As Integer, TimeIndex As Integer) As Single()
        Get
            With _Header
                ' Check the indices
                CheckIndices(SegIndex:=SegIndex, TimeIndex:=TimeIndex)

                Dim res(.NumVars - 1) As Single

                If _InRam AndAlso ReadConcs() Then
                    For i As Integer = 0 To _Header.NumVars - 1
                        res(i) = _Conc(TimeIndex, SegIndex, i)
                    Next i
                    Return res
                Else
                    _File.Seek(locConc + ((CType(TimeIndex, Long) * CType(.NumSegments, Long) + SegIndex) * .NumVars) * ConcSize, SeekOrigin.Begin)

                    Dim bytesConc() As Byte = Nothing
                    ReDim bytesConc(.NumVars * ConcSize - 1)
                    _BR.Read(bytesConc, 0, bytesConc.Length)
                    Buffer.BlockCopy(bytesConc, 0, res, 0, bytesConc.Length)

                    Return res
                End If
            End With
        End Get
        Set(value As Single())
            If _InRam AndAlso RedimConcs() Then
                ' Store values in memory
                CheckIndices(SegIndex:=SegIndex, TimeIndex:=TimeIndex)
                For v As Integer = 0 To _Header.NumVars - 1
                    _Conc(TimeIndex, SegIndex, v) = value(v)
                Next
            Else
                ' Check the indices
                CheckIndices(SegIndex:=SegIndex)

                ' Store values on disk
                _File.Seek(locConc + ((CType(TimeIndex, Long) * _Header.NumSegments + SegIndex) * _Header.NumVars) * ConcSize, SeekOrigin.Begin)

                Dim bytesConc() As Byte = Nothing
                ReDim bytesConc(_Header.NumVars * ConcSize - 1)
                Buffer.BlockCopy(value, 0, bytesConc, 0, _Header.NumVars * ConcSize)
                _BW.Write(bytesConc)

                ' Update min/max for new values
                For v As Integer = 0 To _Header.NumVars - 1
                    RecalcMinMax(v, SegIndex, value(v))
                Next

                ' Update max time index
                If TimeIndex + 1 > _Header.NumTimes Then
                    _Header.NumTimes = TimeIndex + 1
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' Returns or sets all segment concentrations for each variable at a single timestep
    ''' </summary>
    ''' <param name="TimeIndex">The index of the time slice to return or set</param>
    ''' <value>The new time slice to include</value>
    ''' <returns>The concentrations for the given time slice</returns>
    ''' <remarks></remarks>
    Default Public Property Conc(TimeIndex As Integer, Optional ForceSeek As Boolean = False) As Single(,)
        Get
            ' Check the indices
            CheckIndices(TimeIndex:=TimeIndex)

            ' Retrieve NumSegments by NumVars array
            Static res(,) As Single = Nothing
            If res Is Nothing Then
                ReDim res(_Header.NumSegments - 1, _Header.NumVars - 1)
            End If

            ' Read the time slice
            If _InRam AndAlso ReadConcs() Then
                For v As Integer = 0 To _Header.NumVars - 1
                    For s As Integer = 0 To _Header.NumSegments - 1
                        res(s, v) = _Conc(TimeIndex, s, v)
                    Next
                Next
                Return res
            Else
                ' Seek to the appropriate time dimension, if appropriate
                If TimeIndex = 0 OrElse ForceSeek Then
                    _File.Seek(locConc + CType(TimeIndex, Long) * _Header.NumSegments * _Header.NumVars * ConcSize, SeekOrigin.Begin)
                End If

                ' Store the values in memory
                Static bytesConc() As Byte = Nothing
                Try
                    If bytesConc Is Nothing Then
                        ReDim bytesConc(_Header.NumVars * _Header.NumSegments * ConcSize - 1)
                    End If
                    _BR.Read(bytesConc, 0, bytesConc.Length)
                    Buffer.BlockCopy(bytesConc, 0, res, 0, bytesConc.Length)
                Catch ex As OutOfMemoryException
                    Throw New OutOfMemoryException(MemoryError, ex)
                End Try
                Return res
            End If
        End Get
        Set(value As Single(,))
            If _InRam AndAlso RedimConcs() Then
                ' Store the values in memory
                CheckIndices(TimeIndex:=TimeIndex)
                For v As Integer = 0 To _Header.NumVars - 1
                    For s As Integer = 0 To _Header.NumSegments - 1
                        _Conc(TimeIndex, s, v) = value(s, v)
                    Next
                Next
            Else
                ' Seek to the appropriate time dimension, if appropriate
                If TimeIndex = 0 OrElse ForceSeek Then
                    _File.Seek(locConc + CType(TimeIndex, Long) * _Header.NumSegments * _Header.NumVars * ConcSize, SeekOrigin.Begin)
                End If

                ' Store the values on disk
                Static bytesConc() As Byte = Nothing
                Try
                    If bytesConc Is Nothing Then
                        ReDim bytesConc(_Header.NumVars * _Header.NumSegments * ConcSize - 1)
                    End If
                    Buffer.BlockCopy(value, 0, bytesConc, 0, bytesConc.Length)
                    _BW.Write(bytesConc, 0, bytesConc.Length)
                Catch ex As OutOfMemoryException
                    Throw New OutOfMemoryException(MemoryError, ex)
                End Try

                ' Update min/max for new values
                For s As Integer = 0 To _Header.NumSegments - 1
                    For v As Integer = 0 To _Header.NumVars - 1
                        RecalcMinMax(v, s, value(s, v))
                        If TimeIndex + 1 > _Header.NumTimes Then
                            _Header.NumTimes = TimeIndex + 1
                        End If
                    Next
                Next
            End If
        End Set
    End Property

    Public Property EndTime() As DateTime
        Get
            Return GetDate(_Header.EndTime)
        End Get
        Set(value As DateTime)
            _Header.EndTime = GetDouble(value)
        End Set
    End Property

    Public Property NumSegments() As Integer
        Get
            Return _Header.NumSegments
        End Get
        Set(value As Integer)
            _Header.NumSegments = value
            ReDim _SegmentNames(value - 1)
            If _InRam Then
                ReDim _Conc(_Header.NumTimes - 1, _Header.NumSegments - 1, _Header.NumVars - 1)
            End If

            ComputeLocs()
            ResetMinMax()
        End Set
    End Property

    Public Property NumTimes() As Integer
        Get
            Return _Header.NumTimes
        End Get
        Set(value As Integer)
            _Header.NumTimes = value
            ReDim _Times(value - 1)
            ComputeLocs()
        End Set
    End Property


    Public Property NumVars() As Integer
        Get
            Return _Header.NumVars
        End Get
        Set(value As Integer)
            _Header.NumVars = value
            ReDim _VarNames(value - 1)
            ReDim _VarUnits(value - 1)
            ComputeLocs()
            ResetMinMax()
        End Set
    End Property

    Public Property SegmentName(SegIndex As Integer) As String
        Get
            Return _SegmentNames(SegIndex)
        End Get
        Set(Value As String)
            _SegmentNames(SegIndex) = Value
        End Set
    End Property

    Public ReadOnly Property SegmentNames() As String()
        Get
            Return _SegmentNames
        End Get
    End Property

    Public Function SegmentIndex(SegmentName As String) As Integer
        Return Array.IndexOf(_SegmentNames, SegmentName)
    End Function

    Public Property StartTime() As DateTime
        Get
            Return GetDate(_Header.StartTime)
        End Get
        Set(value As DateTime)
            _Header.StartTime = GetDouble(value)
        End Set
    End Property

    ''' <summary>
    ''' Handles retrieving and setting variable names
    ''' </summary>
    ''' <param name="VarIndex">The variable index to be modified</param>
    Public Property VarName(VarIndex As Integer) As String
        Get
            Return _VarNames(VarIndex)
        End Get
        Set(value As String)
            _VarNames(VarIndex) = value
        End Set
    End Property

    Public Property VarUnits(VarIndex As Integer) As String
        Get
            Return _VarUnits(VarIndex)
        End Get
        Set(value As String)
            _VarUnits(VarIndex) = value
        End Set
    End Property

    Public Function VarIndex(VarName As String) As Integer
        Return Array.IndexOf(_VarNames, VarName)
    End Function

    ''' <summary>
    ''' Provides access to a given date at a given time index
    ''' </summary>
    ''' <param name="TimeIndex">The index of the date desired</param>
    Public Property Time(TimeIndex As Integer) As DateTime
        Get
            ' Could happen when creating and reading a new file
            If _Times Is Nothing Then
                ReadTimes()
            End If

            If TimeIndex < 0 Or TimeIndex > _Header.NumTimes - 1 Then
                Return #1/1/1901#
            Else
                Return GetDate(_Times(TimeIndex))
            End If
        End Get
        Set(value As DateTime)
            ' Always use the internal array, then dump it at the end of the day.
            If TimeIndex > UBound(_Times) Then
                ReDim Preserve _Times(UBound(_Times) + 500)
            End If
            If TimeIndex + 1 > _Header.NumTimes Then
                _Header.NumTimes = TimeIndex + 1
            End If

            _Times(TimeIndex) = GetDouble(value)
        End Set
    End Property

    ''' <summary>
    ''' Provides access to the set of times for the given Sub
    ''' </summary>
    Public Property Times() As DateTime()
        Get
            ' Could happen when creating and reading a new file
            If _Times Is Nothing Then
                ReadTimes()
            End If

            With _Header
                Dim res(.NumTimes - 1) As DateTime
                For i As Integer = 0 To .NumTimes - 1
                    res(i) = GetDate(_Times(i))
                Next i
                Return res
            End With
        End Get
        Set(value As DateTime())
            With _Header
                ReDim _Times(value.Length - 1)
                For i As Integer = 0 To value.Length - 1
                    _Times(i) = GetDouble(value(i))
                Next i
                .NumTimes = value.Length
                ComputeLocs()
            End With
        End Set
    End Property

    ''' <summary>
    ''' Returns the index of the date time specified.
    ''' </summary>
    ''' <param name="DateTime">The time to search for</param>
    Public Function TimeIndex(ByVal DateTime As DateTime) As Integer
        If _Times Is Nothing Then
            ReadTimes()
        End If
        Dim dt As Double = GetDouble(DateTime)
        With _Header
            If dt < _Times(0) Then
                Return 0
            ElseIf dt > _Times(.NumTimes - 1) Then
                Return .NumTimes - 1
            Else
                Dim res As Integer = Array.BinarySearch(_Times, 0, .NumTimes, dt)
                If res < 0 Then
                    res = Not res
                End If

                If res > .NumTimes - 1 Then
                    Return .NumTimes - 1
                End If

                If res > 0 AndAlso Math.Abs(_Times(res - 1) - dt) < Math.Abs(_Times(res) - dt) Then
                    res -= 1
                End If
                Return res
            End If
        End With
    End Function

#Region "Min/ Max functions"
    Public Property VarMin(VarName As String) As Single
        Get
            Return VarMin(VarIndex(VarName))
        End Get
        Set(value As Single)
            VarMin(VarIndex(VarName)) = value
        End Set
    End Property

    Public Property VarMax(VarName As String) As Single
        Get
            Return VarMax(VarIndex(VarName))
        End Get
        Set(value As Single)
            VarMax(VarIndex(VarName)) = value
        End Set
    End Property

    Public Property VarSegMin(VarName As String, SegName As String) As Single
        Get
            Return VarSegMin(VarIndex(VarName), SegmentIndex(SegName))
        End Get
        Set(value As Single)
            VarSegMin(VarIndex(VarName), SegmentIndex(SegName)) = value
        End Set
    End Property

    Public Property VarSegMax(VarName As String, SegName As String) As Single
        Get
            Return VarSegMax(VarIndex(VarName), SegmentIndex(SegName))
        End Get
        Set(value As Single)
            VarSegMax(VarIndex(VarName), SegmentIndex(SegName)) = value
        End Set
    End Property

    Public Property VarMax(VarIndex As Integer) As Single
        Get
            Return _MaxOverVars(VarIndex)
        End Get
        Set(Value As Single)
            _MaxOverVars(VarIndex) = Value
        End Set
    End Property

    Public Property VarMin(VarIndex As Integer) As Single
        Get
            Return _MinOverVars(VarIndex)
        End Get
        Set(Value As Single)
            _MinOverVars(VarIndex) = Value
        End Set
    End Property

    Public Property VarSegMax(VarIndex As Integer, SegIndex As Integer) As Single
        Get
            Return _MaxOverVarSegs(VarIndex, SegIndex)
        End Get
        Set(Value As Single)
            _MaxOverVarSegs(VarIndex, SegIndex) = Value
        End Set
    End Property

    Public Property VarSegMin(VarIndex As Integer, SegIndex As Integer) As Single
        Get
            Return _MinOverVarSegs(VarIndex, SegIndex)
        End Get
        Set(Value As Single)
            _MinOverVarSegs(VarIndex, SegIndex) = Value
        End Set
    End Property
#End Region

    Public Property InRam() As Boolean
        Get
            Return _InRam
        End Get
        Set(value As Boolean)
            _InRam = value
        End Set
    End Property

    Private Function RoundDateTime(ByVal Original As Date) As Date
        If Original.Millisecond >= 500 Then
            Original = Original.AddSeconds(1)
        End If
        Return New DateTime(Original.Year, Original.Month, Original.Day, Original.Hour, Original.Minute, Original.Second)
    End Function

    Private WithEvents OptTimer As Timer

    ''' <summary>
    ''' Creates an optimized (time-matrix) sister data file for faster future retrieval (views are transposed so that time series are
    ''' consecutive rather than timestep-oriented.
    ''' </summary>
    Public Sub Optimize()

        ' A file opened for reading is reopened for writing too, since the optimized series are written into it.
        If Not _File.CanWrite Then
            _File.Close()
            _File = New FileStream(_FileName, FileMode.Open, FileAccess.ReadWrite, FileShare.Read, BufferSize_Large, FileOptions.RandomAccess)
            _BR = New BinaryReader(_File, System.Text.ASCIIEncoding.ASCII)
            _BW = New BinaryWriter(_File, System.Text.ASCIIEncoding.ASCII)
        End If

        With _Header
            Dim time As Long = CLng(.NumTimes) * CLng(.NumSegments) * .NumVars * ConcSize

            ' Determine free physical memory available and allowable matrix size
            Dim ram As ULong = Math.Min(My.Computer.Info.AvailablePhysicalMemory, 2 * 10 ^ 9)
            ram = Math.Min(ram, 2 * 10 ^ 9)
            Dim numsplits As Integer = CInt((time / ram) + 1)

            ' Divide the problem into np parts
            numsplits *= 2 ' Need 2 copies of Conc: one of max size and one resized
            Dim numtimesoriginal As Long = CInt((.NumTimes / numsplits) + 1)
            Dim maxchunksize As Long = numtimesoriginal * .NumSegments * .NumVars * ConcSize

            ' Start the timer and optimize
            Dim swTotal As Stopwatch = New Stopwatch
            swTotal.Start()
            Dim swAll As Stopwatch = New Stopwatch
            swAll.Start()
            Dim sw As Stopwatch = New Stopwatch
            sw.Start()

            ' Straightforward optimization: we ensure that the entire file is optimized (stored in the original arrangement
            ' and in transposed (optimized) arrangement). This ensures that the active timeseries can be accessed quickly,
            ' and no (speed-inducing) backtracking is needed.

            ' Note: there are, range-wise, numsplits arrays of size maxchunksize.
            ' Set up the arrays
            Dim Conc_original(numtimesoriginal - 1, .NumSegments - 1, .NumVars - 1) As Single
            Dim bytesBuffer(Conc_original.Length * ConcSize) As Byte
            Dim Conc_optimized(numtimesoriginal - 1) As Single
            Dim pctcomplete As Integer = 0
            Dim loopsize As Integer = numsplits * .NumVars

            ' Loop through each chunk, split into equal part... thank heavens we no longer have concerns with seam storage!

            OptTimer = New Timer
            OptTimer.Interval = 100

            For split As Integer = 0 To numsplits - 1
                ' Update progress
                RaiseEvent Progress("Optimizing file...", CInt(split * 100 / numsplits))
                Application.DoEvents()
                sw.Restart()

                ' Seek to the appropriate time dimension
                _File.Seek(locConc + split * numtimesoriginal * .NumSegments * .NumVars * ConcSize, SeekOrigin.Begin)

                ' If the chunk is larger than the current size, cap at that size
                Dim size As Long = Math.Min(maxchunksize, time - (split * maxchunksize))
                Dim numtimes As Integer = Math.Min(numtimesoriginal, .NumTimes - (split * numtimesoriginal))

                ' Load the large (original) chunk into memory
                Dim conc_original_bytes(numtimes * ConcSize - 1) As Byte
                _BR.Read(bytesBuffer, 0, size)
                Buffer.BlockCopy(bytesBuffer, 0, Conc_original, 0, size)

                ' Loop through each variable
                For v As Integer = 0 To .NumVars - 1
                    RaiseEvent Progress("Optimizing...", CInt(pctcomplete * 100 / loopsize))
                    pctcomplete += 1

                    ' Loop through all segments, storing individual timeseries
                    For s As Integer = 0 To .NumSegments - 1
                        ' Load each individual timeseries into Conc_optimized
                        For t As Integer = 0 To numtimesoriginal - 1
                            Conc_optimized(t) = Conc_original(t, s, v)
                        Next
                        Buffer.BlockCopy(Conc_optimized, 0, conc_original_bytes, 0, conc_original_bytes.Length)

                        ' Seek and write the individual timeseries
                        _File.Seek(locOptimized(s, v) + split * numtimesoriginal * 4, SeekOrigin.Begin)
                        _BW.Write(conc_original_bytes, 0, conc_original_bytes.Length)
                    Next

                Next
                Application.DoEvents()
            Next

            ' Notify the user that optimization is complete
            OptTimer.Stop()
            RaiseEvent Progress("Optimizing...", 100)
            .IsOptimized = True
            WriteHeader()
        End With

    End Sub

    Private Sub OptTimer_Tick(sender As Object, e As EventArgs) Handles OptTimer.Tick
        RaiseEvent Progress("Optimizing...", OptPercentComplete)
        Application.DoEvents()
    End Sub

    Private OptPercentComplete As Integer

    Public Function DataOverTime(ByVal SegIndex As Integer, ByVal VarIndex As Integer) As Single()
        ' Retrieve the timeseries of Segment by segment and variable by variable
        Dim res(_Header.NumTimes - 1) As Single
        If IsOptimized() Then
            ' Seek to the appropriate time dimension, read everything into memory at once.
            Dim bytesConc() As Byte = New Byte(res.Length * ConcSize - 1) {}
            _File.Seek(locOptimized(SegIndex, VarIndex), SeekOrigin.Begin)
            _BR.Read(bytesConc, 0, bytesConc.Length)
            Buffer.BlockCopy(bytesConc, 0, res, 0, bytesConc.Length)
        Else
            For t As Integer = 0 To _Header.NumTimes - 1
                res(t) = Conc(VarIndex, SegIndex, t)
                RaiseEvent Progress("Retrieving time series...", CInt(t * 100 / _Header.NumTimes))
            Next
        End If
        Return res
    End Function

    Public Function GetSegmentTable() As DataTable
        Dim ret As New DataTable
        ret.Columns.Add("Name", GetType(String))
        For i As Integer = 0 To NumSegments - 1
            ret.Rows.Add(New String() {SegmentName(i)})
        Next
        Return ret
    End Function

    Public Function GetVariableTable() As DataTable
        Dim ret As New DataTable
        ret.Columns.Add("Name", GetType(String))
        ret.Columns.Add("Units", GetType(String))
        For i As Integer = 0 To NumVars - 1
            ret.Rows.Add(New String() {VarName(i), VarUnits(i)})
        Next
        Return ret
    End Function


#End Region

#Region " IDisposable Support "
    Protected disposedValue As Boolean ' To detect redundant calls

    ''' <summary>
    ''' Disposes of this object
    ''' </summary>
    ''' <param name="disposing">If False, will determine whether managed and unmanaged objects should be freed</param>
    ''' <remarks></remarks>
    Protected Overridable Sub Dispose(ByVal disposing As Boolean)
        If Not Me.disposedValue Then
            If disposing Then
                ' dispose managed state (managed objects).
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
