<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmArchive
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmArchive))
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.lnkScheduled = New System.Windows.Forms.LinkLabel()
        Me.lnkTable = New System.Windows.Forms.LinkLabel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.lnkProject = New System.Windows.Forms.LinkLabel()
        Me.lnkSelected = New System.Windows.Forms.LinkLabel()
        Me.lblSelected = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.lnkDatabase = New System.Windows.Forms.LinkLabel()
        Me.lnkValidated = New System.Windows.Forms.LinkLabel()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.btnHelp = New System.Windows.Forms.Button()
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.TableLayoutPanel1.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.Cancel_Button, 1, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(539, 488)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(170, 33)
        Me.TableLayoutPanel1.TabIndex = 2
        '
        'Cancel_Button
        '
        Me.Cancel_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.Location = New System.Drawing.Point(88, 3)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(78, 27)
        Me.Cancel_Button.TabIndex = 0
        Me.Cancel_Button.Text = "Cancel"
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.Controls.Add(Me.TableLayoutPanel2)
        Me.GroupBox1.Location = New System.Drawing.Point(15, 14)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(694, 457)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Select Archive Option:"
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel2.ColumnCount = 2
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel2.Controls.Add(Me.lnkScheduled, 0, 5)
        Me.TableLayoutPanel2.Controls.Add(Me.lnkTable, 0, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.Label1, 1, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.Label2, 1, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.lnkProject, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.lnkSelected, 0, 3)
        Me.TableLayoutPanel2.Controls.Add(Me.lblSelected, 1, 3)
        Me.TableLayoutPanel2.Controls.Add(Me.Label4, 1, 5)
        Me.TableLayoutPanel2.Controls.Add(Me.Label5, 1, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.lnkDatabase, 0, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.lnkValidated, 0, 4)
        Me.TableLayoutPanel2.Controls.Add(Me.Label6, 1, 4)
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(7, 38)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 6
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 23.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(680, 399)
        Me.TableLayoutPanel2.TabIndex = 0
        '
        'lnkScheduled
        '
        Me.lnkScheduled.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.lnkScheduled.AutoSize = True
        Me.lnkScheduled.Location = New System.Drawing.Point(12, 330)
        Me.lnkScheduled.Name = "lnkScheduled"
        Me.lnkScheduled.Size = New System.Drawing.Size(113, 15)
        Me.lnkScheduled.TabIndex = 10
        Me.lnkScheduled.TabStop = True
        Me.lnkScheduled.Text = "Scheduled Archives:"
        '
        'lnkTable
        '
        Me.lnkTable.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.lnkTable.AutoSize = True
        Me.lnkTable.Location = New System.Drawing.Point(32, 132)
        Me.lnkTable.Name = "lnkTable"
        Me.lnkTable.Size = New System.Drawing.Size(73, 15)
        Me.lnkTable.TabIndex = 4
        Me.lnkTable.TabStop = True
        Me.lnkTable.Text = "Active Table:"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(141, 132)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(536, 45)
        Me.Label1.TabIndex = 5
        Me.Label1.Text = resources.GetString("Label1.Text")
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(141, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(534, 45)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = resources.GetString("Label2.Text")
        '
        'lnkProject
        '
        Me.lnkProject.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.lnkProject.AutoSize = True
        Me.lnkProject.Location = New System.Drawing.Point(3, 0)
        Me.lnkProject.Name = "lnkProject"
        Me.lnkProject.Size = New System.Drawing.Size(132, 30)
        Me.lnkProject.TabIndex = 0
        Me.lnkProject.TabStop = True
        Me.lnkProject.Text = "Entire Project" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "(Provider Independent):"
        Me.lnkProject.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lnkSelected
        '
        Me.lnkSelected.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.lnkSelected.AutoSize = True
        Me.lnkSelected.Location = New System.Drawing.Point(19, 198)
        Me.lnkSelected.Name = "lnkSelected"
        Me.lnkSelected.Size = New System.Drawing.Size(99, 15)
        Me.lnkSelected.TabIndex = 6
        Me.lnkSelected.TabStop = True
        Me.lnkSelected.Text = "Selected Records:"
        '
        'lblSelected
        '
        Me.lblSelected.AutoSize = True
        Me.lblSelected.Location = New System.Drawing.Point(141, 198)
        Me.lblSelected.Name = "lblSelected"
        Me.lblSelected.Size = New System.Drawing.Size(533, 45)
        Me.lblSelected.TabIndex = 7
        Me.lblSelected.Text = resources.GetString("lblSelected.Text")
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(141, 330)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(535, 45)
        Me.Label4.TabIndex = 11
        Me.Label4.Text = resources.GetString("Label4.Text")
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(141, 66)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(518, 45)
        Me.Label5.TabIndex = 3
        Me.Label5.Text = resources.GetString("Label5.Text")
        '
        'lnkDatabase
        '
        Me.lnkDatabase.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.lnkDatabase.AutoSize = True
        Me.lnkDatabase.Location = New System.Drawing.Point(25, 66)
        Me.lnkDatabase.Name = "lnkDatabase"
        Me.lnkDatabase.Size = New System.Drawing.Size(87, 30)
        Me.lnkDatabase.TabIndex = 2
        Me.lnkDatabase.TabStop = True
        Me.lnkDatabase.Text = "Entire Project" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "(Database File):"
        Me.lnkDatabase.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lnkValidated
        '
        Me.lnkValidated.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.lnkValidated.AutoSize = True
        Me.lnkValidated.Location = New System.Drawing.Point(17, 264)
        Me.lnkValidated.Name = "lnkValidated"
        Me.lnkValidated.Size = New System.Drawing.Size(103, 15)
        Me.lnkValidated.TabIndex = 8
        Me.lnkValidated.TabStop = True
        Me.lnkValidated.Text = "Validated Records:"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(141, 264)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(512, 30)
        Me.Label6.TabIndex = 9
        Me.Label6.Text = "Only the validated records from the currently open and active Working table will b" &
            "e exported to provider-independent text files and archived."
        '
        'btnHelp
        '
        Me.btnHelp.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnHelp.BackColor = System.Drawing.Color.Transparent
        Me.btnHelp.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnHelp.ImageIndex = 2
        Me.btnHelp.ImageList = Me.ImageList1
        Me.btnHelp.Location = New System.Drawing.Point(15, 494)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(75, 24)
        Me.btnHelp.TabIndex = 1
        Me.btnHelp.Text = "Help"
        Me.btnHelp.UseVisualStyleBackColor = True
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Fuchsia
        Me.ImageList1.Images.SetKeyName(0, "Find.bmp")
        Me.ImageList1.Images.SetKeyName(1, "Filter2.bmp")
        Me.ImageList1.Images.SetKeyName(2, "Help.png")
        '
        'frmArchive
        '
        Me.AcceptButton = Me.lnkProject
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(723, 535)
        Me.Controls.Add(Me.btnHelp)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmArchive"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Project Archive Options"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel2.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents lnkTable As System.Windows.Forms.LinkLabel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents lnkProject As System.Windows.Forms.LinkLabel
    Friend WithEvents lnkSelected As System.Windows.Forms.LinkLabel
    Friend WithEvents lblSelected As System.Windows.Forms.Label
    Friend WithEvents lnkScheduled As System.Windows.Forms.LinkLabel
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents lnkDatabase As System.Windows.Forms.LinkLabel
    Friend WithEvents lnkValidated As System.Windows.Forms.LinkLabel
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents btnHelp As System.Windows.Forms.Button
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
End Class
