Partial Class frmExportLSPC
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmExportLSPC))
        Me.TabMain = New System.Windows.Forms.TabControl()
        Me.TabPage4 = New System.Windows.Forms.TabPage()
        Me.TableLayoutPanel4 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.TableLayoutPanel5 = New System.Windows.Forms.TableLayoutPanel()
        Me.dgModelParm = New System.Windows.Forms.DataGridView()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.TabPage8 = New System.Windows.Forms.TabPage()
        Me.TableLayoutPanel6 = New System.Windows.Forms.TableLayoutPanel()
        Me.dgSummary = New System.Windows.Forms.DataGridView()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.TableLayoutPanel7 = New System.Windows.Forms.TableLayoutPanel()
        Me.dgStations = New System.Windows.Forms.DataGridView()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.TableLayoutPanel8 = New System.Windows.Forms.TableLayoutPanel()
        Me.dgPCodes = New System.Windows.Forms.DataGridView()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtLoadMult = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtMult = New System.Windows.Forms.TextBox()
        Me.txtFlowMult = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.cboFlowPCode = New System.Windows.Forms.ComboBox()
        Me.TabPage12 = New System.Windows.Forms.TabPage()
        Me.TableLayoutPanel12 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.cboNOrgan = New System.Windows.Forms.ComboBox()
        Me.cboNH3 = New System.Windows.Forms.ComboBox()
        Me.cboNOX = New System.Windows.Forms.ComboBox()
        Me.cboNTotal = New System.Windows.Forms.ComboBox()
        Me.cboPTotal = New System.Windows.Forms.ComboBox()
        Me.cboPOrtho = New System.Windows.Forms.ComboBox()
        Me.cboPOrgan = New System.Windows.Forms.ComboBox()
        Me.txtNOrgan = New System.Windows.Forms.TextBox()
        Me.txtNH3 = New System.Windows.Forms.TextBox()
        Me.txtNOX = New System.Windows.Forms.TextBox()
        Me.TextBox4 = New System.Windows.Forms.TextBox()
        Me.TextBox5 = New System.Windows.Forms.TextBox()
        Me.txtPOrtho = New System.Windows.Forms.TextBox()
        Me.txtPOrgan = New System.Windows.Forms.TextBox()
        Me.TabPage10 = New System.Windows.Forms.TabPage()
        Me.TableLayoutPanel9 = New System.Windows.Forms.TableLayoutPanel()
        Me.dgDefaults = New System.Windows.Forms.DataGridView()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.TabPage5 = New System.Windows.Forms.TabPage()
        Me.TabPreview = New WRDB.Controls.TabControl()
        Me.TabPage9 = New System.Windows.Forms.TabPage()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.lblMaxMissing = New System.Windows.Forms.Label()
        Me.txtMaxMissing = New System.Windows.Forms.TextBox()
        Me.chkAddMissing = New System.Windows.Forms.CheckBox()
        Me.chkStairstep = New System.Windows.Forms.CheckBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.dtStartDate = New System.Windows.Forms.DateTimePicker()
        Me.dtEndDate = New System.Windows.Forms.DateTimePicker()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.lblOutlier = New System.Windows.Forms.Label()
        Me.txtOutlier = New System.Windows.Forms.TextBox()
        Me.chkOutlier = New System.Windows.Forms.CheckBox()
        Me.TabPage13 = New System.Windows.Forms.TabPage()
        Me.TableLayoutPanel13 = New System.Windows.Forms.TableLayoutPanel()
        Me.dgCrosstabRaw = New System.Windows.Forms.DataGridView()
        Me.btnRefreshRaw = New System.Windows.Forms.Button()
        Me.TabPage11 = New System.Windows.Forms.TabPage()
        Me.TableLayoutPanel10 = New System.Windows.Forms.TableLayoutPanel()
        Me.cboStatistic = New System.Windows.Forms.ComboBox()
        Me.cboStationID = New System.Windows.Forms.ComboBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.cboStatType = New System.Windows.Forms.ComboBox()
        Me.btnRefreshStats = New System.Windows.Forms.Button()
        Me.TabStationStats = New WRDB.Controls.TabControl()
        Me.TabPage14 = New System.Windows.Forms.TabPage()
        Me.dgStationStats = New System.Windows.Forms.DataGridView()
        Me.TabPage15 = New System.Windows.Forms.TabPage()
        Me.zgStationStats = New ZedGraph.ZedGraphControl()
        Me.TabPage6 = New System.Windows.Forms.TabPage()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.lnkWarnings = New System.Windows.Forms.LinkLabel()
        Me.btnExcel = New System.Windows.Forms.Button()
        Me.btnRefresh = New System.Windows.Forms.Button()
        Me.btnSort = New System.Windows.Forms.Button()
        Me.btnPreview = New System.Windows.Forms.Button()
        Me.lblOutliersFound = New System.Windows.Forms.Label()
        Me.dgCrosstabProc = New System.Windows.Forms.DataGridView()
        Me.TableLayoutPanel11 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.lblLegendFound = New System.Windows.Forms.Label()
        Me.lblLegendMissing = New System.Windows.Forms.Label()
        Me.lblLegendAverage = New System.Windows.Forms.Label()
        Me.lblLegendMonthly = New System.Windows.Forms.Label()
        Me.lblLegendNoConc = New System.Windows.Forms.Label()
        Me.lblLegendNoFlow = New System.Windows.Forms.Label()
        Me.lblLegendZeroFlow = New System.Windows.Forms.Label()
        Me.lblLegendOutlier = New System.Windows.Forms.Label()
        Me.lblLegendSpeciation = New System.Windows.Forms.Label()
        Me.lblLegendDefaults = New System.Windows.Forms.Label()
        Me.lblLegendComputed = New System.Windows.Forms.Label()
        Me.TabPage7 = New System.Windows.Forms.TabPage()
        Me.TableLayoutPanel3 = New System.Windows.Forms.TableLayoutPanel()
        Me.btnTimeseries = New System.Windows.Forms.Button()
        Me.dgTimeseries = New System.Windows.Forms.DataGridView()
        Me.btnClearGrid = New System.Windows.Forms.Button()
        Me.btnClearTable = New System.Windows.Forms.Button()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.btnReset = New System.Windows.Forms.Button()
        Me.HelpProvider1 = New System.Windows.Forms.HelpProvider()
        Me.btnOpenMDB = New System.Windows.Forms.Button()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.TabMain.SuspendLayout()
        Me.TabPage4.SuspendLayout()
        Me.TableLayoutPanel4.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        Me.TableLayoutPanel5.SuspendLayout()
        CType(Me.dgModelParm, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage8.SuspendLayout()
        Me.TableLayoutPanel6.SuspendLayout()
        CType(Me.dgSummary, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage1.SuspendLayout()
        Me.TableLayoutPanel7.SuspendLayout()
        CType(Me.dgStations, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage2.SuspendLayout()
        Me.TableLayoutPanel8.SuspendLayout()
        CType(Me.dgPCodes, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage12.SuspendLayout()
        Me.TableLayoutPanel12.SuspendLayout()
        Me.TabPage10.SuspendLayout()
        Me.TableLayoutPanel9.SuspendLayout()
        CType(Me.dgDefaults, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage5.SuspendLayout()
        Me.TabPreview.SuspendLayout()
        Me.TabPage9.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.TabPage13.SuspendLayout()
        Me.TableLayoutPanel13.SuspendLayout()
        CType(Me.dgCrosstabRaw, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage11.SuspendLayout()
        Me.TableLayoutPanel10.SuspendLayout()
        Me.TabStationStats.SuspendLayout()
        Me.TabPage14.SuspendLayout()
        CType(Me.dgStationStats, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage15.SuspendLayout()
        Me.TabPage6.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.Panel1.SuspendLayout()
        CType(Me.dgCrosstabProc, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TableLayoutPanel11.SuspendLayout()
        Me.TabPage7.SuspendLayout()
        Me.TableLayoutPanel3.SuspendLayout()
        CType(Me.dgTimeseries, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'TabMain
        '
        Me.TabMain.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.TabMain.Controls.Add(Me.TabPage4)
        Me.TabMain.Controls.Add(Me.TabPage3)
        Me.TabMain.Controls.Add(Me.TabPage8)
        Me.TabMain.Controls.Add(Me.TabPage1)
        Me.TabMain.Controls.Add(Me.TabPage2)
        Me.TabMain.Controls.Add(Me.TabPage12)
        Me.TabMain.Controls.Add(Me.TabPage10)
        Me.TabMain.Controls.Add(Me.TabPage5)
        Me.TabMain.HotTrack = True
        Me.TabMain.ItemSize = New System.Drawing.Size(68, 30)
        Me.TabMain.Location = New System.Drawing.Point(14, 14)
        Me.TabMain.Name = "TabMain"
        Me.TabMain.SelectedIndex = 0
        Me.TabMain.Size = New System.Drawing.Size(699, 392)
        Me.TabMain.TabIndex = 0
        '
        'TabPage4
        '
        Me.TabPage4.Controls.Add(Me.TableLayoutPanel4)
        Me.TabPage4.Location = New System.Drawing.Point(4, 34)
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage4.Size = New System.Drawing.Size(691, 354)
        Me.TabPage4.TabIndex = 0
        Me.TabPage4.Text = "Introduction"
        Me.TabPage4.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel4
        '
        Me.TableLayoutPanel4.ColumnCount = 2
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 62.97968!))
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 37.02032!))
        Me.TableLayoutPanel4.Controls.Add(Me.Label3, 0, 0)
        Me.TableLayoutPanel4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel4.Location = New System.Drawing.Point(3, 3)
        Me.TableLayoutPanel4.Name = "TableLayoutPanel4"
        Me.TableLayoutPanel4.RowCount = 4
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 23.0!))
        Me.TableLayoutPanel4.Size = New System.Drawing.Size(685, 348)
        Me.TableLayoutPanel4.TabIndex = 0
        '
        'Label3
        '
        Me.Label3.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.Label3.BackColor = System.Drawing.SystemColors.Info
        Me.Label3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.TableLayoutPanel4.SetColumnSpan(Me.Label3, 2)
        Me.Label3.Location = New System.Drawing.Point(3, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(679, 348)
        Me.Label3.TabIndex = 0
        Me.Label3.Text = resources.GetString("Label3.Text")
        '
        'TabPage3
        '
        Me.TabPage3.Controls.Add(Me.TableLayoutPanel5)
        Me.TabPage3.Location = New System.Drawing.Point(4, 34)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage3.Size = New System.Drawing.Size(691, 354)
        Me.TabPage3.TabIndex = 1
        Me.TabPage3.Text = "LSPC Parameters"
        Me.TabPage3.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel5
        '
        Me.TableLayoutPanel5.ColumnCount = 1
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel5.Controls.Add(Me.dgModelParm, 0, 1)
        Me.TableLayoutPanel5.Controls.Add(Me.Label9, 0, 0)
        Me.TableLayoutPanel5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel5.Location = New System.Drawing.Point(3, 3)
        Me.TableLayoutPanel5.Name = "TableLayoutPanel5"
        Me.TableLayoutPanel5.RowCount = 2
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 69.0!))
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 60.0!))
        Me.TableLayoutPanel5.Size = New System.Drawing.Size(685, 348)
        Me.TableLayoutPanel5.TabIndex = 0
        '
        'dgModelParm
        '
        Me.dgModelParm.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.dgModelParm.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgModelParm.Location = New System.Drawing.Point(3, 72)
        Me.dgModelParm.Name = "dgModelParm"
        Me.dgModelParm.ReadOnly = True
        Me.dgModelParm.ShowCellToolTips = False
        Me.dgModelParm.Size = New System.Drawing.Size(679, 273)
        Me.dgModelParm.TabIndex = 1
        '
        'Label9
        '
        Me.Label9.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.Label9.BackColor = System.Drawing.SystemColors.Info
        Me.Label9.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label9.Location = New System.Drawing.Point(3, 0)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(679, 69)
        Me.Label9.TabIndex = 0
        Me.Label9.Text = "This tab shows read-only views of the two tables in your LSPC database that ident" & _
            "ify the parameters to be modeled."
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TabPage8
        '
        Me.TabPage8.Controls.Add(Me.TableLayoutPanel6)
        Me.TabPage8.Location = New System.Drawing.Point(4, 34)
        Me.TabPage8.Name = "TabPage8"
        Me.TabPage8.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage8.Size = New System.Drawing.Size(691, 354)
        Me.TabPage8.TabIndex = 2
        Me.TabPage8.Text = "WRDB Summary"
        Me.TabPage8.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel6
        '
        Me.TableLayoutPanel6.ColumnCount = 1
        Me.TableLayoutPanel6.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel6.Controls.Add(Me.dgSummary, 0, 1)
        Me.TableLayoutPanel6.Controls.Add(Me.Label10, 0, 0)
        Me.TableLayoutPanel6.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel6.Location = New System.Drawing.Point(3, 3)
        Me.TableLayoutPanel6.Name = "TableLayoutPanel6"
        Me.TableLayoutPanel6.RowCount = 2
        Me.TableLayoutPanel6.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 69.0!))
        Me.TableLayoutPanel6.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel6.Size = New System.Drawing.Size(685, 348)
        Me.TableLayoutPanel6.TabIndex = 0
        '
        'dgSummary
        '
        Me.dgSummary.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.dgSummary.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgSummary.Location = New System.Drawing.Point(3, 72)
        Me.dgSummary.Name = "dgSummary"
        Me.dgSummary.ReadOnly = True
        Me.dgSummary.ShowCellToolTips = False
        Me.dgSummary.Size = New System.Drawing.Size(679, 273)
        Me.dgSummary.TabIndex = 1
        '
        'Label10
        '
        Me.Label10.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.Label10.BackColor = System.Drawing.SystemColors.Info
        Me.Label10.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label10.Location = New System.Drawing.Point(3, 0)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(679, 69)
        Me.Label10.TabIndex = 0
        Me.Label10.Text = resources.GetString("Label10.Text")
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.TableLayoutPanel7)
        Me.TabPage1.Location = New System.Drawing.Point(4, 34)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(691, 354)
        Me.TabPage1.TabIndex = 3
        Me.TabPage1.Text = "Stations"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel7
        '
        Me.TableLayoutPanel7.ColumnCount = 1
        Me.TableLayoutPanel7.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel7.Controls.Add(Me.dgStations, 0, 1)
        Me.TableLayoutPanel7.Controls.Add(Me.Label11, 0, 0)
        Me.TableLayoutPanel7.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel7.Location = New System.Drawing.Point(3, 3)
        Me.TableLayoutPanel7.Name = "TableLayoutPanel7"
        Me.TableLayoutPanel7.RowCount = 2
        Me.TableLayoutPanel7.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 69.0!))
        Me.TableLayoutPanel7.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel7.Size = New System.Drawing.Size(685, 348)
        Me.TableLayoutPanel7.TabIndex = 0
        '
        'dgStations
        '
        Me.dgStations.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.dgStations.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgStations.Location = New System.Drawing.Point(3, 72)
        Me.dgStations.Name = "dgStations"
        Me.dgStations.ShowCellToolTips = False
        Me.dgStations.Size = New System.Drawing.Size(679, 273)
        Me.dgStations.TabIndex = 1
        '
        'Label11
        '
        Me.Label11.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.Label11.BackColor = System.Drawing.SystemColors.Info
        Me.Label11.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label11.Location = New System.Drawing.Point(3, 0)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(679, 69)
        Me.Label11.TabIndex = 0
        Me.Label11.Text = resources.GetString("Label11.Text")
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.TableLayoutPanel8)
        Me.TabPage2.Location = New System.Drawing.Point(4, 34)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(691, 354)
        Me.TabPage2.TabIndex = 4
        Me.TabPage2.Text = "PCodes"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel8
        '
        Me.TableLayoutPanel8.ColumnCount = 2
        Me.TableLayoutPanel8.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel8.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel8.Controls.Add(Me.dgPCodes, 0, 5)
        Me.TableLayoutPanel8.Controls.Add(Me.Label12, 0, 0)
        Me.TableLayoutPanel8.Controls.Add(Me.Label4, 0, 4)
        Me.TableLayoutPanel8.Controls.Add(Me.txtLoadMult, 1, 4)
        Me.TableLayoutPanel8.Controls.Add(Me.Label1, 0, 3)
        Me.TableLayoutPanel8.Controls.Add(Me.txtMult, 1, 3)
        Me.TableLayoutPanel8.Controls.Add(Me.txtFlowMult, 1, 2)
        Me.TableLayoutPanel8.Controls.Add(Me.Label5, 0, 2)
        Me.TableLayoutPanel8.Controls.Add(Me.Label2, 0, 1)
        Me.TableLayoutPanel8.Controls.Add(Me.cboFlowPCode, 1, 1)
        Me.TableLayoutPanel8.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel8.Location = New System.Drawing.Point(3, 3)
        Me.TableLayoutPanel8.Name = "TableLayoutPanel8"
        Me.TableLayoutPanel8.RowCount = 6
        Me.TableLayoutPanel8.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 69.0!))
        Me.TableLayoutPanel8.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel8.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel8.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel8.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel8.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel8.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 23.0!))
        Me.TableLayoutPanel8.Size = New System.Drawing.Size(685, 348)
        Me.TableLayoutPanel8.TabIndex = 0
        '
        'dgPCodes
        '
        Me.dgPCodes.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.dgPCodes.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.TableLayoutPanel8.SetColumnSpan(Me.dgPCodes, 2)
        Me.dgPCodes.Location = New System.Drawing.Point(3, 188)
        Me.dgPCodes.Name = "dgPCodes"
        Me.dgPCodes.ShowCellToolTips = False
        Me.dgPCodes.Size = New System.Drawing.Size(679, 157)
        Me.dgPCodes.TabIndex = 9
        '
        'Label12
        '
        Me.Label12.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.Label12.BackColor = System.Drawing.SystemColors.Info
        Me.Label12.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.TableLayoutPanel8.SetColumnSpan(Me.Label12, 2)
        Me.Label12.Location = New System.Drawing.Point(3, 0)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(679, 69)
        Me.Label12.TabIndex = 0
        Me.Label12.Text = "This tab maps the PCodes used in the WRDB project files with the parameter codes " & _
            "used in the LSPCv4 Access MDB file.  This step will not allow a user to select a " & _
            "WRDB PCode more than once."
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label4
        '
        Me.Label4.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(3, 163)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(222, 15)
        Me.Label4.TabIndex = 7
        Me.Label4.Text = "WRDB &Load to LSPC cfs*mg/L multiplier:"
        '
        'txtLoadMult
        '
        Me.txtLoadMult.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.HelpProvider1.SetHelpString(Me.txtLoadMult, "Enter the multiplier to convert WRDB load units to mg/L*cfs (which is required by" & _
                " LSPC). For example, if WRDB load data are measured in kg/d, enter 0.4087 to get " & _
                "mg/L*cfs.")
        Me.txtLoadMult.Location = New System.Drawing.Point(304, 159)
        Me.txtLoadMult.Name = "txtLoadMult"
        Me.HelpProvider1.SetShowHelp(Me.txtLoadMult, True)
        Me.txtLoadMult.Size = New System.Drawing.Size(378, 23)
        Me.txtLoadMult.TabIndex = 8
        '
        'Label1
        '
        Me.Label1.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(3, 134)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(295, 15)
        Me.Label1.TabIndex = 5
        Me.Label1.Text = "&Concentration-flow multiplier to compute WRDB load:"
        '
        'txtMult
        '
        Me.txtMult.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.HelpProvider1.SetHelpString(Me.txtMult, resources.GetString("txtMult.HelpString"))
        Me.txtMult.Location = New System.Drawing.Point(304, 130)
        Me.txtMult.Name = "txtMult"
        Me.HelpProvider1.SetShowHelp(Me.txtMult, True)
        Me.txtMult.Size = New System.Drawing.Size(378, 23)
        Me.txtMult.TabIndex = 6
        '
        'txtFlowMult
        '
        Me.txtFlowMult.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.HelpProvider1.SetHelpString(Me.txtFlowMult, "Enter the multiplier to convert WRDB flow units to cfs (which is required by LSPC" & _
                "). For example, if WRDB flow data are measured in mgd, enter 1.5472 to get cfs.")
        Me.txtFlowMult.Location = New System.Drawing.Point(304, 101)
        Me.txtFlowMult.Name = "txtFlowMult"
        Me.HelpProvider1.SetShowHelp(Me.txtFlowMult, True)
        Me.txtFlowMult.Size = New System.Drawing.Size(378, 23)
        Me.txtFlowMult.TabIndex = 4
        '
        'Label5
        '
        Me.Label5.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(3, 105)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(187, 15)
        Me.Label5.TabIndex = 3
        Me.Label5.Text = "WRDB &Flow to LSPC cfs multiplier:"
        '
        'Label2
        '
        Me.Label2.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(3, 76)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(191, 15)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "WRDB &PCode associated with flow:"
        '
        'cboFlowPCode
        '
        Me.cboFlowPCode.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboFlowPCode.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboFlowPCode.FormattingEnabled = True
        Me.cboFlowPCode.Location = New System.Drawing.Point(304, 72)
        Me.cboFlowPCode.Name = "cboFlowPCode"
        Me.cboFlowPCode.Size = New System.Drawing.Size(378, 23)
        Me.cboFlowPCode.TabIndex = 2
        '
        'TabPage12
        '
        Me.TabPage12.Controls.Add(Me.TableLayoutPanel12)
        Me.TabPage12.Location = New System.Drawing.Point(4, 34)
        Me.TabPage12.Name = "TabPage12"
        Me.TabPage12.Size = New System.Drawing.Size(691, 354)
        Me.TabPage12.TabIndex = 5
        Me.TabPage12.Text = "Speciation"
        Me.TabPage12.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel12
        '
        Me.TableLayoutPanel12.ColumnCount = 6
        Me.TableLayoutPanel12.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 16.66667!))
        Me.TableLayoutPanel12.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 16.66667!))
        Me.TableLayoutPanel12.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 16.66667!))
        Me.TableLayoutPanel12.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 16.66667!))
        Me.TableLayoutPanel12.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 16.66667!))
        Me.TableLayoutPanel12.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 16.66667!))
        Me.TableLayoutPanel12.Controls.Add(Me.Label17, 0, 0)
        Me.TableLayoutPanel12.Controls.Add(Me.Label18, 0, 1)
        Me.TableLayoutPanel12.Controls.Add(Me.Label19, 1, 1)
        Me.TableLayoutPanel12.Controls.Add(Me.Label20, 2, 1)
        Me.TableLayoutPanel12.Controls.Add(Me.Label21, 3, 1)
        Me.TableLayoutPanel12.Controls.Add(Me.Label22, 4, 1)
        Me.TableLayoutPanel12.Controls.Add(Me.Label23, 5, 1)
        Me.TableLayoutPanel12.Controls.Add(Me.Label24, 0, 2)
        Me.TableLayoutPanel12.Controls.Add(Me.Label25, 3, 2)
        Me.TableLayoutPanel12.Controls.Add(Me.Label26, 0, 5)
        Me.TableLayoutPanel12.Controls.Add(Me.Label27, 3, 5)
        Me.TableLayoutPanel12.Controls.Add(Me.Label28, 0, 3)
        Me.TableLayoutPanel12.Controls.Add(Me.Label29, 0, 4)
        Me.TableLayoutPanel12.Controls.Add(Me.Label30, 3, 3)
        Me.TableLayoutPanel12.Controls.Add(Me.cboNOrgan, 1, 2)
        Me.TableLayoutPanel12.Controls.Add(Me.cboNH3, 1, 3)
        Me.TableLayoutPanel12.Controls.Add(Me.cboNOX, 1, 4)
        Me.TableLayoutPanel12.Controls.Add(Me.cboNTotal, 1, 5)
        Me.TableLayoutPanel12.Controls.Add(Me.cboPTotal, 4, 5)
        Me.TableLayoutPanel12.Controls.Add(Me.cboPOrtho, 4, 3)
        Me.TableLayoutPanel12.Controls.Add(Me.cboPOrgan, 4, 2)
        Me.TableLayoutPanel12.Controls.Add(Me.txtNOrgan, 2, 2)
        Me.TableLayoutPanel12.Controls.Add(Me.txtNH3, 2, 3)
        Me.TableLayoutPanel12.Controls.Add(Me.txtNOX, 2, 4)
        Me.TableLayoutPanel12.Controls.Add(Me.TextBox4, 2, 5)
        Me.TableLayoutPanel12.Controls.Add(Me.TextBox5, 5, 5)
        Me.TableLayoutPanel12.Controls.Add(Me.txtPOrtho, 5, 3)
        Me.TableLayoutPanel12.Controls.Add(Me.txtPOrgan, 5, 2)
        Me.TableLayoutPanel12.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel12.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel12.Name = "TableLayoutPanel12"
        Me.TableLayoutPanel12.RowCount = 7
        Me.TableLayoutPanel12.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 69.0!))
        Me.TableLayoutPanel12.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 31.0!))
        Me.TableLayoutPanel12.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel12.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel12.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel12.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel12.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel12.Size = New System.Drawing.Size(691, 354)
        Me.TableLayoutPanel12.TabIndex = 0
        '
        'Label17
        '
        Me.Label17.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.Label17.BackColor = System.Drawing.SystemColors.Info
        Me.Label17.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.TableLayoutPanel12.SetColumnSpan(Me.Label17, 6)
        Me.Label17.Location = New System.Drawing.Point(3, 0)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(685, 69)
        Me.Label17.TabIndex = 0
        Me.Label17.Text = resources.GetString("Label17.Text")
        Me.Label17.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label18
        '
        Me.Label18.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label18.AutoSize = True
        Me.Label18.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label18.Location = New System.Drawing.Point(30, 78)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(55, 13)
        Me.Label18.TabIndex = 1
        Me.Label18.Text = "Nitrogen"
        '
        'Label19
        '
        Me.Label19.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label19.AutoSize = True
        Me.Label19.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label19.Location = New System.Drawing.Point(145, 78)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(55, 13)
        Me.Label19.TabIndex = 2
        Me.Label19.Text = "Parameter"
        '
        'Label20
        '
        Me.Label20.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label20.AutoSize = True
        Me.Label20.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label20.Location = New System.Drawing.Point(256, 78)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(62, 13)
        Me.Label20.TabIndex = 3
        Me.Label20.Text = "Percentage"
        '
        'Label21
        '
        Me.Label21.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label21.AutoSize = True
        Me.Label21.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label21.Location = New System.Drawing.Point(366, 78)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(73, 13)
        Me.Label21.TabIndex = 4
        Me.Label21.Text = "Phosphorus"
        '
        'Label22
        '
        Me.Label22.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label22.AutoSize = True
        Me.Label22.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label22.Location = New System.Drawing.Point(490, 78)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(55, 13)
        Me.Label22.TabIndex = 5
        Me.Label22.Text = "Parameter"
        '
        'Label23
        '
        Me.Label23.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label23.AutoSize = True
        Me.Label23.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label23.Location = New System.Drawing.Point(602, 78)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(62, 13)
        Me.Label23.TabIndex = 6
        Me.Label23.Text = "Percentage"
        '
        'Label24
        '
        Me.Label24.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label24.AutoSize = True
        Me.Label24.Location = New System.Drawing.Point(33, 107)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(49, 15)
        Me.Label24.TabIndex = 7
        Me.Label24.Text = "Organic"
        '
        'Label25
        '
        Me.Label25.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label25.AutoSize = True
        Me.Label25.Location = New System.Drawing.Point(378, 107)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(49, 15)
        Me.Label25.TabIndex = 10
        Me.Label25.Text = "Organic"
        '
        'Label26
        '
        Me.Label26.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label26.AutoSize = True
        Me.Label26.Location = New System.Drawing.Point(40, 194)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(34, 15)
        Me.Label26.TabIndex = 22
        Me.Label26.Text = "Total"
        '
        'Label27
        '
        Me.Label27.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label27.AutoSize = True
        Me.Label27.Location = New System.Drawing.Point(385, 194)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(34, 15)
        Me.Label27.TabIndex = 25
        Me.Label27.Text = "Total"
        '
        'Label28
        '
        Me.Label28.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label28.AutoSize = True
        Me.Label28.Location = New System.Drawing.Point(27, 136)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(60, 15)
        Me.Label28.TabIndex = 13
        Me.Label28.Text = "Ammonia"
        '
        'Label29
        '
        Me.Label29.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label29.AutoSize = True
        Me.Label29.Location = New System.Drawing.Point(41, 165)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(32, 15)
        Me.Label29.TabIndex = 19
        Me.Label29.Text = "NOX"
        '
        'Label30
        '
        Me.Label30.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label30.AutoSize = True
        Me.Label30.Location = New System.Drawing.Point(383, 136)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(38, 15)
        Me.Label30.TabIndex = 16
        Me.Label30.Text = "Ortho"
        '
        'cboNOrgan
        '
        Me.cboNOrgan.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboNOrgan.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboNOrgan.FormattingEnabled = True
        Me.cboNOrgan.Location = New System.Drawing.Point(118, 103)
        Me.cboNOrgan.Name = "cboNOrgan"
        Me.cboNOrgan.Size = New System.Drawing.Size(109, 23)
        Me.cboNOrgan.TabIndex = 8
        '
        'cboNH3
        '
        Me.cboNH3.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboNH3.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboNH3.FormattingEnabled = True
        Me.cboNH3.Location = New System.Drawing.Point(118, 132)
        Me.cboNH3.Name = "cboNH3"
        Me.cboNH3.Size = New System.Drawing.Size(109, 23)
        Me.cboNH3.TabIndex = 14
        '
        'cboNOX
        '
        Me.cboNOX.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboNOX.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboNOX.FormattingEnabled = True
        Me.cboNOX.Location = New System.Drawing.Point(118, 161)
        Me.cboNOX.Name = "cboNOX"
        Me.cboNOX.Size = New System.Drawing.Size(109, 23)
        Me.cboNOX.TabIndex = 20
        '
        'cboNTotal
        '
        Me.cboNTotal.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboNTotal.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboNTotal.FormattingEnabled = True
        Me.cboNTotal.Location = New System.Drawing.Point(118, 190)
        Me.cboNTotal.Name = "cboNTotal"
        Me.cboNTotal.Size = New System.Drawing.Size(109, 23)
        Me.cboNTotal.TabIndex = 23
        '
        'cboPTotal
        '
        Me.cboPTotal.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboPTotal.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboPTotal.FormattingEnabled = True
        Me.cboPTotal.Location = New System.Drawing.Point(463, 190)
        Me.cboPTotal.Name = "cboPTotal"
        Me.cboPTotal.Size = New System.Drawing.Size(109, 23)
        Me.cboPTotal.TabIndex = 26
        '
        'cboPOrtho
        '
        Me.cboPOrtho.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboPOrtho.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboPOrtho.FormattingEnabled = True
        Me.cboPOrtho.Location = New System.Drawing.Point(463, 132)
        Me.cboPOrtho.Name = "cboPOrtho"
        Me.cboPOrtho.Size = New System.Drawing.Size(109, 23)
        Me.cboPOrtho.TabIndex = 17
        '
        'cboPOrgan
        '
        Me.cboPOrgan.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboPOrgan.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboPOrgan.FormattingEnabled = True
        Me.cboPOrgan.Location = New System.Drawing.Point(463, 103)
        Me.cboPOrgan.Name = "cboPOrgan"
        Me.cboPOrgan.Size = New System.Drawing.Size(109, 23)
        Me.cboPOrgan.TabIndex = 11
        '
        'txtNOrgan
        '
        Me.txtNOrgan.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtNOrgan.Location = New System.Drawing.Point(233, 103)
        Me.txtNOrgan.Name = "txtNOrgan"
        Me.txtNOrgan.Size = New System.Drawing.Size(109, 23)
        Me.txtNOrgan.TabIndex = 9
        Me.txtNOrgan.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtNH3
        '
        Me.txtNH3.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtNH3.Location = New System.Drawing.Point(233, 132)
        Me.txtNH3.Name = "txtNH3"
        Me.txtNH3.Size = New System.Drawing.Size(109, 23)
        Me.txtNH3.TabIndex = 15
        Me.txtNH3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtNOX
        '
        Me.txtNOX.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtNOX.Location = New System.Drawing.Point(233, 161)
        Me.txtNOX.Name = "txtNOX"
        Me.txtNOX.Size = New System.Drawing.Size(109, 23)
        Me.txtNOX.TabIndex = 21
        Me.txtNOX.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TextBox4
        '
        Me.TextBox4.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextBox4.Location = New System.Drawing.Point(233, 190)
        Me.TextBox4.Name = "TextBox4"
        Me.TextBox4.ReadOnly = True
        Me.TextBox4.Size = New System.Drawing.Size(109, 23)
        Me.TextBox4.TabIndex = 24
        Me.TextBox4.Text = "100"
        Me.TextBox4.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TextBox5
        '
        Me.TextBox5.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextBox5.Location = New System.Drawing.Point(578, 190)
        Me.TextBox5.Name = "TextBox5"
        Me.TextBox5.ReadOnly = True
        Me.TextBox5.Size = New System.Drawing.Size(110, 23)
        Me.TextBox5.TabIndex = 27
        Me.TextBox5.Text = "100"
        Me.TextBox5.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtPOrtho
        '
        Me.txtPOrtho.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtPOrtho.Location = New System.Drawing.Point(578, 132)
        Me.txtPOrtho.Name = "txtPOrtho"
        Me.txtPOrtho.Size = New System.Drawing.Size(110, 23)
        Me.txtPOrtho.TabIndex = 18
        Me.txtPOrtho.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtPOrgan
        '
        Me.txtPOrgan.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtPOrgan.Location = New System.Drawing.Point(578, 103)
        Me.txtPOrgan.Name = "txtPOrgan"
        Me.txtPOrgan.Size = New System.Drawing.Size(110, 23)
        Me.txtPOrgan.TabIndex = 12
        Me.txtPOrgan.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TabPage10
        '
        Me.TabPage10.Controls.Add(Me.TableLayoutPanel9)
        Me.TabPage10.Location = New System.Drawing.Point(4, 34)
        Me.TabPage10.Name = "TabPage10"
        Me.TabPage10.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage10.Size = New System.Drawing.Size(691, 354)
        Me.TabPage10.TabIndex = 6
        Me.TabPage10.Text = "Global Defaults"
        Me.TabPage10.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel9
        '
        Me.TableLayoutPanel9.ColumnCount = 1
        Me.TableLayoutPanel9.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel9.Controls.Add(Me.dgDefaults, 0, 1)
        Me.TableLayoutPanel9.Controls.Add(Me.Label13, 0, 0)
        Me.TableLayoutPanel9.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel9.Location = New System.Drawing.Point(3, 3)
        Me.TableLayoutPanel9.Name = "TableLayoutPanel9"
        Me.TableLayoutPanel9.RowCount = 2
        Me.TableLayoutPanel9.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 69.0!))
        Me.TableLayoutPanel9.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel9.Size = New System.Drawing.Size(685, 348)
        Me.TableLayoutPanel9.TabIndex = 0
        '
        'dgDefaults
        '
        Me.dgDefaults.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.dgDefaults.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgDefaults.Location = New System.Drawing.Point(3, 72)
        Me.dgDefaults.Name = "dgDefaults"
        Me.dgDefaults.ShowCellToolTips = False
        Me.dgDefaults.Size = New System.Drawing.Size(679, 273)
        Me.dgDefaults.TabIndex = 1
        '
        'Label13
        '
        Me.Label13.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.Label13.BackColor = System.Drawing.SystemColors.Info
        Me.Label13.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label13.Location = New System.Drawing.Point(3, 0)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(679, 69)
        Me.Label13.TabIndex = 0
        Me.Label13.Text = "This tab allows you to specify default flows and concentrations to apply for each" & _
            " month when no data are available for a particular station and parameter."
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TabPage5
        '
        Me.TabPage5.Controls.Add(Me.TabPreview)
        Me.TabPage5.Location = New System.Drawing.Point(4, 34)
        Me.TabPage5.Margin = New System.Windows.Forms.Padding(7, 7, 7, 7)
        Me.TabPage5.Name = "TabPage5"
        Me.TabPage5.Padding = New System.Windows.Forms.Padding(7, 7, 7, 7)
        Me.TabPage5.Size = New System.Drawing.Size(691, 354)
        Me.TabPage5.TabIndex = 7
        Me.TabPage5.Text = "Preview & Export"
        Me.TabPage5.UseVisualStyleBackColor = True
        '
        'TabPreview
        '
        Me.TabPreview.Alignment = System.Windows.Forms.TabAlignment.Bottom
        Me.TabPreview.Controls.Add(Me.TabPage9)
        Me.TabPreview.Controls.Add(Me.TabPage13)
        Me.TabPreview.Controls.Add(Me.TabPage11)
        Me.TabPreview.Controls.Add(Me.TabPage6)
        Me.TabPreview.Controls.Add(Me.TabPage7)
        Me.TabPreview.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabPreview.HotTrack = True
        Me.TabPreview.Location = New System.Drawing.Point(7, 7)
        Me.TabPreview.Multiline = True
        Me.TabPreview.Name = "TabPreview"
        Me.TabPreview.SelectedIndex = 0
        Me.TabPreview.Size = New System.Drawing.Size(677, 340)
        Me.TabPreview.TabIndex = 0
        '
        'TabPage9
        '
        Me.TabPage9.Controls.Add(Me.TableLayoutPanel1)
        Me.TabPage9.Location = New System.Drawing.Point(4, 4)
        Me.TabPage9.Name = "TabPage9"
        Me.TabPage9.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage9.Size = New System.Drawing.Size(669, 311)
        Me.TabPage9.TabIndex = 0
        Me.TabPage9.Text = "Options"
        Me.TabPage9.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 66.03376!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 119.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.lblMaxMissing, 0, 5)
        Me.TableLayoutPanel1.Controls.Add(Me.txtMaxMissing, 1, 5)
        Me.TableLayoutPanel1.Controls.Add(Me.chkAddMissing, 0, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.chkStairstep, 0, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.Label6, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.dtStartDate, 1, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.dtEndDate, 1, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.Label7, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.Label8, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.lblOutlier, 0, 7)
        Me.TableLayoutPanel1.Controls.Add(Me.txtOutlier, 1, 7)
        Me.TableLayoutPanel1.Controls.Add(Me.chkOutlier, 0, 6)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(3, 3)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 8
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 23.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(663, 305)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'lblMaxMissing
        '
        Me.lblMaxMissing.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblMaxMissing.AutoSize = True
        Me.lblMaxMissing.Location = New System.Drawing.Point(207, 229)
        Me.lblMaxMissing.Name = "lblMaxMissing"
        Me.lblMaxMissing.Size = New System.Drawing.Size(334, 15)
        Me.lblMaxMissing.TabIndex = 7
        Me.lblMaxMissing.Text = "Ma&ximum number on consecutive missing values to estimate:"
        '
        'txtMaxMissing
        '
        Me.txtMaxMissing.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtMaxMissing.Enabled = False
        Me.HelpProvider1.SetHelpString(Me.txtMaxMissing, "Enter the maximum number of consecutive missing values that will be filled with t" & _
                "he average of values before and after the period. Period longer than this will re" & _
                "main blank.")
        Me.txtMaxMissing.Location = New System.Drawing.Point(547, 225)
        Me.txtMaxMissing.Name = "txtMaxMissing"
        Me.HelpProvider1.SetShowHelp(Me.txtMaxMissing, True)
        Me.txtMaxMissing.Size = New System.Drawing.Size(113, 23)
        Me.txtMaxMissing.TabIndex = 8
        '
        'chkAddMissing
        '
        Me.chkAddMissing.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.chkAddMissing.AutoSize = True
        Me.TableLayoutPanel1.SetColumnSpan(Me.chkAddMissing, 2)
        Me.HelpProvider1.SetHelpString(Me.chkAddMissing, resources.GetString("chkAddMissing.HelpString"))
        Me.chkAddMissing.Location = New System.Drawing.Point(3, 200)
        Me.chkAddMissing.Name = "chkAddMissing"
        Me.HelpProvider1.SetShowHelp(Me.chkAddMissing, True)
        Me.chkAddMissing.Size = New System.Drawing.Size(621, 19)
        Me.chkAddMissing.TabIndex = 6
        Me.chkAddMissing.Text = "&Compute or assign averages to missing values for load and flow on monthly basis " & _
            "and perform speciation checks"
        Me.chkAddMissing.UseVisualStyleBackColor = True
        '
        'chkStairstep
        '
        Me.chkStairstep.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.chkStairstep.AutoSize = True
        Me.TableLayoutPanel1.SetColumnSpan(Me.chkStairstep, 2)
        Me.HelpProvider1.SetHelpString(Me.chkStairstep, resources.GetString("chkStairstep.HelpString"))
        Me.chkStairstep.Location = New System.Drawing.Point(3, 175)
        Me.chkStairstep.Name = "chkStairstep"
        Me.HelpProvider1.SetShowHelp(Me.chkStairstep, True)
        Me.chkStairstep.Size = New System.Drawing.Size(593, 19)
        Me.chkStairstep.TabIndex = 5
        Me.chkStairstep.Text = "Create &stair-step input timeseries with values at beginning and end of months (a" & _
            "nd force monthly timestep)"
        Me.chkStairstep.UseVisualStyleBackColor = True
        '
        'Label6
        '
        Me.Label6.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(463, 121)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(78, 15)
        Me.Label6.TabIndex = 1
        Me.Label6.Text = "&Starting Date:"
        '
        'dtStartDate
        '
        Me.dtStartDate.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dtStartDate.CustomFormat = "d"
        Me.dtStartDate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.HelpProvider1.SetHelpString(Me.dtStartDate, resources.GetString("dtStartDate.HelpString"))
        Me.dtStartDate.Location = New System.Drawing.Point(547, 117)
        Me.dtStartDate.Name = "dtStartDate"
        Me.HelpProvider1.SetShowHelp(Me.dtStartDate, True)
        Me.dtStartDate.Size = New System.Drawing.Size(113, 23)
        Me.dtStartDate.TabIndex = 2
        '
        'dtEndDate
        '
        Me.dtEndDate.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dtEndDate.CustomFormat = "d"
        Me.dtEndDate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.HelpProvider1.SetHelpString(Me.dtEndDate, resources.GetString("dtEndDate.HelpString"))
        Me.dtEndDate.Location = New System.Drawing.Point(547, 146)
        Me.dtEndDate.Name = "dtEndDate"
        Me.HelpProvider1.SetShowHelp(Me.dtEndDate, True)
        Me.dtEndDate.Size = New System.Drawing.Size(113, 23)
        Me.dtEndDate.TabIndex = 4
        '
        'Label7
        '
        Me.Label7.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(467, 150)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(74, 15)
        Me.Label7.TabIndex = 3
        Me.Label7.Text = "&Ending Date:"
        '
        'Label8
        '
        Me.Label8.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.Label8.BackColor = System.Drawing.SystemColors.Info
        Me.Label8.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.TableLayoutPanel1.SetColumnSpan(Me.Label8, 2)
        Me.Label8.Location = New System.Drawing.Point(3, 0)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(657, 114)
        Me.Label8.TabIndex = 0
        Me.Label8.Text = resources.GetString("Label8.Text")
        '
        'lblOutlier
        '
        Me.lblOutlier.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblOutlier.AutoSize = True
        Me.HelpProvider1.SetHelpString(Me.lblOutlier, "The minimum and maximum outlier values will be determined using the computed mean " & _
                "value plus or minus the standard deviation times this multiplier.")
        Me.lblOutlier.Location = New System.Drawing.Point(250, 283)
        Me.lblOutlier.Name = "lblOutlier"
        Me.HelpProvider1.SetShowHelp(Me.lblOutlier, True)
        Me.lblOutlier.Size = New System.Drawing.Size(291, 15)
        Me.lblOutlier.TabIndex = 10
        Me.lblOutlier.Text = "Standard deviation multiplier for determining &outliers:"
        '
        'txtOutlier
        '
        Me.txtOutlier.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtOutlier.Enabled = False
        Me.HelpProvider1.SetHelpString(Me.txtOutlier, "Enter confidence interval for determining whether observed values are statistical" & _
                " outliers based on normal distribution of all values for that station and paramet" & _
                "er")
        Me.txtOutlier.Location = New System.Drawing.Point(547, 279)
        Me.txtOutlier.Name = "txtOutlier"
        Me.HelpProvider1.SetShowHelp(Me.txtOutlier, True)
        Me.txtOutlier.Size = New System.Drawing.Size(113, 23)
        Me.txtOutlier.TabIndex = 11
        '
        'chkOutlier
        '
        Me.chkOutlier.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkOutlier.AutoSize = True
        Me.chkOutlier.Enabled = False
        Me.HelpProvider1.SetHelpString(Me.chkOutlier, "If checked, outliers are highlighted if present on the Processed Crosstab.")
        Me.chkOutlier.Location = New System.Drawing.Point(84, 254)
        Me.chkOutlier.Name = "chkOutlier"
        Me.HelpProvider1.SetShowHelp(Me.chkOutlier, True)
        Me.chkOutlier.Size = New System.Drawing.Size(457, 19)
        Me.chkOutlier.TabIndex = 9
        Me.chkOutlier.Text = "&Highlight possible outlier values based on computed monthly parameter statistics" & _
            ""
        Me.chkOutlier.UseVisualStyleBackColor = True
        '
        'TabPage13
        '
        Me.TabPage13.Controls.Add(Me.TableLayoutPanel13)
        Me.TabPage13.Location = New System.Drawing.Point(4, 4)
        Me.TabPage13.Name = "TabPage13"
        Me.TabPage13.Padding = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.TabPage13.Size = New System.Drawing.Size(667, 308)
        Me.TabPage13.TabIndex = 1
        Me.TabPage13.Text = "Raw Crosstab"
        Me.TabPage13.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel13
        '
        Me.TableLayoutPanel13.ColumnCount = 1
        Me.TableLayoutPanel13.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel13.Controls.Add(Me.dgCrosstabRaw, 0, 0)
        Me.TableLayoutPanel13.Controls.Add(Me.btnRefreshRaw, 0, 1)
        Me.TableLayoutPanel13.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel13.Location = New System.Drawing.Point(6, 6)
        Me.TableLayoutPanel13.Name = "TableLayoutPanel13"
        Me.TableLayoutPanel13.RowCount = 2
        Me.TableLayoutPanel13.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel13.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel13.Size = New System.Drawing.Size(655, 296)
        Me.TableLayoutPanel13.TabIndex = 0
        '
        'dgCrosstabRaw
        '
        Me.dgCrosstabRaw.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgCrosstabRaw.Dock = System.Windows.Forms.DockStyle.Fill
        Me.HelpProvider1.SetHelpString(Me.dgCrosstabRaw, "This contains a crosstab of all raw observed data. Data in this crosstab are used " & _
                "to compute the station statistics which may then be used to estimate missing valu" & _
                "es on the Processed Crosstab tab.")
        Me.dgCrosstabRaw.Location = New System.Drawing.Point(3, 3)
        Me.dgCrosstabRaw.Name = "dgCrosstabRaw"
        Me.dgCrosstabRaw.ShowCellToolTips = False
        Me.HelpProvider1.SetShowHelp(Me.dgCrosstabRaw, True)
        Me.dgCrosstabRaw.Size = New System.Drawing.Size(649, 257)
        Me.dgCrosstabRaw.TabIndex = 0
        '
        'btnRefreshRaw
        '
        Me.HelpProvider1.SetHelpString(Me.btnRefreshRaw, "This forces the raw data crosstab to be refreshed with data from the WRDB data; an" & _
                "y edits you made to the grid will be lost.")
        Me.btnRefreshRaw.Location = New System.Drawing.Point(3, 266)
        Me.btnRefreshRaw.Name = "btnRefreshRaw"
        Me.HelpProvider1.SetShowHelp(Me.btnRefreshRaw, True)
        Me.btnRefreshRaw.Size = New System.Drawing.Size(87, 27)
        Me.btnRefreshRaw.TabIndex = 1
        Me.btnRefreshRaw.Text = "Re&fresh"
        Me.btnRefreshRaw.UseVisualStyleBackColor = True
        '
        'TabPage11
        '
        Me.TabPage11.Controls.Add(Me.TableLayoutPanel10)
        Me.TabPage11.Location = New System.Drawing.Point(4, 4)
        Me.TabPage11.Name = "TabPage11"
        Me.TabPage11.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage11.Size = New System.Drawing.Size(667, 308)
        Me.TabPage11.TabIndex = 2
        Me.TabPage11.Text = "Station Statistics"
        Me.TabPage11.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel10
        '
        Me.TableLayoutPanel10.ColumnCount = 6
        Me.TableLayoutPanel10.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel10.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel10.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel10.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel10.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel10.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel10.Controls.Add(Me.cboStatistic, 5, 0)
        Me.TableLayoutPanel10.Controls.Add(Me.cboStationID, 1, 0)
        Me.TableLayoutPanel10.Controls.Add(Me.Label15, 0, 0)
        Me.TableLayoutPanel10.Controls.Add(Me.Label16, 4, 0)
        Me.TableLayoutPanel10.Controls.Add(Me.Label31, 2, 0)
        Me.TableLayoutPanel10.Controls.Add(Me.cboStatType, 3, 0)
        Me.TableLayoutPanel10.Controls.Add(Me.btnRefreshStats, 0, 2)
        Me.TableLayoutPanel10.Controls.Add(Me.TabStationStats, 0, 1)
        Me.TableLayoutPanel10.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel10.Location = New System.Drawing.Point(3, 3)
        Me.TableLayoutPanel10.Name = "TableLayoutPanel10"
        Me.TableLayoutPanel10.RowCount = 3
        Me.TableLayoutPanel10.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel10.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel10.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel10.Size = New System.Drawing.Size(661, 302)
        Me.TableLayoutPanel10.TabIndex = 0
        '
        'cboStatistic
        '
        Me.cboStatistic.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboStatistic.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboStatistic.FormattingEnabled = True
        Me.HelpProvider1.SetHelpString(Me.cboStatistic, "Select which statistic you want to display. Average values are used to substitute " & _
                "for missing values.")
        Me.cboStatistic.Items.AddRange(New Object() {"Average", "Standard Deviation", "Minimum Value", "Maximum Value", "Number of Values", "Minimum Outlier", "Maximum Outlier", "Number of Outliers"})
        Me.cboStatistic.Location = New System.Drawing.Point(499, 3)
        Me.cboStatistic.Name = "cboStatistic"
        Me.HelpProvider1.SetShowHelp(Me.cboStatistic, True)
        Me.cboStatistic.Size = New System.Drawing.Size(159, 23)
        Me.cboStatistic.TabIndex = 5
        '
        'cboStationID
        '
        Me.cboStationID.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboStationID.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboStationID.FormattingEnabled = True
        Me.HelpProvider1.SetHelpString(Me.cboStationID, "Select the station for which you want to display the statistics")
        Me.cboStationID.Location = New System.Drawing.Point(70, 3)
        Me.cboStationID.Name = "cboStationID"
        Me.HelpProvider1.SetShowHelp(Me.cboStationID, True)
        Me.cboStationID.Size = New System.Drawing.Size(159, 23)
        Me.cboStationID.TabIndex = 1
        '
        'Label15
        '
        Me.Label15.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(3, 7)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(61, 15)
        Me.Label15.TabIndex = 0
        Me.Label15.Text = "Station &ID:"
        '
        'Label16
        '
        Me.Label16.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(442, 7)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(51, 15)
        Me.Label16.TabIndex = 4
        Me.Label16.Text = "&Statistic:"
        '
        'Label31
        '
        Me.Label31.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label31.AutoSize = True
        Me.Label31.Location = New System.Drawing.Point(235, 7)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(36, 15)
        Me.Label31.TabIndex = 2
        Me.Label31.Text = "&Type:"
        '
        'cboStatType
        '
        Me.cboStatType.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboStatType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboStatType.FormattingEnabled = True
        Me.HelpProvider1.SetHelpString(Me.cboStatType, "Select whether statistics are to be displayed for concentrations or loads")
        Me.cboStatType.Items.AddRange(New Object() {"Concentration", "Load"})
        Me.cboStatType.Location = New System.Drawing.Point(277, 3)
        Me.cboStatType.Name = "cboStatType"
        Me.HelpProvider1.SetShowHelp(Me.cboStatType, True)
        Me.cboStatType.Size = New System.Drawing.Size(159, 23)
        Me.cboStatType.TabIndex = 3
        '
        'btnRefreshStats
        '
        Me.TableLayoutPanel10.SetColumnSpan(Me.btnRefreshStats, 2)
        Me.HelpProvider1.SetHelpString(Me.btnRefreshStats, "This forces the station statistics to be recomputed using the possibly edited val" & _
                "ues in the Raw Crosstab. These statistics are used to fill in missing values on t" & _
                "he Processed Crosstab.")
        Me.btnRefreshStats.Location = New System.Drawing.Point(3, 272)
        Me.btnRefreshStats.Name = "btnRefreshStats"
        Me.HelpProvider1.SetShowHelp(Me.btnRefreshStats, True)
        Me.btnRefreshStats.Size = New System.Drawing.Size(87, 27)
        Me.btnRefreshStats.TabIndex = 7
        Me.btnRefreshStats.Text = "Re&fresh"
        Me.btnRefreshStats.UseVisualStyleBackColor = True
        '
        'TabStationStats
        '
        Me.TabStationStats.Alignment = System.Windows.Forms.TabAlignment.Right
        Me.TableLayoutPanel10.SetColumnSpan(Me.TabStationStats, 6)
        Me.TabStationStats.Controls.Add(Me.TabPage14)
        Me.TabStationStats.Controls.Add(Me.TabPage15)
        Me.TabStationStats.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabStationStats.HotTrack = True
        Me.TabStationStats.Location = New System.Drawing.Point(3, 32)
        Me.TabStationStats.Multiline = True
        Me.TabStationStats.Name = "TabStationStats"
        Me.TabStationStats.SelectedIndex = 0
        Me.TabStationStats.Size = New System.Drawing.Size(655, 234)
        Me.TabStationStats.TabIndex = 6
        '
        'TabPage14
        '
        Me.TabPage14.Controls.Add(Me.dgStationStats)
        Me.TabPage14.Location = New System.Drawing.Point(4, 4)
        Me.TabPage14.Name = "TabPage14"
        Me.TabPage14.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage14.Size = New System.Drawing.Size(623, 226)
        Me.TabPage14.TabIndex = 0
        Me.TabPage14.Text = "Table"
        Me.TabPage14.UseVisualStyleBackColor = True
        '
        'dgStationStats
        '
        Me.dgStationStats.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgStationStats.Dock = System.Windows.Forms.DockStyle.Fill
        Me.HelpProvider1.SetHelpString(Me.dgStationStats, resources.GetString("dgStationStats.HelpString"))
        Me.dgStationStats.Location = New System.Drawing.Point(3, 3)
        Me.dgStationStats.Name = "dgStationStats"
        Me.dgStationStats.ReadOnly = True
        Me.HelpProvider1.SetShowHelp(Me.dgStationStats, True)
        Me.dgStationStats.Size = New System.Drawing.Size(617, 220)
        Me.dgStationStats.TabIndex = 0
        '
        'TabPage15
        '
        Me.TabPage15.Controls.Add(Me.zgStationStats)
        Me.TabPage15.Location = New System.Drawing.Point(4, 4)
        Me.TabPage15.Name = "TabPage15"
        Me.TabPage15.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage15.Size = New System.Drawing.Size(624, 217)
        Me.TabPage15.TabIndex = 1
        Me.TabPage15.Text = "Graph"
        Me.TabPage15.UseVisualStyleBackColor = True
        '
        'zgStationStats
        '
        Me.zgStationStats.Dock = System.Windows.Forms.DockStyle.Fill
        Me.zgStationStats.Location = New System.Drawing.Point(3, 3)
        Me.zgStationStats.Name = "zgStationStats"
        Me.zgStationStats.ScrollGrace = 0.0R
        Me.zgStationStats.ScrollMaxX = 0.0R
        Me.zgStationStats.ScrollMaxY = 0.0R
        Me.zgStationStats.ScrollMaxY2 = 0.0R
        Me.zgStationStats.ScrollMinX = 0.0R
        Me.zgStationStats.ScrollMinY = 0.0R
        Me.zgStationStats.ScrollMinY2 = 0.0R
        Me.zgStationStats.Size = New System.Drawing.Size(618, 211)
        Me.zgStationStats.TabIndex = 0
        '
        'TabPage6
        '
        Me.TabPage6.Controls.Add(Me.TableLayoutPanel2)
        Me.TabPage6.Location = New System.Drawing.Point(4, 4)
        Me.TabPage6.Name = "TabPage6"
        Me.TabPage6.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage6.Size = New System.Drawing.Size(667, 308)
        Me.TabPage6.TabIndex = 3
        Me.TabPage6.Text = "Processed Crosstab"
        Me.TabPage6.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.ColumnCount = 1
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.Controls.Add(Me.Panel1, 0, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.dgCrosstabProc, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.TableLayoutPanel11, 0, 1)
        Me.TableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(3, 3)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 3
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(661, 302)
        Me.TableLayoutPanel2.TabIndex = 0
        '
        'Panel1
        '
        Me.Panel1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel1.Controls.Add(Me.lnkWarnings)
        Me.Panel1.Controls.Add(Me.btnExcel)
        Me.Panel1.Controls.Add(Me.btnRefresh)
        Me.Panel1.Controls.Add(Me.btnSort)
        Me.Panel1.Controls.Add(Me.btnPreview)
        Me.Panel1.Controls.Add(Me.lblOutliersFound)
        Me.Panel1.Location = New System.Drawing.Point(3, 262)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(655, 37)
        Me.Panel1.TabIndex = 2
        '
        'lnkWarnings
        '
        Me.lnkWarnings.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lnkWarnings.AutoSize = True
        Me.HelpProvider1.SetHelpString(Me.lnkWarnings, "Click this to display the text file containing the detailed messages describing h" & _
                "ow missing values were filled in.")
        Me.lnkWarnings.Location = New System.Drawing.Point(388, 13)
        Me.lnkWarnings.Name = "lnkWarnings"
        Me.HelpProvider1.SetShowHelp(Me.lnkWarnings, True)
        Me.lnkWarnings.Size = New System.Drawing.Size(105, 15)
        Me.lnkWarnings.TabIndex = 4
        Me.lnkWarnings.TabStop = True
        Me.lnkWarnings.Text = "Display warnings..."
        Me.lnkWarnings.Visible = False
        '
        'btnExcel
        '
        Me.HelpProvider1.SetHelpString(Me.btnExcel, "Click this to send all data in the grid to Excel.")
        Me.btnExcel.Location = New System.Drawing.Point(192, 7)
        Me.btnExcel.Name = "btnExcel"
        Me.HelpProvider1.SetShowHelp(Me.btnExcel, True)
        Me.btnExcel.Size = New System.Drawing.Size(87, 27)
        Me.btnExcel.TabIndex = 2
        Me.btnExcel.Text = "Send to &XL"
        Me.btnExcel.UseVisualStyleBackColor = True
        '
        'btnRefresh
        '
        Me.HelpProvider1.SetHelpString(Me.btnRefresh, "This will refresh the crosstab color scheme and reanalyze for missing data.")
        Me.btnRefresh.Location = New System.Drawing.Point(98, 7)
        Me.btnRefresh.Name = "btnRefresh"
        Me.HelpProvider1.SetShowHelp(Me.btnRefresh, True)
        Me.btnRefresh.Size = New System.Drawing.Size(87, 27)
        Me.btnRefresh.TabIndex = 1
        Me.btnRefresh.Text = "Re&fresh"
        Me.btnRefresh.UseVisualStyleBackColor = True
        '
        'btnSort
        '
        Me.HelpProvider1.SetHelpString(Me.btnSort, "Click this button to resort the table; this might be necessary if you add additio" & _
                "nal records.")
        Me.btnSort.Location = New System.Drawing.Point(3, 7)
        Me.btnSort.Name = "btnSort"
        Me.HelpProvider1.SetShowHelp(Me.btnSort, True)
        Me.btnSort.Size = New System.Drawing.Size(87, 27)
        Me.btnSort.TabIndex = 0
        Me.btnSort.Text = "&Sort"
        Me.btnSort.UseVisualStyleBackColor = True
        '
        'btnPreview
        '
        Me.btnPreview.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.HelpProvider1.SetHelpString(Me.btnPreview, "This will fill or refill the table above with a crosstab containing the stations a" & _
                "nd PCodes you requested. The table will be highlighted to indicate problem areas " & _
                "that need attention.")
        Me.btnPreview.Location = New System.Drawing.Point(506, 7)
        Me.btnPreview.Name = "btnPreview"
        Me.HelpProvider1.SetShowHelp(Me.btnPreview, True)
        Me.btnPreview.Size = New System.Drawing.Size(146, 27)
        Me.btnPreview.TabIndex = 5
        Me.btnPreview.Text = "&Generate Preview"
        Me.btnPreview.UseVisualStyleBackColor = True
        '
        'lblOutliersFound
        '
        Me.lblOutliersFound.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblOutliersFound.AutoSize = True
        Me.lblOutliersFound.BackColor = System.Drawing.Color.DarkRed
        Me.lblOutliersFound.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOutliersFound.ForeColor = System.Drawing.Color.Yellow
        Me.lblOutliersFound.Location = New System.Drawing.Point(287, 13)
        Me.lblOutliersFound.Name = "lblOutliersFound"
        Me.lblOutliersFound.Size = New System.Drawing.Size(162, 13)
        Me.lblOutliersFound.TabIndex = 3
        Me.lblOutliersFound.Text = "Outliers found; check data!"
        Me.lblOutliersFound.Visible = False
        '
        'dgCrosstabProc
        '
        Me.dgCrosstabProc.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgCrosstabProc.Dock = System.Windows.Forms.DockStyle.Fill
        Me.HelpProvider1.SetHelpString(Me.dgCrosstabProc, resources.GetString("dgCrosstabProc.HelpString"))
        Me.dgCrosstabProc.Location = New System.Drawing.Point(3, 3)
        Me.dgCrosstabProc.Name = "dgCrosstabProc"
        Me.dgCrosstabProc.ShowCellToolTips = False
        Me.HelpProvider1.SetShowHelp(Me.dgCrosstabProc, True)
        Me.dgCrosstabProc.Size = New System.Drawing.Size(655, 223)
        Me.dgCrosstabProc.TabIndex = 0
        '
        'TableLayoutPanel11
        '
        Me.TableLayoutPanel11.ColumnCount = 14
        Me.TableLayoutPanel11.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel11.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel11.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel11.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel11.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel11.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel11.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel11.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel11.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel11.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel11.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel11.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel11.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel11.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 294.0!))
        Me.TableLayoutPanel11.Controls.Add(Me.Label14, 0, 0)
        Me.TableLayoutPanel11.Controls.Add(Me.lblLegendFound, 1, 0)
        Me.TableLayoutPanel11.Controls.Add(Me.lblLegendMissing, 3, 0)
        Me.TableLayoutPanel11.Controls.Add(Me.lblLegendAverage, 5, 0)
        Me.TableLayoutPanel11.Controls.Add(Me.lblLegendMonthly, 6, 0)
        Me.TableLayoutPanel11.Controls.Add(Me.lblLegendNoConc, 9, 0)
        Me.TableLayoutPanel11.Controls.Add(Me.lblLegendNoFlow, 10, 0)
        Me.TableLayoutPanel11.Controls.Add(Me.lblLegendZeroFlow, 11, 0)
        Me.TableLayoutPanel11.Controls.Add(Me.lblLegendOutlier, 12, 0)
        Me.TableLayoutPanel11.Controls.Add(Me.lblLegendSpeciation, 8, 0)
        Me.TableLayoutPanel11.Controls.Add(Me.lblLegendDefaults, 7, 0)
        Me.TableLayoutPanel11.Controls.Add(Me.lblLegendComputed, 4, 0)
        Me.TableLayoutPanel11.Dock = System.Windows.Forms.DockStyle.Fill
        Me.HelpProvider1.SetHelpString(Me.TableLayoutPanel11, "This legend indicates the color scheme used to identify the processing used in t" & _
                "he crosstab above.")
        Me.TableLayoutPanel11.Location = New System.Drawing.Point(3, 232)
        Me.TableLayoutPanel11.Name = "TableLayoutPanel11"
        Me.TableLayoutPanel11.RowCount = 1
        Me.TableLayoutPanel11.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.HelpProvider1.SetShowHelp(Me.TableLayoutPanel11, True)
        Me.TableLayoutPanel11.Size = New System.Drawing.Size(655, 24)
        Me.TableLayoutPanel11.TabIndex = 1
        '
        'Label14
        '
        Me.Label14.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label14.AutoSize = True
        Me.Label14.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.Location = New System.Drawing.Point(3, 5)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(53, 13)
        Me.Label14.TabIndex = 0
        Me.Label14.Text = "Legend:"
        '
        'lblLegendFound
        '
        Me.lblLegendFound.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblLegendFound.AutoSize = True
        Me.lblLegendFound.BackColor = System.Drawing.Color.Lime
        Me.lblLegendFound.Location = New System.Drawing.Point(62, 4)
        Me.lblLegendFound.Name = "lblLegendFound"
        Me.lblLegendFound.Size = New System.Drawing.Size(41, 15)
        Me.lblLegendFound.TabIndex = 1
        Me.lblLegendFound.Text = "Found"
        Me.ToolTip1.SetToolTip(Me.lblLegendFound, "Flow or load data found")
        '
        'lblLegendMissing
        '
        Me.lblLegendMissing.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblLegendMissing.AutoSize = True
        Me.lblLegendMissing.BackColor = System.Drawing.Color.Red
        Me.lblLegendMissing.Location = New System.Drawing.Point(109, 4)
        Me.lblLegendMissing.Name = "lblLegendMissing"
        Me.lblLegendMissing.Size = New System.Drawing.Size(48, 15)
        Me.lblLegendMissing.TabIndex = 2
        Me.lblLegendMissing.Text = "Missing"
        Me.ToolTip1.SetToolTip(Me.lblLegendMissing, "No load or concentration data found")
        '
        'lblLegendAverage
        '
        Me.lblLegendAverage.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblLegendAverage.AutoSize = True
        Me.lblLegendAverage.BackColor = System.Drawing.Color.LightGray
        Me.lblLegendAverage.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLegendAverage.ForeColor = System.Drawing.Color.Black
        Me.lblLegendAverage.Location = New System.Drawing.Point(224, 5)
        Me.lblLegendAverage.Name = "lblLegendAverage"
        Me.lblLegendAverage.Size = New System.Drawing.Size(47, 13)
        Me.lblLegendAverage.TabIndex = 4
        Me.lblLegendAverage.Text = "Average"
        Me.ToolTip1.SetToolTip(Me.lblLegendAverage, "Missing load computed by averaging values before and after")
        '
        'lblLegendMonthly
        '
        Me.lblLegendMonthly.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblLegendMonthly.AutoSize = True
        Me.lblLegendMonthly.BackColor = System.Drawing.Color.Gold
        Me.lblLegendMonthly.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLegendMonthly.Location = New System.Drawing.Point(277, 5)
        Me.lblLegendMonthly.Name = "lblLegendMonthly"
        Me.lblLegendMonthly.Size = New System.Drawing.Size(44, 13)
        Me.lblLegendMonthly.TabIndex = 5
        Me.lblLegendMonthly.Text = "Monthly"
        Me.ToolTip1.SetToolTip(Me.lblLegendMonthly, "Adopted from monthly, p.o.r., or default average")
        '
        'lblLegendNoConc
        '
        Me.lblLegendNoConc.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblLegendNoConc.AutoSize = True
        Me.lblLegendNoConc.BackColor = System.Drawing.Color.Red
        Me.lblLegendNoConc.Location = New System.Drawing.Point(442, 4)
        Me.lblLegendNoConc.Name = "lblLegendNoConc"
        Me.lblLegendNoConc.Size = New System.Drawing.Size(54, 15)
        Me.lblLegendNoConc.TabIndex = 8
        Me.lblLegendNoConc.Text = "No Conc"
        Me.ToolTip1.SetToolTip(Me.lblLegendNoConc, "Concentration data not found")
        '
        'lblLegendNoFlow
        '
        Me.lblLegendNoFlow.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblLegendNoFlow.AutoSize = True
        Me.lblLegendNoFlow.BackColor = System.Drawing.Color.LightCoral
        Me.lblLegendNoFlow.Location = New System.Drawing.Point(502, 4)
        Me.lblLegendNoFlow.Name = "lblLegendNoFlow"
        Me.lblLegendNoFlow.Size = New System.Drawing.Size(51, 15)
        Me.lblLegendNoFlow.TabIndex = 9
        Me.lblLegendNoFlow.Text = "No Flow"
        Me.ToolTip1.SetToolTip(Me.lblLegendNoFlow, "Flow data not found")
        '
        'lblLegendZeroFlow
        '
        Me.lblLegendZeroFlow.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblLegendZeroFlow.AutoSize = True
        Me.lblLegendZeroFlow.BackColor = System.Drawing.Color.MediumPurple
        Me.lblLegendZeroFlow.Location = New System.Drawing.Point(559, 4)
        Me.lblLegendZeroFlow.Name = "lblLegendZeroFlow"
        Me.lblLegendZeroFlow.Size = New System.Drawing.Size(59, 15)
        Me.lblLegendZeroFlow.TabIndex = 10
        Me.lblLegendZeroFlow.Text = "Zero Flow"
        Me.ToolTip1.SetToolTip(Me.lblLegendZeroFlow, "Flow was zero, but concentration or load was non-zero")
        '
        'lblLegendOutlier
        '
        Me.lblLegendOutlier.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblLegendOutlier.AutoSize = True
        Me.lblLegendOutlier.BackColor = System.Drawing.Color.DarkRed
        Me.lblLegendOutlier.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLegendOutlier.ForeColor = System.Drawing.Color.Yellow
        Me.lblLegendOutlier.Location = New System.Drawing.Point(624, 5)
        Me.lblLegendOutlier.Name = "lblLegendOutlier"
        Me.lblLegendOutlier.Size = New System.Drawing.Size(48, 13)
        Me.lblLegendOutlier.TabIndex = 11
        Me.lblLegendOutlier.Text = "Outlier!"
        Me.ToolTip1.SetToolTip(Me.lblLegendOutlier, "Value was outside of expected range")
        '
        'lblLegendSpeciation
        '
        Me.lblLegendSpeciation.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblLegendSpeciation.AutoSize = True
        Me.lblLegendSpeciation.BackColor = System.Drawing.Color.Cyan
        Me.lblLegendSpeciation.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLegendSpeciation.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblLegendSpeciation.Location = New System.Drawing.Point(379, 5)
        Me.lblLegendSpeciation.Name = "lblLegendSpeciation"
        Me.lblLegendSpeciation.Size = New System.Drawing.Size(57, 13)
        Me.lblLegendSpeciation.TabIndex = 7
        Me.lblLegendSpeciation.Text = "Speciation"
        Me.ToolTip1.SetToolTip(Me.lblLegendSpeciation, "Back-calculated using speciation relationships")
        '
        'lblLegendDefaults
        '
        Me.lblLegendDefaults.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblLegendDefaults.AutoSize = True
        Me.lblLegendDefaults.BackColor = System.Drawing.Color.Goldenrod
        Me.lblLegendDefaults.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLegendDefaults.Location = New System.Drawing.Point(327, 5)
        Me.lblLegendDefaults.Name = "lblLegendDefaults"
        Me.lblLegendDefaults.Size = New System.Drawing.Size(46, 13)
        Me.lblLegendDefaults.TabIndex = 6
        Me.lblLegendDefaults.Text = "Defaults"
        Me.ToolTip1.SetToolTip(Me.lblLegendDefaults, "Concentration taken from global defaults and multiplied by flow to compute load")
        '
        'lblLegendComputed
        '
        Me.lblLegendComputed.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblLegendComputed.AutoSize = True
        Me.lblLegendComputed.BackColor = System.Drawing.Color.CornflowerBlue
        Me.lblLegendComputed.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLegendComputed.Location = New System.Drawing.Point(163, 5)
        Me.lblLegendComputed.Name = "lblLegendComputed"
        Me.lblLegendComputed.Size = New System.Drawing.Size(55, 13)
        Me.lblLegendComputed.TabIndex = 3
        Me.lblLegendComputed.Text = "Computed"
        Me.ToolTip1.SetToolTip(Me.lblLegendComputed, "Load data missing; computed from flow and concentration")
        '
        'TabPage7
        '
        Me.TabPage7.Controls.Add(Me.TableLayoutPanel3)
        Me.TabPage7.Location = New System.Drawing.Point(4, 4)
        Me.TabPage7.Name = "TabPage7"
        Me.TabPage7.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage7.Size = New System.Drawing.Size(667, 308)
        Me.TabPage7.TabIndex = 4
        Me.TabPage7.Text = "PS_Timeseries"
        Me.TabPage7.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel3
        '
        Me.TableLayoutPanel3.ColumnCount = 3
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel3.Controls.Add(Me.btnTimeseries, 2, 1)
        Me.TableLayoutPanel3.Controls.Add(Me.dgTimeseries, 0, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.btnClearGrid, 0, 1)
        Me.TableLayoutPanel3.Controls.Add(Me.btnClearTable, 1, 1)
        Me.TableLayoutPanel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel3.Location = New System.Drawing.Point(3, 3)
        Me.TableLayoutPanel3.Name = "TableLayoutPanel3"
        Me.TableLayoutPanel3.RowCount = 2
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel3.Size = New System.Drawing.Size(661, 302)
        Me.TableLayoutPanel3.TabIndex = 0
        '
        'btnTimeseries
        '
        Me.btnTimeseries.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.HelpProvider1.SetHelpString(Me.btnTimeseries, "Click this button to refresh append new records from the crosstab to the WRDB_PS_" & _
                "Timeseries table above and optionally export the table to the LCPC database.")
        Me.btnTimeseries.Location = New System.Drawing.Point(512, 272)
        Me.btnTimeseries.Name = "btnTimeseries"
        Me.HelpProvider1.SetShowHelp(Me.btnTimeseries, True)
        Me.btnTimeseries.Size = New System.Drawing.Size(146, 27)
        Me.btnTimeseries.TabIndex = 3
        Me.btnTimeseries.Text = "&Append Timeseries"
        Me.btnTimeseries.UseVisualStyleBackColor = True
        '
        'dgTimeseries
        '
        Me.dgTimeseries.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.TableLayoutPanel3.SetColumnSpan(Me.dgTimeseries, 3)
        Me.dgTimeseries.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgTimeseries.Location = New System.Drawing.Point(3, 3)
        Me.dgTimeseries.Name = "dgTimeseries"
        Me.dgTimeseries.ShowCellToolTips = False
        Me.dgTimeseries.Size = New System.Drawing.Size(655, 263)
        Me.dgTimeseries.TabIndex = 0
        '
        'btnClearGrid
        '
        Me.btnClearGrid.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.HelpProvider1.SetHelpString(Me.btnClearGrid, "Click this button to clear the contents of the grid above.")
        Me.btnClearGrid.Location = New System.Drawing.Point(3, 272)
        Me.btnClearGrid.Name = "btnClearGrid"
        Me.HelpProvider1.SetShowHelp(Me.btnClearGrid, True)
        Me.btnClearGrid.Size = New System.Drawing.Size(146, 27)
        Me.btnClearGrid.TabIndex = 1
        Me.btnClearGrid.Text = "Clear &Grid"
        Me.btnClearGrid.UseVisualStyleBackColor = True
        '
        'btnClearTable
        '
        Me.btnClearTable.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.HelpProvider1.SetHelpString(Me.btnClearTable, "Click this button to clear the prior contents of the WRDB_PS_Timeseries table in " & _
                "the LSPC database.")
        Me.btnClearTable.Location = New System.Drawing.Point(155, 272)
        Me.btnClearTable.Name = "btnClearTable"
        Me.HelpProvider1.SetShowHelp(Me.btnClearTable, True)
        Me.btnClearTable.Size = New System.Drawing.Size(146, 27)
        Me.btnClearTable.TabIndex = 2
        Me.btnClearTable.Text = "Clear &Table"
        Me.btnClearTable.UseVisualStyleBackColor = True
        '
        'btnClose
        '
        Me.btnClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnClose.CausesValidation = False
        Me.btnClose.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.btnClose.Location = New System.Drawing.Point(625, 419)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(87, 27)
        Me.btnClose.TabIndex = 3
        Me.btnClose.Text = "Close"
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'btnReset
        '
        Me.btnReset.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.HelpProvider1.SetHelpString(Me.btnReset, "When you click this button, all options are reset to their default values and the " & _
                "Stations and PCodes tables are cleared and rebuilt in the LSPC database.")
        Me.btnReset.Location = New System.Drawing.Point(14, 419)
        Me.btnReset.Name = "btnReset"
        Me.HelpProvider1.SetShowHelp(Me.btnReset, True)
        Me.btnReset.Size = New System.Drawing.Size(87, 27)
        Me.btnReset.TabIndex = 1
        Me.btnReset.Text = "&Reset"
        Me.btnReset.UseVisualStyleBackColor = True
        '
        'btnOpenMDB
        '
        Me.btnOpenMDB.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.HelpProvider1.SetHelpString(Me.btnOpenMDB, "Open the LSPC MDB file you already specified using Access (must be installed on yo" & _
                "ur system).")
        Me.btnOpenMDB.Location = New System.Drawing.Point(108, 419)
        Me.btnOpenMDB.Name = "btnOpenMDB"
        Me.HelpProvider1.SetShowHelp(Me.btnOpenMDB, True)
        Me.btnOpenMDB.Size = New System.Drawing.Size(87, 27)
        Me.btnOpenMDB.TabIndex = 2
        Me.btnOpenMDB.Text = "&Open MDB"
        Me.btnOpenMDB.UseVisualStyleBackColor = True
        '
        'frmExportLSPC
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(727, 459)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.btnOpenMDB)
        Me.Controls.Add(Me.btnReset)
        Me.Controls.Add(Me.TabMain)
        Me.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.HelpButton = True
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(733, 493)
        Me.Name = "frmExportLSPC"
        Me.Text = "Export Selected Data to LSPC"
        Me.TabMain.ResumeLayout(False)
        Me.TabPage4.ResumeLayout(False)
        Me.TableLayoutPanel4.ResumeLayout(False)
        Me.TabPage3.ResumeLayout(False)
        Me.TableLayoutPanel5.ResumeLayout(False)
        CType(Me.dgModelParm, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage8.ResumeLayout(False)
        Me.TableLayoutPanel6.ResumeLayout(False)
        CType(Me.dgSummary, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage1.ResumeLayout(False)
        Me.TableLayoutPanel7.ResumeLayout(False)
        CType(Me.dgStations, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage2.ResumeLayout(False)
        Me.TableLayoutPanel8.ResumeLayout(False)
        Me.TableLayoutPanel8.PerformLayout()
        CType(Me.dgPCodes, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage12.ResumeLayout(False)
        Me.TableLayoutPanel12.ResumeLayout(False)
        Me.TableLayoutPanel12.PerformLayout()
        Me.TabPage10.ResumeLayout(False)
        Me.TableLayoutPanel9.ResumeLayout(False)
        CType(Me.dgDefaults, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage5.ResumeLayout(False)
        Me.TabPreview.ResumeLayout(False)
        Me.TabPage9.ResumeLayout(False)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.TabPage13.ResumeLayout(False)
        Me.TableLayoutPanel13.ResumeLayout(False)
        CType(Me.dgCrosstabRaw, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage11.ResumeLayout(False)
        Me.TableLayoutPanel10.ResumeLayout(False)
        Me.TableLayoutPanel10.PerformLayout()
        Me.TabStationStats.ResumeLayout(False)
        Me.TabPage14.ResumeLayout(False)
        CType(Me.dgStationStats, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage15.ResumeLayout(False)
        Me.TabPage6.ResumeLayout(False)
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.dgCrosstabProc, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TableLayoutPanel11.ResumeLayout(False)
        Me.TableLayoutPanel11.PerformLayout()
        Me.TabPage7.ResumeLayout(False)
        Me.TableLayoutPanel3.ResumeLayout(False)
        CType(Me.dgTimeseries, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
