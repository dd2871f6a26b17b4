' Builds a grid column whose combo box lists each named color exposed as a public static property
' of Color, drawn as filled swatches. The column fills its Items with color names in the order
' SortedColors returns: Transparent first, then by hue, saturation and ARGB value. The cell paints
' a swatch over its normal combo look, and the editor owner-draws each drop-down item. Both go
' through the editor's shared DrawColorItem, so a swatch looks the same in the cell and in the
' list. Values are color name strings, turned back into colors with Color.FromName.
Option Strict Off
Option Explicit On

Imports System.Windows.Forms
Imports System.Drawing
Imports System.ComponentModel
Imports System.Runtime.InteropServices
Imports System.Collections.Generic

Public Class DataGridViewColorPickerColumn
	Inherits DataGridViewComboBoxColumn

	Private ColorCell As DataGridViewColorPickerCell

	Private _SortByName As Boolean = False

	''' <summary>
	''' Reads and writes the combo column's own Sorted flag. When True, the combo box orders the
	''' names alphabetically instead of keeping the hue order in which they were added.
	''' </summary>
	Public Property SortByName() As Boolean
		Get
			Return Me.Sorted
		End Get
		Set(ByVal Value As Boolean)
			Me.Sorted = Value
		End Set
	End Property

	Public Sub New()
		ColorCell = New DataGridViewColorPickerCell
		Me.CellTemplate = ColorCell
		Me.Sorted = Me.SortByName
		Me.Items.Clear()
		' Only names are stored, so a cell value is a string such as "Red", not a Color.
		For Each c As Color In Me.SortedColors
			Me.Items.Add(c.Name)
		Next
	End Sub

	Public Function SortedColors() As List(Of Color)
		Try
			Dim colors As New List(Of Color)

			Dim TypeOfColor As Type = GetType(Color)

			' Named colors such as Red or Transparent are static properties of Color, so
			' reflection over public static properties collects them all.
			Dim Properties() As System.Reflection.PropertyInfo = _
			 TypeOfColor.GetProperties _
				(System.Reflection.BindingFlags.Static _
				 Or System.Reflection.BindingFlags.Public)

			For Each pi As System.Reflection.PropertyInfo In Properties
				' Keeps only properties that return a Color, so any other static property is
				' skipped.
				If pi.PropertyType.Equals(TypeOfColor) Then
					' The target argument is ignored for a static property; the value is the named
					' color itself.
					colors.Add(CType(pi.GetValue(TypeOfColor, Nothing), Color))
				End If
			Next

			Dim comparer As New HSB_ColorComparer
			colors.Sort(comparer)

			Return colors
		Catch ex As Exception
			ErrorMsg("", ex)
			Return Nothing
		End Try
	End Function

	''' <summary>
	''' Orders Transparent before every other color. The rest go by hue, then saturation, then
	''' signed ARGB integer. For example, Red (hue 0) comes before Blue (hue 240). Black and White
	''' both have hue 0 and saturation 0, so ARGB decides: Black is -16777216 and White is -1, so
	''' Black comes first.
	''' </summary>
	Private Class HSB_ColorComparer
		Implements System.Collections.Generic.IComparer(Of System.Drawing.Color)

		Public Function Compare(ByVal c1 As System.Drawing.Color, ByVal c2 As System.Drawing.Color) As Integer Implements _
		System.Collections.Generic.IComparer(Of System.Drawing.Color).Compare

			If c1 = Color.Transparent And c2 = Color.Transparent Then
				Return 0
			ElseIf c1 = Color.Transparent Then
				Return -1
			ElseIf c2 = Color.Transparent Then
				Return 1
			ElseIf c1.GetHue > c2.GetHue Then
				Return 1
			ElseIf c1.GetHue < c2.GetHue Then
				Return -1
			ElseIf c1.GetSaturation > c2.GetSaturation Then
				Return 1
			ElseIf c1.GetSaturation < c2.GetSaturation Then
				Return -1
			ElseIf c1.ToArgb > c2.ToArgb Then
				Return 1
			ElseIf c1.ToArgb < c2.ToArgb Then
				Return -1
			Else
				Return 0
			End If
		End Function

	End Class
End Class


Public Class DataGridViewColorPickerCell
	Inherits DataGridViewComboBoxCell

	Public Sub New()
	End Sub

	Public Overrides Sub InitializeEditingControl(ByVal rowIndex As Integer, ByVal initialFormattedValue As Object, ByVal dataGridViewCellStyle As DataGridViewCellStyle)
		Try
			MyBase.InitializeEditingControl(rowIndex, initialFormattedValue, dataGridViewCellStyle)
			Dim editor As DataGridViewComboBoxEditingControl = CType(MyBase.DataGridView.EditingControl, DataGridViewComboBoxEditingControl)
			editor.Text = CStr(Me.Value)
		Catch ex As Exception
			ErrorMsg("", ex)
		End Try
	End Sub

	Protected Overrides Sub Paint(ByVal graphics As Graphics, ByVal clipBounds As Rectangle, ByVal cellBounds As Rectangle, ByVal rowIndex As Integer, ByVal cellState As DataGridViewElementStates, ByVal value As Object, ByVal formattedValue As Object, ByVal errorText As String, ByVal cellStyle As DataGridViewCellStyle, ByVal advancedBorderStyle As DataGridViewAdvancedBorderStyle, ByVal paintParts As DataGridViewPaintParts)
		Try
			' The base always paints every part, whatever paintParts asks for, and the swatch is
			' then drawn on top of it.
			Call MyBase.Paint(graphics, clipBounds, cellBounds, rowIndex, cellState, value, formattedValue, errorText, cellStyle, advancedBorderStyle, DataGridViewPaintParts.All)
			' Nothing is drawn for an unbound or DBNull value, or for any value that is not a
			' color name string.
			If Me.DataGridView Is Nothing OrElse value Is Nothing OrElse (value.GetType Is GetType(DBNull)) Then Exit Sub
			If Not TypeOf value Is String Then Exit Sub
			' Insets 3 pixels at the left and top and leaves 26 pixels of width for the drop-down
			' button. For example, a 100 by 22 cell gives a swatch 74 by 14.
			Dim rt As Rectangle = New Rectangle(cellBounds.X + 3, cellBounds.Y + 3, cellBounds.Width - 26, cellBounds.Height - 8)
			Dim clr As Color = System.Drawing.Color.FromName(CStr(value))
			DataGridViewColorPickerEditor.DrawColorItem(graphics, rt, clr, Me.DataGridView.Font)
		Catch ex As Exception
			ErrorMsg("", ex)
		End Try
	End Sub

	Public Overrides ReadOnly Property EditType() As System.Type
		Get
			' Makes the grid open the owner-drawn color editor instead of a plain combo box.
			Return GetType(DataGridViewColorPickerEditor)
		End Get
	End Property

End Class

Public Class DataGridViewColorPickerEditor
	Inherits DataGridViewComboBoxEditingControl

	Public Sub New()
		' Owner drawing is what makes the combo box raise OnDrawItem, which paints the swatches.
		Me.DrawMode = DrawMode.OwnerDrawFixed
	End Sub

	Friend Shared Sub DrawColorItem(ByVal g As Graphics, ByVal Rect As Rectangle, ByVal ItemColor As Color, ByVal ItemFont As Font)
		Try
			Dim fonColor As Brush
			Using sFormat As New StringFormat
			sFormat.LineAlignment = StringAlignment.Center
			sFormat.Alignment = StringAlignment.Center
			' Transparent is filled white so its swatch is not left invisible.
			Using swatchBrush As New SolidBrush(CType(IIf(ItemColor = Color.Transparent, Color.White, ItemColor), Color))
				g.FillRectangle(swatchBrush, Rect)
			End Using
			g.DrawRectangle(Pens.Black, Rect)
			fonColor = Brushes.Black

			' Names with these prefixes get white text, because the brush stays black otherwise.
			' The match is case-sensitive and stops at the first hit. For example, "DarkRed"
			' matches "Dark" and gets white text, while "LightGray" matches nothing and stays
			' black.
			For Each s As String In New String() {"Black", "Blue", "Brown", "Crimson", "Dark", "Deep", "Dim", "Dodger", _
			 "Forest", "Fuchsia", "Gray", "Green", "Indigo", "Magenta", "Maroon", "Medium", "Midnight", _
			 "Navy", "Olive", "Orange", "Purple", "Red", "Rosy", "Royal", "SeaGreen", "Sienna", "Slate", "Steel", "Teal"}
				If ItemColor.Name.StartsWith(s) Then
					fonColor = Brushes.White
					Exit For
				End If
			Next
			g.DrawString(ItemColor.Name, ItemFont, fonColor, Rect, sFormat)
			End Using
		Catch ex As Exception
			ErrorMsg("", ex)
		End Try
	End Sub

	' Draws the color markers in DropDown mode
	Protected Overrides Sub OnDrawItem(ByVal e As System.Windows.Forms.DrawItemEventArgs)
		Try
			MyBase.OnDrawItem(e)
			' An index of -1 means there is no item to draw, for example when the list is empty.
			If e.Index = -1 Then Exit Sub
			' Measures bounds of the drop down combo box
			Dim r As New Rectangle(e.Bounds.X + 1, e.Bounds.Y + 1, e.Bounds.Width - 2, e.Bounds.Height - 2)
			Dim ItemColor As Color = System.Drawing.Color.FromName(CStr(Me.Items(e.Index)))
			DrawColorItem(e.Graphics, r, ItemColor, Me.Font)
		Catch ex As Exception
			ErrorMsg("", ex)
		End Try
	End Sub
End Class
