Option Strict Off
Option Explicit On

Imports System.Windows.Forms

''' <summary>
''' Column whose cells let users type values that are not already in the drop-down list.
''' </summary>
Public Class DataGridViewComboBoxEditColumn
	Inherits DataGridViewColumn

	Public Sub New()
		MyBase.New(New DataGridViewComboBoxEditCell())
	End Sub

	' This method handles the Validating event of the combo box control. 
	' If the user enters a value that is not in the list, add it.
	Private Sub cbo_Validating(ByVal sender As Object, _
	 ByVal e As System.ComponentModel.CancelEventArgs)

		Dim cbo As DataGridViewComboBoxEditingControl = DirectCast(sender, _
		 DataGridViewComboBoxEditingControl)
		Dim dgv As DataGridView = cbo.EditingControlDataGridView

		' The handler sees the shared editing control, so it acts only when the current cell
		' belongs to this column. New text is added both to the box and to the column's Items.
		If dgv.Columns(dgv.CurrentCellAddress.X) Is Me Then
			Dim s As String = cbo.Text
			' Check whether the text in the combo box is there
			' in the Items collection
			If cbo.Items.IndexOf(s) = -1 Then
				' If not present, then add it to the items collection of 
				' the ComboBox
				cbo.Items.Add(s)

				'This saves the value permanently to the column's items (those of its cell template, which new rows copy)
				CType(CellTemplate, DataGridViewComboBoxCell).Items.Add(s)
				' And set the selected value in the ComboBox
				dgv.CurrentCell.Value = s
			End If

		End If
	End Sub

	Private Sub EditingControlShowing(ByVal Sender As Object, ByVal e As DataGridViewEditingControlShowingEventArgs)
		Dim cbo As DataGridViewComboBoxEditingControl = CType(e.Control, DataGridViewComboBoxEditingControl)
		' DropDown style allows free text instead of selection from the list only.
		cbo.DropDownStyle = ComboBoxStyle.DropDown
		RemoveHandler cbo.Validating, AddressOf cbo_Validating
		AddHandler cbo.Validating, AddressOf cbo_Validating
	End Sub

End Class
