' Declares the state of the main window: toolbar buttons, separators, combo boxes and menu items,
' plus two recent-item menus, a logger, a script-folder watcher, a status timer, and flags and
' strings kept between calls. Most controls sit in WithEvents fields, so handler methods can bind
' to them with Handles clauses. Option Strict On forbids implicit narrowing conversions and late
' binding, so every conversion in the class must be explicit. The DesignerGenerated attribute
' marks the class as one the Windows Forms designer maintains.
Option Explicit On
Option Strict On

Imports System.ComponentModel
Imports System.ComponentModel.Composition
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports System.Diagnostics.Process
Imports System.IO
Imports IniFile
Imports Microsoft.VisualBasic.Compatibility
Imports Microsoft.Win32
Imports WRDB.Controls.clsTableEx
Imports WRDB.Database.Constants
Imports WRDB.Downloads
Imports WRDB.External
Imports WRDB.Graphing
Imports WRDB.Import
Imports WRDB.ImportICIS
Imports WRDB.Interfaces
Imports WRDB.Providers.clsResultsProviderBase
Imports WRDB.Providers.DataProviderFactory
Imports WRDB.Reports
Imports WRDB.Screening
Imports WRDB.Utilities
Imports ExcelSheet = Microsoft.Office.Interop.Excel.Worksheet

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region " Main form "

   ''' <summary>
   ''' Under the designer convention this container holds the form's non-visual components; it stays
   ''' Nothing until something assigns it.
   ''' </summary>
   Private components As System.ComponentModel.IContainer
#End Region

#Region " Main Menu "

#End Region

#Region " Main Toolbar "
   ''' <summary>
   ''' Because these fields are WithEvents, assigning a new control to one moves any Handles-bound
   ''' handlers to the new instance and detaches them from the old one.
   ''' </summary>
   Friend WithEvents tbSepGraph As System.Windows.Forms.ToolStripSeparator
   Friend WithEvents tbDeleteSelected As System.Windows.Forms.ToolStripButton
   Friend WithEvents tbSave As System.Windows.Forms.ToolStripButton
   Friend WithEvents tbSepOutput As System.Windows.Forms.ToolStripSeparator
   Friend WithEvents tbPrefs As System.Windows.Forms.ToolStripButton
#End Region

   Friend WithEvents mnuFileNewProject As System.Windows.Forms.ToolStripMenuItem
   Friend WithEvents mnuFileOpenProject As System.Windows.Forms.ToolStripMenuItem
   Friend WithEvents ToolStripSeparator7 As System.Windows.Forms.ToolStripSeparator
   Friend WithEvents tbNewProject As System.Windows.Forms.ToolStripButton
   Friend WithEvents tbOpenProject As System.Windows.Forms.ToolStripButton
   Friend WithEvents tbSepExplore As System.Windows.Forms.ToolStripSeparator
   Friend WithEvents tbHelp As System.Windows.Forms.ToolStripButton
   Friend WithEvents mnuFileOpenAlternate As System.Windows.Forms.ToolStripMenuItem
   Friend WithEvents mnuEditTimeSeries As System.Windows.Forms.ToolStripMenuItem
   Friend WithEvents mnuRptPowerBI As System.Windows.Forms.ToolStripMenuItem
   Friend WithEvents tbEditTS As System.Windows.Forms.ToolStripButton
   Friend WithEvents tbOpenAlt As System.Windows.Forms.ToolStripButton
   Friend WithEvents mnuMgmtScheduleImports As System.Windows.Forms.ToolStripMenuItem
   Friend WithEvents ToolStripSeparator10 As System.Windows.Forms.ToolStripSeparator
   ''' <summary>
   ''' Both combo boxes are hosted inside the tool strip rather than placed on the form.
   ''' </summary>
   Friend WithEvents tbSavedRpt As System.Windows.Forms.ToolStripComboBox
   Friend WithEvents tbRBRpt As System.Windows.Forms.ToolStripComboBox
   Friend WithEvents mnuCalcSynth As System.Windows.Forms.ToolStripMenuItem
   Friend WithEvents ToolStripSeparator14 As System.Windows.Forms.ToolStripSeparator
   Friend WithEvents mnuEditCompress As System.Windows.Forms.ToolStripMenuItem
   Friend WithEvents mnuOutputMove As System.Windows.Forms.ToolStripMenuItem
   Friend WithEvents mnuOutputGISPoints As System.Windows.Forms.ToolStripMenuItem
   Friend WithEvents mnuOutputGISGrid As System.Windows.Forms.ToolStripMenuItem
   Friend WithEvents mnuOutputGISBoth As System.Windows.Forms.ToolStripMenuItem
   Friend WithEvents tbGISGrid As System.Windows.Forms.ToolStripButton
   Friend WithEvents tbGISBoth As System.Windows.Forms.ToolStripButton
   Friend WithEvents tbSepGIS As System.Windows.Forms.ToolStripSeparator
   Friend WithEvents mnuEditBackup As System.Windows.Forms.ToolStripMenuItem
   Friend WithEvents mnuEditRestore As System.Windows.Forms.ToolStripMenuItem
   Friend WithEvents ToolStripSeparator16 As System.Windows.Forms.ToolStripSeparator
   Friend WithEvents tbEditBackup As System.Windows.Forms.ToolStripButton
   Friend WithEvents tbEditRestore As System.Windows.Forms.ToolStripButton
   Friend WithEvents tbOpenMaster As System.Windows.Forms.ToolStripButton
   Friend WithEvents mnuOutputView As System.Windows.Forms.ToolStripMenuItem
   Friend WithEvents mnuFileUser As System.Windows.Forms.ToolStripMenuItem
   Friend WithEvents mnuUserReport As System.Windows.Forms.ToolStripMenuItem
   Friend WithEvents mnuUserMsg As System.Windows.Forms.ToolStripMenuItem
   Friend WithEvents mnuUserClear As System.Windows.Forms.ToolStripMenuItem
   Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
   Friend WithEvents mnuUserCheck As System.Windows.Forms.ToolStripMenuItem
   Friend WithEvents ToolStripSeparator9 As System.Windows.Forms.ToolStripSeparator
   Friend WithEvents mnuUserConfigure As System.Windows.Forms.ToolStripMenuItem
   Friend WithEvents mnuUserProject As System.Windows.Forms.ToolStripMenuItem
   Friend WithEvents mnuUserDisable As System.Windows.Forms.ToolStripMenuItem
   Friend WithEvents ToolStripSeparator20 As System.Windows.Forms.ToolStripSeparator
   ''' <summary>
   ''' Neither recent-item menu is declared WithEvents, so its events can only be handled through
   ''' AddHandler; Handles clauses cannot name these fields.
   ''' </summary>
   Friend mruMenuProj As WRDB.Lib.clsMruStripMenu
   Friend mruMenuTable As WRDB.Lib.clsMruStripMenu
   ''' <summary>
   ''' Class-level Dim is Private, and these two fields start as False and Nothing.
   ''' </summary>
   Dim QuerySuccessful As Boolean
   Dim LastError As Exception
   ''' <summary>
   ''' Friend exposes these flags to the rest of the assembly; both start False until code sets
   ''' them.
   ''' </summary>
   Friend SuspendMapUpdate As Boolean
   Friend AllowEditMaster As Boolean
   ''' <summary>
   ''' Stays Nothing until assigned, so any use before then throws NullReferenceException.
   ''' </summary>
   Friend Logger As clsLogger

   ''' <summary>
   ''' As a Const, the value is inlined wherever it is used, so changing it needs a rebuild of every
   ''' referencing assembly.
   ''' </summary>
   Const MessageTimerMinutes As Integer = 1

   Private IsResizing As Boolean
   ''' <summary>
   ''' Not WithEvents, so handlers must be attached with AddHandler; without a SynchronizingObject,
   ''' a FileSystemWatcher raises events on a thread-pool thread, not the UI thread.
   ''' </summary>
   Private ScriptDirWatcher As FileSystemWatcher
   ''' <summary>
   ''' Starts as Nothing, not as an empty list.
   ''' </summary>
   Private lstFiles As List(Of String)

   ''' <summary>
   ''' These strings start as Nothing, not as empty strings.
   ''' </summary>
   Dim QuerySQL As String
   Dim StatusTextOverall As String
   ''' <summary>
   ''' A Windows Forms timer raises Tick on the UI thread, so its handler may touch controls
   ''' directly.
   ''' </summary>
   Friend WithEvents StatusTimer As System.Windows.Forms.Timer
   Dim LastStatus As String

End Class
