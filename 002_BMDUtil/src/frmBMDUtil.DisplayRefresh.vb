Imports System.IO

' The members of frmBMDUtil that its other files call and none held: the constructor, opening files,
' refreshing the lists, info tree, graph and table, the status bar, the batch run, and the handlers of
' the Options, Run Batch, Summary, Help and tab commands.
Partial Public Class frmBMDUtil
    Inherits System.Windows.Forms.Form

    Private components As System.ComponentModel.IContainer
    Private IsBatch As Boolean

    Public Sub New()
        InitializeComponent()
        lstDta = New List(Of clsDataSource)
        Options = New clsOptions
    End Sub

    Protected Overrides Sub Dispose(disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then components.Dispose()
        MyBase.Dispose(disposing)
    End Sub

    ''' <summary>
    ''' Opens each file as a data source, lists it in cboDta and selects the last one.
    ''' </summary>
    Friend Sub OpenDta(ParamArray FileNames() As String)
        For Each FileName As String In FileNames
            Try
                UpdateStatus("Opening " & FileName & "...")
                Dim d As New clsDataSource(FileName)
                If Not IsBatch Then d.CheckOptimization()
                lstDta.Add(d)
                cboDta.Items.Add(FileName)
            Catch ex As Exception
                ErrorMsg(StringFormat("Unable to open the file '{0}'; it must be a valid BMD, BMD2 or HYD file.", FileName), ex)
            End Try
        Next
        If lstDta.Count > 0 Then cboDta.SelectedIndex = lstDta.Count - 1
        UpdateStatus()
    End Sub

    ''' <summary>
    ''' Fills the segment and variable lists (only names containing the text typed above each), the
    ''' dates and the info tree from the active data source, then the graph and table.
    ''' </summary>
    Private Sub RefreshForm()
        IsLoading = True
        For n As Integer = 1 To 2
            Dim lst As ListBox = Choose(n, lstSegments, lstVariables)
            Dim txt As TextBox = Choose(n, txtSegments, txtVariables)
            lst.BeginUpdate()
            lst.Items.Clear()
            If dta IsNot Nothing Then
                For Each s As String In If(n = 1, dta.SegmentNames, dta.VarNames)
                    If txt.Text = "" OrElse s.IndexOf(txt.Text, StringComparison.OrdinalIgnoreCase) >= 0 Then lst.Items.Add(s)
                Next
            End If
            lst.EndUpdate()
        Next
        If dta IsNot Nothing AndAlso dta.NumTimes > 0 Then
            dtStarting.Value = dta.Time(0)
            dtEnding.Value = dta.Time(dta.NumTimes - 1)
        End If
        SelectedSeg = If(lstSegments.Items.Count > 0, lstSegments.Items(0), "")
        SelectedVar = If(lstVariables.Items.Count > 0, lstVariables.Items(0), "")
        IsLoading = False

        With tvInfo.Nodes
            .Clear()
            If dta IsNot Nothing Then
                .Add("File: " & dta.FileName)
                .Add("Type: " & dta.DataType.ToString & If(dta.IsOptimized, " (optimized)", ""))
                .Add("Seed Date: " & dta.SeedDate.ToString("MM/dd/yyyy HH:mm"))
                If dta.NumTimes > 0 Then .Add(StringFormat("Times: {0:N0} from {1:MM/dd/yyyy HH:mm} to {2:MM/dd/yyyy HH:mm}", dta.NumTimes, dta.Time(0), dta.Time(dta.NumTimes - 1)))
                If dta.DataType = clsDataSource.enumDataType.HYD Then .Add("Compression Factor: " & dta.CompressionFactor)
                Dim nd As TreeNode = .Add("Descriptions")
                For Each s As String In dta.Descriptions
                    If s <> "" Then nd.Nodes.Add(s)
                Next
                If dta.NumFlowPaths > 0 Then
                    nd = .Add(StringFormat("Flow Paths: {0:N0}", dta.NumFlowPaths))
                    For Each s As String In dta.FlowPaths
                        nd.Nodes.Add(s)
                    Next
                End If
                nd = .Add(StringFormat("Segments: {0:N0}", dta.NumSegments))
                For s As Integer = 0 To dta.NumSegments - 1
                    Dim ns As TreeNode = nd.Nodes.Add(dta.SegmentName(s))
                    For Each m As String In dta.SegmentMetadata(s)
                        If m <> "" Then ns.Nodes.Add(m)
                    Next
                Next
                nd = .Add(StringFormat("Variables: {0:N0}", dta.NumVars))
                For v As Integer = 0 To dta.NumVars - 1
                    nd.Nodes.Add(StringFormat("{0} ({1}): Min = {2}; Max = {3}", dta.VarName(v), dta.VarUnits(v), dta.VarMin(v), dta.VarMax(v)))
                Next
            End If
        End With

        UpdateStatus()
        ResetGraph()
        ResetData()
    End Sub

    ''' <summary>
    ''' Plots the first selected variable at the first selected segment over the chosen dates (for the
    ''' computed entry, the second file minus the first), when the Graph tab is shown.
    ''' </summary>
    Private Sub ResetGraph()
        Dim ser As DataVisualization.Charting.Series = chtBMD.Series(0)
        ser.Points.Clear()
        If dta Is Nothing OrElse TabControl1.SelectedTab IsNot TabPage1 OrElse SelectedSeg = "" OrElse SelectedVar = "" Then Return
        Try
            ser.ChartType = DataVisualization.Charting.SeriesChartType.Line
            ser.XValueType = DataVisualization.Charting.ChartValueType.DateTime
            ser.LegendText = SelectedSeg & ": " & SelectedVar & If(IsCalculated, " (difference)", "")
            chtBMD.ChartAreas(0).AxisX.LabelStyle.Format = "MM/dd/yy HH:mm"
            Dim t1 As Integer = dta.TimeIndex(dtStarting.Value), t2 As Integer = dta.TimeIndex(dtEnding.Value)
            Dim y() As Single = dta.Conc(dta.VarIndex(SelectedVar), dta.SegmentIndex(SelectedSeg))
            Dim y2() As Single = Nothing
            If IsCalculated Then y2 = lstDta(1).Conc(lstDta(1).VarIndex(SelectedVar), lstDta(1).SegmentIndex(SelectedSeg))
            For t As Integer = Math.Max(0, t1) To Math.Min(t2, y.Length - 1)
                If IsCalculated Then
                    If t > y2.Length - 1 Then Exit For
                    ser.Points.AddXY(dta.Time(t), y2(t) - y(t))
                Else
                    ser.Points.AddXY(dta.Time(t), y(t))
                End If
            Next
        Catch ex As Exception
            ErrorMsg("", ex)
        Finally
            UpdateStatus()
        End Try
    End Sub

    ''' <summary>
    ''' Sizes the virtual table (filled by dgBMD_CellValueNeeded) to the chosen dates, when the Table tab
    ''' is shown.
    ''' </summary>
    Private Sub ResetData()
        dgBMD.Visible = dta IsNot Nothing AndAlso SelectedSeg <> "" AndAlso SelectedVar <> ""
        If Not dgBMD.Visible OrElse TabControl1.SelectedTab IsNot TabPage2 Then Return
        With dgBMD
            .VirtualMode = True
            .ReadOnly = True
            .AllowUserToAddRows = False
            .RowCount = 0
            .ColumnCount = 2
            .Columns(0).HeaderText = "Date-Time"
            .Columns(0).DefaultCellStyle.Format = "MM/dd/yyyy HH:mm"
            .Columns(0).Width = 130
            .Columns(1).HeaderText = SelectedSeg & ": " & SelectedVar
            .Columns(1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            .Enabled = True
            .RowCount = Math.Max(0, dta.TimeIndex(dtEnding.Value) - dta.TimeIndex(dtStarting.Value) + 1)
            .Invalidate()
        End With
    End Sub

    ''' <summary>
    ''' Shows the text in the status bar; with none, the number of selected segments, variables, times
    ''' and values, and hides the progress bar (reading a series reports progress but not its end).
    ''' </summary>
    Private Sub UpdateStatus(Optional Text As String = "")
        If Text = "" Then ProgressBar.Visible = False
        If Text = "" AndAlso dta IsNot Nothing Then
            Dim ns, nv, nt, nval, nmax As Long
            GetNumSelected(ns, nv, nt, nval, nmax)
            Text = StringFormat("{0:N0} segments, {1:N0} variables and {2:N0} times selected ({3:N0} of {4:N0} values)", ns, nv, nt, nval, nmax)
        End If
        StatusText.Text = Text
        StatusStrip1.Refresh()
    End Sub

    ''' <summary>
    ''' Shows a BMD2 writer's progress; a negative percentage (optimizing) shows a moving bar.
    ''' </summary>
    Private Sub ProgressHandler(Status As String, PercentComplete As Integer) Handles dta.Progress
        StatusText.Text = Status
        With ProgressBar
            .Visible = True
            .Style = If(PercentComplete < 0, ProgressBarStyle.Marquee, ProgressBarStyle.Blocks)
            If PercentComplete >= 0 Then .Value = Math.Min(100, PercentComplete)
        End With
        Application.DoEvents()
    End Sub

    ''' <summary>
    ''' Runs the commands of a .BMDUtil batch file (see the usage text in frmBMDUtil_Shown): opens INPUT,
    ''' selects the SEGMENTS, VARIABLES and DATES given, and extracts them to OUTPUT, or aggregates them
    ''' there with the saved SETTINGS.
    ''' </summary>
    Public Sub RunBatch(FileName As String)
        Try
            Dim cmd As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
            For Each s As String In File.ReadAllLines(FileName)
                Dim i As Integer = s.IndexOf("=")
                If i > 0 Then cmd(s.Substring(0, i).Trim) = s.Substring(i + 1).Trim
            Next
            IsBatch = True
            mnuFileCloseAll_Click(Nothing, Nothing)
            OpenDta(cmd("INPUT"))
            If dta Is Nothing Then Return

            IsLoading = True
            For n As Integer = 1 To 2
                Dim lst As ListBox = Choose(n, lstSegments, lstVariables)
                Dim Key As String = Choose(n, "SEGMENTS", "VARIABLES")
                If cmd.ContainsKey(Key) AndAlso cmd(Key) <> "" Then
                    For Each Item As String In cmd(Key).Split(","c)
                        Dim i As Integer = lst.Items.IndexOf(Item)
                        If i = -1 Then Throw New ApplicationException(StringFormat("The {0} item '{1}' is not in the file '{2}'.", Key, Item, cmd("INPUT")))
                        lst.SetSelected(i, True)
                    Next
                End If
            Next
            If cmd.ContainsKey("DATES") AndAlso cmd("DATES") <> "" Then
                Dim Dates() As String = cmd("DATES").Split(","c)
                dtStarting.Value = CDate(Dates(0))
                dtEnding.Value = CDate(Dates(1))
            End If
            IsLoading = False

            If cmd.ContainsKey("OPERATION") AndAlso cmd("OPERATION").ToUpper = "AGGREGATE" Then
                Using frm As New frmCalcAggregate(dta)
                    frm.LoadSettings(cmd("SETTINGS"))
                    frm.Aggregate(cmd("OUTPUT"))
                End Using
            Else
                ExtractSelected(cmd("OUTPUT"))
            End If
            mnuFileCloseAll_Click(Nothing, Nothing)
        Catch ex As Exception
            ErrorMsg(StringFormat("Unable to run the batch file '{0}'.", FileName), ex)
        Finally
            IsBatch = False
            IsLoading = False
            UpdateStatus()
        End Try
    End Sub

    Private Sub TabControl1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles TabControl1.SelectedIndexChanged
        ResetGraph()
        ResetData()
    End Sub

    Private Sub mnuFileOptions_Click(sender As Object, e As EventArgs) Handles mnuFileOptions.Click, tbOptions.Click
        ' The settings are edited on a copy, which replaces them only on OK.
        Dim opn As clsOptions = Options.Clone
        Using frm As New Form With {.Text = "BMDUtil Options", .Size = New Size(450, 450), .StartPosition = FormStartPosition.CenterParent, .ShowInTaskbar = False, .MinimizeBox = False, .MaximizeBox = False}
            Dim pnl As New FlowLayoutPanel With {.Dock = DockStyle.Bottom, .FlowDirection = FlowDirection.RightToLeft, .AutoSize = True}
            Dim btnCancel As New Button With {.Text = "Cancel", .DialogResult = DialogResult.Cancel}
            Dim btnOK As New Button With {.Text = "OK", .DialogResult = DialogResult.OK}
            pnl.Controls.AddRange({btnCancel, btnOK})
            frm.Controls.Add(New PropertyGrid With {.Dock = DockStyle.Fill, .SelectedObject = opn, .ToolbarVisible = False})
            frm.Controls.Add(pnl)
            frm.AcceptButton = btnOK : frm.CancelButton = btnCancel
            If frm.ShowDialog(Me) = DialogResult.OK Then Options = opn
        End Using
        Options.SetProperties()
    End Sub

    Private Sub mnuFileRunBatch_Click(sender As Object, e As EventArgs) Handles mnuFileRunBatch.Click, tbRunBatch.Click
        Using f As New OpenFileDialog With {.Filter = "BMDUtil Batch Files|*.BMDUtil", .Title = "Run BMDUtil Batch File", .CheckFileExists = True}
            If f.ShowDialog(Me) <> DialogResult.OK Then Return
            RunBatch(f.FileName)
        End Using
    End Sub

    Private Sub mnuViewSummary_Click(sender As Object, e As EventArgs) Handles mnuViewSummary.Click, tbSummary.Click
        If dta Is Nothing Then Return
        ' With exactly two files open (as for Differences), the report compares the second with the first.
        Dim frm As frmSummaryRpt = If(lstDta.Count = 2, New frmSummaryRpt(lstDta(0), lstDta(1)), New frmSummaryRpt(dta))
        frm.Show(Me)
    End Sub

    Private Sub mnuHelpContents_Click(sender As Object, e As EventArgs) Handles mnuHelpContents.Click, tbHelpContents.Click
        ' The guide sits in the Help folder beside the program, as the version history does.
        Dim strFile As String = My.Application.Info.DirectoryPath & "\Help\BMDUtil User's Guide.pdf"
        If My.Computer.FileSystem.FileExists(strFile) Then
            Process.Start(strFile)
        Else
            WarningMsg(StringFormat("The file '{0}' could not be found.", strFile))
        End If
    End Sub

    Private Sub mnuHelpAbout_Click(sender As Object, e As EventArgs) Handles mnuHelpAbout.Click
        MessageBox.Show(Me, StringFormat("BMDUtil\nVersion {0}\n\nViews, extracts, merges and aggregates BMD, BMD2 and HYD model data files.", My.Application.Info.Version), "About BMDUtil", MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

End Class
