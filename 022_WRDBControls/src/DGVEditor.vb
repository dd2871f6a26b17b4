' Wraps a WinForms DataGridView so that one editor object adds spreadsheet-like editing to it: a
' context menu of clipboard, fill, series, arithmetic, find/replace, row insert/delete,
' statistics, print, PDF and spreadsheet export commands, plus an undo stack, per-cell or
' per-column validation colouring and automatic row numbering. Initialize, or the constructor that
' calls it, must run first, because it stores the grid in the WithEvents field, which hooks all
' the grid handlers, and builds the menu whose item names every later handler looks up. Grid
' events and menu clicks all rely on the selection helpers, which reduce the current selection to
' a bounding rectangle, and on AddUndo, which pushes prior cell values tagged with a shared ID so
' that one Undo call reverts a whole command. Clients learn about changes through the
' HasBeenModified, progress and Before/AfterContextMenu events, and they can cancel a menu command
' from BeforeContextMenu.
Imports System.Drawing.Printing
Imports System.ComponentModel

Public Class DGVEditor
    '--This class provides functionality for a standard DataGridView.  The client should create 
    '--this object off of their DataGridView control, which intercepts keyboard and mouse events.
    '--The client can then can call the numerous public functions of this class to add additional
    '--functionality to the DataGridView.
    Public Event AfterContextMenu(ByVal sender As Object, ByVal e As ContextMenuEventArgs)
    ''' <summary>
    ''' Raised before a menu command runs, carrying the command type and the selection's first row
    ''' and row count; setting Cancel on the argument stops the command. Undo also raises it for
    ''' each row it re-inserts or removes.
    ''' </summary>
    Public Event BeforeContextMenu(ByVal sender As Object, ByVal e As ContextMenuEventArgs)
    ''' <summary>
    ''' Raised by every editing path right after m_IsModified is set.
    ''' </summary>
    Public Event HasBeenModified(ByVal sender As Object, ByVal e As EventArgs)
    ''' <summary>
    ''' Raised while rows are deleted or the table is cleared, and while the export runs; in the
    ''' row-deletion loops a handler may set Cancel to stop further removals.
    ''' </summary>
    Public Event ProgressChanged(ByVal sender As Object, ByVal e As ProgressEventArgs)
    Public Event ProgressComplete(ByVal sender As Object)
    Public Event SelectionChanged(ByVal sender As Object)

    ''' <summary>
    ''' Reads the top-left corner of the selection's bounding box, which need not itself be selected
    ''' in a ragged selection; with no selection both helpers return 0, so cell (0,0) is read. Fill
    ''' and Series take their source value from here.
    ''' </summary>
    Private Function FirstCellValue() As Object
        Return dgv(MinColSel(), MinRowSel()).Value
    End Function

    ''' <summary>
    ''' Only cells in visible columns count. Returns -1 for an empty grid or empty selection; if
    ''' every selected cell is in a hidden column the result stays Integer.MinValue, so a loop from
    ''' MinColSel up to it does not run.
    ''' </summary>
    Private Function MaxColSel() As Integer
        '--This function gets the maximum column index of all selected cells
        If dgv.RowCount = 0 OrElse dgv.SelectedCells.Count = 0 Then Return -1

        Dim intLastColSel As Integer = Integer.MinValue
        For Each c As DataGridViewCell In dgv.SelectedCells
            If c.ColumnIndex > intLastColSel AndAlso c.Visible Then intLastColSel = c.ColumnIndex
        Next
        Return intLastColSel
    End Function

    Private Function MaxRowSel() As Integer
        '--This function gets the maximum row index of all selected cells
        If dgv.RowCount = 0 OrElse dgv.SelectedCells.Count = 0 Then Return -1

        Dim intLastRowSel As Integer = Integer.MinValue
        For Each c As DataGridViewCell In dgv.SelectedCells
            If c.RowIndex > intLastRowSel Then intLastRowSel = c.RowIndex
        Next
        ' The result is clamped to the last real data row: with AllowUserToAddRows the final row
        ' is the new-row placeholder, so for RowCount 11 the cap is 11 - 2 = 9; without the
        ' placeholder the cap is 10.
        Return (System.Math.Min(intLastRowSel, dgv.RowCount - CInt(IIf(dgv.AllowUserToAddRows, 2, 1))))
    End Function

    ''' <summary>
    ''' Returns 0 rather than -1 when nothing is selected, so a loop from this value to MaxColSel
    ''' (-1) runs zero times.
    ''' </summary>
    Private Function MinColSel() As Integer
        '--This function gets the minimum column index of all selected cells
        If dgv.RowCount = 0 OrElse dgv.SelectedCells.Count = 0 Then Return 0

        ' Starts at Integer.MaxValue so the first visible selected cell lowers it; if every
        ' selected cell is hidden, that start value is returned.
        Dim intFirstColSel As Integer = Integer.MaxValue
        For Each c As DataGridViewCell In dgv.SelectedCells
            If c.ColumnIndex < intFirstColSel AndAlso c.Visible Then intFirstColSel = c.ColumnIndex
        Next
        Return intFirstColSel
    End Function

    ''' <summary>
    ''' Returns 0 on empty input, so with nothing selected a min..max row loop runs from 0 to -1 and
    ''' does nothing, and a row count computed as max - min + 1 comes out 0.
    ''' </summary>
    Private Function MinRowSel() As Integer
        '--This function gets the minimum row index of all selected cells
        If dgv.RowCount = 0 OrElse dgv.SelectedCells.Count = 0 Then Return 0

        Dim intFirstRowSel As Integer = Integer.MaxValue
        For Each c As DataGridViewCell In dgv.SelectedCells
            If c.RowIndex < intFirstRowSel Then intFirstRowSel = c.RowIndex
        Next
        Return intFirstRowSel
    End Function

#Region " Private Properties "
    ''' <summary>
    ''' Background worker whose handlers forward progress and completion; CancelOperation only acts
    ''' while it exists and is busy, and the completion handler disposes it and sets it to Nothing.
    ''' </summary>
    Private WithEvents bwExcel As BackgroundWorker

    Private WithEvents dgv As DataGridView
    ''' <summary>
    ''' The cell last painted with red selection text; each handler that moves the current cell
    ''' turns this one back to white before marking the new one, so only one cell shows red.
    ''' </summary>
    Private LastCurrentCell As DataGridViewCell
    ''' <summary>
    ''' Read when the menu opens to decide whether Append, Insert, Delete Rows and Clear Table are
    ''' shown.
    ''' </summary>
    Private m_AllowRowChange As Boolean = True
    Private m_AutoFillSelectedCells As Boolean
    ''' <summary>
    ''' Set by SetHeadings and SetDataSource; RenumberRows and UpdateRowHeaders do nothing while it
    ''' is False.
    ''' </summary>
    Private m_AutoNumberRows As Boolean = False
    ''' <summary>
    ''' Set True by every editing path and cleared by ClearData; clients read and reset it through
    ''' IsModified.
    ''' </summary>
    Private m_IsModified As Boolean
    Private WithEvents mnu As ContextMenuStrip
    ''' <summary>
    ''' Cell under the last left-button press on a data cell, kept so MouseUp can make it the
    ''' current cell.
    ''' </summary>
    Private MouseDownCell As DataGridViewCell
    ''' <summary>
    ''' When Nothing at Initialize the Print menu item is not created; it is passed to the printer
    ''' object for both Print and PDF output.
    ''' </summary>
    Private printdoc As PrintDocument = Nothing
    Private ReportScaling As enumReportScaling
    ''' <summary>
    ''' One undo record: for ChangeCell it holds the cell's value before the change; for row and
    ''' column actions only the position matters and Value is Nothing. Records pushed by one command
    ''' share an UndoID.
    ''' </summary>
    Private Structure structUndo
        Public Column As Integer
        Public Row As Integer
        Public Value As Object
        Public Action As enumUndoAction
        Public UndoID As Integer
    End Structure
    ''' <summary>
    ''' Scratch record refilled by each AddUndo call; pushing a structure copies it, so reusing this
    ''' field does not alter records already on the stack.
    ''' </summary>
    Private undoItem As structUndo
    ''' <summary>
    ''' Last in, first out, so Undo replays a command's records in the reverse of the order they
    ''' were pushed.
    ''' </summary>
    Private UndoList As New Stack(Of structUndo)
#End Region


#Region " Public Constructors "
    Public Sub New()
        '--This empty default constructor may be used for DataGridView controls that were
        '--instantiated dynamically (i.e. were not added to a form);
        '--you MUST use the overload (by calling the Initialize method) to set 
        '--additional properties in these cases.
    End Sub

    ''' <summary>
    ''' When IsDesignMode reports True, Initialize is skipped, so no grid is stored, no events are
    ''' hooked and no menu exists until the client calls Initialize itself.
    ''' </summary>
    Public Sub New(ByRef _dgv As DataGridView,
                   Optional ByRef _GridFont As Font = Nothing,
                   Optional ByRef _ReportScaling As enumReportScaling = enumReportScaling.None,
                   Optional ByRef _printDoc As PrintDocument = Nothing)
        '--This public constructor is used for DataGridView controls that were added 
        '--to a form in Design mode; you need to set the properties (such as font)
        '--in Form Load before you create an instance of this class.  This saves the client
        '--from needing to call the Initialize method.

        '--Validate that we are not in Design mode.
        If Not IsDesignMode(_dgv) Then
            Initialize(_dgv, _GridFont, _ReportScaling, _printDoc)
        End If
    End Sub
#End Region


#Region " Private Routines "
    ''' <summary>
    ''' Opens a file with the application the operating system associates with it. Dir returns an
    ''' empty string for a missing file, which shows an error and returns False; any exception from
    ''' Process.Start, such as having no associated application, shows a warning and also returns
    ''' False.
    ''' </summary>
    Private Function LaunchFile(ByVal FileName As String) As Boolean
        Try
            '--Check if the specified file exists
            If Dir(FileName) = "" Then
                MessageBox.Show("Desired file not found: " & FileName, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return False
            End If
            Process.Start(FileName)
            Return True
        Catch ex As Exception
            MessageBox.Show("You must have the appropriate application installed on your computer to view the document: " & FileName & vbCr & vbCr & "For example, to view a PDF document, you must have Adobe Acrobat Reader installed.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Name is the key by which mnu_Opening, mnu_ItemClicked and dgv_KeyDown find the item,
    ''' independent of its display Text; ImageScaling None keeps the icon at its native size.
    ''' </summary>
    Private Sub AddMnuItem(ByVal Text As String, ByVal Image As Image, ByVal Name As String, ByVal ShortcutKeys As Keys)
        mnu.Items.Add(New ToolStripMenuItem With {
                      .Text = Text,
                      .Image = Image,
                      .ImageScaling = ToolStripItemImageScaling.None,
                      .Name = Name,
                      .ShortcutKeys = ShortcutKeys})
    End Sub

    ''' <summary>
    ''' Copies a just-committed value into every cell of the selection's bounding rectangle,
    ''' including unselected cells inside it, without checking ReadOnly and without pushing undo
    ''' records. It runs only when AutoFillSelectedCells is on and the grid has left edit mode. For
    ''' a selection spanning rows 2-4 and columns 1-2, six cells receive the value.
    ''' </summary>
    Private Sub AutoFill(ByVal NewValue As Object)
        Try
            If Not AutoFillSelectedCells OrElse dgv.IsCurrentCellInEditMode Then Exit Sub

            Dim intRowEnd As Integer = MaxRowSel()
            Dim intColEnd As Integer
            For intRow As Integer = MinRowSel() To intRowEnd
                intColEnd = MaxColSel()
                For intCol As Integer = MinColSel() To intColEnd
                    dgv(intCol, intRow).Value = NewValue
                Next
            Next
            m_IsModified = True
            RaiseEvent HasBeenModified(Me, New EventArgs)
        Catch ex As Exception
            ErrorMsg("", ex)
        End Try
    End Sub

    ''' <summary>
    ''' Builds a spreadsheet from the grid through the clsExcel object and saves it, relaying that
    ''' object's ProgressChanged callbacks to this editor's ProgressChanged event while the export
    ''' runs. SendToExcel calls it directly with Nothing arguments, so it runs on the calling
    ''' thread. Any failure is reported through ErrorMsg rather than rethrown.
    ''' </summary>
    Private Sub bwExcel_DoWork(sender As Object, e As System.ComponentModel.DoWorkEventArgs) Handles bwExcel.DoWork
        Try
            Dim xl As New MSExcel.clsExcel
            xl.Create()
            AddHandler xl.ProgressChanged, New MSExcel.clsExcel.ProgressChangedEventHandler(AddressOf ProgressChangedHandler)

            '--Do the best we can to extract formatting
            xl.ExportDataGridView(dgv)

            '--Close the Excel file, which will cause the data to be saved
            xl.Save()
            ' VB delegate equality compares target and method, so a new delegate to the same
            ' handler detaches the one added above.
            RemoveHandler xl.ProgressChanged, New MSExcel.clsExcel.ProgressChangedEventHandler(AddressOf ProgressChangedHandler)
        Catch ex As Exception
            ErrorMsg("Error while writing to Excel file.", ex)
        End Try
    End Sub

    Private Sub bwExcel_ProgressChanged(sender As Object, e As System.ComponentModel.ProgressChangedEventArgs) Handles bwExcel.ProgressChanged
        ' Converts the worker's percentage into the editor's own ProgressEventArgs, passing False
        ' as the export relay does, whereas the row-deletion loops pass True and then check
        ' Cancel.
        RaiseEvent ProgressChanged(Me, New ProgressEventArgs(e.ProgressPercentage, False))
    End Sub

    ''' <summary>
    ''' Signals completion to the client and releases the worker; the field becomes Nothing so
    ''' CancelOperation no longer tries to cancel it.
    ''' </summary>
    Private Sub bwExcel_RunWorkerCompleted(sender As Object, e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles bwExcel.RunWorkerCompleted
        RaiseEvent ProgressComplete(Me)
        bwExcel.Dispose()
        bwExcel = Nothing
    End Sub

    ''' <summary>
    ''' After a user edit commits, the new value is spread over the selection through AutoFill, with
    ''' check-box columns excluded; the row error text set by the DataError handler is cleared, and
    ''' the grid is marked modified.
    ''' </summary>
    Private Sub dgv_CellEndEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgv.CellEndEdit
        If dgv.Columns(e.ColumnIndex).ValueType IsNot GetType(Boolean) Then AutoFill(dgv(e.ColumnIndex, e.RowIndex).Value)

        dgv.Rows(e.RowIndex).ErrorText = String.Empty
        m_IsModified = True
        RaiseEvent HasBeenModified(Me, New EventArgs)
    End Sub

    Private Sub dgv_CellFormatting(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellFormattingEventArgs) Handles dgv.CellFormatting
        Try
            With dgv
                '--Executing this code significantly slows repaints for large amounts of data
                '--Exit immediately if not visible or not a visible cell, as these events will fire
                '--immediately upon population (even if the entire grid is not visible)
                If Not .Visible OrElse
                    e.ColumnIndex < .FirstDisplayedScrollingColumnIndex OrElse
                    e.ColumnIndex > .FirstDisplayedScrollingColumnIndex + .DisplayedColumnCount(True) OrElse
                    e.RowIndex < .FirstDisplayedScrollingRowIndex OrElse
                    e.RowIndex > .FirstDisplayedScrollingRowIndex + .DisplayedRowCount(True) Then Exit Sub

                ' Colours on-screen cells red or yellow according to any validation rule; the
                ' style passed is the formatting style for this paint, so the colour is recomputed
                ' each time the cell is drawn.
                ValidateCell(e.ColumnIndex, e.RowIndex, e.CellStyle, e.Value)

                '--Sometimes new link cells don't take on this even even though the column is a link;
                '--force it here to make sure all link cells get good look
                If e.ColumnIndex <> -1 AndAlso (TypeOf .Columns(e.ColumnIndex) Is DataGridViewLinkColumn OrElse TypeOf .Item(e.ColumnIndex, e.RowIndex) Is DataGridViewLinkCell) Then
                    ' Selected link cells get white link text so they stand out against the blue
                    ' selection background set in Initialize, and unselected ones return to blue.
                    ' The type tests come before the casts so the casts are only reached for link
                    ' columns or link cells.
                    If .Item(e.ColumnIndex, e.RowIndex).Selected Then
                        DirectCast(.Item(e.ColumnIndex, e.RowIndex), DataGridViewLinkCell).LinkColor = Color.White
                    Else
                        DirectCast(.Item(e.ColumnIndex, e.RowIndex), DataGridViewLinkCell).LinkColor = Color.Blue
                    End If
                End If
            End With
        Catch ex As Exception
            ErrorMsg("", ex)
        End Try
    End Sub

    Private Sub dgv_CellValidating(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellValidatingEventArgs) Handles dgv.CellValidating
        '--We have to add an undo item here (versus the CellEndEdit event) because the CellEndEdit event
        '--does not fire until after the change has been made to the cell.

        Try
            With dgv
                If Not .Visible Then Exit Sub

                ' Only edits the user types, with the cell in edit mode, record an undo entry
                ' here. The cell still holds its old value at this point, which is what AddUndo
                ' captures. Menu commands push their own records.
                If .CurrentCell.IsInEditMode Then AddUndo(e.ColumnIndex, e.RowIndex, enumUndoAction.ChangeCell)

                ' Validates the text being committed (FormattedValue) and writes the colour into
                ' the cell's own Style, so the marking persists beyond the current paint.
                ValidateCell(e.ColumnIndex, e.RowIndex, .Item(e.ColumnIndex, e.RowIndex).Style, e.FormattedValue)
            End With
        Catch ex As Exception
            ErrorMsg("", ex)
        End Try
    End Sub

    ''' <summary>
    ''' Returns True as soon as any column allows sorting. Initialize, SetHeadings and SetDataSource
    ''' all make columns NotSortable, so it is False unless the client re-enables sorting; it
    ''' decides both the header-click behaviour and whether Sort appears in the menu.
    ''' </summary>
    Private Function IsGridSortable() As Boolean
        Dim bSortable As Boolean = False
        With dgv
            For intCol As Integer = 0 To .ColumnCount - 1
                If .Columns(intCol).SortMode <> DataGridViewColumnSortMode.NotSortable Then
                    bSortable = True
                    Exit For
                End If
            Next
        End With
        Return bSortable
    End Function

    ''' <summary>
    ''' When no column can sort, a header click selects the whole column instead. The current cell
    ''' moves to the column's first visible row and is marked red, and the selection mode switches
    ''' to ColumnHeaderSelect, which the grid requires before a column can be marked Selected.
    ''' SelectionChanged is raised in either case.
    ''' </summary>
    Private Sub dgv_ColumnHeaderMouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles dgv.ColumnHeaderMouseClick
        Try
            With dgv
                If Not IsGridSortable() Then
                    For intRow As Integer = 0 To dgv.RowCount - 1
                        If dgv.Rows(intRow).Visible Then
                            .CurrentCell = .Item(e.ColumnIndex, intRow)
                            If LastCurrentCell IsNot Nothing Then LastCurrentCell.Style.SelectionForeColor = Color.White
                            If .CurrentCell IsNot Nothing Then .CurrentCell.Style.SelectionForeColor = Color.Red
                            LastCurrentCell = .CurrentCell
                            Exit For
                        End If
                    Next
                    .SelectionMode = DataGridViewSelectionMode.ColumnHeaderSelect

                    .Columns(e.ColumnIndex).Selected = True
                End If
            End With
            RaiseEvent SelectionChanged(dgv)
        Catch ex As Exception
            ErrorMsg("", ex)
        End Try
    End Sub

    ''' <summary>
    ''' Handles a value the grid cannot convert to the column's type. Instead of the grid's default
    ''' error dialog, the row gets an error message that names the column and tells the user to
    ''' correct the entry or press Esc. CellEndEdit clears the message once an edit commits.
    ''' </summary>
    Private Sub dgv_DataError(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewDataErrorEventArgs) Handles dgv.DataError
        With dgv
            If Not .Visible Then Exit Sub
            '--Exceptions can get raised if a user tries to enter invalid data into a cell (such as a string into an int column)
            Dim t As Type = .Item(e.ColumnIndex, e.RowIndex).ValueType
            .Rows(e.RowIndex).ErrorText = String.Format("Invalid data was entered in column '{0}'; correct entry or press ESC to cancel edit", .Columns(e.ColumnIndex).HeaderText)
        End With
    End Sub

    ''' <summary>
    ''' The menu is attached to the editing control as well, so right-clicking inside a cell being
    ''' edited shows the same menu. Editing controls are reused between cells, so the KeyPress
    ''' handler is removed before it is added, which keeps exactly one subscription. Exceptions here
    ''' are swallowed.
    ''' </summary>
    Private Sub dgv_EditingControlShowing(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewEditingControlShowingEventArgs) Handles dgv.EditingControlShowing
        Try
            '--Always set the context menu; otherwise .NET will occasionally CRASH when right-clicking these edit cells
            e.Control.ContextMenuStrip = mnu

            If TypeOf e.Control Is DataGridViewTextBoxEditingControl Then
                With DirectCast(e.Control, DataGridViewTextBoxEditingControl)
                    RemoveHandler .KeyPress, AddressOf Editor_KeyPress
                    AddHandler .KeyPress, AddressOf Editor_KeyPress
                End With
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Turns a typed '.' into the current culture's decimal separator when the two differ; under a
    ''' culture using ',' the '.' key then enters ','. In Auto mode only Double or Single cells are
    ''' translated, while AllCells translates in every text cell. CChar keeps only the first
    ''' character of the separator.
    ''' </summary>
    Private Sub Editor_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs)
        With dgv
            '--Automatically replace the decimal separator with the one set in the Regional Settings
            If CStr(e.KeyChar) = "." AndAlso
                Globalization.CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator <> "." Then
                If AutoReplaceDecimalSeparator = enumAutoReplaceDecimalSeparator.AllCells OrElse
                    .CurrentCell.ValueType Is GetType(Double) OrElse
                    .CurrentCell.ValueType Is GetType(Single) Then
                    e.KeyChar = CChar(Globalization.CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator)
                    e.Handled = False
                End If
            End If
        End With
    End Sub

    ''' <summary>
    ''' Defaults to Auto (0) because it has no initializer.
    ''' </summary>
    Private m_AutoReplaceDecimalSeparator As enumAutoReplaceDecimalSeparator
    ''' <summary>
    ''' Keyboard shortcuts: Alt+Backspace undoes; Ctrl with the keypad + or - clicks the Insert or
    ''' DeleteRows menu item; Shift+Space selects the current row and Ctrl+Space the current column.
    ''' </summary>
    Private Sub dgv_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles dgv.KeyDown
        Try
            With dgv
                If e.Alt AndAlso e.KeyCode = Keys.Back Then
                    Undo()
                    e.Handled = True
                End If

                '--Check for insert/delete row(s)
                If Not .ReadOnly Then
                    ' PerformClick raises ItemClicked, so BeforeContextMenu, undo grouping and
                    ' AfterContextMenu apply exactly as for a mouse choice; the items exist only
                    ' after Initialize has built the menu.
                    If e.Control AndAlso e.KeyCode = Keys.Add Then
                        mnu.Items("Insert").PerformClick()
                        e.Handled = True
                    End If

                    If e.Control AndAlso e.KeyCode = Keys.Subtract Then
                        mnu.Items("DeleteRows").PerformClick()
                        e.Handled = True
                    End If
                End If

                '--Process Shift + Spacebar = Select Row
                If e.Shift AndAlso e.KeyCode = Keys.Space Then
                    ' The current cell first moves to column 0 of its row. The selection is then
                    ' cleared and the FullRowSelect mode is set before the row is marked selected.
                    .CurrentCell = .Item(0, .CurrentCellAddress.Y)
                    .ClearSelection()
                    .SelectionMode = DataGridViewSelectionMode.FullRowSelect
                    .Rows(dgv.CurrentCellAddress.Y).Selected = True
                    e.Handled = True
                End If

                '--Process Ctrl + Spacebar = Select Column
                If e.Control AndAlso e.KeyCode = Keys.Space Then
                    ' FullColumnSelect can only be set while no column uses automatic sorting,
                    ' which Initialize arranges; the current cell moves to row 0 of its column
                    ' first.
                    .CurrentCell = .Item(.CurrentCellAddress.X, 0)
                    .ClearSelection()
                    .SelectionMode = DataGridViewSelectionMode.FullColumnSelect
                    .Columns(dgv.CurrentCellAddress.X).Selected = True
                    e.Handled = True
                End If
            End With
        Catch ex As Exception
            ErrorMsg("", ex)
        End Try
    End Sub

    ''' <summary>
    ''' sender is late-bound to the grid for HitTest, and only presses on data cells go further. A
    ''' right-click on an unselected cell replaces the selection with that cell and makes it
    ''' current, so menu commands act on the cell under the pointer; a right-click inside an
    ''' existing selection keeps it. A left press records the cell for MouseUp.
    ''' </summary>
    Private Sub dgv_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles dgv.MouseDown
        '--We do this processing during the MouseDown so the subsequent CurrentCellChanged event can handle it
        Try
            Dim ht As DataGridView.HitTestInfo = sender.HitTest(e.X, e.Y)

            If ht.Type <> DataGridViewHitTestType.Cell Then Exit Sub

            '--If they hit a right mouse button, select the cell they clicked on (if not already selected)
            If e.Button = Windows.Forms.MouseButtons.Right Then
                With dgv
                    If Not .Item(ht.ColumnIndex, ht.RowIndex).Selected Then
                        .ClearSelection()
                        .Item(ht.ColumnIndex, ht.RowIndex).Selected = True
                        .CurrentCell = .Item(ht.ColumnIndex, ht.RowIndex)
                    End If
                End With
            ElseIf e.Button = Windows.Forms.MouseButtons.Left Then
                MouseDownCell = dgv(ht.ColumnIndex, ht.RowIndex)
            End If
        Catch ex As Exception
            ErrorMsg("", ex)
        End Try
    End Sub

    Private Sub dgv_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles dgv.MouseUp
        '--This corrects a problem with DataGridView where it usually selects the last scrolled
        '--position instead of the mouse-selected cell when Shift is pressed and you click to select.
        Try
            If e.Button = Windows.Forms.MouseButtons.Left Then
                If Me.MouseDownCell Is Nothing OrElse Me.MouseDownCell.RowIndex <> -1 Then
                    Try
                        With dgv
                            ' Only a release over a data cell or the top-left header corner is
                            ' handled; any other release leaves the inner Try at once.
                            Dim ht As DataGridView.HitTestInfo = sender.HitTest(e.X, e.Y)

                            If Not (ht.Type = DataGridViewHitTestType.Cell OrElse ht.Type = DataGridViewHitTestType.TopLeftHeader) Then Exit Try

                            '--Check if the click is on the TopLeftHeader
                            If ht.Type = DataGridViewHitTestType.TopLeftHeader Then
                                ' A click on the top-left header corner makes cell (0,0) current
                                ' and selects the whole grid.
                                .CurrentCell = .Item(0, 0)
                                .SelectAll()
                            Else
                                '--Save current selection
                                Dim sel = .SelectedCells
                                '--Set new cell
                                .CurrentCell = Me.MouseDownCell
                                '--Restore old selection
                                For Each s As DataGridViewCell In sel
                                    ' The selection captured before the move is marked again,
                                    ' because moving the current cell can change which cells are
                                    ' selected; the clicked cell becomes current while a
                                    ' Shift-extended range stays selected.
                                    s.Selected = True
                                Next
                            End If
                            ' Moves the red current-cell marking from the previous cell to the new
                            ' one.
                            If LastCurrentCell IsNot Nothing Then LastCurrentCell.Style.SelectionForeColor = Color.White
                            If .CurrentCell IsNot Nothing Then .CurrentCell.Style.SelectionForeColor = Color.Red
                            LastCurrentCell = .CurrentCell

                            RaiseEvent SelectionChanged(dgv)
                        End With
                    Catch ex As Exception
                    End Try
                End If
            End If
        Catch ex As Exception
            ErrorMsg("", ex)
        End Try
    End Sub

    ''' <summary>
    ''' Re-labels the visible row headers whenever the grid's size or visibility changes, since in
    ''' virtual mode only the displayed rows carry numbers.
    ''' </summary>
    Private Sub dgv_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgv.Resize, dgv.VisibleChanged
        UpdateRowHeaders()
    End Sub

    ''' <summary>
    ''' A row-header click makes the first visible cell in that row current and marks it red. It
    ''' then switches the selection mode to RowHeaderSelect, selects the whole row and raises
    ''' SelectionChanged.
    ''' </summary>
    Private Sub dgv_RowHeaderMouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles dgv.RowHeaderMouseClick
        Try
            With dgv
                For intCol As Integer = 0 To dgv.ColumnCount - 1
                    If .Columns(intCol).Visible Then
                        .CurrentCell = .Item(intCol, e.RowIndex)
                        If LastCurrentCell IsNot Nothing Then LastCurrentCell.Style.SelectionForeColor = Color.White
                        If .CurrentCell IsNot Nothing Then .CurrentCell.Style.SelectionForeColor = Color.Red
                        LastCurrentCell = .CurrentCell
                        Exit For
                    End If
                Next
                .SelectionMode = DataGridViewSelectionMode.RowHeaderSelect

                .Rows(e.RowIndex).Selected = True
            End With
            RaiseEvent SelectionChanged(dgv)
        Catch ex As Exception
            ErrorMsg("", ex)
        End Try
    End Sub

    Private Sub dgv_Scroll(ByVal sender As Object, ByVal e As System.Windows.Forms.ScrollEventArgs) Handles dgv.Scroll
        ' Scrolling can bring rows whose headers have not been numbered yet into view in virtual
        ' mode.
        If dgv.Visible Then UpdateRowHeaders()
    End Sub

    Private Sub dgv_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgv.SelectionChanged
        '--This prevents the user from navigating into a cell that is both hidden and read-only; otherwise
        '--they can type, but won't see what is happening, which is confusing.
        With dgv
            If .Visible AndAlso (.CurrentCell IsNot Nothing) Then
                '--Move cursor to next valid cell, for example when Tab is pressed
                '--Note that we only do this if the whole grid is not ReadOnly

                Dim iRow As Integer = .CurrentCell.RowIndex
                Dim iCol As Integer = .CurrentCell.ColumnIndex

                ' Starting at the current cell, steps right past cells that are both read-only and
                ' hidden, wrapping to column 0 of the next row; an editable or visible cell ends
                ' the walk. If the walk passes the last row, nothing changes. Example: with column
                ' 2 hidden and read-only and column 3 visible, a current cell at (2,5) moves to
                ' (3,5).
                Do While .Visible AndAlso (Not .ReadOnly) AndAlso (.CurrentCell IsNot Nothing) AndAlso .Item(iCol, iRow).ReadOnly AndAlso (Not .Item(iCol, iRow).Visible)
                    iCol += 1

                    If iCol > .ColumnCount - 1 Then
                        iCol = 0
                        iRow += 1
                    End If

                    If iRow > .RowCount - 1 Then Exit Sub
                Loop

                ' Setting CurrentCell raises SelectionChanged again (Mono raises it even for
                ' the same cell), so only a move to another cell sets it.
                If .CurrentCell IsNot .Item(iCol, iRow) Then .CurrentCell = .Item(iCol, iRow)
            End If
        End With
    End Sub

    ''' <summary>
    ''' Dispatches every context-menu command. It maps the item name to a command type, fills the
    ''' argument with the selection's first row and row count, and raises BeforeContextMenu so the
    ''' client can cancel. Then it turns off AllowUserToAddRows, takes one tick count as the undo
    ''' ID, resolves any edit in progress, runs the command and raises AfterContextMenu. The Finally
    ''' block restores AllowUserToAddRows and clears the wait cursor on every exit path, including
    ''' the Exit Sub branches inside the Try.
    ''' </summary>
    Private Sub mnu_ItemClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles mnu.ItemClicked
        Dim bAllowRowChange As Boolean
        Dim st As String

        With dgv
            ' Saved before the Try so that the Finally block can restore the client's setting
            ' after the command has cleared it.
            bAllowRowChange = dgv.AllowUserToAddRows
            Try
                mnu.Close()

                Dim itemName As String = e.ClickedItem.Name

                ' Static keeps the last search text across clicks, so Find Next reuses it and both
                ' Find and Search & Replace offer it as the default input.
                Static strFind As String = ""

                Dim Arg As New ContextMenuEventArgs
                If itemName = "Fill" Then
                    Arg.ContextMenuType = ContextMenuEventArgs.ContextMenuTypeEnum.Fill
                ElseIf itemName = "Cut" Then
                    Arg.ContextMenuType = ContextMenuEventArgs.ContextMenuTypeEnum.Cut
                ElseIf itemName = "Copy" Then
                    Arg.ContextMenuType = ContextMenuEventArgs.ContextMenuTypeEnum.Copy
                ElseIf itemName = "Paste" Then
                    Arg.ContextMenuType = ContextMenuEventArgs.ContextMenuTypeEnum.Paste
                ElseIf itemName = "Delete" Then
                    Arg.ContextMenuType = ContextMenuEventArgs.ContextMenuTypeEnum.Delete
                ElseIf itemName = "SelectAll" Then
                    Arg.ContextMenuType = ContextMenuEventArgs.ContextMenuTypeEnum.SelectAll
                ElseIf itemName = "Undo" Then
                    Arg.ContextMenuType = ContextMenuEventArgs.ContextMenuTypeEnum.Undo
                ElseIf itemName Like "Find" Then
                    Arg.ContextMenuType = ContextMenuEventArgs.ContextMenuTypeEnum.Find
                ElseIf itemName Like "Search" Then
                    Arg.ContextMenuType = ContextMenuEventArgs.ContextMenuTypeEnum.Replace
                ElseIf itemName = "Add" Then
                    Arg.ContextMenuType = ContextMenuEventArgs.ContextMenuTypeEnum.Add
                ElseIf itemName = "Multiply" Then
                    Arg.ContextMenuType = ContextMenuEventArgs.ContextMenuTypeEnum.Multiply
                ElseIf itemName = "Series" Then
                    Arg.ContextMenuType = ContextMenuEventArgs.ContextMenuTypeEnum.Series
                ElseIf itemName = "Append" Then
                    Arg.ContextMenuType = ContextMenuEventArgs.ContextMenuTypeEnum.AppendRows
                ElseIf itemName = "Insert" Then
                    Arg.ContextMenuType = ContextMenuEventArgs.ContextMenuTypeEnum.InsertRows
                ElseIf itemName = "DuplicateRow" Then
                    Arg.ContextMenuType = ContextMenuEventArgs.ContextMenuTypeEnum.DuplicateRow
                ElseIf itemName = "DeleteRows" Then
                    Arg.ContextMenuType = ContextMenuEventArgs.ContextMenuTypeEnum.DeleteRows
                ElseIf itemName = "ClearTable" Then
                    Arg.ContextMenuType = ContextMenuEventArgs.ContextMenuTypeEnum.ClearTable
                ElseIf itemName = "Print" Then
                    Arg.ContextMenuType = ContextMenuEventArgs.ContextMenuTypeEnum.Print
                ElseIf itemName = "PDF" Then
                    Arg.ContextMenuType = ContextMenuEventArgs.ContextMenuTypeEnum.PDF
                ElseIf itemName Like "Excel" Then
                    Arg.ContextMenuType = ContextMenuEventArgs.ContextMenuTypeEnum.Excel
                ElseIf itemName = "Stats" Then
                    Arg.ContextMenuType = ContextMenuEventArgs.ContextMenuTypeEnum.Stats
                ElseIf itemName = "Sort" Then
                    Arg.ContextMenuType = ContextMenuEventArgs.ContextMenuTypeEnum.Sort
                End If
                ' The bounds are computed once, before the command runs, so rows the command
                ' inserts or deletes do not move them. With an empty grid they are 0 and -1, which
                ' gives a RowCount of 0.
                Dim minRow As Integer = MinRowSel()
                Dim minCol As Integer = MinColSel()
                Dim maxRow As Integer = MaxRowSel()
                Dim maxCol As Integer = MaxColSel()
                Arg.RowIndex = minRow
                Arg.RowCount = maxRow - minRow + 1

                RaiseEvent BeforeContextMenu(Me, Arg)

                If Arg.Cancel Then Exit Sub

                ' Every record pushed during this command carries this ID, so a single Undo step
                ' pops them all together.
                Dim intUndoID As Integer = My.Computer.Clock.TickCount
                ' Keeps the new-row placeholder out of the way while commands add, remove or fill
                ' rows; the Finally block restores it.
                .AllowUserToAddRows = False

                ' An edit in progress is resolved first. Delete works on the text inside the
                ' editing box and stops there. Copy puts the current cell's value on the clipboard
                ' and then also runs the Copy branch below. Any other command commits the edit
                ' with EndEdit, so the typed value is part of what the command sees.
                If .IsCurrentCellInEditMode Then
                    If itemName = "Delete" Then
                        '--If there is no selected text within the cell text, then delete the character
                        '--to the right of the cursor.
                        If TypeOf .EditingControl Is TextBox Then
                            With DirectCast(.EditingControl, TextBox)
                                ' Without a text selection the character to the right of the caret
                                ' is removed and the caret stays in place: for 'abc' with the
                                ' caret at 1, 'b' goes and 'ac' remains. At the end of the text
                                ' nothing is removed.
                                If .SelectedText = "" Then
                                    Dim intChar As Integer = .SelectionStart
                                    If intChar <= .Text.Length - 1 Then
                                        .Text = .Text.Remove(intChar, 1)
                                        .SelectionStart = intChar
                                    End If
                                Else
                                    .SelectedText = ""
                                End If
                            End With
                        End If
                        Exit Try
                    ElseIf itemName = "Copy" Then
                        Clipboard.SetText(.CurrentCell.Value.ToString)
                    Else
                        .EndEdit()
                    End If
                End If
                ' Fill copies the top-left value of the selection's bounding box into every
                ' selected cell that is not read-only, recording each old value for undo.
                If itemName = "Fill" Then
                    Windows.Forms.Application.UseWaitCursor = True
                    Dim v As Object = FirstCellValue()
                    For Each sc As DataGridViewCell In .SelectedCells
                        If Not sc.ReadOnly Then
                            AddUndo(sc.ColumnIndex, sc.RowIndex, enumUndoAction.ChangeCell, intUndoID)
                            sc.Value = v
                        End If
                    Next
                    m_IsModified = True
                    RaiseEvent HasBeenModified(Me, New EventArgs)
                ElseIf itemName = "Cut" Then
                    Windows.Forms.Application.UseWaitCursor = True
                    .ClipboardCopyMode = DataGridViewClipboardCopyMode.EnableWithoutHeaderText
                    Clipboard.SetDataObject(.GetClipboardContent)
                    For Each c As DataGridViewCell In .SelectedCells
                        If Not c.ReadOnly Then
                            AddUndo(c.ColumnIndex, c.RowIndex, enumUndoAction.ChangeCell, intUndoID)
                            c.Value = DBNull.Value
                        End If
                    Next
                    RaiseEvent AfterContextMenu(Me, Arg)
                    m_IsModified = True
                    RaiseEvent HasBeenModified(Me, New EventArgs)
                ElseIf itemName = "Copy" Then
                    Windows.Forms.Application.UseWaitCursor = True
                    Dim oDataObj As New DataObject
                    .ClipboardCopyMode = DataGridViewClipboardCopyMode.EnableWithoutHeaderText
                    If .GetClipboardContent IsNot Nothing Then
                        Dim dObj As IDataObject = .GetClipboardContent
                        If dObj.GetDataPresent(DataFormats.Text) Then
                            oDataObj.SetData(DataFormats.Text, dObj.GetData(DataFormats.Text, True))
                            '--Added ", True" to the above to resolve an obscure exception
                            Clipboard.SetDataObject(oDataObj)
                        End If
                    End If
                ElseIf itemName = "Paste" Then
                    Windows.Forms.Application.UseWaitCursor = True
                    ' The column autosize mode is saved so the paste can run without re-measuring
                    ' columns after every value; the block path restores it at the end.
                    Dim defaultMode As DataGridViewAutoSizeColumnMode = .AutoSizeColumnsMode

                    '--Turn off AutoSizeColumnMode property while pasting cell values
                    '--in order to boost performance
                    .AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.None

                    dgv.SuspendLayout()

                    Try
                        ' If the clipboard cannot be read, a message is shown and the Sub exits;
                        ' the Finally block still restores the wait cursor and AllowUserToAddRows.
                        st = CStr(Clipboard.GetDataObject().GetData(DataFormats.Text, True))
                    Catch ex As Exception
                        MessageBox.Show("Unable to get data from clipboard.")
                        Exit Sub
                    End Try

                    '--Replace CRLF (and the LF of Mono and Linux) line endings with CR so that final line doesn't get split
                    st = st.Replace(vbCrLf, vbCr).Replace(vbLf, vbCr)

                    '--Break text into rows based on CR characters
                    Dim Rows() As String = st.Split(New Char() {CChar(vbCr)}, StringSplitOptions.RemoveEmptyEntries)

                    ' Block mode is used when at most one cell is selected or the clipboard holds
                    ' more than one row or field, and it lays the data out from the top-left
                    ' selected cell. Otherwise the single value is tiled over the selection.
                    ' Example: clipboard '1<tab>2' with three cells selected uses block mode and
                    ' fills two cells, while clipboard '7' with three cells selected fills all
                    ' three with 7.
                    If .SelectedCells.Count <= 1 OrElse Rows.Length > 1 OrElse Rows(0).Split(vbTab).Length > 1 Then
                        '--We reach here if any of the following are true:
                        '--1. No more than one cell is currently selected
                        '--2. Clipboard has more than one row
                        '--3. Clipboard has more than one column
                        '--Otherwise a single clipboard value is repeated into all selected cells (see below).

                        '--Cancel the edit if in the process of editing a cell and pasting multiple rows and columns
                        If .IsCurrentCellInEditMode AndAlso Rows.Length > 1 AndAlso Rows(0).Split(vbTab).Length > 1 Then .CancelEdit()

                        '--Determine if Data is from DataGridView control or DataSet
                        Dim dt As DataTable = Nothing
                        ' Finds the DataTable behind the grid, so that pasted rows beyond the
                        ' existing data can be added as new table rows. A BindingSource is
                        ' followed by late binding through up to three more DataSource levels
                        ' until a DataSet appears, and its table is chosen by that level's
                        ' DataMember. Any other source leaves dt Nothing, and rows are then added
                        ' to the grid itself.
                        If TypeOf .DataSource Is DataSet Then
                            dt = CType(.DataSource, DataSet).Tables(.DataMember)
                        ElseIf TypeOf .DataSource Is DataTable Then
                            dt = CType(.DataSource, DataTable)
                        ElseIf TypeOf .DataSource Is BindingSource Then
                            With CType(.DataSource, BindingSource)
                                If TypeOf .DataSource Is DataSet Then
                                    Dim ds As DataSet = CType(.DataSource, DataSet)
                                    Dim dataMember As String = .DataMember
                                    dt = ds.Tables(dataMember)
                                ElseIf TypeOf .DataSource Is DataTable Then
                                    dt = CType(.DataSource, DataTable)
                                ElseIf TypeOf DirectCast(.DataSource, Object).datasource Is DataSet Then
                                    Dim ds As DataSet = DirectCast(DirectCast(.DataSource, Object).datasource, DataSet)
                                    Dim dataMember As String = DirectCast(.DataSource, Object).DataMember
                                    dt = ds.Tables(dataMember)
                                ElseIf TypeOf DirectCast(DirectCast(.DataSource, Object).datasource, Object).datasource Is DataSet Then
                                    Dim ds As DataSet = DirectCast(DirectCast(DirectCast(.DataSource, Object).datasource, Object).datasource, DataSet)
                                    Dim dataMember As String = DirectCast(DirectCast(.DataSource, Object).datasource, Object).DataMember
                                    dt = ds.Tables(dataMember)
                                ElseIf TypeOf DirectCast(DirectCast(DirectCast(.DataSource, Object).datasource, Object).datasource, Object).datasource Is DataSet Then
                                    Dim ds As DataSet = DirectCast(DirectCast(DirectCast(DirectCast(.DataSource, Object).datasource, Object).datasource, Object).datasource, DataSet)
                                    Dim dataMember As String = DirectCast(DirectCast(DirectCast(.DataSource, Object).datasource, Object).datasource, Object).DataMember
                                    dt = ds.Tables(dataMember)
                                End If
                            End With
                        Else
                            dt = Nothing
                        End If

                        Dim iRowClip As Integer
                        For iRowClip = 0 To Rows.Length - 1
                            '--Here we parse the clipboard text by row and populate DataTable (or last row of grid)

                            '--Parse each row into columns
                            Dim Columns() As String = Rows(iRowClip).Split(vbTab)

                            '--iRowClip is our row index into clipboard text
                            Dim iRow As Integer = iRowClip + minRow 'This is the relative row of clipboard within grid
                            ' Clipboard line k goes to grid row minRow + k, so three lines pasted
                            ' with the top-left selected cell in row 4 write rows 4, 5 and 6.
                            Dim iCol As Integer = minCol 'This the current column within the grid
                            Dim dr As DataRow = Nothing

                            ' An unbound grid gains a row through Rows.Add for each non-blank
                            ' clipboard line that falls beyond its last row.
                            If dt Is Nothing AndAlso iRow > dgv.Rows.Count - 1 AndAlso Rows(iRowClip).Trim <> "" Then
                                '--Add this row if it doesn't exist yet
                                dgv.Rows.Add()
                            End If

                            '--Add the row if necessary
                            If iRow <= .RowCount - 1 Then
                                '--Current row exists already
                                If dt IsNot Nothing Then dr = dt.Rows(iRow)
                            Else
                                ' If the target row is still missing, a read-only grid ends the
                                ' paste, an unbound grid grows by one row, and a table-backed grid
                                ' prepares a detached DataRow to fill.
                                If .ReadOnly Then Exit For

                                If dt Is Nothing Then
                                    .RowCount += 1
                                Else
                                    dr = dt.NewRow()
                                End If
                            End If

                            Dim iColClip2 As Integer
                            For iColClip2 = 0 To Columns.Length - 1
                                '--Determine if we have gone past the end of the last column
                                If iCol <= .Columns.Count - 1 Then
                                    If iRow <= .RowCount - 1 AndAlso .Item(iCol, iRow).ReadOnly Then
                                        '--Don't modify ReadOnly cells
                                    Else
                                        Dim oColumn As Object = Columns(iColClip2)
                                        '--Pasting an empty string into a cell sets it to DBNull.Value; this is important
                                        '--for DateTime fields, as otherwise NET sets it to 12:00am.  By using DBNull.Value
                                        '--instead of an empty string, it stays as a NULL date and DateTimePicker shows the current date.
                                        If Columns(iColClip2) = "" Then oColumn = DBNull.Value
                                        '--Native DataGridView control, pasting into the body of an existing DataTable, or an unbound column
                                        If dt Is Nothing OrElse iRow < .RowCount - 1 OrElse (Not .Columns(iCol).IsDataBound) Then
                                            ' Values are written through the grid, with undo, when
                                            ' there is no table, when the row lies above the
                                            ' grid's last row, or when the column is unbound. All
                                            ' other values go into the DataRow by column name and
                                            ' get no undo record.
                                            AddUndo(iCol, iRow, enumUndoAction.ChangeCell, intUndoID)
                                            ' Numeric text is stored as a Double parsed with the
                                            ' current culture; other text, or DBNull for an empty
                                            ' field, is stored as it is.
                                            If IsNumeric(oColumn) Then
                                                .Item(iCol, iRow).Value() = Double.Parse(CStr(oColumn))
                                            Else
                                                .Item(iCol, iRow).Value() = oColumn
                                            End If
                                        Else
                                            '--We call this when user pastes values into the PasteTarget row 
                                            '--or beyond the end of the DataTable
                                            dr(.Columns(iCol).Name) = oColumn
                                        End If
                                    End If
                                End If

                                '--Move to the next column
                                Do
                                    ' Advances to the next visible column, but the loop stops at
                                    ' the last column even if that column is hidden. Clipboard
                                    ' fields beyond the last column are dropped by the bounds
                                    ' check above.
                                    iCol += 1
                                    '--Watch for hidden columns
                                Loop While iCol < .ColumnCount - 1 AndAlso Not .Columns(iCol).Visible
                            Next

                            '--If we are populating using a DataTable and we called NewRow, then we need to add the new row to the table
                            If dt IsNot Nothing Then
                                Try
                                    ' Rows taken from dt.Rows already belong to the table, and
                                    ' adding them again throws; the empty Catch lets them through,
                                    ' so only newly created rows are appended.
                                    dt.Rows.Add(dr)
                                Catch ex As Exception
                                End Try
                            End If
                        Next
                        .AutoSizeColumnsMode = defaultMode
                        ' AfterContextMenu then reports the number of clipboard lines as the row
                        ' count.
                        Arg.RowCount = Rows.Length
                    Else
                        '--User is pasting clipboard text into one or more cells, but the clipboard text must
                        '--be repeated to fill all selected cells.
                        For j As Integer = 0 To maxRow - minRow
                            ' Tiling: selection row j uses clipboard line j mod the line count,
                            ' and column offset jCol uses field jCol mod the field count. With a
                            ' single value, every cell in the bounding rectangle receives it,
                            ' selected or not. Read-only cells and positions beyond the grid are
                            ' skipped.
                            Dim items() As String = Rows(j Mod Rows.Length).Split(vbTab)
                            Dim ColPaste As Integer = minCol
                            For jCol As Integer = 0 To maxCol - minCol
                                If minRow + j <= .RowCount - 1 AndAlso ColPaste <= .ColumnCount - 1 AndAlso Not .Item(ColPaste, minRow + j).ReadOnly Then
                                    AddUndo(ColPaste, minRow + j, enumUndoAction.ChangeCell, intUndoID)
                                    .Item(ColPaste, minRow + j).Value = items(jCol Mod items.Length)
                                End If

                                '--Move to the next column
                                Do
                                    ColPaste += 1
                                    '--Watch for hidden columns
                                Loop While ColPaste < .ColumnCount - 1 AndAlso Not .Columns(ColPaste).Visible
                            Next
                        Next
                        Arg.RowCount = maxRow - minRow + 1
                    End If
                    dgv.ResumeLayout(True)
                    m_IsModified = True
                    RaiseEvent HasBeenModified(Me, New EventArgs)
                ElseIf itemName = "Delete" Then
                    Windows.Forms.Application.UseWaitCursor = True
                    ' Delete empties every editable cell in the selection's bounding rectangle
                    ' with DBNull.Value, so in a ragged selection the unselected cells inside the
                    ' rectangle are cleared too.
                    For iRow As Integer = minRow To maxRow
                        For iCol As Integer = minCol To maxCol
                            If Not .Item(iCol, iRow).ReadOnly Then
                                AddUndo(iCol, iRow, enumUndoAction.ChangeCell, intUndoID)
                                .Item(iCol, iRow).Value = DBNull.Value
                            End If
                        Next
                    Next
                    RaiseEvent AfterContextMenu(Me, New ContextMenuEventArgs(ContextMenuEventArgs.ContextMenuTypeEnum.Delete))
                    m_IsModified = True
                    RaiseEvent HasBeenModified(Me, New EventArgs)
                ElseIf itemName = "SelectAll" Then
                    Windows.Forms.Application.UseWaitCursor = True
                    .SelectAll()
                ElseIf itemName = "Undo" Then
                    Undo()
                ElseIf itemName Like "Find*" Then
                    Dim bSelectionOnly As Boolean = .SelectedCells.Count > 1
                    Dim CellRow As Integer
                    Dim CellCol As Integer
                    If itemName = "Find" Then
                        strFind = InputBox(String.Format("Enter the string to find {0}. The case will be ignored. You may enter wildcard characters to broaden the search (for example, '*Test*' will match 'MyTEST' and 'Testing'):", IIf(bSelectionOnly, "within the selected cells", "anywhere in the grid")), "Find", strFind)
                        ' An empty reply, which is also what Cancel returns, ends the command
                        ' without searching.
                        If strFind = "" Then Exit Try
                    Else
                        CellRow = .CurrentCell.RowIndex + 1
                        CellCol = .CurrentCell.ColumnIndex
                        If CellRow > .RowCount - 1 Then
                            CellRow = 0
                            CellCol += 1
                            If CellCol > .ColumnCount - 1 Then
                                Exit Try
                            End If
                        End If
                    End If
                    Windows.Forms.Application.UseWaitCursor = True
                    For iCol As Integer = CellCol To .ColumnCount - 1
                        '--Only the starting column begins below the current cell
                        For iRow As Integer = CInt(IIf(iCol = CellCol, CellRow, 0)) To .RowCount - 1
                            ' The first match becomes the only selected cell and is scrolled to
                            ' the top-left of the view. Reaching the end without a match shows the
                            ' not-found message.
                            If .Item(iCol, iRow).Value IsNot Nothing AndAlso .Item(iCol, iRow).Value.ToString.ToUpper Like strFind.ToUpper Then
                                .ClearSelection()
                                .CurrentCell = .Item(iCol, iRow)
                                .CurrentCell.Selected = True
                                .FirstDisplayedCell = .CurrentCell
                                Exit Try
                            End If
                        Next
                    Next
                    MessageBox.Show("No more occurrences of '" & strFind & "' were found.", "Find", MessageBoxButtons.OK, MessageBoxIcon.Information)
                ElseIf itemName = "Replace" Then
                    Dim bSelectionOnly As Boolean = .SelectedCells.Count > 1
                    ' The prompt is pre-filled with the last search text with any * removed. The
                    ' match test wraps the text in * on both sides and is case-sensitive, and
                    ' String.Replace then swaps every occurrence within a cell. Example: find
                    ' 'abc' and replace with 'XYZ' turns a cell 'abcTabc' into 'XYZTXYZ', which
                    ' counts as one replacement.
                    strFind = InputBox(String.Format("Enter the exact string to search for {0}. The case will NOT be ignored (for example, if you enter 'abc' as the search string and 'XYZ' as the replace string, a cell like 'Testabc' will be changed to 'TestXYZ'):", IIf(bSelectionOnly, "within the selected cells", "anywhere in the grid")), "Search", strFind.Replace("*", ""))
                    If strFind = "" Then Exit Try
                    Dim Replacement As Object = InputBox(String.Format("Now enter the string to replace it with. Note that ALL occurrences of '{0}' throughout the entire grid will be replaced without confirmation. Use the special character ~ to indicate that you want to replace the string with nothing.", strFind), "Replace", strFind)
                    ' Cancel or an empty reply stops the command. A single ~ stands for an empty
                    ' replacement, because an empty reply cannot be told apart from Cancel.
                    If Replacement = "" Then Exit Try

                    If Replacement = "~" Then Replacement = ""
                    Dim row As Integer = 0
                    Dim col As Integer = 0
                    Dim Total As Integer = 0
                    Windows.Forms.Application.UseWaitCursor = True
                    ' With more than one cell selected, only selected editable cells change.
                    ' Otherwise every editable cell in the grid is scanned row by row, and each
                    ' replaced cell becomes the only selected cell, so the last one replaced stays
                    ' selected.
                    If bSelectionOnly Then
                        For Each c As DataGridViewCell In .SelectedCells
                            If Not c.ReadOnly AndAlso c.Value IsNot Nothing AndAlso c.Value.ToString Like "*" & strFind & "*" Then
                                AddUndo(c.ColumnIndex, c.RowIndex, enumUndoAction.ChangeCell, intUndoID)
                                c.Value = c.Value.ToString.Replace(strFind, CStr(Replacement))
                                Total += 1
                            End If
                        Next
                    Else
                        For i As Integer = row To .RowCount - 1
                            For ii As Integer = col To .ColumnCount - 1
                                If Not .Item(ii, i).ReadOnly AndAlso
                                   (.Item(ii, i).Value IsNot Nothing AndAlso
                                   .Item(ii, i).Value.ToString Like "*" & strFind & "*") Then
                                    .ClearSelection()
                                    .Item(ii, i).Selected = True
                                    AddUndo(ii, i, enumUndoAction.ChangeCell, intUndoID)
                                    .Item(ii, i).Value = .Item(ii, i).Value.ToString.Replace(strFind, CStr(Replacement))
                                    Total += 1
                                End If
                            Next
                        Next
                    End If

                    MessageBox.Show(
                    "A total of " & CStr(Total) & " replacements were made.", "Search & Replace",
                    MessageBoxButtons.OK, MessageBoxIcon.Information)
                ElseIf itemName Like "Sort*" Then
                    Windows.Forms.Application.UseWaitCursor = True
                    ' Sorts ascending by the current cell's column unless that column is
                    ' read-only. The menu shows Sort only when some column can sort and the grid
                    ' is neither read-only nor virtual.
                    If Not .Columns(.CurrentCell.ColumnIndex).ReadOnly Then
                        .Sort(.Columns(.CurrentCell.ColumnIndex), System.ComponentModel.ListSortDirection.Ascending)
                        m_IsModified = True
                        RaiseEvent HasBeenModified(Me, New EventArgs)
                    End If
                ElseIf itemName = "Add" Then
                    ' Val reads the number with '.' as the decimal separator and stops at the
                    ' first character it cannot use, so '2.5' gives 2.5 and unreadable text gives
                    ' 0. The amount is rounded to 4 decimals and added to each editable selected
                    ' cell that holds a numeric value.
                    st = InputBox("Enter the number to add to each selected cell (enter negative value to subtract):", "Add To Selected Values", "0")
                    If st = "" Then Exit Sub
                    Windows.Forms.Application.UseWaitCursor = True
                    For Each c As DataGridViewCell In .SelectedCells
                        If Not c.ReadOnly AndAlso IsNumeric(c.Value) Then
                            AddUndo(c.ColumnIndex, c.RowIndex, enumUndoAction.ChangeCell, intUndoID)
                            c.Value += Math.Round(Val(st), 4)
                        End If
                    Next
                    m_IsModified = True
                    RaiseEvent HasBeenModified(Me, New EventArgs)
                ElseIf itemName = "Multiply" Then
                    ' Uses the same input rules as Add, so a multiplier of 2 turns 1.5 into 3.
                    ' Read-only cells and cells with non-numeric values are left alone.
                    st = InputBox("Enter the number to multiply by each selected cell:", "Multiply By Selected Values", "1")
                    If st = "" Then Exit Sub
                    Windows.Forms.Application.UseWaitCursor = True
                    For Each c As DataGridViewCell In .SelectedCells
                        If Not c.ReadOnly AndAlso IsNumeric(c.Value) Then
                            AddUndo(c.ColumnIndex, c.RowIndex, enumUndoAction.ChangeCell, intUndoID)
                            c.Value *= Math.Round(Val(st), 4)
                        End If
                    Next
                    m_IsModified = True
                    RaiseEvent HasBeenModified(Me, New EventArgs)
                ElseIf itemName = "Series" Then
                    ' A date series needs the top-left selected value to be a date and the whole
                    ' selection to lie in one column; the user gives the step in hours.
                    If IsDate(FirstCellValue()) AndAlso minCol = maxCol Then
                        st = InputBox("Enter the number of hours between values in the series:", "Create Series", "1")
                        If st = "" Then Exit Sub
                        If Not IsNumeric(st) Then
                            WarningMsg("You must enter a valid number of hours.")
                            Exit Sub
                        End If
                        Dim numHours As Double = Val(st)
                        Dim colIndex As Integer = minCol
                        Dim curDateTime As DateTime = FirstCellValue()

                        '--If one cell is selected, let the user specify the end date and
                        '--fill in the rest of the rows automatically
                        If minRow = maxRow Then
                            ' With a single cell selected, the end date sets the row count. Start
                            ' 00:00, a 6-hour step and an end 24 hours later give 24 / 6 = 4, so
                            ' rows minRow+1 to minRow+4 are filled. The Double is converted to the
                            ' Integer maxRow on assignment, so a fractional count is rounded.
                            st = InputBox("Because only a single cell was selected, you can now specify the maximum date you want and the appropriate number of rows below will be filled:", "Create Series", curDateTime.AddMonths(1))
                            If st = "" Then Exit Sub
                            If Not IsDate(st) OrElse CDate(st) <= curDateTime Then
                                WarningMsg("You must enter a valid date that is larger that the starting date.")
                                Exit Sub
                            End If
                            maxRow = minRow + CDate(st).Subtract(curDateTime).TotalHours / numHours

                            '--If the DGV is data-bound, maxRow can be greater than the number of actual rows;
                            '--however (and this is important!), if the DGV is NOT data-bound, and you add rows
                            '--via the DataGridView.RowCount property, then existing rows can get screwed up, with
                            '--only the last row displaying the values that were added (so it's important to in-
                            '--crease the rowcount if needed to ensure this doesn't happen).
                            If maxRow > dgv.RowCount - 1 Then dgv.RowCount = maxRow + 1
                        End If
                        Windows.Forms.Application.UseWaitCursor = True
                        Windows.Forms.Application.DoEvents()
                        .Item(colIndex, maxRow).Value = DBNull.Value
                        For i As Integer = minRow + 1 To maxRow
                            AddUndo(colIndex, i, enumUndoAction.ChangeCell, intUndoID)
                            ' Row i holds the start plus (i - minRow) times the step, added in
                            ' minutes and written as text in MyDateTimeFormat, with each old value
                            ' recorded for undo. The first row keeps the start value.
                            .Item(colIndex, i).Value = DateAdd(DateInterval.Minute, numHours * (i - minRow) * 60, curDateTime).ToString(MyDateTimeFormat)
                        Next
                        m_IsModified = True
                        RaiseEvent HasBeenModified(Me, New EventArgs)
                    ElseIf IsNumeric(FirstCellValue()) AndAlso minCol = maxCol Then
                        st = InputBox("Enter the number to increment values in the series:", "Create Series", "1")
                        If st = "" Then Exit Sub
                        If Not IsNumeric(st) Then
                            WarningMsg("You must enter a valid number.")
                            Exit Sub
                        End If
                        Dim numIncrement As Double = Val(st)
                        Dim colIndex As Integer = minCol
                        Dim curReading As Double = Val(FirstCellValue)

                        '--If one cell is selected, let the user specify the end value and
                        '--fill in the rest of the rows automatically
                        If minRow = maxRow Then
                            st = InputBox("Because only a single cell was selected, you can now specify the maximum value you want and the appropriate number of rows below will be filled:", "Create Series", curReading + 100)
                            If st = "" Then Exit Sub
                            If Not IsNumeric(st) OrElse Val(st) <= curReading Then
                                WarningMsg("You must enter a valid number that is larger that the starting value.")
                                Exit Sub
                            End If
                            ' The end value sets the count: start 10, increment 5 and end 30 give
                            ' (30 - 10) / 5 = 4 more rows, holding 15, 20, 25 and 30. The grid is
                            ' grown only when it has no DataSource.
                            maxRow = minRow + (Val(st) - curReading) / numIncrement

                            '--If the DGV is data-bound, maxRow can be greater than the number of actual rows;
                            '--however (and this is important!), if the DGV is NOT data-bound, and you add rows
                            '--via the DataGridView.RowCount property, then existing rows can get screwed up, with
                            '--only the last row displaying the values that were added (so it's important to in-
                            '--crease the rowcount if needed to ensure this doesn't happen).
                            If maxRow > dgv.RowCount - 1 AndAlso dgv.DataSource Is Nothing Then
                                dgv.RowCount = maxRow + 1
                            End If
                        End If
                        Windows.Forms.Application.UseWaitCursor = True
                        Windows.Forms.Application.DoEvents()
                        .Item(colIndex, maxRow).Value = DBNull.Value

                        For i As Integer = minRow + 1 To maxRow
                            AddUndo(colIndex, i, enumUndoAction.ChangeCell, intUndoID)
                            ' Each value is computed from the first cell rather than from the
                            ' previous row and is rounded to 4 decimals, so repeated fractional
                            ' increments do not build up error.
                            .Item(colIndex, i).Value = Math.Round(.Item(colIndex, minRow).Value + numIncrement * (i - minRow), 4)
                        Next
                        m_IsModified = True
                        RaiseEvent HasBeenModified(Me, New EventArgs)
                    Else
                        WarningMsg("You must select either a single cell or a range of cells in a single column beginning with a valid date or number before a series can be created.")
                        Exit Sub
                    End If
                ElseIf itemName = "Append" Then
                    ' The reply is converted with Val, and Cancel, an empty reply or 0 ends the
                    ' command. New rows go at the bottom of the grid, each with an InsertRow undo
                    ' record, and each new row is fully selected before the numbering is
                    ' refreshed.
                    Dim NumRows As Integer = Val(InputBox("Enter the number of rows to append to the bottom of the grid:", "Append Rows", "10"))
                    If NumRows = 0 Then Exit Sub

                    Windows.Forms.Application.UseWaitCursor = True
                    Arg.RowIndex = .RowCount
                    Arg.RowCount = NumRows
                    .RowCount += NumRows
                    ' FirstDisplayedCell uses column 1 to scroll to the first new row, so the grid
                    ' needs at least two columns here.
                    .FirstDisplayedCell = .Item(1, .RowCount - NumRows)
                    For i As Integer = .RowCount - NumRows To .RowCount - 1
                        AddUndo(0, i, enumUndoAction.InsertRow, intUndoID)
                        '--Select their entire row
                        For j As Integer = 0 To .ColumnCount - 1
                            .Item(j, i).Selected = True
                        Next
                    Next
                    RenumberRows()
                    m_IsModified = True
                    RaiseEvent HasBeenModified(Me, New EventArgs)
                ElseIf itemName = "Insert" Then
                    Windows.Forms.Application.UseWaitCursor = True

                    '--Insert after the end of last selected row
                    If .VirtualMode Then
                        '--If not done, throws an exception at the next line)
                        .RowCount += maxRow - minRow + 1
                    Else
                        ' A non-virtual grid gets one blank row inserted at minRow for each
                        ' selected row: selecting rows 3-5 inserts three rows at 3 and pushes the
                        ' old row 3 down to 6. A virtual grid grows RowCount instead, which adds
                        ' the rows at the end.
                        .Rows.Insert(minRow, maxRow - minRow + 1)
                    End If
                    If .RowCount > 0 Then
                        For i As Integer = 0 To .ColumnCount - 1
                            If .Columns(i).Visible Then
                                .CurrentCell = .Item(i, minRow)
                                Exit For
                            End If
                        Next
                    End If
                    For i As Integer = minRow To maxRow
                        ' InsertRow records are pushed for minRow to maxRow. Undo pops them from
                        ' maxRow down and removes each one, which takes out exactly the inserted
                        ' block.
                        AddUndo(0, i, enumUndoAction.InsertRow, intUndoID)
                        '--Select their entire row
                        For j As Integer = 0 To .ColumnCount - 1
                            .Item(j, i).Selected = True
                        Next
                    Next
                    RenumberRows()
                    m_IsModified = True
                    RaiseEvent HasBeenModified(Me, New EventArgs)
                ElseIf itemName = "DuplicateRow" Then
                    '--We don't do this, as user reported there was no easy way to paste into a dupped row
                ElseIf itemName = "DeleteRows" Then
                    Dim SaveMode As DataGridViewAutoSizeColumnMode = .AutoSizeColumnsMode
                    .AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.None

                    Windows.Forms.Application.UseWaitCursor = True
                    '--When deleting multiple rows, the Undo actions are in sequence, so that
                    '--each Delete causes the next row to off up.  Therefore, the first
                    '--Undo row to undo is the first Delete row, and each subsequent Undo row
                    '--inserts first a subsequent empty row, and then restores the values
                    '--formerly contained in the next row to delete.

                    '--Therefore, first we add Undo rows for all the rows we are to delete
                    Dim iNumRows As Integer = maxRow - minRow + 1
                    ' The Min guards against a maxRow past the end of Rows. All deletions below
                    ' happen at minRow, because each removal shifts the next row up into that
                    ' position.
                    For i As Integer = minRow To System.Math.Min(maxRow, .Rows.Count - 1)
                        For j As Integer = 0 To .ColumnCount - 1
                            AddUndo(j, i, enumUndoAction.ChangeCell, intUndoID)
                        Next
                    Next

                    For i As Integer = 1 To iNumRows
                        AddUndo(0, minRow, enumUndoAction.DeleteRow, intUndoID)
                    Next

                    For i As Integer = 1 To iNumRows
                        ' The removal depends on the grid. A virtual grid shrinks from the end, an
                        ' unbound grid removes the row, a BindingSource removes the row's bound
                        ' item, and a DataSet removes the row from the member table by index.
                        If .VirtualMode Then
                            '--If not done, throws an exception at the next line)
                            .RowCount -= 1
                        ElseIf .DataSource Is Nothing Then
                            .Rows.RemoveAt(minRow)
                        ElseIf TypeOf (.DataSource) Is BindingSource Then
                            DirectCast(.DataSource, BindingSource).Remove(dgv.Rows(minRow).DataBoundItem)
                        ElseIf TypeOf (.DataSource) Is DataSet Then
                            DirectCast(.DataSource, DataSet).Tables(.DataMember).Rows.RemoveAt(minRow)
                        Else
                            .Rows.RemoveAt(minRow)
                        End If

                        ' Progress is reported after each removal, so deleting 4 rows reports 25,
                        ' 50, 75 and 100; a handler that sets Cancel stops further deletions.
                        Dim newe As New ProgressEventArgs(i * 100 / iNumRows, True)
                        RaiseEvent ProgressChanged(Me, newe)

                        If newe.Cancel Then Exit For
                    Next
                    RaiseEvent ProgressComplete(Me)

                    ' Afterwards, the first visible column of the row now at minRow becomes
                    ' current, or of the last row if fewer rows remain.
                    If .RowCount > 0 Then
                        For i As Integer = 0 To .ColumnCount - 1
                            If .Columns(i).Visible Then
                                .CurrentCell = .Item(i, Math.Min(minRow, .Rows.Count - 1))
                                Exit For
                            End If
                        Next
                    End If

                    RenumberRows()
                    .AutoSizeColumnsMode = SaveMode
                    m_IsModified = True
                    RaiseEvent HasBeenModified(Me, New EventArgs)
                ElseIf itemName = "ClearTable" Then
                    Windows.Forms.Application.UseWaitCursor = True
                    ' Clears the table by removing row 0 repeatedly. For each row, its values are
                    ' recorded and then a DeleteRow record at row 0 is pushed. For rows A then B,
                    ' Undo inserts a blank row 0 and restores B's values there, then inserts
                    ' another blank row 0, pushing B down, and restores A's values, giving A, B
                    ' again.
                    Dim NumRows As Integer = dgv.Rows.Count
                    Dim SaveMode As DataGridViewAutoSizeColumnMode = .AutoSizeColumnsMode

                    .AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.None

                    '--This call speeds things up considerably
                    Windows.Forms.Application.DoEvents()

                    dgv.SuspendLayout()

                    '--When deleting multiple rows, the Undo actions
                    '--are in sequence, so that each Delete causes the next
                    '--row to off up.  Therefore, the first Undo row to undo
                    '--is the first Delete row, and each subsequent Undo row
                    '--inserts first a subsequent empty row, and then restores
                    '--the values formerly contained in the next row to delete.
                    For i As Integer = 1 To NumRows
                        '--Here we add an undo row for each column at the top, which
                        '--will be the next row to delete.
                        For j As Integer = 0 To .ColumnCount - 1
                            AddUndo(j, 0, enumUndoAction.ChangeCell, intUndoID)
                        Next
                        AddUndo(0, 0, enumUndoAction.DeleteRow, intUndoID)
                        .Rows.RemoveAt(0)
                        ' Integer percentage after each removal; a handler that sets Cancel stops
                        ' clearing part way.
                        Dim newe As New ProgressEventArgs(i * 100 / NumRows, True)
                        RaiseEvent ProgressChanged(Me, newe)

                        If newe.Cancel Then Exit For
                    Next

                    RaiseEvent ProgressComplete(Me)
                    dgv.ResumeLayout(True)
                    RenumberRows()
                    .AutoSizeColumnsMode = SaveMode
                    m_IsModified = True
                    RaiseEvent HasBeenModified(Me, New EventArgs)
                ElseIf itemName = "Print" OrElse itemName = "PDF" Then
                    ' Print and PDF share one DGVPrinter configured from ReportScaling. Any value
                    ' other than None turns on proportional columns, Multiline adds word wrap, and
                    ' ScaledFonts lets the font shrink to fit. Page numbers go at the near side of
                    ' the footer area in italics, with the date text at the far side.
                    Dim ReportObj As New DGVPrinter(dgv, printdoc)
                    With ReportObj
                        .ProportionalColumns = CBool(ReportScaling)
                        .AllowWordWrap = ReportScaling = enumReportScaling.Multiline
                        .AutoReduceFont = ReportScaling = enumReportScaling.ScaledFonts
                        .CellFormatFlags = CType(0, StringFormatFlags)
                        .PageNumberFont = New Drawing.Font(.PageNumberFont, FontStyle.Italic)
                        .PageNumberAlignment = StringAlignment.Near
                        .PageNumberInHeader = False
                        .FooterAlignment = StringAlignment.Far
                        .FooterFont = New Drawing.Font(.PageNumberFont, FontStyle.Italic)
                        ' The footer is today's date written with the full month name, the day and
                        ' the four-digit year.
                        .Footer = Now.ToString("MMMM d, yyyy")
                        Windows.Forms.Application.UseWaitCursor = True
                        If itemName = "PDF" Then
                            .PrintDataGridViewToPDF(True, "")
                        Else '--Print
                            .PrintDataGridView(True)
                        End If
                    End With
                ElseIf itemName = "Excel" Then
                    SendToExcel()
                ElseIf itemName = "Stats" Then
                    ' Statistics need a single-column selection, but they are computed over every
                    ' numeric, non-null value in that column, not only the selected rows.
                    ' CalcStats fills in the count, sum, mean, standard deviation, minimum and
                    ' maximum, which are shown with three decimals.
                    If minCol <> maxCol Then
                        WarningMsg("You can only compute statistics for a single column.")
                        Exit Try
                    End If

                    Dim lst As New List(Of Double)
                    For iRow As Integer = 0 To dgv.RowCount - 1
                        If Not IsDBNull(.Item(minCol, iRow).Value) AndAlso IsNumeric(.Item(minCol, iRow).Value) Then
                            lst.Add(.Item(minCol, iRow).Value)
                        End If
                    Next
                    If lst.Count = 0 Then
                        WarningMsg("No numeric value were found in the current column from which to compute statistics.")
                        Exit Try
                    End If

                    Dim dblTot As Double
                    Dim dblAvg As Double
                    Dim dblSD As Double
                    Dim dblMin As Double
                    Dim dblMax As Double
                    Dim iCount As Integer
                    CalcStats(lst.ToArray, dblTot, dblAvg, dblSD, iCount, dblMin, dblMax)
                    MessageBox.Show(
                        StringFormat("Count:\t{0}\nSum:\t{1:0.000}\nMean:\t{2:0.000}\nStd Dev:\t{3:0.000}\nMin:\t{4:0.000}\nMax:\t{5:0.000}",
                                     iCount, dblTot, dblAvg, dblSD, dblMin, dblMax),
                        "Statistics", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If
                ' Passes the same argument, including any row count updated by the command, to the
                ' client after the command.
                RaiseEvent AfterContextMenu(Me, Arg)
                Arg = Nothing
            Catch ex As Exception
                ErrorMsg("", ex)
            Finally
                Windows.Forms.Application.UseWaitCursor = False
                dgv.AllowUserToAddRows = bAllowRowChange
            End Try
        End With
    End Sub

    ''' <summary>
    ''' Recomputes item visibility each time the menu opens. A read-only grid keeps only Copy,
    ''' Select All, Undo, Find, Find Next, Stats, export, Print and PDF, and hides the separators.
    ''' Append and Insert also need an unbound grid and AllowRowChange, while Delete Rows and Clear
    ''' Table need AllowRowChange. Paste is disabled unless the clipboard holds text.
    ''' </summary>
    Private Sub mnu_Opening(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles mnu.Opening
        mnu.Items("Add").Visible = Not dgv.ReadOnly
        mnu.Items("Append").Visible = Not dgv.ReadOnly AndAlso dgv.DataSource Is Nothing AndAlso m_AllowRowChange
        mnu.Items("Cut").Visible = Not dgv.ReadOnly
        mnu.Items("Delete").Visible = Not dgv.ReadOnly
        mnu.Items("DeleteRows").Visible = Not dgv.ReadOnly AndAlso m_AllowRowChange
        mnu.Items("DuplicateRow").Visible = Not dgv.ReadOnly AndAlso m_AllowRowChange AndAlso dgv.SelectedRows.Count = 1 AndAlso False 'We may add this later--makes it easy to paste exact data into an existing row
        mnu.Items("ClearTable").Visible = Not dgv.ReadOnly AndAlso m_AllowRowChange
        mnu.Items("Fill").Visible = Not dgv.ReadOnly
        mnu.Items("Insert").Visible = Not dgv.ReadOnly AndAlso dgv.DataSource Is Nothing AndAlso m_AllowRowChange
        mnu.Items("Multiply").Visible = Not dgv.ReadOnly
        mnu.Items("Paste").Visible = Not dgv.ReadOnly
        mnu.Items("Replace").Visible = Not dgv.ReadOnly
        mnu.Items("Paste").Enabled = Clipboard.ContainsText()
        mnu.Items("Sort").Visible = (IsGridSortable() And Not (dgv.ReadOnly Or dgv.VirtualMode))
        mnu.Items("Series").Visible = Not dgv.ReadOnly
        For Each item As ToolStripItem In mnu.Items
            If TypeOf item Is ToolStripSeparator Then
                item.Visible = Not dgv.ReadOnly
            End If
        Next
    End Sub

    ''' <summary>
    ''' Relays the clsExcel object's percentage callbacks to clients as ProgressChanged.
    ''' </summary>
    Private Sub ProgressChangedHandler(ByVal sender As Object, ByVal Percent As Integer)
        RaiseEvent ProgressChanged(Me, New ProgressEventArgs(Percent, False))
    End Sub

    ''' <summary>
    ''' Turns one cell into a drop-down by rebuilding its row. The row is cloned, the other cells'
    ''' values are copied in, and the target cell is replaced by a combo cell, editable when
    ''' AllowEditing is set, holding the items plus ExtraItem if it is missing. The rebuilt row then
    ''' replaces the old one. A current cell is required and is restored afterwards, and EditOnEnter
    ''' then starts editing as soon as a cell is entered.
    ''' </summary>
    Private Sub SetCellFormatList(ByVal col As Integer, ByVal row As Integer, ByVal arComboItems() As String,
                                  Optional ByVal ExtraItem As String = "",
                                  Optional ByVal AllowEditing As Boolean = False)
        Try
            With dgv
                ' Exits without change when there is no current cell, because the position to
                ' restore afterwards is taken from it.
                If .CurrentCell Is Nothing Then Exit Sub

                Dim rowCur As Integer = dgv.CurrentCell.RowIndex
                Dim colCur As Integer = dgv.CurrentCell.ColumnIndex

                Dim oldValue As Object = dgv(col, row).Value
                Dim newRow As DataGridViewRow = .Rows(row).Clone
                Dim c As DataGridViewComboBoxCell

                For i As Integer = 0 To newRow.Cells.Count - 1
                    If i <> col Then
                        ' Values are copied into the clone explicitly; the target column is
                        ' skipped because its cell is replaced below.
                        newRow.Cells(i).Value = .Rows(row).Cells(i).Value
                    End If
                Next
                newRow.Cells.RemoveAt(col)

                '--Create a combobox cell with a list of choices
                If AllowEditing Then
                    c = New DataGridViewComboBoxEditCell(dgv)
                Else
                    c = New DataGridViewComboBoxCell
                End If
                With c
                    .Items.AddRange(arComboItems)
                    If ExtraItem <> "" AndAlso Not .Items.Contains(ExtraItem) Then .Items.Add(ExtraItem)
                    .AutoComplete = True
                    .FlatStyle = FlatStyle.System
                    .DisplayStyle = DataGridViewComboBoxDisplayStyle.DropDownButton
                    .MaxDropDownItems = 12
                End With

                newRow.Cells.Insert(col, c)
                .Rows.RemoveAt(row)
                .Rows.Insert(row, newRow)

                .CurrentCell = .Item(colCur, rowCur)
                ' Mono can enter edit mode here with no editing control; that edit never ends, so the
                ' current cell could not leave the row (on Windows only a just-entered check box matches).
                If .IsCurrentCellInEditMode AndAlso .EditingControl Is Nothing Then .CancelEdit()

                For Each item In arComboItems
                    ' The previous value is written back only when it equals one of the given
                    ' items, so ExtraItem does not count here; otherwise the new combo cell starts
                    ' empty.
                    If item = oldValue Then
                        dgv(col, row).Value = oldValue
                        Exit For
                    End If
                Next

                .EditMode = DataGridViewEditMode.EditOnEnter
            End With
        Catch ex As Exception
            ErrorMsg("", ex)
        End Try
    End Sub

    ''' <summary>
    ''' Numbers only the rows on screen, from FirstDisplayedScrollingRowIndex through one row past
    ''' the displayed count, using 1-based labels: when row 100 is at the top, its header reads 101.
    ''' Any index outside the grid ends the loop, which also covers the -1 returned when no row is
    ''' displayed.
    ''' </summary>
    Private Sub UpdateRowHeaders()
        '--This function is only needed in virtual mode
        If Not m_AutoNumberRows OrElse Not dgv.VirtualMode Then Exit Sub

        '--Updates only the headers that are visible
        For i As Integer = dgv.FirstDisplayedScrollingRowIndex To dgv.FirstDisplayedScrollingRowIndex + dgv.DisplayedRowCount(True)
            If i < 0 OrElse i > dgv.RowCount - 1 Then Exit For
            dgv.Rows(i).HeaderCell.Value = CStr(i + 1)
        Next
    End Sub

    ''' <summary>
    ''' Looks for a clsValidation rule on the cell's Tag, or else on the column's Tag, and colours
    ''' CellStyle. A missing value, a value of the wrong type or one outside MinValue/MaxValue turns
    ''' red with a tooltip; a value outside the recommended MinRange/MaxRange turns yellow. The
    ''' first failing check wins. Read-only cells and header positions (index -1) are skipped.
    ''' </summary>
    Private Sub ValidateCell(ByVal ColumnIndex As Integer, ByVal RowIndex As Integer,
                             ByRef CellStyle As DataGridViewCellStyle, ByRef Value As Object)
        Try
            If ColumnIndex < 0 OrElse RowIndex < 0 Then Exit Sub

            Dim c As DataGridViewCell = dgv(ColumnIndex, RowIndex)
            If c.ReadOnly Then Exit Sub
            If Not (TypeOf c.Tag Is clsValidation) And Not (TypeOf dgv.Columns(ColumnIndex).Tag Is clsValidation) Then Exit Sub

            Dim VS As clsValidation = c.Tag
            If VS Is Nothing Then
                VS = dgv.Columns(ColumnIndex).Tag
            End If

            If VS IsNot Nothing Then
                ' The background and tooltip are reset first, so a corrected value loses its
                ' earlier marking.
                CellStyle.BackColor = dgv.DefaultCellStyle.BackColor
                c.ToolTipText = ""
                If Not VS.AllowNull AndAlso Value Is Nothing Then
                    CellStyle.BackColor = Color.Red
                    c.ToolTipText = String.Format("You must enter a value.")
                    Exit Sub
                End If
                If VS.ValidationType Is GetType(Double) OrElse VS.ValidationType Is GetType(Single) Then
                    If Not IsNumeric(Value) Then
                        CellStyle.BackColor = Color.Red
                        c.ToolTipText = "You must enter a valid number."
                        Exit Sub
                    End If
                ElseIf VS.ValidationType Is GetType(Integer) Then
                    ' An integer rule rejects fractions: 3.0 passes, but 3.5 fails because Val
                    ' gives 3.5 while CInt gives 4.
                    If Not IsNumeric(Value) OrElse Val(Value) <> CInt(Val(Value)) Then
                        CellStyle.BackColor = Color.Red
                        c.ToolTipText = "You must enter a valid integer."
                        Exit Sub
                    End If
                ElseIf VS.ValidationType Is GetType(Date) Then
                    If IsDBNull(Value) OrElse Not IsDate(Value) Then
                        CellStyle.BackColor = Color.Red
                        c.ToolTipText = "You must enter a valid date."
                        Exit Sub
                    End If
                End If
                ' Limits are compared with late-bound < and >, so they must be comparable with the
                ' cell value. Example: with limits 0 and 100 and a recommended range of 10 to 90,
                ' 95 turns yellow, 120 turns red and 50 stays unmarked. A limit left as Nothing
                ' means no bound on that side, and the tooltip shows (N/A) for it.
                If (VS.MinValue IsNot Nothing AndAlso Value < VS.MinValue) OrElse
                        (VS.MaxValue IsNot Nothing AndAlso Value > VS.MaxValue) Then
                    CellStyle.BackColor = Color.Red
                    c.ToolTipText = String.Format("This is outside the allowable range of values: {0} to {1}.", TestNull(VS.MinValue, "(N/A)"), TestNull(VS.MaxValue, "(N/A)"))
                    Exit Sub
                End If
                If (VS.MinRange IsNot Nothing AndAlso Value < VS.MinRange) OrElse
                    (VS.MaxRange IsNot Nothing AndAlso Value > VS.MaxRange) Then
                    CellStyle.BackColor = Color.Yellow
                    c.ToolTipText = String.Format("This is outside the recommended range of values: {0} to {1}.", TestNull(VS.MinRange, "(N/A)"), TestNull(VS.MaxRange, "(N/A)"))
                    Exit Sub
                End If
            End If
            c = Nothing
        Catch ex As Exception
            ErrorMsg("", ex)
        End Try
    End Sub
#End Region

#Region " Public Routines "
    ''' <summary>
    ''' Grows RowCount by one and writes the fields into the new last row from column 0 on; '1~2|3'
    ''' fills columns 0 and 1 and leaves the later columns untouched.
    ''' </summary>
    Public Sub AddRow(ByVal Value As String)
        '--Values are separated by ~; a | within a value becomes a line break
        Dim arValues() As String = Value.Split("~"c)
        dgv.RowCount += 1
        For i As Integer = 0 To arValues.Length - 1
            dgv(i, dgv.RowCount - 1).Value = arValues(i).Replace("|", vbCr)
        Next
    End Sub

    ''' <summary>
    ''' Same as AddRow, but with values that are already typed, placed in column order from 0.
    ''' </summary>
    Public Sub AddRowItems(ByVal ParamArray Items() As Object)
        dgv.RowCount += 1
        For i As Integer = 0 To Items.Length - 1
            dgv(i, dgv.RowCount - 1).Value = Items(i)
        Next
    End Sub

    ''' <summary>
    ''' Pushes one undo record. For ChangeCell it captures the cell's current value, so it must be
    ''' called before the cell changes. An UndoID of 0 is replaced by the current tick count, which
    ''' makes the record its own undo step unless the caller groups records by passing a shared ID.
    ''' </summary>
    Public Sub AddUndo(ByVal _Column As Integer, ByVal _Row As Integer, ByVal _Action As enumUndoAction, Optional ByVal _UndoID As Integer = 0)
        With undoItem
            .Column = _Column
            .Row = _Row
            .Action = _Action
            If _Action = enumUndoAction.ChangeCell Then
                .Value = dgv(.Column, .Row).Value
            Else
                .Value = Nothing
            End If
            .UndoID = _UndoID
            If .UndoID = 0 Then .UndoID = My.Computer.Clock.TickCount
        End With
        UndoList.Push(undoItem)
    End Sub

    ''' <summary>
    ''' Shorthand for recording a cell's value before a change.
    ''' </summary>
    Public Sub AddUndo(ByVal _Column As Integer, ByVal _Row As Integer, Optional ByVal _UndoID As Integer = 0)
        AddUndo(_Column, _Row, enumUndoAction.ChangeCell, _UndoID)
    End Sub

    ''' <summary>
    ''' Discards all pending undo steps.
    ''' </summary>
    Public Sub ClearUndo()
        UndoList.Clear()
    End Sub

    ''' <summary>
    ''' Gives all visible columns in the inclusive range the same width, the largest of their
    ''' autosized widths and the measured width of the MinColWidth text. Example: autosized widths
    ''' of 40 and 65 with a MinColWidth text measuring 50 leave both columns at 65.
    ''' </summary>
    Public Sub AutoResizeColumnsEqual(ByVal columnIndex1 As Integer, ByVal columnIndex2 As Integer,
                                      Optional ByVal autoSizeColumnMode As DataGridViewAutoSizeColumnMode = DataGridViewAutoSizeColumnMode.AllCells,
                                      Optional ByVal MinColWidth As String = "")
        Try
            Dim MaxWidth As Integer = CInt(dgv.CreateGraphics.MeasureString(MinColWidth, dgv.DefaultCellStyle.Font, 1000).Width)
            For i As Integer = columnIndex1 To columnIndex2
                If dgv.Columns(i).Visible Then
                    dgv.AutoResizeColumn(i, autoSizeColumnMode)
                    MaxWidth = Math.Max(MaxWidth, dgv.Columns(i).Width)
                End If
            Next
            For i As Integer = columnIndex1 To columnIndex2
                If dgv.Columns(i).Visible Then dgv.Columns(i).Width = MaxWidth
            Next
        Catch ex As Exception
            ErrorMsg("", ex)
        End Try
    End Sub

    Public Sub CancelOperation()
        ' Requests cancellation only when a worker exists and is still running.
        If bwExcel IsNot Nothing AndAlso bwExcel.IsBusy Then bwExcel.CancelAsync()
    End Sub

    ''' <summary>
    ''' Sets every cell to Nothing and resets the modified flag; rows and columns stay, and no undo
    ''' records are pushed.
    ''' </summary>
    Public Sub ClearData()
        With dgv
            For r As Integer = 0 To .RowCount - 1
                For c As Integer = 0 To .ColumnCount - 1
                    .Item(c, r).Value = Nothing
                Next
            Next
        End With
        IsModified = False
    End Sub

    ''' <summary>
    ''' Binds the editor to a grid, and assigning the WithEvents field hooks all the grid handlers.
    ''' It sets the grid font (Tahoma 8 when none is given), blue text, blue selection with white
    ''' text, copying without headers, editing on keystroke or F2, no user adding or deleting of
    ''' rows, and non-sortable columns. It then builds the context menu and attaches it. The item
    ''' Names set here are the keys used by the Opening, ItemClicked and KeyDown handlers.
    ''' </summary>
    Public Sub Initialize(ByRef _dgv As DataGridView,
                          Optional ByRef _GridFont As Font = Nothing,
                          Optional ByRef _ReportScaling As enumReportScaling = enumReportScaling.None,
                          Optional ByRef _printDoc As PrintDocument = Nothing)
        Try
            dgv = _dgv
            If _GridFont Is Nothing Then _GridFont = New Font("Tahoma", 8)
            dgv.DefaultCellStyle.Font = _GridFont
            dgv.Font = _GridFont
            dgv.DefaultCellStyle.ForeColor = Color.Blue
            dgv.DefaultCellStyle.SelectionBackColor = Color.Blue
            dgv.DefaultCellStyle.SelectionForeColor = Color.White
            ReportScaling = _ReportScaling
            printdoc = _printDoc

            With dgv
                .ClipboardCopyMode = DataGridViewClipboardCopyMode.EnableWithoutHeaderText
                .EditMode = DataGridViewEditMode.EditOnKeystrokeOrF2
                .AllowUserToAddRows = False
                .AllowUserToDeleteRows = False
                For Each col As DataGridViewColumn In .Columns
                    ' Non-sortable columns make the full-column selection modes usable and send
                    ' header clicks down the column-select path.
                    col.SortMode = DataGridViewColumnSortMode.NotSortable
                Next
            End With

            mnu = New ContextMenuStrip
            With mnu.Items
                AddMnuItem("Cut", My.Resources.CutHS, "Cut", Keys.Control Or Keys.X)
                AddMnuItem("Copy", My.Resources.CopyHS, "Copy", Keys.Control Or Keys.C)
                AddMnuItem("Paste", My.Resources.PasteHS, "Paste", Keys.Control Or Keys.V)
                AddMnuItem("Delete", My.Resources.DeleteHS, "Delete", Keys.Delete)
                AddMnuItem("Select All", My.Resources.ShowGridlinesHS, "SelectAll", Keys.None)
                AddMnuItem("Undo Edit", My.Resources.Edit_UndoHS, "Undo", Keys.Control Or Keys.Z)
                .Add(New ToolStripSeparator)
                AddMnuItem("Find...", My.Resources.FindHS, "Find", Keys.Control Or Keys.F)
                AddMnuItem("Find Next", My.Resources.FindNextHS, "FindNext", Keys.F3)
                AddMnuItem("Search && Replace...", My.Resources.SychronizeListHS, "Replace", Keys.None)
                AddMnuItem("Sort by Column", My.Resources.SortHS, "Sort", Keys.None)
                .Add(New ToolStripSeparator)
                AddMnuItem("Fill", My.Resources.FillDownHS, "Fill", Keys.None)
                AddMnuItem("Series...", My.Resources.List_NumberedHS, "Series", Keys.None)
                AddMnuItem("Multiply...", My.Resources.CalculatorHS, "Multiply", Keys.None)
                AddMnuItem("Add...", My.Resources.AddTableHS, "Add", Keys.None)
                .Add(New ToolStripSeparator)
                AddMnuItem("Append Rows...", My.Resources.TileWindowsHorizontallyHS, "Append", Keys.None)
                AddMnuItem("Insert Rows", My.Resources.IndentHS, "Insert", Keys.None)
                AddMnuItem("Duplicate Row", My.Resources.DoubleRightArrowHS, "DuplicateRow", Keys.None)
                AddMnuItem("Delete Rows", My.Resources.OutdentHS, "DeleteRows", Keys.None)
                AddMnuItem("Clear Table", My.Resources.DeleteFolderHS, "ClearTable", Keys.None)
                .Add(New ToolStripSeparator)
                AddMnuItem("Display Statistics...", My.Resources.CalculatorHS, "Stats", Keys.None)
                .Add(New ToolStripSeparator)
                AddMnuItem("Export to Excel...", My.Resources.Excel, "Excel", Keys.None)
                ' The Print item exists only when a PrintDocument was supplied; the PDF item is
                ' always added.
                If printdoc IsNot Nothing Then AddMnuItem("Pri&nt...", My.Resources.PrintHS, "Print", Keys.None)
                AddMnuItem("Create PDF...", My.Resources.PDF, "PDF", Keys.None)
            End With
            dgv.ContextMenuStrip = mnu
        Catch ex As Exception
            ErrorMsg("", ex)
        End Try
    End Sub

    ''' <summary>
    ''' Forwards to the overload that also fills combo lists.
    ''' </summary>
    Public Sub iSetColumnFormat(ByVal ColumnType As enumColumnTypes, ByVal col As Integer, Optional ByVal ComboItems As List(Of String) = Nothing)
        SetColumnFormat(ColumnType, col, ComboItems)
    End Sub

    ''' <summary>
    ''' Writes 1-based row numbers into the row headers when auto numbering is on, the grid has rows
    ''' and headers are visible. To size the header column it first puts the largest number in row
    ''' 0's header, autosizes to it and adds 20 per cent, then writes the real labels; with 250
    ''' rows, '250' is measured. Virtual grids label only the displayed rows.
    ''' </summary>
    Public Sub RenumberRows()
        Try
            With dgv
                If Not m_AutoNumberRows OrElse dgv.RowCount = 0 OrElse Not dgv.RowHeadersVisible Then Exit Sub
                .RowHeadersVisible = True
                .RowHeadersDefaultCellStyle.Font = New Font(.DefaultCellStyle.Font, FontStyle.Regular)
                .RowHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                .RowHeadersDefaultCellStyle.WrapMode = DataGridViewTriState.True
                .ShowRowErrors = True
                .RowHeadersWidthSizeMode = DataGridViewRowHeadersWidthSizeMode.DisableResizing
                '--Size the headers to fit the largest row number
                .Rows(0).HeaderCell.Value = CStr(.RowCount)
                .AutoResizeRowHeadersWidth(DataGridViewRowHeadersWidthSizeMode.AutoSizeToDisplayedHeaders)
                .RowHeadersWidth *= 1.2
                If .VirtualMode Then
                    UpdateRowHeaders()
                Else
                    For i As Integer = 0 To .RowCount - 1
                        .Rows(i).HeaderCell.Value = CStr(i + 1)
                    Next
                End If
            End With
        Catch ex As Exception
            ErrorMsg("", ex)
        End Try
    End Sub

    ''' <summary>
    ''' Runs the spreadsheet export on the caller's thread by calling the worker's DoWork handler
    ''' directly, showing the wait cursor meanwhile. RunWorkerCompleted is not raised on this path,
    ''' so no ProgressComplete follows.
    ''' </summary>
    Public Sub SendToExcel()
        Windows.Forms.Application.UseWaitCursor = True
        bwExcel_DoWork(Nothing, Nothing)
        Windows.Forms.Application.UseWaitCursor = False
    End Sub

    ''' <summary>
    ''' Turns one cell into a read-only link cell by rebuilding its row. The clone receives every
    ''' cell's value, the target cell is swapped for a link cell carrying the old value in blue with
    ''' no visited tracking, and the new row replaces the old one at the same index.
    ''' </summary>
    Public Sub SetCellFormatLink(ByVal col As Integer, ByVal row As Integer)
        Try
            Dim newRow As DataGridViewRow = dgv.Rows(row).Clone
            Dim c As DataGridViewLinkCell

            For i As Integer = 0 To newRow.Cells.Count - 1
                newRow.Cells(i).Value = dgv.Rows(row).Cells(i).Value
            Next
            newRow.Cells.RemoveAt(col)

            '--Create a link cell 
            c = New DataGridViewLinkCell
            c.Value = dgv.Rows(row).Cells(col).Value
            c.UseColumnTextForLinkValue = True
            c.TrackVisitedState = False
            c.LinkColor = Color.Blue
            newRow.Cells.Insert(col, c)
            newRow.Cells(col).ReadOnly = True
            dgv.Rows.RemoveAt(row)
            dgv.Rows.Insert(row, newRow)
        Catch ex As Exception
            ErrorMsg("", ex)
        End Try
    End Sub

    ''' <summary>
    ''' Rebuilds one row so that each column with a non-empty entry becomes a combo cell. For
    ''' example, ('a;b', '', 'x;y;z') gives column 0 the choices a and b, leaves column 1 a normal
    ''' cell with its value, and gives column 2 three choices. Combo cells start empty, and entries
    ''' beyond the column count are ignored.
    ''' </summary>
    Public Sub SetCellFormatList(ByVal row As Integer, ByVal ParamArray ComboItems() As String)
        '--Each entry holds the ;-separated choices for the corresponding column (empty for no list)
        Try
            With dgv
                If .CurrentCell Is Nothing Then Exit Sub

                Dim rowCur As Integer = .CurrentCell.RowIndex
                Dim colCur As Integer = .CurrentCell.ColumnIndex
                Dim newRow As DataGridViewRow = .Rows(row).Clone

                For i As Integer = 0 To newRow.Cells.Count - 1
                    If i > ComboItems.Length - 1 OrElse String.IsNullOrEmpty(ComboItems(i)) Then
                        newRow.Cells(i).Value = .Rows(row).Cells(i).Value
                    Else
                        Dim arItems() As String = ComboItems(i).Split(";"c)
                        newRow.Cells.RemoveAt(i)
                        Dim c As New DataGridViewComboBoxCell
                        With c
                            .Items.AddRange(arItems)
                            .AutoComplete = True
                            .FlatStyle = FlatStyle.System
                            .DisplayStyle = DataGridViewComboBoxDisplayStyle.DropDownButton
                            .MaxDropDownItems = 12
                        End With
                        newRow.Cells.Insert(i, c)
                    End If
                Next

                .Rows.RemoveAt(row)
                .Rows.Insert(row, newRow)
                .CurrentCell = .Item(colCur, rowCur)
                ' Mono can enter edit mode here with no editing control; that edit never ends, so the
                ' current cell could not leave the row (on Windows only a just-entered check box matches).
                If .IsCurrentCellInEditMode AndAlso .EditingControl Is Nothing Then .CancelEdit()
                .EditMode = DataGridViewEditMode.EditOnEnter
            End With
        Catch ex As Exception
            ErrorMsg("", ex)
        End Try
    End Sub

    ''' <summary>
    ''' Splits ';'-separated choices, such as 'Low;High', and passes them on.
    ''' </summary>
    Public Sub SetCellFormatList(ByVal col As Integer, ByVal row As Integer, ByVal ComboItems As String,
                                 Optional ByVal ExtraItem As String = "",
                                 Optional ByVal AllowEditing As Boolean = False)
        Dim arComboItems() As String = ComboItems.Split(";"c)
        SetCellFormatList(col, row, arComboItems, ExtraItem, AllowEditing)
    End Sub

    ''' <summary>
    ''' List form of the same call; the list is copied to an array first.
    ''' </summary>
    Public Sub SetCellFormatList(ByVal col As Integer, ByVal row As Integer, ByVal ComboItems As List(Of String),
                                 Optional ByVal ExtraItem As String = "",
                                 Optional ByVal AllowEditing As Boolean = False)
        Dim arComboItems() As String = ComboItems.ToArray
        SetCellFormatList(col, row, arComboItems, ExtraItem, AllowEditing)
    End Sub

    ''' <summary>
    ''' Attaches a rule to one cell's Tag; in ValidateCell a cell rule takes precedence over a
    ''' column rule.
    ''' </summary>
    Public Sub SetCellValidation(ByVal Col As Integer, ByVal Row As Integer, ByVal ValidationType As Type, ByVal AllowNull As Boolean)
        Dim VS As New clsValidation(ValidationType, AllowNull)
        dgv(Col, Row).Tag = VS
    End Sub

    Public Sub SetCellValidation(ByVal Col As Integer, ByVal Row As Integer, ByVal ValidationType As Type, ByVal AllowNull As Boolean, ByVal MinValue As Object, ByVal MaxValue As Object)
        Dim VS As New clsValidation(ValidationType, AllowNull, MinValue, MaxValue)
        dgv(Col, Row).Tag = VS
    End Sub

    ''' <summary>
    ''' Replaces the column at index col with a new column of the requested kind at the same
    ''' position. It copies the binding property, header, name, autosize and sort modes, and applies
    ''' defaults for combo, color-picker, button and link columns. Other column settings are not
    ''' carried over, and neither are values held only in the cells of an unbound old column.
    ''' </summary>
    Public Sub SetColumnFormat(ByVal ColumnType As enumColumnTypes, ByVal col As Integer, Optional ByVal Flag As Boolean = False)
        '--The purpose of this function is to reset all of the base properties of a column
        '--to account for moving from one ColumnType with subclass-specific properties
        '--to another one.
        Try
            Dim colOld As DataGridViewColumn = dgv.Columns(col)
            Dim colNew As DataGridViewColumn = Nothing

            '--Create the new column
            Select Case ColumnType
                Case enumColumnTypes.None
                    colNew = New DataGridViewTextBoxColumn
                Case enumColumnTypes.ComboBox
                    colNew = New DataGridViewComboBoxColumn
                Case enumColumnTypes.ComboBoxEdit
                    colNew = New DataGridViewComboBoxEditColumn
                Case enumColumnTypes.CheckBox
                    colNew = New DataGridViewCheckBoxColumn
                Case enumColumnTypes.Calendar
                    colNew = New DataGridViewCalendarColumn
                Case enumColumnTypes.Link
                    colNew = New DataGridViewLinkColumn
                Case enumColumnTypes.ColorPicker
                    colNew = New DataGridViewColorPickerColumn
                Case enumColumnTypes.Button
                    colNew = New DataGridViewButtonColumn
                    ' Every button shows the column's Text rather than its cell value; that Text
                    ' is set from the header below.
                    DirectCast(colNew, DataGridViewButtonColumn).UseColumnTextForButtonValue = True
                Case enumColumnTypes.DateTime
                    colNew = New DataGridViewTextBoxColumn
                    colNew.DefaultCellStyle.Format = MyDateTimeFormat()
                Case enumColumnTypes.SingleFloat
                    colNew = New DataGridViewTextBoxColumn
                    colNew.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            End Select

            '--Assign the base class properties
            colNew.DataPropertyName = colOld.DataPropertyName
            colNew.HeaderText = colOld.HeaderText
            colNew.Name = colOld.Name
            colNew.AutoSizeMode = colOld.AutoSizeMode
            colNew.SortMode = colOld.SortMode

            '--Set some subclass-specific properties that we want to have default values
            Select Case ColumnType
                Case enumColumnTypes.ComboBox, enumColumnTypes.ColorPicker
                    With DirectCast(colNew, DataGridViewComboBoxColumn)
                        .AutoComplete = True
                        .FlatStyle = FlatStyle.System
                        .DisplayStyle = DataGridViewComboBoxDisplayStyle.DropDownButton
                        .MaxDropDownItems = 12
                        ' Flag only matters for color-picker columns, which the DirectCast above
                        ' treats as combo box columns.
                        If ColumnType = enumColumnTypes.ColorPicker Then DirectCast(colNew, DataGridViewColorPickerColumn).SortByName = Flag
                    End With
                Case enumColumnTypes.Button
                    With DirectCast(colNew, DataGridViewButtonColumn)
                        ' The header text becomes the caption shown on every button, and the
                        ' header itself is cleared.
                        .Text = .HeaderText
                        .HeaderText = ""
                        .AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells '--otherwise the 'Button' text is displayed in each cell
                    End With
                Case enumColumnTypes.Link
                    With DirectCast(colNew, DataGridViewLinkColumn)
                        .LinkColor = Color.Blue
                        .TrackVisitedState = False
                    End With
            End Select

            ' Removing and then inserting at the same index keeps the column order. The Choose
            ' call below is indexed by the enum value plus one, so it must stay in enum order:
            ' CheckBox (3) picks the fourth entry, Boolean; Calendar (4) picks Date; SingleFloat
            ' (9) picks Single; DateTime (8) picks Nothing.
            dgv.Columns.RemoveAt(col)
            dgv.Columns.Insert(col, colNew)

            '--We need to do this due to a quirk in the DataGridView
            dgv.Columns(col).ValueType = CType(Choose(ColumnType + 1, GetType(String), GetType(String),
                                               GetType(String), GetType(Boolean), GetType(Date),
                                               GetType(String), GetType(String), GetType(String), Nothing, GetType(Single)), Type)
        Catch ex As Exception
            ErrorMsg("", ex)
        End Try
    End Sub

    ''' <summary>
    ''' Gives every column that has no value type of its own yet the given format, for example the
    ''' number columns of a grid whose first column was already made a date column.
    ''' </summary>
    Public Sub SetColumnFormat(ByVal ColumnType As enumColumnTypes)
        For col As Integer = 0 To dgv.ColumnCount - 1
            If dgv.Columns(col).ValueType Is Nothing Then SetColumnFormat(ColumnType, col, False)
        Next
    End Sub

    ''' <summary>
    ''' Applies the column type and then fills in the choices. Combo and color-picker columns get
    ''' the items on the column itself, shared by all rows, while an editable combo column is built
    ''' cell by cell through SetCellFormatList. ComboItems may be Nothing only for the shared-list
    ''' types.
    ''' </summary>
    Public Sub SetColumnFormat(ByVal ColumnType As enumColumnTypes, ByVal col As Integer, ByVal ComboItems As List(Of String))
        Try
            SetColumnFormat(ColumnType, col, False)
            Select Case ColumnType
                Case enumColumnTypes.ComboBox, enumColumnTypes.ColorPicker
                    With CType(dgv.Columns(col), DataGridViewComboBoxColumn)
                        If ComboItems IsNot Nothing Then .Items.AddRange(ComboItems.ToArray)
                    End With
                Case enumColumnTypes.ComboBoxEdit
                    For r As Integer = 0 To dgv.RowCount - 1
                        ' Each target cell is made current before it is rebuilt, because the
                        ' rebuilding routine needs a current cell and restores it afterwards.
                        dgv.CurrentCell = dgv(col, r)
                        SetCellFormatList(col, r, ComboItems.ToArray, "", True)
                    Next
            End Select
        Catch ex As Exception
            ErrorMsg("", ex)
        End Try
    End Sub

    ''' <summary>
    ''' Finds the column bound to a property by column name, applies the type, and for combo columns
    ''' lists every value of the property's enumeration. The enumeration type is read from that
    ''' property on the first item of the grid's DataSource, so the source must be a non-empty list.
    ''' The binding is cleared while the list is assigned and then restored.
    ''' </summary>
    Public Sub SetColumnFormat(ByVal ColumnType As enumColumnTypes, ByVal PropertyName As String)
        Try
            Dim col As Integer = dgv.Columns(PropertyName).Index
            SetColumnFormat(ColumnType, col, False)
            If ColumnType = enumColumnTypes.ComboBox Then
                With CType(dgv.Columns(col), DataGridViewComboBoxColumn)
                    .DataSource = Nothing
                    .DataPropertyName = ""
                    '--Fill the list with the values of the enumeration bound to this property
                    If dgv.DataSource.count > 0 Then
                        .DataSource = [Enum].GetValues(CallByName(dgv.DataSource(0), PropertyName, CallType.Get).GetType)
                    End If
                    .DataPropertyName = PropertyName
                End With
            End If
        Catch ex As Exception
            ErrorMsg("", ex)
        End Try
    End Sub

    ''' <summary>
    ''' A column-level rule applies to every cell in the column that has no rule of its own.
    ''' </summary>
    Public Sub SetColumnValidation(ByVal Col As Integer, ByVal ValidationType As Type, ByVal AllowNull As Boolean)
        Dim VS As New clsValidation(ValidationType, AllowNull)
        dgv.Columns(Col).Tag = VS
    End Sub

    Public Sub SetColumnValidation(ByVal Col As Integer, ByVal ValidationType As Type, ByVal AllowNull As Boolean, ByVal MinValue As Object, ByVal MaxValue As Object)
        Dim VS As New clsValidation(ValidationType, AllowNull, MinValue, MaxValue)
        dgv.Columns(Col).Tag = VS
    End Sub

    Public Sub SetColumnValidation(ByVal Col As Integer, ByVal ValidationType As Type, ByVal AllowNull As Boolean, ByVal MinValue As Object, ByVal MaxValue As Object, ByVal MinRange As Object, ByVal MaxRange As Object)
        Dim VS As New clsValidation(ValidationType, AllowNull, MinValue, MaxValue, MinRange, MaxRange)
        dgv.Columns(Col).Tag = VS
    End Sub

    ''' <summary>
    ''' The overloads that take a row attach the rule to that single cell's Tag, exactly as
    ''' SetCellValidation does.
    ''' </summary>
    Public Sub SetColumnValidation(ByVal Col As Integer, ByVal Row As Integer, ByVal ValidationType As Type, ByVal AllowNull As Boolean, ByVal MinValue As Object, ByVal MaxValue As Object)
        Dim VS As New clsValidation(ValidationType, AllowNull, MinValue, MaxValue)
        dgv(Col, Row).Tag = VS
    End Sub

    Public Sub SetColumnValidation(ByVal Col As Integer, ByVal Row As Integer, ByVal ValidationType As Type, ByVal AllowNull As Boolean, ByVal MinValue As Object, ByVal MaxValue As Object, ByVal MinRange As Object, ByVal MaxRange As Object)
        Dim VS As New clsValidation(ValidationType, AllowNull, MinValue, MaxValue, MinRange, MaxRange)
        dgv(Col, Row).Tag = VS
    End Sub

    ''' <summary>
    ''' Sets the width to the measured width of sample text in the grid font; passing '00000.00'
    ''' sizes the column for values of that length.
    ''' </summary>
    Public Sub SetColumnWidth(ByVal Col As Integer, ByVal Text As String)
        dgv.Columns(Col).Width = CInt(dgv.CreateGraphics.MeasureString(Text, dgv.DefaultCellStyle.Font, 1000).Width)
    End Sub

    ''' <summary>
    ''' Rebuilds an unbound grid from a ~-separated list of headings and infers each column's type
    ''' from its heading. A heading containing 'Date' gives a DateTime column in MyDateTimeFormat,
    ''' one ending in '?' gives a check-box column, and anything else gives a right-aligned Double
    ''' column. Example: 'Date~Flow|cfs~Valid?' yields a date column, a numeric column headed on two
    ''' lines and a check box. RowCount empty rows are then created.
    ''' </summary>
    Public Sub SetHeadings(ByVal DelimitedColumnHeadings As String, Optional ByVal AutoNumberRows As Boolean = True, Optional ByVal RowCount As Integer = 50, Optional ByVal VirtualMode As Boolean = False)
        '--Headings are separated by ~; a | within a heading becomes a line break
        Try
            m_AutoNumberRows = AutoNumberRows
            With dgv
                ' Virtual mode is off while columns and rows are built, and the requested setting
                ' is applied only at the end.
                .VirtualMode = False
                .SelectAll()
                .ClearSelection()
                .AllowUserToOrderColumns = False
                .EditMode = DataGridViewEditMode.EditOnKeystrokeOrF2
                .ShowCellErrors = True
                .StandardTab = False
                .ClipboardCopyMode = DataGridViewClipboardCopyMode.EnableAlwaysIncludeHeaderText
                Dim arHeadings() As String = DelimitedColumnHeadings.Split("~"c)
                .SelectionMode = DataGridViewSelectionMode.CellSelect
                .Columns.Clear()
                .ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.DisableResizing
                Dim arColumns(arHeadings.Length - 1) As DataGridViewColumn
                For i As Integer = 0 To arHeadings.Length - 1
                    arColumns(i) = New DataGridViewTextBoxColumn With {.FillWeight = 1}
                Next
                .Columns.AddRange(arColumns)
                .RowHeadersVisible = True
                .Rows.Clear()
                .ColumnHeadersVisible = True
                .ColumnHeadersDefaultCellStyle.Font = New Font(.DefaultCellStyle.Font, FontStyle.Bold)
                .ColumnHeadersDefaultCellStyle.WrapMode = DataGridViewTriState.True
                .ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                .AllowUserToOrderColumns = False
                .AllowUserToResizeColumns = False
                .AllowUserToResizeRows = False
                .EnableHeadersVisualStyles = False
                .RowTemplate.Resizable = DataGridViewTriState.False
                .RowHeadersWidthSizeMode = DataGridViewRowHeadersWidthSizeMode.DisableResizing
                .RowHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                For i As Integer = 0 To .ColumnCount - 1
                    With .Columns(i)
                        dgv.Columns(i).SortMode = DataGridViewColumnSortMode.NotSortable
                        ' Name keeps the raw heading, including any |, while the header text shows
                        ' a line feed in its place.
                        .Name = arHeadings(i)
                        .HeaderText = arHeadings(i).Replace("|", vbLf)
                        .Resizable = DataGridViewTriState.False
                        If arHeadings(i) Like "*Date*" Then
                            .ValueType = GetType(DateTime)
                            .DefaultCellStyle.Format = MyDateTimeFormat()
                            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                            .AutoSizeMode = DataGridViewAutoSizeColumnMode.DisplayedCells
                        ElseIf arHeadings(i).EndsWith("?") Then
                            .ValueType = GetType(Boolean)
                            SetColumnFormat(enumColumnTypes.CheckBox, i)
                            dgv.AutoResizeColumn(i, DataGridViewAutoSizeColumnMode.ColumnHeader)
                        Else
                            .ValueType = GetType(Double)
                            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                        End If
                    End With
                Next
                .ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.AutoSize
                .SelectionMode = DataGridViewSelectionMode.ColumnHeaderSelect
                ' Validation events are off while rows are created and numbered, then turned back
                ' on.
                .CausesValidation = False
                .RowCount = RowCount
                .VirtualMode = VirtualMode
                RenumberRows()
                .CausesValidation = True
            End With
        Catch ex As Exception
            ErrorMsg("", ex)
        End Try
    End Sub

    ''' <summary>
    ''' Binds the grid to a data source and styles it like SetHeadings, but takes each column's type
    ''' from the bound column. DateTime columns get the date format, Boolean columns become check
    ''' boxes, enumerations become combo columns listing their values at width 100, and anything
    ''' else is right-aligned. Other columns start at the width of eight 'W' characters. Layout is
    ''' suspended for the whole rebuild.
    ''' </summary>
    Public Sub SetDataSource(ByVal DataSource As Object, Optional ByVal AutoNumberRows As Boolean = True)
        Try
            m_AutoNumberRows = AutoNumberRows
            With dgv
                .SuspendLayout()
                ExtensionMethods.DoubleBuffered(dgv, True)
                .SelectionMode = DataGridViewSelectionMode.CellSelect
                .Columns.Clear()
                .DataSource = Nothing
                .DataSource = DataSource
                .AllowUserToOrderColumns = False
                .EditMode = DataGridViewEditMode.EditOnKeystrokeOrF2
                .ShowCellErrors = True
                .StandardTab = False
                .ClipboardCopyMode = DataGridViewClipboardCopyMode.EnableAlwaysIncludeHeaderText
                .SelectionMode = DataGridViewSelectionMode.CellSelect
                .ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.DisableResizing
                Dim ColWidth As Integer
                For i As Integer = 0 To .ColumnCount - 1
                    .Columns(i).FillWeight = 1
                Next
                .RowHeadersVisible = True
                .ColumnHeadersVisible = True
                .ColumnHeadersDefaultCellStyle.Font = New Font(.DefaultCellStyle.Font, FontStyle.Bold)
                .ColumnHeadersDefaultCellStyle.WrapMode = DataGridViewTriState.True
                .ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                .AllowUserToOrderColumns = False
                .AllowUserToResizeColumns = False
                .AllowUserToResizeRows = False
                .EnableHeadersVisualStyles = False
                .RowTemplate.Resizable = DataGridViewTriState.False
                .RowHeadersWidthSizeMode = DataGridViewRowHeadersWidthSizeMode.DisableResizing
                .RowHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                ColWidth = CInt(dgv.CreateGraphics.MeasureString("".PadRight(8, "W"c), dgv.DefaultCellStyle.Font, 1000).Width)
                For i As Integer = 0 To .ColumnCount - 1
                    With .Columns(i)
                        dgv.Columns(i).SortMode = DataGridViewColumnSortMode.NotSortable
                        .Resizable = DataGridViewTriState.False
                        .Width = ColWidth
                        If .ValueType = GetType(DateTime) Then
                            .DefaultCellStyle.Format = MyDateTimeFormat()
                            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                            .AutoSizeMode = DataGridViewAutoSizeColumnMode.DisplayedCells
                        ElseIf .ValueType = GetType(Boolean) Then
                            .ValueType = GetType(Boolean)
                            SetColumnFormat(enumColumnTypes.CheckBox, i)
                            dgv.AutoResizeColumn(i, DataGridViewAutoSizeColumnMode.ColumnHeader)
                        ElseIf .ValueType.IsEnum Then
                            SetColumnFormat(enumColumnTypes.ComboBox, .DataPropertyName)
                            .Width = 100
                        Else
                            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                        End If
                    End With
                Next
                .ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.AutoSize
                .SelectionMode = DataGridViewSelectionMode.ColumnHeaderSelect
                .CausesValidation = False
                RenumberRows()
                .CausesValidation = True
                .ResumeLayout(True)
            End With
        Catch ex As Exception
            ErrorMsg("", ex)
        End Try
    End Sub

    ''' <summary>
    ''' Undoes NumToUndo command groups. A group is every record at the top of the stack that shares
    ''' the top record's UndoID, popped newest first. ChangeCell writes back the old value, clears
    ''' its error and moves the current cell there. DeleteRow re-inserts a blank row and InsertRow
    ''' removes a row, each raising BeforeContextMenu first so the client can veto it, and
    ''' AfterContextMenu after. Column records insert or remove a column.
    ''' </summary>
    Public Sub Undo(Optional ByVal NumToUndo As Integer = 1)
        dgv.SuspendLayout()
        For i As Integer = 1 To NumToUndo
            If UndoList.Count = 0 Then Exit For

            '--All undo items sharing the same ID are undone together
            Dim UndoID As Integer = UndoList.Peek.UndoID
            While UndoList.Count > 0 AndAlso UndoList.Peek.UndoID = UndoID
                Dim u As structUndo = UndoList.Pop
                Select Case u.Action
                    Case enumUndoAction.ChangeCell
                        dgv(u.Column, u.Row).Value = u.Value
                        dgv(u.Column, u.Row).ErrorText = ""
                        ' Because each restored cell becomes current, the grid ends up on the
                        ' oldest changed cell of the group.
                        dgv.CurrentCell = dgv(u.Column, u.Row)
                    Case enumUndoAction.DeleteColumn
                        dgv.Columns.Insert(u.Column, New DataGridViewColumn)
                    Case enumUndoAction.InsertColumn
                        dgv.Columns.RemoveAt(u.Column)
                    Case enumUndoAction.DeleteRow
                        Dim Arg As New ContextMenuEventArgs
                        Arg.ContextMenuType = ContextMenuEventArgs.ContextMenuTypeEnum.InsertRows
                        Arg.RowIndex = u.Row
                        Arg.RowCount = 1
                        RaiseEvent BeforeContextMenu(Me, Arg)
                        If Not Arg.Cancel Then
                            dgv.Rows.Insert(u.Row, New DataGridViewRow)
                            RaiseEvent AfterContextMenu(Me, Arg)
                        End If
                    Case enumUndoAction.InsertRow
                        Dim Arg As New ContextMenuEventArgs
                        Arg.ContextMenuType = ContextMenuEventArgs.ContextMenuTypeEnum.DeleteRows
                        Arg.RowIndex = u.Row
                        Arg.RowCount = 1
                        RaiseEvent BeforeContextMenu(Me, Arg)
                        If Not Arg.Cancel Then
                            dgv.Rows.RemoveAt(u.Row)
                            RaiseEvent AfterContextMenu(Me, Arg)
                        End If
                End Select
            End While
        Next
        RenumberRows()
        dgv.ResumeLayout()
    End Sub
#End Region

#Region " Public Properties "
    ''' <summary>
    ''' Read only when the menu opens, where False hides Append, Insert, Delete Rows and Clear
    ''' Table.
    ''' </summary>
    Public Property AllowRowChange() As Boolean
        Get
            Return m_AllowRowChange
        End Get
        Set(ByVal value As Boolean)
            m_AllowRowChange = value
        End Set
    End Property

    ''' <summary>
    ''' When True, a committed cell edit is copied over the selection's bounding rectangle.
    ''' </summary>
    Public Property AutoFillSelectedCells() As Boolean
        Get
            Return m_AutoFillSelectedCells
        End Get
        Set(ByVal value As Boolean)
            m_AutoFillSelectedCells = value
        End Set
    End Property

    ''' <summary>
    ''' Takes effect at the next RenumberRows; SetHeadings and SetDataSource overwrite it from their
    ''' own arguments.
    ''' </summary>
    Public Property AutoNumberRows() As Boolean
        Get
            Return m_AutoNumberRows
        End Get
        Set(ByVal value As Boolean)
            m_AutoNumberRows = value
        End Set
    End Property

    Public ReadOnly Property DataGridView() As DataGridView
        Get
            Return dgv
        End Get
    End Property

    ''' <summary>
    ''' Set by the editing paths and reset by ClearData.
    ''' </summary>
    Public Property IsModified() As Boolean
        Get
            Return m_IsModified
        End Get
        Set(ByVal value As Boolean)
            m_IsModified = value
        End Set
    End Property

    ''' <summary>
    ''' Default property, so editor(2) = True makes column 2 read-only with grey text, and False
    ''' restores the blue text set in Initialize.
    ''' </summary>
    Default Public Property ReadOnlyColumn(ByVal Col As Integer) As Boolean
        Get
            Return dgv.Columns(Col).ReadOnly
        End Get
        Set(ByVal value As Boolean)
            With dgv.Columns(Col)
                .ReadOnly = value
                .DefaultCellStyle.ForeColor = IIf(value, SystemColors.GrayText, Color.Blue)
            End With
        End Set
    End Property

    ''' <summary>
    ''' Same as ReadOnlyColumn, applied to a single row's cells and default style.
    ''' </summary>
    Public Property ReadOnlyRow(ByVal Row As Integer) As Boolean
        Get
            Return dgv.Rows(Row).ReadOnly
        End Get
        Set(ByVal value As Boolean)
            With dgv.Rows(Row)
                .ReadOnly = value
                .DefaultCellStyle.ForeColor = IIf(value, SystemColors.GrayText, Color.Blue)
            End With
        End Set
    End Property

    ''' <summary>
    ''' Auto limits the '.' translation to Double and Single cells, while AllCells applies it in
    ''' every text cell.
    ''' </summary>
    Public Property AutoReplaceDecimalSeparator() As enumAutoReplaceDecimalSeparator
        Get
            Return m_AutoReplaceDecimalSeparator
        End Get
        Set(ByVal value As enumAutoReplaceDecimalSeparator)
            m_AutoReplaceDecimalSeparator = value
        End Set
    End Property

#End Region

#Region " Types "
    ''' <summary>
    ''' A rule stored in a cell's or column's Tag. Limits left as Nothing are not checked;
    ''' MinValue/MaxValue are hard bounds shown in red, and MinRange/MaxRange are recommended bounds
    ''' shown in yellow.
    ''' </summary>
    Private Class clsValidation
        Friend AllowNull As Boolean = False
        Friend MaxRange As Object = Nothing
        Friend MaxValue As Object = Nothing
        Friend MinRange As Object = Nothing
        Friend MinValue As Object = Nothing
        Friend ValidationType As Type

        Friend Sub New(ByVal _ValidationType As Type, ByVal _AllowNull As Boolean)
            ValidationType = _ValidationType
            AllowNull = _AllowNull
        End Sub

        Friend Sub New(ByVal _ValidationType As Type, ByVal _AllowNull As Boolean, ByVal _MinValue As Object, ByVal _MaxValue As Object)
            ValidationType = _ValidationType
            AllowNull = _AllowNull
            MinValue = _MinValue
            MaxValue = _MaxValue
        End Sub

        Friend Sub New(ByVal _ValidationType As Type, ByVal _AllowNull As Boolean, ByVal _MinValue As Object, ByVal _MaxValue As Object, ByVal _MinRange As Object, ByVal _MaxRange As Object)
            ValidationType = _ValidationType
            AllowNull = _AllowNull
            MinValue = _MinValue
            MaxValue = _MaxValue
            MinRange = _MinRange
            MaxRange = _MaxRange
        End Sub
    End Class

    Public Enum enumAutoReplaceDecimalSeparator
        Auto = 0
        AllCells = 1
    End Enum

    ''' <summary>
    ''' The values index the value-type Choose list in SetColumnFormat, so they must stay
    ''' consecutive from 0; cltListColor has the same value as ColorPicker.
    ''' </summary>
    Public Enum enumColumnTypes
        None = 0
        ComboBox = 1
        ComboBoxEdit = 2
        CheckBox = 3
        Calendar = 4
        Link = 5
        Button = 6
        ColorPicker = 7
        DateTime = 8
        SingleFloat = 9
        cltListColor = ColorPicker ' the name the GIS colour scheme form uses
    End Enum

    ''' <summary>
    ''' None turns off proportional columns in print and PDF output, and every other value turns
    ''' them on.
    ''' </summary>
    Public Enum enumReportScaling
        None = 0
        Stretched = 1
        Multiline = 2
        ScaledFonts = 3
    End Enum

    ''' <summary>
    ''' The editor's own commands push only ChangeCell, InsertRow and DeleteRow records; column
    ''' records come only from outside callers of AddUndo.
    ''' </summary>
    Public Enum enumUndoAction
        ChangeCell = 0
        InsertRow = 1
        InsertColumn = 2
        DeleteRow = 3
        DeleteColumn = 4
    End Enum
#End Region

End Class
