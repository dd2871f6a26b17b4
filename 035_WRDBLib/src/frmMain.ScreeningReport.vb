' Builds the criteria-limits screening report into the caller's table, and returns the column
' headings, title and orientation through the ByRef parameters. A dialog first collects a summary
' field, a detail flag and a criteria group filter. One query then lists the distinct summary
' values in the current user's selected temporary data. For each value, a second query loads the
' matching observations joined to Stations and PCodes, and a single clsCriteria object checks each
' one against its limits. Summary, station and optional exceedance rows are then appended to dtRpt
' in that order. A False return means the user cancelled or an error occurred, and dtRpt may
' already be partly filled.
Imports ICSharpCode
Imports WRDB.Data
Imports WRDB.Utils
Imports WRDB.Framework
Imports WRDB.Framework.clsGUITools
Imports WRDB.Controls
Imports WRDB.DatabaseTools
Imports WRDB.Objects
Imports WRDB.Project
Imports WRDB.Graphics
Imports WRDB.Validation
Imports WRDB.Objects.clsQWReportType
Imports WRDB.Enums

Imports ZedGraph
Imports Dotnetrix.Controls
Imports WRDB.Reports
Imports WRDB.ImportExport

Partial Public Class frmMain
#Region " Reports "

#Region " Screening "
    ''' <summary>
    ''' Screens data against criteria limits
    ''' </summary>
    ''' <param name="dtRpt">The table in which to put the results</param>
    ''' <param name="rpt">The report type</param>
    ''' <param name="cols">The descriptions for the report columns</param>
    ''' <param name="landscape">True if the report should be landscape</param>
    ''' <returns>True for success</returns>
    Private Function OutputReportScreenCrit(ByRef dtRpt As DataTable, ByRef rpt As String, ByRef cols As String, ByRef landscape As Boolean) As Boolean
        ProgressComplete()
        ' Because the variable is Static, the notice is shown only on the first call for this form
        ' instance; later reports skip it.
        Static warningShown As Boolean = False
        If Not warningShown Then frmInfoMsg.ShowInfoMsg("Criteria Limits Report", "This report has been significantly enhanced to report data excursions (criteria violations) based on both the criteria limits found in the PCodes table and in the Criteria Override table (if applicable). This allows you to assign default criteria limits by PCode, and then override those limits by Station ID, Station Type, HUC, etc. You can even have criteria limits vary by month.\n\nBefore generating the report, you will be prompted to select an optional station summary field from the Stations table. If anything other than Station ID is selected, an additional level of summarization will be displayed in the report, allowing you to total and/or list excursions for all stations within, for example, a geographic area. Note that the selection of this summary field is not related to the choice of summary fields when assigning criteria overrides.")
        warningShown = True

        Dim summaryField As String = ""
        Dim hasSummary As Boolean = False
        Dim showDetails As Boolean = True
        Dim groupFilter As String = ""

        With New frmScreen
            Try
                ' The criteria group controls are hidden by default in frmScreen and are shown
                ' only for this report. Cancelling the dialog returns False before dtRpt is
                ' touched, and the Finally block disposes the dialog even on that early return.
                .lblRegGroup.Visible = True
                .cboRegGroup.Visible = True

                If .ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                    summaryField = .cboField.Text
                    showDetails = .chkShowDetails.Checked
                    ' Any field other than Station_ID adds a grouping level above the stations, so
                    ' each summary value gets its own total row.
                    hasSummary = summaryField <> "Station_ID"
                    groupFilter = .cboRegGroup.Text
                    ' A selection starting with "(" is turned into an empty filter before it is
                    ' passed to clsCriteria.
                    If groupFilter.StartsWith("(") Then
                        groupFilter = ""
                    End If
                Else
                    Return False
                End If
            Catch ex As Exception
                ErrorMsg("", ex)
                Return False
            Finally
                .Dispose()
            End Try
        End With

        WriteProgress("Preparing report", ProgressBarStyle.Marquee, False)

        ' Rows are later added by position, so this column order must match the value lists passed
        ' to Rows.Add. Summary and station rows supply five values, and detail rows supply twelve.
        ' Summary_ID is always created and is dropped at the end when there is no summary level.
        dtRpt.Columns.Add(New DataColumn("Summary_ID", GetType(String)))
        dtRpt.Columns.Add(New DataColumn("Station_ID", GetType(String)))
        dtRpt.Columns.Add(New DataColumn("Station_Name", GetType(String)))
        dtRpt.Columns.Add(New DataColumn("Num", GetType(Integer)))
        dtRpt.Columns.Add(New DataColumn("Num_Exceed", GetType(Integer)))
        If showDetails Then
            dtRpt.Columns.Add(New DataColumn("PCode", GetType(String)))
            dtRpt.Columns.Add(New DataColumn("Date_Time", GetType(Date)))
            dtRpt.Columns.Add(New DataColumn("Result", GetType(String)))
            dtRpt.Columns.Add(New DataColumn("Units", GetType(String)))
            dtRpt.Columns.Add(New DataColumn("CritGroup", GetType(String)))
            dtRpt.Columns.Add(New DataColumn("MinCrit", GetType(Double)))
            dtRpt.Columns.Add(New DataColumn("MaxCrit", GetType(Double)))
        End If

        ' Built once and reused for every observation, so the group filter applies to all criteria
        ' lookups in the report.
        Dim criteria As New clsCriteria(Project, clsProject.TempData, groupFilter)

        ' A False return from WriteProgress abandons the report; the same check is repeated in the
        ' loop below.
        If Not WriteProgress("Compiling summary fields", ProgressBarStyle.Marquee, True) Then
            Return False
        End If

        Dim dt As DataTable = Nothing

        Dim dt2 As DataTable = Nothing

        Dim cnt As Integer
        If hasSummary Then
            ' Only rows whose Selected_By matches the current user are considered, with quotes in
            ' the user name doubled for the SQL literal. Stations whose summary field is null are
            ' excluded, so their data never reaches the report.
            Project.DB.AddTable(dt, String.Format("SELECT DISTINCT Stations.{0} as SumFld " & vbNewLine & _
                    "FROM " & vbNewLine & _
                    "    {1} Stations, " & vbNewLine & _
                    "    {2} Dta " & vbNewLine & _
                    "WHERE " & vbNewLine & _
                    "    Stations.Station_ID=Dta.Station_ID " & vbNewLine & _
                    "    AND Stations.{3} IS NOT NULL " & vbNewLine & _
                    "    AND Dta.Selected_By = '{4}' " & vbNewLine & _
                    "ORDER BY " & vbNewLine & _
                    "    Stations.{5}", summaryField,
                Project.FullTableName(clsProject.enumTableTypes.Stations),
                Project.FullTableName(clsProject.enumTableTypes.Temporary),
                summaryField, Replace(clsApplicationSettings.UserName, "'", "''"),
                summaryField))
        Else
            ' Without a summary level each distinct Station_ID becomes a SumFld value, so the
            ' outer loop runs once per station.
            Project.DB.AddTable(dt, String.Format("SELECT DISTINCT " & vbNewLine & _
                                       "    Dta.Station_ID as SumFld " & vbNewLine & _
                                       "FROM " & vbNewLine & _
                                       "    {0} Dta " & vbNewLine & _
                                       "WHERE " & vbNewLine & _
                                       "    Dta.Selected_By = '{1}' " & vbNewLine & _
                                       "ORDER BY " & vbNewLine & _
                                       "    Dta.Station_ID", Project.FullTableName(clsProject.enumTableTypes.Temporary), Replace(clsApplicationSettings.UserName, "'", "''")))
        End If

        ' A cancelled database operation stops the report, leaving any columns already added in
        ' dtRpt.
        If Project.DB.Cancelled Then Return False

        cnt = 0
        For Each dr As DataRow In dt.Rows
            ' The progress position runs from 0 to Rows.Count - 1; for example, five summary
            ' values report 0 through 4.
            If Not WriteProgress(cnt, dt.Rows.Count - 1, "Compiling data for " & dr.Item("SumFld"), ProgressBarStyle.Blocks, True) Then
                Return False
            End If
            cnt = cnt + 1


            ' Loads every observation for the current summary value, sorted by PCode, together
            ' with the station name, detection limit, units and significant figures used below.
            If hasSummary Then
                Project.DB.AddTable(dt2, String.Format("SELECT DISTINCT " & vbNewLine & _
                    "    Stations.{0} as SumFld, " & vbNewLine & _
                    "    Dta.Station_ID as Station_ID, " & vbNewLine & _
                    "    Station_Name, " & vbNewLine & _
                    "    Date_Time, " & vbNewLine & _
                    "    Dta.PCode as PCode, " & vbNewLine & _
                    "    RCode, " & vbNewLine & _
                    "    Result, " & vbNewLine & _
                    "    Det_Limit, " & vbNewLine & _
                    "    Units, " & vbNewLine & _
                    "    Sig_Figs " & vbNewLine & _
                    "FROM " & vbNewLine & _
                    "    {1} Dta, " & vbNewLine & _
                    "    {2} Stations, " & vbNewLine & _
                    "    {3} PCodes " & vbNewLine & _
                    "WHERE " & vbNewLine & _
                    "    Dta.Station_ID=Stations.Station_ID " & vbNewLine & _
                    "    AND Dta.PCode=PCodes.PCode " & vbNewLine & _
                    "    AND Stations.{4}='{5}' " & vbNewLine & _
                    "    AND Dta.Selected_By = '{6}' " & vbNewLine & _
                    "ORDER BY " & vbNewLine & _
                    "    Dta.PCode", summaryField, Project.FullTableName(clsProject.enumTableTypes.Temporary), Project.FullTableName(clsProject.enumTableTypes.Stations), Project.FullTableName(clsProject.enumTableTypes.PCodes), summaryField, Replace(dr.Item("SumFld").ToString, "'", "''"), Replace(clsApplicationSettings.UserName, "'", "''")))
            Else
                ' SumFld is an empty literal here because the station itself is the grouping and
                ' no summary row is written in this branch.
                Project.DB.AddTable(dt2, String.Format("SELECT DISTINCT " & vbNewLine & _
                    "    '' as SumFld, " & vbNewLine & _
                    "    Dta.Station_ID as Station_ID, " & vbNewLine & _
                    "    Station_Name, " & vbNewLine & _
                    "    Date_Time, " & vbNewLine & _
                    "    Dta.PCode as PCode, " & vbNewLine & _
                    "    RCode, " & vbNewLine & _
                    "    Result, " & vbNewLine & _
                    "    Det_Limit, " & vbNewLine & _
                    "    Units, " & vbNewLine & _
                    "    Sig_Figs " & vbNewLine & _
                    "FROM " & vbNewLine & _
                    "    {0} Dta, " & vbNewLine & _
                    "    {1} Stations, " & vbNewLine & _
                    "    {2} PCodes " & vbNewLine & _
                    "WHERE " & vbNewLine & _
                    "    Dta.Station_ID=Stations.Station_ID " & vbNewLine & _
                    "    AND Dta.PCode=PCodes.PCode " & vbNewLine & _
                    "    AND Dta.Station_ID='{3}' " & vbNewLine & _
                    "    AND Dta.Selected_By = '{4}' " & vbNewLine & _
                    "ORDER BY " & vbNewLine & _
                    "    Dta.PCode", Project.FullTableName(clsProject.enumTableTypes.Temporary), Project.FullTableName(clsProject.enumTableTypes.Stations), Project.FullTableName(clsProject.enumTableTypes.PCodes), Replace(dr.Item("SumFld").ToString, "'", "''"), Replace(clsApplicationSettings.UserName, "'", "''")))
            End If

            If Project.DB.Cancelled Then Return False

            ' These columns hold the screening outcome for each observation. IsExceedance stays
            ' null for rows where no criteria were found.
            dt2.Columns.Add("IsExceedance", GetType(Integer))
            dt2.Columns.Add("CritGroup", GetType(String))
            dt2.Columns.Add("MinCrit", GetType(Double))
            dt2.Columns.Add("MaxCrit", GetType(Double))

            For Each row As DataRow In dt2.Rows
                Dim stationID As String = row("Station_ID")
                Dim pcode As String = row("PCode")
                ' Null fields are replaced with sentinels: a missing date becomes Date.MinValue,
                ' and a missing result or detection limit becomes Double.MinValue.
                Dim rcode As String = TestNull(row("RCode"), "")
                Dim dateTime As Date = TestNull(row("Date_Time"), Date.MinValue)
                Dim result As Double = TestNull(row("Result"), Double.MinValue)
                Dim detlim As Double = TestNull(row("Det_Limit"), Double.MinValue)
                Dim minCrit As Double
                Dim maxCrit As Double
                Dim critGroup As String = ""

                If criteria.TryGetCriteria(stationID, pcode, dateTime, rcode, result, minCrit, maxCrit, critGroup, False, True, Double.MinValue) Then
                    If result < minCrit Or result > maxCrit Then
                        row("IsExceedance") = 1
                        row("CritGroup") = critGroup
                    Else
                        row("IsExceedance") = 0
                    End If
                    row("MinCrit") = IIf(minCrit = Double.MinValue, DBNull.Value, minCrit)
                    row("MaxCrit") = IIf(maxCrit = Double.MaxValue, DBNull.Value, maxCrit)
                Else
                    ' When no criteria apply, Result is overwritten with Double.MinValue. Such a
                    ' row has no IsExceedance value, so it is never listed as a detail.
                    result = Double.MinValue
                End If
                row("Result") = result

            Next
            ' The return value is ignored here, so this status message cannot cancel the report.
            WriteProgress("Summarizing for " & dr.Item("SumFld"), ProgressBarStyle.Marquee, False)
            If hasSummary Then
                Dim summaryValue As String = dr.Item("SumFld")
                ' Totals cover every observation loaded for this summary value. TestNull turns a
                ' null Sum or Count into 0. The row carries only the summary value, blank station
                ' fields and the two counts.
                Dim numExc As Integer = TestNull(dt2.Compute("Sum(IsExceedance)", String.Format("SumFld='{0}'", Replace(summaryValue, "'", "''"))), 0)
                Dim num As Integer = TestNull(dt2.Compute("Count(IsExceedance)", String.Format("SumFld='{0}'", Replace(summaryValue, "'", "''"))), 0)
                dtRpt.Rows.Add(summaryValue, "", "", num, numExc)
            End If

            ' Passing True to ToTable gives distinct Station_ID and Station_Name pairs, so each
            ' station gets one total row. A station stored with two different names would appear
            ' twice.
            Dim dtStations As DataTable = dt2.DefaultView.ToTable(True, "Station_ID", "Station_Name")
            For Each dr2 As DataRow In dtStations.Rows
                Dim stationID As String = dr2("Station_ID")
                Dim stationName As String = TestNull(dr2("Station_Name"), "")
                Dim numExc As Integer = TestNull(dt2.Compute("Sum(IsExceedance)", String.Format("Station_ID='{0}'", Replace(stationID, "'", "''"))), 0)
                Dim num As Integer = TestNull(dt2.Compute("Count(IsExceedance)", String.Format("Station_ID='{0}'", Replace(stationID, "'", "''"))), 0)
                ' Summary_ID is left null, so the summary value appears only on its group's header
                ' row and the station rows sit beneath it.
                dtRpt.Rows.Add(DBNull.Value, stationID, stationName, num, numExc)

                If showDetails Then
                    ' Only flagged exceedances for this station are listed, ordered by PCode and
                    ' then by Date_Time.
                    For Each dr3 As DataRow In dt2.Select(String.Format("IsExceedance = 1 AND Station_ID='{0}'", Replace(stationID, "'", "''")), "PCode,Date_Time")
                        Dim rcode As String = TestNull(dr3("RCode"), "")
                        Dim sigFigs As String = TestNull(dr3("Sig_Figs"), "")
                        ' N3 is the default when Sig_Figs is missing or not numeric. A negative
                        ' value selects scientific notation: -2 gives "E2", which renders 12345 as
                        ' 1.23E+004. A positive value sets the number of decimals: 2 gives "N2".
                        Dim numberFormat As String = "N3"
                        If IsNumeric(sigFigs) Then
                            If CDbl(sigFigs) < 0 Then
                                numberFormat = String.Format("E{0}", -CDbl(sigFigs))
                            Else
                                numberFormat = String.Format("N{0}", sigFigs)
                            End If
                        End If
                        ' The displayed value is the RCode prefix followed by the formatted
                        ' result; for example, "<" and 0.5 with N2 give "<0.50".
                        If Not IsDBNull(dr3("Result")) Then rcode &= CDbl(dr3("result")).ToString(numberFormat)
                        ' The first five values are null so that detail lines appear under their
                        ' station row; the remaining seven fill the detail columns in order.
                        dtRpt.Rows.Add(DBNull.Value, DBNull.Value, DBNull.Value, DBNull.Value, DBNull.Value, dr3("PCode"), dr3("Date_Time"), rcode, dr3("Units"), dr3("CritGroup"), dr3("MinCrit"), dr3("MaxCrit"))
                    Next
                End If
            Next dr2

        Next

        If Not hasSummary Then
            ' Removing the column keeps the table's column count matched to the headings built
            ' below, which include the summary field only when hasSummary is set.
            dtRpt.Columns.Remove("Summary_ID")
        End If

        'Columns for report, depending on program language
        Select Case Project.ReportLanguage
            ' The headings are comma-separated and follow the dtRpt column order, with an optional
            ' leading summary field and optional trailing detail headings. Languages other than
            ' these two leave cols and rpt unchanged.
            Case clsProject.enumReportLanguage.English
                cols = IIf(hasSummary, summaryField & ",", "") & "Station,Station Name,# Obs,# Exceed" & IIf(showDetails, ",PCode,Date & Time,Value,Units,Crit Type,Min Crit,Max Crit", "")
                rpt = "Screen by Water Quality Criteria"
            Case clsProject.enumReportLanguage.Spanish
                cols = IIf(hasSummary, summaryField & ",", "") & "Estación,Nombre de la Estación,# Obs,# Supere" & IIf(showDetails, ",Parámetro,Fecha y Hora,Valor,Unidades,Tipo de Crit,Crit de Mín,Crit de Máx", "")
                rpt = "Filtra de Criterios de Calidad del Agua"
        End Select

        ' The report is always landscape, whichever columns were included.
        landscape = True

        Return True

    End Function

#End Region

#End Region

End Class
