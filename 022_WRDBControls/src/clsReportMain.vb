' Lays out the report's sections onto pages for a printer, a print preview or a PDF file. One
' PrintPage routine serves both kinds of output, and the sendToPDF flag decides whether graphics,
' string formats, fonts and measurements are GDI+ or PdfSharp types, which is why those helpers
' pass Object. SetupPrint must run before the first page because it sets the page geometry, the
' page range and each section's rows, and it zeroes the counters. PrintPage then runs once per
' page, measures every section on page 1, and calls SetupPrint again after the last page.
Imports System.Windows.Forms
Imports System.Drawing
Imports System.Drawing.Printing

Partial Public Class clsReport
    ''' <summary>
    ''' Stays Nothing after the parameterless constructor until Initialize runs, and both print
    ''' paths read it.
    ''' </summary>
    Private printDoc As PrintDocument = Nothing
    ''' <summary>
    ''' Read by the grid sections' SetupPrint to choose between selected, displayed or all rows and
    ''' columns.
    ''' </summary>
    Friend printRange As System.Drawing.Printing.PrintRange
    ''' <summary>
    ''' Compared with CurrentPage, which counts from 1; a range of 0 to Integer.MaxValue lets every
    ''' page pass.
    ''' </summary>
    Private fromPage As Integer = 0, toPage As Integer = -1
    ''' <summary>
    ''' These are in hundredths of an inch when taken from the printer's paper size and in points
    ''' when SetupPDF takes them from a PDF page, and the margins must use the same unit.
    ''' </summary>
    Private pageHeight As Integer = 0
    Private pageWidth As Integer = 0
    Private printWidth As Integer = 0
    ''' <summary>
    ''' CurrentPage counts the pages laid out in this pass; CurrentSection indexes the non-repeating
    ''' section whose rows are being laid out.
    ''' </summary>
    Private CurrentPage As Integer = 0, CurrentSection As Integer = 0
    Private sendToPDF As Boolean = False
    Private sectionList As New List(Of clsSection)
    Private m_PrintMargins As Margins
    Private m_ForceLandscape As Boolean = False
    Public Property ForceLandscape() As Boolean
        Get
            Return m_ForceLandscape
        End Get
        Set(ByVal value As Boolean)
            m_ForceLandscape = value
        End Set
    End Property


    Public Sub New(ByRef _PrintDoc As PrintDocument)
        Initialize(_PrintDoc)
    End Sub

    Public Sub New()
    End Sub


    ''' <summary>
    ''' A Nothing argument creates a new PrintDocument. Margins start at 60 left and right and 40
    ''' top and bottom, in hundredths of an inch.
    ''' </summary>
    Public Sub Initialize(ByRef _PrintDoc As PrintDocument)
        If _PrintDoc Is Nothing Then
            printDoc = New PrintDocument
        Else
            printDoc = _PrintDoc
        End If
        m_PrintMargins = New Margins(60, 60, 40, 40)
    End Sub

    ''' <summary>
    ''' The PrintPage handler is attached only for the length of this call. An Abort result from
    ''' either dialog sends the report to a PDF that is opened afterwards.
    ''' </summary>
    Public Sub PrintReport(Optional ByVal Preview As Boolean = False)
        ' Attach to events
        AddHandler printDoc.PrintPage, AddressOf printDoc_PrintPage

        Dim result As DialogResult
        If Preview Then
            Dim pd As New MyPrintPreviewDialog(printDoc)
            pd.Document = printDoc
            Do
                SetupPrint()
                ' Each Retry result runs SetupPrint again before the preview is shown, so the
                ' preview restarts at page 1.
                result = pd.ShowDialog
            Loop While result = DialogResult.Retry
            pd.Dispose()
        Else
            Dim prt As New PrintDialog
            prt.Document = printDoc
            ' Margins go onto the printer's page settings before the dialog, so SetupPrint later
            ' reads them back from there along with any change the user makes.
            printDoc.DefaultPageSettings.Margins = m_PrintMargins
            prt.AllowSelection = True
            prt.AllowSomePages = True
            prt.AllowCurrentPage = True
            prt.AllowPrintToFile = False
            result = prt.ShowDialog
        End If
        If result = Windows.Forms.DialogResult.OK Then
            ' Runs after the dialog so the range picked there is used.
            SetupPrint()
            printDoc.Print()
        ElseIf result = DialogResult.Abort Then
            PrintReportToPDF(True)
        End If

        ' Detach from events
        RemoveHandler printDoc.PrintPage, AddressOf printDoc_PrintPage
    End Sub

    Public Sub PrintReportToPDF(Optional ByVal Preview As Boolean = False)
        Dim dialog As New SaveFileDialog
        dialog.AddExtension = True
        dialog.DefaultExt = "PDF"
        dialog.Filter = "PDF File (*.pdf)|*.pdf"
        dialog.OverwritePrompt = False
        dialog.SupportMultiDottedExtensions = False
        dialog.Title = "Save to PDF"
        If dialog.ShowDialog = Windows.Forms.DialogResult.OK Then
            ' The margins are cloned and scaled by 0.72 to turn hundredths of an inch into points,
            ' which leaves the saved object unchanged. After Integer rounding, 60 becomes 43 and
            ' 40 becomes 29. The Cancel path and the normal path both restore the saved margins.
            Dim savedMargins As Margins = m_PrintMargins
            m_PrintMargins = CType(m_PrintMargins.Clone(), Margins)
            With m_PrintMargins
                .Left *= 0.72
                .Right *= 0.72
                .Top *= 0.72
                .Bottom *= 0.72
            End With

            Dim appendToPDF As Boolean = False
            ' For an existing file, Yes deletes it and starts a new document, No opens it so pages
            ' are appended, and Cancel leaves without writing.
            If My.Computer.FileSystem.FileExists(dialog.FileName) Then
                Select Case MessageBox.Show(String.Format("The file '{0}' already exists. Do you want to overwrite it?\n\nSelect 'Yes' to overwrite, 'No' to append to the existing file.".Replace("\n", vbCr), dialog.FileName), "Warning", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
                    Case DialogResult.Cancel
                        m_PrintMargins = savedMargins
                        Exit Sub
                    Case DialogResult.Yes
                        My.Computer.FileSystem.DeleteFile(dialog.FileName)
                        appendToPDF = False
                    Case DialogResult.No
                        appendToPDF = True
                End Select
            End If

            Dim pdf As PdfSharp.Pdf.PdfDocument
            If appendToPDF Then
                pdf = PdfSharp.Pdf.IO.PdfReader.Open(dialog.FileName, PdfSharp.Pdf.IO.PdfDocumentOpenMode.Modify)
            Else
                pdf = New PdfSharp.Pdf.PdfDocument(dialog.FileName)
            End If
            Dim pdfPage As PdfSharp.Pdf.PdfPage
            Dim MorePages As Boolean = True
            sendToPDF = True
            For Each s In sectionList
                s.SetupPrint()
            Next
            Dim xgr As PdfSharp.Drawing.XGraphics
            ' Each pass makes one PDF page: SetupPDF recomputes the geometry in points, and
            ' PrintPage draws on the page and clears MorePages after the last one.
            Do While MorePages
                pdfPage = pdf.AddPage
                ' Follows the printer's landscape setting only when a valid printer exists;
                ' otherwise the page starts as portrait, and ForceLandscape can still turn it in
                ' SetupPDF.
                pdfPage.Orientation = IIf(printDoc.PrinterSettings.IsValid AndAlso printDoc.PrinterSettings.DefaultPageSettings.Landscape, PdfSharp.PageOrientation.Landscape, PdfSharp.PageOrientation.Portrait)
                SetupPDF(pdf, pdfPage)
                xgr = PdfSharp.Drawing.XGraphics.FromPdfPage(pdfPage)
                PrintPage(xgr, MorePages)
            Loop
            ' Restored so later printer output measures with GDI+ and uses hundredths of an inch
            ' again.
            sendToPDF = False
            m_PrintMargins = savedMargins

            Try
                ' An appended document is saved back to its file before it is closed; a new
                ' document was created with the file name, and only Close is called for it.
                If appendToPDF Then
                    pdf.Save(dialog.FileName)
                    pdf.Close()
                Else
                    pdf.Close()
                End If
            Catch ex As Exception
                MessageBox.Show("Unable to save PDF file; it is likely already open by another user.", "Warning", MessageBoxButtons.OK, MessageBoxIcon.Error)
                dialog.Dispose()
                Exit Sub
            Finally
                pdf.Dispose()
                pdf = Nothing
            End Try

            If Preview Then
                ' Opens the saved PDF with whatever program the system associates with the file.
                Process.Start(dialog.FileName)
            End If
        End If
        dialog.Dispose()
        dialog = Nothing
    End Sub

    Private Sub SetupPrint()
        ' Page geometry and range come from the printer; with none installed (a PDF needs none),
        ' they stay as SetupPDF set them.
        If printDoc.PrinterSettings.IsValid Then
        ' This writes into the printer's page settings, so the landscape choice stays on the
        ' PrintDocument after the report finishes.
        If m_ForceLandscape Then
            printDoc.DefaultPageSettings.Landscape = True
        End If
        ' Paper size is given portrait-wise, so landscape swaps it: Letter at 850 by 1100 gives
        ' pageWidth 1100, pageHeight 850 and printWidth 1100 - 60 - 60 = 980.
        If printDoc.DefaultPageSettings.Landscape Then
            pageHeight = printDoc.DefaultPageSettings.PaperSize.Width
            pageWidth = printDoc.DefaultPageSettings.PaperSize.Height
        Else
            pageHeight = printDoc.DefaultPageSettings.PaperSize.Height
            pageWidth = printDoc.DefaultPageSettings.PaperSize.Width
        End If
        ' These replace the report's own margins, so margins changed in the dialog take effect.
        m_PrintMargins = printDoc.DefaultPageSettings.Margins
        printWidth = pageWidth - m_PrintMargins.Left - m_PrintMargins.Right

        printRange = printDoc.PrinterSettings.PrintRange
        ' Only a SomePages choice limits the pages; Selection and CurrentPage are applied by the
        ' grid sections to their rows.
        If printRange = System.Drawing.Printing.PrintRange.SomePages Then
            fromPage = printDoc.PrinterSettings.FromPage : toPage = printDoc.PrinterSettings.ToPage
        Else
            fromPage = 0 : toPage = Integer.MaxValue
        End If
        End If

        ' Each section reloads its rows. Zeroing CurrentPage makes the next PrintPage call count
        ' as page 1 and remeasure every section.
        For Each s In sectionList
            s.SetupPrint()
        Next
        CurrentSection = 0
        CurrentPage = 0
    End Sub

    Private Sub SetupPDF(ByVal pdf As PdfSharp.Pdf.PdfDocument, ByVal pdfPage As PdfSharp.Pdf.PdfPage)
        ' Landscape pages are rotated 90 degrees, with width and height taken swapped. A portrait
        ' Letter page is 612 by 792 points, so with 43-point side margins printWidth is 612 - 43 -
        ' 43 = 526.
        If m_ForceLandscape Then pdfPage.Orientation = PdfSharp.PageOrientation.Landscape
        pdfPage.Size = PdfSharp.PageSize.Letter
        If pdfPage.Orientation = PdfSharp.PageOrientation.Landscape Then
            pdfPage.Rotate = 90
            pageWidth = CInt(pdfPage.Height.Point)
            pageHeight = CInt(pdfPage.Width.Point)
            printWidth = pageWidth - m_PrintMargins.Left - m_PrintMargins.Right
        Else
            pdfPage.Rotate = 0
            pageWidth = CInt(pdfPage.Width.Point)
            pageHeight = CInt(pdfPage.Height.Point)
            printWidth = pageWidth - m_PrintMargins.Left - m_PrintMargins.Right
        End If

        ' A PDF always takes every page, whatever range was chosen for the printer.
        printRange = System.Drawing.Printing.PrintRange.AllPages
        fromPage = 0 : toPage = Integer.MaxValue
    End Sub

    ''' <summary>
    ''' Returns an XStringFormat while sendToPDF is set and a GDI+ StringFormat otherwise. Word
    ''' trimming and NoWrap are set only on the GDI+ format.
    ''' </summary>
    Private Function ManageStringFormat(ByVal alignment As StringAlignment, ByVal wordwrap As Boolean) As Object
        Dim fmt As Object
        If sendToPDF Then
            fmt = New PdfSharp.Drawing.XStringFormat
        Else
            fmt = New StringFormat
            fmt.Trimming = StringTrimming.Word
        End If
        fmt.Alignment = alignment
        If wordwrap = False AndAlso Not sendToPDF Then
            fmt.formatflags = StringFormatFlags.NoWrap
        End If
        Return fmt
    End Function

    Private Function ManageStringFormat(ByVal alignment As DataGridViewContentAlignment, ByVal wordwrap As Boolean) As Object
        Dim fmt As Object
        If sendToPDF Then
            fmt = New PdfSharp.Drawing.XStringFormat
        Else
            fmt = New StringFormat
            fmt.Trimming = StringTrimming.Word
        End If
        ' The horizontal part is read from the enum name, so MiddleRight gives Far and TopCenter
        ' gives Center. A name with none of the three words, such as NotSet, leaves the default
        ' alignment.
        If alignment.ToString().Contains("Center") Then
            fmt.Alignment = StringAlignment.Center
        ElseIf alignment.ToString().Contains("Right") Then
            fmt.Alignment = StringAlignment.Far
        ElseIf alignment.ToString().Contains("Left") Then
            fmt.Alignment = StringAlignment.Near
        End If
        If wordwrap = False AndAlso Not sendToPDF Then
            fmt.FormatFlags = StringFormatFlags.NoWrap
        End If
        Return fmt
    End Function

    Private Function ManageStringFormat(ByVal alignment As System.Windows.Forms.HorizontalAlignment, ByVal wordwrap As Boolean) As Object
        Dim fmt As Object
        If sendToPDF Then
            fmt = New PdfSharp.Drawing.XStringFormat
        Else
            fmt = New StringFormat
            fmt.Trimming = StringTrimming.Word
        End If
        If alignment.ToString().Contains("Center") Then
            fmt.Alignment = StringAlignment.Center
        ElseIf alignment.ToString().Contains("Right") Then
            fmt.Alignment = StringAlignment.Far
        ElseIf alignment.ToString().Contains("Left") Then
            fmt.Alignment = StringAlignment.Near
        End If
        If wordwrap = False AndAlso Not sendToPDF Then
            fmt.FormatFlags = StringFormatFlags.NoWrap
        End If
        Return fmt
    End Function


    ''' <summary>
    ''' For the printer, the measurement is limited to printWidth, so text wider than the page wraps
    ''' and reports a taller height; the PDF measurement has no width limit.
    ''' </summary>
    Private Function MeasureString(ByVal g As Object, ByVal Text As String, ByVal Font As Font, ByVal fmt As Object) As SizeF
        If sendToPDF Then
            Dim ssize As PdfSharp.Drawing.XSize = DirectCast(g, PdfSharp.Drawing.XGraphics).MeasureString(Text, GetFont(Font), fmt)
            Return ssize.ToSizeF   'We have to do this instead of returning ssize directly, because the return type of this function is different for PDF vs. printing
        Else
            Return DirectCast(g, Graphics).MeasureString(Text, Font, printWidth, fmt)
        End If
    End Function

    Private Function MeasureString(ByVal g As Object, ByVal Text As String, ByVal Font As Font) As SizeF
        If sendToPDF Then
            Return DirectCast(g, PdfSharp.Drawing.XGraphics).MeasureString(Text, GetFont(Font), ManageStringFormat(StringAlignment.Near, True)).ToSizeF
        Else
            Return DirectCast(g, Graphics).MeasureString(Text, Font, printWidth, ManageStringFormat(StringAlignment.Near, True))
        End If
    End Function

    Private Function MeasureStringHeight(g As Object, Text As String, Font As Font, areaWidth As Integer) As Single
        ' The PDF branch ignores areaWidth, so it does not wrap at the column width as the printer
        ' branch does.
        If sendToPDF Then
            Return DirectCast(g, PdfSharp.Drawing.XGraphics).MeasureString(Text, GetFont(Font)).ToSizeF.Height
        Else
            Return DirectCast(g, Graphics).MeasureString(Text, Font, areaWidth).Height
        End If
    End Function

    Private Sub printDoc_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs)
        ' HasMorePages is a property passed ByRef, so Visual Basic copies PrintPage's final value
        ' back into the event arguments.
        PrintPage(e.Graphics, e.HasMorePages)
    End Sub

    Private Sub PrintPage(ByRef gfx As Object, ByRef HasMorePages As Boolean)
        Dim doPrint As Boolean = False
        ' Pages outside fromPage to toPage are still laid out, with y advanced by row heights but
        ' nothing drawn. This keeps the pagination of a full printout, so later pages start at the
        ' right row.
        CurrentPage += 1
        If CurrentPage >= fromPage AndAlso CurrentPage <= toPage Then doPrint = True
        Dim Section As clsSection, y As Single


        ' Declared Static so the header and footer heights found on page 1 carry over to every
        ' later page of the same pass.
        Static TopHeaderRowCount As Single
        Static BottomFooterRowCount As Single
        If CurrentPage = 1 Then
            TopHeaderRowCount = 0
            BottomFooterRowCount = 0
            'Determine how many rows to print at the top/bottom of each page (non-repeating sections are multiplied by the page number)
            'Also initialize any variables relating to multi-page reports (determining which section to start printing)
            For Each Section In sectionList
                Section.MeasurePrintArea(gfx)
                If Section.RepeatAllPages = enumRepeatAllPages.Header Then TopHeaderRowCount += Section.SectionHeight
                If Section.RepeatAllPages = enumRepeatAllPages.Footer Then BottomFooterRowCount += Section.SectionHeight
            Next
            ' The body starts at the first non-repeating section; if there is none, CurrentSection
            ' stays at the 0 set by SetupPrint.
            For cnt = 0 To sectionList.Count - 1
                If sectionList(cnt).RepeatAllPages = enumRepeatAllPages.None Then
                    CurrentSection = cnt : Exit For
                End If
            Next
        End If

        ' Header rows start at the top margin, and the body follows below them.
        y = m_PrintMargins.Top
        For cnt = 0 To sectionList.Count - 1
            Section = sectionList(cnt)
            If Section.RepeatAllPages = enumRepeatAllPages.Header Then
                ' Repeating headers restart at row -1 on each page and lay out all of their rows.
                Section.LastRowPrinted = -1
                Do While Section.LastRowPrinted < Section.RowCount - 1
                    If doPrint Then
                        Section.PrintRow(gfx, y)
                    Else
                        Section.LastRowPrinted += 1 : y += Section.rowHeights(Section.LastRowPrinted)
                    End If
                Loop
            End If
        Next

        HasMorePages = True

        Section = sectionList(CurrentSection)

        ' Rows are added while the next row still fits above the footers and bottom margin, and
        ' sections with one row or none always pass. For example, pageHeight 1100, bottom margin
        ' 40 and footers of 50 give a limit of 1010, so at y = 990 a row 25 high (ending at 1015)
        ' goes to the next page.
        Do While Section.RowCount <= 1 OrElse y + Section.rowHeights(Section.LastRowPrinted + 1) < pageHeight - BottomFooterRowCount - m_PrintMargins.Bottom

            If doPrint Then
                Section.PrintRow(gfx, y)
            Else
                Section.LastRowPrinted += 1 : y += Section.rowHeights(Section.LastRowPrinted)
            End If

            ' When a section is finished, the pass ends if no non-repeating section follows it or
            ' the page is past toPage. Otherwise the next section in the list starts from its
            ' first row.
            If Section.LastRowPrinted >= Section.RowCount - 1 Then

                Dim cntNonRepeating As Integer = 0
                For cntSection = CurrentSection + 1 To sectionList.Count - 1
                    If sectionList(cntSection).RepeatAllPages = enumRepeatAllPages.None Then cntNonRepeating += 1
                Next
                If cntNonRepeating = 0 OrElse CurrentPage > toPage Then
                    HasMorePages = False : Exit Do
                End If
                Section.LastRowPrinted = -1
                CurrentSection += 1
                Section = sectionList(CurrentSection)
                Section.LastRowPrinted = -1

            End If

        Loop
        ' Reaching toPage ends the pass even if rows remain.
        If CurrentPage >= toPage Then HasMorePages = False

        'Print repeating footers
        y = pageHeight - m_PrintMargins.Bottom - BottomFooterRowCount
        ' Footer rows start above the bottom margin by their total height, and each row moves y down by its height.
        For cnt = 0 To sectionList.Count - 1
            Section = sectionList(cnt)
            If Section.RepeatAllPages = enumRepeatAllPages.Footer Then
                ' Footers use the same page-range test as doPrint and restart at their first row
                ' on every page.
                Section.LastRowPrinted = -1
                Do While Section.LastRowPrinted < Section.RowCount - 1
                    If CurrentPage >= fromPage And CurrentPage <= toPage Then
                        Section.PrintRow(gfx, y)
                    Else
                        Section.LastRowPrinted += 1 : y += Section.rowHeights(Section.LastRowPrinted)
                    End If
                Loop
            End If
        Next
        ' After the last page, SetupPrint resets the counters and reloads the sections so a later
        ' preview, print or PDF pass begins at page 1.
        If Not HasMorePages Then
            SetupPrint()
        End If
    End Sub


    ''' <summary>
    ''' For PDF output, PdfFontResolver is installed and the GDI+ font is turned into an XFont with
    ''' the same name, size and style; printer output uses the font unchanged.
    ''' </summary>
    Private Function GetFont(ByVal Font As Font) As Object
        If sendToPDF Then
            PdfFontResolver.Install()
            Dim style As New PdfSharp.Drawing.XFont(Font.Name, Font.Size, Font.Style)
            Return style
        Else
            Return Font
        End If
    End Function


End Class
