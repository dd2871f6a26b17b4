' Handles the graph form's File menu and its first-show startup. On first show, the form restores
' its splitter layout from saved settings, then either reopens the most recent group through the
' recent-files menu or loads the file named in LoadFile. The menu handlers create a new graph,
' open a .graph group or data files, close or replace loaded tables, send tab data to Excel and
' exit. They share the OpenTables list of clsTable objects and the tab pages of TabGraph, whose
' last page is skipped by every per-graph loop. GroupFileName holds the current group file, and
' ResetTitleBar turns it into the caption.
Imports System.IO
Imports WRDB.IniFile
Imports WRDB.Controls

Partial Public Class frmGraph
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Recent-files helper; opening a .graph group through mnuFileOpenGroup records it here with
    ''' AddFile.
    ''' </summary>
    Friend mru As clsMruStripMenu

    ''' <summary>
    ''' Clicking this replays the first entry of mnuFileRecent; frmGraph_Shown clicks it
    ''' programmatically when the last group should reload at startup.
    ''' </summary>
    Friend WithEvents mnuFileOpenLast As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuFileRecent As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' Every per-graph loop runs only to TabCount - 2, so the last page is never treated as a
    ''' graph; mnuFileNew keeps it when it clears the tabs.
    ''' </summary>
    Friend WithEvents TabGraph As WRDB.Controls.TabControlEx

    ''' <summary>
    ''' Runs when the form is first displayed. Layout is restored first, then captions, and only
    ''' then is a group or file loaded, so loading happens against the final window sizes.
    ''' </summary>
    Private Sub frmGraph_Shown(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Shown

        Dim SplitMainDistance As Integer

        Try
            Application.DoEvents()  'otherwise the sizes are off during initialization
            With splitMain
                ' Any failure while applying saved splitter values, such as an unparsable setting,
                ' is swallowed so the form still opens; Finally guarantees ResumeLayout runs.
                Try
                    .SuspendLayout()
                    .Panel1MinSize = 150
                    .Panel2MinSize = 150
                    .IsCollapsed = CBool(GetSetting(REGAPP, Me.Name, "SplitMainCollapsed", True))
                    ' The default leaves the properties panel at its minimum width; for example, a
                    ' 1000-pixel-wide form gives 1000 - 150 = 850.
                    .ExpandedDistance = CInt(GetSetting(REGAPP, Me.Name, "SplitMainDistance", Me.Width - .Panel2MinSize))
                Catch ex As Exception
                Finally
                    .ResumeLayout()
                End Try
                ' Set outside the inner Try so the menu check matches whatever collapsed state
                ' actually took effect, even if a later setting failed.
                mnuViewProperties.Checked = Not .IsCollapsed
            End With

            ' Saved properties splitter position, defaulting to 200; a bad value is ignored and
            ' the designer position stays.
            Try
                SplitMainDistance = CInt(GetSetting(REGAPP, Me.Name, "SplitPropDistance", 200))
                splitProperties.SplitterDistance = CInt(GetSetting(REGAPP, Me.Name, "SplitPropDistance", 200))
            Catch ex As Exception
            End Try

            ResetTitleBar()
            mnuFileExit.Text = "E&xit " & FormCaption
            mnuHelpAbout.Text = "&About " & FormCaption
            Me.Opacity = 100

            ' Uses Or, so the AutoLoad setting is read even when LoadLast is already True. Either
            ' condition reopens the most recent group, and LoadFile is then ignored. If the recent
            ' list is empty, nothing is loaded.
            If Me.LoadLast Or CBool(GetSetting(REGAPP, "General", "AutoLoad", "False")) Then
                'a previous group is going to be opened
                mnuFileOpenLast.PerformClick()
            Else
                Dim ConfirmTables As Boolean
                ' The stored string is converted to Boolean; this value only matters when LoadFile
                ' is a .graph file.
                ConfirmTables = GetSetting(REGAPP, "General", "ConfirmTables", "False")
                If Me.LoadFile <> "" Then
                    ' A LoadFile that does not exist is passed over silently, and the form opens
                    ' empty.
                    If My.Computer.FileSystem.FileExists(Me.LoadFile) Then
                        ' Forward slashes are normalized before the extension test, and the
                        ' normalized path is what the loaders receive.
                        LoadFile = LoadFile.Replace("/", "\")
                        ' The extension is upper-cased first, so ".Graph" and ".graph" both match
                        ' the ".GRAPH" case.
                        Select Case Path.GetExtension(LoadFile.ToUpper)
                            Case ".GRAPH"
                                ' A .graph file becomes the current group, so GroupFileName is set
                                ' and the caption then shows its file name.
                                LoadSettings(LoadFile, False, ConfirmTables, Nothing)
                                GroupFileName = LoadFile
                                ResetTitleBar()
                            Case ".BMD"
                                Dim t As New clsTable(LoadFile, ExpertMode)
                                ' When a Create method returns False, startup stops here: nothing
                                ' is added to OpenTables and ManageSeries is skipped.
                                If t.CreateBMDTable(LoadFile, "") = False Then Exit Sub
                                OpenTables.Add(t)
                            Case ".BMD2"
                                Dim t As New clsTable(LoadFile, ExpertMode)
                                If t.CreateBMD2Table(LoadFile, "") = False Then Exit Sub
                                OpenTables.Add(t)
                            Case ".OUT", ".AIR"
                                Dim t As New clsTable(LoadFile, ExpertMode)
                                If t.CreateWRDBDataTable(LoadFile, "") = False Then Exit Sub
                                OpenTables.Add(t)
                            Case ".TXT", ".CSV", ".DBF", ".DB"
                                'create a new data table
                                Dim t As New clsTable(LoadFile, ExpertMode)
                                If t.CreateDatabaseFileTable(Path.GetDirectoryName(LoadFile), Path.GetFileName(LoadFile), "") = False Then Exit Sub
                                OpenTables.Add(t)
                            Case Else
                                'all other cases, try to open file
                                Dim fSelectTable As New frmSelectTable(LoadFile, ExpertMode)
                                fSelectTable.InitialDatabaseFile = LoadFile
                                If fSelectTable.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                                    Dim t As clsTable
                                    t = fSelectTable.SelectedTables(0)
                                    If t Is Nothing Then Exit Sub
                                    OpenTables.Add(t)
                                End If
                                fSelectTable.Dispose()
                                fSelectTable = Nothing
                        End Select

                        ' Every data-file path that gets this far calls ManageSeries(False),
                        ' whereas the Open menu items call it with True.
                        If Path.GetExtension(LoadFile.ToUpper) <> ".GRAPH" Then
                            ManageSeries(False)
                        End If

                    End If
                End If
            End If

        Catch ex As Exception
            ' Errors are only reported; the form stays open in whatever state it reached.
            ErrorMsg("", ex)
        End Try

    End Sub

#Region "File menu subs"


#Region "Close Data"

    ''' <summary>
    ''' Shows open tables by their ToString in frmClose. For each selected name, the first table
    ''' with that name is found and its series are removed from every graph tab. The graphs are then
    ''' redrawn and the table is disposed and dropped from OpenTables.
    ''' </summary>
    Private Sub mnuFileClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFileClose.Click

        Dim fCloseSelect As frmClose
        Dim t As clsTable

        Try

            fCloseSelect = New frmClose

            'fill the data list
            For Each t In OpenTables
                fCloseSelect.lstTables.Items.Add(t.ToString)
            Next

            If fCloseSelect.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then

                ' The inner For Each exits immediately after OpenTables.Remove; continuing to
                ' enumerate a list just modified would fail on the next step.
                For idx As Integer = 0 To fCloseSelect.lstTables.SelectedItems.Count - 1
                    For Each t In OpenTables
                        If t.ToString = fCloseSelect.lstTables.SelectedItems(idx) Then
                            'remove this table from all series in each non-reference graph
                            For tabCount As Integer = 0 To TabGraph.TabCount - 2
                                With ActiveGraphTab(tabCount)
                                    ' Walks backward so RemoveAt does not shift series not yet
                                    ' visited. For example, with series 0 to 3 where 1 and 3
                                    ' match, 3 is removed first, and index 1 still points at the
                                    ' right series.
                                    For i As Integer = .Series.Count - 1 To 0 Step -1
                                        If .Series(i).Table IsNot Nothing AndAlso _
                                            .Series(i).Table.Equals(t) Then
                                            ' The plotted curve is removed before the series
                                            ' leaves the list, so the chart no longer shows it.
                                            .Series(i).RemoveZedCurve()
                                            .Series.RemoveAt(i)
                                        End If
                                    Next
                                    ' After removals, the Y axes are rebuilt, ZedGraph rescales
                                    ' with AxisChange, and Refresh redraws the tab.
                                    .ResetYAxes()
                                    .Zed.AxisChange()
                                    .Zed.Refresh()
                                End With
                            Next
                            'dispose of the class itself
                            t.Dispose()
                            OpenTables.Remove(t)
                            Exit For
                        End If
                    Next
                Next

                ' Menu availability is recomputed from the reduced table set.
                EnableMenus()

            End If
            fCloseSelect.Dispose()
            fCloseSelect = Nothing

        Catch ex As Exception
            ErrorMsg("", ex)
        End Try

    End Sub

#End Region

#Region "Replace Data"

    ''' <summary>
    ''' Swaps one loaded table for another. It chooses the old table (automatically if only one is
    ''' loaded), picks the new one through frmSelectTable and points every matching series at it.
    ''' The old table is then removed and disposed. Any Cancel along the way leaves everything
    ''' unchanged.
    ''' </summary>
    Private Sub mnuFileReplace_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFileReplace.Click

        Try

            'this will replace all loaded tables with new ones from the same source
            'iterate through all series in all tabs, removing single use tables/files
            'add the new tables that are selected

            Dim sTableName As String
            Dim t As clsTable
            Dim OldTable As clsTable = Nothing
            Dim NewTable As clsTable = Nothing

            ' Only a Cancel answer to the warning aborts; expert mode skips the warning entirely.
            If ExpertMode = False Then
                If WarningMsg("This routine will replace an loaded data table or file with a new one " & _
                              "that you select. Each series on all tabs will be examined and have its " & _
                              "assigned data table or file replaced if appropriate, the selected StationID " & _
                              "and PCode will be retained if possible, however if they are not found in the " & _
                              "new data table or file, they will be reset without warning. Therefore, you " & _
                              "should select a 'compatible' data file to retain series assignments.\n\n" & _
                              "Do you want to continue?") = Windows.Forms.DialogResult.Cancel Then
                    Exit Sub
                End If
            End If

            ' The loaded-table count decides the path: none aborts, one is chosen automatically,
            ' and more opens a picker.
            Select Case OpenTables.Count

                Case 0

                    WarningMsg("No tables have been loaded for this graph, so you cannot replace anything.")
                    Exit Sub

                Case 1
                    'only one choice
                    If ExpertMode = False Then
                        WarningMsg("The only loaded table ({0}) has been automatically selected for replacement.", OpenTables(0).ToString)
                    End If
                    sTableName = OpenTables(0).ToString

                Case Else
                    'show window with listbox that has OpenTables names
                    Dim fCloseSelect As New frmClose
                    fCloseSelect.Text = "Replace Table or File"
                    ' Select All is disabled and selection is single, so lstTables.Text yields
                    ' exactly one table name.
                    fCloseSelect.btnSelectAll.Enabled = False
                    fCloseSelect.lstTables.SelectionMode = SelectionMode.One

                    'fill the data list with names of loaded tables
                    For Each t In OpenTables
                        fCloseSelect.lstTables.Items.Add(t.ToString)
                    Next

                    If fCloseSelect.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                        sTableName = fCloseSelect.lstTables.Text
                    Else
                        Exit Sub
                    End If

                    fCloseSelect = Nothing
            End Select

            'set OldTable to this table, there can be only one
            For Each t In OpenTables
                If t.ToString = sTableName Then
                    OldTable = t
                    Exit For
                End If
            Next

            'show window choosing new data source
            Dim fNewTable As New frmSelectTable("", ExpertMode)
            fNewTable.Text = "Replace " & sTableName & " With Table or File"
            If fNewTable.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                ' Only the first table chosen in the dialog is used as the replacement.
                NewTable = fNewTable.SelectedTables(0)
            Else
                Exit Sub
            End If

            fNewTable = Nothing
            ' The comparison uses display strings, so a different object carrying the same name as
            ' the old table is also rejected.
            If String.Equals(OldTable.ToString, NewTable.ToString) Then
                WarningMsg("You cannot replace a table with itself.")
                Exit Sub
            End If

            'add this new table to OpenTables if it's not there
            'if it came from frmSelectTable(), then it's not
            '(it will be if it came from frmGroup)
            If Not OpenTables.Contains(NewTable) Then
                OpenTables.Add(NewTable)
            End If

            'now iterate through the making the series replacements
            'a simple Series.ReplaceTable(NewTable) should do it
            For tabCount As Integer = 0 To TabGraph.TabCount - 2
                With ActiveGraphTab(tabCount)
                    'remove this table from all series in each
                    'non-reference graph that uses the one being replaced
                    For i As Integer = .Series.Count - 1 To 0 Step -1
                        If .Series(i).Table IsNot Nothing Then
                            If .Series(i).Table.Equals(OldTable) Then
                                .Series(i).ReplaceTable(NewTable)
                            End If
                        End If
                    Next
                    .ResetYAxes()
                    .Zed.AxisChange()
                    .Zed.Refresh()
                    If .Series.Count = 1 Then
                        'with 1 series, it must have been added
                        'ZoomExtents() wants to be called once
                        .ZoomExtents(Nothing, Nothing)
                    End If
                End With
            Next

            'remove this table from the list of opentables and dispose of it
            OpenTables.Remove(OldTable)
            OldTable.Dispose()

            EnableMenus()

        Catch ex As Exception
            ErrorMsg("", ex)
        End Try

    End Sub

#End Region

#Region "Open Data in Excel"

    ''' <summary>
    ''' ApplyToAllTabs picks the range. With four tab pages, graphs 0 through 2 are sent; otherwise
    ''' only the selected tab is sent.
    ''' </summary>
    Private Sub mnuFileExcel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFileExcel.Click

        Dim startTab As Integer
        Dim stopTab As Integer

        Try

            If ApplyToAllTabs Then
                startTab = 0
                stopTab = TabGraph.TabCount - 2
            Else
                startTab = TabGraph.SelectedIndex
                stopTab = startTab
            End If

            For indItem As Integer = startTab To stopTab
                ActiveGraphTab(indItem).SendToExcel()
            Next

        Catch ex As Exception
            ErrorMsg("", ex)
        End Try

    End Sub

#End Region

#Region "Exit"

    Private Sub mnuFileExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFileExit.Click
        Me.Close()
    End Sub

#End Region

#Region "New Graph"

    ''' <summary>
    ''' Starts a fresh graph. It asks to save unsaved changes (a declined prompt aborts), rebuilds a
    ''' single empty graph tab and disposes all tables. It can then apply a .graph file as a
    ''' template.
    ''' </summary>
    Private Sub mnuFileNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFileNew.Click

        Dim fOpen As OpenFileDialog
        Dim tc As TabControlEx

        Try

            If _IsModified AndAlso PromptSave() = False Then Exit Sub

            'remove all tabs except "+" and recreate first tab
            tc = TabGraph

            ' Removes every page from TabCount - 2 down to 0, keeping the last page. A blank page
            ' is inserted at index 0, and AddGraphTab builds a graph in it.
            For i As Integer = tc.TabCount - 2 To 0 Step -1
                tc.TabPages.RemoveAt(i)
            Next
            tc.TabPages.Insert(0, "")
            AddGraphTab(tc.TabPages(0), Nothing)
            tc.SelectedIndex = 0
            tc = Nothing

            'dispose of data
            For Each t As clsTable In OpenTables
                t.Dispose()
            Next
            OpenTables.Clear()

            fOpen = New OpenFileDialog
            fOpen.CheckFileExists = True
            fOpen.DefaultExt = ".graph"
            fOpen.Filter = "Graph Settings Files (*.graph)|*.graph"
            ' The dialog starts in the last folder used, defaulting to the user's application data
            ' folder.
            fOpen.InitialDirectory = GetSetting(REGAPP, "General", "LastOpenDir", My.Computer.FileSystem.SpecialDirectories.CurrentUserApplicationData)
            fOpen.Multiselect = False
            fOpen.ReadOnlyChecked = True
            fOpen.Title = "Select Template File or Cancel for Default"
            If fOpen.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                ' The template is loaded with the third argument True. GroupFileName is still
                ' cleared below, so the caption shows only FormCaption.
                LoadSettings(fOpen.FileName, False, True, Nothing)
                'NOTE that loading settings sets form _IsModified=True
                _IsModified = True
                SaveSetting(REGAPP, "General", "LastOpenDir", Path.GetDirectoryName(fOpen.FileName))
            End If
            fOpen = Nothing

            GroupFileName = ""
            ResetTitleBar()
            EnableMenus()
            EnableGraphMenus()

            ' Companion windows, if open, are refreshed so they stop showing the discarded data.
            If TableForm IsNot Nothing Then
                TableForm.Refresh()
            End If
            If StatsForm IsNot Nothing Then
                StatsForm.Refresh()
            End If

            TabGraph.Select()

        Catch ex As Exception
            ErrorMsg("", ex)
        End Try

    End Sub

#End Region

#Region "Open Data as File or Table"

    ''' <summary>
    ''' Shared by both Open items; it records which one was used as "File" or "Table" in
    ''' LastOpenType before calling ManageSeries(True).
    ''' </summary>
    Private Sub mnuFileOpen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFileOpen.Click, mnuFileOpenTable.Click

        Try

            SaveSetting(REGAPP, "General", "LastOpenType", IIf(sender Is mnuFileOpen, "File", "Table"))
            ManageSeries(True)

        Catch ex As Exception
            ErrorMsg("", ex)
        End Try

    End Sub

#End Region

#Region "Open Group or File"

    ''' <summary>
    ''' Offers one dialog for groups and all data formats. A .graph file replaces the current group;
    ''' any other file adds tables to the current graph.
    ''' </summary>
    Private Sub mnuFileOpenGroup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFileOpenGroup.Click

        Dim sGroupFile As String
        Dim sGroupExt As String
        Dim fOpen As OpenFileDialog
        Dim ConfirmTables As Boolean

        Try

            sGroupFile = ""
            sGroupExt = ""
            ' Starts from the saved setting. FilterIndex is 1-based, so choosing the third filter
            ' entry, "Graph Settings Files--Confirm Tables", forces confirmation on.
            ConfirmTables = GetSetting(REGAPP, "General", "ConfirmTables", "False")

            fOpen = New OpenFileDialog
            fOpen.AddExtension = True
            fOpen.CheckFileExists = True
            fOpen.CheckPathExists = True
            fOpen.DefaultExt = ".graph"
            fOpen.Filter = "All Supported Formats|*.graph;*.bmd;*.bmd2;*.db;*.xls*;*.txt;*.csv;*.dbf;*.dss;*.wdm;*.hbn;*.ts;*.out;*.air;*.mdb;*.sdb;*.fdb;*.sdf|" & _
                            "Graph Settings Files|*.graph|" & _
                            "Graph Settings Files--Confirm Tables|*.graph|" & _
                            "Binary Modeling Data Files|*.bmd|" & _
                            "Binary Modeling Data Files Ver 2|*.bmd2|" & _
                            "Paradox (WRDB) Tables|*.db|" & _
                            "Excel Spreadsheet Files|*.xls*|" & _
                            "Tab-delimited Text Files|*.txt|" & _
                            "Comma-separated Text Files|*.csv|" & _
                            "dBase Tables|*.dbf|" & _
                            "COE Data Storage System Files|*.dss|" & _
                            "Watershed Data Management Files|*.wdm|" & _
                            "HSPF Binary Output Files|*.hbn|" & _
                            "GSSHA Time Series Files|*.ts|" & _
                            "LSPC/EFDC Output Files|*.out|" & _
                            "LSPC Input Files|*.air|" & _
                            "Access Database Files|*.mdb|" & _
                            "Sqlite Database Files|*.sdb|" & _
                            "Firebird Database Files|*.fdb|" & _
                            "SQL Server CE Files|*.sdf"
            fOpen.FilterIndex = CInt(GetSetting(REGAPP, "General", "FileFilter", CStr(0)))
            fOpen.InitialDirectory = GetSetting(REGAPP, "General", "LastOpenDir", AppDataPath)
            fOpen.Title = "Open Graph or Data File"
            If fOpen.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                SaveSetting(REGAPP, Me.Name, "FileFilter", CStr(fOpen.FilterIndex))
                ' The file's existence is checked again after the dialog returns; a missing file
                ' ends the operation quietly.
                If My.Computer.FileSystem.FileExists(fOpen.FileName) = False Then
                    fOpen.Dispose()
                    Exit Sub
                End If
                sGroupFile = fOpen.FileName
                If fOpen.FilterIndex = 3 Then
                    ConfirmTables = True
                End If
                sGroupExt = Path.GetExtension(sGroupFile).ToUpper
                SaveSetting(REGAPP, "General", "LastOpenDir", Path.GetDirectoryName(sGroupFile))
                SaveSetting(REGAPP, "General", "FileFilter", CStr(fOpen.FilterIndex))
            Else
                fOpen.Dispose()
                Exit Sub
            End If
            fOpen = Nothing

            If sGroupExt = ".GRAPH" Then
                'a previous group is going to be opened
                If _IsModified AndAlso PromptSave() = False Then Exit Sub

                'disable all controls
                TabGraph.Enabled = False
                splitMain.Enabled = False
                tbMain.Enabled = False
                mnuMain.Enabled = False
                ' Set before loading so the caption shows the new group's name while it loads.
                GroupFileName = sGroupFile
                Try
                    ResetTitleBar()
                    LoadSettings(sGroupFile, False, ConfirmTables, Nothing)
                Catch
                Finally
                    TabGraph.Enabled = True
                    splitMain.Enabled = True
                    tbMain.Enabled = True
                    mnuMain.Enabled = True
                End Try

                'NOTE that loading settings sets _IsModified=True
                SaveSetting(REGAPP, Me.Name, "GroupDir", Path.GetDirectoryName(GroupFileName))
                mru.AddFile(GroupFileName)
                SaveSetting(REGAPP, "General", "LastOpenDir", Path.GetDirectoryName(sGroupFile))
            Else
                SaveSetting(REGAPP, "General", "LastOpenDir", Path.GetDirectoryName(sGroupFile))

                ' Candidate tables are collected in a separate list so that duplicates can be
                ' filtered out before anything reaches OpenTables.
                Dim OpentTables As New List(Of clsTable)
                Select Case sGroupExt
                    Case ".BMD"
                        OpentTables.Add(New clsTable(sGroupFile, ExpertMode))
                        ' On a failed read the sub ends and nothing is added.
                        If OpentTables(0).CreateBMDTable(sGroupFile, "") = False Then Exit Sub
                        ' For .bmd and .bmd2 files, the table name is set to the full file path.
                        OpentTables(0).TableName = sGroupFile
                    Case ".BMD2"
                        OpentTables.Add(New clsTable(sGroupFile, ExpertMode))
                        If OpentTables(0).CreateBMD2Table(sGroupFile, "") = False Then Exit Sub
                        OpentTables(0).TableName = sGroupFile
                    Case ".TXT", ".CSV", ".DBF", ".DB"
                        'create a new data table, this can be added directly to OpenTables
                        OpentTables.Add(New clsTable(sGroupFile, ExpertMode))
                        If OpentTables(0).CreateDatabaseFileTable(Path.GetDirectoryName(sGroupFile), Path.GetFileName(sGroupFile), "") = False Then Exit Sub
                    Case ".OUT", ".AIR"
                        OpentTables.Add(New clsTable(sGroupFile, ExpertMode))
                        If OpentTables(0).CreateWRDBDataTable(sGroupFile, "") = False Then Exit Sub
                    Case Else
                        ' frmSelectTable may return several tables, and all are collected; Cancel
                        ' clears the list, which ends the sub below.
                        Dim fSelectTable As New frmSelectTable(sGroupFile, ExpertMode)
                        fSelectTable.InitialDatabaseFile = sGroupFile
                        If fSelectTable.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                            For Each t As clsTable In fSelectTable.SelectedTables
                                OpentTables.Add(t)
                            Next
                        Else
                            OpentTables.Clear()
                        End If
                        fSelectTable.Dispose()
                        If OpentTables.Count = 0 Then
                            ' clicked cancel, wants to exit
                            Exit Sub
                        End If
                        fSelectTable = Nothing
                End Select

                'now for all newly added tables/files, add only those that are new
                For Each ot As clsTable In OpentTables
                    Dim isDup As Boolean = False
                    For Each t As clsTable In OpenTables
                        If t.Equals(ot) Then
                            ' The wait cursor is turned off before the warning dialog appears.
                            Application.UseWaitCursor = False
                            If Not ExpertMode Then
                                WarningMsg("You cannot add a given data file more than once.")
                            End If
                            isDup = True
                            Exit For
                        End If
                    Next
                    If Not isDup Then
                        OpenTables.Add(ot)
                        mnuToolsManage.PerformClick()
                    End If
                Next

            End If


        Catch ex As Exception
            ErrorMsg("", ex)
        End Try
    End Sub

#End Region

    ''' <summary>
    ''' Builds the caption from the group file name; for example, GroupFileName "Data\river.graph"
    ''' gives "river.graph - " followed by FormCaption. With no group file, only FormCaption is
    ''' shown.
    ''' </summary>
    Private Sub ResetTitleBar()

        If GroupFileName = "" Then
            Me.Text = FormCaption
        Else
            Me.Text = System.IO.Path.GetFileName(GroupFileName) & " - " & FormCaption
        End If

    End Sub

    Private Sub mnuFileOpenLast_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFileOpenLast.Click

        Try
            ' With no recent entries this does nothing, so startup then shows an empty graph.
            If mnuFileRecent.DropDownItems.Count > 0 Then
                mnuFileRecent.DropDownItems(0).PerformClick()
            End If

        Catch ex As Exception
            ErrorMsg("", ex)
        End Try

    End Sub

#End Region

End Class
