<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmD4EM
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmD4EM))
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.btnDownload = New System.Windows.Forms.Button()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cboCategory = New System.Windows.Forms.ComboBox()
        Me.lstDataTypes = New System.Windows.Forms.CheckedListBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.lblCache = New System.Windows.Forms.Label()
        Me.lblFiles = New System.Windows.Forms.Label()
        Me.TableLayoutPanel3 = New System.Windows.Forms.TableLayoutPanel()
        Me.txtHUC = New System.Windows.Forms.TextBox()
        Me.btnSelect = New System.Windows.Forms.Button()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.lblHUCName = New System.Windows.Forms.Label()
        Me.cboHUC = New System.Windows.Forms.ComboBox()
        Me.lblStatus = New System.Windows.Forms.Label()
        Me.TableLayoutPanel4 = New System.Windows.Forms.TableLayoutPanel()
        Me.tblMap = New System.Windows.Forms.TableLayoutPanel()
        Me.HucMap = New DotSpatial.Controls.Map()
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
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.tbSelect = New System.Windows.Forms.ToolStripButton()
        Me.tbZoomWindow = New System.Windows.Forms.ToolStripButton()
        Me.tbZoomIn = New System.Windows.Forms.ToolStripButton()
        Me.tbZoomOut = New System.Windows.Forms.ToolStripButton()
        Me.tbZoomPrevious = New System.Windows.Forms.ToolStripButton()
        Me.tbZoomExtents = New System.Windows.Forms.ToolStripButton()
        Me.tbPan = New System.Windows.Forms.ToolStripButton()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.TableLayoutPanel1.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.TableLayoutPanel3.SuspendLayout()
        Me.TableLayoutPanel4.SuspendLayout()
        Me.tblMap.SuspendLayout()
        Me.ContextMenuMap.SuspendLayout()
        Me.ToolStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.btnDownload, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.btnClose, 1, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(199, 380)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(170, 33)
        Me.TableLayoutPanel1.TabIndex = 11
        '
        'btnDownload
        '
        Me.btnDownload.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnDownload.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnDownload.Location = New System.Drawing.Point(3, 3)
        Me.btnDownload.Name = "btnDownload"
        Me.btnDownload.Size = New System.Drawing.Size(78, 27)
        Me.btnDownload.TabIndex = 0
        Me.btnDownload.Text = "&Download"
        '
        'btnClose
        '
        Me.btnClose.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnClose.Location = New System.Drawing.Point(88, 3)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(78, 27)
        Me.btnClose.TabIndex = 1
        Me.btnClose.Text = "Close"
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.ColumnCount = 2
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel2.Controls.Add(Me.Label1, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.cboCategory, 0, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.lstDataTypes, 0, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.TableLayoutPanel1, 1, 7)
        Me.TableLayoutPanel2.Controls.Add(Me.Label3, 0, 5)
        Me.TableLayoutPanel2.Controls.Add(Me.Label4, 0, 6)
        Me.TableLayoutPanel2.Controls.Add(Me.lblCache, 1, 6)
        Me.TableLayoutPanel2.Controls.Add(Me.lblFiles, 1, 5)
        Me.TableLayoutPanel2.Controls.Add(Me.TableLayoutPanel3, 1, 3)
        Me.TableLayoutPanel2.Controls.Add(Me.Label5, 0, 4)
        Me.TableLayoutPanel2.Controls.Add(Me.lblHUCName, 1, 4)
        Me.TableLayoutPanel2.Controls.Add(Me.cboHUC, 0, 3)
        Me.TableLayoutPanel2.Controls.Add(Me.lblStatus, 0, 7)
        Me.TableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(3, 3)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 8
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 23.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 23.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 23.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(372, 416)
        Me.TableLayoutPanel2.TabIndex = 0
        '
        'Label1
        '
        Me.Label1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.SystemColors.Info
        Me.Label1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.TableLayoutPanel2.SetColumnSpan(Me.Label1, 2)
        Me.Label1.Location = New System.Drawing.Point(3, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(366, 62)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = resources.GetString("Label1.Text")
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cboCategory
        '
        Me.cboCategory.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel2.SetColumnSpan(Me.cboCategory, 2)
        Me.cboCategory.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboCategory.FormattingEnabled = True
        Me.cboCategory.Items.AddRange(New Object() {"BASINS (Core, Census, DEM, LULC, HUC, NHD, PCS, etc.)", "USGS (National Land Cover and Elevation Datasets)", "NHDPlus (Catchments, Grids, Hydrography, and Hydrologic Units)"})
        Me.cboCategory.Location = New System.Drawing.Point(3, 65)
        Me.cboCategory.Name = "cboCategory"
        Me.cboCategory.Size = New System.Drawing.Size(366, 23)
        Me.cboCategory.TabIndex = 1
        '
        'lstDataTypes
        '
        Me.lstDataTypes.CheckOnClick = True
        Me.TableLayoutPanel2.SetColumnSpan(Me.lstDataTypes, 2)
        Me.lstDataTypes.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lstDataTypes.FormattingEnabled = True
        Me.lstDataTypes.Location = New System.Drawing.Point(3, 94)
        Me.lstDataTypes.Name = "lstDataTypes"
        Me.lstDataTypes.Size = New System.Drawing.Size(366, 174)
        Me.lstDataTypes.TabIndex = 2
        '
        'Label3
        '
        Me.Label3.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(3, 335)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(33, 15)
        Me.Label3.TabIndex = 7
        Me.Label3.Text = "Files:"
        '
        'Label4
        '
        Me.Label4.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(3, 358)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(43, 15)
        Me.Label4.TabIndex = 9
        Me.Label4.Text = "Cache:"
        '
        'lblCache
        '
        Me.lblCache.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblCache.AutoEllipsis = True
        Me.lblCache.AutoSize = True
        Me.lblCache.Location = New System.Drawing.Point(84, 358)
        Me.lblCache.Name = "lblCache"
        Me.lblCache.Size = New System.Drawing.Size(53, 15)
        Me.lblCache.TabIndex = 10
        Me.lblCache.Text = "lblCache"
        '
        'lblFiles
        '
        Me.lblFiles.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblFiles.AutoEllipsis = True
        Me.lblFiles.AutoSize = True
        Me.lblFiles.Location = New System.Drawing.Point(84, 335)
        Me.lblFiles.Name = "lblFiles"
        Me.lblFiles.Size = New System.Drawing.Size(43, 15)
        Me.lblFiles.TabIndex = 8
        Me.lblFiles.Text = "lblFiles"
        '
        'TableLayoutPanel3
        '
        Me.TableLayoutPanel3.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel3.AutoSize = True
        Me.TableLayoutPanel3.ColumnCount = 2
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel3.Controls.Add(Me.txtHUC, 0, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.btnSelect, 1, 0)
        Me.TableLayoutPanel3.Location = New System.Drawing.Point(84, 274)
        Me.TableLayoutPanel3.Name = "TableLayoutPanel3"
        Me.TableLayoutPanel3.RowCount = 1
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel3.Size = New System.Drawing.Size(285, 31)
        Me.TableLayoutPanel3.TabIndex = 4
        '
        'txtHUC
        '
        Me.txtHUC.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtHUC.Location = New System.Drawing.Point(3, 4)
        Me.txtHUC.Name = "txtHUC"
        Me.txtHUC.Size = New System.Drawing.Size(216, 23)
        Me.txtHUC.TabIndex = 0
        '
        'btnSelect
        '
        Me.btnSelect.AutoSize = True
        Me.btnSelect.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btnSelect.Location = New System.Drawing.Point(225, 3)
        Me.btnSelect.Name = "btnSelect"
        Me.btnSelect.Size = New System.Drawing.Size(57, 25)
        Me.btnSelect.TabIndex = 1
        Me.btnSelect.Text = "&Select..."
        Me.btnSelect.UseVisualStyleBackColor = True
        '
        'Label5
        '
        Me.Label5.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(3, 312)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(42, 15)
        Me.Label5.TabIndex = 5
        Me.Label5.Text = "Name:"
        '
        'lblHUCName
        '
        Me.lblHUCName.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblHUCName.AutoSize = True
        Me.lblHUCName.Location = New System.Drawing.Point(84, 312)
        Me.lblHUCName.Name = "lblHUCName"
        Me.lblHUCName.Size = New System.Drawing.Size(0, 15)
        Me.lblHUCName.TabIndex = 6
        '
        'cboHUC
        '
        Me.cboHUC.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboHUC.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboHUC.FormattingEnabled = True
        Me.cboHUC.Items.AddRange(New Object() {"HUC8"})
        Me.cboHUC.Location = New System.Drawing.Point(3, 279)
        Me.cboHUC.Name = "cboHUC"
        Me.cboHUC.Size = New System.Drawing.Size(75, 23)
        Me.cboHUC.TabIndex = 3
        '
        'lblStatus
        '
        Me.lblStatus.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblStatus.AutoSize = True
        Me.lblStatus.ForeColor = System.Drawing.Color.Red
        Me.lblStatus.Location = New System.Drawing.Point(3, 389)
        Me.lblStatus.Name = "lblStatus"
        Me.lblStatus.Size = New System.Drawing.Size(39, 15)
        Me.lblStatus.TabIndex = 12
        Me.lblStatus.Text = "Status"
        Me.lblStatus.Visible = False
        '
        'TableLayoutPanel4
        '
        Me.TableLayoutPanel4.AutoSize = True
        Me.TableLayoutPanel4.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.TableLayoutPanel4.ColumnCount = 2
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 378.0!))
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel4.Controls.Add(Me.TableLayoutPanel2, 0, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.tblMap, 1, 0)
        Me.TableLayoutPanel4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel4.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel4.Name = "TableLayoutPanel4"
        Me.TableLayoutPanel4.RowCount = 1
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel4.Size = New System.Drawing.Size(950, 422)
        Me.TableLayoutPanel4.TabIndex = 0
        '
        'tblMap
        '
        Me.tblMap.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tblMap.ColumnCount = 2
        Me.tblMap.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tblMap.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tblMap.Controls.Add(Me.HucMap, 0, 0)
        Me.tblMap.Controls.Add(Me.ToolStrip1, 1, 0)
        Me.tblMap.Location = New System.Drawing.Point(381, 3)
        Me.tblMap.Name = "tblMap"
        Me.tblMap.RowCount = 1
        Me.tblMap.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tblMap.Size = New System.Drawing.Size(566, 416)
        Me.tblMap.TabIndex = 1
        Me.tblMap.Visible = False
        '
        'HucMap
        '
        Me.HucMap.AllowDrop = True
        Me.HucMap.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.HucMap.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.HucMap.BackColor = System.Drawing.Color.White
        Me.HucMap.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.HucMap.CollectAfterDraw = False
        Me.HucMap.CollisionDetection = False
        Me.HucMap.ContextMenuStrip = Me.ContextMenuMap
        Me.HucMap.ExtendBuffer = False
        Me.HucMap.FunctionMode = DotSpatial.Controls.FunctionMode.Pan
        Me.HucMap.IsBusy = False
        Me.HucMap.IsZoomedToMaxExtent = False
        Me.HucMap.Legend = Nothing
        Me.HucMap.Location = New System.Drawing.Point(3, 3)
        Me.HucMap.Name = "HucMap"
        Me.HucMap.ProgressHandler = Nothing
        Me.HucMap.ProjectionModeDefine = DotSpatial.Controls.ActionMode.Prompt
        Me.HucMap.ProjectionModeReproject = DotSpatial.Controls.ActionMode.Prompt
        Me.HucMap.RedrawLayersWhileResizing = True
        Me.HucMap.SelectionEnabled = True
        Me.HucMap.Size = New System.Drawing.Size(536, 410)
        Me.HucMap.TabIndex = 1
        '
        'ContextMenuMap
        '
        Me.ContextMenuMap.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuSelect2, Me.ToolStripSeparator12, Me.mnuZoomWindow2, Me.mnuZoomIn2, Me.mnuZoomOut2, Me.mnuZoomPrevious2, Me.mnuZoomExtents2, Me.ToolStripSeparator1, Me.mnuPan2})
        Me.ContextMenuMap.Name = "ContextMenuMap"
        Me.ContextMenuMap.Size = New System.Drawing.Size(155, 170)
        '
        'mnuSelect2
        '
        Me.mnuSelect2.Image = My.Resources.Resources.PointerHS
        Me.mnuSelect2.Name = "mnuSelect2"
        Me.mnuSelect2.Size = New System.Drawing.Size(154, 22)
        Me.mnuSelect2.Text = "&Select Objects"
        Me.mnuSelect2.ToolTipText = "Enter selection mode where you can display information about objects you select"
        '
        'ToolStripSeparator12
        '
        Me.ToolStripSeparator12.Name = "ToolStripSeparator12"
        Me.ToolStripSeparator12.Size = New System.Drawing.Size(151, 6)
        '
        'mnuZoomWindow2
        '
        Me.mnuZoomWindow2.Image = My.Resources.Resources.ZoomWin
        Me.mnuZoomWindow2.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnuZoomWindow2.ImageTransparentColor = System.Drawing.Color.Silver
        Me.mnuZoomWindow2.Name = "mnuZoomWindow2"
        Me.mnuZoomWindow2.Size = New System.Drawing.Size(154, 22)
        Me.mnuZoomWindow2.Text = "Zoom &Window"
        '
        'mnuZoomIn2
        '
        Me.mnuZoomIn2.Image = My.Resources.Resources.ZoomIn
        Me.mnuZoomIn2.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnuZoomIn2.ImageTransparentColor = System.Drawing.Color.Silver
        Me.mnuZoomIn2.Name = "mnuZoomIn2"
        Me.mnuZoomIn2.Size = New System.Drawing.Size(154, 22)
        Me.mnuZoomIn2.Text = "Zoom &In"
        '
        'mnuZoomOut2
        '
        Me.mnuZoomOut2.Image = My.Resources.Resources.ZoomOut
        Me.mnuZoomOut2.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnuZoomOut2.ImageTransparentColor = System.Drawing.Color.Silver
        Me.mnuZoomOut2.Name = "mnuZoomOut2"
        Me.mnuZoomOut2.Size = New System.Drawing.Size(154, 22)
        Me.mnuZoomOut2.Text = "Zoom &Out"
        '
        'mnuZoomPrevious2
        '
        Me.mnuZoomPrevious2.Image = My.Resources.Resources.ZoomPrev
        Me.mnuZoomPrevious2.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnuZoomPrevious2.ImageTransparentColor = System.Drawing.Color.Fuchsia
        Me.mnuZoomPrevious2.Name = "mnuZoomPrevious2"
        Me.mnuZoomPrevious2.Size = New System.Drawing.Size(154, 22)
        Me.mnuZoomPrevious2.Text = "Zoom &Previous"
        '
        'mnuZoomExtents2
        '
        Me.mnuZoomExtents2.Image = My.Resources.Resources.ZoomExtents
        Me.mnuZoomExtents2.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnuZoomExtents2.ImageTransparentColor = System.Drawing.Color.Fuchsia
        Me.mnuZoomExtents2.Name = "mnuZoomExtents2"
        Me.mnuZoomExtents2.Size = New System.Drawing.Size(154, 22)
        Me.mnuZoomExtents2.Text = "Zoom &Extents"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(151, 6)
        '
        'mnuPan2
        '
        Me.mnuPan2.Image = My.Resources.Resources.ZoomPan
        Me.mnuPan2.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnuPan2.ImageTransparentColor = System.Drawing.Color.Silver
        Me.mnuPan2.Name = "mnuPan2"
        Me.mnuPan2.Size = New System.Drawing.Size(154, 22)
        Me.mnuPan2.Text = "P&an"
        '
        'ToolStrip1
        '
        Me.ToolStrip1.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tbSelect, Me.tbZoomWindow, Me.tbZoomIn, Me.tbZoomOut, Me.tbZoomPrevious, Me.tbZoomExtents, Me.tbPan})
        Me.ToolStrip1.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.VerticalStackWithOverflow
        Me.ToolStrip1.Location = New System.Drawing.Point(542, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(24, 159)
        Me.ToolStrip1.Stretch = True
        Me.ToolStrip1.TabIndex = 0
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'tbSelect
        '
        Me.tbSelect.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbSelect.Image = My.Resources.Resources.PointerHS
        Me.tbSelect.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tbSelect.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbSelect.Name = "tbSelect"
        Me.tbSelect.Size = New System.Drawing.Size(22, 20)
        Me.tbSelect.Tag = "Select"
        Me.tbSelect.Text = "Sel"
        Me.tbSelect.ToolTipText = "Select"
        '
        'tbZoomWindow
        '
        Me.tbZoomWindow.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbZoomWindow.Image = My.Resources.Resources.ZoomWin
        Me.tbZoomWindow.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tbZoomWindow.ImageTransparentColor = System.Drawing.Color.Silver
        Me.tbZoomWindow.Name = "tbZoomWindow"
        Me.tbZoomWindow.Size = New System.Drawing.Size(22, 19)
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
        Me.tbZoomIn.Size = New System.Drawing.Size(22, 19)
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
        Me.tbZoomOut.Size = New System.Drawing.Size(22, 19)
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
        Me.tbZoomPrevious.Size = New System.Drawing.Size(22, 20)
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
        Me.tbZoomExtents.Size = New System.Drawing.Size(22, 20)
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
        Me.tbPan.Size = New System.Drawing.Size(22, 19)
        Me.tbPan.Tag = "Pan"
        Me.tbPan.Text = "Pan"
        '
        'frmD4EM
        '
        Me.AcceptButton = Me.btnDownload
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSize = True
        Me.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.ClientSize = New System.Drawing.Size(950, 422)
        Me.Controls.Add(Me.TableLayoutPanel4)
        Me.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmD4EM"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Download Layers"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel2.PerformLayout()
        Me.TableLayoutPanel3.ResumeLayout(False)
        Me.TableLayoutPanel3.PerformLayout()
        Me.TableLayoutPanel4.ResumeLayout(False)
        Me.tblMap.ResumeLayout(False)
        Me.tblMap.PerformLayout()
        Me.ContextMenuMap.ResumeLayout(False)
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents btnDownload As System.Windows.Forms.Button
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cboCategory As System.Windows.Forms.ComboBox
    Friend WithEvents txtHUC As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents lblCache As System.Windows.Forms.Label
    Friend WithEvents lblFiles As System.Windows.Forms.Label
    Friend WithEvents lstDataTypes As System.Windows.Forms.CheckedListBox
    Friend WithEvents TableLayoutPanel3 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents btnSelect As System.Windows.Forms.Button
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents lblHUCName As System.Windows.Forms.Label
    Friend WithEvents TableLayoutPanel4 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents HucMap As DotSpatial.Controls.Map
    Friend WithEvents ContextMenuMap As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuSelect2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator12 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuZoomWindow2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuZoomIn2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuZoomOut2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuZoomPrevious2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuZoomExtents2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuPan2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tblMap As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents tbSelect As System.Windows.Forms.ToolStripButton
    Friend WithEvents tbZoomWindow As System.Windows.Forms.ToolStripButton
    Friend WithEvents tbZoomIn As System.Windows.Forms.ToolStripButton
    Friend WithEvents tbZoomOut As System.Windows.Forms.ToolStripButton
    Friend WithEvents tbZoomPrevious As System.Windows.Forms.ToolStripButton
    Friend WithEvents tbZoomExtents As System.Windows.Forms.ToolStripButton
    Friend WithEvents tbPan As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents cboHUC As System.Windows.Forms.ComboBox
    Friend WithEvents lblStatus As System.Windows.Forms.Label
End Class
