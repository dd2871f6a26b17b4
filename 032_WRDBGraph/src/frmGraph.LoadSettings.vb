' Restores the graph form's state from a .graph settings file read through clsIniFile: page
' layouts, data tables, graph tabs with their series, axes and drawn objects. LoadSettings runs in
' one of two modes. A format-only pass, or a template that names no tables, applies the stored
' formatting to the currently selected tab. A full pass disposes the existing tabs, reopens every
' table, and can loop through frmVerifyTables so the user can repair missing sources. It then
' builds one tab per Graph section and attaches each stored series to a matching open table. Form
' state such as OpenTables, Layouts, TabGraph, LoadingSettings, _IsLoadCancelled and _IsModified
' is rewritten along the way, and the Finally block restores the cursor, animation, tooltips and
' progress display whether the load succeeds, fails or returns early.
Imports System.IO
Imports WRDB.DBProviders
Imports WRDB.Excel
Imports ZedGraph
Imports WRDB.Data
Imports WRDB.IniFile
Imports WRDB.Controls
Imports WRDB.HTMLBuilder
Imports WRDB.WordDoc
Imports WRDB.Project
Imports System.Runtime.InteropServices
Imports WRDB.Tools
Imports System.Globalization

Partial Public Class frmGraph
    Inherits System.Windows.Forms.Form

#Region " Methods "
    ''' <summary>
    ''' Reads settings from FileName unless an already open clsIniFile is passed in ini, which is
    ''' then used as it is. FormatOnly restyles only the selected tab and skips layouts, tables and
    ''' progress messages. NewFromTemplate makes the table verification dialog appear before any
    ''' table is opened. Exceptions raised while reading are caught and shown through ErrorMsg
    ''' rather than passed to the caller, and a cancel returns early with the Finally block still
    ''' resetting form state.
    ''' </summary>
    Public Sub LoadSettings(ByVal FileName As String, Optional ByVal FormatOnly As Boolean = False, Optional ByVal NewFromTemplate As Boolean = False, Optional ByVal ini As clsIniFile = Nothing)
        Try
            ' Clears the cancel flag left by an earlier load. The table and graph loops below poll
            ' this flag and return as soon as it is set.
            _IsLoadCancelled = False
            ' The arrow cursor marks the status bar as clickable during the load, matching the
            ' progress text that asks the user to click it to cancel. Finally puts back the
            ' default cursor.
            statusMain.Cursor = Cursors.Arrow
            ' The progress text shows the file name through the {0} placeholder and is cleared in
            ' the Finally block.
            If Not FormatOnly Then WriteProgress(Me, "Loading from {0}...", FileName)

            'If we haven't passed in a clsIniFile instance then it's the first call to LoadSettings
            If ini Is Nothing Then ini = New WRDB.IniFile.clsIniFile(FileName, True)

            'Load the Layouts
            Dim InvariantFormat As Boolean = CBool(ini.GetKeyText("General", "InvariantFormat", CStr(False)))
            ' Layouts are read only in a full load. InvariantFormat, read just above, decides for
            ' the rest of the method whether numbers and dates are parsed with the invariant
            ' culture or with the current culture through Val, CDbl and CDate.
            If Not FormatOnly Then
                ActiveLayoutName = ini.GetKeyText("Layouts", "ActiveLayoutName", "Default")
                ' NumLayouts defaults to 0, so a file without a Layouts section adds no layouts.
                ' Each layout lives in its own section named Layout0, Layout1 and so on.
                For LayoutCounter As Integer = 0 To CInt(ini.GetKeyText("Layouts", "NumLayouts", CStr(0))) - 1
                    Dim Sect As String = "Layout" & LayoutCounter
                    Dim LayoutName As String = ini.GetKeyText(Sect, "Name", "")

                    ' Each key's default is the property's value on the freshly built clsLayout,
                    ' so a missing key keeps the constructor value instead of resetting it to zero
                    ' or False.
                    Dim l As New clsLayout(LayoutName)
                    With l
                        .NumRows = CInt(ini.GetKeyText(Sect, "NumRows", CStr(.NumRows)))
                        .NumCols = CInt(ini.GetKeyText(Sect, "NumCols", CStr(.NumCols)))
                        .AutoAssign = CBool(ini.GetKeyText(Sect, "AutoAssign", CStr(.AutoAssign)))
                        .Landscape = CBool(ini.GetKeyText(Sect, "Landscape", CStr(.Landscape)))
                        .Margins.Left = CInt(ini.GetKeyText(Sect, "Margin_Left", CStr(.Margins.Left)))
                        .Margins.Right = CInt(ini.GetKeyText(Sect, "Margin_Right", CStr(.Margins.Right)))
                        .Margins.Top = CInt(ini.GetKeyText(Sect, "Margin_Top", CStr(.Margins.Top)))
                        .Margins.Bottom = CInt(ini.GetKeyText(Sect, "Margin_Bottom", CStr(.Margins.Bottom)))
                        .RowColMargin = CDbl(ini.GetKeyText(Sect, "Margin_RowCol", CStr(.RowColMargin)))
                        .DrawBorders = CBool(ini.GetKeyText(Sect, "DrawBorders", CStr(.DrawBorders)))
                        ' NumPages defaults to 1. Each page holds a grid of 2 columns by 3 rows.
                        ' The key for column 1, row 2 of page 0 is Page0_Pane_C1R2, and a missing
                        ' key gives that pane the text None.
                        Dim NumPages As Integer = CInt(ini.GetKeyText(Sect, "NumPages", CStr(1)))
                        ' Cleared before the pages are added, so only the pages read from this
                        ' section remain.
                        .PageContents.Clear()
                        For PageCount As Integer = 0 To NumPages - 1
                            .PageContents.Add(New clsPaneContents)
                            For RowCount = 0 To 2
                                For ColCount = 0 To 1
                                    ' The pane grid is indexed as column first, then row, matching
                                    ' the C and R order in the key.
                                    .PageContents(PageCount)(ColCount, RowCount) = ini.GetKeyText(Sect, String.Format("Page{0}_Pane_C{1}R{2}", PageCount, ColCount, RowCount), "None")
                                Next
                            Next
                        Next
                    End With
                    ' A layout whose name already exists replaces the stored one, so Add is never
                    ' called with a key that is already present and loading the same file twice
                    ' does not fail.
                    If Layouts.ContainsKey(LayoutName) Then
                        Layouts(LayoutName) = l
                    Else
                        Layouts.Add(LayoutName, l)
                    End If
                Next
            End If

            'Load the tables
            Dim TableNameDict As New Dictionary(Of String, String)
            ' ApplyToAll defaults to the current setting, and the menu check mark is kept in step
            ' with the value read.
            ApplyToAllTabs = CBool(ini.GetKeyText("Graphs", "ApplyToAll", CStr(ApplyToAllTabs)))
            mnuTabGraphApplyAll.Checked = ApplyToAllTabs
            'Issue warning if the .graph file being loaded has a different workspace directory than what the program is using
            Dim WorkspaceDir As String = CStr(ini.GetKeyText("Tables", "AppDataPath", clsApplicationSettings.AppDataPath))
            ' The comparison ignores case, so paths that differ only in letter case raise no
            ' warning. When the key is absent the default is the current path, so no warning
            ' appears. The message is informational and loading continues.
            If Not String.Equals(WorkspaceDir, clsApplicationSettings.AppDataPath, StringComparison.InvariantCultureIgnoreCase) Then
                frmInfoMsg.ShowInfoMsg("Warning", "The Workspace (configuration) directory in use when this .graph file was created is different than the current one as specified in the main WRDB application. As a result, you may see warning messages about projects or tables missing. To correct this situation, reset the Workspace directory in WRDB and restart the Graph application.")
            End If

            ' NumTables decides the branch below and sizes every per-table array in the full-load
            ' loop.
            Dim NumTables As Integer = CInt(ini.GetKeyText("Tables", "NumTables", CStr(0)))
            ' And binds tighter than Or, so this reads as FormatOnly Or (NewFromTemplate And
            ' NumTables = 0). A format-only pass, or a template that names no tables, only
            ' restyles the existing tab. Every other case goes to the full rebuild in the Else
            ' branch.
            If FormatOnly Or NewFromTemplate And NumTables = 0 Then

                ' NumGraphs defaults to 1, so the Graph0 section is tried even when the key is
                ' absent.
                For GraphCount As Integer = 0 To CInt(ini.GetKeyText("Graphs", "NumGraphs", CStr(1))) - 1
                    ' The tab comes from the current selection on every pass, so each Graph
                    ' section is applied in turn to that same selected tab rather than to a tab of
                    ' its own.
                    Dim g As clsGraphTab = ActiveGraphTab(TabGraph.SelectedIndex)

                    Dim Sect As String = "Graph" & GraphCount
                    ' Point-value tooltips on the ZedGraph control default to on.
                    g.Zed.IsShowPointValues = CBool(ini.GetKeyText(Sect, "ShowPointValues", CStr(True)))
                    g.ProfileXPlot = CType(CInt(ini.GetKeyText(Sect, "ProfileXPlot", CStr(clsGraphTab.enumProfileXPlot.WS_Elevation))), clsGraphTab.enumProfileXPlot)
                    ' Reset and ZoomExtents run before the options are applied, and the menus are
                    ' refreshed to match the reset tab.
                    g.Reset()
                    g.ZoomExtents(Nothing, Nothing)
                    EnableMenus()
                    EnableGraphMenus()
                    ' ProfileXPlot is written again after Reset and ZoomExtents, so the stored
                    ' value is the one left in place whatever those calls do.
                    g.ProfileXPlot = CType(CInt(ini.GetKeyText(Sect, "ProfileXPlot", CStr(clsGraphTab.enumProfileXPlot.WS_Elevation))), clsGraphTab.enumProfileXPlot)
                    ' TimeStep defaults to 60 when the key is missing.
                    g.AnimationInfo.TimeStep = CInt(ini.GetKeyText(Sect, "TimeStep", CStr(60)))

                    With g.GraphOptions
                        ' An empty title is the default. AutoTitle, read next, defaults to True.
                        .GraphTitle = ini.GetKeyText(Sect, "Title", "")
                        .AutoGraphTitle = CBool(ini.GetKeyText(Sect, "AutoTitle", CStr(True)))
                        ' LoadFont is called with False as its last argument in this format-only
                        ' path and with True in the full-load path further down.
                        LoadFont(.TitleFont, ini, Sect, "Title", False)
                        ' UseFontScaleFactor defaults to True here, while the full-load path
                        ' defaults it to False.
                        .UseFontScaleFactor = CBool(ini.GetKeyText(Sect, "UseFontScaleFactor", CStr(True)))

                        ' Enum settings are stored as their integer values and cast back. A
                        ' missing key falls back to the enum member named as the default.
                        .LegendPos = CType(CInt(ini.GetKeyText(Sect, "LegendPosition", CStr(LegendPos.BottomCenter))), LegendPos)
                        .LegendVisible = CBool(ini.GetKeyText(Sect, "LegendVisible", CStr(True)))
                        .LegendReversed = CBool(ini.GetKeyText(Sect, "LegendReversed", CStr(False)))
                        .LegendBorder = CBool(ini.GetKeyText(Sect, "LegendBorder", CStr(True)))
                        LoadFont(.LegendFont, ini, Sect, "Legend", False)

                        ' Note text, visibility, position, alignment, border and font are each
                        ' read separately, so any key can be missing without affecting the others.
                        .NoteText = ini.GetKeyText(Sect, "Notes", "")
                        .NoteVisible = CBool(ini.GetKeyText(Sect, "NoteVisible", CStr(True)))
                        .NotePosition = CType(CInt(ini.GetKeyText(Sect, "NotePosition", CStr(enumNotePosition.BottomRight))), enumNotePosition)
                        .NoteAlignment = CType(CInt(ini.GetKeyText(Sect, "NoteAlignment", CStr(enumNoteAlignment.Center))), enumNoteAlignment)
                        .NoteBorder = CBool(ini.GetKeyText(Sect, "NoteBorder", CStr(True)))
                        LoadFont(.NoteFont, ini, Sect, "Note", False)
                        ' Colors are stored by name and rebuilt with Color.FromName. The default
                        ' is the name of the system Info color.
                        .FillColor = Color.FromName(ini.GetKeyText(Sect, "BackgroundColor", SystemColors.Info.Name))
                        .ZoomOption = CType(CInt(ini.GetKeyText(Sect, "ZoomOption", CStr(enumZoomOptions.Both))), enumZoomOptions)
                        .ScrollBars = CBool(ini.GetKeyText(Sect, "ScrollBars", CStr(False)))

                        .ShowPoints = CBool(ini.GetKeyText(Sect, "ShowPoints", CStr(True)))
                        ' LineType, LineWidth, SymbolSize and SymbolFill here are graph-wide
                        ' options, separate from the per-series formats read below.
                        .LineType = CType(CInt(ini.GetKeyText(Sect, "LineType", CStr(clsGraphOptions.enumLineType.Auto))), clsGraphOptions.enumLineType)
                        .LineWidth = CSng(ini.GetKeyText(Sect, "LineWidth", CStr(1)))
                        .SymbolSize = CSng(ini.GetKeyText(Sect, "SymbolSize", CStr(4)))
                        .SymbolFill = CBool(ini.GetKeyText(Sect, "SymbolFill", CStr(True)))
                        ' The default series formats are rebuilt from scratch. Each GraphN-SeriesM
                        ' section that exists becomes a template clsSeriesTimeSeries, and sections
                        ' missing from the file are skipped without leaving a gap. Sect is
                        ' overwritten with the series section name, but the graph-level keys have
                        ' all been read by then.
                        .DefaultSeriesFormats.Clear()
                        For SeriesCount As Integer = 0 To CInt(ini.GetKeyText(Sect, "NumSeries", CStr(0))) - 1 'This section loads the Default series formats collection
                            Sect = "Graph" & GraphCount & "-Series" & SeriesCount
                            If ini.GetSectionNames.Contains(Sect) Then
                                ' The templates are always time-series objects, whatever the tab's
                                ' graph type is.
                                Dim s As clsSeriesTimeSeries = New clsSeriesTimeSeries(.Zed)
                                With s
                                    ' SuspendGetData holds off data retrieval while the properties
                                    ' change, and GetData then runs once at the end.
                                    .SuspendGetData = True
                                    .SmoothCurve = CBool(ini.GetKeyText(Sect, "SmoothCurve", CStr(False)))
                                    ' LineColor is set first because the border and fill colors
                                    ' below default to its name. A file without those keys
                                    ' therefore draws its symbols in the line color.
                                    .LineColor = Color.FromName(ini.GetKeyText(Sect, "LineColor", .LineColor.Name))
                                    .LineType = CType(CInt(ini.GetKeyText(Sect, "LineType", CStr(clsSeries.enumLineType.Solid))), clsSeries.enumLineType)
                                    .LineWidth = CSng(ini.GetKeyText(Sect, "LineWidth", CStr(1)))
                                    .SymbolFill = CBool(ini.GetKeyText(Sect, "SymbolFill", CStr(False)))
                                    .SymbolType = CType(CInt(ini.GetKeyText(Sect, "SymbolType", CStr(.SymbolType))), clsSeries.enumSymbolType)
                                    .SymbolBorderColor = Color.FromName(ini.GetKeyText(Sect, "SymbolBorderColor", .LineColor.Name))
                                    .SymbolFillColor = Color.FromName(ini.GetKeyText(Sect, "SymbolFillColor", .LineColor.Name))
                                    Dim tmpSymbolSize As Single = CSng(ini.GetKeyText(Sect, "SymbolSize", CStr(6)))
                                    'This was done because box whisker symbol sizes were broken for most importing into Gen 4 (the new rewritten version) because they were being read in as 
                                    'being up to 100 times their intended size.   The solution was to set a cap for box whisker symbols at 10.  To code this we needed to add the code
                                    'in the if statement below.
                                    'The fix here in LoadSettings likely is not entirely robust, but saving and re-opening the file now fixes the issue permanently.  But users could
                                    'still run into the issue with really large symboles until they save the file once with the fix.
                                    If (.SymbolType = clsSeries.enumSymbolType.Box_Whisker Or .SymbolType = clsSeries.enumSymbolType.BW_Outliers) Then
                                        ' Box-whisker sizes above 10 are divided by 10 and
                                        ' rounded. Math.Round rounds halves to even, so 60 becomes
                                        ' 6, 45 becomes 4 and 55 becomes 6. A size of 10 or less
                                        ' is kept as read, and other symbol types always take the
                                        ' stored size.
                                        If tmpSymbolSize > 10 Then
                                            .SymbolSize = CSng(Math.Round(tmpSymbolSize / 10))
                                        Else
                                            .SymbolSize = tmpSymbolSize
                                        End If
                                    Else
                                        .SymbolSize = tmpSymbolSize
                                    End If
                                    .SuspendGetData = False
                                    .GetData()
                                End With
                                ' The template is added only when its section exists, so template
                                ' positions follow the sections that are present.
                                .DefaultSeriesFormats.Add(s)
                            End If
                        Next
                    End With

                    'Default series properties apply only to Time Series graphs.
                    Dim g2 As clsGraphTab = ActiveGraphTab()
                    ' The default formats are copied onto the active tab's existing series by
                    ' position, and only when that tab is a time-series graph.
                    If g2.GraphType = enumGraphType.TimeSeries Then
                        ' Math.Min stops at the shorter list. With 3 series and 5 formats, only
                        ' the first 3 formats are used. With 5 series and 3 formats, series 4 and
                        ' 5 keep their own look.
                        For SeriesCount As Integer = 0 To Math.Min(g2.Series.Count, g2.GraphOptions.DefaultSeriesFormats.Count) - 1
                            ' The cast holds because every entry added above is a
                            ' clsSeriesTimeSeries.
                            Dim sTS As clsSeriesTimeSeries = CType(g2.GraphOptions.DefaultSeriesFormats(SeriesCount), clsSeriesTimeSeries)
                            Dim s As clsSeries = g2.Series(SeriesCount)
                            s.SuspendGetData = True
                            s.SmoothCurve = sTS.SmoothCurve
                            s.LineColor = sTS.LineColor
                            s.LineType = sTS.LineType
                            s.LineWidth = sTS.LineWidth
                            s.SymbolFill = sTS.SymbolFill
                            s.SymbolType = sTS.SymbolType
                            ' Symbol size is not copied onto box-whisker series, so their size
                            ' stays as it was.
                            If (s.SymbolType <> clsSeries.enumSymbolType.Box_Whisker And s.SymbolType <> clsSeries.enumSymbolType.BW_Outliers) Then s.SymbolSize = sTS.SymbolSize
                            s.SymbolBorderColor = sTS.SymbolBorderColor
                            s.SymbolFillColor = sTS.SymbolFillColor
                            s.SuspendGetData = False
                            ' Each series fetches its data once, after all of its format
                            ' properties are set.
                            s.GetData()
                        Next
                    End If

                    'Load the axis properties
                    For AxisCount As Integer = 1 To 2
                        ' Choose maps AxisCount 1 to the primary axis and 2 to the secondary one.
                        ' Each side has one X axis section, such as Graph0-XAxis1, and five Y axis
                        ' sections indexed 0 to 4, such as Graph0-YAxis2_3 for index 3 on the Y2
                        ' side.
                        Dim ax As New clsAxis(g.Zed, CType(Choose(AxisCount, clsAxis.enumAxis.XAxis, clsAxis.enumAxis.X2Axis), clsAxis.enumAxis), 0, ActiveGraphTab.GraphOptions.FontScaleFactor)
                        ' This path passes True and False to LoadAxis's two flag arguments, where
                        ' the full-load path passes FormatOnly and True.
                        LoadAxis(ax, ini, String.Format("Graph{0}-XAxis{1}", GraphCount, AxisCount), True, False, InvariantFormat)
                        For YAxisIndexCount As Integer = 0 To 4
                            ax = New clsAxis(g.Zed, CType(Choose(AxisCount, clsAxis.enumAxis.YAxis, clsAxis.enumAxis.Y2Axis), clsAxis.enumAxis), YAxisIndexCount, ActiveGraphTab.GraphOptions.FontScaleFactor)
                            LoadAxis(ax, ini, String.Format("Graph{0}-YAxis{1}_{2}", GraphCount, AxisCount, YAxisIndexCount), True, False, InvariantFormat)
                        Next
                    Next
                    ' Menus are refreshed again now that the axes have changed.
                    EnableMenus()
                    EnableGraphMenus()
                    ' Depth, width and probability graphs get their profile scales reset here,
                    ' while the full-load path does this only for Profile graphs.
                    Select Case g.GraphType
                        Case enumGraphType.Depth, enumGraphType.Width, enumGraphType.Probability
                            g.ResetProfileScales()
                    End Select
                    ' AxisChange recomputes the scales from the new settings before Refresh
                    ' redraws the control.
                    g.Zed.AxisChange()
                    g.Zed.Refresh()
                Next
            Else
                ' Records whether any table uses the old format without a project name. Series
                ' lookups later build their table keys the same way.
                Dim OldProjTable As Boolean = False
                ' The loop repeats the whole table load when the user agrees to browse for missing
                ' tables. That repeat sets NewFromTemplate, so the verification dialog appears at
                ' the start of the next pass.
                Do
                    ' LoadingSettings stays True until the Finally block clears it.
                    LoadingSettings = True
                    ' Every tab except the last is disposed and removed, walking downward so that
                    ' removals do not shift the indexes still to be visited. The last tab is never
                    ' a graph here, and new graph tabs are later inserted in front of it.
                    For i As Integer = TabGraph.TabCount - 2 To 0 Step -1
                        ActiveGraphTab(i).Dispose()
                        TabGraph.TabPages.RemoveAt(i)
                    Next
                    For i As Integer = 0 To OpenTables.Count - 1
                        Dim t As clsTable = OpenTables(i)
                    Next
                    ' The open table list is emptied before reloading so that its positions line
                    ' up with the Table sections. GC.Collect then asks the runtime to reclaim what
                    ' the disposed tabs and tables held.
                    OpenTables.Clear()
                    GC.Collect()

                    'Load the tables
                    Dim ErrorTables As String = ""
                    ' Parallel arrays indexed by table number hold the raw settings, so the
                    ' verification dialog can edit them before any table is opened. With NumTables
                    ' = 0 the upper bound is -1 and every array is empty.
                    Dim TableTypes(NumTables - 1) As clsTable.enumTableType
                    Dim RelPaths(NumTables - 1) As String
                    Dim DataSources(NumTables - 1) As String
                    Dim DatabaseTypes(NumTables - 1) As String
                    Dim DatabaseNames(NumTables - 1) As String
                    Dim TableNames(NumTables - 1) As String
                    Dim TableFiles(NumTables - 1) As String
                    Dim SqlStrings(NumTables - 1) As String
                    Dim ResultCheckSums(NumTables - 1) As Double
                    Dim ProjectNames(NumTables - 1) As String
                    Dim TableProjectNames(NumTables - 1) As String
                    Dim Calibrations(NumTables - 1) As clsCalibration
                    ' Column 0 holds the index of the measured table and column 1 the index of the
                    ' simulated table for each calibration table. An entry that finds no name
                    ' match stays 0.
                    Dim CalibrationIndices(NumTables - 1, 1) As Integer
                    'Load the table info
                    OldProjTable = False
                    For TableCount As Integer = 0 To NumTables - 1
                        Dim Sect As String = "Table" & TableCount
                        ' A missing TableType is read as WRDB5, and a missing DataSource falls
                        ' back to the relative path.
                        TableTypes(TableCount) = CType(CInt(ini.GetKeyText(Sect, "TableType", CStr(clsTable.enumTableType.WRDB5))), clsTable.enumTableType)
                        RelPaths(TableCount) = ini.GetKeyText(Sect, "RelativePath", "")
                        DataSources(TableCount) = ini.GetKeyText(Sect, "DataSource", RelPaths(TableCount))
                        DatabaseTypes(TableCount) = ini.GetKeyText(Sect, "DatabaseType")
                        DatabaseNames(TableCount) = ini.GetKeyText(Sect, "DatabaseName")
                        TableNames(TableCount) = ini.GetKeyText(Sect, "TableName")
                        TableFiles(TableCount) = ini.GetKeyText(Sect, "TableFile")
                        SqlStrings(TableCount) = ini.GetKeyText(Sect, "SqlString")

                        ' With InvariantFormat set, the checksum must be an invariant-culture
                        ' number, or Double.Parse throws into the Catch block. Otherwise Val reads
                        ' characters up to the first one it cannot use and always treats '.' as
                        ' the decimal point, so '1234.5' gives 1234.5 and '12,5' gives 12.
                        If InvariantFormat Then
                            ResultCheckSums(TableCount) = Double.Parse(ini.GetKeyText(Sect, "ResultCheckSum", CStr(0)), CultureInfo.InvariantCulture)
                        Else
                            'Could not switch back to CDbl(), as Gen 2 .graph files contained non-InvariantCulture numbers.  
                            'CDbl() was throwing exceptions for these.  Val seems to be working with Gen 2 and Gen 4 .graph 
                            'files, so we use it here.
                            ResultCheckSums(TableCount) = Val(ini.GetKeyText(Sect, "ResultCheckSum", CStr(0)))
                        End If

                        ProjectNames(TableCount) = ini.GetKeyText(Sect, "ProjectName", "")
                        ' Every table gets an empty calibration object, so the array has no
                        ' Nothing entries. Only Calibration tables fill theirs in the loop below.
                        Calibrations(TableCount) = New clsCalibration("")
                        ' The key matches how series sections name their tables. It is the table
                        ' name alone when no project is stored, and otherwise the project and
                        ' table joined by a tab, for example ProjA<tab>Stations.
                        If ProjectNames(TableCount) = "" Then  'This is the old program file format 
                            TableProjectNames(TableCount) = TableNames(TableCount)
                            OldProjTable = True
                        Else
                            TableProjectNames(TableCount) = ProjectNames(TableCount) & vbTab & TableNames(TableCount)
                        End If
                    Next

                    'Get the calibration properties so we can set the tables in the calibration object
                    For TableCount As Integer = 0 To NumTables - 1
                        ' Calibration settings are read before any table is opened, so their
                        ' measured and simulated table names can be resolved to positions in the
                        ' table list.
                        If TableTypes(TableCount) = clsTable.enumTableType.Calibration Then
                            Dim Sect As String = "Table" & TableCount
                            ' The calibration reads its own keys from the same Table section.
                            Calibrations(TableCount).LoadSettings(ini, Sect)
                            ' Only TableNames is compared, so when several Table sections share a
                            ' name the last matching position is kept.
                            For i As Integer = 0 To NumTables - 1
                                If Not Calibrations(TableCount).tblMeasured Is Nothing Then
                                    If Calibrations(TableCount).tblMeasured.TableName.ToString = TableNames(i) Then
                                        CalibrationIndices(TableCount, 0) = i
                                    End If
                                End If
                                If Not Calibrations(TableCount).tblSimulated Is Nothing Then
                                    If Calibrations(TableCount).tblSimulated.TableName.ToString = TableNames(i) Then
                                        CalibrationIndices(TableCount, 1) = i
                                    End If
                                End If
                            Next
                        End If
                    Next

                    ' The dialog lists the tables so the user can point missing sources somewhere
                    ' else. It appears for templates and on every retry pass of the loop.
                    If NewFromTemplate And NumTables > 0 Then   'Give a chance to fix missing tables. 
                        Dim fTables As New frmVerifyTables
                        With New DGVEditor(fTables.dgTables, Nothing, Nothing, Nothing)
                            ' There are ten tilde-separated headings. Columns 0 to 5 carry the raw
                            ' values that are written back afterwards, columns 6 and 7 show the
                            ' location and the table or file, column 8 is the read-only Found
                            ' check box, and column 9 is the Browse button.
                            .SetHeadings("Table Type~Rel Path~DataSource~Table Name~Table File~Proj Name~Directory or Database Name~Table Name~Found~Browse...", False, 0, False) 'First 6 cols are hidden
                            .SetColumnFormat(DGVEditor.enumColumnTypes.CheckBox, 8, False)      'Make the found a checkbox
                            .SetColumnFormat(DGVEditor.enumColumnTypes.Button, 9, False)    'Make the browse column
                            For i As Integer = 0 To 5
                                fTables.dgTables.Columns(i).Visible = False
                            Next
                            ' The location column fills the remaining width, while the other
                            ' visible columns size to their content.
                            fTables.dgTables.Columns(6).AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill     'fill remaining space
                            fTables.dgTables.Columns(6).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                            fTables.dgTables.Columns(7).AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells     'autosize
                            fTables.dgTables.Columns(7).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                            fTables.dgTables.Columns(8).ValueType = GetType(System.Boolean)
                            fTables.dgTables.Columns(8).ReadOnly = True
                            fTables.dgTables.Columns(8).AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells            'autosize
                            fTables.dgTables.Columns(9).AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells             'autosize
                            With fTables.dgTables
                                For TableCount As Integer = 0 To NumTables - 1
                                    ' Calibration tables get no row, and the Select below has no
                                    ' case for them, so nothing is written into an earlier row.
                                    ' External and Database tables do get a row but match no case,
                                    ' so their location, name and Found cells stay empty.
                                    If TableTypes(TableCount) <> clsTable.enumTableType.Calibration Then .Rows.Add(TableTypes(TableCount), RelPaths(TableCount), DataSources(TableCount), TableNames(TableCount), TableFiles(TableCount), ProjectNames(TableCount))

                                    Select Case TableTypes(TableCount)
                                        Case clsTable.enumTableType.WRDB4, clsTable.enumTableType.WRDB5, clsTable.enumTableType.WRDB6
                                            ' WRDB tables show the project name as the location
                                            ' and the table name as the item.
                                            .Item(6, .RowCount - 1).Value = ProjectNames(TableCount)
                                            .Item(7, .RowCount - 1).Value = TableNames(TableCount)
                                            Dim t As clsTable = New clsTable
                                            t.CreateWRDBTable(ProjectNames(TableCount), TableTypes(TableCount))
                                            ' Found is True only when the table object has a WRDB
                                            ' project and that project's database reports the
                                            ' named table.
                                            .Item(8, .RowCount - 1).Value = (Not t Is Nothing AndAlso Not t.WRDBProject Is Nothing AndAlso t.WRDBProject.DB.TableExists(TableNames(TableCount)))
                                        Case clsTable.enumTableType.Folder
                                            .Item(6, .RowCount - 1).Value = DataSources(TableCount)
                                            .Item(7, .RowCount - 1).Value = TableFiles(TableCount)
                                            ' Folder tables check the file DataSource\TableFile.
                                            ' Database-file and BMD tables check the DataSource
                                            ' path itself, and WRDBData tables check that
                                            ' DataSource is an existing directory.
                                            .Item(8, .RowCount - 1).Value = My.Computer.FileSystem.FileExists(DataSources(TableCount) & "\" & TableFiles(TableCount))
                                        Case clsTable.enumTableType.DatabaseFile
                                            .Item(6, .RowCount - 1).Value = DataSources(TableCount)
                                            .Item(7, .RowCount - 1).Value = TableFiles(TableCount)
                                            .Item(8, .RowCount - 1).Value = My.Computer.FileSystem.FileExists(DataSources(TableCount))
                                        Case clsTable.enumTableType.WRDBData
                                            .Item(6, .RowCount - 1).Value = DataSources(TableCount)
                                            .Item(7, .RowCount - 1).Value = "(All Files)"
                                            .Item(8, .RowCount - 1).Value = My.Computer.FileSystem.DirectoryExists(DataSources(TableCount))
                                        Case clsTable.enumTableType.BMD, clsTable.enumTableType.BMD2
                                            ' The BMD path is split into its directory and file
                                            ' name for display.
                                            .Item(6, .RowCount - 1).Value = IO.Path.GetDirectoryName(DataSources(TableCount))
                                            .Item(7, .RowCount - 1).Value = IO.Path.GetFileName(DataSources(TableCount))
                                            .Item(8, .RowCount - 1).Value = My.Computer.FileSystem.FileExists(DataSources(TableCount))
                                    End Select

                                Next
                            End With

                            ' The progress text is cleared before the modal dialog opens.
                            WriteProgress(Me)
                            If fTables.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                                With fTables.dgTables
                                    ' j walks the grid rows while i walks all tables, skipping the
                                    ' calibration tables that have no row. With the types WRDB5,
                                    ' Calibration, Folder, rows 0 and 1 map back to tables 0 and
                                    ' 2.
                                    Dim j As Integer = 0
                                    For i As Integer = 0 To NumTables - 1
                                        If TableTypes(i) <> clsTable.enumTableType.Calibration Then
                                            TableTypes(i) = CType(.Item(0, j).Value, clsTable.enumTableType)
                                            RelPaths(i) = CType(.Item(1, j).Value, String)
                                            DataSources(i) = CType(.Item(2, j).Value, String)
                                            TableNames(i) = CType(.Item(3, j).Value, String)
                                            TableFiles(i) = CType(.Item(4, j).Value, String)
                                            ProjectNames(i) = CType(.Item(5, j).Value, String)
                                            ' Each table confirmed in the dialog starts with an
                                            ' empty SqlString and a zero ResultCheckSum, so it is
                                            ' not tied to the stored query.
                                            SqlStrings(i) = ""
                                            ResultCheckSums(i) = 0
                                            j += 1
                                        End If
                                    Next
                                End With
                            Else
                                ' Cancelling abandons the load. The graph tabs are removed, one
                                ' blank graph tab is put back at index 0 and selected, and the
                                ' method returns with the Finally block still running.
                                For i As Integer = TabGraph.TabCount - 2 To 0 Step -1
                                    TabGraph.TabPages.RemoveAt(i)
                                Next
                                TabGraph.TabPages.Insert(0, "")
                                AddGraphTab(TabGraph.TabPages(0), Nothing)
                                TabGraph.SelectedIndex = 0
                                fTables.Dispose()
                                Return
                            End If
                            fTables.Dispose()
                            fTables = Nothing
                        End With

                    End If
                    For TableCount As Integer = 0 To NumTables - 1
                        ' Progress counts from 0 to NumTables - 1. The flag set by a status-bar
                        ' click is checked before each table is created and again just after.
                        WriteProgress(Me, TableCount, NumTables - 1, "Loading table: {0} (click status bar to cancel)...", TableNames(TableCount))
                        If _IsLoadCancelled Then Return
                        Dim Sect As String = "Table" & TableCount
                        Dim t As clsTable
                        ' Each table is built with the form's group file name and expert-mode
                        ' setting.
                        t = New clsTable(GroupFileName, ExpertMode)
                        With t
                            WriteProgress(Me, TableCount, NumTables - 1, "Loading table: {0} (click status bar to cancel)...", TableNames(TableCount))
                            If _IsLoadCancelled Then Return
                            ' Each table type has its own creation call. On failure the table is
                            ' marked invalid and, for most types, a line is added to ErrorTables.
                            ' External and Database failures add no line, so on their own they
                            ' never trigger the browse prompt.
                            Select Case TableTypes(TableCount)
                                Case clsTable.enumTableType.WRDB5, clsTable.enumTableType.WRDB6
                                    ' Only WRDB5 and WRDB6 set the table name, query and checksum
                                    ' before CreateTempData. A False result from CreateTempData
                                    ' aborts the whole load through the Catch block.
                                    If Not .CreateWRDBTable(ProjectNames(TableCount), TableTypes(TableCount)) Then
                                        ErrorTables &= "Project: " & ProjectNames(TableCount) & "\n"
                                        t.TableIsValid = False
                                    Else
                                        .TableName = TableNames(TableCount)
                                        .SqlString = SqlStrings(TableCount)
                                        .ResultCheckSum = ResultCheckSums(TableCount)
                                        If Not .CreateTempData(False) Then Throw New ApplicationException("Unable to query data in .graph file.")
                                        If .TableIsValid Then
                                            ' A missing table or view in a project that opened is
                                            ' listed in ErrorTables, but the table stays valid.
                                            If Not .WRDBProject.DB.TableViewExists(.TableName) Then ErrorTables &= "Table: " & .TableName & "\n"
                                        End If
                                        TableNames(TableCount) = .TableName 'Must update as table could be renamed in GET_DATA
                                    End If
                                Case clsTable.enumTableType.WRDB4
                                    If Not .CreateWRDBTable(ProjectNames(TableCount), TableTypes(TableCount)) Then
                                        ErrorTables &= ProjectNames(TableCount) & "\n"
                                        t.TableIsValid = False
                                    End If
                                Case clsTable.enumTableType.BMD
                                    Dim te As String = DataSources(TableCount)
                                    ' BMD, BMD2 and WRDBData tables are created from the
                                    ' DataSource path together with the relative path, and a
                                    ' failure lists that path.
                                    If Not .CreateBMDTable(te, RelPaths(TableCount)) Then
                                        ErrorTables &= te & "\n"
                                        t.TableIsValid = False
                                    End If
                                Case clsTable.enumTableType.BMD2
                                    Dim te As String = DataSources(TableCount)
                                    If Not .CreateBMD2Table(te, RelPaths(TableCount)) Then
                                        ErrorTables &= te & "\n"
                                        t.TableIsValid = False
                                    End If
                                Case clsTable.enumTableType.WRDBData
                                    Dim te As String = DataSources(TableCount)
                                    If Not .CreateWRDBDataTable(te, RelPaths(TableCount)) Then
                                        ErrorTables &= te & "\n"
                                        t.TableIsValid = False
                                    End If
                                Case clsTable.enumTableType.DatabaseFile
                                    ' Folder and DatabaseFile tables use the same creation call.
                                    ' The error entry joins DataSource and TableFile with no
                                    ' separator.
                                    If Not .CreateDatabaseFileTable(DataSources(TableCount), TableFiles(TableCount), RelPaths(TableCount)) Then
                                        ErrorTables &= DataSources(TableCount) & TableFiles(TableCount) & "\n"
                                        t.TableIsValid = False
                                    End If
                                Case clsTable.enumTableType.Folder
                                    If Not .CreateDatabaseFileTable(DataSources(TableCount), TableFiles(TableCount), RelPaths(TableCount)) Then
                                        ErrorTables &= DataSources(TableCount) & TableFiles(TableCount) & "\n"
                                        t.TableIsValid = False
                                    End If
                                Case clsTable.enumTableType.Calibration
                                    ' Calibration tables are built from the calibration settings
                                    ' read earlier, and a failure lists the calibration's name.
                                    If Not .CreateCalibrationTable(Calibrations(TableCount)) Then
                                        ErrorTables &= Calibrations(TableCount).Name & "\n"
                                        t.TableIsValid = False
                                    End If
                                Case clsTable.enumTableType.External
                                    If Not .CreateExternalTable(DataSources(TableCount), TableFiles(TableCount)) Then t.TableIsValid = False
                                Case clsTable.enumTableType.Database
                                    Dim dbType As clsDB.enumDBType = clsDB.enumDBType.Unknown
                                    ' The type text is parsed by enum member name. AndAlso skips
                                    ' CreateDatabaseTable when the text cannot be parsed, and
                                    ' either failure marks the table invalid.
                                    If Not ((System.Enum.TryParse(DatabaseTypes(TableCount), dbType)) AndAlso _
                                            .CreateDatabaseTable(dbType, DataSources(TableCount), _
                                                                 DatabaseNames(TableCount), TableNames(TableCount))) Then
                                        t.TableIsValid = False
                                    End If
                                Case Else
                                    ' An unknown table type aborts the load into the Catch block.
                                    Throw New ApplicationException("Invalid TableType encountered: " & CType(TableTypes(TableCount), Integer))
                            End Select

                            ' For valid tables, the possibly updated name, the query and the
                            ' checksum from the file are applied after creation.
                            If .TableIsValid Then
                                If .IsConvertedDB Then .TableName = "[" & IO.Path.GetFileNameWithoutExtension(.TableFile) & "#TXT]"
                                .TableName = TableNames(TableCount)
                                .SqlString = SqlStrings(TableCount)
                                .ResultCheckSum = ResultCheckSums(TableCount)

                                'Add the table name to the dictionary. This is used at the end of this method to compare the name of the table
                                'loaded in this session with what was loaded in the last session. We want to warn the user if the file is 
                                'different. If there is a mismatch, the user will need to verify the project/table assignment before saving
                                If Not TableNameDict.ContainsKey(TableProjectNames(TableCount)) Then
                                    ' The dictionary maps each saved key to the project and table
                                    ' actually opened, for example ProjA<tab>T1 to ProjA<tab>T1_v2
                                    ' after a rename. The series loader uses it to reach the
                                    ' renamed table, and any entry whose value differs from its
                                    ' key sets _IsModified at the end. Old-format keys hold no
                                    ' project and no tab, so they differ from their values.
                                    TableNameDict.Add(TableProjectNames(TableCount), .ProjectName & vbTab & .TableName)
                                Else
                                    TableNameDict(TableProjectNames(TableCount)) = .ProjectName & vbTab & .TableName
                                End If
                            End If
                        End With
                        ' Invalid tables are still added, so each position in OpenTables matches
                        ' its Table section. The calibration indices and the series matching rely
                        ' on this.
                        OpenTables.Add(t)
                    Next

                    'Now that all the tables are loaded, set the calibration tables in the clsCalibration instance
                    For TableCount As Integer = 0 To NumTables - 1
                        If TableCount <= OpenTables.Count - 1 Then
                            If Not OpenTables(TableCount).Calibration Is Nothing Then
                                With OpenTables(TableCount).Calibration
                                    ' The calibration's measured and simulated tables are replaced
                                    ' by the opened tables at the indexes found earlier. A
                                    ' calibration whose measured or simulated table is Nothing
                                    ' keeps Nothing.
                                    If Not .tblMeasured Is Nothing Then .tblMeasured = OpenTables(CalibrationIndices(TableCount, 0))
                                    If Not .tblSimulated Is Nothing Then .tblSimulated = OpenTables(CalibrationIndices(TableCount, 1))
                                End With
                            End If
                        End If
                    Next

                    WriteProgress(Me)
                    ' The loop ends when no table failed or when the user answers anything but OK.
                    ' For display, the \n markers become carriage returns before backslashes are
                    ' doubled. In the other order the markers would turn into '\\n' and no longer
                    ' become line breaks. Each '#' is shown as '.'.
                    If ErrorTables = "" OrElse ErrorTables = "" OrElse _
                      WarningMsg("One or more data tables or WRDB Projects identified in the .Graph file could not be loaded:\n\n{0}\nDo you want to browse to select the missing data tables?\n\nIf you click 'Cancel', all series associated with the missing tables will be omitted.", ErrorTables.Replace("#", ".").Replace("\n", vbCr).Replace("\", "\\")) <> Windows.Forms.DialogResult.OK Then
                        Exit Do
                    Else
                        ' Answering OK repeats the loop with the verification dialog enabled.
                        NewFromTemplate = True
                    End If
                Loop

                ' NumGraphs defaults to 1, so one graph tab is built even when the key is missing.
                Dim NumGraphs As Integer = CInt(ini.GetKeyText("Graphs", "NumGraphs", CStr(1)))
                For GraphCount As Integer = 0 To NumGraphs - 1
                    ' The loop above left only the trailing tab, so each graph gets a new tab
                    ' inserted just before it, and TabCount - 2 is the index of the last graph
                    ' tab. Subtraction binds tighter than &, so with one tab present the new one
                    ' is first labelled Graph 1; the stored name replaces that label below.
                    If GraphCount > TabGraph.TabCount - 2 Then
                        LoadingSettings = True
                        TabGraph.TabPages.Insert(TabGraph.TabCount - 1, "Graph " & TabGraph.TabCount - 1)
                        AddGraphTab(TabGraph.TabPages(TabGraph.TabCount - 2), Nothing)
                        TabGraph.SelectedIndex = TabGraph.TabCount - 2
                        TabGraph.TabPages(TabGraph.TabCount - 2).ImageIndex = 0
                        ' The new tab is reset, zoomed to its extents and given its tooltip before
                        ' any settings are applied to it.
                        ResetAnimationLimits()
                        ActiveGraphTab.Reset()
                        ActiveGraphTab.ZoomExtents(Nothing, Nothing)
                        SetTabTooltip()
                    End If

                    ' Tabs are taken by index, so they fill in the same order as the Graph
                    ' sections.
                    Dim g As clsGraphTab = ActiveGraphTab(GraphCount)     'was 'ActiveGraphTab()', but we want the .graph tabs to load in graph count order
                    Dim Sect As String = "Graph" & GraphCount
                    ' A missing name becomes Graph n counted from 1, so the Graph0 section is
                    ' shown as Graph 1. The tab selected when it was inserted takes the same text.
                    g.Name = ini.GetKeyText(Sect, "Name", "Graph " & GraphCount + 1)
                    TabGraph.SelectedTab.Text = g.Name
                    ' GraphType is read before Reset and before any series is made, because the
                    ' series class chosen below depends on it.
                    g.GraphType = CType(CInt(ini.GetKeyText(Sect, "GraphType", CStr(enumGraphType.TimeSeries))), enumGraphType)
                    g.Zed.IsShowPointValues = CBool(ini.GetKeyText(Sect, "ShowPointValues", CStr(True)))
                    g.ProfileXPlot = CType(CInt(ini.GetKeyText(Sect, "ProfileXPlot", CStr(clsGraphTab.enumProfileXPlot.WS_Elevation))), clsGraphTab.enumProfileXPlot)
                    g.Reset()
                    g.ZoomExtents(Nothing, Nothing)
                    EnableMenus()
                    EnableGraphMenus()

                    With g.GraphOptions
                        .GraphTitle = ini.GetKeyText(Sect, "Title", "")
                        .AutoGraphTitle = CBool(ini.GetKeyText(Sect, "AutoTitle", CStr(True)))
                        ' The font keys are prefixed Title, Legend and Note within the graph
                        ' section.
                        LoadFont(.TitleFont, ini, Sect, "Title", True)
                        .UseFontScaleFactor = CBool(ini.GetKeyText(Sect, "UseFontScaleFactor", CStr(False)))
                        .LegendPos = CType(CInt(ini.GetKeyText(Sect, "LegendPosition", CStr(LegendPos.BottomCenter))), LegendPos)
                        .LegendReversed = CBool(ini.GetKeyText(Sect, "LegendReversed", CStr(False)))
                        .LegendVisible = CBool(ini.GetKeyText(Sect, "LegendVisible", CStr(True)))
                        .LegendBorder = CBool(ini.GetKeyText(Sect, "LegendBorder", CStr(True)))
                        LoadFont(.LegendFont, ini, Sect, "Legend", True)
                        .NoteText = ini.GetKeyText(Sect, "Notes", "")
                        .NoteVisible = CBool(ini.GetKeyText(Sect, "NoteVisible", CStr(True)))
                        .NotePosition = CType(CInt(ini.GetKeyText(Sect, "NotePosition", CStr(enumNotePosition.BottomRight))), enumNotePosition)
                        .NoteAlignment = CType(CInt(ini.GetKeyText(Sect, "NoteAlignment", CStr(enumNoteAlignment.Center))), enumNoteAlignment)
                        .NoteBorder = CBool(ini.GetKeyText(Sect, "NoteBorder", CStr(True)))
                        LoadFont(.NoteFont, ini, Sect, "Note", True)
                        .FillColor = Color.FromName(ini.GetKeyText(Sect, "BackgroundColor", SystemColors.Info.Name))
                        .ZoomOption = CType(CInt(ini.GetKeyText(Sect, "ZoomOption", CStr(enumZoomOptions.Both))), enumZoomOptions)
                        .ScrollBars = CBool(ini.GetKeyText(Sect, "ScrollBars", CStr(False)))
                        .ShowPoints = CBool(ini.GetKeyText(Sect, "ShowPoints", CStr(True)))
                    End With

                    g.ProfileXPlot = CType(CInt(ini.GetKeyText(Sect, "ProfileXPlot", CStr(clsGraphTab.enumProfileXPlot.WS_Elevation))), clsGraphTab.enumProfileXPlot)
                    g.AnimationInfo.TimeStep = CInt(ini.GetKeyText(Sect, "TimeStep", CStr(60)))

                    'Load the series
                    Dim NumSeries As Integer = CInt(ini.GetKeyText(Sect, "NumSeries", CStr(0)))
                    ' SeriesErrors gets one line for each failed attempt to attach a series to a
                    ' table. It is shown once, after all series of this graph have been read.
                    Dim SeriesErrors As String = ""
                    For SeriesCount As Integer = 0 To NumSeries - 1
                        Sect = "Graph" & GraphCount & "-Series" & SeriesCount
                        ' Series sections that are missing are skipped, so the graph can end up
                        ' with fewer series than NumSeries.
                        If ini.GetSectionNames.Contains(Sect) Then
                            Dim StationID As String = ini.GetKeyText(Sect, "StationID", "")
                            Dim PCode As String = ini.GetKeyText(Sect, "PCode", "")

                            'The DateTime is only read in invariant culture if the invariant culture flag is set in the .graph file;
                            'otherwise it is read in the default system culture.
                            Dim DateTimeStr As String = CDate(Nothing)
                            ' With InvariantFormat, the date text is parsed with the invariant
                            ' culture and stored back as text. Otherwise the stored text is kept
                            ' and converted with CDate when the series is added. A missing key
                            ' defaults to the current time.
                            If InvariantFormat Then
                                DateTimeStr = System.DateTime.Parse(ini.GetKeyText(Sect, "DateTime", CStr(Microsoft.VisualBasic.Now)), CultureInfo.InvariantCulture)
                            Else
                                DateTimeStr = ini.GetKeyText(Sect, "DateTime", CStr(Microsoft.VisualBasic.Now))
                            End If

                            ' The extra criteria limit a series by date, depth, width and four
                            ' code lists.
                            Dim MoreCriteria As New clsMoreCriteria
                            With MoreCriteria
                                'The input text fields need to be checked because MinDate and MaxDate may be blank.
                                If InvariantFormat Then
                                    ' Blank or unreadable limits mean no limit. MinDate becomes
                                    ' the default Date value, MaxDate becomes DateTime.MaxValue,
                                    ' and the depth and width bounds take the extreme Double
                                    ' values.
                                    If Not DateTime.TryParse(ini.GetKeyText(Sect, "MinDate", ""), CultureInfo.InvariantCulture, DateTimeStyles.None, .MinDate) Then .MinDate = CDate(Nothing)
                                    If Not DateTime.TryParse(ini.GetKeyText(Sect, "MaxDate", ""), CultureInfo.InvariantCulture, DateTimeStyles.None, .MaxDate) Then .MaxDate = CDate(DateTime.MaxValue)
                                    If Not Double.TryParse(ini.GetKeyText(Sect, "MinDepth", ""), NumberStyles.Float, CultureInfo.InvariantCulture, .MinDepth) Then .MinDepth = Double.MinValue
                                    If Not Double.TryParse(ini.GetKeyText(Sect, "MaxDepth", ""), NumberStyles.Float, CultureInfo.InvariantCulture, .MaxDepth) Then .MaxDepth = Double.MaxValue
                                    If Not Double.TryParse(ini.GetKeyText(Sect, "MinWidth", ""), NumberStyles.Float, CultureInfo.InvariantCulture, .MinWidth) Then .MinWidth = Double.MinValue
                                    If Not Double.TryParse(ini.GetKeyText(Sect, "MaxWidth", ""), NumberStyles.Float, CultureInfo.InvariantCulture, .MaxWidth) Then .MaxWidth = Double.MaxValue
                                Else
                                    ' The same limits are read here with the current culture.
                                    If Not DateTime.TryParse(ini.GetKeyText(Sect, "MinDate", ""), .MinDate) Then .MinDate = CDate(Nothing)
                                    If Not DateTime.TryParse(ini.GetKeyText(Sect, "MaxDate", ""), .MaxDate) Then .MaxDate = CDate(DateTime.MaxValue)
                                    If Not Double.TryParse(ini.GetKeyText(Sect, "MinDepth", ""), .MinDepth) Then .MinDepth = Double.MinValue
                                    If Not Double.TryParse(ini.GetKeyText(Sect, "MaxDepth", ""), .MaxDepth) Then .MaxDepth = Double.MaxValue
                                    If Not Double.TryParse(ini.GetKeyText(Sect, "MinWidth", ""), .MinWidth) Then .MinWidth = Double.MinValue
                                    If Not Double.TryParse(ini.GetKeyText(Sect, "MaxWidth", ""), .MaxWidth) Then .MaxWidth = Double.MaxValue
                                End If
                                ' Choose picks the key and the matching list for i = 1 to 4. Codes
                                ' are split on commas with no trimming, so 'A,B' adds 'A' and 'B'
                                ' while 'A, B' adds 'A' and ' B'. Blank text adds nothing.
                                For i As Integer = 1 To 4
                                    Dim t As String = ini.GetKeyText(Sect, Choose(i, "CCodes", "LCodes", "QCodes", "SCodes"), "")
                                    If t.Trim <> "" Then
                                        For Each item As String In t.Split(","c)    'Was sub-sectioned, but now is comma delimited in root section
                                            CType(Choose(i, .lstCCodes, .lstLCodes, .lstQCodes, .lstSCodes), List(Of String)).Add(item)
                                        Next
                                    End If
                                Next
                            End With
                            ' A missing time window is read as one day, and a missing aggregation
                            ' period as none.
                            Dim TimeWindow As enumTimeWindow = CType(CInt(ini.GetKeyText(Sect, "TimeWindow", CStr(enumTimeWindow._1_Day))), enumTimeWindow)
                            Dim AggregationPeriod As enumAggregationPeriod = CType(CInt(ini.GetKeyText(Sect, "AggregationPeriod", CStr(enumAggregationPeriod.None))), enumAggregationPeriod)
                            Dim Units As String = ini.GetKeyText(Sect, "Units", "")
                            Dim StationList As String = ini.GetKeyText(Sect, "StationList", "")
                            Dim PCodeList As String = ini.GetKeyText(Sect, "PCodeList", "")
                            Dim DateList As String = ini.GetKeyText(Sect, "DateList", "")
                            Dim IsCalc As Boolean = CBool(ini.GetKeyText(Sect, "IsCalc", CStr(False)))
                            Dim CalcPointsX As String = ""
                            Dim CalcPointsY As String = ""
                            ' Stored points are read only for calculated series. Other series
                            ' leave both point strings empty.
                            If IsCalc Then
                                CalcPointsX = ini.GetKeyText(Sect, "CalcPointsX")
                                CalcPointsY = ini.GetKeyText(Sect, "CalcPointsY")
                            End If
                            ' Series without axis keys go on the left Y axis at index 1.
                            Dim YAxis As clsSeries.enumYAxis = CType(CInt(ini.GetKeyText(Sect, "YAxis", CStr(clsSeries.enumYAxis.Left))), clsSeries.enumYAxis)
                            Dim YAxisIndex As clsSeries.enumYAxisIndex = CType(CInt(ini.GetKeyText(Sect, "YAxisIndex", CStr(clsSeries.enumYAxisIndex.Axis_1))), clsSeries.enumYAxisIndex)

                            Dim StatsText As String = ini.GetKeyText(Sect, "StatsText", "")
                            Dim StatsPosition As enumNotePosition = CType(CInt(ini.GetKeyText(Sect, "StatsPosition", CStr(enumNotePosition.BottomRight))), enumNotePosition)
                            Dim StatsAlignment As enumNoteAlignment = CType(CInt(ini.GetKeyText(Sect, "StatsAlignment", CStr(enumNoteAlignment.Center))), enumNoteAlignment)
                            Dim StatsVisibile As Boolean = CBool(ini.GetKeyText(Sect, "StatsVisible", CStr(False)))
                            Dim StatsBorder As Boolean = CBool(ini.GetKeyText(Sect, "StatsBorder", CStr(True)))
                            ' Stats text starts as 8-point Tahoma, and LoadFont is then called on
                            ' it with the Stats key prefix.
                            Dim StatsFont As New Font("Tahoma", 8, FontStyle.Regular, GraphicsUnit.Point)


                            LoadFont(StatsFont, ini, Sect, "Stats", True)


                            ' The missing-data interval defaults to 0 and is used only by
                            ' time-series series below.
                            Dim MissingDataInterval As Double = CDbl(Nothing)
                            If InvariantFormat Then
                                MissingDataInterval = Double.Parse(ini.GetKeyText(Sect, "MissingDataInterval", CStr(0.0)), CultureInfo.InvariantCulture)
                            Else
                                MissingDataInterval = CDbl(ini.GetKeyText(Sect, "MissingDataInterval", CStr(0.0)))
                            End If

                            ' ProfXPlot and ProbOption are kept as text and converted to their
                            ' enums only when the graph is a profile or probability graph. The
                            ' scatter X keys default to empty.
                            Dim ProfXPlot As String = ini.GetKeyText(Sect, "ProfXPlot", CStr(clsGraphTab.enumProfileXPlot.WS_Elevation))
                            Dim ProbOption As String = ini.GetKeyText(Sect, "ProbOption", CStr(enumProbOption.LessThan_Incr))
                            Dim StationIDX As String = ini.GetKeyText(Sect, "StationIDX", "")
                            Dim PCodeX As String = ini.GetKeyText(Sect, "PCodeX", "")
                            Dim PCodeListX As String = ini.GetKeyText(Sect, "PCodeListX", "")

                            ' Calculated series carry their own points instead of a table. A
                            ' series of the graph's type is created, and its points are rebuilt
                            ' from CalcPointsX and CalcPointsY.
                            If IsCalc Then
                                Select Case g.GraphType
                                    Case enumGraphType.TimeSeries
                                        g.Series.Add(New clsSeriesTimeSeries(g.Zed))
                                    Case enumGraphType.Profile
                                        g.Series.Add(New clsSeriesLongProfile(g.Zed))
                                    Case enumGraphType.Depth
                                        g.Series.Add(New clsSeriesDepthProfile(g.Zed))
                                    Case enumGraphType.Width
                                        g.Series.Add(New clsSeriesWidthProfile(g.Zed))
                                    Case enumGraphType.Scatter
                                        g.Series.Add(New clsSeriesScatter(g.Zed))
                                    Case enumGraphType.Probability
                                        g.Series.Add(New clsSeriesProbability(g.Zed))
                                    Case enumGraphType.Histogram
                                        g.Series.Add(New clsSeriesHistogram(g.Zed))
                                    Case enumGraphType.FlowDuration
                                        g.Series.Add(New clsSeriesFlowDuration(g.Zed))
                                End Select
                                ' This check makes sure the series list is not empty before its
                                ' last entry is styled.
                                If (g.Series.Count <> 0) Then
                                    Dim s As clsSeries = g.Series(g.Series.Count - 1)
                                    s.StationID = StationID
                                    s.PCode = PCode
                                    s.DateTime = DateTimeStr
                                    s.MoreCriteria = MoreCriteria
                                    s.TimeWindow = TimeWindow
                                    s.AggregationPeriod = AggregationPeriod
                                    ' A BMD time window sets the active tab's animation time step
                                    ' to 0.
                                    If s.TimeWindow = enumTimeWindow.BMD Then ActiveGraphTab.AnimationInfo.TimeStep = 0
                                    s.StationList = StationList
                                    s.PCodeList = PCodeList
                                    s.DateList = DateList
                                    s.YAxis = YAxis
                                    s.YAxisIndex = YAxisIndex
                                    s.StatsAlignment = StatsAlignment
                                    s.StatsBorder = StatsBorder
                                    s.StatsFont = StatsFont
                                    s.StatsPosition = StatsPosition
                                    s.StatsText = StatsText
                                    s.StatsVisible = StatsVisibile
                                    s.IsCalc = IsCalc

                                    ' Points are separated by ';' in invariant files, whose
                                    ' decimal point is '.', and by ',' otherwise. X and Y are
                                    ' paired by position, so Y needs at least as many entries as
                                    ' X. For example, X '1.5;2' with Y '10;20' adds (1.5, 10) and
                                    ' (2, 20).
                                    Dim X() As String = CalcPointsX.Split(CChar(IIf(InvariantFormat, ";", ",")))
                                    Dim Y() As String = CalcPointsY.Split(CChar(IIf(InvariantFormat, ";", ",")))
                                    For i As Integer = 0 To X.Length - 1
                                        If InvariantFormat Then
                                            s.ZedCurve.AddPoint(Double.Parse(X(i), CultureInfo.InvariantCulture), Double.Parse(Y(i), CultureInfo.InvariantCulture))
                                        Else
                                            'While computationally correct, Val() will massively slow down .graph loads
                                            s.ZedCurve.AddPoint(Val(X(i)), Val(Y(i)))   'Convert to array
                                        End If
                                    Next
                                    ' Where a default names a property, the key falls back to that
                                    ' property's current value on the new series.
                                    s.Label = ini.GetKeyText(Sect, "Label", s.Label)
                                    s.AutoLabel = CBool(ini.GetKeyText(Sect, "AutoLabel", CStr(s.AutoLabel)))
                                    s.XAxis = CType(CInt(ini.GetKeyText(Sect, "XAxis", CStr(clsSeries.enumXAxis.Bottom))), clsSeries.enumXAxis)
                                    s.SmoothCurve = CBool(ini.GetKeyText(Sect, "SmoothCurve", CStr(False)))
                                    s.LineColor = Color.FromName(ini.GetKeyText(Sect, "LineColor", s.LineColor.Name))
                                    s.LineType = CType(CInt(ini.GetKeyText(Sect, "LineType", CStr(clsSeries.enumLineType.Solid))), clsSeries.enumLineType)
                                    s.LineWidth = CSng(ini.GetKeyText(Sect, "LineWidth", CStr(1)))
                                    s.SymbolFill = CBool(ini.GetKeyText(Sect, "SymbolFill", CStr(False)))
                                    s.SymbolType = CType(CInt(ini.GetKeyText(Sect, "SymbolType", CStr(s.SymbolType))), clsSeries.enumSymbolType)
                                    s.SymbolBorderColor = Color.FromName(ini.GetKeyText(Sect, "SymbolBorderColor", s.SymbolBorderColor.Name))
                                    s.SymbolFillColor = Color.FromName(ini.GetKeyText(Sect, "SymbolFillColor", s.SymbolFillColor.Name))
                                    s.SymbolSize = CSng(ini.GetKeyText(Sect, "SymbolSize", CStr(6)))
                                    s.Visible = CBool(ini.GetKeyText(Sect, "Visible", CStr(True)))
                                End If

                            Else
                                ' Table-backed series locate their table by project and table
                                ' name.
                                Dim ProjectName As String = ini.GetKeyText(Sect, "ProjectName", "")

                                Dim TableName As String = ini.GetKeyText(Sect, "TableName")
                                Dim tableProjectName As String = ProjectName & vbTab & TableName
                                ' The key is built as in the table loop. It is the table name
                                ' alone for old-format files or an empty project, and otherwise
                                ' the project and table joined by a tab.
                                If OldProjTable = True Or ProjectName = "" Then
                                    tableProjectName = TableName
                                Else
                                    tableProjectName = ProjectName & vbTab & TableName
                                End If

                                ' When the table under that key was opened under another name, the
                                ' series is redirected to the project and table actually loaded.
                                If TableNameDict.ContainsKey(tableProjectName) Then
                                    ProjectName = TableNameDict(tableProjectName).Split(vbTab)(0)
                                    TableName = TableNameDict(tableProjectName).Split(vbTab)(1)
                                End If

                                'Previously, the grabbed tables were forced to contain no ".".  The ones that currently did contain one were assumed 
                                'being of the form "name1.name2", and replaced with "[name1.name2]" *except* these are coverted text files that contain the suffix "#TXT"  The 
                                'suffix is replaced with a "." to make "name1.name2#TXT" to "[name1.name2.TXT]" as needed by Graph 4, so we have to
                                'exclude these from the original parsing that converts all "." to "]." in the .graph file.  Now we are doing it here.
                                For Each t In OpenTables
                                    ' A table is tried when it is invalid, or when its project
                                    ' matches and either its name matches after bracket removal
                                    ' with '#' read as '.', or its upper-cased name without #TXT
                                    ' equals the upper-cased saved name. For example, Flow#TXT
                                    ' matches flow.
                                    If (Not t.TableIsValid OrElse _
                                        (t.ProjectName = ProjectName AndAlso (RemoveBrackets(t.TableName.Replace("#", ".")) = RemoveBrackets(TableName.Replace("#", ".")) Or _
                                         t.TableName.ToUpper.Replace("#TXT", "") = TableName.ToUpper))) Then

                                        ' The first table whose AddSeries succeeds takes the
                                        ' series, and the search stops. Each candidate that fails
                                        ' adds a line to SeriesErrors and the search goes on, so
                                        ' one series can log several lines.
                                        If g.AddSeries(t, StationID, PCode, CDate(DateTimeStr), TimeWindow, AggregationPeriod, StationList, PCodeList, DateList, YAxis, YAxisIndex, False, MoreCriteria, CalcPointsX, CalcPointsY, True) Then  'AddSeries manages the check for this to succeed
                                            Dim s As clsSeries = g.Series(g.Series.Count - 1)
                                            With s
                                                .SuspendGetData = True
                                                .Label = ini.GetKeyText(Sect, "Label", .Label)
                                                .AutoLabel = CBool(ini.GetKeyText(Sect, "AutoLabel", CStr(.AutoLabel)))
                                                .XAxis = CType(CInt(ini.GetKeyText(Sect, "XAxis", CStr(clsSeries.enumXAxis.Bottom))), clsSeries.enumXAxis)
                                                .SmoothCurve = CBool(ini.GetKeyText(Sect, "SmoothCurve", CStr(False)))
                                                .LineColor = Color.FromName(ini.GetKeyText(Sect, "LineColor", .LineColor.Name))
                                                .LineType = CType(CInt(ini.GetKeyText(Sect, "LineType", CStr(clsSeries.enumLineType.Solid))), clsSeries.enumLineType)
                                                .LineWidth = CSng(ini.GetKeyText(Sect, "LineWidth", CStr(1)))
                                                .SymbolFill = CBool(ini.GetKeyText(Sect, "SymbolFill", CStr(False)))
                                                .SymbolType = CType(CInt(ini.GetKeyText(Sect, "SymbolType", CStr(.SymbolType))), clsSeries.enumSymbolType)
                                                .SymbolBorderColor = Color.FromName(ini.GetKeyText(Sect, "SymbolBorderColor", .SymbolBorderColor.Name))
                                                .SymbolFillColor = Color.FromName(ini.GetKeyText(Sect, "SymbolFillColor", .SymbolFillColor.Name))
                                                ' In this path the box-whisker cap applies only when
                                                ' the active tab is a time-series graph. Sizes above
                                                ' 10 are divided by 10 and rounded to even, so 60
                                                ' gives 6 and 45 gives 4; all other sizes are used
                                                ' as read.
                                                Dim tmpSymbolSize As Double = CDbl(ini.GetKeyText(Sect, "SymbolSize", CStr(6)))
                                                'This was done because box whisker symbol sizes were broken for most importing into Gen 4 (the new rewritten version) because they were being read in as 
                                                'being up to 100 times their intended size.   The solution was to set a cap for box whisker symbols at 10.  To code this we needed to add the code
                                                'in the if statement below.
                                                'The fix here in LoadSettings likely is not entirely robust, but saving and re-opening the file now fixes the issue permanently.  However, users
                                                'could still run into the BW symbol size issue until they save the affected file at least once with the fix implemented.
                                                If (ActiveGraphTab.GraphType = enumGraphType.TimeSeries AndAlso (.SymbolType = clsSeries.enumSymbolType.Box_Whisker Or .SymbolType = clsSeries.enumSymbolType.BW_Outliers)) Then
                                                    If tmpSymbolSize > 10 Then
                                                        .SymbolSize = CSng(Math.Round(tmpSymbolSize / 10))
                                                    Else
                                                        .SymbolSize = CSng(tmpSymbolSize)
                                                    End If
                                                Else
                                                    .SymbolSize = CSng(tmpSymbolSize)
                                                End If
                                                ' A missing Visible key leaves the series shown.
                                                .Visible = CBool(ini.GetKeyText(Sect, "Visible", "True"))
                                                .StatsAlignment = StatsAlignment
                                                .StatsBorder = StatsBorder
                                                .StatsFont = StatsFont
                                                .StatsPosition = StatsPosition

                                                .StatsText = StatsText
                                                .StatsVisible = StatsVisibile
                                                .IsCalc = False

                                                ' Type-specific settings are applied by casting to
                                                ' the series class that belongs to the active graph
                                                ' type. MissingDataInterval is written straight to
                                                ' its field.
                                                Select Case ActiveGraphTab.GraphType
                                                    Case enumGraphType.TimeSeries
                                                        CType(s, clsSeriesTimeSeries)._MissingDataInterval = MissingDataInterval

                                                    Case enumGraphType.Profile
                                                        CType(s, clsSeriesLongProfile).ProfXPlot = CType(CInt(ProfXPlot), clsGraphTab.enumProfileXPlot)

                                                    Case enumGraphType.Probability
                                                        CType(s, clsSeriesProbability).ProbOption = CType(CInt(ProbOption), enumProbOption)

                                                    Case enumGraphType.Scatter
                                                        CType(s, clsSeriesScatter).StationIDX = StationIDX
                                                        CType(s, clsSeriesScatter).PCodeX = PCodeX
                                                        CType(s, clsSeriesScatter).PCodeListX = PCodeListX
                                                End Select
                                                ' Data is fetched once, after every property has
                                                ' been set.
                                                .SuspendGetData = False
                                                .GetData()
                                            End With
                                            Exit For
                                        End If
                                        SeriesErrors &= String.Format("Table: {0}; Station ID: {1}; PCode: {2}\n", t.ToString, StationID, PCode)
                                    End If
                                Next
                            End If
                        End If
                    Next
                    ' Static keeps this flag across calls on this form, so after the first warning
                    ' later loads stay silent even when series fail.
                    Static SerMisMsgShown As Boolean = False
                    If SeriesErrors <> "" AndAlso Not SerMisMsgShown Then
                        WarningMsg("Unable to load series because table is missing or has changed, or one or more series reference missing Station IDs or PCodes. The following affected series were removed:\n\n{0}\n\nNote: this type of warning message will not be repeated this session.", SeriesErrors)
                        SerMisMsgShown = True
                    End If
                    ' The zoom is reset to the loaded series before the stored axis settings are
                    ' applied.
                    g.ZoomExtents(Nothing, Nothing)

                    For AxisCount As Integer = 1 To 2       'Actually read the axis properties
                        Dim ax As New clsAxis(g.Zed, CType(Choose(AxisCount, clsAxis.enumAxis.XAxis, clsAxis.enumAxis.X2Axis), clsAxis.enumAxis), 0, ActiveGraphTab.GraphOptions.FontScaleFactor)
                        ' The X axes are typed Date for time-series graphs and Linear otherwise
                        ' before LoadAxis reads their sections. The Y axes keep the type clsAxis
                        ' gives them.
                        If ActiveGraphTab.GraphType = enumGraphType.TimeSeries Then ax.AxisType = clsAxis.enumScaleType.Date Else ax.AxisType = clsAxis.enumScaleType.Linear
                        ' FormatOnly is always False in this branch, so LoadAxis receives False
                        ' and True here.
                        LoadAxis(ax, ini, String.Format("Graph{0}-XAxis{1}", GraphCount, AxisCount), FormatOnly, True, InvariantFormat)
                        For YAxisIndexCount As Integer = 0 To 4
                            ax = New clsAxis(g.Zed, CType(Choose(AxisCount, clsAxis.enumAxis.YAxis, clsAxis.enumAxis.Y2Axis), clsAxis.enumAxis), YAxisIndexCount, ActiveGraphTab.GraphOptions.FontScaleFactor)
                            LoadAxis(ax, ini, String.Format("Graph{0}-YAxis{1}_{2}", GraphCount, AxisCount, YAxisIndexCount), FormatOnly, True, InvariantFormat)
                        Next
                    Next
                    ' On profile graphs, box-whisker series fetch their data again once the axes
                    ' are loaded.
                    If g.GraphType = enumGraphType.Profile Then
                        For Each s As clsSeries In g.Series
                            If s.IsBoxWhisker Then s.GetData()
                        Next
                    End If
                    Sect = "Graph" & GraphCount
                    ' Drawn objects come from GraphN-GraphObjM sections and are added to the
                    ' object list of the ZedGraph pane.
                    For i As Integer = 0 To CInt(ini.GetKeyText(Sect, "NumGraphObjects", CStr(0))) - 1
                        Sect = "Graph" & GraphCount & "-GraphObj" & i
                        Dim ObjectType As String = ini.GetKeyText(Sect, "Type")
                        Dim X1 As Double = Double.MinValue
                        Dim Y1 As Double = Double.MinValue
                        Dim X2 As Double = Double.MinValue
                        Dim Y2 As Double = Double.MinValue
                        ' Coordinates have no default. A missing or unreadable value throws, and
                        ' the load ends in the Catch block.
                        If InvariantFormat Then
                            X1 = Double.Parse(ini.GetKeyText(Sect, "X1"), CultureInfo.InvariantCulture)
                            Y1 = Double.Parse(ini.GetKeyText(Sect, "Y1"), CultureInfo.InvariantCulture)
                            X2 = Double.Parse(ini.GetKeyText(Sect, "X2"), CultureInfo.InvariantCulture)
                            Y2 = Double.Parse(ini.GetKeyText(Sect, "Y2"), CultureInfo.InvariantCulture)
                        Else
                            X1 = CDbl(ini.GetKeyText(Sect, "X1"))
                            Y1 = CDbl(ini.GetKeyText(Sect, "Y1"))
                            X2 = CDbl(ini.GetKeyText(Sect, "X2"))
                            Y2 = CDbl(ini.GetKeyText(Sect, "Y2"))
                        End If
                        Dim ColorStr As String = ini.GetKeyText(Sect, "Color", CStr(Color.Black.ToArgb))
                        ' Colors are stored as ARGB integers, and a value that reads as 0 becomes
                        ' black.
                        If Val(ColorStr) = 0 Then
                            ColorStr = CStr(Color.Black.ToArgb)
                        End If
                        Dim ObjColor As Color = Color.FromArgb(CInt(ColorStr))
                        ' Width defaults to 0, and Val makes unreadable text 0 as well.
                        Dim LineWidth As Integer = CInt(Val(ini.GetKeyText(Sect, "Width", CStr(0))))
                        Dim Obj As GraphObj = Nothing
                        With g.Zed.GraphPane.GraphObjList
                            ' Type is compared in upper case. Arrow heads are at least 12 and
                            ' otherwise four times the line width, so width 2 gives 12 and width 5
                            ' gives 20. Ellipses and boxes use X2 - X1 and Y2 - Y1 as width and
                            ' height with a transparent fill. Text boxes turn \n markers into line
                            ' breaks and are centred on X1, Y1.
                            Select Case ObjectType.ToUpper
                                Case "ARROW"
                                    Obj = New ArrowObj(ObjColor, Math.Max(12, LineWidth * 4), X1, Y1, X2, Y2) : CType(Obj, ArrowObj).Line.Width = LineWidth
                                Case "LINE"
                                    Obj = New LineObj(ObjColor, X1, Y1, X2, Y2) : CType(Obj, LineObj).Line.Width = LineWidth
                                Case "ELLIPSE"
                                    Obj = New EllipseObj(X1, Y1, X2 - X1, Y2 - Y1, ObjColor, Drawing.Color.Transparent) : CType(Obj, BoxObj).Border.Width = LineWidth
                                Case "BOX"
                                    Obj = New BoxObj(X1, Y1, X2 - X1, Y2 - Y1, ObjColor, Drawing.Color.Transparent) : CType(Obj, BoxObj).Border.Width = LineWidth
                                Case "TEXTBOX"
                                    Obj = New TextObj(ini.GetKeyText(Sect, "Text").Replace("\n", vbCrLf), X1, Y1, CoordType.ChartFraction, AlignH.Center, AlignV.Center)
                            End Select
                            ' Every object is placed in chart-fraction coordinates, where 0 to 1
                            ' spans the chart area. Type must be one of the five names above,
                            ' because otherwise Obj is still Nothing at this point.
                            Obj.Location.CoordinateFrame = CoordType.ChartFraction
                            .Add(Obj)
                        End With
                    Next
                    ' DoEvents lets a status-bar click be handled, so the cancel flag can be seen
                    ' before the next graph is built.
                    WriteProgress(Me, GraphCount, NumGraphs - 1, "Loading graph tab: {0} (click status bar to cancel)...", g.Name)
                    Application.DoEvents()
                    If _IsLoadCancelled Then Return
                    With g.AnimationInfo
                        Sect = "Graph" & GraphCount
                        ' The animation toolbar is hidden by default and the speed defaults to 3.
                        .ToolbarVisible = CBool(ini.GetKeyText(Sect, "AnimToolbar", CStr(False)))
                        .Speed = CInt(ini.GetKeyText(Sect, "AnimSpeed", CStr(3)))
                    End With
                    ' Animation limits and menus are refreshed for the finished tab. Y axes are
                    ' reset only when the graph has series, and profile scales only for Profile
                    ' graphs.
                    ResetAnimationLimits()
                    EnableMenus()
                    EnableGraphMenus()                              'enables the menu related to the selected graph
                    If NumSeries > 0 Then g.ResetYAxes()            'resets the Y-axes of the selected graph
                    If g.GraphType = enumGraphType.Profile Then g.ResetProfileScales()
                    g.Zed.AxisChange()
                    g.Zed.Refresh()
                    ' The title is set last so it reflects the series and options just loaded.
                    ActiveGraphTab.SetGraphTitle()
                Next
                ' After all tabs are loaded, the first one is selected.
                TabGraph.SelectedIndex = 0
                ' When tables are open but the first tab has no series, the LoadSettings overload
                ' that takes a clsIniFile runs with Nothing, and the table-management menu item is
                ' clicked.
                If OpenTables.Count > 0 And ActiveGraphTab.Series.Count = 0 Then
                    LoadSettings(CType(Nothing, clsIniFile))
                    mnuToolsManage.PerformClick()
                End If
                ' _IsModified ends up True only if some table was opened under a project and name
                ' different from its saved key.
                _IsModified = False
                For Each de As System.Collections.Generic.KeyValuePair(Of String, String) In TableNameDict
                    If de.Key <> de.Value Then
                        _IsModified = True
                        Exit For
                    End If
                Next
            End If
            ini = Nothing
        Catch ex As Exception
            ' If the error left only the trailing tab, a blank graph tab is inserted at index 0
            ' and selected, so the form still has a graph to show.
            With TabGraph
                If .TabCount = 1 Then
                    .TabPages.Insert(0, "")
                    AddGraphTab(.TabPages(0), Nothing)
                    .SelectedIndex = 0
                End If
            End With
            ' The exception is shown to the user and not rethrown.
            ErrorMsg("An error occurred while trying to read the .Graph file.", ex)
        Finally
            ' This cleanup runs after success, errors, cancellation and early returns alike.
            statusMain.Cursor = Cursors.Default
            ResetAnimationLimits()
            ' The animation time step is restored only when a graph tab is active.
            If Not ActiveGraphTab() Is Nothing Then SetAnimationTimeStep(ActiveGraphTab.AnimationInfo.TimeStep)
            SetTabTooltip()
            UpdateTabDropdown()
            ' Outside format-only loads, the series and axis lists are refilled and the first
            ' properties page is selected.
            If Not FormatOnly And Not ActiveGraphTab() Is Nothing Then  'Just reposition the series list and axis list to point at the first item
                FillSeriesList()
                SetAxisProperties()
                tabProperties.SelectedIndex = 0
            End If
            If Not FormatOnly Then WriteProgress(Me)
            ' LoadingSettings is cleared last, after all the refresh calls above have run.
            LoadingSettings = False

        End Try
    End Sub

#End Region

End Class
