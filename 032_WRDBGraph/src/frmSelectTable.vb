Imports WRDB.DBProviders

''' <summary>
''' Picks one or more tables from a WRDB project, or from a database file (Access, SQLite,
''' Firebird, SQL Server CE, Excel); SelectedTables then holds them, opened.
''' </summary>
Public Class frmSelectTable
    Inherits System.Windows.Forms.Form

    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cboSource As System.Windows.Forms.ComboBox
    Friend WithEvents btnBrowse As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents lstTables As System.Windows.Forms.ListBox
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button

    ''' <summary>
    ''' A database file to list the tables of; empty lists the WRDB projects.
    ''' </summary>
    Friend Property InitialDatabaseFile As String = ""

    ''' <summary>
    ''' Filled by btnOK_Click, which clears it on every click; it holds only the tables that
    ''' actually opened, in the order of lstTables.SelectedItems.
    ''' </summary>
    Friend SelectedTables As New List(Of clsTable)

    ''' <summary>
    ''' Handed to the constructor of each clsTable that btnOK_Click creates.
    ''' </summary>
    Private ExpertMode As Boolean
    ''' <summary>
    ''' Set by FillTables from the current source and reset to Nothing at its start; it is only used
    ''' there to list table names.
    ''' </summary>
    Private DB As clsDB

    Public Sub New(ByVal Source As String, ByVal ExpertMode As Boolean)
        InitializeComponent()
        Me.ExpertMode = ExpertMode
        ' A Source that is not an existing file is ignored, so Load lists the WRDB projects
        ' instead.
        If IO.File.Exists(Source) Then InitialDatabaseFile = Source
    End Sub

#Region " Windows Form Designer generated code "
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cboSource = New System.Windows.Forms.ComboBox()
        Me.btnBrowse = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.lstTables = New System.Windows.Forms.ListBox()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 9)
        Me.Label1.Name = "Label1"
        Me.Label1.Text = "WRDB project or database file:"
        '
        'cboSource
        '
        Me.cboSource.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboSource.Location = New System.Drawing.Point(12, 27)
        Me.cboSource.Name = "cboSource"
        Me.cboSource.Size = New System.Drawing.Size(370, 21)
        Me.cboSource.TabIndex = 0
        '
        'btnBrowse
        '
        Me.btnBrowse.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnBrowse.Location = New System.Drawing.Point(388, 25)
        Me.btnBrowse.Name = "btnBrowse"
        Me.btnBrowse.Size = New System.Drawing.Size(34, 24)
        Me.btnBrowse.TabIndex = 1
        Me.btnBrowse.Text = "..."
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(12, 56)
        Me.Label2.Name = "Label2"
        Me.Label2.Text = "Tables:"
        '
        'lstTables
        '
        Me.lstTables.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lstTables.IntegralHeight = False
        Me.lstTables.Location = New System.Drawing.Point(12, 74)
        Me.lstTables.Name = "lstTables"
        Me.lstTables.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
        Me.lstTables.Size = New System.Drawing.Size(410, 200)
        Me.lstTables.Sorted = True
        Me.lstTables.TabIndex = 2
        '
        'btnOK
        '
        Me.btnOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOK.Location = New System.Drawing.Point(256, 282)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(80, 26)
        Me.btnOK.TabIndex = 3
        Me.btnOK.Text = "OK"
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(342, 282)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(80, 26)
        Me.btnCancel.TabIndex = 4
        Me.btnCancel.Text = "Cancel"
        '
        'frmSelectTable
        '
        Me.AcceptButton = Me.btnOK
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(434, 318)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.Label1, Me.cboSource, Me.btnBrowse, Me.Label2, Me.lstTables, Me.btnOK, Me.btnCancel})
        Me.MinimizeBox = False
        Me.Name = "frmSelectTable"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Select Data Tables"
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub
#End Region

    ''' <summary>
    ''' The provider type of a database file, by its extension.
    ''' </summary>
    Private Shared Function FileDBType(ByVal FileName As String) As clsDB.enumDBType
        ' The extension is upper-cased before matching, so "a.Sqlite" gives ".SQLITE" and SQLite,
        ' while "a.db" gives ".DB" and Paradox; any unknown or missing extension falls to Text.
        Select Case IO.Path.GetExtension(FileName).ToUpper
            Case ".MDB", ".ACCDB" : Return clsDB.enumDBType.Access
            Case ".SDB", ".SQLITE", ".DB3" : Return clsDB.enumDBType.SQLite
            Case ".FDB" : Return clsDB.enumDBType.Firebird_Embedded
            Case ".SDF" : Return clsDB.enumDBType.SQL_Server_CE
            Case ".XLS", ".XLSX", ".XLSM" : Return clsDB.enumDBType.Excel
            Case ".DBF" : Return clsDB.enumDBType.DBase
            Case ".DB" : Return clsDB.enumDBType.Paradox
            Case Else : Return clsDB.enumDBType.Text
        End Select
    End Function

    Private Sub frmSelectTable_Load(sender As Object, e As EventArgs) Handles Me.Load
        Try
            ' With a file given, the combo holds only that file and the project list is never
            ' read.
            If InitialDatabaseFile <> "" Then
                cboSource.Items.Add(InitialDatabaseFile)
                cboSource.Text = InitialDatabaseFile
            Else
                For Each p As String In WRDB.Project.clsConnections.GetProjectList.Keys
                    cboSource.Items.Add(p)
                Next
                ' Restores the project saved by btnOK_Click, else the first project; with no
                ' projects the text stays empty and FillTables returns at once.
                Dim Last As String = GetSetting(REGAPP, Me.Name, "LastProject", "")
                If cboSource.Items.Contains(Last) Then cboSource.Text = Last Else If cboSource.Items.Count > 0 Then cboSource.SelectedIndex = 0
            End If
            FillTables()
        Catch ex As Exception
            ErrorMsg("", ex)
        End Try
    End Sub

    Private Sub cboSource_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles cboSource.SelectionChangeCommitted
        ' Deferred with BeginInvoke so FillTables reads cboSource.Text after the committed
        ' selection has been applied to it.
        BeginInvoke(New Action(AddressOf FillTables))
    End Sub

    Private Sub cboSource_Leave(sender As Object, e As EventArgs) Handles cboSource.Leave
        ' Catches a path or project name typed by hand; the tables are listed again on each Leave,
        ' even when the text is unchanged.
        FillTables()
    End Sub

    ''' <summary>
    ''' Lists the tables and views of the chosen project or file.
    ''' </summary>
    Private Sub FillTables()
        ' Clearing first means a failed lookup leaves an empty list rather than the previous
        ' source's tables.
        lstTables.Items.Clear()
        DB = Nothing
        If cboSource.Text = "" Then Return
        Try
            Cursor = Cursors.WaitCursor
            ' An existing file path picks a file provider by extension; any other text is taken as
            ' a WRDB project name.
            If IO.File.Exists(cboSource.Text) Then
                DB = clsDB.GetDataProvider(FileDBType(cboSource.Text), cboSource.Text)
            Else
                DB = New WRDB.Project.clsProject(cboSource.Text, False).DB
            End If
            If DB IsNot Nothing Then lstTables.Items.AddRange(DB.GetTableList.ToArray)
        Catch ex As Exception
            ErrorMsg("Unable to list the tables of " & cboSource.Text, ex)
        Finally
            Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub btnBrowse_Click(sender As Object, e As EventArgs) Handles btnBrowse.Click
        Dim dlg As New OpenFileDialog
        dlg.Filter = "Database Files|*.mdb;*.accdb;*.sdb;*.sqlite;*.fdb;*.sdf;*.xls*|All Files|*.*"
        dlg.Title = "Select Database File"
        If dlg.ShowDialog(Me) = DialogResult.OK Then
            cboSource.Text = dlg.FileName
            ' Called directly because setting Text from code does not raise
            ' SelectionChangeCommitted.
            FillTables()
        End If
    End Sub

    Private Sub lstTables_DoubleClick(sender As Object, e As EventArgs) Handles lstTables.DoubleClick
        btnOK.PerformClick()
    End Sub

    ''' <summary>
    ''' Opens each selected table; the dialog stays open when none could be.
    ''' </summary>
    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click
        Try
            SelectedTables.Clear()
            Cursor = Cursors.WaitCursor
            For Each Name As String In lstTables.SelectedItems
                Dim t As New clsTable(GroupFileName, ExpertMode)
                If IO.File.Exists(cboSource.Text) Then
                    If t.CreateDatabaseTable(FileDBType(cboSource.Text), cboSource.Text, "", Name) Then SelectedTables.Add(t)
                ElseIf t.CreateWRDBTable(cboSource.Text, clsTable.enumTableType.WRDB6) Then
                    t.TableName = Name
                    If t.CreateTempData(True) Then SelectedTables.Add(t)
                End If
            Next
            ' Also reached when nothing is selected; tables that failed to open are dropped
            ' without a message, and the dialog stays open.
            If SelectedTables.Count = 0 Then
                WarningMsg("Please select one or more tables that can be opened.")
                Return
            End If
            ' Only project names are remembered, matching the Contains check against the project
            ' list in Load.
            If Not IO.File.Exists(cboSource.Text) Then SaveSetting(REGAPP, Me.Name, "LastProject", cboSource.Text)
            DialogResult = DialogResult.OK
            Close()
        Catch ex As Exception
            ErrorMsg("", ex)
        Finally
            Cursor = Cursors.Default
        End Try
    End Sub

End Class
