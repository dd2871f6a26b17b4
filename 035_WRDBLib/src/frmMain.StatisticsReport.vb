' Builds a statistics report table from the user's currently selected temporary data and provides
' the menu entry points for the availability report and for creating or editing saved reports.
' OutputReportStats drives the statistics report: it collects options from a dialog, defines the
' report columns, and for each parameter code loads the selected rows and groups their stations by
' a user-chosen station field. OutputReportSummarize computes one row of statistics for a filtered
' subset of those rows and appends it to the report. After the per-group and per-station rows, an
' optional overall row can be recomputed from the rows already written for that code. The
' remaining subs open dialogs or open a saved .rpt file in Notepad.
Imports ICSharpCode.SharpZipLib.Zip.Compression.Streams
Imports ICSharpCode.SharpZipLib.Zip
Imports System.IO
Imports System.Runtime.InteropServices
Imports WRDB.Project
Imports WRDB.Project.modSettings
Imports WRDB.Project.clsProject
Imports WRDB.Project.clsProject.enumStationFields
Imports WRDB.Project.clsProject.enumFlowFields
Imports WRDB.Project.clsProject.enumDataFields
Imports WRDB.Project.clsProject.enumStatus
Imports WRDB.Project.clsProject.enumTableTypes
Imports WRDB.IO.RBP
Imports WRDB.Data
Imports WRDB.Lib.clsFieldMapping
Imports WRDB.Project.clsProject.enumCodeTypes

Partial Public Class frmMain
	Inherits Form

	''' <summary>
	''' Fills dtRpt and hands the dialog's choices back through the ByRef TabularFormat, ShowDetails
	''' and SummaryField arguments; returns False on cancel, on any failed query or summary, or when
	''' progress reporting returns False.
	''' </summary>
	Private Function OutputReportStats(ByRef dtRpt As DataTable, ByRef TabularFormat As Boolean, ByRef ShowDetails As Boolean, ByRef SummaryField As String) As Boolean
		'result: False - if completed unsuccessfully; True - if completed successfully;

		Dim SuppressSummaryWithOneStation As Boolean
		Dim Str As String, strSum As String
		Dim S As SortedDictionary(Of String, List(Of String))
		Dim dtOutput As DataTable, dr2 As System.Data.Common.DbDataReader
		Dim PCodeList As List(Of String)
		Dim Crit As clsCriteria
		Dim I As Integer

		Try
			ProgressComplete()
			SuppressSummaryWithOneStation = True

			Dim AverageBasedOn As enumAverages = enumAverages.None
			Dim AvgPercentiles As enumPercentiles = enumPercentiles.Raw  'Use Percentiles of raw data or of averaged data?

			Dim MinNumObservations As Integer = 0
			Dim CriteriaList As String = ""

			With New frmParamStats
				Try
					.cboRegGroup.Items.Clear()
					.cboRegGroup.Items.AddRange(Project.DB.GetRecordList("Criteria", "RegGroup", "").ToArray)
					' Pre-fills the regulatory group with the value saved in the project settings,
					' while the list offers every RegGroup found in the Criteria table.
					.cboRegGroup.Text = New clsProjectSettings(Project).GetKey(enumKey.RegGroupStats, "")

					If .ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
						CriteriaList = .cboRegGroup.Text
						SummaryField = .cboField.Text
						TabularFormat = .chkTabular.Checked
						ShowDetails = .chkShowDetails.Checked
						SuppressSummaryWithOneStation = .chkSuppressSummary.Checked
						' SelectedIndex is assigned straight to the enums, so the combo items must
						' stay in the same order as the enum values.
						AverageBasedOn = .cboAverages.SelectedIndex
						AvgPercentiles = .cboPercentiles.SelectedIndex
						' Val yields 0 for blank or non-numeric text, which imposes no minimum.
						MinNumObservations = Val(.txtNumObs.Text)
						' Station-based averaging needs the station rows, and summary-based
						' averaging needs every group row, so these conflicting choices are
						' overridden.
						If ShowDetails = False And AverageBasedOn = enumAverages.Stations Then
							WarningMsg("Because you indicated that averages are to be based on station statistics, the Detailed Information option was automatically enabled.", "", Nothing, False, "WRDB Warning")
							ShowDetails = True
						ElseIf SuppressSummaryWithOneStation And AverageBasedOn = enumAverages.Summary Then
							WarningMsg("Because you indicated that averages are to be based on summary statistics, the Suppress Display... option was automatically disabled.", "", Nothing, False, "WRDB Warning")
							SuppressSummaryWithOneStation = False
						End If
					Else
						Return False
					End If
				Catch ex As Exception
					ErrorMsg("", ex)
					Return False
				Finally
					' Runs on every exit from the Try, including the Return statements, so the
					' dialog is always disposed.
					.Dispose()
				End Try
			End With


			WriteProgress("Preparing report", ProgressBarStyle.Marquee, True)

			'Add field definitions
			dtRpt.Columns.Add(New DataColumn("Summary_ID", GetType(String)))
			' Every column, statistics included, is typed String; OutputReportSummarize fills
			' same-named columns from the query rows, and the overall averaging below converts the
			' formatted text back to numbers.
			dtRpt.Columns.Add(New DataColumn("Station_ID", GetType(String)))
			dtRpt.Columns.Add(New DataColumn("Station_Name", GetType(String)))
			dtRpt.Columns.Add(New DataColumn("PCode", GetType(String)))
			dtRpt.Columns.Add(New DataColumn("Anal_Name", GetType(String)))
			dtRpt.Columns.Add(New DataColumn("Units", GetType(String)))
			dtRpt.Columns.Add(New DataColumn("Min_Criteria", GetType(String)))
			dtRpt.Columns.Add(New DataColumn("Max_Criteria", GetType(String)))
			dtRpt.Columns.Add(New DataColumn("MinResult", GetType(String)))
			dtRpt.Columns.Add(New DataColumn("MaxResult", GetType(String)))
			dtRpt.Columns.Add(New DataColumn("Num", GetType(String)))
			dtRpt.Columns.Add(New DataColumn("NumNonCalc", GetType(String)))
			dtRpt.Columns.Add(New DataColumn("NumNonDetect", GetType(String)))
			dtRpt.Columns.Add(New DataColumn("NumExceedances", GetType(String)))
			dtRpt.Columns.Add(New DataColumn("PercentExceedances", GetType(String)))
			dtRpt.Columns.Add(New DataColumn("Mean", GetType(String)))
			dtRpt.Columns.Add(New DataColumn("Median", GetType(String)))
			dtRpt.Columns.Add(New DataColumn("StdDev", GetType(String)))
			dtRpt.Columns.Add(New DataColumn("GeoMean", GetType(String)))
			dtRpt.Columns.Add(New DataColumn("Pct5", GetType(String)))
			dtRpt.Columns.Add(New DataColumn("Pct10", GetType(String)))
			dtRpt.Columns.Add(New DataColumn("Pct15", GetType(String)))
			dtRpt.Columns.Add(New DataColumn("Pct20", GetType(String)))
			dtRpt.Columns.Add(New DataColumn("Pct25", GetType(String)))
			dtRpt.Columns.Add(New DataColumn("Pct30", GetType(String)))
			dtRpt.Columns.Add(New DataColumn("Pct35", GetType(String)))
			dtRpt.Columns.Add(New DataColumn("Pct40", GetType(String)))
			dtRpt.Columns.Add(New DataColumn("Pct45", GetType(String)))
			dtRpt.Columns.Add(New DataColumn("Pct50", GetType(String)))
			dtRpt.Columns.Add(New DataColumn("Pct55", GetType(String)))
			dtRpt.Columns.Add(New DataColumn("Pct60", GetType(String)))
			dtRpt.Columns.Add(New DataColumn("Pct65", GetType(String)))
			dtRpt.Columns.Add(New DataColumn("Pct70", GetType(String)))
			dtRpt.Columns.Add(New DataColumn("Pct75", GetType(String)))
			dtRpt.Columns.Add(New DataColumn("Pct80", GetType(String)))
			dtRpt.Columns.Add(New DataColumn("Pct85", GetType(String)))
			dtRpt.Columns.Add(New DataColumn("Pct90", GetType(String)))
			dtRpt.Columns.Add(New DataColumn("Pct95", GetType(String)))
			dtRpt.Columns.Add(New DataColumn("FirstDate", GetType(String)))
			dtRpt.Columns.Add(New DataColumn("LastDate", GetType(String)))

			' Criteria for the chosen regulatory group decide, for each data row, whether it is
			' included and whether it counts as an exceedance.
			Crit = New clsCriteria(Project, TempData, CriteriaList)
			PCodeList = Project.DB.GetRecordList(TempData, "PCode", "")
			PCodeList.Sort()


			For Each PCode As String In PCodeList
				' The denominator is Count + 1, so the overall bar stays short of full until
				' ProgressCompleteOverall runs after the loop.
				WriteProgressOverall(PCodeList.IndexOf(PCode) + 1, PCodeList.Count + 1, "Preparing report: PCode = " & PCode.Trim)

				dtOutput = New DataTable()
				' The column order here must match the positions OutputReportSummarize relies on,
				' with RecIdx at 0 and Summary_ID at 1. SummaryField is inserted as a bare column
				' name, while PCode and the user name have their quotes doubled.
				If Not Project.DB.AddTable(dtOutput, String.Format("SELECT " & vbCrLf &
					"    0 AS RecIdx, " & vbCrLf &
					"    Stations.{0} AS Summary_ID, " & vbCrLf &
					"    Dta.Station_ID AS Station_ID, " & vbCrLf &
					"    Station_Name, " & vbCrLf &
					"    Dta.PCode AS PCode, " & vbCrLf &
					"    Anal_Name, " & vbCrLf &
					"    Units, " & vbCrLf &
					"    Det_Limit, " & vbCrLf &
					"    Min_Criteria, " & vbCrLf &
					"    Max_Criteria, " & vbCrLf &
					"    RCode, " & vbCrLf &
					"    Dta.Result AS Result, " & vbCrLf &
					"    Date_Time " & vbCrLf &
					"FROM " & vbCrLf &
					"    {1} Dta, " & vbCrLf &
					"    {2} Stations, " & vbCrLf &
					"    {3} PCodes " & vbCrLf &
					"WHERE " & vbCrLf &
					"    Dta.Station_ID=Stations.Station_ID " & vbCrLf &
					"    AND Dta.PCode=PCodes.PCode " & vbCrLf &
					"    AND Dta.PCode = '{4}' " & vbCrLf &
					"    AND Dta.Selected_By = '{5}' " & vbCrLf &
					"ORDER BY " & vbCrLf &
					"    Stations.{6}, " & vbCrLf &
					"    Dta.Station_ID",
					SummaryField,
					Project.FullTableName(enumTableTypes.Temporary),
					Project.FullTableName(enumTableTypes.Stations),
					Project.FullTableName(enumTableTypes.PCodes),
					Replace(PCode, "'", "''"),
					Replace(clsApplicationSettings.UserName, "'", "''"),
					SummaryField)) Then
					Return False
				End If

				' Codes with no selected rows add nothing to the report.
				If dtOutput.Rows.Count = 0 Then Continue For

				'Set record numbers so that each row has a unique key
				For I = 0 To dtOutput.Rows.Count - 1
					' A DataTable primary key does not accept DBNull, so null Summary_ID values
					' are replaced with "" before the key is set. RecIdx keeps the key unique.
					dtOutput.Rows(I)(0) = I
					If IsDBNull(dtOutput.Rows(I)(1)) Then dtOutput.Rows(I)(1) = ""
				Next
				dtOutput.PrimaryKey = {dtOutput.Columns(0), dtOutput.Columns(1)}

				'Create dictionary for this summary ID so that we can avoid possible duplication due to case in field name
				S = New SortedDictionary(Of String, List(Of String))(StringComparer.OrdinalIgnoreCase)
				' Builds a list of stations for each distinct summary value. Because the
				' dictionary ignores case, "Abc" and "ABC" become one key, and that key holds the
				' stations for both spellings.
				dr2 = Project.DB.ExecuteReader(String.Format("SELECT DISTINCT " & vbCrLf &
					"    Stations.{0}, " & vbCrLf &
					"    Dta.Station_ID " & vbCrLf &
					"FROM " & vbCrLf &
					"    {1} Dta, " & vbCrLf &
					"    {2} Stations " & vbCrLf &
					"WHERE " & vbCrLf &
					"    Dta.Station_ID=Stations.Station_ID " & vbCrLf &
					"    AND Dta.PCode='{3}' " & vbCrLf &
					"    AND Dta.Selected_By = '{4}'",
					SummaryField, Project.FullTableName(enumTableTypes.Temporary), Project.FullTableName(enumTableTypes.Stations), Replace(PCode, "'", "''"), Replace(clsApplicationSettings.UserName, "'", "''")), CommandBehavior.Default)

				If dr2 Is Nothing Then Return False
				Do While dr2.Read()
					' A null summary value becomes the "" key, so stations without a value form
					' their own group.
					Str = TestNull(dr2.GetValue(0), "")
					strSum = TestNull(dr2.GetValue(1), "")
					If Not S.ContainsKey(Str) Then
						S.Add(Str, New List(Of String))
					End If
					S(Str).Add(strSum)
				Loop
				dr2.Close()

				ProgressCompleteOverall()


				Dim KeyIdx As Integer = 0
				For Each Agency As String In S.Keys
					' The group value goes into the Select filter without escaping (station IDs
					' are escaped below), so a quote would break the filter expression.
					If Agency.Contains("'") Then
						WarningMsgFmt("The summary field value must not contain the single quote character: {0}", Agency)
						Return False
					End If
					' OutputReportSummarize appends one row, so the last row in dtRpt is the group
					' row that is relabelled next.
					If Not OutputReportSummarize(dtRpt, dtOutput, Crit, "IsNull(Summary_ID,'') = '{0}'", Agency) Then Return False
					Dim NumValidObs As Integer
					With dtRpt.Rows(dtRpt.Rows.Count - 1)
						' The "SUMMARY FOR " prefix is the marker the overall averaging later uses
						' to tell group rows from station rows.
						.Item("Summary_ID") = String.Format("{1}{0}", TestNull(Agency, "(Not Specified)"), IIf(ShowDetails, "SUMMARY FOR ", ""))
						.Item("Station_ID") = String.Format("({0} stations)", S(Agency).Count)
						.Item("Station_Name") = ""
						' Counts only included observations. For example, Num 10 and NumNonCalc 4
						' give 6; with a minimum of 8, the group row is removed and its station
						' details are skipped.
						NumValidObs = CInt(.Item("Num") - .Item("NumNonCalc"))

						If NumValidObs < MinNumObservations Then
							dtRpt.Rows.RemoveAt(dtRpt.Rows.Count - 1)
						End If
					End With
					If ShowDetails And NumValidObs >= MinNumObservations Then
						' The group row is still the last row here, so it is the one removed; the
						' single station row that follows repeats its statistics.
						If SuppressSummaryWithOneStation AndAlso S(Agency).Count = 1 Then 'Remove statistics for summary field with only one station
							dtRpt.Rows.RemoveAt(dtRpt.Rows.Count - 1)
						End If
						For Each Station As String In S(Agency)
							If Not OutputReportSummarize(dtRpt, dtOutput, Crit, "IsNull(Station_ID,'') = '{0}'", Station.Replace("'", "''")) Then Return False
						Next
					End If
					' A False result from WriteProgress ends the whole report with False.
					If Not WriteProgress(KeyIdx, S.Count - 1, SummaryField & " = " & Agency, ProgressBarStyle.Blocks, True) Then Return False
					KeyIdx += 1
				Next

				' FilterString "" selects every row for this code, so the overall row is computed
				' from all raw observations.
				If AverageBasedOn <> enumAverages.None Then
					If Not OutputReportSummarize(dtRpt, dtOutput, Crit, "") Then Return False
					With dtRpt.Rows(dtRpt.Rows.Count - 1)
						' Replaces the "Overall Summary for" label that OutputReportSummarize sets
						' for an empty filter.
						.Item("Summary_ID") = String.Format("SUMMARY FOR ALL {0}", SummaryField)
						.Item("Station_ID") = ""
						.Item("Station_Name") = ""

						' With Raw averaging, the Mean, Median and GeoMean computed from all raw
						' rows are kept.
						If AverageBasedOn <> enumAverages.Raw Then
							For StatIdx As Integer = 1 To 3
								Dim Field As String = CStr(Choose(StatIdx, "Mean", "Median", "GeoMean"))
								Dim Total As Double = 0
								Dim DL As New List(Of Double)
								Dim isSummary As Boolean

								' Stops at Count - 2 to skip the overall row just added. The PCode
								' test excludes rows left from earlier codes.
								For r As Integer = 0 To dtRpt.Rows.Count - 2
									isSummary = dtRpt.Rows(r).Item("Summary_ID").ToString.StartsWith("SUMMARY FOR")
									If dtRpt.Rows(r).Item("PCode") = PCode Then
										' Station averaging uses only station rows. Summary
										' averaging uses group rows, and when details are hidden
										' every row for this code is a group row without the
										' prefix.
										If (AverageBasedOn = enumAverages.Stations AndAlso Not isSummary) OrElse (AverageBasedOn = enumAverages.Summary AndAlso (isSummary OrElse Not ShowDetails)) Then
											' The stored values are formatted text such as
											' "12.500", which is converted back to Double here.
											' Cells left DBNull, such as GeoMean with no positive
											' values, are skipped.
											If Not IsDBNull(dtRpt.Rows(r).Item(Field)) Then DL.Add(TestNull(dtRpt.Rows(r).Item(Field), -1))
										End If
									End If
								Next

								Dim V As Double = 0
								' With no values, V stays 0, so the overall cell shows 0.000 after
								' the warning.
								If DL.Count = 0 Then
									WarningMsgFmt("Unexpected instance of zero rows matching criteria: PCode={0}; FldName={1}", PCode, Field)
								Else

									Select Case StatIdx
										Case 1 'Overall Mean = Sum of summary means for each summary field / count of summary fields
											Total = 0
											For Each d As Double In DL
												Total += d
											Next
											V = Total / DL.Count
										Case 2 'Median = Overall median of all summary medians
											DL.Sort()
											' Example: sorted {1, 3, 4, 8} gives MidIdx 2 and (3 +
											' 4) / 2 = 3.5, while {2, 5, 9} gives DL(1) = 5.
											If DL.Count Mod 2 = 0 Then 'For even number of values, find mean of two middle values
												Dim MidIdx As Integer = DL.Count / 2
												V = (DL(MidIdx - 1) + DL(MidIdx)) / 2
											Else 'For odd number of values, find middle value
												V = DL((DL.Count - 1) / 2)
											End If
										' The overall value is the arithmetic mean of the group or
										' station geometric means, computed exactly like case 1.
										Case 3 'Geometric Mean = average of the summary geometric means
											Total = 0
											For Each d As Double In DL
												Total += d
											Next
											V = Total / DL.Count
									End Select
								End If

								.Item(Field) = String.Format("{0:N3}", V)
							Next
						End If
						' Replaces the raw-data percentiles on the overall row with percentiles of
						' the averaged statistic.
						If AvgPercentiles <> enumPercentiles.Raw Then
							Dim Val(18) As Double 'Percentiles based on averaged data
							Dim DL As New List(Of Single)
							For r As Integer = 0 To dtRpt.Rows.Count - 2
								' Choose is 1-based, so index 1 picks Mean, 2 picks Median and 3
								' picks GeoMean.
								Dim Field As String = CStr(Choose(AvgPercentiles, "Mean", "Median", "GeoMean"))
								Dim isSummary As Boolean = dtRpt.Rows(r).Item("Summary_ID").ToString.StartsWith("SUMMARY FOR")
								If dtRpt.Rows(r).Item("PCode") = PCode Then
									' This selection ignores the averaging choice and always uses
									' group-level rows.
									If (Not ShowDetails OrElse isSummary) AndAlso Not IsDBNull(dtRpt.Rows(r).Item(Field)) Then DL.Add(TestNull(dtRpt.Rows(r).Item(Field), -1))
								End If
							Next
							DL.Sort()
							For I = 1 To 19
								Dim Field As String = "Pct" & (I * 5)
								Dim Pos As Double, Pct1 As Integer
								' The position in the sorted list is p(n+1)/100. Positions below
								' 1, or at n-1 and above, give N/A. With 9 values, Pct25 has Pos =
								' 2.5, so the result is DL(1) + 0.5 * (DL(2) - DL(1)). Pct5 (Pos
								' 0.5) and Pct95 (Pos 9.5) are N/A.
								Pos = (I * 5 * (DL.Count + 1)) / 100
								' Fix truncates Pos to the 1-based position of the lower
								' neighbour. With 19 values, Pct50 has Pos 10.0, which gives DL(9)
								' plus a zero fraction.
								Pct1 = CInt(Fix(Pos))
								If Pct1 < 1 Or Pct1 >= DL.Count - 1 Then
									.Item(Field) = "N/A"
								Else
									' Val holds the lower neighbour, and the cell gets that value
									' plus the fractional part of Pos times the gap to the next
									' value.
									Val(I - 1) = DL(Pct1 - 1)
									.Item(Field) = String.Format("{0:N3}", Val(I - 1) + (Pos - Pct1) * (DL(Pct1) - Val(I - 1)))
								End If
							Next
						End If
					End With
				End If
			Next
			' Finishes the overall progress bar that the per-code updates kept short of full.
			ProgressCompleteOverall()

			Return True
		Catch ex As Exception
			ErrorMsg("", ex)
			Return False
		End Try
	End Function

	''' <summary>
	''' Appends exactly one row to dtSummary for the dtRaw rows matching FilterString formatted with
	''' Args. Returns False if the filter is rejected or any step throws.
	''' </summary>
	Private Function OutputReportSummarize(ByRef dtSummary As DataTable, ByRef dtRaw As DataTable, ByRef Criteria As clsCriteria, ByVal FilterString As String, ByVal ParamArray Args() As String) As Boolean
		' Arr = "Summary_ID", "Station_ID", "Station_Name", "PCode", "Anal_Name", "Units", "Min_Criteria", "Max_Criteria", "MinResult", "MaxResult", 
		'		"Num", "NumNonCalc", "NumNonDetect", "NumExceedances", "PercentExceedances", 
		'		"Mean", "Median", "StdDev", "GeoMean", 
		'		"Pct5", "Pct10", "Pct15", "Pct20", "Pct25", "Pct30", "Pct35", "Pct40", "Pct45", 
		'		"Pct50", "Pct55", "Pct60", "Pct65", "Pct70", "Pct75", "Pct80", "Pct85", "Pct90", "Pct95", 
		'		"FirstDate", "LastDate"

		'dtRaw: 0="RecIdx", 1="Summary_ID", 2="Station_ID", 3="Station_Name", 4="PCode", 5="Anal_Name", 6="Units",
		'		7="Det_Limit", 8="Min_Criteria", 9="Max_Criteria", 
		'		10="RCode", 11="Result", 12="Date_Time"

		Dim dr As DataRow, strStation As String, strPCode As String, strRCode As String, dtDate As Date, dblValue As Double
		Dim N As Integer, NumNDs As Integer, NumX As Integer
		Dim V As Double, SigmaX As Double, SigmaX2 As Double, MaxResult As Double
		Dim nNonCalc As Integer, Include As Boolean, MinCrit As Double, MaxCrit As Double
		Dim FirstDate As Date, LastDate As Date, NumPositive As Integer, SigmaLogV As Double
		Dim dr_Out As DataRow, drList() As DataRow
		Dim IsNonDetect As Boolean, trList As List(Of Double), Prob(18) As Double
		Dim CritSrc As String, HasCriteria As Boolean, DetLimit As Double

		Try
			'Select all records in DataTable dtRaw using the criteria in FilterString
			Try
				' An empty FilterString with no Args formats to "", and Select("") returns every
				' row.
				drList = dtRaw.Select(String.Format(FilterString, Args))
			Catch ex As Exception
				ErrorMsg("Error occurred in DataTable Select statement; FilterString = " & String.Format(FilterString, Args) & "; please report this message to developer.", ex)
				Return False
			End Try

			'Initialize temporary calculation variables
			N = 0
			NumNDs = 0
			NumX = 0
			nNonCalc = 0
			NumPositive = 0
			SigmaX = 0
			SigmaX2 = 0
			SigmaLogV = 0
			' V tracks the running minimum and MaxResult the running maximum. The opposite
			' extremes as starting values let the first included value replace both.
			V = Double.MaxValue
			MaxResult = Double.MinValue
			MinCrit = Double.MinValue
			MaxCrit = Double.MaxValue
			IsNonDetect = False
			Include = True
			FirstDate = Date.MaxValue
			LastDate = Date.MinValue

			trList = New List(Of Double)

			For Each dr In drList
				strStation = TestNull(dr.Item("Station_ID"), "")
				strPCode = TestNull(dr.Item("PCode"), "")
				strRCode = TestNull(dr.Item("RCode"), "")
				dtDate = TestNull(dr.Item("Date_Time"), Now)
				' A null Result becomes Double.MinValue and a null Date_Time becomes Now before
				' the criteria lookup. N counts every selected row, whether or not it is included.
				dblValue = TestNull(dr.Item("Result"), Double.MinValue)
				N += 1

				CritSrc = ""
				DetLimit = Double.MinValue
				' CritSrc and DetLimit are reset for each row before the lookup. The code then
				' uses Include, IsNonDetect, MinCrit and MaxCrit as they stand after the call.
				HasCriteria = Criteria.TryGetCriteria(strStation, strPCode, dtDate, strRCode, dblValue, MinCrit, MaxCrit, CritSrc, IsNonDetect, Include, DetLimit)
				If Include Then

					'Evaluate record if included in analysis
					If IsNonDetect Then NumNDs += 1
					SigmaX += dblValue
					SigmaX2 += dblValue ^ 2
					' Only positive results enter the log sum, so GeoMean ignores zero and
					' negative values and divides by NumPositive rather than by C.
					If dblValue > 0 Then
						'Then calculate values for determining geometric mean
						SigmaLogV += Math.Log(dblValue)
						NumPositive += 1
					End If
					V = Min(V, dblValue)
					MaxResult = Max(MaxResult, dblValue)
					' The date range covers included rows only.
					FirstDate = Min(FirstDate, TestNull(dr.Item("Date_Time"), Date.MaxValue))
					LastDate = Max(LastDate, TestNull(dr.Item("Date_Time"), Date.MinValue))

					'Build temporary population to determine percentile distribution
					trList.Add(dblValue)

					'Test if this record is outside the criteria range
					If HasCriteria AndAlso (dblValue < MinCrit Or dblValue > MaxCrit) Then
						'Increment number of exceedances
						NumX += 1
					End If
				Else
					' Excluded rows count toward Num but not toward any statistic; Num minus
					' NumNonCalc gives C below.
					nNonCalc += 1
				End If
			Next

			'Sort the temporary population
			trList.Sort()

			'Add summary record to output datatable
			dr_Out = dtSummary.NewRow()

			'Initialize all fields from the first selected record
			With dr_Out
				' Copies every same-named column (identifiers, names, units and criteria) from the
				' first selected row, so the selection must contain at least one row.
				For Each drC As DataColumn In dtRaw.Columns
					If .Table.Columns.Contains(drC.ColumnName) Then .Item(drC.ColumnName) = TestNull(drList(0).Item(drC.ColumnName), "")
				Next

				'Overwrite some fields that must show summary information
				If FilterString = "" Then .Item("Summary_ID") = "Overall Summary for " & .Item("PCode")
				.Item("Num") = N
				.Item("NumNonCalc") = nNonCalc
				.Item("NumNonDetect") = NumNDs
				.Item("NumExceedances") = NumX

				' C is the number of included values. For example, 3 exceedances out of C = 12
				' gives "25.0". When C is 0, only the counts are written.
				Dim C As Integer = N - nNonCalc
				If C > 0 Then
					.Item("PercentExceedances") = (NumX * 100# / C).ToString("N1")
					.Item("Mean") = (SigmaX / C).ToString("N3")
					Dim V2 As Double = 0
					Dim trc As Integer
					' trList holds exactly C sorted values. With C = 4, trc is 1, and the median
					' averages trList(1) and trList(2).
					If C Mod 2 = 0 Then 'For even number of values, find mean of two middle values
						trc = C / 2 - 1
						V2 = (trList(trc) + trList(trc + 1)) / 2
					Else 'For odd number of values, find middle value
						V2 = trList((C - 1) / 2)
					End If
					.Item("Median") = String.Format("{0:N3}", V2)
					If NumPositive > 0 Then .Item("GeoMean") = String.Format("{0:N3}", Math.Exp(SigmaLogV / NumPositive))
					' Sample standard deviation from the running sums. For 2, 4 and 6: (3*56 -
					' 12*12) / (3*2) = 4, which gives 2.000. It is left blank for a single value.
					If C > 1 Then .Item("StdDev") = (Math.Sqrt((C * SigmaX2 - SigmaX * SigmaX) / (C * (C - 1.0)))).ToString("N3")
					' The criteria were copied as text from the first row; non-empty values are
					' re-shown with three decimals.
					If .Item("Min_Criteria") <> "" Then .Item("Min_Criteria") = Val(.Item("Min_Criteria")).ToString("N3")
					If .Item("Max_Criteria") <> "" Then .Item("Max_Criteria") = Val(.Item("Max_Criteria")).ToString("N3")
					.Item("MinResult") = V.ToString("N3")
					.Item("MaxResult") = MaxResult.ToString("N3")
					.Item("FirstDate") = FirstDate.ToString(MyDateFormat)
					.Item("LastDate") = LastDate.ToString(MyDateFormat)

					' CalcStats fills Prob with the 19 percentiles from 5 to 95 in steps of 5; an
					' entry of -1 is shown as N/A.
					CalcStats(trList.ToArray, Prob)
					For I As Integer = 1 To 19
						Dim Field As String = "Pct" & I * 5
						If Prob(I - 1) = -1 Then
							.Item(Field) = "N/A"
						Else
							.Item(Field) = Prob(I - 1).ToString("N3")
						End If
					Next
				End If
			End With
			' The row is added even when C is 0, so callers can always read the last row as this
			' summary.
			dtSummary.Rows.Add(dr_Out)

			Return True
		Catch ex As Exception
			ErrorMsg("", ex)
			Return False
		End Try

	End Function

	Friend Sub OutputReportAvail()
		' Does nothing unless ConfirmSelection returns True.
		If Not ConfirmSelection() Then Return
		With New frmReportAvail
			.ShowDialog(Me)
			.Dispose()
		End With
	End Sub

	Friend Sub OutputSavedReportCreate(ByVal IsReport As Boolean)
		' The same form handles saved reports and exports; for an export, only the caption of
		' btnView changes.
		With New frmSQLReport
			If IsReport = False Then
				.btnView.Text = "Export"
			End If
			.ShowDialog(Me)
			.Dispose()
		End With
	End Sub

	Friend Sub OutputSavedReportEdit()

		Try
			If Not TestConnection() Then Return
			Dim frmSel As New frmSelect(True)

			frmSel.Text = "Select Saved Report/Export to Edit"
			' Lists the .rpt files directly in the project report folder, or in MyDataPath when
			' none is set, showing names without the extension.
			For Each RptFile As String In My.Computer.FileSystem.GetFiles(TestNull(Project.RptDir, MyDataPath), FileIO.SearchOption.SearchTopLevelOnly, "*.rpt")
				frmSel.lstItems.Items.Add(Path.GetFileNameWithoutExtension(RptFile))
			Next
			' Select-all is hidden because only the single highlighted file is opened.
			frmSel.btnSelectAll.Visible = False
			If frmSel.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
				If frmSel.lstItems.SelectedIndex <> -1 Then
					frmInfoMsg.ShowInfoMsg("Edit Saved Reports/Exports", "WRDB automatically reports on data you have already selected.\n\nNote that you can add prompts to your saved report query strings so that when they are run you can specify desired input. Prompts must be surrounded by brackets, {}. For example, you can modify your SQL string to look like this:\n\nSELECT * FROM WorkTable WHERE Station_ID='{Enter Station ID}'\n\nWhen this saved query is run, you will be prompted to 'Enter Station ID:' and that response will be used in the query.")
					' Rebuilds the file path from the folder and the selected name plus ".rpt",
					' then opens it in Notepad; changes take effect the next time the saved report
					' runs.
					Process.Start("Notepad.exe", String.Format("{0}\{1}.rpt", TestNull(Project.RptDir, MyDataPath), frmSel.lstItems.Text))
				End If
			End If
			frmSel.Dispose()
			frmSel = Nothing
		Catch ex As Exception
			ErrorMsg("", ex)
		End Try

	End Sub

End Class
