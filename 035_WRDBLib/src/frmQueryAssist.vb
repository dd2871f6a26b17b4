' Lets the user build the right-hand side of a SQL condition for one field of a table, either by
' picking values from a lookup table or by typing a value, range, list or wildcard. The caller
' builds the form with a table, a field and an assist kind, shows it, and then reads QueryString,
' which turns the picked list items or the text boxes and option buttons into SQL text. Lookup
' tables are loaded once into the project's shared DataSet and stay there after this form closes;
' only the Validation table is dropped on close. FilterTables can narrow the lookup grid to values
' that occur in the queried table. LastTxt and the OK buttons tie the typing path together: the
' list dialog writes into the last text box that lost focus, and OK is enabled only when the input
' passes the checks in TextChanged.
Option Explicit On
Imports System.Windows.Forms
Imports WRDB.GIS
Imports WRDB.Project
Imports WRDB.DBProviders

Public Class frmQueryAssist

  ''' <summary>
  ''' Kinds of assistance. The first seven values (0 to 6) pick from a lookup table, and the last
  ''' three are typed. Load and FilterTables depend on this order, through Case 0 To 6 and
  ''' Choose(AssistType + 1, ...).
  ''' </summary>
  Friend Enum enumAssist
    StationID
    PCode
    CCode
    RCode
    QCode
    Agency
    Validate
    DateTimeValue
    RealValue
    StringValue
  End Enum

  ''' <summary>
  ''' Chooses the layout in Load and the SQL form in QueryString. With the parameterless constructor
  ''' it stays StationID.
  ''' </summary>
  Private AssistType As enumAssist
  ''' <summary>
  ''' Column of the queried table that the condition applies to. For Validate it also selects the
  ''' Field_Name rows that are loaded.
  ''' </summary>
  Private FieldName As String
  ''' <summary>
  ''' Queried table, not the lookup table. An unset value (Nothing) compares equal to "" in VB, so
  ''' Load then disables the availability and list features.
  ''' </summary>
  Private TableName As String
  ''' <summary>
  ''' Last filter text typed in the filter dialog. It is kept for the life of this form so that
  ''' reopening the dialog shows it again.
  ''' </summary>
  Private FilterString As String = ""

  Public Sub New()
    MyBase.New()
    'This call is required by the Windows Form Designer.
    InitializeComponent()
  End Sub

  ''' <summary>
  ''' The constructor that callers use to set the table, field and assist kind. These must be set
  ''' before Load runs, because Load reads all three.
  ''' </summary>
  Friend Sub New(ByVal _TableName As String, _
                        ByVal _FieldName As String, _
                        ByVal _AssistType As enumAssist)
    MyBase.New()
    'This call is required by the Windows Form Designer.
    InitializeComponent()
    Me.TableName = _TableName
    Me.FieldName = _FieldName
    Me.AssistType = _AssistType
  End Sub

  Private Sub frmQueryAssist_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
    ' The Validation table holds only the rows for this form's FieldName, so it is removed here
    ' and the next form rebuilds it for its own field. The other lookup tables are cached in the
    ' DataSet for later forms.
    If ActiveProject.DataSet.Tables.Contains("Validation") = True Then ActiveProject.DataSet.Tables.Remove("Validation")
    SaveWindowPos("WRDB6", Me)
  End Sub

  Private Sub frmQueryAssist_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
    Try
      GetWindowPos("WRDB6", Me)

      Select Case AssistType
        ' Lookup modes. Choose is 1-based, so for example PCode (1) gives Choose(2, ...) =
        ' "PCodes", with key field "PCode".
        Case 0 To 6
          'Display support data
          pnlValues.Visible = False
          pnlSupport.Visible = True
          ' Group selection exists only for StationID and PCode, which matches the two cases that
          ' btnSelectFromGroups_Click maps.
          btnSelectFromGroups.Enabled = AssistType <= enumAssist.PCode

          Dim TableName As String = Choose(AssistType + 1, "Stations", "PCodes", "CCodes", "RCodes", "QCodes", "Agencies", "Validation")
          Dim KeyField As String = Choose(AssistType + 1, "Station_ID", "PCode", "CCode", "RCode", "QCode", "Agency", "Validation")
          With ActiveProject
            If .DataSet Is Nothing Then .DataSet = New DataSet
            ' The lookup table is loaded from the database only the first time. After that the
            ' cached copy in the DataSet is reused.
            If .DataSet.Tables.IndexOf(TableName) = -1 Then
              'Create Support table
              If AssistType = enumAssist.Validate Then
                ' Validation rows are matched on the upper-cased field name, so the comparison
                ' ignores case on both sides.
                .DB.AddTable(.DataSet, TableName, String.Format("Select Valid_Value,Description from {0} Validation WHERE {1}(Field_Name) = '{2}'", ActiveProject.FullTableName(clsProject.enumTableTypes.Validation), ActiveProject.DB.SQLUCase, FieldName.ToUpper))
              Else
                .DB.AddTable(.DataSet, TableName, String.Format("Select * from {0} ORDER BY {1}", ActiveProject.FullTableName(TableName), KeyField))
              End If

              'Set column headings
              Try
                .SetTableHeadings(.GetTableType(TableName))
              Catch ex As Exception
                WarningMsg(ex.Message)
              End Try

              With .DataSet.Tables(TableName)
                ' Adds a placeholder row that stands for "no value". "(IS NULL)" is 9 characters,
                ' so it is used only when the first column can hold at least 9. Otherwise,
                ' including when MaxLength is -1 (no limit set), "~" is used. QueryString treats
                ' either one as IS NULL.
                .Rows.Add( _
                IIf(.Columns(0).MaxLength >= 9, "(IS NULL)", "~"), _
                "(Value is not specified)")
              End With
            End If
            dgSupport.DataSource = .DataSet.Tables(TableName)
            ' One row is subtracted from the grid's row count before the count is put into the
            ' label in place of the colon.
            lblAvailableValues.Text = lblAvailableValues.Text.Replace(":", " (" & dgSupport.RowCount - 1 & " records):")
          End With

          With dgSupport
            For Each Col As DataGridViewColumn In .Columns
              Col.HeaderText = Col.HeaderText.Replace("_", " ")
            Next
            .ReadOnly = True
            .AllowUserToResizeRows = False
            .AllowUserToResizeColumns = True
            ' Up to 1000 rows, every cell is measured. Beyond that, only displayed cells are
            ' measured, which keeps sizing cost down on large lookup tables.
            .AutoResizeRows(IIf(.RowCount <= 1000, DataGridViewAutoSizeRowsMode.AllCells, DataGridViewAutoSizeRowsMode.DisplayedCells))
            .AutoResizeColumns(IIf(.RowCount <= 1000, DataGridViewAutoSizeColumnsMode.AllCells, DataGridViewAutoSizeColumnsMode.DisplayedCells))
            .RowHeadersVisible = False
            .ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .SelectionMode = DataGridViewSelectionMode.FullRowSelect
            .Sort(.Columns(0), System.ComponentModel.ListSortDirection.Ascending)
          End With

          ' A throwaway BindingSource over the grid's current source is created only to clear any
          ' filter on it.
          With New BindingSource(dgSupport.DataSource, dgSupport.DataMember)
            .RemoveFilter()
          End With

          Me.AcceptButton = btnAdd
          Me.CancelButton = btnCancel
        Case Else
          'Display value entry window
          pnlValues.Visible = True
          pnlSupport.Visible = False
          pnlValues.BringToFront()
          Me.btnOK.BringToFront()
          Me.btnCancel.BringToFront()
          If AssistType = enumAssist.DateTimeValue Then
            optDateTime.Checked = True
            grpDates.Visible = True
          Else
            optEqual.Checked = True
            grpValues.Visible = True
          End If
          Me.AcceptButton = btnOK2
          Me.CancelButton = btnCancel2
          Select Case AssistType
            Case enumAssist.RealValue : optWildcard.Visible = False
          End Select
      End Select

      ' Only station lookups offer selection from the GIS map.
      If AssistType = 0 Then btnGIS.Visible = True

      ' Setting Checked raises CheckedChanged when the value changes, and that event runs
      ' FilterTables. Otherwise FilterTables is called directly, which with the box unchecked
      ' rebinds the grid without a filter.
      If ActiveProject.SelectAvailable = True Then
        chkAvail.Checked = True
      Else
        FilterTables()
      End If
      If TableName = "" Then
        chkAvail.Enabled = False
        btnDisplayList.Enabled = False
      End If
    Catch ex As Exception
      ErrorMsg(, ex)
    Finally
      ' Clears any progress display started by FilterTables during Load, whether Load succeeds or
      ' fails.
      MainForm.ProgressComplete()
    End Try
  End Sub

  Private Sub btnSelectAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelectAll.Click
    For Each row As DataGridViewRow In dgSupport.Rows
      row.Selected = True
    Next
    UpdateSelected()
  End Sub

  Private Sub btnAdd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAdd.Click
    Me.SuspendLayout()
    ' Each highlighted grid row contributes the value in its first (key) column. Values already in
    ' the list are skipped, so clicking Add twice adds nothing new.
    For Each row As DataGridViewRow In dgSupport.Rows
      If row.Selected = True Then
        If lstSelected.Items.Contains(row.Cells(0).Value) = False Then lstSelected.Items.Add(row.Cells(0).Value)
      End If
    Next
    UpdateSelected()
    Me.ResumeLayout(True)
  End Sub

  Private Sub dgSupport_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgSupport.DoubleClick
    If dgSupport.CurrentRow IsNot Nothing Then
      ' Double-clicking adds the key value of the current row and refreshes the count and the OK
      ' state.
      lstSelected.Items.Add(dgSupport.Item(0, dgSupport.CurrentRow.Index).Value)
      UpdateSelected()
    End If
  End Sub

  Private Sub btnClearSelected_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClearSelected.Click
    lstSelected.Items.Clear()
    UpdateSelected()
  End Sub

  ''' <summary>
  ''' The text box that most recently lost focus. Clicking the list button takes focus from the box
  ''' first, so btnDisplayList_Click knows which box to fill.
  ''' </summary>
  Private LastTxt As TextBox

  Private Sub txt1_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt1.LostFocus, txt2.LostFocus
    Me.LastTxt = sender
  End Sub

  'reset decimal separator to decimal-comma as system default 
  Private Sub txt1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txt1.KeyPress, txt2.KeyPress
    ' For real values the list label also contains "value", so a typed period becomes the local
    ' decimal separator there too. Double.Parse and CDbl later read the text in the current culture. Date and
    ' wildcard labels don't contain "value", so their periods are kept.
    If AssistType = enumAssist.RealValue And lbl1.Text.Contains("value") = True And e.KeyChar = "." Then e.KeyChar = Globalization.CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator
  End Sub

  Private Sub lstSelected_MouseDoubleClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lstSelected.MouseDoubleClick
    With lstSelected
      If .SelectedItems.Count > 0 Then .Items.Remove(.SelectedItem)
      UpdateSelected()
    End With
  End Sub

  Private Sub chkAvail_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkAvail.CheckedChanged
    FilterTables()
  End Sub

  Private Sub FilterTables()
    ' Local name for the lookup table. It hides the TableName field, so the queried table is read
    ' below through Me.TableName.
    Dim TableName As String = Choose(AssistType + 1, "Stations", "PCodes", "CCodes", "RCodes", "QCodes", "Agencies", "Validation")
    ' Nothing to filter until Load has put the lookup table into the DataSet.
    If ActiveProject.DataSet.Tables.Contains(TableName) = False Then Exit Sub
    Dim bs As New BindingSource(ActiveProject.DataSet, TableName)
    Try
      With ActiveProject
        If chkAvail.Checked = True Then
          MainForm.WriteProgress("Selecting unique values...", ProgressBarStyle.Marquee, False)

          'Get records by parameter; then select those of available stations
          Dim List As String = ""
          ' Distinct values of FieldName in the queried table, quoted for a DataView filter. For
          ' example, values A and O'B give "'A', 'O''B'", and then "(IS NULL)" is appended.
          For Each rec As String In .DB.GetRecordList(Me.TableName, FieldName)
            ' Apostrophes in each value are doubled so the filter expression stays parseable.
            List &= String.Format("{0}'{1}'", IIf(List = "", "", ", "), rec.Replace("'", "''"))
          Next
          'Include "(IS NULL)" if observations have no value in the field
          List &= String.Format("{0}'{1}'", IIf(List = "", "", ", "), "(IS NULL)")

          ' The appended "(IS NULL)" entry means List is never empty at this point. So in both
          ' branches the grid keeps only the lookup rows whose key occurs in the queried table,
          ' plus the "(IS NULL)" placeholder.
          If AssistType = enumAssist.Validate Then
            'In a validation table, don't apply "IN" to that database field!
            If List <> "" Then bs.Filter = String.Format("Valid_Value IN ({0})", List)
          Else
            ' In the other lookup tables, the key column is assumed to have the same name as the
            ' queried field.
            If List <> "" Then bs.Filter = String.Format("{0} IN ({1})", FieldName, List)
          End If
        Else
          bs.RemoveFilter()
        End If
        dgSupport.DataSource = bs
      End With
    Catch ex As Exception
      ' If building or applying the filter fails, the grid is left unfiltered and the error is
      ' reported.
      If bs IsNot Nothing Then bs.RemoveFilter()
      ErrorMsg("There are too many stations to filter.", ex)
    Finally
      MainForm.ProgressComplete()
    End Try
  End Sub

  ''' <summary>
  ''' The find dialog is modeless and works on the lookup grid directly.
  ''' </summary>
  Private Sub btnFind_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFind.Click
    Try
      With New frmFind
        .DataGrid = dgSupport
        .Show(Me)
      End With
    Catch ex As Exception
      ErrorMsg(, ex)
    End Try
  End Sub

  Private Sub btnFilter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFilter.Click
    Try
      Dim FilterForm As New frmFilter
      FilterForm.DataGrid = dgSupport
      ' The previous filter text is preloaded, and whatever is left in the box after the dialog
      ' closes is kept for next time.
      FilterForm.txtFilterString.Text = FilterString
      FilterForm.ShowDialog(Me)
      FilterString = FilterForm.txtFilterString.Text
      FilterForm.Dispose()
      FilterForm = Nothing
    Catch ex As Exception
      ErrorMsg(, ex)
    End Try
  End Sub

  Private Sub lstSelected_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstSelected.SelectedValueChanged
    UpdateSelected()
  End Sub

  ''' <summary>
  ''' Shared handler for the value-entry options. It resets the labels and box visibility for the
  ''' chosen comparison and clears both boxes. OK starts enabled only for the null option, which
  ''' needs no input; for the others, txt1_TextChanged enables it once the text is valid.
  ''' </summary>
  Private Sub opt_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles optEqual.CheckedChanged, optGreater.CheckedChanged, optLess.CheckedChanged, optList.CheckedChanged, optNotRange.CheckedChanged, optRange.CheckedChanged, optWildcard.CheckedChanged, optNullValue.CheckedChanged
    If optRange.Checked = True Or optNotRange.Checked = True Then
      lbl1.Text = "Enter minimum value using currently configured local number format (inclusive):"
      lbl2.Text = "Enter maximum value using currently configured local number format (inclusive):"
    ElseIf optWildcard.Checked = True Then
      lbl1.Text = "Enter string (wildcards are * and ?):"
    ElseIf optList.Checked = True Then
      lbl1.Text = "Enter list of values separated by semi-colons:"
    Else
      lbl1.Text = "Enter value using currently configured local number format:"
    End If
    ' A range needs two boxes, null needs none, and every other option uses only txt1.
    If optRange.Checked = True Or optNotRange.Checked = True Then
      lbl1.Visible = True
      txt1.Visible = True
      lbl2.Visible = True
      txt2.Visible = True
    ElseIf optNullValue.Checked Then
      lbl1.Visible = False
      txt1.Visible = False
      lbl2.Visible = False
      txt2.Visible = False
    Else
      lbl1.Visible = True
      txt1.Visible = True
      lbl2.Visible = False
      txt2.Visible = False
    End If
    txt1.Text = ""
    txt2.Text = ""
    btnOK2.Enabled = optNullValue.Checked
  End Sub

  ''' <summary>
  ''' Same pattern for date/time modes. Prompts follow the current culture's short date pattern.
  ''' </summary>
  Private Sub optDT_CheckedChanged1(ByVal sender As Object, ByVal e As System.EventArgs) Handles optTime.CheckedChanged, optMonthYear.CheckedChanged, optDateTime.CheckedChanged, optDTRange.CheckedChanged, optDate.CheckedChanged, optYear.CheckedChanged, optNull.CheckedChanged, optMonth.CheckedChanged
    btnDisplayList.Enabled = True
    If optDateTime.Checked = True Then
      lbl1.Text = "Enter date and time as " & Globalization.CultureInfo.CurrentCulture.DateTimeFormat.ShortDatePattern.ToLower & " hh:mm"
    ElseIf optDate.Checked = True Then
      lbl1.Text = "Enter date as " & Globalization.CultureInfo.CurrentCulture.DateTimeFormat.ShortDatePattern.ToLower
    ElseIf optTime.Checked = True Then
      lbl1.Text = "Enter hour as hh"
      lbl2.Text = "Enter minute as mm"
      ' btnDisplayList_Click converts values only for dates, date ranges and years, and shows raw
      ' date-times otherwise. So the list is turned off for the time, month-year and month modes.
      btnDisplayList.Enabled = False
    ElseIf optMonthYear.Checked = True Then
      lbl1.Text = "Enter month as mm"
      lbl2.Text = "Enter year as yyyy"
      btnDisplayList.Enabled = False
    ElseIf optMonth.Checked = True Then
      lbl1.Text = "Enter month as mm"
      btnDisplayList.Enabled = False
    ElseIf optYear.Checked = True Then
      lbl1.Text = "Enter year as yyyy"
    ElseIf optDTRange.Checked = True Then
      lbl1.Text = "Enter first date and time as " & Globalization.CultureInfo.CurrentCulture.DateTimeFormat.ShortDatePattern.ToLower & " (inclusive)"
      lbl2.Text = "Enter second date and time as " & Globalization.CultureInfo.CurrentCulture.DateTimeFormat.ShortDatePattern.ToLower & " (inclusive)"
    End If
    If optDTRange.Checked = True Or optTime.Checked = True Or optMonthYear.Checked = True Then
      lbl1.Visible = True
      txt1.Visible = True
      lbl2.Visible = True
      txt2.Visible = True
    ElseIf optNull.Checked Then
      lbl1.Visible = False
      txt1.Visible = False
      lbl2.Visible = False
      txt2.Visible = False
    Else
      lbl1.Visible = True
      txt1.Visible = True
      lbl2.Visible = False
      txt2.Visible = False
    End If
    txt1.Text = ""
    txt2.Text = ""
    btnOK2.Enabled = optNull.Checked
    ' Puts the cursor in txt1 so the user can type straight away.
    txt1.Focus()
  End Sub

  '''<summary>Return the user-specified SQL selector for this field</summary>
  Friend Function QueryString() As String
    ' Each branch returns only the operator and operand, such as "= 'X'" or "BETWEEN a and b",
    ' with no field name in front. Unknown modes return "".
    Select Case AssistType
      Case enumAssist.StationID, enumAssist.PCode, enumAssist.CCode, enumAssist.RCode, enumAssist.QCode, enumAssist.Agency, enumAssist.Validate
        If lstSelected.Items.Count = 1 Then
          ' A single placeholder entry, "(IS NULL)" or "~", becomes a null test. Any single item
          ' that starts with "(" is treated the same way.
          If lstSelected.Items(0).ToString().StartsWith("(") _
            Or lstSelected.Items(0).ToString = "~" Then
            Return "IS NULL"
          Else
            Return String.Format("= '{0}'", lstSelected.Items(0).Replace("'", "''"))
          End If
        Else
          'List of values
          Dim List As String = ""
          Dim MaxInClauseValues As Integer = 1000 'only up to 1000 values allowed in a SQL list
          List = "IN ("
          ' Values are grouped 1000 per IN list. With 1001 items, the split happens at i = 1000,
          ' which gives "IN ('v0', ..., 'v999') OR IN ('v1000')". The i - 1 > 0 test keeps i = 0
          ' from starting a new group.
          For i As Short = 0 To lstSelected.Items.Count - 1
            If i - 1 > 0 AndAlso i Mod MaxInClauseValues = 0 Then List &= ") OR IN ("
            ' Entries in a list are trimmed, and apostrophes are doubled.
            List &= IIf(List.EndsWith("("), "'", ", '") & lstSelected.Items.Item(i).Trim.Replace("'", "''") & "'"
          Next
          List &= ")"
          ' "(IS NULL)" or "~" also stays inside the IN list as a literal, and this adds the null test
          ' beside it.
          If lstSelected.Items.Contains("(IS NULL)") Or lstSelected.Items.Contains("~") Then List &= " OR IS NULL"
          Return List
        End If
      Case enumAssist.DateTimeValue
        If optDateTime.Checked = True Then
          ' CDate reads the text in the current culture. The database layer's SQLDateTime then
          ' formats the value for the active database.
          Return String.Format("= {0}", ActiveProject.DB.SQLDateTime(CDate(txt1.Text)))
        ElseIf optDate.Checked = True Then
          ' A single date covers the whole day: midnight through 23:59 of the same date, both ends
          ' inclusive.
          Return String.Format("BETWEEN {0} and {1}", ActiveProject.DB.SQLDateTime(CDate(txt1.Text)), ActiveProject.DB.SQLDateTime(CDate(txt1.Text).AddDays(1).AddMinutes(-1)))
        ElseIf optTime.Checked = True Then
          Select Case ActiveProject.DB.DatabaseType
            Case clsDB.enumDBType.Access, clsDB.enumDBType.Excel, clsDB.enumDBType.dBase
              ' Hour and minute go through NumericLiteral, so they are compared as numbers in
              ' every database type except SQLite.
              Return String.Format("HOUR({2})={0} AND MINUTE({2})={1}", NumericLiteral(txt1.Text), NumericLiteral(txt2.Text), FieldName)
            Case clsDB.enumDBType.SQL_Server
              Return String.Format("DATEPART(hour,{2})={0} AND DATEPART(minute,{2})={1}", NumericLiteral(txt1.Text), NumericLiteral(txt2.Text), FieldName)
            Case clsDB.enumDBType.SQLite
              ' STRFTIME returns two-digit text, so on SQLite the typed hour and minute match only
              ' when written with two digits, for example 09 rather than 9.
              Return String.Format("STRFTIME('%H',{2})='{0}' AND STRFTIME('%M',{2})='{1}'", txt1.Text.Replace("'", "''"), txt2.Text.Replace("'", "''"), FieldName)
            Case clsDB.enumDBType.Oracle
              Return String.Format("TO_NUMBER(TO_CHAR({2},'HH24'))={0} AND TO_NUMBER(TO_CHAR({2},'MI'))={1}", NumericLiteral(txt1.Text), NumericLiteral(txt2.Text), FieldName)
            Case Else
              Return String.Format("EXTRACT(HOUR from {2})={0} AND EXTRACT(MINUTE from {2})={1}", NumericLiteral(txt1.Text), NumericLiteral(txt2.Text), FieldName)
          End Select
        ElseIf optMonthYear.Checked = True Then
          Select Case ActiveProject.DB.DatabaseType
            Case clsDB.enumDBType.Access, clsDB.enumDBType.Excel, clsDB.enumDBType.dBase, clsDB.enumDBType.SQL_Server
              Return String.Format("MONTH({2})={0} AND YEAR({2})={1}", NumericLiteral(txt1.Text), NumericLiteral(txt2.Text), FieldName)
            Case clsDB.enumDBType.SQLite
              ' The same two-digit text comparison applies to the SQLite month; the year is
              ' compared as four-digit text.
              Return String.Format("STRFTIME('%m',{2})='{0}' AND STRFTIME('%Y',{2})='{1}'", txt1.Text.Replace("'", "''"), txt2.Text.Replace("'", "''"), FieldName)
            Case Else
              Return String.Format("EXTRACT(MONTH from {2})={0} AND EXTRACT(YEAR from {2})={1}", NumericLiteral(txt1.Text), NumericLiteral(txt2.Text), FieldName)
          End Select
        ElseIf optMonth.Checked = True Then
          Select Case ActiveProject.DB.DatabaseType
            Case clsDB.enumDBType.Access, clsDB.enumDBType.Excel, clsDB.enumDBType.dBase, clsDB.enumDBType.SQL_Server
              Return String.Format("MONTH({1})={0}", NumericLiteral(txt1.Text), FieldName)
            Case clsDB.enumDBType.SQLite
              Return String.Format("STRFTIME('%m',{1})='{0}'", txt1.Text.Replace("'", "''"), FieldName)
            Case Else
              Return String.Format("EXTRACT(MONTH from {1})={0}", NumericLiteral(txt1.Text), FieldName)
          End Select
        ElseIf optYear.Checked = True Then
          Select Case ActiveProject.DB.DatabaseType
            Case clsDB.enumDBType.Access, clsDB.enumDBType.Excel, clsDB.enumDBType.dBase, clsDB.enumDBType.SQL_Server
              Return String.Format("YEAR({1})={0}", NumericLiteral(txt1.Text), FieldName)
            Case clsDB.enumDBType.SQLite
              Return String.Format("STRFTIME('%Y',{1})='{0}'", txt1.Text.Replace("'", "''"), FieldName)
            Case Else
              Return String.Format("EXTRACT(YEAR from {1})={0}", NumericLiteral(txt1.Text), FieldName)
          End Select
        ElseIf optDTRange.Checked = True Then
          ' The first date keeps any time the user typed. The second is cut back to its date and
          ' extended to 23:59, so the whole last day is included.
          Return String.Format("BETWEEN {0} and {1}", ActiveProject.DB.SQLDateTime(CDate(txt1.Text)), ActiveProject.DB.SQLDateTime(CDate(txt2.Text).Date.AddDays(1).AddMinutes(-1)))
        ElseIf optNull.Checked Then
          Return "IS NULL"
        Else
          Return ""
        End If
      Case enumAssist.RealValue
        If optEqual.Checked = True Then
          ' The number is parsed in the current culture and written in invariant form with three
          ' decimals. In a comma culture, "2,5" becomes 2.500, and 1.23456 would become 1.235.
          Return String.Format("= {0}", (System.Double.Parse(txt1.Text).ToString("0.000", System.Globalization.CultureInfo.InvariantCulture)))
        ElseIf optLess.Checked = True Then
          Return String.Format("< {0}", (System.Double.Parse(txt1.Text).ToString("0.000", System.Globalization.CultureInfo.InvariantCulture)))
        ElseIf optGreater.Checked = True Then
          Return String.Format("> {0}", (System.Double.Parse(txt1.Text).ToString("0.000", System.Globalization.CultureInfo.InvariantCulture)))
        ElseIf optRange.Checked = True Then
          Return String.Format("BETWEEN {0} and {1}", (System.Double.Parse(txt1.Text).ToString("0.000", System.Globalization.CultureInfo.InvariantCulture)), (System.Double.Parse(txt2.Text).ToString("0.000", System.Globalization.CultureInfo.InvariantCulture)))
        ElseIf optNotRange.Checked = True Then
          Return String.Format("NOT BETWEEN {0} and {1}", (System.Double.Parse(txt1.Text).ToString("0.000", System.Globalization.CultureInfo.InvariantCulture)), (System.Double.Parse(txt2.Text).ToString("0.000", System.Globalization.CultureInfo.InvariantCulture)))
        ElseIf optWildcard.Checked = True Then
          Return String.Format("LIKE '{0}'", txt1.Text.Replace("'", "''"))
        ElseIf optList.Checked = True Then
          ' Entries are split on semicolons, which is the separator btnDisplayList_Click uses.
          ' Each entry is trimmed, parsed and rounded like the single-value cases, and one
          ' unparsable entry throws.
          Dim ValueList() As String = txt1.Text.Split(";"c)
          Dim List As String = ""
          For Each s As String In ValueList
            If List <> "" Then List &= ", "
            List &= String.Format("{0}", System.Double.Parse(s.Trim).ToString("0.000", System.Globalization.CultureInfo.InvariantCulture))
          Next
          Return String.Format("IN ({0})", List)
        ElseIf optNullValue.Checked Then
          Return "IS NULL"
        Else
          Return ""
        End If
      Case enumAssist.StringValue
        If optEqual.Checked = True Then
          ' String comparisons quote the typed text and double any apostrophe, so O'Neil becomes
          ' 'O''Neil'.
          Return String.Format("= '{0}'", txt1.Text.Replace("'", "''"))
        ElseIf optLess.Checked = True Then
          Return String.Format("< '{0}'", txt1.Text.Replace("'", "''"))
        ElseIf optGreater.Checked = True Then
          Return String.Format("> '{0}'", txt1.Text.Replace("'", "''"))
        ElseIf optRange.Checked = True Then
          Return String.Format("BETWEEN '{0}' and '{1}'", txt1.Text.Replace("'", "''"), txt2.Text.Replace("'", "''"))
        ElseIf optWildcard.Checked = True Then
          Return String.Format("LIKE '{0}'", txt1.Text.Replace("'", "''"))
        ElseIf optList.Checked = True Then
          Dim ValueList() As String = txt1.Text.Split(";"c)
          Dim List As String = ""
          For Each s As String In ValueList
            If List <> "" Then List &= ", "
            List &= String.Format("'{0}'", s.Trim.Replace("'", "''"))
          Next
          Return String.Format("IN ({0})", List)
        ElseIf optNullValue.Checked Then
          Return "IS NULL"
        Else
          Return ""
        End If
      Case Else
        Return ""
    End Select
  End Function

  Private Sub btnDisplayList_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDisplayList.Click
    Try
      With New frmList
        MainForm.WriteProgress("Retrieving unique values for " & FieldName & "...", ProgressBarStyle.Marquee, False)

        ' The field expression is rewritten so that the distinct-value list matches the chosen
        ' date mode. Dates and ranges cast to a date, and years extract the year, each in the
        ' current database's syntax.
        Dim SQLFieldname As String = FieldName

        If AssistType = enumAssist.DateTimeValue Then
          If optDate.Checked Or optDTRange.Checked Then
            Select Case ActiveProject.DB.DatabaseType
              Case clsDB.enumDBType.Access
                SQLFieldname = String.Format("CDATE({0})", FieldName)
              Case clsDB.enumDBType.SQLite
                SQLFieldname = String.Format("DATE({0})", FieldName)
              Case Else
                SQLFieldname = String.Format("CAST({0} AS DATE)", FieldName)
            End Select
          ElseIf optYear.Checked Then
            Select Case ActiveProject.DB.DatabaseType
              Case clsDB.enumDBType.Access, clsDB.enumDBType.SQL_Server
                SQLFieldname = String.Format("YEAR({0})", FieldName)
              Case clsDB.enumDBType.SQLite
                SQLFieldname = String.Format("STRFTIME('%Y',{0})", FieldName)
              Case Else
                SQLFieldname = String.Format("EXTRACT(YEAR from {0})", FieldName)
            End Select
          End If
        End If
        For Each d As String In ActiveProject.DB.GetRecordList(TableName, SQLFieldname)
          ' Only the DATE_TIME and CREATE_UPDATE fields are reformatted for display. Date values
          ' use MyDateFormat, years are kept as returned, and the rest go through CDate into
          ' MyDateTimeFormat.
          If FieldName.ToUpper = "DATE_TIME" Or FieldName.ToUpper = "CREATE_UPDATE" Then
            If optDate.Checked Or optDTRange.Checked Then
              If IsDate(d) Then d = CDate(d).ToString(MyDateFormat)
            ElseIf optYear.Checked Then
              d = d
            Else
              d = CDate(d).ToString(MyDateTimeFormat)
            End If
          End If
          .ListBox1.Items.Add(d)
        Next
        MainForm.ProgressComplete()

        ' List mode allows many picks, which are appended below. Every other mode takes one value.
        If optList.Checked = True Then
          .ListBox1.SelectionMode = SelectionMode.MultiExtended
        Else
          .ListBox1.SelectionMode = SelectionMode.One
        End If
        If .ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
          ' Falls back to txt1 when no box has lost focus yet, or when the last one is now hidden.
          If LastTxt Is Nothing OrElse Not LastTxt.Visible Then LastTxt = txt1
          If optList.Checked = True Then
            For Each Item As String In .ListBox1.SelectedItems
              ' Picked items are joined with "; ", the separator that QueryString splits list
              ' entries on.
              LastTxt.Text &= IIf(txt1.Text = "", "", "; ") & Item
            Next
          Else
            LastTxt.Text = .ListBox1.SelectedItem
          End If
        End If
        .Dispose()
      End With
      ' Returns focus to the box that was filled so the user can keep editing.
      If Me.LastTxt IsNot Nothing Then Me.LastTxt.Focus()
    Catch ex As Exception
      ErrorMsg(, ex)
    Finally
      MainForm.ProgressComplete()
    End Try
  End Sub

  Private Sub txt1_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) _
    Handles txt1.TextChanged, txt2.TextChanged
    ' OK is disabled first and re-enabled only when the edited box holds text valid for the
    ' current mode and no shown box is empty. List entries for real values are checked later, when they are parsed.
    btnOK2.Enabled = False
    Dim s As String = CType(sender, TextBox).Text
    If s = "" Then Exit Sub
    ' When both boxes are shown, OK waits until both hold text.
    If txt2.Visible And (txt1.Text = "" Or txt2.Text = "") Then Exit Sub
    If AssistType = enumAssist.RealValue Then
      If optList.Checked = False And Not IsNumeric(s) Then Exit Sub
    ElseIf AssistType = enumAssist.DateTimeValue Then
      ' Full date modes need parseable dates. The hour, minute, month and year modes need numbers.
      If optDateTime.Checked Or optDate.Checked Or optDTRange.Checked Then
        If Not IsDate(s) Then Exit Sub
      ElseIf Not IsNumeric(s) Then
        Exit Sub
      End If
    End If
    btnOK2.Enabled = True
  End Sub

  ''' <summary>
  ''' txt1_TextChanged checks only the box being edited, so the other box can hold bad text while OK
  ''' is enabled. This check catches that when focus leaves the box. Setting e.Cancel keeps focus in
  ''' the box until the text is fixed.
  ''' </summary>
  Private Sub txt_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txt1.Validating, txt2.Validating
    Dim s As String = CType(sender, TextBox).Text
    If AssistType = enumAssist.RealValue Then
      If btnOK2.Enabled = True AndAlso optList.Checked = False AndAlso Not IsNumeric(s) Then
        WarningMsg("You must enter numeric values.")
        e.Cancel = True
      End If
    ElseIf AssistType = enumAssist.DateTimeValue Then
      If optDateTime.Checked Or optDate.Checked Or optDTRange.Checked Then
        If btnOK2.Enabled AndAlso Not IsDate(s) Then
          WarningMsg("You must enter a valid date.")
          e.Cancel = True
        End If
      ElseIf btnOK2.Enabled AndAlso Not IsNumeric(s) Then
        WarningMsg("You must enter numeric values.")
        e.Cancel = True
      End If
    End If
  End Sub

  Private Sub dgSupport_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles dgSupport.KeyPress
    ' Enter in the grid adds the selected rows instead of moving to the next row. Setting KeyChar
    ' to ChrW(0) discards the key.
    If e.KeyChar = vbCr Then
      e.KeyChar = ChrW(0)
      btnAdd.PerformClick()
    End If
  End Sub

  Private Sub btnSelectFromGroups_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelectFromGroups.Click

    Try
      'Displays list of available groups to select from and populates the Selected Values listbox with the group subset
      Dim GroupTableName As String = ""
      Dim GroupFieldName As String = ""
      ' This local FieldName hides the form's field and names the member column in the group
      ' table.
      Dim FieldName As String = ""

      Select Case AssistType
        Case enumAssist.StationID
          GroupTableName = "StaGrp"
          GroupFieldName = "StationGroup"
          FieldName = "Station_ID"
        Case enumAssist.PCode
          GroupTableName = "PCodeGrp"
          GroupFieldName = "PCodeGroup"
          FieldName = "PCode"
      End Select

      Dim s As String = ""
      ' Lists the distinct group names, and then loads every member of the group that the user
      ' picked.
      With New frmSelect(False)
        .lstItems.Sorted = True
        .lstItems.Items.AddRange(ActiveProject.DB.GetRecordList(GroupTableName, GroupFieldName).ToArray)
        If .ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
          Dim rdr As System.Data.Common.DbDataReader = _
          ActiveProject.DB.ExecuteReader(String.Format("SELECT {0} FROM {1} WHERE {2}='{3}'", _
                                                       FieldName, _
                                                       ActiveProject.FullTableName(GroupTableName), _
                                                       GroupFieldName, _
                                                       .lstItems.Text.Replace("'", "''")), _
                                         Data.CommandBehavior.Default)
          ' Blank members and members already in the list are skipped.
          Do While Not rdr Is Nothing AndAlso rdr.Read
            s = CStr(TestNull(rdr.GetValue(0), ""))
            If s <> "" AndAlso lstSelected.Items.Contains(s) = False Then lstSelected.Items.Add(s)
          Loop
          rdr.Close()
          UpdateSelected()
        End If
        .Dispose()
      End With
    Catch ex As Exception
      ErrorMsg(, ex)
    End Try
  End Sub

  Private Sub btnGIS_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGIS.Click
    Try
      Dim Stations As New List(Of String)
      ' When IsMWForm is True, no dialog is shown and Stations stays empty, so nothing is added.
      If IsMWForm = False Then
        MainForm.CheckGisData()
        With New frmGIS(ActiveProject, ActiveTableName, clsProject.TempData, frmGIS.enumMode.Select, MainWRDB.WRDBStationTypes, ActiveProject.GisBasemapStations, clsProject.enumGisOutputOption.None)
          If .ShowDialog(Me) = Windows.Forms.DialogResult.OK Then Stations = .SelectedStations
          .Dispose()
        End With
      End If
      lstSelected.Items.AddRange(Stations.ToArray)
      UpdateSelected()
    Catch ex As Exception
      ErrorMsg(, ex)
    End Try
  End Sub

  Private Function NumericLiteral(ByVal s As String) As String
    ' CDbl reads the text in the current culture and the result is written in invariant form. In a
    ' comma culture, "2,5" becomes "2.5", and non-numeric text throws.
    Return CDbl(s).ToString(System.Globalization.CultureInfo.InvariantCulture)
  End Function

  Private Sub UpdateSelected()
    lblSelected.Text = lstSelected.Items.Count & " Items Selected"
    ' The pick-list OK button needs at least one selected item.
    btnOK.Enabled = lstSelected.Items.Count > 0
  End Sub

  'Paste tab or carriage-return delimited lists into text boxes
  Private Sub FixPasteString(ByRef TxtBox As TextBox)
    With TxtBox
      Dim insertionPoint As Integer = .SelectionStart
      ' The paste replaces the current selection, like a normal paste.
      .Text = .Text.Remove(.SelectionStart, .SelectionLength)
      Dim Value As String = My.Computer.Clipboard.GetText(TextDataFormat.Text)
      ' One trailing line break is stripped. The remaining line breaks and tabs become ", ". For
      ' example, a clipboard with A tab B newline C newline becomes "A, B, C".
      If Value.EndsWith(vbCrLf) Then Value = Value.Substring(0, Value.Length - 2)
      If Value.EndsWith(vbCr) Then Value = Value.Substring(0, Value.Length - 1)
      Value = Value.Replace(vbCrLf, ", ").Replace(vbCr, ", ").Replace(vbTab, ", ")
      .Text = .Text.Insert(insertionPoint, Value).Trim()
      ' A trailing comma left after trimming is removed.
      If .Text.EndsWith(",") Then .Text = .Text.Substring(0, .Text.Length - 1)
      ' The caret goes back to where the paste started, if that position still lies within the
      ' text.
      If insertionPoint >= 0 And insertionPoint <= .Text.Length Then .SelectionStart = insertionPoint
    End With
  End Sub

  Private Sub ContextMenuStrip1_ItemClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles ContextMenuStrip1.ItemClicked
    Try
      ' SourceControl is the text box that opened the context menu, so one menu serves both txt1
      ' and txt2.
      Dim txtBox As TextBox = CType(CType(sender, ContextMenuStrip).SourceControl, TextBox)
      With txtBox
        If e.ClickedItem Is mnuCut Then
          My.Computer.Clipboard.SetText(.SelectedText, TextDataFormat.Text)
          .Text = .Text.Remove(.SelectionStart, .SelectionLength)
        ElseIf e.ClickedItem Is mnuCopy Then
          My.Computer.Clipboard.SetText(.SelectedText, TextDataFormat.Text)
        ElseIf e.ClickedItem Is mnuPaste Then
          ' Paste goes through FixPasteString so that tabbed or multi-line clipboard text becomes
          ' a single comma-separated line.
          FixPasteString(txtBox)
        ElseIf e.ClickedItem Is mnuDelete Then
          .Text = .Text.Remove(.SelectionStart, .SelectionLength)
        ElseIf e.ClickedItem Is mnuSelectAll Then
          .SelectAll()
        End If
      End With
    Catch ex As Exception
      ErrorMsg(, ex)
    End Try
  End Sub
End Class
