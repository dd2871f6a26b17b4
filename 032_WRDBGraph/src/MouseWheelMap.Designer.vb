Public Class MouseWheelMap
    Inherits AxMapWinGIS.AxMap

    Public Event MouseWheelDownEvent(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
    Public Event MouseWheelScrollEvent(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
    Public Event MouseWheelUpEvent(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)

    Public Const WM_MOUSEWHEEL As Integer = &H20A      'wheel event
    Public Const WM_MBUTTONDOWN As Integer = &H207     'middle button down
    Public Const WM_MBUTTONUP As Integer = &H208       'middle button up

    Public Const MK_LBUTTON As Integer = &H1
    Public Const MK_RBUTTON As Integer = &H2
    Public Const MK_MBUTTON As Integer = &H10

    Protected Overrides Sub WndProc(ByRef m As System.Windows.Forms.Message)

        If m.Msg = WM_MOUSEWHEEL OrElse m.Msg = WM_MBUTTONUP OrElse m.Msg = WM_MBUTTONDOWN Then

            Dim x As Integer = m.LParam.ToInt32() And &HFFFF
            Dim y As Integer = m.LParam.ToInt32() >> 16

            Dim k As Integer = m.WParam.ToInt32() And &HFFFF
            Dim delta As Integer = CInt(m.WParam.ToInt32() / 65536)

            Dim clicks As Integer = CInt(delta / 120)

            Dim button As MouseButtons

            If k = &H1 Then
                button = MouseButtons.Left
            ElseIf k = &H2 Then
                button = MouseButtons.Right
            ElseIf k = MK_MBUTTON Then
                button = MouseButtons.Middle
            Else
                button = MouseButtons.None
            End If

            Select Case m.Msg
                Case WM_MOUSEWHEEL
                    RaiseEvent MouseWheelScrollEvent(Me, New System.Windows.Forms.MouseEventArgs(button, 0, x, y, clicks))
                Case WM_MBUTTONDOWN
                    RaiseEvent MouseWheelDownEvent(Me, New System.Windows.Forms.MouseEventArgs(button, 0, x, y, clicks))
                Case WM_MBUTTONUP
                    RaiseEvent MouseWheelUpEvent(Me, New System.Windows.Forms.MouseEventArgs(button, 0, x, y, clicks))
            End Select

        Else
            MyBase.WndProc(m)
        End If

    End Sub

End Class
