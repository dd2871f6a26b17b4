' Exposes a BMD file, read through the clsBMD wrapper, as a clsData source whose stations are the
' file's segments and whose columns are its variables. Initialize must run first: it opens the
' file, fills the station, field, parameter-code and min/max lists, and sets the date range that
' later calls depend on. Read walks the data row by row, segment by segment, using the time and
' segment cursors that Rewind and ActiveStationID reset. GetDataTable builds whole tables at once.
' GetResults condenses a date range into one value, or a magnitude-and-angle pair, per requested
' station.
Option Explicit On

Imports atcutility

Public Class clsDataBMD
    Inherits clsData

    ''' <summary>
    ''' Index of the next time step Read will return; once it passes the last time step, Read either
    ''' advances to the next segment or stops.
    ''' </summary>
    Private _TimeNum As Integer
    ''' <summary>
    ''' Index of the segment Read is returning rows for; ActiveStationID sets it, and Read moves it
    ''' forward when no active station is set.
    ''' </summary>
    Private _SegmentNum As Integer
    ''' <summary>
    ''' The open file reader that every member here queries; it is created in Initialize and closed
    ''' in Close.
    ''' </summary>
    Private _BMD As clsBMD

    ''' <summary>
    ''' Passes straight through to the reader, so this only works after Initialize has created _BMD.
    ''' </summary>
    Public Property InRam() As Boolean
        Get
            Return _BMD.InRam
        End Get
        Set(ByVal value As Boolean)
            _BMD.InRam = value
        End Set
    End Property

    Public Property BMD() As clsBMD
        Get
            Return _BMD
        End Get
        Set(ByVal value As clsBMD)
            _BMD = value
        End Set
    End Property


    ''' <summary>
    ''' Loads the file's metadata only, since InRam is switched off, and derives the column layout
    ''' used by Read and the GetDataTable overloads: station, date, then one column per variable.
    ''' </summary>
    Public Overrides Sub Initialize(ByVal _Filename As String)
        MyBase.Initialize(_Filename)

        mDataType = enumDataType.BMD

        _BMD = New clsBMD(_Filename, False, 1970, False, 0, 0, 0)

        With _BMD
            .InRam = False
            .BypassBoundsChecking = True

            ' Segment names become station IDs, and a repeated name is kept only once.
            For Each s As String In .SegmentNames
                If Not mStationIDs.Contains(s) Then
                    mStationIDs.Add(s)
                End If
            Next

            'setup table columns
            mFieldNames.Clear()
            mFieldNames.Add("Station_ID")
            mFieldNames.Add("Date_Time")

            ' Sized by field position rather than variable number, so entries 0 and 1 (station and
            ' date) stay unset and variable j's range lands at index j + 2.
            ReDim mMinValue(.NumVars + 2 - 1)
            ReDim mMaxValue(.NumVars + 2 - 1)
            For j As Integer = 0 To .NumVars - 1
                ' Null padding is stripped before the name is used as a parameter code or column
                ' title.
                Dim s As String = .VarName(j).Replace(Chr(0), "").Trim
                Dim f As Integer = 0
                ' Repeated names are made unique by appending a growing counter to the string
                ' built so far: if "X" and "X1" are both taken, a third "X" becomes "X1" and then
                ' "X12".
                Do While mPCodes.Contains(s)
                    f += 1
                    s &= f
                Loop
                mPCodes.Add(s)
                ' The column title adds the units in parentheses only when the cleaned units are
                ' not blank, while mPCodes keeps the bare name that GetResults and GetDataTable
                ' look up.
                mFieldNames.Add(s & IIf(.VarUnits(j).Replace(Chr(0), "").Trim = "", "", " (" & .VarUnits(j).Replace(Chr(0), "").Trim & ")"))
                mMinValue(mFieldNames.Count - 1) = .VarMin(j)
                mMaxValue(mFieldNames.Count - 1) = .VarMax(j)
            Next

            ' The date range comes from the first and last time steps, so it assumes the file
            ' stores its times in ascending order.
            mMinDate = _BMD.Time(0)
            mMaxDate = _BMD.Time(_BMD.NumTimes - 1)
            _SegmentNum = 0
        End With
    End Sub

    Public Overrides Property ActiveStationID() As String
        Get
            Return MyBase.ActiveStationID
        End Get
        Set(ByVal value As String)
            ' Choosing a station sets the segment Read starts from; an unknown ID leaves
            ' _SegmentNum at -1.
            MyBase.ActiveStationID = value

            ' SegmentIndex gives -1 for an ID that matches no segment.
            _SegmentNum = _BMD.SegmentIndex(value)
        End Set
    End Property

    ''' <summary>
    ''' Produces one record per call, in the order segment 0 at every time step, then segment 1, and
    ''' so on. Each record is the segment name, the formatted time, and that segment's value for
    ''' every variable at that time.
    ''' </summary>
    Public Overrides Function Read() As Boolean
        Try
            ' The base class gets the first say, so its own stopping rules apply before anything
            ' is read from the file.
            If Not MyBase.Read Then Return False

            With _BMD
                Dim nxtValues() As Single

                ' Reaching the last time step ends the whole read when a single station is active;
                ' otherwise it moves to time 0 of the next segment, and it ends after the last
                ' segment.
                If _TimeNum > .NumTimes - 1 Then
                    If mActiveStationIDSet Then
                        Return False
                    Else
                        _SegmentNum += 1
                        _TimeNum = 0

                        If _SegmentNum > .NumSegments - 1 Then
                            Return False
                        End If
                    End If
                End If

                mItems.Clear()
                mItems.Add(.SegmentNames(_SegmentNum))
                mItems.Add(.Time(_TimeNum).ToString(MyDateTimeFormat))

                ' This two-argument Conc call is indexed as (segment, time) and returns one value
                ' per variable.
                nxtValues = .Conc(_SegmentNum, _TimeNum)
                'add associated values
                For i As Integer = 0 To .NumVars - 1
                    mItems.Add(nxtValues(i))
                Next

                _TimeNum += 1
                Return True
            End With

        Catch ex As Exception
            ErrorMsg("", ex)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Puts both cursors back to the first time step of segment 0, so a station set earlier through
    ''' ActiveStationID has to be set again.
    ''' </summary>
    Public Overrides Sub Rewind()
        MyBase.Rewind()
        _TimeNum = 0
        _SegmentNum = 0
    End Sub

    Public Overrides Function PercentComplete() As Double
        ' Counts progress against every segment and time step; for example, 25 records read from a
        ' file with 10 time steps and 5 segments gives 25 * 100 / 50 = 50 percent.
        Return mRecordNum * 100.0 / (_BMD.NumTimes * _BMD.NumSegments)
    End Function

    Protected Overrides Sub GetMinMaxDates()
        mMinDate = _BMD.Time(0)
        mMaxDate = _BMD.Time(_BMD.NumTimes - 1)
    End Sub

    ''' <summary>
    ''' Builds the full table in memory, one row per segment and time step, with the same column
    ''' order as Read; progress is raised once per segment.
    ''' </summary>
    Public Overloads Function GetDataTable() As DataTable
        Dim dt As DataTable = SetupDataTable(enumDataTableColumns.All)
        Dim nxtRow As DataRow

        With _BMD
            For s As Integer = 0 To .NumSegments - 1
                For t As Integer = 0 To .NumTimes - 1
                    nxtRow = dt.NewRow
                    nxtRow(0) = .SegmentName(s)
                    nxtRow(1) = .Time(t).ToString(MyDateTimeFormat)
                    For v As Integer = 0 To .NumVars - 1
                        ' Columns 0 and 1 hold station and date, so variable v goes in column
                        ' v + 2. Conc here takes (variable, segment, time).
                        nxtRow(v + 2) = .Conc(v, s, t)
                    Next
                    dt.Rows.Add(nxtRow)
                Next
                RaiseProgress(s, .NumSegments - 1, "Loading data...")
            Next
        End With

        Return dt
    End Function

    ''' <summary>
    ''' Returns the time series of one variable at one station. An unknown station or column raises
    ''' an ApplicationException before any data is read.
    ''' </summary>
    Public Overloads Function GetDataTable(ByVal StationID As String, ByVal PCode As String) As DataTable
        Dim s As Integer = -1
        If mStationIDs.Contains(StationID) Then
            s = _BMD.SegmentIndex(StationID)
        Else
            Throw New ApplicationException("BMD file does not contain the station: " & StationID)
        End If
        Dim ColIndex As Integer = -1
        If ContainsFieldName(PCode) Then
            ' The column position is looked up among the bare parameter codes, which matches the
            ' variable order the reader uses.
            ColIndex = mPCodes.IndexOf(PCode)
        Else
            Throw New ApplicationException("BMD file does not contain the column: " & PCode)
        End If

        ' The base class supplies the empty table, and each row is added as (time, value).
        Dim dt As DataTable = MyBase.GetDataTable(StationID, PCode)

        With _BMD
            For t As Integer = 0 To .NumTimes - 1
                ' Conc takes (variable, segment, time) in this order.
                Dim tVal As Single = .Conc(ColIndex, s, t)
                dt.Rows.Add(.Time(t), tVal)
                RaiseProgress(t, _BMD.NumTimes - 1, "Loading data...")
            Next
        End With

        GetDataTable = dt
    End Function

    ''' <summary>
    ''' Builds a long-format table of one variable for several stations. Each time step is read once
    ''' with all its segments, rather than once per station.
    ''' </summary>
    Public Overloads Function GetDataTable(ByVal StationIDs() As String, ByVal PCode As String) As DataTable
        ' Every station is resolved to a segment index before any data is read, so one unknown ID
        ' fails the whole call with nothing loaded.
        Dim SegNums(StationIDs.Length - 1) As Integer
        For j As Integer = 0 To StationIDs.Length - 1
            If mStationIDs.Contains(StationIDs(j)) Then
                SegNums(j) = _BMD.SegmentIndex(StationIDs(j))
            Else
                Throw New ApplicationException("BMD file does not contain the station: " & StationIDs(j))
            End If
        Next

        Dim ColIndex As Integer = -1
        If ContainsFieldName(PCode) Then
            ColIndex = mPCodes.IndexOf(PCode)
        Else
            Throw New ApplicationException("BMD file does not contain the column: " & PCode)
        End If

        'set up data table
        Dim dt As DataTable = SetupDataTable(enumDataTableColumns.Station_Result)

        With _BMD
            For t As Integer = 0 To .NumTimes - 1
                ' This overload returns every segment's values at time step t, indexed as
                ' (segment, variable).
                Dim vals(,) As Single = .Conc(t, False)
                Dim d As DateTime = .Time(t)
                For s = 0 To SegNums.Length - 1
                    Dim tVal As Single = vals(SegNums(s), ColIndex)
                    dt.Rows.Add(StationIDs(s), d, tVal)
                Next
                RaiseProgress(t, _BMD.NumTimes - 1, "Loading data...")
                vals = Nothing
            Next
        End With
        SegNums = Nothing

        GetDataTable = dt
    End Function

    ''' <summary>
    ''' Reduces one variable over a date range to a single value per requested station. The value is
    ''' -1 when the station cannot be matched to a segment. Stations are matched by segment name, by
    ''' 1-based segment number, or through an "IJK" key parsed from segment names, depending on
    ''' LinkageType.
    ''' </summary>
    Public Overrides Function GetResults(
        ByVal StationIDList As List(Of String),
        ByVal LinkageType As enumLinkageType,
        ByVal PCode As String,
        ByVal MinDate As DateTime, ByVal MaxDate As DateTime,
        ByVal AggregateFunction As enumAggregateFunction) _
        As Dictionary(Of String, Single)

        If LinkageType = enumLinkageType.ParseIJK Then
            ' Maps each parsed key to the station ID it came from; when two stations parse to the
            ' same key, the first one in mStationIDs wins.
            dictIJK_StationID = New Dictionary(Of String, String)
            For Each s As String In mStationIDs
                Dim ijk As String = ""
                If TryParseIJK(s, ijk) Then
                    If Not dictIJK_StationID.ContainsKey(ijk) Then
                        dictIJK_StationID.Add(ijk, s)
                    End If
                End If
            Next
        End If

        ' An unknown parameter code returns Nothing rather than raising an error, unlike the date
        ' check just below.
        Dim colIndex As Integer = mPCodes.IndexOf(PCode)
        If colIndex = -1 Then
            Return Nothing
        End If
        If MaxDate < MinDate Then
            Throw New ApplicationException("BMD requested dates are invalid")
        End If

        Dim ReturnValues As New Dictionary(Of String, Single)
        Dim SumVal As Double
        Dim MinVal As Double
        Dim MaxVal As Double
        Dim SumLn As Double
        Dim NumLn As Integer

        With _BMD
            Dim Tmin As Integer = .TimeIndex(MinDate)
            ' Tmax stops one step before the index found for MaxDate but never drops below Tmin,
            ' so at least one time step is always used. For example, indexes 3 and 8 give time
            ' steps 3 through 7.
            Dim Tmax As Integer = Math.Max(Tmin, .TimeIndex(MaxDate) - 1)
            Dim Sval As Integer
            Dim ValVal As Single
            ' When the request spans the whole file, the aggregates ordered at or before Max in
            ' the enumeration use the reader's precomputed segment statistics instead of scanning
            ' the data. Any other aggregate on this path leaves the value at -1.
            If MinDate <= mMinDate And MaxDate >= mMaxDate And AggregateFunction <= enumAggregateFunction.Max Then
                For Each s As String In StationIDList
                    If LinkageType = enumLinkageType.SegmentNum Then
                        ' SegmentNum linkage treats the station ID as a 1-based segment number, so
                        ' "1" means segment index 0.
                        Sval = Val(s) - 1
                    ElseIf LinkageType = enumLinkageType.ParseIJK Then
                        Dim ijk As String = ""
                        ' For IJK linkage, the value found is the original station ID, which is
                        ' then used as the segment name.
                        If dictIJK_StationID.TryGetValue(s, ijk) Then
                            Sval = .SegmentIndex(ijk)
                        Else
                            Sval = -1
                        End If
                    Else
                        Sval = .SegmentIndex(s)
                    End If

                    ValVal = -1
                    If Sval <> -1 Then
                        If Sval >= 0 AndAlso Sval <= .NumSegments - 1 Then
                            Select Case AggregateFunction
                                Case enumAggregateFunction.Max
                                    ValVal = .VarSegMax(colIndex, Sval)
                                Case enumAggregateFunction.Min
                                    ValVal = .VarSegMin(colIndex, Sval)
                                Case enumAggregateFunction.Num
                                    ValVal = .NumTimes
                            End Select
                        End If
                    End If
                    ' Add raises an exception if StationIDList repeats a station.
                    ReturnValues.Add(s, ValVal)
                Next
            Else
                ' For a partial range, Num is simply the number of time steps in range, whatever
                ' the station and whatever its values.
                If AggregateFunction = enumAggregateFunction.Num Then
                    For Each s As String In StationIDList
                        ReturnValues.Add(s, Tmax - Tmin + 1)
                    Next
                Else
                    ' Collects each station's values over the range; a station with no matching
                    ' segment gets an empty list, and the checks after the time loop turn that
                    ' into -1.
                    Dim Vals2d As New Dictionary(Of String, List(Of Double))
                    For t As Integer = Tmin To Tmax
                        ' Each time step is read once for all segments, and the flag passed to
                        ' Conc is True only on the first step of the range.
                        Dim vTime(,) As Single = .Conc(t, t = Tmin)
                        For Each s As String In StationIDList
                            If t = Tmin Then
                                Vals2d.Add(s, New List(Of Double))
                            End If
                            If LinkageType = enumLinkageType.SegmentNum Then
                                Sval = s - 1
                            ElseIf LinkageType = enumLinkageType.ParseIJK Then
                                Dim segName As String = ""
                                If dictIJK_StationID.TryGetValue(s, segName) Then
                                    Sval = .SegmentIndex(segName)
                                Else
                                    Sval = -1
                                End If
                            Else
                                Sval = .SegmentIndex(s)
                            End If

                            If Sval <> -1 AndAlso Sval >= 0 AndAlso Sval <= .NumSegments - 1 Then
                                ValVal = vTime(Sval, colIndex)
                                Vals2d(s).Add(ValVal)
                            End If
                        Next
                    Next

                    For Each s As String In Vals2d.Keys
                        If LinkageType = enumLinkageType.SegmentNum AndAlso (CInt(s - 1) < 0 OrElse CInt(s - 1) > .NumSegments - 1) Then
                            ReturnValues(s) = -1
                        ElseIf LinkageType = enumLinkageType.ParseIJK AndAlso Not dictIJK_StationID.ContainsKey(s) Then
                            ReturnValues(s) = -1
                        ElseIf LinkageType = enumLinkageType.StationID AndAlso .SegmentIndex(s) = -1 Then
                            ReturnValues(s) = -1
                        Else
                            Dim rVal As Double = -1

                            SumVal = 0
                            MinVal = Double.MaxValue
                            MaxVal = Double.MinValue

                            SumLn = 0
                            NumLn = 0

                            ' Filled by CalcStats for the percentile aggregates. The selections
                            ' below treat entry i as the (i + 1) * 5 percent point, so entry 9 is
                            ' the median and entry 18 is the 95th percentile.
                            Dim arrProb(18) As Double
                            Select Case AggregateFunction
                                Case enumAggregateFunction.Mean, enumAggregateFunction.Min, enumAggregateFunction.Max
                                    For Each v In Vals2d(s)
                                        SumVal += v
                                        MinVal = Math.Min(MinVal, v)
                                        MaxVal = Math.Max(MaxVal, v)
                                    Next
                                ' Only positive values enter the geometric mean: values 1, 4 and 0
                                ' give exp((ln 1 + ln 4) / 2) = 2. With no positive values the
                                ' result stays -1.
                                Case enumAggregateFunction.Geomean
                                    For Each v In Vals2d(s)
                                        If v > 0 Then
                                            NumLn += 1
                                            SumLn += Math.Log(v)
                                        End If
                                    Next
                                Case enumAggregateFunction.Num
                                    'Do nothing; just count the non-missing values
                                Case Else
                                    CalcStats(Vals2d(s).ToArray, arrProb)
                            End Select
                            Select Case AggregateFunction
                                Case enumAggregateFunction.Num
                                    rVal = Vals2d(s).Count
                                Case enumAggregateFunction.Min
                                    rVal = MinVal
                                Case enumAggregateFunction.Max
                                    rVal = MaxVal
                                Case enumAggregateFunction.Mean
                                    ' A station with no collected values keeps -1 for Mean rather
                                    ' than dividing by zero.
                                    If Vals2d(s).Count > 0 Then
                                        rVal = SumVal / Vals2d(s).Count
                                    End If
                                Case enumAggregateFunction.Geomean
                                    If NumLn > 0 Then
                                        rVal = Math.Exp(SumLn / NumLn)
                                    End If
                                Case enumAggregateFunction.Median
                                    rVal = arrProb(9)
                                Case enumAggregateFunction.Pct5
                                    rVal = arrProb(0)
                                Case enumAggregateFunction.Pct10
                                    rVal = arrProb(1)
                                Case enumAggregateFunction.Pct25
                                    rVal = arrProb(4)
                                Case enumAggregateFunction.Pct75
                                    rVal = arrProb(14)
                                Case enumAggregateFunction.Pct90
                                    rVal = arrProb(17)
                                Case enumAggregateFunction.Pct95
                                    rVal = arrProb(18)
                            End Select
                            ReturnValues(s) = rVal
                        End If
                    Next
                End If
            End If
        End With

        Return ReturnValues
    End Function

    ''' <summary>
    ''' Combines two variables into a vector, with PCodeX as the X component and PCodeY as the Y
    ''' component. It returns, per station, a pair of magnitude sqrt(X² + Y²) and angle Atan2(Y, X)
    ''' in radians, with (-1, -1) for stations that cannot be matched.
    ''' </summary>
    Public Overrides Function GetResults(ByVal StationIDList As List(Of String), ByVal PCodeX As String, ByVal PCodeY As String, ByVal MinDate As Date, ByVal MaxDate As Date, ByVal AggregateFunction As enumAggregateFunction) As Dictionary(Of String, Tuple(Of Single, Single))
        Dim colIndexX As Integer = mPCodes.IndexOf(PCodeX)
        Dim colIndexY As Integer = mPCodes.IndexOf(PCodeY)
        ' Unlike the single-variable GetResults, an unknown parameter code raises an exception
        ' here instead of returning Nothing.
        If colIndexX = -1 Or colIndexY = -1 Then
            Throw New ApplicationException("PCodes were not recognized: " & PCodeX & ", " & PCodeY)
        End If
        If MaxDate < MinDate Then
            Throw New ApplicationException("BMD requested dates are invalid")
        End If

        Dim ReturnValues As New Dictionary(Of String, Tuple(Of Single, Single))

        With _BMD
            ' Station IDs are treated as 1-based segment numbers only if every ID in the list is
            ' numeric; a single non-numeric ID switches the whole list to matching by segment
            ' name.
            Dim stationIDsAreSegNums As Boolean = True
            For Each s In StationIDList
                If Not IsNumeric(s) Then
                    stationIDsAreSegNums = False
                    Exit For
                End If
            Next

            Dim Tmin As Integer = .TimeIndex(MinDate)
            ' Same window rule as the single-variable version: the step found for MaxDate is
            ' excluded, but at least one step is kept.
            Dim Tmax As Integer = Math.Max(Tmin, .TimeIndex(MaxDate) - 1)
            Dim Sval As Integer
            Dim ValValX As Single, ValValY As Single
            ' Full-range requests for any aggregate other than Mean, Max or Min take this path
            ' without scanning the data. Num returns (NumTimes, 0), and any other aggregate
            ' returns (-1, -1).
            If MinDate <= mMinDate And MaxDate >= mMaxDate And AggregateFunction <> enumAggregateFunction.Mean And AggregateFunction <> enumAggregateFunction.Max And AggregateFunction <> enumAggregateFunction.Min Then
                For Each s As String In StationIDList
                    If stationIDsAreSegNums Then
                        Sval = Val(s) - 1
                    Else
                        Sval = .SegmentIndex(s)
                    End If
                    ValValX = -1
                    ValValY = -1
                    If Sval <> -1 Then
                        If Sval >= 0 AndAlso Sval <= .NumSegments - 1 Then
                            Select Case AggregateFunction
                                Case enumAggregateFunction.Max
                                    ValValX = Math.Sqrt((.VarSegMax(colIndexX, Sval) ^ 2) _
                                                        + (.VarSegMax(colIndexY, Sval) ^ 2))
                                    ValValY = Math.Atan2(.VarSegMax(colIndexY, Sval), .VarSegMax(colIndexX, Sval))
                                Case enumAggregateFunction.Min
                                    ValValX = Math.Sqrt((.VarSegMin(colIndexX, Sval) ^ 2) _
                                                        + (.VarSegMin(colIndexY, Sval) ^ 2))
                                    ValValY = Math.Atan2(.VarSegMin(colIndexY, Sval), .VarSegMin(colIndexX, Sval))
                                Case enumAggregateFunction.Num
                                    ValValX = .NumTimes
                                    ValValY = 0
                            End Select
                        End If
                    End If
                    ReturnValues.Add(s, New Tuple(Of Single, Single)(ValValX, ValValY))
                Next
            Else
                ' For a partial range, Num returns the step count as the magnitude and 0 as the
                ' angle.
                If AggregateFunction = enumAggregateFunction.Num Then 'number of records
                    For Each s As String In StationIDList
                        ReturnValues.Add(s, New Tuple(Of Single, Single)(Tmax - Tmin + 1, 0))
                    Next
                Else
                    For t = Tmin To Tmax
                        Dim vTime(,) As Single = .Conc(t, t = Tmin)
                        For Each s As String In StationIDList
                            If t = Tmin Then
                                ' The starting values make the first real sample win for Min and
                                ' Max, and start the component sums at zero for Mean. Any other
                                ' aggregate gets no entry, so those stations are missing from the
                                ' result.
                                Select Case AggregateFunction
                                    Case enumAggregateFunction.Min
                                        ReturnValues.Add(s, New Tuple(Of Single, Single)(Single.MaxValue, 0))
                                    Case enumAggregateFunction.Max
                                        ReturnValues.Add(s, New Tuple(Of Single, Single)(Single.MinValue, 0))
                                    Case enumAggregateFunction.Mean
                                        ReturnValues.Add(s, New Tuple(Of Single, Single)(0, 0))
                                End Select
                            End If
                            If stationIDsAreSegNums Then
                                Sval = s - 1
                            Else
                                Sval = .SegmentIndex(s)
                            End If
                            If Sval <> -1 Then
                                If Sval >= 0 AndAlso Sval <= .NumSegments - 1 Then
                                    ValValX = vTime(Sval, colIndexX)
                                    ValValY = vTime(Sval, colIndexY)
                                    Dim Mag As Single = Math.Sqrt(ValValX * ValValX + ValValY * ValValY)
                                    Dim Ang As Single = Math.Atan2(ValValY, ValValX)
                                    Select Case AggregateFunction
                                        Case enumAggregateFunction.Min
                                            ' Min and Max choose the sample with the smallest or
                                            ' largest magnitude and keep that sample's angle,
                                            ' rather than reducing magnitude and angle separately.
                                            If Mag < ReturnValues(s).Item1 Then
                                                ReturnValues(s) = New Tuple(Of Single, Single)(Mag, Ang)
                                            End If
                                        Case enumAggregateFunction.Max
                                            If Mag > ReturnValues(s).Item1 Then
                                                ReturnValues(s) = New Tuple(Of Single, Single)(Mag, Ang)
                                            End If
                                        Case enumAggregateFunction.Mean 'Calculate average of X and Y components
                                            ' Mean sums the X and Y components and keeps them in
                                            ' the pair until the loop after the time scan turns
                                            ' them into a magnitude and angle.
                                            ReturnValues(s) = New Tuple(Of Single, Single)(ReturnValues(s).Item1 + ValValX, _
                                                                                           ReturnValues(s).Item2 + ValValY)
                                    End Select
                                End If 'check for valid segment index
                            End If 'check for valid segment index
                        Next
                    Next

                    'calculate the average for all times
                    For Each s As String In StationIDList
                        ' Stations that never got an entry, because of an unsupported aggregate,
                        ' are skipped here and stay missing from the result.
                        If ReturnValues.ContainsKey(s) Then
                            If stationIDsAreSegNums AndAlso (CInt(s - 1) < 0 OrElse CInt(s - 1) > .NumSegments - 1) Then
                                ReturnValues(s) = New Tuple(Of Single, Single)(-1, -1)
                            ElseIf Not stationIDsAreSegNums AndAlso .SegmentIndex(s) = -1 Then
                                ReturnValues(s) = New Tuple(Of Single, Single)(-1, -1)
                            Else
                                If AggregateFunction = enumAggregateFunction.Mean Then
                                    Dim sumX As Single = ReturnValues(s).Item1
                                    Dim sumY As Single = ReturnValues(s).Item2
                                    ' The mean vector is the summed components divided by the step
                                    ' count. For example, (3, 4) and (3, -4) sum to (6, 0), which
                                    ' gives magnitude 6 / 2 = 3 and angle 0, even though each
                                    ' sample has magnitude 5.
                                    Dim NewMag As Single = Math.Sqrt(sumX * sumX + sumY * sumY) / (Tmax - Tmin + 1)
                                    Dim NewAng As Single = Math.Atan2(sumY, sumX)
                                    ReturnValues(s) = New Tuple(Of Single, Single)(NewMag, NewAng)
                                End If
                            End If
                        End If
                    Next
                End If
            End If
        End With

        Return ReturnValues
    End Function

    ''' <summary>
    ''' Lists every time step in the file, using the reader's own Times collection.
    ''' </summary>
    Public Overrides Function Dates() As List(Of Date)
        Dates = New List(Of Date)
        Dates.AddRange(BMD.Times)
    End Function

    ''' <summary>
    ''' Closes the base class first and then the file reader, after which _BMD can no longer be
    ''' queried.
    ''' </summary>
    Public Overrides Sub Close()
        MyBase.Close()
        _BMD.Close()
    End Sub
End Class
