<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmConfirmSelection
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
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnSelectAdv = New System.Windows.Forms.Button()
        Me.btnSelectPrev = New System.Windows.Forms.Button()
        Me.lblInfo = New System.Windows.Forms.Label()
        Me.btnSelectAll = New System.Windows.Forms.Button()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 1
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.btnCancel, 0, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.btnSelectAdv, 0, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.btnSelectPrev, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.lblInfo, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.btnSelectAll, 0, 1)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 5
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 23.07693!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 19.23077!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 19.23077!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 19.23077!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 19.23077!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(374, 337)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnCancel.Image = My.Resources.Resources.DeleteHS
        Me.btnCancel.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.btnCancel.Location = New System.Drawing.Point(3, 272)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(368, 62)
        Me.btnCancel.TabIndex = 4
        Me.btnCancel.Text = "Cancel the pending operation so you can reselect your data or perform some other " &
    "operation."
        Me.btnCancel.TextAlign = System.Drawing.ContentAlignment.TopLeft
        Me.btnCancel.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'btnSelectAdv
        '
        Me.btnSelectAdv.DialogResult = System.Windows.Forms.DialogResult.Yes
        Me.btnSelectAdv.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnSelectAdv.Image = My.Resources.Resources.FindHS
        Me.btnSelectAdv.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.btnSelectAdv.Location = New System.Drawing.Point(3, 208)
        Me.btnSelectAdv.Name = "btnSelectAdv"
        Me.btnSelectAdv.Size = New System.Drawing.Size(368, 58)
        Me.btnSelectAdv.TabIndex = 3
        Me.btnSelectAdv.Text = "Reselect records using the Advanced Query form."
        Me.btnSelectAdv.TextAlign = System.Drawing.ContentAlignment.TopLeft
        Me.btnSelectAdv.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnSelectAdv.UseVisualStyleBackColor = True
        '
        'btnSelectPrev
        '
        Me.btnSelectPrev.AutoEllipsis = True
        Me.btnSelectPrev.DialogResult = System.Windows.Forms.DialogResult.Retry
        Me.btnSelectPrev.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnSelectPrev.Image = My.Resources.Resources.BtnrangeHS
        Me.btnSelectPrev.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.btnSelectPrev.Location = New System.Drawing.Point(3, 144)
        Me.btnSelectPrev.Name = "btnSelectPrev"
        Me.btnSelectPrev.Size = New System.Drawing.Size(368, 58)
        Me.btnSelectPrev.TabIndex = 2
        Me.btnSelectPrev.Text = "Select records from the current table using the previous selection criteria: "
        Me.btnSelectPrev.TextAlign = System.Drawing.ContentAlignment.TopLeft
        Me.btnSelectPrev.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnSelectPrev.UseVisualStyleBackColor = True
        '
        'lblInfo
        '
        Me.lblInfo.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblInfo.BackColor = System.Drawing.SystemColors.Info
        Me.lblInfo.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblInfo.Location = New System.Drawing.Point(3, 0)
        Me.lblInfo.Name = "lblInfo"
        Me.lblInfo.Size = New System.Drawing.Size(368, 77)
        Me.lblInfo.TabIndex = 0
        '
        'btnSelectAll
        '
        Me.btnSelectAll.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.btnSelectAll.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnSelectAll.Image = My.Resources.Resources.BtnSelectAllHS
        Me.btnSelectAll.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.btnSelectAll.Location = New System.Drawing.Point(3, 80)
        Me.btnSelectAll.Name = "btnSelectAll"
        Me.btnSelectAll.Size = New System.Drawing.Size(368, 58)
        Me.btnSelectAll.TabIndex = 1
        Me.btnSelectAll.Text = "Select all records from the current table."
        Me.btnSelectAll.TextAlign = System.Drawing.ContentAlignment.TopLeft
        Me.btnSelectAll.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnSelectAll.UseVisualStyleBackColor = True
        '
        'frmConfirmSelection
        '
        Me.AcceptButton = Me.btnSelectAll
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(374, 337)
        Me.ControlBox = False
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Name = "frmConfirmSelection"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Selected Data Not Current"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents TableLayoutPanel1 As TableLayoutPanel
    Friend WithEvents lblInfo As Label
    Friend WithEvents btnSelectAll As Button
    Friend WithEvents btnSelectPrev As Button
    Friend WithEvents btnSelectAdv As Button
    Friend WithEvents btnCancel As Button
End Class
