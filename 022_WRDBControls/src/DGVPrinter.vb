Imports System.Drawing.Printing
Imports PdfSharp.Drawing

''' <summary>
''' Prints the visible rows and columns of a DataGridView, page by page, to a PrintDocument or to a
''' PDF file: titles at the top (on the first page, or on every page with RepeatTitles), the column
''' headers on every page, the rows, the end note after the last row, and a footer and page number
''' at the bottom. One layout serves both targets; each measures in its own units.
''' </summary>
Public Class DGVPrinter
    ''' <summary>
    ''' The grid is read, not copied: Setup takes its visible columns and rows again on each run,
    ''' and layout reads their styles and formatted values at print time.
    ''' </summary>
    Private dgv As DataGridView
    Private printDoc As PrintDocument

    Public Property Title As String = ""
    Public Property TitleFont As Font
    Public Property TitleAlignment As StringAlignment = StringAlignment.Center
    Public Property SubTitle As String = ""
    Public Property SubTitleFont As Font
    Public Property SubTitleAlignment As StringAlignment = StringAlignment.Center
    Public Property SubTitle2 As String = ""
    Public Property SubTitle2Font As Font
    Public Property SubTitle2Alignment As StringAlignment = StringAlignment.Center
    Public Property RepeatTitles As Boolean = True
    Public Property Footer As String = ""
    Public Property FooterFont As Font
    Public Property FooterAlignment As StringAlignment = StringAlignment.Center
    Public Property EndNote As String = ""
    Public Property EndNoteFont As Font
    Public Property PageNumberFont As Font
    Public Property PageNumberAlignment As StringAlignment = StringAlignment.Far
    Public Property PageNumberInHeader As Boolean = False
    Public Property ProportionalColumns As Boolean = False
    Public Property AllowWordWrap As Boolean = False
    Public Property AutoReduceFont As Boolean = False
    Public Property CellFormatFlags As StringFormatFlags = StringFormatFlags.NoWrap
    Public Property ForceLandscape As Boolean = False

    'Layout of the current run, in the units of the current target
    Private toPDF As Boolean
    ''' <summary>
    ''' Setup refills Cols and Rows. colWidths runs parallel to Cols, and while it is empty the next
    ''' PrintPage measures the columns.
    ''' </summary>
    Private Cols As New List(Of DataGridViewColumn)
    Private Rows As New List(Of DataGridViewRow)
    Private colWidths As New List(Of Single)
    ''' <summary>
    ''' Multiplier on every cell and header font; only MeasureColumns with AutoReduceFont sets it
    ''' below 1.
    ''' </summary>
    Private fontScale As Single = 1
    ''' <summary>
    ''' Carried from page to page: NextRow is the first row not yet printed, and EndNoteDone keeps
    ''' the end note from being drawn twice.
    ''' </summary>
    Private NextRow As Integer, PageNumber As Integer, EndNoteDone As Boolean

    Public Sub New(ByVal _dgv As DataGridView, ByVal _PrintDoc As PrintDocument)
        dgv = _dgv
        printDoc = If(_PrintDoc, New PrintDocument)
        ' Report fonts share the grid's cell font family, falling back to the control font when
        ' the default cell style sets none.
        Dim f As Font = If(dgv.DefaultCellStyle.Font, dgv.Font)
        TitleFont = New Font(f.FontFamily, 16, FontStyle.Bold)
        SubTitleFont = New Font(f.FontFamily, 12, FontStyle.Regular)
        SubTitle2Font = New Font(f.FontFamily, 12, FontStyle.Regular)
        FooterFont = New Font(f.FontFamily, 8, FontStyle.Regular)
        PageNumberFont = New Font(f.FontFamily, 8, FontStyle.Regular)
        EndNoteFont = New Font(f.FontFamily, 9, FontStyle.Regular)
    End Sub

    ''' <summary>
    ''' With Preview, shows the print preview (whose Create PDF item makes a PDF instead); otherwise
    ''' shows the printer dialog. OK from either prints.
    ''' </summary>
    Public Sub PrintDataGridView(Optional ByVal Preview As Boolean = False)
        ' The handlers are attached only for this call and removed in Finally, so repeated calls
        ' never stack them; a second handler would run Setup and PrintPage twice per event.
        AddHandler printDoc.BeginPrint, AddressOf printDoc_BeginPrint
        AddHandler printDoc.PrintPage, AddressOf printDoc_PrintPage
        Try
            ' ForceLandscape can turn landscape on but never turns a landscape default back to
            ' portrait.
            printDoc.DefaultPageSettings.Landscape = printDoc.DefaultPageSettings.Landscape Or ForceLandscape
            Dim result As DialogResult
            If Preview Then
                Using pd As New MyPrintPreviewDialog(printDoc)
                    ' The preview is shown again for as long as it closes with Retry.
                    Do
                        result = pd.ShowDialog
                    Loop While result = DialogResult.Retry
                End Using
            Else
                Using prt As New PrintDialog With {.Document = printDoc, .AllowSomePages = True, .AllowPrintToFile = False}
                    result = prt.ShowDialog
                End Using
            End If
            If result = DialogResult.OK Then
                printDoc.Print()
            ElseIf result = DialogResult.Abort Then
                ' An Abort result is taken as a PDF request: the empty name makes
                ' PrintDataGridViewToPDF ask for a file, and True opens it once written.
                PrintDataGridViewToPDF(True, "")
            End If
        Finally
            RemoveHandler printDoc.BeginPrint, AddressOf printDoc_BeginPrint
            RemoveHandler printDoc.PrintPage, AddressOf printDoc_PrintPage
        End Try
    End Sub

    ''' <summary>
    ''' Writes the grid to a PDF file. A FileName that is not a full path is offered as the name in a
    ''' save dialog. With Preview, the file is then opened with its associated program.
    ''' </summary>
    Public Sub PrintDataGridViewToPDF(ByVal Preview As Boolean, ByVal FileName As String)
        ' An empty or bare name is not rooted, so the save dialog opens with it; a rooted path is
        ' written directly.
        If Not IO.Path.IsPathRooted(FileName) Then
            Using dlg As New SaveFileDialog With {.AddExtension = True, .DefaultExt = "pdf", .Filter = "PDF File (*.pdf)|*.pdf", .Title = "Save to PDF", .FileName = FileName}
                If dlg.ShowDialog <> DialogResult.OK Then Exit Sub
                FileName = dlg.FileName
            End Using
        End If
        ' Switches GetFont, Measure, Format and Box to PDFsharp types; reset in Finally so a later
        ' printer run measures with GDI+ again.
        toPDF = True
        Try
            Using pdf As New PdfSharp.Pdf.PdfDocument
                ' Plays the part BeginPrint has for the printer: fresh column, row and page state
                ' before the first page.
                Setup()
                Dim MorePages As Boolean = True
                Do While MorePages
                    Dim page As PdfSharp.Pdf.PdfPage = pdf.AddPage
                    page.Size = PdfSharp.PageSize.Letter
                    ' Orientation follows ForceLandscape, or the printer's default only when the
                    ' printer settings are valid.
                    If ForceLandscape OrElse (printDoc.PrinterSettings.IsValid AndAlso printDoc.DefaultPageSettings.Landscape) Then page.Orientation = PdfSharp.PageOrientation.Landscape
                    Dim w As Double = page.Width.Point, h As Double = page.Height.Point
                    ' If a landscape page still reports portrait dimensions, width and height are
                    ' swapped: Letter at 612 x 792 points gives w 792 and h 612, so the drawing
                    ' box is 706 x 554 at (43, 29).
                    If page.Orientation = PdfSharp.PageOrientation.Landscape AndAlso w < h Then
                        Dim t As Double = w : w = h : h = t
                    End If
                    ' Each page gets its own XGraphics, disposed before the next page is added.
                    Using xgr As XGraphics = XGraphics.FromPdfPage(page)
                        '0.6 inch at the sides and 0.4 inch at top and bottom, in points
                        MorePages = PrintPage(xgr, New RectangleF(43, 29, CSng(w - 86), CSng(h - 58)))
                    End Using
                Loop
                pdf.Save(FileName)
            End Using
        Finally
            toPDF = False
        End Try
        If Preview Then Process.Start(FileName)
    End Sub

    Private Sub printDoc_BeginPrint(sender As Object, e As PrintEventArgs)
        ' Runs before the first printed page, so each print starts again at row 0 and page 1.
        Setup()
    End Sub

    Private Sub printDoc_PrintPage(sender As Object, e As PrintPageEventArgs)
        ' The returned flag tells the print system whether to ask for another page.
        e.HasMorePages = PrintPage(e.Graphics, e.MarginBounds)
    End Sub

    Private Sub Setup()
        ' Columns are sorted by DisplayIndex so the printed order matches the screen, not the
        ' Columns collection. The new-row placeholder is left out, and clearing colWidths forces a
        ' fresh measurement on the first page.
        Cols.Clear() : Rows.Clear()
        For Each c As DataGridViewColumn In dgv.Columns
            If c.Visible Then Cols.Add(c)
        Next
        Cols.Sort(Function(a, b) a.DisplayIndex.CompareTo(b.DisplayIndex))
        For Each r As DataGridViewRow In dgv.Rows
            If r.Visible AndAlso Not r.IsNewRow Then Rows.Add(r)
        Next
        NextRow = 0 : PageNumber = 0 : EndNoteDone = False : colWidths.Clear()
    End Sub

#Region " Layout "
    Private Function CellFont(ByVal f As Font) As Font
        If f Is Nothing Then f = dgv.Font
        ' At scale 1 the style's own font is returned; otherwise a new font at the scaled size, so
        ' 10 pt at 0.8 gives 8 pt.
        If fontScale = 1 Then Return f
        Return New Font(f.FontFamily, f.SizeInPoints * fontScale, f.Style, GraphicsUnit.Point)
    End Function

    Private Function GetFont(ByVal f As Font) As Object
        ' The resolver must be in place before any XFont is built; Install does nothing on Windows
        ' or once a resolver is set.
        PdfFontResolver.Install()
        ' The style cast relies on FontStyle and XFontStyle sharing numeric values.
        If toPDF Then Return New XFont(f.Name, f.SizeInPoints, CType(f.Style, XFontStyle))
        Return f
    End Function

    Private Function Measure(ByVal g As Object, ByVal s As String, ByVal f As Font, Optional ByVal Width As Single = 0) As SizeF
        ' Empty text is measured as a space, so blank cells, blank title lines and an empty footer
        ' still take one line's height.
        If s = "" Then s = " "
        If toPDF Then
            ' The PDF height counts whole lines: text 250 wide in a 100-wide column is
            ' Ceiling(2.5) = 3 lines, so three times the single-line height.
            Dim sz As SizeF = DirectCast(g, XGraphics).MeasureString(s, DirectCast(GetFont(f), XFont)).ToSizeF
            'PDF text does not wrap; a wrapped cell is as tall as its lines times the line count
            If Width > 0 AndAlso sz.Width > Width Then sz.Height *= CSng(Math.Ceiling(sz.Width / Width))
            Return sz
        ElseIf Width > 0 Then
            ' GDI+ wraps at the width, rounded to whole units, and reports the wrapped height.
            Return DirectCast(g, Graphics).MeasureString(s, f, CInt(Width))
        Else
            Return DirectCast(g, Graphics).MeasureString(s, f)
        End If
    End Function

    Private Function Format(ByVal Alignment As StringAlignment, ByVal Flags As StringFormatFlags) As Object
        ' PDF text takes only the alignment; Flags, wrapping and trimming do not apply there.
        If toPDF Then Return New XStringFormat With {.Alignment = CType(Alignment, XStringAlignment)}
        Return New StringFormat(Flags) With {.Alignment = Alignment, .Trimming = StringTrimming.Word}
    End Function

    Private Function Format(ByVal Alignment As DataGridViewContentAlignment) As Object
        Dim a As StringAlignment = StringAlignment.Near
        ' The alignment is chosen by name: MiddleCenter gives Center, TopRight gives Far, and Left
        ' or NotSet names stay Near.
        If Alignment.ToString.Contains("Center") Then a = StringAlignment.Center
        If Alignment.ToString.Contains("Right") Then a = StringAlignment.Far
        ' AllowWordWrap clears the NoWrap bit from CellFormatFlags so cell text may wrap in its
        ' column.
        Return Format(a, If(AllowWordWrap, CellFormatFlags And Not StringFormatFlags.NoWrap, CellFormatFlags))
    End Function

    Private Sub Text(ByVal g As Object, ByVal s As String, ByVal f As Font, ByVal c As Color, ByVal rect As RectangleF, ByVal fmt As Object)
        DrawString(g, s, GetFont(f), New SolidBrush(c), rect, fmt)
    End Sub

    Private Sub Box(ByVal g As Object, ByVal rect As RectangleF, ByVal fill As Color)
        If toPDF Then
            With DirectCast(g, XGraphics)
                .DrawRectangle(New SolidBrush(fill), rect)
                .DrawRectangle(New Pen(dgv.GridColor), rect)
            End With
        Else
            DirectCast(g, Graphics).FillRectangle(New SolidBrush(fill), rect)
            DirectCast(g, Graphics).DrawRectangle(New Pen(dgv.GridColor), rect.X, rect.Y, rect.Width, rect.Height)
        End If
    End Sub

    Private Function CellText(ByVal r As DataGridViewRow, ByVal c As DataGridViewColumn) As String
        ' FormattedValue gives the text as the grid formats it for display, not the raw value.
        Return CStr(TestNull(r.Cells(c.Index).FormattedValue, ""))
    End Function

    ''' <summary>
    ''' Measures the columns once per run, against the first page's width: each is as wide as its
    ''' widest header or cell with two characters' padding, then all are scaled to the width when ProportionalColumns is set or
    ''' they would not fit. AutoReduceFont shrinks the fonts by the same ratio.
    ''' </summary>
    Private Sub MeasureColumns(ByVal g As Object, ByVal Width As Single)
        fontScale = 1
        Dim total As Single
        ' Pass 1 measures at full size. A second pass runs only with AutoReduceFont when the total
        ' overflows: for Width 700 and total 1000, fonts shrink to 0.7 and are measured again, and
        ' a new total of 720 is then scaled by 700 / 720.
        For pass As Integer = 1 To 2
            colWidths.Clear() : total = 0
            For Each c As DataGridViewColumn In Cols
                Dim w As Single = Measure(g, c.HeaderText & "XX", CellFont(dgv.ColumnHeadersDefaultCellStyle.Font)).Width
                For Each r As DataGridViewRow In Rows
                    w = Math.Max(w, Measure(g, CellText(r, c) & "XX", CellFont(r.Cells(c.Index).InheritedStyle.Font)).Width)
                Next
                colWidths.Add(w) : total += w
            Next
            ' A zero total (no columns) also stops here, so fontScale never divides by zero.
            If pass = 2 OrElse Not AutoReduceFont OrElse total <= Width OrElse total = 0 Then Exit For
            fontScale = Width / total
        Next
        ' ProportionalColumns stretches or shrinks the widths to fill Width exactly; otherwise
        ' they only shrink. Later pages keep these first-page widths.
        If total > 0 AndAlso (ProportionalColumns OrElse total > Width) Then
            For i As Integer = 0 To colWidths.Count - 1
                colWidths(i) *= Width / total
            Next
        End If
    End Sub

    Private Function RowHeight(ByVal g As Object, ByVal r As DataGridViewRow) As Single
        Dim h As Single
        For i As Integer = 0 To Cols.Count - 1
            ' A row is as tall as its tallest cell. Widths are passed only with AllowWordWrap, so
            ' otherwise each cell counts as one line.
            h = Math.Max(h, Measure(g, CellText(r, Cols(i)), CellFont(r.Cells(Cols(i).Index).InheritedStyle.Font), If(AllowWordWrap, colWidths(i), 0)).Height)
        Next
        Return h
    End Function

    ''' <summary>
    ''' Lays out one page inside Bounds and returns True while rows or the end note remain.
    ''' </summary>
    Private Function PrintPage(ByVal g As Object, ByVal Bounds As RectangleF) As Boolean
        PageNumber += 1
        ' colWidths is empty only after Setup, so columns are measured once, with the first page's
        ' graphics and width.
        If colWidths.Count = 0 Then MeasureColumns(g, Bounds.Width)
        Dim y As Single = Bounds.Top
        Dim PageText As String = "Page " & PageNumber

        'Titles, page number and footer
        If PageNumber = 1 OrElse RepeatTitles Then
            For Each t In {Tuple.Create(Title, TitleFont, TitleAlignment), Tuple.Create(SubTitle, SubTitleFont, SubTitleAlignment), Tuple.Create(SubTitle2, SubTitle2Font, SubTitle2Alignment)}
                If Not String.IsNullOrEmpty(t.Item1) Then
                    ' A line break of any kind splits a title: "A" + CRLF + "B" gives two lines,
                    ' each measured and advanced separately.
                    For Each s In t.Item1.Replace(vbCrLf, vbCr).Replace(vbLf, vbCr).Split(ControlChars.Cr)
                        Dim h As Single = Measure(g, s, t.Item2).Height
                        Text(g, s, t.Item2, Color.Black, New RectangleF(Bounds.Left, y, Bounds.Width, h), Format(t.Item3, StringFormatFlags.NoWrap))
                        y += h
                    Next
                End If
            Next
        End If
        ' A page number in the header sits below any titles and appears on every page, even when
        ' titles do not repeat.
        If PageNumberInHeader Then
            Dim h As Single = Measure(g, PageText, PageNumberFont).Height
            Text(g, PageText, PageNumberFont, Color.Black, New RectangleF(Bounds.Left, y, Bounds.Width, h), Format(PageNumberAlignment, StringFormatFlags.NoWrap))
            y += h
        End If
        Dim bottom As Single = Bounds.Bottom
        ' The bottom band is reserved on every page, even with no footer, because an empty string
        ' measures as a space. It is as tall as the taller of the footer and a bottom page number.
        Dim footH As Single = Math.Max(Measure(g, Footer, FooterFont).Height, If(PageNumberInHeader, 0, Measure(g, PageText, PageNumberFont).Height))
        bottom -= footH
        If Footer <> "" Then Text(g, Footer, FooterFont, Color.Black, New RectangleF(Bounds.Left, bottom, Bounds.Width, footH), Format(FooterAlignment, StringFormatFlags.NoWrap))
        ' Footer and page number share one band and differ only by alignment, centred and far by
        ' default.
        If Not PageNumberInHeader Then Text(g, PageText, PageNumberFont, Color.Black, New RectangleF(Bounds.Left, bottom, Bounds.Width, footH), Format(PageNumberAlignment, StringFormatFlags.NoWrap))

        'Column headers
        Dim hdrFont As Font = CellFont(dgv.ColumnHeadersDefaultCellStyle.Font)
        Dim hdrH As Single = 0
        For i As Integer = 0 To Cols.Count - 1
            ' Headers are measured at their column widths, so long headings wrap into a taller
            ' header row, repeated on each page.
            hdrH = Math.Max(hdrH, Measure(g, Cols(i).HeaderText, hdrFont, colWidths(i)).Height)
        Next
        Dim x As Single = Bounds.Left
        For i As Integer = 0 To Cols.Count - 1
            Dim rect As New RectangleF(x, y, colWidths(i), hdrH)
            Box(g, rect, If(dgv.ColumnHeadersDefaultCellStyle.BackColor.IsEmpty, SystemColors.Control, dgv.ColumnHeadersDefaultCellStyle.BackColor))
            ' No format flags are passed, so header text may wrap within its box.
            Text(g, Cols(i).HeaderText, hdrFont, Color.Black, rect, Format(StringAlignment.Center, 0))
            x += colWidths(i)
        Next
        y += hdrH

        'Rows; a page takes at least one row so that a tall row cannot stall the run
        Dim first As Boolean = True
        ' Continues from NextRow, where the previous page stopped.
        Do While NextRow < Rows.Count
            Dim r As DataGridViewRow = Rows(NextRow)
            Dim h As Single = RowHeight(g, r)
            ' A row that would cross into the band ends the page and stays at NextRow for the next
            ' page. The first row on a page is always drawn, even if it overflows.
            If Not first AndAlso y + h > bottom Then Return True
            x = Bounds.Left
            For i As Integer = 0 To Cols.Count - 1
                Dim st As DataGridViewCellStyle = r.Cells(Cols(i).Index).InheritedStyle
                Dim rect As New RectangleF(x, y, colWidths(i), h)
                ' Empty style colours fall back to white cells with black text.
                Box(g, rect, If(st.BackColor.IsEmpty, Color.White, st.BackColor))
                Text(g, CellText(r, Cols(i)), CellFont(st.Font), If(st.ForeColor.IsEmpty, Color.Black, st.ForeColor), rect, Format(st.Alignment))
                x += colWidths(i)
            Next
            y += h : NextRow += 1 : first = False
        Loop

        'End note after the last row
        If Not EndNoteDone AndAlso EndNote <> "" Then
            Dim h As Single = Measure(g, EndNote, EndNoteFont, Bounds.Width).Height
            ' If the note does not fit after the rows, the page ends. The next page has titles and
            ' headers but no rows, so first stays True and the note is drawn there whatever its
            ' height.
            If Not first AndAlso y + h > bottom Then Return True
            Text(g, EndNote, EndNoteFont, Color.Black, New RectangleF(Bounds.Left, y, Bounds.Width, h), Format(StringAlignment.Near, 0))
        End If
        ' Set even with no end note, so the run ends here with False.
        EndNoteDone = True
        Return False
    End Function
#End Region
End Class
