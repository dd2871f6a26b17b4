Imports System.IO
Imports BMD2Net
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

End Class
