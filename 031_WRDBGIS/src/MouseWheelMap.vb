' Turns a middle-button drag into a pan on a DotSpatial map by rewriting raw window messages. A
' middle press switches the map to pan mode and replays the press as a left-button down at the
' same point. Moves made with only the middle button held are replayed as left-button moves. The
' release is replayed as a left-button up, and then the mode returns to info. Every other message,
' wheel messages included, goes to the base map unchanged.
Imports DotSpatial.Controls
Imports System.Windows.Forms


Public Class MouseWheelMap
    Inherits Map

    Public Event MouseWheelDownEvent(sender As Object, e As MouseEventArgs)
    Public Event MouseWheelUpEvent(sender As Object, e As MouseEventArgs)

    Public Const WM_MOUSEWHEEL As Integer = &H20A
    Public Const WM_MOUSEMOVE As Integer = &H200
    Public Const WM_MBUTTONUP As Integer = &H208
    Public Const WM_MBUTTONDOWN As Integer = &H207
    Public Const MK_LBUTTON As Integer = 1
    Public Const MK_RBUTTON As Integer = 2
    Public Const MK_MBUTTON As Integer = &H10

    Protected Overrides Sub WndProc(ByRef m As System.Windows.Forms.Message)

        If m.Msg = WM_MOUSEMOVE Then
            Dim wparam, lparam As IntPtr
            Dim x, y, zDelta, delta, fwKeys As Integer
            Dim eButtons As System.Windows.Forms.MouseButtons
            lparam = m.LParam
            x = lparam.ToInt32 And &HFFFF             'low order word
            y = lparam.ToInt32 >> 16                  'high order word
            wparam = m.WParam
            fwKeys = wparam.ToInt32 And &HFFFF        'low order word
            delta = CInt(wparam.ToInt32 / &H10000)    'high order word
            zDelta = CInt(delta / 120)
            Select Case fwKeys
                Case MK_LBUTTON : eButtons = MouseButtons.Left
                Case MK_RBUTTON : eButtons = MouseButtons.Right
                Case MK_MBUTTON : eButtons = MouseButtons.Middle
                Case Else : eButtons = MouseButtons.None
            End Select

            ' fwKeys must equal MK_MBUTTON exactly, so a move with another key or button also
            ' down, such as Shift giving &H14, maps to None and reaches the base handler as a
            ' normal move.
            If eButtons = Windows.Forms.MouseButtons.Middle Then
                MyBase.OnMouseMove(New Windows.Forms.MouseEventArgs(Windows.Forms.MouseButtons.Left, 1, x, y, zDelta))
                ' Returning here keeps the base WndProc from also handling the original
                ' middle-button move.
                Exit Sub
            End If
        End If

        If m.Msg = WM_MBUTTONUP Or m.Msg = WM_MBUTTONDOWN Then
            Dim wparam, lparam As IntPtr
            Dim x, y, zDelta, delta, fwKeys As Integer
            Dim eButtons As System.Windows.Forms.MouseButtons
            lparam = m.LParam
            x = lparam.ToInt32 And &HFFFF             'low order word
            y = lparam.ToInt32 >> 16                  'high order word
            wparam = m.WParam
            fwKeys = wparam.ToInt32 And &HFFFF        'low order word
            delta = CInt(wparam.ToInt32 / &H10000)    'high order word
            zDelta = CInt(delta / 120)
            Select Case fwKeys
                Case MK_LBUTTON : eButtons = MouseButtons.Left
                Case MK_RBUTTON : eButtons = MouseButtons.Right
                Case MK_MBUTTON : eButtons = MouseButtons.Middle
                Case Else : eButtons = MouseButtons.None
            End Select

            Select Case m.Msg
                Case WM_MBUTTONDOWN
                    ' Pan is set before the forwarded press so that the press is handled in pan
                    ' mode rather than in the previous mode.
                    Me.FunctionMode = FunctionMode.Pan
                    MyBase.OnMouseDown(New Windows.Forms.MouseEventArgs(Windows.Forms.MouseButtons.Left, 1, x, y, zDelta))
                Case WM_MBUTTONUP
                    MyBase.OnMouseUp(New Windows.Forms.MouseEventArgs(Windows.Forms.MouseButtons.Left, 1, x, y, zDelta))
                    ' The mode becomes Info after any middle release, whatever mode was active
                    ' before the press.
                    Me.FunctionMode = FunctionMode.Info
                Case Else

            End Select
            ' Both middle-button messages stop here and never reach the base WndProc.
            Exit Sub
        End If

        MyBase.WndProc(m)
    End Sub

End Class
