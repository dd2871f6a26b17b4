Partial Public Class clsReport
    ''' <summary>
    ''' Vertical gap between sections, always exactly one row.
    ''' </summary>
    Private Class clsSectionSpace
        Inherits clsSection
        Private space As Single

        Public Sub New(ByRef _rpt As clsReport, ByVal _space As Single)
            MyBase.New(_rpt)
            ' VerticalSpace is in inches, like the column width overrides; the page is laid out
            ' in hundredths of an inch.
            space = _space * 100
        End Sub

        Friend Overrides Sub MeasurePrintArea(ByVal g As Object)
            rowHeights.Add(space)
            SectionHeight = space
            SectionWidth = rpt.printWidth
        End Sub



        Friend Overrides Sub PrintRow(ByVal g As Object, ByRef pos As Single)
            LastRowPrinted += 1 : pos += space
        End Sub

        Friend Overrides Sub SetupPrint()
            ' With RowCount 1, the page loop prints this section even when the page has no room
            ' left.
            RowCount = 1 : LastRowPrinted = -1
        End Sub
    End Class
End Class
