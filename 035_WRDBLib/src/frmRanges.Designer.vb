<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmRanges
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmRanges))
        Me.cboOption = New System.Windows.Forms.ComboBox()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.btnExecute = New System.Windows.Forms.Button()
        Me.btnShowSQL = New System.Windows.Forms.Button()
        Me.btnSelectAll = New System.Windows.Forms.Button()
        Me.grpSta = New System.Windows.Forms.GroupBox()
        Me.btnGIS = New System.Windows.Forms.Button()
        Me.chkSta = New System.Windows.Forms.CheckBox()
        Me.btnSta = New System.Windows.Forms.Button()
        Me.cboSta = New System.Windows.Forms.ComboBox()
        Me.lstSta = New System.Windows.Forms.ListBox()
        Me.chkAvail = New System.Windows.Forms.CheckBox()
        Me.grpPcode = New System.Windows.Forms.GroupBox()
        Me.chkPCode = New System.Windows.Forms.CheckBox()
        Me.btnPCode = New System.Windows.Forms.Button()
        Me.cboPCode = New System.Windows.Forms.ComboBox()
        Me.lstPCode = New System.Windows.Forms.ListBox()
        Me.grpCCode = New System.Windows.Forms.GroupBox()
        Me.chkCCode = New System.Windows.Forms.CheckBox()
        Me.btnCCode = New System.Windows.Forms.Button()
        Me.cboCCode = New System.Windows.Forms.ComboBox()
        Me.lstCCode = New System.Windows.Forms.ListBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.dtEnd = New System.Windows.Forms.DateTimePicker()
        Me.dtStart = New System.Windows.Forms.DateTimePicker()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.chkDate = New System.Windows.Forms.CheckBox()
        Me.btnDate = New System.Windows.Forms.Button()
        Me.btnSave = New System.Windows.Forms.Button()
        Me.HelpProvider1 = New System.Windows.Forms.HelpProvider()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.btnHelp = New System.Windows.Forms.Button()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.grpSta.SuspendLayout()
        Me.grpPcode.SuspendLayout()
        Me.grpCCode.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'cboOption
        '
        Me.cboOption.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboOption.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboOption.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.cboOption.FormattingEnabled = True
        Me.HelpProvider1.SetHelpString(Me.cboOption, resources.GetString("cboOption.HelpString"))
        Me.cboOption.Items.AddRange(New Object() {"Select from browser and create new result set", "Select from all open browsers and create new result set", "Select from browser and append to previous result set", "Select from previous results set and replace (drill-down)"})
        Me.cboOption.Location = New System.Drawing.Point(14, 381)
        Me.cboOption.Name = "cboOption"
        Me.HelpProvider1.SetShowHelp(Me.cboOption, True)
        Me.cboOption.Size = New System.Drawing.Size(537, 23)
        Me.cboOption.TabIndex = 1
        '
        'btnClose
        '
        Me.btnClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.HelpProvider1.SetHelpString(Me.btnClose, "This will close the form; the last query you executed will be active for all foll" & _
        "owing operations until you perform another query.")
        Me.btnClose.Location = New System.Drawing.Point(464, 446)
        Me.btnClose.Name = "btnClose"
        Me.HelpProvider1.SetShowHelp(Me.btnClose, True)
        Me.btnClose.Size = New System.Drawing.Size(87, 28)
        Me.btnClose.TabIndex = 7
        Me.btnClose.Text = "Close"
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'btnExecute
        '
        Me.btnExecute.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.HelpProvider1.SetHelpString(Me.btnExecute, resources.GetString("btnExecute.HelpString"))
        Me.btnExecute.Location = New System.Drawing.Point(371, 446)
        Me.btnExecute.Name = "btnExecute"
        Me.HelpProvider1.SetShowHelp(Me.btnExecute, True)
        Me.btnExecute.Size = New System.Drawing.Size(87, 28)
        Me.btnExecute.TabIndex = 6
        Me.btnExecute.Text = "&Execute"
        Me.btnExecute.UseVisualStyleBackColor = True
        '
        'btnShowSQL
        '
        Me.btnShowSQL.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.HelpProvider1.SetHelpString(Me.btnShowSQL, "This shows the SQL query string resulting from the selections you made on this fo" & _
        "rm.")
        Me.btnShowSQL.Location = New System.Drawing.Point(194, 447)
        Me.btnShowSQL.Name = "btnShowSQL"
        Me.HelpProvider1.SetShowHelp(Me.btnShowSQL, True)
        Me.btnShowSQL.Size = New System.Drawing.Size(77, 28)
        Me.btnShowSQL.TabIndex = 8
        Me.btnShowSQL.Text = "Show S&QL"
        Me.btnShowSQL.UseVisualStyleBackColor = True
        Me.btnShowSQL.Visible = False
        '
        'btnSelectAll
        '
        Me.btnSelectAll.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.HelpProvider1.SetHelpString(Me.btnSelectAll, resources.GetString("btnSelectAll.HelpString"))
        Me.btnSelectAll.Location = New System.Drawing.Point(277, 446)
        Me.btnSelectAll.Name = "btnSelectAll"
        Me.HelpProvider1.SetShowHelp(Me.btnSelectAll, True)
        Me.btnSelectAll.Size = New System.Drawing.Size(75, 28)
        Me.btnSelectAll.TabIndex = 5
        Me.btnSelectAll.Text = "Select &All"
        Me.btnSelectAll.UseVisualStyleBackColor = True
        '
        'grpSta
        '
        Me.grpSta.Controls.Add(Me.btnGIS)
        Me.grpSta.Controls.Add(Me.chkSta)
        Me.grpSta.Controls.Add(Me.btnSta)
        Me.grpSta.Controls.Add(Me.cboSta)
        Me.grpSta.Controls.Add(Me.lstSta)
        Me.grpSta.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grpSta.Location = New System.Drawing.Point(3, 3)
        Me.grpSta.Name = "grpSta"
        Me.grpSta.Size = New System.Drawing.Size(265, 175)
        Me.grpSta.TabIndex = 0
        Me.grpSta.TabStop = False
        Me.grpSta.Text = "Stations:"
        '
        'btnGIS
        '
        Me.btnGIS.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnGIS.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.HelpProvider1.SetHelpString(Me.btnGIS, "Open the GIS form and select from stations in browser (or, if running inside of B" & _
        "ASINS, select the currently highlighted stations)")
        Me.btnGIS.Image = My.Resources.Resources.SearchWebHS
        Me.btnGIS.Location = New System.Drawing.Point(152, 23)
        Me.btnGIS.Name = "btnGIS"
        Me.HelpProvider1.SetShowHelp(Me.btnGIS, True)
        Me.btnGIS.Size = New System.Drawing.Size(27, 27)
        Me.btnGIS.TabIndex = 1
        Me.btnGIS.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.btnGIS, "Select on GIS map")
        Me.btnGIS.UseVisualStyleBackColor = True
        '
        'chkSta
        '
        Me.chkSta.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkSta.AutoSize = True
        Me.chkSta.Enabled = False
        Me.chkSta.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.chkSta.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkSta.Location = New System.Drawing.Point(186, 30)
        Me.chkSta.Name = "chkSta"
        Me.chkSta.Size = New System.Drawing.Size(13, 12)
        Me.chkSta.TabIndex = 3
        Me.chkSta.TabStop = False
        Me.chkSta.UseVisualStyleBackColor = True
        '
        'btnSta
        '
        Me.btnSta.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSta.BackColor = System.Drawing.Color.Transparent
        Me.btnSta.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.HelpProvider1.SetHelpString(Me.btnSta, "Click this button to select all records; this deselects all items in the list, an" & _
        "d therefore removes the restricted selection criteria and selects all records re" & _
        "gardless of the value of this field.")
        Me.btnSta.Location = New System.Drawing.Point(180, 23)
        Me.btnSta.Name = "btnSta"
        Me.HelpProvider1.SetShowHelp(Me.btnSta, True)
        Me.btnSta.Size = New System.Drawing.Size(78, 27)
        Me.btnSta.TabIndex = 2
        Me.btnSta.Text = "All"
        Me.btnSta.UseVisualStyleBackColor = True
        '
        'cboSta
        '
        Me.cboSta.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboSta.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboSta.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.cboSta.FormattingEnabled = True
        Me.HelpProvider1.SetHelpString(Me.cboSta, resources.GetString("cboSta.HelpString"))
        Me.cboSta.Location = New System.Drawing.Point(8, 24)
        Me.cboSta.Name = "cboSta"
        Me.HelpProvider1.SetShowHelp(Me.cboSta, True)
        Me.cboSta.Size = New System.Drawing.Size(138, 23)
        Me.cboSta.TabIndex = 0
        '
        'lstSta
        '
        Me.lstSta.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lstSta.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.lstSta.FormattingEnabled = True
        Me.HelpProvider1.SetHelpString(Me.lstSta, resources.GetString("lstSta.HelpString"))
        Me.lstSta.IntegralHeight = False
        Me.lstSta.ItemHeight = 15
        Me.lstSta.Location = New System.Drawing.Point(8, 57)
        Me.lstSta.Name = "lstSta"
        Me.lstSta.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
        Me.HelpProvider1.SetShowHelp(Me.lstSta, True)
        Me.lstSta.Size = New System.Drawing.Size(249, 111)
        Me.lstSta.TabIndex = 4
        '
        'chkAvail
        '
        Me.chkAvail.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkAvail.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.HelpProvider1.SetHelpString(Me.chkAvail, resources.GetString("chkAvail.HelpString"))
        Me.chkAvail.Location = New System.Drawing.Point(14, 412)
        Me.chkAvail.Name = "chkAvail"
        Me.HelpProvider1.SetShowHelp(Me.chkAvail, True)
        Me.chkAvail.Size = New System.Drawing.Size(538, 20)
        Me.chkAvail.TabIndex = 2
        Me.chkAvail.Text = "&Display only available values"
        Me.chkAvail.UseVisualStyleBackColor = True
        '
        'grpPcode
        '
        Me.grpPcode.Controls.Add(Me.chkPCode)
        Me.grpPcode.Controls.Add(Me.btnPCode)
        Me.grpPcode.Controls.Add(Me.cboPCode)
        Me.grpPcode.Controls.Add(Me.lstPCode)
        Me.grpPcode.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grpPcode.Location = New System.Drawing.Point(3, 184)
        Me.grpPcode.Name = "grpPcode"
        Me.grpPcode.Size = New System.Drawing.Size(265, 176)
        Me.grpPcode.TabIndex = 2
        Me.grpPcode.TabStop = False
        Me.grpPcode.Text = "Parameters:"
        '
        'chkPCode
        '
        Me.chkPCode.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkPCode.AutoSize = True
        Me.chkPCode.Enabled = False
        Me.chkPCode.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.chkPCode.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkPCode.Location = New System.Drawing.Point(186, 30)
        Me.chkPCode.Name = "chkPCode"
        Me.chkPCode.Size = New System.Drawing.Size(13, 12)
        Me.chkPCode.TabIndex = 2
        Me.chkPCode.TabStop = False
        Me.chkPCode.UseVisualStyleBackColor = True
        '
        'btnPCode
        '
        Me.btnPCode.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnPCode.BackColor = System.Drawing.Color.Transparent
        Me.btnPCode.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.HelpProvider1.SetHelpString(Me.btnPCode, "Click this button to select all records; this deselects all items in the list, an" & _
        "d therefore removes the restricted selection criteria and selects all records re" & _
        "gardless of the value of this field.")
        Me.btnPCode.Location = New System.Drawing.Point(180, 23)
        Me.btnPCode.Name = "btnPCode"
        Me.HelpProvider1.SetShowHelp(Me.btnPCode, True)
        Me.btnPCode.Size = New System.Drawing.Size(78, 27)
        Me.btnPCode.TabIndex = 1
        Me.btnPCode.Text = "All"
        Me.btnPCode.UseVisualStyleBackColor = True
        '
        'cboPCode
        '
        Me.cboPCode.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboPCode.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboPCode.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.cboPCode.FormattingEnabled = True
        Me.HelpProvider1.SetHelpString(Me.cboPCode, resources.GetString("cboPCode.HelpString"))
        Me.cboPCode.Location = New System.Drawing.Point(8, 24)
        Me.cboPCode.Name = "cboPCode"
        Me.HelpProvider1.SetShowHelp(Me.cboPCode, True)
        Me.cboPCode.Size = New System.Drawing.Size(164, 23)
        Me.cboPCode.TabIndex = 0
        '
        'lstPCode
        '
        Me.lstPCode.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lstPCode.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.lstPCode.FormattingEnabled = True
        Me.HelpProvider1.SetHelpString(Me.lstPCode, resources.GetString("lstPCode.HelpString"))
        Me.lstPCode.IntegralHeight = False
        Me.lstPCode.ItemHeight = 15
        Me.lstPCode.Location = New System.Drawing.Point(8, 57)
        Me.lstPCode.Name = "lstPCode"
        Me.lstPCode.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
        Me.HelpProvider1.SetShowHelp(Me.lstPCode, True)
        Me.lstPCode.Size = New System.Drawing.Size(249, 112)
        Me.lstPCode.TabIndex = 3
        '
        'grpCCode
        '
        Me.grpCCode.Controls.Add(Me.chkCCode)
        Me.grpCCode.Controls.Add(Me.btnCCode)
        Me.grpCCode.Controls.Add(Me.cboCCode)
        Me.grpCCode.Controls.Add(Me.lstCCode)
        Me.grpCCode.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grpCCode.Location = New System.Drawing.Point(274, 3)
        Me.grpCCode.Name = "grpCCode"
        Me.grpCCode.Size = New System.Drawing.Size(265, 175)
        Me.grpCCode.TabIndex = 1
        Me.grpCCode.TabStop = False
        Me.grpCCode.Text = "Compositing Codes:"
        '
        'chkCCode
        '
        Me.chkCCode.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkCCode.AutoSize = True
        Me.chkCCode.Enabled = False
        Me.chkCCode.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.chkCCode.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkCCode.Location = New System.Drawing.Point(186, 30)
        Me.chkCCode.Name = "chkCCode"
        Me.chkCCode.Size = New System.Drawing.Size(13, 12)
        Me.chkCCode.TabIndex = 2
        Me.chkCCode.TabStop = False
        Me.chkCCode.UseVisualStyleBackColor = True
        '
        'btnCCode
        '
        Me.btnCCode.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCCode.BackColor = System.Drawing.Color.Transparent
        Me.btnCCode.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.HelpProvider1.SetHelpString(Me.btnCCode, "Click this button to select all records; this deselects all items in the list, an" & _
        "d therefore removes the restricted selection criteria and selects all records re" & _
        "gardless of the value of this field.")
        Me.btnCCode.Location = New System.Drawing.Point(180, 23)
        Me.btnCCode.Name = "btnCCode"
        Me.HelpProvider1.SetShowHelp(Me.btnCCode, True)
        Me.btnCCode.Size = New System.Drawing.Size(78, 27)
        Me.btnCCode.TabIndex = 1
        Me.btnCCode.Text = "All"
        Me.btnCCode.UseVisualStyleBackColor = True
        '
        'cboCCode
        '
        Me.cboCCode.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboCCode.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboCCode.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.cboCCode.FormattingEnabled = True
        Me.HelpProvider1.SetHelpString(Me.cboCCode, resources.GetString("cboCCode.HelpString"))
        Me.cboCCode.Location = New System.Drawing.Point(8, 24)
        Me.cboCCode.Name = "cboCCode"
        Me.HelpProvider1.SetShowHelp(Me.cboCCode, True)
        Me.cboCCode.Size = New System.Drawing.Size(164, 23)
        Me.cboCCode.TabIndex = 0
        '
        'lstCCode
        '
        Me.lstCCode.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lstCCode.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.lstCCode.FormattingEnabled = True
        Me.HelpProvider1.SetHelpString(Me.lstCCode, resources.GetString("lstCCode.HelpString"))
        Me.lstCCode.IntegralHeight = False
        Me.lstCCode.ItemHeight = 15
        Me.lstCCode.Location = New System.Drawing.Point(8, 57)
        Me.lstCCode.Name = "lstCCode"
        Me.lstCCode.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
        Me.HelpProvider1.SetShowHelp(Me.lstCCode, True)
        Me.lstCCode.Size = New System.Drawing.Size(249, 111)
        Me.lstCCode.TabIndex = 3
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.dtEnd)
        Me.GroupBox2.Controls.Add(Me.dtStart)
        Me.GroupBox2.Controls.Add(Me.Label2)
        Me.GroupBox2.Controls.Add(Me.Label1)
        Me.GroupBox2.Controls.Add(Me.chkDate)
        Me.GroupBox2.Controls.Add(Me.btnDate)
        Me.GroupBox2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBox2.Location = New System.Drawing.Point(274, 184)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(265, 176)
        Me.GroupBox2.TabIndex = 3
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Dates:"
        '
        'dtEnd
        '
        Me.dtEnd.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.HelpProvider1.SetHelpString(Me.dtEnd, resources.GetString("dtEnd.HelpString"))
        Me.dtEnd.Location = New System.Drawing.Point(114, 118)
        Me.dtEnd.Name = "dtEnd"
        Me.HelpProvider1.SetShowHelp(Me.dtEnd, True)
        Me.dtEnd.Size = New System.Drawing.Size(143, 23)
        Me.dtEnd.TabIndex = 5
        '
        'dtStart
        '
        Me.dtStart.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.HelpProvider1.SetHelpString(Me.dtStart, resources.GetString("dtStart.HelpString"))
        Me.dtStart.Location = New System.Drawing.Point(114, 87)
        Me.dtStart.Name = "dtStart"
        Me.HelpProvider1.SetShowHelp(Me.dtStart, True)
        Me.dtStart.Size = New System.Drawing.Size(143, 23)
        Me.dtStart.TabIndex = 3
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(7, 122)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(90, 15)
        Me.Label2.TabIndex = 4
        Me.Label2.Text = "End at 23:59 on:"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(7, 91)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(88, 15)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "Start at 0:00 on:"
        '
        'chkDate
        '
        Me.chkDate.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkDate.AutoSize = True
        Me.chkDate.Enabled = False
        Me.chkDate.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.chkDate.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.chkDate.Location = New System.Drawing.Point(186, 30)
        Me.chkDate.Name = "chkDate"
        Me.chkDate.Size = New System.Drawing.Size(13, 12)
        Me.chkDate.TabIndex = 1
        Me.chkDate.TabStop = False
        Me.chkDate.UseVisualStyleBackColor = True
        '
        'btnDate
        '
        Me.btnDate.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnDate.BackColor = System.Drawing.Color.Transparent
        Me.btnDate.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.HelpProvider1.SetHelpString(Me.btnDate, "Click this button to remove the date criteria, thus selecting all data regardless" & _
        " of date.")
        Me.btnDate.Location = New System.Drawing.Point(180, 23)
        Me.btnDate.Name = "btnDate"
        Me.HelpProvider1.SetShowHelp(Me.btnDate, True)
        Me.btnDate.Size = New System.Drawing.Size(78, 27)
        Me.btnDate.TabIndex = 0
        Me.btnDate.Text = "All"
        Me.btnDate.UseVisualStyleBackColor = True
        '
        'btnSave
        '
        Me.btnSave.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.HelpProvider1.SetHelpString(Me.btnSave, "You will be prompted to enter a unique name for this query specification. That way" & _
        ", you can reuse the query on this, or any other table by clicking ""Saved Queries" & _
        """ item on the Select menu.")
        Me.btnSave.Location = New System.Drawing.Point(113, 446)
        Me.btnSave.Name = "btnSave"
        Me.HelpProvider1.SetShowHelp(Me.btnSave, True)
        Me.btnSave.Size = New System.Drawing.Size(75, 28)
        Me.btnSave.TabIndex = 4
        Me.btnSave.Text = "&Save..."
        Me.btnSave.UseVisualStyleBackColor = True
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
        'btnHelp
        '
        Me.btnHelp.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnHelp.BackColor = System.Drawing.Color.Transparent
        Me.btnHelp.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnHelp.ImageIndex = 3
        Me.btnHelp.ImageList = Me.ImageList1
        Me.btnHelp.Location = New System.Drawing.Point(12, 445)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(74, 29)
        Me.btnHelp.TabIndex = 3
        Me.btnHelp.Text = "&Help"
        Me.btnHelp.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.grpPcode, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.grpSta, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.grpCCode, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.GroupBox2, 1, 1)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(12, 12)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 2
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(542, 363)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'frmRanges
        '
        Me.AcceptButton = Me.btnExecute
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnClose
        Me.ClientSize = New System.Drawing.Size(566, 487)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Controls.Add(Me.btnHelp)
        Me.Controls.Add(Me.btnSave)
        Me.Controls.Add(Me.btnShowSQL)
        Me.Controls.Add(Me.chkAvail)
        Me.Controls.Add(Me.cboOption)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.btnExecute)
        Me.Controls.Add(Me.btnSelectAll)
        Me.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.HelpButton = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmRanges"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Select Data Ranges"
        Me.grpSta.ResumeLayout(False)
        Me.grpSta.PerformLayout()
        Me.grpPcode.ResumeLayout(False)
        Me.grpPcode.PerformLayout()
        Me.grpCCode.ResumeLayout(False)
        Me.grpCCode.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents cboOption As System.Windows.Forms.ComboBox
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents btnExecute As System.Windows.Forms.Button
    Friend WithEvents btnShowSQL As System.Windows.Forms.Button
    Friend WithEvents btnSelectAll As System.Windows.Forms.Button
    Friend WithEvents grpSta As System.Windows.Forms.GroupBox
    Friend WithEvents btnSta As System.Windows.Forms.Button
    Friend WithEvents cboSta As System.Windows.Forms.ComboBox
    Friend WithEvents lstSta As System.Windows.Forms.ListBox
    Friend WithEvents chkSta As System.Windows.Forms.CheckBox
    Friend WithEvents chkAvail As System.Windows.Forms.CheckBox
    Friend WithEvents grpPcode As System.Windows.Forms.GroupBox
    Friend WithEvents chkPCode As System.Windows.Forms.CheckBox
    Friend WithEvents btnPCode As System.Windows.Forms.Button
    Friend WithEvents cboPCode As System.Windows.Forms.ComboBox
    Friend WithEvents lstPCode As System.Windows.Forms.ListBox
    Friend WithEvents grpCCode As System.Windows.Forms.GroupBox
    Friend WithEvents chkCCode As System.Windows.Forms.CheckBox
    Friend WithEvents btnCCode As System.Windows.Forms.Button
    Friend WithEvents cboCCode As System.Windows.Forms.ComboBox
    Friend WithEvents lstCCode As System.Windows.Forms.ListBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents dtEnd As System.Windows.Forms.DateTimePicker
    Friend WithEvents dtStart As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents chkDate As System.Windows.Forms.CheckBox
    Friend WithEvents btnDate As System.Windows.Forms.Button
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents HelpProvider1 As HelpProvider
    Friend WithEvents btnGIS As Button
    Friend WithEvents ToolTip1 As ToolTip
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents btnHelp As Button
    Friend WithEvents TableLayoutPanel1 As TableLayoutPanel
End Class
