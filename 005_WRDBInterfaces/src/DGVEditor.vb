' Declares the contract for a grid editor that wraps a Windows Forms DataGridView and adds
' headings, row numbering, column formats, read-only rows and columns, modification tracking and
' undo. Initialize is the only member that takes the grid; the DataGridView property only reads it
' back. clsInstantiate.LoadLibrary creates the implementation from the WRDBControls library under
' the name WRDB.Controls.DGVEditor and returns it as Object, which callers cast to this interface.
Option Explicit On
Option Strict On

Imports System.Drawing
Imports System.Windows.Forms

Public Interface DGVEditor

#Region " Enumerations and Events "

	Enum ColumnTypes
		None
		ComboBox
		CheckBox
		Calendar
		Link
		ColorPicker
	End Enum
	''' <summary>
	''' Both events carry a ContextMenuEventArgs, whose fields a handler may set.
	''' </summary>
	Event BeforeContextMenu(ByVal sender As Object, ByVal e As ContextMenuEventArgs)
	Event AfterContextMenu(ByVal sender As Object, ByVal e As ContextMenuEventArgs)
	Event HasBeenModified(ByVal sender As Object, ByVal e As EventArgs)
	''' <summary>
	''' Options for formatting reports
	''' </summary>
	Enum enumReportScaling
		None
		Stretched
		Multiline
		ScaledFonts
	End Enum
#End Region

#Region " Interface Properties "

	''' <summary>
	''' All four parameters are ByRef, so an implementation may replace the caller's grid, font,
	''' scaling or print document variables; the optional ones default to Nothing or None.
	''' </summary>
	Sub Initialize(ByRef _dgv As DataGridView, Optional ByRef _GridFont As Font = Nothing, Optional ByRef _ReportScaling As enumReportScaling = enumReportScaling.None, Optional ByRef _printDoc As System.Drawing.Printing.PrintDocument = Nothing)
	ReadOnly Property DataGridView() As DataGridView
	''' <summary>
	''' All headings arrive in one delimited string; when the optional values are left out, rows are
	''' numbered, 50 rows are requested and virtual mode is off.
	''' </summary>
	Sub SetHeadings(ByVal DelimitedColumnHeadings As String, Optional ByVal AutoNumberRows As Boolean = True, Optional ByVal RowCount As Integer = 50, Optional ByVal VirtualMode As Boolean = False)
	Sub AddRowItems(ByVal ParamArray Items() As Object)
	Sub AutoResizeColumnsEqual(ByVal columnIndex1 As Integer, ByVal columnIndex2 As Integer, Optional ByVal autoSizeColumnMode As DataGridViewAutoSizeColumnMode = DataGridViewAutoSizeColumnMode.AllCells)
	Property AutoFillSelectedCells() As Boolean
	Property AutoNumberRows() As Boolean
	Property AllowRowChange() As Boolean
	Sub RenumberRows()
	Sub SetCellFormatList(ByVal col As Integer, ByVal row As Integer, ByVal ComboItems As String, Optional ByVal ExtraItem As String = "")
	Sub SetColumnFormat(ByVal ColumnType As ColumnTypes, ByVal col As Integer, Optional ByVal ComboItems As List(Of String) = Nothing)
	Sub SetColumnWidth(ByVal Col As Integer, ByVal Text As String)
	Property IsModified() As Boolean
	''' <summary>
	''' This is the default property, so editor(col) reads or sets the read-only flag of column col
	''' without naming ReadOnlyColumn.
	''' </summary>
	Default Property ReadOnlyColumn(ByVal Col As Integer) As Boolean
	Property ReadOnlyRow(ByVal Row As Integer) As Boolean
#End Region

	Sub AddUndo(ByVal Column As Integer, ByVal Row As Integer, Optional ByVal UndoID As Integer = 0)
	Sub Undo(Optional ByVal NumToUndo As Integer = 1)
End Interface
