' Declares menu items, separators, a status strip with its label and progress bar, and a toolbar
' button as fields of frmGraph, which spreads across several partial class parts. Because each
' field is WithEvents, any part of the class can attach a handler with a Handles clause, and
' assigning a new control to the field moves those handlers to it. Every field is Nothing until a
' control is assigned, so raising or handling events before then does nothing. The imports affect
' only how names resolve in this part.
Imports zedgraph
Imports system.data.oledb
Imports system.IO
Imports system.data
Imports System.Data.SQLClient
Imports System.Drawing.Printing
Imports System.globalization
Imports WRDB.Utilities
Imports System.Drawing
Imports WRDB.Exports
Imports System.Math
Imports System.ComponentModel
Imports System.Drawing.Drawing2D
Imports WRDB.Data
Imports HTMLBuilder.modHTML
Imports WRDB.Application
Imports System.Threading.Thread
Imports WRDB.Colors
Imports System.Drawing.Imaging
Imports System.Guid
Imports WRDB.Excel
Imports WRDB.Data.Compute
Imports WRDB.Constants

Partial Public Class frmGraph
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "
    ''' <summary>
    ''' This group of items differs only by a suffix in each name, so one handler can list several
    ''' of them in its Handles clause and tell which was clicked by comparing its sender with these
    ''' fields.
    ''' </summary>
    Friend WithEvents mnuGraphTR3Mo As System.Windows.Forms.ToolStripMenuItem

    Friend WithEvents mnuGraphTR6Mo As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuGraphTR1Yr As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuGraphTR2Yr As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuGraphTR3Yr As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuGraphTR5Yr As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuGraphTR10Yr As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuGraphTR20Yr As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuGraphTR30Yr As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuGraphTR40Yr As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuGraphTR50Yr As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuGraphTR75Yr As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuGraphTR100Yr As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' A second run of items follows the same one-field-per-choice pattern. Because they are
    ''' separate objects, showing a check mark on one does not clear the others; that needs code
    ''' that touches each field.
    ''' </summary>
    Friend WithEvents mnuGraphRM01 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuGraphRM05 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuGraphRM1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuGraphRM2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuGraphRM5 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuGraphRM10 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuGraphRM25 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuGraphRM50 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuGraphRM75 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuGraphRM100 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuGraphRM150 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuGraphRM250 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuGraphRM500 As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' This run ends with mnuGraphTWAll. It is declared the same way as the suffixed items, so
    ''' nothing in its declaration sets it apart from them.
    ''' </summary>
    Friend WithEvents mnuGraphTW0Mn As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuGraphTW1Mn As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuGraphTW5Mn As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuGraphTW15Mn As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuGraphTW30Mn As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuGraphTW1Hr As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuGraphTW2Hr As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuGraphTW6Hr As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuGraphTW12Hr As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuGraphTW1Dy As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuGraphTW3Dy As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuGraphTW1Wk As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuGraphTW2Wk As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuGraphTW1Mo As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuGraphTW3Mo As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuGraphTW6Mo As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuGraphTW1Yr As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuGraphTWAll As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' A ToolStripSeparator only draws a divider line. Declaring it WithEvents is allowed but is
    ''' needed only if a handler refers to it.
    ''' </summary>
    Friend WithEvents Sep7 As System.Windows.Forms.ToolStripSeparator
    ''' <summary>
    ''' mnuToolsCalc is declared alongside the mnuCalc items and the Sep8 and sep10 separators.
    ''' Declaring them side by side does not place the Calc items under it; only code that adds them
    ''' to its DropDownItems does that.
    ''' </summary>
    Friend WithEvents mnuToolsCalc As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuCalcConst As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuCalcAdd As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuCalcSubtract As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Sep8 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuCalcMovingAvg As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuCalcDailyAvg As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuCalcSine As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents sep10 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuFileExcel As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' Statusbar is a text label and ProgressBar a ToolStripProgressBar. Setting the progress bar's
    ''' Value outside its Minimum to Maximum range throws ArgumentOutOfRangeException, so callers
    ''' must keep it within that range.
    ''' </summary>
    Friend WithEvents statusMain As System.Windows.Forms.StatusStrip
    Friend WithEvents Statusbar As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ProgressBar As System.Windows.Forms.ToolStripProgressBar
    ''' <summary>
    ''' tbWhatsThis is a ToolStripButton, so clicking it raises Click just as the menu items above
    ''' do.
    ''' </summary>
    Friend WithEvents tbWhatsThis As System.Windows.Forms.ToolStripButton
#End Region

End Class
