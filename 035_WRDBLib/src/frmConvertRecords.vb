Imports System.Data.Common
Imports WRDB.Project
Friend Class frmConvertRecords

    Private TableName As String

    Friend Sub New(ByVal _TableName As String)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        TableName = _TableName
    End Sub

    Private Sub btnOK_Click(sender As System.Object, e As System.EventArgs) Handles btnOK.Click
        If RunSQL() = True Then
            RefreshAllForms()
            ActiveBrowser.CloseSelectedRecordsBrowser()
        End If
    End Sub

    Private Sub btnCancel_Click(sender As System.Object, e As System.EventArgs) Handles btnCancel.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub frmChangeRecords_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        Try

            With dgv
                'first column is of data type DataGridViewTextBoxColumn
                .Columns.Add("Field_Name", "Field Name")
                'second column is DataGridViewComboBoxColumn
                Dim cboCol As New DataGridViewComboBoxColumn
                With cboCol
                    .Name = "ConvGrp"
                    .HeaderText = "Conversion Group"
                    For Each s As String In Project.DB.GetRecordList("ConvGrp", "ConvGroup", "")
                        .Items.Add(s)
                    Next
                    ' The empty item lets the user clear a group. Rows with an empty group are
                    ' skipped by RunQuery.
                    .Items.Add("")
                    .DisplayStyle = DataGridViewComboBoxDisplayStyle.ComboBox
                    .Sorted = True
                End With
                .Columns.Add(cboCol)
                'turn off headers and set sorting mode
                .RowHeadersVisible = False
                .ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                .AllowUserToAddRows = False
                .AllowUserToDeleteRows = False
                .AllowUserToResizeColumns = True
                .AllowUserToResizeRows = False
                'adjust column settings
                For iCol As Integer = 0 To .ColumnCount - 1
                    With .Columns(iCol)
                        ' Choose is 1-based, so column 0 auto-sizes to its names and column 1
                        ' fills the remaining width.
                        .AutoSizeMode = Choose(iCol + 1,
                                     DataGridViewAutoSizeColumnMode.AllCells,
                                     DataGridViewAutoSizeColumnMode.Fill)
                        .ReadOnly = IIf(iCol = 0, True, False)
                        .SortMode = DataGridViewColumnSortMode.NotSortable
                    End With
                Next
                With .Columns(0)
                    .ReadOnly = True
                    .DefaultCellStyle.BackColor = SystemColors.ButtonFace
                End With
                For Each Col As Data.DataColumn In Project.GetTableTemplate(TableName).Columns()
                    ' Every field starts with no group, so nothing is converted unless the user
                    ' picks one.
                    .Rows.Add(New Object() {Col.ColumnName, ""})
                Next
            End With
            ' This throws if the template has no columns. The Catch below reports it.
            dgv.CurrentCell = dgv(1, 0)
        Catch ex As Exception
            ErrorMsg("", ex)
        End Try
    End Sub

    Private Function RunSQL() As Boolean
        Try
            Dim numChangeRecs As Integer
            ' The first pass only counts. Negative means an error or a cancel that was already
            ' reported, so no second message is shown.
            numChangeRecs = RunQuery(True)
            If numChangeRecs < 0 Then
                Return False
            ElseIf numChangeRecs = 0 Then
                MessageBox.Show("No records match the criteria you specified.", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Return False
            ElseIf MessageBox.Show(String.Format("You are about to change {0} records. This operation cannot be undone. Are you sure you want to continue?", numChangeRecs), _
                Me.Text, MessageBoxButtons.YesNo, MessageBoxIcon.Warning, _
                MessageBoxDefaultButton.Button2) = System.Windows.Forms.DialogResult.No Then
                Return False
            Else
                ' The update runs only after the user confirms. The dialog defaults to No.
                numChangeRecs = RunQuery(False)
                clsApplicationSettings.ResetEditTime()
                If numChangeRecs < 0 Then Return False
                If numChangeRecs > 0 And MainWRDB.ExpertMode = False Then MessageBox.Show(String.Format("A total of {0:N0} records were changed.", numChangeRecs), _
                    Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
                frmJournal.AddJournalEntry(ActiveTableName(), frmJournal.enumJournalEntry.Convert, numChangeRecs, "", "", "", DateTime.MinValue, False)
                Return True
            End If
        Catch ex As DBProviders.DbSqlException
            WarningMsg(ex.Message, "", Nothing, False, "WRDB Warning")
            Return False
        Catch ex As Exception
            ErrorMsg("", ex)
            Return False
        Finally
            ' Runs on success, failure and decline alike, so a description never carries over to a
            ' later operation.
            frmJournal.ClearJournalDescription()
        End Try
    End Function

    Private Function RunQuery(Optional GetCount As Boolean = False) As Integer
        Try
            Dim numRecsChanged As Integer = 0
            For i As Integer = 0 To dgv.RowCount - 1
                Dim FieldName As String = dgv(0, i).Value
                Dim ConvGrp As String = dgv(1, i).Value
                If ConvGrp <> "" Then
                    Dim ConvIDs As New Dictionary(Of String, String)
                    ' Keys and values are quoted with SQLTextString here, so they go into the
                    ' queries below as ready-made SQL literals. FieldName and the table name are
                    ' inserted as they stand.
                    Dim rec As Common.DbDataReader = Project.DB.ExecuteReader(
                        "SELECT ConvFrom,ConvTo FROM ConvGrp WHERE ConvGroup={0}", Project.DB.SQLTextString(ConvGrp))
                    Try
                    While Not rec Is Nothing AndAlso rec.Read() = True
                        'Put 'tests' around the returned values if they are text because Access will not take
                        'without qoutes and are enclosed in quotes to handle values that have qoutes.
                        Dim sCFrom As String = Project.DB.SQLTextString(TestNull(rec.GetValue(0), ""))
                        'Add the ConvFrom as the key and ConvTo as the value.
                        Dim sCTo As String = Project.DB.SQLTextString(TestNull(rec.GetValue(1), ""))
                        ' A ConvFrom value repeated within one group makes Add throw, so the whole
                        ' run stops with an error and returns -1.
                        ConvIDs.Add(sCFrom, sCTo)
                    End While
                    Finally
                        If rec IsNot Nothing Then rec.Close()
                    End Try
                    ' The update's SET expression: each pair's key and value as a WHEN/THEN of the
                    ' database's CASE, and the field itself as its ELSE.
                    Dim WhenThen As New List(Of String)
                    For Each Pair As KeyValuePair(Of String, String) In ConvIDs
                        WhenThen.AddRange({FieldName & "=" & Pair.Key, Pair.Value})
                    Next
                    WhenThen.Add(FieldName)
                    'Now do the update or select query for each old id (Key) and new id (Value).
                    Dim pct As Integer = 0
                    For Each KP As KeyValuePair(Of String, String) In ConvIDs
                        ' pct runs from 0 to Count-1 to match the maximum, e.g. 4 pairs report 0,
                        ' 1, 2, 3 of 3. A False return ends the run with -1.
                        If MainForm.WriteProgress(pct, ConvIDs.Count - 1,
                                                  IIf(GetCount, "Getting record count...", "Converting records..."),
                                                  ProgressBarStyle.Blocks, True) = False Then
                            Return -1
                        End If
                        Dim qResult As Object = Nothing
                        If GetCount = True Then
                            ' The count drops the owner filter only when all owners' records are
                            ' shown and the user is at least ProjectManager. The result is summed over every
                            ' pair and field into the total shown for confirmation.
                            qResult = Project.DB.ExecuteScalar(
                                "SELECT COUNT(*) FROM {0} WHERE {1}={2} {3}",
                                ActiveBrowser.FullTableName, FieldName, KP.Key,
                                IIf((ActiveBrowser.ShowAllOwnerRecords = True And
                                Project.IsMinUserRole(clsProject.enumRoles.ProjectManager)), "",
                                String.Format("AND Owner={0}", Project.DB.SQLTextString(clsApplicationSettings.UserName))))
                        Else
                            ' All pairs of the group run as one UPDATE, on the first pair, so a
                            ' record converted by one pair is not converted again by another (a
                            ' chain of codes or a swap); the ELSE keeps the field's own type. If
                            ' progress is cancelled or a later field fails, the fields already run
                            ' stay applied. The owner filter is dropped only when all owners'
                            ' records are shown and the user is at least ProjectManager.
                            qResult = If(pct > 0, 0, Project.DB.ExecuteNonQuery(
                                "UPDATE {0} SET {1}={2} WHERE {1} IN ({3}) {4}",
                                ActiveBrowser.FullTableName, FieldName, Project.DB.SQLCase(WhenThen.ToArray), String.Join(",", ConvIDs.Keys),
                                IIf((ActiveBrowser.ShowAllOwnerRecords = True And
                                Project.IsMinUserRole(clsProject.enumRoles.ProjectManager)), "",
                                String.Format("AND Owner={0}", Project.DB.SQLTextString(clsApplicationSettings.UserName)))))
                        End If
                        ' A null or negative result from either query counts as failure for the
                        ' whole run.
                        If qResult Is Nothing OrElse qResult < 0 Then
                            Return -1
                        Else
                            numRecsChanged += qResult
                        End If
                        pct += 1
                    Next
                End If
            Next
            Return numRecsChanged
        Catch ex As DBProviders.DbSqlException
            WarningMsg(ex.Message, "", Nothing, False, "WRDB Warning")
            Return -1
        Catch ex As Exception
            ErrorMsg("", ex)
            Return -1
        Finally
            ' Runs on every exit, including the early -1 returns, so the progress display is
            ' always reset.
            MainForm.ProgressComplete()
        End Try
    End Function

    Private Sub DataGridView1_CellEnter(sender As Object, _
            e As DataGridViewCellEventArgs) Handles dgv.CellEnter
        ' The name column is read-only, so entering it moves the selection to the group cell in
        ' the same row.
        If e.ColumnIndex = 0 Then dgv(1, e.RowIndex).Selected = True
    End Sub

    Friend Function NewColumn(ByVal ColumnName As String, ByVal Caption As String, ByVal DataType As System.Type, Optional MaxLength As Integer = 0) As DataColumn
        Dim Col As New DataColumn
        With Col
            .ColumnName = ColumnName
            .Caption = Caption
            .DataType = DataType
            If DataType Is GetType(String) Then .MaxLength = MaxLength
        End With
        Return Col
    End Function

    Private Sub btnJournal_Click(sender As System.Object, e As System.EventArgs) Handles btnJournal.Click
        frmJournal.GetJournalDescription()
    End Sub
End Class
