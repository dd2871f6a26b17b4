<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSelectStaPCode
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSelectStaPCode))
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.chkStation = New System.Windows.Forms.CheckedListBox()
        Me.mnuChkList = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuCheckAll = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuCheckNone = New System.Windows.Forms.ToolStripMenuItem()
        Me.lblStations = New System.Windows.Forms.Label()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.chkParameter = New System.Windows.Forms.CheckedListBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.TableLayoutPanel3 = New System.Windows.Forms.TableLayoutPanel()
        Me.btnStaAll = New System.Windows.Forms.Button()
        Me.btnStaNone = New System.Windows.Forms.Button()
        Me.TableLayoutPanel4 = New System.Windows.Forms.TableLayoutPanel()
        Me.btnParmAll = New System.Windows.Forms.Button()
        Me.btnParmNone = New System.Windows.Forms.Button()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.TableLayoutPanel5 = New System.Windows.Forms.TableLayoutPanel()
        Me.chkYAxisPCode = New System.Windows.Forms.CheckBox()
        Me.txtTitle = New System.Windows.Forms.TextBox()
        Me.chkYAxisName = New System.Windows.Forms.CheckBox()
        Me.chkTitle = New System.Windows.Forms.CheckBox()
        Me.chkStats = New System.Windows.Forms.CheckBox()
        Me.chkPCodeLimits = New System.Windows.Forms.CheckBox()
        Me.chkYAxisUnits = New System.Windows.Forms.CheckBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.chkYMin = New System.Windows.Forms.CheckBox()
        Me.chkYMax = New System.Windows.Forms.CheckBox()
        Me.txtYMin = New System.Windows.Forms.TextBox()
        Me.txtYMax = New System.Windows.Forms.TextBox()
        Me.lblCalibration = New System.Windows.Forms.Label()
        Me.HelpProvider1 = New System.Windows.Forms.HelpProvider()
        Me.TableLayoutPanel6 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cboGraphType = New System.Windows.Forms.ComboBox()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.mnuChkList.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.TableLayoutPanel3.SuspendLayout()
        Me.TableLayoutPanel4.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.TableLayoutPanel5.SuspendLayout()
        Me.TableLayoutPanel6.SuspendLayout()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.BackColor = System.Drawing.Color.Transparent
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.chkStation, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.lblStations, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.TableLayoutPanel2, 0, 6)
        Me.TableLayoutPanel1.Controls.Add(Me.chkParameter, 1, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.Label2, 1, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.TableLayoutPanel3, 0, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.TableLayoutPanel4, 1, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.GroupBox1, 0, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.lblCalibration, 0, 5)
        Me.TableLayoutPanel1.Controls.Add(Me.TableLayoutPanel6, 0, 0)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 7
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 23.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(449, 554)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'chkStation
        '
        Me.chkStation.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkStation.CheckOnClick = True
        Me.chkStation.ContextMenuStrip = Me.mnuChkList
        Me.chkStation.FormattingEnabled = True
        Me.HelpProvider1.SetHelpString(Me.chkStation, "Check the items you want to use to build graphs.")
        Me.chkStation.HorizontalScrollbar = True
        Me.chkStation.IntegralHeight = False
        Me.chkStation.Location = New System.Drawing.Point(3, 69)
        Me.chkStation.Name = "chkStation"
        Me.HelpProvider1.SetShowHelp(Me.chkStation, True)
        Me.chkStation.Size = New System.Drawing.Size(218, 172)
        Me.chkStation.TabIndex = 2
        '
        'mnuChkList
        '
        Me.mnuChkList.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuCheckAll, Me.mnuCheckNone})
        Me.mnuChkList.Name = "ContextMenuStaSim"
        Me.mnuChkList.Size = New System.Drawing.Size(138, 48)
        '
        'mnuCheckAll
        '
        Me.mnuCheckAll.Name = "mnuCheckAll"
        Me.mnuCheckAll.Size = New System.Drawing.Size(137, 22)
        Me.mnuCheckAll.Text = "Select All"
        '
        'mnuCheckNone
        '
        Me.mnuCheckNone.Name = "mnuCheckNone"
        Me.mnuCheckNone.Size = New System.Drawing.Size(137, 22)
        Me.mnuCheckNone.Text = "Select None"
        '
        'lblStations
        '
        Me.lblStations.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.lblStations.AutoSize = True
        Me.lblStations.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Underline)
        Me.lblStations.Location = New System.Drawing.Point(87, 47)
        Me.lblStations.Name = "lblStations"
        Me.lblStations.Size = New System.Drawing.Size(49, 15)
        Me.lblStations.TabIndex = 0
        Me.lblStations.Text = "Stations"
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel2.ColumnCount = 3
        Me.TableLayoutPanel1.SetColumnSpan(Me.TableLayoutPanel2, 2)
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel2.Controls.Add(Me.btnOK, 1, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.btnCancel, 2, 0)
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(3, 511)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 1
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(443, 40)
        Me.TableLayoutPanel2.TabIndex = 8
        '
        'btnOK
        '
        Me.btnOK.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnOK.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.btnOK.Enabled = False
        Me.btnOK.Location = New System.Drawing.Point(260, 6)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(87, 27)
        Me.btnOK.TabIndex = 0
        Me.btnOK.Text = "OK"
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(353, 6)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(87, 27)
        Me.btnCancel.TabIndex = 1
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'chkParameter
        '
        Me.chkParameter.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkParameter.CheckOnClick = True
        Me.chkParameter.ContextMenuStrip = Me.mnuChkList
        Me.chkParameter.FormattingEnabled = True
        Me.HelpProvider1.SetHelpString(Me.chkParameter, "Check the items you want to use to build graphs.")
        Me.chkParameter.HorizontalScrollbar = True
        Me.chkParameter.IntegralHeight = False
        Me.chkParameter.Location = New System.Drawing.Point(227, 69)
        Me.chkParameter.Name = "chkParameter"
        Me.HelpProvider1.SetShowHelp(Me.chkParameter, True)
        Me.chkParameter.Size = New System.Drawing.Size(219, 172)
        Me.chkParameter.TabIndex = 3
        '
        'Label2
        '
        Me.Label2.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Underline)
        Me.Label2.Location = New System.Drawing.Point(303, 47)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(66, 15)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "Parameters"
        '
        'TableLayoutPanel3
        '
        Me.TableLayoutPanel3.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel3.ColumnCount = 2
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel3.Controls.Add(Me.btnStaAll, 0, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.btnStaNone, 1, 0)
        Me.TableLayoutPanel3.Location = New System.Drawing.Point(3, 247)
        Me.TableLayoutPanel3.Name = "TableLayoutPanel3"
        Me.TableLayoutPanel3.RowCount = 1
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel3.Size = New System.Drawing.Size(218, 35)
        Me.TableLayoutPanel3.TabIndex = 4
        '
        'btnStaAll
        '
        Me.btnStaAll.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.HelpProvider1.SetHelpString(Me.btnStaAll, "Check all items in the list above")
        Me.btnStaAll.Location = New System.Drawing.Point(11, 4)
        Me.btnStaAll.Name = "btnStaAll"
        Me.HelpProvider1.SetShowHelp(Me.btnStaAll, True)
        Me.btnStaAll.Size = New System.Drawing.Size(86, 27)
        Me.btnStaAll.TabIndex = 0
        Me.btnStaAll.Text = "Select &All"
        Me.btnStaAll.UseVisualStyleBackColor = True
        '
        'btnStaNone
        '
        Me.btnStaNone.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.HelpProvider1.SetHelpString(Me.btnStaNone, "Uncheck all items in the list above")
        Me.btnStaNone.Location = New System.Drawing.Point(120, 4)
        Me.btnStaNone.Name = "btnStaNone"
        Me.HelpProvider1.SetShowHelp(Me.btnStaNone, True)
        Me.btnStaNone.Size = New System.Drawing.Size(87, 27)
        Me.btnStaNone.TabIndex = 1
        Me.btnStaNone.Text = "Select &None"
        Me.btnStaNone.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel4
        '
        Me.TableLayoutPanel4.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel4.ColumnCount = 2
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel4.Controls.Add(Me.btnParmAll, 0, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.btnParmNone, 1, 0)
        Me.TableLayoutPanel4.Location = New System.Drawing.Point(227, 247)
        Me.TableLayoutPanel4.Name = "TableLayoutPanel4"
        Me.TableLayoutPanel4.RowCount = 1
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel4.Size = New System.Drawing.Size(219, 35)
        Me.TableLayoutPanel4.TabIndex = 5
        '
        'btnParmAll
        '
        Me.btnParmAll.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.HelpProvider1.SetHelpString(Me.btnParmAll, "Check all items in the list above")
        Me.btnParmAll.Location = New System.Drawing.Point(11, 4)
        Me.btnParmAll.Name = "btnParmAll"
        Me.HelpProvider1.SetShowHelp(Me.btnParmAll, True)
        Me.btnParmAll.Size = New System.Drawing.Size(87, 27)
        Me.btnParmAll.TabIndex = 0
        Me.btnParmAll.Text = "Select A&ll"
        Me.btnParmAll.UseVisualStyleBackColor = True
        '
        'btnParmNone
        '
        Me.btnParmNone.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.HelpProvider1.SetHelpString(Me.btnParmNone, "Uncheck all items in the list above")
        Me.btnParmNone.Location = New System.Drawing.Point(120, 4)
        Me.btnParmNone.Name = "btnParmNone"
        Me.HelpProvider1.SetShowHelp(Me.btnParmNone, True)
        Me.btnParmNone.Size = New System.Drawing.Size(87, 27)
        Me.btnParmNone.TabIndex = 1
        Me.btnParmNone.Text = "Select N&one"
        Me.btnParmNone.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.AutoSize = True
        Me.GroupBox1.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.TableLayoutPanel1.SetColumnSpan(Me.GroupBox1, 2)
        Me.GroupBox1.Controls.Add(Me.TableLayoutPanel5)
        Me.GroupBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBox1.Location = New System.Drawing.Point(3, 288)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(443, 184)
        Me.GroupBox1.TabIndex = 6
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Annotation Options"
        '
        'TableLayoutPanel5
        '
        Me.TableLayoutPanel5.AutoSize = True
        Me.TableLayoutPanel5.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.TableLayoutPanel5.ColumnCount = 4
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel5.Controls.Add(Me.chkYAxisPCode, 1, 3)
        Me.TableLayoutPanel5.Controls.Add(Me.txtTitle, 1, 0)
        Me.TableLayoutPanel5.Controls.Add(Me.chkYAxisName, 2, 3)
        Me.TableLayoutPanel5.Controls.Add(Me.chkTitle, 0, 0)
        Me.TableLayoutPanel5.Controls.Add(Me.chkStats, 0, 1)
        Me.TableLayoutPanel5.Controls.Add(Me.chkPCodeLimits, 0, 2)
        Me.TableLayoutPanel5.Controls.Add(Me.chkYAxisUnits, 3, 3)
        Me.TableLayoutPanel5.Controls.Add(Me.Label3, 0, 3)
        Me.TableLayoutPanel5.Controls.Add(Me.chkYMin, 0, 4)
        Me.TableLayoutPanel5.Controls.Add(Me.chkYMax, 0, 5)
        Me.TableLayoutPanel5.Controls.Add(Me.txtYMin, 1, 4)
        Me.TableLayoutPanel5.Controls.Add(Me.txtYMax, 1, 5)
        Me.TableLayoutPanel5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel5.Location = New System.Drawing.Point(3, 19)
        Me.TableLayoutPanel5.Name = "TableLayoutPanel5"
        Me.TableLayoutPanel5.RowCount = 6
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel5.Size = New System.Drawing.Size(437, 162)
        Me.TableLayoutPanel5.TabIndex = 0
        '
        'chkYAxisPCode
        '
        Me.chkYAxisPCode.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.chkYAxisPCode.AutoSize = True
        Me.chkYAxisPCode.Checked = True
        Me.chkYAxisPCode.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkYAxisPCode.Location = New System.Drawing.Point(162, 82)
        Me.chkYAxisPCode.Name = "chkYAxisPCode"
        Me.chkYAxisPCode.Size = New System.Drawing.Size(61, 19)
        Me.chkYAxisPCode.TabIndex = 5
        Me.chkYAxisPCode.Text = "P&Code"
        Me.chkYAxisPCode.UseVisualStyleBackColor = True
        '
        'txtTitle
        '
        Me.txtTitle.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel5.SetColumnSpan(Me.txtTitle, 3)
        Me.txtTitle.Enabled = False
        Me.HelpProvider1.SetHelpString(Me.txtTitle, resources.GetString("txtTitle.HelpString"))
        Me.txtTitle.Location = New System.Drawing.Point(147, 3)
        Me.txtTitle.Name = "txtTitle"
        Me.HelpProvider1.SetShowHelp(Me.txtTitle, True)
        Me.txtTitle.Size = New System.Drawing.Size(287, 23)
        Me.txtTitle.TabIndex = 1
        '
        'chkYAxisName
        '
        Me.chkYAxisName.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.chkYAxisName.AutoSize = True
        Me.chkYAxisName.Checked = True
        Me.chkYAxisName.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkYAxisName.Location = New System.Drawing.Point(260, 82)
        Me.chkYAxisName.Name = "chkYAxisName"
        Me.chkYAxisName.Size = New System.Drawing.Size(58, 19)
        Me.chkYAxisName.TabIndex = 6
        Me.chkYAxisName.Text = "Na&me"
        Me.chkYAxisName.UseVisualStyleBackColor = True
        '
        'chkTitle
        '
        Me.chkTitle.AutoSize = True
        Me.HelpProvider1.SetHelpString(Me.chkTitle, "If checked, all graph titles that are created will be given the title entered to th" & _
        "e right (placeholders can be used).")
        Me.chkTitle.Location = New System.Drawing.Point(3, 3)
        Me.chkTitle.Name = "chkTitle"
        Me.HelpProvider1.SetShowHelp(Me.chkTitle, True)
        Me.chkTitle.Size = New System.Drawing.Size(92, 19)
        Me.chkTitle.TabIndex = 0
        Me.chkTitle.Text = "&Graph Titles:"
        Me.chkTitle.UseVisualStyleBackColor = True
        '
        'chkStats
        '
        Me.chkStats.AutoSize = True
        Me.HelpProvider1.SetHelpString(Me.chkStats, "If checked, summary statistics will be displayed on each graph that is built.")
        Me.chkStats.Location = New System.Drawing.Point(3, 32)
        Me.chkStats.Name = "chkStats"
        Me.HelpProvider1.SetShowHelp(Me.chkStats, True)
        Me.chkStats.Size = New System.Drawing.Size(126, 19)
        Me.chkStats.TabIndex = 2
        Me.chkStats.Text = "&Summary Statistics"
        Me.chkStats.UseVisualStyleBackColor = True
        '
        'chkPCodeLimits
        '
        Me.chkPCodeLimits.AutoSize = True
        Me.HelpProvider1.SetHelpString(Me.chkPCodeLimits, "If checked, parameter code criteria limits will be included on all graphs that are" & _
        " created.")
        Me.chkPCodeLimits.Location = New System.Drawing.Point(3, 57)
        Me.chkPCodeLimits.Name = "chkPCodeLimits"
        Me.HelpProvider1.SetShowHelp(Me.chkPCodeLimits, True)
        Me.chkPCodeLimits.Size = New System.Drawing.Size(96, 19)
        Me.chkPCodeLimits.TabIndex = 3
        Me.chkPCodeLimits.Text = "&PCode Limits"
        Me.chkPCodeLimits.UseVisualStyleBackColor = True
        '
        'chkYAxisUnits
        '
        Me.chkYAxisUnits.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.chkYAxisUnits.AutoSize = True
        Me.chkYAxisUnits.Checked = True
        Me.chkYAxisUnits.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkYAxisUnits.Location = New System.Drawing.Point(361, 82)
        Me.chkYAxisUnits.Name = "chkYAxisUnits"
        Me.chkYAxisUnits.Size = New System.Drawing.Size(53, 19)
        Me.chkYAxisUnits.TabIndex = 7
        Me.chkYAxisUnits.Text = "&Units"
        Me.chkYAxisUnits.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(3, 84)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(98, 15)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "Value Axis &Labels:"
        '
        'chkYMin
        '
        Me.chkYMin.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.chkYMin.AutoSize = True
        Me.HelpProvider1.SetHelpString(Me.chkYMin, "If checked, all y axis minima will be set to the value entered to the right, other" & _
        "wise will be set to Automatic.")
        Me.chkYMin.Location = New System.Drawing.Point(3, 109)
        Me.chkYMin.Name = "chkYMin"
        Me.HelpProvider1.SetShowHelp(Me.chkYMin, True)
        Me.chkYMin.Size = New System.Drawing.Size(137, 19)
        Me.chkYMin.TabIndex = 8
        Me.chkYMin.Text = "Value Axis Mi&nimum:"
        Me.chkYMin.UseVisualStyleBackColor = True
        '
        'chkYMax
        '
        Me.chkYMax.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.chkYMax.AutoSize = True
        Me.HelpProvider1.SetHelpString(Me.chkYMax, "If checked, all y axis maxima will be set to the value entered to the right, other" & _
        "wise will be set to Automatic.")
        Me.chkYMax.Location = New System.Drawing.Point(3, 138)
        Me.chkYMax.Name = "chkYMax"
        Me.HelpProvider1.SetShowHelp(Me.chkYMax, True)
        Me.chkYMax.Size = New System.Drawing.Size(138, 19)
        Me.chkYMax.TabIndex = 10
        Me.chkYMax.Text = "Value Axis Ma&ximum:"
        Me.chkYMax.UseVisualStyleBackColor = True
        '
        'txtYMin
        '
        Me.txtYMin.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel5.SetColumnSpan(Me.txtYMin, 3)
        Me.txtYMin.Enabled = False
        Me.HelpProvider1.SetHelpString(Me.txtYMin, "Enter the minimum value for the y axes.")
        Me.txtYMin.Location = New System.Drawing.Point(147, 107)
        Me.txtYMin.Name = "txtYMin"
        Me.HelpProvider1.SetShowHelp(Me.txtYMin, True)
        Me.txtYMin.Size = New System.Drawing.Size(287, 23)
        Me.txtYMin.TabIndex = 9
        '
        'txtYMax
        '
        Me.txtYMax.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel5.SetColumnSpan(Me.txtYMax, 3)
        Me.txtYMax.Enabled = False
        Me.HelpProvider1.SetHelpString(Me.txtYMax, "Enter the maximum value for the y axes.")
        Me.txtYMax.Location = New System.Drawing.Point(147, 136)
        Me.txtYMax.Name = "txtYMax"
        Me.HelpProvider1.SetShowHelp(Me.txtYMax, True)
        Me.txtYMax.Size = New System.Drawing.Size(287, 23)
        Me.txtYMax.TabIndex = 11
        '
        'lblCalibration
        '
        Me.lblCalibration.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblCalibration.BackColor = System.Drawing.SystemColors.Info
        Me.lblCalibration.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.TableLayoutPanel1.SetColumnSpan(Me.lblCalibration, 2)
        Me.lblCalibration.Location = New System.Drawing.Point(3, 475)
        Me.lblCalibration.Name = "lblCalibration"
        Me.lblCalibration.Size = New System.Drawing.Size(443, 33)
        Me.lblCalibration.TabIndex = 7
        Me.lblCalibration.Text = "Note: multiple stations may be added to tabs based on the series grouping defined" & _
    " for the calibration dataset"
        Me.lblCalibration.Visible = False
        '
        'TableLayoutPanel6
        '
        Me.TableLayoutPanel6.AutoSize = True
        Me.TableLayoutPanel6.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.TableLayoutPanel6.ColumnCount = 2
        Me.TableLayoutPanel1.SetColumnSpan(Me.TableLayoutPanel6, 2)
        Me.TableLayoutPanel6.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel6.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel6.Controls.Add(Me.Label1, 0, 0)
        Me.TableLayoutPanel6.Controls.Add(Me.cboGraphType, 1, 0)
        Me.TableLayoutPanel6.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel6.Location = New System.Drawing.Point(3, 3)
        Me.TableLayoutPanel6.Name = "TableLayoutPanel6"
        Me.TableLayoutPanel6.Padding = New System.Windows.Forms.Padding(5)
        Me.TableLayoutPanel6.RowCount = 1
        Me.TableLayoutPanel6.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel6.Size = New System.Drawing.Size(443, 37)
        Me.TableLayoutPanel6.TabIndex = 9
        '
        'Label1
        '
        Me.Label1.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(8, 11)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(70, 15)
        Me.Label1.TabIndex = 4
        Me.Label1.Text = "Graph T&ype:"
        '
        'cboGraphType
        '
        Me.cboGraphType.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboGraphType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboGraphType.FormattingEnabled = True
        Me.HelpProvider1.SetHelpString(Me.cboGraphType, "Select the type of graphs to build.")
        Me.cboGraphType.Items.AddRange(New Object() {"Time Series", "Longitudinal Profile", "Depth Profile", "Width Profile", "Scatter Plot", "Histogram", "Probability", "Load-Duration"})
        Me.cboGraphType.Location = New System.Drawing.Point(84, 8)
        Me.cboGraphType.Name = "cboGraphType"
        Me.HelpProvider1.SetShowHelp(Me.cboGraphType, True)
        Me.cboGraphType.Size = New System.Drawing.Size(351, 23)
        Me.cboGraphType.TabIndex = 5
        '
        'frmSelectStaPCode
        '
        Me.AcceptButton = Me.btnOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(449, 554)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.HelpButton = True
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(407, 250)
        Me.Name = "frmSelectStaPCode"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Select Stations and Parameters to Build From"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.mnuChkList.ResumeLayout(False)
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel3.ResumeLayout(False)
        Me.TableLayoutPanel4.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.TableLayoutPanel5.ResumeLayout(False)
        Me.TableLayoutPanel5.PerformLayout()
        Me.TableLayoutPanel6.ResumeLayout(False)
        Me.TableLayoutPanel6.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents chkStation As System.Windows.Forms.CheckedListBox
    Friend WithEvents lblStations As System.Windows.Forms.Label
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents chkParameter As System.Windows.Forms.CheckedListBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents mnuChkList As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuCheckAll As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuCheckNone As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TableLayoutPanel3 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents btnStaAll As System.Windows.Forms.Button
    Friend WithEvents btnStaNone As System.Windows.Forms.Button
    Friend WithEvents TableLayoutPanel4 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents btnParmAll As System.Windows.Forms.Button
    Friend WithEvents btnParmNone As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents txtTitle As System.Windows.Forms.TextBox
    Friend WithEvents chkPCodeLimits As System.Windows.Forms.CheckBox
    Friend WithEvents chkStats As System.Windows.Forms.CheckBox
    Friend WithEvents chkTitle As System.Windows.Forms.CheckBox
    Friend WithEvents HelpProvider1 As System.Windows.Forms.HelpProvider
    Friend WithEvents lblCalibration As System.Windows.Forms.Label
    Friend WithEvents TableLayoutPanel5 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents chkYAxisPCode As System.Windows.Forms.CheckBox
    Friend WithEvents chkYAxisName As System.Windows.Forms.CheckBox
    Friend WithEvents chkYAxisUnits As System.Windows.Forms.CheckBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents chkYMin As System.Windows.Forms.CheckBox
    Friend WithEvents chkYMax As System.Windows.Forms.CheckBox
    Friend WithEvents txtYMin As System.Windows.Forms.TextBox
    Friend WithEvents txtYMax As System.Windows.Forms.TextBox
    Friend WithEvents TableLayoutPanel6 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cboGraphType As System.Windows.Forms.ComboBox
End Class
