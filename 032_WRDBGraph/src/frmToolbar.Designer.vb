<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmToolbar
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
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
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.lstToolbarButtons = New System.Windows.Forms.CheckedListBox()
        Me.chkTextVisible = New System.Windows.Forms.CheckBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lnkAllVisible = New System.Windows.Forms.LinkLabel()
        Me.lnkDefaults = New System.Windows.Forms.LinkLabel()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.btnClose, 1, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(323, 316)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(170, 33)
        Me.TableLayoutPanel1.TabIndex = 4
        '
        'btnClose
        '
        Me.btnClose.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnClose.Location = New System.Drawing.Point(88, 3)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(78, 27)
        Me.btnClose.TabIndex = 0
        Me.btnClose.Text = "Close"
        '
        'lstToolbarButtons
        '
        Me.lstToolbarButtons.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lstToolbarButtons.CheckOnClick = True
        Me.lstToolbarButtons.FormattingEnabled = True
        Me.lstToolbarButtons.IntegralHeight = False
        Me.lstToolbarButtons.Location = New System.Drawing.Point(15, 33)
        Me.lstToolbarButtons.Name = "lstToolbarButtons"
        Me.lstToolbarButtons.Size = New System.Drawing.Size(478, 275)
        Me.lstToolbarButtons.TabIndex = 2
        '
        'chkTextVisible
        '
        Me.chkTextVisible.AutoSize = True
        Me.chkTextVisible.Location = New System.Drawing.Point(15, 324)
        Me.chkTextVisible.Name = "chkTextVisible"
        Me.chkTextVisible.Size = New System.Drawing.Size(215, 19)
        Me.chkTextVisible.TabIndex = 3
        Me.chkTextVisible.Text = "&Text is visible below toolbar buttons"
        Me.chkTextVisible.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(15, 12)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(266, 15)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Which toolbar buttons do you want to be &visible?"
        '
        'lnkAllVisible
        '
        Me.lnkAllVisible.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lnkAllVisible.AutoSize = True
        Me.lnkAllVisible.Location = New System.Drawing.Point(401, 12)
        Me.lnkAllVisible.Name = "lnkAllVisible"
        Me.lnkAllVisible.Size = New System.Drawing.Size(87, 15)
        Me.lnkAllVisible.TabIndex = 1
        Me.lnkAllVisible.TabStop = True
        Me.lnkAllVisible.Text = "&Make all visible"
        '
        'lnkDefaults
        '
        Me.lnkDefaults.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lnkDefaults.AutoSize = True
        Me.lnkDefaults.Location = New System.Drawing.Point(322, 12)
        Me.lnkDefaults.Name = "lnkDefaults"
        Me.lnkDefaults.Size = New System.Drawing.Size(50, 15)
        Me.lnkDefaults.TabIndex = 1
        Me.lnkDefaults.TabStop = True
        Me.lnkDefaults.Text = "&Defaults"
        Me.lnkDefaults.Visible = False
        '
        'frmToolbar
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnClose
        Me.ClientSize = New System.Drawing.Size(507, 363)
        Me.Controls.Add(Me.lnkDefaults)
        Me.Controls.Add(Me.lnkAllVisible)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.chkTextVisible)
        Me.Controls.Add(Me.lstToolbarButtons)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmToolbar"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Customize Toolbar"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents TableLayoutPanel1 As TableLayoutPanel
    Friend WithEvents btnClose As Button
    Friend WithEvents lstToolbarButtons As CheckedListBox
    Friend WithEvents chkTextVisible As CheckBox
    Friend WithEvents Label1 As Label
    Friend WithEvents lnkAllVisible As LinkLabel
    Friend WithEvents lnkDefaults As LinkLabel
End Class
