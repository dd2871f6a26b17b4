' Builds derived curves for graph series: each routine fills newcrv from basecrv or a data table
' and writes a summary string into FitStats. The limit routines draw criteria lines sized from the
' active graph tab's axis scale, and put a (Double.MaxValue, Double.MaxValue) point between the
' minimum and maximum segments; ZedGraph treats that value as missing, so the two segments are not
' joined. Moving average, daily average/min/max, sine fit and least-squares scatter fits all read
' basecrv's points. ComputeScatterFit draws only when ComputeLeastSquares returns True. Each
' routine catches its own exceptions and reports them through ErrorMsg, so newcrv keeps any points
' added before the failure.
#Region "Imports"

Option Explicit On

Imports System.ComponentModel
Imports System.Windows.Forms
Imports BMD2Net
Imports WRDB.Data
Imports WRDB.DB
Imports WRDB.Project
Imports ZedGraph

#End Region

Partial Public Class frmSeries
	Inherits Form

#Region "Private Member Variables"

#End Region

#Region "Create Additional Data"

	Private Sub ComputeVariable(dt As DataTable, ByRef basecrv As LineItem, ByRef newcrv As LineItem, ByRef FitStats As String)
		Try
			For Each row As DataRow In dt.Rows
				' Rows with DBNull in either column are skipped, so the "Num Points" count covers
				' complete rows only.
				If Not IsDBNull(row(0)) And Not IsDBNull(row(1)) Then
					' Date X values become OLE Automation day numbers, the same numeric form the
					' axis scales are read back in with Date.FromOADate elsewhere in this file.
					If dt.Columns(0).DataType Is GetType(Date) Then
						newcrv.AddPoint(CDate(row(0)).ToOADate, CDbl(row(1)))
					Else
						newcrv.AddPoint(CDbl(row(0)), CDbl(row(1)))
					End If
				End If
			Next
			FitStats = "Num Points = " & newcrv.NPts
		Catch ex As Exception
			ErrorMsg("", ex)
		End Try
	End Sub

	''' <summary>
	''' MinLimit = Double.MinValue or MaxLimit = Double.MaxValue means that side has no limit and
	''' gets no line. Depth graphs get vertical lines at x = limit, and every other graph type gets
	''' horizontal lines at y = limit.
	''' </summary>
	Public Shared Sub ComputeLimits(MinLimit As Double, MaxLimit As Double, ByRef basecrv As LineItem, ByRef newcrv As LineItem, ByRef FitStats As String)
		Try
			With basecrv
				If ActiveGraphTab.GraphType = enumGraphType.Depth Then
					Dim yMin As Double = ActiveGraphTab.Zed.GraphPane.YAxis.Scale.Min
					Dim yMax As Double = ActiveGraphTab.Zed.GraphPane.YAxis.Scale.Max
					Dim GraphWidth As Double = yMax - yMin
					If .NPts > 0 Then
						' Line extent is the inner 80% of the axis, widened to the first and last
						' data points. Example: axis 0 to 100 with first Y 5 and last Y 98 gives
						' yMin = Min(10, 5) = 5 and yMax = Max(90, 98) = 98.
						yMin = Math.Min(yMin + GraphWidth * 0.1, .Points(0).Y)
						yMax = Math.Max(yMax - GraphWidth * 0.1, .Points(.NPts - 1).Y)
					End If
					If MinLimit <> Double.MinValue Then
						newcrv.AddPoint(MinLimit, yMin)
						newcrv.AddPoint(MinLimit, yMax)
						' Missing-value point breaks the line so the minimum segment does not
						' connect to the maximum segment.
						newcrv.AddPoint(Double.MaxValue, Double.MaxValue)
					End If
					If MaxLimit <> Double.MaxValue Then
						newcrv.AddPoint(MaxLimit, yMin)
						newcrv.AddPoint(MaxLimit, yMax)
					End If
				Else
					Dim xMin As Double = ActiveGraphTab.Zed.GraphPane.XAxis.Scale.Min
					Dim xMax As Double = ActiveGraphTab.Zed.GraphPane.XAxis.Scale.Max
					Dim GraphWidth As Double = xMax - xMin
					If .NPts > 0 Then
						xMin = Math.Min(xMin + GraphWidth * 0.1, .Points(0).X)
						xMax = Math.Max(xMax - GraphWidth * 0.1, .Points(.NPts - 1).X)
					End If
					If MinLimit <> Double.MinValue Then
						newcrv.AddPoint(xMin, MinLimit)
						newcrv.AddPoint(xMax, MinLimit)
						newcrv.AddPoint(Double.MaxValue, Double.MaxValue)
					End If
					If MaxLimit <> Double.MaxValue Then
						newcrv.AddPoint(xMin, MaxLimit)
						newcrv.AddPoint(xMax, MaxLimit)
					End If
				End If
				Dim LimitText As String = ""
				If MinLimit <> Double.MinValue Then LimitText = CStr(MinLimit)
				' Example: MinLimit 2 and MaxLimit 8 give "2 and 8"; only a maximum of 8 gives
				' "8".
				If MaxLimit <> Double.MaxValue Then LimitText &= IIf(LimitText = "", "", " and ") & MaxLimit
				FitStats = String.Format("Criteria Limits = {0}", LimitText)
			End With
		Catch ex As Exception
			ErrorMsg("", ex)
		End Try
	End Sub

	''' <summary>
	''' Time-series graphs get monthly step lines looked up for each month across the visible axis.
	''' Other graph types use a single lookup at DateTime and draw straight lines as in the
	''' fixed-limit overload.
	''' </summary>
	Public Shared Sub ComputeLimits(GraphType As enumGraphType, ByRef Criteria As clsCriteria, StationID As String, PCode As String, DateTime As DateTime, ByRef basecrv As LineItem, ByRef newcrv As LineItem, ByRef FitStats As String)
		Dim Min1, Max1, Min2, Max2 As Double
		Try
			With basecrv
				If GraphType = enumGraphType.TimeSeries Then
					Dim StartDate As Date = Date.FromOADate(ActiveGraphTab.Zed.GraphPane.XAxis.Scale.Min)
					' Start and end snap to whole months. Example: axis 15 Mar to 10 Jun gives
					' StartDate 1 Mar, EndDate 9 Jun, then 30 Jun.
					StartDate = New Date(StartDate.Year, StartDate.Month, 1)
					Dim EndDate As Date = Date.FromOADate(ActiveGraphTab.Zed.GraphPane.XAxis.Scale.Max).AddDays(-1)
					EndDate = New Date(EndDate.Year, EndDate.Month, 1).AddMonths(1).AddDays(-1)
					Dim dt As Date = New Date(StartDate.Year, StartDate.Month, 1)
					Dim IsVariable As Boolean = False
					Do While dt <= EndDate
						' Minimum pass stops at the first month with no criteria or no minimum.
						' Otherwise it adds a point on the month's first day at Min1.
						If Not Criteria.TryGetCriteria(StationID, PCode, dt, "", 0, Min1, Max1) OrElse Min1 = Double.MinValue Then Exit Do
						newcrv.AddPoint(dt.ToOADate, Min1)
						' dt moves to the last day of the same month, so the two points form a
						' flat step across the month.
						dt = dt.AddMonths(1).AddDays(-1)
						If Criteria.TryGetCriteria(StationID, PCode, dt, "", 0, Min2, Max2) AndAlso Min2 <> Double.MinValue Then
							newcrv.AddPoint(dt.ToOADate, Min1)
						End If
						' Limits that differ between a month's first and last day mark the
						' criteria as variable.
						If Min1 <> Min2 Or Max1 <> Max2 Then IsVariable = True
						' Adding one day moves from the month's last day to the next month's first
						' day.
						dt = dt.AddDays(1)
					Loop
					' Gap point separates the minimum steps from the maximum steps.
					newcrv.AddPoint(Double.MaxValue, Double.MaxValue)
					dt = New Date(StartDate.Year, StartDate.Month, 1)
					Do While dt <= EndDate
						' The pass stops at the first month with no maximum limit.
						If Criteria.TryGetCriteria(StationID, PCode, dt, "", 0, Min1, Max1) AndAlso Max1 <> Double.MaxValue Then
							newcrv.AddPoint(dt.ToOADate, Max1)
						Else
							Exit Do
						End If
						dt = dt.AddMonths(1).AddDays(-1)
						If Criteria.TryGetCriteria(StationID, PCode, dt, "", 0, Min1, Max1) AndAlso Max1 <> Double.MaxValue Then
							newcrv.AddPoint(dt.ToOADate, Max1)
						Else
							Exit Do
						End If
						dt = dt.AddDays(1)
					Loop
					Dim LimitText As String = ""
					' Min1 and Max1 here hold whatever the last lookup of the maximum pass
					' returned. "Variable" replaces the text whenever any month's limits changed.
					If Min1 <> Double.MinValue Then LimitText = CStr(Min1)
					If Max1 <> Double.MaxValue Then LimitText &= IIf(LimitText = "", "", " and ") & Max1
					If IsVariable Then LimitText = "Variable"
					FitStats = String.Format("Criteria Limits = {0}", LimitText)
				Else
					' When no criteria exist for this date, the routine returns without adding
					' points or setting FitStats.
					If Criteria.TryGetCriteria(StationID, PCode, DateTime, "", 0, Min1, Max1) Then
						If GraphType = enumGraphType.Depth Then
							Dim lYMin As Double = ActiveGraphTab.Zed.GraphPane.YAxis.Scale.Min
							Dim lYMax As Double = ActiveGraphTab.Zed.GraphPane.YAxis.Scale.Max
							Dim GraphWidth As Double = lYMax - lYMin
							If .NPts > 0 Then
								lYMin = Math.Min(lYMin + GraphWidth * 0.1, .Points(0).Y)
								lYMax = Math.Max(lYMax - GraphWidth * 0.1, .Points(.NPts - 1).Y)
							End If
							If Min1 <> Double.MinValue Then
								newcrv.AddPoint(Min1, lYMin)
								newcrv.AddPoint(Min1, lYMax)
								newcrv.AddPoint(Double.MaxValue, Double.MaxValue)
							End If
							If Max1 <> Double.MaxValue Then
								newcrv.AddPoint(Max1, lYMin)
								newcrv.AddPoint(Max1, lYMax)
							End If
						ElseIf GraphType <> enumGraphType.Scatter Then
							Dim lXMin As Double = ActiveGraphTab.Zed.GraphPane.XAxis.Scale.Min
							Dim lXMax As Double = ActiveGraphTab.Zed.GraphPane.XAxis.Scale.Max
							Dim GraphWidth As Double = lXMax - lXMin
							If .NPts > 0 Then
								lXMin = Math.Min(lXMin + GraphWidth * 0.1, .Points(0).X)
								lXMax = Math.Max(lXMax - GraphWidth * 0.1, .Points(.NPts - 1).X)
							End If
							If Min1 <> Double.MinValue Then
								newcrv.AddPoint(lXMin, Min1)
								newcrv.AddPoint(lXMax, Min1)
								newcrv.AddPoint(Double.MaxValue, Double.MaxValue)
							End If
							If Max1 <> Double.MaxValue Then
								newcrv.AddPoint(lXMin, Max1)
								newcrv.AddPoint(lXMax, Max1)
							End If
						End If
						Dim LimitText As String = ""
						If Min1 <> Double.MinValue Then LimitText = CStr(Min1)
						If Max1 <> Double.MaxValue Then LimitText &= IIf(LimitText = "", "", " and ") & Max1
						FitStats = String.Format("Criteria Limits = {0}", LimitText)
					Else
						Exit Sub
					End If
				End If
			End With
		Catch ex As Exception
			ErrorMsg("", ex)
		End Try
	End Sub

	Private Sub ComputeMovingAvg(Period As Integer, ByRef basecrv As LineItem, ByRef newcrv As LineItem, ByRef FitStats As String)
		Try
			With basecrv
				' Period larger than the point count would leave no window that fits inside the
				' curve.
				If Period > .NPts Then
					ErrorMsg("Insufficient data to compute moving average.")
					Exit Sub
				End If
				' The window covers Pt ± Period\2. Pt stays Period\2 from each end, so every
				' window lies inside the curve. For example, with Period 5 and NPts
				' 10, Pt runs 2 to 7 and each window spans 5 points. An even Period spans Period+1
				' points.
				Dim FirstPoint As Integer = Period \ 2
				For Pt As Integer = FirstPoint To CInt(.NPts - 1 - Period \ 2)
					Dim sum As Double = 0
					Dim Cnt As Integer = 0
					For i As Integer = Pt - Period \ 2 To Pt + Period \ 2
						' With the Pt range above, every index in the window is in range, so Cnt
						' is 2*(Period\2)+1 here.
						If i >= 0 And i < .NPts Then
							sum += .Points(i).Y
							Cnt += 1
						End If
					Next
					' Each average sits at the X of the window's centre point, so the result is
					' shorter than basecrv by 2*(Period\2) points.
					newcrv.AddPoint(.Points(Pt).X, sum / Cnt)
				Next
				FitStats = "Num Points = " & Period
			End With
		Catch ex As Exception
			ErrorMsg("", ex)
		End Try
	End Sub

	''' <summary>
	''' Walks basecrv in order and groups consecutive points by calendar day. When the day changes,
	''' the previous day's average, minimum or maximum is emitted at that date with the hour and
	''' minute taken from TimeOfDay ("HH:MM"). Min and Max track the range of the emitted values for
	''' FitStats.
	''' </summary>
	Private Sub ComputeDailyAvgMinMax(ByRef basecrv As LineItem, ByRef newcrv As LineItem, ByRef FitStats As String, AvgMinMax As enumAvgMinMax, TimeOfDay As String)
		Try
			With basecrv
				Dim dt As Date
				Dim LastDt As Date
				Dim i As Integer = 0
				Dim DailySum As Double
				Dim Count As Integer
				Dim Min As Double = Double.MaxValue
				Dim Max As Double = Double.MinValue
				Dim DailyMin As Double = Double.MaxValue
				Dim DailyMax As Double = Double.MinValue
				While i <= .NPts - 1
					dt = Date.FromOADate(.Points(i).X)
					' Day change is tested by year plus day of year, so 1 Jan of two different
					' years still counts as a change. Points from one day split by another day
					' become separate entries.
					If i = 0 OrElse dt.DayOfYear <> LastDt.DayOfYear Or dt.Year <> LastDt.Year Then
						If i > 0 Then
							Select Case AvgMinMax
								Case enumAvgMinMax.Avg
									' Example: TimeOfDay "12:30" places the day's value at 12:30
									' on that day.
									newcrv.AddPoint(New Date(LastDt.Year, LastDt.Month, LastDt.Day, TimeOfDay.Split(":"c)(0), TimeOfDay.Split(":"c)(1), 0).ToOADate, DailySum / Count)
									Min = Math.Min(Min, DailySum / Count)
									Max = Math.Max(Max, DailySum / Count)
									DailySum = 0
									Count = 0
								Case enumAvgMinMax.Min
									newcrv.AddPoint(New Date(LastDt.Year, LastDt.Month, LastDt.Day, TimeOfDay.Split(":"c)(0), TimeOfDay.Split(":"c)(1), 0).ToOADate, DailyMin)
									Min = Math.Min(Min, DailyMin)
									Max = Math.Max(Max, DailyMin)
									DailyMin = Double.MaxValue
								Case enumAvgMinMax.Max
									newcrv.AddPoint(New Date(LastDt.Year, LastDt.Month, LastDt.Day, TimeOfDay.Split(":"c)(0), TimeOfDay.Split(":"c)(1), 0).ToOADate, DailyMax)
									Min = Math.Min(Min, DailyMax)
									Max = Math.Max(Max, DailyMax)
									DailyMax = Double.MinValue
							End Select
						End If
					End If
					Select Case AvgMinMax
						Case enumAvgMinMax.Avg
							DailySum += .Points(i).Y
						Case enumAvgMinMax.Min
							DailyMin = Math.Min(DailyMin, .Points(i).Y)
						Case enumAvgMinMax.Max
							DailyMax = Math.Max(DailyMax, .Points(i).Y)
					End Select
					' Count grows in every mode but is only reset and used in the Avg branch.
					Count += 1
					LastDt = Date.FromOADate(.Points(i).X)
					i += 1
				End While
				' Loop emits a day only when the next day begins, so the final day is flushed
				' here. Choose is 1-based, hence the +1 on the enum value.
				Dim LastValue As Double = CDbl(Choose(AvgMinMax + 1, DailySum / Count, DailyMin, DailyMax))
				' dt still holds the date of the last point read, which belongs to the final day.
				newcrv.AddPoint(New Date(dt.Year, dt.Month, dt.Day, TimeOfDay.Split(":"c)(0), TimeOfDay.Split(":"c)(1), 0).ToOADate, LastValue)
				Min = Math.Min(Min, LastValue)
				Max = Math.Max(Max, LastValue)
				FitStats = String.Format("Count: {0}\nMin Value: {1}\nMax Value: {2}", newcrv.NPts, Math.Round(Min, 4), Math.Round(Max, 4))
			End With
		Catch ex As Exception
			ErrorMsg("", ex)
		End Try
	End Sub

	''' <summary>
	''' Copies basecrv into arrays and records the X range. modNLFit.ComputeSineCurve then fills the
	''' SineCurve fields, and the fitted curve Mean + Amplitude·sin(2π/Period·x + PhaseAngle) is
	''' sampled across that range.
	''' </summary>
	Private Sub ComputeSineCurve(ByRef SineCurve As modGraph.structSineCurve, ByRef basecrv As LineItem, ByRef newcrv As LineItem, ByRef FitStats As String)
		Try
			Dim X(), Y() As Double
			Dim XMin As Double = Double.MaxValue
			Dim XMax As Double = Double.MinValue
			Dim Coef(3) As Double
			With basecrv
				ReDim X(.NPts - 1)
				ReDim Y(.NPts - 1)
				For i As Integer = 0 To .NPts - 1
					X(i) = .Points(i).X
					Y(i) = .Points(i).Y
					XMin = Math.Min(XMin, X(i))
					XMax = Math.Max(XMax, X(i))
				Next
			End With
			' Lets the form repaint before the fit runs.
			Application.DoEvents()
			modNLFit.ComputeSineCurve(X, Y, SineCurve.Mean, SineCurve.Amplitude, SineCurve.PhaseAngle, SineCurve.Period, SineCurve.StdDev, SineCurve.Description)
			' Loop steps X by 1, one point per day on a date axis. Example: XMin 0.5 and XMax 3.2
			' give points at 0.5, 1.5 and 2.5.
			For xPt As Double = XMin To XMax
				newcrv.AddPoint(xPt, SineCurve.Mean + SineCurve.Amplitude * Math.Sin(2 * Math.PI / SineCurve.Period * xPt + SineCurve.PhaseAngle))
			Next
			FitStats = SineCurve.Description
		Catch ex As Exception
			ErrorMsg("", ex)
		End Try
	End Sub

	Friend Shared Sub ComputeScatterFit(FitType As modProbability.enumCurveFit, ByRef basecrv As LineItem, ByRef newcrv As LineItem, ByRef FitStats As String)
		Try
			Dim Stats As modProbability.structFitStats
			If ComputeLeastSquares(basecrv, FitType, Stats) Then
				Select Case FitType
					Case modProbability.enumCurveFit.Linear
						' Linear and one-to-one fits are straight, so two end points are enough;
						' the one-to-one line is y = x over the data's X range.
						newcrv.AddPoint(Stats.XMin, Stats.Intercept + Stats.Slope * Stats.XMin)
						newcrv.AddPoint(Stats.XMax, Stats.Intercept + Stats.Slope * Stats.XMax)
					Case modProbability.enumCurveFit.OneToOne
						newcrv.AddPoint(Stats.XMin, Stats.XMin)
						newcrv.AddPoint(Stats.XMax, Stats.XMax)
					Case Else
						' Curved fits are sampled in about 1000 steps. Example: XMin 1 and XMax 11
						' give a step of 0.01.
						For x As Double = Stats.XMin To Stats.XMax Step (Stats.XMax - Stats.XMin) / 1000
							Select Case FitType
								Case modProbability.enumCurveFit.Power
									' Power fit was solved on ln x and ln y, so y = exp(a + b·ln
									' x) = e^a·x^b.
									newcrv.AddPoint(x, Math.Exp(Stats.Intercept + Stats.Slope * Math.Log(x)))
								Case modProbability.enumCurveFit.Exponential
									' Exponential fit was solved on ln y only, so y = e^a·e^(b·x).
									newcrv.AddPoint(x, Math.Exp(Stats.Intercept + Stats.Slope * x))
							End Select
						Next
				End Select
				If FitType = modProbability.enumCurveFit.OneToOne Then
					FitStats = String.Format("Num Pts = {0}", Stats.NumPoints)
				Else
					FitStats = String.Format("Num Pts = {0}\nSlope = {1:N3}\nIntercept = {2:N3}\nCorr. Coef = {3:N3}", Stats.NumPoints, Stats.Slope, Stats.Intercept, Stats.CorrCoef)
				End If
			Else
				' Warning is suppressed in expert mode.
				If Not ExpertMode Then WarningMsg("Unable to compute least squares fit.")
				Exit Sub
			End If
		Catch ex As Exception
			ErrorMsg("", ex)
		End Try
	End Sub

	''' <summary>
	''' Ordinary least squares on transformed data: Power fits ln y against ln x, Exponential fits
	''' ln y against x, and Linear and OneToOne use the raw values. A second pass computes the
	''' correlation magnitude about the means. Returns False for non-positive values in a log fit,
	''' fewer than two points, or zero X or Y range.
	''' </summary>
	Friend Shared Function ComputeLeastSquares(SourceCurve As LineItem, FitType As modProbability.enumCurveFit, ByRef Stats As modProbability.structFitStats) As Boolean
		Try
			Stats.XMin = Double.MaxValue
			Stats.XMax = Double.MinValue
			Stats.YMin = Double.MaxValue
			Stats.YMax = Double.MinValue
			Dim sumx, sumx2, sumy, sumy2, sumxy As Double
			Stats.NumPoints = SourceCurve.NPts
			sumx = 0
			sumx2 = 0
			sumy = 0
			sumy2 = 0
			sumxy = 0
			For i As Integer = 0 To Stats.NumPoints - 1
				Dim x As Double = SourceCurve.Points(i).X
				Dim y As Double = SourceCurve.Points(i).Y
				' Ranges are taken from the raw values before any log transform, so callers draw
				' fits over the original X span.
				Stats.XMin = Math.Min(Stats.XMin, x)
				Stats.XMax = Math.Max(Stats.XMax, x)
				Stats.YMin = Math.Min(Stats.YMin, y)
				Stats.YMax = Math.Max(Stats.YMax, y)
				Select Case FitType
					Case modProbability.enumCurveFit.Power
						If x <= 0 Or y <= 0 Then
							ErrorMsg("Cannot fit logarithmic data to non-positive data")
							Return False
						Else
							x = Math.Log(x)
							y = Math.Log(y)
						End If
					Case modProbability.enumCurveFit.Exponential
						If y <= 0 Then
							ErrorMsg("Cannot fit logarithmic data to non-positive data")
							Return False
						Else
							y = Math.Log(y)
						End If
					Case modProbability.enumCurveFit.Linear
					Case modProbability.enumCurveFit.OneToOne
				End Select
				sumx += x
				sumx2 += x ^ 2
				sumy += y
				sumy2 += y ^ 2
				sumxy += x * y
				Application.DoEvents()
			Next
			' Slope = (Σxy − ΣxΣy/n)/(Σx² − (Σx)²/n) and Intercept = (Σy − bΣx)/n. Example: (1,2),
			' (2,4), (3,6) gives Σx 6, Σy 12, Σxy 28, Σx² 14, so slope (28 − 24)/(14 − 12) = 2 and
			' intercept 0.
			If Stats.NumPoints > 1 And Stats.YMax - Stats.YMin > 0 And Stats.XMax - Stats.XMin > 0 Then
				Stats.Slope = (sumxy - (sumx * sumy / Stats.NumPoints)) / (sumx2 - (sumx ^ 2 / Stats.NumPoints))
				Stats.Intercept = (sumy - (Stats.Slope * sumx)) / Stats.NumPoints
				' Means are of the transformed values, matching the sums they come from.
				Dim MeanX As Double = sumx / Stats.NumPoints
				Dim MeanY As Double = sumy / Stats.NumPoints
				sumx2 = 0 : sumy2 = 0 : sumxy = 0
				For i As Integer = 0 To Stats.NumPoints - 1
					Dim x As Double = SourceCurve.Points(i).X
					Dim y As Double = SourceCurve.Points(i).Y
					Select Case FitType
						Case modProbability.enumCurveFit.Linear
						Case modProbability.enumCurveFit.OneToOne
						Case modProbability.enumCurveFit.Power
							' No positivity check is needed here because the first pass already
							' returned False on non-positive input.
							x = Math.Log(x)
							y = Math.Log(y)
						Case modProbability.enumCurveFit.Exponential
							y = Math.Log(y)
					End Select
					sumx2 += (x - MeanX) ^ 2
					sumy2 += (y - MeanY) ^ 2
					sumxy += (x - MeanX) * (y - MeanY)
				Next
				' Abs reports a falling trend's correlation as a positive magnitude; the sign is
				' carried by Slope.
				Stats.CorrCoef = Math.Abs(sumxy / Math.Sqrt(sumx2 * sumy2))
				Return True
			Else
				Return False
			End If
		Catch ex As Exception
			ErrorMsg("", ex)
			Return False
		End Try
	End Function

#End Region

End Class
