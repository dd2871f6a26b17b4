Imports System.Windows.Forms
Imports Xunit

''' <summary>
''' The HydroAnalyzer OLAP window (027) over the water-use table of
''' Source\Plugins\HydroAnalyzer\HydroAnalyzer\HydroDB.accdb beside the tests' bin folder.
''' </summary>
Public Class HydroAnalyzerTests

    <Fact>
    Public Sub UpdateWithNoTimeCheckedPivotsEveryYear()
        OnUIThread(Sub()
                       Dim f As New HydroAnalyzer.frmMain
                       Try
                           f.Show()
                           ' The dimensions tree the window opens with has no time node to check.
                           CType(f.Controls.Find("mwToolStrip1", True).Single, ToolStrip).Items("tsBntUpdate").PerformClick()
                           Dim Pivot = HydroAnalyzer.frmMain.resultDt
                           Assert.Equal({"WaterUseType", "Alabama"}, Pivot.Columns.Cast(Of DataColumn).Select(Function(c) c.ColumnName))
                           Assert.Equal({"Public Supply", "1710"}, Pivot.Rows(0).ItemArray.Select(Function(v) v.ToString))
                       Finally
                           f.Close()
                       End Try
                   End Sub)
    End Sub

End Class
