<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmStats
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmStats))
        Me.tvStats = New System.Windows.Forms.TreeView()
        Me.mnuStats = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuExpand = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuCollapse = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSep1 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuCopy = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuNotes = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFormat = New System.Windows.Forms.ToolStripMenuItem()
        Me.tbExpand = New System.Windows.Forms.ToolStripButton()
        Me.tbCollapse = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.tbCopy = New System.Windows.Forms.ToolStripButton()
        Me.tbNotes = New System.Windows.Forms.ToolStripButton()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.tbFormat = New System.Windows.Forms.ToolStripButton()
        Me.mnuStats.SuspendLayout()
        Me.ToolStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'tvStats
        '
        Me.tvStats.ContextMenuStrip = Me.mnuStats
        Me.tvStats.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tvStats.Location = New System.Drawing.Point(0, 25)
        Me.tvStats.Name = "tvStats"
        Me.tvStats.Size = New System.Drawing.Size(341, 282)
        Me.tvStats.TabIndex = 0
        '
        'mnuStats
        '
        Me.mnuStats.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuExpand, Me.mnuCollapse, Me.mnuSep1, Me.mnuCopy, Me.mnuNotes, Me.mnuFormat})
        Me.mnuStats.Name = "ContextMenuStrip1"
        Me.mnuStats.Size = New System.Drawing.Size(182, 120)
        '
        'mnuExpand
        '
        Me.mnuExpand.Image = My.Resources.Resources.List_BulletsHS
        Me.mnuExpand.Name = "mnuExpand"
        Me.mnuExpand.Size = New System.Drawing.Size(181, 22)
        Me.mnuExpand.Text = "&Expand All"
        Me.mnuExpand.ToolTipText = "Expand treeview nodes to show all statistics"
        '
        'mnuCollapse
        '
        Me.mnuCollapse.Image = My.Resources.Resources.GoToPreviousMessage
        Me.mnuCollapse.Name = "mnuCollapse"
        Me.mnuCollapse.Size = New System.Drawing.Size(181, 22)
        Me.mnuCollapse.Text = "Collapse &All"
        Me.mnuCollapse.ToolTipText = "Collapse treeview to just series names"
        '
        'mnuSep1
        '
        Me.mnuSep1.Name = "mnuSep1"
        Me.mnuSep1.Size = New System.Drawing.Size(178, 6)
        '
        'mnuCopy
        '
        Me.mnuCopy.Image = My.Resources.Resources.CopyHS
        Me.mnuCopy.Name = "mnuCopy"
        Me.mnuCopy.Size = New System.Drawing.Size(181, 22)
        Me.mnuCopy.Text = "&Copy to Clipboard"
        Me.mnuCopy.ToolTipText = "Copy contents to clipboard"
        '
        'mnuNotes
        '
        Me.mnuNotes.Image = My.Resources.Resources.TextboxHS
        Me.mnuNotes.Name = "mnuNotes"
        Me.mnuNotes.Size = New System.Drawing.Size(181, 22)
        Me.mnuNotes.Text = "Create Graph &Notes"
        Me.mnuNotes.ToolTipText = "Place selected statistics as Graph Note (must select desired treeview node first)"
        '
        'mnuFormat
        '
        Me.mnuFormat.Image = My.Resources.Resources.PropertiesHS
        Me.mnuFormat.Name = "mnuFormat"
        Me.mnuFormat.Size = New System.Drawing.Size(181, 22)
        Me.mnuFormat.Text = "&Format Graph Notes"
        Me.mnuFormat.ToolTipText = "Show Graph Options form so you can format the graph notes"
        '
        'tbExpand
        '
        Me.tbExpand.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbExpand.Image = My.Resources.Resources.List_BulletsHS
        Me.tbExpand.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbExpand.Name = "tbExpand"
        Me.tbExpand.Size = New System.Drawing.Size(23, 22)
        Me.tbExpand.Text = "Expand All"
        Me.tbExpand.ToolTipText = "Expand treeview nodes to show all statistics"
        '
        'tbCollapse
        '
        Me.tbCollapse.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbCollapse.Image = My.Resources.Resources.GoToPreviousMessage
        Me.tbCollapse.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbCollapse.Name = "tbCollapse"
        Me.tbCollapse.Size = New System.Drawing.Size(23, 22)
        Me.tbCollapse.Text = "Collapse All"
        Me.tbCollapse.ToolTipText = "Collapse treeview to just series names"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 25)
        '
        'tbCopy
        '
        Me.tbCopy.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbCopy.Image = My.Resources.Resources.CopyHS
        Me.tbCopy.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbCopy.Name = "tbCopy"
        Me.tbCopy.Size = New System.Drawing.Size(23, 22)
        Me.tbCopy.Text = "Copy to Clipboard"
        Me.tbCopy.ToolTipText = "Copy contents to clipboard"
        '
        'tbNotes
        '
        Me.tbNotes.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbNotes.Image = My.Resources.Resources.TextboxHS
        Me.tbNotes.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbNotes.Name = "tbNotes"
        Me.tbNotes.Size = New System.Drawing.Size(23, 22)
        Me.tbNotes.Text = "Create Graph Notes"
        Me.tbNotes.ToolTipText = "Place selected statistics as Graph Note (must select desired treeview node first)"
        '
        'ToolStrip1
        '
        Me.ToolStrip1.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tbExpand, Me.tbCollapse, Me.ToolStripSeparator1, Me.tbCopy, Me.tbNotes, Me.tbFormat})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(341, 25)
        Me.ToolStrip1.TabIndex = 1
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'tbFormat
        '
        Me.tbFormat.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbFormat.Image = My.Resources.Resources.PropertiesHS
        Me.tbFormat.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbFormat.Name = "tbFormat"
        Me.tbFormat.Size = New System.Drawing.Size(23, 22)
        Me.tbFormat.Text = "Format Graph notes"
        Me.tbFormat.ToolTipText = "Show Graph Options form so you can format the graph notes"
        '
        'frmStats
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(341, 307)
        Me.Controls.Add(Me.tvStats)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmStats"
        Me.Text = "WRDB Graph Series Statistics"
        Me.mnuStats.ResumeLayout(False)
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents tvStats As System.Windows.Forms.TreeView
    Friend WithEvents mnuStats As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuExpand As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuCollapse As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuSep1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuCopy As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuNotes As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tbExpand As System.Windows.Forms.ToolStripButton
    Friend WithEvents tbCollapse As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tbCopy As System.Windows.Forms.ToolStripButton
    Friend WithEvents tbNotes As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents mnuFormat As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tbFormat As System.Windows.Forms.ToolStripButton
End Class
