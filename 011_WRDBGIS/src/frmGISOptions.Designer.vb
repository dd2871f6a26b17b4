<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmGISOptions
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmGISOptions))
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel
        Me.OK_Button = New System.Windows.Forms.Button
        Me.Cancel_Button = New System.Windows.Forms.Button
        Me.btnReset = New System.Windows.Forms.Button
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel
        Me.cboColor1 = New WRDB.Controls.ColorPickerCombo
        Me.cboColor2 = New WRDB.Controls.ColorPickerCombo
        Me.cboColor3 = New WRDB.Controls.ColorPickerCombo
        Me.cboColor4 = New WRDB.Controls.ColorPickerCombo
        Me.picColor = New System.Windows.Forms.PictureBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.txtThreshold = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.cboThreshold = New System.Windows.Forms.ComboBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.chkInvert = New System.Windows.Forms.CheckBox
        Me.HelpProvider1 = New System.Windows.Forms.HelpProvider
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.cboColor0 = New WRDB.Controls.ColorPickerCombo
        Me.TableLayoutPanel1.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        CType(Me.picColor, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.ColumnCount = 4
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 117.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.TableLayoutPanel1.Controls.Add(Me.OK_Button, 2, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Cancel_Button, 3, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.btnReset, 0, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(13, 342)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(336, 29)
        Me.TableLayoutPanel1.TabIndex = 2
        '
        'OK_Button
        '
        Me.OK_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.OK_Button.Location = New System.Drawing.Point(193, 3)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(66, 23)
        Me.OK_Button.TabIndex = 1
        Me.OK_Button.Text = "OK"
        '
        'Cancel_Button
        '
        Me.Cancel_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.Location = New System.Drawing.Point(266, 3)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(67, 23)
        Me.Cancel_Button.TabIndex = 2
        Me.Cancel_Button.Text = "Cancel"
        '
        'btnReset
        '
        Me.btnReset.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnReset.Location = New System.Drawing.Point(3, 3)
        Me.btnReset.Name = "btnReset"
        Me.btnReset.Size = New System.Drawing.Size(66, 23)
        Me.btnReset.TabIndex = 0
        Me.btnReset.Text = "Reset"
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel2.ColumnCount = 3
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 142.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.TableLayoutPanel2.Controls.Add(Me.cboColor1, 1, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.cboColor2, 1, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.cboColor3, 1, 3)
        Me.TableLayoutPanel2.Controls.Add(Me.cboColor4, 1, 4)
        Me.TableLayoutPanel2.Controls.Add(Me.Label1, 0, 7)
        Me.TableLayoutPanel2.Controls.Add(Me.txtThreshold, 1, 7)
        Me.TableLayoutPanel2.Controls.Add(Me.Label2, 0, 6)
        Me.TableLayoutPanel2.Controls.Add(Me.cboThreshold, 1, 6)
        Me.TableLayoutPanel2.Controls.Add(Me.Label3, 0, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.Label4, 0, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.Label5, 0, 3)
        Me.TableLayoutPanel2.Controls.Add(Me.Label6, 0, 4)
        Me.TableLayoutPanel2.Controls.Add(Me.chkInvert, 0, 5)
        Me.TableLayoutPanel2.Controls.Add(Me.Label8, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.picColor, 2, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.cboColor0, 1, 0)
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(13, 116)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 9
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(336, 220)
        Me.TableLayoutPanel2.TabIndex = 1
        '
        'cboColor1
        '
        Me.cboColor1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboColor1.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cboColor1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboColor1.FormattingEnabled = True
        Me.HelpProvider1.SetHelpString(Me.cboColor1, "This is the color that will be associated with the minimum value of the selected P" & _
                "Code.")
        Me.cboColor1.Location = New System.Drawing.Point(157, 30)
        Me.cboColor1.Name = "cboColor1"
        Me.HelpProvider1.SetShowHelp(Me.cboColor1, True)
        Me.cboColor1.Size = New System.Drawing.Size(136, 21)
        Me.cboColor1.Sorted = True
        Me.cboColor1.TabIndex = 3
        '
        'cboColor2
        '
        Me.cboColor2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboColor2.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cboColor2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboColor2.FormattingEnabled = True
        Me.HelpProvider1.SetHelpString(Me.cboColor2, "This is the color that will be associated with values at 1/3 the difference of the" & _
                " maximum and minimum values of the selected PCode.")
        Me.cboColor2.Location = New System.Drawing.Point(157, 57)
        Me.cboColor2.Name = "cboColor2"
        Me.HelpProvider1.SetShowHelp(Me.cboColor2, True)
        Me.cboColor2.Size = New System.Drawing.Size(136, 21)
        Me.cboColor2.Sorted = True
        Me.cboColor2.TabIndex = 5
        '
        'cboColor3
        '
        Me.cboColor3.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboColor3.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cboColor3.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboColor3.FormattingEnabled = True
        Me.HelpProvider1.SetHelpString(Me.cboColor3, "This is the color that will be associated with values at 2/3 the difference of the" & _
                " maximum and minimum values of the selected PCode.")
        Me.cboColor3.Location = New System.Drawing.Point(157, 84)
        Me.cboColor3.Name = "cboColor3"
        Me.HelpProvider1.SetShowHelp(Me.cboColor3, True)
        Me.cboColor3.Size = New System.Drawing.Size(136, 21)
        Me.cboColor3.Sorted = True
        Me.cboColor3.TabIndex = 7
        '
        'cboColor4
        '
        Me.cboColor4.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboColor4.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cboColor4.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboColor4.FormattingEnabled = True
        Me.HelpProvider1.SetHelpString(Me.cboColor4, "This is the color that will be associated with the maximum value of the selected P" & _
                "Code.")
        Me.cboColor4.Location = New System.Drawing.Point(157, 111)
        Me.cboColor4.Name = "cboColor4"
        Me.HelpProvider1.SetShowHelp(Me.cboColor4, True)
        Me.cboColor4.Size = New System.Drawing.Size(136, 21)
        Me.cboColor4.Sorted = True
        Me.cboColor4.TabIndex = 9
        '
        'picColor
        '
        Me.picColor.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.picColor.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.HelpProvider1.SetHelpString(Me.picColor, "This is a miniature legend, illustrating how the settings on the form will affect " & _
                "coloration of your data layer.")
        Me.picColor.Location = New System.Drawing.Point(299, 3)
        Me.picColor.Name = "picColor"
        Me.TableLayoutPanel2.SetRowSpan(Me.picColor, 5)
        Me.HelpProvider1.SetShowHelp(Me.picColor, True)
        Me.picColor.Size = New System.Drawing.Size(34, 129)
        Me.picColor.TabIndex = 2
        Me.picColor.TabStop = False
        '
        'Label1
        '
        Me.Label1.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(3, 191)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(87, 13)
        Me.Label1.TabIndex = 13
        Me.Label1.Text = "Threshold &Value:"
        '
        'txtThreshold
        '
        Me.txtThreshold.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel2.SetColumnSpan(Me.txtThreshold, 2)
        Me.HelpProvider1.SetHelpString(Me.txtThreshold, resources.GetString("txtThreshold.HelpString"))
        Me.txtThreshold.Location = New System.Drawing.Point(157, 188)
        Me.txtThreshold.Name = "txtThreshold"
        Me.HelpProvider1.SetShowHelp(Me.txtThreshold, True)
        Me.txtThreshold.Size = New System.Drawing.Size(176, 20)
        Me.txtThreshold.TabIndex = 14
        '
        'Label2
        '
        Me.Label2.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(3, 165)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(108, 13)
        Me.Label2.TabIndex = 11
        Me.Label2.Text = "&Threshold Treatment:"
        '
        'cboThreshold
        '
        Me.cboThreshold.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel2.SetColumnSpan(Me.cboThreshold, 2)
        Me.cboThreshold.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboThreshold.FormattingEnabled = True
        Me.HelpProvider1.SetHelpString(Me.cboThreshold, "You can choose to specify a threshold so that colors are assigned to only values a" & _
                "bove or below a specified threshold value.")
        Me.cboThreshold.Items.AddRange(New Object() {"Not Used", "Values above are colored", "Values below are colored"})
        Me.cboThreshold.Location = New System.Drawing.Point(157, 161)
        Me.cboThreshold.Name = "cboThreshold"
        Me.HelpProvider1.SetShowHelp(Me.cboThreshold, True)
        Me.cboThreshold.Size = New System.Drawing.Size(176, 21)
        Me.cboThreshold.TabIndex = 12
        '
        'Label3
        '
        Me.Label3.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(3, 34)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(99, 13)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "Color &1 (Min Value):"
        '
        'Label4
        '
        Me.Label4.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(3, 61)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(43, 13)
        Me.Label4.TabIndex = 4
        Me.Label4.Text = "Color &2:"
        '
        'Label5
        '
        Me.Label5.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(3, 88)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(43, 13)
        Me.Label5.TabIndex = 6
        Me.Label5.Text = "Color &3:"
        '
        'Label6
        '
        Me.Label6.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(3, 115)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(102, 13)
        Me.Label6.TabIndex = 8
        Me.Label6.Text = "Color &4 (Max Value):"
        '
        'chkInvert
        '
        Me.chkInvert.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.chkInvert.AutoSize = True
        Me.TableLayoutPanel2.SetColumnSpan(Me.chkInvert, 3)
        Me.HelpProvider1.SetHelpString(Me.chkInvert, "If this is checked, color 4 will be assigned to the minimum rather than the maximu" & _
                "m value.")
        Me.chkInvert.Location = New System.Drawing.Point(3, 138)
        Me.chkInvert.Name = "chkInvert"
        Me.HelpProvider1.SetShowHelp(Me.chkInvert, True)
        Me.chkInvert.Size = New System.Drawing.Size(305, 17)
        Me.chkInvert.TabIndex = 10
        Me.chkInvert.Text = "&Invert Colors (i.e., minimum value is associated with Color 4)"
        Me.chkInvert.UseVisualStyleBackColor = True
        '
        'Label7
        '
        Me.Label7.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label7.BackColor = System.Drawing.SystemColors.Info
        Me.Label7.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label7.Location = New System.Drawing.Point(13, 13)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(336, 88)
        Me.Label7.TabIndex = 0
        Me.Label7.Text = resources.GetString("Label7.Text")
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label8
        '
        Me.Label8.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(3, 7)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(107, 13)
        Me.Label8.TabIndex = 0
        Me.Label8.Text = "&Non-Threshold Color:"
        '
        'cboColor0
        '
        Me.cboColor0.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboColor0.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cboColor0.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboColor0.FormattingEnabled = True
        Me.HelpProvider1.SetHelpString(Me.cboColor0, "This is the color assigned to shapes that are below (or above) the specified Thres" & _
                "hold Value below, depending on the setting for Threshold Treatment below.")
        Me.cboColor0.Location = New System.Drawing.Point(157, 3)
        Me.cboColor0.Name = "cboColor0"
        Me.HelpProvider1.SetShowHelp(Me.cboColor0, True)
        Me.cboColor0.Size = New System.Drawing.Size(136, 21)
        Me.cboColor0.Sorted = True
        Me.cboColor0.TabIndex = 1
        '
        'frmGISOptions
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(361, 383)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.TableLayoutPanel2)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.HelpButton = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmGISOptions"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Data Display Options"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel2.PerformLayout()
        CType(Me.picColor, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents cboColor1 As WRDB.Controls.ColorPickerCombo
    Friend WithEvents cboColor2 As WRDB.Controls.ColorPickerCombo
    Friend WithEvents cboColor3 As WRDB.Controls.ColorPickerCombo
    Friend WithEvents cboColor4 As WRDB.Controls.ColorPickerCombo
    Friend WithEvents chkInvert As System.Windows.Forms.CheckBox
    Friend WithEvents picColor As System.Windows.Forms.PictureBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtThreshold As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents cboThreshold As System.Windows.Forms.ComboBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents HelpProvider1 As System.Windows.Forms.HelpProvider
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents btnReset As System.Windows.Forms.Button
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents cboColor0 As WRDB.Controls.ColorPickerCombo

End Class
