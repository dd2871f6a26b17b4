' Declares a printer for a DataGridView with up to three title lines and a footer, each with its
' own text, font and alignment, plus layout switches and per-cell overflow flags. Initialize takes
' the grid and a PrintDocument, and PrintDataGridView prints, or previews when Preview is True.
' clsInstantiate.LoadLibrary creates the implementation from WRDBControls as
' WRDB.Controls.DGVPrinter.
Option Explicit On
Option Strict On

Imports System.Drawing
Imports System.Windows.Forms

Public Interface DGVPrinter

#Region " Enumerations "

	Enum enumShow
		PrintBoth
		PrintMessages
		PrintTables
		PrintHeadings
	End Enum

#End Region

	Sub Initialize(ByRef _dgv As DataGridView, ByRef _PrintDoc As System.Drawing.Printing.PrintDocument)
	ReadOnly Property DataGridView() As DataGridView
	Property Title() As String
	Property TitleFont() As Font
	Property TitleAlignment() As StringAlignment
	Property SubTitle() As String
	Property SubTitleFont() As Font
	Property SubTitleAlignment() As StringAlignment
	Property SubTitle2() As String
	Property SubTitle2Font() As Font
	Property SubTitle2Alignment() As StringAlignment
	Property RepeatTitles() As Boolean
	Property Footer() As String
	Property FooterFont() As Font
	Property FooterAlignment() As StringAlignment
	Property PageNumberInHeader() As Boolean
	Property ProportionalColumns() As Boolean
	Property AllowWordWrap() As Boolean
	Property AutoReduceFont() As Boolean
	''' <summary>
	''' This is the default property, indexed by column and then row, so printer(c, r) addresses one
	''' cell.
	''' </summary>
	Default Property IsOverflowCell(ByVal columnIndex As Integer, ByVal rowIndex As Integer) As Boolean
	Sub PrintDataGridView(Optional ByVal Preview As Boolean = False)
End Interface
