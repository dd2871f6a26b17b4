' The layout of the download form: the map of the area of interest on the left, the selection tabs (data source and
' dates, networks or NCDC lists, stations, parameters, series) on the right, and the buttons below.
Partial Public Class frmDownload

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.btnHelp = New System.Windows.Forms.Button()
        Me.btnJournal = New System.Windows.Forms.Button()
        Me.lnkCancel = New System.Windows.Forms.LinkLabel()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.SplitContainer2 = New System.Windows.Forms.SplitContainer()
        Me.TableLayoutPanel3 = New System.Windows.Forms.TableLayoutPanel()
        Me.cboMapType = New System.Windows.Forms.ComboBox()
        Me.chkTooltips = New System.Windows.Forms.CheckBox()
        Me.btnSetAOI = New System.Windows.Forms.Button()
        Me.lblSetAOI = New System.Windows.Forms.Label()
        Me.Map = New GMap.NET.WindowsForms.GMapControl()
        Me.TableLayoutZoom = New System.Windows.Forms.TableLayoutPanel()
        Me.picPanUp = New System.Windows.Forms.PictureBox()
        Me.picPanLt = New System.Windows.Forms.PictureBox()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.picPanRt = New System.Windows.Forms.PictureBox()
        Me.picPanDn = New System.Windows.Forms.PictureBox()
        Me.trkZoom = New System.Windows.Forms.TrackBar()
        Me.lblInfo = New System.Windows.Forms.Label()
        Me.pnlResults = New System.Windows.Forms.TableLayoutPanel()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.lblStationCount = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.lblParmCount = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.lblDataCount = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.pnlProgress = New System.Windows.Forms.TableLayoutPanel()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.lblProgress = New System.Windows.Forms.Label()
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar()
        Me.ProgressBar2 = New System.Windows.Forms.ProgressBar()
        Me.tabSelect = New WRDB.Controls.TabControl()
        Me.TabPageSetup = New System.Windows.Forms.TabPage()
        Me.TableLayoutPanel6 = New System.Windows.Forms.TableLayoutPanel()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.lstDataSource = New System.Windows.Forms.ListBox()
        Me.lblDataSource = New System.Windows.Forms.Label()
        Me.GroupBox7 = New System.Windows.Forms.GroupBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.dtStart = New System.Windows.Forms.DateTimePicker()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.dtEnd = New System.Windows.Forms.DateTimePicker()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.txtLatMax = New System.Windows.Forms.TextBox()
        Me.txtLonMin = New System.Windows.Forms.TextBox()
        Me.txtLonMax = New System.Windows.Forms.TextBox()
        Me.txtLatMin = New System.Windows.Forms.TextBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.cboStaConv = New System.Windows.Forms.ComboBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.cboPCodeConv = New System.Windows.Forms.ComboBox()
        Me.TabPageNetworks = New System.Windows.Forms.TabPage()
        Me.TableLayoutPanel5 = New System.Windows.Forms.TableLayoutPanel()
        Me.lblNumNetworks = New System.Windows.Forms.Label()
        Me.lvNetworks = New WRDB.Controls.MyListView()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.lvNetworkInfo = New WRDB.Controls.MyListView()
        Me.TabPageNCDC = New System.Windows.Forms.TabPage()
        Me.TableLayoutPanel10 = New System.Windows.Forms.TableLayoutPanel()
        Me.lstNCDCDataset = New System.Windows.Forms.ListBox()
        Me.lstNCDCCountry = New System.Windows.Forms.ListBox()
        Me.lstNCDCState = New System.Windows.Forms.ListBox()
        Me.TabPageStations = New System.Windows.Forms.TabPage()
        Me.TableLayoutPanel4 = New System.Windows.Forms.TableLayoutPanel()
        Me.lblNumStations = New System.Windows.Forms.Label()
        Me.lvStations = New WRDB.Controls.MyListView()
        Me.TableLayoutPanel9 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.txtFilterStaName = New System.Windows.Forms.TextBox()
        Me.TabPageParameters = New System.Windows.Forms.TabPage()
        Me.TableLayoutPanel7 = New System.Windows.Forms.TableLayoutPanel()
        Me.tblParameterGroup = New System.Windows.Forms.TableLayoutPanel()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.cboParmGroup = New System.Windows.Forms.ComboBox()
        Me.lblNumParms = New System.Windows.Forms.Label()
        Me.lvParameters = New WRDB.Controls.MyListView()
        Me.TableLayoutPanel8 = New System.Windows.Forms.TableLayoutPanel()
        Me.lblFilterParmName = New System.Windows.Forms.Label()
        Me.txtFilterParmName = New System.Windows.Forms.TextBox()
        Me.TabPageSeries = New System.Windows.Forms.TabPage()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.lblNumSeries = New System.Windows.Forms.Label()
        Me.lvSeries = New WRDB.Controls.MyListView()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.lvSeriesInfo = New WRDB.Controls.MyListView()
        Me.mnuSelect = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuSelectAll = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSelectNone = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSelectOne = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuMap = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuMapSelectAll = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuMapSelectNone = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuMapFind = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuMapZoom = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.HelpProvider1 = New System.Windows.Forms.HelpProvider()
        Me.SuspendLayout()
        '
        'mnuSelect
        '
        Me.mnuSelectAll.Name = "mnuSelectAll"
        Me.mnuSelectAll.Text = "Select &All"
        Me.mnuSelectNone.Name = "mnuSelectNone"
        Me.mnuSelectNone.Text = "Select &None"
        Me.mnuSelectOne.Name = "mnuSelectOne"
        Me.mnuSelectOne.Text = "Select &Only This One"
        Me.mnuSelect.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuSelectAll, Me.mnuSelectNone, Me.mnuSelectOne})
        Me.mnuSelect.Name = "mnuSelect"
        '
        'mnuMap
        '
        Me.mnuMapSelectAll.Name = "mnuMapSelectAll"
        Me.mnuMapSelectAll.Text = "Select &All Stations"
        Me.mnuMapSelectNone.Name = "mnuMapSelectNone"
        Me.mnuMapSelectNone.Text = "Select &No Stations"
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.mnuMapFind.Name = "mnuMapFind"
        Me.mnuMapFind.Text = "&Find Location..."
        Me.mnuMapZoom.Name = "mnuMapZoom"
        Me.mnuMapZoom.Text = "&Zoom to Area of Interest"
        Me.mnuMap.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuMapSelectAll, Me.mnuMapSelectNone, Me.ToolStripSeparator1, Me.mnuMapFind, Me.mnuMapZoom})
        Me.mnuMap.Name = "mnuMap"
        '
        'TableLayoutPanel1: the buttons
        '
        Me.TableLayoutPanel1.ColumnCount = 6
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.Controls.Add(Me.btnHelp, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.btnJournal, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.lnkCancel, 2, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.btnOK, 4, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.btnCancel, 5, 0)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.TableLayoutPanel1.Height = 36
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.TabIndex = 1
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(75, 26)
        Me.btnHelp.TabIndex = 0
        Me.btnHelp.Text = "&Help"
        Me.btnJournal.Name = "btnJournal"
        Me.btnJournal.Size = New System.Drawing.Size(75, 26)
        Me.btnJournal.TabIndex = 1
        Me.btnJournal.Text = "&Journal..."
        Me.ToolTip1.SetToolTip(Me.btnJournal, "Enter more information for the Journal entry of this download")
        Me.lnkCancel.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lnkCancel.AutoSize = True
        Me.lnkCancel.Name = "lnkCancel"
        Me.lnkCancel.TabIndex = 2
        Me.lnkCancel.TabStop = True
        Me.lnkCancel.Text = "Cancel Request"
        Me.lnkCancel.Visible = False
        Me.btnOK.Enabled = False
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(75, 26)
        Me.btnOK.TabIndex = 3
        Me.btnOK.Text = "&OK"
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(75, 26)
        Me.btnCancel.TabIndex = 4
        Me.btnCancel.Text = "&Cancel"
        '
        'TableLayoutPanel3: map type, tooltips and the area-of-interest button above the map
        '
        Me.TableLayoutPanel3.ColumnCount = 4
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel3.Controls.Add(Me.btnSetAOI, 0, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.lblSetAOI, 1, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.chkTooltips, 2, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.cboMapType, 3, 0)
        Me.TableLayoutPanel3.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel3.Height = 32
        Me.TableLayoutPanel3.Name = "TableLayoutPanel3"
        Me.TableLayoutPanel3.RowCount = 1
        Me.TableLayoutPanel3.TabIndex = 0
        Me.btnSetAOI.AutoSize = True
        Me.btnSetAOI.Name = "btnSetAOI"
        Me.btnSetAOI.TabIndex = 0
        Me.btnSetAOI.Text = "Set Area of Interest"
        Me.ToolTip1.SetToolTip(Me.btnSetAOI, "Click, then drag a box on the map (or drag while holding the Control key)")
        Me.lblSetAOI.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblSetAOI.AutoSize = True
        Me.lblSetAOI.ForeColor = System.Drawing.Color.Red
        Me.lblSetAOI.Name = "lblSetAOI"
        Me.lblSetAOI.TabIndex = 1
        Me.lblSetAOI.Text = "Drag a box on the map (click here to cancel)"
        Me.lblSetAOI.Visible = False
        Me.chkTooltips.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.chkTooltips.AutoSize = True
        Me.chkTooltips.Name = "chkTooltips"
        Me.chkTooltips.TabIndex = 2
        Me.chkTooltips.Text = "Show Tooltips"
        Me.cboMapType.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.cboMapType.Name = "cboMapType"
        Me.cboMapType.Size = New System.Drawing.Size(180, 21)
        Me.cboMapType.TabIndex = 3
        '
        'TableLayoutZoom: pan arrows and zoom slider over the map's upper-left corner
        '
        Me.TableLayoutZoom.BackColor = System.Drawing.Color.Transparent
        Me.TableLayoutZoom.ColumnCount = 3
        Me.TableLayoutZoom.RowCount = 4
        For i As Integer = 0 To 2
            Me.TableLayoutZoom.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 18.0!))
            Me.TableLayoutZoom.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 18.0!))
        Next
        Me.TableLayoutZoom.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutZoom.Controls.Add(Me.picPanUp, 1, 0)
        Me.TableLayoutZoom.Controls.Add(Me.picPanLt, 0, 1)
        Me.TableLayoutZoom.Controls.Add(Me.PictureBox1, 1, 1)
        Me.TableLayoutZoom.Controls.Add(Me.picPanRt, 2, 1)
        Me.TableLayoutZoom.Controls.Add(Me.picPanDn, 1, 2)
        Me.TableLayoutZoom.Controls.Add(Me.trkZoom, 1, 3)
        Me.TableLayoutZoom.Location = New System.Drawing.Point(8, 8)
        Me.TableLayoutZoom.Name = "TableLayoutZoom"
        Me.TableLayoutZoom.Size = New System.Drawing.Size(56, 180)
        Me.TableLayoutZoom.TabIndex = 1
        Me.picPanUp.Image = My.Resources.ArrowUp
        Me.picPanLt.Image = My.Resources.ArrowLt
        Me.PictureBox1.Image = My.Resources.ZoomPan
        Me.picPanRt.Image = My.Resources.ArrowRt
        Me.picPanDn.Image = My.Resources.ArrowDn
        For Each pic As System.Windows.Forms.PictureBox In New System.Windows.Forms.PictureBox() {Me.picPanUp, Me.picPanLt, Me.PictureBox1, Me.picPanRt, Me.picPanDn}
            pic.Dock = System.Windows.Forms.DockStyle.Fill
            pic.Margin = New System.Windows.Forms.Padding(0)
            pic.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
            pic.Cursor = System.Windows.Forms.Cursors.Hand
        Next
        Me.picPanUp.Name = "picPanUp"
        Me.picPanLt.Name = "picPanLt"
        Me.PictureBox1.Name = "PictureBox1"
        Me.picPanRt.Name = "picPanRt"
        Me.picPanDn.Name = "picPanDn"
        Me.ToolTip1.SetToolTip(Me.picPanUp, "Pan up")
        Me.ToolTip1.SetToolTip(Me.picPanLt, "Pan left")
        Me.ToolTip1.SetToolTip(Me.picPanRt, "Pan right")
        Me.ToolTip1.SetToolTip(Me.picPanDn, "Pan down")
        Me.trkZoom.Dock = System.Windows.Forms.DockStyle.Fill
        Me.trkZoom.Name = "trkZoom"
        Me.trkZoom.Orientation = System.Windows.Forms.Orientation.Vertical
        Me.trkZoom.TickStyle = System.Windows.Forms.TickStyle.None
        Me.ToolTip1.SetToolTip(Me.trkZoom, "Zoom")
        '
        'Map
        '
        Me.Map.ContextMenuStrip = Me.mnuMap
        Me.Map.Controls.Add(Me.TableLayoutZoom)
        Me.Map.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Map.Name = "Map"
        Me.Map.TabIndex = 1
        '
        'lblInfo, pnlResults and pnlProgress share the strip below the map
        '
        Me.lblInfo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblInfo.Name = "lblInfo"
        Me.lblInfo.TabIndex = 0
        Me.pnlResults.ColumnCount = 4
        Me.pnlResults.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.pnlResults.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.pnlResults.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.pnlResults.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.pnlResults.Controls.Add(Me.Label6, 0, 0)
        Me.pnlResults.SetColumnSpan(Me.Label6, 4)
        Me.pnlResults.Controls.Add(Me.Label3, 0, 1)
        Me.pnlResults.Controls.Add(Me.lblStationCount, 1, 1)
        Me.pnlResults.Controls.Add(Me.Label4, 0, 2)
        Me.pnlResults.Controls.Add(Me.lblParmCount, 1, 2)
        Me.pnlResults.Controls.Add(Me.Label5, 0, 3)
        Me.pnlResults.Controls.Add(Me.lblDataCount, 1, 3)
        Me.pnlResults.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlResults.Name = "pnlResults"
        Me.pnlResults.RowCount = 4
        Me.pnlResults.TabIndex = 1
        Me.pnlResults.Visible = False
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font(Me.Font, System.Drawing.FontStyle.Bold)
        Me.Label6.Name = "Label6"
        Me.Label6.Text = "Selected for download:"
        Me.Label3.AutoSize = True
        Me.Label3.Name = "Label3"
        Me.Label3.Text = "Stations:"
        Me.Label4.AutoSize = True
        Me.Label4.Name = "Label4"
        Me.Label4.Text = "Parameters:"
        Me.Label5.AutoSize = True
        Me.Label5.Name = "Label5"
        Me.Label5.Text = "Data values:"
        Me.lblStationCount.AutoSize = True
        Me.lblStationCount.Name = "lblStationCount"
        Me.lblParmCount.AutoSize = True
        Me.lblParmCount.Name = "lblParmCount"
        Me.lblDataCount.AutoSize = True
        Me.lblDataCount.Name = "lblDataCount"
        Me.pnlProgress.ColumnCount = 1
        Me.pnlProgress.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.pnlProgress.Controls.Add(Me.Label9, 0, 0)
        Me.pnlProgress.Controls.Add(Me.lblProgress, 0, 1)
        Me.pnlProgress.Controls.Add(Me.ProgressBar1, 0, 2)
        Me.pnlProgress.Controls.Add(Me.ProgressBar2, 0, 3)
        Me.pnlProgress.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlProgress.Name = "pnlProgress"
        Me.pnlProgress.RowCount = 4
        Me.pnlProgress.TabIndex = 2
        Me.pnlProgress.Visible = False
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font(Me.Font, System.Drawing.FontStyle.Bold)
        Me.Label9.Name = "Label9"
        Me.Label9.Text = "Please wait..."
        Me.lblProgress.AutoSize = True
        Me.lblProgress.Name = "lblProgress"
        Me.ProgressBar1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ProgressBar2.Name = "ProgressBar2"
        Me.ProgressBar2.Visible = False
        '
        'SplitContainer2: the map above, the information strip below
        '
        Me.SplitContainer2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer2.FixedPanel = System.Windows.Forms.FixedPanel.Panel2
        Me.SplitContainer2.Name = "SplitContainer2"
        Me.SplitContainer2.Orientation = System.Windows.Forms.Orientation.Horizontal
        Me.SplitContainer2.Panel1.Controls.Add(Me.Map)
        Me.SplitContainer2.Panel1.Controls.Add(Me.TableLayoutPanel3)
        Me.SplitContainer2.Panel2.Controls.Add(Me.pnlProgress)
        Me.SplitContainer2.Panel2.Controls.Add(Me.pnlResults)
        Me.SplitContainer2.Panel2.Controls.Add(Me.lblInfo)
        Me.SplitContainer2.Size = New System.Drawing.Size(560, 620)
        Me.SplitContainer2.SplitterDistance = 520
        Me.SplitContainer2.TabIndex = 0
        '
        'TabPageSetup: data source, dates, area of interest
        '
        Me.lstDataSource.Dock = System.Windows.Forms.DockStyle.Top
        Me.lstDataSource.Height = 100
        Me.lstDataSource.IntegralHeight = False
        Me.lstDataSource.Name = "lstDataSource"
        Me.lstDataSource.TabIndex = 0
        Me.lblDataSource.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblDataSource.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblDataSource.Name = "lblDataSource"
        Me.lblDataSource.TabIndex = 1
        Me.ToolTip1.SetToolTip(Me.lblDataSource, "Click to open the data provider's web page")
        Me.GroupBox4.Controls.Add(Me.lblDataSource)
        Me.GroupBox4.Controls.Add(Me.lstDataSource)
        Me.GroupBox4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.TabIndex = 0
        Me.GroupBox4.Text = "Data Source"
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(10, 24)
        Me.Label1.Name = "Label1"
        Me.Label1.Text = "Start Date:"
        Me.dtStart.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.dtStart.Location = New System.Drawing.Point(80, 20)
        Me.dtStart.Name = "dtStart"
        Me.dtStart.Size = New System.Drawing.Size(110, 20)
        Me.dtStart.TabIndex = 0
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(200, 24)
        Me.Label2.Name = "Label2"
        Me.Label2.Text = "End Date:"
        Me.dtEnd.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.dtEnd.Location = New System.Drawing.Point(270, 20)
        Me.dtEnd.Name = "dtEnd"
        Me.dtEnd.Size = New System.Drawing.Size(110, 20)
        Me.dtEnd.TabIndex = 1
        Me.GroupBox7.Controls.Add(Me.Label1)
        Me.GroupBox7.Controls.Add(Me.dtStart)
        Me.GroupBox7.Controls.Add(Me.Label2)
        Me.GroupBox7.Controls.Add(Me.dtEnd)
        Me.GroupBox7.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.TabIndex = 1
        Me.GroupBox7.Text = "Date Range"
        Me.txtLatMax.Location = New System.Drawing.Point(150, 18)
        Me.txtLatMax.Name = "txtLatMax"
        Me.txtLatMax.Size = New System.Drawing.Size(80, 20)
        Me.txtLatMax.TabIndex = 0
        Me.txtLonMin.Location = New System.Drawing.Point(60, 44)
        Me.txtLonMin.Name = "txtLonMin"
        Me.txtLonMin.Size = New System.Drawing.Size(80, 20)
        Me.txtLonMin.TabIndex = 1
        Me.txtLonMax.Location = New System.Drawing.Point(240, 44)
        Me.txtLonMax.Name = "txtLonMax"
        Me.txtLonMax.Size = New System.Drawing.Size(80, 20)
        Me.txtLonMax.TabIndex = 2
        Me.txtLatMin.Location = New System.Drawing.Point(150, 70)
        Me.txtLatMin.Name = "txtLatMin"
        Me.txtLatMin.Size = New System.Drawing.Size(80, 20)
        Me.txtLatMin.TabIndex = 3
        For Each txt As System.Windows.Forms.TextBox In New System.Windows.Forms.TextBox() {Me.txtLatMax, Me.txtLonMin, Me.txtLonMax, Me.txtLatMin}
            txt.ReadOnly = True
        Next
        Me.ToolTip1.SetToolTip(Me.txtLatMax, "North latitude")
        Me.ToolTip1.SetToolTip(Me.txtLonMin, "West longitude")
        Me.ToolTip1.SetToolTip(Me.txtLonMax, "East longitude")
        Me.ToolTip1.SetToolTip(Me.txtLatMin, "South latitude")
        Me.GroupBox1.Controls.Add(Me.txtLatMax)
        Me.GroupBox1.Controls.Add(Me.txtLonMin)
        Me.GroupBox1.Controls.Add(Me.txtLonMax)
        Me.GroupBox1.Controls.Add(Me.txtLatMin)
        Me.GroupBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.TabIndex = 2
        Me.GroupBox1.Text = "Area of Interest (set on the map)"
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(10, 24)
        Me.Label10.Name = "Label10"
        Me.Label10.Text = "Station IDs:"
        Me.cboStaConv.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboStaConv.Location = New System.Drawing.Point(110, 20)
        Me.cboStaConv.Name = "cboStaConv"
        Me.cboStaConv.Size = New System.Drawing.Size(200, 21)
        Me.cboStaConv.TabIndex = 0
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(10, 51)
        Me.Label11.Name = "Label11"
        Me.Label11.Text = "PCodes:"
        Me.cboPCodeConv.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboPCodeConv.Location = New System.Drawing.Point(110, 47)
        Me.cboPCodeConv.Name = "cboPCodeConv"
        Me.cboPCodeConv.Size = New System.Drawing.Size(200, 21)
        Me.cboPCodeConv.TabIndex = 1
        Me.GroupBox2.Controls.Add(Me.Label10)
        Me.GroupBox2.Controls.Add(Me.cboStaConv)
        Me.GroupBox2.Controls.Add(Me.Label11)
        Me.GroupBox2.Controls.Add(Me.cboPCodeConv)
        Me.GroupBox2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.TabIndex = 3
        Me.GroupBox2.Text = "Conversion"
        Me.GroupBox2.Visible = False
        Me.TableLayoutPanel6.ColumnCount = 1
        Me.TableLayoutPanel6.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel6.Controls.Add(Me.GroupBox4, 0, 0)
        Me.TableLayoutPanel6.Controls.Add(Me.GroupBox7, 0, 1)
        Me.TableLayoutPanel6.Controls.Add(Me.GroupBox1, 0, 2)
        Me.TableLayoutPanel6.Controls.Add(Me.GroupBox2, 0, 3)
        Me.TableLayoutPanel6.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel6.Name = "TableLayoutPanel6"
        Me.TableLayoutPanel6.RowCount = 4
        Me.TableLayoutPanel6.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel6.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 56.0!))
        Me.TableLayoutPanel6.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 100.0!))
        Me.TableLayoutPanel6.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 80.0!))
        Me.TableLayoutPanel6.TabIndex = 0
        Me.TabPageSetup.Controls.Add(Me.TableLayoutPanel6)
        Me.TabPageSetup.Name = "TabPageSetup"
        Me.TabPageSetup.TabIndex = 0
        Me.TabPageSetup.Text = "Setup"
        '
        'TabPageNetworks
        '
        Me.lblNumNetworks.AutoSize = True
        Me.lblNumNetworks.Name = "lblNumNetworks"
        Me.lblNumNetworks.Text = "Available Networks:"
        Me.lvNetworks.CheckBoxes = True
        Me.lvNetworks.ContextMenuStrip = Me.mnuSelect
        Me.lvNetworks.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lvNetworks.Name = "lvNetworks"
        Me.lvNetworks.TabIndex = 0
        Me.Label13.AutoSize = True
        Me.Label13.Name = "Label13"
        Me.Label13.Text = "Network Information:"
        Me.lvNetworkInfo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lvNetworkInfo.Name = "lvNetworkInfo"
        Me.lvNetworkInfo.TabIndex = 1
        Me.TableLayoutPanel5.ColumnCount = 1
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel5.Controls.Add(Me.lblNumNetworks, 0, 0)
        Me.TableLayoutPanel5.Controls.Add(Me.lvNetworks, 0, 1)
        Me.TableLayoutPanel5.Controls.Add(Me.Label13, 0, 2)
        Me.TableLayoutPanel5.Controls.Add(Me.lvNetworkInfo, 0, 3)
        Me.TableLayoutPanel5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel5.Name = "TableLayoutPanel5"
        Me.TableLayoutPanel5.RowCount = 4
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 60.0!))
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 40.0!))
        Me.TableLayoutPanel5.TabIndex = 0
        Me.TabPageNetworks.Controls.Add(Me.TableLayoutPanel5)
        Me.TabPageNetworks.Name = "TabPageNetworks"
        Me.TabPageNetworks.TabIndex = 1
        Me.TabPageNetworks.Text = "Networks"
        '
        'TabPageNCDC: dataset, country and state lists
        '
        Me.TableLayoutPanel10.ColumnCount = 1
        Me.TableLayoutPanel10.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel10.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel10.Name = "TableLayoutPanel10"
        Me.TableLayoutPanel10.RowCount = 6
        Dim NcdcLists As System.Windows.Forms.ListBox() = {Me.lstNCDCDataset, Me.lstNCDCCountry, Me.lstNCDCState}
        Dim NcdcHeadings As String() = {"Dataset:", "Country:", "State:"}
        For i As Integer = 0 To 2
            Me.TableLayoutPanel10.RowStyles.Add(New System.Windows.Forms.RowStyle())
            Me.TableLayoutPanel10.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, If(i = 0, 20.0!, 40.0!)))
            Me.TableLayoutPanel10.Controls.Add(New System.Windows.Forms.Label With {.AutoSize = True, .Text = NcdcHeadings(i)}, 0, 2 * i)
            Me.TableLayoutPanel10.Controls.Add(NcdcLists(i), 0, 2 * i + 1)
            NcdcLists(i).Dock = System.Windows.Forms.DockStyle.Fill
            NcdcLists(i).IntegralHeight = False
            NcdcLists(i).TabIndex = i
        Next
        Me.lstNCDCDataset.Name = "lstNCDCDataset"
        Me.lstNCDCCountry.Name = "lstNCDCCountry"
        Me.lstNCDCState.Name = "lstNCDCState"
        Me.TabPageNCDC.Controls.Add(Me.TableLayoutPanel10)
        Me.TabPageNCDC.Name = "TabPageNCDC"
        Me.TabPageNCDC.TabIndex = 2
        Me.TabPageNCDC.Text = "NCDC"
        '
        'TabPageStations
        '
        Me.lblNumStations.AutoSize = True
        Me.lblNumStations.Name = "lblNumStations"
        Me.lvStations.CheckBoxes = True
        Me.lvStations.ContextMenuStrip = Me.mnuSelect
        Me.lvStations.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lvStations.Name = "lvStations"
        Me.lvStations.TabIndex = 0
        Me.Label12.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label12.AutoSize = True
        Me.Label12.Name = "Label12"
        Me.Label12.Text = "Filter by Station Name (press Enter):"
        Me.txtFilterStaName.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtFilterStaName.Name = "txtFilterStaName"
        Me.txtFilterStaName.TabIndex = 1
        Me.TableLayoutPanel9.ColumnCount = 2
        Me.TableLayoutPanel9.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel9.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel9.Controls.Add(Me.Label12, 0, 0)
        Me.TableLayoutPanel9.Controls.Add(Me.txtFilterStaName, 1, 0)
        Me.TableLayoutPanel9.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel9.Name = "TableLayoutPanel9"
        Me.TableLayoutPanel9.RowCount = 1
        Me.TableLayoutPanel9.TabIndex = 1
        Me.TableLayoutPanel4.ColumnCount = 1
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel4.Controls.Add(Me.lblNumStations, 0, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.lvStations, 0, 1)
        Me.TableLayoutPanel4.Controls.Add(Me.TableLayoutPanel9, 0, 2)
        Me.TableLayoutPanel4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel4.Name = "TableLayoutPanel4"
        Me.TableLayoutPanel4.RowCount = 3
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel4.TabIndex = 0
        Me.TabPageStations.Controls.Add(Me.TableLayoutPanel4)
        Me.TabPageStations.Name = "TabPageStations"
        Me.TabPageStations.TabIndex = 3
        Me.TabPageStations.Text = "Stations"
        '
        'TabPageParameters
        '
        Me.Label14.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label14.AutoSize = True
        Me.Label14.Name = "Label14"
        Me.Label14.Text = "Parameter Group:"
        Me.cboParmGroup.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cboParmGroup.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboParmGroup.Name = "cboParmGroup"
        Me.cboParmGroup.TabIndex = 0
        Me.tblParameterGroup.ColumnCount = 2
        Me.tblParameterGroup.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tblParameterGroup.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tblParameterGroup.Controls.Add(Me.Label14, 0, 0)
        Me.tblParameterGroup.Controls.Add(Me.cboParmGroup, 1, 0)
        Me.tblParameterGroup.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tblParameterGroup.Name = "tblParameterGroup"
        Me.tblParameterGroup.RowCount = 1
        Me.tblParameterGroup.TabIndex = 0
        Me.tblParameterGroup.Visible = False
        Me.lblNumParms.AutoSize = True
        Me.lblNumParms.Name = "lblNumParms"
        Me.lvParameters.CheckBoxes = True
        Me.lvParameters.ContextMenuStrip = Me.mnuSelect
        Me.lvParameters.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lvParameters.Name = "lvParameters"
        Me.lvParameters.TabIndex = 1
        Me.lblFilterParmName.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblFilterParmName.AutoSize = True
        Me.lblFilterParmName.Name = "lblFilterParmName"
        Me.lblFilterParmName.Text = "Filter by Parameter Name (press Enter):"
        Me.txtFilterParmName.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtFilterParmName.Name = "txtFilterParmName"
        Me.txtFilterParmName.TabIndex = 1
        Me.TableLayoutPanel8.ColumnCount = 2
        Me.TableLayoutPanel8.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel8.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel8.Controls.Add(Me.lblFilterParmName, 0, 0)
        Me.TableLayoutPanel8.Controls.Add(Me.txtFilterParmName, 1, 0)
        Me.TableLayoutPanel8.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel8.Name = "TableLayoutPanel8"
        Me.TableLayoutPanel8.RowCount = 1
        Me.TableLayoutPanel8.TabIndex = 2
        Me.TableLayoutPanel7.ColumnCount = 1
        Me.TableLayoutPanel7.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel7.Controls.Add(Me.tblParameterGroup, 0, 0)
        Me.TableLayoutPanel7.Controls.Add(Me.lblNumParms, 0, 1)
        Me.TableLayoutPanel7.Controls.Add(Me.lvParameters, 0, 2)
        Me.TableLayoutPanel7.Controls.Add(Me.TableLayoutPanel8, 0, 3)
        Me.TableLayoutPanel7.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel7.Name = "TableLayoutPanel7"
        Me.TableLayoutPanel7.RowCount = 4
        Me.TableLayoutPanel7.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel7.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel7.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel7.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel7.TabIndex = 0
        Me.TabPageParameters.Controls.Add(Me.TableLayoutPanel7)
        Me.TabPageParameters.Name = "TabPageParameters"
        Me.TabPageParameters.TabIndex = 4
        Me.TabPageParameters.Text = "Parameters"
        '
        'TabPageSeries
        '
        Me.lblNumSeries.AutoSize = True
        Me.lblNumSeries.Name = "lblNumSeries"
        Me.lvSeries.CheckBoxes = True
        Me.lvSeries.ContextMenuStrip = Me.mnuSelect
        Me.lvSeries.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lvSeries.Name = "lvSeries"
        Me.lvSeries.TabIndex = 0
        Me.Label7.AutoSize = True
        Me.Label7.Name = "Label7"
        Me.Label7.Text = "Series Information:"
        Me.lvSeriesInfo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lvSeriesInfo.Name = "lvSeriesInfo"
        Me.lvSeriesInfo.TabIndex = 1
        Me.TableLayoutPanel2.ColumnCount = 1
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.Controls.Add(Me.lblNumSeries, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.lvSeries, 0, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.Label7, 0, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.lvSeriesInfo, 0, 3)
        Me.TableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 4
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 60.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 40.0!))
        Me.TableLayoutPanel2.TabIndex = 0
        Me.TabPageSeries.Controls.Add(Me.TableLayoutPanel2)
        Me.TabPageSeries.Name = "TabPageSeries"
        Me.TabPageSeries.TabIndex = 5
        Me.TabPageSeries.Text = "Series"
        '
        'tabSelect
        '
        Me.tabSelect.Controls.Add(Me.TabPageSetup)
        Me.tabSelect.Controls.Add(Me.TabPageNetworks)
        Me.tabSelect.Controls.Add(Me.TabPageNCDC)
        Me.tabSelect.Controls.Add(Me.TabPageStations)
        Me.tabSelect.Controls.Add(Me.TabPageParameters)
        Me.tabSelect.Controls.Add(Me.TabPageSeries)
        Me.tabSelect.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tabSelect.Name = "tabSelect"
        Me.tabSelect.SelectedIndex = 0
        Me.tabSelect.TabIndex = 0
        '
        'SplitContainer1: the map on the left, the tabs on the right
        '
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.Name = "SplitContainer1"
        Me.SplitContainer1.Panel1.Controls.Add(Me.SplitContainer2)
        Me.SplitContainer1.Panel2.Controls.Add(Me.tabSelect)
        Me.SplitContainer1.Size = New System.Drawing.Size(1000, 624)
        Me.SplitContainer1.SplitterDistance = 560
        Me.SplitContainer1.TabIndex = 0
        '
        'frmDownload
        '
        Me.AcceptButton = Me.btnOK
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(1000, 660)
        Me.Controls.Add(Me.SplitContainer1)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.HelpProvider1.SetShowHelp(Me, True)
        Me.MinimizeBox = False
        Me.Name = "frmDownload"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Download Data from Web Services"
        Me.lblInfo.Text = InfoText
        Me.ResumeLayout(False)
    End Sub

End Class
