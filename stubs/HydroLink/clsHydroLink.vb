' Plain stand-in for WASP's HydroLink library, the native reader of hydrodynamic linkage (.HYD) files,
' which is not to be had here. It holds the members that 002 BMDUtil calls, so that BMDUtil builds and
' runs; opening a HYD file raises an error that the program shows as its own message.

Public Class clsHydroLink

    Public Enum enumOpenMode
        Read
    End Enum

    Public Enum enumDebugMode As UInteger
        Release
        Debug
    End Enum

    ''' <summary>
    ''' A flow path between two segments.
    ''' </summary>
    Public Class clsFlowPath
        Public From_Seg As Integer
        Public To_Seg As Integer
        Public Direction As Integer
    End Class

    ''' <summary>
    ''' Whether the library writes a debug log (a setting of the library as a whole).
    ''' </summary>
    Public Shared Property DebugMode As enumDebugMode

    Public Sub New(FileName As String, OpenMode As enumOpenMode)
        Throw New NotSupportedException(String.Format("The HYD file '{0}' cannot be read: WASP's HydroLink library is not available on this system.", FileName))
    End Sub

    Public Sub Close()
    End Sub

    Public ReadOnly Property SeedMoment As Date
    Public ReadOnly Property CompressionFactor As Single
    Public ReadOnly Property NumDescriptions As Integer
    Public ReadOnly Property NumFlowPaths As Integer
    Public ReadOnly Property NumSegments As Integer
    Public ReadOnly Property NumSegmentConsts As Integer
    Public ReadOnly Property NumMoments As Integer

    Public Function Description(Index As Integer) As String
        Return ""
    End Function

    Public Function Flowpath(Index As Integer) As clsFlowPath
        Return Nothing
    End Function

    Public Function SegmentConstType(Index As Integer) As String
        Return ""
    End Function

    Public Function SegmentName(Index As Integer) As String
        Return ""
    End Function

    Public Function NthMoment(Index As Integer) As Date
        Return SeedMoment
    End Function

    Public Function MomentIndex(Moment As Date) As Integer
        Return -1
    End Function

    Public Function NthSegmentInfo(Moment As Integer, Variable As Integer) As Single()
        Return {}
    End Function

    Public Function DataOverTime(Segment As Integer, Variable As Integer) As Single()
        Return {}
    End Function

    Public Function GetSegmentTable() As DataTable
        Return New DataTable
    End Function

    Public Function GetVariableTable() As DataTable
        Return New DataTable
    End Function

End Class
