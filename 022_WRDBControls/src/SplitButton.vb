''' <summary>
''' A button with a drop-down arrow at its right: a click on the arrow shows SplitMenuStrip (or the
''' older SplitMenu) under the button; a click elsewhere is an ordinary click.
''' </summary>
Public Class SplitButton
    Inherits Button

    Private Const ArrowWidth As Integer = 16

    Public Property SplitMenuStrip As ContextMenuStrip
    Public Property SplitMenu As ContextMenu

    Private ReadOnly Property HasMenu As Boolean
        Get
            Return SplitMenuStrip IsNot Nothing OrElse SplitMenu IsNot Nothing
        End Get
    End Property

    Protected Overrides Sub OnMouseDown(e As MouseEventArgs)
        If HasMenu AndAlso e.Button = MouseButtons.Left AndAlso e.X >= Width - ArrowWidth Then
            If SplitMenuStrip IsNot Nothing Then SplitMenuStrip.Show(Me, New Point(0, Height)) Else SplitMenu.Show(Me, New Point(0, Height))
        Else
            MyBase.OnMouseDown(e)
        End If
    End Sub

    Protected Overrides Sub OnPaint(pevent As PaintEventArgs)
        MyBase.OnPaint(pevent)
        If Not HasMenu Then Exit Sub
        Dim x As Integer = Width - ArrowWidth \ 2 - 4, y As Integer = Height \ 2 - 1
        Using b As New SolidBrush(If(Enabled, ForeColor, SystemColors.GrayText))
            pevent.Graphics.FillPolygon(b, {New Point(x, y), New Point(x + 7, y), New Point(x + 3, y + 4)})
        End Using
        pevent.Graphics.DrawLine(SystemPens.ButtonShadow, Width - ArrowWidth, 4, Width - ArrowWidth, Height - 5)
    End Sub
End Class
