' Prints a text box's text as one row per line. SetupPrint folds CRLF to CR, splits the text into
' lines and resets the row cursor, and it must run before MeasurePrintArea. MeasurePrintArea then
' records each line's measured height and totals them into SectionHeight, which PrintPage uses to
' reserve room for repeating headers and footers.
Partial Public Class clsReport
    Partial Private Class clsSectionTextBox
        Inherits clsSection
        Private txt As TextBox
        Private rows As String()

        Public Sub New(ByRef _rpt As clsReport, ByRef _txt As TextBox, ByVal _repeat As enumRepeatAllPages)
            MyBase.New(_rpt)
            txt = _txt
            RepeatAllPages = _repeat
        End Sub

        Friend Overrides Sub SetupPrint()
            rows = txt.Text.Replace(vbCrLf, vbCr).Split(ControlChars.Cr)
            RowCount = rows.Length
            LastRowPrinted = -1
        End Sub

        Friend Overrides Sub MeasurePrintArea(ByVal g As Object)
            SectionHeight = 0

            For Each line In rows
                Dim height As Single = rpt.MeasureString(g, line, txt.Font).Height
                rowHeights.Add(height) : SectionHeight += height 'Add the new rowheight to the list, as well as totalling the section height
            Next

            SectionWidth = rpt.printWidth
        End Sub


    End Class
End Class
