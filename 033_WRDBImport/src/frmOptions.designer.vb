<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmOptions
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
        If Disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(Disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Public WithEvents chkBypass As System.Windows.Forms.CheckBox
    Public WithEvents btnBypass As System.Windows.Forms.Button
    Public WithEvents btnRCodes As System.Windows.Forms.Button
    Public WithEvents btnValidate As System.Windows.Forms.Button
    Public WithEvents chkValidate As System.Windows.Forms.CheckBox
    Public WithEvents btnCancel As System.Windows.Forms.Button
    Public WithEvents btnOK As System.Windows.Forms.Button
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.chkBypass = New System.Windows.Forms.CheckBox()
        Me.btnBypass = New System.Windows.Forms.Button()
        Me.btnRCodes = New System.Windows.Forms.Button()
        Me.btnValidate = New System.Windows.Forms.Button()
        Me.chkValidate = New System.Windows.Forms.CheckBox()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.lblRCodes = New System.Windows.Forms.Label()
        Me.cboRCodes = New System.Windows.Forms.ComboBox()
        Me.btnCulture = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cboCulture = New System.Windows.Forms.ComboBox()
        Me.btnSkipConv = New System.Windows.Forms.Button()
        Me.chkSkipConv = New System.Windows.Forms.CheckBox()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.lblSheet = New System.Windows.Forms.Label()
        Me.btnSheet = New System.Windows.Forms.Button()
        Me.txtSheet = New System.Windows.Forms.TextBox()
        Me.lblTable = New System.Windows.Forms.Label()
        Me.txtTable = New System.Windows.Forms.TextBox()
        Me.btnTable = New System.Windows.Forms.Button()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'chkBypass
        '
        Me.chkBypass.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.chkBypass.AutoSize = True
        Me.chkBypass.BackColor = System.Drawing.SystemColors.Control
        Me.chkBypass.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkBypass.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkBypass.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkBypass.Location = New System.Drawing.Point(3, 121)
        Me.chkBypass.Name = "chkBypass"
        Me.chkBypass.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkBypass.Size = New System.Drawing.Size(274, 19)
        Me.chkBypass.TabIndex = 10
        Me.chkBypass.Text = "&Bypass all conversions and send to WRDB as-is."
        Me.chkBypass.UseVisualStyleBackColor = True
        Me.chkBypass.Visible = False
        '
        'btnBypass
        '
        Me.btnBypass.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnBypass.BackColor = System.Drawing.SystemColors.Control
        Me.btnBypass.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnBypass.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnBypass.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnBypass.Location = New System.Drawing.Point(450, 119)
        Me.btnBypass.Name = "btnBypass"
        Me.btnBypass.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnBypass.Size = New System.Drawing.Size(62, 23)
        Me.btnBypass.TabIndex = 11
        Me.btnBypass.Text = "Info..."
        Me.btnBypass.UseVisualStyleBackColor = True
        Me.btnBypass.Visible = False
        '
        'btnRCodes
        '
        Me.btnRCodes.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnRCodes.BackColor = System.Drawing.SystemColors.Control
        Me.btnRCodes.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnRCodes.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnRCodes.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnRCodes.Location = New System.Drawing.Point(450, 61)
        Me.btnRCodes.Name = "btnRCodes"
        Me.btnRCodes.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnRCodes.Size = New System.Drawing.Size(62, 23)
        Me.btnRCodes.TabIndex = 6
        Me.btnRCodes.Text = "Info..."
        Me.btnRCodes.UseVisualStyleBackColor = True
        '
        'btnValidate
        '
        Me.btnValidate.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnValidate.BackColor = System.Drawing.SystemColors.Control
        Me.btnValidate.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnValidate.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnValidate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnValidate.Location = New System.Drawing.Point(450, 3)
        Me.btnValidate.Name = "btnValidate"
        Me.btnValidate.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnValidate.Size = New System.Drawing.Size(62, 23)
        Me.btnValidate.TabIndex = 1
        Me.btnValidate.Text = "Info..."
        Me.btnValidate.UseVisualStyleBackColor = True
        '
        'chkValidate
        '
        Me.chkValidate.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.chkValidate.AutoSize = True
        Me.chkValidate.BackColor = System.Drawing.SystemColors.Control
        Me.chkValidate.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkValidate.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkValidate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkValidate.Location = New System.Drawing.Point(3, 5)
        Me.chkValidate.Name = "chkValidate"
        Me.chkValidate.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkValidate.Size = New System.Drawing.Size(270, 19)
        Me.chkValidate.TabIndex = 0
        Me.chkValidate.Text = "&Validate imported data against Support tables?"
        Me.chkValidate.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.BackColor = System.Drawing.SystemColors.Control
        Me.btnCancel.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCancel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnCancel.Location = New System.Drawing.Point(452, 232)
        Me.btnCancel.Margin = New System.Windows.Forms.Padding(3, 10, 3, 3)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnCancel.Size = New System.Drawing.Size(80, 25)
        Me.btnCancel.TabIndex = 19
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'btnOK
        '
        Me.btnOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOK.BackColor = System.Drawing.SystemColors.Control
        Me.btnOK.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnOK.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.btnOK.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnOK.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnOK.Location = New System.Drawing.Point(345, 232)
        Me.btnOK.Margin = New System.Windows.Forms.Padding(3, 10, 3, 3)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnOK.Size = New System.Drawing.Size(80, 25)
        Me.btnOK.TabIndex = 18
        Me.btnOK.Text = "OK"
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'lblRCodes
        '
        Me.lblRCodes.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblRCodes.AutoSize = True
        Me.lblRCodes.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRCodes.Location = New System.Drawing.Point(3, 65)
        Me.lblRCodes.Name = "lblRCodes"
        Me.lblRCodes.Size = New System.Drawing.Size(280, 15)
        Me.lblRCodes.TabIndex = 4
        Me.lblRCodes.Text = "Conversion group for &RCodes prepended to Results:"
        '
        'cboRCodes
        '
        Me.cboRCodes.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboRCodes.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboRCodes.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboRCodes.FormattingEnabled = True
        Me.cboRCodes.Location = New System.Drawing.Point(299, 61)
        Me.cboRCodes.Name = "cboRCodes"
        Me.cboRCodes.Size = New System.Drawing.Size(126, 23)
        Me.cboRCodes.Sorted = True
        Me.cboRCodes.TabIndex = 5
        '
        'btnCulture
        '
        Me.btnCulture.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnCulture.BackColor = System.Drawing.SystemColors.Control
        Me.btnCulture.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnCulture.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCulture.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnCulture.Location = New System.Drawing.Point(450, 90)
        Me.btnCulture.Name = "btnCulture"
        Me.btnCulture.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnCulture.Size = New System.Drawing.Size(62, 23)
        Me.btnCulture.TabIndex = 9
        Me.btnCulture.Text = "Info..."
        Me.btnCulture.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(3, 94)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(244, 15)
        Me.Label1.TabIndex = 7
        Me.Label1.Text = "&Culture setting for number and date formats:"
        '
        'cboCulture
        '
        Me.cboCulture.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboCulture.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboCulture.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboCulture.FormattingEnabled = True
        Me.cboCulture.Location = New System.Drawing.Point(299, 90)
        Me.cboCulture.Name = "cboCulture"
        Me.cboCulture.Size = New System.Drawing.Size(126, 23)
        Me.cboCulture.Sorted = True
        Me.cboCulture.TabIndex = 8
        '
        'btnSkipConv
        '
        Me.btnSkipConv.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnSkipConv.BackColor = System.Drawing.SystemColors.Control
        Me.btnSkipConv.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnSkipConv.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSkipConv.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnSkipConv.Location = New System.Drawing.Point(450, 32)
        Me.btnSkipConv.Name = "btnSkipConv"
        Me.btnSkipConv.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnSkipConv.Size = New System.Drawing.Size(62, 23)
        Me.btnSkipConv.TabIndex = 3
        Me.btnSkipConv.Text = "Info..."
        Me.btnSkipConv.UseVisualStyleBackColor = True
        '
        'chkSkipConv
        '
        Me.chkSkipConv.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.chkSkipConv.AutoSize = True
        Me.chkSkipConv.BackColor = System.Drawing.SystemColors.Control
        Me.chkSkipConv.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkSkipConv.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkSkipConv.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkSkipConv.Location = New System.Drawing.Point(3, 34)
        Me.chkSkipConv.Name = "chkSkipConv"
        Me.chkSkipConv.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkSkipConv.Size = New System.Drawing.Size(290, 19)
        Me.chkSkipConv.TabIndex = 2
        Me.chkSkipConv.Text = "&Skip import of records with no conversion entries?"
        Me.chkSkipConv.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.AutoSize = True
        Me.TableLayoutPanel1.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.TableLayoutPanel1.ColumnCount = 3
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.Controls.Add(Me.btnCancel, 2, 7)
        Me.TableLayoutPanel1.Controls.Add(Me.chkSkipConv, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.btnOK, 1, 7)
        Me.TableLayoutPanel1.Controls.Add(Me.btnSkipConv, 2, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.chkValidate, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.btnValidate, 2, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.btnBypass, 2, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.chkBypass, 0, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.btnCulture, 2, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.cboCulture, 1, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.Label1, 0, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.lblRCodes, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.cboRCodes, 1, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.btnRCodes, 2, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.lblSheet, 0, 5)
        Me.TableLayoutPanel1.Controls.Add(Me.btnSheet, 2, 5)
        Me.TableLayoutPanel1.Controls.Add(Me.txtSheet, 1, 5)
        Me.TableLayoutPanel1.Controls.Add(Me.lblTable, 0, 6)
        Me.TableLayoutPanel1.Controls.Add(Me.txtTable, 1, 6)
        Me.TableLayoutPanel1.Controls.Add(Me.btnTable, 2, 6)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 8
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(535, 260)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'lblSheet
        '
        Me.lblSheet.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblSheet.AutoSize = True
        Me.lblSheet.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSheet.Location = New System.Drawing.Point(3, 152)
        Me.lblSheet.Name = "lblSheet"
        Me.lblSheet.Size = New System.Drawing.Size(142, 15)
        Me.lblSheet.TabIndex = 12
        Me.lblSheet.Text = "Default &Excel sheet name:"
        '
        'btnSheet
        '
        Me.btnSheet.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnSheet.BackColor = System.Drawing.SystemColors.Control
        Me.btnSheet.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnSheet.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSheet.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnSheet.Location = New System.Drawing.Point(450, 148)
        Me.btnSheet.Name = "btnSheet"
        Me.btnSheet.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnSheet.Size = New System.Drawing.Size(62, 23)
        Me.btnSheet.TabIndex = 14
        Me.btnSheet.Text = "Info..."
        Me.btnSheet.UseVisualStyleBackColor = True
        Me.btnSheet.Visible = False
        '
        'txtSheet
        '
        Me.txtSheet.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtSheet.Location = New System.Drawing.Point(299, 148)
        Me.txtSheet.Name = "txtSheet"
        Me.txtSheet.Size = New System.Drawing.Size(126, 23)
        Me.txtSheet.TabIndex = 13
        '
        'lblTable
        '
        Me.lblTable.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblTable.AutoSize = True
        Me.lblTable.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTable.Location = New System.Drawing.Point(3, 181)
        Me.lblTable.Name = "lblTable"
        Me.lblTable.Size = New System.Drawing.Size(140, 15)
        Me.lblTable.TabIndex = 15
        Me.lblTable.Text = "Default E&xcel table name:"
        '
        'txtTable
        '
        Me.txtTable.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtTable.Location = New System.Drawing.Point(299, 177)
        Me.txtTable.Name = "txtTable"
        Me.txtTable.Size = New System.Drawing.Size(126, 23)
        Me.txtTable.TabIndex = 16
        '
        'btnTable
        '
        Me.btnTable.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnTable.BackColor = System.Drawing.SystemColors.Control
        Me.btnTable.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnTable.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnTable.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnTable.Location = New System.Drawing.Point(450, 177)
        Me.btnTable.Name = "btnTable"
        Me.btnTable.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnTable.Size = New System.Drawing.Size(62, 23)
        Me.btnTable.TabIndex = 17
        Me.btnTable.Text = "Info..."
        Me.btnTable.UseVisualStyleBackColor = True
        Me.btnTable.Visible = False
        '
        'frmOptions
        '
        Me.AcceptButton = Me.btnOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSize = True
        Me.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(535, 260)
        Me.ControlBox = False
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Location = New System.Drawing.Point(3, 29)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmOptions"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Import Options"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblRCodes As System.Windows.Forms.Label
    Friend WithEvents cboRCodes As System.Windows.Forms.ComboBox
    Public WithEvents btnCulture As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cboCulture As System.Windows.Forms.ComboBox
    Public WithEvents btnSkipConv As System.Windows.Forms.Button
    Public WithEvents chkSkipConv As System.Windows.Forms.CheckBox
    Friend WithEvents TableLayoutPanel1 As TableLayoutPanel
    Friend WithEvents lblSheet As Label
    Public WithEvents btnSheet As Button
    Friend WithEvents txtSheet As TextBox
    Friend WithEvents lblTable As Label
    Friend WithEvents txtTable As TextBox
    Public WithEvents btnTable As Button
End Class
