' Shows a report's rows in a read-only grid, capped at a record count the user picks, and lets the
' user print, save, export or copy them. Rows come either from a DataTable passed to the
' constructor or from the project's report table in the database. GetDataSource puts a capped copy
' into Project.DataSet under the name clsProject.RptData, usually on a BackgroundWorker, and
' FinishFillGrid then binds and styles the grid on the UI thread. The worker field also serves as
' the "load running" flag: FillGrid defers while it is set, and the completion handler clears it,
' starts any pending refill, or cleans up if the form has closed. The record combo box sets
' MaxRecords through UpdateNumRecords, which refills the grid, and UpdateComboBox rebuilds the
' choices after every fill.
Imports System.IO
Imports WRDB.Project

Public Class frmReport
  Private MyDataReader As Common.DbDataReader

    ''' <summary>
    ''' Not Nothing exactly while a background load is running; FillGrid, FormClosed and KeyPress
    ''' test it to detect that.
    ''' </summary>
    Private WithEvents bwGetDataSource As System.ComponentModel.BackgroundWorker

    Dim _ReportName As String
    Dim _ColumnHeadings As String
    Dim _ForceLandscape As Boolean
    Dim _AllowWordWrap As Boolean
    Dim _IsCrossTab As Boolean
    Dim _HighlightEmptyCells As Boolean
    ''' <summary>
    ''' Source table for the DataTable constructor; only its first MaxRecords rows are copied into
    ''' the project data set.
    ''' </summary>
    Dim _dt As DataTable

    ''' <summary>
    ''' Row cap for each load, set by UpdateNumRecords from the combo text; GetDataSource uses it as
    ''' the copy bound or in the SQL row limit.
    ''' </summary>
    Dim MaxRecords As Integer = 1000
    ''' <summary>
    ''' Set by FillGrid and cleared at the end of FinishFillGrid; btnSave_Click pumps messages until
    ''' it drops back to False.
    ''' </summary>
    Dim IsFillingGrid As Boolean = False
    Dim IsUsingDatatable As Boolean = False
    Dim RefillPending As Boolean = False
    ''' <summary>
    ''' Set by FormClosed when a load is still running, so the completion handler disposes the data
    ''' instead of filling a closed grid.
    ''' </summary>
    Dim IsClosed As Boolean = False

  Public Sub New()
    ' This call is required by the Windows Form Designer.
    InitializeComponent()
  End Sub

  ''' <summary>
  ''' Database mode: IsUsingDatatable stays False, so rows are read from the project's report table,
  ''' and empty-cell highlighting stays off.
  ''' </summary>
  Sub New(ReportName As String, ColumnHeadings As String, ForceLandscape As Boolean, AllowWordWrap As Boolean, IsCrossTab As Boolean)
    Me.New()
    _ReportName = ReportName
    _ColumnHeadings = ColumnHeadings
    _ForceLandscape = ForceLandscape
    _AllowWordWrap = AllowWordWrap
    _IsCrossTab = IsCrossTab
  End Sub

    ''' <summary>
    ''' DataTable mode: the grid shows the first MaxRecords rows of dt rather than querying the
    ''' database.
    ''' </summary>
    Sub New(dt As DataTable, ReportName As String, ColumnHeadings As String, ForceLandscape As Boolean, AllowWordWrap As Boolean, IsCrossTab As Boolean, HighlightEmptyCells As Boolean)
        Me.New()
        _dt = dt
        IsUsingDatatable = True
        _ReportName = ReportName
        _ColumnHeadings = ColumnHeadings
        _ForceLandscape = ForceLandscape
        _AllowWordWrap = AllowWordWrap
        _IsCrossTab = IsCrossTab
        _HighlightEmptyCells = HighlightEmptyCells

    End Sub

  ''' <summary>
  ''' For more than 1000 rows, the entries start at 1000 and grow fivefold while still below the
  ''' total, followed by an "all" entry. For example, 30000 rows gives first 1000, first 5000, first
  ''' 25000, then all 30000; with 1000 or fewer rows only the "all" entry exists.
  ''' </summary>
  Private Sub UpdateComboBox()
        Dim NumRows As Long
        If IsUsingDatatable Then
            NumRows = _dt.Rows.Count
        Else
            NumRows = Project.DB.GetRecordCount(clsProject.RptData)
        End If

        With cboNumRecords

            Dim CurrentSelection As Integer = .SelectedIndex
            .Items.Clear()
            Dim Interval As Integer = Min(NumRows, 1000)
            If NumRows > 1000 Then
                Do
                    Dim Interval2 As String = IIf(Interval = NumRows, "all", "first")
                    If Interval <> 0 Then .Items.Add(String.Format("Show {0} {1} records", Interval2, Interval))
                    Interval *= 5
                Loop While Interval < NumRows
            End If
            ' With zero rows there are no items, so a message is shown in the text instead of a
            ' selection.
            If NumRows = 0 Then
                .SelectedIndex = -1
                .Text = "No records selected"
            Else
                .Items.Add(String.Format("Show all {0} records", NumRows))
                ' Keeps the previous choice across rebuilds, clamped into 0..Count-1, so an index
                ' of -1 (nothing selected) becomes the first entry.
                .SelectedIndex = Min(.Items.Count - 1, Max(0, Min(.Items.Count - 1, CurrentSelection)))
            End If
        End With
    End Sub
    ''' <summary>
    ''' With FillInBackground, GetDataSource runs on the worker and FinishFillGrid runs from
    ''' RunWorkerCompleted; otherwise both run in turn on the calling thread.
    ''' </summary>
    Friend Sub FillGrid(ByVal FillInBackground As Boolean)

        ' A load already running is followed by one more load once it completes.
        If bwGetDataSource IsNot Nothing Then
            RefillPending = True
            Exit Sub
        End If

        ' Makes any control access from the worker thread throw rather than pass unnoticed.
        System.Windows.Forms.Control.CheckForIllegalCrossThreadCalls = True

        IsFillingGrid = True

        MainForm.WriteProgress("Loading data...", ProgressBarStyle.Marquee, False)
        If FillInBackground Then
            bwGetDataSource = New System.ComponentModel.BackgroundWorker()
            With bwGetDataSource
                .WorkerSupportsCancellation = True
                ' Unbinds the grid before the worker removes and disposes the table it is bound
                ' to.
                dgBrowser.DataSource = Nothing
                .RunWorkerAsync()
            End With
        Else
            GetDataSource()
            FinishFillGrid()
        End If
    End Sub

    ''' <summary>
    ''' Replaces any previous report table with a fresh capped one. Errors are only reported, so
    ''' when no table gets added, FinishFillGrid finds Nothing and exits early.
    ''' </summary>
    Private Sub GetDataSource()
        Try
            With Project
                If .DataSet Is Nothing Then .DataSet = New DataSet
                If .DataSet.Tables.Contains(clsProject.RptData) Then
                    ' The old table is removed first because the collection rejects a second table
                    ' with the same name.
                    .DataSet.Tables(clsProject.RptData).Dispose()
                    .DataSet.Tables.Remove(clsProject.RptData)
                End If
                If IsUsingDatatable Then
                    ' Clone copies only the schema; rows are imported one by one, so for example
                    ' 2500 source rows with MaxRecords 1000 yields rows 0 to 999.
                    Dim dt_part As DataTable = _dt.Clone
                    dt_part.TableName = clsProject.RptData
                    'limit to maxrecords
                    For i = 0 To Math.Min(_dt.Rows.Count, MaxRecords) - 1
                        dt_part.ImportRow(_dt.Rows(i))
                    Next
                    'add
                    .DataSet.Tables.Add(dt_part)
                Else

                    Dim SQL As String
                    ' Each branch puts MaxRecords into that provider's row-limit syntax, and any
                    ' other type uses TOP. For example, SQLite with 5000 gives "SELECT * FROM
                    ' <table> LIMIT 5000".
                    Select Case .DB.DatabaseType
                        Case DBProviders.clsDB.enumDBType.Access, DBProviders.clsDB.enumDBType.Excel
                            SQL = String.Format("SELECT FIRST {1} * from {0}", clsProject.RptData, MaxRecords)
                        Case DBProviders.clsDB.enumDBType.MySQL, DBProviders.clsDB.enumDBType.SQLite
                            SQL = String.Format("SELECT * FROM {0} LIMIT {1}", clsProject.RptData, MaxRecords)
                        Case DBProviders.clsDB.enumDBType.Oracle
                            SQL = String.Format("SELECT * FROM {0} WHERE ROWNUM<={1}", clsProject.RptData, MaxRecords)
                        Case Else
                            SQL = String.Format("SELECT TOP {1} * from {0}", clsProject.RptData, MaxRecords)
                    End Select
                    .DB.AddTable(.DataSet, clsProject.RptData, SQL)
                End If
            End With
        Catch ex As Exception
            ErrorMsg(ex:=ex)
        End Try
    End Sub

    ''' <summary>
    ''' Binds the report table and styles each column by its data type. The Finally block runs even
    ''' on the early exit at the missing-table check, so layout, progress, combo box, status text
    ''' and IsFillingGrid are always restored.
    ''' </summary>
    Private Sub FinishFillGrid()
        Try
            MainForm.WriteProgress("Filling grid with data...", ProgressBarStyle.Marquee, False)

            With dgBrowser
                .SuspendLayout()
                .DataSource = Nothing
                .Font = New Font("Tahoma", 8, FontStyle.Regular, GraphicsUnit.Point)
                .ReadOnly = True
                .AllowUserToOrderColumns = False
                .AllowUserToResizeColumns = True
                .AllowUserToResizeRows = False
                .AllowUserToDeleteRows = False
                .AllowUserToAddRows = False
                .RowHeadersVisible = False
                .ColumnHeadersBorderStyle = DataGridViewHeaderBorderStyle.Single
                .SelectionMode = DataGridViewSelectionMode.FullRowSelect
                .StandardTab = False

                .ColumnHeadersDefaultCellStyle.WrapMode = IIf(_AllowWordWrap, DataGridViewTriState.True, DataGridViewTriState.False)
                .DefaultCellStyle.WrapMode = IIf(_AllowWordWrap, DataGridViewTriState.True, DataGridViewTriState.False)
                .AutoSizeRowsMode = DataGridViewAutoSizeRowsMode.None
                .AutoResizeRows(DataGridViewAutoSizeRowsMode.AllCells)

                Dim dt As DataTable = Project.DataSet.Tables(clsProject.RptData)
                If dt Is Nothing Then Exit Sub

                ' Turns literal backslash-n sequences in string cells into real line breaks,
                ' editing the table itself before it is bound.
                For Each dr As DataRow In dt.Rows
                    For i As Integer = 0 To dt.Columns.Count - 1
                        If dt.Columns(i).DataType Is GetType(System.String) Then
                            dr(i) = dr(i).ToString.Replace("\n", vbNewLine)
                        End If
                    Next
                Next

                .DataSource = dt

                .AutoResizeColumnHeadersHeight()
                Dim PreviousCol_HasDate As Boolean = False
                ' A non-empty heading list is matched to columns by position, so it needs one
                ' comma-separated entry per column, and a heading cannot contain a comma.
                Dim MyHeadings() As String = _ColumnHeadings.Split(","c)
                For i As Short = 0 To .ColumnCount - 1
                    With .Columns(i)
                        If .Name.ToUpper = "RECID" Then .Visible = False
                        .DefaultCellStyle.WrapMode = IIf(_AllowWordWrap, DataGridViewTriState.True, DataGridViewTriState.False)
                        If _ColumnHeadings = "" Then
                            .HeaderText = dt.Columns(i).Caption.Replace("\n", vbNewLine)
                        Else
                            .HeaderText = MyHeadings(i).Replace("\n", vbNewLine)
                        End If
                        With .HeaderCell.Style
                            .BackColor = SystemColors.ControlDarkDark
                            .ForeColor = Color.White
                            .Font = New Font(dgBrowser.DefaultCellStyle.Font, FontStyle.Bold)
                        End With
                        .SortMode = DataGridViewColumnSortMode.NotSortable
                        If dt.Columns(i).DataType Is GetType(System.String) Then
                            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.TopLeft

                            'Right-align, italic for multiple results
                            'check if first row contains carriagereturn, and if so, check if it is a numeric list
                            If dt.Rows.Count > 0 AndAlso CStr(dt.Rows(0)(i)).Contains(vbCr) Then
                                Dim IsNumericList As Boolean = True
                                For Each Piece As String In CStr(dt.Rows(0)(i)).Split(CChar(vbCr))
                                    If Piece.Trim <> "" And Piece <> "N/A" And (Not Piece.EndsWith("%)")) And Not IsNumeric(Piece) Then
                                        IsNumericList = False
                                        Exit For
                                    End If
                                Next
                                If IsNumericList Then .DefaultCellStyle.Alignment = DataGridViewContentAlignment.TopRight

                            End If
                            If dt.Columns(i).Caption = "RESULT" Or dt.Columns(i).Caption = "VALUE" Then .DefaultCellStyle.Alignment = DataGridViewContentAlignment.TopRight
                            ' In a cross tab, string columns after the first date column are
                            ' right-aligned. The flag is set only after this test, so a string
                            ' Date_Time column is not itself affected.
                            If _IsCrossTab And PreviousCol_HasDate Then .DefaultCellStyle.Alignment = DataGridViewContentAlignment.TopRight
                            If dt.Columns(i).Caption = "Date_Time" Then PreviousCol_HasDate = True
                        ElseIf dt.Columns(i).DataType Is GetType(System.Boolean) Then
                            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.TopCenter
                        ElseIf dt.Columns(i).DataType Is GetType(System.DateTime) Then
                            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.TopCenter
                            .DefaultCellStyle.Format = MyDateTimeFormat()
                            PreviousCol_HasDate = True
                        ElseIf dt.Columns(i).DataType Is GetType(System.Double) Or dt.Columns(i).DataType Is GetType(System.Single) Or dt.Columns(i).DataType Is GetType(System.Decimal) Then
                            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                            .DefaultCellStyle.Format = "N3"
                        Else
                            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                            .DefaultCellStyle.Format = "N0"
                        End If

                    End With
                Next
                ' Sig_Figs stays in the grid, hidden, because CellFormatting reads it for each
                ' row.
                If .Columns.Contains("Sig_Figs") Then .Columns("Sig_Figs").Visible = False
                .ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                .AutoResizeColumns(DataGridViewAutoSizeColumnsMode.DisplayedCells)
                If _AllowWordWrap Then
                    .AutoResizeRows(DataGridViewAutoSizeRowsMode.AllCells)
                End If
                ' Shades a row gray when its second column's text starts with "Summary" in any
                ' case; this needs at least two columns.
                For Each dr As DataGridViewRow In .Rows
                    If .Columns.Count > 1 Then
                        If dr.Cells(1).Value.ToString.StartsWith("Summary", StringComparison.OrdinalIgnoreCase) Then
                            dr.DefaultCellStyle.BackColor = Color.LightGray
                        End If
                    End If
                Next

                ' Cross-tab pass: empty cells turn cyan when highlighting is on, and a trailing
                ' "*" marker turns the text red and is stripped from the cell value.
                If _IsCrossTab Then
                    For irow = 0 To .RowCount - 1
                        For icol = 0 To .ColumnCount - 1
                            If _HighlightEmptyCells Then
                                If .Item(icol, irow).Value Is Nothing OrElse IsDBNull(.Item(icol, irow).Value) OrElse .Item(icol, irow).Value.ToString = "" Then
                                    .Item(icol, irow).Style.BackColor = Color.Cyan
                                End If
                            End If
                            If TestNull(.Item(icol, irow).Value, "").ToString.EndsWith("*") Then

                                .Item(icol, irow).Style.ForeColor = Color.Red
                                .Item(icol, irow).Value = .Item(icol, irow).Value.ToString.Replace("*", "")
                            End If
                        Next
                    Next
                End If
            End With
        Catch ex As Exception
            ErrorMsg(ex:=ex)
        Finally
            dgBrowser.ResumeLayout(True)
            MainForm.ProgressComplete()
            UpdateComboBox()
            ' Shows the grid row count, which is the capped number, not the total in the source.
            MainForm.StatusBarPanelText.Text = String.Format("{0:N0} records are displayed", MyNumRecords)
            IsFillingGrid = False
        End Try
    End Sub

    ''' <summary>
    ''' For any column whose name contains RESULT, the row's Sig_Figs value sets the format. For
    ''' example, 2 gives "N2" (3.14159 shows as 3.14), and -3 gives "E3" (3.142E+000).
    ''' </summary>
    Private Sub dgBrowser_CellFormatting(sender As Object, e As System.Windows.Forms.DataGridViewCellFormattingEventArgs) Handles dgBrowser.CellFormatting
        With dgBrowser
            If .Columns(e.ColumnIndex).Name.ToUpper.Contains("RESULT") Then
                If .Columns.Contains("Sig_Figs") Then
                    Dim SigFigs As Object = .Item(.Columns("Sig_Figs").Index, e.RowIndex).Value
                    If IsNumeric(SigFigs) Then
                        ' SigFigs is an Object, so this comparison and the negation are resolved
                        ' at run time.
                        If SigFigs < 0 Then
                            e.CellStyle.Format = "E" & CInt(-SigFigs)
                        Else
                            e.CellStyle.Format = "N" & CInt(SigFigs)
                        End If
                    End If
                End If
            End If
        End With
    End Sub

    ''' <summary>
    ''' Rows currently in the grid, which is bounded by MaxRecords rather than the source total.
    ''' </summary>
    Friend ReadOnly Property MyNumRecords() As Integer
        Get
            Return dgBrowser.RowCount
        End Get
    End Property

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub frmBrowser_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
    End Sub

  ''' <summary>
  ''' Runs on the worker thread; GetDataSource works only on project data, but it can still raise
  ''' ErrorMsg from there.
  ''' </summary>
  Private Sub bwGetDataSource_DoWork(sender As Object, e As System.ComponentModel.DoWorkEventArgs) Handles bwGetDataSource.DoWork
    GetDataSource()
  End Sub

  ''' <summary>
  ''' When the form has closed, this disposes the worker, the report table and _dt, closes the DB
  ''' connection and returns without touching the grid. Otherwise it fills the grid and only then
  ''' clears the worker field, so a FillGrid call made during the fill is still deferred, and any
  ''' pending refill starts after the field is cleared.
  ''' </summary>
  Private Sub bwGetDataSource_RunWorkerCompleted(sender As Object, e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles bwGetDataSource.RunWorkerCompleted
    If IsClosed Then
      bwGetDataSource.Dispose()
      bwGetDataSource = Nothing
            If Project.DataSet.Tables.Contains(clsProject.RptData) Then
                Project.DataSet.Tables(clsProject.RptData).Dispose()
                Project.DataSet.Tables.Remove(clsProject.RptData)
            End If

            If IsUsingDatatable Then
                If _dt IsNot Nothing Then _dt.Dispose()
            End If

            Project.DB.Connection.Close()
      MainForm.ProgressComplete()
      Exit Sub
    End If
    FinishFillGrid()
    bwGetDataSource.Dispose()
    bwGetDataSource = Nothing
    If RefillPending Then
      RefillPending = False
      FillGrid(True)
    End If
  End Sub

  Private Sub frmBrowser_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
    ' Cleanup only happens when a load is still running at close, once that load completes. The
    ' window position is always saved.
    If Not bwGetDataSource Is Nothing Then
      ' GetDataSource never reads CancellationPending, so the load runs to the end and the
      ' completion handler finishes the cleanup.
      bwGetDataSource.CancelAsync()
      IsClosed = True
    End If
    ' Uses the same settings key as GetWindowPos in the Load handler.
    SaveWindowPos("WRDB6", Me)
  End Sub

  Private Sub frmBrowser_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
    ' Escape during a load calls AskCancel. If ProgressCancel is then set, the worker field is
    ' cleared, which detaches its WithEvents handlers, so RunWorkerCompleted never runs for that
    ' load.
    If Not bwGetDataSource Is Nothing Then
      If e.KeyChar = ChrW(Keys.Escape) Then AskCancel()
      If ProgressCancel Then
        bwGetDataSource.CancelAsync()
        bwGetDataSource.Dispose()
        bwGetDataSource = Nothing
        If Not Project.DB.Connection Is Nothing Then
          If Project.DB.Connection.State = ConnectionState.Open Then Project.DB.Connection.Close()
        End If
        MainForm.ProgressComplete()
        Me.Close()
      End If
    End If
  End Sub

  Private Sub cboNumRecords_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles cboNumRecords.KeyDown
    If e.KeyCode = Keys.Enter Then
      UpdateNumRecords()
    End If
  End Sub

    ''' <summary>
    ''' SelectionChangeCommitted fires only on user picks, so the programmatic SelectedIndex changes
    ''' in UpdateComboBox do not start a refill.
    ''' </summary>
    Private Sub cboNumRecords_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboNumRecords.SelectionChangeCommitted
        With Me.cboNumRecords
            Dim SelectedText As String = .Items(.SelectedIndex)
            .Text = SelectedText
        End With
        UpdateNumRecords()
    End Sub

    ''' <summary>
    ''' A typed number such as "2500" becomes "Show first 2500 records" with MaxRecords 2500. Entry
    ''' text such as "Show first 5,000 records" uses its third word, with separators removed, giving
    ''' 5000. Anything else selects the first entry and uses 1000.
    ''' </summary>
    Private Sub UpdateNumRecords()
        Dim RecordText As String = Me.cboNumRecords.Text
        If Val(RecordText) <> 0 Then
            'TextBox was used for entry
            Me.cboNumRecords.Text = String.Format("Show first {0} records", Val(RecordText))
        Else
            Dim pieces() As String = RecordText.Split(CChar(" "))
            If pieces.Length >= 3 AndAlso Val(pieces(2)) <> 0 Then
                RecordText = pieces(2)
            Else
                'unrecognized entry
                Me.cboNumRecords.SelectedIndex = 0
                RecordText = "1000"
            End If
        End If
        ' Dots are stripped as well as commas, so "1.000" also gives 1000.
        MaxRecords = Val(RecordText.Replace(",", "").Replace(".", "")) 'prevents weird result for "1,000"
        If clsProject.RptData IsNot Nothing Then FillGrid(True)
        dgBrowser.Focus()
    End Sub

    ''' <summary>
    ''' The caption set here is also the default save file name and the PDF name.
    ''' </summary>
    Private Sub frmBrowser_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        GetWindowPos("WRDB6", Me)
        FillGrid(True)
        Me.Text = _ReportName
    End Sub

  ''' <summary>
  ''' Shared by three buttons and told apart by sender name: PDF goes to PrintDataGridViewToPDF,
  ''' Preview passes True to PrintDataGridView, and Print passes False. Output covers only the rows
  ''' in the grid, and cancelling the comments dialog aborts.
  ''' </summary>
  Private Sub btnPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrint.Click, btnPDF.Click, btnPreview.Click
    Try
      ' Missing headings only warn; printing goes on with an empty subtitle.
      If Project.ReportHeading1 = "" And _
       Project.ReportHeading2 = "" Then _
         WarningMsg("You have not yet entered the default report heading text which indicates your organization name and location. This is done using File | Project Preferences.")

      Dim MyComments As String = ""

      Dim commentsform As New frmReportComments
      If commentsform.ShowDialog(Me) = DialogResult.Cancel Then commentsform.Dispose() : Exit Sub
      MyComments = commentsform.txtComments.Text
      commentsform.Dispose()
      commentsform = Nothing

      Dim DirectToPrinter As Boolean = (CType(sender, Control).Name = btnPreview.Name)
      Dim MakePDF As Boolean = (CType(sender, Control).Name = btnPDF.Name)

      'at this time, printing is done for records in the datagrid browser.
      With New WRDB.Controls.DGVPrinter(dgBrowser, PrintDoc)
            .AllowWordWrap = False
            .AutoReduceFont = _IsCrossTab
            .ProportionalColumns = True
            .Title = Project.Name
            .TitleFont = New Font(.TitleFont, FontStyle.Bold)
            .SubTitle = Project.ReportHeading1 & vbNewLine & Project.ReportHeading2
            .SubTitle2 = _ReportName
            .SubTitle2Font = New Font(.SubTitleFont, FontStyle.Underline)
            .PageNumberFont = New Font(.PageNumberFont, FontStyle.Italic)
            .PageNumberAlignment = StringAlignment.Near
            .PageNumberInHeader = False
            .FooterAlignment = StringAlignment.Far
            .FooterFont = New Font(.PageNumberFont, FontStyle.Italic)
            ' The footer is the current date, written as month name, day and four-digit year.
            .Footer = Now.ToString("MMMM d, yyyy")
            .EndNoteFont = New Font(.EndNoteFont, FontStyle.Italic)
            .EndNote = MyComments
            .RepeatTitles = False
            .ForceLandscape = _ForceLandscape
            If MakePDF Then
                .PrintDataGridViewToPDF(True, Text)
            Else
                .PrintDataGridView(DirectToPrinter)
            End If
        End With
    Catch ex As Exception
      ErrorMsg(ex:=ex)
    End Try
  End Sub

  ''' <summary>
  ''' Selects every cell and copies it with a header row; the selection stays on all cells
  ''' afterwards.
  ''' </summary>
  Private Sub btnCopy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCopy.Click
    With dgBrowser
      .ClipboardCopyMode = DataGridViewClipboardCopyMode.EnableAlwaysIncludeHeaderText
      .SelectAll()
      My.Computer.Clipboard.SetDataObject(.GetClipboardContent)
    End With
  End Sub

    ''' <summary>
    ''' A text save reloads all records before writing, while an Excel export writes the grid as
    ''' shown, capped at MaxRecords.
    ''' </summary>
    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Dim MyDB As DBProviders.clsDB = Nothing
        Try
      Dim dlg As New SaveFileDialog
      With dlg
        .AddExtension = True
        .CheckPathExists = True
        .InitialDirectory = MyDataPath()
        .FileName = Text
        .SupportMultiDottedExtensions = False
        .Filter = "Tab-separated Text File|*.txt|Excel Workbook|*.xlsx"
        ' The chosen filter is remembered per form name in the settings and restored on the next
        ' save.
        .FilterIndex = GetSetting("WRDB6", Name, "FilterIndex", 1)
        .OverwritePrompt = True
        .ValidateNames = True
      End With
      Dim FilePath As String
      If dlg.ShowDialog(Me) = DialogResult.OK Then
        FilePath = dlg.FileName
        ' When the user typed no extension, one is added based on the selected filter.
        If Path.GetExtension(FilePath) = "" Then FilePath &= Choose(dlg.FilterIndex, ".txt", ".xls")
                SaveSetting("WRDB6", Name, "FilterIndex", dlg.FilterIndex)
            Else
                Exit Sub
            End If
      dlg = Nothing

            Dim dt As DataTable = Project.DataSet.Tables(clsProject.RptData)

            If FilePath.EndsWith(".txt", StringComparison.OrdinalIgnoreCase) Then
                If My.Computer.FileSystem.FileExists(FilePath) Then
                    If MessageBox.Show("The selected file already exists; do you want to overwrite it?", "Save Report", MessageBoxButtons.OKCancel) = DialogResult.Cancel Then Exit Sub
                End If
                MainForm.WriteProgress("Saving report")

        'save ALL records
                If cboNumRecords.SelectedIndex <> cboNumRecords.Items.Count - 1 Then
                    cboNumRecords.SelectedIndex = cboNumRecords.Items.Count - 1
                    UpdateNumRecords()
                    Do
                        Application.DoEvents()
                    Loop While IsFillingGrid
                    dt = Project.DataSet.Tables(clsProject.RptData)
                End If

                Dim MySR As StreamWriter = New StreamWriter(FilePath, False) 'overwrite

                ' Headers are the table's column names, not the grid's header text, and hidden
                ' columns such as RECID and Sig_Figs are included.
                For irow = 0 To dt.Columns.Count - 1
                    If irow > 0 Then MySR.Write(vbTab)
                    MySR.Write(dt.Columns(irow).ColumnName)
                Next
                MySR.WriteLine()

                For ipart = 0 To dt.Rows.Count - 1
                    For irow = 0 To dt.Columns.Count - 1
                        If irow > 0 Then MySR.Write(vbTab)
                        ' DBNull values are written as empty fields between the tabs.
                        MySR.Write(TestNull(dt.Rows(ipart)(irow), ""))
                    Next
                    MySR.WriteLine()
                    ' Pumps messages after each row so the UI stays responsive during long saves.
                    Application.DoEvents()
                Next

                MySR.Close()
                MySR.Dispose()
                ' Opens the saved file with the application associated with its extension.
                Process.Start(FilePath)
            Else
                Dim exc As New WRDB.MSExcel.clsExcel

                exc.Create()
                ' Exports the grid control itself, so the rows and formatting match what is on
                ' screen.
                exc.ExportDataGridView(dgBrowser)
                exc.Save(FilePath)
                Process.Start(FilePath)
            End If
        Catch ex As Exception
            ErrorMsg(ex:=ex)
        Finally
            MainForm.ProgressComplete()
            With MyDB
                If Not MyDB Is Nothing Then
                    .Connection.Close()
                    .Dispose()
                End If
            End With
        End Try
    End Sub

End Class
