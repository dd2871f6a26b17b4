Partial Public Class clsReport
    Partial Private Class clsSectionTextBox
        ''' <summary>
        ''' Draws the next line of the text box across the print width, in its font, colour and
        ''' alignment, then moves pos down by that line's measured height.
        ''' </summary>
        Friend Overrides Sub PrintRow(ByVal g As Object, ByRef pos As Single)
            LastRowPrinted += 1
            Dim rect As New RectangleF(rpt.m_PrintMargins.Left, pos, rpt.printWidth, rowHeights(LastRowPrinted))
            Using br As New SolidBrush(txt.ForeColor)
                DrawString(g, rows(LastRowPrinted), rpt.GetFont(txt.Font), br, rect, rpt.ManageStringFormat(txt.TextAlign, False))
            End Using
            pos += rowHeights(LastRowPrinted)
        End Sub
    End Class
End Class
