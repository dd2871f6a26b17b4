' Writes, to a .BMD or .BMD2 file, the difference between the two loaded data sources, first minus
' second, at every time step both cover within the chosen start and end dates, then opens the
' result. Both formats share one path: find the overlap, map the selected segments and variables
' to source indices, copy names and units, then walk the time steps, checking that the second
' source's timestamps line up before subtracting. The BMD2 path also turns Branch_Num and River
' Mile into segment metadata and writes frames between BeginFrames and EndFrames. A Finally block
' resets the progress bar and cursor on every exit.
Imports BMD2Net

Partial Public Class frmBMDUtil
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Holds the BMD2 writer only while a .BMD2 export runs; it is set to Nothing once the file is
    ''' closed.
    ''' </summary>
    Private bmd2 As clsBMD2
    ''' <summary>
    ''' Supplies the BMD and BMD2 optimization switches read during export.
    ''' </summary>
    Private Options As clsOptions

    ''' <summary>
    ''' Data source whose VarIndex and Time are read by the BMD2 path for metadata lookups and frame
    ''' timestamps.
    ''' </summary>
    Private WithEvents dta As clsDataSource

    Private Sub ExtractDifferences(ByVal FileName As String)
        Try
            ' The overlap starts at the latest of both first times and the start picker and ends
            ' at the earliest of both last times and the end picker; for sources spanning steps
            ' 0..10 and 2..12 with wide pickers, the window is 2..10.
            Dim dt1 As Date = lstDta(0).Time(0)
            If lstDta(1).Time(0) > dt1 Then dt1 = lstDta(1).Time(0)
            If dtStarting.Value > dt1 Then dt1 = dtStarting.Value
            Dim dt2 As Date = lstDta(0).Time(lstDta(0).NumTimes - 1)
            If lstDta(1).Time(lstDta(1).NumTimes - 1) < dt2 Then dt2 = lstDta(1).Time(lstDta(1).NumTimes - 1)
            If dtEnding.Value < dt2 Then dt2 = dtEnding.Value
            ' An empty overlap returns before the progress bar is shown, though Finally still
            ' runs.
            If dt1 > dt2 Then
                WarningMsg("There is no overlapping time period for the two loaded files.")
                Return
            End If

            With Me.ProgressBar
                .Value = 0 : .Maximum = 100 : .Visible = True
            End With

            Me.Cursor = Cursors.WaitCursor

            UpdateStatus("Extracting differences to " & FileName & "...")

            'get # segments, #constituents, starting and ending times
            Dim lngNumSegments As Long, lngNumVariables As Long, lngNumTimes As Long
            ' Yields the selected segment and variable counts that size the output file and the
            ' work buffer.
            GetNumSelected(lngNumSegments, lngNumVariables, lngNumTimes, 0, 0)

            If FileName.ToUpper.EndsWith(".BMD") Then

                ' The output has t2 - t1 + 1 steps taken from the first source's time axis; with
                ' t1 = 5 and t2 = 14 that is 10 steps.
                Dim t1 As Integer = lstDta(0).TimeIndex(dt1)
                Dim t2 As Integer = lstDta(0).TimeIndex(dt2)

                Dim bmd As New clsBMD(FileName, True, , , t2 - t1 + 1, lngNumSegments, lngNumVariables)

                bmd.BypassBoundsChecking = True

                'get segment and variable indices in source time series
                Dim Seg As New List(Of Integer)
                ' When every segment is selected, output index i maps straight to source index i;
                ' otherwise the selected names are looked up, in selection order.
                If lngNumSegments = lstDta(0).NumSegments Then
                    For j As Long = 0 To lngNumSegments - 1
                        Seg.Add(j)
                    Next
                Else
                    For j As Integer = 0 To lstSegments.SelectedIndices.Count - 1
                        Seg.Add(lstDta(0).SegmentIndex(lstSegments.SelectedItems(j)))
                    Next
                End If
                Dim Var As New List(Of Integer)
                If lngNumVariables = lstDta(0).NumVars Then
                    For j As Long = 0 To lngNumVariables - 1
                        Var.Add(j)
                    Next
                Else
                    For j As Integer = 0 To lstVariables.SelectedIndices.Count - 1
                        Var.Add(lstDta(0).VarIndex(lstVariables.SelectedItems(j)))
                    Next
                End If

                For i As Long = 0 To lngNumSegments - 1
                    bmd.SegmentName(i) = lstDta(0).SegmentName(Seg(i))
                Next

                For i As Long = 0 To lngNumVariables - 1
                    bmd.VarName(i) = lstDta(0).VarName(Var(i))
                    bmd.VarUnits(i) = lstDta(0).VarUnits(Var(i))
                Next

                ' Output step y - t1 carries the first source's timestamp at step y.
                For y As Integer = t1 To t2
                    bmd.Time(y - t1) = lstDta(0).Time(y)
                Next

                ' The second source is aligned by the index of dt1 in it; -1 means that exact time
                ' is absent there.
                Dim t3 As Integer = lstDta(1).TimeIndex(dt1)
                If t3 = -1 Then
                    WarningMsg("Starting time could not be found in the second BMD file.")
                    Return
                End If

                Dim Last As Integer = 0, cur As Integer
                IsCancelled = False

                ' One buffer, indexed segment then variable, is refilled at every step and holds
                ' first-source values minus second-source values.
                Dim C(lngNumSegments - 1, lngNumVariables - 1) As Single

                For yr As Integer = t1 To t2
                    ' A cancel closes the file and leaves the method, as for .BMD2, so the
                    ' partial file is not opened.
                    If IsCancelled Then bmd.Close() : Return

                    ' The second argument is True only on the first step of the loop.
                    Dim d As Single(,) = lstDta(0).Conc(yr, yr = t1)

                    For i As Integer = 0 To Seg.Count - 1
                        For j As Integer = 0 To Var.Count - 1
                            C(i, j) = d(Seg(i), Var(j))
                        Next
                    Next

                    ' Offsets match step by step: with t3 = 2, the step at t1 + 3 reads index 5 of
                    ' the second source.
                    Dim y2 As Integer = t3 + (yr - t1)

                    ' Any timestamp mismatch stops the export, so values are subtracted only at
                    ' identical times.
                    If lstDta(1).Time(y2) <> lstDta(0).Time(yr) Then
                        WarningMsg("The times in the second BMD file are not the same as in the first.")
                        Return
                    End If

                    Dim dd As Single(,) = lstDta(1).Conc(y2, yr = t1)

                    For i As Integer = 0 To Seg.Count - 1
                        For j As Integer = 0 To Var.Count - 1
                            C(i, j) -= dd(Seg(i), Var(j))
                        Next
                    Next

                    ' Writes the finished difference frame at the output step index.
                    bmd(yr - t1, False) = C

                    ' Dividing with / gives a Double that is rounded into the Integer; for 200
                    ' steps, step offset 50 gives 25.
                    cur = (yr - t1) * 100 / (t2 - t1 + 1)
                    ' The UI is refreshed and DoEvents called only when the percentage changes,
                    ' which lets queued UI events run while this loop holds the thread.
                    If cur <> Last Then
                        Me.ProgressBar.Value = cur
                        Application.DoEvents()
                        Last = cur
                    End If
                Next

                ' Optimization runs only when the option is on and the user answers OK.
                If Options.BMD_Optimization Then
                    If WarningMsg("Do you want to optimize the file?") = DialogResult.OK Then
                        Debug.Print("Optimizing BMD...")
                        Dim sw As New Stopwatch
                        sw.Start()
                        bmd.Optimize()
                        Debug.Print("BMD optimize: " & sw.Elapsed.TotalSeconds)
                    End If
                End If
                ' The file is closed here so OpenDta below can open it.
                bmd.Close()
                bmd = Nothing
            ElseIf FileName.ToUpper.EndsWith(".BMD2") Then
                Dim t1 As Integer = lstDta(0).TimeIndex(dt1)
                Dim t2 As Integer = lstDta(0).TimeIndex(dt2)

                ' The writer is sized like the BMD path and given the first source's seed date;
                ' its Progress events go to ProgressHandler.
                Me.bmd2 = New clsBMD2(FileName, lngNumSegments, lngNumVariables, t2 - t1 + 1, lstDta(0).SeedDate(), Options.BMD2_Optimization)
                AddHandler bmd2.Progress, AddressOf ProgressHandler

                With bmd2
                    'get segment and variable indices in source time series
                    Dim Seg As New List(Of Integer)
                    If lngNumSegments = lstDta(0).NumSegments Then
                        For j As Long = 0 To lngNumSegments - 1
                            Seg.Add(j)
                        Next
                    Else
                        For j As Integer = 0 To lstSegments.SelectedIndices.Count - 1
                            Seg.Add(lstDta(0).SegmentIndex(lstSegments.SelectedItems(j)))
                        Next
                    End If
                    Dim Var As New List(Of Integer)
                    If lngNumVariables = lstDta(0).NumVars Then
                        For j As Long = 0 To lngNumVariables - 1
                            Var.Add(j)
                        Next
                    Else
                        For j As Integer = 0 To lstVariables.SelectedIndices.Count - 1
                            Dim s As String = lstVariables.SelectedItems(j)
                            ' With an explicit selection, Branch_Num and River Mile are left out
                            ' of the variables and are stored as segment metadata below instead.
                            If s.ToUpper <> "BRANCH_NUM" And s.ToUpper <> "RIVER MILE" Then
                                Var.Add(lstDta(0).VarIndex(s))
                            End If
                        Next
                    End If

                    For i As Integer = 0 To lngNumSegments - 1
                        .SegmentName(i) = lstDta(0).SegmentName(Seg(i))
                        ' Metadata takes that variable's value at time index 0 for the segment,
                        ' with its index looked up through dta.
                        If lstDta(0).VarIndex("Branch_Num") <> -1 Then
                            .SegmentMetaData(i, "BRANCH") = lstDta(0).Conc(dta.VarIndex("Branch_Num"), Seg(i), 0)
                        End If
                        If lstDta(0).VarIndex("River Mile") <> -1 Then
                            .SegmentMetaData(i, "RIVERMILE") = lstDta(0).Conc(dta.VarIndex("River Mile"), Seg(i), 0)
                        End If
                    Next

                    For i As Integer = 0 To Var.Count - 1
                        .VariableName(i) = lstDta(0).VarName(Var(i))
                        .VariableUnits(i) = lstDta(0).VarUnits(Var(i))
                    Next

                    Dim t3 As Integer = lstDta(1).TimeIndex(dt1)
                    If t3 = -1 Then
                        WarningMsg("Starting time could not be found in the second BMD file.")
                        Return
                    End If

                    Dim Last As Integer = 0, cur As Integer, sti As Integer = t1
                    ' This buffer is laid out variable then segment, the transpose of the BMD
                    ' path's buffer.
                    Dim C(lngNumVariables - 1, lngNumSegments - 1) As Single
                    IsCancelled = False

                    ' Frames must be written in time order between BeginFrames and EndFrames, then
                    ' the writer closed.
                    .BeginFrames()

                    Dim conc As Single() = Nothing
                    ' With one segment and one variable, the whole series is fetched once and
                    ' indexed by source step, avoiding a full grid read at every step.
                    If lngNumSegments = 1 And lngNumVariables = 1 Then conc = lstDta(0).Conc(Var(0), Seg(0))

                    For yr As Integer = t1 To t2
                        If IsCancelled Then .Close() : Return

                        If Seg.Count = 1 And Var.Count = 1 Then
                            C(0, 0) = conc(yr)
                        Else
                            Dim d As Single(,) = lstDta(0).Conc(yr, yr = t1)

                            For i As Integer = 0 To Seg.Count - 1
                                For j As Integer = 0 To Var.Count - 1
                                    C(j, i) = d(Seg(i), Var(j))
                                Next
                            Next
                        End If

                        Dim y2 As Integer = t3 + (yr - t1)

                        If lstDta(1).Time(y2) <> lstDta(0).Time(yr) Then
                            WarningMsg("The times in the second BMD file are not the same as in the first.")
                            Return
                        End If

                        Dim dd As Single(,) = lstDta(1).Conc(y2, yr = t1)

                        For i As Integer = 0 To Seg.Count - 1
                            For j As Integer = 0 To Var.Count - 1
                                C(j, i) -= dd(Seg(i), Var(j))
                            Next
                        Next

                        ' Frame timestamps come from dta at the first source's step index.
                        .SetNextFrame(dta.Time(yr), C)

                        ' Progress is counted in tenths of a percent and the bar set to cur / 10,
                        ' so 500 of 2000 steps gives 250 and a bar value of 25.
                        cur = (yr - t1) * 1000 / (t2 - t1 + 1)
                        If cur <> Last Then
                            Me.ProgressBar.Style = ProgressBarStyle.Blocks
                            Me.ProgressBar.Value = cur / 10
                            Application.DoEvents()
                            Last = cur
                            sti = yr
                        End If
                    Next
                    .EndFrames()
                    .Close()
                    bmd2 = Nothing
                End With
            End If

            ' Reached only when neither branch returned early, so a cancelled export is not
            ' opened.
            OpenDta(FileName)
        Catch ex As Exception
            Call ErrorMsg("", ex)
        Finally
            ' Runs on every exit, including warnings, cancels and errors, hiding the bar and
            ' restoring the cursor.
            With Me.ProgressBar
                .Value = 0 : .Maximum = 100 : .Visible = False
            End With
            Me.Cursor = Cursors.Default
        End Try
    End Sub

End Class
