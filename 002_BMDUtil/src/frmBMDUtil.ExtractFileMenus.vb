' Handles the form's Extract and File menu commands. Open datasets are held in lstDta, one per
' combo entry in cboDta, and a third combo entry starting with "(" is treated as a computed
' dataset. The extract commands check the open files and ask for a destination through a save
' dialog whose chosen filter fixes the file extension. They then call ExtractDifferences or
' ExtractSelected, or build a merged file inline. The File commands open files through OpenDta,
' close one or all datasets by removing the same index from lstDta and cboDta, and write a
' key=value batch file describing the current selection. Every handler except Exit reports
' exceptions through ErrorMsg, and the extract handlers restore the progress bar, status text and
' cursor in Finally.
Imports System.IO
Imports BMD2Net
Imports WRDB
Imports WRDB.Applications
Imports WRDB.Data
Imports WRDB.Controls
Imports BMDUtil.modCommon

Partial Public Class frmBMDUtil
    Inherits System.Windows.Forms.Form

#Region "MenuItems"
#Region "Extract Menu"
    ''' <summary>
    ''' Needs exactly two open files of one data type with matching segment and variable counts. The
    ''' subtraction itself is left to ExtractDifferences, which receives only the destination path.
    ''' </summary>
    Private Sub mnuExtractDifferences_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuExtractDifferences.Click
        Try
            If lstDta.Count <> 2 Then
                WarningMsg("This feature is intended to compute the differences between the first and second file over the overlapping time period. You must have exactly two open files to use this feature.")
                Exit Sub
            End If
            ' A computed third entry is dropped here and the selection reset to the first file, so
            ' the check below sees only the two real files.
            If cboDta.Items.Count = 3 AndAlso cboDta.Items(2).startswith("(") Then cboDta.Items.removeAt(2) : cboDta.SelectedIndex = 0

            If lstDta(0).DataType <> lstDta(1).DataType Then
                WarningMsg("Both files must be of the same type (BMD or BMD2).")
                Exit Sub
            End If

            Dim IsBad As Boolean = False
            ' Compares each file after the first against file 0. Because OrElse short-circuits, a
            ' "(" entry is rejected before lstDta(K) is read, so a combo entry with no matching
            ' lstDta item cannot cause an index error.
            For K As Integer = 1 To cboDta.Items.Count - 1
                If cboDta.Items(K).StartsWith("(") OrElse lstDta(K).NumSegments <> lstDta(0).NumSegments OrElse lstDta(K).NumVars <> lstDta(0).NumVars Then
                    IsBad = True
                    Exit For
                End If
            Next

            If IsBad Then
                WarningMsg("Unable to compare files because the numbers of segments and variables are not identical or one of them is computed.")
                Exit Sub
            End If

            Dim f As New SaveFileDialog
            f.AddExtension = True
            f.CheckPathExists = True
            f.DefaultExt = "bmd"
            f.Filter = "Binary Modeling Data|*.bmd|Binary Modeling Data Version 2|*.bmd2"
            If f.ShowDialog(Me) = DialogResult.OK Then
                ' Choose is 1-based on FilterIndex, so filter 2 gives "bmd2". ChangeExtension
                ' replaces whatever extension was typed, so the format follows the chosen filter:
                ' "out.txt" with filter 1 becomes "out.bmd".
                Dim DestinationFile As String = IO.Path.ChangeExtension(f.FileName, Choose(f.FilterIndex, "bmd", "bmd2"))
                ExtractDifferences(DestinationFile)
            End If
            f.Dispose()
            f = Nothing
        Catch ex As Exception
            ErrorMsg("", ex)
        Finally
            ' Runs on every exit path, including the early warnings and errors, so the form does
            ' not stay in its busy state.
            ProgressBar.Visible = False
            UpdateStatus("")
            Cursor = Cursors.Default
        End Try
    End Sub
    ''' <summary>
    ''' Joins two or more files in time into one BMD file. Files are ordered by start time, the user
    ''' may move where each later file takes over, and the selected segments and variables are
    ''' copied step by step into the new file. The new file is then opened unless the merge was
    ''' cancelled.
    ''' </summary>
    Private Sub mnuExtractMerged_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuExtractMerged.Click
        Try
            If lstDta.Count < 2 Then
                WarningMsg("This feature is intended to merge two or more similar files containing data from subsequent time periods. You must open additional files to use this feature.")
                Exit Sub
            End If

            Dim IsBad As Boolean = False
            ' Unlike the differences command, a computed "(" entry is not removed first, so while
            ' it exists the merge refuses to run.
            For K As Integer = 1 To cboDta.Items.Count - 1
                If cboDta.Items(K).StartsWith("(") OrElse lstDta(K).NumSegments <> lstDta(0).NumSegments OrElse lstDta(K).NumVars <> lstDta(0).NumVars Then
                    IsBad = True
                    Exit For
                End If
            Next

            If IsBad Then
                WarningMsg("Unable to merge files because the numbers of segments and variables are not identical or one of them is computed.")
                Exit Sub
            End If

            Dim f As New SaveFileDialog
            f.AddExtension = True
            f.CheckPathExists = True
            f.DefaultExt = "bmd"
            f.Filter = "Binary Modeling Data|*.bmd"
            If f.ShowDialog(Me) = DialogResult.OK Then
                Dim DestinationFile As String = f.FileName

                ' The bar and wait cursor are turned on here, and the Finally block turns both off
                ' whatever happens later.
                With ProgressBar
                    .Value = 0
                    .Maximum = 100
                    .Visible = True
                    Cursor = Cursors.WaitCursor
                End With
                ' Orders the files by their first time step. lstFileIndexes maps each sorted
                ' position to its index in lstDta. If two files share a start time, they take the
                ' positions in lstDta order.
                Dim lstStarting As New List(Of Date)
                For K As Integer = 0 To lstDta.Count - 1
                    lstStarting.Add(lstDta(K).Time(0))
                Next

                lstStarting.Sort()
                Dim lstFileIndexes As New List(Of Integer)
                For T As Integer = 0 To lstStarting.Count - 1
                    For K As Integer = 0 To lstDta.Count - 1
                        ' The Contains test gives files with equal start times distinct positions;
                        ' without it both positions would point to the first such file.
                        If lstDta(K).Time(0) = lstStarting(T) AndAlso Not lstFileIndexes.Contains(K) Then
                            lstFileIndexes.Add(K)
                            Exit For
                        End If
                    Next
                Next

                Dim frm As New frmMerge
                Dim dgEditor As New DGVEditor(frm.dgMerge, Nothing, DGVEditor.enumReportScaling.None, Nothing)
                With dgEditor
                    ' One grid row per file in merge order. Column 1 (start) stays editable so the
                    ' user can choose where each file begins, while column 2 (end) is read-only.
                    .SetHeadings("FileName~Starting Date~Ending Date", False, lstDta.Count, False)
                    .SetColumnFormat(DGVEditor.enumColumnTypes.DateTime, 1, False)
                    .SetColumnFormat(DGVEditor.enumColumnTypes.DateTime, 2, False)
                    .DataGridView.Columns(0).AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
                    .DataGridView.Columns(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                    .AutoResizeColumnsEqual(1, 2, DataGridViewAutoSizeColumnMode.ColumnHeader, "MM/DD/YYYY HH:MM XXXXX")
                    .ReadOnlyColumn(2) = True
                    .DataGridView.RowHeadersVisible = False
                    For K As Integer = 0 To lstFileIndexes.Count - 1
                        Dim iFile As Integer = lstFileIndexes(K)
                        .DataGridView(0, K).Value = IO.Path.GetFileName(lstDta(iFile).FileName)
                        .DataGridView(1, K).Value = lstDta(iFile).Time(0)
                        .DataGridView(2, K).Value = lstDta(iFile).Time(lstDta(iFile).NumTimes - 1)
                        ' The first file's start is locked and grayed, so the merge begins at the
                        ' earliest file's first step.
                        If K = 0 Then
                            With .DataGridView(1, K)
                                .ReadOnly = True
                                .Style.ForeColor = Color.Gray
                            End With
                        End If
                    Next
                End With

                If frm.ShowDialog(Me) = DialogResult.OK Then
                    lstStarting.Clear()
                    For K As Integer = 0 To lstDta.Count - 1
                        ' Grid rows are in merge order, so lstStarting(K) now holds the chosen
                        ' start for lstFileIndexes(K), replacing the sorted originals.
                        lstStarting.Add(frm.dgMerge(1, K).Value)
                    Next

                    Dim MergedTimes As New List(Of Date)
                    Dim NumSeg, NumTime, NumVar As Long
                    ' GetNumSelected supplies NumSeg and NumVar, which size the output file and
                    ' each per-step array below.
                    GetNumSelected(NumSeg, NumVar, NumTime, 0, 0)

                    ' Each file contributes steps from its chosen start up to the step before the
                    ' next file's start, or to its own end when the next file starts after it. The
                    ' last file runs to its end. Example: file 1 has the second file's start at
                    ' index 60, so it contributes steps 0 to 59, which is 60 steps. Add a second
                    ' file of 80 steps and Cntr is 140.
                    Dim Cntr As Integer = 0
                    For K As Integer = 0 To lstFileIndexes.Count - 1
                        Dim iFile As Integer = lstFileIndexes(K)
                        Dim i1 As Integer = lstDta(iFile).TimeIndex(lstStarting(K))
                        Dim i2 As Integer = lstDta(iFile).NumTimes - 1
                        ' If the next file starts after this file's last step, the whole file is
                        ' used and the gap between the files is left in place.
                        If K < lstFileIndexes.Count - 1 AndAlso lstStarting(K + 1) <= lstDta(iFile).Time(i2) Then i2 = lstDta(iFile).TimeIndex(lstStarting(K + 1)) - 1
                        Cntr += i2 - i1 + 1
                    Next
                    ' The step count from the loop above is given when the file is created. The
                    ' copy loop below uses the same start and end rule, so it writes that many
                    ' steps unless cancelled.
                    Dim d As New clsBMD(DestinationFile, True, 1970, False, Cntr, NumSeg, NumVar)
                    With d
                        Dim iCnt As Integer = 0
                        Dim iSeg As List(Of Integer) = Nothing
                        Dim iVar As List(Of Integer) = Nothing
                        ' Reset once before the first file, so a cancel stops the whole merge and the
                        ' partial output is removed.
                        IsCancelled = False
                        For K As Integer = 0 To lstFileIndexes.Count - 1
                            ' Checked before each file as well as each step, so a cancel stops the
                            ' merge at the next step.
                            If IsCancelled Then Exit For
                            Dim iFile As Integer = lstFileIndexes(K)
                            UpdateStatus("Merging selected data from " & lstDta(iFile).FileName & "...")
                            ' Index maps and output names are built once, from the first file in
                            ' merge order. The same iSeg and iVar are then applied to every file,
                            ' which relies on the earlier check that all files have equal segment
                            ' and variable counts.
                            If K = 0 Then
                                iSeg = New List(Of Integer)
                                iVar = New List(Of Integer)
                                .BypassBoundsChecking = True
                                ' When every segment is selected the map is simply 0 to NumSeg -
                                ' 1. Otherwise each selected name is looked up in the current
                                ' dataset dta to find its index. Variables follow the same rule
                                ' below.
                                If NumSeg = dta.NumSegments Then
                                    For A As Long = 0 To NumSeg - 1
                                        iSeg.Add(A)
                                    Next
                                Else
                                    For A As Integer = 0 To lstSegments.SelectedIndices.Count - 1
                                        iSeg.Add(dta.SegmentIndex(lstSegments.SelectedItems(A)))
                                    Next
                                End If
                                If NumVar = dta.NumVars Then
                                    For A As Long = 0 To NumVar - 1
                                        iVar.Add(A)
                                    Next
                                Else
                                    For A As Integer = 0 To lstVariables.SelectedIndices.Count - 1
                                        iVar.Add(dta.VarIndex(lstVariables.SelectedItems(A)))
                                    Next
                                End If
                                ' Names and units are copied through the same maps, so output row
                                ' A is named after source segment iSeg(A).
                                For A As Long = 0 To NumSeg - 1
                                    .SegmentName(A) = lstDta(iFile).SegmentName(iSeg(A))
                                Next
                                For A As Long = 0 To NumVar - 1
                                    .VarName(A) = lstDta(iFile).VarName(iVar(A))
                                    .VarUnits(A) = lstDta(iFile).VarUnits(iVar(A))
                                Next
                            End If

                            Dim iProg As Integer
                            ' iLast starts at 0 for each file, so the bar starts again for every
                            ' file.
                            Dim iLast As Integer = 0
                            Dim iFirst As Integer = lstDta(iFile).TimeIndex(lstStarting(K))
                            Dim iLast2 As Integer = lstDta(iFile).NumTimes - 1
                            ' Same end rule as the counting loop, so the steps written match Cntr.
                            If K < lstFileIndexes.Count - 1 AndAlso lstStarting(K + 1) <= lstDta(iFile).Time(iLast2) Then iLast2 = lstDta(iFile).TimeIndex(lstStarting(K + 1)) - 1

                            For J As Integer = iFirst To iLast2
                                If IsCancelled Then Exit For
                                MergedTimes.Add(lstDta(iFile).Time(J))
                                ' Reads the full segment-by-variable array for step J, then copies
                                ' only the mapped rows and columns into aryNew in selection order.
                                ' Example: iSeg = {2, 5} puts source segment 5 into output row 1.
                                Dim ary As Single(,) = lstDta(iFile).Conc(J, J = iFirst)
                                Dim aryNew(NumSeg - 1, NumVar - 1) As Single
                                For X As Integer = 0 To iSeg.Count - 1
                                    For Y As Integer = 0 To iVar.Count - 1
                                        aryNew(X, Y) = ary(iSeg(X), iVar(Y))
                                    Next
                                Next

                                ' iCnt keeps counting across files, so each file's steps follow
                                ' the previous file's in the output.
                                .Conc(iCnt, False) = aryNew
                                iCnt += 1

                                ' Percent done within the current file. Example: 60 steps with J -
                                ' iFirst = 30 gives 50. The quotient is below 100 before rounding
                                ' to Integer, so the value stays within the bar's 0 to 100 range.
                                iProg = (J - iFirst) * 100 / (iLast2 - iFirst + 1)

                                ' Updating only when the integer percent changes limits repaints
                                ' and DoEvents calls to about a hundred per file. DoEvents lets
                                ' pending input be processed while the copy runs.
                                If iProg <> iLast Then
                                    ProgressBar.Value = iProg
                                    Application.DoEvents()
                                    iLast = iProg
                                End If
                            Next
                        Next

                        ' Times are assigned only after the steps are written, from the list
                        ' collected in step order. After a cancel it holds only the steps copied
                        ' so far.
                        .Times = MergedTimes.ToArray
                        .Close()
                    End With
                    ' A cancelled merge leaves a partial file, which is deleted. A finished one is
                    ' opened as a new dataset.
                    If IsCancelled Then IO.File.Delete(DestinationFile) Else OpenDta(DestinationFile)
                End If
                frm.Dispose()
                frm = Nothing
            End If
            f.Dispose()
            f = Nothing

        Catch ex As Exception
            ErrorMsg("", ex)
        Finally
            ProgressBar.Visible = False
            UpdateStatus("")
            Cursor = Cursors.Default
        End Try
    End Sub
    ''' <summary>
    ''' Writes the current selection as BMD, BMD2, tab-separated or comma-separated text, chosen by
    ''' filter index. The work is done in ExtractSelected.
    ''' </summary>
    Private Sub mnuExtractSelected_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuExtractSelected.Click, tbExtract.Click
        Try
            Dim d As clsDataSource = dta
            If d Is Nothing Then Exit Sub

            ' The empty Then branch lets only data that is neither computed nor HYD go on;
            ' anything else gets a warning and stops here.
            If Not IsCalculated AndAlso d.DataType <> clsDataSource.enumDataType.HYD Then
            Else
                WarningMsg("You cannot extract data from a HYD file or a computed dataset.")
                Exit Sub
            End If

            Dim f As New SaveFileDialog
            f.AddExtension = True
            f.CheckPathExists = True
            f.DefaultExt = "bmd"
            f.Filter = "Binary Modeling Data|*.bmd|Binary Modeling Data Version 2|*.bmd2|Tab-separated Text File|*.txt|Comma-separated Text File|*.csv"
            If f.ShowDialog(Me) = DialogResult.OK Then
                Dim Destination As String = IO.Path.ChangeExtension(f.FileName, Choose(f.FilterIndex, "bmd", "bmd2", "txt", "csv"))
                ExtractSelected(Destination)
            End If
            f.Dispose()
            f = Nothing

        Catch ex As Exception
            ErrorMsg("", ex)
        Finally
            ProgressBar.Visible = False
            UpdateStatus("")
            Cursor = Cursors.Default
        End Try
    End Sub
#End Region
#Region "File Menu"
    Private Sub mnuFileClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuFileClose.Click, tbClose.Click
        Try
            If lstDta.Count = 0 Then Exit Sub

            ' A computed third entry is removed first. If it was the selected entry (index 2, now
            ' past the end), the command only removes it and selects the first file.
            If cboDta.Items.Count = 3 AndAlso cboDta.Items(2).StartsWith("(") Then
                Dim i As Integer = cboDta.SelectedIndex
                cboDta.Items.removeAt(2)
                If i > cboDta.Items.Count - 1 Then cboDta.SelectedIndex = 0 : Exit Sub
            End If

            ' The selected index is used for both lists. lstDta is changed before the combo item
            ' is removed, because removing the combo item changes SelectedIndex.
            lstDta.Item(cboDta.SelectedIndex).Close()
            lstDta.Item(cboDta.SelectedIndex) = Nothing
            ' The list slot is cleared before GC.Collect, so the closed dataset can be reclaimed
            ' if nothing else holds it.
            GC.Collect()
            lstDta.RemoveAt(cboDta.SelectedIndex)
            cboDta.Items.RemoveAt(cboDta.SelectedIndex)
            ' With no files left, dta is cleared so later commands find no current dataset.
            If cboDta.Items.Count > 0 Then cboDta.SelectedIndex = 0 Else dta = Nothing
            TabControl1.SelectedIndex = 0

            RefreshForm()
        Catch ex As Exception
            ErrorMsg("", ex)
        End Try
    End Sub
    Private Sub mnuFileCloseAll_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuFileCloseAll.Click, tbCloseAll.Click
        Try
            ' Closes every dataset from last to first, then clears the list, combo, computed flag
            ' and current dataset together.
            For K As Integer = lstDta.Count - 1 To 0 Step -1

                lstDta(K).Close()

            Next
            lstDta.Clear()
            IsCalculated = False
            cboDta.Items.Clear()
            dta = Nothing
            GC.Collect()

            TabControl1.SelectedIndex = 0

            RefreshForm()
        Catch ex As Exception
            ErrorMsg("", ex)
        End Try
    End Sub
    Private Sub mnuFileExit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuFileExit.Click
        Close()
    End Sub
    Private Sub mnuFileOpen_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuFileOpen.Click, tbOpen.Click
        Try
            Dim f As New OpenFileDialog
            f.AddExtension = True
            f.CheckFileExists = True
            f.CheckPathExists = True
            f.DefaultExt = "bmd"
            f.Filter = "All Supported Files|*.bmd;*.bmd2;*.hyd|Binary Modeling Data|*.bmd|Binary Modeling Data Version 2|*.bmd2|WASP Hydrodynamic Linkage|*.hyd"
            f.Multiselect = True
            If f.ShowDialog(Me) = DialogResult.OK Then
                ' All selected files are passed to OpenDta in one call.
                OpenDta(f.FileNames)
                Application.DoEvents()
            End If
            f.Dispose()
            f = Nothing

        Catch ex As Exception
            ErrorMsg("", ex)
        End Try
    End Sub
    ''' <summary>
    ''' Saves a key=value text file describing one operation on the single open file. It records the
    ''' input and output paths, the selected segment and variable names, the date range, and either
    ''' EXTRACT or AGGREGATE with a settings name.
    ''' </summary>
    Private Sub mnuFileSaveBatch_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuFileSaveBatch.Click
        Try
            If lstDta.Count <> 1 Then WarningMsg("You must open exactly one file for processing.") : Exit Sub

            Dim f As New SaveFileDialog
            f.AddExtension = True
            f.CheckPathExists = True
            f.DefaultExt = ".BMDUtil"
            f.Filter = "BMDUtil Batch Files|*.BMDUtil"
            f.OverwritePrompt = True
            f.Title = "Save for BMDUtil Batch Processing"
            f.ValidateNames = True
            If f.ShowDialog(Me) = DialogResult.OK Then
                Dim FileName As String = f.FileName
                Dim cOperation As String = ""
                Dim Setting As String = ""

                ' Button1 and Button2 follow the order of the option strings.
                Select Case frmSelectOption.SelectOption(Me, "Save for Batch", StringFormat("A total of {0} segments and {1} variables have been selected. What type of operation do you want to save for later batch processing?", lstSegments.SelectedIndices.Count, lstVariables.SelectedIndices.Count), "", New String() {"Extract data to new data file", "Aggregate data and save in new data file"})
                    Case frmSelectOption.enumResult.Button1
                        cOperation = "EXTRACT"
                    Case frmSelectOption.enumResult.Button2
                        cOperation = "AGGREGATE"
                        ' Aggregation settings are the section names of bmdutil.ini in the user's
                        ' application data folder. Only the chosen section name is stored, not its
                        ' contents.
                        Dim ini As New WRDB.IniFile.clsIniFile(IO.Path.Combine(My.Computer.FileSystem.SpecialDirectories.CurrentUserApplicationData, "bmdutil.ini"), True)
                        Dim frmSel As New frmSelect(False)
                        frmSel.lstItems.Items.AddRange(ini.GetSectionNames.ToArray)
                        If frmSel.ShowDialog(Me) = DialogResult.OK Then
                            Setting = frmSel.lstItems.Text
                        Else
                            frmSel.Dispose()
                            ' Cancelling the settings choice ends the command before anything is
                            ' written.
                            Exit Sub
                        End If
                        frmSel.Dispose()
                        frmSel = Nothing

                    Case frmSelectOption.enumResult.Cancel
                        Exit Sub
                End Select

                Dim fDest As New SaveFileDialog
                fDest.AddExtension = True
                fDest.CheckPathExists = True
                fDest.DefaultExt = "bmd"
                fDest.Title = "Specify name of output file to be saved to"
                fDest.Filter = "Binary Modeling Data|*.bmd|Binary Modeling Data Version 2|*.bmd2|Tab-separated Text File|*.txt|Comma-separated Text File|*.csv"
                ' The batch file is written only if an output path is chosen; cancelling here
                ' leaves any existing file at FileName untouched.
                If fDest.ShowDialog(Me) = DialogResult.OK Then
                    Dim OutputFile As String = IO.Path.ChangeExtension(fDest.FileName, Choose(fDest.FilterIndex, "bmd", "bmd2", "txt", "csv"))

                    ' A StreamWriter opened on a path replaces any existing file. Names are joined
                    ' by commas in selection order, for example SEGMENTS=Seg1,Seg3.
                    Dim sw As New StreamWriter(FileName)
                    sw.WriteLine("INPUT=" & lstDta(0).FileName)
                    sw.WriteLine("OUTPUT=" & OutputFile)
                    sw.Write("SEGMENTS=")
                    For K As Integer = 0 To lstSegments.SelectedIndices.Count - 1
                        sw.Write(IIf(K = 0, "", ",") & lstSegments.Items(lstSegments.SelectedIndices(K)))
                    Next
                    sw.WriteLine()
                    sw.Write("VARIABLES=")
                    For K As Integer = 0 To lstVariables.SelectedIndices.Count - 1
                        sw.Write(IIf(K = 0, "", ",") & lstVariables.Items(lstVariables.SelectedIndices(K)))
                    Next
                    sw.WriteLine()
                    ' Dates are written with Date.ToString, so their text follows the current
                    ' culture's format.
                    sw.WriteLine("DATES=" & dtStarting.Value.ToString & "," & dtEnding.Value.ToString)
                    sw.WriteLine("OPERATION=" & cOperation)
                    ' SETTINGS is written only for AGGREGATE, so an EXTRACT file has one line
                    ' fewer.
                    If cOperation = "AGGREGATE" Then sw.WriteLine("SETTINGS=" & Setting)

                    sw.Close()

                End If
                fDest.Dispose()
                fDest = Nothing
            End If
            f.Dispose()
            f = Nothing


        Catch ex As Exception
            ErrorMsg("", ex)
        End Try
    End Sub
#End Region
#End Region

End Class
