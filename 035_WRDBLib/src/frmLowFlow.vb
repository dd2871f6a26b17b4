' Turns one station's daily values into an annual series of extreme values and writes that series
' to a chosen output table inside a transaction. CalcLowFlow reads the user's selected records
' from the temporary data, makes the series one value per day by deleting close repeats and
' filling or counting gaps, then takes a centered moving average. It picks one minimum or maximum
' per season, shows plotting positions and inserts the result. btnCalc_Click runs that work on
' Next and commits or rolls back on Finish. DataTable keeps the open transaction between those two
' clicks, and the three record lists feed the daily grid and the Finish prompt, so CalcLowFlow
' must run first.
Imports WRDB.Project
Imports WRDB.Controls

Partial Public Class frmLowFlow

    ''' <summary>
    ''' Builds the annual series and inserts it into the output table inside an open transaction. It
    ''' returns True only when every annual value was inserted. Nothing is committed here:
    ''' btnCalc_Click commits on Finish and rolls back a run that returns False, as either catch
    ''' below does; closing the form without Finish rolls back too.
    ''' </summary>
    Friend Function CalcLowFlow() As Boolean
        ' The outer handler covers failures before the transaction opens. Its Finally clears the
        ' wait cursor and progress on every exit, including each early Return False.
        Try
            Dim intCount As Integer
            Dim dblFillVal As Double
            Dim intPeriodsOut As Integer
            ' Disabling the tabs and clearing all five grids keeps a rerun from showing rows left
            ' over from the previous run.
            TabMain.Enabled = False
            dgDaily.Rows.Clear()
            dgMissing.Rows.Clear()
            dgDeleted.Rows.Clear()
            dgAnnual.Rows.Clear()
            dgPlotting.Rows.Clear()
            ' DoEvents lets the wait cursor and the cleared grids repaint before the long query
            ' starts.
            Application.UseWaitCursor = True
            Application.DoEvents()
            ' The first table is the per-user temporary data that holds the selected records.
            DataTable = New clsDataTable(Project, clsProject.TempData)
            ' The input CCode becomes a SQL fragment. "<NULL>" turns into IS NULL, and any other
            ' code is quoted with its quotes doubled, so O'Neil becomes = 'O''Neil'.
            Dim ccode As String = Project.GetPickList(cboCCodeIn)
            If ccode.ToUpper = "<NULL>" Then
                ccode = "IS NULL"
            Else
                ccode = "= '" & Replace(ccode, "'", "''") & "'"
            End If
            If ccode.StartsWith("(Create") Then
                WarningMsg("You must select a valid CCode before continuing.", "", Nothing, False, "WRDB Warning")
                Return False
            End If
            ' The filter takes PCode, CCode, the inclusive BETWEEN date range and the current
            ' user's Selected_By, with each literal quote-escaped.
            Dim strWhere As String = String.Format("PCode='{0}' AND CCode {1} AND Date_Time BETWEEN {2} AND {3} AND Selected_By='{4}'", Replace(Project.GetPickList(cboPCodeIn), "'", "''"), ccode, Project.DB.SQLDateTime(txtMinDate.Text), Project.DB.SQLDateTime(txtMaxDate.Text), Replace(clsApplicationSettings.UserName, "'", "''"))
            ' The analysis needs exactly one station, so no match and more than one match both
            ' stop here.
            Dim lstStationID As List(Of String) = DataTable.SelectDistinctRecords("Station_ID", strWhere)
            If lstStationID Is Nothing OrElse lstStationID.Count = 0 Then
                WarningMsg("There are no selected records having the PCode and CCode within the date range that you specified.", "", Nothing, False, "WRDB Warning")
                Return False
            End If
            If lstStationID.Count > 1 Then
                WarningMsg("There was more than one Station ID matching the PCode and CCode within the date range that you specified.", "", Nothing, False, "WRDB Warning")
                Return False
            End If
            Dim strStationID As String = lstStationID(0)
            ' The series is read with the same filter, so it holds only this station's records among
            ' this user's selected ones.
            lstDataRecord = DataTable.SelectRecords(strWhere, "Date_Time")
            DataTable.Close(Nothing, True)
            ' The output table name is read only after the temporary table is closed, because
            ' DataTable is then reopened on the output table.
            TableName = cboTableName.Text
            ' "(Current Table)", listed only when the active table is a Working table, sends the
            ' results to the table open in the active browser.
            If TableName = "(Current Table)" Then TableName = ActiveBrowser.FullTableName
            ' The output table's structure is checked before it is opened for writing.
            If Not MainForm.CheckDataTableStructure(TableName, Nothing) Then Return False
            DataTable = New clsDataTable(Project, TableName)
            ' For the output CCode, "<NULL>" is kept as an empty string for the stored records,
            ' and only the WHERE fragment uses IS NULL.
            Dim PCode As String = Project.GetPickList(cboPCodeOut)
            ccode = Project.GetPickList(cboCCodeOut)
            If ccode.StartsWith("(Create") Then
                WarningMsg("You must select a valid CCode before continuing.", "", Nothing, False, "WRDB Warning")
                Return False
            End If
            Dim sql As String = ""
            If ccode.ToUpper = "<NULL>" Then
                ccode = ""
                sql = " IS NULL"
            Else
                sql = String.Format("='{0}'", Replace(ccode, "'", "''"))
            End If
            ' This counts existing output records with the same PCode and CCode, so the user can
            ' be offered their removal.
            intCount = DataTable.GetCount(String.Format("PCode='{0}' AND CCode{1}", Replace(PCode, "'", "''"), sql))
            ' The transaction starts before the optional delete, so the delete and the inserts are
            ' committed or rolled back together. From here on, a Return False leaves the
            ' transaction open for the caller to roll back.
            DataTable.BeginTransaction()
            If intCount > 0 Then
                ' Yes deletes the matching records, No keeps them and adds the new ones beside
                ' them, and Cancel aborts the run.
                Dim result As DialogResult = MessageBox.Show(StringFormat("Before computing all values, do you want to delete all {0} existing records in this Working table that have the specified PCode ({1}) and CCode ({2})?", intCount, PCode.Trim, ccode.Trim), "Calculate Low Flow", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
                If result = Windows.Forms.DialogResult.Cancel Then
                    Return False
                ElseIf result = Windows.Forms.DialogResult.Yes Then
                    DataTable.DeleteRecords(String.Format("PCode='{0}' AND CCode{1}", Replace(PCode, "'", "''"), sql))
                End If
            End If
            ' Both catches of this inner Try roll the transaction back. Its Finally re-enables the
            ' tabs and lays out the grids again, whatever the outcome.
            Try
                ' The combo indexes are 0-based and the months are 1-based, so index 0 is January
                ' and index 11 is December.
                Dim FirstMonth As Integer = cboFirstMonth.SelectedIndex + 1
                Dim LastMonth As Integer = cboLastMonth.SelectedIndex + 1
                Dim intNumInserted As Integer = 0
                Dim intNumRemoved As Integer = 0
                MainForm.WriteProgress("Scanning for missing data...", ProgressBarStyle.Marquee, False)
                ' The Missing grid heading follows the gap option: index 0 shows inserted fill
                ' values, and any other index shows counts of missing days.
                dgvMissing.SetHeadings("Date~" & IIf(cboMissingValues.SelectedIndex = 0, "Inserted|Value", "No. Missing|Days"), True, 0, False)
                'NOTE: We treat the first record as if it's free of missing values, providing an adequate base for starting the moving average calculation
                Dim intIndex As Integer = 1
                ' At least two records are needed, because each step compares a record with the
                ' one before it.
                If lstDataRecord.Count <= 1 Then Return False
                ' Each record is compared with its predecessor, allowing 0.001 hours (3.6 seconds)
                ' either side of 24 hours. A shorter step deletes the record and leaves the index
                ' unchanged, so the next record is measured from the same predecessor. For
                ' example, with records at 00:00, 00:05 and 00:00 the next day, the 00:05 record
                ' is deleted and the next step is exactly 24 hours.
                Do
                    Dim datThis As Date = CDate(lstDataRecord(intIndex).DateTime)
                    Dim datLast As Date = CDate(lstDataRecord(intIndex - 1).DateTime)
                    Dim dblThis As Double = CDbl(lstDataRecord(intIndex).Result)
                    Dim dblLast As Double = CDbl(lstDataRecord(intIndex - 1).Result)
                    Dim difference As TimeSpan = datThis.Subtract(datLast)
                    Dim dblIntervalInHours As Double = difference.TotalHours
                    If dblIntervalInHours < 24 - 0.001 Then
                        'Time delta too small, delete duplicate date/times (only guaranteed to last a few minutes, which happens with many microprocessor dataloggers since they automatically turn on at midnight)
                        dgvDeleted.AddRowItems(datThis, dblThis)
                        lstDataRecord.RemoveAt(intIndex)
                        intNumRemoved += 1
                        'Do not increment counter
                    Else
                        If dblIntervalInHours > 24 + 0.001 Then
                            'Time delta too big, missing values
                            intNumInserted += 1
                            ' With insertion, one record is added a day after the predecessor and
                            ' the index then moves onto it, so a gap is filled one day per pass.
                            ' The fill value is kept across those passes and reset by the next
                            ' normal 24-hour step. Values 10 on day 1 and 20 on day 4 give 15 on
                            ' day 2 and 15 on day 3.
                            If cboMissingValues.SelectedIndex = 0 Then
                                'Compute data value that should be inserted as average of values before and after
                                If dblFillVal = Nothing Then dblFillVal = (dblLast + dblThis) / 2
                                datThis = datLast.AddDays(1)
                                dblThis = dblFillVal
                                'Display inserted record
                                dgvMissing.AddRowItems(datThis, dblThis)
                                Dim Waterbody As clsDataRecord = lstDataRecord(intIndex - 1)
                                ' The inserted record takes StationID, PCode and CCode from the
                                ' record before the gap.
                                lstDataRecord.Insert(intIndex, New clsDataRecord(Waterbody.StationID, datThis, Waterbody.PCode, dblThis, Waterbody.CCode, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing))
                            Else
                                ' With counting, the gap is logged once as whole days minus one,
                                ' so a step from day 1 to day 4 records 2. intNumInserted then
                                ' counts gaps, which fits the "periods of" wording in the summary
                                ' message.
                                dgvMissing.AddRowItems(datThis, difference.TotalDays - 1)
                            End If
                        Else
                            'Not missing and not duplicate, reset fill-in value estimate
                            dblFillVal = Nothing
                        End If
                        ' A False from WriteProgress ends the run with False.
                        If Not MainForm.WriteProgress(intIndex, lstDataRecord.Count - 1, "Scanning for missing data...", ProgressBarStyle.Blocks, True) Then Return False
                        intIndex += 1
                    End If
                Loop While intIndex <= lstDataRecord.Count - 1
                MainForm.WriteProgress("Computing moving averages...", ProgressBarStyle.Marquee, False)
                lstMovingAvg = New List(Of clsDataRecord)
                ' The moving average uses a window of NumDays values that starts NumDays \ 2
                ' positions before x, and the window is clipped at both ends of the list. With 7
                ' days, x=10 averages indexes 7 to 13, while x=1 averages only indexes 0 to 4.
                ' With an even width of 4, x=10 averages indexes 8 to 11.
                Dim NumDays As Integer = CInt(cboNumDays.Text)
                For x As Integer = 0 To lstDataRecord.Count - 1
                    Dim dblSum As Double = 0
                    Dim intValues As Integer = 0
                    Dim intStart As Integer = x - NumDays \ 2
                    For y As Integer = Math.Max(0, intStart) To Math.Min(lstDataRecord.Count - 1, intStart + NumDays - 1)
                        dblSum += lstDataRecord(y).Result
                        intValues += 1
                    Next
                    Dim Waterbody As clsDataRecord = lstDataRecord(x)
                    ' Each average record has the same index as its daily record, which the daily
                    ' grid depends on, and it is built without a CCode.
                    Dim Record As New clsDataRecord(Waterbody.StationID, Waterbody.DateTime, Waterbody.PCode, dblSum / intValues, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
                    lstMovingAvg.Add(Record)
                    If Not MainForm.WriteProgress(x, lstDataRecord.Count - 1, "Computing moving averages...", ProgressBarStyle.Blocks, True) Then Return False
                Next
                MainForm.WriteProgress("Computing annual series...", ProgressBarStyle.Marquee, False)
                'Find first year with complete data
                Dim iFirstIndex As Integer = -1
                For intIndex = 0 To lstMovingAvg.Count - 1
                    Dim date1 As Date = CDate(lstMovingAvg(intIndex).DateTime)
                    If date1.Month = FirstMonth And date1.Day = 1 Then
                        iFirstIndex = intIndex
                        Exit For
                    End If
                Next
                Dim iLastIndex As Integer = -1
                ' The search runs backwards for the last day of the last month and stops before
                ' passing the start. DaysInMonth handles month lengths, so February in a leap year
                ' ends on day 29.
                For intIndex = lstMovingAvg.Count - 1 To Max(iFirstIndex, 0) Step -1
                    Dim date1 As Date = CDate(lstMovingAvg(intIndex).DateTime)
                    If date1.Month = LastMonth And date1.Day = DateTime.DaysInMonth(date1.Year, date1.Month) Then
                        iLastIndex = intIndex
                        Exit For
                    End If
                Next
                ' Both a complete start and a complete end are required; otherwise the data is
                ' treated as less than a year.
                If iFirstIndex = -1 Or iLastIndex = -1 Then
                    WarningMsg("Less than one year of data is available, unable to perform low flow analysis.", "", Nothing, False, "WRDB Warning")
                    Return False
                End If
                Dim result0 As DialogResult
                ' If the complete season does not begin at the first record, the user chooses how
                ' to handle the partial first year. Yes starts at record 0, No keeps the complete
                ' start, and Cancel aborts. The index comparison uses lstDataRecord because it has
                ' the same length as lstMovingAvg.
                If iFirstIndex > 0 Then
                    result0 = MessageBox.Show(String.Format("The first record available in the first year of data is {0:d}; do you want to include this year in the annual series even though some data are missing?", lstDataRecord(0).DateTime), "Warning", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
                    If result0 = Windows.Forms.DialogResult.Cancel Then
                        Return False
                    ElseIf result0 = Windows.Forms.DialogResult.Yes Then
                        iFirstIndex = 0
                    Else
                        'Do nothing
                    End If
                End If
                Dim result1 As DialogResult
                ' The same choice applies to the partial last year. Yes extends the series to the
                ' final record.
                If iLastIndex < lstDataRecord.Count - 1 Then
                    result1 = MessageBox.Show(String.Format("The last record available in the last year of data is {0:d}; do you want to include this year in the annual series even though some data are missing?", lstDataRecord(lstDataRecord.Count - 1).DateTime), "Warning", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
                    If result1 = Windows.Forms.DialogResult.Cancel Then
                        Return False
                    ElseIf result1 = Windows.Forms.DialogResult.Yes Then
                        iLastIndex = lstDataRecord.Count - 1
                    Else
                        'Do nothing
                    End If
                End If
                'Reset current annual minimum
                Dim datThisDate As Date = CDate(lstMovingAvg(iFirstIndex).DateTime)
                Dim intCurYear As Integer = datThisDate.Year
                ' A season that crosses the year end is labelled by the year it ends in. A water
                ' year that starts in month 10 of year N is therefore labelled N+1.
                If FirstMonth > LastMonth Then
                    intCurYear += 1
                End If
                Dim intLastYear As Integer = CDate(lstMovingAvg(iLastIndex).DateTime).Year
                lstAnnualSeries = New List(Of clsDataRecord)
                Dim intNextYear As Integer = intCurYear
                ' Extract type 0 looks for a minimum and starts from Double.MaxValue. Any other
                ' type looks for a maximum and starts from Double.MinValue, so the "Min" names
                ' hold maxima in that case.
                Dim dblCurMin As Double = IIf(cboExtractType.SelectedIndex = 0, Double.MaxValue, Double.MinValue)
                ' The Static flag keeps its value between runs on this form, so the zero-value
                ' warning appears at most once.
                Static ZeroWarningGiven As Boolean = False
                For intIndex = iFirstIndex To iLastIndex
                    Dim datResult As Date = CDate(lstMovingAvg(intIndex).DateTime)
                    Dim dblValue As Double = CDbl(lstMovingAvg(intIndex).Result)
                    ' A season ends when a day's label passes intNextYear, or when the final index
                    ' is reached. In a wrapping season, months at or after FirstMonth add 1 to the
                    ' year, so month 10 of N and month 9 of N+1 share the label N+1. The extreme
                    ' found so far, at intPeriodsOut, is then emitted before the current day is
                    ' considered.
                    If datResult.Year + IIf(FirstMonth > LastMonth And datResult.Month >= FirstMonth, 1, 0) > intNextYear _
                          Or intIndex = iLastIndex Then
                        'Add minimum recorded for current year to list
                        Dim dRec As clsDataRecord = lstMovingAvg(intPeriodsOut)
                        ' Rounding to two decimals happens before the zero substitution (so
                        ' 0.005 stays), and applies to both the stored value and the displayed value.
                        dRec.Result = Math.Round(dRec.Result, 2)
                        If dRec.Result = 0 Then
                            dRec.Result = 0.005
                            If Not ZeroWarningGiven Then WarningMsg("One or more years in the annual series had values of 0.00; for the purposes of the low flow analysis and graphing these have been changed to 0.005. The user should evaluate these data and consider a more advanced frequency analysis which better accounts for zero flows.", "", Nothing, False, "WRDB Warning")
                            ZeroWarningGiven = True
                        End If
                        ' The output PCode and CCode are stamped on the emitted record. The date
                        ' it keeps is the date of the extreme day.
                        dRec.PCode = PCode
                        dRec.CCode = ccode
                        lstAnnualSeries.Add(lstMovingAvg(intPeriodsOut))
                        dgvAnnual.AddRowItems(dRec.DateTime, dRec.Result)
                        ' The running extreme is reset, and intNextYear moves to the new day's
                        ' season label.
                        dblCurMin = IIf(cboExtractType.SelectedIndex = 0, Double.MaxValue, Double.MinValue)
                        intNextYear = datResult.Year + IIf(FirstMonth > LastMonth And datResult.Month >= FirstMonth, 1, 0)
                    End If
                    'If it's small enough, set this as the new local minimum
                    If IIf(cboExtractType.SelectedIndex = 0, dblValue < dblCurMin, dblValue > dblCurMin) _
                          And IIf(FirstMonth <= LastMonth, datResult.Month >= FirstMonth And datResult.Month <= LastMonth, datResult.Month >= FirstMonth Or datResult.Month <= LastMonth) Then
                        dblCurMin = dblValue
                        intPeriodsOut = intIndex
                    End If
                    If Not MainForm.WriteProgress(intIndex, lstMovingAvg.Count - 1, "Computing annual series...", ProgressBarStyle.Blocks, True) Then Return False
                Next
                'Compute plotting positions
                Dim SortList() As Double = New Double(lstAnnualSeries.Count - 1) {}
                For x As Integer = 0 To SortList.Length - 1
                    SortList(x) = CDbl(lstAnnualSeries(x).Result)
                Next
                Array.Sort(SortList)
                For x As Integer = 0 To SortList.Length - 1
                    dgvPlotting.AddRowItems(CDbl((x + 1) / (SortList.Length + 1)), SortList(x))
                Next
                ' RecID is set to Nothing before each insert. The first failed insert stops the
                ' run with False.
                For x As Integer = 0 To lstAnnualSeries.Count - 1
                    lstAnnualSeries(x).RecID = Nothing
                    If Not DataTable.InsertRecord(lstAnnualSeries(x)) Then
                        WarningMsg("Unable to insert computed value.", "", Nothing, False, "WRDB Warning")
                        Return False
                    End If
                Next
                MainForm.WriteProgress("Saving results...", ProgressBarStyle.Marquee, False)
                ' Setting RowCount makes the daily grid request its cells through
                ' dgDaily_CellValueNeeded instead of receiving added rows.
                dgDaily.RowCount = lstDataRecord.Count
                MainForm.ProgressComplete()
                ' The summary message appears only when some gap was handled or some record was
                ' deleted.
                If intNumInserted + intNumRemoved > 0 Then
                    MessageBox.Show(StringFormat("{0} {3}missing values were {1}; {2} values had non non-daily time step (and were deleted); please carefully review the results before proceeding.", intNumInserted, IIf(cboMissingValues.SelectedIndex = 0, "inserted as averages", "ignored"), intNumRemoved, IIf(cboMissingValues.SelectedIndex = 0, "", "periods of ")), "Warning", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                End If
                'Renumber datagridviews and fix text justification
                For x As Integer = 1 To 5
                    ' Choose is 1-based, so x runs from 1 to 5 over the grids in the order Daily,
                    ' Deleted, Missing, Annual, Plotting.
                    Dim dgv As DGVEditor = CType(Choose(x, dgvDaily, dgvDeleted, dgvMissing, dgvAnnual, dgvPlotting), DGVEditor)
                    dgv.RenumberRows()
                    ' Mono sizes the headers of a grid without rows to 0 and then refuses that width.
                    If dgv.DataGridView.Rows.Count > 0 Then dgv.DataGridView.AutoResizeRowHeadersWidth(DataGridViewRowHeadersWidthSizeMode.AutoSizeToAllHeaders)
                Next
                Return True
            Catch ex As DBProviders.DbSqlException
                DataTable.Close(clsDataTable.enumEndTransaction.Rollback, True)
                WarningMsg(ex.Message, "", Nothing, False, "WRDB Warning")
                Return False
            Catch ex As Exception
                DataTable.Close(clsDataTable.enumEndTransaction.Rollback, True)
                ErrorMsg("", ex)
                Return False
            Finally
                TabMain.Enabled = True
                dgDaily.PerformLayout()
                dgDeleted.PerformLayout()
                dgMissing.PerformLayout()
                dgAnnual.PerformLayout()
                dgPlotting.PerformLayout()
            End Try
        Catch ex As Exception
            ErrorMsg("", ex)
            Return False
        Finally
            Application.UseWaitCursor = False
            MainForm.ProgressComplete()
        End Try
    End Function

#Region " Private Members "

    ''' <summary>
    ''' The field is opened on the temporary data first and then on the output table, and it holds
    ''' the open transaction until Finish, a rollback or closing the form.
    ''' </summary>
    Private DataTable As clsDataTable 'Working DataTable object this UI is linked to
    ''' <summary>
    ''' The five editors wrap the result grids; Load builds them, and CalcLowFlow fills and
    ''' renumbers them.
    ''' </summary>
    Private dgvDaily, dgvMissing, dgvDeleted, dgvAnnual, dgvPlotting As DGVEditor
    ''' <summary>
    ''' The cleaned daily series. It has the same indexes as lstMovingAvg, and the daily grid reads
    ''' both lists by row.
    ''' </summary>
    Private lstDataRecord As List(Of clsDataRecord)
    Private lstMovingAvg As List(Of clsDataRecord)
    ''' <summary>
    ''' The emitted annual records, which are inserted by CalcLowFlow and counted in the Finish
    ''' prompt.
    ''' </summary>
    Private lstAnnualSeries As List(Of clsDataRecord)
    ''' <summary>
    ''' The resolved output table name, reused on Finish to reopen the table and write the journal
    ''' entry.
    ''' </summary>
    Private TableName As String

#End Region

#Region " Form Event Handlers "

    Private Sub frmLowFlow_FormClosed(ByVal sender As Object, ByVal e As FormClosedEventArgs) Handles Me.FormClosed
        ' The control values are saved on every close, whether the run was finished or cancelled.
        SaveControlValues("WRDB6", Me)
        ' Rows calculated but not confirmed with Finish are rolled back; after Finish nothing is left open.
        If Not DataTable Is Nothing Then DataTable.Close(clsDataTable.enumEndTransaction.Rollback, True)
    End Sub

    ''' <summary>
    ''' The input pick lists come from the user's selected temporary data. The output lists come
    ''' from the full support tables and include "(Create New)".
    ''' </summary>
    Private Sub frmLowFlow_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load
        Try
            Project.FillPickList(cboPCodeIn, clsProject.TempData, "PCodes", "PCode", "Anal_Name", "", Nothing, String.Format("WHERE Selected_By='{0}'", Replace(clsApplicationSettings.UserName, "'", "''")))
            Project.FillPickList(cboCCodeIn, clsProject.TempData, "CCodes", "CCode", "CCode_Name", "", Nothing, String.Format("WHERE Selected_By='{0}'", Replace(clsApplicationSettings.UserName, "'", "''")))
            Project.FillPickList(cboPCodeOut, "", "PCodes", "PCode", "Anal_Name", "(Create New)", Nothing, "")
            Project.FillPickList(cboCCodeOut, "", "CCodes", "CCode", "CCode_Name", "(Create New)", Nothing, "")
            frmCalcTimeSeries.RefreshTableList(cboTableName)
            GetControlValues("WRDB6", Me)
            ' The preset indexes set here are defaults; the saved settings read further down
            ' replace them when they exist.
            pnlRange.Enabled = False
            cboNumDays.SelectedIndex = 2
            cboExtractFor.SelectedIndex = 0
            cboFirstMonth.SelectedIndex = 0
            cboLastMonth.SelectedIndex = 11
            cboExtractType.SelectedIndex = 0
            cboExtractFor.SelectedIndex = 0
            cboMissingValues.SelectedIndex = 0
            ' An empty output PCode or CCode list disables the button, because no output code
            ' could be chosen.
            If cboPCodeOut.Items.Count = 0 Or cboCCodeOut.Items.Count = 0 Then
                WarningMsg("You cannot use this feature if either the PCode or CCode support tables are empty.", "", Nothing, False, "WRDB Warning")
                btnCalc.Enabled = False
            End If

            dgvDaily = New DGVEditor(dgDaily, Nothing, Nothing, Nothing)
            dgvMissing = New DGVEditor(dgMissing, Nothing, Nothing, Nothing)
            dgvDeleted = New DGVEditor(dgDeleted, Nothing, Nothing, Nothing)
            dgvAnnual = New DGVEditor(dgAnnual, Nothing, Nothing, Nothing)
            dgvPlotting = New DGVEditor(dgPlotting, Nothing, Nothing, Nothing)

            ' Grid 5 starts with a plotting-probability column and the other grids start with a
            ' date. Grid 1 adds observed and moving-average columns, and grid 3's heading follows
            ' the gap option.
            For intGrid As Integer = 1 To 5
                Dim dgv As DGVEditor = CType(Choose(intGrid, dgvDaily, dgvDeleted, dgvMissing, dgvAnnual, dgvPlotting), DGVEditor)
                dgv.SetHeadings(IIf(intGrid = 5, "Plotting|Prob~", "Date~") & _
                    Choose(intGrid, "Observed|Value~Moving|Avg", "Deleted|Value", IIf(cboMissingValues.SelectedIndex = 0, "Inserted|Value", "No. Missing|Days"), "Annual|Minimum", "Annual|Minimum"), True, 0, intGrid = 1)
                For intCol As Integer = 0 To dgv.DataGridView.Columns.Count - 1
                    ' The first column uses the date format, or N3 for probabilities. The other
                    ' columns use N2, except grid 3, which uses N0 for whole missing-day counts.
                    dgv.DataGridView.Columns(intCol).DefaultCellStyle.Format = CStr(Choose(intCol + 1, IIf(intGrid = 5, "N3", MyDateFormat()), IIf(intGrid = 3 And cboMissingValues.SelectedIndex = 1, "N0", "N2"), "N2"))
                Next
                'Don't let the user enter values
                dgv.DataGridView.ReadOnly = True
            Next

            cboPCodeIn.Text = GetSetting("WRDB6", Me.Name, "cboPCodeIn", "")
            cboCCodeIn.Text = GetSetting("WRDB6", Me.Name, "cboCCodeIn", "")

            'Minimum and maximum dates
            txtMinDate.Text = CDate(Project.DB.ExecuteScalar("SELECT MIN(Date_Time) FROM {0} WHERE Selected_By='{1}'", clsProject.TempData, Replace(clsApplicationSettings.UserName, "'", "''"))).ToString(MyDateFormat)
            txtMaxDate.Text = CDate(Project.DB.ExecuteScalar("SELECT MAX(Date_Time) FROM {0} WHERE Selected_By='{1}'", clsProject.TempData, Replace(clsApplicationSettings.UserName, "'", "''"))).ToString(MyDateFormat)

            cboPCodeOut.Text = GetSetting("WRDB6", Me.Name, "cboPCodeOut", "")
            cboCCodeOut.Text = GetSetting("WRDB6", Me.Name, "cboCCodeOut", "")

            cboNumDays.Text = GetSetting("WRDB6", Me.Name, "cboNumDays", "")
            cboExtractType.Text = GetSetting("WRDB6", Me.Name, "cboExtractType", "")
            cboExtractFor.Text = GetSetting("WRDB6", Me.Name, "cboExtractFor", "")
            cboFirstMonth.Text = GetSetting("WRDB6", Me.Name, "cboFirstMonth", "")
            cboLastMonth.Text = GetSetting("WRDB6", Me.Name, "cboLastMonth", "")
            cboMissingValues.Text = GetSetting("WRDB6", Me.Name, "cboMissingValues", "")
            cboTableName.Text = GetSetting("WRDB6", Me.Name, "cboTableName", "")

        Catch ex As Exception
            ErrorMsg("", ex)
        End Try
    End Sub

    Private Sub cboTableName_SelectionChangeCommitted(ByVal sender As Object, ByVal e As EventArgs) Handles cboTableName.SelectionChangeCommitted
        frmCalcTimeSeries.TableSelectionCommitted(cboTableName)
    End Sub

    Private Sub cboExtractFor_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cboExtractFor.SelectedIndexChanged
        ' The Static flag keeps its value between calls on this form, so the water-year warning is
        ' given once, and only when extracting minima.
        Static WarningGiven As Boolean = False
        ' The month pickers can be edited only for "Range". Every other preset fixes both months.
        pnlRange.Enabled = cboExtractFor.Text.StartsWith("Range")
        If cboExtractFor.Text.StartsWith("Range") Then
            cboFirstMonth.SelectedIndex = 0
            cboLastMonth.SelectedIndex = 0
        ElseIf cboExtractFor.Text.StartsWith("Calendar") Then
            cboFirstMonth.SelectedIndex = 0
            cboLastMonth.SelectedIndex = 11
        ElseIf cboExtractFor.Text.StartsWith("Water") Then
            cboFirstMonth.SelectedIndex = 9
            cboLastMonth.SelectedIndex = 8
            If Not WarningGiven And cboExtractType.SelectedIndex = 0 Then
                WarningMsg("It may be inappropriate to perform a low-flow analysis using the water-year setting because of the natural autocorrelation which occurs during low-flow periods. That is, annual low-flow which occurs in September of one water year may persist into the following October, and the two years' low flows would not be statistically independent, as required by all frequency analyses.\n\nThis message will not be repeated this session.", "", Nothing, False, "WRDB Warning")
                WarningGiven = True
            End If
        ElseIf cboExtractFor.Text.StartsWith("Climatic") Then
            cboFirstMonth.SelectedIndex = 3
            cboLastMonth.SelectedIndex = 2
        Else
            'Specific month chosen
            cboFirstMonth.SelectedIndex = cboExtractFor.SelectedIndex - 3
            cboLastMonth.SelectedIndex = cboExtractFor.SelectedIndex - 3
        End If
    End Sub

    Private Sub btnHelp_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnHelp.Click
        ShowHelp(enumHelpManuals.WRDB, enumHelpTopics.calc_lowflow)
    End Sub

    Private Sub TabMain_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles TabMain.SelectedIndexChanged

    End Sub

    ''' <summary>
    ''' The button text follows the tab. Opening the results tab runs the calculation, and on
    ''' failure the transaction is rolled back and the first tab is restored. The recursive call
    ''' then only resets the text to Next.
    ''' </summary>
    Private Sub TabMainIndexChanged()
        btnCalc.Text = CStr(Choose(TabMain.SelectedIndex + 1, "&Next", "&Finish"))
        If TabMain.SelectedIndex = 1 Then
            If Not CalcLowFlow() Then
                DataTable.Close(clsDataTable.enumEndTransaction.Rollback, True)
                TabMain.SelectedIndex = 0
                TabMainIndexChanged()
            End If
        End If
    End Sub

    ''' <summary>
    ''' On the first tab, the tab changes before calculating so progress and results show on the
    ''' results tab. A failed run rolls back and returns to the first tab. On the results tab, OK
    ''' commits and Cancel rolls back, and the form closes either way.
    ''' </summary>
    Private Sub btnCalc_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnCalc.Click
        Try
            If TabMain.SelectedIndex = 0 Then
                'Perform low flow calculation
                btnCalc.Text = "&Finish"
                TabMain.SelectedIndex = 1
                If Not CalcLowFlow() Then
                    DataTable.Close(clsDataTable.enumEndTransaction.Rollback, True)
                    TabMain.SelectedIndex = 0
                    btnCalc.Text = "&Next"
                End If
            Else
                If MessageBox.Show(StringFormat("{0:N0} records will be added to table {1}.\n\nDo you want to proceed with the operation?", lstAnnualSeries.Count, DataTable.TableName), "Calculate Low Flow Annual Series", MessageBoxButtons.OKCancel, MessageBoxIcon.Information) = Windows.Forms.DialogResult.OK Then
                    ' The commit comes first, and only after it are the table reopened, the
                    ' journal entry written and the settings saved, so a cancelled run leaves the
                    ' saved settings unchanged.
                    DataTable.Close(clsDataTable.enumEndTransaction.Commit, True)
                    clsApplicationSettings.ResetEditTime()
                    MainForm.OpenDataTable(TableName, Nothing, "")
                    frmJournal.AddJournalEntry(TableName, frmJournal.enumJournalEntry.Calculate, lstAnnualSeries.Count, "", "Calculated: Low Flows", "", Date.MinValue, False)

                    DialogResult = Windows.Forms.DialogResult.OK
                    'Records were successfully inserted, save settings
                    SaveSetting("WRDB6", Me.Name, "cboPCodeIn", cboPCodeIn.Text)
                    SaveSetting("WRDB6", Me.Name, "cboCCodeIn", cboCCodeIn.Text)
                    SaveSetting("WRDB6", Me.Name, "cboPCodeOut", cboPCodeOut.Text)
                    SaveSetting("WRDB6", Me.Name, "cboCCodeOut", cboCCodeOut.Text)
                    SaveSetting("WRDB6", Me.Name, "cboNumDays", cboNumDays.Text)
                    SaveSetting("WRDB6", Me.Name, "cboExtractType", cboExtractType.Text)
                    SaveSetting("WRDB6", Me.Name, "cboExtractFor", cboExtractFor.Text)
                    SaveSetting("WRDB6", Me.Name, "cboFirstMonth", cboFirstMonth.Text)
                    SaveSetting("WRDB6", Me.Name, "cboLastMonth", cboLastMonth.Text)
                    SaveSetting("WRDB6", Me.Name, "cboMissingValues", cboMissingValues.Text)
                    SaveSetting("WRDB6", Me.Name, "cboTableName", cboTableName.Text)
                Else
                    DataTable.Close(clsDataTable.enumEndTransaction.Rollback, True)
                    DialogResult = Windows.Forms.DialogResult.Cancel
                End If
                Close()
            End If
        Catch ex As Exception
            ErrorMsg("", ex)
        Finally
            ' The journal description is cleared whichever branch ran, including after an error.
            frmJournal.ClearJournalDescription()
        End Try
    End Sub

    ''' <summary>
    ''' This serves the daily grid's cells on request. Column 0 is the date, column 1 the observed
    ''' value and column 2 the moving average, which is read by the same row index because the two
    ''' lists line up.
    ''' </summary>
    Private Sub dgDaily_CellValueNeeded(ByVal sender As Object, ByVal e As DataGridViewCellValueEventArgs) Handles dgDaily.CellValueNeeded
        If Not lstDataRecord Is Nothing Then
            If e.ColumnIndex = 0 Then
                e.Value = lstDataRecord(e.RowIndex).DateTime
            ElseIf e.ColumnIndex = 1 Then
                e.Value = lstDataRecord(e.RowIndex).Result
            ElseIf e.ColumnIndex = 2 Then
                e.Value = lstMovingAvg(e.RowIndex).Result
            End If
        End If
    End Sub

    ''' <summary>
    ''' Output PCode selection is handled by frmCalcTimeSeries' shared handler.
    ''' </summary>
    Private Sub cboPCodeOut_SelectionChangeCommitted(ByVal sender As Object, ByVal e As EventArgs) Handles cboPCodeOut.SelectionChangeCommitted
        frmCalcTimeSeries.PCodeSelectionCommitted(cboPCodeOut)
    End Sub

    ''' <summary>
    ''' Output CCode selection is handled by frmCalcTimeSeries' shared handler.
    ''' </summary>
    Private Sub cboCCodeOut_SelectionChangeCommitted(ByVal sender As Object, ByVal e As EventArgs) Handles cboCCodeOut.SelectionChangeCommitted
        frmCalcTimeSeries.CCodeSelectionCommitted(cboCCodeOut)
    End Sub

    ''' <summary>
    ''' The description gathered here is used for the journal entry written on Finish.
    ''' </summary>
    Private Sub btnJournal_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnJournal.Click
        frmJournal.GetJournalDescription()
    End Sub
#End Region

End Class
