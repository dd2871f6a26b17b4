Partial Class frmImportScheduled
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmImportScheduled))
        Me.tblMain = New System.Windows.Forms.TableLayoutPanel()
        Me.btnLoad = New System.Windows.Forms.Button()
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.tblHydrolynx = New System.Windows.Forms.TableLayoutPanel()
        Me.btnBuildHydrolynx = New System.Windows.Forms.Button()
        Me.btnFolderHydrolynx = New System.Windows.Forms.Button()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.btnMappingHydrolynx = New System.Windows.Forms.Button()
        Me.txtFolderHydrolynx = New System.Windows.Forms.TextBox()
        Me.txtMappingHydrolynx = New System.Windows.Forms.TextBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.cboResampleHydrolynx = New System.Windows.Forms.ComboBox()
        Me.chkResampleHydrolynx = New System.Windows.Forms.CheckBox()
        Me.tblAquarius = New System.Windows.Forms.TableLayoutPanel()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.txtServerAquarius = New System.Windows.Forms.TextBox()
        Me.txtResampleAquarius = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.txtUserNameAquarius = New System.Windows.Forms.TextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.txtPswdAquarius = New System.Windows.Forms.TextBox()
        Me.txtMappingAquarius = New System.Windows.Forms.TextBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.btnBuildAquarius = New System.Windows.Forms.Button()
        Me.btnMappingAquarius = New System.Windows.Forms.Button()
        Me.cboAPI = New System.Windows.Forms.ComboBox()
        Me.lblResampleAquarius = New System.Windows.Forms.Label()
        Me.btnTestAquarius = New System.Windows.Forms.Button()
        Me.chkResampleAquarius = New System.Windows.Forms.CheckBox()
        Me.tblSCADA = New System.Windows.Forms.TableLayoutPanel()
        Me.cboDatabaseType = New System.Windows.Forms.ComboBox()
        Me.lblDatabaseType = New System.Windows.Forms.Label()
        Me.lblDatabaseName = New System.Windows.Forms.Label()
        Me.lblServerSCADA = New System.Windows.Forms.Label()
        Me.txtServerSCADA = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.lblPswdSCADA = New System.Windows.Forms.Label()
        Me.cboTableSCADA = New System.Windows.Forms.ComboBox()
        Me.txtDatabaseName = New System.Windows.Forms.TextBox()
        Me.txtMappingSCADA = New System.Windows.Forms.TextBox()
        Me.chkIgnoreZeros = New System.Windows.Forms.CheckBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.btnMappingSCADA = New System.Windows.Forms.Button()
        Me.btnBuildSCADA = New System.Windows.Forms.Button()
        Me.btnTestSCADA = New System.Windows.Forms.Button()
        Me.lblUserNameSCADA = New System.Windows.Forms.Label()
        Me.txtUserNameSCADA = New System.Windows.Forms.TextBox()
        Me.txtPswdSCADA = New System.Windows.Forms.TextBox()
        Me.chkWindowsSecurity = New System.Windows.Forms.CheckBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lblProjectDest = New System.Windows.Forms.Label()
        Me.btnRun = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.btnNew = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.tblFile = New System.Windows.Forms.TableLayoutPanel()
        Me.btnBuild = New System.Windows.Forms.Button()
        Me.btnFolder = New System.Windows.Forms.Button()
        Me.lblFolder = New System.Windows.Forms.Label()
        Me.btnHeader = New System.Windows.Forms.Button()
        Me.txtFolder = New System.Windows.Forms.TextBox()
        Me.txtHeader = New System.Windows.Forms.TextBox()
        Me.lblHeader = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.lblMinMaxDays = New System.Windows.Forms.Label()
        Me.txtMinDays = New System.Windows.Forms.TextBox()
        Me.txtMaxDays = New System.Windows.Forms.TextBox()
        Me.chkDateRange = New System.Windows.Forms.CheckBox()
        Me.dtFirstDate = New System.Windows.Forms.DateTimePicker()
        Me.dtLastDate = New System.Windows.Forms.DateTimePicker()
        Me.chkActiveConnection = New System.Windows.Forms.CheckBox()
        Me.txtTime = New System.Windows.Forms.TextBox()
        Me.cboTimeOption = New System.Windows.Forms.ComboBox()
        Me.chkHideProgress = New System.Windows.Forms.CheckBox()
        Me.btnSave = New System.Windows.Forms.Button()
        Me.btnRunSelected = New System.Windows.Forms.Button()
        Me.cboConnectionName = New System.Windows.Forms.ComboBox()
        Me.cboProjectDest = New System.Windows.Forms.ComboBox()
        Me.cboTableDest = New System.Windows.Forms.ComboBox()
        Me.chkActivate = New System.Windows.Forms.CheckBox()
        Me.btnHelp = New System.Windows.Forms.Button()
        Me.lblTableDest = New System.Windows.Forms.Label()
        Me.lblProgress = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.btnDelete = New System.Windows.Forms.Button()
        Me.HelpProvider1 = New System.Windows.Forms.HelpProvider()
        Me.tblMain.SuspendLayout()
        Me.tblHydrolynx.SuspendLayout()
        Me.tblAquarius.SuspendLayout()
        Me.tblSCADA.SuspendLayout()
        Me.tblFile.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'tblMain
        '
        Me.tblMain.AutoScroll = True
        Me.tblMain.AutoSize = True
        Me.tblMain.ColumnCount = 6
        Me.tblMain.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tblMain.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tblMain.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 212.0!))
        Me.tblMain.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 80.0!))
        Me.tblMain.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 80.0!))
        Me.tblMain.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 93.0!))
        Me.tblMain.Controls.Add(Me.btnLoad, 4, 11)
        Me.tblMain.Controls.Add(Me.tblHydrolynx, 0, 5)
        Me.tblMain.Controls.Add(Me.tblAquarius, 0, 7)
        Me.tblMain.Controls.Add(Me.tblSCADA, 0, 6)
        Me.tblMain.Controls.Add(Me.Label1, 0, 0)
        Me.tblMain.Controls.Add(Me.lblProjectDest, 0, 3)
        Me.tblMain.Controls.Add(Me.btnRun, 0, 12)
        Me.tblMain.Controls.Add(Me.Label2, 0, 1)
        Me.tblMain.Controls.Add(Me.btnNew, 4, 1)
        Me.tblMain.Controls.Add(Me.btnCancel, 5, 12)
        Me.tblMain.Controls.Add(Me.btnOK, 4, 12)
        Me.tblMain.Controls.Add(Me.tblFile, 0, 4)
        Me.tblMain.Controls.Add(Me.TableLayoutPanel1, 0, 9)
        Me.tblMain.Controls.Add(Me.btnSave, 5, 11)
        Me.tblMain.Controls.Add(Me.btnRunSelected, 1, 12)
        Me.tblMain.Controls.Add(Me.cboConnectionName, 1, 1)
        Me.tblMain.Controls.Add(Me.cboProjectDest, 1, 3)
        Me.tblMain.Controls.Add(Me.cboTableDest, 4, 3)
        Me.tblMain.Controls.Add(Me.chkActivate, 0, 11)
        Me.tblMain.Controls.Add(Me.btnHelp, 3, 12)
        Me.tblMain.Controls.Add(Me.lblTableDest, 3, 3)
        Me.tblMain.Controls.Add(Me.lblProgress, 2, 12)
        Me.tblMain.Controls.Add(Me.Label6, 0, 2)
        Me.tblMain.Controls.Add(Me.btnDelete, 5, 1)
        Me.tblMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tblMain.Location = New System.Drawing.Point(0, 0)
        Me.tblMain.Name = "tblMain"
        Me.tblMain.Padding = New System.Windows.Forms.Padding(12)
        Me.tblMain.RowCount = 12
        Me.tblMain.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblMain.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblMain.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblMain.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblMain.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblMain.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblMain.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblMain.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblMain.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 8.0!))
        Me.tblMain.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblMain.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 10.0!))
        Me.tblMain.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblMain.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblMain.Size = New System.Drawing.Size(844, 731)
        Me.tblMain.TabIndex = 0
        '
        'btnLoad
        '
        Me.btnLoad.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnLoad.BackColor = System.Drawing.SystemColors.Control
        Me.btnLoad.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnLoad.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnLoad.ForeColor = System.Drawing.SystemColors.ControlText
        Me.HelpProvider1.SetHelpString(Me.btnLoad, resources.GetString("btnLoad.HelpString"))
        Me.btnLoad.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnLoad.ImageIndex = 1
        Me.btnLoad.ImageList = Me.ImageList1
        Me.btnLoad.Location = New System.Drawing.Point(662, 1012)
        Me.btnLoad.Name = "btnLoad"
        Me.btnLoad.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.HelpProvider1.SetShowHelp(Me.btnLoad, True)
        Me.btnLoad.Size = New System.Drawing.Size(74, 27)
        Me.btnLoad.TabIndex = 16
        Me.btnLoad.Text = "&Load..."
        Me.btnLoad.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnLoad.UseVisualStyleBackColor = True
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Fuchsia
        Me.ImageList1.Images.SetKeyName(0, "Help.png")
        Me.ImageList1.Images.SetKeyName(1, "openHS.png")
        Me.ImageList1.Images.SetKeyName(2, "saveHS.png")
        Me.ImageList1.Images.SetKeyName(3, "PropertiesHS.png")
        Me.ImageList1.Images.SetKeyName(4, "PushpinHS.png")
        '
        'tblHydrolynx
        '
        Me.tblHydrolynx.AutoSize = True
        Me.tblHydrolynx.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tblHydrolynx.BackColor = System.Drawing.SystemColors.Control
        Me.tblHydrolynx.ColumnCount = 4
        Me.tblMain.SetColumnSpan(Me.tblHydrolynx, 6)
        Me.tblHydrolynx.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tblHydrolynx.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tblHydrolynx.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tblHydrolynx.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tblHydrolynx.Controls.Add(Me.btnBuildHydrolynx, 2, 2)
        Me.tblHydrolynx.Controls.Add(Me.btnFolderHydrolynx, 3, 1)
        Me.tblHydrolynx.Controls.Add(Me.Label3, 0, 1)
        Me.tblHydrolynx.Controls.Add(Me.btnMappingHydrolynx, 3, 2)
        Me.tblHydrolynx.Controls.Add(Me.txtFolderHydrolynx, 1, 1)
        Me.tblHydrolynx.Controls.Add(Me.txtMappingHydrolynx, 1, 2)
        Me.tblHydrolynx.Controls.Add(Me.Label11, 0, 2)
        Me.tblHydrolynx.Controls.Add(Me.Label15, 0, 0)
        Me.tblHydrolynx.Controls.Add(Me.cboResampleHydrolynx, 2, 3)
        Me.tblHydrolynx.Controls.Add(Me.chkResampleHydrolynx, 1, 3)
        Me.tblHydrolynx.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tblHydrolynx.Location = New System.Drawing.Point(15, 324)
        Me.tblHydrolynx.Name = "tblHydrolynx"
        Me.tblHydrolynx.RowCount = 4
        Me.tblHydrolynx.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblHydrolynx.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblHydrolynx.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblHydrolynx.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblHydrolynx.Size = New System.Drawing.Size(814, 124)
        Me.tblHydrolynx.TabIndex = 11
        '
        'btnBuildHydrolynx
        '
        Me.btnBuildHydrolynx.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.HelpProvider1.SetHelpString(Me.btnBuildHydrolynx, resources.GetString("btnBuildHydrolynx.HelpString"))
        Me.btnBuildHydrolynx.Location = New System.Drawing.Point(649, 65)
        Me.btnBuildHydrolynx.Name = "btnBuildHydrolynx"
        Me.HelpProvider1.SetShowHelp(Me.btnBuildHydrolynx, True)
        Me.btnBuildHydrolynx.Size = New System.Drawing.Size(78, 27)
        Me.btnBuildHydrolynx.TabIndex = 6
        Me.btnBuildHydrolynx.Text = "B&uild..."
        Me.btnBuildHydrolynx.UseVisualStyleBackColor = True
        '
        'btnFolderHydrolynx
        '
        Me.btnFolderHydrolynx.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnFolderHydrolynx.CausesValidation = False
        Me.HelpProvider1.SetHelpString(Me.btnFolderHydrolynx, "Browse to the folder containing import files.")
        Me.btnFolderHydrolynx.Location = New System.Drawing.Point(733, 32)
        Me.btnFolderHydrolynx.Name = "btnFolderHydrolynx"
        Me.HelpProvider1.SetShowHelp(Me.btnFolderHydrolynx, True)
        Me.btnFolderHydrolynx.Size = New System.Drawing.Size(78, 27)
        Me.btnFolderHydrolynx.TabIndex = 3
        Me.btnFolderHydrolynx.Text = "&Browse..."
        Me.btnFolderHydrolynx.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(3, 38)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(82, 15)
        Me.Label3.TabIndex = 1
        Me.Label3.Text = "Import &Folder:"
        '
        'btnMappingHydrolynx
        '
        Me.btnMappingHydrolynx.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnMappingHydrolynx.CausesValidation = False
        Me.HelpProvider1.SetHelpString(Me.btnMappingHydrolynx, "Browse to the header file.")
        Me.btnMappingHydrolynx.Location = New System.Drawing.Point(733, 65)
        Me.btnMappingHydrolynx.Name = "btnMappingHydrolynx"
        Me.HelpProvider1.SetShowHelp(Me.btnMappingHydrolynx, True)
        Me.btnMappingHydrolynx.Size = New System.Drawing.Size(78, 27)
        Me.btnMappingHydrolynx.TabIndex = 7
        Me.btnMappingHydrolynx.Text = "B&rowse..."
        Me.btnMappingHydrolynx.UseVisualStyleBackColor = True
        '
        'txtFolderHydrolynx
        '
        Me.txtFolderHydrolynx.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtFolderHydrolynx.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.txtFolderHydrolynx.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.FileSystemDirectories
        Me.tblHydrolynx.SetColumnSpan(Me.txtFolderHydrolynx, 2)
        Me.HelpProvider1.SetHelpString(Me.txtFolderHydrolynx, resources.GetString("txtFolderHydrolynx.HelpString"))
        Me.txtFolderHydrolynx.Location = New System.Drawing.Point(146, 34)
        Me.txtFolderHydrolynx.Name = "txtFolderHydrolynx"
        Me.HelpProvider1.SetShowHelp(Me.txtFolderHydrolynx, True)
        Me.txtFolderHydrolynx.Size = New System.Drawing.Size(581, 23)
        Me.txtFolderHydrolynx.TabIndex = 2
        '
        'txtMappingHydrolynx
        '
        Me.txtMappingHydrolynx.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtMappingHydrolynx.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.txtMappingHydrolynx.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.FileSystem
        Me.HelpProvider1.SetHelpString(Me.txtMappingHydrolynx, "Enter or browse to the import header file which maps the import file columns to W" &
        "RDB fields. Header files are created using the WRDB import tool.")
        Me.txtMappingHydrolynx.Location = New System.Drawing.Point(146, 67)
        Me.txtMappingHydrolynx.Name = "txtMappingHydrolynx"
        Me.HelpProvider1.SetShowHelp(Me.txtMappingHydrolynx, True)
        Me.txtMappingHydrolynx.Size = New System.Drawing.Size(497, 23)
        Me.txtMappingHydrolynx.TabIndex = 5
        '
        'Label11
        '
        Me.Label11.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(3, 71)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(137, 15)
        Me.Label11.TabIndex = 4
        Me.Label11.Text = "&Hydrolynx Mapping File:"
        '
        'Label15
        '
        Me.Label15.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label15.AutoSize = True
        Me.tblHydrolynx.SetColumnSpan(Me.Label15, 4)
        Me.Label15.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.ForeColor = System.Drawing.SystemColors.Highlight
        Me.Label15.Location = New System.Drawing.Point(318, 7)
        Me.Label15.Margin = New System.Windows.Forms.Padding(7)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(178, 15)
        Me.Label15.TabIndex = 0
        Me.Label15.Text = "Hydrolynx Source Configuration"
        '
        'cboResampleHydrolynx
        '
        Me.cboResampleHydrolynx.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tblHydrolynx.SetColumnSpan(Me.cboResampleHydrolynx, 2)
        Me.cboResampleHydrolynx.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboResampleHydrolynx.FormattingEnabled = True
        Me.HelpProvider1.SetHelpString(Me.cboResampleHydrolynx, "Select the desired resample interval. Note that no interpolation is done so missi" &
        "ng values will be skipped.")
        Me.cboResampleHydrolynx.Items.AddRange(New Object() {"15 minutes", "30 minutes", "60 minutes"})
        Me.cboResampleHydrolynx.Location = New System.Drawing.Point(649, 98)
        Me.cboResampleHydrolynx.Name = "cboResampleHydrolynx"
        Me.HelpProvider1.SetShowHelp(Me.cboResampleHydrolynx, True)
        Me.cboResampleHydrolynx.Size = New System.Drawing.Size(162, 23)
        Me.cboResampleHydrolynx.TabIndex = 9
        '
        'chkResampleHydrolynx
        '
        Me.chkResampleHydrolynx.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.chkResampleHydrolynx.AutoSize = True
        Me.HelpProvider1.SetHelpString(Me.chkResampleHydrolynx, "If checked, corrected data will be resampled at the specified time interval; othe" &
        "rwise data will be downloaded at the native time step.")
        Me.chkResampleHydrolynx.Location = New System.Drawing.Point(432, 100)
        Me.chkResampleHydrolynx.Margin = New System.Windows.Forms.Padding(7, 5, 3, 5)
        Me.chkResampleHydrolynx.Name = "chkResampleHydrolynx"
        Me.HelpProvider1.SetShowHelp(Me.chkResampleHydrolynx, True)
        Me.chkResampleHydrolynx.Size = New System.Drawing.Size(211, 19)
        Me.chkResampleHydrolynx.TabIndex = 8
        Me.chkResampleHydrolynx.Text = "&Resample data at specified interval:"
        Me.chkResampleHydrolynx.UseVisualStyleBackColor = True
        '
        'tblAquarius
        '
        Me.tblAquarius.AutoSize = True
        Me.tblAquarius.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tblAquarius.BackColor = System.Drawing.SystemColors.Control
        Me.tblAquarius.ColumnCount = 5
        Me.tblMain.SetColumnSpan(Me.tblAquarius, 6)
        Me.tblAquarius.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tblAquarius.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tblAquarius.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tblAquarius.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tblAquarius.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tblAquarius.Controls.Add(Me.Label7, 0, 1)
        Me.tblAquarius.Controls.Add(Me.txtServerAquarius, 1, 1)
        Me.tblAquarius.Controls.Add(Me.txtResampleAquarius, 4, 5)
        Me.tblAquarius.Controls.Add(Me.Label8, 0, 4)
        Me.tblAquarius.Controls.Add(Me.Label9, 0, 2)
        Me.tblAquarius.Controls.Add(Me.txtUserNameAquarius, 1, 2)
        Me.tblAquarius.Controls.Add(Me.Label10, 2, 2)
        Me.tblAquarius.Controls.Add(Me.txtPswdAquarius, 3, 2)
        Me.tblAquarius.Controls.Add(Me.txtMappingAquarius, 1, 4)
        Me.tblAquarius.Controls.Add(Me.Label12, 0, 0)
        Me.tblAquarius.Controls.Add(Me.btnBuildAquarius, 3, 4)
        Me.tblAquarius.Controls.Add(Me.btnMappingAquarius, 4, 4)
        Me.tblAquarius.Controls.Add(Me.cboAPI, 4, 1)
        Me.tblAquarius.Controls.Add(Me.lblResampleAquarius, 3, 5)
        Me.tblAquarius.Controls.Add(Me.btnTestAquarius, 3, 3)
        Me.tblAquarius.Controls.Add(Me.chkResampleAquarius, 1, 5)
        Me.tblAquarius.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tblAquarius.Location = New System.Drawing.Point(15, 701)
        Me.tblAquarius.Name = "tblAquarius"
        Me.tblAquarius.RowCount = 6
        Me.tblAquarius.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblAquarius.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblAquarius.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblAquarius.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblAquarius.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblAquarius.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblAquarius.Size = New System.Drawing.Size(814, 180)
        Me.tblAquarius.TabIndex = 13
        '
        'Label7
        '
        Me.Label7.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(3, 36)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(124, 15)
        Me.Label7.TabIndex = 1
        Me.Label7.Text = "&Server Name/Address:"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtServerAquarius
        '
        Me.txtServerAquarius.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tblAquarius.SetColumnSpan(Me.txtServerAquarius, 3)
        Me.HelpProvider1.SetHelpString(Me.txtServerAquarius, "This is the server name or IP address which hosts the Aquarius web service.")
        Me.txtServerAquarius.Location = New System.Drawing.Point(138, 32)
        Me.txtServerAquarius.Name = "txtServerAquarius"
        Me.HelpProvider1.SetShowHelp(Me.txtServerAquarius, True)
        Me.txtServerAquarius.Size = New System.Drawing.Size(579, 23)
        Me.txtServerAquarius.TabIndex = 2
        '
        'txtResampleAquarius
        '
        Me.txtResampleAquarius.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtResampleAquarius.Enabled = False
        Me.HelpProvider1.SetHelpString(Me.txtResampleAquarius, resources.GetString("txtResampleAquarius.HelpString"))
        Me.txtResampleAquarius.Location = New System.Drawing.Point(723, 154)
        Me.txtResampleAquarius.Name = "txtResampleAquarius"
        Me.HelpProvider1.SetShowHelp(Me.txtResampleAquarius, True)
        Me.txtResampleAquarius.Size = New System.Drawing.Size(88, 23)
        Me.txtResampleAquarius.TabIndex = 15
        '
        'Label8
        '
        Me.Label8.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(3, 127)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(129, 15)
        Me.Label8.TabIndex = 9
        Me.Label8.Text = "&Aquarius Mapping File:"
        '
        'Label9
        '
        Me.Label9.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(64, 65)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(68, 15)
        Me.Label9.TabIndex = 4
        Me.Label9.Text = "&User Name:"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtUserNameAquarius
        '
        Me.txtUserNameAquarius.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.HelpProvider1.SetHelpString(Me.txtUserNameAquarius, "Enter the user name assigned to the web service.")
        Me.txtUserNameAquarius.Location = New System.Drawing.Point(138, 61)
        Me.txtUserNameAquarius.Name = "txtUserNameAquarius"
        Me.HelpProvider1.SetShowHelp(Me.txtUserNameAquarius, True)
        Me.txtUserNameAquarius.Size = New System.Drawing.Size(426, 23)
        Me.txtUserNameAquarius.TabIndex = 5
        '
        'Label10
        '
        Me.Label10.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(570, 65)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(60, 15)
        Me.Label10.TabIndex = 6
        Me.Label10.Text = "&Password:"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtPswdAquarius
        '
        Me.txtPswdAquarius.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tblAquarius.SetColumnSpan(Me.txtPswdAquarius, 2)
        Me.HelpProvider1.SetHelpString(Me.txtPswdAquarius, "Enter the password assigned to the web service.")
        Me.txtPswdAquarius.Location = New System.Drawing.Point(636, 61)
        Me.txtPswdAquarius.Name = "txtPswdAquarius"
        Me.HelpProvider1.SetShowHelp(Me.txtPswdAquarius, True)
        Me.txtPswdAquarius.Size = New System.Drawing.Size(175, 23)
        Me.txtPswdAquarius.TabIndex = 7
        Me.txtPswdAquarius.UseSystemPasswordChar = True
        '
        'txtMappingAquarius
        '
        Me.txtMappingAquarius.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtMappingAquarius.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.txtMappingAquarius.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.FileSystem
        Me.tblAquarius.SetColumnSpan(Me.txtMappingAquarius, 2)
        Me.HelpProvider1.SetHelpString(Me.txtMappingAquarius, resources.GetString("txtMappingAquarius.HelpString"))
        Me.txtMappingAquarius.Location = New System.Drawing.Point(138, 123)
        Me.txtMappingAquarius.Name = "txtMappingAquarius"
        Me.HelpProvider1.SetShowHelp(Me.txtMappingAquarius, True)
        Me.txtMappingAquarius.Size = New System.Drawing.Size(492, 23)
        Me.txtMappingAquarius.TabIndex = 10
        '
        'Label12
        '
        Me.Label12.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label12.AutoSize = True
        Me.tblAquarius.SetColumnSpan(Me.Label12, 5)
        Me.Label12.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.ForeColor = System.Drawing.SystemColors.Highlight
        Me.Label12.Location = New System.Drawing.Point(322, 7)
        Me.Label12.Margin = New System.Windows.Forms.Padding(7)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(170, 15)
        Me.Label12.TabIndex = 0
        Me.Label12.Text = "Aquarius Source Configuration"
        '
        'btnBuildAquarius
        '
        Me.btnBuildAquarius.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.HelpProvider1.SetHelpString(Me.btnBuildAquarius, resources.GetString("btnBuildAquarius.HelpString"))
        Me.btnBuildAquarius.Location = New System.Drawing.Point(637, 121)
        Me.btnBuildAquarius.Name = "btnBuildAquarius"
        Me.HelpProvider1.SetShowHelp(Me.btnBuildAquarius, True)
        Me.btnBuildAquarius.Size = New System.Drawing.Size(78, 27)
        Me.btnBuildAquarius.TabIndex = 11
        Me.btnBuildAquarius.Text = "B&uild..."
        Me.btnBuildAquarius.UseVisualStyleBackColor = True
        '
        'btnMappingAquarius
        '
        Me.btnMappingAquarius.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnMappingAquarius.CausesValidation = False
        Me.HelpProvider1.SetHelpString(Me.btnMappingAquarius, "Browse to the Aquarius mapping file.")
        Me.btnMappingAquarius.Location = New System.Drawing.Point(728, 121)
        Me.btnMappingAquarius.Name = "btnMappingAquarius"
        Me.HelpProvider1.SetShowHelp(Me.btnMappingAquarius, True)
        Me.btnMappingAquarius.Size = New System.Drawing.Size(78, 27)
        Me.btnMappingAquarius.TabIndex = 12
        Me.btnMappingAquarius.Text = "B&rowse..."
        Me.btnMappingAquarius.UseVisualStyleBackColor = True
        '
        'cboAPI
        '
        Me.cboAPI.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboAPI.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboAPI.FormattingEnabled = True
        Me.HelpProvider1.SetHelpString(Me.cboAPI, resources.GetString("cboAPI.HelpString"))
        Me.cboAPI.Items.AddRange(New Object() {"API V1", "API V2", "API V2021.1"})
        Me.cboAPI.Location = New System.Drawing.Point(723, 32)
        Me.cboAPI.Name = "cboAPI"
        Me.HelpProvider1.SetShowHelp(Me.cboAPI, True)
        Me.cboAPI.Size = New System.Drawing.Size(88, 23)
        Me.cboAPI.TabIndex = 3
        '
        'lblResampleAquarius
        '
        Me.lblResampleAquarius.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblResampleAquarius.AutoSize = True
        Me.lblResampleAquarius.Enabled = False
        Me.lblResampleAquarius.Location = New System.Drawing.Point(636, 158)
        Me.lblResampleAquarius.Name = "lblResampleAquarius"
        Me.lblResampleAquarius.Size = New System.Drawing.Size(81, 15)
        Me.lblResampleAquarius.TabIndex = 14
        Me.lblResampleAquarius.Text = "&Interval (min):"
        Me.lblResampleAquarius.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'btnTestAquarius
        '
        Me.btnTestAquarius.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.btnTestAquarius.BackColor = System.Drawing.Color.Transparent
        Me.tblAquarius.SetColumnSpan(Me.btnTestAquarius, 2)
        Me.HelpProvider1.SetHelpString(Me.btnTestAquarius, "Attempt to connect to Aquarius using supplied credentials.")
        Me.btnTestAquarius.Location = New System.Drawing.Point(690, 90)
        Me.btnTestAquarius.Name = "btnTestAquarius"
        Me.HelpProvider1.SetShowHelp(Me.btnTestAquarius, True)
        Me.btnTestAquarius.Size = New System.Drawing.Size(121, 25)
        Me.btnTestAquarius.TabIndex = 8
        Me.btnTestAquarius.Text = "&Test Connection"
        Me.btnTestAquarius.UseVisualStyleBackColor = True
        '
        'chkResampleAquarius
        '
        Me.chkResampleAquarius.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.chkResampleAquarius.AutoSize = True
        Me.HelpProvider1.SetHelpString(Me.chkResampleAquarius, resources.GetString("chkResampleAquarius.HelpString"))
        Me.chkResampleAquarius.Location = New System.Drawing.Point(356, 156)
        Me.chkResampleAquarius.Margin = New System.Windows.Forms.Padding(7, 0, 3, 0)
        Me.chkResampleAquarius.Name = "chkResampleAquarius"
        Me.HelpProvider1.SetShowHelp(Me.chkResampleAquarius, True)
        Me.chkResampleAquarius.Size = New System.Drawing.Size(208, 19)
        Me.chkResampleAquarius.TabIndex = 13
        Me.chkResampleAquarius.Text = "&Resample data at specified interval"
        Me.chkResampleAquarius.UseVisualStyleBackColor = True
        '
        'tblSCADA
        '
        Me.tblSCADA.AutoSize = True
        Me.tblSCADA.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tblSCADA.BackColor = System.Drawing.SystemColors.Control
        Me.tblSCADA.ColumnCount = 5
        Me.tblMain.SetColumnSpan(Me.tblSCADA, 6)
        Me.tblSCADA.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tblSCADA.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tblSCADA.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tblSCADA.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tblSCADA.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tblSCADA.Controls.Add(Me.cboDatabaseType, 1, 1)
        Me.tblSCADA.Controls.Add(Me.lblDatabaseType, 0, 1)
        Me.tblSCADA.Controls.Add(Me.lblDatabaseName, 2, 2)
        Me.tblSCADA.Controls.Add(Me.lblServerSCADA, 0, 2)
        Me.tblSCADA.Controls.Add(Me.txtServerSCADA, 1, 2)
        Me.tblSCADA.Controls.Add(Me.Label5, 0, 6)
        Me.tblSCADA.Controls.Add(Me.lblPswdSCADA, 2, 3)
        Me.tblSCADA.Controls.Add(Me.cboTableSCADA, 1, 5)
        Me.tblSCADA.Controls.Add(Me.txtDatabaseName, 3, 2)
        Me.tblSCADA.Controls.Add(Me.txtMappingSCADA, 1, 6)
        Me.tblSCADA.Controls.Add(Me.chkIgnoreZeros, 4, 7)
        Me.tblSCADA.Controls.Add(Me.Label4, 0, 5)
        Me.tblSCADA.Controls.Add(Me.Label13, 0, 0)
        Me.tblSCADA.Controls.Add(Me.btnMappingSCADA, 4, 6)
        Me.tblSCADA.Controls.Add(Me.btnBuildSCADA, 3, 6)
        Me.tblSCADA.Controls.Add(Me.btnTestSCADA, 3, 4)
        Me.tblSCADA.Controls.Add(Me.lblUserNameSCADA, 0, 3)
        Me.tblSCADA.Controls.Add(Me.txtUserNameSCADA, 1, 3)
        Me.tblSCADA.Controls.Add(Me.txtPswdSCADA, 3, 3)
        Me.tblSCADA.Controls.Add(Me.chkWindowsSecurity, 1, 4)
        Me.tblSCADA.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tblSCADA.Location = New System.Drawing.Point(15, 454)
        Me.tblSCADA.Name = "tblSCADA"
        Me.tblSCADA.RowCount = 8
        Me.tblSCADA.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblSCADA.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblSCADA.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblSCADA.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblSCADA.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblSCADA.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 32.0!))
        Me.tblSCADA.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblSCADA.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblSCADA.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblSCADA.Size = New System.Drawing.Size(814, 241)
        Me.tblSCADA.TabIndex = 12
        '
        'cboDatabaseType
        '
        Me.cboDatabaseType.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tblSCADA.SetColumnSpan(Me.cboDatabaseType, 4)
        Me.cboDatabaseType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.HelpProvider1.SetHelpString(Me.cboDatabaseType, "Select from a list of currently supported client/server database providers (that " &
        "is, the type of database server the data will be stored on).")
        Me.cboDatabaseType.Location = New System.Drawing.Point(133, 32)
        Me.cboDatabaseType.MaxDropDownItems = 10
        Me.cboDatabaseType.Name = "cboDatabaseType"
        Me.HelpProvider1.SetShowHelp(Me.cboDatabaseType, True)
        Me.cboDatabaseType.Size = New System.Drawing.Size(678, 23)
        Me.cboDatabaseType.TabIndex = 2
        '
        'lblDatabaseType
        '
        Me.lblDatabaseType.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblDatabaseType.AutoSize = True
        Me.HelpProvider1.SetHelpString(Me.lblDatabaseType, "Select from a list of currently supported database providers; providers which WRD" &
        "B support but that have not been installed are surrounded with parentheses.")
        Me.lblDatabaseType.Location = New System.Drawing.Point(3, 36)
        Me.lblDatabaseType.Name = "lblDatabaseType"
        Me.HelpProvider1.SetShowHelp(Me.lblDatabaseType, True)
        Me.lblDatabaseType.Size = New System.Drawing.Size(85, 15)
        Me.lblDatabaseType.TabIndex = 1
        Me.lblDatabaseType.Text = "&Database Type:"
        Me.lblDatabaseType.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblDatabaseName
        '
        Me.lblDatabaseName.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblDatabaseName.AutoSize = True
        Me.lblDatabaseName.Location = New System.Drawing.Point(547, 65)
        Me.lblDatabaseName.Name = "lblDatabaseName"
        Me.lblDatabaseName.Size = New System.Drawing.Size(93, 15)
        Me.lblDatabaseName.TabIndex = 5
        Me.lblDatabaseName.Text = "Database &Name:"
        Me.lblDatabaseName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblServerSCADA
        '
        Me.lblServerSCADA.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblServerSCADA.AutoSize = True
        Me.lblServerSCADA.Location = New System.Drawing.Point(3, 65)
        Me.lblServerSCADA.Name = "lblServerSCADA"
        Me.lblServerSCADA.Size = New System.Drawing.Size(124, 15)
        Me.lblServerSCADA.TabIndex = 3
        Me.lblServerSCADA.Text = "&Server Name/Address:"
        Me.lblServerSCADA.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtServerSCADA
        '
        Me.txtServerSCADA.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.HelpProvider1.SetHelpString(Me.txtServerSCADA, "Enter the name or IP address of the database server (SQL Server) to which SCADA d" &
        "ata have been exported.")
        Me.txtServerSCADA.Location = New System.Drawing.Point(133, 61)
        Me.txtServerSCADA.Name = "txtServerSCADA"
        Me.HelpProvider1.SetShowHelp(Me.txtServerSCADA, True)
        Me.txtServerSCADA.Size = New System.Drawing.Size(408, 23)
        Me.txtServerSCADA.TabIndex = 4
        '
        'Label5
        '
        Me.Label5.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(3, 188)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(124, 15)
        Me.Label5.TabIndex = 15
        Me.Label5.Text = "&SCADA Mapping File:"
        '
        'lblPswdSCADA
        '
        Me.lblPswdSCADA.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblPswdSCADA.AutoSize = True
        Me.lblPswdSCADA.Location = New System.Drawing.Point(580, 94)
        Me.lblPswdSCADA.Name = "lblPswdSCADA"
        Me.lblPswdSCADA.Size = New System.Drawing.Size(60, 15)
        Me.lblPswdSCADA.TabIndex = 9
        Me.lblPswdSCADA.Text = "&Password:"
        Me.lblPswdSCADA.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cboTableSCADA
        '
        Me.cboTableSCADA.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or (System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right)), System.Windows.Forms.AnchorStyles)
        Me.cboTableSCADA.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cboTableSCADA.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.tblSCADA.SetColumnSpan(Me.cboTableSCADA, 4)
        Me.cboTableSCADA.FormattingEnabled = True
        Me.HelpProvider1.SetHelpString(Me.cboTableSCADA, "Select the source table containing SCADA data to be imported.")
        Me.cboTableSCADA.Location = New System.Drawing.Point(133, 150)
        Me.cboTableSCADA.Name = "cboTableSCADA"
        Me.HelpProvider1.SetShowHelp(Me.cboTableSCADA, True)
        Me.cboTableSCADA.Size = New System.Drawing.Size(678, 23)
        Me.cboTableSCADA.Sorted = True
        Me.cboTableSCADA.TabIndex = 14
        '
        'txtDatabaseName
        '
        Me.txtDatabaseName.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tblSCADA.SetColumnSpan(Me.txtDatabaseName, 2)
        Me.HelpProvider1.SetHelpString(Me.txtDatabaseName, "Enter the name of the database containing SCADA data.")
        Me.txtDatabaseName.Location = New System.Drawing.Point(646, 61)
        Me.txtDatabaseName.Name = "txtDatabaseName"
        Me.HelpProvider1.SetShowHelp(Me.txtDatabaseName, True)
        Me.txtDatabaseName.Size = New System.Drawing.Size(165, 23)
        Me.txtDatabaseName.TabIndex = 6
        '
        'txtMappingSCADA
        '
        Me.txtMappingSCADA.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtMappingSCADA.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.txtMappingSCADA.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.FileSystem
        Me.tblSCADA.SetColumnSpan(Me.txtMappingSCADA, 2)
        Me.HelpProvider1.SetHelpString(Me.txtMappingSCADA, resources.GetString("txtMappingSCADA.HelpString"))
        Me.txtMappingSCADA.Location = New System.Drawing.Point(133, 184)
        Me.txtMappingSCADA.Name = "txtMappingSCADA"
        Me.HelpProvider1.SetShowHelp(Me.txtMappingSCADA, True)
        Me.txtMappingSCADA.Size = New System.Drawing.Size(507, 23)
        Me.txtMappingSCADA.TabIndex = 16
        '
        'chkIgnoreZeros
        '
        Me.chkIgnoreZeros.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.chkIgnoreZeros.AutoSize = True
        Me.tblSCADA.SetColumnSpan(Me.chkIgnoreZeros, 1)
        Me.HelpProvider1.SetHelpString(Me.chkIgnoreZeros, "If checked, records with a value of 0.0 will not be imported.")
        Me.chkIgnoreZeros.Location = New System.Drawing.Point(645, 217)
        Me.chkIgnoreZeros.Margin = New System.Windows.Forms.Padding(7, 5, 3, 5)
        Me.chkIgnoreZeros.Name = "chkIgnoreZeros"
        Me.HelpProvider1.SetShowHelp(Me.chkIgnoreZeros, True)
        Me.chkIgnoreZeros.Size = New System.Drawing.Size(166, 19)
        Me.chkIgnoreZeros.TabIndex = 19
        Me.chkIgnoreZeros.Text = "Do Not Import &Zero Values"
        Me.chkIgnoreZeros.UseVisualStyleBackColor = True
        '
        'Label4
        '
        Me.Label4.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(3, 155)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(111, 15)
        Me.Label4.TabIndex = 13
        Me.Label4.Text = "Source Table &Name:"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label13
        '
        Me.Label13.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label13.AutoSize = True
        Me.tblSCADA.SetColumnSpan(Me.Label13, 5)
        Me.Label13.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.ForeColor = System.Drawing.SystemColors.Highlight
        Me.Label13.Location = New System.Drawing.Point(326, 7)
        Me.Label13.Margin = New System.Windows.Forms.Padding(7)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(161, 15)
        Me.Label13.TabIndex = 0
        Me.Label13.Text = "SCADA Source Configuration"
        '
        'btnMappingSCADA
        '
        Me.btnMappingSCADA.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnMappingSCADA.CausesValidation = False
        Me.HelpProvider1.SetHelpString(Me.btnMappingSCADA, "Browse to the SCADA Mapping file.")
        Me.btnMappingSCADA.Location = New System.Drawing.Point(731, 182)
        Me.btnMappingSCADA.Name = "btnMappingSCADA"
        Me.HelpProvider1.SetShowHelp(Me.btnMappingSCADA, True)
        Me.btnMappingSCADA.Size = New System.Drawing.Size(78, 27)
        Me.btnMappingSCADA.TabIndex = 18
        Me.btnMappingSCADA.Text = "B&rowse..."
        Me.btnMappingSCADA.UseVisualStyleBackColor = True
        '
        'btnBuildSCADA
        '
        Me.btnBuildSCADA.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.HelpProvider1.SetHelpString(Me.btnBuildSCADA, resources.GetString("btnBuildSCADA.HelpString"))
        Me.btnBuildSCADA.Location = New System.Drawing.Point(646, 182)
        Me.btnBuildSCADA.Name = "btnBuildSCADA"
        Me.HelpProvider1.SetShowHelp(Me.btnBuildSCADA, True)
        Me.btnBuildSCADA.Size = New System.Drawing.Size(78, 27)
        Me.btnBuildSCADA.TabIndex = 17
        Me.btnBuildSCADA.Text = "B&uild..."
        Me.btnBuildSCADA.UseVisualStyleBackColor = True
        '
        'btnTestSCADA
        '
        Me.btnTestSCADA.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.btnTestSCADA.BackColor = System.Drawing.Color.Transparent
        Me.tblSCADA.SetColumnSpan(Me.btnTestSCADA, 2)
        Me.HelpProvider1.SetHelpString(Me.btnTestSCADA, "Attempt to connect to database using supplied credentials.")
        Me.btnTestSCADA.Location = New System.Drawing.Point(690, 119)
        Me.btnTestSCADA.Name = "btnTestSCADA"
        Me.HelpProvider1.SetShowHelp(Me.btnTestSCADA, True)
        Me.btnTestSCADA.Size = New System.Drawing.Size(121, 25)
        Me.btnTestSCADA.TabIndex = 12
        Me.btnTestSCADA.Text = "&Test Connection"
        Me.btnTestSCADA.UseVisualStyleBackColor = True
        '
        'lblUserNameSCADA
        '
        Me.lblUserNameSCADA.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblUserNameSCADA.AutoSize = True
        Me.lblUserNameSCADA.Location = New System.Drawing.Point(59, 94)
        Me.lblUserNameSCADA.Name = "lblUserNameSCADA"
        Me.lblUserNameSCADA.Size = New System.Drawing.Size(68, 15)
        Me.lblUserNameSCADA.TabIndex = 7
        Me.lblUserNameSCADA.Text = "&User Name:"
        Me.lblUserNameSCADA.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtUserNameSCADA
        '
        Me.txtUserNameSCADA.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.HelpProvider1.SetHelpString(Me.txtUserNameSCADA, "Enter the user name assigned to the database.")
        Me.txtUserNameSCADA.Location = New System.Drawing.Point(133, 90)
        Me.txtUserNameSCADA.Name = "txtUserNameSCADA"
        Me.HelpProvider1.SetShowHelp(Me.txtUserNameSCADA, True)
        Me.txtUserNameSCADA.Size = New System.Drawing.Size(408, 23)
        Me.txtUserNameSCADA.TabIndex = 8
        '
        'txtPswdSCADA
        '
        Me.txtPswdSCADA.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tblSCADA.SetColumnSpan(Me.txtPswdSCADA, 2)
        Me.HelpProvider1.SetHelpString(Me.txtPswdSCADA, "Enter the password assigned to the database.")
        Me.txtPswdSCADA.Location = New System.Drawing.Point(646, 90)
        Me.txtPswdSCADA.Name = "txtPswdSCADA"
        Me.HelpProvider1.SetShowHelp(Me.txtPswdSCADA, True)
        Me.txtPswdSCADA.Size = New System.Drawing.Size(165, 23)
        Me.txtPswdSCADA.TabIndex = 10
        Me.txtPswdSCADA.UseSystemPasswordChar = True
        '
        'chkWindowsSecurity
        '
        Me.chkWindowsSecurity.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.chkWindowsSecurity.AutoSize = True
        Me.HelpProvider1.SetHelpString(Me.chkWindowsSecurity, "If checked, the connection to this server will use your current credentials, othe" &
        "rwise you must enter a database username and password.")
        Me.chkWindowsSecurity.Location = New System.Drawing.Point(133, 122)
        Me.chkWindowsSecurity.Name = "chkWindowsSecurity"
        Me.HelpProvider1.SetShowHelp(Me.chkWindowsSecurity, True)
        Me.chkWindowsSecurity.Size = New System.Drawing.Size(199, 19)
        Me.chkWindowsSecurity.TabIndex = 11
        Me.chkWindowsSecurity.Text = "Use &Windows Integrated Security"
        Me.chkWindowsSecurity.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or (System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right)), System.Windows.Forms.AnchorStyles)
        Me.Label1.BackColor = System.Drawing.SystemColors.Info
        Me.Label1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.tblMain.SetColumnSpan(Me.Label1, 6)
        Me.Label1.Location = New System.Drawing.Point(15, 12)
        Me.Label1.Margin = New System.Windows.Forms.Padding(3, 0, 3, 12)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(814, 104)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = resources.GetString("Label1.Text")
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblProjectDest
        '
        Me.lblProjectDest.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblProjectDest.AutoSize = True
        Me.lblProjectDest.Enabled = False
        Me.lblProjectDest.Location = New System.Drawing.Point(15, 197)
        Me.lblProjectDest.Name = "lblProjectDest"
        Me.lblProjectDest.Size = New System.Drawing.Size(115, 15)
        Me.lblProjectDest.TabIndex = 6
        Me.lblProjectDest.Text = "WRDB &Project:"
        '
        'btnRun
        '
        Me.btnRun.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.HelpProvider1.SetHelpString(Me.btnRun, "Run all the active import operation(s) right now rather than waiting for the next" &
        " automatic import time.")
        Me.btnRun.Location = New System.Drawing.Point(15, 1054)
        Me.btnRun.Margin = New System.Windows.Forms.Padding(3, 12, 3, 3)
        Me.btnRun.Name = "btnRun"
        Me.HelpProvider1.SetShowHelp(Me.btnRun, True)
        Me.btnRun.Size = New System.Drawing.Size(115, 27)
        Me.btnRun.TabIndex = 18
        Me.btnRun.Text = "&Run All Now"
        '
        'Label2
        '
        Me.Label2.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(15, 137)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(107, 15)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "&Connection Name:"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnNew
        '
        Me.btnNew.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.HelpProvider1.SetHelpString(Me.btnNew, "Create a new database connection; you will first be prompted to provide a connect" &
        "ion name.")
        Me.btnNew.Location = New System.Drawing.Point(662, 131)
        Me.btnNew.Name = "btnNew"
        Me.HelpProvider1.SetShowHelp(Me.btnNew, True)
        Me.btnNew.Size = New System.Drawing.Size(74, 27)
        Me.btnNew.TabIndex = 3
        Me.btnNew.Text = "&New..."
        Me.btnNew.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.CausesValidation = False
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(742, 1054)
        Me.btnCancel.Margin = New System.Windows.Forms.Padding(3, 12, 3, 3)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(87, 27)
        Me.btnCancel.TabIndex = 23
        Me.btnCancel.Text = "Cancel"
        '
        'btnOK
        '
        Me.btnOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOK.Location = New System.Drawing.Point(662, 1054)
        Me.btnOK.Margin = New System.Windows.Forms.Padding(3, 12, 3, 3)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(74, 27)
        Me.btnOK.TabIndex = 22
        Me.btnOK.Text = "OK"
        '
        'tblFile
        '
        Me.tblFile.AutoSize = True
        Me.tblFile.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tblFile.BackColor = System.Drawing.SystemColors.Control
        Me.tblFile.ColumnCount = 4
        Me.tblMain.SetColumnSpan(Me.tblFile, 6)
        Me.tblFile.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tblFile.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tblFile.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tblFile.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tblFile.Controls.Add(Me.btnBuild, 2, 2)
        Me.tblFile.Controls.Add(Me.btnFolder, 3, 1)
        Me.tblFile.Controls.Add(Me.lblFolder, 0, 1)
        Me.tblFile.Controls.Add(Me.btnHeader, 3, 2)
        Me.tblFile.Controls.Add(Me.txtFolder, 1, 1)
        Me.tblFile.Controls.Add(Me.txtHeader, 1, 2)
        Me.tblFile.Controls.Add(Me.lblHeader, 0, 2)
        Me.tblFile.Controls.Add(Me.Label14, 0, 0)
        Me.tblFile.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tblFile.Location = New System.Drawing.Point(15, 223)
        Me.tblFile.Name = "tblFile"
        Me.tblFile.RowCount = 3
        Me.tblFile.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblFile.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblFile.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblFile.Size = New System.Drawing.Size(814, 95)
        Me.tblFile.TabIndex = 10
        '
        'btnBuild
        '
        Me.btnBuild.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnBuild.CausesValidation = False
        Me.HelpProvider1.SetHelpString(Me.btnBuild, "You cannot buile a file import header file using this utility. Click the button fo" &
        "r more information.")
        Me.btnBuild.Location = New System.Drawing.Point(649, 65)
        Me.btnBuild.Name = "btnBuild"
        Me.HelpProvider1.SetShowHelp(Me.btnBuild, True)
        Me.btnBuild.Size = New System.Drawing.Size(78, 27)
        Me.btnBuild.TabIndex = 6
        Me.btnBuild.Text = "B&uild..."
        Me.btnBuild.UseVisualStyleBackColor = True
        '
        'btnFolder
        '
        Me.btnFolder.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnFolder.CausesValidation = False
        Me.HelpProvider1.SetHelpString(Me.btnFolder, "Browse to the folder containing import files.")
        Me.btnFolder.Location = New System.Drawing.Point(733, 32)
        Me.btnFolder.Name = "btnFolder"
        Me.HelpProvider1.SetShowHelp(Me.btnFolder, True)
        Me.btnFolder.Size = New System.Drawing.Size(78, 27)
        Me.btnFolder.TabIndex = 3
        Me.btnFolder.Text = "&Browse..."
        Me.btnFolder.UseVisualStyleBackColor = True
        '
        'lblFolder
        '
        Me.lblFolder.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblFolder.AutoSize = True
        Me.lblFolder.Location = New System.Drawing.Point(3, 38)
        Me.lblFolder.Name = "lblFolder"
        Me.lblFolder.Size = New System.Drawing.Size(82, 15)
        Me.lblFolder.TabIndex = 1
        Me.lblFolder.Text = "Import &Folder:"
        '
        'btnHeader
        '
        Me.btnHeader.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnHeader.CausesValidation = False
        Me.HelpProvider1.SetHelpString(Me.btnHeader, "Browse to the header file.")
        Me.btnHeader.Location = New System.Drawing.Point(733, 65)
        Me.btnHeader.Name = "btnHeader"
        Me.HelpProvider1.SetShowHelp(Me.btnHeader, True)
        Me.btnHeader.Size = New System.Drawing.Size(78, 27)
        Me.btnHeader.TabIndex = 7
        Me.btnHeader.Text = "B&rowse..."
        Me.btnHeader.UseVisualStyleBackColor = True
        '
        'txtFolder
        '
        Me.txtFolder.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtFolder.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.txtFolder.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.FileSystemDirectories
        Me.tblFile.SetColumnSpan(Me.txtFolder, 2)
        Me.HelpProvider1.SetHelpString(Me.txtFolder, resources.GetString("txtFolder.HelpString"))
        Me.txtFolder.Location = New System.Drawing.Point(91, 34)
        Me.txtFolder.Name = "txtFolder"
        Me.HelpProvider1.SetShowHelp(Me.txtFolder, True)
        Me.txtFolder.Size = New System.Drawing.Size(636, 23)
        Me.txtFolder.TabIndex = 2
        '
        'txtHeader
        '
        Me.txtHeader.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtHeader.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.txtHeader.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.FileSystem
        Me.HelpProvider1.SetHelpString(Me.txtHeader, "Enter or browse to the import header file which maps the import file columns to W" &
        "RDB fields. Header files are created using the WRDB import tool.")
        Me.txtHeader.Location = New System.Drawing.Point(91, 67)
        Me.txtHeader.Name = "txtHeader"
        Me.HelpProvider1.SetShowHelp(Me.txtHeader, True)
        Me.txtHeader.Size = New System.Drawing.Size(552, 23)
        Me.txtHeader.TabIndex = 5
        '
        'lblHeader
        '
        Me.lblHeader.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblHeader.AutoSize = True
        Me.lblHeader.Location = New System.Drawing.Point(3, 71)
        Me.lblHeader.Name = "lblHeader"
        Me.lblHeader.Size = New System.Drawing.Size(82, 15)
        Me.lblHeader.TabIndex = 4
        Me.lblHeader.Text = "&Header File:"
        '
        'Label14
        '
        Me.Label14.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label14.AutoSize = True
        Me.tblFile.SetColumnSpan(Me.Label14, 4)
        Me.Label14.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.ForeColor = System.Drawing.SystemColors.Highlight
        Me.Label14.Location = New System.Drawing.Point(317, 7)
        Me.Label14.Margin = New System.Windows.Forms.Padding(7)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(180, 15)
        Me.Label14.TabIndex = 0
        Me.Label14.Text = "Import File Source Configuration"
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.AutoSize = True
        Me.TableLayoutPanel1.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.TableLayoutPanel1.ColumnCount = 4
        Me.tblMain.SetColumnSpan(Me.TableLayoutPanel1, 6)
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.Controls.Add(Me.lblMinMaxDays, 1, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.txtMinDays, 2, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.txtMaxDays, 3, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.chkDateRange, 1, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.dtFirstDate, 2, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.dtLastDate, 3, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.chkActiveConnection, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.txtTime, 2, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.cboTimeOption, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.chkHideProgress, 0, 1)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(12, 892)
        Me.TableLayoutPanel1.Margin = New System.Windows.Forms.Padding(0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 4
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(820, 107)
        Me.TableLayoutPanel1.TabIndex = 14
        '
        'lblMinMaxDays
        '
        Me.lblMinMaxDays.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblMinMaxDays.AutoSize = True
        Me.lblMinMaxDays.Location = New System.Drawing.Point(339, 36)
        Me.lblMinMaxDays.Name = "lblMinMaxDays"
        Me.lblMinMaxDays.Size = New System.Drawing.Size(276, 15)
        Me.lblMinMaxDays.TabIndex = 4
        Me.lblMinMaxDays.Text = "Minimum && Ma&ximum Number of Days to Import:"
        '
        'txtMinDays
        '
        Me.txtMinDays.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.HelpProvider1.SetHelpString(Me.txtMinDays, "This is the minimum number of days of data which will be imported. This setting is" &
        " ignored for file imports.\n\nSet to 0 to prevent downloading of overlapping data.")
        Me.txtMinDays.Location = New System.Drawing.Point(621, 32)
        Me.txtMinDays.Name = "txtMinDays"
        Me.HelpProvider1.SetShowHelp(Me.txtMinDays, True)
        Me.txtMinDays.Size = New System.Drawing.Size(95, 23)
        Me.txtMinDays.TabIndex = 5
        '
        'txtMaxDays
        '
        Me.txtMaxDays.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.HelpProvider1.SetHelpString(Me.txtMaxDays, "This is the maximum number of days of data which will retained in the destination " &
        "table; all records older than this will be deleted.\n\nSet to 0 to prevent deletion" &
        " of old records.")
        Me.txtMaxDays.Location = New System.Drawing.Point(722, 32)
        Me.txtMaxDays.Name = "txtMaxDays"
        Me.HelpProvider1.SetShowHelp(Me.txtMaxDays, True)
        Me.txtMaxDays.Size = New System.Drawing.Size(95, 23)
        Me.txtMaxDays.TabIndex = 6
        '
        'chkDateRange
        '
        Me.chkDateRange.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.chkDateRange.AutoSize = True
        Me.HelpProvider1.SetHelpString(Me.chkDateRange, "If checked, the date range is explicitly specified to the right and the min/max d" &
        "ays entries are ignored.")
        Me.chkDateRange.Location = New System.Drawing.Point(360, 63)
        Me.chkDateRange.Margin = New System.Windows.Forms.Padding(7, 0, 3, 0)
        Me.chkDateRange.Name = "chkDateRange"
        Me.HelpProvider1.SetShowHelp(Me.chkDateRange, True)
        Me.chkDateRange.Size = New System.Drawing.Size(255, 19)
        Me.chkDateRange.TabIndex = 7
        Me.chkDateRange.Text = "&Override by Specifying Specific Date Range:"
        Me.chkDateRange.UseVisualStyleBackColor = True
        '
        'dtFirstDate
        '
        Me.dtFirstDate.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dtFirstDate.Enabled = False
        Me.dtFirstDate.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.HelpProvider1.SetHelpString(Me.dtFirstDate, "First date to import.")
        Me.dtFirstDate.Location = New System.Drawing.Point(621, 61)
        Me.dtFirstDate.Name = "dtFirstDate"
        Me.HelpProvider1.SetShowHelp(Me.dtFirstDate, True)
        Me.dtFirstDate.Size = New System.Drawing.Size(95, 23)
        Me.dtFirstDate.TabIndex = 8
        '
        'dtLastDate
        '
        Me.dtLastDate.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dtLastDate.Enabled = False
        Me.dtLastDate.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.HelpProvider1.SetHelpString(Me.dtLastDate, "Last date to import (through end of day).")
        Me.dtLastDate.Location = New System.Drawing.Point(722, 61)
        Me.dtLastDate.Name = "dtLastDate"
        Me.HelpProvider1.SetShowHelp(Me.dtLastDate, True)
        Me.dtLastDate.Size = New System.Drawing.Size(95, 23)
        Me.dtLastDate.TabIndex = 9
        '
        'chkActiveConnection
        '
        Me.chkActiveConnection.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.chkActiveConnection.AutoSize = True
        Me.HelpProvider1.SetHelpString(Me.chkActiveConnection, "If checked then this connection is active. If inactive, the configuration setting" &
        "s are saved but no data are imported.")
        Me.chkActiveConnection.Location = New System.Drawing.Point(7, 5)
        Me.chkActiveConnection.Margin = New System.Windows.Forms.Padding(7, 0, 3, 0)
        Me.chkActiveConnection.Name = "chkActiveConnection"
        Me.HelpProvider1.SetShowHelp(Me.chkActiveConnection, True)
        Me.chkActiveConnection.Size = New System.Drawing.Size(135, 19)
        Me.chkActiveConnection.TabIndex = 0
        Me.chkActiveConnection.Text = "Connection is &Active"
        Me.chkActiveConnection.UseVisualStyleBackColor = True
        '
        'txtTime
        '
        Me.txtTime.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.SetColumnSpan(Me.txtTime, 2)
        Me.HelpProvider1.SetHelpString(Me.txtTime, resources.GetString("txtTime.HelpString"))
        Me.txtTime.Location = New System.Drawing.Point(621, 3)
        Me.txtTime.Name = "txtTime"
        Me.HelpProvider1.SetShowHelp(Me.txtTime, True)
        Me.txtTime.Size = New System.Drawing.Size(196, 23)
        Me.txtTime.TabIndex = 2
        '
        'cboTimeOption
        '
        Me.cboTimeOption.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.cboTimeOption.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboTimeOption.FormattingEnabled = True
        Me.HelpProvider1.SetHelpString(Me.cboTimeOption, "Select whether you want to import at one or more specific times during the day or" &
        " a time interval.")
        Me.cboTimeOption.Items.AddRange(New Object() {"Time(s) of Day to Initiate Import:", "Time Interval (min) to Initiate Imports:"})
        Me.cboTimeOption.Location = New System.Drawing.Point(343, 3)
        Me.cboTimeOption.Name = "cboTimeOption"
        Me.HelpProvider1.SetShowHelp(Me.cboTimeOption, True)
        Me.cboTimeOption.Size = New System.Drawing.Size(272, 23)
        Me.cboTimeOption.TabIndex = 1
        '
        'chkHideProgress
        '
        Me.chkHideProgress.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.chkHideProgress.AutoSize = True
        Me.HelpProvider1.SetHelpString(Me.chkHideProgress, "If checked, then progress dialogs that normally appear during import operations w" &
        "ill be suppressed. Use this option if you are frequently importing data at a sho" &
        "rt time interval.")
        Me.chkHideProgress.Location = New System.Drawing.Point(7, 34)
        Me.chkHideProgress.Margin = New System.Windows.Forms.Padding(7, 0, 3, 0)
        Me.chkHideProgress.Name = "chkHideProgress"
        Me.HelpProvider1.SetShowHelp(Me.chkHideProgress, True)
        Me.chkHideProgress.Size = New System.Drawing.Size(99, 19)
        Me.chkHideProgress.TabIndex = 3
        Me.chkHideProgress.Text = "&Hide Progress"
        Me.chkHideProgress.UseVisualStyleBackColor = True
        '
        'btnSave
        '
        Me.btnSave.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSave.BackColor = System.Drawing.SystemColors.Control
        Me.btnSave.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnSave.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSave.ForeColor = System.Drawing.SystemColors.ControlText
        Me.HelpProvider1.SetHelpString(Me.btnSave, resources.GetString("btnSave.HelpString"))
        Me.btnSave.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnSave.ImageIndex = 2
        Me.btnSave.ImageList = Me.ImageList1
        Me.btnSave.Location = New System.Drawing.Point(742, 1012)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.HelpProvider1.SetShowHelp(Me.btnSave, True)
        Me.btnSave.Size = New System.Drawing.Size(87, 27)
        Me.btnSave.TabIndex = 17
        Me.btnSave.Text = "&Save..."
        Me.btnSave.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnSave.UseVisualStyleBackColor = True
        '
        'btnRunSelected
        '
        Me.btnRunSelected.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.HelpProvider1.SetHelpString(Me.btnRunSelected, "Run only the currently selected import operation right now.")
        Me.btnRunSelected.Location = New System.Drawing.Point(136, 1054)
        Me.btnRunSelected.Margin = New System.Windows.Forms.Padding(3, 12, 3, 3)
        Me.btnRunSelected.Name = "btnRunSelected"
        Me.HelpProvider1.SetShowHelp(Me.btnRunSelected, True)
        Me.btnRunSelected.Size = New System.Drawing.Size(115, 27)
        Me.btnRunSelected.TabIndex = 19
        Me.btnRunSelected.Text = "R&un Selected Now"
        '
        'cboConnectionName
        '
        Me.cboConnectionName.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tblMain.SetColumnSpan(Me.cboConnectionName, 3)
        Me.cboConnectionName.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboConnectionName.FormattingEnabled = True
        Me.HelpProvider1.SetHelpString(Me.cboConnectionName, "Select previously created connection name from drop-down list or click New to crea" &
        "te a new one.")
        Me.cboConnectionName.Location = New System.Drawing.Point(136, 134)
        Me.cboConnectionName.Name = "cboConnectionName"
        Me.HelpProvider1.SetShowHelp(Me.cboConnectionName, True)
        Me.cboConnectionName.Size = New System.Drawing.Size(520, 23)
        Me.cboConnectionName.Sorted = True
        Me.cboConnectionName.TabIndex = 2
        '
        'cboProjectDest
        '
        Me.cboProjectDest.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or (System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right)), System.Windows.Forms.AnchorStyles)
        Me.tblMain.SetColumnSpan(Me.cboProjectDest, 2)
        Me.cboProjectDest.DisplayMember = "WRDBProjectName"
        Me.cboProjectDest.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboProjectDest.Enabled = False
        Me.cboProjectDest.FormattingEnabled = True
        Me.HelpProvider1.SetHelpString(Me.cboProjectDest, "Select the WRDB project to which imported data will be sent.")
        Me.cboProjectDest.Location = New System.Drawing.Point(136, 193)
        Me.cboProjectDest.Name = "cboProjectDest"
        Me.HelpProvider1.SetShowHelp(Me.cboProjectDest, True)
        Me.cboProjectDest.Size = New System.Drawing.Size(440, 23)
        Me.cboProjectDest.Sorted = True
        Me.cboProjectDest.TabIndex = 7
        Me.cboProjectDest.ValueMember = "WRDBProjectName"
        '
        'cboTableDest
        '
        Me.cboTableDest.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or (System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right)), System.Windows.Forms.AnchorStyles)
        Me.tblMain.SetColumnSpan(Me.cboTableDest, 2)
        Me.cboTableDest.DisplayMember = "WRDBTable"
        Me.cboTableDest.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboTableDest.Enabled = False
        Me.cboTableDest.FormattingEnabled = True
        Me.HelpProvider1.SetHelpString(Me.cboTableDest, "Select the database table to which the imported data will be sent.")
        Me.cboTableDest.Location = New System.Drawing.Point(662, 193)
        Me.cboTableDest.Name = "cboTableDest"
        Me.HelpProvider1.SetShowHelp(Me.cboTableDest, True)
        Me.cboTableDest.Size = New System.Drawing.Size(167, 23)
        Me.cboTableDest.Sorted = True
        Me.cboTableDest.TabIndex = 9
        Me.cboTableDest.ValueMember = "WRDBTable"
        '
        'chkActivate
        '
        Me.chkActivate.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.chkActivate.AutoSize = True
        Me.tblMain.SetColumnSpan(Me.chkActivate, 2)
        Me.HelpProvider1.SetHelpString(Me.chkActivate, "If checked then all active connections will be automatically imported at the indi" &
        "cated time(s) or time intervals each day.")
        Me.chkActivate.Location = New System.Drawing.Point(19, 1016)
        Me.chkActivate.Margin = New System.Windows.Forms.Padding(7, 3, 3, 3)
        Me.chkActivate.Name = "chkActivate"
        Me.HelpProvider1.SetShowHelp(Me.chkActivate, True)
        Me.chkActivate.Size = New System.Drawing.Size(190, 19)
        Me.chkActivate.TabIndex = 15
        Me.chkActivate.Text = "&Perform Imports Automatically"
        Me.chkActivate.UseVisualStyleBackColor = True
        '
        'btnHelp
        '
        Me.btnHelp.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnHelp.BackColor = System.Drawing.SystemColors.Control
        Me.btnHelp.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnHelp.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnHelp.ForeColor = System.Drawing.SystemColors.ControlText
        Me.HelpProvider1.SetHelpString(Me.btnHelp, "Show TORNEVAN Data Integration Memo which describes the WRDB Scheduled Import tool.")
        Me.btnHelp.Image = Global.WRDBTasks.My.Resources.Resources.Help
        Me.btnHelp.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnHelp.Location = New System.Drawing.Point(582, 1054)
        Me.btnHelp.Margin = New System.Windows.Forms.Padding(3, 12, 3, 3)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.HelpProvider1.SetShowHelp(Me.btnHelp, True)
        Me.btnHelp.Size = New System.Drawing.Size(74, 27)
        Me.btnHelp.TabIndex = 21
        Me.btnHelp.Text = "&Help...  "
        Me.btnHelp.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnHelp.UseVisualStyleBackColor = True
        '
        'lblTableDest
        '
        Me.lblTableDest.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblTableDest.AutoSize = True
        Me.lblTableDest.Enabled = False
        Me.lblTableDest.Location = New System.Drawing.Point(582, 190)
        Me.lblTableDest.Name = "lblTableDest"
        Me.lblTableDest.Size = New System.Drawing.Size(74, 30)
        Me.lblTableDest.TabIndex = 8
        Me.lblTableDest.Text = "Destination Tab&le:"
        '
        'lblProgress
        '
        Me.lblProgress.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblProgress.ForeColor = System.Drawing.Color.Red
        Me.lblProgress.Location = New System.Drawing.Point(370, 1054)
        Me.lblProgress.Margin = New System.Windows.Forms.Padding(3, 12, 3, 0)
        Me.lblProgress.Name = "lblProgress"
        Me.lblProgress.Size = New System.Drawing.Size(163, 31)
        Me.lblProgress.TabIndex = 20
        Me.lblProgress.Text = "Progress... Progress... Progress... Progress... Progress..."
        Me.lblProgress.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label6
        '
        Me.Label6.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label6.AutoSize = True
        Me.tblMain.SetColumnSpan(Me.Label6, 6)
        Me.Label6.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.ForeColor = System.Drawing.SystemColors.Highlight
        Me.Label6.Location = New System.Drawing.Point(332, 168)
        Me.Label6.Margin = New System.Windows.Forms.Padding(7)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(180, 15)
        Me.Label6.TabIndex = 5
        Me.Label6.Text = "WRDB Destination Configuration"
        '
        'btnDelete
        '
        Me.btnDelete.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.HelpProvider1.SetHelpString(Me.btnDelete, "Delete the currently selected connection information.")
        Me.btnDelete.Location = New System.Drawing.Point(748, 131)
        Me.btnDelete.Name = "btnDelete"
        Me.HelpProvider1.SetShowHelp(Me.btnDelete, True)
        Me.btnDelete.Size = New System.Drawing.Size(74, 27)
        Me.btnDelete.TabIndex = 4
        Me.btnDelete.Text = "D&elete"
        Me.btnDelete.UseVisualStyleBackColor = True
        '
        'frmImportScheduled
        '
        Me.AcceptButton = Me.btnOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSize = True
        Me.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(844, 731)
        Me.Controls.Add(Me.tblMain)
        Me.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.HelpButton = True
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmImportScheduled"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Scheduled Imports"
        Me.tblMain.ResumeLayout(False)
        Me.tblMain.PerformLayout()
        Me.tblHydrolynx.ResumeLayout(False)
        Me.tblHydrolynx.PerformLayout()
        Me.tblAquarius.ResumeLayout(False)
        Me.tblAquarius.PerformLayout()
        Me.tblSCADA.ResumeLayout(False)
        Me.tblSCADA.PerformLayout()
        Me.tblFile.ResumeLayout(False)
        Me.tblFile.PerformLayout()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
