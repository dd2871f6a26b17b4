Imports System.ComponentModel
Imports ZedGraph

''' <summary>
''' Longitudinal profile: the value at one date along a branch (StationID holds the branch), with
''' river mile, distance or segment number on X and the value on Y.
''' </summary>
<DefaultProperty("StationID")>
Friend Class clsSeriesLongProfile
    Inherits clsSeries

    ''' <summary>
    ''' Defaults to river mile, so a new profile places each point by the river mile of its station
    ''' or segment until ProfXPlot is set.
    ''' </summary>
    Private _ProfXPlot As clsGraphTab.enumProfileXPlot = clsGraphTab.enumProfileXPlot.RiverMile

    ''' <summary>
    ''' Symbols start filled; the LineType and SymbolType overrides below decide whether measured
    ''' points also get a connecting line.
    ''' </summary>
    Friend Sub New(ByRef Zed As ZedGraphControl)
        MyBase.New(Zed, enumGraphType.Profile)
        SymbolFill = True
    End Sub

    ''' <summary>
    ''' Read-only mirror of the base date for the property grid. The "8a"/"8b" prefixes sort these
    ''' two entries next to each other under "(Data)".
    ''' </summary>
    <DisplayName("8a. Date-Time"), Category("(Data)"), [ReadOnly](True), Description("Date-time value associated with profile series (read-only)")>
    ReadOnly Property DateTime_PR As String
        Get
            Return MyBase.DateTime
        End Get
    End Property

    ''' <summary>
    ''' Read-only mirror of the base time window, shown in the grid beside the date.
    ''' </summary>
    <DisplayName("8b. Time Window"), Category("(Data)"), [ReadOnly](True), Description("Time window associated with profile series (read-only)")>
    ReadOnly Property TimeWindow_PR() As enumTimeWindow
        Get
            Return MyBase.TimeWindow
        End Get
    End Property

    ''' <summary>
    ''' X basis of the profile. Segment numbers exist only in BMD and BMD2 files, so other tables
    ''' keep their current basis.
    ''' </summary>
    <Browsable(False)>
    Friend Property ProfXPlot() As clsGraphTab.enumProfileXPlot
        Get
            Return _ProfXPlot
        End Get
        Set(ByVal value As clsGraphTab.enumProfileXPlot)
            ' Requests for WS_Elevation on a table that is not BMD or BMD2 are ignored silently,
            ' so the old basis stays and no reload is flagged.
            If value = clsGraphTab.enumProfileXPlot.WS_Elevation AndAlso Not IsModel() Then Return
            _ProfXPlot = value
            ' Any accepted change marks the curve stale. GetData clears the flag once it has
            ' rebuilt the points.
            _NeedsReload = True
        End Set
    End Property

    Private Function IsModel() As Boolean
        ' The Table check comes first so that a series with no table counts as measured data
        ' rather than failing.
        Return Table IsNot Nothing AndAlso (Table.TableType = clsTable.enumTableType.BMD Or Table.TableType = clsTable.enumTableType.BMD2)
    End Function

    Friend Overrides Sub GetDefaultLabel()
        ' Gives labels such as "DO at Main @ <date>", with the date in the shared display format.
        ' AutoLabel marks the label as generated rather than typed in by the user.
        Label = String.Format("{0} at {1} @ {2}", _PCode, _StationID, _DateTime.ToString(MyDateTimeFormat()))
        AutoLabel = True
    End Sub

    Public Overrides Property LineType() As enumLineType
        Get
            ' Calculated and model series keep the requested line. Measured series are always
            ' stored as None.
            Return MyBase.LineType
        End Get
        Set(ByVal value As enumLineType)
            ' Measured data is drawn without a connecting line, as in the other profiles.
            MyBase.LineType = CType(IIf(IsCalc Or IsModel(), value, enumLineType.None), enumLineType)
        End Set
    End Property

    Public Overrides Property SymbolType() As enumSymbolType
        Get
            Return MyBase.SymbolType
        End Get
        Set(ByVal value As enumSymbolType)
            ' A measured profile has no line, so removing its symbol would leave nothing visible.
            ' None is therefore turned into Circle. For example, None on a WRDB table gives
            ' Circle, while None on a BMD table stays None.
            If value = enumSymbolType.None And Not (IsCalc Or IsModel()) Then
                MyBase.SymbolType = enumSymbolType.Circle
            Else
                MyBase.SymbolType = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' True when the station support row belongs to this series' branch.
    ''' </summary>
    Private Function OnBranch(ByVal Info As clsTable.structStationSupport) As Boolean
        ' A series set to "All Branches" or to "" takes every station. Otherwise a row matches
        ' when either its branch ID or its own station ID equals StationID, so one station can
        ' also be selected by itself.
        Return _StationID = "All Branches" OrElse _StationID = "" OrElse _StationID = Info.BranchID OrElse _StationID = Info.StationID
    End Function

    Friend Overrides Sub GetData()
        ' Calculated series get their points elsewhere. A suspended series or a series with no
        ' table keeps its current curve.
        If IsCalc OrElse SuspendGetData OrElse Table Is Nothing Then Return
        ' Data-file and calibration tables return here, before the curve is cleared, so their
        ' existing points stay untouched.
        If Table.TableType = clsTable.enumTableType.WRDBData Or Table.TableType = clsTable.enumTableType.Calibration Then Return
        MyBase.GetData()
        ' With no PCode there is nothing to select, so the curve is left as it was.
        If _PCode = "" Then Return

        ZedCurve.Clear()
        ' Keyed by X and sorted, so the points are added to the curve in increasing X order
        ' whatever order the source returns them in.
        Dim prof As New SortedList(Of Double, Double)
        Dim MinDate, MaxDate As Date
        GetMinMaxDate(MinDate, MaxDate)

        Select Case Table.TableType
            Case clsTable.enumTableType.BMD
                With Table.dsBMD
                    If Table.KeepFileOpen = False Then .Reopen()
                    Dim Dates() As Date = .Times
                    ' The series date must lie within the file's output times, with one second of
                    ' slack at each end. Otherwise the profile is empty.
                    If Dates.Length > 0 AndAlso _DateTime >= Dates(0).AddSeconds(-1) AndAlso _DateTime <= Dates(Dates.Length - 1).AddSeconds(1) Then
                        Dim Conc() As Single = .Conc(_PCode, _DateTime)
                        For segIndex As Integer = 0 To .NumSegments - 1
                            Dim SName As String = .SegmentName(segIndex)
                            If Table.StationSupport.ContainsKey(SName) AndAlso OnBranch(Table.StationSupport(SName)) AndAlso Not Single.IsNaN(Conc(segIndex)) Then
                                ' The indexer overwrites a key that already exists, so if two
                                ' segments map to the same X, only the later segment's value is
                                ' kept.
                                prof(XValue(Table.StationSupport(SName), segIndex)) = Conc(segIndex)
                            End If
                        Next
                    End If
                    ' Pairs with the Reopen above, so files that are not kept open are released
                    ' after each read.
                    If Table.KeepFileOpen = False Then .Close()
                End With

            Case clsTable.enumTableType.BMD2
                With Table.dsBMD2
                    If Table.KeepFileOpen = False Then .Reopen()
                    Dim Dates() As Date = .Moments.ToArray
                    If Dates.Length > 0 AndAlso _DateTime >= Dates(0).AddSeconds(-1) AndAlso _DateTime <= Dates(Dates.Length - 1).AddSeconds(1) Then
                        ' DataAtTime returns a variable-by-segment grid for the moment matching
                        ' the series date. The PCode row is then read across all segments.
                        Dim Data(,) As Single = .DataAtTime(.MomentIndex(_DateTime))
                        Dim PCodeIndex As Integer = .VariableIndex(_PCode)
                        For segIndex As Integer = 0 To .NumSegments - 1
                            Dim SName As String = .SegmentName(segIndex)
                            If Table.StationSupport.ContainsKey(SName) AndAlso OnBranch(Table.StationSupport(SName)) AndAlso Not Single.IsNaN(Data(PCodeIndex, segIndex)) Then
                                prof(XValue(Table.StationSupport(SName), segIndex)) = Data(PCodeIndex, segIndex)
                            End If
                        Next
                    End If
                    If Table.KeepFileOpen = False Then .Close()
                End With

            Case Else
                ' Measured data: every station of the branch with a river mile, within the time
                ' window around the series date.
                Dim dr As Common.DbDataReader = Table.WRDBProject.DB.ExecuteReader("SELECT Station_ID,RCode,Result FROM {0} WHERE PCode='{1}' AND Date_Time BETWEEN {2} and {3}{4}",
                    Table.WRDBProject.DB.AddBrackets(Table.TableName), Replace(_PCode, "'", "''"),
                    Table.WRDBProject.DB.SQLDateTime(MinDate), Table.WRDBProject.DB.SQLDateTime(MaxDate), Table.SelectedByClause("AND"))
                ' If the query fails, the method returns with the curve already cleared. The
                ' statistics and the reload flag are left unchanged.
                If dr Is Nothing Then Return
                While dr.Read
                    Dim Sta As String = CStr(dr.GetValue(0))
                    Dim Result As Double = 0
                    ' Stations without a river mile have no X position and are skipped even when
                    ' they lie on the branch.
                    If Table.StationSupport.ContainsKey(Sta) AndAlso OnBranch(Table.StationSupport(Sta)) AndAlso Not Double.IsNaN(Table.StationSupport(Sta).RiverMile) Then
                        ' GetResult drops non-calculable results and updates the table's
                        ' non-detect and exceedance counters.
                        If Table.GetResult(Sta, _PCode, _DateTime, dr.GetValue(1), dr.GetValue(2), Result) Then
                            Dim X As Double = Table.StationSupport(Sta).RiverMile
                            ' Several results at one river mile are all shown.
                            Do While prof.ContainsKey(X)
                                ' A collision nudges the key by 1e-10. For example, two results at
                                ' mile 5.0 become keys 5.0 and 5.0000000001, so both points are
                                ' kept.
                                X += 0.0000000001
                            Loop
                            prof.Add(X, Result)
                        End If
                    End If
                End While
                dr.Close()
        End Select

        Dim Min_Y As Double = Double.MaxValue, Max_Y As Double = Double.MinValue, Sum_Y As Double = 0
        For Each pt As KeyValuePair(Of Double, Double) In prof
            ZedCurve.AddPoint(pt.Key, pt.Value)
            Sum_Y += pt.Value
            Min_Y = Math.Min(Min_Y, pt.Value)
            Max_Y = Math.Max(Max_Y, pt.Value)
        Next
        ' An empty profile would otherwise report MaxValue and MinValue as its range. Zero is
        ' shown instead.
        If ZedCurve.NPts = 0 Then Min_Y = 0 : Max_Y = 0
        ' The dividing by Math.Max(NPts,1) makes the mean 0 for an empty profile instead of NaN.
        ' The non-calc, non-detect and exceedance counts are the table's running counters, which
        ' GetResults resets.
        StatsText = String.Format("Branch: {0}\nPCode: {1}\nDate: {2}\nCount: {3}\nNon-Calc: {4}\nNon-Det: {5}\nExceed: {6}\nMin Value: {7:N3}\nMax Value: {8:N3}\nMean Value: {9:N3}",
                                  _StationID, _PCode, _DateTime.ToString(MyDateTimeFormat()), ZedCurve.NPts,
                                  Table.NumNonCalc, Table.NumNonDetect, Table.NumExceed, Min_Y, Max_Y, Sum_Y / Math.Max(ZedCurve.NPts, 1))
        _NeedsReload = False
    End Sub

    Private Function XValue(ByVal Info As clsTable.structStationSupport, ByVal SegIndex As Integer) As Double
        ' For WS_Elevation, the X value is the 1-based segment position, so segment index 0 plots
        ' at X=1. Every other basis uses the river mile.
        If _ProfXPlot = clsGraphTab.enumProfileXPlot.WS_Elevation Then Return SegIndex + 1
        Return Info.RiverMile
    End Function

End Class
