Partial Class frmCalibration
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmCalibration))
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.lstStationsAgg = New System.Windows.Forms.ListBox()
        Me.mnuStaList = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuNewSta = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuNewStaChecked = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuDeleteSta = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuDeleteStaAll = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuRenameSta = New System.Windows.Forms.ToolStripMenuItem()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.lstParmsAgg = New System.Windows.Forms.ListBox()
        Me.mnuParmList = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuNewParm = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuNewParmAll = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuAssignParm = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuDeleteParm = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuDeleteParmAll = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuRenameParm = New System.Windows.Forms.ToolStripMenuItem()
        Me.TableLayoutPanel4 = New System.Windows.Forms.TableLayoutPanel()
        Me.LabelLength = New System.Windows.Forms.Label()
        Me.txtLength = New System.Windows.Forms.TextBox()
        Me.TableLayoutPanel5 = New System.Windows.Forms.TableLayoutPanel()
        Me.btnDeleteBranch = New System.Windows.Forms.Button()
        Me.btnNewBranch = New System.Windows.Forms.Button()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.cboBranch = New System.Windows.Forms.ComboBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.tabMain = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.tblMeas = New System.Windows.Forms.TableLayoutPanel()
        Me.cboTableMeas = New System.Windows.Forms.ComboBox()
        Me.lblStaMeas = New System.Windows.Forms.Label()
        Me.lblParmMeas = New System.Windows.Forms.Label()
        Me.chkStationsMeas = New System.Windows.Forms.CheckedListBox()
        Me.mnuChkList = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuCheckAll = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuCheckNone = New System.Windows.Forms.ToolStripMenuItem()
        Me.chkParmsMeas = New System.Windows.Forms.CheckedListBox()
        Me.grpDepth = New System.Windows.Forms.GroupBox()
        Me.TableLayoutPanel7 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.txtMinDepth = New System.Windows.Forms.TextBox()
        Me.txtMaxDepth = New System.Windows.Forms.TextBox()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.tblSim = New System.Windows.Forms.TableLayoutPanel()
        Me.tblSimGeneral = New System.Windows.Forms.TableLayoutPanel()
        Me.tblVariables = New System.Windows.Forms.TableLayoutPanel()
        Me.btnVariables = New System.Windows.Forms.Button()
        Me.txtVariables = New System.Windows.Forms.TextBox()
        Me.tblSegments = New System.Windows.Forms.TableLayoutPanel()
        Me.btnSegments = New System.Windows.Forms.Button()
        Me.txtSegments = New System.Windows.Forms.TextBox()
        Me.lblStaSim = New System.Windows.Forms.Label()
        Me.chkParmsSim = New System.Windows.Forms.CheckedListBox()
        Me.chkStationsSim = New System.Windows.Forms.CheckedListBox()
        Me.lblParmSim = New System.Windows.Forms.Label()
        Me.cboTableSim = New System.Windows.Forms.ComboBox()
        Me.tabSim = New WRDB.Controls.TabControl()
        Me.tpEFDC = New System.Windows.Forms.TabPage()
        Me.tblSimEFDC = New System.Windows.Forms.TableLayoutPanel()
        Me.chkEFDCParms = New System.Windows.Forms.CheckedListBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.lblEFDCNum = New System.Windows.Forms.Label()
        Me.TableLayoutPanel11 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.cboEFDCWeightingParm = New System.Windows.Forms.ComboBox()
        Me.TableLayoutPanel10 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.cboEFDCMinI = New System.Windows.Forms.ComboBox()
        Me.chkEFDCDepth = New System.Windows.Forms.CheckedListBox()
        Me.cboEFDCMinJ = New System.Windows.Forms.ComboBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.cboEFDCMaxJ = New System.Windows.Forms.ComboBox()
        Me.cboEFDCMaxI = New System.Windows.Forms.ComboBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.tpTools = New System.Windows.Forms.TabPage()
        Me.TableLayoutPanel13 = New System.Windows.Forms.TableLayoutPanel()
        Me.dgEFDC = New System.Windows.Forms.DataGridView()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.TableLayoutPanel14 = New System.Windows.Forms.TableLayoutPanel()
        Me.lblEfdcIndices = New System.Windows.Forms.Label()
        Me.btnEfdcBuildBranches = New System.Windows.Forms.Button()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.cboEfdcBranchType = New System.Windows.Forms.ComboBox()
        Me.txtEfdcIndices = New System.Windows.Forms.TextBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.txtEfdcParmList = New System.Windows.Forms.TextBox()
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.chkShow3D = New System.Windows.Forms.CheckBox()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.pgFormat = New System.Windows.Forms.PropertyGrid()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.lstSeries = New System.Windows.Forms.ListBox()
        Me.mnuList = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuListAdd = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuListDelete = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuListDeleteAll = New System.Windows.Forms.ToolStripMenuItem()
        Me.btnAddSeries = New System.Windows.Forms.Button()
        Me.btnDeleteSeries = New System.Windows.Forms.Button()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.cboSeriesOrder = New System.Windows.Forms.ComboBox()
        Me.TabPage4 = New System.Windows.Forms.TabPage()
        Me.TableLayoutPanel3 = New System.Windows.Forms.TableLayoutPanel()
        Me.pgGroup = New System.Windows.Forms.PropertyGrid()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.lstGroup = New System.Windows.Forms.ListBox()
        Me.btnAddGroup = New System.Windows.Forms.Button()
        Me.btnDeleteGroup = New System.Windows.Forms.Button()
        Me.lnkBuildGroups = New System.Windows.Forms.LinkLabel()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.TableLayoutPanel6 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.dtMinDate = New System.Windows.Forms.DateTimePicker()
        Me.dtMaxDate = New System.Windows.Forms.DateTimePicker()
        Me.btnStationsAgg = New WRDB.Controls.SplitButton()
        Me.btnParmsAgg = New WRDB.Controls.SplitButton()
        Me.lnkBuildMeas = New System.Windows.Forms.LinkLabel()
        Me.TableLayoutPanel9 = New System.Windows.Forms.TableLayoutPanel()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.btnSave = New System.Windows.Forms.Button()
        Me.btnLoad = New System.Windows.Forms.Button()
        Me.btnHelp = New System.Windows.Forms.Button()
        Me.HelpProvider1 = New System.Windows.Forms.HelpProvider()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.TableLayoutPanel1.SuspendLayout()
        Me.mnuStaList.SuspendLayout()
        Me.mnuParmList.SuspendLayout()
        Me.TableLayoutPanel4.SuspendLayout()
        Me.TableLayoutPanel5.SuspendLayout()
        Me.tabMain.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.tblMeas.SuspendLayout()
        Me.mnuChkList.SuspendLayout()
        Me.grpDepth.SuspendLayout()
        Me.TableLayoutPanel7.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.tblSim.SuspendLayout()
        Me.tblSimGeneral.SuspendLayout()
        Me.tblVariables.SuspendLayout()
        Me.tblSegments.SuspendLayout()
        Me.tabSim.SuspendLayout()
        Me.tpEFDC.SuspendLayout()
        Me.tblSimEFDC.SuspendLayout()
        Me.TableLayoutPanel11.SuspendLayout()
        Me.TableLayoutPanel10.SuspendLayout()
        Me.tpTools.SuspendLayout()
        Me.TableLayoutPanel13.SuspendLayout()
        CType(Me.dgEFDC, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.TableLayoutPanel14.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.mnuList.SuspendLayout()
        Me.TabPage4.SuspendLayout()
        Me.TableLayoutPanel3.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.TableLayoutPanel6.SuspendLayout()
        Me.TableLayoutPanel9.SuspendLayout()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.BackColor = System.Drawing.Color.Transparent
        Me.TableLayoutPanel1.ColumnCount = 3
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.lstStationsAgg, 0, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.Label1, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.Label2, 1, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.lstParmsAgg, 1, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.TableLayoutPanel4, 0, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.TableLayoutPanel5, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Label13, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.tabMain, 2, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.GroupBox2, 0, 6)
        Me.TableLayoutPanel1.Controls.Add(Me.btnStationsAgg, 0, 5)
        Me.TableLayoutPanel1.Controls.Add(Me.btnParmsAgg, 1, 5)
        Me.TableLayoutPanel1.Controls.Add(Me.lnkBuildMeas, 0, 7)
        Me.TableLayoutPanel1.Controls.Add(Me.TableLayoutPanel9, 0, 8)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(6, 6)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 9
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(715, 403)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'lstStationsAgg
        '
        Me.lstStationsAgg.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lstStationsAgg.ContextMenuStrip = Me.mnuStaList
        Me.lstStationsAgg.FormattingEnabled = True
        Me.HelpProvider1.SetHelpString(Me.lstStationsAgg, "This is the list of aggregate stations you've created. Each aggregate station can " &
        "reference multiple parameters, measured data stations, and simulated data statio" &
        "ns.")
        Me.lstStationsAgg.IntegralHeight = False
        Me.lstStationsAgg.ItemHeight = 15
        Me.lstStationsAgg.Location = New System.Drawing.Point(3, 92)
        Me.lstStationsAgg.Name = "lstStationsAgg"
        Me.HelpProvider1.SetShowHelp(Me.lstStationsAgg, True)
        Me.lstStationsAgg.Size = New System.Drawing.Size(172, 92)
        Me.lstStationsAgg.TabIndex = 4
        '
        'mnuStaList
        '
        Me.mnuStaList.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuNewSta, Me.mnuNewStaChecked, Me.ToolStripSeparator2, Me.mnuDeleteSta, Me.mnuDeleteStaAll, Me.ToolStripSeparator4, Me.mnuRenameSta})
        Me.mnuStaList.Name = "ContextMenuStripAggLists"
        Me.mnuStaList.Size = New System.Drawing.Size(179, 126)
        '
        'mnuNewSta
        '
        Me.mnuNewSta.Name = "mnuNewSta"
        Me.mnuNewSta.Size = New System.Drawing.Size(178, 22)
        Me.mnuNewSta.Text = "New..."
        Me.mnuNewSta.ToolTipText = "Prompt for new station name and add to list"
        '
        'mnuNewStaChecked
        '
        Me.mnuNewStaChecked.Name = "mnuNewStaChecked"
        Me.mnuNewStaChecked.Size = New System.Drawing.Size(178, 22)
        Me.mnuNewStaChecked.Text = "New From Checked"
        Me.mnuNewStaChecked.ToolTipText = "Build Station list from checked stations and parameters"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(175, 6)
        '
        'mnuDeleteSta
        '
        Me.mnuDeleteSta.Name = "mnuDeleteSta"
        Me.mnuDeleteSta.Size = New System.Drawing.Size(178, 22)
        Me.mnuDeleteSta.Text = "Delete"
        Me.mnuDeleteSta.ToolTipText = "Delete selected station"
        '
        'mnuDeleteStaAll
        '
        Me.mnuDeleteStaAll.Name = "mnuDeleteStaAll"
        Me.mnuDeleteStaAll.Size = New System.Drawing.Size(178, 22)
        Me.mnuDeleteStaAll.Text = "Delete All"
        Me.mnuDeleteStaAll.ToolTipText = "Delete all stations"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(175, 6)
        '
        'mnuRenameSta
        '
        Me.mnuRenameSta.Name = "mnuRenameSta"
        Me.mnuRenameSta.Size = New System.Drawing.Size(178, 22)
        Me.mnuRenameSta.Text = "Rename..."
        Me.mnuRenameSta.ToolTipText = "Rename selected station"
        '
        'Label1
        '
        Me.Label1.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(64, 68)
        Me.Label1.Name = "Label1"
        Me.Label1.Padding = New System.Windows.Forms.Padding(0, 3, 0, 3)
        Me.Label1.Size = New System.Drawing.Size(49, 21)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "&Stations"
        '
        'Label2
        '
        Me.Label2.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(234, 68)
        Me.Label2.Name = "Label2"
        Me.Label2.Padding = New System.Windows.Forms.Padding(0, 3, 0, 3)
        Me.Label2.Size = New System.Drawing.Size(66, 21)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "&Parameters"
        '
        'lstParmsAgg
        '
        Me.lstParmsAgg.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lstParmsAgg.ContextMenuStrip = Me.mnuParmList
        Me.lstParmsAgg.FormattingEnabled = True
        Me.HelpProvider1.SetHelpString(Me.lstParmsAgg, "Each aggregate station has a unique list of aggregate parameters. You can map a sin" &
        "gle measured and simulated parameter to this at one or more depths (EFDC stores " &
        "depth results as BMD parameters).")
        Me.lstParmsAgg.IntegralHeight = False
        Me.lstParmsAgg.ItemHeight = 15
        Me.lstParmsAgg.Location = New System.Drawing.Point(181, 92)
        Me.lstParmsAgg.Name = "lstParmsAgg"
        Me.TableLayoutPanel1.SetRowSpan(Me.lstParmsAgg, 2)
        Me.HelpProvider1.SetShowHelp(Me.lstParmsAgg, True)
        Me.lstParmsAgg.Size = New System.Drawing.Size(172, 131)
        Me.lstParmsAgg.TabIndex = 6
        '
        'mnuParmList
        '
        Me.mnuParmList.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuNewParm, Me.mnuNewParmAll, Me.ToolStripSeparator1, Me.mnuAssignParm, Me.ToolStripSeparator3, Me.mnuDeleteParm, Me.mnuDeleteParmAll, Me.ToolStripSeparator5, Me.mnuRenameParm})
        Me.mnuParmList.Name = "ContextMenuStripAggLists"
        Me.mnuParmList.Size = New System.Drawing.Size(186, 154)
        '
        'mnuNewParm
        '
        Me.mnuNewParm.Name = "mnuNewParm"
        Me.mnuNewParm.Size = New System.Drawing.Size(185, 22)
        Me.mnuNewParm.Text = "New..."
        Me.mnuNewParm.ToolTipText = "Prompt for new parameter name and add to list"
        '
        'mnuNewParmAll
        '
        Me.mnuNewParmAll.Name = "mnuNewParmAll"
        Me.mnuNewParmAll.Size = New System.Drawing.Size(185, 22)
        Me.mnuNewParmAll.Text = "New (All Stations)..."
        Me.mnuNewParmAll.ToolTipText = "After assigning the desired vertical cells and parameter for this " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "aggregate parameter, cli" &
    "ck this item to assign those same values " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "for all aggregate stations having th" &
    "e same parameter"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(182, 6)
        '
        'mnuAssignParm
        '
        Me.mnuAssignParm.Name = "mnuAssignParm"
        Me.mnuAssignParm.Size = New System.Drawing.Size(185, 22)
        Me.mnuAssignParm.Text = "Assign to All Stations"
        Me.mnuAssignParm.ToolTipText = "Assign current mappings to same parameter for all stations"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(182, 6)
        '
        'mnuDeleteParm
        '
        Me.mnuDeleteParm.Name = "mnuDeleteParm"
        Me.mnuDeleteParm.Size = New System.Drawing.Size(185, 22)
        Me.mnuDeleteParm.Text = "Delete"
        Me.mnuDeleteParm.ToolTipText = "Delete selected parameter"
        '
        'mnuDeleteParmAll
        '
        Me.mnuDeleteParmAll.Name = "mnuDeleteParmAll"
        Me.mnuDeleteParmAll.Size = New System.Drawing.Size(185, 22)
        Me.mnuDeleteParmAll.Text = "Delete (All Stations)"
        Me.mnuDeleteParmAll.ToolTipText = "Delete selected parameter for all stations"
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(182, 6)
        '
        'mnuRenameParm
        '
        Me.mnuRenameParm.Name = "mnuRenameParm"
        Me.mnuRenameParm.Size = New System.Drawing.Size(185, 22)
        Me.mnuRenameParm.Text = "Rename..."
        Me.mnuRenameParm.ToolTipText = "Rename selected parameter"
        '
        'TableLayoutPanel4
        '
        Me.TableLayoutPanel4.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel4.ColumnCount = 2
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel4.Controls.Add(Me.LabelLength, 0, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.txtLength, 1, 0)
        Me.TableLayoutPanel4.Location = New System.Drawing.Point(3, 190)
        Me.TableLayoutPanel4.Name = "TableLayoutPanel4"
        Me.TableLayoutPanel4.RowCount = 1
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel4.Size = New System.Drawing.Size(172, 33)
        Me.TableLayoutPanel4.TabIndex = 5
        '
        'LabelLength
        '
        Me.LabelLength.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.LabelLength.AutoSize = True
        Me.LabelLength.Location = New System.Drawing.Point(3, 9)
        Me.LabelLength.Name = "LabelLength"
        Me.LabelLength.Size = New System.Drawing.Size(79, 15)
        Me.LabelLength.TabIndex = 0
        Me.LabelLength.Text = "Cum. &Length:"
        '
        'txtLength
        '
        Me.txtLength.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtLength.Enabled = False
        Me.HelpProvider1.SetHelpString(Me.txtLength, "Each aggregate station has its own cumulative length, to be used only for profile" &
        " plots.")
        Me.txtLength.Location = New System.Drawing.Point(88, 5)
        Me.txtLength.Name = "txtLength"
        Me.HelpProvider1.SetShowHelp(Me.txtLength, True)
        Me.txtLength.Size = New System.Drawing.Size(81, 23)
        Me.txtLength.TabIndex = 1
        '
        'TableLayoutPanel5
        '
        Me.TableLayoutPanel5.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel5.ColumnCount = 4
        Me.TableLayoutPanel1.SetColumnSpan(Me.TableLayoutPanel5, 3)
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel5.Controls.Add(Me.btnDeleteBranch, 3, 0)
        Me.TableLayoutPanel5.Controls.Add(Me.btnNewBranch, 2, 0)
        Me.TableLayoutPanel5.Controls.Add(Me.Label12, 0, 0)
        Me.TableLayoutPanel5.Controls.Add(Me.cboBranch, 1, 0)
        Me.TableLayoutPanel5.Location = New System.Drawing.Point(3, 3)
        Me.TableLayoutPanel5.Name = "TableLayoutPanel5"
        Me.TableLayoutPanel5.RowCount = 1
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel5.Size = New System.Drawing.Size(709, 37)
        Me.TableLayoutPanel5.TabIndex = 0
        '
        'btnDeleteBranch
        '
        Me.btnDeleteBranch.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.HelpProvider1.SetHelpString(Me.btnDeleteBranch, "Delete the currently selected branch.")
        Me.btnDeleteBranch.Image = My.Resources.Resources.DeleteFolderHS
        Me.btnDeleteBranch.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnDeleteBranch.Location = New System.Drawing.Point(631, 5)
        Me.btnDeleteBranch.Name = "btnDeleteBranch"
        Me.HelpProvider1.SetShowHelp(Me.btnDeleteBranch, True)
        Me.btnDeleteBranch.Size = New System.Drawing.Size(75, 27)
        Me.btnDeleteBranch.TabIndex = 3
        Me.btnDeleteBranch.Text = "&Delete"
        Me.btnDeleteBranch.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnDeleteBranch.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnDeleteBranch.UseVisualStyleBackColor = True
        '
        'btnNewBranch
        '
        Me.btnNewBranch.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.HelpProvider1.SetHelpString(Me.btnNewBranch, "Create a new branch to which you can assign aggregate stations.")
        Me.btnNewBranch.Image = My.Resources.Resources.NewReportHS
        Me.btnNewBranch.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnNewBranch.Location = New System.Drawing.Point(550, 5)
        Me.btnNewBranch.Name = "btnNewBranch"
        Me.HelpProvider1.SetShowHelp(Me.btnNewBranch, True)
        Me.btnNewBranch.Size = New System.Drawing.Size(75, 27)
        Me.btnNewBranch.TabIndex = 2
        Me.btnNewBranch.Text = "&New"
        Me.btnNewBranch.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnNewBranch.UseVisualStyleBackColor = True
        '
        'Label12
        '
        Me.Label12.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(3, 11)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(47, 15)
        Me.Label12.TabIndex = 0
        Me.Label12.Text = "&Branch:"
        '
        'cboBranch
        '
        Me.cboBranch.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboBranch.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboBranch.FormattingEnabled = True
        Me.HelpProvider1.SetHelpString(Me.cboBranch, "Select which branch you want to assign the aggregate stations to. Using this featu" &
        "re will allow you to display longitudinal, depth, and width profiles as well as " &
        "time series graphs.")
        Me.cboBranch.Location = New System.Drawing.Point(56, 8)
        Me.cboBranch.Name = "cboBranch"
        Me.HelpProvider1.SetShowHelp(Me.cboBranch, True)
        Me.cboBranch.Size = New System.Drawing.Size(488, 23)
        Me.cboBranch.TabIndex = 1
        '
        'Label13
        '
        Me.Label13.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label13.AutoSize = True
        Me.TableLayoutPanel1.SetColumnSpan(Me.Label13, 2)
        Me.Label13.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Underline)
        Me.Label13.Location = New System.Drawing.Point(130, 43)
        Me.Label13.Name = "Label13"
        Me.Label13.Padding = New System.Windows.Forms.Padding(0, 5, 0, 5)
        Me.Label13.Size = New System.Drawing.Size(96, 25)
        Me.Label13.TabIndex = 1
        Me.Label13.Text = "Aggregated Data"
        '
        'tabMain
        '
        Me.tabMain.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tabMain.Controls.Add(Me.TabPage1)
        Me.tabMain.Controls.Add(Me.TabPage2)
        Me.tabMain.Controls.Add(Me.TabPage3)
        Me.tabMain.Controls.Add(Me.TabPage4)
        Me.tabMain.HotTrack = True
        Me.tabMain.ImageList = Me.ImageList1
        Me.tabMain.Location = New System.Drawing.Point(359, 46)
        Me.tabMain.Name = "tabMain"
        Me.TableLayoutPanel1.SetRowSpan(Me.tabMain, 6)
        Me.tabMain.SelectedIndex = 0
        Me.tabMain.Size = New System.Drawing.Size(353, 294)
        Me.tabMain.TabIndex = 10
        '
        'TabPage1
        '
        Me.TabPage1.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage1.Controls.Add(Me.tblMeas)
        Me.TabPage1.ImageIndex = 0
        Me.TabPage1.Location = New System.Drawing.Point(4, 24)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(345, 266)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Measured Data"
        '
        'tblMeas
        '
        Me.tblMeas.ColumnCount = 2
        Me.tblMeas.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tblMeas.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tblMeas.Controls.Add(Me.cboTableMeas, 0, 0)
        Me.tblMeas.Controls.Add(Me.lblStaMeas, 0, 1)
        Me.tblMeas.Controls.Add(Me.lblParmMeas, 1, 1)
        Me.tblMeas.Controls.Add(Me.chkStationsMeas, 0, 2)
        Me.tblMeas.Controls.Add(Me.chkParmsMeas, 1, 2)
        Me.tblMeas.Controls.Add(Me.grpDepth, 0, 3)
        Me.tblMeas.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tblMeas.Location = New System.Drawing.Point(3, 3)
        Me.tblMeas.Name = "tblMeas"
        Me.tblMeas.RowCount = 4
        Me.tblMeas.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblMeas.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 23.0!))
        Me.tblMeas.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tblMeas.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblMeas.Size = New System.Drawing.Size(339, 260)
        Me.tblMeas.TabIndex = 0
        '
        'cboTableMeas
        '
        Me.cboTableMeas.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tblMeas.SetColumnSpan(Me.cboTableMeas, 2)
        Me.cboTableMeas.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboTableMeas.FormattingEnabled = True
        Me.HelpProvider1.SetHelpString(Me.cboTableMeas, "Select the desired table from which measured data will be extracted. This will nor" &
        "mally be a WRDB observed data Working table.")
        Me.cboTableMeas.Location = New System.Drawing.Point(3, 3)
        Me.cboTableMeas.Name = "cboTableMeas"
        Me.HelpProvider1.SetShowHelp(Me.cboTableMeas, True)
        Me.cboTableMeas.Size = New System.Drawing.Size(333, 23)
        Me.cboTableMeas.TabIndex = 0
        '
        'lblStaMeas
        '
        Me.lblStaMeas.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.lblStaMeas.AutoSize = True
        Me.lblStaMeas.Location = New System.Drawing.Point(60, 33)
        Me.lblStaMeas.Name = "lblStaMeas"
        Me.lblStaMeas.Size = New System.Drawing.Size(49, 15)
        Me.lblStaMeas.TabIndex = 1
        Me.lblStaMeas.Text = "Stations"
        '
        'lblParmMeas
        '
        Me.lblParmMeas.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.lblParmMeas.AutoSize = True
        Me.lblParmMeas.Location = New System.Drawing.Point(221, 33)
        Me.lblParmMeas.Name = "lblParmMeas"
        Me.lblParmMeas.Size = New System.Drawing.Size(66, 15)
        Me.lblParmMeas.TabIndex = 2
        Me.lblParmMeas.Text = "Parameters"
        '
        'chkStationsMeas
        '
        Me.chkStationsMeas.ContextMenuStrip = Me.mnuChkList
        Me.chkStationsMeas.Dock = System.Windows.Forms.DockStyle.Fill
        Me.chkStationsMeas.FormattingEnabled = True
        Me.HelpProvider1.SetHelpString(Me.chkStationsMeas, "Check one or more Station IDs in the selected table which you want to map to the " &
        "specified aggregate station. If you select multiple stations, data from all will" &
        " be averaged.")
        Me.chkStationsMeas.HorizontalScrollbar = True
        Me.chkStationsMeas.IntegralHeight = False
        Me.chkStationsMeas.Location = New System.Drawing.Point(3, 55)
        Me.chkStationsMeas.Name = "chkStationsMeas"
        Me.HelpProvider1.SetShowHelp(Me.chkStationsMeas, True)
        Me.chkStationsMeas.Size = New System.Drawing.Size(163, 120)
        Me.chkStationsMeas.TabIndex = 3
        '
        'mnuChkList
        '
        Me.mnuChkList.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuCheckAll, Me.mnuCheckNone})
        Me.mnuChkList.Name = "ContextMenuStaSim"
        Me.mnuChkList.Size = New System.Drawing.Size(140, 48)
        '
        'mnuCheckAll
        '
        Me.mnuCheckAll.Name = "mnuCheckAll"
        Me.mnuCheckAll.Size = New System.Drawing.Size(139, 22)
        Me.mnuCheckAll.Text = "Check All"
        '
        'mnuCheckNone
        '
        Me.mnuCheckNone.Name = "mnuCheckNone"
        Me.mnuCheckNone.Size = New System.Drawing.Size(139, 22)
        Me.mnuCheckNone.Text = "Check None"
        '
        'chkParmsMeas
        '
        Me.chkParmsMeas.ContextMenuStrip = Me.mnuChkList
        Me.chkParmsMeas.Dock = System.Windows.Forms.DockStyle.Fill
        Me.chkParmsMeas.FormattingEnabled = True
        Me.HelpProvider1.SetHelpString(Me.chkParmsMeas, "Check one PCode in the selected table which you want to map to the specified aggr" &
        "egate station and parameter.")
        Me.chkParmsMeas.IntegralHeight = False
        Me.chkParmsMeas.Location = New System.Drawing.Point(172, 55)
        Me.chkParmsMeas.Name = "chkParmsMeas"
        Me.tblMeas.SetRowSpan(Me.chkParmsMeas, 2)
        Me.HelpProvider1.SetShowHelp(Me.chkParmsMeas, True)
        Me.chkParmsMeas.Size = New System.Drawing.Size(164, 202)
        Me.chkParmsMeas.TabIndex = 5
        '
        'grpDepth
        '
        Me.grpDepth.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpDepth.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.grpDepth.Controls.Add(Me.TableLayoutPanel7)
        Me.grpDepth.Location = New System.Drawing.Point(3, 181)
        Me.grpDepth.Name = "grpDepth"
        Me.grpDepth.Size = New System.Drawing.Size(163, 76)
        Me.grpDepth.TabIndex = 4
        Me.grpDepth.TabStop = False
        Me.grpDepth.Text = "Range of Depths:"
        '
        'TableLayoutPanel7
        '
        Me.TableLayoutPanel7.ColumnCount = 2
        Me.TableLayoutPanel7.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel7.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel7.Controls.Add(Me.Label15, 0, 0)
        Me.TableLayoutPanel7.Controls.Add(Me.Label16, 0, 1)
        Me.TableLayoutPanel7.Controls.Add(Me.txtMinDepth, 1, 0)
        Me.TableLayoutPanel7.Controls.Add(Me.txtMaxDepth, 1, 1)
        Me.TableLayoutPanel7.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel7.Location = New System.Drawing.Point(3, 19)
        Me.TableLayoutPanel7.Name = "TableLayoutPanel7"
        Me.TableLayoutPanel7.RowCount = 2
        Me.TableLayoutPanel7.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel7.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel7.Size = New System.Drawing.Size(157, 54)
        Me.TableLayoutPanel7.TabIndex = 0
        '
        'Label15
        '
        Me.Label15.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(3, 6)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(63, 15)
        Me.Label15.TabIndex = 0
        Me.Label15.Text = "Mi&nimum:"
        '
        'Label16
        '
        Me.Label16.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(3, 33)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(65, 15)
        Me.Label16.TabIndex = 2
        Me.Label16.Text = "Ma&ximum:"
        '
        'txtMinDepth
        '
        Me.txtMinDepth.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.HelpProvider1.SetHelpString(Me.txtMinDepth, resources.GetString("txtMinDepth.HelpString"))
        Me.txtMinDepth.Location = New System.Drawing.Point(74, 3)
        Me.txtMinDepth.Name = "txtMinDepth"
        Me.HelpProvider1.SetShowHelp(Me.txtMinDepth, True)
        Me.txtMinDepth.Size = New System.Drawing.Size(80, 23)
        Me.txtMinDepth.TabIndex = 1
        '
        'txtMaxDepth
        '
        Me.txtMaxDepth.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.HelpProvider1.SetHelpString(Me.txtMaxDepth, resources.GetString("txtMaxDepth.HelpString"))
        Me.txtMaxDepth.Location = New System.Drawing.Point(74, 30)
        Me.txtMaxDepth.Name = "txtMaxDepth"
        Me.HelpProvider1.SetShowHelp(Me.txtMaxDepth, True)
        Me.txtMaxDepth.Size = New System.Drawing.Size(80, 23)
        Me.txtMaxDepth.TabIndex = 3
        '
        'TabPage2
        '
        Me.TabPage2.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage2.Controls.Add(Me.tblSim)
        Me.TabPage2.ImageIndex = 1
        Me.TabPage2.Location = New System.Drawing.Point(4, 24)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(416, 448)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Simulated Data"
        '
        'tblSim
        '
        Me.tblSim.ColumnCount = 1
        Me.tblSim.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tblSim.Controls.Add(Me.tblSimGeneral, 0, 2)
        Me.tblSim.Controls.Add(Me.cboTableSim, 0, 0)
        Me.tblSim.Controls.Add(Me.tabSim, 0, 3)
        Me.tblSim.Controls.Add(Me.chkShow3D, 0, 1)
        Me.tblSim.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tblSim.Location = New System.Drawing.Point(3, 3)
        Me.tblSim.Name = "tblSim"
        Me.tblSim.RowCount = 4
        Me.tblSim.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblSim.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblSim.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 30.0!))
        Me.tblSim.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 70.0!))
        Me.tblSim.Size = New System.Drawing.Size(410, 442)
        Me.tblSim.TabIndex = 0
        '
        'tblSimGeneral
        '
        Me.tblSimGeneral.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tblSimGeneral.ColumnCount = 2
        Me.tblSimGeneral.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tblSimGeneral.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tblSimGeneral.Controls.Add(Me.tblVariables, 1, 1)
        Me.tblSimGeneral.Controls.Add(Me.tblSegments, 0, 1)
        Me.tblSimGeneral.Controls.Add(Me.lblStaSim, 0, 0)
        Me.tblSimGeneral.Controls.Add(Me.chkParmsSim, 1, 2)
        Me.tblSimGeneral.Controls.Add(Me.chkStationsSim, 0, 2)
        Me.tblSimGeneral.Controls.Add(Me.lblParmSim, 1, 0)
        Me.tblSimGeneral.Location = New System.Drawing.Point(0, 54)
        Me.tblSimGeneral.Margin = New System.Windows.Forms.Padding(0)
        Me.tblSimGeneral.Name = "tblSimGeneral"
        Me.tblSimGeneral.RowCount = 3
        Me.tblSimGeneral.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblSimGeneral.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblSimGeneral.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tblSimGeneral.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 23.0!))
        Me.tblSimGeneral.Size = New System.Drawing.Size(410, 116)
        Me.tblSimGeneral.TabIndex = 2
        '
        'tblVariables
        '
        Me.tblVariables.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tblVariables.AutoSize = True
        Me.tblVariables.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tblVariables.ColumnCount = 2
        Me.tblVariables.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tblVariables.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tblVariables.Controls.Add(Me.btnVariables, 1, 0)
        Me.tblVariables.Controls.Add(Me.txtVariables, 0, 0)
        Me.tblVariables.Location = New System.Drawing.Point(205, 21)
        Me.tblVariables.Margin = New System.Windows.Forms.Padding(0)
        Me.tblVariables.Name = "tblVariables"
        Me.tblVariables.RowCount = 1
        Me.tblVariables.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblVariables.Size = New System.Drawing.Size(205, 29)
        Me.tblVariables.TabIndex = 3
        '
        'btnVariables
        '
        Me.btnVariables.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.btnVariables.AutoSize = True
        Me.btnVariables.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btnVariables.Image = My.Resources.Resources.Filter2HS
        Me.btnVariables.Location = New System.Drawing.Point(180, 3)
        Me.btnVariables.Name = "btnVariables"
        Me.btnVariables.Size = New System.Drawing.Size(22, 22)
        Me.btnVariables.TabIndex = 1
        Me.ToolTip1.SetToolTip(Me.btnVariables, "Advanced filter based on available metadata")
        Me.btnVariables.UseVisualStyleBackColor = True
        '
        'txtVariables
        '
        Me.txtVariables.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtVariables.Location = New System.Drawing.Point(3, 3)
        Me.txtVariables.Name = "txtVariables"
        Me.txtVariables.Size = New System.Drawing.Size(171, 23)
        Me.txtVariables.TabIndex = 0
        Me.ToolTip1.SetToolTip(Me.txtVariables, "Simple filter based on name")
        '
        'tblSegments
        '
        Me.tblSegments.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tblSegments.AutoSize = True
        Me.tblSegments.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tblSegments.ColumnCount = 2
        Me.tblSegments.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tblSegments.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tblSegments.Controls.Add(Me.btnSegments, 1, 0)
        Me.tblSegments.Controls.Add(Me.txtSegments, 0, 0)
        Me.tblSegments.Location = New System.Drawing.Point(0, 21)
        Me.tblSegments.Margin = New System.Windows.Forms.Padding(0)
        Me.tblSegments.Name = "tblSegments"
        Me.tblSegments.RowCount = 1
        Me.tblSegments.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblSegments.Size = New System.Drawing.Size(205, 29)
        Me.tblSegments.TabIndex = 2
        '
        'btnSegments
        '
        Me.btnSegments.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.btnSegments.AutoSize = True
        Me.btnSegments.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btnSegments.Image = My.Resources.Resources.Filter2HS
        Me.btnSegments.Location = New System.Drawing.Point(180, 3)
        Me.btnSegments.Name = "btnSegments"
        Me.btnSegments.Size = New System.Drawing.Size(22, 22)
        Me.btnSegments.TabIndex = 1
        Me.ToolTip1.SetToolTip(Me.btnSegments, "Advanced filter based on available metadata")
        Me.btnSegments.UseVisualStyleBackColor = True
        '
        'txtSegments
        '
        Me.txtSegments.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtSegments.Location = New System.Drawing.Point(3, 3)
        Me.txtSegments.Name = "txtSegments"
        Me.txtSegments.Size = New System.Drawing.Size(171, 23)
        Me.txtSegments.TabIndex = 0
        Me.ToolTip1.SetToolTip(Me.txtSegments, "Simple filter based on name")
        '
        'lblStaSim
        '
        Me.lblStaSim.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.lblStaSim.AutoSize = True
        Me.lblStaSim.Location = New System.Drawing.Point(78, 0)
        Me.lblStaSim.Margin = New System.Windows.Forms.Padding(0)
        Me.lblStaSim.Name = "lblStaSim"
        Me.lblStaSim.Padding = New System.Windows.Forms.Padding(0, 3, 0, 3)
        Me.lblStaSim.Size = New System.Drawing.Size(49, 21)
        Me.lblStaSim.TabIndex = 0
        Me.lblStaSim.Text = "S&tations"
        '
        'chkParmsSim
        '
        Me.chkParmsSim.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkParmsSim.ContextMenuStrip = Me.mnuChkList
        Me.chkParmsSim.FormattingEnabled = True
        Me.HelpProvider1.SetHelpString(Me.chkParmsSim, "Check one or more PCodes in the selected table which you want to map to the specif" &
        "ied aggregate station and parameter.")
        Me.chkParmsSim.IntegralHeight = False
        Me.chkParmsSim.Location = New System.Drawing.Point(208, 53)
        Me.chkParmsSim.Name = "chkParmsSim"
        Me.HelpProvider1.SetShowHelp(Me.chkParmsSim, True)
        Me.chkParmsSim.Size = New System.Drawing.Size(199, 60)
        Me.chkParmsSim.TabIndex = 5
        '
        'chkStationsSim
        '
        Me.chkStationsSim.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkStationsSim.ContextMenuStrip = Me.mnuChkList
        Me.chkStationsSim.FormattingEnabled = True
        Me.HelpProvider1.SetHelpString(Me.chkStationsSim, "Check one or more Station IDs in the selected table which you want to map to the " &
        "specified aggregate station. If you select multiple stations, data from all will" &
        " be averaged.")
        Me.chkStationsSim.IntegralHeight = False
        Me.chkStationsSim.Location = New System.Drawing.Point(3, 53)
        Me.chkStationsSim.Name = "chkStationsSim"
        Me.HelpProvider1.SetShowHelp(Me.chkStationsSim, True)
        Me.chkStationsSim.Size = New System.Drawing.Size(199, 60)
        Me.chkStationsSim.TabIndex = 4
        '
        'lblParmSim
        '
        Me.lblParmSim.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.lblParmSim.AutoSize = True
        Me.lblParmSim.Location = New System.Drawing.Point(274, 0)
        Me.lblParmSim.Margin = New System.Windows.Forms.Padding(0)
        Me.lblParmSim.Name = "lblParmSim"
        Me.lblParmSim.Padding = New System.Windows.Forms.Padding(0, 3, 0, 3)
        Me.lblParmSim.Size = New System.Drawing.Size(66, 21)
        Me.lblParmSim.TabIndex = 1
        Me.lblParmSim.Text = "P&arameters"
        '
        'cboTableSim
        '
        Me.cboTableSim.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboTableSim.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboTableSim.FormattingEnabled = True
        Me.HelpProvider1.SetHelpString(Me.cboTableSim, "Select the desired table from which simulated data will be extracted. This will no" &
        "rmally be a BMD binary modeling file created by a water quality model like EFDC.")
        Me.cboTableSim.Location = New System.Drawing.Point(3, 3)
        Me.cboTableSim.Name = "cboTableSim"
        Me.HelpProvider1.SetShowHelp(Me.cboTableSim, True)
        Me.cboTableSim.Size = New System.Drawing.Size(404, 23)
        Me.cboTableSim.TabIndex = 0
        '
        'tabSim
        '
        Me.tabSim.Alignment = System.Windows.Forms.TabAlignment.Bottom
        Me.tabSim.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tabSim.Controls.Add(Me.tpEFDC)
        Me.tabSim.Controls.Add(Me.tpTools)
        Me.tabSim.HotTrack = True
        Me.tabSim.ImageList = Me.ImageList1
        Me.tabSim.Location = New System.Drawing.Point(0, 170)
        Me.tabSim.Margin = New System.Windows.Forms.Padding(0)
        Me.tabSim.Multiline = True
        Me.tabSim.Name = "tabSim"
        Me.tabSim.SelectedIndex = 0
        Me.tabSim.Size = New System.Drawing.Size(410, 272)
        Me.tabSim.TabIndex = 3
        '
        'tpEFDC
        '
        Me.tpEFDC.Controls.Add(Me.tblSimEFDC)
        Me.tpEFDC.ImageIndex = 2
        Me.tpEFDC.Location = New System.Drawing.Point(4, 4)
        Me.tpEFDC.Name = "tpEFDC"
        Me.tpEFDC.Padding = New System.Windows.Forms.Padding(3)
        Me.tpEFDC.Size = New System.Drawing.Size(402, 243)
        Me.tpEFDC.TabIndex = 0
        Me.tpEFDC.Text = "3-D BMD Model"
        Me.tpEFDC.UseVisualStyleBackColor = True
        '
        'tblSimEFDC
        '
        Me.tblSimEFDC.ColumnCount = 2
        Me.tblSimEFDC.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tblSimEFDC.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tblSimEFDC.Controls.Add(Me.chkEFDCParms, 1, 1)
        Me.tblSimEFDC.Controls.Add(Me.Label3, 0, 0)
        Me.tblSimEFDC.Controls.Add(Me.Label5, 1, 0)
        Me.tblSimEFDC.Controls.Add(Me.lblEFDCNum, 0, 2)
        Me.tblSimEFDC.Controls.Add(Me.TableLayoutPanel11, 1, 2)
        Me.tblSimEFDC.Controls.Add(Me.TableLayoutPanel10, 0, 1)
        Me.tblSimEFDC.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tblSimEFDC.Location = New System.Drawing.Point(3, 3)
        Me.tblSimEFDC.Name = "tblSimEFDC"
        Me.tblSimEFDC.RowCount = 3
        Me.tblSimEFDC.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblSimEFDC.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tblSimEFDC.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblSimEFDC.Size = New System.Drawing.Size(396, 237)
        Me.tblSimEFDC.TabIndex = 0
        '
        'chkEFDCParms
        '
        Me.chkEFDCParms.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkEFDCParms.CheckOnClick = True
        Me.chkEFDCParms.FormattingEnabled = True
        Me.HelpProvider1.SetHelpString(Me.chkEFDCParms, "The unique parameters are listed here.")
        Me.chkEFDCParms.IntegralHeight = False
        Me.chkEFDCParms.Location = New System.Drawing.Point(201, 22)
        Me.chkEFDCParms.Name = "chkEFDCParms"
        Me.HelpProvider1.SetShowHelp(Me.chkEFDCParms, True)
        Me.chkEFDCParms.Size = New System.Drawing.Size(192, 183)
        Me.chkEFDCParms.TabIndex = 3
        '
        'Label3
        '
        Me.Label3.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(59, 0)
        Me.Label3.Margin = New System.Windows.Forms.Padding(0)
        Me.Label3.Name = "Label3"
        Me.Label3.Padding = New System.Windows.Forms.Padding(0, 3, 0, 3)
        Me.Label3.Size = New System.Drawing.Size(79, 19)
        Me.Label3.TabIndex = 0
        Me.Label3.Text = "Horizontal Cells"
        '
        'Label5
        '
        Me.Label5.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(267, 0)
        Me.Label5.Margin = New System.Windows.Forms.Padding(0)
        Me.Label5.Name = "Label5"
        Me.Label5.Padding = New System.Windows.Forms.Padding(0, 3, 0, 3)
        Me.Label5.Size = New System.Drawing.Size(60, 19)
        Me.Label5.TabIndex = 1
        Me.Label5.Text = "&Parameters"
        '
        'lblEFDCNum
        '
        Me.lblEFDCNum.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblEFDCNum.AutoSize = True
        Me.lblEFDCNum.Location = New System.Drawing.Point(0, 213)
        Me.lblEFDCNum.Margin = New System.Windows.Forms.Padding(0)
        Me.lblEFDCNum.Name = "lblEFDCNum"
        Me.lblEFDCNum.Padding = New System.Windows.Forms.Padding(2)
        Me.lblEFDCNum.Size = New System.Drawing.Size(172, 19)
        Me.lblEFDCNum.TabIndex = 4
        Me.lblEFDCNum.Text = "Selected Cells: 0; Parameters: 0"
        '
        'TableLayoutPanel11
        '
        Me.TableLayoutPanel11.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel11.AutoSize = True
        Me.TableLayoutPanel11.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.TableLayoutPanel11.ColumnCount = 2
        Me.TableLayoutPanel11.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel11.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel11.Controls.Add(Me.Label8, 0, 0)
        Me.TableLayoutPanel11.Controls.Add(Me.cboEFDCWeightingParm, 1, 0)
        Me.TableLayoutPanel11.Location = New System.Drawing.Point(198, 208)
        Me.TableLayoutPanel11.Margin = New System.Windows.Forms.Padding(0)
        Me.TableLayoutPanel11.Name = "TableLayoutPanel11"
        Me.TableLayoutPanel11.RowCount = 1
        Me.TableLayoutPanel11.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel11.Size = New System.Drawing.Size(198, 29)
        Me.TableLayoutPanel11.TabIndex = 5
        '
        'Label8
        '
        Me.Label8.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(3, 7)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(96, 15)
        Me.Label8.TabIndex = 0
        Me.Label8.Text = "&Weighting Parm:"
        '
        'cboEFDCWeightingParm
        '
        Me.cboEFDCWeightingParm.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboEFDCWeightingParm.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboEFDCWeightingParm.FormattingEnabled = True
        Me.HelpProvider1.SetHelpString(Me.cboEFDCWeightingParm, "When aggregating multiple cells and times, the value in this variable will be use" &
        "d as a weighing factor.")
        Me.cboEFDCWeightingParm.Location = New System.Drawing.Point(105, 3)
        Me.cboEFDCWeightingParm.Name = "cboEFDCWeightingParm"
        Me.HelpProvider1.SetShowHelp(Me.cboEFDCWeightingParm, True)
        Me.cboEFDCWeightingParm.Size = New System.Drawing.Size(90, 23)
        Me.cboEFDCWeightingParm.TabIndex = 1
        '
        'TableLayoutPanel10
        '
        Me.TableLayoutPanel10.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel10.ColumnCount = 2
        Me.TableLayoutPanel10.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel10.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel10.Controls.Add(Me.Label6, 0, 0)
        Me.TableLayoutPanel10.Controls.Add(Me.cboEFDCMinI, 0, 1)
        Me.TableLayoutPanel10.Controls.Add(Me.chkEFDCDepth, 0, 5)
        Me.TableLayoutPanel10.Controls.Add(Me.cboEFDCMinJ, 0, 3)
        Me.TableLayoutPanel10.Controls.Add(Me.Label4, 0, 4)
        Me.TableLayoutPanel10.Controls.Add(Me.cboEFDCMaxJ, 1, 3)
        Me.TableLayoutPanel10.Controls.Add(Me.cboEFDCMaxI, 1, 1)
        Me.TableLayoutPanel10.Controls.Add(Me.Label7, 0, 2)
        Me.TableLayoutPanel10.Location = New System.Drawing.Point(0, 19)
        Me.TableLayoutPanel10.Margin = New System.Windows.Forms.Padding(0)
        Me.TableLayoutPanel10.Name = "TableLayoutPanel10"
        Me.TableLayoutPanel10.RowCount = 6
        Me.TableLayoutPanel10.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel10.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel10.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel10.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel10.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel10.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel10.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 23.0!))
        Me.TableLayoutPanel10.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 23.0!))
        Me.TableLayoutPanel10.Size = New System.Drawing.Size(198, 189)
        Me.TableLayoutPanel10.TabIndex = 2
        '
        'Label6
        '
        Me.Label6.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label6.AutoSize = True
        Me.TableLayoutPanel10.SetColumnSpan(Me.Label6, 2)
        Me.Label6.Location = New System.Drawing.Point(49, 0)
        Me.Label6.Margin = New System.Windows.Forms.Padding(0)
        Me.Label6.Name = "Label6"
        Me.Label6.Padding = New System.Windows.Forms.Padding(0, 3, 0, 3)
        Me.Label6.Size = New System.Drawing.Size(99, 21)
        Me.Label6.TabIndex = 0
        Me.Label6.Text = "Range of &I Values:"
        '
        'cboEFDCMinI
        '
        Me.cboEFDCMinI.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboEFDCMinI.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboEFDCMinI.FormattingEnabled = True
        Me.HelpProvider1.SetHelpString(Me.cboEFDCMinI, "Select from the range of available I and J indices in the EFDC BMD file to refine" &
        " a rectangle of cells that will be averaged.")
        Me.cboEFDCMinI.Location = New System.Drawing.Point(3, 24)
        Me.cboEFDCMinI.Name = "cboEFDCMinI"
        Me.HelpProvider1.SetShowHelp(Me.cboEFDCMinI, True)
        Me.cboEFDCMinI.Size = New System.Drawing.Size(93, 23)
        Me.cboEFDCMinI.TabIndex = 1
        '
        'chkEFDCDepth
        '
        Me.chkEFDCDepth.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkEFDCDepth.CheckOnClick = True
        Me.TableLayoutPanel10.SetColumnSpan(Me.chkEFDCDepth, 2)
        Me.chkEFDCDepth.ContextMenuStrip = Me.mnuChkList
        Me.chkEFDCDepth.FormattingEnabled = True
        Me.HelpProvider1.SetHelpString(Me.chkEFDCDepth, "EFDC stores vertical cells as BMD parameters. To make it easier to select the desi" &
        "red cells, these are extracted and displayed in this list. If you")
        Me.chkEFDCDepth.IntegralHeight = False
        Me.chkEFDCDepth.Location = New System.Drawing.Point(3, 122)
        Me.chkEFDCDepth.Name = "chkEFDCDepth"
        Me.HelpProvider1.SetShowHelp(Me.chkEFDCDepth, True)
        Me.chkEFDCDepth.Size = New System.Drawing.Size(192, 64)
        Me.chkEFDCDepth.TabIndex = 7
        '
        'cboEFDCMinJ
        '
        Me.cboEFDCMinJ.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboEFDCMinJ.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboEFDCMinJ.FormattingEnabled = True
        Me.HelpProvider1.SetHelpString(Me.cboEFDCMinJ, "Select from the range of available I and J indices in the EFDC BMD file to refine" &
        " a rectangle of cells that will be averaged.")
        Me.cboEFDCMinJ.Location = New System.Drawing.Point(3, 74)
        Me.cboEFDCMinJ.Name = "cboEFDCMinJ"
        Me.HelpProvider1.SetShowHelp(Me.cboEFDCMinJ, True)
        Me.cboEFDCMinJ.Size = New System.Drawing.Size(93, 23)
        Me.cboEFDCMinJ.TabIndex = 4
        '
        'Label4
        '
        Me.Label4.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label4.AutoSize = True
        Me.TableLayoutPanel10.SetColumnSpan(Me.Label4, 2)
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(65, 100)
        Me.Label4.Name = "Label4"
        Me.Label4.Padding = New System.Windows.Forms.Padding(0, 3, 0, 3)
        Me.Label4.Size = New System.Drawing.Size(67, 19)
        Me.Label4.TabIndex = 6
        Me.Label4.Text = "&Vertical Cells"
        '
        'cboEFDCMaxJ
        '
        Me.cboEFDCMaxJ.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboEFDCMaxJ.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboEFDCMaxJ.FormattingEnabled = True
        Me.HelpProvider1.SetHelpString(Me.cboEFDCMaxJ, "Select from the range of available I and J indices in the EFDC BMD file to refine" &
        " a rectangle of cells that will be averaged.")
        Me.cboEFDCMaxJ.Location = New System.Drawing.Point(102, 74)
        Me.cboEFDCMaxJ.Name = "cboEFDCMaxJ"
        Me.HelpProvider1.SetShowHelp(Me.cboEFDCMaxJ, True)
        Me.cboEFDCMaxJ.Size = New System.Drawing.Size(93, 23)
        Me.cboEFDCMaxJ.TabIndex = 5
        '
        'cboEFDCMaxI
        '
        Me.cboEFDCMaxI.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboEFDCMaxI.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboEFDCMaxI.FormattingEnabled = True
        Me.HelpProvider1.SetHelpString(Me.cboEFDCMaxI, "Select from the range of available I and J indices in the EFDC BMD file to refine" &
        " a rectangle of cells that will be averaged.")
        Me.cboEFDCMaxI.Location = New System.Drawing.Point(102, 24)
        Me.cboEFDCMaxI.Name = "cboEFDCMaxI"
        Me.HelpProvider1.SetShowHelp(Me.cboEFDCMaxI, True)
        Me.cboEFDCMaxI.Size = New System.Drawing.Size(93, 23)
        Me.cboEFDCMaxI.TabIndex = 2
        '
        'Label7
        '
        Me.Label7.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label7.AutoSize = True
        Me.TableLayoutPanel10.SetColumnSpan(Me.Label7, 2)
        Me.Label7.Location = New System.Drawing.Point(49, 50)
        Me.Label7.Margin = New System.Windows.Forms.Padding(0)
        Me.Label7.Name = "Label7"
        Me.Label7.Padding = New System.Windows.Forms.Padding(0, 3, 0, 3)
        Me.Label7.Size = New System.Drawing.Size(100, 21)
        Me.Label7.TabIndex = 3
        Me.Label7.Text = "Range of &J Values:"
        '
        'tpTools
        '
        Me.tpTools.Controls.Add(Me.TableLayoutPanel13)
        Me.tpTools.ImageIndex = 3
        Me.tpTools.Location = New System.Drawing.Point(4, 4)
        Me.tpTools.Name = "tpTools"
        Me.tpTools.Size = New System.Drawing.Size(402, 246)
        Me.tpTools.TabIndex = 1
        Me.tpTools.Text = "3-D BMD Tools"
        Me.tpTools.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel13
        '
        Me.TableLayoutPanel13.ColumnCount = 1
        Me.TableLayoutPanel13.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel13.Controls.Add(Me.dgEFDC, 0, 0)
        Me.TableLayoutPanel13.Controls.Add(Me.GroupBox1, 0, 1)
        Me.TableLayoutPanel13.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel13.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel13.Name = "TableLayoutPanel13"
        Me.TableLayoutPanel13.RowCount = 2
        Me.TableLayoutPanel13.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel13.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 152.0!))
        Me.TableLayoutPanel13.Size = New System.Drawing.Size(402, 246)
        Me.TableLayoutPanel13.TabIndex = 0
        '
        'dgEFDC
        '
        Me.dgEFDC.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgEFDC.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.HelpProvider1.SetHelpString(Me.dgEFDC, "This table allows you to specify each dx & dy cell size for all EFDC cells. You w" &
        "ould normally paste the values from the EFDC input file.")
        Me.dgEFDC.Location = New System.Drawing.Point(3, 3)
        Me.dgEFDC.Name = "dgEFDC"
        Me.HelpProvider1.SetShowHelp(Me.dgEFDC, True)
        Me.dgEFDC.Size = New System.Drawing.Size(396, 88)
        Me.dgEFDC.TabIndex = 0
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.Controls.Add(Me.TableLayoutPanel14)
        Me.GroupBox1.Location = New System.Drawing.Point(3, 97)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(396, 146)
        Me.GroupBox1.TabIndex = 1
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Build New Branches"
        '
        'TableLayoutPanel14
        '
        Me.TableLayoutPanel14.ColumnCount = 2
        Me.TableLayoutPanel14.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel14.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel14.Controls.Add(Me.lblEfdcIndices, 0, 1)
        Me.TableLayoutPanel14.Controls.Add(Me.btnEfdcBuildBranches, 1, 3)
        Me.TableLayoutPanel14.Controls.Add(Me.Label11, 0, 0)
        Me.TableLayoutPanel14.Controls.Add(Me.cboEfdcBranchType, 1, 0)
        Me.TableLayoutPanel14.Controls.Add(Me.txtEfdcIndices, 1, 1)
        Me.TableLayoutPanel14.Controls.Add(Me.Label14, 0, 2)
        Me.TableLayoutPanel14.Controls.Add(Me.txtEfdcParmList, 1, 2)
        Me.TableLayoutPanel14.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel14.Location = New System.Drawing.Point(3, 19)
        Me.TableLayoutPanel14.Name = "TableLayoutPanel14"
        Me.TableLayoutPanel14.RowCount = 4
        Me.TableLayoutPanel14.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel14.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel14.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel14.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel14.Size = New System.Drawing.Size(390, 124)
        Me.TableLayoutPanel14.TabIndex = 0
        '
        'lblEfdcIndices
        '
        Me.lblEfdcIndices.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblEfdcIndices.AutoSize = True
        Me.lblEfdcIndices.Location = New System.Drawing.Point(3, 36)
        Me.lblEfdcIndices.Name = "lblEfdcIndices"
        Me.lblEfdcIndices.Size = New System.Drawing.Size(82, 15)
        Me.lblEfdcIndices.TabIndex = 2
        Me.lblEfdcIndices.Text = "List of &indices:"
        '
        'btnEfdcBuildBranches
        '
        Me.btnEfdcBuildBranches.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.HelpProvider1.SetHelpString(Me.btnEfdcBuildBranches, "Click this button to automatically build the new branches according to your speci" &
        "fications.")
        Me.btnEfdcBuildBranches.Image = My.Resources.Resources.PlayHS
        Me.btnEfdcBuildBranches.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnEfdcBuildBranches.Location = New System.Drawing.Point(225, 92)
        Me.btnEfdcBuildBranches.Name = "btnEfdcBuildBranches"
        Me.HelpProvider1.SetShowHelp(Me.btnEfdcBuildBranches, True)
        Me.btnEfdcBuildBranches.Size = New System.Drawing.Size(162, 27)
        Me.btnEfdcBuildBranches.TabIndex = 6
        Me.btnEfdcBuildBranches.Text = "&Build New Branches"
        Me.btnEfdcBuildBranches.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnEfdcBuildBranches.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnEfdcBuildBranches.UseVisualStyleBackColor = True
        '
        'Label11
        '
        Me.Label11.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(3, 7)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(143, 15)
        Me.Label11.TabIndex = 0
        Me.Label11.Text = "&Type of branches to build:"
        '
        'cboEfdcBranchType
        '
        Me.cboEfdcBranchType.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.cboEfdcBranchType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboEfdcBranchType.FormattingEnabled = True
        Me.HelpProvider1.SetHelpString(Me.cboEfdcBranchType, "Select the type of branches to create. If longitudinal, the indices correspond t" &
        "o j values and all i values will be included in the branch.")
        Me.cboEfdcBranchType.Location = New System.Drawing.Point(152, 3)
        Me.cboEfdcBranchType.Name = "cboEfdcBranchType"
        Me.HelpProvider1.SetShowHelp(Me.cboEfdcBranchType, True)
        Me.cboEfdcBranchType.Size = New System.Drawing.Size(166, 23)
        Me.cboEfdcBranchType.TabIndex = 1
        '
        'txtEfdcIndices
        '
        Me.txtEfdcIndices.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.HelpProvider1.SetHelpString(Me.txtEfdcIndices, resources.GetString("txtEfdcIndices.HelpString"))
        Me.txtEfdcIndices.Location = New System.Drawing.Point(152, 32)
        Me.txtEfdcIndices.Name = "txtEfdcIndices"
        Me.HelpProvider1.SetShowHelp(Me.txtEfdcIndices, True)
        Me.txtEfdcIndices.Size = New System.Drawing.Size(235, 23)
        Me.txtEfdcIndices.TabIndex = 3
        '
        'Label14
        '
        Me.Label14.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(3, 65)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(104, 15)
        Me.Label14.TabIndex = 4
        Me.Label14.Text = "List of &parameters:"
        '
        'txtEfdcParmList
        '
        Me.txtEfdcParmList.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.HelpProvider1.SetHelpString(Me.txtEfdcParmList, "Specify the desired aggregate parameters to create as a comma-separated list.")
        Me.txtEfdcParmList.Location = New System.Drawing.Point(152, 61)
        Me.txtEfdcParmList.Name = "txtEfdcParmList"
        Me.HelpProvider1.SetShowHelp(Me.txtEfdcParmList, True)
        Me.txtEfdcParmList.Size = New System.Drawing.Size(235, 23)
        Me.txtEfdcParmList.TabIndex = 5
        '
        'ImageList1
        '
        Me.ImageList1.Images.AddRange(New System.Drawing.Image() {My.Resources.Resources.EditTableHS, My.Resources.Resources.CalculatorHS, My.Resources.Resources.ViewThumbnailsHS, My.Resources.Resources.RulerHS, My.Resources.Resources.Color_linecolor, My.Resources.Resources.OrgChartHS})
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "EditTableHS.png")
        Me.ImageList1.Images.SetKeyName(1, "CalculatorHS.png")
        Me.ImageList1.Images.SetKeyName(2, "ViewThumbnailsHS.png")
        Me.ImageList1.Images.SetKeyName(3, "RulerHS.png")
        Me.ImageList1.Images.SetKeyName(4, "Color_linecolor.png")
        Me.ImageList1.Images.SetKeyName(5, "OrgChartHS.png")
        '
        'chkShow3D
        '
        Me.chkShow3D.AutoSize = True
        Me.chkShow3D.Enabled = False
        Me.HelpProvider1.SetHelpString(Me.chkShow3D, resources.GetString("chkShow3D.HelpString"))
        Me.chkShow3D.Location = New System.Drawing.Point(0, 29)
        Me.chkShow3D.Margin = New System.Windows.Forms.Padding(0)
        Me.chkShow3D.Name = "chkShow3D"
        Me.chkShow3D.Padding = New System.Windows.Forms.Padding(0, 3, 0, 3)
        Me.HelpProvider1.SetShowHelp(Me.chkShow3D, True)
        Me.chkShow3D.Size = New System.Drawing.Size(248, 25)
        Me.chkShow3D.TabIndex = 1
        Me.chkShow3D.Text = "Show Advanced &3-D Cell Selection Format"
        Me.chkShow3D.UseVisualStyleBackColor = True
        '
        'TabPage3
        '
        Me.TabPage3.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage3.Controls.Add(Me.TableLayoutPanel2)
        Me.TabPage3.ImageIndex = 4
        Me.TabPage3.Location = New System.Drawing.Point(4, 24)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage3.Size = New System.Drawing.Size(416, 448)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Text = "Formatting"
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.ColumnCount = 3
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 15.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 15.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 70.0!))
        Me.TableLayoutPanel2.Controls.Add(Me.pgFormat, 2, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.Label17, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.lstSeries, 0, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.btnAddSeries, 0, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.btnDeleteSeries, 1, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.Label18, 2, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.Label21, 0, 3)
        Me.TableLayoutPanel2.Controls.Add(Me.cboSeriesOrder, 2, 3)
        Me.TableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(3, 3)
        Me.TableLayoutPanel2.Margin = New System.Windows.Forms.Padding(7)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 4
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 23.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 18.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(410, 442)
        Me.TableLayoutPanel2.TabIndex = 0
        '
        'pgFormat
        '
        Me.pgFormat.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.HelpProvider1.SetHelpString(Me.pgFormat, "These are the line and symbol settings that will be used when series are added fro" &
        "m this calibration dataset.")
        Me.pgFormat.Location = New System.Drawing.Point(125, 26)
        Me.pgFormat.Name = "pgFormat"
        Me.TableLayoutPanel2.SetRowSpan(Me.pgFormat, 2)
        Me.HelpProvider1.SetShowHelp(Me.pgFormat, True)
        Me.pgFormat.Size = New System.Drawing.Size(282, 386)
        Me.pgFormat.TabIndex = 5
        Me.pgFormat.ToolbarVisible = False
        '
        'Label17
        '
        Me.Label17.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label17.AutoSize = True
        Me.TableLayoutPanel2.SetColumnSpan(Me.Label17, 2)
        Me.Label17.Location = New System.Drawing.Point(42, 1)
        Me.Label17.Name = "Label17"
        Me.Label17.Padding = New System.Windows.Forms.Padding(0, 3, 0, 3)
        Me.Label17.Size = New System.Drawing.Size(37, 21)
        Me.Label17.TabIndex = 0
        Me.Label17.Text = "S&eries"
        '
        'lstSeries
        '
        Me.TableLayoutPanel2.SetColumnSpan(Me.lstSeries, 2)
        Me.lstSeries.ContextMenuStrip = Me.mnuList
        Me.lstSeries.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lstSeries.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lstSeries.FormattingEnabled = True
        Me.HelpProvider1.SetHelpString(Me.lstSeries, resources.GetString("lstSeries.HelpString"))
        Me.lstSeries.IntegralHeight = False
        Me.lstSeries.Location = New System.Drawing.Point(3, 26)
        Me.lstSeries.Name = "lstSeries"
        Me.HelpProvider1.SetShowHelp(Me.lstSeries, True)
        Me.lstSeries.Size = New System.Drawing.Size(116, 353)
        Me.lstSeries.TabIndex = 2
        '
        'mnuList
        '
        Me.mnuList.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuListAdd, Me.mnuListDelete, Me.mnuListDeleteAll})
        Me.mnuList.Name = "ContextMenuStrip1"
        Me.mnuList.Size = New System.Drawing.Size(125, 70)
        '
        'mnuListAdd
        '
        Me.mnuListAdd.Name = "mnuListAdd"
        Me.mnuListAdd.Size = New System.Drawing.Size(124, 22)
        Me.mnuListAdd.Text = "Add"
        '
        'mnuListDelete
        '
        Me.mnuListDelete.Name = "mnuListDelete"
        Me.mnuListDelete.Size = New System.Drawing.Size(124, 22)
        Me.mnuListDelete.Text = "Delete"
        '
        'mnuListDeleteAll
        '
        Me.mnuListDeleteAll.Name = "mnuListDeleteAll"
        Me.mnuListDeleteAll.Size = New System.Drawing.Size(124, 22)
        Me.mnuListDeleteAll.Text = "Delete All"
        '
        'btnAddSeries
        '
        Me.btnAddSeries.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.HelpProvider1.SetHelpString(Me.btnAddSeries, "Add an additional series format.")
        Me.btnAddSeries.Location = New System.Drawing.Point(3, 385)
        Me.btnAddSeries.Name = "btnAddSeries"
        Me.HelpProvider1.SetShowHelp(Me.btnAddSeries, True)
        Me.btnAddSeries.Size = New System.Drawing.Size(55, 27)
        Me.btnAddSeries.TabIndex = 3
        Me.btnAddSeries.Text = "&Add"
        Me.btnAddSeries.UseVisualStyleBackColor = True
        '
        'btnDeleteSeries
        '
        Me.btnDeleteSeries.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnDeleteSeries.Enabled = False
        Me.HelpProvider1.SetHelpString(Me.btnDeleteSeries, "Delete the selected series format.")
        Me.btnDeleteSeries.Location = New System.Drawing.Point(64, 385)
        Me.btnDeleteSeries.Name = "btnDeleteSeries"
        Me.HelpProvider1.SetShowHelp(Me.btnDeleteSeries, True)
        Me.btnDeleteSeries.Size = New System.Drawing.Size(55, 27)
        Me.btnDeleteSeries.TabIndex = 4
        Me.btnDeleteSeries.Text = "&Delete"
        Me.btnDeleteSeries.UseVisualStyleBackColor = True
        '
        'Label18
        '
        Me.Label18.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(215, 1)
        Me.Label18.Name = "Label18"
        Me.Label18.Padding = New System.Windows.Forms.Padding(0, 3, 0, 3)
        Me.Label18.Size = New System.Drawing.Size(101, 21)
        Me.Label18.TabIndex = 1
        Me.Label18.Text = "&Format Properties"
        '
        'Label21
        '
        Me.Label21.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label21.AutoSize = True
        Me.TableLayoutPanel2.SetColumnSpan(Me.Label21, 2)
        Me.Label21.Location = New System.Drawing.Point(24, 421)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(73, 15)
        Me.Label21.TabIndex = 6
        Me.Label21.Text = "Series &Order:"
        '
        'cboSeriesOrder
        '
        Me.cboSeriesOrder.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboSeriesOrder.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboSeriesOrder.FormattingEnabled = True
        Me.HelpProvider1.SetHelpString(Me.cboSeriesOrder, "Use this to control the order of plotted series")
        Me.cboSeriesOrder.Items.AddRange(New Object() {"Plot measured data series on top of simulated", "Plot simulated data series on top of measured"})
        Me.cboSeriesOrder.Location = New System.Drawing.Point(125, 418)
        Me.cboSeriesOrder.Name = "cboSeriesOrder"
        Me.HelpProvider1.SetShowHelp(Me.cboSeriesOrder, True)
        Me.cboSeriesOrder.Size = New System.Drawing.Size(282, 23)
        Me.cboSeriesOrder.TabIndex = 7
        '
        'TabPage4
        '
        Me.TabPage4.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage4.Controls.Add(Me.TableLayoutPanel3)
        Me.TabPage4.ImageIndex = 5
        Me.TabPage4.Location = New System.Drawing.Point(4, 24)
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage4.Size = New System.Drawing.Size(416, 448)
        Me.TabPage4.TabIndex = 3
        Me.TabPage4.Text = "Grouping"
        '
        'TableLayoutPanel3
        '
        Me.TableLayoutPanel3.ColumnCount = 3
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 15.0!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 15.0!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 70.0!))
        Me.TableLayoutPanel3.Controls.Add(Me.pgGroup, 2, 1)
        Me.TableLayoutPanel3.Controls.Add(Me.Label19, 0, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.lstGroup, 0, 1)
        Me.TableLayoutPanel3.Controls.Add(Me.btnAddGroup, 0, 2)
        Me.TableLayoutPanel3.Controls.Add(Me.btnDeleteGroup, 1, 2)
        Me.TableLayoutPanel3.Controls.Add(Me.lnkBuildGroups, 0, 3)
        Me.TableLayoutPanel3.Controls.Add(Me.Label20, 2, 0)
        Me.TableLayoutPanel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel3.Location = New System.Drawing.Point(3, 3)
        Me.TableLayoutPanel3.Margin = New System.Windows.Forms.Padding(7)
        Me.TableLayoutPanel3.Name = "TableLayoutPanel3"
        Me.TableLayoutPanel3.RowCount = 4
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 23.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 18.0!))
        Me.TableLayoutPanel3.Size = New System.Drawing.Size(410, 442)
        Me.TableLayoutPanel3.TabIndex = 0
        '
        'pgGroup
        '
        Me.pgGroup.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.HelpProvider1.SetHelpString(Me.pgGroup, "These are the group settings that will be used when series are added from this cal" &
        "ibration dataset using the Build tools.")
        Me.pgGroup.Location = New System.Drawing.Point(125, 26)
        Me.pgGroup.Name = "pgGroup"
        Me.TableLayoutPanel3.SetRowSpan(Me.pgGroup, 2)
        Me.HelpProvider1.SetShowHelp(Me.pgGroup, True)
        Me.pgGroup.Size = New System.Drawing.Size(282, 388)
        Me.pgGroup.TabIndex = 5
        Me.pgGroup.ToolbarVisible = False
        '
        'Label19
        '
        Me.Label19.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label19.AutoSize = True
        Me.TableLayoutPanel3.SetColumnSpan(Me.Label19, 2)
        Me.Label19.Location = New System.Drawing.Point(41, 1)
        Me.Label19.Name = "Label19"
        Me.Label19.Padding = New System.Windows.Forms.Padding(0, 3, 0, 3)
        Me.Label19.Size = New System.Drawing.Size(40, 21)
        Me.Label19.TabIndex = 0
        Me.Label19.Text = "&Group"
        '
        'lstGroup
        '
        Me.TableLayoutPanel3.SetColumnSpan(Me.lstGroup, 2)
        Me.lstGroup.ContextMenuStrip = Me.mnuList
        Me.lstGroup.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lstGroup.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lstGroup.FormattingEnabled = True
        Me.HelpProvider1.SetHelpString(Me.lstGroup, resources.GetString("lstGroup.HelpString"))
        Me.lstGroup.IntegralHeight = False
        Me.lstGroup.Location = New System.Drawing.Point(3, 26)
        Me.lstGroup.Name = "lstGroup"
        Me.HelpProvider1.SetShowHelp(Me.lstGroup, True)
        Me.lstGroup.Size = New System.Drawing.Size(116, 355)
        Me.lstGroup.TabIndex = 2
        '
        'btnAddGroup
        '
        Me.btnAddGroup.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.HelpProvider1.SetHelpString(Me.btnAddGroup, "Add an additional series group.")
        Me.btnAddGroup.Location = New System.Drawing.Point(3, 387)
        Me.btnAddGroup.Name = "btnAddGroup"
        Me.HelpProvider1.SetShowHelp(Me.btnAddGroup, True)
        Me.btnAddGroup.Size = New System.Drawing.Size(55, 27)
        Me.btnAddGroup.TabIndex = 3
        Me.btnAddGroup.Text = "&Add"
        Me.btnAddGroup.UseVisualStyleBackColor = True
        '
        'btnDeleteGroup
        '
        Me.btnDeleteGroup.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnDeleteGroup.Enabled = False
        Me.HelpProvider1.SetHelpString(Me.btnDeleteGroup, "Delete the selected series group.")
        Me.btnDeleteGroup.Location = New System.Drawing.Point(64, 387)
        Me.btnDeleteGroup.Name = "btnDeleteGroup"
        Me.HelpProvider1.SetShowHelp(Me.btnDeleteGroup, True)
        Me.btnDeleteGroup.Size = New System.Drawing.Size(55, 27)
        Me.btnDeleteGroup.TabIndex = 4
        Me.btnDeleteGroup.Text = "&Delete"
        Me.btnDeleteGroup.UseVisualStyleBackColor = True
        '
        'lnkBuildGroups
        '
        Me.lnkBuildGroups.AutoSize = True
        Me.TableLayoutPanel3.SetColumnSpan(Me.lnkBuildGroups, 3)
        Me.lnkBuildGroups.Location = New System.Drawing.Point(3, 420)
        Me.lnkBuildGroups.Margin = New System.Windows.Forms.Padding(3)
        Me.lnkBuildGroups.Name = "lnkBuildGroups"
        Me.lnkBuildGroups.Padding = New System.Windows.Forms.Padding(2)
        Me.lnkBuildGroups.Size = New System.Drawing.Size(292, 19)
        Me.lnkBuildGroups.TabIndex = 6
        Me.lnkBuildGroups.TabStop = True
        Me.lnkBuildGroups.Text = "Build groups from aggregate stations and parameters"
        '
        'Label20
        '
        Me.Label20.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(218, 1)
        Me.Label20.Name = "Label20"
        Me.Label20.Padding = New System.Windows.Forms.Padding(0, 3, 0, 3)
        Me.Label20.Size = New System.Drawing.Size(96, 21)
        Me.Label20.TabIndex = 1
        Me.Label20.Text = "G&roup Properties"
        '
        'GroupBox2
        '
        Me.GroupBox2.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox2.AutoSize = True
        Me.GroupBox2.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.TableLayoutPanel1.SetColumnSpan(Me.GroupBox2, 2)
        Me.GroupBox2.Controls.Add(Me.TableLayoutPanel6)
        Me.GroupBox2.Location = New System.Drawing.Point(3, 260)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(350, 80)
        Me.GroupBox2.TabIndex = 9
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Desired Time Range:"
        '
        'TableLayoutPanel6
        '
        Me.TableLayoutPanel6.AutoSize = True
        Me.TableLayoutPanel6.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.TableLayoutPanel6.ColumnCount = 2
        Me.TableLayoutPanel6.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel6.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel6.Controls.Add(Me.Label9, 0, 0)
        Me.TableLayoutPanel6.Controls.Add(Me.Label10, 0, 1)
        Me.TableLayoutPanel6.Controls.Add(Me.dtMinDate, 1, 0)
        Me.TableLayoutPanel6.Controls.Add(Me.dtMaxDate, 1, 1)
        Me.TableLayoutPanel6.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel6.Location = New System.Drawing.Point(3, 19)
        Me.TableLayoutPanel6.Name = "TableLayoutPanel6"
        Me.TableLayoutPanel6.RowCount = 2
        Me.TableLayoutPanel6.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel6.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel6.Size = New System.Drawing.Size(344, 58)
        Me.TableLayoutPanel6.TabIndex = 0
        '
        'Label9
        '
        Me.Label9.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(3, 7)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(78, 15)
        Me.Label9.TabIndex = 0
        Me.Label9.Text = "Starting &Date:"
        '
        'Label10
        '
        Me.Label10.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(3, 36)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(74, 15)
        Me.Label10.TabIndex = 2
        Me.Label10.Text = "&Ending Date:"
        '
        'dtMinDate
        '
        Me.dtMinDate.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dtMinDate.DropDownAlign = System.Windows.Forms.LeftRightAlignment.Right
        Me.dtMinDate.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.HelpProvider1.SetHelpString(Me.dtMinDate, "Select the starting date for comparison of measured and simulated data")
        Me.dtMinDate.Location = New System.Drawing.Point(175, 3)
        Me.dtMinDate.Name = "dtMinDate"
        Me.HelpProvider1.SetShowHelp(Me.dtMinDate, True)
        Me.dtMinDate.Size = New System.Drawing.Size(166, 23)
        Me.dtMinDate.TabIndex = 1
        '
        'dtMaxDate
        '
        Me.dtMaxDate.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dtMaxDate.DropDownAlign = System.Windows.Forms.LeftRightAlignment.Right
        Me.dtMaxDate.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.HelpProvider1.SetHelpString(Me.dtMaxDate, "Select the ending date for comparison of measured and simulated data")
        Me.dtMaxDate.Location = New System.Drawing.Point(175, 32)
        Me.dtMaxDate.Name = "dtMaxDate"
        Me.HelpProvider1.SetShowHelp(Me.dtMaxDate, True)
        Me.dtMaxDate.Size = New System.Drawing.Size(166, 23)
        Me.dtMaxDate.TabIndex = 3
        '
        'btnStationsAgg
        '
        Me.btnStationsAgg.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnStationsAgg.AutoSize = True
        Me.btnStationsAgg.ContextMenuStrip = Me.mnuStaList
        Me.btnStationsAgg.Image = My.Resources.Resources.NewDocumentHS
        Me.btnStationsAgg.Location = New System.Drawing.Point(3, 229)
        Me.btnStationsAgg.Name = "btnStationsAgg"
        Me.btnStationsAgg.Size = New System.Drawing.Size(172, 25)
        Me.btnStationsAgg.SplitMenuStrip = Me.mnuStaList
        Me.btnStationsAgg.TabIndex = 7
        Me.btnStationsAgg.Text = "N&ew Station..."
        Me.btnStationsAgg.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnStationsAgg.UseVisualStyleBackColor = True
        '
        'btnParmsAgg
        '
        Me.btnParmsAgg.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnParmsAgg.AutoSize = True
        Me.btnParmsAgg.ContextMenuStrip = Me.mnuParmList
        Me.btnParmsAgg.Image = My.Resources.Resources.NewDocumentHS
        Me.btnParmsAgg.Location = New System.Drawing.Point(181, 229)
        Me.btnParmsAgg.Name = "btnParmsAgg"
        Me.btnParmsAgg.Size = New System.Drawing.Size(172, 25)
        Me.btnParmsAgg.SplitMenuStrip = Me.mnuParmList
        Me.btnParmsAgg.TabIndex = 8
        Me.btnParmsAgg.Text = "Ne&w Parameter..."
        Me.btnParmsAgg.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnParmsAgg.UseVisualStyleBackColor = True
        '
        'lnkBuildMeas
        '
        Me.lnkBuildMeas.AutoSize = True
        Me.TableLayoutPanel1.SetColumnSpan(Me.lnkBuildMeas, 3)
        Me.HelpProvider1.SetHelpString(Me.lnkBuildMeas, resources.GetString("lnkBuildMeas.HelpString"))
        Me.lnkBuildMeas.Location = New System.Drawing.Point(3, 343)
        Me.lnkBuildMeas.Name = "lnkBuildMeas"
        Me.lnkBuildMeas.Padding = New System.Windows.Forms.Padding(2)
        Me.HelpProvider1.SetShowHelp(Me.lnkBuildMeas, True)
        Me.lnkBuildMeas.Size = New System.Drawing.Size(324, 19)
        Me.lnkBuildMeas.TabIndex = 11
        Me.lnkBuildMeas.TabStop = True
        Me.lnkBuildMeas.Text = "Build Aggregate lists from checked stations and parameters"
        '
        'TableLayoutPanel9
        '
        Me.TableLayoutPanel9.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel9.ColumnCount = 6
        Me.TableLayoutPanel1.SetColumnSpan(Me.TableLayoutPanel9, 3)
        Me.TableLayoutPanel9.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel9.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 89.0!))
        Me.TableLayoutPanel9.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel9.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel9.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel9.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel9.Controls.Add(Me.btnCancel, 5, 0)
        Me.TableLayoutPanel9.Controls.Add(Me.btnOK, 4, 0)
        Me.TableLayoutPanel9.Controls.Add(Me.btnSave, 2, 0)
        Me.TableLayoutPanel9.Controls.Add(Me.btnLoad, 1, 0)
        Me.TableLayoutPanel9.Controls.Add(Me.btnHelp, 0, 0)
        Me.TableLayoutPanel9.Location = New System.Drawing.Point(3, 365)
        Me.TableLayoutPanel9.Name = "TableLayoutPanel9"
        Me.TableLayoutPanel9.RowCount = 1
        Me.TableLayoutPanel9.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel9.Size = New System.Drawing.Size(709, 35)
        Me.TableLayoutPanel9.TabIndex = 12
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(619, 4)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(87, 27)
        Me.btnCancel.TabIndex = 4
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'btnOK
        '
        Me.btnOK.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.btnOK.Location = New System.Drawing.Point(526, 4)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(87, 27)
        Me.btnOK.TabIndex = 3
        Me.btnOK.Text = "OK"
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'btnSave
        '
        Me.btnSave.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.HelpProvider1.SetHelpString(Me.btnSave, "Save these mappings to a text file that can be reused with other datasets")
        Me.btnSave.Image = My.Resources.Resources.saveHS
        Me.btnSave.Location = New System.Drawing.Point(181, 4)
        Me.btnSave.Name = "btnSave"
        Me.HelpProvider1.SetShowHelp(Me.btnSave, True)
        Me.btnSave.Size = New System.Drawing.Size(87, 27)
        Me.btnSave.TabIndex = 2
        Me.btnSave.Text = "&Save..."
        Me.btnSave.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnSave.UseVisualStyleBackColor = True
        '
        'btnLoad
        '
        Me.btnLoad.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.HelpProvider1.SetHelpString(Me.btnLoad, "Load previously defined station and parameter mappings from text file; note that " &
        "the data files must be compatible (having the same station and parameter names)")
        Me.btnLoad.Image = My.Resources.Resources.openfolderhs
        Me.btnLoad.Location = New System.Drawing.Point(92, 4)
        Me.btnLoad.Name = "btnLoad"
        Me.HelpProvider1.SetShowHelp(Me.btnLoad, True)
        Me.btnLoad.Size = New System.Drawing.Size(83, 27)
        Me.btnLoad.TabIndex = 1
        Me.btnLoad.Text = "&Load..."
        Me.btnLoad.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnLoad.UseVisualStyleBackColor = True
        '
        'btnHelp
        '
        Me.btnHelp.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnHelp.Image = My.Resources.Resources.Help
        Me.btnHelp.Location = New System.Drawing.Point(3, 4)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(83, 27)
        Me.btnHelp.TabIndex = 0
        Me.btnHelp.Text = "&Help"
        Me.btnHelp.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnHelp.UseVisualStyleBackColor = True
        '
        'frmCalibration
        '
        Me.AcceptButton = Me.btnOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(727, 415)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.HelpButton = True
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(743, 454)
        Me.Name = "frmCalibration"
        Me.Padding = New System.Windows.Forms.Padding(6)
        Me.ShowInTaskbar = False
        Me.Text = "Model Calibration Table Mapping"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.mnuStaList.ResumeLayout(False)
        Me.mnuParmList.ResumeLayout(False)
        Me.TableLayoutPanel4.ResumeLayout(False)
        Me.TableLayoutPanel4.PerformLayout()
        Me.TableLayoutPanel5.ResumeLayout(False)
        Me.TableLayoutPanel5.PerformLayout()
        Me.tabMain.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.tblMeas.ResumeLayout(False)
        Me.tblMeas.PerformLayout()
        Me.mnuChkList.ResumeLayout(False)
        Me.grpDepth.ResumeLayout(False)
        Me.TableLayoutPanel7.ResumeLayout(False)
        Me.TableLayoutPanel7.PerformLayout()
        Me.TabPage2.ResumeLayout(False)
        Me.tblSim.ResumeLayout(False)
        Me.tblSim.PerformLayout()
        Me.tblSimGeneral.ResumeLayout(False)
        Me.tblSimGeneral.PerformLayout()
        Me.tblVariables.ResumeLayout(False)
        Me.tblVariables.PerformLayout()
        Me.tblSegments.ResumeLayout(False)
        Me.tblSegments.PerformLayout()
        Me.tabSim.ResumeLayout(False)
        Me.tpEFDC.ResumeLayout(False)
        Me.tblSimEFDC.ResumeLayout(False)
        Me.tblSimEFDC.PerformLayout()
        Me.TableLayoutPanel11.ResumeLayout(False)
        Me.TableLayoutPanel11.PerformLayout()
        Me.TableLayoutPanel10.ResumeLayout(False)
        Me.TableLayoutPanel10.PerformLayout()
        Me.tpTools.ResumeLayout(False)
        Me.TableLayoutPanel13.ResumeLayout(False)
        CType(Me.dgEFDC, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.TableLayoutPanel14.ResumeLayout(False)
        Me.TableLayoutPanel14.PerformLayout()
        Me.TabPage3.ResumeLayout(False)
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel2.PerformLayout()
        Me.mnuList.ResumeLayout(False)
        Me.TabPage4.ResumeLayout(False)
        Me.TableLayoutPanel3.ResumeLayout(False)
        Me.TableLayoutPanel3.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.TableLayoutPanel6.ResumeLayout(False)
        Me.TableLayoutPanel6.PerformLayout()
        Me.TableLayoutPanel9.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
