' Holds the settings for one printed page layout: a grid of panes up to 3 rows by 2 columns,
' orientation, margins, gap and border options, and one clsPaneContents per page. Each
' clsPaneContents is a fixed 2-column by 3-row grid of strings, indexed column first, and every
' cell starts as "None".
Imports System.Drawing.Printing

Public Class clsLayout
  Friend Property Name As String
  Friend Const MaxRows = 3
  Friend Const MaxCols = 2
  Friend Property NumRows As Integer = MaxRows
  Friend Property NumCols As Integer = MaxCols
  Friend Property AutoAssign As Boolean = False
  Friend Property Landscape As Boolean = False
  Friend Property Margins As Margins
  Friend Property RowColMargin As Double = 0.1
  Friend Property DrawBorders As Boolean = True
  Friend Property PageContents As List(Of clsPaneContents) = New List(Of clsPaneContents)

  Public Sub New(Name As String)
    Me.Name = Name
    ' Each new layout starts with exactly one page.
    PageContents.Add(New clsPaneContents)
    ' Printing margins are in hundredths of an inch, so each side is half an inch.
    Margins = New Margins(50, 50, 50, 50)
  End Sub
End Class
Public Class clsPaneContents

  'Dimension Array
  Private arPaneContents(clsLayout.MaxCols - 1, clsLayout.MaxRows - 1) As String

  'Constructor
  Public Sub New()
    'populate with "None"
    For iRow As Integer = 0 To clsLayout.MaxRows - 1
      For iCol As Integer = 0 To clsLayout.MaxCols - 1
        Me.arPaneContents(iCol, iRow) = "None"
      Next
    Next
  End Sub

  ''' <summary>
  ''' This is the default property, so layout.PageContents(0)(1, 2) reads column 1, row 2; an index
  ''' beyond the fixed bounds throws.
  ''' </summary>
  Default Public Property Item(ColumnIndex As Integer, RowIndex As Integer) As String
    Get
      Return arPaneContents(ColumnIndex, RowIndex)
    End Get
    Set(value As String)
      arPaneContents(ColumnIndex, RowIndex) = value
    End Set
  End Property
End Class
