Imports WRDB.Controls

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDataEntry
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
        If Disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(Disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Public WithEvents btnSave As System.Windows.Forms.Button
    Public WithEvents btnLoad As System.Windows.Forms.Button
    Public WithEvents fraData As System.Windows.Forms.GroupBox
    Public WithEvents btnCancel As System.Windows.Forms.Button
    Public WithEvents btnAdd As System.Windows.Forms.Button
    Public WithEvents chkDST As System.Windows.Forms.CheckBox
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmDataEntry))
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.btnSave = New System.Windows.Forms.Button()
        Me.btnLoad = New System.Windows.Forms.Button()
        Me.fraData = New System.Windows.Forms.GroupBox()
        Me.lnkRemoveUnused = New System.Windows.Forms.LinkLabel()
        Me.dgvData = New System.Windows.Forms.DataGridView()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnAdd = New System.Windows.Forms.Button()
        Me.tblDefaults = New System.Windows.Forms.TableLayoutPanel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtDescription = New System.Windows.Forms.TextBox()
        Me.cboStationID = New System.Windows.Forms.ComboBox()
        Me.cboPCode = New System.Windows.Forms.ComboBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.cboCCode = New System.Windows.Forms.ComboBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.cboQCode = New System.Windows.Forms.ComboBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.cboAgency = New System.Windows.Forms.ComboBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.txtLEW = New System.Windows.Forms.TextBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.txtDepth = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtDateTime = New System.Windows.Forms.TextBox()
        Me.btnLoadLast = New System.Windows.Forms.Button()
        Me.chkDST = New System.Windows.Forms.CheckBox()
        Me.HelpProvider1 = New System.Windows.Forms.HelpProvider()
        Me.btnHelp = New System.Windows.Forms.Button()
        Me.btnClear = New System.Windows.Forms.Button()
        Me.btnJournal = New System.Windows.Forms.Button()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.TableLayoutPanel3 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.fraData.SuspendLayout()
        CType(Me.dgvData, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tblDefaults.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.TableLayoutPanel3.SuspendLayout()
        Me.SuspendLayout()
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
        Me.ImageList1.Images.SetKeyName(5, "AddTableHS.png")
        Me.ImageList1.Images.SetKeyName(6, "NewDocumentHS.png")
        '
        'btnSave
        '
        Me.btnSave.BackColor = System.Drawing.SystemColors.Control
        Me.btnSave.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnSave.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.btnSave.ForeColor = System.Drawing.SystemColors.ControlText
        Me.HelpProvider1.SetHelpString(Me.btnSave, "After specifying all the header information, click this to save all header inform" & _
        "ation (data entry template) to a header (.HDR) file that can be reused")
        Me.btnSave.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnSave.ImageIndex = 2
        Me.btnSave.ImageList = Me.ImageList1
        Me.btnSave.Location = New System.Drawing.Point(780, 3)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.HelpProvider1.SetShowHelp(Me.btnSave, True)
        Me.btnSave.Size = New System.Drawing.Size(85, 27)
        Me.btnSave.TabIndex = 3
        Me.btnSave.Text = "&Save..."
        Me.btnSave.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnSave.UseVisualStyleBackColor = True
        '
        'btnLoad
        '
        Me.btnLoad.BackColor = System.Drawing.SystemColors.Control
        Me.btnLoad.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnLoad.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.btnLoad.ForeColor = System.Drawing.SystemColors.ControlText
        Me.HelpProvider1.SetHelpString(Me.btnLoad, "Click this to load header information (data entry template) from a previously-sav" & _
        "ed header (.HDR) file")
        Me.btnLoad.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnLoad.ImageIndex = 1
        Me.btnLoad.ImageList = Me.ImageList1
        Me.btnLoad.Location = New System.Drawing.Point(689, 3)
        Me.btnLoad.Name = "btnLoad"
        Me.btnLoad.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.HelpProvider1.SetShowHelp(Me.btnLoad, True)
        Me.btnLoad.Size = New System.Drawing.Size(85, 27)
        Me.btnLoad.TabIndex = 2
        Me.btnLoad.Text = "&Load..."
        Me.btnLoad.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnLoad.UseVisualStyleBackColor = True
        '
        'fraData
        '
        Me.fraData.BackColor = System.Drawing.SystemColors.Control
        Me.fraData.Controls.Add(Me.lnkRemoveUnused)
        Me.fraData.Controls.Add(Me.dgvData)
        Me.fraData.Dock = System.Windows.Forms.DockStyle.Fill
        Me.fraData.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.fraData.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraData.Location = New System.Drawing.Point(3, 194)
        Me.fraData.Name = "fraData"
        Me.fraData.Padding = New System.Windows.Forms.Padding(7, 6, 7, 6)
        Me.fraData.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraData.Size = New System.Drawing.Size(868, 238)
        Me.fraData.TabIndex = 2
        Me.fraData.TabStop = False
        Me.fraData.Text = "Data Entry:"
        '
        'lnkRemoveUnused
        '
        Me.lnkRemoveUnused.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lnkRemoveUnused.AutoSize = True
        Me.lnkRemoveUnused.BackColor = System.Drawing.SystemColors.Control
        Me.HelpProvider1.SetHelpString(Me.lnkRemoveUnused, "Click this link to remove all columns that have the keyword ""Ignore"".")
        Me.lnkRemoveUnused.Location = New System.Drawing.Point(715, 0)
        Me.lnkRemoveUnused.Name = "lnkRemoveUnused"
        Me.HelpProvider1.SetShowHelp(Me.lnkRemoveUnused, True)
        Me.lnkRemoveUnused.Size = New System.Drawing.Size(144, 15)
        Me.lnkRemoveUnused.TabIndex = 0
        Me.lnkRemoveUnused.TabStop = True
        Me.lnkRemoveUnused.Text = "Remove Unused Columns"
        Me.lnkRemoveUnused.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'dgvData
        '
        Me.dgvData.AllowUserToAddRows = False
        Me.dgvData.AllowUserToDeleteRows = False
        Me.dgvData.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvData.Dock = System.Windows.Forms.DockStyle.Fill
        Me.HelpProvider1.SetHelpString(Me.dgvData, resources.GetString("dgvData.HelpString"))
        Me.dgvData.Location = New System.Drawing.Point(7, 22)
        Me.dgvData.Name = "dgvData"
        Me.dgvData.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.CellSelect
        Me.HelpProvider1.SetShowHelp(Me.dgvData, True)
        Me.dgvData.Size = New System.Drawing.Size(854, 210)
        Me.dgvData.TabIndex = 1
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnCancel.BackColor = System.Drawing.SystemColors.Control
        Me.btnCancel.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.btnCancel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.HelpProvider1.SetHelpString(Me.btnCancel, "After all data have been added to the table, click this button to close the form a" & _
        "nd proceed with the import.")
        Me.btnCancel.Location = New System.Drawing.Point(789, 3)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.HelpProvider1.SetShowHelp(Me.btnCancel, True)
        Me.btnCancel.Size = New System.Drawing.Size(76, 27)
        Me.btnCancel.TabIndex = 4
        Me.btnCancel.TabStop = False
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'btnAdd
        '
        Me.btnAdd.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnAdd.BackColor = System.Drawing.SystemColors.Control
        Me.btnAdd.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnAdd.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.btnAdd.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.btnAdd.ForeColor = System.Drawing.SystemColors.ControlText
        Me.HelpProvider1.SetHelpString(Me.btnAdd, resources.GetString("btnAdd.HelpString"))
        Me.btnAdd.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnAdd.ImageIndex = 5
        Me.btnAdd.ImageList = Me.ImageList1
        Me.btnAdd.Location = New System.Drawing.Point(663, 3)
        Me.btnAdd.Name = "btnAdd"
        Me.btnAdd.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.HelpProvider1.SetShowHelp(Me.btnAdd, True)
        Me.btnAdd.Size = New System.Drawing.Size(120, 27)
        Me.btnAdd.TabIndex = 3
        Me.btnAdd.TabStop = False
        Me.btnAdd.Text = "    &Add To Table"
        Me.btnAdd.UseVisualStyleBackColor = True
        '
        'tblDefaults
        '
        Me.tblDefaults.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tblDefaults.AutoSize = True
        Me.tblDefaults.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tblDefaults.CellBorderStyle = System.Windows.Forms.TableLayoutPanelCellBorderStyle.[Single]
        Me.tblDefaults.ColumnCount = 4
        Me.tblDefaults.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tblDefaults.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 60.0!))
        Me.tblDefaults.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tblDefaults.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 40.0!))
        Me.tblDefaults.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 23.0!))
        Me.tblDefaults.Controls.Add(Me.Label1, 0, 0)
        Me.tblDefaults.Controls.Add(Me.Label2, 0, 2)
        Me.tblDefaults.Controls.Add(Me.Label3, 0, 3)
        Me.tblDefaults.Controls.Add(Me.txtDescription, 1, 0)
        Me.tblDefaults.Controls.Add(Me.cboStationID, 1, 2)
        Me.tblDefaults.Controls.Add(Me.cboPCode, 1, 3)
        Me.tblDefaults.Controls.Add(Me.Label4, 0, 4)
        Me.tblDefaults.Controls.Add(Me.cboCCode, 1, 4)
        Me.tblDefaults.Controls.Add(Me.Label7, 2, 0)
        Me.tblDefaults.Controls.Add(Me.cboQCode, 3, 0)
        Me.tblDefaults.Controls.Add(Me.Label8, 2, 1)
        Me.tblDefaults.Controls.Add(Me.cboAgency, 3, 1)
        Me.tblDefaults.Controls.Add(Me.Label13, 2, 2)
        Me.tblDefaults.Controls.Add(Me.txtLEW, 3, 2)
        Me.tblDefaults.Controls.Add(Me.Label14, 2, 3)
        Me.tblDefaults.Controls.Add(Me.txtDepth, 3, 3)
        Me.tblDefaults.Controls.Add(Me.Label5, 0, 1)
        Me.tblDefaults.Controls.Add(Me.txtDateTime, 1, 1)
        Me.HelpProvider1.SetHelpString(Me.tblDefaults, resources.GetString("tblDefaults.HelpString"))
        Me.tblDefaults.Location = New System.Drawing.Point(0, 60)
        Me.tblDefaults.Margin = New System.Windows.Forms.Padding(0)
        Me.tblDefaults.Name = "tblDefaults"
        Me.tblDefaults.Padding = New System.Windows.Forms.Padding(12, 0, 12, 0)
        Me.tblDefaults.RowCount = 5
        Me.tblDefaults.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblDefaults.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblDefaults.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblDefaults.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblDefaults.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblDefaults.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 21.0!))
        Me.tblDefaults.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 21.0!))
        Me.HelpProvider1.SetShowHelp(Me.tblDefaults, True)
        Me.tblDefaults.Size = New System.Drawing.Size(874, 131)
        Me.tblDefaults.TabIndex = 0
        '
        'Label1
        '
        Me.Label1.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(16, 6)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(70, 15)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "&Description:"
        '
        'Label2
        '
        Me.Label2.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(16, 58)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(61, 15)
        Me.Label2.TabIndex = 4
        Me.Label2.Text = "&Station ID:"
        '
        'Label3
        '
        Me.Label3.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(16, 84)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(45, 15)
        Me.Label3.TabIndex = 6
        Me.Label3.Text = "&PCode:"
        '
        'txtDescription
        '
        Me.txtDescription.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtDescription.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.HelpProvider1.SetHelpString(Me.txtDescription, "Enter a brief description of this import operation (optional); it is stored in the" & _
        " Tracking table if you choose to log import operations.")
        Me.txtDescription.Location = New System.Drawing.Point(91, 3)
        Me.txtDescription.Margin = New System.Windows.Forms.Padding(1)
        Me.txtDescription.Name = "txtDescription"
        Me.HelpProvider1.SetShowHelp(Me.txtDescription, True)
        Me.txtDescription.Size = New System.Drawing.Size(425, 21)
        Me.txtDescription.TabIndex = 1
        '
        'cboStationID
        '
        Me.cboStationID.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboStationID.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboStationID.FormattingEnabled = True
        Me.HelpProvider1.SetHelpString(Me.cboStationID, "If not column is mapped to this field, the value you select here will be assigned " & _
        "to all records that are imported. Leave blank if you want no default value assign" & _
        "ed to this field.")
        Me.cboStationID.Location = New System.Drawing.Point(91, 55)
        Me.cboStationID.Margin = New System.Windows.Forms.Padding(1)
        Me.cboStationID.Name = "cboStationID"
        Me.HelpProvider1.SetShowHelp(Me.cboStationID, True)
        Me.cboStationID.Size = New System.Drawing.Size(425, 23)
        Me.cboStationID.TabIndex = 5
        '
        'cboPCode
        '
        Me.cboPCode.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboPCode.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboPCode.FormattingEnabled = True
        Me.HelpProvider1.SetHelpString(Me.cboPCode, "If not column is mapped to this field, the value you select here will be assigned " & _
        "to all records that are imported. Leave blank if you want no default value assign" & _
        "ed to this field.")
        Me.cboPCode.Location = New System.Drawing.Point(91, 81)
        Me.cboPCode.Margin = New System.Windows.Forms.Padding(1)
        Me.cboPCode.Name = "cboPCode"
        Me.HelpProvider1.SetShowHelp(Me.cboPCode, True)
        Me.cboPCode.Size = New System.Drawing.Size(425, 23)
        Me.cboPCode.TabIndex = 7
        '
        'Label4
        '
        Me.Label4.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(16, 110)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(46, 15)
        Me.Label4.TabIndex = 8
        Me.Label4.Text = "&CCode:"
        '
        'cboCCode
        '
        Me.cboCCode.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboCCode.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboCCode.FormattingEnabled = True
        Me.HelpProvider1.SetHelpString(Me.cboCCode, "If not column is mapped to this field, the value you select here will be assigned " & _
        "to all records that are imported. Leave blank if you want no default value assign" & _
        "ed to this field.")
        Me.cboCCode.Location = New System.Drawing.Point(91, 106)
        Me.cboCCode.Margin = New System.Windows.Forms.Padding(1)
        Me.cboCCode.Name = "cboCCode"
        Me.HelpProvider1.SetShowHelp(Me.cboCCode, True)
        Me.cboCCode.Size = New System.Drawing.Size(425, 23)
        Me.cboCCode.TabIndex = 9
        '
        'Label7
        '
        Me.Label7.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(521, 6)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(47, 15)
        Me.Label7.TabIndex = 10
        Me.Label7.Text = "&QCode:"
        '
        'cboQCode
        '
        Me.cboQCode.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboQCode.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboQCode.FormattingEnabled = True
        Me.HelpProvider1.SetHelpString(Me.cboQCode, "If not column is mapped to this field, the value you select here will be assigned " & _
        "to all records that are imported. Leave blank if you want no default value assign" & _
        "ed to this field.")
        Me.cboQCode.Location = New System.Drawing.Point(576, 2)
        Me.cboQCode.Margin = New System.Windows.Forms.Padding(1)
        Me.cboQCode.Name = "cboQCode"
        Me.HelpProvider1.SetShowHelp(Me.cboQCode, True)
        Me.cboQCode.Size = New System.Drawing.Size(284, 23)
        Me.cboQCode.TabIndex = 11
        '
        'Label8
        '
        Me.Label8.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(521, 32)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(50, 15)
        Me.Label8.TabIndex = 12
        Me.Label8.Text = "&Agency:"
        '
        'cboAgency
        '
        Me.cboAgency.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboAgency.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboAgency.FormattingEnabled = True
        Me.HelpProvider1.SetHelpString(Me.cboAgency, "If not column is mapped to this field, the value you select here will be assigned " & _
        "to all records that are imported. Leave blank if you want no default value assign" & _
        "ed to this field.")
        Me.cboAgency.Location = New System.Drawing.Point(576, 29)
        Me.cboAgency.Margin = New System.Windows.Forms.Padding(1)
        Me.cboAgency.Name = "cboAgency"
        Me.HelpProvider1.SetShowHelp(Me.cboAgency, True)
        Me.cboAgency.Size = New System.Drawing.Size(284, 23)
        Me.cboAgency.TabIndex = 13
        '
        'Label13
        '
        Me.Label13.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(521, 58)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(33, 15)
        Me.Label13.TabIndex = 14
        Me.Label13.Text = "&LEW:"
        '
        'txtLEW
        '
        Me.txtLEW.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.HelpProvider1.SetHelpString(Me.txtLEW, "If no column is mapped to this field, the value you enter here will be assigned t" & _
        "o all imported records.")
        Me.txtLEW.Location = New System.Drawing.Point(576, 54)
        Me.txtLEW.Margin = New System.Windows.Forms.Padding(1)
        Me.txtLEW.Name = "txtLEW"
        Me.HelpProvider1.SetShowHelp(Me.txtLEW, True)
        Me.txtLEW.Size = New System.Drawing.Size(284, 23)
        Me.txtLEW.TabIndex = 15
        '
        'Label14
        '
        Me.Label14.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(521, 84)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(42, 15)
        Me.Label14.TabIndex = 16
        Me.Label14.Text = "&Depth:"
        '
        'txtDepth
        '
        Me.txtDepth.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.HelpProvider1.SetHelpString(Me.txtDepth, "If no column is mapped to this field, the value you enter here will be assigned t" & _
        "o all imported records.")
        Me.txtDepth.Location = New System.Drawing.Point(576, 80)
        Me.txtDepth.Margin = New System.Windows.Forms.Padding(1)
        Me.txtDepth.Name = "txtDepth"
        Me.HelpProvider1.SetShowHelp(Me.txtDepth, True)
        Me.txtDepth.Size = New System.Drawing.Size(284, 23)
        Me.txtDepth.TabIndex = 17
        '
        'Label5
        '
        Me.Label5.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(16, 32)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(66, 15)
        Me.Label5.TabIndex = 2
        Me.Label5.Text = "Date-&Time:"
        '
        'txtDateTime
        '
        Me.txtDateTime.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.HelpProvider1.SetHelpString(Me.txtDateTime, resources.GetString("txtDateTime.HelpString"))
        Me.txtDateTime.Location = New System.Drawing.Point(91, 28)
        Me.txtDateTime.Margin = New System.Windows.Forms.Padding(1)
        Me.txtDateTime.Name = "txtDateTime"
        Me.HelpProvider1.SetShowHelp(Me.txtDateTime, True)
        Me.txtDateTime.Size = New System.Drawing.Size(425, 23)
        Me.txtDateTime.TabIndex = 3
        '
        'btnLoadLast
        '
        Me.btnLoadLast.BackColor = System.Drawing.SystemColors.Control
        Me.btnLoadLast.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnLoadLast.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.btnLoadLast.ForeColor = System.Drawing.SystemColors.ControlText
        Me.HelpProvider1.SetHelpString(Me.btnLoadLast, "Click this to load the header information (data entry template) in effect the las" & _
        "t time this form was used.")
        Me.btnLoadLast.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnLoadLast.ImageIndex = 4
        Me.btnLoadLast.ImageList = Me.ImageList1
        Me.btnLoadLast.Location = New System.Drawing.Point(586, 3)
        Me.btnLoadLast.Name = "btnLoadLast"
        Me.btnLoadLast.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.HelpProvider1.SetShowHelp(Me.btnLoadLast, True)
        Me.btnLoadLast.Size = New System.Drawing.Size(97, 27)
        Me.btnLoadLast.TabIndex = 1
        Me.btnLoadLast.Text = "Load La&st"
        Me.btnLoadLast.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnLoadLast.UseVisualStyleBackColor = True
        '
        'chkDST
        '
        Me.chkDST.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.chkDST.AutoSize = True
        Me.chkDST.BackColor = System.Drawing.SystemColors.Control
        Me.chkDST.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkDST.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.chkDST.ForeColor = System.Drawing.SystemColors.ControlText
        Me.HelpProvider1.SetHelpString(Me.chkDST, resources.GetString("chkDST.HelpString"))
        Me.chkDST.Location = New System.Drawing.Point(3, 7)
        Me.chkDST.Name = "chkDST"
        Me.chkDST.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.HelpProvider1.SetShowHelp(Me.chkDST, True)
        Me.chkDST.Size = New System.Drawing.Size(138, 19)
        Me.chkDST.TabIndex = 0
        Me.chkDST.Text = "Da&ylight Saving Time"
        Me.chkDST.UseVisualStyleBackColor = True
        '
        'btnHelp
        '
        Me.btnHelp.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnHelp.BackColor = System.Drawing.SystemColors.Control
        Me.btnHelp.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnHelp.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.btnHelp.ForeColor = System.Drawing.SystemColors.ControlText
        Me.HelpProvider1.SetHelpString(Me.btnHelp, "Click this button to display the WRDB help file and get detailed information about" & _
        " importing data")
        Me.btnHelp.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnHelp.ImageIndex = 0
        Me.btnHelp.ImageList = Me.ImageList1
        Me.btnHelp.Location = New System.Drawing.Point(3, 3)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.HelpProvider1.SetShowHelp(Me.btnHelp, True)
        Me.btnHelp.Size = New System.Drawing.Size(83, 27)
        Me.btnHelp.TabIndex = 0
        Me.btnHelp.Text = "    &Help"
        Me.btnHelp.UseVisualStyleBackColor = True
        '
        'btnClear
        '
        Me.btnClear.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnClear.BackColor = System.Drawing.SystemColors.Control
        Me.btnClear.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnClear.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.btnClear.ForeColor = System.Drawing.SystemColors.ControlText
        Me.HelpProvider1.SetHelpString(Me.btnClear, "This will clear the data in the data entry portion of the form without resetting " & _
        "the column headings.")
        Me.btnClear.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnClear.ImageIndex = 6
        Me.btnClear.ImageList = Me.ImageList1
        Me.btnClear.Location = New System.Drawing.Point(92, 3)
        Me.btnClear.Name = "btnClear"
        Me.btnClear.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.HelpProvider1.SetShowHelp(Me.btnClear, True)
        Me.btnClear.Size = New System.Drawing.Size(85, 27)
        Me.btnClear.TabIndex = 1
        Me.btnClear.TabStop = False
        Me.btnClear.Text = "   &Clear"
        Me.btnClear.UseVisualStyleBackColor = True
        '
        'btnJournal
        '
        Me.btnJournal.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnJournal.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.HelpProvider1.SetHelpString(Me.btnJournal, resources.GetString("btnJournal.HelpString"))
        Me.btnJournal.Image = My.Resources.Resources._126_Edit_16x16_72
        Me.btnJournal.Location = New System.Drawing.Point(629, 4)
        Me.btnJournal.Name = "btnJournal"
        Me.HelpProvider1.SetShowHelp(Me.btnJournal, True)
        Me.btnJournal.Size = New System.Drawing.Size(28, 25)
        Me.btnJournal.TabIndex = 2
        Me.ToolTip1.SetToolTip(Me.btnJournal, "Add description for Journal")
        Me.btnJournal.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 1
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.tblDefaults, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.fraData, 0, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.TableLayoutPanel2, 0, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.TableLayoutPanel3, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Label6, 0, 1)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 5
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(874, 474)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.AutoSize = True
        Me.TableLayoutPanel2.ColumnCount = 6
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel2.Controls.Add(Me.btnCancel, 5, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.btnJournal, 3, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.btnHelp, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.btnAdd, 4, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.btnClear, 1, 0)
        Me.TableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(3, 438)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 1
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(868, 33)
        Me.TableLayoutPanel2.TabIndex = 3
        '
        'TableLayoutPanel3
        '
        Me.TableLayoutPanel3.AutoSize = True
        Me.TableLayoutPanel3.ColumnCount = 4
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel3.Controls.Add(Me.btnSave, 3, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.btnLoad, 2, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.btnLoadLast, 1, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.chkDST, 0, 0)
        Me.TableLayoutPanel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel3.Location = New System.Drawing.Point(3, 3)
        Me.TableLayoutPanel3.Name = "TableLayoutPanel3"
        Me.TableLayoutPanel3.RowCount = 1
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel3.Size = New System.Drawing.Size(868, 33)
        Me.TableLayoutPanel3.TabIndex = 0
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(3, 39)
        Me.Label6.Name = "Label6"
        Me.Label6.Padding = New System.Windows.Forms.Padding(0, 0, 0, 6)
        Me.Label6.Size = New System.Drawing.Size(133, 21)
        Me.Label6.TabIndex = 4
        Me.Label6.Text = "Title and Default Values:"
        '
        'frmDataEntry
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(874, 474)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.HelpButton = True
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(28, 177)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(477, 368)
        Me.Name = "frmDataEntry"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Data Entry"
        Me.fraData.ResumeLayout(False)
        Me.fraData.PerformLayout()
        CType(Me.dgvData, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tblDefaults.ResumeLayout(False)
        Me.tblDefaults.PerformLayout()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel3.ResumeLayout(False)
        Me.TableLayoutPanel3.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents dgvData As DataGridView
    Friend WithEvents HelpProvider1 As HelpProvider
    Public WithEvents btnHelp As Button
    Friend WithEvents ImageList1 As ImageList
    Public WithEvents btnLoadLast As Button
    Public WithEvents btnClear As Button
    Friend WithEvents lnkRemoveUnused As LinkLabel
    Friend WithEvents tblDefaults As TableLayoutPanel
    Friend WithEvents Label1 As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents Label4 As Label
    Friend WithEvents Label13 As Label
    Friend WithEvents Label14 As Label
    Friend WithEvents txtDescription As TextBox
    Friend WithEvents txtLEW As TextBox
    Friend WithEvents txtDepth As TextBox
    Friend WithEvents cboStationID As ComboBox
    Friend WithEvents cboPCode As ComboBox
    Friend WithEvents cboCCode As ComboBox
    Friend WithEvents Label7 As Label
    Friend WithEvents cboQCode As ComboBox
    Friend WithEvents Label8 As Label
    Friend WithEvents cboAgency As ComboBox
    Friend WithEvents btnJournal As Button
    Friend WithEvents ToolTip1 As ToolTip
    Friend WithEvents TableLayoutPanel1 As TableLayoutPanel
    Friend WithEvents TableLayoutPanel2 As TableLayoutPanel
    Friend WithEvents TableLayoutPanel3 As TableLayoutPanel
    Friend WithEvents Label5 As Label
    Friend WithEvents txtDateTime As TextBox
    Friend WithEvents Label6 As Label
End Class
