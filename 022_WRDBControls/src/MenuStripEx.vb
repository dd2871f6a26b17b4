''' <summary>
''' A MenuStrip that, with ClickThrough, acts on the first click even when its form is not active.
''' </summary>
Public Class MenuStripEx
    Inherits MenuStrip

    Public Property ClickThrough As Boolean

    Protected Overrides Sub WndProc(ByRef m As Message)
        MyBase.WndProc(m)
        ClickThroughMessage(ClickThrough, m)
    End Sub

    ''' <summary>
    ''' Turns the answer to WM_MOUSEACTIVATE from "activate and eat the click" into "activate".
    ''' </summary>
    Friend Shared Sub ClickThroughMessage(ByVal ClickThrough As Boolean, ByRef m As Message)
        Const WM_MOUSEACTIVATE As Integer = &H21, MA_ACTIVATE As Integer = 1, MA_ACTIVATEANDEAT As Integer = 2
        If ClickThrough AndAlso m.Msg = WM_MOUSEACTIVATE AndAlso m.Result = New IntPtr(MA_ACTIVATEANDEAT) Then m.Result = New IntPtr(MA_ACTIVATE)
    End Sub
End Class
