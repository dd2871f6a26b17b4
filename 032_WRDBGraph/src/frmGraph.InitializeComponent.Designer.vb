Partial Class frmGraph
    Inherits System.Windows.Forms.Form

    Friend WithEvents mnuFilePrintSetup As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuFileLoadData As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuFileSaveData As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuViewToolbars As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuToolbarMain As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuToolbarText As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuToolbarStatus As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuToolbarTabs As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuTbTabs As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuHelpWeb As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuHelpEMail As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuDrawWidth As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tbDrawColor As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tbDrawWidth As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tbAnimSpeed As System.Windows.Forms.ToolStripDropDownButton

    'Required by the Windows Form Designer; frmGraph.Annotation.vb holds the components field and Dispose.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.mnuFile = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFileNew = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFileOpenGroup = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFileOpenLast = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFileRecent = New System.Windows.Forms.ToolStripMenuItem()
        Me.Sep1 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuFileSaveGroup = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFileSaveGroupAs = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFileArchive = New System.Windows.Forms.ToolStripMenuItem()
        Me.Sep2 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuFileData = New System.Windows.Forms.ToolStripMenuItem()
        Me.sep10 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuFileExcel = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFileImage = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFileMovie = New System.Windows.Forms.ToolStripMenuItem()
        Me.Sep3 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuFilePrintSetup = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFilePrint = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator19 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuFileExit = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFileOpen = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFileOpenTable = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFileOpenExternal = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFileCalibration = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator18 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuFileReplace = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFileClose = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator20 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuFileLoadData = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFileSaveData = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuView = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuViewCopy = New System.Windows.Forms.ToolStripMenuItem()
        Me.Sep4 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuViewZoomPrev = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuViewZoomAll = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuViewZoomLimits = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuViewZoomMode = New System.Windows.Forms.ToolStripMenuItem()
        Me.Sep5 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuViewGridlines = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuViewLegend = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuViewRefresh = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuViewRefreshSave = New System.Windows.Forms.ToolStripMenuItem()
        Me.Sep6 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuViewAnimate = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuViewAnimateSpeed = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator21 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuViewData = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuViewStats = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuViewProperties = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuViewTabs = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuViewToolbars = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuZoomH = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuZoomV = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuZoomB = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuZoomA = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuAnimateSlowest = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuAnimateSlow = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuAnimateMedium = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuAnimateFast = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuAnimateFastest = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuAnimateTurbo = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuAnimateTurbox2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuTabAdd = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuTabCopy = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuTabRemove = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuTabRemoveAllButThis = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuTabRemoveAll = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator12 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuTabRename = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuTabMove = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator13 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuTabApplyAll = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuTabMoveBeg = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuTabMoveLeft = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuTabMoveRight = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuTabMoveEnd = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuToolbarMain = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuToolbarText = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuToolbarStatus = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuToolbarAnim = New ToolStripMenuItem()
        Me.mnuToolbarTabs = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator10 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuCustomize = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuGraph = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuGraphType = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuGraphTimeRange = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuGraphRMileRange = New ToolStripMenuItem()
        Me.mnuGraphTimeWindow = New ToolStripMenuItem()
        Me.mnuGraphDateTime = New ToolStripMenuItem()
        Me.mnuGraphPlotVersus = New ToolStripMenuItem()
        Me.mnuGraphAggregationPeriod = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuGraphIntervals = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuGraphTimeSeries = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuGraphLongitudinal = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuGraphDepth = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuGraphWidth = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuGraphScatter = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuGraphHistogram = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuGraphProbability = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuGraphFlowDuration = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuGraphTR4Hr = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuGraphTR12Hr = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuGraphTR1Dy = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuGraphTR3Dy = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuGraphTR1Wk = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuGraphTR2Wk = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuGraphTR1Mo = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuGraphTR2Mo = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuGraphTR3Mo = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuGraphTR6Mo = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuGraphTR1Yr = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuGraphTR2Yr = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuGraphTR3Yr = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuGraphTR5Yr = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuGraphTR10Yr = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuGraphTR20Yr = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuGraphTR30Yr = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuGraphTR40Yr = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuGraphTR50Yr = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuGraphTR75Yr = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuGraphTR100Yr = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuGraphRM01 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuGraphRM05 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuGraphRM1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuGraphRM2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuGraphRM5 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuGraphRM10 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuGraphRM25 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuGraphRM50 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuGraphRM75 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuGraphRM100 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuGraphRM150 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuGraphRM250 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuGraphRM500 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuGraphTW0Mn = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuGraphTW1Mn = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuGraphTW5Mn = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuGraphTW15Mn = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuGraphTW30Mn = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuGraphTW1Hr = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuGraphTW2Hr = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuGraphTW6Hr = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuGraphTW12Hr = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuGraphTW1Dy = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuGraphTW3Dy = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuGraphTW1Wk = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuGraphTW2Wk = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuGraphTW1Mo = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuGraphTW3Mo = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuGraphTW6Mo = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuGraphTW1Yr = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuGraphTWAll = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuGraphTWBMD = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuDraw = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuDrawArrow = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuDrawLine = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuDrawBox = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuDrawEllipse = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuDrawTextbox = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator14 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuDrawColor = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuDrawWidth = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator17 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuDrawHideAll = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuDrawShowAll = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuDrawDeleteAll = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuTools = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuToolsManage = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuToolsBuild = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuToolsCalc = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuToolsAnnotate = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuToolsPaste = New System.Windows.Forms.ToolStripMenuItem()
        Me.Sep7 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuToolsOptions = New System.Windows.Forms.ToolStripMenuItem()
        Me.sep11 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuToolsBMDUtil = New System.Windows.Forms.ToolStripMenuItem()
        Me.sepToolsGIS = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuToolsGIS = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuToolsBuildSingle = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuToolsBuildMultiSP = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuToolsBuildMultiP = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator22 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuToolsBuildCalib = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuCalcConst = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuCalcAdd = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuCalcSubtract = New System.Windows.Forms.ToolStripMenuItem()
        Me.Sep8 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuCalcMovingAvg = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuCalcDailyAvg = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuCalcSine = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuToolsAnnotateTitles = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuToolsAnnotateStats = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuToolsAnnotateLimits = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuHelp = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuHelpContents = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuHelpWhatsThis = New System.Windows.Forms.ToolStripMenuItem()
        Me.Sep9 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuHelpWeb = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuHelpEMail = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator23 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuHelpUpdates = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuHelpAbout = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuMain = New WRDB.Controls.MenuStripEx()
        Me.mnuTabGraph = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuTabGraphAdd = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuTabGraphDuplicate = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuTabGraphRemove = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuTabGraphRemoveAll = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator11 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuTabGraphMoveEnd = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuTabGraphApplyAll = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuToolbars = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuTbMain = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuTbText = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuTbStatus = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuTbAnim = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuTbTabs = New System.Windows.Forms.ToolStripMenuItem()
        Me.tbMain = New WRDB.Controls.ToolStripEx()
        Me.tbNewGroup = New System.Windows.Forms.ToolStripButton()
        Me.tbOpen = New System.Windows.Forms.ToolStripButton()
        Me.tbOpenLast = New System.Windows.Forms.ToolStripButton()
        Me.tbSave = New System.Windows.Forms.ToolStripButton()
        Me.tbSaveAs = New System.Windows.Forms.ToolStripButton()
        Me.tbClose = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.tbReplace = New System.Windows.Forms.ToolStripButton()
        Me.tbExtData = New System.Windows.Forms.ToolStripButton()
        Me.tbCalib = New System.Windows.Forms.ToolStripButton()
        Me.toolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator()
        Me.tbPrint = New System.Windows.Forms.ToolStripButton()
        Me.tbPageSetup = New System.Windows.Forms.ToolStripButton()
        Me.tbImage = New System.Windows.Forms.ToolStripButton()
        Me.tbExcel = New System.Windows.Forms.ToolStripButton()
        Me.tbMovie = New System.Windows.Forms.ToolStripButton()
        Me.tbArchive = New System.Windows.Forms.ToolStripButton()
        Me.toolStripSeparator7 = New System.Windows.Forms.ToolStripSeparator()
        Me.tbCopy = New System.Windows.Forms.ToolStripButton()
        Me.tbZoomPrev = New System.Windows.Forms.ToolStripButton()
        Me.tbZoomAll = New System.Windows.Forms.ToolStripButton()
        Me.tbZoomLimits = New System.Windows.Forms.ToolStripButton()
        Me.tbGridlines = New System.Windows.Forms.ToolStripButton()
        Me.tbLegend = New System.Windows.Forms.ToolStripButton()
        Me.tbRefresh = New System.Windows.Forms.ToolStripSplitButton()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.tbGraphType = New System.Windows.Forms.ToolStripDropDownButton()
        Me.tbTimeRange = New System.Windows.Forms.ToolStripDropDownButton()
        Me.tbRMileRange = New System.Windows.Forms.ToolStripDropDownButton()
        Me.tbTimeWindow = New ToolStripDropDownButton()
        Me.tbDateTime = New System.Windows.Forms.ToolStripButton()
        Me.tbPlotVersus = New ToolStripDropDownButton()
        Me.tbAggregationPeriod = New System.Windows.Forms.ToolStripDropDownButton()
        Me.tbIntervals = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.tbSeries = New System.Windows.Forms.ToolStripButton()
        Me.tbBuild = New System.Windows.Forms.ToolStripDropDownButton()
        Me.tbPaste = New System.Windows.Forms.ToolStripButton()
        Me.tbDraw = New System.Windows.Forms.ToolStripDropDownButton()
        Me.tbOptions = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.tbTable = New System.Windows.Forms.ToolStripButton()
        Me.tbStats = New System.Windows.Forms.ToolStripButton()
        Me.tbAnimAvi = New System.Windows.Forms.ToolStripButton()
        Me.tbTabs = New System.Windows.Forms.ToolStripDropDownButton()
        Me.tbGIS = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator()
        Me.tbHelp = New System.Windows.Forms.ToolStripButton()
        Me.tbWhatsThis = New System.Windows.Forms.ToolStripButton()
        Me.tbRefreshAll = New System.Windows.Forms.ToolStripMenuItem()
        Me.tbRefreshSave = New System.Windows.Forms.ToolStripMenuItem()
        Me.tbGraphTimeSeries = New System.Windows.Forms.ToolStripMenuItem()
        Me.tbGraphLongitudinal = New System.Windows.Forms.ToolStripMenuItem()
        Me.tbGraphDepth = New System.Windows.Forms.ToolStripMenuItem()
        Me.tbGraphWidth = New System.Windows.Forms.ToolStripMenuItem()
        Me.tbGraphScatter = New System.Windows.Forms.ToolStripMenuItem()
        Me.tbGraphHistogram = New System.Windows.Forms.ToolStripMenuItem()
        Me.tbGraphProbability = New System.Windows.Forms.ToolStripMenuItem()
        Me.tbGraphFlowDuration = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem3 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem4 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem5 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem6 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem7 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem8 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem9 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem10 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem11 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem12 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem13 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem14 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem15 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem16 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem17 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem18 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem19 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem20 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem21 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem22 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem23 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem24 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem25 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem26 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem27 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem28 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem29 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem30 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem31 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem53 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem54 = New System.Windows.Forms.ToolStripMenuItem()
        Me.IrregularBMDToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.tbBuildSingle = New System.Windows.Forms.ToolStripMenuItem()
        Me.tbBuildMultiSP = New System.Windows.Forms.ToolStripMenuItem()
        Me.tbBuildMultiP = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator15 = New System.Windows.Forms.ToolStripSeparator()
        Me.tbBuildCalib = New System.Windows.Forms.ToolStripMenuItem()
        Me.tbDrawArrow = New System.Windows.Forms.ToolStripMenuItem()
        Me.tbDrawLine = New System.Windows.Forms.ToolStripMenuItem()
        Me.tbDrawBox = New System.Windows.Forms.ToolStripMenuItem()
        Me.tbDrawEllipse = New System.Windows.Forms.ToolStripMenuItem()
        Me.tbDrawTextbox = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator16 = New System.Windows.Forms.ToolStripSeparator()
        Me.tbDrawColor = New System.Windows.Forms.ToolStripMenuItem()
        Me.tbDrawWidth = New System.Windows.Forms.ToolStripMenuItem()
        Me.tbDrawHideAll = New System.Windows.Forms.ToolStripMenuItem()
        Me.tbDrawShowAll = New System.Windows.Forms.ToolStripMenuItem()
        Me.tbDrawDeleteAll = New System.Windows.Forms.ToolStripMenuItem()
        Me.tbAnim = New WRDB.Controls.ToolStripEx()
        Me.tbAnimBeg = New System.Windows.Forms.ToolStripButton()
        Me.tbAnimPrev = New System.Windows.Forms.ToolStripButton()
        Me.tbAnimPlay = New System.Windows.Forms.ToolStripButton()
        Me.tbAnimPause = New System.Windows.Forms.ToolStripButton()
        Me.tbAnimNext = New System.Windows.Forms.ToolStripButton()
        Me.tbAnimEnd = New System.Windows.Forms.ToolStripButton()
        Me.tbAnimSpeed = New System.Windows.Forms.ToolStripDropDownButton()
        Me.tbAnimClose = New System.Windows.Forms.ToolStripButton()
        Me.TabGraph = New WRDB.Controls.TabControlEx()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.ilTabGraph = New System.Windows.Forms.ImageList(Me.components)
        Me.statusMain = New System.Windows.Forms.StatusStrip()
        Me.Statusbar = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ProgressBar = New System.Windows.Forms.ToolStripProgressBar()
        Me.splitMain = New WRDB.Controls.CollapsibleSplitter()
        Me.splitProperties = New System.Windows.Forms.SplitContainer()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.lstSeries = New System.Windows.Forms.CheckedListBox()
        Me.btnManage = New System.Windows.Forms.Button()
        Me.btnRemove = New System.Windows.Forms.Button()
        Me.tabProperties = New WRDB.Controls.TabControl()
        Me.TabPage4 = New System.Windows.Forms.TabPage()
        Me.pgSeries = New System.Windows.Forms.PropertyGrid()
        Me.TabPage5 = New System.Windows.Forms.TabPage()
        Me.pgGraphOptions = New System.Windows.Forms.PropertyGrid()
        Me.Axes = New System.Windows.Forms.TabPage()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cboAxis = New System.Windows.Forms.ComboBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.cboAxisIndex = New System.Windows.Forms.ComboBox()
        Me.pgAxes = New System.Windows.Forms.PropertyGrid()
        Me.tblAnim = New System.Windows.Forms.TableLayoutPanel()
        Me.trkAnim = New System.Windows.Forms.TrackBar()
        Me.mnuMain.SuspendLayout()
        Me.mnuTabGraph.SuspendLayout()
        Me.mnuToolbars.SuspendLayout()
        Me.tbMain.SuspendLayout()
        Me.tbAnim.SuspendLayout()
        Me.TabGraph.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.statusMain.SuspendLayout()
        Me.splitMain.SuspendLayout()
        Me.splitProperties.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.tabProperties.SuspendLayout()
        Me.TabPage4.SuspendLayout()
        Me.TabPage5.SuspendLayout()
        Me.Axes.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.tblAnim.SuspendLayout()
        Me.SuspendLayout()
        '
        'mnuFile
        '
        Me.mnuFile.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuFileNew, Me.mnuFileOpenGroup, Me.mnuFileOpenLast, Me.mnuFileRecent, Me.Sep1, Me.mnuFileSaveGroup, Me.mnuFileSaveGroupAs, Me.mnuFileArchive, Me.Sep2, Me.mnuFileData, Me.sep10, Me.mnuFileExcel, Me.mnuFileImage, Me.mnuFileMovie, Me.Sep3, Me.mnuFilePrintSetup, Me.mnuFilePrint, Me.ToolStripSeparator19, Me.mnuFileExit})
        Me.mnuFileNew.Name = "mnuFileNew"
        Me.mnuFileNew.Text = "&New Graph..."
        Me.mnuFileOpenGroup.Name = "mnuFileOpenGroup"
        Me.mnuFileOpenGroup.Text = "&Open..."
        Me.mnuFileOpenLast.Name = "mnuFileOpenLast"
        Me.mnuFileOpenLast.Text = "Open &Last"
        Me.mnuFileRecent.Name = "mnuFileRecent"
        Me.mnuFileRecent.Text = "&Recent Files"
        Me.Sep1.Name = "Sep1"
        Me.mnuFileSaveGroup.Name = "mnuFileSaveGroup"
        Me.mnuFileSaveGroup.Text = "&Save"
        Me.mnuFileSaveGroupAs.Name = "mnuFileSaveGroupAs"
        Me.mnuFileSaveGroupAs.Text = "Save &As..."
        Me.mnuFileArchive.Name = "mnuFileArchive"
        Me.mnuFileArchive.Text = "Arc&hive Graph and Data..."
        Me.Sep2.Name = "Sep2"
        Me.mnuFileData.Name = "mnuFileData"
        Me.mnuFileData.Text = "&Data"
        Me.sep10.Name = "sep10"
        Me.mnuFileExcel.Name = "mnuFileExcel"
        Me.mnuFileExcel.Text = "Send to E&xcel"
        Me.mnuFileImage.Name = "mnuFileImage"
        Me.mnuFileImage.Text = "Send to &Image..."
        Me.mnuFileMovie.Name = "mnuFileMovie"
        Me.mnuFileMovie.Text = "Create &Movie..."
        Me.Sep3.Name = "Sep3"
        Me.mnuFilePrintSetup.Name = "mnuFilePrintSetup"
        Me.mnuFilePrintSetup.Text = "Page Set&up..."
        Me.mnuFilePrint.Name = "mnuFilePrint"
        Me.mnuFilePrint.Text = "&Print..."
        Me.ToolStripSeparator19.Name = "ToolStripSeparator19"
        Me.mnuFileExit.Name = "mnuFileExit"
        Me.mnuFileExit.Text = "E&xit"
        '
        'mnuFileData
        '
        Me.mnuFileData.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuFileOpen, Me.mnuFileOpenTable, Me.mnuFileOpenExternal, Me.mnuFileCalibration, Me.ToolStripSeparator18, Me.mnuFileReplace, Me.mnuFileClose, Me.ToolStripSeparator20, Me.mnuFileLoadData, Me.mnuFileSaveData})
        Me.mnuFileOpen.Name = "mnuFileOpen"
        Me.mnuFileOpen.Text = "Open Data &File..."
        Me.mnuFileOpenTable.Name = "mnuFileOpenTable"
        Me.mnuFileOpenTable.Text = "Open WRDB &Table..."
        Me.mnuFileOpenExternal.Name = "mnuFileOpenExternal"
        Me.mnuFileOpenExternal.Text = "Open &External Table..."
        Me.mnuFileCalibration.Name = "mnuFileCalibration"
        Me.mnuFileCalibration.Text = "&Calibration Manager..."
        Me.ToolStripSeparator18.Name = "ToolStripSeparator18"
        Me.mnuFileReplace.Name = "mnuFileReplace"
        Me.mnuFileReplace.Text = "&Replace Table or File..."
        Me.mnuFileClose.Name = "mnuFileClose"
        Me.mnuFileClose.Text = "&Close Tables or Files..."
        Me.ToolStripSeparator20.Name = "ToolStripSeparator20"
        Me.mnuFileLoadData.Name = "mnuFileLoadData"
        Me.mnuFileLoadData.Text = "&Load Data..."
        Me.mnuFileSaveData.Name = "mnuFileSaveData"
        Me.mnuFileSaveData.Text = "Sa&ve Data..."
        '
        'mnuView
        '
        Me.mnuView.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuViewCopy, Me.Sep4, Me.mnuViewZoomPrev, Me.mnuViewZoomAll, Me.mnuViewZoomLimits, Me.mnuViewZoomMode, Me.Sep5, Me.mnuViewGridlines, Me.mnuViewLegend, Me.mnuViewRefresh, Me.mnuViewRefreshSave, Me.Sep6, Me.mnuViewAnimate, Me.mnuViewAnimateSpeed, Me.ToolStripSeparator21, Me.mnuViewData, Me.mnuViewStats, Me.mnuViewProperties, Me.mnuViewTabs, Me.mnuViewToolbars})
        Me.mnuViewCopy.Name = "mnuViewCopy"
        Me.mnuViewCopy.Text = "&Copy to Clipboard"
        Me.Sep4.Name = "Sep4"
        Me.mnuViewZoomPrev.Name = "mnuViewZoomPrev"
        Me.mnuViewZoomPrev.Text = "Zoom &Previous"
        Me.mnuViewZoomAll.Name = "mnuViewZoomAll"
        Me.mnuViewZoomAll.Text = "Zoom &All"
        Me.mnuViewZoomLimits.Name = "mnuViewZoomLimits"
        Me.mnuViewZoomLimits.Text = "Zoom to &Limits"
        Me.mnuViewZoomMode.Name = "mnuViewZoomMode"
        Me.mnuViewZoomMode.Text = "Zoom &Mode"
        Me.Sep5.Name = "Sep5"
        Me.mnuViewGridlines.Name = "mnuViewGridlines"
        Me.mnuViewGridlines.Text = "&Gridlines"
        Me.mnuViewLegend.Name = "mnuViewLegend"
        Me.mnuViewLegend.Text = "L&egend"
        Me.mnuViewRefresh.Name = "mnuViewRefresh"
        Me.mnuViewRefresh.Text = "&Refresh"
        Me.mnuViewRefreshSave.Name = "mnuViewRefreshSave"
        Me.mnuViewRefreshSave.Text = "Refresh, &Keep Scales"
        Me.Sep6.Name = "Sep6"
        Me.mnuViewAnimate.Name = "mnuViewAnimate"
        Me.mnuViewAnimate.Text = "A&nimate"
        Me.mnuViewAnimateSpeed.Name = "mnuViewAnimateSpeed"
        Me.mnuViewAnimateSpeed.Text = "Animation &Speed"
        Me.ToolStripSeparator21.Name = "ToolStripSeparator21"
        Me.mnuViewData.Name = "mnuViewData"
        Me.mnuViewData.Text = "&Data Table"
        Me.mnuViewStats.Name = "mnuViewStats"
        Me.mnuViewStats.Text = "S&tatistics"
        Me.mnuViewProperties.Name = "mnuViewProperties"
        Me.mnuViewProperties.Text = "P&roperties Panel"
        Me.mnuViewTabs.Name = "mnuViewTabs"
        Me.mnuViewTabs.Text = "&Tabs"
        Me.mnuViewToolbars.Name = "mnuViewToolbars"
        Me.mnuViewToolbars.Text = "Tool&bars"
        '
        'mnuViewZoomMode
        '
        Me.mnuViewZoomMode.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuZoomH, Me.mnuZoomV, Me.mnuZoomB, Me.mnuZoomA})
        Me.mnuZoomH.Name = "mnuZoomH"
        Me.mnuZoomH.Text = "&Horizontal"
        Me.mnuZoomV.Name = "mnuZoomV"
        Me.mnuZoomV.Text = "&Vertical"
        Me.mnuZoomB.Name = "mnuZoomB"
        Me.mnuZoomB.Text = "&Both"
        Me.mnuZoomA.Name = "mnuZoomA"
        Me.mnuZoomA.Text = "&Auto"
        '
        'mnuViewAnimateSpeed
        '
        Me.mnuViewAnimateSpeed.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuAnimateSlowest, Me.mnuAnimateSlow, Me.mnuAnimateMedium, Me.mnuAnimateFast, Me.mnuAnimateFastest, Me.mnuAnimateTurbo, Me.mnuAnimateTurbox2})
        Me.mnuAnimateSlowest.Name = "mnuAnimateSlowest"
        Me.mnuAnimateSlowest.Text = "Slowest"
        Me.mnuAnimateSlow.Name = "mnuAnimateSlow"
        Me.mnuAnimateSlow.Text = "Slow"
        Me.mnuAnimateMedium.Name = "mnuAnimateMedium"
        Me.mnuAnimateMedium.Text = "Medium"
        Me.mnuAnimateFast.Name = "mnuAnimateFast"
        Me.mnuAnimateFast.Text = "Fast"
        Me.mnuAnimateFastest.Name = "mnuAnimateFastest"
        Me.mnuAnimateFastest.Text = "Fastest"
        Me.mnuAnimateTurbo.Name = "mnuAnimateTurbo"
        Me.mnuAnimateTurbo.Text = "Turbo"
        Me.mnuAnimateTurbox2.Name = "mnuAnimateTurbox2"
        Me.mnuAnimateTurbox2.Text = "Turbo x2"
        '
        'mnuViewTabs
        '
        Me.mnuViewTabs.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuTabAdd, Me.mnuTabCopy, Me.mnuTabRemove, Me.mnuTabRemoveAllButThis, Me.mnuTabRemoveAll, Me.ToolStripSeparator12, Me.mnuTabRename, Me.mnuTabMove, Me.ToolStripSeparator13, Me.mnuTabApplyAll})
        Me.mnuTabAdd.Name = "mnuTabAdd"
        Me.mnuTabAdd.Text = "&Add Tab"
        Me.mnuTabCopy.Name = "mnuTabCopy"
        Me.mnuTabCopy.Text = "&Copy Tab"
        Me.mnuTabRemove.Name = "mnuTabRemove"
        Me.mnuTabRemove.Text = "&Remove Tab"
        Me.mnuTabRemoveAllButThis.Name = "mnuTabRemoveAllButThis"
        Me.mnuTabRemoveAllButThis.Text = "Remove All &But This"
        Me.mnuTabRemoveAll.Name = "mnuTabRemoveAll"
        Me.mnuTabRemoveAll.Text = "Remove A&ll Tabs"
        Me.ToolStripSeparator12.Name = "ToolStripSeparator12"
        Me.mnuTabRename.Name = "mnuTabRename"
        Me.mnuTabRename.Text = "Re&name Tab..."
        Me.mnuTabMove.Name = "mnuTabMove"
        Me.mnuTabMove.Text = "&Move Tab"
        Me.ToolStripSeparator13.Name = "ToolStripSeparator13"
        Me.mnuTabApplyAll.Name = "mnuTabApplyAll"
        Me.mnuTabApplyAll.Text = "A&pply Changes to All Tabs"
        '
        'mnuTabMove
        '
        Me.mnuTabMove.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuTabMoveBeg, Me.mnuTabMoveLeft, Me.mnuTabMoveRight, Me.mnuTabMoveEnd})
        Me.mnuTabMoveBeg.Name = "mnuTabMoveBeg"
        Me.mnuTabMoveBeg.Text = "To &Beginning"
        Me.mnuTabMoveLeft.Name = "mnuTabMoveLeft"
        Me.mnuTabMoveLeft.Text = "&Left"
        Me.mnuTabMoveRight.Name = "mnuTabMoveRight"
        Me.mnuTabMoveRight.Text = "&Right"
        Me.mnuTabMoveEnd.Name = "mnuTabMoveEnd"
        Me.mnuTabMoveEnd.Text = "To &End"
        '
        'mnuViewToolbars
        '
        Me.mnuViewToolbars.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuToolbarMain, Me.mnuToolbarText, Me.mnuToolbarStatus, Me.mnuToolbarAnim, Me.mnuToolbarTabs, Me.ToolStripSeparator10, Me.mnuCustomize})
        Me.mnuToolbarMain.Name = "mnuToolbarMain"
        Me.mnuToolbarMain.Text = "&Main Toolbar"
        Me.mnuToolbarText.Name = "mnuToolbarText"
        Me.mnuToolbarText.Text = "Toolbar &Text"
        Me.mnuToolbarStatus.Name = "mnuToolbarStatus"
        Me.mnuToolbarStatus.Text = "&Status Bar"
        Me.mnuToolbarAnim.Name = "mnuToolbarAnim"
        Me.mnuToolbarAnim.Text = "&Animation Toolbar"
        Me.mnuToolbarTabs.Name = "mnuToolbarTabs"
        Me.mnuToolbarTabs.Text = "Graph Ta&bs"
        Me.ToolStripSeparator10.Name = "ToolStripSeparator10"
        Me.mnuCustomize.Name = "mnuCustomize"
        Me.mnuCustomize.Text = "&Customize..."
        '
        'mnuGraph
        '
        Me.mnuGraph.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuGraphType, Me.mnuGraphTimeRange, Me.mnuGraphRMileRange, Me.mnuGraphTimeWindow, Me.mnuGraphDateTime, Me.mnuGraphPlotVersus, Me.mnuGraphAggregationPeriod, Me.mnuGraphIntervals})
        Me.mnuGraphType.Name = "mnuGraphType"
        Me.mnuGraphType.Text = "Graph &Type"
        Me.mnuGraphTimeRange.Name = "mnuGraphTimeRange"
        Me.mnuGraphTimeRange.Text = "Time &Range"
        Me.mnuGraphRMileRange.Name = "mnuGraphRMileRange"
        Me.mnuGraphRMileRange.Text = "River &Mile Range"
        Me.mnuGraphTimeWindow.Name = "mnuGraphTimeWindow"
        Me.mnuGraphTimeWindow.Text = "Time &Window"
        Me.mnuGraphDateTime.Name = "mnuGraphDateTime"
        Me.mnuGraphDateTime.Text = "&Date/Time..."
        Me.mnuGraphPlotVersus.Name = "mnuGraphPlotVersus"
        Me.mnuGraphPlotVersus.Text = "&Plot Versus"
        Me.mnuGraphAggregationPeriod.Name = "mnuGraphAggregationPeriod"
        Me.mnuGraphAggregationPeriod.Text = "&Aggregation Period"
        Me.mnuGraphIntervals.Name = "mnuGraphIntervals"
        Me.mnuGraphIntervals.Text = "Histogram &Intervals..."
        '
        'mnuGraphType
        '
        Me.mnuGraphType.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuGraphTimeSeries, Me.mnuGraphLongitudinal, Me.mnuGraphDepth, Me.mnuGraphWidth, Me.mnuGraphScatter, Me.mnuGraphHistogram, Me.mnuGraphProbability, Me.mnuGraphFlowDuration})
        Me.mnuGraphTimeSeries.Name = "mnuGraphTimeSeries"
        Me.mnuGraphTimeSeries.Text = "&Time Series"
        Me.mnuGraphLongitudinal.Name = "mnuGraphLongitudinal"
        Me.mnuGraphLongitudinal.Text = "&Longitudinal Profile"
        Me.mnuGraphDepth.Name = "mnuGraphDepth"
        Me.mnuGraphDepth.Text = "&Depth Profile"
        Me.mnuGraphWidth.Name = "mnuGraphWidth"
        Me.mnuGraphWidth.Text = "&Width Profile"
        Me.mnuGraphScatter.Name = "mnuGraphScatter"
        Me.mnuGraphScatter.Text = "&Scatter"
        Me.mnuGraphHistogram.Name = "mnuGraphHistogram"
        Me.mnuGraphHistogram.Text = "&Histogram"
        Me.mnuGraphProbability.Name = "mnuGraphProbability"
        Me.mnuGraphProbability.Text = "&Probability"
        Me.mnuGraphFlowDuration.Name = "mnuGraphFlowDuration"
        Me.mnuGraphFlowDuration.Text = "&Flow Duration"
        '
        'mnuGraphTimeRange
        '
        Me.mnuGraphTimeRange.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuGraphTR4Hr, Me.mnuGraphTR12Hr, Me.mnuGraphTR1Dy, Me.mnuGraphTR3Dy, Me.mnuGraphTR1Wk, Me.mnuGraphTR2Wk, Me.mnuGraphTR1Mo, Me.mnuGraphTR2Mo, Me.mnuGraphTR3Mo, Me.mnuGraphTR6Mo, Me.mnuGraphTR1Yr, Me.mnuGraphTR2Yr, Me.mnuGraphTR3Yr, Me.mnuGraphTR5Yr, Me.mnuGraphTR10Yr, Me.mnuGraphTR20Yr, Me.mnuGraphTR30Yr, Me.mnuGraphTR40Yr, Me.mnuGraphTR50Yr, Me.mnuGraphTR75Yr, Me.mnuGraphTR100Yr})
        Me.mnuGraphTR4Hr.Name = "mnuGraphTR4Hr"
        Me.mnuGraphTR4Hr.Text = "4 Hours"
        Me.mnuGraphTR12Hr.Name = "mnuGraphTR12Hr"
        Me.mnuGraphTR12Hr.Text = "12 Hours"
        Me.mnuGraphTR1Dy.Name = "mnuGraphTR1Dy"
        Me.mnuGraphTR1Dy.Text = "1 Day"
        Me.mnuGraphTR3Dy.Name = "mnuGraphTR3Dy"
        Me.mnuGraphTR3Dy.Text = "3 Days"
        Me.mnuGraphTR1Wk.Name = "mnuGraphTR1Wk"
        Me.mnuGraphTR1Wk.Text = "1 Week"
        Me.mnuGraphTR2Wk.Name = "mnuGraphTR2Wk"
        Me.mnuGraphTR2Wk.Text = "2 Weeks"
        Me.mnuGraphTR1Mo.Name = "mnuGraphTR1Mo"
        Me.mnuGraphTR1Mo.Text = "1 Month"
        Me.mnuGraphTR2Mo.Name = "mnuGraphTR2Mo"
        Me.mnuGraphTR2Mo.Text = "2 Months"
        Me.mnuGraphTR3Mo.Name = "mnuGraphTR3Mo"
        Me.mnuGraphTR3Mo.Text = "3 Months"
        Me.mnuGraphTR6Mo.Name = "mnuGraphTR6Mo"
        Me.mnuGraphTR6Mo.Text = "6 Months"
        Me.mnuGraphTR1Yr.Name = "mnuGraphTR1Yr"
        Me.mnuGraphTR1Yr.Text = "1 Year"
        Me.mnuGraphTR2Yr.Name = "mnuGraphTR2Yr"
        Me.mnuGraphTR2Yr.Text = "2 Years"
        Me.mnuGraphTR3Yr.Name = "mnuGraphTR3Yr"
        Me.mnuGraphTR3Yr.Text = "3 Years"
        Me.mnuGraphTR5Yr.Name = "mnuGraphTR5Yr"
        Me.mnuGraphTR5Yr.Text = "5 Years"
        Me.mnuGraphTR10Yr.Name = "mnuGraphTR10Yr"
        Me.mnuGraphTR10Yr.Text = "10 Years"
        Me.mnuGraphTR20Yr.Name = "mnuGraphTR20Yr"
        Me.mnuGraphTR20Yr.Text = "20 Years"
        Me.mnuGraphTR30Yr.Name = "mnuGraphTR30Yr"
        Me.mnuGraphTR30Yr.Text = "30 Years"
        Me.mnuGraphTR40Yr.Name = "mnuGraphTR40Yr"
        Me.mnuGraphTR40Yr.Text = "40 Years"
        Me.mnuGraphTR50Yr.Name = "mnuGraphTR50Yr"
        Me.mnuGraphTR50Yr.Text = "50 Years"
        Me.mnuGraphTR75Yr.Name = "mnuGraphTR75Yr"
        Me.mnuGraphTR75Yr.Text = "75 Years"
        Me.mnuGraphTR100Yr.Name = "mnuGraphTR100Yr"
        Me.mnuGraphTR100Yr.Text = "100 Years"
        '
        'mnuGraphRMileRange
        '
        Me.mnuGraphRMileRange.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuGraphRM01, Me.mnuGraphRM05, Me.mnuGraphRM1, Me.mnuGraphRM2, Me.mnuGraphRM5, Me.mnuGraphRM10, Me.mnuGraphRM25, Me.mnuGraphRM50, Me.mnuGraphRM75, Me.mnuGraphRM100, Me.mnuGraphRM150, Me.mnuGraphRM250, Me.mnuGraphRM500})
        Me.mnuGraphRM01.Name = "mnuGraphRM01"
        Me.mnuGraphRM01.Text = "0.1 Miles"
        Me.mnuGraphRM05.Name = "mnuGraphRM05"
        Me.mnuGraphRM05.Text = "0.5 Miles"
        Me.mnuGraphRM1.Name = "mnuGraphRM1"
        Me.mnuGraphRM1.Text = "1 Miles"
        Me.mnuGraphRM2.Name = "mnuGraphRM2"
        Me.mnuGraphRM2.Text = "2 Miles"
        Me.mnuGraphRM5.Name = "mnuGraphRM5"
        Me.mnuGraphRM5.Text = "5 Miles"
        Me.mnuGraphRM10.Name = "mnuGraphRM10"
        Me.mnuGraphRM10.Text = "10 Miles"
        Me.mnuGraphRM25.Name = "mnuGraphRM25"
        Me.mnuGraphRM25.Text = "25 Miles"
        Me.mnuGraphRM50.Name = "mnuGraphRM50"
        Me.mnuGraphRM50.Text = "50 Miles"
        Me.mnuGraphRM75.Name = "mnuGraphRM75"
        Me.mnuGraphRM75.Text = "75 Miles"
        Me.mnuGraphRM100.Name = "mnuGraphRM100"
        Me.mnuGraphRM100.Text = "100 Miles"
        Me.mnuGraphRM150.Name = "mnuGraphRM150"
        Me.mnuGraphRM150.Text = "150 Miles"
        Me.mnuGraphRM250.Name = "mnuGraphRM250"
        Me.mnuGraphRM250.Text = "250 Miles"
        Me.mnuGraphRM500.Name = "mnuGraphRM500"
        Me.mnuGraphRM500.Text = "500 Miles"
        '
        'mnuGraphTimeWindow
        '
        Me.mnuGraphTimeWindow.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuGraphTW0Mn, Me.mnuGraphTW1Mn, Me.mnuGraphTW5Mn, Me.mnuGraphTW15Mn, Me.mnuGraphTW30Mn, Me.mnuGraphTW1Hr, Me.mnuGraphTW2Hr, Me.mnuGraphTW6Hr, Me.mnuGraphTW12Hr, Me.mnuGraphTW1Dy, Me.mnuGraphTW3Dy, Me.mnuGraphTW1Wk, Me.mnuGraphTW2Wk, Me.mnuGraphTW1Mo, Me.mnuGraphTW3Mo, Me.mnuGraphTW6Mo, Me.mnuGraphTW1Yr, Me.mnuGraphTWAll, Me.mnuGraphTWBMD})
        Me.mnuGraphTW0Mn.Name = "mnuGraphTW0Mn"
        Me.mnuGraphTW0Mn.Text = "None"
        Me.mnuGraphTW1Mn.Name = "mnuGraphTW1Mn"
        Me.mnuGraphTW1Mn.Text = "1 Minute"
        Me.mnuGraphTW5Mn.Name = "mnuGraphTW5Mn"
        Me.mnuGraphTW5Mn.Text = "5 Minutes"
        Me.mnuGraphTW15Mn.Name = "mnuGraphTW15Mn"
        Me.mnuGraphTW15Mn.Text = "15 Minutes"
        Me.mnuGraphTW30Mn.Name = "mnuGraphTW30Mn"
        Me.mnuGraphTW30Mn.Text = "30 Minutes"
        Me.mnuGraphTW1Hr.Name = "mnuGraphTW1Hr"
        Me.mnuGraphTW1Hr.Text = "1 Hour"
        Me.mnuGraphTW2Hr.Name = "mnuGraphTW2Hr"
        Me.mnuGraphTW2Hr.Text = "2 Hours"
        Me.mnuGraphTW6Hr.Name = "mnuGraphTW6Hr"
        Me.mnuGraphTW6Hr.Text = "6 Hours"
        Me.mnuGraphTW12Hr.Name = "mnuGraphTW12Hr"
        Me.mnuGraphTW12Hr.Text = "12 Hours"
        Me.mnuGraphTW1Dy.Name = "mnuGraphTW1Dy"
        Me.mnuGraphTW1Dy.Text = "1 Day"
        Me.mnuGraphTW3Dy.Name = "mnuGraphTW3Dy"
        Me.mnuGraphTW3Dy.Text = "3 Days"
        Me.mnuGraphTW1Wk.Name = "mnuGraphTW1Wk"
        Me.mnuGraphTW1Wk.Text = "1 Week"
        Me.mnuGraphTW2Wk.Name = "mnuGraphTW2Wk"
        Me.mnuGraphTW2Wk.Text = "2 Weeks"
        Me.mnuGraphTW1Mo.Name = "mnuGraphTW1Mo"
        Me.mnuGraphTW1Mo.Text = "1 Month"
        Me.mnuGraphTW3Mo.Name = "mnuGraphTW3Mo"
        Me.mnuGraphTW3Mo.Text = "3 Months"
        Me.mnuGraphTW6Mo.Name = "mnuGraphTW6Mo"
        Me.mnuGraphTW6Mo.Text = "6 Months"
        Me.mnuGraphTW1Yr.Name = "mnuGraphTW1Yr"
        Me.mnuGraphTW1Yr.Text = "1 Year"
        Me.mnuGraphTWAll.Name = "mnuGraphTWAll"
        Me.mnuGraphTWAll.Text = "All"
        Me.mnuGraphTWBMD.Name = "mnuGraphTWBMD"
        Me.mnuGraphTWBMD.Text = "BMD Time Step"
        '
        'mnuGraphPlotVersus
        '
        Me.mnuGraphPlotVersus.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {New System.Windows.Forms.ToolStripMenuItem("River Mile"), New System.Windows.Forms.ToolStripMenuItem("Distance"), New System.Windows.Forms.ToolStripMenuItem("Segment Number")})
        '
        'mnuGraphAggregationPeriod
        '
        Me.mnuGraphAggregationPeriod.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {New System.Windows.Forms.ToolStripMenuItem("None"), New System.Windows.Forms.ToolStripMenuItem("Minute"), New System.Windows.Forms.ToolStripMenuItem("Hour"), New System.Windows.Forms.ToolStripMenuItem("Day"), New System.Windows.Forms.ToolStripMenuItem("Week"), New System.Windows.Forms.ToolStripMenuItem("Month"), New System.Windows.Forms.ToolStripMenuItem("Year")})
        '
        'mnuDraw
        '
        Me.mnuDraw.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuDrawArrow, Me.mnuDrawLine, Me.mnuDrawBox, Me.mnuDrawEllipse, Me.mnuDrawTextbox, Me.ToolStripSeparator14, Me.mnuDrawColor, Me.mnuDrawWidth, Me.ToolStripSeparator17, Me.mnuDrawHideAll, Me.mnuDrawShowAll, Me.mnuDrawDeleteAll})
        Me.mnuDrawArrow.Name = "mnuDrawArrow"
        Me.mnuDrawArrow.Text = "&Arrow"
        Me.mnuDrawLine.Name = "mnuDrawLine"
        Me.mnuDrawLine.Text = "&Line"
        Me.mnuDrawBox.Name = "mnuDrawBox"
        Me.mnuDrawBox.Text = "&Box"
        Me.mnuDrawEllipse.Name = "mnuDrawEllipse"
        Me.mnuDrawEllipse.Text = "&Ellipse"
        Me.mnuDrawTextbox.Name = "mnuDrawTextbox"
        Me.mnuDrawTextbox.Text = "&Text"
        Me.ToolStripSeparator14.Name = "ToolStripSeparator14"
        Me.mnuDrawColor.Name = "mnuDrawColor"
        Me.mnuDrawColor.Text = "&Color..."
        Me.mnuDrawWidth.Name = "mnuDrawWidth"
        Me.mnuDrawWidth.Text = "Line &Width..."
        Me.ToolStripSeparator17.Name = "ToolStripSeparator17"
        Me.mnuDrawHideAll.Name = "mnuDrawHideAll"
        Me.mnuDrawHideAll.Text = "&Hide All"
        Me.mnuDrawShowAll.Name = "mnuDrawShowAll"
        Me.mnuDrawShowAll.Text = "&Show All"
        Me.mnuDrawDeleteAll.Name = "mnuDrawDeleteAll"
        Me.mnuDrawDeleteAll.Text = "&Delete All"
        '
        'mnuTools
        '
        Me.mnuTools.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuToolsManage, Me.mnuToolsBuild, Me.mnuToolsCalc, Me.mnuToolsAnnotate, Me.mnuToolsPaste, Me.Sep7, Me.mnuToolsOptions, Me.sep11, Me.mnuToolsBMDUtil, Me.sepToolsGIS, Me.mnuToolsGIS})
        Me.mnuToolsManage.Name = "mnuToolsManage"
        Me.mnuToolsManage.Text = "&Manage Series..."
        Me.mnuToolsBuild.Name = "mnuToolsBuild"
        Me.mnuToolsBuild.Text = "&Build Graphs"
        Me.mnuToolsCalc.Name = "mnuToolsCalc"
        Me.mnuToolsCalc.Text = "&Calculate"
        Me.mnuToolsAnnotate.Name = "mnuToolsAnnotate"
        Me.mnuToolsAnnotate.Text = "&Annotate"
        Me.mnuToolsPaste.Name = "mnuToolsPaste"
        Me.mnuToolsPaste.Text = "&Paste X-Y Series"
        Me.Sep7.Name = "Sep7"
        Me.mnuToolsOptions.Name = "mnuToolsOptions"
        Me.mnuToolsOptions.Text = "&Options..."
        Me.sep11.Name = "sep11"
        Me.mnuToolsBMDUtil.Name = "mnuToolsBMDUtil"
        Me.mnuToolsBMDUtil.Text = "BMD &Utility..."
        Me.sepToolsGIS.Name = "sepToolsGIS"
        Me.mnuToolsGIS.Name = "mnuToolsGIS"
        Me.mnuToolsGIS.Text = "&GIS Map..."
        '
        'mnuToolsBuild
        '
        Me.mnuToolsBuild.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuToolsBuildSingle, Me.mnuToolsBuildMultiSP, Me.mnuToolsBuildMultiP, Me.ToolStripSeparator22, Me.mnuToolsBuildCalib})
        Me.mnuToolsBuildSingle.Name = "mnuToolsBuildSingle"
        Me.mnuToolsBuildSingle.Text = "&Single Graph..."
        Me.mnuToolsBuildMultiSP.Name = "mnuToolsBuildMultiSP"
        Me.mnuToolsBuildMultiSP.Text = "Multiple Graphs by &Station and PCode..."
        Me.mnuToolsBuildMultiP.Name = "mnuToolsBuildMultiP"
        Me.mnuToolsBuildMultiP.Text = "Multiple Graphs by &PCode..."
        Me.ToolStripSeparator22.Name = "ToolStripSeparator22"
        Me.mnuToolsBuildCalib.Name = "mnuToolsBuildCalib"
        Me.mnuToolsBuildCalib.Text = "&Calibration Graphs..."
        '
        'mnuToolsCalc
        '
        Me.mnuToolsCalc.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuCalcConst, Me.mnuCalcAdd, Me.mnuCalcSubtract, Me.Sep8, Me.mnuCalcMovingAvg, Me.mnuCalcDailyAvg, Me.mnuCalcSine})
        Me.mnuCalcConst.Name = "mnuCalcConst"
        Me.mnuCalcConst.Text = "&Constant"
        Me.mnuCalcAdd.Name = "mnuCalcAdd"
        Me.mnuCalcAdd.Text = "&Add"
        Me.mnuCalcSubtract.Name = "mnuCalcSubtract"
        Me.mnuCalcSubtract.Text = "&Subtract"
        Me.Sep8.Name = "Sep8"
        Me.mnuCalcMovingAvg.Name = "mnuCalcMovingAvg"
        Me.mnuCalcMovingAvg.Text = "&Moving Average"
        Me.mnuCalcDailyAvg.Name = "mnuCalcDailyAvg"
        Me.mnuCalcDailyAvg.Text = "&Daily Average"
        Me.mnuCalcSine.Name = "mnuCalcSine"
        Me.mnuCalcSine.Text = "Si&ne Curve"
        '
        'mnuToolsAnnotate
        '
        Me.mnuToolsAnnotate.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuToolsAnnotateTitles, Me.mnuToolsAnnotateStats, Me.mnuToolsAnnotateLimits})
        Me.mnuToolsAnnotateTitles.Name = "mnuToolsAnnotateTitles"
        Me.mnuToolsAnnotateTitles.Text = "&Titles..."
        Me.mnuToolsAnnotateStats.Name = "mnuToolsAnnotateStats"
        Me.mnuToolsAnnotateStats.Text = "&Statistics"
        Me.mnuToolsAnnotateLimits.Name = "mnuToolsAnnotateLimits"
        Me.mnuToolsAnnotateLimits.Text = "PCode &Limits"
        '
        'mnuHelp
        '
        Me.mnuHelp.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuHelpContents, Me.mnuHelpWhatsThis, Me.Sep9, Me.mnuHelpWeb, Me.mnuHelpEMail, Me.ToolStripSeparator23, Me.mnuHelpUpdates, Me.mnuHelpAbout})
        Me.mnuHelpContents.Name = "mnuHelpContents"
        Me.mnuHelpContents.Text = "&Contents"
        Me.mnuHelpWhatsThis.Name = "mnuHelpWhatsThis"
        Me.mnuHelpWhatsThis.Text = "&What's This?"
        Me.Sep9.Name = "Sep9"
        Me.mnuHelpWeb.Name = "mnuHelpWeb"
        Me.mnuHelpWeb.Text = "&Web Site"
        Me.mnuHelpEMail.Name = "mnuHelpEMail"
        Me.mnuHelpEMail.Text = "&E-mail Support"
        Me.ToolStripSeparator23.Name = "ToolStripSeparator23"
        Me.mnuHelpUpdates.Name = "mnuHelpUpdates"
        Me.mnuHelpUpdates.Text = "Check for &Updates"
        Me.mnuHelpAbout.Name = "mnuHelpAbout"
        Me.mnuHelpAbout.Text = "&About"
        '
        'mnuMain
        '
        Me.mnuMain.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuFile, Me.mnuView, Me.mnuGraph, Me.mnuDraw, Me.mnuTools, Me.mnuHelp})
        Me.mnuFile.Name = "mnuFile"
        Me.mnuFile.Text = "&File"
        Me.mnuView.Name = "mnuView"
        Me.mnuView.Text = "&View"
        Me.mnuGraph.Name = "mnuGraph"
        Me.mnuGraph.Text = "&Graph"
        Me.mnuDraw.Name = "mnuDraw"
        Me.mnuDraw.Text = "&Draw"
        Me.mnuTools.Name = "mnuTools"
        Me.mnuTools.Text = "&Tools"
        Me.mnuHelp.Name = "mnuHelp"
        Me.mnuHelp.Text = "&Help"
        '
        'mnuTabGraph
        '
        Me.mnuTabGraph.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuTabGraphAdd, Me.mnuTabGraphDuplicate, Me.mnuTabGraphRemove, Me.mnuTabGraphRemoveAll, Me.ToolStripSeparator11, Me.mnuTabGraphMoveEnd, Me.mnuTabGraphApplyAll})
        Me.mnuTabGraphAdd.Name = "mnuTabGraphAdd"
        Me.mnuTabGraphAdd.Text = "&Add Tab"
        Me.mnuTabGraphDuplicate.Name = "mnuTabGraphDuplicate"
        Me.mnuTabGraphDuplicate.Text = "&Duplicate Tab"
        Me.mnuTabGraphRemove.Name = "mnuTabGraphRemove"
        Me.mnuTabGraphRemove.Text = "&Remove Tab"
        Me.mnuTabGraphRemoveAll.Name = "mnuTabGraphRemoveAll"
        Me.mnuTabGraphRemoveAll.Text = "Remove A&ll Tabs"
        Me.ToolStripSeparator11.Name = "ToolStripSeparator11"
        Me.mnuTabGraphMoveEnd.Name = "mnuTabGraphMoveEnd"
        Me.mnuTabGraphMoveEnd.Text = "Move to &End"
        Me.mnuTabGraphApplyAll.Name = "mnuTabGraphApplyAll"
        Me.mnuTabGraphApplyAll.Text = "A&pply Changes to All Tabs"
        '
        'mnuToolbars
        '
        Me.mnuToolbars.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuTbMain, Me.mnuTbText, Me.mnuTbStatus, Me.mnuTbAnim, Me.mnuTbTabs})
        Me.mnuTbMain.Name = "mnuTbMain"
        Me.mnuTbMain.Text = "&Main Toolbar"
        Me.mnuTbText.Name = "mnuTbText"
        Me.mnuTbText.Text = "Toolbar &Text"
        Me.mnuTbStatus.Name = "mnuTbStatus"
        Me.mnuTbStatus.Text = "&Status Bar"
        Me.mnuTbAnim.Name = "mnuTbAnim"
        Me.mnuTbAnim.Text = "&Animation Toolbar"
        Me.mnuTbTabs.Name = "mnuTbTabs"
        Me.mnuTbTabs.Text = "Graph Ta&bs"
        '
        'tbMain
        '
        Me.tbMain.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tbNewGroup, Me.tbOpen, Me.tbOpenLast, Me.tbSave, Me.tbSaveAs, Me.tbClose, Me.ToolStripSeparator1, Me.tbReplace, Me.tbExtData, Me.tbCalib, Me.toolStripSeparator6, Me.tbPrint, Me.tbPageSetup, Me.tbImage, Me.tbExcel, Me.tbMovie, Me.tbArchive, Me.toolStripSeparator7, Me.tbCopy, Me.tbZoomPrev, Me.tbZoomAll, Me.tbZoomLimits, Me.tbGridlines, Me.tbLegend, Me.tbRefresh, Me.ToolStripSeparator3, Me.tbGraphType, Me.tbTimeRange, Me.tbRMileRange, Me.tbTimeWindow, Me.tbDateTime, Me.tbPlotVersus, Me.tbAggregationPeriod, Me.tbIntervals, Me.ToolStripSeparator2, Me.tbSeries, Me.tbBuild, Me.tbPaste, Me.tbDraw, Me.tbOptions, Me.ToolStripSeparator4, Me.tbTable, Me.tbStats, Me.tbAnimAvi, Me.tbTabs, Me.tbGIS, Me.ToolStripSeparator5, Me.tbHelp, Me.tbWhatsThis})
        Me.tbNewGroup.Name = "tbNewGroup"
        Me.tbNewGroup.Text = "New"
        Me.tbNewGroup.Tag = "tbNewGroup"
        Me.tbOpen.Name = "tbOpen"
        Me.tbOpen.Text = "Open"
        Me.tbOpen.Tag = "tbOpen"
        Me.tbOpenLast.Name = "tbOpenLast"
        Me.tbOpenLast.Text = "Last"
        Me.tbOpenLast.Tag = "tbOpenLast"
        Me.tbSave.Name = "tbSave"
        Me.tbSave.Text = "Save"
        Me.tbSave.Tag = "tbSave"
        Me.tbSaveAs.Name = "tbSaveAs"
        Me.tbSaveAs.Text = "Save As"
        Me.tbSaveAs.Tag = "tbSaveAs"
        Me.tbClose.Name = "tbClose"
        Me.tbClose.Text = "Close"
        Me.tbClose.Tag = "tbClose"
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Tag = "ToolStripSeparator1"
        Me.tbReplace.Name = "tbReplace"
        Me.tbReplace.Text = "Replace"
        Me.tbReplace.Tag = "tbReplace"
        Me.tbExtData.Name = "tbExtData"
        Me.tbExtData.Text = "External"
        Me.tbExtData.Tag = "tbExtData"
        Me.tbCalib.Name = "tbCalib"
        Me.tbCalib.Text = "Calibration"
        Me.tbCalib.Tag = "tbCalib"
        Me.toolStripSeparator6.Name = "toolStripSeparator6"
        Me.toolStripSeparator6.Tag = "toolStripSeparator6"
        Me.tbPrint.Name = "tbPrint"
        Me.tbPrint.Text = "Print"
        Me.tbPrint.Tag = "tbPrint"
        Me.tbPageSetup.Name = "tbPageSetup"
        Me.tbPageSetup.Text = "Layout"
        Me.tbPageSetup.Tag = "tbPageSetup"
        Me.tbImage.Name = "tbImage"
        Me.tbImage.Text = "Image"
        Me.tbImage.Tag = "tbImage"
        Me.tbExcel.Name = "tbExcel"
        Me.tbExcel.Text = "Excel"
        Me.tbExcel.Tag = "tbExcel"
        Me.tbMovie.Name = "tbMovie"
        Me.tbMovie.Text = "Movie"
        Me.tbMovie.Tag = "tbMovie"
        Me.tbArchive.Name = "tbArchive"
        Me.tbArchive.Text = "Archive"
        Me.tbArchive.Tag = "tbArchive"
        Me.toolStripSeparator7.Name = "toolStripSeparator7"
        Me.toolStripSeparator7.Tag = "toolStripSeparator7"
        Me.tbCopy.Name = "tbCopy"
        Me.tbCopy.Text = "Copy"
        Me.tbCopy.Tag = "tbCopy"
        Me.tbZoomPrev.Name = "tbZoomPrev"
        Me.tbZoomPrev.Text = "Previous"
        Me.tbZoomPrev.Tag = "tbZoomPrev"
        Me.tbZoomAll.Name = "tbZoomAll"
        Me.tbZoomAll.Text = "Zoom All"
        Me.tbZoomAll.Tag = "tbZoomAll"
        Me.tbZoomLimits.Name = "tbZoomLimits"
        Me.tbZoomLimits.Text = "Limits"
        Me.tbZoomLimits.Tag = "tbZoomLimits"
        Me.tbGridlines.Name = "tbGridlines"
        Me.tbGridlines.Text = "Gridlines"
        Me.tbGridlines.Tag = "tbGridlines"
        Me.tbLegend.Name = "tbLegend"
        Me.tbLegend.Text = "Legend"
        Me.tbLegend.Tag = "tbLegend"
        Me.tbRefresh.Name = "tbRefresh"
        Me.tbRefresh.Text = "Refresh"
        Me.tbRefresh.Tag = "tbRefresh"
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Tag = "ToolStripSeparator3"
        Me.tbGraphType.Name = "tbGraphType"
        Me.tbGraphType.Text = "Graph Type"
        Me.tbGraphType.Tag = "tbGraphType"
        Me.tbTimeRange.Name = "tbTimeRange"
        Me.tbTimeRange.Text = "Time Range"
        Me.tbTimeRange.Tag = "tbTimeRange"
        Me.tbRMileRange.Name = "tbRMileRange"
        Me.tbRMileRange.Text = "RM Range"
        Me.tbRMileRange.Tag = "tbRMileRange"
        Me.tbTimeWindow.Name = "tbTimeWindow"
        Me.tbTimeWindow.Text = "Time Window"
        Me.tbTimeWindow.Tag = "tbTimeWindow"
        Me.tbDateTime.Name = "tbDateTime"
        Me.tbDateTime.Text = "Date/Time"
        Me.tbDateTime.Tag = "tbDateTime"
        Me.tbPlotVersus.Name = "tbPlotVersus"
        Me.tbPlotVersus.Text = "Plot Versus"
        Me.tbPlotVersus.Tag = "tbPlotVersus"
        Me.tbAggregationPeriod.Name = "tbAggregationPeriod"
        Me.tbAggregationPeriod.Text = "Aggregate"
        Me.tbAggregationPeriod.Tag = "tbAggregationPeriod"
        Me.tbIntervals.Name = "tbIntervals"
        Me.tbIntervals.Text = "Intervals"
        Me.tbIntervals.Tag = "tbIntervals"
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Tag = "ToolStripSeparator2"
        Me.tbSeries.Name = "tbSeries"
        Me.tbSeries.Text = "Series"
        Me.tbSeries.Tag = "tbSeries"
        Me.tbBuild.Name = "tbBuild"
        Me.tbBuild.Text = "Build"
        Me.tbBuild.Tag = "tbBuild"
        Me.tbPaste.Name = "tbPaste"
        Me.tbPaste.Text = "Paste"
        Me.tbPaste.Tag = "tbPaste"
        Me.tbDraw.Name = "tbDraw"
        Me.tbDraw.Text = "Draw"
        Me.tbDraw.Tag = "tbDraw"
        Me.tbOptions.Name = "tbOptions"
        Me.tbOptions.Text = "Options"
        Me.tbOptions.Tag = "tbOptions"
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Tag = "ToolStripSeparator4"
        Me.tbTable.Name = "tbTable"
        Me.tbTable.Text = "Table"
        Me.tbTable.Tag = "tbTable"
        Me.tbStats.Name = "tbStats"
        Me.tbStats.Text = "Stats"
        Me.tbStats.Tag = "tbStats"
        Me.tbAnimAvi.Name = "tbAnimAvi"
        Me.tbAnimAvi.Text = "Animate"
        Me.tbAnimAvi.Tag = "tbAnimAvi"
        Me.tbTabs.Name = "tbTabs"
        Me.tbTabs.Text = "Tabs"
        Me.tbTabs.Tag = "tbTabs"
        Me.tbGIS.Name = "tbGIS"
        Me.tbGIS.Text = "GIS"
        Me.tbGIS.Tag = "tbGIS"
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Tag = "ToolStripSeparator5"
        Me.tbHelp.Name = "tbHelp"
        Me.tbHelp.Text = "Help"
        Me.tbHelp.Tag = "tbHelp"
        Me.tbWhatsThis.Name = "tbWhatsThis"
        Me.tbWhatsThis.Text = "What's This"
        Me.tbWhatsThis.Tag = "tbWhatsThis"
        '
        'tbRefresh
        '
        Me.tbRefresh.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tbRefreshAll, Me.tbRefreshSave})
        Me.tbRefreshAll.Name = "tbRefreshAll"
        Me.tbRefreshAll.Text = "Refresh"
        Me.tbRefreshSave.Name = "tbRefreshSave"
        Me.tbRefreshSave.Text = "Refresh, Keep Scales"
        '
        'tbGraphType
        '
        Me.tbGraphType.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tbGraphTimeSeries, Me.tbGraphLongitudinal, Me.tbGraphDepth, Me.tbGraphWidth, Me.tbGraphScatter, Me.tbGraphHistogram, Me.tbGraphProbability, Me.tbGraphFlowDuration})
        Me.tbGraphTimeSeries.Name = "tbGraphTimeSeries"
        Me.tbGraphTimeSeries.Text = "Time Series"
        Me.tbGraphLongitudinal.Name = "tbGraphLongitudinal"
        Me.tbGraphLongitudinal.Text = "Longitudinal Profile"
        Me.tbGraphDepth.Name = "tbGraphDepth"
        Me.tbGraphDepth.Text = "Depth Profile"
        Me.tbGraphWidth.Name = "tbGraphWidth"
        Me.tbGraphWidth.Text = "Width Profile"
        Me.tbGraphScatter.Name = "tbGraphScatter"
        Me.tbGraphScatter.Text = "Scatter"
        Me.tbGraphHistogram.Name = "tbGraphHistogram"
        Me.tbGraphHistogram.Text = "Histogram"
        Me.tbGraphProbability.Name = "tbGraphProbability"
        Me.tbGraphProbability.Text = "Probability"
        Me.tbGraphFlowDuration.Name = "tbGraphFlowDuration"
        Me.tbGraphFlowDuration.Text = "Flow Duration"
        '
        'tbTimeRange
        '
        Me.tbTimeRange.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem1, Me.ToolStripMenuItem2, Me.ToolStripMenuItem3, Me.ToolStripMenuItem4, Me.ToolStripMenuItem5, Me.ToolStripMenuItem6, Me.ToolStripMenuItem7, Me.ToolStripMenuItem8, Me.ToolStripMenuItem9, Me.ToolStripMenuItem10, Me.ToolStripMenuItem11, Me.ToolStripMenuItem12, Me.ToolStripMenuItem13, Me.ToolStripMenuItem14, Me.ToolStripMenuItem15, Me.ToolStripMenuItem16, Me.ToolStripMenuItem17, Me.ToolStripMenuItem18, Me.ToolStripMenuItem19, Me.ToolStripMenuItem20, Me.ToolStripMenuItem21})
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Text = "4 Hours"
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        Me.ToolStripMenuItem2.Text = "12 Hours"
        Me.ToolStripMenuItem3.Name = "ToolStripMenuItem3"
        Me.ToolStripMenuItem3.Text = "1 Day"
        Me.ToolStripMenuItem4.Name = "ToolStripMenuItem4"
        Me.ToolStripMenuItem4.Text = "3 Days"
        Me.ToolStripMenuItem5.Name = "ToolStripMenuItem5"
        Me.ToolStripMenuItem5.Text = "1 Week"
        Me.ToolStripMenuItem6.Name = "ToolStripMenuItem6"
        Me.ToolStripMenuItem6.Text = "2 Weeks"
        Me.ToolStripMenuItem7.Name = "ToolStripMenuItem7"
        Me.ToolStripMenuItem7.Text = "1 Month"
        Me.ToolStripMenuItem8.Name = "ToolStripMenuItem8"
        Me.ToolStripMenuItem8.Text = "2 Months"
        Me.ToolStripMenuItem9.Name = "ToolStripMenuItem9"
        Me.ToolStripMenuItem9.Text = "3 Months"
        Me.ToolStripMenuItem10.Name = "ToolStripMenuItem10"
        Me.ToolStripMenuItem10.Text = "6 Months"
        Me.ToolStripMenuItem11.Name = "ToolStripMenuItem11"
        Me.ToolStripMenuItem11.Text = "1 Year"
        Me.ToolStripMenuItem12.Name = "ToolStripMenuItem12"
        Me.ToolStripMenuItem12.Text = "2 Years"
        Me.ToolStripMenuItem13.Name = "ToolStripMenuItem13"
        Me.ToolStripMenuItem13.Text = "3 Years"
        Me.ToolStripMenuItem14.Name = "ToolStripMenuItem14"
        Me.ToolStripMenuItem14.Text = "5 Years"
        Me.ToolStripMenuItem15.Name = "ToolStripMenuItem15"
        Me.ToolStripMenuItem15.Text = "10 Years"
        Me.ToolStripMenuItem16.Name = "ToolStripMenuItem16"
        Me.ToolStripMenuItem16.Text = "20 Years"
        Me.ToolStripMenuItem17.Name = "ToolStripMenuItem17"
        Me.ToolStripMenuItem17.Text = "30 Years"
        Me.ToolStripMenuItem18.Name = "ToolStripMenuItem18"
        Me.ToolStripMenuItem18.Text = "40 Years"
        Me.ToolStripMenuItem19.Name = "ToolStripMenuItem19"
        Me.ToolStripMenuItem19.Text = "50 Years"
        Me.ToolStripMenuItem20.Name = "ToolStripMenuItem20"
        Me.ToolStripMenuItem20.Text = "75 Years"
        Me.ToolStripMenuItem21.Name = "ToolStripMenuItem21"
        Me.ToolStripMenuItem21.Text = "100 Years"
        '
        'tbRMileRange
        '
        Me.tbRMileRange.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem22, Me.ToolStripMenuItem23, Me.ToolStripMenuItem24, Me.ToolStripMenuItem25, Me.ToolStripMenuItem26, Me.ToolStripMenuItem27, Me.ToolStripMenuItem28, Me.ToolStripMenuItem29, Me.ToolStripMenuItem30, Me.ToolStripMenuItem31, Me.ToolStripMenuItem53, Me.ToolStripMenuItem54, New System.Windows.Forms.ToolStripMenuItem("500 Miles")})
        Me.ToolStripMenuItem22.Name = "ToolStripMenuItem22"
        Me.ToolStripMenuItem22.Text = "0.1 Miles"
        Me.ToolStripMenuItem23.Name = "ToolStripMenuItem23"
        Me.ToolStripMenuItem23.Text = "0.5 Miles"
        Me.ToolStripMenuItem24.Name = "ToolStripMenuItem24"
        Me.ToolStripMenuItem24.Text = "1 Miles"
        Me.ToolStripMenuItem25.Name = "ToolStripMenuItem25"
        Me.ToolStripMenuItem25.Text = "2 Miles"
        Me.ToolStripMenuItem26.Name = "ToolStripMenuItem26"
        Me.ToolStripMenuItem26.Text = "5 Miles"
        Me.ToolStripMenuItem27.Name = "ToolStripMenuItem27"
        Me.ToolStripMenuItem27.Text = "10 Miles"
        Me.ToolStripMenuItem28.Name = "ToolStripMenuItem28"
        Me.ToolStripMenuItem28.Text = "25 Miles"
        Me.ToolStripMenuItem29.Name = "ToolStripMenuItem29"
        Me.ToolStripMenuItem29.Text = "50 Miles"
        Me.ToolStripMenuItem30.Name = "ToolStripMenuItem30"
        Me.ToolStripMenuItem30.Text = "75 Miles"
        Me.ToolStripMenuItem31.Name = "ToolStripMenuItem31"
        Me.ToolStripMenuItem31.Text = "100 Miles"
        Me.ToolStripMenuItem53.Name = "ToolStripMenuItem53"
        Me.ToolStripMenuItem53.Text = "150 Miles"
        Me.ToolStripMenuItem54.Name = "ToolStripMenuItem54"
        Me.ToolStripMenuItem54.Text = "250 Miles"
        '
        'tbTimeWindow
        '
        Me.tbTimeWindow.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {New System.Windows.Forms.ToolStripMenuItem("None"), New System.Windows.Forms.ToolStripMenuItem("1 Minute"), New System.Windows.Forms.ToolStripMenuItem("5 Minutes"), New System.Windows.Forms.ToolStripMenuItem("15 Minutes"), New System.Windows.Forms.ToolStripMenuItem("30 Minutes"), New System.Windows.Forms.ToolStripMenuItem("1 Hour"), New System.Windows.Forms.ToolStripMenuItem("2 Hours"), New System.Windows.Forms.ToolStripMenuItem("6 Hours"), New System.Windows.Forms.ToolStripMenuItem("12 Hours"), New System.Windows.Forms.ToolStripMenuItem("1 Day"), New System.Windows.Forms.ToolStripMenuItem("3 Days"), New System.Windows.Forms.ToolStripMenuItem("1 Week"), New System.Windows.Forms.ToolStripMenuItem("2 Weeks"), New System.Windows.Forms.ToolStripMenuItem("1 Month"), New System.Windows.Forms.ToolStripMenuItem("3 Months"), New System.Windows.Forms.ToolStripMenuItem("6 Months"), New System.Windows.Forms.ToolStripMenuItem("1 Year"), New System.Windows.Forms.ToolStripMenuItem("All"), Me.IrregularBMDToolStripMenuItem})
        Me.IrregularBMDToolStripMenuItem.Name = "IrregularBMDToolStripMenuItem"
        Me.IrregularBMDToolStripMenuItem.Text = "BMD Time Step"
        '
        'tbPlotVersus
        '
        Me.tbPlotVersus.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {New System.Windows.Forms.ToolStripMenuItem("River Mile"), New System.Windows.Forms.ToolStripMenuItem("Distance"), New System.Windows.Forms.ToolStripMenuItem("Segment Number")})
        '
        'tbAggregationPeriod
        '
        Me.tbAggregationPeriod.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {New System.Windows.Forms.ToolStripMenuItem("None"), New System.Windows.Forms.ToolStripMenuItem("Minute"), New System.Windows.Forms.ToolStripMenuItem("Hour"), New System.Windows.Forms.ToolStripMenuItem("Day"), New System.Windows.Forms.ToolStripMenuItem("Week"), New System.Windows.Forms.ToolStripMenuItem("Month"), New System.Windows.Forms.ToolStripMenuItem("Year")})
        '
        'tbBuild
        '
        Me.tbBuild.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tbBuildSingle, Me.tbBuildMultiSP, Me.tbBuildMultiP, Me.ToolStripSeparator15, Me.tbBuildCalib})
        Me.tbBuildSingle.Name = "tbBuildSingle"
        Me.tbBuildSingle.Text = "Single Graph..."
        Me.tbBuildMultiSP.Name = "tbBuildMultiSP"
        Me.tbBuildMultiSP.Text = "By Station and PCode..."
        Me.tbBuildMultiP.Name = "tbBuildMultiP"
        Me.tbBuildMultiP.Text = "By PCode..."
        Me.ToolStripSeparator15.Name = "ToolStripSeparator15"
        Me.tbBuildCalib.Name = "tbBuildCalib"
        Me.tbBuildCalib.Text = "Calibration Graphs..."
        '
        'tbDraw
        '
        Me.tbDraw.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tbDrawArrow, Me.tbDrawLine, Me.tbDrawBox, Me.tbDrawEllipse, Me.tbDrawTextbox, Me.ToolStripSeparator16, Me.tbDrawColor, Me.tbDrawWidth, Me.tbDrawHideAll, Me.tbDrawShowAll, Me.tbDrawDeleteAll})
        Me.tbDrawArrow.Name = "tbDrawArrow"
        Me.tbDrawArrow.Text = "Arrow"
        Me.tbDrawLine.Name = "tbDrawLine"
        Me.tbDrawLine.Text = "Line"
        Me.tbDrawBox.Name = "tbDrawBox"
        Me.tbDrawBox.Text = "Box"
        Me.tbDrawEllipse.Name = "tbDrawEllipse"
        Me.tbDrawEllipse.Text = "Ellipse"
        Me.tbDrawTextbox.Name = "tbDrawTextbox"
        Me.tbDrawTextbox.Text = "Text"
        Me.ToolStripSeparator16.Name = "ToolStripSeparator16"
        Me.tbDrawColor.Name = "tbDrawColor"
        Me.tbDrawColor.Text = "Color..."
        Me.tbDrawWidth.Name = "tbDrawWidth"
        Me.tbDrawWidth.Text = "Line Width..."
        Me.tbDrawHideAll.Name = "tbDrawHideAll"
        Me.tbDrawHideAll.Text = "Hide All"
        Me.tbDrawShowAll.Name = "tbDrawShowAll"
        Me.tbDrawShowAll.Text = "Show All"
        Me.tbDrawDeleteAll.Name = "tbDrawDeleteAll"
        Me.tbDrawDeleteAll.Text = "Delete All"
        '
        'tbAnim
        '
        Me.tbAnim.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tbAnimBeg, Me.tbAnimPrev, Me.tbAnimPlay, Me.tbAnimPause, Me.tbAnimNext, Me.tbAnimEnd, Me.tbAnimSpeed, Me.tbAnimClose})
        Me.tbAnimBeg.Name = "tbAnimBeg"
        Me.tbAnimBeg.Text = "Beginning"
        Me.tbAnimBeg.Tag = "tbAnimBeg"
        Me.tbAnimPrev.Name = "tbAnimPrev"
        Me.tbAnimPrev.Text = "Previous"
        Me.tbAnimPrev.Tag = "tbAnimPrev"
        Me.tbAnimPlay.Name = "tbAnimPlay"
        Me.tbAnimPlay.Text = "Play"
        Me.tbAnimPlay.Tag = "tbAnimPlay"
        Me.tbAnimPause.Name = "tbAnimPause"
        Me.tbAnimPause.Text = "Pause"
        Me.tbAnimPause.Tag = "tbAnimPause"
        Me.tbAnimNext.Name = "tbAnimNext"
        Me.tbAnimNext.Text = "Next"
        Me.tbAnimNext.Tag = "tbAnimNext"
        Me.tbAnimEnd.Name = "tbAnimEnd"
        Me.tbAnimEnd.Text = "End"
        Me.tbAnimEnd.Tag = "tbAnimEnd"
        Me.tbAnimSpeed.Name = "tbAnimSpeed"
        Me.tbAnimSpeed.Text = "Speed"
        Me.tbAnimSpeed.Tag = "tbAnimSpeed"
        Me.tbAnimClose.Name = "tbAnimClose"
        Me.tbAnimClose.Text = "Close"
        Me.tbAnimClose.Tag = "tbAnimClose"
        '
        'tbAnimSpeed
        '
        Me.tbAnimSpeed.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {New System.Windows.Forms.ToolStripMenuItem("Slowest"), New System.Windows.Forms.ToolStripMenuItem("Slow"), New System.Windows.Forms.ToolStripMenuItem("Medium"), New System.Windows.Forms.ToolStripMenuItem("Fast"), New System.Windows.Forms.ToolStripMenuItem("Fastest"), New System.Windows.Forms.ToolStripMenuItem("Turbo"), New System.Windows.Forms.ToolStripMenuItem("Turbo x2")})
        '
        'mnuMain
        '
        Me.mnuMain.Location = New System.Drawing.Point(0, 0)
        Me.mnuMain.Name = "mnuMain"
        Me.mnuMain.Size = New System.Drawing.Size(984, 24)
        Me.mnuMain.TabIndex = 0
        '
        'mnuToolbars
        '
        Me.mnuToolbars.Name = "mnuToolbars"
        Me.mnuTbMain.CheckOnClick = True
        Me.mnuTbText.CheckOnClick = True
        Me.mnuTbStatus.CheckOnClick = True
        Me.mnuTbAnim.CheckOnClick = True
        Me.mnuTbTabs.CheckOnClick = True
        Me.mnuToolbarMain.CheckOnClick = True
        Me.mnuToolbarText.CheckOnClick = True
        Me.mnuToolbarStatus.CheckOnClick = True
        Me.mnuToolbarAnim.CheckOnClick = True
        Me.mnuToolbarTabs.CheckOnClick = True
        Me.mnuFileOpenGroup.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.O), System.Windows.Forms.Keys)
        Me.mnuFileSaveGroup.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.S), System.Windows.Forms.Keys)
        Me.mnuFilePrint.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.P), System.Windows.Forms.Keys)
        Me.mnuViewCopy.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.C), System.Windows.Forms.Keys)
        Me.mnuViewRefresh.ShortcutKeys = System.Windows.Forms.Keys.F5
        Me.mnuHelpContents.ShortcutKeys = System.Windows.Forms.Keys.F1
        Me.mnuToolsCalc.Visible = False
        '
        'mnuTabGraph
        '
        Me.mnuTabGraph.Name = "mnuTabGraph"
        '
        'tbMain
        '
        Me.tbMain.ContextMenuStrip = Me.mnuToolbars
        Me.tbMain.Location = New System.Drawing.Point(0, 24)
        Me.tbMain.Name = "tbMain"
        Me.tbMain.Size = New System.Drawing.Size(984, 25)
        Me.tbMain.TabIndex = 1
        '
        'tbAnim
        '
        Me.tbAnim.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tbAnim.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.tbAnim.Name = "tbAnim"
        Me.tbAnim.TabIndex = 0
        Me.tbAnimPause.Enabled = False
        '
        'trkAnim
        '
        Me.trkAnim.Dock = System.Windows.Forms.DockStyle.Fill
        Me.trkAnim.Name = "trkAnim"
        Me.trkAnim.TabIndex = 1
        '
        'tblAnim
        '
        Me.tblAnim.ColumnCount = 2
        Me.tblAnim.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 380.0!))
        Me.tblAnim.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tblAnim.Controls.Add(Me.tbAnim, 0, 0)
        Me.tblAnim.Controls.Add(Me.trkAnim, 1, 0)
        Me.tblAnim.ContextMenuStrip = Me.mnuToolbars
        Me.tblAnim.Dock = System.Windows.Forms.DockStyle.Top
        Me.tblAnim.Name = "tblAnim"
        Me.tblAnim.RowCount = 1
        Me.tblAnim.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tblAnim.Size = New System.Drawing.Size(984, 45)
        Me.tblAnim.TabIndex = 2
        Me.tblAnim.Visible = False
        '
        'statusMain
        '
        Me.statusMain.ContextMenuStrip = Me.mnuToolbars
        Me.statusMain.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Statusbar, Me.ProgressBar})
        Me.statusMain.Name = "statusMain"
        Me.statusMain.Size = New System.Drawing.Size(984, 22)
        Me.statusMain.TabIndex = 4
        Me.Statusbar.Name = "Statusbar"
        Me.Statusbar.Spring = True
        Me.Statusbar.Text = "Ready"
        Me.Statusbar.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ProgressBar.Name = "ProgressBar"
        Me.ProgressBar.Size = New System.Drawing.Size(200, 16)
        Me.ProgressBar.Visible = False
        '
        'ilTabGraph
        '
        Me.ilTabGraph.ColorDepth = System.Windows.Forms.ColorDepth.Depth32Bit
        Me.ilTabGraph.ImageSize = New System.Drawing.Size(16, 16)
        Me.ilTabGraph.TransparentColor = System.Drawing.Color.Transparent
        '
        'TabGraph
        '
        Me.TabGraph.ContextMenuStrip = Me.mnuTabGraph
        Me.TabGraph.Controls.Add(Me.TabPage2)
        Me.TabGraph.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabGraph.ImageList = Me.ilTabGraph
        Me.TabGraph.Name = "TabGraph"
        Me.TabGraph.SelectedIndex = 0
        Me.TabGraph.TabIndex = 0
        '
        'TabPage2
        '
        Me.TabPage2.ImageIndex = 1
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Text = ""
        Me.TabPage2.ToolTipText = "Add a new graph tab"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'lstSeries
        '
        Me.TableLayoutPanel2.SetColumnSpan(Me.lstSeries, 2)
        Me.lstSeries.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lstSeries.IntegralHeight = False
        Me.lstSeries.Name = "lstSeries"
        Me.lstSeries.TabIndex = 0
        '
        'btnManage
        '
        Me.btnManage.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnManage.Name = "btnManage"
        Me.btnManage.TabIndex = 1
        Me.btnManage.Text = "&Manage..."
        Me.btnManage.UseVisualStyleBackColor = True
        '
        'btnRemove
        '
        Me.btnRemove.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnRemove.Name = "btnRemove"
        Me.btnRemove.TabIndex = 2
        Me.btnRemove.Text = "&Remove"
        Me.btnRemove.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.ColumnCount = 2
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel2.Controls.Add(Me.lstSeries, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.btnManage, 0, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.btnRemove, 1, 1)
        Me.TableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 2
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel2.TabIndex = 0
        '
        'pgSeries
        '
        Me.pgSeries.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pgSeries.Name = "pgSeries"
        Me.pgSeries.TabIndex = 0
        Me.pgSeries.ToolbarVisible = False
        '
        'TabPage4
        '
        Me.TabPage4.Controls.Add(Me.pgSeries)
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.Text = "Series"
        Me.TabPage4.UseVisualStyleBackColor = True
        '
        'pgGraphOptions
        '
        Me.pgGraphOptions.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pgGraphOptions.Name = "pgGraphOptions"
        Me.pgGraphOptions.TabIndex = 0
        Me.pgGraphOptions.ToolbarVisible = False
        '
        'TabPage5
        '
        Me.TabPage5.Controls.Add(Me.pgGraphOptions)
        Me.TabPage5.Name = "TabPage5"
        Me.TabPage5.Text = "Graph"
        Me.TabPage5.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label1.AutoSize = True
        Me.Label1.Name = "Label1"
        Me.Label1.Text = "Axis:"
        '
        'cboAxis
        '
        Me.cboAxis.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cboAxis.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboAxis.Items.AddRange(New Object() {"X Axis (Bottom)", "X2 Axis (Top)", "Y Axis (Left)", "Y2 Axis (Right)"})
        Me.cboAxis.Name = "cboAxis"
        Me.cboAxis.TabIndex = 0
        '
        'Label2
        '
        Me.Label2.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label2.AutoSize = True
        Me.Label2.Name = "Label2"
        Me.Label2.Text = "Axis No.:"
        '
        'cboAxisIndex
        '
        Me.cboAxisIndex.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cboAxisIndex.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboAxisIndex.Items.AddRange(New Object() {"1"})
        Me.cboAxisIndex.Name = "cboAxisIndex"
        Me.cboAxisIndex.TabIndex = 1
        '
        'pgAxes
        '
        Me.TableLayoutPanel1.SetColumnSpan(Me.pgAxes, 2)
        Me.pgAxes.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pgAxes.Name = "pgAxes"
        Me.pgAxes.TabIndex = 2
        Me.pgAxes.ToolbarVisible = False
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.AutoSize))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.Label1, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.cboAxis, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Label2, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.cboAxisIndex, 1, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.pgAxes, 0, 2)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 3
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.AutoSize))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.AutoSize))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'Axes
        '
        Me.Axes.Controls.Add(Me.TableLayoutPanel1)
        Me.Axes.Name = "Axes"
        Me.Axes.Text = "Axes"
        Me.Axes.UseVisualStyleBackColor = True
        '
        'tabProperties
        '
        Me.tabProperties.Controls.Add(Me.TabPage4)
        Me.tabProperties.Controls.Add(Me.TabPage5)
        Me.tabProperties.Controls.Add(Me.Axes)
        Me.tabProperties.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tabProperties.Name = "tabProperties"
        Me.tabProperties.SelectedIndex = 0
        Me.tabProperties.TabIndex = 0
        '
        'splitProperties
        '
        Me.splitProperties.Dock = System.Windows.Forms.DockStyle.Fill
        Me.splitProperties.Name = "splitProperties"
        Me.splitProperties.Orientation = System.Windows.Forms.Orientation.Horizontal
        Me.splitProperties.Panel1.Controls.Add(Me.TableLayoutPanel2)
        Me.splitProperties.Panel2.Controls.Add(Me.tabProperties)
        Me.splitProperties.Size = New System.Drawing.Size(240, 500)
        Me.splitProperties.SplitterDistance = 200
        Me.splitProperties.TabIndex = 0
        '
        'splitMain
        '
        Me.splitMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.splitMain.FixedPanel = System.Windows.Forms.FixedPanel.Panel2
        Me.splitMain.Name = "splitMain"
        Me.splitMain.Panel1.Controls.Add(Me.TabGraph)
        Me.splitMain.Panel2.Controls.Add(Me.splitProperties)
        Me.splitMain.Size = New System.Drawing.Size(984, 546)
        Me.splitMain.SplitterDistance = 740
        Me.splitMain.TabIndex = 3
        '
        'frmGraph
        '
        Me.AllowDrop = True
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(984, 662)
        Me.Controls.Add(Me.splitMain)
        Me.Controls.Add(Me.tblAnim)
        Me.Controls.Add(Me.tbMain)
        Me.Controls.Add(Me.mnuMain)
        Me.Controls.Add(Me.statusMain)
        Me.MainMenuStrip = Me.mnuMain
        Me.Name = "frmGraph"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "WRDB Graph"
        Me.tblAnim.ResumeLayout(False)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.Axes.ResumeLayout(False)
        Me.TabPage5.ResumeLayout(False)
        Me.TabPage4.ResumeLayout(False)
        Me.tabProperties.ResumeLayout(False)
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.splitProperties.ResumeLayout(False)
        Me.splitMain.ResumeLayout(False)
        Me.statusMain.ResumeLayout(False)
        Me.TabPage2.ResumeLayout(False)
        Me.TabGraph.ResumeLayout(False)
        Me.tbAnim.ResumeLayout(False)
        Me.tbMain.ResumeLayout(False)
        Me.mnuToolbars.ResumeLayout(False)
        Me.mnuTabGraph.ResumeLayout(False)
        Me.mnuMain.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub

End Class
