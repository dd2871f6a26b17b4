' Declares the toolbar and menu controls of the GIS form, together with the state fields that its
' event handlers share: the active layer, the selection, the drawing mode, the loaded shapefile,
' and the drag and pan gestures. Because each handler runs on its own event, any state that must
' outlast one call lives in these fields rather than being passed between methods.
Imports DotSpatial
Imports WRDB.Controls
Imports WRDB.Data
Imports WRDB.Data.Tables

Imports DotSpatial.Data
Imports vb = Microsoft.VisualBasic

''' <summary>
''' Module for managing GIS data.
''' </summary>
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmGIS
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Friend WithEvents lets methods in the class bind to these controls' events with Handles
    ''' clauses. Assigning a new control to one of these fields moves those handlers from the old
    ''' control to the new one.
    ''' </summary>
    Friend WithEvents tbExport As System.Windows.Forms.ToolStripButton
    Friend WithEvents tbSaveMovie As System.Windows.Forms.ToolStripButton
    Friend WithEvents tbRemoveAll As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tbLabels As System.Windows.Forms.ToolStripButton
    Friend WithEvents tbAttrTable As System.Windows.Forms.ToolStripButton
    Friend WithEvents tbDataTable As System.Windows.Forms.ToolStripButton
    Friend WithEvents tbLegend As System.Windows.Forms.ToolStripButton
    Friend WithEvents tbSelect As System.Windows.Forms.ToolStripButton
    Friend WithEvents mnuSelect As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator7 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuSelect2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator12 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents txtInfo As System.Windows.Forms.TextBox
    Friend WithEvents picLegend As System.Windows.Forms.Panel
    Friend WithEvents mnuToolsProjectionAssign As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuToolsMeasure As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator17 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuToolsProjectionReproject As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator19 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator20 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuLayerShowAll As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuLayerHideAll As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuLayerShowAll2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuLayerHideAll2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator21 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuFileAddGroup As System.Windows.Forms.ToolStripMenuItem

    ''' <summary>
    ''' These are two month/day pairs, 3/15 and 11/15, which bound a span within one calendar year.
    ''' Months count from 1, so 3 is March and 11 is November.
    ''' </summary>
    Private Const GrowingMonth1 As Integer = 3
    Private Const GrowingDay1 As Integer = 15
    Private Const GrowingMonth2 As Integer = 11
    Private Const GrowingDay2 As Integer = 15

    Private mru As clsMruStripMenu

#Region "Private variables"
    Private ActiveLayer As clsLayer
    Private Aggregate As enumAggregate
    Private AnimationInfo As structAnimate
    Private dtResults As DataTable
    Private GISFileName As String

    Private IsModified As Boolean
    Private IsSelecting As Boolean
    ''' <summary>
    ''' System.Drawing.Point stores integer X and Y values, so coordinates kept here are whole
    ''' numbers, unlike the Double fields startx and starty.
    ''' </summary>
    Private lstCoords As List(Of System.Drawing.Point)
    Private lstStations As List(Of String)
    ''' <summary>
    ''' Mode is Friend rather than Private, so other types in the same assembly can read or set it.
    ''' </summary>
    Friend Mode As enumMode
    Private ModeSettings As structMode
    Private WRDBLayer As DotSpatial.Controls.MapPointLayer

    Private WRDBShapeDirectory As String
    Private WRDBShapeFileName As String
    Private WRDBShapefile As DotSpatial.Data.FeatureSet
    Private SuspendMapUpdate As Boolean
    Private AOIDrawingHandle As Integer
    ''' <summary>
    ''' RectangleF holds single-precision floating-point bounds. The field is a value type, so until
    ''' it is assigned it is an empty rectangle at 0,0.
    ''' </summary>
    Private _AOIRectangle As RectangleF
#End Region

#Region "Public Variables"
    ''' <summary>
    ''' LoadLast starts as False and LoadFile starts as Nothing until a caller sets them.
    ''' </summary>
    Public LoadLast As Boolean
    Public LoadFile As String
#End Region

    ''' <summary>
    ''' The Boolean flags below start as False. The drag indexes start at 0, which is also a valid
    ''' list index, so a drag index is only meaningful once it has been assigned.
    ''' </summary>
    Private IsCancelled As Boolean
    Private IsDragging As Boolean
    Private itemIndexDrag As Integer
    Private itemIndexDrop As Integer
    ''' <summary>
    ''' startext is Nothing until it is assigned, so code that reads it must first check that a
    ''' value was stored.
    ''' </summary>
    Private startext As DotSpatial.Data.Extent
    Private startx As Double
    Private starty As Double
    Private isPanning As Boolean
End Class
