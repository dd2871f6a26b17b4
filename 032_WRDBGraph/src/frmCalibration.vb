' Part of a Windows Forms calibration form. It holds the designer-style Dispose override and the
' form's control fields. It also holds private state: the calibration object being edited, a grid
' editor, three Boolean flags and one string constant.
Imports System.ComponentModel
Imports WRCshared.Types
Imports WRDB.Constants
Imports WRCshared.Constants
Imports WRCshared.IO
Imports WRCshared.Tools
Imports WRDB.db
Imports WRDB.Controls
Imports WRDB.Tools

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmCalibration
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Try/Finally makes the base form dispose itself even if disposing the component
        ' container throws.
        Try
            ' Components are released only on an explicit Dispose (disposing is True), not during
            ' finalization, and only if the container was ever created.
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
    ''' Declaring the controls WithEvents lets event handlers attach to them through Handles
    ''' clauses.
    ''' </summary>
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuRenameSta As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuRenameParm As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuList As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuListAdd As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuListDelete As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents lnkBuildGroups As System.Windows.Forms.LinkLabel
    Friend WithEvents mnuListDeleteAll As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents cboSeriesOrder As System.Windows.Forms.ComboBox
    Friend WithEvents btnLoad As System.Windows.Forms.Button
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents tblVariables As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents btnVariables As System.Windows.Forms.Button
    Friend WithEvents txtVariables As System.Windows.Forms.TextBox
    Friend WithEvents tblSegments As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents btnSegments As System.Windows.Forms.Button
    Friend WithEvents txtSegments As System.Windows.Forms.TextBox
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents btnHelp As System.Windows.Forms.Button

#Region " Members "

    ''' <summary> Object being edited. </summary>
    Private _Calibration As clsCalibration

    ''' <summary>
    ''' No initializer, so this editor is Nothing until something assigns it.
    ''' </summary>
    Private dgvEFDC As DGVEditor

    ''' <summary>
    ''' Each flag starts as False until it is set.
    ''' </summary>
    Private IsEfdc As Boolean
    Private IsWasp As Boolean
    Private IsBMD2 As Boolean


    ''' <summary>
    ''' A constant string, so the same fixed text is used wherever it is referenced.
    ''' </summary>
    Private Const DEPTH_AVERAGED As String = "Depth-Independent"

#End Region


End Class
