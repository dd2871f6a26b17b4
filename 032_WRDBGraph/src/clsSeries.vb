' Defines the shared base for a plotted data series on a ZedGraph pane. Each series owns a main
' curve and a companion curve for measured values. Its properties store the data selection (table,
' station, PCode, date, time window, aggregation) and push formatting straight onto those curves.
' Changing a selection property either sets a reload flag or calls the overridable GetData, which
' in this base only clears counters and earlier text objects; ReplaceTable refreshes the station,
' PCode and date choices from the table and from direct queries. Statistics text lives on the pane
' as one tagged text object, rebuilt whenever a stats property changes, and helpers compute a date
' window, quartiles and box-and-whisker shapes drawn as broken line segments.
#Region "Imports"
Imports System.ComponentModel
Imports System.Drawing.Drawing2D
Imports WRDB
Imports ZedGraph

#End Region

''' <summary>
''' Base class for graph series of different types
''' </summary>
''' <remarks></remarks>
<DefaultProperty("Label")>
Friend MustInherit Class clsSeries

#Region "Variables"

    ''' <summary>
    ''' Graph type fixed at construction; ReplaceTable reads it to decide whether a date list is
    ''' needed (only Profile, Depth and Width graphs get one).
    ''' </summary>
    Protected _SeriesType As modGraph.enumGraphType
    ''' <summary>
    ''' Control whose GraphPane receives this series' curves and text objects; it is passed ByRef
    ''' but only stored.
    ''' </summary>
    Protected _Zed As ZedGraph.ZedGraphControl
    ''' <summary>
    ''' Text objects this series has placed on the pane; GetData removes each one from the pane and
    ''' empties the list. The statistics text is not kept here; SetStats finds that object by its
    ''' tag instead.
    ''' </summary>
    Protected _ZedText As New List(Of TextObj)
    ''' <summary>
    ''' Set by the StationID, PCode, DateTime, TimeWindow and AggregationPeriod setters to record
    ''' that the plotted points no longer match the current selection.
    ''' </summary>
    Protected _NeedsReload As Boolean
    ''' <summary>
    ''' Window widths in minutes, indexed by the numeric value of TimeWindow; GetMinMaxDate centres
    ''' the window on the chosen date, so an entry of 60 gives 30 minutes on each side. The BMD time
    ''' window does not read this array.
    ''' </summary>
    Protected TimeWindowMin() As Double = {0.05, 1, 5, 15, 30, 60, 120, 360, 720, 1440, 4320, 10080, 20160, 43200, 129600,
                                           259200, 525600, 52000000, 0}
    ''' <summary>
    ''' True while the label is generated from PCode and station; typing a non-empty label clears
    ''' it, and an empty label sets it again.
    ''' </summary>
    Friend AutoLabel As Boolean = True
    ''' <summary>
    ''' When True, GetData returns at once, so a caller can change several properties whose setters
    ''' call GetData without reloading after each one.
    ''' </summary>
    Friend Property SuspendGetData As Boolean = False
    Friend AggAssign As enumAggAssign = enumAggAssign.Middle
#End Region

    ''' <summary>
    ''' Both curves are created before Reset runs, because Reset's property setters write to
    ''' ZedCurve and ZedCurveMeas alike.
    ''' </summary>
    Friend Sub New(ByRef Zed As ZedGraphControl,
                   ByVal SeriesType As modGraph.enumGraphType)
        _Zed = Zed
        _SeriesType = SeriesType
        ZedCurve = New ZedGraph.LineItem("")
        ZedCurveMeas = New ZedGraph.LineItem("")
        ' Only the main curve goes on the pane here, at the front of the curve list; the measured
        ' curve is added only through AddZedCurve.
        _Zed.GraphPane.CurveList.Insert(0, ZedCurve)

        ' Reads the active graph tab, which must therefore exist before a series is built; the
        ' SymbolType setter called from Reset reads it too.
        TimeWindow = modGraph.ActiveGraphTab.AnimationInfo.TimeWindow
        ' _SymbolType is set directly rather than through its setter so that IsBoxWhisker is False
        ' during Reset. This keeps Reset's LineType and SymbolType setters from calling GetData
        ' before any table has been assigned.
        _SymbolType = enumSymbolType.Circle
        _LineType = enumLineType.Solid
        _StatsFont = New Font("Tahoma", 8)
        Reset()
    End Sub

    ''' <summary>
    ''' MemberwiseClone is a shallow copy, so the clone shares ZedCurve, ZedCurveMeas, _Zed, the
    ''' _ZedText list, MoreCriteria and the stats font with the original. Formatting changed through
    ''' either object alters the same curves.
    ''' </summary>
    Friend Function Clone() As clsSeries
        Return DirectCast(MemberwiseClone(), clsSeries)
    End Function

#Region "Series Identification"

    Friend Property ZedCurve As ZedGraph.LineItem

    Friend Property ZedCurveMeas As ZedGraph.LineItem

    Friend Sub AddZedCurve()
        _Zed.GraphPane.CurveList.Add(ZedCurve)
        ' The measured-value curve is only put on the pane for calibration tables; for other
        ' tables ZedCurveMeas exists but stays off the pane.
        If (Not Table Is Nothing) AndAlso Table.TableType = clsTable.enumTableType.Calibration Then
            ' SeriesOrder 0 appends the measured curve after the main one. Otherwise it is
            ' inserted at the main curve's current index, placing it directly before the main
            ' curve and shifting the main curve down by one.
            If Table.Calibration.SeriesOrder = 0 Then
                _Zed.GraphPane.CurveList.Add(ZedCurveMeas)
            Else
                _Zed.GraphPane.CurveList.Insert(_Zed.GraphPane.CurveList.IndexOf(ZedCurve), ZedCurveMeas)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Mirrors AddZedCurve. Removing a curve that is not in the list simply does nothing, so
    ''' calling this twice is harmless.
    ''' </summary>
    Friend Sub RemoveZedCurve()
        _Zed.GraphPane.CurveList.Remove(ZedCurve)
        If (Not Table Is Nothing) AndAlso Table.TableType = clsTable.enumTableType.Calibration Then
            _Zed.GraphPane.CurveList.Remove(ZedCurveMeas)
        End If
    End Sub

    <DisplayName("1. Series Label"), _
     Category("(Data)"), _
     Description("Sets the label associated with this series")> _
    Public Overridable Property Label() As String
        Get
            Return ZedCurve.Label.Text
        End Get
        Set(ByVal value As String)
            ' An empty label restores the generated "PCode at Station" text, e.g. "DO at S1".
            ' GetDefaultLabel assigns back through this setter with a string that is never empty
            ' (even blank codes give " at "), so there is no endless loop.
            If value = "" Then
                GetDefaultLabel()
                AutoLabel = True
            Else
                AutoLabel = False
                ZedCurve.Label.Text = value
            End If
        End Set
    End Property

    <DisplayName("2. Is Visible?"), _
     Category("(Data)"), _
     Description("Is Series visible?")> _
    Public Property Visible() As Boolean
        Get
            Return ZedCurve.IsVisible
        End Get
        Set(value As Boolean)
            ZedCurve.IsVisible = value
            ZedCurve.Label.IsVisible = value
            ' The measured curve and its legend entry appear only when the series is visible and
            ' the curve has a real symbol; with box-and-whisker symbols (type None) the measured
            ' curve stays hidden.
            ZedCurveMeas.IsVisible = value And ZedCurveMeas.Symbol.Type <> ZedGraph.SymbolType.None
            ZedCurveMeas.Label.IsVisible = value And ZedCurveMeas.Symbol.Type <> ZedGraph.SymbolType.None
        End Set
    End Property

    Private _IsCalc As Boolean

    <DisplayName("3. Is Calculated?"), _
     Category("(Data)"), _
     Description("Indicates if this is a calculated series (read-only)"), _
     [ReadOnly](True)> _
    Public Property IsCalc() As Boolean
        Get
            Return _IsCalc
        End Get
        Set(ByVal value As Boolean)
            _IsCalc = value
        End Set
    End Property

    Private _Table As clsTable

    <DisplayName("4. Table Name"), _
     Category("(Data)"), _
     Description("Table name associated with series (read-only)"), _
     [ReadOnly](True)> _
    Public Overridable Property Table() As clsTable
        Get
            Return _Table
        End Get
        Set(ByVal value As clsTable)
            _Table = value
        End Set
    End Property

    Protected _StationID As String

    <DisplayName("5. Station ID"), _
     Category("(Data)"), _
     Description("Station ID associated with series (read-only)"), _
     [ReadOnly](True)> _
    Public Property StationID() As String
        Get
            Return _StationID
        End Get
        Set(ByVal value As String)
            ' Hiding the stats runs SetStats while _StationID still holds the old value, so the
            ' text object tagged with the old station is removed; doing this after the assignment
            ' would leave the old text on the pane.
            StatsVisible = False
            _StationID = value
            _NeedsReload = True
        End Set
    End Property

    Protected _PCode As String

    <DisplayName("6. PCode"), _
     Category("(Data)"), _
     Description("PCode associated with series (read-only)"), _
     [ReadOnly](True)> _
    Public Property PCode() As String
        Get
            Return _PCode
        End Get
        Set(ByVal value As String)
            ' Same ordering as StationID: the stats text tagged with the old PCode is removed
            ' before the code changes.
            StatsVisible = False
            _PCode = value
            _NeedsReload = True
        End Set
    End Property

    Friend Property MoreCriteria() As New clsMoreCriteria

    <DisplayName("7. Other Criteria"), _
     Category("(Data)"), _
     Description("Additional selection criteria for series (read-only)"), _
     [ReadOnly](True)> _
    Public ReadOnly Property MoreCriteriaText() As String
        Get
            ' Shown in the property grid as "None" when no criteria object is attached.
            If MoreCriteria Is Nothing Then
                Return "None"
            Else
                Return MoreCriteria.ToString
            End If
        End Get
    End Property

#End Region

    Protected _DateTime As Date

    <Browsable(False)> _
    Public Property DateTime() As String
        Get
            ' Formatted with MyDateTimeFormat, the same format GetDateList uses for its entries,
            ' so a date picked from that list can be assigned back here.
            Return _DateTime.ToString(modCommon.MyDateTimeFormat)
        End Get
        Set(ByVal value As String)
            ' Strings that do not parse as dates are ignored, leaving the old date and the reload
            ' flag unchanged.
            If IsDate(value) Then
                _DateTime = CDate(value)
                _NeedsReload = True
            End If
        End Set
    End Property

    Protected _TimeWindow As modGraph.enumTimeWindow

    <Browsable(False)> _
    Public Property TimeWindow() As modGraph.enumTimeWindow
        Get
            Return _TimeWindow
        End Get
        Set(ByVal value As modGraph.enumTimeWindow)
            ' Only flags a reload; unlike AggregationPeriod, it does not call GetData.
            _TimeWindow = value
            _NeedsReload = True
        End Set
    End Property

    Protected _AggregationPeriod As modGraph.enumAggregationPeriod

    <Browsable(False)> _
    Public Property AggregationPeriod() As modGraph.enumAggregationPeriod
        Get
            Return _AggregationPeriod
        End Get
        Set(ByVal value As modGraph.enumAggregationPeriod)
            ' Besides flagging a reload, this calls GetData at once, so assigning it (as the
            ' SymbolType setter does) reloads the series immediately.
            _AggregationPeriod = value
            _NeedsReload = True
            GetData()
        End Set
    End Property

#Region "PCode & Date List"

    Friend Property StationList As String

    Friend Property PCodeList As String

    Friend Property dictProfile As Dictionary(Of String, Double)

    ''' <summary>
    ''' Builds a ";"-separated list of distinct PCodes stored for one station, e.g. "DO;TEMP", by
    ''' querying the series' table directly.
    ''' </summary>
    Friend Function GetPCodeList(ByVal StationID As String) As String
        Try
            ' Calculated series and BMD, BMD2, WRDBData and Calibration tables skip the database
            ' and return the cached PCodeList. A non-calculated series with no table throws here,
            ' and the Catch turns that into an empty string.
            If IsCalc OrElse Table.TableType = clsTable.enumTableType.BMD OrElse Table.TableType = clsTable.enumTableType.BMD2 OrElse Table.TableType = clsTable.enumTableType.WRDBData OrElse Table.TableType = clsTable.enumTableType.Calibration Then Return PCodeList
            Application.UseWaitCursor = True
            ' DoEvents lets the wait cursor appear before the query blocks the UI thread.
            Application.DoEvents()

            Dim StrPCodes As String = ""
            ' Placeholders are the bracketed table name, the station with single quotes doubled so
            ' it stays inside the SQL literal (Nothing becomes empty), and an extra AND clause
            ' supplied by the table.
            Dim RS As Common.DbDataReader = Table.WRDBProject.DB.ExecuteReader("SELECT DISTINCT Dta.PCode " & _
                                                                               "FROM {0} Dta " & _
                                                                               "WHERE Dta.Station_ID='{1}'{2}", _
                                                                               Table.WRDBProject.DB.AddBrackets(Table.TableName), _
                                                                               If(StationID, "").Replace("'", "''"), _
                                                                               Table.SelectedByClause("AND"))
            ' A Nothing reader ends the loop at once; null PCodes are skipped so they never
            ' produce empty entries.
            Do While Not RS Is Nothing AndAlso RS.Read
                If Not RS.IsDBNull(0) Then
                    StrPCodes &= IIf(StrPCodes = "", "", ";") & RS.GetString(0)
                End If
            Loop
            RS.Close()
            Return StrPCodes
        Catch ex As Exception
            ' Any failure is reported to the user and yields an empty list rather than
            ' propagating.
            modCommon.ErrorMsg("", ex)
            Return ""
        Finally
            ' Runs on every exit, including the early cached return and the error path, so the
            ' wait cursor never stays on.
            Application.UseWaitCursor = False
        End Try
    End Function

    Friend Property DateList As String

    ''' <summary>
    ''' Same pattern as GetPCodeList, listing the distinct dates stored for one station and PCode
    ''' pair.
    ''' </summary>
    Friend Function GetDateList(ByVal StationID As String, _
                                ByVal PCode As String) As String
        Try
            ' The same table types as in GetPCodeList return the cached DateList without querying.
            If IsCalc OrElse Table.TableType = clsTable.enumTableType.BMD OrElse Table.TableType = clsTable.enumTableType.BMD2 OrElse Table.TableType = clsTable.enumTableType.WRDBData OrElse Table.TableType = clsTable.enumTableType.Calibration Then Return DateList
            Application.UseWaitCursor = True
            Application.DoEvents()

            Dim StrDates As String = ""
            Dim RS As Common.DbDataReader = Table.WRDBProject.DB.ExecuteReader("SELECT DISTINCT Dta.Date_Time " & _
                                                                               "FROM {0} Dta " & _
                                                                               "WHERE Dta.Station_ID='{1}' " & _
                                                                               "AND Dta.PCode='{2}'{3}", _
                                                                               Table.WRDBProject.DB.AddBrackets(Table.TableName), _
                                                                               If(StationID, "").Replace("'", "''"), _
                                                                               If(PCode, "").Replace("'", "''"), _
                                                                               Table.SelectedByClause("AND"))
            Do While Not RS Is Nothing AndAlso RS.Read
                If Not RS.IsDBNull(0) Then
                    ' Each date is formatted with MyDateTimeFormat so entries match what the
                    ' DateTime property returns and accepts.
                    StrDates &= IIf(StrDates = "", "", ";") & CDate(RS.GetValue(0)).ToString(modCommon.MyDateTimeFormat)
                End If
            Loop
            RS.Close()
            Return StrDates
        Catch ex As Exception
            modCommon.ErrorMsg("", ex)
            Return ""
        Finally
            Application.UseWaitCursor = False
        End Try
    End Function

#End Region

    ''' <summary>
    ''' Assigns through Label, whose setter stores the text on the curve because the formatted
    ''' string is never empty.
    ''' </summary>
    Friend Overridable Sub GetDefaultLabel()
        Label = String.Format("{0} at {1}", _PCode, _StationID)
        AutoLabel = True
    End Sub

    ''' <summary>
    ''' Base reload step: subclasses can override it, and this part clears per-load state. It does
    ''' nothing while SuspendGetData is set, and failures, including a missing table, are reported
    ''' rather than thrown.
    ''' </summary>
    Friend Overridable Sub GetData()
        Try
            If SuspendGetData Then Return

            ' The counters live on the table, so the NumberOf statistics properties start again
            ' from zero for the new load.
            Table.NumNonCalc = 0
            Table.NumNonDetect = 0
            Table.NumExceed = 0

            'Reset various things
            For Each Z As TextObj In _ZedText
                ' Removes the previously added text from the pane before the list is cleared, so
                ' no text object is left behind untracked.
                _Zed.GraphPane.GraphObjList.Remove(Z)
                Z = Nothing
            Next
            _ZedText.Clear()
        Catch ex As Exception
            modCommon.ErrorMsg("", ex)
        End Try
    End Sub

    ''' <summary>
    ''' Returns through its ByRef arguments the date range a series should cover around _DateTime.
    ''' </summary>
    Protected Sub GetMinMaxDate(ByRef MinDate As Date, _
                                ByRef MaxDate As Date)
        ' For the BMD window, the first open BMD or BMD2 table decides the range and the method
        ' returns. If no such table is open, MinDate and MaxDate keep whatever values the caller
        ' passed in.
        If TimeWindow = modGraph.enumTimeWindow.BMD Then
            For Each Tbl As clsTable In modGraph.OpenTables
                Select Case Tbl.TableType
                    Case clsTable.enumTableType.BMD
                        With Tbl.dsBMD
                            Select Case .TimeIndex(_DateTime)
                                Case 0
                                    ' At the first stored time there is no earlier neighbour, so
                                    ' half the gap to the next time is used on both sides. The
                                    ' stored times need at least two entries for these lookups.
                                    Dim BMDPeriod As Double = .Time(1).Subtract(.Time(0)).TotalMinutes / 2
                                    MinDate = _DateTime.AddMinutes(-BMDPeriod)
                                    MaxDate = _DateTime.AddMinutes(BMDPeriod)
                                Case Tbl.dsBMD.NumTimes - 1
                                    ' At the last stored time, half the gap to the previous time
                                    ' is used on both sides.
                                    Dim BMDPeriod As Double = .Time(.NumTimes - 1).Subtract(.Time(.NumTimes - 2)).TotalMinutes / 2
                                    MinDate = _DateTime.AddMinutes(-BMDPeriod)
                                    MaxDate = _DateTime.AddMinutes(BMDPeriod)
                                Case Else
                                    Dim N As Integer = .TimeIndex(_DateTime)
                                    ' Between neighbours the range reaches halfway to each one.
                                    ' With times 0:00, 1:00 and 3:00 and a date of 1:00, N is 1,
                                    ' so MinDate is 0:30 and MaxDate is 2:00.
                                    Dim BMDPeriod1 As Double = .Time(N).Subtract(.Time(N - 1)).TotalMinutes / 2
                                    Dim BMDPeriod2 As Double = .Time(N + 1).Subtract(.Time(N)).TotalMinutes / 2
                                    MinDate = _DateTime.AddMinutes(-BMDPeriod1)
                                    MaxDate = _DateTime.AddMinutes(BMDPeriod2)
                            End Select
                        End With
                        Return
                    Case clsTable.enumTableType.BMD2
                        With Tbl.dsBMD2
                            ' The BMD2 file is reopened for the lookup and closed in the Finally,
                            ' even if an index lookup throws.
                            .Reopen()
                            Try
                            Select Case .MomentIndex(_DateTime)
                                Case 0
                                    Dim BMDPeriod As Double = .NthMoment(1).Subtract(.NthMoment(0)).TotalMinutes / 2
                                    MinDate = _DateTime.AddMinutes(-BMDPeriod)
                                    MaxDate = _DateTime.AddMinutes(BMDPeriod)
                                Case .NumMoments - 1
                                    Dim BMDPeriod As Double = .NthMoment(.NumMoments - 1).Subtract(.NthMoment(.NumMoments - 2)).TotalMinutes / 2
                                    MinDate = _DateTime.AddMinutes(-BMDPeriod)
                                    MaxDate = _DateTime.AddMinutes(BMDPeriod)
                                Case Else
                                    Dim N As Integer = .MomentIndex(_DateTime)
                                    Dim BMDPeriod1 As Double = .NthMoment(N).Subtract(.NthMoment(N - 1)).TotalMinutes / 2
                                    Dim BMDPeriod2 As Double = .NthMoment(N + 1).Subtract(.NthMoment(N)).TotalMinutes / 2
                                    MinDate = _DateTime.AddMinutes(-BMDPeriod1)
                                    MaxDate = _DateTime.AddMinutes(BMDPeriod2)
                            End Select
                            Finally
                                .Close()
                            End Try
                        End With
                        Return
                End Select
            Next
        Else
            ' An unset (zero) date gives a zero-width range at that same zero date instead of a
            ' window around it.
            If _DateTime = #12:00:00 AM# Then
                MinDate = #12:00:00 AM#
                MaxDate = MinDate
            Else
                ' Centred window: with an entry of 1440 minutes, MinDate is 720 minutes before and
                ' MaxDate 720 minutes after the chosen date.
                MinDate = _DateTime.AddMinutes(-TimeWindowMin(TimeWindow) / 2)
                MaxDate = _DateTime.AddMinutes(TimeWindowMin(TimeWindow) / 2)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Replace table with a new one
    ''' </summary>
    ''' <param name="NewTable">New table</param>
    ''' <remarks></remarks>
    Friend Sub ReplaceTable(ByVal NewTable As clsTable)
        ' Assigns the new table and then re-validates station, PCode, X PCode (for scatter series)
        ' and date list against it before reloading.
        Table = NewTable
        Dim StrList As List(Of String)
        ' Time-series graphs choose among stations, while other series types choose among
        ' branches.
        If TypeOf Me Is clsSeriesTimeSeries Then
            StrList = Table.GetStationListFormatted("All Branches")       'Get list of stations
        Else
            StrList = Table.GetBranchList()
        End If
        Dim StrStations As String = ""
        For Each Str As String In StrList
            ' Keeps only the text before " - ", so an entry such as "S1 - Upstream" contributes
            ' "S1".
            StrStations &= IIf(StrStations = "", "", ";") & StringSplit(Str, " - ", False, True)(0)
        Next
        StrList.Clear()
        ' If the table has no entries, StrStations is empty and Split yields one empty element, so
        ' StrList(0) is "" and the station becomes empty.
        StrList.AddRange(StrStations.Split(";"))
        ' Assigning through StationID hides the stats text and flags a reload when the old station
        ' is not offered by the new table.
        If Not StrList.Contains(StationID) Then StationID = StringSplit(StrList(0), " - ", False, True)(0)
        StrStations = StrStations

        ' Uses the possibly new StationID, so the PCode choices match the station just selected.
        StrList = Table.GetPCodeList(StationID)
        PCodeList = ListToString(StrList)
        ' An empty PCode list leaves the current PCode unchanged rather than clearing it.
        If Not StrList.Contains(PCode) AndAlso StrList.Count > 0 Then PCode = StrList(0)

        ' Scatter series have a second, X-axis PCode that is validated against the same station in
        ' the same way.
        If TypeOf Me Is clsSeriesScatter Then
            With DirectCast(Me, clsSeriesScatter)
                StrList = .Table.GetPCodeList(.StationID)
                .PCodeListX = ListToString(StrList)
                If Not StrList.Contains(.PCodeX) AndAlso StrList.Count > 0 Then .PCodeX = StrList(0)
            End With
        End If

        ' Only profile-style graphs pick a single date, so the others clear the date list.
        Select Case _SeriesType
            Case modGraph.enumGraphType.Profile, modGraph.enumGraphType.Depth, modGraph.enumGraphType.Width
                DateList = GetDateList(StationID, PCode)
            Case Else
                DateList = ""
        End Select
        GetData()
    End Sub

    ''' <summary>
    ''' YAxis is set before YAxisIndex because the YAxis setter resets the axis index to 0.
    ''' </summary>
    Friend Overridable Sub Reset()
        XAxis = enumXAxis.Bottom
        YAxis = enumYAxis.Left
        YAxisIndex = enumYAxisIndex.Axis_1
        SmoothCurve = False
        LineType = enumLineType.Solid
        LineWidth = 1
        SymbolType = enumSymbolType.None
        SymbolSize = 4
        SymbolFill = False
    End Sub

    <DisplayName("1. Number of Points"), _
     Category("Statistics"), _
     Description("Number of data points in series (read-only)"), _
     [ReadOnly](True)> _
    Public ReadOnly Property NumberOfPoints() As Integer
        Get
            ' The count includes the Double.MaxValue break points that AddBWSymbol inserts, so for
            ' box-and-whisker series it exceeds the number of data values.
            Return ZedCurve.Points.Count
        End Get
    End Property

    <DisplayName("2. No. Non-Calc"), _
     Category("Statistics"), _
     Description("Number of data points in series with RCode indicating that it shouldn't be used in calculations (read-only)"), _
     [ReadOnly](True)> _
    Public ReadOnly Property NumberOfNonCalc() As Integer
        Get
            ' These counters belong to the table and are zeroed by GetData; with no table the
            ' property shows 0.
            If Table Is Nothing Then Return 0
            Return Table.NumNonCalc
        End Get
    End Property

    <DisplayName("3. No. Non-Detect"), _
     Category("Statistics"), _
     Description("Number of non-detect data points in series (read-only)"), _
     [ReadOnly](True)> _
    Public ReadOnly Property NumberOfNonDetect() As Integer
        Get
            If Table Is Nothing Then Return 0
            Return Table.NumNonDetect
        End Get
    End Property

    <DisplayName("4. No. Exceedances"), _
     Category("Statistics"), _
     Description("Number of data points in series exceeding criteria limits for PCode (read-only)"), _
     [ReadOnly](True)> _
    Public ReadOnly Property NumberOfExceedances() As Integer
        Get
            If Table Is Nothing Then Return 0
            Return Table.NumExceed
        End Get
    End Property

    Protected Structure structRCode
        Dim RCode As String
        Dim Calc_Stats As Boolean
        Dim NonDetect_PCode As Boolean
        Dim NonDetect_Result As Boolean
        Dim Detect_Mult As Double
    End Structure

#Region "Statistics Text"

    Protected _StatsText As String = ""

    ''' <summary>
    ''' Statistics text
    ''' </summary>
    <DisplayName("1. Statistics Text"), _
     Category("Statistics Text"), _
     Description("Text containing statistics associated with series (automatically updated but can be edited). To edit, click on drop-down arrow and press Enter to insert more lines and Cntl-Enter to close."), _
     Editor("System.ComponentModel.Design.MultilineStringEditor, System.Design, Version=2.0.0.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a", "System.Drawing.Design.UITypeEditor, System.Drawing, Version=2.0.0.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a")> _
    Public Property StatsText() As String
        Get
            Return _StatsText
        End Get
        Set(ByVal value As String)
            ' Turns the two-character sequence backslash-n into a real line break, so
            ' "Mean=5\nN=10" displays on two lines.
            _StatsText = value.Replace("\n", ControlChars.CrLf)
            If _StatsText <> "" And _StatsVisible Then _StatsVisible = True
            ' Rebuilds the pane text so the edited statistics appear immediately.
            SetStats()
        End Set
    End Property

    Protected _StatsFont As Font

    <DisplayName("2. Stats font"), _
     Category("Statistics Text"), _
     Description("Sets the font for the statistics")> _
    Public Property StatsFont() As Font
        Get
            Return _StatsFont
        End Get
        Set(ByVal value As Font)
            _StatsFont = value
            SetStats()
        End Set
    End Property

    Protected _StatsVisible As Boolean = False

    <DisplayName("3. Stats are visible?"), _
     Category("Statistics Text"), _
     Description("Sets the visibility of statistics text")> _
    Public Property StatsVisible() As Boolean
        Get
            Return _StatsVisible
        End Get
        Set(ByVal value As Boolean)
            _StatsVisible = value
            SetStats()
        End Set
    End Property

    Protected _StatsPosition As modGraph.enumNotePosition = modGraph.enumNotePosition.TopRight

    <DisplayName("4. Stats position"), _
     Category("Statistics Text"), _
     Description("Sets the position of the statistics text if used")> _
    Public Property StatsPosition() As modGraph.enumNotePosition
        Get
            Return _StatsPosition
        End Get
        Set(ByVal value As modGraph.enumNotePosition)
            _StatsPosition = value
            SetStats()
        End Set
    End Property

    Protected _StatsAlignment As modGraph.enumNoteAlignment = modGraph.enumNoteAlignment.Center

    <DisplayName("5. Statistics text alignment"), _
     Category("Statistics Text"), _
     Description("Sets the alignment of the text contained in the statistics text if used")> _
    Public Property StatsAlignment() As modGraph.enumNoteAlignment
        Get
            Return _StatsAlignment
        End Get
        Set(ByVal value As modGraph.enumNoteAlignment)
            _StatsAlignment = value
            SetStats()
        End Set
    End Property

    Protected _StatsBorder As Boolean = True

    <DisplayName("6. Stats border is visible?"), _
     Category("Statistics Text"), _
     Description("If true, a solid border will be drawn around the statistics text (and the background will be filled).")> _
     Public Property StatsBorder() As Boolean
        Get
            Return _StatsBorder
        End Get
        Set(ByVal value As Boolean)
            _StatsBorder = value
            SetStats()
        End Set
    End Property

    ''' <summary>
    ''' Replaces this series' statistics text on the pane. The object is found only by a tag made of
    ''' station, PCode and a "Calc" suffix for calculated series, e.g. "Stats:S1DOCalc".
    ''' </summary>
    Public Sub SetStats()
        For Each TXT As GraphObj In _Zed.GraphPane.GraphObjList
            If TypeOf TXT Is TextObj Then
                If TXT.Tag = "Stats:" & _StationID & _PCode & IIf(IsCalc, "Calc", "") Then
                    _Zed.GraphPane.GraphObjList.Remove(TXT)
                    ' Leaves the loop right after removing, since the list cannot keep being
                    ' enumerated after it has changed; only the first matching text is removed.
                    Exit For
                End If
            End If
        Next

        ' A new text object is drawn only when the stats are visible and the text is not empty;
        ' otherwise the removal above is the whole effect.
        If _StatsVisible And _StatsText <> "" And _StatsVisible Then
            Dim TXT As New TextObj()
            With TXT
                .Text = _StatsText.Replace("\n", ControlChars.CrLf)
                .Tag = "Stats:" & _StationID & _PCode & IIf(IsCalc, "Calc", "")
                ' The font is scaled by the tab's font scale factor so the stats text matches the
                ' graph's other text.
                .FontSpec = modGraph.GetFont(_StatsFont, .FontSpec, modGraph.ActiveGraphTab.GraphOptions.FontScaleFactor)
                ' Choose is 1-based, so the alignment value is shifted by one: 0 gives Near, 1
                ' Center and 2 Far.
                .FontSpec.StringAlignment = Choose(_StatsAlignment + 1, StringAlignment.Near, StringAlignment.Center, StringAlignment.Far)
                If _StatsBorder Then
                    .FontSpec.Fill = New Fill(Color.White)
                    .FontSpec.Border.IsVisible = True
                Else
                    .FontSpec.Fill = New Fill(Color.Transparent)
                    .FontSpec.Border.IsVisible = False
                End If

                ' Positions are fractions of the whole pane (0 to 1), with a 0.02 margin from each
                ' edge, e.g. 0.98, 0.02 anchors the text's top-right corner near the pane's
                ' top-right.
                Select Case _StatsPosition
                    Case modGraph.enumNotePosition.TopLeft
                        .Location = New Location(0.02, 0.02, CoordType.PaneFraction, AlignH.Left, AlignV.Top)
                    Case modGraph.enumNotePosition.TopCenter
                        .Location = New Location(0.5, 0.02, CoordType.PaneFraction, AlignH.Center, AlignV.Top)
                    Case modGraph.enumNotePosition.TopRight
                        .Location = New Location(0.98, 0.02, CoordType.PaneFraction, AlignH.Right, AlignV.Top)
                    Case modGraph.enumNotePosition.BottomLeft
                        .Location = New Location(0.02, 0.98, CoordType.PaneFraction, AlignH.Left, AlignV.Bottom)
                    Case modGraph.enumNotePosition.BottomCenter
                        .Location = New Location(0.5, 0.98, CoordType.PaneFraction, AlignH.Center, AlignV.Bottom)
                    Case modGraph.enumNotePosition.BottomRight
                        .Location = New Location(0.98, 0.98, CoordType.PaneFraction, AlignH.Right, AlignV.Bottom)
                End Select
            End With
            _Zed.GraphPane.GraphObjList.Add(TXT)
            ' The control is refreshed only after adding text; when the text is merely removed,
            ' this method does not refresh.
            _Zed.Refresh()
        End If

    End Sub

#End Region 'Statistics

#Region " Zed Curve Characteristics "

    Friend Enum enumXAxis
        Bottom
        Top
    End Enum

    <DisplayName("1. X Axis"), _
     Category("Axes"), _
     Description("Sets X-Axis to which this series is assigned")> _
    Public Property XAxis() As enumXAxis
        Get
            ' The Top X axis corresponds to ZedGraph's X2 axis; the measured curve always follows
            ' the main curve's choice.
            Return IIf(ZedCurve.IsX2Axis, enumXAxis.Top, enumXAxis.Bottom)
        End Get
        Set(ByVal value As enumXAxis)
            ZedCurve.IsX2Axis = (value = enumXAxis.Top)
            ZedCurveMeas.IsX2Axis = ZedCurve.IsX2Axis
        End Set
    End Property

    Friend Enum enumYAxis
        Left
        Right
    End Enum

    <DisplayName("2. Y Axis"), _
     Category("Axes"), _
     Description("Sets Y-Axis to which this series is assigned")> _
    Public Property YAxis() As enumYAxis
        Get
            Return IIf(ZedCurve.IsY2Axis, enumYAxis.Right, enumYAxis.Left)
        End Get
        Set(ByVal value As enumYAxis)
            ' Choosing a side also resets both curves to the first axis on that side, so any
            ' YAxisIndex must be set afterwards.
            ZedCurve.IsY2Axis = (value = enumYAxis.Right)
            ZedCurve.YAxisIndex = 0
            ' The enumeration converts to Boolean, Left (0) giving False and Right (1) giving
            ' True, matching the main curve.
            ZedCurveMeas.IsY2Axis = (value)
            ZedCurveMeas.YAxisIndex = 0
        End Set
    End Property

    Friend Enum enumYAxisIndex
        Axis_1
        Axis_2
        Axis_3
        Axis_4
        Axis_5
    End Enum

    <DisplayName("3. Y Axis No."), _
     Category("Axes"), _
     Description("Sets Y-Axis number to which this series is assigned (from 1 to 5); you can have multiple axes on the left and/or right Y axis")> _
    Public Property YAxisIndex() As enumYAxisIndex
        Get
            Return ZedCurve.YAxisIndex
        End Get
        Set(ByVal value As enumYAxisIndex)
            ' Axis_1 is 0, matching ZedGraph's zero-based YAxisIndex, so the value is passed
            ' straight through.
            ZedCurve.YAxisIndex = value
            ZedCurveMeas.YAxisIndex = value
        End Set
    End Property

    Friend Enum enumAggAssign
        Beginning
        Middle
        [End]
    End Enum

    Protected _LineType As enumLineType

    ''' <summary>
    ''' Solid through DashDotDot equal their DashStyle values so they can be assigned directly to
    ''' Line.Style. None and Bars are handled separately; Bars' value 5 is never passed to
    ''' Line.Style.
    ''' </summary>
    Friend Enum enumLineType
        None = -1
        Solid = DashStyle.Solid
        Dash = DashStyle.Dash
        Dot = DashStyle.Dot
        DashDot = DashStyle.DashDot
        DashDotDot = DashStyle.DashDotDot
        Bars = 5
    End Enum

    <DisplayName("1. Style"), _
     Category("Format: Lines"), _
     Description("Sets the line style")> _
    Public Overridable Property LineType() As enumLineType
        Get
            Return _LineType
        End Get
        Set(value As enumLineType)
            ' Records whether bars were on before the change, so switching bars off also triggers
            ' a reload.
            Dim PrevBars As Boolean = _LineType = enumLineType.Bars
            _LineType = value

            With ZedCurve
                If value = enumLineType.None Then
                    .Line.IsVisible = False
                ElseIf value = enumLineType.Bars Then
                    .Line.Style = DashStyle.Solid
                    .Line.IsVisible = True
                Else
                    .Line.Style = value
                    .Line.IsVisible = True
                End If
                ' The curve and its legend entry stay visible while either a line or a symbol is
                ' shown, or while a box-and-whisker symbol (drawn with the line) is in use.
                .IsVisible = .Line.IsVisible Or .Symbol.IsVisible Or (Me.SymbolType = enumSymbolType.Box_Whisker) Or (Me.SymbolType = enumSymbolType.BW_Outliers)
                .Label.IsVisible = .IsVisible
            End With

            ' The measured curve never draws a connecting line; measured values are shown only as
            ' symbols.
            ZedCurveMeas.Line.IsVisible = False

            ' Reloads when bars are switched on or off or a box-and-whisker symbol is in use,
            ' since those cases depend on the loaded points.
            If IsBoxWhisker OrElse _LineType = enumLineType.Bars OrElse PrevBars Then GetData()
        End Set
    End Property

    <DisplayName("2. Color"), _
     Category("Format: Lines"), _
     Description("Sets the line color")> _
    Public Property LineColor() As System.Drawing.Color
        Get
            Return ZedCurve.Line.Color
        End Get
        Set(ByVal value As System.Drawing.Color)
            ' The test uses the colour before the change: while both symbol colours still equal
            ' the line colour, the whole curve colour is set so the symbols keep following it.
            ' Once either symbol colour has been changed separately, only the line colour (plus
            ' the whisker border for box plots) changes.
            If Me.SymbolFillColor = LineColor And Me.SymbolBorderColor = LineColor Then
                ZedCurve.Color = value
                ZedCurveMeas.Color = value
            Else
                ZedCurve.Line.Color = value
                ZedCurveMeas.Line.Color = value
                If IsBoxWhisker Then
                    ZedCurve.Symbol.Border.Color = value
                    ZedCurveMeas.Symbol.Border.Color = value
                End If
            End If
        End Set
    End Property

    <DisplayName("3. Thickness"), _
     Category("Format: Lines"), _
     Description("Sets the line width (in points)")> _
    Public Property LineWidth() As Single
        Get
            Return ZedCurve.Line.Width
        End Get
        Set(ByVal value As Single)
            ' Only the main curve's width is set; the measured curve's line is always hidden.
            ZedCurve.Line.Width = value
        End Set
    End Property

    <DisplayName("4. Smooth Curve?"), _
     Category("Format: Lines"), _
     Description("Is a smooth curve fit through the data points?")> _
    Public Property SmoothCurve() As Boolean
        Get
            Return ZedCurve.Line.IsSmooth
        End Get
        Set(ByVal value As Boolean)
            With ZedCurve.Line
                If IsBoxWhisker Then  'Couldn't get it to work - draws a gradient for smooth curve and doesn't follow edge of box
                    .IsSmooth = False
                Else
                    .IsSmooth = value
                End If
            End With
        End Set
    End Property

#End Region

#Region " Zed Curve Symbol Characteristics "

    Protected _SymbolType As enumSymbolType

    Friend Enum enumSymbolType
        None = -1
        Circle
        Square
        Diamond
        Triangle
        Tri_Down
        Star
        XCross
        Plus
        HDash
        VDash
        Box_Whisker 'custom
        BW_Outliers
    End Enum

    <DisplayName("1. Style"), _
     Category("Format: Symbols"), _
     Description("Sets the symbol style")> _
    Public Overridable Property SymbolType() As enumSymbolType
        Get
            Return _SymbolType
        End Get
        Set(ByVal value As enumSymbolType)
            ' The box-and-whisker state is captured before and after the change so that entering
            ' or leaving it triggers a reload.
            Dim PrevBW As Boolean = IsBoxWhisker
            _SymbolType = value
            Dim BW As Boolean = IsBoxWhisker
            Select Case modGraph.ActiveGraphTab.GraphType
                Case enumGraphType.TimeSeries, enumGraphType.Scatter
                    'Reset to disable box & whisker
                Case Else
                    ' Box-and-whisker is only kept on time-series and scatter graphs; on any other
                    ' graph type it is replaced by Square.
                    If BW Then _SymbolType = enumSymbolType.Square
                    BW = IsBoxWhisker
            End Select

            With ZedCurve
                Select Case _SymbolType
                    Case enumSymbolType.None
                        .Symbol.Type = ZedGraph.SymbolType.None
                    Case enumSymbolType.Square
                        .Symbol.Type = ZedGraph.SymbolType.Square
                    Case enumSymbolType.Diamond
                        .Symbol.Type = ZedGraph.SymbolType.Diamond
                    Case enumSymbolType.Triangle
                        .Symbol.Type = ZedGraph.SymbolType.Triangle
                    Case enumSymbolType.Circle
                        .Symbol.Type = ZedGraph.SymbolType.Circle
                    Case enumSymbolType.XCross
                        .Symbol.Type = ZedGraph.SymbolType.XCross
                    Case enumSymbolType.Plus
                        .Symbol.Type = ZedGraph.SymbolType.Plus
                    Case enumSymbolType.Star
                        .Symbol.Type = ZedGraph.SymbolType.Star
                    Case enumSymbolType.Tri_Down
                        .Symbol.Type = ZedGraph.SymbolType.TriangleDown
                    Case enumSymbolType.HDash  'Custom code
                        .Symbol.Type = ZedGraph.SymbolType.HDash
                    Case enumSymbolType.VDash  'Custom code
                        .Symbol.Type = ZedGraph.SymbolType.VDash
                    Case enumSymbolType.Box_Whisker  'Custom code
                        ' Box-and-whisker shapes are drawn by AddBWSymbol as line segments, so the
                        ' curve itself uses no ZedGraph symbol.
                        .Symbol.Type = ZedGraph.SymbolType.None
                    Case enumSymbolType.BW_Outliers
                        .Symbol.Type = ZedGraph.SymbolType.None
                End Select
                .Symbol.IsVisible = .Symbol.Type <> ZedGraph.SymbolType.None
                .IsVisible = .Line.IsVisible Or .Symbol.IsVisible Or BW
                .Label.IsVisible = .IsVisible
            End With

            With ZedCurveMeas
                ' The measured curve copies the symbol and is hidden whenever it has none, which
                ' includes box-and-whisker mode.
                .Symbol.Type = ZedCurve.Symbol.Type
                .IsVisible = .Symbol.Type <> ZedGraph.SymbolType.None
                .Label.IsVisible = .IsVisible
            End With

            ' Box plots need aggregated data, so the period is switched to Day; this goes through
            ' the AggregationPeriod setter, which runs GetData at once.
            If BW And Me.AggregationPeriod = enumAggregationPeriod.None Then
                modCommon.WarningMsg("If plotting Box & Whisker symbols and aggregation period is 'None', no data will be visible; aggregation period automatically set to 'Day', but you can reset to whatever you want.")
                Me.AggregationPeriod = enumAggregationPeriod.Day
            End If

            ' Reloads when box-and-whisker mode is entered or left, since the plotted points
            ' differ between the two modes.
            If BW Or PrevBW Then GetData()
        End Set
    End Property

    Public ReadOnly Property IsBoxWhisker() As Boolean
        Get
            ' True for both box-and-whisker variants; several setters use it to redirect colour,
            ' fill, smoothing and size handling.
            Return _SymbolType = enumSymbolType.Box_Whisker OrElse _SymbolType = enumSymbolType.BW_Outliers
        End Get
    End Property

    <DisplayName("2. Border Color"), _
     Category("Format: Symbols"), _
     Description("Sets the border color of symbols (same as line color until overridden)")> _
    Public Property SymbolBorderColor() As Color
        Get
            Return ZedCurve.Symbol.Border.Color
        End Get
        Set(ByVal value As System.Drawing.Color)
            ZedCurve.Symbol.Border.Color = value
            ZedCurveMeas.Symbol.Border.Color = value
            ' In box-and-whisker mode the box is drawn by the line, so the line colour follows the
            ' border colour.
            If IsBoxWhisker Then
                ZedCurve.Line.Color = value
                ZedCurveMeas.Line.Color = value
            End If
        End Set
    End Property

    <DisplayName("3. Fill Color"), _
     Category("Format: Symbols"), _
     Description("Sets the fill color of symbols (same as line color until overridden)")> _
    Public Property SymbolFillColor() As Color
        Get
            Return ZedCurve.Symbol.Fill.Color
        End Get
        Set(ByVal value As System.Drawing.Color)
            ' Fill colour is ignored in box-and-whisker mode, because those shapes have no
            ' fillable symbol.
            If IsBoxWhisker Then Exit Property
            ZedCurve.Symbol.Fill.Color = value
            ZedCurveMeas.Symbol.Fill.Color = value
        End Set
    End Property

    <DisplayName("4. Size"), _
     Category("Format: Symbols"), _
     Description("Sets the symbol size (in points); for box & whisker plots this is width of symbol expressed as percentage of aggregation period divided by 10 (e.g., symbol size 8 is 80% width) for time series plots or the percentage of the x-axis width for profile plots.")> _
    Public Overridable Property SymbolSize() As Single
        Get
            Return ZedCurve.Symbol.Size
        End Get
        Set(ByVal value As Single)
            ZedCurve.Symbol.Size = value
            ZedCurveMeas.Symbol.Size = value
            ' For box plots the size sets the box width, so the shapes must be regenerated.
            If IsBoxWhisker Then GetData()
        End Set
    End Property

    <DisplayName("5. Solid Fill?"), _
     Category("Format: Symbols"), _
     Description("Is the symbol filled?")> _
    Public Property SymbolFill() As Boolean
        Get
            Return ZedCurve.Symbol.Fill.Type = FillType.Solid
        End Get
        Set(ByVal value As Boolean)
            ' Applies the same fill setting to both curves so measured symbols match the main
            ' ones.
            ZedCurve.Symbol.Fill.Type = IIf(value, FillType.Solid, FillType.None)
            ZedCurveMeas.Symbol.Fill.Type = IIf(value, FillType.Solid, FillType.None)
        End Set
    End Property

#End Region

    ''' <summary>
    ''' Returns median, quartiles, minimum and maximum of a list through ByRef arguments.
    ''' </summary>
    Protected Sub CalcStats(ByVal lst As List(Of Double), _
                            ByRef Median As Double, _
                            ByRef Q25 As Double, _
                            ByRef Q75 As Double, _
                            ByRef Min As Double, _
                            ByRef Max As Double)
        ' Sorts the caller's list in place, so the caller sees it reordered afterwards.
        lst.Sort()
        ' An empty list is rejected with an exception instead of returning meaningless values.
        If lst.Count = 0 Then Throw New System.IndexOutOfRangeException("An empty list was passed to CalcMedian.")
        If lst.Count Mod 2 = 0 Then
            ' For an even count the two middle values are averaged: for {1, 2, 3, 4} this is (2 +
            ' 3) / 2 = 2.5.
            Median = (lst(lst.Count / 2 - 1) + lst(lst.Count / 2)) / 2
        Else
            ' For an odd count the middle element is taken: for {1, 3, 7} the index is 1, giving
            ' 3.
            Median = lst((lst.Count - 1) / 2)
        End If
        Min = lst(0)
        Max = lst(lst.Count - 1)

        ' With one value, every statistic equals that value.
        If lst.Count = 1 Then
            Q25 = lst(0)
            Q75 = lst(0)
            Exit Sub
        ElseIf lst.Count < 3 Then
            Q25 = Median
            Q75 = Median
            Exit Sub
        End If
        ' modProbability.CalcStats fills a 19-slot array, and slots 4 and 14 are taken as the
        ' lower and upper quartiles.
        Dim Stats(18) As Double
        modProbability.CalcStats(lst.ToArray, Stats)
        Q25 = Stats(4)
        Q75 = Stats(14)
    End Sub

    ''' <summary>
    ''' Appends one box-and-whisker shape at X to the given curve. It draws nothing when a data list
    ''' is passed with fewer than two values, or when any of the five statistics is NaN.
    ''' </summary>
    Protected Sub AddBWSymbol(ByRef crv As ZedGraph.LineItem, _
                              ByVal X As Double, _
                              ByVal Width As Double, _
                              ByVal Median As Double, _
                              ByVal Q25 As Double, _
                              ByVal Q75 As Double, _
                              ByVal Min As Double, _
                              ByVal Max As Double, _
                              Optional ByVal lstData As List(Of Double) = Nothing)
        With crv
            If lstData Is Nothing OrElse lstData.Count > 1 Then
                'Median is nothing/null if there is no data
                If (Not Double.IsNaN(Median)) AndAlso (Not Double.IsNaN(Q25)) AndAlso (Not Double.IsNaN(Q75)) AndAlso (Not Double.IsNaN(Min)) AndAlso (Not Double.IsNaN(Max)) Then

                    ' With X = 100 and Width = 8, the box runs from 96 to 104 and outlier ticks
                    ' from 98.4 to 101.6 (40% of the box width).
                    Dim X1 As Double = X - Width / 2 'Left point of box, w/m point, right point of box
                    Dim X2 As Double = X
                    Dim X3 As Double = X + Width / 2
                    Dim X1b As Double = X - Width / 5 'Left point of outliers
                    Dim X3b As Double = X + Width / 5 'right point of outliers
                    ' Outlier fences lie 1.5 interquartile ranges beyond the box: with Q25 = 10
                    ' and Q75 = 20, the fences are -5 and 35.
                    Dim IQR As Double = Q75 - Q25
                    Dim IQRofLeft As Double = Q25 - 1.5 * IQR
                    Dim IQRofRight As Double = Q75 + 1.5 * IQR

                    ' With raw data, whiskers end at the most extreme values strictly inside the
                    ' fences instead of at the passed minimum and maximum.
                    If Not lstData Is Nothing Then
                        'Calculate min and max such that they include all data except outliers
                        Min = Double.MaxValue
                        Max = Double.MinValue
                        For Each D As Double In lstData
                            If Not Double.IsNaN(D) Then
                                If D > IQRofLeft Then Min = Math.Min(Min, D)
                                If D < IQRofRight Then Max = Math.Max(Max, D)
                            End If
                        Next
                    End If
                    ' If no value lies inside a fence (or the caller passed these sentinel
                    ' values), that whisker is drawn at the fence itself.
                    If Min = Double.MaxValue Then Min = IQRofLeft
                    If Max = Double.MinValue Then Max = IQRofRight

                    'Lower whisker
                    .AddPoint(Double.MaxValue, Double.MaxValue)
                    ' Each segment is preceded by a point at Double.MaxValue, ZedGraph's missing
                    ' value, so the line breaks there instead of joining separate pieces of the
                    ' shape.
                    .AddPoint(X1, Min)
                    .AddPoint(X3, Min)
                    'Vertical line for whiskers
                    .AddPoint(Double.MaxValue, Double.MaxValue)
                    .AddPoint(X2, Min)
                    .AddPoint(X2, Max)
                    'Outline of box
                    .AddPoint(Double.MaxValue, Double.MaxValue)
                    ' Five points trace the closed box outline, returning to the starting corner.
                    .AddPoint(X1, Q25)
                    .AddPoint(X1, Q75)
                    .AddPoint(X3, Q75)
                    .AddPoint(X3, Q25)
                    .AddPoint(X1, Q25)
                    'Median - Horizontal line across box
                    .AddPoint(Double.MaxValue, Double.MaxValue)
                    .AddPoint(X1, Median)
                    .AddPoint(X3, Median)
                    'Upper whisker
                    .AddPoint(Double.MaxValue, Double.MaxValue)
                    .AddPoint(X1, Max)
                    .AddPoint(X3, Max)

                    If Not lstData Is Nothing Then
                        For Each D As Double In lstData
                            ' Values outside either fence are drawn as short horizontal ticks,
                            ' each separated from the others by a break point.
                            If (Not Double.IsNaN(D)) AndAlso (D < IQRofLeft Or D > IQRofRight) Then
                                .AddPoint(Double.MaxValue, Double.MaxValue)
                                .AddPoint(X1b, D)
                                .AddPoint(X3b, D)
                            End If
                        Next
                    End If

                    'Finally, if only want outliers, but there is more than one value and none are outliers, draw a line at the median
                    .AddPoint(Double.MaxValue, Double.MaxValue)
                    ' A lone point at the centre median ends the shape after a final break.
                    .AddPoint(X2, Median)

                    ' The line must be visible because every part of the shape is drawn as line
                    ' segments.
                    .Line.IsVisible = True

                End If
            End If
        End With
    End Sub

End Class
