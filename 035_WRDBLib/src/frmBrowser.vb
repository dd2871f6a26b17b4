' Declares the controls and private state of a Windows Forms window that shows database records in
' a grid. Its main menu, object shortcut menu and buttons are fields for editing, selecting,
' calculating and reporting on that data. A data adapter and data table hold the grid's rows, and
' a data reader field can hold an open forward-only result. The project, table type and editing
' flag are also kept here. No method appears here, so no call order is set.
Imports WRDB
Imports WRDB.Data
Imports WRDB.Project
Imports WRDB.Interfaces
Imports WRDB.Data.Objects
Imports WRDB.Import
Imports WRDB.Providers
Imports System.ComponentModel.Composition
Imports WRDB.Interfaces.Attributes

Partial Public Class frmBrowser
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' A container of this type disposes every component added to it when it is itself disposed, so
    ''' non-visual components such as the image list, tooltip and help provider can be released
    ''' along with the form.
    ''' </summary>
    Private components As System.ComponentModel.IContainer
    ''' <summary>
    ''' Every control below is declared WithEvents, so any handler tied to it with a Handles clause
    ''' follows the field. Assigning a new control to the field detaches those handlers from the old
    ''' control and attaches them to the new one.
    ''' </summary>
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents txtSQLString As System.Windows.Forms.TextBox
    Friend WithEvents dgBrowser As System.Windows.Forms.DataGridView
    Friend WithEvents btnOptions As System.Windows.Forms.Button
    ''' <summary>
    ''' A ComboBox returns its selection as text or Object, so any use of it as a record count needs
    ''' a numeric conversion, and free text that is not a number must be handled.
    ''' </summary>
    Friend WithEvents cboNumRecords As System.Windows.Forms.ComboBox
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents btnHelp As System.Windows.Forms.Button
    ''' <summary>
    ''' A HelpProvider adds help to the controls it is linked to, which the user opens with F1.
    ''' </summary>
    Friend WithEvents HelpProvider1 As System.Windows.Forms.HelpProvider
    Friend WithEvents mnuMain As System.Windows.Forms.MenuStrip
    Friend WithEvents mnuFile As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuFileExit As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuEdit As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuEditGrid As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator9 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuEditCopy As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuEditPaste As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuEditDelete As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuEditDeleteAll As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuEditChange As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator6 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuEditAppend As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuCalc As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuCalcNew As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuCalcDOSat As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuCalcMetals As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuCalcLowFlow As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator14 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuEditValidate As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuEditTransfer As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuSelect As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuSelectAll As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuSelectRanges As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuSelectAdvanced As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuSelectSQL As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuSelectSaved As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuSelectDelete As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator13 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuSelectSep1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuSelectDisplay As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuOutput As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuReport As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuRptSummarize As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuRptStaPCode As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuRptPCodeSta As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuRptCCodePCodeSta As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuRptSta As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuRptPCode As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuRptCCodeRCode As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator16 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuRptStats As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuRptCompStats As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuRptSort As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuRptSortSta As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuRptSortPCode As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuRptSortCCode As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuRptSortDate As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuRptSortHeading As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuRpt As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem6 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuRptScreen As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuRptScreenLab As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuRptScreenCrit As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator12 As System.Windows.Forms.ToolStripSeparator
    ''' <summary>
    ''' This is a combo box placed inside a menu rather than a menu item, so it holds a current
    ''' choice instead of raising a Click command.
    ''' </summary>
    Friend WithEvents mnuRptSendTo As System.Windows.Forms.ToolStripComboBox
    ''' <summary>
    ''' From here on, control types are written without the System.Windows.Forms prefix. They still
    ''' resolve because that namespace is imported for the whole project, since this file's own
    ''' Imports do not include it.
    ''' </summary>
    Friend WithEvents mnuOptionsEdit As ToolStripMenuItem
    Friend WithEvents mnuOptionsAppend As ToolStripMenuItem
    Friend WithEvents mnuOptionsDelete As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator8 As ToolStripSeparator
    Friend WithEvents mnuOptionsCopy As ToolStripMenuItem
    Friend WithEvents mnuOptionsPaste As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator10 As ToolStripSeparator
    Friend WithEvents mnuOptionsCount As ToolStripMenuItem
    Friend WithEvents mnuOptionsInfo As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator7 As ToolStripSeparator
    Friend WithEvents mnuEditInfo As ToolStripMenuItem
    Friend WithEvents btnApply As Button
    ''' <summary>
    ''' A ContextMenuStrip is a separate pop-up menu, not an item of mnuMain, so it appears only
    ''' when shown for a control or on request.
    ''' </summary>
    Friend WithEvents mnuObject As ContextMenuStrip
    Friend WithEvents mnuObjectDisplay As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator15 As ToolStripSeparator
    Friend WithEvents mnuObjectImportFile As ToolStripMenuItem
    Friend WithEvents mnuObjectPasteTimeSeries As ToolStripMenuItem
    Friend WithEvents mnuObjectSaveAs As ToolStripMenuItem
    Friend WithEvents mnuObjectRemove As ToolStripMenuItem
    Friend WithEvents mnuObjectImportTimeSeries As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator11 As ToolStripSeparator
    Friend WithEvents ToolStripMenuItem2 As ToolStripSeparator
    Friend WithEvents mnuObjectProperties As ToolStripMenuItem
    Friend WithEvents mnuOptionsShowAll As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator17 As ToolStripSeparator
    Friend WithEvents mnuOptionsRefresh As ToolStripMenuItem
    Friend WithEvents btnJournal As Button
    Friend WithEvents ToolTip1 As ToolTip
    Friend WithEvents mnuOptionsSort As ToolStripMenuItem
    Friend WithEvents lblFiltered As Label

    Private MyFileName As String
    Private MyTableName As String
    Private MyTableFile As String
    Private MyProject As WRDB.Project.clsProject
    ''' <summary>
    ''' The type is an enumeration nested inside clsProject, so its values are qualified through
    ''' that class.
    ''' </summary>
    Private MyTableType As WRDB.Project.clsProject.enumTableTypes
    ''' <summary>
    ''' A DbDataReader reads forward only and keeps its connection busy until it is closed, so an
    ''' open reader held in this field blocks other commands on the same connection.
    ''' </summary>
    Private MyDataReader As System.Data.Common.DbDataReader
    ''' <summary>
    ''' Boolean fields start as False in Visual Basic, so editing stays off until this flag is set.
    ''' </summary>
    Private MyAllowEditing As Boolean
    ''' <summary>
    ''' Long allows counts beyond the Integer range of about 2.1 billion.
    ''' </summary>
    Private MyRecordCount As Long
    Private MyFormCaption As String
    ''' <summary>
    ''' The constant starts with a space, so appending it straight to a caption such as "Results"
    ''' gives "Results (Now Editing)" with the words kept apart.
    ''' </summary>
    Private Const EditCaption As String = " (Now Editing)"
    ''' <summary>
    ''' The field is Nothing until assigned, so code that builds on it must handle Nothing as well
    ''' as an empty string.
    ''' </summary>
    Private FilterString As String
    ''' <summary>
    ''' The adapter fills this table, and calling the adapter's Update with the same table writes
    ''' added, changed and deleted rows back through its insert, update and delete commands.
    ''' </summary>
    Private dtBrowser As System.Data.DataTable
    Private daBrowser As System.Data.Common.DbDataAdapter
    ''' <summary>
    ''' The leading underscore marks a backing field. Like the other Boolean fields, it starts as
    ''' False.
    ''' </summary>
    Private _ShowAllOwnerRecords As Boolean
End Class
