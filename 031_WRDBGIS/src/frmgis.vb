' Declares the controls and shared state of the main map window: the menus, context menus, toolbar
' buttons and panels it is built from, and the fields its handlers share. The control fields are
' declared WithEvents, so their events are handled through Handles clauses rather than explicit
' AddHandler calls. The state fields hold the current interaction mode and its settings, the
' station and grid layers, the directories used when layers are added or web map tiles are cached,
' a web map object, and scratch values for drag-and-drop and keyboard panning.
Imports wContour
Imports DotSpatial.Data
Imports DotSpatial.Controls
Imports DotSpatial.Symbology
Imports DotSpatial.Topology
Imports WRDB.Controls

Imports System.ComponentModel.Composition
Imports System.Data
Imports System.Drawing.Printing

'Coordinate Systems
Imports DotSpatial.Projections

Imports WRDB.Graphics

Imports WRDB.Framework.Dialogs

Imports WRDBGIS.WebMap
Imports System.IO
Imports MapWinUtility
Imports DotSpatial.Plugins.Measure

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmGIS
    Inherits Form

#Region "Windows Forms Designer generated code "
    ''' <summary>
    ''' Container that owns the form's non-visual components, so they can be disposed of together
    ''' with the form.
    ''' </summary>
    Private components As System.ComponentModel.IContainer
    ''' <summary>
    ''' Collapsible splitter that divides the main window into its panes; it comes from the
    ''' WRDB.Controls library rather than from Windows Forms.
    ''' </summary>
    Friend WithEvents splitMain As WRDB.Controls.CollapsibleSplitter
    Friend WithEvents MenuMain As WRDB.Controls.MenuStripEx
    ''' <summary>
    ''' Because every control field is WithEvents, assigning a new instance to one of them moves its
    ''' Handles-clause handlers from the old object to the new one. Setting a field to Nothing
    ''' detaches those handlers entirely.
    ''' </summary>
    Friend WithEvents mnuFile As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuClose As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuEdit As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents UndoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RedoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents toolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents CutToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CopyToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PasteToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents toolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents SelectAllToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuTools As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuToolsProjectionChange As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuToolsOptions As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuView As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' Context menu shown for layers, with its own add and remove layer items.
    ''' </summary>
    Friend WithEvents ContextMenuLayer As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuLayerAdd2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuLayerRemove2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuZoomWindow As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuZoomIn As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuZoomOut As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuZoomPrevious As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuZoomExtents As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuPan As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuCopyToClipboard As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' Context menu shown over the map; its zoom, pan and clipboard items mirror the main menu
    ''' items above but are separate objects with their own events.
    ''' </summary>
    Friend WithEvents ContextMenuMap As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuZoomWindow2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuZoomIn2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuZoomOut2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuZoomPrevious2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuZoomExtents2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuPan2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator6 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuCopyClipboard2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tbMain As System.Windows.Forms.ToolStrip
    Friend WithEvents tbLayerAdd As System.Windows.Forms.ToolStripButton
    Friend WithEvents toolStripSeparator As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btnHelp As System.Windows.Forms.ToolStripButton
    Friend WithEvents tbZoomIn As System.Windows.Forms.ToolStripButton
    Friend WithEvents tbZoomWindow As System.Windows.Forms.ToolStripButton
    Friend WithEvents tbZoomOut As System.Windows.Forms.ToolStripButton
    Friend WithEvents tbZoomPrevious As System.Windows.Forms.ToolStripButton
    Friend WithEvents tbZoomExtents As System.Windows.Forms.ToolStripButton
    Friend WithEvents tbPan As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator8 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tbLayerRemove As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator9 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuGraphFlowDuration As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tbGraphLong As System.Windows.Forms.ToolStripButton
    ''' <summary>
    ''' As a ToolStripSplitButton, it raises ButtonClick when its main face is pressed, and shows a
    ''' drop-down list only when its arrow is pressed.
    ''' </summary>
    Friend WithEvents tbSelect As System.Windows.Forms.ToolStripSplitButton
    Friend WithEvents tbSelectByAttribute As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tbSelectByXSect As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tbSelectByPolyline As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tbSelectByLayer As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tbSelectByFile As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tbSelectSave As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator27 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator28 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuGraphCloseAll As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuGraphArrange As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuTbMain As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuTbText As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuTbStatus As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator29 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuViewToolbars As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuToolbarMain As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuToolbarText As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuToolbarStatus As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuTbAnim As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuToolbarAnim As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuLayerEdit As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuLayerEditCreateVector As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuLayerEditFields As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuLayerEditFieldsAdd As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuLayerEditFieldsRemove As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuLayerEditFieldsRename As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AddShapeToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DeleteShapeToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuLayerEditClipRaster As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuLayerEditCreateRaster As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuLayerColoringScheme As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator11 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuLayerEditCreateGrid As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuLayerEditClipGrid As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuLayerBot As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuLayerBot2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tbLayerBot As System.Windows.Forms.ToolStripButton
    ''' <summary>
    ''' Combo box hosted directly in a toolbar for choosing a basemap, rather than placed on the
    ''' form.
    ''' </summary>
    Friend WithEvents cboLayerBasemap As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents mnuAggregateHour As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents lblAnim As System.Windows.Forms.Label
    Friend WithEvents mnuDataGrid As System.Windows.Forms.ToolStripMenuItem
#End Region

    ''' <summary>
    ''' Helper object for the recently-used-files menu; it stays Nothing until it is assigned
    ''' elsewhere in the class.
    ''' </summary>
    Dim mru As clsMruStripMenu
    ''' <summary>
    ''' The four constants below form two month/day pairs, giving the 15th of month 3 and the 15th
    ''' of month 11. They are compile-time values, so changing them requires a rebuild.
    ''' </summary>
    Const GrowingMonth1 As Integer = 3
    Const GrowingDay1 As Integer = 15
    Const GrowingMonth2 As Integer = 11
    Const GrowingDay2 As Integer = 15
    Friend AnimationInfo As structAnimate
    ''' <summary>
    ''' Table kept at form level so that results stay available after the method that filled them
    ''' returns.
    ''' </summary>
    Dim dtResults As DataTable

    ''' <summary>
    ''' The current mode is Friend, so it can be read and set from outside the form within the
    ''' assembly. Its companion ModeSettings is private.
    ''' </summary>
    Friend Mode As enumMode
    Dim ModeSettings As structMode
    ''' <summary>
    ''' The stations layer is private, while the grid layer and its grid object below are Friend, so
    ''' only the grid can be reached from elsewhere in the assembly.
    ''' </summary>
    Dim WRDBStationsLayer As MapPointLayer
    Friend WRDBGridLayer As MapPolygonLayer
    Friend WRDBGrid As clsGrid

    Friend LayerDirectory As String 'Directory to default to for adding layers
    Friend CacheDirectory As String 'Directory to disk cache (for web map layers)
    ''' <summary>
    ''' The background colour is kept as text, so it has to be converted to a Color before use.
    ''' </summary>
    Friend BackgroundColor As String

    ''' <summary>
    ''' Flag that starts out False, so map updates are not suspended until it is explicitly set.
    ''' </summary>
    Dim SuspendMapUpdate As Boolean

    ''' <summary>
    ''' Single-precision rectangle, backing field for the area-of-interest value.
    ''' </summary>
    Dim _AOIRectangle As RectangleF

    ''' <summary>
    ''' Declared WithEvents, so the web map's events reach this form through Handles clauses.
    ''' Replacing the object rewires those handlers automatically.
    ''' </summary>
    Friend WithEvents WebMap As clsWebMap
    ''' <summary>
    ''' A WindowsFormsSynchronizationContext posts or sends delegates to the thread that owns the
    ''' form's controls. Code running on other threads can use it to update the UI.
    ''' </summary>
    Dim SynchContext As Windows.Forms.WindowsFormsSynchronizationContext

#Region "Map Function Changers"

#Region "New Map Function Changers"

    ''' <summary>
    ''' Backing field for the map's current interaction mode, kept separate from the Mode field
    ''' above.
    ''' </summary>
    Private _MapMode As enumMapMode

#End Region

#Region "Drag and Drop variables"
    ''' <summary>
    ''' Indices recorded while an item is dragged and where it is dropped. Both start at 0 until a
    ''' drag sets them.
    ''' </summary>
    Private itemIndexDrag As Integer
    Private itemIndexDrop As Integer

#End Region

#Region "Variables used in updating the viewing extent when panning with keyboard arrows"
    Private startext As Extent     'Coordinates of map view extents at beginning of action.
    ''' <summary>
    ''' Starting point of a keyboard pan, saved together with startext so that the view can be
    ''' shifted relative to where the action began.
    ''' </summary>
    Private startx As Double
    Private starty As Double
#End Region

#End Region

End Class
