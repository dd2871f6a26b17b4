Imports System.IO
Imports System.Reflection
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
    Public Sub Bmd2TableGivesTheResultsListsAndSupportOfItsSegments()
        Dim t As New clsTable("", True)
        Dim fn As String = MakeBmd2()
        Assert.True(t.CreateBMD2Table(fn, ""))
        Dim r As DataTable = t.GetResults("B", "DO", #1/1/1000#, #1/1/1000#, Double.MinValue, Double.MaxValue, Double.MinValue, Double.MaxValue)
        Assert.Equal({10.0, 11.0, 12.0}, r.Rows.Cast(Of DataRow).Select(Function(x) CDbl(x(1))).ToArray)
        Assert.Equal(#1/1/2000 2:00:00 AM#, CDate(r.Rows(2)(0)))
        Assert.Equal(3, t.GetDateList("B", "DO").Count)
        Assert.Equal(2.5, t.StationSupport("B").RiverMile)
        Assert.Equal({"All Branches", "Main"}, t.GetBranchList.ToArray)
        Assert.Equal({"DO", "T"}, t.GetPCodeList("").ToArray)
        t.Dispose()
        File.Delete(fn)
    End Sub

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
    ''' The graph program's own path: a BMD2 file shown as a time series, a series added through the
    ''' graph interface, saved to a .graph file and read back into a new window. Dialogs that open
    ''' (errors) are closed and fail the test.
    ''' </summary>
    <Fact>
    Public Sub GraphShowsAddsSavesAndReloadsABmd2Series()
        Dim fn As String = MakeBmd2()
        Dim GraphFile As String = Path.ChangeExtension(fn, ".graph")
        Dim Dialogs As New List(Of String)
        Dim err As Exception = Nothing
        Dim th As New Thread(
            Sub()
                Try
                    Dim Watch As New System.Windows.Forms.Timer With {.Interval = 200}
                    AddHandler Watch.Tick, Sub()
                                               For Each f As Form In Application.OpenForms.Cast(Of Form).ToArray
                                                   If f.Modal Then Dialogs.Add(f.Text) : f.Close()
                                               Next
                                           End Sub
                    Watch.Start()
                    Dim g As New clsGraph
                    g.ShowGraph(Nothing, fn, WRDB.Interfaces.clsGraph.enumGraphType.TimeSeries, True)
                    g.AddSeries("B", "DO")
                    Dim Form1 As Form = Application.OpenForms.Cast(Of Form).First(Function(x) TypeOf x Is frmGraph)
                    Assert.Equal({10.0, 11.0, 12.0}, Points(Form1))
                    Form1.GetType.GetMethod("SaveSettings", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(Form1, New Object() {GraphFile, False, False})
                    Form1.Close()
                    Dim Form2 As New frmGraph
                    Form2.Show()
                    Form2.LoadSettings(GraphFile)
                    Assert.Equal({10.0, 11.0, 12.0}, Points(Form2))
                    Form2.Close()
                    Watch.Stop()
                Catch ex As Exception
                    err = ex
                End Try
            End Sub)
        th.SetApartmentState(ApartmentState.STA)
        th.Start()
        Assert.True(th.Join(60000), "The graph window hung.")
        File.Delete(fn) : File.Delete(GraphFile)
        If err IsNot Nothing Then Throw New Exception(err.Message, err)
        Assert.Empty(Dialogs)
    End Sub

    ''' <summary>The Y values of the first curve of the graph window's shown ZedGraph pane.</summary>
    Private Shared Function Points(f As Control) As Double()
        Dim z As ZedGraph.ZedGraphControl = Nothing
        Dim Find As Action(Of Control) = Nothing
        Find = Sub(c As Control)
                   If TypeOf c Is ZedGraph.ZedGraphControl AndAlso c.Visible Then z = CType(c, ZedGraph.ZedGraphControl)
                   For Each ch As Control In c.Controls
                       Find(ch)
                   Next
               End Sub
        Find(f)
        Dim crv As ZedGraph.CurveItem = z.GraphPane.CurveList(0)
        Return Enumerable.Range(0, crv.NPts).Select(Function(i) crv.Points(i).Y).ToArray
    End Function

End Class
