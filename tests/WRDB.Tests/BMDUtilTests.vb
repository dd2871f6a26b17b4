Imports System.IO
Imports System.Reflection
Imports System.Windows.Forms
Imports BMD2Net
Imports BMDUtil
Imports WRDB.DataSource
Imports Xunit

Public Class BMDUtilTests

    ''' <summary>
    ''' Runs a batch file of these lines through the main window, as BMDUtil.exe does with a .BMDUtil argument.
    ''' </summary>
    Private Shared Sub RunBatch(ParamArray Lines() As String)
        Dim fn As String = Path.Combine(Path.GetTempPath, Guid.NewGuid.ToString & ".BMDUtil")
        File.WriteAllLines(fn, Lines)
        Using frm As New BMDUtil.frmBMDUtil
            frm.RunBatch(fn)
        End Using
    End Sub

    <Fact>
    Public Sub BatchExtractsTheChosenSegmentsVariablesAndDatesFromBmdAndBmd2Files()
        ' Two files of 3 segments, 2 variables and 5 hourly times; each value is 100 * segment + 10 * variable + time.
        Dim dir As String = Path.Combine(Path.GetTempPath, Guid.NewGuid.ToString)
        Directory.CreateDirectory(dir)
        Dim bmd As New clsBMD(Path.Combine(dir, "in.bmd"), True, 1970, False, 5, 3, 2)
        Dim bmd2 As New clsBMD2(Path.Combine(dir, "in.bmd2"), 3, 2, 5, #1/1/2020#, clsBMD2.enumOptimization.None)
        bmd.BypassBoundsChecking = True
        For s As Integer = 0 To 2
            bmd.SegmentName(s) = "S" & s + 1 : bmd2.SegmentName(s) = "S" & s + 1
        Next
        For v As Integer = 0 To 1
            bmd.VarName(v) = "V" & v + 1 : bmd2.VariableName(v) = "V" & v + 1
        Next
        bmd2.BeginFrames()
        For t As Integer = 0 To 4
            Dim c(2, 1) As Single, c2(1, 2) As Single
            For s As Integer = 0 To 2
                For v As Integer = 0 To 1
                    c(s, v) = 100 * s + 10 * v + t : c2(v, s) = c(s, v)
                Next
            Next
            bmd.Time(t) = #1/1/2020#.AddHours(t)
            bmd.Conc(t) = c
            bmd2.SetNextFrame(#1/1/2020#.AddHours(t), c2)
        Next
        bmd.Close()
        bmd2.EndFrames()
        bmd2.Close()

        RunBatch("INPUT=" & Path.Combine(dir, "in.bmd"), "OUTPUT=" & Path.Combine(dir, "out.csv"), "SEGMENTS=S1,S3", "VARIABLES=V2",
                 "DATES=01/01/2020 01:00,01/01/2020 03:00", "OPERATION=EXTRACT")
        Assert.Equal({"Date-Time,S1-V2,S3-V2", "01/01/2020 01:00,11,211", "01/01/2020 02:00,12,212", "01/01/2020 03:00,13,213"},
                     File.ReadAllLines(Path.Combine(dir, "out.csv")))

        ' With no variables or dates given, all are taken.
        RunBatch("INPUT=" & Path.Combine(dir, "in.bmd2"), "OUTPUT=" & Path.Combine(dir, "out.bmd"), "SEGMENTS=S2", "VARIABLES=", "DATES=", "OPERATION=EXTRACT")
        Dim r As New clsBMD(Path.Combine(dir, "out.bmd"), False)
        Assert.Equal({"S2"}, r.SegmentNames)
        Assert.Equal({5, 2}, {r.NumTimes, r.NumVars})
        Assert.Equal({110.0F, 114.0F}, {r.Conc(1, 0, 0), r.Conc(1, 0, 4)})
        r.Close()
    End Sub

    <Fact>
    Public Sub BatchExtractToBmd2KeepsEachChosenSegmentsBranchAndRiverMile()
        ' Segment s of S1 to S3 lies on branch s + 1 at river mile 10 * (s + 1).
        Dim dir As String = Path.Combine(Path.GetTempPath, Guid.NewGuid.ToString)
        Directory.CreateDirectory(dir)
        Dim bmd As New clsBMD(Path.Combine(dir, "in.bmd"), True, 1970, False, 2, 3, 3)
        bmd.BypassBoundsChecking = True
        bmd.VarName(0) = "Branch_Num" : bmd.VarName(1) = "River Mile" : bmd.VarName(2) = "DO"
        For s As Integer = 0 To 2
            bmd.SegmentName(s) = "S" & s + 1
        Next
        For t As Integer = 0 To 1
            bmd.Time(t) = #1/1/2020#.AddHours(t)
            bmd.Conc(t) = New Single(,) {{1, 10, 7}, {2, 20, 7}, {3, 30, 7}}
        Next
        bmd.Close()

        RunBatch("INPUT=" & Path.Combine(dir, "in.bmd"), "OUTPUT=" & Path.Combine(dir, "out.bmd2"), "SEGMENTS=S3", "VARIABLES=DO", "DATES=", "OPERATION=EXTRACT")
        Dim r As New clsBMD2(Path.Combine(dir, "out.bmd2"))
        Assert.Equal({"S3"}, r.SegmentNames.ToArray)
        Assert.Equal({"3", "30"}, {r.SegmentMetaData(0)("BRANCH"), r.SegmentMetaData(0)("RIVERMILE")})
        r.Close()

        ' So does Extract > Differences, here of the file with itself.
        WithFiles({Path.Combine(dir, "in.bmd"), Path.Combine(dir, "in.bmd")}, Nothing,
                  Sub(frm)
                      CType(GISTests.Get_(frm, "lstSegments"), ListBox).SelectedItem = "S3"
                      CType(GISTests.Get_(frm, "lstVariables"), ListBox).SelectedItem = "DO"
                      GISTests.Call_(frm, "ExtractDifferences", Path.Combine(dir, "diff.bmd2"))
                  End Sub)
        r = New clsBMD2(Path.Combine(dir, "diff.bmd2"))
        Assert.Equal({"3", "30"}, {r.SegmentMetaData(0)("BRANCH"), r.SegmentMetaData(0)("RIVERMILE")})
        r.Close()
    End Sub

    ''' <summary>A BMD2 file of segment S1 and variable DO, hourly from 1/1/2020 FirstHour:00, holding Offset + the hour.</summary>
    Private Shared Function WriteBmd2(FirstHour As Integer, Count As Integer, Optional Offset As Single = 0) As String
        Dim fn As String = Path.Combine(Path.GetTempPath, Guid.NewGuid.ToString & ".bmd2")
        Dim b As New clsBMD2(fn, 1, 1, Count, #1/1/2020#, clsBMD2.enumOptimization.OnClose)
        b.SegmentName(0) = "S1" : b.VariableName(0) = "DO"
        b.BeginFrames()
        For h As Integer = FirstHour To FirstHour + Count - 1
            b.SetNextFrame(#1/1/2020#.AddHours(h), New Single(,) {{Offset + h}})
        Next
        b.EndFrames()
        b.Close()
        Return fn
    End Function

    ''' <summary>
    ''' Runs Body on a UI thread with the main window loaded and these files opened, as File > Open leaves it. A file
    ''' dialog is answered with SaveAs and the merge dialog is accepted; any other dialog fails the test.
    ''' </summary>
    Private Shared Sub WithFiles(Files() As String, SaveAs As String, Body As Action(Of frmBMDUtil))
        Dim Others As New List(Of String)
        OnUIThread(Sub()
                       Using frm As New frmBMDUtil, Watch As New Timer With {.Interval = 200}
                           AddHandler Watch.Tick, Sub()
                                                      For Each f As Form In Application.OpenForms.Cast(Of Form).Where(Function(x) x.Modal).ToList
                                                          Dim fd = f.GetType.GetFields(BindingFlags.Instance Or BindingFlags.NonPublic).Select(Function(x) x.GetValue(f)).OfType(Of FileDialog).FirstOrDefault
                                                          If fd Is Nothing Then
                                                              If Not TypeOf f Is frmMerge Then Others.Add(f.Text)
                                                              f.DialogResult = DialogResult.OK
                                                          Else
                                                              ' Mono's file dialog: its file name box and its Save button.
                                                              CType(GetType(FileDialog).GetField("fileNameComboBox", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(fd), Control).Text = SaveAs
                                                              CType(GetType(FileDialog).GetField("openSaveButton", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(fd), Button).PerformClick()
                                                          End If
                                                      Next
                                                  End Sub
                           Watch.Start()
                           GISTests.Call_(frm, "frmBMDUtil_Load", Nothing, EventArgs.Empty)
                           GISTests.Call_(frm, "OpenDta", CObj(Files))
                           Body(frm)
                       End Using
                   End Sub)
        Assert.Empty(Others)
    End Sub

    ''' <summary>File > Extract > Merged into a BMD file; returns its steps as hour of 1/1/2020 = value.</summary>
    Private Shared Function Merge(ParamArray Files() As String) As String
        Dim fn As String = Path.Combine(Path.GetTempPath, Guid.NewGuid.ToString & ".bmd")
        WithFiles(Files, fn, Sub(frm) CType(GISTests.Get_(frm, "mnuExtractMerged"), ToolStripMenuItem).PerformClick())
        Dim r As New clsBMD(fn, False)
        Dim Steps As String = String.Join(" ", Enumerable.Range(0, r.NumTimes).Select(Function(t) (r.Time(t) - #1/1/2020#).TotalHours & "=" & r.Conc(0, 0, t)))
        r.Close()
        Return Steps
    End Function

    <Fact>
    Public Sub MergeTakesEachFileUpToTheNextFilesStart()
        ' Files that follow each other keep every step; a file that overlaps the next gives only its steps before it.
        Dim a As String = WriteBmd2(0, 6)
        Assert.Equal("0=0 1=1 2=2 3=3 4=4 5=5 6=6 7=7 8=8 9=9 10=10 11=11", Merge(a, WriteBmd2(6, 6)))
        Assert.Equal("0=0 1=1 2=2 3=1003 4=1004 5=1005 6=1006 7=1007 8=1008", Merge(a, WriteBmd2(3, 6, 1000)))
        ' Files that start together each keep a row, so the second one replaces the first rather than the first being merged twice.
        Assert.Equal("0=1000 1=1001 2=1002", Merge(WriteBmd2(0, 3), WriteBmd2(0, 3, 1000)))
    End Sub

    <Fact>
    Public Sub SummaryReportCountsTheSelectedTimesAndShowsTheirMedianAndMeans()
        ' Values 0 to 11, of which 02:00 to 10:00 are selected: 2 to 10, 9 values, median 6, geometric mean (10!)^(1/9) = 5.356;
        ' weighted by themselves, sum(x*x)/sum(x) = 384/54 = 7.111.
        Dim Report As String = Nothing, Weighted As String = Nothing
        WithFiles({WriteBmd2(0, 12)}, Nothing,
                  Sub(frm)
                      CType(GISTests.Get_(frm, "dtStarting"), DateTimePicker).Value = #1/1/2020 2:00:00 AM#
                      CType(GISTests.Get_(frm, "dtEnding"), DateTimePicker).Value = #1/1/2020 10:00:00 AM#
                      CType(GISTests.Get_(frm, "mnuViewSummary"), ToolStripMenuItem).PerformClick()
                      Using rpt As frmSummaryRpt = Application.OpenForms.OfType(Of frmSummaryRpt).Single
                          CType(GISTests.Get_(rpt, "chkGeoMeans"), CheckBox).Checked = True
                          Report = rpt.CreateReport("S1", "DO")
                          CType(GISTests.Get_(rpt, "chkFlowWeighted"), CheckBox).Checked = True
                          Weighted = rpt.CreateReport("S1", "DO")
                      End Using
                  End Sub)
        Assert.Contains("<td align=""left"">Count:</td><td align=""left"">9</td>", Report)
        Assert.Contains("<td align=""left"">Median:</td><td align=""left"">6.000</td>", Report)
        Assert.Contains("<td align=""left"">GeoMean:</td><td align=""left"">5.356</td>", Report)
        Assert.Contains("<td align=""left"">Wtd Mean:</td><td align=""left"">7.111</td>", Weighted)
    End Sub

    <Fact>
    Public Sub ComparisonReportsTheSmallestDifferenceWhenAllArePositive()
        ' With two files open the report compares them; the second is 10 above the first at every time.
        Dim Report As String = Nothing
        WithFiles({WriteBmd2(0, 3), WriteBmd2(0, 3, 10)}, Nothing,
                  Sub(frm)
                      CType(GISTests.Get_(frm, "mnuViewSummary"), ToolStripMenuItem).PerformClick()
                      Using rpt As frmSummaryRpt = Application.OpenForms.OfType(Of frmSummaryRpt).Single
                          Report = rpt.CreateReport("S1", "DO")
                      End Using
                  End Sub)
        Assert.Contains("Minimum Difference:</td><td align=""left"" rowspan=""1"" colspan=""2"">10.000</td>", Report)
    End Sub

    <Fact>
    Public Sub ExtractionCancelledByADateChangeWritesNoText()
        ' The date change is posted to the window first, so the extraction's first DoEvents runs it.
        Dim fn As String = Path.Combine(Path.GetTempPath, Guid.NewGuid.ToString & ".csv")
        WithFiles({WriteBmd2(0, 200)}, Nothing,
                  Sub(frm)
                      Dim h As IntPtr = frm.Handle
                      frm.BeginInvoke(New Action(Sub() CType(GISTests.Get_(frm, "dtEnding"), DateTimePicker).Value = #1/1/2020 5:00:00 AM#))
                      GISTests.Call_(frm, "ExtractSelected", fn)
                  End Sub)
        Assert.False(File.Exists(fn))
    End Sub

End Class
