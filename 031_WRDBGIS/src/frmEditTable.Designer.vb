<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmEditTable
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.btnApply = New System.Windows.Forms.Button()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.lblFieldName = New System.Windows.Forms.Label()
        Me.cboFieldName = New System.Windows.Forms.ComboBox()
        Me.lblFieldType = New System.Windows.Forms.Label()
        Me.lblFieldSize = New System.Windows.Forms.Label()
        Me.cboFieldType = New System.Windows.Forms.ComboBox()
        Me.txtFieldSize = New System.Windows.Forms.NumericUpDown()
        Me.lblNewName = New System.Windows.Forms.Label()
        Me.txtNewName = New System.Windows.Forms.TextBox()
        Me.TableLayoutPanel1.SuspendLayout()
        CType(Me.txtFieldSize, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 4
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.Controls.Add(Me.btnApply, 2, 5)
        Me.TableLayoutPanel1.Controls.Add(Me.btnClose, 3, 5)
        Me.TableLayoutPanel1.Controls.Add(Me.lblFieldName, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.cboFieldName, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.lblFieldType, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.lblFieldSize, 0, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.cboFieldType, 1, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.txtFieldSize, 1, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.lblNewName, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.txtNewName, 1, 1)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(9, 9)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 6
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(317, 164)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'btnApply
        '
        Me.btnApply.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnApply.Location = New System.Drawing.Point(152, 134)
        Me.btnApply.Name = "btnApply"
        Me.btnApply.Size = New System.Drawing.Size(78, 27)
        Me.btnApply.TabIndex = 8
        Me.btnApply.Text = "Apply"
        '
        'btnClose
        '
        Me.btnClose.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnClose.Location = New System.Drawing.Point(236, 134)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(78, 27)
        Me.btnClose.TabIndex = 9
        Me.btnClose.Text = "Close"
        '
        'lblFieldName
        '
        Me.lblFieldName.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblFieldName.AutoSize = True
        Me.lblFieldName.Location = New System.Drawing.Point(3, 7)
        Me.lblFieldName.Name = "lblFieldName"
        Me.lblFieldName.Size = New System.Drawing.Size(70, 15)
        Me.lblFieldName.TabIndex = 0
        Me.lblFieldName.Text = "Field &Name:"
        '
        'cboFieldName
        '
        Me.cboFieldName.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.SetColumnSpan(Me.cboFieldName, 3)
        Me.cboFieldName.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboFieldName.FormattingEnabled = True
        Me.cboFieldName.Location = New System.Drawing.Point(79, 3)
        Me.cboFieldName.Name = "cboFieldName"
        Me.cboFieldName.Size = New System.Drawing.Size(235, 23)
        Me.cboFieldName.TabIndex = 1
        '
        'lblFieldType
        '
        Me.lblFieldType.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblFieldType.AutoSize = True
        Me.lblFieldType.Location = New System.Drawing.Point(3, 65)
        Me.lblFieldType.Name = "lblFieldType"
        Me.lblFieldType.Size = New System.Drawing.Size(64, 15)
        Me.lblFieldType.TabIndex = 4
        Me.lblFieldType.Text = "Field &Type:"
        '
        'lblFieldSize
        '
        Me.lblFieldSize.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblFieldSize.AutoSize = True
        Me.lblFieldSize.Location = New System.Drawing.Point(3, 94)
        Me.lblFieldSize.Name = "lblFieldSize"
        Me.lblFieldSize.Size = New System.Drawing.Size(58, 15)
        Me.lblFieldSize.TabIndex = 6
        Me.lblFieldSize.Text = "Field &Size:"
        '
        'cboFieldType
        '
        Me.cboFieldType.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.SetColumnSpan(Me.cboFieldType, 3)
        Me.cboFieldType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboFieldType.FormattingEnabled = True
        Me.cboFieldType.Items.AddRange(New Object() {"String", "Integer", "Double"})
        Me.cboFieldType.Location = New System.Drawing.Point(79, 61)
        Me.cboFieldType.Name = "cboFieldType"
        Me.cboFieldType.Size = New System.Drawing.Size(235, 23)
        Me.cboFieldType.TabIndex = 5
        '
        'txtFieldSize
        '
        Me.txtFieldSize.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.SetColumnSpan(Me.txtFieldSize, 3)
        Me.txtFieldSize.Location = New System.Drawing.Point(79, 90)
        Me.txtFieldSize.Maximum = New Decimal(New Integer() {254, 0, 0, 0})
        Me.txtFieldSize.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.txtFieldSize.Name = "txtFieldSize"
        Me.txtFieldSize.Size = New System.Drawing.Size(235, 23)
        Me.txtFieldSize.TabIndex = 7
        Me.txtFieldSize.Value = New Decimal(New Integer() {10, 0, 0, 0})
        '
        'lblNewName
        '
        Me.lblNewName.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblNewName.AutoSize = True
        Me.lblNewName.Location = New System.Drawing.Point(3, 36)
        Me.lblNewName.Name = "lblNewName"
        Me.lblNewName.Size = New System.Drawing.Size(69, 15)
        Me.lblNewName.TabIndex = 2
        Me.lblNewName.Text = "Ne&w Name:"
        '
        'txtNewName
        '
        Me.txtNewName.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.SetColumnSpan(Me.txtNewName, 3)
        Me.txtNewName.Location = New System.Drawing.Point(79, 32)
        Me.txtNewName.MaxLength = 10
        Me.txtNewName.Name = "txtNewName"
        Me.txtNewName.Size = New System.Drawing.Size(235, 23)
        Me.txtNewName.TabIndex = 3
        Me.txtNewName.WordWrap = False
        '
        'frmEditTable
        '
        Me.AcceptButton = Me.btnApply
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnClose
        Me.ClientSize = New System.Drawing.Size(335, 182)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmEditTable"
        Me.Padding = New System.Windows.Forms.Padding(9)
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "frmEditTable"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        CType(Me.txtFieldSize, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents btnApply As System.Windows.Forms.Button
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents lblFieldName As System.Windows.Forms.Label
    Friend WithEvents cboFieldName As System.Windows.Forms.ComboBox
    Friend WithEvents lblFieldType As System.Windows.Forms.Label
    Friend WithEvents lblFieldSize As System.Windows.Forms.Label
    Friend WithEvents cboFieldType As System.Windows.Forms.ComboBox
    Friend WithEvents txtFieldSize As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblNewName As System.Windows.Forms.Label
    Friend WithEvents txtNewName As System.Windows.Forms.TextBox
End Class
