<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSQLReport
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents btnCancel As System.Windows.Forms.Button

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSQLReport))
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.lstTables = New System.Windows.Forms.ListBox()
        Me.lstFields = New System.Windows.Forms.ListBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.lstFunc = New System.Windows.Forms.ListBox()
        Me.txtSQL = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.lnkSqlValid = New System.Windows.Forms.LinkLabel()
        Me.picSqlValid = New System.Windows.Forms.PictureBox()
        Me.btnSave = New System.Windows.Forms.Button()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.btnMoveUp = New System.Windows.Forms.Button()
        Me.btnMoveDn = New System.Windows.Forms.Button()
        Me.HelpProvider1 = New System.Windows.Forms.HelpProvider()
        Me.lstSelected = New System.Windows.Forms.ListBox()
        Me.btnAdd = New System.Windows.Forms.Button()
        Me.btnRemove = New System.Windows.Forms.Button()
        Me.btnClear = New System.Windows.Forms.Button()
        Me.chkGroupBy = New System.Windows.Forms.CheckBox()
        Me.btnHelp = New System.Windows.Forms.Button()
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.lblSelected = New System.Windows.Forms.Label()
        Me.btnView = New System.Windows.Forms.Button()
        CType(Me.picSqlValid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.HelpProvider1.SetHelpString(Me.btnCancel, "This will close the form")
        Me.btnCancel.Location = New System.Drawing.Point(544, 316)
        Me.btnCancel.Name = "btnCancel"
        Me.HelpProvider1.SetShowHelp(Me.btnCancel, True)
        Me.btnCancel.Size = New System.Drawing.Size(75, 24)
        Me.btnCancel.TabIndex = 20
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(10, 9)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(72, 15)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "&Table Name:"
        '
        'lstTables
        '
        Me.lstTables.FormattingEnabled = True
        Me.HelpProvider1.SetHelpString(Me.lstTables, resources.GetString("lstTables.HelpString"))
        Me.lstTables.ItemHeight = 15
        Me.lstTables.Location = New System.Drawing.Point(13, 25)
        Me.lstTables.Name = "lstTables"
        Me.HelpProvider1.SetShowHelp(Me.lstTables, True)
        Me.lstTables.Size = New System.Drawing.Size(114, 154)
        Me.lstTables.TabIndex = 4
        '
        'lstFields
        '
        Me.lstFields.FormattingEnabled = True
        Me.HelpProvider1.SetHelpString(Me.lstFields, "Select which field of the selected table you want to specify a criterion for.")
        Me.lstFields.ItemHeight = 15
        Me.lstFields.Location = New System.Drawing.Point(133, 25)
        Me.lstFields.Name = "lstFields"
        Me.HelpProvider1.SetShowHelp(Me.lstFields, True)
        Me.lstFields.Size = New System.Drawing.Size(114, 154)
        Me.lstFields.TabIndex = 5
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(130, 9)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(70, 15)
        Me.Label3.TabIndex = 1
        Me.Label3.Text = "&Field Name:"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(250, 9)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(57, 15)
        Me.Label4.TabIndex = 2
        Me.Label4.Text = "Fun&ction:"
        '
        'lstFunc
        '
        Me.lstFunc.FormattingEnabled = True
        Me.HelpProvider1.SetHelpString(Me.lstFunc, resources.GetString("lstFunc.HelpString"))
        Me.lstFunc.ItemHeight = 15
        Me.lstFunc.Location = New System.Drawing.Point(253, 25)
        Me.lstFunc.Name = "lstFunc"
        Me.HelpProvider1.SetShowHelp(Me.lstFunc, True)
        Me.lstFunc.Size = New System.Drawing.Size(138, 124)
        Me.lstFunc.TabIndex = 6
        '
        'txtSQL
        '
        Me.txtSQL.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.HelpProvider1.SetHelpString(Me.txtSQL, "This shows the SQL query string resulting from the selections you made on this form" & _
                ". You can modify the SQL string before saving it.")
        Me.txtSQL.Location = New System.Drawing.Point(13, 199)
        Me.txtSQL.Multiline = True
        Me.txtSQL.Name = "txtSQL"
        Me.txtSQL.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.HelpProvider1.SetShowHelp(Me.txtSQL, True)
        Me.txtSQL.Size = New System.Drawing.Size(606, 85)
        Me.txtSQL.TabIndex = 15
        '
        'Label7
        '
        Me.Label7.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(9, 181)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(372, 15)
        Me.Label7.TabIndex = 14
        Me.Label7.Text = "Resulting S&QL Statement (you can edit this before saving if you wish):"
        '
        'lnkSqlValid
        '
        Me.lnkSqlValid.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.HelpProvider1.SetHelpString(Me.lnkSqlValid, "Click this link to see if the SQL syntax is valid.")
        Me.lnkSqlValid.Location = New System.Drawing.Point(424, 290)
        Me.lnkSqlValid.Name = "lnkSqlValid"
        Me.HelpProvider1.SetShowHelp(Me.lnkSqlValid, True)
        Me.lnkSqlValid.Size = New System.Drawing.Size(161, 16)
        Me.lnkSqlValid.TabIndex = 16
        Me.lnkSqlValid.TabStop = True
        Me.lnkSqlValid.Text = "LinkLabel1"
        Me.lnkSqlValid.TextAlign = System.Drawing.ContentAlignment.BottomRight
        Me.lnkSqlValid.Visible = False
        '
        'picSqlValid
        '
        Me.picSqlValid.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.picSqlValid.Image = My.Resources.Resources.OK
        Me.picSqlValid.Location = New System.Drawing.Point(591, 290)
        Me.picSqlValid.Name = "picSqlValid"
        Me.picSqlValid.Size = New System.Drawing.Size(27, 20)
        Me.picSqlValid.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.picSqlValid.TabIndex = 21
        Me.picSqlValid.TabStop = False
        Me.picSqlValid.Visible = False
        '
        'btnSave
        '
        Me.btnSave.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSave.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.HelpProvider1.SetHelpString(Me.btnSave, "You will be prompted to enter a unique name for this report/export specification." & _
                " That way, you can reuse the report/export by clicking ""Saved Reports/Exports"" " & _
                "item on the Report/Export menu.")
        Me.btnSave.Location = New System.Drawing.Point(463, 316)
        Me.btnSave.Name = "btnSave"
        Me.HelpProvider1.SetShowHelp(Me.btnSave, True)
        Me.btnSave.Size = New System.Drawing.Size(75, 24)
        Me.btnSave.TabIndex = 19
        Me.btnSave.Text = "&Save..."
        Me.ToolTip1.SetToolTip(Me.btnSave, "Save this report/export so it can be quickly reused from the Saved Reports/Expor" & _
                "t menu")
        Me.btnSave.UseVisualStyleBackColor = True
        '
        'btnMoveUp
        '
        Me.HelpProvider1.SetHelpString(Me.btnMoveUp, "Move selected field up in list")
        Me.btnMoveUp.Image = My.Resources.Resources.GoToPreviousMessage
        Me.btnMoveUp.Location = New System.Drawing.Point(397, 115)
        Me.btnMoveUp.Name = "btnMoveUp"
        Me.HelpProvider1.SetShowHelp(Me.btnMoveUp, True)
        Me.btnMoveUp.Size = New System.Drawing.Size(35, 25)
        Me.btnMoveUp.TabIndex = 10
        Me.ToolTip1.SetToolTip(Me.btnMoveUp, "Move selected field up in list")
        Me.btnMoveUp.UseVisualStyleBackColor = True
        '
        'btnMoveDn
        '
        Me.HelpProvider1.SetHelpString(Me.btnMoveDn, "Move selected field down in list")
        Me.btnMoveDn.Image = My.Resources.Resources.gotonextmsg2
        Me.btnMoveDn.Location = New System.Drawing.Point(437, 115)
        Me.btnMoveDn.Name = "btnMoveDn"
        Me.HelpProvider1.SetShowHelp(Me.btnMoveDn, True)
        Me.btnMoveDn.Size = New System.Drawing.Size(35, 25)
        Me.btnMoveDn.TabIndex = 11
        Me.ToolTip1.SetToolTip(Me.btnMoveDn, "Move selected field down in list")
        Me.btnMoveDn.UseVisualStyleBackColor = True
        '
        'lstSelected
        '
        Me.lstSelected.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lstSelected.FormattingEnabled = True
        Me.HelpProvider1.SetHelpString(Me.lstSelected, "These are the fields that have been selected. The order that they appear in the li" & _
                "st determines the column order in the report.")
        Me.lstSelected.ItemHeight = 15
        Me.lstSelected.Location = New System.Drawing.Point(478, 25)
        Me.lstSelected.Name = "lstSelected"
        Me.HelpProvider1.SetShowHelp(Me.lstSelected, True)
        Me.lstSelected.Size = New System.Drawing.Size(140, 154)
        Me.lstSelected.TabIndex = 13
        '
        'btnAdd
        '
        Me.HelpProvider1.SetHelpString(Me.btnAdd, "Add the selected field to the list.")
        Me.btnAdd.Location = New System.Drawing.Point(397, 25)
        Me.btnAdd.Name = "btnAdd"
        Me.HelpProvider1.SetShowHelp(Me.btnAdd, True)
        Me.btnAdd.Size = New System.Drawing.Size(75, 24)
        Me.btnAdd.TabIndex = 7
        Me.btnAdd.Text = "&Add >"
        Me.btnAdd.UseVisualStyleBackColor = True
        '
        'btnRemove
        '
        Me.HelpProvider1.SetHelpString(Me.btnRemove, "Remove the one selected item in the selected fields list.")
        Me.btnRemove.Location = New System.Drawing.Point(397, 55)
        Me.btnRemove.Name = "btnRemove"
        Me.HelpProvider1.SetShowHelp(Me.btnRemove, True)
        Me.btnRemove.Size = New System.Drawing.Size(75, 24)
        Me.btnRemove.TabIndex = 8
        Me.btnRemove.Text = "< &Remove"
        Me.btnRemove.UseVisualStyleBackColor = True
        '
        'btnClear
        '
        Me.HelpProvider1.SetHelpString(Me.btnClear, "Remove all selected fields.")
        Me.btnClear.Location = New System.Drawing.Point(397, 85)
        Me.btnClear.Name = "btnClear"
        Me.HelpProvider1.SetShowHelp(Me.btnClear, True)
        Me.btnClear.Size = New System.Drawing.Size(75, 24)
        Me.btnClear.TabIndex = 9
        Me.btnClear.Text = "&Clear"
        Me.btnClear.UseVisualStyleBackColor = True
        '
        'chkGroupBy
        '
        Me.chkGroupBy.AutoSize = True
        Me.HelpProvider1.SetHelpString(Me.chkGroupBy, resources.GetString("chkGroupBy.HelpString"))
        Me.chkGroupBy.Location = New System.Drawing.Point(253, 160)
        Me.chkGroupBy.Name = "chkGroupBy"
        Me.HelpProvider1.SetShowHelp(Me.chkGroupBy, True)
        Me.chkGroupBy.Size = New System.Drawing.Size(75, 19)
        Me.chkGroupBy.TabIndex = 12
        Me.chkGroupBy.Text = "&Group By"
        Me.chkGroupBy.UseVisualStyleBackColor = True
        '
        'btnHelp
        '
        Me.btnHelp.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnHelp.BackColor = System.Drawing.Color.Transparent
        Me.btnHelp.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnHelp.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnHelp.ImageIndex = 3
        Me.btnHelp.ImageList = Me.ImageList1
        Me.btnHelp.Location = New System.Drawing.Point(12, 316)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(74, 24)
        Me.btnHelp.TabIndex = 17
        Me.btnHelp.Text = "&Help"
        Me.btnHelp.UseVisualStyleBackColor = True
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Fuchsia
        Me.ImageList1.Images.SetKeyName(0, "Find.bmp")
        Me.ImageList1.Images.SetKeyName(1, "Filter2.bmp")
        Me.ImageList1.Images.SetKeyName(2, "Relationships.bmp")
        Me.ImageList1.Images.SetKeyName(3, "Help.png")
        '
        'lblSelected
        '
        Me.lblSelected.AutoSize = True
        Me.lblSelected.Location = New System.Drawing.Point(475, 9)
        Me.lblSelected.Name = "lblSelected"
        Me.lblSelected.Size = New System.Drawing.Size(54, 15)
        Me.lblSelected.TabIndex = 3
        Me.lblSelected.Text = "&Selected:"
        '
        'btnView
        '
        Me.btnView.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.HelpProvider1.SetHelpString(Me.btnView, "View the report or export the file.")
        Me.btnView.Location = New System.Drawing.Point(376, 316)
        Me.btnView.Name = "btnView"
        Me.HelpProvider1.SetShowHelp(Me.btnView, True)
        Me.btnView.Size = New System.Drawing.Size(81, 23)
        Me.btnView.TabIndex = 18
        Me.btnView.Text = "&View Report"
        Me.btnView.UseVisualStyleBackColor = True
        '
        'frmSQLReport
        '
        Me.AcceptButton = Me.btnSave
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 16)
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(632, 344)
        Me.Controls.Add(Me.chkGroupBy)
        Me.Controls.Add(Me.btnMoveDn)
        Me.Controls.Add(Me.btnMoveUp)
        Me.Controls.Add(Me.btnView)
        Me.Controls.Add(Me.btnHelp)
        Me.Controls.Add(Me.picSqlValid)
        Me.Controls.Add(Me.txtSQL)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.lstSelected)
        Me.Controls.Add(Me.lstFunc)
        Me.Controls.Add(Me.lstFields)
        Me.Controls.Add(Me.lstTables)
        Me.Controls.Add(Me.lblSelected)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnClear)
        Me.Controls.Add(Me.btnRemove)
        Me.Controls.Add(Me.btnAdd)
        Me.Controls.Add(Me.btnSave)
        Me.Controls.Add(Me.lnkSqlValid)
        Me.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.HelpButton = True
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(648, 383)
        Me.Name = "frmSQLReport"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Create Saved Report"
        CType(Me.picSqlValid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents lstTables As System.Windows.Forms.ListBox
    Friend WithEvents lstFields As System.Windows.Forms.ListBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents lstFunc As System.Windows.Forms.ListBox
    Friend WithEvents txtSQL As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents lnkSqlValid As System.Windows.Forms.LinkLabel
    Friend WithEvents picSqlValid As System.Windows.Forms.PictureBox
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents HelpProvider1 As System.Windows.Forms.HelpProvider
    Friend WithEvents btnHelp As System.Windows.Forms.Button
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents lstSelected As System.Windows.Forms.ListBox
    Friend WithEvents btnAdd As System.Windows.Forms.Button
    Friend WithEvents btnRemove As System.Windows.Forms.Button
    Friend WithEvents btnClear As System.Windows.Forms.Button
    Friend WithEvents lblSelected As System.Windows.Forms.Label
    Friend WithEvents btnView As System.Windows.Forms.Button
    Friend WithEvents btnMoveUp As System.Windows.Forms.Button
    Friend WithEvents btnMoveDn As System.Windows.Forms.Button
    Friend WithEvents chkGroupBy As System.Windows.Forms.CheckBox

End Class
