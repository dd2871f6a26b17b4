' Opens the graph window and feeds it series through the exposed interface. The ShowGraph
' overloads open a graph form from a graph file, from a project table queried by SQL, or from a
' BMD/BMD2 model file. Only the last two store the form in the shared GraphForm and put a single
' table at index 0 of OpenTables. Every AddSeries overload, and AddGraphTab, reads that shared
' form, the first graph tab and OpenTables(0). One of those two overloads must therefore run
' first.
Imports System.IO
Imports ZedGraph

Public Class clsGraph
   Implements Interfaces.clsGraph

#Region " Properties "
   Public ReadOnly Property RegAppGraph() As String
      Get
         Return REGAPP
      End Get
   End Property
#End Region

#Region " General "

   Public Sub New()
      MyBase.New()
      ' Starts empty and is passed to every clsTable the table-based overloads create.
      GroupFileName = ""
   End Sub


   ''' <summary>
   ''' Opens a graph from a file, or the last graph when LoadLast is set. It uses a local form only,
   ''' so GraphForm and OpenTables are not set here.
   ''' </summary>
   Public Overloads Sub ShowGraph(Optional ByVal OwnerForm As System.Windows.Forms.Form = Nothing, Optional ByVal GraphFile As String = "", Optional ByVal LoadLast As Boolean = False, Optional ByVal FormCaption As String = "WRDB Graph") Implements Interfaces.clsGraph.ShowGraph
      Updates = New clsUpdates("WRDB", "www.graph-updates.example")
      Dim oForm As New frmGraph
      oForm.GISForm = OwnerForm
      ' All three overloads hide the updates menu and the GIS tools entries in the same way.
      oForm.mnuHelpUpdates.Visible = False
      oForm.sepToolsGIS.Visible = False
      oForm.mnuToolsGIS.Visible = False
      oForm.LoadLast = LoadLast
      oForm.LoadFile = GraphFile
      oForm.FormCaption = FormCaption
      oForm.Opacity = 0

      ' With no owner the form runs modally and is disposed once closed. With an owner it is shown
      ' modeless and stays alive after this method returns.
      If OwnerForm Is Nothing Then
         oForm.ShowDialog()
         oForm.Dispose()
      Else
         oForm.Show(OwnerForm)
      End If

      oForm = Nothing
   End Sub


   ''' <summary>
   ''' Any failure, including a failed query, goes to ErrorMsg and is not raised to the caller. The
   ''' already shown form stays open.
   ''' </summary>
   Public Overloads Sub ShowGraph(ByVal OwnerForm As System.Windows.Forms.Form, ByVal ProjectName As String, ByVal TableName As String, ByVal GraphType As Interfaces.clsGraph.enumGraphType, ByVal BypassManageSeries As Boolean, ByVal SqlString As String) Implements Interfaces.clsGraph.ShowGraph
      Try
         Updates = New clsUpdates("WRDB", "www.graph-updates.example")

         GraphForm = Nothing

         GraphForm = New frmGraph
         With GraphForm
            .GISForm = OwnerForm
            .mnuHelpUpdates.Visible = False
            .sepToolsGIS.Visible = False
            .mnuToolsGIS.Visible = False
            .Show()

            ' Clearing first makes the new table index 0, which is the only index the AddSeries
            ' overloads read.
            OpenTables.Clear()
            Dim ot As New clsTable(GroupFileName, ExpertMode)
            ot.CreateWRDBTable(ProjectName, clsTable.enumTableType.WRDB6)
            ot.TableName = TableName
            ' Line breaks become spaces so the SQL is one line. For example, "SELECT *" CrLf "FROM
            ' t" becomes "SELECT * FROM t". A lone Cr is also replaced.
            ot.SQLString = SqlString.Replace(ControlChars.CrLf, " ").Replace(ControlChars.Cr, " ")
            ' On failure the table is never added to OpenTables, because control jumps to the
            ' Catch.
            If Not ot.CreateTempData(True) Then Throw New ApplicationException("Unable to query data stored in .graph file.")
            OpenTables.Add(ot)
            ActiveGraphTab(0).GraphType = GraphType
            GraphForm.ChangeGraphType(GraphType)
            ' The series dialog step is skipped when the caller intends to add series itself
            ' through AddSeries.
            If Not BypassManageSeries Then GraphForm.ManageSeries(False)
         End With

      Catch ex As Exception
         ErrorMsg("", ex)

      End Try
   End Sub


   ''' <summary>
   ''' This overload has no Try block, so errors from reading the file reach the caller.
   ''' </summary>
   Public Overloads Sub ShowGraph(ByVal OwnerForm As System.Windows.Forms.Form, ByVal BMDFile As String, ByVal GraphType As Interfaces.clsGraph.enumGraphType, ByVal BypassManageSeries As Boolean, Optional ByVal FormCaption As String = "WRDB Graph") Implements Interfaces.clsGraph.ShowGraph
      Updates = New clsUpdates("WRDB", "www.graph-updates.example")

      GraphForm = Nothing

      GraphForm = New frmGraph
      With GraphForm
         .mnuHelpUpdates.Visible = False
         .FormCaption = FormCaption
         .sepToolsGIS.Visible = False
         .mnuToolsGIS.Visible = False
         .Show()

         OpenTables.Clear()
         Dim ot As New clsTable(GroupFileName, ExpertMode)
         ' The comparison ignores case: "run.bmd2" uses the BMD2 reader. Every other extension,
         ' ".bmd" included, uses the BMD reader.
         If Path.GetExtension(BMDFile).ToUpper = ".BMD2" Then
            ot.CreateBMD2Table(BMDFile, "")
         Else
            ot.CreateBMDTable(BMDFile, "")
         End If

         OpenTables.Add(ot)
         ActiveGraphTab(0).GraphType = GraphType
         GraphForm.ChangeGraphType(GraphType)
         ActiveGraphTab(0).AnimationInfo.TimeWindow = enumTimeWindow.BMD
         If Not BypassManageSeries Then GraphForm.ManageSeries(False)
      End With
   End Sub
#End Region

#Region " Public Methods "
   ''' <summary>
   ''' Adds one series over the whole time window. For probability graphs it also adds a fitted
   ''' curve, a note position and a Y-axis scale.
   ''' </summary>
   Public Sub AddSeries(ByVal StationID As String, ByVal PCode As String, ByVal ProbOption As enumProbOption, ByVal ProbFit As enumProbFit, ByVal GraphNotes As String)
      Try
         With ActiveGraphTab(0)
            .GraphOptions.NoteText = GraphNotes
            ' AndAlso ensures the cast to clsSeriesProbability happens only when the add succeeded
            ' on a probability graph. The last series in the list is the one used.
            If .AddSeries(OpenTables(0), StationID, PCode, Nothing, enumTimeWindow.All, enumAggregationPeriod.None, StationID, PCode, "", clsSeries.enumYAxis.Left, clsSeries.enumYAxisIndex.Axis_1, False, Nothing, "", "", False) AndAlso .GraphType = enumGraphType.Probability Then
               Dim s As clsSeriesProbability = CType(.Series(.Series.Count - 1), clsSeriesProbability)
               s.ProbOption = ProbOption
               ' Choose is 1-based, so ProbFit + 1 maps 0, 1 and 2 to the three fit names. A label
               ' of "Flow" with ProbFit 1 gives "Flow - Log-Normal Fit". An index outside 1 to 3
               ' yields an empty name.
               Dim sProbFitTitle As String = String.Format("{0}", s.Label) & " - " & CStr(Choose(ProbFit + 1, "Normal", "Log-Normal", "Log-Pearson III")) & " Fit"
               Dim ProbCurve As New LineItem(sProbFitTitle, New PointPairList, s.LineColor, SymbolType.None, 1)
               Dim Factors As String = ""
               ' The fit is computed from the series' own ZedGraph curve. Factors is then passed
               ' along with the fitted curve.
               frmSeries.ComputeProbFit(ProbFit, s.ProbOption, s.ZedCurve, ProbCurve, Factors)
               .AddSeries(s, ProbCurve, Factors, False)

               .GraphOptions.NotePosition = IIf(ProbOption = enumProbOption.GreaterThan_Decr Or ProbOption = enumProbOption.LessThan_Incr, enumNotePosition.TopLeft, enumNotePosition.TopRight)

               ' A Normal fit keeps a linear Y axis; the other two fits switch it to a log scale.
               .Zed.GraphPane.YAxis.Type = CType(IIf(ProbFit = enumProbFit.Normal, AxisType.Linear, AxisType.Log), ZedGraph.AxisType)
               If .Zed.GraphPane.YAxis.Type = ZedGraph.AxisType.Log Then
                  ' Only the last curve in the pane is scanned for the largest Y value.
                  Dim dblMaxValue As Double = Double.MinValue
                  With .Zed.GraphPane.CurveList(.Zed.GraphPane.CurveList.Count - 1)
                     For i As Integer = 0 To .NPts - 1
                        dblMaxValue = Math.Max(dblMaxValue, .Points(i).Y)
                     Next i
                  End With
                  .Zed.GraphPane.YAxis.Scale.MaxAuto = False
                  ' Rounds the maximum up to the next power of ten. For 350: log10(349.99999) ≈
                  ' 2.54, truncated to 2, plus 1 gives 1000. For exactly 100: log10(99.99999)
                  ' truncates to 1, giving 100. The small subtraction keeps an exact power of ten
                  ' as the maximum.
                  .Zed.GraphPane.YAxis.Scale.Max = Math.Pow(10, Math.Truncate(Math.Log10((dblMaxValue - 0.00001))) + 1)
               End If

            End If

            ' Runs for every graph type so scales are recalculated before the redraw.
            .Zed.AxisChange()
            .Zed.Refresh()
         End With

         GraphForm.EnableMenus()

      Catch ex As Exception
         ErrorMsg("", ex)
      End Try
   End Sub

   ''' <summary>
   ''' For profile, width and depth graphs, the station text, PCode text and date list are taken
   ''' from the whole first table. Other graph types keep a 1-hour window and empty texts.
   ''' </summary>
   Public Sub AddSeries(ByVal StationID As String, ByVal PCode As String, Optional ByVal DepthPCode As String = "Depth") Implements Interfaces.clsGraph.AddSeries
      With ActiveGraphTab(0)
         .AnimationInfo.DepthVariable = DepthPCode

         Dim RcodeText As String = ""
         Dim TimeWindow As enumTimeWindow = enumTimeWindow._1_Hour
         Dim StationText As String = ""
         Dim PCodeText As String = ""
         Select Case .GraphType
            Case enumGraphType.Profile, enumGraphType.Width, enumGraphType.Depth
               With OpenTables(0)
                  ' The table's dates for this station and parameter are joined into the RCode
                  ' text passed to AddSeries.
                  RcodeText = ListToString(.GetDateList(StationID, PCode))

                  Select Case .TableType
                     Case clsTable.enumTableType.BMD, clsTable.enumTableType.BMD2
                        TimeWindow = enumTimeWindow.BMD
                  End Select

                  For Each StationName As String In .StationSupport.Keys
                     ' Joins keys with semicolons and no leading separator: keys A and B give
                     ' "A;B".
                     StationText &= IIf(StationText = "", "", ";") & StationName
                  Next
                  For Each PcodeName As String In .PCodeSupport.Keys
                     PcodeText &= IIf(PcodeText = "", "", ";") & PcodeName
                  Next

               End With
         End Select
         .AnimationInfo.TimeWindow = TimeWindow
         .AddSeries(OpenTables(0), StationID, PCode, Nothing, TimeWindow, enumAggregationPeriod.None, StationText, PcodeText, RcodeText, clsSeries.enumYAxis.Left, clsSeries.enumYAxisIndex.Axis_1, False, Nothing, "", "", False)

         .Zed.AxisChange()
         .Zed.Refresh()
         ' Runs after the series exists so the animation limits can take its data into account.
         GraphForm.ResetAnimationLimits()
         GraphForm.EnableMenus()
      End With
   End Sub

   ''' <summary>
   ''' dictProfile maps river mile to station ID. Every listed station is registered on the first
   ''' table under BranchID before the profile series is added.
   ''' </summary>
   Public Sub AddSeries(ByVal BranchID As String, ByVal dictProfile As Dictionary(Of Double, String), ByVal PCode As String, ByVal DateTime As Date) Implements Interfaces.clsGraph.AddSeries
      Dim RcodeText As String = ""
      Dim TimeWindow As enumTimeWindow = enumTimeWindow._1_Hour
      With ActiveGraphTab(0)
         Select Case .GraphType
            Case enumGraphType.Profile, enumGraphType.Width
               .ProfileXPlot = clsGraphTab.enumProfileXPlot.Distance
               With OpenTables(0)
                  RcodeText = ListToString(.GetDateList("", PCode))
                  ' Repeated calls for the same branch add it only once.
                  If Not .BranchName.Contains(BranchID) Then .BranchName.Add(BranchID)

                  For Each rm As KeyValuePair(Of Double, String) In dictProfile
                     ' An existing station entry is reused and a new one is added blank. The
                     ' updated fields are then stored back under the same key, so a repeated
                     ' station takes the latest mile and branch. For example, {12.5: "S1"} gives
                     ' station S1 mile 12.5 on this branch.
                     Dim sInfo As New clsTable.structStationSupport
                     If .StationSupport.ContainsKey(rm.Value) Then
                        sInfo = .StationSupport.Item(rm.Value)
                     Else
                        .StationSupport.Add(rm.Value, sInfo)
                     End If
                     sInfo.StationID = rm.Value
                     sInfo.RiverMile = rm.Key
                     sInfo.Name = ""
                     sInfo.BranchID = BranchID
                     .StationSupport.Item(rm.Value) = sInfo
                  Next

                  Select Case .TableType
                     Case clsTable.enumTableType.BMD, clsTable.enumTableType.BMD2
                        TimeWindow = enumTimeWindow.BMD
                  End Select
               End With
         End Select
         .AnimationInfo.TimeWindow = TimeWindow
         ' BranchID stands in for both the station and the station text. DateTime selects the
         ' profile's date.
         .AddSeries(OpenTables(0), BranchID, PCode, DateTime, TimeWindow, enumAggregationPeriod.None, BranchID, PCode, RcodeText, clsSeries.enumYAxis.Left, clsSeries.enumYAxisIndex.Axis_1, False, Nothing, "", "", False)
         ActiveGraphTab().ResetProfileScales()

         .Zed.AxisChange()
         .Zed.Refresh()
         GraphForm.ResetAnimationLimits()
         GraphForm.EnableMenus()
      End With
   End Sub

   ''' <summary>
   ''' Adds a series over the whole time window and styles the last series in the list. Profile
   ''' graphs get box-whisker symbols whatever ShowSymbol says.
   ''' </summary>
   Public Sub AddSeries(ByVal StationID As String, ByVal PCode As String, ByVal ShowLine As Boolean, ByVal ShowSymbol As Boolean, Optional ByVal GraphNotes As String = "")
      Try
         With ActiveGraphTab(0)
            .AddSeries(OpenTables(0), StationID, PCode, Nothing, enumTimeWindow.All, enumAggregationPeriod.None, StationID, PCode, "", clsSeries.enumYAxis.Left, clsSeries.enumYAxisIndex.Axis_1, False, Nothing, "", "", False)
            With .Series(.Series.Count - 1)
               .LineType = IIf(ShowLine, clsSeries.enumLineType.Solid, clsSeries.enumLineType.None)
               .SymbolType = IIf(ShowSymbol, clsSeries.enumSymbolType.Circle, clsSeries.enumSymbolType.None)
               If ActiveGraphTab(0).GraphType = enumGraphType.Profile Then
                  .SymbolType = clsSeries.enumSymbolType.Box_Whisker
               End If
            End With

            ' An empty GraphNotes leaves any existing note and its position untouched.
            If GraphNotes <> "" Then
               .GraphOptions.NoteText = GraphNotes
               .GraphOptions.NotePosition = enumNotePosition.TopLeft
            End If

            .Zed.AxisChange()
            .Zed.Refresh()
         End With
      Catch ex As Exception
         ErrorMsg("", ex)
      End Try
   End Sub

   Public Sub AddGraphTab()
      ' Needs GraphForm, which only the table- and file-based ShowGraph overloads assign.
      GraphForm.AddGraphTab(Nothing)
   End Sub
#End Region

   ''' <summary>
   ''' Same as the first ShowGraph overload with the default caption.
   ''' </summary>
   Public Sub iShowGraph(Optional ByVal OwnerForm As System.Windows.Forms.Form = Nothing, Optional ByVal GraphFile As String = "", Optional ByVal LoadLast As Boolean = False)
      ShowGraph(OwnerForm, GraphFile, LoadLast, "WRDB Graph")
   End Sub
End Class
