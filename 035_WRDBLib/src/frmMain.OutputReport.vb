Imports WRDB.DBProviders
Imports WRDB.Project
Imports WRDB.Project.clsProject

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>The reports of the Reports menu (OutputReport).</summary>
    Friend Enum enumReportType
        SumStaPCode
        SumPCodeSta
        SumCCodePCodeSta
        SumSta
        SumPCode
        SumCCode
        SumCCodeRCode
        SumCCodePCode
        SumStats
        SumCompStats
        SumExcursions
        ''' <summary>
        ''' The four Sort members must stay consecutive and in this order, because ReportQuery picks
        ''' each one's ordering and title by its offset from SortSta.
        ''' </summary>
        SortSta
        SortPCode
        SortCCode
        SortDate
        ScreenLab
        ScreenCrit
        ScreenOutliers
        SumAnnual
        SavedReport
    End Enum

    ''' <summary>What the overall statistics are based on (frmParamStats.cboAverages, in this order).</summary>
    Friend Enum enumAverages
        None
        Raw
        Stations
        Summary
    End Enum

    ''' <summary>Which values the percentiles of the overall statistics use (frmParamStats.cboPercentiles, in this order).</summary>
    Friend Enum enumPercentiles
        Raw
        Means
        Medians
        GeoMeans
    End Enum

    ''' <summary>
    ''' Makes a report of the selected records and shows it in the report viewer. Summary and sorted reports
    ''' are also written to the project's report table (RptData), which other forms read; SuppressDisplay
    ''' leaves the viewer closed. A saved report runs ReportSQL (its {prompts} asked for first).
    ''' </summary>
    Friend Sub OutputReport(ByVal ReportType As enumReportType, Optional ByVal SuppressDisplay As Boolean = True, Optional ByVal ReportName As String = "", Optional ByVal ReportSQL As String = "")
        Try
            ' The connection is tested first, so that neither the confirmation nor any query runs
            ' against an unreachable database.
            If Not TestConnection() Then Return
            ' Only reports built from the selected records ask for the selection to be confirmed;
            ' a saved report runs its own SQL and skips this step.
            If ReportType <> enumReportType.SavedReport AndAlso Not ConfirmSelection() Then Return
            Dim dtRpt As New DataTable
            ' Rpt starts as the given ReportName, which is the title a saved report keeps. An
            ' empty Cols makes the headings come from the table's columns further down, and
            ' CrossTab is set only by the statistics report.
            Dim Rpt As String = ReportName, Cols As String = "", Landscape As Boolean = False, CrossTab As Boolean = False

            Select Case ReportType
                Case enumReportType.ScreenCrit
                    ' Each of these helpers fills the table, title and layout through its ByRef
                    ' arguments; when one returns False, for example after its dialog is
                    ' cancelled, the report ends with nothing shown.
                    If Not OutputReportScreenCrit(dtRpt, Rpt, Cols, Landscape) Then Return
                Case enumReportType.SumExcursions
                    If Not OutputReportExcursions(dtRpt, Rpt, Cols, Landscape) Then Return
                Case enumReportType.SumCompStats
                    ' Comparative statistics are written to an Excel workbook by their own form.
                    Using frmStats As New frmCompareStats
                        frmStats.ShowDialog(Me)
                    End Using
                    Return
                Case enumReportType.ScreenOutliers
                    If Not OutputReportScreenOutliers(dtRpt, Rpt) Then Return
                Case enumReportType.SumStats
                    Dim Tabular As Boolean, Details As Boolean, SummaryField As String = ""
                    ' The dialog fills Tabular, Details and SummaryField, but only Tabular is used
                    ' here, where it makes the viewer show a cross-tab.
                    If Not OutputReportStats(dtRpt, Tabular, Details, SummaryField) Then Return
                    Rpt = "Parameter Statistics"
                    Landscape = True
                    CrossTab = Tabular
                Case Else
                    ' ReportQuery runs even for a saved report, whose Case Else returns "" and
                    ' leaves Rpt and Landscape as they are; the SQL is then replaced by ReportSQL,
                    ' so an empty ReportSQL gives the warning.
                    Dim sql As String = ReportQuery(ReportType, Rpt, Landscape)
                    If ReportType = enumReportType.SavedReport Then sql = ReportSQL
                    If sql = "" Then
                        WarningMsgFmt("The report '{0}' is not available.", ReportType.ToString)
                        Return
                    End If
                    Dim sPrompt As String = GetSQLPrompt(sql)
                    ' Each answer replaces every "{name}" of that prompt; the loop then looks for
                    ' the next prompt. For example, "WHERE Station_ID='{Station}'" answered with
                    ' S1 becomes "WHERE Station_ID='S1'". An empty answer, which is also what
                    ' Cancel gives, ends the report.
                    Do While sPrompt <> ""
                        Dim sPromptValue As String = InputBox(String.Format("This saved report is prompting you for input.{0}{0}{1}:", vbCrLf, sPrompt), "Saved Report Prompt")
                        If sPromptValue = "" Then Return
                        sql = sql.Replace("{" & sPrompt & "}", sPromptValue)
                        sPrompt = GetSQLPrompt(sql)
                    Loop
                    WriteProgress("Preparing report", ProgressBarStyle.Marquee, False)
                    ' A saved report's SQL is run as is, while the built-in queries need the SelBy
                    ' parameter that SelectedRecordsTable binds to the current user.
                    If ReportType = enumReportType.SavedReport Then Project.DB.AddTable(dtRpt, sql) Else dtRpt = SelectedRecordsTable(sql)
                    ' The report table is written for the forms that read the last report from the database.
                    If Project.DB.TableExists(clsProject.RptData) Then Project.DB.DropTable(clsProject.RptData)
                    Project.DB.CreateTable(clsProject.RptData, dtRpt)
                    Project.DB.SaveTable(clsProject.RptData, dtRpt)
            End Select
            ProgressComplete()
            ' SuppressDisplay defaults to True, so a plain call for a summary or sorted report
            ' only writes RptData. Saved reports and reports whose options were chosen in a dialog
            ' are shown regardless.
            If SuppressDisplay AndAlso ReportType <> enumReportType.SavedReport AndAlso Not IsInteractiveReport(ReportType) Then Return
            ' Headings are the column names with underscores turned to spaces, so "Min_Result" is
            ' shown as "Min Result".
            If Cols = "" Then Cols = String.Join(",", (From c As DataColumn In dtRpt.Columns Select c.ColumnName.Replace("_", " ")).ToArray)
            Dim frm As New frmReport(dtRpt, If(Rpt = "", "WRDB Report", Rpt), Cols, Landscape, True, CrossTab, False)
            frm.Show(Me)
        Catch ex As DbSqlException
            WarningMsg(ex.Message, "", Nothing, False, "WRDB Warning")
        Catch ex As Exception
            ErrorMsg("", ex)
        Finally
            ProgressComplete()
        End Try
    End Sub

    ''' <summary>Reports that ask for their options in a dialog are always shown.</summary>
    Private Shared Function IsInteractiveReport(ByVal ReportType As enumReportType) As Boolean
        ' The user has just chosen options for these reports in their dialogs, so they are not
        ' written silently to RptData.
        Return ReportType = enumReportType.ScreenCrit OrElse ReportType = enumReportType.ScreenOutliers OrElse ReportType = enumReportType.SumExcursions OrElse ReportType = enumReportType.SumStats
    End Function

    ''' <summary>
    ''' The SQL of a summary or sorted report of the selected records (those with Selected_By of this user),
    ''' its title and page layout; "" for a report that has none.
    ''' </summary>
    Private Function ReportQuery(ByVal ReportType As enumReportType, ByRef Title As String, ByRef Landscape As Boolean) As String
        ' All grouped and sorted queries share this source. The parameter marker comes from the
        ' provider, so the same SQL fits each database type; its value is bound later in
        ' SelectedRecordsTable.
        Dim Source As String = String.Format("{0} Dta WHERE Dta.Selected_By={1}", Project.FullTableName(clsProject.TempData), Project.DB.ParameterName("SelBy"))
        ' COUNT(*) counts every selected row, including those with a null Result, while MIN, MAX
        ' and AVG leave null results out, as SQL aggregates do.
        Dim Stats As String = "COUNT(*) AS Num, MIN(Dta.Result) AS Min_Result, MAX(Dta.Result) AS Max_Result, AVG(Dta.Result) AS Avg_Result, MIN(Dta.Date_Time) AS First_Date, MAX(Dta.Date_Time) AS Last_Date"
        Dim GroupBy As String
        Select Case ReportType
            ' GroupBy is used by the final Return both to group and to sort the rows.
            Case enumReportType.SumStaPCode : Title = "Summary by Station and PCode" : GroupBy = "Dta.Station_ID, Dta.PCode"
            Case enumReportType.SumPCodeSta : Title = "Summary by PCode and Station" : GroupBy = "Dta.PCode, Dta.Station_ID"
            Case enumReportType.SumCCodePCodeSta : Title = "Summary by CCode, PCode and Station" : GroupBy = "Dta.CCode, Dta.PCode, Dta.Station_ID"
            Case enumReportType.SumSta : Title = "Summary by Station" : GroupBy = "Dta.Station_ID"
            Case enumReportType.SumPCode : Title = "Summary by PCode" : GroupBy = "Dta.PCode"
            Case enumReportType.SumCCode : Title = "Summary by CCode" : GroupBy = "Dta.CCode"
            Case enumReportType.SumCCodeRCode : Title = "Summary by CCode and RCode" : GroupBy = "Dta.CCode, Dta.RCode"
            Case enumReportType.SumCCodePCode : Title = "Summary by CCode and PCode" : GroupBy = "Dta.CCode, Dta.PCode"
            Case enumReportType.SumAnnual
                Title = "Annual Summary by Station and PCode"
                Dim YearOf As String
                ' The year expression depends on the database's SQL dialect. SQLite's STRFTIME
                ' gives the year as text, while the other forms give a number.
                Select Case Project.DB.DatabaseType
                    Case clsDB.enumDBType.SQL_Server, clsDB.enumDBType.SQL_Server_CE, clsDB.enumDBType.Access, clsDB.enumDBType.MySQL
                        YearOf = "YEAR(Dta.Date_Time)"
                    Case clsDB.enumDBType.SQLite
                        YearOf = "STRFTIME('%Y',Dta.Date_Time)"
                    Case Else
                        YearOf = "EXTRACT(YEAR FROM Dta.Date_Time)"
                End Select
                ' The year expression is placed in the select list, the GROUP BY and the ORDER BY,
                ' so each row holds one station, PCode and year.
                Return String.Format("SELECT Dta.Station_ID, Dta.PCode, {0} AS Year_Of, {1} FROM {2} GROUP BY Dta.Station_ID, Dta.PCode, {0} ORDER BY Dta.Station_ID, Dta.PCode, {0}", YearOf, Stats, Source)
            Case enumReportType.SortSta, enumReportType.SortPCode, enumReportType.SortCCode, enumReportType.SortDate
                ' Choose is one-based, so the offset from SortSta plus one picks the entry. For
                ' example, SortCCode (13) minus SortSta (11) plus 1 gives 3, which is "Dta.CCode,
                ' Dta.Station_ID, Dta.Date_Time".
                Dim Order As String = CStr(Choose(ReportType - enumReportType.SortSta + 1, "Dta.Station_ID, Dta.Date_Time, Dta.PCode", "Dta.PCode, Dta.Station_ID, Dta.Date_Time", "Dta.CCode, Dta.Station_ID, Dta.Date_Time", "Dta.Date_Time, Dta.Station_ID, Dta.PCode"))
                Title = "Selected Records Sorted by " & CStr(Choose(ReportType - enumReportType.SortSta + 1, "Station", "PCode", "CCode", "Date"))
                Landscape = True
                Return String.Format("SELECT Dta.Station_ID, Dta.Date_Time, Dta.PCode, Dta.LEW_Pct, Dta.Depth_M, Dta.Agency, Dta.CCode, Dta.LCode, Dta.SCode, Dta.QCode, Dta.RCode, Dta.Result FROM {0} ORDER BY {1}", Source, Order)
            Case enumReportType.ScreenLab
                ' The laboratory test limits are the Min_Limit and Max_Limit of each PCode.
                Title = "Values Outside the Laboratory Test Limits"
                Landscape = True
                ' A null limit leaves that side unchecked. A null Result makes both comparisons
                ' unknown, so such records are never listed. The source is written out here
                ' because of the join.
                Return String.Format("SELECT Dta.Station_ID, Dta.Date_Time, Dta.PCode, Dta.Result, PCodes.Min_Limit, PCodes.Max_Limit FROM {0} Dta INNER JOIN {1} PCodes ON Dta.PCode = PCodes.PCode " &
                                     "WHERE Dta.Selected_By={2} AND ((PCodes.Min_Limit IS NOT NULL AND Dta.Result < PCodes.Min_Limit) OR (PCodes.Max_Limit IS NOT NULL AND Dta.Result > PCodes.Max_Limit)) " &
                                     "ORDER BY Dta.Station_ID, Dta.PCode, Dta.Date_Time",
                                     Project.FullTableName(clsProject.TempData), Project.FullTableName(clsProject.enumTableTypes.PCodes), Project.DB.ParameterName("SelBy"))
            ' This also covers SavedReport and the dialog reports, for which OutputReport warns
            ' when the SQL is "".
            Case Else
                Return ""
        End Select
        ' For SumSta this gives "SELECT Dta.Station_ID, COUNT(*) AS Num, ... GROUP BY
        ' Dta.Station_ID ORDER BY Dta.Station_ID".
        Return String.Format("SELECT {0}, {1} FROM {2} GROUP BY {0} ORDER BY {0}", GroupBy, Stats, Source)
    End Function

    ''' <summary>The rows of a query of the selected records, whose SelBy parameter is this user.</summary>
    Private Function SelectedRecordsTable(ByVal Sql As String) As DataTable
        Dim dt As New DataTable
        ' The one parameter, SelBy, is bound to the current user name, so only that user's
        ' selected records are read; the Using disposes both the command and the reader.
        Using cmd As Data.Common.DbCommand = NewCommand(Project.DB, Sql, New List(Of KeyValuePair(Of String, Object)) From {New KeyValuePair(Of String, Object)("SelBy", clsApplicationSettings.UserName)}),
              reader As Data.Common.DbDataReader = cmd.ExecuteReader
            dt.Load(reader)
        End Using
        Return dt
    End Function

    ''' <summary>The codes of a support table (its key field), for the import checks.</summary>
    Private Function GetValidList(ByVal TableType As enumTableTypes) As List(Of String)
        Dim Template As DataTable = Project.GetTableTemplate(TableType)
        ' The first column of the table's template is taken as its key field, and its values are
        ' the codes returned.
        Return Project.DB.GetRecordList(Project.TableName(TableType), Template.Columns(0).ColumnName, "")
    End Function

    ''' <summary>
    ''' The selected records whose result lies more than the given number of standard deviations from the
    ''' mean of their station and PCode.
    ''' </summary>
    Private Function OutputReportScreenOutliers(ByRef dtRpt As DataTable, ByRef Rpt As String) As Boolean
        Dim k As Double
        ' The default is 3. Text that is not a number, Cancel (which gives ""), zero or a negative
        ' number all return False, so no report is made.
        If Not Double.TryParse(InputBox("Records whose result lies more than this number of standard deviations from the mean of their station and PCode are listed:", "Screen for Outliers", "3"), k) OrElse k <= 0 Then Return False
        WriteProgress("Preparing report", ProgressBarStyle.Marquee, False)
        ' Null results are left out so that CDbl never meets DBNull, and the ordering carries
        ' through the grouping, so the outliers come out sorted.
        Dim dt As DataTable = SelectedRecordsTable(String.Format("SELECT Dta.Station_ID, Dta.PCode, Dta.Date_Time, Dta.Result FROM {0} Dta WHERE Dta.Selected_By={1} AND Dta.Result IS NOT NULL ORDER BY Dta.Station_ID, Dta.PCode, Dta.Date_Time",
                                              Project.FullTableName(clsProject.TempData), Project.DB.ParameterName("SelBy")))
        ' Clone copies the columns but no rows. With Mean and Std_Dev appended, the order matches
        ' the six values passed to Rows.Add.
        dtRpt = dt.Clone
        dtRpt.Columns.Add("Mean", GetType(Double))
        dtRpt.Columns.Add("Std_Dev", GetType(Double))
        ' Station and PCode are joined with a tab to form one key per pair, and GroupBy keeps the
        ' groups in the order they first appear.
        For Each Group In dt.Rows.Cast(Of DataRow).GroupBy(Function(r) CStr(r("Station_ID")) & vbTab & CStr(r("PCode")))
            Dim Values As List(Of Double) = Group.Select(Function(r) CDbl(r("Result"))).ToList
            ' A group needs at least two values, because the sample standard deviation divides by
            ' the count minus one.
            If Values.Count < 2 Then Continue For
            Dim Mean As Double = Values.Average
            ' For the values 1, 2, 3 and 10, the mean is 4 and the squared deviations sum to 50;
            ' divided by 3 and rooted, that is about 4.08. With k=1 only 10 is listed, since 6 >
            ' 4.08, and with k=3 none is listed. Equal values give 0, so no value exceeds it.
            Dim StdDev As Double = Math.Sqrt(Values.Sum(Function(v) (v - Mean) ^ 2) / (Values.Count - 1))
            For Each r As DataRow In Group
                If Math.Abs(CDbl(r("Result")) - Mean) > k * StdDev Then dtRpt.Rows.Add(r("Station_ID"), r("PCode"), r("Date_Time"), r("Result"), Mean, StdDev)
            Next
        Next
        Rpt = String.Format("Outliers (more than {0} standard deviations from the mean)", k)
        ' True is returned even when no record is an outlier, so an empty report is still shown.
        Return True
    End Function

End Class
