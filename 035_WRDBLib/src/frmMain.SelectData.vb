' Runs a user's SQL selection into a temporary view or table, records that selection in
' application settings, and checks those settings before later commands reuse the selected data.
' SelectData optionally limits the select to the user's own records and clears earlier results
' through ClearPriorQuery. It then either creates a view directly or inserts rows into the temp
' table on a BackgroundWorker while it keeps pumping UI messages. Its Finally block writes the
' count, project, table, date, SQL and option keys. IsSelectionCurrent and ConfirmSelection
' compare those keys with the active project and table, and OutputGraph graphs the temp data only
' after confirmation. CompiledCriteria builds a keyed table of min/max criteria, in which
' higher-priority overrides replace earlier rows.
Imports System.ComponentModel
Imports System.Data.Common
Imports System.Globalization
Imports System.Threading
Imports WRDB.Data
Imports WRDB.DBProviders
Imports WRDB.Excel
Imports WRDB.Graph
Imports WRDB.Project

Partial Public Class frmMain
    Inherits Form

#Region "Declarations"

    ''' <summary>
    ''' Passed as the second argument to WriteStatus for the query-completion status messages in
    ''' SelectData.
    ''' </summary>
    Private Const MessageSnoozeMinutes As Integer = 10

#End Region

#Region "Methods"

#Region "Select Data"

    ''' ----------------------------------------------------------------------------
    ''' <summary>
    ''' Selects records for the specified <paramref name="SelectString">SQL Select string</paramref>.
    ''' </summary>
    ''' <param name="SelectString">The SQL string used in the selection.</param>
    ''' ----------------------------------------------------------------------------
    Friend Function SelectData(ByVal SelectString As String, ByVal SelectOption As clsWRDB.enumSelectOption, Optional ByVal SuppressConfirmation As Boolean = True) As Boolean

        ' The stopwatch is read again in the Finally block, so the seconds reported there include
        ' clearing the prior results, executing the query, counting the records and refreshing the
        ' display.
        Dim Sw As New Stopwatch()
        ' This is reset first because the Finally block records settings and refreshes browsers
        ' only when it is True. This method sets it only on the view path, so on the table path it
        ' must be set by the worker.
        QuerySuccessful = False

        Try

            Dim strExecuteSQL As String
            Dim SelectStringView As String

            ' An empty select returns False at once; Finally still runs, but because
            ' QuerySuccessful is False nothing is recorded.
            If SelectString = "" Then
                SelectData = False
                Exit Function
            End If

            ' SelectStringView is what gets executed, while the unwrapped SelectString is what is
            ' parsed, stored and shown later.
            SelectStringView = SelectString

            ' This wraps the select as derived table Dta. For example, "SELECT * FROM W" for user
            ' ab'c becomes "SELECT Dta.* from (SELECT * FROM W) Dta WHERE (Dta.Owner='ab''c' OR
            ' Dta.Owner IS NULL)", with the quote doubled so the literal stays valid.
            If ActiveBrowser.ShowAllOwnerRecords = False Then
                SelectStringView = String.Format("SELECT Dta.* from ({0}) Dta WHERE (Dta.Owner='{1}' OR Dta.Owner IS NULL)", SelectString, clsApplicationSettings.UserName.Replace("'", "''"))
            End If

            strExecuteSQL = ""

            Sw.Start()

            ' Only View and Table build SQL. Any other query option leaves strExecuteSQL empty,
            ' and neither branch below runs, so the function ends with its default False.
            Select Case Project.QueryOption
                Case clsProject.enumQueryOption.View

                    ' TempData is pointed at the view before anything reads it, so
                    ' ClearPriorQuery, GetRecordCount and the later settings all refer to the
                    ' object built here.
                    clsProject.TempData = clsProject.TempView
                    ClearPriorQuery()
                    strExecuteSQL = String.Format("CREATE VIEW {0} AS {1}", clsProject.TempView, SelectStringView)

                Case clsProject.enumQueryOption.Table

                    ' The prompt appears only when the total count is -1, no "WHERE" appears
                    ' anywhere in the text (upper-cased), expert mode is off and the caller did
                    ' not suppress confirmation. Cancelling returns before ClearPriorQuery, so the
                    ' earlier results are kept.
                    If (ActiveBrowser.MyTotalRecords = -1 AndAlso Not SelectString.ToUpper.Contains("WHERE")) And Not MainWRDB.ExpertMode AndAlso Not SuppressConfirmation AndAlso (WarningMsg("Are you sure you want to select all records from the table?", "", Nothing, False, "WRDB Warning") = DialogResult.Cancel) Then
                        ' if there are over 300,000 records in the table (and counting could take a long time) and the user is running a select statement without a Where clause then ask for confirmation
                        Return False
                    End If
                    ' On the table path ClearPriorQuery calls DeleteRecordsSelectedByUser on the
                    ' shared temp table instead of dropping it, so the INSERT appends to a table
                    ' that already exists.
                    clsProject.TempData = clsProject.TempTable
                    ClearPriorQuery()
                    strExecuteSQL = String.Format("INSERT INTO {0} {1}", Project.DB.FullTableName(clsProject.TempData), SelectStringView)

            End Select

            ' Choose is 1-based, so QueryOption + 1 maps the option to its label.
            WriteProgress(String.Format("Executing SQL Query (into {0})...", Choose(Project.QueryOption + 1, "view", "table", "subselect")), ProgressBarStyle.Marquee, False)

            Select Case Project.QueryOption
                Case clsProject.enumQueryOption.View
                    ' Creating the view only defines the query, so it runs synchronously on this
                    ' thread. The Return still passes through Finally, which does the bookkeeping.
                    Project.DB.ExecuteNonQuery(strExecuteSQL)
                    QuerySuccessful = True
                    Return True

                Case clsProject.enumQueryOption.Table
                    ' The INSERT gets the SQL as its argument and runs on a worker. Disabling the
                    ' form blocks user input while DoEvents keeps the window painting.
                    bwExecuteQuery = New BackgroundWorker()
                    With bwExecuteQuery
                        .WorkerReportsProgress = False
                        .WorkerSupportsCancellation = True
                        Dim dtStartTime As DateTime = Now
                        Me.Enabled = False
                        .RunWorkerAsync(strExecuteSQL)
                        ' This loop makes the method block until the insert finishes, so callers
                        ' still see a synchronous result. The 50 ms sleep keeps the wait from
                        ' spinning the CPU.
                        Do While .IsBusy
                            Thread.Sleep(50)
                            Application.DoEvents()
                        Loop

                        ' The worker is cleared after each run, so every table query creates a
                        ' fresh one.
                        If bwExecuteQuery IsNot Nothing Then bwExecuteQuery.Dispose()
                        bwExecuteQuery = Nothing

                        ' Rethrowing lets the Catch clauses below sort the error: a DbSqlException
                        ' gets its own message, a TargetInvocationException gets the timeout
                        ' warning, and anything else is reported as a syntax error.
                        If QuerySuccessful = False AndAlso LastError IsNot Nothing Then
                            ' If the function was not successful then an error occurred during the query execution (SelectData.bwExecuteQuery_DoWork).
                            ' Throw the error that was caught in the DoWork so that it is handled appropriately.
                            Throw LastError
                        End If

                        ' A Static local persists across calls for this form instance, so the
                        ' indexing hint shows at most once. For example, a 20-second query on a
                        ' table with no indices shows it; the same query on an indexed table does
                        ' not, and the hint can still appear later.
                        Static SlowQueryMsgShown As Boolean = False
                        If Not SlowQueryMsgShown AndAlso Not MainWRDB.ExpertMode Then
                            If Now.Subtract(dtStartTime).TotalSeconds > 15 AndAlso Project.DB.GetIndexList(ActiveBrowser.TableName).Count = 0 Then
                                frmInfoMsg.ShowInfoMsg("Excessive Query Time", "This query took a long time to run. You can speed up performance by indexing the table by Station_ID and PCode (using File | Explore Database Explorer | Manage Indices).")
                                SlowQueryMsgShown = True
                            End If
                        End If
                    End With

                    Return True

            End Select

        Catch dbEx As DbSqlException
            ' Every Catch ends the marquee progress started by WriteProgress; the Finally block
            ' then re-enables the form.
            ProgressComplete()
            ' The ORA-01013 text separates an Oracle cancel, reported as a timeout warning, from
            ' other database errors, which are shown verbatim.
            If dbEx.Message.Contains("ORA-01013") Then
                'warning only (catches ORA-01013: user requested cancel of current operation)
                WarningMsg("The SQL query could not be executed due to an Oracle timeout error. Consider selecting less data or increasing the timeout setting under Project Preferences.", "", Nothing, False, "WRDB Warning")
            Else
                'error
                ErrorMsg(dbEx.Message)
            End If
            Return False
        Catch tiex As Reflection.TargetInvocationException
            'ORA-01013: user requested cancel of current operation
            ProgressComplete()
            ' Any TargetInvocationException gets the timeout warning without its inner exception
            ' being inspected.
            WarningMsg("The SQL query could not be executed due to an Oracle timeout error. Consider selecting less data or increasing the timeout setting under Project Preferences.", "", Nothing, False, "WRDB Warning")
            Return False
        Catch ex As Exception
            ProgressComplete()
            ' Every other exception, including a non-database error rethrown from LastError, is
            ' reported as a syntax error together with the formatted select.
            ErrorMsg("The SQL query could not be executed due to a syntax error:\n\n" & FormatSQL(SelectString, True) & "\n\n" & "Please reenter your selection criteria.")
            Return False
        Finally
            ' The form is always re-enabled, including after early returns, because the table path
            ' disabled it.
            Me.Enabled = True
            ' All bookkeeping below depends on success, so failed or cancelled queries leave the
            ' previous selection's settings in place.
            If QuerySuccessful Then
                ' A count of -1 means "not counted" and selects the wording of the messages below.
                Dim intRecordCount As Integer = -1
                ' The table the selection was made from: SelectDisplay below makes the selected records' browser the active one.
                Dim intTotalRecords As Integer = ActiveTotalRecords()
                ' "(Unknown)" is kept when the select cannot be parsed for its table.
                Dim strTableName As String = "(Unknown)"
                Dim SQLParser As New clsSQLParser(SelectString)
                If SQLParser.ParseSelect(0) Then strTableName = Project.DB.DB_TableName(SQLParser.Table)
                ' Removing the " Dta" alias leaves a plain table name, which IsSelectionCurrent
                ' later compares with the active table.
                strTableName = strTableName.Replace(" Dta", "")
                Select Case SelectOption
                    ' The SelectAllCreate option stores "(Multiple Tables)"; IsSelectionCurrent
                    ' accepts any table for a stored name that starts with "(Multiple".
                    Case clsWRDB.enumSelectOption.SelectAllCreate
                        strTableName = "(Multiple Tables)"
                End Select

                ' The table path is always counted. A view is counted only when the project's
                ' DisplayRecordCount is not Never. The count is passed the user name along with
                ' the temp object.
                If Project.QueryOption = clsProject.enumQueryOption.Table OrElse Project.DisplayRecordCount <> clsProject.enumDisplayRecordCount.Never Then
                    WriteStatus("Getting record count...")
                    intRecordCount = Project.GetRecordCount(clsProject.TempData, "", clsApplicationSettings.UserName)
                End If

                ' These keys form the saved selection that IsSelectionCurrent, ConfirmSelection
                ' and OutputGraph read back; -1 is stored when no count was taken.
                clsApplicationSettings.SetKey(modSettings.enumKey.ActiveQueryCount, intRecordCount.ToString())
                clsApplicationSettings.SetKey(modSettings.enumKey.ActiveProject, Project.Name)
                clsApplicationSettings.SetKey(modSettings.enumKey.ActiveDB, strTableName)
                ' The date is written in invariant-culture format, so the stored text does not
                ' depend on the user's regional settings.
                clsApplicationSettings.SetKey(modSettings.enumKey.ActiveQueryDate, Now.ToString(CultureInfo.InvariantCulture.DateTimeFormat))
                clsApplicationSettings.SetKey(modSettings.enumKey.ActiveQuerySelect, SelectString)
                clsApplicationSettings.SetKey(modSettings.enumKey.ActiveSelectOption, CStr(SelectOption))

                ' Normal mode hands off to SelectDisplay. In expert mode, or on the MW or View
                ' forms, the code only refreshes any open browsers that show Working tables.
                If Not (MainWRDB.ExpertMode Or IsMWForm Or IsViewForm) Then
                    Dim SelectionResult As Integer = 0
                    SelectDisplay(SelectionResult)
                Else
                    For Each frm As Form In WRDBForms
                        If TypeOf frm Is frmBrowser Then
                            With CType(frm, frmBrowser)
                                If .TableType = clsProject.enumTableTypes.Working Then .FillGrid()
                            End With
                        End If
                    Next
                End If

                ' The unit check runs only outside expert mode, when units come from the PCode,
                ' when confirmation is not suppressed and when the select mentions "Dta.PCode "
                ' with its trailing space. Each list is read from the rows whose Selected_By is
                ' this user.
                If (Not MainWRDB.ExpertMode) AndAlso Project.UnitSource = clsProject.enumUnitSource.PCode AndAlso Not SuppressConfirmation AndAlso SelectString.Contains("Dta.PCode ") Then
                    Dim lstPCodes As List(Of String) = Project.DB.GetRecordList(clsProject.TempData, "PCode", String.Format("WHERE Selected_By='{0}'", clsApplicationSettings.UserName.Replace("'", "''")))
                    Dim lstCCodes As List(Of String) = Project.DB.GetRecordList(clsProject.TempData, "CCode", String.Format("WHERE Selected_By='{0}'", clsApplicationSettings.UserName.Replace("'", "''")))
                    Dim lstSCodes As List(Of String) = Project.DB.GetRecordList(clsProject.TempData, "SCode", String.Format("WHERE Selected_By='{0}'", clsApplicationSettings.UserName.Replace("'", "''")))
                    Dim sWarning As String = "Warning: the selected data include the following PCodes: " & GetCSVList(lstPCodes) & "."
                    ' The warning is shown only when the CCode or SCode list has more than one
                    ' entry. For example, CCodes "ug/L" and "mg/L" are sorted to "mg/L, ug/L" and
                    ' reported, while a single CCode and a single SCode produce no message.
                    If lstCCodes.Count > 1 Then
                        lstCCodes.Sort()
                        sWarning = sWarning & "\n\nThere are multiple units associated with records in the selection: " & GetCSVList(lstCCodes) & "."
                    End If
                    If lstSCodes.Count > 1 Then
                        lstSCodes.Sort()
                        sWarning = sWarning & "\n\nThere are multiple SCodes associated with records in the selection: " & GetCSVList(lstSCodes) & "."
                    End If
                    sWarning = sWarning & "\n\nIf you intend to graph the results or compute summary statistics, please be careful to not combine dissimilar data. You may want to further refine your selection by CCode and/or SCode."
                    If lstCCodes.Count > 1 OrElse lstSCodes.Count > 1 Then frmInfoMsg.ShowInfoMsg("Unit/SCode Warning", sWarning)
                End If

                ' InfoMsgShown is Static, so the long explanatory dialog appears once per form
                ' instance; after that, results go to the status bar.
                Static InfoMsgShown As Boolean = False
                If MainWRDB.ExpertMode Or IsMWForm Or IsViewForm Or SuppressConfirmation Or InfoMsgShown Then
                    ' With no count, only the elapsed time can be reported.
                    If intRecordCount = -1 Then
                        WriteStatus(String.Format("The query successfully completed in {0:N2} seconds.", Sw.ElapsedMilliseconds / 1000), MessageSnoozeMinutes)
                    ElseIf (IsViewForm OrElse intTotalRecords = -1) Or intRecordCount > intTotalRecords Then
                        WriteStatus(String.Format("The query selected {0:N0} records in {1:N2} seconds.", intRecordCount, Sw.ElapsedMilliseconds / 1000), MessageSnoozeMinutes)
                    Else
                        ' For example, 2,500 of 10,000 records gives "(25%)". Max(…, 1) keeps a
                        ' total of 0 from becoming the divisor.
                        WriteStatus(String.Format("The query selected {0:N0} of {1:N0} records ({2:0}%) in {3:N2} seconds.", intRecordCount, intTotalRecords, intRecordCount * 100.0 / Max(intTotalRecords, 1), Sw.ElapsedMilliseconds / 1000), MessageSnoozeMinutes)
                    End If
                Else
                    Dim strWarning As String
                    strWarning = "\n\nThe selected records are displayed in the 'Selected Records' form. Now you can perform additional actions on the selected records, like:\n\n" & "\t\b perform calculations\n" & "\t\b prepare summary and detail reports\n" & "\t\b display graphs in a variety of formats\n" & "\t\b show thematic GIS maps\n" & "\t\b export the selected data to a file\n\n" & "These data stay selected, allowing you to perform multiple actions, until you open a different Working or Master table or quit WRDB.\n\n" & "This message will not be repeated this session; hereafter, look on the status bar to see the number of records selected."
                    ' When the total is unknown or the select contains a UNION, no percentage is
                    ' given. IIf inserts the count with a trailing space, or nothing, so the text
                    ' reads "the 1,234 records" or "the records".
                    If (intTotalRecords = -1) Or SelectString.ToUpper.Contains(" UNION ") Then
                        frmInfoMsg.ShowInfoMsg("WRDB Query", StringFormat("WRDB selected the {0}records that matched your selection criteria in {1:N2} seconds.{2}", IIf(intRecordCount = -1, "", intRecordCount.ToString("N0") & " "), Sw.ElapsedMilliseconds / 1000, strWarning))
                    ElseIf intRecordCount = -1 Then
                        frmInfoMsg.ShowInfoMsg("WRDB Query", StringFormat("WRDB selected many records that matched your selection criteria from the currently selected table (it would take too long to count).{0}", strWarning))
                    Else
                        ' The placeholders are out of order on purpose: {0} is the count, {1} the
                        ' total, {2} the percentage and {3} the explanatory text.
                        frmInfoMsg.ShowInfoMsg("WRDB Query", StringFormat("WRDB selected the {0:N0} records that matched your selection criteria, which is {2:0}% of the {1:N0} records in the currently selected table.{3}", intRecordCount.ToString("N0"), intTotalRecords, intRecordCount * 100.0 / intTotalRecords, strWarning))
                    End If
                    InfoMsgShown = True
                End If
            End If
        End Try
    End Function

    ''' ----------------------------------------------------------------------------
    ''' <summary>
    ''' (private)
    ''' Clears the prior query based on Query option.
    ''' </summary>
    ''' ----------------------------------------------------------------------------
    Private Sub ClearPriorQuery()

        With Project
            ' The view option drops both a table and a view named TempView, so CREATE VIEW will
            ' not collide with either kind of object left behind.
            Select Case Project.QueryOption
                Case clsProject.enumQueryOption.View
                    .DB.DropTable(clsProject.TempView)
                    .DB.DropView(clsProject.TempView)

                Case clsProject.enumQueryOption.Table
                    WriteProgress("Clearing prior query results", ProgressBarStyle.Marquee, False)
                    ' The table option keeps the shared temp table and deletes rows through
                    ' DeleteRecordsSelectedByUser.
                    .DeleteRecordsSelectedByUser(clsProject.TempData)
            End Select
        End With

    End Sub

#End Region

#Region "Graph"

    ''' <summary>
    ''' Confirms if the selection is current.
    ''' </summary>
    ''' <remarks>Must be a working or detail table.</remarks>
    ''' <param name="TableName">Table to check.</param>
    ''' <returns>True if the selection is current.</returns>
    Friend Function IsSelectionCurrent(Optional ByVal TableName As String = "", Optional ByRef Reason As String = "") As Boolean
        With Project
            ' An empty name means the active table.
            If TableName = "" Then TableName = ActiveTableName()
            ' The selected-records browser shows the selection itself, which is current for the table it came from.
            If ActiveBrowser IsNot Nothing AndAlso TableName = ActiveTableName() AndAlso ActiveTableType() = clsProject.enumTableTypes.Temporary Then TableName = clsApplicationSettings.GetKey(modSettings.enumKey.ActiveDB, "")

            Dim strReason As String
            Dim strCurrentProject As String
            Dim strCurrentTable As String
            Dim dtSelectionDate As Date
            Dim dtModificationDate As Date  'date currently selected table was modified

            ' An empty reason means the selection is current. Each check below runs only while no
            ' reason has been found yet, so the first mismatch wins; the final existence check
            ' overrides any earlier one.
            strReason = ""

            ' Get the values recorded when the last query was run
            strCurrentProject = clsApplicationSettings.GetKey(modSettings.enumKey.ActiveProject, "")
            strCurrentTable = clsApplicationSettings.GetKey(modSettings.enumKey.ActiveDB, "")
            ' The 1/1/1900 default makes a missing key the oldest possible date. If no
            ' modification date is stored, the table never counts as changed after the query.
            dtSelectionDate = MyCDate(clsApplicationSettings.GetKey(modSettings.enumKey.ActiveQueryDate, "1/1/1900"))
            dtModificationDate = MyCDate(clsApplicationSettings.GetKey(modSettings.enumKey.ActiveTableModifiedDate, "1/1/1900"))

            ' Check to see if the current values are the same as the prior values
            If .Name <> strCurrentProject Then
                strReason = String.Format("the current Project ({0}) is different than what was active for the previous query ({1})", .Name, strCurrentProject)
            End If
            ' AddBrackets puts both names in the same form before they are compared. A stored
            ' TempView name or a "(Multiple…" name matches any table.
            If (.DB.AddBrackets(TableName) <> .DB.AddBrackets(strCurrentTable)) And (strCurrentTable <> clsProject.TempView) And (Not strCurrentTable.StartsWith("(Multiple")) And (strReason = "") Then
                strReason = String.Format("the active table ({0}) is different than that used for the previous query ({1})", TableName, strCurrentTable)
            End If
            ' A table modified after the last query makes the saved selection stale even if the
            ' names match.
            If dtModificationDate > dtSelectionDate And strReason = "" Then
                strReason = String.Format("the active table ({0}) was modified on {1} which is later than the previous query ({2})", TableName, dtModificationDate.ToString(MyDateTimeFormat()), dtSelectionDate.ToString(MyDateTimeFormat()))
            End If
            ' The temp table (Table option) or temp view (View option) must still exist; otherwise
            ' no selection exists, whatever reason was found earlier.
            If Not ((.QueryOption = clsProject.enumQueryOption.Table) AndAlso (.DB.TableExists(clsProject.TempData))) Then
                If Not ((.QueryOption = clsProject.enumQueryOption.View) AndAlso (.DB.ViewExists(clsProject.TempData))) Then
                    strReason = "you haven't selected any data yet"
                End If
            End If

            ' Reason is always assigned, even when the selection is current; ConfirmSelection
            ' shows it only after a False result.
            Reason = String.Format("You must reselect your data because {0}.", strReason)
            If strReason = "" Then
                Return True
            Else
                Return False
            End If
        End With

    End Function

    ''' <summary>
    ''' Returns True when a command may go ahead on the selected data. If the selection is stale,
    ''' the user chooses to repeat the previous selection, edit it, start a new one or cancel. The
    ''' method then checks that the active table has records and either writes a status line or asks
    ''' for OK/Cancel over a summary of the selection.
    ''' </summary>
    Friend Function ConfirmSelection() As Boolean

        Try

            With Project

                Dim strReason As String = ""
                Dim blnIsCurrent As Boolean = False

                ' "No Prior SQL String!" stands in for the select when none has been stored yet.
                Dim sCurrentSelect As String = FormatSQL(clsApplicationSettings.GetKey(modSettings.enumKey.ActiveQuerySelect, "No Prior SQL String!"), True)
                Dim strMsg As String

                'don't ask for confirmation if the selection is already current
                If Not IsSelectionCurrent(, strReason) Then
                    Dim frmCS As New frmConfirmSelection
                    frmCS.lblInfo.Text = strReason
                    Dim strPrevTableName As String = clsApplicationSettings.GetKey(modSettings.enumKey.ActiveDB, "")
                    ' The two-character "\n" markers become spaces, and double spaces are
                    ' collapsed once, so four spaces become two.
                    Dim strModSPrevSQL As String = sCurrentSelect.Replace("\n", " ").Replace("  ", " ")
                    ' Every occurrence of the previous table name is replaced with the active one,
                    ' so "Select Again" reruns the same criteria against the current table.
                    If Not String.IsNullOrEmpty(strPrevTableName) Then strModSPrevSQL = strModSPrevSQL.Replace(strPrevTableName, ActiveTableName())
                    Dim strModSPrevSQL2 As String = strModSPrevSQL
                    ' The button caption shortens the field list. "SELECT Dta.Station_ID,
                    ' Dta.PCode FROM T Dta WHERE …" becomes "SELECT [Fields] FROM T Dta WHERE …",
                    ' and the caption is then cut to 200 characters. The search for " FROM" is
                    ' case-sensitive, and Retry uses the full text.
                    Dim intFieldsStartIndex As Integer = strModSPrevSQL.IndexOf("Dta.")
                    Dim intFieldsEndIndex As Integer = strModSPrevSQL.IndexOf(" FROM")
                    If intFieldsStartIndex <> -1 AndAlso intFieldsEndIndex <> -1 Then
                        strModSPrevSQL2 = strModSPrevSQL.Substring(0, intFieldsStartIndex) & "[Fields]" & strModSPrevSQL.Substring(intFieldsEndIndex)
                    End If
                    frmCS.btnSelectPrev.Text &= Strings.Left(strModSPrevSQL2, 200)
                    ' Only Cancel, or a failed Retry, returns False. After SelectAll or
                    ' SelectAdvanced the selection is treated as current without their results
                    ' being checked.
                    Select Case frmCS.ShowDialog(Me)
                        Case DialogResult.OK ' user hit Select All (=previous selection)
                            SelectAll(True)
                        Case DialogResult.Retry ' user hit Select Again (start with previous selection)
                            sCurrentSelect = strModSPrevSQL
                            If Not SelectData(sCurrentSelect, clsWRDB.enumSelectOption.SelectActiveCreate, True) Then Return False
                        Case DialogResult.Yes ' user hit Select New (start fresh)
                            SelectAdvanced()
                        Case DialogResult.Cancel ' user hit Cancel (exit the calling routine)
                            Return False
                    End Select
                    blnIsCurrent = True
                End If

                ' A tracking count of 0 aborts the command; -1 means the total is unknown.
                Dim intTotalRecords As Integer = .GetTrackingRecordCount(ActiveTableName())
                If intTotalRecords = 0 Then
                    WarningMsgFmt("No records exist in the table ({0}), so the command has been cancelled.", ActiveTableName())
                    Return False
                End If
                ' This is the count SelectData stored, so it can be -1 when no count was taken.
                Dim intRecordsSelected As Integer = CInt(clsApplicationSettings.GetKey(modSettings.enumKey.ActiveQueryCount, "0"))
                Dim dtSelectionDate As Date = MyCDate(clsApplicationSettings.GetKey(modSettings.enumKey.ActiveQueryDate, "1/1/1900"))
                ' The percentage is used only in the final message, which runs only when the total
                ' is known.
                Dim PctSelected As Double = intRecordsSelected * 100.0 / intTotalRecords

                ' In expert mode, or right after reselecting, only a status line is written and no
                ' confirmation is asked.
                If MainWRDB.ExpertMode Or blnIsCurrent Then
                    If intTotalRecords = -1 Then
                        WriteStatus(String.Format("{0:N0} records selected", intRecordsSelected), 5)
                    Else
                        WriteStatus(String.Format("{0:N0} of {1:N0} records selected ({2:0}%)", intRecordsSelected, intTotalRecords, intRecordsSelected * 100.0 / intTotalRecords), 5)
                    End If
                    Return True
                End If
                ' Long selects are cut to 1000 characters so the message box stays readable.
                If sCurrentSelect.Length > 1000 Then sCurrentSelect = sCurrentSelect.Substring(0, 1000) & "..."
                ' With an unknown total or a UNION, the total and percentage lines are left out,
                ' and the record line is also left out when no count was stored.
                If intTotalRecords = -1 Or sCurrentSelect.ToUpper.Contains(" UNION ") Then
                    If intRecordsSelected = -1 Then
                        strMsg = StringFormat("Date Run: {0}\nSQL Selection Statement:\n\n{1}\n\nContinue with operation?", dtSelectionDate.ToString(MyDateTimeFormat()), sCurrentSelect)
                    Else
                        strMsg = StringFormat("Date Run: {0}\nRecords Selected: {1}\nSQL Selection Statement:\n\n{2}\n\nContinue with operation?", dtSelectionDate.ToString(MyDateTimeFormat()), intRecordsSelected, sCurrentSelect)
                    End If
                Else
                    strMsg = StringFormat("Date Run: {0}\nTotal Records: {1}\nRecords Selected: {2} ({3:0}%)\nSQL Selection Statement:\n\n{4}\n\nContinue with operation?", dtSelectionDate.ToString(MyDateTimeFormat()), intTotalRecords, intRecordsSelected, PctSelected, sCurrentSelect)
                End If
                Return (MessageBox.Show(strMsg, "Confirm Selection", MessageBoxButtons.OKCancel, MessageBoxIcon.Question) = DialogResult.OK)

            End With

        Catch ex As Exception
            ' Errors are reported, and the function then returns its default False, which stops
            ' the caller.
            ErrorMsg("", ex)
        End Try

    End Function

    ''' <summary>
    ''' Performs a Graph on the selected data and the graph type.
    ''' </summary>
    ''' <param name="GraphType">Type of graph.</param>
    Friend Sub OutputGraph(ByVal GraphType As modGraph.enumGraphType, Optional ByVal BypassManageSeries As Boolean = False)

        Try

            With Project

                ' The guards run in order: connection, support tables, then selection
                ' confirmation. Any failure ends the command here.
                If Not TestConnection() Then Exit Sub
                If Not CheckSupportTablesExist() Then Exit Sub
                If Not ConfirmSelection() Then Exit Sub

                Dim clsGraph As New clsGraph

                Dim strSelect As String = clsApplicationSettings.GetKey(modSettings.enumKey.ActiveQuerySelect, "")
                ' The graph gets the project name, the full temp-data name and the stored select
                ' string.
                clsGraph.ShowGraph(Me, .Name, .FullTableName(clsProject.TempData), GraphType, BypassManageSeries, strSelect)

            End With

        Catch ex As Exception
            ErrorMsg("", ex)
        End Try

    End Sub

#End Region

#Region "Query"

    ''' <summary>
    ''' Displays the Graph form.
    ''' </summary>
    Friend Sub ShowGraph()

        Try

            Dim clsGraph As New clsGraph
            ' Opens the graph window with no project table or selection, and without the
            ' connection and selection checks that OutputGraph makes.
            clsGraph.ShowGraph(Me, "", False, "WRDB Graph")

        Catch ex As Exception
            ErrorMsg("", ex)
        End Try

    End Sub

#End Region

#Region "Report"

    ''' <summary>
    ''' Gets the description of the value contained within the parentheses of the field.
    ''' </summary>
    ''' <param name="s">String representing the field.</param>
    ''' <returns>String of the value in the parentheses.</returns>
    ''' <remarks>
    ''' e.g. "HG" returned from "SUM(HG) "As Total SUM(HG)" 
    '''      "AVG" returned from "Dta.Value AVG(YEAR(Dta.Dates)) Year(Dates) "As AVG YEAR(Dates)" 
    ''' </remarks>
    Private Function GetField(ByVal s As String) As String
        ' The result is the text between the first "(" and the first ")"; "SUM(HG) As Total" gives
        ' "HG". Input with no "(" is returned unchanged.
        Dim intStart As Integer = s.IndexOf("(")
        Dim intEnd As Integer = s.IndexOf(")")
        If intStart = -1 Then
            Return s
        Else
            Return s.Substring(intStart + 1, intEnd - intStart - 1)
        End If
    End Function

    ''' <summary>
    ''' Strips an alias from a field.
    ''' </summary>
    ''' <param name="s">String representing the field.</param>
    ''' <returns>String representing the field without an alias.</returns>
    ''' <remarks>
    ''' e.g. "HG" returned from "Dta.Sum(HG) "As Total SUM(HG)"
    '''      "Year(dates)" returned from "Dta.Year(dates) "As Year(dates)"
    ''' </remarks>
    Private Function StripAlias(ByVal s As String) As String
        ' With no "(", everything after the first dot is kept, so "Dta.PCode" gives "PCode". With
        ' a "(", the text from just after it through the first dot is removed: in "SUM(Dta.HG)",
        ' Remove(4, 4) drops "Dta." and leaves "SUM(HG)". The first dot is expected to follow the
        ' "(".
        Dim intStart As Integer = s.IndexOf("(")
        Dim intEnd As Integer = s.IndexOf(")")
        Dim intDotLocAlias As Integer = s.IndexOf(".")
        If intStart = -1 Then ' if no function, then go to the first dot
            Return s.Substring(intDotLocAlias + 1)
        Else
            Return s.Remove(intStart + 1, intDotLocAlias - intStart)
        End If
    End Function

    ''' ----------------------------------------------------------------------------
    ''' <summary>
    ''' Compiles the Org, PCode, and Criteria override based on the station criteria.
    ''' </summary>
    ''' ----------------------------------------------------------------------------
    Private Function CompiledCriteria() As DataTable
        Dim rdr As DbDataReader
        Dim strStation As String
        Dim strPCode As String
        Dim strMonth As String
        Dim strKey As String
        Dim CritOverrideList() As String
        Dim strField As String

        WriteProgress("Compiling PCodes", ProgressBarStyle.Marquee, False)

        ' Rows are keyed by station, PCode and month list joined with tabs, so one Find call
        ' locates the current criterion for a combination.
        CompiledCriteria = New DataTable

        With CompiledCriteria
            .Columns.Add("Key", GetType(String))
            .Columns.Add("CritGroup", GetType(String))
            .Columns.Add("Station_ID", GetType(String))
            .Columns.Add("PCode", GetType(String))
            .Columns.Add("Monthlist", GetType(String))
            .Columns.Add("Priority", GetType(Double))
            .Columns.Add("MinCrit", GetType(Double))
            .Columns.Add("MaxCrit", GetType(Double))

            ' The primary key is what lets Rows.Find look up a row by key.
            .PrimaryKey = New DataColumn() {.Columns("Key")}
        End With

        ' The first pass gives each station/PCode in this user's selected rows its default PCodes
        ' criteria, with an empty month list, priority -1 and group "PCode".
        rdr = Project.DB.ExecuteReader(String.Format("SELECT DISTINCT " & vbCrLf &
                                                     "    Dta.Station_ID, " & vbCrLf &
                                                     "    Dta.PCode, " & vbCrLf &
                                                     "    PCodes.Min_Criteria, " & vbCrLf &
                                                     "    PCodes.Max_Criteria " & vbCrLf &
                                                     "FROM " & vbCrLf &
                                                     "    {0} Dta," & vbCrLf &
                                                     "    {1} PCodes" & vbCrLf &
                                                     "WHERE " & vbCrLf &
                                                     "    Dta.PCode=PCodes.PCode " & vbCrLf &
                                                     "    AND Dta.Selected_By = '{2}'", Project.FullTableName(clsProject.TempData), Project.FullTableName(clsProject.enumTableTypes.PCodes), clsApplicationSettings.UserName.Replace("'", "''")), CommandBehavior.Default)

        Do While (rdr IsNot Nothing) AndAlso (rdr.Read)
            strStation = TestNull(rdr.GetValue(0), "")
            strPCode = TestNull(rdr.GetValue(1), "")
            strMonth = ""
            strKey = strStation & vbTab & strPCode & vbTab & strMonth
            ' Only the first row read for a key is kept. A null min or max becomes Double.MinValue
            ' or Double.MaxValue, leaving that side unbounded.
            If CompiledCriteria.Rows.Find(strKey) Is Nothing Then CompiledCriteria.Rows.Add(strKey, "PCode", strStation, strPCode, strMonth, -1, TestNull(rdr.GetValue(2), Double.MinValue), TestNull(rdr.GetValue(3), Double.MaxValue))
        Loop
        rdr.Close()

        ' Calculate the monthly override.
        WriteProgress("Compiling criteria overrides", ProgressBarStyle.Marquee, False)

        ' Set crit override list.
        CritOverrideList = "Station_ID,Station_Type,HUC,Branch_ID,Reach_ID,Agency,Remarks,Other,WaterBodyType,Basin_Name,County_Name,EcoRegion,PlanRegion".Split(","c)

        ' Cycle through each override.
        For Each strField In CritOverrideList

            WriteProgress("Compiling criteria overrides for " & strField, ProgressBarStyle.Marquee, False)

            ' Create DataReader.
            rdr = Project.DB.ExecuteReader(String.Format("SELECT DISTINCT " & vbCrLf &
                                                         "    Dta.Station_ID, " & vbCrLf &
                                                         "    Crit.PCode, " & vbCrLf &
                                                         "    Crit.Month_list, " & vbCrLf &
                                                         "    Crit.CritGroup, " & vbCrLf &
                                                         "    Crit.Priority, " & vbCrLf &
                                                         "    Crit.Min_Criteria, " & vbCrLf &
                                                         "    Crit.Max_Criteria " & vbCrLf &
                                                         "FROM " & vbCrLf &
                                                         "    {0} Dta, " & vbCrLf &
                                                         "    Criteria Crit, " & vbCrLf &
                                                         "    Stations " & vbCrLf &
                                                         "WHERE " & vbCrLf &
                                                         "    Dta.PCode=Crit.PCode " & vbCrLf &
                                                         "    AND Stations.{1}=Crit.{2} " & vbCrLf &
                                                         "    AND Dta.Station_ID=Stations.Station_ID " & vbCrLf &
                                                         "    AND Dta.Selected_By = '{3}'", Project.FullTableName(clsProject.TempData), strField, strField, clsApplicationSettings.UserName.Replace("'", "''")), CommandBehavior.Default)

            Dim dblPriority As Double
            Dim row As DataRow
            Dim strCriteriaGroup As String

            Do While (rdr IsNot Nothing) AndAlso rdr.Read
                strStation = TestNull(rdr.GetValue(0), "")
                strPCode = TestNull(rdr.GetValue(1), "")
                strMonth = TestNull(rdr.GetValue(2), "")
                strCriteriaGroup = TestNull(rdr.GetValue(3), "")
                ' A null priority becomes 0, which still outranks the -1 defaults.
                dblPriority = TestNull(rdr.GetValue(4), 0)
                strKey = strStation & vbTab & strPCode & vbTab & strMonth
                row = CompiledCriteria.Rows.Find(strKey)
                ' A new key is added as it is. For example, an override with month list "6,7" gets
                ' its own key next to the default row with an empty month list.
                If row Is Nothing Then
                    CompiledCriteria.Rows.Add(strKey, strCriteriaGroup, strStation, strPCode, strMonth, dblPriority, TestNull(rdr.GetValue(5), Double.MinValue), TestNull(rdr.GetValue(6), Double.MaxValue))
                ElseIf dblPriority > row.Item("Priority") Then
                    CompiledCriteria.Rows.Remove(row)
                    CompiledCriteria.Rows.Add(strKey, strCriteriaGroup, strStation, strPCode, strMonth, dblPriority, TestNull(rdr.GetValue(5), Double.MinValue), TestNull(rdr.GetValue(6), Double.MaxValue))
                End If
            Loop
            ' Each pass closes its reader before the next field opens a new one into the same
            ' variable.
            rdr.Close()
        Next
    End Function

#End Region

#End Region

End Class
