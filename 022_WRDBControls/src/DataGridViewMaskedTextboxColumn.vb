' Provides a grid column whose cells are masked text box cells. A mask passed to the constructor
' is copied into the template cell, and the setter rejects any other cell type as template.
Option Strict On
Option Explicit On

Imports System.Windows.Forms

Public Class DataGridViewMaskedTextboxColumn
	Inherits DataGridViewColumn

	''' <summary>
	''' Starts empty, which leaves the column without a mask.
	''' </summary>
	Private _Mask As String = ""

	Public Property Mask() As String
		Get
			Return _Mask
		End Get
		Set(ByVal Value As String)
			_Mask = Value
		End Set
	End Property

	Public Sub New()
		MyBase.New(New DataGridViewMaskedTextboxCell())
	End Sub

	Public Sub New(ByVal Mask As String)
		MyBase.New(New DataGridViewMaskedTextboxCell())
		Me.Mask = Mask
		' Cells read their own Mask, so the mask must be pushed into the template; setting Mask
		' later changes only this field.
		CType(Me.CellTemplate, DataGridViewMaskedTextboxCell).Mask = Mask
	End Sub

	Public Overrides Property CellTemplate() As DataGridViewCell
		Get
			Return MyBase.CellTemplate
		End Get

		Set(Value As DataGridViewCell)
			' Null is accepted, as is the masked cell or any subclass of it. Other cell
			' types are rejected.
			If (Value IsNot Nothing) AndAlso Not GetType(DataGridViewMaskedTextboxCell).IsAssignableFrom(Value.[GetType]()) Then
				Throw New InvalidCastException("Must be a MaskedTextboxCell")
			End If
			MyBase.CellTemplate = Value
		End Set
	End Property
End Class
