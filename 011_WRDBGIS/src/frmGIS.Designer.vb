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
        Me.tbMain = New System.Windows.Forms.ToolStrip()
        Me.mnuToolbar = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuCustomize = New System.Windows.Forms.ToolStripMenuItem()
        Me.tbOpenGroup = New System.Windows.Forms.ToolStripButton()
        Me.tbSave = New System.Windows.Forms.ToolStripButton()
        Me.tbSaveAs = New System.Windows.Forms.ToolStripButton()
        Me.tbExport = New System.Windows.Forms.ToolStripButton()
        Me.tbSaveMovie = New System.Windows.Forms.ToolStripButton()
        Me.tbOpenLast = New System.Windows.Forms.ToolStripButton()
        Me.tbSepData = New System.Windows.Forms.ToolStripSeparator()
        Me.tbOpen = New System.Windows.Forms.ToolStripButton()
        Me.tbClose = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator13 = New System.Windows.Forms.ToolStripSeparator()
        Me.tbCopy = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator15 = New System.Windows.Forms.ToolStripSeparator()
        Me.tbLayerAdd = New System.Windows.Forms.ToolStripButton()
        Me.tbLayerRemove = New System.Windows.Forms.ToolStripButton()
        Me.tbRemoveAll = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator9 = New System.Windows.Forms.ToolStripSeparator()
        Me.tbLayerTop = New System.Windows.Forms.ToolStripButton()
        Me.tbLayerUp = New System.Windows.Forms.ToolStripButton()
        Me.tbLayerDown = New System.Windows.Forms.ToolStripButton()
        Me.toolStripSeparator = New System.Windows.Forms.ToolStripSeparator()
        Me.tbSelect = New System.Windows.Forms.ToolStripButton()
        Me.tbZoomWindow = New System.Windows.Forms.ToolStripButton()
        Me.tbZoomIn = New System.Windows.Forms.ToolStripButton()
        Me.tbZoomOut = New System.Windows.Forms.ToolStripButton()
        Me.tbZoomPrevious = New System.Windows.Forms.ToolStripButton()
        Me.tbZoomExtents = New System.Windows.Forms.ToolStripButton()
        Me.tbPan = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator8 = New System.Windows.Forms.ToolStripSeparator()
        Me.tbLabels = New System.Windows.Forms.ToolStripButton()
        Me.tbAttrTable = New System.Windows.Forms.ToolStripButton()
        Me.tbDataTable = New System.Windows.Forms.ToolStripButton()
        Me.tbLegend = New System.Windows.Forms.ToolStripButton()
        Me.cboDisplay = New System.Windows.Forms.ToolStripComboBox()
        Me.cboAggregate = New System.Windows.Forms.ToolStripComboBox()
        Me.cboPCode = New System.Windows.Forms.ToolStripComboBox()
        Me.ToolStripSeparator14 = New System.Windows.Forms.ToolStripSeparator()
        Me.lblLocation = New System.Windows.Forms.ToolStripLabel()
        Me.txtLocation = New System.Windows.Forms.ToolStripTextBox()
        Me.btnLocation = New System.Windows.Forms.ToolStripButton()
        Me.sepLocation = New System.Windows.Forms.ToolStripSeparator()
        Me.btnWhatsThis = New System.Windows.Forms.ToolStripButton()
        Me.btnHelp = New System.Windows.Forms.ToolStripButton()
        Me.StatusStripGIS = New System.Windows.Forms.StatusStrip()
        Me.StatusLabel = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ProgressBar = New System.Windows.Forms.ToolStripProgressBar()
        Me.btnSelect = New System.Windows.Forms.Button()
        Me.tbAnim = New System.Windows.Forms.ToolStrip()
        Me.tbAnimClose = New System.Windows.Forms.ToolStripButton()
        Me.tbAnimSpeed = New System.Windows.Forms.ToolStripDropDownButton()
        Me.SlowestToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SlowToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MediumToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FastToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FastestToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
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
        Me.lstLayers = New System.Windows.Forms.CheckedListBox()
        Me.pgLayers = New System.Windows.Forms.PropertyGrid()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.splitMain = New WRDB.Controls.CollapsibleSplitter()
        Me.splitInfo = New System.Windows.Forms.SplitContainer()
        Me.splitLayers = New System.Windows.Forms.SplitContainer()
        Me.txtInfo = New System.Windows.Forms.TextBox()
        Me.picLegend = New System.Windows.Forms.Panel()
        Me.MenuMain = New WRDB.Controls.MenuStripEx()
        Me.mnuFile = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFileNew = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFileOpenGroup = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFileAddGroup = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFileSaveGroup = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFileSaveGroupAs = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFileOpenLast = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFileSepData = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuFileOpen = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFileOpenTable = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFileClose = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFileSepAnim = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuFileExport = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFileMovie = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator11 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuFileRecent = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuClose = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuEdit = New System.Windows.Forms.ToolStripMenuItem()
        Me.UndoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RedoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.toolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.CutToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CopyToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PasteToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.toolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.SelectAllToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuLayers = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuLayerAdd = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuLayerRemove = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuLayerRemoveAll = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator20 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuLayerShowAll = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuLayerHideAll = New System.Windows.Forms.ToolStripMenuItem()
        Me.toolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuLayerTop = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuLayerUp = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuLayerDown = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuView = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSelect = New System.Windows.Forms.ToolStripMenuItem()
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
        Me.ToolStripSeparator16 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuViewAttributes = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuViewData = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuViewLegend = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator18 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuCopyToClipboard = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuData = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuDataDisplay = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuDataAggregate = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuAggregatePOR = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuAggregateNone = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuAggregateMonth = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuAggregateGrowing = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuAggregateAnnual = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuDataDateTime = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuDataPCode = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuDataSepOptions = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuDataOptions = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuTools = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuToolsMeasure = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator17 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuToolsProjectionChange = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuToolsProjectionAssign = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuToolsProjectionReproject = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator19 = New System.Windows.Forms.ToolStripSeparator()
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
        Me.StatusStripGIS.SuspendLayout()
        Me.tbAnim.SuspendLayout()
        CType(Me.trkAnim, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TableLayoutPanel1.SuspendLayout()
        CType(Me.splitMain, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.splitMain.Panel1.SuspendLayout()
        Me.splitMain.SuspendLayout()
        CType(Me.splitInfo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.splitInfo.Panel1.SuspendLayout()
        Me.splitInfo.Panel2.SuspendLayout()
        Me.splitInfo.SuspendLayout()
        CType(Me.splitLayers, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.splitLayers.Panel1.SuspendLayout()
        Me.splitLayers.Panel2.SuspendLayout()
        Me.splitLayers.SuspendLayout()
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
        Me.mnuSelect2.Image = Global.WRDB.GIS.My.Resources.Resources.PointerHS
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
        Me.mnuZoomWindow2.Image = Global.WRDB.GIS.My.Resources.Resources.ZoomWin
        Me.mnuZoomWindow2.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnuZoomWindow2.ImageTransparentColor = System.Drawing.Color.Silver
        Me.mnuZoomWindow2.Name = "mnuZoomWindow2"
        Me.mnuZoomWindow2.Size = New System.Drawing.Size(171, 22)
        Me.mnuZoomWindow2.Text = "Zoom &Window"
        '
        'mnuZoomIn2
        '
        Me.mnuZoomIn2.Image = Global.WRDB.GIS.My.Resources.Resources.ZoomIn
        Me.mnuZoomIn2.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnuZoomIn2.ImageTransparentColor = System.Drawing.Color.Silver
        Me.mnuZoomIn2.Name = "mnuZoomIn2"
        Me.mnuZoomIn2.Size = New System.Drawing.Size(171, 22)
        Me.mnuZoomIn2.Text = "Zoom &In"
        '
        'mnuZoomOut2
        '
        Me.mnuZoomOut2.Image = Global.WRDB.GIS.My.Resources.Resources.ZoomOut
        Me.mnuZoomOut2.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnuZoomOut2.ImageTransparentColor = System.Drawing.Color.Silver
        Me.mnuZoomOut2.Name = "mnuZoomOut2"
        Me.mnuZoomOut2.Size = New System.Drawing.Size(171, 22)
        Me.mnuZoomOut2.Text = "Zoom &Out"
        '
        'mnuZoomPrevious2
        '
        Me.mnuZoomPrevious2.Image = Global.WRDB.GIS.My.Resources.Resources.ZoomPrev
        Me.mnuZoomPrevious2.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnuZoomPrevious2.ImageTransparentColor = System.Drawing.Color.Fuchsia
        Me.mnuZoomPrevious2.Name = "mnuZoomPrevious2"
        Me.mnuZoomPrevious2.Size = New System.Drawing.Size(171, 22)
        Me.mnuZoomPrevious2.Text = "Zoom &Previous"
        '
        'mnuZoomExtents2
        '
        Me.mnuZoomExtents2.Image = Global.WRDB.GIS.My.Resources.Resources.ZoomExtents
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
        Me.mnuPan2.Image = Global.WRDB.GIS.My.Resources.Resources.ZoomPan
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
        Me.mnuCopyClipboard2.Image = Global.WRDB.GIS.My.Resources.Resources.CopyHS
        Me.mnuCopyClipboard2.Name = "mnuCopyClipboard2"
        Me.mnuCopyClipboard2.Size = New System.Drawing.Size(171, 22)
        Me.mnuCopyClipboard2.Text = "&Copy to Clipboard"
        '
        'ContextMenuLayer
        '
        Me.ContextMenuLayer.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuLayerAdd2, Me.mnuLayerRemove2, Me.mnuLayerRemoveAll2, Me.ToolStripSeparator10, Me.mnuLayerShowAll2, Me.mnuLayerHideAll2, Me.ToolStripSeparator21, Me.mnuLayerTop2, Me.mnuLayerUp2, Me.mnuLayerDown2})
        Me.ContextMenuLayer.Name = "ContextMenuStrip1"
        Me.ContextMenuLayer.Size = New System.Drawing.Size(215, 192)
        '
        'mnuLayerAdd2
        '
        Me.mnuLayerAdd2.Image = Global.WRDB.GIS.My.Resources.Resources.AddTable
        Me.mnuLayerAdd2.ImageTransparentColor = System.Drawing.Color.Fuchsia
        Me.mnuLayerAdd2.Name = "mnuLayerAdd2"
        Me.mnuLayerAdd2.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.A), System.Windows.Forms.Keys)
        Me.mnuLayerAdd2.Size = New System.Drawing.Size(214, 22)
        Me.mnuLayerAdd2.Text = "&Add Layer"
        '
        'mnuLayerRemove2
        '
        Me.mnuLayerRemove2.Image = Global.WRDB.GIS.My.Resources.Resources.RemoveTable
        Me.mnuLayerRemove2.ImageTransparentColor = System.Drawing.Color.Fuchsia
        Me.mnuLayerRemove2.Name = "mnuLayerRemove2"
        Me.mnuLayerRemove2.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.R), System.Windows.Forms.Keys)
        Me.mnuLayerRemove2.Size = New System.Drawing.Size(214, 22)
        Me.mnuLayerRemove2.Text = "&Remove Layer"
        '
        'mnuLayerRemoveAll2
        '
        Me.mnuLayerRemoveAll2.Image = Global.WRDB.GIS.My.Resources.Resources.DeleteHS
        Me.mnuLayerRemoveAll2.Name = "mnuLayerRemoveAll2"
        Me.mnuLayerRemoveAll2.Size = New System.Drawing.Size(214, 22)
        Me.mnuLayerRemoveAll2.Text = "R&emove All"
        Me.mnuLayerRemoveAll2.ToolTipText = "Remove all layers from map"
        '
        'ToolStripSeparator10
        '
        Me.ToolStripSeparator10.Name = "ToolStripSeparator10"
        Me.ToolStripSeparator10.Size = New System.Drawing.Size(211, 6)
        '
        'mnuLayerShowAll2
        '
        Me.mnuLayerShowAll2.Image = Global.WRDB.GIS.My.Resources.Resources.CheckBoxHS
        Me.mnuLayerShowAll2.Name = "mnuLayerShowAll2"
        Me.mnuLayerShowAll2.Size = New System.Drawing.Size(214, 22)
        Me.mnuLayerShowAll2.Text = "&Show All"
        Me.mnuLayerShowAll2.ToolTipText = "Turn on visibility for all layers"
        '
        'mnuLayerHideAll2
        '
        Me.mnuLayerHideAll2.Image = Global.WRDB.GIS.My.Resources.Resources.CheckBoxHS2
        Me.mnuLayerHideAll2.Name = "mnuLayerHideAll2"
        Me.mnuLayerHideAll2.Size = New System.Drawing.Size(214, 22)
        Me.mnuLayerHideAll2.Text = "&Hide All"
        Me.mnuLayerHideAll2.ToolTipText = "Turn off visibility for all layers"
        '
        'ToolStripSeparator21
        '
        Me.ToolStripSeparator21.Name = "ToolStripSeparator21"
        Me.ToolStripSeparator21.Size = New System.Drawing.Size(211, 6)
        '
        'mnuLayerTop2
        '
        Me.mnuLayerTop2.Image = Global.WRDB.GIS.My.Resources.Resources.GoToPreviousMessage
        Me.mnuLayerTop2.Name = "mnuLayerTop2"
        Me.mnuLayerTop2.ShortcutKeys = CType(((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Alt) _
            Or System.Windows.Forms.Keys.Up), System.Windows.Forms.Keys)
        Me.mnuLayerTop2.Size = New System.Drawing.Size(214, 22)
        Me.mnuLayerTop2.Text = "Move to &Top"
        '
        'mnuLayerUp2
        '
        Me.mnuLayerUp2.Image = Global.WRDB.GIS.My.Resources.Resources.filluphs
        Me.mnuLayerUp2.Name = "mnuLayerUp2"
        Me.mnuLayerUp2.ShortcutKeys = CType((System.Windows.Forms.Keys.Alt Or System.Windows.Forms.Keys.Up), System.Windows.Forms.Keys)
        Me.mnuLayerUp2.Size = New System.Drawing.Size(214, 22)
        Me.mnuLayerUp2.Text = "Move &Up"
        '
        'mnuLayerDown2
        '
        Me.mnuLayerDown2.Image = Global.WRDB.GIS.My.Resources.Resources.filldownhs
        Me.mnuLayerDown2.Name = "mnuLayerDown2"
        Me.mnuLayerDown2.ShortcutKeys = CType((System.Windows.Forms.Keys.Alt Or System.Windows.Forms.Keys.Down), System.Windows.Forms.Keys)
        Me.mnuLayerDown2.Size = New System.Drawing.Size(214, 22)
        Me.mnuLayerDown2.Text = "Move &Down"
        '
        'tbMain
        '
        Me.tbMain.CanOverflow = False
        Me.tbMain.ContextMenuStrip = Me.mnuToolbar
        Me.tbMain.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.HelpProvider1.SetHelpString(Me.tbMain, "This toolbar contains shortcuts to frequently used items on the main menu; hover" & _
                " the mouse over each item for tooltip help")
        Me.tbMain.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tbOpenGroup, Me.tbSave, Me.tbSaveAs, Me.tbExport, Me.tbSaveMovie, Me.tbOpenLast, Me.tbSepData, Me.tbOpen, Me.tbClose, Me.ToolStripSeparator13, Me.tbCopy, Me.ToolStripSeparator15, Me.tbLayerAdd, Me.tbLayerRemove, Me.tbRemoveAll, Me.ToolStripSeparator9, Me.tbLayerTop, Me.tbLayerUp, Me.tbLayerDown, Me.toolStripSeparator, Me.tbSelect, Me.tbZoomWindow, Me.tbZoomIn, Me.tbZoomOut, Me.tbZoomPrevious, Me.tbZoomExtents, Me.tbPan, Me.ToolStripSeparator8, Me.tbLabels, Me.tbAttrTable, Me.tbDataTable, Me.tbLegend, Me.cboDisplay, Me.cboAggregate, Me.cboPCode, Me.ToolStripSeparator14, Me.lblLocation, Me.txtLocation, Me.btnLocation, Me.sepLocation, Me.btnWhatsThis, Me.btnHelp})
        Me.tbMain.Location = New System.Drawing.Point(0, 24)
        Me.tbMain.Name = "tbMain"
        Me.HelpProvider1.SetShowHelp(Me.tbMain, True)
        Me.tbMain.Size = New System.Drawing.Size(762, 25)
        Me.tbMain.TabIndex = 2
        Me.tbMain.Text = "ToolStrip1"
        '
        'mnuToolbar
        '
        Me.mnuToolbar.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuCustomize})
        Me.mnuToolbar.Name = "mnuToolbar"
        Me.mnuToolbar.Size = New System.Drawing.Size(184, 26)
        '
        'mnuCustomize
        '
        Me.mnuCustomize.Name = "mnuCustomize"
        Me.mnuCustomize.Size = New System.Drawing.Size(183, 22)
        Me.mnuCustomize.Text = "Customize Toolbar..."
        '
        'tbOpenGroup
        '
        Me.tbOpenGroup.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbOpenGroup.Image = Global.WRDB.GIS.My.Resources.Resources.Book_openHS
        Me.tbOpenGroup.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbOpenGroup.Name = "tbOpenGroup"
        Me.tbOpenGroup.Size = New System.Drawing.Size(23, 22)
        Me.tbOpenGroup.Tag = "Open GIS File"
        Me.tbOpenGroup.Text = "Open"
        Me.tbOpenGroup.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.tbOpenGroup.ToolTipText = "Open GIS file that describes the layers and " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "data files/tables that were previously saved"
        '
        'tbSave
        '
        Me.tbSave.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbSave.Image = CType(resources.GetObject("tbSave.Image"), System.Drawing.Image)
        Me.tbSave.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbSave.Name = "tbSave"
        Me.tbSave.Size = New System.Drawing.Size(23, 22)
        Me.tbSave.Tag = "Save GIS File"
        Me.tbSave.Text = "Save"
        Me.tbSave.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.tbSave.ToolTipText = "Save active layers and data files/tables" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "to the previously named GIS file" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        '
        'tbSaveAs
        '
        Me.tbSaveAs.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbSaveAs.Image = Global.WRDB.GIS.My.Resources.Resources.SaveAllHS
        Me.tbSaveAs.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tbSaveAs.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbSaveAs.Name = "tbSaveAs"
        Me.tbSaveAs.Size = New System.Drawing.Size(23, 22)
        Me.tbSaveAs.Tag = "Save GIS As"
        Me.tbSaveAs.Text = "Sv As"
        Me.tbSaveAs.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.tbSaveAs.ToolTipText = "Save active layers and data files/tables to a new GIS file"
        Me.tbSaveAs.Visible = False
        '
        'tbExport
        '
        Me.tbExport.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbExport.Image = Global.WRDB.GIS.My.Resources.Resources.TableHS
        Me.tbExport.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tbExport.Name = "tbExport"
        Me.tbExport.Size = New System.Drawing.Size(23, 22)
        Me.tbExport.Tag = "Export Data"
        Me.tbExport.Text = "Export"
        Me.tbExport.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.tbExport.ToolTipText = "Export data for currently selected display, aggregation," & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "and PCode at this animation timestep so that it may be" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "'jo" & _
            "ined' to a shape file and displayed using another " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "GIS application"
        '
        'tbSaveMovie
        '
        Me.tbSaveMovie.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbSaveMovie.Image = Global.WRDB.GIS.My.Resources.Resources.RecolorPictureHS
        Me.tbSaveMovie.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tbSaveMovie.Name = "tbSaveMovie"
        Me.tbSaveMovie.Size = New System.Drawing.Size(23, 22)
        Me.tbSaveMovie.Tag = "Save Movie"
        Me.tbSaveMovie.Text = "Movie"
        Me.tbSaveMovie.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.tbSaveMovie.ToolTipText = "Save as an AVI animation that can be played on any computer;" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "the time step will automatically s" & _
            "tep through each aggregation" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "period and snapshots will be compiled to form the movie."
        Me.tbSaveMovie.Visible = False
        '
        'tbOpenLast
        '
        Me.tbOpenLast.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbOpenLast.Image = Global.WRDB.GIS.My.Resources.Resources.PreviousPageHS
        Me.tbOpenLast.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tbOpenLast.ImageTransparentColor = System.Drawing.Color.Fuchsia
        Me.tbOpenLast.Name = "tbOpenLast"
        Me.tbOpenLast.Size = New System.Drawing.Size(23, 22)
        Me.tbOpenLast.Tag = "Open Last GIS File"
        Me.tbOpenLast.Text = "Last"
        Me.tbOpenLast.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.tbOpenLast.ToolTipText = "Open the group of layers and files" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "active when you last exited program"
        '
        'tbSepData
        '
        Me.tbSepData.Name = "tbSepData"
        Me.tbSepData.Size = New System.Drawing.Size(6, 25)
        Me.tbSepData.Tag = "Open Separator"
        '
        'tbOpen
        '
        Me.tbOpen.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbOpen.Image = Global.WRDB.GIS.My.Resources.Resources.Open2
        Me.tbOpen.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tbOpen.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbOpen.Name = "tbOpen"
        Me.tbOpen.Size = New System.Drawing.Size(23, 22)
        Me.tbOpen.Tag = "Open Data File or Table"
        Me.tbOpen.Text = "Data"
        Me.tbOpen.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.tbOpen.ToolTipText = "Open data file or table (form used depends on whether you" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "last chose File | Open Data File or Open Data Table)"
        '
        'tbClose
        '
        Me.tbClose.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbClose.Image = Global.WRDB.GIS.My.Resources.Resources.Close
        Me.tbClose.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tbClose.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbClose.Name = "tbClose"
        Me.tbClose.Size = New System.Drawing.Size(23, 22)
        Me.tbClose.Tag = "Close File or Table"
        Me.tbClose.Text = "Close"
        Me.tbClose.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.tbClose.ToolTipText = "Select data file/table to close"
        '
        'ToolStripSeparator13
        '
        Me.ToolStripSeparator13.Name = "ToolStripSeparator13"
        Me.ToolStripSeparator13.Size = New System.Drawing.Size(6, 25)
        Me.ToolStripSeparator13.Tag = "Open-Close Separator"
        '
        'tbCopy
        '
        Me.tbCopy.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbCopy.Image = CType(resources.GetObject("tbCopy.Image"), System.Drawing.Image)
        Me.tbCopy.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbCopy.Name = "tbCopy"
        Me.tbCopy.Size = New System.Drawing.Size(23, 22)
        Me.tbCopy.Tag = "Copy to Clipboard"
        Me.tbCopy.Text = "Copy"
        Me.tbCopy.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.tbCopy.ToolTipText = "Copy graph image to clipboard"
        '
        'ToolStripSeparator15
        '
        Me.ToolStripSeparator15.Name = "ToolStripSeparator15"
        Me.ToolStripSeparator15.Size = New System.Drawing.Size(6, 25)
        Me.ToolStripSeparator15.Tag = "Copy Separator"
        '
        'tbLayerAdd
        '
        Me.tbLayerAdd.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbLayerAdd.Image = Global.WRDB.GIS.My.Resources.Resources.AddTable
        Me.tbLayerAdd.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbLayerAdd.Name = "tbLayerAdd"
        Me.tbLayerAdd.Size = New System.Drawing.Size(23, 22)
        Me.tbLayerAdd.Tag = "Add Layer"
        Me.tbLayerAdd.Text = "Add"
        '
        'tbLayerRemove
        '
        Me.tbLayerRemove.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbLayerRemove.Image = Global.WRDB.GIS.My.Resources.Resources.RemoveTable
        Me.tbLayerRemove.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbLayerRemove.Name = "tbLayerRemove"
        Me.tbLayerRemove.Size = New System.Drawing.Size(23, 22)
        Me.tbLayerRemove.Tag = "Remove Layer"
        Me.tbLayerRemove.Text = "Rem"
        '
        'tbRemoveAll
        '
        Me.tbRemoveAll.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbRemoveAll.Image = Global.WRDB.GIS.My.Resources.Resources.DeleteHS
        Me.tbRemoveAll.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tbRemoveAll.Name = "tbRemoveAll"
        Me.tbRemoveAll.Size = New System.Drawing.Size(28, 25)
        Me.tbRemoveAll.Tag = "Remove All Layers"
        Me.tbRemoveAll.Text = "Rm All"
        Me.tbRemoveAll.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.tbRemoveAll.ToolTipText = "Remove all layers from map"
        Me.tbRemoveAll.Visible = False
        '
        'ToolStripSeparator9
        '
        Me.ToolStripSeparator9.Name = "ToolStripSeparator9"
        Me.ToolStripSeparator9.Size = New System.Drawing.Size(6, 25)
        Me.ToolStripSeparator9.Tag = "Layer Separator"
        '
        'tbLayerTop
        '
        Me.tbLayerTop.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbLayerTop.Image = Global.WRDB.GIS.My.Resources.Resources.GoToPreviousMessage
        Me.tbLayerTop.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbLayerTop.Name = "tbLayerTop"
        Me.tbLayerTop.Size = New System.Drawing.Size(23, 22)
        Me.tbLayerTop.Tag = "Move Layer to Top"
        Me.tbLayerTop.Text = "Top"
        '
        'tbLayerUp
        '
        Me.tbLayerUp.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbLayerUp.Image = Global.WRDB.GIS.My.Resources.Resources.filluphs
        Me.tbLayerUp.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbLayerUp.Name = "tbLayerUp"
        Me.tbLayerUp.Size = New System.Drawing.Size(23, 22)
        Me.tbLayerUp.Tag = "Move Layer Up"
        Me.tbLayerUp.Text = "Up"
        '
        'tbLayerDown
        '
        Me.tbLayerDown.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbLayerDown.Image = Global.WRDB.GIS.My.Resources.Resources.filldownhs
        Me.tbLayerDown.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbLayerDown.Name = "tbLayerDown"
        Me.tbLayerDown.Size = New System.Drawing.Size(23, 22)
        Me.tbLayerDown.Tag = "Move Layer Down"
        Me.tbLayerDown.Text = "Down"
        '
        'toolStripSeparator
        '
        Me.toolStripSeparator.Name = "toolStripSeparator"
        Me.toolStripSeparator.Size = New System.Drawing.Size(6, 25)
        Me.toolStripSeparator.Tag = "Move Separator"
        '
        'tbSelect
        '
        Me.tbSelect.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbSelect.Image = Global.WRDB.GIS.My.Resources.Resources.PointerHS
        Me.tbSelect.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tbSelect.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbSelect.Name = "tbSelect"
        Me.tbSelect.Size = New System.Drawing.Size(23, 22)
        Me.tbSelect.Tag = "Select"
        Me.tbSelect.Text = "Sel"
        Me.tbSelect.ToolTipText = "Select"
        '
        'tbZoomWindow
        '
        Me.tbZoomWindow.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbZoomWindow.Image = Global.WRDB.GIS.My.Resources.Resources.ZoomWin
        Me.tbZoomWindow.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tbZoomWindow.ImageTransparentColor = System.Drawing.Color.Silver
        Me.tbZoomWindow.Name = "tbZoomWindow"
        Me.tbZoomWindow.Size = New System.Drawing.Size(23, 22)
        Me.tbZoomWindow.Tag = "Zoom Window"
        Me.tbZoomWindow.Text = "Win"
        '
        'tbZoomIn
        '
        Me.tbZoomIn.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbZoomIn.Image = Global.WRDB.GIS.My.Resources.Resources.ZoomIn
        Me.tbZoomIn.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tbZoomIn.ImageTransparentColor = System.Drawing.Color.Silver
        Me.tbZoomIn.Name = "tbZoomIn"
        Me.tbZoomIn.Size = New System.Drawing.Size(23, 22)
        Me.tbZoomIn.Tag = "Zoom In"
        Me.tbZoomIn.Text = "In"
        '
        'tbZoomOut
        '
        Me.tbZoomOut.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbZoomOut.Image = Global.WRDB.GIS.My.Resources.Resources.ZoomOut
        Me.tbZoomOut.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tbZoomOut.ImageTransparentColor = System.Drawing.Color.Silver
        Me.tbZoomOut.Name = "tbZoomOut"
        Me.tbZoomOut.Size = New System.Drawing.Size(23, 22)
        Me.tbZoomOut.Tag = "Zoom Out"
        Me.tbZoomOut.Text = "Out"
        '
        'tbZoomPrevious
        '
        Me.tbZoomPrevious.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbZoomPrevious.Image = Global.WRDB.GIS.My.Resources.Resources.ZoomPrev
        Me.tbZoomPrevious.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tbZoomPrevious.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbZoomPrevious.Name = "tbZoomPrevious"
        Me.tbZoomPrevious.Size = New System.Drawing.Size(23, 22)
        Me.tbZoomPrevious.Tag = "Zoom Previous"
        Me.tbZoomPrevious.Text = "Prev"
        '
        'tbZoomExtents
        '
        Me.tbZoomExtents.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbZoomExtents.Image = Global.WRDB.GIS.My.Resources.Resources.ZoomExtents
        Me.tbZoomExtents.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tbZoomExtents.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbZoomExtents.Name = "tbZoomExtents"
        Me.tbZoomExtents.Size = New System.Drawing.Size(23, 22)
        Me.tbZoomExtents.Tag = "Zoom Extents"
        Me.tbZoomExtents.Text = "All"
        '
        'tbPan
        '
        Me.tbPan.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbPan.Image = Global.WRDB.GIS.My.Resources.Resources.ZoomPan
        Me.tbPan.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tbPan.ImageTransparentColor = System.Drawing.Color.Silver
        Me.tbPan.Name = "tbPan"
        Me.tbPan.Size = New System.Drawing.Size(23, 22)
        Me.tbPan.Tag = "Pan"
        Me.tbPan.Text = "Pan"
        '
        'ToolStripSeparator8
        '
        Me.ToolStripSeparator8.Name = "ToolStripSeparator8"
        Me.ToolStripSeparator8.Size = New System.Drawing.Size(6, 25)
        Me.ToolStripSeparator8.Tag = "Zoom Separator"
        '
        'tbLabels
        '
        Me.tbLabels.CheckOnClick = True
        Me.tbLabels.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbLabels.Image = Global.WRDB.GIS.My.Resources.Resources.HighlightHS
        Me.tbLabels.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tbLabels.Name = "tbLabels"
        Me.tbLabels.Size = New System.Drawing.Size(23, 22)
        Me.tbLabels.Tag = "Data Labels"
        Me.tbLabels.Text = "Label"
        Me.tbLabels.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.tbLabels.ToolTipText = "When checked, data labels are added below the points"
        '
        'tbAttrTable
        '
        Me.tbAttrTable.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbAttrTable.Image = Global.WRDB.GIS.My.Resources.Resources.DataGrid
        Me.tbAttrTable.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tbAttrTable.ImageTransparentColor = System.Drawing.Color.Fuchsia
        Me.tbAttrTable.Name = "tbAttrTable"
        Me.tbAttrTable.Size = New System.Drawing.Size(23, 22)
        Me.tbAttrTable.Tag = "Show Layer Attribute Table"
        Me.tbAttrTable.Text = "Attr"
        Me.tbAttrTable.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.tbAttrTable.ToolTipText = "Display the contents of the layer attribute table for the layer that is currently" & _
            " assigned to the open data file/table"
        '
        'tbDataTable
        '
        Me.tbDataTable.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbDataTable.Image = Global.WRDB.GIS.My.Resources.Resources.TableHS
        Me.tbDataTable.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tbDataTable.Name = "tbDataTable"
        Me.tbDataTable.Size = New System.Drawing.Size(23, 22)
        Me.tbDataTable.Tag = "Show Data Table"
        Me.tbDataTable.Text = "Data"
        Me.tbDataTable.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.tbDataTable.ToolTipText = "Display the contents of the currently open data file/table"
        Me.tbDataTable.Visible = False
        '
        'tbLegend
        '
        Me.tbLegend.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbLegend.Image = Global.WRDB.GIS.My.Resources.Resources.Legend
        Me.tbLegend.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tbLegend.ImageTransparentColor = System.Drawing.Color.Fuchsia
        Me.tbLegend.Name = "tbLegend"
        Me.tbLegend.Size = New System.Drawing.Size(23, 22)
        Me.tbLegend.Tag = "Show Legend"
        Me.tbLegend.Text = "Lgnd"
        Me.tbLegend.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.tbLegend.Visible = False
        '
        'cboDisplay
        '
        Me.cboDisplay.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboDisplay.FlatStyle = System.Windows.Forms.FlatStyle.Standard
        Me.cboDisplay.Name = "cboDisplay"
        Me.cboDisplay.Size = New System.Drawing.Size(120, 25)
        Me.cboDisplay.Tag = "Display List"
        Me.cboDisplay.ToolTipText = "Select the type of data to display"
        '
        'cboAggregate
        '
        Me.cboAggregate.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboAggregate.FlatStyle = System.Windows.Forms.FlatStyle.Standard
        Me.cboAggregate.Items.AddRange(New Object() {"Period of Record", "None", "Month", "Growing Season", "Annual"})
        Me.cboAggregate.Name = "cboAggregate"
        Me.cboAggregate.Size = New System.Drawing.Size(120, 25)
        Me.cboAggregate.Tag = "Aggregation List"
        Me.cboAggregate.ToolTipText = "Select the type of data aggregation you want"
        '
        'cboPCode
        '
        Me.cboPCode.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboPCode.FlatStyle = System.Windows.Forms.FlatStyle.Standard
        Me.cboPCode.MaxDropDownItems = 20
        Me.cboPCode.Name = "cboPCode"
        Me.cboPCode.Size = New System.Drawing.Size(120, 25)
        Me.cboPCode.Tag = "PCode List"
        Me.cboPCode.ToolTipText = "Select the PCode or station type to display"
        '
        'ToolStripSeparator14
        '
        Me.ToolStripSeparator14.Name = "ToolStripSeparator14"
        Me.ToolStripSeparator14.Size = New System.Drawing.Size(6, 25)
        Me.ToolStripSeparator14.Tag = "List Separator"
        '
        'lblLocation
        '
        Me.lblLocation.Name = "lblLocation"
        Me.lblLocation.Size = New System.Drawing.Size(45, 22)
        Me.lblLocation.Tag = "Label Location"
        Me.lblLocation.Text = "Locate:"
        '
        'txtLocation
        '
        Me.txtLocation.AcceptsReturn = True
        Me.txtLocation.Name = "txtLocation"
        Me.txtLocation.Size = New System.Drawing.Size(100, 25)
        Me.txtLocation.Tag = "Location Text"
        Me.txtLocation.ToolTipText = "Enter the station ID; the map will" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "be recentered on that point"
        '
        'btnLocation
        '
        Me.btnLocation.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnLocation.Image = Global.WRDB.GIS.My.Resources.Resources.NavForward
        Me.btnLocation.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnLocation.Name = "btnLocation"
        Me.btnLocation.Size = New System.Drawing.Size(23, 22)
        Me.btnLocation.Tag = "Location Button"
        Me.btnLocation.ToolTipText = "Click this button to find the " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "station ID entered to the left"
        '
        'sepLocation
        '
        Me.sepLocation.Name = "sepLocation"
        Me.sepLocation.Size = New System.Drawing.Size(6, 25)
        Me.sepLocation.Tag = "Location Separator"
        '
        'btnWhatsThis
        '
        Me.btnWhatsThis.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnWhatsThis.Image = Global.WRDB.GIS.My.Resources.Resources.QuickInfo
        Me.btnWhatsThis.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnWhatsThis.Name = "btnWhatsThis"
        Me.btnWhatsThis.Size = New System.Drawing.Size(23, 22)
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
        Me.btnHelp.Size = New System.Drawing.Size(23, 22)
        Me.btnHelp.Tag = "Help"
        Me.btnHelp.Text = "Help"
        '
        'StatusStripGIS
        '
        Me.StatusStripGIS.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.StatusLabel, Me.ProgressBar})
        Me.StatusStripGIS.Location = New System.Drawing.Point(0, 407)
        Me.StatusStripGIS.Name = "StatusStripGIS"
        Me.StatusStripGIS.Size = New System.Drawing.Size(762, 22)
        Me.StatusStripGIS.TabIndex = 6
        Me.StatusStripGIS.Text = "StatusStripGIS"
        '
        'StatusLabel
        '
        Me.StatusLabel.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.StatusLabel.Name = "StatusLabel"
        Me.StatusLabel.Size = New System.Drawing.Size(747, 17)
        Me.StatusLabel.Spring = True
        Me.StatusLabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ProgressBar
        '
        Me.ProgressBar.Name = "ProgressBar"
        Me.ProgressBar.Size = New System.Drawing.Size(100, 16)
        Me.ProgressBar.Visible = False
        '
        'btnSelect
        '
        Me.btnSelect.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSelect.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.HelpProvider1.SetHelpString(Me.btnSelect, resources.GetString("btnSelect.HelpString"))
        Me.btnSelect.Location = New System.Drawing.Point(622, 0)
        Me.btnSelect.Name = "btnSelect"
        Me.HelpProvider1.SetShowHelp(Me.btnSelect, True)
        Me.btnSelect.Size = New System.Drawing.Size(139, 23)
        Me.btnSelect.TabIndex = 1
        Me.btnSelect.Text = "&Return Selected Stations"
        Me.btnSelect.UseVisualStyleBackColor = True
        Me.btnSelect.Visible = False
        '
        'tbAnim
        '
        Me.tbAnim.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.tbAnim.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.HelpProvider1.SetHelpString(Me.tbAnim, "Use the trackbar to control the date-time displayed on the map; use the VCR butto" & _
                "ns to move the the first/last date, single step through time, and start/stop the" & _
                " animation")
        Me.tbAnim.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tbAnimClose, Me.tbAnimSpeed, Me.tbAnimEnd, Me.tbAnimNext, Me.tbAnimPlay, Me.tbAnimPause, Me.tbAnimPrev, Me.tbAnimBeg})
        Me.tbAnim.Location = New System.Drawing.Point(0, 382)
        Me.tbAnim.Name = "tbAnim"
        Me.HelpProvider1.SetShowHelp(Me.tbAnim, True)
        Me.tbAnim.Size = New System.Drawing.Size(762, 25)
        Me.tbAnim.TabIndex = 4
        Me.tbAnim.Text = "ToolStrip2"
        '
        'tbAnimClose
        '
        Me.tbAnimClose.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.tbAnimClose.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbAnimClose.Image = Global.WRDB.GIS.My.Resources.Resources.DeleteHS
        Me.tbAnimClose.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tbAnimClose.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbAnimClose.Name = "tbAnimClose"
        Me.tbAnimClose.Size = New System.Drawing.Size(23, 22)
        Me.tbAnimClose.Text = "ToolStripButton1"
        Me.tbAnimClose.ToolTipText = "Hide this animation toolbar"
        '
        'tbAnimSpeed
        '
        Me.tbAnimSpeed.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.tbAnimSpeed.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbAnimSpeed.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SlowestToolStripMenuItem, Me.SlowToolStripMenuItem, Me.MediumToolStripMenuItem, Me.FastToolStripMenuItem, Me.FastestToolStripMenuItem})
        Me.tbAnimSpeed.Image = Global.WRDB.GIS.My.Resources.Resources.Hourglass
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
        Me.SlowestToolStripMenuItem.Size = New System.Drawing.Size(119, 22)
        Me.SlowestToolStripMenuItem.Text = "Slowest"
        '
        'SlowToolStripMenuItem
        '
        Me.SlowToolStripMenuItem.Name = "SlowToolStripMenuItem"
        Me.SlowToolStripMenuItem.Size = New System.Drawing.Size(119, 22)
        Me.SlowToolStripMenuItem.Text = "Slow"
        '
        'MediumToolStripMenuItem
        '
        Me.MediumToolStripMenuItem.Name = "MediumToolStripMenuItem"
        Me.MediumToolStripMenuItem.Size = New System.Drawing.Size(119, 22)
        Me.MediumToolStripMenuItem.Text = "Medium"
        '
        'FastToolStripMenuItem
        '
        Me.FastToolStripMenuItem.Name = "FastToolStripMenuItem"
        Me.FastToolStripMenuItem.Size = New System.Drawing.Size(119, 22)
        Me.FastToolStripMenuItem.Text = "Fast"
        '
        'FastestToolStripMenuItem
        '
        Me.FastestToolStripMenuItem.Name = "FastestToolStripMenuItem"
        Me.FastestToolStripMenuItem.Size = New System.Drawing.Size(119, 22)
        Me.FastestToolStripMenuItem.Text = "Fastest"
        '
        'tbAnimEnd
        '
        Me.tbAnimEnd.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.tbAnimEnd.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbAnimEnd.Image = Global.WRDB.GIS.My.Resources.Resources.DataContainer_MoveLastHS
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
        Me.tbAnimNext.Image = Global.WRDB.GIS.My.Resources.Resources.DataContainer_MoveNextHS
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
        Me.tbAnimPlay.Image = Global.WRDB.GIS.My.Resources.Resources.PlayHS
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
        Me.tbAnimPause.Image = Global.WRDB.GIS.My.Resources.Resources.PauseHS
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
        Me.tbAnimPrev.Image = Global.WRDB.GIS.My.Resources.Resources.DataContainer_MovePreviousHS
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
        Me.tbAnimBeg.Image = Global.WRDB.GIS.My.Resources.Resources.DataContainer_MoveFirstHS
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
        Me.trkAnim.BackColor = System.Drawing.SystemColors.Window
        Me.HelpProvider1.SetHelpString(Me.trkAnim, "This trackbar controls the current date-time being displayed on the map when data" & _
                " are aggregated")
        Me.trkAnim.Location = New System.Drawing.Point(12, 386)
        Me.trkAnim.Name = "trkAnim"
        Me.HelpProvider1.SetShowHelp(Me.trkAnim, True)
        Me.trkAnim.Size = New System.Drawing.Size(552, 18)
        Me.trkAnim.TabIndex = 5
        '
        'lstLayers
        '
        Me.lstLayers.AllowDrop = True
        Me.lstLayers.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lstLayers.ContextMenuStrip = Me.ContextMenuLayer
        Me.lstLayers.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lstLayers.FormattingEnabled = True
        Me.HelpProvider1.SetHelpString(Me.lstLayers, "This is a list of GIS layers that have been loaded; click the check box to toggle " & _
                "that layer's visibility; move layers up and down in the list to set the order of" & _
                " display")
        Me.lstLayers.IntegralHeight = False
        Me.lstLayers.Location = New System.Drawing.Point(0, 0)
        Me.lstLayers.Name = "lstLayers"
        Me.HelpProvider1.SetShowHelp(Me.lstLayers, True)
        Me.lstLayers.Size = New System.Drawing.Size(117, 57)
        Me.lstLayers.TabIndex = 0
        '
        'pgLayers
        '
        Me.pgLayers.Dock = System.Windows.Forms.DockStyle.Fill
        Me.HelpProvider1.SetHelpString(Me.pgLayers, "These are the properties associated with each layer")
        Me.pgLayers.HelpVisible = False
        Me.pgLayers.Location = New System.Drawing.Point(0, 0)
        Me.pgLayers.Name = "pgLayers"
        Me.pgLayers.PropertySort = System.Windows.Forms.PropertySort.Categorized
        Me.HelpProvider1.SetShowHelp(Me.pgLayers, True)
        Me.pgLayers.Size = New System.Drawing.Size(117, 124)
        Me.pgLayers.TabIndex = 0
        Me.pgLayers.ToolbarVisible = False
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.Controls.Add(Me.splitMain, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.picLegend, 1, 0)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 49)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(762, 333)
        Me.TableLayoutPanel1.TabIndex = 3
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
        Me.splitMain.Size = New System.Drawing.Size(683, 327)
        Me.splitMain.SplitterDistance = 121
        Me.splitMain.SplitterWidth = 8
        Me.splitMain.TabIndex = 0
        Me.splitMain.TabStop = False
        Me.splitMain.UseAnimations = False
        Me.splitMain.VisualStyle = Global.WRDB.Controls.VisualStyles.Default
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
        Me.splitInfo.Panel1.Controls.Add(Me.splitLayers)
        '
        'splitInfo.Panel2
        '
        Me.splitInfo.Panel2.Controls.Add(Me.txtInfo)
        Me.splitInfo.Size = New System.Drawing.Size(121, 327)
        Me.splitInfo.SplitterDistance = 193
        Me.splitInfo.TabIndex = 0
        Me.splitInfo.TabStop = False
        '
        'splitLayers
        '
        Me.splitLayers.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.splitLayers.Dock = System.Windows.Forms.DockStyle.Fill
        Me.splitLayers.Location = New System.Drawing.Point(0, 0)
        Me.splitLayers.Name = "splitLayers"
        Me.splitLayers.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'splitLayers.Panel1
        '
        Me.splitLayers.Panel1.Controls.Add(Me.lstLayers)
        '
        'splitLayers.Panel2
        '
        Me.splitLayers.Panel2.Controls.Add(Me.pgLayers)
        Me.splitLayers.Size = New System.Drawing.Size(121, 193)
        Me.splitLayers.SplitterDistance = 61
        Me.splitLayers.TabIndex = 0
        Me.splitLayers.TabStop = False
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
        Me.txtInfo.Size = New System.Drawing.Size(117, 126)
        Me.txtInfo.TabIndex = 0
        Me.txtInfo.WordWrap = False
        '
        'picLegend
        '
        Me.picLegend.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.picLegend.Location = New System.Drawing.Point(692, 3)
        Me.picLegend.Name = "picLegend"
        Me.picLegend.Size = New System.Drawing.Size(67, 327)
        Me.picLegend.TabIndex = 1
        Me.picLegend.Visible = False
        '
        'MenuMain
        '
        Me.MenuMain.ClickThrough = True
        Me.MenuMain.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuFile, Me.mnuEdit, Me.mnuLayers, Me.mnuView, Me.mnuData, Me.mnuTools, Me.mnuHelp})
        Me.MenuMain.Location = New System.Drawing.Point(0, 0)
        Me.MenuMain.Name = "MenuMain"
        Me.MenuMain.Size = New System.Drawing.Size(762, 24)
        Me.MenuMain.TabIndex = 0
        Me.MenuMain.Text = "MenuMain"
        '
        'mnuFile
        '
        Me.mnuFile.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuFileNew, Me.mnuFileOpenGroup, Me.mnuFileAddGroup, Me.mnuFileSaveGroup, Me.mnuFileSaveGroupAs, Me.mnuFileOpenLast, Me.mnuFileSepData, Me.mnuFileOpen, Me.mnuFileOpenTable, Me.mnuFileClose, Me.mnuFileSepAnim, Me.mnuFileExport, Me.mnuFileMovie, Me.ToolStripSeparator11, Me.mnuFileRecent, Me.mnuClose})
        Me.mnuFile.Name = "mnuFile"
        Me.mnuFile.Size = New System.Drawing.Size(37, 20)
        Me.mnuFile.Text = "&File"
        '
        'mnuFileNew
        '
        Me.mnuFileNew.Image = Global.WRDB.GIS.My.Resources.Resources.NewReportHS
        Me.mnuFileNew.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnuFileNew.Name = "mnuFileNew"
        Me.mnuFileNew.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.N), System.Windows.Forms.Keys)
        Me.mnuFileNew.Size = New System.Drawing.Size(212, 22)
        Me.mnuFileNew.Text = "&New GIS"
        Me.mnuFileNew.ToolTipText = "Close all layers"
        '
        'mnuFileOpenGroup
        '
        Me.mnuFileOpenGroup.Image = Global.WRDB.GIS.My.Resources.Resources.Book_openHS
        Me.mnuFileOpenGroup.Name = "mnuFileOpenGroup"
        Me.mnuFileOpenGroup.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.O), System.Windows.Forms.Keys)
        Me.mnuFileOpenGroup.Size = New System.Drawing.Size(212, 22)
        Me.mnuFileOpenGroup.Text = "&Open GIS File..."
        Me.mnuFileOpenGroup.ToolTipText = "Open GIS file that describes the layers and data files/tables that were previousl" & _
            "y saved"
        '
        'mnuFileAddGroup
        '
        Me.mnuFileAddGroup.Image = Global.WRDB.GIS.My.Resources.Resources.Book_StackOfReportsHS
        Me.mnuFileAddGroup.Name = "mnuFileAddGroup"
        Me.mnuFileAddGroup.Size = New System.Drawing.Size(212, 22)
        Me.mnuFileAddGroup.Text = "&Append GIS File..."
        Me.mnuFileAddGroup.ToolTipText = "Append GIS file which describes the layers and data files/tables that were previo" & _
            "usly saved to the current map"
        '
        'mnuFileSaveGroup
        '
        Me.mnuFileSaveGroup.Image = CType(resources.GetObject("mnuFileSaveGroup.Image"), System.Drawing.Image)
        Me.mnuFileSaveGroup.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.mnuFileSaveGroup.Name = "mnuFileSaveGroup"
        Me.mnuFileSaveGroup.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.S), System.Windows.Forms.Keys)
        Me.mnuFileSaveGroup.Size = New System.Drawing.Size(212, 22)
        Me.mnuFileSaveGroup.Text = "&Save GIS File..."
        Me.mnuFileSaveGroup.ToolTipText = "Save active layers and data files/tables to the previously named GIS file"
        '
        'mnuFileSaveGroupAs
        '
        Me.mnuFileSaveGroupAs.Image = Global.WRDB.GIS.My.Resources.Resources.SaveAllHS
        Me.mnuFileSaveGroupAs.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.mnuFileSaveGroupAs.Name = "mnuFileSaveGroupAs"
        Me.mnuFileSaveGroupAs.Size = New System.Drawing.Size(212, 22)
        Me.mnuFileSaveGroupAs.Text = "Save GIS &As..."
        Me.mnuFileSaveGroupAs.ToolTipText = "Save active layers and data files/tables to a new GIS file"
        '
        'mnuFileOpenLast
        '
        Me.mnuFileOpenLast.Image = Global.WRDB.GIS.My.Resources.Resources.PreviousPageHS
        Me.mnuFileOpenLast.Name = "mnuFileOpenLast"
        Me.mnuFileOpenLast.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.L), System.Windows.Forms.Keys)
        Me.mnuFileOpenLast.Size = New System.Drawing.Size(212, 22)
        Me.mnuFileOpenLast.Text = "Open &Last GIS"
        Me.mnuFileOpenLast.ToolTipText = "Open the group of layers and files" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "active when you last exited program"
        '
        'mnuFileSepData
        '
        Me.mnuFileSepData.Name = "mnuFileSepData"
        Me.mnuFileSepData.Size = New System.Drawing.Size(209, 6)
        '
        'mnuFileOpen
        '
        Me.mnuFileOpen.Image = Global.WRDB.GIS.My.Resources.Resources.Open2
        Me.mnuFileOpen.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.mnuFileOpen.Name = "mnuFileOpen"
        Me.mnuFileOpen.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.F), System.Windows.Forms.Keys)
        Me.mnuFileOpen.Size = New System.Drawing.Size(212, 22)
        Me.mnuFileOpen.Text = "Open Data &File..."
        Me.mnuFileOpen.ToolTipText = "Open an existing data file (.bmd,.db, .dbf,.txt,.csv) that contains data to be di" & _
            "splayed"
        '
        'mnuFileOpenTable
        '
        Me.mnuFileOpenTable.Image = Global.WRDB.GIS.My.Resources.Resources.OpenTable
        Me.mnuFileOpenTable.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.mnuFileOpenTable.Name = "mnuFileOpenTable"
        Me.mnuFileOpenTable.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.T), System.Windows.Forms.Keys)
        Me.mnuFileOpenTable.Size = New System.Drawing.Size(212, 22)
        Me.mnuFileOpenTable.Text = "Open Data &Table..."
        Me.mnuFileOpenTable.ToolTipText = "Open an existing WRDB or other table or data file (.mdb,.xls,.fdb,.sdb,.sdf) usin" & _
            "g advanced form"
        Me.mnuFileOpenTable.Visible = False
        '
        'mnuFileClose
        '
        Me.mnuFileClose.Image = Global.WRDB.GIS.My.Resources.Resources.Close
        Me.mnuFileClose.ImageTransparentColor = System.Drawing.Color.Fuchsia
        Me.mnuFileClose.Name = "mnuFileClose"
        Me.mnuFileClose.Size = New System.Drawing.Size(212, 22)
        Me.mnuFileClose.Text = "&Close Data Table"
        Me.mnuFileClose.ToolTipText = "Close the open data file/table and disconnect it from its layer"
        '
        'mnuFileSepAnim
        '
        Me.mnuFileSepAnim.Name = "mnuFileSepAnim"
        Me.mnuFileSepAnim.Size = New System.Drawing.Size(209, 6)
        '
        'mnuFileExport
        '
        Me.mnuFileExport.Image = Global.WRDB.GIS.My.Resources.Resources.TableHS
        Me.mnuFileExport.Name = "mnuFileExport"
        Me.mnuFileExport.Size = New System.Drawing.Size(212, 22)
        Me.mnuFileExport.Text = "&Export Data..."
        Me.mnuFileExport.ToolTipText = "Export data for currently selected display, aggregation," & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "and PCode at this animation timestep so that it may be" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "'jo" & _
            "ined' to a shape file and displayed using another " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "GIS application"
        '
        'mnuFileMovie
        '
        Me.mnuFileMovie.Image = Global.WRDB.GIS.My.Resources.Resources.RecolorPictureHS
        Me.mnuFileMovie.Name = "mnuFileMovie"
        Me.mnuFileMovie.Size = New System.Drawing.Size(212, 22)
        Me.mnuFileMovie.Text = "Save &Movie..."
        Me.mnuFileMovie.ToolTipText = "Save as an AVI animation that can be played on any computer;" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "the time step will automatically step throug" & _
            "h each aggregation" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "period and snapshots will be compiled to form the movie."
        '
        'ToolStripSeparator11
        '
        Me.ToolStripSeparator11.Name = "ToolStripSeparator11"
        Me.ToolStripSeparator11.Size = New System.Drawing.Size(209, 6)
        '
        'mnuFileRecent
        '
        Me.mnuFileRecent.Image = Global.WRDB.GIS.My.Resources.Resources.PushpinHS
        Me.mnuFileRecent.Name = "mnuFileRecent"
        Me.mnuFileRecent.Size = New System.Drawing.Size(212, 22)
        Me.mnuFileRecent.Text = "&Recent Files"
        Me.mnuFileRecent.ToolTipText = "Display recently used tables and files"
        '
        'mnuClose
        '
        Me.mnuClose.Image = Global.WRDB.GIS.My.Resources.Resources.StopHS
        Me.mnuClose.Name = "mnuClose"
        Me.mnuClose.Size = New System.Drawing.Size(212, 22)
        Me.mnuClose.Text = "E&xit WRDB GIS Viewer"
        Me.mnuClose.ToolTipText = "Close form"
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
        Me.CutToolStripMenuItem.Image = CType(resources.GetObject("CutToolStripMenuItem.Image"), System.Drawing.Image)
        Me.CutToolStripMenuItem.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.CutToolStripMenuItem.Name = "CutToolStripMenuItem"
        Me.CutToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.X), System.Windows.Forms.Keys)
        Me.CutToolStripMenuItem.Size = New System.Drawing.Size(144, 22)
        Me.CutToolStripMenuItem.Text = "Cu&t"
        '
        'CopyToolStripMenuItem
        '
        Me.CopyToolStripMenuItem.Image = CType(resources.GetObject("CopyToolStripMenuItem.Image"), System.Drawing.Image)
        Me.CopyToolStripMenuItem.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.CopyToolStripMenuItem.Name = "CopyToolStripMenuItem"
        Me.CopyToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.C), System.Windows.Forms.Keys)
        Me.CopyToolStripMenuItem.Size = New System.Drawing.Size(144, 22)
        Me.CopyToolStripMenuItem.Text = "&Copy"
        '
        'PasteToolStripMenuItem
        '
        Me.PasteToolStripMenuItem.Image = CType(resources.GetObject("PasteToolStripMenuItem.Image"), System.Drawing.Image)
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
        'mnuLayers
        '
        Me.mnuLayers.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuLayerAdd, Me.mnuLayerRemove, Me.mnuLayerRemoveAll, Me.ToolStripSeparator20, Me.mnuLayerShowAll, Me.mnuLayerHideAll, Me.toolStripSeparator2, Me.mnuLayerTop, Me.mnuLayerUp, Me.mnuLayerDown})
        Me.mnuLayers.Name = "mnuLayers"
        Me.mnuLayers.Size = New System.Drawing.Size(52, 20)
        Me.mnuLayers.Text = "&Layers"
        '
        'mnuLayerAdd
        '
        Me.mnuLayerAdd.Image = Global.WRDB.GIS.My.Resources.Resources.AddTable
        Me.mnuLayerAdd.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.mnuLayerAdd.Name = "mnuLayerAdd"
        Me.mnuLayerAdd.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.A), System.Windows.Forms.Keys)
        Me.mnuLayerAdd.Size = New System.Drawing.Size(214, 22)
        Me.mnuLayerAdd.Text = "&Add Layer"
        Me.mnuLayerAdd.ToolTipText = "Open shape file and add as layer to map"
        '
        'mnuLayerRemove
        '
        Me.mnuLayerRemove.Image = Global.WRDB.GIS.My.Resources.Resources.RemoveTable
        Me.mnuLayerRemove.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.mnuLayerRemove.Name = "mnuLayerRemove"
        Me.mnuLayerRemove.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.R), System.Windows.Forms.Keys)
        Me.mnuLayerRemove.Size = New System.Drawing.Size(214, 22)
        Me.mnuLayerRemove.Text = "&Remove Layer"
        Me.mnuLayerRemove.ToolTipText = "Remove selected layer from map"
        '
        'mnuLayerRemoveAll
        '
        Me.mnuLayerRemoveAll.Image = Global.WRDB.GIS.My.Resources.Resources.DeleteHS
        Me.mnuLayerRemoveAll.Name = "mnuLayerRemoveAll"
        Me.mnuLayerRemoveAll.Size = New System.Drawing.Size(214, 22)
        Me.mnuLayerRemoveAll.Text = "R&emove All"
        Me.mnuLayerRemoveAll.ToolTipText = "Remove all layers from map"
        '
        'ToolStripSeparator20
        '
        Me.ToolStripSeparator20.Name = "ToolStripSeparator20"
        Me.ToolStripSeparator20.Size = New System.Drawing.Size(211, 6)
        '
        'mnuLayerShowAll
        '
        Me.mnuLayerShowAll.Image = Global.WRDB.GIS.My.Resources.Resources.CheckBoxHS
        Me.mnuLayerShowAll.Name = "mnuLayerShowAll"
        Me.mnuLayerShowAll.Size = New System.Drawing.Size(214, 22)
        Me.mnuLayerShowAll.Text = "&Show All"
        Me.mnuLayerShowAll.ToolTipText = "Turn on visibility for all layers"
        '
        'mnuLayerHideAll
        '
        Me.mnuLayerHideAll.Image = Global.WRDB.GIS.My.Resources.Resources.CheckBoxHS2
        Me.mnuLayerHideAll.Name = "mnuLayerHideAll"
        Me.mnuLayerHideAll.Size = New System.Drawing.Size(214, 22)
        Me.mnuLayerHideAll.Text = "&Hide All"
        Me.mnuLayerHideAll.ToolTipText = "Turn off visibility for all layers"
        '
        'toolStripSeparator2
        '
        Me.toolStripSeparator2.Name = "toolStripSeparator2"
        Me.toolStripSeparator2.Size = New System.Drawing.Size(211, 6)
        '
        'mnuLayerTop
        '
        Me.mnuLayerTop.Image = Global.WRDB.GIS.My.Resources.Resources.GoToPreviousMessage
        Me.mnuLayerTop.Name = "mnuLayerTop"
        Me.mnuLayerTop.ShortcutKeys = CType(((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Alt) _
            Or System.Windows.Forms.Keys.Up), System.Windows.Forms.Keys)
        Me.mnuLayerTop.Size = New System.Drawing.Size(214, 22)
        Me.mnuLayerTop.Text = "Move to &Top"
        Me.mnuLayerTop.ToolTipText = "Move selected layer to top of list"
        '
        'mnuLayerUp
        '
        Me.mnuLayerUp.Image = Global.WRDB.GIS.My.Resources.Resources.filluphs
        Me.mnuLayerUp.Name = "mnuLayerUp"
        Me.mnuLayerUp.ShortcutKeys = CType((System.Windows.Forms.Keys.Alt Or System.Windows.Forms.Keys.Up), System.Windows.Forms.Keys)
        Me.mnuLayerUp.Size = New System.Drawing.Size(214, 22)
        Me.mnuLayerUp.Text = "Move &Up"
        Me.mnuLayerUp.ToolTipText = "Move selected layer one position up in list"
        '
        'mnuLayerDown
        '
        Me.mnuLayerDown.Image = Global.WRDB.GIS.My.Resources.Resources.filldownhs
        Me.mnuLayerDown.Name = "mnuLayerDown"
        Me.mnuLayerDown.ShortcutKeys = CType((System.Windows.Forms.Keys.Alt Or System.Windows.Forms.Keys.Down), System.Windows.Forms.Keys)
        Me.mnuLayerDown.Size = New System.Drawing.Size(214, 22)
        Me.mnuLayerDown.Text = "Move &Down"
        Me.mnuLayerDown.ToolTipText = "Move selected layer one position down in list"
        '
        'mnuView
        '
        Me.mnuView.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuSelect, Me.ToolStripSeparator7, Me.mnuZoomWindow, Me.mnuZoomIn, Me.mnuZoomOut, Me.mnuZoomPrevious, Me.mnuZoomExtents, Me.ToolStripMenuItem2, Me.mnuPan, Me.ToolStripMenuItem3, Me.mnuLocate, Me.ToolStripSeparator5, Me.mnuViewLabels, Me.mnuViewSepAnimate, Me.mnuViewAnimate, Me.mnuViewAnimateSpeed, Me.ToolStripSeparator16, Me.mnuViewAttributes, Me.mnuViewData, Me.mnuViewLegend, Me.ToolStripSeparator18, Me.mnuCopyToClipboard})
        Me.mnuView.Name = "mnuView"
        Me.mnuView.Size = New System.Drawing.Size(44, 20)
        Me.mnuView.Text = "&View"
        '
        'mnuSelect
        '
        Me.mnuSelect.Image = Global.WRDB.GIS.My.Resources.Resources.PointerHS
        Me.mnuSelect.Name = "mnuSelect"
        Me.mnuSelect.Size = New System.Drawing.Size(213, 22)
        Me.mnuSelect.Text = "&Select Objects"
        Me.mnuSelect.ToolTipText = "Enter selection mode where you can display information about objects you select"
        '
        'ToolStripSeparator7
        '
        Me.ToolStripSeparator7.Name = "ToolStripSeparator7"
        Me.ToolStripSeparator7.Size = New System.Drawing.Size(210, 6)
        '
        'mnuZoomWindow
        '
        Me.mnuZoomWindow.Image = Global.WRDB.GIS.My.Resources.Resources.ZoomWin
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
        Me.mnuZoomIn.Image = Global.WRDB.GIS.My.Resources.Resources.ZoomIn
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
        Me.mnuZoomOut.Image = Global.WRDB.GIS.My.Resources.Resources.ZoomOut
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
        Me.mnuZoomPrevious.Image = Global.WRDB.GIS.My.Resources.Resources.ZoomPrev
        Me.mnuZoomPrevious.ImageTransparentColor = System.Drawing.Color.Fuchsia
        Me.mnuZoomPrevious.Name = "mnuZoomPrevious"
        Me.mnuZoomPrevious.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.P), System.Windows.Forms.Keys)
        Me.mnuZoomPrevious.Size = New System.Drawing.Size(213, 22)
        Me.mnuZoomPrevious.Text = "Zoom &Previous"
        Me.mnuZoomPrevious.ToolTipText = "Zoom to previous position"
        '
        'mnuZoomExtents
        '
        Me.mnuZoomExtents.Image = Global.WRDB.GIS.My.Resources.Resources.ZoomExtents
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
        Me.mnuPan.Image = Global.WRDB.GIS.My.Resources.Resources.ZoomPan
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
        Me.mnuLocate.Image = Global.WRDB.GIS.My.Resources.Resources.FindHS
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
        Me.mnuViewLabels.Image = Global.WRDB.GIS.My.Resources.Resources.HighlightHS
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
        Me.mnuViewAnimate.Image = CType(resources.GetObject("mnuViewAnimate.Image"), System.Drawing.Image)
        Me.mnuViewAnimate.Name = "mnuViewAnimate"
        Me.mnuViewAnimate.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.D), System.Windows.Forms.Keys)
        Me.mnuViewAnimate.Size = New System.Drawing.Size(213, 22)
        Me.mnuViewAnimate.Text = "&Animate"
        Me.mnuViewAnimate.ToolTipText = "Show toolbar to automatically increment time and animate profile graph"
        '
        'mnuViewAnimateSpeed
        '
        Me.mnuViewAnimateSpeed.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuAnimateSlowest, Me.mnuAnimateSlow, Me.mnuAnimateMedium, Me.mnuAnimateFast, Me.mnuAnimateFastest})
        Me.mnuViewAnimateSpeed.Image = CType(resources.GetObject("mnuViewAnimateSpeed.Image"), System.Drawing.Image)
        Me.mnuViewAnimateSpeed.ImageTransparentColor = System.Drawing.Color.Fuchsia
        Me.mnuViewAnimateSpeed.Name = "mnuViewAnimateSpeed"
        Me.mnuViewAnimateSpeed.Size = New System.Drawing.Size(213, 22)
        Me.mnuViewAnimateSpeed.Text = "Animation Sp&eed"
        Me.mnuViewAnimateSpeed.ToolTipText = "Set animation speed"
        '
        'mnuAnimateSlowest
        '
        Me.mnuAnimateSlowest.Name = "mnuAnimateSlowest"
        Me.mnuAnimateSlowest.Size = New System.Drawing.Size(119, 22)
        Me.mnuAnimateSlowest.Text = "&Slowest"
        Me.mnuAnimateSlowest.ToolTipText = "Set animation speed to slowest"
        '
        'mnuAnimateSlow
        '
        Me.mnuAnimateSlow.Name = "mnuAnimateSlow"
        Me.mnuAnimateSlow.Size = New System.Drawing.Size(119, 22)
        Me.mnuAnimateSlow.Text = "S&low"
        Me.mnuAnimateSlow.ToolTipText = "Set animation speed to slow"
        '
        'mnuAnimateMedium
        '
        Me.mnuAnimateMedium.Name = "mnuAnimateMedium"
        Me.mnuAnimateMedium.Size = New System.Drawing.Size(119, 22)
        Me.mnuAnimateMedium.Text = "&Medium"
        Me.mnuAnimateMedium.ToolTipText = "Set animation speed to medium"
        '
        'mnuAnimateFast
        '
        Me.mnuAnimateFast.Name = "mnuAnimateFast"
        Me.mnuAnimateFast.Size = New System.Drawing.Size(119, 22)
        Me.mnuAnimateFast.Text = "&Fast"
        Me.mnuAnimateFast.ToolTipText = "Set animation speed to fast"
        '
        'mnuAnimateFastest
        '
        Me.mnuAnimateFastest.Name = "mnuAnimateFastest"
        Me.mnuAnimateFastest.Size = New System.Drawing.Size(119, 22)
        Me.mnuAnimateFastest.Text = "F&astest"
        Me.mnuAnimateFastest.ToolTipText = "Set animation speed to fastest"
        '
        'ToolStripSeparator16
        '
        Me.ToolStripSeparator16.Name = "ToolStripSeparator16"
        Me.ToolStripSeparator16.Size = New System.Drawing.Size(210, 6)
        '
        'mnuViewAttributes
        '
        Me.mnuViewAttributes.Image = Global.WRDB.GIS.My.Resources.Resources.DataGrid
        Me.mnuViewAttributes.ImageTransparentColor = System.Drawing.Color.Fuchsia
        Me.mnuViewAttributes.Name = "mnuViewAttributes"
        Me.mnuViewAttributes.Size = New System.Drawing.Size(213, 22)
        Me.mnuViewAttributes.Text = "Layer Attribute &Table..."
        Me.mnuViewAttributes.ToolTipText = "Display the contents of the layer attribute table for the layer that is currently" & _
            " assigned to the open data file/table"
        '
        'mnuViewData
        '
        Me.mnuViewData.Image = Global.WRDB.GIS.My.Resources.Resources.TableHS
        Me.mnuViewData.Name = "mnuViewData"
        Me.mnuViewData.Size = New System.Drawing.Size(213, 22)
        Me.mnuViewData.Text = "&Data Table..."
        Me.mnuViewData.ToolTipText = "Display the contents of the currently open data file/table"
        '
        'mnuViewLegend
        '
        Me.mnuViewLegend.Image = Global.WRDB.GIS.My.Resources.Resources.Legend
        Me.mnuViewLegend.ImageTransparentColor = System.Drawing.Color.Fuchsia
        Me.mnuViewLegend.Name = "mnuViewLegend"
        Me.mnuViewLegend.Size = New System.Drawing.Size(213, 22)
        Me.mnuViewLegend.Text = "Show Data &Legend"
        '
        'ToolStripSeparator18
        '
        Me.ToolStripSeparator18.Name = "ToolStripSeparator18"
        Me.ToolStripSeparator18.Size = New System.Drawing.Size(210, 6)
        '
        'mnuCopyToClipboard
        '
        Me.mnuCopyToClipboard.Image = Global.WRDB.GIS.My.Resources.Resources.CopyHS
        Me.mnuCopyToClipboard.Name = "mnuCopyToClipboard"
        Me.mnuCopyToClipboard.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.C), System.Windows.Forms.Keys)
        Me.mnuCopyToClipboard.Size = New System.Drawing.Size(213, 22)
        Me.mnuCopyToClipboard.Text = "&Copy to Clipboard"
        Me.mnuCopyToClipboard.ToolTipText = "Copy map image to clipboard"
        '
        'mnuData
        '
        Me.mnuData.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuDataDisplay, Me.mnuDataAggregate, Me.mnuDataDateTime, Me.mnuDataPCode, Me.mnuDataSepOptions, Me.mnuDataOptions})
        Me.mnuData.Name = "mnuData"
        Me.mnuData.Size = New System.Drawing.Size(43, 20)
        Me.mnuData.Text = "&Data"
        '
        'mnuDataDisplay
        '
        Me.mnuDataDisplay.Image = Global.WRDB.GIS.My.Resources.Resources.FullScreen
        Me.mnuDataDisplay.ImageTransparentColor = System.Drawing.Color.Fuchsia
        Me.mnuDataDisplay.Name = "mnuDataDisplay"
        Me.mnuDataDisplay.Size = New System.Drawing.Size(166, 22)
        Me.mnuDataDisplay.Text = "&Display"
        Me.mnuDataDisplay.ToolTipText = "Select the station type or PCode to display"
        '
        'mnuDataAggregate
        '
        Me.mnuDataAggregate.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuAggregatePOR, Me.mnuAggregateNone, Me.mnuAggregateMonth, Me.mnuAggregateGrowing, Me.mnuAggregateAnnual})
        Me.mnuDataAggregate.Image = Global.WRDB.GIS.My.Resources.Resources.TimeRange
        Me.mnuDataAggregate.ImageTransparentColor = System.Drawing.Color.Fuchsia
        Me.mnuDataAggregate.Name = "mnuDataAggregate"
        Me.mnuDataAggregate.Size = New System.Drawing.Size(166, 22)
        Me.mnuDataAggregate.Text = "&Aggregate"
        Me.mnuDataAggregate.ToolTipText = "Select how or whether time series data will be aggregated for animation"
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
        Me.mnuAggregateGrowing.ToolTipText = "Data are aggregated into years, but only data within the growing season is includ" & _
            "ed"
        '
        'mnuAggregateAnnual
        '
        Me.mnuAggregateAnnual.Name = "mnuAggregateAnnual"
        Me.mnuAggregateAnnual.Size = New System.Drawing.Size(162, 22)
        Me.mnuAggregateAnnual.Text = "&Annual"
        Me.mnuAggregateAnnual.ToolTipText = "Data are aggregated into years"
        '
        'mnuDataDateTime
        '
        Me.mnuDataDateTime.Image = Global.WRDB.GIS.My.Resources.Resources.Calendar_scheduleHS
        Me.mnuDataDateTime.Name = "mnuDataDateTime"
        Me.mnuDataDateTime.Size = New System.Drawing.Size(166, 22)
        Me.mnuDataDateTime.Text = "Date-&Time..."
        Me.mnuDataDateTime.Visible = False
        '
        'mnuDataPCode
        '
        Me.mnuDataPCode.Image = Global.WRDB.GIS.My.Resources.Resources.btnWQ2
        Me.mnuDataPCode.ImageTransparentColor = System.Drawing.Color.Fuchsia
        Me.mnuDataPCode.Name = "mnuDataPCode"
        Me.mnuDataPCode.Size = New System.Drawing.Size(166, 22)
        Me.mnuDataPCode.Text = "&PCode"
        '
        'mnuDataSepOptions
        '
        Me.mnuDataSepOptions.Name = "mnuDataSepOptions"
        Me.mnuDataSepOptions.Size = New System.Drawing.Size(163, 6)
        '
        'mnuDataOptions
        '
        Me.mnuDataOptions.Image = Global.WRDB.GIS.My.Resources.Resources.RecolorPictureHS
        Me.mnuDataOptions.Name = "mnuDataOptions"
        Me.mnuDataOptions.Size = New System.Drawing.Size(166, 22)
        Me.mnuDataOptions.Text = "Display &Options..."
        Me.mnuDataOptions.ToolTipText = "Specify display options for data layer"
        '
        'mnuTools
        '
        Me.mnuTools.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuToolsMeasure, Me.ToolStripSeparator17, Me.mnuToolsProjectionChange, Me.mnuToolsProjectionAssign, Me.mnuToolsProjectionReproject, Me.ToolStripSeparator19, Me.mnuToolsOptions})
        Me.mnuTools.Name = "mnuTools"
        Me.mnuTools.Size = New System.Drawing.Size(48, 20)
        Me.mnuTools.Text = "&Tools"
        '
        'mnuToolsMeasure
        '
        Me.mnuToolsMeasure.Name = "mnuToolsMeasure"
        Me.mnuToolsMeasure.Size = New System.Drawing.Size(208, 22)
        Me.mnuToolsMeasure.Text = "&Measure Distance/Area..."
        Me.mnuToolsMeasure.ToolTipText = "Show measure distance/area form which allows you to interactively display in a v" & _
            "ariety of units"
        '
        'ToolStripSeparator17
        '
        Me.ToolStripSeparator17.Name = "ToolStripSeparator17"
        Me.ToolStripSeparator17.Size = New System.Drawing.Size(205, 6)
        '
        'mnuToolsProjectionChange
        '
        Me.mnuToolsProjectionChange.Name = "mnuToolsProjectionChange"
        Me.mnuToolsProjectionChange.Size = New System.Drawing.Size(208, 22)
        Me.mnuToolsProjectionChange.Text = "&Change Map Projection..."
        Me.mnuToolsProjectionChange.ToolTipText = "Display this map using a different projection"
        '
        'mnuToolsProjectionAssign
        '
        Me.mnuToolsProjectionAssign.Name = "mnuToolsProjectionAssign"
        Me.mnuToolsProjectionAssign.Size = New System.Drawing.Size(208, 22)
        Me.mnuToolsProjectionAssign.Text = "&Assign Projection..."
        Me.mnuToolsProjectionAssign.ToolTipText = resources.GetString("mnuToolsProjectionAssign.ToolTipText")
        '
        'mnuToolsProjectionReproject
        '
        Me.mnuToolsProjectionReproject.Name = "mnuToolsProjectionReproject"
        Me.mnuToolsProjectionReproject.Size = New System.Drawing.Size(208, 22)
        Me.mnuToolsProjectionReproject.Text = "&Reproject Shapefile..."
        Me.mnuToolsProjectionReproject.ToolTipText = "Select an existing shape file and change all the coordinates of all shapes so the" & _
            "y use a different projection and then save it; you can optionally add the new sh" & _
            "apefile to the map"
        '
        'ToolStripSeparator19
        '
        Me.ToolStripSeparator19.Name = "ToolStripSeparator19"
        Me.ToolStripSeparator19.Size = New System.Drawing.Size(205, 6)
        '
        'mnuToolsOptions
        '
        Me.mnuToolsOptions.Image = Global.WRDB.GIS.My.Resources.Resources.PropertiesHS
        Me.mnuToolsOptions.Name = "mnuToolsOptions"
        Me.mnuToolsOptions.Size = New System.Drawing.Size(208, 22)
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
        Me.mnuHelpContents.Image = Global.WRDB.GIS.My.Resources.Resources.Help
        Me.mnuHelpContents.Name = "mnuHelpContents"
        Me.mnuHelpContents.Size = New System.Drawing.Size(201, 22)
        Me.mnuHelpContents.Text = "&Contents && Index"
        Me.mnuHelpContents.ToolTipText = "Display help manual"
        '
        'mnuHelpWhatsThis
        '
        Me.mnuHelpWhatsThis.Image = Global.WRDB.GIS.My.Resources.Resources.QuickInfo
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
        Me.mnuHelpWeb.Image = Global.WRDB.GIS.My.Resources.Resources.Web
        Me.mnuHelpWeb.Name = "mnuHelpWeb"
        Me.mnuHelpWeb.Size = New System.Drawing.Size(201, 22)
        Me.mnuHelpWeb.Text = "&WRDB Web Site"
        Me.mnuHelpWeb.ToolTipText = "Browse to WRDB web site"
        '
        'mnuHelpEMail
        '
        Me.mnuHelpEMail.Image = Global.WRDB.GIS.My.Resources.Resources.EnvelopeHS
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
        Me.mnuHelpAbout.Image = Global.WRDB.GIS.My.Resources.Resources.SearchWebHS
        Me.mnuHelpAbout.ImageTransparentColor = System.Drawing.Color.Silver
        Me.mnuHelpAbout.Name = "mnuHelpAbout"
        Me.mnuHelpAbout.Size = New System.Drawing.Size(201, 22)
        Me.mnuHelpAbout.Text = "&About WRDB GIS Viewer"
        '
        'frmGIS
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(762, 429)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Controls.Add(Me.trkAnim)
        Me.Controls.Add(Me.btnSelect)
        Me.Controls.Add(Me.tbMain)
        Me.Controls.Add(Me.MenuMain)
        Me.Controls.Add(Me.tbAnim)
        Me.Controls.Add(Me.StatusStripGIS)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MinimumSize = New System.Drawing.Size(372, 306)
        Me.Name = "frmGIS"
        Me.Text = "WRDB GIS Viewer"
        Me.ContextMenuMap.ResumeLayout(False)
        Me.ContextMenuLayer.ResumeLayout(False)
        Me.tbMain.ResumeLayout(False)
        Me.tbMain.PerformLayout()
        Me.mnuToolbar.ResumeLayout(False)
        Me.StatusStripGIS.ResumeLayout(False)
        Me.StatusStripGIS.PerformLayout()
        Me.tbAnim.ResumeLayout(False)
        Me.tbAnim.PerformLayout()
        CType(Me.trkAnim, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.splitMain.Panel1.ResumeLayout(False)
        CType(Me.splitMain, System.ComponentModel.ISupportInitialize).EndInit()
        Me.splitMain.ResumeLayout(False)
        Me.splitInfo.Panel1.ResumeLayout(False)
        Me.splitInfo.Panel2.ResumeLayout(False)
        Me.splitInfo.Panel2.PerformLayout()
        CType(Me.splitInfo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.splitInfo.ResumeLayout(False)
        Me.splitLayers.Panel1.ResumeLayout(False)
        Me.splitLayers.Panel2.ResumeLayout(False)
        CType(Me.splitLayers, System.ComponentModel.ISupportInitialize).EndInit()
        Me.splitLayers.ResumeLayout(False)
        Me.MenuMain.ResumeLayout(False)
        Me.MenuMain.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub


End Class
