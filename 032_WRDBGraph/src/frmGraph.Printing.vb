' Prints graph tabs and calibration reports onto pages laid out as a grid. It also saves graph
' groups to files and handles the graph menu and toolbar commands. mnuFilePrint_Click turns the
' print dialog's range into MinPageNum and MaxPageNum, sets CurrentPageNum and calls
' PrintDoc.Print. Print then raises PrintPage once per sheet; each call fills every cell of the
' active layout's grid and advances CurrentPageNum, so these fields are shared state across calls.
' A cell is drawn either from a ZedGraph pane switched to printer scaling, or from HTML rendered
' off screen and copied as a bitmap. Menu handlers use the clicked item's index as the enum value
' and keep the menu and toolbar dropdowns checked alike.
Option Explicit On

Imports System.IO
Imports System.Drawing.Printing
Imports WRDB.HTMLBuilder
Imports WRDB.IniFile
Imports ZedGraph

Partial Public Class frmGraph
    Inherits System.Windows.Forms.Form

#Region "Graph Printing"
    ''' <summary>
    ''' Called once per printed sheet. Page numbers come from CurrentPageNum and MaxPageNum, which
    ''' mnuFilePrint_Click sets before printing starts.
    ''' </summary>
    Private Sub PrintDoc_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintDoc.PrintPage
        Try
            'Page dimensions
            Dim pgSettings As PageSettings
            Dim pgWidth As Double
            pgSettings = PrintDoc.DefaultPageSettings
            ' PaperSize and Margins are in hundredths of an inch, so dividing by 100 gives inches.
            ' Landscape swaps which paper side counts as the width. Example: Letter paper (850 by
            ' 1100) in portrait with margins of 100 on each side gives 6.5 by 9 inches.
            pgWidth = (IIf(pgSettings.Landscape, pgSettings.PaperSize.Height, pgSettings.PaperSize.Width) - pgSettings.Margins.Left - pgSettings.Margins.Right) / 100
            Dim pgHeight As Double
            pgHeight = (IIf(pgSettings.Landscape, pgSettings.PaperSize.Width, pgSettings.PaperSize.Height) - pgSettings.Margins.Top - pgSettings.Margins.Bottom) / 100

            'Get layout definition
            Dim Layout As clsLayout = Nothing
            ' With no layout under the active name nothing is drawn, and HasMorePages keeps its
            ' default of False, so the job ends.
            If Layouts.TryGetValue(ActiveLayoutName, Layout) = False Then Exit Sub

            Dim RowColMargin As Double
            RowColMargin = Layout.RowColMargin

            For Row As Integer = 0 To Layout.NumRows - 1
                For Col As Integer = 0 To Layout.NumCols - 1
                    'Target dimensions for the pane
                    Dim BaseDimension As Double
                    Dim PrintWidth As Double
                    Dim PrintHeight As Double
                    Dim XOffset As Double
                    Dim YOffset As Double

                    ' The full page width is passed as BaseDimension, so every cell scales its
                    ' fonts and pens against the page width, not its own width.
                    BaseDimension = pgWidth
                    ' Each cell gets an equal share of the printable size after the gaps between
                    ' cells are taken off; RowColMargin is in inches. Example: 6.5 inches, 2
                    ' columns and a 0.5 margin give (6.5 - 0.5) / 2 = 3 inches per cell, and
                    ' column 1 starts at 3 + 0.5 = 3.5 inches.
                    PrintWidth = (pgWidth - RowColMargin * (Layout.NumCols - 1)) / Layout.NumCols
                    PrintHeight = (pgHeight - RowColMargin * (Layout.NumRows - 1)) / Layout.NumRows
                    XOffset = Col * PrintWidth + RowColMargin * Col
                    YOffset = Row * PrintHeight + RowColMargin * Row

                    ' In auto-assign mode each cell takes the next page number, which selects the
                    ' graph tab at index CurrentPageNum - 1. One sheet therefore uses NumRows *
                    ' NumCols page numbers.
                    If Layout.AutoAssign = True Then
                        'Graph the currently active tab.
                        PrintGraphPane(ActiveGraphTab(CurrentPageNum - 1), BaseDimension, PrintWidth, PrintHeight, XOffset, YOffset, e.Graphics)
                        CurrentPageNum += 1
                        ' After the last requested page is drawn, the remaining cells on this
                        ' sheet stay blank and printing stops.
                        If CurrentPageNum > MaxPageNum Then
                            e.HasMorePages = False
                            Exit Sub
                        End If
                    Else
                        ' A custom layout has one grid of cell entries per sheet, indexed (Col,
                        ' Row). Sheets past the end of PageContents draw nothing.
                        If CurrentPageNum <= Layout.PageContents.Count Then
                            'Graph custom specification
                            Dim CalibrationName As String = ""
                            Dim BranchID As String = ""
                            Dim StationID As String = ""
                            Dim PCode As String = ""
                            ' A cell whose entry is "None" is left blank.
                            If Layout.PageContents(CurrentPageNum - 1)(Col, Row) <> "None" Then
                                ' An entry that parses as a calibration string is printed as a
                                ' detailed HTML report for just that station and parameter code.
                                ' Any other entry is matched against tab captions.
                                If clsCalibration.TryParseCalibrationString(Layout.PageContents(CurrentPageNum - 1)(Col, Row), CalibrationName, BranchID, StationID, PCode) Then
                                    Dim CalReport As String = CalibrationTable(CalibrationName).Calibration.CreateReport(New List(Of String) From {StationID}, New List(Of String) From {PCode}, _
                                                                                                                 clsCalibration.enumReportStyle.Detailed, clsHTMLBuilder.enumFontSize.Y_Small)
                                    PrintGraphPane(CalReport, BaseDimension, PrintWidth, PrintHeight, XOffset, YOffset, e.Graphics)
                                Else
                                    ' The first tab whose caption equals the entry is printed. If
                                    ' no caption matches, the cell stays blank.
                                    For i As Integer = 0 To TabGraph.TabCount - 1
                                        If TabGraph.TabPages(i).Text = Layout.PageContents(CurrentPageNum - 1)(Col, Row) Then
                                            PrintGraphPane(ActiveGraphTab(i), BaseDimension, PrintWidth, PrintHeight, XOffset, YOffset, e.Graphics)
                                            Exit For
                                        End If
                                    Next
                                End If
                            End If
                        End If
                    End If
                Next
            Next

            ' In auto-assign mode CurrentPageNum was already advanced per cell. Custom layouts
            ' advance one page per sheet here. Example: with 3 sheets and all pages chosen, after
            ' sheet 3 CurrentPageNum becomes 4 and HasMorePages becomes False.
            If Layout.AutoAssign Then
                e.HasMorePages = CurrentPageNum <= MaxPageNum
            Else
                CurrentPageNum += 1
                e.HasMorePages = CurrentPageNum <= Layout.PageContents.Count And CurrentPageNum <= MaxPageNum
            End If
        Catch ex As Exception
            ' On an error, HasMorePages is left at its default of False, so the print job ends
            ' after this sheet.
            ErrorMsg("", ex)
        End Try
    End Sub

    ''' <summary>
    ''' Draws one graph tab into a cell. The ZedGraph control is switched to printer scaling and
    ''' sized to the cell in printer pixels, its pane image is drawn on the page, and the screen
    ''' settings are then restored.
    ''' </summary>
    Private Sub PrintGraphPane(ByVal GraphTab As clsGraphTab, ByVal BaseDimension As Double, ByVal PrintWidth As Double, ByVal PrintHeight As Double, ByVal XOffset As Double, ByVal YOffset As Double, ByVal g As Graphics)
        Dim ScreenDPI As Integer
        Using sg As Graphics = Me.CreateGraphics
            ScreenDPI = CInt(sg.DpiX)
        End Using
        ' The printer's dots per inch turn cell sizes in inches into control sizes in pixels.
        Dim PrinterDPI As Integer = CInt(g.DpiX)

        'Page dimensions
        Dim pgSettings As PageSettings = PrintDoc.DefaultPageSettings

        Dim Graph As clsGraphTab = GraphTab
        ' The control stays hidden while it is undocked and resized to the print size, and is
        ' shown again after it is docked back.
        Graph.Zed.Visible = False

        'Convert setting to printing
        Graph.Zed.GraphPane.IsFontsScaled = True
        Graph.Zed.GraphPane.IsPenWidthScaled = True
        Graph.Zed.GraphPane.Border.IsVisible = Layouts(ActiveLayoutName).DrawBorders
        Graph.Zed.Dock = DockStyle.None
        ' FontScaleFactor is saved and set to 1 so printed text follows BaseDimension only. It is
        ' put back after the image is drawn.
        Dim SaveScaleFactor As Double = Graph.GraphOptions.FontScaleFactor
        Graph.GraphOptions.FontScaleFactor = 1
        Graph.Zed.GraphPane.BaseDimension = CSng(BaseDimension)
        ' Example: a 3 by 4 inch cell on a 600 DPI printer gives an 1800 by 2400 pixel control.
        Graph.Zed.Width = CInt(PrintWidth * PrinterDPI)
        Graph.Zed.Height = CInt(PrintHeight * PrinterDPI)
        Graph.Zed.Refresh()

        Dim myimage As Image = Graph.Zed.GraphPane.GetImage(Graph.Zed.Width, Graph.Zed.Height, PrinterDPI)
        ' The drawing point is in hundredths of an inch, measured from the printable area's
        ' corner. It is the margin, minus the printer's hard offset, plus the cell offset in
        ' inches times 100. Example: left margin 100, PrintableArea.X 25 and XOffset 3.5 give x =
        ' 425.
        g.DrawImage(myimage, New Point(CInt(pgSettings.Margins.Left - pgSettings.PrintableArea.X + (XOffset * 100)), CInt(pgSettings.Margins.Top - pgSettings.PrintableArea.Y + (YOffset * 100))))
        myimage.Dispose()
        myimage = Nothing

        'Restore setting
        Graph.GraphOptions.FontScaleFactor = SaveScaleFactor
        ' This undoes each print setting made above. Dock Fill and unscaled fonts and pens let the
        ' on-screen graph resize with the window again; without this step it keeps the print size.
        Graph.Zed.Dock = DockStyle.Fill
        Graph.Zed.GraphPane.IsFontsScaled = False 'Enables auto resizing
        Graph.Zed.GraphPane.IsPenWidthScaled = False
        Graph.Zed.Visible = True

        Graph = Nothing
    End Sub

    ''' <summary>
    ''' Prints an HTML report into a cell. The report is loaded into an off-screen WebBrowser sized
    ''' to the cell at three times screen resolution. The browser is captured to a bitmap once
    ''' loading completes, and the bitmap is drawn at the cell position.
    ''' </summary>
    Private Sub PrintGraphPane(ByVal Html As String, ByVal BaseDimension As Double, ByVal PrintWidth As Double, ByVal PrintHeight As Double, ByVal XOffset As Double, ByVal YOffset As Double, ByVal g As Graphics)
        Dim ScreenDPI As Integer
        Using sg As Graphics = Me.CreateGraphics
            ScreenDPI = CInt(sg.DpiX)
        End Using
        Dim PrinterDPI As Integer = CInt(g.DpiX)

        'Page dimensions
        Dim pgSettings As PageSettings = PrintDoc.DefaultPageSettings

        Dim Browser As New WebBrowser
        Dim ZoomFactor As Double = 3
        ' Example: a 3 by 4 inch cell at 96 screen DPI with zoom 3 gives an 864 by 1152 pixel
        ' browser.
        Browser.ClientSize = New Size(CInt(PrintWidth * ScreenDPI * ZoomFactor), CInt(PrintHeight * ScreenDPI * ZoomFactor))
        Browser.ScrollBarsEnabled = False
        Browser.DocumentText = Html
        ' DocumentText loads asynchronously. Pumping messages until ReadyState is Complete lets
        ' the page finish rendering before it is captured.
        While Browser.ReadyState <> Windows.Forms.WebBrowserReadyState.Complete
            Application.DoEvents()
        End While

        Dim myimage As New Bitmap(Browser.ClientSize.Width, Browser.ClientSize.Height)
        ' Setting the bitmap resolution to screen DPI times the zoom makes DrawImage print it at
        ' the cell's physical size. Example: 864 pixels at 288 DPI prints as 3 inches, not 9.
        myimage.SetResolution(CSng(ScreenDPI * ZoomFactor), CSng(ScreenDPI * ZoomFactor))
        Browser.DrawToBitmap(myimage, New Rectangle(0, 0, Browser.ClientSize.Width, Browser.ClientSize.Height))
        g.DrawImage(myimage, New Point(CInt(pgSettings.Margins.Left - pgSettings.PrintableArea.X + (XOffset * 100)), CInt(pgSettings.Margins.Top - pgSettings.PrintableArea.Y + (YOffset * 100))))
        Browser.Dispose()
        myimage.Dispose()
        Browser = Nothing
    End Sub

    ''' <summary>
    ''' Optionally shows the layout dialog first. It then sets up a PrintDialog, turns the chosen
    ''' print range into MinPageNum and MaxPageNum, and starts printing.
    ''' </summary>
    Private Sub mnuFilePrint_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuFilePrint.Click
        Dim frmDlg As frmLayout
        Try
            'Bring up sub if nec.
            If GetSetting(REGAPP, "InfoMsgHidden", "Page Setup", CStr(False)) = False Then
                frmDlg = New frmLayout
                frmDlg.DefaultLayoutName = ActiveLayoutName
                frmDlg.chkHide.Visible = True
                frmDlg.btnClose.Text = "Print"
                If frmDlg.ShowDialog(Me) <> System.Windows.Forms.DialogResult.OK Then
                    frmDlg.Dispose()
                    Exit Sub
                End If
                frmDlg.Dispose()
                frmDlg = Nothing
            End If

            Dim dlg As New System.Windows.Forms.PrintDialog
            ' Choosing the current page or a page range is offered only in auto-assign mode or
            ' when a custom layout has more than one sheet.
            dlg.AllowCurrentPage = Layouts(ActiveLayoutName).AutoAssign Or Layouts(ActiveLayoutName).PageContents.Count > 1
            dlg.AllowSomePages = Layouts(ActiveLayoutName).AutoAssign Or Layouts(ActiveLayoutName).PageContents.Count > 1
            dlg.AllowSelection = False
            dlg.UseEXDialog = True
            dlg.Document = PrintDoc
            Dim Layout As clsLayout = Layouts(ActiveLayoutName)
            With dlg.Document.PrinterSettings()
                .FromPage = 1
                ' In auto-assign mode the page count is taken as TabCount - 1, and the preset
                ' range is all pages only when ApplyToAllTabs is set. A custom layout presets all
                ' pages when it has more than one sheet.
                If Layout.AutoAssign Then
                    'Graph the currently active tab.
                    .ToPage = CInt(GraphForm.TabGraph.TabCount - 1)
                    .PrintRange = CType(IIf(ApplyToAllTabs, PrintRange.AllPages, PrintRange.CurrentPage), PrintRange)
                Else
                    .ToPage = CInt(Layout.PageContents.Count)
                    .PrintRange = CType(IIf(.ToPage > 1, PrintRange.AllPages, PrintRange.CurrentPage), PrintRange)
                End If
            End With

            If dlg.ShowDialog(Me) = DialogResult.OK Then
                PrintDoc = dlg.Document
                With PrintDoc.PrinterSettings
                    ' AllPages covers every page. CurrentPage prints only the selected tab's
                    ' position, so with the third tab selected Min and Max are both 3. SomePages
                    ' uses the From and To values typed in the dialog.
                    Select Case .PrintRange
                        Case Drawing.Printing.PrintRange.AllPages
                            MinPageNum = 1
                            MaxPageNum = CInt(IIf(Layout.AutoAssign, CInt(TabGraph.TabCount - 1), _
                                                  CInt(Layout.PageContents.Count)))
                        Case Drawing.Printing.PrintRange.CurrentPage
                            MinPageNum = TabGraph.SelectedIndex + 1
                            MaxPageNum = MinPageNum
                        Case Drawing.Printing.PrintRange.SomePages
                            MinPageNum = .FromPage
                            MaxPageNum = .ToPage
                    End Select
                End With

                'Print the pages
                CurrentPageNum = MinPageNum
                ' CurrentPageNum is set to MinPageNum before Print because PrintPage starts from
                ' that value and advances it. The group file name becomes the document name shown
                ' in the print queue.
                PrintDoc.DocumentName = GroupFileName
                PrintDoc.Print()
            End If

            dlg.Dispose()
            dlg = Nothing
        Catch ex As Exception
            ErrorMsg("", ex)
        End Try
    End Sub

    ''' <summary>
    ''' Shows the layout dialog without the hide checkbox; its result is not used.
    ''' </summary>
    Private Sub mnuFilePrintSetup_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuFilePrintSetup.Click
        Dim dlg As New frmLayout
        dlg.DefaultLayoutName = ActiveLayoutName
        dlg.chkHide.Visible = False
        dlg.ShowDialog(Me)
        dlg.Dispose()
    End Sub
#End Region

#Region "Save and Restore Graph Groups"
    ''' <summary>
    ''' Without a group file name this runs Save As instead; otherwise the current group file is
    ''' written over.
    ''' </summary>
    Private Sub mnuFileSaveGroup_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuFileSaveGroup.Click
        If String.IsNullOrEmpty(GroupFileName) Then
            mnuFileSaveGroupAs.PerformClick()
            Exit Sub
        Else
            SaveSettings(GroupFileName, False, False)
        End If
    End Sub

    Private Sub mnuFileSaveGroupAs_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuFileSaveGroupAs.Click
        SaveAs()
    End Sub

    ''' <summary>
    ''' Returns True only when a file was chosen and written. The chosen folder is stored as
    ''' LastOpenDir for the next dialog, and the file is added to the recent-files list.
    ''' </summary>
    Private Function SaveAs() As Boolean
        Dim dlg As New SaveFileDialog
        dlg.AddExtension = True
        dlg.CheckPathExists = True
        dlg.DefaultExt = ".graph"
        dlg.InitialDirectory = GetSetting(REGAPP, "General", "LastOpenDir", AppDataPath)
        dlg.Filter = "Graph Settings File (*.graph)|*.graph"
        dlg.OverwritePrompt = True
        dlg.Title = "Save Graph Specifications"
        dlg.FileName = GroupFileName
        If dlg.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            If dlg.FileName = "" Then
                dlg.Dispose()
                Return False
            Else
                GroupFileName = dlg.FileName
                SaveSetting(REGAPP, "General", "LastOpenDir", IO.Path.GetDirectoryName(GroupFileName))
            End If
        Else
            dlg.Dispose()
            Return False
        End If
        dlg = Nothing

        'Save the group
        SaveSettings(GroupFileName, False, False)
        mru.AddFile(GroupFileName)
        ResetTitleBar()
        Return True
    End Function

    ''' <summary>
    ''' Returns True when the caller may go on, either after saving or after choosing not to save.
    ''' Returns False on Cancel or when Save As is abandoned.
    ''' </summary>
    Private Function PromptSave() As Boolean
        Try
            'don't prompt to save if there are no series
            If TabGraph.TabCount = 2 AndAlso ActiveGraphTab.Series.Count = 0 Then Return True

            ' Choosing Yes for a group without a file name runs SaveAs, so cancelling that file
            ' dialog also returns False.
            Select Case SaveChangesWarning(GroupFileName)
                Case Windows.Forms.DialogResult.Yes
                    If String.IsNullOrEmpty(GroupFileName) Then
                        Return SaveAs()
                    Else
                        SaveSettings(GroupFileName, False, False)
                        Return True
                    End If
                Case Windows.Forms.DialogResult.No
                    Return True
                Case Windows.Forms.DialogResult.Cancel
                    Return False
            End Select
        Catch ex As Exception
            ' After an error the function reaches its end and returns False, which callers treat
            ' the same as Cancel.
            ErrorMsg("", ex)
        End Try
    End Function
#End Region

#Region "Menu and Button Event Handlers"
    ''' <summary>
    ''' Profile graphs ask for a single display date and apply it to every series. Other graph types
    ''' open the date selection form.
    ''' </summary>
    Private Sub mnuGraphDateTime_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuGraphDateTime.Click
        'Set the date/time range
        Try
            With ActiveGraphTab()
                Dim AnimInfo As clsAnimationInfo = .AnimationInfo
                If .GraphType = enumGraphType.Profile Then
                    Dim DateString As String = ""
                    ' Repeats until the entry is empty or parses as a date. An empty entry keeps
                    ' the old date, but that date is still applied to the series below.
                    Do
                        DateString = InputBox("Enter the date and time at which you wish to display the profile data:", "Profile Date-Time", AnimInfo.DateTime.ToString(MyDateTimeFormat))
                    Loop Until DateString = "" Or IsDate(DateString)
                    If DateString <> "" Then AnimInfo.DateTime = CDate(DateString)
                    .SetSeriesDateTime(AnimInfo.DateTime, CType(-1, enumTimeWindow))
                Else
                    Dim dlg As New frmSelectDate
                    dlg.ShowDialog(Me)
                    dlg.Dispose()
                End If
            End With
        Catch ex As Exception
            ErrorMsg("", ex)
        End Try
    End Sub

    ''' <summary>
    ''' Applies only to histograms. The bin count is asked for, then every series is regenerated
    ''' with it and the graph is zoomed to the new data extents.
    ''' </summary>
    Private Sub mnuGraphIntervals_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuGraphIntervals.Click
        'Set the number of Intervals
        Try
            With ActiveGraphTab()
                Dim AnimInfo As clsAnimationInfo = .AnimationInfo
                If .GraphType = enumGraphType.Histogram Then
                    Dim numBins As String = CStr(AnimInfo.NumIntervals)
                    ' Repeats until the entry is empty or numeric. CInt rounds a decimal entry, so
                    ' "12.6" gives 13 bins.
                    Do
                        numBins = InputBox("Enter the number of histogram intervals (bins) you want to use:", "Histogram Intervals", CStr(AnimInfo.NumIntervals))
                    Loop Until numBins = "" Or IsNumeric(numBins)
                    If numBins <> "" Then
                        AnimInfo.NumIntervals = CInt(numBins)
                    End If
                    ' Every series on a histogram tab is iterated as clsSeriesHistogram, and its
                    ' data is rebuilt with the new bin count.
                    For Each C As clsSeriesHistogram In .Series
                        C.NumIntervals = AnimInfo.NumIntervals
                        C.GetData()
                    Next
                    ActiveGraphTab.ZoomExtents(Nothing, Nothing)
                    .Zed.AxisChange()
                    .Zed.Refresh()
                End If
            End With
        Catch ex As Exception
            ErrorMsg("", ex)
        End Try
    End Sub

    ''' <summary>
    ''' The clicked item's index is used directly as the profile X-plot value. Each long-profile
    ''' series takes that value and reloads its data.
    ''' </summary>
    Private Sub mnuGraphPlotVersus_DropDownItemClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles mnuGraphPlotVersus.DropDownItemClicked, tbPlotVersus.DropDownItemClicked
        Try
            Dim ItemIndex As Integer = CType(sender, ToolStripDropDownItem).DropDownItems.IndexOf(e.ClickedItem)
            With ActiveGraphTab()
                Dim BegRMile As Double
                For Each ser As clsSeriesLongProfile In .Series
                    ser.ProfXPlot = CType(ItemIndex, clsGraphTab.enumProfileXPlot)
                    ' If the stored value does not read back equal to the index, the handler
                    ' returns before any menus or axes are updated.
                    If ser.ProfXPlot <> ItemIndex Then Exit Sub
                    ser.GetData()
                    ' After the loop, BegRMile holds the first X value of the last series that has
                    ' points.
                    If ser.ZedCurve.Points.Count > 0 Then BegRMile = ser.ZedCurve.Points(0).X
                Next

                'Update settings
                CheckDropDownItem(mnuGraphPlotVersus, ItemIndex)
                CheckDropDownItem(tbPlotVersus, ItemIndex)
                .ProfileXPlot = CType(ItemIndex, clsGraphTab.enumProfileXPlot)

                'Update formatting
                mnuGraphRMileRange.Enabled = (.ProfileXPlot = clsGraphTab.enumProfileXPlot.RiverMile)
                tbRMileRange.Enabled = (.ProfileXPlot = clsGraphTab.enumProfileXPlot.RiverMile)

                ' Curves labelled "HIDDEN" get their first two points moved to BegRMile.
                For Each C As LineItem In .Zed.GraphPane.CurveList
                    If C.Label.Text = "HIDDEN" Then
                        C.Points(0).X = BegRMile
                        C.Points(1).X = BegRMile
                    End If
                Next

                'Update xaxis text.
                If clsAxis.AxisExtra(.Zed.GraphPane.XAxis.Tag).AutoTitle Then
                    ' Choose is 1-based, so ProfileXPlot 0 gives "River Mile" and 1 gives "Segment
                    ' Number". The title changes only when the axis has auto-title on.
                    .Zed.GraphPane.XAxis.Title.Text = CStr(Choose(CInt(.ProfileXPlot) + 1, "River Mile", "Segment Number"))
                End If

                ' Animation limits, menus and profile scales are reset before the axes are
                ' recalculated and the graph redrawn.
                ResetAnimationLimits()
                EnableMenus()
                EnableGraphMenus()
                .ResetProfileScales()
                .Zed.AxisChange()
                .Zed.Refresh()
            End With
        Catch ex As Exception
            ErrorMsg("", ex)
        End Try
    End Sub

    ''' <summary>
    ''' Fixes the X scale and keeps its upper end, moving the lower end to Max minus the chosen
    ''' range. Example: Max 50 with a range of 10 gives Min 40.
    ''' </summary>
    Private Sub mnuGraphRMileRange_DropDownItemClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles mnuGraphRMileRange.DropDownItemClicked, tbRMileRange.DropDownItemClicked
        Try
            Dim ItemIndex As Integer = CType(sender, ToolStripDropDownItem).DropDownItems.IndexOf(e.ClickedItem)
            With ActiveGraphTab().Zed.GraphPane.XAxis.Scale
                .MinAuto = False
                .MaxAuto = False
                .Min = .Max - RMRange(ItemIndex)
            End With

            CheckDropDownItem(mnuGraphRMileRange, ItemIndex)
            CheckDropDownItem(tbRMileRange, ItemIndex)
            ActiveGraphTab.Zed.GraphPane.AxisChange()
            ActiveGraphTab.Zed.Refresh()
        Catch ex As Exception
            ErrorMsg("", ex)
        End Try
    End Sub

    ''' <summary>
    ''' Fixes the X scale and keeps its lower end, moving the upper end to Min plus the chosen
    ''' range. Example: Min 100 with a range of 30 gives Max 130.
    ''' </summary>
    Private Sub mnuGraphTimeRange_DropDownItemClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles mnuGraphTimeRange.DropDownItemClicked, tbTimeRange.DropDownItemClicked
        Try
            Dim ItemIndex As Integer = CType(sender, ToolStripDropDownItem).DropDownItems.IndexOf(e.ClickedItem)
            With ActiveGraphTab.Zed.GraphPane.XAxis.Scale
                .MinAuto = False
                .MaxAuto = False
                .Max = .Min + TimeRange(ItemIndex)
            End With

            CheckDropDownItem(mnuGraphTimeRange, ItemIndex)
            CheckDropDownItem(tbTimeRange, ItemIndex)
            ActiveGraphTab.Zed.GraphPane.AxisChange()
            ActiveGraphTab.Zed.Refresh()
        Catch ex As Exception
            ErrorMsg("", ex)
        End Try
    End Sub

    ''' <summary>
    ''' The clicked index becomes the aggregation period. It is stored on the tab's animation info,
    ''' applied to all series, and checked on both menus.
    ''' </summary>
    Private Sub mnuGraphAggPeriod_DropDownItemClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles mnuGraphAggregationPeriod.DropDownItemClicked, tbAggregationPeriod.DropDownItemClicked
        Try
            With ActiveGraphTab.AnimationInfo
                .AggregationPeriod = CType(CType(sender, ToolStripDropDownItem).DropDownItems.IndexOf(e.ClickedItem), enumAggregationPeriod)
                ActiveGraphTab.SetSeriesAggregationPeriod(.AggregationPeriod)
                CheckDropDownItem(mnuGraphAggregationPeriod, CInt(.AggregationPeriod))
                CheckDropDownItem(tbAggregationPeriod, CInt(.AggregationPeriod))
                ActiveGraphTab.Zed.Refresh()
            End With
        Catch ex As Exception
            ErrorMsg("", ex)
        End Try
    End Sub

    ''' <summary>
    ''' Works like the aggregation period handler, then sets the animation time step from the
    ''' TimeWindow value for the chosen window.
    ''' </summary>
    Private Sub mnuGraphTimeWindow_DropDownItemClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles mnuGraphTimeWindow.DropDownItemClicked, tbTimeWindow.DropDownItemClicked
        Try
            With ActiveGraphTab.AnimationInfo
                .TimeWindow = CType(CType(sender, ToolStripDropDownItem).DropDownItems.IndexOf(e.ClickedItem), enumTimeWindow)
                ActiveGraphTab.SetSeriesTimeWindow(.TimeWindow)
                CheckDropDownItem(mnuGraphTimeWindow, CInt(.TimeWindow))
                CheckDropDownItem(tbTimeWindow, CInt(.TimeWindow))
                ActiveGraphTab.Zed.Refresh()
                SetAnimationTimeStep(CInt(TimeWindow(.TimeWindow)))
            End With
        Catch ex As Exception
            ErrorMsg("", ex)
        End Try
    End Sub

    ''' <summary>
    ''' The chosen type is stored in _GraphType. If the change goes ahead, the Manage tool is opened
    ''' through mnuToolsManage.
    ''' </summary>
    Private Sub mnuGraphType_DropDownItemClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles mnuGraphType.DropDownItemClicked, tbGraphType.DropDownItemClicked
        Dim GraphType As enumGraphType = CType(CType(sender, ToolStripDropDownItem).DropDownItems.IndexOf(e.ClickedItem), enumGraphType)
        _GraphType = GraphType
        If ChangeGraphType(GraphType) Then mnuToolsManage.PerformClick()
    End Sub

    ''' <summary>
    ''' Returns False when the user cancels or an error occurs. Otherwise the active tab's series
    ''' and curves are cleared and the tab is rebuilt for the new type. No confirmation is asked
    ''' when there are no series or ExpertMode is on.
    ''' </summary>
    Friend Function ChangeGraphType(ByVal GraphType As enumGraphType) As Boolean
        Try
            Dim GraphTab As clsGraphTab = ActiveGraphTab()
            'remove all existing series, if user confirms ok. 
            If GraphTab.Series.Count > 0 AndAlso ExpertMode = False AndAlso WarningMsg("Changing graph types will cause all existing series to be removed. Are you sure you want to continue?") = Windows.Forms.DialogResult.Cancel Then
                Return False
            End If

            GraphTab.Series.Clear()
            GraphTab.Zed.GraphPane.CurveList.Clear()

            GraphTab.GraphType = GraphType
            LoadSettings(CType(Nothing, WRDB.IniFile.clsIniFile))
            GraphTab.ResetYAxes()
            GraphTab.Zed.AxisChange()
            GraphTab.Zed.Refresh()

            'Remove standard title from plot
            GraphTab.Zed.GraphPane.Title.Text = ""

            'Update animation settings
            GraphTab.AnimationInfo.ToolbarVisible = False
            ' The animation toolbar is shown only for profile graphs.
            Select Case GraphTab.GraphType
                Case enumGraphType.Profile
                    GraphTab.AnimationInfo.ToolbarVisible = True
            End Select

            ' Menus are re-enabled for the new graph type before the graph type dropdowns are
            ' checked.
            EnableMenus()
            EnableGraphMenus()
            Application.DoEvents()

            'Update the menu caption
            CheckDropDownItem(mnuGraphType, CInt(GraphType))
            CheckDropDownItem(tbGraphType, CInt(GraphType))

            _IsModified = True
            Return True
        Catch ex As Exception
            ErrorMsg("", ex)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Both toolbar menu items are kept in step with whichever one was clicked. Setting Checked to
    ''' the value it already has raises no further CheckedChanged, so the two handlers settle. The
    ''' visibility is also stored on the active tab, and BMD series are checked when the toolbar is
    ''' shown.
    ''' </summary>
    Private Sub mnuToolbarAnim_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuToolbarAnim.CheckedChanged, mnuTbAnim.CheckedChanged
        mnuToolbarAnim.Checked = CType(sender, ToolStripMenuItem).Checked
        mnuTbAnim.Checked = CType(sender, ToolStripMenuItem).Checked
        tblAnim.Visible = mnuToolbarAnim.Checked
        If Not ActiveGraphTab() Is Nothing Then ActiveGraphTab.AnimationInfo.ToolbarVisible = mnuToolbarAnim.Checked
        If tblAnim.Visible Then CheckAnimationBMDSeries()
    End Sub

    ''' <summary>
    ''' Keeps both main-toolbar menu items in step and shows or hides the toolbar to match.
    ''' </summary>
    Private Sub mnuToolbarMain_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuToolbarMain.CheckedChanged, mnuTbMain.CheckedChanged
        mnuToolbarMain.Checked = CType(sender, ToolStripMenuItem).Checked
        mnuTbMain.Checked = CType(sender, ToolStripMenuItem).Checked
        tbMain.Visible = mnuToolbarMain.Checked
    End Sub
#End Region

End Class
