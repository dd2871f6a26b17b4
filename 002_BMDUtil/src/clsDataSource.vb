''' <summary>
''' Presents BMD, BMD2 and HYD result files through one common set of queries, so callers can read
''' segments, variables, times and concentrations without knowing the file format. The constructor
''' picks the format from the file extension and creates exactly one reader, so only one of the
''' three reader fields is ever set. Every other member switches on DataType and passes the call to
''' that one reader. Where a format has no matching data, the method returns a neutral value such as
''' 0, False or a one-element array holding an empty string. Progress events from the BMD and BMD2
''' readers are passed on through this class's own Progress event, and callers are expected to
''' finish with Close.
''' </summary>
Public Class clsDataSource

    ''' <summary>
    ''' Only the reader that matches DataType is created; the other two fields stay Nothing, so code
    ''' must check DataType before touching any of them.
    ''' </summary>
    Dim BMD As clsBMD = Nothing
    Dim BMD2 As BMD2Net.clsBMD2 = Nothing
    Dim HYD As clsHydroLink = Nothing

    Property DataType As enumDataType
    Property FileName As String
    Enum enumDataType
        BMD
        BMD2
        HYD
    End Enum

    Sub New(FileName As String)

        Me.FileName = FileName
        ' The extension is lowercased before matching, so ".BMD" and ".bmd" are handled the same
        ' way. Any other extension creates no reader, so callers must pass one of these three.
        Select Case IO.Path.GetExtension(FileName).ToLower
            Case ".bmd"
                DataType = enumDataType.BMD
                BMD = New clsBMD(FileName, False, 1970, True, 0, 0, 0)
                ' Handlers are attached to the reader instance, so its Progress reports reach this
                ' class's Progress event.
                AddHandler BMD.Progress, AddressOf ProgressHandler
                ' Bounds checking is turned off on the BMD reader, so indexes passed to it are
                ' expected to be valid already.
                BMD.BypassBoundsChecking = True
            Case ".bmd2"
                DataType = enumDataType.BMD2
                BMD2 = New BMD2Net.clsBMD2(FileName, False)
                AddHandler BMD2.Progress, AddressOf ProgressHandler
            Case ".hyd"
                DataType = enumDataType.HYD
                ' The HYD reader gets no Progress handler, so opening and reading HYD files raise
                ' no Progress events from this class.
                HYD = New clsHydroLink(FileName, clsHydroLink.enumOpenMode.Read)
        End Select

    End Sub

    ''' <summary>
    ''' Offers to optimize the open file after the user confirms a warning dialog. For BMD files
    ''' this runs only while the shared clsBMD.Optimization flag is set. HYD files are never offered
    ''' optimization.
    ''' </summary>
    Sub CheckOptimization()
        '----------------------------------
        ' 05 Jun 16 - Moved this from form
        ' method to datasource
        '----------------------------------

        Dim sw As New Stopwatch

        Select Case DataType

            Case enumDataType.BMD
                ' The shared Optimization switch on clsBMD is checked first, so when it is off the
                ' file's state is not checked and no dialog appears.
                If clsBMD.Optimization AndAlso BMD.IsOptimized() = False AndAlso WarningMsg("This file is unoptimized; do you want to optimize it now? If you click 'OK', the file will be optimized to hereafter provide very fast display of time series data, but the file size will double. For files larger than your available RAM, the optimization process may take a long time.") = DialogResult.OK Then
                    sw.Start()
                    BMD.Optimize()
                    Debug.Print("Elapsed optimize: " & sw.Elapsed.TotalSeconds)
                End If

            Case enumDataType.BMD2
                If BMD2.IsOptimized = False AndAlso WarningMsg("This file is unoptimized; do you want to optimize it now? If you click 'OK', the file will be optimized to hereafter provide very fast display of time series data, but the file size will double. For files larger than your available RAM, the optimization process may take a long time.") = DialogResult.OK Then
                    sw.Start()
                    ' The open read-only reader is closed before the file is opened again with
                    ' True. That second open is what performs the optimization.
                    BMD2.Close()
                    ' A percentage of -1 marks a status message with no measurable progress.
                    ' DoEvents lets the UI show it before the long, blocking open starts.
                    RaiseEvent Progress("Please stand by while the file is optimized...", -1)
                    Application.DoEvents()
                    BMD2 = New BMD2Net.clsBMD2(FileName, True)
                    ' A handler is added again because the new instance has no subscribers.
                    ' Without this, its progress would not be passed on.
                    AddHandler BMD2.Progress, AddressOf ProgressHandler
                    BMD2.Close()
                    ' The file is opened again with False, as in the constructor, so later queries
                    ' use a normal reader on the now-optimized file.
                    BMD2 = New BMD2Net.clsBMD2(FileName, False)
                    AddHandler BMD2.Progress, AddressOf ProgressHandler
                    Debug.Print("Elapsed optimize: " & sw.Elapsed.TotalSeconds)
                End If

            Case enumDataType.HYD


        End Select

    End Sub

    ''' <summary>
    ''' HYD always reports False, which matches CheckOptimization never offering to optimize it.
    ''' </summary>
    Function IsOptimized() As Boolean

        Select Case DataType

            Case enumDataType.BMD
                Return BMD.IsOptimized()

            Case enumDataType.BMD2
                Return BMD2.IsOptimized


            Case enumDataType.HYD
                Return False


        End Select

    End Function

    ''' <summary>
    ''' Only BMD files can report being held in RAM; the other formats always return False.
    ''' </summary>
    Function IsInRAM() As Boolean

        Select Case DataType

            Case enumDataType.BMD
                Return BMD.InRam

            Case enumDataType.BMD2
                Return False

            Case enumDataType.HYD
                Return False

        End Select

    End Function

    ''' <summary>
    ''' Passes the call to the one active reader. After this call, the other members should not be
    ''' used without constructing a new instance.
    ''' </summary>
    Sub Close()

        Select Case DataType

            Case enumDataType.BMD
                Call BMD.Close()

            Case enumDataType.BMD2
                Call BMD2.Close()

            Case enumDataType.HYD
                Call HYD.Close()

        End Select

    End Sub

    ''' <summary>
    ''' The seed date is the reference moment of the file's time axis. BMD2 and HYD call it
    ''' SeedMoment.
    ''' </summary>
    Function SeedDate() As Date

        Select Case DataType

            Case enumDataType.BMD
                Return BMD.SeedDate

            Case enumDataType.BMD2
                Return BMD2.SeedMoment

            Case enumDataType.HYD
                Return HYD.SeedMoment

            Case Else
                Return Date.MinValue

        End Select

    End Function

    ''' <summary>
    ''' Only HYD files carry a compression factor; BMD and BMD2 return 0.
    ''' </summary>
    Function CompressionFactor() As Single

        Select Case DataType

            Case enumDataType.BMD
                Return 0.0
            Case enumDataType.BMD2
                Return 0.0
            Case enumDataType.HYD
                Return HYD.CompressionFactor

            Case Else
                Return 0.0

        End Select

    End Function

    ''' <summary>
    ''' For BMD2 this counts only the per-file metadata entries. Descriptions also adds the shared
    ''' Property lines, so its array is longer than this count for BMD2.
    ''' </summary>
    Function NumDescriptions() As Integer
        '-----------------------------------------------
        ' This is only valid after BMD file has been
        ' opened
        '-----------------------------------------------

        Select Case DataType

            Case enumDataType.BMD

                Return 0

            Case enumDataType.BMD2

                Return BMD2.MetaData.Count

            Case enumDataType.HYD

                Return HYD.NumDescriptions

            Case Else

                Return 0

        End Select

    End Function

    ''' <summary>
    ''' Returns one display line per description. BMD2 lists the shared properties first as
    ''' "Property key : value", then the file's metadata as "Metadata key : value".
    ''' </summary>
    Function Descriptions() As String()

        Select Case DataType

            Case enumDataType.BMD

                Return {""}

            Case enumDataType.BMD2

                Dim lkvpTemp As New List(Of [String])
                ' GetProperty is called on the class, not the open file, so these lines are the
                ' same for every BMD2 file.
                For Each kvp As KeyValuePair(Of [String], [String]) In BMD2Net.clsBMD2.GetProperty
                    lkvpTemp.Add([String].Format("Property {0} : {1}", kvp.Key, kvp.Value))
                Next
                For Each kvp As KeyValuePair(Of [String], [String]) In BMD2.MetaData
                    lkvpTemp.Add([String].Format("Metadata {0} : {1}", kvp.Key, kvp.Value))
                Next
                Return lkvpTemp.ToArray

            Case enumDataType.HYD

                Dim rtn As New List(Of String)
                ' HYD descriptions are read by index from 0 to NumDescriptions - 1, so the array
                ' length equals NumDescriptions.
                For i As Integer = 0 To HYD.NumDescriptions - 1
                    rtn.Add(HYD.Description(i))
                Next
                Return rtn.ToArray

            Case Else

                Return {""}

        End Select

    End Function

    ''' <summary>
    ''' Only HYD files define flow paths; the other formats return 0.
    ''' </summary>
    Function NumFlowPaths() As Integer

        Select Case DataType

            Case enumDataType.BMD
                Return 0

            Case enumDataType.BMD2
                Return 0

            Case enumDataType.HYD
                Return HYD.NumFlowPaths

            Case Else
                Return 0

        End Select

    End Function

    Function FlowPaths() As String()

        Select Case DataType

            Case enumDataType.BMD
                Return {""}

            Case enumDataType.BMD2
                Return {""}

            Case enumDataType.HYD
                Dim lstrTemp As New List(Of String)
                For i As Integer = 0 To HYD.NumFlowPaths - 1
                    Dim fp As clsHydroLink.clsFlowPath = HYD.Flowpath(i)
                    ' Each flow path becomes one line of the form "From a to b; Dir d", built from
                    ' the path's from segment, to segment and direction fields.
                    lstrTemp.Add([String].Format("From {0} to {1}; Dir {2}", fp.From_Seg, fp.To_Seg, fp.Direction))
                Next
                Return lstrTemp.ToArray

            Case Else
                Return {""}

        End Select

    End Function

    Function NumSegments() As Long

        Select Case DataType

            Case enumDataType.BMD
                Return BMD.NumSegments
            Case enumDataType.BMD2
                Return BMD2.NumSegments
            Case enumDataType.HYD
                Return HYD.NumSegments

            Case Else
                Return 0

        End Select

    End Function

    ''' <summary>
    ''' For HYD files the "variables" are the segment constants, so this count matches the names
    ''' VarNames and VarName return for HYD.
    ''' </summary>
    Function NumVars() As Long

        Select Case DataType

            Case enumDataType.BMD
                Return BMD.NumVars
            Case enumDataType.BMD2
                Return BMD2.NumVariables
            Case enumDataType.HYD
                Return HYD.NumSegmentConsts

            Case Else
                Return 0

        End Select

    End Function

    Function NumTimes() As Long

        Select Case DataType

            Case enumDataType.BMD
                Return BMD.NumTimes
            Case enumDataType.BMD2
                Return BMD2.NumMoments
            Case enumDataType.HYD
                Return HYD.NumMoments

            Case Else
                Return 0

        End Select

    End Function

    ''' <summary>
    ''' The Long overload; the Integer overload further down does the same lookup, and overload
    ''' resolution picks between them from the argument type.
    ''' </summary>
    Function Time(index As Long) As Date

        Select Case DataType

            Case enumDataType.BMD
                Return BMD.Time(index)
            Case enumDataType.BMD2
                Return BMD2.NthMoment(index)
            Case enumDataType.HYD
                Return HYD.NthMoment(index)

            Case Else
                Return Now

        End Select

    End Function

    ''' <summary>
    ''' Converts a date to a time index. The last date and its result are kept in Static locals,
    ''' which belong to each instance, so asking twice in a row for the same date skips the reader
    ''' lookup.
    ''' </summary>
    Function TimeIndex(ByVal dt As Date) As Long

        Static prevDate As Date = Date.MinValue
        Static prevIndex As Long = -1
        ' With the initial cache, a first call with Date.MinValue matches prevDate and returns -1
        ' without a lookup.
        If dt = prevDate Then Return prevIndex

        Dim rtn As Long = 0

        Select Case DataType

            Case enumDataType.BMD
                rtn = BMD.TimeIndex(dt)
            Case enumDataType.BMD2
                rtn = BMD2.MomentIndex(dt)
            Case enumDataType.HYD
                rtn = HYD.MomentIndex(dt)
            Case Else
                rtn = 0

        End Select

        ' The cache is updated only after a lookup, so it always holds the most recent date that
        ' was looked up and its result.
        prevDate = dt
        prevIndex = rtn
        Return rtn

    End Function

    Function SegmentNames() As String()

        Select Case DataType

            Case enumDataType.BMD
                Return BMD.SegmentNames

            Case enumDataType.BMD2
                Return BMD2.SegmentNames.ToArray

            Case enumDataType.HYD
                Dim rtn As New List(Of String)
                For i As Integer = 0 To HYD.NumSegments - 1
                    rtn.Add(HYD.SegmentName(i))
                Next
                Return rtn.ToArray

            Case Else
                Return {""}

        End Select

    End Function

    ''' <summary>
    ''' BMD and HYD names are collected into the list by index, while BMD2 returns its own list
    ''' directly. Any other type returns an empty array rather than {""}.
    ''' </summary>
    Function VarNames() As String()

        Dim rtn As New List(Of String)

        Select Case DataType

            Case enumDataType.BMD
                For i As Integer = 0 To BMD.NumVars - 1
                    rtn.Add(BMD.VarName(i))
                Next
            Case enumDataType.BMD2
                Return BMD2.VariableNames.ToArray
            Case enumDataType.HYD
                For i As Integer = 0 To HYD.NumSegmentConsts - 1
                    rtn.Add(HYD.SegmentConstType(i))
                Next

        End Select
        Return rtn.ToArray

    End Function

    Function VarName(index As Long) As String

        Select Case DataType

            Case enumDataType.BMD
                Return BMD.VarName(index)

            Case enumDataType.BMD2
                Return BMD2.VariableName(index)

            Case enumDataType.HYD
                ' HYD variable names are the segment constant types turned into text.
                Return HYD.SegmentConstType(index).ToString

            Case Else
                Return ""

        End Select

    End Function

    Function SegmentName(index As Long) As String

        Select Case DataType

            Case enumDataType.BMD
                Return BMD.SegmentName(index)

            Case enumDataType.BMD2
                Return BMD2.SegmentName(index)

            Case enumDataType.HYD
                Return HYD.SegmentName(index)

            Case Else
                Return ""

        End Select

    End Function

    ''' <summary>
    ''' Only BMD2 has per-segment metadata. Entries with the key "NAME" are left out because
    ''' SegmentName already gives the name.
    ''' </summary>
    Function SegmentMetadata(index As Long) As String()

        Select Case DataType

            Case enumDataType.BMD
                Return {""}

            Case enumDataType.BMD2
                Dim rtn As New List(Of String)
                For Each kvp As KeyValuePair(Of String, String) In BMD2.SegmentMetaData(index)
                    If Not kvp.Key = "NAME" Then rtn.Add([String].Format("{0} : {1}", kvp.Key, kvp.Value))
                Next
                Return rtn.ToArray

            Case enumDataType.HYD
                Return {""}

            Case Else
                Return {""}

        End Select

    End Function

    ''' <summary>
    ''' HYD files have no variable lookup by name and always return index 0.
    ''' </summary>
    Function VarIndex(VarName As String) As Integer

        Select Case DataType

            Case enumDataType.BMD
                Return BMD.VarIndex(VarName)

            Case enumDataType.BMD2
                Return BMD2.VariableIndex(VarName)

            Case enumDataType.HYD
                Return 0

            Case Else
                Return ""

        End Select

    End Function

    ''' <summary>
    ''' HYD files have no segment lookup by name and always return index 0.
    ''' </summary>
    Function SegmentIndex(SegmentName As String) As Integer

        Select Case DataType

            Case enumDataType.BMD
                Return BMD.SegmentIndex(SegmentName)
            Case enumDataType.BMD2
                Return BMD2.SegmentIndex(SegmentName)
            Case enumDataType.HYD
                Return 0

            Case Else
                Return ""

        End Select

    End Function

    Function VarUnits(index As Long) As String

        Select Case DataType

            Case enumDataType.BMD
                Return BMD.VarUnits(index)
            Case enumDataType.BMD2
                Return BMD2.VariableUnits(index)
            Case enumDataType.HYD
                Return ""

            Case Else
                Return ""

        End Select

    End Function

    ''' <summary>
    ''' Note the argument order: this method takes (v, s), but MinMaxForSegVar takes (s, v). BMD2
    ''' fills both the minimum and the maximum through the out arguments, and only the minimum is
    ''' kept.
    ''' </summary>
    Function VarSegMin(v As Integer, s As Integer) As Single

        Select Case DataType

            Case enumDataType.BMD
                Return BMD.VarSegMin(v, s)

            Case enumDataType.BMD2
                Dim Min As Single
                Dim Max As Single
                BMD2.MinMaxForSegVar(s, v, Min, Max)
                Return Min

            Case enumDataType.HYD

                Return 0

            Case Else

                Return 0

        End Select

    End Function

    ''' <summary>
    ''' Makes the same MinMaxForSegVar call as VarSegMin, so fetching both the minimum and the
    ''' maximum reads the range twice.
    ''' </summary>
    Function VarSegMax(v As Integer, s As Integer) As Single

        Select Case DataType

            Case enumDataType.BMD
                Return BMD.VarSegMax(v, s)

            Case enumDataType.BMD2
                Dim Min As Single
                Dim Max As Single
                BMD2.MinMaxForSegVar(s, v, Min, Max)
                Return Max

            Case enumDataType.HYD

                Return 0

            Case Else

                Return 0

        End Select

    End Function

    ''' <summary>
    ''' Returns a variable's minimum over all segments. BMD2 fills both bounds, and only the minimum
    ''' is kept.
    ''' </summary>
    Function VarMin(v As Integer) As Single

        Select Case DataType

            Case enumDataType.BMD
                Return BMD.VarMin(v)

            Case enumDataType.BMD2
                Dim Min As Single
                Dim Max As Single
                BMD2.MinMaxForVariable(v, Min, Max)
                Return Min

            Case enumDataType.HYD

                Return 0

            Case Else

                Return 0

        End Select

    End Function

    ''' <summary>
    ''' Same call as VarMin, but only the maximum is kept.
    ''' </summary>
    Function VarMax(v As Integer) As Single

        Select Case DataType

            Case enumDataType.BMD
                Return BMD.VarMax(v)

            Case enumDataType.BMD2
                Dim Min As Single
                Dim Max As Single
                BMD2.MinMaxForVariable(v, Min, Max)
                Return Max

            Case enumDataType.HYD

                Return 0

            Case Else

                Return 0

        End Select

    End Function

    ''' <summary>
    ''' Returns every value at time index t as a [segment, variable] array. HYD returns Nothing
    ''' because it has no full snapshot per time.
    ''' </summary>
    Function Conc(t As Integer, Optional ForceSeek As Boolean = False) As Single(,)

        Select Case DataType

            Case enumDataType.BMD
                Return BMD.Conc(t, ForceSeek)

            Case enumDataType.BMD2
                ' DataAtTime returns values indexed [variable, segment], so they are copied
                ' swapped to match the BMD layout. With 3 segments and 2 variables, temp is 2×3
                ' and rtn is 3×2, so rtn(2,1) = temp(1,2).
                Dim rtn(BMD2.NumSegments - 1, BMD2.NumVariables - 1) As Single
                Dim temp As Single(,) = BMD2.DataAtTime(t)
                For s As Integer = 0 To BMD2.NumSegments - 1
                    For v As Integer = 0 To BMD2.NumVariables - 1
                        rtn(s, v) = temp(v, s)
                    Next
                Next
                Return rtn

            Case enumDataType.HYD
                Return Nothing

            Case Else

                Return Nothing

        End Select

    End Function

    ''' <summary>
    ''' Returns one value for variable v, segment s and time index t.
    ''' </summary>
    Function Conc(v As Integer, s As Integer, t As Integer) As Single

        Select Case DataType

            Case enumDataType.BMD
                Return BMD.Conc(v, s, t)

            Case enumDataType.BMD2
                ' Static locals keep the last BMD2 time series and its (v, s) pair. Stepping
                ' through t for the same variable and segment then reads from memory instead of
                ' the file.
                Static data As Single() = Nothing
                Static prevv As Integer = -1
                Static prevs As Integer = -1
                ' The series is read again only when the variable or the segment changes; changing
                ' only t reuses the cached array.
                If Not v = prevv OrElse Not s = prevs Then
                    ReDim data(BMD2.NumMoments - 1)
                    data = BMD2.DataOverTime(s, v)

                    prevv = v
                    prevs = s
                End If
                Return data(t)

            Case enumDataType.HYD
                With HYD
                    ' The HYD reader takes the time first and returns one value per segment, so
                    ' index s picks the segment from that array.
                    Dim data As Single() = .NthSegmentInfo(t, v)
                    Return data(s)
                End With


            Case Else

                Return 0

        End Select

    End Function

    ''' <summary>
    ''' Returns the whole time series for one variable and segment. Each reader takes its arguments
    ''' in (segment, variable) order, the reverse of this method.
    ''' </summary>
    Function Conc(v As Integer, s As Integer) As Single()

        Select Case DataType

            Case enumDataType.BMD
                Return BMD.DataOverTime(s, v)

            Case enumDataType.BMD2
                Return BMD2.DataOverTime(s, v)

            Case enumDataType.HYD
                Return HYD.DataOverTime(s, v)

            Case Else
                Return Nothing

        End Select

    End Function

    Function Time(t As Integer) As Date

        Select Case DataType

            Case enumDataType.BMD
                Return BMD.Time(t)

            Case enumDataType.BMD2
                Return BMD2.NthMoment(t)

            Case enumDataType.HYD
                Return HYD.NthMoment(t)

            Case Else
                ' For a Date return value, Nothing is the default date, Date.MinValue.
                Return Nothing

        End Select

    End Function

    ''' <summary>
    ''' Only BMD2 reads can be cancelled; for the other formats this does nothing.
    ''' </summary>
    Sub Cancel()

        Select Case DataType

            Case enumDataType.BMD2
                BMD2.Cancel()

        End Select

    End Sub

    Event Progress(Status As String, PercentComplete As Integer)

    ''' <summary>
    ''' Passes progress from whichever reader is active on to this class's Progress event, so the UI
    ''' subscribes in one place for every format.
    ''' </summary>
    Private Sub ProgressHandler(Status As String, PercentComplete As Integer)

        RaiseEvent Progress(Status, PercentComplete)

    End Sub

    ''' <summary>
    ''' Builds the segment table from the active reader for display. An unknown type gives Nothing.
    ''' </summary>
    Friend Function GetSegmentTable() As DataTable

        Select Case DataType

            Case enumDataType.BMD
                Return BMD.GetSegmentTable()
            Case enumDataType.BMD2
                Return BMD2.GetSegmentTable()
            Case enumDataType.HYD
                Return HYD.GetSegmentTable()

            Case Else
                Return Nothing

        End Select

    End Function

    ''' <summary>
    ''' Builds the variable table from the active reader in the same way as GetSegmentTable.
    ''' </summary>
    Friend Function GetVariableTable() As DataTable

        Select Case DataType

            Case enumDataType.BMD
                Return BMD.GetVariableTable()
            Case enumDataType.BMD2
                Return BMD2.GetVariableTable()
            Case enumDataType.HYD
                Return HYD.GetVariableTable()

        End Select

    End Function

End Class
