Imports System.IO
Imports BMD2Net
Imports Xunit

Public Class BMD2NetTests

    <Fact>
    Public Sub WritesFramesAndMetadataAndReadsThemBack()
        ' A new name in the temp folder each run, so the test never opens a file left by an
        ' earlier run.
        Dim fn As String = Path.Combine(Path.GetTempPath, Guid.NewGuid.ToString & ".bmd2")
        Dim f As New clsBMD2(fn, 2, 2, 3, #1/1/2000#, clsBMD2.enumOptimization.OnClose)
        f.MetaData(clsBMD2.METADATA_MODEL_NAME) = "Test"
        f.SegmentName(0) = "A" : f.SegmentName(1) = "B"
        f.SegmentMetaData(1, clsBMD2.METADATA_SEGMENT_RIVERMILE) = "2.5"
        f.VariableName(0) = "DO" : f.VariableName(1) = "T"
        f.BeginFrames()
        For m As Integer = 0 To 2
            ' At moment m the frame holds m, 10 + m, 20 + m and 30 + m. The reads below trace
            ' these back: 10 + m comes back over time as 10, 11, 12; 20 + m at moment 2 as 22; and
            ' 30 + m as minimum 30, maximum 32.
            f.SetNextFrame(#1/1/2000#.AddHours(m), New Single(,) {{m, 10 + m}, {20 + m, 30 + m}})
        Next
        f.EndFrames()
        f.Close()

        Dim g As New clsBMD2(fn)
        Assert.Equal("Test", g.MetaData()("MODEL"))
        Assert.Equal({"A", "B"}, g.SegmentNames.ToArray)
        Assert.Equal(1, g.VariableIndex("T"))
        Assert.Equal(-1, g.SegmentIndex("C"))
        Assert.Equal({10.0F, 11.0F, 12.0F}, g.DataOverTime(1, 0))
        Assert.Equal(22.0F, g.DataAtTime(2)(1, 0))
        Dim min, max As Single
        g.MinMaxForSegVar(1, 1, min, max)
        Assert.Equal({30.0F, 32.0F}, {min, max})
        Dim t As DataTable = g.GetSegmentTable
        Assert.Equal({DBNull.Value, CObj("2.5")}, t.Rows.Cast(Of DataRow).Select(Function(r) r("RIVERMILE")).ToArray)
        ' A time before the first frame maps to 0, one after the last maps to 2, and 1:20 maps to
        ' the frame at 1:00.
        Assert.Equal({0, 1, 2}, {g.MomentIndex(#12/31/1999#), g.MomentIndex(#1/1/2000 1:20:00 AM#), g.MomentIndex(#1/2/2000#)})
        ' Moment 3 lies past the three frames written.
        Assert.Contains("moment", Assert.ThrowsAny(Of Exception)(Function() g.DataAtTime(3)).Message)
        g.Close()
        Assert.Throws(Of FileNotFoundException)(Sub() g.Open(fn & ".none"))
    End Sub

End Class
