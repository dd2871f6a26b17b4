' Loads a database table into the browser grid and writes the user's grid edits back to it.
' FillGrid runs SetupForm, counts records, fills the record-count combo, then calls GetDataSource,
' which builds a SELECT with owner, selection and sort filters and a row limit for each database
' type. GetDataSource keeps the resulting adapter in daBrowser. SaveEdits asks the user whether to
' save, stamps and numbers changed rows, writes journal entries, and saves dtBrowser through
' daBrowser. SetCaption then titles the window according to the table type.
Imports WRDB.DBProviders
Imports WRDB.Project

Partial Public Class frmBrowser
    Inherits System.Windows.Forms.Form

#Region " Data Variables "

#End Region

    ''' <summary>
    ''' Cancel is set True when the user picks Cancel or an exception is caught, and False after Yes
    ''' or No. It is left untouched when there are no pending changes. The Finally block always
    ''' re-enables the form, clears the progress bar and clears the journal description.
    ''' </summary>
    Friend Sub SaveEdits(Optional ByRef Cancel As Boolean = False)
        Try
            ' Commits any cell still being edited so that its value is counted by GetChanges.
            dgBrowser.EndEdit()
            If (dtBrowser IsNot Nothing) Then
                If (dtBrowser.GetChanges IsNot Nothing) AndAlso (dtBrowser.GetChanges.Rows.Count > 0) Then
                    ' The suffix makes the wording agree with the count: 1 change gives "1
                    ' record", 3 give "3 records".
                    Dim result As DialogResult = MessageBox.Show(String.Format("You have changed {0} record{1} in this browser. Do you want to save your changes back to the table?", dtBrowser.GetChanges.Rows.Count, IIf(dtBrowser.GetChanges.Rows.Count = 1, "", "s")), "Save Edits", _
                         MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
                    Select Case result
                        Case Windows.Forms.DialogResult.Yes
                            dgBrowser.EndEdit()
                            ' New RecIDs continue from the table's current maximum. On an empty
                            ' table TestNull yields 0, so the first added row gets 1; with a
                            ' maximum of 120, two added rows get 121 and 122.
                            Dim NextID As Integer = CInt(TestNull(MyProject.DB.ExecuteScalar("SELECT MAX(RecID) FROM {0}", FullTableName), 0) + 1)
                            With dtBrowser
                                For Each row As DataRow In .Rows
                                    ' Rows not deleted whose Create_Update is null are stamped
                                    ' too. Assigning a value to an Unchanged row makes it
                                    ' Modified, so those rows are also saved and journaled below.
                                    If (row.RowState = DataRowState.Added) Or (row.RowState = DataRowState.Modified) Or (row.RowState <> DataRowState.Deleted AndAlso IsDBNull(row("Create_Update"))) Then
                                        row("Create_Update") = Now
                                        If IsDBNull(row("Owner")) Then
                                            row("Owner") = clsApplicationSettings.UserName
                                        End If
                                    End If
                                    ' Both statements after Then belong to the single-line If, so
                                    ' NextID only advances when a RecID is used.
                                    If row.RowState = DataRowState.Added Then row("RecID") = CInt(NextID) : NextID += 1
                                Next
                            End With
                            Dim sngStartTime As Date

                            ' The count is taken after stamping, so it includes rows that stamping
                            ' turned into Modified rows.
                            If (MainForm IsNot Nothing) Then MainForm.WriteProgress(String.Format("Updating {0} records in {1}; please stand by...", dtBrowser.GetChanges.Rows.Count, MyTableName), ProgressBarStyle.Marquee, False)
                            ' Choose maps pass 1 to Added, 2 to Deleted and 3 to Modified rows.
                            ' Journal entries are written before daBrowser.Update runs, so they
                            ' exist even if the save later fails.
                            For i As Integer = 1 To 3
                                Dim dtChanges As DataTable = dtBrowser.GetChanges(Choose(i, DataRowState.Added, DataRowState.Deleted, DataRowState.Modified))
                                If (dtChanges Is Nothing) OrElse (dtChanges.Rows.Count < 1) Then Continue For
                                With dtChanges
                                    If i = 3 Then  'modified
                                        For Each row As DataRow In .Rows
                                            Dim strChangeDescription As String = ""
                                            If row.HasVersion(DataRowVersion.Original) AndAlso row.HasVersion(DataRowVersion.Current) Then
                                                ' Skips the first and last columns; for a non-BLOB
                                                ' table these are RecID and Create_Update, as laid
                                                ' out by the field list in GetDataSource.
                                                For x As Integer = 1 To .Columns.Count - 2
                                                    Dim xOrig As Object = row(x, DataRowVersion.Original)
                                                    Dim xCurr As Object = row(x, DataRowVersion.Current)
                                                    ' DataRow values are DBNull rather than Nothing, so
                                                    ' Equals is safe here and two nulls compare equal. A
                                                    ' changed result yields a description such as
                                                    ' "Result: 1.2-->1.5".
                                                    If Not (xOrig.Equals(xCurr)) Then
                                                        strChangeDescription &= IIf(strChangeDescription = "", "", "; ") & String.Format("{0}: {1}-->{2}", .Columns(x).ColumnName, xOrig, xCurr)
                                                    End If
                                                Next
                                            Else
                                                ' Without both versions the old and new values
                                                ' cannot be compared, so a generic description is
                                                ' used.
                                                strChangeDescription = "Record was edited"
                                            End If
                                            If strChangeDescription <> "" Then
                                                frmJournal.AddJournalEntry(MyTableName, frmJournal.enumJournalEntry.Edit, 1, strChangeDescription, "", "", Date.MinValue, False)
                                            End If
                                        Next
                                    ElseIf (.Rows.Count > 10) Then
                                        ' More than 10 added or deleted rows are summarised as one
                                        ' entry carrying the row count, instead of one entry per
                                        ' row.
                                        frmJournal.AddJournalEntry(MyTableName, Choose(i, frmJournal.enumJournalEntry.Append, frmJournal.enumJournalEntry.Delete), .Rows.Count, String.Format("Multiple rows {0}", Choose(i, "added", "deleted")), "", "", Date.MinValue, False)
                                    Else
                                        For Each row As DataRow In .Rows
                                            Dim strChangeDescription As String = ""
                                            ' Added rows have only a Current version and deleted
                                            ' rows only an Original one, so the version that can
                                            ' be read is chosen for each pass.
                                            Dim RowVersion As DataRowVersion = Choose(i, DataRowVersion.Current, DataRowVersion.Original)
                                            If row.HasVersion(RowVersion) Then
                                                For x As Integer = 1 To .Columns.Count - 2
                                                    Dim oProp As Object = row(x, RowVersion)
                                                    ' A separator is added before every column after the
                                                    ' first, even a null one, so columns keep their
                                                    ' positions: values 'A', null, 5 become "'A';;5".
                                                    strChangeDescription &= IIf(strChangeDescription = "", "", ";")
                                                    If (oProp Is DBNull.Value) Then
                                                        strChangeDescription &= ""
                                                    ElseIf (oProp.GetType.Equals(GetType(DateTime))) Then
                                                        strChangeDescription &= CDate(oProp).ToString(MyDateTimeFormat)
                                                    ElseIf (oProp.GetType.Equals(GetType(String))) Then
                                                        strChangeDescription &= String.Format("'{0}'", oProp.ToString())
                                                    ElseIf (oProp.GetType.Equals(GetType(Integer))) Then
                                                        strChangeDescription &= oProp.ToString
                                                    ElseIf (oProp.GetType.Equals(GetType(Double))) Then
                                                        ' Doubles are rounded to 5 decimals, so 3.14159265
                                                        ' is recorded as 3.14159.
                                                        strChangeDescription &= Math.Round(oProp, 5)
                                                    Else
                                                        strChangeDescription &= oProp.ToString()
                                                    End If
                                                Next
                                            End If
                                            If strChangeDescription <> "" Then
                                                frmJournal.AddJournalEntry(MyTableName, Choose(i, frmJournal.enumJournalEntry.Append, frmJournal.enumJournalEntry.Delete), 1, String.Format("{0} record: {1}", Choose(i, "Added", "Deleted"), strChangeDescription), "", "", Date.MinValue, False)
                                            End If
                                        Next
                                    End If
                                End With
                            Next

                            ' Only the database update is timed; the journaling above is not
                            ' counted toward the 15-second warning.
                            sngStartTime = Now
                            Try
                                ' AcceptChanges runs only after Update succeeds. A concurrency
                                ' failure reverts the grid to its original values. Any other
                                ' exception reaches the outer Catch and leaves the edits pending.
                                daBrowser.Update(dtBrowser)
                                dtBrowser.AcceptChanges()
                            Catch ex As DBConcurrencyException
                                ErrorMsg("Unable to update the table. Your edits could not be saved.", ex)
                                dtBrowser.RejectChanges()
                            End Try

                            If Now.Subtract(sngStartTime).TotalSeconds > 15 Then frmInfoMsg.ShowInfoMsg("Edit in Grid", "Note: it took a long time to update the source table with your edits. You will get much better performance using 'Change/Delete/Convert Selected Records' commands on the Edit menu than making a large number of edits using 'Edit in Grid'.")

                            ' Refreshes the tracking record with the table's full record count,
                            ' passing empty owner and selection filters.
                            MyProject.UpdateTrackingRecord(MyTableName, MyProject.GetRecordCount(MyTableName, "", ""), True, Integer.MinValue)
                            clsApplicationSettings.ResetEditTime()
                            Cancel = False
                        Case Windows.Forms.DialogResult.No
                            ' Answering No discards all pending edits, so the grid shows the
                            ' stored values again.
                            dtBrowser.RejectChanges()
                            Cancel = False
                        Case Windows.Forms.DialogResult.Cancel : Cancel = True
                    End Select
                End If
            End If
        Catch ex As DbSqlException
            ' Database errors are shown as a warning rather than an error report, and the edit is
            ' treated as cancelled.
            WarningMsg(ex.Message, "", Nothing, False, "WRDB Warning")
            Cancel = True
        Catch ex As Exception
            ErrorMsg("", ex)
            Cancel = True
        Finally
            Me.Enabled = True
            If (MainForm IsNot Nothing) Then MainForm.ProgressComplete()
            frmJournal.ClearJournalDescription()
        End Try
    End Sub

#Region " Events "
#End Region

#Region " Methods "
    ''' <summary>
    ''' Lays out the form for one of two cases: a query-result table, which shows the SQL that
    ''' selected it, or an ordinary table, which does not. In both cases it sets MyFileName, which
    ''' GetDataSource reads.
    ''' </summary>
    Private Sub SetupForm()
        Try
            If (MyTableType = clsProject.enumTableTypes.Temporary) Then
                'deal with select query form
                Me.Text = "Opening selected data table..."

                MyFileName = MyTableName

                txtSQLString.Visible = True
                ' Leaves a gap above the SQL box equal to the grid's top offset; with the box at
                ' 400 and the grid at 10, the grid becomes 380 high.
                dgBrowser.Height = (txtSQLString.Top - dgBrowser.Top * 2)

                Dim strSQL As String = FormatSQL(clsApplicationSettings.GetKey(enumKey.LastQuerySQL, "No Prior SQL String!"), True)
                ' A query without a WHERE clause selected every row, so a short phrase replaces
                ' the SQL text.
                If (strSQL.IndexOf("WHERE") = -1) Then
                    txtSQLString.Text = "All Data Selected"
                Else
                    txtSQLString.Text = StringFormat(strSQL).Replace(vbCr, vbCrLf)
                End If
                ' When neither a view nor a table with the selection name exists, nothing has been
                ' selected yet, so the record-count choice is disabled.
                If (MyProject.DB.ViewExists(clsProject.TempData) = False) And (MyProject.DB.TableExists(clsProject.TempData) = False) Then
                    Me.Text = "Selected Data"
                    txtSQLString.Text = "No data have been selected yet."
                    cboNumRecords.Enabled = False
                Else
                    cboNumRecords.Enabled = True
                End If
            Else
                'deal with normal browser
                Me.SuspendLayout()
                txtSQLString.Visible = False
                dgBrowser.Height = btnClose.Top - dgBrowser.Top * 2
                ' Lets pending window messages run so the resized grid repaints before the slower
                ' loading steps.
                Application.DoEvents()
                Me.Text = "Opening table: " & TableName & "..."
                MyFileName = MyTableName
                Me.ResumeLayout()
            End If
        Catch ex As Exception
            ErrorMsg("", ex)
        End Try
    End Sub

    ''' <summary>
    ''' The order matters: SetupForm sets MyFileName and the layout, the count feeds UpdateComboBox,
    ''' and GetDataSource must run before FinishFillGrid and SetCaption.
    ''' </summary>
    Friend Sub FillGrid()
        MainForm.WriteProgress("Loading data...", ProgressBarStyle.Marquee, False)
        Application.DoEvents()
        SetupForm()
        ' A missing table or view ends the load early, after the progress bar has been cleared.
        If (MyProject.DB.TableExists(MyTableName) = False) AndAlso (MyProject.DB.ViewExists(MyTableName) = False) Then
            MainForm.ProgressComplete()
            Return
        End If

        MainForm.WriteProgress("Getting record count", ProgressBarStyle.Marquee, False)
        MyRecordCount = GetRecordCount()
        MainForm.ProgressComplete()

        MainForm.WriteProgress("Filling browser grid", ProgressBarStyle.Marquee, False)
        UpdateComboBox(MyRecordCount)

        GetDataSource()
        FinishFillGrid()

        SetCaption()
    End Sub

    ''' <summary>
    ''' Unlike FillGrid, this path reuses the existing MyRecordCount instead of counting again. The
    ''' load itself is handed to a BackgroundWorker.
    ''' </summary>
    Friend Sub FillGridInBackground()
        SetupForm()
        If (MyProject.DB.TableExists(MyTableName) = False And MyProject.DB.ViewExists(MyTableName) = False) Then
            MainForm.ProgressComplete()
            Return
        End If

        ' Makes any access to controls from the wrong thread throw an exception, so cross-thread
        ' access by the worker is caught.
        CheckForIllegalCrossThreadCalls = True
        MainForm.WriteProgress("Loading data...", ProgressBarStyle.Marquee, False)

        UpdateComboBox(MyRecordCount)

        bwGetDataSource = New System.ComponentModel.BackgroundWorker()

        With bwGetDataSource
            .WorkerSupportsCancellation = True
            ' Unbinds the grid before the worker starts, so the grid does not show stale rows
            ' while loading.
            dgBrowser.DataSource = Nothing
            .RunWorkerAsync()
        End With
    End Sub

    Public Function GetRecordCount() As Integer
        ' An empty owner argument means no owner filter when all owners are shown. Query tables
        ' are also limited to rows selected by the current user.
        Return MyProject.GetRecordCount(MyTableName, IIf(ShowAllOwnerRecords, "", clsApplicationSettings.UserName), IIf(MyTableType = clsProject.enumTableTypes.Temporary, clsApplicationSettings.UserName, ""))
    End Function

    Public Function GetEditableRecordCount() As Integer
        ' Records of all owners count as editable only for a user who is at least ProjectManager;
        ' everyone else counts only their own records.
        Return MyProject.GetRecordCount(MyTableName, IIf(ShowAllOwnerRecords And MyProject.IsMinUserRole(clsProject.enumRoles.ProjectManager), "", clsApplicationSettings.UserName), IIf(MyTableType = clsProject.enumTableTypes.Temporary, clsApplicationSettings.UserName, ""))
    End Function

    Public Function GetSelectedRecordCount() As Integer
        ' Counts the current user's rows in the shared selection table.
        Return MyProject.GetRecordCount(clsProject.TempData, IIf(ShowAllOwnerRecords, "", clsApplicationSettings.UserName), clsApplicationSettings.UserName)
    End Function

    Private Sub GetDataSource()
        Dim strSQL As String
        Try
            ' When the name has no backslash, LastIndexOf returns -1 and the whole name is kept.
            Dim pos As Short = MyFileName.LastIndexOf("\")
            MyTableFile = MyFileName.Substring(pos + 1)

            With MyProject
                HasBlob = .IsBLOBTable(FullTableName)
                Dim strFields As String = "Dta.Station_ID AS Station_ID, " & vbCrLf & _
                    "Dta.Date_Time AS Date_Time, " & vbCrLf & _
                    "Dta.PCode AS PCode, " & vbCrLf & _
                    "Dta.LEW_Pct AS LEW_Pct, " & vbCrLf & _
                    "Dta.Depth_M AS Depth_M, " & vbCrLf & _
                    "Dta.Agency AS Agency, " & vbCrLf & _
                    "Dta.CCode AS CCode, " & vbCrLf & _
                    "Dta.LCode AS LCode, " & vbCrLf & _
                    "Dta.SCode AS SCode, " & vbCrLf & _
                    "Dta.QCode AS QCode, " & vbCrLf & _
                    "Dta.RCode AS RCode, " & vbCrLf & _
                    "Dta.Result AS Result, " & vbCrLf & _
                    "Dta.Validated AS Validated, " & vbCrLf & _
                    "Dta.Track_ID AS Track_ID"

                If ShowAllOwnerRecords Then
                    strFields &= ",Dta.Owner AS Owner"
                End If

                If HasBlob Then
                    strFields = String.Format("{0},Dta.Object_Type,Dta.Object_Value", strFields)
                End If
                strFields &= ",PCodes.Sig_Figs AS Sig_Figs"

                ' Apostrophes are doubled so the name can sit inside a quoted SQL literal: O'Neil
                ' becomes O''Neil.
                Dim strUser As String = Replace(clsApplicationSettings.UserName, "'", "''")
                Dim strWhere As String = ""
                ' The owner filter is dropped only when all owners are shown and editing is off or
                ' the user is logged in or at least a ProjectManager. Otherwise only the
                ' user's own or unowned rows are loaded. Query tables are always limited to rows
                ' the current user selected.
                If ShowAllOwnerRecords And (Not AllowEditing OrElse (.IsLoggedIn OrElse .IsMinUserRole(clsProject.enumRoles.ProjectManager))) Then
                    If MyTableType = clsProject.enumTableTypes.Temporary Then
                        strWhere = String.Format("WHERE Selected_By = '{0}'", strUser)
                    End If
                Else
                    strWhere = String.Format("WHERE (Owner = '{0}' OR Owner IS NULL)", strUser)
                    If MyTableType = clsProject.enumTableTypes.Temporary Then
                        strWhere &= String.Format(" AND Selected_By = '{0}'", strUser)
                    End If
                End If

                Dim strTemps As String = ""

                If SqlString.Contains("WHERE") Then
                    ' Takes everything after the first "WHERE" and its following space, then joins
                    ' it to the owner filter. With strWhere "WHERE (Owner = 'ann' OR Owner IS
                    ' NULL)" and SqlString ending "WHERE PCode='X'", the result ends "... OR Owner
                    ' IS NULL) AND PCode='X'".
                    strTemps = SqlString.Substring(SqlString.IndexOf("WHERE") + 6)
                End If

                Dim strQueryWhere As String = strWhere
                If strTemps <> "" Then
                    strQueryWhere &= IIf(strQueryWhere = "", "WHERE ", " AND ") & strTemps
                End If

                ' RecID comes first and Create_Update last, which matches the column positions
                ' SaveEdits skips when it describes changes.
                strFields = "Dta.RecID as RecID," & vbCrLf & _
                               "Dta.Station_ID AS Station_ID, " & vbCrLf & _
                               "Dta.Date_Time AS Date_Time, " & vbCrLf & _
                               "Dta.PCode AS PCode, " & vbCrLf & _
                               "Dta.LEW_Pct AS LEW_Pct, " & vbCrLf & _
                               "Dta.Depth_M AS Depth_M, " & vbCrLf & _
                               "Dta.Agency AS Agency, " & vbCrLf & _
                               "Dta.CCode AS CCode, " & vbCrLf & _
                               "Dta.LCode AS LCode, " & vbCrLf & _
                               "Dta.SCode AS SCode, " & vbCrLf & _
                               "Dta.QCode AS QCode, " & vbCrLf & _
                               "Dta.RCode AS RCode, " & vbCrLf & _
                               "Dta.Result AS Result, " & vbCrLf & _
                               "Dta.Validated AS Validated, " & vbCrLf & _
                               "Dta.Track_ID AS Track_ID," & vbCrLf & _
                               "Dta.Owner as Owner," & vbCrLf & _
                               "Dta.Create_Update as Create_Update"

                If HasBlob Then
                    strFields = String.Format("{0},Dta.Object_Type as Object_Type," & vbCrLf & "Dta.Object_Value as Object_Value", strFields)
                End If

                Dim strOrderBy As String = ""
                If lstSortFields.Count > 0 Then strOrderBy = "ORDER BY " & ArrayToCSV(lstSortFields)
                ' MaxRecords of -1 means the number of rows is not limited.
                If MaxRecords = -1 Then
                    strSQL = String.Format("SELECT {1} FROM {0} Dta {2} {3}", .DB.AddBrackets(FullTableName), strFields, strQueryWhere, strOrderBy)
                Else
                    ' Each database type limits rows with its own syntax: FIRST n for Firebird,
                    ' LIMIT n for MySQL, SQLite and PostgreSQL, a ROWNUM condition for Oracle, and
                    ' TOP n for the others.
                    Select Case .DB.DatabaseType
                        Case clsDB.enumDBType.Firebird, clsDB.enumDBType.Firebird_Embedded
                            strSQL = String.Format("SELECT FIRST {1} {2} FROM {0} Dta {3} {4}", .DB.AddBrackets(FullTableName), MaxRecords, strFields, strQueryWhere, strOrderBy)
                        Case clsDB.enumDBType.MySQL, clsDB.enumDBType.SQLite, clsDB.enumDBType.PostGreSQL
                            strSQL = String.Format("SELECT {2} FROM {0} Dta {3} {4} LIMIT {1}", .DB.AddBrackets(FullTableName), MaxRecords, strFields, strQueryWhere, strOrderBy)
                        Case clsDB.enumDBType.Oracle
                            strSQL = String.Format("SELECT {2} FROM {0} Dta {3} {4} ROWNUM<={1} {5}", .DB.AddBrackets(FullTableName), MaxRecords, strFields, strQueryWhere, IIf(strQueryWhere = "", "WHERE", "AND"), strOrderBy)
                        Case Else
                            strSQL = String.Format("SELECT TOP {1} {2} FROM {0} Dta {3} {4}", .DB.AddBrackets(FullTableName), MaxRecords, strFields, strQueryWhere, strOrderBy)
                    End Select
                End If

                ' The adapter is kept in daBrowser because SaveEdits later calls its Update to
                ' write changes back.
                daBrowser = .DB.AddTableAdapter(dtBrowser, strSQL)
                Try
                    ' A failure to set headings only raises a warning, so the loaded data stays in
                    ' the grid.
                    If MyTableType <> clsProject.enumTableTypes.Temporary Then .SetTableHeadings(dtBrowser)
                Catch ex As Exception
                    WarningMsg(ex.Message, "", Nothing, False, "WRDB Warning")
                End Try
            End With
        Catch ex As OutOfMemoryException
            ErrorMsg("You have tried to load more records than will fit in memory; select fewer records or narrow your selection.", ex)
            ' Clears any partly loaded rows so the grid does not show an incomplete table.
            dtBrowser.Clear()
        Catch ex As Exception
            ErrorMsg("", ex)
        End Try
    End Sub

    Friend Sub SetCaption()
        Dim strProject As String = ""
        ' The project name is appended only when this browser's project differs from the current
        ' project.
        If MyProject.Name <> Project.Name Then
            strProject = String.Format(" in {0}", MyProject.Name)
        End If
        Select Case Project.GetTableType(MyTableName)
            Case clsProject.enumTableTypes.Working
                Dim Caption As String = MyTableName
                Me.Text = String.Format("{0} [Working Table{1}]", Caption, strProject)
                If ShowAllOwnerRecords Then Me.Text &= " (All Records)"
            Case clsProject.enumTableTypes.Master
                Dim strIsDefault As String = ""
                If MyTableName = MyProject.MasterTableName Then
                    strIsDefault = "--Default"
                End If
                Me.Text = String.Format("{0} [Master Table{1}{2}]", MyTableName, strProject, strIsDefault)
                If MainForm.AllowEditMaster Then Me.Text &= " (Editing Allowed)"
            Case clsProject.enumTableTypes.Temporary
                ' QueryOption 0, 1 or 2 becomes "View", "Table" or "Subquery" through Choose. If
                ' no query date is stored, "1/1/1900" is formatted instead.
                Me.Text = String.Format("Selected from {0} at {1} ({2})", clsApplicationSettings.GetKey(enumKey.ActiveDB, ""), MyCDate(clsApplicationSettings.GetKey(enumKey.ActiveQueryDate, "1/1/1900")).ToString(MyDateTimeFormat), Choose(MyProject.QueryOption + 1, "View", "Table", "Subquery"))
            Case clsProject.enumTableTypes.External
                ' Tables whose names carry the temporary prefix keep their existing title.
                ' Otherwise a caption set through the overload is preferred over the table name.
                If Not MyTableName.StartsWith(clsProject.TempPrefix) Then Me.Text = String.Format("{0} [External Table]", TestNull(MyFormCaption, MyTableName))
            Case Else
        End Select
    End Sub

    ''' <summary>
    ''' Stores the caption before reusing the common captioning logic, which reads MyFormCaption for
    ''' external tables.
    ''' </summary>
    Public Sub SetCaption(ByVal FormCaption As String)
        MyFormCaption = FormCaption
        SetCaption()
    End Sub
#End Region
End Class
