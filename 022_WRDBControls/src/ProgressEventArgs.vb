' Carries a progress percentage and whether cancelling is allowed; handlers may set Cancel.
Option Strict On
Option Explicit On


Public Class ProgressEventArgs
	Public CanCancel As Boolean
	Public Cancel As Boolean
	Public Percent As Integer

	Public Sub New(ByVal _Percent As Integer, ByVal _CanCancel As Boolean)
		Percent = _Percent
		CanCancel = _CanCancel
	End Sub

	Public Sub New()

	End Sub

End Class
