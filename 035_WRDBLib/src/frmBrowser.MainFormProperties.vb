' Binds a browser form to one project table, view or the temp-data table, and exposes that binding
' to the main form. The constructor must run before the other members, which read the name, type
' and project it stores. Turning editing off saves pending edits first and can cancel itself, or
' else closes the matching selected-records browser; every completed toggle then recounts records
' and refills the grid.
Imports WRDB.Project
Imports System.Windows.Forms
Imports FileIO = Microsoft.VisualBasic.FileIO
Imports System.Data.OleDb

Partial Public Class frmBrowser
    Inherits System.Windows.Forms.Form

    Private WithEvents bwGetDataSource As System.ComponentModel.BackgroundWorker
    <System.CLSCompliant(False)> _
    Public Sub New(ByVal TableName As String, ByVal TableType As clsProject.enumTableTypes, ByVal Project As clsProject, Optional ByVal FormCaption As String = "")
        ' Runs the parameterless constructor first so the form's controls exist before the fields
        ' and caption are set.
        Me.New()
        'This form will always display data from a table or query
        MyTableName = TableName
        MyTableType = TableType
        MyFormCaption = FormCaption
        MyProject = Project
        If TableType = clsProject.enumTableTypes.Undefined Then
            ' Undefined type marks a temp-data browser, so the supplied table name is replaced by
            ' the project's temp table.
            MyTableName = clsProject.TempData  'Show Temp table data (set above when data appended/edited)
        End If
        ' Checked after the temp substitution, so the flag describes the name actually shown;
        ' FullTableName returns a view name unchanged but passes a table name through
        ' DB_TableName.
        MyTableIsView = MyProject.DB.ViewExists(MyTableName)

        SetCaption()
    End Sub
    Friend ReadOnly Property FullTableName() As String
        Get
            If MyTableIsView Then
                Return MyTableName
            Else
                Return MyProject.DB.DB_TableName(MyTableName)
            End If
        End Get
    End Property

    Friend ReadOnly Property FullFileName() As String
        Get
            Return MyFileName
        End Get
    End Property

    Friend Sub CloseSelectedRecordsBrowser()
        ' Temp-data browsers leave at once, without closing other forms or becoming ActiveBrowser.
        If MyTableType = clsProject.enumTableTypes.Undefined Then Exit Sub
        Dim key As String = clsApplicationSettings.GetKey(modSettings.enumKey.Browser, MyProject.TableName(MyTableName))
        ' True when the stored key equals the table name or ends in "." plus its upper-case form,
        ' e.g. key "DBO.RESULTS" with table "Results".
        Dim Match As Boolean = (key = MyTableName) Or key.EndsWith("." & MyTableName.ToUpper)

        'Find a form containing selected records and close it
        For Each f As Form In WRDBForms
            If TypeOf (f) Is frmBrowser Then
                If CType(f, frmBrowser).MyTableType = clsProject.enumTableTypes.Undefined Then
                    ' Match depends only on this form, so when it is true the first Undefined-type
                    ' browser found is closed.
                    If Match Then
                        f.Close()
                        ' Leaving after one Close keeps the loop from enumerating further once a
                        ' form has closed.
                        Exit For
                    End If
                End If
            End If
        Next
        ' Set before the menu refresh so the main form enables menus for this browser.
        ActiveBrowser = Me
        If Not MainForm Is Nothing Then MainForm.EnableBrowserMenus()
    End Sub

    '*****************************************************************
    '*
    '* Properties MAIN FORM CAN ACCESS
    '*
    '*****************************************************************

    Friend ReadOnly Property TableName() As String
        Get
            Return MyTableName
        End Get
    End Property

    Friend ReadOnly Property TableType() As clsProject.enumTableTypes
        Get
            Return MyTableType
        End Get
    End Property

    Friend ReadOnly Property Project() As clsProject
        Get
            Project = MyProject
        End Get
    End Property

#Region "Printing"
    Friend Sub PrintGrid()
        Dim P As New WRDB.Controls.DGVPrinter(dgBrowser, PrintDoc)
        P.PrintDataGridView(True)
    End Sub
#End Region

#Region "Grid Editing"
    Private WithEvents dgvBrowser As WRDB.Controls.DGVEditor
    Friend Property ShowAllOwnerRecords() As Boolean
        Get
            Return _ShowAllOwnerRecords
        End Get
        Set(ByVal value As Boolean)
            _ShowAllOwnerRecords = value
        End Set
    End Property
    ''' <summary>Allow data editing (true/false)? </summary>
    ''' <remarks>AllowEditing is true when user enables editing of grid by clicking "Edit Grid" menu option.
    ''' Sometimes the program temporarily disables editing to prevent user from modifying data, such as when calling AppendData</remarks>
    Friend Property AllowEditing() As Boolean
        Get
            Return MyAllowEditing
        End Get
        Set(ByVal value As Boolean)
            MyAllowEditing = value
            If MyAllowEditing Then
                mnuOptionsDropdowns.Visible = True
                mnuOptionsDelete.Visible = True
                mnuOptionsAppend.Visible = True
                With cboNumRecords
                    ' Each enabling set appends the caption suffix; the disabling branch removes
                    ' every copy with Replace.
                    Me.Text &= EditCaption
                End With
            Else
                mnuOptionsDropdowns.Visible = False
                mnuOptionsDelete.Visible = False
                mnuOptionsAppend.Visible = False
                With cboNumRecords
                    Dim CommitFlag As Boolean = False
                    SaveEdits(CommitFlag)
                    ' If SaveEdits sets CommitFlag, editing stays on and the menu check is
                    ' restored, but the three menu items stay hidden and the recount and refill
                    ' below are skipped.
                    If CommitFlag Then
                        MainForm.mnuEditGrid.Checked = True
                        MyAllowEditing = True
                        Exit Property
                    End If
                    MyAllowEditing = False
                    .Enabled = True
                    Me.Text = Me.Text.Replace(EditCaption, "")
                End With
                CloseSelectedRecordsBrowser()
            End If
            ' Reached after enabling, or after disabling completes, so the count and grid reflect
            ' any saved edits.
            MyRecordCount = GetRecordCount()
            UpdateNumRecords()
            Call FinishFillGrid()
        End Set
    End Property

#End Region

End Class
