' Hosts a tabbed set of graphs in which each tab page's Tag holds a clsGraphTab, and
' ActiveGraphTab retrieves it for the menu, animation and loading code. Load builds the first tab,
' restores toolbar, window and recent-file state from the registry, and points the shared
' GraphForm and OpenTables references at this form; Activated repeats that pointing so whichever
' form is active owns them. Dropped files either load a saved graph or become clsTable objects
' added to OpenTables. A one-millisecond timer steps the animation trackbar. Closing asks to save,
' writes LastGraph.Graph, disposes tables and child forms, and stores settings back to the
' registry.
Imports System.Windows.Forms.DialogResult
Imports WRDB.IniFile
Imports WRDB.Generic
Imports WRDB.Coordinates
Imports WRDB.Utilities
Imports WindowsExplorer

Partial Public Class frmGraph
    Inherits System.Windows.Forms.Form

#Region "  === Declarations and Settings ==="

    ''' <summary>
    ''' Only the designer controls are built here; menus, tabs, layouts and saved settings are set
    ''' up in frmGraph_Load.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    Public Property GISForm As Form = Nothing

    ''' <summary>
    ''' Becomes True only as the last step of a successful Load, just before the axis combo boxes
    ''' are given their first selection.
    ''' </summary>
    Private FormIsLoaded As Boolean = False
    Friend LoadLast As Boolean = False
    Friend LoadFile As String = ""
    Friend FormCaption As String = "WRDB Graph " & My.Application.Info.Version.ToString(2)

    ''' <summary>
    ''' Load sets the interval to 1 ms; the Tick handler switches the timer off while it steps the
    ''' trackbar and then switches it back on.
    ''' </summary>
    Private WithEvents AnimTimer As New Timer

    Public RMRange() As Double = {0.1, 0.5, 1, 2, 5, 10, 25, 50, 75, 100, 150, 250, 500}

    ''' <summary>
    ''' Entries are in ascending order, and the first one evaluates left to right as (1 / 3) / 2,
    ''' which is one sixth.
    ''' </summary>
    Public TimeRange() As Double = _
    {1 / 3 / 2, _
     1 / 2, _
     1, _
     3, _
     7, _
     14, _
     30, _
     30 * 2, _
     30 * 3, _
     180, _
     365, _
     365 * 2, _
     365 * 3, _
     365 * 5, _
     365 * 10, _
     365 * 20, _
     365 * 30, _
     365 * 40, _
     365 * 50, _
     365 * 75, _
     365 * 100}

    ''' <summary>
    ''' The entries between the leading and trailing zero rise in order and are written as products,
    ''' so 3 * 24 * 60 stores 4320.
    ''' </summary>
    Public TimeWindow() As Double = _
    {0, 1, 5, 15, 30, 60, 2 * 60, 6 * 60, 12 * 60, 24 * 60, 3 * 24 * 60, 7 * 24 * 60, 2 * 7 * 24 * 60, 30 * 24 * 60, 90 * 24 * 60, 180 * 24 * 60, 365 * 24 * 60, 52000000, 0}

    ''' <summary>
    ''' Returns Nothing when no tab is selected, so callers can test it before reading tab state; a
    ''' Tag holding any other type makes DirectCast throw.
    ''' </summary>
    Friend Function ActiveGraphTab() As clsGraphTab
        If TabGraph.SelectedTab Is Nothing Then
            Return Nothing
        Else
            Return DirectCast(TabGraph.SelectedTab.Tag, clsGraphTab)
        End If
    End Function

    ''' <summary>
    ''' Unlike the parameterless overload, this does not check for a selection, and an index outside
    ''' TabPages throws.
    ''' </summary>
    Friend Function ActiveGraphTab(ByVal Index As Integer) As clsGraphTab
        Return DirectCast(TabGraph.TabPages(Index).Tag, clsGraphTab)
    End Function

    Friend WithEvents PrintDoc As New Printing.PrintDocument

    Private LoadingSettings As Boolean = False

    ' Used to maintain data in multiple graph tabs

    Private _OpenTables As New List(Of clsTable)

    ''' <summary>
    ''' A True value keeps the Save menus enabled even on an empty graph and makes FormClosing
    ''' prompt before closing.
    ''' </summary>
    Friend _IsModified As Boolean = False

    ''' <summary>
    ''' Set in FormClosing before the save prompt, so it is True even when the user then cancels the
    ''' close.
    ''' </summary>
    Private _IsLoadCancelled As Boolean = False
    Private _IsBuildCancelled As Boolean = False

    ' Print setup variables

    Private CurrentPageNum As Integer = 0
    Private MinPageNum As Integer = 0
    Private MaxPageNum As Integer = 0

    ''' <summary>
    ''' Matches the key of the only layout that Load puts into Layouts.
    ''' </summary>
    Friend ActiveLayoutName As String = "Default"

#End Region
#Region "  === Animation Control ==="

    Private Sub AnimTimer_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles AnimTimer.Tick

        ' Disabling and re-enabling the timer around the step restarts its interval, so the next
        ' tick is counted from when this step ends.
        AnimTimer.Enabled = False

        ' Speed 6 moves two steps per tick, speed 7 moves four, and every other speed moves one;
        ' with SmallChange 1000, speed 7 advances the value by 4000.
        If ActiveGraphTab.AnimationInfo.Speed = 6 Then
            IncrementTrackbar(2)
        ElseIf ActiveGraphTab.AnimationInfo.Speed = 7 Then
            IncrementTrackbar(4)
        Else
            IncrementTrackbar(1)
        End If

        AnimTimer.Enabled = True

    End Sub

    ''' <summary>
    ''' The trackbar wraps: a step that would pass Maximum is clamped to it, and only the next call
    ''' jumps back to Minimum. With Maximum 1000000, Value 999000 and a step of 5000, one call gives
    ''' 1000000 and the next gives 0, so the last frame is always shown.
    ''' </summary>
    Private Sub IncrementTrackbar(ByVal NumSteps As Integer)

        With trkAnim

            If .Value = .Maximum Then
                .Value = .Minimum
            Else
                .Value = Math.Min(.Maximum, .Value + .SmallChange * NumSteps)
            End If

        End With

    End Sub

#End Region
#Region "  === Menu Control ==="

    ''' <summary>
    ''' ts is late-bound, so any strip with DropDownItems works, but every item must be a
    ''' ToolStripMenuItem or CType throws. Exactly the item at Index is checked; an out-of-range
    ''' Index leaves all unchecked. Load passes enum values as Index, so item order must follow enum
    ''' order.
    ''' </summary>
    Private Sub CheckDropDownItem(ByRef ts As Object, ByVal Index As Integer)

        For X As Integer = 0 To ts.DropDownItems.Count - 1
            CType(ts.DropDownItems(X), ToolStripMenuItem).Checked = (X = Index)
        Next X

    End Sub

    ''' <summary>
    ''' Exits with every enabled state untouched when there is no active tab, and reports any
    ''' exception through ErrorMsg instead of raising it.
    ''' </summary>
    Friend Sub EnableMenus()

        Try

            If ActiveGraphTab() Is Nothing Then Exit Sub

            ' OpenTables may be Nothing after the form has closed, so it is tested before Count is
            ' read.
            Dim HasTable As Boolean = (Not OpenTables Is Nothing AndAlso OpenTables.Count > 0)
            Dim IsGraph As Boolean = ActiveGraphTab.Series.Count > 0

            mnuFileClose.Enabled = HasTable
            ' Saving is allowed for a graph with series or for any unsaved change, even on a graph
            ' with no series.
            mnuFileSaveGroup.Enabled = IsGraph Or _IsModified
            mnuFileSaveGroupAs.Enabled = IsGraph Or _IsModified
            mnuFileExcel.Enabled = IsGraph
            mnuFileImage.Enabled = IsGraph
            mnuFilePrint.Enabled = IsGraph
            mnuViewCopy.Enabled = IsGraph
            mnuViewZoomPrev.Enabled = IsGraph
            mnuViewZoomLimits.Enabled = IsGraph
            mnuViewZoomAll.Enabled = IsGraph
            mnuViewZoomMode.Enabled = IsGraph
            ' Animation is offered for every graph but a time series.
            mnuViewAnimate.Enabled = IsGraph And ActiveGraphTab.GraphType <> enumGraphType.TimeSeries
            mnuViewAnimateSpeed.Enabled = IsGraph And ActiveGraphTab.GraphType <> enumGraphType.TimeSeries
            mnuViewGridlines.Enabled = IsGraph
            mnuViewLegend.Enabled = IsGraph
            mnuViewData.Enabled = IsGraph
            mnuViewStats.Enabled = IsGraph

            ' Toolbar buttons copy the menu states, so the menu assignments above must run first;
            ' for tbOpenLast, tbMovie and tbArchive they copy whatever state those menu items
            ' already hold.
            tbClose.Enabled = mnuFileClose.Enabled
            tbSave.Enabled = mnuFileSaveGroup.Enabled
            tbSaveAs.Enabled = mnuFileSaveGroupAs.Enabled
            tbOpenLast.Enabled = mnuFileOpenLast.Enabled
            tbMovie.Enabled = mnuFileMovie.Enabled
            tbArchive.Enabled = mnuFileArchive.Enabled

            tbGridlines.Enabled = mnuViewGridlines.Enabled
            tbLegend.Enabled = mnuViewLegend.Enabled
            tbAnimAvi.Enabled = mnuViewAnimate.Enabled
            tbCopy.Enabled = mnuViewCopy.Enabled

            tbImage.Enabled = mnuFileImage.Enabled
            tbPageSetup.Enabled = mnuFilePrintSetup.Enabled
            tbPrint.Enabled = mnuFilePrint.Enabled
            tbExcel.Enabled = mnuFileExcel.Enabled

            tbZoomPrev.Enabled = mnuViewZoomPrev.Enabled
            tbZoomLimits.Enabled = mnuViewZoomAll.Enabled
            tbZoomAll.Enabled = mnuViewZoomAll.Enabled

            tbTable.Enabled = mnuViewData.Enabled

            ' Toolbar visibility follows the active tab's animation settings, so switching tabs
            ' can show or hide it.
            tblAnim.Visible = ActiveGraphTab.AnimationInfo.ToolbarVisible

        Catch ex As Exception
            ErrorMsg("", ex)
        End Try
        
    End Sub

#End Region
#Region "  === Form Activation ==="

    ''' <summary>
    ''' Repoints the shared GraphForm and OpenTables at this instance on each activation; a
    ''' borderless form, as left by ShowGraphControls(False), gets its menus, toolbars and tabs
    ''' back.
    ''' </summary>
    Private Sub frmGraph_Activated(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Activated

        GraphForm = Me
        OpenTables = _OpenTables

        If Not FormBorderStyle = Windows.Forms.FormBorderStyle.Sizable Then
            ShowGraphControls(True)
        End If

    End Sub

#End Region
#Region "  === Drag Drop ==="

    ''' <summary>
    ''' Files are handled in drop order. A .graph file is loaded only if PromptSave agrees and is
    ''' otherwise skipped, while a table that fails to open stops the remaining files, leaving
    ''' tables already added in place. Other extensions are ignored.
    ''' </summary>
    Private Sub frmGraph_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles Me.DragDrop
        ' Copy the string array containing the data into a string array variable
        Dim FileName() As String = e.Data.GetData(DataFormats.FileDrop)
        Dim File As String
        For Each File In FileName
            Select Case System.IO.Path.GetExtension(File).ToUpper

                Case ".GRAPH"

                    ' Load settings
                    If Not PromptSave() Then Continue For
                    LoadSettings(File, False, False, Nothing)
                Case ".BMD"
                    Dim Table As New clsTable
                    If Table.CreateBMDTable(File, "") Then
                        OpenTables.Add(Table)
                    Else
                        Exit For
                    End If
                Case ".BMD2"
                    Dim Table As New clsTable
                    If Table.CreateBMD2Table(File, "") Then
                        OpenTables.Add(Table)
                    Else
                        Exit For
                    End If
                Case ".TXT", ".CSV", ".DBF", ".DB"
                    Dim Table As New clsTable
                    ' The database loader takes the folder and the file name as separate
                    ' arguments.
                    If Table.CreateDatabaseFileTable(System.IO.Path.GetDirectoryName(File), _
                        System.IO.Path.GetFileName(File), "") Then
                        OpenTables.Add(Table)
                    Else
                        Exit For
                    End If
                Case Else
                    ' Do nothing
            End Select
        Next

    End Sub

    ''' <summary>
    ''' The drop is offered as Copy if at least one file has a supported extension, so a mixed drop
    ''' is accepted and the drop handler ignores the rest.
    ''' </summary>
    Private Sub frmGraph_DragOver(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles Me.DragOver
        e.Effect = DragDropEffects.None
        If e.Data.GetDataPresent(DataFormats.FileDrop) Then

            Dim FileName() As String = e.Data.GetData(DataFormats.FileDrop)
            Dim File As String
            For Each File In FileName
                Select Case System.IO.Path.GetExtension(File).ToUpper
                    Case ".GRAPH", ".BMD", ".BMD2", ".DB", ".DBF", ".TXT", ".CSV"
                        e.Effect = DragDropEffects.Copy
                End Select
            Next
        End If
    End Sub

#End Region
#Region "  === Form Unload ==="

    Private Sub frmGraph_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed

        Try

            WriteProgress(Me, "Saving graph...")

            AnimTimer.Stop()
             
            ' Save files for last opened
            If OpenTables IsNot Nothing AndAlso OpenTables.Count > 0 Then
                SaveSettings(My.Computer.FileSystem.SpecialDirectories.CurrentUserApplicationData & "\LastGraph.Graph", False, False)
            End If

            ' Clean up tmp files
            For Each t As clsTable In _OpenTables
                t.Dispose()
            Next
            _OpenTables.Clear()

            ' Store any mru changes before close
            mru.SaveToRegistry()

            ' Save windows position and toolbar states
            SaveWindowPos(REGAPP, Me)
            SaveSetting(REGAPP, Me.Name, "tbMainVisible", mnuToolbarMain.Checked)
            SaveSetting(REGAPP, Me.Name, "tbMainText", mnuToolbarText.Checked)
            SaveSetting(REGAPP, Me.Name, "tbStatusVisible", mnuToolbarStatus.Checked)
            SaveSetting(REGAPP, Me.Name, "tbAnimVisible", mnuToolbarAnim.Checked)
            SaveSetting(REGAPP, Me.Name, "tbTabsVisible", mnuToolbarTabs.Checked)
            SaveSetting(REGAPP, Me.Name, "splitMainCollapsed", splitMain.IsCollapsed)
            SaveSetting(REGAPP, Me.Name, "splitMainDistance", splitMain.ExpandedDistance)
            SaveSetting(REGAPP, Me.Name, "splitPropDistance", splitProperties.SplitterDistance)

            ' Clean up open tables
            If Not OpenTables Is Nothing Then
                For Each Table As clsTable In OpenTables
                    Table.Dispose()
                Next
                OpenTables.Clear()
            End If
            ' Clearing the shared reference stops other code from reaching this form's tables
            ' after close.
            OpenTables = Nothing

            ' If a child form exists, then close it
            If Not TableForm Is Nothing Then TableForm.Close() : TableForm = Nothing
            If Not StatsForm Is Nothing Then StatsForm.Close() : StatsForm = Nothing

            ' GraphForm normally points at this form, set by Load and Activated, and is cleared
            ' after disposal.
            If Not GraphForm Is Nothing Then GraphForm.Dispose() : GraphForm = Nothing
            GC.Collect()

            ' The shutdown command starts only after all saving and cleanup above has finished.
            If ShutdownCommandline <> "" Then
                Process.Start(ShutdownCommandline)
            End If

        Catch ex As Exception
            ErrorMsg("", ex)
        Finally
            WriteProgress(Me)
        End Try


    End Sub

    Private Sub frmGraph_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        _IsLoadCancelled = True

        If Not _IsModified Then Exit Sub
        ' The prompt appears only for unsaved changes; a False result from PromptSave cancels the
        ' close.
        e.Cancel = Not PromptSave()

    End Sub

    ''' <summary>
    ''' Load registers this for Application.ThreadException; it clears the progress display first so
    ''' the error is not shown under a stale message.
    ''' </summary>
    Private Sub ExceptionHandler(ByVal sender As Object, ByVal t As System.Threading.ThreadExceptionEventArgs)
        WriteProgress(Me)
        ErrorMsg("", t.Exception)
    End Sub

#End Region
#Region "  === Show Controls ==="

    ''' <summary>
    ''' WindowState is reset to Normal before the border changes. Hiding collapses the properties
    ''' panel, but showing again does not expand it.
    ''' </summary>
    Public Sub ShowGraphControls(ByVal tf As Boolean)

        WindowState = FormWindowState.Normal
        FormBorderStyle = IIf(tf, FormBorderStyle.Sizable, FormBorderStyle.None)

        MainMenuStrip.Visible = tf
        tbMain.Visible = tf
        statusMain.Visible = tf
        ShowTabs(TabGraph, tf)
        If Not tf Then splitProperties.Panel2Collapsed = True

    End Sub

    Private Sub ShowTabs(ByVal TC As TabControl, ByVal tf As Boolean)
        ' Hidden tabs keep their pages; only the headers shrink away.
        TC.SizeMode = IIf(tf, TabSizeMode.Normal, TabSizeMode.Fixed)
        ' With Fixed sizing, an item height of 1 pixel shrinks the headers to almost nothing,
        ' while 18 restores normal headers.
        TC.ItemSize = New Size(0, IIf(tf, 18, 1))
    End Sub

    ''' <summary>
    ''' Order matters here: layouts and GraphForm are set before the first tab is added, and the tab
    ''' exists before ActiveGraphTab is read for the menu checks.
    ''' </summary>
    Private Sub frmGraph_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        Try

            ' Catch the thread exceptions for display
            AddHandler Application.ThreadException, AddressOf ExceptionHandler

            ' Set proxy information
            SetDefaultProxy()

            With ilTabGraph.Images
                .Clear()
                .Add(My.Resources.graphhs)
                .Add(My.Resources.NewDocumentHS)
                .Add(My.Resources.graphgray)
            End With

            ' Load the appearance settings
            GetWindowPos(REGAPP, Me)
            ResetTitleBar()
            splitMain.IsCollapsed = True 'Start with only graph visible

            ' Get the saved toolbar settings
            frmToolbar.GetToolbarSettings(tbMain)

            Dim I As Integer

            ' Setups up the Mru
            mru = New clsMruStripMenu(mnuFileRecent, AddressOf RecentFileHandler, _
                "Software\VB and VBA Program Settings\WRDBGRAPH\Graph Files", 9)
            With mru
                .MaxShortenPathLength = 30
                .LoadFromRegistry()
                ' verify our mru list to ensure the .mru files in registry exists
                For I = .NumEntries - 1 To 0 Step -1
                    If Not My.Computer.FileSystem.FileExists(.GetFileAt(I)) Then
                        .RemoveFile(I)
                    End If
                Next
                ' The pruned list is written back at once, so recent-file entries for missing
                ' files are not reloaded next time.
                .SaveToRegistry()
            End With

            ' Load the Item Control and View Toolbars
            mnuToolbarMain.Checked = GetSetting(REGAPP, Me.Name, "tbMainVisible", True)
            mnuToolbarText.Checked = GetSetting(REGAPP, Me.Name, "tbMainText", True)
            mnuToolbarStatus.Checked = GetSetting(REGAPP, Me.Name, "tbStatusVisible", True)
            mnuToolbarAnim.Checked = GetSetting(REGAPP, Me.Name, "tbAnimVisible", False)
            mnuToolbarTabs.Checked = GetSetting(REGAPP, Me.Name, "tbTabsVisible", True)

            mnuTbMain.Checked = mnuToolbarMain.Checked
            mnuTbText.Checked = mnuToolbarText.Checked
            mnuTbStatus.Checked = mnuToolbarStatus.Checked
            mnuTbAnim.Checked = mnuToolbarAnim.Checked
            mnuTbTabs.Checked = mnuToolbarTabs.Checked

            tblAnim.Visible = mnuToolbarAnim.Checked

            ' Set Animation 
            With trkAnim
                .TickStyle = TickStyle.None
                .Minimum = 0
                .Maximum = 1000000
                ' With Maximum 1000000, the tick frequency is 100000, giving ten tick marks.
                .TickFrequency = .Maximum / 10
                .TickStyle = TickStyle.BottomRight
            End With
            AnimTimer.Interval = 1

            If Not My.Computer.FileSystem.DirectoryExists(AppDataPath) Then
                My.Computer.FileSystem.CreateDirectory(AppDataPath)
            End If

            ' Layouts is rebuilt with one Default layout: landscape, a single cell of one row by
            ' one column, auto-assigned and without borders.
            Layouts.Clear()
            Layouts.Add("Default", New clsLayout("Default"))
            With Layouts.Item("Default")
                .Landscape = True
                .AutoAssign = True
                .NumCols = 1
                .NumRows = 1
                .DrawBorders = False
            End With

            GraphForm = Me  ' Ensures GraphForm points to the correct instance of the form
            ' The new page is inserted at index 0, so it is the page that AddGraphTab receives and
            ' that ActiveGraphTab then reads.
            TabGraph.TabPages.Insert(0, New TabPage)
            AddGraphTab(TabGraph.TabPages(0), Nothing)

            OpenTables = _OpenTables ' Sets open table set

            ' The graph type and profile X-plot values act as item indexes, so each drop-down's
            ' item order must match its enum.
            CheckDropDownItem(mnuGraphType, ActiveGraphTab.GraphType)
            CheckDropDownItem(tbGraphType, ActiveGraphTab.GraphType)
            CheckDropDownItem(mnuGraphPlotVersus, ActiveGraphTab.ProfileXPlot)
            CheckDropDownItem(tbPlotVersus, ActiveGraphTab.ProfileXPlot)
            ' Animation speed item 2 is checked by default in both the menu and the toolbar.
            CheckDropDownItem(mnuViewAnimateSpeed, 2)
            CheckDropDownItem(tbAnimSpeed, 2)

            ' Set the menu states
            EnableMenus()
            EnableGraphMenus()

            Reset()

            pgGraphOptions.SelectedObject = ActiveGraphTab.GraphOptions
            tabProperties.SelectedIndex = 1

            ' The defaults are stored as the string "False" and converted when assigned.
            IgnoreRCodes = GetSetting(REGAPP, "General", "IgnoreRCodes", "False")
            ExpertMode = GetSetting(REGAPP, "General", "ExpertMode", "False")
            DisplaySeconds = GetSetting(REGAPP, "General", "DisplaySeconds", "False")

            ' Set before the combo indices are assigned, so any handlers those assignments raise
            ' see the form as loaded.
            FormIsLoaded = True

            cboAxis.SelectedIndex = 0
            cboAxisIndex.SelectedIndex = 0

        Catch ex As Exception
            ErrorMsg("", ex)
            Me.Opacity = 100

        End Try

    End Sub

#End Region

End Class
