Imports WRDB.Controls

Partial Class frmMain
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMain))
        Me.HelpProvider = New System.Windows.Forms.HelpProvider()
        Me.mnuMain = New WRDB.Controls.MenuStripEx()
        Me.mnuFile = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFileSelectWorkspace = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFileSepWorkspace = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuFileNewProject = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFileOpenProject = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFilePrefs = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFileLogin = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator7 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuFileNewWorking = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFileOpenWorking = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFileOpenMaster = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFileOpenSupport = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator21 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuFileOpenAlternate = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFileOpenExternal = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFileDisplayTools = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFileGIS = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFileGoogle = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFileGISAnimate = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFileGraph = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFileSepDisplay = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuFileMgmt = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuMgmtProjectStatus = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator19 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuMgmtProjectBackup = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuMgmtProjectRestore = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuMgmtUpgradeWiz = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuMgmtRebuildPDox = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem11 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuMgmtScheduleImports = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuMgmtSupportImport = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuMgmtSupportCopy = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuMgmtProjectCopy = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFileUser = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuUserConfigure = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuUserProject = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuUserDisable = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator20 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuUserReport = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuUserMsg = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuUserCheck = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator9 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuUserClear = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFileExplore = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFileBMDUtil = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFileSepExplore = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuFilePrintSetup = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFilePrint = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuToolsAddIns = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator11 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuFileRecentProjects = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFileRecentTables = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator15 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuFileExit = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuEdit = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuEditMaster = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuEditBrowser = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuEditGrid = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuEditDropdowns = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuEditAppendRecord = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuEditDeleteRecord = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuEditSepGrid = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuEditFind = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuEditFilter = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuEditSort = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuEditRefresh = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuEditShowAll = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuEditResetOwner = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuEditCount = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuEditSepBackup = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuEditBackup = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuEditRestore = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator16 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuEditDataEntry = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuEditCopy = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuEditPaste = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuEditSepPaste = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuEditDelete = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuEditDeleteAll = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuEditSepDelete = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuEditChange = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuEditConvert = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuEditCompress = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuEditTimeSeries = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuEditSepTimeSeries = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuEditCheck = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuEditSearch = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator26 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuEditInfo = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuEditJournal = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuEditSepOwner = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuEditImport = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuEditImportFile = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFileOpenFile = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFileDataFiles = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFileSaveFile = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFileConvertFile = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuEditImportLSPC = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuEditImportDownload = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuEditImportICIS = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuEditImportSB19 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuEditAppend = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuEditSepAppend = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuCalc = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuCalcNew = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuCalcAggregate = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuCalcDOSat = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuCalcLoad = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuCalcTSI = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuCalcWQI = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuCalcLowFlow = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuCalcMetals = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuCalcSynth = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuEditSepValidate = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuEditValidate = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuEditTransfer = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSelect = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSelectAll = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSelectAllTables = New System.Windows.Forms.ToolStripMenuItem()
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
        Me.mnuRptCCode = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuRptCCodeRCode = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuRptCCodePCode = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuRptSepStats = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuRptStats = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuRptExcursions = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuRptCompStats = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator27 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuRptAnnual = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuRptAvail = New System.Windows.Forms.ToolStripMenuItem()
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
        Me.mnuRptScreenOutliers = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuRptSaved = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuRptSavedCreate = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuRptSavedEdit = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuRptSavedDelete = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator10 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripSeparator12 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuRptSQLServer = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuRptSQLConfig = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuRptPowerBI = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuGraph = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuGraphTS = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuGraphSepTS = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuGraphLong = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuGraphDepth = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuGraphWidth = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuGraphSepProfile = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuGraphScatter = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuGraphFreq = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuGraphProb = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuGraphFlowDuration = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuOutputGIS = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuOutputGISPoints = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuOutputGISGrid = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuOutputGISBoth = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator8 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuScripts = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuScriptEdit = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuScriptDelete = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuScriptIDE = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem9 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuRScriptSep = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuOutputView = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuOutputExport = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuExportFile = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuExportMultFiles = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuExportLSPC = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuExportSaved = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuExportSavedCreate = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuExportSavedEdit = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuExportSavedDelete = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator14 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuExportJoin = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuOutputSave = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuOutputMove = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuGIS = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuGISGraphSelected = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem4 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuGISConsolidate = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuGISAssign = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator17 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuGISImport = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator18 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuGISSaveAs = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuWindow = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuWindowClose1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuWindowCloseAll = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator22 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuWindowCascade = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuWindowTileHoriz = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuWindowTileVert = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem12 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuWindowArrange = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuWindowSepList = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuHelp = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuHelpContents = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuHelpGettingStarted = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuHelpWhatsThis = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem7 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuHelpWeb = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuHelpTechSupport = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuHelpEMail = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuHelpRegister = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem8 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuHelpVersion = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuHelpUpdates = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuHelpAbout = New System.Windows.Forms.ToolStripMenuItem()
        Me.tbMain = New WRDB.Controls.ToolStripEx()
        Me.mnuToolbar = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.CustomizeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.tbNewProject = New System.Windows.Forms.ToolStripButton()
        Me.tbOpenProject = New System.Windows.Forms.ToolStripButton()
        Me.tbPrefs = New System.Windows.Forms.ToolStripButton()
        Me.tbExplore = New System.Windows.Forms.ToolStripButton()
        Me.tbLogin = New System.Windows.Forms.ToolStripButton()
        Me.tbSepExplore = New System.Windows.Forms.ToolStripSeparator()
        Me.tbNewWorking = New System.Windows.Forms.ToolStripButton()
        Me.tbOpenWorking = New System.Windows.Forms.ToolStripButton()
        Me.tbOpenMaster = New System.Windows.Forms.ToolStripButton()
        Me.tbOpenAlt = New System.Windows.Forms.ToolStripButton()
        Me.tbOpenSupport = New System.Windows.Forms.ToolStripButton()
        Me.tbPageSetup = New System.Windows.Forms.ToolStripButton()
        Me.tbPrint = New System.Windows.Forms.ToolStripButton()
        Me.tbOpenFile = New System.Windows.Forms.ToolStripButton()
        Me.tbOpenExternal = New System.Windows.Forms.ToolStripButton()
        Me.tbSepOpenSupport = New System.Windows.Forms.ToolStripSeparator()
        Me.tbEditGrid = New System.Windows.Forms.ToolStripButton()
        Me.tbEditBackup = New System.Windows.Forms.ToolStripButton()
        Me.tbEditRestore = New System.Windows.Forms.ToolStripButton()
        Me.tbEditDataEntry = New System.Windows.Forms.ToolStripButton()
        Me.tbCopySelected = New System.Windows.Forms.ToolStripButton()
        Me.tbImportPaste = New System.Windows.Forms.ToolStripButton()
        Me.tbDeleteSelected = New System.Windows.Forms.ToolStripButton()
        Me.tbDeleteAll = New System.Windows.Forms.ToolStripButton()
        Me.tbChangeSelected = New System.Windows.Forms.ToolStripButton()
        Me.tbEditTS = New System.Windows.Forms.ToolStripButton()
        Me.tbImportFile = New System.Windows.Forms.ToolStripButton()
        Me.tbImportSB19 = New System.Windows.Forms.ToolStripButton()
        Me.tbDownload = New System.Windows.Forms.ToolStripButton()
        Me.tbAppend = New System.Windows.Forms.ToolStripButton()
        Me.tbValidate = New System.Windows.Forms.ToolStripButton()
        Me.tbTransfer = New System.Windows.Forms.ToolStripButton()
        Me.tbSepAppend = New System.Windows.Forms.ToolStripSeparator()
        Me.tbCalcNew = New System.Windows.Forms.ToolStripButton()
        Me.tbCalcAgg = New System.Windows.Forms.ToolStripButton()
        Me.tbCalcDO = New System.Windows.Forms.ToolStripButton()
        Me.tbCalcLoad = New System.Windows.Forms.ToolStripButton()
        Me.tbCalcTSI = New System.Windows.Forms.ToolStripButton()
        Me.tbCalcWQI = New System.Windows.Forms.ToolStripButton()
        Me.tbCalcLowFlow = New System.Windows.Forms.ToolStripButton()
        Me.tbSepCalc = New System.Windows.Forms.ToolStripSeparator()
        Me.tbSelectAll = New System.Windows.Forms.ToolStripButton()
        Me.tbSelectAllTbl = New System.Windows.Forms.ToolStripButton()
        Me.tbSelectRng = New System.Windows.Forms.ToolStripButton()
        Me.tbSelectAdv = New System.Windows.Forms.ToolStripButton()
        Me.tbSelectSQL = New System.Windows.Forms.ToolStripButton()
        Me.tbSavedSQL = New System.Windows.Forms.ToolStripComboBox()
        Me.tbSavedRpt = New System.Windows.Forms.ToolStripComboBox()
        Me.tbRBRpt = New System.Windows.Forms.ToolStripComboBox()
        Me.tbSelectShow = New System.Windows.Forms.ToolStripButton()
        Me.tbSepSelect = New System.Windows.Forms.ToolStripSeparator()
        Me.tbRptSP = New System.Windows.Forms.ToolStripButton()
        Me.tbRptPS = New System.Windows.Forms.ToolStripButton()
        Me.tbRptCPS = New System.Windows.Forms.ToolStripButton()
        Me.tbRptS = New System.Windows.Forms.ToolStripButton()
        Me.tbRptP = New System.Windows.Forms.ToolStripButton()
        Me.tbRptCR = New System.Windows.Forms.ToolStripButton()
        Me.tbRptStats = New System.Windows.Forms.ToolStripButton()
        Me.tbSortSta = New System.Windows.Forms.ToolStripButton()
        Me.tbSortPCode = New System.Windows.Forms.ToolStripButton()
        Me.tbSortCCode = New System.Windows.Forms.ToolStripButton()
        Me.tbSortDate = New System.Windows.Forms.ToolStripButton()
        Me.tbSepRpt = New System.Windows.Forms.ToolStripSeparator()
        Me.tbGraphEmpty = New System.Windows.Forms.ToolStripButton()
        Me.tbGraphTS = New System.Windows.Forms.ToolStripButton()
        Me.tbGraphLong = New System.Windows.Forms.ToolStripButton()
        Me.tbGraphDepth = New System.Windows.Forms.ToolStripButton()
        Me.tbGraphScatter = New System.Windows.Forms.ToolStripButton()
        Me.tbSepGraph = New System.Windows.Forms.ToolStripSeparator()
        Me.tbGISPoints = New System.Windows.Forms.ToolStripButton()
        Me.tbGISGrid = New System.Windows.Forms.ToolStripButton()
        Me.tbGISBoth = New System.Windows.Forms.ToolStripButton()
        Me.tbSepGIS = New System.Windows.Forms.ToolStripSeparator()
        Me.tbExport = New System.Windows.Forms.ToolStripButton()
        Me.tbSave = New System.Windows.Forms.ToolStripButton()
        Me.tbSepOutput = New System.Windows.Forms.ToolStripSeparator()
        Me.tbWhatsThis = New System.Windows.Forms.ToolStripButton()
        Me.tbHelp = New System.Windows.Forms.ToolStripButton()
        Me.StatusBar = New System.Windows.Forms.StatusStrip()
        Me.StatusBarPanelText = New System.Windows.Forms.ToolStripStatusLabel()
        Me.lnkCancel = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ProgressBarOverall = New System.Windows.Forms.ToolStripProgressBar()
        Me.ProgressBar = New System.Windows.Forms.ToolStripProgressBar()
        Me.mnuMain.SuspendLayout()
        Me.tbMain.SuspendLayout()
        Me.mnuToolbar.SuspendLayout()
        Me.StatusBar.SuspendLayout()
        Me.SuspendLayout()
        '
        'mnuMain
        '
        Me.mnuMain.AllowMerge = False
        Me.mnuMain.ClickThrough = True
        Me.HelpProvider.SetHelpString(Me.mnuMain, "This is the main containing all commands. Hover your mouse over each item to show" &
        " a tooltip.")
        Me.mnuMain.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuFile, Me.mnuEdit, Me.mnuSelect, Me.mnuOutput, Me.mnuGIS, Me.mnuWindow, Me.mnuHelp})
        Me.mnuMain.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.Flow
        Me.mnuMain.Location = New System.Drawing.Point(0, 0)
        Me.mnuMain.MdiWindowListItem = Me.mnuWindow
        Me.mnuMain.Name = "mnuMain"
        Me.HelpProvider.SetShowHelp(Me.mnuMain, True)
        Me.mnuMain.Size = New System.Drawing.Size(1246, 23)
        Me.mnuMain.TabIndex = 0
        Me.mnuMain.Text = "MenuStrip1"
        '
        'mnuFile
        '
        Me.mnuFile.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuFileSelectWorkspace, Me.mnuFileSepWorkspace, Me.mnuFileNewProject, Me.mnuFileOpenProject, Me.mnuFilePrefs, Me.mnuFileLogin, Me.ToolStripSeparator7, Me.mnuFileNewWorking, Me.mnuFileOpenWorking, Me.mnuFileOpenMaster, Me.mnuFileOpenSupport, Me.ToolStripSeparator21, Me.mnuFileOpenAlternate, Me.mnuFileOpenExternal, Me.mnuFileDisplayTools, Me.mnuFileSepDisplay, Me.mnuFileMgmt, Me.mnuFileUser, Me.mnuFileExplore, Me.mnuFileBMDUtil, Me.mnuFileSepExplore, Me.mnuFilePrintSetup, Me.mnuFilePrint, Me.ToolStripMenuItem2, Me.mnuToolsAddIns, Me.ToolStripSeparator11, Me.mnuFileRecentProjects, Me.mnuFileRecentTables, Me.ToolStripSeparator15, Me.mnuFileExit})
        Me.mnuFile.Name = "mnuFile"
        Me.mnuFile.Size = New System.Drawing.Size(37, 19)
        Me.mnuFile.Text = "&File"
        Me.mnuFile.ToolTipText = "Manage Projects and project tables"
        '
        'mnuFileSelectWorkspace
        '
        Me.mnuFileSelectWorkspace.Image = My.Resources.Resources.Book_StackOfReportsHS1
        Me.mnuFileSelectWorkspace.Name = "mnuFileSelectWorkspace"
        Me.mnuFileSelectWorkspace.Size = New System.Drawing.Size(238, 22)
        Me.mnuFileSelectWorkspace.Text = "Select Project &Workspace..."
        Me.mnuFileSelectWorkspace.ToolTipText = "Browse to the desired Project Workspace (WRDB6.ini file containing project config" &
        "urations)"
        '
        'mnuFileSepWorkspace
        '
        Me.mnuFileSepWorkspace.Name = "mnuFileSepWorkspace"
        Me.mnuFileSepWorkspace.Size = New System.Drawing.Size(235, 6)
        '
        'mnuFileNewProject
        '
        Me.mnuFileNewProject.Image = My.Resources.Resources.NewReport
        Me.mnuFileNewProject.ImageTransparentColor = System.Drawing.Color.Fuchsia
        Me.mnuFileNewProject.Name = "mnuFileNewProject"
        Me.mnuFileNewProject.Size = New System.Drawing.Size(238, 22)
        Me.mnuFileNewProject.Text = "Ne&w Project..."
        Me.mnuFileNewProject.ToolTipText = "Create a new Project"
        '
        'mnuFileOpenProject
        '
        Me.mnuFileOpenProject.Image = My.Resources.Resources.book_open
        Me.mnuFileOpenProject.ImageTransparentColor = System.Drawing.Color.Fuchsia
        Me.mnuFileOpenProject.Name = "mnuFileOpenProject"
        Me.mnuFileOpenProject.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.P), System.Windows.Forms.Keys)
        Me.mnuFileOpenProject.Size = New System.Drawing.Size(238, 22)
        Me.mnuFileOpenProject.Text = "Open &Project..."
        Me.mnuFileOpenProject.ToolTipText = "Open an existing Project"
        '
        'mnuFilePrefs
        '
        Me.mnuFilePrefs.Image = My.Resources.Resources.Properties
        Me.mnuFilePrefs.ImageTransparentColor = System.Drawing.Color.Fuchsia
        Me.mnuFilePrefs.Name = "mnuFilePrefs"
        Me.mnuFilePrefs.Size = New System.Drawing.Size(238, 22)
        Me.mnuFilePrefs.Text = "P&references..."
        Me.mnuFilePrefs.ToolTipText = "Configure Project and application preferences"
        '
        'mnuFileLogin
        '
        Me.mnuFileLogin.Image = My.Resources.Resources.PrimaryKeyHS
        Me.mnuFileLogin.Name = "mnuFileLogin"
        Me.mnuFileLogin.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.L), System.Windows.Forms.Keys)
        Me.mnuFileLogin.Size = New System.Drawing.Size(238, 22)
        Me.mnuFileLogin.Text = "&Login as Supervisor"
        Me.mnuFileLogin.ToolTipText = "Enable/disable Supervisor mode"
        '
        'ToolStripSeparator7
        '
        Me.ToolStripSeparator7.Name = "ToolStripSeparator7"
        Me.ToolStripSeparator7.Size = New System.Drawing.Size(235, 6)
        '
        'mnuFileNewWorking
        '
        Me.mnuFileNewWorking.Image = My.Resources.Resources.NewDocument
        Me.mnuFileNewWorking.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnuFileNewWorking.ImageTransparentColor = System.Drawing.Color.Fuchsia
        Me.mnuFileNewWorking.Name = "mnuFileNewWorking"
        Me.mnuFileNewWorking.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.N), System.Windows.Forms.Keys)
        Me.mnuFileNewWorking.Size = New System.Drawing.Size(238, 22)
        Me.mnuFileNewWorking.Text = "&New Working Table..."
        Me.mnuFileNewWorking.ToolTipText = "Create a new empty Working table"
        '
        'mnuFileOpenWorking
        '
        Me.mnuFileOpenWorking.Image = My.Resources.Resources.Btnopen2
        Me.mnuFileOpenWorking.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnuFileOpenWorking.Name = "mnuFileOpenWorking"
        Me.mnuFileOpenWorking.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.O), System.Windows.Forms.Keys)
        Me.mnuFileOpenWorking.Size = New System.Drawing.Size(238, 22)
        Me.mnuFileOpenWorking.Text = "&Open Working Table..."
        Me.mnuFileOpenWorking.ToolTipText = "Open an existing Working table"
        '
        'mnuFileOpenMaster
        '
        Me.mnuFileOpenMaster.Image = My.Resources.Resources.Btnopenm2
        Me.mnuFileOpenMaster.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnuFileOpenMaster.ImageTransparentColor = System.Drawing.Color.Silver
        Me.mnuFileOpenMaster.Name = "mnuFileOpenMaster"
        Me.mnuFileOpenMaster.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.M), System.Windows.Forms.Keys)
        Me.mnuFileOpenMaster.Size = New System.Drawing.Size(238, 22)
        Me.mnuFileOpenMaster.Text = "Open &Master Table..."
        Me.mnuFileOpenMaster.ToolTipText = "Open a Master table"
        '
        'mnuFileOpenSupport
        '
        Me.mnuFileOpenSupport.Image = My.Resources.Resources.BtnOpens2
        Me.mnuFileOpenSupport.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnuFileOpenSupport.Name = "mnuFileOpenSupport"
        Me.mnuFileOpenSupport.Size = New System.Drawing.Size(238, 22)
        Me.mnuFileOpenSupport.Text = "Open &Support Tables"
        Me.mnuFileOpenSupport.ToolTipText = "Open all Support tables"
        '
        'ToolStripSeparator21
        '
        Me.ToolStripSeparator21.Name = "ToolStripSeparator21"
        Me.ToolStripSeparator21.Size = New System.Drawing.Size(235, 6)
        '
        'mnuFileOpenAlternate
        '
        Me.mnuFileOpenAlternate.Image = My.Resources.Resources.BtnOpenA2
        Me.mnuFileOpenAlternate.Name = "mnuFileOpenAlternate"
        Me.mnuFileOpenAlternate.Size = New System.Drawing.Size(238, 22)
        Me.mnuFileOpenAlternate.Text = "Open &Alternate Data Table..."
        Me.mnuFileOpenAlternate.ToolTipText = "Open Working or Master data table from a different project on the same database"
        '
        'mnuFileOpenExternal
        '
        Me.mnuFileOpenExternal.Image = My.Resources.Resources.OpenSelectedItem
        Me.mnuFileOpenExternal.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.mnuFileOpenExternal.Name = "mnuFileOpenExternal"
        Me.mnuFileOpenExternal.Size = New System.Drawing.Size(238, 22)
        Me.mnuFileOpenExternal.Text = "Open &External Database Table..."
        Me.mnuFileOpenExternal.ToolTipText = "Open table using previously specified database connection"
        '
        'mnuFileDisplayTools
        '
        Me.mnuFileDisplayTools.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuFileGIS, Me.mnuFileGoogle, Me.mnuFileGISAnimate, Me.mnuFileGraph})
        Me.mnuFileDisplayTools.Image = My.Resources.Resources.SearchWebHS
        Me.mnuFileDisplayTools.Name = "mnuFileDisplayTools"
        Me.mnuFileDisplayTools.Size = New System.Drawing.Size(238, 22)
        Me.mnuFileDisplayTools.Text = "Display &Tools"
        Me.mnuFileDisplayTools.ToolTipText = "Access GIS and Graphing tools without opening a data table"
        '
        'mnuFileGIS
        '
        Me.mnuFileGIS.Image = My.Resources.Resources.SearchWebHS
        Me.mnuFileGIS.Name = "mnuFileGIS"
        Me.mnuFileGIS.Size = New System.Drawing.Size(236, 22)
        Me.mnuFileGIS.Text = "Display Stations on &GIS Map"
        Me.mnuFileGIS.ToolTipText = "Open the GIS form and display all stations by type"
        '
        'mnuFileGoogle
        '
        Me.mnuFileGoogle.Image = My.Resources.Resources.ResizeHS
        Me.mnuFileGoogle.Name = "mnuFileGoogle"
        Me.mnuFileGoogle.Size = New System.Drawing.Size(236, 22)
        Me.mnuFileGoogle.Text = "Display Stations on &Street Map"
        Me.mnuFileGoogle.ToolTipText = "Open street map form and display stations by type"
        Me.mnuFileGoogle.Visible = False
        '
        'mnuFileGISAnimate
        '
        Me.mnuFileGISAnimate.Image = My.Resources.Resources.DataContainer_MoveNextHS
        Me.mnuFileGISAnimate.Name = "mnuFileGISAnimate"
        Me.mnuFileGISAnimate.Size = New System.Drawing.Size(236, 22)
        Me.mnuFileGISAnimate.Text = "&Animate Data Files on GIS Map"
        Me.mnuFileGISAnimate.ToolTipText = "Open the GIS form so that data can be mapped to a GIS polygon shape file for anim" &
        "ation"
        '
        'mnuFileGraph
        '
        Me.mnuFileGraph.Image = My.Resources.Resources.graphhs
        Me.mnuFileGraph.Name = "mnuFileGraph"
        Me.mnuFileGraph.Size = New System.Drawing.Size(236, 22)
        Me.mnuFileGraph.Text = "&Open Empty Graph"
        Me.mnuFileGraph.ToolTipText = "Open WRDB Graph with no data"
        '
        'mnuFileSepDisplay
        '
        Me.mnuFileSepDisplay.Name = "mnuFileSepDisplay"
        Me.mnuFileSepDisplay.Size = New System.Drawing.Size(235, 6)
        '
        'mnuFileMgmt
        '
        Me.mnuFileMgmt.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuMgmtProjectStatus, Me.ToolStripSeparator19, Me.mnuMgmtProjectBackup, Me.mnuMgmtProjectRestore, Me.mnuMgmtUpgradeWiz, Me.mnuMgmtRebuildPDox, Me.ToolStripMenuItem11, Me.mnuMgmtScheduleImports, Me.mnuMgmtSupportImport, Me.mnuMgmtSupportCopy, Me.mnuMgmtProjectCopy})
        Me.mnuFileMgmt.Image = My.Resources.Resources.Relationships
        Me.mnuFileMgmt.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnuFileMgmt.ImageTransparentColor = System.Drawing.Color.Fuchsia
        Me.mnuFileMgmt.Name = "mnuFileMgmt"
        Me.mnuFileMgmt.Size = New System.Drawing.Size(238, 22)
        Me.mnuFileMgmt.Text = "Project Mana&gement"
        Me.mnuFileMgmt.ToolTipText = "Advanced project and table management features"
        '
        'mnuMgmtProjectStatus
        '
        Me.mnuMgmtProjectStatus.Image = My.Resources.Resources.BtnRptP
        Me.mnuMgmtProjectStatus.ImageTransparentColor = System.Drawing.Color.Silver
        Me.mnuMgmtProjectStatus.Name = "mnuMgmtProjectStatus"
        Me.mnuMgmtProjectStatus.Size = New System.Drawing.Size(284, 22)
        Me.mnuMgmtProjectStatus.Text = "Project S&tatus Report..."
        Me.mnuMgmtProjectStatus.ToolTipText = "Create a summary report listing all tables and their sizes"
        '
        'ToolStripSeparator19
        '
        Me.ToolStripSeparator19.Name = "ToolStripSeparator19"
        Me.ToolStripSeparator19.Size = New System.Drawing.Size(281, 6)
        '
        'mnuMgmtProjectBackup
        '
        Me.mnuMgmtProjectBackup.Image = My.Resources.Resources.DoubleRightArrowHS
        Me.mnuMgmtProjectBackup.Name = "mnuMgmtProjectBackup"
        Me.mnuMgmtProjectBackup.Size = New System.Drawing.Size(284, 22)
        Me.mnuMgmtProjectBackup.Text = "&Backup to Archive"
        Me.mnuMgmtProjectBackup.ToolTipText = "Backup all Data and Support tables " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "and compress into a zip file"
        '
        'mnuMgmtProjectRestore
        '
        Me.mnuMgmtProjectRestore.Image = My.Resources.Resources.DoubleLeftArrowHS
        Me.mnuMgmtProjectRestore.Name = "mnuMgmtProjectRestore"
        Me.mnuMgmtProjectRestore.Size = New System.Drawing.Size(284, 22)
        Me.mnuMgmtProjectRestore.Text = "&Restore from Archive"
        Me.mnuMgmtProjectRestore.ToolTipText = "Restore all Data and Support tables that were" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "backed up and compressed to a z" &
    "ip file"
        '
        'mnuMgmtUpgradeWiz
        '
        Me.mnuMgmtUpgradeWiz.Image = My.Resources.Resources.NewReportHS
        Me.mnuMgmtUpgradeWiz.Name = "mnuMgmtUpgradeWiz"
        Me.mnuMgmtUpgradeWiz.Size = New System.Drawing.Size(284, 22)
        Me.mnuMgmtUpgradeWiz.Text = "WRDB 4.5 &Upgrade Wizard..."
        Me.mnuMgmtUpgradeWiz.ToolTipText = "Run the upgrade wizard which will examine your WRDB 4.5 " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "projects and upgrade them to current vers" &
    "ion projects and formats"
        '
        'mnuMgmtRebuildPDox
        '
        Me.mnuMgmtRebuildPDox.Image = My.Resources.Resources.Table
        Me.mnuMgmtRebuildPDox.ImageTransparentColor = System.Drawing.Color.Fuchsia
        Me.mnuMgmtRebuildPDox.Name = "mnuMgmtRebuildPDox"
        Me.mnuMgmtRebuildPDox.Size = New System.Drawing.Size(284, 22)
        Me.mnuMgmtRebuildPDox.Text = "Rebuild &Paradox Tables..."
        Me.mnuMgmtRebuildPDox.Visible = False
        '
        'ToolStripMenuItem11
        '
        Me.ToolStripMenuItem11.Name = "ToolStripMenuItem11"
        Me.ToolStripMenuItem11.Size = New System.Drawing.Size(281, 6)
        '
        'mnuMgmtScheduleImports
        '
        Me.mnuMgmtScheduleImports.Image = My.Resources.Resources.ImportXML
        Me.mnuMgmtScheduleImports.ImageTransparentColor = System.Drawing.Color.Fuchsia
        Me.mnuMgmtScheduleImports.Name = "mnuMgmtScheduleImports"
        Me.mnuMgmtScheduleImports.Size = New System.Drawing.Size(284, 22)
        Me.mnuMgmtScheduleImports.Text = "Schedule &Data Imports..."
        Me.mnuMgmtScheduleImports.ToolTipText = "Data will be automatically imported according to a schedule that you set. " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "The WRDB Task applicatio" &
    "n must be running (shown in the system tray) " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "for the automatic imports to occur."
        '
        'mnuMgmtSupportImport
        '
        Me.mnuMgmtSupportImport.Image = My.Resources.Resources.BtnOpens2
        Me.mnuMgmtSupportImport.ImageTransparentColor = System.Drawing.Color.Fuchsia
        Me.mnuMgmtSupportImport.Name = "mnuMgmtSupportImport"
        Me.mnuMgmtSupportImport.Size = New System.Drawing.Size(284, 22)
        Me.mnuMgmtSupportImport.Text = "&Import Support Tables..."
        Me.mnuMgmtSupportImport.ToolTipText = "Import a text file into a Support table"
        '
        'mnuMgmtSupportCopy
        '
        Me.mnuMgmtSupportCopy.Image = My.Resources.Resources.CopyHS
        Me.mnuMgmtSupportCopy.Name = "mnuMgmtSupportCopy"
        Me.mnuMgmtSupportCopy.Size = New System.Drawing.Size(284, 22)
        Me.mnuMgmtSupportCopy.Text = "Copy &Support Tables from Other Project"
        Me.mnuMgmtSupportCopy.ToolTipText = "Copy and overwrite or update all " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Support tables from another Project"
        '
        'mnuMgmtProjectCopy
        '
        Me.mnuMgmtProjectCopy.Image = My.Resources.Resources.CopyFolderHS
        Me.mnuMgmtProjectCopy.Name = "mnuMgmtProjectCopy"
        Me.mnuMgmtProjectCopy.Size = New System.Drawing.Size(284, 22)
        Me.mnuMgmtProjectCopy.Text = "Copy &All Tables from Other Project"
        Me.mnuMgmtProjectCopy.ToolTipText = "Copy all Data and Support tables from another project"
        '
        'mnuFileUser
        '
        Me.mnuFileUser.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuUserConfigure, Me.ToolStripSeparator20, Me.mnuUserReport, Me.ToolStripSeparator4, Me.mnuUserMsg, Me.mnuUserCheck, Me.ToolStripSeparator9, Me.mnuUserClear})
        Me.mnuFileUser.Image = My.Resources.Resources.user_16xLG
        Me.mnuFileUser.Name = "mnuFileUser"
        Me.mnuFileUser.Size = New System.Drawing.Size(238, 22)
        Me.mnuFileUser.Text = "&User Management"
        Me.mnuFileUser.ToolTipText = "Advanced User Management features"
        '
        'mnuUserConfigure
        '
        Me.mnuUserConfigure.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuUserProject, Me.mnuUserDisable})
        Me.mnuUserConfigure.Image = My.Resources.Resources.PropertiesHS
        Me.mnuUserConfigure.Name = "mnuUserConfigure"
        Me.mnuUserConfigure.Size = New System.Drawing.Size(235, 22)
        Me.mnuUserConfigure.Text = "Configure..."
        '
        'mnuUserProject
        '
        Me.mnuUserProject.Image = My.Resources.Resources.NewReport
        Me.mnuUserProject.ImageTransparentColor = System.Drawing.Color.Fuchsia
        Me.mnuUserProject.Name = "mnuUserProject"
        Me.mnuUserProject.Size = New System.Drawing.Size(191, 22)
        Me.mnuUserProject.Text = "&Set Shared Project..."
        Me.mnuUserProject.ToolTipText = "Set Project where shared user information and messages will be stored"
        '
        'mnuUserDisable
        '
        Me.mnuUserDisable.Image = My.Resources.Resources.CutHS
        Me.mnuUserDisable.Name = "mnuUserDisable"
        Me.mnuUserDisable.Size = New System.Drawing.Size(191, 22)
        Me.mnuUserDisable.Text = "&Disable Shared Project"
        Me.mnuUserDisable.ToolTipText = "Remove the Shared Project connection and disable user status tracking and messag" &
    "ing for all users"
        '
        'ToolStripSeparator20
        '
        Me.ToolStripSeparator20.Name = "ToolStripSeparator20"
        Me.ToolStripSeparator20.Size = New System.Drawing.Size(232, 6)
        '
        'mnuUserReport
        '
        Me.mnuUserReport.Image = My.Resources.Resources.Document
        Me.mnuUserReport.ImageTransparentColor = System.Drawing.Color.Fuchsia
        Me.mnuUserReport.Name = "mnuUserReport"
        Me.mnuUserReport.Size = New System.Drawing.Size(235, 22)
        Me.mnuUserReport.Text = "&User Status Report"
        Me.mnuUserReport.ToolTipText = "Display user report"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(232, 6)
        '
        'mnuUserMsg
        '
        Me.mnuUserMsg.Image = My.Resources.Resources.NewMessage
        Me.mnuUserMsg.ImageTransparentColor = System.Drawing.Color.Fuchsia
        Me.mnuUserMsg.Name = "mnuUserMsg"
        Me.mnuUserMsg.ShortcutKeys = CType(((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Shift) _
        Or System.Windows.Forms.Keys.M), System.Windows.Forms.Keys)
        Me.mnuUserMsg.Size = New System.Drawing.Size(235, 22)
        Me.mnuUserMsg.Text = "&Send Message..."
        Me.mnuUserMsg.ToolTipText = "Send a message to other users"
        '
        'mnuUserCheck
        '
        Me.mnuUserCheck.Image = My.Resources.Resources.CascadeWindowsHS
        Me.mnuUserCheck.Name = "mnuUserCheck"
        Me.mnuUserCheck.ShortcutKeys = CType(((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Shift) _
        Or System.Windows.Forms.Keys.C), System.Windows.Forms.Keys)
        Me.mnuUserCheck.Size = New System.Drawing.Size(235, 22)
        Me.mnuUserCheck.Text = "Check &Messages"
        Me.mnuUserCheck.ToolTipText = "Immediately check for new messages."
        '
        'ToolStripSeparator9
        '
        Me.ToolStripSeparator9.Name = "ToolStripSeparator9"
        Me.ToolStripSeparator9.Size = New System.Drawing.Size(232, 6)
        '
        'mnuUserClear
        '
        Me.mnuUserClear.Image = My.Resources.Resources.DeleteHS
        Me.mnuUserClear.Name = "mnuUserClear"
        Me.mnuUserClear.Size = New System.Drawing.Size(235, 22)
        Me.mnuUserClear.Text = "&Clear All"
        Me.mnuUserClear.ToolTipText = "Clear all user information and messages from the shared project Settings table"
        '
        'mnuFileExplore
        '
        Me.mnuFileExplore.Image = My.Resources.Resources.Organizer
        Me.mnuFileExplore.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnuFileExplore.ImageTransparentColor = System.Drawing.Color.Fuchsia
        Me.mnuFileExplore.Name = "mnuFileExplore"
        Me.mnuFileExplore.Size = New System.Drawing.Size(238, 22)
        Me.mnuFileExplore.Text = "E&xplore &Database..."
        Me.mnuFileExplore.ToolTipText = "Open database explorer which provides advanced " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "features for managing your database"
        '
        'mnuFileBMDUtil
        '
        Me.mnuFileBMDUtil.Image = My.Resources.Resources.BMDUtil
        Me.mnuFileBMDUtil.ImageTransparentColor = System.Drawing.Color.Teal
        Me.mnuFileBMDUtil.Name = "mnuFileBMDUtil"
        Me.mnuFileBMDUtil.Size = New System.Drawing.Size(238, 22)
        Me.mnuFileBMDUtil.Text = "BM&D Utility..."
        Me.mnuFileBMDUtil.ToolTipText = "Open BMD Utility"
        '
        'mnuFileSepExplore
        '
        Me.mnuFileSepExplore.Name = "mnuFileSepExplore"
        Me.mnuFileSepExplore.Size = New System.Drawing.Size(235, 6)
        '
        'mnuFilePrintSetup
        '
        Me.mnuFilePrintSetup.Image = My.Resources.Resources.PrintSetup
        Me.mnuFilePrintSetup.ImageTransparentColor = System.Drawing.Color.Fuchsia
        Me.mnuFilePrintSetup.Name = "mnuFilePrintSetup"
        Me.mnuFilePrintSetup.Size = New System.Drawing.Size(238, 22)
        Me.mnuFilePrintSetup.Text = "Page Set&up..."
        Me.mnuFilePrintSetup.ToolTipText = "Setup page orientation and margins and printer"
        '
        'mnuFilePrint
        '
        Me.mnuFilePrint.Enabled = False
        Me.mnuFilePrint.Image = My.Resources.Resources.Print
        Me.mnuFilePrint.ImageTransparentColor = System.Drawing.Color.Fuchsia
        Me.mnuFilePrint.Name = "mnuFilePrint"
        Me.mnuFilePrint.Size = New System.Drawing.Size(238, 22)
        Me.mnuFilePrint.Text = "Print Selected &Data"
        Me.mnuFilePrint.ToolTipText = "Print currently selected data"
        '
        'ToolStripMenuItem2
        '
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        Me.ToolStripMenuItem2.Size = New System.Drawing.Size(235, 6)
        '
        'mnuToolsAddIns
        '
        Me.mnuToolsAddIns.Enabled = False
        Me.mnuToolsAddIns.Image = My.Resources.Resources.Options
        Me.mnuToolsAddIns.ImageTransparentColor = System.Drawing.Color.Fuchsia
        Me.mnuToolsAddIns.Name = "mnuToolsAddIns"
        Me.mnuToolsAddIns.Size = New System.Drawing.Size(238, 22)
        Me.mnuToolsAddIns.Text = "&Add-in Manager"
        Me.mnuToolsAddIns.ToolTipText = "Manage WRDB Add-ins"
        Me.mnuToolsAddIns.Visible = False
        '
        'ToolStripSeparator11
        '
        Me.ToolStripSeparator11.Name = "ToolStripSeparator11"
        Me.ToolStripSeparator11.Size = New System.Drawing.Size(235, 6)
        Me.ToolStripSeparator11.Visible = False
        '
        'mnuFileRecentProjects
        '
        Me.mnuFileRecentProjects.Image = My.Resources.Resources.PushpinHS
        Me.mnuFileRecentProjects.Name = "mnuFileRecentProjects"
        Me.mnuFileRecentProjects.Size = New System.Drawing.Size(238, 22)
        Me.mnuFileRecentProjects.Text = "Re&cent Projects"
        '
        'mnuFileRecentTables
        '
        Me.mnuFileRecentTables.Image = My.Resources.Resources.PushpinHS
        Me.mnuFileRecentTables.Name = "mnuFileRecentTables"
        Me.mnuFileRecentTables.Size = New System.Drawing.Size(238, 22)
        Me.mnuFileRecentTables.Text = "Recent Ta&bles"
        '
        'ToolStripSeparator15
        '
        Me.ToolStripSeparator15.Name = "ToolStripSeparator15"
        Me.ToolStripSeparator15.Size = New System.Drawing.Size(235, 6)
        '
        'mnuFileExit
        '
        Me.mnuFileExit.Image = My.Resources.Resources.StopHS
        Me.mnuFileExit.Name = "mnuFileExit"
        Me.mnuFileExit.Size = New System.Drawing.Size(238, 22)
        Me.mnuFileExit.Text = "E&xit WRDB"
        Me.mnuFileExit.ToolTipText = "Exit WRDB"
        '
        'mnuEdit
        '
        Me.mnuEdit.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuEditMaster, Me.mnuEditBrowser, Me.mnuEditSepBackup, Me.mnuEditBackup, Me.mnuEditRestore, Me.ToolStripSeparator16, Me.mnuEditDataEntry, Me.mnuEditCopy, Me.mnuEditPaste, Me.mnuEditSepPaste, Me.mnuEditDelete, Me.mnuEditDeleteAll, Me.mnuEditSepDelete, Me.mnuEditChange, Me.mnuEditConvert, Me.mnuEditCompress, Me.mnuEditTimeSeries, Me.mnuEditSepTimeSeries, Me.mnuEditCheck, Me.mnuEditSearch, Me.ToolStripSeparator26, Me.mnuEditInfo, Me.mnuEditJournal, Me.mnuEditSepOwner, Me.mnuEditImport, Me.mnuEditAppend, Me.mnuEditSepAppend, Me.mnuCalc, Me.mnuEditSepValidate, Me.mnuEditValidate, Me.mnuEditTransfer})
        Me.mnuEdit.Name = "mnuEdit"
        Me.mnuEdit.Size = New System.Drawing.Size(39, 19)
        Me.mnuEdit.Text = "&Edit"
        Me.mnuEdit.ToolTipText = "Edit data in the selected Working table"
        '
        'mnuEditMaster
        '
        Me.mnuEditMaster.Image = My.Resources.Resources.Btnopenm2
        Me.mnuEditMaster.ImageTransparentColor = System.Drawing.Color.Silver
        Me.mnuEditMaster.Name = "mnuEditMaster"
        Me.mnuEditMaster.Size = New System.Drawing.Size(268, 22)
        Me.mnuEditMaster.Text = "Allow Editing of &Master Table..."
        Me.mnuEditMaster.ToolTipText = "Allow editing of Master table as if it were a Working table"
        '
        'mnuEditBrowser
        '
        Me.mnuEditBrowser.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuEditGrid, Me.mnuEditDropdowns, Me.mnuEditAppendRecord, Me.mnuEditDeleteRecord, Me.mnuEditSepGrid, Me.mnuEditFind, Me.mnuEditFilter, Me.mnuEditSort, Me.ToolStripSeparator5, Me.mnuEditRefresh, Me.mnuEditShowAll, Me.mnuEditResetOwner, Me.ToolStripSeparator6, Me.mnuEditCount})
        Me.mnuEditBrowser.Image = My.Resources.Resources.Table
        Me.mnuEditBrowser.ImageTransparentColor = System.Drawing.Color.Fuchsia
        Me.mnuEditBrowser.Name = "mnuEditBrowser"
        Me.mnuEditBrowser.Size = New System.Drawing.Size(268, 22)
        Me.mnuEditBrowser.Text = "&Browser"
        '
        'mnuEditGrid
        '
        Me.mnuEditGrid.Image = My.Resources.Resources.EditTable
        Me.mnuEditGrid.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnuEditGrid.ImageTransparentColor = System.Drawing.Color.Fuchsia
        Me.mnuEditGrid.Name = "mnuEditGrid"
        Me.mnuEditGrid.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.E), System.Windows.Forms.Keys)
        Me.mnuEditGrid.Size = New System.Drawing.Size(256, 22)
        Me.mnuEditGrid.Text = "&Edit in Grid"
        Me.mnuEditGrid.ToolTipText = "Allow editing of data in browser grid"
        '
        'mnuEditDropdowns
        '
        Me.mnuEditDropdowns.CheckOnClick = True
        Me.mnuEditDropdowns.Image = My.Resources.Resources.ShowAllCommentsHS
        Me.mnuEditDropdowns.Name = "mnuEditDropdowns"
        Me.mnuEditDropdowns.Size = New System.Drawing.Size(256, 22)
        Me.mnuEditDropdowns.Text = "&Show Drop-downs"
        Me.mnuEditDropdowns.ToolTipText = resources.GetString("mnuEditDropdowns.ToolTipText")
        Me.mnuEditDropdowns.Visible = False
        '
        'mnuEditAppendRecord
        '
        Me.mnuEditAppendRecord.Image = My.Resources.Resources.AddTableHS
        Me.mnuEditAppendRecord.Name = "mnuEditAppendRecord"
        Me.mnuEditAppendRecord.Size = New System.Drawing.Size(256, 22)
        Me.mnuEditAppendRecord.Text = "&Append Record"
        Me.mnuEditAppendRecord.ToolTipText = "Append record to table"
        Me.mnuEditAppendRecord.Visible = False
        '
        'mnuEditDeleteRecord
        '
        Me.mnuEditDeleteRecord.Image = My.Resources.Resources.DeleteHS
        Me.mnuEditDeleteRecord.Name = "mnuEditDeleteRecord"
        Me.mnuEditDeleteRecord.Size = New System.Drawing.Size(256, 22)
        Me.mnuEditDeleteRecord.Text = "&Delete Record"
        Me.mnuEditDeleteRecord.ToolTipText = "Delete currently selected record"
        Me.mnuEditDeleteRecord.Visible = False
        '
        'mnuEditSepGrid
        '
        Me.mnuEditSepGrid.Name = "mnuEditSepGrid"
        Me.mnuEditSepGrid.Size = New System.Drawing.Size(253, 6)
        '
        'mnuEditFind
        '
        Me.mnuEditFind.Image = My.Resources.Resources.FindHS
        Me.mnuEditFind.Name = "mnuEditFind"
        Me.mnuEditFind.Size = New System.Drawing.Size(256, 22)
        Me.mnuEditFind.Text = "&Find..."
        Me.mnuEditFind.ToolTipText = "Find data from the currently displayed records in the browser. To actually select " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "data for processing," &
    " you must use one of the items on the Select Menu. "
        '
        'mnuEditFilter
        '
        Me.mnuEditFilter.Image = My.Resources.Resources.Filter2HS
        Me.mnuEditFilter.Name = "mnuEditFilter"
        Me.mnuEditFilter.Size = New System.Drawing.Size(256, 22)
        Me.mnuEditFilter.Text = "&Filter..."
        Me.mnuEditFilter.ToolTipText = "Filter data from the currently displayed records in the browser. To actually select " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "data for processing," &
    " you must use one of the items on the Select Menu. "
        '
        'mnuEditSort
        '
        Me.mnuEditSort.Image = My.Resources.Resources.Sort
        Me.mnuEditSort.ImageTransparentColor = System.Drawing.Color.Fuchsia
        Me.mnuEditSort.Name = "mnuEditSort"
        Me.mnuEditSort.Size = New System.Drawing.Size(256, 22)
        Me.mnuEditSort.Text = "&Sort..."
        Me.mnuEditSort.ToolTipText = "Specify the order of the records you want displayed in the browser"
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(253, 6)
        '
        'mnuEditRefresh
        '
        Me.mnuEditRefresh.Image = My.Resources.Resources.RefreshDocViewHS
        Me.mnuEditRefresh.Name = "mnuEditRefresh"
        Me.mnuEditRefresh.ShortcutKeys = System.Windows.Forms.Keys.F5
        Me.mnuEditRefresh.Size = New System.Drawing.Size(256, 22)
        Me.mnuEditRefresh.Text = "&Refresh Browser Contents"
        Me.mnuEditRefresh.ToolTipText = "Refresh contents of active browser, allowing" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "records recently added and edited" &
    " by other" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "users to appear."
        '
        'mnuEditShowAll
        '
        Me.mnuEditShowAll.Image = My.Resources.Resources.OrgChartHS
        Me.mnuEditShowAll.Name = "mnuEditShowAll"
        Me.mnuEditShowAll.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.W), System.Windows.Forms.Keys)
        Me.mnuEditShowAll.Size = New System.Drawing.Size(256, 22)
        Me.mnuEditShowAll.Text = "Show All &Owners' Records"
        Me.mnuEditShowAll.ToolTipText = "Show the Owner column and display all records regardless of ownership"
        '
        'mnuEditResetOwner
        '
        Me.mnuEditResetOwner.Image = My.Resources.Resources.AttachmentHS
        Me.mnuEditResetOwner.Name = "mnuEditResetOwner"
        Me.mnuEditResetOwner.Size = New System.Drawing.Size(256, 22)
        Me.mnuEditResetOwner.Text = "Reset O&wnership of All Records"
        Me.mnuEditResetOwner.ToolTipText = "Reset the ""Owner"" field of all records in this table to the " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "username you specified unde" &
    "r Application Preferences;" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "this affects the default visibility of records in Wo" &
    "rking tables"
        '
        'ToolStripSeparator6
        '
        Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
        Me.ToolStripSeparator6.Size = New System.Drawing.Size(253, 6)
        '
        'mnuEditCount
        '
        Me.mnuEditCount.Image = My.Resources.Resources.compareversionsHS
        Me.mnuEditCount.Name = "mnuEditCount"
        Me.mnuEditCount.Size = New System.Drawing.Size(256, 22)
        Me.mnuEditCount.Text = "Display Record Co&unt"
        Me.mnuEditCount.ToolTipText = "Display the total number of records in the current browser" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "(this may take a long time for l" &
    "arge tables)"
        '
        'mnuEditSepBackup
        '
        Me.mnuEditSepBackup.Name = "mnuEditSepBackup"
        Me.mnuEditSepBackup.Size = New System.Drawing.Size(265, 6)
        '
        'mnuEditBackup
        '
        Me.mnuEditBackup.Image = My.Resources.Resources.Edit_RedoHS
        Me.mnuEditBackup.Name = "mnuEditBackup"
        Me.mnuEditBackup.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.B), System.Windows.Forms.Keys)
        Me.mnuEditBackup.Size = New System.Drawing.Size(268, 22)
        Me.mnuEditBackup.Text = "Bac&kup Table"
        Me.mnuEditBackup.ToolTipText = "Create a temporary backup of the current table " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "prior to performing major ed" &
    "iting operation so " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "that you can restore it if you make a mistake."
        '
        'mnuEditRestore
        '
        Me.mnuEditRestore.Image = My.Resources.Resources.Edit_UndoHS
        Me.mnuEditRestore.Name = "mnuEditRestore"
        Me.mnuEditRestore.Size = New System.Drawing.Size(268, 22)
        Me.mnuEditRestore.Text = "&Restore Table"
        Me.mnuEditRestore.ToolTipText = resources.GetString("mnuEditRestore.ToolTipText")
        '
        'ToolStripSeparator16
        '
        Me.ToolStripSeparator16.Name = "ToolStripSeparator16"
        Me.ToolStripSeparator16.Size = New System.Drawing.Size(265, 6)
        '
        'mnuEditDataEntry
        '
        Me.mnuEditDataEntry.Image = My.Resources.Resources.ShowGridlinesHS
        Me.mnuEditDataEntry.Name = "mnuEditDataEntry"
        Me.mnuEditDataEntry.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.D), System.Windows.Forms.Keys)
        Me.mnuEditDataEntry.Size = New System.Drawing.Size(268, 22)
        Me.mnuEditDataEntry.Text = "Data Entry &Form"
        Me.mnuEditDataEntry.ToolTipText = "Enter data using spreadsheet-style data entry form"
        '
        'mnuEditCopy
        '
        Me.mnuEditCopy.Image = My.Resources.Resources.Copy
        Me.mnuEditCopy.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnuEditCopy.ImageTransparentColor = System.Drawing.Color.Fuchsia
        Me.mnuEditCopy.Name = "mnuEditCopy"
        Me.mnuEditCopy.ShortcutKeys = CType(((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Shift) _
                    Or System.Windows.Forms.Keys.C), System.Windows.Forms.Keys)
        Me.mnuEditCopy.Size = New System.Drawing.Size(268, 22)
        Me.mnuEditCopy.Text = "&Copy Selected Records"
        Me.mnuEditCopy.ToolTipText = "Copy all selected records to clipboard"
        '
        'mnuEditPaste
        '
        Me.mnuEditPaste.Image = My.Resources.Resources.Paste
        Me.mnuEditPaste.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnuEditPaste.ImageTransparentColor = System.Drawing.Color.Fuchsia
        Me.mnuEditPaste.Name = "mnuEditPaste"
        Me.mnuEditPaste.ShortcutKeys = CType(((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Shift) _
                    Or System.Windows.Forms.Keys.V), System.Windows.Forms.Keys)
        Me.mnuEditPaste.Size = New System.Drawing.Size(268, 22)
        Me.mnuEditPaste.Text = "&Paste/Import Records"
        Me.mnuEditPaste.ToolTipText = "Import tabular text data from clipboard" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "into current Working table"
        '
        'mnuEditSepPaste
        '
        Me.mnuEditSepPaste.Name = "mnuEditSepPaste"
        Me.mnuEditSepPaste.Size = New System.Drawing.Size(265, 6)
        '
        'mnuEditDelete
        '
        Me.mnuEditDelete.Image = My.Resources.Resources.DeleteTable
        Me.mnuEditDelete.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnuEditDelete.ImageTransparentColor = System.Drawing.Color.Fuchsia
        Me.mnuEditDelete.Name = "mnuEditDelete"
        Me.mnuEditDelete.Size = New System.Drawing.Size(268, 22)
        Me.mnuEditDelete.Text = "&Delete Selected Records"
        Me.mnuEditDelete.ToolTipText = "Delete records in current Working table" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "(you will prompted to specify criteria)"
        '
        'mnuEditDeleteAll
        '
        Me.mnuEditDeleteAll.Image = My.Resources.Resources.Delete
        Me.mnuEditDeleteAll.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnuEditDeleteAll.ImageTransparentColor = System.Drawing.Color.Fuchsia
        Me.mnuEditDeleteAll.Name = "mnuEditDeleteAll"
        Me.mnuEditDeleteAll.Size = New System.Drawing.Size(268, 22)
        Me.mnuEditDeleteAll.Text = "Delete All &Records"
        Me.mnuEditDeleteAll.ToolTipText = "Delete all records in table" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "(you will be prompted to confirm)"
        '
        'mnuEditSepDelete
        '
        Me.mnuEditSepDelete.Name = "mnuEditSepDelete"
        Me.mnuEditSepDelete.Size = New System.Drawing.Size(265, 6)
        '
        'mnuEditChange
        '
        Me.mnuEditChange.Image = My.Resources.Resources.SychronizeList
        Me.mnuEditChange.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnuEditChange.ImageTransparentColor = System.Drawing.Color.Fuchsia
        Me.mnuEditChange.Name = "mnuEditChange"
        Me.mnuEditChange.Size = New System.Drawing.Size(268, 22)
        Me.mnuEditChange.Text = "Chan&ge Selected Records"
        Me.mnuEditChange.ToolTipText = "Change values in selected records and optionally copy them to " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "create new records; you can either us" &
    "e previously selected " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "records or be prompted to specify criteria"
        '
        'mnuEditConvert
        '
        Me.mnuEditConvert.Image = My.Resources.Resources.ZoomHS
        Me.mnuEditConvert.Name = "mnuEditConvert"
        Me.mnuEditConvert.Size = New System.Drawing.Size(268, 22)
        Me.mnuEditConvert.Text = "Co&nvert Records"
        Me.mnuEditConvert.ToolTipText = "Convert fields in records using Conversion Groups"
        '
        'mnuEditCompress
        '
        Me.mnuEditCompress.Name = "mnuEditCompress"
        Me.mnuEditCompress.Size = New System.Drawing.Size(268, 22)
        Me.mnuEditCompress.Text = "Compress Time Series..."
        Me.mnuEditCompress.Visible = False
        '
        'mnuEditTimeSeries
        '
        Me.mnuEditTimeSeries.Image = My.Resources.Resources.BtnEditTS
        Me.mnuEditTimeSeries.ImageTransparentColor = System.Drawing.Color.Silver
        Me.mnuEditTimeSeries.Name = "mnuEditTimeSeries"
        Me.mnuEditTimeSeries.Size = New System.Drawing.Size(268, 22)
        Me.mnuEditTimeSeries.Text = "Edit as Time Series..."
        Me.mnuEditTimeSeries.ToolTipText = "Apply corrections to continuously recorded time series data"
        '
        'mnuEditSepTimeSeries
        '
        Me.mnuEditSepTimeSeries.Name = "mnuEditSepTimeSeries"
        Me.mnuEditSepTimeSeries.Size = New System.Drawing.Size(265, 6)
        '
        'mnuEditCheck
        '
        Me.mnuEditCheck.Image = My.Resources.Resources.CheckGrammarHS
        Me.mnuEditCheck.Name = "mnuEditCheck"
        Me.mnuEditCheck.Size = New System.Drawing.Size(268, 22)
        Me.mnuEditCheck.Text = "Chec&k Tables..."
        Me.mnuEditCheck.ToolTipText = "Check one or more data tables to find missing Support table records"
        '
        'mnuEditSearch
        '
        Me.mnuEditSearch.Image = My.Resources.Resources.FindHS
        Me.mnuEditSearch.Name = "mnuEditSearch"
        Me.mnuEditSearch.Size = New System.Drawing.Size(268, 22)
        Me.mnuEditSearch.Text = "&Search in Tables..."
        Me.mnuEditSearch.ToolTipText = "Search for selected Station ID and/or PCode in all working tables"
        '
        'ToolStripSeparator26
        '
        Me.ToolStripSeparator26.Name = "ToolStripSeparator26"
        Me.ToolStripSeparator26.Size = New System.Drawing.Size(265, 6)
        '
        'mnuEditInfo
        '
        Me.mnuEditInfo.Image = My.Resources.Resources.EditInformationHS
        Me.mnuEditInfo.Name = "mnuEditInfo"
        Me.mnuEditInfo.Size = New System.Drawing.Size(268, 22)
        Me.mnuEditInfo.Text = "Edit &Table Info..."
        Me.mnuEditInfo.ToolTipText = "Edit table information (metadata) for selected " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Working table stored in Tracking Supp" &
    "ort table"
        '
        'mnuEditJournal
        '
        Me.mnuEditJournal.Image = My.Resources._126_Edit_16x16_72
        Me.mnuEditJournal.Name = "mnuEditJournal"
        Me.mnuEditJournal.Size = New System.Drawing.Size(268, 22)
        Me.mnuEditJournal.Text = "Add &Journal Entry..."
        Me.mnuEditJournal.ToolTipText = "Add new miscellaneous journal entry and associate with currently active table"
        '
        'mnuEditSepOwner
        '
        Me.mnuEditSepOwner.Name = "mnuEditSepOwner"
        Me.mnuEditSepOwner.Size = New System.Drawing.Size(265, 6)
        '
        'mnuEditImport
        '
        Me.mnuEditImport.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuEditImportFile, Me.mnuFileOpenFile, Me.mnuFileDataFiles, Me.mnuEditImportLSPC, Me.mnuEditImportDownload, Me.mnuEditImportICIS, Me.mnuEditImportSB19})
        Me.mnuEditImport.Image = My.Resources.Resources.ImportXML
        Me.mnuEditImport.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnuEditImport.ImageTransparentColor = System.Drawing.Color.Fuchsia
        Me.mnuEditImport.Name = "mnuEditImport"
        Me.mnuEditImport.Size = New System.Drawing.Size(268, 22)
        Me.mnuEditImport.Text = "&Import"
        Me.mnuEditImport.ToolTipText = "Import data from a variety" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "of text, spreadsheet, and" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "database file formats"
        '
        'mnuEditImportFile
        '
        Me.mnuEditImportFile.Image = My.Resources.Resources.ImportXML
        Me.mnuEditImportFile.ImageTransparentColor = System.Drawing.Color.Fuchsia
        Me.mnuEditImportFile.Name = "mnuEditImportFile"
        Me.mnuEditImportFile.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.I), System.Windows.Forms.Keys)
        Me.mnuEditImportFile.Size = New System.Drawing.Size(215, 22)
        Me.mnuEditImportFile.Text = "Import &Data File..."
        Me.mnuEditImportFile.ToolTipText = "Import data from a variety " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "of import file formats using" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "powerful WRDB import utility"
        '
        'mnuFileOpenFile
        '
        Me.mnuFileOpenFile.Image = My.Resources.Resources.openfolderHS
        Me.mnuFileOpenFile.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnuFileOpenFile.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.mnuFileOpenFile.Name = "mnuFileOpenFile"
        Me.mnuFileOpenFile.Size = New System.Drawing.Size(215, 22)
        Me.mnuFileOpenFile.Text = "&Open Data File/Table..."
        Me.mnuFileOpenFile.ToolTipText = "Open a data file or table in one of several formats and " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "append to current Working table; is easier than using" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "WRDB import tool, but has fewer features."
        '
        'mnuFileDataFiles
        '
        Me.mnuFileDataFiles.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuFileSaveFile, Me.mnuFileConvertFile, Me.ToolStripSeparator2})
        Me.mnuFileDataFiles.Image = My.Resources.Resources.openfolderHS
        Me.mnuFileDataFiles.Name = "mnuFileDataFiles"
        Me.mnuFileDataFiles.Size = New System.Drawing.Size(215, 22)
        Me.mnuFileDataFiles.Text = "&Open Data File/Table"
        Me.mnuFileDataFiles.ToolTipText = "Open from or save directly to several data file formats"
        Me.mnuFileDataFiles.Visible = False
        '
        'mnuFileSaveFile
        '
        Me.mnuFileSaveFile.Image = My.Resources.Resources.saveHS
        Me.mnuFileSaveFile.Name = "mnuFileSaveFile"
        Me.mnuFileSaveFile.Size = New System.Drawing.Size(173, 22)
        Me.mnuFileSaveFile.Text = "Sa&ve Data File..."
        Me.mnuFileSaveFile.ToolTipText = "Save entire contents of current Working table " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "in one of several suppor" &
    "ted file formats (to save" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "only selected data, use Output | Export)"
        '
        'mnuFileConvertFile
        '
        Me.mnuFileConvertFile.Image = My.Resources.Resources.DoubleRightArrowHS
        Me.mnuFileConvertFile.Name = "mnuFileConvertFile"
        Me.mnuFileConvertFile.Size = New System.Drawing.Size(173, 22)
        Me.mnuFileConvertFile.Text = "&Convert Data File..."
        Me.mnuFileConvertFile.ToolTipText = "Directly convert one type of data file to another"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(170, 6)
        '
        'mnuEditImportLSPC
        '
        Me.mnuEditImportLSPC.Image = My.Resources.Resources.Table
        Me.mnuEditImportLSPC.ImageTransparentColor = System.Drawing.Color.Fuchsia
        Me.mnuEditImportLSPC.Name = "mnuEditImportLSPC"
        Me.mnuEditImportLSPC.Size = New System.Drawing.Size(215, 22)
        Me.mnuEditImportLSPC.Text = "&LSPC/EFDC Files..."
        Me.mnuEditImportLSPC.ToolTipText = "Import all data from LSPC .air or .out files"
        '
        'mnuEditImportDownload
        '
        Me.mnuEditImportDownload.Image = My.Resources.Resources.BuilderDialog_movedown
        Me.mnuEditImportDownload.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnuEditImportDownload.ImageTransparentColor = System.Drawing.Color.Fuchsia
        Me.mnuEditImportDownload.Name = "mnuEditImportDownload"
        Me.mnuEditImportDownload.Size = New System.Drawing.Size(215, 22)
        Me.mnuEditImportDownload.Text = "Do&wnload Data..."
        Me.mnuEditImportDownload.ToolTipText = "Download data from a variety of public sources"
        '
        'mnuEditImportICIS
        '
        Me.mnuEditImportICIS.Name = "mnuEditImportICIS"
        Me.mnuEditImportICIS.Size = New System.Drawing.Size(215, 22)
        Me.mnuEditImportICIS.Text = "&ICIS/NPDES..."
        Me.mnuEditImportICIS.ToolTipText = "Import data acquired from ICIS/NPDES"
        Me.mnuEditImportICIS.Visible = False
        '
        'mnuEditImportSB19
        '
        Me.mnuEditImportSB19.Image = My.Resources.Resources.Seabird
        Me.mnuEditImportSB19.Name = "mnuEditImportSB19"
        Me.mnuEditImportSB19.ShortcutKeys = CType(((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Shift) _
                    Or System.Windows.Forms.Keys.I), System.Windows.Forms.Keys)
        Me.mnuEditImportSB19.Size = New System.Drawing.Size(215, 22)
        Me.mnuEditImportSB19.Text = "&Seabird SB-19"
        Me.mnuEditImportSB19.ToolTipText = "Import data from SB-19 .hex or .cap file"
        '
        'mnuEditAppend
        '
        Me.mnuEditAppend.Image = My.Resources.Resources.AddTable
        Me.mnuEditAppend.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnuEditAppend.ImageTransparentColor = System.Drawing.Color.Fuchsia
        Me.mnuEditAppend.Name = "mnuEditAppend"
        Me.mnuEditAppend.Size = New System.Drawing.Size(268, 22)
        Me.mnuEditAppend.Text = "&Append Tables..."
        Me.mnuEditAppend.ToolTipText = "Append data from another project's Working tables"
        '
        'mnuEditSepAppend
        '
        Me.mnuEditSepAppend.Name = "mnuEditSepAppend"
        Me.mnuEditSepAppend.Size = New System.Drawing.Size(265, 6)
        '
        'mnuCalc
        '
        Me.mnuCalc.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuCalcNew, Me.mnuCalcAggregate, Me.mnuCalcDOSat, Me.mnuCalcLoad, Me.mnuCalcTSI, Me.mnuCalcWQI, Me.mnuCalcLowFlow, Me.mnuCalcMetals, Me.mnuCalcSynth})
        Me.mnuCalc.Image = My.Resources.Resources.Calculator
        Me.mnuCalc.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnuCalc.ImageTransparentColor = System.Drawing.Color.Fuchsia
        Me.mnuCalc.Name = "mnuCalc"
        Me.mnuCalc.Size = New System.Drawing.Size(268, 22)
        Me.mnuCalc.Text = "Ca&lculate"
        Me.mnuCalc.ToolTipText = "Calculate new data and add to current Working table"
        '
        'mnuCalcNew
        '
        Me.mnuCalcNew.Image = My.Resources.Resources.CalculatorNew
        Me.mnuCalcNew.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnuCalcNew.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.mnuCalcNew.Name = "mnuCalcNew"
        Me.mnuCalcNew.Size = New System.Drawing.Size(206, 22)
        Me.mnuCalcNew.Text = "&New Data"
        Me.mnuCalcNew.ToolTipText = "Calculate new data records based on one or two PCodes, calculate averages or tota" &
    "ls from smaller time-step data, filter short time-step data to remove unnecessar" &
    "y points, or calculate a sinusoidal fit"
        '
        'mnuCalcAggregate
        '
        Me.mnuCalcAggregate.Image = My.Resources.Resources.CalculatorAgg
        Me.mnuCalcAggregate.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnuCalcAggregate.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.mnuCalcAggregate.Name = "mnuCalcAggregate"
        Me.mnuCalcAggregate.Size = New System.Drawing.Size(206, 22)
        Me.mnuCalcAggregate.Text = "&Aggregate"
        Me.mnuCalcAggregate.ToolTipText = "Aggregate existing data by totaling or averaging over specified period"
        '
        'mnuCalcDOSat
        '
        Me.mnuCalcDOSat.Image = My.Resources.Resources.CalculatorDO
        Me.mnuCalcDOSat.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnuCalcDOSat.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.mnuCalcDOSat.Name = "mnuCalcDOSat"
        Me.mnuCalcDOSat.Size = New System.Drawing.Size(206, 22)
        Me.mnuCalcDOSat.Text = "&DO Saturation"
        Me.mnuCalcDOSat.ToolTipText = "Calculate DO saturation, percent saturation, and/or deficit given concurrent DO " &
    "and temperature measurements"
        '
        'mnuCalcLoad
        '
        Me.mnuCalcLoad.Image = My.Resources.Resources.CalculatorLoad
        Me.mnuCalcLoad.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnuCalcLoad.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.mnuCalcLoad.Name = "mnuCalcLoad"
        Me.mnuCalcLoad.Size = New System.Drawing.Size(206, 22)
        Me.mnuCalcLoad.Text = "&Loads"
        Me.mnuCalcLoad.ToolTipText = "Calculate loads given concurrent concentrations and flow"
        '
        'mnuCalcTSI
        '
        Me.mnuCalcTSI.Image = My.Resources.Resources.CalculatorTSI
        Me.mnuCalcTSI.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnuCalcTSI.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.mnuCalcTSI.Name = "mnuCalcTSI"
        Me.mnuCalcTSI.Size = New System.Drawing.Size(206, 22)
        Me.mnuCalcTSI.Text = "&Trophic State Index"
        Me.mnuCalcTSI.ToolTipText = "Calculate TSI using from one to four variables"
        '
        'mnuCalcWQI
        '
        Me.mnuCalcWQI.Image = My.Resources.Resources.CalculatorWQI
        Me.mnuCalcWQI.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnuCalcWQI.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.mnuCalcWQI.Name = "mnuCalcWQI"
        Me.mnuCalcWQI.Size = New System.Drawing.Size(206, 22)
        Me.mnuCalcWQI.Text = "&Water Quality Index"
        Me.mnuCalcWQI.ToolTipText = "Calculate WQI using up to 13 variables"
        '
        'mnuCalcLowFlow
        '
        Me.mnuCalcLowFlow.Image = My.Resources.Resources.CalculatorLowFlow
        Me.mnuCalcLowFlow.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnuCalcLowFlow.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.mnuCalcLowFlow.Name = "mnuCalcLowFlow"
        Me.mnuCalcLowFlow.Size = New System.Drawing.Size(206, 22)
        Me.mnuCalcLowFlow.Text = "Annual (Low &Flow) Series"
        Me.mnuCalcLowFlow.ToolTipText = "Calculate the annual series of low or high flows"
        '
        'mnuCalcMetals
        '
        Me.mnuCalcMetals.Image = My.Resources.Resources.CalculatorDissMetals
        Me.mnuCalcMetals.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnuCalcMetals.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.mnuCalcMetals.Name = "mnuCalcMetals"
        Me.mnuCalcMetals.Size = New System.Drawing.Size(206, 22)
        Me.mnuCalcMetals.Text = "Dissolved &Metals"
        Me.mnuCalcMetals.Visible = False
        '
        'mnuCalcSynth
        '
        Me.mnuCalcSynth.Image = My.Resources.Resources.CalculatorSynth
        Me.mnuCalcSynth.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.mnuCalcSynth.Name = "mnuCalcSynth"
        Me.mnuCalcSynth.Size = New System.Drawing.Size(206, 22)
        Me.mnuCalcSynth.Text = "&Synthetic Time Series"
        '
        'mnuEditSepValidate
        '
        Me.mnuEditSepValidate.Name = "mnuEditSepValidate"
        Me.mnuEditSepValidate.Size = New System.Drawing.Size(265, 6)
        '
        'mnuEditValidate
        '
        Me.mnuEditValidate.Image = My.Resources.Resources.FormRun
        Me.mnuEditValidate.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnuEditValidate.ImageTransparentColor = System.Drawing.Color.Fuchsia
        Me.mnuEditValidate.Name = "mnuEditValidate"
        Me.mnuEditValidate.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.R), System.Windows.Forms.Keys)
        Me.mnuEditValidate.Size = New System.Drawing.Size(268, 22)
        Me.mnuEditValidate.Text = "&Validate Records"
        Me.mnuEditValidate.ToolTipText = "Validate records in the current browser;" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "this allows them to be transferred to the" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Master t" &
    "able"
        '
        'mnuEditTransfer
        '
        Me.mnuEditTransfer.Image = My.Resources.Resources.AddToFavorites
        Me.mnuEditTransfer.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnuEditTransfer.ImageTransparentColor = System.Drawing.Color.Fuchsia
        Me.mnuEditTransfer.Name = "mnuEditTransfer"
        Me.mnuEditTransfer.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.T), System.Windows.Forms.Keys)
        Me.mnuEditTransfer.Size = New System.Drawing.Size(268, 22)
        Me.mnuEditTransfer.Text = "&Transfer to Master Table"
        Me.mnuEditTransfer.ToolTipText = "This will assign a tracking ID and copy all selected" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "validated records to the current Master ta" &
    "ble"
        '
        'mnuSelect
        '
        Me.mnuSelect.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuSelectAll, Me.mnuSelectAllTables, Me.mnuSelectRanges, Me.mnuSelectAdvanced, Me.mnuSelectSQL, Me.mnuSelectSaved, Me.mnuSelectSep1, Me.mnuSelectDisplay})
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
        'mnuSelectAllTables
        '
        Me.mnuSelectAllTables.Image = My.Resources.Resources.CascadeWindowsHS
        Me.mnuSelectAllTables.Name = "mnuSelectAllTables"
        Me.mnuSelectAllTables.Size = New System.Drawing.Size(213, 22)
        Me.mnuSelectAllTables.Text = "Select From All &Tables"
        Me.mnuSelectAllTables.ToolTipText = "Select all records from all open tables"
        '
        'mnuSelectRanges
        '
        Me.mnuSelectRanges.Image = My.Resources.Resources.Btnrange2
        Me.mnuSelectRanges.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnuSelectRanges.ImageTransparentColor = System.Drawing.Color.Silver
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
        Me.mnuSelectDelete.ToolTipText = "Select one or more saved queries to delete"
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
        Me.mnuOutput.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuReport, Me.mnuGraph, Me.mnuOutputGIS, Me.ToolStripSeparator8, Me.mnuScripts, Me.mnuRScriptSep, Me.mnuOutputView, Me.mnuOutputExport, Me.mnuOutputSave, Me.mnuOutputMove})
        Me.mnuOutput.Name = "mnuOutput"
        Me.mnuOutput.Size = New System.Drawing.Size(57, 19)
        Me.mnuOutput.Text = "&Output"
        Me.mnuOutput.ToolTipText = "Output selected data to report, graphs, or files"
        '
        'mnuReport
        '
        Me.mnuReport.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuRptSummarize, Me.mnuRptSort, Me.mnuRptScreen, Me.mnuRptSaved, Me.ToolStripSeparator12, Me.mnuRptSQLServer, Me.mnuRptPowerBI})
        Me.mnuReport.Image = My.Resources.Resources.NewReport
        Me.mnuReport.ImageTransparentColor = System.Drawing.Color.Fuchsia
        Me.mnuReport.Name = "mnuReport"
        Me.mnuReport.Size = New System.Drawing.Size(191, 22)
        Me.mnuReport.Text = "&Reports"
        '
        'mnuRptSummarize
        '
        Me.mnuRptSummarize.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuRptStaPCode, Me.mnuRptPCodeSta, Me.mnuRptCCodePCodeSta, Me.ToolStripSeparator1, Me.mnuRptSta, Me.mnuRptPCode, Me.mnuRptCCode, Me.mnuRptCCodeRCode, Me.mnuRptCCodePCode, Me.mnuRptSepStats, Me.mnuRptStats, Me.mnuRptExcursions, Me.mnuRptCompStats, Me.ToolStripSeparator27, Me.mnuRptAnnual, Me.mnuRptAvail})
        Me.mnuRptSummarize.Image = My.Resources.Resources.RptSortSta
        Me.mnuRptSummarize.Name = "mnuRptSummarize"
        Me.mnuRptSummarize.Size = New System.Drawing.Size(149, 22)
        Me.mnuRptSummarize.Text = "&Summarize by"
        '
        'mnuRptStaPCode
        '
        Me.mnuRptStaPCode.Image = My.Resources.Resources.BtnRptSP
        Me.mnuRptStaPCode.ImageTransparentColor = System.Drawing.Color.Silver
        Me.mnuRptStaPCode.Name = "mnuRptStaPCode"
        Me.mnuRptStaPCode.ShortcutKeys = CType(((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Shift) _
                    Or System.Windows.Forms.Keys.A), System.Windows.Forms.Keys)
        Me.mnuRptStaPCode.Size = New System.Drawing.Size(255, 22)
        Me.mnuRptStaPCode.Text = "S&tation && Parameter"
        Me.mnuRptStaPCode.ToolTipText = "Prepare report summarizing data by station ID and parameter code"
        '
        'mnuRptPCodeSta
        '
        Me.mnuRptPCodeSta.Image = My.Resources.Resources.BtnRptPS
        Me.mnuRptPCodeSta.ImageTransparentColor = System.Drawing.Color.Silver
        Me.mnuRptPCodeSta.Name = "mnuRptPCodeSta"
        Me.mnuRptPCodeSta.ShortcutKeys = CType(((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Shift) _
                    Or System.Windows.Forms.Keys.R), System.Windows.Forms.Keys)
        Me.mnuRptPCodeSta.Size = New System.Drawing.Size(255, 22)
        Me.mnuRptPCodeSta.Text = "P&arameter && Station"
        Me.mnuRptPCodeSta.ToolTipText = "Prepare report summarizing data by parameter code and station ID"
        '
        'mnuRptCCodePCodeSta
        '
        Me.mnuRptCCodePCodeSta.Image = CType(resources.GetObject("mnuRptCCodePCodeSta.Image"), System.Drawing.Image)
        Me.mnuRptCCodePCodeSta.ImageTransparentColor = System.Drawing.Color.Silver
        Me.mnuRptCCodePCodeSta.Name = "mnuRptCCodePCodeSta"
        Me.mnuRptCCodePCodeSta.Size = New System.Drawing.Size(255, 22)
        Me.mnuRptCCodePCodeSta.Text = "&CCode, PCode && Station"
        Me.mnuRptCCodePCodeSta.ToolTipText = "Prepare report summarizing data by composing code, parameter code and station ID" &
    ""
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(252, 6)
        '
        'mnuRptSta
        '
        Me.mnuRptSta.Image = My.Resources.Resources.BtnRptS
        Me.mnuRptSta.ImageTransparentColor = System.Drawing.Color.Silver
        Me.mnuRptSta.Name = "mnuRptSta"
        Me.mnuRptSta.ShortcutKeys = CType(((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Shift) _
                    Or System.Windows.Forms.Keys.S), System.Windows.Forms.Keys)
        Me.mnuRptSta.Size = New System.Drawing.Size(255, 22)
        Me.mnuRptSta.Text = "&Station"
        Me.mnuRptSta.ToolTipText = "Prepare report summarizing data by station ID"
        '
        'mnuRptPCode
        '
        Me.mnuRptPCode.Image = My.Resources.Resources.BtnRptP
        Me.mnuRptPCode.ImageTransparentColor = System.Drawing.Color.Silver
        Me.mnuRptPCode.Name = "mnuRptPCode"
        Me.mnuRptPCode.ShortcutKeys = CType(((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Shift) _
                    Or System.Windows.Forms.Keys.P), System.Windows.Forms.Keys)
        Me.mnuRptPCode.Size = New System.Drawing.Size(255, 22)
        Me.mnuRptPCode.Text = "&Parameter"
        Me.mnuRptPCode.ToolTipText = "Prepare report summarizing data by parameter code"
        '
        'mnuRptCCode
        '
        Me.mnuRptCCode.Image = My.Resources.Resources.BtnRptC
        Me.mnuRptCCode.ImageTransparentColor = System.Drawing.Color.Silver
        Me.mnuRptCCode.Name = "mnuRptCCode"
        Me.mnuRptCCode.Size = New System.Drawing.Size(255, 22)
        Me.mnuRptCCode.Text = "CCo&de"
        Me.mnuRptCCode.ToolTipText = "Prepare report summarizing data by compositing code"
        '
        'mnuRptCCodeRCode
        '
        Me.mnuRptCCodeRCode.Image = My.Resources.Resources.BtnRptCR
        Me.mnuRptCCodeRCode.ImageTransparentColor = System.Drawing.Color.Silver
        Me.mnuRptCCodeRCode.Name = "mnuRptCCodeRCode"
        Me.mnuRptCCodeRCode.Size = New System.Drawing.Size(255, 22)
        Me.mnuRptCCodeRCode.Text = "CCode && &RCode"
        Me.mnuRptCCodeRCode.ToolTipText = "Prepare report summarizing data by compositing code and result code"
        '
        'mnuRptCCodePCode
        '
        Me.mnuRptCCodePCode.Image = My.Resources.Resources.BtnRptCP
        Me.mnuRptCCodePCode.ImageTransparentColor = System.Drawing.Color.Silver
        Me.mnuRptCCodePCode.Name = "mnuRptCCodePCode"
        Me.mnuRptCCodePCode.Size = New System.Drawing.Size(255, 22)
        Me.mnuRptCCodePCode.Text = "CC&ode && PCode"
        Me.mnuRptCCodePCode.ToolTipText = "Prepare report summarizing data by compositing code and parameter code"
        '
        'mnuRptSepStats
        '
        Me.mnuRptSepStats.Name = "mnuRptSepStats"
        Me.mnuRptSepStats.Size = New System.Drawing.Size(252, 6)
        '
        'mnuRptStats
        '
        Me.mnuRptStats.Image = My.Resources.Resources.BtnRptStats
        Me.mnuRptStats.ImageTransparentColor = System.Drawing.Color.Silver
        Me.mnuRptStats.Name = "mnuRptStats"
        Me.mnuRptStats.Size = New System.Drawing.Size(255, 22)
        Me.mnuRptStats.Text = "Param&eter Statistics"
        Me.mnuRptStats.ToolTipText = "Prepare report summarizing data statistics by branch ID, station ID, parameter co" &
    "de, etc."
        '
        'mnuRptExcursions
        '
        Me.mnuRptExcursions.Name = "mnuRptExcursions"
        Me.mnuRptExcursions.Size = New System.Drawing.Size(255, 22)
        Me.mnuRptExcursions.Text = "Parameter E&xcursions"
        Me.mnuRptExcursions.ToolTipText = "Prepare report summarizing and detailing all parameter excursions"
        '
        'mnuRptCompStats
        '
        Me.mnuRptCompStats.Name = "mnuRptCompStats"
        Me.mnuRptCompStats.Size = New System.Drawing.Size(255, 22)
        Me.mnuRptCompStats.Text = "C&omparative Statistics"
        Me.mnuRptCompStats.ToolTipText = "Prepare report comparing statistics from two datasets"
        '
        'ToolStripSeparator27
        '
        Me.ToolStripSeparator27.Name = "ToolStripSeparator27"
        Me.ToolStripSeparator27.Size = New System.Drawing.Size(252, 6)
        Me.ToolStripSeparator27.Visible = False
        '
        'mnuRptAnnual
        '
        Me.mnuRptAnnual.Name = "mnuRptAnnual"
        Me.mnuRptAnnual.Size = New System.Drawing.Size(255, 22)
        Me.mnuRptAnnual.Text = "Annual Report by Station"
        Me.mnuRptAnnual.ToolTipText = "Create annual summary report for a given station"
        Me.mnuRptAnnual.Visible = False
        '
        'mnuRptAvail
        '
        Me.mnuRptAvail.Name = "mnuRptAvail"
        Me.mnuRptAvail.Size = New System.Drawing.Size(255, 22)
        Me.mnuRptAvail.Text = "&Data Availability"
        Me.mnuRptAvail.ToolTipText = "Display the availability of data by station and parameter"
        '
        'mnuRptSort
        '
        Me.mnuRptSort.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuRptSortSta, Me.mnuRptSortPCode, Me.mnuRptSortCCode, Me.mnuRptSortDate, Me.mnuRptSortHeading})
        Me.mnuRptSort.Image = My.Resources.Resources.Sort
        Me.mnuRptSort.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.mnuRptSort.Name = "mnuRptSort"
        Me.mnuRptSort.Size = New System.Drawing.Size(149, 22)
        Me.mnuRptSort.Text = "S&ort by"
        '
        'mnuRptSortSta
        '
        Me.mnuRptSortSta.Image = My.Resources.Resources.RptSortSta
        Me.mnuRptSortSta.Name = "mnuRptSortSta"
        Me.mnuRptSortSta.Size = New System.Drawing.Size(129, 22)
        Me.mnuRptSortSta.Text = "&Station"
        Me.mnuRptSortSta.ToolTipText = "Prepare report listing all data sorted by station ID"
        '
        'mnuRptSortPCode
        '
        Me.mnuRptSortPCode.Image = My.Resources.Resources.RptSortPCode
        Me.mnuRptSortPCode.Name = "mnuRptSortPCode"
        Me.mnuRptSortPCode.Size = New System.Drawing.Size(129, 22)
        Me.mnuRptSortPCode.Text = "&Parameter"
        Me.mnuRptSortPCode.ToolTipText = "Prepare report listing all data sorted by parameter code"
        '
        'mnuRptSortCCode
        '
        Me.mnuRptSortCCode.Image = My.Resources.Resources.RptSortCCode
        Me.mnuRptSortCCode.Name = "mnuRptSortCCode"
        Me.mnuRptSortCCode.Size = New System.Drawing.Size(129, 22)
        Me.mnuRptSortCCode.Text = "&CCode"
        Me.mnuRptSortCCode.ToolTipText = "Prepare report listing all data sorted by compositing code"
        '
        'mnuRptSortDate
        '
        Me.mnuRptSortDate.Image = My.Resources.Resources.RptSortDate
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
        Me.mnuRptScreen.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuRptScreenLab, Me.mnuRptScreenCrit, Me.mnuRptScreenOutliers})
        Me.mnuRptScreen.Image = My.Resources.Resources.Filter2HS
        Me.mnuRptScreen.Name = "mnuRptScreen"
        Me.mnuRptScreen.Size = New System.Drawing.Size(149, 22)
        Me.mnuRptScreen.Text = "S&creen by"
        '
        'mnuRptScreenLab
        '
        Me.mnuRptScreenLab.Name = "mnuRptScreenLab"
        Me.mnuRptScreenLab.Size = New System.Drawing.Size(187, 22)
        Me.mnuRptScreenLab.Text = "&Lab Test Limits"
        Me.mnuRptScreenLab.ToolTipText = "Prepare summary report listing all values outside the laboratory test limits"
        '
        'mnuRptScreenCrit
        '
        Me.mnuRptScreenCrit.Name = "mnuRptScreenCrit"
        Me.mnuRptScreenCrit.Size = New System.Drawing.Size(187, 22)
        Me.mnuRptScreenCrit.Text = "&Water Quality Criteria"
        Me.mnuRptScreenCrit.ToolTipText = "Prepare summary report listing all values outside the water quality criteria limi" &
    "ts"
        '
        'mnuRptScreenOutliers
        '
        Me.mnuRptScreenOutliers.Name = "mnuRptScreenOutliers"
        Me.mnuRptScreenOutliers.Size = New System.Drawing.Size(187, 22)
        Me.mnuRptScreenOutliers.Text = "&Statistical Outliers"
        Me.mnuRptScreenOutliers.ToolTipText = "Prepare summary report listing all values outside their statistical outlier limit" &
    "s"
        '
        'mnuRptSaved
        '
        Me.mnuRptSaved.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuRptSavedCreate, Me.mnuRptSavedEdit, Me.mnuRptSavedDelete, Me.ToolStripSeparator10})
        Me.mnuRptSaved.Image = My.Resources.Resources.SaveAll
        Me.mnuRptSaved.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.mnuRptSaved.Name = "mnuRptSaved"
        Me.mnuRptSaved.Size = New System.Drawing.Size(149, 22)
        Me.mnuRptSaved.Text = "Sa&ved Reports"
        '
        'mnuRptSavedCreate
        '
        Me.mnuRptSavedCreate.Image = My.Resources.Resources.NewReportHS
        Me.mnuRptSavedCreate.Name = "mnuRptSavedCreate"
        Me.mnuRptSavedCreate.Size = New System.Drawing.Size(117, 22)
        Me.mnuRptSavedCreate.Text = "&Create..."
        Me.mnuRptSavedCreate.ToolTipText = "This will allow you to create a new saved report/export."
        '
        'mnuRptSavedEdit
        '
        Me.mnuRptSavedEdit.Image = My.Resources.Resources.EditTable
        Me.mnuRptSavedEdit.ImageTransparentColor = System.Drawing.Color.Fuchsia
        Me.mnuRptSavedEdit.Name = "mnuRptSavedEdit"
        Me.mnuRptSavedEdit.Size = New System.Drawing.Size(117, 22)
        Me.mnuRptSavedEdit.Text = "&Edit..."
        Me.mnuRptSavedEdit.ToolTipText = "Edit saved report/export with text editor"
        '
        'mnuRptSavedDelete
        '
        Me.mnuRptSavedDelete.Image = My.Resources.Resources.DeleteHS
        Me.mnuRptSavedDelete.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnuRptSavedDelete.ImageTransparentColor = System.Drawing.Color.Fuchsia
        Me.mnuRptSavedDelete.Name = "mnuRptSavedDelete"
        Me.mnuRptSavedDelete.Size = New System.Drawing.Size(117, 22)
        Me.mnuRptSavedDelete.Text = "&Delete..."
        Me.mnuRptSavedDelete.ToolTipText = "Select one or more saved reports/exports to delete"
        '
        'ToolStripSeparator10
        '
        Me.ToolStripSeparator10.Name = "ToolStripSeparator10"
        Me.ToolStripSeparator10.Size = New System.Drawing.Size(114, 6)
        '
        'ToolStripSeparator12
        '
        Me.ToolStripSeparator12.Name = "ToolStripSeparator12"
        Me.ToolStripSeparator12.Size = New System.Drawing.Size(146, 6)
        '
        'mnuRptSQLServer
        '
        Me.mnuRptSQLServer.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuRptSQLConfig, Me.ToolStripSeparator3})
        Me.mnuRptSQLServer.Image = My.Resources.Resources.Table
        Me.mnuRptSQLServer.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.mnuRptSQLServer.Name = "mnuRptSQLServer"
        Me.mnuRptSQLServer.Size = New System.Drawing.Size(149, 22)
        Me.mnuRptSQLServer.Text = "&Report Builder"
        '
        'mnuRptSQLConfig
        '
        Me.mnuRptSQLConfig.Image = My.Resources.Resources.PropertiesHS
        Me.mnuRptSQLConfig.Name = "mnuRptSQLConfig"
        Me.mnuRptSQLConfig.Size = New System.Drawing.Size(136, 22)
        Me.mnuRptSQLConfig.Text = "&Configure..."
        Me.mnuRptSQLConfig.ToolTipText = resources.GetString("mnuRptSQLConfig.ToolTipText")
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(133, 6)
        '
        'mnuRptPowerBI
        '
        Me.mnuRptPowerBI.Image = CType(resources.GetObject("mnuRptPowerBI.Image"), System.Drawing.Image)
        Me.mnuRptPowerBI.ImageTransparentColor = System.Drawing.Color.White
        Me.mnuRptPowerBI.Name = "mnuRptPowerBI"
        Me.mnuRptPowerBI.Size = New System.Drawing.Size(149, 22)
        Me.mnuRptPowerBI.Text = "&Power BI..."
        Me.mnuRptPowerBI.ToolTipText = "If your organization uses Microsoft Office 365 Power BI" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "this will open a web browser and na" &
    "vigate to your" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "shared dahsboards and reports"
        '
        'mnuGraph
        '
        Me.mnuGraph.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuGraphTS, Me.mnuGraphSepTS, Me.mnuGraphLong, Me.mnuGraphDepth, Me.mnuGraphWidth, Me.mnuGraphSepProfile, Me.mnuGraphScatter, Me.mnuGraphFreq, Me.mnuGraphProb, Me.mnuGraphFlowDuration})
        Me.mnuGraph.Image = My.Resources.Resources.Graph
        Me.mnuGraph.ImageTransparentColor = System.Drawing.Color.Fuchsia
        Me.mnuGraph.Name = "mnuGraph"
        Me.mnuGraph.Size = New System.Drawing.Size(191, 22)
        Me.mnuGraph.Text = "&Graphs"
        '
        'mnuGraphTS
        '
        Me.mnuGraphTS.Image = My.Resources.Resources.Btngraph2
        Me.mnuGraphTS.ImageTransparentColor = System.Drawing.Color.Silver
        Me.mnuGraphTS.Name = "mnuGraphTS"
        Me.mnuGraphTS.ShortcutKeys = CType(((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Shift) _
                    Or System.Windows.Forms.Keys.T), System.Windows.Forms.Keys)
        Me.mnuGraphTS.Size = New System.Drawing.Size(250, 22)
        Me.mnuGraphTS.Text = "&Time Series"
        Me.mnuGraphTS.ToolTipText = "Display time series graph"
        '
        'mnuGraphSepTS
        '
        Me.mnuGraphSepTS.Name = "mnuGraphSepTS"
        Me.mnuGraphSepTS.Size = New System.Drawing.Size(247, 6)
        '
        'mnuGraphLong
        '
        Me.mnuGraphLong.Image = My.Resources.Resources.BtngraphLong
        Me.mnuGraphLong.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnuGraphLong.ImageTransparentColor = System.Drawing.Color.Silver
        Me.mnuGraphLong.Name = "mnuGraphLong"
        Me.mnuGraphLong.ShortcutKeys = CType(((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Shift) _
                    Or System.Windows.Forms.Keys.L), System.Windows.Forms.Keys)
        Me.mnuGraphLong.Size = New System.Drawing.Size(250, 22)
        Me.mnuGraphLong.Text = "&Longitudinal Profile"
        Me.mnuGraphLong.ToolTipText = "Display longitudinal profile graph"
        '
        'mnuGraphDepth
        '
        Me.mnuGraphDepth.Image = My.Resources.Resources.BtngraphDepth
        Me.mnuGraphDepth.ImageTransparentColor = System.Drawing.Color.Silver
        Me.mnuGraphDepth.Name = "mnuGraphDepth"
        Me.mnuGraphDepth.ShortcutKeys = CType(((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Shift) _
                    Or System.Windows.Forms.Keys.D), System.Windows.Forms.Keys)
        Me.mnuGraphDepth.Size = New System.Drawing.Size(250, 22)
        Me.mnuGraphDepth.Text = "&Depth Profile"
        Me.mnuGraphDepth.ToolTipText = "Display depth profile graph"
        '
        'mnuGraphWidth
        '
        Me.mnuGraphWidth.Image = My.Resources.Resources.BtngraphWidth
        Me.mnuGraphWidth.ImageTransparentColor = System.Drawing.Color.Silver
        Me.mnuGraphWidth.Name = "mnuGraphWidth"
        Me.mnuGraphWidth.ShortcutKeys = CType(((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Shift) _
                    Or System.Windows.Forms.Keys.W), System.Windows.Forms.Keys)
        Me.mnuGraphWidth.Size = New System.Drawing.Size(250, 22)
        Me.mnuGraphWidth.Text = "&Width Profile"
        Me.mnuGraphWidth.ToolTipText = "Display width profile graph"
        '
        'mnuGraphSepProfile
        '
        Me.mnuGraphSepProfile.Name = "mnuGraphSepProfile"
        Me.mnuGraphSepProfile.Size = New System.Drawing.Size(247, 6)
        '
        'mnuGraphScatter
        '
        Me.mnuGraphScatter.Image = My.Resources.Resources.Btngrap22
        Me.mnuGraphScatter.ImageTransparentColor = System.Drawing.Color.Silver
        Me.mnuGraphScatter.Name = "mnuGraphScatter"
        Me.mnuGraphScatter.Size = New System.Drawing.Size(250, 22)
        Me.mnuGraphScatter.Text = "&Scatter Plot"
        Me.mnuGraphScatter.ToolTipText = "Display scatter plot graph"
        '
        'mnuGraphFreq
        '
        Me.mnuGraphFreq.Image = My.Resources.Resources.BtngraphHist
        Me.mnuGraphFreq.ImageTransparentColor = System.Drawing.Color.Silver
        Me.mnuGraphFreq.Name = "mnuGraphFreq"
        Me.mnuGraphFreq.Size = New System.Drawing.Size(250, 22)
        Me.mnuGraphFreq.Text = "&Frequency Histogram"
        Me.mnuGraphFreq.ToolTipText = "Display frequency histogram graph"
        '
        'mnuGraphProb
        '
        Me.mnuGraphProb.Image = My.Resources.Resources.BtngraphProb
        Me.mnuGraphProb.ImageTransparentColor = System.Drawing.Color.Silver
        Me.mnuGraphProb.Name = "mnuGraphProb"
        Me.mnuGraphProb.Size = New System.Drawing.Size(250, 22)
        Me.mnuGraphProb.Text = "&Probability Plot"
        Me.mnuGraphProb.ToolTipText = "Display cumulative probability graph"
        '
        'mnuGraphFlowDuration
        '
        Me.mnuGraphFlowDuration.Image = My.Resources.Resources.BtngraphLoadDur
        Me.mnuGraphFlowDuration.ImageTransparentColor = System.Drawing.Color.Silver
        Me.mnuGraphFlowDuration.Name = "mnuGraphFlowDuration"
        Me.mnuGraphFlowDuration.Size = New System.Drawing.Size(250, 22)
        Me.mnuGraphFlowDuration.Text = "L&oad-Duration"
        Me.mnuGraphFlowDuration.ToolTipText = "Display load- or flow-duration graph"
        '
        'mnuOutputGIS
        '
        Me.mnuOutputGIS.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuOutputGISPoints, Me.mnuOutputGISGrid, Me.mnuOutputGISBoth})
        Me.mnuOutputGIS.Image = My.Resources.Resources.SearchWebHS
        Me.mnuOutputGIS.Name = "mnuOutputGIS"
        Me.mnuOutputGIS.Size = New System.Drawing.Size(191, 22)
        Me.mnuOutputGIS.Text = "&Maps"
        Me.mnuOutputGIS.ToolTipText = "Display summary data in GIS map"
        '
        'mnuOutputGISPoints
        '
        Me.mnuOutputGISPoints.Image = My.Resources.Resources.GIS_Points
        Me.mnuOutputGISPoints.Name = "mnuOutputGISPoints"
        Me.mnuOutputGISPoints.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.G), System.Windows.Forms.Keys)
        Me.mnuOutputGISPoints.Size = New System.Drawing.Size(246, 22)
        Me.mnuOutputGISPoints.Text = "&Points"
        Me.mnuOutputGISPoints.ToolTipText = "Display summary data in GIS map using Points" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        '
        'mnuOutputGISGrid
        '
        Me.mnuOutputGISGrid.Image = My.Resources.Resources.GIS_Grid
        Me.mnuOutputGISGrid.Name = "mnuOutputGISGrid"
        Me.mnuOutputGISGrid.ShortcutKeys = CType(((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Shift) _
                    Or System.Windows.Forms.Keys.G), System.Windows.Forms.Keys)
        Me.mnuOutputGISGrid.Size = New System.Drawing.Size(246, 22)
        Me.mnuOutputGISGrid.Text = "Interpolated &Grid"
        Me.mnuOutputGISGrid.ToolTipText = "Display summary data in GIS map using interpolated grid"
        '
        'mnuOutputGISBoth
        '
        Me.mnuOutputGISBoth.Image = My.Resources.Resources.GIS_Both
        Me.mnuOutputGISBoth.Name = "mnuOutputGISBoth"
        Me.mnuOutputGISBoth.ShortcutKeys = CType(((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Shift) _
                    Or System.Windows.Forms.Keys.B), System.Windows.Forms.Keys)
        Me.mnuOutputGISBoth.Size = New System.Drawing.Size(246, 22)
        Me.mnuOutputGISBoth.Text = "&Both Points && Grid"
        Me.mnuOutputGISBoth.ToolTipText = "Display summary data in GIS map using both symbols and interpolated grid"
        '
        'ToolStripSeparator8
        '
        Me.ToolStripSeparator8.Name = "ToolStripSeparator8"
        Me.ToolStripSeparator8.Size = New System.Drawing.Size(188, 6)
        '
        'mnuScripts
        '
        Me.mnuScripts.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuScriptEdit, Me.mnuScriptDelete, Me.mnuScriptIDE, Me.ToolStripMenuItem9})
        Me.mnuScripts.Image = My.Resources.Logo_R
        Me.mnuScripts.Name = "mnuScripts"
        Me.mnuScripts.Size = New System.Drawing.Size(191, 22)
        Me.mnuScripts.Text = "S&cripts"
        '
        'mnuScriptEdit
        '
        Me.mnuScriptEdit.Image = My.Resources.EditTable
        Me.mnuScriptEdit.ImageTransparentColor = System.Drawing.Color.Fuchsia
        Me.mnuScriptEdit.Name = "mnuScriptEdit"
        Me.mnuScriptEdit.Size = New System.Drawing.Size(141, 22)
        Me.mnuScriptEdit.Text = "&Edit..."
        Me.mnuScriptEdit.ToolTipText = "Edit script with appropriate text or script IDE"
        '
        'mnuScriptDelete
        '
        Me.mnuScriptDelete.Image = My.Resources.DeleteHS
        Me.mnuScriptDelete.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnuScriptDelete.ImageTransparentColor = System.Drawing.Color.Fuchsia
        Me.mnuScriptDelete.Name = "mnuScriptDelete"
        Me.mnuScriptDelete.Size = New System.Drawing.Size(141, 22)
        Me.mnuScriptDelete.Text = "&Delete..."
        Me.mnuScriptDelete.ToolTipText = "Select one or more scripts to delete"
        '
        'mnuScriptIDE
        '
        Me.mnuScriptIDE.CheckOnClick = True
        Me.mnuScriptIDE.Name = "mnuScriptIDE"
        Me.mnuScriptIDE.Size = New System.Drawing.Size(141, 22)
        Me.mnuScriptIDE.Text = "&Run with IDE"
        Me.mnuScriptIDE.ToolTipText = "If checked, scripts are run interactively using IDE (RStudio or PyCharm); otherwi" &
    "se are run non-interactively using RScript or Python"
        '
        'ToolStripMenuItem9
        '
        Me.ToolStripMenuItem9.Name = "ToolStripMenuItem9"
        Me.ToolStripMenuItem9.Size = New System.Drawing.Size(138, 6)
        '
        'mnuRScriptSep
        '
        Me.mnuRScriptSep.Name = "mnuRScriptSep"
        Me.mnuRScriptSep.Size = New System.Drawing.Size(188, 6)
        '
        'mnuOutputView
        '
        Me.mnuOutputView.Image = My.Resources.NewDocument
        Me.mnuOutputView.ImageTransparentColor = System.Drawing.Color.Fuchsia
        Me.mnuOutputView.Name = "mnuOutputView"
        Me.mnuOutputView.Size = New System.Drawing.Size(191, 22)
        Me.mnuOutputView.Text = "Create Saved &View..."
        Me.mnuOutputView.ToolTipText = "Create a persistent named view of the selected table, adding additional fields " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "that can be use" &
    "d by external applications like Power BI, Report Builder, and Excel."
        '
        'mnuOutputExport
        '
        Me.mnuOutputExport.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuExportFile, Me.mnuExportMultFiles, Me.mnuExportLSPC, Me.mnuExportSaved, Me.mnuExportJoin})
        Me.mnuOutputExport.Image = My.Resources.DoubleRightArrow
        Me.mnuOutputExport.ImageTransparentColor = System.Drawing.Color.Fuchsia
        Me.mnuOutputExport.Name = "mnuOutputExport"
        Me.mnuOutputExport.Size = New System.Drawing.Size(191, 22)
        Me.mnuOutputExport.Text = "&Export"
        '
        'mnuExportFile
        '
        Me.mnuExportFile.Image = My.Resources.NewDocument
        Me.mnuExportFile.ImageTransparentColor = System.Drawing.Color.Fuchsia
        Me.mnuExportFile.Name = "mnuExportFile"
        Me.mnuExportFile.ShortcutKeys = CType(((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Shift) _
                    Or System.Windows.Forms.Keys.X), System.Windows.Forms.Keys)
        Me.mnuExportFile.Size = New System.Drawing.Size(201, 22)
        Me.mnuExportFile.Text = "&Data File..."
        Me.mnuExportFile.ToolTipText = "Export to selected data to a variety of formats"
        '
        'mnuExportMultFiles
        '
        Me.mnuExportMultFiles.Image = My.Resources.CascadeWindowsHS
        Me.mnuExportMultFiles.Name = "mnuExportMultFiles"
        Me.mnuExportMultFiles.Size = New System.Drawing.Size(201, 22)
        Me.mnuExportMultFiles.Text = "&Multiple Files..."
        Me.mnuExportMultFiles.ToolTipText = "Export to multiple text or database files (one file per station and pcode) suitab" &
    "le for linking to WASP and other models"
        '
        'mnuExportLSPC
        '
        Me.mnuExportLSPC.Image = My.Resources.Table
        Me.mnuExportLSPC.ImageTransparentColor = System.Drawing.Color.Fuchsia
        Me.mnuExportLSPC.Name = "mnuExportLSPC"
        Me.mnuExportLSPC.Size = New System.Drawing.Size(201, 22)
        Me.mnuExportLSPC.Text = "&LSPC Point Source..."
        Me.mnuExportLSPC.ToolTipText = "Export to LSPC database"
        '
        'mnuExportSaved
        '
        Me.mnuExportSaved.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuExportSavedCreate, Me.mnuExportSavedEdit, Me.mnuExportSavedDelete, Me.ToolStripSeparator14})
        Me.mnuExportSaved.Image = My.Resources.Save
        Me.mnuExportSaved.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.mnuExportSaved.Name = "mnuExportSaved"
        Me.mnuExportSaved.Size = New System.Drawing.Size(201, 22)
        Me.mnuExportSaved.Text = "Sa&ved Exports"
        '
        'mnuExportSavedCreate
        '
        Me.mnuExportSavedCreate.Image = My.Resources.NewReportHS
        Me.mnuExportSavedCreate.Name = "mnuExportSavedCreate"
        Me.mnuExportSavedCreate.Size = New System.Drawing.Size(117, 22)
        Me.mnuExportSavedCreate.Text = "&Create..."
        Me.mnuExportSavedCreate.ToolTipText = "This will allow you to create a new saved report/export."
        '
        'mnuExportSavedEdit
        '
        Me.mnuExportSavedEdit.Image = My.Resources.EditTable
        Me.mnuExportSavedEdit.ImageTransparentColor = System.Drawing.Color.Fuchsia
        Me.mnuExportSavedEdit.Name = "mnuExportSavedEdit"
        Me.mnuExportSavedEdit.Size = New System.Drawing.Size(117, 22)
        Me.mnuExportSavedEdit.Text = "&Edit..."
        Me.mnuExportSavedEdit.ToolTipText = "Edit saved report/export with text editor"
        '
        'mnuExportSavedDelete
        '
        Me.mnuExportSavedDelete.Image = My.Resources.DeleteHS
        Me.mnuExportSavedDelete.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnuExportSavedDelete.ImageTransparentColor = System.Drawing.Color.Fuchsia
        Me.mnuExportSavedDelete.Name = "mnuExportSavedDelete"
        Me.mnuExportSavedDelete.Size = New System.Drawing.Size(117, 22)
        Me.mnuExportSavedDelete.Text = "&Delete..."
        Me.mnuExportSavedDelete.ToolTipText = "Select one or more saved reports/exports to delete"
        '
        'ToolStripSeparator14
        '
        Me.ToolStripSeparator14.Name = "ToolStripSeparator14"
        Me.ToolStripSeparator14.Size = New System.Drawing.Size(114, 6)
        '
        'mnuExportJoin
        '
        Me.mnuExportJoin.Name = "mnuExportJoin"
        Me.mnuExportJoin.Size = New System.Drawing.Size(201, 22)
        Me.mnuExportJoin.Text = "&Joined Records..."
        Me.mnuExportJoin.Visible = False
        '
        'mnuOutputSave
        '
        Me.mnuOutputSave.Image = My.Resources.Save
        Me.mnuOutputSave.ImageTransparentColor = System.Drawing.Color.Fuchsia
        Me.mnuOutputSave.Name = "mnuOutputSave"
        Me.mnuOutputSave.ShortcutKeys = System.Windows.Forms.Keys.None
        Me.mnuOutputSave.Size = New System.Drawing.Size(191, 22)
        Me.mnuOutputSave.Text = "&Save to Table..."
        Me.mnuOutputSave.ToolTipText = "Save selected data to new Working table " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "or append to an existing Workin" &
    "g table"
        '
        'mnuOutputMove
        '
        Me.mnuOutputMove.Image = My.Resources.Move
        Me.mnuOutputMove.Name = "mnuOutputMove"
        Me.mnuOutputMove.Size = New System.Drawing.Size(191, 22)
        Me.mnuOutputMove.Text = "Mo&ve to Table..."
        Me.mnuOutputMove.ToolTipText = "Save selected data to new Working table " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "or append to an existing Workin" &
    "g table" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "and then delete from its source"
        '
        'mnuGIS
        '
        Me.mnuGIS.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuGISGraphSelected, Me.ToolStripMenuItem4, Me.mnuGISConsolidate, Me.mnuGISAssign, Me.ToolStripSeparator17, Me.mnuGISImport, Me.ToolStripSeparator18, Me.mnuGISSaveAs})
        Me.mnuGIS.Name = "mnuGIS"
        Me.mnuGIS.Size = New System.Drawing.Size(36, 19)
        Me.mnuGIS.Text = "&GIS"
        '
        'mnuGISGraphSelected
        '
        Me.mnuGISGraphSelected.Image = My.Resources.Btngraph2
        Me.mnuGISGraphSelected.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnuGISGraphSelected.Name = "mnuGISGraphSelected"
        Me.mnuGISGraphSelected.Size = New System.Drawing.Size(215, 22)
        Me.mnuGISGraphSelected.Text = "&Graph All Selected Stations"
        Me.mnuGISGraphSelected.ToolTipText = "Create a time series chart containing one series" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "for each selected station on the" &
    " GIS map"
        '
        'ToolStripMenuItem4
        '
        Me.ToolStripMenuItem4.Name = "ToolStripMenuItem4"
        Me.ToolStripMenuItem4.Size = New System.Drawing.Size(212, 6)
        '
        'mnuGISConsolidate
        '
        Me.mnuGISConsolidate.Image = CType(resources.GetObject("mnuGISConsolidate.Image"), System.Drawing.Image)
        Me.mnuGISConsolidate.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnuGISConsolidate.ImageTransparentColor = System.Drawing.Color.Fuchsia
        Me.mnuGISConsolidate.Name = "mnuGISConsolidate"
        Me.mnuGISConsolidate.Size = New System.Drawing.Size(215, 22)
        Me.mnuGISConsolidate.Text = "&Consolidate Statistics"
        Me.mnuGISConsolidate.ToolTipText = "Consolidate all statistics and assign to" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "polygons which contain the statio" &
    "ns"
        '
        'mnuGISAssign
        '
        Me.mnuGISAssign.Enabled = False
        Me.mnuGISAssign.Image = My.Resources.EditInformation
        Me.mnuGISAssign.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnuGISAssign.ImageTransparentColor = System.Drawing.Color.Fuchsia
        Me.mnuGISAssign.Name = "mnuGISAssign"
        Me.mnuGISAssign.Size = New System.Drawing.Size(215, 22)
        Me.mnuGISAssign.Text = "&Assign Data to Stations"
        Me.mnuGISAssign.ToolTipText = "Assign data from polygons that stations are located in" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "to selected fields in the Statio" &
    "ns Support table"
        '
        'ToolStripSeparator17
        '
        Me.ToolStripSeparator17.Name = "ToolStripSeparator17"
        Me.ToolStripSeparator17.Size = New System.Drawing.Size(212, 6)
        '
        'mnuGISImport
        '
        Me.mnuGISImport.Image = My.Resources.ImportXML
        Me.mnuGISImport.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnuGISImport.ImageTransparentColor = System.Drawing.Color.Fuchsia
        Me.mnuGISImport.Name = "mnuGISImport"
        Me.mnuGISImport.Size = New System.Drawing.Size(215, 22)
        Me.mnuGISImport.Text = "&Import Data from BASINS"
        Me.mnuGISImport.ToolTipText = "Import data downloaded by BASINS into the current WRDB project and Working table"
        '
        'ToolStripSeparator18
        '
        Me.ToolStripSeparator18.Name = "ToolStripSeparator18"
        Me.ToolStripSeparator18.Size = New System.Drawing.Size(212, 6)
        Me.ToolStripSeparator18.Visible = False
        '
        'mnuGISSaveAs
        '
        Me.mnuGISSaveAs.Image = My.Resources.Save
        Me.mnuGISSaveAs.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnuGISSaveAs.ImageTransparentColor = System.Drawing.Color.Fuchsia
        Me.mnuGISSaveAs.Name = "mnuGISSaveAs"
        Me.mnuGISSaveAs.Size = New System.Drawing.Size(215, 22)
        Me.mnuGISSaveAs.Text = "Save WRDB Layer As..."
        Me.mnuGISSaveAs.Visible = False
        '
        'mnuWindow
        '
        Me.mnuWindow.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuWindowClose1, Me.mnuWindowCloseAll, Me.ToolStripSeparator22, Me.mnuWindowCascade, Me.mnuWindowTileHoriz, Me.mnuWindowTileVert, Me.ToolStripMenuItem12, Me.mnuWindowArrange, Me.mnuWindowSepList})
        Me.mnuWindow.Name = "mnuWindow"
        Me.mnuWindow.Size = New System.Drawing.Size(63, 19)
        Me.mnuWindow.Text = "&Window"
        '
        'mnuWindowClose1
        '
        Me.mnuWindowClose1.Name = "mnuWindowClose1"
        Me.mnuWindowClose1.Size = New System.Drawing.Size(150, 22)
        Me.mnuWindowClose1.Text = "Cl&ose"
        '
        'mnuWindowCloseAll
        '
        Me.mnuWindowCloseAll.Name = "mnuWindowCloseAll"
        Me.mnuWindowCloseAll.Size = New System.Drawing.Size(150, 22)
        Me.mnuWindowCloseAll.Text = "Close &All"
        '
        'ToolStripSeparator22
        '
        Me.ToolStripSeparator22.Name = "ToolStripSeparator22"
        Me.ToolStripSeparator22.Size = New System.Drawing.Size(147, 6)
        '
        'mnuWindowCascade
        '
        Me.mnuWindowCascade.Image = My.Resources.CascadeWindowsHS
        Me.mnuWindowCascade.Name = "mnuWindowCascade"
        Me.mnuWindowCascade.Size = New System.Drawing.Size(150, 22)
        Me.mnuWindowCascade.Text = "&Cascade"
        '
        'mnuWindowTileHoriz
        '
        Me.mnuWindowTileHoriz.Image = My.Resources.TileWindowsHorizontallyHS
        Me.mnuWindowTileHoriz.Name = "mnuWindowTileHoriz"
        Me.mnuWindowTileHoriz.Size = New System.Drawing.Size(150, 22)
        Me.mnuWindowTileHoriz.Text = "Tile &Horizontal"
        '
        'mnuWindowTileVert
        '
        Me.mnuWindowTileVert.Image = My.Resources.ArrangeSideBySideHS
        Me.mnuWindowTileVert.Name = "mnuWindowTileVert"
        Me.mnuWindowTileVert.Size = New System.Drawing.Size(150, 22)
        Me.mnuWindowTileVert.Text = "Tile &Vertically"
        '
        'ToolStripMenuItem12
        '
        Me.ToolStripMenuItem12.Name = "ToolStripMenuItem12"
        Me.ToolStripMenuItem12.Size = New System.Drawing.Size(147, 6)
        '
        'mnuWindowArrange
        '
        Me.mnuWindowArrange.Image = My.Resources.WindowsHS
        Me.mnuWindowArrange.Name = "mnuWindowArrange"
        Me.mnuWindowArrange.Size = New System.Drawing.Size(150, 22)
        Me.mnuWindowArrange.Text = "Arrange &Icons"
        '
        'mnuWindowSepList
        '
        Me.mnuWindowSepList.Name = "mnuWindowSepList"
        Me.mnuWindowSepList.Size = New System.Drawing.Size(147, 6)
        '
        'mnuHelp
        '
        Me.mnuHelp.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuHelpContents, Me.mnuHelpGettingStarted, Me.mnuHelpWhatsThis, Me.ToolStripMenuItem7, Me.mnuHelpWeb, Me.mnuHelpTechSupport, Me.mnuHelpEMail, Me.mnuHelpRegister, Me.ToolStripMenuItem8, Me.mnuHelpVersion, Me.mnuHelpUpdates, Me.mnuHelpAbout})
        Me.mnuHelp.Name = "mnuHelp"
        Me.mnuHelp.Size = New System.Drawing.Size(44, 19)
        Me.mnuHelp.Text = "&Help"
        Me.mnuHelp.ToolTipText = "Display helpful information"
        '
        'mnuHelpContents
        '
        Me.mnuHelpContents.Image = My.Resources.Help
        Me.mnuHelpContents.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnuHelpContents.ImageTransparentColor = System.Drawing.Color.Fuchsia
        Me.mnuHelpContents.Name = "mnuHelpContents"
        Me.mnuHelpContents.Size = New System.Drawing.Size(177, 22)
        Me.mnuHelpContents.Text = "User's &Manual..."
        Me.mnuHelpContents.ToolTipText = "Show User's Manual"
        '
        'mnuHelpGettingStarted
        '
        Me.mnuHelpGettingStarted.Image = My.Resources.ActualSizeHS
        Me.mnuHelpGettingStarted.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnuHelpGettingStarted.Name = "mnuHelpGettingStarted"
        Me.mnuHelpGettingStarted.Size = New System.Drawing.Size(177, 22)
        Me.mnuHelpGettingStarted.Text = "&Getting Started..."
        Me.mnuHelpGettingStarted.ToolTipText = "Show ""Getting Started"" form"
        '
        'mnuHelpWhatsThis
        '
        Me.mnuHelpWhatsThis.Image = My.Resources.QuickInfo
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
        Me.mnuHelpWeb.Image = My.Resources.Home
        Me.mnuHelpWeb.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnuHelpWeb.ImageTransparentColor = System.Drawing.Color.Fuchsia
        Me.mnuHelpWeb.Name = "mnuHelpWeb"
        Me.mnuHelpWeb.Size = New System.Drawing.Size(177, 22)
        Me.mnuHelpWeb.Text = "&WRDB Web Site"
        Me.mnuHelpWeb.ToolTipText = "Open Internet browser to WRDB web site"
        '
        'mnuHelpTechSupport
        '
        Me.mnuHelpTechSupport.Image = My.Resources.Send
        Me.mnuHelpTechSupport.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnuHelpTechSupport.ImageTransparentColor = System.Drawing.Color.Fuchsia
        Me.mnuHelpTechSupport.Name = "mnuHelpTechSupport"
        Me.mnuHelpTechSupport.Size = New System.Drawing.Size(177, 22)
        Me.mnuHelpTechSupport.Text = "Technical &Support..."
        Me.mnuHelpTechSupport.ToolTipText = "Information about technical support"
        '
        'mnuHelpEMail
        '
        Me.mnuHelpEMail.Image = My.Resources.EnvelopeHS
        Me.mnuHelpEMail.Name = "mnuHelpEMail"
        Me.mnuHelpEMail.Size = New System.Drawing.Size(177, 22)
        Me.mnuHelpEMail.Text = "&Mail Tech Support"
        Me.mnuHelpEMail.ToolTipText = "Send an email to technical support"
        '
        'mnuHelpRegister
        '
        Me.mnuHelpRegister.Image = My.Resources.EditInformation
        Me.mnuHelpRegister.ImageTransparentColor = System.Drawing.Color.Fuchsia
        Me.mnuHelpRegister.Name = "mnuHelpRegister"
        Me.mnuHelpRegister.Size = New System.Drawing.Size(177, 22)
        Me.mnuHelpRegister.Text = "&Register Software..."
        Me.mnuHelpRegister.ToolTipText = "Register software so you can be kept up to date"
        '
        'ToolStripMenuItem8
        '
        Me.ToolStripMenuItem8.Name = "ToolStripMenuItem8"
        Me.ToolStripMenuItem8.Size = New System.Drawing.Size(174, 6)
        '
        'mnuHelpVersion
        '
        Me.mnuHelpVersion.Image = My.Resources.Options
        Me.mnuHelpVersion.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnuHelpVersion.ImageTransparentColor = System.Drawing.Color.Fuchsia
        Me.mnuHelpVersion.Name = "mnuHelpVersion"
        Me.mnuHelpVersion.Size = New System.Drawing.Size(177, 22)
        Me.mnuHelpVersion.Text = "&Version History..."
        Me.mnuHelpVersion.ToolTipText = "Display text file detailing version history"
        '
        'mnuHelpUpdates
        '
        Me.mnuHelpUpdates.Image = My.Resources.CheckGrammarHS
        Me.mnuHelpUpdates.Name = "mnuHelpUpdates"
        Me.mnuHelpUpdates.Size = New System.Drawing.Size(177, 22)
        Me.mnuHelpUpdates.Text = "Check for &Updates"
        Me.mnuHelpUpdates.ToolTipText = "Check WRDB web site for new versions of program of data provider libraries"
        '
        'mnuHelpAbout
        '
        Me.mnuHelpAbout.Image = My.Resources.WRDB
        Me.mnuHelpAbout.Name = "mnuHelpAbout"
        Me.mnuHelpAbout.Size = New System.Drawing.Size(177, 22)
        Me.mnuHelpAbout.Text = "&About WRDB"
        Me.mnuHelpAbout.ToolTipText = "Display information about WRDB"
        '
        'tbMain
        '
        Me.tbMain.ClickThrough = True
        Me.tbMain.ContextMenuStrip = Me.mnuToolbar
        Me.tbMain.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tbMain.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.HelpProvider.SetHelpString(Me.tbMain, "This is the main toolbar containing one-click access to frequently used commands " & _
        "contained in the main menu. Hover your mouse over each item to show a tooltip.")
        Me.tbMain.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tbNewProject, Me.tbOpenProject, Me.tbPrefs, Me.tbExplore, Me.tbLogin, Me.tbSepExplore, Me.tbNewWorking, Me.tbOpenWorking, Me.tbOpenMaster, Me.tbOpenAlt, Me.tbOpenSupport, Me.tbPageSetup, Me.tbPrint, Me.tbOpenFile, Me.tbOpenExternal, Me.tbSepOpenSupport, Me.tbEditGrid, Me.tbEditBackup, Me.tbEditRestore, Me.tbEditDataEntry, Me.tbCopySelected, Me.tbImportPaste, Me.tbDeleteSelected, Me.tbDeleteAll, Me.tbChangeSelected, Me.tbEditTS, Me.tbImportFile, Me.tbImportSB19, Me.tbDownload, Me.tbAppend, Me.tbValidate, Me.tbTransfer, Me.tbSepAppend, Me.tbCalcNew, Me.tbCalcAgg, Me.tbCalcDO, Me.tbCalcLoad, Me.tbCalcTSI, Me.tbCalcWQI, Me.tbCalcLowFlow, Me.tbSepCalc, Me.tbSelectAll, Me.tbSelectAllTbl, Me.tbSelectRng, Me.tbSelectAdv, Me.tbSelectSQL, Me.tbSavedSQL, Me.tbSavedRpt, Me.tbRBRpt, Me.tbSelectShow, Me.tbSepSelect, Me.tbRptSP, Me.tbRptPS, Me.tbRptCPS, Me.tbRptS, Me.tbRptP, Me.tbRptCR, Me.tbRptStats, Me.tbSortSta, Me.tbSortPCode, Me.tbSortCCode, Me.tbSortDate, Me.tbSepRpt, Me.tbGraphEmpty, Me.tbGraphTS, Me.tbGraphLong, Me.tbGraphDepth, Me.tbGraphScatter, Me.tbSepGraph, Me.tbGISPoints, Me.tbGISGrid, Me.tbGISBoth, Me.tbSepGIS, Me.tbExport, Me.tbSave, Me.tbSepOutput, Me.tbWhatsThis, Me.tbHelp})
        Me.tbMain.Location = New System.Drawing.Point(0, 23)
        Me.tbMain.Name = "tbMain"
        Me.HelpProvider.SetShowHelp(Me.tbMain, True)
        Me.tbMain.Size = New System.Drawing.Size(1246, 25)
        Me.tbMain.Stretch = True
        Me.tbMain.TabIndex = 1
        Me.tbMain.Text = "ToolStrip1"
        '
        'mnuToolbar
        '
        Me.mnuToolbar.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CustomizeToolStripMenuItem})
        Me.mnuToolbar.Name = "mnuToolbar"
        Me.mnuToolbar.Size = New System.Drawing.Size(182, 26)
        '
        'CustomizeToolStripMenuItem
        '
        Me.CustomizeToolStripMenuItem.Image = My.Resources.PropertiesHS
        Me.CustomizeToolStripMenuItem.Name = "CustomizeToolStripMenuItem"
        Me.CustomizeToolStripMenuItem.Size = New System.Drawing.Size(181, 22)
        Me.CustomizeToolStripMenuItem.Text = "Customize Toolbar..."
        '
        'tbNewProject
        '
        Me.tbNewProject.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbNewProject.Image = My.Resources.NewReport
        Me.tbNewProject.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tbNewProject.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbNewProject.Name = "tbNewProject"
        Me.tbNewProject.Size = New System.Drawing.Size(23, 22)
        Me.tbNewProject.Tag = "New Project"
        Me.tbNewProject.Text = "New"
        Me.tbNewProject.ToolTipText = "Create new Project"
        Me.tbNewProject.Visible = False
        '
        'tbOpenProject
        '
        Me.tbOpenProject.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbOpenProject.Image = My.Resources.book_open
        Me.tbOpenProject.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tbOpenProject.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbOpenProject.Name = "tbOpenProject"
        Me.tbOpenProject.Size = New System.Drawing.Size(23, 22)
        Me.tbOpenProject.Tag = "Open Project"
        Me.tbOpenProject.Text = "Open"
        Me.tbOpenProject.ToolTipText = "Open existing Project"
        '
        'tbPrefs
        '
        Me.tbPrefs.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbPrefs.Image = My.Resources.Properties
        Me.tbPrefs.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tbPrefs.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbPrefs.Name = "tbPrefs"
        Me.tbPrefs.Size = New System.Drawing.Size(23, 22)
        Me.tbPrefs.Tag = "Project Preferences"
        Me.tbPrefs.Text = "Prefs"
        Me.tbPrefs.ToolTipText = "Configure Project preferences"
        '
        'tbExplore
        '
        Me.tbExplore.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbExplore.Image = My.Resources.Organizer
        Me.tbExplore.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbExplore.Name = "tbExplore"
        Me.tbExplore.Size = New System.Drawing.Size(23, 22)
        Me.tbExplore.Tag = "Explore Database"
        Me.tbExplore.Text = "Explr"
        Me.tbExplore.ToolTipText = "Open database explorer which provides advanced " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "features for managing your d" & _
    "atabase"
        '
        'tbLogin
        '
        Me.tbLogin.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbLogin.Image = My.Resources.PrimaryKeyHS
        Me.tbLogin.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tbLogin.Name = "tbLogin"
        Me.tbLogin.Size = New System.Drawing.Size(23, 22)
        Me.tbLogin.Tag = "Login/Logout as Supervisor"
        Me.tbLogin.Text = "Login"
        Me.tbLogin.ToolTipText = "Enable/disable Supervisor mode"
        '
        'tbSepExplore
        '
        Me.tbSepExplore.Name = "tbSepExplore"
        Me.tbSepExplore.Size = New System.Drawing.Size(6, 25)
        Me.tbSepExplore.Tag = "Explore Database Separator"
        '
        'tbNewWorking
        '
        Me.tbNewWorking.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbNewWorking.Image = My.Resources.NewDocument
        Me.tbNewWorking.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tbNewWorking.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbNewWorking.Name = "tbNewWorking"
        Me.tbNewWorking.Size = New System.Drawing.Size(23, 22)
        Me.tbNewWorking.Tag = "New Working Table"
        Me.tbNewWorking.Text = "New"
        Me.tbNewWorking.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.tbNewWorking.ToolTipText = "Create new empty Working table"
        '
        'tbOpenWorking
        '
        Me.tbOpenWorking.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbOpenWorking.Image = My.Resources.Btnopen2
        Me.tbOpenWorking.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tbOpenWorking.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbOpenWorking.Name = "tbOpenWorking"
        Me.tbOpenWorking.Size = New System.Drawing.Size(23, 22)
        Me.tbOpenWorking.Tag = "Open Working Table"
        Me.tbOpenWorking.Text = "Work"
        Me.tbOpenWorking.ToolTipText = "Open existing Working table"
        '
        'tbOpenMaster
        '
        Me.tbOpenMaster.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbOpenMaster.Image = My.Resources.Btnopenm2
        Me.tbOpenMaster.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tbOpenMaster.ImageTransparentColor = System.Drawing.Color.Silver
        Me.tbOpenMaster.Name = "tbOpenMaster"
        Me.tbOpenMaster.Size = New System.Drawing.Size(23, 22)
        Me.tbOpenMaster.Tag = "Open Master Table"
        Me.tbOpenMaster.Text = "Mstr"
        Me.tbOpenMaster.ToolTipText = "Open Master table"
        '
        'tbOpenAlt
        '
        Me.tbOpenAlt.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbOpenAlt.Image = My.Resources.BtnOpenA2
        Me.tbOpenAlt.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tbOpenAlt.ImageTransparentColor = System.Drawing.Color.Silver
        Me.tbOpenAlt.Name = "tbOpenAlt"
        Me.tbOpenAlt.Size = New System.Drawing.Size(23, 22)
        Me.tbOpenAlt.Tag = "Open Alternate Table"
        Me.tbOpenAlt.Text = "Alt"
        Me.tbOpenAlt.ToolTipText = "Open Working or Master data table from a different project on the same database"
        '
        'tbOpenSupport
        '
        Me.tbOpenSupport.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbOpenSupport.Image = My.Resources.BtnOpens2
        Me.tbOpenSupport.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tbOpenSupport.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbOpenSupport.Name = "tbOpenSupport"
        Me.tbOpenSupport.Size = New System.Drawing.Size(23, 22)
        Me.tbOpenSupport.Tag = "Open Support Table"
        Me.tbOpenSupport.Text = "Supt"
        Me.tbOpenSupport.ToolTipText = "Open all Support tables"
        '
        'tbPageSetup
        '
        Me.tbPageSetup.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbPageSetup.Image = My.Resources.PrintSetup
        Me.tbPageSetup.ImageTransparentColor = System.Drawing.Color.Fuchsia
        Me.tbPageSetup.Name = "tbPageSetup"
        Me.tbPageSetup.Size = New System.Drawing.Size(23, 22)
        Me.tbPageSetup.Tag = "Page Setup"
        Me.tbPageSetup.Text = "Page"
        Me.tbPageSetup.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.tbPageSetup.ToolTipText = "Setup page orientation, margins and printer"
        Me.tbPageSetup.Visible = False
        '
        'tbPrint
        '
        Me.tbPrint.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbPrint.Enabled = False
        Me.tbPrint.Image = My.Resources.Print
        Me.tbPrint.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tbPrint.ImageTransparentColor = System.Drawing.Color.Fuchsia
        Me.tbPrint.Name = "tbPrint"
        Me.tbPrint.Size = New System.Drawing.Size(23, 22)
        Me.tbPrint.Tag = "Print Selected Data"
        Me.tbPrint.Text = "Print"
        Me.tbPrint.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.tbPrint.ToolTipText = "Print currently selected data"
        Me.tbPrint.Visible = False
        '
        'tbOpenFile
        '
        Me.tbOpenFile.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbOpenFile.Image = My.Resources.openfolderHS
        Me.tbOpenFile.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tbOpenFile.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.tbOpenFile.Name = "tbOpenFile"
        Me.tbOpenFile.Size = New System.Drawing.Size(23, 22)
        Me.tbOpenFile.Tag = "Open Data File"
        Me.tbOpenFile.Text = "Data"
        Me.tbOpenFile.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.tbOpenFile.ToolTipText = "Open a data file in one of several formats and " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "save in permanent or temporary" & _
    " Working table"
        '
        'tbOpenExternal
        '
        Me.tbOpenExternal.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbOpenExternal.Image = My.Resources.OpenSelectedItem
        Me.tbOpenExternal.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbOpenExternal.Name = "tbOpenExternal"
        Me.tbOpenExternal.Size = New System.Drawing.Size(23, 22)
        Me.tbOpenExternal.Tag = "Open External Database"
        Me.tbOpenExternal.Text = "ExtData"
        Me.tbOpenExternal.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.tbOpenExternal.ToolTipText = "Open table using previously specified database connection"
        '
        'tbSepOpenSupport
        '
        Me.tbSepOpenSupport.MergeAction = System.Windows.Forms.MergeAction.MatchOnly
        Me.tbSepOpenSupport.Name = "tbSepOpenSupport"
        Me.tbSepOpenSupport.Size = New System.Drawing.Size(6, 25)
        Me.tbSepOpenSupport.Tag = "Open Support Table Separator"
        '
        'tbEditGrid
        '
        Me.tbEditGrid.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbEditGrid.Image = My.Resources.EditTable
        Me.tbEditGrid.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tbEditGrid.ImageTransparentColor = System.Drawing.Color.Fuchsia
        Me.tbEditGrid.Name = "tbEditGrid"
        Me.tbEditGrid.Size = New System.Drawing.Size(23, 22)
        Me.tbEditGrid.Tag = "Edit in Grid"
        Me.tbEditGrid.Text = "Edit"
        Me.tbEditGrid.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.tbEditGrid.ToolTipText = "Allow editing of data in browser grid"
        Me.tbEditGrid.Visible = False
        '
        'tbEditBackup
        '
        Me.tbEditBackup.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbEditBackup.Image = My.Resources.Edit_RedoHS
        Me.tbEditBackup.Name = "tbEditBackup"
        Me.tbEditBackup.Size = New System.Drawing.Size(23, 22)
        Me.tbEditBackup.Tag = "Backup Table"
        Me.tbEditBackup.Text = "Back"
        Me.tbEditBackup.ToolTipText = "Create a temporary backup of the current table " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "prior to performing major ed" & _
    "iting operation so " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "that you can restore it if you make a mistake."
        '
        'tbEditRestore
        '
        Me.tbEditRestore.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbEditRestore.Image = My.Resources.Edit_UndoHS
        Me.tbEditRestore.Name = "tbEditRestore"
        Me.tbEditRestore.Size = New System.Drawing.Size(23, 22)
        Me.tbEditRestore.Tag = "Restore Table"
        Me.tbEditRestore.Text = "Rest"
        Me.tbEditRestore.ToolTipText = resources.GetString("tbEditRestore.ToolTipText")
        '
        'tbEditDataEntry
        '
        Me.tbEditDataEntry.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbEditDataEntry.Image = My.Resources.ShowGridlinesHS
        Me.tbEditDataEntry.Name = "tbEditDataEntry"
        Me.tbEditDataEntry.Size = New System.Drawing.Size(23, 22)
        Me.tbEditDataEntry.Tag = "Data Entry Form"
        Me.tbEditDataEntry.Text = "Entry"
        Me.tbEditDataEntry.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.tbEditDataEntry.ToolTipText = "Enter data using spreadsheet-style data entry form"
        '
        'tbCopySelected
        '
        Me.tbCopySelected.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbCopySelected.Image = My.Resources.Copy
        Me.tbCopySelected.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tbCopySelected.ImageTransparentColor = System.Drawing.Color.Fuchsia
        Me.tbCopySelected.Name = "tbCopySelected"
        Me.tbCopySelected.Size = New System.Drawing.Size(23, 22)
        Me.tbCopySelected.Tag = "Copy Selected Records"
        Me.tbCopySelected.Text = "Copy"
        Me.tbCopySelected.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.tbCopySelected.ToolTipText = "Copy all selected records to clipboard"
        Me.tbCopySelected.Visible = False
        '
        'tbImportPaste
        '
        Me.tbImportPaste.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbImportPaste.Image = My.Resources.Paste
        Me.tbImportPaste.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbImportPaste.Name = "tbImportPaste"
        Me.tbImportPaste.Size = New System.Drawing.Size(23, 22)
        Me.tbImportPaste.Tag = "Paste/Import"
        Me.tbImportPaste.Text = "Paste"
        Me.tbImportPaste.ToolTipText = "Import tabular text data from clipboard"
        Me.tbImportPaste.Visible = False
        '
        'tbDeleteSelected
        '
        Me.tbDeleteSelected.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbDeleteSelected.Image = My.Resources.DeleteTable
        Me.tbDeleteSelected.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tbDeleteSelected.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbDeleteSelected.Name = "tbDeleteSelected"
        Me.tbDeleteSelected.Size = New System.Drawing.Size(23, 22)
        Me.tbDeleteSelected.Tag = "Delete Selected Records"
        Me.tbDeleteSelected.Text = "Del"
        Me.tbDeleteSelected.ToolTipText = "Delete records in current Working table" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "(you will prompted to specify criter" & _
    "ia)"
        '
        'tbDeleteAll
        '
        Me.tbDeleteAll.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbDeleteAll.Image = My.Resources.DeleteHS
        Me.tbDeleteAll.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tbDeleteAll.ImageTransparentColor = System.Drawing.Color.Fuchsia
        Me.tbDeleteAll.Name = "tbDeleteAll"
        Me.tbDeleteAll.Size = New System.Drawing.Size(23, 22)
        Me.tbDeleteAll.Tag = "Delete All Records"
        Me.tbDeleteAll.Text = "Del All"
        Me.tbDeleteAll.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.tbDeleteAll.ToolTipText = "Delete all records in table" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "(you will be prompted to confirm)"
        Me.tbDeleteAll.Visible = False
        '
        'tbChangeSelected
        '
        Me.tbChangeSelected.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbChangeSelected.Image = My.Resources.SychronizeListHS
        Me.tbChangeSelected.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbChangeSelected.Name = "tbChangeSelected"
        Me.tbChangeSelected.Size = New System.Drawing.Size(23, 22)
        Me.tbChangeSelected.Tag = "Change Selected Records"
        Me.tbChangeSelected.Text = "Chg"
        Me.tbChangeSelected.ToolTipText = "Change values in selected records"
        Me.tbChangeSelected.Visible = False
        '
        'tbEditTS
        '
        Me.tbEditTS.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbEditTS.Image = My.Resources.BtnEditTS
        Me.tbEditTS.ImageTransparentColor = System.Drawing.Color.Silver
        Me.tbEditTS.Name = "tbEditTS"
        Me.tbEditTS.Size = New System.Drawing.Size(23, 22)
        Me.tbEditTS.Tag = "Edit as Time Series"
        Me.tbEditTS.Text = "TS"
        Me.tbEditTS.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.tbEditTS.ToolTipText = "Apply corrections to continuously recorded time series data"
        Me.tbEditTS.Visible = False
        '
        'tbImportFile
        '
        Me.tbImportFile.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbImportFile.Image = My.Resources.ImportXML
        Me.tbImportFile.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tbImportFile.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbImportFile.Name = "tbImportFile"
        Me.tbImportFile.Size = New System.Drawing.Size(23, 22)
        Me.tbImportFile.Tag = "Import Data File"
        Me.tbImportFile.Text = "Impt"
        Me.tbImportFile.ToolTipText = "Import data from a variety" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "of text, spreadsheet, and" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "database file formats"
        '
        'tbImportSB19
        '
        Me.tbImportSB19.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbImportSB19.Image = My.Resources.Seabird
        Me.tbImportSB19.Name = "tbImportSB19"
        Me.tbImportSB19.Size = New System.Drawing.Size(23, 22)
        Me.tbImportSB19.Tag = "Import SB-19 Data"
        Me.tbImportSB19.Text = "SB19"
        Me.tbImportSB19.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.tbImportSB19.ToolTipText = "Import data from SB-19 .hex or .cap file"
        '
        'tbDownload
        '
        Me.tbDownload.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbDownload.Image = My.Resources.BuilderDialog_movedown
        Me.tbDownload.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tbDownload.ImageTransparentColor = System.Drawing.Color.Fuchsia
        Me.tbDownload.Name = "tbDownload"
        Me.tbDownload.Size = New System.Drawing.Size(23, 22)
        Me.tbDownload.Tag = "Download Data"
        Me.tbDownload.Text = "Dwn"
        Me.tbDownload.ToolTipText = "Download data from a variety of public sources"
        '
        'tbAppend
        '
        Me.tbAppend.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbAppend.Image = My.Resources.AddTable
        Me.tbAppend.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tbAppend.ImageTransparentColor = System.Drawing.Color.Fuchsia
        Me.tbAppend.Name = "tbAppend"
        Me.tbAppend.Size = New System.Drawing.Size(23, 22)
        Me.tbAppend.Tag = "Append Tables"
        Me.tbAppend.Text = "Apnd"
        Me.tbAppend.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.tbAppend.ToolTipText = "Append data from another " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Project's Working tables"
        Me.tbAppend.Visible = False
        '
        'tbValidate
        '
        Me.tbValidate.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbValidate.Image = My.Resources.FormRun
        Me.tbValidate.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tbValidate.ImageTransparentColor = System.Drawing.Color.Fuchsia
        Me.tbValidate.Name = "tbValidate"
        Me.tbValidate.Size = New System.Drawing.Size(23, 22)
        Me.tbValidate.Tag = "Validate Selected Records"
        Me.tbValidate.Text = "Val"
        Me.tbValidate.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.tbValidate.ToolTipText = "Validate selected records in the current browser;" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "this allows them to be transfer" & _
    "red to the" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Master table"
        Me.tbValidate.Visible = False
        '
        'tbTransfer
        '
        Me.tbTransfer.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbTransfer.Image = My.Resources.AddToFavorites
        Me.tbTransfer.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tbTransfer.ImageTransparentColor = System.Drawing.Color.Fuchsia
        Me.tbTransfer.Name = "tbTransfer"
        Me.tbTransfer.Size = New System.Drawing.Size(23, 22)
        Me.tbTransfer.Tag = "Transfer to Master Table"
        Me.tbTransfer.Text = "Xfer"
        Me.tbTransfer.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.tbTransfer.ToolTipText = "If all selected records in the current browser are validated," & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "this will assign a t" & _
    "racking ID and copy all records to the " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "current Master table"
        Me.tbTransfer.Visible = False
        '
        'tbSepAppend
        '
        Me.tbSepAppend.Name = "tbSepAppend"
        Me.tbSepAppend.Size = New System.Drawing.Size(6, 25)
        Me.tbSepAppend.Tag = "Append Tables Separator"
        Me.tbSepAppend.Visible = False
        '
        'tbCalcNew
        '
        Me.tbCalcNew.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbCalcNew.Image = My.Resources.CalculatorNew
        Me.tbCalcNew.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tbCalcNew.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbCalcNew.Name = "tbCalcNew"
        Me.tbCalcNew.Size = New System.Drawing.Size(23, 22)
        Me.tbCalcNew.Tag = "Calculate New Data"
        Me.tbCalcNew.Text = "New"
        Me.tbCalcNew.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.tbCalcNew.ToolTipText = resources.GetString("tbCalcNew.ToolTipText")
        Me.tbCalcNew.Visible = False
        '
        'tbCalcAgg
        '
        Me.tbCalcAgg.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbCalcAgg.Image = My.Resources.CalculatorAgg
        Me.tbCalcAgg.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tbCalcAgg.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbCalcAgg.Name = "tbCalcAgg"
        Me.tbCalcAgg.Size = New System.Drawing.Size(23, 22)
        Me.tbCalcAgg.Tag = "Calculate Aggregate Data"
        Me.tbCalcAgg.Text = "Agg"
        Me.tbCalcAgg.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.tbCalcAgg.ToolTipText = "Aggregate existing data by totaling " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "or averaging over specified period"
        Me.tbCalcAgg.Visible = False
        '
        'tbCalcDO
        '
        Me.tbCalcDO.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbCalcDO.Image = My.Resources.CalculatorDO
        Me.tbCalcDO.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tbCalcDO.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbCalcDO.Name = "tbCalcDO"
        Me.tbCalcDO.Size = New System.Drawing.Size(23, 22)
        Me.tbCalcDO.Tag = "Calculate DO Saturation"
        Me.tbCalcDO.Text = "DO"
        Me.tbCalcDO.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.tbCalcDO.ToolTipText = "Calculate DO saturation, percent saturation, and/or deficit " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "given concurrent DO and t" & _
    "emperature measurements"
        Me.tbCalcDO.Visible = False
        '
        'tbCalcLoad
        '
        Me.tbCalcLoad.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbCalcLoad.Image = My.Resources.CalculatorLoad
        Me.tbCalcLoad.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tbCalcLoad.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbCalcLoad.Name = "tbCalcLoad"
        Me.tbCalcLoad.Size = New System.Drawing.Size(23, 22)
        Me.tbCalcLoad.Tag = "Calculate Loads"
        Me.tbCalcLoad.Text = "Load"
        Me.tbCalcLoad.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.tbCalcLoad.ToolTipText = "Calculate loads given concurrent " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "concentrations and flow"
        Me.tbCalcLoad.Visible = False
        '
        'tbCalcTSI
        '
        Me.tbCalcTSI.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbCalcTSI.Image = My.Resources.CalculatorTSI
        Me.tbCalcTSI.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tbCalcTSI.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbCalcTSI.Name = "tbCalcTSI"
        Me.tbCalcTSI.Size = New System.Drawing.Size(23, 22)
        Me.tbCalcTSI.Tag = "Calculate Trophic State Index"
        Me.tbCalcTSI.Text = "TSI"
        Me.tbCalcTSI.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.tbCalcTSI.ToolTipText = "Calculate TSI using from one to four variables"
        Me.tbCalcTSI.Visible = False
        '
        'tbCalcWQI
        '
        Me.tbCalcWQI.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbCalcWQI.Image = My.Resources.CalculatorWQI
        Me.tbCalcWQI.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tbCalcWQI.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbCalcWQI.Name = "tbCalcWQI"
        Me.tbCalcWQI.Size = New System.Drawing.Size(23, 22)
        Me.tbCalcWQI.Tag = "Calculate Water Quality Index"
        Me.tbCalcWQI.Text = "WQI"
        Me.tbCalcWQI.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.tbCalcWQI.ToolTipText = "Calculate WQI using from nine variables"
        '
        'tbCalcLowFlow
        '
        Me.tbCalcLowFlow.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbCalcLowFlow.Image = My.Resources.CalculatorLowFlow
        Me.tbCalcLowFlow.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tbCalcLowFlow.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbCalcLowFlow.Name = "tbCalcLowFlow"
        Me.tbCalcLowFlow.Size = New System.Drawing.Size(23, 22)
        Me.tbCalcLowFlow.Tag = "Calculate Annual Series"
        Me.tbCalcLowFlow.Text = "Low"
        Me.tbCalcLowFlow.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.tbCalcLowFlow.ToolTipText = "Calculate the annual series of low or high flows"
        Me.tbCalcLowFlow.Visible = False
        '
        'tbSepCalc
        '
        Me.tbSepCalc.Name = "tbSepCalc"
        Me.tbSepCalc.Size = New System.Drawing.Size(6, 25)
        Me.tbSepCalc.Tag = "Calculate Separator"
        Me.tbSepCalc.Visible = False
        '
        'tbSelectAll
        '
        Me.tbSelectAll.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbSelectAll.Image = My.Resources.BtnSelectAll
        Me.tbSelectAll.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tbSelectAll.ImageTransparentColor = System.Drawing.Color.Silver
        Me.tbSelectAll.Name = "tbSelectAll"
        Me.tbSelectAll.Size = New System.Drawing.Size(23, 22)
        Me.tbSelectAll.Tag = "Select All"
        Me.tbSelectAll.Text = "All"
        Me.tbSelectAll.ToolTipText = "Select all data from" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "the current browser"
        '
        'tbSelectAllTbl
        '
        Me.tbSelectAllTbl.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbSelectAllTbl.Image = My.Resources.CascadeWindowsHS
        Me.tbSelectAllTbl.Name = "tbSelectAllTbl"
        Me.tbSelectAllTbl.Size = New System.Drawing.Size(23, 22)
        Me.tbSelectAllTbl.Tag = "Select From All Tables"
        Me.tbSelectAllTbl.Text = "All Tbl"
        Me.tbSelectAllTbl.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.tbSelectAllTbl.ToolTipText = "Select all records from all open tables"
        Me.tbSelectAllTbl.Visible = False
        '
        'tbSelectRng
        '
        Me.tbSelectRng.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbSelectRng.Image = My.Resources.Btnrange2
        Me.tbSelectRng.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tbSelectRng.ImageTransparentColor = System.Drawing.Color.Silver
        Me.tbSelectRng.Name = "tbSelectRng"
        Me.tbSelectRng.Size = New System.Drawing.Size(23, 22)
        Me.tbSelectRng.Tag = "Select Range"
        Me.tbSelectRng.Text = "Rng"
        Me.tbSelectRng.ToolTipText = "Select data from the current browser by " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "specifying data ranges using s" & _
    "imple form"
        '
        'tbSelectAdv
        '
        Me.tbSelectAdv.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbSelectAdv.Image = My.Resources.Find
        Me.tbSelectAdv.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tbSelectAdv.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbSelectAdv.Name = "tbSelectAdv"
        Me.tbSelectAdv.Size = New System.Drawing.Size(23, 22)
        Me.tbSelectAdv.Tag = "Advanced Query"
        Me.tbSelectAdv.Text = "Adv"
        Me.tbSelectAdv.ToolTipText = "Select data from the current browser using" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "a more powerful advanced select" & _
    "ion form"
        '
        'tbSelectSQL
        '
        Me.tbSelectSQL.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbSelectSQL.Image = My.Resources.Relationships
        Me.tbSelectSQL.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tbSelectSQL.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbSelectSQL.Name = "tbSelectSQL"
        Me.tbSelectSQL.Size = New System.Drawing.Size(23, 22)
        Me.tbSelectSQL.Tag = "SQL Query"
        Me.tbSelectSQL.Text = "SQL"
        Me.tbSelectSQL.ToolTipText = "Select data from the current browser using" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "an advanced SQL query form whic" & _
    "h lets you" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "query from any associated field"
        '
        'tbSavedSQL
        '
        Me.tbSavedSQL.AutoSize = False
        Me.tbSavedSQL.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.tbSavedSQL.DropDownWidth = 100
        Me.tbSavedSQL.MaxDropDownItems = 16
        Me.tbSavedSQL.Name = "tbSavedSQL"
        Me.tbSavedSQL.Size = New System.Drawing.Size(75, 23)
        Me.tbSavedSQL.Tag = "Saved Queries"
        Me.tbSavedSQL.ToolTipText = "Select and execute one of " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "your previously saved queries"
        Me.tbSavedSQL.Visible = False
        '
        'tbSavedRpt
        '
        Me.tbSavedRpt.AutoSize = False
        Me.tbSavedRpt.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.tbSavedRpt.DropDownWidth = 100
        Me.tbSavedRpt.MaxDropDownItems = 16
        Me.tbSavedRpt.Name = "tbSavedRpt"
        Me.tbSavedRpt.Size = New System.Drawing.Size(75, 23)
        Me.tbSavedRpt.Tag = "Saved Reports"
        Me.tbSavedRpt.ToolTipText = "Select and run one of your " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "previously saved reports"
        Me.tbSavedRpt.Visible = False
        '
        'tbRBRpt
        '
        Me.tbRBRpt.AutoSize = False
        Me.tbRBRpt.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.tbRBRpt.DropDownWidth = 250
        Me.tbRBRpt.MaxDropDownItems = 16
        Me.tbRBRpt.Name = "tbRBRpt"
        Me.tbRBRpt.Size = New System.Drawing.Size(75, 23)
        Me.tbRBRpt.Tag = "Report Builder Reports"
        Me.tbRBRpt.ToolTipText = "Select and run one of your previously " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "created Report Builder reports"
        Me.tbRBRpt.Visible = False
        '
        'tbSelectShow
        '
        Me.tbSelectShow.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbSelectShow.Image = CType(resources.GetObject("tbSelectShow.Image"), System.Drawing.Image)
        Me.tbSelectShow.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tbSelectShow.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbSelectShow.Name = "tbSelectShow"
        Me.tbSelectShow.Size = New System.Drawing.Size(23, 22)
        Me.tbSelectShow.Tag = "Show Selected Records"
        Me.tbSelectShow.Text = "Show"
        Me.tbSelectShow.ToolTipText = "Display previously selected records in browser form"
        '
        'tbSepSelect
        '
        Me.tbSepSelect.Name = "tbSepSelect"
        Me.tbSepSelect.Size = New System.Drawing.Size(6, 25)
        Me.tbSepSelect.Tag = "Select Separator"
        '
        'tbRptSP
        '
        Me.tbRptSP.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbRptSP.Image = My.Resources.BtnRptSP
        Me.tbRptSP.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tbRptSP.ImageTransparentColor = System.Drawing.Color.Silver
        Me.tbRptSP.Name = "tbRptSP"
        Me.tbRptSP.Size = New System.Drawing.Size(23, 22)
        Me.tbRptSP.Tag = "Summary Report by Station & PCode"
        Me.tbRptSP.Text = "RptSP"
        Me.tbRptSP.ToolTipText = "Prepare a Stations-PCode report"
        '
        'tbRptPS
        '
        Me.tbRptPS.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbRptPS.Image = My.Resources.BtnRptPS
        Me.tbRptPS.ImageTransparentColor = System.Drawing.Color.Silver
        Me.tbRptPS.Name = "tbRptPS"
        Me.tbRptPS.Size = New System.Drawing.Size(23, 22)
        Me.tbRptPS.Tag = "Summary Report by PCode & Station"
        Me.tbRptPS.Text = "RptPS"
        Me.tbRptPS.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.tbRptPS.ToolTipText = "Prepare report summarizing data by " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "parameter code and station ID"
        Me.tbRptPS.Visible = False
        '
        'tbRptCPS
        '
        Me.tbRptCPS.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbRptCPS.Image = CType(resources.GetObject("tbRptCPS.Image"), System.Drawing.Image)
        Me.tbRptCPS.ImageTransparentColor = System.Drawing.Color.Silver
        Me.tbRptCPS.Name = "tbRptCPS"
        Me.tbRptCPS.Size = New System.Drawing.Size(23, 22)
        Me.tbRptCPS.Tag = "Summary Report by CCode, PCode & Station"
        Me.tbRptCPS.Text = "RptCPS"
        Me.tbRptCPS.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.tbRptCPS.ToolTipText = "Prepare report summarizing data by composing code, " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "parameter code and station ID" & _
    ""
        Me.tbRptCPS.Visible = False
        '
        'tbRptS
        '
        Me.tbRptS.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbRptS.Image = My.Resources.BtnRptS
        Me.tbRptS.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tbRptS.ImageTransparentColor = System.Drawing.Color.Silver
        Me.tbRptS.Name = "tbRptS"
        Me.tbRptS.Size = New System.Drawing.Size(23, 22)
        Me.tbRptS.Tag = "Summary Report by Station"
        Me.tbRptS.Text = "RptS"
        Me.tbRptS.ToolTipText = "Prepare a Stations report"
        '
        'tbRptP
        '
        Me.tbRptP.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbRptP.Image = My.Resources.BtnRptP
        Me.tbRptP.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tbRptP.ImageTransparentColor = System.Drawing.Color.Silver
        Me.tbRptP.Name = "tbRptP"
        Me.tbRptP.Size = New System.Drawing.Size(23, 22)
        Me.tbRptP.Tag = "Summary Report by PCode"
        Me.tbRptP.Text = "RptP"
        Me.tbRptP.ToolTipText = "Prepare a PCode report"
        '
        'tbRptCR
        '
        Me.tbRptCR.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbRptCR.Image = My.Resources.BtnRptCR
        Me.tbRptCR.ImageTransparentColor = System.Drawing.Color.Silver
        Me.tbRptCR.Name = "tbRptCR"
        Me.tbRptCR.Size = New System.Drawing.Size(23, 22)
        Me.tbRptCR.Tag = "Summary Report by CCode & RCode"
        Me.tbRptCR.Text = "RptCR"
        Me.tbRptCR.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.tbRptCR.ToolTipText = "Prepare report summarizing data by " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "compositing code and result code"
        Me.tbRptCR.Visible = False
        '
        'tbRptStats
        '
        Me.tbRptStats.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbRptStats.Image = CType(resources.GetObject("tbRptStats.Image"), System.Drawing.Image)
        Me.tbRptStats.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tbRptStats.ImageTransparentColor = System.Drawing.Color.Silver
        Me.tbRptStats.Name = "tbRptStats"
        Me.tbRptStats.Size = New System.Drawing.Size(23, 22)
        Me.tbRptStats.Tag = "Summary Report Statistics"
        Me.tbRptStats.Text = "Stat"
        Me.tbRptStats.ToolTipText = "Prepare a Parameter Statistics report"
        Me.tbRptStats.Visible = False
        '
        'tbSortSta
        '
        Me.tbSortSta.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbSortSta.Image = My.Resources.RptSortSta
        Me.tbSortSta.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tbSortSta.Name = "tbSortSta"
        Me.tbSortSta.Size = New System.Drawing.Size(23, 22)
        Me.tbSortSta.Tag = "Sort Report by Station"
        Me.tbSortSta.Text = "Sta"
        Me.tbSortSta.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.tbSortSta.ToolTipText = "Prepare report listing all data " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "sorted by station ID"
        Me.tbSortSta.Visible = False
        '
        'tbSortPCode
        '
        Me.tbSortPCode.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbSortPCode.Image = My.Resources.RptSortPCode
        Me.tbSortPCode.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tbSortPCode.Name = "tbSortPCode"
        Me.tbSortPCode.Size = New System.Drawing.Size(23, 22)
        Me.tbSortPCode.Tag = "Sort Report by PCode"
        Me.tbSortPCode.Text = "PCode"
        Me.tbSortPCode.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.tbSortPCode.ToolTipText = "Prepare report listing all data " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "sorted by parameter code"
        Me.tbSortPCode.Visible = False
        '
        'tbSortCCode
        '
        Me.tbSortCCode.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbSortCCode.Image = My.Resources.RptSortCCode
        Me.tbSortCCode.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tbSortCCode.Name = "tbSortCCode"
        Me.tbSortCCode.Size = New System.Drawing.Size(23, 22)
        Me.tbSortCCode.Tag = "Sort Report by CCode"
        Me.tbSortCCode.Text = "CCode"
        Me.tbSortCCode.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.tbSortCCode.ToolTipText = "Prepare report listing all data " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "sorted by compositing code"
        Me.tbSortCCode.Visible = False
        '
        'tbSortDate
        '
        Me.tbSortDate.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbSortDate.Image = My.Resources.RptSortDate
        Me.tbSortDate.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tbSortDate.Name = "tbSortDate"
        Me.tbSortDate.Size = New System.Drawing.Size(23, 22)
        Me.tbSortDate.Tag = "Sort Report by Date-time"
        Me.tbSortDate.Text = "Date"
        Me.tbSortDate.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.tbSortDate.ToolTipText = "Prepare a cross-tab report listing" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "all data sorted by date-time"
        Me.tbSortDate.Visible = False
        '
        'tbSepRpt
        '
        Me.tbSepRpt.Name = "tbSepRpt"
        Me.tbSepRpt.Size = New System.Drawing.Size(6, 25)
        Me.tbSepRpt.Tag = "Report Separator"
        '
        'tbGraphEmpty
        '
        Me.tbGraphEmpty.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbGraphEmpty.Image = My.Resources.graphhs
        Me.tbGraphEmpty.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tbGraphEmpty.Name = "tbGraphEmpty"
        Me.tbGraphEmpty.Size = New System.Drawing.Size(23, 22)
        Me.tbGraphEmpty.Tag = "Open Empty Graph"
        Me.tbGraphEmpty.Text = "Graph"
        Me.tbGraphEmpty.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.tbGraphEmpty.ToolTipText = "Show empty graph, allowing you to display " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "non-WRDB data if you choose"
        Me.tbGraphEmpty.Visible = False
        '
        'tbGraphTS
        '
        Me.tbGraphTS.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbGraphTS.Image = My.Resources.Btngraph2
        Me.tbGraphTS.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tbGraphTS.ImageTransparentColor = System.Drawing.Color.Silver
        Me.tbGraphTS.Name = "tbGraphTS"
        Me.tbGraphTS.Size = New System.Drawing.Size(23, 22)
        Me.tbGraphTS.Tag = "Time Series Graph"
        Me.tbGraphTS.Text = "Time"
        Me.tbGraphTS.ToolTipText = "Display a time series graph"
        '
        'tbGraphLong
        '
        Me.tbGraphLong.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbGraphLong.Image = My.Resources.BtngraphLong
        Me.tbGraphLong.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tbGraphLong.ImageTransparentColor = System.Drawing.Color.Silver
        Me.tbGraphLong.Name = "tbGraphLong"
        Me.tbGraphLong.Size = New System.Drawing.Size(23, 22)
        Me.tbGraphLong.Tag = "Longitudinal Profile"
        Me.tbGraphLong.Text = "Long"
        Me.tbGraphLong.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.tbGraphLong.ToolTipText = "Display longitudinal profile graph"
        Me.tbGraphLong.Visible = False
        '
        'tbGraphDepth
        '
        Me.tbGraphDepth.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbGraphDepth.Image = My.Resources.BtngraphDepth
        Me.tbGraphDepth.ImageTransparentColor = System.Drawing.Color.Silver
        Me.tbGraphDepth.Name = "tbGraphDepth"
        Me.tbGraphDepth.Size = New System.Drawing.Size(23, 22)
        Me.tbGraphDepth.Tag = "Depth Profile"
        Me.tbGraphDepth.Text = "Dep"
        Me.tbGraphDepth.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.tbGraphDepth.ToolTipText = "Display depth profile graph"
        '
        'tbGraphScatter
        '
        Me.tbGraphScatter.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbGraphScatter.Image = My.Resources.Btngrap22
        Me.tbGraphScatter.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tbGraphScatter.ImageTransparentColor = System.Drawing.Color.Silver
        Me.tbGraphScatter.Name = "tbGraphScatter"
        Me.tbGraphScatter.Size = New System.Drawing.Size(23, 22)
        Me.tbGraphScatter.Tag = "Scatter Graph"
        Me.tbGraphScatter.Text = "Scat"
        Me.tbGraphScatter.ToolTipText = "Display a scatter graph"
        '
        'tbSepGraph
        '
        Me.tbSepGraph.Name = "tbSepGraph"
        Me.tbSepGraph.Size = New System.Drawing.Size(6, 25)
        Me.tbSepGraph.Tag = "Graph Separator"
        Me.tbSepGraph.Visible = False
        '
        'tbGISPoints
        '
        Me.tbGISPoints.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbGISPoints.Image = My.Resources.GIS_Points
        Me.tbGISPoints.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.tbGISPoints.Name = "tbGISPoints"
        Me.tbGISPoints.Size = New System.Drawing.Size(23, 22)
        Me.tbGISPoints.Tag = "Show GIS Points"
        Me.tbGISPoints.Text = "Pts"
        Me.tbGISPoints.ToolTipText = "Display summary data in GIS map showing points"
        '
        'tbGISGrid
        '
        Me.tbGISGrid.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbGISGrid.Image = My.Resources.GIS_Grid
        Me.tbGISGrid.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.tbGISGrid.Name = "tbGISGrid"
        Me.tbGISGrid.Size = New System.Drawing.Size(23, 22)
        Me.tbGISGrid.Tag = "Show GIS Grid"
        Me.tbGISGrid.Text = "Grid"
        Me.tbGISGrid.ToolTipText = "Display summary data in GIS map showing grid"
        Me.tbGISGrid.Visible = False
        '
        'tbGISBoth
        '
        Me.tbGISBoth.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbGISBoth.Image = My.Resources.GIS_Both
        Me.tbGISBoth.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.tbGISBoth.Name = "tbGISBoth"
        Me.tbGISBoth.Size = New System.Drawing.Size(23, 22)
        Me.tbGISBoth.Tag = "Show GIS Both"
        Me.tbGISBoth.Text = "Grid+"
        Me.tbGISBoth.ToolTipText = "Display summary data in GIS map showing points & grid"
        Me.tbGISBoth.Visible = False
        '
        'tbSepGIS
        '
        Me.tbSepGIS.Name = "tbSepGIS"
        Me.tbSepGIS.Size = New System.Drawing.Size(6, 25)
        Me.tbSepGIS.Tag = "GIS Separator"
        '
        'tbExport
        '
        Me.tbExport.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbExport.Image = My.Resources.DoubleRightArrow
        Me.tbExport.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tbExport.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbExport.Name = "tbExport"
        Me.tbExport.Size = New System.Drawing.Size(23, 22)
        Me.tbExport.Tag = "Export Selected Data"
        Me.tbExport.Text = "Expt"
        Me.tbExport.ToolTipText = "Export to selected data to a variety of formats"
        '
        'tbSave
        '
        Me.tbSave.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbSave.Image = My.Resources.Save
        Me.tbSave.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tbSave.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbSave.Name = "tbSave"
        Me.tbSave.Size = New System.Drawing.Size(23, 22)
        Me.tbSave.Tag = "Save Selected Data"
        Me.tbSave.Text = "Save"
        Me.tbSave.ToolTipText = "Save selected data to new table " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "or append to an existing table"
        '
        'tbSepOutput
        '
        Me.tbSepOutput.Name = "tbSepOutput"
        Me.tbSepOutput.Size = New System.Drawing.Size(6, 25)
        Me.tbSepOutput.Tag = "Output Separator"
        '
        'tbWhatsThis
        '
        Me.tbWhatsThis.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbWhatsThis.Image = My.Resources.QuickInfo
        Me.tbWhatsThis.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbWhatsThis.Name = "tbWhatsThis"
        Me.tbWhatsThis.Size = New System.Drawing.Size(23, 22)
        Me.tbWhatsThis.Tag = "What's This? Help"
        Me.tbWhatsThis.Text = "What"
        Me.tbWhatsThis.ToolTipText = "What's This? Help is displayed by clicking on form."
        Me.tbWhatsThis.Visible = False
        '
        'tbHelp
        '
        Me.tbHelp.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbHelp.Image = My.Resources.Help
        Me.tbHelp.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tbHelp.ImageTransparentColor = System.Drawing.Color.Fuchsia
        Me.tbHelp.Name = "tbHelp"
        Me.tbHelp.Size = New System.Drawing.Size(23, 22)
        Me.tbHelp.Tag = "Show Help Manual"
        Me.tbHelp.Text = "Help"
        Me.tbHelp.ToolTipText = "Display help"
        '
        'StatusBar
        '
        Me.StatusBar.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.StatusBarPanelText, Me.lnkCancel, Me.ProgressBarOverall, Me.ProgressBar})
        Me.StatusBar.Location = New System.Drawing.Point(0, 521)
        Me.StatusBar.Name = "StatusBar"
        Me.StatusBar.ShowItemToolTips = True
        Me.StatusBar.Size = New System.Drawing.Size(1246, 22)
        Me.StatusBar.TabIndex = 2
        Me.StatusBar.Text = "StatusStrip1"
        '
        'StatusBarPanelText
        '
        Me.StatusBarPanelText.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.StatusBarPanelText.Name = "StatusBarPanelText"
        Me.StatusBarPanelText.Size = New System.Drawing.Size(1231, 17)
        Me.StatusBarPanelText.Spring = True
        Me.StatusBarPanelText.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lnkCancel
        '
        Me.lnkCancel.IsLink = True
        Me.lnkCancel.Name = "lnkCancel"
        Me.lnkCancel.Size = New System.Drawing.Size(43, 17)
        Me.lnkCancel.Text = "Cancel"
        Me.lnkCancel.ToolTipText = "Click to cancel process"
        Me.lnkCancel.Visible = False
        '
        'ProgressBarOverall
        '
        Me.ProgressBarOverall.Name = "ProgressBarOverall"
        Me.ProgressBarOverall.Size = New System.Drawing.Size(100, 16)
        Me.ProgressBarOverall.Visible = False
        '
        'ProgressBar
        '
        Me.ProgressBar.Name = "ProgressBar"
        Me.ProgressBar.Size = New System.Drawing.Size(100, 16)
        Me.ProgressBar.Visible = False
        '
        'frmMain
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 16)
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.ClientSize = New System.Drawing.Size(1246, 543)
        Me.Controls.Add(Me.StatusBar)
        Me.Controls.Add(Me.tbMain)
        Me.Controls.Add(Me.mnuMain)
        Me.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.IsMdiContainer = True
        Me.KeyPreview = True
        Me.MainMenuStrip = Me.mnuMain
        Me.Name = "frmMain"
        Me.Text = "Water Resources Database"
        Me.mnuMain.ResumeLayout(False)
        Me.mnuMain.PerformLayout()
        Me.tbMain.ResumeLayout(False)
        Me.tbMain.PerformLayout()
        Me.mnuToolbar.ResumeLayout(False)
        Me.StatusBar.ResumeLayout(False)
        Me.StatusBar.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
