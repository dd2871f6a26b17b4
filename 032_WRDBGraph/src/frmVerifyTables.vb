''' <summary>
''' Lists the tables a .graph file names, whether each was found, and lets the user browse to a
''' moved one before the graph loads. The caller fills and reads dgTables.
''' </summary>
Public Class frmVerifyTables
    Inherits System.Windows.Forms.Form

    Friend WithEvents lblInfo As System.Windows.Forms.Label
    Friend WithEvents dgTables As System.Windows.Forms.DataGridView
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button

    Public Sub New()
        InitializeComponent()
    End Sub

#Region " Windows Form Designer generated code "
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lblInfo = New System.Windows.Forms.Label()
        Me.dgTables = New System.Windows.Forms.DataGridView()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        CType(Me.dgTables, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblInfo
        '
        Me.lblInfo.Location = New System.Drawing.Point(12, 9)
        Me.lblInfo.Name = "lblInfo"
        Me.lblInfo.Size = New System.Drawing.Size(600, 32)
        Me.lblInfo.Text = "These data tables and files are used by the graph. Browse to select a new location for any that were not found, then click OK to load the graph."
        '
        'dgTables
        '
        Me.dgTables.AllowUserToAddRows = False
        Me.dgTables.AllowUserToDeleteRows = False
        Me.dgTables.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgTables.Location = New System.Drawing.Point(12, 44)
        Me.dgTables.Name = "dgTables"
        Me.dgTables.Size = New System.Drawing.Size(600, 220)
        Me.dgTables.TabIndex = 0
        '
        'btnOK
        '
        Me.btnOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOK.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.btnOK.Location = New System.Drawing.Point(446, 272)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(80, 26)
        Me.btnOK.TabIndex = 1
        Me.btnOK.Text = "OK"
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(532, 272)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(80, 26)
        Me.btnCancel.TabIndex = 2
        Me.btnCancel.Text = "Cancel"
        '
        'frmVerifyTables
        '
        Me.AcceptButton = Me.btnOK
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(624, 308)
        Me.Controls.Add(Me.lblInfo)
        Me.Controls.Add(Me.dgTables)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.btnCancel)
        Me.MinimizeBox = False
        Me.Name = "frmVerifyTables"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Verify Data Tables"
        CType(Me.dgTables, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
    End Sub
#End Region

    ''' <summary>
    ''' A browsed file replaces the row's source: the directory or database goes in column 6 and
    ''' the hidden DataSource and TableFile columns, the file name in column 7, and Found is reset.
    ''' </summary>
    Private Sub dgTables_CellValueChanged(sender As Object, e As DataGridViewCellEventArgs) Handles dgTables.CellValueChanged
        ' Only the browsed path in column 9 is handled; the writes below re-raise this event for
        ' other columns, which return here at once.
        If e.RowIndex < 0 OrElse e.ColumnIndex <> 9 Then Return
        Dim f As String = CStr(dgTables(9, e.RowIndex).Value)
        ' An empty path or a file that does not exist leaves the row unchanged.
        If String.IsNullOrEmpty(f) OrElse Not IO.File.Exists(f) Then Return
        Dim TableType As clsTable.enumTableType = CType(dgTables(0, e.RowIndex).Value, clsTable.enumTableType)
        ' Folder tables split the path, e.g. D:\x\flow.csv gives D:\x in column 2 and flow.csv in
        ' column 4, while every other type takes the full path in column 2.
        Select Case TableType
            Case clsTable.enumTableType.Folder
                dgTables(2, e.RowIndex).Value = IO.Path.GetDirectoryName(f)
                dgTables(4, e.RowIndex).Value = IO.Path.GetFileName(f)
            Case Else
                dgTables(2, e.RowIndex).Value = f
        End Select
        dgTables(6, e.RowIndex).Value = IO.Path.GetDirectoryName(f)
        dgTables(7, e.RowIndex).Value = IO.Path.GetFileName(f)
        ' Column 8 becomes True only after the file was checked to exist.
        dgTables(8, e.RowIndex).Value = True
    End Sub

End Class
