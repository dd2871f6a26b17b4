' Carries a context menu command to its handlers. The typed constructor records which command it
' is. Cancel, RowCount and RowIndex are public fields that both constructors leave at False and 0,
' for the raiser or the handlers to set.
Option Strict On
Option Explicit On

Public Class ContextMenuEventArgs
	Public Cancel As Boolean
	Public RowCount As Integer
	Public RowIndex As Integer
	Public ContextMenuType As ContextMenuTypeEnum

	Public Enum ContextMenuTypeEnum
		Fill = 0
		Cut = 1
		Copy = 2
		Paste = 3
		Delete = 4
		DuplicateRow = 5
		SelectAll = 6
		Undo = 7
		Find = 8
		Replace = 9
		Add = 10
		Multiply = 11
		Series = 12
		AppendRows = 13
		InsertRows = 14
		DeleteRows = 15
		ClearTable = 16
		Print = 17
		Stats = 18
		PDF = 19
		Excel = 20
		Graph = 21
		Sort = 22
	End Enum

	Public Sub New(ByVal _ContextMenuType As ContextMenuTypeEnum)
		ContextMenuType = _ContextMenuType
	End Sub

	Public Sub New()

	End Sub
End Class
