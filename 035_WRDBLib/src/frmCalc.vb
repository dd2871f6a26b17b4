Imports WRDB.Project

''' <summary>
''' Calculate | New Data, Aggregate, Loads, Trophic State Index and Water Quality Index: new records computed
''' from the selected records (of this user) and added to a Working table under the output PCode and CCode.
''' </summary>
Public Class frmCalc

    ''' <summary>
    ''' The chosen member decides which inputs the Load handler shows and which branch of Calculate
    ''' builds the new values.
    ''' </summary>
    Friend Enum enumCalc
        NewData
        Aggregate
        Load
        TSI
        WQI
    End Enum

    ''' <summary>
    ''' Set once by the constructor and read by both the Load handler and Calculate, so a form
    ''' instance always runs one kind of calculation.
    ''' </summary>
    Private ReadOnly Mode As enumCalc

    Friend Sub New(ByVal Mode As enumCalc)
        InitializeComponent()
        Me.Mode = Mode
    End Sub

    Private Sub frmCalc_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            GetWindowPos("WRDB6", Me)
            ' Input lists offer only PCodes found in the temporary data table, and each starts
            ' with "(None)". PCodeOf treats any text beginning with "(" as no choice.
            For Each cbo As ComboBox In {cboIn1, cboIn2, cboIn3, cboIn4}
                Project.FillPickList(cbo, clsProject.TempData, "PCodes", "PCode", "Anal_Name", "(None)", Nothing, "")
            Next
            ' Output lists draw on the full PCodes and CCodes tables. Their "(Create New)" entry
            ' also begins with "(", so PCodeOf reads it as empty and btnCalc_Click stops if no
            ' real output PCode is picked.
            Project.FillPickList(cboPCodeOut, "", "PCodes", "PCode", "Anal_Name", "(Create New)", Nothing, "")
            Project.FillPickList(cboCCodeOut, "", "CCodes", "CCode", "CCode_Name", "(Create New)", Nothing, "")
            ' The table list and its three commit handlers below reuse the time-series calculation
            ' form's logic, so both forms pick the destination table and output codes the same
            ' way.
            frmCalcTimeSeries.RefreshTableList(cboTableName)
            If cboTableName.Items.Count > 0 Then cboTableName.SelectedIndex = 0
            ' Every branch of the Select, including Case Else for WQI, assigns Shown, so the
            ' visibility loop below never meets Nothing.
            Dim Shown() As Control
            Select Case Mode
                Case enumCalc.NewData
                    Text = "Calculate New Data"
                    lblInfo.Text = "Each new value is computed from the first PCode (and, if chosen, the second one measured at the same station and time), then multiplied and offset: (First op Second) × Multiplier + Offset."
                    lblIn1.Text = "&First PCode:" : lblIn2.Text = "&Second PCode (optional):" : lblOp.Text = "Op&eration:"
                    ' The order of these symbols matters: Calculate maps cboOp.SelectedIndex 0 to
                    ' 3 onto add, subtract, multiply and divide.
                    cboOp.Items.AddRange({"+", "-", "×", "÷"})
                    Shown = {lblIn1, cboIn1, lblIn2, cboIn2, lblOp, cboOp, lblFactor, txtFactor, lblOffset, txtOffset}
                Case enumCalc.Aggregate
                    Text = "Aggregate Data"
                    lblInfo.Text = "The values of the PCode at each station are aggregated over each period; each new record is dated at the start of its period."
                    lblIn1.Text = "&PCode:" : lblOp.Text = "&Function:"
                    ' The order matches the Choose call in Calculate, where SelectedIndex + 1
                    ' picks average, sum, min, max or count.
                    cboOp.Items.AddRange({"Average", "Total", "Minimum", "Maximum", "Count"})
                    ' PeriodStart is matched on this text, so the item strings must stay "Hour",
                    ' "Day", "Month" and "Year".
                    cboPeriod.Items.AddRange({"Hour", "Day", "Month", "Year"})
                    Shown = {lblIn1, cboIn1, lblOp, cboOp, lblPeriod, cboPeriod}
                Case enumCalc.Load
                    Text = "Calculate Loads"
                    lblInfo.Text = "Each load is the concentration times the flow measured at the same station and time, times the conversion factor (for example 5.394 gives lb/day from mg/L and cfs)."
                    lblIn1.Text = "&Concentration PCode:" : lblIn2.Text = "F&low PCode:" : lblFactor.Text = "Conversion &factor:"
                    Shown = {lblIn1, cboIn1, lblIn2, cboIn2, lblFactor, txtFactor}
                Case enumCalc.TSI
                    Text = "Calculate Trophic State Index"
                    lblInfo.Text = "Carlson's trophic state index from each variable measured at a station and time; the new value is the average of the indices found (one to four variables)."
                    lblIn1.Text = "C&hlorophyll a (ug/L):" : lblIn2.Text = "&Secchi depth (m):" : lblIn3.Text = "Total &phosphorus (ug/L):" : lblIn4.Text = "Total &nitrogen (mg/L):"
                    Shown = {lblIn1, cboIn1, lblIn2, cboIn2, lblIn3, cboIn3, lblIn4, cboIn4}
                Case Else
                    Text = "Calculate Water Quality Index"
                    lblInfo.Text = "CCME water quality index (0 to 100) of the checked variables (up to 13) at each station and period, measured against the minimum and maximum criteria of their PCodes."
                    lblPeriod.Text = "&Period:"
                    cboPeriod.Items.AddRange({"Month", "Year"})
                    ' The checklist holds the PCodes of this user's selected temporary records.
                    ' Single quotes in the user name are doubled so the name stays one SQL string
                    ' literal.
                    For Each PCode As String In Project.DB.GetRecordList(clsProject.TempData, "PCode", String.Format("WHERE Selected_By='{0}'", clsApplicationSettings.UserName.Replace("'", "''")))
                        clbIn.Items.Add(PCode)
                    Next
                    Shown = {clbIn, lblPeriod, cboPeriod}
                    ' With the input lists hidden, the period controls are moved just below the
                    ' checklist.
                    lblPeriod.Top = clbIn.Bottom + 6 : cboPeriod.Top = lblPeriod.Top - 3
            End Select
            ' Hiding unused controls matters beyond looks: PCodeOf returns "" for a hidden list,
            ' so a leftover choice in a hidden list never feeds Calculate.
            For Each ctl As Control In {lblIn1, cboIn1, lblIn2, cboIn2, lblIn3, cboIn3, lblIn4, cboIn4, lblOp, cboOp, lblPeriod, cboPeriod, lblFactor, txtFactor, lblOffset, txtOffset, clbIn}
                ctl.Visible = Shown.Contains(ctl)
            Next
            If cboOp.Items.Count > 0 Then cboOp.SelectedIndex = 0
            ' Index 1 defaults the period to "Day" for Aggregate and to "Year" for WQI, the only
            ' other modes with period items.
            If cboPeriod.Items.Count > 0 Then cboPeriod.SelectedIndex = 1
        Catch ex As Exception
            ErrorMsg("", ex)
        End Try
    End Sub

    Private Sub frmCalc_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        SaveWindowPos("WRDB6", Me)
    End Sub

    Private Sub cboTableName_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles cboTableName.SelectionChangeCommitted
        frmCalcTimeSeries.TableSelectionCommitted(cboTableName)
    End Sub

    Private Sub cboPCodeOut_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles cboPCodeOut.SelectionChangeCommitted
        frmCalcTimeSeries.PCodeSelectionCommitted(cboPCodeOut)
    End Sub

    Private Sub cboCCodeOut_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles cboCCodeOut.SelectionChangeCommitted
        frmCalcTimeSeries.CCodeSelectionCommitted(cboCCodeOut)
    End Sub

    Private Sub btnClose_Click(sender As Object, e As EventArgs) Handles btnClose.Click
        Close()
    End Sub

    ''' <summary>The PCode chosen in a visible list, or "".</summary>
    Private Function PCodeOf(ByVal cbo As ComboBox) As String
        ' A hidden list, a blank entry or a "(None)"/"(Create New)" placeholder all give "", which
        ' callers read as not selected.
        If Not cbo.Visible OrElse cbo.Text = "" OrElse cbo.Text.StartsWith("(") Then Return ""
        Return Project.GetPickList(cbo)
    End Function

    Private Sub btnCalc_Click(sender As Object, e As EventArgs) Handles btnCalc.Click
        Try
            ' "(Current Table)" resolves to the active browser's table. With no browser open the
            ' placeholder text is kept and rejected by the next test, because it starts with "(".
            Dim TableName As String = If(cboTableName.Text = "(Current Table)" AndAlso ActiveBrowser IsNot Nothing, ActiveBrowser.TableName, cboTableName.Text)
            If TableName = "" OrElse TableName.StartsWith("(") Then
                WarningMsg("Select the Working table the new records are added to.", "", Nothing, False, Text)
                Return
            End If
            Dim PCodeOut As String = PCodeOf(cboPCodeOut)
            If PCodeOut = "" Then
                WarningMsg("Select the PCode of the new records.", "", Nothing, False, Text)
                Return
            End If
            ' A blank CCode is allowed; it becomes Nothing on each new record.
            Dim CCodeOut As String = PCodeOf(cboCCodeOut)
            MainForm.WriteProgress("Reading selected records", ProgressBarStyle.Marquee)
            Dim Source As New clsDataTable(Project, clsProject.TempData)
            ' Only records marked as selected by this user are read, ordered by station and then
            ' date-time.
            Dim Records As List(Of clsDataRecord) = Source.SelectRecords(String.Format("Selected_By = '{0}'", clsApplicationSettings.UserName.Replace("'", "''")), "Station_ID, Date_Time")
            ' The source is only read, so its transaction is aborted rather than committed.
            Source.Close(clsDataTable.enumEndTransaction.Abort)
            Dim Results As List(Of KeyValuePair(Of String, KeyValuePair(Of Date, Double))) = Calculate(Records)
            ' Nothing means Calculate has already warned about incomplete inputs, so no second
            ' message is shown.
            If Results Is Nothing Then Return
            If Results.Count = 0 Then
                WarningMsg("No new values could be computed from the selected records.", "", Nothing, False, Text)
                Return
            End If
            ' The destination's structure is checked before any insert, so a failed check leaves
            ' the table untouched.
            If Not MainForm.CheckDataTableStructure(TableName, Nothing) Then Return
            Dim Dest As New clsDataTable(Project, TableName)
            Dest.BeginTransaction()
            Dim n As Integer = 0
            For Each r In Results
                ' Station and date-time come from the result key, and values are rounded to six
                ' decimals before insertion.
                Dim rec As New clsDataRecord With {.StationID = r.Key, .DateTime = r.Value.Key, .PCode = PCodeOut, .Result = Math.Round(r.Value.Value, 6), .CCode = If(CCodeOut = "", Nothing, CCodeOut)}
                ' A failed insert or a False from WriteProgress rolls back every record added so
                ' far, so the table gets all results or none.
                If Not Dest.InsertRecord(rec) OrElse Not MainForm.WriteProgress(n, Results.Count, "Adding records", ProgressBarStyle.Blocks, True) Then
                    Dest.Close(clsDataTable.enumEndTransaction.Rollback, True)
                    Return
                End If
                n += 1
            Next
            ' Only after the commit are the journal entry, the tracking record count and the
            ' reopened table updated.
            Dest.Close(clsDataTable.enumEndTransaction.Commit, True)
            frmJournal.AddJournalEntry(TableName, frmJournal.enumJournalEntry.Calculate, n, Text, "", "", Date.MinValue, False)
            Project.UpdateTrackingRecord(TableName, Project.GetRecordCount(TableName, "", ""), True, Integer.MinValue)
            MainForm.ProgressComplete()
            MainForm.OpenDataTable(TableName, Nothing, "")
            Close()
        Catch ex As Exception
            ErrorMsg("", ex)
        Finally
            ' Runs on every exit, including the early returns, so the progress display is always
            ' cleared.
            MainForm.ProgressComplete()
        End Try
    End Sub

    ''' <summary>The values of a PCode by station and date-time (the first record of each).</summary>
    Private Shared Function ValuesOf(ByVal Records As List(Of clsDataRecord), ByVal PCode As String) As Dictionary(Of String, Double)
        Dim d As New Dictionary(Of String, Double)
        ' An unchosen input yields an empty dictionary, so optional inputs simply match nothing.
        If PCode = "" Then Return d
        For Each r As clsDataRecord In Records
            If r.PCode <> PCode OrElse r.Result Is Nothing OrElse IsDBNull(r.Result) Then Continue For
            ' The key joins station and round-trip ("o") date-time with a tab. Result splits this
            ' same format back, and the Aggregate and WQI grouping keys use it too.
            Dim Key As String = r.StationID & vbTab & r.DateTime.ToString("o")
            ' If a station and time holds several values of the PCode, the first one met is kept
            ' and the rest are ignored.
            If Not d.ContainsKey(Key) Then d.Add(Key, CDbl(r.Result))
        Next
        Return d
    End Function

    Private Shared Function Result(ByVal Key As String, ByVal Value As Double) As KeyValuePair(Of String, KeyValuePair(Of Date, Double))
        ' Parts(0) is the station. Parts(1) is parsed with RoundtripKind so the date's Kind
        ' survives the round trip through the string.
        Dim Parts() As String = Key.Split(CChar(vbTab))
        Return New KeyValuePair(Of String, KeyValuePair(Of Date, Double))(Parts(0), New KeyValuePair(Of Date, Double)(Date.Parse(Parts(1), Nothing, Globalization.DateTimeStyles.RoundtripKind), Value))
    End Function

    ''' <summary>The start of the period (Hour, Day, Month, Year) that holds a time.</summary>
    Private Shared Function PeriodStart(ByVal t As Date, ByVal Period As String) As Date
        Select Case Period
            ' For example, 14:37:20 on a day maps to 14:00:00 that day.
            Case "Hour" : Return New Date(t.Year, t.Month, t.Day, t.Hour, 0, 0)
            Case "Day" : Return t.Date
            Case "Month" : Return New Date(t.Year, t.Month, 1)
            ' Case Else covers "Year" and any other text, so an unexpected period falls back to
            ' yearly.
            Case Else : Return New Date(t.Year, 1, 1)
        End Select
    End Function

    ''' <summary>The new values (station, date-time, value); Nothing when the inputs are not complete.</summary>
    Private Function Calculate(ByVal Records As List(Of clsDataRecord)) As List(Of KeyValuePair(Of String, KeyValuePair(Of Date, Double)))
        Dim Out As New List(Of KeyValuePair(Of String, KeyValuePair(Of Date, Double)))
        Dim P1 As String = PCodeOf(cboIn1), P2 As String = PCodeOf(cboIn2)
        ' Val reads the leading number of the text and gives 0 for blank text, so a blank
        ' multiplier turns every NewData value into just the offset.
        Dim Factor As Double = Val(txtFactor.Text), Offset As Double = Val(txtOffset.Text)
        Select Case Mode
            Case enumCalc.NewData, enumCalc.Load
                ' Load needs both inputs; NewData needs only the first.
                If P1 = "" OrElse (Mode = enumCalc.Load AndAlso P2 = "") Then
                    WarningMsg("Select the input PCode(s).", "", Nothing, False, Text)
                    Return Nothing
                End If
                Dim A As Dictionary(Of String, Double) = ValuesOf(Records, P1), B As Dictionary(Of String, Double) = ValuesOf(Records, P2)
                ' Output keys come only from the first input, so a station and time that has only
                ' the second PCode yields nothing.
                For Each kv In A
                    Dim v As Double = kv.Value
                    If Mode = enumCalc.Load Then
                        If Not B.ContainsKey(kv.Key) Then Continue For
                        ' For example, 2 mg/L × 100 cfs × 5.394 gives 1078.8.
                        v = v * B(kv.Key) * Factor
                    Else
                        If P2 <> "" Then
                            If Not B.ContainsKey(kv.Key) Then Continue For
                            Select Case cboOp.SelectedIndex
                                Case 0 : v += B(kv.Key)
                                Case 1 : v -= B(kv.Key)
                                Case 2 : v *= B(kv.Key)
                                Case Else
                                    ' Division by zero is avoided by skipping that station and
                                    ' time.
                                    If B(kv.Key) = 0 Then Continue For
                                    v /= B(kv.Key)
                            End Select
                        End If
                        ' For example, 3 + 4 with multiplier 2 and offset 1 gives 7 × 2 + 1 = 15.
                        v = v * Factor + Offset
                    End If
                    Out.Add(Result(kv.Key, v))
                Next
            Case enumCalc.Aggregate
                If P1 = "" Then
                    WarningMsg("Select the PCode to aggregate.", "", Nothing, False, Text)
                    Return Nothing
                End If
                ' Values are grouped per station and period start, in the same tab-joined key
                ' format, so Result can split the group key.
                For Each g In Records.Where(Function(r) r.PCode = P1 AndAlso r.Result IsNot Nothing AndAlso Not IsDBNull(r.Result)).GroupBy(Function(r) r.StationID & vbTab & PeriodStart(r.DateTime, cboPeriod.Text).ToString("o"))
                    Dim Values As List(Of Double) = g.Select(Function(r) CDbl(r.Result)).ToList
                    ' Choose is 1-based, hence the + 1. Every group holds at least one value, so
                    ' Average, Min and Max always have data. Values 2, 4 and 9 give 5, 15, 2, 9 or
                    ' 3.
                    Out.Add(Result(g.Key, CDbl(Choose(cboOp.SelectedIndex + 1, Values.Average, Values.Sum, Values.Min, Values.Max, CDbl(Values.Count)))))
                Next
            Case enumCalc.TSI
                ' Carlson (1977) for chlorophyll a, Secchi depth and total phosphorus; Kratzer and Brezonik (1981) for total nitrogen.
                Dim Inputs() As Dictionary(Of String, Double) = {ValuesOf(Records, P1), ValuesOf(Records, P2), ValuesOf(Records, PCodeOf(cboIn3)), ValuesOf(Records, PCodeOf(cboIn4))}
                ' Also true when the chosen PCodes have no values among the selected records.
                If Inputs.All(Function(d) d.Count = 0) Then
                    WarningMsg("Select at least one of the variables.", "", Nothing, False, Text)
                    Return Nothing
                End If
                ' Each station and time found in any of the four inputs is scored, even if only
                ' one variable was measured there.
                For Each Key As String In Inputs.SelectMany(Function(d) d.Keys).Distinct
                    Dim Indices As New List(Of Double)
                    Dim x As Double
                    ' Math.Log is the natural log, so non-positive values are skipped. For
                    ' example, chlorophyll a of 10 gives 9.81 × 2.303 + 30.6 ≈ 53.2.
                    If Inputs(0).TryGetValue(Key, x) AndAlso x > 0 Then Indices.Add(9.81 * Math.Log(x) + 30.6)
                    ' For example, a Secchi depth of 2 m gives 60 − 14.41 × 0.693 ≈ 50.0.
                    If Inputs(1).TryGetValue(Key, x) AndAlso x > 0 Then Indices.Add(60 - 14.41 * Math.Log(x))
                    If Inputs(2).TryGetValue(Key, x) AndAlso x > 0 Then Indices.Add(14.42 * Math.Log(x) + 4.15)
                    If Inputs(3).TryGetValue(Key, x) AndAlso x > 0 Then Indices.Add(54.45 + 14.43 * Math.Log(x))
                    ' Chlorophyll 10 and Secchi 2 average to about 51.6.
                    If Indices.Count > 0 Then Out.Add(Result(Key, Indices.Average))
                Next
            Case enumCalc.WQI
                ' Each checked item is the PCode text itself, as added in the Load handler.
                Dim Vars As List(Of String) = clbIn.CheckedItems.Cast(Of Object).Select(Function(o) CStr(o)).ToList
                If Vars.Count = 0 OrElse Vars.Count > 13 Then
                    WarningMsg("Check from 1 to 13 variables.", "", Nothing, False, Text)
                    Return Nothing
                End If
                ' The objectives are the minimum and maximum criteria of each PCode.
                Dim Crit As New DataTable
                Project.DB.AddTable(Crit, String.Format("SELECT PCode, Min_Criteria, Max_Criteria FROM {0}", Project.FullTableName(clsProject.enumTableTypes.PCodes)))
                Dim Objectives As New Dictionary(Of String, Tuple(Of Double, Double))
                For Each row As DataRow In Crit.Rows
                    Dim PCode As String = TestNull(row("PCode"), "")
                    ' A PCode enters only if it is checked and has at least one criterion. A
                    ' missing side becomes Double.MinValue or Double.MaxValue, so that side can
                    ' never fail.
                    If Vars.Contains(PCode) AndAlso Not (IsDBNull(row("Min_Criteria")) AndAlso IsDBNull(row("Max_Criteria"))) Then
                        Objectives(PCode) = Tuple.Create(CDbl(TestNull(row("Min_Criteria"), Double.MinValue)), CDbl(TestNull(row("Max_Criteria"), Double.MaxValue)))
                    End If
                Next
                If Objectives.Count = 0 Then
                    WarningMsg("None of the checked variables has criteria in the PCodes table.", "", Nothing, False, Text)
                    Return Nothing
                End If
                ' Each group is one station and period and pools every checked PCode that has
                ' criteria.
                For Each g In Records.Where(Function(r) Objectives.ContainsKey(r.PCode) AndAlso r.Result IsNot Nothing AndAlso Not IsDBNull(r.Result)).GroupBy(Function(r) r.StationID & vbTab & PeriodStart(r.DateTime, cboPeriod.Text).ToString("o"))
                    Dim Tests As Integer = 0, Failed As Integer = 0, SumExcursion As Double = 0
                    Dim VarsTested As New HashSet(Of String), VarsFailed As New HashSet(Of String)
                    For Each r As clsDataRecord In g
                        ' Item1 is the minimum criterion and Item2 the maximum.
                        Dim v As Double = CDbl(r.Result), Obj = Objectives(r.PCode)
                        Tests += 1
                        VarsTested.Add(r.PCode)
                        If v > Obj.Item2 Then
                            Failed += 1 : VarsFailed.Add(r.PCode)
                            ' For example, a maximum of 10 and a value of 15 adds an excursion of
                            ' 0.5. A non-positive maximum counts as an excursion of 1.
                            SumExcursion += If(Obj.Item2 > 0, v / Obj.Item2 - 1, 1)
                        ElseIf v < Obj.Item1 Then
                            Failed += 1 : VarsFailed.Add(r.PCode)
                            ' For example, a minimum of 5 and a value of 4 adds 0.25. A
                            ' non-positive value counts as an excursion of 1.
                            SumExcursion += If(v > 0, Obj.Item1 / v - 1, 1)
                        End If
                    Next
                    ' F1 is the percentage of variables that failed at least once. F2 is the
                    ' percentage of individual tests that failed.
                    Dim F1 As Double = 100.0 * VarsFailed.Count / VarsTested.Count
                    Dim F2 As Double = 100.0 * Failed / Tests
                    Dim nse As Double = SumExcursion / Tests
                    ' Maps the normalized excursion sum onto 0 to 100. For example, nse = 1 gives
                    ' 1 / 0.02 = 50.
                    Dim F3 As Double = nse / (0.01 * nse + 0.01)
                    ' Dividing by 1.732 scales the vector length, at most about 173.2, to 100. For
                    ' example, F1 = 50, F2 = 25, F3 = 50 gives √5625 = 75, 75 / 1.732 ≈ 43.3, and
                    ' an index of about 56.7.
                    Out.Add(Result(g.Key, 100 - Math.Sqrt(F1 ^ 2 + F2 ^ 2 + F3 ^ 2) / 1.732))
                Next
        End Select
        ' An empty list here makes btnCalc_Click warn that no values could be computed.
        Return Out
    End Function

End Class
