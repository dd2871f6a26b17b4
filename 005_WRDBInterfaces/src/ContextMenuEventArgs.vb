''' <summary>
''' Event data for DGVEditor's BeforeContextMenu and AfterContextMenu events: the context-menu
''' action, a Cancel flag and a row range, all held as public writable fields.
''' </summary>
Public Class ContextMenuEventArgs

	Public Sub New(ByVal _ContextMenuType As ContextMenuTypeEnum)
		Me.ContextMenuType = _ContextMenuType
	End Sub

	''' <summary>
	''' Leaves ContextMenuType at Fill, the enum's zero value.
	''' </summary>
	Public Sub New()
		MyBase.New()
	End Sub

	Enum ContextMenuTypeEnum
		Fill
		Cut
		Copy
		Paste
		[Delete]
		DuplicateRow
		SelectAll
		Undo
		Find
		Replace
		Add
		Multiply
		Series
		AppendRows
		InsertRows
		DeleteRows
		ClearTable
		Print
		Stats
		PDF
		Excel
		Graph
	End Enum
	Public ContextMenuType As ContextMenuTypeEnum
	Public Cancel As Boolean
	Public RowIndex As Integer
	Public RowCount As Integer
End Class
