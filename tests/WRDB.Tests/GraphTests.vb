Imports System.IO
Imports System.Threading
Imports System.Windows.Forms
Imports BMD2Net
Imports WRDB.Graph
Imports Xunit

Public Class GraphTests

    ''' <summary>A BMD2 file: segments A (river mile 1) and B (2.5) on branch Main, DO and T at three hours.</summary>
    Private Shared Function MakeBmd2() As String
        Dim fn As String = Path.Combine(Path.GetTempPath, Guid.NewGuid.ToString & ".bmd2")
        Dim f As New clsBMD2(fn, 2, 2, 3, #1/1/2000#, clsBMD2.enumOptimization.OnClose)
        f.SegmentName(0) = "A" : f.SegmentName(1) = "B"
        For s As Integer = 0 To 1
            f.SegmentMetaData(s, clsBMD2.METADATA_SEGMENT_RIVERMILE) = CStr(IIf(s = 0, "1", "2.5"))
            f.SegmentMetaData(s, clsBMD2.METADATA_SEGMENT_BRANCH) = "Main"
        Next
        f.VariableName(0) = "DO" : f.VariableName(1) = "T"
        f.BeginFrames()
        For m As Integer = 0 To 2
            f.SetNextFrame(#1/1/2000#.AddHours(m), New Single(,) {{m, 10 + m}, {20 + m, 30 + m}})
        Next
        f.EndFrames()
        f.Close()
        Return fn
    End Function

    <Fact>
    Public Sub ResultCodesDecideWhatIsPlottedAndWhatIsCounted()
        Dim t As New clsTable
        t.PCodeSupport.Add("DO", New clsTable.structPCodeSupport With {.PCode = "DO", .MinCriteria = 5, .MaxCriteria = Double.MaxValue})
        Dim v As Double
        Assert.True(t.GetResult("S", "DO", Now, "<", 2.0, v))
        Assert.Equal(2.0, v)
        Assert.False(t.GetResult("S", "DO", Now, "NC", 7.0, v))
        Assert.False(t.GetResult("S", "DO", Now, "", DBNull.Value, v))
        Assert.True(t.GetResult("S", "DO", Now, "", 6.0, v))
        Assert.Equal({1, 2, 1}, {t.NumNonDetect, t.NumNonCalc, t.NumExceed})
        Assert.Equal(" WHERE (PCode='DO')", New clsTable With {.SQLString = "SELECT * FROM Data WHERE PCode='DO' ORDER BY Date_Time"}.SelectedByClause("WHERE"))
    End Sub

    ''' <summary>
    ''' A calibration pairs each measured value with the simulated one at its time (linear between
    ''' simulated times, none outside them) and reports the errors of those pairs.
    ''' </summary>
    <Fact>
    Public Sub CalibrationPairsMeasuredWithSimulatedValues()
        Dim fn As String = MakeBmd2()
        Dim t As New clsTable("", True)
        Assert.True(t.CreateBMD2Table(fn, ""))
        Dim cal As New clsCalibration("Cal") With {.tblMeasured = t, .tblSimulated = t}
        Dim p As New clsParameter("DO")
        p.lstStationsMeas.Add("A") : p.lstParametersMeas.Add("DO") : p.lstStationsSim.Add("B") : p.lstParametersSim.Add("DO")
        cal.Branches.Add("Main", New clsBranch("Main"))
        cal.Branches("Main").dictStations.Add("S1", New clsStation("S1"))
        cal.Branches("Main").dictStations("S1").dictParameters.Add("DO", p)
        Dim Meas As DataTable = cal.GetData("S1", "DO", clsCalibration.enumDataType.Measured)
        Meas.Rows(1)(0) = #1/1/2000 12:30:00 AM#
        Meas.Rows.Add(#1/2/2000#, 5.0)
        Dim Stats() As clsCalibration.structStats = Nothing, n As Integer, e As clsCalibration.structErrorStats, Pairs As New DataTable
        cal.CalcStats(Meas, cal.GetData("S1", "DO", clsCalibration.enumDataType.Simulated), Stats, n, e, Pairs)
        ' Measured 0, 1, 2 (the 1 moved to 0:30) and 5 (after the last simulated time): 10, 10.5, 12.
        Assert.Equal({10.0, 10.5, 12.0}, Pairs.Rows.Cast(Of DataRow).Select(Function(r) CDbl(r(2))).ToArray)
        Assert.Equal(3, n)
        Assert.Equal(4, Stats(0).Count)
        Assert.Equal((10 + 9.5 + 10) / 3, e.MeanError, 9)
        Assert.Equal(Math.Sqrt((100 + 90.25 + 100) / 3), e.RMSError, 9)
        t.Dispose()
        File.Delete(fn)
    End Sub

    ''' <summary>
    ''' Runs Body on a UI thread of its own, as the graph program runs. Dialogs that open (errors)
    ''' are closed and fail the test unless Expected names them; the windows Body opened are closed on
    ''' that thread, and none may stay open, nor their error handler stay joined.
    ''' </summary>
    Private Shared Sub OnGraphThread(Body As Action, ParamArray Expected() As String)
        Dim Dialogs As New List(Of String)
        OnUIThread(
            Sub()
                Dim Before As Form() = Application.OpenForms.Cast(Of Form).ToArray
                Dim Opened = Function() Application.OpenForms.Cast(Of Form).Except(Before).ToArray
                Using Watch As New System.Windows.Forms.Timer With {.Interval = 200}
                    AddHandler Watch.Tick, Sub()
                                               For Each f As Form In Opened().Where(Function(x) x.Modal)
                                                   Dialogs.Add(f.Text) : f.BeginInvoke(New Action(AddressOf f.Close))
                                               Next
                                           End Sub
                    Watch.Start()
                    Try
                        Body()
                    Finally
                        Watch.Stop()
                        For Each f As Form In Opened()
                            f.Close()
                            If TypeOf f Is frmGraph Then RemoveHandler Application.ThreadException, CType([Delegate].CreateDelegate(GetType(ThreadExceptionEventHandler), f, "ExceptionHandler"), ThreadExceptionEventHandler)
                        Next
                    End Try
                End Using
                Assert.Empty(Opened().Select(Function(f) f.Text))
            End Sub)
        Assert.Equal(Expected, Dialogs.ToArray)
    End Sub

    ''' <summary>The program's path: a graph window on a BMD2 file, of one graph type, with one series added.</summary>
    Private Shared Function ShowBmd2(fn As String, GraphType As WRDB.Interfaces.clsGraph.enumGraphType, StationID As String, PCode As String) As frmGraph
        Dim g As New clsGraph
        g.ShowGraph(Nothing, fn, GraphType, True)
        g.AddSeries(StationID, PCode)
        Return modGraph.GraphForm
    End Function

    ''' <summary>
    ''' The graph program's own path: a BMD2 file shown as a time series, a series added through the
    ''' graph interface, saved to a .graph file and read back into a new window.
    ''' </summary>
    <Fact>
    Public Sub GraphShowsAddsSavesAndReloadsABmd2Series()
        Dim fn As String = MakeBmd2()
        Dim GraphFile As String = Path.ChangeExtension(fn, ".graph")
        OnGraphThread(
            Sub()
                Dim Form1 As frmGraph = ShowBmd2(fn, WRDB.Interfaces.clsGraph.enumGraphType.TimeSeries, "B", "DO")
                Dim Shown As String = Points(Form1)
                Assert.Equal("36526,10 36526.0416666667,11 36526.0833333333,12", Shown)
                Form1.ActiveGraphTab(0).Series(0).StatsFont = New Drawing.Font(Drawing.FontFamily.GenericSansSerif, 14, Drawing.FontStyle.Bold)
                Form1.SaveSettings(GraphFile, False, False)
                Form1.Close()
                Dim Form2 As New frmGraph
                Form2.Show()
                Form2.LoadSettings(GraphFile)
                Assert.Equal(Shown, Points(Form2))
                Dim StatsFont As Drawing.Font = Form2.ActiveGraphTab(0).Series(0).StatsFont ' the series' stats font is kept too
                Assert.Equal({14.0F, Drawing.FontStyle.Bold}, {StatsFont.Size, CObj(StatsFont.Style)})
            End Sub)
        File.Delete(fn) : File.Delete(GraphFile)
    End Sub

    ''' <summary>Building calibration graphs with only a model file open warns that there is no calibration dataset.</summary>
    <Fact>
    Public Sub CalibrationBuildTakesNoOtherTable()
        Dim fn As String = MakeBmd2()
        OnGraphThread(Sub() CType(GISTests.Get_(ShowBmd2(fn, WRDB.Interfaces.clsGraph.enumGraphType.TimeSeries, "B", "DO"), "mnuToolsBuildCalib"), ToolStripMenuItem).PerformClick(), "Warning")
        File.Delete(fn)
    End Sub

    ''' <summary>The archive of a saved graph holds its data file, then the graph file.</summary>
    <Fact>
    Public Sub ArchiveHoldsTheDataFilesAndTheGraphFile()
        Dim fn As String = MakeBmd2()
        Dim GraphFile As String = Path.ChangeExtension(fn, ".graph"), ZipName As String = Path.ChangeExtension(fn, ".zip")
        OnGraphThread(
            Sub()
                Dim f As frmGraph = ShowBmd2(fn, WRDB.Interfaces.clsGraph.enumGraphType.TimeSeries, "B", "DO")
                f.SaveSettings(GraphFile, False, False)
                modGraph.GroupFileName = GraphFile
                Assert.False(f.WriteArchive(ZipName))
                modGraph.GroupFileName = ""
                f.Enabled = True ' as the menu's Finally does: Mono does not close a disabled form
            End Sub)
        Using z As New ICSharpCode.SharpZipLib.Zip.ZipFile(ZipName)
            Assert.Equal({Path.GetFileName(fn), Path.GetFileName(GraphFile)}, z.Cast(Of ICSharpCode.SharpZipLib.Zip.ZipEntry).Select(Function(e) Path.GetFileName(e.Name)))
        End Using
        File.Delete(fn) : File.Delete(GraphFile) : File.Delete(ZipName)
    End Sub

    ''' <summary>
    ''' Each series type computes its points from the table: a long or width profile along the branch
    ''' at the first time, plotting positions i/(n+1) for probability, percent of time exceeded for
    ''' duration.
    ''' </summary>
    <Theory>
    <InlineData(WRDB.Interfaces.clsGraph.enumGraphType.Profile, "Main", "1,0 2.5,10")>
    <InlineData(WRDB.Interfaces.clsGraph.enumGraphType.Width, "Main", "1,0 2.5,10")>
    <InlineData(WRDB.Interfaces.clsGraph.enumGraphType.Probability, "B", "0.25,10 0.5,11 0.75,12")>
    <InlineData(WRDB.Interfaces.clsGraph.enumGraphType.FlowDuration, "B", "100,10 50,11 0,12")>
    Public Sub SeriesTypesComputeTheirPointsFromTheTable(GraphType As WRDB.Interfaces.clsGraph.enumGraphType, StationID As String, Expected As String)
        Dim fn As String = MakeBmd2()
        OnGraphThread(Sub() Assert.Equal(Expected, Points(ShowBmd2(fn, GraphType, StationID, "DO"))))
        File.Delete(fn)
    End Sub

    ''' <summary>
    ''' A depth profile stacks the layers of an I-J column by K, highest K at the top, each point at
    ''' the middle of its layer: ten layers of thickness 1 whose DO is their K.
    ''' </summary>
    <Fact>
    Public Sub DepthProfileStacksLayersByTheirK()
        Dim fn As String = Path.Combine(Path.GetTempPath, Guid.NewGuid.ToString & ".bmd2")
        Dim f As New clsBMD2(fn, 10, 2, 2, #1/1/2000#, clsBMD2.enumOptimization.OnClose)
        Dim Frame(1, 9) As Single
        For k As Integer = 0 To 9
            f.SegmentName(k) = "I=1J=1K=" & (k + 1)
            Frame(0, k) = k + 1 : Frame(1, k) = 1
        Next
        f.VariableName(0) = "DO" : f.VariableName(1) = "Depth"
        f.BeginFrames() : f.SetNextFrame(#1/1/2000#, Frame) : f.SetNextFrame(#1/1/2000 1:00:00 AM#, Frame) : f.EndFrames() : f.Close()
        OnGraphThread(Sub() Assert.Equal(String.Join(" ", Enumerable.Range(0, 10).Select(Function(i) (10 - i) & "," & (i + 0.5))),
                                         Points(ShowBmd2(fn, WRDB.Interfaces.clsGraph.enumGraphType.Depth, "I=1J=1K=1", "DO"))))
        File.Delete(fn)
    End Sub

    ''' <summary>
    ''' A histogram spreads the values over equal intervals (bars of four points) with the share of
    ''' values in each, and its stats count the values; a scatter series pairs the Y station's values
    ''' with the X station's at the same times.
    ''' </summary>
    <Fact>
    Public Sub HistogramAndScatterSeriesComputeTheirPoints()
        Dim fn As String = MakeBmd2()
        OnGraphThread(
            Sub()
                Dim h As ZedGraph.CurveItem = Curve(ShowBmd2(fn, WRDB.Interfaces.clsGraph.enumGraphType.Histogram, "B", "DO"))
                Assert.Equal({1 / 3, 0, 0, 1 / 3, 0, 0, 0, 1 / 3}, Enumerable.Range(0, h.NPts \ 4).Select(Function(i) h.Points(4 * i + 1).Y))
                Assert.Equal({10.0, 12.0}, {h.Points(0).X, Math.Round(h.Points(h.NPts - 1).X, 4)})
                Assert.Contains("Count: 3\nNon-Calc: 0\nNon-Det: 0\nExceed: 0 (0.0%)\nMin Value: 10.000\nMax Value: 12.000\nMean Value: 11.000", modGraph.ActiveGraphTab(0).Series(0).StatsText.Replace(vbCrLf, "\n"))
                Dim f As frmGraph = ShowBmd2(fn, WRDB.Interfaces.clsGraph.enumGraphType.Scatter, "B", "T")
                Dim s As clsSeriesScatter = CType(f.ActiveGraphTab(0).Series(0), clsSeriesScatter)
                Assert.Equal({"B", "T"}, {s.StationIDX, s.PCodeX}) ' a new scatter series starts one-to-one
                s.StationIDX = "B" : s.PCodeX = "DO"
                s.GetData()
                Assert.Equal("10,30 11,31 12,32", Points(f))
            End Sub)
        File.Delete(fn)
    End Sub

    ''' <summary>A new graph window takes the show-points option that the options window saved.</summary>
    <Fact>
    Public Sub NewGraphKeepsTheSavedShowPointsOption()
        Dim Saved As String = GetSetting(modGraph.REGAPP, "GraphOptions", "ShowPoints", "")
        SaveSetting(modGraph.REGAPP, "GraphOptions", "ShowPoints", "False")
        Try
            OnGraphThread(
                Sub()
                    Dim f As New frmGraph
                    f.Show()
                    Assert.False(f.ActiveGraphTab(0).GraphOptions.ShowPoints)
                End Sub)
        Finally
            If Saved = "" Then DeleteSetting(modGraph.REGAPP, "GraphOptions", "ShowPoints") Else SaveSetting(modGraph.REGAPP, "GraphOptions", "ShowPoints", Saved)
        End Try
    End Sub

    ''' <summary>A day's aggregation plots one point, the mean of the day's values, at midday.</summary>
    <Fact>
    Public Sub AggregationPlotsThePeriodMeanAtItsMiddle()
        Dim fn As String = MakeBmd2()
        OnGraphThread(
            Sub()
                Dim f As frmGraph = ShowBmd2(fn, WRDB.Interfaces.clsGraph.enumGraphType.TimeSeries, "B", "DO")
                f.ActiveGraphTab(0).SetSeriesAggregationPeriod(enumAggregationPeriod.Day)
                Assert.Equal(#1/1/2000 12:00:00 PM#.ToOADate & ",11", Points(f))
            End Sub)
        File.Delete(fn)
    End Sub

    ''' <summary>
    ''' The fits: least squares on the values (linear), on logs of both (power) or of Y (exponential),
    ''' the 1:1 line over the X range; and a normal probability fit from the mean and deviation,
    ''' which also fills the Q10 note.
    ''' </summary>
    <Fact>
    Public Sub FitsGiveTheirCurvesAndStatistics()
        Dim Fit = Function(t As modProbability.enumCurveFit, x() As Double, y() As Double, ByRef Stats As String) As ZedGraph.LineItem
                      Dim c As New ZedGraph.LineItem(""), n As New ZedGraph.LineItem("")
                      c.Points = New ZedGraph.PointPairList(x, y)
                      frmSeries.ComputeScatterFit(t, c, n, Stats)
                      Return n
                  End Function
        Dim st As String = ""
        Dim l As ZedGraph.LineItem = Fit(modProbability.enumCurveFit.Linear, {1, 2, 3}, {3, 4, 6}, st)
        Assert.Equal({4 / 3 + 1.5, 4 / 3 + 4.5}, {l.Points(0).Y, l.Points(1).Y})
        Assert.Equal("Num Pts = 3\nSlope = 1.500\nIntercept = 1.333\nCorr. Coef = 0.982", st)
        Dim pw As ZedGraph.LineItem = Fit(modProbability.enumCurveFit.Power, {1, 2, 4}, {2, 8, 32}, st)
        Assert.All(Enumerable.Range(0, pw.NPts).Select(Function(i) pw.Points(i)), Sub(q) Assert.Equal(2 * q.X ^ 2, q.Y, 9))
        Dim ex As ZedGraph.LineItem = Fit(modProbability.enumCurveFit.Exponential, {0, 1, 2}, {1, Math.E, Math.E ^ 2}, st)
        Assert.All(Enumerable.Range(0, ex.NPts).Select(Function(i) ex.Points(i)), Sub(q) Assert.Equal(Math.Exp(q.X), q.Y, 9))
        Assert.Equal("1,1 3,3", Points(Fit(modProbability.enumCurveFit.OneToOne, {1, 2, 3}, {3, 4, 6}, st)))

        Dim fn As String = MakeBmd2()
        OnGraphThread(
            Sub()
                Dim g As New clsGraph
                g.ShowGraph(Nothing, fn, WRDB.Interfaces.clsGraph.enumGraphType.Probability, True)
                g.AddSeries("B", "DO", enumProbOption.LessThan_Incr, enumProbFit.Normal, "Q10 =")
                Dim t As clsGraphTab = modGraph.ActiveGraphTab(0)
                Dim crv As ZedGraph.CurveItem = t.Series(1).ZedCurve
                Assert.Equal(0.25, crv.Points(0).X, 3)
                Assert.Equal(11 + modProbability.NormalInv(0.25), crv.Points(0).Y, 9)
                Assert.StartsWith("Num Pts = 3\nMean = 11.000\nStd Dev = 1.000", t.Series(1).StatsText.Replace(vbCrLf, "\n"))
                Assert.Equal("Q10 = " & (11 + modProbability.NormalInv(0.1)).ToString("N2"), t.GraphOptions.NoteText)
            End Sub)
        File.Delete(fn)
    End Sub

    ''' <summary>The first curve of the graph window's shown ZedGraph pane.</summary>
    Private Shared Function Curve(f As Control) As ZedGraph.CurveItem
        Dim z As ZedGraph.ZedGraphControl = Nothing
        Dim Find As Action(Of Control) = Nothing
        Find = Sub(c As Control)
                   If TypeOf c Is ZedGraph.ZedGraphControl AndAlso c.Visible Then z = CType(c, ZedGraph.ZedGraphControl)
                   For Each ch As Control In c.Controls
                       Find(ch)
                   Next
               End Sub
        Find(f)
        Return z.GraphPane.CurveList(0)
    End Function

    ''' <summary>A curve's points as "x,y x,y ...", of a curve or of a window's first curve.</summary>
    Private Shared Function Points(c As Object) As String
        Dim crv As ZedGraph.CurveItem = If(TypeOf c Is ZedGraph.CurveItem, CType(c, ZedGraph.CurveItem), Curve(CType(c, Control)))
        Return String.Join(" ", Enumerable.Range(0, crv.NPts).Select(Function(i) crv.Points(i).X & "," & crv.Points(i).Y))
    End Function

End Class
