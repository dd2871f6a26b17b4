' Makes the DotSpatial map treat the middle mouse button as a left button, by intercepting raw
' window messages before the base map sees them. A middle-button drag is passed on as a
' left-button mouse move. A middle press switches the map to Select mode and raises a left press.
' A middle release raises a left release and then leaves the map in Pan mode, whatever mode it was
' in before. All other messages go to the base WndProc unchanged.
Imports DotSpatial.Controls

Public Class MouseWheelMap
    Inherits Map

#Region " Handlers "

    Public Event MouseWheelDownEvent(ByVal sender As Object, ByVal e As MouseEventArgs)
    Public Event MouseWheelUpEvent(ByVal sender As Object, ByVal e As MouseEventArgs)

#End Region 'Handlers

    '###################################

#Region " Declarations "

    ''' <summary>
    ''' Win32 mouse message numbers and the MK_ key-state flags read from WParam, kept as plain
    ''' integers so WndProc can compare them with m.Msg.
    ''' </summary>
    Public Const WM_MOUSEMOVE As Integer = 512
    Public Const WM_MBUTTONDOWN As Integer = 519
    Public Const WM_MBUTTONUP As Integer = 520
    Public Const WM_MOUSEWHEEL As Integer = 522

    Public Const MK_LBUTTON As Integer = 1
    Public Const MK_RBUTTON As Integer = 2
    Public Const MK_MBUTTON As Integer = 16

#End Region 'Declarations

    '###################################

#Region " MouseInput Misc "

    Protected Overrides Sub WndProc(ByRef m As Message)
        If m.Msg = WM_MOUSEMOVE Then
            ' LParam packs the client x in its low 16 bits and y in its high bits, so 0x00C80064
            ' gives x = 100 and y = 200.
            Dim intl As Integer = m.LParam.ToInt32 And 65535
            Dim inth As Integer = m.LParam.ToInt32 >> 16
            Dim intk As Integer = m.WParam.ToInt32 And 65535
            Dim intq As Integer = m.WParam.ToInt32 / 65536
            Dim int As Integer = intq / 120
            Dim objButtons As MouseButtons
            ' The whole low word must equal one flag, so middle plus Shift (16 + 4 = 20) falls to
            ' None and the message reaches the base map untouched.
            Select Case intk
                Case MK_LBUTTON : objButtons = MouseButtons.Left
                Case MK_RBUTTON : objButtons = MouseButtons.Right
                Case MK_MBUTTON : objButtons = MouseButtons.Middle
                Case Else : objButtons = MouseButtons.None
            End Select
            If objButtons = MouseButtons.Middle Then
                ' The base WndProc is skipped here, so the map only sees the forged left-button
                ' move.
                MyBase.OnMouseMove(New MouseEventArgs(MouseButtons.Left, MK_LBUTTON, intl, inth, int))
            Else
                MyBase.WndProc(m)
            End If
        ElseIf m.Msg = WM_MBUTTONUP Or m.Msg = WM_MBUTTONDOWN Then
            Dim intl As Integer = m.LParam.ToInt32 And 65535
            Dim inth As Integer = m.LParam.ToInt32 >> 16
            Dim intk As Integer = m.WParam.ToInt32 And 65535
            Dim intq As Integer = m.WParam.ToInt32 / 65536
            Dim int As Integer = intq / 120
            Dim objButtons As MouseButtons
            Select Case intk
                Case MK_LBUTTON : objButtons = MouseButtons.Left
                Case MK_RBUTTON : objButtons = MouseButtons.Right
                Case MK_MBUTTON : objButtons = MouseButtons.Middle
                Case Else : objButtons = MouseButtons.None
            End Select
            ' The high word of WParam, divided by 120, is passed through as the delta of each
            ' forged event.
            Select Case m.Msg
                Case WM_MBUTTONDOWN
                    MyBase.FunctionMode = DotSpatial.Controls.FunctionMode.Select
                    MyBase.OnMouseDown(New MouseEventArgs(MouseButtons.Left, 1, intl, inth, int))
                Case WM_MBUTTONUP
                    MyBase.OnMouseUp(New MouseEventArgs(MouseButtons.Left, 1, intl, inth, int))
                    MyBase.FunctionMode = DotSpatial.Controls.FunctionMode.Pan
            End Select
        Else
            MyBase.WndProc(m)
        End If
    End Sub

#End Region 'MouseInput Misc

End Class
