' Declares the form's toolbar buttons and the private fields that hold its active layer, data
' tables, mode and animation settings, shapefile details, and drag and starting-position values;
' no logic appears here.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmGIS
    Inherits System.Windows.Forms.Form

    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Declaring these with WithEvents lets methods attach to their events through Handles clauses.
    ''' Assigning a new item to one of these fields moves those handlers to the new instance.
    ''' </summary>
    Friend WithEvents tbExport As System.Windows.Forms.ToolStripButton
    Friend WithEvents tbSaveMovie As System.Windows.Forms.ToolStripButton
    Friend WithEvents tbRemoveAll As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tbLabels As System.Windows.Forms.ToolStripButton
    Friend WithEvents tbAttrTable As System.Windows.Forms.ToolStripButton
    Friend WithEvents tbDataTable As System.Windows.Forms.ToolStripButton
    Friend WithEvents tbLegend As System.Windows.Forms.ToolStripButton

#Region " Declarations "

    Private mru As clsMruStripMenu

    ''' <summary>
    ''' These constants form two fixed month/day pairs: month 3 day 15 and month 11 day 15.
    ''' </summary>
    Private Const GrowingMonth1 As Integer = 3
    Private Const GrowingDay1 As Integer = 15
    Private Const GrowingMonth2 As Integer = 11
    Private Const GrowingDay2 As Integer = 15

    Private ActiveLayer As clsLayer
    Private Aggregate As enumAggregate
    Private AnimationInfo As structAnimate
    Private dtPolygon As DataTable
    Private dtResults As DataTable
    Friend Mode As enumMode
    Private ModeSettings As structMode
    Private WRDBLayerHandle As Integer
    Private WRDBShapeDirectory As String
    Private WRDBShapeFileName As String
    Private WRDBShapefile As MapWinGIS.Shapefile
    ''' <summary>
    ''' Like any unassigned Boolean field, this starts as False.
    ''' </summary>
    Private SuspendMapUpdate As Boolean
    Private _AOIRectangle As RectangleF
    Private itemIndexDrag As Integer
    Private itemIndexDrop As Integer
    Private startext As MapWinGIS.Extents
    Private startx As Double
    Private starty As Double

#End Region

End Class
