' Computes dissolved-oxygen saturation, percent saturation and DO deficit from paired DO and
' water-temperature records, then writes the results into a chosen table as new records. The form
' is a two-tab wizard. Load fills the picklists and restores saved choices. Moving to the second
' tab checks the choices, builds an in-memory "CrossTab" table by joining DO and temperature rows,
' fills its three computed columns and shows it in the grid. Finish then reads that same CrossTab,
' replaces records for the chosen output PCodes inside a transaction, and updates tracking, owner,
' journal and the browser, so it depends on the second tab having been built first.
Option Explicit On

Imports WRDB.Project
Imports WRDB.Project.clsProject
Imports WRDB.Project.clsApplicationSettings
Imports WRDB.Project.clsDoc
Imports WRDB.Project.clsDataTable
Imports WRDB.Project.clsDataRecord
Imports WRDB.Lib.modWRDB
Imports WRDB.Lib.modCommon
Imports WRDB.Lib.frmJournal
Imports WRDB.Lib.frmCalcTimeSeries
Imports WRDB.Lib.modHelp

''' <summary>
''' The Next/Finish button, the tab change and the Finish transaction all share the CrossTab table
''' held in Project.DataSet.
''' </summary>
Public Class frmCalcDO

    ''' <summary>
    ''' Saves the control values under the same "WRDB6" key that Load reads back, so the user's
    ''' selections carry over to the next time the form opens.
    ''' </summary>
    Private Sub frmCalcDO_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        SaveControlValues("WRDB6", Me)
    End Sub
    ''' <summary>
    ''' Fills every list before restoring saved values, so a restored selection can match an item
    ''' that already exists.
    ''' </summary>
    Private Sub frmCalcDO_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        'Fill in the picklists
        Project.FillPickList(cboDO, clsProject.TempData, "PCodes", "PCode", "Anal_Name", , , _
                             String.Format("WHERE Selected_By='{0}'", Replace(UserName, "'", "''")))
        ' The DO and temperature inputs are limited to PCodes the current user has selected in
        ' TempData. Apostrophes in the user name are doubled so the WHERE clause stays valid SQL.
        Project.FillPickList(cboTemp, clsProject.TempData, "PCodes", "PCode", "Anal_Name", , , _
                             String.Format("WHERE Selected_By='{0}'", Replace(UserName, "'", "''")))
        ' "(None)" sits at index 0 of each output list. btnNext counts an output only when its
        ' SelectedIndex is not 0, and skips any PCode that starts with "(".
        Project.FillPickList(cboDoSat, , "PCodes", "PCode", "Anal_Name", "(None)")
        Project.FillPickList(cboPctSat, , "PCodes", "PCode", "Anal_Name", "(None)")
        Project.FillPickList(cboDoDef, , "PCodes", "PCode", "Anal_Name", "(None)")
        ' Choosing the "(Create New)" entry is handled by CCodeSelectionCommitted. btnNext refuses
        ' to continue while the CCode still begins with "(Create".
        Project.FillPickList(cboCCode, , "CCodes", "CCode", "CCode_Name", "(Create New)")

        'Build a list of tables that can be used as destinations for the calculated values
        RefreshTableList(cboTableName)

        'Restore previous control values
        GetControlValues("WRDB6", Me)

    End Sub
    ''' <summary>
    ''' Passes the choice to the shared TableSelectionCommitted helper, which handles special
    ''' destination entries.
    ''' </summary>
    Private Sub cboTableName_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboTableName.SelectionChangeCommitted
        TableSelectionCommitted(cboTableName)
    End Sub
    ''' <summary>
    ''' Does two jobs. On tab 0 it only advances the tab; on tab 1 it runs the whole write. The
    ''' CCode check applies on both tabs.
    ''' </summary>
    Private Sub btnNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNext.Click
        Try
            Dim CCode As String = Project.GetPickList(cboCCode)
            If CCode.StartsWith("(Create") Then
                WarningMsg("You must select a valid CCode before continuing.")
                Exit Sub
            End If

            'The user is at the last tab and wants to finish the procedure
            If TabControl1.SelectedIndex = 1 Then

                'Confirm the operation
                Dim TableName As String = cboTableName.Text
                ' "(Current Table)", listed only when the active table is a Working table, stands
                ' for the table in the active browser, so its full name is used instead of the
                ' displayed text.
                If TableName = "(Current Table)" Then
                    TableName = ActiveBrowser.FullTableName
                End If

                ' Opened on the destination name, which can be the resolved "(Current Table)" or a
                ' name typed or picked in the combo.
                Dim DataTable As New clsDataTable(Project, TableName)
                ' The transaction starts before the confirmation prompt. The outer Finally closes
                ' the table with Abort whether the user confirms or cancels.
                DataTable.BeginTransaction()
                Try
                    With Project.DataSet.Tables("CrossTab")
                        Dim NumInserted As Integer = 0
                        ' Example: DO Saturation and DO Deficit are chosen and Percent Saturation
                        ' is "(None)", so 2 outputs. A CrossTab of 50 rows then gives 100, the
                        ' figure shown in the prompt and in the journal.
                        If cboDoSat.SelectedIndex <> 0 Then NumInserted += 1
                        If cboPctSat.SelectedIndex <> 0 Then NumInserted += 1
                        If cboDoDef.SelectedIndex <> 0 Then NumInserted += 1
                        NumInserted *= .Rows.Count
                        ' Only OK goes on to write anything. Cancel drops through to the outer
                        ' Finally and ProgressComplete.
                        If MessageBox.Show(StringFormat("You are about to append {0} computed values " & _
                                      "to the selected Working table ({1}). " & _
                                      "These were calculated based upon the input PCodes you selected for DO " & _
                                      "({2}) and water temperature ({3}). The calculated values will use one or more of " & _
                                      "the following PCodes:\n\n" & _
                                      "DO Saturation:\t{4}\n" & _
                                      "Percent Saturation:\t{5}\n" & _
                                      "DO Deficit:\t{6}\n\n" & _
                                      "Note that all existing records having these PCodes will be DELETED " & _
                                      "before the newly calculated ones are added.\n\n" & _
                                      "All new values will use the CCode that you specified ({7}).\n\n" & _
                                      "Because the table will be permanently modified, it may be difficult " & _
                                      "to undo this operation. Are you sure you want to continue?", _
                                      NumInserted, TableName, cboDO.Text, cboTemp.Text, cboDoSat.Text, _
                                      cboPctSat.Text, cboDoDef.Text, cboCCode.Text), "Calculate DO Saturation", _
                                      MessageBoxButtons.OKCancel, MessageBoxIcon.Question) = Windows.Forms.DialogResult.OK Then

                            ' The order DoSat, PctSat, DoDef matches CrossTab columns 4, 5 and 6,
                            ' so index j pairs with column j + 4 below.
                            Dim PCodes(2) As String
                            PCodes(0) = Project.GetPickList(cboDoSat)
                            PCodes(1) = Project.GetPickList(cboPctSat)
                            PCodes(2) = Project.GetPickList(cboDoDef)

                            'Delete any pre-existing records
                            MainForm.WriteProgress("Deleting old records...", ProgressBarStyle.Marquee, False)
                            ' Deletes happen inside the same transaction as the inserts, so the
                            ' old records for each chosen output PCode are replaced, not added to.
                            For i As Integer = 0 To 2
                                If Not PCodes(i).StartsWith("(") Then
                                    DataTable.DeleteRecords(String.Format("PCode='{0}'", Replace(PCodes(i), "'", "''")))
                                End If
                            Next

                            Try
                                ' Each CrossTab row yields up to three records. Each uses the
                                ' row's Station_ID (column 0) and Date_Time (column 1) and the
                                ' chosen CCode.
                                For i As Integer = 0 To .Rows.Count - 1
                                    Dim DataRow As DataRow = .Rows(i)

                                    'Write the new records
                                    For j As Integer = 0 To 2
                                        If Not PCodes(j).StartsWith("(") Then
                                            ' Item(j + 4) picks the value column: j = 0 gives
                                            ' DO_Sat, 1 gives Pct_Sat and 2 gives DO_Def.
                                            Dim DataRecord As New clsDataRecord(DataRow.Item(0), DataRow.Item(1), _
                                                PCodes(j), DataRow.Item(j + 4), CCode)
                                            If Not DataTable.InsertRecord(DataRecord) Then
                                                WarningMsg("Unable to update table.")
                                                ' Leaving here skips the commit, and both Finally
                                                ' blocks then close the table with Abort.
                                                Exit Sub
                                            End If
                                        End If
                                    Next
                                    ' Progress runs from 0 to Rows.Count - 1, so it reaches the
                                    ' top value on the last row.
                                    MainForm.WriteProgress(i, .Rows.Count - 1, "Saving computed values...")
                                Next
                                ' Commit comes only after every insert succeeds. The edit-time
                                ' reset follows it and is skipped if any insert fails.
                                DataTable.Close(clsDataTable.enumEndTransaction.Commit)
                                clsApplicationSettings.ResetEditTime()

                            Catch ex As Exception
                                ' Rolls back, then rethrows to the outer handlers, which end at
                                ' ErrorMsg.
                                DataTable.Close(clsDataTable.enumEndTransaction.Rollback)
                                Throw
                            Finally
                                ' Runs after Commit or Rollback as well, and the outer Finally
                                ' closes with Abort again. On the success path Close is reached
                                ' three times for the same table.
                                DataTable.Close(clsDataTable.enumEndTransaction.Abort)
                            End Try

                            'Update the tracking records
                            Project.UpdateTrackingRecord(TableName, Project.GetRecordCount(TableName))

                            'Update the table's Owner field
                            Project.UpdateOwnerField(TableName)

                            'Update Journal
                            AddJournalEntry(TableName, enumJournalEntry.Calculate, NumInserted, , _
                                "Calculated DO")

                            'Refresh the search window
                            MainForm.OpenDataTable(TableName)

                            'Remove the temporary table
                            Project.DataSet.Tables.Remove("CrossTab")

                            'Close the window
                            Me.Close()

                        End If
                    End With

                Catch ex As Exception
                    ' Rethrows so the outermost Catch reports the error. The Finally below still
                    ' closes the table first.
                    Throw
                Finally
                    DataTable.Close(clsDataTable.enumEndTransaction.Abort)
                End Try

            Else
                ' Changing the tab raises SelectedIndexChanged, which checks the choices and
                ' builds CrossTab before Finish can use it.
                TabControl1.SelectedIndex += 1
            End If

        Catch ex As Exception
            ' Errors from every level, including the rethrows above, end here as a message and are
            ' not passed to the caller.
            ErrorMsg(, ex)
        Finally
            ' Clears the progress display from the WriteProgress calls, whichever path leaves the
            ' method.
            MainForm.ProgressComplete()
        End Try

    End Sub

    ''' <summary>
    ''' Also runs when the user clicks a tab header directly, so the checks and the CrossTab build
    ''' do not depend on the Next button.
    ''' </summary>
    Private Sub TabControl1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles TabControl1.SelectedIndexChanged
        Try
            Select Case TabControl1.SelectedIndex
                Case 1
                    'Check that all of the picklists have valid PCodes selected
                    Dim HasNoSelection As Boolean = False
                    ' Choose is 1-based, so i = 1 to 6 walks the six combos in order. An output
                    ' set to "(None)" has index 0 and passes; only -1 (no selection) fails.
                    For i As Integer = 1 To 6
                        If DirectCast(Choose(i, cboDO, cboTemp, cboDoSat, cboPctSat, cboDoDef, cboCCode), ComboBox).SelectedIndex = -1 Then
                            HasNoSelection = True
                            Exit For
                        End If
                    Next
                    If HasNoSelection Then
                        WarningMsg("You must specify all PCodes and the CCode before you can continue.")
                        ' Setting the tab back to 0 runs this handler again with index 0, which
                        ' skips the checks and puts "&Next" back on the button.
                        TabControl1.SelectedIndex = 0
                        Exit Sub
                    End If
            End Select

            If TabControl1.SelectedIndex = 1 Then
                btnNext.Text = "&Finish"
            Else
                btnNext.Text = "&Next"
            End If

            Select Case TabControl1.SelectedIndex
                ' Rebuilt on every visit to tab 1, so changes to the inputs on tab 0 are picked
                ' up.
                Case 1
                    ' The SELECT pairs DO and temperature records with the same Station_ID and
                    ' Date_Time. Column order is Station_ID, Date_Time, DO_, TEMP, DO_Sat,
                    ' Pct_Sat, DO_Def, and the calculation loop and grid setup index by those
                    ' positions. Both D1 and D2 are limited to the current user's selection.
                    MainForm.WriteProgress("Compiling data", ProgressBarStyle.Marquee, False)
                    'Construct the SQL to create a temporary table with joined sets of the DO/temp pair of data
                    Project.DB.AddTable(Project.DataSet, "CrossTab", _
                        String.Format("SELECT " & _
                                      "D1.Station_ID AS Station_ID," & _
                                      "D1.Date_Time AS Date_Time," & _
                                      "D1.Result as DO_," & _
                                      "D2.Result as TEMP," & _
                                      "0.0 as DO_Sat," & _
                                      "0.0 as Pct_Sat," & _
                                      "0.0 as DO_Def " & _
                                      "FROM {0} D1, {0} D2 " & _
                                      "WHERE D1.Selected_By='{3}' AND D2.Selected_By='{3}' AND D1.Station_ID=D2.Station_ID AND D1.Date_Time=D2.Date_Time " & _
                                      "and D1.PCode='{1}' and D2.PCode='{2}'", _
                                      TempData, Replace(Project.GetPickList(cboDO), "'", "''"), _
                                      Replace(Project.GetPickList(cboTemp), "'", "''"), Replace(UserName, "'", "''")))

                    'Compute the DO saturation, percent saturation and DO deficit for each row
                    Dim i As Integer = 0
                    ' TEMP (column 3) is taken as degrees Celsius and turned into kelvin for the
                    ' saturation polynomial.
                    For Each DataRow As DataRow In Project.DataSet.Tables("CrossTab").Rows
                        'estimate missing values of DO saturation with maximum likelihood estimate APHA 1985
                        Dim temp_K As Double = CDbl(DataRow.Item(3) + 273.15)
                        ' Worked example: at 20 °C, T = 293.15 K. The exponent comes to about
                        ' 2.2075, so DO_Sat is about 9.09. For DO = 8.0, Pct_Sat = 800 / 9.09 ≈
                        ' 88.01 and DO_Def = 9.09 − 8.0 = 1.09. Both later columns use the rounded
                        ' DO_Sat.
                        DataRow(4) = Math.Round(Math.Exp(-139.34411 + (157570.1 / temp_K) - (66423080 / (temp_K ^ 2)) + _
                           (12438000000.0# / (temp_K ^ 3)) - (862194900000.0# / (temp_K ^ 4))), 2)
                        'calculate % saturation (Actual DO / DO Saturation * 100)
                        DataRow(5) = Math.Round((DataRow(2) * 100.0) / DataRow(4), 2)
                        'calculate DO deficit Saturation - Actual DO
                        DataRow(6) = Math.Round(DataRow(4) - DataRow(2), 2)

                        ' The maximum passed here is Rows.Count, while i stops at Rows.Count - 1.
                        MainForm.WriteProgress(i, Project.DataSet.Tables("CrossTab").Rows.Count, "Compiling data")
                        ' The same variable i is reused later as the column index in the grid
                        ' setup.
                        i += 1
                    Next

                    'Populate the DataGridView 
                    With dgRecords
                        ' The grid is bound straight to CrossTab, and Finish reads the same table.
                        ' ReadOnly keeps grid edits from changing the values that get written.
                        .DataSource = Project.DataSet.Tables("CrossTab")
                        .ReadOnly = True

                        'Change some columns' properties
                        .RowHeadersVisible = False
                        .AllowUserToAddRows = False
                        .AllowUserToDeleteRows = False
                        .AllowUserToOrderColumns = False
                        .AllowUserToResizeRows = False
                        .ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                        'set column width features for datagridview
                        'Set column Datetime formatting
                        For i = 0 To 6
                            ' Choose(i + 1, …) sets each column by position. Station_ID is
                            ' left-aligned and sized to its cells. Date_Time is centered in
                            ' MyDateTimeFormat. The five numeric columns are right-aligned, use N2
                            ' and fill the remaining width.
                            With .Columns(i)
                                .SortMode = DataGridViewColumnSortMode.NotSortable
                                .DefaultCellStyle.Format = CStr(Choose(i + 1, "", MyDateTimeFormat, "N2", "N2", "N2", "N2", "N2"))
                                .DefaultCellStyle.Alignment = CType(Choose(i + 1, _
                                              DataGridViewContentAlignment.MiddleLeft, _
                                              DataGridViewContentAlignment.MiddleCenter, _
                                              DataGridViewContentAlignment.MiddleRight, _
                                              DataGridViewContentAlignment.MiddleRight, _
                                              DataGridViewContentAlignment.MiddleRight, _
                                              DataGridViewContentAlignment.MiddleRight, _
                                              DataGridViewContentAlignment.MiddleRight), DataGridViewContentAlignment)
                                .AutoSizeMode = CType(Choose(i + 1, DataGridViewAutoSizeColumnMode.AllCells, DataGridViewAutoSizeColumnMode.AllCells, _
                                     DataGridViewAutoSizeColumnMode.Fill, DataGridViewAutoSizeColumnMode.Fill, DataGridViewAutoSizeColumnMode.Fill, _
                                     DataGridViewAutoSizeColumnMode.Fill, DataGridViewAutoSizeColumnMode.Fill), DataGridViewAutoSizeColumnMode)
                            End With
                        Next
                    End With
            End Select

        Catch ex As Exception
            ErrorMsg(, ex)
        Finally
            MainForm.ProgressComplete()
        End Try
    End Sub

    ''' <summary>
    ''' Opens the calc_do topic of the WRDB help manual.
    ''' </summary>
    Private Sub btnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelp.Click
        ShowHelp(enumHelpManuals.WRDB, enumHelpTopics.calc_do)
    End Sub
    ''' <summary>
    ''' The shared CCodeSelectionCommitted helper handles the "(Create New)" entry.
    ''' </summary>
    Private Sub cboCCode_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboCCode.SelectionChangeCommitted
        CCodeSelectionCommitted(cboCCode)
    End Sub
    ''' <summary>
    ''' Gets the journal description used by AddJournalEntry when Finish succeeds.
    ''' </summary>
    Private Sub btnJournal_Click(sender As Object, e As EventArgs) Handles btnJournal.Click
        GetJournalDescription()
    End Sub
End Class
