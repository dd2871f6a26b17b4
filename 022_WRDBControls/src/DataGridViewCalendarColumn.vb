Option Strict On
Option Explicit On

Imports System.Windows.Forms

Public Class DataGridViewCalendarColumn
	Inherits DataGridViewColumn
	Public Sub New()
		MyBase.New(New DataGridViewCalendarCell())
	End Sub

	Public Overrides Property CellTemplate() As DataGridViewCell
		Get
			Return MyBase.CellTemplate
		End Get

		Set(Value As DataGridViewCell)
			' Null is accepted, as is the calendar cell or any subclass of it. Other cell
			' types are rejected.
			If (Value IsNot Nothing) AndAlso Not GetType(DataGridViewCalendarCell).IsAssignableFrom(Value.[GetType]()) Then
				Throw New InvalidCastException("Must be a CalendarCell")
			End If
			MyBase.CellTemplate = Value
		End Set
	End Property
End Class

''' <summary>
''' Date-picker control that the grid hosts while a calendar cell is being edited. It reports
''' its value as a short date string.
''' </summary>
Class CalendarEditingControl
	Inherits DateTimePicker
	Implements IDataGridViewEditingControl
	Private dataGridViewControl As DataGridView
	Private rowIndexNum As Integer
	Private valueIsChanged As Boolean = False

	Public Sub New()
		MyBase.New()
		Format = DateTimePickerFormat.Short
	End Sub

	''' <summary>
	''' Arrow and navigation keys are kept by the picker, so they change the date instead of
	''' moving the grid's current cell. Other keys go to the grid when it wants them.
	''' </summary>
	Public Function EditingControlWantsInputKey(ByVal key As Keys, ByVal dataGridViewWantsInputKey As Boolean) As Boolean Implements IDataGridViewEditingControl.EditingControlWantsInputKey
		Select Case key And Keys.KeyCode
			Case Keys.Left, Keys.Up, Keys.Down, Keys.Right, Keys.Home, Keys.End, Keys.PageDown, Keys.PageUp
				Return True
			Case Else
				Return Not dataGridViewWantsInputKey
		End Select
	End Function

	Public Function GetEditingControlFormattedValue(ByVal context As DataGridViewDataErrorContexts) As Object Implements IDataGridViewEditingControl.GetEditingControlFormattedValue
		' The short date string follows the current culture, not the cell's Style.Format.
		Return Value.ToShortDateString()
	End Function

	Public Sub ApplyCellStyleToEditingControl(ByVal dataGridViewCellStyle As DataGridViewCellStyle) Implements IDataGridViewEditingControl.ApplyCellStyleToEditingControl
		Font = dataGridViewCellStyle.Font
		CalendarForeColor = dataGridViewCellStyle.ForeColor
		CalendarMonthBackground = dataGridViewCellStyle.BackColor
	End Sub

	Protected Overrides Sub OnValueChanged(ByVal e As EventArgs)
		' Notify the DataGridView that the contents of the cell have changed.
		valueIsChanged = True
		' This relies on the grid having set EditingControlDataGridView before any value
		' change reaches here.
		EditingControlDataGridView.NotifyCurrentCellDirty(True)
		MyBase.OnValueChanged(e)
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
			Return Me.Value.ToShortDateString()
		End Get
		Set(ByVal value As Object)
			If TypeOf value Is String Then
				' Non-string values are ignored. DateTime.Parse uses the current culture and
				' throws on text it cannot read.
				Me.Value = DateTime.Parse(CStr(value))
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
			Return False
		End Get
	End Property
End Class

Public Class DataGridViewCalendarCell
	Inherits DataGridViewTextBoxCell

	Public Sub New()
		' The cell displays in the modCommon.MyDateFormat format, while the editor exchanges
		' culture short-date strings.
		Me.Style.Format = modCommon.MyDateFormat()
	End Sub

	Public Overrides Sub InitializeEditingControl(ByVal rowIndex As Integer, ByVal initialFormattedValue As Object, ByVal dataGridViewCellStyle As DataGridViewCellStyle)
		MyBase.InitializeEditingControl(rowIndex, initialFormattedValue, dataGridViewCellStyle)
		' The grid has already created the control named by EditType, so this cast matches. An
		' empty cell opens the picker on today's date.
		Dim ctl As CalendarEditingControl = CType(DataGridView.EditingControl, CalendarEditingControl)

		' Use the default row value when Value property is null.
		ctl.Value = CDate(modCommon.TestNull(Me.Value, Now.Date))
	End Sub

	''' <summary>
	''' The time part is kept in the stored value even though the editor shows only the date.
	''' </summary>
	Public Overrides ReadOnly Property DefaultNewRowValue() As Object
		Get
			' Use the current date and time as the default value.
			Return DateTime.Now
		End Get
	End Property

	Public Overrides ReadOnly Property EditType() As Type
		Get
			' Return the type of the editing contol that CalendarCell uses.
			Return GetType(CalendarEditingControl)
		End Get
	End Property

	Public Overrides ReadOnly Property ValueType() As Type
		Get
			' Return the type of the value that CalendarCell contains.
			Return GetType(DateTime)
		End Get
	End Property
End Class
