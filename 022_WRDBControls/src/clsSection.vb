' Base type for report sections. SetupPrint must run before MeasurePrintArea, which fills
' rowHeights, and then PrintRow lays out the row after LastRowPrinted, advancing both it and the
' ByRef position.
Partial Public Class clsReport
    Private MustInherit Class clsSection
        Protected rpt As clsReport
        Friend SectionHeight As Single, SectionWidth As Single, LastRowPrinted As Integer, RowCount As Integer
        Friend RepeatAllPages As enumRepeatAllPages
        Friend rowHeights As New List(Of Single)

        Friend MustOverride Sub SetupPrint()
        Friend MustOverride Sub MeasurePrintArea(ByVal g As Object)
        Friend MustOverride Sub PrintRow(ByVal g As Object, ByRef pos As Single)

        Public Sub New(ByRef _rpt As clsReport)
            rpt = _rpt
        End Sub
    End Class
End Class
