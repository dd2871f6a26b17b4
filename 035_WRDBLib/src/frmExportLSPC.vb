' Declares the designer-managed part of a form: its disposal routine, event-capable control
' fields, a database connection field, data adapter fields and a two-level dictionary keyed by
' strings that holds two-dimensional clsStats arrays.
Imports System.Data.Common
Imports WRDB.DBProviders
Imports WRDB.Controls
Imports WRDB.ValidatorLib
Imports WRDB.Utilities.Statistics
Imports ZedGraph
Imports System.Drawing.Printing
Imports WRDB.PCodeLib
Imports ZedGraph.GraphPane
Imports WRDB.Utilities.Collections
Imports System.Windows.Forms
Imports WRDB.GraphLib.Graph
Imports Microsoft.WindowsAPICodePack.Shell

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmExportLSPC
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes the base form's disposal run even when disposing the component
        ' container throws.
        Try
            ' Components are released only on an explicit Dispose call (disposing True), and only
            ' if the container was created.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets handler methods attach to these controls' events through Handles clauses.
    ''' </summary>
    Friend WithEvents chkOutlier As System.Windows.Forms.CheckBox
    Friend WithEvents TabStationStats As WRDB.Controls.TabControl
    Friend WithEvents TabPage14 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage15 As System.Windows.Forms.TabPage
    Friend WithEvents zgStationStats As ZedGraph.ZedGraphControl
    Friend WithEvents btnClearTable As System.Windows.Forms.Button

    Private _MDBFile As String

    Dim DB As clsDB 'Database connection with open LSPC DB

    Dim daStations As DbDataAdapter
    Dim daPCodes As DbDataAdapter
    Dim daDefaults As DbDataAdapter
    Dim daPS_Timeseries As DbDataAdapter
    Dim daSettings As DbDataAdapter

    '**** editors for datagrid views ****

    Dim dictStationStats As Dictionary(Of String, Dictionary(Of String, clsStats(,)))

End Class
