Imports System.Runtime.InteropServices
Imports System.IO
Imports System.Text

''' <summary>
''' Creates and encapsulates access to a BMD2 file.
''' </summary>
''' <remarks>
''' A BMD2 file is a relatively simple format that is designed to ease transition from the legacy BMD5 format to more robust formats like CDF or netCDF.
''' </remarks>
Public Class clsBMD2

#Region " Properties "

    ''' <summary>
    ''' MAXTHREADS.  Currently unused.
    ''' </summary>
    Public Const PROPERTY_MAXTHREADS As String = "MAXTHREADS"
    ''' <summary>
    ''' MAXVIEWBUFFERSIZE.  Currently unused.
    ''' </summary>
    Public Const PROPERTY_MAXVIEWBUFFERSIZE As String = "MAXVIEWBUFFERSIZE"
    ''' <summary>
    ''' MAXVSTVIEWFRAMES.  Maximum number of data frames that may be grouped contiguously in a VST view.  
    ''' This value can range from MINVSTVIEWFRAMES to roughly 2.1 billion, however larger numbers in this 
    ''' range will consume large amounts of RAM as the VST views become allocated.
    ''' </summary>
    Public Const PROPERTY_MAXVSTVIEWFRAMES As String = "MAXVSTVIEWFRAMES"
    ''' <summary>
    ''' MINVSTVIEWFRAMES.  Minimum number of data frames that may be grouped contiguously in a VST view.  
    ''' This value can range from 2 to MAXVSTVIEWFRAMES.
    ''' </summary>
    Public Const PROPERTY_MINVSTVIEWFRAMES As String = "MINVSTVIEWFRAMES"
    ''' <summary>
    ''' MAXTVSVIEWFRAMES.  Maximum number of data frames that may be grouped contiguously in a TVS view.
    ''' This value can range from MINTVSVIEWFRAMES to roughly 2.1 billion, however larger numbers in this 
    ''' range will consume large amounts of RAM as the TVS views become allocated.
    ''' </summary>
    Public Const PROPERTY_MAXTVSVIEWFRAMES As String = "MAXTVSVIEWFRAMES"
    ''' <summary>
    ''' MINTVSVIEWFRAMES.  Minimum number of data frames that may be grouped contiguously in a TVS view.
    ''' This value can range from 2 to MAXTVSVIEWFRAMES.
    ''' </summary>
    Public Const PROPERTY_MINTVSVIEWFRAMES As String = "MINTVSVIEWFRAMES"
    ''' <summary>
    ''' ONCLOSEALGORITHM.  Sets the order in which the optimization algorithm calculates and writes relocatable views.  
    ''' Valid values for this property are "BYVARIABLE" (default) and "BYMOMENT".
    ''' </summary>
    Public Const PROPERTY_ONCLOSEALGORITHM As String = "ONCLOSEALGORITHM"
    ''' <summary>
    ''' HEADERACCESSMETHOD.  Sets the access method used for metadata and other header values.  Valid values are "MAPPED", "CHUNK_MAPPED", and "STDIO".
    ''' </summary>
    Public Const PROPERTY_HEADER_ACCESS_METHOD As String = "HEADERACCESSMETHOD"
    ''' <summary>
    ''' BLOCKACCESSMETHOD.  Sets the access method used for reading and writing data in frames. Valid values are "MAPPED", "CHUNK_MAPPED", and "STDIO".
    ''' </summary>
    Public Const PROPERTY_BLOCK_ACCESS_METHOD As String = "BLOCKACCESSMETHOD"

#End Region

#Region " Constants "

    ''' <summary>
    ''' Optimizes the file by re-arranging data blocks so that the data for each variable across all moments is placed contiguously.
    ''' </summary>
    Public Const ALGORITHM_BY_VARIABLE As String = "BYVARIABLE"
    ''' <summary>
    ''' Optimizes the file by re-arranging data blocks so that the data for all variables for each moment are placed contiguously.
    ''' </summary>
    Public Const ALGORITHM_BY_MOMENT As String = "BYMOMENT"

    ''' <summary>
    ''' Values accepted by bmd2setproperty for HEADERACCESSMETHOD and BLOCKACCESSMETHOD property.
    ''' </summary>
    Public Const FILE_ACCESS_METHOD_MAPPED As String = "MAPPED"
    ''' <summary>
    ''' Values accepted by bmd2setproperty for HEADERACCESSMETHOD and BLOCKACCESSMETHOD property.
    ''' </summary>
    Public Const FILE_ACCESS_METHOD_CHUNK_MAPPED As String = "CHUNK_MAPPED"
    ''' <summary>
    ''' Values accepted by bmd2setproperty for HEADERACCESSMETHOD and BLOCKACCESSMETHOD property.
    ''' </summary>
    Public Const FILE_ACCESS_METHOD_STDIO As String = "STDIO"

    ''' <summary>
    ''' Name of the <c>Model</c> metadata key, which is required.
    ''' </summary>
    Public Const METADATA_MODEL_NAME As String = "MODEL"

    ''' <summary>
    ''' Name of the <c>Comment</c> metadata key.
    ''' </summary>
    Public Const METADATA_COMMENT As String = "COMMENT"

    ''' <summary>
    ''' Name of the <c>Shapefile</c> metadata key.
    ''' </summary>
    Public Const METADATA_SHAPEFILE As String = "SHAPEFILE"

    ''' <summary>
    ''' Name of the <c>Name</c> metadata key for the segment, which is required.
    ''' </summary>
    Public Const METADATA_SEGMENT_NAME As String = "NAME"

    ''' <summary>
    ''' Name of the <c>Index</c> metadata key for the segment, which is optional.
    ''' </summary>
    Public Const METADATA_SEGMENT_INDEX As String = "INDEX"

    ''' <summary>
    ''' Name of the <c>Description</c> metadata key for the segment, which is optional.
    ''' </summary>
    Public Const METADATA_SEGMENT_DESCRIPTION As String = "DESCRIPTION"

    ''' <summary>
    ''' Name of the <c>Branch</c> metadata key for the segment, which is optional.
    ''' </summary>
    Public Const METADATA_SEGMENT_BRANCH As String = "BRANCH"

    ''' <summary>
    ''' Name of the <c>RiverMile</c> metadata key for the segment, which is optional.
    ''' </summary>
    Public Const METADATA_SEGMENT_RIVERMILE As String = "RIVERMILE"

    ''' <summary>
    ''' Name of the <c>I</c> i-index for the segment, which is optional.
    ''' </summary>
    Public Const METADATA_SEGMENT_I As String = "I"

    ''' <summary>
    ''' Name of the <c>J</c> j-index for the segment, which is optional.
    ''' </summary>
    Public Const METADATA_SEGMENT_J As String = "J"

    ''' <summary>
    ''' Name of the <c>K</c> k-index for the segment, which is optional.
    ''' </summary>
    Public Const METADATA_SEGMENT_K As String = "K"

    ''' <summary>
    ''' Name of the <c>X</c> x-axis position for the segment, which is optional.
    ''' </summary>
    Public Const METADATA_SEGMENT_X As String = "X"

    ''' <summary>
    ''' Name of the <c>Y</c> y-axis position for the segment, which is optional.
    ''' </summary>
    Public Const METADATA_SEGMENT_Y As String = "Y"

    ''' <summary>
    ''' Name of the <c>Z</c> z-axis position for the segment, which is optional.
    ''' </summary>
    Public Const METADATA_SEGMENT_Z As String = "Z"

    ''' <summary>
    ''' Name of the <c>dX</c> x-axis dimension of the segment, which is optional.
    ''' </summary>
    Public Const METADATA_SEGMENT_DX As String = "DX"

    ''' <summary>
    ''' Name of the <c>dY</c> y-axis dimension of the segment, which is optional.
    ''' </summary>
    Public Const METADATA_SEGMENT_DY As String = "DY"

    ''' <summary>
    ''' Name of the <c>dZ</c> z-axis dimension of the segment, which is optional.
    ''' </summary>
    Public Const METADATA_SEGMENT_DZ As String = "DZ"

    ''' <summary>
    ''' Name of the <c>Name</c> metadata key for the variable, which is required.
    ''' </summary>
    Public Const METADATA_VARIABLE_NAME As String = "NAME"

    ''' <summary>
    ''' Name of the <c>Description</c> metadata key for the variable, which is optional.
    ''' </summary>
    Public Const METADATA_VARIABLE_DESCRIPTION As String = "DESCRIPTION"

    ''' <summary>
    ''' Name of the <c>Units</c> metadata key for the variable, which is optional.
    ''' </summary>
    Public Const METADATA_VARIABLE_UNITS As String = "UNITS"

    ''' <summary>
    ''' Shown in place of leading and trailing spaces in segment and variable names. ReplaceNBSP
    ''' turns it back into a space before a name reaches the engine.
    ''' </summary>
    Private Const NBSP As Char = "·"c
#End Region

#Region " Enumerations "

    ' Error codes returned by the API
    Private Enum enumError As UInteger
        None = 0
        ''' <summary>
        ''' Every check in this class is a plain nonzero test on errcode, so a warning code throws
        ''' BMD2Exception just like an error.
        ''' </summary>
        Warning = &H100
        CANNOT_OPEN = &H200
        INVALID_FILE = &H201
        INVALID_HANDLE = &H202
        CANNOT_CLOSE = &H203
        CANNOT_FLUSH = &H204
        READ_FAILED = &H205
        WRITE_FAILED = &H206
        SEEK_FAILED = &H207
        INVALID_INDEX = &H208
        KEY_NOT_FOUND = &H209
        INVALID_PARAMETER = &H20A
        INVALID_BUFFER = &H20B
        INVALID_MOMENT = &H20C
        INVALID_NAME = &H20D
        INVALID_FILTER = &H20E
        INVALID_DOMAIN = &H20F
        CANNOT_MAP_VIEW = &H210
        INVALID_MODE = &H211
        VIEW_RANGE_ERROR = &H212
        INVALID_OPERATION = &H213
        UNKNOWN = &H400
        MEMORY_EXHAUSTED = &H401
    End Enum

    ''' <summary>
    ''' Values for specifying optimization mode
    ''' </summary>
    Public Enum enumOptimization As UInteger
        None = 0
        OnTheFly = 1
        OnClose = 2
        OnRead = 3
    End Enum

    ''' <summary>
    ''' The minimum error level that will be logged
    ''' </summary>
    Public Enum enumLogLevelThreshold As UInteger
        None = 0
        [Error] = 1   ' Allow logging of errors
        Warning = 2   ' Allow logging of warnings
        Info = 3    ' Allow logging of information
        Debug = 4     ' Allow logging of all messages
    End Enum

    ''' <summary>
    ''' The first index returned when accessing a BMD2 collection.
    ''' </summary>
    Public Enum enumIndexBase As UInteger
        Zero = 0
        One = 1
    End Enum

    ''' <summary>
    ''' The method used to access the file. For some applications, stdio works better than mapped views.
    ''' </summary>    
    Public Enum enumFileAccessMethod
        Mapped = 0
        ChunkMapped = 1
        StdIO = 2
    End Enum

    ''' <summary>
    ''' The algorithm used to optimize the layout of the data on close.
    ''' </summary>
    Public Enum enumOnCloseAlgorithm
        ByVariable = 0
        ByMoment = 1
    End Enum

#End Region

#Region " Methods "

    <DllImport("kernel32.dll", SetLastError:=True, CharSet:=CharSet.Auto)>
    Private Shared Function SetDllDirectory(ByVal lpPathName As String) As Boolean
    End Function

    <DllImport("kernel32.dll", SetLastError:=True, CharSet:=CharSet.Auto)>
    Private Shared Function LoadLibrary(<MarshalAs(UnmanagedType.LPStr)> PathName As StringBuilder) As IntPtr
    End Function

    ' void bmd2getlasterror( unsigned int* buffer_size, char* message );
    <DllImport("bmd2.dll", CharSet:=CharSet.Ansi, CallingConvention:=CallingConvention.Cdecl)>
    Private Shared Sub bmd2getlasterror(ByRef buffer_size As UInteger, <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.LPStr)> message As StringBuilder)
    End Sub

    ''' <summary>
    ''' Passes a 512-character buffer and its capacity to the engine for the last error text.
    ''' </summary>
    Private Shared Function GetLastError() As String
        Dim sb As New StringBuilder(512)
        bmd2getlasterror(CUInt(sb.Capacity), sb)
        Return sb.ToString
    End Function

    ''' <summary>
    ''' The message is fetched when the exception is constructed. It must be created right after the
    ''' failing call, before another native call can change the last error.
    ''' </summary>
    Private Class BMD2Exception
        Inherits System.Exception

        Public Sub New()
            MyBase.New("The following error occurred while accessing the BMD2 file: " & GetLastError())
        End Sub

    End Class

    ' BMD2CALL bmd2create( const char* filename, HL_HLSIZE num_segments, HL_HLSIZE num_variables, HL_HLTIMESIZE num_moments, HL_HLDATEYEAR year, HL_HLDATEMONTH month, HL_HLDATEDAY day, HL_HLDATEHOUR hour, HL_HLDATEMINUTE minute, HL_HLDATESECOND second, const HL_HLINDEX optimization, int* error_code );
    <DllImport("bmd2.dll", CharSet:=CharSet.Ansi, CallingConvention:=CallingConvention.Cdecl)>
    Private Shared Sub bmd2create(<MarshalAs(UnmanagedType.LPStr)> filename As StringBuilder, ByRef num_segments As UInteger, ByRef num_variables As UInteger, ByRef num_moments As UInteger, ByRef year As UInteger, ByRef month As UInteger, ByRef day As UInteger, ByRef hour As UInteger, ByRef minute As UInteger, ByRef second As UInteger, ByRef optimization As enumOptimization, ByRef handle As UInteger, ByRef errcode As UInteger)
    End Sub

    ' BMD2CALL bmd2open( const char* filename, const HL_HLINDEX optimization, int* error_code );
    <DllImport("bmd2.dll", CharSet:=CharSet.Ansi, CallingConvention:=CallingConvention.Cdecl)>
    Private Shared Sub bmd2open(<MarshalAs(UnmanagedType.LPStr)> filename As StringBuilder, ByRef optimization As enumOptimization, ByRef handle As UInteger, ByRef errcode As UInteger)
    End Sub

    ' BMD2CALL bmd2close( HL_HLHANDLE handle, int* error_code );
    <DllImport("bmd2.dll", CharSet:=CharSet.Ansi, CallingConvention:=CallingConvention.Cdecl)>
    Private Shared Sub bmd2close(ByRef handle As UInteger, ByRef errcode As UInteger)
    End Sub

    ' void bmd2setloglevelthreshold( HL_HLINDEX hl_loglevelthreshold );
    <DllImport("bmd2.dll", CallingConvention:=CallingConvention.Cdecl)>
    Private Shared Sub bmd2setloglevelthreshold(ByRef hl_loglevelthreshold As enumLogLevelThreshold, ByRef errcode As UInteger)
    End Sub

    ' void bmd2getloglevelthreshold( HL_HLINDEX hl_loglevelthreshold );
    <DllImport("bmd2.dll", CallingConvention:=CallingConvention.Cdecl)>
    Private Shared Sub bmd2getloglevelthreshold(ByRef hl_loglevelthreshold As enumLogLevelThreshold)
    End Sub

    ' bmd2setindexbase( HL_HLINDEX base );
    <DllImport("bmd2.dll", CallingConvention:=CallingConvention.Cdecl)>
    Private Shared Sub bmd2setindexbase(ByRef base As enumIndexBase, ByRef errcode As UInteger)
    End Sub

    ' bmd2getindexbase( HL_HLINDEX base );
    <DllImport("bmd2.dll", CallingConvention:=CallingConvention.Cdecl)>
    Private Shared Sub bmd2getindexbase(ByRef base As enumIndexBase)
    End Sub
    
    ' BMD2CALL bmd2setproperty         (const char* key, const char* value, int* error_code);
    <DllImport("bmd2.dll", CharSet:=CharSet.Ansi, CallingConvention:=CallingConvention.Cdecl)>
    Private Shared Sub bmd2setproperty(<MarshalAs(UnmanagedType.LPStr)> key As StringBuilder, <MarshalAs(UnmanagedType.LPStr)> value As StringBuilder, ByRef errcode As UInteger)
    End Sub

    ' BMD2CALL bmd2getproperty         (const char* key, unsigned int buffer_size, char* value, int* error_code);
    <DllImport("bmd2.dll", CharSet:=CharSet.Ansi, CallingConvention:=CallingConvention.Cdecl)>
    Private Shared Sub bmd2getproperty(<MarshalAs(UnmanagedType.LPStr)> key As StringBuilder, ByRef buffer_size As UInteger, <System.Runtime.InteropServices.Out, System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.LPStr)> value As StringBuilder, ByRef errcode As UInteger)
    End Sub

    ' BMD2CALL bmd2getnumproperties    (HL_HLSIZE* num, int* error_code);
    <DllImport("bmd2.dll", CallingConvention:=CallingConvention.Cdecl)>
    Private Shared Sub bmd2getnumproperties(ByRef num As UInteger, ByRef errcode As UInteger)
    End Sub

    ' BMD2CALL bmd2getnthproperty      (int property_index, uint* key_buffer_size, unsigned int* value_buffer_size, char* key, char* value, int* error_code);
    <DllImport("bmd2.dll", CharSet:=CharSet.Ansi, CallingConvention:=CallingConvention.Cdecl)>
    Private Shared Sub bmd2getnthproperty(ByRef property_index As UInteger, ByRef key_buffer_size As UInteger, ByRef value_buffer_size As UInteger, <MarshalAs(UnmanagedType.LPStr)> key As StringBuilder, <System.Runtime.InteropServices.Out, MarshalAs(UnmanagedType.LPStr)> value As StringBuilder, ByRef errcode As UInteger)
    End Sub

    ' BMD2CALL bmd2setmetadata         (HL_HLHANDLE handle, const char* key, const char* value, int* error_code);
    <DllImport("bmd2.dll", CharSet:=CharSet.Ansi, CallingConvention:=CallingConvention.Cdecl)>
    Private Shared Sub bmd2setmetadata(ByRef handle As UInteger, <MarshalAs(UnmanagedType.LPStr)> key As StringBuilder, <MarshalAs(UnmanagedType.LPStr)> value As StringBuilder, ByRef errcode As UInteger)
    End Sub

    ' BMD2CALL bmd2getmetadata         (HL_HLHANDLE handle, const char* key, unsigned int buffer_size, char* value, int* error_code);
    <DllImport("bmd2.dll", CharSet:=CharSet.Ansi, CallingConvention:=CallingConvention.Cdecl)>
    Private Shared Sub bmd2getmetadata(ByRef handle As UInteger, <MarshalAs(UnmanagedType.LPStr)> key As StringBuilder, ByRef buffer_size As UInteger, <MarshalAs(UnmanagedType.LPStr), Out()> value As StringBuilder, ByRef errcode As UInteger)
    End Sub

    ' BMD2CALL bmd2getnummetadata      (HL_HLHANDLE handle, HL_HLSIZE* num, int* error_code);
    <DllImport("bmd2.dll", CallingConvention:=CallingConvention.Cdecl)>
    Private Shared Sub bmd2getnummetadata(ByRef handle As UInteger, ByRef num As UInteger, ByRef errcode As UInteger)
    End Sub

    ' BMD2CALL bmd2getnthmetadata      (HL_HLHANDLE handle, int metadata_index, HL_HLSIZE* key_buffer_size, HL_HLSIZE* value_buffer_size, char* key, char* value, int* error_code);
    <DllImport("bmd2.dll", CharSet:=CharSet.Ansi, CallingConvention:=CallingConvention.Cdecl)>
    Private Shared Sub bmd2getnthmetadata(ByRef handle As UInteger, ByRef metadata_index As UInteger, ByRef key_buffer_size As UInteger, ByRef value_buffer_size As UInteger, <MarshalAs(UnmanagedType.LPStr)> key As StringBuilder, <MarshalAs(UnmanagedType.LPStr), Out()> value As StringBuilder, ByRef errcode As UInteger)
    End Sub

#End Region

    ''' <summary>
    ''' The first moment in the file.
    ''' </summary>
    Public ReadOnly Property SeedMoment As DateTime
        Get
            ' Queried from the engine on every read. The description written into sb is discarded.
            ' The DateTime constructor throws if the engine returns out-of-range date parts.
            Dim mo As UInteger, da As UInteger, yr As UInteger, hr As UInteger, min As UInteger, sec As UInteger
            Dim sb As New StringBuilder(512)

            bmd2getseedmoment(handle, CType(sb.Capacity, UInteger), yr, mo, da, hr, min, sec, sb, errcode)
            If errcode Then Throw New BMD2Exception()

            SeedMoment = New DateTime(yr, mo, da, hr, min, sec)
        End Get
    End Property

    ' BMD2CALL bmd2getseedmoment(HL_HLHANDLE handle, HL_HLSIZE* buffer_size, HL_HLDATEYEAR* year, HL_HLDATEMONTH* month, HL_HLDATEDAY* day, HL_HLDATEHOUR* hour, HL_HLDATEMINUTE* minute, HL_HLDATESECOND* second, char* description, int* error_code);
    <DllImport("bmd2.dll", CharSet:=CharSet.Ansi, CallingConvention:=CallingConvention.Cdecl)>
    Private Shared Sub bmd2getseedmoment(ByRef handle As UInteger, ByRef buffer_size As UInteger, ByRef year As UInteger, ByRef month As UInteger, ByRef day As UInteger, ByRef hour As UInteger, ByRef minute As UInteger, ByRef second As UInteger, <MarshalAs(UnmanagedType.LPStr)> description As StringBuilder, ByRef errcode As UInteger)
    End Sub

    <DllImport("bmd2.dll", CallingConvention:=CallingConvention.Cdecl)>
    Private Shared Sub bmd2getnummoments(ByRef handle As UInteger, ByRef num_moments As UInteger, ByRef errcode As UInteger)
    End Sub

    <DllImport("bmd2.dll", CallingConvention:=CallingConvention.Cdecl)>
    Private Shared Sub bmd2getmoments(ByRef handle As UInteger, ByRef moments As Double(), ByRef errcode As UInteger)
    End Sub

    <DllImport("bmd2.dll", CharSet:=CharSet.Ansi, CallingConvention:=CallingConvention.Cdecl)>
    Private Shared Sub bmd2getnthmoment(ByRef handle As UInteger, ByRef moment_index As UInteger, ByRef buffer_size As UInteger, ByRef year As UInteger, ByRef month As UInteger, ByRef day As UInteger, ByRef hour As UInteger, ByRef minute As UInteger, ByRef second As UInteger, ByRef elapsed_days As Double, <MarshalAs(UnmanagedType.LPStr)> description As StringBuilder, ByRef errcode As UInteger)
    End Sub

    <DllImport("bmd2.dll", CallingConvention:=CallingConvention.Cdecl)>
    Private Shared Sub bmd2getnumsegments(ByRef handle As UInteger, ByRef numsegs As UInteger, ByRef errcode As UInteger)
    End Sub

    <DllImport("bmd2.dll", CallingConvention:=CallingConvention.Cdecl)>
    Private Shared Sub bmd2getnumvariables(ByRef handle As UInteger, ByRef num As UInteger, ByRef errcode As UInteger)
    End Sub

    Private Function RoundDateTime(Original As DateTime) As DateTime
        If Not Original.Millisecond < 500 Then Original = Original.AddSeconds(1)

        Dim dt As New DateTime(Original.Year, Original.Month, Original.Day, Original.Hour, Original.Minute, Original.Second)
        Return dt
    End Function

    Private Function GetDate(TimeValue As Double) As DateTime
        Return RoundDateTime(SeedMoment.AddDays(TimeValue))
    End Function

    ''' <summary>
    ''' Converts a date to days since the seed moment. For example, a seed of 2000-01-01 00:00 and a
    ''' date of 2000-01-02 12:00 give 1.5. The seed is read from the engine on the first call and
    ''' kept for the life of the object, so a file must already be open or created.
    ''' </summary>
    Private Function GetMoment(DateTime As Date) As Double
        Static Seed As Date = SeedMoment

        Return DateTime.Subtract(Seed).TotalDays
    End Function

    ''' <summary>
    ''' Returns DefaultValue for values treated as missing: DBNull, Nothing, an empty string,
    ''' DateTime.MinValue, or any numeric value equal to Single.MinValue once converted to Single,
    ''' numeric strings included. Anything else is returned unchanged.
    ''' </summary>
    Friend Function TestNull(Value As Object, DefaultValue As Object) As Object
        If IsDBNull(Value) OrElse IsNothing(Value) _
            OrElse (TypeOf Value Is String AndAlso String.IsNullOrEmpty(CStr(Value))) _
            OrElse (TypeOf Value Is DateTime AndAlso CDate(Value) = DateTime.MinValue) _
            OrElse (IsNumeric(Value) AndAlso CSng(Value) = Single.MinValue) Then
            Return DefaultValue
        Else
            Return Value
        End If
    End Function

    Public Property Filename As String = ""
    Private handle As UInteger = 0
    ''' <summary>
    ''' Shared by every instance method. Each native call overwrites it, and any nonzero value after
    ''' a call is treated as failure.
    ''' </summary>
    Private errcode As UInteger = 0
    Private isOpen As Boolean = False
    Private isCancelled As Boolean = False
    Private isOpenedOptimized As Boolean = False
    ''' <summary>
    ''' Nothing until moments are first read. GetMoments fills it once, and it is not refreshed
    ''' afterwards.
    ''' </summary>
    Private lstMoments As List(Of DateTime) = Nothing

    ''' <summary>
    ''' Raised to notify subscribers of changes during optimization of the file.
    ''' </summary>
    ''' <param name="Status">Indicates the status of the file's current optimization.</param>
    ''' <param name="PercentComplete">An integer between 0 and 100 indicating, as a percentage, the completion status of the optimization.</param>
    Public Event Progress(Status As String, PercentComplete As Integer)

    ''' <summary>
    ''' Cancels a long-running operation, like optimization of the file.
    ''' </summary>
    Public Sub Cancel()
        ' Only EndFrames checks this flag, and it clears the flag when it sends the cancel request.
        isCancelled = True
    End Sub


    ''' <summary>
    ''' Adds the x64 or x86 folder beside the application, chosen by process bitness, to the Windows
    ''' DLL search path so bmd2.dll is found when the first native call binds. Shared members call
    ''' this too, because they can run before any instance exists. Throws if the folder or the DLL
    ''' is missing, or if SetDllDirectory fails. Off Windows there is no kernel32, and Mono finds the
    ''' engine for bmd2.dll as libbmd2.so beside this assembly, so nothing is set.
    ''' </summary>
    Private Shared Sub SetDLLPath()
        If Environment.OSVersion.Platform <> PlatformID.Win32NT Then Return
        Dim SearchPath As String = My.Application.Info.DirectoryPath & IIf(Environment.Is64BitProcess, "\x64", "\x86")
        Dim TestPath As String = Path.Combine(SearchPath, "bmd2.dll")

        If Not My.Computer.FileSystem.DirectoryExists(SearchPath) OrElse Not My.Computer.FileSystem.FileExists(TestPath) Then
            Throw New Exception("Unable to find BMD2 library: " & TestPath)
        ElseIf Not SetDllDirectory(SearchPath) Then
            Throw New Exception("Unable to set DLL Directory path to " & SearchPath)
        End If
    End Sub


    ''' <summary>
    ''' Creates a new empty file object.
    ''' </summary>
    Public Sub New()
        SetDLLPath()
    End Sub

    ''' <summary>
    ''' Opens an existing BMD2 file.
    ''' </summary>
    ''' <param name="Optimized">Optimizes the file object for access and preloads moment-value offsets. While
    ''' this increases access times, it greatly consumes memory, particularly for files with a large 
    ''' number of moments.</param>
    Public Sub New(Filename As String,
                   Optional ByVal Optimized As Boolean = False)
        SetDLLPath()
        Open(Filename, Optimized)
    End Sub

    ''' <summary>
    ''' Creates a new empty BMD2 file.
    ''' </summary>
    ''' <param name="Filename">File to open.</param>
    ''' <param name="NumSegments">Number of segments (locations).</param>
    ''' <param name="NumVariables">Number of data variables at each segment.</param>
    ''' <param name="NumMoments">Total number of moments.</param>
    ''' <param name="SeedMoment">The earliest moment in the file.</param>
    ''' <param name="Optimization">Optimization mode to use when writing the file. 
    ''' For more information on optimization modes, see the User's Manual.</param>
    Public Sub New(Filename As String, NumSegments As Integer, NumVariables As Integer, NumMoments As Integer, SeedMoment As DateTime, Optimization As enumOptimization)
        SetDLLPath()
        Create(Filename, NumSegments, NumVariables, NumMoments, SeedMoment, Optimization)
    End Sub

    ''' <summary>
    ''' The method used to access the file.
    ''' </summary>
    Public Shared Property FileAccessMethod() As enumFileAccessMethod
        Get
            ' Only the block setting is read. The setter keeps header and block equal, but a
            ' header value set separately through Property is not reflected here. GetProperty(key)
            ' indexes the full property dictionary, so a missing key throws KeyNotFoundException.
            Dim s As String = GetProperty(PROPERTY_BLOCK_ACCESS_METHOD)

            Select Case s
                Case FILE_ACCESS_METHOD_CHUNK_MAPPED
                    Return enumFileAccessMethod.ChunkMapped

                Case FILE_ACCESS_METHOD_MAPPED
                    Return enumFileAccessMethod.Mapped

                Case FILE_ACCESS_METHOD_STDIO
                    Return enumFileAccessMethod.StdIO

                Case Else
                    Throw New ApplicationException("Invalid property value returned for BLOCKACCESSMETHOD")
            End Select
        End Get
        Set(value As enumFileAccessMethod)
            Dim s As String = ""
            Select Case value
                Case enumFileAccessMethod.ChunkMapped
                    s = FILE_ACCESS_METHOD_CHUNK_MAPPED
                Case enumFileAccessMethod.Mapped
                    s = FILE_ACCESS_METHOD_MAPPED
                Case enumFileAccessMethod.StdIO
                    s = FILE_ACCESS_METHOD_STDIO
            End Select

            ' The block setting is written before the header setting, so if the header write
            ' throws, the block setting has already changed.
            [Property](PROPERTY_BLOCK_ACCESS_METHOD) = s
            [Property](PROPERTY_HEADER_ACCESS_METHOD) = s
        End Set
    End Property

    ''' <summary>
    ''' The type of optimization that will occur, if any, when the file
    ''' is closed and optimized by the DLL.
    ''' </summary>
    Public Shared Property OnCloseAlgorithm() As enumOnCloseAlgorithm
        Get
            ' Indexes the full property dictionary. A value other than the two algorithm names
            ' throws ApplicationException.
            Dim s As String = GetProperty(PROPERTY_ONCLOSEALGORITHM)
            Select Case s
                Case ALGORITHM_BY_VARIABLE
                    Return enumOnCloseAlgorithm.ByVariable
                Case ALGORITHM_BY_MOMENT
                    Return enumOnCloseAlgorithm.ByMoment
                Case Else
                    Throw New ApplicationException("Invalid property value returned for ONCLOSEALGORITHM")
            End Select
        End Get
        Set(value As enumOnCloseAlgorithm)
            Dim s As String = ""
            Select Case value
                Case enumOnCloseAlgorithm.ByVariable
                    s = ALGORITHM_BY_VARIABLE
                Case enumOnCloseAlgorithm.ByMoment
                    s = ALGORITHM_BY_MOMENT
            End Select
            [Property](PROPERTY_ONCLOSEALGORITHM) = s
        End Set
    End Property

    ''' <summary>
    ''' Opens an existing BMD2 file.
    ''' </summary>
    ''' <param name="Filename">File to open.</param>
    ''' <param name="Optimized">Optimizes the file object for access and preloads moment-value offsets. While
    ''' this increases access times, it greatly consumes memory, particularly for files with a large 
    ''' number of moments.</param>
    ''' <returns>True if successful.</returns>
    Public Function Open(Filename As String, Optional ByVal Optimized As Boolean = False) As Boolean
        ' Checked here so a missing file gives FileNotFoundException rather than an engine error.
        If Not My.Computer.FileSystem.FileExists(Filename) Then
            Throw New FileNotFoundException("File was not found.", Filename)
        End If

        Dim sb_fname As New StringBuilder(Filename & vbNullChar, 512)
        ' Optimized selects OnRead mode. Otherwise the file opens with no optimization.
        Dim optimization As enumOptimization = IIf(Optimized, enumOptimization.OnRead, enumOptimization.None)
        bmd2open(sb_fname, optimization, handle, errcode)
        If errcode Then Throw New BMD2Exception()

        isOpen = True
        isOpenedOptimized = Optimized
        Me.Filename = Filename
        ' IndexBase is a shared, library-wide setting. Resetting it to Zero makes every index in
        ' this class zero-based, including the literal 0 used for segment 0 and variable 0. It
        ' also changes the base seen by every other instance.
        IndexBase = enumIndexBase.Zero

        ' Failures throw above, so this always returns True.
        Return errcode = enumError.None
    End Function

    ''' <summary>
    ''' Creates a new empty BMD2 file.
    ''' </summary>
    ''' <param name="Filename">File to open.</param>
    ''' <param name="NumSegments">Number of segments (locations).</param>
    ''' <param name="NumVariables">Number of data variables at each segment.</param>
    ''' <param name="NumMoments">Total number of moments.</param>
    ''' <param name="SeedMoment">The earliest moment in the file.</param>
    ''' <param name="Optimization">Optimization mode to use when writing the file.
    ''' For more information on optimization modes, see the User's Manual.</param>
    ''' <returns>True if successful.</returns>
    Public Function Create(Filename As String, NumSegments As Integer, NumVariables As Integer, NumMoments As Integer, SeedMoment As DateTime, Optimization As enumOptimization) As Boolean
        Dim sb_fname As New StringBuilder(Filename & vbNullChar, 512)
        ' CUInt throws OverflowException for a negative count. Only whole seconds of SeedMoment
        ' are passed, so milliseconds are dropped.
        bmd2create(sb_fname, CUInt(NumSegments), CUInt(NumVariables), CUInt(NumMoments), CUInt(SeedMoment.Year), CUInt(SeedMoment.Month), CUInt(SeedMoment.Day), CUInt(SeedMoment.Hour), CUInt(SeedMoment.Minute), CUInt(SeedMoment.Second), Optimization, handle, errcode)
        If errcode Then Throw New BMD2Exception()

        isOpen = True
        isOpenedOptimized = False
        Me.Filename = Filename
        IndexBase = enumIndexBase.Zero

        ' Failures throw above, so this always returns True.
        Return errcode = enumError.None
    End Function

    ''' <summary>
    ''' Closes the currently open BMD2 file.
    ''' </summary>
    ''' <returns>True if successful.</returns>
    Public Function Close() As Boolean
        ' Returns True without calling the engine when no file is open. Engine failures propagate
        ' as BMD2Exception.
        Dim ok As Boolean = False

        Try
            If Not isOpen Then
                Return True
            End If

            bmd2close(handle, errcode)
            If errcode Then Throw New BMD2Exception()

            isOpen = False

        Catch ex As Exception
            Throw

        Finally
            ok = (errcode = enumError.None)
        End Try

        Return ok
    End Function

    Public Function Reopen() As Boolean
        Dim optimized As Boolean = False
        If isOpen Then
            optimized = isOpenedOptimized
            Me.Close()
        End If

        ' optimized keeps the mode the file was last opened with, and is False when no file is
        ' open.
        Return Open(Filename, optimized)

    End Function

    ' BMD2CALL bmd2isoptimized(HL_HLHANDLE handle, bool* is_optimized, int* error_code);
    <DllImport("bmd2.dll", CharSet:=CharSet.Ansi, CallingConvention:=CallingConvention.Cdecl)>
    Private Shared Sub bmd2isoptimized(ByRef handle As UInteger, ByRef isoptimized As UInteger, ByRef errcode As UInteger)
    End Sub

    Public Function IsOptimized() As Boolean
        Dim opt As UInteger = 0
        bmd2isoptimized(handle, opt, errcode)
        If errcode Then Throw New BMD2Exception()

        ' Only an engine value of exactly 1 counts as optimized.
        Return opt = 1
    End Function

    ''' <summary>
    ''' Gets or sets the minimum severity of error that will be logged for the library instance.
    ''' </summary>
    Public Shared Property LogLevelThreshold() As enumLogLevelThreshold
        Get
            ' SetDLLPath runs first because this shared getter may be the first native call in the
            ' process. The native getter reports no error code.
            SetDLLPath()

            Dim result As enumLogLevelThreshold

            bmd2getloglevelthreshold(result)

            Return result
        End Get
        Set(value As enumLogLevelThreshold)
            SetDLLPath()

            Dim errcode As UInteger
            bmd2setloglevelthreshold(value, errcode)
            If errcode Then Throw New BMD2Exception()
        End Set
    End Property

    ''' <summary>
    ''' Gets or sets the index base for this library instance.
    ''' </summary>
    Public Shared Property IndexBase As enumIndexBase
        Get
            ' SetDLLPath runs first for the same reason as in LogLevelThreshold.
            SetDLLPath()

            Dim result As enumIndexBase
            bmd2getindexbase(result)

            Return result
        End Get
        Set(value As enumIndexBase)
            SetDLLPath()

            Dim errcode As UInteger
            bmd2setindexbase(value, errcode)
            If errcode Then Throw New BMD2Exception()
        End Set
    End Property

    ''' <summary>
    ''' Properties to apply to the library instance or to BMD2 files it opens.
    ''' </summary>
    Public Shared WriteOnly Property [Property](Key As String) As String
        Set(value As String)
            ' This is a library-wide setting, not a per-file one. errcode is a local because
            ' shared members cannot use the instance field.
            SetDLLPath()

            Dim errcode As UInteger

            Dim sb_key As New StringBuilder(Key & vbNullChar, 512)
            Dim sb_value As New StringBuilder(value & vbNullChar, 512)

            bmd2setproperty(sb_key, sb_value, errcode)

            If errcode Then Throw New BMD2Exception()
        End Set
    End Property

    ''' <summary>
    ''' Reads every library property into a new dictionary on each access, so indexing it for one
    ''' key still enumerates them all. A repeated key makes Dictionary.Add throw ArgumentException.
    ''' </summary>
    Public Shared ReadOnly Property GetProperty() As Dictionary(Of String, String)
        Get
            SetDLLPath()

            Dim result As New Dictionary(Of String, String)
            Dim num As UInteger, errcode As UInteger

            bmd2getnumproperties(num, errcode)
            If errcode Then Throw New BMD2Exception()

            ' num is UInteger. With num = 0, num - 1 is -1, which cannot convert to the UInteger
            ' loop variable and would throw OverflowException instead of skipping the loop.
            If num > 0 Then

                For i As UInteger = 0 To num - 1
                    Dim key_buffer_size As New StringBuilder(512)
                    Dim value_buffer_size As New StringBuilder(512)

                    bmd2getnthproperty(i, CUInt(key_buffer_size.Capacity), CUInt(value_buffer_size.Capacity), key_buffer_size, value_buffer_size, errcode)
                    If errcode Then Throw New BMD2Exception()

                    result.Add(key_buffer_size.ToString, value_buffer_size.ToString)
                Next
            End If

            Return result
        End Get
    End Property

    ''' <summary>
    ''' Metadata collection for this file.
    ''' </summary>
    Public ReadOnly Property MetaData() As Dictionary(Of String, String)
        Get
            Dim result As New Dictionary(Of String, String)
            Dim nummetadata As UInteger

            bmd2getnummetadata(handle, nummetadata, errcode)
            If errcode Then Throw New BMD2Exception

            ' Same zero guard as in GetProperty, because nummetadata is UInteger.
            If nummetadata > 0 Then
                For i As UInteger = 0 To nummetadata - 1
                    Dim size_key As New StringBuilder(512)
                    Dim size_value As New StringBuilder(512)

                    bmd2getnthmetadata(handle, i, CUInt(size_key.Capacity), CUInt(size_value.Capacity), size_key, size_value, errcode)
                    If errcode Then Throw New BMD2Exception

                    result.Add(size_key.ToString, size_value.ToString)
                Next
            End If

            Return result
        End Get
    End Property

    Public WriteOnly Property MetaData(Key As String) As String
        Set(value As String)
            Dim sb_key As New StringBuilder(Key & vbNullChar, 512)
            Dim sb_value As New StringBuilder(value & vbNullChar, 512)

            bmd2setmetadata(handle, sb_key, sb_value, errcode)
            If errcode Then Throw New BMD2Exception()
        End Set
    End Property

    Public ReadOnly Property NumSegments As Integer
        Get
            Dim num As UInteger = 0

            bmd2getnumsegments(handle, num, errcode)
            If errcode Then Throw New BMD2Exception()

            Return num
        End Get
    End Property

    Public ReadOnly Property NumVariables As Integer
        Get
            Dim num As UInteger = 0

            bmd2getnumvariables(handle, num, errcode)
            If errcode Then Throw New BMD2Exception()

            Return num
        End Get
    End Property

    ''' <summary>
    ''' Counted from the cached moment list. The first access loads every moment from the engine.
    ''' </summary>
    Public ReadOnly Property NumMoments As Integer
        Get
            GetMoments()
            Return lstMoments.Count
        End Get
    End Property

    Public ReadOnly Property NthMoment(MomentIndex As Integer) As DateTime
        Get
            GetMoments()
            Return Moments(MomentIndex)
        End Get
    End Property

    ''' <summary>
    ''' The cached list itself is returned, so changes a caller makes to it change what NumMoments
    ''' and NthMoment report.
    ''' </summary>
    Public ReadOnly Property Moments As List(Of DateTime)
        Get
            GetMoments()
            Return lstMoments
        End Get
    End Property

    ''' <summary>
    ''' Loads every moment once per object. Each moment is the seed moment plus the elapsed days the
    ''' engine reports, and the calendar parts and description it returns are not used. For example,
    ''' a seed of 2000-01-01 00:00 and 0.25 elapsed days give 2000-01-01 06:00.
    ''' </summary>
    Private Sub GetMoments()
        If lstMoments Is Nothing Then

            Dim num As UInteger = 0

            Dim lst As New List(Of DateTime)

            bmd2getnummoments(handle, num, errcode)
            If errcode Then Throw New BMD2Exception()

            For i As Integer = 0 To CInt(num) - 1

                Dim sb As New StringBuilder(512)
                Dim mm As UInteger, dd As UInteger, yyyy As UInteger, hh As UInteger, nn As UInteger, ss As UInteger
                Dim ed As Double = 0

                bmd2getnthmoment(handle, CUInt(i), CUInt(sb.Capacity), yyyy, mm, dd, hh, nn, ss, ed, sb, errcode)
                If errcode Then Throw New BMD2Exception()

                ' SeedMoment is fetched from the engine again on every pass.
                lst.Add(SeedMoment.AddDays(ed))

            Next

            lstMoments = lst

        End If
    End Sub

    ' BMD2CALL bmd2getsegindexbyname   (HL_HLHANDLE handle, const char* segname, HL_HLINDEX* segment_index, int* error_code);
    <DllImport("bmd2.dll", CharSet:=CharSet.Ansi, CallingConvention:=CallingConvention.Cdecl)>
    Private Shared Sub bmd2getsegindexbyname(ByRef handle As UInteger, <MarshalAs(UnmanagedType.LPStr)> segname As StringBuilder, ByRef segment_index As UInteger, ByRef errcode As UInteger)
    End Sub

    ' BMD2CALL bmd2setsegmentmetadata  (HL_HLHANDLE handle, HL_HLINDEX segment_index, const char* key, const char* value, int* error_code);
    <DllImport("bmd2.dll", CharSet:=CharSet.Ansi, CallingConvention:=CallingConvention.Cdecl)>
    Private Shared Sub bmd2setsegmentmetadata(ByRef handle As UInteger, ByRef segment_index As UInteger, <MarshalAs(UnmanagedType.LPStr)> key As StringBuilder, <MarshalAs(UnmanagedType.LPStr)> value As StringBuilder, ByRef errcode As UInteger)
    End Sub

    ' BMD2CALL bmd2getsegmentmetadata  (HL_HLHANDLE handle, HL_HLINDEX segment_index, const char* key, unsigned int buffer_size, char* value, int* error_code);
    <DllImport("bmd2.dll", CharSet:=CharSet.Ansi, CallingConvention:=CallingConvention.Cdecl)>
    Private Shared Sub bmd2getsegmentmetadata(ByRef handle As UInteger, ByRef segment_index As UInteger, ByRef buffer_size As UInteger, <MarshalAs(UnmanagedType.LPStr)> key As StringBuilder, <MarshalAs(UnmanagedType.LPStr), Out> value As StringBuilder, ByRef errcode As UInteger)
    End Sub

    ' BMD2CALL bmd2getnumsegmentmetadata         (HL_HLHANDLE handle, HL_HLINDEX segment_index, HL_HLSIZE* num, int* error_code);
    <DllImport("bmd2.dll", CallingConvention:=CallingConvention.Cdecl)>
    Private Shared Sub bmd2getnumsegmentmetadata(ByRef handle As UInteger, ByRef segment_index As UInteger, ByRef num As UInteger, ByRef errcode As UInteger)
    End Sub

    ' BMD2CALL bmd2getnthsegmentmetadata         (HL_HLHANDLE handle, HL_HLINDEX segment_index, int metadata_index, HL_HLSIZE* key_buffer_size, HL_HLSIZE* value_buffer_size, char* key, char* value, int* error_code);
    <DllImport("bmd2.dll", CharSet:=CharSet.Ansi, CallingConvention:=CallingConvention.Cdecl)>
    Private Shared Sub bmd2getnthsegmentmetadata(ByRef handle As UInteger, ByRef segment_index As UInteger, ByRef metadata_index As UInteger, ByRef key_buffer_size As UInteger, ByRef value_buffer_size As UInteger, <MarshalAs(UnmanagedType.LPStr)> key As StringBuilder, <MarshalAs(UnmanagedType.LPStr), Out> value As StringBuilder, ByRef errcode As UInteger)
    End Sub

    ''' <summary>
    ''' Returns the position of a metadata key, or -1 when the key is absent. Keys are read from
    ''' segment 0 once and cached for the life of the object, so every segment is assumed to carry
    ''' the same keys in the same order. A -1 passed on to SegmentMetaData(index, MetadataIndex)
    ''' makes CUInt throw OverflowException.
    ''' </summary>
    Public Function SegmentMetadataIndex(MetadataKey As String) As Integer
        Static lstKeys As List(Of String) = Nothing

        If lstKeys Is Nothing Then
            lstKeys = New List(Of String)
            Dim nummeta As UInteger = 0

            bmd2getnumsegmentmetadata(handle, 0, nummeta, errcode)
            If errcode Then Throw New BMD2Exception()

            ' Same zero guard, because nummeta is UInteger.
            If nummeta > 0 Then
                For i As UInteger = 0 To nummeta - 1
                    Dim sbKey As New StringBuilder(512)
                    Dim sbValue As New StringBuilder(512)

                    bmd2getnthsegmentmetadata(handle, 0, i, CUInt(sbKey.Capacity), CUInt(sbValue.Capacity), sbKey, sbValue, errcode)
                    If errcode Then Throw New BMD2Exception()

                    lstKeys.Add(sbKey.ToString)
                Next
            End If
        End If

        Return lstKeys.IndexOf(MetadataKey)
    End Function

    ''' <summary>
    ''' A repeated key from the engine makes Dictionary.Add throw ArgumentException.
    ''' </summary>
    Public ReadOnly Property SegmentMetaData(SegmentIndex As Integer) As Dictionary(Of String, String)
        Get
            Dim lst As New Dictionary(Of String, String)
            Dim nummeta As UInteger = 0

            bmd2getnumsegmentmetadata(handle, CUInt(SegmentIndex), nummeta, errcode)
            If errcode Then Throw New BMD2Exception()

            If nummeta > 0 Then
                For i As UInteger = 0 To nummeta - 1
                    Dim sbKey As New StringBuilder(512)
                    Dim sbValue As New StringBuilder(512)

                    bmd2getnthsegmentmetadata(handle, CUInt(SegmentIndex), i, CUInt(sbKey.Capacity), CUInt(sbValue.Capacity), sbKey, sbValue, errcode)
                    If errcode Then Throw New BMD2Exception()

                    lst.Add(sbKey.ToString, sbValue.ToString)
                Next
            End If

            Return lst
        End Get
    End Property

    Public ReadOnly Property SegmentMetaData(SegmentIndex As Integer, MetadataIndex As Integer) As String
        Get
            Dim sbKey As New StringBuilder(512)
            Dim sbValue As New StringBuilder(512)

            bmd2getnthsegmentmetadata(handle, CUInt(SegmentIndex), CUInt(MetadataIndex), CUInt(sbKey.Capacity), CUInt(sbValue.Capacity), sbKey, sbValue, errcode)
            If errcode Then Throw New BMD2Exception()

            Return sbValue.ToString
        End Get
    End Property


    Public WriteOnly Property SegmentMetaData(SegmentIndex As Integer, Key As String) As String
        Set(value As String)
            Dim sb_key As New StringBuilder(Key & vbNullChar, 512)
            Dim sb_value As New StringBuilder(value & vbNullChar, 512)

            bmd2setsegmentmetadata(handle, CUInt(SegmentIndex), sb_key, sb_value, errcode)
            If errcode Then Throw New BMD2Exception()
        End Set
    End Property

    ''' <summary>
    ''' Same caching as SegmentMetadataIndex, but the key order comes from variable 0 and applies to
    ''' every variable.
    ''' </summary>
    Public Function VariableMetadataIndex(MetadataKey As String) As Integer
        Static lstKeys As List(Of String) = Nothing

        If lstKeys Is Nothing Then
            lstKeys = New List(Of String)
            Dim nummeta As UInteger = 0

            bmd2getnumvariablemetadata(handle, 0, nummeta, errcode)
            If errcode Then Throw New BMD2Exception()

            If nummeta > 0 Then
                For i As UInteger = 0 To nummeta - 1
                    Dim sbKey As New StringBuilder(512)
                    Dim sbValue As New StringBuilder(512)

                    bmd2getnthvariablemetadata(handle, 0, i, CUInt(sbKey.Capacity), CUInt(sbValue.Capacity), sbKey, sbValue, errcode)
                    If errcode Then Throw New BMD2Exception()

                    lstKeys.Add(sbKey.ToString)
                Next
            End If
        End If

        Return lstKeys.IndexOf(MetadataKey)
    End Function

    ''' <summary>
    ''' A repeated key from the engine makes Dictionary.Add throw ArgumentException.
    ''' </summary>
    Public ReadOnly Property VariableMetaData(VariableIndex As Integer) As Dictionary(Of String, String)
        Get
            Dim lst As New Dictionary(Of String, String)
            Dim nummeta As UInteger = 0

            bmd2getnumvariablemetadata(handle, CUInt(VariableIndex), nummeta, errcode)
            If errcode Then Throw New BMD2Exception()

            If nummeta > 0 Then
                For i As UInteger = 0 To nummeta - 1
                    Dim sbKey As New StringBuilder(512)
                    Dim sbValue As New StringBuilder(512)

                    bmd2getnthvariablemetadata(handle, CUInt(VariableIndex), i, CUInt(sbKey.Capacity), CUInt(sbValue.Capacity), sbKey, sbValue, errcode)
                    If errcode Then Throw New BMD2Exception()

                    lst.Add(sbKey.ToString, sbValue.ToString)
                Next
            End If

            Return lst
        End Get
    End Property

    Public ReadOnly Property VariableMetaData(VariableIndex As Integer, MetadataIndex As Integer) As String
        Get
            Dim sbKey As New StringBuilder(512)
            Dim sbValue As New StringBuilder(512)

            bmd2getnthvariablemetadata(handle, CUInt(VariableIndex), CUInt(MetadataIndex), CUInt(sbKey.Capacity), CUInt(sbValue.Capacity), sbKey, sbValue, errcode)
            If errcode Then Throw New BMD2Exception()

            Return sbValue.ToString
        End Get
    End Property
    Public WriteOnly Property VariableMetaData(VariableIndex As Integer, Key As String) As String
        Set(value As String)
            Dim sb_key As New StringBuilder(Key & vbNullChar, 512)
            Dim sb_value As New StringBuilder(value & vbNullChar, 512)
            bmd2setvariablemetadata(handle, CUInt(VariableIndex), sb_key, sb_value, errcode)
            If errcode Then Throw New BMD2Exception()
        End Set
    End Property

    <DllImport("bmd2.dll", CharSet:=CharSet.Ansi, CallingConvention:=CallingConvention.Cdecl)>
    Private Shared Sub bmd2getvarindexbyname(ByRef handle As UInteger, <MarshalAs(UnmanagedType.LPStr)> varname As StringBuilder, ByRef var_index As UInteger, ByRef errcode As UInteger)
    End Sub

    ' BMD2CALL bmd2setvariablemetadata (HL_HLHANDLE handle, HL_HLINDEX variable_index, const char* key, const char* value, int* error_code);
    <DllImport("bmd2.dll", CharSet:=CharSet.Ansi, CallingConvention:=CallingConvention.Cdecl)>
    Private Shared Sub bmd2setvariablemetadata(ByRef handle As UInteger, ByRef variable_index As UInteger, <MarshalAs(UnmanagedType.LPStr)> key As StringBuilder, <MarshalAs(UnmanagedType.LPStr)> value As StringBuilder, ByRef errcode As UInteger)
    End Sub

    ' BMD2CALL bmd2getvariablemetadata (HL_HLHANDLE handle, HL_HLINDEX variable_index, const char* key, unsigned int buffer_size, char* value, int* error_code);
    <DllImport("bmd2.dll", CharSet:=CharSet.Ansi, CallingConvention:=CallingConvention.Cdecl)>
    Private Shared Sub bmd2getvariablemetadata(ByRef handle As UInteger, ByRef variable_index As UInteger, ByRef buffer_size As UInteger, <MarshalAs(UnmanagedType.LPStr)> key As StringBuilder, <MarshalAs(UnmanagedType.LPStr), Out> value As StringBuilder, ByRef errcode As UInteger)
    End Sub

    ' BMD2CALL bmd2getnumvariablemetadata         (HL_HLHANDLE handle, HL_HLINDEX variable_index, HL_HLSIZE* num, int* error_code);
    <DllImport("bmd2.dll", CallingConvention:=CallingConvention.Cdecl)>
    Private Shared Sub bmd2getnumvariablemetadata(ByRef handle As UInteger, ByRef variable_index As UInteger, ByRef num As UInteger, ByRef errcode As UInteger)
    End Sub

    ' BMD2CALL bmd2getnthvariablemetadata         (HL_HLHANDLE handle, HL_HLINDEX variable_index, int metadata_index, HL_HLSIZE* key_buffer_size, HL_HLSIZE* value_buffer_size, char* key, char* value, int* error_code);
    <DllImport("bmd2.dll", CharSet:=CharSet.Ansi, CallingConvention:=CallingConvention.Cdecl)>
    Private Shared Sub bmd2getnthvariablemetadata(ByRef handle As UInteger, ByRef variable_index As UInteger, ByRef metadata_index As UInteger, ByRef key_buffer_size As UInteger, ByRef value_buffer_size As UInteger, <MarshalAs(UnmanagedType.LPStr)> key As StringBuilder, <MarshalAs(UnmanagedType.LPStr), Out> value As StringBuilder, ByRef errcode As UInteger)
    End Sub

    ''' <summary>
    ''' Looks up a segment after turning NBSP back into spaces, so names from SegmentName can be
    ''' passed straight back. An engine error returns -1 instead of throwing.
    ''' </summary>
    Public ReadOnly Property SegmentIndex(Name As String) As Integer
        Get
            Dim sb As New StringBuilder(ReplaceNBSP(Name) & vbNullChar, 512)
            Dim index As UInteger = 0

            bmd2getsegindexbyname(handle, sb, index, errcode)
            If errcode Then Return -1

            Return index
        End Get
    End Property

    ''' <summary>
    ''' Same lookup as SegmentIndex, for variables. An engine error returns -1.
    ''' </summary>
    Public ReadOnly Property VariableIndex(Name As String) As Integer
        Get
            Dim sb As New StringBuilder(ReplaceNBSP(Name) & vbNullChar, 512)
            Dim index As UInteger = 0
            bmd2getvarindexbyname(handle, sb, index, errcode)
            If errcode Then Return -1

            Return index
        End Get
    End Property

    ''' <summary>
    ''' Maps a moment to the index of the nearest stored moment. A moment before the first or after
    ''' the last is clamped to index 0 or NumMoments - 1. The moment array is copied once per object
    ''' on first use. Array.BinarySearch needs it in ascending order. An empty file makes arr(0)
    ''' throw IndexOutOfRangeException.
    ''' </summary>
    Public ReadOnly Property MomentIndex(Moment As DateTime) As Integer
        Get
            Static arr As DateTime() = Nothing

            If arr Is Nothing Then
                arr = Me.Moments.ToArray
            End If

            If Moment < arr(0) Then
                Return 0
            ElseIf Moment > arr(NumMoments - 1) Then
                Return NumMoments - 1
            End If

            Dim result As Integer = Array.BinarySearch(arr, 0, NumMoments, Moment)

            If result < 0 Then
                ' A negative BinarySearch result is the bitwise complement of the index of the
                ' first larger element, and Xor -1 recovers that index. For moments 00:00, 01:00
                ' and 02:00, searching 01:20 returns -3, which becomes 2.
                result = result Xor -1
            End If

            ' After the clamps above, the index can be 0 only on an exact match with the first
            ' moment. The neighbour check then picks the nearer of the two moments around the
            ' search value, and ties keep the later one. With neighbours 01:00 and 02:00, 01:20
            ' moves back to 1, but 01:30 stays at 2.
            If result > NumMoments - 1 Then
                Return NumMoments - 1
            ElseIf result > 0 Then
                ' if it's closer to the previous record, back it up
                If System.Math.Abs(Moment.Subtract(arr(result - 1)).TotalDays) < System.Math.Abs(Moment.Subtract(arr(result)).TotalDays) Then
                    result -= 1
                End If
            End If

            Return result

        End Get
    End Property

    ''' <summary>
    ''' NAME is located through the key order cached from segment 0. The getter marks edge spaces
    ''' with NBSP, and the setter removes them again.
    ''' </summary>
    Public Property SegmentName(index As Integer) As String
        Get
            Dim s As String = SegmentMetaData(index, SegmentMetadataIndex(METADATA_SEGMENT_NAME))
            Return ReplaceSpaces(s)
        End Get
        Set(value As String)
            SegmentMetaData(index, METADATA_SEGMENT_NAME) = ReplaceNBSP(value)
        End Set
    End Property

    ''' <summary>
    ''' One NAME lookup per segment, in index order.
    ''' </summary>
    Public ReadOnly Property SegmentNames As List(Of String)
        Get
            SegmentNames = New List(Of String)

            For i As Integer = 0 To Me.NumSegments - 1
                SegmentNames.Add(SegmentName(i))
            Next
        End Get
    End Property

    ''' <summary>
    ''' NAME is located through the key order cached from variable 0. Spaces are handled as in
    ''' SegmentName.
    ''' </summary>
    Public Property VariableName(index As Integer) As String
        Get
            Dim s As String = VariableMetaData(index, VariableMetadataIndex(METADATA_VARIABLE_NAME))
            Return ReplaceSpaces(s)
        End Get
        Set(value As String)
            VariableMetaData(index, METADATA_VARIABLE_NAME) = ReplaceNBSP(value)
        End Set
    End Property

    ''' <summary>
    ''' One NAME lookup per variable, in index order.
    ''' </summary>
    Public ReadOnly Property VariableNames As List(Of String)
        Get
            VariableNames = New List(Of String)

            For i As Integer = 0 To Me.NumVariables - 1
                VariableNames.Add(VariableName(i))
            Next
        End Get
    End Property

    ''' <summary>
    ''' Only the leading and trailing runs of spaces become NBSP, and inner spaces are kept. For
    ''' example, "  A B " becomes "··A B·". An all-space string becomes all NBSP, because the second
    ''' loop stops at the first NBSP. Nothing or an empty string gives an empty string.
    ''' </summary>
    Private Function ReplaceSpaces(s As String) As String
        s = TestNull(s, "")

        Dim c As Char() = s.ToCharArray

        For I As Integer = 0 To s.Length - 1
            If c(I) = " " Then
                c(I) = NBSP
            Else
                Exit For
            End If
        Next

        For I As Integer = s.Length - 1 To 0 Step -1
            If c(I) = " " Then
                c(I) = NBSP
            Else
                Exit For
            End If
        Next

        Return New String(c)

    End Function

    ''' <summary>
    ''' Reverses ReplaceSpaces before a name goes to the engine. Every NBSP is replaced, not just
    ''' leading and trailing ones. s must not be Nothing.
    ''' </summary>
    Private Function ReplaceNBSP(s As String) As String
        Return s.Replace(NBSP, " ")
    End Function

    ''' <summary>
    ''' A missing UNITS key leaves s as Nothing, which TestNull turns into an empty string.
    ''' </summary>
    Public Property VariableUnits(index As Integer) As String
        Get
            Dim s As String = ""
            VariableMetaData(index).TryGetValue(METADATA_VARIABLE_UNITS, s)
            Return TestNull(s, "")
        End Get
        Set(value As String)
            VariableMetaData(index, METADATA_VARIABLE_UNITS) = value
        End Set
    End Property

    <DllImport("bmd2.dll", CharSet:=CharSet.Ansi, CallingConvention:=CallingConvention.Cdecl)>
    Private Shared Sub bmd2setnextframe(ByRef handle As UInteger, ByRef moment As Double, data As Single(,), ByRef errcode As UInteger)
    End Sub

    <DllImport("bmd2.dll", CharSet:=CharSet.Ansi, CallingConvention:=CallingConvention.Cdecl)>
    Private Shared Sub bmd2getdataattime(ByRef handle As UInteger, ByRef moment_index As UInteger, ByRef moment As Double, data As Single(,), ByRef errcode As UInteger)
    End Sub

    <DllImport("bmd2.dll", CharSet:=CharSet.Ansi, CallingConvention:=CallingConvention.Cdecl)>
    Private Shared Sub bmd2getdataovertime(ByRef handle As UInteger, ByRef segment_index As UInteger, ByRef variable_index As UInteger, data_x As Double(), data_y As Single(), ByRef errcode As UInteger)
    End Sub

    <DllImport("bmd2.dll", CharSet:=CharSet.Ansi, CallingConvention:=CallingConvention.Cdecl)>
    Private Shared Sub bmd2getdataoversegment(ByRef handle As UInteger, ByRef variable_index As UInteger, ByRef moment_index As UInteger, <MarshalAs(UnmanagedType.LPStr)> domain_metadata_key As StringBuilder, <MarshalAs(UnmanagedType.LPStr)> segment_filter As StringBuilder, data_x As Single(), data_y As Single(), ByRef num_matching_segments As UInteger, ByRef errcode As UInteger)
    End Sub

    <DllImport("bmd2.dll", CharSet:=CharSet.Ansi, CallingConvention:=CallingConvention.Cdecl)>
    Private Shared Sub bmd2beginframes(ByRef handle As UInteger, ByRef errcode As UInteger)
    End Sub

    <DllImport("bmd2.dll", CharSet:=CharSet.Ansi, CallingConvention:=CallingConvention.Cdecl)>
    Private Shared Sub bmd2endframes(ByRef handle As UInteger, ByRef errcode As UInteger)
    End Sub

    <DllImport("bmd2.dll", CharSet:=CharSet.Ansi, CallingConvention:=CallingConvention.Cdecl)>
    Private Shared Sub bmd2canceloptimization(ByRef handle As UInteger, ByRef errcode As UInteger)
    End Sub

    <DllImport("bmd2.dll", CharSet:=CharSet.Ansi, CallingConvention:=CallingConvention.Cdecl)>
    Private Shared Sub bmd2getprogress(ByRef handle As UInteger, ByRef progress As UInteger, ByRef errcode As UInteger)
    End Sub

    ''' <summary>
    ''' Writes one frame for the given moment. Data is indexed (variable, segment), so it must be
    ''' NumVariables by NumSegments. A .NET rectangular array is laid out row-major, so element (v,
    ''' s) sits at offset v * NumSegments + s in the buffer the engine receives. For example, (2, 4)
    ''' with 10 segments is offset 24.
    ''' </summary>
    Public Sub SetNextFrame(DateTime As Date, Data As Single(,))
        ' Both counts are read from the engine on the first call and kept for the life of the
        ' object. Later calls check Data against these cached values.
        Static numseg As Integer = Me.NumSegments
        Static numvar As Integer = Me.NumVariables

        ' The moment goes to the engine as days since SeedMoment. For example, 36 hours after the
        ' seed gives 1.5.
        Dim dblMoment As Double = GetMoment(DateTime)

        ' The check runs before the native call, so a wrongly shaped array never reaches the
        ' engine.
        If Data.GetLength(0) <> numvar OrElse Data.GetLength(1) <> numseg Then
            Throw New ApplicationException("Invalid array dimensions passed to SetNextFrame.")
        End If

        bmd2setnextframe(handle, dblMoment, Data, errcode)
        If errcode Then Throw New BMD2Exception()
    End Sub

    Public Sub BeginFrames()
        bmd2beginframes(handle, errcode)
        If errcode Then Throw New BMD2Exception()
    End Sub

    ''' <summary>
    ''' Blocks while the engine optimizes the file, polling progress every 100 ms and raising
    ''' Progress on each pass. The loop ends only when the engine reports exactly 100, when Cancel
    ''' has been called, or when the engine reports an error, which throws. Progress is raised on
    ''' this thread, so a handler can call Cancel and the request is seen on the next pass.
    ''' </summary>
    Public Sub EndFrames()
        Dim i As Integer

        ' Progress at 0 is raised before bmd2endframes, so subscribers hear of the start even if
        ' that call takes long or throws.
        RaiseEvent Progress("Optimizing file...", 0)

        bmd2endframes(handle, errcode)
        If errcode Then Throw New BMD2Exception()

        i = 0

        Dim progressPercent As UInteger

        Do
            If isCancelled Then
                ' The cancel request is sent once, and the loop exits without waiting for further
                ' progress.
                isCancelled = False
                bmd2canceloptimization(handle, errcode)
                If errcode Then Throw New BMD2Exception()
                Exit Do
            Else
                bmd2getprogress(handle, progressPercent, errcode)
                If errcode Then Throw New BMD2Exception()
                If progressPercent <> i Then
                    i = progressPercent
                End If
            End If

            ' Progress is raised after every wait, even when the percentage has not changed.
            System.Threading.Thread.Sleep(100)

            RaiseEvent Progress("Optimizing file...", i)
        Loop Until i = 100
    End Sub

    ''' <summary>
    ''' Returns a new NumVariables by NumSegments array filled by the engine, indexed (variable,
    ''' segment) as in SetNextFrame.
    ''' </summary>
    Public ReadOnly Property DataAtTime(MomentIndex As Integer) As Single(,)
        Get
            ' A negative MomentIndex throws OverflowException on this conversion to UInteger.
            Dim HL_MomentIdx As UInteger = MomentIndex
            Dim HL_moment As Double = 0
            Dim HL_data As Single(,) = New Single(NumVariables - 1, NumSegments - 1) {}

            bmd2getdataattime(handle, HL_MomentIdx, HL_moment, HL_data, errcode)
            If errcode Then Throw New BMD2Exception()

            Return HL_data
        End Get
    End Property

    ''' <summary>
    ''' One buffer slot per moment. The first access to NumMoments loads the moment cache. The
    ''' elapsed-day values the engine writes into HL_dataX are not returned.
    ''' </summary>
    Public Function DataOverTime(SegmentIndex As Integer, VariableIndex As Integer) As Single()
        Dim HL_dataX As Double() = New Double(NumMoments - 1) {}
        Dim HL_DataY As Single() = New Single(NumMoments - 1) {}

        bmd2getdataovertime(handle, CUInt(SegmentIndex), CUInt(VariableIndex), HL_dataX, HL_DataY, errcode)
        If errcode Then Throw New BMD2Exception()

        Return HL_DataY
    End Function

    ''' <summary>
    ''' Both buffers are sized for every segment, and only the first num_matching_segments entries
    ''' are read. Results are keyed by the domain value, so Dictionary.Add throws ArgumentException
    ''' if two matching segments share one.
    ''' </summary>
    Public Function DataOverSegment(VariableIndex As Integer, MomentIndex As Integer, DomainMetadataKey As String, SegmentFilter As String) As Dictionary(Of Single, Single)
        Dim HL_dataX As Single() = New Single(NumSegments - 1) {}
        Dim HL_DataY As Single() = New Single(NumSegments - 1) {}

        Dim sb_domainMetadataKey As New StringBuilder(DomainMetadataKey & vbNullChar, 512)
        Dim sb_segmentFilter As New StringBuilder(SegmentFilter & vbNullChar, 512)
        Dim num_matching_segments As UInteger

        bmd2getdataoversegment(handle, CUInt(VariableIndex), CUInt(MomentIndex), sb_domainMetadataKey, sb_segmentFilter, HL_dataX, HL_DataY, num_matching_segments, errcode)
        If errcode Then Throw New BMD2Exception()

        Dim result As New Dictionary(Of Single, Single)

        For i As Integer = 0 To CInt(num_matching_segments) - 1
            result.Add(HL_dataX(i), HL_DataY(i))
        Next

        Return result

    End Function

    ' bmd2getminmaxforvariable(HL_HLHANDLE handle, HL_HLINDEX variable_index, HL_FLOAT32* min, HL_FLOAT32* max, int* error_code);
    <DllImport("bmd2.dll", CallingConvention:=CallingConvention.Cdecl)>
    Private Shared Sub bmd2getminmaxforvariable(ByRef handle As UInteger, ByRef variable_index As UInteger, ByRef min As Single, ByRef max As Single, ByRef errcode As UInteger)
    End Sub

    ' bmd2getminmaxforsegvar(HL_HLHANDLE handle, HL_HLINDEX segment_index, HL_HLINDEX variable_index, HL_FLOAT32* min, HL_FLOAT32* max, int* error_code);
    <DllImport("bmd2.dll", CallingConvention:=CallingConvention.Cdecl)>
    Private Shared Sub bmd2getminmaxforsegvar(ByRef handle As UInteger, ByRef segment_index As UInteger, ByRef variable_index As UInteger, ByRef min As Single, ByRef max As Single, ByRef errcode As UInteger)
    End Sub


    Public Sub MinMaxForVariable(VariableIndex As Integer, ByRef Min As Single, ByRef Max As Single)
        bmd2getminmaxforvariable(handle, CUInt(VariableIndex), Min, Max, errcode)
        If errcode Then Throw New BMD2Exception()
    End Sub

    Public Sub MinMaxForSegVar(SegmentIndex As Integer, VariableIndex As Integer, ByRef Min As Single, ByRef Max As Single)
        bmd2getminmaxforsegvar(handle, CUInt(SegmentIndex), CUInt(VariableIndex), Min, Max, errcode)
        If errcode Then Throw New BMD2Exception()
    End Sub

    ''' <summary>
    ''' Builds one row per segment. The first pass collects the union of metadata keys as String
    ''' columns, in first-seen order, so segments with differing keys still fit. A key a segment
    ''' lacks is left as DBNull. Each segment's metadata is read from the engine twice.
    ''' </summary>
    Public Function GetSegmentTable() As Data.DataTable
        Dim t As New Data.DataTable
        Dim lstCols As New List(Of String)

        For i As Integer = 0 To NumSegments - 1

            For Each kvp As KeyValuePair(Of String, String) In SegmentMetaData(i)
                If Not lstCols.Contains(kvp.Key) Then
                    lstCols.Add(kvp.Key)
                End If
            Next

        Next

        For Each s As String In lstCols
            t.Columns.Add(s, GetType(String))
        Next

        For i As Integer = 0 To NumSegments - 1
            Dim row As Data.DataRow = t.NewRow

            For Each kvp As KeyValuePair(Of String, String) In SegmentMetaData(i)
                row(kvp.Key) = kvp.Value
            Next

            t.Rows.Add(row)

        Next

        Return t
    End Function

    ''' <summary>
    ''' Same layout as GetSegmentTable, with one row per variable and each variable's metadata read
    ''' twice.
    ''' </summary>
    Public Function GetVariableTable() As Data.DataTable
        Dim t As New Data.DataTable
        Dim lstCols As New List(Of String)

        For i As Integer = 0 To NumVariables - 1

            For Each kvp As KeyValuePair(Of String, String) In VariableMetaData(i)
                If Not lstCols.Contains(kvp.Key) Then
                    lstCols.Add(kvp.Key)
                End If
            Next

        Next

        For Each s As String In lstCols
            t.Columns.Add(s, GetType(String))
        Next

        For i As Integer = 0 To NumVariables - 1
            Dim row As Data.DataRow = t.NewRow

            For Each kvp As KeyValuePair(Of String, String) In VariableMetaData(i)
                row(kvp.Key) = kvp.Value
            Next

            t.Rows.Add(row)

        Next

        Return t
    End Function

End Class
