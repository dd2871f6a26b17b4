' Wraps an EPPlus package to build, read and save .xlsx workbooks for WinForms data. A
' DataGridView or DataTable is written to the current worksheet, and a ZedGraph pane becomes a
' data worksheet plus a scatter chart sheet. Cell ranges, named tables, clipboard text or
' tab-separated files are read in. The Book, Sheet, ChartSheet and Chart fields are shared state:
' Create or Open must run first to set Book and Sheet, the export and import methods then work
' through them, and Save, SaveAs or SaveAsText write the result out. Long loops raise
' ProgressChanged and poll the public Cancel field, which most of them reset at their start, and
' most failures go to ErrorMsg rather than being thrown.
Imports Ookii.Dialogs.WinForms

Public Class clsExcel

    Const TempCaption As String = "WRDB EXCEL"
    ''' <summary>
    ''' ZedGraph 5.2.1 has no probability axis type. A value outside its AxisType enumeration stands
    ''' in, so the probability branches of ExportZedChart match no axis of that version.
    ''' </summary>
    Const ProbabilityAxis As ZedGraph.AxisType = CType(-1, ZedGraph.AxisType)
    ' different API calls needed to turn off instance of EXCEL if closing form does not
    ' close instance of EXCEL.

    Public Declare Function EndTask Lib "user32.dll" (ByVal hWnd As IntPtr) As Integer
    ''' <summary>
    ''' The Alias binds to the ANSI entry point, so the caption is marshalled as an ANSI string;
    ''' passing Nothing for the class name matches a window of any class.
    ''' </summary>
    Public Declare Function FindWindow Lib "user32.dll" Alias "FindWindowA" (ByVal lpClassName As String, ByVal lpWindowName As String) As IntPtr
    ''' <summary>
    ''' Writes the owning process id into lpdwProcessId through ByRef; EnsureProcessKilled treats 0
    ''' there as having no process to look up.
    ''' </summary>
    Public Declare Function GetWindowThreadProcessId Lib "user32.dll" (ByVal hWnd As IntPtr, ByRef lpdwProcessId As Integer) As Integer
    ''' <summary>
    ''' EnsureProcessKilled calls this with 0 to clear the thread's last-error code before its
    ''' window lookup.
    ''' </summary>
    Public Declare Function SetLastError Lib "kernel32.dll" (ByVal dwErrCode As Integer) As IntPtr

    ''' <summary>
    ''' Raised with a percentage as the export and import loops advance; the Finally blocks of
    ''' ExportDataGridView, ExportDataTable and both ImportDataTable overloads raise 100 even after
    ''' a failure or cancel.
    ''' </summary>
    Public Event ProgressChanged(sender As Object, Percent As Integer)
    ''' <summary>
    ''' Public so a form can set it while a loop runs: the loops test it after each column, curve or
    ''' axis and stop early with a False result, and ExportZedChart yields with DoEvents so UI
    ''' handlers get the chance to set it.
    ''' </summary>
    Public Cancel As Boolean

    ''' <summary>
    ''' Each of these characters in a sheet name is replaced with an underscore by AddSheet.
    ''' </summary>
    Friend Const InvalidExcelChars As String = ":\/?[]"
    ''' <summary>
    ''' The EPPlus package that owns the workbook; created in New, loaded by Open, written by Save
    ''' and SaveAs, disposed by Close.
    ''' </summary>
    Dim App As OfficeOpenXml.ExcelPackage
    ''' <summary>
    ''' Nothing until Create or Open runs; almost every method dereferences it, so one of those must
    ''' come first.
    ''' </summary>
    Dim Book As OfficeOpenXml.ExcelWorkbook
    ''' <summary>
    ''' The current worksheet that the export, import, paste and CSV methods write to or read from;
    ''' AddSheet, Create, Open and several Export/Import methods reassign it.
    ''' </summary>
    Dim Sheet As OfficeOpenXml.ExcelWorksheet
    Dim ChartSheet As OfficeOpenXml.ExcelChartsheet
    ''' <summary>
    ''' Set by AddChart; ExportZedChart adds one chart type per curve to this chart's plot area and
    ''' styles its axes, title and legend.
    ''' </summary>
    Dim Chart As OfficeOpenXml.Drawing.Chart.ExcelScatterChart
    ''' <summary>
    ''' Path used by Save and SaveAs; while it is empty, both ask for a path with a dialog first.
    ''' </summary>
    Dim mFileName As String

    ''' <summary>
    ''' Only the package is created here; Book and Sheet stay Nothing until Create or Open. A
    ''' failure is reported through ErrorMsg rather than thrown, leaving App as Nothing.
    ''' </summary>
    Sub New()

        Try
            App = New OfficeOpenXml.ExcelPackage
        Catch ex As Exception
            ErrorMsg("", ex)
        End Try

    End Sub

    ''' <summary>
    ''' Any failure is rethrown to the caller, unlike the other methods, which report through
    ''' ErrorMsg. mFileName is set before loading, so it holds the path even when the load fails.
    ''' </summary>
    Sub Open(FileName As String)

        Try
            mFileName = FileName
            ' Using closes the stream once Load has read it; FileMode.Open throws when the file
            ' does not exist.
            Using fs As New IO.FileStream(FileName, IO.FileMode.Open)
                App.Load(fs)
            End Using
            Book = App.Workbook
            ' Open always makes the first worksheet current; worksheets are indexed from 1
            ' throughout this class.
            Sheet = Book.Worksheets(1)
        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Deletes any existing file at NewFileName at once, before anything is saved, then adds a
    ''' first worksheet through AddSheet, which sanitises the name and makes it the current Sheet.
    ''' </summary>
    Sub Create(NewFileName As String, NewSheetName As String)

        Try
            mFileName = NewFileName
            If My.Computer.FileSystem.FileExists(mFileName) Then
                My.Computer.FileSystem.DeleteFile(mFileName)
            End If
            Book = App.Workbook
            AddSheet(NewSheetName)
        Catch ex As Exception
            ErrorMsg("", ex)
        End Try

    End Sub
    ''' <summary>
    ''' Untitled workbook: mFileName is cleared so a later Save or SaveAs asks for a path, and a
    ''' sheet named Sheet1 becomes current.
    ''' </summary>
    Sub Create()

        Try
            mFileName = ""
            Book = App.Workbook
            Sheet = Book.Worksheets.Add("Sheet1")
        Catch ex As Exception
            ErrorMsg("", ex)
        End Try

    End Sub
    ReadOnly Property FileName As String
        Get
            Return mFileName
        End Get
    End Property
    ''' <summary>
    ''' With no path yet, asks for one, waits while the file is in use, deletes any old file, stamps
    ''' author and comment, saves, and opens the file with its associated program. With a path
    ''' already set it only saves, without any of those steps.
    ''' </summary>
    Sub Save()

        Try

            If mFileName = "" Then

                ' get workbook name
                Dim FileDialog As New SaveFileDialog
                With FileDialog
                    .DefaultExt = "xlsx"
                    .CheckFileExists = False
                    .SupportMultiDottedExtensions = False
                    .Filter = "Excel Workbook|*.xlsx"
                    .AddExtension = True
                    .ValidateNames = True
                End With
                ' Cancelling the dialog leaves mFileName empty, so the next Save asks again.
                If FileDialog.ShowDialog = DialogResult.Cancel Then Exit Sub
                mFileName = FileDialog.FileName
                ' Repeats until IsFileOpen reports the file free; a Cancel answer aborts the save
                ' but leaves mFileName set to the chosen path, so the next Save writes there
                ' without asking.
                Do While IsFileOpen(mFileName)
                    If WarningMsg(String.Format("The file {0} is currently is use.", mFileName.Replace("\", "\\")), "", Nothing, True, "WRDB Warning") =
                            DialogResult.Cancel Then Exit Sub
                Loop
                FileDialog = Nothing

                ' delete file if it already exists
                If My.Computer.FileSystem.FileExists(mFileName) Then
                    My.Computer.FileSystem.DeleteFile(mFileName)
                End If

                ' Author and comment are set only on this first save of an untitled book; later
                ' calls take the Else branch and leave them as they are.
                With Book.Properties
                    .Author = GetUserName()
                    .Comments = "Exported from WRDB"
                End With
                App.SaveAs(New IO.FileInfo(mFileName))

                ' Process.Start with a document path opens it in whatever program the shell
                ' associates with .xlsx.
                Process.Start(mFileName)

            Else

                App.SaveAs(New IO.FileInfo(mFileName))

            End If

        Catch ex As Exception
            ErrorMsg("", ex)
        End Try

    End Sub

    ''' <summary>
    ''' Saves to Filename without changing mFileName, then opens the file. The existing file is
    ''' deleted before the in-use loop runs; if DeleteFile throws, the Catch reports it and nothing
    ''' is saved.
    ''' </summary>
    Sub Save(Filename As String)

        Try
            ' delete file if it already exists
            If My.Computer.FileSystem.FileExists(Filename) Then
                My.Computer.FileSystem.DeleteFile(Filename)
            End If

            With Book.Properties
                .Author = GetUserName()
                .Comments = "Exported from WRDB"
            End With
            Do While IsFileOpen(Filename)
                If WarningMsg(String.Format("The file {0} is currently is use.", Filename.Replace("\", "\\")), "", Nothing, True, "WRDB Warning") =
                        DialogResult.Cancel Then Exit Sub
            Loop
            App.SaveAs(New IO.FileInfo(Filename))

            Process.Start(Filename)

        Catch ex As Exception
            ErrorMsg("", ex)
        End Try

    End Sub

    ''' <summary>
    ''' Same steps as Save(), except that DefaultFilename seeds the dialog's file name; once
    ''' mFileName is set, no dialog is shown and the book is written back to that path.
    ''' </summary>
    Sub SaveAs(Optional DefaultFilename As String = "")   ' new file name

        Try
            If mFileName = "" Then

                ' get workbook name
                Dim FileDialog As New SaveFileDialog
                With FileDialog
                    .DefaultExt = "xlsx"
                    .CheckFileExists = False
                    .SupportMultiDottedExtensions = False
                    .Filter = "Excel Workbook|*.xlsx"
                    .AddExtension = True
                    .ValidateNames = True
                    .FileName = DefaultFilename
                End With
                If FileDialog.ShowDialog = DialogResult.Cancel Then Exit Sub
                mFileName = FileDialog.FileName
                Do While IsFileOpen(mFileName)
                    If WarningMsg(String.Format("The file {0} is currently is use.", mFileName.Replace("\", "\\")), "", Nothing, True, "WRDB Warning") =
                            DialogResult.Cancel Then Exit Sub
                Loop
                FileDialog = Nothing

                ' delete file if it already exists
                If My.Computer.FileSystem.FileExists(mFileName) Then
                    My.Computer.FileSystem.DeleteFile(mFileName)
                End If

                With Book.Properties
                    .Author = GetUserName()
                    .Comments = "Exported from WRDB"
                End With
                App.SaveAs(New IO.FileInfo(mFileName))

                Process.Start(mFileName)

            Else

                App.SaveAs(New IO.FileInfo(mFileName))

            End If

        Catch ex As Exception
            ErrorMsg("", ex)
        End Try

    End Sub

    ''' <summary>
    ''' Each of the InvalidExcelChars becomes an underscore, so "Flow/Stage: A" becomes "Flow_Stage_
    ''' A", and the new sheet becomes Sheet. If Add throws, for example for a name already in the
    ''' book, the error goes to ErrorMsg and Sheet keeps its previous value.
    ''' </summary>
    Sub AddSheet(SheetName As String)

        Try
            For I As Integer = 0 To InvalidExcelChars.Length - 1
                SheetName = SheetName.Replace(InvalidExcelChars(I), "_")
            Next
            ' Min keeps Substring inside the string: a 10-character name stays whole, while a
            ' 40-character one keeps its first 31.
            SheetName = SheetName.Substring(0, Min(SheetName.Length, 31))
            Sheet = Book.Worksheets.Add(SheetName)
        Catch ex As Exception
            ErrorMsg("", ex)
        End Try

    End Sub

    ''' <summary>
    ''' Adds a separate chart sheet holding an XY scatter chart with lines and stores both the sheet
    ''' and its chart. Unlike AddSheet, only the 31-character cut is applied here, not the character
    ''' replacement.
    ''' </summary>
    Sub AddChart(ChartName As String)

        Try
            ChartName = ChartName.Substring(0, Min(ChartName.Length, 31))
            ChartSheet = Book.Worksheets.AddChart(ChartName, OfficeOpenXml.Drawing.Chart.eChartType.XYScatterLines)
            ' The cast holds because the sheet was created with an XY scatter type; ExportZedChart
            ' relies on Chart being set here.
            Chart = CType(ChartSheet.Chart, OfficeOpenXml.Drawing.Chart.ExcelScatterChart)
        Catch ex As Exception
            ErrorMsg("", ex)
        End Try

    End Sub

    ''' <summary>
    ''' Rebuilds the book from the graph pane in three passes: curve points into a data sheet, one
    ''' scatter series per visible curve on a new chart sheet, then axis, title, border and legend
    ''' settings. Returns False on an error or when Cancel was set, since Exit Function leaves the
    ''' default False. FontScaleFactor divides every ZedGraph font size, so a 14-point title with a
    ''' factor of 1.4 comes out at 10 points.
    ''' </summary>
    Function ExportZedChart(Zed As ZedGraph.ZedGraphControl, FontScaleFactor As Double, Optional SheetNamePrefix$ = "") As Boolean

        Try

            ' Reset so a Cancel left over from an earlier run does not stop this one at the first
            ' check.
            Cancel = False

            ' access ZedGraph
            With Zed.GraphPane

                ' create worksheet
                If Book.Worksheets.Count > 0 Then Book.Worksheets.Delete(1)
                ' The first worksheet, such as the one made by Create, was just deleted, so the
                ' data sheet takes its place; a prefix of "Site 1" gives the names "Site 1 Data"
                ' and "Site 1 Chart".
                AddSheet(SheetNamePrefix & IIf(SheetNamePrefix = "", "", " ") & "Data")

                ' transfer data to worksheet
                Dim RightY = False, MultipleLeftY = False
                ' Pre-scan of curves with a visible line or symbol. RightY becomes True as soon as
                ' one of them is not on the Y2 axis, so it stays False only when every visible
                ' curve uses Y2. MultipleLeftY flags any curve bound to an extra Y axis
                ' (YAxisIndex above 0).
                For J As Integer = 0 To .CurveList.Count - 1
                    With CType(.CurveList(J), ZedGraph.LineItem)
                        If .Line.IsVisible Or .Symbol.IsVisible Then
                            If Not .IsY2Axis Then RightY = True
                            If .YAxisIndex > 0 Then MultipleLeftY = True
                        End If
                    End With
                Next
                ' When RightY is False, the later secondary-axis assignment is skipped, so all
                ' series land on the primary axis as the message says.
                If Not RightY Then WarningMsg("Excel does not allow plots with data only on the right y axis; " &
                                              "all data have been moved to the left y axis.", "", Nothing, False, "WRDB Warning")
                If MultipleLeftY Then WarningMsg("Excel cannot plot multiple left or right axes; " &
                                                 "all will be combined on a single axis.", "", Nothing, False, "WRDB Warning")

                ' Invisible curves get no cells, but their columns stay reserved because positions
                ' come from CurveCount.
                For CurveCount As Integer = 0 To .CurveList.Count - 1
                    With CType(.CurveList(CurveCount), ZedGraph.LineItem)

                        If .Line.IsVisible Or .Symbol.IsVisible Then

                            ' assign x,y values (two columns per curve)
                            Dim J As Integer = CurveCount * 3
                            Sheet.Cells(1, J + 1).Value = .Label.Text & " X"
                            Sheet.Cells(1, J + 2).Value = .Label.Text & " Y" & IIf(Zed.GraphPane.XAxis.Type = ProbabilityAxis, " (SND)", "")
                            For I As Integer = 0 To .Points.Count - 1
                                Dim xvalue, yvalue As Object
                                With .Points(I)
                                    If Zed.GraphPane.XAxis.Type = ProbabilityAxis Then
                                        ' X is passed through NormalInv, and the header gets the "
                                        ' (SND)" suffix to match.
                                        xvalue = NormalInv(.X)
                                    ElseIf Zed.GraphPane.XAxis.Type = ZedGraph.AxisType.Date Then
                                        ' Date axes hold X as an OLE Automation date number;
                                        ' converting it gives a real date, and the cell format
                                        ' makes Excel show it as a timestamp rather than a serial
                                        ' number.
                                        xvalue = Date.FromOADate(.X)
                                        Sheet.Cells(I + 2, J + 1).Style.Numberformat.Format = "yyyy-MM-dd HH:mm:ss"
                                    Else
                                        xvalue = .X
                                    End If
                                    ' Y is copied unchanged for every axis type, including any
                                    ' Double.MaxValue entries that the chart pass tests for.
                                    yvalue = .Y
                                End With
                                Sheet.Cells(I + 2, J + 1).Value = xvalue
                                Sheet.Cells(I + 2, J + 2).Value = yvalue
                            Next

                        End If

                    End With

                    ' Lets the UI repaint and handle a Cancel click between curves.
                    System.Windows.Forms.Application.DoEvents()
                    If Cancel Then Exit Function

                Next

                ' create chart and add data rangess
                AddChart(SheetNamePrefix & IIf(SheetNamePrefix = "", "", " ") & "Chart")
                ' Collects each curve's chart type so the axis pass can find one placed on the
                ' secondary axis.
                Dim Sers As New List(Of OfficeOpenXml.Drawing.Chart.ExcelScatterChart)
                For I As Integer = 0 To .CurveList.Count - 1
                    With CType(.CurveList(I), ZedGraph.LineItem)
                        If .Line.IsVisible Or .Symbol.IsVisible Then
                            ' A curve whose Y values are all Double.MaxValue gets no series, while
                            ' one other Y value is enough to include it. Its spreadsheet cells
                            ' were still written above.
                            Dim xyValid As Boolean = False
                            For J As Integer = 0 To .Points.Count - 1
                                If .Points(J).Y <> Double.MaxValue Then xyValid = True
                            Next
                            If xyValid Then
                                ' Symbol and line give XYScatterLines, line only gives lines
                                ' without markers, and symbol only gives plain markers.
                                Dim [CType] As OfficeOpenXml.Drawing.Chart.eChartType
                                If .Symbol.IsVisible AndAlso .Line.IsVisible Then
                                    [CType] = OfficeOpenXml.Drawing.Chart.eChartType.XYScatterLines
                                ElseIf .Line.IsVisible Then
                                    [CType] = OfficeOpenXml.Drawing.Chart.eChartType.XYScatterLinesNoMarkers
                                Else
                                    [CType] = OfficeOpenXml.Drawing.Chart.eChartType.XYScatter
                                End If
                                ' Each curve gets its own chart type in the plot area, so each can
                                ' carry its own style and axis; Sers keeps them in curve order.
                                Dim ser As OfficeOpenXml.Drawing.Chart.ExcelScatterChart = CType(Chart.PlotArea.ChartTypes.Add([CType]), OfficeOpenXml.Drawing.Chart.ExcelScatterChart)
                                ser.Name = .Label.Text
                                Sers.Add(ser)
                                ' Y2 curves go to the secondary axis only when RightY shows that
                                ' at least one visible curve is on the primary axis.
                                If .IsY2Axis And RightY Then ser.UseSecondaryAxis = True
                                ' Ranges match the data layout: for curve I = 1 with 10 points, X
                                ' is D2:D11 and Y is E2:E11.
                                Dim xvals = Sheet.Cells(2, I * 3 + 1, .Points.Count + 1, I * 3 + 1)
                                Dim yvals = Sheet.Cells(2, I * 3 + 2, .Points.Count + 1, I * 3 + 2)
                                Dim SerType As OfficeOpenXml.Drawing.Chart.ExcelScatterChartSerie = Nothing
                                SerType = CType(ser.Series.Add(yvals, xvals), OfficeOpenXml.Drawing.Chart.ExcelScatterChartSerie)
                                SerType.Header = .Label.Text

                                ' The marker set in this block is overwritten below for every
                                ' symbol type the Select Case lists, so what survives from here is
                                ' the border colour and width.
                                If .Symbol.Type = ZedGraph.SymbolType.None Then
                                    SerType.Marker = OfficeOpenXml.Drawing.Chart.eMarkerStyle.None

                                    SerType.Border.Fill.Color = .Line.Color
                                    SerType.Border.Width = CInt(.Line.Width)

                                ElseIf Not .Line.IsVisible Then
                                    SerType.Marker = OfficeOpenXml.Drawing.Chart.eMarkerStyle.Circle
                                Else
                                    SerType.Marker = OfficeOpenXml.Drawing.Chart.eMarkerStyle.Circle
                                    SerType.Border.Fill.Color = .Line.Color
                                    SerType.Border.Width = CInt(.Line.Width)
                                End If
                                ' ZedGraph symbols map to the nearest Excel marker: TriangleDown
                                ' becomes Triangle, HDash and VDash both become Dash, Default
                                ' becomes Circle, and UserDefined gets no marker.
                                If .Symbol.IsVisible Then
                                    Select Case .Symbol.Type
                                        Case ZedGraph.SymbolType.Circle
                                            SerType.Marker = OfficeOpenXml.Drawing.Chart.eMarkerStyle.Circle
                                        Case ZedGraph.SymbolType.Diamond
                                            SerType.Marker = OfficeOpenXml.Drawing.Chart.eMarkerStyle.Diamond
                                        Case ZedGraph.SymbolType.HDash
                                            SerType.Marker = OfficeOpenXml.Drawing.Chart.eMarkerStyle.Dash
                                        Case ZedGraph.SymbolType.Plus
                                            SerType.Marker = OfficeOpenXml.Drawing.Chart.eMarkerStyle.Plus
                                        Case ZedGraph.SymbolType.Square
                                            SerType.Marker = OfficeOpenXml.Drawing.Chart.eMarkerStyle.Square
                                        Case ZedGraph.SymbolType.Star
                                            SerType.Marker = OfficeOpenXml.Drawing.Chart.eMarkerStyle.Star
                                        Case ZedGraph.SymbolType.Triangle
                                            SerType.Marker = OfficeOpenXml.Drawing.Chart.eMarkerStyle.Triangle
                                        Case ZedGraph.SymbolType.TriangleDown
                                            SerType.Marker = OfficeOpenXml.Drawing.Chart.eMarkerStyle.Triangle
                                        Case ZedGraph.SymbolType.VDash
                                            SerType.Marker = OfficeOpenXml.Drawing.Chart.eMarkerStyle.Dash
                                        Case ZedGraph.SymbolType.UserDefined
                                            SerType.Marker = OfficeOpenXml.Drawing.Chart.eMarkerStyle.None
                                        Case ZedGraph.SymbolType.XCross
                                            SerType.Marker = OfficeOpenXml.Drawing.Chart.eMarkerStyle.X
                                        Case ZedGraph.SymbolType.Default
                                            SerType.Marker = OfficeOpenXml.Drawing.Chart.eMarkerStyle.Circle
                                        Case ZedGraph.SymbolType.None
                                            SerType.Marker = OfficeOpenXml.Drawing.Chart.eMarkerStyle.None
                                    End Select
                                Else
                                    SerType.Marker = OfficeOpenXml.Drawing.Chart.eMarkerStyle.None
                                End If
                                ' Size and fill apply only when a marker remains; an unfilled
                                ' symbol keeps whatever marker colours the series already has.
                                If SerType.Marker <> OfficeOpenXml.Drawing.Chart.eMarkerStyle.None Then
                                    ' CInt rounds half to even, so a symbol size of 7.5 becomes 8
                                    ' and 6.5 becomes 6.
                                    SerType.MarkerSize = CInt(.Symbol.Size)
                                    If .Symbol.Fill.Type <> ZedGraph.FillType.None Then
                                        SerType.MarkerColor = .Symbol.Fill.Color
                                        SerType.Fill.Style = Global.eFillStyle.SolidFill
                                        SerType.Fill.Color = .Symbol.Fill.Color
                                        ' SetMarkerStyle then sets the marker border from the
                                        ' symbol border and repeats the fill colour on the last
                                        ' series of ser, which is this curve's series.
                                        SetMarkerStyle(ser, I, .Symbol.Border.Color, .Symbol.Fill.Color)
                                    End If
                                End If
                                ' For visible lines, colour and width are applied again and the
                                ' dash style is mapped. DashDotDot becomes LongDashDotDot, and
                                ' styles not listed keep the series' current line style.
                                If .Line.IsVisible Then
                                    SerType.LineColor = .Line.Color
                                    SerType.Border.Width = CInt(.Line.Width)
                                    Select Case .Line.Style
                                        Case Drawing2D.DashStyle.Solid : SerType.Border.LineStyle = OfficeOpenXml.Drawing.eLineStyle.Solid
                                        Case Drawing2D.DashStyle.Dash : SerType.Border.LineStyle = OfficeOpenXml.Drawing.eLineStyle.Dash
                                        Case Drawing2D.DashStyle.DashDot : SerType.Border.LineStyle = OfficeOpenXml.Drawing.eLineStyle.DashDot
                                        Case Drawing2D.DashStyle.DashDotDot : SerType.Border.LineStyle = OfficeOpenXml.Drawing.eLineStyle.LongDashDotDot
                                        Case Drawing2D.DashStyle.Dot : SerType.Border.LineStyle = OfficeOpenXml.Drawing.eLineStyle.Dot
                                    End Select
                                End If
                            End If
                        End If
                    End With
                    ' Second yield point, once per curve while building series.
                    System.Windows.Forms.Application.DoEvents()
                    If Cancel Then Exit Function
                Next

                ' transfer text objects
                If .GraphObjList.Count > 0 Then
                    For Each obj As ZedGraph.GraphObj In .GraphObjList
                        If TypeOf obj Is ZedGraph.TextObj Then
                            With CType(obj, ZedGraph.TextObj)
                            End With
                        End If
                        If Cancel Then Exit Function
                    Next
                End If

                ' global settings
                For XY As Integer = 1 To 2
                    ' Four passes: X, X2, Y and Y2. Choose picks the matching visibility flag, so
                    ' hidden axes are skipped and keep their EPPlus defaults.
                    For PriSec As Integer = 1 To 2
                        If Choose(XY, Choose(PriSec, .XAxis.IsVisible, .X2Axis.IsVisible),
                                      Choose(PriSec, .YAxis.IsVisible, .Y2Axis.IsVisible)) Then
                            Dim Axis As OfficeOpenXml.Drawing.Chart.ExcelChartAxis
                            ' The chart has a single x axis object, so when X2 is visible its pass
                            ' writes over the settings from the X pass.
                            If XY = 1 Then  ' x-axes
                                Axis = Chart.XAxis
                            Else    ' y-axes
                                Axis = Chart.YAxis
                                ' For Y2, the first series placed on the secondary axis supplies
                                ' the axis. If there is none, Axis stays the primary y axis and
                                ' the Y2 settings overwrite the Y pass.
                                If PriSec = 2 Then
                                    For Each Ser As OfficeOpenXml.Drawing.Chart.ExcelScatterChart In Sers
                                        If Ser.UseSecondaryAxis Then
                                            Axis = Ser.YAxis
                                            Exit For
                                        End If
                                    Next
                                End If
                            End If
                            Dim ZedAxis As ZedGraph.Axis
                            If XY = 1 Then
                                ZedAxis = CType(Choose(PriSec, .XAxis, .X2Axis), ZedGraph.Axis)
                                ' The suffix tests the pane's main x axis type, even in the X2
                                ' pass.
                                Axis.Title.Text = ZedAxis.Title.Text &
                                                  IIf(Zed.GraphPane.XAxis.Type = ProbabilityAxis, " (SND)", "")
                                If ZedAxis.Type = ZedGraph.AxisType.Date Then
                                    ' MyDateFormat, lower-cased, becomes the number format of a
                                    ' date axis.
                                    Axis.Format = MyDateFormat.ToLower
                                End If
                            Else
                                Dim YTitle As String = ""
                                ' Titles of every axis on that side are joined with carriage
                                ' returns and empty ones are skipped: "Flow", "" and "Stage" give
                                ' "Flow" & vbCr & "Stage".
                                For Each a As ZedGraph.Axis In Choose(PriSec, .YAxisList, .Y2AxisList)
                                    If a.Title.Text <> "" Then YTitle &= IIf(YTitle = "", "", vbCr) & a.Title.Text
                                Next
                                Axis.Title.Text = YTitle
                            End If
                            ' Fonts, grids, scale and ticks come from the first axis on each side
                            ' (YAxis or Y2Axis), even when several axes share that side.
                            With CType(Choose(XY, Choose(PriSec, .XAxis, .X2Axis), Choose(PriSec, .YAxis, .Y2Axis)), ZedGraph.Axis)
                                Axis.Title.Font.Size = CSng(.Title.FontSpec.Size / FontScaleFactor)
                                Axis.Title.Font.Bold = .Title.FontSpec.IsBold
                                Axis.Font.Size = CSng(.Scale.FontSpec.Size / FontScaleFactor)
                                Axis.Font.Bold = .Scale.FontSpec.IsBold
                                ' A DashOff of 0 means a solid gridline. Otherwise DashOn greater
                                ' than DashOff gives Dot and anything else gives Dash, so DashOn 1
                                ' with DashOff 5 gives Dash, and DashOn 5 with DashOff 1 gives
                                ' Dot.
                                If Not .MajorGrid.IsVisible Then Axis.RemoveGridlines()
                                If .MajorGrid.IsVisible Then
                                    If .MajorGrid.DashOff = 0 Then
                                        Axis.MajorGridlines.LineStyle = OfficeOpenXml.Drawing.eLineStyle.Solid
                                    Else
                                        If Not (.MajorGrid.DashOn > .MajorGrid.DashOff) Then
                                            Axis.MajorGridlines.LineStyle = OfficeOpenXml.Drawing.eLineStyle.Dash
                                        Else
                                            Axis.MajorGridlines.LineStyle = OfficeOpenXml.Drawing.eLineStyle.Dot
                                        End If
                                    End If
                                    Axis.MajorGridlines.Fill.Color = .MajorGrid.Color
                                End If
                                ' Minor gridlines follow the same dash rule; hidden minor grids
                                ' are left untouched.
                                If .MinorGrid.IsVisible Then
                                    If .MinorGrid.DashOff = 0 Then
                                        Axis.MinorGridlines.LineStyle = OfficeOpenXml.Drawing.eLineStyle.Solid
                                    Else
                                        If Not (.MinorGrid.DashOn > .MinorGrid.DashOff) Then
                                            Axis.MinorGridlines.LineStyle = OfficeOpenXml.Drawing.eLineStyle.Dash
                                        Else
                                            Axis.MinorGridlines.LineStyle = OfficeOpenXml.Drawing.eLineStyle.Dot
                                        End If
                                    End If
                                    Axis.MinorGridlines.Fill.Color = .MinorGrid.Color
                                End If
                                ' A log scale maps to base 10, and only for non-date scales.
                                If Not .Scale.IsDate Then
                                    If .Scale.IsLog Then
                                        Axis.LogBase = 10
                                    End If
                                End If
                                ' Probability scales get a fixed range of -3 to 3; every other
                                ' scale copies Min and Max as they currently stand in the pane.
                                If .Scale.Type = ProbabilityAxis Then
                                    Axis.MinValue = -3
                                    Axis.MaxValue = 3
                                Else
                                    Axis.MinValue = .Scale.Min
                                    Axis.MaxValue = .Scale.Max
                                End If
                                ' Ticks both inside and outside map to Cross, and neither maps to
                                ' None; minor ticks use the same mapping below.
                                If .MajorTic.IsOutside And .MajorTic.IsInside Then
                                    Axis.MajorTickMark = OfficeOpenXml.Drawing.Chart.eAxisTickMark.Cross
                                ElseIf .MajorTic.IsInside Then
                                    Axis.MajorTickMark = OfficeOpenXml.Drawing.Chart.eAxisTickMark.In
                                ElseIf .MajorTic.IsOutside Then
                                    Axis.MajorTickMark = OfficeOpenXml.Drawing.Chart.eAxisTickMark.Out
                                Else
                                    Axis.MajorTickMark = OfficeOpenXml.Drawing.Chart.eAxisTickMark.None
                                End If
                                If .MinorTic.IsOutside And .MinorTic.IsInside Then
                                    Axis.MinorTickMark = OfficeOpenXml.Drawing.Chart.eAxisTickMark.Cross
                                ElseIf .MinorTic.IsInside Then
                                    Axis.MinorTickMark = OfficeOpenXml.Drawing.Chart.eAxisTickMark.In
                                ElseIf .MinorTic.IsOutside Then
                                    Axis.MinorTickMark = OfficeOpenXml.Drawing.Chart.eAxisTickMark.Out
                                Else
                                    Axis.MinorTickMark = OfficeOpenXml.Drawing.Chart.eAxisTickMark.None
                                End If
                                ' IIf returns Object, hence the CType back to the orientation
                                ' enum; a reversed ZedGraph scale becomes MaxMin.
                                Axis.Orientation = CType(IIf(.Scale.IsReverse,
                                                             OfficeOpenXml.Drawing.Chart.eAxisOrientation.MaxMin,
                                                             OfficeOpenXml.Drawing.Chart.eAxisOrientation.MinMax), OfficeOpenXml.Drawing.Chart.eAxisOrientation)

                            End With
                        End If
                        System.Windows.Forms.Application.DoEvents()
                        If Cancel Then Exit Function
                    Next
                Next

                ' With a reversed x axis, the y axis is set to cross at the x maximum.
                If .XAxis.Scale.IsReverse Then
                    Chart.YAxis.Crosses = OfficeOpenXml.Drawing.Chart.eCrosses.Max
                End If

                ' A hidden ZedGraph title leaves the chart title unset.
                If .Title.IsVisible Then
                    Chart.Title.Text = .Title.Text
                    Chart.Title.Font.Bold = .Title.FontSpec.IsBold
                    Chart.Title.Font.Size = CSng(.Title.FontSpec.Size / FontScaleFactor)
                End If

                Chart.RoundedCorners = False

                If .Border.IsVisible Then
                    Chart.PlotArea.Border.Fill.Color = .Chart.Border.Color
                    Chart.PlotArea.Border.LineStyle = OfficeOpenXml.Drawing.eLineStyle.Solid
                End If

                ' The plot area always takes the chart rectangle's fill colour, whatever the fill
                ' type.
                Chart.PlotArea.Fill.Color = .Chart.Fill.Color

                ' legend
                If .Legend.IsVisible Then
                    ' Excel has no inside positions, so all four inside positions map to TopRight
                    ' and Float maps to Bottom. The centred positions map to Top or Bottom, and
                    ' the flush-left ones to Left.
                    Select Case .Legend.Position
                        Case ZedGraph.LegendPos.Top : Chart.Legend.Position = OfficeOpenXml.Drawing.Chart.eLegendPosition.Top
                        Case ZedGraph.LegendPos.Left : Chart.Legend.Position = OfficeOpenXml.Drawing.Chart.eLegendPosition.Left
                        Case ZedGraph.LegendPos.Right : Chart.Legend.Position = OfficeOpenXml.Drawing.Chart.eLegendPosition.Right
                        Case ZedGraph.LegendPos.Bottom : Chart.Legend.Position = OfficeOpenXml.Drawing.Chart.eLegendPosition.Bottom
                        Case ZedGraph.LegendPos.InsideTopLeft : Chart.Legend.Position = OfficeOpenXml.Drawing.Chart.eLegendPosition.TopRight
                        Case ZedGraph.LegendPos.InsideTopRight : Chart.Legend.Position = OfficeOpenXml.Drawing.Chart.eLegendPosition.TopRight
                        Case ZedGraph.LegendPos.InsideBotLeft : Chart.Legend.Position = OfficeOpenXml.Drawing.Chart.eLegendPosition.TopRight
                        Case ZedGraph.LegendPos.InsideBotRight : Chart.Legend.Position = OfficeOpenXml.Drawing.Chart.eLegendPosition.TopRight
                        Case ZedGraph.LegendPos.Float : Chart.Legend.Position = OfficeOpenXml.Drawing.Chart.eLegendPosition.Bottom
                        Case ZedGraph.LegendPos.TopCenter : Chart.Legend.Position = OfficeOpenXml.Drawing.Chart.eLegendPosition.Top
                        Case ZedGraph.LegendPos.BottomCenter : Chart.Legend.Position = OfficeOpenXml.Drawing.Chart.eLegendPosition.Bottom
                        Case ZedGraph.LegendPos.TopFlushLeft : Chart.Legend.Position = OfficeOpenXml.Drawing.Chart.eLegendPosition.Left
                        Case ZedGraph.LegendPos.BottomFlushLeft : Chart.Legend.Position = OfficeOpenXml.Drawing.Chart.eLegendPosition.Left
                    End Select
                    Chart.Legend.Font.Size = CSng(.Legend.FontSpec.Size / FontScaleFactor)
                    ' Legend border dash styles map as for curve lines; Custom and any other style
                    ' fall back to Solid.
                    Select Case .Legend.Border.Style
                        Case Drawing2D.DashStyle.Solid
                            Chart.Legend.Border.LineStyle = OfficeOpenXml.Drawing.eLineStyle.Solid
                        Case Drawing2D.DashStyle.Dash
                            Chart.Legend.Border.LineStyle = OfficeOpenXml.Drawing.eLineStyle.Dash
                        Case Drawing2D.DashStyle.Dot
                            Chart.Legend.Border.LineStyle = OfficeOpenXml.Drawing.eLineStyle.Dot
                        Case Drawing2D.DashStyle.DashDot
                            Chart.Legend.Border.LineStyle = OfficeOpenXml.Drawing.eLineStyle.DashDot
                        Case Drawing2D.DashStyle.DashDotDot
                            Chart.Legend.Border.LineStyle = OfficeOpenXml.Drawing.eLineStyle.LongDashDotDot
                        Case Else
                            Chart.Legend.Border.LineStyle = OfficeOpenXml.Drawing.eLineStyle.Solid
                    End Select
                    Chart.Legend.Border.Fill.Color = .Legend.Border.Color
                End If

                System.Windows.Forms.Application.DoEvents()

            End With

        Catch ex As Exception
            ' Any exception is reported and the function returns False; sheets already built stay
            ' in the book.
            ErrorMsg("", ex)
            Return False
        End Try

        Return True

    End Function

    ''' <summary>
    ''' Gives the markers of a curve's series the ZedGraph symbol's border and fill colours. Each
    ''' curve has a chart type of its own, so its series is the last one added there.
    ''' </summary>
    Private Sub SetMarkerStyle(ser As OfficeOpenXml.Drawing.Chart.ExcelScatterChart, CurveIndex As Integer, BorderColor As Color, FillColor As Color)
        With CType(ser.Series(ser.Series.Count - 1), OfficeOpenXml.Drawing.Chart.ExcelScatterChartSerie)
            .MarkerLineColor = BorderColor
            .MarkerColor = FillColor
        End With
    End Sub

    ''' <summary>
    ''' Builds an A1-style reference from a 1-based row and column, with a first letter only from
    ''' column 27 on. For column 28, Int(27 / 26) = 1 gives "A" and 27 Mod 26 = 1 gives "B", so row
    ''' 5 yields "AB5"; column 26 yields "Z". At most two letters are produced.
    ''' </summary>
    Private Function CellRef(row As Integer, col As Integer)

        Return IIf(Int((col - 1) / 26) = 0, "",
               Chr(65 + Int((col - 1) / 26) - 1)) & ' first letter
                Chr(65 + (col - 1) Mod 26) & ' second letter
                row

    End Function
    ''' <summary>
    ''' Returns a single cell when row2 and col2 are both 0, otherwise "first:last": RangeRef(1, 1,
    ''' 11, 3) gives "A1:C11".
    ''' </summary>
    Private Function RangeRef(row1 As Integer, col1 As Integer, Optional row2 As Integer = 0, Optional col2 As Integer = 0) As String

        Return CellRef(row1, col1) &
               IIf(row2 = 0 And col2 = 0, "", ":" & CellRef(row2, col2))

    End Function

    ''' <summary>
    ''' Copies the visible rows and columns of the grid to the first worksheet: the values first as
    ''' one block, then per-cell formatting. Hidden rows and columns are left out and the rest close
    ''' up. Sheet-wide defaults come from the grid's DefaultCellStyle, and individual cells only get
    ''' styles that differ from them.
    ''' </summary>
    Function ExportDataGridView(dgv As DataGridView) As Boolean

        Try

            Cancel = False
            ' Always writes to the first worksheet, replacing whatever Sheet pointed to.
            Sheet = Book.Worksheets(1)

            'write data to workbook (paste rows so that it does not take so long)
            Dim NRows As Integer = 0
            For I As Integer = 0 To dgv.RowCount - 1
                If dgv.Rows(I).Visible Then NRows += 1
            Next
            Dim NCols As Integer = 0
            For I As Integer = 0 To dgv.ColumnCount - 1
                If dgv.Columns(I).Visible Then NCols += 1
            Next
            ' VB array bounds are upper bounds: row 0 holds the headers, rows 1 to NRows hold the
            ' data, and columns run from 0 to NCols - 1.
            Dim Data(NRows, NCols - 1) As Object
            Dim J As Integer = 0
            For C As Integer = 0 To dgv.ColumnCount - 1
                If dgv.Columns(C).Visible Then
                    J += 1
                    Data(0, J - 1) = dgv.Columns(C).HeaderText
                    Dim I As Integer = 0
                    For R As Integer = 0 To dgv.RowCount - 1
                        If dgv.Rows(R).Visible Then
                            I += 1
                            Data(I, J - 1) = dgv.Item(C, R).Value
                            ' Progress is the share of visible cells done: with 10 rows and 4
                            ' columns, row 5 of the second visible column gives (1 * 10 + 5) * 100
                            ' / 40 = 37.5, which CInt rounds to 38.
                            RaiseEvent ProgressChanged(Me, CInt(((J - 1) * NRows + I) * 100 / (NRows * NCols)))
                        End If
                    Next
                End If
            Next
            ' Styles the whole sheet from the grid default, so SetCellFormat only has to write the
            ' differences; alignments outside the nine listed fall to Top and General.
            With Sheet.Cells.Style
                .Font.SetFromFont(dgv.DefaultCellStyle.Font)
                .Fill.PatternType = OfficeOpenXml.Style.ExcelFillStyle.Solid
                .Fill.BackgroundColor.SetColor(dgv.DefaultCellStyle.BackColor)
                Select Case dgv.DefaultCellStyle.Alignment
                    Case DataGridViewContentAlignment.BottomLeft,
                         DataGridViewContentAlignment.BottomCenter,
                         DataGridViewContentAlignment.BottomRight : .VerticalAlignment = OfficeOpenXml.Style.ExcelVerticalAlignment.Bottom
                    Case DataGridViewContentAlignment.TopLeft,
                         DataGridViewContentAlignment.TopCenter,
                         DataGridViewContentAlignment.TopRight : .VerticalAlignment = OfficeOpenXml.Style.ExcelVerticalAlignment.Top
                    Case DataGridViewContentAlignment.MiddleLeft,
                         DataGridViewContentAlignment.MiddleCenter,
                         DataGridViewContentAlignment.MiddleRight : .VerticalAlignment = OfficeOpenXml.Style.ExcelVerticalAlignment.Center
                    Case Else : .VerticalAlignment = OfficeOpenXml.Style.ExcelVerticalAlignment.Top
                End Select
                Select Case dgv.DefaultCellStyle.Alignment
                    Case DataGridViewContentAlignment.TopLeft,
                         DataGridViewContentAlignment.MiddleLeft,
                         DataGridViewContentAlignment.BottomLeft : .HorizontalAlignment = OfficeOpenXml.Style.ExcelHorizontalAlignment.Left
                    Case DataGridViewContentAlignment.TopCenter,
                         DataGridViewContentAlignment.MiddleCenter,
                         DataGridViewContentAlignment.BottomCenter : .HorizontalAlignment = OfficeOpenXml.Style.ExcelHorizontalAlignment.Center
                    Case DataGridViewContentAlignment.TopRight,
                         DataGridViewContentAlignment.MiddleRight,
                         DataGridViewContentAlignment.BottomRight : .HorizontalAlignment = OfficeOpenXml.Style.ExcelHorizontalAlignment.Right
                    Case Else : .HorizontalAlignment = OfficeOpenXml.Style.ExcelHorizontalAlignment.General
                End Select
            End With

            ' One assignment of the 2-D array fills the whole block, header row included.
            Sheet.SelectedRange(RangeRef(1, 1, NRows + 1, NCols)).Value = Data

            ' apply formatting, with autofit optimized for column heading only
            J = 0
            For C As Integer = 0 To dgv.ColumnCount - 1
                If dgv.Columns(C).Visible Then
                    J += 1
                    With dgv.Columns(C)
                        ' The header cell always gets its inherited style; data cells get theirs
                        ' only when HasStyle is true.
                        SetCellFormat(dgv, Sheet.Cells(1, J), .HeaderCell.InheritedStyle)
                    End With
                    Dim I As Integer = 0
                    For R As Integer = 0 To dgv.RowCount - 1
                        If dgv.Rows(R).Visible Then
                            I += 1
                            If dgv.Item(C, R).HasStyle Then
                                SetCellFormat(dgv, Sheet.Cells(I + 1, J), dgv.Item(C, R).InheritedStyle)
                            End If
                            RaiseEvent ProgressChanged(Me, CInt(((J - 1) * NRows + I) * 100 / (NRows * NCols)))
                        End If
                    Next
                    Sheet.Column(J).AutoFit()
                    ' Cancel is tested once per visible column, after its autofit; by then every
                    ' column's values are already in the sheet, so a cancel stops only the
                    ' formatting.
                    If Cancel Then Return False
                End If
            Next

            Return True

        Catch ex As Exception
            ErrorMsg("", ex)
            Return False
        Finally
            ' Raised even after a failure or cancel, so a progress display always reaches 100.
            RaiseEvent ProgressChanged(Me, 100)
        End Try

    End Function

    ''' <summary>
    ''' Writes every column and row of the table to the first worksheet, with column names in row 1,
    ''' then autofits each column. No per-cell styling is done here.
    ''' </summary>
    Function ExportDataTable(dt As DataTable) As Boolean

        Try

            Cancel = False
            Sheet = Book.Worksheets(1)

            ' write data to workbook (paste rows so that it does not take so long)
            Dim Data(dt.Rows.Count, dt.Columns.Count - 1) As Object
            For C As Integer = 0 To dt.Columns.Count - 1
                With dt.Columns(C)
                    Data(0, C) = .ColumnName
                End With
                For R As Integer = 0 To dt.Rows.Count - 1
                    Data(R + 1, C) = dt.Rows(R).Item(C)
                    ' Progress uses zero-based indexes: with 20 rows and 5 columns, column 2 row
                    ' 10 gives (2 * 20 + 10) * 100 / 100 = 50.
                    RaiseEvent ProgressChanged(Me, CInt((C * dt.Rows.Count + R) * 100 / (dt.Rows.Count * dt.Columns.Count)))
                Next
                ' Cancel is checked per column before anything reaches the sheet, so a cancelled
                ' export writes no cells.
                If Cancel Then Return False
            Next
            Sheet.SelectedRange(RangeRef(1, 1, dt.Rows.Count + 1, dt.Columns.Count)).Value = Data
            For C As Integer = 0 To dt.Columns.Count - 1
                Sheet.Column(C + 1).AutoFit()
            Next

            Return True

        Catch ex As Exception
            ErrorMsg("", ex)
            Return False
        Finally
            RaiseEvent ProgressChanged(Me, 100)
        End Try

    End Function

    ''' <summary>
    ''' Reads a rectangle of cells from the first worksheet into a new table of string columns named
    ''' by sheet column number. For example, row1 = 2, col1 = 3, row2 = 4 and col2 = 5 give columns
    ''' "Col 3" to "Col 5" with three rows. Values are the cells' displayed Text, not their raw
    ''' values. If row2 is below row1 or col2 below col1, the loops do not run and the table stays
    ''' empty.
    ''' </summary>
    Function ImportDataTable(row1 As Integer, col1 As Integer, row2 As Integer, col2 As Integer,
                              ByRef dt As DataTable) As Boolean

        Try

            Cancel = False
            Sheet = Book.Worksheets(1)
            dt = New DataTable

            For C As Integer = col1 To col2
                dt.Columns.Add("Col " & C)
            Next
            For R As Integer = row1 To row2
                Dim DR As DataRow = dt.NewRow
                For C As Integer = col1 To col2
                    ' C - col1 turns the sheet column back into a zero-based DataTable index.
                    DR.Item(C - col1) = CStr(Sheet.Cells(R, C).Text)
                Next
                dt.Rows.Add(DR)
            Next

            Return True

        Catch ex As Exception
            ErrorMsg("", ex)
            Return False
        Finally
            RaiseEvent ProgressChanged(Me, 100)
        End Try

    End Function

    ''' <summary>
    ''' Reads a named table on the first worksheet. Column names come from the table header, and
    ''' data starts on the row after the table's first row. Values are the cells' displayed Text. A
    ''' name not found on the sheet ends in the Catch and a False result.
    ''' </summary>
    Function ImportDataTable(tablename As String, ByRef dt As DataTable) As Boolean

        Try

            Cancel = False
            Sheet = Book.Worksheets(1)
            dt = New DataTable

            Dim xlTable As OfficeOpenXml.Table.ExcelTable = Sheet.Tables(tablename)
            ' headers
            For Each c As OfficeOpenXml.Table.ExcelTableColumn In xlTable.Columns
                dt.Columns.Add(c.Name)
            Next
            ' data
            For R As Integer = xlTable.Address.Start.Row + 1 To xlTable.Address.End.Row
                Dim DR As DataRow = dt.NewRow
                For C As Integer = 0 To xlTable.Columns.Count - 1
                    ' Start.Column + C maps the zero-based table column to its sheet column.
                    DR.Item(C) = CStr(Sheet.Cells(R, xlTable.Address.Start.Column + C).Text)
                Next
                dt.Rows.Add(DR)
            Next

            Return True

        Catch ex As Exception
            ErrorMsg("", ex)
            Return False
        Finally
            RaiseEvent ProgressChanged(Me, 100)
        End Try

    End Function

    ''' <summary>
    ''' Applies only what differs from the grid's default style, since the sheet already carries
    ''' that default. Unlike the sheet defaults in ExportDataGridView, NotSet alignment maps here to
    ''' Top and Right. WrapText is written for every cell passed in.
    ''' </summary>
    Private Sub SetCellFormat(dgv As DataGridView, xlRng As Object, dgvStyle As DataGridViewCellStyle)

        ' xlRng arrives as Object and must be an EPPlus ExcelRange, or the cast throws.
        Dim XLStyle As OfficeOpenXml.Style.ExcelStyle = CType(xlRng, OfficeOpenXml.ExcelRange).Style
        With dgvStyle
            If .BackColor <> dgv.DefaultCellStyle.BackColor Then
                XLStyle.Fill.PatternType = OfficeOpenXml.Style.ExcelFillStyle.Solid
                XLStyle.Fill.BackgroundColor.SetColor(.BackColor)
            End If
            If .Alignment <> dgv.DefaultCellStyle.Alignment Then
                Select Case .Alignment
                    Case DataGridViewContentAlignment.BottomLeft,
                         DataGridViewContentAlignment.BottomCenter,
                         DataGridViewContentAlignment.BottomRight : XLStyle.VerticalAlignment = OfficeOpenXml.Style.ExcelVerticalAlignment.Bottom
                    Case DataGridViewContentAlignment.NotSet,
                         DataGridViewContentAlignment.TopLeft,
                         DataGridViewContentAlignment.TopCenter,
                         DataGridViewContentAlignment.TopRight : XLStyle.VerticalAlignment = OfficeOpenXml.Style.ExcelVerticalAlignment.Top
                    Case DataGridViewContentAlignment.MiddleLeft,
                         DataGridViewContentAlignment.MiddleCenter,
                         DataGridViewContentAlignment.MiddleRight : XLStyle.VerticalAlignment = OfficeOpenXml.Style.ExcelVerticalAlignment.Center
                    Case Else : XLStyle.VerticalAlignment = OfficeOpenXml.Style.ExcelVerticalAlignment.Top
                End Select
                Select Case .Alignment
                    Case DataGridViewContentAlignment.TopLeft,
                         DataGridViewContentAlignment.MiddleLeft,
                         DataGridViewContentAlignment.BottomLeft : XLStyle.HorizontalAlignment = OfficeOpenXml.Style.ExcelHorizontalAlignment.Left
                    Case DataGridViewContentAlignment.TopCenter,
                         DataGridViewContentAlignment.MiddleCenter,
                         DataGridViewContentAlignment.BottomCenter : XLStyle.HorizontalAlignment = OfficeOpenXml.Style.ExcelHorizontalAlignment.Center
                    Case DataGridViewContentAlignment.NotSet,
                         DataGridViewContentAlignment.TopRight,
                         DataGridViewContentAlignment.MiddleRight,
                         DataGridViewContentAlignment.BottomRight : XLStyle.HorizontalAlignment = OfficeOpenXml.Style.ExcelHorizontalAlignment.Right
                    Case Else : XLStyle.HorizontalAlignment = OfficeOpenXml.Style.ExcelHorizontalAlignment.General
                End Select
            End If
            XLStyle.WrapText = (.WrapMode = DataGridViewTriState.True)
            If Not .Font.Equals(dgv.DefaultCellStyle.Font) Then XLStyle.Font.SetFromFont(.Font)
        End With

    End Sub

    ''' <summary>
    ''' When a workbook exists, disposes the chart, chart sheet, current sheet, workbook and
    ''' package, then clears the fields. App is Nothing afterwards, so this instance has no package
    ''' left to Open or Create with.
    ''' </summary>
    Sub Close()

        Try

            If Book IsNot Nothing Then
                If Chart IsNot Nothing Then Chart.Dispose()
                If ChartSheet IsNot Nothing Then ChartSheet.Dispose()
                Sheet.Dispose()
                Book.Dispose()
                App.Dispose()
            End If
            Chart = Nothing
            Sheet = Nothing
            Book = Nothing
            App = Nothing

        Catch ex As Exception
            ErrorMsg("", ex)
        End Try

    End Sub

    ''' <summary>
    ''' Writes clipboard text starting at A1. Each line becomes a row, each
    ''' tab-separated item becomes a column, and every value is stored as a string.
    ''' </summary>
    Sub PasteToSheet(IsText As Boolean)

        Try

            ' Nothing happens until Create or Open has set a current sheet.
            If Sheet Is Nothing Then Exit Sub

            ' get data from clipboard
            Dim ClipData As String = CType(Clipboard.GetDataObject.GetData(CStr(IIf(IsText, "System.String", "System.Bitmap")), True), String)

            ' write it to sheet
            Dim LineNumber = 1
            ' Trailing line breaks are trimmed first so no empty final row appears, and CrLf is
            ' listed before Cr and Lf so a Windows line break counts once. Two lines "a<TAB>b" and
            ' "c" fill A1, B1 and A2.
            For Each line In ClipData.TrimEnd(ControlChars.Cr, ControlChars.Lf).Split(New String() {ControlChars.CrLf, ControlChars.Cr, ControlChars.Lf}, StringSplitOptions.None)
                Dim itemnumber = 1
                For Each item In line.Split(ControlChars.Tab)
                    Sheet.Cells(LineNumber, itemnumber).Value = item
                    itemnumber += 1
                Next
                LineNumber += 1
            Next

        Catch ex As Exception
            ErrorMsg("", ex)
        End Try

    End Sub
    ''' <summary>
    ''' Splits each line on tabs, not commas, and writes the UTF-8 file to the current sheet from
    ''' A1. Numeric items become numbers and date items become dates, then the columns counted on
    ''' the first line are autofitted. The reader is opened before the Try, so a missing file throws
    ''' to the caller; later failures go to ErrorMsg, and Finally closes the reader.
    ''' </summary>
    Sub ImportCSV(filename As String)

        Dim sr As New IO.StreamReader(filename, System.Text.Encoding.UTF8)
        Dim line As String
        Dim LineCount As Integer
        ' The file length in bytes drives the progress estimate.
        Dim TotalChars As Long = 0, TextFileLength As Long = My.Computer.FileSystem.GetFileInfo(filename).Length
        Dim maxCol As Integer = 0

        Try

            If Sheet Is Nothing Then Exit Sub

            ' write it to sheet
            LineCount = 1
            While Not sr.EndOfStream
                line = sr.ReadLine
                Dim ItemNumber As Integer = 1
                For Each item In line.Split(ControlChars.Tab)
                    Dim itemvalue As Object
                    ' IsNumeric is tested before IsDate, so numbers take priority; Val reads a
                    ' period as the decimal separator whatever the culture.
                    If IsNumeric(item) Then
                        itemvalue = Val(item)
                    ElseIf IsDate(item) Then
                        itemvalue = CDate(item)
                        Sheet.Cells(LineCount, ItemNumber).Style.Numberformat.Format = "YYYY-MM-DD HH:MM"
                    Else
                        itemvalue = item
                    End If
                    Sheet.Cells(LineCount, ItemNumber).Value = itemvalue
                    ItemNumber += 1
                Next
                ' Only the first line sets maxCol, so extra columns on later lines are not
                ' autofitted.
                If LineCount = 1 Then maxCol = ItemNumber - 1
                LineCount += 1
                ' The + 2 counts a CR LF pair per line. Progress is only an estimate, because the
                ' length is in bytes while ReadLine returns characters: a 1000-byte file after a
                ' 48-character line shows 5%.
                TotalChars += line.Length + 2
                RaiseEvent ProgressChanged(Me, CInt(TotalChars * 100 / TextFileLength))

            End While

            ' autofit data
            For I As Integer = 1 To maxCol
                Sheet.Column(I).AutoFit()
                ' The autofit loop restarts progress from its own share: column 2 of 4 reports 50.
                RaiseEvent ProgressChanged(Me, CInt(I * 100 / maxCol))
            Next

        Catch ex As Exception
            ErrorMsg("", ex)
        Finally
            sr.Close()
            sr.Dispose()
        End Try

    End Sub

    ''' <summary>
    ''' With one worksheet, its name is returned without a dialog. Otherwise frmSelect lists every
    ''' sheet name with the first preselected. OK with one item selected returns that name, and any
    ''' other outcome returns an empty string.
    ''' </summary>
    Function SelectSheet() As String

        Try

            If Book.Worksheets.Count = 1 Then Return Book.Worksheets(1).Name

            Cancel = False
            ' create and display form
            Using frm As New frmSelect(False)
            frm.lstItems.Items.Clear()
            For Each w As Object In Book.Worksheets
                frm.lstItems.Items.Add(w.Name)
                If Cancel Then Return ""
            Next
            frm.lstItems.SelectedIndex = 0
            frm.Text = "Select Desired Sheet"
            If frm.ShowDialog = DialogResult.OK Then
                If frm.lstItems.SelectedItems.Count = 1 Then
                    Dim sheetname As String = CStr(frm.lstItems.SelectedItem)
                    ' Marks the chosen sheet as selected in the workbook; the Sheet field is not
                    ' changed.
                    Book.Worksheets(sheetname).Select()
                    Return sheetname
                End If
            End If
            End Using
            Return ""

        Catch ex As Exception
            ErrorMsg("", ex)
            Return ""
        End Try

    End Function

    ''' <summary>
    ''' An empty sheet name means the first worksheet, and a sheet without tables returns "" at
    ''' once. Otherwise the chosen table name is returned, or "" after Cancel, which the dialog
    ''' title offers as meaning the entire sheet.
    ''' </summary>
    Function SelectTable(sheet As String) As String

        Try

            If sheet = "" Then sheet = Book.Worksheets(1).Name
            If Book.Worksheets(sheet).Tables.Count = 0 Then Return ""

            Cancel = False
            ' create and display form
            Using frm As New frmSelect(False)
            frm.lstItems.Items.Clear()
            For Each w In Book.Worksheets(sheet).Tables
                frm.lstItems.Items.Add(w.Name)
                If Cancel Then Return ""
            Next
            frm.lstItems.SelectedIndex = 0
            frm.Text = "Select Desired Table (or Cancel for Entire Sheet)"
            If frm.ShowDialog = DialogResult.OK Then
                If frm.lstItems.SelectedItems.Count = 1 Then
                    Return CStr(frm.lstItems.SelectedItem)
                End If
            End If
            End Using
            Return ""

        Catch ex As Exception
            ErrorMsg("", ex)
            Return ""
        End Try

    End Function

    ''' <summary>
    ''' Book must already be set, since nothing is caught here.
    ''' </summary>
    Function SheetNames() As List(Of String)

        Dim L As New List(Of String)
        For I As Integer = 1 To Book.Worksheets.Count
            L.Add(Book.Worksheets(I).Name)
        Next
        Return L

    End Function

    ''' <summary>
    ''' Writes one worksheet, or one table on it, to a tab-separated text file, overwriting any
    ''' existing file. The sheet is matched by name ignoring case. An unmatched name or a sheet with
    ''' no Dimension leaves the file empty. Cell values are written in their default text form, so
    ''' an empty cell adds nothing between its tabs.
    ''' </summary>
    Sub SaveAsText(SheetName As String, TableName As String, TextFileName As String)

        Dim sw As IO.StreamWriter = Nothing

        Try
            sw = New IO.StreamWriter(TextFileName, False)
            For Each w As OfficeOpenXml.ExcelWorksheet In Book.Worksheets
                If String.Equals(w.Name, SheetName, StringComparison.CurrentCultureIgnoreCase) AndAlso w.Dimension IsNot Nothing Then
                    If TableName = "" Then
                        ' Rows and columns run from 1 up to the used-range counts, and progress is
                        ' reported per row: row 50 of 200 gives 25.
                        For R As Integer = 1 To w.Dimension.Rows
                            For C As Integer = 1 To w.Dimension.Columns
                                If C > 1 Then sw.Write(vbTab)
                                sw.Write(w.Cells(R, C).Value)
                            Next
                            sw.WriteLine()
                            RaiseEvent ProgressChanged(Me, CInt(R * 100 / w.Dimension.Rows))
                        Next
                    Else
                        ' Table mode writes a header line from the table's column names, then the
                        ' rows below the table's first row, mapped from Start.Column.
                        Dim tbl As OfficeOpenXml.Table.ExcelTable = w.Tables(TableName)
                        For C As Integer = 1 To tbl.Columns.Count
                            If C > 1 Then sw.Write(vbTab)
                            sw.Write(tbl.Columns(C - 1).Name)
                        Next
                        sw.WriteLine()
                        For R As Integer = tbl.Address.Start.Row + 1 To tbl.Address.End.Row
                            For C As Integer = 1 To tbl.Columns.Count
                                If C > 1 Then sw.Write(vbTab)
                                sw.Write(w.Cells(R, tbl.Address.Start.Column + C - 1).Value)
                            Next
                            sw.WriteLine()
                        Next
                    End If
                End If
            Next
            sw.Close()
            sw.Dispose()

            ' clear clipboard
            Clipboard.Clear()

        Catch ex As Exception
            ErrorMsg("", ex)
        Finally
            If sw IsNot Nothing Then sw.Dispose()
        End Try

    End Sub

#Region "ExportZedChart for non-Option strict mode"

    ''' <summary>
    ''' Takes the control as Object so late-bound callers can use it; a scale factor of 1 keeps
    ''' ZedGraph font sizes unchanged.
    ''' </summary>
    Public Function iExportZedChart(Zed As Object, Optional SheetNamePrefix$ = "") As Boolean

        Return ExportZedChart(CType(Zed, ZedGraph.ZedGraphControl), 1, SheetNamePrefix)

    End Function

#End Region

#Region "kill running instance of Excel"

    ''' <summary>
    ''' Ends the process behind a window, first looking up a zero handle by window caption. When a
    ''' process id is found, its main window is asked to close and the process is killed if it has
    ''' not exited. With no process id, EndTask is tried and a 0 result throws. If no window is
    ''' found at all, nothing happens.
    ''' </summary>
    Sub EnsureProcessKilled(ByVal MainWindowHandle As IntPtr, Caption As String)

        SetLastError(0)

        ' Object.Equals compares the boxed handle values, so this is a test for a zero handle.
        If Object.Equals(MainWindowHandle, IntPtr.Zero) Then
            MainWindowHandle = FindWindow(Nothing, Caption)
        End If

        If Not Object.Equals(MainWindowHandle, IntPtr.Zero) Then

            Dim dwPID As Integer
            GetWindowThreadProcessId(MainWindowHandle, dwPID)

            If dwPID = 0 Then

                If EndTask(MainWindowHandle) = 0 Then
                    Throw New ApplicationException("Failed to close.")
                End If

            Else

                Dim p As Process = Process.GetProcessById(dwPID)

                p.CloseMainWindow()
                p.Refresh()

                ' HasExited is tested right after the close request with no wait, so a process
                ' still shutting down is killed.
                If Not p.HasExited Then p.Kill()

            End If
        End If

    End Sub

#End Region

End Class
