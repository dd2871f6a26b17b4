' Builds a profile series for a width graph: at one date-time it collects (position, value) pairs
' and plots the position on the X axis against the value on the Y axis. For BMD and BMD2 model
' files, the position is each segment's river mile from the table's StationSupport, limited to one
' branch or to "All Branches". For database tables it is the LEW_Pct column of the rows for the
' station and parameter. The pairs collect in a sorted list, which feeds the ZedGraph curve, the
' min, max and mean tallies, and the statistics text. The LineType and SymbolType overrides keep
' series from other sources as unconnected markers.
Imports System.ComponentModel
Imports WRDB.Graph.modGraph
Imports ZedGraph
Imports Dotnetrix.TabControl

<DefaultProperty("StationID")>
Friend Class clsSeriesWidthProfile
    Inherits clsSeries

    ''' <summary>
    ''' Only symbol fill is preset. Line and symbol choices go through the overrides below.
    ''' </summary>
    Friend Sub New(ByRef Zed As ZedGraphControl)
        MyBase.New(Zed, modGraph.enumGraphType.Width)

        SymbolFill = True
    End Sub

    ''' <summary>
    ''' Read-only view of the base date-time for the property grid, shown next to the time window
    ''' under (Data).
    ''' </summary>
    <DisplayName("8a. Date-Time"), Category("(Data)"), [ReadOnly](True), Description("Date-time value associated with profile series (read-only)")>
    ReadOnly Property DateTime_PR As String
        Get
            Return MyBase.DateTime
        End Get
    End Property

    <DisplayName("8b. Time Window"), Category("(Data)"), [ReadOnly](True), Description("Time window associated with profile series (read-only)")>
    ReadOnly Property TimeWindow_PR() As enumTimeWindow
        Get
            Return MyBase.TimeWindow
        End Get
    End Property

    ''' <summary>
    ''' The label has the form "&lt;StationID&gt; at &lt;date-time&gt;", without the parameter code
    ''' that depth labels carry.
    ''' </summary>
    Friend Overrides Sub GetDefaultLabel()
        Label = _
            String.Format("{0} at {1}", _StationID, _
                          _DateTime.ToString(MyDateTimeFormat()))
        AutoLabel = True
    End Sub

    ''' <summary>
    ''' A line can be chosen only for calculated series or model-file (BMD, BMD2) tables. Any other
    ''' source is forced to no line, and a table that is not yet set counts as another source.
    ''' </summary>
    Public Overrides Property LineType() As enumLineType
        Get
            Return MyBase.LineType
        End Get
        Set(ByVal value As enumLineType)
            If IsCalc Or (Not Table Is Nothing AndAlso (Table.TableType = clsTable.enumTableType.BMD Or Table.TableType = clsTable.enumTableType.BMD2)) Then
                MyBase.LineType = value
            Else
                MyBase.LineType = enumLineType.None
            End If
        End Set
    End Property

    ''' <summary>
    ''' Mirrors the LineType rule: where lines are forced off, a request for no symbol becomes a
    ''' circle, so the series is never left with neither line nor marker. Calculated and model-file
    ''' series keep whatever is asked.
    ''' </summary>
    Public Overrides Property SymbolType() As enumSymbolType
        Get
            Return MyBase.SymbolType
        End Get
        Set(ByVal value As enumSymbolType)
            If value = enumSymbolType.None And Not (IsCalc Or (Not Table Is Nothing AndAlso (Table.TableType = clsTable.enumTableType.BMD Or Table.TableType = clsTable.enumTableType.BMD2))) = True Then
                MyBase.SymbolType = enumSymbolType.Circle
            Else
                MyBase.SymbolType = value
            End If
        End Set
    End Property

    Friend Overrides Sub GetData()
        ' Skipped for calculated series or while loading is suspended. In those cases nothing in
        ' the series changes.
        If Not IsCalc AndAlso Not SuspendGetData Then
            Select Case Table.TableType
                ' A data file table has no database to query, so it returns before the base
                ' load and the curve, stats and _NeedsReload stay unchanged.
                Case clsTable.enumTableType.WRDBData
                    Exit Sub
                Case Else
                    ' The base load runs before the curve is cleared and refilled.
                    MyBase.GetData()

                    'First check to see whether the station should be displayed
                    If _PCode <> "" Then

                        'Get data from profile
                        ZedCurve.Clear()

                        Dim MinDate, MaxDate As Date
                        ' The date window is used only by the database query. The model files
                        ' match on _DateTime.
                        GetMinMaxDate(MinDate, MaxDate)

                        Dim Mean_Y As Single = 0
                        Dim Min_X As Single = Single.MaxValue
                        Dim Max_X As Single = Single.MinValue
                        Dim Min_Y As Single = Single.MaxValue
                        Dim Max_Y As Single = Single.MinValue

                        ' Keyed by position (river mile or LEW_Pct) in ascending order. A Double
                        ' position is narrowed to Single when it becomes a key.
                        Dim prof As New SortedList(Of Single, Single)
                        Select Case Me.Table.TableType
                            Case clsTable.enumTableType.BMD
                                With Me.Table.dsBMD
                                    ' Reopened here and closed after the range check unless the
                                    ' table keeps the file open.
                                    If Me.Table.KeepFileOpen = False Then .Reopen()

                                    'Skip request if DateTime is not within range
                                    Dim Dates() As Date = .Times
                                    ' Allows one second of tolerance either side of the stored
                                    ' times. Outside that range the profile stays empty.
                                    If _DateTime >= Dates(0).AddSeconds(-1) AndAlso _
                                       _DateTime <= Dates(Dates.Length - 1).AddSeconds(1) Then

                                        Dim Conc() As Single = .Conc(_PCode, _DateTime)
                                        ' Walks every segment in file order and keeps only those
                                        ' listed in StationSupport, which supplies the river mile
                                        ' and the branch.
                                        For segIndex As Integer = 0 To .NumSegments - 1
                                            Dim SName As String = .SegmentName(segIndex)

                                            If Table.StationSupport.ContainsKey(SName) = True Then
                                                With Table.StationSupport(SName)
                                                    Dim X As Double = .RiverMile
                                                    Dim Y As Double = Conc(segIndex)

                                                    ' The NaN checks apply to every selection. "All
                                                    ' Branches" takes every supported segment.
                                                    If (_StationID = "All Branches" OrElse _StationID = .BranchID) AndAlso _
                                                        Not Double.IsNaN(X) AndAlso Not Double.IsNaN(Y) Then
                                                        ' A repeated river mile keeps the value of the last
                                                        ' segment that has it.
                                                        If Not prof.ContainsKey(X) Then
                                                            prof.Add(X, Y)
                                                        Else
                                                            prof(X) = Y
                                                        End If
                                                    End If
                                                End With
                                            End If
                                        Next
                                    End If

                                    If Me.Table.dsBMD.KeepFileOpen = False Then Me.Table.dsBMD.Close()
                                End With

                            Case clsTable.enumTableType.BMD2
                                With Me.Table.dsBMD2
                                    If Me.Table.KeepFileOpen = False Then .Reopen()

                                    'Skip request if DateTime is not within range
                                    Dim Dates() As Date = .Moments.ToArray
                                    ' Uses the same one-second tolerance as the BMD branch, not
                                    ' the five seconds used in depth profiles.
                                    If _DateTime >= Dates(0).AddSeconds(-1) AndAlso _
                                       _DateTime <= Dates(Dates.Length - 1).AddSeconds(1) Then

                                        ' Data is indexed (variable, segment) for the chosen
                                        ' moment, and PCodeIndex is looked up once instead of once
                                        ' per segment.
                                        Dim Data(,) As Single = Table.dsBMD2.DataAtTime(Table.dsBMD2.MomentIndex(_DateTime))
                                        Dim PCodeIndex As Integer = .VariableIndex(_PCode)
                                        For segIndex As Integer = 0 To .NumSegments - 1
                                            Dim SName As String = .SegmentName(segIndex)

                                            If Me.Table.StationSupport.ContainsKey(SName) = True Then
                                                With Me.Table.StationSupport(SName)
                                                    Dim X As Double = .RiverMile

                                                    ' Unlike the BMD branch, the value's NaN check is
                                                    ' made separately, on the Single array entry.
                                                    If (_StationID = "All Branches" OrElse _StationID = .BranchID) AndAlso _
                                                        Not Double.IsNaN(X) Then
                                                        If Not Single.IsNaN(Data(PCodeIndex, segIndex)) Then
                                                            ' A repeated river mile replaces the earlier value,
                                                            ' as for BMD.
                                                            prof(X) = Data(PCodeIndex, segIndex)
                                                        End If
                                                    End If
                                                End With
                                            End If
                                        Next
                                    End If

                                    If Me.Table.KeepFileOpen = False Then Me.Table.dsBMD2.Close()
                                End With
                            Case Else

                                ' For database tables, selects the rows with an LEW_Pct for this
                                ' station and parameter inside the date window, ordered by
                                ' LEW_Pct. Single quotes in the IDs are doubled so they stay
                                ' inside the SQL literals.
                                Dim dr As Common.DbDataReader = _
                                    Me.Table.WRDBProject.DB.ExecuteReader("SELECT LEW_Pct,RCode,Result FROM {0} WHERE Station_ID='{1}' AND PCode='{2}' AND LEW_Pct IS NOT NULL AND Date_Time BETWEEN {3} and {4}{5} ORDER BY LEW_Pct", _
                                        Table.WRDBProject.DB.AddBrackets(Table.TableName), Replace(_StationID, "'", "''"), Replace(_PCode, "'", "''"), _
                                        Me.Table.WRDBProject.DB.SQLDateTime(MinDate), _
                                        Me.Table.WRDBProject.DB.SQLDateTime(MaxDate), Table.SelectedByClause("AND"))

                                ' A null reader returns early, with the curve already cleared and
                                ' StatsText and _NeedsReload not updated.
                                If dr Is Nothing Then Exit Sub

                                Dim LEW_Pct As Double, Result As Double

                                While dr.Read
                                    LEW_Pct = dr.GetValue(0)
                                    Result = 0
                                    ' Only rows for which GetResult returns True are added, using
                                    ' the value it places in Result.
                                    If Me.Table.GetResult(_StationID, _PCode, _DateTime, dr.GetValue(1), dr.GetValue(2), Result) = True _
                                       Then
                                        'Prevent duplicate keys
                                        Do While prof.ContainsKey(LEW_Pct)
                                            LEW_Pct += 0.0000000001
                                        Loop
                                        prof.Add(LEW_Pct, Result)
                                    End If
                                End While

                                dr.Close()
                                dr = Nothing
                        End Select

                        'Add newly created series point data to graph
                        For Each pt As KeyValuePair(Of Single, Single) In prof
                            ' The position goes on the X axis and the value on the Y axis, the
                            ' reverse of the depth profile. The sorted keys give left-to-right
                            ' order.
                            ZedCurve.AddPoint(pt.Key, pt.Value)

                            Mean_Y += pt.Value
                            Min_Y = Math.Min(Min_Y, pt.Value)
                            Max_Y = Math.Max(Max_Y, pt.Value)
                            Min_X = Math.Min(Min_X, pt.Key)
                            ' Min_X and Max_X hold positions and are reported as Min Width and Max
                            ' Width.
                            Max_X = Math.Max(Max_X, pt.Key)
                        Next

                        ' Zeroed when empty so the stats show 0 instead of the Single extremes.
                        ' The mean and the exceedance percent divide by at least 1, so 2
                        ' exceedances over 8 points show 25.0%.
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
                                                  "Min Width: {7:N2}\n" & _
                                                  "Max Width: {8:N2}\n" & _
                                                  "Min Value: {9:N3}\n" & _
                                                  "Max Value: {10:N3}\n" & _
                                                  "Mean Value: {11:N3}", _
                                                  _StationID, _PCode, _
                                                  _DateTime.ToString(modCommon.MyDateTimeFormat()), _
                                                  ZedCurve.NPts, Me.Table.NumNonCalc, Me.Table.NumNonDetect, _
                                                  Me.Table.NumExceed, _
                                                  Min_X, Max_X, Min_Y, Max_Y, _
                                                  Mean_Y / Math.Max(ZedCurve.NPts, 1), _
                                                  Me.Table.NumExceed * 100 / Math.Max(ZedCurve.NPts, 1))
                    End If

                    ' Set only on the path that is not WRDB data, after the load, whether or not a
                    ' parameter code was given.
                    _NeedsReload = False
            End Select
        End If

    End Sub

    ''' <summary>
    ''' Averages the curve's Y values at each distinct X and appends one point per X to crv, in
    ''' ascending X order. Points (1,2), (1,4) and (2,3) give (1,3) and (2,3). Errors go to
    ''' modCommon.ErrorMsg.
    ''' </summary>
    Private Sub ComputeProfile(ByRef crv As LineItem)
        Try
            'Create mean profile
            With ZedCurve
                'Use sorted lists to contain mean profile
                Dim ProfX As New SortedDictionary(Of Double, Double)
                Dim ProfN As New SortedDictionary(Of Double, Integer)

                'Loop thru points in profile and add them to list
                For idx As Integer = 0 To .NPts - 1
                    With .Points(idx)
                        ' Points are grouped by exact X value, so positions that differ only
                        ' slightly stay separate.
                        If ProfX.ContainsKey(.X) = False Then
                            'Add key
                            ProfX.Add(.X, 0)
                            ProfN.Add(.X, 0)
                        End If

                        'Add value at current key
                        ProfX(.X) += .Y
                        ProfN(.X) += 1
                    End With

                    ' Yields to the message loop on every point so the UI stays responsive for
                    ' long curves.
                    Application.DoEvents()
                Next

                'Add profile points to curve
                For Each dbl As Double In ProfX.Keys
                    crv.AddPoint(dbl, ProfX(dbl) / ProfN(dbl))
                Next
            End With
        Catch ex As Exception
            Call modCommon.ErrorMsg("", ex)
        End Try
    End Sub
End Class
