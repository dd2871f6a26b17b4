<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmArchiveRestore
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
        Me.btnSkip = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.btnAppend = New System.Windows.Forms.Button()
        Me.btnOverwrite = New System.Windows.Forms.Button()
        Me.lblWarning = New System.Windows.Forms.Label()
        Me.chkApplyToAll = New System.Windows.Forms.CheckBox()
        Me.btnNewTable = New System.Windows.Forms.Button()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.btnSkip, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.btnCancel, 1, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(384, 292)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(146, 29)
        Me.TableLayoutPanel1.TabIndex = 5
        '
        'btnSkip
        '
        Me.btnSkip.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnSkip.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSkip.Location = New System.Drawing.Point(3, 3)
        Me.btnSkip.Name = "btnSkip"
        Me.btnSkip.Size = New System.Drawing.Size(67, 23)
        Me.btnSkip.TabIndex = 0
        Me.btnSkip.Text = "&Skip"
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCancel.Location = New System.Drawing.Point(76, 3)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(67, 23)
        Me.btnCancel.TabIndex = 1
        Me.btnCancel.Text = "Cancel"
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel2.ColumnCount = 2
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel2.Controls.Add(Me.btnAppend, 0, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.btnOverwrite, 0, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.lblWarning, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.chkApplyToAll, 0, 4)
        Me.TableLayoutPanel2.Controls.Add(Me.TableLayoutPanel1, 1, 4)
        Me.TableLayoutPanel2.Controls.Add(Me.btnNewTable, 0, 3)
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(13, 13)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 5
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(533, 325)
        Me.TableLayoutPanel2.TabIndex = 0
        '
        'btnAppend
        '
        Me.btnAppend.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel2.SetColumnSpan(Me.btnAppend, 2)
        Me.btnAppend.Font = New System.Drawing.Font("Tahoma", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAppend.Image = My.Resources.Resources.AddTableHS
        Me.btnAppend.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.btnAppend.Location = New System.Drawing.Point(3, 135)
        Me.btnAppend.Name = "btnAppend"
        Me.btnAppend.Size = New System.Drawing.Size(527, 72)
        Me.btnAppend.TabIndex = 2
        Me.btnAppend.Text = "Append: data from the archive will be appended to the table. Care should be taken" & _
    " to avoid the creation of duplicate records."
        Me.btnAppend.TextAlign = System.Drawing.ContentAlignment.TopLeft
        Me.btnAppend.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnAppend.UseVisualStyleBackColor = True
        '
        'btnOverwrite
        '
        Me.btnOverwrite.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel2.SetColumnSpan(Me.btnOverwrite, 2)
        Me.btnOverwrite.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.btnOverwrite.Font = New System.Drawing.Font("Tahoma", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnOverwrite.Image = My.Resources.Resources.DeleteHS
        Me.btnOverwrite.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.btnOverwrite.Location = New System.Drawing.Point(3, 57)
        Me.btnOverwrite.Name = "btnOverwrite"
        Me.btnOverwrite.Size = New System.Drawing.Size(527, 72)
        Me.btnOverwrite.TabIndex = 1
        Me.btnOverwrite.Text = "Overwrite: data in this table will be permanently deleted and replaced with data " & _
    "in the archive. This action cannot be reversed."
        Me.btnOverwrite.TextAlign = System.Drawing.ContentAlignment.TopLeft
        Me.btnOverwrite.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnOverwrite.UseVisualStyleBackColor = True
        '
        'lblWarning
        '
        Me.lblWarning.AutoSize = True
        Me.TableLayoutPanel2.SetColumnSpan(Me.lblWarning, 2)
        Me.lblWarning.Font = New System.Drawing.Font("Tahoma", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblWarning.ForeColor = System.Drawing.SystemColors.Highlight
        Me.lblWarning.Location = New System.Drawing.Point(6, 6)
        Me.lblWarning.Margin = New System.Windows.Forms.Padding(6, 6, 6, 12)
        Me.lblWarning.Name = "lblWarning"
        Me.lblWarning.Size = New System.Drawing.Size(444, 36)
        Me.lblWarning.TabIndex = 0
        Me.lblWarning.Text = "There is already a table with the same name in the Project (tblname); what do you " & _
    "want to do?"
        '
        'chkApplyToAll
        '
        Me.chkApplyToAll.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.chkApplyToAll.AutoSize = True
        Me.chkApplyToAll.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkApplyToAll.Location = New System.Drawing.Point(3, 297)
        Me.chkApplyToAll.Name = "chkApplyToAll"
        Me.chkApplyToAll.Size = New System.Drawing.Size(201, 19)
        Me.chkApplyToAll.TabIndex = 4
        Me.chkApplyToAll.Text = "&Do this for all remaining conflicts"
        Me.chkApplyToAll.UseVisualStyleBackColor = True
        '
        'btnNewTable
        '
        Me.btnNewTable.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel2.SetColumnSpan(Me.btnNewTable, 2)
        Me.btnNewTable.Font = New System.Drawing.Font("Tahoma", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnNewTable.Image = My.Resources.Resources.CopyHS
        Me.btnNewTable.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.btnNewTable.Location = New System.Drawing.Point(3, 213)
        Me.btnNewTable.Name = "btnNewTable"
        Me.btnNewTable.Size = New System.Drawing.Size(527, 72)
        Me.btnNewTable.TabIndex = 3
        Me.btnNewTable.Text = "Restore to new table: a new table named ""newtbl"" will be created to contain the r" & _
    "estored data; the existing table will be left unmodified."
        Me.btnNewTable.TextAlign = System.Drawing.ContentAlignment.TopLeft
        Me.btnNewTable.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnNewTable.UseVisualStyleBackColor = True
        '
        'frmArchiveRestore
        '
        Me.AcceptButton = Me.btnSkip
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(558, 350)
        Me.Controls.Add(Me.TableLayoutPanel2)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmArchiveRestore"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Restore from Archive"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel2.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents btnSkip As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents lblWarning As System.Windows.Forms.Label
    Friend WithEvents btnOverwrite As System.Windows.Forms.Button
    Friend WithEvents btnAppend As System.Windows.Forms.Button
    Friend WithEvents chkApplyToAll As System.Windows.Forms.CheckBox
    Friend WithEvents btnNewTable As System.Windows.Forms.Button

End Class
