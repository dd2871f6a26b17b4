' Builds an HTML table of summary statistics for one data source, or for two side by side, and
' shows it in the form's rptHTML browser control. The load handler fills the segment, variable and
' flow lists from the first source. Changing any option re-enables Refresh, which calls
' CreateReport and then enables Copy. CreateReport collects each station's values over the main
' form's date range and computes basic statistics, percentiles and, optionally, flow-weighted and
' geometric means. For two sources it adds difference and fit statistics, and it ends with
' warnings for NaN and non-positive values.
Imports System.IO
Imports System.Runtime.InteropServices
Imports BMDUtil.clsDataSource
Imports BMDUtil.modCommon

Public Class frmSummaryRpt

    ''' <summary>
    ''' Holds one source's results for one station and parameter. The first CalcStats overload fills
    ''' the scalar fields and ContainsNAN, and the second fills Percentiles. The percentile bounds
    ''' here are not read by this form.
    ''' </summary>
    Structure structStats
        Dim Count As Integer
        Dim Mean As Double
        Dim Sum As Double
        Dim StdDev As Double
        Dim Min As Double
        Dim Max As Double
        Dim PercentileLow As Double
        Dim PercentileHigh As Double
        Dim Percentiles() As Double
        Dim ContainsNAN As Boolean
    End Structure

    ''' <summary>
    ''' MinError and MaxError are worked out in CreateReport from the paired differences, and the
    ''' other fields come from the linear least-squares fit. A new instance is created for each
    ''' station, so every field starts at 0 and stays 0 when the fit does not succeed.
    ''' </summary>
    Structure structErrorStats
        Dim R2 As Double                    '    Coefficient of Determination
        Dim MeanAbsError As Double          '    Mean Absolute Error
        Dim RMSError As Double              '    Root Mean Squared Error
        Dim MinError As Double              '    Minimum Error
        Dim MaxError As Double              '    Maximum Error
        Dim NormRMSError As Double          '    Normalized RMS Error
        Dim IndexOfAgreement As Double      '    Index of Agreement
    End Structure

    ''' <summary>
    ''' Slot 0 always holds the primary source. Slot 1 is set only when a second source is passed to
    ''' the constructor, and IsComparison records that case. CreateReport relies on slot 1 being
    ''' Nothing to stop its per-source loop after one pass.
    ''' </summary>
    Friend dta(1) As clsDataSource, IsComparison As Boolean = False
    ''' <summary>
    ''' Set by the Close button and by FormClosing, and checked once per station in CreateReport so
    ''' a long report stops when the form is closing.
    ''' </summary>
    Private IsClosing As Boolean = False

    ''' <summary>
    ''' Pass a second source to get a comparison report with an extra group of columns and the error
    ''' statistics. With one source only, single-source columns are produced.
    ''' </summary>
    Public Sub New(dta1 As clsDataSource, Optional dta2 As clsDataSource = Nothing)

        ' Following call required by Windows Form Designer
        InitializeComponent()

        ' Add any initialization after InitializeComponent().
        dta(0) = dta1
        If dta2 IsNot Nothing Then
            dta(1) = dta2
            IsComparison = True
        End If
    End Sub

    ''' <summary>
    ''' Gives an empty string when no segment is selected, so callers can test with a plain string
    ''' compare.
    ''' </summary>
    Private Function ActiveStation() As String
        Return If(cboSegment.SelectedIndex = -1, "", cboSegment.Text)
    End Function

    Private Function ActiveParameter() As String
        ' Gives Nothing when there is no station or no variable selected, so a parameter only
        ' counts when a station is also chosen.
        Return If(ActiveStation() = "" OrElse cboVariable.SelectedIndex = -1, Nothing, cboVariable.Text)

    End Function


    Private Sub btnClose_Click(sender As Object, e As EventArgs) Handles btnClose.Click
        ' The flag is raised before Close so that a report still running sees it at its next
        ' station check.
        IsClosing = True
        Me.Close()
    End Sub

    Private Sub frmCalibrationRpt_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        ' Saves the form's position under the same key that the load handler reads, so the window
        ' reopens where it was left.
        SaveWindowPos("BMDUtil", Me)
    End Sub

    Private Sub frmSummaryRpt_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        IsClosing = True
    End Sub

    Private Sub frmCalibrationRpt_Load(sender As Object, e As EventArgs) Handles Me.Load
        GetWindowPos("BMDUtil", Me)

        ' Only the first source's names fill the lists. The second source is read by name through
        ' its own VarIndex and SegmentIndex, so it must use the same segment and variable names.
        Dim dta As clsDataSource = Me.dta(0)
        cboSegment.Items.AddRange(dta.SegmentNames)
        cboSegment.Items.Add("(All Segments)")
        ' After the "(All ...)" entry is added, Count is at least 1, so the first real segment is
        ' selected, or the "(All Segments)" entry when the source has no segments.
        cboSegment.SelectedIndex = IIf(cboSegment.Items.Count = 0, -1, 0)

        cboVariable.Items.AddRange(dta.VarNames)
        cboVariable.Items.Add("(All Variables)")
        cboVariable.SelectedIndex = IIf(cboVariable.Items.Count = 0, -1, 0)

        ' The flow list has no "(All ...)" entry because it must name exactly one variable to
        ' weight by.
        cboFlow.Items.AddRange(dta.VarNames)
        cboFlow.SelectedIndex = IIf(cboFlow.Items.Count = 0, -1, 0)


        ' Copy stays off until a report has been built, because it copies the browser's current
        ' document text.
        btnCopy.Enabled = False
        btnRefresh.Enabled = True
    End Sub

    ''' <summary>
    ''' Every option that changes the report's content re-enables Refresh. The report is rebuilt
    ''' only when Refresh is clicked, not on each change.
    ''' </summary>
    Private Sub cbo_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboSegment.SelectedIndexChanged, cboVariable.SelectedIndexChanged, chkFlowWeighted.CheckedChanged, chkGeoMeans.CheckedChanged, cboFlow.SelectedIndexChanged
        btnRefresh.Enabled = True

    End Sub

    Private Sub btnCopy_Click(sender As Object, e As EventArgs) Handles btnCopy.Click

        Dim Header As String

        ' Writes the Windows clipboard HTML header. Each of its five lines has a fixed length, so
        ' the header is 105 characters long, which is why the HTML starts at offset 105. The end
        ' offsets are the document length plus 105 and are padded to a width of 10, which keeps
        ' the header length fixed. For example, a 2000-character document gives 2105.
        Header = "Version:1.0" + vbCrLf + _
                 "StartHTML:0000000105" + vbCrLf + _
                 String.Format("EndHTML:{0,10:0}", rptHTML.DocumentText.Length + 105) + vbCrLf + _
                 "StartFragment:0000000105" + vbCrLf + _
                 String.Format("EndFragment:{0,10:0}", rptHTML.DocumentText.Length + 105) + vbCrLf
        ' Only the HTML format is placed on the clipboard, with the header put in front of the
        ' full document text.
        Clipboard.SetDataObject(New DataObject(DataFormats.Html, Header & rptHTML.DocumentText))
    End Sub

    ''' <summary>
    ''' Returns the report's HTML for a station and a parameter name. Either name may be an "(All
    ''' ...)" entry, which expands to every item in the matching list. It reads the form's check
    ''' boxes and flow list, and the main form's start and end date pickers, so it depends on the
    ''' current UI state.
    ''' </summary>
    Public Function CreateReport(Station As String, Parameter As String, Optional FontSize As HTMLBuilder.clsHTMLBuilder.enumFontSize = HTMLBuilder.clsHTMLBuilder.enumFontSize.Size4) As String

        Dim Stations As List(Of String)
        Dim Parameters As List(Of String)
        Dim SingleStationParam As Boolean
        Dim NANExists As Boolean = False
        Dim NegativeExists As Boolean = False
        Dim HTML As HTMLBuilder.clsHTMLBuilder
        Dim Sta As String, Param As String
        Dim Stats(1) As structStats
        Dim GeoMean(1) As Double, GeoMeanWt(1) As Double, Mean(1) As Double
        Dim ErrorStat As structErrorStats
        Dim Data(1) As List(Of Double)
        Dim fit As New modProbability.structFitStats

        Try

            ' An empty station or parameter returns an empty document before the cursor or
            ' progress bar are touched. The Finally block still resets them.
            If Station = "" Or Parameter = "" Then Return ""
            Me.Cursor = Cursors.WaitCursor
            WriteProgress(BMDUtilForm, "Generating report...")

            Stations = New List(Of String)

            ' Any name starting with "(All" is treated as the all-items entry added at load time.
            If Station.StartsWith("(All") Then
                'identify whether we have single or multiple stations

                For i As Integer = 0 To cboSegment.Items.Count - 2
                    ' The loop stops at Count - 2 to skip the "(All Segments)" entry, which is
                    ' always last. For example, with 3 segments the list holds 4 items and indexes
                    ' 0 to 2 are read. Repeated names are added only once.
                    If Not Stations.Contains(cboSegment.Items(i)) Then Stations.Add(cboSegment.Items(i))
                Next
                Stations.Sort()

            Else
                Stations.Add(Station)

            End If
            Parameters = New List(Of String)
            If Parameter.StartsWith("(All") Then
                For i As Integer = 0 To cboVariable.Items.Count - 2
                    ' Same expansion as for stations: the last item is the "(All Variables)" entry
                    ' and is skipped, and repeated names are kept once.
                    If Not Parameters.Contains(cboVariable.Items(i)) Then Parameters.Add(cboVariable.Items(i))
                Next
                Parameters.Sort()
            Else
                Parameters.Add(Parameter)
            End If

            ' The layout depends only on the station count. A single station gives a vertical
            ' table of statistics for each parameter. Several stations give one row per station.
            SingleStationParam = Stations.Count() = 1

            HTML = New HTMLBuilder.clsHTMLBuilder
            HTML.AppendFont(FontSize, HTMLBuilder.clsHTMLBuilder.enumColors.Black)
            HTML.AppendPara(HTMLBuilder.clsHTMLBuilder.enumAlign.Left, "Summary Statistics")

            For Each Param In Parameters

                'prepare the page to display the data

                If SingleStationParam Then
                    'we have single Station/parameter - display the 
                    HTML.AppendPara(HTMLBuilder.clsHTMLBuilder.enumAlign.Left, String.Format("Station: {0}; Parameter: {1}", Stations(0), Param))
                    ' Single-station layout: a statistic-name column plus one value column per
                    ' source, titled with the file name only.
                    HTML.AppendTable(0, HTMLBuilder.clsHTMLBuilder.enumWidthUnits.Percent, HTMLBuilder.clsHTMLBuilder.enumBorderStyle.Solid1Pixel, 1)
                    HTML.AppendTableColumn("Statistic", HTMLBuilder.clsHTMLBuilder.enumAlign.Left, HTMLBuilder.clsHTMLBuilder.enumAlign.Left, , , HTMLBuilder.clsHTMLBuilder.enumColors.White, HTMLBuilder.clsHTMLBuilder.enumColors.Gray)
                    HTML.AppendTableColumn(Path.GetFileName(dta(0).FileName), HTMLBuilder.clsHTMLBuilder.enumAlign.Left, HTMLBuilder.clsHTMLBuilder.enumAlign.Left, , , HTMLBuilder.clsHTMLBuilder.enumColors.White, HTMLBuilder.clsHTMLBuilder.enumColors.Gray)
                    If IsComparison Then
                        HTML.AppendTableColumn(Path.GetFileName(dta(1).FileName), HTMLBuilder.clsHTMLBuilder.enumAlign.Left, HTMLBuilder.clsHTMLBuilder.enumAlign.Left, , , HTMLBuilder.clsHTMLBuilder.enumColors.White, HTMLBuilder.clsHTMLBuilder.enumColors.Gray)
                    End If
                Else

                    ' The date range shown is the source's first and last time step, not the range
                    ' picked on the main form.
                    HTML.AppendPara(HTMLBuilder.clsHTMLBuilder.enumAlign.Left, String.Format("Parameter: {0}; Date Range: {1:d} - {2:d}", Param, dta(0).Time(0), dta(0).Time(dta(0).NumTimes - 1)))
                    HTML.AppendTable(0, HTMLBuilder.clsHTMLBuilder.enumWidthUnits.Percent, HTMLBuilder.clsHTMLBuilder.enumBorderStyle.Solid1Pixel, 1)
                    HTML.AppendTableRow()
                    HTML.AppendTableColumnHeading("Station", 1, 2, , , HTMLBuilder.clsHTMLBuilder.enumColors.White, HTMLBuilder.clsHTMLBuilder.enumColors.Gray)
                    ' The spanning width must equal the number of statistic columns written for
                    ' each source in the next row: Mean, Median, 5 and 95 percentile always, plus
                    ' one for flow weighting and two for geometric means. For example, with both
                    ' boxes checked it is 4 + 1 + 2 = 7.
                    HTML.AppendTableColumnHeading(Path.GetFileName(dta(0).FileName), 4 + IIf(chkFlowWeighted.Checked, 1, 0) + IIf(chkGeoMeans.Checked, 2, 0), 1, , , HTMLBuilder.clsHTMLBuilder.enumColors.White, HTMLBuilder.clsHTMLBuilder.enumColors.Gray)
                    If IsComparison Then
                        HTML.AppendTableColumnHeading(Path.GetFileName(dta(1).FileName), 4 + IIf(chkFlowWeighted.Checked, 1, 0) + IIf(chkGeoMeans.Checked, 2, 0), 1, , , HTMLBuilder.clsHTMLBuilder.enumColors.White, HTMLBuilder.clsHTMLBuilder.enumColors.Gray)
                        ' These five error headings are paired below with five blank columns, and
                        ' each station row fills them with the error values in the same order.
                        HTML.AppendTableColumnHeading("R^2", 1, 2, , , HTMLBuilder.clsHTMLBuilder.enumColors.White, HTMLBuilder.clsHTMLBuilder.enumColors.Gray)
                        HTML.AppendTableColumnHeading("Mean Abs Err", 1, 2, , , HTMLBuilder.clsHTMLBuilder.enumColors.White, HTMLBuilder.clsHTMLBuilder.enumColors.Gray)
                        HTML.AppendTableColumnHeading("RMS Err", 1, 2, , , HTMLBuilder.clsHTMLBuilder.enumColors.White, HTMLBuilder.clsHTMLBuilder.enumColors.Gray)
                        HTML.AppendTableColumnHeading("Norm RMS Err", 1, 2, , , HTMLBuilder.clsHTMLBuilder.enumColors.White, HTMLBuilder.clsHTMLBuilder.enumColors.Gray)
                        HTML.AppendTableColumnHeading("Index of Agrmt", 1, 2, , , HTMLBuilder.clsHTMLBuilder.enumColors.White, HTMLBuilder.clsHTMLBuilder.enumColors.Gray)
                    End If
                    HTML.AppendTableRowEnd()

                    ' A blank column sits under the "Station" heading so that the statistic
                    ' columns line up with their source heading.
                    HTML.AppendTableColumn("", HTMLBuilder.clsHTMLBuilder.enumAlign.Left, HTMLBuilder.clsHTMLBuilder.enumAlign.Left, , , HTMLBuilder.clsHTMLBuilder.enumColors.White, HTMLBuilder.clsHTMLBuilder.enumColors.Gray)
                    HTML.AppendTableColumn("Mean", HTMLBuilder.clsHTMLBuilder.enumAlign.Left, HTMLBuilder.clsHTMLBuilder.enumAlign.Left, 10, HTMLBuilder.clsHTMLBuilder.enumWidthUnits.Pixels, HTMLBuilder.clsHTMLBuilder.enumColors.White, HTMLBuilder.clsHTMLBuilder.enumColors.Gray)
                    ' The order of these columns must match the order of cells written for each
                    ' station further down. If one is changed, the other must be changed too.
                    If chkGeoMeans.Checked Then HTML.AppendTableColumn("GeoMean", HTMLBuilder.clsHTMLBuilder.enumAlign.Left, HTMLBuilder.clsHTMLBuilder.enumAlign.Left, 10, HTMLBuilder.clsHTMLBuilder.enumWidthUnits.Pixels, HTMLBuilder.clsHTMLBuilder.enumColors.White, HTMLBuilder.clsHTMLBuilder.enumColors.Gray)
                    HTML.AppendTableColumn("Median", HTMLBuilder.clsHTMLBuilder.enumAlign.Left, HTMLBuilder.clsHTMLBuilder.enumAlign.Left, 10, HTMLBuilder.clsHTMLBuilder.enumWidthUnits.Pixels, HTMLBuilder.clsHTMLBuilder.enumColors.White, HTMLBuilder.clsHTMLBuilder.enumColors.Gray)
                    HTML.AppendTableColumn("5 %tile", HTMLBuilder.clsHTMLBuilder.enumAlign.Left, HTMLBuilder.clsHTMLBuilder.enumAlign.Left, 10, HTMLBuilder.clsHTMLBuilder.enumWidthUnits.Pixels, HTMLBuilder.clsHTMLBuilder.enumColors.White, HTMLBuilder.clsHTMLBuilder.enumColors.Gray)
                    HTML.AppendTableColumn("95 %tile", HTMLBuilder.clsHTMLBuilder.enumAlign.Left, HTMLBuilder.clsHTMLBuilder.enumAlign.Left, 10, HTMLBuilder.clsHTMLBuilder.enumWidthUnits.Pixels, HTMLBuilder.clsHTMLBuilder.enumColors.White, HTMLBuilder.clsHTMLBuilder.enumColors.Gray)
                    If chkFlowWeighted.Checked Then
                        HTML.AppendTableColumn("Wtd Mean", HTMLBuilder.clsHTMLBuilder.enumAlign.Left, HTMLBuilder.clsHTMLBuilder.enumAlign.Left, 10, HTMLBuilder.clsHTMLBuilder.enumWidthUnits.Pixels, HTMLBuilder.clsHTMLBuilder.enumColors.White, HTMLBuilder.clsHTMLBuilder.enumColors.Gray)
                        If chkGeoMeans.Checked Then HTML.AppendTableColumn("Wtd GeoMean", HTMLBuilder.clsHTMLBuilder.enumAlign.Left, HTMLBuilder.clsHTMLBuilder.enumAlign.Left, 10, HTMLBuilder.clsHTMLBuilder.enumWidthUnits.Pixels, HTMLBuilder.clsHTMLBuilder.enumColors.White, HTMLBuilder.clsHTMLBuilder.enumColors.Gray)
                    Else
                        If chkGeoMeans.Checked Then HTML.AppendTableColumn("GeoMean", HTMLBuilder.clsHTMLBuilder.enumAlign.Left, HTMLBuilder.clsHTMLBuilder.enumAlign.Left, 10, HTMLBuilder.clsHTMLBuilder.enumWidthUnits.Pixels, HTMLBuilder.clsHTMLBuilder.enumColors.White, HTMLBuilder.clsHTMLBuilder.enumColors.Gray)
                    End If
                    If IsComparison Then
                        HTML.AppendTableColumn("Mean", HTMLBuilder.clsHTMLBuilder.enumAlign.Left, HTMLBuilder.clsHTMLBuilder.enumAlign.Left, 10, HTMLBuilder.clsHTMLBuilder.enumWidthUnits.Pixels, HTMLBuilder.clsHTMLBuilder.enumColors.White, HTMLBuilder.clsHTMLBuilder.enumColors.Gray)
                        If chkGeoMeans.Checked Then HTML.AppendTableColumn("GeoMean", HTMLBuilder.clsHTMLBuilder.enumAlign.Left, HTMLBuilder.clsHTMLBuilder.enumAlign.Left, 10, HTMLBuilder.clsHTMLBuilder.enumWidthUnits.Pixels, HTMLBuilder.clsHTMLBuilder.enumColors.White, HTMLBuilder.clsHTMLBuilder.enumColors.Gray)
                        HTML.AppendTableColumn("Median", HTMLBuilder.clsHTMLBuilder.enumAlign.Left, HTMLBuilder.clsHTMLBuilder.enumAlign.Left, 10, HTMLBuilder.clsHTMLBuilder.enumWidthUnits.Pixels, HTMLBuilder.clsHTMLBuilder.enumColors.White, HTMLBuilder.clsHTMLBuilder.enumColors.Gray)
                        HTML.AppendTableColumn("5 %tile", HTMLBuilder.clsHTMLBuilder.enumAlign.Left, HTMLBuilder.clsHTMLBuilder.enumAlign.Left, 10, HTMLBuilder.clsHTMLBuilder.enumWidthUnits.Pixels, HTMLBuilder.clsHTMLBuilder.enumColors.White, HTMLBuilder.clsHTMLBuilder.enumColors.Gray)
                        HTML.AppendTableColumn("95 %tile", HTMLBuilder.clsHTMLBuilder.enumAlign.Left, HTMLBuilder.clsHTMLBuilder.enumAlign.Left, 10, HTMLBuilder.clsHTMLBuilder.enumWidthUnits.Pixels, HTMLBuilder.clsHTMLBuilder.enumColors.White, HTMLBuilder.clsHTMLBuilder.enumColors.Gray)
                        If chkFlowWeighted.Checked Then
                            HTML.AppendTableColumn("Wtd Mean", HTMLBuilder.clsHTMLBuilder.enumAlign.Left, HTMLBuilder.clsHTMLBuilder.enumAlign.Left, 10, HTMLBuilder.clsHTMLBuilder.enumWidthUnits.Pixels, HTMLBuilder.clsHTMLBuilder.enumColors.White, HTMLBuilder.clsHTMLBuilder.enumColors.Gray)
                            If chkGeoMeans.Checked Then HTML.AppendTableColumn("Wtd GeoMean", HTMLBuilder.clsHTMLBuilder.enumAlign.Left, HTMLBuilder.clsHTMLBuilder.enumAlign.Left, 10, HTMLBuilder.clsHTMLBuilder.enumWidthUnits.Pixels, HTMLBuilder.clsHTMLBuilder.enumColors.White, HTMLBuilder.clsHTMLBuilder.enumColors.Gray)
                        Else
                            If chkGeoMeans.Checked Then HTML.AppendTableColumn("GeoMean", HTMLBuilder.clsHTMLBuilder.enumAlign.Left, HTMLBuilder.clsHTMLBuilder.enumAlign.Left, 10, HTMLBuilder.clsHTMLBuilder.enumWidthUnits.Pixels, HTMLBuilder.clsHTMLBuilder.enumColors.White, HTMLBuilder.clsHTMLBuilder.enumColors.Gray)
                        End If
                        ' These five blank columns fill the second header row under the R^2, Mean
                        ' Abs Err, RMS Err, Norm RMS Err and Index of Agrmt headings.
                        HTML.AppendTableColumn("", HTMLBuilder.clsHTMLBuilder.enumAlign.Left, HTMLBuilder.clsHTMLBuilder.enumAlign.Left, 10, HTMLBuilder.clsHTMLBuilder.enumWidthUnits.Pixels, HTMLBuilder.clsHTMLBuilder.enumColors.White, HTMLBuilder.clsHTMLBuilder.enumColors.Gray)
                        HTML.AppendTableColumn("", HTMLBuilder.clsHTMLBuilder.enumAlign.Left, HTMLBuilder.clsHTMLBuilder.enumAlign.Left, 10, HTMLBuilder.clsHTMLBuilder.enumWidthUnits.Pixels, HTMLBuilder.clsHTMLBuilder.enumColors.White, HTMLBuilder.clsHTMLBuilder.enumColors.Gray)
                        HTML.AppendTableColumn("", HTMLBuilder.clsHTMLBuilder.enumAlign.Left, HTMLBuilder.clsHTMLBuilder.enumAlign.Left, 10, HTMLBuilder.clsHTMLBuilder.enumWidthUnits.Pixels, HTMLBuilder.clsHTMLBuilder.enumColors.White, HTMLBuilder.clsHTMLBuilder.enumColors.Gray)
                        HTML.AppendTableColumn("", HTMLBuilder.clsHTMLBuilder.enumAlign.Left, HTMLBuilder.clsHTMLBuilder.enumAlign.Left, 10, HTMLBuilder.clsHTMLBuilder.enumWidthUnits.Pixels, HTMLBuilder.clsHTMLBuilder.enumColors.White, HTMLBuilder.clsHTMLBuilder.enumColors.Gray)
                        HTML.AppendTableColumn("", HTMLBuilder.clsHTMLBuilder.enumAlign.Left, HTMLBuilder.clsHTMLBuilder.enumAlign.Left, 10, HTMLBuilder.clsHTMLBuilder.enumWidthUnits.Pixels, HTMLBuilder.clsHTMLBuilder.enumColors.White, HTMLBuilder.clsHTMLBuilder.enumColors.Gray)
                    End If
                End If

                For Each Sta In Stations

                    'reuse one status bar, rather than clutter the screen with many
                    If Not SingleStationParam Then WriteProgress(BMDUtilForm, Stations.IndexOf(Sta), Stations.Count() - 1, "Analyzing data for {0}...", Sta)
                    ' Checked before each station so closing the form ends the report early.
                    If IsClosing Then Return False

                    ' All per-station values are reset here, so nothing from the previous station
                    ' carries over. When no comparison is made, slot 1 stays at zeros.
                    ReDim Stats(1), GeoMean(1), GeoMeanWt(1), Mean(1)
                    ErrorStat = New structErrorStats
                    For Loc As Integer = 0 To 1
                        ' With no second source, the loop ends after slot 0.
                        If dta(Loc) Is Nothing Then Exit For

                        Data(Loc) = New List(Of Double)
                        With dta(Loc)
                            ' Both ends are included, as in the other views. For example, a
                            ' start index of 3 and an end index of 10 read t = 3 to 10, which is
                            ' 8 values.
                            For t As Long = Math.Min(.NumTimes, .TimeIndex(BMDUtilForm.dtStarting.Value)) To Math.Min(.NumTimes - 1, .TimeIndex(BMDUtilForm.dtEnding.Value))
                                ' Values are read by variable, segment and time index. Names that
                                ' are missing in a source are resolved only by that source's own
                                ' index lookups.
                                Data(Loc).Add(.Conc(.VarIndex(Param), .SegmentIndex(Sta), t))
                            Next
                        End With

                        'calculate statistics
                        CalcStats(Data(Loc).ToArray(), Stats(Loc).Sum, Stats(Loc).Mean, Stats(Loc).StdDev, Stats(Loc).Count, Stats(Loc).Min, Stats(Loc).Max, Stats(Loc).ContainsNAN)
                        ' Collected across all stations and parameters so the NaN warning is shown
                        ' once, at the end.
                        If Stats(Loc).ContainsNAN Then NANExists = True
                        ' This form reads Percentiles by fixed index: 0 is the 5th, 1 the 10th, 9
                        ' the median, 17 the 90th and 18 the 95th percentile.
                        CalcStats(Data(Loc).ToArray(), Stats(Loc).Percentiles)

                        ' The weighted figures treat the selected flow variable as weights y on
                        ' the concentration x. For example, x = 2 and 4 with flows 1 and 3 give
                        ' SumXY = 14 and SumY = 4, so the weighted mean is 3.5.
                        If chkFlowWeighted.Checked Or chkGeoMeans.Checked Then
                            'Calculate flow weighted average and geometric mean using Flow variable.
                            With dta(Loc)
                                Dim SumXY As Double = 0, SumY As Double = 0, SumLogY As Double = 0, SumLogXY As Double = 0
                                For t As Integer = 0 To Data(Loc).Count - 1
                                    ' The flow at step t is read at t plus the start index, so it
                                    ' lines up with Data(Loc)(t), which began at the start of the
                                    ' range.
                                    Dim y As Double = .Conc(.VarIndex(cboFlow.Text), .SegmentIndex(Sta), t + .TimeIndex(BMDUtilForm.dtStarting.Value))
                                    SumY += y
                                    SumXY += Data(Loc)(t) * y

                                    ' Values of zero or below are replaced by 1, which has a log
                                    ' of 0, and they raise the warning shown at the end of the
                                    ' report.
                                    If Data(Loc)(t) <= 0.0 Then NegativeExists = True
                                    SumLogY += Math.Log10(IIf(Data(Loc)(t) <= 0, 1, Data(Loc)(t)))
                                    SumLogXY += Math.Log10(IIf(Data(Loc)(t) <= 0, 1, Data(Loc)(t))) * y
                                Next t

                                ' These are Double divisions, so a zero flow total or an empty
                                ' series gives NaN or infinity rather than an exception.
                                Mean(Loc) = SumXY / SumY
                                'geometric mean is the 10^(average of the sum of the log values)
                                GeoMean(Loc) = 10.0 ^ (SumLogY / Data(Loc).Count)
                                ' Each log is weighted by its flow. With flows 1 and 3 for the
                                ' values 10 and 1000, (1 + 9) / 4 = 2.5, giving about 316.2.
                                GeoMeanWt(Loc) = 10.0 ^ (SumLogXY / SumY)
                            End With
                        End If
                    Next

                    If IsComparison Then
                        ' Finally, if we have two data sources and they are compatible then calculate the linear fit line and error statistics
                        Dim Cnt As Integer = Math.Min(dta(0).NumTimes, dta(1).NumTimes)
                        Dim Data2D(,) As Double
                        ReDim Data2D(1, Cnt - 1)
                        For ds As Integer = 0 To 1
                            For t As Integer = 0 To Cnt - 1
                                With dta(ds)
                                    Data2D(ds, t) = dta(ds).Conc(.VarIndex(Param), .SegmentIndex(Sta), t)
                                End With
                            Next t
                        Next ds
                        'calc the error statistics:
                        ErrorStat.MinError = If(Cnt > 0, Data2D(1, 0) - Data2D(0, 0), 0)
                        ErrorStat.MaxError = ErrorStat.MinError
                        For t As Integer = 0 To Cnt - 1
                            ErrorStat.MinError = Math.Min(ErrorStat.MinError, Data2D(1, t) - Data2D(0, t))
                            ErrorStat.MaxError = Math.Max(ErrorStat.MaxError, Data2D(1, t) - Data2D(0, t))
                        Next
                        'Compute the fit line and statistics for the data
                        If ComputeLeastSquares(Data2D, modProbability.enumCurveFit.Linear, fit) Then
                            ' The fit gives a correlation coefficient, which is squared here. For
                            ' example, 0.9 becomes an R^2 of 0.81.
                            ErrorStat.R2 = fit.CorrCoef ^ 2
                            ErrorStat.MeanAbsError = fit.MeanAbsError
                            ErrorStat.RMSError = fit.RMSError
                            ErrorStat.NormRMSError = fit.NormRMSError
                            ErrorStat.IndexOfAgreement = fit.IndexOfAgreement
                        End If
                    End If

                    ' The single-station layout writes one labelled row per statistic. The
                    ' multi-station layout writes one row of cells per station in header order.
                    If SingleStationParam Then

                        If IsComparison Then
                            'columns for each data
                            HTML.AppendTableRow("Count:", Stats(0).Count.ToString("N0"), Stats(1).Count.ToString("N0"))
                            HTML.AppendTableRow("Mean:", Stats(0).Mean.ToString("N3"), Stats(1).Mean.ToString("N3"))
                            ' Index 9 of Percentiles is the median, and indexes 0, 1, 17 and 18
                            ' below are the 5th, 10th, 90th and 95th percentiles.
                            HTML.AppendTableRow("Median:", Stats(0).Percentiles(9).ToString("N3"), Stats(1).Percentiles(9).ToString("N3"))
                            HTML.AppendTableRow("Std Dev:", Stats(0).StdDev.ToString("N3"), Stats(1).StdDev.ToString("N3"))
                            HTML.AppendTableRow("Min:", Stats(0).Min.ToString("N3"), Stats(1).Min.ToString("N3"))
                            HTML.AppendTableRow("Max:", Stats(0).Max.ToString("N3"), Stats(1).Max.ToString("N3"))
                            HTML.AppendTableRow("5 %tile:", Stats(0).Percentiles(0).ToString("N3"), Stats(1).Percentiles(0).ToString("N3"))
                            HTML.AppendTableRow("10 %tile:", Stats(0).Percentiles(1).ToString("N3"), Stats(1).Percentiles(1).ToString("N3"))
                            HTML.AppendTableRow("90 %tile:", Stats(0).Percentiles(17).ToString("N3"), Stats(1).Percentiles(17).ToString("N3"))
                            HTML.AppendTableRow("95 %tile:", Stats(0).Percentiles(18).ToString("N3"), Stats(1).Percentiles(18).ToString("N3"))
                            ' Checking flow weighting shows the weighted forms in place of the
                            ' plain geometric mean, which matches the header layout.
                            If chkFlowWeighted.Checked Then
                                HTML.AppendTableRow("Wtd Mean:", Mean(0).ToString("N3"), Mean(1).ToString("N3"))
                                If chkGeoMeans.Checked Then HTML.AppendTableRow("Wtd GeoMean:", GeoMeanWt(0).ToString("N3"), GeoMeanWt(1).ToString("N3"))
                            Else
                                If chkGeoMeans.Checked Then HTML.AppendTableRow("GeoMean:", GeoMean(0).ToString("N3"), GeoMean(1).ToString("N3"))
                            End If
                        Else
                            HTML.AppendTableRow("Count:", Stats(0).Count.ToString("N0"))
                            HTML.AppendTableRow("Mean:", Stats(0).Mean.ToString("N3"))
                            HTML.AppendTableRow("Median:", Stats(0).Percentiles(9).ToString("N3"))
                            HTML.AppendTableRow("Std Dev:", Stats(0).StdDev.ToString("N3"))
                            HTML.AppendTableRow("Min:", Stats(0).Min.ToString("N3"))
                            HTML.AppendTableRow("Max:", Stats(0).Max.ToString("N3"))
                            HTML.AppendTableRow("5 %tile:", Stats(0).Percentiles(0).ToString("N3"))
                            HTML.AppendTableRow("10 %tile:", Stats(0).Percentiles(1).ToString("N3"))
                            HTML.AppendTableRow("90 %tile:", Stats(0).Percentiles(17).ToString("N3"))
                            HTML.AppendTableRow("95 %tile:", Stats(0).Percentiles(18).ToString("N3"))
                            If chkFlowWeighted.Checked Then
                                HTML.AppendTableRow("Wtd Mean:", Mean(0).ToString("N3"))
                                If chkGeoMeans.Checked Then HTML.AppendTableRow("Wtd GeoMean:", GeoMeanWt(0).ToString("N3"))
                            Else
                                If chkGeoMeans.Checked Then HTML.AppendTableRow("GeoMean:", GeoMean(0).ToString("N3"))
                            End If
                        End If
                    Else
                        ' A station with no values in the first source is left out entirely,
                        ' including its error cells. Its row is never opened, so the table stays
                        ' balanced.
                        If Stats(0).Count = 0 Then Continue For

                        HTML.AppendTableRow()

                        HTML.AppendTableCell(Sta)
                        HTML.AppendTableCell(Stats(0).Mean.ToString("N3"))
                        If chkGeoMeans.Checked Then HTML.AppendTableCell(GeoMean(0).ToString("N3"))
                        HTML.AppendTableCell(Stats(0).Percentiles(9).ToString("N3"))
                        HTML.AppendTableCell(Stats(0).Percentiles(0).ToString("N3"))
                        HTML.AppendTableCell(Stats(0).Percentiles(18).ToString("N3"))
                        If chkFlowWeighted.Checked Then
                            HTML.AppendTableCell(Mean(0).ToString("N3"))
                            If chkGeoMeans.Checked Then HTML.AppendTableCell(GeoMeanWt(0).ToString("N3"))
                        Else
                            If chkGeoMeans.Checked Then HTML.AppendTableCell(GeoMean(0).ToString("N3"))
                        End If

                        ' The second source's cells follow in the same order as its header group.
                        If IsComparison Then
                            'show the RHS data
                            HTML.AppendTableCell(Stats(1).Mean.ToString("N3"))
                            If chkGeoMeans.Checked Then HTML.AppendTableCell(GeoMean(1).ToString("N3"))
                            HTML.AppendTableCell(Stats(1).Percentiles(9).ToString("N3"))
                            HTML.AppendTableCell(Stats(1).Percentiles(0).ToString("N3"))
                            HTML.AppendTableCell(Stats(1).Percentiles(18).ToString("N3"))
                            If chkFlowWeighted.Checked Then
                                HTML.AppendTableCell(Mean(1).ToString("N3"))
                                If chkGeoMeans.Checked Then HTML.AppendTableCell(GeoMeanWt(1).ToString("N3"))
                            Else
                                If chkGeoMeans.Checked Then HTML.AppendTableCell(GeoMean(1).ToString("N3"))
                            End If
                        End If
                    End If

                    ' In the single-station layout, the error statistics are added as extra
                    ' labelled rows under the same table. In the multi-station layout, they finish
                    ' the current station's row.
                    If IsComparison Then
                        'one station - show error statistics at the bottom of the table
                        If SingleStationParam Then
                            HTML.AppendTableRow()
                            HTML.AppendTableCell(HTMLBuilder.clsHTMLBuilder.enumAlign.Left, "Coef Det (R^2):")
                            ' R^2 and the index of agreement are shown with two decimals, and the
                            ' differences and errors with three.
                            HTML.AppendTableCell(HTMLBuilder.clsHTMLBuilder.enumAlign.Left, 1, 2, String.Format("{0:N2}", ErrorStat.R2))
                            HTML.AppendTableRowEnd()

                            HTML.AppendTableRow()
                            HTML.AppendTableCell(HTMLBuilder.clsHTMLBuilder.enumAlign.Left, "Minimum Difference:")
                            HTML.AppendTableCell(HTMLBuilder.clsHTMLBuilder.enumAlign.Left, 1, 2, String.Format("{0:N3}", ErrorStat.MinError))
                            HTML.AppendTableRowEnd()

                            HTML.AppendTableRow()
                            HTML.AppendTableCell(HTMLBuilder.clsHTMLBuilder.enumAlign.Left, "Maximum Difference:")
                            HTML.AppendTableCell(HTMLBuilder.clsHTMLBuilder.enumAlign.Left, 1, 2, String.Format("{0:N3}", ErrorStat.MaxError))
                            HTML.AppendTableRowEnd()

                            HTML.AppendTableRow()
                            HTML.AppendTableCell(HTMLBuilder.clsHTMLBuilder.enumAlign.Left, "Mean Abs Error:")
                            HTML.AppendTableCell(HTMLBuilder.clsHTMLBuilder.enumAlign.Left, 1, 2, String.Format("{0:N3}", ErrorStat.MeanAbsError))
                            HTML.AppendTableRowEnd()

                            HTML.AppendTableRow()
                            HTML.AppendTableCell(HTMLBuilder.clsHTMLBuilder.enumAlign.Left, "RMS Error:")
                            HTML.AppendTableCell(HTMLBuilder.clsHTMLBuilder.enumAlign.Left, 1, 2, String.Format("{0:N3}", ErrorStat.RMSError))
                            HTML.AppendTableRowEnd()

                            HTML.AppendTableRow()
                            HTML.AppendTableCell(HTMLBuilder.clsHTMLBuilder.enumAlign.Left, "Norm RMS Error:")
                            HTML.AppendTableCell(HTMLBuilder.clsHTMLBuilder.enumAlign.Left, 1, 2, String.Format("{0:N3}", ErrorStat.NormRMSError))
                            HTML.AppendTableRowEnd()

                            HTML.AppendTableRow()
                            HTML.AppendTableCell(HTMLBuilder.clsHTMLBuilder.enumAlign.Left, "Index of Agreement:")
                            HTML.AppendTableCell(HTMLBuilder.clsHTMLBuilder.enumAlign.Left, 1, 2, String.Format("{0:N2}", ErrorStat.IndexOfAgreement))
                            HTML.AppendTableRowEnd()
                        Else
                            HTML.AppendTableCell(String.Format("{0:N2}", ErrorStat.R2))
                            HTML.AppendTableCell(String.Format("{0:N3}", ErrorStat.MeanAbsError))
                            HTML.AppendTableCell(String.Format("{0:N3}", ErrorStat.RMSError))
                            HTML.AppendTableCell(String.Format("{0:N3}", ErrorStat.NormRMSError))
                            HTML.AppendTableCell(String.Format("{0:N2}", ErrorStat.IndexOfAgreement))
                            ' This closes the row opened for the station, after the optional error
                            ' cells, so every multi-station row ends here.
                            HTML.AppendTableRowEnd()
                        End If
                    End If
                Next 'Area
                ' Each parameter gets its own table, closed after all its stations.
                HTML.AppendTableEnd()
            Next 'Param


            ' Warnings are shown once, after all tables are built, rather than once per series.
            If NANExists Then WarningMsg("One or more data series contained invalid (NAN) values which were excluded from the statistics.")
            ' The non-positive warning matters only when geometric means were asked for, because
            ' only they use the replacement value.
            If chkGeoMeans.Checked And NegativeExists Then WarningMsg("One or more data series contained invalid (zero or negative) values which were treated as having a value of 1.0 when calculating the geometric means.")

            'write out the final string
            HTML.AppendFontEnd()
            Return HTML.ToString

        Catch ex As Exception
            ' Any error while building the report is reported through ErrorMsg.
            ErrorMsg(, ex)
            Return False

        Finally
            ' Runs on every exit, including the early returns, so the progress bar is cleared and
            ' the cursor restored.
            WriteProgress(BMDUtilForm)
            Me.Cursor = Cursors.Default
        End Try
    End Function

    Private Sub chkFlowWeighted_CheckedChanged(sender As Object, e As EventArgs) Handles chkFlowWeighted.CheckedChanged

        ' The flow variable is used only for weighting, so its list is active only while that box
        ' is checked.
        cboFlow.Enabled = chkFlowWeighted.Checked
    End Sub

    Private Sub btnRefresh_Click(sender As Object, e As EventArgs) Handles btnRefresh.Click

        With rptHTML
            ' Uses the default font size and the texts currently selected in the two lists.
            .DocumentText = CreateReport(cboSegment.Text, cboVariable.Text)
        End With
        ' Refresh stays off until a selection changes again, and Copy now has a report to copy.
        btnRefresh.Enabled = False
        btnCopy.Enabled = True
    End Sub
End Class
