''' <summary>
''' A combo box listing the named colours, each drawn with a swatch; Text is the colour's name, so
''' Color.FromName(Text) gives the colour.
''' </summary>
Public Class ColorPickerCombo
    Inherits ComboBox

    Public Sub New()
        DrawMode = DrawMode.OwnerDrawFixed
        For Each kc As KnownColor In [Enum].GetValues(GetType(KnownColor))
            Dim c As Color = Color.FromKnownColor(kc)
            If Not c.IsSystemColor AndAlso c.A = 255 Then Items.Add(c.Name)
        Next
    End Sub

    Protected Overrides Sub OnDrawItem(e As DrawItemEventArgs)
        e.DrawBackground()
        If e.Index >= 0 Then
            Dim name As String = CStr(Items(e.Index))
            Dim swatch As New Rectangle(e.Bounds.Left + 2, e.Bounds.Top + 2, 20, e.Bounds.Height - 4)
            Using b As New SolidBrush(Color.FromName(name))
                e.Graphics.FillRectangle(b, swatch)
            End Using
            e.Graphics.DrawRectangle(Pens.Black, swatch)
            Using b As New SolidBrush(e.ForeColor)
                e.Graphics.DrawString(name, e.Font, b, swatch.Right + 4, e.Bounds.Top + 1)
            End Using
        End If
        e.DrawFocusRectangle()
        MyBase.OnDrawItem(e)
    End Sub
End Class
