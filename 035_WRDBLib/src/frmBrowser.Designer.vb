Partial Class frmBrowser
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmBrowser))
        Me.btnClose = New System.Windows.Forms.Button()
        Me.txtSQLString = New System.Windows.Forms.TextBox()
        Me.dgBrowser = New System.Windows.Forms.DataGridView()
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.cboNumRecords = New System.Windows.Forms.ComboBox()
        Me.HelpProvider1 = New System.Windows.Forms.HelpProvider()
        Me.mnuMain = New System.Windows.Forms.MenuStrip()
        Me.mnuFile = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFileExit = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuEdit = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuEditGrid = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator9 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuEditCopy = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuEditPaste = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuEditDelete = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuEditDeleteAll = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuEditChange = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuEditConvert = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator7 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuEditInfo = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuEditCount = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuEditImportFile = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuEditImportLSPC = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuEditAppend = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem3 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuCalc = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuCalcNew = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuCalcAggregate = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuCalcDOSat = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuCalcLoad = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuCalcTSI = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuCalcMetals = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuCalcLowFlow = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator14 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuEditValidate = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuEditTransfer = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSelect = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSelectAll = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSelectRanges = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSelectAdvanced = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSelectSQL = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSelectSaved = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSelectSavePrevious = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSelectEdit = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSelectDelete = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator13 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuSelectSep1 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuSelectDisplay = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuOutput = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuReport = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuRptSummarize = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuRptStaPCode = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuRptPCodeSta = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuRptCCodePCodeSta = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuRptSta = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuRptPCode = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuRptCCodeRCode = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator16 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuRptStats = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuRptCompStats = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuRptSort = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuRptSortSta = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuRptSortPCode = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuRptSortCCode = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuRptSortDate = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuRptSortHeading = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuRpt = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem6 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuRptScreen = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuRptScreenLab = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuRptScreenCrit = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator12 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuRptSendTo = New System.Windows.Forms.ToolStripComboBox()
        Me.mnuGraph = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuGraphTS = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem9 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuGraphLong = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuGraphDepth = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuGraphWidth = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem10 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuGraphFreq = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuGraphProb = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuGraphScatter = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuGraphFlowDuration = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem5 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuOutputExport = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuExportFile = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuExportMultFiles = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuExportLSPC = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuOutputSave = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuHelp = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuHelpContents = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuHelpWhatsThis = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem7 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuHelpWeb = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuHelpTechSupport = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem8 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuHelpVersion = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuHelpUpdates = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuHelpAbout = New System.Windows.Forms.ToolStripMenuItem()
        Me.tbMain = New System.Windows.Forms.ToolStrip()
        Me.tbSelectAll = New System.Windows.Forms.ToolStripButton()
        Me.tbSelectRng = New System.Windows.Forms.ToolStripButton()
        Me.tbSelectAdv = New System.Windows.Forms.ToolStripButton()
        Me.tbSelectSQL = New System.Windows.Forms.ToolStripButton()
        Me.tbSavedSQL = New System.Windows.Forms.ToolStripComboBox()
        Me.tbSelectShow = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.tbRptSP = New System.Windows.Forms.ToolStripButton()
        Me.tbRptS = New System.Windows.Forms.ToolStripButton()
        Me.tbRptP = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.tbGraphTS = New System.Windows.Forms.ToolStripButton()
        Me.tbGraphScatter = New System.Windows.Forms.ToolStripButton()
        Me.tbGIS = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator()
        Me.tbImportFile = New System.Windows.Forms.ToolStripButton()
        Me.tbImportPaste = New System.Windows.Forms.ToolStripButton()
        Me.tbDeleteSelected = New System.Windows.Forms.ToolStripButton()
        Me.tbExport = New System.Windows.Forms.ToolStripButton()
        Me.tbSave = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton15 = New System.Windows.Forms.ToolStripSeparator()
        Me.tbWhatsThis = New System.Windows.Forms.ToolStripButton()
        Me.tbHelp = New System.Windows.Forms.ToolStripButton()
        Me.btnHelp = New System.Windows.Forms.Button()
        Me.btnOptions = New System.Windows.Forms.Button()
        Me.btnApply = New System.Windows.Forms.Button()
        Me.btnJournal = New System.Windows.Forms.Button()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.lblFiltered = New System.Windows.Forms.Label()
        Me.mnuOptions = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuOptionsEdit = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuOptionsDropdowns = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuOptionsAppend = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuOptionsDelete = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuOptionsFind = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuOptionsFilter = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuOptionsSort = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator8 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuOptionsCopy = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuOptionsPaste = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator10 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuOptionsRefresh = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuOptionsShowAll = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator17 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuOptionsInfo = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuOptionsCount = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuObject = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuObjectDisplay = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator15 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuObjectImportFile = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuObjectImportTimeSeries = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuObjectPasteTimeSeries = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator11 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuObjectSaveAs = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuObjectRemove = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuObjectProperties = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        CType(Me.dgBrowser, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.mnuMain.SuspendLayout()
        Me.tbMain.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.mnuOptions.SuspendLayout()
        Me.mnuObject.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnClose
        '
        Me.btnClose.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnClose.Location = New System.Drawing.Point(486, 197)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(75, 24)
        Me.btnClose.TabIndex = 8
        Me.btnClose.Text = "Close"
        '
        'txtSQLString
        '
        Me.txtSQLString.AcceptsReturn = True
        Me.txtSQLString.AcceptsTab = True
        Me.txtSQLString.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.SetColumnSpan(Me.txtSQLString, 7)
        Me.HelpProvider1.SetHelpString(Me.txtSQLString, "This displays the SQL string from the most recent query.")
        Me.txtSQLString.Location = New System.Drawing.Point(3, 111)
        Me.txtSQLString.Multiline = True
        Me.txtSQLString.Name = "txtSQLString"
        Me.txtSQLString.ReadOnly = True
        Me.txtSQLString.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.HelpProvider1.SetShowHelp(Me.txtSQLString, True)
        Me.txtSQLString.Size = New System.Drawing.Size(558, 80)
        Me.txtSQLString.TabIndex = 1
        Me.txtSQLString.Visible = False
        '
        'dgBrowser
        '
        Me.dgBrowser.AllowUserToAddRows = False
        Me.dgBrowser.AllowUserToDeleteRows = False
        Me.dgBrowser.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgBrowser.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.TableLayoutPanel1.SetColumnSpan(Me.dgBrowser, 7)
        Me.HelpProvider1.SetHelpString(Me.dgBrowser, resources.GetString("dgBrowser.HelpString"))
        Me.dgBrowser.Location = New System.Drawing.Point(3, 3)
        Me.dgBrowser.Name = "dgBrowser"
        Me.dgBrowser.ReadOnly = True
        Me.HelpProvider1.SetShowHelp(Me.dgBrowser, True)
        Me.dgBrowser.Size = New System.Drawing.Size(558, 102)
        Me.dgBrowser.TabIndex = 0
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Fuchsia
        Me.ImageList1.Images.SetKeyName(0, "Find.bmp")
        Me.ImageList1.Images.SetKeyName(1, "Filter2.bmp")
        Me.ImageList1.Images.SetKeyName(2, "Help.png")
        '
        'cboNumRecords
        '
        Me.cboNumRecords.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.cboNumRecords.FormattingEnabled = True
        Me.HelpProvider1.SetHelpString(Me.cboNumRecords, resources.GetString("cboNumRecords.HelpString"))
        Me.cboNumRecords.Items.AddRange(New Object() {"Show first 1000 records", "Show first 5000 records", "Show first 10000 records", "Show first 50000 records", "Show all records"})
        Me.cboNumRecords.Location = New System.Drawing.Point(165, 198)
        Me.cboNumRecords.Name = "cboNumRecords"
        Me.HelpProvider1.SetShowHelp(Me.cboNumRecords, True)
        Me.cboNumRecords.Size = New System.Drawing.Size(148, 23)
        Me.cboNumRecords.TabIndex = 4
        '
        'mnuMain
        '
        Me.HelpProvider1.SetHelpString(Me.mnuMain, "This is the main containing all commands. Hover your mouse over each item to show" & _
        " a tooltip.")
        Me.mnuMain.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuFile, Me.mnuEdit, Me.mnuSelect, Me.mnuOutput, Me.mnuHelp})
        Me.mnuMain.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.Flow
        Me.mnuMain.Location = New System.Drawing.Point(0, 0)
        Me.mnuMain.Name = "mnuMain"
        Me.HelpProvider1.SetShowHelp(Me.mnuMain, True)
        Me.mnuMain.Size = New System.Drawing.Size(564, 23)
        Me.mnuMain.TabIndex = 0
        Me.mnuMain.Text = "MenuStrip1"
        '
        'mnuFile
        '
        Me.mnuFile.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuFileExit})
        Me.mnuFile.Name = "mnuFile"
        Me.mnuFile.Size = New System.Drawing.Size(37, 19)
        Me.mnuFile.Text = "&File"
        Me.mnuFile.ToolTipText = "Manage Projects and project tables"
        '
        'mnuFileExit
        '
        Me.mnuFileExit.Image = My.Resources.Resources.StopHS
        Me.mnuFileExit.Name = "mnuFileExit"
        Me.mnuFileExit.Size = New System.Drawing.Size(148, 22)
        Me.mnuFileExit.Text = "&Close Browser"
        Me.mnuFileExit.ToolTipText = "Exit WRDB"
        '
        'mnuEdit
        '
        Me.mnuEdit.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuEditGrid, Me.ToolStripSeparator9, Me.mnuEditCopy, Me.mnuEditPaste, Me.mnuEditDelete, Me.mnuEditDeleteAll, Me.mnuEditChange, Me.mnuEditConvert, Me.ToolStripSeparator7, Me.mnuEditInfo, Me.mnuEditCount, Me.ToolStripSeparator6, Me.ToolStripMenuItem1, Me.mnuEditAppend, Me.ToolStripMenuItem3, Me.mnuCalc, Me.ToolStripSeparator14, Me.mnuEditValidate, Me.mnuEditTransfer})
        Me.mnuEdit.Name = "mnuEdit"
        Me.mnuEdit.Size = New System.Drawing.Size(39, 19)
        Me.mnuEdit.Text = "&Edit"
        Me.mnuEdit.ToolTipText = "Edit data in the selected Working table"
        '
        'mnuEditGrid
        '
        Me.mnuEditGrid.Image = My.Resources.Resources.EditTable
        Me.mnuEditGrid.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnuEditGrid.ImageTransparentColor = System.Drawing.Color.Fuchsia
        Me.mnuEditGrid.Name = "mnuEditGrid"
        Me.mnuEditGrid.Size = New System.Drawing.Size(216, 22)
        Me.mnuEditGrid.Text = "&Edit in Grid"
        Me.mnuEditGrid.ToolTipText = "Allow editing of data in browser grid"
        '
        'ToolStripSeparator9
        '
        Me.ToolStripSeparator9.Name = "ToolStripSeparator9"
        Me.ToolStripSeparator9.Size = New System.Drawing.Size(213, 6)
        '
        'mnuEditCopy
        '
        Me.mnuEditCopy.Image = My.Resources.Resources.Copy
        Me.mnuEditCopy.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnuEditCopy.ImageTransparentColor = System.Drawing.Color.Fuchsia
        Me.mnuEditCopy.Name = "mnuEditCopy"
        Me.mnuEditCopy.Size = New System.Drawing.Size(216, 22)
        Me.mnuEditCopy.Text = "&Copy Selected Records"
        Me.mnuEditCopy.ToolTipText = "Copy all selected records to clipboard"
        '
        'mnuEditPaste
        '
        Me.mnuEditPaste.Image = My.Resources.Resources.Paste
        Me.mnuEditPaste.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnuEditPaste.ImageTransparentColor = System.Drawing.Color.Fuchsia
        Me.mnuEditPaste.Name = "mnuEditPaste"
        Me.mnuEditPaste.Size = New System.Drawing.Size(216, 22)
        Me.mnuEditPaste.Text = "&Paste/Import Records"
        Me.mnuEditPaste.ToolTipText = "Import tabular text data into current Working table"
        '
        'mnuEditDelete
        '
        Me.mnuEditDelete.Image = My.Resources.Resources.DeleteTable
        Me.mnuEditDelete.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnuEditDelete.ImageTransparentColor = System.Drawing.Color.Fuchsia
        Me.mnuEditDelete.Name = "mnuEditDelete"
        Me.mnuEditDelete.Size = New System.Drawing.Size(216, 22)
        Me.mnuEditDelete.Text = "&Delete Selected Records..."
        Me.mnuEditDelete.ToolTipText = "Delete records in current Working table" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "(you will p" & _
            "rompted to specify criteria)"
        '
        'mnuEditDeleteAll
        '
        Me.mnuEditDeleteAll.Image = My.Resources.Resources.Delete
        Me.mnuEditDeleteAll.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnuEditDeleteAll.ImageTransparentColor = System.Drawing.Color.Fuchsia
        Me.mnuEditDeleteAll.Name = "mnuEditDeleteAll"
        Me.mnuEditDeleteAll.Size = New System.Drawing.Size(216, 22)
        Me.mnuEditDeleteAll.Text = "Delete All &Records"
        Me.mnuEditDeleteAll.ToolTipText = "Delete all records in table" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "(you will be prompted to" & _
            " confirm)"
        '
        'mnuEditChange
        '
        Me.mnuEditChange.Image = My.Resources.Resources.SychronizeList
        Me.mnuEditChange.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnuEditChange.ImageTransparentColor = System.Drawing.Color.Fuchsia
        Me.mnuEditChange.Name = "mnuEditChange"
        Me.mnuEditChange.Size = New System.Drawing.Size(216, 22)
        Me.mnuEditChange.Text = "Change &Selected Records..."
        Me.mnuEditChange.ToolTipText = "Change values in selected records" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "(you will be prompte" & _
            "d to specify criteria)"
        '
        'mnuEditConvert
        '
        Me.mnuEditConvert.Image = My.Resources.Resources.ZoomHS
        Me.mnuEditConvert.Name = "mnuEditConvert"
        Me.mnuEditConvert.Size = New System.Drawing.Size(216, 22)
        Me.mnuEditConvert.Text = "Co&nvert Records..."
        Me.mnuEditConvert.ToolTipText = "Convert fields in records using Conversion Groups"
        '
        'ToolStripSeparator7
        '
        Me.ToolStripSeparator7.Name = "ToolStripSeparator7"
        Me.ToolStripSeparator7.Size = New System.Drawing.Size(213, 6)
        '
        'mnuEditInfo
        '
        Me.mnuEditInfo.Image = My.Resources.Resources.EditInformationHS
        Me.mnuEditInfo.Name = "mnuEditInfo"
        Me.mnuEditInfo.Size = New System.Drawing.Size(216, 22)
        Me.mnuEditInfo.Text = "Edit &Table Info..."
        Me.mnuEditInfo.ToolTipText = "Edit table information (metadata) for selected " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Working table stor" & _
            "ed in Tracking Support table"
        '
        'mnuEditCount
        '
        Me.mnuEditCount.Image = My.Resources.Resources.compareversionsHS
        Me.mnuEditCount.Name = "mnuEditCount"
        Me.mnuEditCount.Size = New System.Drawing.Size(216, 22)
        Me.mnuEditCount.Text = "Display Record Co&unt"
        Me.mnuEditCount.ToolTipText = "Display the total number of records in the current browser" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "(this m" & _
            "ay take a long time for large tables)"
        '
        'ToolStripSeparator6
        '
        Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
        Me.ToolStripSeparator6.Size = New System.Drawing.Size(213, 6)
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuEditImportFile, Me.mnuEditImportLSPC})
        Me.ToolStripMenuItem1.Image = My.Resources.Resources.ImportXML
        Me.ToolStripMenuItem1.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ToolStripMenuItem1.ImageTransparentColor = System.Drawing.Color.Fuchsia
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(216, 22)
        Me.ToolStripMenuItem1.Text = "&Import"
        Me.ToolStripMenuItem1.ToolTipText = "Import data from a variety" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "of text, spreadsheet, and" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "database f" & _
            "ile formats"
        '
        'mnuEditImportFile
        '
        Me.mnuEditImportFile.Image = My.Resources.Resources.openfolderHS
        Me.mnuEditImportFile.Name = "mnuEditImportFile"
        Me.mnuEditImportFile.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.I), System.Windows.Forms.Keys)
        Me.mnuEditImportFile.Size = New System.Drawing.Size(165, 22)
        Me.mnuEditImportFile.Text = "&Data File..."
        Me.mnuEditImportFile.ToolTipText = "Import data from a variety " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "of import file formats"
        '
        'mnuEditImportLSPC
        '
        Me.mnuEditImportLSPC.Image = My.Resources.Resources.Table
        Me.mnuEditImportLSPC.ImageTransparentColor = System.Drawing.Color.Fuchsia
        Me.mnuEditImportLSPC.Name = "mnuEditImportLSPC"
        Me.mnuEditImportLSPC.Size = New System.Drawing.Size(165, 22)
        Me.mnuEditImportLSPC.Text = "&LSPC Output..."
        Me.mnuEditImportLSPC.ToolTipText = "Import all data from LSPC .out files"
        '
        'mnuEditAppend
        '
        Me.mnuEditAppend.Image = My.Resources.Resources.AddTable
        Me.mnuEditAppend.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnuEditAppend.ImageTransparentColor = System.Drawing.Color.Fuchsia
        Me.mnuEditAppend.Name = "mnuEditAppend"
        Me.mnuEditAppend.Size = New System.Drawing.Size(216, 22)
        Me.mnuEditAppend.Text = "&Append Table..."
        Me.mnuEditAppend.ToolTipText = "Append data from another project's Working table"
        '
        'ToolStripMenuItem3
        '
        Me.ToolStripMenuItem3.Name = "ToolStripMenuItem3"
        Me.ToolStripMenuItem3.Size = New System.Drawing.Size(213, 6)
        '
        'mnuCalc
        '
        Me.mnuCalc.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuCalcNew, Me.mnuCalcAggregate, Me.mnuCalcDOSat, Me.mnuCalcLoad, Me.mnuCalcTSI, Me.mnuCalcMetals, Me.mnuCalcLowFlow})
        Me.mnuCalc.Image = My.Resources.Resources.Calculator
        Me.mnuCalc.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnuCalc.ImageTransparentColor = System.Drawing.Color.Fuchsia
        Me.mnuCalc.Name = "mnuCalc"
        Me.mnuCalc.Size = New System.Drawing.Size(216, 22)
        Me.mnuCalc.Text = "Ca&lculate"
        Me.mnuCalc.ToolTipText = "Calculate new data and add to current Working table"
        '
        'mnuCalcNew
        '
        Me.mnuCalcNew.Name = "mnuCalcNew"
        Me.mnuCalcNew.Size = New System.Drawing.Size(174, 22)
        Me.mnuCalcNew.Text = "&New Data"
        '
        'mnuCalcAggregate
        '
        Me.mnuCalcAggregate.Name = "mnuCalcAggregate"
        Me.mnuCalcAggregate.Size = New System.Drawing.Size(174, 22)
        Me.mnuCalcAggregate.Text = "&Aggregate"
        Me.mnuCalcAggregate.ToolTipText = "Aggregate existing data by totaling or averaging over specified period"
        '
        'mnuCalcDOSat
        '
        Me.mnuCalcDOSat.Name = "mnuCalcDOSat"
        Me.mnuCalcDOSat.Size = New System.Drawing.Size(174, 22)
        Me.mnuCalcDOSat.Text = "&DO Saturation"
        '
        'mnuCalcLoad
        '
        Me.mnuCalcLoad.Name = "mnuCalcLoad"
        Me.mnuCalcLoad.Size = New System.Drawing.Size(174, 22)
        Me.mnuCalcLoad.Text = "&Loads"
        Me.mnuCalcLoad.ToolTipText = "Calculate loads given concurrent concentrations and flow"
        '
        'mnuCalcTSI
        '
        Me.mnuCalcTSI.Name = "mnuCalcTSI"
        Me.mnuCalcTSI.Size = New System.Drawing.Size(174, 22)
        Me.mnuCalcTSI.Text = "&Trophic State Index"
        Me.mnuCalcTSI.ToolTipText = "Calculate TSI using from one to four variables"
        '
        'mnuCalcMetals
        '
        Me.mnuCalcMetals.Name = "mnuCalcMetals"
        Me.mnuCalcMetals.Size = New System.Drawing.Size(174, 22)
        Me.mnuCalcMetals.Text = "Dissolved &Metals"
        Me.mnuCalcMetals.Visible = False
        '
        'mnuCalcLowFlow
        '
        Me.mnuCalcLowFlow.Name = "mnuCalcLowFlow"
        Me.mnuCalcLowFlow.Size = New System.Drawing.Size(174, 22)
        Me.mnuCalcLowFlow.Text = "&Low Flow Series"
        '
        'ToolStripSeparator14
        '
        Me.ToolStripSeparator14.Name = "ToolStripSeparator14"
        Me.ToolStripSeparator14.Size = New System.Drawing.Size(213, 6)
        '
        'mnuEditValidate
        '
        Me.mnuEditValidate.Image = My.Resources.Resources.FormRun
        Me.mnuEditValidate.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnuEditValidate.ImageTransparentColor = System.Drawing.Color.Fuchsia
        Me.mnuEditValidate.Name = "mnuEditValidate"
        Me.mnuEditValidate.Size = New System.Drawing.Size(216, 22)
        Me.mnuEditValidate.Text = "&Validate All Records"
        Me.mnuEditValidate.ToolTipText = "Validate all records in the current browser;" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "this allows them to be" & _
            " transferred to the" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Master table"
        '
        'mnuEditTransfer
        '
        Me.mnuEditTransfer.Image = My.Resources.Resources.AddToFavorites
        Me.mnuEditTransfer.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnuEditTransfer.ImageTransparentColor = System.Drawing.Color.Fuchsia
        Me.mnuEditTransfer.Name = "mnuEditTransfer"
        Me.mnuEditTransfer.Size = New System.Drawing.Size(216, 22)
        Me.mnuEditTransfer.Text = "&Transfer to Master Table"
        Me.mnuEditTransfer.ToolTipText = "If all records in the current browser are validated," & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "this will assign a trac" & _
            "king ID and copy all records" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "to the current Master table"
        '
        'mnuSelect
        '
        Me.mnuSelect.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuSelectAll, Me.mnuSelectRanges, Me.mnuSelectAdvanced, Me.mnuSelectSQL, Me.mnuSelectSaved, Me.mnuSelectSep1, Me.mnuSelectDisplay})
        Me.mnuSelect.Name = "mnuSelect"
        Me.mnuSelect.Size = New System.Drawing.Size(50, 19)
        Me.mnuSelect.Text = "&Select"
        Me.mnuSelect.ToolTipText = "Select a subset of data"
        '
        'mnuSelectAll
        '
        Me.mnuSelectAll.Image = My.Resources.Resources.BtnSelectAll
        Me.mnuSelectAll.ImageTransparentColor = System.Drawing.Color.Silver
        Me.mnuSelectAll.Name = "mnuSelectAll"
        Me.mnuSelectAll.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.A), System.Windows.Forms.Keys)
        Me.mnuSelectAll.Size = New System.Drawing.Size(213, 22)
        Me.mnuSelectAll.Text = "&Use All Data"
        Me.mnuSelectAll.ToolTipText = "Select all records in current table"
        '
        'mnuSelectRanges
        '
        Me.mnuSelectRanges.Image = My.Resources.Resources.Btnrange2
        Me.mnuSelectRanges.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnuSelectRanges.Name = "mnuSelectRanges"
        Me.mnuSelectRanges.ShortcutKeyDisplayString = "Ctrl+S"
        Me.mnuSelectRanges.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.S), System.Windows.Forms.Keys)
        Me.mnuSelectRanges.Size = New System.Drawing.Size(213, 22)
        Me.mnuSelectRanges.Text = "Select Data &Ranges"
        Me.mnuSelectRanges.ToolTipText = "Select records using simplest form"
        '
        'mnuSelectAdvanced
        '
        Me.mnuSelectAdvanced.Image = My.Resources.Resources.Find
        Me.mnuSelectAdvanced.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnuSelectAdvanced.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.mnuSelectAdvanced.Name = "mnuSelectAdvanced"
        Me.mnuSelectAdvanced.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Q), System.Windows.Forms.Keys)
        Me.mnuSelectAdvanced.Size = New System.Drawing.Size(213, 22)
        Me.mnuSelectAdvanced.Text = "&Advanced Query"
        Me.mnuSelectAdvanced.ToolTipText = "Perform an advanced query"
        '
        'mnuSelectSQL
        '
        Me.mnuSelectSQL.Image = My.Resources.Resources.Relationships
        Me.mnuSelectSQL.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnuSelectSQL.ImageTransparentColor = System.Drawing.Color.Fuchsia
        Me.mnuSelectSQL.Name = "mnuSelectSQL"
        Me.mnuSelectSQL.Size = New System.Drawing.Size(213, 22)
        Me.mnuSelectSQL.Text = "&SQL Query"
        Me.mnuSelectSQL.ToolTipText = "Use most sophisticated method to select records"
        '
        'mnuSelectSaved
        '
        Me.mnuSelectSaved.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuSelectSavePrevious, Me.mnuSelectEdit, Me.mnuSelectDelete, Me.ToolStripSeparator13})
        Me.mnuSelectSaved.Image = My.Resources.Resources.Save
        Me.mnuSelectSaved.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnuSelectSaved.ImageTransparentColor = System.Drawing.Color.Fuchsia
        Me.mnuSelectSaved.Name = "mnuSelectSaved"
        Me.mnuSelectSaved.Size = New System.Drawing.Size(213, 22)
        Me.mnuSelectSaved.Text = "Saved &Queries"
        Me.mnuSelectSaved.ToolTipText = "Execute and manage saved queries"
        '
        'mnuSelectSavePrevious
        '
        Me.mnuSelectSavePrevious.Image = My.Resources.Resources.Save
        Me.mnuSelectSavePrevious.ImageTransparentColor = System.Drawing.Color.Fuchsia
        Me.mnuSelectSavePrevious.Name = "mnuSelectSavePrevious"
        Me.mnuSelectSavePrevious.Size = New System.Drawing.Size(155, 22)
        Me.mnuSelectSavePrevious.Text = "&Save Previous..."
        Me.mnuSelectSavePrevious.ToolTipText = "Save the previous query you performed to a file that can be easily recalled."
        '
        'mnuSelectEdit
        '
        Me.mnuSelectEdit.Image = My.Resources.Resources.EditTable
        Me.mnuSelectEdit.ImageTransparentColor = System.Drawing.Color.Fuchsia
        Me.mnuSelectEdit.Name = "mnuSelectEdit"
        Me.mnuSelectEdit.Size = New System.Drawing.Size(155, 22)
        Me.mnuSelectEdit.Text = "&Edit..."
        Me.mnuSelectEdit.ToolTipText = "Edit saved query with text editor"
        '
        'mnuSelectDelete
        '
        Me.mnuSelectDelete.Image = My.Resources.Resources.DeleteHS
        Me.mnuSelectDelete.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnuSelectDelete.ImageTransparentColor = System.Drawing.Color.Fuchsia
        Me.mnuSelectDelete.Name = "mnuSelectDelete"
        Me.mnuSelectDelete.Size = New System.Drawing.Size(155, 22)
        Me.mnuSelectDelete.Text = "&Delete..."
        '
        'ToolStripSeparator13
        '
        Me.ToolStripSeparator13.Name = "ToolStripSeparator13"
        Me.ToolStripSeparator13.Size = New System.Drawing.Size(152, 6)
        '
        'mnuSelectSep1
        '
        Me.mnuSelectSep1.Name = "mnuSelectSep1"
        Me.mnuSelectSep1.Size = New System.Drawing.Size(210, 6)
        '
        'mnuSelectDisplay
        '
        Me.mnuSelectDisplay.Image = My.Resources.Resources.FullScreenHS
        Me.mnuSelectDisplay.ImageTransparentColor = System.Drawing.Color.Fuchsia
        Me.mnuSelectDisplay.Name = "mnuSelectDisplay"
        Me.mnuSelectDisplay.Size = New System.Drawing.Size(213, 22)
        Me.mnuSelectDisplay.Text = "&Display Selected Data"
        Me.mnuSelectDisplay.ToolTipText = "Display previously selected records in browser form"
        '
        'mnuOutput
        '
        Me.mnuOutput.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuReport, Me.mnuGraph, Me.ToolStripMenuItem5, Me.mnuOutputExport, Me.mnuOutputSave})
        Me.mnuOutput.Name = "mnuOutput"
        Me.mnuOutput.Size = New System.Drawing.Size(57, 19)
        Me.mnuOutput.Text = "&Output"
        Me.mnuOutput.ToolTipText = "Output selected data to report, graphs, or files"
        '
        'mnuReport
        '
        Me.mnuReport.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuRptSummarize, Me.mnuRptSort, Me.mnuRptScreen, Me.ToolStripSeparator12, Me.mnuRptSendTo})
        Me.mnuReport.Image = My.Resources.Resources.NewReport
        Me.mnuReport.ImageTransparentColor = System.Drawing.Color.Fuchsia
        Me.mnuReport.Name = "mnuReport"
        Me.mnuReport.Size = New System.Drawing.Size(142, 22)
        Me.mnuReport.Text = "&Reports"
        Me.mnuReport.ToolTipText = "Display one of several standard reports"
        '
        'mnuRptSummarize
        '
        Me.mnuRptSummarize.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuRptStaPCode, Me.mnuRptPCodeSta, Me.mnuRptCCodePCodeSta, Me.ToolStripSeparator1, Me.mnuRptSta, Me.mnuRptPCode, Me.mnuRptCCodeRCode, Me.ToolStripSeparator16, Me.mnuRptStats, Me.mnuRptCompStats})
        Me.mnuRptSummarize.Name = "mnuRptSummarize"
        Me.mnuRptSummarize.Size = New System.Drawing.Size(181, 22)
        Me.mnuRptSummarize.Text = "&Summarize by"
        '
        'mnuRptStaPCode
        '
        Me.mnuRptStaPCode.Name = "mnuRptStaPCode"
        Me.mnuRptStaPCode.Size = New System.Drawing.Size(204, 22)
        Me.mnuRptStaPCode.Text = "S&tation && Parameter"
        Me.mnuRptStaPCode.ToolTipText = "Prepare report summarizing data by station ID and parameter code"
        '
        'mnuRptPCodeSta
        '
        Me.mnuRptPCodeSta.Name = "mnuRptPCodeSta"
        Me.mnuRptPCodeSta.Size = New System.Drawing.Size(204, 22)
        Me.mnuRptPCodeSta.Text = "P&arameter && Station"
        Me.mnuRptPCodeSta.ToolTipText = "Prepare report summarizing data by parameter code and station ID"
        '
        'mnuRptCCodePCodeSta
        '
        Me.mnuRptCCodePCodeSta.Name = "mnuRptCCodePCodeSta"
        Me.mnuRptCCodePCodeSta.Size = New System.Drawing.Size(204, 22)
        Me.mnuRptCCodePCodeSta.Text = "&CCode, PCode && Station"
        Me.mnuRptCCodePCodeSta.ToolTipText = "Prepare report summarizing data by composing code, parameter code and station ID"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(201, 6)
        '
        'mnuRptSta
        '
        Me.mnuRptSta.Name = "mnuRptSta"
        Me.mnuRptSta.Size = New System.Drawing.Size(204, 22)
        Me.mnuRptSta.Text = "&Station"
        Me.mnuRptSta.ToolTipText = "Prepare report summarizing data by station ID"
        '
        'mnuRptPCode
        '
        Me.mnuRptPCode.Name = "mnuRptPCode"
        Me.mnuRptPCode.Size = New System.Drawing.Size(204, 22)
        Me.mnuRptPCode.Text = "&Parameter"
        Me.mnuRptPCode.ToolTipText = "Prepare report summarizing data by parameter code"
        '
        'mnuRptCCodeRCode
        '
        Me.mnuRptCCodeRCode.Name = "mnuRptCCodeRCode"
        Me.mnuRptCCodeRCode.Size = New System.Drawing.Size(204, 22)
        Me.mnuRptCCodeRCode.Text = "CCode && &RCode"
        Me.mnuRptCCodeRCode.ToolTipText = "Prepare report summarizing data by compositing code and result code"
        '
        'ToolStripSeparator16
        '
        Me.ToolStripSeparator16.Name = "ToolStripSeparator16"
        Me.ToolStripSeparator16.Size = New System.Drawing.Size(201, 6)
        '
        'mnuRptStats
        '
        Me.mnuRptStats.Name = "mnuRptStats"
        Me.mnuRptStats.Size = New System.Drawing.Size(204, 22)
        Me.mnuRptStats.Text = "Param&eter Statistics"
        Me.mnuRptStats.ToolTipText = "Prepare report summarizing data statistics by branch ID, station ID, parameter co" & _
        "de, etc."
        '
        'mnuRptCompStats
        '
        Me.mnuRptCompStats.Name = "mnuRptCompStats"
        Me.mnuRptCompStats.Size = New System.Drawing.Size(204, 22)
        Me.mnuRptCompStats.Text = "C&omparative Statistics"
        Me.mnuRptCompStats.ToolTipText = "Prepare report comparing statistics from two datasets"
        '
        'mnuRptSort
        '
        Me.mnuRptSort.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuRptSortSta, Me.mnuRptSortPCode, Me.mnuRptSortCCode, Me.mnuRptSortDate, Me.mnuRptSortHeading})
        Me.mnuRptSort.Name = "mnuRptSort"
        Me.mnuRptSort.Size = New System.Drawing.Size(181, 22)
        Me.mnuRptSort.Text = "S&ort by"
        '
        'mnuRptSortSta
        '
        Me.mnuRptSortSta.Name = "mnuRptSortSta"
        Me.mnuRptSortSta.Size = New System.Drawing.Size(129, 22)
        Me.mnuRptSortSta.Text = "&Station"
        Me.mnuRptSortSta.ToolTipText = "Prepare report listing all data sorted by station ID"
        '
        'mnuRptSortPCode
        '
        Me.mnuRptSortPCode.Name = "mnuRptSortPCode"
        Me.mnuRptSortPCode.Size = New System.Drawing.Size(129, 22)
        Me.mnuRptSortPCode.Text = "&Parameter"
        Me.mnuRptSortPCode.ToolTipText = "Prepare report listing all data sorted by parameter code"
        '
        'mnuRptSortCCode
        '
        Me.mnuRptSortCCode.Name = "mnuRptSortCCode"
        Me.mnuRptSortCCode.Size = New System.Drawing.Size(129, 22)
        Me.mnuRptSortCCode.Text = "&CCode"
        Me.mnuRptSortCCode.ToolTipText = "Prepare report listing all data sorted by compositing code"
        '
        'mnuRptSortDate
        '
        Me.mnuRptSortDate.Name = "mnuRptSortDate"
        Me.mnuRptSortDate.Size = New System.Drawing.Size(129, 22)
        Me.mnuRptSortDate.Text = "&Date-Time"
        Me.mnuRptSortDate.ToolTipText = "Prepare a cross-tab report listing all data sorted by date-time"
        '
        'mnuRptSortHeading
        '
        Me.mnuRptSortHeading.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuRpt, Me.ToolStripMenuItem6})
        Me.mnuRptSortHeading.Name = "mnuRptSortHeading"
        Me.mnuRptSortHeading.Size = New System.Drawing.Size(129, 22)
        Me.mnuRptSortHeading.Text = "&Heading"
        Me.mnuRptSortHeading.Visible = False
        '
        'mnuRpt
        '
        Me.mnuRpt.Name = "mnuRpt"
        Me.mnuRpt.Size = New System.Drawing.Size(198, 22)
        Me.mnuRpt.Text = "&Specify Sort Headings..."
        '
        'ToolStripMenuItem6
        '
        Me.ToolStripMenuItem6.Name = "ToolStripMenuItem6"
        Me.ToolStripMenuItem6.Size = New System.Drawing.Size(195, 6)
        '
        'mnuRptScreen
        '
        Me.mnuRptScreen.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuRptScreenLab, Me.mnuRptScreenCrit})
        Me.mnuRptScreen.Name = "mnuRptScreen"
        Me.mnuRptScreen.Size = New System.Drawing.Size(181, 22)
        Me.mnuRptScreen.Text = "S&creen by"
        '
        'mnuRptScreenLab
        '
        Me.mnuRptScreenLab.Name = "mnuRptScreenLab"
        Me.mnuRptScreenLab.Size = New System.Drawing.Size(187, 22)
        Me.mnuRptScreenLab.Text = "&Lab Test Limits"
        '
        'mnuRptScreenCrit
        '
        Me.mnuRptScreenCrit.Name = "mnuRptScreenCrit"
        Me.mnuRptScreenCrit.Size = New System.Drawing.Size(187, 22)
        Me.mnuRptScreenCrit.Text = "&Water Quality Criteria"
        '
        'ToolStripSeparator12
        '
        Me.ToolStripSeparator12.Name = "ToolStripSeparator12"
        Me.ToolStripSeparator12.Size = New System.Drawing.Size(178, 6)
        Me.ToolStripSeparator12.Visible = False
        '
        'mnuRptSendTo
        '
        Me.mnuRptSendTo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.mnuRptSendTo.Items.AddRange(New Object() {"Send to Screen", "Send to Printer", "Send to Print Preview"})
        Me.mnuRptSendTo.Name = "mnuRptSendTo"
        Me.mnuRptSendTo.Size = New System.Drawing.Size(121, 23)
        Me.mnuRptSendTo.Visible = False
        '
        'mnuGraph
        '
        Me.mnuGraph.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuGraphTS, Me.ToolStripMenuItem9, Me.mnuGraphLong, Me.mnuGraphDepth, Me.mnuGraphWidth, Me.ToolStripMenuItem10, Me.mnuGraphFreq, Me.mnuGraphProb, Me.mnuGraphScatter, Me.mnuGraphFlowDuration})
        Me.mnuGraph.Image = My.Resources.Resources.Graph
        Me.mnuGraph.ImageTransparentColor = System.Drawing.Color.Fuchsia
        Me.mnuGraph.Name = "mnuGraph"
        Me.mnuGraph.Size = New System.Drawing.Size(142, 22)
        Me.mnuGraph.Text = "&Graphs"
        Me.mnuGraph.ToolTipText = "Display one of several standard graphs"
        '
        'mnuGraphTS
        '
        Me.mnuGraphTS.Name = "mnuGraphTS"
        Me.mnuGraphTS.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.T), System.Windows.Forms.Keys)
        Me.mnuGraphTS.Size = New System.Drawing.Size(188, 22)
        Me.mnuGraphTS.Text = "&Time Series"
        Me.mnuGraphTS.ToolTipText = "Display time series graph"
        '
        'ToolStripMenuItem9
        '
        Me.ToolStripMenuItem9.Name = "ToolStripMenuItem9"
        Me.ToolStripMenuItem9.Size = New System.Drawing.Size(185, 6)
        '
        'mnuGraphLong
        '
        Me.mnuGraphLong.Name = "mnuGraphLong"
        Me.mnuGraphLong.Size = New System.Drawing.Size(188, 22)
        Me.mnuGraphLong.Text = "&Longitudinal Profile"
        Me.mnuGraphLong.ToolTipText = "Display longitudinal profile graph"
        '
        'mnuGraphDepth
        '
        Me.mnuGraphDepth.Name = "mnuGraphDepth"
        Me.mnuGraphDepth.Size = New System.Drawing.Size(188, 22)
        Me.mnuGraphDepth.Text = "&Depth Profile"
        Me.mnuGraphDepth.ToolTipText = "Display depth profile graph"
        '
        'mnuGraphWidth
        '
        Me.mnuGraphWidth.Name = "mnuGraphWidth"
        Me.mnuGraphWidth.Size = New System.Drawing.Size(188, 22)
        Me.mnuGraphWidth.Text = "&Width Profile"
        Me.mnuGraphWidth.ToolTipText = "Display width profile graph"
        '
        'ToolStripMenuItem10
        '
        Me.ToolStripMenuItem10.Name = "ToolStripMenuItem10"
        Me.ToolStripMenuItem10.Size = New System.Drawing.Size(185, 6)
        '
        'mnuGraphFreq
        '
        Me.mnuGraphFreq.Name = "mnuGraphFreq"
        Me.mnuGraphFreq.Size = New System.Drawing.Size(188, 22)
        Me.mnuGraphFreq.Text = "&Frequency Histogram"
        Me.mnuGraphFreq.ToolTipText = "Display frequency histogram graph"
        '
        'mnuGraphProb
        '
        Me.mnuGraphProb.Name = "mnuGraphProb"
        Me.mnuGraphProb.Size = New System.Drawing.Size(188, 22)
        Me.mnuGraphProb.Text = "&Probability Plot"
        Me.mnuGraphProb.ToolTipText = "Display cumulative probability graph"
        '
        'mnuGraphScatter
        '
        Me.mnuGraphScatter.Name = "mnuGraphScatter"
        Me.mnuGraphScatter.Size = New System.Drawing.Size(188, 22)
        Me.mnuGraphScatter.Text = "&Scatter Plot"
        Me.mnuGraphScatter.ToolTipText = "Display scatter plot graph"
        '
        'mnuGraphFlowDuration
        '
        Me.mnuGraphFlowDuration.Name = "mnuGraphFlowDuration"
        Me.mnuGraphFlowDuration.Size = New System.Drawing.Size(188, 22)
        Me.mnuGraphFlowDuration.Text = "L&oad-Duration"
        Me.mnuGraphFlowDuration.ToolTipText = "Display load- or flow-duration graph"
        '
        'ToolStripMenuItem5
        '
        Me.ToolStripMenuItem5.Name = "ToolStripMenuItem5"
        Me.ToolStripMenuItem5.Size = New System.Drawing.Size(139, 6)
        '
        'mnuOutputExport
        '
        Me.mnuOutputExport.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuExportFile, Me.mnuExportMultFiles, Me.mnuExportLSPC})
        Me.mnuOutputExport.Image = My.Resources.Resources.DoubleRightArrow
        Me.mnuOutputExport.ImageTransparentColor = System.Drawing.Color.Fuchsia
        Me.mnuOutputExport.Name = "mnuOutputExport"
        Me.mnuOutputExport.Size = New System.Drawing.Size(142, 22)
        Me.mnuOutputExport.Text = "&Export"
        Me.mnuOutputExport.ToolTipText = "Export selected data to file" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "or database"
        '
        'mnuExportFile
        '
        Me.mnuExportFile.Image = My.Resources.Resources.NewDocument
        Me.mnuExportFile.ImageTransparentColor = System.Drawing.Color.Fuchsia
        Me.mnuExportFile.Name = "mnuExportFile"
        Me.mnuExportFile.Size = New System.Drawing.Size(180, 22)
        Me.mnuExportFile.Text = "&Data File..."
        Me.mnuExportFile.ToolTipText = "Export to text, spreadsheet, or database file"
        '
        'mnuExportMultFiles
        '
        Me.mnuExportMultFiles.Image = My.Resources.Resources.CascadeWindowsHS
        Me.mnuExportMultFiles.Name = "mnuExportMultFiles"
        Me.mnuExportMultFiles.Size = New System.Drawing.Size(180, 22)
        Me.mnuExportMultFiles.Text = "&Multiple Files..."
        Me.mnuExportMultFiles.ToolTipText = "Export to multiple text or database files (one file per station and pcode) suita" & _
        "ble for linking to WASP and other models"
        '
        'mnuExportLSPC
        '
        Me.mnuExportLSPC.Image = My.Resources.Resources.Table
        Me.mnuExportLSPC.ImageTransparentColor = System.Drawing.Color.Fuchsia
        Me.mnuExportLSPC.Name = "mnuExportLSPC"
        Me.mnuExportLSPC.Size = New System.Drawing.Size(180, 22)
        Me.mnuExportLSPC.Text = "&LSPC Point Source..."
        Me.mnuExportLSPC.ToolTipText = "Export to LSPC database"
        '
        'mnuOutputSave
        '
        Me.mnuOutputSave.Image = My.Resources.Resources.Save
        Me.mnuOutputSave.ImageTransparentColor = System.Drawing.Color.Fuchsia
        Me.mnuOutputSave.Name = "mnuOutputSave"
        Me.mnuOutputSave.Size = New System.Drawing.Size(142, 22)
        Me.mnuOutputSave.Text = "&Save to Table"
        Me.mnuOutputSave.ToolTipText = "Save selected data to new table " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "or append to an existing" & _
            " table"
        '
        'mnuHelp
        '
        Me.mnuHelp.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuHelpContents, Me.mnuHelpWhatsThis, Me.ToolStripMenuItem7, Me.mnuHelpWeb, Me.mnuHelpTechSupport, Me.ToolStripMenuItem8, Me.mnuHelpVersion, Me.mnuHelpUpdates, Me.mnuHelpAbout})
        Me.mnuHelp.Name = "mnuHelp"
        Me.mnuHelp.Size = New System.Drawing.Size(44, 19)
        Me.mnuHelp.Text = "&Help"
        Me.mnuHelp.ToolTipText = "Display helpful information"
        '
        'mnuHelpContents
        '
        Me.mnuHelpContents.Image = My.Resources.Resources.Help
        Me.mnuHelpContents.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnuHelpContents.ImageTransparentColor = System.Drawing.Color.Fuchsia
        Me.mnuHelpContents.Name = "mnuHelpContents"
        Me.mnuHelpContents.Size = New System.Drawing.Size(177, 22)
        Me.mnuHelpContents.Text = "&Contents && Index"
        Me.mnuHelpContents.ToolTipText = "Show help manual"
        '
        'mnuHelpWhatsThis
        '
        Me.mnuHelpWhatsThis.Image = My.Resources.Resources.QuickInfo
        Me.mnuHelpWhatsThis.ImageTransparentColor = System.Drawing.Color.Fuchsia
        Me.mnuHelpWhatsThis.Name = "mnuHelpWhatsThis"
        Me.mnuHelpWhatsThis.ShortcutKeys = System.Windows.Forms.Keys.F1
        Me.mnuHelpWhatsThis.Size = New System.Drawing.Size(177, 22)
        Me.mnuHelpWhatsThis.Text = "What's &This?"
        Me.mnuHelpWhatsThis.ToolTipText = "Display What's This? help"
        '
        'ToolStripMenuItem7
        '
        Me.ToolStripMenuItem7.Name = "ToolStripMenuItem7"
        Me.ToolStripMenuItem7.Size = New System.Drawing.Size(174, 6)
        '
        'mnuHelpWeb
        '
        Me.mnuHelpWeb.Image = My.Resources.Resources.Home
        Me.mnuHelpWeb.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnuHelpWeb.ImageTransparentColor = System.Drawing.Color.Fuchsia
        Me.mnuHelpWeb.Name = "mnuHelpWeb"
        Me.mnuHelpWeb.Size = New System.Drawing.Size(177, 22)
        Me.mnuHelpWeb.Text = "&WRDB Web Site"
        Me.mnuHelpWeb.ToolTipText = "Open Internet browser to WRDB web site"
        '
        'mnuHelpTechSupport
        '
        Me.mnuHelpTechSupport.Image = My.Resources.Resources.Send
        Me.mnuHelpTechSupport.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnuHelpTechSupport.ImageTransparentColor = System.Drawing.Color.Fuchsia
        Me.mnuHelpTechSupport.Name = "mnuHelpTechSupport"
        Me.mnuHelpTechSupport.Size = New System.Drawing.Size(177, 22)
        Me.mnuHelpTechSupport.Text = "Technical &Support..."
        Me.mnuHelpTechSupport.ToolTipText = "Information about technical support"
        '
        'ToolStripMenuItem8
        '
        Me.ToolStripMenuItem8.Name = "ToolStripMenuItem8"
        Me.ToolStripMenuItem8.Size = New System.Drawing.Size(174, 6)
        '
        'mnuHelpVersion
        '
        Me.mnuHelpVersion.Image = My.Resources.Resources.Options
        Me.mnuHelpVersion.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnuHelpVersion.ImageTransparentColor = System.Drawing.Color.Fuchsia
        Me.mnuHelpVersion.Name = "mnuHelpVersion"
        Me.mnuHelpVersion.Size = New System.Drawing.Size(177, 22)
        Me.mnuHelpVersion.Text = "&Version History..."
        Me.mnuHelpVersion.ToolTipText = "Display text file detailing version history"
        '
        'mnuHelpUpdates
        '
        Me.mnuHelpUpdates.Image = My.Resources.Resources.CheckGrammarHS
        Me.mnuHelpUpdates.Name = "mnuHelpUpdates"
        Me.mnuHelpUpdates.Size = New System.Drawing.Size(177, 22)
        Me.mnuHelpUpdates.Text = "Check for &Updates"
        Me.mnuHelpUpdates.ToolTipText = "Check WRDB web site for new versions of program of data provider libraries"
        '
        'mnuHelpAbout
        '
        Me.mnuHelpAbout.Image = My.Resources.Resources.WRDB
        Me.mnuHelpAbout.Name = "mnuHelpAbout"
        Me.mnuHelpAbout.Size = New System.Drawing.Size(177, 22)
        Me.mnuHelpAbout.Text = "&About WRDB"
        Me.mnuHelpAbout.ToolTipText = "Display information about WRDB"
        '
        'tbMain
        '
        Me.HelpProvider1.SetHelpString(Me.tbMain, "This is the main toolbar containing one-click access to frequently used commands " & _
        "contained in the main menu. Hover your mouse over each item to show a tooltip.")
        Me.tbMain.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tbSelectAll, Me.tbSelectRng, Me.tbSelectAdv, Me.tbSelectSQL, Me.tbSavedSQL, Me.tbSelectShow, Me.ToolStripSeparator3, Me.tbRptSP, Me.tbRptS, Me.tbRptP, Me.ToolStripSeparator4, Me.tbGraphTS, Me.tbGraphScatter, Me.tbGIS, Me.ToolStripSeparator5, Me.tbImportFile, Me.tbImportPaste, Me.tbDeleteSelected, Me.tbExport, Me.tbSave, Me.ToolStripButton15, Me.tbWhatsThis, Me.tbHelp})
        Me.tbMain.Location = New System.Drawing.Point(0, 23)
        Me.tbMain.Name = "tbMain"
        Me.HelpProvider1.SetShowHelp(Me.tbMain, True)
        Me.tbMain.Size = New System.Drawing.Size(564, 25)
        Me.tbMain.TabIndex = 1
        Me.tbMain.Text = "ToolStrip1"
        '
        'tbSelectAll
        '
        Me.tbSelectAll.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbSelectAll.Image = My.Resources.Resources.BtnSelectAll
        Me.tbSelectAll.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tbSelectAll.ImageTransparentColor = System.Drawing.Color.Silver
        Me.tbSelectAll.Name = "tbSelectAll"
        Me.tbSelectAll.Size = New System.Drawing.Size(23, 22)
        Me.tbSelectAll.Text = "ToolStripButton5"
        Me.tbSelectAll.ToolTipText = "Select all data from" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "the current browser"
        '
        'tbSelectRng
        '
        Me.tbSelectRng.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbSelectRng.Image = My.Resources.Resources.Btnrange2
        Me.tbSelectRng.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tbSelectRng.ImageTransparentColor = System.Drawing.Color.Silver
        Me.tbSelectRng.Name = "tbSelectRng"
        Me.tbSelectRng.Size = New System.Drawing.Size(23, 22)
        Me.tbSelectRng.Text = "ToolStripButton1"
        Me.tbSelectRng.ToolTipText = "Select data from the current browser by " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "specifying data range" & _
            "s using simple form"
        '
        'tbSelectAdv
        '
        Me.tbSelectAdv.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbSelectAdv.Image = My.Resources.Resources.Find
        Me.tbSelectAdv.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tbSelectAdv.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbSelectAdv.Name = "tbSelectAdv"
        Me.tbSelectAdv.Size = New System.Drawing.Size(23, 22)
        Me.tbSelectAdv.Text = "ToolStripButton6"
        Me.tbSelectAdv.ToolTipText = "Select data from the current browser using" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "a more powerful ad" & _
            "vanced selection form"
        '
        'tbSelectSQL
        '
        Me.tbSelectSQL.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbSelectSQL.Image = My.Resources.Resources.Relationships
        Me.tbSelectSQL.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tbSelectSQL.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbSelectSQL.Name = "tbSelectSQL"
        Me.tbSelectSQL.Size = New System.Drawing.Size(23, 22)
        Me.tbSelectSQL.Text = "ToolStripButton7"
        Me.tbSelectSQL.ToolTipText = "Select data from the current browser using" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "an advanced SQL query f" & _
            "orm which lets you" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "query from any associated field"
        '
        'tbSavedSQL
        '
        Me.tbSavedSQL.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.tbSavedSQL.DropDownWidth = 150
        Me.tbSavedSQL.Name = "tbSavedSQL"
        Me.tbSavedSQL.Size = New System.Drawing.Size(75, 25)
        Me.tbSavedSQL.ToolTipText = "Select and execute one of " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "your previously saved qu" & _
            "eries"
        '
        'tbSelectShow
        '
        Me.tbSelectShow.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbSelectShow.Image = CType(resources.GetObject("tbSelectShow.Image"), System.Drawing.Image)
        Me.tbSelectShow.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tbSelectShow.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbSelectShow.Name = "tbSelectShow"
        Me.tbSelectShow.Size = New System.Drawing.Size(23, 22)
        Me.tbSelectShow.Text = "ToolStripButton1"
        Me.tbSelectShow.ToolTipText = "Display previously selected records in browser form"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(6, 25)
        '
        'tbRptSP
        '
        Me.tbRptSP.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbRptSP.Image = My.Resources.Resources.BtnRptSP
        Me.tbRptSP.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tbRptSP.ImageTransparentColor = System.Drawing.Color.Silver
        Me.tbRptSP.Name = "tbRptSP"
        Me.tbRptSP.Size = New System.Drawing.Size(23, 22)
        Me.tbRptSP.Text = "ToolStripButton8"
        Me.tbRptSP.ToolTipText = "Prepare a stations-pcode report"
        '
        'tbRptS
        '
        Me.tbRptS.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbRptS.Image = My.Resources.Resources.BtnRptS
        Me.tbRptS.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tbRptS.ImageTransparentColor = System.Drawing.Color.Silver
        Me.tbRptS.Name = "tbRptS"
        Me.tbRptS.Size = New System.Drawing.Size(23, 22)
        Me.tbRptS.Text = "ToolStripButton9"
        Me.tbRptS.ToolTipText = "Prepare a stations report"
        '
        'tbRptP
        '
        Me.tbRptP.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbRptP.Image = My.Resources.Resources.BtnRptP
        Me.tbRptP.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tbRptP.ImageTransparentColor = System.Drawing.Color.Silver
        Me.tbRptP.Name = "tbRptP"
        Me.tbRptP.Size = New System.Drawing.Size(23, 22)
        Me.tbRptP.Text = "ToolStripButton10"
        Me.tbRptP.ToolTipText = "Prepare a pcode report"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(6, 25)
        '
        'tbGraphTS
        '
        Me.tbGraphTS.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbGraphTS.Image = My.Resources.Resources.Btngraph2
        Me.tbGraphTS.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tbGraphTS.ImageTransparentColor = System.Drawing.Color.Silver
        Me.tbGraphTS.Name = "tbGraphTS"
        Me.tbGraphTS.Size = New System.Drawing.Size(23, 22)
        Me.tbGraphTS.Text = "ToolStripButton11"
        Me.tbGraphTS.ToolTipText = "Display a time series graph"
        '
        'tbGraphScatter
        '
        Me.tbGraphScatter.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbGraphScatter.Image = My.Resources.Resources.Btngrap22
        Me.tbGraphScatter.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tbGraphScatter.ImageTransparentColor = System.Drawing.Color.Silver
        Me.tbGraphScatter.Name = "tbGraphScatter"
        Me.tbGraphScatter.Size = New System.Drawing.Size(23, 22)
        Me.tbGraphScatter.Text = "ToolStripButton12"
        Me.tbGraphScatter.ToolTipText = "Display a scatter graph"
        '
        'tbGIS
        '
        Me.tbGIS.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbGIS.Image = My.Resources.Resources.SearchWebHS
        Me.tbGIS.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbGIS.Name = "tbGIS"
        Me.tbGIS.Size = New System.Drawing.Size(23, 22)
        Me.tbGIS.Text = "ToolStripButton1"
        Me.tbGIS.ToolTipText = "Display summary data in GIS map"
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(6, 25)
        '
        'tbImportFile
        '
        Me.tbImportFile.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbImportFile.Image = My.Resources.Resources.ImportXML
        Me.tbImportFile.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tbImportFile.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbImportFile.Name = "tbImportFile"
        Me.tbImportFile.Size = New System.Drawing.Size(23, 22)
        Me.tbImportFile.Text = "ToolStripButton1"
        Me.tbImportFile.ToolTipText = "Import data from a variety" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "of text, spreadsheet, and" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "database f" & _
            "ile formats"
        '
        'tbImportPaste
        '
        Me.tbImportPaste.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbImportPaste.Image = My.Resources.Resources.Paste
        Me.tbImportPaste.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbImportPaste.Name = "tbImportPaste"
        Me.tbImportPaste.Size = New System.Drawing.Size(23, 22)
        Me.tbImportPaste.Text = "ToolStripButton1"
        Me.tbImportPaste.ToolTipText = "Import tabular text data from clipboard"
        '
        'tbDeleteSelected
        '
        Me.tbDeleteSelected.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbDeleteSelected.Image = My.Resources.Resources.DeleteTable
        Me.tbDeleteSelected.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tbDeleteSelected.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbDeleteSelected.Name = "tbDeleteSelected"
        Me.tbDeleteSelected.Size = New System.Drawing.Size(23, 22)
        Me.tbDeleteSelected.Text = "ToolStripButton13"
        Me.tbDeleteSelected.ToolTipText = "Delete records in current Working table" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "(you will p" & _
            "rompted to specify criteria)"
        '
        'tbExport
        '
        Me.tbExport.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbExport.Image = My.Resources.Resources.DoubleRightArrow
        Me.tbExport.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tbExport.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbExport.Name = "tbExport"
        Me.tbExport.Size = New System.Drawing.Size(23, 22)
        Me.tbExport.Text = "ToolStripButton1"
        Me.tbExport.ToolTipText = "Export selected data to text file" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "or Excel spreadsheet"
        '
        'tbSave
        '
        Me.tbSave.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbSave.Image = My.Resources.Resources.Save
        Me.tbSave.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tbSave.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbSave.Name = "tbSave"
        Me.tbSave.Size = New System.Drawing.Size(23, 22)
        Me.tbSave.Text = "ToolStripButton14"
        Me.tbSave.ToolTipText = "Save selected data to new table " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "or append to an existing" & _
            " table"
        '
        'ToolStripButton15
        '
        Me.ToolStripButton15.Name = "ToolStripButton15"
        Me.ToolStripButton15.Size = New System.Drawing.Size(6, 25)
        '
        'tbWhatsThis
        '
        Me.tbWhatsThis.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbWhatsThis.Image = My.Resources.Resources.QuickInfo
        Me.tbWhatsThis.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbWhatsThis.Name = "tbWhatsThis"
        Me.tbWhatsThis.Size = New System.Drawing.Size(23, 22)
        Me.tbWhatsThis.Text = "What's This?"
        Me.tbWhatsThis.ToolTipText = "What's This? Help is displayed by clicking on form."
        '
        'tbHelp
        '
        Me.tbHelp.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbHelp.Image = My.Resources.Resources.Help
        Me.tbHelp.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tbHelp.ImageTransparentColor = System.Drawing.Color.Fuchsia
        Me.tbHelp.Name = "tbHelp"
        Me.tbHelp.Size = New System.Drawing.Size(23, 22)
        Me.tbHelp.Text = "ToolStripButton18"
        Me.tbHelp.ToolTipText = "Display help"
        '
        'btnHelp
        '
        Me.btnHelp.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnHelp.BackColor = System.Drawing.Color.Transparent
        Me.HelpProvider1.SetHelpString(Me.btnHelp, "Click this button to display context-sensitive help from the online user's guide")
        Me.btnHelp.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnHelp.ImageIndex = 2
        Me.btnHelp.ImageList = Me.ImageList1
        Me.btnHelp.Location = New System.Drawing.Point(3, 197)
        Me.btnHelp.Name = "btnHelp"
        Me.HelpProvider1.SetShowHelp(Me.btnHelp, True)
        Me.btnHelp.Size = New System.Drawing.Size(75, 24)
        Me.btnHelp.TabIndex = 2
        Me.btnHelp.Text = "Help"
        Me.btnHelp.UseVisualStyleBackColor = True
        '
        'btnOptions
        '
        Me.btnOptions.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnOptions.BackColor = System.Drawing.Color.Transparent
        Me.HelpProvider1.SetHelpString(Me.btnOptions, "Diplay options menu")
        Me.btnOptions.Image = My.Resources.Resources.OptionsHS
        Me.btnOptions.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnOptions.Location = New System.Drawing.Point(84, 197)
        Me.btnOptions.Name = "btnOptions"
        Me.HelpProvider1.SetShowHelp(Me.btnOptions, True)
        Me.btnOptions.Size = New System.Drawing.Size(75, 24)
        Me.btnOptions.TabIndex = 3
        Me.btnOptions.Text = "Options"
        Me.btnOptions.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnOptions.UseVisualStyleBackColor = True
        '
        'btnApply
        '
        Me.btnApply.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnApply.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.HelpProvider1.SetHelpString(Me.btnApply, "This will apply your edits and update the Working table in the Project's database" & _
                ".")
        Me.btnApply.Image = My.Resources.Resources.saveHS
        Me.btnApply.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnApply.Location = New System.Drawing.Point(405, 197)
        Me.btnApply.Name = "btnApply"
        Me.HelpProvider1.SetShowHelp(Me.btnApply, True)
        Me.btnApply.Size = New System.Drawing.Size(75, 24)
        Me.btnApply.TabIndex = 7
        Me.btnApply.Text = "      &Apply"
        Me.btnApply.UseVisualStyleBackColor = True
        Me.btnApply.Visible = False
        '
        'btnJournal
        '
        Me.btnJournal.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.HelpProvider1.SetHelpString(Me.btnJournal, resources.GetString("btnJournal.HelpString"))
        Me.btnJournal.Image = My.Resources.Resources._126_Edit_16x16_72
        Me.btnJournal.Location = New System.Drawing.Point(375, 197)
        Me.btnJournal.Name = "btnJournal"
        Me.HelpProvider1.SetShowHelp(Me.btnJournal, True)
        Me.btnJournal.Size = New System.Drawing.Size(24, 24)
        Me.btnJournal.TabIndex = 6
        Me.ToolTip1.SetToolTip(Me.btnJournal, "Add description for Journal")
        Me.btnJournal.UseVisualStyleBackColor = True
        Me.btnJournal.Visible = False
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 7
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.Controls.Add(Me.dgBrowser, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.txtSQLString, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.btnClose, 6, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.btnHelp, 0, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.btnOptions, 1, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.cboNumRecords, 2, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.btnApply, 5, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.btnJournal, 4, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.lblFiltered, 3, 3)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 48)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 4
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(564, 224)
        Me.TableLayoutPanel1.TabIndex = 2
        '
        'lblFiltered
        '
        Me.lblFiltered.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblFiltered.AutoEllipsis = True
        Me.lblFiltered.Location = New System.Drawing.Point(319, 202)
        Me.lblFiltered.Name = "lblFiltered"
        Me.lblFiltered.Size = New System.Drawing.Size(50, 13)
        Me.lblFiltered.TabIndex = 5
        Me.lblFiltered.Text = "(Filtered)"
        Me.lblFiltered.Visible = False
        '
        'mnuOptions
        '
        Me.mnuOptions.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuOptionsEdit, Me.mnuOptionsDropdowns, Me.mnuOptionsAppend, Me.mnuOptionsDelete, Me.ToolStripSeparator2, Me.mnuOptionsFind, Me.mnuOptionsFilter, Me.mnuOptionsSort, Me.ToolStripSeparator8, Me.mnuOptionsCopy, Me.mnuOptionsPaste, Me.ToolStripSeparator10, Me.mnuOptionsRefresh, Me.mnuOptionsShowAll, Me.ToolStripSeparator17, Me.mnuOptionsInfo, Me.mnuOptionsCount})
        Me.mnuOptions.Name = "mnuOptions"
        Me.mnuOptions.Size = New System.Drawing.Size(257, 314)
        '
        'mnuOptionsEdit
        '
        Me.mnuOptionsEdit.Image = My.Resources.Resources.EditTableHS
        Me.mnuOptionsEdit.Name = "mnuOptionsEdit"
        Me.mnuOptionsEdit.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.E), System.Windows.Forms.Keys)
        Me.mnuOptionsEdit.Size = New System.Drawing.Size(256, 22)
        Me.mnuOptionsEdit.Text = "&Edit in Grid"
        Me.mnuOptionsEdit.ToolTipText = "Allow editing of data in browser grid"
        '
        'mnuOptionsDropdowns
        '
        Me.mnuOptionsDropdowns.CheckOnClick = True
        Me.mnuOptionsDropdowns.Image = My.Resources.Resources.ShowAllCommentsHS
        Me.mnuOptionsDropdowns.Name = "mnuOptionsDropdowns"
        Me.mnuOptionsDropdowns.Size = New System.Drawing.Size(256, 22)
        Me.mnuOptionsDropdowns.Text = "&Show Drop-downs"
        Me.mnuOptionsDropdowns.ToolTipText = resources.GetString("mnuOptionsDropdowns.ToolTipText")
        Me.mnuOptionsDropdowns.Visible = False
        '
        'mnuOptionsAppend
        '
        Me.mnuOptionsAppend.Image = My.Resources.Resources.AddTableHS
        Me.mnuOptionsAppend.Name = "mnuOptionsAppend"
        Me.mnuOptionsAppend.Size = New System.Drawing.Size(256, 22)
        Me.mnuOptionsAppend.Text = "&Append Record"
        Me.mnuOptionsAppend.ToolTipText = "Append record to table"
        Me.mnuOptionsAppend.Visible = False
        '
        'mnuOptionsDelete
        '
        Me.mnuOptionsDelete.Image = My.Resources.Resources.DeleteHS
        Me.mnuOptionsDelete.Name = "mnuOptionsDelete"
        Me.mnuOptionsDelete.Size = New System.Drawing.Size(256, 22)
        Me.mnuOptionsDelete.Text = "&Delete Record"
        Me.mnuOptionsDelete.ToolTipText = "Delete currently selected record"
        Me.mnuOptionsDelete.Visible = False
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(253, 6)
        '
        'mnuOptionsFind
        '
        Me.mnuOptionsFind.Image = My.Resources.Resources.FindHS
        Me.mnuOptionsFind.Name = "mnuOptionsFind"
        Me.mnuOptionsFind.Size = New System.Drawing.Size(256, 22)
        Me.mnuOptionsFind.Text = "&Find..."
        Me.mnuOptionsFind.ToolTipText = "Find data from the currently displayed records in the browser. To actually selec" & _
            "t " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "data for processing, you must use one of the items on the Select Menu. "
        '
        'mnuOptionsFilter
        '
        Me.mnuOptionsFilter.Image = My.Resources.Resources.Filter2HS
        Me.mnuOptionsFilter.Name = "mnuOptionsFilter"
        Me.mnuOptionsFilter.Size = New System.Drawing.Size(256, 22)
        Me.mnuOptionsFilter.Text = "&Filter..."
        Me.mnuOptionsFilter.ToolTipText = "Filter data from the currently displayed records in the browser. To actually sele" & _
            "ct " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "data for processing, you must use one of the items on the Select Menu. "
        '
        'mnuOptionsSort
        '
        Me.mnuOptionsSort.Image = My.Resources.Resources.Sort
        Me.mnuOptionsSort.ImageTransparentColor = System.Drawing.Color.Fuchsia
        Me.mnuOptionsSort.Name = "mnuOptionsSort"
        Me.mnuOptionsSort.Size = New System.Drawing.Size(256, 22)
        Me.mnuOptionsSort.Text = "&Sort..."
        Me.mnuOptionsSort.ToolTipText = "Specify the order of the records you want displayed in the browser"
        '
        'ToolStripSeparator8
        '
        Me.ToolStripSeparator8.Name = "ToolStripSeparator8"
        Me.ToolStripSeparator8.Size = New System.Drawing.Size(253, 6)
        '
        'mnuOptionsCopy
        '
        Me.mnuOptionsCopy.Image = My.Resources.Resources.CopyHS
        Me.mnuOptionsCopy.Name = "mnuOptionsCopy"
        Me.mnuOptionsCopy.Size = New System.Drawing.Size(256, 22)
        Me.mnuOptionsCopy.Text = "&Copy Selected Records"
        Me.mnuOptionsCopy.ToolTipText = "Copy previously selected data (using one of the Select Menu features)" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "t" & _
            "o the clipboard (this does not copy records from the browser)"
        '
        'mnuOptionsPaste
        '
        Me.mnuOptionsPaste.Image = My.Resources.Resources.PasteHS
        Me.mnuOptionsPaste.Name = "mnuOptionsPaste"
        Me.mnuOptionsPaste.Size = New System.Drawing.Size(256, 22)
        Me.mnuOptionsPaste.Text = "&Paste/Import Records"
        Me.mnuOptionsPaste.ToolTipText = "Import records contained in clipboard"
        '
        'ToolStripSeparator10
        '
        Me.ToolStripSeparator10.Name = "ToolStripSeparator10"
        Me.ToolStripSeparator10.Size = New System.Drawing.Size(253, 6)
        '
        'mnuOptionsRefresh
        '
        Me.mnuOptionsRefresh.Image = My.Resources.Resources.RefreshDocViewHS
        Me.mnuOptionsRefresh.Name = "mnuOptionsRefresh"
        Me.mnuOptionsRefresh.ShortcutKeys = System.Windows.Forms.Keys.F5
        Me.mnuOptionsRefresh.Size = New System.Drawing.Size(256, 22)
        Me.mnuOptionsRefresh.Text = "&Refresh Browser Contents"
        '
        'mnuOptionsShowAll
        '
        Me.mnuOptionsShowAll.Image = My.Resources.Resources.OrgChartHS
        Me.mnuOptionsShowAll.Name = "mnuOptionsShowAll"
        Me.mnuOptionsShowAll.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.W), System.Windows.Forms.Keys)
        Me.mnuOptionsShowAll.Size = New System.Drawing.Size(256, 22)
        Me.mnuOptionsShowAll.Text = "Show All &Owners' Records"
        '
        'ToolStripSeparator17
        '
        Me.ToolStripSeparator17.Name = "ToolStripSeparator17"
        Me.ToolStripSeparator17.Size = New System.Drawing.Size(253, 6)
        '
        'mnuOptionsInfo
        '
        Me.mnuOptionsInfo.Image = My.Resources.Resources.EditInformationHS
        Me.mnuOptionsInfo.Name = "mnuOptionsInfo"
        Me.mnuOptionsInfo.Size = New System.Drawing.Size(256, 22)
        Me.mnuOptionsInfo.Text = "Edit &Table Info..."
        Me.mnuOptionsInfo.ToolTipText = "Edit table information (metadata) for selected " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Working table stor" & _
            "ed in Tracking Support table"
        '
        'mnuOptionsCount
        '
        Me.mnuOptionsCount.Image = My.Resources.Resources.compareversionsHS
        Me.mnuOptionsCount.Name = "mnuOptionsCount"
        Me.mnuOptionsCount.Size = New System.Drawing.Size(256, 22)
        Me.mnuOptionsCount.Text = "Display &Record Count"
        Me.mnuOptionsCount.ToolTipText = "Display the total number of records in the current browser"
        '
        'mnuObject
        '
        Me.mnuObject.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuObjectDisplay, Me.ToolStripSeparator15, Me.mnuObjectImportFile, Me.mnuObjectImportTimeSeries, Me.mnuObjectPasteTimeSeries, Me.ToolStripSeparator11, Me.mnuObjectSaveAs, Me.mnuObjectRemove, Me.ToolStripMenuItem2, Me.mnuObjectProperties})
        Me.mnuObject.Name = "mnuObject"
        Me.mnuObject.Size = New System.Drawing.Size(202, 198)
        '
        'mnuObjectDisplay
        '
        Me.mnuObjectDisplay.Image = My.Resources.Resources.openfolderHS
        Me.mnuObjectDisplay.Name = "mnuObjectDisplay"
        Me.mnuObjectDisplay.Size = New System.Drawing.Size(201, 22)
        Me.mnuObjectDisplay.Text = "&Open Attachment"
        Me.mnuObjectDisplay.ToolTipText = "Display object contents in native viewer"
        '
        'ToolStripSeparator15
        '
        Me.ToolStripSeparator15.Name = "ToolStripSeparator15"
        Me.ToolStripSeparator15.Size = New System.Drawing.Size(198, 6)
        '
        'mnuObjectImportFile
        '
        Me.mnuObjectImportFile.Image = My.Resources.Resources.ImportXML
        Me.mnuObjectImportFile.ImageTransparentColor = System.Drawing.Color.Fuchsia
        Me.mnuObjectImportFile.Name = "mnuObjectImportFile"
        Me.mnuObjectImportFile.Size = New System.Drawing.Size(201, 22)
        Me.mnuObjectImportFile.Text = "Attach &File..."
        Me.mnuObjectImportFile.ToolTipText = "Set object contents by browsing to file"
        '
        'mnuObjectImportTimeSeries
        '
        Me.mnuObjectImportTimeSeries.Image = My.Resources.Resources.AddTableHS
        Me.mnuObjectImportTimeSeries.Name = "mnuObjectImportTimeSeries"
        Me.mnuObjectImportTimeSeries.Size = New System.Drawing.Size(201, 22)
        Me.mnuObjectImportTimeSeries.Text = "Attach &Time Series File..."
        Me.mnuObjectImportTimeSeries.ToolTipText = "Import time series data from tab-delimited text file"
        Me.mnuObjectImportTimeSeries.Visible = False
        '
        'mnuObjectPasteTimeSeries
        '
        Me.mnuObjectPasteTimeSeries.Image = My.Resources.Resources.PasteHS
        Me.mnuObjectPasteTimeSeries.ImageTransparentColor = System.Drawing.Color.Fuchsia
        Me.mnuObjectPasteTimeSeries.Name = "mnuObjectPasteTimeSeries"
        Me.mnuObjectPasteTimeSeries.Size = New System.Drawing.Size(201, 22)
        Me.mnuObjectPasteTimeSeries.Text = "&Paste Time Series Data..."
        Me.mnuObjectPasteTimeSeries.ToolTipText = "Create regularly spaced time series object and import data"
        '
        'ToolStripSeparator11
        '
        Me.ToolStripSeparator11.Name = "ToolStripSeparator11"
        Me.ToolStripSeparator11.Size = New System.Drawing.Size(198, 6)
        '
        'mnuObjectSaveAs
        '
        Me.mnuObjectSaveAs.Image = My.Resources.Resources.saveHS
        Me.mnuObjectSaveAs.Name = "mnuObjectSaveAs"
        Me.mnuObjectSaveAs.Size = New System.Drawing.Size(201, 22)
        Me.mnuObjectSaveAs.Text = "Save &As..."
        Me.mnuObjectSaveAs.ToolTipText = "Save object contents to file"
        '
        'mnuObjectRemove
        '
        Me.mnuObjectRemove.Image = My.Resources.Resources.DeleteHS
        Me.mnuObjectRemove.Name = "mnuObjectRemove"
        Me.mnuObjectRemove.Size = New System.Drawing.Size(201, 22)
        Me.mnuObjectRemove.Text = "&Remove"
        Me.mnuObjectRemove.ToolTipText = "Remove object from table"
        '
        'ToolStripMenuItem2
        '
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        Me.ToolStripMenuItem2.Size = New System.Drawing.Size(198, 6)
        '
        'mnuObjectProperties
        '
        Me.mnuObjectProperties.Image = My.Resources.Resources.PropertiesHS
        Me.mnuObjectProperties.Name = "mnuObjectProperties"
        Me.mnuObjectProperties.Size = New System.Drawing.Size(201, 22)
        Me.mnuObjectProperties.Text = "P&roperties..."
        Me.mnuObjectProperties.ToolTipText = "Display properties of attachment"
        '
        'frmBrowser
        '
        Me.AllowDrop = True
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 16)
        Me.ClientSize = New System.Drawing.Size(564, 272)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Controls.Add(Me.tbMain)
        Me.Controls.Add(Me.mnuMain)
        Me.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.HelpButton = True
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(525, 275)
        Me.Name = "frmBrowser"
        Me.ShowInTaskbar = False
        Me.Text = "Loading browser..."
        CType(Me.dgBrowser, System.ComponentModel.ISupportInitialize).EndInit()
        Me.mnuMain.ResumeLayout(False)
        Me.mnuMain.PerformLayout()
        Me.tbMain.ResumeLayout(False)
        Me.tbMain.PerformLayout()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.mnuOptions.ResumeLayout(False)
        Me.mnuObject.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
#End Region

End Class
