Partial Class frmSupport
    Inherits System.Windows.Forms.Form

    ''' <summary>The form's controls: one tab per support table (the three group tables share one tab), a filter row above each grid and the command buttons below.</summary>
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.tabStations = New System.Windows.Forms.TabPage()
        Me.tabPCodes = New System.Windows.Forms.TabPage()
        Me.tabBranches = New System.Windows.Forms.TabPage()
        Me.tabGroups = New System.Windows.Forms.TabPage()
        Me.TabPage9 = New System.Windows.Forms.TabPage()
        Me.TabPage4 = New System.Windows.Forms.TabPage()
        Me.tabTracking = New System.Windows.Forms.TabPage()
        Me.TabPage5 = New System.Windows.Forms.TabPage()
        Me.dgStations = New System.Windows.Forms.DataGridView()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cboStationGrpFilter = New System.Windows.Forms.ComboBox()
        Me.chkStationDropdown = New System.Windows.Forms.CheckBox()
        Me.lnkConvertLatLong = New System.Windows.Forms.LinkLabel()
        Me.lblNumRecSta = New System.Windows.Forms.Label()
        Me.dgPCodes = New System.Windows.Forms.DataGridView()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.cboPCodeGrpFilter = New System.Windows.Forms.ComboBox()
        Me.chkPCodeDropDown = New System.Windows.Forms.CheckBox()
        Me.lblNumRecPCode = New System.Windows.Forms.Label()
        Me.dgBranches = New System.Windows.Forms.DataGridView()
        Me.lblNumRecBranch = New System.Windows.Forms.Label()
        Me.lblNumRecGroup = New System.Windows.Forms.Label()
        Me.dgValidate = New System.Windows.Forms.DataGridView()
        Me.cboValidate = New System.Windows.Forms.ComboBox()
        Me.lblNumRecValid = New System.Windows.Forms.Label()
        Me.dgCriteria = New System.Windows.Forms.DataGridView()
        Me.lblRegGroup = New System.Windows.Forms.Label()
        Me.cboRegGroup = New System.Windows.Forms.ComboBox()
        Me.chkCriteriaDropDown = New System.Windows.Forms.CheckBox()
        Me.lblNumRecCriteria = New System.Windows.Forms.Label()
        Me.dgTracking = New System.Windows.Forms.DataGridView()
        Me.lblTableGroup = New System.Windows.Forms.Label()
        Me.cboTableGroup = New System.Windows.Forms.ComboBox()
        Me.lblNumRecTracking = New System.Windows.Forms.Label()
        Me.dgJournal = New System.Windows.Forms.DataGridView()
        Me.cboTableName = New System.Windows.Forms.ComboBox()
        Me.cboJournalType = New System.Windows.Forms.ComboBox()
        Me.cboJournalDisplay = New System.Windows.Forms.ComboBox()
        Me.lblNumRecJournal = New System.Windows.Forms.Label()
        Me.dgStaGrp = New System.Windows.Forms.DataGridView()
        Me.dgPCodeGrp = New System.Windows.Forms.DataGridView()
        Me.dgConvGrp = New System.Windows.Forms.DataGridView()
        Me.cboStationGrp = New System.Windows.Forms.ComboBox()
        Me.cboPCodeGrp = New System.Windows.Forms.ComboBox()
        Me.cboConvGrp = New System.Windows.Forms.ComboBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.pnlButtons = New System.Windows.Forms.FlowLayoutPanel()
        Me.btnFind = New System.Windows.Forms.Button()
        Me.btnFilter = New System.Windows.Forms.Button()
        Me.btnBuild = New System.Windows.Forms.Button()
        Me.btnCheck = New System.Windows.Forms.Button()
        Me.btnImport = New System.Windows.Forms.Button()
        Me.btnGroups = New System.Windows.Forms.Button()
        Me.btnSync = New System.Windows.Forms.Button()
        Me.btnGIS = New System.Windows.Forms.Button()
        Me.btnJournal = New System.Windows.Forms.Button()
        Me.btnApply = New System.Windows.Forms.Button()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.btnHelp = New System.Windows.Forms.Button()
        Me.HelpProvider1 = New System.Windows.Forms.HelpProvider()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.SuspendLayout()
        '
        'TabControl1
        '
        Me.TabControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.Controls.Add(Me.tabStations)
        Me.TabControl1.Controls.Add(Me.tabPCodes)
        Me.TabControl1.Controls.Add(Me.tabBranches)
        Me.TabControl1.Controls.Add(Me.tabGroups)
        Me.TabControl1.Controls.Add(Me.TabPage9)
        Me.TabControl1.Controls.Add(Me.TabPage4)
        Me.TabControl1.Controls.Add(Me.tabTracking)
        Me.TabControl1.Controls.Add(Me.TabPage5)
        '
        'tabStations
        '
        Me.tabStations.Name = "tabStations"
        Me.tabStations.Text = "Stations"
        Me.tabStations.UseVisualStyleBackColor = True
        Me.Label1.Name = "Label1"
        Me.Label1.Location = New System.Drawing.Point(8, 8)
        Me.Label1.Size = New System.Drawing.Size(90, 20)
        Me.Label1.Text = "Station &Group:"
        Me.tabStations.Controls.Add(Me.Label1)
        Me.cboStationGrpFilter.Name = "cboStationGrpFilter"
        Me.cboStationGrpFilter.Location = New System.Drawing.Point(100, 5)
        Me.cboStationGrpFilter.Size = New System.Drawing.Size(160, 21)
        Me.cboStationGrpFilter.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.tabStations.Controls.Add(Me.cboStationGrpFilter)
        Me.chkStationDropdown.Name = "chkStationDropdown"
        Me.chkStationDropdown.Location = New System.Drawing.Point(275, 5)
        Me.chkStationDropdown.Size = New System.Drawing.Size(150, 20)
        Me.chkStationDropdown.Text = "Use drop-down lists"
        Me.tabStations.Controls.Add(Me.chkStationDropdown)
        Me.lnkConvertLatLong.Name = "lnkConvertLatLong"
        Me.lnkConvertLatLong.Location = New System.Drawing.Point(430, 8)
        Me.lnkConvertLatLong.Size = New System.Drawing.Size(170, 20)
        Me.lnkConvertLatLong.Text = "Convert UTM to Lat/Long..."
        Me.tabStations.Controls.Add(Me.lnkConvertLatLong)
        Me.lblNumRecSta.Name = "lblNumRecSta"
        Me.lblNumRecSta.Anchor = CType(System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.lblNumRecSta.Location = New System.Drawing.Point(620, 8)
        Me.lblNumRecSta.Size = New System.Drawing.Size(150, 20)
        Me.lblNumRecSta.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.tabStations.Controls.Add(Me.lblNumRecSta)
        Me.dgStations.Name = "dgStations"
        Me.dgStations.Anchor = CType(System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.dgStations.Location = New System.Drawing.Point(3, 32)
        Me.dgStations.Size = New System.Drawing.Size(768, 420)
        Me.tabStations.Controls.Add(Me.dgStations)
        '
        'tabPCodes
        '
        Me.tabPCodes.Name = "tabPCodes"
        Me.tabPCodes.Text = "PCodes"
        Me.tabPCodes.UseVisualStyleBackColor = True
        Me.Label2.Name = "Label2"
        Me.Label2.Location = New System.Drawing.Point(8, 8)
        Me.Label2.Size = New System.Drawing.Size(90, 20)
        Me.Label2.Text = "PCode &Group:"
        Me.tabPCodes.Controls.Add(Me.Label2)
        Me.cboPCodeGrpFilter.Name = "cboPCodeGrpFilter"
        Me.cboPCodeGrpFilter.Location = New System.Drawing.Point(100, 5)
        Me.cboPCodeGrpFilter.Size = New System.Drawing.Size(160, 21)
        Me.cboPCodeGrpFilter.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.tabPCodes.Controls.Add(Me.cboPCodeGrpFilter)
        Me.chkPCodeDropDown.Name = "chkPCodeDropDown"
        Me.chkPCodeDropDown.Location = New System.Drawing.Point(275, 5)
        Me.chkPCodeDropDown.Size = New System.Drawing.Size(150, 20)
        Me.chkPCodeDropDown.Text = "Use drop-down lists"
        Me.tabPCodes.Controls.Add(Me.chkPCodeDropDown)
        Me.lblNumRecPCode.Name = "lblNumRecPCode"
        Me.lblNumRecPCode.Anchor = CType(System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.lblNumRecPCode.Location = New System.Drawing.Point(620, 8)
        Me.lblNumRecPCode.Size = New System.Drawing.Size(150, 20)
        Me.lblNumRecPCode.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.tabPCodes.Controls.Add(Me.lblNumRecPCode)
        Me.dgPCodes.Name = "dgPCodes"
        Me.dgPCodes.Anchor = CType(System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.dgPCodes.Location = New System.Drawing.Point(3, 32)
        Me.dgPCodes.Size = New System.Drawing.Size(768, 420)
        Me.tabPCodes.Controls.Add(Me.dgPCodes)
        '
        'tabBranches
        '
        Me.tabBranches.Name = "tabBranches"
        Me.tabBranches.Text = "Branches"
        Me.tabBranches.UseVisualStyleBackColor = True
        Me.lblNumRecBranch.Name = "lblNumRecBranch"
        Me.lblNumRecBranch.Anchor = CType(System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.lblNumRecBranch.Location = New System.Drawing.Point(620, 8)
        Me.lblNumRecBranch.Size = New System.Drawing.Size(150, 20)
        Me.lblNumRecBranch.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.tabBranches.Controls.Add(Me.lblNumRecBranch)
        Me.dgBranches.Name = "dgBranches"
        Me.dgBranches.Anchor = CType(System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.dgBranches.Location = New System.Drawing.Point(3, 32)
        Me.dgBranches.Size = New System.Drawing.Size(768, 420)
        Me.tabBranches.Controls.Add(Me.dgBranches)
        '
        'tabGroups
        '
        Me.tabGroups.Name = "tabGroups"
        Me.tabGroups.Text = "Groups"
        Me.tabGroups.UseVisualStyleBackColor = True
        Me.lblNumRecGroup.Name = "lblNumRecGroup"
        Me.lblNumRecGroup.Anchor = CType(System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.lblNumRecGroup.Location = New System.Drawing.Point(620, 8)
        Me.lblNumRecGroup.Size = New System.Drawing.Size(150, 20)
        Me.lblNumRecGroup.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.tabGroups.Controls.Add(Me.lblNumRecGroup)
        '
        'TabPage9
        '
        Me.TabPage9.Name = "TabPage9"
        Me.TabPage9.Text = "Validation"
        Me.TabPage9.UseVisualStyleBackColor = True
        Me.cboValidate.Name = "cboValidate"
        Me.cboValidate.Location = New System.Drawing.Point(8, 5)
        Me.cboValidate.Size = New System.Drawing.Size(560, 21)
        Me.cboValidate.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.TabPage9.Controls.Add(Me.cboValidate)
        Me.lblNumRecValid.Name = "lblNumRecValid"
        Me.lblNumRecValid.Anchor = CType(System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.lblNumRecValid.Location = New System.Drawing.Point(620, 8)
        Me.lblNumRecValid.Size = New System.Drawing.Size(150, 20)
        Me.lblNumRecValid.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.TabPage9.Controls.Add(Me.lblNumRecValid)
        Me.dgValidate.Name = "dgValidate"
        Me.dgValidate.Anchor = CType(System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.dgValidate.Location = New System.Drawing.Point(3, 32)
        Me.dgValidate.Size = New System.Drawing.Size(768, 420)
        Me.TabPage9.Controls.Add(Me.dgValidate)
        '
        'TabPage4
        '
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.Text = "Criteria"
        Me.TabPage4.UseVisualStyleBackColor = True
        Me.lblRegGroup.Name = "lblRegGroup"
        Me.lblRegGroup.Location = New System.Drawing.Point(8, 8)
        Me.lblRegGroup.Size = New System.Drawing.Size(110, 20)
        Me.lblRegGroup.Text = "&Regulatory Group:"
        Me.TabPage4.Controls.Add(Me.lblRegGroup)
        Me.cboRegGroup.Name = "cboRegGroup"
        Me.cboRegGroup.Location = New System.Drawing.Point(120, 5)
        Me.cboRegGroup.Size = New System.Drawing.Size(200, 21)
        Me.cboRegGroup.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.TabPage4.Controls.Add(Me.cboRegGroup)
        Me.chkCriteriaDropDown.Name = "chkCriteriaDropDown"
        Me.chkCriteriaDropDown.Location = New System.Drawing.Point(335, 5)
        Me.chkCriteriaDropDown.Size = New System.Drawing.Size(150, 20)
        Me.chkCriteriaDropDown.Text = "Use drop-down lists"
        Me.TabPage4.Controls.Add(Me.chkCriteriaDropDown)
        Me.lblNumRecCriteria.Name = "lblNumRecCriteria"
        Me.lblNumRecCriteria.Anchor = CType(System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.lblNumRecCriteria.Location = New System.Drawing.Point(620, 8)
        Me.lblNumRecCriteria.Size = New System.Drawing.Size(150, 20)
        Me.lblNumRecCriteria.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.TabPage4.Controls.Add(Me.lblNumRecCriteria)
        Me.dgCriteria.Name = "dgCriteria"
        Me.dgCriteria.Anchor = CType(System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.dgCriteria.Location = New System.Drawing.Point(3, 32)
        Me.dgCriteria.Size = New System.Drawing.Size(768, 420)
        Me.TabPage4.Controls.Add(Me.dgCriteria)
        '
        'tabTracking
        '
        Me.tabTracking.Name = "tabTracking"
        Me.tabTracking.Text = "Tracking"
        Me.tabTracking.UseVisualStyleBackColor = True
        Me.lblTableGroup.Name = "lblTableGroup"
        Me.lblTableGroup.Location = New System.Drawing.Point(8, 8)
        Me.lblTableGroup.Size = New System.Drawing.Size(90, 20)
        Me.lblTableGroup.Text = "Table &Group:"
        Me.tabTracking.Controls.Add(Me.lblTableGroup)
        Me.cboTableGroup.Name = "cboTableGroup"
        Me.cboTableGroup.Location = New System.Drawing.Point(100, 5)
        Me.cboTableGroup.Size = New System.Drawing.Size(200, 21)
        Me.cboTableGroup.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.tabTracking.Controls.Add(Me.cboTableGroup)
        Me.lblNumRecTracking.Name = "lblNumRecTracking"
        Me.lblNumRecTracking.Anchor = CType(System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.lblNumRecTracking.Location = New System.Drawing.Point(620, 8)
        Me.lblNumRecTracking.Size = New System.Drawing.Size(150, 20)
        Me.lblNumRecTracking.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.tabTracking.Controls.Add(Me.lblNumRecTracking)
        Me.dgTracking.Name = "dgTracking"
        Me.dgTracking.Anchor = CType(System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.dgTracking.Location = New System.Drawing.Point(3, 32)
        Me.dgTracking.Size = New System.Drawing.Size(768, 420)
        Me.tabTracking.Controls.Add(Me.dgTracking)
        '
        'TabPage5
        '
        Me.TabPage5.Name = "TabPage5"
        Me.TabPage5.Text = "Journal"
        Me.TabPage5.UseVisualStyleBackColor = True
        Me.cboTableName.Name = "cboTableName"
        Me.cboTableName.Location = New System.Drawing.Point(8, 5)
        Me.cboTableName.Size = New System.Drawing.Size(200, 21)
        Me.cboTableName.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.TabPage5.Controls.Add(Me.cboTableName)
        Me.cboJournalType.Name = "cboJournalType"
        Me.cboJournalType.Location = New System.Drawing.Point(215, 5)
        Me.cboJournalType.Size = New System.Drawing.Size(130, 21)
        Me.cboJournalType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.TabPage5.Controls.Add(Me.cboJournalType)
        Me.cboJournalDisplay.Name = "cboJournalDisplay"
        Me.cboJournalDisplay.Location = New System.Drawing.Point(350, 5)
        Me.cboJournalDisplay.Size = New System.Drawing.Size(130, 21)
        Me.cboJournalDisplay.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.TabPage5.Controls.Add(Me.cboJournalDisplay)
        Me.lblNumRecJournal.Name = "lblNumRecJournal"
        Me.lblNumRecJournal.Anchor = CType(System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.lblNumRecJournal.Location = New System.Drawing.Point(620, 8)
        Me.lblNumRecJournal.Size = New System.Drawing.Size(150, 20)
        Me.lblNumRecJournal.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.TabPage5.Controls.Add(Me.lblNumRecJournal)
        Me.dgJournal.Name = "dgJournal"
        Me.dgJournal.Anchor = CType(System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.dgJournal.Location = New System.Drawing.Point(3, 32)
        Me.dgJournal.Size = New System.Drawing.Size(768, 420)
        Me.TabPage5.Controls.Add(Me.dgJournal)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Text = "Station Groups"
        Me.GroupBox2.Location = New System.Drawing.Point(3, 32)
        Me.GroupBox2.Size = New System.Drawing.Size(252, 420)
        Me.GroupBox2.Anchor = CType(System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left, System.Windows.Forms.AnchorStyles)
        Me.cboStationGrp.Name = "cboStationGrp"
        Me.cboStationGrp.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboStationGrp.Location = New System.Drawing.Point(6, 18)
        Me.cboStationGrp.Size = New System.Drawing.Size(240, 21)
        Me.dgStaGrp.Name = "dgStaGrp"
        Me.dgStaGrp.Anchor = CType(System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.dgStaGrp.Location = New System.Drawing.Point(6, 45)
        Me.dgStaGrp.Size = New System.Drawing.Size(240, 369)
        Me.GroupBox2.Controls.Add(Me.cboStationGrp)
        Me.GroupBox2.Controls.Add(Me.dgStaGrp)
        Me.tabGroups.Controls.Add(Me.GroupBox2)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Text = "PCode Groups"
        Me.GroupBox3.Location = New System.Drawing.Point(260, 32)
        Me.GroupBox3.Size = New System.Drawing.Size(252, 420)
        Me.GroupBox3.Anchor = CType(System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left, System.Windows.Forms.AnchorStyles)
        Me.cboPCodeGrp.Name = "cboPCodeGrp"
        Me.cboPCodeGrp.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboPCodeGrp.Location = New System.Drawing.Point(6, 18)
        Me.cboPCodeGrp.Size = New System.Drawing.Size(240, 21)
        Me.dgPCodeGrp.Name = "dgPCodeGrp"
        Me.dgPCodeGrp.Anchor = CType(System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.dgPCodeGrp.Location = New System.Drawing.Point(6, 45)
        Me.dgPCodeGrp.Size = New System.Drawing.Size(240, 369)
        Me.GroupBox3.Controls.Add(Me.cboPCodeGrp)
        Me.GroupBox3.Controls.Add(Me.dgPCodeGrp)
        Me.tabGroups.Controls.Add(Me.GroupBox3)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Text = "Conversion Groups"
        Me.GroupBox4.Location = New System.Drawing.Point(517, 32)
        Me.GroupBox4.Size = New System.Drawing.Size(252, 420)
        Me.GroupBox4.Anchor = CType(System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left, System.Windows.Forms.AnchorStyles)
        Me.cboConvGrp.Name = "cboConvGrp"
        Me.cboConvGrp.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboConvGrp.Location = New System.Drawing.Point(6, 18)
        Me.cboConvGrp.Size = New System.Drawing.Size(240, 21)
        Me.dgConvGrp.Name = "dgConvGrp"
        Me.dgConvGrp.Anchor = CType(System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.dgConvGrp.Location = New System.Drawing.Point(6, 45)
        Me.dgConvGrp.Size = New System.Drawing.Size(240, 369)
        Me.GroupBox4.Controls.Add(Me.cboConvGrp)
        Me.GroupBox4.Controls.Add(Me.dgConvGrp)
        Me.tabGroups.Controls.Add(Me.GroupBox4)
        Me.cboJournalDisplay.Items.AddRange(New Object() {"Last 30 Days", "Last 12 Months", "All Entries"})
        '
        'pnlButtons
        '
        Me.pnlButtons.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlButtons.Name = "pnlButtons"
        Me.pnlButtons.Size = New System.Drawing.Size(784, 34)
        Me.btnFind.Name = "btnFind"
        Me.btnFind.Size = New System.Drawing.Size(60, 25)
        Me.btnFind.Text = "&Find..."
        Me.pnlButtons.Controls.Add(Me.btnFind)
        Me.btnFilter.Name = "btnFilter"
        Me.btnFilter.Size = New System.Drawing.Size(60, 25)
        Me.btnFilter.Text = "Fil&ter..."
        Me.pnlButtons.Controls.Add(Me.btnFilter)
        Me.btnBuild.Name = "btnBuild"
        Me.btnBuild.Size = New System.Drawing.Size(60, 25)
        Me.btnBuild.Text = "&Build"
        Me.pnlButtons.Controls.Add(Me.btnBuild)
        Me.btnCheck.Name = "btnCheck"
        Me.btnCheck.Size = New System.Drawing.Size(60, 25)
        Me.btnCheck.Text = "&Check"
        Me.pnlButtons.Controls.Add(Me.btnCheck)
        Me.btnImport.Name = "btnImport"
        Me.btnImport.Size = New System.Drawing.Size(60, 25)
        Me.btnImport.Text = "&Import..."
        Me.pnlButtons.Controls.Add(Me.btnImport)
        Me.btnGroups.Name = "btnGroups"
        Me.btnGroups.Size = New System.Drawing.Size(60, 25)
        Me.btnGroups.Text = "Gr&oups..."
        Me.pnlButtons.Controls.Add(Me.btnGroups)
        Me.btnSync.Name = "btnSync"
        Me.btnSync.Size = New System.Drawing.Size(60, 25)
        Me.btnSync.Text = "S&ync"
        Me.pnlButtons.Controls.Add(Me.btnSync)
        Me.btnGIS.Name = "btnGIS"
        Me.btnGIS.Size = New System.Drawing.Size(60, 25)
        Me.btnGIS.Text = "&GIS..."
        Me.pnlButtons.Controls.Add(Me.btnGIS)
        Me.btnJournal.Name = "btnJournal"
        Me.btnJournal.Size = New System.Drawing.Size(60, 25)
        Me.btnJournal.Text = "&Journal..."
        Me.pnlButtons.Controls.Add(Me.btnJournal)
        Me.btnApply.Name = "btnApply"
        Me.btnApply.Size = New System.Drawing.Size(60, 25)
        Me.btnApply.Text = "&Apply"
        Me.pnlButtons.Controls.Add(Me.btnApply)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(60, 25)
        Me.btnClose.Text = "&Close"
        Me.pnlButtons.Controls.Add(Me.btnClose)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(60, 25)
        Me.btnHelp.Text = "&Help"
        Me.pnlButtons.Controls.Add(Me.btnHelp)
        '
        'frmSupport
        '
        Me.ClientSize = New System.Drawing.Size(784, 530)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.pnlButtons)
        Me.Name = "frmSupport"
        Me.Text = "Support Tables"
        Me.ResumeLayout(False)
    End Sub

    Private components As System.ComponentModel.IContainer
    Friend WithEvents tabStations As System.Windows.Forms.TabPage
    Friend WithEvents tabPCodes As System.Windows.Forms.TabPage
    Friend WithEvents tabBranches As System.Windows.Forms.TabPage
    Friend WithEvents tabGroups As System.Windows.Forms.TabPage
    Friend WithEvents tabTracking As System.Windows.Forms.TabPage
    Friend WithEvents pnlButtons As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents lblRegGroup As System.Windows.Forms.Label
    Friend WithEvents lblTableGroup As System.Windows.Forms.Label
    Friend WithEvents btnClose As System.Windows.Forms.Button
End Class
