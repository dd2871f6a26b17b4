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
        Me.btnOK = New System.Windows.Forms.Button
        Me.Cancel_Button = New System.Windows.Forms.Button
        Me.btnReset = New System.Windows.Forms.Button
        Me.tblAutoScheme = New System.Windows.Forms.TableLayoutPanel
        Me.TableLayoutPanel4 = New System.Windows.Forms.TableLayoutPanel
        Me.lblValueCategories = New System.Windows.Forms.Label
        Me.txtValueCategories = New System.Windows.Forms.NumericUpDown
        Me.Label2 = New System.Windows.Forms.Label
        Me.txtFontSize = New System.Windows.Forms.NumericUpDown
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel
        Me.chkThresholdMin = New System.Windows.Forms.CheckBox
        Me.chkThresholdMax = New System.Windows.Forms.CheckBox
        Me.txtThresholdMin = New System.Windows.Forms.TextBox
        Me.txtThresholdMax = New System.Windows.Forms.TextBox
        Me.cboColor1 = New WRDB.Controls.ColorPickerCombo
        Me.cboColor2 = New WRDB.Controls.ColorPickerCombo
        Me.cboColor3 = New WRDB.Controls.ColorPickerCombo
        Me.cboColor4 = New WRDB.Controls.ColorPickerCombo
        Me.lblColor1 = New System.Windows.Forms.Label
        Me.lblColor2 = New System.Windows.Forms.Label
        Me.lblColor3 = New System.Windows.Forms.Label
        Me.lblColor4 = New System.Windows.Forms.Label
        Me.chkInvert = New System.Windows.Forms.CheckBox
        Me.lblColor0 = New System.Windows.Forms.Label
        Me.picColor = New System.Windows.Forms.PictureBox
        Me.cboColor0 = New WRDB.Controls.ColorPickerCombo
        Me.lblColorScheme = New System.Windows.Forms.Label
        Me.cboColorScheme = New System.Windows.Forms.ComboBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.cboScalingOption = New System.Windows.Forms.ComboBox
        Me.lblInfo = New System.Windows.Forms.Label
        Me.HelpProvider1 = New System.Windows.Forms.HelpProvider
        Me.chkOverrideScheme = New System.Windows.Forms.CheckBox
        Me.cboPointColor = New System.Windows.Forms.ComboBox
        Me.cboPointSize = New System.Windows.Forms.ComboBox
        Me.TableLayoutPanel3 = New System.Windows.Forms.TableLayoutPanel
        Me.TableLayoutPanel5 = New System.Windows.Forms.TableLayoutPanel
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.TableLayoutPanel1.SuspendLayout()
        Me.tblAutoScheme.SuspendLayout()
        Me.TableLayoutPanel4.SuspendLayout()
        CType(Me.txtValueCategories, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtFontSize, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TableLayoutPanel2.SuspendLayout()
        CType(Me.picColor, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TableLayoutPanel3.SuspendLayout()
        Me.TableLayoutPanel5.SuspendLayout()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.ColumnCount = 4
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        Me.TableLayoutPanel1.Controls.Add(Me.btnOK, 2, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Cancel_Button, 3, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.btnReset, 0, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(3, 565)
        Me.TableLayoutPanel1.Margin = New System.Windows.Forms.Padding(3, 12, 3, 3)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(525, 33)
        Me.TableLayoutPanel1.TabIndex = 6
        '
        'btnOK
        '
        Me.btnOK.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnOK.Location = New System.Drawing.Point(361, 3)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(77, 27)
        Me.btnOK.TabIndex = 1
        Me.btnOK.Text = "OK"
        '
        'Cancel_Button
        '
        Me.Cancel_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.Location = New System.Drawing.Point(444, 3)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(78, 27)
        Me.Cancel_Button.TabIndex = 2
        Me.Cancel_Button.Text = "Cancel"
        '
        'btnReset
        '
        Me.btnReset.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnReset.Location = New System.Drawing.Point(3, 3)
        Me.btnReset.Name = "btnReset"
        Me.btnReset.Size = New System.Drawing.Size(77, 27)
        Me.btnReset.TabIndex = 0
        Me.btnReset.Text = "&Reset"
        '
        'tblAutoScheme
        '
        Me.tblAutoScheme.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tblAutoScheme.AutoSize = True
        Me.tblAutoScheme.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tblAutoScheme.ColumnCount = 3
        Me.tblAutoScheme.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        Me.tblAutoScheme.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tblAutoScheme.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 50.0!))
        Me.tblAutoScheme.Controls.Add(Me.TableLayoutPanel4, 0, 8)
        Me.tblAutoScheme.Controls.Add(Me.TableLayoutPanel2, 0, 7)
        Me.tblAutoScheme.Controls.Add(Me.cboColor1, 1, 2)
        Me.tblAutoScheme.Controls.Add(Me.cboColor2, 1, 3)
        Me.tblAutoScheme.Controls.Add(Me.cboColor3, 1, 4)
        Me.tblAutoScheme.Controls.Add(Me.cboColor4, 1, 5)
        Me.tblAutoScheme.Controls.Add(Me.lblColor1, 0, 2)
        Me.tblAutoScheme.Controls.Add(Me.lblColor2, 0, 3)
        Me.tblAutoScheme.Controls.Add(Me.lblColor3, 0, 4)
        Me.tblAutoScheme.Controls.Add(Me.lblColor4, 0, 5)
        Me.tblAutoScheme.Controls.Add(Me.chkInvert, 0, 6)
        Me.tblAutoScheme.Controls.Add(Me.lblColor0, 0, 1)
        Me.tblAutoScheme.Controls.Add(Me.picColor, 2, 1)
        Me.tblAutoScheme.Controls.Add(Me.cboColor0, 1, 1)
        Me.tblAutoScheme.Controls.Add(Me.lblColorScheme, 0, 0)
        Me.tblAutoScheme.Controls.Add(Me.cboColorScheme, 1, 0)
        Me.tblAutoScheme.Controls.Add(Me.Label1, 0, 9)
        Me.tblAutoScheme.Controls.Add(Me.cboScalingOption, 1, 9)
        Me.tblAutoScheme.GrowStyle = System.Windows.Forms.TableLayoutPanelGrowStyle.FixedSize
        Me.tblAutoScheme.Location = New System.Drawing.Point(3, 210)
        Me.tblAutoScheme.Name = "tblAutoScheme"
        Me.tblAutoScheme.RowCount = 10
        Me.tblAutoScheme.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.tblAutoScheme.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.tblAutoScheme.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.tblAutoScheme.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.tblAutoScheme.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.tblAutoScheme.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.tblAutoScheme.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.tblAutoScheme.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.tblAutoScheme.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.tblAutoScheme.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.tblAutoScheme.Size = New System.Drawing.Size(525, 305)
        Me.tblAutoScheme.TabIndex = 4
        '
        'TableLayoutPanel4
        '
        Me.TableLayoutPanel4.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel4.AutoSize = True
        Me.TableLayoutPanel4.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.TableLayoutPanel4.ColumnCount = 4
        Me.tblAutoScheme.SetColumnSpan(Me.TableLayoutPanel4, 3)
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel4.Controls.Add(Me.lblValueCategories, 0, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.txtValueCategories, 1, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.Label2, 2, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.txtFontSize, 3, 0)
        Me.TableLayoutPanel4.Location = New System.Drawing.Point(3, 244)
        Me.TableLayoutPanel4.Name = "TableLayoutPanel4"
        Me.TableLayoutPanel4.RowCount = 1
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.TableLayoutPanel4.Size = New System.Drawing.Size(519, 29)
        Me.TableLayoutPanel4.TabIndex = 14
        '
        'lblValueCategories
        '
        Me.lblValueCategories.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblValueCategories.AutoSize = True
        Me.lblValueCategories.Location = New System.Drawing.Point(3, 7)
        Me.lblValueCategories.Name = "lblValueCategories"
        Me.lblValueCategories.Size = New System.Drawing.Size(158, 15)
        Me.lblValueCategories.TabIndex = 0
        Me.lblValueCategories.Text = "Number of Value &Categories:"
        '
        'txtValueCategories
        '
        Me.txtValueCategories.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.HelpProvider1.SetHelpString(Me.txtValueCategories, resources.GetString("txtValueCategories.HelpString"))
        Me.txtValueCategories.Location = New System.Drawing.Point(167, 3)
        Me.txtValueCategories.Maximum = New Decimal(New Integer() {500, 0, 0, 0})
        Me.txtValueCategories.Minimum = New Decimal(New Integer() {3, 0, 0, 0})
        Me.txtValueCategories.Name = "txtValueCategories"
        Me.HelpProvider1.SetShowHelp(Me.txtValueCategories, True)
        Me.txtValueCategories.Size = New System.Drawing.Size(57, 23)
        Me.txtValueCategories.TabIndex = 1
        Me.txtValueCategories.Value = New Decimal(New Integer() {3, 0, 0, 0})
        '
        'Label2
        '
        Me.Label2.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(262, 7)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(158, 15)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "On-Screen Legend &Font Size:"
        '
        'txtFontSize
        '
        Me.txtFontSize.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.HelpProvider1.SetHelpString(Me.txtFontSize, "This controls the font size of the on-screen legend")
        Me.txtFontSize.Location = New System.Drawing.Point(426, 3)
        Me.txtFontSize.Maximum = New Decimal(New Integer() {24, 0, 0, 0})
        Me.txtFontSize.Minimum = New Decimal(New Integer() {3, 0, 0, 0})
        Me.txtFontSize.Name = "txtFontSize"
        Me.HelpProvider1.SetShowHelp(Me.txtFontSize, True)
        Me.txtFontSize.Size = New System.Drawing.Size(57, 23)
        Me.txtFontSize.TabIndex = 3
        Me.txtFontSize.Value = New Decimal(New Integer() {8, 0, 0, 0})
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel2.AutoSize = True
        Me.TableLayoutPanel2.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.TableLayoutPanel2.ColumnCount = 4
        Me.tblAutoScheme.SetColumnSpan(Me.TableLayoutPanel2, 3)
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel2.Controls.Add(Me.chkThresholdMin, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.chkThresholdMax, 2, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.txtThresholdMin, 1, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.txtThresholdMax, 3, 0)
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(3, 207)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 1
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(519, 31)
        Me.TableLayoutPanel2.TabIndex = 13
        '
        'chkThresholdMin
        '
        Me.chkThresholdMin.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.chkThresholdMin.AutoSize = True
        Me.chkThresholdMin.Checked = True
        Me.chkThresholdMin.CheckState = System.Windows.Forms.CheckState.Checked
        Me.HelpProvider1.SetHelpString(Me.chkThresholdMin, "If checked, only shapes with values above the entered minimum threshold value wil" & _
                "l be colored; all others will be assigned the Non-Threshold Color.")
        Me.chkThresholdMin.Location = New System.Drawing.Point(7, 6)
        Me.chkThresholdMin.Margin = New System.Windows.Forms.Padding(7, 6, 3, 6)
        Me.chkThresholdMin.Name = "chkThresholdMin"
        Me.HelpProvider1.SetShowHelp(Me.chkThresholdMin, True)
        Me.chkThresholdMin.Size = New System.Drawing.Size(137, 19)
        Me.chkThresholdMin.TabIndex = 0
        Me.chkThresholdMin.Text = "Mi&nimum Threshold:"
        Me.chkThresholdMin.UseVisualStyleBackColor = True
        '
        'chkThresholdMax
        '
        Me.chkThresholdMax.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.chkThresholdMax.AutoSize = True
        Me.chkThresholdMax.Checked = True
        Me.chkThresholdMax.CheckState = System.Windows.Forms.CheckState.Checked
        Me.HelpProvider1.SetHelpString(Me.chkThresholdMax, "If checked, only shapes with values below the entered maximum threshold value wil" & _
                "l be colored; all others will be assigned the Non-Threshold Color.")
        Me.chkThresholdMax.Location = New System.Drawing.Point(265, 6)
        Me.chkThresholdMax.Margin = New System.Windows.Forms.Padding(7, 6, 3, 6)
        Me.chkThresholdMax.Name = "chkThresholdMax"
        Me.HelpProvider1.SetShowHelp(Me.chkThresholdMax, True)
        Me.chkThresholdMax.Size = New System.Drawing.Size(139, 19)
        Me.chkThresholdMax.TabIndex = 2
        Me.chkThresholdMax.Text = "Ma&ximum Threshold:"
        Me.chkThresholdMax.UseVisualStyleBackColor = True
        '
        'txtThresholdMin
        '
        Me.txtThresholdMin.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.HelpProvider1.SetHelpString(Me.txtThresholdMin, resources.GetString("txtThresholdMin.HelpString"))
        Me.txtThresholdMin.Location = New System.Drawing.Point(150, 4)
        Me.txtThresholdMin.Name = "txtThresholdMin"
        Me.HelpProvider1.SetShowHelp(Me.txtThresholdMin, True)
        Me.txtThresholdMin.Size = New System.Drawing.Size(105, 23)
        Me.txtThresholdMin.TabIndex = 1
        '
        'txtThresholdMax
        '
        Me.txtThresholdMax.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.HelpProvider1.SetHelpString(Me.txtThresholdMax, resources.GetString("txtThresholdMax.HelpString"))
        Me.txtThresholdMax.Location = New System.Drawing.Point(410, 4)
        Me.txtThresholdMax.Name = "txtThresholdMax"
        Me.HelpProvider1.SetShowHelp(Me.txtThresholdMax, True)
        Me.txtThresholdMax.Size = New System.Drawing.Size(106, 23)
        Me.txtThresholdMax.TabIndex = 3
        '
        'cboColor1
        '
        Me.cboColor1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboColor1.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cboColor1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboColor1.FormattingEnabled = True
        Me.HelpProvider1.SetHelpString(Me.cboColor1, "This is the color that will be associated with the minimum value of the selected " & _
                "PCode.")
        Me.cboColor1.Location = New System.Drawing.Point(143, 62)
        Me.cboColor1.Name = "cboColor1"
        Me.HelpProvider1.SetShowHelp(Me.cboColor1, True)
        Me.cboColor1.Size = New System.Drawing.Size(329, 24)
        Me.cboColor1.TabIndex = 5
        '
        'cboColor2
        '
        Me.cboColor2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboColor2.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cboColor2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboColor2.FormattingEnabled = True
        Me.HelpProvider1.SetHelpString(Me.cboColor2, "This is the color that will be associated with values at 1/3 the difference of th" & _
                "e maximum and minimum values of the selected PCode.")
        Me.cboColor2.Location = New System.Drawing.Point(143, 92)
        Me.cboColor2.Name = "cboColor2"
        Me.HelpProvider1.SetShowHelp(Me.cboColor2, True)
        Me.cboColor2.Size = New System.Drawing.Size(329, 24)
        Me.cboColor2.TabIndex = 7
        '
        'cboColor3
        '
        Me.cboColor3.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboColor3.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cboColor3.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboColor3.FormattingEnabled = True
        Me.HelpProvider1.SetHelpString(Me.cboColor3, "This is the color that will be associated with values at 2/3 the difference of th" & _
                "e maximum and minimum values of the selected PCode.")
        Me.cboColor3.Location = New System.Drawing.Point(143, 122)
        Me.cboColor3.Name = "cboColor3"
        Me.HelpProvider1.SetShowHelp(Me.cboColor3, True)
        Me.cboColor3.Size = New System.Drawing.Size(329, 24)
        Me.cboColor3.TabIndex = 9
        '
        'cboColor4
        '
        Me.cboColor4.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboColor4.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cboColor4.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboColor4.FormattingEnabled = True
        Me.HelpProvider1.SetHelpString(Me.cboColor4, "This is the color that will be associated with the maximum value of the selected " & _
                "PCode.")
        Me.cboColor4.Location = New System.Drawing.Point(143, 152)
        Me.cboColor4.Name = "cboColor4"
        Me.HelpProvider1.SetShowHelp(Me.cboColor4, True)
        Me.cboColor4.Size = New System.Drawing.Size(329, 24)
        Me.cboColor4.TabIndex = 11
        '
        'lblColor1
        '
        Me.lblColor1.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblColor1.AutoSize = True
        Me.lblColor1.Location = New System.Drawing.Point(3, 66)
        Me.lblColor1.Name = "lblColor1"
        Me.lblColor1.Size = New System.Drawing.Size(111, 15)
        Me.lblColor1.TabIndex = 4
        Me.lblColor1.Text = "Color &1 (Min Value):"
        '
        'lblColor2
        '
        Me.lblColor2.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblColor2.AutoSize = True
        Me.lblColor2.Location = New System.Drawing.Point(3, 96)
        Me.lblColor2.Name = "lblColor2"
        Me.lblColor2.Size = New System.Drawing.Size(48, 15)
        Me.lblColor2.TabIndex = 6
        Me.lblColor2.Text = "Color &2:"
        '
        'lblColor3
        '
        Me.lblColor3.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblColor3.AutoSize = True
        Me.lblColor3.Location = New System.Drawing.Point(3, 126)
        Me.lblColor3.Name = "lblColor3"
        Me.lblColor3.Size = New System.Drawing.Size(48, 15)
        Me.lblColor3.TabIndex = 8
        Me.lblColor3.Text = "Color &3:"
        '
        'lblColor4
        '
        Me.lblColor4.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblColor4.AutoSize = True
        Me.lblColor4.Location = New System.Drawing.Point(3, 156)
        Me.lblColor4.Name = "lblColor4"
        Me.lblColor4.Size = New System.Drawing.Size(113, 15)
        Me.lblColor4.TabIndex = 10
        Me.lblColor4.Text = "Color &4 (Max Value):"
        '
        'chkInvert
        '
        Me.chkInvert.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.chkInvert.AutoSize = True
        Me.tblAutoScheme.SetColumnSpan(Me.chkInvert, 3)
        Me.HelpProvider1.SetHelpString(Me.chkInvert, "If this is checked, color 4 will be assigned to the minimum rather than the maxim" & _
                "um value.")
        Me.chkInvert.Location = New System.Drawing.Point(7, 182)
        Me.chkInvert.Margin = New System.Windows.Forms.Padding(7, 3, 3, 3)
        Me.chkInvert.Name = "chkInvert"
        Me.HelpProvider1.SetShowHelp(Me.chkInvert, True)
        Me.chkInvert.Size = New System.Drawing.Size(345, 19)
        Me.chkInvert.TabIndex = 12
        Me.chkInvert.Text = "&Invert Colors (i.e., minimum value is associated with Color 4)"
        Me.chkInvert.UseVisualStyleBackColor = True
        '
        'lblColor0
        '
        Me.lblColor0.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblColor0.AutoSize = True
        Me.lblColor0.Location = New System.Drawing.Point(3, 36)
        Me.lblColor0.Name = "lblColor0"
        Me.lblColor0.Size = New System.Drawing.Size(122, 15)
        Me.lblColor0.TabIndex = 2
        Me.lblColor0.Text = "&Non-Threshold Color:"
        '
        'picColor
        '
        Me.picColor.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.picColor.Dock = System.Windows.Forms.DockStyle.Fill
        Me.HelpProvider1.SetHelpString(Me.picColor, "This is a miniature legend, illustrating how the settings on the form will affect" & _
                " coloration of your data layer.")
        Me.picColor.Location = New System.Drawing.Point(478, 32)
        Me.picColor.Margin = New System.Windows.Forms.Padding(3, 3, 3, 10)
        Me.picColor.Name = "picColor"
        Me.tblAutoScheme.SetRowSpan(Me.picColor, 5)
        Me.HelpProvider1.SetShowHelp(Me.picColor, True)
        Me.picColor.Size = New System.Drawing.Size(44, 137)
        Me.picColor.TabIndex = 2
        Me.picColor.TabStop = False
        '
        'cboColor0
        '
        Me.cboColor0.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboColor0.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cboColor0.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboColor0.FormattingEnabled = True
        Me.HelpProvider1.SetHelpString(Me.cboColor0, "This is the color assigned to shapes that are below (or above) the specified Thre" & _
                "shold Value below, depending on the setting for Threshold Treatment below.")
        Me.cboColor0.Location = New System.Drawing.Point(143, 32)
        Me.cboColor0.Name = "cboColor0"
        Me.HelpProvider1.SetShowHelp(Me.cboColor0, True)
        Me.cboColor0.Size = New System.Drawing.Size(329, 24)
        Me.cboColor0.TabIndex = 3
        '
        'lblColorScheme
        '
        Me.lblColorScheme.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblColorScheme.AutoSize = True
        Me.lblColorScheme.Location = New System.Drawing.Point(3, 7)
        Me.lblColorScheme.Name = "lblColorScheme"
        Me.lblColorScheme.Size = New System.Drawing.Size(134, 15)
        Me.lblColorScheme.TabIndex = 0
        Me.lblColorScheme.Text = "&Standard Color Scheme:"
        '
        'cboColorScheme
        '
        Me.cboColorScheme.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tblAutoScheme.SetColumnSpan(Me.cboColorScheme, 2)
        Me.cboColorScheme.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboColorScheme.FormattingEnabled = True
        Me.cboColorScheme.Location = New System.Drawing.Point(143, 3)
        Me.cboColorScheme.Name = "cboColorScheme"
        Me.cboColorScheme.Size = New System.Drawing.Size(379, 23)
        Me.cboColorScheme.TabIndex = 1
        '
        'Label1
        '
        Me.Label1.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(3, 283)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(88, 15)
        Me.Label1.TabIndex = 15
        Me.Label1.Text = "Scaling &Option:"
        '
        'cboScalingOption
        '
        Me.cboScalingOption.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tblAutoScheme.SetColumnSpan(Me.cboScalingOption, 2)
        Me.cboScalingOption.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboScalingOption.FormattingEnabled = True
        Me.HelpProvider1.SetHelpString(Me.cboScalingOption, resources.GetString("cboScalingOption.HelpString"))
        Me.cboScalingOption.Location = New System.Drawing.Point(143, 279)
        Me.cboScalingOption.Name = "cboScalingOption"
        Me.HelpProvider1.SetShowHelp(Me.cboScalingOption, True)
        Me.cboScalingOption.Size = New System.Drawing.Size(379, 23)
        Me.cboScalingOption.TabIndex = 16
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
        Me.lblInfo.Size = New System.Drawing.Size(525, 124)
        Me.lblInfo.TabIndex = 0
        Me.lblInfo.Text = resources.GetString("lblInfo.Text")
        Me.lblInfo.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'chkOverrideScheme
        '
        Me.chkOverrideScheme.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkOverrideScheme.AutoSize = True
        Me.HelpProvider1.SetHelpString(Me.chkOverrideScheme, "When checked, the automatic coloring scheme defined above is ignored and the manu" & _
                "al scheme defined on Layers | Coloring Scheme is used.")
        Me.chkOverrideScheme.Location = New System.Drawing.Point(3, 521)
        Me.chkOverrideScheme.Name = "chkOverrideScheme"
        Me.chkOverrideScheme.Padding = New System.Windows.Forms.Padding(0, 5, 0, 5)
        Me.HelpProvider1.SetShowHelp(Me.chkOverrideScheme, True)
        Me.chkOverrideScheme.Size = New System.Drawing.Size(525, 29)
        Me.chkOverrideScheme.TabIndex = 5
        Me.chkOverrideScheme.Text = "O&verride with manual layer coloring scheme defined on Layers | Coloring Scheme"
        Me.chkOverrideScheme.UseVisualStyleBackColor = True
        '
        'cboPointColor
        '
        Me.cboPointColor.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboPointColor.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboPointColor.FormattingEnabled = True
        Me.HelpProvider1.SetHelpString(Me.cboPointColor, "Select the color to fill the thematic points. This overrides the Project preferen" & _
                "ce setting.")
        Me.cboPointColor.Location = New System.Drawing.Point(79, 3)
        Me.cboPointColor.Name = "cboPointColor"
        Me.HelpProvider1.SetShowHelp(Me.cboPointColor, True)
        Me.cboPointColor.Size = New System.Drawing.Size(185, 23)
        Me.cboPointColor.TabIndex = 1
        '
        'cboPointSize
        '
        Me.cboPointSize.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboPointSize.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboPointSize.FormattingEnabled = True
        Me.HelpProvider1.SetHelpString(Me.cboPointSize, "Select the size of the thematic points. This overrides the Project preference set" & _
                "ting.")
        Me.cboPointSize.Location = New System.Drawing.Point(337, 3)
        Me.cboPointSize.Name = "cboPointSize"
        Me.HelpProvider1.SetShowHelp(Me.cboPointSize, True)
        Me.cboPointSize.Size = New System.Drawing.Size(185, 23)
        Me.cboPointSize.TabIndex = 3
        '
        'TableLayoutPanel3
        '
        Me.TableLayoutPanel3.AutoSize = True
        Me.TableLayoutPanel3.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.TableLayoutPanel3.ColumnCount = 1
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        Me.TableLayoutPanel3.Controls.Add(Me.TableLayoutPanel5, 0, 2)
        Me.TableLayoutPanel3.Controls.Add(Me.lblInfo, 0, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.tblAutoScheme, 0, 4)
        Me.TableLayoutPanel3.Controls.Add(Me.TableLayoutPanel1, 0, 6)
        Me.TableLayoutPanel3.Controls.Add(Me.chkOverrideScheme, 0, 5)
        Me.TableLayoutPanel3.Controls.Add(Me.Label3, 0, 1)
        Me.TableLayoutPanel3.Controls.Add(Me.Label4, 0, 3)
        Me.TableLayoutPanel3.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel3.Name = "TableLayoutPanel3"
        Me.TableLayoutPanel3.RowCount = 7
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.TableLayoutPanel3.Size = New System.Drawing.Size(531, 601)
        Me.TableLayoutPanel3.TabIndex = 0
        '
        'TableLayoutPanel5
        '
        Me.TableLayoutPanel5.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel5.AutoSize = True
        Me.TableLayoutPanel5.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.TableLayoutPanel5.ColumnCount = 4
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel5.Controls.Add(Me.Label5, 0, 0)
        Me.TableLayoutPanel5.Controls.Add(Me.cboPointColor, 1, 0)
        Me.TableLayoutPanel5.Controls.Add(Me.Label6, 2, 0)
        Me.TableLayoutPanel5.Controls.Add(Me.cboPointSize, 3, 0)
        Me.TableLayoutPanel5.Location = New System.Drawing.Point(3, 152)
        Me.TableLayoutPanel5.Name = "TableLayoutPanel5"
        Me.TableLayoutPanel5.RowCount = 1
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.TableLayoutPanel5.Size = New System.Drawing.Size(525, 27)
        Me.TableLayoutPanel5.TabIndex = 2
        '
        'Label5
        '
        Me.Label5.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(3, 6)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(70, 15)
        Me.Label5.TabIndex = 0
        Me.Label5.Text = "&Point Color:"
        '
        'Label6
        '
        Me.Label6.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(270, 6)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(61, 15)
        Me.Label6.TabIndex = 2
        Me.Label6.Text = "Point Si&ze:"
        '
        'Label3
        '
        Me.Label3.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Segoe UI", 9.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.SystemColors.MenuHighlight
        Me.Label3.Location = New System.Drawing.Point(225, 124)
        Me.Label3.Name = "Label3"
        Me.Label3.Padding = New System.Windows.Forms.Padding(5)
        Me.Label3.Size = New System.Drawing.Size(80, 25)
        Me.Label3.TabIndex = 1
        Me.Label3.Text = "Data Points"
        '
        'Label4
        '
        Me.Label4.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Segoe UI", 9.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.SystemColors.MenuHighlight
        Me.Label4.Location = New System.Drawing.Point(230, 182)
        Me.Label4.Name = "Label4"
        Me.Label4.Padding = New System.Windows.Forms.Padding(5)
        Me.Label4.Size = New System.Drawing.Size(70, 25)
        Me.Label4.TabIndex = 3
        Me.Label4.Text = "Data Grid"
        '
        'frmGISOptions
        '
        Me.AcceptButton = Me.btnOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSize = True
        Me.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(533, 615)
        Me.Controls.Add(Me.TableLayoutPanel3)
        Me.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.HelpButton = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmGISOptions"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Data Display Options"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.tblAutoScheme.ResumeLayout(False)
        Me.tblAutoScheme.PerformLayout()
        Me.TableLayoutPanel4.ResumeLayout(False)
        Me.TableLayoutPanel4.PerformLayout()
        CType(Me.txtValueCategories, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtFontSize, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel2.PerformLayout()
        CType(Me.picColor, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TableLayoutPanel3.ResumeLayout(False)
        Me.TableLayoutPanel3.PerformLayout()
        Me.TableLayoutPanel5.ResumeLayout(False)
        Me.TableLayoutPanel5.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents tblAutoScheme As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents cboColor1 As WRDB.Controls.ColorPickerCombo
    Friend WithEvents cboColor2 As WRDB.Controls.ColorPickerCombo
    Friend WithEvents cboColor3 As WRDB.Controls.ColorPickerCombo
    Friend WithEvents cboColor4 As WRDB.Controls.ColorPickerCombo
    Friend WithEvents chkInvert As System.Windows.Forms.CheckBox
    Friend WithEvents picColor As System.Windows.Forms.PictureBox
    Friend WithEvents txtThresholdMin As System.Windows.Forms.TextBox
    Friend WithEvents lblColor1 As System.Windows.Forms.Label
    Friend WithEvents lblColor2 As System.Windows.Forms.Label
    Friend WithEvents lblColor3 As System.Windows.Forms.Label
    Friend WithEvents lblColor4 As System.Windows.Forms.Label
    Friend WithEvents HelpProvider1 As System.Windows.Forms.HelpProvider
    Friend WithEvents lblInfo As System.Windows.Forms.Label
    Friend WithEvents btnReset As System.Windows.Forms.Button
    Friend WithEvents lblColor0 As System.Windows.Forms.Label
    Friend WithEvents cboColor0 As WRDB.Controls.ColorPickerCombo
    Friend WithEvents lblColorScheme As System.Windows.Forms.Label
    Friend WithEvents cboColorScheme As System.Windows.Forms.ComboBox
    Friend WithEvents txtThresholdMax As System.Windows.Forms.TextBox
    Friend WithEvents chkThresholdMax As System.Windows.Forms.CheckBox
    Friend WithEvents chkThresholdMin As System.Windows.Forms.CheckBox
    Friend WithEvents lblValueCategories As System.Windows.Forms.Label
    Friend WithEvents txtValueCategories As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cboScalingOption As System.Windows.Forms.ComboBox
    Friend WithEvents TableLayoutPanel3 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents chkOverrideScheme As System.Windows.Forms.CheckBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtFontSize As System.Windows.Forms.NumericUpDown
    Friend WithEvents TableLayoutPanel4 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TableLayoutPanel5 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents cboPointColor As System.Windows.Forms.ComboBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents cboPointSize As System.Windows.Forms.ComboBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
End Class
