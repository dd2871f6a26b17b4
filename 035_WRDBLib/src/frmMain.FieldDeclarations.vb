' Declares the main form's event-bound fields: the MDI client area, a message timer, a background
' worker for queries, and menu items for saved reports, exports and help. A thread-exception
' handler ends progress display, then reports the error.
Imports ICSharpCode.SharpZipLib.Zip
Imports Microsoft.VisualBasic.Compatibility
Imports Ookii.Dialogs.WinForms

Imports System.ComponentModel
Imports System.ComponentModel.Composition
Imports System.ComponentModel.Composition.Hosting
Imports System.Threading

Imports WRDB.Common.Documents
Imports WRDB.Controls
Imports WRDB.Data
Imports WRDB.Databases
Imports WRDB.Forms
Imports WRDB.Graphing
Imports WRDB.Providers
Imports WRDB.Reports
Imports WRDB.Structures
Imports WRDB.Tables

Partial Public Class frmMain
    Inherits Form

#Region "   General, frmMain Members"

    Private WithEvents frmMdiBackground As MdiClient
    ''' <summary>
    ''' System.Windows.Forms.Timer raises Tick on the UI thread, so its handlers can update controls
    ''' directly.
    ''' </summary>
    Private WithEvents tmrMessages As New System.Windows.Forms.Timer

    ''' <summary>
    ''' WithEvents lets Handles clauses attach DoWork and completion handlers to whatever worker is
    ''' assigned here.
    ''' </summary>
    Private WithEvents bwExecuteQuery As BackgroundWorker


    ''' <summary>
    ''' Matches the ThreadExceptionEventHandler signature; progress is completed before the error is
    ''' reported.
    ''' </summary>
    Private Sub ExceptionHandler(ByVal sender As Object, ByVal t As ThreadExceptionEventArgs)
        ProgressComplete()
        ErrorMsg("", t.Exception)
    End Sub

#End Region


#Region "   mnuFile Members"

#End Region

#Region "   mnuManagement Members"

#End Region

#Region "   mnuReport Members"

    Friend WithEvents mnuRptCCodePCode, mnuRptCCode, mnuRptSaved As ToolStripMenuItem
    Friend WithEvents mnuRptSavedCreate, mnuRptSavedEdit, mnuRptSavedDelete As ToolStripMenuItem

#End Region

#Region "   mnuTools Members"

#End Region

#Region "   mnuExport Members"

    Friend WithEvents mnuExportJoin, mnuExportSaved As ToolStripMenuItem
    Friend WithEvents mnuExportSavedCreate, mnuExportSavedEdit, mnuExportSavedDelete As ToolStripMenuItem

#End Region

#Region "   mnuHelp Members"

    Public WithEvents mnuHelpEMail As ToolStripMenuItem

#End Region

#Region "   mnuEdit Members"

#End Region

#Region "   mnuUser Members"

#End Region

End Class
