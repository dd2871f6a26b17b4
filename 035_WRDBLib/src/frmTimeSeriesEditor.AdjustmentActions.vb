Imports WRDB.Project

Partial Public Class frmTimeSeriesEditor
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The adjustment actions; the first seven are the entries of cboAction in this order (its
    ''' SelectedIndex is used as the action), the others are set while picking points.
    ''' </summary>
    Friend Enum enumAction
        DeleteSelected
        DeleteOutliers
        ChangeQCodes
        AutoDriftCorr
        ManualDriftCorr
        InterpolateMissing
        CorrelateMissing
        CorrelateField
        CorrelateDrift
        GrabRisingLimb
        GrabFallingLimb
    End Enum

    ''' <summary>The steps of drawing a selection or zoom window on the graph.</summary>
    Friend Enum enumDrawMode
        None
        FirstPoint
        SecondPoint
    End Enum

    Friend Enum enumShowHideToggle
        Show
        Hide
        Toggle
    End Enum

    ''' <summary>Shows or hides the CCode, LCode and QCode filters of the monitoring data.</summary>
    Private Sub ShowMoreMonFilters(ByVal ShowHide As enumShowHideToggle)
        Dim Show As Boolean = ShowHide = enumShowHideToggle.Show OrElse (ShowHide = enumShowHideToggle.Toggle AndAlso Not cboMonCCode.Visible)
        For Each ctl As Control In New Control() {lblMonCCode, cboMonCCode, lblMonLCode, cboMonLCode, lblMonQCode, cboMonQCode}
            ctl.Visible = Show
        Next
        lnkMonShow.Text = If(Show, "Show Fewer Filters...", "Show More Filters...")
    End Sub

    ''' <summary>Shows or hides the CCode, LCode and QCode filters of the field data (only while field data are shown).</summary>
    Private Sub ShowMoreFldFilters(ByVal ShowHide As enumShowHideToggle)
        Dim Show As Boolean = lnkFldShow.Visible AndAlso (ShowHide = enumShowHideToggle.Show OrElse (ShowHide = enumShowHideToggle.Toggle AndAlso Not cboFldCCode.Visible))
        For Each ctl As Control In New Control() {lblFldCCode, cboFldCCode, lblFldLCode, cboFldLCode, lblFldQCode, cboFldQCode}
            ctl.Visible = Show
        Next
        lnkFldShow.Text = If(Show, "Show Fewer Filters...", "Show More Filters...")
    End Sub

    ''' <summary>Shows every layer of the graph again (after the adjustment action changed).</summary>
    Private Sub ResetLayers()
        For Each item As ToolStripMenuItem In New ToolStripMenuItem() {tbLyrMon, tbLyrFld, tbLyrSel, tbLyrAdj, tbLyrChg}
            item.Checked = True
        Next
    End Sub

    Private Sub lnkMonShow_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lnkMonShow.LinkClicked
        ShowMoreMonFilters(enumShowHideToggle.Toggle)
    End Sub

    Private Sub lnkFldShow_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lnkFldShow.LinkClicked
        ShowMoreFldFilters(enumShowHideToggle.Toggle)
    End Sub

    ''' <summary>The layer items check themselves on click; the graph is redrawn with the new visibility.</summary>
    Private Sub tbLyr_Click(sender As Object, e As EventArgs) Handles tbLyrMon.Click, tbLyrFld.Click, tbLyrSel.Click, tbLyrAdj.Click, tbLyrChg.Click
        RefreshGraph()
    End Sub

    ''' <summary>Enter in an outlier limit applies it to the graph at once.</summary>
    Private Sub txtOutlier_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtOutlierMin.KeyPress, txtOutlierMax.KeyPress
        If e.KeyChar <> ChrW(Keys.Enter) Then Return
        e.Handled = True
        If cboAction.SelectedIndex = enumAction.DeleteOutliers Then RefreshOutliers()
        RefreshGraph()
    End Sub

    ''' <summary>The filter of a pick list: "" for its "(Any...)" or "(Select...)" entries.</summary>
    Private Function CodeFilter(ByVal Field As String, ByVal cbo As ComboBox) As String
        If cbo.Text = "" OrElse cbo.Text.StartsWith("(") Then Return ""
        Return String.Format(" AND {0} = '{1}'", Field, Replace(Project.GetPickList(cbo), "'", "''"))
    End Function

    ''' <summary>
    ''' Loads the monitoring records: the selected records (of this user) of the chosen station and
    ''' PCode, and of the chosen LCode, CCode and QCode, in time order.
    ''' </summary>
    Private Sub GetMonData()
        MonDataRecords.Clear()
        If cboMonStationID.Text.StartsWith("(") OrElse cboMonPCode.Text.StartsWith("(") Then Return
        If MonDataTable IsNot Nothing Then MonDataTable.Close(clsDataTable.enumEndTransaction.Abort)
        MonDataTable = New clsDataTable(Project, clsProject.TempData)
        Dim sWhere As String = String.Format("Selected_By = '{0}'", Replace(clsApplicationSettings.UserName, "'", "''")) &
            CodeFilter("Station_ID", cboMonStationID) & CodeFilter("PCode", cboMonPCode) &
            CodeFilter("LCode", cboMonLCode) & CodeFilter("CCode", cboMonCCode) & CodeFilter("QCode", cboMonQCode)
        If Not (Project.IsMinUserRole(clsProject.enumRoles.ProjectManager) Or ActiveBrowser.ShowAllOwnerRecords Or Project.IsLoggedIn) Then sWhere &= String.Format(" AND Owner = '{0}'", Replace(clsApplicationSettings.UserName, "'", "''"))
        MonDataRecords.AddRange(MonDataTable.SelectRecords(sWhere, "Date_Time"))
        RefreshNumSelected()
    End Sub

    ''' <summary>Drops the adjustments: the monitoring records are loaded again as they are in the table.</summary>
    Private Sub ResetMonData()
        GetMonData()
    End Sub

    ''' <summary>
    ''' Loads the field records shown beside the monitoring data (when the action uses them): those of the
    ''' chosen table (or the selected records) for the chosen station, PCode and codes, in time order.
    ''' </summary>
    Private Sub GetFldData()
        FldDataRecords.Clear()
        If Not lnkFldShow.Visible OrElse cboFldTable.SelectedIndex = -1 Then Return
        If cboFldStationID.Text.StartsWith("(") OrElse cboFldPCode.Text.StartsWith("(") Then Return
        If FldDataTable IsNot Nothing Then FldDataTable.Close(clsDataTable.enumEndTransaction.Abort)
        Dim IsSelected As Boolean = cboFldTable.Text.StartsWith("(")
        FldDataTable = New clsDataTable(Project, If(IsSelected, clsProject.TempData, cboFldTable.Text))
        Dim sWhere As String = "1=1" & CodeFilter("Station_ID", cboFldStationID) & CodeFilter("PCode", cboFldPCode) &
            CodeFilter("LCode", cboFldLCode) & CodeFilter("CCode", cboFldCCode) & CodeFilter("QCode", cboFldQCode)
        If IsSelected Then sWhere &= String.Format(" AND Selected_By = '{0}'", Replace(clsApplicationSettings.UserName, "'", "''"))
        FldDataRecords.AddRange(FldDataTable.SelectRecords(sWhere, "Date_Time"))
    End Sub

    ''' <summary>A copy of a record (the copy may then be given another time, value or QCode).</summary>
    Private Shared Function CopyRecord(ByVal rec As clsDataRecord) As clsDataRecord
        Return New clsDataRecord With {.StationID = rec.StationID, .DateTime = rec.DateTime, .PCode = rec.PCode, .Result = rec.Result, .CCode = rec.CCode,
            .RCode = rec.RCode, .LEWPct = rec.LEWPct, .DepthM = rec.DepthM, .Agency = rec.Agency, .Validated = rec.Validated, .TrackID = rec.TrackID,
            .LCode = rec.LCode, .SCode = rec.SCode, .QCode = rec.QCode, .Owner = rec.Owner}
    End Function

    ''' <summary>The monitored value at a time, interpolated between the nearest records (Nothing outside them).</summary>
    Private Function MonValueAt(ByVal t As Date) As Double?
        For i As Integer = 1 To MonDataRecords.Count - 1
            Dim r0 As clsDataRecord = MonDataRecords(i - 1), r1 As clsDataRecord = MonDataRecords(i)
            If t >= r0.DateTime AndAlso t <= r1.DateTime Then
                Dim Span As Double = (r1.DateTime - r0.DateTime).TotalSeconds
                If Span = 0 Then Return CDbl(r0.Result)
                Return CDbl(r0.Result) + (CDbl(r1.Result) - CDbl(r0.Result)) * (t - r0.DateTime).TotalSeconds / Span
            End If
        Next
        Return Nothing
    End Function

    ''' <summary>
    ''' Previews the adjustment action on the selected points (or, for outliers and missing values, on the
    ''' points it finds): the records changed (SelDataRecords) and the records that replace or add to them
    ''' (AdjDataRecords) are drawn; Update Table writes them.
    ''' </summary>
    Private Sub PerformAction()
        Try
            SelDataRecords.Clear()
            AdjDataRecords.Clear()
            Dim Selected As List(Of clsDataRecord) = MonDataRecords.FindAll(Function(r) CBool(TestNull(r.Tag, False)))
            Selected.Sort(Function(a, b) Date.Compare(a.DateTime, b.DateTime))
            Dim NewQCode As Object = Nothing
            If cboQCode.Visible AndAlso cboQCode.Text <> "" AndAlso Not cboQCode.Text.StartsWith("(") Then NewQCode = Project.GetPickList(cboQCode)
            Select Case PendingAction
                Case enumAction.DeleteSelected, enumAction.DeleteOutliers, enumAction.ChangeQCodes
                    If PendingAction = enumAction.DeleteOutliers Then
                        Dim MinValue As Double = Val(txtOutlierMin.Text), MaxValue As Double = Val(txtOutlierMax.Text)
                        Selected = MonDataRecords.FindAll(Function(r) CDbl(r.Result) < MinValue OrElse CDbl(r.Result) > MaxValue)
                    End If
                    SelDataRecords.AddRange(Selected)
                    ' Deleted points are kept with the QCode chosen unless they are deleted for good.
                    If PendingAction = enumAction.ChangeQCodes OrElse Not chkPermanentlyDeleteAdjust.Checked Then
                        For Each rec As clsDataRecord In Selected
                            Dim Adj As clsDataRecord = CopyRecord(rec)
                            Adj.QCode = NewQCode
                            AdjDataRecords.Add(Adj)
                        Next
                    End If
                Case enumAction.ManualDriftCorr, enumAction.AutoDriftCorr
                    If Selected.Count = 0 Then Return
                    Dim t0 As Date = Selected(0).DateTime, t1 As Date = Selected(Selected.Count - 1).DateTime
                    Dim StartAdj As Double = Val(txtOutlierMin.Text), EndAdj As Double = Val(txtOutlierMax.Text)
                    If PendingAction = enumAction.AutoDriftCorr Then
                        ' The adjustments are the differences between the field measurements and the monitored
                        ' values at the first and last field measurement within the selected span.
                        Dim Fld As List(Of clsDataRecord) = FldDataRecords.FindAll(Function(r) r.DateTime >= t0 AndAlso r.DateTime <= t1 AndAlso MonValueAt(r.DateTime).HasValue)
                        If Fld.Count = 0 Then
                            WarningMsg("No field measurements fall within the selected points; select field data that overlap them.", "", Nothing, False, Text)
                            Return
                        End If
                        Fld.Sort(Function(a, b) Date.Compare(a.DateTime, b.DateTime))
                        StartAdj = CDbl(Fld(0).Result) - MonValueAt(Fld(0).DateTime).Value
                        EndAdj = CDbl(Fld(Fld.Count - 1).Result) - MonValueAt(Fld(Fld.Count - 1).DateTime).Value
                    End If
                    SelDataRecords.AddRange(Selected)
                    For Each rec As clsDataRecord In Selected
                        Dim Frac As Double = If(t1 > t0, (rec.DateTime - t0).TotalSeconds / (t1 - t0).TotalSeconds, 0)
                        Dim Adj As clsDataRecord = CopyRecord(rec)
                        Adj.Result = CDbl(rec.Result) + StartAdj + (EndAdj - StartAdj) * Frac
                        If NewQCode IsNot Nothing Then Adj.QCode = NewQCode
                        AdjDataRecords.Add(Adj)
                    Next
                Case enumAction.InterpolateMissing, enumAction.CorrelateMissing
                    Dim Threshold As Double = Val(txtOutlierMin.Text)
                    If Threshold <= 0 Then
                        WarningMsg("Enter the data threshold (hours): gaps longer than this are filled.", "", Nothing, False, Text)
                        Return
                    End If
                    Dim Series As List(Of clsDataRecord) = If(Selected.Count > 1, Selected, MonDataRecords)
                    Dim a As Double = 0, b As Double = 1
                    If PendingAction = enumAction.CorrelateMissing AndAlso Not Regression(a, b) Then Return
                    For i As Integer = 1 To Series.Count - 1
                        Dim r0 As clsDataRecord = Series(i - 1), r1 As clsDataRecord = Series(i)
                        If (r1.DateTime - r0.DateTime).TotalHours <= Threshold Then Continue For
                        If PendingAction = enumAction.InterpolateMissing Then
                            ' Values are interpolated in the gap at the threshold interval.
                            Dim t As Date = r0.DateTime.AddHours(Threshold)
                            Do While t < r1.DateTime
                                Dim Adj As clsDataRecord = CopyRecord(r0)
                                Adj.DateTime = t
                                Adj.Result = CDbl(r0.Result) + (CDbl(r1.Result) - CDbl(r0.Result)) * (t - r0.DateTime).TotalSeconds / (r1.DateTime - r0.DateTime).TotalSeconds
                                Adj.QCode = NewQCode
                                AdjDataRecords.Add(Adj)
                                t = t.AddHours(Threshold)
                            Loop
                        Else
                            ' Each field measurement in the gap gives an estimate from the regression.
                            For Each Fld As clsDataRecord In FldDataRecords
                                If Fld.DateTime <= r0.DateTime OrElse Fld.DateTime >= r1.DateTime Then Continue For
                                Dim Adj As clsDataRecord = CopyRecord(r0)
                                Adj.DateTime = Fld.DateTime
                                Adj.Result = a + b * CDbl(Fld.Result)
                                Adj.QCode = NewQCode
                                AdjDataRecords.Add(Adj)
                            Next
                        End If
                    Next
            End Select
            If SelDataRecords.Count = 0 AndAlso AdjDataRecords.Count = 0 Then
                WarningMsg("The action found no points to change.", "", Nothing, False, Text)
                Return
            End If
            For Each Dr As clsDataRecord In MonDataRecords
                Dr.Tag = Nothing
            Next
            RefreshGraph()
            btnUpdate.Enabled = True
        Catch ex As Exception
            ErrorMsg("", ex)
        End Try
    End Sub

    ''' <summary>
    ''' The least-squares line monitored = a + b * field over the field measurements made while the monitor
    ''' recorded; False (with a warning) with fewer than two such pairs.
    ''' </summary>
    Private Function Regression(ByRef a As Double, ByRef b As Double) As Boolean
        Dim n As Integer = 0
        Dim Sx As Double = 0, Sy As Double = 0, Sxx As Double = 0, Sxy As Double = 0
        For Each Fld As clsDataRecord In FldDataRecords
            Dim y As Double? = MonValueAt(Fld.DateTime)
            If Not y.HasValue Then Continue For
            Dim x As Double = CDbl(Fld.Result)
            n += 1 : Sx += x : Sy += y.Value : Sxx += x * x : Sxy += x * y.Value
        Next
        If n < 2 OrElse n * Sxx - Sx * Sx = 0 Then
            WarningMsg("At least two field measurements made while the monitor recorded are needed to correlate the data.", "", Nothing, False, Text)
            Return False
        End If
        b = (n * Sxy - Sx * Sy) / (n * Sxx - Sx * Sx)
        a = (Sy - b * Sx) / n
        Return True
    End Function

    ''' <summary>
    ''' Writes the previewed action to the active table: the changed records are removed (matched by
    ''' station, PCode, date-time and codes) and their replacements and the new records added.
    ''' </summary>
    Private Sub UpdateTable()
        Try
            If SelDataRecords.Count = 0 AndAlso AdjDataRecords.Count = 0 Then PerformAction()
            If SelDataRecords.Count = 0 AndAlso AdjDataRecords.Count = 0 Then Return
            Dim TableName As String = ActiveTableName()
            If WarningMsgFmt("{0:N0} records of table {1} will be changed or removed and {2:N0} records written. This cannot be undone (use Backup first if you may want to return to the table as it is). Continue?",
                             SelDataRecords.Count, TableName, AdjDataRecords.Count) = DialogResult.Cancel Then Return
            Me.UseWaitCursor = True
            With Project.DB
                Dim Table As String = .AddBrackets(Project.FullTableName(TableName))
                For Each rec As clsDataRecord In SelDataRecords
                    Dim Values As New List(Of KeyValuePair(Of String, Object)) From {
                        New KeyValuePair(Of String, Object)("Sta", rec.StationID), New KeyValuePair(Of String, Object)("PCd", rec.PCode),
                        New KeyValuePair(Of String, Object)("Dt", rec.DateTime)}
                    Dim Sql As String = String.Format("DELETE FROM {0} WHERE Station_ID={1} AND PCode={2} AND Date_Time={3}", Table, .ParameterName("Sta"), .ParameterName("PCd"), .ParameterName("Dt"))
                    For Each Code In {New KeyValuePair(Of String, Object)("CCode", rec.CCode), New KeyValuePair(Of String, Object)("LCode", rec.LCode)}
                        If TestNull(Code.Value, "") = "" Then
                            Sql &= String.Format(" AND {0} IS NULL", Code.Key)
                        Else
                            Sql &= String.Format(" AND {0}={1}", Code.Key, .ParameterName(Code.Key))
                            Values.Add(Code)
                        End If
                    Next
                    Using cmd As Data.Common.DbCommand = NewCommand(Project.DB, Sql, Values)
                        cmd.ExecuteNonQuery()
                    End Using
                Next
            End With
            Dim Data As New clsDataTable(Project, TableName)
            Data.BeginTransaction()
            For Each rec As clsDataRecord In AdjDataRecords
                Data.InsertRecord(rec)
            Next
            Data.Close(clsDataTable.enumEndTransaction.Commit, True)
            frmJournal.AddJournalEntry(TableName, frmJournal.enumJournalEntry.Edit, SelDataRecords.Count + AdjDataRecords.Count, cboAction.Text, "", "", Date.MinValue, False)
            Project.UpdateTrackingRecord(TableName, Project.GetRecordCount(TableName, "", ""), True, Integer.MinValue)
            ' The selection is made again, so the monitoring data show the table as it is now.
            MainForm.ReselectData()
            SelDataRecords.Clear()
            AdjDataRecords.Clear()
            GetMonData()
            GetFldData()
            RefreshGraph()
        Catch ex As Exception
            ErrorMsg("", ex)
        Finally
            Me.UseWaitCursor = False
            frmJournal.ClearJournalDescription()
        End Try
    End Sub

End Class
