Partial Public Class clsReport
    ''' <summary>
    ''' Prints the chosen rows and columns of a DataGridView, one grid row per PrintRow call. Column
    ''' widths and row heights are measured once per report run.
    ''' </summary>
    Private Class clsSectionDataGridView
        Inherits clsSection

        Private dgv As DataGridView = Nothing
        Private RowsToPrint As System.Collections.IList
        Private ColsToPrint As System.Collections.IList
        Private RowHeaderWidth As Single = 0, colheaderheight As Single = 0, coltotalwidth As Single = 0
        Private colWidths As List(Of Single)
        ''' <summary>
        ''' Entries match printed columns by position in ColsToPrint, not by grid column index. A
        ''' zero entry keeps the measured width.
        ''' </summary>
        Friend colWidthOverrides As New List(Of Single)
        Public Sub New(ByRef _rpt As clsReport, ByRef _dgv As DataGridView)
            MyBase.New(_rpt)
            dgv = _dgv
        End Sub

        Private m_ProportionalColumns As Boolean = False
        Public Property ProportionalColumns() As Boolean
            Get
                Return m_ProportionalColumns
            End Get
            Set(ByVal value As Boolean)
                m_ProportionalColumns = value
            End Set
        End Property
        Private m_AllowWordWrap As Boolean = False
        Public Property AllowWordWrap() As Boolean
            Get
                Return m_AllowWordWrap
            End Get
            Set(ByVal value As Boolean)
                m_AllowWordWrap = value
            End Set
        End Property
        Private m_FontSizeMult As Single = 1
        Private m_AutoReduceFont As Boolean = False
        Public Property AutoReduceFont() As Boolean
            Get
                Return m_AutoReduceFont
            End Get
            Set(ByVal value As Boolean)
                m_AutoReduceFont = value
            End Set
        End Property
        ''' <summary>
        ''' Marks a cell by storing the string "Overflow" in its Tag. Setting the property to False
        ''' clears the Tag completely.
        ''' </summary>
        Default Public Property IsOverflowCell(ByVal columnIndex As Integer, ByVal rowIndex As Integer) As Boolean
            Get
                Return dgv(columnIndex, rowIndex).Tag = "Overflow"
            End Get
            Set(ByVal value As Boolean)
                dgv(columnIndex, rowIndex).Tag = IIf(value, "Overflow", Nothing)
            End Set
        End Property

        Friend Overrides Sub SetupPrint()
            'Determine which rows and columns we will print.
            'If the user wants to print selected rows/columns/cells, we must determine which order to print them in.
            If rpt.printRange = System.Drawing.Printing.PrintRange.Selection Then
                ' Count is used as a Boolean here, so any non-zero count counts as True.
                If dgv.SelectedRows.Count Then
                    'We have selected rows, therefore we will print the selected rows with all visible columns
                    RowsToPrint = dgv.SelectedRows

                    ColsToPrint = New List(Of Object)(dgv.Columns.Count)
                    For Each dgvc As DataGridViewColumn In dgv.Columns
                        If dgvc.Visible Then ColsToPrint.Add(dgvc)
                    Next
                ElseIf dgv.SelectedColumns.Count Then
                    'We have selected columns, therefore we will print the selected columns with all visible rows
                    RowsToPrint = dgv.Rows

                    ColsToPrint = dgv.SelectedColumns
                Else
                    'We have individually selected cells, and we need to determine which columns and rows were selected and put those in order
                    Dim dictCols As New SortedList(dgv.SelectedCells.Count), dictRows As New SortedList(dgv.SelectedCells.Count)
                    For Each dgvCell As DataGridViewCell In dgv.SelectedCells
                        Dim colidx As Integer = dgvCell.ColumnIndex, rowidx As Integer = dgvCell.RowIndex
                        If Not dictRows.Contains(rowidx) Then dictRows.Add(rowidx, dgv.Rows(rowidx))
                        If Not dictCols.Contains(colidx) Then dictCols.Add(colidx, dgv.Columns(colidx))
                    Next
                    RowsToPrint = New List(Of Object)(dictRows.Count)
                    For Each v In dictRows.Values
                        RowsToPrint.Add(v)
                    Next
                    ColsToPrint = New List(Of Object)(dictCols.Count)
                    For Each v In dictCols.Values
                        ColsToPrint.Add(v)
                    Next
                End If
            ElseIf rpt.printRange = System.Drawing.Printing.PrintRange.CurrentPage Then
                'The user wants to print the portion that is currently visible.
                'Print the displayed rows, and all columns to the right of the left-most visible one
                RowsToPrint = New List(Of Object)(dgv.DisplayedRowCount(True))
                ColsToPrint = New List(Of Object)(dgv.Columns.Count)
                ' Includes a partly shown last row, because DisplayedRowCount(True) counts partial
                ' rows. Hidden rows inside the shown range are skipped.
                For cntRows = dgv.FirstDisplayedScrollingRowIndex To dgv.FirstDisplayedScrollingRowIndex + dgv.DisplayedRowCount(True) - 1
                    Dim dgvr As DataGridViewRow = dgv.Rows(cntRows)
                    If dgvr.Visible Then RowsToPrint.Add(dgvr)
                Next
                ColsToPrint = New List(Of Object)(dgv.Columns.Count)
                For Each dgvc As DataGridViewColumn In dgv.Columns
                    If dgvc.Visible Then ColsToPrint.Add(dgvc)
                Next
            Else
                'The user wants to print the whole thing.
                'If the grid has selections, then we just ignore it and print everything.
                'Print all rows in the current sort order with all visible columns
                RowsToPrint = New List(Of Object)(dgv.Rows.Count)
                For Each dgvr As DataGridViewRow In dgv.Rows
                    If dgvr.Visible Then RowsToPrint.Add(dgvr)
                Next
                ColsToPrint = New List(Of Object)(dgv.Columns.Count)
                For Each dgvc As DataGridViewColumn In dgv.Columns
                    If dgvc.Visible Then ColsToPrint.Add(dgvc)
                Next
            End If

            ' Nothing is printed yet. The next PrintRow call prints row 0.
            LastRowPrinted = -1
        End Sub

        ''' <summary>
        ''' Measures column widths from the header and body text, and row heights from the body
        ''' cells. With AutoReduceFont and ProportionalColumns both on, it measures again with a
        ''' font 10% smaller until the columns fit the page.
        ''' </summary>
        Friend Overrides Sub MeasurePrintArea(ByVal g As Object)
            For cnt = 0 To dgv.ColumnCount - 1
                Dim col As DataGridViewColumn = dgv.Columns(cnt)
                ' Cells are looked up by column name further down, so every column needs a name.
                If col.Name = "" Then col.Name = "Col" & cnt.ToString       'Name each column for internal use so that its name can be referenced in subclasses
            Next

            m_FontSizeMult = 1
            ' Each pass multiplies the font size by 0.9, so a 10 pt font becomes 9 pt, then 8.1
            ' pt.
            Do 'This loop will repeat until we don't need to decrease the font size for AutoReduce
                rowHeights = New List(Of Single)(RowsToPrint.Count) 'After we re-match the column widths to the font size, we must clear the row heights
                colWidths = New List(Of Single)(ColsToPrint.Count)  'After we re-match the column widths to the font size, we must clear the column widths
                RowHeaderWidth = 0 : colheaderheight = 0
                Dim fnt As Font = dgv.ColumnHeadersDefaultCellStyle.Font  'We will use the Column Header font to measure this datatable's column widths
                If fnt Is Nothing Then fnt = dgv.DefaultCellStyle.Font  'If the Column Header font does not have a font set, then use the Default Cell font
                'Column Names
                fnt = ScaledFont(fnt)    'Scale the font for this row based on the AutoReduce property
                For cnt = 0 To ColsToPrint.Count - 1
                    Dim dgvc As DataGridViewColumn = ColsToPrint(cnt)
                    Dim maxwidth As Integer = 0
                    Dim HeaderText As String = dgvc.HeaderText.Replace(vbCrLf, vbCr)
                    For Each s In HeaderText.Split(ControlChars.Cr)
                        maxwidth = modCommon.Max(maxwidth, rpt.MeasureString(g, s, fnt).Width)
                    Next
                    colWidths.Add(maxwidth * 1.05)
                    ' Header height is the first line's height times the number of lines. Example:
                    ' 3 lines at 14 each give 42.
                    colheaderheight = modCommon.Max(colheaderheight, rpt.MeasureString(g, HeaderText.Split(ControlChars.Cr)(0), fnt).Height * HeaderText.Split(ControlChars.Cr).Length)
                Next

                Dim fntBody As Font = dgv.DefaultCellStyle.Font
                For cntRows As Integer = 0 To RowsToPrint.Count - 1
                    Dim dgvr As DataGridViewRow = RowsToPrint(cntRows)
                    rowHeights.Add(0)   'Increase the size of the rowheights list
                    If dgv.RowHeadersVisible Then   'Make room for the row header.
                        Dim tmpWidth As SizeF = rpt.MeasureString(g, dgvr.HeaderCell.EditedFormattedValue.ToString(), fnt)
                        RowHeaderWidth = IIf(RowHeaderWidth < tmpWidth.Width, tmpWidth.Width, RowHeaderWidth)
                    End If
                    For cntCols As Integer = 0 To ColsToPrint.Count - 1
                        Dim dgvc As DataGridViewColumn = ColsToPrint(cntCols)
                        Dim thisFntBody As Font = dgvr.Cells(dgvc.Name).InheritedStyle.Font   'This row may have its own font specified
                        thisFntBody = ScaledFont(thisFntBody)    'Scale the font for this row based on the AutoReduce property
                        ' The "XX" adds about two characters of width as padding around the cell
                        ' text.
                        Dim ssize As SizeF = rpt.MeasureString(g, dgvr.Cells(dgvc.Name).EditedFormattedValue.ToString() & "XX", thisFntBody) 'Any excess can be ignored; we will cut off any known overflowing text later
                        ' A cell marked as overflowing does not widen its column.
                        If Not Me.IsOverflowCell(dgvc.Index, dgvr.Index) Then
                            colWidths(cntCols) = IIf(colWidths(cntCols) < ssize.Width, ssize.Width, colWidths(cntCols))
                        End If
                        Dim Rows As Integer = dgvr.Cells(dgvc.Name).EditedFormattedValue.ToString().Split(ControlChars.Cr).Length

                        ' The row takes the height of its tallest cell, counting that cell's
                        ' height times its number of carriage-return lines.
                        rowHeights(cntRows) = IIf(rowHeights(cntRows) < ssize.Height * Rows, ssize.Height * Rows, rowHeights(cntRows))
                    Next
                Next
                'We have measured each column's width and each row's height.
                'Now we must apply any necessary overrides.

                'First, apply the user's settings for column width overrides.
                Dim fixedWidth As Single = 0
                For cntColWidthOverrides As Integer = 0 To Math.Min(colWidthOverrides.Count, colWidths.Count) - 1
                    ' Overrides replace the measured width after all cells have been measured, so
                    ' text is not measured again against them.
                    If colWidthOverrides(cntColWidthOverrides) <> 0 Then colWidths(cntColWidthOverrides) = colWidthOverrides(cntColWidthOverrides) : fixedWidth += colWidthOverrides(cntColWidthOverrides)
                Next
                ' Includes the row-header width, which stays 0 when row headers are hidden.
                coltotalwidth = RowHeaderWidth
                For Each cw In colWidths
                    coltotalwidth += cw
                Next

                'Now, determine if we must rescale the report to make everything fit.
                If m_ProportionalColumns Then
                    ' Example: printWidth 730 and a measured total of 912.5 give a ratio of 0.8,
                    ' and every column is multiplied by 0.8. A ratio above 1 widens a narrow table
                    ' to fill the page.
                    Dim RatioNeeded As Single = rpt.printWidth / coltotalwidth  'Ratio = how much bigger/smaller each column needs to be to fit the page.
                    If m_AutoReduceFont And RatioNeeded < 1 And fixedWidth < rpt.printWidth Then m_FontSizeMult *= 0.9 : Continue Do      'If we need to rescale the columns (i.e. the column widths won't fit on the page), then we will shrink the font.  Therefore, repeat this whole function with the new font.
                    RowHeaderWidth *= RatioNeeded
                    For cntCols As Integer = 0 To colWidths.Count - 1
                        colWidths(cntCols) *= RatioNeeded
                    Next
                    coltotalwidth = rpt.printWidth
                End If
                Exit Do
            Loop

            ' Runs after the width loop, because wrapped height depends on the final column
            ' widths. Row heights can only grow here.
            If m_AllowWordWrap Then
                'We have to get the column width before we can measure the text
                For cntRows As Integer = 0 To RowsToPrint.Count - 1
                    For cntCols As Integer = 0 To ColsToPrint.Count - 1
                        Dim dgvr As DataGridViewRow = DirectCast(RowsToPrint(cntRows), DataGridViewRow)
                        Dim dgvc As DataGridViewColumn = DirectCast(ColsToPrint(cntCols), DataGridViewColumn)
                        Dim fntBody As Font = ScaledFont(dgvr.Cells(dgvc.Index).InheritedStyle.Font)
                        rowHeights(cntRows) = modCommon.Max(rowHeights(cntRows), rpt.MeasureStringHeight(g, dgvr.Cells(dgvc.Index).EditedFormattedValue.ToString, fntBody, colWidths(cntCols)))
                    Next
                Next
            End If


            ' The page loop treats a section with one row or none as always fitting.
            RowCount = rowHeights.Count
        End Sub

        ''' <summary>
        ''' Draws the header band starting to the right of the row-header area, then moves pos down
        ''' by colheaderheight.
        ''' </summary>
        Private Sub PrintColumnHeaders(ByVal g As Object, ByRef pos As Single)
            Dim x As Single = rpt.m_PrintMargins.Left + RowHeaderWidth
            ' An empty style colour falls back to the grid's default cell style.
            Dim cFore As Color = IIf(Not dgv.ColumnHeadersDefaultCellStyle.ForeColor.IsEmpty, dgv.ColumnHeadersDefaultCellStyle.ForeColor, dgv.DefaultCellStyle.ForeColor)
            Dim cBack As Color = IIf(Not dgv.ColumnHeadersDefaultCellStyle.BackColor.IsEmpty, dgv.ColumnHeadersDefaultCellStyle.BackColor, dgv.DefaultCellStyle.BackColor)

            Dim fontCol As Font = IIf(dgv.ColumnHeadersDefaultCellStyle.Font IsNot Nothing, dgv.ColumnHeadersDefaultCellStyle.Font, dgv.DefaultCellStyle.Font)
            fontCol = ScaledFont(fontCol)    'Scale the font for this row based on the AutoReduce property

            'Draw the background rectangle
            Dim rect As New RectangleF(x, pos, coltotalwidth - RowHeaderWidth, colheaderheight)
            Dim brushFore As New SolidBrush(cFore), brushBack As New SolidBrush(cBack)
            Dim gridPen As New Pen(dgv.GridColor, 1)
            ' The PDF path draws both the fill and an outline, while printing only fills.
            If rpt.sendToPDF Then
                Dim xgr As PdfSharp.Drawing.XGraphics = DirectCast(g, PdfSharp.Drawing.XGraphics)
                xgr.DrawRectangle(brushBack, rect)
                xgr.DrawRectangle(gridPen, rect)
            Else
                DirectCast(g, Graphics).FillRectangle(brushBack, rect)
            End If

            For cnt = 0 To ColsToPrint.Count - 1
                Dim col As DataGridViewColumn = DirectCast(ColsToPrint(cnt), DataGridViewColumn)
                Dim rect2 As New RectangleF(x, pos, colWidths(cnt), colheaderheight)
                Dim format2 As Object = rpt.ManageStringFormat(col.HeaderCell.InheritedStyle.Alignment, False)
                For Each s In col.HeaderText.Replace(vbCrLf, vbCr).Split(ControlChars.Cr)
                    DrawString(g, s, rpt.GetFont(fontCol), brushFore, rect2, format2)
                    ' Each header line is drawn below the previous one, moved down by its measured
                    ' height.
                    rect2.Offset(0, rpt.MeasureString(g, s, fontCol, format2).Height)
                Next

                'Border
                If dgv.ColumnHeadersBorderStyle <> DataGridViewHeaderBorderStyle.None Then
                    If rpt.sendToPDF Then
                        DirectCast(g, PdfSharp.Drawing.XGraphics).DrawRectangle(gridPen, x, pos, colWidths(cnt), colheaderheight)
                    Else
                        DirectCast(g, Graphics).DrawRectangle(gridPen, x, pos, colWidths(cnt), colheaderheight)
                    End If
                End If
                x += colWidths(cnt)
            Next
            brushFore.Dispose() : brushBack.Dispose() : gridPen.Dispose()
            pos += colheaderheight
        End Sub

        ''' <summary>
        ''' Draws the next row at pos, then moves LastRowPrinted on by one and pos down by that
        ''' row's measured height. The caller must make sure another row remains.
        ''' </summary>
        Friend Overrides Sub PrintRow(ByVal g As Object, ByRef pos As Single)
            Dim x As Single = rpt.m_PrintMargins.Left

            LastRowPrinted += 1
            Dim row As DataGridViewRow = DirectCast(RowsToPrint(LastRowPrinted), DataGridViewRow)
            Dim cFore As Color = IIf(Not row.DefaultCellStyle.ForeColor.IsEmpty, row.DefaultCellStyle.ForeColor, dgv.DefaultCellStyle.ForeColor)
            Dim cBack As Color = IIf(Not row.DefaultCellStyle.BackColor.IsEmpty, row.DefaultCellStyle.BackColor, dgv.DefaultCellStyle.BackColor)

            ' The background spans the whole table width, row header included.
            Dim rect As New RectangleF(x, pos, coltotalwidth, rowHeights(LastRowPrinted))
            Dim brushFore, brushBack As Object
            If rpt.sendToPDF Then
                brushFore = New PdfSharp.Drawing.XSolidBrush(PdfSharp.Drawing.XColor.FromArgb(cFore.ToArgb))
                brushBack = New PdfSharp.Drawing.XSolidBrush(PdfSharp.Drawing.XColor.FromArgb(cBack.ToArgb))
            Else
                brushFore = New SolidBrush(cFore)
                brushBack = New SolidBrush(cBack)
            End If
            Dim gridPen As New Pen(dgv.GridColor, 1)
            'Draw Row background to cover grid lines
            If rpt.sendToPDF Then
                With DirectCast(g, PdfSharp.Drawing.XGraphics)
                    .DrawRectangle(brushBack, rect)
                    .DrawRectangle(gridPen, rect)
                End With
            Else
                DirectCast(g, Graphics).FillRectangle(brushBack, rect)
            End If
            If dgv.RowHeadersVisible Then
                'There will be one more column when we print the row header.  We have to shift all other columns over to the right.
                'The row header may or may not have borders.  It will also have a different formatting (alignment, fore/back color, etc.) than the row cells
                Dim fmt As Object = rpt.ManageStringFormat(dgv.RowHeadersDefaultCellStyle.Alignment, False)
                Dim rect2 As New RectangleF(x, pos, RowHeaderWidth, rowHeights(LastRowPrinted))
                Dim fontRow As Object = rpt.GetFont(row.HeaderCell.InheritedStyle.Font)
                DrawString(g, row.HeaderCell.EditedFormattedValue.ToString(), fontRow, brushFore, rect2, fmt)
                If dgv.RowHeadersBorderStyle <> DataGridViewHeaderBorderStyle.None Then
                    If rpt.sendToPDF Then
                        DirectCast(g, PdfSharp.Drawing.XGraphics).DrawRectangle(gridPen, x, pos, RowHeaderWidth, rowHeights(LastRowPrinted))
                    Else
                        DirectCast(g, Graphics).DrawRectangle(gridPen, x, pos, RowHeaderWidth, rowHeights(LastRowPrinted))
                    End If
                End If
                x += RowHeaderWidth 'We will print the row itself beginning at the indent location
            End If

            Dim origX As Single = x
            ' Borders are drawn in their own pass before any text, so the text sits on top of
            ' them.
            For cnt = 0 To ColsToPrint.Count - 1
                If dgv.CellBorderStyle <> DataGridViewCellBorderStyle.None And Not Me.IsOverflowCell(DirectCast(ColsToPrint(cnt), DataGridViewColumn).Index, row.Index) Then
                    If rpt.sendToPDF Then
                        DirectCast(g, PdfSharp.Drawing.XGraphics).DrawRectangle(gridPen, origX, pos, colWidths(cnt), rowHeights(LastRowPrinted))
                    Else
                        DirectCast(g, Graphics).DrawRectangle(gridPen, origX, pos, colWidths(cnt), rowHeights(LastRowPrinted))
                    End If
                End If
                origX += colWidths(cnt)
            Next

            For cnt = 0 To ColsToPrint.Count - 1
                Dim col As DataGridViewColumn = DirectCast(ColsToPrint(cnt), DataGridViewColumn)
                Dim rect2 As New RectangleF(x, pos, colWidths(cnt), rowHeights(LastRowPrinted))
                Dim cell As DataGridViewCell = row.Cells(col.Index)
                Dim fmt As Object = rpt.ManageStringFormat(cell.InheritedStyle.Alignment, m_AllowWordWrap)
                Dim rect3 As New RectangleF(x, pos, colWidths(cnt), rowHeights(LastRowPrinted))
                Dim fontBody As Font = cell.InheritedStyle.Font
                fontBody = ScaledFont(fontBody)    'Scale the font for this row based on the AutoReduce property
                Dim CellValue As String = cell.EditedFormattedValue.ToString()

                'This report doesn't draw the overflow text; instead, only the first cell will draw the overflow text.  However, this cell (and any others that overflow) must still be drawn with the appropriate background color
                If Me.IsOverflowCell(col.Index, row.Index) Then
                    rect2.Width = 0

                    rect3.Width = rpt.MeasureString(g, CellValue, fontBody, fmt).Width

                    'Since there may be a border, we must shift the location of the background rectangle by the pen's width.  Do it for the rectangle that is measured above, too
                    rect3.Offset(gridPen.Width, gridPen.Width)

                    'Draw the background color to erase the grid lines
                    If rpt.sendToPDF Then
                        DirectCast(g, PdfSharp.Drawing.XGraphics).DrawRectangle(brushBack, rect3)
                    Else
                        DirectCast(g, Graphics).FillRectangle(brushBack, rect3)
                    End If
                End If

                'Now that the structure is set up, begin drawing stuff onto it
                'Overflow does not get erased, so this works whether this cell overflows or does not overflow

                'Text
                If cell.EditedFormattedValue IsNot Nothing Then
                    ' Multi-line values are drawn one line at a time, each moved down by the
                    ' measured height of the line before it.
                    For Each s In CellValue.Replace(vbCrLf, vbCr).Split(ControlChars.Cr)
                        DrawString(g, s, rpt.GetFont(fontBody), brushFore, rect2, fmt)
                        rect2.Offset(0, rpt.MeasureString(g, s, fontBody, fmt).Height)
                    Next
                End If

                'Finally, shift the column to the right and loop to the next one
                x += colWidths(cnt)
            Next
            If TypeOf brushFore Is IDisposable Then DirectCast(brushFore, IDisposable).Dispose()
            If TypeOf brushBack Is IDisposable Then DirectCast(brushBack, IDisposable).Dispose()
            gridPen.Dispose()
            ' Moves down by exactly the height the page loop checked when it decided the row would
            ' fit.
            pos += rowHeights(LastRowPrinted)
        End Sub

        Private Function ScaledFont(ByVal OrigFont As Font) As Font
            ' With a multiplier of 1, or no font, the original font object is returned. Otherwise
            ' a new font is made: for example, 10 pt at 0.81 becomes 8.1 pt.
            If m_FontSizeMult = 1 Or OrigFont Is Nothing Then Return OrigFont
            With OrigFont
                Return New Font(.FontFamily, .Size * m_FontSizeMult, .Style)
            End With
        End Function

    End Class
End Class
