<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmFindFile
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmFindFile))
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.optOrig = New System.Windows.Forms.RadioButton()
        Me.optLocal = New System.Windows.Forms.RadioButton()
        Me.optRel = New System.Windows.Forms.RadioButton()
        Me.optBrowse = New System.Windows.Forms.RadioButton()
        Me.txtOrig = New System.Windows.Forms.TextBox()
        Me.txtRel = New System.Windows.Forms.TextBox()
        Me.txtLocal = New System.Windows.Forms.TextBox()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.chkDontDisplay = New System.Windows.Forms.CheckBox()
        Me.HelpProvider1 = New System.Windows.Forms.HelpProvider()
        Me.Label1 = New System.Windows.Forms.Label()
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
        Me.TableLayoutPanel1.Controls.Add(Me.OK_Button, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Cancel_Button, 1, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(517, 420)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(170, 33)
        Me.TableLayoutPanel1.TabIndex = 3
        '
        'OK_Button
        '
        Me.OK_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.OK_Button.Location = New System.Drawing.Point(3, 3)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(78, 27)
        Me.OK_Button.TabIndex = 0
        Me.OK_Button.Text = "OK"
        '
        'Cancel_Button
        '
        Me.Cancel_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.Location = New System.Drawing.Point(88, 3)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(78, 27)
        Me.Cancel_Button.TabIndex = 1
        Me.Cancel_Button.Text = "Cancel"
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.Controls.Add(Me.TableLayoutPanel2)
        Me.GroupBox1.Location = New System.Drawing.Point(15, 175)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(672, 238)
        Me.GroupBox1.TabIndex = 1
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Select File to Load:"
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel2.ColumnCount = 2
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 23.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.Controls.Add(Me.optOrig, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.optLocal, 0, 4)
        Me.TableLayoutPanel2.Controls.Add(Me.optRel, 0, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.optBrowse, 0, 6)
        Me.TableLayoutPanel2.Controls.Add(Me.txtOrig, 1, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.txtRel, 1, 3)
        Me.TableLayoutPanel2.Controls.Add(Me.txtLocal, 1, 5)
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(19, 23)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 8
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(646, 208)
        Me.TableLayoutPanel2.TabIndex = 0
        '
        'optOrig
        '
        Me.optOrig.AutoSize = True
        Me.TableLayoutPanel2.SetColumnSpan(Me.optOrig, 2)
        Me.HelpProvider1.SetHelpString(Me.optOrig, "Select the file found at the absolute location where is was originally referenced" &
        " (e.g., C:\MyFile\MyData.dta).")
        Me.optOrig.Location = New System.Drawing.Point(3, 3)
        Me.optOrig.Name = "optOrig"
        Me.HelpProvider1.SetShowHelp(Me.optOrig, True)
        Me.optOrig.Size = New System.Drawing.Size(140, 19)
        Me.optOrig.TabIndex = 0
        Me.optOrig.TabStop = True
        Me.optOrig.Text = "&Original Full File Path:"
        Me.optOrig.UseVisualStyleBackColor = True
        '
        'optLocal
        '
        Me.optLocal.AutoSize = True
        Me.TableLayoutPanel2.SetColumnSpan(Me.optLocal, 2)
        Me.HelpProvider1.SetHelpString(Me.optLocal, "Select the file found in the same directory as the parent file (e.g., MyData.dta)" &
        ".")
        Me.optLocal.Location = New System.Drawing.Point(3, 111)
        Me.optLocal.Name = "optLocal"
        Me.HelpProvider1.SetShowHelp(Me.optLocal, True)
        Me.optLocal.Size = New System.Drawing.Size(104, 19)
        Me.optLocal.TabIndex = 4
        Me.optLocal.TabStop = True
        Me.optLocal.Text = "&Local File Path:"
        Me.optLocal.UseVisualStyleBackColor = True
        '
        'optRel
        '
        Me.optRel.AutoSize = True
        Me.TableLayoutPanel2.SetColumnSpan(Me.optRel, 2)
        Me.HelpProvider1.SetHelpString(Me.optRel, "Select the file found at the same relative location to the parent file (e.g., ..\M" &
        "yFile\MyData.dta).")
        Me.optRel.Location = New System.Drawing.Point(3, 57)
        Me.optRel.Name = "optRel"
        Me.HelpProvider1.SetShowHelp(Me.optRel, True)
        Me.optRel.Size = New System.Drawing.Size(117, 19)
        Me.optRel.TabIndex = 2
        Me.optRel.TabStop = True
        Me.optRel.Text = "&Relative File Path:"
        Me.optRel.UseVisualStyleBackColor = True
        '
        'optBrowse
        '
        Me.optBrowse.AutoSize = True
        Me.TableLayoutPanel2.SetColumnSpan(Me.optBrowse, 2)
        Me.HelpProvider1.SetHelpString(Me.optBrowse, "Select a completely different compatible file using a file browser.")
        Me.optBrowse.Location = New System.Drawing.Point(3, 165)
        Me.optBrowse.Name = "optBrowse"
        Me.HelpProvider1.SetShowHelp(Me.optBrowse, True)
        Me.optBrowse.Size = New System.Drawing.Size(147, 19)
        Me.optBrowse.TabIndex = 6
        Me.optBrowse.TabStop = True
        Me.optBrowse.Text = "&Browse to Different File"
        Me.optBrowse.UseVisualStyleBackColor = True
        '
        'txtOrig
        '
        Me.txtOrig.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtOrig.Enabled = False
        Me.txtOrig.Location = New System.Drawing.Point(26, 28)
        Me.txtOrig.Name = "txtOrig"
        Me.txtOrig.ReadOnly = True
        Me.txtOrig.Size = New System.Drawing.Size(617, 23)
        Me.txtOrig.TabIndex = 1
        '
        'txtRel
        '
        Me.txtRel.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtRel.Enabled = False
        Me.txtRel.Location = New System.Drawing.Point(26, 82)
        Me.txtRel.Name = "txtRel"
        Me.txtRel.ReadOnly = True
        Me.txtRel.Size = New System.Drawing.Size(617, 23)
        Me.txtRel.TabIndex = 3
        '
        'txtLocal
        '
        Me.txtLocal.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtLocal.Enabled = False
        Me.txtLocal.Location = New System.Drawing.Point(26, 136)
        Me.txtLocal.Name = "txtLocal"
        Me.txtLocal.ReadOnly = True
        Me.txtLocal.Size = New System.Drawing.Size(617, 23)
        Me.txtLocal.TabIndex = 5
        '
        'chkDontDisplay
        '
        Me.chkDontDisplay.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.chkDontDisplay.AutoSize = True
        Me.HelpProvider1.SetHelpString(Me.chkDontDisplay, "When checked, future conflicts during this session will be automatically resolved " &
        "using the following priorities: Local, Relative, Original.")
        Me.chkDontDisplay.Location = New System.Drawing.Point(34, 429)
        Me.chkDontDisplay.Name = "chkDontDisplay"
        Me.HelpProvider1.SetShowHelp(Me.chkDontDisplay, True)
        Me.chkDontDisplay.Size = New System.Drawing.Size(286, 19)
        Me.chkDontDisplay.TabIndex = 2
        Me.chkDontDisplay.Text = "&Don't display this dialog again during this session"
        Me.chkDontDisplay.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label1.BackColor = System.Drawing.SystemColors.Info
        Me.Label1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label1.Location = New System.Drawing.Point(15, 15)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(672, 157)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = resources.GetString("Label1.Text")
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'frmFindFile
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(701, 467)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.chkDontDisplay)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.HelpButton = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmFindFile"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Resolve File Conflict"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel2.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents optRel As System.Windows.Forms.RadioButton
    Friend WithEvents optOrig As System.Windows.Forms.RadioButton
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents optLocal As System.Windows.Forms.RadioButton
    Friend WithEvents optBrowse As System.Windows.Forms.RadioButton
    Friend WithEvents txtOrig As System.Windows.Forms.TextBox
    Friend WithEvents txtRel As System.Windows.Forms.TextBox
    Friend WithEvents txtLocal As System.Windows.Forms.TextBox
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents chkDontDisplay As System.Windows.Forms.CheckBox
    Friend WithEvents HelpProvider1 As System.Windows.Forms.HelpProvider
    Friend WithEvents Label1 As System.Windows.Forms.Label

End Class
