' Sets up, runs and tears down the GIS map form. The constructors store the caller's project,
' table, mode and base map in shared values and register this form as GISForm. Load restores the
' saved layout, places GISMap in the main split panel and installs a thread-exception handler,
' which FormClosed removes again. FormClosing runs before FormClosed: it can ask the user to save
' and cancel the close, and otherwise saves the layout. The MapMode property switches the map's
' interaction mode and keeps the matching menu and toolbar check marks in step.
Imports System.ComponentModel.Composition
Imports System.IO
Imports System.Drawing.Imaging
Imports DotSpatial.Data
Imports DotSpatial.Symbology
Imports DotSpatial.Controls
Imports System.Threading
Imports DotSpatial.Topology
Imports DotSpatial.Serialization
Imports WRDB.Project
Imports DotSpatial.Controls.Docking
Imports DotSpatial.Controls.Header
Imports WRDB.Utilities
Imports WRDB.GIS.Layers
Imports System.Runtime.CompilerServices
Imports WRDBGIS.WebMap

Partial Public Class frmGIS
    Inherits System.Windows.Forms.Form

#Region "Variable Definitions..."

    ''' <summary>
    ''' Defaults to the period-of-record aggregate and is saved under the "Aggregate" key when the
    ''' form closes.
    ''' </summary>
    Private Aggregate As enumAggregate = enumAggregate.POR
    ''' <summary>
    ''' Shown in the save-changes prompt and passed to SaveSettings when the form closes.
    ''' </summary>
    Private GISFileName As String = ""
    Private IsModified As Boolean = False   'Indicates GIS session has been modified
    Private lstCoords As New List(Of System.Drawing.Point)
    Private lstStations As New List(Of String)
    Private AOIDrawingHandle As Integer = -1
    ''' <summary>
    ''' Set through the standalone constructor's LoadLast argument.
    ''' </summary>
    Public LoadLast As Boolean = False
    ''' <summary>
    ''' Each constructor sets this to the GIS file or base map path it is given.
    ''' </summary>
    Public LoadFile As String = ""
    ''' <summary>
    ''' Set to True in FormClosed just before Application.DoEvents, so work still pending can see
    ''' that the form is closing.
    ''' </summary>
    Friend IsCancelled As Boolean = False
    ''' <summary>
    ''' Cleared each time MapMode enters a polygon or polyline create or select mode, so every new
    ''' shape starts with no vertices.
    ''' </summary>
    Private lstPolygon As New List(Of Coordinate)
    Private lst3DCells As New List(Of Tuple(Of Integer, Integer, Integer))
    Private IsSelectingByFile As Boolean = False
    Private IsDragging As Boolean = False
    Private isPanning As Boolean = False

#End Region

#Region "Properties..."

    ''' <summary>
    ''' The setter first clears every mode check mark, then checks only the items for the new mode,
    ''' so at most one mode ever shows as checked. A value that no Case matches leaves all items
    ''' unchecked and the map function unchanged.
    ''' </summary>
    Private Property MapMode As enumMapMode
        Get
            Return _MapMode
        End Get
        Set(value As enumMapMode)
            _MapMode = value
            mnuViewSelect.Checked = False
            mnuSelect2.Checked = False
            mnuZoomWindow.Checked = False
            mnuZoomWindow2.Checked = False
            tbZoomWindow.Checked = False
            mnuPan.Checked = False
            mnuPan2.Checked = False
            tbPan.Checked = False
            With GISMap
                Select Case value
                    Case enumMapMode.[Select]
                        ' Select mode installs a custom select/pan map function instead of setting
                        ' FunctionMode directly.
                        .ActivateMapFunction(New MapFunctionSelectPan(GISMap))
                        mnuViewSelect.Checked = True
                        mnuSelect2.Checked = True
                        StatusLabel.Text = "Ready"
                    Case enumMapMode.ZoomWin
                        .FunctionMode = FunctionMode.ZoomIn
                        mnuZoomWindow.Checked = True
                        mnuZoomWindow2.Checked = True
                        tbZoomWindow.Checked = True
                        StatusLabel.Text = "Click on corners of window to zoom in to..."
                    Case enumMapMode.ZoomPan
                        .FunctionMode = FunctionMode.ZoomPan
                        mnuPan.Checked = True
                        mnuPan2.Checked = True
                        tbPan.Checked = True
                        StatusLabel.Text = "Click and drag to pan..."
                    ' The drawing and cross-section modes keep the map in plain Select mode and
                    ' only change the status prompt.
                    Case enumMapMode.PolygonCreate, enumMapMode.PolylineCreate, enumMapMode.PolygonSelect, enumMapMode.PolylineSelect
                        .FunctionMode = FunctionMode.[Select]
                        StatusLabel.Text = "Click first point to form the polygon or polyline, then click for each additional vertex (ESC to cancel)..."
                        lstPolygon.Clear()
                    Case enumMapMode.XSect
                        .FunctionMode = FunctionMode.[Select]
                        StatusLabel.Text = "Move mouse to beginning of cross section then click and drag (release at end of cross section)..."
                End Select
            End With
        End Set
    End Property

#End Region

#Region "Constructors..."

    ''' <summary>
    ''' Constructor used with a WRDB project: the base map becomes LoadFile and the output option
    ''' defaults to Stations.
    ''' </summary>
    Public Sub New(_WRDBProject As clsProject, _TableName As String, _TempData As String, _Mode As enumMode, _WRDBStationTypes As List(Of String), _BaseMap As String, Optional _OutputOption As clsProject.enumGisOutputOption = clsProject.enumGisOutputOption.Stations)
        ' This call is required by the designer.
        InitializeComponent()
        WRDBProject = _WRDBProject
        ActiveTableName = _TableName
        modGIS.TempData = _TempData
        WRDBStationTypes = _WRDBStationTypes
        GISForm = Me
        LoadFile = _BaseMap
        Mode = _Mode
        OutputOption = _OutputOption
    End Sub

    ''' <summary>
    ''' Standalone constructor with no project, started in Animate mode. It clears the existing
    ''' WRDBStationTypes list instead of assigning a new one.
    ''' </summary>
    Public Sub New(Optional GisFile As String = "", Optional LoadLast As Boolean = False)
        ' This call is required by the designer.
        InitializeComponent()
        LoadFile = GisFile
        Me.LoadLast = LoadLast
        WRDBProject = Nothing
        ActiveTableName = ""
        modGIS.TempData = ""
        GISForm = Me
        WRDBStationTypes.Clear()
        Mode = enumMode.Animate
    End Sub

    ''' <summary>
    ''' Constructor without a project that takes a station list, which may be Nothing, and an
    ''' optional base map.
    ''' </summary>
    Public Sub New(_Mode As enumMode, Optional _StationList As List(Of String) = Nothing, Optional _Basemap As String = "")
        ' This call is required by the designer.
        InitializeComponent()
        LoadFile = _Basemap
        WRDBProject = Nothing
        ActiveTableName = ""
        modGIS.TempData = ""
        GISForm = Me
        StationList = _StationList
        WRDBStationTypes.Clear()
        Mode = _Mode
    End Sub

#End Region

#Region "Menu Utilities..."

    ''' <summary>
    ''' ParentMenuItem is typed Object, so DropDownItems is resolved at run time. Every child must
    ''' be a ToolStripMenuItem or the DirectCast throws. For example, Index 2 checks the third item
    ''' and unchecks the rest, and an index out of range unchecks all of them.
    ''' </summary>
    Private Sub CheckDropDownItem(ParentMenuItem As Object, Index As Integer)
        For X As Integer = 0 To CInt(ParentMenuItem.DropDownItems.Count - 1)
            DirectCast(ParentMenuItem.DropDownItems(X), ToolStripMenuItem).Checked = (X = Index)
        Next
    End Sub

    ''' <summary>
    ''' Checks the item that is the same object as DropDownItem and unchecks the others.
    ''' </summary>
    Private Sub CheckDropDownItem(ParentMenuItem As ToolStripMenuItem, DropDownItem As ToolStripMenuItem)
        For X As Integer = 0 To ParentMenuItem.DropDownItems.Count - 1
            DirectCast(ParentMenuItem.DropDownItems(X), ToolStripMenuItem).Checked = (ParentMenuItem.DropDownItems(X) Is DropDownItem)
        Next
    End Sub

#End Region

#Region "Form Event Methods..."
    Private Sub frmGIS_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        ' Removes the handler that Load added, so a closed form no longer receives application
        ' thread exceptions.
        RemoveHandler Application.ThreadException, AddressOf ExceptionHandler
        Try
            SaveSetting("WRDBGIS", "WebMap", "Opacity", CInt(WebMap.Opacity))
            mru.SaveToRegistry()
            ' Animation is stopped before IsCancelled and DoEvents, so no timer tick runs during
            ' teardown.
            If AnimationInfo.IsAnimating Then
                AnimationInfo.IsAnimating = False
                AnimTimer.Stop()
            End If
            IsCancelled = True
            Application.DoEvents()
            If Not My.Computer.FileSystem.DirectoryExists(TempPath) Then My.Computer.FileSystem.CreateDirectory(TempPath)
            If dtResults IsNot Nothing Then dtResults.Dispose()
            ' GISForm is cleared only if it still refers to this instance, which leaves a newer
            ' form's registration in place.
            If GISForm Is Me Then
                GISForm = Nothing
                If WRDBStationTypes IsNot Nothing Then WRDBStationTypes.Clear()
            End If
        Catch ex As Exception
            ErrorMsg("", ex)
        End Try
    End Sub

    Private Sub frmGIS_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        '*****************************************************************************************
        'Called when any method of closing the form is instituted...
        '*****************************************************************************************
        Try
            ' The prompt appears only for a modified map with layers. A map whose single layer is
            ' the WRDB stations layer is not prompted: with Layers.Count = 1 and WRDBStationsLayer
            ' set, the inner test is False.
            If IsModified And GISMap.Layers.Count > 0 Then
                If GISMap.Layers.Count <> 1 OrElse WRDBStationsLayer Is Nothing Then
                    Select Case SaveChangesWarning(GISFileName)
                        Case Windows.Forms.DialogResult.Yes 'Prompt to save changes
                            ' If SaveSettings returns False, the close is cancelled so no changes
                            ' are lost.
                            e.Cancel = Not SaveSettings(GISFileName, False)
                        Case Windows.Forms.DialogResult.No
                        Case Windows.Forms.DialogResult.Cancel
                            e.Cancel = True
                    End Select
                End If
            End If
            ' A cancelled close returns before any window or splitter settings are saved.
            If e.Cancel Then
                Exit Sub
            End If
            SaveWindowPos("WRDBGIS", Me)
            SaveSetting("WRDBGIS", Me.Name, "SplitMainCollapsed", splitMain.IsCollapsed)
            SaveSetting("WRDBGIS", Me.Name, "SplitMainDistance", splitMain.ExpandedDistance)
            SaveSetting("WRDBGIS", Me.Name, "SplitInfoDistance", splitInfo.SplitterDistance)
            SaveSetting("WRDBGIS", Me.Name, "Aggregate", Aggregate)
            SaveSetting("WRDBGIS", Me.Name, "LayerDir", LayerDirectory)
            SaveSetting("WRDBGIS", Me.Name, "CacheDir", CacheDirectory)
            SaveSetting("WRDBGIS", Me.Name, "BackgroundColor", BackgroundColor)
        Catch ex As Exception
            ErrorMsg("", ex)
        End Try
    End Sub

    ''' <summary>
    ''' Ends any progress display before reporting the unhandled UI-thread exception.
    ''' </summary>
    Private Sub ExceptionHandler(sender As Object, t As ThreadExceptionEventArgs)
        ProgressComplete()
        ErrorMsg("", t.Exception)
    End Sub

    Private Sub frmGIS_Load(sender As System.Object, e As System.EventArgs) Handles Me.Load
        Application.EnableVisualStyles()

        ' Captures the UI thread's synchronization context so other code can post work back to
        ' this thread.
        SynchContext = SynchronizationContext.Current

        Enabled = False

        AddHandler Application.ThreadException, AddressOf ExceptionHandler

        ResetTitleBar()

        GetWindowPos("WRDBGIS", Me)
        splitMain.IsCollapsed = CBool(GetSetting("WRDBGIS", Me.Name, "SplitMainCollapsed", CStr(False)))
        splitMain.ExpandedDistance = CInt(GetSetting("WRDBGIS", Me.Name, "SplitMainDistance", CStr(200)))
        ' Adding GISMap fails when the map control is not installed. The form then reports the
        ' error and closes without finishing setup.
        Try
            splitMain.Panel2.Controls.Add(GISMap)
        Catch ex As Exception
            ErrorMsg("Unable to display GIS form because the MapWindow control has not been installed. Please download and install it from the WRDB web site.", ex)
            Me.Close()
            Exit Sub
        End Try

        With GISMap
            .Dock = DockStyle.Fill
            ' Both set to Always, so layers are given a projection and reprojected without asking
            ' the user.
            .ProjectionModeDefine = ActionMode.Always
            .ProjectionModeReproject = ActionMode.Always
            .AllowDrop = True
        End With

        ' Restores the main toolbar from its saved settings.
        frmToolbar.GetToolbarSettings(tbMain)

    End Sub

#End Region

End Class
