Imports System.Runtime.CompilerServices
Imports PdfSharp.Drawing

''' <summary>
''' The report code was written for a PDFsharp build that took System.Drawing sizes, pens, brushes
''' and rectangles. PDFsharp 1.50 takes its own X types; these helpers convert for those calls.
''' </summary>
Friend Module PdfSharpAdapters
    <Extension()>
    Friend Function ToSizeF(size As XSize) As SizeF
        Return New SizeF(CSng(size.Width), CSng(size.Height))
    End Function

    Private Function ToXRect(rect As RectangleF) As XRect
        Return New XRect(rect.X, rect.Y, rect.Width, rect.Height)
    End Function

    ''' <summary>
    ''' Outlines the rectangle with a System.Drawing Pen, or fills it with a SolidBrush or an XBrush.
    ''' </summary>
    <Extension()>
    Friend Sub DrawRectangle(g As XGraphics, PenOrBrush As Object, rect As RectangleF)
        If TypeOf PenOrBrush Is Pen Then
            g.DrawRectangle(DirectCast(PenOrBrush, Pen), rect.X, rect.Y, rect.Width, rect.Height)
        ElseIf TypeOf PenOrBrush Is SolidBrush Then
            g.DrawRectangle(New XSolidBrush(XColor.FromArgb(DirectCast(PenOrBrush, SolidBrush).Color.ToArgb)), ToXRect(rect))
        Else
            g.DrawRectangle(DirectCast(PenOrBrush, XBrush), ToXRect(rect))
        End If
    End Sub

    <Extension()>
    Friend Sub DrawRectangle(g As XGraphics, Pen As Pen, x As Double, y As Double, width As Double, height As Double)
        g.DrawRectangle(New XPen(XColor.FromArgb(Pen.Color.ToArgb), Pen.Width), x, y, width, height)
    End Sub

    ''' <summary>
    ''' Draws text on a GDI+ Graphics or on a PDFsharp XGraphics, which takes an XRect.
    ''' </summary>
    Friend Sub DrawString(g As Object, s As String, Font As Object, Brush As Object, rect As RectangleF, fmt As Object)
        If TypeOf g Is XGraphics Then
            If TypeOf Brush Is SolidBrush Then Brush = New XSolidBrush(XColor.FromArgb(DirectCast(Brush, SolidBrush).Color.ToArgb))
            DirectCast(g, XGraphics).DrawString(s, DirectCast(Font, XFont), DirectCast(Brush, XBrush), ToXRect(rect), DirectCast(fmt, XStringFormat))
        Else
            DirectCast(g, Graphics).DrawString(s, DirectCast(Font, Font), DirectCast(Brush, Brush), rect, DirectCast(fmt, StringFormat))
        End If
    End Sub
End Module
