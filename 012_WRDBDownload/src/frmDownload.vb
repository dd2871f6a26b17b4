' Holds the designer-managed part of the download form: the control fields it wires to events, the
' release of the designer component container, and the working state that the rest of the class
' shares. Counters, lookup dictionaries, a date range, the web provider, map overlays and a
' progress timer live in private fields so that separate event handlers can read and update them
' between calls. As a partial class, these members merge with the other declarations of
' frmDownload.
Imports System.Threading
Imports GMap.NET
Imports GMap.NET.WindowsForms
Imports GMap.NET.WindowsForms.Markers
Imports WRDB.DataWeb
Imports Ookii.Dialogs.WinForms
Imports WRDB.Controls
Imports WRDB.Project
Imports WRDB.Utilities.Utility
Imports System.Data.Common
Imports WRDB.Providers
Imports WRDB.Utilities

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmDownload
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Try/Finally makes sure the base form is disposed even if releasing the component
        ' container throws.
        Try
            ' The container is released only on an explicit Dispose (disposing True), not during
            ' finalization, and only if one was created.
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
    ''' WithEvents lets handlers bind to these controls with Handles clauses; each field stays
    ''' Nothing until assigned.
    ''' </summary>
    Friend WithEvents lblFilterParmName As System.Windows.Forms.Label
    Friend WithEvents ProgressBar2 As System.Windows.Forms.ProgressBar
    Friend WithEvents pnlProgress As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents lblProgress As System.Windows.Forms.Label
    Friend WithEvents mnuMapZoom As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents cboPCodeConv As System.Windows.Forms.ComboBox
    Friend WithEvents cboStaConv As System.Windows.Forms.ComboBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents lblDataSource As System.Windows.Forms.Label
    Friend WithEvents btnSetAOI As System.Windows.Forms.Button
    Friend WithEvents lblSetAOI As System.Windows.Forms.Label
    Friend WithEvents SplitContainer2 As System.Windows.Forms.SplitContainer
    Friend WithEvents TableLayoutZoom As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents picPanRt As System.Windows.Forms.PictureBox
    Friend WithEvents picPanLt As System.Windows.Forms.PictureBox
    Friend WithEvents picPanUp As System.Windows.Forms.PictureBox
    Friend WithEvents picPanDn As System.Windows.Forms.PictureBox
    Friend WithEvents trkZoom As System.Windows.Forms.TrackBar
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents TableLayoutPanel9 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents txtFilterStaName As System.Windows.Forms.TextBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents lvNetworkInfo As WRDB.Controls.MyListView
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents TabPageNCDC As System.Windows.Forms.TabPage
    Friend WithEvents TableLayoutPanel10 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents lstNCDCState As System.Windows.Forms.ListBox
    Friend WithEvents lstNCDCCountry As System.Windows.Forms.ListBox
    Friend WithEvents lstNCDCDataset As System.Windows.Forms.ListBox
    Friend WithEvents btnHelp As System.Windows.Forms.Button
    Friend WithEvents btnJournal As System.Windows.Forms.Button
    Friend WithEvents tblParameterGroup As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents cboParmGroup As System.Windows.Forms.ComboBox

#Region " Member Variables "
    ''' <summary>
    ''' These are plain Integers starting at 0, so by default an increment past Integer.MaxValue
    ''' throws OverflowException.
    ''' </summary>
    Private _DataCount As Integer
    Private _PCodeCount As Integer
    Private _StationCount As Integer
    Private Const REGAPP As String = "WRDB6"
    ''' <summary>
    ''' Because this is a constant, any branch on it is fixed at compile time.
    ''' </summary>
    Private Const UseAsyncCalls As Boolean = True
    Private _Project As clsProject

    ''' <summary>
    ''' Both dictionaries are Nothing until created, and their keys use the default case-sensitive
    ''' string comparison.
    ''' </summary>
    Private _dictFIPS As Dictionary(Of String, String)

    Private _dictPCodeLookup As Dictionary(Of String, String)

    ''' <summary>
    ''' Until they are assigned, both dates hold Date.MinValue.
    ''' </summary>
    Private MinDate As Date, MaxDate As Date


    Private WebProvider As clsWebProvider

    Private LastItemClicked As ListViewItem

    ' Map Variables
    Private LatLonPt1 As PointLatLng
    ''' <summary>
    ''' PointLatLng is a structure, so this point and LatLonPt1 default to latitude 0, longitude 0
    ''' rather than Nothing.
    ''' </summary>
    Private LatLonPt2 As PointLatLng
    ''' <summary>
    ''' The overlays are Nothing until created.
    ''' </summary>
    Private lyrRect As GMapOverlay
    Private lyrStations As GMapOverlay

    ''' <summary>
    ''' This timer is created with the form but does not tick until started, and it raises Tick on
    ''' the UI thread, so its handlers can touch controls directly.
    ''' </summary>
    Private WithEvents ProgressTimer As New System.Windows.Forms.Timer
    ''' <summary>
    ''' This flag starts False.
    ''' </summary>
    Private Cancelled As Boolean

#End Region

End Class
