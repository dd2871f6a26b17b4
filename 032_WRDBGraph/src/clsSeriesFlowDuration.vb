' Builds a duration curve for one station and parameter. It reads every value from a BMD file, a
' BMD2 file or a database table, sorts them ascending, and plots each against the percentage of
' values at or above it. It then writes count, min, max and mean statistics and the series label.
' The base GetData runs before the data is read.
Imports ZedGraph
Imports System.Drawing

Friend Class clsSeriesFlowDuration
   Inherits clsSeries

#Region " Public Methods "
   Friend Sub New(ByRef Zed As ZedGraphControl)
      MyBase.New(Zed, enumGraphType.FlowDuration)
      Me.LineType = enumLineType.Solid
      Me.SymbolType = enumSymbolType.None
   End Sub

   Friend Overrides Sub GetData()
      Dim dblValue As Double

      ' Calculated series, suspended loads and calibration tables leave the curve and the reload
      ' flag untouched.
      If Not Me.IsCalc AndAlso
         Not Me.SuspendGetData AndAlso
         Me.Table.TableType <> clsTable.enumTableType.Calibration Then

         MyBase.GetData()

         ' With no station or parameter it returns after the base load, before the curve is
         ' cleared and without clearing _NeedsReload.
         If Me._StationID = "" Or Me._PCode = "" Then Return

         With Me.ZedCurve
            .Clear()
            Dim alValues As New List(Of Double)
            Dim sngMean As Double, sngMin, sngMax As Single
            Select Case Me.Table.TableType
               Case clsTable.enumTableType.BMD
                  With Me.Table.dsBMD
                     ' The file is reopened only when the table does not keep it open, and closed
                     ' again after reading.
                     If Not Me.Table.KeepFileOpen Then .Reopen()
                     For Each sngValue As Single In .Conc(.SegmentIndex(Me._StationID), .VarIndex(Me._PCode))
                        alValues.Add(sngValue)
                     Next
                     If Not .KeepFileOpen Then .Close()
                  End With
               Case clsTable.enumTableType.BMD2
                  With Me.Table.dsBMD2
                     If Not Me.Table.KeepFileOpen Then .Reopen()
                     For Each sngValue As Single In .DataOverTime(.SegmentIndex(Me._StationID), .VariableIndex(Me._PCode))
                        alValues.Add(sngValue)
                     Next
                     If Not Me.Table.KeepFileOpen Then .Close()
                  End With
               Case Else
                  If Not (Me.Table.WRDBProject.DB.TableExists(Me.Table.TableName) Or Me.Table.WRDBProject.DB.ViewExists(Me.Table.TableName)) Then Return
                  ' Doubling quotes keeps a value such as O'Brien literal. SelectedByClause
                  ' appends any further filter, beginning with AND.
                  Dim rs As Common.DbDataReader = Me.Table.WRDBProject.DB.ExecuteReader("SELECT RCode,Result FROM {0} WHERE Station_ID='{1}' AND PCode='{2}'{3}",
                                                                               Me.Table.WRDBProject.DB.AddBrackets(Me.Table.TableName), Me._StationID.Replace("'", "''"), Me._PCode.Replace("'", "''"), Me.Table.SelectedByClause("AND"))
                  If rs Is Nothing Then Return

                  Do While rs.Read()
                     ' Only values that GetResult accepts are kept. DoEvents keeps the window
                     ' responsive during long reads.
                     If Me.Table.GetResult(Me._StationID, Me._PCode, Nothing, rs.GetValue(0), rs.GetValue(1), dblValue) Then alValues.Add(dblValue)
                     Application.DoEvents()
                  Loop
                  rs.Close()
                  rs = Nothing

            End Select

            sngMean = 0 : sngMin = Single.MaxValue : sngMax = Single.MinValue
            alValues.Sort()
            For i As Integer = 0 To alValues.Count - 1
               ' The smallest value gets x = 100 and the largest gets 0. With five values, x is
               ' 100, 75, 50, 25 and 0. Max(..., 1) avoids division by zero, so a single value
               ' plots at 100.
               Dim x As Double = Math.Round(100 - i / Math.Max(alValues.Count - 1, 1) * 100, 3)
               Dim y As Double = alValues(i)

               .AddPoint(x, y)
               sngMean += y
               sngMin = CSng(Math.Min(sngMin, y))
               sngMax = CSng(Math.Max(sngMax, y))
               Application.DoEvents()
            Next i
            ' An empty curve reports 0 rather than the starting sentinels.
            If .NPts = 0 Then sngMin = 0 : sngMax = 0

            ' The mean and the exceedance percentage divide by at least 1, so zero points give 0.
            Me.StatsText = String.Format("Station: {0}\nPCode: {1}\nCount: {2}\nNon-Calc: {3}\nNon-Det: {4}\nExceed: {5} ({9:N1}%)\nMin Value: {6:N3}\nMax Value: {7:N3}\nMean Value: {8:N3}",
                                            Me._StationID, Me._PCode, .NPts, Me.Table.NumNonCalc, Me.Table.NumNonDetect, Me.Table.NumExceed, sngMin, sngMax, sngMean / Math.Max(.NPts, 1), Me.Table.NumExceed * 100 / Math.Max(.NPts, 1))
         End With

         MyBase.Label = String.Format("{0} at {1} Load-Duration", Me._PCode, Me._StationID)
         ' Cleared only after a complete load.
         Me._NeedsReload = False
      End If
   End Sub
#End Region

End Class
