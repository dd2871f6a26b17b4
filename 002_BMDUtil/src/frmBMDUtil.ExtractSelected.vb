' Backs the BMD utility form: it opens dropped or chosen .BMD, .BMD2 and .HYD files, tracks which
' segments, variables and date range are selected, and writes that selection to a new BMD, BMD2,
' TXT or CSV file. ExtractSelected takes its counts from GetNumSelected, builds index lists from
' the two list boxes, copies metadata, times and then values step by step, and finally either
' opens the new file or turns a temporary BMD into delimited text. The shared IsCancelled flag
' links the parts: closing the form, changing a selection or clicking the Cancel link sets it, and
' each copy loop resets it and then checks it between steps. IsLoading stops the selection-changed
' handler from running while Select All changes many items at once.
Imports System.DateTime
Imports System.Math
Imports System.IO
Imports BMD2Net.clsBMD2
Imports WRDB.Controls

Partial Public Class frmBMDUtil
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Wraps the dgBMD grid; it is created in the Load handler.
    ''' </summary>
    Private dgvBMD As DGVEditor
    ''' <summary>
    ''' Set to True when the form starts closing.
    ''' </summary>
    Private IsClosed As Boolean
    ''' <summary>
    ''' True while lnkSelectAll_Click selects every list item, so lst_SelectedIndexChanged returns
    ''' early instead of resetting the graph and data once per item.
    ''' </summary>
    Private IsLoading As Boolean

#Region " File Events "

    ''' <summary>
    ''' The whole dropped array goes to OpenDta, including names that DragOver did not accept,
    ''' because DragOver allows the drop when at least one file qualifies.
    ''' </summary>
    Private Sub frmBMDUtil_DragDrop(sender As Object, e As System.Windows.Forms.DragEventArgs) Handles Me.DragDrop

        Dim Filenames() As String = CType(e.Data.GetData(DataFormats.FileDrop), String())
        OpenDta(Filenames)

    End Sub

    ''' <summary>
    ''' The drop effect starts as None and becomes Copy if any one dropped file has a .BMD, .BMD2 or
    ''' .HYD extension; upper-casing makes the test case-insensitive.
    ''' </summary>
    Private Sub frmBMDUtil_DragOver(sender As Object, e As System.Windows.Forms.DragEventArgs) Handles Me.DragOver

        e.Effect = DragDropEffects.None

        If e.Data.GetDataPresent(DataFormats.FileDrop) Then
            Dim Filenames() As String = CType(e.Data.GetData(DataFormats.FileDrop), String())
            For Each FileName As String In Filenames
                Select Case System.IO.Path.GetExtension(FileName).ToUpper
                    Case ".BMD", ".BMD2", ".HYD"
                        e.Effect = DragDropEffects.Copy
                End Select
            Next
        End If

    End Sub

    ''' <summary>
    ''' Closes the open files through the menu handler before saving the window position.
    ''' </summary>
    Private Sub frmBMDUtil_FormClosed(sender As Object, e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed

        mnuFileCloseAll.PerformClick()
        ' Save the form dimensions for next time
        SaveWindowPos("BMDUtil", Me)

    End Sub

    ''' <summary>
    ''' Raising IsCancelled lets a running extract or text-export loop stop at its next check,
    ''' because those loops call DoEvents and can see this event.
    ''' </summary>
    Private Sub frmBMDUtil_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        IsCancelled = True
        IsClosed = True

    End Sub

    Private Sub ExtractSelected(ByVal FileName As String)

        ' Extracts selected data to the given file name, unless it is a .TXT or .CSV in which case we first extract to 
        ' a temporary file and then to the named file.  We CANNOT always extract from the .BMD file, however, since
        ' we are writing the new file *while* reading from the old.

        Try

            With ProgressBar
                .Value = 0
                .Maximum = 100
                .Visible = True
            End With
            Cursor = Cursors.WaitCursor

            ' An empty list selection is counted as all items, so these counts always describe the
            ' output file's dimensions.
            Dim NumSelectedSegments, NumSelectedVariables, NumSelectedTimes, NumSelectedValues, NumMaxValues As Long
            GetNumSelected(NumSelectedSegments, NumSelectedVariables, NumSelectedTimes, NumSelectedValues, NumMaxValues)

            UpdateStatus("Extracting selected data to " & FileName & "...")
            Dim extString As String = Path.GetExtension(FileName.ToUpper)
            Dim ExportingToText As Boolean = (extString = ".TXT") Or (extString = ".CSV")
            ' Text output goes through a temporary file that the text step at the end reads back
            ' with clsBMD; for BMD or BMD2 output the target name is written directly.
            Dim tmpFileName As String = IIf(ExportingToText, CreateTempFile("tmp", "bmd"), FileName)

            If tmpFileName.ToUpper.EndsWith(".BMD") Then        ' Extract data to a BMD file.  This is a more complex task.

                Dim sw As Stopwatch = New Stopwatch()
                sw.Start()

                ' The new file is sized up front to the selected numbers of times, segments and
                ' variables.
                Dim bmd As New clsBMD(tmpFileName, True, 1970, False, NumSelectedTimes, NumSelectedSegments, NumSelectedVariables)
                With bmd
                    .BypassBoundsChecking = True
                    ' Fill in the indices with the selected segments and variables
                    Dim TimeIdxStart, TimeIdxEnd, SegmentIdx, VariableIdx As Integer
                    Dim Vars, Segments As List(Of Integer)
                    ' The range is inclusive at both ends, which matches numTimes = end - start +
                    ' 1 in GetNumSelected.
                    TimeIdxStart = dta.TimeIndex(dtStarting.Value)
                    TimeIdxEnd = dta.TimeIndex(dtEnding.Value)
                    ' Make a list of selected segments and variables.
                    Segments = New List(Of Integer)
                    ' The count equals NumSegments both when all segments are selected and when
                    ' none are, so both cases use identity indices 0..n-1; otherwise each selected
                    ' name is mapped back to its source index.
                    If NumSelectedSegments = dta.NumSegments Then
                        For SegmentIdx = 0 To NumSelectedSegments - 1
                            Segments.Add(SegmentIdx)
                        Next
                    Else
                        For SegmentIdx = 0 To lstSegments.SelectedIndices.Count - 1
                            Segments.Add(dta.SegmentIndex(lstSegments.SelectedItems(SegmentIdx)))
                        Next
                    End If
                    Vars = New List(Of Integer)
                    If NumSelectedVariables = dta.NumVars Then
                        For VariableIdx = 0 To NumSelectedVariables - 1
                            Vars.Add(VariableIdx)
                        Next
                    Else
                        For VariableIdx = 0 To lstVariables.SelectedIndices.Count - 1
                            Vars.Add(dta.VarIndex(lstVariables.SelectedItems(VariableIdx)))
                        Next
                    End If

                    ' Copy the selected segment and variable metadata
                    For SegmentIdx = 0 To NumSelectedSegments - 1
                        ' Output segment i takes the name of source segment Segments(i), so output
                        ' order follows the list box's selection order.
                        .SegmentName(SegmentIdx) = dta.SegmentName(Segments(SegmentIdx))
                    Next
                    For VariableIdx = 0 To NumSelectedVariables - 1
                        .VarName(VariableIdx) = dta.VarName(Vars(VariableIdx))
                        .VarUnits(VariableIdx) = dta.VarUnits(Vars(VariableIdx))
                    Next
                    ' Copy the selected times.
                    For dt = TimeIdxStart To TimeIdxEnd
                        ' Times are rebased to zero: with TimeIdxStart = 10 and TimeIdxEnd = 14,
                        ' source times 10..14 become output times 0..4.
                        .Time(dt - TimeIdxStart) = dta.Time(dt)
                    Next

                    ' Then copy the data.
                    Dim Current As Integer = 0
                    Dim Old As Integer = 0
                    ' One buffer indexed as (segment, variable) is refilled at every time step
                    ' before it is assigned.
                    Dim vals(NumSelectedSegments - 1, NumSelectedVariables - 1) As Single
                    ' Reset because a selection change may have left the flag True; only
                    ' cancellations made during this loop should stop it.
                    IsCancelled = False
                    For dt = TimeIdxStart To TimeIdxEnd
                        ' Cancelling closes the partial file and returns, as for .BMD2 output,
                        ' so it is neither opened nor exported as text.
                        If IsCancelled Then .Close() : Return
                        ' Returns the full segment-by-variable grid for one source time; the
                        ' second argument is True only on the first step of the range.
                        Dim entries(,) As Single = dta.Conc(dt, dt = TimeIdxStart)
                        For SegmentIdx = 0 To Segments.Count - 1
                            For VariableIdx = 0 To Vars.Count - 1
                                vals(SegmentIdx, VariableIdx) = entries(Segments(SegmentIdx), Vars(VariableIdx))
                            Next
                        Next
                        bmd.Conc(dt - TimeIdxStart) = vals
                        ' Integer percent of steps done; with 200 steps (0..199), dt = 50 gives
                        ' 50*100/200 = 25. The last step gives 99, not 100.
                        Current = ((dt - TimeIdxStart) * 100) / (TimeIdxEnd - TimeIdxStart + 1)
                        ' The bar is updated and DoEvents is pumped only when the percent changes.
                        ' This limits UI work to about 100 times and is also the only point where
                        ' a Cancel click can be processed.
                        If Current = Old Then Continue For
                        ProgressBar.Value = Current
                        System.Windows.Forms.Application.DoEvents()
                        Old = Current
                    Next

                    Debug.Print("Write elapsed time: " & sw.Elapsed.TotalSeconds)

                    ' Optimize the file if so desired.  For testing purposes, prompt the user.
                    If Options.BMD_Optimization AndAlso WarningMsg("Do you want to optimize the file?") = DialogResult.OK Then
                        Debug.Print("Optimizing BMD...")
                        Dim swOptimize As New Stopwatch
                        swOptimize.Start()
                        .Optimize()
                        Debug.Print("BMD optimize: " & swOptimize.Elapsed.TotalSeconds)
                    End If

                    ' The file must be closed before OpenDta or the text export reads it.
                    .Close()
                    Debug.Print("Total elapsed time: " & sw.Elapsed.TotalSeconds)
                End With

            Else

                If tmpFileName.ToUpper.EndsWith(".BMD2") Then        ' Extract data to a BMD2 file.  This is a more complex task.

                    ' Instantiate a stopwatch to track how long it takes to write the file.
                    Dim sw As New Stopwatch()
                    sw.Start()
                    Dim lastTime As Single = 0

                    ' The Progress event of the form-level bmd2 object is routed to
                    ' ProgressHandler while the file is written.
                    bmd2 = New BMD2Net.clsBMD2(tmpFileName, NumSelectedSegments, NumSelectedVariables, NumSelectedTimes, dta.SeedDate, Options.BMD2_Optimization)
                    AddHandler bmd2.Progress, AddressOf ProgressHandler

                    With bmd2

                        ' Configure the new file
                        Dim TimeIdxStart, TimeIdxEnd, SegmentIdx, VariableIdx As Integer
                        Dim Vars, Segments As List(Of Integer)
                        TimeIdxStart = dta.TimeIndex(dtStarting.Value)
                        TimeIdxEnd = dta.TimeIndex(dtEnding.Value)
                        ' Make a list of selected segments and variables.
                        Segments = New List(Of Integer)
                        If NumSelectedSegments = dta.NumSegments Then
                            For SegmentIdx = 0 To NumSelectedSegments - 1
                                Segments.Add(SegmentIdx)
                            Next
                        Else
                            For SegmentIdx = 0 To lstSegments.SelectedIndices.Count - 1
                                Segments.Add(dta.SegmentIndex(lstSegments.SelectedItems(SegmentIdx)))
                            Next
                        End If
                        Vars = New List(Of Integer)
                        If NumSelectedVariables = dta.NumVars Then
                            For VariableIdx = 0 To NumSelectedVariables - 1
                                Vars.Add(VariableIdx)
                            Next
                        Else
                            For VariableIdx = 0 To lstVariables.SelectedIndices.Count - 1
                                Dim varName As String = lstVariables.SelectedItems(VariableIdx)
                                If varName.ToUpper <> "BRANCH_NUM" And varName.ToUpper <> "RIVER MILE" Then Vars.Add(dta.VarIndex(varName))
                            Next
                        End If
                        For SegmentIdx = 0 To NumSelectedSegments - 1
                            .SegmentName(SegmentIdx) = dta.SegmentName(Segments(SegmentIdx))
                            ' VarIndex returns -1 when the variable is absent. The metadata value
                            ' is taken at time index 0 for the source segment.
                            If dta.VarIndex("Branch_Num") <> -1 Then .SegmentMetaData(SegmentIdx, "BRANCH") = dta.Conc(dta.VarIndex("Branch_Num"), Segments(SegmentIdx), 0)
                            If dta.VarIndex("River Mile") <> -1 Then .SegmentMetaData(SegmentIdx, "RIVERMILE") = dta.Conc(dta.VarIndex("River Mile"), Segments(SegmentIdx), 0)
                        Next
                        ' Loops over Vars.Count, which can be smaller than NumSelectedVariables
                        ' when the two special variables were filtered out.
                        For VariableIdx = 0 To Vars.Count - 1
                            .VariableName(VariableIdx) = dta.VarName(Vars(VariableIdx))
                            .VariableUnits(VariableIdx) = dta.VarUnits(Vars(VariableIdx))
                        Next

                        Dim Current As Integer = 0
                        Dim Old As Integer = 0
                        Dim LastTimeRead As Integer = TimeIdxStart
                        Dim vals(NumSelectedVariables - 1, NumSelectedSegments - 1) As Single
                        IsCancelled = False

                        ' Frames must be written between BeginFrames and EndFrames, each with its
                        ' own time, before Close.
                        .BeginFrames()

                        ' If we are extracting just one variable at one segment, get the whole time series from the original file.
                        Dim entries() As Single = Nothing
                        ' When a single series is extracted, it is read once for all source times
                        ' instead of reading a full grid at every step.
                        If NumSelectedSegments = 1 And NumSelectedVariables = 1 Then
                            entries = dta.Conc(Vars(0), Segments(0))    ' Get the data for all times.
                        End If

                        For dt = TimeIdxStart To TimeIdxEnd

                            If IsCancelled Then
                                .Close()
                                Debug.Print("Aborted--elapsed time: " & (sw.Elapsed.TotalSeconds()))
                                Return
                            End If

                            If Segments.Count = 1 And Vars.Count = 1 Then
                                ' entries covers every source time, so it is indexed by the
                                ' absolute index dt, not by dt - TimeIdxStart.
                                vals(0, 0) = entries(dt)
                            Else
                                Dim tsEntries(,) As Single = dta.Conc(dt, dt = TimeIdxStart)
                                For SegmentIdx = 0 To Segments.Count - 1
                                    For VariableIdx = 0 To Vars.Count - 1
                                        vals(VariableIdx, SegmentIdx) = tsEntries(Segments(SegmentIdx), Vars(VariableIdx))
                                    Next
                                Next
                            End If

                            ' Each frame keeps the original source time, unlike the BMD branch,
                            ' which writes by rebased index.
                            .SetNextFrame(dta.Time(dt), vals)

                            System.Windows.Forms.Application.DoEvents()

                            ' Progress is computed in tenths of a percent; with 2000 steps, an
                            ' offset of 500 gives 250, shown on the bar as 25.
                            Current = ((dt - TimeIdxStart) * 1000) / (TimeIdxEnd - TimeIdxStart + 1)
                            If Current = Old Then Continue For
                            ProgressBar.Style = ProgressBarStyle.Blocks
                            ProgressBar.Value = Current / 10.0
                            System.Windows.Forms.Application.DoEvents()
                            Old = Current
                            ' The rate is the number of steps since the last report times 1000,
                            ' divided by the milliseconds since the last report.
                            Debug.Print("{0:0.0} percent complete; {1:0.0} seconds elapsed; {2:0.0} time steps per second", _
                                Current / 10.0, sw.ElapsedMilliseconds / 1000.0, _
                                (dt - LastTimeRead) * 1000.0 / (sw.ElapsedMilliseconds - lastTime))
                            lastTime = sw.ElapsedMilliseconds
                            LastTimeRead = dt
                        Next
                        .EndFrames()

                        ' Close the BMD2 file
                        .Close()
                        ' Clears the form-level reference once the file is closed.
                        bmd2 = Nothing

                        Debug.Print("Elapsed time: " & (sw.ElapsedMilliseconds / 1000.0))
                    End With

                End If

            End If

            If ExportingToText Then

                UpdateStatus("Saving to " & FileName & "...")

                ' Now save the results (e.g., write the data to a text file in tab-delimited format.)
                Dim bmd As New clsBMD(tmpFileName, False, 1970, False)
                Dim sw As StreamWriter = New StreamWriter(FileName)
                ' .TXT output is tab-delimited; anything else, namely .CSV, is comma-delimited.
                Dim Delim As String = IIf(FileName.ToUpper.EndsWith(".TXT"), vbTab, ",")

                ' There is one header column per segment-variable pair, segment outer and variable
                ' inner: for segments S1, S2 and variables A, B the header is Date-Time, S1-A,
                ' S1-B, S2-A, S2-B. Each data row uses the same order.
                sw.Write("Date-Time")
                With bmd
                    .BypassBoundsChecking = True
                    For s As Integer = 0 To .NumSegments - 1
                        For v As Integer = 0 To .NumVars - 1
                            sw.Write(Delim & .SegmentName(s) & "-" & .VarName(v))
                        Next
                    Next
                    sw.WriteLine()

                    Dim Current As Integer = 0
                    Dim Old As Integer = 0
                    IsCancelled = False
                    For dt = 0 To .NumTimes - 1
                        ' Cancelling stops adding rows, but the writer and temporary file are
                        ' still closed and the temp file deleted, so a shorter text file remains.
                        If IsCancelled Then Exit For
                        sw.Write(.Time(dt).ToString("MM/dd/yyyy HH:mm"))
                        For s As Integer = 0 To .NumSegments - 1
                            For v As Integer = 0 To .NumVars - 1
                                sw.Write(Delim & CStr(.Conc(v, s, dt)))
                            Next
                        Next
                        sw.WriteLine()
                        ' Same percent scheme as the BMD loop, here over all times in the
                        ' temporary file.
                        Current = ((dt) * 100) / bmd.NumTimes
                        If Current = Old Then Continue For
                        ProgressBar.Value = Current
                        System.Windows.Forms.Application.DoEvents()
                        Old = Current
                    Next
                    sw.Close()
                    .Close()
                    ' The temporary file is deleted only after both the writer and the BMD reader
                    ' are closed.
                    My.Computer.FileSystem.DeleteFile(tmpFileName)
                End With
            Else
                ' For BMD or BMD2 output, tmpFileName is the target name itself, and the new file
                ' becomes the form's dataset.
                OpenDta(tmpFileName)
            End If

        Catch ex As Exception
            ' The Finally block also runs on the cancel Returns above, so the bar is always hidden
            ' and the cursor restored.
            ErrorMsg("", ex)
        Finally
            With ProgressBar
                .Value = 0
                .Maximum = 100
                .Visible = False
            End With
            Cursor = Cursors.Default
        End Try

    End Sub

#End Region

#Region " UI "

    ''' <summary>
    ''' Also publishes this instance in BMDUtilForm for other modules.
    ''' </summary>
    Private Sub frmBMDUtil_Load(sender As Object, e As EventArgs) Handles Me.Load

        ' Restore the form dimensions from the last time
        GetWindowPos("BMDUtil", Me)
        dgvBMD = New WRDB.Controls.DGVEditor(dgBMD)

        ' Assign this window to the public variable so other modules can get at it
        BMDUtilForm = Me

    End Sub

    ''' <summary>
    ''' With no arguments, the open dialog is shown. With one existing .bmdutil path (any case), the
    ''' batch runs and the form closes. Any other argument list shows the help text.
    ''' </summary>
    Private Sub frmBMDUtil_Shown(sender As Object, e As EventArgs) Handles Me.Shown

        Dim sHelp As String = "If you want to run BMDUtil from the command line to automate data processing, you must include " & _
            "only the path to a single input file having the extension .BMDUTIL. If the path contains spaces, it must be enclosed in quotes.\n\n" & _
            "The .BMDUTIL text file contains commands that you wish to execute as follows:\n\n" & _
            "INPUT=<name of BMD, BMD2, or HYD file to open>\n" & _
            "OUTPUT=<name of BMD, BMD2, TXT, or CSV file to save output to>\n" & _
            "SEGMENTS=<comma-separated list of segment names to extract; if missing will extract all>\n" & _
            "VARIABLES=<comma-separated list of variable names to extract; if missing will extract all>\n" & _
            "DATES=<comma-separated pair of beginning and ending dates to extract; if missing will extract all>\n" & _
            "OPERATION=EXTRACT|AGGREGATE <only if enter AGGREGATE, include following entry>\n" & _
            "SETTINGS=<name of saved settings with aggregation info created using the 'Save' button on the form>"

        ' Run in batch mode if a file was passed in to the executable as the one and only input
        Select Case My.Application.CommandLineArgs.Count
            Case 0
                mnuFileOpen.PerformClick()
            Case 1
                Dim FileName As String = My.Application.CommandLineArgs(0)
                If System.IO.Path.GetExtension(FileName).ToLower = ".bmdutil" AndAlso My.Computer.FileSystem.FileExists(FileName) Then
                    RunBatch(My.Application.CommandLineArgs(0))
                    Me.Close()
                Else
                    WarningMsg(sHelp)
                End If
            Case Else
                WarningMsg(sHelp)
        End Select

    End Sub

    ''' <summary>
    ''' An empty list selection counts as all items. For example, 3 of 10 segments, no variables
    ''' chosen out of 5, and times 100..199 give 3, 5, 100 and numValues 1500. maxValues is always
    ''' the whole dataset's size.
    ''' </summary>
    Friend Sub GetNumSelected(ByRef numSegments As Long, ByRef numVariables As Long, Optional ByRef numTimes As Long = 0, Optional ByRef numValues As Long = 0, Optional ByRef maxValues As Long = 0)
        With lstSegments
            numSegments = dta.NumSegments
            If .SelectedItems.Count > 0 Then numSegments = .SelectedItems.Count
        End With
        With lstVariables
            numVariables = dta.NumVars
            If .SelectedItems.Count > 0 Then numVariables = .SelectedItems.Count
        End With
        numTimes = dta.TimeIndex(dtEnding.Value) - dta.TimeIndex(dtStarting.Value) + 1
        numValues = IIf(lstSegments.SelectedItems.Count = 0, lstSegments.Items.Count, lstSegments.SelectedItems.Count) * IIf(lstVariables.SelectedItems.Count = 0, lstVariables.Items.Count, lstVariables.SelectedItems.Count) * numTimes
        maxValues = dta.NumSegments * dta.NumVars * dta.NumTimes
    End Sub

    Private Sub lnkSelectAll_Click(sender As Object, e As EventArgs) Handles lnkSelectAll.Click

        ' If the value is "Cancel", then cancel all loading.  Otherwise, clicking this label is the same as clicking "Select All"
        ' on the segments and variables list boxes.

        If lnkSelectAll.Text = "Cancel" Then
            ' dta.Cancel stops a load that is in progress, and IsCancelled stops any of this
            ' form's loops.
            IsCancelled = True
            dta.Cancel()

        Else

            If dta Is Nothing Then Return
            ' Each list box is hidden while its items are selected one by one, and IsLoading
            ' suppresses the change handler for every item.
            IsLoading = True
            For n = 1 To 2
                ' Choose picks lstSegments when n = 1 and lstVariables when n = 2.
                With CType(Choose(n, lstSegments, lstVariables), ListBox)
                    .Visible = False
                    For i = 0 To .Items.Count - 1
                        .SetSelected(i, True)
                    Next
                    .TopIndex = 0
                    .Visible = True
                End With
            Next
            ' The date pickers are reset to the dataset's full span only when it has any times.
            If dta.NumTimes > 0 Then
                dtStarting.Value = dta.Time(0)
                dtEnding.Value = dta.Time(dta.NumTimes - 1)
            End If
            IsLoading = False
            ' After selecting all, the first segment and first variable become the current ones.
            SelectedSeg = lstSegments.Items(0)
            SelectedVar = lstVariables.Items(0)
            UpdateStatus()
            ResetGraph()
            ResetData()
        End If

    End Sub

    ''' <summary>
    ''' Any list or date change stops running work through IsCancelled, resets the graph and data,
    ''' then takes the first selected segment and variable, or 0 when nothing is selected.
    ''' </summary>
    Private Sub lst_SelectedIndexChanged(sender As Object, e As EventArgs) Handles lstSegments.SelectedIndexChanged, lstVariables.SelectedIndexChanged, dtStarting.ValueChanged, dtEnding.ValueChanged

        If IsLoading Then Return
        IsCancelled = True
        UpdateStatus()
        ResetGraph()
        ResetData()
        SelectedSeg = 0
        If lstSegments.SelectedIndices.Count > 0 Then SelectedSeg = lstSegments.SelectedItems(0)
        SelectedVar = 0
        If lstVariables.SelectedIndices.Count > 0 Then SelectedVar = lstVariables.SelectedItems(0)

    End Sub

    Private Sub mnuExtractAggregated_Click(sender As Object, e As EventArgs) Handles mnuExtractAggregated.Click

        Try
            If dta Is Nothing Then Return
            ' Aggregation is refused for computed datasets.
            If IsCalculated Then
                WarningMsg("You cannot aggregate data from a computed dataset.")
                Return
            End If
            Dim frmAgg = New frmCalcAggregate(dta)
            ' Only on OK is the aggregated file that the dialog produced opened as the new
            ' dataset.
            If frmAgg.ShowDialog(Me) = System.Windows.Forms.DialogResult.OK Then
                OpenDta(frmAgg.FileName)
            End If
            frmAgg.Dispose()
            frmAgg = Nothing
            UpdateStatus()
        Catch ex As Exception
            ErrorMsg("", ex)
        End Try

    End Sub

#End Region

End Class
