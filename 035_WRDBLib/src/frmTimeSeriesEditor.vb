' Designer half of a Windows Forms editor for time series data, holding the form's controls,
' drawing and selection state, data record lists and help text. The constructor builds the
' controls through InitializeComponent, and Dispose releases the designer's component container
' before the base form disposes itself. The record lists and tables are only declared here, so
' nothing in this half fills or reads them.
Imports System.ComponentModel

Imports WRDB.Data
Imports WRDB.Database
Imports WRDB.Project
Imports WRDB.Controls
Imports WRDB.Interfaces
Imports WRDB.Providers

Imports ZedGraph

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmTimeSeriesEditor
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Try/Finally ensures the base form is disposed even if disposing the component
        ' container throws.
        Try
            ' Components are released only on an explicit Dispose (disposing True) and only if the
            ' container was created.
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
    ''' WithEvents lets methods in this partial class bind to these controls' events through Handles
    ''' clauses.
    ''' </summary>
    Friend WithEvents tbLyrSel As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tbLyrChg As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tbSelectWin As System.Windows.Forms.ToolStripButton
    ''' <summary>
    ''' The Mon labels and combo belong to the monitoring data selection, and the Fld ones below to
    ''' the field data selection; each group has its own QCode combo.
    ''' </summary>
    Friend WithEvents lblMonStationID As System.Windows.Forms.Label
    Friend WithEvents lblMonPCode As System.Windows.Forms.Label
    Friend WithEvents lblMonCCode As System.Windows.Forms.Label
    Friend WithEvents lblMonLCode As System.Windows.Forms.Label
    Friend WithEvents cboMonQCode As System.Windows.Forms.ComboBox
    Friend WithEvents lblMonQCode As System.Windows.Forms.Label
    Friend WithEvents lnkMonShow As System.Windows.Forms.LinkLabel
    Friend WithEvents cboFldQCode As System.Windows.Forms.ComboBox
    Friend WithEvents lblFldTable As System.Windows.Forms.Label
    Friend WithEvents lblFldPCode As System.Windows.Forms.Label
    Friend WithEvents lblFldStationID As System.Windows.Forms.Label
    Friend WithEvents lnkFldShow As System.Windows.Forms.LinkLabel
    Friend WithEvents lblFldCCode As System.Windows.Forms.Label
    Friend WithEvents lblFldLCode As System.Windows.Forms.Label
    Friend WithEvents lblFldQCode As System.Windows.Forms.Label
    Friend WithEvents lblOutlierMax As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents btnBackup As Button

    ''' <summary>
    ''' No initializer is given, so this starts at the zero value of enumAction.
    ''' </summary>
    Dim PendingAction As frmTimeSeriesEditor.enumAction
    ''' <summary>
    ''' Drawing starts with no mode active.
    ''' </summary>
    Dim DrawMode As frmTimeSeriesEditor.enumDrawMode = enumDrawMode.None
    ''' <summary>
    ''' These points start as Point.Empty, which is (0, 0), so a point the user actually picks at
    ''' the origin cannot be told apart from an unset one.
    ''' </summary>
    Dim DrawPt1 As System.Drawing.Point = Point.Empty
    Dim DrawPt2 As System.Drawing.Point = Point.Empty
    Dim LastPt2 As System.Drawing.Point = Point.Empty
    ''' <summary>
    ''' Defaults to False until a window selection sets it.
    ''' </summary>
    Dim SelectedByWindow As Boolean

    ''' <summary>
    ''' The tables start as Nothing and must be assigned before use. The record lists are created
    ''' empty with the form, so they are never Nothing at first.
    ''' </summary>
    Dim MonDataTable As clsDataTable = Nothing
    Dim MonDataRecords As New List(Of clsDataRecord)
    Dim SelDataRecords As New List(Of clsDataRecord)
    Dim AdjDataRecords As New List(Of clsDataRecord)
    Dim FldDataTable As clsDataTable = Nothing
    Dim FldDataRecords As New List(Of clsDataRecord)
    Dim SavDataTable As clsDataTable = Nothing

    ''' <summary>
    ''' VB string literals have no escape sequences, so each "\n" and "\b" stays as two literal
    ''' characters, and any code showing this text must interpret them itself.
    ''' </summary>
    Dim FormHelp As String = "This form can be used to perform several bulk operations on selected time " & _
    "series data. First, select the desired Station ID, PCode and LCode for the " & _
    "Continuous Monitoring data that you want to display and perform editing operations on. " & _
    "If you want, you can also display data from a Field Data Table that can be used to help you decide " & _
    "how to make adjustments (or perform them automatically).\n\n" & _
    "Once displayed, use the mouse wheel to zoom and pan. To select data points, click " & _
    "the Select, All, or None toolbar buttons.\n\n" & _
    "Next, select the desired Adjustment Action; different options will appear depending " & _
    "on your selection:\n\n" & _
    "\b Delete: all selected points (or those outside of an outlier range) will be deleted either " & _
    "permanently (deleted from table) or by assigning a QCode you select\n\n" & _
    "\b Change QCode: all selected points are assigned the specified QCode\n\n" & _
    "\b Drift Correction: monitoring data points are adjusted up or down by linearly scaling in time. " & _
    "If Manual, you enter the adjustment amounts; if Automatic, you specify another set of Field Data " & _
    "by selecting the table, Station ID, PCode, and CCode and the drift correction will be based on all " & _
    "overlapping field observations.\n\n" & _
    "\b Interpolate Missing Values: when a gap in the data is found (determined by the Missing Data Threshold " & _
    "entry, expressed as hours) missing values will be linearly interpolated in the data gap at that interval.\n\n" & _
    "\b Correlate Missing Values: similar to Interpolate Missing, but computes regression between Field and " & _
    "Monitoring points which is used to estimate missing values.\n\n" & _
    "All Data Adjustment Actions are previewed by clicking Perform Action, with different colors indicating the original and " & _
    "proposed modified data. Clear the preview by clicking Reset Action.\n\n" & _
    "To permanently change your data table (with no ability to UNDO), click Update Table."

    ''' <summary>
    ''' InitializeComponent must run before any control field above is used, because it creates
    ''' those controls.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

End Class
