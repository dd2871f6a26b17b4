' Provides a grid cell edited through a masked text box. When editing starts, the cell copies its
' value and its Mask into the editing control. The control marks the grid dirty on every text
' change. A cell built with the grid constructor also listens to that grid: CellValidating stores
' the formatted text in NewCellValue, and CellValidated then writes it into the current cell.
' Those two events must fire in that order for the write to use the fresh text. A cell built
' without a grid has no handlers.
Option Strict On
Option Explicit On

Imports System.Windows.Forms
Imports System.ComponentModel
Imports System.Runtime.InteropServices

Class MaskedTextboxEditingControl
	Inherits MaskedTextBox
	Implements IDataGridViewEditingControl
	Private dataGridViewControl As DataGridView
	Private rowIndexNum As Integer
	Private valueIsChanged As Boolean = False

	Public Sub New()
		MyBase.New()
		TextMaskFormat = CType(modCommon.MyDateTimeFormat(), MaskFormat)
	End Sub

	''' <summary>
	''' Claims every key except None for the text box, ignoring the grid's own preference, so keys
	''' such as the arrows or Home move the caret instead of the grid's current cell.
	''' </summary>
	Public Function EditingControlWantsInputKey(ByVal key As Keys, ByVal dataGridViewWantsInputKey As Boolean) As Boolean Implements IDataGridViewEditingControl.EditingControlWantsInputKey
		Select Case key <> Keys.None
			Case True
				Return True
			Case Else
				Return False
		End Select
	End Function

	''' <summary>
	''' Returns the text exactly as displayed, mask literals included, with no parsing.
	''' </summary>
	Public Function GetEditingControlFormattedValue(ByVal context As DataGridViewDataErrorContexts) As Object Implements IDataGridViewEditingControl.GetEditingControlFormattedValue
		Return Me.Text
	End Function

	Public Sub ApplyCellStyleToEditingControl(ByVal dataGridViewCellStyle As DataGridViewCellStyle) Implements IDataGridViewEditingControl.ApplyCellStyleToEditingControl
		' Applies only the font; the colors in the cell style are not copied to the box.
		Me.Font = dataGridViewCellStyle.Font
	End Sub

	Protected Overrides Sub OnTextChanged(ByVal e As EventArgs)
		' Notify the DataGridView that the contents of the cell have changed.
		valueIsChanged = True
		' Needs EditingControlDataGridView to be set already; if it is Nothing, this line throws.
		EditingControlDataGridView.NotifyCurrentCellDirty(True)
		MyBase.OnTextChanged(e)
	End Sub

	Public Sub PrepareEditingControlForEdit(ByVal selectAll As Boolean) Implements IDataGridViewEditingControl.PrepareEditingControlForEdit
		' No preparation needs to be done.
	End Sub

	Public ReadOnly Property EditingPanelCursor() As Cursor Implements IDataGridViewEditingControl.EditingPanelCursor
		Get
			Return MyBase.Cursor
		End Get
	End Property

	Public Property EditingControlDataGridView() As DataGridView Implements IDataGridViewEditingControl.EditingControlDataGridView
		Get
			Return dataGridViewControl
		End Get
		Set(ByVal value As DataGridView)
			dataGridViewControl = value
		End Set
	End Property

	Public Property EditingControlFormattedValue() As Object Implements IDataGridViewEditingControl.EditingControlFormattedValue
		Get
			Return Me.Text
		End Get
		Set(ByVal value As Object)
			' Values that are not strings are ignored, and the text is left as it was.
			If TypeOf value Is String Then
				Me.Text = CStr(value)
			End If
		End Set
	End Property

	Public Property EditingControlRowIndex() As Integer Implements IDataGridViewEditingControl.EditingControlRowIndex
		Get
			Return rowIndexNum
		End Get
		Set(ByVal value As Integer)
			rowIndexNum = value
		End Set
	End Property

	Public Property EditingControlValueChanged() As Boolean Implements IDataGridViewEditingControl.EditingControlValueChanged
		Get
			Return valueIsChanged
		End Get
		Set(ByVal value As Boolean)
			valueIsChanged = value
		End Set
	End Property

	Public ReadOnly Property RepositionEditingControlOnValueChange() As Boolean Implements IDataGridViewEditingControl.RepositionEditingControlOnValueChange
		Get
			' False tells the grid to leave the control in place when the value changes.
			Return False
		End Get
	End Property
End Class

Public Class DataGridViewMaskedTextboxCell
	Inherits DataGridViewTextBoxCell

	''' <summary>
	''' WithEvents ties the Handles clauses below to this field, so they run only once a grid has
	''' been assigned.
	''' </summary>
	Private WithEvents dgv As DataGridView

	''' <summary>
	''' Written in CellValidating and read in CellValidated, so it holds the text for the cell being
	''' left.
	''' </summary>
	Private NewCellValue As String
	Private _Mask As String

	Public Property Mask() As String
		Get
			Return _Mask
		End Get
		Set(ByVal Value As String)
			_Mask = Value
		End Set
	End Property

	Public Sub New()
	End Sub

	Public Sub New(ByVal ParentDataGridView As DataGridView)
		dgv = ParentDataGridView
	End Sub

	''' <summary>
	''' Copies the cell's Mask into the shared editing control each time editing starts, so each
	''' cell can use its own mask.
	''' </summary>
	Public Overrides Sub InitializeEditingControl(ByVal rowIndex As Integer, ByVal initialFormattedValue As Object, ByVal dataGridViewCellStyle As DataGridViewCellStyle)
		Try
			MyBase.InitializeEditingControl(rowIndex, initialFormattedValue, dataGridViewCellStyle)
			Dim ctl As MaskedTextboxEditingControl = CType(MyBase.DataGridView.EditingControl, MaskedTextboxEditingControl)
			' A null or database null value becomes an empty string. An empty Mask lets the box
			' accept any text.
			ctl.Text = If(IsDBNull(Me.Value), "", CStr(Me.Value))
			ctl.Mask = Me.Mask
		Catch ex As Exception
			ErrorMsg("", ex)
		End Try
	End Sub

	''' <summary>
	''' Fires for any cell of the grid, so the type check limits the write-back to masked cells.
	''' </summary>
	Private Sub dgv_CellValidated(ByVal sender As Object, ByVal e As _
	 System.Windows.Forms.DataGridViewCellEventArgs) Handles dgv.CellValidated
		Try
			If TypeOf dgv.CurrentCell Is DataGridViewMaskedTextboxCell Then
				CType(dgv.CurrentCell, DataGridViewMaskedTextboxCell).Value = NewCellValue
			End If
		Catch ex As Exception
			ErrorMsg("", ex)
		End Try
	End Sub

	''' <summary>
	''' Keeps the text entered for CellValidated to write back.
	''' </summary>
	Private Sub dgv_CellValidating(ByVal sender As Object, ByVal e As _
	 System.Windows.Forms.DataGridViewCellValidatingEventArgs) Handles dgv.CellValidating
		' Unlike the other handlers, this one has no Try block, so a failed string conversion is
		' not caught here.
		If TypeOf dgv.CurrentCell Is DataGridViewMaskedTextboxCell Then
			NewCellValue = CStr(e.FormattedValue)
		End If
	End Sub

End Class
