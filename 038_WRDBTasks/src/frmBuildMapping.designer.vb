<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmBuildMapping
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
        Me.components = New System.ComponentModel.Container()
        Me.TreeView1 = New System.Windows.Forms.TreeView()
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuAll = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuNone = New System.Windows.Forms.ToolStripMenuItem()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.lblStationID = New System.Windows.Forms.Label()
        Me.lblPCode = New System.Windows.Forms.Label()
        Me.cboStationID = New System.Windows.Forms.ComboBox()
        Me.cboPCode = New System.Windows.Forms.ComboBox()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cboLCode = New System.Windows.Forms.ComboBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.cboCCode = New System.Windows.Forms.ComboBox()
        Me.txtDepth = New System.Windows.Forms.TextBox()
        Me.lblDepth = New System.Windows.Forms.Label()
        Me.cboQCode = New System.Windows.Forms.ComboBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'TreeView1
        '
        Me.TreeView1.CheckBoxes = True
        Me.TableLayoutPanel2.SetColumnSpan(Me.TreeView1, 4)
        Me.TreeView1.ContextMenuStrip = Me.ContextMenuStrip1
        Me.TreeView1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TreeView1.HideSelection = False
        Me.TreeView1.Location = New System.Drawing.Point(3, 3)
        Me.TreeView1.Name = "TreeView1"
        Me.TreeView1.Size = New System.Drawing.Size(430, 200)
        Me.TreeView1.TabIndex = 0
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuAll, Me.mnuNone})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(140, 48)
        '
        'mnuAll
        '
        Me.mnuAll.Name = "mnuAll"
        Me.mnuAll.Size = New System.Drawing.Size(139, 22)
        Me.mnuAll.Text = "Check All"
        '
        'mnuNone
        '
        Me.mnuNone.Name = "mnuNone"
        Me.mnuNone.Size = New System.Drawing.Size(139, 22)
        Me.mnuNone.Text = "Check None"
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.ColumnCount = 4
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel2.Controls.Add(Me.TreeView1, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.lblStationID, 0, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.lblPCode, 2, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.cboStationID, 1, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.cboPCode, 3, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.TableLayoutPanel1, 3, 4)
        Me.TableLayoutPanel2.Controls.Add(Me.Label1, 2, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.cboLCode, 3, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.Label2, 0, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.cboCCode, 1, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.txtDepth, 3, 3)
        Me.TableLayoutPanel2.Controls.Add(Me.lblDepth, 2, 3)
        Me.TableLayoutPanel2.Controls.Add(Me.cboQCode, 1, 3)
        Me.TableLayoutPanel2.Controls.Add(Me.Label3, 0, 3)
        Me.TableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 6
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(436, 332)
        Me.TableLayoutPanel2.TabIndex = 0
        '
        'lblStationID
        '
        Me.lblStationID.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblStationID.AutoSize = True
        Me.lblStationID.Location = New System.Drawing.Point(3, 213)
        Me.lblStationID.Name = "lblStationID"
        Me.lblStationID.Size = New System.Drawing.Size(61, 15)
        Me.lblStationID.TabIndex = 1
        Me.lblStationID.Text = "&Station ID:"
        '
        'lblPCode
        '
        Me.lblPCode.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblPCode.AutoSize = True
        Me.lblPCode.Location = New System.Drawing.Point(229, 213)
        Me.lblPCode.Name = "lblPCode"
        Me.lblPCode.Size = New System.Drawing.Size(45, 15)
        Me.lblPCode.TabIndex = 3
        Me.lblPCode.Text = "&PCode:"
        '
        'cboStationID
        '
        Me.cboStationID.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboStationID.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cboStationID.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cboStationID.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboStationID.FormattingEnabled = True
        Me.cboStationID.Location = New System.Drawing.Point(70, 209)
        Me.cboStationID.Name = "cboStationID"
        Me.cboStationID.Size = New System.Drawing.Size(153, 23)
        Me.cboStationID.Sorted = True
        Me.cboStationID.TabIndex = 2
        '
        'cboPCode
        '
        Me.cboPCode.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboPCode.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cboPCode.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cboPCode.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboPCode.FormattingEnabled = True
        Me.cboPCode.Location = New System.Drawing.Point(280, 209)
        Me.cboPCode.Name = "cboPCode"
        Me.cboPCode.Size = New System.Drawing.Size(153, 23)
        Me.cboPCode.Sorted = True
        Me.cboPCode.TabIndex = 4
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel2.SetColumnSpan(Me.TableLayoutPanel1, 4)
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.OK_Button, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Cancel_Button, 1, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(284, 296)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(149, 33)
        Me.TableLayoutPanel1.TabIndex = 13
        '
        'OK_Button
        '
        Me.OK_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.OK_Button.Location = New System.Drawing.Point(3, 3)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(68, 27)
        Me.OK_Button.TabIndex = 0
        Me.OK_Button.Text = "&Build"
        '
        'Cancel_Button
        '
        Me.Cancel_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.Location = New System.Drawing.Point(77, 3)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(69, 27)
        Me.Cancel_Button.TabIndex = 1
        Me.Cancel_Button.Text = "Cancel"
        '
        'Label1
        '
        Me.Label1.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(229, 242)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(44, 15)
        Me.Label1.TabIndex = 7
        Me.Label1.Text = "&LCode:"
        '
        'cboLCode
        '
        Me.cboLCode.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboLCode.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cboLCode.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cboLCode.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboLCode.FormattingEnabled = True
        Me.cboLCode.Location = New System.Drawing.Point(280, 238)
        Me.cboLCode.Name = "cboLCode"
        Me.cboLCode.Size = New System.Drawing.Size(153, 23)
        Me.cboLCode.Sorted = True
        Me.cboLCode.TabIndex = 8
        '
        'Label2
        '
        Me.Label2.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(3, 242)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(46, 15)
        Me.Label2.TabIndex = 5
        Me.Label2.Text = "&CCode:"
        '
        'cboCCode
        '
        Me.cboCCode.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboCCode.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cboCCode.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cboCCode.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboCCode.FormattingEnabled = True
        Me.cboCCode.Location = New System.Drawing.Point(70, 238)
        Me.cboCCode.Name = "cboCCode"
        Me.cboCCode.Size = New System.Drawing.Size(153, 23)
        Me.cboCCode.Sorted = True
        Me.cboCCode.TabIndex = 6
        '
        'txtDepth
        '
        Me.txtDepth.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtDepth.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.FileSystem
        Me.txtDepth.Location = New System.Drawing.Point(280, 267)
        Me.txtDepth.Name = "txtDepth"
        Me.txtDepth.Size = New System.Drawing.Size(153, 23)
        Me.txtDepth.TabIndex = 12
        '
        'lblDepth
        '
        Me.lblDepth.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblDepth.AutoSize = True
        Me.lblDepth.Location = New System.Drawing.Point(229, 271)
        Me.lblDepth.Name = "lblDepth"
        Me.lblDepth.Size = New System.Drawing.Size(42, 15)
        Me.lblDepth.TabIndex = 11
        Me.lblDepth.Text = "&Depth:"
        '
        'cboQCode
        '
        Me.cboQCode.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboQCode.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cboQCode.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cboQCode.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboQCode.FormattingEnabled = True
        Me.cboQCode.Location = New System.Drawing.Point(70, 267)
        Me.cboQCode.Name = "cboQCode"
        Me.cboQCode.Size = New System.Drawing.Size(153, 23)
        Me.cboQCode.Sorted = True
        Me.cboQCode.TabIndex = 10
        '
        'Label3
        '
        Me.Label3.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(3, 271)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(47, 15)
        Me.Label3.TabIndex = 9
        Me.Label3.Text = "&QCode:"
        '
        'frmBuildMapping
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(436, 332)
        Me.Controls.Add(Me.TableLayoutPanel2)
        Me.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmBuildMapping"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Build Mapping File"
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel2.PerformLayout()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TreeView1 As System.Windows.Forms.TreeView
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents lblStationID As System.Windows.Forms.Label
    Friend WithEvents lblPCode As System.Windows.Forms.Label
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuAll As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuNone As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents lblDepth As System.Windows.Forms.Label
    Friend WithEvents txtDepth As System.Windows.Forms.TextBox
    Friend WithEvents cboStationID As System.Windows.Forms.ComboBox
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents cboPCode As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cboLCode As System.Windows.Forms.ComboBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents cboCCode As System.Windows.Forms.ComboBox
    Friend WithEvents cboQCode As System.Windows.Forms.ComboBox
    Friend WithEvents Label3 As System.Windows.Forms.Label

End Class
