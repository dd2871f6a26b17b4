' Declares the designer-managed controls of the scheduled import form, together with a sorted
' dictionary of import configurations keyed by string. The constructor builds the control tree
' through InitializeComponent. Dispose releases the designer's component container before handing
' off to the base form. Every control field is declared WithEvents, so Handles clauses elsewhere
' in the partial class can attach to it.
Imports System.Data.OleDb
Imports WRDBProject
Imports WRDBProviders
Imports ICSharpCode.SharpZipLib.Zip
Imports System.Data.SqlClient
''='==========================================================================================
''' <summary>
''' Form for creating scheduled import configurations.
''' </summary>
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmImportScheduled
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' These control fields stay Nothing until InitializeComponent creates and assigns them in the
    ''' constructor.
    ''' </summary>
    Friend WithEvents btnBuildAquarius As System.Windows.Forms.Button
    Friend WithEvents btnBuildSCADA As System.Windows.Forms.Button
    Friend WithEvents lblProgress As System.Windows.Forms.Label
    Friend WithEvents cboAPI As System.Windows.Forms.ComboBox
    Friend WithEvents tblHydrolynx As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents btnBuildHydrolynx As System.Windows.Forms.Button
    Friend WithEvents btnFolderHydrolynx As System.Windows.Forms.Button
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents btnMappingHydrolynx As System.Windows.Forms.Button
    Friend WithEvents txtFolderHydrolynx As System.Windows.Forms.TextBox
    Friend WithEvents txtMappingHydrolynx As System.Windows.Forms.TextBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents btnBuild As System.Windows.Forms.Button
    Friend WithEvents chkActiveConnection As System.Windows.Forms.CheckBox
    Friend WithEvents txtResampleAquarius As System.Windows.Forms.TextBox
    Friend WithEvents chkResampleAquarius As System.Windows.Forms.CheckBox
    Friend WithEvents lblResampleAquarius As System.Windows.Forms.Label
    Friend WithEvents chkDateRange As System.Windows.Forms.CheckBox
    Friend WithEvents dtFirstDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents dtLastDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents chkResampleHydrolynx As System.Windows.Forms.CheckBox
    Friend WithEvents cboResampleHydrolynx As System.Windows.Forms.ComboBox
    Friend WithEvents btnDelete As System.Windows.Forms.Button
    Friend WithEvents btnNew As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents chkIgnoreZeros As System.Windows.Forms.CheckBox
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents btnRunSelected As System.Windows.Forms.Button
    Friend WithEvents cboTimeOption As System.Windows.Forms.ComboBox
    Friend WithEvents chkHideProgress As System.Windows.Forms.CheckBox
    Friend WithEvents btnTestAquarius As System.Windows.Forms.Button
    Friend WithEvents lblPswdSCADA As System.Windows.Forms.Label

    ''' <summary>
    ''' A SortedDictionary enumerates its entries in ascending key order under the default string
    ''' comparer. Calling Add with an existing key throws, while assigning through the indexer
    ''' replaces the stored clsImport. The dictionary exists before the constructor body runs.
    ''' </summary>
    Dim dictImports As New SortedDictionary(Of String, clsImport)

    ''' <summary>
    ''' InitializeComponent must run before any control field is read, because until then each one
    ''' is Nothing.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Try/Finally guarantees that the base form's Dispose still runs if disposing the
        ' container throws.
        Try
            ' Managed components are released only on an explicit dispose, not from the finalizer
            ' path. components can be Nothing when no designer item required a container.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub
End Class
