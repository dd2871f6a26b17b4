Partial Class frmSeries
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer; frmSeries.vb holds the components field and Dispose.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.frameSeries = New System.Windows.Forms.GroupBox()
        Me.dgSeries = New System.Windows.Forms.DataGridView()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.btnSeriesSelect = New System.Windows.Forms.Button()
        Me.btnSeriesRemove = New System.Windows.Forms.Button()
        Me.lstFiles = New System.Windows.Forms.ListBox()
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.btnFileClose = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lstStations = New System.Windows.Forms.ListBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.cboBranch = New System.Windows.Forms.ComboBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.lstPCodes = New System.Windows.Forms.ListBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.btnCalculate = New System.Windows.Forms.Button()
        Me.lblSeries = New System.Windows.Forms.Label()
        Me.mnuCalc = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuCalcConst = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuCalcAdd = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuCalcSubtract = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuCalcMovingAvg = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuCalcDailyAvgMinMax = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuCalcSine = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuCalcSepAdjust = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuCalcAdjust = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuCalcSepAdd = New System.Windows.Forms.ToolStripSeparator()
        Me.HelpProvider1 = New System.Windows.Forms.HelpProvider()
        Me.cboGraphType = New System.Windows.Forms.ComboBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.btnFileOpen = New WRDB.Controls.SplitButton()
        Me.mnuOpen = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuOpenFile = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuOpenTable = New System.Windows.Forms.ToolStripMenuItem()
        Me.btnAddLeft = New WRDB.Controls.SplitButton()
        Me.mnuAdd = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuAddExisting = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuAddCreate = New System.Windows.Forms.ToolStripMenuItem()
        Me.btnAddRight = New WRDB.Controls.SplitButton()
        Me.mnuCalcScatterLinear = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuCalcScatterPower = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuCalcScatterExponential = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuCalcProbNormal = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuCalcProbLogNormal = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuCalcProbLogPearson = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuCalcPCodeLimit = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.btnTop = New System.Windows.Forms.Button()
        Me.btnBottom = New System.Windows.Forms.Button()
        Me.btnDown = New System.Windows.Forms.Button()
        Me.btnUp = New System.Windows.Forms.Button()
        Me.lblRefreshing = New System.Windows.Forms.Label()
        Me.mnuBuild = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuToolsBuildSingle = New System.Windows.Forms.ToolStripMenuItem()
        Me.sep11 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuToolsBuildMultiSP = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuToolsBuildMultiP = New System.Windows.Forms.ToolStripMenuItem()
        Me.btnBuild = New System.Windows.Forms.Button()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuToolsBuildCalibrate = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFiles = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuFilesClose = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFilesCalibManage = New System.Windows.Forms.ToolStripMenuItem()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.btnCriteria = New System.Windows.Forms.Button()
        Me.mnuCalcScatterOneToOne = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuToolsBuildCalib = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuCalcVariable = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuCalcDuplicate = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuCalcEdit = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuToolsBuildPaste = New System.Windows.Forms.ToolStripMenuItem()
        Me.btnStations = New System.Windows.Forms.Button()
        Me.btnPCodes = New System.Windows.Forms.Button()
        Me.mnuSelect = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuFilter = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSelectAll = New System.Windows.Forms.ToolStripMenuItem()
        Me.btnGIS = New System.Windows.Forms.Button()
        Me.TableLayoutPanel4 = New System.Windows.Forms.TableLayoutPanel()
        Me.TableLayoutPanel5 = New System.Windows.Forms.TableLayoutPanel()
        Me.TableLayoutPanel6 = New System.Windows.Forms.TableLayoutPanel()
        Me.txtStations = New System.Windows.Forms.TextBox()
        Me.TableLayoutPanel7 = New System.Windows.Forms.TableLayoutPanel()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.TableLayoutPanel8 = New System.Windows.Forms.TableLayoutPanel()
        Me.txtPCodes = New System.Windows.Forms.TextBox()
        Me.mnuFilesCalibTabs = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFilesCalibRpt = New System.Windows.Forms.ToolStripMenuItem()
        Me.btnHelp = New System.Windows.Forms.Button()
        CType(Me.dgSeries, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer1.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.frameSeries.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.TableLayoutPanel4.SuspendLayout()
        Me.TableLayoutPanel5.SuspendLayout()
        Me.TableLayoutPanel6.SuspendLayout()
        Me.TableLayoutPanel7.SuspendLayout()
        Me.TableLayoutPanel8.SuspendLayout()
        Me.mnuCalc.SuspendLayout()
        Me.mnuOpen.SuspendLayout()
        Me.mnuAdd.SuspendLayout()
        Me.mnuBuild.SuspendLayout()
        Me.mnuFiles.SuspendLayout()
        Me.mnuSelect.SuspendLayout()
        Me.SuspendLayout()
        '
        'mnuCalc
        '
        Me.mnuCalc.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuCalcConst, Me.mnuCalcVariable, Me.mnuCalcMovingAvg, Me.mnuCalcDailyAvgMinMax, Me.mnuCalcSine, Me.mnuCalcSepAdd, Me.mnuCalcAdd, Me.mnuCalcSubtract, Me.mnuCalcSepAdjust, Me.mnuCalcAdjust, Me.mnuCalcDuplicate, Me.mnuCalcEdit, Me.ToolStripMenuItem1, Me.mnuCalcScatterOneToOne, Me.mnuCalcScatterLinear, Me.mnuCalcScatterPower, Me.mnuCalcScatterExponential, Me.mnuCalcProbNormal, Me.mnuCalcProbLogNormal, Me.mnuCalcProbLogPearson, Me.mnuCalcPCodeLimit})
        Me.mnuCalc.Name = "mnuCalc"
        Me.mnuCalcConst.Name = "mnuCalcConst"
        Me.mnuCalcConst.Text = "&Constant..."
        Me.mnuCalcVariable.Name = "mnuCalcVariable"
        Me.mnuCalcVariable.Text = "&Variable (Enter Points)..."
        Me.mnuCalcMovingAvg.Name = "mnuCalcMovingAvg"
        Me.mnuCalcMovingAvg.Text = "&Moving Average..."
        Me.mnuCalcDailyAvgMinMax.Name = "mnuCalcDailyAvgMinMax"
        Me.mnuCalcDailyAvgMinMax.Text = "&Daily Average/Min/Max..."
        Me.mnuCalcSine.Name = "mnuCalcSine"
        Me.mnuCalcSine.Text = "&Sine Curve Fit..."
        Me.mnuCalcSepAdd.Name = "mnuCalcSepAdd"
        Me.mnuCalcAdd.Name = "mnuCalcAdd"
        Me.mnuCalcAdd.Text = "&Add Two Series..."
        Me.mnuCalcSubtract.Name = "mnuCalcSubtract"
        Me.mnuCalcSubtract.Text = "&Subtract Two Series..."
        Me.mnuCalcSepAdjust.Name = "mnuCalcSepAdjust"
        Me.mnuCalcAdjust.Name = "mnuCalcAdjust"
        Me.mnuCalcAdjust.Text = "Ad&just by Constant..."
        Me.mnuCalcDuplicate.Name = "mnuCalcDuplicate"
        Me.mnuCalcDuplicate.Text = "D&uplicate"
        Me.mnuCalcEdit.Name = "mnuCalcEdit"
        Me.mnuCalcEdit.Text = "&Edit Calculated Series..."
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.mnuCalcScatterOneToOne.Name = "mnuCalcScatterOneToOne"
        Me.mnuCalcScatterOneToOne.Text = "&1:1 Line"
        Me.mnuCalcScatterLinear.Name = "mnuCalcScatterLinear"
        Me.mnuCalcScatterLinear.Text = "&Linear Fit"
        Me.mnuCalcScatterPower.Name = "mnuCalcScatterPower"
        Me.mnuCalcScatterPower.Text = "&Power Fit"
        Me.mnuCalcScatterExponential.Name = "mnuCalcScatterExponential"
        Me.mnuCalcScatterExponential.Text = "E&xponential Fit"
        Me.mnuCalcProbNormal.Name = "mnuCalcProbNormal"
        Me.mnuCalcProbNormal.Text = "&Normal Fit"
        Me.mnuCalcProbLogNormal.Name = "mnuCalcProbLogNormal"
        Me.mnuCalcProbLogNormal.Text = "L&og-Normal Fit"
        Me.mnuCalcProbLogPearson.Name = "mnuCalcProbLogPearson"
        Me.mnuCalcProbLogPearson.Text = "Log-&Pearson III Fit"
        Me.mnuCalcPCodeLimit.Name = "mnuCalcPCodeLimit"
        Me.mnuCalcPCodeLimit.Text = "PCode &Criteria Limits"
        '
        'mnuOpen
        '
        Me.mnuOpen.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuOpenFile, Me.mnuOpenTable})
        Me.mnuOpen.Name = "mnuOpen"
        Me.mnuOpenFile.Name = "mnuOpenFile"
        Me.mnuOpenFile.Text = "Open Data &File..."
        Me.mnuOpenTable.Name = "mnuOpenTable"
        Me.mnuOpenTable.Text = "Open WRDB &Table..."
        '
        'mnuAdd
        '
        Me.mnuAdd.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuAddExisting, Me.mnuAddCreate})
        Me.mnuAdd.Name = "mnuAdd"
        Me.mnuAddExisting.Name = "mnuAddExisting"
        Me.mnuAddExisting.Text = "Add to &Existing Axis"
        Me.mnuAddCreate.Name = "mnuAddCreate"
        Me.mnuAddCreate.Text = "Add to &New Axis"
        '
        'mnuBuild
        '
        Me.mnuBuild.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuToolsBuildSingle, Me.sep11, Me.mnuToolsBuildMultiSP, Me.mnuToolsBuildMultiP, Me.ToolStripSeparator1, Me.mnuToolsBuildCalib, Me.mnuToolsBuildCalibrate, Me.mnuToolsBuildPaste})
        Me.mnuBuild.Name = "mnuBuild"
        Me.mnuToolsBuildSingle.Name = "mnuToolsBuildSingle"
        Me.mnuToolsBuildSingle.Text = "&Single Graph..."
        Me.sep11.Name = "sep11"
        Me.mnuToolsBuildMultiSP.Name = "mnuToolsBuildMultiSP"
        Me.mnuToolsBuildMultiSP.Text = "Multiple Graphs by &Station and PCode..."
        Me.mnuToolsBuildMultiP.Name = "mnuToolsBuildMultiP"
        Me.mnuToolsBuildMultiP.Text = "Multiple Graphs by &PCode..."
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.mnuToolsBuildCalib.Name = "mnuToolsBuildCalib"
        Me.mnuToolsBuildCalib.Text = "&Calibration Graphs..."
        Me.mnuToolsBuildCalibrate.Name = "mnuToolsBuildCalibrate"
        Me.mnuToolsBuildCalibrate.Text = "Calibration &Statistics..."
        Me.mnuToolsBuildPaste.Name = "mnuToolsBuildPaste"
        Me.mnuToolsBuildPaste.Text = "Paste X-&Y Series"
        '
        'mnuFiles
        '
        Me.mnuFiles.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuFilesClose, Me.mnuFilesCalibManage, Me.mnuFilesCalibTabs, Me.mnuFilesCalibRpt})
        Me.mnuFiles.Name = "mnuFiles"
        Me.mnuFilesClose.Name = "mnuFilesClose"
        Me.mnuFilesClose.Text = "&Close Table or File"
        Me.mnuFilesCalibManage.Name = "mnuFilesCalibManage"
        Me.mnuFilesCalibManage.Text = "&Manage Calibration..."
        Me.mnuFilesCalibTabs.Name = "mnuFilesCalibTabs"
        Me.mnuFilesCalibTabs.Text = "Build Calibration &Tabs..."
        Me.mnuFilesCalibRpt.Name = "mnuFilesCalibRpt"
        Me.mnuFilesCalibRpt.Text = "Calibration &Report..."
        '
        'mnuSelect
        '
        Me.mnuSelect.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuFilter, Me.mnuSelectAll})
        Me.mnuSelect.Name = "mnuSelect"
        Me.mnuFilter.Name = "mnuFilter"
        Me.mnuFilter.Text = "&Filter..."
        Me.mnuSelectAll.Name = "mnuSelectAll"
        Me.mnuSelectAll.Text = "Select &All"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label1.Name = "Label1"
        Me.Label1.Text = "Tables and Files:"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'lstFiles
        '
        Me.lstFiles.ContextMenuStrip = Me.mnuFiles
        Me.lstFiles.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lstFiles.IntegralHeight = False
        Me.lstFiles.Name = "lstFiles"
        Me.lstFiles.TabIndex = 0
        '
        'btnFileOpen
        '
        Me.btnFileOpen.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnFileOpen.Name = "btnFileOpen"
        Me.btnFileOpen.SplitMenuStrip = Me.mnuOpen
        Me.btnFileOpen.TabIndex = 1
        Me.btnFileOpen.Text = "&Open"
        Me.btnFileOpen.UseVisualStyleBackColor = True
        '
        'btnFileClose
        '
        Me.btnFileClose.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnFileClose.Name = "btnFileClose"
        Me.btnFileClose.TabIndex = 2
        Me.btnFileClose.Text = "Cl&ose"
        Me.btnFileClose.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel4
        '
        Me.TableLayoutPanel4.ColumnCount = 2
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel4.Controls.Add(Me.btnFileOpen, 0, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.btnFileClose, 1, 0)
        Me.TableLayoutPanel4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel4.Margin = New System.Windows.Forms.Padding(0)
        Me.TableLayoutPanel4.Name = "TableLayoutPanel4"
        Me.TableLayoutPanel4.RowCount = 1
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label2.Name = "Label2"
        Me.Label2.Text = "Branch:"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'cboBranch
        '
        Me.cboBranch.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cboBranch.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboBranch.Name = "cboBranch"
        Me.cboBranch.TabIndex = 3
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label3.Name = "Label3"
        Me.Label3.Text = "Station IDs:"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'txtStations
        '
        Me.txtStations.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtStations.Name = "txtStations"
        Me.txtStations.TabIndex = 4
        '
        'btnStations
        '
        Me.btnStations.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnStations.Name = "btnStations"
        Me.btnStations.TabIndex = 5
        Me.btnStations.Text = "Filter..."
        Me.btnStations.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel5
        '
        Me.TableLayoutPanel5.ColumnCount = 2
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 60.0!))
        Me.TableLayoutPanel5.Controls.Add(Me.txtStations, 0, 0)
        Me.TableLayoutPanel5.Controls.Add(Me.btnStations, 1, 0)
        Me.TableLayoutPanel5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel5.Margin = New System.Windows.Forms.Padding(0)
        Me.TableLayoutPanel5.Name = "TableLayoutPanel5"
        Me.TableLayoutPanel5.RowCount = 1
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        '
        'lstStations
        '
        Me.lstStations.ContextMenuStrip = Me.mnuSelect
        Me.lstStations.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lstStations.IntegralHeight = False
        Me.lstStations.Name = "lstStations"
        Me.lstStations.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
        Me.lstStations.TabIndex = 6
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label5.Name = "Label5"
        Me.Label5.Text = "PCodes:"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'txtPCodes
        '
        Me.txtPCodes.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtPCodes.Name = "txtPCodes"
        Me.txtPCodes.TabIndex = 7
        '
        'btnPCodes
        '
        Me.btnPCodes.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnPCodes.Name = "btnPCodes"
        Me.btnPCodes.TabIndex = 8
        Me.btnPCodes.Text = "Filter..."
        Me.btnPCodes.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel6
        '
        Me.TableLayoutPanel6.ColumnCount = 2
        Me.TableLayoutPanel6.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel6.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 60.0!))
        Me.TableLayoutPanel6.Controls.Add(Me.txtPCodes, 0, 0)
        Me.TableLayoutPanel6.Controls.Add(Me.btnPCodes, 1, 0)
        Me.TableLayoutPanel6.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel6.Margin = New System.Windows.Forms.Padding(0)
        Me.TableLayoutPanel6.Name = "TableLayoutPanel6"
        Me.TableLayoutPanel6.RowCount = 1
        Me.TableLayoutPanel6.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        '
        'lstPCodes
        '
        Me.lstPCodes.ContextMenuStrip = Me.mnuSelect
        Me.lstPCodes.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lstPCodes.IntegralHeight = False
        Me.lstPCodes.Name = "lstPCodes"
        Me.lstPCodes.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
        Me.lstPCodes.TabIndex = 9
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label4.Name = "Label4"
        Me.Label4.Text = "Graph Type:"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'cboGraphType
        '
        Me.cboGraphType.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cboGraphType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboGraphType.Items.AddRange(New Object() {"Time Series", "Longitudinal Profile", "Depth Profile", "Width Profile", "Scatter", "Histogram", "Probability", "Flow Duration"})
        Me.cboGraphType.Name = "cboGraphType"
        Me.cboGraphType.TabIndex = 10
        '
        'btnAddLeft
        '
        Me.btnAddLeft.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnAddLeft.Name = "btnAddLeft"
        Me.btnAddLeft.SplitMenuStrip = Me.mnuAdd
        Me.btnAddLeft.TabIndex = 11
        Me.btnAddLeft.Text = "Add to &Left Axis"
        Me.btnAddLeft.UseVisualStyleBackColor = True
        '
        'btnAddRight
        '
        Me.btnAddRight.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnAddRight.Name = "btnAddRight"
        Me.btnAddRight.SplitMenuStrip = Me.mnuAdd
        Me.btnAddRight.TabIndex = 12
        Me.btnAddRight.Text = "Add to &Right Axis"
        Me.btnAddRight.UseVisualStyleBackColor = True
        '
        'btnCriteria
        '
        Me.btnCriteria.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnCriteria.Name = "btnCriteria"
        Me.btnCriteria.TabIndex = 13
        Me.btnCriteria.Text = "More &Criteria..."
        Me.btnCriteria.UseVisualStyleBackColor = True
        '
        'btnGIS
        '
        Me.btnGIS.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnGIS.Name = "btnGIS"
        Me.btnGIS.TabIndex = 14
        Me.btnGIS.Text = "&GIS Map..."
        Me.btnGIS.UseVisualStyleBackColor = True
        '
        'lblSeries
        '
        Me.lblSeries.AutoSize = True
        Me.lblSeries.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblSeries.Name = "lblSeries"
        Me.lblSeries.Text = "0 Series Selected"
        Me.lblSeries.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TableLayoutPanel7
        '
        Me.TableLayoutPanel7.ColumnCount = 1
        Me.TableLayoutPanel7.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel7.Controls.Add(Me.Label4, 0, 0)
        Me.TableLayoutPanel7.Controls.Add(Me.cboGraphType, 0, 1)
        Me.TableLayoutPanel7.Controls.Add(Me.lblSeries, 0, 2)
        Me.TableLayoutPanel7.Controls.Add(Me.btnAddLeft, 0, 3)
        Me.TableLayoutPanel7.Controls.Add(Me.btnAddRight, 0, 4)
        Me.TableLayoutPanel7.Controls.Add(Me.btnCriteria, 0, 5)
        Me.TableLayoutPanel7.Controls.Add(Me.btnGIS, 0, 6)
        Me.TableLayoutPanel7.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel7.Name = "TableLayoutPanel7"
        Me.TableLayoutPanel7.RowCount = 8
        Me.TableLayoutPanel7.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel7.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 28.0!))
        Me.TableLayoutPanel7.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 28.0!))
        Me.TableLayoutPanel7.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 44.0!))
        Me.TableLayoutPanel7.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 44.0!))
        Me.TableLayoutPanel7.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel7.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel7.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.SetRowSpan(Me.TableLayoutPanel7, 6)
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 4
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 34.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 170.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.Label1, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.lstFiles, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.TableLayoutPanel4, 0, 5)
        Me.TableLayoutPanel1.Controls.Add(Me.Label2, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.cboBranch, 1, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.Label3, 1, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.TableLayoutPanel5, 1, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.lstStations, 1, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.Label5, 2, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.TableLayoutPanel6, 2, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.lstPCodes, 2, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.TableLayoutPanel7, 3, 0)
        Me.TableLayoutPanel1.SetRowSpan(Me.lstFiles, 4)
        Me.TableLayoutPanel1.SetRowSpan(Me.lstStations, 2)
        Me.TableLayoutPanel1.SetRowSpan(Me.lstPCodes, 2)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 6
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 28.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 28.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 32.0!))
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.TableLayoutPanel1)
        Me.GroupBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Text = "Select Data"
        '
        'dgSeries
        '
        Me.dgSeries.AllowUserToAddRows = False
        Me.dgSeries.AllowUserToDeleteRows = False
        Me.dgSeries.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgSeries.Name = "dgSeries"
        Me.dgSeries.TabIndex = 0
        '
        'lblRefreshing
        '
        Me.lblRefreshing.AutoSize = True
        Me.lblRefreshing.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblRefreshing.Name = "lblRefreshing"
        Me.lblRefreshing.Text = "Refreshing..."
        Me.lblRefreshing.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblRefreshing.Visible = False
        '
        'buttons of the series grid
        '
        Me.btnTop.Name = "btnTop"
        Me.btnTop.Text = "&Top"
        Me.btnUp.Name = "btnUp"
        Me.btnUp.Text = "&Up"
        Me.btnDown.Name = "btnDown"
        Me.btnDown.Text = "Do&wn"
        Me.btnBottom.Name = "btnBottom"
        Me.btnBottom.Text = "&Bottom"
        Me.btnSeriesSelect.Name = "btnSeriesSelect"
        Me.btnSeriesSelect.Text = "&Select All"
        Me.btnSeriesRemove.Name = "btnSeriesRemove"
        Me.btnSeriesRemove.Text = "Re&move"
        Me.btnCalculate.Name = "btnCalculate"
        Me.btnCalculate.Text = "&Calculate..."
        Me.btnBuild.Name = "btnBuild"
        Me.btnBuild.Text = "B&uild..."
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Text = "&Help"
        Me.btnClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Text = "Close"
        '
        'TableLayoutPanel8
        '
        Me.TableLayoutPanel8.ColumnCount = 1
        Me.TableLayoutPanel8.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel8.Controls.Add(Me.btnTop, 0, 0)
        Me.TableLayoutPanel8.Controls.Add(Me.btnUp, 0, 1)
        Me.TableLayoutPanel8.Controls.Add(Me.btnDown, 0, 2)
        Me.TableLayoutPanel8.Controls.Add(Me.btnBottom, 0, 3)
        Me.TableLayoutPanel8.Controls.Add(Me.btnSeriesSelect, 0, 4)
        Me.TableLayoutPanel8.Controls.Add(Me.btnSeriesRemove, 0, 5)
        Me.TableLayoutPanel8.Controls.Add(Me.btnCalculate, 0, 6)
        Me.TableLayoutPanel8.Controls.Add(Me.btnBuild, 0, 7)
        Me.TableLayoutPanel8.Controls.Add(Me.lblRefreshing, 0, 8)
        Me.TableLayoutPanel8.Controls.Add(Me.btnHelp, 0, 9)
        Me.TableLayoutPanel8.Controls.Add(Me.btnClose, 0, 10)
        Me.TableLayoutPanel8.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel8.Name = "TableLayoutPanel8"
        Me.TableLayoutPanel8.RowCount = 11
        Me.TableLayoutPanel8.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel8.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel8.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel8.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel8.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel8.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel8.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel8.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel8.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel8.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel8.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.btnTop.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnTop.UseVisualStyleBackColor = True
        Me.btnUp.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnUp.UseVisualStyleBackColor = True
        Me.btnDown.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnDown.UseVisualStyleBackColor = True
        Me.btnBottom.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnBottom.UseVisualStyleBackColor = True
        Me.btnSeriesSelect.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnSeriesSelect.UseVisualStyleBackColor = True
        Me.btnSeriesRemove.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnSeriesRemove.UseVisualStyleBackColor = True
        Me.btnCalculate.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnCalculate.UseVisualStyleBackColor = True
        Me.btnBuild.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnBuild.UseVisualStyleBackColor = True
        Me.btnHelp.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnHelp.UseVisualStyleBackColor = True
        Me.btnClose.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.ColumnCount = 2
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 100.0!))
        Me.TableLayoutPanel2.Controls.Add(Me.dgSeries, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.TableLayoutPanel8, 1, 0)
        Me.TableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 1
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        '
        'frameSeries
        '
        Me.frameSeries.Controls.Add(Me.TableLayoutPanel2)
        Me.frameSeries.Dock = System.Windows.Forms.DockStyle.Fill
        Me.frameSeries.Name = "frameSeries"
        Me.frameSeries.Text = "Series on This Graph"
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.Name = "SplitContainer1"
        Me.SplitContainer1.Orientation = System.Windows.Forms.Orientation.Horizontal
        Me.SplitContainer1.Panel1.Controls.Add(Me.GroupBox1)
        Me.SplitContainer1.Panel2.Controls.Add(Me.frameSeries)
        Me.SplitContainer1.Size = New System.Drawing.Size(984, 611)
        Me.SplitContainer1.SplitterDistance = 280
        Me.SplitContainer1.TabIndex = 0
        '
        'frmSeries
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnClose
        Me.ClientSize = New System.Drawing.Size(984, 611)
        Me.Controls.Add(Me.SplitContainer1)
        Me.HelpButton = True
        Me.MinimizeBox = False
        Me.Name = "frmSeries"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Manage Data Series"
        CType(Me.dgSeries, System.ComponentModel.ISupportInitialize).EndInit()
        Me.mnuSelect.ResumeLayout(False)
        Me.mnuFiles.ResumeLayout(False)
        Me.mnuBuild.ResumeLayout(False)
        Me.mnuAdd.ResumeLayout(False)
        Me.mnuOpen.ResumeLayout(False)
        Me.mnuCalc.ResumeLayout(False)
        Me.TableLayoutPanel8.ResumeLayout(False)
        Me.TableLayoutPanel7.ResumeLayout(False)
        Me.TableLayoutPanel6.ResumeLayout(False)
        Me.TableLayoutPanel5.ResumeLayout(False)
        Me.TableLayoutPanel4.ResumeLayout(False)
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.frameSeries.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.SplitContainer1.ResumeLayout(False)
        Me.ResumeLayout(False)
    End Sub

End Class
