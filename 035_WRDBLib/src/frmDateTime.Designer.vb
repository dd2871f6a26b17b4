<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDateTime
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
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmDateTime))
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel
        Me.btnHelp = New System.Windows.Forms.Button
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.OK_Button = New System.Windows.Forms.Button
        Me.Cancel_Button = New System.Windows.Forms.Button
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel
        Me.lblRegGroup = New System.Windows.Forms.Label
        Me.cboRegGroup = New System.Windows.Forms.ComboBox
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.optStations = New System.Windows.Forms.RadioButton
        Me.optPCodes = New System.Windows.Forms.RadioButton
        Me.chkHighlightEmpty = New System.Windows.Forms.CheckBox
        Me.chkHighlightExcursions = New System.Windows.Forms.CheckBox
        Me.lblAggregate = New System.Windows.Forms.Label
        Me.cboAggregate = New System.Windows.Forms.ComboBox
        Me.lblDisplay = New System.Windows.Forms.Label
        Me.cboDisplay = New System.Windows.Forms.ComboBox
        Me.chkAddRows = New System.Windows.Forms.CheckBox
        Me.lblWtdAvgField = New System.Windows.Forms.Label
        Me.cboWtdAvgField = New System.Windows.Forms.ComboBox
        Me.HelpProvider1 = New System.Windows.Forms.HelpProvider
        Me.TableLayoutPanel1.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.ColumnCount = 3
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        Me.TableLayoutPanel1.Controls.Add(Me.btnHelp, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.OK_Button, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Cancel_Button, 2, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(14, 272)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(370, 33)
        Me.TableLayoutPanel1.TabIndex = 1
        '
        'btnHelp
        '
        Me.btnHelp.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnHelp.BackColor = System.Drawing.Color.Transparent
        Me.btnHelp.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnHelp.ImageIndex = 3
        Me.btnHelp.ImageList = Me.ImageList1
        Me.btnHelp.Location = New System.Drawing.Point(3, 3)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(74, 27)
        Me.btnHelp.TabIndex = 0
        Me.btnHelp.Text = "&Help"
        Me.btnHelp.UseVisualStyleBackColor = True
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Fuchsia
        Me.ImageList1.Images.SetKeyName(0, "Find.bmp")
        Me.ImageList1.Images.SetKeyName(1, "Filter2.bmp")
        Me.ImageList1.Images.SetKeyName(2, "Relationships.bmp")
        Me.ImageList1.Images.SetKeyName(3, "Help.png")
        '
        'OK_Button
        '
        Me.OK_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.OK_Button.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.OK_Button.Location = New System.Drawing.Point(205, 3)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(78, 27)
        Me.OK_Button.TabIndex = 1
        Me.OK_Button.Text = "OK"
        '
        'Cancel_Button
        '
        Me.Cancel_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.Location = New System.Drawing.Point(289, 3)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(78, 27)
        Me.Cancel_Button.TabIndex = 2
        Me.Cancel_Button.Text = "Cancel"
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.AutoSize = True
        Me.TableLayoutPanel2.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.TableLayoutPanel2.ColumnCount = 2
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.Controls.Add(Me.lblRegGroup, 0, 7)
        Me.TableLayoutPanel2.Controls.Add(Me.cboRegGroup, 1, 7)
        Me.TableLayoutPanel2.Controls.Add(Me.GroupBox1, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.chkHighlightEmpty, 0, 5)
        Me.TableLayoutPanel2.Controls.Add(Me.chkHighlightExcursions, 0, 6)
        Me.TableLayoutPanel2.Controls.Add(Me.lblAggregate, 0, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.cboAggregate, 1, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.lblDisplay, 0, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.cboDisplay, 1, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.chkAddRows, 0, 4)
        Me.TableLayoutPanel2.Controls.Add(Me.lblWtdAvgField, 0, 3)
        Me.TableLayoutPanel2.Controls.Add(Me.cboWtdAvgField, 1, 3)
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(14, 14)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 8
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 59.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 23.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(370, 250)
        Me.TableLayoutPanel2.TabIndex = 0
        '
        'lblRegGroup
        '
        Me.lblRegGroup.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblRegGroup.AutoSize = True
        Me.lblRegGroup.Enabled = False
        Me.lblRegGroup.Location = New System.Drawing.Point(3, 228)
        Me.lblRegGroup.Name = "lblRegGroup"
        Me.lblRegGroup.Size = New System.Drawing.Size(144, 15)
        Me.lblRegGroup.TabIndex = 10
        Me.lblRegGroup.Text = "&Criteria Regulatory Group:"
        '
        'cboRegGroup
        '
        Me.cboRegGroup.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboRegGroup.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboRegGroup.Enabled = False
        Me.cboRegGroup.FormattingEnabled = True
        Me.HelpProvider1.SetHelpString(Me.cboRegGroup, "Select the name of the regulatory group defined in the Criteria support table to b" & _
                "e used for determining criteria violations.")
        Me.cboRegGroup.Items.AddRange(New Object() {"Basin_Name", "Branch_ID", "County_Name", "EcoRegion", "HUC", "Other", "PlanRegion", "Reach_ID", "Remarks", "Station_ID", "Station_Type", "WaterBodyType"})
        Me.cboRegGroup.Location = New System.Drawing.Point(153, 224)
        Me.cboRegGroup.Name = "cboRegGroup"
        Me.HelpProvider1.SetShowHelp(Me.cboRegGroup, True)
        Me.cboRegGroup.Size = New System.Drawing.Size(214, 23)
        Me.cboRegGroup.Sorted = True
        Me.cboRegGroup.TabIndex = 11
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel2.SetColumnSpan(Me.GroupBox1, 2)
        Me.GroupBox1.Controls.Add(Me.optStations)
        Me.GroupBox1.Controls.Add(Me.optPCodes)
        Me.HelpProvider1.SetHelpString(Me.GroupBox1, "You can select the format of the date-time report here.")
        Me.GroupBox1.Location = New System.Drawing.Point(3, 3)
        Me.GroupBox1.Name = "GroupBox1"
        Me.HelpProvider1.SetShowHelp(Me.GroupBox1, True)
        Me.GroupBox1.Size = New System.Drawing.Size(364, 53)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Columns Contain:"
        '
        'optStations
        '
        Me.optStations.AutoSize = True
        Me.HelpProvider1.SetHelpString(Me.optStations, "Rows contain date-times and parameters, columns contain stations.")
        Me.optStations.Location = New System.Drawing.Point(203, 22)
        Me.optStations.Name = "optStations"
        Me.HelpProvider1.SetShowHelp(Me.optStations, True)
        Me.optStations.Size = New System.Drawing.Size(67, 19)
        Me.optStations.TabIndex = 0
        Me.optStations.TabStop = True
        Me.optStations.Text = "&Stations"
        Me.optStations.UseVisualStyleBackColor = True
        '
        'optPCodes
        '
        Me.optPCodes.AutoSize = True
        Me.HelpProvider1.SetHelpString(Me.optPCodes, "Rows contain date-times and stations, columns contain parameters.")
        Me.optPCodes.Location = New System.Drawing.Point(38, 23)
        Me.optPCodes.Name = "optPCodes"
        Me.HelpProvider1.SetShowHelp(Me.optPCodes, True)
        Me.optPCodes.Size = New System.Drawing.Size(84, 19)
        Me.optPCodes.TabIndex = 1
        Me.optPCodes.TabStop = True
        Me.optPCodes.Text = "&Parameters"
        Me.optPCodes.UseVisualStyleBackColor = True
        '
        'chkHighlightEmpty
        '
        Me.chkHighlightEmpty.AutoSize = True
        Me.TableLayoutPanel2.SetColumnSpan(Me.chkHighlightEmpty, 2)
        Me.HelpProvider1.SetHelpString(Me.chkHighlightEmpty, "If checked, empty cells in the cross-tab report will be highlighted in color.")
        Me.chkHighlightEmpty.Location = New System.Drawing.Point(3, 174)
        Me.chkHighlightEmpty.Name = "chkHighlightEmpty"
        Me.HelpProvider1.SetShowHelp(Me.chkHighlightEmpty, True)
        Me.chkHighlightEmpty.Size = New System.Drawing.Size(141, 19)
        Me.chkHighlightEmpty.TabIndex = 8
        Me.chkHighlightEmpty.Text = "Highlight &Empty Cells"
        Me.chkHighlightEmpty.UseVisualStyleBackColor = True
        '
        'chkHighlightExcursions
        '
        Me.chkHighlightExcursions.AutoSize = True
        Me.TableLayoutPanel2.SetColumnSpan(Me.chkHighlightExcursions, 2)
        Me.HelpProvider1.SetHelpString(Me.chkHighlightExcursions, "If checked, cells contiaining values outside the criteria limits identified in th" & _
                "e PCodes table (or overridden in the Criteria table).")
        Me.chkHighlightExcursions.Location = New System.Drawing.Point(3, 199)
        Me.chkHighlightExcursions.Name = "chkHighlightExcursions"
        Me.HelpProvider1.SetShowHelp(Me.chkHighlightExcursions, True)
        Me.chkHighlightExcursions.Size = New System.Drawing.Size(135, 19)
        Me.chkHighlightExcursions.TabIndex = 9
        Me.chkHighlightExcursions.Text = "Highlight E&xcursions"
        Me.chkHighlightExcursions.UseVisualStyleBackColor = True
        '
        'lblAggregate
        '
        Me.lblAggregate.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblAggregate.AutoSize = True
        Me.lblAggregate.Location = New System.Drawing.Point(3, 66)
        Me.lblAggregate.Name = "lblAggregate"
        Me.lblAggregate.Size = New System.Drawing.Size(116, 15)
        Me.lblAggregate.TabIndex = 1
        Me.lblAggregate.Text = "&Aggregation Option:"
        '
        'cboAggregate
        '
        Me.cboAggregate.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboAggregate.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboAggregate.FormattingEnabled = True
        Me.HelpProvider1.SetHelpString(Me.cboAggregate, "Select the aggregation period over which values will be combined.")
        Me.cboAggregate.Items.AddRange(New Object() {"None", "Day", "Month", "Year"})
        Me.cboAggregate.Location = New System.Drawing.Point(153, 62)
        Me.cboAggregate.Name = "cboAggregate"
        Me.HelpProvider1.SetShowHelp(Me.cboAggregate, True)
        Me.cboAggregate.Size = New System.Drawing.Size(214, 23)
        Me.cboAggregate.TabIndex = 2
        '
        'lblDisplay
        '
        Me.lblDisplay.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblDisplay.AutoSize = True
        Me.lblDisplay.Location = New System.Drawing.Point(3, 95)
        Me.lblDisplay.Name = "lblDisplay"
        Me.lblDisplay.Size = New System.Drawing.Size(104, 15)
        Me.lblDisplay.TabIndex = 3
        Me.lblDisplay.Text = "&Display Results As:"
        '
        'cboDisplay
        '
        Me.cboDisplay.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboDisplay.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboDisplay.FormattingEnabled = True
        Me.HelpProvider1.SetHelpString(Me.cboDisplay, resources.GetString("cboDisplay.HelpString"))
        Me.cboDisplay.Items.AddRange(New Object() {"Numeric Lists", "RCodes/Detection Lmt Lists", "Averages", "Weighted Averages", "Minima", "Maxima"})
        Me.cboDisplay.Location = New System.Drawing.Point(153, 91)
        Me.cboDisplay.Name = "cboDisplay"
        Me.HelpProvider1.SetShowHelp(Me.cboDisplay, True)
        Me.cboDisplay.Size = New System.Drawing.Size(214, 23)
        Me.cboDisplay.TabIndex = 4
        '
        'chkAddRows
        '
        Me.chkAddRows.AutoSize = True
        Me.TableLayoutPanel2.SetColumnSpan(Me.chkAddRows, 2)
        Me.HelpProvider1.SetHelpString(Me.chkAddRows, "If checked and the Aggregation Option is not None, empty rows will be inserted as" & _
                " placeholders for missing data.")
        Me.chkAddRows.Location = New System.Drawing.Point(3, 149)
        Me.chkAddRows.Name = "chkAddRows"
        Me.HelpProvider1.SetShowHelp(Me.chkAddRows, True)
        Me.chkAddRows.Size = New System.Drawing.Size(210, 19)
        Me.chkAddRows.TabIndex = 7
        Me.chkAddRows.Text = "Add Empty Rows for &Missing Dates"
        Me.chkAddRows.UseVisualStyleBackColor = True
        '
        'lblWtdAvgField
        '
        Me.lblWtdAvgField.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblWtdAvgField.AutoSize = True
        Me.lblWtdAvgField.Location = New System.Drawing.Point(3, 124)
        Me.lblWtdAvgField.Name = "lblWtdAvgField"
        Me.lblWtdAvgField.Size = New System.Drawing.Size(93, 15)
        Me.lblWtdAvgField.TabIndex = 5
        Me.lblWtdAvgField.Text = "&Weighting Field:"
        Me.lblWtdAvgField.Visible = False
        '
        'cboWtdAvgField
        '
        Me.cboWtdAvgField.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboWtdAvgField.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboWtdAvgField.FormattingEnabled = True
        Me.HelpProvider1.SetHelpString(Me.cboWtdAvgField, resources.GetString("cboWtdAvgField.HelpString"))
        Me.cboWtdAvgField.Items.AddRange(New Object() {"Station_Type", "Data_Freq", "Latitude", "Longitude", "Elevation", "HUC", "Branch_ID", "River_Mile", "Reach_ID", "Dr_Area", "Agency", "Ref_ID", "Remarks", "Other", "WaterBodyType", "Basin_Name", "EcoRegion", "PlanRegion"})
        Me.cboWtdAvgField.Location = New System.Drawing.Point(153, 120)
        Me.cboWtdAvgField.Name = "cboWtdAvgField"
        Me.HelpProvider1.SetShowHelp(Me.cboWtdAvgField, True)
        Me.cboWtdAvgField.Size = New System.Drawing.Size(214, 23)
        Me.cboWtdAvgField.TabIndex = 6
        Me.cboWtdAvgField.Visible = False
        '
        'frmDateTime
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoValidate = System.Windows.Forms.AutoValidate.EnablePreventFocusChange
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(396, 317)
        Me.Controls.Add(Me.TableLayoutPanel2)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.HelpButton = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmDateTime"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Date-Time Report Options"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel2.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents HelpProvider1 As System.Windows.Forms.HelpProvider
    Friend WithEvents lblRegGroup As System.Windows.Forms.Label
    Friend WithEvents cboRegGroup As System.Windows.Forms.ComboBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents optStations As System.Windows.Forms.RadioButton
    Friend WithEvents optPCodes As System.Windows.Forms.RadioButton
    Friend WithEvents chkHighlightEmpty As System.Windows.Forms.CheckBox
    Friend WithEvents chkHighlightExcursions As System.Windows.Forms.CheckBox
    Friend WithEvents lblAggregate As System.Windows.Forms.Label
    Friend WithEvents cboAggregate As System.Windows.Forms.ComboBox
    Friend WithEvents lblDisplay As System.Windows.Forms.Label
    Friend WithEvents cboDisplay As System.Windows.Forms.ComboBox
    Friend WithEvents chkAddRows As System.Windows.Forms.CheckBox
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents btnHelp As System.Windows.Forms.Button
    Friend WithEvents lblWtdAvgField As System.Windows.Forms.Label
    Friend WithEvents cboWtdAvgField As System.Windows.Forms.ComboBox
    
End Class
