Imports System.Globalization
Imports System.IO
Imports WRDB.IniFile
Imports ZedGraph

''' <summary>
''' Graph tabs, the series manager, settings files, the animation and the menu and toolbar
''' dispatchers of the graph window.
''' </summary>
Partial Public Class frmGraph
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Lists of the table last shown in the series manager, reused when it opens again.
    ''' </summary>
    Friend Structure structSeriesLists
        Dim TableName As String
        Dim Branches() As Object
        Dim Stations() As Object
        Dim PCodes() As Object
    End Structure

    ''' <summary>
    ''' Friend, so other code in the same assembly can read and fill it. Until something fills it,
    ''' TableName and the three arrays are Nothing.
    ''' </summary>
    Friend SeriesLists As structSeriesLists

#Region "Graph tabs"

    ''' <summary>
    ''' Adds a graph tab before the "+" tab, selects it and gives it the default settings (from ini,
    ''' or the user's default file when ini is Nothing).
    ''' </summary>
    Friend Sub AddGraphTab(ByVal ini As clsIniFile)
        ' The "+" tab is always last, so inserting at TabCount - 1 puts the new page just before
        ' it. The name is built before the insert runs. For example, with two graph tabs plus "+",
        ' TabCount is 3, so the page is inserted at index 2 and named "Graph 3".
        TabGraph.TabPages.Insert(TabGraph.TabCount - 1, "Graph " & TabGraph.TabCount)
        ' After the insert the new page sits at TabCount - 2, the slot just before "+".
        Dim Page As TabPage = TabGraph.TabPages(TabGraph.TabCount - 2)
        ' The page already has text here, so the two-argument overload keeps that name.
        AddGraphTab(Page, ini)
        ' Selecting the page before loading settings makes it the active tab for what follows.
        ' DuplicateGraphTab relies on this when it reads ActiveGraphTab right after this call.
        TabGraph.SelectedTab = Page
        LoadSettings(ini)
        ' Rebuilds the Tabs dropdown so it lists the new page and checks it as the selected one.
        UpdateTabDropdown()
    End Sub

    ''' <summary>
    ''' Puts a new clsGraphTab on an existing tab page.
    ''' </summary>
    Friend Sub AddGraphTab(ByVal Page As TabPage, ByVal ini As clsIniFile)
        ' Pages inserted by RemoveGraphTabs come in with empty text, so they are named from their
        ' 1-based position; a page at index 0 becomes "Graph 1".
        If Page.Text = "" Then Page.Text = "Graph " & (TabGraph.TabPages.IndexOf(Page) + 1)
        Page.ImageIndex = 0
        Dim g As New clsGraphTab(Page)
        ' Any zoom on the graph counts as an unsaved change, even when no setting was edited.
        AddHandler g.Zed.ZoomEvent, Sub() _IsModified = True
        ' A page inserted in front of the selected one keeps the selected index but is not shown
        ' (Mono); selecting it again shows it.
        If TabGraph.SelectedTab Is Page AndAlso Not Page.Visible Then
            ' Going through -1 forces a real index change so the control shows the page.
            ' SelectedIndexChanged returns at once for -1, so this extra step does no other work.
            TabGraph.SelectedIndex = -1
            TabGraph.SelectedTab = Page
        End If
    End Sub

    ''' <summary>
    ''' Puts the active tab's axes, titles and options back to their defaults.
    ''' </summary>
    Friend Sub Reset()
        ' Both resets act on the active tab; with no tab there is nothing to reset.
        If ActiveGraphTab() Is Nothing Then Return
        With ActiveGraphTab()
            .GraphOptions.Reset()
            .Reset()
        End With
    End Sub

    ''' <summary>
    ''' Removes the tab at Index, which need not be the selected one. Index must be a graph tab (0
    ''' to TabCount - 2). Each series' curve is detached before the tab is disposed and its page
    ''' dropped, and callers fix the selection afterwards.
    ''' </summary>
    Private Sub RemoveGraphTab(ByVal Index As Integer)
        Dim g As clsGraphTab = ActiveGraphTab(Index)
        For Each s As clsSeries In g.Series
            s.RemoveZedCurve()
        Next
        g.Dispose()
        TabGraph.TabPages.RemoveAt(Index)
    End Sub

    ''' <summary>
    ''' Removes every graph tab but the one at Keep (-1 removes all and starts one empty tab).
    ''' </summary>
    Private Sub RemoveGraphTabs(ByVal Keep As Integer)
        ' Holds the page itself rather than its index, because every removal shifts the indexes of
        ' the pages after it.
        Dim KeepPage As TabPage = Nothing
        If Keep >= 0 Then KeepPage = TabGraph.TabPages(Keep)
        ' Walks backwards from the last graph tab, skipping "+" at TabCount - 1, so a removal
        ' never shifts a page still to be visited. Example: with A, B, C, "+" and Keep = 1, i = 2
        ' removes C, i = 1 keeps B and i = 0 removes A, so B ends up at index 0.
        For i As Integer = TabGraph.TabCount - 2 To 0 Step -1
            If TabGraph.TabPages(i) IsNot KeepPage Then RemoveGraphTab(i)
        Next
        ' With Keep = -1 only "+" is left, so an empty page is inserted at 0 and given a new graph
        ' tab. Unlike the one-argument AddGraphTab, this overload does not call LoadSettings.
        If KeepPage Is Nothing Then
            TabGraph.TabPages.Insert(0, "")
            AddGraphTab(TabGraph.TabPages(0), Nothing)
        End If
        ' Either way the surviving or new tab is at index 0.
        TabGraph.SelectedIndex = 0
        _IsModified = True
    End Sub

    ''' <summary>
    ''' Copies the active tab: the same graph type, series, formats, options and axis limits.
    ''' </summary>
    Private Sub DuplicateGraphTab()
        ' The source is captured first, because adding the new tab makes that tab the active one.
        Dim src As clsGraphTab = ActiveGraphTab()
        ' Adds and selects a new tab with the default settings; from here on ActiveGraphTab
        ' returns the copy.
        AddGraphTab(CType(Nothing, clsIniFile))
        Dim dst As clsGraphTab = ActiveGraphTab()
        dst.Name = src.Name & " (copy)"
        dst.GraphType = src.GraphType
        dst.ProfileXPlot = src.ProfileXPlot
        ' Reset runs after the graph type and profile plot are copied, so it acts on the tab in
        ' its new type.
        dst.Reset()
        For Each s As clsSeries In src.Series
            ' Calculated series have no query to rerun, so their curve is cloned and handed over
            ' together with the stats text and visibility. Every other series is added again from
            ' its table and query settings and then reread.
            If s.IsCalc Then
                Dim c As LineItem = CType(s.ZedCurve.Clone, LineItem)
                dst.AddSeries(s, c, s.StatsText, s.StatsVisible)
            ElseIf dst.AddSeries(s.Table, s.StationID, s.PCode, CDate(s.DateTime), s.TimeWindow, s.AggregationPeriod, s.StationList, s.PCodeList, s.DateList, s.YAxis, s.YAxisIndex, False, s.MoreCriteria, "", "", True) Then
                Dim n As clsSeries = dst.Series(dst.Series.Count - 1)
                n.LineColor = s.LineColor : n.LineType = s.LineType : n.LineWidth = s.LineWidth : n.SmoothCurve = s.SmoothCurve
                n.SymbolType = s.SymbolType : n.SymbolSize = s.SymbolSize : n.SymbolFill = s.SymbolFill
                n.SymbolBorderColor = s.SymbolBorderColor : n.SymbolFillColor = s.SymbolFillColor
                n.Label = s.Label : n.AutoLabel = s.AutoLabel : n.Visible = s.Visible
                ' SuspendGetData is cleared and GetData runs only after every format has been
                ' copied, so the data are read once per series.
                n.SuspendGetData = False
                n.GetData()
            End If
        Next
        ' Only these six options are copied; the rest, fonts included, keep the new tab's
        ' defaults.
        With dst.GraphOptions
            .GraphTitle = src.GraphOptions.GraphTitle
            .AutoGraphTitle = src.GraphOptions.AutoGraphTitle
            .LegendVisible = src.GraphOptions.LegendVisible
            .LegendPos = src.GraphOptions.LegendPos
            .NoteText = src.GraphOptions.NoteText
            .FillColor = src.GraphOptions.FillColor
        End With
        dst.ZoomExtents(Nothing, Nothing)
        _IsModified = True
        ' The menus and the series list are refreshed once, after all series have been added.
        EnableMenus()
        EnableGraphMenus()
        FillSeriesList()
    End Sub

    Private Sub mnuTab_Click(sender As Object, e As EventArgs) Handles mnuTabAdd.Click, mnuTabGraphAdd.Click, mnuTabCopy.Click, mnuTabGraphDuplicate.Click,
        mnuTabRemove.Click, mnuTabGraphRemove.Click, mnuTabRemoveAll.Click, mnuTabGraphRemoveAll.Click, mnuTabRemoveAllButThis.Click, mnuTabRename.Click
        Try
            ' Clicking Pause runs tbAnim_ItemClicked, which stops the animation timer. No
            ' animation step can then run against a tab that is being added, removed or renamed.
            tbAnimPause.PerformClick()
            If sender Is mnuTabAdd Or sender Is mnuTabGraphAdd Then
                AddGraphTab(CType(Nothing, clsIniFile))
                _IsModified = True
            ElseIf sender Is mnuTabCopy Or sender Is mnuTabGraphDuplicate Then
                DuplicateGraphTab()
            ElseIf sender Is mnuTabRemove Or sender Is mnuTabGraphRemove Then
                ' A TabCount of 2 means one graph tab plus "+". Removing it goes through
                ' RemoveGraphTabs(-1), which leaves a fresh empty tab, so at least one graph tab
                ' always remains.
                If TabGraph.TabCount <= 2 Then
                    RemoveGraphTabs(-1)
                Else
                    Dim i As Integer = TabGraph.SelectedIndex
                    RemoveGraphTab(i)
                    ' Clamps the selection to the last graph tab so it never lands on "+", which
                    ' would add a tab. Example: with A, B, C, "+", removing C at index 2 leaves
                    ' TabCount 3, and Min(2, 1) selects B.
                    TabGraph.SelectedIndex = Math.Min(i, TabGraph.TabCount - 2)
                    _IsModified = True
                End If
            ElseIf sender Is mnuTabRemoveAll Or sender Is mnuTabGraphRemoveAll Then
                ' OrElse means expert mode skips the confirmation; otherwise the tabs go only if
                ' the user answers OK.
                If ExpertMode OrElse WarningMsg("All graph tabs will be removed; do you want to continue?") = Windows.Forms.DialogResult.OK Then RemoveGraphTabs(-1)
            ElseIf sender Is mnuTabRemoveAllButThis Then
                ' Every tab except the selected one is removed, and the kept tab then moves to
                ' index 0.
                RemoveGraphTabs(TabGraph.SelectedIndex)
            ElseIf sender Is mnuTabRename Then
                ' Cancelling the box returns "", and then the name is left unchanged.
                Dim Name As String = InputBox("Enter the new name of this graph tab:", "Rename Tab", ActiveGraphTab.Name)
                ' Both statements after Then belong to the single-line If, so the modified flag is
                ' set only when a name was entered.
                If Name <> "" Then ActiveGraphTab.Name = Name : _IsModified = True
            End If
            ' Runs after every command, so the dropdown and menus always match the tabs as they
            ' now stand.
            UpdateTabDropdown()
            EnableMenus()
            EnableGraphMenus()
        Catch ex As Exception
            ErrorMsg("", ex)
        End Try
    End Sub

    Private Sub mnuTabMove_DropDownItemClicked(sender As Object, e As ToolStripItemClickedEventArgs) Handles mnuTabMove.DropDownItemClicked
        ' The clicked dropdown item decides where the tab goes, since MoveTab compares it with the
        ' four move items.
        MoveTab(e.ClickedItem)
    End Sub

    Private Sub mnuTabGraphMoveEnd_Click(sender As Object, e As EventArgs) Handles mnuTabGraphMoveEnd.Click
        ' The graph context menu's Move to End reuses the Tabs menu item as the key MoveTab
        ' compares against.
        MoveTab(mnuTabMoveEnd)
    End Sub

    ''' <summary>
    ''' Moves the active tab to the beginning, one place left or right, or to the end; the "+" tab
    ''' stays last.
    ''' </summary>
    Private Sub MoveTab(ByVal Item As ToolStripItem)
        Dim i As Integer = TabGraph.SelectedIndex
        ' Last is the index of the last graph tab; "+" at Last + 1 is never a target.
        Dim Last As Integer = TabGraph.TabCount - 2
        Dim NewIndex As Integer = i
        If Item Is mnuTabMoveBeg Then NewIndex = 0
        If Item Is mnuTabMoveLeft Then NewIndex = Math.Max(0, i - 1)
        If Item Is mnuTabMoveRight Then NewIndex = Math.Min(Last, i + 1)
        If Item Is mnuTabMoveEnd Then NewIndex = Last
        ' Moving left from the first tab or right from the last tab clamps back to i, and then
        ' nothing changes.
        If NewIndex = i Then Return
        Dim Page As TabPage = TabGraph.TabPages(i)
        ' NewIndex counts positions after the removal. Example: moving A right in A, B, C, "+"
        ' removes A to leave B, C, "+", then inserts it at 1 to give B, A, C, "+".
        TabGraph.TabPages.RemoveAt(i)
        TabGraph.TabPages.Insert(NewIndex, Page)
        ' Selects the page again, because removing it changed the selection.
        TabGraph.SelectedTab = Page
        _IsModified = True
        UpdateTabDropdown()
    End Sub

    Private Sub mnuTabApplyAll_Click(sender As Object, e As EventArgs) Handles mnuTabApplyAll.Click, mnuTabGraphApplyAll.Click
        ' Toggles the flag that TabsToChange reads, and keeps both menu items' check marks in step
        ' with it.
        ApplyToAllTabs = Not ApplyToAllTabs
        mnuTabApplyAll.Checked = ApplyToAllTabs
        mnuTabGraphApplyAll.Checked = ApplyToAllTabs
    End Sub

    ''' <summary>
    ''' Lists the graph tabs under the toolbar's Tabs button.
    ''' </summary>
    Friend Sub UpdateTabDropdown()
        ' The list is rebuilt from scratch so that item positions match tab indexes, which
        ' tbTabs_DropDownItemClicked relies on.
        tbTabs.DropDownItems.Clear()
        For i As Integer = 0 To TabGraph.TabCount - 2
            Dim item As New ToolStripMenuItem(TabGraph.TabPages(i).Text)
            ' Only the selected tab is checked; while "+" is selected no item is checked.
            item.Checked = (i = TabGraph.SelectedIndex)
            tbTabs.DropDownItems.Add(item)
        Next
    End Sub

    Private Sub tbTabs_DropDownItemClicked(sender As Object, e As ToolStripItemClickedEventArgs) Handles tbTabs.DropDownItemClicked
        ' An item's position equals its tab's index, because UpdateTabDropdown adds the items in
        ' tab order.
        TabGraph.SelectedIndex = tbTabs.DropDownItems.IndexOf(e.ClickedItem)
    End Sub

    ''' <summary>
    ''' The "+" tab adds a graph tab; any other tab becomes the one the menus and panels show.
    ''' </summary>
    Private Sub TabGraph_SelectedIndexChanged(sender As Object, e As EventArgs) Handles TabGraph.SelectedIndexChanged
        Try
            ' -1 occurs during the reselect in AddGraphTab, and changes are ignored while
            ' LoadingSettings is set, so neither case refreshes the panels.
            If TabGraph.SelectedIndex = -1 OrElse LoadingSettings Then Return
            If TabGraph.SelectedIndex = TabGraph.TabCount - 1 Then
                ' Selecting "+" adds a tab, but only once the form has loaded. The new tab selects
                ' itself, which raises this handler again for its index and does the refresh
                ' there.
                If FormIsLoaded Then AddGraphTab(CType(Nothing, clsIniFile)) : _IsModified = True
                Return
            End If
            tbAnimPause.PerformClick()
            ' Keeps the form's graph type in step with the tab now shown before the menus are
            ' enabled from it.
            _GraphType = ActiveGraphTab.GraphType
            EnableMenus()
            EnableGraphMenus()
            FillSeriesList()
            SetAxisProperties()
            ' The property grid edits the active tab's options object directly.
            pgGraphOptions.SelectedObject = ActiveGraphTab.GraphOptions
            UpdateTabDropdown()
            ' The open data table window is pointed at the newly active tab and redrawn.
            If TableForm IsNot Nothing Then TableForm.SetGraphTab(ActiveGraphTab) : TableForm.Refresh()
            If StatsForm IsNot Nothing Then StatsForm.Refresh()
        Catch ex As Exception
            ErrorMsg("", ex)
        End Try
    End Sub

#End Region

#Region "Series panel and series manager"

    ''' <summary>
    ''' Opens the series manager for the active tab; ShowOpen first asks for a file or table.
    ''' </summary>
    Friend Sub ManageSeries(ByVal ShowOpen As Boolean)
        Try
            If ActiveGraphTab() Is Nothing Then Return
            ' Stops any playing animation before the modal dialog opens.
            tbAnimPause.PerformClick()
            Dim f As New frmSeries
            f.ShowOpen = ShowOpen
            f.ShowDialog(Me)
            ' A form shown with ShowDialog is not disposed when it closes, so it is disposed here.
            f.Dispose()
            ' The series may have changed in the dialog, so the menus, the series list and any
            ' open table and stats windows are refreshed.
            EnableMenus()
            EnableGraphMenus()
            FillSeriesList()
            If TableForm IsNot Nothing Then TableForm.Refresh()
            If StatsForm IsNot Nothing Then StatsForm.Refresh()
        Catch ex As Exception
            ErrorMsg("", ex)
        End Try
    End Sub

    Private Sub mnuToolsManage_Click(sender As Object, e As EventArgs) Handles mnuToolsManage.Click
        ManageSeries(False)
    End Sub

    ''' <summary>
    ''' Lists the active tab's series in the properties panel, checked when visible.
    ''' </summary>
    Friend Sub FillSeriesList()
        ' BeginUpdate and EndUpdate batch the refill into a single redraw.
        lstSeries.BeginUpdate()
        lstSeries.Items.Clear()
        If ActiveGraphTab() IsNot Nothing Then
            For Each s As clsSeries In ActiveGraphTab.Series
                ' Items are added in Series order, so a list index is also the series' index in
                ' the tab. Each item's check state follows the series' visibility.
                lstSeries.Items.Add(s.Label, s.Visible)
            Next
        End If
        lstSeries.EndUpdate()
        ' The grid is cleared so it never keeps showing a series from the previous tab.
        pgSeries.SelectedObject = Nothing
        If lstSeries.Items.Count > 0 Then lstSeries.SelectedIndex = 0
        ' Remove is enabled only when there is a series to remove.
        btnRemove.Enabled = lstSeries.Items.Count > 0
    End Sub

    Private Sub mnuToolsOptions_Click(sender As Object, e As EventArgs) Handles mnuToolsOptions.Click
        Dim f As New frmOptions
        f.ShowDialog(Me)
        f.Dispose()
        EnableMenus()
        EnableGraphMenus()
    End Sub

#End Region

#Region "Settings files"

    ''' <summary>
    ''' Reads a font written by SaveFont (family, size, style) into Font.
    ''' </summary>
    Private Sub LoadFont(ByRef Font As Font, ByVal ini As clsIniFile, ByVal Sect As String, ByVal Prefix As String, ByVal Apply As Boolean)
        ' A missing FontName means no font was saved under this prefix, and the Font passed in
        ' stays unchanged.
        Dim Family As String = ini.GetKeyText(Sect, Prefix & "FontName", "")
        If Family = "" Then Return
        ' Val reads only a period as the decimal point, whatever the culture, which matches the
        ' invariant size SaveFont writes. A missing size keeps the current one; for example "10.5"
        ' gives 10.5.
        Dim Size As Single = CSng(Val(ini.GetKeyText(Sect, Prefix & "FontSize", CStr(Font.Size))))
        ' The style is stored as its integer flags; for example 3 is Bold plus Italic.
        Dim Style As FontStyle = CType(CInt(Val(ini.GetKeyText(Sect, Prefix & "FontStyle", CStr(CInt(Font.Style))))), FontStyle)
        ' Math.Max keeps a saved size of 0 or less from reaching the Font constructor, which
        ' rejects it; a size of 0 becomes 1 point.
        Font = New Font(Family, Math.Max(1, Size), Style, GraphicsUnit.Point)
    End Sub

    Private Sub SaveFont(ByVal Font As Font, ByVal ini As clsIniFile, ByVal Sect As String, ByVal Prefix As String)
        ' With no font nothing is written, so LoadFont later leaves that font alone.
        If Font Is Nothing Then Return
        ini.SetKeyText(Sect, Prefix & "FontName", Font.FontFamily.Name)
        ini.SetKeyText(Sect, Prefix & "FontSize", Font.Size.ToString(CultureInfo.InvariantCulture))
        ini.SetKeyText(Sect, Prefix & "FontStyle", CInt(Font.Style))
    End Sub

    ''' <summary>
    ''' Reads one axis section written by SaveAxis. FormatOnly leaves the limits alone; Full also
    ''' reads the auto scale flags and the limits.
    ''' </summary>
    Private Sub LoadAxis(ByVal Axis As clsAxis, ByVal ini As clsIniFile, ByVal Sect As String, ByVal FormatOnly As Boolean, ByVal Full As Boolean, ByVal InvariantFormat As Boolean)
        ' When the section is absent the axis keeps all its current settings.
        If Not ini.GetSectionNames.Contains(Sect) Then Return
        ' Num parses a limit and falls back to Def, the axis's current value, when the text does
        ' not parse. Files flagged InvariantFormat are parsed in the invariant culture, so "1.5"
        ' gives 1.5. Files without the flag are parsed in the current culture, so "1,5" reads as
        ' 1.5 only where the comma is the decimal separator.
        Dim Num As Func(Of String, Double, Double) = Function(Key As String, Def As Double) As Double
                                                        Dim s As String = ini.GetKeyText(Sect, Key, "")
                                                        Dim v As Double
                                                        If InvariantFormat Then
                                                            If Double.TryParse(s, NumberStyles.Float, CultureInfo.InvariantCulture, v) Then Return v
                                                        ElseIf IsNumeric(s) Then
                                                            Return CDbl(s)
                                                        End If
                                                        Return Def
                                                    End Function
        With Axis
            Dim st As clsAxis.enumScaleType = .AxisType
            ' An unknown scale type name fails TryParse and leaves the axis type unchanged.
            If [Enum].TryParse(ini.GetKeyText(Sect, "ScaleType", .AxisType.ToString), st) Then .AxisType = st
            Dim t As String = ini.GetKeyText(Sect, "Title", .Title)
            ' When AutoTitle is on, the saved title text is ignored.
            Dim AutoTitle As Boolean = CBool(ini.GetKeyText(Sect, "AutoTitle", CStr(.AutoTitle)))
            If Not AutoTitle Then .Title = t
            .AutoTitle = AutoTitle
            .Reverse = CBool(ini.GetKeyText(Sect, "Reverse", CStr(.Reverse)))
            .LabelFormat = ini.GetKeyText(Sect, "LabelFormat", .LabelFormat)
            .MajorGrid = CBool(ini.GetKeyText(Sect, "Gridlines", CStr(.MajorGrid)))
            ' Each font goes through a local variable, is loaded by LoadFont, and is then assigned
            ' back to the axis property.
            Dim f As Font = .TitleFont
            LoadFont(f, ini, Sect, "Title", True)
            .TitleFont = f
            f = .LabelFont
            LoadFont(f, ini, Sect, "Label", True)
            .LabelFont = f
            ' Limits are read only when Full is set and FormatOnly is not. Missing auto scale keys
            ' default to "True", so those limits stay automatic.
            If Full AndAlso Not FormatOnly Then
                .AutoScaleMin = CBool(ini.GetKeyText(Sect, "AutoScaleMin", "True"))
                .AutoScaleMax = CBool(ini.GetKeyText(Sect, "AutoScaleMax", "True"))
                ' A limit is read only for an end that is not auto scaled, and an unparsable value
                ' keeps the current limit.
                If Not .AutoScaleMin Then .Min = Num("Min", .Min)
                If Not .AutoScaleMax Then .Max = Num("Max", .Max)
            End If
        End With
    End Sub

    ''' <summary>
    ''' Writes every key LoadAxis reads. The limits use the "R" round-trip format in the invariant
    ''' culture, so a limit such as 0.1 reloads as exactly the same Double.
    ''' </summary>
    Private Sub SaveAxis(ByVal Axis As clsAxis, ByVal ini As clsIniFile, ByVal Sect As String)
        With Axis
            ini.SetKeyText(Sect, "ScaleType", .AxisType.ToString)
            ini.SetKeyText(Sect, "Title", .Title)
            ini.SetKeyText(Sect, "AutoTitle", .AutoTitle)
            ini.SetKeyText(Sect, "Reverse", .Reverse)
            ini.SetKeyText(Sect, "LabelFormat", .LabelFormat)
            ini.SetKeyText(Sect, "Gridlines", .MajorGrid)
            SaveFont(.TitleFont, ini, Sect, "Title")
            SaveFont(.LabelFont, ini, Sect, "Label")
            ini.SetKeyText(Sect, "AutoScaleMin", .AutoScaleMin)
            ini.SetKeyText(Sect, "AutoScaleMax", .AutoScaleMax)
            ini.SetKeyText(Sect, "Min", .Min.ToString("R", CultureInfo.InvariantCulture))
            ini.SetKeyText(Sect, "Max", .Max.ToString("R", CultureInfo.InvariantCulture))
        End With
    End Sub

    ''' <summary>
    ''' Writes the graph to a .graph (INI) file in the form LoadSettings reads, numbers in the
    ''' invariant culture. FormatOnly writes only the active tab's formats (a defaults file), and
    ''' SaveSeriesFormats then also keeps its series formats as the defaults for new series.
    ''' </summary>
    Friend Sub SaveSettings(ByVal FileName As String, ByVal FormatOnly As Boolean, ByVal SaveSeriesFormats As Boolean)
        Try
            ' Deleting the old file first keeps any of its sections, such as those of tabs that no
            ' longer exist, out of the rewritten file.
            If File.Exists(FileName) Then File.Delete(FileName)
            Dim ini As New clsIniFile(FileName, True)
            Dim Inv As CultureInfo = CultureInfo.InvariantCulture
            ' Marks the numbers as written in the invariant culture, the case LoadAxis's
            ' InvariantFormat argument handles.
            ini.SetKeyText("General", "InvariantFormat", True)

            ' Layouts and tables are written only for a full graph file, not for a defaults file.
            If Not FormatOnly Then
                ini.SetKeyText("Layouts", "ActiveLayoutName", ActiveLayoutName)
                ini.SetKeyText("Layouts", "NumLayouts", Layouts.Count)
                Dim LayoutCount As Integer = 0
                ' Sections are numbered Layout0, Layout1 and so on in the order the layouts come
                ' out of Layouts.Values.
                For Each l As clsLayout In Layouts.Values
                    Dim Sect As String = "Layout" & LayoutCount
                    With l
                        ini.SetKeyText(Sect, "Name", .Name)
                        ini.SetKeyText(Sect, "NumRows", .NumRows)
                        ini.SetKeyText(Sect, "NumCols", .NumCols)
                        ini.SetKeyText(Sect, "AutoAssign", .AutoAssign)
                        ini.SetKeyText(Sect, "Landscape", .Landscape)
                        ini.SetKeyText(Sect, "Margin_Left", .Margins.Left)
                        ini.SetKeyText(Sect, "Margin_Right", .Margins.Right)
                        ini.SetKeyText(Sect, "Margin_Top", .Margins.Top)
                        ini.SetKeyText(Sect, "Margin_Bottom", .Margins.Bottom)
                        ini.SetKeyText(Sect, "Margin_RowCol", .RowColMargin.ToString(Inv))
                        ini.SetKeyText(Sect, "DrawBorders", .DrawBorders)
                        ini.SetKeyText(Sect, "NumPages", .PageContents.Count)
                        For PageCount As Integer = 0 To .PageContents.Count - 1
                            ' Every page writes a fixed grid of 3 rows by 2 columns, whatever
                            ' NumRows and NumCols are. Keys look like "Page0_Pane_C1R2".
                            For RowCount = 0 To 2
                                For ColCount = 0 To 1
                                    ini.SetKeyText(Sect, String.Format("Page{0}_Pane_C{1}R{2}", PageCount, ColCount, RowCount), .PageContents(PageCount)(ColCount, RowCount))
                                Next
                            Next
                        Next
                    End With
                    LayoutCount += 1
                Next

                ini.SetKeyText("Tables", "AppDataPath", clsApplicationSettings.AppDataPath)
                ini.SetKeyText("Tables", "NumTables", OpenTables.Count)
                For TableCount As Integer = 0 To OpenTables.Count - 1
                    Dim Sect As String = "Table" & TableCount
                    With OpenTables(TableCount)
                        ' The table type is saved as its integer value.
                        ini.SetKeyText(Sect, "TableType", CInt(.TableType))
                        ini.SetKeyText(Sect, "RelativePath", .RelativePath)
                        ini.SetKeyText(Sect, "DataSource", .DataSource)
                        ' DatabaseType is written only when the table has a project with a
                        ' database.
                        If .WRDBProject IsNot Nothing AndAlso .WRDBProject.DB IsNot Nothing Then ini.SetKeyText(Sect, "DatabaseType", .WRDBProject.DB.DatabaseType.ToString)
                        ini.SetKeyText(Sect, "DatabaseName", .DatabaseName)
                        ini.SetKeyText(Sect, "TableName", .TableName)
                        ini.SetKeyText(Sect, "TableFile", .TableFile)
                        ini.SetKeyText(Sect, "SqlString", .SQLString)
                        ini.SetKeyText(Sect, "ResultCheckSum", .ResultCheckSum.ToString("R", Inv))
                        ini.SetKeyText(Sect, "ProjectName", .ProjectName)
                        ' Calibration tables add their own keys to the same Table section.
                        If .TableType = clsTable.enumTableType.Calibration Then .Calibration.SaveSettings(ini, Sect)
                    End With
                Next
            End If

            ini.SetKeyText("Graphs", "ApplyToAll", ApplyToAllTabs)
            ' A defaults file holds only the selected tab. Example: with tab 3 selected,
            ' FirstGraph and LastGraph are both 3, NumGraphs is 1 and the section is named
            ' "Graph0". A full file covers tabs 0 to TabCount - 2.
            Dim FirstGraph As Integer = IIf(FormatOnly, TabGraph.SelectedIndex, 0)
            Dim LastGraph As Integer = IIf(FormatOnly, TabGraph.SelectedIndex, TabGraph.TabCount - 2)
            ini.SetKeyText("Graphs", "NumGraphs", LastGraph - FirstGraph + 1)
            For GraphCount As Integer = 0 To LastGraph - FirstGraph
                Dim g As clsGraphTab = ActiveGraphTab(FirstGraph + GraphCount)
                ' Sections are numbered from 0 by GraphCount, not by tab index.
                Dim Sect As String = "Graph" & GraphCount
                ini.SetKeyText(Sect, "Name", g.Name)
                ini.SetKeyText(Sect, "GraphType", CInt(g.GraphType))
                ini.SetKeyText(Sect, "ShowPointValues", g.Zed.IsShowPointValues)
                ini.SetKeyText(Sect, "ProfileXPlot", CInt(g.ProfileXPlot))
                ini.SetKeyText(Sect, "TimeStep", g.AnimationInfo.TimeStep)
                ini.SetKeyText(Sect, "AnimToolbar", g.AnimationInfo.ToolbarVisible)
                ini.SetKeyText(Sect, "AnimSpeed", g.AnimationInfo.Speed)
                With g.GraphOptions
                    ini.SetKeyText(Sect, "Title", .GraphTitle)
                    ini.SetKeyText(Sect, "AutoTitle", .AutoGraphTitle)
                    SaveFont(.TitleFont, ini, Sect, "Title")
                    ini.SetKeyText(Sect, "UseFontScaleFactor", .UseFontScaleFactor)
                    ini.SetKeyText(Sect, "LegendPosition", CInt(.LegendPos))
                    ini.SetKeyText(Sect, "LegendVisible", .LegendVisible)
                    ini.SetKeyText(Sect, "LegendReversed", .LegendReversed)
                    ini.SetKeyText(Sect, "LegendBorder", .LegendBorder)
                    SaveFont(.LegendFont, ini, Sect, "Legend")
                    ini.SetKeyText(Sect, "Notes", .NoteText)
                    ini.SetKeyText(Sect, "NoteVisible", .NoteVisible)
                    ini.SetKeyText(Sect, "NotePosition", CInt(.NotePosition))
                    ini.SetKeyText(Sect, "NoteAlignment", CInt(.NoteAlignment))
                    ini.SetKeyText(Sect, "NoteBorder", .NoteBorder)
                    SaveFont(.NoteFont, ini, Sect, "Note")
                    ' Color.Name gives a known color's name, or the ARGB value in hex for a color
                    ' without one.
                    ini.SetKeyText(Sect, "BackgroundColor", .FillColor.Name)
                    ini.SetKeyText(Sect, "ZoomOption", CInt(.ZoomOption))
                    ini.SetKeyText(Sect, "ScrollBars", .ScrollBars)
                    ini.SetKeyText(Sect, "ShowPoints", .ShowPoints)
                    ini.SetKeyText(Sect, "LineType", CInt(.LineType))
                    ini.SetKeyText(Sect, "LineWidth", .LineWidth.ToString(Inv))
                    ini.SetKeyText(Sect, "SymbolSize", .SymbolSize.ToString(Inv))
                    ini.SetKeyText(Sect, "SymbolFill", .SymbolFill)
                End With

                ' A defaults file without series formats writes no series. With SaveSeriesFormats
                ' it writes only their format keys, because of the Continue For below.
                Dim NumSeries As Integer = IIf(FormatOnly And Not SaveSeriesFormats, 0, g.Series.Count)
                ini.SetKeyText(Sect, "NumSeries", NumSeries)
                For SeriesCount As Integer = 0 To NumSeries - 1
                    Dim s As clsSeries = g.Series(SeriesCount)
                    Dim SSect As String = Sect & "-Series" & SeriesCount
                    ini.SetKeyText(SSect, "SmoothCurve", s.SmoothCurve)
                    ini.SetKeyText(SSect, "LineColor", s.LineColor.Name)
                    ini.SetKeyText(SSect, "LineType", CInt(s.LineType))
                    ini.SetKeyText(SSect, "LineWidth", s.LineWidth.ToString(Inv))
                    ini.SetKeyText(SSect, "SymbolFill", s.SymbolFill)
                    ini.SetKeyText(SSect, "SymbolType", CInt(s.SymbolType))
                    ini.SetKeyText(SSect, "SymbolBorderColor", s.SymbolBorderColor.Name)
                    ini.SetKeyText(SSect, "SymbolFillColor", s.SymbolFillColor.Name)
                    ini.SetKeyText(SSect, "SymbolSize", s.SymbolSize.ToString(Inv))
                    ' In a defaults file each series stops here, after its format keys.
                    If FormatOnly Then Continue For
                    ini.SetKeyText(SSect, "StationID", s.StationID)
                    ini.SetKeyText(SSect, "PCode", s.PCode)
                    ini.SetKeyText(SSect, "DateTime", CDate(s.DateTime).ToString(Inv))
                    With s.MoreCriteria
                        ' The With expression may be Nothing; its members are read only inside
                        ' this If.
                        If s.MoreCriteria IsNot Nothing Then
                            ini.SetKeyText(SSect, "MinDate", .MinDate.ToString(Inv))
                            ini.SetKeyText(SSect, "MaxDate", .MaxDate.ToString(Inv))
                            ini.SetKeyText(SSect, "MinDepth", .MinDepth.ToString("R", Inv))
                            ini.SetKeyText(SSect, "MaxDepth", .MaxDepth.ToString("R", Inv))
                            ini.SetKeyText(SSect, "MinWidth", .MinWidth.ToString("R", Inv))
                            ini.SetKeyText(SSect, "MaxWidth", .MaxWidth.ToString("R", Inv))
                            ' Each code list is joined with commas into a single key.
                            ini.SetKeyText(SSect, "CCodes", String.Join(",", .lstCCodes.ToArray))
                            ini.SetKeyText(SSect, "LCodes", String.Join(",", .lstLCodes.ToArray))
                            ini.SetKeyText(SSect, "QCodes", String.Join(",", .lstQCodes.ToArray))
                            ini.SetKeyText(SSect, "SCodes", String.Join(",", .lstSCodes.ToArray))
                        End If
                    End With
                    ini.SetKeyText(SSect, "TimeWindow", CInt(s.TimeWindow))
                    ini.SetKeyText(SSect, "AggregationPeriod", CInt(s.AggregationPeriod))
                    ini.SetKeyText(SSect, "StationList", s.StationList)
                    ini.SetKeyText(SSect, "PCodeList", s.PCodeList)
                    ini.SetKeyText(SSect, "DateList", s.DateList)
                    ini.SetKeyText(SSect, "IsCalc", s.IsCalc)
                    ' A calculated series has no table to reread, so its points are stored
                    ' instead. X and Y go in separate lists in the same order; for example points
                    ' (1, 2.5) and (2, 3) give "1;2" and "2.5;3".
                    If s.IsCalc Then
                        Dim xs As New List(Of String), ys As New List(Of String)
                        For i As Integer = 0 To s.ZedCurve.NPts - 1
                            xs.Add(s.ZedCurve.Points(i).X.ToString("R", Inv))
                            ys.Add(s.ZedCurve.Points(i).Y.ToString("R", Inv))
                        Next
                        ini.SetKeyText(SSect, "CalcPointsX", String.Join(";", xs.ToArray))
                        ini.SetKeyText(SSect, "CalcPointsY", String.Join(";", ys.ToArray))
                    End If
                    ini.SetKeyText(SSect, "YAxis", CInt(s.YAxis))
                    ini.SetKeyText(SSect, "YAxisIndex", CInt(s.YAxisIndex))
                    ini.SetKeyText(SSect, "XAxis", CInt(s.XAxis))
                    ini.SetKeyText(SSect, "StatsText", s.StatsText)
                    ini.SetKeyText(SSect, "StatsPosition", CInt(s.StatsPosition))
                    ini.SetKeyText(SSect, "StatsAlignment", CInt(s.StatsAlignment))
                    ini.SetKeyText(SSect, "StatsVisible", s.StatsVisible)
                    ini.SetKeyText(SSect, "StatsBorder", s.StatsBorder)
                    SaveFont(s.StatsFont, ini, SSect, "Stats")
                    ini.SetKeyText(SSect, "Label", s.Label)
                    ini.SetKeyText(SSect, "AutoLabel", s.AutoLabel)
                    ini.SetKeyText(SSect, "Visible", s.Visible)
                    ' Only series with a table get ProjectName and TableName keys.
                    If s.Table IsNot Nothing Then
                        ini.SetKeyText(SSect, "ProjectName", s.Table.ProjectName)
                        ini.SetKeyText(SSect, "TableName", s.Table.TableName)
                    End If
                    ' Each series subtype adds its own keys beside the common ones.
                    If TypeOf s Is clsSeriesTimeSeries Then ini.SetKeyText(SSect, "MissingDataInterval", CType(s, clsSeriesTimeSeries)._MissingDataInterval.ToString("R", Inv))
                    If TypeOf s Is clsSeriesLongProfile Then ini.SetKeyText(SSect, "ProfXPlot", CInt(CType(s, clsSeriesLongProfile).ProfXPlot))
                    If TypeOf s Is clsSeriesProbability Then ini.SetKeyText(SSect, "ProbOption", CInt(CType(s, clsSeriesProbability).ProbOption))
                    If TypeOf s Is clsSeriesScatter Then
                        ini.SetKeyText(SSect, "StationIDX", CType(s, clsSeriesScatter).StationIDX)
                        ini.SetKeyText(SSect, "PCodeX", CType(s, clsSeriesScatter).PCodeX)
                        ini.SetKeyText(SSect, "PCodeListX", CType(s, clsSeriesScatter).PCodeListX)
                    End If
                Next

                ' AxisCount 1 covers X and the first Y side, and 2 covers X2 and Y2, because
                ' Choose picks its argument by that 1-based index. Five Y axis indexes, 0 to 4,
                ' are written per side, in sections such as "Graph0-YAxis2_3". Axes are written
                ' for defaults files too.
                For AxisCount As Integer = 1 To 2
                    SaveAxis(New clsAxis(g.Zed, CType(Choose(AxisCount, clsAxis.enumAxis.XAxis, clsAxis.enumAxis.X2Axis), clsAxis.enumAxis), 0, g.GraphOptions.FontScaleFactor), ini, String.Format("Graph{0}-XAxis{1}", GraphCount, AxisCount))
                    For YAxisIndexCount As Integer = 0 To 4
                        SaveAxis(New clsAxis(g.Zed, CType(Choose(AxisCount, clsAxis.enumAxis.YAxis, clsAxis.enumAxis.Y2Axis), clsAxis.enumAxis), YAxisIndexCount, g.GraphOptions.FontScaleFactor), ini, String.Format("Graph{0}-YAxis{1}_{2}", GraphCount, AxisCount, YAxisIndexCount))
                    Next
                Next

                ' Drawing objects (those with no Tag); notes and stats boxes are rebuilt from their settings.
                Dim NumObj As Integer = 0
                ' Drawing objects are written only in a full graph file.
                If Not FormatOnly Then
                    For Each Obj As GraphObj In g.Zed.GraphPane.GraphObjList
                        If Obj.Tag IsNot Nothing Then Continue For
                        Dim OSect As String = String.Format("Graph{0}-GraphObj{1}", GraphCount, NumObj)
                        Dim Type As String = ""
                        Dim Color As Color = Drawing.Color.Black
                        Dim Width As Single = 1
                        ' In ZedGraph ArrowObj derives from LineObj and EllipseObj from BoxObj, so
                        ' each subclass is tested before its base. Otherwise arrows would be saved
                        ' as lines and ellipses as boxes.
                        If TypeOf Obj Is ArrowObj Then
                            Type = "Arrow" : Color = CType(Obj, ArrowObj).Line.Color : Width = CType(Obj, ArrowObj).Line.Width
                        ElseIf TypeOf Obj Is LineObj Then
                            Type = "Line" : Color = CType(Obj, LineObj).Line.Color : Width = CType(Obj, LineObj).Line.Width
                        ElseIf TypeOf Obj Is EllipseObj Then
                            Type = "Ellipse" : Color = CType(Obj, BoxObj).Border.Color : Width = CType(Obj, BoxObj).Border.Width
                        ElseIf TypeOf Obj Is BoxObj Then
                            Type = "Box" : Color = CType(Obj, BoxObj).Border.Color : Width = CType(Obj, BoxObj).Border.Width
                        ElseIf TypeOf Obj Is TextObj Then
                            Type = "Textbox" : Color = CType(Obj, TextObj).FontSpec.FontColor
                            ' Line breaks become a literal \n so the text stays on a single INI
                            ' line.
                            ini.SetKeyText(OSect, "Text", CType(Obj, TextObj).Text.Replace(vbCrLf, "\n"))
                        Else
                            ' Object types not listed above are skipped and do not use up a
                            ' section number.
                            Continue For
                        End If
                        ' The location is stored as two corners; for X = 1 and Width = 2, X2 is 3.
                        With Obj.Location
                            ini.SetKeyText(OSect, "Type", Type)
                            ini.SetKeyText(OSect, "X1", .X.ToString("R", Inv))
                            ini.SetKeyText(OSect, "Y1", .Y.ToString("R", Inv))
                            ini.SetKeyText(OSect, "X2", (.X + .Width).ToString("R", Inv))
                            ini.SetKeyText(OSect, "Y2", (.Y + .Height).ToString("R", Inv))
                        End With
                        ini.SetKeyText(OSect, "Color", Color.ToArgb)
                        ' CInt rounds to the nearest whole number, with ties going to the even
                        ' one, so 1.5 becomes 2 and 2.5 also becomes 2.
                        ini.SetKeyText(OSect, "Width", CInt(Width))
                        NumObj += 1
                    Next
                End If
                ' Written even when FormatOnly is set, and then it is 0.
                ini.SetKeyText(Sect, "NumGraphObjects", NumObj)
            Next
            ' All keys are written to disk in a single Save at the end.
            ini.Save()
        Catch ex As Exception
            ErrorMsg("Unable to save the graph settings to " & FileName, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Loads the series data kept beside a .graph file (FileName.data.graph) in place of the tables.
    ''' </summary>
    Private Sub LoadData(ByVal FileName As String)
        ' The data file name replaces the extension; for example "Survey.graph" becomes
        ' "Survey.data.graph".
        Dim DataFile As String = Path.ChangeExtension(FileName, ".data.graph")
        If FileName = "" OrElse Not File.Exists(DataFile) Then
            WarningMsg("No saved data were found for this graph; save the data first.")
            Return
        End If
        ' The data file is read with the same LoadSettings as an ordinary graph file.
        LoadSettings(DataFile, False, False, Nothing)
    End Sub

    ''' <summary>
    ''' Saves the graph with every series stored as calculated points, so it can be shown without
    ''' its tables.
    ''' </summary>
    Private Sub SaveData(ByVal FileName As String)
        ' An unsaved graph first goes through Save As, and cancelling that stops here.
        If FileName = "" Then
            If Not SaveAs() Then Return
            FileName = GroupFileName
        End If
        ' Calc records only the series this method switches, so series that were already
        ' calculated stay that way afterwards.
        Dim Calc As New List(Of clsSeries)
        For i As Integer = 0 To TabGraph.TabCount - 2
            For Each s As clsSeries In ActiveGraphTab(i).Series
                ' With IsCalc set, SaveSettings writes each series' current points rather than
                ' only its query.
                If Not s.IsCalc Then s.IsCalc = True : Calc.Add(s)
            Next
        Next
        Try
            SaveSettings(Path.ChangeExtension(FileName, ".data.graph"), False, False)
        Finally
            For Each s As clsSeries In Calc
                s.IsCalc = False
            Next
        End Try
    End Sub

    ''' <summary>
    ''' Opens a file chosen from the recent files list.
    ''' </summary>
    Private Sub RecentFileHandler(ByVal Number As Integer, ByVal FileName As String)
        Try
            ' A file that no longer exists is dropped from the recent files list by its number.
            If Not File.Exists(FileName) Then
                WarningMsg("The file {0} no longer exists.", FileName)
                mru.RemoveFile(Number)
                Return
            End If
            ' A False result from PromptSave leaves the current graph open.
            If _IsModified AndAlso Not PromptSave() Then Return
            GroupFileName = FileName
            ResetTitleBar()
            ' The ConfirmTables setting is stored as text and defaults to "False".
            LoadSettings(FileName, False, CBool(GetSetting(REGAPP, "General", "ConfirmTables", "False")), Nothing)
            ' The file is added to the recent files list after it has been loaded.
            mru.AddFile(FileName)
            EnableMenus()
            EnableGraphMenus()
        Catch ex As Exception
            ErrorMsg("", ex)
        End Try
    End Sub

#End Region

#Region "Animation"

    ''' <summary>
    ''' Sets the animation date range from the active tab's series (model output times or the dates
    ''' of the data) and puts the trackbar at the series date.
    ''' </summary>
    Friend Sub ResetAnimationLimits()
        If ActiveGraphTab() Is Nothing Then Return
        With ActiveGraphTab.AnimationInfo
            ' The range starts inverted so that the first valid date sets both ends.
            Dim MinDate As Date = Date.MaxValue, MaxDate As Date = Date.MinValue
            For Each s As clsSeries In ActiveGraphTab.Series
                If s.DateList Is Nothing Then Continue For
                ' DateList holds dates separated by semicolons; entries that are not dates are
                ' skipped.
                For Each d As String In s.DateList.Split(";"c)
                    If IsDate(d) Then
                        If CDate(d) < MinDate Then MinDate = CDate(d)
                        If CDate(d) > MaxDate Then MaxDate = CDate(d)
                    End If
                Next
            Next
            ' With no valid date MinDate is still above MaxDate, and the limits are left as they
            ' were.
            If MinDate > MaxDate Then Return
            .MinDate = MinDate
            .MaxDate = MaxDate
            ' The first series' date becomes the position when it is a date, and it is then
            ' clamped into the new range.
            If ActiveGraphTab.Series.Count > 0 AndAlso IsDate(ActiveGraphTab.Series(0).DateTime) Then .DateTime = CDate(ActiveGraphTab.Series(0).DateTime)
            If .DateTime < MinDate Or .DateTime > MaxDate Then .DateTime = MinDate
        End With
    End Sub

    ''' <summary>
    ''' BMD time steps need a BMD or BMD2 table; other series are set to step through their dates.
    ''' </summary>
    Private Sub CheckAnimationBMDSeries()
        If ActiveGraphTab() Is Nothing Then Return
        With ActiveGraphTab.AnimationInfo
            ' Only a BMD time window needs checking.
            If .TimeWindow <> enumTimeWindow.BMD Then Return
            For Each s As clsSeries In ActiveGraphTab.Series
                ' A single series whose table is neither BMD nor BMD2 switches the whole tab to
                ' one-day steps. Series without a table are ignored.
                If s.Table IsNot Nothing AndAlso s.Table.TableType <> clsTable.enumTableType.BMD AndAlso s.Table.TableType <> clsTable.enumTableType.BMD2 Then
                    .TimeWindow = enumTimeWindow._1_Day
                    ActiveGraphTab.SetSeriesTimeWindow(.TimeWindow)
                    Exit For
                End If
            Next
        End With
        ' Reached only when the window was BMD on entry, since the Return above leaves the method.
        SetAnimationTimeStep(ActiveGraphTab.AnimationInfo.TimeStep)
    End Sub

    ''' <summary>
    ''' Moving the trackbar moves every series of the tab to the date it stands for.
    ''' </summary>
    Private Sub trkAnim_ValueChanged(sender As Object, e As EventArgs) Handles trkAnim.ValueChanged
        Try
            ' Nothing moves when the tab has no series.
            If ActiveGraphTab() Is Nothing OrElse ActiveGraphTab.Series.Count = 0 Then Return
            Dim NewDate As Date
            With ActiveGraphTab.AnimationInfo
                ' BMD steps take their time from the first open table. The trackbar position
                ' becomes a step index: Minimum 0, SmallChange 5 and Value 15 give index 3,
                ' clamped to the last time.
                If .TimeWindow = enumTimeWindow.BMD AndAlso OpenTables.Count > 0 Then
                    Dim Step1 As Integer = Math.Max(1, trkAnim.SmallChange)
                    Dim Index As Integer = CInt(Math.Round((trkAnim.Value - trkAnim.Minimum) / Step1))
                    With OpenTables(0)
                        Select Case .TableType
                            Case clsTable.enumTableType.BMD : NewDate = .dsBMD.Time(Math.Min(Index, .dsBMD.NumTimes - 1))
                            Case clsTable.enumTableType.BMD2 : NewDate = .dsBMD2.NthMoment(Math.Min(Index, .dsBMD2.NumMoments - 1))
                            ' For other table types the series are left where they are.
                            Case Else : Return
                        End Select
                    End With
                Else
                    If .MaxDate <= .MinDate Then Return
                    ' The date is interpolated linearly across the range. Example: a 10-day range
                    ' (14400 minutes) on a 0-100 trackbar at 25 gives 3600 minutes, so 2.5 days
                    ' after MinDate. Math.Max avoids dividing by zero when Maximum equals Minimum.
                    NewDate = .MinDate.AddMinutes(.MaxDate.Subtract(.MinDate).TotalMinutes * (trkAnim.Value - trkAnim.Minimum) / Math.Max(1, trkAnim.Maximum - trkAnim.Minimum))
                End If
                ' The date is stored on the tab first, and then every series is moved to it.
                .DateTime = NewDate
            End With
            ActiveGraphTab.SetSeriesDateTime(NewDate, CType(-1, enumTimeWindow))
            Statusbar.Text = NewDate.ToString(MyDateTimeFormat)
        Catch ex As Exception
            ' The timer is stopped so that playback halts on an error.
            AnimTimer.Stop()
            ErrorMsg("", ex)
        End Try
    End Sub

    Private Sub tbAnim_ItemClicked(sender As Object, e As ToolStripItemClickedEventArgs) Handles tbAnim.ItemClicked
        With trkAnim
            If e.ClickedItem Is tbAnimBeg Then
                ' Assigning Value raises trkAnim_ValueChanged, which moves the series.
                AnimTimer.Stop() : .Value = .Minimum
            ElseIf e.ClickedItem Is tbAnimPrev Then
                AnimTimer.Stop() : .Value = Math.Max(.Minimum, .Value - .SmallChange)
            ElseIf e.ClickedItem Is tbAnimNext Then
                AnimTimer.Stop() : .Value = Math.Min(.Maximum, .Value + .SmallChange)
            ElseIf e.ClickedItem Is tbAnimEnd Then
                AnimTimer.Stop() : .Value = .Maximum
            ElseIf e.ClickedItem Is tbAnimPlay Then
                ' Speed 1 to 7 maps to the interval: 1 gives 1000 ms, 4 gives 100 ms and 5 to 7
                ' give 1 ms.
                If ActiveGraphTab() IsNot Nothing Then AnimTimer.Interval = CInt(Choose(ActiveGraphTab.AnimationInfo.Speed, 1000, 500, 200, 100, 1, 1, 1))
                AnimTimer.Start()
            ElseIf e.ClickedItem Is tbAnimPause Then
                AnimTimer.Stop()
            ElseIf e.ClickedItem Is tbAnimClose Then
                AnimTimer.Stop() : mnuToolbarAnim.Checked = False
            End If
        End With
        ' Play and Pause are enabled from the timer's state after any item, including clicks made
        ' in code.
        tbAnimPlay.Enabled = Not AnimTimer.Enabled
        tbAnimPause.Enabled = AnimTimer.Enabled
    End Sub

    Private Sub mnuViewAnimateSpeed_DropDownItemClicked(sender As Object, e As ToolStripItemClickedEventArgs) Handles mnuViewAnimateSpeed.DropDownItemClicked, tbAnimSpeed.DropDownItemClicked
        ' The sender is either the View menu or the toolbar dropdown; both hold the speeds in the
        ' same order, so Index is the same in each and Speed is Index + 1.
        Dim Index As Integer = CType(sender, ToolStripDropDownItem).DropDownItems.IndexOf(e.ClickedItem)
        If ActiveGraphTab() IsNot Nothing Then ActiveGraphTab.AnimationInfo.Speed = Index + 1
        CheckDropDownItem(mnuViewAnimateSpeed, Index)
        CheckDropDownItem(tbAnimSpeed, Index)
        ' The interval changes at once only while the animation is playing.
        If AnimTimer.Enabled Then AnimTimer.Interval = CInt(Choose(Index + 1, 1000, 500, 200, 100, 1, 1, 1))
    End Sub

    ''' <summary>
    ''' Writes every animation step of the active tab as a numbered image, the frames of a movie.
    ''' </summary>
    Private Sub mnuFileMovie_Click(sender As Object, e As EventArgs) Handles mnuFileMovie.Click
        Try
            ' With no series there is nothing to animate.
            If ActiveGraphTab() Is Nothing OrElse ActiveGraphTab.Series.Count = 0 Then Return
            AnimTimer.Stop()
            Dim dlg As New SaveFileDialog
            dlg.Filter = "PNG Image Frames (*.png)|*.png"
            dlg.Title = "Save Animation Frames As"
            dlg.InitialDirectory = GetSetting(REGAPP, "SendToImage", "Directory", AppDataPath)
            If dlg.ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then Return
            ' Base is the chosen path without its extension; the frames are saved as
            ' Base_0000.png, Base_0001.png and so on.
            Dim Base As String = Path.Combine(Path.GetDirectoryName(dlg.FileName), Path.GetFileNameWithoutExtension(dlg.FileName))
            Dim Frame As Integer = 0
            _IsBuildCancelled = False
            With trkAnim
                Dim StepSize As Integer = Math.Max(1, .SmallChange)
                ' The loop steps by SmallChange, like the Next button. When the range is not a
                ' multiple of the step the last frame falls short of Maximum: 0 to 10 in steps of
                ' 3 gives frames at 0, 3, 6 and 9.
                For v As Integer = .Minimum To .Maximum Step StepSize
                    .Value = v
                    ' Setting Value moves the series through ValueChanged. DoEvents then lets the
                    ' graph redraw and lets a status bar click set _IsBuildCancelled before the
                    ' image is saved.
                    Application.DoEvents()
                    ActiveGraphTab.Zed.GraphPane.GetImage().Save(String.Format("{0}_{1:0000}.png", Base, Frame), Imaging.ImageFormat.Png)
                    Frame += 1
                    WriteProgress(Me, v - .Minimum, .Maximum - .Minimum, "Saving animation frames (click status bar to cancel)...")
                    If _IsBuildCancelled Then Exit For
                Next
            End With
            ' The progress call with only the form runs after the loop and in the Catch.
            WriteProgress(Me)
            ' The folder is remembered for the next image save.
            SaveSetting(REGAPP, "SendToImage", "Directory", Path.GetDirectoryName(dlg.FileName))
            If Not ExpertMode Then WarningMsg("{0} animation frames were saved as {1}_NNNN.png.", Frame, Base)
        Catch ex As Exception
            WriteProgress(Me)
            ErrorMsg("", ex)
        End Try
    End Sub

#End Region

#Region "Menu and toolbar dispatchers"

    Private Sub mnuView_DropDownItemClicked(sender As Object, e As ToolStripItemClickedEventArgs) Handles mnuView.DropDownItemClicked
        Try
            Dim Item As ToolStripItem = e.ClickedItem
            ' The menu is closed before the command runs.
            mnuView.DropDown.Close()
            Dim g As clsGraphTab = ActiveGraphTab()
            If g Is Nothing Then Return
            If Item Is mnuViewCopy Then
                ' False stops ZedGraph from showing its confirmation message after the copy.
                g.Zed.Copy(False)
            ElseIf Item Is mnuViewZoomPrev Then
                ' Steps back one entry in ZedGraph's zoom history.
                g.Zed.ZoomOut(g.Zed.GraphPane)
            ElseIf Item Is mnuViewZoomAll Then
                g.ZoomExtents(Nothing, Nothing)
            ElseIf Item Is mnuViewZoomLimits Then
                ' Back to the limits set on the axes (not the data extents).
                g.Zed.ZoomOutAll(g.Zed.GraphPane)
                g.Zed.AxisChange()
                g.Zed.Refresh()
            ElseIf Item Is mnuViewGridlines Then
                ' The new check state is applied to the X and first Y axis gridlines of every tab
                ' TabsToChange returns.
                mnuViewGridlines.Checked = Not mnuViewGridlines.Checked
                For Each tab As clsGraphTab In TabsToChange()
                    tab.Zed.GraphPane.XAxis.MajorGrid.IsVisible = mnuViewGridlines.Checked
                    tab.Zed.GraphPane.YAxis.MajorGrid.IsVisible = mnuViewGridlines.Checked
                    tab.Zed.Refresh()
                Next
                _IsModified = True
            ElseIf Item Is mnuViewLegend Then
                mnuViewLegend.Checked = Not mnuViewLegend.Checked
                For Each tab As clsGraphTab In TabsToChange()
                    tab.GraphOptions.LegendVisible = mnuViewLegend.Checked
                    tab.Zed.AxisChange()
                    tab.Zed.Refresh()
                Next
                _IsModified = True
            ElseIf Item Is mnuViewRefresh Or Item Is mnuViewRefreshSave Then
                For Each tab As clsGraphTab In TabsToChange()
                    For Each s As clsSeries In tab.Series
                        ' Calculated series have no table, so only the others reread their data.
                        If Not s.IsCalc Then s.GetData()
                    Next
                    ' Refresh zooms to the data. Refresh-and-save only redraws, which keeps the
                    ' current axis ranges.
                    If Item Is mnuViewRefresh Then
                        tab.ZoomExtents(Nothing, Nothing)
                    Else
                        tab.Zed.Refresh()
                    End If
                Next
                If TableForm IsNot Nothing Then TableForm.Refresh()
                If StatsForm IsNot Nothing Then StatsForm.Refresh()
            ElseIf Item Is mnuViewAnimate Then
                ' Shows the animation toolbar and then starts playback through its Play button.
                mnuToolbarAnim.Checked = True
                tbAnimPlay.PerformClick()
            ElseIf Item Is mnuViewData Then
                ' The table window is created again if it was never made or has been closed and
                ' disposed.
                If TableForm Is Nothing OrElse TableForm.IsDisposed Then TableForm = New frmTable
                TableForm.SetGraphTab(g)
                TableForm.Show(Me)
                TableForm.Refresh()
            ElseIf Item Is mnuViewStats Then
                ' The stats window is created once and reused after that.
                If StatsForm Is Nothing Then StatsForm = New frmStats
                StatsForm.Show(Me)
                StatsForm.Refresh()
            End If
        Catch ex As Exception
            ErrorMsg("", ex)
        End Try
    End Sub

    ''' <summary>
    ''' The tabs a View change applies to: all of them when Apply to All Tabs is on.
    ''' </summary>
    Private Function TabsToChange() As List(Of clsGraphTab)
        Dim l As New List(Of clsGraphTab)
        ' Indexes stop at TabCount - 2, so the "+" tab is never included.
        If ApplyToAllTabs Then
            For i As Integer = 0 To TabGraph.TabCount - 2
                l.Add(ActiveGraphTab(i))
            Next
        Else
            l.Add(ActiveGraphTab())
        End If
        Return l
    End Function

    ''' <summary>
    ''' Toolbar buttons run the matching menu command.
    ''' </summary>
    Private LastToolbarItem As ToolStripItem, LastToolbarTick As Integer

    ''' <summary>
    ''' Buttons moved to the toolbar's overflow raise ItemClicked on the overflow (on Mono), so it goes
    ''' to the same dispatcher.
    ''' </summary>
    Private Sub frmGraph_LoadToolbar(sender As Object, e As EventArgs) Handles Me.Load
        ' Routes the overflow's clicks to the same handler as the toolbar's own clicks.
        AddHandler tbMain.OverflowButton.DropDown.ItemClicked, AddressOf tbMain_ItemClicked
    End Sub

    Private Sub tbMain_ItemClicked(sender As Object, e As ToolStripItemClickedEventArgs) Handles tbMain.ItemClicked
        ' One click reported by both the toolbar and its overflow runs once.
        If e.ClickedItem Is LastToolbarItem AndAlso Math.Abs(Environment.TickCount - LastToolbarTick) < 100 Then Return
        ' Records the item and the time. A second report of the same item within 100 ms is
        ' dropped; for example, ticks 5000 and 5040 differ by 40.
        LastToolbarItem = e.ClickedItem
        LastToolbarTick = Environment.TickCount
        ' Each toolbar button maps to its menu item, so PerformClick runs the menu's own handler
        ' and each command's behavior lives in one place. Items not in the map do nothing.
        Dim Map As New Dictionary(Of ToolStripItem, ToolStripItem) From {
            {tbNewGroup, mnuFileNew}, {tbOpen, mnuFileOpenGroup}, {tbOpenLast, mnuFileOpenLast}, {tbSave, mnuFileSaveGroup},
            {tbSaveAs, mnuFileSaveGroupAs}, {tbClose, mnuFileClose}, {tbReplace, mnuFileReplace}, {tbExtData, mnuFileOpenExternal},
            {tbCalib, mnuFileCalibration}, {tbPrint, mnuFilePrint}, {tbPageSetup, mnuFilePrintSetup}, {tbImage, mnuFileImage},
            {tbExcel, mnuFileExcel}, {tbMovie, mnuFileMovie}, {tbArchive, mnuFileArchive}, {tbCopy, mnuViewCopy},
            {tbZoomPrev, mnuViewZoomPrev}, {tbZoomAll, mnuViewZoomAll}, {tbZoomLimits, mnuViewZoomLimits},
            {tbGridlines, mnuViewGridlines}, {tbLegend, mnuViewLegend}, {tbRefresh, mnuViewRefresh}, {tbDateTime, mnuGraphDateTime},
            {tbIntervals, mnuGraphIntervals}, {tbSeries, mnuToolsManage}, {tbPaste, mnuToolsPaste}, {tbOptions, mnuToolsOptions},
            {tbTable, mnuViewData}, {tbStats, mnuViewStats}, {tbAnimAvi, mnuViewAnimate}, {tbGIS, mnuToolsGIS},
            {tbHelp, mnuHelpContents}, {tbWhatsThis, mnuHelpWhatsThis}}
        If Map.ContainsKey(e.ClickedItem) Then Map(e.ClickedItem).PerformClick()
    End Sub

    Private Sub tbRefresh_DropDownItemClicked(sender As Object, e As ToolStripItemClickedEventArgs) Handles tbRefresh.DropDownItemClicked
        ' The dropdown's save entry runs Refresh and Save; any other entry runs the plain Refresh.
        If e.ClickedItem Is tbRefreshSave Then
            mnuViewRefreshSave.PerformClick()
        Else
            mnuViewRefresh.PerformClick()
        End If
    End Sub

    Private Sub mnuTbText_CheckedChanged(sender As Object, e As EventArgs) Handles mnuTbText.CheckedChanged, mnuToolbarText.CheckedChanged
        ' Both menu items are set to the sender's state. ToolStripMenuItem raises CheckedChanged
        ' only when the value changes, so the echo from the other item stops after one round.
        mnuToolbarText.Checked = CType(sender, ToolStripMenuItem).Checked
        mnuTbText.Checked = CType(sender, ToolStripMenuItem).Checked
        For Each Item As ToolStripItem In tbMain.Items
            ' Every toolbar item shows text only while the option is checked.
            Item.DisplayStyle = IIf(mnuToolbarText.Checked, ToolStripItemDisplayStyle.ImageAndText, ToolStripItemDisplayStyle.Image)
        Next
    End Sub

    Private Sub mnuTbStatus_CheckedChanged(sender As Object, e As EventArgs) Handles mnuTbStatus.CheckedChanged, mnuToolbarStatus.CheckedChanged
        ' Keeps the two status bar menu items in step, then shows or hides the status bar.
        mnuToolbarStatus.Checked = CType(sender, ToolStripMenuItem).Checked
        mnuTbStatus.Checked = CType(sender, ToolStripMenuItem).Checked
        statusMain.Visible = mnuToolbarStatus.Checked
    End Sub

    Private Sub mnuTbTabs_CheckedChanged(sender As Object, e As EventArgs) Handles mnuTbTabs.CheckedChanged, mnuToolbarTabs.CheckedChanged
        ' Keeps the two tabs menu items in step before ShowTabs applies the choice.
        mnuToolbarTabs.Checked = CType(sender, ToolStripMenuItem).Checked
        mnuTbTabs.Checked = CType(sender, ToolStripMenuItem).Checked
        ShowTabs(TabGraph, mnuToolbarTabs.Checked)
    End Sub

#End Region

    ''' <summary>
    ''' What's This help: the next click on a control shows a popup that names it.
    ''' </summary>
    Private Sub WhatsThisMode(ByVal Frm As Form)
        ' The help cursor stays until the next mouse click on the form.
        Frm.Cursor = Cursors.Help
        Dim Handler As MouseEventHandler = Nothing
        Dim Controls As New List(Of Control)
        ' Gather is declared first, as Nothing, so that the lambda can call itself for each child
        ' control.
        Dim Gather As Action(Of Control) = Nothing
        Gather = Sub(c As Control)
                     Controls.Add(c)
                     For Each child As Control In c.Controls
                         Gather(child)
                     Next
                 End Sub
        ' Collects the form and every control under it at this moment; controls added later get no
        ' handler.
        Gather(Frm)
        ' On the first click the handler removes itself from every collected control, so only one
        ' click is answered.
        Handler = Sub(sender As Object, e As MouseEventArgs)
                      Frm.Cursor = Cursors.Default
                      For Each c As Control In Controls
                          RemoveHandler c.MouseDown, Handler
                      Next
                      Dim ctl As Control = CType(sender, Control)
                      Dim Text As String = ctl.AccessibleDescription
                      If TypeOf ctl Is ToolStrip Then
                          Dim Item As ToolStripItem = CType(ctl, ToolStrip).GetItemAt(e.Location)
                          ' If() here falls back only when ToolTipText is Nothing. An empty
                          ' tooltip stays empty and is caught by the check below.
                          If Item IsNot Nothing Then Text = If(Item.ToolTipText, Item.Text)
                      End If
                      ' With no description, the control's text is used, then its name.
                      If String.IsNullOrEmpty(Text) Then Text = If(ctl.Text <> "", ctl.Text, ctl.Name)
                      ' The "&" mnemonic markers are removed, so "&File" shows as "File". The
                      ' popup opens at the click's screen position.
                      Help.ShowPopup(ctl, Text.Replace("&", ""), ctl.PointToScreen(e.Location))
                  End Sub
        ' The handler is attached after Handler is assigned, so every control shares the one
        ' delegate that removes itself later.
        For Each c As Control In Controls
            AddHandler c.MouseDown, Handler
        Next
    End Sub

End Class
