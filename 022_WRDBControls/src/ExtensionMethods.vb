' Turns a DataGridView's non-public DoubleBuffered property on or off through reflection. Any
' failure, including a property that is not found, is caught and passed to ErrorMsg.
Option Strict On
Option Explicit On

Imports System.Windows.Forms
Imports System.Runtime.CompilerServices

Public Module ExtensionMethods
	<Extension()>
	Public Sub DoubleBuffered(dgv As DataGridView, setting As Boolean)
		Try
			Dim dgvType As Type = dgv.[GetType]()
			Dim pi As System.Reflection.PropertyInfo = dgvType.GetProperty("DoubleBuffered", System.Reflection.BindingFlags.Instance Or System.Reflection.BindingFlags.NonPublic)
			pi.SetValue(dgv, setting, Nothing)
		Catch ex As Exception
			ErrorMsg("", ex)
		End Try
	End Sub
End Module
