Partial Class frmGIS
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmGIS))
        Me.ContextMenuMap = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuSelect2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator12 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuZoomWindow2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuZoomIn2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuZoomOut2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuZoomPrevious2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuZoomExtents2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuPan2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuCopyClipboard2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ContextMenuLayer = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuLayerAdd2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuLayerRemove2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuLayerRemoveAll2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator10 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuLayerShowAll2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuLayerHideAll2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator21 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuLayerTop2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuLayerUp2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuLayerDown2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuLayerBot2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.tbMain = New System.Windows.Forms.ToolStrip()
        Me.mnuToolbar = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuTbMain = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuTbText = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuTbStatus = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuTbAnim = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator29 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuCustomize = New System.Windows.Forms.ToolStripMenuItem()
        Me.tbOpenGroup = New System.Windows.Forms.ToolStripButton()
        Me.tbSave = New System.Windows.Forms.ToolStripButton()
        Me.tbSaveAs = New System.Windows.Forms.ToolStripButton()
        Me.tbExport = New System.Windows.Forms.ToolStripButton()
        Me.tbSaveMovie = New System.Windows.Forms.ToolStripButton()
        Me.tbOpenLast = New System.Windows.Forms.ToolStripButton()
        Me.tbSepData = New System.Windows.Forms.ToolStripSeparator()
        Me.tbCopy = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator15 = New System.Windows.Forms.ToolStripSeparator()
        Me.tbLayerAdd = New System.Windows.Forms.ToolStripButton()
        Me.tbLayerRemove = New System.Windows.Forms.ToolStripButton()
        Me.tbRemoveAll = New System.Windows.Forms.ToolStripButton()
        Me.cboLayerBasemap = New System.Windows.Forms.ToolStripComboBox()
        Me.ToolStripSeparator9 = New System.Windows.Forms.ToolStripSeparator()
        Me.tbLayerTop = New System.Windows.Forms.ToolStripButton()
        Me.tbLayerUp = New System.Windows.Forms.ToolStripButton()
        Me.tbLayerDown = New System.Windows.Forms.ToolStripButton()
        Me.tbLayerBot = New System.Windows.Forms.ToolStripButton()
        Me.toolStripSeparator = New System.Windows.Forms.ToolStripSeparator()
        Me.tbSelect = New System.Windows.Forms.ToolStripSplitButton()
        Me.tbSelectByAttribute = New System.Windows.Forms.ToolStripMenuItem()
        Me.tbSelectByXSect = New System.Windows.Forms.ToolStripMenuItem()
        Me.tbSelectByPolyline = New System.Windows.Forms.ToolStripMenuItem()
        Me.tbSelectByLayer = New System.Windows.Forms.ToolStripMenuItem()
        Me.tbSelectByFile = New System.Windows.Forms.ToolStripMenuItem()
        Me.tbSelectSave = New System.Windows.Forms.ToolStripMenuItem()
        Me.tbZoomWindow = New System.Windows.Forms.ToolStripButton()
        Me.tbZoomIn = New System.Windows.Forms.ToolStripButton()
        Me.tbZoomOut = New System.Windows.Forms.ToolStripButton()
        Me.tbZoomPrevious = New System.Windows.Forms.ToolStripButton()
        Me.tbZoomExtents = New System.Windows.Forms.ToolStripButton()
        Me.tbPan = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator8 = New System.Windows.Forms.ToolStripSeparator()
        Me.tbOpen = New System.Windows.Forms.ToolStripButton()
        Me.tbClose = New System.Windows.Forms.ToolStripButton()
        Me.tbLabels = New System.Windows.Forms.ToolStripButton()
        Me.tbAttrTable = New System.Windows.Forms.ToolStripButton()
        Me.tbDataTable = New System.Windows.Forms.ToolStripButton()
        Me.tbLegend = New System.Windows.Forms.ToolStripButton()
        Me.tbDataOptions = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator27 = New System.Windows.Forms.ToolStripSeparator()
        Me.tbGraphTS = New System.Windows.Forms.ToolStripButton()
        Me.tbGraphLong = New System.Windows.Forms.ToolStripButton()
        Me.tbGraphDepth = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator14 = New System.Windows.Forms.ToolStripSeparator()
        Me.cboStationType = New System.Windows.Forms.ToolStripComboBox()
        Me.lblLocation = New System.Windows.Forms.ToolStripLabel()
        Me.txtLocation = New System.Windows.Forms.ToolStripTextBox()
        Me.btnLocation = New System.Windows.Forms.ToolStripButton()
        Me.sepLocation = New System.Windows.Forms.ToolStripSeparator()
        Me.btnWhatsThis = New System.Windows.Forms.ToolStripButton()
        Me.btnHelp = New System.Windows.Forms.ToolStripButton()
        Me.statusMain = New System.Windows.Forms.StatusStrip()
        Me.StatusLabel = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ProgressBar = New System.Windows.Forms.ToolStripProgressBar()
        Me.StatusCoords = New System.Windows.Forms.ToolStripStatusLabel()
        Me.StatusProjection = New System.Windows.Forms.ToolStripStatusLabel()
        Me.btnSelect = New System.Windows.Forms.Button()
        Me.tbAnim = New System.Windows.Forms.ToolStrip()
        Me.tbAnimClose = New System.Windows.Forms.ToolStripButton()
        Me.tbAnimSpeed = New System.Windows.Forms.ToolStripDropDownButton()
        Me.SlowestToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SlowToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MediumToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FastToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FastestToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TurboToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.tbAnimEnd = New System.Windows.Forms.ToolStripButton()
        Me.tbAnimNext = New System.Windows.Forms.ToolStripButton()
        Me.tbAnimPlay = New System.Windows.Forms.ToolStripButton()
        Me.tbAnimPause = New System.Windows.Forms.ToolStripButton()
        Me.tbAnimPrev = New System.Windows.Forms.ToolStripButton()
        Me.tbAnimBeg = New System.Windows.Forms.ToolStripButton()
        Me.trkAnim = New System.Windows.Forms.TrackBar()
        Me.AnimTimer = New System.Windows.Forms.Timer(Me.components)
        Me.ToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.HelpProvider1 = New System.Windows.Forms.HelpProvider()
        Me.cboLayer = New System.Windows.Forms.ComboBox()
        Me.cboAggregation = New System.Windows.Forms.ComboBox()
        Me.cboStatistic = New System.Windows.Forms.ComboBox()
        Me.cboVariable = New System.Windows.Forms.ComboBox()
        Me.tblMain = New System.Windows.Forms.TableLayoutPanel()
        Me.splitMain = New WRDB.Controls.CollapsibleSplitter()
        Me.splitInfo = New System.Windows.Forms.SplitContainer()
        Me.GISLegend = New DotSpatial.Controls.Legend()
        Me.txtInfo = New System.Windows.Forms.TextBox()
        Me.GISMap = New DotSpatial.Controls.Map()
        Me.picLegend = New System.Windows.Forms.Panel()
        Me.ContextMenuLegend = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuLegendOptions = New System.Windows.Forms.ToolStripMenuItem()
        Me.GISAppManager = New DotSpatial.Controls.AppManager()
        Me.tblData = New System.Windows.Forms.TableLayoutPanel()
        Me.tblAnim = New System.Windows.Forms.TableLayoutPanel()
        Me.lblAnim = New System.Windows.Forms.Label()
        Me.TableLayoutPanel4 = New System.Windows.Forms.TableLayoutPanel()
        Me.lblLayer = New System.Windows.Forms.Label()
        Me.lblAggregation = New System.Windows.Forms.Label()
        Me.lblStatistic = New System.Windows.Forms.Label()
        Me.lblVariable = New System.Windows.Forms.Label()
        Me.MenuMain = New WRDB.Controls.MenuStripEx()
        Me.mnuFile = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFileNew = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFileOpenGroup = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFileAddGroup = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFileSaveGroup = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFileSaveGroupAs = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFileOpenLast = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFileSepData = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuFileExport = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFileMovie = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFileSepMovie = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuFilePrint = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator22 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuFileRecent = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuClose = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuView = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuViewSelect = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator7 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuZoomWindow = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuZoomIn = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuZoomOut = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuZoomPrevious = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuZoomExtents = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuPan = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem3 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuLocate = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuViewLabels = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuViewSepAnimate = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuViewAnimate = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuViewAnimateSpeed = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuAnimateSlowest = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuAnimateSlow = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuAnimateMedium = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuAnimateFast = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuAnimateFastest = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuAnimateTurbo = New System.Windows.Forms.ToolStripMenuItem()
        Me.Turbox2ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator16 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuViewAttributes = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuViewData = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuViewLegend = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuViewToolbars = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuToolbarMain = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuToolbarText = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuToolbarStatus = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuToolbarAnim = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator18 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuCopyToClipboard = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuLayers = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuLayerProperties = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuLayerColoringScheme = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator26 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuLayerAdd = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuLayerRemove = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuLayerRemoveAll = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem4 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuLayerEdit = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuLayerEditCreateVector = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuLayerEditFields = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuLayerEditFieldsAdd = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuLayerEditFieldsRemove = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuLayerEditFieldsRename = New System.Windows.Forms.ToolStripMenuItem()
        Me.AddShapeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DeleteShapeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem5 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuLayerEditCreateRaster = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuLayerEditClipRaster = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator11 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuLayerEditCreateGrid = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuLayerEditClipGrid = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator23 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuLayerBasemap = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuLayerBasemapOpacity = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuLayerBasemapSep = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuLayerDownload = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator20 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuLayerShowAll = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuLayerHideAll = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator24 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuLayerExpandAll = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuLayerCollapseAll = New System.Windows.Forms.ToolStripMenuItem()
        Me.toolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuLayerTop = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuLayerUp = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuLayerDown = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuLayerBot = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuEdit = New System.Windows.Forms.ToolStripMenuItem()
        Me.UndoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RedoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.toolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.CutToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CopyToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PasteToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.toolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.SelectAllToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSelect = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSelectObjects = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSelectByAttribute = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSelectByXSect = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSelectByPolyline = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSelectByLayer = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSelectByFile = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSelectSave = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuData = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuDataOpen = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuDataOpenTable = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuDataClose = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuDataConfig = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuDataSepOpen = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuDataLayer = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuDataVariable = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuDataAggregation = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuAggregatePOR = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuAggregateNone = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuAggregateHour = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuAggregateDay = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuAggregateMonth = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuAggregateGrowing = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuAggregateAnnual = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuDataStatistic = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuDataDateTime = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuDataGrid = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuDataSepOptions = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuDataOptions = New System.Windows.Forms.ToolStripMenuItem()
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
        Me.ToolStripSeparator28 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuGraphArrange = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuGraphCloseAll = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuTools = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuToolsMeasure = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator17 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuToolsProjectionChange = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuToolsProjectionWGS = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuToolsProjectionUTM = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuToolsProjectionOther = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuToolsProjectionAssign = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuToolsProjectionReproject = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator19 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuToolsWCS = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator25 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuToolsBMDUtil = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator13 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuToolsOptions = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuHelp = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuHelpContents = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuHelpWhatsThis = New System.Windows.Forms.ToolStripMenuItem()
        Me.Sep9 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuHelpWeb = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuHelpEMail = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuHelpSep2 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuHelpAbout = New System.Windows.Forms.ToolStripMenuItem()
        Me.ContextMenuMap.SuspendLayout()
        Me.ContextMenuLayer.SuspendLayout()
        Me.tbMain.SuspendLayout()
        Me.mnuToolbar.SuspendLayout()
        Me.statusMain.SuspendLayout()
        Me.tbAnim.SuspendLayout()
        CType(Me.trkAnim, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tblMain.SuspendLayout()
        CType(Me.splitMain, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.splitMain.Panel1.SuspendLayout()
        Me.splitMain.Panel2.SuspendLayout()
        Me.splitMain.SuspendLayout()
        CType(Me.splitInfo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.splitInfo.Panel1.SuspendLayout()
        Me.splitInfo.Panel2.SuspendLayout()
        Me.splitInfo.SuspendLayout()
        Me.ContextMenuLegend.SuspendLayout()
        Me.tblData.SuspendLayout()
        Me.tblAnim.SuspendLayout()
        Me.TableLayoutPanel4.SuspendLayout()
        Me.MenuMain.SuspendLayout()
        Me.SuspendLayout()
        '
        'ContextMenuMap
        '
        Me.ContextMenuMap.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuSelect2, Me.ToolStripSeparator12, Me.mnuZoomWindow2, Me.mnuZoomIn2, Me.mnuZoomOut2, Me.mnuZoomPrevious2, Me.mnuZoomExtents2, Me.ToolStripSeparator1, Me.mnuPan2, Me.ToolStripSeparator6, Me.mnuCopyClipboard2})
        Me.ContextMenuMap.Name = "ContextMenuMap"
        Me.ContextMenuMap.Size = New System.Drawing.Size(172, 198)
        '
        'mnuSelect2
        '
        Me.mnuSelect2.Image = My.Resources.Resources.PointerHS
        Me.mnuSelect2.Name = "mnuSelect2"
        Me.mnuSelect2.Size = New System.Drawing.Size(171, 22)
        Me.mnuSelect2.Text = "&Select Objects"
        Me.mnuSelect2.ToolTipText = "Enter selection mode where you can display information about objects you select"
        '
        'ToolStripSeparator12
        '
        Me.ToolStripSeparator12.Name = "ToolStripSeparator12"
        Me.ToolStripSeparator12.Size = New System.Drawing.Size(168, 6)
        '
        'mnuZoomWindow2
        '
        Me.mnuZoomWindow2.Image = My.Resources.Resources.ZoomWin
        Me.mnuZoomWindow2.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnuZoomWindow2.ImageTransparentColor = System.Drawing.Color.Silver
        Me.mnuZoomWindow2.Name = "mnuZoomWindow2"
        Me.mnuZoomWindow2.Size = New System.Drawing.Size(171, 22)
        Me.mnuZoomWindow2.Text = "Zoom &Window"
        '
        'mnuZoomIn2
        '
        Me.mnuZoomIn2.Image = My.Resources.Resources.ZoomIn
        Me.mnuZoomIn2.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnuZoomIn2.ImageTransparentColor = System.Drawing.Color.Silver
        Me.mnuZoomIn2.Name = "mnuZoomIn2"
        Me.mnuZoomIn2.Size = New System.Drawing.Size(171, 22)
        Me.mnuZoomIn2.Text = "Zoom &In"
        '
        'mnuZoomOut2
        '
        Me.mnuZoomOut2.Image = My.Resources.Resources.ZoomOut
        Me.mnuZoomOut2.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnuZoomOut2.ImageTransparentColor = System.Drawing.Color.Silver
        Me.mnuZoomOut2.Name = "mnuZoomOut2"
        Me.mnuZoomOut2.Size = New System.Drawing.Size(171, 22)
        Me.mnuZoomOut2.Text = "Zoom &Out"
        '
        'mnuZoomPrevious2
        '
        Me.mnuZoomPrevious2.Image = My.Resources.Resources.ZoomPrev
        Me.mnuZoomPrevious2.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnuZoomPrevious2.ImageTransparentColor = System.Drawing.Color.Fuchsia
        Me.mnuZoomPrevious2.Name = "mnuZoomPrevious2"
        Me.mnuZoomPrevious2.Size = New System.Drawing.Size(171, 22)
        Me.mnuZoomPrevious2.Text = "Zoom &Previous"
        '
        'mnuZoomExtents2
        '
        Me.mnuZoomExtents2.Image = My.Resources.Resources.ZoomExtents
        Me.mnuZoomExtents2.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnuZoomExtents2.ImageTransparentColor = System.Drawing.Color.Fuchsia
        Me.mnuZoomExtents2.Name = "mnuZoomExtents2"
        Me.mnuZoomExtents2.Size = New System.Drawing.Size(171, 22)
        Me.mnuZoomExtents2.Text = "Zoom &Extents"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(168, 6)
        '
        'mnuPan2
        '
        Me.mnuPan2.Image = My.Resources.Resources.ZoomPan
        Me.mnuPan2.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnuPan2.ImageTransparentColor = System.Drawing.Color.Silver
        Me.mnuPan2.Name = "mnuPan2"
        Me.mnuPan2.Size = New System.Drawing.Size(171, 22)
        Me.mnuPan2.Text = "P&an"
        '
        'ToolStripSeparator6
        '
        Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
        Me.ToolStripSeparator6.Size = New System.Drawing.Size(168, 6)
        '
        'mnuCopyClipboard2
        '
        Me.mnuCopyClipboard2.Image = My.Resources.Resources.CopyHS
        Me.mnuCopyClipboard2.Name = "mnuCopyClipboard2"
        Me.mnuCopyClipboard2.Size = New System.Drawing.Size(171, 22)
        Me.mnuCopyClipboard2.Text = "&Copy to Clipboard"
        '
        'ContextMenuLayer
        '
        Me.ContextMenuLayer.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuLayerAdd2, Me.mnuLayerRemove2, Me.mnuLayerRemoveAll2, Me.ToolStripSeparator10, Me.mnuLayerShowAll2, Me.mnuLayerHideAll2, Me.ToolStripSeparator21, Me.mnuLayerTop2, Me.mnuLayerUp2, Me.mnuLayerDown2, Me.mnuLayerBot2})
        Me.ContextMenuLayer.Name = "ContextMenuStrip1"
        Me.ContextMenuLayer.Size = New System.Drawing.Size(236, 214)
        '
        'mnuLayerAdd2
        '
        Me.mnuLayerAdd2.Image = My.Resources.Resources.AddTable
        Me.mnuLayerAdd2.ImageTransparentColor = System.Drawing.Color.Fuchsia
        Me.mnuLayerAdd2.Name = "mnuLayerAdd2"
        Me.mnuLayerAdd2.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.A), System.Windows.Forms.Keys)
        Me.mnuLayerAdd2.Size = New System.Drawing.Size(235, 22)
        Me.mnuLayerAdd2.Text = "&Add Layer"
        '
        'mnuLayerRemove2
        '
        Me.mnuLayerRemove2.Image = My.Resources.Resources.RemoveTable
        Me.mnuLayerRemove2.ImageTransparentColor = System.Drawing.Color.Fuchsia
        Me.mnuLayerRemove2.Name = "mnuLayerRemove2"
        Me.mnuLayerRemove2.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.R), System.Windows.Forms.Keys)
        Me.mnuLayerRemove2.Size = New System.Drawing.Size(235, 22)
        Me.mnuLayerRemove2.Text = "&Remove Layer"
        '
        'mnuLayerRemoveAll2
        '
        Me.mnuLayerRemoveAll2.Image = My.Resources.Resources.DeleteHS
        Me.mnuLayerRemoveAll2.Name = "mnuLayerRemoveAll2"
        Me.mnuLayerRemoveAll2.Size = New System.Drawing.Size(235, 22)
        Me.mnuLayerRemoveAll2.Text = "R&emove All"
        Me.mnuLayerRemoveAll2.ToolTipText = "Remove all layers from map"
        '
        'ToolStripSeparator10
        '
        Me.ToolStripSeparator10.Name = "ToolStripSeparator10"
        Me.ToolStripSeparator10.Size = New System.Drawing.Size(232, 6)
        '
        'mnuLayerShowAll2
        '
        Me.mnuLayerShowAll2.Image = My.Resources.Resources.CheckBoxHS
        Me.mnuLayerShowAll2.Name = "mnuLayerShowAll2"
        Me.mnuLayerShowAll2.Size = New System.Drawing.Size(235, 22)
        Me.mnuLayerShowAll2.Text = "&Show All"
        Me.mnuLayerShowAll2.ToolTipText = "Turn on visibility for all layers"
        '
        'mnuLayerHideAll2
        '
        Me.mnuLayerHideAll2.Image = My.Resources.Resources.CheckBoxHS2
        Me.mnuLayerHideAll2.Name = "mnuLayerHideAll2"
        Me.mnuLayerHideAll2.Size = New System.Drawing.Size(235, 22)
        Me.mnuLayerHideAll2.Text = "&Hide All"
        Me.mnuLayerHideAll2.ToolTipText = "Turn off visibility for all layers"
        '
        'ToolStripSeparator21
        '
        Me.ToolStripSeparator21.Name = "ToolStripSeparator21"
        Me.ToolStripSeparator21.Size = New System.Drawing.Size(232, 6)
        '
        'mnuLayerTop2
        '
        Me.mnuLayerTop2.Image = My.Resources.Resources.GoToPreviousMessage
        Me.mnuLayerTop2.Name = "mnuLayerTop2"
        Me.mnuLayerTop2.ShortcutKeys = CType(((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Alt) _
                    Or System.Windows.Forms.Keys.Up), System.Windows.Forms.Keys)
        Me.mnuLayerTop2.Size = New System.Drawing.Size(235, 22)
        Me.mnuLayerTop2.Text = "Move to &Top"
        '
        'mnuLayerUp2
        '
        Me.mnuLayerUp2.Image = My.Resources.Resources.filluphs
        Me.mnuLayerUp2.Name = "mnuLayerUp2"
        Me.mnuLayerUp2.ShortcutKeys = CType((System.Windows.Forms.Keys.Alt Or System.Windows.Forms.Keys.Up), System.Windows.Forms.Keys)
        Me.mnuLayerUp2.Size = New System.Drawing.Size(235, 22)
        Me.mnuLayerUp2.Text = "Move &Up"
        '
        'mnuLayerDown2
        '
        Me.mnuLayerDown2.Image = My.Resources.Resources.filldownhs
        Me.mnuLayerDown2.Name = "mnuLayerDown2"
        Me.mnuLayerDown2.ShortcutKeys = CType((System.Windows.Forms.Keys.Alt Or System.Windows.Forms.Keys.Down), System.Windows.Forms.Keys)
        Me.mnuLayerDown2.Size = New System.Drawing.Size(235, 22)
        Me.mnuLayerDown2.Text = "Move &Down"
        '
        'mnuLayerBot2
        '
        Me.mnuLayerBot2.Image = My.Resources.Resources.GoToNextMessage
        Me.mnuLayerBot2.Name = "mnuLayerBot2"
        Me.mnuLayerBot2.ShortcutKeys = CType(((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Alt) _
                    Or System.Windows.Forms.Keys.Down), System.Windows.Forms.Keys)
        Me.mnuLayerBot2.Size = New System.Drawing.Size(235, 22)
        Me.mnuLayerBot2.Text = "&Move Bottom"
        '
        'tbMain
        '
        Me.tbMain.ContextMenuStrip = Me.mnuToolbar
        Me.tbMain.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tbMain.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.HelpProvider1.SetHelpString(Me.tbMain, "This toolbar contains shortcuts to frequently used items on the main menu; hover " & _
        "the mouse over each item for tooltip help")
        Me.tbMain.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tbOpenGroup, Me.tbSave, Me.tbSaveAs, Me.tbExport, Me.tbSaveMovie, Me.tbOpenLast, Me.tbSepData, Me.tbCopy, Me.ToolStripSeparator15, Me.tbLayerAdd, Me.tbLayerRemove, Me.tbRemoveAll, Me.cboLayerBasemap, Me.ToolStripSeparator9, Me.tbLayerTop, Me.tbLayerUp, Me.tbLayerDown, Me.tbLayerBot, Me.toolStripSeparator, Me.tbSelect, Me.tbZoomWindow, Me.tbZoomIn, Me.tbZoomOut, Me.tbZoomPrevious, Me.tbZoomExtents, Me.tbPan, Me.ToolStripSeparator8, Me.tbOpen, Me.tbClose, Me.tbLabels, Me.tbAttrTable, Me.tbDataTable, Me.tbLegend, Me.tbDataOptions, Me.ToolStripSeparator27, Me.tbGraphTS, Me.tbGraphLong, Me.tbGraphDepth, Me.ToolStripSeparator14, Me.cboStationType, Me.lblLocation, Me.txtLocation, Me.btnLocation, Me.sepLocation, Me.btnWhatsThis, Me.btnHelp})
        Me.tbMain.Location = New System.Drawing.Point(0, 24)
        Me.tbMain.Name = "tbMain"
        Me.HelpProvider1.SetShowHelp(Me.tbMain, True)
        Me.tbMain.Size = New System.Drawing.Size(1328, 36)
        Me.tbMain.TabIndex = 2
        Me.tbMain.Text = "ToolStrip1"
        '
        'mnuToolbar
        '
        Me.mnuToolbar.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuTbMain, Me.mnuTbText, Me.mnuTbStatus, Me.mnuTbAnim, Me.ToolStripSeparator29, Me.mnuCustomize})
        Me.mnuToolbar.Name = "mnuToolbar"
        Me.mnuToolbar.Size = New System.Drawing.Size(212, 120)
        '
        'mnuTbMain
        '
        Me.mnuTbMain.Checked = True
        Me.mnuTbMain.CheckOnClick = True
        Me.mnuTbMain.CheckState = System.Windows.Forms.CheckState.Checked
        Me.mnuTbMain.Name = "mnuTbMain"
        Me.mnuTbMain.Size = New System.Drawing.Size(211, 22)
        Me.mnuTbMain.Text = "&Toolbar"
        '
        'mnuTbText
        '
        Me.mnuTbText.Checked = True
        Me.mnuTbText.CheckOnClick = True
        Me.mnuTbText.CheckState = System.Windows.Forms.CheckState.Checked
        Me.mnuTbText.Name = "mnuTbText"
        Me.mnuTbText.Size = New System.Drawing.Size(211, 22)
        Me.mnuTbText.Text = "T&oolbar Text"
        '
        'mnuTbStatus
        '
        Me.mnuTbStatus.Checked = True
        Me.mnuTbStatus.CheckOnClick = True
        Me.mnuTbStatus.CheckState = System.Windows.Forms.CheckState.Checked
        Me.mnuTbStatus.Name = "mnuTbStatus"
        Me.mnuTbStatus.Size = New System.Drawing.Size(211, 22)
        Me.mnuTbStatus.Text = "&Statusbar"
        '
        'mnuTbAnim
        '
        Me.mnuTbAnim.Checked = True
        Me.mnuTbAnim.CheckOnClick = True
        Me.mnuTbAnim.CheckState = System.Windows.Forms.CheckState.Checked
        Me.mnuTbAnim.Name = "mnuTbAnim"
        Me.mnuTbAnim.Size = New System.Drawing.Size(211, 22)
        Me.mnuTbAnim.Text = "&Animation"
        '
        'ToolStripSeparator29
        '
        Me.ToolStripSeparator29.Name = "ToolStripSeparator29"
        Me.ToolStripSeparator29.Size = New System.Drawing.Size(208, 6)
        '
        'mnuCustomize
        '
        Me.mnuCustomize.Image = My.Resources.Resources.PropertiesHS
        Me.mnuCustomize.Name = "mnuCustomize"
        Me.mnuCustomize.Size = New System.Drawing.Size(211, 22)
        Me.mnuCustomize.Text = "Customize Main Toolbar..."
        '
        'tbOpenGroup
        '
        Me.tbOpenGroup.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbOpenGroup.Image = My.Resources.Resources.Book_openHS
        Me.tbOpenGroup.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbOpenGroup.Name = "tbOpenGroup"
        Me.tbOpenGroup.Size = New System.Drawing.Size(23, 33)
        Me.tbOpenGroup.Tag = "Open GIS File"
        Me.tbOpenGroup.Text = "Open"
        Me.tbOpenGroup.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.tbOpenGroup.ToolTipText = "Open GIS file that describes the layers and " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "data files/tables tha" & _
        "t were previously saved"
        '
        'tbSave
        '
        Me.tbSave.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbSave.Image = CType(resources.GetObject("tbSave.Image"), System.Drawing.Image)
        Me.tbSave.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbSave.Name = "tbSave"
        Me.tbSave.Size = New System.Drawing.Size(23, 33)
        Me.tbSave.Tag = "Save GIS File"
        Me.tbSave.Text = "Save"
        Me.tbSave.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.tbSave.ToolTipText = "Save active layers and data files/tables" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "to the previously named GI" & _
        "S file" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        '
        'tbSaveAs
        '
        Me.tbSaveAs.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbSaveAs.Image = My.Resources.Resources.SaveAllHS
        Me.tbSaveAs.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tbSaveAs.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbSaveAs.Name = "tbSaveAs"
        Me.tbSaveAs.Size = New System.Drawing.Size(23, 33)
        Me.tbSaveAs.Tag = "Save GIS As"
        Me.tbSaveAs.Text = "Sv As"
        Me.tbSaveAs.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.tbSaveAs.ToolTipText = "Save active layers and data files/tables to a new GIS file"
        Me.tbSaveAs.Visible = False
        '
        'tbExport
        '
        Me.tbExport.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbExport.Image = My.Resources.Resources.TableHS
        Me.tbExport.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tbExport.Name = "tbExport"
        Me.tbExport.Size = New System.Drawing.Size(23, 33)
        Me.tbExport.Tag = "Export Data"
        Me.tbExport.Text = "Export"
        Me.tbExport.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.tbExport.ToolTipText = "Export data for currently selected display, aggregation," & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "and " & _
        "PCode at this animation timestep so that it may be" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "'joined' to" & _
        " a shape file and displayed using another " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "GIS application"
        '
        'tbSaveMovie
        '
        Me.tbSaveMovie.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbSaveMovie.Image = My.Resources.Resources.RecolorPictureHS
        Me.tbSaveMovie.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tbSaveMovie.Name = "tbSaveMovie"
        Me.tbSaveMovie.Size = New System.Drawing.Size(23, 33)
        Me.tbSaveMovie.Tag = "Save Movie"
        Me.tbSaveMovie.Text = "Movie"
        Me.tbSaveMovie.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.tbSaveMovie.ToolTipText = "Save as an AVI animation that can be played on any computer;" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "the time" & _
        " step will automatically step through each aggregation" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "period " & _
        "and snapshots will be compiled to form the movie."
        Me.tbSaveMovie.Visible = False
        '
        'tbOpenLast
        '
        Me.tbOpenLast.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbOpenLast.Image = My.Resources.Resources.PreviousPageHS
        Me.tbOpenLast.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tbOpenLast.ImageTransparentColor = System.Drawing.Color.Fuchsia
        Me.tbOpenLast.Name = "tbOpenLast"
        Me.tbOpenLast.Size = New System.Drawing.Size(23, 33)
        Me.tbOpenLast.Tag = "Open Last GIS File"
        Me.tbOpenLast.Text = "Last"
        Me.tbOpenLast.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.tbOpenLast.ToolTipText = "Open the group of layers and files" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "active when you last exited " & _
        "program"
        '
        'tbSepData
        '
        Me.tbSepData.Name = "tbSepData"
        Me.tbSepData.Size = New System.Drawing.Size(6, 36)
        Me.tbSepData.Tag = "Open Separator"
        '
        'tbCopy
        '
        Me.tbCopy.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbCopy.Image = CType(resources.GetObject("tbCopy.Image"), System.Drawing.Image)
        Me.tbCopy.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbCopy.Name = "tbCopy"
        Me.tbCopy.Size = New System.Drawing.Size(23, 33)
        Me.tbCopy.Tag = "Copy to Clipboard"
        Me.tbCopy.Text = "Copy"
        Me.tbCopy.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.tbCopy.ToolTipText = "Copy graph image to clipboard"
        '
        'ToolStripSeparator15
        '
        Me.ToolStripSeparator15.Name = "ToolStripSeparator15"
        Me.ToolStripSeparator15.Size = New System.Drawing.Size(6, 36)
        Me.ToolStripSeparator15.Tag = "Copy Separator"
        '
        'tbLayerAdd
        '
        Me.tbLayerAdd.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbLayerAdd.Image = My.Resources.Resources.AddTable
        Me.tbLayerAdd.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbLayerAdd.Name = "tbLayerAdd"
        Me.tbLayerAdd.Size = New System.Drawing.Size(23, 33)
        Me.tbLayerAdd.Tag = "Add Layer"
        Me.tbLayerAdd.Text = "Add"
        '
        'tbLayerRemove
        '
        Me.tbLayerRemove.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbLayerRemove.Image = My.Resources.Resources.RemoveTable
        Me.tbLayerRemove.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbLayerRemove.Name = "tbLayerRemove"
        Me.tbLayerRemove.Size = New System.Drawing.Size(23, 33)
        Me.tbLayerRemove.Tag = "Remove Layer"
        Me.tbLayerRemove.Text = "Rem"
        '
        'tbRemoveAll
        '
        Me.tbRemoveAll.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbRemoveAll.Image = My.Resources.Resources.DeleteHS
        Me.tbRemoveAll.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tbRemoveAll.Name = "tbRemoveAll"
        Me.tbRemoveAll.Size = New System.Drawing.Size(23, 33)
        Me.tbRemoveAll.Tag = "Remove All Layers"
        Me.tbRemoveAll.Text = "Rm All"
        Me.tbRemoveAll.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.tbRemoveAll.ToolTipText = "Remove all layers from map"
        Me.tbRemoveAll.Visible = False
        '
        'cboLayerBasemap
        '
        Me.cboLayerBasemap.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboLayerBasemap.FlatStyle = System.Windows.Forms.FlatStyle.Standard
        Me.cboLayerBasemap.Name = "cboLayerBasemap"
        Me.cboLayerBasemap.Size = New System.Drawing.Size(121, 36)
        Me.cboLayerBasemap.Tag = "Basemap"
        Me.cboLayerBasemap.ToolTipText = "Select the web basemap to add to the map"
        '
        'ToolStripSeparator9
        '
        Me.ToolStripSeparator9.Name = "ToolStripSeparator9"
        Me.ToolStripSeparator9.Size = New System.Drawing.Size(6, 36)
        Me.ToolStripSeparator9.Tag = "Layer Separator"
        '
        'tbLayerTop
        '
        Me.tbLayerTop.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbLayerTop.Image = My.Resources.Resources.GoToPreviousMessage
        Me.tbLayerTop.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbLayerTop.Name = "tbLayerTop"
        Me.tbLayerTop.Size = New System.Drawing.Size(23, 33)
        Me.tbLayerTop.Tag = "Move Layer to Top"
        Me.tbLayerTop.Text = "Top"
        '
        'tbLayerUp
        '
        Me.tbLayerUp.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbLayerUp.Image = My.Resources.Resources.filluphs
        Me.tbLayerUp.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbLayerUp.Name = "tbLayerUp"
        Me.tbLayerUp.Size = New System.Drawing.Size(23, 33)
        Me.tbLayerUp.Tag = "Move Layer Up"
        Me.tbLayerUp.Text = "Up"
        '
        'tbLayerDown
        '
        Me.tbLayerDown.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbLayerDown.Image = My.Resources.Resources.filldownhs
        Me.tbLayerDown.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbLayerDown.Name = "tbLayerDown"
        Me.tbLayerDown.Size = New System.Drawing.Size(23, 33)
        Me.tbLayerDown.Tag = "Move Layer Down"
        Me.tbLayerDown.Text = "Down"
        '
        'tbLayerBot
        '
        Me.tbLayerBot.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbLayerBot.Image = My.Resources.Resources.GoToNextMessage
        Me.tbLayerBot.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbLayerBot.Name = "tbLayerBot"
        Me.tbLayerBot.Size = New System.Drawing.Size(23, 33)
        Me.tbLayerBot.Tag = "Move Layer to Bottom"
        Me.tbLayerBot.Text = "Btm"
        Me.tbLayerBot.ToolTipText = "Bottom"
        '
        'toolStripSeparator
        '
        Me.toolStripSeparator.Name = "toolStripSeparator"
        Me.toolStripSeparator.Size = New System.Drawing.Size(6, 36)
        Me.toolStripSeparator.Tag = "Move Separator"
        '
        'tbSelect
        '
        Me.tbSelect.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tbSelectByAttribute, Me.tbSelectByXSect, Me.tbSelectByPolyline, Me.tbSelectByLayer, Me.tbSelectByFile, Me.tbSelectSave})
        Me.tbSelect.Image = My.Resources.Resources.PointerHS
        Me.tbSelect.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tbSelect.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbSelect.Name = "tbSelect"
        Me.tbSelect.Size = New System.Drawing.Size(38, 33)
        Me.tbSelect.Tag = "Select"
        Me.tbSelect.Text = "Sel"
        Me.tbSelect.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.tbSelect.ToolTipText = "Select"
        '
        'tbSelectByAttribute
        '
        Me.tbSelectByAttribute.Image = My.Resources.Resources.SelectGrid
        Me.tbSelectByAttribute.ImageTransparentColor = System.Drawing.Color.Fuchsia
        Me.tbSelectByAttribute.Name = "tbSelectByAttribute"
        Me.tbSelectByAttribute.Size = New System.Drawing.Size(177, 22)
        Me.tbSelectByAttribute.Text = "Select by &Attribute..."
        Me.tbSelectByAttribute.ToolTipText = "Select one or more objects based on " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "the value of one or more attri" & _
        "butes"
        Me.tbSelectByAttribute.Visible = False
        '
        'tbSelectByXSect
        '
        Me.tbSelectByXSect.Image = My.Resources.Resources.SelectGrid1
        Me.tbSelectByXSect.ImageTransparentColor = System.Drawing.Color.Fuchsia
        Me.tbSelectByXSect.Name = "tbSelectByXSect"
        Me.tbSelectByXSect.Size = New System.Drawing.Size(177, 22)
        Me.tbSelectByXSect.Text = "Select by &XSect..."
        Me.tbSelectByXSect.ToolTipText = "Select objects by drawing cross section line" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "(Can also just hold Sh" & _
        "ift key and drag mouse)"
        '
        'tbSelectByPolyline
        '
        Me.tbSelectByPolyline.Image = My.Resources.Resources.SelectGrid2
        Me.tbSelectByPolyline.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbSelectByPolyline.Name = "tbSelectByPolyline"
        Me.tbSelectByPolyline.Size = New System.Drawing.Size(177, 22)
        Me.tbSelectByPolyline.Text = "Select by &Polyline..."
        Me.tbSelectByPolyline.ToolTipText = "Select objects by drawing polyline"
        '
        'tbSelectByLayer
        '
        Me.tbSelectByLayer.Image = My.Resources.Resources.EditGrid111
        Me.tbSelectByLayer.ImageTransparentColor = System.Drawing.Color.Fuchsia
        Me.tbSelectByLayer.Name = "tbSelectByLayer"
        Me.tbSelectByLayer.Size = New System.Drawing.Size(177, 22)
        Me.tbSelectByLayer.Text = "Select by &Layer..."
        Me.tbSelectByLayer.ToolTipText = "Select objects that intersect polygons or polylines on specified layer"
        '
        'tbSelectByFile
        '
        Me.tbSelectByFile.Image = My.Resources.Resources.Open2
        Me.tbSelectByFile.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbSelectByFile.Name = "tbSelectByFile"
        Me.tbSelectByFile.Size = New System.Drawing.Size(177, 22)
        Me.tbSelectByFile.Text = "Select by &File..."
        Me.tbSelectByFile.ToolTipText = "Select objects by reading I,J,K (or ID) values from text file"
        '
        'tbSelectSave
        '
        Me.tbSelectSave.Image = My.Resources.Resources.SaveAllHS
        Me.tbSelectSave.Name = "tbSelectSave"
        Me.tbSelectSave.Size = New System.Drawing.Size(177, 22)
        Me.tbSelectSave.Text = "Sa&ve Selected As..."
        Me.tbSelectSave.ToolTipText = "Save selected objects as a new shape file; alternatively, you can save I,J" & _
        ",K (or ID) indices to a text file which can be used again later"
        '
        'tbZoomWindow
        '
        Me.tbZoomWindow.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbZoomWindow.Image = My.Resources.Resources.ZoomWin
        Me.tbZoomWindow.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tbZoomWindow.ImageTransparentColor = System.Drawing.Color.Silver
        Me.tbZoomWindow.Name = "tbZoomWindow"
        Me.tbZoomWindow.Size = New System.Drawing.Size(23, 33)
        Me.tbZoomWindow.Tag = "Zoom Window"
        Me.tbZoomWindow.Text = "Win"
        '
        'tbZoomIn
        '
        Me.tbZoomIn.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbZoomIn.Image = My.Resources.Resources.ZoomIn
        Me.tbZoomIn.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tbZoomIn.ImageTransparentColor = System.Drawing.Color.Silver
        Me.tbZoomIn.Name = "tbZoomIn"
        Me.tbZoomIn.Size = New System.Drawing.Size(23, 33)
        Me.tbZoomIn.Tag = "Zoom In"
        Me.tbZoomIn.Text = "In"
        '
        'tbZoomOut
        '
        Me.tbZoomOut.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbZoomOut.Image = My.Resources.Resources.ZoomOut
        Me.tbZoomOut.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tbZoomOut.ImageTransparentColor = System.Drawing.Color.Silver
        Me.tbZoomOut.Name = "tbZoomOut"
        Me.tbZoomOut.Size = New System.Drawing.Size(23, 33)
        Me.tbZoomOut.Tag = "Zoom Out"
        Me.tbZoomOut.Text = "Out"
        '
        'tbZoomPrevious
        '
        Me.tbZoomPrevious.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbZoomPrevious.Image = My.Resources.Resources.ZoomPrev
        Me.tbZoomPrevious.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tbZoomPrevious.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbZoomPrevious.Name = "tbZoomPrevious"
        Me.tbZoomPrevious.Size = New System.Drawing.Size(23, 33)
        Me.tbZoomPrevious.Tag = "Zoom Previous"
        Me.tbZoomPrevious.Text = "Prev"
        '
        'tbZoomExtents
        '
        Me.tbZoomExtents.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbZoomExtents.Image = My.Resources.Resources.ZoomExtents
        Me.tbZoomExtents.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tbZoomExtents.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbZoomExtents.Name = "tbZoomExtents"
        Me.tbZoomExtents.Size = New System.Drawing.Size(23, 33)
        Me.tbZoomExtents.Tag = "Zoom Extents"
        Me.tbZoomExtents.Text = "All"
        '
        'tbPan
        '
        Me.tbPan.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbPan.Image = My.Resources.Resources.ZoomPan
        Me.tbPan.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tbPan.ImageTransparentColor = System.Drawing.Color.Silver
        Me.tbPan.Name = "tbPan"
        Me.tbPan.Size = New System.Drawing.Size(23, 33)
        Me.tbPan.Tag = "Pan"
        Me.tbPan.Text = "Pan"
        '
        'ToolStripSeparator8
        '
        Me.ToolStripSeparator8.Name = "ToolStripSeparator8"
        Me.ToolStripSeparator8.Size = New System.Drawing.Size(6, 36)
        Me.ToolStripSeparator8.Tag = "Zoom Separator"
        '
        'tbOpen
        '
        Me.tbOpen.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbOpen.Image = My.Resources.Resources.Open2
        Me.tbOpen.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tbOpen.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbOpen.Name = "tbOpen"
        Me.tbOpen.Size = New System.Drawing.Size(23, 33)
        Me.tbOpen.Tag = "Open Data File or Table"
        Me.tbOpen.Text = "Data"
        Me.tbOpen.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.tbOpen.ToolTipText = "Open data file or table (form used depends on whether you" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "las" & _
        "t chose File | Open Data File or Open Data Table)"
        '
        'tbClose
        '
        Me.tbClose.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbClose.Enabled = False
        Me.tbClose.Image = My.Resources.Resources.Close
        Me.tbClose.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tbClose.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbClose.Name = "tbClose"
        Me.tbClose.Size = New System.Drawing.Size(23, 33)
        Me.tbClose.Tag = "Close File or Table"
        Me.tbClose.Text = "Close"
        Me.tbClose.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.tbClose.ToolTipText = "Select data file/table to close"
        '
        'tbLabels
        '
        Me.tbLabels.CheckOnClick = True
        Me.tbLabels.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbLabels.Image = My.Resources.Resources.HighlightHS
        Me.tbLabels.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tbLabels.Name = "tbLabels"
        Me.tbLabels.Size = New System.Drawing.Size(23, 33)
        Me.tbLabels.Tag = "Data Labels"
        Me.tbLabels.Text = "Label"
        Me.tbLabels.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.tbLabels.ToolTipText = "When checked, data labels are added below the points"
        '
        'tbAttrTable
        '
        Me.tbAttrTable.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbAttrTable.Image = My.Resources.Resources.DataGrid
        Me.tbAttrTable.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tbAttrTable.ImageTransparentColor = System.Drawing.Color.Fuchsia
        Me.tbAttrTable.Name = "tbAttrTable"
        Me.tbAttrTable.Size = New System.Drawing.Size(23, 33)
        Me.tbAttrTable.Tag = "Show Layer Attribute Table"
        Me.tbAttrTable.Text = "Attr"
        Me.tbAttrTable.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.tbAttrTable.ToolTipText = "Display the contents of the layer attribute table for the layer that is currently" & _
        " assigned to the open data file/table"
        '
        'tbDataTable
        '
        Me.tbDataTable.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbDataTable.Enabled = False
        Me.tbDataTable.Image = My.Resources.Resources.TableHS
        Me.tbDataTable.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tbDataTable.Name = "tbDataTable"
        Me.tbDataTable.Size = New System.Drawing.Size(23, 33)
        Me.tbDataTable.Tag = "Show Data Table"
        Me.tbDataTable.Text = "Data"
        Me.tbDataTable.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.tbDataTable.ToolTipText = "Display the contents of the currently open data file/table"
        Me.tbDataTable.Visible = False
        '
        'tbLegend
        '
        Me.tbLegend.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbLegend.Enabled = False
        Me.tbLegend.Image = My.Resources.Resources.Legend
        Me.tbLegend.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tbLegend.ImageTransparentColor = System.Drawing.Color.Fuchsia
        Me.tbLegend.Name = "tbLegend"
        Me.tbLegend.Size = New System.Drawing.Size(23, 33)
        Me.tbLegend.Tag = "Show Legend"
        Me.tbLegend.Text = "Lgnd"
        Me.tbLegend.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.tbLegend.ToolTipText = "Toggle display of the animation legend."
        Me.tbLegend.Visible = False
        '
        'tbDataOptions
        '
        Me.tbDataOptions.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbDataOptions.Enabled = False
        Me.tbDataOptions.Image = My.Resources.Resources.RecolorPictureHS
        Me.tbDataOptions.Name = "tbDataOptions"
        Me.tbDataOptions.Size = New System.Drawing.Size(23, 33)
        Me.tbDataOptions.Tag = "Display Options"
        Me.tbDataOptions.Text = "Opt"
        Me.tbDataOptions.ToolTipText = "Specify display options for data layer"
        Me.tbDataOptions.Visible = False
        '
        'ToolStripSeparator27
        '
        Me.ToolStripSeparator27.Name = "ToolStripSeparator27"
        Me.ToolStripSeparator27.Size = New System.Drawing.Size(6, 36)
        Me.ToolStripSeparator27.Tag = "Graph Separator"
        '
        'tbGraphTS
        '
        Me.tbGraphTS.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbGraphTS.Image = My.Resources.Resources.Btngraph2
        Me.tbGraphTS.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tbGraphTS.ImageTransparentColor = System.Drawing.Color.Silver
        Me.tbGraphTS.Name = "tbGraphTS"
        Me.tbGraphTS.Size = New System.Drawing.Size(23, 33)
        Me.tbGraphTS.Tag = "Time Series Graph"
        Me.tbGraphTS.Text = "Time"
        Me.tbGraphTS.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.tbGraphTS.ToolTipText = "Display time series graph"
        '
        'tbGraphLong
        '
        Me.tbGraphLong.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbGraphLong.Image = My.Resources.Resources.BtngraphLong
        Me.tbGraphLong.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tbGraphLong.ImageTransparentColor = System.Drawing.Color.Silver
        Me.tbGraphLong.Name = "tbGraphLong"
        Me.tbGraphLong.Size = New System.Drawing.Size(23, 33)
        Me.tbGraphLong.Tag = "Longitudinal Profile Graph"
        Me.tbGraphLong.Text = "Prof"
        Me.tbGraphLong.ToolTipText = "Display longitudinal profile graph"
        '
        'tbGraphDepth
        '
        Me.tbGraphDepth.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbGraphDepth.Image = My.Resources.Resources.BtngraphDepth
        Me.tbGraphDepth.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbGraphDepth.Name = "tbGraphDepth"
        Me.tbGraphDepth.Size = New System.Drawing.Size(23, 33)
        Me.tbGraphDepth.Tag = "Depth Profile Graph"
        Me.tbGraphDepth.Text = "Dep"
        Me.tbGraphDepth.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.tbGraphDepth.ToolTipText = "Display depth profile graph"
        Me.tbGraphDepth.Visible = False
        '
        'ToolStripSeparator14
        '
        Me.ToolStripSeparator14.Name = "ToolStripSeparator14"
        Me.ToolStripSeparator14.Size = New System.Drawing.Size(6, 36)
        Me.ToolStripSeparator14.Tag = "List Separator"
        '
        'cboStationType
        '
        Me.cboStationType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboStationType.FlatStyle = System.Windows.Forms.FlatStyle.Standard
        Me.cboStationType.Name = "cboStationType"
        Me.cboStationType.Size = New System.Drawing.Size(140, 36)
        Me.cboStationType.Tag = "Station Type"
        Me.cboStationType.ToolTipText = "Select station type"
        Me.cboStationType.Visible = False
        '
        'lblLocation
        '
        Me.lblLocation.Name = "lblLocation"
        Me.lblLocation.Size = New System.Drawing.Size(43, 33)
        Me.lblLocation.Tag = "Label Location"
        Me.lblLocation.Text = "Locate:"
        '
        'txtLocation
        '
        Me.txtLocation.AcceptsReturn = True
        Me.txtLocation.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtLocation.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.txtLocation.Name = "txtLocation"
        Me.txtLocation.Size = New System.Drawing.Size(116, 36)
        Me.txtLocation.Tag = "Location Text"
        Me.txtLocation.ToolTipText = "Enter the station ID; the map will" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "be recentered on that point"
        '
        'btnLocation
        '
        Me.btnLocation.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnLocation.Image = My.Resources.Resources.NavForward
        Me.btnLocation.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnLocation.Name = "btnLocation"
        Me.btnLocation.Size = New System.Drawing.Size(23, 33)
        Me.btnLocation.Tag = "Location Button"
        Me.btnLocation.ToolTipText = "Click this button to find the " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "station ID entered to the left"
        '
        'sepLocation
        '
        Me.sepLocation.Name = "sepLocation"
        Me.sepLocation.Size = New System.Drawing.Size(6, 36)
        Me.sepLocation.Tag = "Location Separator"
        '
        'btnWhatsThis
        '
        Me.btnWhatsThis.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnWhatsThis.Image = My.Resources.Resources.QuickInfo
        Me.btnWhatsThis.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnWhatsThis.Name = "btnWhatsThis"
        Me.btnWhatsThis.Size = New System.Drawing.Size(23, 33)
        Me.btnWhatsThis.Tag = "What's This?"
        Me.btnWhatsThis.Text = "What?"
        Me.btnWhatsThis.ToolTipText = "What's This Help"
        '
        'btnHelp
        '
        Me.btnHelp.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnHelp.Image = CType(resources.GetObject("btnHelp.Image"), System.Drawing.Image)
        Me.btnHelp.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(23, 33)
        Me.btnHelp.Tag = "Help"
        Me.btnHelp.Text = "Help"
        '
        'statusMain
        '
        Me.statusMain.AutoSize = False
        Me.statusMain.ContextMenuStrip = Me.mnuToolbar
        Me.statusMain.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.StatusLabel, Me.ProgressBar, Me.StatusCoords, Me.StatusProjection})
        Me.statusMain.Location = New System.Drawing.Point(0, 554)
        Me.statusMain.Name = "statusMain"
        Me.statusMain.Padding = New System.Windows.Forms.Padding(1, 0, 16, 0)
        Me.statusMain.Size = New System.Drawing.Size(1328, 26)
        Me.statusMain.TabIndex = 5
        Me.statusMain.Text = "StatusStripGIS"
        '
        'StatusLabel
        '
        Me.StatusLabel.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.StatusLabel.Name = "StatusLabel"
        Me.StatusLabel.Size = New System.Drawing.Size(1207, 21)
        Me.StatusLabel.Spring = True
        Me.StatusLabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ProgressBar
        '
        Me.ProgressBar.Name = "ProgressBar"
        Me.ProgressBar.Size = New System.Drawing.Size(117, 20)
        Me.ProgressBar.Visible = False
        '
        'StatusCoords
        '
        Me.StatusCoords.Name = "StatusCoords"
        Me.StatusCoords.Size = New System.Drawing.Size(16, 21)
        Me.StatusCoords.Text = "   "
        '
        'StatusProjection
        '
        Me.StatusProjection.Name = "StatusProjection"
        Me.StatusProjection.Size = New System.Drawing.Size(88, 21)
        Me.StatusProjection.Text = "(No Projection)"
        '
        'btnSelect
        '
        Me.btnSelect.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSelect.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.HelpProvider1.SetHelpString(Me.btnSelect, resources.GetString("btnSelect.HelpString"))
        Me.btnSelect.Location = New System.Drawing.Point(1165, 0)
        Me.btnSelect.Name = "btnSelect"
        Me.HelpProvider1.SetShowHelp(Me.btnSelect, True)
        Me.btnSelect.Size = New System.Drawing.Size(162, 27)
        Me.btnSelect.TabIndex = 1
        Me.btnSelect.Text = "&Return Selected Stations"
        Me.btnSelect.UseVisualStyleBackColor = True
        Me.btnSelect.Visible = False
        '
        'tbAnim
        '
        Me.tbAnim.Dock = System.Windows.Forms.DockStyle.None
        Me.tbAnim.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.HelpProvider1.SetHelpString(Me.tbAnim, "Use the trackbar to control the date-time displayed on the map; use the VCR butt" & _
        "ons to move the the first/last date, single step through time, and start/stop th" & _
        "e animation")
        Me.tbAnim.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tbAnimClose, Me.tbAnimSpeed, Me.tbAnimEnd, Me.tbAnimNext, Me.tbAnimPlay, Me.tbAnimPause, Me.tbAnimPrev, Me.tbAnimBeg})
        Me.tbAnim.Location = New System.Drawing.Point(1129, 0)
        Me.tbAnim.Name = "tbAnim"
        Me.HelpProvider1.SetShowHelp(Me.tbAnim, True)
        Me.tbAnim.Size = New System.Drawing.Size(193, 25)
        Me.tbAnim.TabIndex = 2
        Me.tbAnim.Text = "ToolStrip2"
        '
        'tbAnimClose
        '
        Me.tbAnimClose.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.tbAnimClose.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbAnimClose.Image = My.Resources.Resources.DeleteHS
        Me.tbAnimClose.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tbAnimClose.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbAnimClose.Name = "tbAnimClose"
        Me.tbAnimClose.Size = New System.Drawing.Size(23, 22)
        Me.tbAnimClose.Text = "ToolStripButton1"
        Me.tbAnimClose.ToolTipText = "Hide this animation toolbar (or cancel capture of movie)"
        '
        'tbAnimSpeed
        '
        Me.tbAnimSpeed.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.tbAnimSpeed.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbAnimSpeed.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SlowestToolStripMenuItem, Me.SlowToolStripMenuItem, Me.MediumToolStripMenuItem, Me.FastToolStripMenuItem, Me.FastestToolStripMenuItem, Me.TurboToolStripMenuItem, Me.ToolStripMenuItem1})
        Me.tbAnimSpeed.Image = My.Resources.Resources.Hourglass
        Me.tbAnimSpeed.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tbAnimSpeed.ImageTransparentColor = System.Drawing.Color.Fuchsia
        Me.tbAnimSpeed.Name = "tbAnimSpeed"
        Me.tbAnimSpeed.Size = New System.Drawing.Size(29, 22)
        Me.tbAnimSpeed.Text = "ToolStripButton19"
        Me.tbAnimSpeed.ToolTipText = "Set animation speed"
        '
        'SlowestToolStripMenuItem
        '
        Me.SlowestToolStripMenuItem.Name = "SlowestToolStripMenuItem"
        Me.SlowestToolStripMenuItem.Size = New System.Drawing.Size(123, 22)
        Me.SlowestToolStripMenuItem.Text = "Slowest"
        '
        'SlowToolStripMenuItem
        '
        Me.SlowToolStripMenuItem.Name = "SlowToolStripMenuItem"
        Me.SlowToolStripMenuItem.Size = New System.Drawing.Size(123, 22)
        Me.SlowToolStripMenuItem.Text = "Slow"
        '
        'MediumToolStripMenuItem
        '
        Me.MediumToolStripMenuItem.Name = "MediumToolStripMenuItem"
        Me.MediumToolStripMenuItem.Size = New System.Drawing.Size(123, 22)
        Me.MediumToolStripMenuItem.Text = "Medium"
        '
        'FastToolStripMenuItem
        '
        Me.FastToolStripMenuItem.Name = "FastToolStripMenuItem"
        Me.FastToolStripMenuItem.Size = New System.Drawing.Size(123, 22)
        Me.FastToolStripMenuItem.Text = "Fast"
        '
        'FastestToolStripMenuItem
        '
        Me.FastestToolStripMenuItem.Name = "FastestToolStripMenuItem"
        Me.FastestToolStripMenuItem.Size = New System.Drawing.Size(123, 22)
        Me.FastestToolStripMenuItem.Text = "Fastest"
        '
        'TurboToolStripMenuItem
        '
        Me.TurboToolStripMenuItem.Name = "TurboToolStripMenuItem"
        Me.TurboToolStripMenuItem.Size = New System.Drawing.Size(123, 22)
        Me.TurboToolStripMenuItem.Text = "Turbo"
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(123, 22)
        Me.ToolStripMenuItem1.Text = "Turbo x 2"
        '
        'tbAnimEnd
        '
        Me.tbAnimEnd.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.tbAnimEnd.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbAnimEnd.Image = My.Resources.Resources.DataContainer_MoveLastHS
        Me.tbAnimEnd.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbAnimEnd.Name = "tbAnimEnd"
        Me.tbAnimEnd.Size = New System.Drawing.Size(23, 22)
        Me.tbAnimEnd.Text = "ToolStripButton9"
        Me.tbAnimEnd.ToolTipText = "Ending"
        '
        'tbAnimNext
        '
        Me.tbAnimNext.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.tbAnimNext.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbAnimNext.Image = My.Resources.Resources.DataContainer_MoveNextHS
        Me.tbAnimNext.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbAnimNext.Name = "tbAnimNext"
        Me.tbAnimNext.Size = New System.Drawing.Size(23, 22)
        Me.tbAnimNext.Text = "ToolStripButton9"
        Me.tbAnimNext.ToolTipText = "Next step"
        '
        'tbAnimPlay
        '
        Me.tbAnimPlay.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.tbAnimPlay.CheckOnClick = True
        Me.tbAnimPlay.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbAnimPlay.Image = My.Resources.Resources.PlayHS
        Me.tbAnimPlay.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbAnimPlay.Name = "tbAnimPlay"
        Me.tbAnimPlay.Size = New System.Drawing.Size(23, 22)
        Me.tbAnimPlay.Text = "ToolStripButton9"
        Me.tbAnimPlay.ToolTipText = "Start animation"
        '
        'tbAnimPause
        '
        Me.tbAnimPause.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.tbAnimPause.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbAnimPause.Image = My.Resources.Resources.PauseHS
        Me.tbAnimPause.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbAnimPause.Name = "tbAnimPause"
        Me.tbAnimPause.Size = New System.Drawing.Size(23, 22)
        Me.tbAnimPause.Text = "ToolStripButton9"
        Me.tbAnimPause.ToolTipText = "Pause animation"
        '
        'tbAnimPrev
        '
        Me.tbAnimPrev.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.tbAnimPrev.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbAnimPrev.Image = My.Resources.Resources.DataContainer_MovePreviousHS
        Me.tbAnimPrev.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbAnimPrev.Name = "tbAnimPrev"
        Me.tbAnimPrev.Size = New System.Drawing.Size(23, 22)
        Me.tbAnimPrev.Text = "ToolStripButton9"
        Me.tbAnimPrev.ToolTipText = "Previous step"
        '
        'tbAnimBeg
        '
        Me.tbAnimBeg.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.tbAnimBeg.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbAnimBeg.Image = My.Resources.Resources.DataContainer_MoveFirstHS
        Me.tbAnimBeg.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbAnimBeg.Name = "tbAnimBeg"
        Me.tbAnimBeg.Size = New System.Drawing.Size(23, 22)
        Me.tbAnimBeg.Text = "ToolStripButton9"
        Me.tbAnimBeg.ToolTipText = "Beginning"
        '
        'trkAnim
        '
        Me.trkAnim.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.trkAnim.AutoSize = False
        Me.trkAnim.BackColor = System.Drawing.SystemColors.Control
        Me.HelpProvider1.SetHelpString(Me.trkAnim, "This trackbar controls the current date-time being displayed on the map when data" & _
        " are aggregated")
        Me.trkAnim.Location = New System.Drawing.Point(3, 3)
        Me.trkAnim.Name = "trkAnim"
        Me.HelpProvider1.SetShowHelp(Me.trkAnim, True)
        Me.trkAnim.Size = New System.Drawing.Size(1032, 21)
        Me.trkAnim.TabIndex = 0
        '
        'cboLayer
        '
        Me.cboLayer.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboLayer.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboLayer.FormattingEnabled = True
        Me.HelpProvider1.SetHelpString(Me.cboLayer, "Select the layer(s) for which model results will be displayed")
        Me.cboLayer.Location = New System.Drawing.Point(47, 3)
        Me.cboLayer.Name = "cboLayer"
        Me.HelpProvider1.SetShowHelp(Me.cboLayer, True)
        Me.cboLayer.Size = New System.Drawing.Size(264, 23)
        Me.cboLayer.TabIndex = 1
        '
        'cboAggregation
        '
        Me.cboAggregation.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboAggregation.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboAggregation.FormattingEnabled = True
        Me.HelpProvider1.SetHelpString(Me.cboAggregation, "How are data aggregated in time?")
        Me.cboAggregation.Items.AddRange(New Object() {"Period of Record", "None", "Day", "Month", "Growing Season", "Annual"})
        Me.cboAggregation.Location = New System.Drawing.Point(726, 3)
        Me.cboAggregation.Name = "cboAggregation"
        Me.HelpProvider1.SetShowHelp(Me.cboAggregation, True)
        Me.cboAggregation.Size = New System.Drawing.Size(264, 23)
        Me.cboAggregation.TabIndex = 5
        '
        'cboStatistic
        '
        Me.cboStatistic.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboStatistic.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboStatistic.FormattingEnabled = True
        Me.HelpProvider1.SetHelpString(Me.cboStatistic, "When data are aggregated, how are values within an aggregation period combined?")
        Me.cboStatistic.Items.AddRange(New Object() {"None", "Number", "Minimum", "Maximum", "Average", "Median", "Geomean", "5th Percentile", "10th Percentile", "25th Percentile", "75th Percentile", "90th Percentile", "95th Percentile"})
        Me.cboStatistic.Location = New System.Drawing.Point(1053, 3)
        Me.cboStatistic.Name = "cboStatistic"
        Me.HelpProvider1.SetShowHelp(Me.cboStatistic, True)
        Me.cboStatistic.Size = New System.Drawing.Size(266, 23)
        Me.cboStatistic.TabIndex = 7
        '
        'cboVariable
        '
        Me.cboVariable.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboVariable.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboVariable.FormattingEnabled = True
        Me.HelpProvider1.SetHelpString(Me.cboVariable, "Select which variable is to be displayed")
        Me.cboVariable.Location = New System.Drawing.Point(374, 3)
        Me.cboVariable.Name = "cboVariable"
        Me.HelpProvider1.SetShowHelp(Me.cboVariable, True)
        Me.cboVariable.Size = New System.Drawing.Size(264, 23)
        Me.cboVariable.TabIndex = 3
        '
        'tblMain
        '
        Me.tblMain.ColumnCount = 2
        Me.tblMain.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tblMain.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tblMain.Controls.Add(Me.splitMain, 0, 0)
        Me.tblMain.Controls.Add(Me.picLegend, 1, 0)
        Me.tblMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tblMain.Location = New System.Drawing.Point(0, 60)
        Me.tblMain.Name = "tblMain"
        Me.tblMain.RowCount = 1
        Me.tblMain.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tblMain.Size = New System.Drawing.Size(1328, 426)
        Me.tblMain.TabIndex = 3
        '
        'splitMain
        '
        Me.splitMain.AnimationDelay = 20
        Me.splitMain.AnimationStep = 20
        Me.splitMain.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.splitMain.Cursor = System.Windows.Forms.Cursors.Default
        Me.splitMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.splitMain.ExpandedDistance = 121
        Me.splitMain.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.splitMain.IsCollapsed = False
        Me.splitMain.Location = New System.Drawing.Point(3, 3)
        Me.splitMain.Name = "splitMain"
        '
        'splitMain.Panel1
        '
        Me.splitMain.Panel1.Controls.Add(Me.splitInfo)
        Me.splitMain.Panel1MinSize = 0
        '
        'splitMain.Panel2
        '
        Me.splitMain.Panel2.AllowDrop = True
        Me.splitMain.Panel2.Controls.Add(Me.GISMap)
        Me.splitMain.Size = New System.Drawing.Size(1238, 420)
        Me.splitMain.SplitterDistance = 121
        Me.splitMain.SplitterWidth = 8
        Me.splitMain.TabIndex = 0
        Me.splitMain.TabStop = False
        Me.splitMain.UseAnimations = False
        Me.splitMain.VisualStyle = WRDB.Controls.VisualStyles.Mozilla
        '
        'splitInfo
        '
        Me.splitInfo.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.splitInfo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.splitInfo.Location = New System.Drawing.Point(0, 0)
        Me.splitInfo.Name = "splitInfo"
        Me.splitInfo.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'splitInfo.Panel1
        '
        Me.splitInfo.Panel1.Controls.Add(Me.GISLegend)
        '
        'splitInfo.Panel2
        '
        Me.splitInfo.Panel2.Controls.Add(Me.txtInfo)
        Me.splitInfo.Size = New System.Drawing.Size(121, 420)
        Me.splitInfo.SplitterDistance = 240
        Me.splitInfo.SplitterWidth = 5
        Me.splitInfo.TabIndex = 0
        Me.splitInfo.TabStop = False
        '
        'GISLegend
        '
        Me.GISLegend.BackColor = System.Drawing.Color.White
        Me.GISLegend.ControlRectangle = New System.Drawing.Rectangle(0, 0, 117, 236)
        Me.GISLegend.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GISLegend.DocumentRectangle = New System.Drawing.Rectangle(0, 0, 135, 327)
        Me.GISLegend.HorizontalScrollEnabled = False
        Me.GISLegend.Indentation = 30
        Me.GISLegend.IsInitialized = False
        Me.GISLegend.Location = New System.Drawing.Point(0, 0)
        Me.GISLegend.MinimumSize = New System.Drawing.Size(6, 6)
        Me.GISLegend.Name = "GISLegend"
        Me.GISLegend.ProgressHandler = Nothing
        Me.GISLegend.ResetOnResize = False
        Me.GISLegend.SelectionFontColor = System.Drawing.Color.Black
        Me.GISLegend.SelectionHighlight = System.Drawing.Color.FromArgb(CType(CType(215, Byte), Integer), CType(CType(238, Byte), Integer), CType(CType(252, Byte), Integer))
        Me.GISLegend.Size = New System.Drawing.Size(117, 236)
        Me.GISLegend.TabIndex = 0
        Me.GISLegend.Text = "GISLegend"
        Me.GISLegend.VerticalScrollEnabled = True
        '
        'txtInfo
        '
        Me.txtInfo.BackColor = System.Drawing.SystemColors.Info
        Me.txtInfo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtInfo.Location = New System.Drawing.Point(0, 0)
        Me.txtInfo.Multiline = True
        Me.txtInfo.Name = "txtInfo"
        Me.txtInfo.ReadOnly = True
        Me.txtInfo.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txtInfo.Size = New System.Drawing.Size(117, 171)
        Me.txtInfo.TabIndex = 0
        Me.txtInfo.WordWrap = False
        '
        'GISMap
        '
        Me.GISMap.AllowDrop = True
        Me.GISMap.BackColor = System.Drawing.Color.White
        Me.GISMap.CollectAfterDraw = False
        Me.GISMap.CollisionDetection = False
        Me.GISMap.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GISMap.ExtendBuffer = False
        Me.GISMap.FunctionMode = DotSpatial.Controls.FunctionMode.None
        Me.GISMap.IsBusy = False
        Me.GISMap.IsZoomedToMaxExtent = False
        Me.GISMap.Legend = Nothing
        Me.GISMap.Location = New System.Drawing.Point(0, 0)
        Me.GISMap.Name = "GISMap"
        Me.GISMap.ProgressHandler = Nothing
        Me.GISMap.ProjectionModeDefine = DotSpatial.Controls.ActionMode.Prompt
        Me.GISMap.ProjectionModeReproject = DotSpatial.Controls.ActionMode.Prompt
        Me.GISMap.RedrawLayersWhileResizing = False
        Me.GISMap.SelectionEnabled = True
        Me.GISMap.Size = New System.Drawing.Size(1105, 416)
        Me.GISMap.TabIndex = 0
        Me.GISMap.ZoomOutFartherThanMaxExtent = True
        '
        'picLegend
        '
        Me.picLegend.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.picLegend.ContextMenuStrip = Me.ContextMenuLegend
        Me.picLegend.Location = New System.Drawing.Point(1247, 3)
        Me.picLegend.Name = "picLegend"
        Me.picLegend.Size = New System.Drawing.Size(78, 420)
        Me.picLegend.TabIndex = 1
        Me.picLegend.Visible = False
        '
        'ContextMenuLegend
        '
        Me.ContextMenuLegend.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuLegendOptions})
        Me.ContextMenuLegend.Name = "ContextMenuStrip1"
        Me.ContextMenuLegend.Size = New System.Drawing.Size(167, 26)
        '
        'mnuLegendOptions
        '
        Me.mnuLegendOptions.Image = My.Resources.Resources.RecolorPictureHS
        Me.mnuLegendOptions.Name = "mnuLegendOptions"
        Me.mnuLegendOptions.Size = New System.Drawing.Size(166, 22)
        Me.mnuLegendOptions.Text = "Display &Options..."
        Me.mnuLegendOptions.ToolTipText = "Specify display options for data layer"
        '
        'GISAppManager
        '
        Me.GISAppManager.Directories = Nothing
        Me.GISAppManager.DockManager = Nothing
        Me.GISAppManager.HeaderControl = Nothing
        Me.GISAppManager.Legend = Me.GISLegend
        Me.GISAppManager.Map = Me.GISMap
        Me.GISAppManager.ProgressHandler = Nothing
        Me.GISAppManager.ShowExtensionsDialogMode = DotSpatial.Controls.ShowExtensionsDialogMode.[Default]
        '
        'tblData
        '
        Me.tblData.AutoSize = True
        Me.tblData.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tblData.ColumnCount = 1
        Me.tblData.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tblData.Controls.Add(Me.tblAnim, 0, 1)
        Me.tblData.Controls.Add(Me.TableLayoutPanel4, 0, 0)
        Me.tblData.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.tblData.Location = New System.Drawing.Point(0, 486)
        Me.tblData.Name = "tblData"
        Me.tblData.RowCount = 2
        Me.tblData.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblData.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblData.Size = New System.Drawing.Size(1328, 68)
        Me.tblData.TabIndex = 4
        Me.tblData.Visible = False
        '
        'tblAnim
        '
        Me.tblAnim.AutoSize = True
        Me.tblAnim.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tblAnim.ColumnCount = 3
        Me.tblAnim.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tblAnim.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tblAnim.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tblAnim.Controls.Add(Me.trkAnim, 0, 0)
        Me.tblAnim.Controls.Add(Me.tbAnim, 2, 0)
        Me.tblAnim.Controls.Add(Me.lblAnim, 1, 0)
        Me.tblAnim.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tblAnim.Location = New System.Drawing.Point(3, 38)
        Me.tblAnim.Name = "tblAnim"
        Me.tblAnim.RowCount = 1
        Me.tblAnim.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblAnim.Size = New System.Drawing.Size(1322, 27)
        Me.tblAnim.TabIndex = 1
        '
        'lblAnim
        '
        Me.lblAnim.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.lblAnim.AutoSize = True
        Me.lblAnim.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblAnim.Location = New System.Drawing.Point(1041, 5)
        Me.lblAnim.Name = "lblAnim"
        Me.lblAnim.Size = New System.Drawing.Size(85, 17)
        Me.lblAnim.TabIndex = 1
        Me.lblAnim.Text = "1/1/2000 10:00"
        '
        'TableLayoutPanel4
        '
        Me.TableLayoutPanel4.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel4.AutoSize = True
        Me.TableLayoutPanel4.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.TableLayoutPanel4.BackColor = System.Drawing.SystemColors.Control
        Me.TableLayoutPanel4.ColumnCount = 8
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel4.Controls.Add(Me.lblLayer, 0, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.cboLayer, 1, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.lblAggregation, 4, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.cboAggregation, 5, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.lblStatistic, 6, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.cboStatistic, 7, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.lblVariable, 2, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.cboVariable, 3, 0)
        Me.TableLayoutPanel4.Location = New System.Drawing.Point(3, 3)
        Me.TableLayoutPanel4.Name = "TableLayoutPanel4"
        Me.TableLayoutPanel4.RowCount = 1
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel4.Size = New System.Drawing.Size(1322, 29)
        Me.TableLayoutPanel4.TabIndex = 0
        '
        'lblLayer
        '
        Me.lblLayer.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblLayer.AutoSize = True
        Me.lblLayer.Location = New System.Drawing.Point(3, 7)
        Me.lblLayer.Name = "lblLayer"
        Me.lblLayer.Size = New System.Drawing.Size(38, 15)
        Me.lblLayer.TabIndex = 0
        Me.lblLayer.Text = "Layer:"
        '
        'lblAggregation
        '
        Me.lblAggregation.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblAggregation.AutoSize = True
        Me.lblAggregation.Location = New System.Drawing.Point(644, 7)
        Me.lblAggregation.Name = "lblAggregation"
        Me.lblAggregation.Size = New System.Drawing.Size(76, 15)
        Me.lblAggregation.TabIndex = 4
        Me.lblAggregation.Text = "Aggregation:"
        '
        'lblStatistic
        '
        Me.lblStatistic.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblStatistic.AutoSize = True
        Me.lblStatistic.Location = New System.Drawing.Point(996, 7)
        Me.lblStatistic.Name = "lblStatistic"
        Me.lblStatistic.Size = New System.Drawing.Size(51, 15)
        Me.lblStatistic.TabIndex = 6
        Me.lblStatistic.Text = "Statistic:"
        '
        'lblVariable
        '
        Me.lblVariable.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblVariable.AutoSize = True
        Me.lblVariable.Location = New System.Drawing.Point(317, 7)
        Me.lblVariable.Name = "lblVariable"
        Me.lblVariable.Size = New System.Drawing.Size(51, 15)
        Me.lblVariable.TabIndex = 2
        Me.lblVariable.Text = "Variable:"
        '
        'MenuMain
        '
        Me.MenuMain.ClickThrough = True
        Me.MenuMain.ContextMenuStrip = Me.mnuToolbar
        Me.MenuMain.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuFile, Me.mnuView, Me.mnuLayers, Me.mnuEdit, Me.mnuSelect, Me.mnuData, Me.mnuGraph, Me.mnuTools, Me.mnuHelp})
        Me.MenuMain.Location = New System.Drawing.Point(0, 0)
        Me.MenuMain.Name = "MenuMain"
        Me.MenuMain.Padding = New System.Windows.Forms.Padding(7, 2, 0, 2)
        Me.MenuMain.Size = New System.Drawing.Size(1328, 24)
        Me.MenuMain.TabIndex = 0
        Me.MenuMain.Text = "MenuMain"
        '
        'mnuFile
        '
        Me.mnuFile.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuFileNew, Me.mnuFileOpenGroup, Me.mnuFileAddGroup, Me.mnuFileSaveGroup, Me.mnuFileSaveGroupAs, Me.mnuFileOpenLast, Me.mnuFileSepData, Me.mnuFileExport, Me.mnuFileMovie, Me.mnuFileSepMovie, Me.mnuFilePrint, Me.ToolStripSeparator22, Me.mnuFileRecent, Me.mnuClose})
        Me.mnuFile.Name = "mnuFile"
        Me.mnuFile.Size = New System.Drawing.Size(37, 20)
        Me.mnuFile.Text = "&File"
        '
        'mnuFileNew
        '
        Me.mnuFileNew.Image = My.Resources.Resources.NewReportHS
        Me.mnuFileNew.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnuFileNew.Name = "mnuFileNew"
        Me.mnuFileNew.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.N), System.Windows.Forms.Keys)
        Me.mnuFileNew.Size = New System.Drawing.Size(196, 22)
        Me.mnuFileNew.Text = "&New GIS"
        Me.mnuFileNew.ToolTipText = "Close all layers"
        '
        'mnuFileOpenGroup
        '
        Me.mnuFileOpenGroup.Image = My.Resources.Resources.Book_openHS
        Me.mnuFileOpenGroup.Name = "mnuFileOpenGroup"
        Me.mnuFileOpenGroup.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.O), System.Windows.Forms.Keys)
        Me.mnuFileOpenGroup.Size = New System.Drawing.Size(196, 22)
        Me.mnuFileOpenGroup.Text = "&Open GIS File..."
        Me.mnuFileOpenGroup.ToolTipText = "Open GIS file that describes the layers and data files/tables that were previous" & _
    "ly saved"
        '
        'mnuFileAddGroup
        '
        Me.mnuFileAddGroup.Image = My.Resources.Resources.Book_StackOfReportsHS
        Me.mnuFileAddGroup.Name = "mnuFileAddGroup"
        Me.mnuFileAddGroup.Size = New System.Drawing.Size(196, 22)
        Me.mnuFileAddGroup.Text = "&Append GIS File..."
        Me.mnuFileAddGroup.ToolTipText = "Append GIS file which describes the layers and data files/tables that were previ" & _
    "ously saved to the current map"
        '
        'mnuFileSaveGroup
        '
        Me.mnuFileSaveGroup.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.mnuFileSaveGroup.Name = "mnuFileSaveGroup"
        Me.mnuFileSaveGroup.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.S), System.Windows.Forms.Keys)
        Me.mnuFileSaveGroup.Size = New System.Drawing.Size(196, 22)
        Me.mnuFileSaveGroup.Text = "&Save GIS File..."
        Me.mnuFileSaveGroup.ToolTipText = "Save active layers and data files/tables to the previously named GIS file"
        '
        'mnuFileSaveGroupAs
        '
        Me.mnuFileSaveGroupAs.Image = My.Resources.Resources.SaveAllHS
        Me.mnuFileSaveGroupAs.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.mnuFileSaveGroupAs.Name = "mnuFileSaveGroupAs"
        Me.mnuFileSaveGroupAs.Size = New System.Drawing.Size(196, 22)
        Me.mnuFileSaveGroupAs.Text = "Save GIS &As..."
        Me.mnuFileSaveGroupAs.ToolTipText = "Save active layers and data files/tables to a new GIS file"
        '
        'mnuFileOpenLast
        '
        Me.mnuFileOpenLast.Image = My.Resources.Resources.PreviousPageHS
        Me.mnuFileOpenLast.Name = "mnuFileOpenLast"
        Me.mnuFileOpenLast.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.L), System.Windows.Forms.Keys)
        Me.mnuFileOpenLast.Size = New System.Drawing.Size(196, 22)
        Me.mnuFileOpenLast.Text = "Open &Last GIS"
        Me.mnuFileOpenLast.ToolTipText = "Open the group of layers and files" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "active when you last exited " & _
    "program"
        '
        'mnuFileSepData
        '
        Me.mnuFileSepData.Name = "mnuFileSepData"
        Me.mnuFileSepData.Size = New System.Drawing.Size(193, 6)
        '
        'mnuFileExport
        '
        Me.mnuFileExport.Image = My.Resources.Resources.TableHS
        Me.mnuFileExport.Name = "mnuFileExport"
        Me.mnuFileExport.Size = New System.Drawing.Size(196, 22)
        Me.mnuFileExport.Text = "&Export Data..."
        Me.mnuFileExport.ToolTipText = "Export data for currently selected display, aggregation," & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "and " & _
    "PCode at this animation timestep so that it may be" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "'joined' to" & _
    " a shape file and displayed using another " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "GIS application"
        '
        'mnuFileMovie
        '
        Me.mnuFileMovie.Image = My.Resources.Resources.RecolorPictureHS
        Me.mnuFileMovie.Name = "mnuFileMovie"
        Me.mnuFileMovie.Size = New System.Drawing.Size(196, 22)
        Me.mnuFileMovie.Text = "Save &Movie..."
        Me.mnuFileMovie.ToolTipText = "Save as an AVI animation that can be played on any computer;" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "the time" & _
    " step will automatically step through each aggregation" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "period " & _
    "and snapshots will be compiled to form the movie."
        '
        'mnuFileSepMovie
        '
        Me.mnuFileSepMovie.Name = "mnuFileSepMovie"
        Me.mnuFileSepMovie.Size = New System.Drawing.Size(193, 6)
        '
        'mnuFilePrint
        '
        Me.mnuFilePrint.Image = My.Resources.Resources.PrintHS
        Me.mnuFilePrint.Name = "mnuFilePrint"
        Me.mnuFilePrint.Size = New System.Drawing.Size(196, 22)
        Me.mnuFilePrint.Text = "&Print Layout..."
        '
        'ToolStripSeparator22
        '
        Me.ToolStripSeparator22.Name = "ToolStripSeparator22"
        Me.ToolStripSeparator22.Size = New System.Drawing.Size(193, 6)
        '
        'mnuFileRecent
        '
        Me.mnuFileRecent.Image = My.Resources.Resources.PushpinHS
        Me.mnuFileRecent.Name = "mnuFileRecent"
        Me.mnuFileRecent.Size = New System.Drawing.Size(196, 22)
        Me.mnuFileRecent.Text = "&Recent Files"
        Me.mnuFileRecent.ToolTipText = "Display recently used tables and files"
        '
        'mnuClose
        '
        Me.mnuClose.Image = My.Resources.Resources.StopHS
        Me.mnuClose.Name = "mnuClose"
        Me.mnuClose.Size = New System.Drawing.Size(196, 22)
        Me.mnuClose.Text = "E&xit WRDB GIS Viewer"
        Me.mnuClose.ToolTipText = "Close form"
        '
        'mnuView
        '
        Me.mnuView.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuViewSelect, Me.ToolStripSeparator7, Me.mnuZoomWindow, Me.mnuZoomIn, Me.mnuZoomOut, Me.mnuZoomPrevious, Me.mnuZoomExtents, Me.ToolStripMenuItem2, Me.mnuPan, Me.ToolStripMenuItem3, Me.mnuLocate, Me.ToolStripSeparator5, Me.mnuViewLabels, Me.mnuViewSepAnimate, Me.mnuViewAnimate, Me.mnuViewAnimateSpeed, Me.ToolStripSeparator16, Me.mnuViewAttributes, Me.mnuViewData, Me.mnuViewLegend, Me.mnuViewToolbars, Me.ToolStripSeparator18, Me.mnuCopyToClipboard})
        Me.mnuView.Name = "mnuView"
        Me.mnuView.Size = New System.Drawing.Size(44, 20)
        Me.mnuView.Text = "&View"
        '
        'mnuViewSelect
        '
        Me.mnuViewSelect.Image = My.Resources.Resources.PointerHS
        Me.mnuViewSelect.Name = "mnuViewSelect"
        Me.mnuViewSelect.Size = New System.Drawing.Size(213, 22)
        Me.mnuViewSelect.Text = "&Select Objects"
        Me.mnuViewSelect.ToolTipText = "Enter selection mode where you can display information about objects you select"
        '
        'ToolStripSeparator7
        '
        Me.ToolStripSeparator7.Name = "ToolStripSeparator7"
        Me.ToolStripSeparator7.Size = New System.Drawing.Size(210, 6)
        '
        'mnuZoomWindow
        '
        Me.mnuZoomWindow.Image = My.Resources.Resources.ZoomWin
        Me.mnuZoomWindow.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnuZoomWindow.ImageTransparentColor = System.Drawing.Color.Silver
        Me.mnuZoomWindow.Name = "mnuZoomWindow"
        Me.mnuZoomWindow.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.W), System.Windows.Forms.Keys)
        Me.mnuZoomWindow.Size = New System.Drawing.Size(213, 22)
        Me.mnuZoomWindow.Text = "Zoom &Window"
        Me.mnuZoomWindow.ToolTipText = "Zoom in by selecting two corners of a window"
        '
        'mnuZoomIn
        '
        Me.mnuZoomIn.Image = My.Resources.Resources.ZoomIn
        Me.mnuZoomIn.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnuZoomIn.ImageTransparentColor = System.Drawing.Color.Silver
        Me.mnuZoomIn.Name = "mnuZoomIn"
        Me.mnuZoomIn.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.I), System.Windows.Forms.Keys)
        Me.mnuZoomIn.Size = New System.Drawing.Size(213, 22)
        Me.mnuZoomIn.Text = "Zoom &In"
        Me.mnuZoomIn.ToolTipText = "Zoom in around the current cursor position"
        '
        'mnuZoomOut
        '
        Me.mnuZoomOut.Image = My.Resources.Resources.ZoomOut
        Me.mnuZoomOut.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnuZoomOut.ImageTransparentColor = System.Drawing.Color.Silver
        Me.mnuZoomOut.Name = "mnuZoomOut"
        Me.mnuZoomOut.ShortcutKeys = CType(((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Shift) Or System.Windows.Forms.Keys.O), System.Windows.Forms.Keys)
        Me.mnuZoomOut.Size = New System.Drawing.Size(213, 22)
        Me.mnuZoomOut.Text = "Zoom &Out"
        Me.mnuZoomOut.ToolTipText = "Zoom out around the current cursor position"
        '
        'mnuZoomPrevious
        '
        Me.mnuZoomPrevious.Image = My.Resources.Resources.ZoomPrev
        Me.mnuZoomPrevious.ImageTransparentColor = System.Drawing.Color.Fuchsia
        Me.mnuZoomPrevious.Name = "mnuZoomPrevious"
        Me.mnuZoomPrevious.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.P), System.Windows.Forms.Keys)
        Me.mnuZoomPrevious.Size = New System.Drawing.Size(213, 22)
        Me.mnuZoomPrevious.Text = "Zoom &Previous"
        Me.mnuZoomPrevious.ToolTipText = "Zoom to previous position"
        '
        'mnuZoomExtents
        '
        Me.mnuZoomExtents.Image = My.Resources.Resources.ZoomExtents
        Me.mnuZoomExtents.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnuZoomExtents.ImageTransparentColor = System.Drawing.Color.Fuchsia
        Me.mnuZoomExtents.Name = "mnuZoomExtents"
        Me.mnuZoomExtents.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.E), System.Windows.Forms.Keys)
        Me.mnuZoomExtents.Size = New System.Drawing.Size(213, 22)
        Me.mnuZoomExtents.Text = "Zoom &Extents"
        Me.mnuZoomExtents.ToolTipText = "Zoom the the extents of the selected layer"
        '
        'ToolStripMenuItem2
        '
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        Me.ToolStripMenuItem2.Size = New System.Drawing.Size(210, 6)
        '
        'mnuPan
        '
        Me.mnuPan.Image = My.Resources.Resources.ZoomPan
        Me.mnuPan.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnuPan.ImageTransparentColor = System.Drawing.Color.Silver
        Me.mnuPan.Name = "mnuPan"
        Me.mnuPan.ShortcutKeys = CType(((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Shift) Or System.Windows.Forms.Keys.N), System.Windows.Forms.Keys)
        Me.mnuPan.Size = New System.Drawing.Size(213, 22)
        Me.mnuPan.Text = "Pa&n"
        Me.mnuPan.ToolTipText = "Put in pan mode; click and drag on map to pan"
        '
        'ToolStripMenuItem3
        '
        Me.ToolStripMenuItem3.Name = "ToolStripMenuItem3"
        Me.ToolStripMenuItem3.Size = New System.Drawing.Size(210, 6)
        '
        'mnuLocate
        '
        Me.mnuLocate.Image = My.Resources.Resources.FindHS
        Me.mnuLocate.Name = "mnuLocate"
        Me.mnuLocate.Size = New System.Drawing.Size(213, 22)
        Me.mnuLocate.Text = "&Locate..."
        Me.mnuLocate.ToolTipText = "Enter the station ID; the map will" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "be recentered on that point" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(210, 6)
        '
        'mnuViewLabels
        '
        Me.mnuViewLabels.CheckOnClick = True
        Me.mnuViewLabels.Image = My.Resources.Resources.HighlightHS
        Me.mnuViewLabels.Name = "mnuViewLabels"
        Me.mnuViewLabels.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.B), System.Windows.Forms.Keys)
        Me.mnuViewLabels.Size = New System.Drawing.Size(213, 22)
        Me.mnuViewLabels.Text = "Data La&bels"
        Me.mnuViewLabels.ToolTipText = "When checked, data labels are added below the points"
        '
        'mnuViewSepAnimate
        '
        Me.mnuViewSepAnimate.Name = "mnuViewSepAnimate"
        Me.mnuViewSepAnimate.Size = New System.Drawing.Size(210, 6)
        '
        'mnuViewAnimate
        '
        Me.mnuViewAnimate.CheckOnClick = True
        Me.mnuViewAnimate.Name = "mnuViewAnimate"
        Me.mnuViewAnimate.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.D), System.Windows.Forms.Keys)
        Me.mnuViewAnimate.Size = New System.Drawing.Size(213, 22)
        Me.mnuViewAnimate.Text = "&Animate"
        Me.mnuViewAnimate.ToolTipText = "Show toolbar to automatically increment time and animate profile graph"
        '
        'mnuViewAnimateSpeed
        '
        Me.mnuViewAnimateSpeed.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuAnimateSlowest, Me.mnuAnimateSlow, Me.mnuAnimateMedium, Me.mnuAnimateFast, Me.mnuAnimateFastest, Me.mnuAnimateTurbo, Me.Turbox2ToolStripMenuItem})
        Me.mnuViewAnimateSpeed.ImageTransparentColor = System.Drawing.Color.Fuchsia
        Me.mnuViewAnimateSpeed.Name = "mnuViewAnimateSpeed"
        Me.mnuViewAnimateSpeed.Size = New System.Drawing.Size(213, 22)
        Me.mnuViewAnimateSpeed.Text = "Animation Sp&eed"
        Me.mnuViewAnimateSpeed.ToolTipText = "Set animation speed"
        '
        'mnuAnimateSlowest
        '
        Me.mnuAnimateSlowest.Name = "mnuAnimateSlowest"
        Me.mnuAnimateSlowest.Size = New System.Drawing.Size(123, 22)
        Me.mnuAnimateSlowest.Text = "&Slowest"
        Me.mnuAnimateSlowest.ToolTipText = "Set animation speed to slowest"
        '
        'mnuAnimateSlow
        '
        Me.mnuAnimateSlow.Name = "mnuAnimateSlow"
        Me.mnuAnimateSlow.Size = New System.Drawing.Size(123, 22)
        Me.mnuAnimateSlow.Text = "S&low"
        Me.mnuAnimateSlow.ToolTipText = "Set animation speed to slow"
        '
        'mnuAnimateMedium
        '
        Me.mnuAnimateMedium.Name = "mnuAnimateMedium"
        Me.mnuAnimateMedium.Size = New System.Drawing.Size(123, 22)
        Me.mnuAnimateMedium.Text = "&Medium"
        Me.mnuAnimateMedium.ToolTipText = "Set animation speed to medium"
        '
        'mnuAnimateFast
        '
        Me.mnuAnimateFast.Name = "mnuAnimateFast"
        Me.mnuAnimateFast.Size = New System.Drawing.Size(123, 22)
        Me.mnuAnimateFast.Text = "&Fast"
        Me.mnuAnimateFast.ToolTipText = "Set animation speed to fast"
        '
        'mnuAnimateFastest
        '
        Me.mnuAnimateFastest.Name = "mnuAnimateFastest"
        Me.mnuAnimateFastest.Size = New System.Drawing.Size(123, 22)
        Me.mnuAnimateFastest.Text = "F&astest"
        Me.mnuAnimateFastest.ToolTipText = "Set animation speed to fastest"
        '
        'mnuAnimateTurbo
        '
        Me.mnuAnimateTurbo.Name = "mnuAnimateTurbo"
        Me.mnuAnimateTurbo.Size = New System.Drawing.Size(123, 22)
        Me.mnuAnimateTurbo.Text = "&Turbo"
        Me.mnuAnimateTurbo.ToolTipText = "Set animation speed to turbo mode"
        '
        'Turbox2ToolStripMenuItem
        '
        Me.Turbox2ToolStripMenuItem.Name = "Turbox2ToolStripMenuItem"
        Me.Turbox2ToolStripMenuItem.Size = New System.Drawing.Size(123, 22)
        Me.Turbox2ToolStripMenuItem.Text = "Turbo &x 2"
        Me.Turbox2ToolStripMenuItem.ToolTipText = "Set animation speed to turbo mode times 2"
        '
        'ToolStripSeparator16
        '
        Me.ToolStripSeparator16.Name = "ToolStripSeparator16"
        Me.ToolStripSeparator16.Size = New System.Drawing.Size(210, 6)
        '
        'mnuViewAttributes
        '
        Me.mnuViewAttributes.Image = My.Resources.Resources.DataGrid
        Me.mnuViewAttributes.ImageTransparentColor = System.Drawing.Color.Fuchsia
        Me.mnuViewAttributes.Name = "mnuViewAttributes"
        Me.mnuViewAttributes.Size = New System.Drawing.Size(213, 22)
        Me.mnuViewAttributes.Text = "Layer Attribute &Table..."
        Me.mnuViewAttributes.ToolTipText = "Display the contents of the layer attribute table for the layer that is currentl" & _
    "y assigned to the open data file/table"
        '
        'mnuViewData
        '
        Me.mnuViewData.Image = My.Resources.Resources.TableHS
        Me.mnuViewData.Name = "mnuViewData"
        Me.mnuViewData.Size = New System.Drawing.Size(213, 22)
        Me.mnuViewData.Text = "&Data Table..."
        Me.mnuViewData.ToolTipText = "Display the contents of the currently open data file/table"
        '
        'mnuViewLegend
        '
        Me.mnuViewLegend.Image = My.Resources.Resources.Legend
        Me.mnuViewLegend.ImageTransparentColor = System.Drawing.Color.Fuchsia
        Me.mnuViewLegend.Name = "mnuViewLegend"
        Me.mnuViewLegend.Size = New System.Drawing.Size(213, 22)
        Me.mnuViewLegend.Text = "Show Data &Legend"
        '
        'mnuViewToolbars
        '
        Me.mnuViewToolbars.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuToolbarMain, Me.mnuToolbarText, Me.mnuToolbarStatus, Me.mnuToolbarAnim})
        Me.mnuViewToolbars.Name = "mnuViewToolbars"
        Me.mnuViewToolbars.Size = New System.Drawing.Size(213, 22)
        Me.mnuViewToolbars.Text = "&Toolbars"
        Me.mnuViewToolbars.ToolTipText = "Set visibility of toolbars"
        '
        'mnuToolbarMain
        '
        Me.mnuToolbarMain.Checked = True
        Me.mnuToolbarMain.CheckOnClick = True
        Me.mnuToolbarMain.CheckState = System.Windows.Forms.CheckState.Checked
        Me.mnuToolbarMain.Name = "mnuToolbarMain"
        Me.mnuToolbarMain.Size = New System.Drawing.Size(137, 22)
        Me.mnuToolbarMain.Text = "&Toolbar"
        '
        'mnuToolbarText
        '
        Me.mnuToolbarText.Checked = True
        Me.mnuToolbarText.CheckOnClick = True
        Me.mnuToolbarText.CheckState = System.Windows.Forms.CheckState.Checked
        Me.mnuToolbarText.Name = "mnuToolbarText"
        Me.mnuToolbarText.Size = New System.Drawing.Size(137, 22)
        Me.mnuToolbarText.Text = "T&oolbar Text"
        '
        'mnuToolbarStatus
        '
        Me.mnuToolbarStatus.Checked = True
        Me.mnuToolbarStatus.CheckOnClick = True
        Me.mnuToolbarStatus.CheckState = System.Windows.Forms.CheckState.Checked
        Me.mnuToolbarStatus.Name = "mnuToolbarStatus"
        Me.mnuToolbarStatus.Size = New System.Drawing.Size(137, 22)
        Me.mnuToolbarStatus.Text = "&Statusbar"
        '
        'mnuToolbarAnim
        '
        Me.mnuToolbarAnim.Checked = True
        Me.mnuToolbarAnim.CheckOnClick = True
        Me.mnuToolbarAnim.CheckState = System.Windows.Forms.CheckState.Checked
        Me.mnuToolbarAnim.Name = "mnuToolbarAnim"
        Me.mnuToolbarAnim.Size = New System.Drawing.Size(137, 22)
        Me.mnuToolbarAnim.Text = "&Animation"
        '
        'ToolStripSeparator18
        '
        Me.ToolStripSeparator18.Name = "ToolStripSeparator18"
        Me.ToolStripSeparator18.Size = New System.Drawing.Size(210, 6)
        '
        'mnuCopyToClipboard
        '
        Me.mnuCopyToClipboard.Image = My.Resources.Resources.CopyHS
        Me.mnuCopyToClipboard.Name = "mnuCopyToClipboard"
        Me.mnuCopyToClipboard.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.C), System.Windows.Forms.Keys)
        Me.mnuCopyToClipboard.Size = New System.Drawing.Size(213, 22)
        Me.mnuCopyToClipboard.Text = "&Copy to Clipboard"
        Me.mnuCopyToClipboard.ToolTipText = "Copy map image to clipboard"
        '
        'mnuLayers
        '
        Me.mnuLayers.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuLayerProperties, Me.mnuLayerColoringScheme, Me.ToolStripSeparator26, Me.mnuLayerAdd, Me.mnuLayerRemove, Me.mnuLayerRemoveAll, Me.ToolStripMenuItem4, Me.mnuLayerEdit, Me.ToolStripSeparator23, Me.mnuLayerBasemap, Me.mnuLayerDownload, Me.ToolStripSeparator20, Me.mnuLayerShowAll, Me.mnuLayerHideAll, Me.ToolStripSeparator24, Me.mnuLayerExpandAll, Me.mnuLayerCollapseAll, Me.toolStripSeparator2, Me.mnuLayerTop, Me.mnuLayerUp, Me.mnuLayerDown, Me.mnuLayerBot})
        Me.mnuLayers.Name = "mnuLayers"
        Me.mnuLayers.Size = New System.Drawing.Size(52, 20)
        Me.mnuLayers.Text = "&Layers"
        '
        'mnuLayerProperties
        '
        Me.mnuLayerProperties.Image = My.Resources.Resources.PropertiesHS
        Me.mnuLayerProperties.Name = "mnuLayerProperties"
        Me.mnuLayerProperties.Size = New System.Drawing.Size(235, 22)
        Me.mnuLayerProperties.Text = "&Properties..."
        Me.mnuLayerProperties.ToolTipText = "Display layer properties form"
        '
        'mnuLayerColoringScheme
        '
        Me.mnuLayerColoringScheme.Image = My.Resources.Resources.RecolorPictureHS
        Me.mnuLayerColoringScheme.Name = "mnuLayerColoringScheme"
        Me.mnuLayerColoringScheme.Size = New System.Drawing.Size(235, 22)
        Me.mnuLayerColoringScheme.Text = "Coloring &Scheme..."
        Me.mnuLayerColoringScheme.ToolTipText = "Define data layer coloring scheme based upon values of attributes"
        '
        'ToolStripSeparator26
        '
        Me.ToolStripSeparator26.Name = "ToolStripSeparator26"
        Me.ToolStripSeparator26.Size = New System.Drawing.Size(232, 6)
        '
        'mnuLayerAdd
        '
        Me.mnuLayerAdd.Image = My.Resources.Resources.AddTable
        Me.mnuLayerAdd.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.mnuLayerAdd.Name = "mnuLayerAdd"
        Me.mnuLayerAdd.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.A), System.Windows.Forms.Keys)
        Me.mnuLayerAdd.Size = New System.Drawing.Size(235, 22)
        Me.mnuLayerAdd.Text = "&Add Layer"
        Me.mnuLayerAdd.ToolTipText = "Open shape file and add as layer to map"
        '
        'mnuLayerRemove
        '
        Me.mnuLayerRemove.Image = My.Resources.Resources.RemoveTable
        Me.mnuLayerRemove.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.mnuLayerRemove.Name = "mnuLayerRemove"
        Me.mnuLayerRemove.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.R), System.Windows.Forms.Keys)
        Me.mnuLayerRemove.Size = New System.Drawing.Size(235, 22)
        Me.mnuLayerRemove.Text = "&Remove Layer"
        Me.mnuLayerRemove.ToolTipText = "Remove selected layer from map"
        '
        'mnuLayerRemoveAll
        '
        Me.mnuLayerRemoveAll.Image = My.Resources.Resources.DeleteHS
        Me.mnuLayerRemoveAll.Name = "mnuLayerRemoveAll"
        Me.mnuLayerRemoveAll.Size = New System.Drawing.Size(235, 22)
        Me.mnuLayerRemoveAll.Text = "Remo&ve All"
        Me.mnuLayerRemoveAll.ToolTipText = "Remove all layers from map"
        '
        'ToolStripMenuItem4
        '
        Me.ToolStripMenuItem4.Name = "ToolStripMenuItem4"
        Me.ToolStripMenuItem4.Size = New System.Drawing.Size(232, 6)
        '
        'mnuLayerEdit
        '
        Me.mnuLayerEdit.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuLayerEditCreateVector, Me.mnuLayerEditFields, Me.AddShapeToolStripMenuItem, Me.DeleteShapeToolStripMenuItem, Me.ToolStripMenuItem5, Me.mnuLayerEditCreateRaster, Me.mnuLayerEditClipRaster, Me.ToolStripSeparator11, Me.mnuLayerEditCreateGrid, Me.mnuLayerEditClipGrid})
        Me.mnuLayerEdit.Image = My.Resources.Resources.EditInformation
        Me.mnuLayerEdit.Name = "mnuLayerEdit"
        Me.mnuLayerEdit.Size = New System.Drawing.Size(235, 22)
        Me.mnuLayerEdit.Text = "Create/&Edit Layer"
        '
        'mnuLayerEditCreateVector
        '
        Me.mnuLayerEditCreateVector.Image = My.Resources.Resources.AddTable1
        Me.mnuLayerEditCreateVector.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.mnuLayerEditCreateVector.Name = "mnuLayerEditCreateVector"
        Me.mnuLayerEditCreateVector.Size = New System.Drawing.Size(184, 22)
        Me.mnuLayerEditCreateVector.Text = "Create &Vector Layer..."
        Me.mnuLayerEditCreateVector.ToolTipText = "Create a new polygon, polyline, or point vector layer and save to Shape file"
        '
        'mnuLayerEditFields
        '
        Me.mnuLayerEditFields.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuLayerEditFieldsAdd, Me.mnuLayerEditFieldsRemove, Me.mnuLayerEditFieldsRename})
        Me.mnuLayerEditFields.Image = My.Resources.Resources.TableHS
        Me.mnuLayerEditFields.ImageTransparentColor = System.Drawing.Color.Fuchsia
        Me.mnuLayerEditFields.Name = "mnuLayerEditFields"
        Me.mnuLayerEditFields.Size = New System.Drawing.Size(184, 22)
        Me.mnuLayerEditFields.Text = "A&ttribute Fields"
        '
        'mnuLayerEditFieldsAdd
        '
        Me.mnuLayerEditFieldsAdd.Name = "mnuLayerEditFieldsAdd"
        Me.mnuLayerEditFieldsAdd.Size = New System.Drawing.Size(126, 22)
        Me.mnuLayerEditFieldsAdd.Text = "&Add..."
        '
        'mnuLayerEditFieldsRemove
        '
        Me.mnuLayerEditFieldsRemove.Name = "mnuLayerEditFieldsRemove"
        Me.mnuLayerEditFieldsRemove.Size = New System.Drawing.Size(126, 22)
        Me.mnuLayerEditFieldsRemove.Text = "&Remove..."
        '
        'mnuLayerEditFieldsRename
        '
        Me.mnuLayerEditFieldsRename.Name = "mnuLayerEditFieldsRename"
        Me.mnuLayerEditFieldsRename.Size = New System.Drawing.Size(126, 22)
        Me.mnuLayerEditFieldsRename.Text = "Re&name..."
        '
        'AddShapeToolStripMenuItem
        '
        Me.AddShapeToolStripMenuItem.BackColor = System.Drawing.SystemColors.Control
        Me.AddShapeToolStripMenuItem.Image = My.Resources.Resources.DataGrid12
        Me.AddShapeToolStripMenuItem.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.AddShapeToolStripMenuItem.Name = "AddShapeToolStripMenuItem"
        Me.AddShapeToolStripMenuItem.Size = New System.Drawing.Size(184, 22)
        Me.AddShapeToolStripMenuItem.Text = "&Add Shape"
        '
        'DeleteShapeToolStripMenuItem
        '
        Me.DeleteShapeToolStripMenuItem.Image = My.Resources.Resources.DeleteHS
        Me.DeleteShapeToolStripMenuItem.Name = "DeleteShapeToolStripMenuItem"
        Me.DeleteShapeToolStripMenuItem.Size = New System.Drawing.Size(184, 22)
        Me.DeleteShapeToolStripMenuItem.Text = "&Delete Selected"
        '
        'ToolStripMenuItem5
        '
        Me.ToolStripMenuItem5.Name = "ToolStripMenuItem5"
        Me.ToolStripMenuItem5.Size = New System.Drawing.Size(181, 6)
        '
        'mnuLayerEditCreateRaster
        '
        Me.mnuLayerEditCreateRaster.Image = My.Resources.Resources.AddTable1
        Me.mnuLayerEditCreateRaster.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.mnuLayerEditCreateRaster.Name = "mnuLayerEditCreateRaster"
        Me.mnuLayerEditCreateRaster.Size = New System.Drawing.Size(184, 22)
        Me.mnuLayerEditCreateRaster.Text = "Create &Raster Layer..."
        Me.mnuLayerEditCreateRaster.ToolTipText = "Create a new raster layer based on information in a Vector layer"
        Me.mnuLayerEditCreateRaster.Visible = False
        '
        'mnuLayerEditClipRaster
        '
        Me.mnuLayerEditClipRaster.Name = "mnuLayerEditClipRaster"
        Me.mnuLayerEditClipRaster.Size = New System.Drawing.Size(184, 22)
        Me.mnuLayerEditClipRaster.Text = "&Clip Raster..."
        Me.mnuLayerEditClipRaster.ToolTipText = "Clip raster to polygon layer"
        Me.mnuLayerEditClipRaster.Visible = False
        '
        'ToolStripSeparator11
        '
        Me.ToolStripSeparator11.Name = "ToolStripSeparator11"
        Me.ToolStripSeparator11.Size = New System.Drawing.Size(181, 6)
        Me.ToolStripSeparator11.Visible = False
        '
        'mnuLayerEditCreateGrid
        '
        Me.mnuLayerEditCreateGrid.Image = My.Resources.Resources.VoggGrid2
        Me.mnuLayerEditCreateGrid.ImageTransparentColor = System.Drawing.Color.Fuchsia
        Me.mnuLayerEditCreateGrid.Name = "mnuLayerEditCreateGrid"
        Me.mnuLayerEditCreateGrid.Size = New System.Drawing.Size(184, 22)
        Me.mnuLayerEditCreateGrid.Text = "Create &Grid Layer..."
        Me.mnuLayerEditCreateGrid.ToolTipText = "Create grid layer using information in vector layer"
        '
        'mnuLayerEditClipGrid
        '
        Me.mnuLayerEditClipGrid.Image = My.Resources.Resources.EditGrid12
        Me.mnuLayerEditClipGrid.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.mnuLayerEditClipGrid.Name = "mnuLayerEditClipGrid"
        Me.mnuLayerEditClipGrid.Size = New System.Drawing.Size(184, 22)
        Me.mnuLayerEditClipGrid.Text = "&Clip Grid Layer..."
        '
        'ToolStripSeparator23
        '
        Me.ToolStripSeparator23.Name = "ToolStripSeparator23"
        Me.ToolStripSeparator23.Size = New System.Drawing.Size(232, 6)
        '
        'mnuLayerBasemap
        '
        Me.mnuLayerBasemap.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuLayerBasemapOpacity, Me.mnuLayerBasemapSep})
        Me.mnuLayerBasemap.Image = My.Resources.Resources.Map
        Me.mnuLayerBasemap.Name = "mnuLayerBasemap"
        Me.mnuLayerBasemap.Size = New System.Drawing.Size(235, 22)
        Me.mnuLayerBasemap.Text = "Web &Basemaps"
        '
        'mnuLayerBasemapOpacity
        '
        Me.mnuLayerBasemapOpacity.Name = "mnuLayerBasemapOpacity"
        Me.mnuLayerBasemapOpacity.Size = New System.Drawing.Size(194, 22)
        Me.mnuLayerBasemapOpacity.Text = "Set Basemap &Opacity..."
        Me.mnuLayerBasemapOpacity.ToolTipText = "Set the degree of opacity; if less than 100," & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "basemap is semi-tran" & _
    "sparent and you can" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "see layers beneath it."
        '
        'mnuLayerBasemapSep
        '
        Me.mnuLayerBasemapSep.Name = "mnuLayerBasemapSep"
        Me.mnuLayerBasemapSep.Size = New System.Drawing.Size(191, 6)
        '
        'mnuLayerDownload
        '
        Me.mnuLayerDownload.Image = My.Resources.Resources.ImportXMLHS
        Me.mnuLayerDownload.Name = "mnuLayerDownload"
        Me.mnuLayerDownload.Size = New System.Drawing.Size(235, 22)
        Me.mnuLayerDownload.Text = "Download &Layers..."
        Me.mnuLayerDownload.ToolTipText = "Download GIS layers from the Internet and add to map"
        Me.mnuLayerDownload.Visible = False
        '
        'ToolStripSeparator20
        '
        Me.ToolStripSeparator20.Name = "ToolStripSeparator20"
        Me.ToolStripSeparator20.Size = New System.Drawing.Size(232, 6)
        '
        'mnuLayerShowAll
        '
        Me.mnuLayerShowAll.Image = My.Resources.Resources.CheckBoxHS
        Me.mnuLayerShowAll.Name = "mnuLayerShowAll"
        Me.mnuLayerShowAll.Size = New System.Drawing.Size(235, 22)
        Me.mnuLayerShowAll.Text = "&Show All"
        Me.mnuLayerShowAll.ToolTipText = "Turn on visibility for all layers"
        '
        'mnuLayerHideAll
        '
        Me.mnuLayerHideAll.Image = My.Resources.Resources.CheckBoxHS2
        Me.mnuLayerHideAll.Name = "mnuLayerHideAll"
        Me.mnuLayerHideAll.Size = New System.Drawing.Size(235, 22)
        Me.mnuLayerHideAll.Text = "&Hide All"
        Me.mnuLayerHideAll.ToolTipText = "Turn off visibility for all layers"
        '
        'ToolStripSeparator24
        '
        Me.ToolStripSeparator24.Name = "ToolStripSeparator24"
        Me.ToolStripSeparator24.Size = New System.Drawing.Size(232, 6)
        '
        'mnuLayerExpandAll
        '
        Me.mnuLayerExpandAll.Image = My.Resources.Resources.Expand
        Me.mnuLayerExpandAll.ImageTransparentColor = System.Drawing.Color.Fuchsia
        Me.mnuLayerExpandAll.Name = "mnuLayerExpandAll"
        Me.mnuLayerExpandAll.Size = New System.Drawing.Size(235, 22)
        Me.mnuLayerExpandAll.Text = "E&xpand All"
        Me.mnuLayerExpandAll.ToolTipText = "Expand all legend entries"
        '
        'mnuLayerCollapseAll
        '
        Me.mnuLayerCollapseAll.Image = My.Resources.Resources.Collapse
        Me.mnuLayerCollapseAll.ImageTransparentColor = System.Drawing.Color.Fuchsia
        Me.mnuLayerCollapseAll.Name = "mnuLayerCollapseAll"
        Me.mnuLayerCollapseAll.Size = New System.Drawing.Size(235, 22)
        Me.mnuLayerCollapseAll.Text = "&Collapse All"
        Me.mnuLayerCollapseAll.ToolTipText = "Collapse all legend entries to layer names"
        '
        'toolStripSeparator2
        '
        Me.toolStripSeparator2.Name = "toolStripSeparator2"
        Me.toolStripSeparator2.Size = New System.Drawing.Size(232, 6)
        '
        'mnuLayerTop
        '
        Me.mnuLayerTop.Image = My.Resources.Resources.GoToPreviousMessage
        Me.mnuLayerTop.Name = "mnuLayerTop"
        Me.mnuLayerTop.ShortcutKeys = CType(((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Alt) _
                    Or System.Windows.Forms.Keys.Up), System.Windows.Forms.Keys)
        Me.mnuLayerTop.Size = New System.Drawing.Size(235, 22)
        Me.mnuLayerTop.Text = "Move to &Top"
        Me.mnuLayerTop.ToolTipText = "Move selected layer to top of list"
        '
        'mnuLayerUp
        '
        Me.mnuLayerUp.Image = My.Resources.Resources.filluphs
        Me.mnuLayerUp.Name = "mnuLayerUp"
        Me.mnuLayerUp.ShortcutKeys = CType((System.Windows.Forms.Keys.Alt Or System.Windows.Forms.Keys.Up), System.Windows.Forms.Keys)
        Me.mnuLayerUp.Size = New System.Drawing.Size(235, 22)
        Me.mnuLayerUp.Text = "Move &Up"
        Me.mnuLayerUp.ToolTipText = "Move selected layer one position up in list"
        '
        'mnuLayerDown
        '
        Me.mnuLayerDown.Image = My.Resources.Resources.filldownhs
        Me.mnuLayerDown.Name = "mnuLayerDown"
        Me.mnuLayerDown.ShortcutKeys = CType((System.Windows.Forms.Keys.Alt Or System.Windows.Forms.Keys.Down), System.Windows.Forms.Keys)
        Me.mnuLayerDown.Size = New System.Drawing.Size(235, 22)
        Me.mnuLayerDown.Text = "Move &Down"
        Me.mnuLayerDown.ToolTipText = "Move selected layer one position down in list"
        '
        'mnuLayerBot
        '
        Me.mnuLayerBot.Image = My.Resources.Resources.GoToNextMessage
        Me.mnuLayerBot.Name = "mnuLayerBot"
        Me.mnuLayerBot.ShortcutKeys = CType(((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Alt) _
                    Or System.Windows.Forms.Keys.Down), System.Windows.Forms.Keys)
        Me.mnuLayerBot.Size = New System.Drawing.Size(235, 22)
        Me.mnuLayerBot.Text = "&Move Bottom"
        '
        'mnuEdit
        '
        Me.mnuEdit.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.UndoToolStripMenuItem, Me.RedoToolStripMenuItem, Me.toolStripSeparator3, Me.CutToolStripMenuItem, Me.CopyToolStripMenuItem, Me.PasteToolStripMenuItem, Me.toolStripSeparator4, Me.SelectAllToolStripMenuItem})
        Me.mnuEdit.Name = "mnuEdit"
        Me.mnuEdit.Size = New System.Drawing.Size(39, 20)
        Me.mnuEdit.Text = "&Edit"
        Me.mnuEdit.Visible = False
        '
        'UndoToolStripMenuItem
        '
        Me.UndoToolStripMenuItem.Name = "UndoToolStripMenuItem"
        Me.UndoToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Z), System.Windows.Forms.Keys)
        Me.UndoToolStripMenuItem.Size = New System.Drawing.Size(144, 22)
        Me.UndoToolStripMenuItem.Text = "&Undo"
        '
        'RedoToolStripMenuItem
        '
        Me.RedoToolStripMenuItem.Name = "RedoToolStripMenuItem"
        Me.RedoToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Y), System.Windows.Forms.Keys)
        Me.RedoToolStripMenuItem.Size = New System.Drawing.Size(144, 22)
        Me.RedoToolStripMenuItem.Text = "&Redo"
        '
        'toolStripSeparator3
        '
        Me.toolStripSeparator3.Name = "toolStripSeparator3"
        Me.toolStripSeparator3.Size = New System.Drawing.Size(141, 6)
        '
        'CutToolStripMenuItem
        '
        Me.CutToolStripMenuItem.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.CutToolStripMenuItem.Name = "CutToolStripMenuItem"
        Me.CutToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.X), System.Windows.Forms.Keys)
        Me.CutToolStripMenuItem.Size = New System.Drawing.Size(144, 22)
        Me.CutToolStripMenuItem.Text = "Cu&t"
        '
        'CopyToolStripMenuItem
        '
        Me.CopyToolStripMenuItem.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.CopyToolStripMenuItem.Name = "CopyToolStripMenuItem"
        Me.CopyToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.C), System.Windows.Forms.Keys)
        Me.CopyToolStripMenuItem.Size = New System.Drawing.Size(144, 22)
        Me.CopyToolStripMenuItem.Text = "&Copy"
        '
        'PasteToolStripMenuItem
        '
        Me.PasteToolStripMenuItem.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.PasteToolStripMenuItem.Name = "PasteToolStripMenuItem"
        Me.PasteToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.V), System.Windows.Forms.Keys)
        Me.PasteToolStripMenuItem.Size = New System.Drawing.Size(144, 22)
        Me.PasteToolStripMenuItem.Text = "&Paste"
        '
        'toolStripSeparator4
        '
        Me.toolStripSeparator4.Name = "toolStripSeparator4"
        Me.toolStripSeparator4.Size = New System.Drawing.Size(141, 6)
        '
        'SelectAllToolStripMenuItem
        '
        Me.SelectAllToolStripMenuItem.Name = "SelectAllToolStripMenuItem"
        Me.SelectAllToolStripMenuItem.Size = New System.Drawing.Size(144, 22)
        Me.SelectAllToolStripMenuItem.Text = "Select &All"
        '
        'mnuSelect
        '
        Me.mnuSelect.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuSelectObjects, Me.mnuSelectByAttribute, Me.mnuSelectByXSect, Me.mnuSelectByPolyline, Me.mnuSelectByLayer, Me.mnuSelectByFile, Me.mnuSelectSave})
        Me.mnuSelect.Name = "mnuSelect"
        Me.mnuSelect.Size = New System.Drawing.Size(50, 20)
        Me.mnuSelect.Text = "&Select"
        '
        'mnuSelectObjects
        '
        Me.mnuSelectObjects.Image = My.Resources.Resources.PointerHS
        Me.mnuSelectObjects.Name = "mnuSelectObjects"
        Me.mnuSelectObjects.Size = New System.Drawing.Size(180, 22)
        Me.mnuSelectObjects.Text = "Select &Objects"
        Me.mnuSelectObjects.ToolTipText = "Enter selection mode where you can display information about objects you select"
        '
        'mnuSelectByAttribute
        '
        Me.mnuSelectByAttribute.Image = My.Resources.Resources.SelectGrid
        Me.mnuSelectByAttribute.ImageTransparentColor = System.Drawing.Color.Fuchsia
        Me.mnuSelectByAttribute.Name = "mnuSelectByAttribute"
        Me.mnuSelectByAttribute.Size = New System.Drawing.Size(180, 22)
        Me.mnuSelectByAttribute.Text = "Select by &Attribute..."
        Me.mnuSelectByAttribute.ToolTipText = "Select one or more objects based on " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "the value of one or more attri" & _
    "butes"
        Me.mnuSelectByAttribute.Visible = False
        '
        'mnuSelectByXSect
        '
        Me.mnuSelectByXSect.Image = My.Resources.Resources.SelectGrid1
        Me.mnuSelectByXSect.ImageTransparentColor = System.Drawing.Color.Fuchsia
        Me.mnuSelectByXSect.Name = "mnuSelectByXSect"
        Me.mnuSelectByXSect.Size = New System.Drawing.Size(180, 22)
        Me.mnuSelectByXSect.Text = "Select by &XSect..."
        Me.mnuSelectByXSect.ToolTipText = "Select objects by drawing cross section line" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "(Can also just hold Sh" & _
    "ift key and drag mouse)"
        '
        'mnuSelectByPolyline
        '
        Me.mnuSelectByPolyline.Image = My.Resources.Resources.SelectGrid2
        Me.mnuSelectByPolyline.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.mnuSelectByPolyline.Name = "mnuSelectByPolyline"
        Me.mnuSelectByPolyline.Size = New System.Drawing.Size(180, 22)
        Me.mnuSelectByPolyline.Text = "Select by &Polyline..."
        Me.mnuSelectByPolyline.ToolTipText = "Select objects by drawing polyline"
        '
        'mnuSelectByLayer
        '
        Me.mnuSelectByLayer.Image = My.Resources.Resources.EditGrid111
        Me.mnuSelectByLayer.ImageTransparentColor = System.Drawing.Color.Fuchsia
        Me.mnuSelectByLayer.Name = "mnuSelectByLayer"
        Me.mnuSelectByLayer.Size = New System.Drawing.Size(180, 22)
        Me.mnuSelectByLayer.Text = "Select by &Layer..."
        Me.mnuSelectByLayer.ToolTipText = "Select objects that intersect polygons or polylines on specified layer"
        '
        'mnuSelectByFile
        '
        Me.mnuSelectByFile.Image = My.Resources.Resources.Open2
        Me.mnuSelectByFile.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.mnuSelectByFile.Name = "mnuSelectByFile"
        Me.mnuSelectByFile.Size = New System.Drawing.Size(180, 22)
        Me.mnuSelectByFile.Text = "Select by &File..."
        Me.mnuSelectByFile.ToolTipText = "Select objects by reading I,J,K (or ID) values from text file"
        '
        'mnuSelectSave
        '
        Me.mnuSelectSave.Image = My.Resources.Resources.SaveAllHS
        Me.mnuSelectSave.Name = "mnuSelectSave"
        Me.mnuSelectSave.Size = New System.Drawing.Size(180, 22)
        Me.mnuSelectSave.Text = "Sa&ve Selected As..."
        Me.mnuSelectSave.ToolTipText = "Save selected objects as a new shape file; alternatively, you can save I,J,K (o" & _
    "r ID) indices to a text file which can be used again later"
        '
        'mnuData
        '
        Me.mnuData.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuDataOpen, Me.mnuDataOpenTable, Me.mnuDataClose, Me.mnuDataConfig, Me.mnuDataSepOpen, Me.mnuDataLayer, Me.mnuDataVariable, Me.mnuDataAggregation, Me.mnuDataStatistic, Me.mnuDataDateTime, Me.mnuDataGrid, Me.mnuDataSepOptions, Me.mnuDataOptions})
        Me.mnuData.Name = "mnuData"
        Me.mnuData.Size = New System.Drawing.Size(43, 20)
        Me.mnuData.Text = "&Data"
        '
        'mnuDataOpen
        '
        Me.mnuDataOpen.Image = My.Resources.Resources.Open2
        Me.mnuDataOpen.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.mnuDataOpen.Name = "mnuDataOpen"
        Me.mnuDataOpen.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.F), System.Windows.Forms.Keys)
        Me.mnuDataOpen.Size = New System.Drawing.Size(209, 22)
        Me.mnuDataOpen.Text = "Open Data &File..."
        Me.mnuDataOpen.ToolTipText = "Open an existing data file or table that contains data to be displayed"
        '
        'mnuDataOpenTable
        '
        Me.mnuDataOpenTable.Image = My.Resources.Resources.OpenTable
        Me.mnuDataOpenTable.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.mnuDataOpenTable.Name = "mnuDataOpenTable"
        Me.mnuDataOpenTable.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.T), System.Windows.Forms.Keys)
        Me.mnuDataOpenTable.Size = New System.Drawing.Size(209, 22)
        Me.mnuDataOpenTable.Text = "Open Data &Table..."
        Me.mnuDataOpenTable.ToolTipText = "Open an existing WRDB or other table or data file (.mdb,.xls,.fdb,.sdb,.sdf) usin" & _
    "g advanced form"
        Me.mnuDataOpenTable.Visible = False
        '
        'mnuDataClose
        '
        Me.mnuDataClose.Image = My.Resources.Resources.Close
        Me.mnuDataClose.ImageTransparentColor = System.Drawing.Color.Fuchsia
        Me.mnuDataClose.Name = "mnuDataClose"
        Me.mnuDataClose.Size = New System.Drawing.Size(209, 22)
        Me.mnuDataClose.Text = "Close Data Ta&ble"
        Me.mnuDataClose.ToolTipText = "Close the open data file/table and disconnect it from its layer"
        '
        'mnuDataConfig
        '
        Me.mnuDataConfig.Image = My.Resources.Resources.PropertiesHS
        Me.mnuDataConfig.Name = "mnuDataConfig"
        Me.mnuDataConfig.Size = New System.Drawing.Size(209, 22)
        Me.mnuDataConfig.Text = "&Configure..."
        Me.mnuDataConfig.ToolTipText = "Reconfigure connection between layer and data table"
        '
        'mnuDataSepOpen
        '
        Me.mnuDataSepOpen.Name = "mnuDataSepOpen"
        Me.mnuDataSepOpen.Size = New System.Drawing.Size(206, 6)
        '
        'mnuDataLayer
        '
        Me.mnuDataLayer.Image = My.Resources.Resources.CascadeWindowsHS
        Me.mnuDataLayer.Name = "mnuDataLayer"
        Me.mnuDataLayer.Size = New System.Drawing.Size(209, 22)
        Me.mnuDataLayer.Text = "&Layer"
        '
        'mnuDataVariable
        '
        Me.mnuDataVariable.Image = My.Resources.Resources.btnWQ2
        Me.mnuDataVariable.ImageTransparentColor = System.Drawing.Color.Fuchsia
        Me.mnuDataVariable.Name = "mnuDataVariable"
        Me.mnuDataVariable.Size = New System.Drawing.Size(209, 22)
        Me.mnuDataVariable.Text = "&Variable"
        '
        'mnuDataAggregation
        '
        Me.mnuDataAggregation.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuAggregatePOR, Me.mnuAggregateNone, Me.mnuAggregateHour, Me.mnuAggregateDay, Me.mnuAggregateMonth, Me.mnuAggregateGrowing, Me.mnuAggregateAnnual})
        Me.mnuDataAggregation.Image = My.Resources.Resources.TimeRange
        Me.mnuDataAggregation.ImageTransparentColor = System.Drawing.Color.Fuchsia
        Me.mnuDataAggregation.Name = "mnuDataAggregation"
        Me.mnuDataAggregation.Size = New System.Drawing.Size(209, 22)
        Me.mnuDataAggregation.Text = "&Aggregation"
        Me.mnuDataAggregation.ToolTipText = "Select how or whether time series data will be aggregated for animation"
        '
        'mnuAggregatePOR
        '
        Me.mnuAggregatePOR.Name = "mnuAggregatePOR"
        Me.mnuAggregatePOR.Size = New System.Drawing.Size(162, 22)
        Me.mnuAggregatePOR.Text = "&Period of Record"
        Me.mnuAggregatePOR.ToolTipText = "The entire period of record will be aggregated into a single summary; this will d" & _
    "isable your ability to perform animation"
        '
        'mnuAggregateNone
        '
        Me.mnuAggregateNone.Name = "mnuAggregateNone"
        Me.mnuAggregateNone.Size = New System.Drawing.Size(162, 22)
        Me.mnuAggregateNone.Text = "&None"
        Me.mnuAggregateNone.ToolTipText = "No aggregation is performed; raw time steps are used"
        '
        'mnuAggregateHour
        '
        Me.mnuAggregateHour.Name = "mnuAggregateHour"
        Me.mnuAggregateHour.Size = New System.Drawing.Size(162, 22)
        Me.mnuAggregateHour.Text = "&Hour"
        '
        'mnuAggregateDay
        '
        Me.mnuAggregateDay.Name = "mnuAggregateDay"
        Me.mnuAggregateDay.Size = New System.Drawing.Size(162, 22)
        Me.mnuAggregateDay.Text = "&Day"
        '
        'mnuAggregateMonth
        '
        Me.mnuAggregateMonth.Name = "mnuAggregateMonth"
        Me.mnuAggregateMonth.Size = New System.Drawing.Size(162, 22)
        Me.mnuAggregateMonth.Text = "&Month"
        Me.mnuAggregateMonth.ToolTipText = "Data are aggregated into months"
        '
        'mnuAggregateGrowing
        '
        Me.mnuAggregateGrowing.Name = "mnuAggregateGrowing"
        Me.mnuAggregateGrowing.Size = New System.Drawing.Size(162, 22)
        Me.mnuAggregateGrowing.Text = "&Growing Season"
        Me.mnuAggregateGrowing.ToolTipText = "Data are aggregated into years, but only data within the growing season is inclu" & _
    "ded"
        '
        'mnuAggregateAnnual
        '
        Me.mnuAggregateAnnual.Name = "mnuAggregateAnnual"
        Me.mnuAggregateAnnual.Size = New System.Drawing.Size(162, 22)
        Me.mnuAggregateAnnual.Text = "&Annual"
        Me.mnuAggregateAnnual.ToolTipText = "Data are aggregated into years"
        '
        'mnuDataStatistic
        '
        Me.mnuDataStatistic.Image = My.Resources.Resources.FullScreen
        Me.mnuDataStatistic.ImageTransparentColor = System.Drawing.Color.Fuchsia
        Me.mnuDataStatistic.Name = "mnuDataStatistic"
        Me.mnuDataStatistic.Size = New System.Drawing.Size(209, 22)
        Me.mnuDataStatistic.Text = "&Display Statistic"
        Me.mnuDataStatistic.ToolTipText = "Select the station type or PCode to display"
        '
        'mnuDataDateTime
        '
        Me.mnuDataDateTime.Image = My.Resources.Resources.Calendar_scheduleHS
        Me.mnuDataDateTime.Name = "mnuDataDateTime"
        Me.mnuDataDateTime.Size = New System.Drawing.Size(209, 22)
        Me.mnuDataDateTime.Text = "Date-&Time..."
        Me.mnuDataDateTime.Visible = False
        '
        'mnuDataGrid
        '
        Me.mnuDataGrid.Image = My.Resources.Resources.VoggGrid2
        Me.mnuDataGrid.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.mnuDataGrid.Name = "mnuDataGrid"
        Me.mnuDataGrid.Size = New System.Drawing.Size(209, 22)
        Me.mnuDataGrid.Text = "Dynamic &Grid Layer..."
        Me.mnuDataGrid.ToolTipText = "Enable and configure a dynamic grid that displays stations data"
        Me.mnuDataGrid.Visible = False
        '
        'mnuDataSepOptions
        '
        Me.mnuDataSepOptions.Name = "mnuDataSepOptions"
        Me.mnuDataSepOptions.Size = New System.Drawing.Size(206, 6)
        '
        'mnuDataOptions
        '
        Me.mnuDataOptions.Image = My.Resources.Resources.RecolorPictureHS
        Me.mnuDataOptions.Name = "mnuDataOptions"
        Me.mnuDataOptions.Size = New System.Drawing.Size(209, 22)
        Me.mnuDataOptions.Text = "Display &Options..."
        Me.mnuDataOptions.ToolTipText = "Specify display options for data layer"
        '
        'mnuGraph
        '
        Me.mnuGraph.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuGraphTS, Me.mnuGraphSepTS, Me.mnuGraphLong, Me.mnuGraphDepth, Me.mnuGraphWidth, Me.mnuGraphSepProfile, Me.mnuGraphScatter, Me.mnuGraphFreq, Me.mnuGraphProb, Me.mnuGraphFlowDuration, Me.ToolStripSeparator28, Me.mnuGraphArrange, Me.mnuGraphCloseAll})
        Me.mnuGraph.Name = "mnuGraph"
        Me.mnuGraph.Size = New System.Drawing.Size(51, 20)
        Me.mnuGraph.Text = "&Graph"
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
        'ToolStripSeparator28
        '
        Me.ToolStripSeparator28.Name = "ToolStripSeparator28"
        Me.ToolStripSeparator28.Size = New System.Drawing.Size(247, 6)
        '
        'mnuGraphArrange
        '
        Me.mnuGraphArrange.Image = My.Resources.Resources.ArrangeWindowsHS
        Me.mnuGraphArrange.Name = "mnuGraphArrange"
        Me.mnuGraphArrange.Size = New System.Drawing.Size(250, 22)
        Me.mnuGraphArrange.Text = "&Arrange Windows"
        '
        'mnuGraphCloseAll
        '
        Me.mnuGraphCloseAll.Image = My.Resources.Resources.DeleteHS1
        Me.mnuGraphCloseAll.Name = "mnuGraphCloseAll"
        Me.mnuGraphCloseAll.Size = New System.Drawing.Size(250, 22)
        Me.mnuGraphCloseAll.Text = "&Close All"
        '
        'mnuTools
        '
        Me.mnuTools.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuToolsMeasure, Me.ToolStripSeparator17, Me.mnuToolsProjectionChange, Me.mnuToolsProjectionAssign, Me.mnuToolsProjectionReproject, Me.ToolStripSeparator19, Me.mnuToolsWCS, Me.ToolStripSeparator25, Me.mnuToolsBMDUtil, Me.ToolStripSeparator13, Me.mnuToolsOptions})
        Me.mnuTools.Name = "mnuTools"
        Me.mnuTools.Size = New System.Drawing.Size(46, 20)
        Me.mnuTools.Text = "&Tools"
        '
        'mnuToolsMeasure
        '
        Me.mnuToolsMeasure.Image = My.Resources.Resources.RulerHS
        Me.mnuToolsMeasure.Name = "mnuToolsMeasure"
        Me.mnuToolsMeasure.Size = New System.Drawing.Size(269, 22)
        Me.mnuToolsMeasure.Text = "&Measure Distance/Area..."
        Me.mnuToolsMeasure.ToolTipText = "Show measure distance/area form which allows you to interactively display in a v" & _
    "ariety of units"
        '
        'ToolStripSeparator17
        '
        Me.ToolStripSeparator17.Name = "ToolStripSeparator17"
        Me.ToolStripSeparator17.Size = New System.Drawing.Size(266, 6)
        '
        'mnuToolsProjectionChange
        '
        Me.mnuToolsProjectionChange.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuToolsProjectionWGS, Me.mnuToolsProjectionUTM, Me.mnuToolsProjectionOther})
        Me.mnuToolsProjectionChange.Image = My.Resources.Resources.Web
        Me.mnuToolsProjectionChange.Name = "mnuToolsProjectionChange"
        Me.mnuToolsProjectionChange.Size = New System.Drawing.Size(269, 22)
        Me.mnuToolsProjectionChange.Text = "&Change Map Projection..."
        Me.mnuToolsProjectionChange.ToolTipText = "Display this map using a different projection"
        '
        'mnuToolsProjectionWGS
        '
        Me.mnuToolsProjectionWGS.Name = "mnuToolsProjectionWGS"
        Me.mnuToolsProjectionWGS.Size = New System.Drawing.Size(224, 22)
        Me.mnuToolsProjectionWGS.Text = "&Latitude/Longitude (WGS84)"
        '
        'mnuToolsProjectionUTM
        '
        Me.mnuToolsProjectionUTM.Name = "mnuToolsProjectionUTM"
        Me.mnuToolsProjectionUTM.Size = New System.Drawing.Size(224, 22)
        Me.mnuToolsProjectionUTM.Text = "Mercator (&UTM NAD 1983)..."
        '
        'mnuToolsProjectionOther
        '
        Me.mnuToolsProjectionOther.Name = "mnuToolsProjectionOther"
        Me.mnuToolsProjectionOther.Size = New System.Drawing.Size(224, 22)
        Me.mnuToolsProjectionOther.Text = "All &Other Projections..."
        '
        'mnuToolsProjectionAssign
        '
        Me.mnuToolsProjectionAssign.Image = My.Resources.Resources.saveHS
        Me.mnuToolsProjectionAssign.Name = "mnuToolsProjectionAssign"
        Me.mnuToolsProjectionAssign.Size = New System.Drawing.Size(269, 22)
        Me.mnuToolsProjectionAssign.Text = "&Assign Projection..."
        '
        'mnuToolsProjectionReproject
        '
        Me.mnuToolsProjectionReproject.Image = My.Resources.Resources.ResizeHS
        Me.mnuToolsProjectionReproject.Name = "mnuToolsProjectionReproject"
        Me.mnuToolsProjectionReproject.Size = New System.Drawing.Size(269, 22)
        Me.mnuToolsProjectionReproject.Text = "&Reproject Layer..."
        Me.mnuToolsProjectionReproject.ToolTipText = "Select an existing shape file and change all the coordinates of all shapes " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "so they use a d" & _
    "ifferent projection and then save it; you can optionally " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "add the new shapefile to the " & _
    "map"
        '
        'ToolStripSeparator19
        '
        Me.ToolStripSeparator19.Name = "ToolStripSeparator19"
        Me.ToolStripSeparator19.Size = New System.Drawing.Size(266, 6)
        '
        'mnuToolsWCS
        '
        Me.mnuToolsWCS.Image = My.Resources.Resources.WCS
        Me.mnuToolsWCS.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.mnuToolsWCS.Name = "mnuToolsWCS"
        Me.mnuToolsWCS.Size = New System.Drawing.Size(269, 22)
        Me.mnuToolsWCS.Text = "&Watershed Characterization System..."
        Me.mnuToolsWCS.ToolTipText = "Generate standard WCS reports based on spatial analysis of standard layers"
        '
        'ToolStripSeparator25
        '
        Me.ToolStripSeparator25.Name = "ToolStripSeparator25"
        Me.ToolStripSeparator25.Size = New System.Drawing.Size(266, 6)
        '
        'mnuToolsBMDUtil
        '
        Me.mnuToolsBMDUtil.Image = My.Resources.Resources.BMDUtil
        Me.mnuToolsBMDUtil.ImageTransparentColor = System.Drawing.Color.Teal
        Me.mnuToolsBMDUtil.Name = "mnuToolsBMDUtil"
        Me.mnuToolsBMDUtil.Size = New System.Drawing.Size(269, 22)
        Me.mnuToolsBMDUtil.Text = "&BMD Utility..."
        Me.mnuToolsBMDUtil.ToolTipText = "Open BMD Utility"
        '
        'ToolStripSeparator13
        '
        Me.ToolStripSeparator13.Name = "ToolStripSeparator13"
        Me.ToolStripSeparator13.Size = New System.Drawing.Size(266, 6)
        '
        'mnuToolsOptions
        '
        Me.mnuToolsOptions.Image = My.Resources.Resources.PropertiesHS
        Me.mnuToolsOptions.Name = "mnuToolsOptions"
        Me.mnuToolsOptions.Size = New System.Drawing.Size(269, 22)
        Me.mnuToolsOptions.Text = "&Options..."
        Me.mnuToolsOptions.ToolTipText = "Set options for WRDB GIS tool"
        '
        'mnuHelp
        '
        Me.mnuHelp.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuHelpContents, Me.mnuHelpWhatsThis, Me.Sep9, Me.mnuHelpWeb, Me.mnuHelpEMail, Me.mnuHelpSep2, Me.mnuHelpAbout})
        Me.mnuHelp.Name = "mnuHelp"
        Me.mnuHelp.Size = New System.Drawing.Size(44, 20)
        Me.mnuHelp.Text = "&Help"
        Me.mnuHelp.ToolTipText = "Get help on Graph"
        '
        'mnuHelpContents
        '
        Me.mnuHelpContents.Image = My.Resources.Resources.Help
        Me.mnuHelpContents.Name = "mnuHelpContents"
        Me.mnuHelpContents.Size = New System.Drawing.Size(201, 22)
        Me.mnuHelpContents.Text = "User's &Manual..."
        Me.mnuHelpContents.ToolTipText = "Display help manual"
        '
        'mnuHelpWhatsThis
        '
        Me.mnuHelpWhatsThis.Image = My.Resources.Resources.QuickInfo
        Me.mnuHelpWhatsThis.ImageTransparentColor = System.Drawing.Color.Fuchsia
        Me.mnuHelpWhatsThis.Name = "mnuHelpWhatsThis"
        Me.mnuHelpWhatsThis.ShortcutKeys = System.Windows.Forms.Keys.F1
        Me.mnuHelpWhatsThis.Size = New System.Drawing.Size(201, 22)
        Me.mnuHelpWhatsThis.Text = "&What's This?"
        Me.mnuHelpWhatsThis.ToolTipText = "Display What's This? help"
        '
        'Sep9
        '
        Me.Sep9.Name = "Sep9"
        Me.Sep9.Size = New System.Drawing.Size(198, 6)
        '
        'mnuHelpWeb
        '
        Me.mnuHelpWeb.Image = My.Resources.Resources.Web
        Me.mnuHelpWeb.Name = "mnuHelpWeb"
        Me.mnuHelpWeb.Size = New System.Drawing.Size(201, 22)
        Me.mnuHelpWeb.Text = "&WRDB Web Site"
        Me.mnuHelpWeb.ToolTipText = "Browse to WRDB web site"
        '
        'mnuHelpEMail
        '
        Me.mnuHelpEMail.Image = My.Resources.Resources.EnvelopeHS
        Me.mnuHelpEMail.Name = "mnuHelpEMail"
        Me.mnuHelpEMail.Size = New System.Drawing.Size(201, 22)
        Me.mnuHelpEMail.Text = "&Mail Tech Support"
        Me.mnuHelpEMail.ToolTipText = "Send an email to technical support"
        '
        'mnuHelpSep2
        '
        Me.mnuHelpSep2.Name = "mnuHelpSep2"
        Me.mnuHelpSep2.Size = New System.Drawing.Size(198, 6)
        '
        'mnuHelpAbout
        '
        Me.mnuHelpAbout.Image = My.Resources.Resources.SearchWebHS
        Me.mnuHelpAbout.ImageTransparentColor = System.Drawing.Color.Silver
        Me.mnuHelpAbout.Name = "mnuHelpAbout"
        Me.mnuHelpAbout.Size = New System.Drawing.Size(201, 22)
        Me.mnuHelpAbout.Text = "&About WRDB GIS Viewer"
        '
        'frmGIS
        '
        Me.AllowDrop = True
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1328, 580)
        Me.Controls.Add(Me.tblMain)
        Me.Controls.Add(Me.tblData)
        Me.Controls.Add(Me.btnSelect)
        Me.Controls.Add(Me.tbMain)
        Me.Controls.Add(Me.MenuMain)
        Me.Controls.Add(Me.statusMain)
        Me.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MinimumSize = New System.Drawing.Size(431, 347)
        Me.Name = "frmGIS"
        Me.Text = "WRDB GIS Viewer"
        Me.ContextMenuMap.ResumeLayout(False)
        Me.ContextMenuLayer.ResumeLayout(False)
        Me.tbMain.ResumeLayout(False)
        Me.tbMain.PerformLayout()
        Me.mnuToolbar.ResumeLayout(False)
        Me.statusMain.ResumeLayout(False)
        Me.statusMain.PerformLayout()
        Me.tbAnim.ResumeLayout(False)
        Me.tbAnim.PerformLayout()
        CType(Me.trkAnim, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tblMain.ResumeLayout(False)
        Me.splitMain.Panel1.ResumeLayout(False)
        Me.splitMain.Panel2.ResumeLayout(False)
        CType(Me.splitMain, System.ComponentModel.ISupportInitialize).EndInit()
        Me.splitMain.ResumeLayout(False)
        Me.splitInfo.Panel1.ResumeLayout(False)
        Me.splitInfo.Panel2.ResumeLayout(False)
        Me.splitInfo.Panel2.PerformLayout()
        CType(Me.splitInfo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.splitInfo.ResumeLayout(False)
        Me.ContextMenuLegend.ResumeLayout(False)
        Me.tblData.ResumeLayout(False)
        Me.tblData.PerformLayout()
        Me.tblAnim.ResumeLayout(False)
        Me.tblAnim.PerformLayout()
        Me.TableLayoutPanel4.ResumeLayout(False)
        Me.TableLayoutPanel4.PerformLayout()
        Me.MenuMain.ResumeLayout(False)
        Me.MenuMain.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
