''' <summary>
''' Combo cell that accepts typed values by adding them to its own Items before the value is
''' committed.
''' </summary>
Public Class DataGridViewComboBoxEditCell
	Inherits DataGridViewComboBoxCell

	Private WithEvents dgv As DataGridView

	' Value entered in the combo box, copied into the cell when it has been validated.
	Private NewCellValue As String

	Public Sub New()
	End Sub

	''' <summary>
	''' Grid events are handled only when this constructor is used. The parameterless
	''' constructor leaves dgv unset.
	''' </summary>
	Public Sub New(ByVal ParentDataGridView As DataGridView)
		dgv = ParentDataGridView
	End Sub

	''' <summary>
	''' This runs after validation, so the text stored during validation replaces whatever value
	''' the grid committed.
	''' </summary>
	Private Sub dgv_CellValidated(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs) Handles dgv.CellValidated
		Try
			If TypeOf dgv.CurrentCell Is DataGridViewComboBoxEditCell Then
				CType(dgv.CurrentCell, DataGridViewComboBoxCell).Value = NewCellValue
			End If
		Catch ex As Exception
			ErrorMsg("", ex)
		End Try
	End Sub

	''' <summary>
	''' Adding the typed text first lets the combo cell accept it as a valid item. It is then
	''' kept for CellValidated to write back.
	''' </summary>
	Private Sub dgv_CellValidating(ByVal sender As Object, ByVal e As DataGridViewCellValidatingEventArgs) Handles dgv.CellValidating
		Try
			If TypeOf dgv.CurrentCell Is DataGridViewComboBoxEditCell Then
				Dim cb As DataGridViewComboBoxCell = CType(dgv.CurrentCell, DataGridViewComboBoxCell)
				Dim s As String = CStr(e.FormattedValue)
				' Add the entered value to the list if it is not there yet
				If Not cb.Items.Contains(s) Then
					cb.Items.Add(s)
					cb.Value = s
				End If
				NewCellValue = s
			End If
		Catch ex As Exception
			ErrorMsg("", ex)
		End Try
	End Sub

	Private Sub dgv_EditingControlShowing(ByVal sender As Object, ByVal e As DataGridViewEditingControlShowingEventArgs) Handles dgv.EditingControlShowing
		Try
			' Make sure the combo box starts in an editable state
			If TypeOf dgv.CurrentCell Is DataGridViewComboBoxEditCell Then
				CType(e.Control, DataGridViewComboBoxEditingControl).DropDownStyle = ComboBoxStyle.DropDown
			End If
		Catch ex As Exception
			ErrorMsg("", ex)
		End Try
	End Sub

End Class
