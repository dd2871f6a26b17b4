Imports System.ComponentModel
Imports WRDB.Graph.modGraph
Imports ZedGraph
Imports Dotnetrix.TabControl

Friend Class clsSeriesDepthProfile
    Inherits clsSeries

    ''' <summary>
    ''' Sets point-only defaults: filled circles with no connecting line, so each layer or sample
    ''' shows as its own marker.
    ''' </summary>
    Friend Sub New(ByRef Zed As ZedGraphControl)
        MyBase.New(Zed, enumGraphType.Depth)

        SymbolFill = True
        SymbolType = enumSymbolType.Circle
        LineType = enumLineType.None
    End Sub

    ''' <summary>
    ''' Shows the base date-time as a read-only entry in the property grid's (Data) category, next
    ''' to the time window below.
    ''' </summary>
    <DisplayName("8a. Date-Time"), Category("(Data)"), [ReadOnly](True), Description("Date-time value associated with profile series (read-only)")>
    ReadOnly Property DateTime_PR As String
        Get
            Return MyBase.DateTime
        End Get
    End Property

    ''' <summary>
    ''' Read-only property grid view of the base time window, paired with the date-time entry above.
    ''' </summary>
    <DisplayName("8b. Time Window"), Category("(Data)"), [ReadOnly](True), Description("Time window associated with profile series (read-only)")>
    ReadOnly Property TimeWindow_PR() As enumTimeWindow
        Get
            Return MyBase.TimeWindow
        End Get
    End Property

    ''' <summary>
    ''' The label has the form "&lt;PCode&gt; at &lt;StationID&gt; @ &lt;date-time&gt;", using the
    ''' shared display format, and AutoLabel marks it as generated.
    ''' </summary>
    Friend Overrides Sub GetDefaultLabel()
        Label = _
            String.Format("{0} at {1} @ {2}", _
                          _PCode, _StationID, _
                          _DateTime.ToString(MyDateTimeFormat()))
        AutoLabel = True
    End Sub

    Friend Overrides Sub GetData()
        ' Reloads only for a series that is not calculated, while loading is not suspended.
        ' Calibration and WRDB data tables are passed over entirely, so the curve, the stats and
        ' _NeedsReload stay as they were.
        If Not IsCalc AndAlso Not SuspendGetData AndAlso Not (Table.TableType = clsTable.enumTableType.Calibration Or Table.TableType = clsTable.enumTableType.WRDBData) Then
            MyBase.GetData()

            'First check to see whether the station should be displayed
            If _PCode <> "" Then

                'Get data from profile
                ZedCurve.Clear()

                ' The tallies start at opposite extremes, so the first point sets each min and
                ' max. They are zeroed below if no point arrives.
                Dim Mean_Y As Single = 0
                Dim Min_X As Single = Single.MaxValue
                Dim Max_X As Single = Single.MinValue
                Dim Min_Y As Single = Single.MaxValue
                Dim Max_Y As Single = Single.MinValue

                Dim MinDate, MaxDate As Date
                ' MinDate and MaxDate bound only the database query. The model-file branches match
                ' on _DateTime alone.
                GetMinMaxDate(MinDate, MaxDate)

                ' Keys are depths and values are results. The sorted list keeps the points in
                ' ascending depth order and refuses a key that is already present.
                Dim prof As New SortedList(Of Single, Single)
                Select Case Table.TableType
                    Case clsTable.enumTableType.WRDBData
                        Exit Sub

                    Case clsTable.enumTableType.BMD
                        Dim ds As WRDB.DataSource.clsBMD = Me.Table.dsBMD

                        Try
                        With ds
                            ' Reopens the model file for this read unless the table keeps it open.
                            ' The Finally block closes it on the same condition, even if the read
                            ' throws.
                            If Me.Table.KeepFileOpen = False Then .Reopen()

                            'Skip request if DateTime is not within range
                            Dim Dates() As Date = .Times
                            ' Allows one second of tolerance at both ends of the stored time
                            ' range. A date-time outside it leaves the profile empty.
                            If _DateTime >= Dates(0).AddSeconds(-1) AndAlso _
                               _DateTime <= Dates(Dates.Length - 1).AddSeconds(1) Then

                                ' Conc returns one value per segment at this time. Depths reads
                                ' the animation's depth variable the same way, so both arrays
                                ' share segment positions.
                                Dim Conc() As Single = .Conc(_PCode, _DateTime)
                                Dim Depths() As Single = .Conc(ActiveGraphTab.AnimationInfo.DepthVariable, _DateTime)

                                'Collect list of unique segments
                                Dim SegList As New List(Of String)
                                ' Only station IDs of the form I=..J=..K=.. build a profile; any
                                ' other ID leaves it empty. The wildcard keeps everything up to
                                ' and including "K=", so "I=3 J=5 K=2" becomes "I=3 J=5 K=*" and
                                ' matches every layer in that column.
                                If _StationID Like "I=*J=*K=*" Then
                                    'Build wildcard based on I-J-K
                                    Dim SegWildCard As String = _
                                        _StationID.Substring(0, _StationID.IndexOf("K") + 2) & "*"

                                    'Add unique station names
                                    For Each SName In .SegmentNames
                                        ' Like matches the wildcard pattern, and Contains keeps
                                        ' each segment name in the list once even if the file
                                        ' repeats it.
                                        If SName Like SegWildCard And Not SegList.Contains(SName) Then
                                            SegList.Add(SName)
                                        End If
                                    Next

                                    'Sort list of segments in descending order
                                    SegList.Sort(AddressOf CompareLayerK)
                                    ' The order comes from comparing the numeric K values in
                                    ' the names, and it decides which layer is
                                    ' stacked first from depth zero.
                                    SegList.Reverse()

                                    'Build profiles
                                    Dim TempY As Single = 0
                                    For Each SegName In SegList

                                        ' SegmentIndex maps the name to its position in the
                                        ' per-segment arrays read above. The depth-variable value
                                        ' at that position is the layer thickness used for
                                        ' stacking.
                                        Dim index As String = ds.SegmentIndex(SegName)
                                        Dim StationY As Single = Depths(index)

                                        ' Each point sits at the middle of its layer, with
                                        ' half the thickness added before and half after. For
                                        ' thicknesses 2 and 4 the points land at depths 1 and
                                        ' 4, and the running total ends at 6. A zero thickness
                                        ' can repeat a key already in the list, and such a
                                        ' layer is not added.
                                        TempY += StationY / 2
                                        If Not prof.ContainsKey(TempY) Then prof.Add(TempY, Conc(index))
                                        TempY += StationY / 2
                                    Next
                                End If
                            End If

                        End With

                        Finally
                        If Me.Table.KeepFileOpen = False Then ds.Close()
                        End Try
                        ds = Nothing

                    Case clsTable.enumTableType.BMD2
                        With Me.Table.dsBMD2
                            ' Same layering as the BMD branch, read from a BMD2 file that is
                            ' reopened here unless the table keeps it open.
                            If Me.Table.KeepFileOpen = False Then .Reopen()
                            Try

                            'Skip request if DateTime is not within range
                            Dim Dates() As Date = .Moments.ToArray
                            ' Allows five seconds of tolerance either side of the stored moments,
                            ' wider than the one second used for BMD files.
                            If _DateTime >= Dates(0).AddSeconds(-5) AndAlso _
                               _DateTime <= Dates(Dates.Length - 1).AddSeconds(5) Then

                                'Read data once for specified time
                                Dim Data(,) As Single = .DataAtTime(.MomentIndex(_DateTime))

                                'Collect list of unique segments
                                Dim SegList As New List(Of String)
                                ' Data, read once for the chosen moment, is indexed (variable,
                                ' segment), so every layer below is taken from memory without
                                ' further file reads.
                                If _StationID Like "I=*J=*K=*" Then
                                    'Build wildcard based on I-J-K
                                    Dim SegWildCard As String = _
                                        _StationID.Substring(0, _StationID.IndexOf("K") + 2) & "*"

                                    'Add unique station names
                                    For Each SName In .SegmentNames
                                        If SName Like SegWildCard And Not SegList.Contains(SName) Then
                                            SegList.Add(SName)
                                        End If
                                    Next

                                    'Sort list of segments in descending order
                                    SegList.Sort(AddressOf CompareLayerK)
                                    SegList.Reverse()

                                    'Build profiles
                                    Dim TempY As Single = 0
                                    ' The depth variable is looked up in order: the animation's
                                    ' chosen variable, then "Depth", then "Layer Depth". If none
                                    ' is found, the index stays -1 and the segment list is
                                    ' emptied, so the profile gets no points.
                                    Dim DepthIndex As Integer = -1
                                    If ActiveGraphTab.AnimationInfo.DepthVariable <> "" Then DepthIndex = .VariableIndex(ActiveGraphTab.AnimationInfo.DepthVariable)
                                    If DepthIndex = -1 Then DepthIndex = .VariableIndex("Depth")
                                    If DepthIndex = -1 Then DepthIndex = .VariableIndex("Layer Depth")
                                    If DepthIndex = -1 Then SegList.Clear()
                                    For Each SegName In SegList

                                        Dim index As String = .SegmentIndex(SegName)
                                        Dim StationY As Single = Data(DepthIndex, index)

                                        TempY += StationY / 2
                                        ' The parameter's variable index is looked up for each
                                        ' layer. The half-thickness stacking matches the BMD
                                        ' branch.
                                        If Not prof.ContainsKey(TempY) Then prof.Add(TempY, Data(.VariableIndex(_PCode), index))
                                        TempY += StationY / 2
                                    Next
                                ElseIf .SegmentMetaData(.SegmentIndex(_StationID)).ContainsKey("I") And _
                                        .SegmentMetaData(.SegmentIndex(_StationID)).ContainsKey("J") And _
                                        .SegmentMetaData(.SegmentIndex(_StationID)).ContainsKey("K") Then

                                ElseIf .SegmentMetaData(.SegmentIndex(_StationID)).ContainsKey("SEGABOVE") And _
                                       .SegmentMetaData(.SegmentIndex(_StationID)).ContainsKey("SEGBELOW") Then

                                End If
                            End If

                            Finally
                            ' Runs on every exit from the Try, matching the reopen done before it.
                            If Me.Table.KeepFileOpen = False Then .Close()
                            End Try
                        End With

                    Case Else
                        ' For database tables, selects the rows with a depth for this station and
                        ' parameter inside the date window, ordered by depth. Single quotes in the
                        ' IDs are doubled so they stay inside the SQL literals, and
                        ' SelectedByClause can append further AND conditions.
                        Dim dr As Common.DbDataReader = _
                            Table.WRDBProject.DB.ExecuteReader( _
                                "SELECT Depth_M,RCode,Result from {0} WHERE Station_ID='{1}' AND PCode='{2}' AND Depth_M IS NOT NULL AND Date_Time BETWEEN {3} and {4}{5} ORDER BY Depth_M", _
                                Table.WRDBProject.DB.AddBrackets(Table.TableName), Replace(_StationID, "'", "''"), Replace(_PCode, "'", "''"), _
                                Table.WRDBProject.DB.SQLDateTime(MinDate), _
                                Table.WRDBProject.DB.SQLDateTime(MaxDate), Table.SelectedByClause("AND"))

                        ' A null reader leaves the method early, with the curve already cleared
                        ' and StatsText and _NeedsReload not updated.
                        If dr Is Nothing Then Exit Sub

                        Dim Depth As Double, Result As Double

                        While dr.Read
                            Depth = dr.GetValue(0)
                            ' Only rows for which GetResult returns True are added, using the
                            ' value it writes into Result from the row's RCode and Result fields.
                            If Me.Table.GetResult(_StationID, _PCode, _DateTime, dr.GetValue(1), dr.GetValue(2), Result) = True _
                               Then
                                'Prevent duplicate keys
                                Do While prof.ContainsKey(Depth)
                                    Depth += 0.0000000001
                                Loop
                                prof.Add(Depth, Result)
                            End If

                            ' Keeps the user interface responsive while a long result set is read.
                            Application.DoEvents()
                        End While

                        dr.Close()
                        dr = Nothing
                End Select

                'Add points to curve
                For Each pt As KeyValuePair(Of Single, Single) In prof
                    ' The value goes on the X axis and the depth on the Y axis, so the profile
                    ' runs vertically. Points arrive in ascending depth order.
                    ZedCurve.AddPoint(pt.Value, pt.Key)

                    Mean_Y += pt.Value
                    Min_Y = Math.Min(Min_Y, pt.Value)
                    Max_Y = Math.Max(Max_Y, pt.Value)
                    ' Min_X and Max_X track the depth (the key), which the stats text reports as
                    ' Min Depth and Max Depth.
                    Min_X = Math.Min(Min_X, pt.Key)
                    Max_X = Math.Max(Max_X, pt.Key)
                Next

                ' With no points the extremes would still hold Single.MaxValue and
                ' Single.MinValue, so they are zeroed. The stats divide by at least 1: with 3
                ' points and 1 exceedance the text shows 33.3%, and with no points the mean and
                ' the percent show 0.
                If ZedCurve.NPts = 0 Then
                    Min_X = 0
                    Max_X = 0
                    Min_Y = 0
                    Max_Y = 0
                End If

                'Create stats text
                StatsText = String.Format("Station: {0}\n" & _
                                          "PCode: {1}\n" & _
                                          "Date: {2}\n" & _
                                          "Count: {3}\n" & _
                                          "Non-Calc: {4}\n" & _
                                          "Non-Det: {5}\n" & _
                                          "Exceed: {6} ({12:N1}%)\n" & _
                                          "Min Depth: {7:N2}\n" & _
                                          "Max Depth: {8:N2}\n" & _
                                          "Min Value: {9:N3}\n" & _
                                          "Max Value: {10:N3}\n" & _
                                          "Mean Value: {11:N3}", _
                                          _StationID, _PCode, _
                                          _DateTime.ToString(MyDateTimeFormat()), _
                                          ZedCurve.NPts, _
                                          Me.Table.NumNonCalc, Me.Table.NumNonDetect, Me.Table.NumExceed, _
                                          Min_X, Max_X, Min_Y, Max_Y, Mean_Y / Math.Max(ZedCurve.NPts, 1), _
                                          Me.Table.NumExceed * 100 / Math.Max(ZedCurve.NPts, 1))
            End If

            ' Marks the series as loaded whether or not a parameter code was set.
            _NeedsReload = False
        End If
    End Sub

    ''' <summary>
    ''' Averages the current curve's X values at each distinct depth and appends one point per depth
    ''' to crv, in ascending depth order. Points (2,1), (4,1) and (3,2) give (3,1) and (3,2). Errors
    ''' are reported through modCommon.ErrorMsg instead of being thrown.
    ''' </summary>
    Private Sub ComputeProfile(ByRef crv As LineItem)
        Try
            'Create mean profile
            With ZedCurve
                'Use sorted lists to contain mean profile
                Dim ProfX As New SortedDictionary(Of Double, Double)
                ' ProfN counts the points at each depth so the sums in ProfX can be turned into
                ' means.
                Dim ProfN As New SortedDictionary(Of Double, Integer)

                'Loop thru points in profile and add them to list
                For idx As Integer = 0 To .NPts - 1
                    ' Points are grouped by exact Y value, so depths that differ only slightly
                    ' stay separate entries.
                    With .Points(idx)
                        If ProfX.ContainsKey(.Y) = False Then
                            'Add key
                            ProfX.Add(.Y, 0)
                            ProfN.Add(.Y, 0)
                        End If

                        'Add value at current key
                        ProfX(.Y) += .X
                        ProfN(.Y) += 1
                    End With

                    Application.DoEvents()
                Next

                'Add profile points to curve
                For Each dbl As Double In ProfX.Keys
                    crv.AddPoint(ProfX(dbl) / ProfN(dbl), dbl)
                Next
            End With
        Catch ex As Exception
            Call modCommon.ErrorMsg("", ex)
        End Try
    End Sub

    ''' <summary>Orders segment names by the numeric layer K that follows "K=" in them.</summary>
    Private Shared Function CompareLayerK(a As String, b As String) As Integer
        ' Val reads the leading number after "K=", so "K=10" sorts after "K=9", where a text
        ' comparison would put it first. A name without "K=" is read from its second character.
        Return Val(a.Substring(a.IndexOf("K=") + 2)).CompareTo(Val(b.Substring(b.IndexOf("K=") + 2)))
    End Function
End Class
