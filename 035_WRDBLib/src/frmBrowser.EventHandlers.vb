Imports System.ComponentModel
Imports System.IO
Imports WRDB.Project

Partial Public Class frmBrowser
    Inherits System.Windows.Forms.Form

#Region " Counts and grid filling "

    ''' <summary>Records of the table that this browser can show (its owner filter applied); below zero when unknown.</summary>
    Friend ReadOnly Property MyTotalRecords As Integer
        Get
            Return CInt(MyRecordCount)
        End Get
    End Property

    ''' <summary>Records loaded into the grid.</summary>
    Friend ReadOnly Property MyNumRecords As Integer
        Get
            If dtBrowser Is Nothing Then Return 0
            Return dtBrowser.Rows.Count
        End Get
    End Property

    ''' <summary>Counts the records again, e.g. after records were deleted.</summary>
    Friend Sub ResetMyTotalRecords()
        MyRecordCount = GetRecordCount()
        UpdateNumRecords()
    End Sub

    ''' <summary>Shows how many of the records are loaded, and whether the grid is filtered.</summary>
    Private Sub UpdateNumRecords()
        lblFiltered.Visible = SqlString.Contains("WHERE")
        If MainForm IsNot Nothing AndAlso ActiveBrowser Is Me AndAlso MyRecordCount >= 0 Then
            MainForm.StatusBarPanelText.Text = String.Format("{0:N0} of {1:N0} records shown in table {2}", MyNumRecords, MyRecordCount, MyTableName)
        End If
    End Sub

    ''' <summary>
    ''' Picks the record-limit entry that matches MaxRecords; the list is needed only when the table
    ''' holds more records than the smallest limit.
    ''' </summary>
    Private Sub UpdateComboBox(ByVal RecordCount As Long)
        Dim Limits() As Integer = {1000, 5000, 10000, 50000, -1}
        Dim ndx As Integer = Array.IndexOf(Limits, MaxRecords)
        cboNumRecords.SelectedIndex = If(ndx = -1, 0, ndx)
        cboNumRecords.Enabled = RecordCount < 0 OrElse RecordCount > Limits(0)
    End Sub

    Private Sub cboNumRecords_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles cboNumRecords.SelectionChangeCommitted
        Dim Limits() As Integer = {1000, 5000, 10000, 50000, -1}
        If cboNumRecords.SelectedIndex < 0 Then Return
        MaxRecords = Limits(cboNumRecords.SelectedIndex)
        FillGridInBackground()
    End Sub

    ''' <summary>Shows the records read by GetDataSource in the grid.</summary>
    Private Sub FinishFillGrid()
        Try
            If dgvBrowser Is Nothing Then dgvBrowser = New WRDB.Controls.DGVEditor(dgBrowser, MainWRDB.GridFont, MyProject.ReportScaling, PrintDoc)
            dgBrowser.DataSource = dtBrowser
            dgBrowser.ReadOnly = Not MyAllowEditing
            For Each col As DataGridViewColumn In dgBrowser.Columns
                ' The record key and the embedded object are kept out of sight; the object menu works on them.
                ' (Some providers, e.g. PostgreSQL, give the field names in lower case.)
                Dim Name As String = col.Name.ToUpper
                If Name = "RECID" OrElse Name = "OBJECT_VALUE" Then col.Visible = False
                If Name = "RECID" OrElse Name = "CREATE_UPDATE" Then col.ReadOnly = True
            Next
            UpdateNumRecords()
        Catch ex As Exception
            ErrorMsg("", ex)
        Finally
            FillIsComplete = True
            If MainForm IsNot Nothing Then MainForm.ProgressComplete()
        End Try
    End Sub

    Private Sub bwGetDataSource_DoWork(sender As Object, e As DoWorkEventArgs) Handles bwGetDataSource.DoWork
        FillIsComplete = False
        MyRecordCount = GetRecordCount()
        GetDataSource()
    End Sub

    Private Sub bwGetDataSource_RunWorkerCompleted(sender As Object, e As RunWorkerCompletedEventArgs) Handles bwGetDataSource.RunWorkerCompleted
        If e.Error IsNot Nothing Then ErrorMsg("", e.Error)
        UpdateComboBox(MyRecordCount)
        FinishFillGrid()
        SetCaption()
    End Sub

#End Region

#Region " Form events "

    Private Sub frmBrowser_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' The browser's menu items carry the main menu's names, so the main form's dispatcher runs them.
        If MainForm IsNot Nothing Then
            For Each item As ToolStripItem In mnuMain.Items
                If TypeOf item Is ToolStripMenuItem Then MainForm.AddMenuHandler(CType(item, ToolStripMenuItem))
            Next
        End If
        If Not WRDBForms.Contains(Text) Then WRDBForms.Add(Me, Text)
        ActiveBrowser = Me
    End Sub

    Private Sub frmBrowser_Activated(sender As Object, e As EventArgs) Handles Me.Activated
        ActiveBrowser = Me
        If MainForm IsNot Nothing Then
            MainForm.mnuEditGrid.Checked = AllowEditing
            MainForm.mnuEditShowAll.Checked = ShowAllOwnerRecords
            MainForm.EnableBrowserMenus()
        End If
        UpdateNumRecords()
    End Sub

    Private Sub frmBrowser_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' Edits not yet saved are offered for saving; Cancel keeps the browser open.
        Dim Cancel As Boolean = False
        SaveEdits(Cancel)
        e.Cancel = Cancel
        If Not Cancel AndAlso bwGetDataSource IsNot Nothing AndAlso bwGetDataSource.IsBusy Then bwGetDataSource.CancelAsync()
    End Sub

    Private Sub frmBrowser_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        For ndx As Integer = WRDBForms.Count To 1 Step -1
            If WRDBForms(ndx) Is Me Then WRDBForms.Remove(ndx)
        Next
        If ActiveBrowser Is Me Then ActiveBrowser = Nothing
        If MainForm IsNot Nothing Then MainForm.EnableBrowserMenus()
    End Sub

    Private Sub frmBrowser_KeyPress(sender As Object, e As KeyPressEventArgs) Handles Me.KeyPress
        ' Escape stops a long job such as a grid fill.
        If e.KeyChar = ChrW(Keys.Escape) Then AskCancel()
    End Sub

    Private Sub btnClose_Click(sender As Object, e As EventArgs) Handles btnClose.Click
        Close()
    End Sub

    ''' <summary>Saves the grid edits to the table and shows the table afresh.</summary>
    Private Sub btnApply_Click(sender As Object, e As EventArgs) Handles btnApply.Click
        Dim Cancel As Boolean = False
        SaveEdits(Cancel)
        If Not Cancel Then FillGrid()
    End Sub

    ''' <summary>Asks for the description that the journal entries of the next saved edits carry.</summary>
    Private Sub btnJournal_Click(sender As Object, e As EventArgs) Handles btnJournal.Click
        frmJournal.GetJournalDescription()
    End Sub

    Private Sub btnOptions_Click(sender As Object, e As EventArgs) Handles btnOptions.Click
        mnuOptions.Show(btnOptions, 0, btnOptions.Height)
    End Sub

#End Region

#Region " Grid editor events "

    Private Sub dgvBrowser_ProgressChanged(sender As Object, e As WRDB.Controls.ProgressEventArgs) Handles dgvBrowser.ProgressChanged
        If MainForm Is Nothing Then Return
        If Not MainForm.WriteProgress(e.Percent, 100, "Working on grid", ProgressBarStyle.Blocks, e.CanCancel) Then e.Cancel = True
    End Sub

    Private Sub dgvBrowser_ProgressComplete(sender As Object) Handles dgvBrowser.ProgressComplete
        If MainForm IsNot Nothing Then MainForm.ProgressComplete()
    End Sub

    ''' <summary>Grid commands that change records (paste, fill, delete rows...) leave edits to apply.</summary>
    Private Sub dgvBrowser_AfterContextMenu(sender As Object, e As WRDB.Controls.ContextMenuEventArgs) Handles dgvBrowser.AfterContextMenu
        If MyAllowEditing AndAlso dtBrowser IsNot Nothing AndAlso dtBrowser.GetChanges IsNot Nothing Then btnApply.Visible = True
    End Sub

#End Region

#Region " Options menu and toolbar "

    Private Sub mnuOptions_Opening(sender As Object, e As CancelEventArgs) Handles mnuOptions.Opening
        mnuOptionsEdit.Checked = MyAllowEditing
        mnuOptionsShowAll.Checked = ShowAllOwnerRecords
        mnuOptionsDropdowns.Visible = MyAllowEditing
        mnuOptionsAppend.Visible = MyAllowEditing
        mnuOptionsDelete.Visible = MyAllowEditing
        mnuOptionsPaste.Enabled = MyAllowEditing AndAlso Clipboard.ContainsText
        If MainForm IsNot Nothing Then
            mnuOptionsEdit.Enabled = MainForm.mnuEditGrid.Enabled
            mnuOptionsShowAll.Enabled = MainForm.mnuEditShowAll.Enabled
        End If
    End Sub

    ''' <summary>The options that are main menu commands run through the main form's menu item.</summary>
    Private Sub mnuOptionsMain_Click(sender As Object, e As EventArgs) Handles mnuOptionsEdit.Click, mnuOptionsFilter.Click, mnuOptionsSort.Click, mnuOptionsCopy.Click, mnuOptionsPaste.Click, mnuOptionsRefresh.Click, mnuOptionsShowAll.Click, mnuOptionsCount.Click, mnuOptionsInfo.Click
        If MainForm Is Nothing Then Return
        ActiveBrowser = Me
        Dim Target As ToolStripMenuItem = Nothing
        If sender Is mnuOptionsEdit Then Target = MainForm.mnuEditGrid
        If sender Is mnuOptionsFilter Then Target = MainForm.mnuEditFilter
        If sender Is mnuOptionsSort Then Target = MainForm.mnuEditSort
        If sender Is mnuOptionsCopy Then Target = MainForm.mnuEditCopy
        If sender Is mnuOptionsPaste Then Target = MainForm.mnuEditPaste
        If sender Is mnuOptionsRefresh Then Target = MainForm.mnuEditRefresh
        If sender Is mnuOptionsShowAll Then Target = MainForm.mnuEditShowAll
        If sender Is mnuOptionsCount Then Target = MainForm.mnuEditCount
        If sender Is mnuOptionsInfo Then Target = MainForm.mnuEditInfo
        Target.PerformClick()
    End Sub

    ''' <summary>Finds text in the grid (the find form of the program).</summary>
    Private Sub mnuOptionsFind_Click(sender As Object, e As EventArgs) Handles mnuOptionsFind.Click
        With New frmFind
            .DataGrid = dgBrowser
            .Show(Me)
        End With
    End Sub

    ''' <summary>Adds an empty record at the end of the grid (saved with Apply).</summary>
    Private Sub mnuOptionsAppend_Click(sender As Object, e As EventArgs) Handles mnuOptionsAppend.Click
        If Not MyAllowEditing OrElse dtBrowser Is Nothing Then Return
        dtBrowser.Rows.Add(dtBrowser.NewRow)
        dgBrowser.CurrentCell = dgBrowser.Rows(dgBrowser.Rows.Count - 1).Cells(dgBrowser.FirstDisplayedScrollingColumnIndex)
        btnApply.Visible = True
    End Sub

    ''' <summary>Marks the selected records for deletion (saved with Apply).</summary>
    Private Sub mnuOptionsDelete_Click(sender As Object, e As EventArgs) Handles mnuOptionsDelete.Click
        If Not MyAllowEditing OrElse dgBrowser.SelectedRows.Count = 0 Then Return
        For Each row As DataGridViewRow In dgBrowser.SelectedRows
            CType(row.DataBoundItem, DataRowView).Row.Delete()
        Next
        btnApply.Visible = True
    End Sub

    ''' <summary>Shows the pick lists of the coded fields as drop-downs while editing.</summary>
    Private Sub mnuOptionsDropdowns_Click(sender As Object, e As EventArgs) Handles mnuOptionsDropdowns.Click
        ' The item checks itself (CheckOnClick).
        If MainForm IsNot Nothing Then MainForm.mnuEditDropdowns.Checked = mnuOptionsDropdowns.Checked
        If dgvBrowser Is Nothing Then Return
        ' The coded fields that have a support table of their own (LCode and SCode have none).
        For Each Field As String In New String() {"Station_ID", "PCode", "CCode", "QCode", "RCode", "Agency"}
            ' Found whatever the case of the field name (Mono's column lookup by name is case-sensitive).
            Dim col As Integer = -1
            For Each c As DataGridViewColumn In dgBrowser.Columns
                If String.Equals(c.Name, Field, StringComparison.OrdinalIgnoreCase) Then col = c.Index
            Next
            If col = -1 Then Continue For
            If mnuOptionsDropdowns.Checked Then
                Dim Table As String = If(Field = "Station_ID", "Stations", If(Field = "PCode", "PCodes", If(Field = "Agency", "Agencies", Field.Substring(0, 1) & "Codes")))
                dgvBrowser.SetColumnFormat(WRDB.Controls.DGVEditor.enumColumnTypes.ComboBox, col, MyProject.DB.GetRecordList(Table, Field, ""))
            Else
                dgvBrowser.SetColumnFormat(WRDB.Controls.DGVEditor.enumColumnTypes.None, col)
            End If
        Next
    End Sub

    ''' <summary>The browser's toolbar buttons are the main toolbar's buttons of the same name.</summary>
    Private Sub tbMain_ItemClicked(sender As Object, e As ToolStripItemClickedEventArgs) Handles tbMain.ItemClicked
        If MainForm Is Nothing OrElse e.ClickedItem Is tbSavedSQL Then Return
        ActiveBrowser = Me
        Dim items() As ToolStripItem = MainForm.tbMain.Items.Find(e.ClickedItem.Name, False)
        If items.Length > 0 Then
            MainForm.RunToolbarItem(items(0))
        ElseIf e.ClickedItem Is tbGIS Then
            MainForm.mnuOutputGISPoints.PerformClick()
        End If
    End Sub

    Private Sub tbSavedSQL_DropDown(sender As Object, e As EventArgs) Handles tbSavedSQL.DropDown
        tbSavedSQL.Items.Clear()
        If Not My.Computer.FileSystem.DirectoryExists(MyProject.SQLDir) Then Return
        For Each pth In My.Computer.FileSystem.GetFiles(MyProject.SQLDir, FileIO.SearchOption.SearchTopLevelOnly, "*.sql")
            tbSavedSQL.Items.Add(Path.GetFileNameWithoutExtension(pth))
        Next
    End Sub

    Private Sub tbSavedSQL_SelectedIndexChanged(sender As Object, e As EventArgs) Handles tbSavedSQL.SelectedIndexChanged
        If tbSavedSQL.SelectedIndex = -1 OrElse MainForm Is Nothing Then Return
        Dim name As String = tbSavedSQL.Text
        tbSavedSQL.SelectedIndex = -1
        ActiveBrowser = Me
        MainForm.SelectSaved(name)
    End Sub

#End Region

#Region " Embedded objects (BLOB tables) "

    ''' <summary>The record of the current grid row, or Nothing.</summary>
    Private Function CurrentObjectRow() As DataRow
        If Not HasBlob OrElse dgBrowser.CurrentRow Is Nothing OrElse dgBrowser.CurrentRow.DataBoundItem Is Nothing Then Return Nothing
        Return CType(dgBrowser.CurrentRow.DataBoundItem, DataRowView).Row
    End Function

    Private Sub mnuObject_Opening(sender As Object, e As CancelEventArgs) Handles mnuObject.Opening
        Dim row As DataRow = CurrentObjectRow()
        If row Is Nothing Then e.Cancel = True : Return
        Dim HasObject As Boolean = Not IsDBNull(row("Object_Value"))
        mnuObjectDisplay.Enabled = HasObject
        mnuObjectSaveAs.Enabled = HasObject
        mnuObjectProperties.Enabled = HasObject
        mnuObjectRemove.Enabled = HasObject AndAlso MyAllowEditing
        mnuObjectImportFile.Enabled = MyAllowEditing
        mnuObjectImportTimeSeries.Enabled = MyAllowEditing
        mnuObjectPasteTimeSeries.Enabled = MyAllowEditing AndAlso Clipboard.ContainsText
    End Sub

    ''' <summary>Opens the embedded file with the program that the system uses for its type.</summary>
    Private Sub mnuObjectDisplay_Click(sender As Object, e As EventArgs) Handles mnuObjectDisplay.Click
        Dim row As DataRow = CurrentObjectRow()
        If row Is Nothing OrElse IsDBNull(row("Object_Value")) Then Return
        Dim FileName As String = Path.Combine(clsProject.TempPath, String.Format("Object{0}.{1}", row("RecID"), If(TestNull(row("Object_Type"), "") = "TS", "txt", TestNull(row("Object_Type"), "dat"))))
        File.WriteAllBytes(FileName, CType(row("Object_Value"), Byte()))
        Process.Start(FileName)
    End Sub

    Private Sub mnuObjectImportFile_Click(sender As Object, e As EventArgs) Handles mnuObjectImportFile.Click
        Dim row As DataRow = CurrentObjectRow()
        If row Is Nothing Then Return
        Using dlg As New OpenFileDialog With {.Title = "Select File to Embed", .Filter = "All files (*.*)|*.*"}
            If dlg.ShowDialog(Me) <> DialogResult.OK Then Return
            row("Object_Value") = File.ReadAllBytes(dlg.FileName)
            row("Object_Type") = Path.GetExtension(dlg.FileName).TrimStart("."c).ToUpper
        End Using
        btnApply.Visible = True
    End Sub

    Private Sub mnuObjectSaveAs_Click(sender As Object, e As EventArgs) Handles mnuObjectSaveAs.Click
        Dim row As DataRow = CurrentObjectRow()
        If row Is Nothing OrElse IsDBNull(row("Object_Value")) Then Return
        Dim ext As String = TestNull(row("Object_Type"), "dat")
        Using dlg As New SaveFileDialog With {.Title = "Save Embedded Object", .DefaultExt = ext, .Filter = String.Format("{0} files (*.{0})|*.{0}|All files (*.*)|*.*", ext)}
            If dlg.ShowDialog(Me) = DialogResult.OK Then File.WriteAllBytes(dlg.FileName, CType(row("Object_Value"), Byte()))
        End Using
    End Sub

    Private Sub mnuObjectRemove_Click(sender As Object, e As EventArgs) Handles mnuObjectRemove.Click
        Dim row As DataRow = CurrentObjectRow()
        If row Is Nothing Then Return
        If WarningMsg("Remove the object embedded in this record?", "", Nothing, False, "Remove Object") = DialogResult.Cancel Then Return
        row("Object_Value") = DBNull.Value
        row("Object_Type") = DBNull.Value
        btnApply.Visible = True
    End Sub

    Private Sub mnuObjectProperties_Click(sender As Object, e As EventArgs) Handles mnuObjectProperties.Click
        Dim row As DataRow = CurrentObjectRow()
        If row Is Nothing OrElse IsDBNull(row("Object_Value")) Then Return
        MessageBox.Show(String.Format("Object type: {0}{2}Size: {1:N0} bytes", TestNull(row("Object_Type"), "(unknown)"), CType(row("Object_Value"), Byte()).Length, vbCrLf), "Object Properties", MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    ''' <summary>
    ''' Reads a time series from text: one point a line, a date-time and a value separated by a tab, comma
    ''' or semicolon (lines that don't start with a date-time, e.g. headings, are skipped). The embedded
    ''' series (Object_Type "TS") is stored as UTF-8 text, one "yyyy-MM-dd HH:mm:ss TAB value" line a point.
    ''' </summary>
    Private Shared Function ParseTimeSeries(ByVal Text As String) As Byte()
        Dim sb As New System.Text.StringBuilder
        For Each Line As String In Text.Split({vbCrLf, vbLf, vbCr}, StringSplitOptions.RemoveEmptyEntries)
            Dim Parts() As String = Line.Split({vbTab(0), ","c, ";"c})
            Dim t As Date, v As Double
            If Parts.Length < 2 OrElse Not Date.TryParse(Parts(0).Trim, t) OrElse Not Double.TryParse(Parts(1).Trim, v) Then Continue For
            sb.AppendFormat(Globalization.CultureInfo.InvariantCulture, "{0:yyyy-MM-dd HH:mm:ss}{1}{2}", t, vbTab, v).AppendLine()
        Next
        Return System.Text.Encoding.UTF8.GetBytes(sb.ToString)
    End Function

    Private Sub SetTimeSeries(ByVal Text As String)
        Dim row As DataRow = CurrentObjectRow()
        If row Is Nothing Then Return
        Dim Data() As Byte = ParseTimeSeries(Text)
        If Data.Length = 0 Then
            WarningMsg("No time series points (a date-time and a value on each line) were found.", "", Nothing, False, "Embed Time Series")
            Return
        End If
        row("Object_Value") = Data
        row("Object_Type") = "TS"
        btnApply.Visible = True
    End Sub

    Private Sub mnuObjectImportTimeSeries_Click(sender As Object, e As EventArgs) Handles mnuObjectImportTimeSeries.Click
        Using dlg As New OpenFileDialog With {.Title = "Select Time Series File", .Filter = "Text files (*.txt;*.csv)|*.txt;*.csv|All files (*.*)|*.*"}
            If dlg.ShowDialog(Me) = DialogResult.OK Then SetTimeSeries(File.ReadAllText(dlg.FileName))
        End Using
    End Sub

    Private Sub mnuObjectPasteTimeSeries_Click(sender As Object, e As EventArgs) Handles mnuObjectPasteTimeSeries.Click
        If Clipboard.ContainsText Then SetTimeSeries(Clipboard.GetText)
    End Sub

    ''' <summary>A double click on the Object_Type cell of a record opens the menu of its embedded object.</summary>
    Private Sub dgBrowser_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgBrowser.CellDoubleClick
        If Not HasBlob OrElse e.RowIndex < 0 OrElse e.ColumnIndex < 0 OrElse dgBrowser.Columns(e.ColumnIndex).Name <> "Object_Type" Then Return
        dgBrowser.CurrentCell = dgBrowser(e.ColumnIndex, e.RowIndex)
        mnuObject.Show(Cursor.Position)
    End Sub

#End Region

End Class
