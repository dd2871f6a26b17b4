' Presents a BMD2 model output file, read through BMD2Net.clsBMD2, as a clsData source: segments
' become stations and model variables become parameter codes. Initialize must run first, because
' it opens the file and fills the station, field, parameter-code, min/max and date lists that
' every other member reads. Read then walks records segment by segment, one moment at a time, and
' the GetDataTable overloads build tables from the same file. The two GetResults overloads reduce
' a date range to one value, or to a magnitude and direction, per requested station. Close,
' KeepFileOpen and Reopen keep the private IsFileOpen flag in step with the underlying file.
Imports atcUtility
Imports System.Windows.Forms
Imports atcData

Public Class clsDataBMD2
    Inherits clsData

    ''' <summary>
    ''' Index of the next moment Read will emit for the current segment; Rewind resets it, and so
    ''' does Read when it moves on to the next segment.
    ''' </summary>
    Private _TimeNum As Integer
    ''' <summary>
    ''' Index of the segment Read is walking; the ActiveStationID setter also sets it, so a
    ''' restricted read starts at that station's segment.
    ''' </summary>
    Private _SegmentNum As Integer

    ''' <summary>
    ''' The source counts as closed until Initialize has opened the file.
    ''' </summary>
    Public Sub New()
        IsFileOpen = False
    End Sub
#Region " Properties "
    ''' <summary>
    ''' Created by Initialize; nearly every other member dereferences it, so Initialize has to run
    ''' before them.
    ''' </summary>
    Private _BMD2 As BMD2Net.clsBMD2
    Public Property BMD2() As BMD2Net.clsBMD2
        Get
            Return _BMD2
        End Get
        Set(ByVal newBMD2 As BMD2Net.clsBMD2)
            _BMD2 = newBMD2
        End Set
    End Property

#End Region
    ''' <summary>
    ''' Station IDs come from segment names, with duplicates skipped and file order kept. Field
    ''' names are Station_ID, Date_Time, then one per variable with its units, so variable n sits at
    ''' field position n + 2.
    ''' </summary>
    Public Overloads Overrides Sub Initialize(ByVal _Filename As String)
        MyBase.Initialize(_Filename)
        mDataType = WRDB.DataSource.clsData.enumDataType.BMD2
        _BMD2 = New BMD2Net.clsBMD2(_Filename, False)
        With _BMD2
            For Each I As String In .SegmentNames
                If Not mStationIDs.Contains(I) Then mStationIDs.Add(I)
            Next
            mFieldNames.Clear()
            mFieldNames.Add("Station_ID")
            mFieldNames.Add("Date_Time")

            ' The bound NumVariables + 1 gives NumVariables + 2 slots: one for each of the two
            ' leading fields plus one per variable. Slots 0 and 1 are never filled.
            ReDim mMinValue(.NumVariables + 1)
            ReDim mMaxValue(.NumVariables + 1)
            For I As Integer = 0 To .NumVariables - 1
                Dim s As String
                ' Embedded null characters and surrounding blanks are removed so the names compare
                ' and display as plain text.
                s = .VariableName(I).Replace(Chr(0), "").Trim
                Dim i2 As Integer = 0
                ' A repeated name gets a counter appended to the already-extended string until it
                ' is unique. For example, "DO" becomes "DO1"; if "DO1" is also taken, the next try
                ' is "DO12". This keeps mPCodes free of duplicates, so IndexOf finds each
                ' variable.
                While mPCodes.Contains(s)
                    i2 += 1
                    s &= i2
                End While
                mPCodes.Add(s)
                ' mPCodes keeps the bare name, while the field name adds units in parentheses,
                ' e.g. "DO (mg/L)". Empty units leave the bare name.
                mFieldNames.Add(s & IIf(.VariableUnits(I).Replace(Chr(0), "").Trim = "", "", " (" & .VariableUnits(I).Replace(Chr(0), "").Trim & ")"))
                ' mFieldNames.Count - 1 is the position of the field just added, so each
                ' variable's min and max land at its field index (variable index + 2).
                .MinMaxForVariable(I, mMinValue(mFieldNames.Count - 1), mMaxValue(mFieldNames.Count - 1))
            Next
            ' The first and last moments in the file set the date range that GetResults compares
            ' against.
            mMinDate = _BMD2.NthMoment(0)
            mMaxDate = _BMD2.NthMoment(_BMD2.NumMoments - 1)
            _SegmentNum = 0
        End With
        IsFileOpen = True
    End Sub

    ''' <summary>
    ''' Setting a station moves Read to that station's position in StationIDs. That position is used
    ''' directly as the segment index, so it relies on station IDs having been added in segment
    ''' order.
    ''' </summary>
    Public Overrides Property ActiveStationID() As String
        Get
            Return MyBase.ActiveStationID
        End Get
        Set(ByVal StationID As String)
            MyBase.ActiveStationID = StationID
            _SegmentNum = StationIDs.IndexOf(StationID)
        End Set
    End Property

    ''' <summary>
    ''' Each call produces one record: segment name, formatted moment, then every variable's value
    ''' at that segment and moment. Records run through all moments of a segment before the next
    ''' segment starts. Any exception is reported through ErrorMsg and ends the read with False.
    ''' </summary>
    Public Overrides Function Read() As Boolean
        Try
            If Not MyBase.Read Then Return False
            With _BMD2
                ' Past the last moment, a read restricted to one station ends; otherwise it moves
                ' to the next segment's first moment. With 3 moments and 2 segments, calls yield
                ' (segment, moment) pairs (0,0), (0,1), (0,2), (1,0), (1,1), (1,2), and the
                ' seventh call returns False.
                If _TimeNum > .NumMoments - 1 Then
                    If mActiveStationIDSet Then Return False
                    _SegmentNum += 1
                    _TimeNum = 0
                    If _SegmentNum > .NumSegments - 1 Then
                        Return False
                    End If
                End If
                mItems.Clear()
                mItems.Add(.SegmentNames(_SegmentNum))
                mItems.Add(.NthMoment(_TimeNum).ToString(MyDateTimeFormat))
                ' The time slice is indexed (variable, segment); only column _SegmentNum is copied
                ' into the record.
                Dim ValueArray(,) As Single = .DataAtTime(_TimeNum)
                For I As Integer = 0 To .NumVariables - 1
                    mItems.Add(ValueArray(I, _SegmentNum))
                Next
                ' The moment advances only after the record is built, so the next call reads the
                ' following moment.
                _TimeNum += 1
            End With
            Return True
        Catch ex As Exception
            ErrorMsg("", ex)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Returns the walk to the first moment of the first segment.
    ''' </summary>
    Public Overrides Sub Rewind()
        MyBase.Rewind()
        _TimeNum = 0
        _SegmentNum = 0
    End Sub
    Public Overrides Function PercentComplete() As Double 'Maybe just one # to show overall progress or a status to be updated with Msg Later
        ' Progress is records read over the total records, NumMoments × NumSegments. For example,
        ' 50 records from 10 moments × 20 segments gives 25.
        Return mRecordNum * 100.0 / (_BMD2.NumMoments * _BMD2.NumSegments)
    End Function

    Protected Overrides Sub GetMinMaxDates()
        mMinDate = _BMD2.NthMoment(0)
        mMaxDate = _BMD2.NthMoment(_BMD2.NumMoments - 1)
    End Sub

#Region " GetDataTable "

    ''' <summary>
    ''' Columns are the union of metadata keys over all segments, in first-seen order. Each segment
    ''' gives one row, and keys a segment lacks stay DBNull in that row.
    ''' </summary>
    Public Overrides Function GetStationTable() As DataTable
        Dim StationDefs As New List(Of String) 'Column Names for Table of Station Definitions
        For I As Integer = 0 To BMD2.NumSegments - 1
            For Each kvp As KeyValuePair(Of String, String) In BMD2.SegmentMetaData(I)
                If Not StationDefs.Contains(kvp.Key) Then
                    StationDefs.Add(kvp.Key)
                End If
            Next
        Next
        'Setup Table and Add Column Names
        Dim dt As New DataTable
        For Each S As String In StationDefs
            dt.Columns.Add(S)
        Next
        For I As Integer = 0 To BMD2.NumSegments - 1
            Dim NewRow As DataRow = dt.NewRow()
            For Each kvp As KeyValuePair(Of String, String) In BMD2.SegmentMetaData(I)
                NewRow.Item(kvp.Key) = kvp.Value
            Next
            dt.Rows.Add(NewRow)
        Next
        Return dt
    End Function
    ''' <summary>
    ''' Builds one row per segment and moment, filling columns by position: 0 is the segment name, 1
    ''' is the formatted moment, and 2 onward are the variables. SetupDataTable must give that
    ''' layout. Progress is raised once per segment.
    ''' </summary>
    Public Overloads Function GetDataTable() As DataTable
        'Form the Data Table with all Data in it
        Dim dt As DataTable = SetupDataTable(clsData.enumDataTableColumns.All)
        With _BMD2
            For j As Integer = 0 To .NumSegments - 1
                For l As Integer = 0 To .NumMoments - 1
                    Dim NewRow As DataRow = dt.NewRow
                    NewRow(0) = .SegmentName(j)
                    NewRow(1) = .NthMoment(l).ToString(MyDateTimeFormat)
                    For m As Integer = 0 To .NumVariables - 1
                        ' The time slice is read as (variable, segment), the same layout Read
                        ' uses.
                        NewRow(m + 2) = .DataAtTime(l)(m, j)
                    Next
                    dt.Rows.Add(NewRow)
                Next l
                RaiseProgress(j, .NumSegments - 1, "Loading data...")
            Next j
        End With
        Return dt
    End Function
    ''' <summary>
    ''' Both arguments are checked before the base table is built. A missing station or column
    ''' throws ApplicationException. The variable index is looked up in mPCodes, which holds bare
    ''' variable names in file order.
    ''' </summary>
    Public Overloads Function GetDataTable(ByVal StationID As String, ByVal PCode As String) As DataTable
        Dim iStation As Integer = -1
        If mStationIDs.Contains(StationID) Then
            iStation = mStationIDs.IndexOf(StationID)
        Else
            Throw New ApplicationException("BMD file does not contain the station: " & StationID)
        End If
        Dim iPCode As Integer = -1
        If ContainsFieldName(PCode) Then
            iPCode = mPCodes.IndexOf(PCode)
        Else
            Throw New ApplicationException("BMD file does not contain the column: " & PCode)
        End If
        ' Rows are added as (date, value), with the date kept as a Date rather than formatted text
        ' as in the full table.
        Dim dt As DataTable = MyBase.GetDataTable(StationID, PCode)
        With _BMD2
            ' One value per moment for this segment and variable, indexed by moment.
            Dim pcodeArray As Single() = .DataOverTime(iStation, iPCode)
            For l As Integer = 0 To _BMD2.NumMoments - 1
                Dim CurrentValue As Single = pcodeArray(l)
                dt.Rows.Add(New Object() {.NthMoment(l), CurrentValue})
                RaiseProgress(l, .NumMoments - 1, "Loading data...")
            Next
        End With
        Return dt
    End Function
    ''' <summary>
    ''' Every station ID is resolved before any data is read, so an unknown ID throws before any
    ''' rows are built. Rows are (station, date, value), grouped station by station.
    ''' </summary>
    Public Overloads Function GetDataTable(ByVal StationIDs() As String, ByVal PCode As String) As DataTable
        Dim iStations(StationIDs.Length - 1) As Integer
        For m As Integer = 0 To StationIDs.Length - 1
            If mStationIDs.Contains(StationIDs(m)) Then
                iStations(m) = mStationIDs.IndexOf(StationIDs(m))
            Else
                Throw New ApplicationException("BMD file does not contain the station: " & StationIDs(m))
            End If
        Next
        Dim iPCode As Integer = -1
        If ContainsFieldName(PCode) Then
            iPCode = mPCodes.IndexOf(PCode)
        Else
            Throw New ApplicationException("BMD file does not contain the column: " & PCode)
        End If
        Dim dt As DataTable = SetupDataTable(clsData.enumDataTableColumns.Station_Result)
        With _BMD2
            For j As Integer = 0 To iStations.Length - 1
                Dim pcodeArray As Single() = .DataOverTime(iStations(j), iPCode)
                For k As Integer = 0 To _BMD2.NumMoments - 1
                    Dim CurrentDate As Date = .NthMoment(k)
                    Dim CurrentValue As Single = pcodeArray(k)
                    dt.Rows.Add(New Object() {StationIDs(j), CurrentDate, CurrentValue})
                Next
                RaiseProgress(j, iStations.Length - 1, "Loading data...")
            Next
        End With
        Return dt
    End Function
#End Region
    ''' <summary>
    ''' Builds any lookup the linkage type needs, resolves each requested ID to a segment, then
    ''' computes one value per ID. A request for the whole date range with an aggregate at or before
    ''' Max uses the file's stored per-segment extremes. Any other request scans moment by moment. A
    ''' result of -1 marks an unresolved station or an aggregate this path cannot compute.
    ''' </summary>
    Public Overrides Function GetResults(ByVal StationIDList As List(Of String), ByVal LinkageType As enumLinkageType, ByVal PCode As String, ByVal MinDate As Date, ByVal MaxDate As Date, ByVal AggregateFunction As enumAggregateFunction) As System.Collections.Generic.Dictionary(Of String, Single)

        If LinkageType = enumLinkageType.Metadata Then
            ' Maps each value of the MetadataField key to the name of the segment carrying it.
            ' When several segments share a value, the first one wins.
            dictMetadata_StationID = New Dictionary(Of String, String)
            For iStation As Integer = 0 To BMD2.NumSegments - 1
                Dim currentstationID = BMD2.SegmentName(iStation)
                For Each KVP As KeyValuePair(Of String, String) In BMD2.SegmentMetaData(iStation)
                    If KVP.Key = MetadataField AndAlso Not dictMetadata_StationID.ContainsKey(KVP.Value) Then
                        dictMetadata_StationID.Add(KVP.Value, currentstationID)
                    End If
                Next
            Next
        End If

        ' Maps an I,J[,K] key to its station ID. The key is parsed from the ID itself for
        ' ParseIJK, or built from the segment's I, J and K metadata for IJtoIJ. Duplicate keys
        ' keep the first station.
        If LinkageType = enumLinkageType.ParseIJK Or LinkageType = enumLinkageType.IJtoIJ Then
            dictIJK_StationID = New Dictionary(Of String, String)
            For Each StationID As String In mStationIDs
                Dim IJKstring As String = ""
                Select Case LinkageType
                    Case enumLinkageType.ParseIJK
                        TryParseIJK(StationID, IJKstring)
                    Case enumLinkageType.IJtoIJ
                        With BMD2
                            Dim iSegment As Integer = .SegmentIndex(StationID)
                            If iSegment <> -1 Then
                                With .SegmentMetaData(iSegment)
                                    If .ContainsKey("I") And .ContainsKey("J") Then
                                        ' Val normalises the text, so metadata I = "03" and J =
                                        ' "7" give the key "3,7"; with K = "2" it becomes "3,7,2".
                                        IJKstring = String.Format("{0},{1}", Val(.Item("I")), Val(.Item("J")))
                                    End If
                                    If .ContainsKey("K") Then
                                        IJKstring &= String.Format(",{0}", Val(.Item("K")))
                                    End If
                                End With
                            End If
                        End With
                End Select
                If IJKstring <> "" AndAlso Not dictIJK_StationID.ContainsKey(IJKstring) Then
                    dictIJK_StationID.Add(IJKstring, StationID)
                End If
            Next
        End If

        ' An unknown parameter code returns Nothing here, whereas the vector overload throws.
        Dim iPCode As Integer = mPCodes.IndexOf(PCode)

        If iPCode = -1 Then Return Nothing
        If MaxDate < MinDate Then Throw New ApplicationException("BMD requested dates are invalid")
        Dim myResults As New Dictionary(Of String, Single)

        'Do we just return a single value for the entire dataset?
        With _BMD2
            ' The scan covers moments from MinDate's index up to one before MaxDate's index, but
            ' never fewer than the start moment. For example, indices 4 and 10 scan moments 4 to
            ' 9, and indices 4 and 4 scan moment 4 alone.
            Dim iStartTime As Integer = .MomentIndex(MinDate)
            Dim iEndTime As Integer = Math.Max(iStartTime, .MomentIndex(MaxDate) - 1)
            ' The test against Max depends on the enum's numeric order. Within this branch only
            ' Max, Min and Num produce a value; any other aggregate leaves -1.
            If MinDate <= mMinDate And MaxDate >= mMaxDate And AggregateFunction <= enumAggregateFunction.Max Then
                For Each StationID As String In StationIDList
                    Dim iStation As Integer
                    Select Case LinkageType
                        Case enumLinkageType.SegmentNum
                            ' Segment numbers are 1-based, so "5" gives index 4. Text that Val
                            ' reads as 0 gives -1, which is then treated as not found.
                            iStation = Val(StationID) - 1
                        Case enumLinkageType.ParseIJK, enumLinkageType.IJtoIJ
                            Dim StationIJK As String = ""
                            If dictIJK_StationID.TryGetValue(StationID, StationIJK) Then
                                iStation = .SegmentIndex(StationIJK)
                            Else 'Requested IJK was not found
                                iStation = -1
                            End If
                        Case enumLinkageType.StationID
                            iStation = .SegmentIndex(StationID)
                        Case enumLinkageType.Metadata
                            Dim stationIDfrommetadata As String = ""
                            If dictMetadata_StationID.TryGetValue(StationID, stationIDfrommetadata) Then
                                iStation = .SegmentIndex(stationIDfrommetadata)
                            Else 'Requested STAID not found in metadata.
                                iStation = -1
                            End If
                    End Select

                    Dim result As Single = -1
                    If iStation <> -1 AndAlso iStation >= 0 AndAlso iStation <= .NumSegments - 1 Then
                        Dim minv As Single, maxv As Single
                        .MinMaxForSegVar(iStation, iPCode, minv, maxv)
                        Select Case AggregateFunction
                            Case enumAggregateFunction.Max : result = maxv
                            Case enumAggregateFunction.Min : result = minv
                            Case enumAggregateFunction.Num : result = .NumMoments
                            Case Else ' not asked by user, or not calculable here
                        End Select
                    End If
                    ' Dictionary.Add throws if the same ID appears twice in StationIDList.
                    myResults.Add(StationID, result)
                Next
            Else
                ' Every station gets the same count, iEndTime - iStartTime, whether or not it
                ' resolves to a segment. Start 4 and end 9 give 5.
                If AggregateFunction = enumAggregateFunction.Num Then
                    For Each StationID As String In StationIDList
                        myResults.Add(StationID, iEndTime - iStartTime)
                    Next
                Else
                    ' Each time slice is fetched once per moment and shared by all stations. Each
                    ' station's list is created on the first moment and then collects one value
                    ' per moment from its segment.
                    Dim myLists As New Dictionary(Of String, List(Of Double))
                    For iMoment As Integer = iStartTime To iEndTime
                        Dim ValueArray(,) As Single = .DataAtTime(iMoment)
                        For Each StationID As String In StationIDList
                            If iMoment = iStartTime Then 'First time through for this station
                                myLists.Add(StationID, New List(Of Double))
                            End If
                            Dim iStation As Integer
                            Select Case LinkageType
                                Case enumLinkageType.SegmentNum
                                    ' StationID is converted from text implicitly here, so
                                    ' non-numeric text raises a conversion error rather than
                                    ' giving -1.
                                    iStation = StationID - 1
                                Case enumLinkageType.ParseIJK, enumLinkageType.IJtoIJ
                                    Dim StationIJK As String = ""
                                    If dictIJK_StationID.TryGetValue(StationID, StationIJK) Then
                                        iStation = .SegmentIndex(StationIJK)
                                    Else 'Requested IJK was not found
                                        iStation = -1
                                    End If
                                Case enumLinkageType.Metadata
                                    Dim stationIDfrommetadata As String = ""
                                    If dictMetadata_StationID.TryGetValue(StationID, stationIDfrommetadata) Then
                                        iStation = .SegmentIndex(stationIDfrommetadata)
                                    Else 'Requested STAID not found in metadata.
                                        iStation = -1
                                    End If
                                Case enumLinkageType.StationID
                                    iStation = .SegmentIndex(StationID)
                            End Select
                            If iStation <> -1 AndAlso iStation >= 0 AndAlso iStation <= .NumSegments - 1 Then
                                Dim value As Single = ValueArray(iPCode, iStation)
                                myLists(StationID).Add(value)
                            End If
                        Next
                    Next

                    For Each StationID As String In myLists.Keys
                        ' These checks force -1 for IDs that resolve to no segment under some
                        ' linkages. Other unresolved IDs reach the aggregation with empty lists,
                        ' which give 0 for Num and leave -1 for Min, Max, Mean and Geomean.
                        If LinkageType = enumLinkageType.SegmentNum AndAlso StationID = -1 Then
                            myResults(StationID) = -1
                        ElseIf LinkageType = enumLinkageType.ParseIJK AndAlso Not dictIJK_StationID.ContainsKey(StationID) Then
                            myResults(StationID) = -1
                        ElseIf LinkageType = enumLinkageType.StationID AndAlso .SegmentIndex(StationID) = -1 Then
                            myResults(StationID) = -1
                        Else
                            Dim result As Double = -1
                            'Datasets
                            Dim sum As Double = 0
                            ' Seeds that the first value replaces. An empty list leaves -1
                            ' for Min and Max.
                            Dim minv As Double = Double.MaxValue
                            Dim maxv As Double = Double.MinValue
                            Dim geomean As Double = 0
                            Dim geomeancount As Integer = 0
                            ' CalcStats fills this 19-slot array; the percentile cases below read
                            ' from fixed positions in it.
                            Dim statArray(18) As Double
                            Select Case AggregateFunction
                                'Order is important here in terms of efficiency
                                Case enumAggregateFunction.Min, enumAggregateFunction.Max, enumAggregateFunction.Mean
                                    For Each value As Double In myLists(StationID)
                                        sum += value
                                        minv = Math.Min(minv, value)
                                        maxv = Math.Max(maxv, value)
                                    Next
                                ' Only positive values count, because the logarithm needs them.
                                ' Values 1, 100 and 0 sum logs 0 + 4.605 over a count of 2, so the
                                ' geometric mean is exp(2.303) = 10.
                                Case enumAggregateFunction.Geomean
                                    For Each value As Double In myLists(StationID)
                                        If value > 0 Then
                                            geomeancount += 1
                                            geomean += Math.Log(value)
                                        End If
                                    Next
                                Case enumAggregateFunction.Num ' don't need any special data
                                Case Else
                                    modProbability.CalcStats(myLists(StationID).ToArray, statArray)
                            End Select
                            Select Case AggregateFunction
                                Case enumAggregateFunction.Num : result = myLists(StationID).Count
                                Case enumAggregateFunction.Min : If myLists(StationID).Count > 0 Then result = minv
                                Case enumAggregateFunction.Max : If myLists(StationID).Count > 0 Then result = maxv
                                ' Values 2, 4 and 9 give 15 / 3 = 5.
                                Case enumAggregateFunction.Mean : If myLists(StationID).Count > 0 Then result = sum / myLists(StationID).Count
                                Case enumAggregateFunction.Geomean : If geomeancount > 0 Then result = Math.Exp(geomean / geomeancount)
                                Case Else ' found in calcstats
                                    Select Case AggregateFunction
                                        Case enumAggregateFunction.Median : result = statArray(9)
                                        Case enumAggregateFunction.Pct5 : result = statArray(0)
                                        Case enumAggregateFunction.Pct10 : result = statArray(1)
                                        Case enumAggregateFunction.Pct25 : result = statArray(4)
                                        Case enumAggregateFunction.Pct75 : result = statArray(14)
                                        Case enumAggregateFunction.Pct90 : result = statArray(17)
                                        Case enumAggregateFunction.Pct95 : result = statArray(18)
                                    End Select
                            End Select

                            myResults(StationID) = result
                        End If
                    Next
                End If
            End If
        End With
        Return myResults
    End Function

    ''' <summary>
    ''' Treats PCodeX and PCodeY as the x and y parts of a vector. Each station gets a tuple of
    ''' magnitude and direction, the direction in radians from Math.Atan2. Unknown codes or a
    ''' reversed date range throw ApplicationException.
    ''' </summary>
    Public Overrides Function GetResults(ByVal StationIDList As List(Of String), ByVal PCodeX As String, ByVal PCodeY As String, ByVal MinDate As Date, ByVal MaxDate As Date, ByVal AggregateFunction As enumAggregateFunction) As Dictionary(Of String, Tuple(Of Single, Single))

        Dim iPcodex As Integer = mPCodes.IndexOf(PCodeX)
        Dim iPcodey As Integer = mPCodes.IndexOf(PCodeY)

        If iPcodex = -1 Or iPcodey = -1 Then
            Throw New ApplicationException("PCodes were not recognized: " & PCodeX & ", " & PCodeY)
        End If
        If MaxDate < MinDate Then Throw New ApplicationException("BMD requested dates are invalid")
        Dim myResults As New Dictionary(Of String, System.Tuple(Of Single, Single))

        'Do we just return a single value for the entire dataset?
        With _BMD2
            ' IDs are read as 1-based segment numbers only if every one is numeric. A single
            ' non-numeric ID makes all of them be looked up by segment name.
            Dim stationIDisnumber As Boolean = True
            For Each StationID As String In StationIDList
                If Not IsNumeric(StationID) Then
                    stationIDisnumber = False
                    Exit For
                End If
            Next
            Dim iStartTime As Integer = .MomentIndex(MinDate)
            Dim iEndTime As Integer = Math.Max(iStartTime, .MomentIndex(MaxDate) - 1)
            ' The whole-range, non-Mean path combines each component's stored extreme separately.
            ' For example, maxvx 3 and maxvy 4 give magnitude 5 and direction Atan2(4, 3) ≈ 0.927.
            ' Aggregates other than Min, Max and Num leave (-1, -1).
            If MinDate <= mMinDate And MaxDate >= mMaxDate And AggregateFunction <> enumAggregateFunction.Mean Then
                For Each StationID As String In StationIDList
                    Dim iStation As Integer
                    If stationIDisnumber Then
                        iStation = Val(StationID) - 1
                    Else
                        iStation = .SegmentIndex(StationID)
                    End If
                    Dim result As Single = -1
                    Dim direction As Single = -1
                    If iStation <> -1 AndAlso iStation >= 0 AndAlso iStation <= .NumSegments - 1 Then
                        Dim minvx As Single, maxvx As Single
                        Dim minvy As Single, maxvy As Single
                        .MinMaxForSegVar(iStation, iPcodex, minvx, maxvx)
                        .MinMaxForSegVar(iStation, iPcodey, minvy, maxvy)
                        Select Case AggregateFunction
                            Case enumAggregateFunction.Max
                                result = Math.Sqrt(maxvx ^ 2 + maxvy ^ 2) 'Magnitude of greatest magnitude vector?
                                direction = Math.Atan2(maxvy, maxvx)
                            Case enumAggregateFunction.Min
                                result = Math.Sqrt(minvx ^ 2 + minvy ^ 2) 'Magnitude of smallest magnitude vector?
                                direction = Math.Atan2(minvy, minvx)
                            Case enumAggregateFunction.Num
                                result = .NumMoments
                                direction = 0
                        End Select
                    End If
                    myResults.Add(StationID, New System.Tuple(Of Single, Single)(result, direction))
                Next
            Else
                ' The count is iEndTime - iStartTime for every station, with direction 0.
                If AggregateFunction = enumAggregateFunction.Num Then
                    For Each StationID As String In StationIDList
                        myResults.Add(StationID, New System.Tuple(Of Single, Single)(iEndTime - iStartTime, 0))
                    Next
                Else

                    ' Seeds each station before scanning: Single.MaxValue for Min and
                    ' Single.MinValue for Max, so the first magnitude replaces them, and (0, 0)
                    ' for Mean to hold running x and y sums. Other aggregates get no entry, so
                    ' those stations are missing from the returned dictionary.
                    For Each StationID As String In StationIDList
                        If Not myResults.ContainsKey(StationID) Then
                            Select Case AggregateFunction
                                Case enumAggregateFunction.Min
                                    myResults.Add(StationID, New Tuple(Of Single, Single)(Single.MaxValue, 0))
                                Case enumAggregateFunction.Max
                                    myResults.Add(StationID, New Tuple(Of Single, Single)(Single.MinValue, 0))
                                Case enumAggregateFunction.Mean
                                    myResults.Add(StationID, New Tuple(Of Single, Single)(0, 0))
                            End Select
                        End If
                        Dim iStation As Integer
                        If stationIDisnumber Then
                            ' Relies on implicit text-to-number conversion; every ID was already
                            ' checked with IsNumeric.
                            iStation = StationID - 1
                        Else
                            iStation = .SegmentIndex(StationID)
                        End If
                        If iStation <> -1 AndAlso iStation >= 0 AndAlso iStation <= .NumSegments - 1 Then
                            Dim XvalueArray() As Single = .DataOverTime(iStation, iPcodex)
                            Dim YvalueArray() As Single = .DataOverTime(iStation, iPcodey)
                            For iMoment As Integer = iStartTime To iEndTime
                                Dim x As Single = XvalueArray(iMoment)
                                Dim y As Single = YvalueArray(iMoment)
                                Dim l As Single = Math.Sqrt(x * x + y * y)
                                ' Min and Max keep the direction of the single moment whose
                                ' magnitude is most extreme.
                                Dim t As Single = Math.Atan2(y, x)
                                Select Case AggregateFunction
                                    Case enumAggregateFunction.Min
                                        If l < myResults(StationID).Item1 Then
                                            myResults(StationID) = New System.Tuple(Of Single, Single)(l, t)
                                        End If
                                    Case enumAggregateFunction.Max
                                        If l > myResults(StationID).Item1 Then
                                            myResults(StationID) = New System.Tuple(Of Single, Single)(l, t)
                                        End If
                                    Case enumAggregateFunction.Mean
                                        myResults(StationID) = New System.Tuple(Of Single, Single)(myResults(StationID).Item1 + x, myResults(StationID).Item2 + y)
                                End Select
                            Next
                        End If
                    Next
                    ' The final pass sets (-1, -1) for IDs that resolve to no segment. For Mean,
                    ' it turns the summed components into the magnitude of the summed vector
                    ' divided by the moment count. For example, three moments summing to x 6 and y
                    ' 8 give 10 / 3 ≈ 3.33 at direction Atan2(8, 6).
                    For Each StationID As String In StationIDList
                        If myResults.ContainsKey(StationID) Then
                            If stationIDisnumber AndAlso StationID = -1 Then
                                myResults(StationID) = New System.Tuple(Of Single, Single)(-1, -1)
                            ElseIf Not stationIDisnumber AndAlso .SegmentIndex(StationID) = -1 Then
                                myResults(StationID) = New System.Tuple(Of Single, Single)(-1, -1)
                            ElseIf AggregateFunction = enumAggregateFunction.Mean Then
                                Dim avgX As Single = myResults(StationID).Item1
                                Dim avgY As Single = myResults(StationID).Item2
                                Dim avgl As Single = Math.Sqrt(avgX * avgX + avgY * avgY) / (iEndTime - iStartTime + 1)
                                Dim avgt As Single = Math.Atan2(avgY, avgX)
                                myResults(StationID) = New System.Tuple(Of Single, Single)(avgl, avgt)
                            End If
                        End If
                    Next
                End If
            End If
        End With
        Return myResults
    End Function

#Region " DSN Properties "

    ''' <summary>
    ''' Collects each segment's layer from its K metadata or, failing that, from the number after
    ''' "K=" in its name when the split yields exactly two parts. Each layer appears once, and the
    ''' list is sorted ascending.
    ''' </summary>
    Public Overrides ReadOnly Property Layers() As System.Collections.Generic.List(Of Integer)
        Get
            'Get List of Unique Active Layers in Model
            'Active meaning only return the layer where data begins to become available
            'So if multiple layers (Kinf) exist for a segment-data only possible at the lowest currently
            'return the layer 

            Dim myLayers As New List(Of Integer)
            For I As Integer = 0 To BMD2.NumSegments - 1
                Dim siteMetaData As System.Collections.Generic.Dictionary(Of String, String) = BMD2.SegmentMetaData(I)
                Dim iLayer As String = ""
                If siteMetaData.ContainsKey("K") Then
                    ' iLayer is text, so the numeric Val result passes through a string before the
                    ' implicit conversion to Integer when it is added.
                    iLayer = Val(siteMetaData("K"))
                Else
                    Dim sSplit() As String = StringSplit(BMD2.SegmentName(I), "K=", True)
                    If sSplit.Length = 2 Then iLayer = Val(sSplit(1))
                End If
                If iLayer <> "" Then
                    If Not myLayers.Contains(iLayer) Then myLayers.Add(iLayer)
                End If
            Next
            myLayers.Sort()
            Return myLayers
        End Get
    End Property
    ''' <summary>
    ''' Returns a new list filled from the file's moments, so callers can change the list without
    ''' touching the BMD2 object's own collection.
    ''' </summary>
    Public Overloads Overrides Function Dates() As System.Collections.Generic.List(Of Date)
        Dim myData As New List(Of Date)
        myData.AddRange(BMD2.Moments)
        Return myData
    End Function

#End Region

    ''' <summary>
    ''' Closes the base source, then the file, and marks the source closed so Reopen will open it
    ''' again.
    ''' </summary>
    Public Overrides Sub Close()
        MyBase.Close()
        _BMD2.Close()
        IsFileOpen = False
    End Sub

    ''' <summary>
    ''' Holds whether this class last opened or closed the file; only New, Initialize, Close and
    ''' Reopen change it.
    ''' </summary>
    Private _IsFileOpen As Boolean

    Private Property IsFileOpen() As Boolean
        Get
            Return _IsFileOpen
        End Get
        Set(ByVal newValue As Boolean)
            _IsFileOpen = newValue
        End Set
    End Property

    Private _KeepFileOpen As Boolean = False
    ''' <summary>
    ''' Setting False closes the file at once; setting True does not open it.
    ''' </summary>
    Public Property KeepFileOpen() As Boolean
        Get
            Return _KeepFileOpen
        End Get
        Set(ByVal KeepOpen As Boolean)
            _KeepFileOpen = KeepOpen
            If Not _KeepFileOpen Then
                Close()
            End If
        End Set
    End Property

    ''' <summary>
    ''' With KeepFileOpen set and the file open, the function exits without setting a return value,
    ''' so the caller gets False. Without KeepFileOpen, reopening a file that is still open throws
    ''' IOException. Otherwise the file is closed and opened again, and True comes back only when
    ''' both steps succeed.
    ''' </summary>
    Public Function Reopen() As Boolean
        If KeepFileOpen Then
            If IsFileOpen Then
                'The file is already open
                Exit Function
            End If
        Else
            If IsFileOpen Then
                Throw New System.IO.IOException("Tried to reopen BMD file that had not been closed")
            End If
        End If
        If _BMD2.Close AndAlso _BMD2.Open(FileName, False) Then
            IsFileOpen = True
            Return True
        Else
            IsFileOpen = False
            Return False
        End If
    End Function
End Class
