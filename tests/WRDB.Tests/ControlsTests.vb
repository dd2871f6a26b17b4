Imports System.IO
Imports System.Threading
Imports System.Windows.Forms
Imports WRDB.Controls
Imports Xunit

''' <summary>
''' Runs a test body on an STA thread with a shown form holding a grid, and answers the modal
''' dialogs (InputBox, MessageBox, save dialogs) that the jobs open, in order, from a queue.
''' </summary>
Friend Class GridForm
    Inherits Form

    ''' <summary>
    ''' Run adds the grid to the form; Dock Fill makes it cover the form.
    ''' </summary>
    Friend ReadOnly Grid As New DataGridView With {.Dock = DockStyle.Fill}
    ''' <summary>
    ''' The timer hands each dialog it finds the next answer here. A Nothing entry or an empty queue
    ''' leaves the dialog's text box as it is.
    ''' </summary>
    Friend ReadOnly Answers As New Queue(Of String)
    ''' <summary>
    ''' Each dialog's caption is kept, plus its message where the dialog type has a private
    ''' msgbox_text field. This lets tests check a message box's wording after it has closed.
    ''' </summary>
    Friend ReadOnly Seen As New List(Of String)
    ''' <summary>
    ''' A modal dialog runs its own message loop on this thread, so Tick still fires every 100 ms
    ''' while a job waits in ShowDialog.
    ''' </summary>
    Private WithEvents tmr As New System.Windows.Forms.Timer With {.Interval = 100}

    Friend Shared Sub Run(body As Action(Of GridForm))
        Dim err As Exception = Nothing
        ' Clipboard and dialogs need an STA thread. An exception is caught there and rethrown on
        ' the test thread, because xUnit only sees failures on its own thread.
        Dim t As New Thread(Sub()
                                Try
                                    Using f As New GridForm
                                        f.Controls.Add(f.Grid)
                                        f.Show()
                                        f.tmr.Start()
                                        ' DoEvents lets the form finish showing and creating its
                                        ' handles before the body starts.
                                        Application.DoEvents()
                                        body(f)
                                    End Using
                                Catch ex As Exception
                                    err = ex
                                End Try
                            End Sub)
        t.SetApartmentState(ApartmentState.STA)
        t.Start()
        ' If the thread hasn't ended within 30 seconds, the test fails with a timeout instead of
        ' hanging.
        If Not t.Join(30000) Then Throw New TimeoutException("A dialog was left open.")
        ' The caught exception stays reachable as the inner exception.
        If err IsNot Nothing Then Throw New Exception(err.Message, err)
    End Sub

    ''' <summary>Fills the grid with columns named by Headings and the given rows.</summary>
    Friend Sub Fill(Headings As String, ParamArray Rows()() As Object)
        ' Headings are split on "~", and each part is both a column's name and its header text:
        ' "A~B" gives columns A and B.
        For Each h In Headings.Split("~"c)
            Grid.Columns.Add(h, h)
        Next
        For Each r In Rows
            ' Each row's values fill its cells in column order.
            Grid.Rows.Add(r)
        Next
    End Sub

    ''' <summary>
    ''' Selects the inclusive rectangle from (col1, row1) to (col2, row2), with the current cell at
    ''' its top-left corner. Jobs such as Find and Sort start from that current cell.
    ''' </summary>
    Friend Sub SelectCells(col1 As Integer, row1 As Integer, col2 As Integer, row2 As Integer)
        Grid.ClearSelection()
        ' The current cell is set before the loop because moving the current cell can reset the
        ' selection.
        Grid.CurrentCell = Grid(col1, row1)
        For c As Integer = col1 To col2
            For r As Integer = row1 To row2
                Grid(c, r).Selected = True
            Next
        Next
    End Sub

    ''' <summary>Runs a context-menu job of the grid's DGVEditor, answering its dialogs.</summary>
    Friend Sub Menu(Item As String, ParamArray DialogAnswers() As String)
        ' Answers are queued before the item is clicked, since the job's dialogs open while the
        ' click handler is still running.
        For Each a In DialogAnswers
            Answers.Enqueue(a)
        Next
        ' The grid only has this menu once a DGVEditor has been built on it, which is why each
        ' test calls NewEditor first.
        Grid.ContextMenuStrip.Show(Grid, New Point(5, 5))
        Application.DoEvents()
        'As a mouse click on the item does; Mono's PerformClick raises Click alone
        Dim m = Grid.ContextMenuStrip
        ' Items(Item) finds the menu item by its Name, such as "Copy" or "FindNext".
        GetType(ToolStrip).GetMethod("OnItemClicked", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).
            Invoke(m, {New ToolStripItemClickedEventArgs(m.Items(Item))})
        ' This lets the work the job posted run before the test checks the grid.
        Application.DoEvents()
    End Sub

    Friend Function Col(c As Integer) As Object()
        ' Gives one entry per row, top to bottom. In the tests, unset cells read Nothing and
        ' cleared cells read DBNull.
        Return Enumerable.Range(0, Grid.RowCount).Select(Function(r) Grid(c, r).Value).ToArray
    End Function

    Private Sub tmr_Tick(sender As Object, e As EventArgs) Handles tmr.Tick
        ' The list is copied first because clicking a button can close a form and change OpenForms
        ' during the loop.
        For Each f As Form In Application.OpenForms.Cast(Of Form).ToList
            If f Is Me OrElse Not f.Visible Then Continue For
            Dim msg = f.GetType.GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
            Seen.Add(f.Text & ": " & If(msg IsNot Nothing, CStr(msg.GetValue(f)), ""))
            ' Every dialog takes exactly one answer, even one without a text box, so answers must
            ' be queued in dialog order. Replace, for example, queues "b", "X", then Nothing for
            ' its closing message.
            Dim answer As String = If(Answers.Count > 0, Answers.Dequeue, Nothing)
            Dim all = AllControls(f)
            ' The answer goes to the first visible TextBox or editable drop-down ComboBox,
            ' searching children depth first.
            Dim box = all.FirstOrDefault(Function(c) c.Visible AndAlso (TypeOf c Is TextBox OrElse
                                             (TypeOf c Is ComboBox AndAlso CType(c, ComboBox).DropDownStyle = ComboBoxStyle.DropDown)))
            If answer IsNot Nothing AndAlso box IsNot Nothing Then box.Text = answer
            ' An OK-like button is found by its DialogResult or by its caption, including captions
            ' with an & accelerator.
            Dim ok = all.OfType(Of Button).FirstOrDefault(Function(b) b.Visible AndAlso
                                                              (b.DialogResult = DialogResult.OK OrElse b.DialogResult = DialogResult.Yes OrElse
                                                               {"OK", "&OK", "Save", "&Save", "Yes", "&Yes"}.Contains(b.Text)))
            ' With no such button, setting DialogResult still closes a modal dialog.
            If ok IsNot Nothing Then ok.PerformClick() Else f.DialogResult = DialogResult.OK
        Next
    End Sub

    ''' <summary>
    ''' Collects every descendant control, each parent listed before its children.
    ''' </summary>
    Private Function AllControls(c As Control) As List(Of Control)
        Dim l As New List(Of Control)
        For Each child As Control In c.Controls
            l.Add(child)
            l.AddRange(AllControls(child))
        Next
        Return l
    End Function
End Class

''' <summary>
''' These tests share the clipboard and Application.OpenForms, so the collection runs them one at a
''' time.
''' </summary>
<Collection("WinForms")>
Public Class ControlsTests

    Private Shared Function NewEditor(f As GridForm) As DGVEditor
        ' Three rows: column A holds 1, 2, 3 and column B holds "ab", "cb", "dd". Every test
        ' starts from these.
        f.Fill("A~B", {1.0, "ab"}, {2.0, "cb"}, {3.0, "dd"})
        Return New DGVEditor(f.Grid)
    End Function

    <Fact>
    Public Sub CopyAndPasteCells()
        GridForm.Run(Sub(f)
                         NewEditor(f)
                         f.SelectCells(0, 0, 0, 1)
                         f.Menu("Copy")
                         ' Carriage returns and the trailing newline are removed, so the check
                         ' doesn't depend on line endings.
                         Assert.Equal("1" & vbLf & "2", Clipboard.GetText.Replace(vbCr, "").Trim)
                         f.SelectCells(1, 1, 1, 1)
                         ' The two copied lines paste down from B2, replacing "cb" and "dd" with 1
                         ' and 2 and leaving B1 as it was.
                         f.Menu("Paste")
                         Assert.Equal(New Object() {"ab", 1.0, 2.0}, f.Col(1))
                     End Sub)
    End Sub

    <Fact>
    Public Sub DeleteThenUndoRestores()
        GridForm.Run(Sub(f)
                         NewEditor(f)
                         f.SelectCells(0, 0, 1, 1)
                         ' The selection A1:B2 is cleared to DBNull, and Undo restores both
                         ' columns.
                         f.Menu("Delete")
                         Assert.Equal(New Object() {DBNull.Value, DBNull.Value, 3.0}, f.Col(0))
                         f.Menu("Undo")
                         Assert.Equal(New Object() {1.0, 2.0, 3.0}, f.Col(0))
                         Assert.Equal(New Object() {"ab", "cb", "dd"}, f.Col(1))
                     End Sub)
    End Sub

    <Fact>
    Public Sub FindAndReplace()
        GridForm.Run(Sub(f)
                         NewEditor(f)
                         f.SelectCells(0, 0, 0, 0)
                         ' "*B" finds "ab" at column 1, row 0, so the match ignores letter case.
                         ' FindNext then moves to "cb", since "dd" has no b.
                         f.Menu("Find", "*B")
                         Assert.Equal(New Point(1, 0), f.Grid.CurrentCellAddress)
                         f.Menu("FindNext")
                         Assert.Equal(New Point(1, 1), f.Grid.CurrentCellAddress)
                         ' The three answers are the text to find, its replacement, and Nothing
                         ' for the closing message. Only "ab" and "cb" contain b, hence 2
                         ' replacements.
                         f.Menu("Replace", "b", "X", Nothing)
                         Assert.Equal(New Object() {"aX", "cX", "dd"}, f.Col(1))
                         Assert.Contains(f.Seen, Function(s) s.Contains("A total of 2 replacements"))
                     End Sub)
    End Sub

    <Fact>
    Public Sub SortsByCurrentColumn()
        GridForm.Run(Sub(f)
                         NewEditor(f)
                         ' B1 is changed to "zz" so the sort must move it last. Column A follows
                         ' as 2, 3, 1, which shows that whole rows move.
                         f.Grid.Columns(1).SortMode = DataGridViewColumnSortMode.Programmatic
                         f.Grid.Rows(0).Cells(1).Value = "zz"
                         f.SelectCells(1, 0, 1, 0)
                         f.Menu("Sort")
                         Assert.Equal(New Object() {"cb", "dd", "zz"}, f.Col(1))
                         Assert.Equal(New Object() {2.0, 3.0, 1.0}, f.Col(0))
                     End Sub)
    End Sub

    <Fact>
    Public Sub FillAndSeries()
        GridForm.Run(Sub(f)
                         NewEditor(f)
                         f.SelectCells(1, 0, 1, 2)
                         ' Fill copies the top cell of the selection down, so all three cells
                         ' become "ab".
                         f.Menu("Fill")
                         Assert.Equal(New Object() {"ab", "ab", "ab"}, f.Col(1))
                         f.Grid(0, 0).Value = 10.0
                         f.SelectCells(0, 0, 0, 2)
                         ' Starting at A1's 10, a step of 2.5 over three cells gives 10, 12.5, 15.
                         f.Menu("Series", "2.5")
                         Assert.Equal(New Object() {10.0, 12.5, 15.0}, f.Col(0))
                     End Sub)
    End Sub

    <Fact>
    Public Sub MultiplyAndAdd()
        GridForm.Run(Sub(f)
                         NewEditor(f)
                         f.SelectCells(0, 1, 1, 2)
                         ' Over A2:B3, multiplying by 3 and then adding -1 turns 2 into 5 and 3
                         ' into 8. A1 and the text cells in B are left unchanged.
                         f.Menu("Multiply", "3")
                         f.Menu("Add", "-1")
                         Assert.Equal(New Object() {1.0, 5.0, 8.0}, f.Col(0))
                         Assert.Equal(New Object() {"ab", "cb", "dd"}, f.Col(1))
                     End Sub)
    End Sub

    <Fact>
    Public Sub InsertAppendAndDeleteRows()
        GridForm.Run(Sub(f)
                         NewEditor(f)
                         f.SelectCells(0, 1, 1, 1)
                         ' A blank row goes in above the current row 1, so Nothing appears between
                         ' 1 and 2.
                         f.Menu("Insert")
                         Assert.Equal(New Object() {1.0, Nothing, 2.0, 3.0}, f.Col(0))
                         ' Appending 2 rows brings the count to 6.
                         f.Menu("Append", "2")
                         Assert.Equal(6, f.Grid.RowCount)
                         f.SelectCells(0, 0, 0, 1)
                         ' Deleting the first two rows leaves 2, 3 and the two appended blanks;
                         ' Undo brings all six back.
                         f.Menu("DeleteRows")
                         Assert.Equal(New Object() {2.0, 3.0, Nothing, Nothing}, f.Col(0))
                         f.Menu("Undo")
                         Assert.Equal(New Object() {1.0, Nothing, 2.0, 3.0, Nothing, Nothing}, f.Col(0))
                     End Sub)
    End Sub

    <Fact>
    Public Sub StatisticsOfColumn()
        GridForm.Run(Sub(f)
                         NewEditor(f)
                         f.SelectCells(0, 0, 0, 0)
                         f.Menu("Stats")
                         ' Column A is 1, 2, 3: count 3, sum 6, mean 2, and standard deviation
                         ' sqrt((1 + 0 + 1) / 2) = 1.
                         Assert.Contains(f.Seen, Function(s) s.StartsWith("Statistics") AndAlso s.Contains("Count:" & vbTab & "3") AndAlso
                                                                s.Contains("Sum:" & vbTab & "6.000") AndAlso s.Contains("Mean:" & vbTab & "2.000") AndAlso
                                                                s.Contains("Std Dev:" & vbTab & "1.000"))
                     End Sub)
    End Sub

    <Fact>
    Public Sub DGVPrinterWritesPdf()
        GridForm.Run(Sub(f)
                         NewEditor(f)
                         Dim fn As String = Path.Combine(Path.GetTempPath, Guid.NewGuid.ToString & ".pdf")
                         With New DGVPrinter(f.Grid, Nothing)
                             .Title = "Title"
                             .SubTitle = "Sub" & vbNewLine & "Title"
                             .EndNote = "The end"
                             ' Called with the file name given, the PDF is written there without a
                             ' save dialog.
                             .PrintDataGridViewToPDF(False, fn)
                         End With
                         Assert.True(New FileInfo(fn).Length > 500)
                         ' A PDF file begins with "%PDF".
                         Assert.Equal("%PDF", File.ReadAllText(fn).Substring(0, 4))
                         File.Delete(fn)
                     End Sub)
    End Sub

    <Fact>
    Public Sub ReportWithTextGridAndSpaceToPdf()
        GridForm.Run(Sub(f)
                         NewEditor(f)
                         Dim fn As String = Path.Combine(Path.GetTempPath, Guid.NewGuid.ToString & ".pdf")
                         Dim rpt As New clsReport(Nothing)
                         rpt.AddTextbox("Report title", 14)
                         rpt.AddSpace(0.2)
                         rpt.AddDataGridView(f.Grid, True, False, False)
                         rpt.AddTextbox("Page footer", New Font("Tahoma", 8), Color.Gray, HorizontalAlignment.Right, clsReport.enumRepeatAllPages.Footer)
                         ' This name answers the save dialog that PrintReportToPDF opens.
                         f.Answers.Enqueue(fn)
                         Try
                             rpt.PrintReportToPDF(False)
                         Catch ex As System.ComponentModel.Win32Exception
                             'No program here opens the finished PDF.
                         End Try
                         Assert.True(New FileInfo(fn).Length > 500)
                         Assert.Equal("%PDF", File.ReadAllText(fn).Substring(0, 4))
                         File.Delete(fn)
                     End Sub)
    End Sub

    <Fact>
    Public Sub MaskedCellKeepsTheTypedTextWhenValidated()
        ' A masked cell built with its grid; the date typed into it is the value the grid holds as it reports the cell validated.
        GridForm.Run(Sub(f)
                         f.Grid.Columns.Add(New DataGridViewMaskedTextboxColumn("00/00/0000"))
                         f.Grid.Rows.Add(2)
                         ' The cell is replaced by one built with its grid and given its own mask
                         ' and starting value.
                         f.Grid(0, 0) = New DataGridViewMaskedTextboxCell(f.Grid) With {.Value = "01/02/2020", .Mask = "00/00/0000"}
                         Dim Validated As Object = Nothing
                         ' The handler reads the cell's value at the moment the grid reports it
                         ' validated.
                         AddHandler f.Grid.CellValidated, Sub(s, e) Validated = f.Grid(0, 0).Value
                         f.Grid.CurrentCell = f.Grid(0, 0)
                         f.Grid.BeginEdit(True)
                         f.Grid.EditingControl.Text = "05/06/2021"
                         ' Moving the current cell ends the edit, which validates cell A1 and
                         ' raises CellValidated.
                         f.Grid.CurrentCell = f.Grid(0, 1)
                         Assert.Equal("05/06/2021", Validated)
                         Assert.Equal("05/06/2021", f.Grid(0, 0).Value)
                     End Sub)
    End Sub

    ''' <summary>A value typed into a cell of a combo-edit column (its Validating handler) is kept in the cell and listed in rows added later.</summary>
    <Fact>
    Public Sub ComboEditColumnKeepsTypedValue()
        GridForm.Run(Sub(f)
                         Dim c As New DataGridViewComboBoxEditColumn
                         f.Grid.Columns.Add(c)
                         f.Grid.Rows.Add()
                         f.Grid.CurrentCell = f.Grid(0, 0)
                         ' The editing control is built by hand, bound to the grid with editable
                         ' drop-down style, and holds the typed text "new".
                         Dim cbo As New DataGridViewComboBoxEditingControl With {.EditingControlDataGridView = f.Grid, .DropDownStyle = ComboBoxStyle.DropDown, .Text = "new"}
                         ' The column's cbo_Validating handler is called directly with that
                         ' control, as a real edit would raise it.
                         GISTests.Call_(c, "cbo_Validating", cbo, New System.ComponentModel.CancelEventArgs)
                         f.Grid.Rows.Add()
                         Assert.Equal("new", f.Grid(0, 0).Value)
                         ' A row added after validation lists "new" among its combo cell's Items.
                         Assert.True(CType(f.Grid(0, 1), DataGridViewComboBoxCell).Items.Contains("new"))
                     End Sub)
    End Sub
End Class
