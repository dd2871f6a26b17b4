' Searches each working and master table in the project database for records that match an
' optional station and parameter-code pattern. It lists a record count and a date range for each
' table, station and code in a read-only grid. Load fills the two pick lists and wraps the grid.
' The search button builds one grouped query per table, runs the queries in turn while reporting
' progress, and binds the collected rows. A cancellation flag, set by closing the form or by
' pressing the button that reads Cancel, is checked before each query. The link then opens the
' listed tables.
Imports WRDB.Controls
Imports WRDB.Project
Imports WRDB.Providers

Public Class frmSearchTables

    ''' <summary>
    ''' Checked before each table's query; set by FormClosed and btnClose_Click.
    ''' </summary>
    Dim IsCancelled As Boolean = False
    Dim dgvResults As DGVEditor

    Private Sub frmSearchTables_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' Closing during a search sets the flag, so the search loop exits at its next check.
        IsCancelled = True
        SaveWindowPos("WRDB6", Me)
    End Sub

    Private Sub frmSearchTables_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        GetWindowPos("WRDB6", Me)

        ' "(Any)" is the entry btnSearch_Click compares against to leave a column unfiltered.
        Project.FillPickList(cboStationID, "", "Stations", "Station_ID", "Station_Name", "(Any)", Nothing, "")
        Project.FillPickList(cboPCode, "", "PCodes", "PCode", "Anal_Name", "(Any)", Nothing, "")
        dgResults.Visible = False
        lnkOpen.Visible = False

        Me.dgvResults = New DGVEditor(dgResults, Nothing, Nothing, Nothing)

    End Sub

    Private Sub btnSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearch.Click

        Try

            IsCancelled = False
            ProgressCancel = False
            ' These UI changes are reversed in the Finally block of this method.
            Windows.Forms.Application.UseWaitCursor = True
            lnkOpen.Visible = False
            dgResults.Visible = False
            btnSearch.Enabled = False
            ' With this caption, btnClose_Click only raises the flag instead of closing the form.
            btnClose.Text = "Cancel"

            Dim dt As New DataTable
            With dt
                .Columns.Add("Table Name", GetType(String))
                .Columns.Add("Station ID", GetType(String))
                .Columns.Add("PCode", GetType(String))
                .Columns.Add("No. Records", GetType(Integer))
                .Columns.Add("Min Date", GetType(Date))
                .Columns.Add("Max Date", GetType(Date))
            End With

            With Project
                Dim tables As List(Of String) = .DB.GetTableList
                tables.Sort()
                For i As Integer = 0 To tables.Count - 1

                    Dim strTable As String = tables(i)
                    Dim TableType As clsProject.enumTableTypes = .GetTableType(strTable)
                    ' Other table types are skipped and never queried.
                    If TableType = clsProject.enumTableTypes.Working Or TableType = clsProject.enumTableTypes.Master Then

                        ' A False return from WriteProgress ends the search; Finally still
                        ' restores the controls, but no results are bound.
                        If Not MainForm.WriteProgress(i, tables.Count - 1, "Searching table " & strTable, ProgressBarStyle.Blocks, True) Then Exit Sub

                        ' Because of the GROUP BY on both columns, MIN(Station_ID) and MIN(PCode)
                        ' just return each group's own values, giving one row per station and code
                        ' pair.
                        Dim strSQL As String = String.Format("SELECT MIN(Station_ID),MIN(PCode),Count(Result),MIN(Date_Time),MAX(Date_Time) FROM {0}", .DB.FullTableName(strTable))
                        Dim strWhere As String = ""
                        If cboStationID.Text <> "(Any)" Then
                            ' The pick list value is turned into a LIKE pattern: "A*" becomes
                            ' 'A%', and a quote is doubled, so ab'c becomes 'ab''c'.
                            strWhere &= String.Format("Station_ID LIKE '{0}'", .GetPickList(cboStationID).Replace("*", "%").Replace("'", "''"))
                        End If
                        If cboPCode.Text <> "(Any)" Then
                            If strWhere <> "" Then strWhere &= " AND "
                            strWhere &= String.Format("PCode LIKE '{0}'", .GetPickList(cboPCode).Replace("*", "%").Replace("'", "''"))
                        End If
                        If strWhere <> "" Then
                            strSQL &= " WHERE " & strWhere
                        End If

                        strSQL &= " GROUP BY Station_ID,PCode"

                        Try
                            ' Lets a pending Cancel click or form close run before this table's
                            ' query starts.
                            Windows.Forms.Application.DoEvents()
                            If IsCancelled Then
                                Exit Sub
                            End If
                            Dim dr As System.Data.Common.DbDataReader = .DB.ExecuteReader(strSQL, Data.CommandBehavior.Default)
                            Do While Not dr Is Nothing And dr.Read
                                ' COUNT(Result) counts only non-null results, so a group whose
                                ' results are all null gives 0 and is left out.
                                Dim Count As Integer = dr.GetValue(2)
                                If Count > 0 Then
                                    dt.Rows.Add(strTable, dr.GetValue(0), dr.GetValue(1), Count,
                                                TestNull(dr.GetValue(3), Date.MinValue), TestNull(dr.GetValue(4), Date.MaxValue))
                                End If
                            Loop
                            dr.Close()
                        Catch ex As Exception
                            ' Any failure, such as a table without the expected columns, adds a
                            ' row holding only the name with " (Invalid)"; lnkOpen_Click skips
                            ' rows by that suffix.
                            dt.Rows.Add(strTable & " (Invalid)")
                        End Try

                    End If
                Next
            End With

            With dgResults
                .DataSource = dt
                ' Column indexes follow the order the columns were added: 3 is the count, 4 and 5
                ' are the dates.
                .Columns(3).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                For i As Integer = 4 To 5
                    With .Columns(i).DefaultCellStyle
                        .Alignment = DataGridViewContentAlignment.MiddleRight
                        .Format = MyDateFormat()
                    End With
                Next
                .ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

                ' Below 100 rows all cells are measured; for more rows, only the displayed cells
                ' are measured.
                If .RowCount < 100 Then
                    .AutoResizeColumns()
                Else
                    .AutoResizeColumns(DataGridViewAutoSizeColumnsMode.DisplayedCells)
                End If

                .ReadOnly = True
                .AllowUserToOrderColumns = False
                .AllowUserToAddRows = False
                .AllowUserToDeleteRows = False

                For i As Integer = 0 To .Columns.Count - 1
                    .Columns(i).SortMode = DataGridViewColumnSortMode.NotSortable
                Next

                .Visible = True
                If .RowCount > 0 Then lnkOpen.Visible = True
            End With

        Catch ex As Exception
            ErrorMsg("", ex)
        Finally
            ' Runs on every exit, including the Exit Sub paths for cancellation, so the buttons,
            ' cursor and progress display are always restored.
            btnClose.Text = "Close"
            btnSearch.Enabled = True
            Windows.Forms.Application.UseWaitCursor = False
            MainForm.ProgressComplete()
        End Try

    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        IsCancelled = True
        ' While a search runs the caption is "Cancel", so the click only stops the search.
        If btnClose.Text = "Close" Then
            Me.Close()
        End If
    End Sub

    Private Sub lnkOpen_Click(sender As Object, e As EventArgs) Handles lnkOpen.Click
        With dgResults
            For i As Integer = 0 To .RowCount - 1
                Dim strTable As String = .Rows(i).Cells(0).Value
                ' Rows marked invalid, and tables found in WRDBForms, are not opened.
                If Not strTable.EndsWith(" (Invalid)") AndAlso Not WRDBForms.Contains(strTable) Then
                    MainForm.OpenDataTable(strTable, Nothing, "")
                End If
            Next
        End With
    End Sub

End Class
