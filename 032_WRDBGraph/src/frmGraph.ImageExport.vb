' Exports graph tabs as images and handles the help menu and the drawing-object commands of the
' graph form. mnuFileImage_Click reads options from frmImage and settles on a layout and a page
' range. For each page it either builds a bitmap of exact print size, filling each layout cell
' through one of the two RenderGraphPane overloads (a ZedGraph tab or an HTML calibration report),
' or it exports the live ZedGraph control as it is. Each result goes to the clipboard, to a file,
' to another window (chosen through GetWindowHandle and pasted with a Ctrl+V keystroke), or into a
' document through MSWord.clsWord. The drawing handlers set draw state on the active tab, and the
' toolbar buttons forward to the matching menu items.
Option Explicit On

Imports ZedGraph
Imports WRDB.Graph.clsGraphTab
Imports HTMLBuilder.clsHTMLBuilder
Imports System.IO
Imports Microsoft.VisualBasic.Compatibility.VB6

Partial Public Class frmGraph
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The item's position in mnuHelp.DropDownItems picks the action, so reordering the menu
    ''' changes what each item does; any position not listed below gets the "not yet implemented"
    ''' warning.
    ''' </summary>
    Private Sub mnuHelp_Click(sender As System.Object, e As System.EventArgs) Handles mnuHelpAbout.Click, mnuHelpContents.Click, mnuHelpEMail.Click, mnuHelpUpdates.Click, mnuHelpWeb.Click, mnuHelpWhatsThis.Click
        Try

            Select Case mnuHelp.DropDownItems.IndexOf(DirectCast(sender, ToolStripItem))
                Case 0
                    ShowHelp(enumHelpManuals.Graph, enumHelpTopics.title_page)
                Case 1
                    WhatsThisMode(Me)
                Case 3
                    System.Diagnostics.Process.Start("http://www.software.example")
                Case 4
                    System.Diagnostics.Process.Start("mailto:support@software.example")
                Case 6
                    UpdatesInstalled(True)
                Case 7
                    Dim frmSplash As New frmAbout
                    frmSplash.ShowDialog(Me)
                    frmSplash.Dispose()
                Case Else
                    WarningMsg("This is not yet implemented.")

            End Select

        Catch ex As Exception
            ErrorMsg("", ex)
        End Try
    End Sub

    ''' <summary>
    ''' The export runs as one pass: collect options, resolve the layout, work out
    ''' startPage..endPage, then loop, handing off one composed bitmap or one tab per iteration.
    ''' </summary>
    Private Sub mnuFileImage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFileImage.Click
        Try
            ' Static, so the value lasts beyond this call; after the first page is handled, the
            ' one-time "graphics file" notice is not shown again.
            Static HasPrinted As Boolean = False
            Dim startPage As Integer
            Dim endPage As Integer
            Dim CopyWholeLayout As Boolean
            Dim UseExactSize As Boolean
            Dim Resolution As Integer
            Dim ImageFormat As frmImage.enumFormat
            Dim PrintWidth As Double
            Dim PrintHeight As Double
            Dim LayoutName As String = ""
            Dim Layout As clsLayout
            Dim fn As String = ""
            Dim baseFn As String = ""
            Dim PageCount As Integer = 0

            Dim frm As New frmImage
            frm.cboLayout.Text = ActiveLayoutName
            If frm.ShowDialog(GraphForm) = System.Windows.Forms.DialogResult.OK Then
                UseExactSize = frm.chkResize.Checked
                ' Val returns 0 for text that is not numeric; the check below rejects that only
                ' when exact sizing is on.
                Resolution = CInt(Val(frm.txtResolution.Text))
                ImageFormat = CType(frm.cboFormat.SelectedIndex, frmImage.enumFormat)
                ' The format, resolution and resize choices are stored before the size check, so
                ' values the check rejects are still remembered for the next export.
                SaveSetting(REGAPP, "SendToImage", "Resize", UseExactSize)
                SaveSetting(REGAPP, "SendToImage", "Resolution", Resolution)
                SaveSetting(REGAPP, "SendToImage", "Format", ImageFormat)
                PrintWidth = Val(frm.txtWidth.Text)
                PrintHeight = Val(frm.txtHeight.Text)
                If UseExactSize AndAlso (Resolution = 0 Or PrintWidth = 0 Or PrintHeight = 0) Then
                    WarningMsg("You must enter valid numbers for resolution, width, and height.")
                    frm.Dispose()
                    Exit Sub
                End If
                LayoutName = frm.cboLayout.Text
                CopyWholeLayout = frm.chkAllGraphs.Checked
                frm.Dispose()
            Else
                frm.Dispose()
                Exit Sub
            End If
            frm = Nothing

            Layout = Nothing
            ' A name beginning "(Single" gets a temporary one-cell auto-assign layout and leaves
            ' ActiveLayoutName as it was; RenderGraphPane still reads its border setting from
            ' Layouts(ActiveLayoutName).
            If LayoutName.StartsWith("(Single") Then
                Layout = New clsLayout("Temp")
                With Layout
                    .NumRows = 1
                    .NumCols = 1
                    .AutoAssign = True
                End With
            Else
                ' An unknown layout name ends the export with no message.
                If Not Layouts.TryGetValue(LayoutName, Layout) Then Exit Sub
                ActiveLayoutName = LayoutName
            End If

            If Layout.AutoAssign Then
                ' For auto-assign layouts, tabs fill cells in order: "whole layout" covers tab 0
                ' up to the second-to-last tab (5 tabs gives pages 0..3), otherwise the range
                ' starts at the selected tab.
                If CopyWholeLayout Then
                    startPage = 0
                    endPage = GraphForm.TabGraph.TabPages.Count - 2
                Else
                    startPage = GraphForm.TabGraph.SelectedIndex
                    endPage = startPage + Layout.PageContents.Count - 1
                End If
            Else
                ' Fixed layouts index PageContents directly, one page per entry.
                startPage = 0
                endPage = Layout.PageContents.Count - 1
            End If

            Dim PageNum As Integer
            ' -1 marks "no target window chosen yet", so the user is asked for a target once per
            ' export rather than once per page.
            Dim WindowHandle As IntPtr = -1
            Dim doc As MSWord.clsWord = Nothing

            PageNum = startPage
            Do While PageNum <= endPage
                If UseExactSize Then
                    ' Pixel size is inches times dots per inch, e.g. 6.5 by 9 at 300 gives a 1950
                    ' by 2700 bitmap; the white fill keeps empty cells blank.
                    Dim bmp As New Bitmap(CInt(PrintWidth * Resolution), CInt(PrintHeight * Resolution))
                    bmp.SetResolution(Resolution, Resolution)
                    Dim g As Graphics = Graphics.FromImage(bmp)
                    Using whiteBrush As New SolidBrush(Color.White)
                        g.FillRectangle(whiteBrush, New Rectangle(0, 0, bmp.Width, bmp.Height))
                    End Using

                    ' A single-cell auto-assign page is named after its tab; otherwise the name is
                    ' the layout name, a dash and the first non-empty cell entry, scanning row 0
                    ' left to right, then row 1 and so on.
                    If Layout.AutoAssign AndAlso Layout.NumCols = 1 AndAlso Layout.NumRows = 1 Then
                        fn = GraphForm.TabGraph.TabPages.Item(PageNum).Text
                    Else
                        fn = Layout.Name & "-"
                        Dim DeviceName As String = ""
                        ' Auto-assign layouts name every page from PageContents(0); fixed layouts
                        ' use the entry for the current page.
                        With Layout.PageContents(CType(IIf(Layout.AutoAssign, 0, PageNum), Integer))
                            For r As Integer = 0 To Layout.NumRows - 1
                                For c As Integer = 0 To Layout.NumCols - 1
                                    If Not String.IsNullOrEmpty(.Item(c, r)) And DeviceName = "" Then DeviceName = .Item(c, r)
                                Next
                            Next
                        End With
                        If DeviceName <> "" Then fn &= DeviceName
                    End If
                    ' Any character not allowed in a file name becomes an underscore, so
                    ' "Flow/Stage" becomes "Flow_Stage".
                    For Each invalidChar As Char In IO.Path.GetInvalidFileNameChars
                        If fn.Contains(CStr(invalidChar)) Then
                            fn = fn.Replace(CStr(invalidChar), "_")
                        End If
                    Next
                    ' The first page's name is kept for the closing expert-mode message and for
                    ' the file Explorer selects.
                    If PageNum = startPage Then baseFn = fn

                    For r As Integer = 0 To Layout.NumRows - 1
                        For c As Integer = 0 To Layout.NumCols - 1
                            Dim BaseDimension As Double = PrintWidth
                            ' Cells share the area left after the margins between them; width 8,
                            ' margin 0.5 and 2 columns give (8 - 0.5) / 2 = 3.75 per cell.
                            Dim bmpWidth As Double = (PrintWidth - (Layout.RowColMargin * (Layout.NumCols - 1))) / Layout.NumCols
                            Dim BmpHeight As Double = (PrintHeight - (Layout.RowColMargin * (Layout.NumRows - 1))) / Layout.NumRows
                            ' Offsets add one cell plus one margin per step, so column 1 starts at
                            ' 3.75 + 0.5 = 4.25 inches.
                            Dim XOff As Double = (c * bmpWidth) + (Layout.RowColMargin * c)
                            Dim YOff As Double = (r * BmpHeight) + (Layout.RowColMargin * r)

                            ' Auto-assign puts successive tabs into successive cells, so one
                            ' bitmap can hold several tabs; PageNum advances once per filled cell.
                            If Layout.AutoAssign Then
                                RenderGraphPane(ActiveGraphTab(PageNum), PrintWidth, bmpWidth, BmpHeight, XOff, YOff, Resolution, g)
                                PageNum += 1
                                ' This leaves only the column loop; the check after that loop
                                ' stops the row loop too, and the remaining cells stay white.
                                If PageNum > endPage Then Exit For
                            Else
                                Dim CalibrationName As String = ""
                                Dim BranchID As String = ""
                                Dim StationID As String = ""
                                Dim PCode As String = ""
                                ' A cell holding "None" stays blank. A calibration string is drawn
                                ' as an HTML report. Any other text is matched against the tab
                                ' captions, the first match is drawn, and no match leaves the cell
                                ' blank.
                                If Layout.PageContents.Item(PageNum).Item(c, r) <> "None" Then
                                    If clsCalibration.TryParseCalibrationString(Layout.PageContents.Item(PageNum).Item(c, r), CalibrationName, BranchID, StationID, PCode) Then
                                        Dim calContents As String = CalibrationTable(CalibrationName).Calibration.CreateReport(New List(Of String) From {StationID}, New List(Of String) From {PCode}, clsCalibration.enumReportStyle.Detailed, enumFontSize.Small)
                                        RenderGraphPane(calContents, BaseDimension, bmpWidth, BmpHeight, XOff, YOff, Resolution, g)
                                    Else
                                        For tabNum As Integer = 0 To TabGraph.TabCount - 1
                                            If TabGraph.TabPages.Item(tabNum).Text = Layout.PageContents(PageNum).Item(c, r) Then
                                                RenderGraphPane(ActiveGraphTab(tabNum), BaseDimension, bmpWidth, BmpHeight, XOff, YOff, Resolution, g)
                                                Exit For
                                            End If
                                        Next
                                    End If
                                End If
                            End If
                        Next
                        If PageNum > endPage Then Exit For
                    Next
                    g.Dispose()

                    PageCount += 1
                    ' PageNum skips this extra step only when both whole-layout and auto-assign
                    ' apply; in that case the cell loop has already moved it past the tabs it
                    ' drew.
                    If Not (CopyWholeLayout And Layout.AutoAssign) Then PageNum += 1
                    Select Case ImageFormat
                        Case frmImage.enumFormat.Metafile
                            ' If the metafile copy fails, the rest of the export stops.
                            If Not ClipboardMetafileHelper.CopyToClip(bmp) Then Exit Sub
                        Case frmImage.enumFormat.Bitmap
                            Clipboard.SetImage(bmp)
                        Case frmImage.enumFormat.File
                            Dim f As System.Drawing.Imaging.ImageFormat = Imaging.ImageFormat.Jpeg
                            ' The default target is the stored directory plus the page name, saved
                            ' as JPEG.
                            fn = GetSetting(REGAPP, "SendToImage", "Directory", AppDataPath) & "\" & fn & ".jpg"
                            ' In expert mode, pages after the first are saved under their
                            ' automatic names without a dialog. A name the save rejects with
                            ' NotSupportedException produces a warning, and the next page is still
                            ' processed.
                            If ExpertMode And PageCount > 1 Then
                                Try
                                    bmp.Save(fn, f)
                                Catch ex As NotSupportedException
                                    WarningMsg("The image filename was not valid ({0}); please rename the graph tabs to prevent illegal filenames from being used.", fn)
                                End Try
                            Else
                                Dim dlg As New SaveFileDialog
                                dlg.AddExtension = True
                                dlg.InitialDirectory = GetSetting(REGAPP, "SendToImage", "Directory", AppDataPath)
                                dlg.FileName = fn
                                dlg.Filter = "JPEG|*.jpg|BMP|*.bmp|GIF|*.gif|PNG|*.png|TIFF|*.tif"
                                dlg.FileName = fn
                                If dlg.ShowDialog(Me) = System.Windows.Forms.DialogResult.OK Then
                                    ' The extension of the chosen name decides the encoder; an
                                    ' extension not listed here keeps JPEG.
                                    Select Case Path.GetExtension(dlg.FileName).ToUpper
                                        Case Is = ".JPG"
                                            f = Imaging.ImageFormat.Jpeg
                                        Case Is = ".BMP"
                                            f = Imaging.ImageFormat.Bmp
                                        Case Is = ".GIF"
                                            f = Imaging.ImageFormat.Gif
                                        Case Is = ".PNG"
                                            f = Imaging.ImageFormat.Png
                                        Case Is = ".TIF"
                                            f = Imaging.ImageFormat.Tiff
                                    End Select
                                    fn = dlg.FileName
                                    bmp.Save(fn, f)
                                    ' The folder is remembered, so later pages and later exports
                                    ' default to the directory just used.
                                    SaveSetting(REGAPP, "SendToImage", "Directory", Path.GetDirectoryName(fn))
                                Else
                                    ' Cancelling the dialog abandons the remaining pages, not just
                                    ' this one.
                                    dlg.Dispose()
                                    bmp.Dispose()
                                    Exit Sub
                                End If
                                dlg.Dispose()
                                dlg = Nothing
                            End If
                        Case frmImage.enumFormat.Application
                            If WindowHandle = -1 Then
                                If Not GetWindowHandle(WindowHandle) Then
                                    Exit Sub
                                End If
                            End If
                            ' The image goes on the clipboard and the chosen window is brought
                            ' forward. The 200 ms pause lets that window become active before the
                            ' Ctrl+V keystroke is sent, so the paste lands in it.
                            Clipboard.SetImage(bmp)
                            SetForegroundWindow(WindowHandle)
                            Threading.Thread.Sleep(200)
                            SendKeys.Send("^v")
                        Case frmImage.enumFormat.Word
                            ' The target document is chosen once per export; declining the choice
                            ' ends the export.
                            If doc Is Nothing Then
                                doc = New MSWord.clsWord
                                If doc.SelectDocument = False Then Exit Sub
                            End If
                            ' Each page goes through a temporary JPEG that is inserted with the
                            ' caption "Graph Page n" and then deleted.
                            Dim desc As String = "Graph Page " & CStr(PageCount)
                            fn = CreateTempFile(desc & ".jpg")
                            bmp.Save(fn, Imaging.ImageFormat.Jpeg)
                            doc.InsertImage(fn, desc)
                            My.Computer.FileSystem.DeleteFile(fn)
                    End Select
                    bmp.Dispose()
                    bmp = Nothing
                Else
                    ' Without exact sizing, the tab's control is exported at its on-screen size,
                    ' one tab per iteration, with PageNum advancing by exactly one.
                    Dim zed As ZedGraph.ZedGraphControl = ActiveGraphTab(PageNum).Zed
                    Select Case ImageFormat
                        Case frmImage.enumFormat.Metafile
                            ClipboardMetafileHelper.CopyToClip(zed.GraphPane)
                        Case frmImage.enumFormat.Bitmap
                            zed.Copy(False)
                        Case frmImage.enumFormat.File
                            ' The control is hidden while it saves, then shown again.
                            zed.Visible = False
                            fn = GetSetting(REGAPP, "SendToImage", "Directory", AppDataPath) & "\" & GraphForm.TabGraph.TabPages.Item(PageNum).Text & ".jpg"
                            ' In expert mode, tabs after the first are written directly under
                            ' their tab caption. The first tab goes through the control's SaveAs
                            ' dialog, and the folder is stored only when that call returns a
                            ' non-empty name.
                            If ExpertMode And PageNum <> startPage Then
                                zed.GraphPane.GetImage().Save(fn, Imaging.ImageFormat.Jpeg)
                            Else
                                fn = zed.SaveAs(fn)
                                If fn <> "" Then SaveSetting(REGAPP, "SendToImage", "Directory", Path.GetDirectoryName(fn))
                            End If
                            zed.Visible = True
                        Case frmImage.enumFormat.Application
                            If WindowHandle = -1 Then
                                If Not GetWindowHandle(WindowHandle) Then
                                    Exit Sub
                                End If
                            End If
                            zed.Copy(False)
                            SetForegroundWindow(WindowHandle)
                            Threading.Thread.Sleep(200)
                            SendKeys.Send("^v")
                        Case frmImage.enumFormat.Word
                            If doc Is Nothing Then
                                doc = New MSWord.clsWord
                                If doc.SelectDocument = False Then Exit Sub
                            End If
                            Dim desc As String = zed.GraphPane.Title.Text
                            ' The title is made usable as a temporary file name, while the
                            ' unchanged title is still used as the caption.
                            Dim safeDesc As String = desc.Replace("\", "_").Replace("/", "_").Replace(":", "_").Replace("=", "_")
                            For Each invalidChar As Char In IO.Path.GetInvalidFileNameChars
                                safeDesc = safeDesc.Replace(CStr(invalidChar), "_")
                            Next
                            fn = CreateTempFile(safeDesc & ".jpg")
                            zed.GraphPane.GetImage().Save(fn, Imaging.ImageFormat.Jpeg)
                            doc.InsertImage(fn, desc)
                            My.Computer.FileSystem.DeleteFile(fn)
                    End Select
                    zed = Nothing
                    PageNum += 1
                End If

                ' After each page a notice may be shown. For files, the notice appears once,
                ' outside expert mode, and only after a save that produced a name. For clipboard
                ' formats, the message box appears only when more pages follow, which holds the
                ' loop until the user has pasted before the next copy replaces the clipboard.
                Select Case ImageFormat
                    Case frmImage.enumFormat.File
                        If fn <> "" And Not HasPrinted And Not ExpertMode Then
                            WarningMsg("The graph image has been send to the graphics file; " & _
                                IIf(UseExactSize, "if used so that it prints {0} inches wide and {1} inches high, fonts and symbols will be scaled properly.", "it is an exact replica of the image that appears on your screen.") & _
                                "\n\nThis message will not reappear this session.", PrintWidth, PrintHeight)
                        End If
                    Case frmImage.enumFormat.Metafile, frmImage.enumFormat.Bitmap
                        If PageNum - 1 < endPage Then
                            WarningMsg("The graph image has been send to the clipboard; " & _
                                IIf(UseExactSize, "if used so that it prints {0} inches wide and {1} inches high, fonts and symbols will be scaled properly.", "it is an exact replica of the image that appears on your screen.") & _
                                IIf(PageNum - 1 < endPage, "\n\nEach tab is being placed on the clipboard sequentially, replacing the prior clipboard contents. The graph has just been copied there.\n\nSwitch to your other application and paste this image at the desired location (hint: use Alt-Tab to switch applications, and Cntl-V to paste). Then return here and click OK or press the Enter key to proceed to the next graph tab.", "\n\nThe graph image has just been copied to the clipboard. Switch to your other application and paste this image at the desired location (hint: use Alt-Tab to switch applications, and Cntl-V to paste)."), PrintWidth, PrintHeight)
                        End If
                    Case frmImage.enumFormat.Application
                End Select
                ' Set after the first page of any format, which suppresses later file notices.
                HasPrinted = True
            Loop

            ' After an expert-mode file export, OK opens Explorer with the first saved file
            ' selected.
            If ImageFormat = frmImage.enumFormat.File AndAlso ExpertMode Then
                Dim targetPath As String = GetSetting(REGAPP, "SendToImage", "Directory", AppDataPath)
                Select Case WarningMsg("The image files have been automatically named and saved in the folder:\n\n{0}\n\nand given filenames like {1}\n\nDo you want to browse to that folder to view the files?\n\n\t\b Click 'OK' to open the containing folder\n\t\b Click 'Cancel' to continue without opening the folder", targetPath.Replace("\", "\\"), baseFn & ".jpg")
                    Case DialogResult.OK
                        System.Diagnostics.Process.Start("explorer.exe", "/select," & GetSetting(REGAPP, "SendToImage", "Directory", AppDataPath) & "\" & baseFn & ".jpg")
                    Case DialogResult.Cancel
                        'do nothing
                End Select
            End If

        Catch ex As Exception
            ErrorMsg("", ex)
        End Try
    End Sub

    ''' <summary>
    ''' Returns True and fills WindowHandle when the user picks a window; returns False on cancel or
    ''' when reading the handle throws.
    ''' </summary>
    Private Function GetWindowHandle(ByRef WindowHandle As IntPtr) As Boolean
        Dim frm As New frmSelect(False)
        frm.lstItems.Sorted = True
        For Each p As Process In Process.GetProcesses
            ' Only processes that have a main window title are listed, and any whose process name
            ' contains "WRDB" are left out, so the list is of other applications' windows.
            If p.MainWindowTitle <> "" And Not p.ProcessName.Contains("WRDB") Then
                frm.lstItems.Items.Add(p.MainWindowTitle)
            End If
        Next
        ' The last choice is preselected if it is still listed; otherwise the window of the first
        ' process named WINWORD, if any, is preselected.
        Dim lastApp As String = GetSetting(REGAPP, frm.Name, "SelectedApp", "")
        If frm.lstItems.Items.Contains(lastApp) Then
            frm.lstItems.Text = lastApp
        Else
            For Each p As Process In Process.GetProcesses
                If p.ProcessName = "WINWORD" Then
                    frm.lstItems.Text = p.MainWindowTitle
                    Exit For
                End If
            Next
        End If
        If frm.ShowDialog(Me) = System.Windows.Forms.DialogResult.OK Then
            For Each p As Process In Process.GetProcesses
                ' Processes are matched by window title, so the first process with an identical
                ' title is the one used.
                If p.MainWindowTitle = frm.lstItems.Text Then
                    Try
                        WindowHandle = p.MainWindowHandle
                        SaveSetting(REGAPP, frm.Name, "SelectedApp", frm.lstItems.Text)
                        Return True
                    Catch ex As Exception
                        WarningMsg("Cannot paste images to this application")
                        Return False
                    End Try
                End If
            Next
        Else
            Return False
        End If
        frm = Nothing
    End Function

    ''' <summary>
    ''' Draws one tab into the target graphics at a cell's size and offset, then puts the control
    ''' back for screen use. Any state it changes here is restored before it returns.
    ''' </summary>
    Private Sub RenderGraphPane(ByVal GraphTab As clsGraphTab, ByVal BaseDimension As Double, ByVal PrintWidth As Double, ByVal PrintHeight As Double, ByVal XOffset As Double, ByVal YOffset As Double, ByVal Resolution As Integer, ByVal g As Graphics)
        With GraphTab
            Dim BaseResolution As Integer
            Using zedGraphics As Graphics = .Zed.CreateGraphics
                BaseResolution = CInt(zedGraphics.DpiX)
            End Using
            ' The control stays hidden while it is undocked and resized, so the visible tab never
            ' shows the temporary size.
            .Zed.Visible = False
            .Zed.GraphPane.IsFontsScaled = True
            .Zed.GraphPane.IsPenWidthScaled = True
            ' The current border setting is saved so the layout's border choice applies only to
            ' this rendering.
            Dim BorderState As Boolean = .Zed.GraphPane.Border.IsVisible
            .Zed.GraphPane.Border.IsVisible = Layouts(ActiveLayoutName).DrawBorders
            .Zed.Dock = DockStyle.None
            ' The tab's own font scale is set to 1 for the render and restored afterwards, so the
            ' printed fonts depend only on BaseDimension and the cell size.
            Dim fontScale As Double = .GraphOptions.FontScaleFactor
            .GraphOptions.FontScaleFactor = 1
            .Zed.GraphPane.BaseDimension = CSng(BaseDimension)
            ' The control takes the cell's pixel size, e.g. 3.75 inches at 300 dpi gives 1125
            ' pixels. The image is drawn at XOffset times Resolution, so 4.25 inches gives x =
            ' 1275.
            .Zed.Width = CInt(PrintWidth * Resolution)
            .Zed.Height = CInt(PrintHeight * Resolution)
            .Zed.Refresh()
            Dim bmp As Image = .Zed.GraphPane.GetImage(.Zed.Width, .Zed.Height, Resolution)
            g.DrawImage(bmp, New Point(CInt(XOffset * Resolution), CInt(YOffset * Resolution)))
            .GraphOptions.FontScaleFactor = fontScale
            .Zed.Dock = DockStyle.Fill
            .Zed.GraphPane.IsFontsScaled = False
            .Zed.GraphPane.IsPenWidthScaled = False
            .Zed.Visible = True
            .Zed.GraphPane.Border.IsVisible = BorderState
            bmp.Dispose()
            bmp = Nothing
        End With
    End Sub

    ''' <summary>
    ''' Renders HTML in an off-screen WebBrowser at a high pixel density and draws the result into
    ''' the cell. Because the bitmap carries its own dpi, DrawImage scales it to the cell's physical
    ''' size.
    ''' </summary>
    Private Sub RenderGraphPane(ByVal Html As String, ByVal BaseDimension As Double, ByVal PrintWidth As Double, ByVal PrintHeight As Double, ByVal XOffset As Double, ByVal YOffset As Double, ByVal Resolution As Integer, ByVal g As Graphics)
        Dim BaseResolution As Integer
        Using sg As Graphics = Me.CreateGraphics
            BaseResolution = CInt(sg.DpiX)
        End Using
        Dim wb As New Windows.Forms.WebBrowser
        ' With Resolution 300 the factor is 6; at a 96-dpi screen a 3.75-inch cell becomes 3.75 *
        ' 96 * 6 = 2160 pixels wide.
        Dim ResolutionFactor As Double = 1800 / Resolution
        wb.ClientSize = New Size(CInt(PrintWidth * BaseResolution * ResolutionFactor), CInt(PrintHeight * BaseResolution * ResolutionFactor))
        wb.ScrollBarsEnabled = False
        wb.DocumentText = Html
        ' DocumentText loads asynchronously, so messages are pumped until loading completes;
        ' capturing earlier could give an empty page.
        Do Until wb.ReadyState = WebBrowserReadyState.Complete
            Application.DoEvents()
        Loop
        Dim bmp As New Bitmap(wb.ClientSize.Width, wb.ClientSize.Height)
        ' 2160 pixels at 576 dpi is 3.75 inches, which DrawImage maps back to 1125 pixels in the
        ' 300-dpi target.
        bmp.SetResolution(CSng(BaseResolution * ResolutionFactor), CSng(BaseResolution * ResolutionFactor))
        wb.DrawToBitmap(bmp, New Rectangle(0, 0, wb.ClientSize.Width, wb.ClientSize.Height))
        g.DrawImage(bmp, New Point(CInt(XOffset * Resolution), CInt(YOffset * Resolution)))
        wb.Dispose()
        bmp.Dispose()
        wb = Nothing
    End Sub

    ''' <summary>
    ''' Puts the active tab into first-point drawing mode for the chosen shape. Zoom is turned off
    ''' so the next clicks place the shape instead of zooming.
    ''' </summary>
    Private Sub mnuDraw_Click(sender As System.Object, e As System.EventArgs) Handles mnuDrawArrow.Click, mnuDrawLine.Click, mnuDrawBox.Click, mnuDrawEllipse.Click, mnuDrawTextbox.Click
        frmInfoMsg.ShowInfoMsg("Draw Object", "These menu items are used to place drawing objects on your graph using the most recent color and line width specified. These objects are anchored to the position on the screen and do not move as you zoom and pan. If you want to delete or edit an existing drawing object, hover over the desired object, right click, and select Edit Drawing Object.")
        With ActiveGraphTab()
            .DrawMode = enumDrawMode.FirstPoint
            .Zed.Cursor = Cursors.SizeAll
            .Zed.IsEnableZoom = False
            If sender Is mnuDrawArrow Then
                .DrawType = enumDrawType.Arrow
            ElseIf sender Is mnuDrawLine Then
                .DrawType = enumDrawType.Line
            ElseIf sender Is mnuDrawBox Then
                .DrawType = enumDrawType.Box
            ElseIf sender Is mnuDrawEllipse Then
                .DrawType = enumDrawType.Ellipse
            ElseIf sender Is mnuDrawTextbox Then
                .DrawType = enumDrawType.Textbox
            End If
        End With
        ' Marks the form as changed.
        _IsModified = True
    End Sub

    ''' <summary>
    ''' The dialog opens on the current draw color; cancelling leaves the color as it was.
    ''' </summary>
    Private Sub mnuDrawColor_Click(sender As System.Object, e As System.EventArgs) Handles mnuDrawColor.Click
        Dim selectColor As New ColorDialog
        selectColor.Color = ActiveGraphTab.DrawColor
        If selectColor.ShowDialog(Me) = System.Windows.Forms.DialogResult.OK Then
            ActiveGraphTab.DrawColor = selectColor.Color
        End If
        selectColor.Dispose()
        selectColor = Nothing
    End Sub

    Private Sub mnuDrawWidth_Click(sender As System.Object, e As System.EventArgs) Handles mnuDrawWidth.Click
        Dim Size As String = InputBox("Enter desired width of lines in points:", "Set Line Width", CStr(ActiveGraphTab.DrawWidth))
        ' Text that is not numeric is ignored; CInt rounds, so "2.6" becomes 3.
        If IsNumeric(Size) Then ActiveGraphTab.DrawWidth = CInt(Val(Size))
    End Sub

    Private Sub mnuDraw2_Click(sender As System.Object, e As System.EventArgs) Handles mnuDrawHideAll.Click, mnuDrawShowAll.Click, mnuDrawDeleteAll.Click
        Dim gp As GraphPane = ActiveGraphTab.Zed.GraphPane
        If sender Is mnuDrawDeleteAll Then
            ' Walking backwards keeps RemoveAt from shifting items that have not been visited.
            ' Only untagged objects are removed, so tagged objects survive "delete all".
            For i As Integer = gp.GraphObjList.Count - 1 To 0 Step -1
                If gp.GraphObjList.Item(i).Tag Is Nothing Then gp.GraphObjList.RemoveAt(i)
            Next
        Else
            For Each obj As ZedGraph.GraphObj In gp.GraphObjList
                ' Show and hide apply to every object in the list, tagged or not.
                obj.IsVisible = sender Is mnuDrawShowAll
            Next
        End If
        gp = Nothing
        ActiveGraphTab.Zed.Refresh()
    End Sub

    ''' <summary>
    ''' Each toolbar button fires its menu item's click, so the toolbar and the menu share one code
    ''' path.
    ''' </summary>
    Private Sub tbDraw_Click(sender As System.Object, e As System.EventArgs) Handles tbDrawArrow.Click, tbDrawBox.Click, tbDrawColor.Click, tbDrawDeleteAll.Click, tbDrawEllipse.Click, tbDrawHideAll.Click, tbDrawLine.Click, tbDrawShowAll.Click, tbDrawTextbox.Click, tbDrawWidth.Click
        If sender Is tbDrawArrow Then mnuDrawArrow.PerformClick() : Exit Sub
        If sender Is tbDrawLine Then mnuDrawLine.PerformClick() : Exit Sub
        If sender Is tbDrawBox Then mnuDrawBox.PerformClick() : Exit Sub
        If sender Is tbDrawEllipse Then mnuDrawEllipse.PerformClick() : Exit Sub
        If sender Is tbDrawTextbox Then mnuDrawTextbox.PerformClick() : Exit Sub
        If sender Is tbDrawDeleteAll Then mnuDrawDeleteAll.PerformClick() : Exit Sub
        If sender Is tbDrawShowAll Then mnuDrawShowAll.PerformClick() : Exit Sub
        If sender Is tbDrawHideAll Then mnuDrawHideAll.PerformClick() : Exit Sub
        If sender Is tbDrawColor Then mnuDrawColor.PerformClick() : Exit Sub
        If sender Is tbDrawWidth Then mnuDrawWidth.PerformClick() : Exit Sub
    End Sub

End Class
