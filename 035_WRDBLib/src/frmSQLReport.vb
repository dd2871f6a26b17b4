' Lets the user build a SELECT query from table columns and database functions, shows the SQL,
' checks its syntax, and saves it as a .rpt file or runs it as a report or export. Loading fills
' the table and function lists, and picking a table fills the field list. Add, Remove, Clear and
' the move buttons edit the entries in lstSelected and then call RefreshSQL, which runs BuildSQL
' and writes the formatted result to txtSQL. Each change to txtSQL re-checks the syntax and
' enables or disables Save and View. BuildSQL reads nothing but lstSelected, so the entry format
' made in btnAdd_Click is what the generator relies on.
Imports WRDB.Project

Public Class frmSQLReport
    Friend Property FullTableName As String
        Get
            Return Me.MyFullTableName
        End Get
        Set(value As String)
            Me.MyFullTableName = value
        End Set
    End Property
    Friend MyFullTableName As String
    Dim JoinClause As String = ""      'string to store joinclause
    Dim FieldList As String = ""
    Dim PriorWhere As String = ""      'string to store WHERE clause
    Dim PriorJoin As String = ""

    ''' <summary>
    ''' Index 0 of lstTables, "Current Browser", stands for the working data. Other code maps it to
    ''' the dataset table "Working" and the alias Dta.
    ''' </summary>
    Private Sub frmQuery_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        lstTables.Items.Add("Current Browser")
        For eType As clsProject.enumTableTypes = clsProject.enumTableTypes.Stations To clsProject.enumTableTypes.Tracking
            Select Case eType
                ' Only Stations to RCodes and StationGroup to Tracking are listed. QCodes and any other type in
                ' the range are skipped.
                Case clsProject.enumTableTypes.Stations To clsProject.enumTableTypes.RCodes, clsProject.enumTableTypes.StationGroup To clsProject.enumTableTypes.Tracking
                    lstTables.Items.Add(modWRDB.Project.TableName(eType))
                Case clsProject.enumTableTypes.QCodes
                Case Else
            End Select
        Next
        ' Setting the index raises lstTables_SelectedIndexChanged, which fills lstFields for the
        ' first entry.
        lstTables.SelectedIndex = 0

        With lstFunc
            .Items.Clear()
            ' The blank first entry means "no function", so the bare field is added. Group headers
            ' start with "-", so cbo_Changed disables Add for them and btnAdd_Click ignores them.
            .Items.AddRange(New String() {"", "-Aggregate-"})
            .Items.AddRange(modWRDB.Project.DB.GetAggregateFunctions.ToArray)
            .Items.Add("---String---")
            .Items.AddRange(modWRDB.Project.DB.GetStringFunctions.ToArray)
            .Items.Add("----Math----")
            .Items.AddRange(modWRDB.Project.DB.GetMathFunctions.ToArray)
            .Items.Add("----Date----")
            .Items.AddRange(modWRDB.Project.DB.GetDateFunctions.ToArray)
            .SelectedIndex = 0
        End With
    End Sub
    ''' <summary>
    ''' Returns the text between the first "(" and the first ")", or the whole string when there is
    ''' no "(". For example, "SUM(Dta.Result)" gives "Dta.Result".
    ''' </summary>
    Private Function GetField(ByVal s As String) As String
        Dim i As Integer = s.IndexOf("(")
        Dim iClose As Integer = s.IndexOf(")")
        If i = -1 Then
            Return s
        End If
        Return s.Substring(i + 1, iClose - i - 1)
    End Function
    ''' <summary>
    ''' Takes the part before the first "." of the field. For example, "Group By"-stripped
    ''' "AVG(Stations.Elevation)" gives "Stations".
    ''' </summary>
    Private Function GetTable(ByVal s As String) As String
        Return GetField(s).Split(CChar("."))(0)
    End Function

    ''' <summary>
    ''' The first entry's table becomes the FROM table, and each other distinct table becomes a
    ''' JOIN, in order of first appearance. For example, entries "Stations.Station_Name" and
    ''' "Dta.Result" give FROM the Stations table with the Stations name as alias, then JOIN the
    ''' working table Dta ON that alias.Station_ID=Dta.Station_ID, and finally ORDER BY both fields.
    ''' </summary>
    Friend Function BuildSQL() As String
        Try
            ' -1 marks that no base table has been seen yet. The first entry's type replaces it.
            Dim baseType As clsProject.enumTableTypes = -1
            Dim baseTableName As String
            Dim selList As New List(Of String)
            Dim grpList As New List(Of String)
            Dim joinTableTypes As New List(Of clsProject.enumTableTypes)
            Dim SQL As String = ""

            ' An empty selection yields "", so RefreshSQL blanks the SQL box.
            If lstSelected.Items.Count <= 0 Then
                Return ""
            End If

            For Each s As String In lstSelected.Items
                ' A Group By entry goes into both the select list and the group list, with its
                ' prefix removed.
                If s.StartsWith("Group By") Then
                    selList.Add(s.Replace("Group By ", ""))
                    grpList.Add(s.Replace("Group By ", ""))
                Else
                    selList.Add(s)
                End If
                Dim thisType As clsProject.enumTableTypes
                ' The Dta alias does not name a real table, so it is mapped straight to the Temporary
                ' type instead of being looked up by name.
                If Me.GetTable(s.Replace("Group By ", "")) = "Dta" Then
                    thisType = clsProject.enumTableTypes.Temporary
                Else
                    thisType = modWRDB.Project.GetTableType(GetTable(s.Replace("Group By ", "")))
                End If
                If baseType = -1 Then
                    baseType = thisType
                ElseIf thisType <> baseType And Not joinTableTypes.Contains(thisType) Then
                    joinTableTypes.Add(thisType)
                End If
            Next

            Dim flds As String = ""
            For Each s As String In selList
                If flds = "" Then
                    flds = s 'Append the item to the FLDs variable 
                Else
                    flds &= ", " & s
                End If
            Next
            SQL = "SELECT " & flds

            'The working data table uses the alias Dta; all other tables use their own table name
            baseTableName = "Dta"
            ' Any type below Stations in the enum keeps the Dta alias.
            If baseType >= clsProject.enumTableTypes.Stations Then
                baseTableName = modWRDB.Project.TableName(baseType)
            End If
            ' The full table name goes after FROM, and the alias follows it. Select entries use
            ' the alias as their table prefix.
            SQL &= String.Format(" FROM {0} {1}", modWRDB.Project.FullTableName(baseType), baseTableName)

            'Now add in the JOINS if needed
            For Each joinType As clsProject.enumTableTypes In joinTableTypes
                Dim baseID As String = ""
                ' The join column is chosen from the joined table's type. When the joined table is
                ' the working data, the base table's type decides it instead. The same column name
                ' is used on both sides of ON.
                Select Case joinType
                    Case clsProject.enumTableTypes.Temporary
                        Select Case baseType
                            Case clsProject.enumTableTypes.Stations, clsProject.enumTableTypes.StationGroup
                                baseID = "Station_ID"
                            Case clsProject.enumTableTypes.Criteria, clsProject.enumTableTypes.Validation
                                baseID = "PCode"
                            Case clsProject.enumTableTypes.Stations
                                baseID = "Agency"
                            Case clsProject.enumTableTypes.Branches
                                baseID = "Branch_ID"
                            Case clsProject.enumTableTypes.CCodes
                                baseID = "CCode"
                            Case clsProject.enumTableTypes.QCodes
                                baseID = "QCode"
                            Case clsProject.enumTableTypes.RCodes
                                baseID = "RCode"
                            Case clsProject.enumTableTypes.Tracking
                                baseID = "Track_ID"
                        End Select
                    Case clsProject.enumTableTypes.Stations, clsProject.enumTableTypes.StationGroup
                        baseID = "Station_ID"
                    Case clsProject.enumTableTypes.Criteria, clsProject.enumTableTypes.Validation
                        baseID = "PCode"
                    Case clsProject.enumTableTypes.Stations
                        baseID = "Agency"
                    Case clsProject.enumTableTypes.Branches
                        baseID = "Branch_ID"
                    Case clsProject.enumTableTypes.CCodes
                        baseID = "CCode"
                    Case clsProject.enumTableTypes.QCodes
                        baseID = "QCode"
                    Case clsProject.enumTableTypes.RCodes
                        baseID = "RCode"
                    Case clsProject.enumTableTypes.Tracking
                        baseID = "Track_ID"
                End Select

                Dim joinTableName As String = ""
                If joinType = clsProject.enumTableTypes.Temporary Then
                    joinTableName = "Dta"
                Else
                    joinTableName = modWRDB.Project.TableName(joinType)
                End If
                SQL &= String.Format(" JOIN {0} {1} ON {2}.{3}={4}.{5}", modWRDB.Project.FullTableName(joinType), joinTableName, baseTableName, baseID, joinTableName, baseID)
            Next

            ' Only when the FROM table is the working data are rows limited to those selected by
            ' the current user. Appending "" turns a Nothing user name into an empty string, and
            ' doubling single quotes keeps the literal intact.
            If baseType = clsProject.enumTableTypes.Temporary Then
                SQL &= String.Format(" WHERE Selected_By='{0}'", (clsApplicationSettings.UserName & "").Replace("'", "''"))
            End If

            Dim grpby As String = ""
            For Each s As String In grpList
                If grpby = "" Then
                    grpby = s
                Else
                    grpby &= ", " & s
                End If
            Next
            If grpList.Count > 0 Then
                SQL &= " GROUP BY " & grpby
            End If

            ' Sorting follows the grouped columns when there are any, and otherwise the whole
            ' select list.
            If grpList.Count > 0 Then
                SQL &= " ORDER BY " & grpby
            Else
                SQL &= " ORDER BY " & flds
            End If
            Return SQL
        Catch ex As Exception
            modCommon.ErrorMsg("", ex)
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' Confirmation is asked for only when there are entries that would be lost.
    ''' </summary>
    Private Sub btnClose_Click(sender As System.Object, e As System.EventArgs) Handles btnCancel.Click
        If lstSelected.Items.Count > 0 Then
            If modCommon.WarningMsg("Are you sure you want to close this form and lose your edits?", "", Nothing, False, "WRDB Warning") = DialogResult.Cancel Then
                Exit Sub
            End If
        End If
        Me.Close()
    End Sub

    Private Sub lstTables_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles lstTables.SelectedIndexChanged
        If lstTables.SelectedIndex = -1 Then Exit Sub
        lstFields.Items.Clear()
        ' The "Current Browser" entry reads its columns from the dataset table "Working". Other
        ' entries use the list text as the dataset table name.
        For Each col As DataColumn In modWRDB.ActiveProject.dsWRDB.Tables.Item(IIf(lstTables.SelectedIndex = 0, "Working", lstTables.Text)).Columns
            ' RecID is left out of the field list, compared without regard to case.
            If Not col.ColumnName.Equals("RecID", StringComparison.OrdinalIgnoreCase) Then
                lstFields.Items.Add(col.ColumnName)
            End If
        Next
        If lstFields.Items.Count > 0 Then lstFields.SelectedIndex = 0
        ' Resetting the function and unchecking Group By means each new table starts from a plain
        ' field.
        If lstFunc.Items.Count > 0 Then lstFunc.SelectedIndex = 0

        chkGroupBy.Checked = False
    End Sub

    ''' <summary>
    ''' Header entries disable Add. Each change also unchecks Group By and regenerates the SQL.
    ''' </summary>
    Private Sub cbo_Changed(sender As System.Object, e As System.EventArgs) Handles lstFunc.SelectedIndexChanged
        If lstFunc.Text.StartsWith("-") Then
            btnAdd.Enabled = False
        Else
            btnAdd.Enabled = True
        End If
        chkGroupBy.Checked = False
        RefreshSQL()
    End Sub
    Private Sub RefreshSQL()
        ' BuildSQL's output is formatted and its carriage returns are turned into CR/LF pairs so
        ' the multi-line TextBox shows separate lines.
        txtSQL.Text = modCommon.StringFormat(modCommon.FormatSQL(Me.BuildSQL, False)).Replace(vbCr, vbCrLf)
    End Sub

    Private Sub lnkSqlValid_Click(sender As System.Object, e As System.EventArgs) Handles lnkSqlValid.Click
        If modWRDB.ActiveProject.DB.IsSqlValid(txtSQL.Text) Then
            Windows.Forms.MessageBox.Show("The SQL string has a valid syntax.", "SQL Query")
        Else
            MessageBox.Show("The SQL string has an invalid syntax: " & modWRDB.ActiveProject.DB.LastException.Message, "SQL Syntax Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
    End Sub

    Private Sub btnSave_Click(sender As System.Object, e As System.EventArgs) Handles btnSave.Click
        Dim dSaveSQL As New SaveFileDialog
        dSaveSQL.AddExtension = True
        dSaveSQL.CheckPathExists = True
        dSaveSQL.DefaultExt = "rpt"
        dSaveSQL.SupportMultiDottedExtensions = False
        dSaveSQL.Filter = "Saved SQL Report File (*.rpt)|*.rpt"
        ' TestNull falls back to MyDataPath when the project has no report folder.
        dSaveSQL.InitialDirectory = TestNull(modWRDB.Project.RptDir, MyDataPath)

        If dSaveSQL.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            ' Passing False overwrites an existing file. The text box content is saved as shown,
            ' so hand edits are kept.
            Dim sw As New IO.StreamWriter(dSaveSQL.FileName, False)
            sw.Write(txtSQL.Text)
            sw.Close()
            sw.Dispose()
            Me.Close()
        End If
    End Sub


    Private Sub btnHelp_Click(sender As System.Object, e As System.EventArgs) Handles btnHelp.Click
        modHelp.ShowHelp(enumHelpManuals.WRDB, enumHelpTopics.saved_report)
    End Sub

#Region " Supressed Items "
    ''' <summary>
    ''' Save and View stay enabled only while the current text passes IsSqlValid.
    ''' </summary>
    Private Sub UpdateValidLink(ByVal SQL As String)
        lnkSqlValid.Visible = True
        picSqlValid.Visible = True
        If modWRDB.Project.DB.IsSqlValid(SQL) Then
            lnkSqlValid.Text = "Query syntax is valid"
            picSqlValid.Image = My.Resources.OK
            btnSave.Enabled = True
            btnView.Enabled = True
        Else
            lnkSqlValid.Text = "Query syntax is invalid..."
            picSqlValid.Image = My.Resources.Critical
            btnSave.Enabled = False
            btnView.Enabled = False
        End If
    End Sub
    ''' <summary>
    ''' Fires on every edit, including each RefreshSQL, so the check tracks both generated and typed
    ''' SQL.
    ''' </summary>
    Private Sub txtSQL_TextChanged(sender As System.Object, e As System.EventArgs) Handles txtSQL.TextChanged
        UpdateValidLink(txtSQL.Text)
    End Sub
    Private Sub btnAdd_Click(sender As System.Object, e As System.EventArgs) Handles btnAdd.Click
        If lstTables.SelectedIndex = -1 OrElse lstFields.SelectedIndex = -1 OrElse lstFunc.SelectedIndex = -1 Then Exit Sub
        If lstFunc.Text.StartsWith("-") Then
            Exit Sub
        End If

        ' Entries are written as "Table.Field", using Dta for the working data, which is the form
        ' GetTable and BuildSQL parse back.
        Dim s As String = String.Format("{0}.{1}", IIf(lstTables.SelectedIndex = 0, "Dta", lstTables.Text), lstFields.Text)

        If lstFunc.Text = "" Then
            lstSelected.Items.Add(IIf(chkGroupBy.Checked, "Group By ", "") & s)
        Else
            ' Each "fld" in the function text is replaced by the field. For example, a template
            ' "AVG(fld)" with Stations and Elevation gives "AVG(Stations.Elevation)", prefixed by
            ' "Group By " when that box is checked.
            lstSelected.Items.Add(IIf(chkGroupBy.Checked, "Group By ", "") & lstFunc.Text.Replace("fld", s))
        End If
        lstSelected.SelectedIndex = lstSelected.Items.Count - 1
        RefreshSQL()
    End Sub

    Private Sub btnRemove_Click(sender As System.Object, e As System.EventArgs) Handles btnRemove.Click
        With lstSelected
            Dim OldIndex As Integer = .SelectedIndex
            If .SelectedIndex <> -1 Then
                .Items.RemoveAt(.SelectedIndex)
                ' Selection stays at the same position, or moves to the new last item when the
                ' last one was removed. On an empty list it becomes -1.
                .SelectedIndex = Math.Min(.Items.Count - 1, OldIndex)
            End If
        End With
        RefreshSQL()
    End Sub

    Private Sub btnClear_Click(sender As System.Object, e As System.EventArgs) Handles btnClear.Click
        lstSelected.Items.Clear()
        lstTables.SelectedIndex = 0
        lstFields.SelectedIndex = 0
        lstFunc.SelectedIndex = 0
        chkGroupBy.Checked = False
        RefreshSQL()
    End Sub

    Private Sub BtnRun_Click(sender As System.Object, e As System.EventArgs) Handles btnView.Click
        ' The button's caption, set outside this form, decides between exporting and showing the
        ' SQL as a report.
        If btnView.Text = "Export" Then
            modWRDB.MainForm.OutputExport("", False, False, "", txtSQL.Text)
        Else
            modWRDB.MainForm.OutputReport(frmMain.enumReportType.SavedReport, False, "Custom Report", txtSQL.Text)
        End If
    End Sub

    ''' <summary>
    ''' Order matters: the first entry sets the FROM table and the select and sort order. At the
    ''' top, index 0 keeps the item in place.
    ''' </summary>
    Private Sub BtnMoveUp_Click(sender As System.Object, e As System.EventArgs) Handles btnMoveUp.Click
        With lstSelected
            If .SelectedIndex = -1 Then Exit Sub
            Dim index As Integer = .SelectedIndex
            Dim item As String = .Items(.SelectedIndex)
            .Items.RemoveAt(.SelectedIndex)
            .Items.Insert(modCommon.Max(0, index - 1), item)
            .SelectedIndex = modCommon.Max(0, index - 1)
        End With
        RefreshSQL()
    End Sub
    Private Sub btnMoveDn_Click(sender As System.Object, e As System.EventArgs) Handles btnMoveDn.Click
        With lstSelected
            If .SelectedIndex = -1 Then Exit Sub
            Dim index As Integer = .SelectedIndex
            Dim item As String = .Items(.SelectedIndex)
            .Items.RemoveAt(.SelectedIndex)
            ' After RemoveAt, Count is one less, so the last item re-inserts at the end. For
            ' example, with 3 items, moving index 2 inserts at 2 again.
            .Items.Insert(modCommon.Min(.Items.Count, index + 1), item)
            .SelectedIndex = modCommon.Min(.Items.Count - 1, index + 1)
        End With
        RefreshSQL()
    End Sub

    ''' <summary>
    ''' Double-clicking a field or function adds it by going through btnAdd, with the same checks.
    ''' </summary>
    Private Sub lst_DoubleClick(sender As System.Object, e As System.EventArgs) Handles lstFields.DoubleClick, lstFunc.DoubleClick
        btnAdd.PerformClick()
    End Sub
#End Region
End Class
