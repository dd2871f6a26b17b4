' Sets up a map window from one of three constructors, each filling the shared modGIS state
' (project, table name, temp data, station types, a back-reference to this form) and choosing the
' operating mode; LoadLast and LoadFile record what later loading should open. The layer list's
' check and selection events drive the active layer's visibility and the property grid. Closing
' asks to save unsaved work, and the closed handler persists the MRU list, settings, window and
' splitter positions, then releases the shared form reference.
Imports MapWinGIS
Imports System.IO
Imports GMap.NET

Partial Public Class frmGIS
    Inherits System.Windows.Forms.Form

    Dim GISFileName As String = ""
    Friend WithEvents GISMap As New MouseWheelMap
    Private IsModified As Boolean = False
    Private IsSelecting As Boolean = False
    Dim lstCoords As New List(Of Point)
    Dim lstStations As New List(Of String)
    Private WRDBLayerName As String = "WRDB Stations"
    Private AOIDrawingHandle As Integer = -1

    Public LoadLast As Boolean = False
    Public LoadFile As String = ""
    Private IsCancelled As Boolean = False
    Private IsDragging As Boolean = False
    Private isPanning As Boolean = False

    Private Sub lstLayers_ItemCheck(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemCheckEventArgs) Handles lstLayers.ItemCheck
        ' ItemCheck fires before the check state changes, so visibility is taken from NewValue
        ' rather than the item's current state.
        If Not ActiveLayer Is Nothing Then ActiveLayer.Visible = e.NewValue = CheckState.Checked
    End Sub

    Private Sub lstLayers_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstLayers.SelectedIndexChanged
        With lstLayers
            ' The list runs in the opposite order to the map's layers: with 5 items, selecting
            ' index 0 resets layer 4. This is skipped while dragging so reordering does not
            ' replace the active layer.
            If Not IsDragging Then ActiveLayer = clsLayer.Reset(GISMap, .Items.Count - 1 - .SelectedIndex)
        End With
        pgLayers.SelectedObject = ActiveLayer
    End Sub

    Public Sub New(ByVal _WRDBProject As WRDB.Project.clsProject, ByVal _TableName As String, ByVal _TempData As String, ByVal _Mode As enumMode, ByVal _WRDBStationTypes As List(Of String))

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        modGIS.WRDBProject = _WRDBProject
        modGIS.ActiveTableName = _TableName
        modGIS.TempData = _TempData
        modGIS.WRDBStationTypes = _WRDBStationTypes
        modGIS.GISForm = Me

        ' The project-bound and mode-only constructors always set LoadLast; the file constructor
        ' takes it as an argument.
        LoadLast = True
        Mode = _Mode
    End Sub

    Public Sub New(Optional GisFile As String = "", Optional LoadLast As Boolean = False)

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        LoadFile = GisFile
        Me.LoadLast = LoadLast

        modGIS.WRDBProject = Nothing
        modGIS.ActiveTableName = ""
        modGIS.TempData = ""
        modGIS.GISForm = Me
        ' Clears station types left in the shared list by an earlier project-bound form.
        modGIS.WRDBStationTypes.Clear()

        Mode = enumMode.Animate
    End Sub

    Public Sub New(ByVal _Mode As enumMode, Optional ByVal _StationList As List(Of String) = Nothing)
        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        LoadFile = ""
        LoadLast = True

        modGIS.WRDBProject = Nothing
        modGIS.ActiveTableName = ""
        modGIS.TempData = ""
        modGIS.GISForm = Me
        modGIS.StationList = _StationList
        modGIS.WRDBStationTypes.Clear()

        Mode = _Mode
    End Sub

#Region "Menu items"

    ''' <summary>
    ''' Late-bound overload that checks only the item at Index; an out-of-range Index leaves every
    ''' item unchecked, and any item that is not a ToolStripMenuItem makes DirectCast throw.
    ''' </summary>
    Private Sub CheckDropDownItem(ByVal ParentMenuItem As Object, ByVal Index As Integer)
        For i As Integer = 0 To ParentMenuItem.DropDownItems.Count - 1
            DirectCast(ParentMenuItem.DropDownItems(i), ToolStripMenuItem).Checked = i = Index
        Next
    End Sub

    Private Sub CheckDropDownItem(ByVal ParentMenuItem As ToolStripMenuItem, ByVal DropDownItem As ToolStripMenuItem)
        For i = 0 To ParentMenuItem.DropDownItems.Count - 1
            ' Matches by reference, so exactly the passed item ends up checked.
            DirectCast(ParentMenuItem.DropDownItems(i), ToolStripMenuItem).Checked = ParentMenuItem.DropDownItems(i) Is DropDownItem
        Next
    End Sub

#End Region

#Region "Closing"
    Private Sub frmGIS_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Try

            mru.SaveToRegistry()

            ' The temp folder must exist before SaveSettings writes the last-settings file into
            ' it.
            If Not My.Computer.FileSystem.DirectoryExists(TempPath) Then My.Computer.FileSystem.CreateDirectory(TempPath)
            SaveSettings(ModeSettings.LastSettingsFilename, False)

            If Not dtResults Is Nothing Then dtResults.Dispose()
            If Not WRDBShapefile Is Nothing Then WRDBShapefile.Close()

            SaveWindowPos("WRDBGRAPH", Me)
            SaveSetting("WRDBGRAPH", Me.Name, "SplitMainCollapsed", splitMain.IsCollapsed)
            SaveSetting("WRDBGRAPH", Me.Name, "SplitMainDistance", splitMain.ExpandedDistance)
            SaveSetting("WRDBGRAPH", Me.Name, "SplitLayersDistance", splitLayers.SplitterDistance)
            SaveSetting("WRDBGRAPH", Me.Name, "SplitInfoDistance", splitInfo.SplitterDistance)
            SaveSetting("WRDBGRAPH", Me.Name, "Aggregate", Aggregate)

            ' Only clears the shared reference if it still points here, so a newer form that has
            ' taken it over stays registered.
            If modGIS.GISForm Is Me Then
                modGIS.GISForm = Nothing
                If Not modGIS.WRDBStationTypes Is Nothing Then modGIS.WRDBStationTypes.Clear()
            End If

        Catch myException As Exception
            ErrorMsg("", myException)
        End Try
    End Sub
#End Region

#Region "Form Close"

    Private Sub frmGIS_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Try
            ' No prompt when the only layer is the WRDB station shapefile; for example NumLayers =
            ' 1 with WRDBShapefile set skips the warning.
            If IsModified And GISMap.NumLayers > 0 AndAlso (GISMap.NumLayers <> 1 OrElse WRDBShapefile Is Nothing) Then
                Select Case SaveChangesWarning(GISFileName)
                    Case DialogResult.Cancel : e.Cancel = True
                    ' A failed save keeps the form open.
                    Case DialogResult.Yes : e.Cancel = Not SaveSettings(GISFileName, False)
                    Case DialogResult.No
                End Select
            End If
            If Not e.Cancel Then
                IsCancelled = True
                ' IsCancelled is set before DoEvents so handlers run from pending messages already
                ' see it.
                Application.DoEvents()
            End If
        Catch ex As Exception
            ErrorMsg("", ex)
        End Try
    End Sub

#End Region

End Class
