' Finds values in data tables that have no matching entry in their support tables, lists them in a
' grid, and can insert them into those support tables as placeholder records. The Check button
' builds a four-column DataTable and fills it by calling CheckRecords once per qualifying table.
' The Update and open-link handlers then read that grid back by column position, so they depend on
' the column order set up there. A shared cancel flag is set by the Close/Cancel button and by
' closing the form, and is tested before each table is checked.
Option Explicit On

Public Class frmCheckTables
    ''' <summary>
    ''' Set by the Close/Cancel button and by closing the form; reset at the start of each check and
    ''' read only between tables, so a table already being checked runs to completion.
    ''' </summary>
    Private IsCancelled As Boolean = False


    Private dgvResults As WRDB.Controls.DGVEditor

    Private Sub frmSearchTables_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        IsCancelled = True
        modCommon.SaveWindowPos("WRDB6", Me)
    End Sub

    Private Sub frmSearchTables_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            Call GetWindowPos("WRDB6", Me)

            ' Index 0 means only the active browser's table, so each check starts from the
            ' narrowest scope.
            cboTables.SelectedIndex = 0

            lnkOpen.Visible = False
            dgResults.Visible = False

            Me.dgvResults = New WRDB.Controls.DGVEditor(dgResults, Nothing, Nothing, Nothing)
        Catch ex As Exception
            Call ErrorMsg("", ex)
        End Try

    End Sub

    Private Sub btnCheck_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCheck.Click
        Try
            btnCheck.Enabled = False
            lnkOpen.Visible = False

            Application.UseWaitCursor = True
            dgResults.Visible = False
            btnCheck.Enabled = False
            btnClose.Text = "Cancel"
            IsCancelled = False

            ' The column order here is relied on elsewhere: CheckRecords adds rows in this order,
            ' the open link reads the table name from cell 0, and Update reads cells 1 to 3.
            Dim dt As New DataTable
            With dt
                .Columns.Add("Data Table Name", GetType(String))
                .Columns.Add("Support Table Name", GetType(String))
                .Columns.Add("Field Name", GetType(String))
                .Columns.Add("Missing Value", GetType(String))
            End With

            With Project

                'Figure out a list of all tables to check.
                Dim tables As New List(Of String)
                ' Index 0 checks the active browser's table, index 1 checks every open Working or
                ' Master browser, and index 2 checks every table in the database.
                Select Case cboTables.SelectedIndex
                    Case 0
                        tables.Add(ActiveBrowser.TableName)
                    Case 1
                        For Each wrdbForm As Form In WRDBForms
                            If TypeOf wrdbForm Is frmBrowser Then
                                Dim frm As frmBrowser = wrdbForm
                                If frm.TableType = WRDB.Project.clsProject.enumTableTypes.Working Or frm.TableType = WRDB.Project.clsProject.enumTableTypes.Master Then
                                    tables.Add(frm.TableName)
                                End If
                                frm = Nothing
                            End If
                        Next
                    Case 2
                        tables = .DB.GetTableList
                End Select
                tables.Sort()

                For ctr As Integer = 0 To tables.Count - 1
                    If IsCancelled Then Exit For
                    Dim tableName As String = tables(ctr)
                    Dim tableType As WRDB.Project.clsProject.enumTableTypes = .GetTableType(tableName)
                    ' This type test is repeated because the full database list from index 2 also
                    ' contains support and other tables, which are skipped here.
                    If tableType = WRDB.Project.clsProject.enumTableTypes.Working Or tableType = WRDB.Project.clsProject.enumTableTypes.Master Then
                        MainForm.WriteProgressOverall(ctr, tables.Count - 1, "Searching table " & tableName)
                        ' A False result from CheckRecords, from a failed structure check, a
                        ' refused progress step or an error, stops all remaining tables rather
                        ' than only the current one.
                        If Not CheckRecords(tableName, dt) Then Exit For
                    End If
                Next
                MainForm.ProgressCompleteOverall()
            End With

            With dgResults
                .DataSource = dt
                .ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                .ReadOnly = True
                .RowHeadersVisible = False
                .SelectionMode = DataGridViewSelectionMode.FullRowSelect
                .AllowUserToOrderColumns = False
                .AllowUserToAddRows = False
                .AllowUserToDeleteRows = False
                For ctr As Integer = 0 To .Columns.Count - 1
                    .Columns(ctr).SortMode = DataGridViewColumnSortMode.NotSortable
                Next
                .ColumnHeadersDefaultCellStyle.WrapMode = DataGridViewTriState.False
                ' Sizing columns to all cells means measuring every row, so from 100 rows up only
                ' the visible rows are measured.
                If .RowCount < 100 Then
                    .AutoResizeColumns(DataGridViewAutoSizeColumnsMode.AllCells)
                Else
                    .AutoResizeColumns(DataGridViewAutoSizeColumnsMode.DisplayedCells)
                End If

                .Visible = True
            End With

        Catch ex As Exception
            Call ErrorMsg("", ex)
        Finally
            btnCheck.Enabled = True
            ' The open link appears only after an all-tables search, because with the other two
            ' choices every listed table came from a browser that is already open.
            If cboTables.SelectedIndex = 2 Then
                lnkOpen.Visible = (dgResults.RowCount > 0)
            End If
            btnUpdate.Enabled = (dgResults.RowCount > 0)

            btnClose.Text = "Close"
            btnCheck.Enabled = True
            Application.UseWaitCursor = False
            MainForm.ProgressComplete()
        End Try

    End Sub

    ''' <summary>
    ''' Returns True after adding one row to dt for each non-blank field value that is absent from
    ''' the paired support table. Returns False when the structure check fails, when WriteProgress
    ''' returns False, or when an exception is reported.
    ''' </summary>
    Private Function CheckRecords(ByVal TableName As String, ByVal dt As DataTable) As Boolean
        Try

            If Not MainForm.CheckDataTableStructure(TableName, Nothing) Then Return False

            ' These two arrays are paired by index. For example, index 1 compares the PCode values
            ' of the data table with the PCode column of the PCodes table.
            Dim fieldNames As String() = {"Station_ID", "PCode", "CCode", "RCode", "Agency"}
            Dim supportNames As String() = {"Stations", "PCodes", "CCodes", "RCodes", "Agencies"}

            For ctr As Integer = 0 To fieldNames.Length - 1
                If Not MainForm.WriteProgress(ctr, fieldNames.Length - 1, "Field = " & fieldNames(ctr), ProgressBarStyle.Blocks, True) Then Return False
                Dim myList As List(Of String) = Project.DB.GetRecordList(TableName, fieldNames(ctr), "")
                Dim supportlist As List(Of String) = Project.DB.GetRecordList(supportNames(ctr), fieldNames(ctr), "")

                Dim missing As New List(Of String)
                For Each s As String In myList
                    ' Blank and whitespace-only values are never reported as missing.
                    If s.Trim <> "" Then
                        ' List.Contains compares strings exactly, so a value that differs from a
                        ' support entry only in case or padding is still reported.
                        If Not supportlist.Contains(s) Then
                            missing.Add(s)
                        End If
                    End If
                Next

                '14Jan2010 - Why aren't you doing this through the dgResults.data or dgResults.Rows?
                For Each s As String In missing
                    dt.Rows.Add(New Object() {TableName, supportNames(ctr), fieldNames(ctr), s})
                Next
            Next
            Return True
        Catch ex As Exception
            Call ErrorMsg("", ex)
            Return False
        End Try

    End Function

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        ' While a check is running the button reads "Cancel", so the click only raises the flag;
        ' it closes the form only once the button reads "Close" again.
        IsCancelled = True
        If btnClose.Text = "Close" Then
            Me.Close()
        End If
    End Sub

    Private Sub lnkOpen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lnkOpen.LinkClicked
        For ctr As Integer = 0 To dgResults.RowCount - 1
            Dim TableName As String = dgResults.Rows(ctr).Cells(0).Value
            ' A table with several missing values has several rows, so this test keeps the same
            ' table from being opened once per row.
            If Not WRDBForms.Contains(TableName) Then
                MainForm.OpenDataTable(TableName, Nothing, "")
            End If
        Next
    End Sub

    Private Sub btnUpdate_Click(sender As Object, e As EventArgs) Handles btnUpdate.Click
        Try
            Dim successList As New List(Of String)

            For ctr As Integer = 0 To dgResults.RowCount - 1

                Dim SupportTableName As String = dgResults(1, ctr).Value
                Dim fld As String = dgResults(2, ctr).Value
                Dim missingvalue As String = dgResults(3, ctr).Value
                ' The key leaves out the data table, so the same missing value found in two data
                ' tables is inserted only once. For example, PCodes + PCode + X from two tables
                ' gives one INSERT.
                Dim key As String = SupportTableName & fld & missingvalue
                If Not successList.Contains(key) Then

                    ' Doubling single quotes keeps a value such as O'Neil valid inside the quoted
                    ' SQL literal.
                    Dim sqlValue As String = Replace(missingvalue, "'", "''")
                    Dim sql As String = String.Format("INSERT INTO {0} ({1}) VALUES ('{2}')", Project.FullTableName(SupportTableName), fld, sqlValue)
                    If SupportTableName = "Stations" OrElse SupportTableName = "PCodes" Then
                        'always add a date for these two 
                        sql = String.Format("INSERT INTO {0} ({1},Create_Update) VALUES ('{2}',{3})", Project.FullTableName(SupportTableName), fld, sqlValue, Project.DB.SQLDateTime(Now))
                    End If
                    Dim retval As Integer = Project.DB.ExecuteNonQuery(sql)
                    ' The key is recorded even after a -2 result when the user chooses to
                    ' continue, so a failed value is not attempted again for later rows.
                    If (retval = -2) Then
                        If WarningMsg("Unable to add new records to table. Do you want to continue trying to update Support tables?", sql, Nothing, False, "WRDB Warning") = DialogResult.Cancel Then Exit Sub
                    End If

                    successList.Add(key)

                End If
                ' Stopping through the progress bar leaves without the completion message or
                ' reopening the support tables.
                If Not MainForm.WriteProgress(ctr, dgResults.RowCount - 1, "Updating Support tables...", ProgressBarStyle.Blocks, True) Then Exit Sub
            Next

            Call WarningMsg("All indicated support tables have been updated with the missing records. You now need to edit " &
                        "the Support tables to add additional information to the placeholder records that were just " &
                        "added (e.g., Name, Description, etc.).", "", Nothing, False, "Check Tables")


            ' Disabled because the listed values have now been sent to the support tables; a new
            ' check re-enables it if any rows remain.
            btnUpdate.Enabled = False

            MainForm.FileOpenSupport()

        Catch ex As Exception
            Call ErrorMsg("", ex)
        End Try

    End Sub

End Class
