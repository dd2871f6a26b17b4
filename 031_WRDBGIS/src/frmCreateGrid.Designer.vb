<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCreateGrid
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmCreateGrid))
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.lblLayerSource = New System.Windows.Forms.Label()
        Me.lblField = New System.Windows.Forms.Label()
        Me.lblNumPts = New System.Windows.Forms.Label()
        Me.udNumPts = New System.Windows.Forms.NumericUpDown()
        Me.cboField = New System.Windows.Forms.ComboBox()
        Me.cboLayerSource = New System.Windows.Forms.ComboBox()
        Me.lblMaxDist = New System.Windows.Forms.Label()
        Me.txtMaxDist = New System.Windows.Forms.TextBox()
        Me.lblExponent = New System.Windows.Forms.Label()
        Me.udExponent = New System.Windows.Forms.NumericUpDown()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.cboLayerClip = New System.Windows.Forms.ComboBox()
        Me.cboCellSize = New System.Windows.Forms.ComboBox()
        Me.udCellSize = New System.Windows.Forms.NumericUpDown()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.udNumCat = New System.Windows.Forms.NumericUpDown()
        Me.chkResetProjectClippingLayer = New System.Windows.Forms.CheckBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.cboMethod = New System.Windows.Forms.ComboBox()
        Me.lblTolerance = New System.Windows.Forms.Label()
        Me.txtTolerance = New System.Windows.Forms.TextBox()
        Me.lblIterations = New System.Windows.Forms.Label()
        Me.udIterations = New System.Windows.Forms.NumericUpDown()
        Me.chkIntersect = New System.Windows.Forms.CheckBox()
        Me.chkEnableDynamicGrid = New System.Windows.Forms.CheckBox()
        Me.HelpProvider1 = New System.Windows.Forms.HelpProvider()
        Me.chkSimplify = New System.Windows.Forms.CheckBox()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        CType(Me.udNumPts, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.udExponent, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.udCellSize, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.udNumCat, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.udIterations, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.btnOK, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.btnCancel, 1, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(219, 442)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(170, 33)
        Me.TableLayoutPanel1.TabIndex = 26
        '
        'btnOK
        '
        Me.btnOK.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnOK.Location = New System.Drawing.Point(3, 3)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(78, 27)
        Me.btnOK.TabIndex = 0
        Me.btnOK.Text = "OK"
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(88, 3)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(78, 27)
        Me.btnCancel.TabIndex = 1
        Me.btnCancel.Text = "Cancel"
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.AutoSize = True
        Me.TableLayoutPanel2.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.TableLayoutPanel2.ColumnCount = 2
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel2.Controls.Add(Me.TableLayoutPanel1, 1, 15)
        Me.TableLayoutPanel2.Controls.Add(Me.lblLayerSource, 0, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.lblField, 0, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.lblNumPts, 0, 6)
        Me.TableLayoutPanel2.Controls.Add(Me.udNumPts, 1, 6)
        Me.TableLayoutPanel2.Controls.Add(Me.cboField, 1, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.cboLayerSource, 1, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.lblMaxDist, 0, 7)
        Me.TableLayoutPanel2.Controls.Add(Me.txtMaxDist, 1, 7)
        Me.TableLayoutPanel2.Controls.Add(Me.lblExponent, 0, 5)
        Me.TableLayoutPanel2.Controls.Add(Me.udExponent, 1, 5)
        Me.TableLayoutPanel2.Controls.Add(Me.Label6, 0, 10)
        Me.TableLayoutPanel2.Controls.Add(Me.cboLayerClip, 1, 10)
        Me.TableLayoutPanel2.Controls.Add(Me.cboCellSize, 0, 3)
        Me.TableLayoutPanel2.Controls.Add(Me.udCellSize, 1, 3)
        Me.TableLayoutPanel2.Controls.Add(Me.Label4, 0, 13)
        Me.TableLayoutPanel2.Controls.Add(Me.udNumCat, 1, 13)
        Me.TableLayoutPanel2.Controls.Add(Me.chkResetProjectClippingLayer, 0, 14)
        Me.TableLayoutPanel2.Controls.Add(Me.Label8, 0, 4)
        Me.TableLayoutPanel2.Controls.Add(Me.cboMethod, 1, 4)
        Me.TableLayoutPanel2.Controls.Add(Me.lblTolerance, 0, 8)
        Me.TableLayoutPanel2.Controls.Add(Me.txtTolerance, 1, 8)
        Me.TableLayoutPanel2.Controls.Add(Me.lblIterations, 0, 9)
        Me.TableLayoutPanel2.Controls.Add(Me.udIterations, 1, 9)
        Me.TableLayoutPanel2.Controls.Add(Me.chkIntersect, 0, 11)
        Me.TableLayoutPanel2.Controls.Add(Me.chkEnableDynamicGrid, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.chkSimplify, 0, 12)
        Me.TableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 16
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(392, 477)
        Me.TableLayoutPanel2.TabIndex = 0
        '
        'lblLayerSource
        '
        Me.lblLayerSource.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblLayerSource.AutoSize = True
        Me.lblLayerSource.Location = New System.Drawing.Point(3, 52)
        Me.lblLayerSource.Name = "lblLayerSource"
        Me.lblLayerSource.Size = New System.Drawing.Size(77, 15)
        Me.lblLayerSource.TabIndex = 1
        Me.lblLayerSource.Text = "Source &Layer:"
        '
        'lblField
        '
        Me.lblField.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblField.AutoSize = True
        Me.lblField.Location = New System.Drawing.Point(3, 81)
        Me.lblField.Name = "lblField"
        Me.lblField.Size = New System.Drawing.Size(85, 15)
        Me.lblField.TabIndex = 3
        Me.lblField.Text = "Attribute &Field:"
        '
        'lblNumPts
        '
        Me.lblNumPts.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblNumPts.AutoSize = True
        Me.lblNumPts.Location = New System.Drawing.Point(3, 197)
        Me.lblNumPts.Name = "lblNumPts"
        Me.lblNumPts.Size = New System.Drawing.Size(145, 15)
        Me.lblNumPts.TabIndex = 11
        Me.lblNumPts.Text = "&Number of Nearby Points:"
        '
        'udNumPts
        '
        Me.HelpProvider1.SetHelpString(Me.udNumPts, "The number of nearby points used to estimate each raster value")
        Me.udNumPts.Location = New System.Drawing.Point(183, 193)
        Me.udNumPts.Maximum = New Decimal(New Integer() {20, 0, 0, 0})
        Me.udNumPts.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.udNumPts.Name = "udNumPts"
        Me.HelpProvider1.SetShowHelp(Me.udNumPts, True)
        Me.udNumPts.Size = New System.Drawing.Size(66, 23)
        Me.udNumPts.TabIndex = 12
        Me.udNumPts.Value = New Decimal(New Integer() {5, 0, 0, 0})
        '
        'cboField
        '
        Me.cboField.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboField.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboField.FormattingEnabled = True
        Me.HelpProvider1.SetHelpString(Me.cboField, "Select which attribute field to obtain the numerical values from")
        Me.cboField.Location = New System.Drawing.Point(183, 77)
        Me.cboField.Name = "cboField"
        Me.HelpProvider1.SetShowHelp(Me.cboField, True)
        Me.cboField.Size = New System.Drawing.Size(206, 23)
        Me.cboField.TabIndex = 4
        '
        'cboLayerSource
        '
        Me.cboLayerSource.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboLayerSource.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboLayerSource.FormattingEnabled = True
        Me.HelpProvider1.SetHelpString(Me.cboLayerSource, "Select layer (like a points layer) that contains items with numerical attributes " &
        "that will be used to derive the grid layer")
        Me.cboLayerSource.Location = New System.Drawing.Point(183, 48)
        Me.cboLayerSource.Name = "cboLayerSource"
        Me.HelpProvider1.SetShowHelp(Me.cboLayerSource, True)
        Me.cboLayerSource.Size = New System.Drawing.Size(206, 23)
        Me.cboLayerSource.Sorted = True
        Me.cboLayerSource.TabIndex = 2
        '
        'lblMaxDist
        '
        Me.lblMaxDist.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblMaxDist.AutoSize = True
        Me.lblMaxDist.Location = New System.Drawing.Point(3, 226)
        Me.lblMaxDist.Name = "lblMaxDist"
        Me.lblMaxDist.Size = New System.Drawing.Size(113, 15)
        Me.lblMaxDist.TabIndex = 13
        Me.lblMaxDist.Text = "&Maximum Distance:"
        '
        'txtMaxDist
        '
        Me.HelpProvider1.SetHelpString(Me.txtMaxDist, "Points further away than this distance will not be included in weighting. Leave b" &
        "lank or zero to ignore this setting.")
        Me.txtMaxDist.Location = New System.Drawing.Point(183, 222)
        Me.txtMaxDist.Name = "txtMaxDist"
        Me.HelpProvider1.SetShowHelp(Me.txtMaxDist, True)
        Me.txtMaxDist.Size = New System.Drawing.Size(116, 23)
        Me.txtMaxDist.TabIndex = 14
        '
        'lblExponent
        '
        Me.lblExponent.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblExponent.AutoSize = True
        Me.lblExponent.Location = New System.Drawing.Point(3, 168)
        Me.lblExponent.Name = "lblExponent"
        Me.lblExponent.Size = New System.Drawing.Size(148, 15)
        Me.lblExponent.TabIndex = 9
        Me.lblExponent.Text = "Inverse &Distance Exponent:"
        '
        'udExponent
        '
        Me.HelpProvider1.SetHelpString(Me.udExponent, "Enter 1 for inverse distance, 2 for inverse distance squared, etc.")
        Me.udExponent.Location = New System.Drawing.Point(183, 164)
        Me.udExponent.Maximum = New Decimal(New Integer() {8, 0, 0, 0})
        Me.udExponent.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.udExponent.Name = "udExponent"
        Me.HelpProvider1.SetShowHelp(Me.udExponent, True)
        Me.udExponent.Size = New System.Drawing.Size(66, 23)
        Me.udExponent.TabIndex = 10
        Me.udExponent.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'Label6
        '
        Me.Label6.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label6.AutoSize = True
        Me.HelpProvider1.SetHelpString(Me.Label6, "Select vector layer to define extents of grid (polyline or points) or to clip to " &
        "(polygon)")
        Me.Label6.Location = New System.Drawing.Point(3, 313)
        Me.Label6.Name = "Label6"
        Me.HelpProvider1.SetShowHelp(Me.Label6, True)
        Me.Label6.Size = New System.Drawing.Size(86, 15)
        Me.Label6.TabIndex = 19
        Me.Label6.Text = "Clipping &Layer:"
        '
        'cboLayerClip
        '
        Me.cboLayerClip.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboLayerClip.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboLayerClip.FormattingEnabled = True
        Me.HelpProvider1.SetHelpString(Me.cboLayerClip, resources.GetString("cboLayerClip.HelpString"))
        Me.cboLayerClip.Location = New System.Drawing.Point(183, 309)
        Me.cboLayerClip.Name = "cboLayerClip"
        Me.HelpProvider1.SetShowHelp(Me.cboLayerClip, True)
        Me.cboLayerClip.Size = New System.Drawing.Size(206, 23)
        Me.cboLayerClip.Sorted = True
        Me.cboLayerClip.TabIndex = 20
        '
        'cboCellSize
        '
        Me.cboCellSize.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboCellSize.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboCellSize.FormattingEnabled = True
        Me.HelpProvider1.SetHelpString(Me.cboCellSize, "Select how the grid cell size will be computed")
        Me.cboCellSize.Items.AddRange(New Object() {"Cell Size (map units):", "Number of Cells Wide/Tall:"})
        Me.cboCellSize.Location = New System.Drawing.Point(3, 106)
        Me.cboCellSize.Name = "cboCellSize"
        Me.HelpProvider1.SetShowHelp(Me.cboCellSize, True)
        Me.cboCellSize.Size = New System.Drawing.Size(174, 23)
        Me.cboCellSize.TabIndex = 5
        '
        'udCellSize
        '
        Me.HelpProvider1.SetHelpString(Me.udCellSize, "Enter the grid size or the larger of the number of desired rows or column in the " &
        "grid")
        Me.udCellSize.Location = New System.Drawing.Point(183, 106)
        Me.udCellSize.Maximum = New Decimal(New Integer() {5000, 0, 0, 0})
        Me.udCellSize.Minimum = New Decimal(New Integer() {5, 0, 0, 0})
        Me.udCellSize.Name = "udCellSize"
        Me.HelpProvider1.SetShowHelp(Me.udCellSize, True)
        Me.udCellSize.Size = New System.Drawing.Size(66, 23)
        Me.udCellSize.TabIndex = 6
        Me.udCellSize.Value = New Decimal(New Integer() {5, 0, 0, 0})
        '
        'Label4
        '
        Me.Label4.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(3, 392)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(169, 15)
        Me.Label4.TabIndex = 23
        Me.Label4.Text = "Number of Legend &Categories:"
        '
        'udNumCat
        '
        Me.HelpProvider1.SetHelpString(Me.udNumCat, "Use this to indicate how many legend categories you want; the larger the number, " &
        "the more colors will be used to fit smaller intervals.")
        Me.udNumCat.Location = New System.Drawing.Point(183, 388)
        Me.udNumCat.Maximum = New Decimal(New Integer() {500, 0, 0, 0})
        Me.udNumCat.Minimum = New Decimal(New Integer() {5, 0, 0, 0})
        Me.udNumCat.Name = "udNumCat"
        Me.HelpProvider1.SetShowHelp(Me.udNumCat, True)
        Me.udNumCat.Size = New System.Drawing.Size(66, 23)
        Me.udNumCat.TabIndex = 24
        Me.udNumCat.Value = New Decimal(New Integer() {5, 0, 0, 0})
        '
        'chkResetProjectClippingLayer
        '
        Me.chkResetProjectClippingLayer.AutoSize = True
        Me.TableLayoutPanel2.SetColumnSpan(Me.chkResetProjectClippingLayer, 2)
        Me.HelpProvider1.SetHelpString(Me.chkResetProjectClippingLayer, "If checked, the WRDB project preferences will be updated with the selected size " &
        "and clipping layer.")
        Me.chkResetProjectClippingLayer.Location = New System.Drawing.Point(3, 417)
        Me.chkResetProjectClippingLayer.Name = "chkResetProjectClippingLayer"
        Me.HelpProvider1.SetShowHelp(Me.chkResetProjectClippingLayer, True)
        Me.chkResetProjectClippingLayer.Size = New System.Drawing.Size(214, 19)
        Me.chkResetProjectClippingLayer.TabIndex = 25
        Me.chkResetProjectClippingLayer.Text = "&Reset WRDB Project Clipping Layer?"
        Me.chkResetProjectClippingLayer.UseVisualStyleBackColor = True
        Me.chkResetProjectClippingLayer.Visible = False
        '
        'Label8
        '
        Me.Label8.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(3, 139)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(123, 15)
        Me.Label8.TabIndex = 7
        Me.Label8.Text = "&Interpolation Method:"
        '
        'cboMethod
        '
        Me.cboMethod.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboMethod.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboMethod.FormattingEnabled = True
        Me.HelpProvider1.SetHelpString(Me.cboMethod, "Select the interpolation method that will be used.")
        Me.cboMethod.Items.AddRange(New Object() {"Inverse Distance Weighted", "Spatial Smoothing"})
        Me.cboMethod.Location = New System.Drawing.Point(183, 135)
        Me.cboMethod.Name = "cboMethod"
        Me.HelpProvider1.SetShowHelp(Me.cboMethod, True)
        Me.cboMethod.Size = New System.Drawing.Size(206, 23)
        Me.cboMethod.TabIndex = 8
        '
        'lblTolerance
        '
        Me.lblTolerance.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblTolerance.AutoSize = True
        Me.HelpProvider1.SetHelpString(Me.lblTolerance, "")
        Me.lblTolerance.Location = New System.Drawing.Point(3, 255)
        Me.lblTolerance.Name = "lblTolerance"
        Me.HelpProvider1.SetShowHelp(Me.lblTolerance, True)
        Me.lblTolerance.Size = New System.Drawing.Size(107, 15)
        Me.lblTolerance.TabIndex = 15
        Me.lblTolerance.Text = "Solution &Tolerance:"
        '
        'txtTolerance
        '
        Me.HelpProvider1.SetHelpString(Me.txtTolerance, "Reduce this to make the interpolated surface better fit the data.")
        Me.txtTolerance.Location = New System.Drawing.Point(183, 251)
        Me.txtTolerance.Name = "txtTolerance"
        Me.HelpProvider1.SetShowHelp(Me.txtTolerance, True)
        Me.txtTolerance.Size = New System.Drawing.Size(116, 23)
        Me.txtTolerance.TabIndex = 16
        '
        'lblIterations
        '
        Me.lblIterations.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblIterations.AutoSize = True
        Me.lblIterations.Location = New System.Drawing.Point(3, 284)
        Me.lblIterations.Name = "lblIterations"
        Me.lblIterations.Size = New System.Drawing.Size(117, 15)
        Me.lblIterations.TabIndex = 17
        Me.lblIterations.Text = "Ma&ximum Iterations:"
        '
        'udIterations
        '
        Me.udIterations.Increment = New Decimal(New Integer() {100, 0, 0, 0})
        Me.udIterations.Location = New System.Drawing.Point(183, 280)
        Me.udIterations.Maximum = New Decimal(New Integer() {5000, 0, 0, 0})
        Me.udIterations.Minimum = New Decimal(New Integer() {100, 0, 0, 0})
        Me.udIterations.Name = "udIterations"
        Me.udIterations.Size = New System.Drawing.Size(66, 23)
        Me.udIterations.TabIndex = 18
        Me.udIterations.Value = New Decimal(New Integer() {1000, 0, 0, 0})
        '
        'chkIntersect
        '
        Me.chkIntersect.AutoSize = True
        Me.TableLayoutPanel2.SetColumnSpan(Me.chkIntersect, 2)
        Me.HelpProvider1.SetHelpString(Me.chkIntersect, "If checked, IDW scheme will check for intersections with clipping boundary and adj" &
        "ust.")
        Me.chkIntersect.Location = New System.Drawing.Point(3, 338)
        Me.chkIntersect.Name = "chkIntersect"
        Me.HelpProvider1.SetShowHelp(Me.chkIntersect, True)
        Me.chkIntersect.Size = New System.Drawing.Size(296, 19)
        Me.chkIntersect.TabIndex = 21
        Me.chkIntersect.Text = "&Advanced Interpolation (Obey Clipping Boundary)?"
        Me.chkIntersect.UseVisualStyleBackColor = True
        Me.chkIntersect.Visible = False
        '
        'chkEnableDynamicGrid
        '
        Me.chkEnableDynamicGrid.AutoSize = True
        Me.TableLayoutPanel2.SetColumnSpan(Me.chkEnableDynamicGrid, 2)
        Me.chkEnableDynamicGrid.Location = New System.Drawing.Point(3, 3)
        Me.chkEnableDynamicGrid.Name = "chkEnableDynamicGrid"
        Me.chkEnableDynamicGrid.Padding = New System.Windows.Forms.Padding(0, 10, 0, 10)
        Me.chkEnableDynamicGrid.Size = New System.Drawing.Size(329, 39)
        Me.chkEnableDynamicGrid.TabIndex = 0
        Me.chkEnableDynamicGrid.Text = "&Enable generation of dynamic grid layer for stations data?"
        Me.chkEnableDynamicGrid.UseVisualStyleBackColor = True
        Me.chkEnableDynamicGrid.Visible = False
        '
        'chkSimplify
        '
        Me.chkSimplify.AutoSize = True
        Me.TableLayoutPanel2.SetColumnSpan(Me.chkSimplify, 2)
        Me.HelpProvider1.SetHelpString(Me.chkSimplify, "If checked, the clipping boundary will be automatically simplified (vertices redu" &
        "ced). This may reduce processing time but had the unavoidable downside of removin" &
        "g any interior islands.")
        Me.chkSimplify.Location = New System.Drawing.Point(3, 363)
        Me.chkSimplify.Name = "chkSimplify"
        Me.HelpProvider1.SetShowHelp(Me.chkSimplify, True)
        Me.chkSimplify.Size = New System.Drawing.Size(176, 19)
        Me.chkSimplify.TabIndex = 22
        Me.chkSimplify.Text = "&Simplify Clipping Boundary?"
        Me.chkSimplify.UseVisualStyleBackColor = True
        Me.chkSimplify.Visible = False
        '
        'frmCreateGrid
        '
        Me.AcceptButton = Me.btnOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSize = True
        Me.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(392, 477)
        Me.Controls.Add(Me.TableLayoutPanel2)
        Me.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.HelpButton = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmCreateGrid"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Create Grid Layer"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel2.PerformLayout()
        CType(Me.udNumPts, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.udExponent, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.udCellSize, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.udNumCat, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.udIterations, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TableLayoutPanel1 As Windows.Forms.TableLayoutPanel
    Friend WithEvents btnOK As Windows.Forms.Button
    Friend WithEvents btnCancel As Windows.Forms.Button
    Friend WithEvents TableLayoutPanel2 As Windows.Forms.TableLayoutPanel
    Friend WithEvents lblLayerSource As Windows.Forms.Label
    Friend WithEvents lblField As Windows.Forms.Label
    Friend WithEvents lblNumPts As Windows.Forms.Label
    Friend WithEvents udNumPts As Windows.Forms.NumericUpDown
    Friend WithEvents cboField As Windows.Forms.ComboBox
    Friend WithEvents cboLayerSource As Windows.Forms.ComboBox
    Friend WithEvents lblMaxDist As Windows.Forms.Label
    Friend WithEvents txtMaxDist As Windows.Forms.TextBox
    Friend WithEvents lblExponent As Windows.Forms.Label
    Friend WithEvents udExponent As Windows.Forms.NumericUpDown
    Friend WithEvents HelpProvider1 As Windows.Forms.HelpProvider
    Friend WithEvents Label6 As Windows.Forms.Label
    Friend WithEvents cboLayerClip As Windows.Forms.ComboBox
    Friend WithEvents cboCellSize As Windows.Forms.ComboBox
    Friend WithEvents udCellSize As Windows.Forms.NumericUpDown
    Friend WithEvents Label4 As Windows.Forms.Label
    Friend WithEvents udNumCat As Windows.Forms.NumericUpDown
    Friend WithEvents chkResetProjectClippingLayer As Windows.Forms.CheckBox
    Friend WithEvents Label8 As Windows.Forms.Label
    Friend WithEvents cboMethod As Windows.Forms.ComboBox
    Friend WithEvents chkIntersect As Windows.Forms.CheckBox
    Friend WithEvents lblTolerance As Windows.Forms.Label
    Friend WithEvents txtTolerance As Windows.Forms.TextBox
    Friend WithEvents lblIterations As Windows.Forms.Label
    Friend WithEvents udIterations As Windows.Forms.NumericUpDown
    Friend WithEvents chkEnableDynamicGrid As Windows.Forms.CheckBox
    Friend WithEvents chkSimplify As Windows.Forms.CheckBox
End Class
