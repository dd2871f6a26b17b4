' Runs the GIS map form's setup, layer-list selection and shutdown. Three constructors fill shared
' fields before the form loads: the project, table name, temp folder, station data, the file to
' load and the mode. Picking a layer in the list makes it the active layer and shows it in the
' property grid. Only the map layer whose legend text matches the active layer's name can then be
' selected. Closing can offer to save changes and may be cancelled, then stores window and
' splitter settings. After the close, the recent-file list is saved, results and the station
' shapefile are released, and the form reference is cleared.
Imports DotSpatial.Controls
Imports DotSpatial.Data
Imports DotSpatial.Projections
Imports DotSpatial.Topology
Imports DotSpatial.Serialization
Imports WRDB.Project
Imports WRDB.MDI
Imports WRDB.Utilities
Imports System.Runtime.InteropServices
Imports System.IO
Imports System.Drawing.Drawing2D
Imports WRDB.AVI
Imports GMap.NET
Imports GMap.NET.WindowsForms

Partial Public Class frmGIS
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The DotSpatial map control whose layers the list and selection code below work on.
    ''' </summary>
    Friend WithEvents GISMap As DotSpatial.Controls.Map = New DotSpatial.Controls.Map()

#Region "Form Controls"
    Private Sub lstLayers_ItemCheck(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemCheckEventArgs) Handles lstLayers.ItemCheck
        ' Uses e.NewValue because ItemCheck is raised before the item's check state changes.
        ' Nothing happens when no layer is active.
        If ActiveLayer IsNot Nothing Then ActiveLayer.Visible = (e.NewValue = CheckState.Checked)
    End Sub

    Private Sub lstLayers_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstLayers.SelectedIndexChanged
        Try
            With lstLayers
                ' While a drag is in progress the active layer is left as it is, so reordering the
                ' list does not reset it.
                If Not IsDragging Then
                    If .SelectedIndex = -1 Then
                        ActiveLayer = Nothing
                    Else
                        ' The list shows layers in the reverse of the map's order. For example,
                        ' with 4 items, choosing list item 1 passes index 4 - 1 - 1 = 2.
                        ActiveLayer = clsLayer.Reset(GISMap, .Items.Count - 1 - .SelectedIndex)
                    End If
                End If
            End With

            If ActiveLayer IsNot Nothing Then
                pgLayers.SelectedObject = ActiveLayer
                CurrentLayer = ActiveLayer.Layer
            End If
            ' Old identify results belong to the previous layer, so they are cleared.
            txtInfo.Text = ""

            With GISMap
                ' Layer events stay suspended while the selection is cleared and the per-layer
                ' flags are rewritten, and are resumed once all are set.
                .Layers.SuspendEvents()

                ' Envelope takes minX, maxX, minY, maxY, so this box covers exactly the current
                ' view extents.
                Dim selExtent As New Envelope(.ViewExtents.X, .ViewExtents.X + .ViewExtents.Width, .ViewExtents.Y, .ViewExtents.Y + .ViewExtents.Height)
                .ClearSelection(selExtent)

                For Each layer As IMapLayer In .Layers
                    ' Only the layer whose legend text equals the active layer's name accepts
                    ' selection. With no active layer, every layer has selection turned off.
                    layer.SelectionEnabled = (ActiveLayer IsNot Nothing AndAlso layer.LegendText = ActiveLayer.Name)
                Next
                .Layers.ResumeEvents()
            End With

        Catch ex As Exception
            ErrorMsg("", ex)
        End Try
    End Sub
#End Region

#Region "Form Methods"
    ''' <summary>
    ''' Showing the form to add and manipulate GIS data
    ''' </summary>
    ''' <param name="_WRDBProject">The WRDBProject to load</param>
    ''' <param name="_TableName">The WRDB Table Name to load</param>
    ''' <param name="_TempData">The _TempData folder.</param>
    ''' <param name="_Mode">The current Mode.</param>
    ''' <param name="_WRDBStationTypes">The WRDB station types.</param>
    ''' <param name="_BaseMap">The base map to load.</param>
    Public Sub New(ByVal _WRDBProject As clsProject, ByVal _TableName As String, ByVal _TempData As String, ByVal _Mode As enumMode, ByVal _WRDBStationTypes As List(Of String), ByVal _BaseMap As String)
        InitializeComponent()
        ' These values go into shared fields that the rest of the form reads once it loads.
        WRDBProject = _WRDBProject
        ActiveTableName = _TableName
        TempData = _TempData
        WRDBStationTypes = _WRDBStationTypes
        GISForm = Me
        LoadFile = _BaseMap

        Mode = _Mode
    End Sub

    Public Sub New(Optional ByVal GisFile As String = "", Optional ByVal LoadLast As Boolean = False)
        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        LoadFile = GisFile
        Me.LoadLast = LoadLast
        WRDBProject = Nothing
        ActiveTableName = ""
        TempData = ""
        GISForm = Me
        ' The station type list is emptied in place rather than replaced, so it must already exist
        ' here.
        WRDBStationTypes.Clear()

        ' When no mode is given, the form opens in Animate mode.
        Mode = enumMode.Animate

        ' Add any initialization after the InitializeComponent() call.

    End Sub

    Public Sub New(ByVal _Mode As enumMode, Optional ByVal _StationList As List(Of String) = Nothing, Optional ByVal _Basemap As String = "")
        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        LoadFile = _Basemap
        WRDBProject = Nothing
        ActiveTableName = ""
        TempData = ""
        GISForm = Me
        StationList = _StationList
        WRDBStationTypes.Clear()

        Mode = _Mode

        ' Add any initialization after the InitializeComponent() call.

    End Sub

    ''' <summary>
    ''' Dropdown items: check the item at the given index
    ''' </summary>
    ''' <param name="ParentMenuItem">The ParentMenuItem.</param>
    ''' <param name="Index">The Index of the dropdown items to select.</param>
    Private Sub CheckDropDownItem(ByVal ParentMenuItem As Object, ByVal Index As Integer)
        ' Checks only the item at Index and unchecks the rest, so an Index outside the range
        ' leaves every item unchecked. ParentMenuItem is late bound and must expose DropDownItems
        ' that are all ToolStripMenuItems.
        For i As Integer = 0 To ParentMenuItem.DropDownItems.Count - 1
            CType(ParentMenuItem.DropDownItems(i), ToolStripMenuItem).Checked = (i = Index)
        Next
    End Sub

    ''' <summary>
    ''' Dropdown items: check the given item
    ''' </summary>
    ''' <param name="ParentMenuItem">The ParentMenuItem.</param>
    ''' <param name="DropDownItem">The DropDownItem to select.</param>
    Private Sub CheckDropDownItem(ByVal ParentMenuItem As ToolStripMenuItem, ByVal DropDownItem As ToolStripMenuItem)
        For i As Integer = 0 To ParentMenuItem.DropDownItems.Count - 1
            ' Compares by reference, so exactly the given item ends up checked. If it is not in
            ' the list, none is checked.
            CType(ParentMenuItem.DropDownItems(i), ToolStripMenuItem).Checked = (ParentMenuItem.DropDownItems(i) Is DropDownItem)
        Next
    End Sub

#End Region

#Region "Form Events"
    ''' <summary>
    ''' Form Closed
    ''' </summary>
    Private Sub frmGIS_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Try

            mru.SaveToRegistry()
            ' Makes sure TempPath exists after the form closes.
            If Not My.Computer.FileSystem.DirectoryExists(TempPath) Then My.Computer.FileSystem.CreateDirectory(TempPath)
            If dtResults IsNot Nothing Then dtResults.Dispose()
            If WRDBShapefile IsNot Nothing Then WRDBShapefile.Close()
            GISForm = Nothing
            If WRDBStationTypes IsNot Nothing Then WRDBStationTypes.Clear()

        Catch ex As Exception
            ErrorMsg("", ex)
        End Try
    End Sub

    ''' <summary>
    ''' Form Closing
    ''' </summary>
    Private Sub frmGIS_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Try
            ' Prompts only when there are changes and the map has layers. It skips the prompt when
            ' the one layer is the loaded WRDB station shapefile.
            If IsModified And GISMap.Layers.Count > 0 AndAlso (GISMap.Layers.Count <> 1 OrElse WRDBShapefile Is Nothing) Then
                Select Case SaveChangesWarning(GISFileName)
                    Case MsgBoxResult.Yes
                        ' If saving fails, the close is cancelled so the changes are not lost.
                        e.Cancel = Not SaveSettings(GISFileName, False)
                    Case MsgBoxResult.No
                    Case MsgBoxResult.Cancel
                        e.Cancel = True
                End Select
            End If

            If Not e.Cancel Then
                ' Sets IsCancelled and then processes pending messages, so code that watches the
                ' flag can respond before the settings are stored.
                IsCancelled = True
                Application.DoEvents()
                SaveWindowPos("WRDBGIS", Me)
                ' The splitter and aggregate values are stored as strings under the WRDBGIS key
                ' and this form's name.
                SaveSetting("WRDBGIS", Me.Name, "SplitMainCollapsed", CStr(splitMain.IsCollapsed))
                SaveSetting("WRDBGIS", Me.Name, "SplitMainDistance", CStr(splitMain.ExpandedDistance))
                SaveSetting("WRDBGIS", Me.Name, "SplitLayersDistance", CStr(splitLayers.SplitterDistance))
                SaveSetting("WRDBGIS", Me.Name, "SplitInfoDistance", CStr(splitInfo.SplitterDistance))
                SaveSetting("WRDBGIS", Me.Name, "Aggregate", CStr([Aggregate]))
            End If

        Catch ex As Exception
            ErrorMsg("", ex)
        End Try
    End Sub
#End Region


End Class
