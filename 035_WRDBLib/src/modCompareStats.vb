' Compares two sets of water-quality observations from the project database and writes the
' comparison into a new Excel workbook through COM interop. PerformAnalysis drives the run. It
' first calls AcquireData once per dataset, which queries and cleans the values, estimates
' non-detects by regression on normal scores, flags outliers on the log scale and fills a sheet
' for that dataset. It then builds a Summary Stats sheet with log-scale statistics, a two-group
' ANOVA F test and lognormal mean estimates, and has the three Plot routines chart blocks pasted
' onto that sheet and onto the dataset sheets. All routines share the module fields app and wkb,
' and every table goes through PasteTable as pipe- and angle-bracket-delimited text whose pasted
' selection later steps format. The charts find their data through fixed anchor cells, so the
' positions and order of the pasted tables must match what they read.
Imports System.Data.Common
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Excel
Imports WRDB.Lib.modCommon
Module modCompareStats
    Private Const Debugging As Boolean = True
    Friend XLName As String 'Excel workbook name

    ''' <summary>
    ''' Must already hold a running Excel instance when PerformAnalysis is called, because nothing
    ''' in this module creates it; every routine works through it, including the WorksheetFunction
    ''' calls that compute the statistics themselves.
    ''' </summary>
    Friend app As Excel.Application     'Excel application
    ''' <summary>
    ''' Set by PerformAnalysis to a new workbook and then shared by every other routine, which find
    ''' their sheets and charts by name inside it.
    ''' </summary>
    Friend wkb As Excel.Workbook        'Excel workbook

    ''' <summary>
    ''' One observation. Arrays of this type are used from index 1, and slot 0 keeps its default.
    ''' SampleNum is the observation's index in the array AcquireData fills, which lets the sorted
    ''' working copy write its results back to the right slot.
    ''' </summary>
    Private Structure DataType
        Dim SampleNum As Integer        'Sample #
        Dim PlottingProb As Double      'Plotting probability
        Dim NormalProb As Double        'Standard Normal Deviate
        Dim DateTime As DateTime
        ''' <summary>
        ''' Starts equal to DBValue, is scaled for non-detects and may be replaced by the regression
        ''' estimate; the statistics, fences and outlier tests all read this field rather than
        ''' DBValue.
        ''' </summary>
        Dim Value As Double             'Observed value for log-transformed
        Dim DBValue As Double           'Observed value from database
        Dim DL As Double
        Dim IsNonDetect As Boolean  'Non-detect
        ''' <summary>
        ''' Set by NewOutlierFound; flagged entries stay in the arrays but are left out of
        ''' CalcStats' count, sums, minimum and maximum.
        ''' </summary>
        Dim Outlier As Boolean          'Outlier
    End Structure
    ''' <summary>
    ''' Filled by CalcStats, once from log values into LogStats and once from raw values into Stats.
    ''' In the log version the mean, quantile, fence, CI and Cox fields are natural logs, so callers
    ''' apply Math.Exp before showing them as concentrations. The ArithEst fields are already
    ''' back-transformed, and they and the Cox fields are set only in the log version.
    ''' </summary>
    Private Structure StatType
        Dim Num As Integer          'Number of observations
        Dim NumOutliers As Integer  'Number of identified outliers
        Dim NumBDL As Integer       'Number of below detection limit observations
        Dim Mean As Double          'Mean
        Dim Median As Double        'Median
        Dim StDev As Double         'Standard deviation
        Dim CV As Double            'Coefficient of variation
        Dim Min As Double           'Minimum value
        Dim Max As Double           'Maximum value
        Dim Q10 As Double           'Decile 1
        Dim Q25 As Double           'Decile 2.5
        Dim Q75 As Double           'Decile 7.5
        Dim Q90 As Double           'Decile 9
        Dim IQR As Double           'Inter-quartile range
        Dim t95 As Double           'Student's t statistic at 95% confidence
        Dim StdError As Double      'Standard error
        Dim CI As Double            'Confidence interval
        Dim UCL As Double           'Upper confidence limit about the mean
        Dim LCL As Double           'Lower confidence limit about the mean
        Dim UFence As Double        'Upper outlier fence
        Dim LFence As Double        'Lower outlier fence
        Dim CoxUCL As Double        'Upper confidence limit using Land's H statistic method
        Dim CoxLCL As Double        'Lower confidence limit using Land's H statistic method
        Dim ArithEstMean As Double
        Dim ArithEstMedian As Double
        Dim ArithEstStDev As Double
        Dim ArithEstCV As Double
    End Structure
    ''' <summary>
    ''' Chooses what the Station_ID argument of AcquireData names: one station, a branch whose
    ''' stations are pooled, or an 8- or 12-character HUC prefix.
    ''' </summary>
    Friend Enum enumConsolidate
        StationID
        BranchID
        HUC8
        HUC12
    End Enum
    ''' <summary>
    ''' Performs EMC Analysis
    ''' </summary>
    Friend Function PerformAnalysis(ByVal XLName As String, _
                                    ByVal IncludeBDLs As Boolean, _
                                    ByVal Consolidate As enumConsolidate, _
                                    ByVal TableName1 As String, _
                                    ByVal Station_ID1 As String, _
                                    ByVal PCode1 As String, _
                                    ByVal CCode1 As String, _
                                    ByVal MinDate1 As Date, ByVal MaxDate1 As Date, _
                                    ByVal TableName2 As String, _
                                    ByVal Station_ID2 As String, _
                                    ByVal PCode2 As String, _
                                    ByVal CCode2 As String, _
                                    ByVal MinDate2 As Date, ByVal MaxDate2 As Date) As Boolean
        'EMC analysis.
        Dim Stats1 As StatType
        ' Stats1/Stats2 hold raw-value statistics and LogStats1/LogStats2 hold log-scale
        ' statistics; AcquireData fills all of them by reference.
        Dim LogStats1 As StatType
        Dim Stats2 As StatType, LogStats2 As StatType
        Dim IsFront As Boolean
        Dim Data As New DataObject
        ' Receive each dataset's records from AcquireData, with robust values and outlier flags
        ' already written back, and feed the ANOVA sums and the outlier lists.
        Dim DataType1() As DataType = Nothing, DataType2() As DataType = Nothing
        ' Running sums for the ANOVA: LHold and LHold2 sum ln(value), and RHold and RHold2 sum its
        ' square, for datasets 1 and 2.
        Dim LHold As Double
        Dim RHold As Double
        Dim LHold2 As Double
        Dim RHold2 As Double
        ' F-test probability; 999 marks an F statistic at or below zero, and since it exceeds 0.05
        ' it reads as no difference.
        Dim ProbF As Double

        Try
            Dim ws1 As Worksheet
            ' Each run starts a fresh workbook, so the name lookups below normally find nothing
            ' and create their sheets; Workbooks.Add also brings the default blank sheets that are
            ' deleted near the end.
            wkb = app.Workbooks.Add()
            ' Setting the Normal style changes the font of every cell not given another format.
            With wkb.Styles("Normal").Font
                .Name = "Arial Narrow"
                .Size = 9
            End With
            ' Both datasets must load before anything goes onto Summary Stats, because AcquireData
            ' creates the 'Dataset 1' and 'Dataset 2' sheets that the Plot routines insert charts
            ' before and read series from. A False return ends the run and leaves the workbook
            ' open as built so far.
            If Not AcquireData(TableName1, Consolidate, Station_ID1, PCode1, CCode1, MinDate1, MaxDate1, IncludeBDLs, "Dataset 1", DataType1, Stats1, LogStats1) Then Return False
            If Not AcquireData(TableName2, Consolidate, Station_ID2, PCode2, CCode2, MinDate2, MaxDate2, IncludeBDLs, "Dataset 2", DataType2, Stats2, LogStats2) Then Return False
            app.StatusBar = "Please wait, updating Summary Stats worksheet..."
            modWRDB.MainForm.WriteProgress("Please wait, updating Summary Stats worksheet...", ProgressBarStyle.Marquee, False)
            app.ScreenUpdating = False
            With wkb
                ' When the sheet is missing it is appended after the last worksheet, which puts it
                ' after the two dataset sheets.
                If ObjectContains(.Worksheets, "Summary Stats") Then
                    ws1 = .Worksheets("Summary Stats")
                Else
                    ws1 = .Worksheets.Add(After:=.Worksheets(.Worksheets.Count))
                End If
            End With
            With ws1
                .Name = "Summary Stats"
                .StandardWidth = 12
                .Activate()
                ' Header block at A1: row 1 is the title and rows 2 to 4 describe each dataset and
                ' the BDL option. The empty cells between pipes widen row 1 to nine columns, A to
                ' I, matching the merges below and the print width.
                Dim Str As String = "Summary Statistics||||||||<Dataset 1:|" & String.Format("Table={0}; Location ID={1}; PCode={2}; CCode={3}; Dates={4:d} to {5:d}", TableName1, Station_ID1, PCode1, CCode1, MinDate1, MaxDate1)
                Str &= "<Dataset 2:|" & String.Format("Table={0}; Location ID={1}; PCode={2}; CCode={3}; Dates={4:d} to {5:d}", TableName2, Station_ID2, PCode2, CCode2, MinDate2, MaxDate2)
                Str &= "<Criteria:|Include BDLs=" & IIf(IncludeBDLs, "Y", "N")
                If Not PasteTable(ws1, Str, "A1", True) Then Return False
                For iRow As Integer = 2 To 4
                    With .Range(.Cells(iRow, 2), .Cells(iRow, 9))
                        .Merge()
                        .HorizontalAlignment = Constants.xlLeft
                    End With
                Next

                ' One row comment for each statistic row of the next table, in the same order.
                ' PasteTable pairs them by position, so adding a statistic row means adding its
                ' comment at the same place.
                Dim Comments As String = "Total Number of values extracted from database|" & _
                    "Number of values identified as below detection limits (BDL)|" & _
                    "Number of values that are above or below the fence values and considered outliers from the distribution|" & _
                    "Average value of the log-transformed values|" & _
                    "Standard deviation of the log-transformed values|" & _
                    "Minimum value of the log-transformed values|" & _
                    "Maximum value of the log-transformed values|" & _
                    "Estimated 10th percentile value of the log-transformed distribution|" & _
                    "Estimated 25th percentile value of the log-transformed distribution (aka First Quartile)|" & _
                    "Estimated 75th percentile value of the log-transformed distribution (aka Third Quartile)|" & _
                    "Estimated 90th percentile value of the log-transformed distribution|" & _
                    "Inner-quartile range: difference between the 25th and 75th percentiles of the log-transformed distribution|" & _
                    "Student's t at an alpha of 5%|" & _
                    "Standard error of estimate|" & _
                    "95% confidence interval about the mean (Q50) value of the log-transformed distribution|" & _
                    "Mean value of the log-transformed values minus the 95% CI value|" & _
                    "Mean value of the log-transformed values plus the 95% CI value|" & _
                    "Lower bounds for outliers (Q25 - 1.5 IQR)|" & _
                    "Upper bounds for outliers (Q75 + 1.5 IQR)"

                ' Log-scale statistics table at A9: title in row 9, column headers in row 10, and
                ' the nineteen statistic rows in 11 to 29.
                Str = "Statistics for Log-transformed Data:<Statistic|Dataset 1|Dataset 2" & _
                    "<Data Count|" & LogStats1.Num & "|" & LogStats2.Num & _
                    "<# BDL|" & LogStats1.NumBDL & "|" & LogStats2.NumBDL & _
                    "<# Outliers|" & LogStats1.NumOutliers & "|" & LogStats2.NumOutliers & _
                    "<Mean|" & LogStats1.Mean & "|" & LogStats2.Mean & _
                    "<Std Dev|" & LogStats1.StDev & "|" & LogStats2.StDev & _
                    "<Minimum|" & LogStats1.Min & "|" & LogStats2.Min & _
                    "<Maximum|" & LogStats1.Max & "|" & LogStats2.Max & _
                    "<Q10|" & LogStats1.Q10 & "|" & LogStats2.Q10 & _
                    "<Q25|" & LogStats1.Q25 & "|" & LogStats2.Q25 & _
                    "<Q75|" & LogStats1.Q75 & "|" & LogStats2.Q75 & _
                    "<Q90|" & LogStats1.Q90 & "|" & LogStats2.Q90 & _
                    "<IQR|" & LogStats1.IQR & "|" & LogStats2.IQR & _
                    "<95% t|" & LogStats1.t95 & "|" & LogStats2.t95 & _
                    "<Std Error|" & LogStats1.StdError & "|" & LogStats2.StdError & _
                    "<95% CI|" & LogStats1.CI & "|" & LogStats2.CI & _
                    "<Lower CL|" & LogStats1.LCL & "|" & LogStats2.LCL & _
                    "<Upper CL|" & LogStats1.UCL & "|" & LogStats2.UCL & _
                    "<Lower Fence|" & LogStats1.LFence & "|" & LogStats2.LFence & _
                    "<Upper Fence|" & LogStats1.UFence & "|" & LogStats2.UFence
                If Not PasteTable(ws1, Str, "A9", True, True, True, "Statistical summary of the dataset distributions", "|Dataset 1 statistics|Dataset 2 statistics", Comments) Then Return False
                ' After PasteTable the selection is the pasted block, and ranges taken from it
                ' count from its top-left cell. Block rows 3 to 5, columns 2 and 3, are the three
                ' counts, which get General format in place of the 0.000 that PasteTable applies.
                app.ActiveWindow.RangeSelection.Range(.Cells(3, 2), .Cells(5, 3)).NumberFormat = "General"
                ' Sums of logs (LHold) and squared logs (RHold) over values not flagged as
                ' outliers, the same values counted in Stats1.Num, each value floored at 0.00001
                ' before the log.
                For iRow As Integer = 1 To UBound(DataType1)
                    With DataType1(iRow)
                        If Not (.Outlier) Then
                            LHold += Math.Log(Max(.Value, 0.00001))
                            RHold += (Math.Log(Max(.Value, 0.00001))) ^ 2
                        End If
                    End With
                Next
                For iRow As Integer = 1 To UBound(DataType2)
                    With DataType2(iRow)
                        If Not (.Outlier) Then
                            LHold2 += Math.Log(Max(.Value, 0.00001))
                            RHold2 += (Math.Log(Max(.Value, 0.00001))) ^ 2
                        End If
                    End With
                Next
                ' Two-group ANOVA arithmetic under these names: SSW is the raw sum of squared logs
                ' over both datasets, SSB and SSA are the corrected sums of squares within
                ' datasets 1 and 2, TSS is the corrected total, and SSWin is what remains for the
                ' difference between the datasets. Example: logs 1,3 and 2,4 give RHold 10, RHold2
                ' 20, SSW 30, SSB 10 − 16/2 = 2, SSA 20 − 36/2 = 2, TSS 30 − 100/4 = 5 and SSWin
                ' 1.
                Dim SSW As Double = RHold + RHold2
                Dim SSB As Double = RHold - LHold ^ 2 / Stats1.Num
                Dim SSA As Double = RHold2 - LHold2 ^ 2 / Stats2.Num
                Dim TSS As Double = SSW - (LHold + LHold2) ^ 2 / (Stats1.Num + Stats2.Num)
                Dim SSWin As Double = TSS - (SSA + SSB)
                ' Within-group degrees of freedom, n1 + n2 − 2. The IIf guards below divide by
                ' 0.0001 in place of zero when there are only two values in all or when MSA is
                ' zero.
                Dim DFTotal As Integer = Stats1.Num + Stats2.Num - 2
                ' MSA is the within-group mean square, and MST is the F statistic: SSWin over 1
                ' degree of freedom divided by MSA. Continuing the example, MSA = 4/2 = 2 and MST
                ' = 1/2 = 0.5.
                Dim MSA As Double = (SSA + SSB) / IIf(DFTotal = 0, 0.0001, DFTotal)
                Dim MST As Double = (SSWin) / IIf(MSA = 0, 0.0001, MSA)
                ' An F at or below zero skips FDist and takes the 999 marker. A failed FDist call
                ' gives 0, which the verdict below reports as a difference in means.
                If MST <= 0 Then
                    ProbF = 999
                Else
                    Try
                        ' Upper-tail probability of F with 1 and DFTotal degrees of freedom.
                        ProbF = app.WorksheetFunction.FDist(MST, 1, IIf(DFTotal = 0, 1, DFTotal))
                    Catch ex As Exception
                        ProbF = 0
                    End Try
                End If
                ' ANOVA table at F9, rows 9 to 13. Overall Mean weights the two log means by their
                ' counts, which equals the mean log over all non-outlier values of both datasets.
                Str = "ANOVA|LN(Dataset 1)|LN(Dataset 2)|All<Sum|" & LHold & "|" & LHold2 & "|" & LHold + LHold2 & "<Sum^2|" & RHold & "|" & RHold2 & "|" & SSW & "<Sum Sq.|" & SSB & "|" & SSA & "<Overall Mean|" & ((LogStats1.Mean * LogStats1.Num + LogStats2.Mean * LogStats2.Num) / (LogStats1.Num + LogStats2.Num))
                If Not PasteTable(ws1, Str, "F9", True, True, False, , "Analysis of Variance Table: a parametric test used to determine whether the log-transformed mean from dataset 1 is equal to that of dataset 2|Statistics for log-transformed dataset 1|Statistics for log-transformed dataset 2|Statistics for all data together", "Sum of log-transformed data|Square of sum|Sum of squares|Mean of dataset 1 and dataset 2 log-transformed data together") Then Return False
                ' Continuation at F14. The verdict text sits in column 3 of the F row, and 'FAILS'
                ' is chosen only when P exceeds 0.05, so the 999 marker always reads as no
                ' difference.
                Str = "Source|SS|df|MS<Btwn groups|" & _
                    TSS - (SSB + SSA) & "|1|" & SSWin & _
                    "<Wthn groups|" & SSB + SSA & _
                    "|" & DFTotal & _
                    "|" & MSA & "<Total|" & TSS & "<F|" & MST & "|" & IIf(ProbF > 0.05, "FAILS: NO DIFFERENCE IN MEANS", "PASS: MEANS ARE DIFFERENT") & "<" & "P|" & ProbF & "<"
                If Not PasteTable(ws1, Str, "F14", True, True, False, , "Analysis of Variance Table (continued): a parametric test used to determine whether the log-transformed mean value of dataset 1 is equal to that of dataset 2|Sum of squares|Degrees of freedom|Mean sum of squares", "Statistics between dataset 1 and dataset 2 series|Statistics within each series|Total sum of squares|Computed F statistic to evaluate if means are different = MS Between/MS Within|Probability that the dataset 1 and 2 distributions have the same mean value (statistically)") Then Return False
                ' Relative to F14, block rows 5 to 6 and columns 3 to 4 are the verdict cell and
                ' its neighbours on the F and P rows. Merging them gives one centred label. Its
                ' colour comes from the two conditional formats, which match the exact label text,
                ' so rewording the label means changing both places.
                With app.ActiveWindow.RangeSelection.Range(.Cells(5, 3), .Cells(6, 4))
                    .Merge()
                    .HorizontalAlignment = Constants.xlCenter
                    .VerticalAlignment = Constants.xlCenter
                    .Font.Bold = True
                    .WrapText = True
                    ' Colours are converted to the OLE colour numbers that Excel's Color
                    ' properties take.
                    .FormatConditions.Add(Type:=XlFormatConditionType.xlCellValue, Operator:=XlFormatConditionOperator.xlEqual, Formula1:="PASS: MEANS ARE DIFFERENT").Font.Color = ColorTranslator.ToOle(System.Drawing.Color.Lime)
                    .FormatConditions.Add(Type:=XlFormatConditionType.xlCellValue, Operator:=XlFormatConditionOperator.xlEqual, Formula1:="FAILS: NO DIFFERENCE IN MEANS").Font.Color = ColorTranslator.ToOle(System.Drawing.Color.Red)
                End With

                ' Lognormal comparison table at F22. The Cox limits are stored as logs and
                ' exponentiated here. The three difference rows are fractions of the dataset 1
                ' figure: estimated means 10 and 7 give (10 − 7)/10 = 0.3, which the format set
                ' below shows as 30.0%.
                Str = "Effluent Probability Method<||Dataset 1|Dataset 2" & _
                    "<Arithmetic Est. of Mean:||" & LogStats1.ArithEstMean & "|" & LogStats2.ArithEstMean & _
                    "<Modified Cox 95% UCL:||" & Math.Exp(LogStats1.CoxUCL) & "|" & Math.Exp(LogStats2.CoxUCL) & _
                    "<Modified Cox 95% LCL:||" & Math.Exp(LogStats1.CoxLCL) & "|" & Math.Exp(LogStats2.CoxLCL) & _
                    "<Average Difference:|||" & (LogStats1.ArithEstMean - LogStats2.ArithEstMean) / LogStats1.ArithEstMean & _
                    "<Max. Diff. (Dataset 1 UCL - Dataset 2 LCL):|||" & (Math.Exp(LogStats1.CoxUCL) - Math.Exp(LogStats2.CoxLCL)) / Math.Exp(LogStats1.CoxUCL) & _
                    "<Min. Diff. (Dataset 1 LCL - Dataset 2 UCL):|||" & (Math.Exp(LogStats1.CoxLCL) - Math.Exp(LogStats2.CoxUCL)) / Math.Exp(LogStats1.CoxLCL)
                If Not PasteTable(ws1, Str, "F22", True, True, True, "This table compares the dataset 1 and 2 distributions as independent and ignores any timing or correlation between the two.", "||Dataset 1 statistics|Dataset 2 statistics", "Estimate of the arithmetic mean value (assuming a log-normal distribution)|Upper 95% confidence limit about the estimated mean (using the Modified Cox method)|Lower 95% confidence limit about the estimated mean (using the Modified Cox method)|Estimated average percent reduction|Upper limit of estimated average percent reduction.|Lower limit of estimated average percent reduction.") Then Return False
                ' Relative to F22, block rows 2 to 5 have their label merged over columns 1 and 2.
                ' Rows 6 to 8, whose values sit one column further right, are merged over columns
                ' 1 to 3, and column 4 of those rows holds the fractions.
                With app.ActiveWindow.RangeSelection
                    For ICol As Integer = 1 To 7
                        With .Range(ws1.Cells(ICol + 1, 1), ws1.Cells(ICol + 1, IIf(ICol <= 4, 2, 3)))
                            .Merge()
                            .HorizontalAlignment = Constants.xlRight
                        End With
                    Next
                    .Range(ws1.Cells(6, 4), ws1.Cells(8, 4)).NumberFormat = "0.0%"
                End With

                'Normal probability table
                Dim PlottingProb1 As Double = 1 / (Stats1.Num + 1)       'Plotting probability for non-BDL
                ' The two plotting positions 1/(n+1) and n/(n+1) are the lowest and highest ranks
                ' that AcquireData assigns, so the fit line spans the plotted points. With n = 9
                ' they are 0.1 and 0.9, whose standard normal deviates are about −1.28 and 1.28.
                Dim PlottingProb12 As Double = Stats1.Num / (Stats1.Num + 1)       'Plotting probability for non-BDL
                Dim PlottingProb2 As Double = 1 / (Stats2.Num + 1)       'Plotting probability for non-BDL
                Dim PlottingProb22 As Double = Stats2.Num / (Stats2.Num + 1)       'Plotting probability for non-BDL
                ' Fit-line table at A53, rows 53 to 56. Each data row gives, for each dataset, a
                ' concentration (the exponential of the fitted log quantile) and its deviate.
                ' PlotLogProbability reads block rows 3 and 4 of this region.
                Str = "Probability Plots<Dataset 1 Val|Dataset 1 SD|Dataset 2 Val|Dataset 2 SD<" & _
                        Exp_NormInv(PlottingProb1, LogStats1.Mean, LogStats1.StDev) & "|" & _
                        app.WorksheetFunction.NormSInv(PlottingProb1) & "|" & _
                        Exp_NormInv(PlottingProb2, LogStats2.Mean, LogStats2.StDev) & "|" & _
                        app.WorksheetFunction.NormSInv(PlottingProb2) & "<" & _
                        Exp_NormInv(PlottingProb12, LogStats1.Mean, LogStats1.StDev) & "|" & _
                        app.WorksheetFunction.NormSInv(PlottingProb12) & "|" & _
                        Exp_NormInv(PlottingProb22, LogStats2.Mean, LogStats2.StDev) & "|" & _
                        app.WorksheetFunction.NormSInv(PlottingProb22) & "<"
                If Not PasteTable(ws1, Str, "A53", False, True, True, "Data used to plot 'best fit' line in the Probability chart (based on method of moments)") Then Return False

                'Box and Whisker table
                Str = "Box and Whisker Plots<Dataset 1 X|Dataset 1 Y|Dataset 2 X|Dataset 2 Y<" & _
                        "0.8|" & Math.Exp(LogStats1.Q75) & "|1.8|" & Math.Exp(LogStats2.Q75) & "<" & _
                        "1.2|" & Math.Exp(LogStats1.Q75) & "|2.2|" & Math.Exp(LogStats2.Q75) & "<" & _
                        "1.2|" & Math.Exp(LogStats1.UCL) & "|2.2|" & Math.Exp(LogStats2.UCL) & "<" & _
                        "1.1|" & Math.Exp(LogStats1.Mean) & "|2.1|" & Math.Exp(LogStats2.Mean) & "<" & _
                        "1.2|" & Math.Exp(LogStats1.LCL) & "|2.2|" & Math.Exp(LogStats2.LCL) & "<" & _
                        "1.2|" & Math.Exp(LogStats1.Q25) & "|2.2|" & Math.Exp(LogStats2.Q25) & "<" & _
                        "0.8|" & Math.Exp(LogStats1.Q25) & "|1.8|" & Math.Exp(LogStats2.Q25) & "<" & _
                        "0.8|" & Math.Exp(LogStats1.LCL) & "|1.8|" & Math.Exp(LogStats2.LCL) & "<" & _
                        "0.9|" & Math.Exp(LogStats1.Mean) & "|1.9|" & Math.Exp(LogStats2.Mean) & "<" & _
                        "0.8|" & Math.Exp(LogStats1.UCL) & "|1.8|" & Math.Exp(LogStats2.UCL) & "<" & _
                        "0.8|" & Math.Exp(LogStats1.Q75) & "|1.8|" & Math.Exp(LogStats2.Q75)
                ' Box data at A58, rows 58 to 70. The eleven points per dataset trace a closed
                ' notched box centred at x = 1, and at x = 2 for dataset 2: across the top at Q75
                ' from 0.8 to 1.2, down to the UCL, in to the mean at 1.1, out to the LCL, down to
                ' Q25, back across to 0.8, then up the left side the same way to close at Q75. The
                ' blank row after each block keeps CurrentRegion from joining neighbouring tables.
                If Not PasteTable(ws1, Str, "A58", False, True, True, "Data used to plot the notched body outlines on the Box & Whisker chart") Then Return False

                'Fence
                Str = "Fences:<Dataset 1 X|Dataset 1 Y|Dataset 2 X|Dataset 2 Y" & _
                        "<1|" & Math.Exp(LogStats1.UFence) & "|2|" & Math.Exp(LogStats2.UFence) & _
                        "<1|" & Math.Exp(LogStats1.LFence) & "|2|" & Math.Exp(LogStats2.LFence)
                ' Fence block at A72: rows 74 and 75 hold the upper and lower fences converted
                ' back from logs, and the chart joins them into one vertical line per dataset at x
                ' = 1 and x = 2.
                If Not PasteTable(ws1, Str, "A72", False, True, True, "Data used to plot the upper and lower fence lines on the Box & Whisker chart") Then Return False

                'Dataset 1 Outliers
                Dim sHold As New Text.StringBuilder("Dataset 1 Outliers:<Dataset 1 X|Dataset 1 Y<")
                For iRow As Integer = 1 To UBound(DataType1)
                    With DataType1(iRow)
                        If .Outlier Then
                            sHold.Append("1|" & .Value & "<")
                        End If
                    End With
                Next
                If Not PasteTable(ws1, sHold.ToString, "A77", False, True, True, "Data used to plot the identified outlier values for Dataset 1 in the Box & Whisker chart") Then Return False

                'Dataset 2 Outliers
                sHold = New Text.StringBuilder("Dataset 2 Outliers:<Dataset 2 X|Dataset 2 Y<")
                For iRow As Integer = 1 To UBound(DataType2)
                    With DataType2(iRow)
                        If .Outlier Then
                            sHold.Append("2|" & .Value & "<")
                        End If
                    End With
                Next
                If Not PasteTable(ws1, sHold.ToString, "C77", False, True, True, "Data used to plot the identified outlier values for Dataset 1 in the Box & Whisker chart") Then Return False

                'Box & Whisker plot
                Dim Units As String = ""
                ' The charts must come after all Summary Stats tables are pasted, because their
                ' series are bound to those cells; each chart sheet is inserted just before
                ' 'Dataset 1'.
                PlotBoxWhisker(Station_ID1, Station_ID2, PCode1, PCode2, Units)

                'Probability plot
                PlotLogProbability(Station_ID1, Station_ID2, PCode1, PCode2, Units)

                'Time series
                PlotTimeSeries(Station_ID1, Station_ID2, PCode1, PCode2, Units)

                'Page setup for table
                With .PageSetup
                    .Orientation = XlPageOrientation.xlPortrait
                    ' The printed page covers the header, statistics, ANOVA and comparison tables;
                    ' the chart data blocks from row 53 down fall outside it.
                    .PrintArea = "A1:I42"
                    .PrintHeadings = False
                    .CenterHorizontally = True
                    .FooterMargin = app.InchesToPoints(0.5)
                    ' Footer codes: &07 sets 7-point type, &D and &T print the date and time, &F
                    ' the file name and &A the sheet name.
                    .LeftFooter = "&07WRDB Version " & My.Application.Info.Version.ToString
                    .CenterFooter = "&07&D &T"
                    .RightFooter = "&07&F [&A]"
                End With
            End With

            'Delete extra worksheets
            app.DisplayAlerts = False
            ' Removes the default blank sheets that came with the workbook. The Like pattern needs
            ' exactly one character after 'Sheet', so a name such as 'Sheet10' is kept.
            For Each ws1 In wkb.Worksheets
                If ws1.Name Like "Sheet?" Then ws1.Delete()
            Next
            app.DisplayAlerts = True

            ' At this point the order is the Box & Whisker, Probability and Time Series charts,
            ' then Dataset 1, Dataset 2 and Summary Stats. Moving Summary Stats before the Box &
            ' Whisker chart makes it the first sheet, and it is left active with A1 selected.
            If Not IsFront Then
                With wkb.Worksheets("Summary Stats")
                    .Move(before:=wkb.Charts("Box & Whisker"))
                    .Range("A1").Select()
                    .Activate()
                End With
            End If

            Return True

        Catch ex As Exception
            ' Any failure is reported and returns False; the Finally block still restores screen
            ' updating and the status bar and ends the progress display.
            ErrorMsg("", ex)
            Return False
        Finally
            ' Setting StatusBar to False hands the status bar back to Excel.
            app.ScreenUpdating = True : app.StatusBar = False : modWRDB.MainForm.ProgressComplete()
        End Try
    End Function
    ''' <summary>
    ''' Returns the concentration at a given probability for a lognormal distribution described by
    ''' its log mean and log standard deviation. With StDev 0 the same exp(Mean) comes back for
    ''' every probability; for example, Mean = ln 5 gives 5. Any other failure is reported and the
    ''' default 0 is returned.
    ''' </summary>
    Private Function Exp_NormInv(ByRef Probability As Double, ByRef Mean As Double, ByRef StDev As Double) As Double
        'Have this fx just in case the stdev is 0 (i.e., everything is 1 number)
        Try
            If StDev = 0 Then
                Exp_NormInv = Math.Exp(Mean)
            Else
                Exp_NormInv = Math.Exp(app.WorksheetFunction.NormInv(Probability, Mean, StDev))
            End If
        Catch ex As Exception
            ErrorMsg("", ex)
        End Try

    End Function
    ''' <summary>
    ''' Plots the Box & Whisker Plots
    ''' </summary>
    ''' <param name="Station_ID1">Dataset 1 ID</param>
    ''' <param name="Station_ID2">Dataset 2 ID</param>
    ''' <param name="PCode1">Dataset 1 PCode</param>
    ''' <param name="PCode2">Dataset 2 PCode</param>
    ''' <param name="Units">Units for Exceedence Value</param>
    Private Sub PlotBoxWhisker(ByVal Station_ID1 As String, ByVal Station_ID2 As String, _
                               ByVal PCode1 As String, ByVal PCode2 As String, _
                               Optional ByRef Units As String = "")
        ' Chart sheet name; ObjectContains looks it up so that a later call reuses the chart
        ' instead of adding another one.
        Const CHTITLE3 As String = "Box & Whisker"
        Dim ch As Chart
        Dim ser As Series
        Dim rSource As Range, iSeries As Integer
        Try
            ' Screen updating is switched on just long enough for the new status text to appear,
            ' then off again while the chart is built.
            app.ScreenUpdating = True : app.StatusBar = "Please wait, plotting box & whisker..."
            modWRDB.MainForm.WriteProgress("Please wait, plotting box & whisker...", ProgressBarStyle.Marquee, False)
            app.ScreenUpdating = False

            'Create new chart if doesn't exist already
            With wkb
                If ObjectContains(wkb.Charts, CHTITLE3) Then
                    ch = .Charts(CHTITLE3)
                Else
                    ' New chart sheets go just before 'Dataset 1', so AcquireData must have
                    ' created that sheet first; otherwise the lookup throws and the routine ends
                    ' in its handler.
                    ch = .Charts.Add(Before:=.Worksheets("Dataset 1"))
                End If
            End With
            With ch
                .Name = CHTITLE3
                ' Scatter lines without markers join the eleven outline points in order, which
                ' draws each box.
                .ChartType = XlChartType.xlXYScatterLinesNoMarkers
                .SizeWithWindow = True
                .HasLegend = False
                .Activate()

                'Add Box & Whisker
                rSource = wkb.Worksheets("Summary Stats").Range("A58").CurrentRegion
                ' Ranges inside the A58 region count from A58, so A3:A13 means sheet rows 60 to
                ' 70, the eleven outline points.
                ser = .SeriesCollection.NewSeries
                ser.Name = "Dataset 1"
                ser.XValues = rSource.Range("A3:A13")
                ser.Values = rSource.Range("B3:B13")
                ser.Border.Color = ColorTranslator.ToOle(Color.Black)
                ser.Border.Weight = 3

                ser = .SeriesCollection.NewSeries
                ser.Name = "Dataset 2"
                ser.XValues = rSource.Range("C3:C13")
                ser.Values = rSource.Range("D3:D13")
                ser.Border.Color = ColorTranslator.ToOle(Color.Blue)
                ser.Border.Weight = 3
                ser.Border.LineStyle = XlLineStyle.xlDash

                'Add outlier fence plot points
                rSource = wkb.Worksheets("Summary Stats").Range("A72").CurrentRegion
                ' Fence series: its two points, one upper and one lower fence, are drawn as dash
                ' markers joined by a line.
                ser = .SeriesCollection.NewSeries
                ser.Name = "InBWFence"
                ser.XValues = rSource.Range("A3:A4")
                ser.Values = rSource.Range("B3:B4")
                ser.Border.Color = ColorTranslator.ToOle(Color.Black)
                ser.Border.Weight = 3
                ser.ChartType = XlChartType.xlXYScatterLines
                ser.MarkerStyle = XlMarkerStyle.xlMarkerStyleDash
                ser.MarkerSize = 8
                ser.MarkerBackgroundColorIndex = XlColorIndex.xlColorIndexNone
                ser.MarkerForegroundColor = ColorTranslator.ToOle(Color.Black)

                ser = .SeriesCollection.NewSeries
                ser.Name = "OutBWFence"
                ser.XValues = rSource.Range("C3:C4")
                ser.Values = rSource.Range("D3:D4")
                ser.Border.Color = ColorTranslator.ToOle(Color.Blue)
                ser.Border.Weight = 3
                ser.Border.LineStyle = XlLineStyle.xlDash
                ser.ChartType = XlChartType.xlXYScatterLines
                ser.MarkerStyle = XlMarkerStyle.xlMarkerStyleDash
                ser.MarkerSize = 8
                ser.MarkerBackgroundColorIndex = XlColorIndex.xlColorIndexNone
                ser.MarkerForegroundColor = ColorTranslator.ToOle(Color.Black)

                'Add outlier markers
                rSource = wkb.Worksheets("Summary Stats").Range("A77").CurrentRegion
                ' _Default is the cell's value, which is Nothing for an empty cell, so an outlier
                ' series is added only when that dataset has at least one outlier.
                If rSource.Range("A3")._Default IsNot Nothing Then
                    ser = .SeriesCollection.NewSeries
                    ser.Name = "InBWOutliers"
                    ser.XValues = rSource.Range("A3:A10")
                    ser.Values = rSource.Range("B3:B10")
                    ser.ChartType = XlChartType.xlXYScatter
                    ser.MarkerStyle = 8
                    ser.MarkerSize = 8
                    ser.MarkerBackgroundColor = ColorTranslator.ToOle(Color.Red)
                    ser.MarkerForegroundColor = ColorTranslator.ToOle(Color.Red)
                End If
                If rSource.Range("C3")._Default IsNot Nothing Then
                    ser = .SeriesCollection.NewSeries
                    ser.Name = "OutBWOutliers"
                    ser.XValues = rSource.Range("C3:C10")
                    ser.Values = rSource.Range("D3:D10")
                    ser.ChartType = XlChartType.xlXYScatter
                    ser.MarkerStyle = 8
                    ser.MarkerSize = 8
                    ser.MarkerBackgroundColor = ColorTranslator.ToOle(Color.Red)
                    ser.MarkerForegroundColor = ColorTranslator.ToOle(Color.Red)
                End If

                'Format x-axis
                With CType(.Axes(XlAxisType.xlCategory), Axis)
                    .HasTitle = False
                    .HasMajorGridlines = False
                    .HasMajorGridlines = False
                    .MajorTickMark = Constants.xlNone
                    .MinorTickMark = Constants.xlNone
                    .TickLabelPosition = Constants.xlNone
                    ' With the boxes centred at 1 and 2, a range of 0.5 to 2.5 leaves half a unit
                    ' of margin on each side; the x positions only place the boxes, so their tick
                    ' labels are hidden.
                    .MinimumScale = 0.5
                    .MaximumScale = 2.5
                End With

                'Format y-axis
                With CType(.Axes(XlAxisType.xlValue), Axis)
                    .HasTitle = True
                    .AxisTitle.Caption = "Event Mean Concentration" & IIf(Units = "", "", " (" & Units & ")")
                    .HasMajorGridlines = True
                    .HasMinorGridlines = True
                    .HasDisplayUnitLabel = True
                    .TickLabels.NumberFormat = "General"
                    ' The log scale matches the exponentiated log statistics plotted on it.
                    .ScaleType = XlScaleType.xlScaleLogarithmic
                    .MajorGridlines.Border.LineStyle = XlLineStyle.xlContinuous
                    .MinorGridlines.Border.LineStyle = XlLineStyle.xlDot
                End With

                'Add and format chart title
                .HasTitle = True
                .ChartTitle.Text = StringFormat("Dataset 1: Location ID={0}; PCode={1}\nDataset 2: Location ID={2}; PCode={3}", Station_ID1, PCode1, Station_ID2, PCode2)
                .ChartTitle.Font.Bold = True
                .ChartTitle.Font.Size = 12

                'Add presentation options
                .HasLegend = True
                .Legend.Position = XlLegendPosition.xlLegendPositionTop
                ' Removes the first legend entry, then deletes from the last entry down to the
                ' third, so each deletion does not shift the indices still to be visited.
                .Legend.LegendEntries(1).Delete()
                For iSeries = .Legend.LegendEntries.count To 3 Step -1
                    .Legend.LegendEntries(iSeries).Delete()
                Next

                'Page setup for chart
                .Deselect()
                With .PageSetup
                    .Orientation = XlPageOrientation.xlLandscape
                    .ChartSize = XlObjectSize.xlFitToPage
                    .LeftMargin = app.InchesToPoints(0.5)
                    .RightMargin = app.InchesToPoints(0.5)
                    .TopMargin = app.InchesToPoints(0.5)
                    .BottomMargin = app.InchesToPoints(0.75)
                    .FooterMargin = app.InchesToPoints(0.5)
                    .LeftFooter = "&07WRDB Version " & My.Application.Info.Version.ToString
                    .CenterFooter = "&07&D &T"
                    .RightFooter = "&07&F [&A]"
                End With
            End With
        Catch ex As Exception
            ErrorMsg("", ex)
        End Try

    End Sub
    ''' <summary>
    ''' Plots each dataset's robust values against their standard normal deviates on a log
    ''' concentration axis, and adds the two-point fit lines from the A53 block on Summary Stats.
    ''' The chart is reused by name and cleared of its series first, so a rerun does not stack
    ''' duplicates.
    ''' </summary>
    Private Sub PlotLogProbability(ByVal Station_ID1 As String, ByVal Station_ID2 As String, _
                                     ByVal PCode1 As String, ByVal PCode2 As String, _
                                    Optional ByRef Units As String = "")

        Dim ch As Chart, ser As Series, rSource As Range
        Const CHTITLE1 As String = "Probability"
        Try

            app.ScreenUpdating = True : app.StatusBar = "Please wait, plotting log-probability..."
            modWRDB.MainForm.WriteProgress("Please wait, plotting log-probability...", ProgressBarStyle.Marquee, False)
            app.ScreenUpdating = False

            'Create new chart if doesn't exist already
            With wkb
                If ObjectContains(wkb.Charts, CHTITLE1) Then
                    ch = .Charts(CHTITLE1)
                Else
                    ch = .Charts.Add(Before:=.Worksheets("Dataset 1"))
                End If
            End With
            With ch
                .Name = CHTITLE1
                .ChartType = XlChartType.xlXYScatter
                .SizeWithWindow = True
                .DisplayBlanksAs = XlDisplayBlanksAs.xlZero

                'Delete all series
                For Each ser In .SeriesCollection
                    ser.Delete()
                Next

                .Activate()

                'Add dataset series
                ser = .SeriesCollection.NewSeries
                rSource = wkb.Worksheets("Dataset 1").Range("A29").CurrentRegion
                ser.Name = "Dataset 1"
                ser.Values = rSource.Range("F3:F" & rSource.Rows.Count)
                ser.XValues = rSource.Range("I3:I" & rSource.Rows.Count)
                ser.ChartType = XlChartType.xlXYScatter
                ser.MarkerStyle = XlMarkerStyle.xlMarkerStyleDiamond
                ser.MarkerSize = 8
                ser.MarkerBackgroundColor = ColorTranslator.ToOle(Color.Black)
                ser.MarkerForegroundColor = ColorTranslator.ToOle(Color.Black)

                ser = .SeriesCollection.NewSeries
                rSource = wkb.Worksheets("Dataset 2").Range("A29").CurrentRegion
                ser.Name = "Dataset 2"
                ser.Values = rSource.Range("F3:F" & rSource.Rows.Count)
                ser.XValues = rSource.Range("I3:I" & rSource.Rows.Count)
                ser.MarkerStyle = XlMarkerStyle.xlMarkerStyleX
                ser.MarkerSize = 8
                ser.MarkerBackgroundColorIndex = XlColorIndex.xlColorIndexNone
                ser.MarkerForegroundColor = ColorTranslator.ToOle(Color.Black)

                'Add best fit line for dataset 1 and dataset 2
                ser = .SeriesCollection.NewSeries
                ' Values come from A3:A4 and XValues from B3:B4 of the fit block, so concentration
                ' is plotted against deviate, the same orientation as the data series.
                rSource = wkb.Worksheets("Summary Stats").Range("A53").CurrentRegion
                ser.Name = "Dataset 1 Fit"
                ser.Values = rSource.Range("A3:A4")
                ser.XValues = rSource.Range("B3:B4")
                ser.ChartType = XlChartType.xlXYScatterLinesNoMarkers
                With ser.Border
                    .Color = ColorTranslator.ToOle(Color.Black)
                    .LineStyle = XlLineStyle.xlContinuous
                    .Weight = XlBorderWeight.xlMedium
                End With

                ser = .SeriesCollection.NewSeries
                ser.Name = "Dataset 2 Fit"
                ser.Values = rSource.Range("C3:C4")
                ser.XValues = rSource.Range("D3:D4")
                ser.ChartType = XlChartType.xlXYScatterLinesNoMarkers
                With ser.Border
                    .Color = ColorTranslator.ToOle(Color.Black)
                    .LineStyle = XlLineStyle.xlDash
                    .Weight = XlBorderWeight.xlMedium
                End With

                'Format y-axis
                With CType(.Axes(XlAxisType.xlValue), Axis)
                    .HasTitle = True
                    .AxisTitle.Caption = "Event Mean Concentration" & IIf(Units = "", "", " (" & Units & ")")
                    .HasMajorGridlines = True
                    .HasMinorGridlines = True
                    .HasDisplayUnitLabel = True
                    .TickLabels.NumberFormat = "General"
                    .ScaleType = XlScaleType.xlScaleLogarithmic
                    .MajorGridlines.Border.LineStyle = XlLineStyle.xlContinuous
                    .MinorGridlines.Border.LineStyle = XlLineStyle.xlDot
                    ' Crossing at the minimum puts the other axis along the chart's edge rather
                    ' than at a value of 1 or a deviate of 0.
                    .CrossesAt = .MinimumScale
                End With

                With CType(.Axes(XlAxisType.xlCategory), Axis)
                    .HasTitle = True
                    .AxisTitle.Caption = "Standard Normal Deviate"
                    .HasMajorGridlines = True
                    .HasMinorGridlines = False
                    .HasDisplayUnitLabel = True
                    .TickLabels.NumberFormat = "General"
                    .ScaleType = XlScaleType.xlScaleLinear
                    .MajorGridlines.Border.LineStyle = XlLineStyle.xlContinuous
                    .CrossesAt = .MinimumScale
                End With

                .HasTitle = True
                .ChartTitle.Text = StringFormat("Dataset 1: Location ID={0}; PCode={1}\nDataset 2: Location ID={2}; PCode={3}", Station_ID1, PCode1, Station_ID2, PCode2)
                .ChartTitle.Font.Bold = True
                .ChartTitle.Font.Size = 12
                .HasLegend = True
                .Legend.Position = XlLegendPosition.xlLegendPositionTop

                'Page setup for chart
                With .PageSetup
                    .Orientation = XlPageOrientation.xlLandscape
                    .ChartSize = XlObjectSize.xlFitToPage
                    .LeftMargin = app.InchesToPoints(0.5)
                    .RightMargin = app.InchesToPoints(0.5)
                    .TopMargin = app.InchesToPoints(0.5)
                    .BottomMargin = app.InchesToPoints(0.75)
                    .FooterMargin = app.InchesToPoints(0.5)
                    .LeftFooter = "&07WRDB Version " & My.Application.Info.Version.ToString
                    .CenterFooter = "&07&D &T"
                    .RightFooter = "&07&F [&A]"
                End With

                .Deselect()
            End With
        Catch ex As Exception
            ErrorMsg("", ex)
        End Try

    End Sub
    ''' <summary>
    ''' Uses the same layout as the probability chart but plots the sorted table's date (column B)
    ''' against the database value (column C). Time order comes from the x values rather than from
    ''' row order, and non-detects appear as stored, before any scaling or regression.
    ''' </summary>
    Private Sub PlotTimeSeries(ByVal Station_ID1 As String, ByVal Station_ID2 As String, _
                               ByVal PCode1 As String, ByVal PCode2 As String, _
                               Optional ByRef Units As String = "")
        Dim ch As Chart, ser As Series, rSource As Range
        Const CHTITLE2 As String = "Time Series"
        Try
            app.ScreenUpdating = True : app.StatusBar = "Please wait, plotting time series..."
            modWRDB.MainForm.WriteProgress("Please wait, plotting time series...", ProgressBarStyle.Marquee, False)
            app.ScreenUpdating = False

            'Create new chart if doesn't exist already
            With wkb
                If ObjectContains(wkb.Charts, CHTITLE2) Then
                    ch = .Charts(CHTITLE2)
                Else
                    ch = .Charts.Add(Before:=.Worksheets("Dataset 1"))
                End If
            End With
            With ch
                .Name = CHTITLE2
                .ChartType = XlChartType.xlXYScatter
                .SizeWithWindow = True
                .DisplayBlanksAs = XlDisplayBlanksAs.xlZero

                'Delete all series
                For Each ser In .SeriesCollection
                    ser.Delete()
                Next

                .Activate()

                'Add dataset series
                ser = .SeriesCollection.NewSeries
                rSource = wkb.Worksheets("Dataset 1").Range("A29").CurrentRegion
                ser.Name = "Dataset 1"
                ser.XValues = rSource.Range("B3:B" & rSource.Rows.Count)
                ser.Values = rSource.Range("C3:C" & rSource.Rows.Count)
                ser.ChartType = XlChartType.xlXYScatter
                ser.MarkerStyle = XlMarkerStyle.xlMarkerStyleDiamond
                ser.MarkerSize = 8
                ser.MarkerBackgroundColor = ColorTranslator.ToOle(Color.Black)
                ser.MarkerForegroundColor = ColorTranslator.ToOle(Color.Black)

                ser = .SeriesCollection.NewSeries
                rSource = wkb.Worksheets("Dataset 2").Range("A29").CurrentRegion
                ser.Name = "Dataset 2"
                ser.XValues = rSource.Range("B3:B" & rSource.Rows.Count)
                ser.Values = rSource.Range("C3:C" & rSource.Rows.Count)
                ser.MarkerStyle = XlMarkerStyle.xlMarkerStyleX
                ser.MarkerSize = 8
                ser.MarkerBackgroundColorIndex = XlColorIndex.xlColorIndexNone
                ser.MarkerForegroundColor = ColorTranslator.ToOle(Color.Black)

                With CType(.Axes(XlAxisType.xlCategory), Axis)
                    .HasTitle = True
                    .AxisTitle.Caption = "Date"
                    .HasMajorGridlines = True
                    .HasMinorGridlines = False
                    .HasDisplayUnitLabel = True
                    .TickLabels.NumberFormat = MyDateFormat.ToLower
                    .ScaleType = XlScaleType.xlScaleLinear
                    .MajorGridlines.Border.LineStyle = XlLineStyle.xlContinuous
                End With

                'Format y-axis
                With CType(.Axes(XlAxisType.xlValue), Axis)
                    .HasTitle = True
                    .AxisTitle.Caption = "Event Mean Concentration" & IIf(Units = "", "", " (" & Units & ")")
                    .HasMajorGridlines = True
                    .HasMinorGridlines = True
                    .HasDisplayUnitLabel = True
                    .TickLabels.NumberFormat = "General"
                    .ScaleType = XlScaleType.xlScaleLogarithmic
                    .MajorGridlines.Border.LineStyle = XlLineStyle.xlContinuous
                    .MinorGridlines.Border.LineStyle = XlLineStyle.xlDot
                    .CrossesAt = .MinimumScale
                End With

                .HasTitle = True
                .ChartTitle.Text = StringFormat("Dataset 1: Location ID={0}; PCode={1}\nDataset 2: Location ID={2}; PCode={3}", Station_ID1, PCode1, Station_ID2, PCode2)
                .ChartTitle.Font.Bold = True
                .ChartTitle.Font.Size = 12
                .HasLegend = True
                .Legend.Position = XlLegendPosition.xlLegendPositionTop

                'Page setup for chart
                With .PageSetup
                    .Orientation = XlPageOrientation.xlLandscape
                    .ChartSize = XlObjectSize.xlFitToPage
                    .LeftMargin = app.InchesToPoints(0.5)
                    .RightMargin = app.InchesToPoints(0.5)
                    .TopMargin = app.InchesToPoints(0.5)
                    .BottomMargin = app.InchesToPoints(0.75)
                    .FooterMargin = app.InchesToPoints(0.5)
                    .LeftFooter = "&07WRDB Version " & My.Application.Info.Version.ToString
                    .CenterFooter = "&07&D &T"
                    .RightFooter = "&07&F [&A]"
                End With

                .Deselect()
            End With
        Catch ex As Exception
            ErrorMsg("", ex)
        End Try
    End Sub
    ''' <summary>
    ''' Loads one dataset, prepares it and writes its sheet. It builds the station list for
    ''' Consolidate, counts and reads the matching rows into a 1-based Data array, sets non-detect
    ''' flags and optionally drops those rows, then copies, sorts and ranks them. It replaces
    ''' non-detects by regression, flags outliers on the log scale until no new ones appear,
    ''' computes Stats and LogStats, writes the sheet, and copies each final Value and Outlier flag
    ''' back into Data. Returns False after a message when nothing matches or a step fails.
    ''' </summary>
    Private Function AcquireData(ByVal TableName As String, _
                                 ByVal Consolidate As enumConsolidate, _
                                 ByVal Station_ID As String, _
                                 ByVal PCode As String, _
                                 ByVal CCode As String, _
                                 ByVal MinDate As Date, ByVal MaxDate As Date, _
                                 ByVal IncludeBDLs As Boolean, _
                                 ByVal SheetName As String, _
                                 ByRef Data() As DataType, _
                                 ByRef Stats As StatType, _
                                 ByRef LogStats As StatType, _
                                 Optional ByRef BMPID As String = "") As Boolean
        Dim i As Integer
        ' Non-detects among the kept values; this count decides whether the regression step runs.
        Dim NumBDL As Integer
        Try
            app.StatusBar = "Please wait; acquiring data for " & Station_ID & "..."
            modWRDB.MainForm.WriteProgress(StringFormat("Please wait; acquiring data for Table={0}, Location ID= {1}, PCode={2}, CCode={3}, Min Date={4}, Max Date={5}...", TableName, Station_ID, PCode, CCode, MinDate, MaxDate), ProgressBarStyle.Marquee, False)
            ' DoEvents lets the form repaint the progress text before the database queries run.
            System.Windows.Forms.Application.DoEvents()
            app.ScreenUpdating = False

            ' The normal path ends without an explicit Return, so this value is the success result
            ' unless a later step returns False.
            AcquireData = True

            'Get the Data from the Database
            'Read the data
            Dim TxtFile As System.Text.StringBuilder
            Dim Count As Integer, c As Integer
            ' Moves the upper bound to one minute before the next midnight so a date-only MaxDate
            ' keeps that whole day in the BETWEEN filter; a MaxDate at 00:00 becomes 23:59 of the
            ' same day.
            MaxDate = MaxDate.AddDays(1).AddMinutes(-1)

            '**************************************************************
            '****************** GET THE COUNTS ********************************
            '**************************************************************
            Dim sList As String = ""
            ' sList becomes a comma-separated list of quoted station IDs for the IN clauses, with
            ' embedded quotes doubled.
            Select Case CType(Consolidate, enumConsolidate)
                Case enumConsolidate.StationID
                    sList = "'" & Replace(Station_ID, "'", "''") & "'"
                Case enumConsolidate.BranchID
                    Dim dr As DbDataReader = modWRDB.Project.DB.ExecuteReader(String.Format("SELECT DISTINCT Station_ID FROM {0} Stations WHERE Branch_ID='{1}'", modWRDB.Project.FullTableName(WRDB.Project.clsProject.enumTableTypes.Stations), Replace(Station_ID, "'", "''")))
                    While dr IsNot Nothing AndAlso dr.Read
                        sList &= IIf(sList = "", "", ",") & "'" & Replace(TestNull(dr.GetValue(0), ""), "'", "''") & "'"
                    End While
                    dr.Close()

                Case Else
                    Dim dr As DbDataReader = modWRDB.Project.DB.ExecuteReader(String.Format("SELECT DISTINCT Station_ID,HUC FROM {0} Stations", modWRDB.Project.FullTableName(WRDB.Project.clsProject.enumTableTypes.Stations)), CommandBehavior.Default)
                    Dim HUC As String
                    While dr IsNot Nothing AndAlso dr.Read
                        HUC = TestNull(dr.GetValue(1), "")
                        ' HUC8 and HUC12 read every station and keep those whose HUC is long
                        ' enough and whose first 8 or 12 characters equal Station_ID; shorter or
                        ' null HUCs never match.
                        If (Consolidate = enumConsolidate.HUC8 AndAlso HUC.Length >= 8 AndAlso Station_ID = HUC.Substring(0, 8)) OrElse _
                            (Consolidate = enumConsolidate.HUC12 AndAlso HUC.Length >= 12 AndAlso Station_ID = HUC.Substring(0, 12)) Then
                            sList &= IIf(sList = "", "", ",") & "'" & Replace(TestNull(dr.GetValue(0), ""), "'", "''") & "'"
                        End If
                    End While
                    dr.Close()
            End Select
            ' Count sizes Data and sets how many rows the read loop takes, and a CCode of '(All)'
            ' drops the CCode filter. The read loop calls Read exactly Count times, so the second
            ' query must yield at least that many rows.
            Count = modWRDB.Project.DB.ExecuteScalar(String.Format("SELECT COUNT(*) FROM {0} Dta, {1} PCodes WHERE (Dta.PCode=PCodes.PCode OR Dta.PCode IS NULL) AND Station_ID IN ({2}) AND Dta.PCode='{3}' {4} AND Date_Time BETWEEN {5} AND {6}", modWRDB.Project.FullTableName(TableName), modWRDB.Project.FullTableName(WRDB.Project.clsProject.enumTableTypes.PCodes), sList, Replace(PCode, "'", "''"), IIf(CCode = "(All)", "", String.Format("AND CCode='{0}'", Replace(CCode, "'", "''"))), modWRDB.Project.DB.SQLDateTime(MinDate), modWRDB.Project.DB.SQLDateTime(MaxDate)))

            ' With no rows the user is told, the progress display is cleared, and the False return
            ' stops PerformAnalysis.
            If Count <= 0 Then
                MessageBox.Show(StringFormat("No records were found in {0} for Station ID IN {1}, PCode={2}, CCode={3}, Min Date={4}, Max Date={5}\n\nNote: PCodes in the data table *MUST* have matching records in the PCode Support table.", TableName, Station_ID, PCode, CCode, MinDate, MaxDate), "Comparative Statistics", MessageBoxButtons.OK, MessageBoxIcon.Error)
                app.StatusBar = False : modWRDB.MainForm.ProgressComplete()
                Return False
            Else
                ' Index 0 stays unused; records go into slots 1 to Count.
                ReDim Data(Count)
                '**************************************************************
                '****************** GET THE TABLE *****************************
                '**************************************************************
                ' One row for each record counted above: a record without an RCode, or with one that the
                ' RCodes table lacks, has no remark flags.
                Dim dr As DbDataReader = modWRDB.Project.DB.ExecuteReader(String.Format("SELECT Date_Time,Result,Min_Limit,Dta.RCode,NonDetect_PCode,NonDetect_Result,Detect_Mult,Det_Limit from ({0} Dta INNER JOIN {1} PCodes ON Dta.PCode=PCodes.PCode) LEFT OUTER JOIN {2} RCodes ON Dta.RCode=RCodes.RCode WHERE Station_ID IN ({3}) AND Dta.PCode='{4}' {5} AND Date_Time BETWEEN {6} AND {7} ORDER BY Date_Time", modWRDB.Project.FullTableName(TableName), modWRDB.Project.FullTableName(WRDB.Project.clsProject.enumTableTypes.PCodes), modWRDB.Project.FullTableName(WRDB.Project.clsProject.enumTableTypes.RCodes), sList, Replace(PCode, "'", "''"), IIf(CCode = "(All)", "", String.Format("AND CCode='{0}'", Replace(CCode, "'", "''"))), modWRDB.Project.DB.SQLDateTime(MinDate), modWRDB.Project.DB.SQLDateTime(MaxDate)), CommandBehavior.Default)
                c = 1
                For i = 1 To Count
                    dr.Read()
                    Dim DT As DataType
                    DT.DateTime = dr.GetDateTime(0)
                    DT.DBValue = dr.GetValue(1)
                    DT.Value = DT.DBValue
                    DT.DL = TestNull(dr.GetValue(2), 0)
                    Dim WRResCode As String = TestNull(dr.GetValue(3), "")
                    ' Null flags fall back to False through the string 'False'.
                    Dim NonDetect_PCode As Boolean = CBool(TestNull(dr.GetValue(4), "False"))
                    Dim NonDetect_Result As Boolean = CBool(TestNull(dr.GetValue(5), "False"))
                    ' Defaults for null columns: a multiplier of 0.5 and a detection limit of 0,
                    ' which turns off the AutoBDL test below.
                    Dim Detect_Mult As Double = TestNull(dr.GetValue(6), 0.5)
                    Dim Det_Limit As Double = TestNull(dr.GetValue(7), 0)
                    ' A row counts as a non-detect only when it has a remark code and either flag
                    ' is set. Its Value is then DBValue times Detect_Mult: 4 with the default 0.5
                    ' gives 2.
                    DT.IsNonDetect = (WRResCode <> "" AndAlso (NonDetect_PCode Or NonDetect_Result))
                    If DT.IsNonDetect Then DT.Value = DT.DBValue * Detect_Mult
                    ' With AutoBDL on, a row with no remark code whose value is under its nonzero
                    ' detection limit is also flagged; this runs after the scaling above, so its
                    ' Value stays unscaled.
                    If modWRDB.Project.AutoBDL AndAlso WRResCode = "" AndAlso Not IsDBNull(DT.DBValue) AndAlso Det_Limit <> 0 AndAlso DT.DBValue < Det_Limit Then DT.IsNonDetect = True
                    ' SampleNum takes c before the increment, and c advances only for kept rows,
                    ' so SampleNum always equals the entry's index in Data; the copy-back at the
                    ' end depends on this.
                    DT.SampleNum = c
                    If IncludeBDLs OrElse Not DT.IsNonDetect Then Data(c) = DT : c += 1
                Next
                dr.Close()
                ' Number of rows kept: 10 rows read with 3 non-detects and IncludeBDLs off give c
                ' = 8 and Count = 7, and the ReDim trims the unused tail.
                Count = c - 1

                ReDim Preserve Data(Count)

                ' ExcludeData is the working copy that gets sorted and adjusted. Every Outlier
                ' flag is still False here, so it receives all Count entries and iOutlier equals
                ' Count.
                Dim ExcludeData(Count) As DataType
                Dim iOutlier As Integer = 0
                For i = 1 To Count
                    If Not Data(i).Outlier Then iOutlier += 1 : ExcludeData(iOutlier) = Data(i)
                Next
                ReDim Preserve ExcludeData(iOutlier)

                '***********************************************************************
                '********************** COMPUTE ROBUST STATISTICS **************
                '****************************************************
                'Sort the data
                RippleSort(ExcludeData)

                'Compute the plotting probabilities
                'NOTE: the plotting probabilities include all values!
                '      Not just the non-BDL values
                For i = 1 To iOutlier
                    ' Ranks give plotting positions i/(n+1) and their standard normal deviates; n
                    ' = 4 gives 0.2, 0.4, 0.6 and 0.8, with deviates of about −0.84, −0.25, 0.25
                    ' and 0.84. The same pass clears Outlier and counts the non-detects.
                    With ExcludeData(i)
                        .PlottingProb = i / (iOutlier + 1)
                        .NormalProb = app.WorksheetFunction.NormSInv(.PlottingProb)
                        .Outlier = False
                        If .IsNonDetect Then NumBDL += 1
                    End With
                Next

                'Perform regression only if there are at least 2 non-BDL values and 1 BDL
                If iOutlier - NumBDL >= 2 And NumBDL > 0 Then

                    ' Makes up to five passes. Each pass fits the non-detects and checks that the
                    ' adjusted values are still in ascending order; if not, it re-sorts and
                    ' recomputes the plotting positions before the next pass. If the fifth pass
                    ' still leaves them out of order, the last estimates are kept.
                    Dim iCount As Integer = 0
                    Dim OK As Boolean
                    Dim NonBDL_Values() As Double, NonBDL_NormalProb() As Double, BDL_NormalProb() As Double
                    Dim Num_BDL As Integer, NumNonBDL As Integer
                    While Not OK And iCount < 5
                        iCount += 1
                        ' The arrays are rebuilt on every pass because the ranks of the
                        ' non-detects can change after re-sorting. Unlike DataType arrays they are
                        ' 0-based and hold exactly the values, since Growth fits every slot.
                        ReDim NonBDL_Values(iOutlier - NumBDL - 1), NonBDL_NormalProb(iOutlier - NumBDL - 1), BDL_NormalProb(NumBDL - 1)
                        Num_BDL = 0 : NumNonBDL = 0
                        For i = 1 To iOutlier
                            With ExcludeData(i)
                                If .IsNonDetect Then
                                    Num_BDL += 1
                                    BDL_NormalProb(Num_BDL - 1) = .NormalProb
                                Else
                                    NumNonBDL += 1
                                    NonBDL_NormalProb(NumNonBDL - 1) = .NormalProb : NonBDL_Values(NumNonBDL - 1) = .Value
                                End If
                            End With
                        Next

                        'Regression
                        Dim Regress
                        Try
                            ' Growth fits ln(value) as a straight line in the normal deviate over
                            ' the detected values and returns the fitted values at each
                            ' non-detect's deviate, which become the robust estimates. Any failure
                            ' leaves Regress as Nothing, and the non-detects keep their current
                            ' values.
                            Regress = app.WorksheetFunction.Growth(NonBDL_Values, NonBDL_NormalProb, BDL_NormalProb)
                        Catch ex As Exception
                            Regress = Nothing
                        End Try

                        'Assign BDL values based on rank plot
                        Num_BDL = 0
                        ' Estimates are read from index 1 upward, in the same sorted order in
                        ' which the non-detect deviates were collected, so the k-th non-detect
                        ' takes the k-th fitted value.
                        If Not Regress Is Nothing Then
                            For i = 1 To iOutlier
                                With ExcludeData(i)
                                    If .IsNonDetect Then
                                        Num_BDL += 1
                                        .Value = Regress(Num_BDL)
                                    End If
                                End With
                            Next
                        End If

                        ' OK holds when each value is at least as large as the one before it, that
                        ' is, when the ascending order survived the replacement.
                        OK = True
                        For i = 2 To iOutlier
                            If ExcludeData(i).Value < ExcludeData(i - 1).Value Then OK = False : Exit For
                        Next

                        'Resort table and recompute ND probabilities if not sorted correctly
                        If Not OK Then
                            RippleSort(ExcludeData)
                            For i = 1 To iOutlier
                                With ExcludeData(i)
                                    .PlottingProb = i / (iOutlier + 1)
                                    .NormalProb = app.WorksheetFunction.NormSInv(.PlottingProb)
                                End With
                            Next
                        End If
                    End While
                End If

                '***********************************************************************
                '********************** COMPUTE STATISTICS *********************************
                '***********************************************************************
                'Log-transformed statistics
                Do
                    'Compute statistics first so that the fence values are initialized
                    CalcStats(ExcludeData, LogStats, True)

                    'Loop through again doing the same thing until no new outliers are identified
                    ' and find the new outliers
                Loop Until Not NewOutlierFound(ExcludeData, LogStats)

                'Compute the statistics of the untransformed values
                CalcStats(ExcludeData, Stats, False)

                ' By here the log-scale outlier loop has settled. Each pass recomputes the fences
                ' without the values flagged so far and flags anything outside them; flags only
                ' accumulate, so it ends on a pass that flags nothing. Stats then uses the same
                ' flags on raw values. The median instead takes the middle of all iOutlier sorted
                ' entries, flagged ones included: n = 4 averages entries 2 and 3, and n = 5 takes
                ' entry 3.
                If iOutlier > 0 Then
                    'Compute the median
                    If iOutlier Mod 2 = 0 Then
                        'If even sample number then take avg. of 2 middle values
                        Stats.Median = (ExcludeData(iOutlier / 2).Value + ExcludeData(iOutlier / 2 + 1).Value) / 2
                        ' The log median floors each value at 0.00001 as CalcStats does, so zero
                        ' or negative values map to ln 0.00001, about −11.51.
                        LogStats.Median = (Math.Log(Max(ExcludeData(iOutlier / 2).Value, 0.00001)) + Math.Log(Max(ExcludeData(iOutlier / 2 + 1).Value, 0.00001))) / 2
                    Else
                        'If odd sample number takde middle value
                        Stats.Median = ExcludeData(Int(iOutlier / 2) + 1).Value
                        LogStats.Median = Math.Log(Max(ExcludeData(Int(iOutlier / 2) + 1).Value, 0.00001))
                    End If
                End If

                'Dataset sheet
                Dim ws1 As Worksheet
                ' Reuses the sheet named SheetName if it exists, otherwise appends one after the
                ' last worksheet; PerformAnalysis passes 'Dataset 1' and 'Dataset 2', the names
                ' the chart routines depend on.
                With wkb.Worksheets
                    If ObjectContains(wkb.Worksheets, SheetName) Then
                        ws1 = CType(wkb.Worksheets(SheetName), Worksheet)
                    Else
                        ws1 = CType(.Add(, wkb.Worksheets(.Count)), Worksheet)
                        ws1.Name = SheetName
                    End If
                End With
                With ws1
                    .StandardWidth = 12
                    .Activate()
                    ' Header block at A1; columns B and C of rows 2 to 4 are merged below.
                    Dim Str As String = SheetName & "||<Location ID:|" & Station_ID & "<Parameter:|" & PCode & "<CCode:|" & CCode
                    If Not PasteTable(ws1, Str, "A1", True) Then Return False
                    For iRow As Integer = 2 To 4
                        With .Range(.Cells(iRow, 2), .Cells(iRow, 3))
                            .Merge()
                            .HorizontalAlignment = Constants.xlLeft
                        End With
                    Next
                    ' Summary table at A7. Total Count is the number of kept records and Data
                    ' Count the size of the working copy, which are equal here; BDL Count comes
                    ' from Stats and # Outliers from LogStats, which share the same flags.
                    Str = "Summary Statistics<|Value|LN(Value)|Arith. Est.<Total Count|" & UBound(Data) & _
                            "<Data Count|" & UBound(ExcludeData) & _
                            "<BDL Count|" & Stats.NumBDL & _
                            "<# Outliers|" & LogStats.NumOutliers & _
                            "<Average|" & Stats.Mean & "|" & LogStats.Mean & "|" & LogStats.ArithEstMean & _
                            "<Median|" & Stats.Median & "|" & LogStats.Median & "|" & LogStats.ArithEstMedian & _
                            "<Std. Dev.|" & Stats.StDev & "|" & LogStats.StDev & "|" & LogStats.ArithEstStDev & _
                            "<CV|" & Stats.CV & "|" & LogStats.CV & "|" & LogStats.ArithEstCV
                    If Not PasteTable(ws1, Str, "A7", True, True) Then Return False
                    ' Relative to A7, column 2 of block rows 3 to 6 holds the four counts, reset
                    ' to General from the 0.000 that PasteTable applies.
                    app.ActiveWindow.RangeSelection.Range(.Cells(3, 2), .Cells(6, 2)).NumberFormat = "General"

                    TxtFile = New Text.StringBuilder("Distribution Estimates<P Value|N Dist|LN Dist|Trans<")
                    For i = 1 To 5
                        ' Choose is 1-based, and the 50% row shows the mean, which equals the
                        ' median of the fitted normal. N Dist is the raw-value normal quantile, LN
                        ' Dist the lognormal quantile exp(log quantile), and Trans the log
                        ' quantile itself.
                        Dim LVal As Double = Choose(i, 0.1, 0.25, 0.5, 0.75, 0.9)
                        TxtFile.Append(LVal * 100 & "%|" & Choose(i, Stats.Q10, Stats.Q25, Stats.Mean, Stats.Q75, Stats.Q90) & "|" & (Math.Exp(Choose(i, LogStats.Q10, LogStats.Q25, LogStats.Mean, LogStats.Q75, LogStats.Q90))) & "|" & (Choose(i, LogStats.Q10, LogStats.Q25, LogStats.Mean, LogStats.Q75, LogStats.Q90)) & "<")
                    Next
                    ' Concatenation binds more loosely than subtraction, so the difference of the
                    ' two exponentials is computed before it is appended.
                    TxtFile.Append("IQR|" & Stats.IQR & "|" & Math.Exp(LogStats.Q75) - Math.Exp(LogStats.Q25) & "|" & LogStats.IQR & "<")
                    If Not PasteTable(ws1, TxtFile.ToString, "A19", True, True) Then Return False

                    ' Confidence table at F19, beside the distribution table; the Cox limits are
                    ' shown both as logs and exponentiated.
                    Str = "Confidence Limits<|LN|EXP<95% t|" & LogStats.t95 & _
                        "<CI|" & LogStats.CI & _
                        "<Std Error|" & LogStats.StdError & _
                        "<Conf. Inter.|" & LogStats.CI & _
                        "<Cox LCL|" & LogStats.CoxLCL & "|" & Math.Exp(LogStats.CoxLCL) & _
                        "<Cox UCL|" & LogStats.CoxUCL & "|" & Math.Exp(LogStats.CoxUCL)
                    If Not PasteTable(ws1, Str, "F19", True, True) Then Return False

                    'Sort data table
                    Dim Str2 As String = "Table of selected data sorted by value after applying robust analysis of BDL values:" & _
                                        "~  1. Use a value of 1/2 DL for BDL results, sort and rank data" & _
                                        "~  2. Perform log-transformed regression on non-BDL values" & _
                                        "~  3. Compute robust replacement values for the BDL data using their rank and the regression results" & _
                                        "~  4. Create a robust data series using replacement values (robust) for BDLs and actual values for non-BDL" & _
                                        "~  5. Re-sort data set based on the robust data series and assign an updated rank" & _
                                        "~  6. Perform a second regression using the non-BDL values and their updated std. normal deviates" & _
                                        "~  7. Recompute the robust replacement values for the BDL values based on the second regression results" & _
                                        "~  8. Loop until all values are sorted, then compute statistics on the final adjusted data set"
                    Dim Str3 As String = "Sample Number|Date-time of observation|Original value stored in database|Specified detection limit for observation|Is BDL if QCODE value is T or U|Database value or estimate of BDL value using robust BDL analysis (least-squares fit to non-BDL values)|Natural logarithm of robust value|Plotting probability = 1/(N+1)|Standard Normal Deviate of plotting probability|Square of logarithm of robust value|R = Runoff~B = Baseflow~<blank> = No flow data|0=Groundwater~1=Surface Runoff/Flow~2=Soil~3=Dry Atmospheric Fallout~4=Wet Atmospheric Fallout~5=Pond/Lake Water~6=Accumulated Bottom Sediment~7=Biological~8=Other|1=Flow wtd composite EMC~2=Time wtd composite EMC~3=Unwtd composite EMC~4=Grab Sample~5=Sediment Sample~6=Biological Sample~7=Continuous meter~8=Manual meter"
                    ' Column comments for the sorted table, one per column, with each ~ turned
                    ' into a line break inside its comment.
                    Str3 = Replace(Str3, "~", vbLf)
                    TxtFile = New Text.StringBuilder("Sorted Data<Sample|Date-time|Database Value|Detection Limit|Is BDL?|Robust Value|LN(Robust Value)|Plotting Probability|Std. Normal Deviate|LN*LN|Flow Type|Sample Media|Sample Type<")
                    For i = 1 To UBound(ExcludeData)
                        With ExcludeData(i)
                            If Not .Outlier Then TxtFile.Append(.SampleNum & "|" & .DateTime & "|" & .DBValue & "|" & .DL & "|" & IIf(.IsNonDetect, "Yes", "No") & "|" & Max(.Value, 0.00001) & "|" & Math.Log(Max(.Value, 0.00001)) & "|" & .PlottingProb & "|" & .NormalProb & "|" & (Math.Log(Max(.Value, 0.00001))) ^ 2 & "<")
                        End With
                    Next
                    If Not PasteTable(ws1, TxtFile.ToString, "A29", False, True, True, Str2, Str3) Then Return False
                    ' Ranges from the selection count from A29; columns 11 to 13 are the three
                    ' category columns, which the row text above leaves blank.
                    With app.ActiveWindow.RangeSelection
                        .Range(ws1.Cells(3, 1), ws1.Cells(.Rows.Count, 1)).NumberFormat = "General"
                        .Range(ws1.Cells(3, 2), ws1.Cells(.Rows.Count, 2)).NumberFormat = MyDateTimeFormat.ToLower
                        .Range(ws1.Cells(3, 5), ws1.Cells(.Rows.Count, 5)).HorizontalAlignment = Constants.xlCenter
                        ' A conditional format shades the Yes cells of the Is BDL? column yellow.
                        .Range(ws1.Cells(3, 5), ws1.Cells(.Rows.Count, 5)).FormatConditions.Add(Type:=XlFormatConditionType.xlCellValue, Operator:=XlFormatConditionOperator.xlEqual, Formula1:="Yes").Interior.Color = ColorTranslator.ToOle(Color.Yellow)
                        .Range(ws1.Cells(3, 11), ws1.Cells(.Rows.Count, 13)).HorizontalAlignment = Constants.xlCenter
                        .Range(ws1.Cells(3, 11), ws1.Cells(.Rows.Count, 13)).NumberFormat = "0"
                    End With

                    'Create the outliers table
                    Str2 = "Outliers are determined by comparing the Robust Value to the statistically determined Upper and Lower Fence values."
                    TxtFile = New Text.StringBuilder("Outliers<Sample|Date-time|Database Value|Detection Limit|Is BDL?|Robust Value|LN(Robust Value)||||Flow Type|Sample Media|Sample Type<")
                    For i = 1 To UBound(ExcludeData)
                        With ExcludeData(i)
                            If .Outlier Then TxtFile.Append(.SampleNum & "|" & .DateTime & "|" & .DBValue & "|" & .DL & "|" & IIf(.IsNonDetect, "Yes", "No") & "|" & .Value & "|" & Math.Log(Max(.Value, 0.00001)) & "||||||<")
                        End With
                    Next
                    ' Selects a cell below the sorted table with blank rows in between, so the A29
                    ' CurrentRegion that the charts read still covers the sorted table alone.
                    ws1.Range("A29").Offset(app.ActiveWindow.RangeSelection.Rows.Count + 2).Select()
                    ' The selected cell's address becomes PasteTable's anchor.
                    If Not PasteTable(ws1, TxtFile.ToString, app.ActiveCell.Address, , True, True, Str2, Str3) Then Return False
                    With app.ActiveWindow.RangeSelection
                        .Range(ws1.Cells(3, 1), ws1.Cells(.Rows.Count, 1)).NumberFormat = "General"
                        .Range(ws1.Cells(3, 2), ws1.Cells(.Rows.Count, 2)).NumberFormat = MyDateTimeFormat.ToLower
                        .Range(ws1.Cells(3, 5), ws1.Cells(.Rows.Count, 5)).HorizontalAlignment = Constants.xlCenter
                        .Range(ws1.Cells(3, 11), ws1.Cells(.Rows.Count, 13)).HorizontalAlignment = Constants.xlCenter
                        .Range(ws1.Cells(3, 11), ws1.Cells(.Rows.Count, 13)).NumberFormat = "0"
                    End With

                    'Landscape orientation for wide table
                    With .PageSetup
                        ' An empty print area prints the sheet's whole used range.
                        .PrintArea = ""
                        .Orientation = XlPageOrientation.xlLandscape
                        .PrintHeadings = False
                        .LeftMargin = app.InchesToPoints(0.5)
                        .RightMargin = app.InchesToPoints(0.5)
                        .TopMargin = app.InchesToPoints(0.5)
                        .BottomMargin = app.InchesToPoints(0.75)
                        .FooterMargin = app.InchesToPoints(0.5)
                        .LeftFooter = "&07WRDB Version " & My.Application.Info.Version.ToString
                        .CenterFooter = "&07&D &T"
                        .RightFooter = "&07&F [&A]"
                    End With
                End With

                ws1.Cells(1, 1).Select()

                ' Writes each sorted entry's final Value and Outlier flag back to its original
                ' slot through SampleNum, so PerformAnalysis sees the robust values and outlier
                ' flags in Data.
                For i = 1 To UBound(ExcludeData)
                    With ExcludeData(i)
                        Data(.SampleNum).Outlier = .Outlier
                        Data(.SampleNum).Value = .Value
                    End With
                Next

            End If

        Catch ex As Exception
            ' Errors are reported and return False, which PerformAnalysis treats as a stop.
            ErrorMsg("", ex)
            Return False
        End Try

    End Function


    ''' <summary>
    ''' Paste Table
    ''' </summary>
    ''' <param name="wks">Sheet where data are to be pasted</param>
    ''' <param name="Text">Text to be pasted; delimited by pipes, each row by a "<"</param>
    ''' <param name="UpperLeft">Upper left corner of where table is to go</param>
    ''' <param name="RowHeadings">Row headings present</param>
    ''' <param name="ColHeadings">Column heading present</param>
    ''' <param name="TableHeading">Table title is in very first column</param>
    ''' <param name="TableComment">Table comment is entered in the row in the first column</param>
    ''' <param name="ColComments">Column comments separated by pipes</param>
    ''' <param name="RowComments">Row comments separated by pipes</param>
    ''' <returns>Success</returns>
    Private Function PasteTable(ByRef wks As Excel.Worksheet, _
                            ByRef Text As String, ByRef UpperLeft As String, _
                            Optional ByRef RowHeadings As Boolean = False, _
                            Optional ByRef ColHeadings As Boolean = False, _
                            Optional ByRef TableHeading As Boolean = True, _
                            Optional ByRef TableComment As String = "", _
                            Optional ByRef ColComments As String = "", _
                            Optional ByRef RowComments As String = "") As Boolean
        Try
            'Copy and paste first
            Try
                ' Cells are separated by | and rows by <; they become tabs and newlines so that
                ' Excel's paste splits the text into a grid. Clearing first replaces whatever the
                ' clipboard held.
                My.Computer.Clipboard.Clear()
                My.Computer.Clipboard.SetText(Replace(Replace(Text, "|", vbTab), "<", vbNewLine))
            Catch ex As Exception
                WarningMsg("Unable to paste the table to the clipboard. The table size was: " & Text.Length, "", ex, False, "WRDB Warning")
                Return False
            End Try

            With wks
                ' Selecting the anchor and pasting leaves the pasted block as the window's
                ' selection. Everything below, and the callers' follow-up formatting, acts on that
                ' selection, so nothing may change it between the paste and those steps.
                .Range(UpperLeft).Select()
                .Paste()

                'Create range that includes all cells of pasted data
                With app.ActiveWindow.RangeSelection

                    'Convert formulas
                    If Text.Contains("=") Then
                        For i As Integer = 1 To .Rows.Count
                            For j As Integer = 1 To .Columns.Count
                                If wks.Cells(i, j).value Like "=*" Then wks.Cells(i, j).Formula = wks.Cells(i, j)
                            Next
                        Next
                    End If

                    'Border cell range
                    .Borders.LineStyle = XlLineStyle.xlContinuous
                    .BorderAround(XlLineStyle.xlDouble, XlBorderWeight.xlThin, Excel.XlColorIndex.xlColorIndexAutomatic)
                    ' Every cell first gets three decimals and right alignment; the heading
                    ' formats and the callers then override parts of the block.
                    .NumberFormat = "0.000"
                    .HorizontalAlignment = Constants.xlRight

                    'Format the table header
                    If TableHeading Then
                        ' Ranges built from sheet cells inside the selection count from its
                        ' top-left corner, so (1,1) to (1,n) is the block's first row.
                        With .Range(wks.Cells(1, 1), wks.Cells(1, .Columns.Count))
                            .Merge()
                            .BorderAround(XlLineStyle.xlDouble, XlBorderWeight.xlThin, Excel.XlColorIndex.xlColorIndexAutomatic)
                            .HorizontalAlignment = Constants.xlCenter
                            .Font.Bold = True
                        End With
                    End If

                    'Format the row headings
                    If RowHeadings Then
                        ' Headings start at block row 2 when a title row is present.
                        With .Range(wks.Cells(IIf(TableHeading, 2, 1), 1), wks.Cells(.Rows.Count, 1))
                            .Font.Bold = True
                            .HorizontalAlignment = Constants.xlCenter
                        End With
                    End If

                    'Format the column headings
                    If ColHeadings Then
                        With .Range(wks.Cells(IIf(TableHeading, 2, 1), 1), wks.Cells(IIf(TableHeading, 2, 1), .Columns.Count))
                            .Font.Bold = True
                            .HorizontalAlignment = Constants.xlCenter
                            .WrapText = True
                        End With
                    End If

                    'Insert table comment
                    If TableComment <> "" And TableHeading Then
                        ' The table comment is attached to the title cell, so it needs
                        ' TableHeading.
                        With .Range(wks.Cells(1, 1), wks.Cells(1, 1)).AddComment
                            .Text(TableComment)
                            .Shape.TextFrame.AutoSize = True
                        End With
                    End If
                    'Insert the column comments
                    If ColComments <> "" And ColHeadings Then
                        Dim strArray() As String = Split(ColComments, "|")
                        Dim iRow As Integer = IIf(TableHeading, 2, 1)
                        ' Comments are paired with columns by position. Entries beyond the shorter
                        ' of the two lists are dropped, and an empty entry skips its column, as
                        ' the leading | in several callers does.
                        For iCol As Integer = 1 To Min(.Columns.Count, UBound(strArray) + 1)
                            If strArray(iCol - 1) <> "" Then
                                With .Range(wks.Cells(iRow, iCol), wks.Cells(iRow, iCol)).AddComment
                                    .Text(strArray(iCol - 1))
                                    .Shape.TextFrame.AutoSize = True
                                End With
                            End If
                        Next
                    End If

                    'Insert the row comments
                    If RowComments <> "" And RowHeadings Then
                        Dim strArray() As String = Split(RowComments, "|")
                        Dim iCol As Integer = 1
                        Dim iRow2 As Integer
                        ' Row comments start after the title and header rows, so with both present
                        ' the first comment lands on block row 3. The count is capped at the
                        ' number of data rows or of comment entries, whichever is smaller.
                        For iRow As Integer = 1 To Math.Min(.Rows.Count - IIf(TableHeading, 1, 0) - IIf(ColHeadings, 1, 0), UBound(strArray) + 1)
                            iRow2 = iRow + IIf(TableHeading, 1, 0) + IIf(ColHeadings, 1, 0)
                            If strArray(iRow - 1) <> "" Then
                                With .Range(wks.Cells(iRow2, iCol), wks.Cells(iRow2, iCol)).AddComment
                                    .Text(strArray(iRow - 1))
                                    .Shape.TextFrame.AutoSize = True
                                End With
                            End If
                        Next
                    End If

                End With
            End With
            Return True
        Catch ex As Exception
            ErrorMsg("", ex)
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Computes count, mean, spread, normal-fit quantiles, fences and confidence limits over the
    ''' entries not flagged as outliers, using ln(Value) when LogTransform is set. The quartiles are
    ''' NormInv quantiles of the fitted normal rather than order statistics, so IQR is about 1.349
    ''' standard deviations and each fence sits about 2.698 standard deviations from the mean; a log
    ''' mean of 1 with SD 0.5 gives fences near −0.35 and 2.35.
    ''' </summary>
    Private Sub CalcStats(ByRef Data() As DataType, ByRef Stats As StatType, ByRef LogTransform As Boolean)
        Dim i As Integer
        Dim SumX As Double = 0.0
        Dim SumXX As Double = 0.0
        Dim Y As Double
        Try

            Stats.Num = 0
            Stats.NumOutliers = 0
            Stats.NumBDL = 0
            ' Min and Max start at ±1E38 so the first counted value replaces both.
            Stats.Min = 1.0E+38
            Stats.Max = -Stats.Min
            For i = 1 To UBound(Data)
                If Data(i).Outlier Then
                    Stats.NumOutliers += 1
                Else
                    Y = IIf(LogTransform, Math.Log(Max(Data(i).Value, 0.00001)), Data(i).Value)
                    Stats.Num += 1
                    SumX += Y
                    SumXX += Y ^ 2
                    If Y < Stats.Min Then Stats.Min = Y
                    If Y > Stats.Max Then Stats.Max = Y
                End If
                ' The BDL count includes flagged outliers, unlike Num.
                If Data(i).IsNonDetect Then Stats.NumBDL += 1
            Next
            Stats.Mean = SumX / Stats.Num
            If Stats.Num > 1 Then

                ' When all counted values lie within 0.00001 of each other, SD is set to 0 and
                ' every quantile to the mean; NormInv is then never called with a zero SD, and
                ' NewOutlierFound flags nothing.
                If Math.Abs(Stats.Min - Stats.Max) < 0.00001 Then
                    Stats.StDev = 0
                    Stats.Q10 = Stats.Mean
                    Stats.Q25 = Stats.Mean
                    Stats.Q75 = Stats.Mean
                    Stats.Q90 = Stats.Mean
                Else
                    ' Sample standard deviation from the running sums, (n·Σy² − (Σy)²)/(n(n−1)):
                    ' values 1 and 3 give (2·10 − 16)/2 = 2, so SD ≈ 1.414.
                    Stats.StDev = Math.Sqrt((Stats.Num * SumXX - (SumX) ^ 2) / (Stats.Num * (Stats.Num - 1.0)))
                    Stats.Q10 = app.WorksheetFunction.NormInv(0.1, Stats.Mean, Stats.StDev)
                    Stats.Q25 = app.WorksheetFunction.NormInv(0.25, Stats.Mean, Stats.StDev)
                    Stats.Q75 = app.WorksheetFunction.NormInv(0.75, Stats.Mean, Stats.StDev)
                    Stats.Q90 = app.WorksheetFunction.NormInv(0.9, Stats.Mean, Stats.StDev)
                End If
                ' CV divides by 0.0001 when the mean is exactly zero.
                Stats.CV = Stats.StDev / (IIf(Stats.Mean = 0, 0.0001, Stats.Mean))
                Stats.IQR = Stats.Q75 - Stats.Q25
                Stats.LFence = Stats.Q25 - 1.5 * Stats.IQR
                Stats.UFence = Stats.Q75 + 1.5 * Stats.IQR

                'Compute std. error, confidence interval, and 95% CL
                Stats.StdError = Stats.StDev / Math.Sqrt(Stats.Num)
                ' TInv returns the two-tailed critical value, here with Num − 2 degrees of
                ' freedom. With two or fewer values t95 keeps whatever it held, which is 0 for a
                ' fresh StatType and gives a zero CI.
                If Stats.Num > 2 Then Stats.t95 = app.WorksheetFunction.TInv(0.05, Stats.Num - 2)
                Stats.CI = Stats.StdError * Stats.t95
                Stats.LCL = Stats.Mean - Stats.CI
                Stats.UCL = Stats.Mean + Stats.CI

                'NOTE: return C.I. not Std. Error as of 7/98

                If LogTransform Then
                    Dim H As Double

                    ' Log-space Cox interval: H = t·√(s²/n + s⁴/(2(n−1))) on either side of mean +
                    ' s²/2, the log of the lognormal mean; callers exponentiate the limits.
                    H = Stats.t95 * Math.Sqrt(Math.Pow(Stats.StDev, 2) / Stats.Num + Math.Pow(Stats.StDev, 4) / (2 * (Stats.Num - 1)))
                    Stats.CoxLCL = Stats.Mean + (Math.Pow(Stats.StDev, 2) / 2) - H
                    Stats.CoxUCL = Stats.Mean + (Math.Pow(Stats.StDev, 2) / 2) + H

                    ' Lognormal back-transforms: mean exp(μ + s²/2), median exp(μ), CV √(exp(s²) −
                    ' 1) and SD = mean·CV. With μ = 0 and s = 1 these give a mean of about 1.649,
                    ' a median of 1, a CV of about 1.311 and an SD of about 2.161.
                    Stats.ArithEstMean = Math.Exp(Stats.Mean + 0.5 * (Math.Pow(Stats.StDev, 2)))
                    Stats.ArithEstMedian = Math.Exp(Stats.Mean)
                    Stats.ArithEstCV = Math.Sqrt(Math.Exp(Math.Pow(Stats.StDev, 2)) - 1)
                    Stats.ArithEstStDev = Stats.ArithEstMean * Stats.ArithEstCV
                End If

            End If

        Catch ex As Exception
            ErrorMsg("", ex)
        End Try
    End Sub
    ''' <summary>
    ''' Flags every entry not yet flagged whose floored log value lies outside the fences in Stats,
    ''' and returns whether it flagged any. It never clears a flag, so repeated calls only add; with
    ''' a zero SD it flags nothing and returns False, which ends the caller's loop.
    ''' </summary>
    Private Function NewOutlierFound(ByRef Data() As DataType, ByRef Stats As StatType) As Boolean
        Dim i As Integer
        Try
            NewOutlierFound = False
            If Stats.StDev = 0 Then Exit Function

            For i = 1 To UBound(Data)
                ' The fences are on the log scale, so each value is logged with the same 0.00001
                ' floor that CalcStats uses before the comparison.
                If (Not Data(i).Outlier) And (Math.Log(Max(Data(i).Value, 0.00001)) < Stats.LFence Or Math.Log(Max(Data(i).Value, 0.00001)) > Stats.UFence) Then
                    Data(i).Outlier = True : NewOutlierFound = True
                End If
            Next
        Catch ex As Exception
            ErrorMsg("", ex)
        End Try
    End Function

    ''' <summary>
    ''' Turns each single character of List into one list element, quoted unless Numeric: AB gives
    ''' 'A','B', and with Numeric set 12 gives 1,2. An empty List returns a fixed placeholder
    ''' literal so the result is never empty, and an error returns an empty string.
    ''' </summary>
    Private Function InList(ByRef List As String, ByRef Numeric As Boolean) As String
        Dim i As Integer
        Try
            Dim Result As String = ""
            If List = "" Then
                Result = IIf(Numeric, "123456789", "'qwerty'")
            Else
                For i = 1 To Len(List)
                    Result &= IIf(i = 1, "", ",") & IIf(Numeric, "", "'") & Mid(List, i, 1) & IIf(Numeric, "", "'")
                Next
            End If
            InList = Result
        Catch ex As Exception
            ErrorMsg("", ex) : Return ""
        End Try
    End Function
    ''' <summary>
    ''' Bubble sort by Value in ascending order, in place over the array's full bounds. It swaps
    ''' only when the earlier value is strictly larger, so equal values keep their relative order,
    ''' and each outer pass carries the largest remaining value up to position i. Cost grows with
    ''' the square of the length.
    ''' </summary>
    Private Sub RippleSort(ByRef DataArray() As DataType)
        Dim i As Integer, j As Integer, Hold As DataType

        Try
            For i = UBound(DataArray) To LBound(DataArray) + 1 Step -1
                For j = LBound(DataArray) + 1 To i
                    If DataArray(j - 1).Value > DataArray(j).Value Then
                        'swap
                        Hold = DataArray(j - 1) : DataArray(j - 1) = DataArray(j) : DataArray(j) = Hold
                    End If
                Next
            Next
        Catch ex As Exception
            ErrorMsg("", ex)
        End Try
    End Sub
    ''' <summary>
    ''' Late-bound search by name over an Excel collection such as Worksheets or Charts, whose
    ''' indices start at 1. The first item whose Name equals Item ends the search with True, and an
    ''' empty collection gives False.
    ''' </summary>
    Friend Function ObjectContains(ByRef Collection As Object, ByVal Item As String) As Boolean
        For i As Integer = 1 To Collection.count
            If Collection(i).Name = Item Then Return True
        Next
        Return False
    End Function

    Friend Sub HelpAcquire()
        Const Msg As String = "This utility is designed to extract selected data from the FL BMP " & _
                                "Access database, perform multiple statistical analyses on " & _
                                "the data, and create a new output spreadsheet that contains " & _
                                "the extracted data and analysis results.\n\n" & _
                                "The approach taken in the development of the FL BMP Database " & _
                                "is to use statistical characterizations of the Dataset 1 and Dataset 2 " & _
                                "concentrations to evaluate the effectiveness of the BMPs. " & _
                                "The Event Mean Concentration method describes the statistical " & _
                                "distributions of the upstream and downstream water quality " & _
                                "to determine if there are statistically significant differences, as well as " & _
                                "confidence limits about the expected average values. This method " & _
                                "provides standard descriptive statistics, box & whisker charts, normal " & _
                                "probability charts and time-series plots of the transformed data for " & _
                                "both the Dataset 1 and 2 data. This information is used to demonstrate the " & _
                                "differences in the mean EMCs, including confidence intervals, as well " & _
                                "as the performance of the BMP throughout the range of influent and " & _
                                "effluent EMCs."
        ' Shows the fixed help text in an information message box after passing it through
        ' StringFormat.
        MessageBox.Show(StringFormat(Msg), "Help with EMC Analysis Utility", MessageBoxButtons.OK, MessageBoxIcon.Information)

    End Sub
End Module
