<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmGMap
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmGMap))
        Me.gMap = New GMap.NET.WindowsForms.GMapControl()
        Me.tbMain = New System.Windows.Forms.ToolStrip()
        Me.cboMapType = New System.Windows.Forms.ToolStripComboBox()
        Me.ToolStripSeparator13 = New System.Windows.Forms.ToolStripSeparator()
        Me.cboDisplay = New System.Windows.Forms.ToolStripComboBox()
        Me.ToolStripSeparator12 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripLabel1 = New System.Windows.Forms.ToolStripLabel()
        Me.txtLocation = New System.Windows.Forms.ToolStripTextBox()
        Me.btnLocation = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButton1 = New System.Windows.Forms.ToolStripButton()
        Me.HelpToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.HelpProvider1 = New System.Windows.Forms.HelpProvider()
        Me.picPanLt = New System.Windows.Forms.PictureBox()
        Me.picPanUp = New System.Windows.Forms.PictureBox()
        Me.picPanDn = New System.Windows.Forms.PictureBox()
        Me.trkZoom = New System.Windows.Forms.TrackBar()
        Me.picPanRt = New System.Windows.Forms.PictureBox()
        Me.TableLayoutZoom = New System.Windows.Forms.TableLayoutPanel()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.PanToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.tbMain.SuspendLayout()
        CType(Me.picPanLt, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picPanUp, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picPanDn, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.trkZoom, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picPanRt, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TableLayoutZoom.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'gMap
        '
        Me.gMap.BackColor = System.Drawing.SystemColors.AppWorkspace
        Me.gMap.Bearing = 0!
        Me.gMap.CanDragMap = True
        Me.gMap.Dock = System.Windows.Forms.DockStyle.Fill
        Me.gMap.GrayScaleMode = False
        Me.HelpProvider1.SetHelpString(Me.gMap, "")
        Me.gMap.LevelsKeepInMemmory = 5
        Me.gMap.Location = New System.Drawing.Point(0, 25)
        Me.gMap.MarkersEnabled = True
        Me.gMap.MaxZoom = 17
        Me.gMap.MinZoom = 2
        Me.gMap.MouseWheelZoomType = Global.GMap.NET.MouseWheelZoomType.MousePositionAndCenter
        Me.gMap.Name = "gMap"
        Me.gMap.NegativeMode = False
        Me.gMap.PolygonsEnabled = True
        Me.gMap.RetryLoadTile = 0
        Me.gMap.RoutesEnabled = True
        Me.HelpProvider1.SetShowHelp(Me.gMap, True)
        Me.gMap.ShowTileGridLines = False
        Me.gMap.Size = New System.Drawing.Size(661, 344)
        Me.gMap.TabIndex = 0
        Me.ToolTip1.SetToolTip(Me.gMap, "Zoom by rolling mouse wheel or using" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "with scrollbar to right; press wheel to pan;" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "left-click on station marker " & _
                "for detailed info")
        Me.gMap.Zoom = 0.0R
        '
        'tbMain
        '
        Me.tbMain.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.tbMain.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.PanToolStripButton, Me.cboMapType, Me.ToolStripSeparator13, Me.cboDisplay, Me.ToolStripSeparator12, Me.ToolStripLabel1, Me.txtLocation, Me.btnLocation, Me.ToolStripSeparator1, Me.ToolStripButton1, Me.HelpToolStripButton})
        Me.tbMain.Location = New System.Drawing.Point(0, 0)
        Me.tbMain.Name = "tbMain"
        Me.tbMain.Size = New System.Drawing.Size(661, 25)
        Me.tbMain.TabIndex = 3
        Me.tbMain.Text = "ToolStrip1"
        '
        'cboMapType
        '
        Me.cboMapType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboMapType.Items.AddRange(New Object() {"Map", "Terrain", "Satellite"})
        Me.cboMapType.Name = "cboMapType"
        Me.cboMapType.Size = New System.Drawing.Size(180, 25)
        Me.cboMapType.ToolTipText = "Select the type of map to display"
        '
        'ToolStripSeparator13
        '
        Me.ToolStripSeparator13.Name = "ToolStripSeparator13"
        Me.ToolStripSeparator13.Size = New System.Drawing.Size(6, 25)
        '
        'cboDisplay
        '
        Me.cboDisplay.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboDisplay.Name = "cboDisplay"
        Me.cboDisplay.Size = New System.Drawing.Size(120, 25)
        Me.cboDisplay.ToolTipText = "Select the type of station to display"
        '
        'ToolStripSeparator12
        '
        Me.ToolStripSeparator12.Name = "ToolStripSeparator12"
        Me.ToolStripSeparator12.Size = New System.Drawing.Size(6, 25)
        '
        'ToolStripLabel1
        '
        Me.ToolStripLabel1.Name = "ToolStripLabel1"
        Me.ToolStripLabel1.Size = New System.Drawing.Size(45, 22)
        Me.ToolStripLabel1.Text = "Locate:"
        '
        'txtLocation
        '
        Me.txtLocation.Name = "txtLocation"
        Me.txtLocation.Size = New System.Drawing.Size(100, 25)
        Me.txtLocation.ToolTipText = "Enter the name of the station ID or named location; " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "the map will be " & _
            "recentered on that point"
        '
        'btnLocation
        '
        Me.btnLocation.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnLocation.Image = My.Resources.Resources.NavForward
        Me.btnLocation.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnLocation.Name = "btnLocation"
        Me.btnLocation.Size = New System.Drawing.Size(23, 22)
        Me.btnLocation.Text = "ToolStripButton1"
        Me.btnLocation.ToolTipText = "Click this button to find the station ID" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "or named pla" & _
            "ce entered to the left"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 25)
        '
        'ToolStripButton1
        '
        Me.ToolStripButton1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton1.Image = My.Resources.Resources.QuickInfo
        Me.ToolStripButton1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton1.Name = "ToolStripButton1"
        Me.ToolStripButton1.Size = New System.Drawing.Size(23, 22)
        Me.ToolStripButton1.Text = "ToolStripButton1"
        Me.ToolStripButton1.ToolTipText = "What's This Help"
        '
        'HelpToolStripButton
        '
        Me.HelpToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.HelpToolStripButton.Image = CType(resources.GetObject("HelpToolStripButton.Image"), System.Drawing.Image)
        Me.HelpToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.HelpToolStripButton.Name = "HelpToolStripButton"
        Me.HelpToolStripButton.Size = New System.Drawing.Size(23, 22)
        Me.HelpToolStripButton.Text = "He&lp"
        '
        'picPanLt
        '
        Me.picPanLt.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.HelpProvider1.SetHelpString(Me.picPanLt, "This will pan the map in the indicated direction; is better to hold mouse wheel bu" & _
        "tton and move mouse.")
        Me.picPanLt.Image = My.Resources.Resources.ArrowLt
        Me.picPanLt.Location = New System.Drawing.Point(3, 25)
        Me.picPanLt.Name = "picPanLt"
        Me.HelpProvider1.SetShowHelp(Me.picPanLt, True)
        Me.picPanLt.Size = New System.Drawing.Size(14, 16)
        Me.picPanLt.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.picPanLt.TabIndex = 0
        Me.picPanLt.TabStop = False
        '
        'picPanUp
        '
        Me.picPanUp.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.TableLayoutZoom.SetColumnSpan(Me.picPanUp, 3)
        Me.HelpProvider1.SetHelpString(Me.picPanUp, "This will pan the map in the indicated direction; is better to hold mouse wheel bu" & _
        "tton and move mouse.")
        Me.picPanUp.Image = My.Resources.Resources.ArrowUp
        Me.picPanUp.Location = New System.Drawing.Point(22, 3)
        Me.picPanUp.Name = "picPanUp"
        Me.HelpProvider1.SetShowHelp(Me.picPanUp, True)
        Me.picPanUp.Size = New System.Drawing.Size(16, 16)
        Me.picPanUp.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.picPanUp.TabIndex = 0
        Me.picPanUp.TabStop = False
        '
        'picPanDn
        '
        Me.picPanDn.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.TableLayoutZoom.SetColumnSpan(Me.picPanDn, 3)
        Me.HelpProvider1.SetHelpString(Me.picPanDn, "This will pan the map in the indicated direction; is better to hold mouse wheel bu" & _
        "tton and move mouse.")
        Me.picPanDn.Image = My.Resources.Resources.ArrowDn
        Me.picPanDn.Location = New System.Drawing.Point(22, 47)
        Me.picPanDn.Name = "picPanDn"
        Me.HelpProvider1.SetShowHelp(Me.picPanDn, True)
        Me.picPanDn.Size = New System.Drawing.Size(16, 16)
        Me.picPanDn.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.picPanDn.TabIndex = 0
        Me.picPanDn.TabStop = False
        '
        'trkZoom
        '
        Me.trkZoom.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom), System.Windows.Forms.AnchorStyles)
        Me.trkZoom.AutoSize = False
        Me.TableLayoutZoom.SetColumnSpan(Me.trkZoom, 3)
        Me.HelpProvider1.SetHelpString(Me.trkZoom, "This controls the zoom level of the map. Can also use mouse wheel roll.")
        Me.trkZoom.LargeChange = 1
        Me.trkZoom.Location = New System.Drawing.Point(11, 69)
        Me.trkZoom.Name = "trkZoom"
        Me.trkZoom.Orientation = System.Windows.Forms.Orientation.Vertical
        Me.HelpProvider1.SetShowHelp(Me.trkZoom, True)
        Me.trkZoom.Size = New System.Drawing.Size(38, 116)
        Me.trkZoom.TabIndex = 0
        Me.trkZoom.TickStyle = System.Windows.Forms.TickStyle.Both
        '
        'picPanRt
        '
        Me.picPanRt.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.HelpProvider1.SetHelpString(Me.picPanRt, "This will pan the map in the indicated direction; is better to hold mouse wheel bu" & _
        "tton and move mouse.")
        Me.picPanRt.Image = My.Resources.Resources.ArrowRt
        Me.picPanRt.Location = New System.Drawing.Point(43, 25)
        Me.picPanRt.Name = "picPanRt"
        Me.HelpProvider1.SetShowHelp(Me.picPanRt, True)
        Me.picPanRt.Size = New System.Drawing.Size(15, 16)
        Me.picPanRt.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.picPanRt.TabIndex = 0
        Me.picPanRt.TabStop = False
        '
        'TableLayoutZoom
        '
        Me.TableLayoutZoom.BackColor = System.Drawing.Color.WhiteSmoke
        Me.TableLayoutZoom.ColumnCount = 3
        Me.TableLayoutZoom.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.TableLayoutZoom.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.TableLayoutZoom.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.TableLayoutZoom.Controls.Add(Me.picPanLt, 0, 1)
        Me.TableLayoutZoom.Controls.Add(Me.picPanUp, 0, 0)
        Me.TableLayoutZoom.Controls.Add(Me.picPanDn, 0, 2)
        Me.TableLayoutZoom.Controls.Add(Me.trkZoom, 0, 3)
        Me.TableLayoutZoom.Controls.Add(Me.picPanRt, 2, 1)
        Me.TableLayoutZoom.Controls.Add(Me.PictureBox1, 1, 1)
        Me.TableLayoutZoom.Location = New System.Drawing.Point(0, 25)
        Me.TableLayoutZoom.Name = "TableLayoutZoom"
        Me.TableLayoutZoom.RowCount = 4
        Me.TableLayoutZoom.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutZoom.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutZoom.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutZoom.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutZoom.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutZoom.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutZoom.Size = New System.Drawing.Size(61, 188)
        Me.TableLayoutZoom.TabIndex = 4
        Me.TableLayoutZoom.Visible = False
        '
        'PictureBox1
        '
        Me.PictureBox1.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.PictureBox1.Image = My.Resources.Resources.ZoomPan1
        Me.PictureBox1.Location = New System.Drawing.Point(23, 25)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(14, 15)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox1.TabIndex = 0
        Me.PictureBox1.TabStop = False
        '
        'PanToolStripButton
        '
        Me.PanToolStripButton.CheckOnClick = True
        Me.PanToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.PanToolStripButton.Image = My.Resources.Resources.ZoomPan1
        Me.PanToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.PanToolStripButton.Name = "PanToolStripButton"
        Me.PanToolStripButton.Size = New System.Drawing.Size(23, 22)
        Me.PanToolStripButton.Text = "ToolStripButton2"
        Me.PanToolStripButton.ToolTipText = "Click to display pan & zoom controls"
        '
        'frmGMap
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(661, 369)
        Me.Controls.Add(Me.TableLayoutZoom)
        Me.Controls.Add(Me.gMap)
        Me.Controls.Add(Me.tbMain)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Name = "frmGMap"
        Me.Text = "Street Map"
        Me.tbMain.ResumeLayout(False)
        Me.tbMain.PerformLayout()
        CType(Me.picPanLt, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picPanUp, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picPanDn, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.trkZoom, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picPanRt, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TableLayoutZoom.ResumeLayout(False)
        Me.TableLayoutZoom.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents gMap As GMap.NET.WindowsForms.GMapControl
    Friend WithEvents tbMain As System.Windows.Forms.ToolStrip
    Friend WithEvents cboDisplay As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents ToolStripSeparator12 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents HelpToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator13 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents cboMapType As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents txtLocation As System.Windows.Forms.ToolStripTextBox
    Friend WithEvents btnLocation As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripLabel1 As System.Windows.Forms.ToolStripLabel
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents ToolStripButton1 As System.Windows.Forms.ToolStripButton
    Friend WithEvents HelpProvider1 As System.Windows.Forms.HelpProvider
    Friend WithEvents TableLayoutZoom As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents picPanLt As System.Windows.Forms.PictureBox
    Friend WithEvents picPanUp As System.Windows.Forms.PictureBox
    Friend WithEvents picPanDn As System.Windows.Forms.PictureBox
    Friend WithEvents trkZoom As System.Windows.Forms.TrackBar
    Friend WithEvents picPanRt As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents PanToolStripButton As System.Windows.Forms.ToolStripButton
End Class
