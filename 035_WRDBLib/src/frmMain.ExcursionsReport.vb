' Builds the Parameter Excursions report, which flags each selected observation whose result falls
' outside its criteria limits and summarizes those excursions. OutputReportExcursions asks the
' user for a summary field, a detail option and a regulatory group, and adds the report columns to
' dtRpt. It then queries the current user's rows from the temporary data table once for each
' distinct summary value. Each detail row is tested through clsCriteria, and CalcCritStats turns
' the tested rows into counts and statistics per parameter and per station. Column captions, the
' title and the orientation go back to the caller through ByRef arguments.
#Region " Imports "

Imports System.Drawing.Color
Imports ICSharpCode.SharpZipLib
Imports ICSharpCode.SharpZipLib.Zip
Imports System.Data.OleDb
Imports Microsoft.Office.Interop
Imports Microsoft.WindowsAPICodePack.Dialogs
Imports WRDB.Project

#End Region

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Fills dtRpt and sets rpt, cols and landscape, returning True only when the whole report was
    ''' built; a dialog cancel, a progress cancel, a cancelled query or any exception returns False.
    ''' dtRpt must not already hold columns with these names, because DataColumnCollection.Add
    ''' throws on a duplicate.
    ''' </summary>
    Private Function OutputReportExcursions(ByRef dtRpt As DataTable, _
                ByRef rpt As String, _
                ByRef cols As String, _
                ByRef landscape As Boolean) As Boolean
        Try
            ProgressComplete()
            ' The Static local keeps its value across calls, so the explanatory message appears
            ' only on the first call for this form instance.
            Static bShowMsg As Boolean = False

            If bShowMsg = False Then _
                frmInfoMsg.ShowInfoMsg( _
                    "Parameter Excursions Report", _
                    "This report has been added to report data excursions (criteria violations) based on both the criteria limits found in the PCodes table and in the Criteria Override table (if applicable). " & _
                    "This allows you to assign default criteria limits by PCode, and then override those limits by Station ID, Station Type, HUC, etc. You can even have criteria limits vary by month." & _
                    "\n\n" & _
                    "Before generating the report, you will be prompted to select an optional station summary field from the Stations table. If anything other than Station ID is selected, an additional level of summarization will be displayed in the report, allowing you to total and/or list excursions for all stations within, for example, a geographic area. Note that the selection of this summary field is not related to the choice of summary fields when assigning criteria overrides." _
                )
            bShowMsg = True

            Dim SummaryField As String = ""
            Dim ByStation As Boolean = False
            Dim ShowDetails As Boolean = True
            Dim regGroup As String = ""

            Dim settings As New clsProjectSettings(Project)
            ' The regulatory group remembered in project settings preselects the combo box; the
            ' value chosen below is not written back to settings here.
            regGroup = settings.GetKey(modSettings.enumKey.RegulatoryGroup_ParameterExcursionsReport, "")

            Using frm As New frmScreen()
                Try
                    frm.lblRegGroup.Visible = True
                    frm.cboRegGroup.Visible = True
                    frm.cboRegGroup.Items.Clear()
                    ' The combo box lists the distinct RegGroup values found in the Criteria
                    ' table, and it also accepts free text.
                    frm.cboRegGroup.Items.AddRange(Project.DB.GetRecordList("Criteria", "RegGroup", "").ToArray())
                    frm.cboRegGroup.Text = regGroup

                    If frm.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                        SummaryField = frm.cboField.Text
                        ShowDetails = frm.chkShowDetails.Checked
                        ' Any summary field other than Station_ID adds a grouping level. In that
                        ' case the queries below filter by the chosen Stations column, and
                        ' Summary_ID stays in the output.
                        ByStation = SummaryField <> "Station_ID"
                        regGroup = frm.cboRegGroup.Text
                        ' An entry that begins with a parenthesis is treated as no group, so
                        ' clsCriteria receives an empty string.
                        If regGroup.StartsWith("(") Then regGroup = ""
                    Else
                        Return False
                    End If
                Catch ex As Exception
                    ErrorMsg("", ex)
                    Return False
                End Try
            End Using

            WriteProgress("Preparing report", ProgressBarStyle.Marquee)

            ' These ten columns hold totals and per-station rows; their order must match the
            ' Object arrays added later. The detail columns are added only when ShowDetails is
            ' set, which is why the nineteen-value detail rows are added only in that case.
            dtRpt.Columns.Add(New DataColumn("Summary_ID", GetType(String)))
            dtRpt.Columns.Add(New DataColumn("PCode", GetType(String)))
            dtRpt.Columns.Add(New DataColumn("Station_ID", GetType(String)))
            dtRpt.Columns.Add(New DataColumn("Station_Name", GetType(String)))
            dtRpt.Columns.Add(New DataColumn("Num_Exceed", GetType(Integer)))
            dtRpt.Columns.Add(New DataColumn("Num_Obs", GetType(Integer)))
            dtRpt.Columns.Add(New DataColumn("Pct_Exceed", GetType(Double)))
            dtRpt.Columns.Add(New DataColumn("Mean", GetType(Double)))
            dtRpt.Columns.Add(New DataColumn("Median", GetType(Double)))
            dtRpt.Columns.Add(New DataColumn("GeoMean", GetType(Double)))
            If ShowDetails Then
                dtRpt.Columns.Add(New DataColumn("Date_Time", GetType(DateTime)))
                dtRpt.Columns.Add(New DataColumn("LEW_Pct", GetType(Double)))
                dtRpt.Columns.Add(New DataColumn("Depth_M", GetType(Double)))
                dtRpt.Columns.Add(New DataColumn("LCode", GetType(String)))
                dtRpt.Columns.Add(New DataColumn("Result", GetType(String)))
                dtRpt.Columns.Add(New DataColumn("Units", GetType(String)))
                dtRpt.Columns.Add(New DataColumn("CritGroup", GetType(String)))
                dtRpt.Columns.Add(New DataColumn("MinCrit", GetType(Double)))
                dtRpt.Columns.Add(New DataColumn("MaxCrit", GetType(Double)))
            End If

            ' The criteria lookup is built once, for the chosen regulatory group, and is reused
            ' for every detail row of every summary value.
            Dim crit As New clsCriteria(Project, clsProject.TempData, regGroup)

            If Not WriteProgress("Compiling summary fields", ProgressBarStyle.Marquee, True) Then _
                Return False

            Dim dt_Summary As DataTable = Nothing

            ' When grouping, the query takes each distinct non-null value of the chosen Stations
            ' column among stations that have rows selected by the current user. Each value drives
            ' one pass of the loop below.
            If ByStation Then
                Project.DB.AddTable(dt_Summary, _
                    "SELECT DISTINCT " & _
                    "    Stations." & SummaryField & " as SumFld " & _
                    "FROM " & _
                    "    Stations, " & _
                    "    " & Project.FullTableName(clsProject.enumTableTypes.Temporary) & " Dta " & _
                    "WHERE " & _
                    "    Stations.Station_ID=Dta.Station_ID " & _
                    "    AND Stations." & SummaryField & " IS NOT NULL " & _
                    "    AND Dta.Selected_By = '" & clsApplicationSettings.UserName.Replace("'", "''") & "'")
            Else
                ' Without grouping, this query returns one row with an empty SumFld, so the loop
                ' runs exactly once. If the Stations table is empty it returns no row, and the
                ' report stays empty.
                Project.DB.AddTable(dt_Summary, _
                    "SELECT DISTINCT '' as SumFld " & _
                    "FROM " & Project.FullTableName(clsProject.enumTableTypes.Stations) & " Stations")
            End If
            If Project.DB.Cancelled Then Return False

            Dim dt_Detail As DataTable = Nothing
            Dim summ_ID As Integer = 0
            ' summ_ID is reported as the progress position before it is incremented. With 4
            ' summary values the bar runs through 0, 1, 2 and 3 out of 3.
            For Each SummaryRow As DataRow In dt_Summary.Rows
                Dim SumValue As String = CStr(TestNull(SummaryRow("SumFld"), ""))

                If ByStation Then WriteProgressOverall( _
                    summ_ID, _
                    dt_Summary.Rows.Count - 1, _
                    "Compiling data for " & SumValue)
                summ_ID += 1

                ' The detail query is ordered by PCode, station, date and depth, so rows taken
                ' from it by Select keep that order in the detail listing.
                If ByStation Then
                    Project.DB.AddTable(dt_Detail, _
                        "SELECT DISTINCT " & _
                        "    Stations." & SummaryField & " as SumFld, " & _
                        "    Dta.Station_ID as Station_ID, " & _
                        "    Station_Name, " & _
                        "    Date_Time, " & _
                        "    Dta.PCode as PCode, " & _
                        "    Dta.LEW_Pct as LEW_Pct," & _
                        "    Dta.Depth_M as Depth_M," & _
                        "    Dta.LCode as LCode," & _
                        "    Dta.RCode as RCode, " & _
                        "    Dta.Result as Result, " & _
                        "    Det_Limit, " & _
                        "    Units, " & _
                        "    Sig_Figs " & _
                        "FROM " & _
                        "    " & Project.FullTableName(clsProject.enumTableTypes.Temporary) & " Dta, " & _
                        "    " & Project.FullTableName(clsProject.enumTableTypes.Stations) & " Stations, " & _
                        "    " & Project.FullTableName(clsProject.enumTableTypes.PCodes) & " PCodes " & _
                        "WHERE " & _
                        "    Dta.Station_ID=Stations.Station_ID " & _
                        "    AND Dta.PCode=PCodes.PCode " & _
                        "    AND Stations." & SummaryField & "='" & SumValue.Replace("'", "''") & "' " & _
                        "    AND Dta.Selected_By = '" & clsApplicationSettings.UserName.Replace("'", "''") & "' " & _
                        "ORDER BY " & _
                        "    Dta.PCode, Dta.Station_ID, Dta.Date_Time, Dta.Depth_M")
                Else
                    Project.DB.AddTable(dt_Detail, _
                        "SELECT DISTINCT " & _
                        "    '' as SumFld, " & _
                        "    Dta.Station_ID as Station_ID, " & _
                        "    Station_Name, " & _
                        "    Dta.Date_Time as Date_Time, " & _
                        "    Dta.PCode as PCode, " & _
                        "    Dta.LEW_Pct as LEW_Pct," & _
                        "    Dta.Depth_M as Depth_M," & _
                        "    Dta.LCode as LCode," & _
                        "    Dta.RCode as RCode, " & _
                        "    Dta.Result as Result, " & _
                        "    Det_Limit, " & _
                        "    Units, " & _
                        "    Sig_Figs " & _
                        "FROM " & _
                        "    " & Project.FullTableName(clsProject.enumTableTypes.Temporary) & " Dta, " & _
                        "    " & Project.FullTableName(clsProject.enumTableTypes.Stations) & " Stations, " & _
                        "    " & Project.FullTableName(clsProject.enumTableTypes.PCodes) & " PCodes " & _
                        "WHERE " & _
                        "    Dta.Station_ID=Stations.Station_ID " & _
                        "    AND Dta.PCode=PCodes.PCode " & _
                        "    AND Dta.Selected_By = '" & clsApplicationSettings.UserName.Replace("'", "''") & "' " & _
                        "ORDER BY " & _
                        "    Dta.PCode, Dta.Station_ID, Dta.Date_Time, Dta.Depth_M")
                End If
                If Project.DB.Cancelled Then Return False

                ' These working columns are filled in by the criteria test below. Rows that match
                ' no criterion leave them DBNull, which CalcCritStats counts as no exceedance.
                dt_Detail.Columns.Add("IsExceedance", GetType(Integer))
                dt_Detail.Columns.Add("CritGroup", GetType(String))
                dt_Detail.Columns.Add("MinCrit", GetType(Double))
                dt_Detail.Columns.Add("MaxCrit", GetType(Double))
                Dim r As Integer = 0
                Dim Rows() As DataRow
                For Each row As DataRow In dt_Detail.Rows
                    If Not WriteProgress( _
                            r, _
                            dt_Detail.Rows.Count - 1, _
                            "Computing statistics", _
                            ProgressBarStyle.Continuous) Then _
                        Return False
                    Dim StationID As String = row("Station_ID")
                    Dim PCode As String = row("PCode")
                    Dim RCode As String = CStr(TestNull(row("RCode"), ""))
                    Dim LCode As String = CStr(TestNull(row("LCode"), ""))
                    ' Double.MinValue and DateTime.MinValue stand in for missing values. A null
                    ' Result therefore stays at Double.MinValue and is later left out of the
                    ' statistics.
                    Dim LEW As Double = CDbl(TestNull(row("LEW_Pct"), Double.MinValue))
                    Dim Depth As Double = CDbl(TestNull(row("Depth_M"), Double.MinValue))
                    Dim USDate As DateTime = CDate(TestNull(row("Date_Time"), DateTime.MinValue))
                    Dim Result As Double = CDbl(TestNull(row("Result"), Double.MinValue))
                    Dim Detection As Double = CDbl(TestNull(row("Det_Limit"), Double.MinValue))
                    Dim CritGroup As String = ""
                    Dim MinCrit As Double
                    Dim MaxCrit As Double
                    Dim WasDependantOnDetectionLimit As Boolean = False
                    Dim CritDependsOnDetectionLimit As Boolean = False
                    Dim CritBasedOnDetectionLimit As Double = Double.MinValue
                    ' TryGetCriteria returns the limits through ByRef arguments. A missing limit
                    ' comes back as Double.MinValue for the minimum or Double.MaxValue for the
                    ' maximum, so one comparison covers one-sided and two-sided criteria.
                    If crit.TryGetCriteria(StationID, PCode, USDate, RCode, Result, MinCrit, MaxCrit, CritGroup, CritDependsOnDetectionLimit, WasDependantOnDetectionLimit, CritBasedOnDetectionLimit) Then
                        ' The test is strict: a result exactly equal to a limit is not an
                        ' excursion. For example, with MinCrit 5 and MaxCrit 9, a result of 4.9 or
                        ' 9.1 is flagged, while 5 and 9 are not. CritGroup is recorded only for
                        ' flagged rows.
                        If Result < MinCrit Or Result > MaxCrit Then
                            row("IsExceedance") = 1
                            row("CritGroup") = CritGroup
                        Else
                            row("IsExceedance") = 0
                        End If
                        ' The sentinel limits are stored as DBNull, so the detail listing shows a
                        ' blank instead of an extreme number.
                        row("MinCrit") = IIf(MinCrit = Double.MinValue, DBNull.Value, MinCrit)
                        row("MaxCrit") = IIf(MaxCrit = Double.MaxValue, DBNull.Value, MaxCrit)
                    Else
                        ' When no criterion applies and detection limits were not involved, Result
                        ' is set to Double.MinValue, which leaves the row out of the mean, median
                        ' and observation count. A row that depended on the detection limit keeps
                        ' its value and counts as an observation, but not as an exceedance.
                        If WasDependantOnDetectionLimit = False Then
                            Result = Double.MinValue
                        End If
                    End If
                    ' The numeric Result is written back so that CalcCritStats reads the adjusted
                    ' value, including the Double.MinValue marker.
                    row("Result") = Result
                    r += 1
                Next

                ' The distinct parameter list is taken from the whole detail table before the
                ' PCode row filter below is applied.
                Dim dt_Param As DataTable = dt_Detail.DefaultView.ToTable(True, "PCode")
                Dim i As Integer = 0
                For Each PCodeRow As DataRow In dt_Param.Rows
                    Dim PCode As String = PCodeRow("PCode")
                    ' The RowFilter on the default view limits the next ToTable call to the
                    ' stations that have data for this parameter.
                    dt_Detail.DefaultView.RowFilter = "PCode='" & PCode.Replace("'", "''") & "'"

                    If Not WriteProgress( _
                            i, _
                            dt_Param.Rows.Count - 1, _
                            "Summarizing for " & PCode, _
                            ProgressBarStyle.Continuous) Then _
                        Return False

                    Dim numExceed, numTotal As Integer
                    Dim mean, median, geomean, pct As Double
                    numExceed = 0 : numTotal = 0
                    mean = 0 : median = 0 : geomean = 0 : pct = 0
                    ' The accumulators are zeroed just above because CalcCritStats adds to
                    ' NumExceed and Num instead of resetting them.
                    Rows = dt_Detail.Select("PCode='" & PCode.Replace("'", "''") & "'")
                    CalcCritStats(Rows, numExceed, numTotal, mean, median, geomean, pct)

                    ' The totals row for each parameter carries the summary value and the PCode.
                    ' It uses "(Totals)" as its station, so later station and detail rows, which
                    ' leave those first cells null, read as belonging to it.
                    dtRpt.Rows.Add(New Object() { _
                        SumValue, _
                        PCode, _
                        "(Totals)", _
                        "Totals for parameter", _
                        numExceed, _
                        numTotal, _
                        pct, _
                        mean, _
                        median, _
                        geomean _
                    })

                    ' Distinct Station_ID and Station_Name pairs for the filtered parameter. A
                    ' station with two differing names would appear twice.
                    Dim dt_Sta As DataTable = dt_Detail.DefaultView.ToTable(True, "Station_ID", "Station_Name")

                    For Each row As DataRow In dt_Sta.Rows
                        Dim StationID As String = row("Station_ID")
                        Dim StationName As String = CStr(TestNull(row("Station_Name"), ""))

                        Dim numExceed1, numTotal1 As Integer
                        Dim mean1, median1, geomean1, pct1 As Double
                        numExceed1 = 0 : numTotal1 = 0
                        mean1 = 0 : median1 = 0 : geomean1 = 0 : pct1 = 0
                        Rows = dt_Detail.Select("Station_ID='" & StationID.Replace("'", "''") & "' AND PCode='" & PCode.Replace("'", "''") & "'")
                        CalcCritStats(Rows, numExceed1, numTotal1, mean1, median1, geomean1, pct1)

                        ' Only stations with at least one excursion get a row, while the parameter
                        ' totals above include every station.
                        If numExceed1 > 0 Then
                            dtRpt.Rows.Add(New Object() { _
                                DBNull.Value, _
                                DBNull.Value, _
                                StationID, _
                                StationName, _
                                numExceed1, _
                                numTotal1, _
                                pct1, _
                                mean1, _
                                median1, _
                                geomean1 _
                            })
                        End If

                        ' Detail rows list only the flagged observations for this station and
                        ' parameter, in the query's order.
                        If ShowDetails Then
                            Rows = dt_Detail.Select("IsExceedance = 1 AND Station_ID='" & StationID.Replace("'", "''") & "' AND PCode='" & PCode.Replace("'", "''") & "'")
                            For Each detRow As DataRow In Rows
                                Dim RCode As String = CStr(TestNull(detRow("RCode"), ""))
                                Dim Sig As String = CStr(TestNull(detRow("Sig_Figs"), ""))
                                ' Sig_Figs decides the number format: blank or non-numeric uses
                                ' N3, "2" gives N2 (two decimals), and "-3" gives E3 (scientific
                                ' notation with three decimals).
                                Dim fmt As String = "N3"
                                If IsNumeric(Sig) Then
                                    If CDbl(Sig) < 0 Then
                                        fmt = "E" & -CDbl(Sig)
                                    Else
                                        fmt = "N" & Sig
                                    End If
                                End If
                                ' RCode acts as a prefix to the formatted value, so the Value
                                ' column is a string such as the remark code followed by the
                                ' number. Null results show the remark code alone.
                                If Not IsDBNull(detRow("Result")) Then _
                                    RCode &= CDbl(detRow("result")).ToString(fmt)
                                ' The first ten cells are null so that the detail row lines up
                                ' under the summary columns and shows only the observation fields.
                                dtRpt.Rows.Add(New Object() { _
                                    DBNull.Value, _
                                    DBNull.Value, _
                                    DBNull.Value, _
                                    DBNull.Value, _
                                    DBNull.Value, _
                                    DBNull.Value, _
                                    DBNull.Value, _
                                    DBNull.Value, _
                                    DBNull.Value, _
                                    DBNull.Value, _
                                    detRow("Date_Time"), _
                                    detRow("LEW_Pct"), _
                                    detRow("Depth_M"), _
                                    detRow("LCode"), _
                                    RCode, _
                                    detRow("Units"), _
                                    detRow("CritGroup"), _
                                    detRow("MinCrit"), _
                                    detRow("MaxCrit") _
                                })
                            Next
                        End If
                    Next

                    i += 1
                Next

            Next

            ' Summary_ID is dropped when not grouping, because every row would carry the same
            ' empty value. The captions below then omit the summary-field heading to match.
            If Not ByStation Then _
                dtRpt.Columns.Remove("Summary_ID")

            Select Case Project.ReportLanguage
                Case clsProject.enumReportLanguage.English
                    ' The captions form a comma-separated list in the same order as the remaining
                    ' dtRpt columns. When grouping, the chosen field name is used as the first
                    ' heading.
                    cols = _
                        IIf(ByStation, SummaryField + ",", "") & _
                        "PCode,Station ID,Station Name,#Exceed,#Obs,%Exceed,Mean,Median,GeoMean" & _
                        IIf(ShowDetails, ",Date & Time,LEW,Depth,LCode,Value,Units,CritType,MinCrit,MaxCrit", "")
                    rpt = "Parameter Excursion Report"
                Case clsProject.enumReportLanguage.Spanish
                    cols = _
                        IIf(ByStation, SummaryField + ",", "") & _
                        "Parámetro,Estación,Nombre de la Estación,#Supere,#Obs,%Supere,Media,Mediana,GeoMedia" & _
                        IIf(ShowDetails, ",Fecia y Hora,LEW,Depth,LCode,Valir,Unidades,TipoCrit,CritMín,CritMáx", "")
                    rpt = "Parámetro de Informe Excursión"
            End Select
            landscape = True

        Catch ex As Exception
            ErrorMsg("", ex)
            Return False
        Finally
            ' The Finally block runs for every Return inside the Try, including cancel paths, so
            ' the overall progress display is always cleared.
            ProgressCompleteOverall()
        End Try

        Return True

    End Function

    ''' <summary>
    ''' Computes excursion statistics over a set of detail rows. NumExceed and Num are added to, not
    ''' reset, so callers must pass zero. Mean, Median and GeoMean are assigned only when at least
    ''' one usable result exists, and otherwise keep the caller's values.
    ''' </summary>
    Private Sub CalcCritStats(ByRef Rows() As DataRow, _
                                ByRef NumExceed As Integer, _
                                ByRef Num As Integer, _
                                ByRef Mean As Double, _
                                ByRef Median As Double, _
                                ByRef GeoMean As Double, _
                                ByRef Pct As Double)

        ' Pct is the one output reset here, so it reads 0 when no usable result exists.
        Pct = 0
        Dim SumValues As Double = 0
        Dim SumLogValues As Double = 0
        Dim lstValues As New List(Of Double)
        For Each r As DataRow In Rows
            Dim v As Double = r("Result")
            ' IsExceedance is summed over every row, including rows whose result is excluded
            ' below.
            NumExceed += TestNull(r("IsExceedance"), 0)
            ' Double.MinValue marks a missing or criterion-less result and is skipped, along with
            ' Double.MaxValue. The exceedance count therefore covers all rows, while Num counts
            ' only usable results.
            If v <> Double.MinValue And v <> Double.MaxValue Then
                Num += 1
                SumValues += v
                ' A zero result is replaced by 0.00001 before the logarithm, because Math.Log(0)
                ' is negative infinity and would turn the geometric mean into zero.
                SumLogValues += Math.Log(IIf(v = 0, .00001, v))
                lstValues.Add(v)
            End If
        Next

        If Num > 0 Then
            Mean = SumValues / Num
            ' The geometric mean is exp of the mean of the natural logs. For example, results 2
            ' and 8 give logs summing to ln 16, so the value is exp(ln16 / 2) = 4.
            GeoMean = Math.Exp(SumLogValues / Num)
            lstValues.Sort()
            ' With an even count the median averages the two middle sorted values. For 4 values, a
            ' = 2, so indexes 1 and 2 are averaged. With an odd count of 5, index (5-1)/2 = 2 is
            ' taken.
            If lstValues.Count Mod 2 = 0 Then
                Dim a As Integer = CInt(lstValues.Count / 2)
                Median = (lstValues(a - 1) + lstValues(a)) / 2
            Else
                Median = lstValues(CInt((lstValues.Count - 1) / 2))
            End If
            ' The percentage divides by usable results, not by all rows. For example, 3
            ' exceedances among 12 usable results give 25.
            Pct = (NumExceed * 100.0) / Num
        End If

    End Sub

End Class
