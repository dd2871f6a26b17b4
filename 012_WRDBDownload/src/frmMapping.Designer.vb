<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMapping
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMapping))
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.CheckAllToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.UncheckAllToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.dgStations = New System.Windows.Forms.DataGridView()
        Me.TableLayoutPanel3 = New System.Windows.Forms.TableLayoutPanel()
        Me.btnSelectAllSta = New System.Windows.Forms.Button()
        Me.btnSelectNoneSta = New System.Windows.Forms.Button()
        Me.btnLoadSta = New System.Windows.Forms.Button()
        Me.btnSaveSta = New System.Windows.Forms.Button()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.dgParameters = New System.Windows.Forms.DataGridView()
        Me.TableLayoutPanel4 = New System.Windows.Forms.TableLayoutPanel()
        Me.btnSavePCode = New System.Windows.Forms.Button()
        Me.btnSelectAllPCode = New System.Windows.Forms.Button()
        Me.btnSelectNonePCode = New System.Windows.Forms.Button()
        Me.btnLoadPCode = New System.Windows.Forms.Button()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.lnkSelectAll = New System.Windows.Forms.LinkLabel()
        Me.dtEnd = New System.Windows.Forms.DateTimePicker()
        Me.dtStart = New System.Windows.Forms.DateTimePicker()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.lblDates = New System.Windows.Forms.Label()
        Me.lblNumPCodes = New System.Windows.Forms.Label()
        Me.lblNumStations = New System.Windows.Forms.Label()
        Me.btnHelp = New System.Windows.Forms.Button()
        Me.HelpProvider1 = New System.Windows.Forms.HelpProvider()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        CType(Me.dgStations, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TableLayoutPanel3.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        CType(Me.dgParameters, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TableLayoutPanel4.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.SuspendLayout()
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CheckAllToolStripMenuItem, Me.UncheckAllToolStripMenuItem})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(138, 48)
        '
        'CheckAllToolStripMenuItem
        '
        Me.CheckAllToolStripMenuItem.Name = "CheckAllToolStripMenuItem"
        Me.CheckAllToolStripMenuItem.Size = New System.Drawing.Size(137, 22)
        Me.CheckAllToolStripMenuItem.Text = "Select &All"
        '
        'UncheckAllToolStripMenuItem
        '
        Me.UncheckAllToolStripMenuItem.Name = "UncheckAllToolStripMenuItem"
        Me.UncheckAllToolStripMenuItem.Size = New System.Drawing.Size(137, 22)
        Me.UncheckAllToolStripMenuItem.Text = "Select &None"
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Controls.Add(Me.TabPage3)
        Me.TabControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl1.Location = New System.Drawing.Point(3, 3)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(587, 219)
        Me.TabControl1.TabIndex = 0
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.dgStations)
        Me.TabPage1.Controls.Add(Me.TableLayoutPanel3)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(579, 193)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Stations"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'dgStations
        '
        Me.dgStations.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgStations.ContextMenuStrip = Me.ContextMenuStrip1
        Me.dgStations.Dock = System.Windows.Forms.DockStyle.Fill
        Me.HelpProvider1.SetHelpString(Me.dgStations, "Check the stations for which you want to import the data. Use the buttons to quick" & _
        "ly check or uncheck all items. You can also enter WRDB Station IDs to which you " & _
        "wish to map the stations.")
        Me.dgStations.Location = New System.Drawing.Point(3, 3)
        Me.dgStations.Name = "dgStations"
        Me.HelpProvider1.SetShowHelp(Me.dgStations, True)
        Me.dgStations.Size = New System.Drawing.Size(481, 187)
        Me.dgStations.TabIndex = 0
        '
        'TableLayoutPanel3
        '
        Me.TableLayoutPanel3.ColumnCount = 1
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel3.Controls.Add(Me.btnSelectAllSta, 0, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.btnSelectNoneSta, 0, 1)
        Me.TableLayoutPanel3.Controls.Add(Me.btnLoadSta, 0, 3)
        Me.TableLayoutPanel3.Controls.Add(Me.btnSaveSta, 0, 4)
        Me.TableLayoutPanel3.Dock = System.Windows.Forms.DockStyle.Right
        Me.TableLayoutPanel3.Location = New System.Drawing.Point(484, 3)
        Me.TableLayoutPanel3.Name = "TableLayoutPanel3"
        Me.TableLayoutPanel3.RowCount = 5
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel3.Size = New System.Drawing.Size(92, 187)
        Me.TableLayoutPanel3.TabIndex = 1
        '
        'btnSelectAllSta
        '
        Me.btnSelectAllSta.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.HelpProvider1.SetHelpString(Me.btnSelectAllSta, "Check all items to the left.")
        Me.btnSelectAllSta.Location = New System.Drawing.Point(3, 3)
        Me.btnSelectAllSta.Name = "btnSelectAllSta"
        Me.HelpProvider1.SetShowHelp(Me.btnSelectAllSta, True)
        Me.btnSelectAllSta.Size = New System.Drawing.Size(86, 23)
        Me.btnSelectAllSta.TabIndex = 0
        Me.btnSelectAllSta.Text = "Select &All"
        Me.btnSelectAllSta.UseVisualStyleBackColor = True
        '
        'btnSelectNoneSta
        '
        Me.btnSelectNoneSta.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.HelpProvider1.SetHelpString(Me.btnSelectNoneSta, "Uncheck all items to the left.")
        Me.btnSelectNoneSta.Location = New System.Drawing.Point(3, 32)
        Me.btnSelectNoneSta.Name = "btnSelectNoneSta"
        Me.HelpProvider1.SetShowHelp(Me.btnSelectNoneSta, True)
        Me.btnSelectNoneSta.Size = New System.Drawing.Size(86, 23)
        Me.btnSelectNoneSta.TabIndex = 1
        Me.btnSelectNoneSta.Text = "Select &None"
        Me.btnSelectNoneSta.UseVisualStyleBackColor = True
        '
        'btnLoadSta
        '
        Me.btnLoadSta.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.HelpProvider1.SetHelpString(Me.btnLoadSta, "Load mapping configuration file; this is a tab-delimited file with two columns cont" & _
        "aining imported station IDs and mapped WRDB Station IDs")
        Me.btnLoadSta.Location = New System.Drawing.Point(3, 132)
        Me.btnLoadSta.Name = "btnLoadSta"
        Me.HelpProvider1.SetShowHelp(Me.btnLoadSta, True)
        Me.btnLoadSta.Size = New System.Drawing.Size(86, 23)
        Me.btnLoadSta.TabIndex = 2
        Me.btnLoadSta.Text = "&Load..."
        Me.btnLoadSta.UseVisualStyleBackColor = True
        '
        'btnSaveSta
        '
        Me.btnSaveSta.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.HelpProvider1.SetHelpString(Me.btnSaveSta, "Save to mapping configuration file; this is a tab-delimited file with two columns " & _
        "containing imported station IDs and mapped WRDB Station IDs")
        Me.btnSaveSta.Location = New System.Drawing.Point(3, 161)
        Me.btnSaveSta.Name = "btnSaveSta"
        Me.HelpProvider1.SetShowHelp(Me.btnSaveSta, True)
        Me.btnSaveSta.Size = New System.Drawing.Size(86, 23)
        Me.btnSaveSta.TabIndex = 3
        Me.btnSaveSta.Text = "&Save..."
        Me.btnSaveSta.UseVisualStyleBackColor = True
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.dgParameters)
        Me.TabPage2.Controls.Add(Me.TableLayoutPanel4)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(579, 193)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Parameters"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'dgParameters
        '
        Me.dgParameters.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgParameters.ContextMenuStrip = Me.ContextMenuStrip1
        Me.dgParameters.Dock = System.Windows.Forms.DockStyle.Fill
        Me.HelpProvider1.SetHelpString(Me.dgParameters, resources.GetString("dgParameters.HelpString"))
        Me.dgParameters.Location = New System.Drawing.Point(3, 3)
        Me.dgParameters.Name = "dgParameters"
        Me.HelpProvider1.SetShowHelp(Me.dgParameters, True)
        Me.dgParameters.Size = New System.Drawing.Size(481, 187)
        Me.dgParameters.TabIndex = 0
        '
        'TableLayoutPanel4
        '
        Me.TableLayoutPanel4.ColumnCount = 1
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel4.Controls.Add(Me.btnSavePCode, 0, 4)
        Me.TableLayoutPanel4.Controls.Add(Me.btnSelectAllPCode, 0, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.btnSelectNonePCode, 0, 1)
        Me.TableLayoutPanel4.Controls.Add(Me.btnLoadPCode, 0, 3)
        Me.TableLayoutPanel4.Dock = System.Windows.Forms.DockStyle.Right
        Me.TableLayoutPanel4.Location = New System.Drawing.Point(484, 3)
        Me.TableLayoutPanel4.Name = "TableLayoutPanel4"
        Me.TableLayoutPanel4.RowCount = 5
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel4.Size = New System.Drawing.Size(92, 187)
        Me.TableLayoutPanel4.TabIndex = 1
        '
        'btnSavePCode
        '
        Me.btnSavePCode.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.HelpProvider1.SetHelpString(Me.btnSavePCode, "Save to mapping configuration file; this is a tab-delimited file with two columns " & _
        "containing imported parameter IDs, mapped WRDB PCodes, and multipliers")
        Me.btnSavePCode.Location = New System.Drawing.Point(3, 161)
        Me.btnSavePCode.Name = "btnSavePCode"
        Me.HelpProvider1.SetShowHelp(Me.btnSavePCode, True)
        Me.btnSavePCode.Size = New System.Drawing.Size(86, 23)
        Me.btnSavePCode.TabIndex = 3
        Me.btnSavePCode.Text = "&Save..."
        Me.btnSavePCode.UseVisualStyleBackColor = True
        '
        'btnSelectAllPCode
        '
        Me.btnSelectAllPCode.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.HelpProvider1.SetHelpString(Me.btnSelectAllPCode, "Check all items to the left.")
        Me.btnSelectAllPCode.Location = New System.Drawing.Point(3, 3)
        Me.btnSelectAllPCode.Name = "btnSelectAllPCode"
        Me.HelpProvider1.SetShowHelp(Me.btnSelectAllPCode, True)
        Me.btnSelectAllPCode.Size = New System.Drawing.Size(86, 23)
        Me.btnSelectAllPCode.TabIndex = 0
        Me.btnSelectAllPCode.Text = "Select &All"
        Me.btnSelectAllPCode.UseVisualStyleBackColor = True
        '
        'btnSelectNonePCode
        '
        Me.btnSelectNonePCode.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.HelpProvider1.SetHelpString(Me.btnSelectNonePCode, "Uncheck all items to the left.")
        Me.btnSelectNonePCode.Location = New System.Drawing.Point(3, 32)
        Me.btnSelectNonePCode.Name = "btnSelectNonePCode"
        Me.HelpProvider1.SetShowHelp(Me.btnSelectNonePCode, True)
        Me.btnSelectNonePCode.Size = New System.Drawing.Size(86, 23)
        Me.btnSelectNonePCode.TabIndex = 1
        Me.btnSelectNonePCode.Text = "Select &None"
        Me.btnSelectNonePCode.UseVisualStyleBackColor = True
        '
        'btnLoadPCode
        '
        Me.btnLoadPCode.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.HelpProvider1.SetHelpString(Me.btnLoadPCode, "Load mapping configuration file; this is a tab-delimited file with three columns c" & _
        "ontaining imported parameter IDs, mapped WRDB PCodes, and multipliers")
        Me.btnLoadPCode.Location = New System.Drawing.Point(3, 132)
        Me.btnLoadPCode.Name = "btnLoadPCode"
        Me.HelpProvider1.SetShowHelp(Me.btnLoadPCode, True)
        Me.btnLoadPCode.Size = New System.Drawing.Size(86, 23)
        Me.btnLoadPCode.TabIndex = 2
        Me.btnLoadPCode.Text = "&Load..."
        Me.btnLoadPCode.UseVisualStyleBackColor = True
        '
        'TabPage3
        '
        Me.TabPage3.Controls.Add(Me.GroupBox2)
        Me.TabPage3.Location = New System.Drawing.Point(4, 22)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage3.Size = New System.Drawing.Size(579, 193)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Text = "Dates"
        Me.TabPage3.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.GroupBox2.Controls.Add(Me.lnkSelectAll)
        Me.GroupBox2.Controls.Add(Me.dtEnd)
        Me.GroupBox2.Controls.Add(Me.dtStart)
        Me.GroupBox2.Controls.Add(Me.Label2)
        Me.GroupBox2.Controls.Add(Me.Label1)
        Me.GroupBox2.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox2.Location = New System.Drawing.Point(146, 53)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(210, 105)
        Me.GroupBox2.TabIndex = 0
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Dates:"
        '
        'lnkSelectAll
        '
        Me.lnkSelectAll.AutoSize = True
        Me.HelpProvider1.SetHelpString(Me.lnkSelectAll, "Click this to reset the start and end dates to import all data.")
        Me.lnkSelectAll.Location = New System.Drawing.Point(7, 86)
        Me.lnkSelectAll.Name = "lnkSelectAll"
        Me.HelpProvider1.SetShowHelp(Me.lnkSelectAll, True)
        Me.lnkSelectAll.Size = New System.Drawing.Size(79, 13)
        Me.lnkSelectAll.TabIndex = 4
        Me.lnkSelectAll.TabStop = True
        Me.lnkSelectAll.Text = "Select all dates"
        '
        'dtEnd
        '
        Me.dtEnd.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dtEnd.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.HelpProvider1.SetHelpString(Me.dtEnd, "Enter the range of dates for which you want to import the data. This setting is pe" & _
        "rsistent between import sessions.")
        Me.dtEnd.Location = New System.Drawing.Point(98, 51)
        Me.dtEnd.Name = "dtEnd"
        Me.HelpProvider1.SetShowHelp(Me.dtEnd, True)
        Me.dtEnd.Size = New System.Drawing.Size(106, 21)
        Me.dtEnd.TabIndex = 3
        '
        'dtStart
        '
        Me.dtStart.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dtStart.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.HelpProvider1.SetHelpString(Me.dtStart, "Enter the range of dates for which you want to import the data. This setting is pe" & _
        "rsistent between import sessions.")
        Me.dtStart.Location = New System.Drawing.Point(98, 24)
        Me.dtStart.Name = "dtStart"
        Me.HelpProvider1.SetShowHelp(Me.dtStart, True)
        Me.dtStart.Size = New System.Drawing.Size(106, 21)
        Me.dtStart.TabIndex = 1
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(6, 55)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(88, 13)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "End at 23:59 on:"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(6, 28)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(88, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Start at 0:00 on:"
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.ColumnCount = 1
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.Controls.Add(Me.TabControl1, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.TableLayoutPanel1, 0, 1)
        Me.TableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 2
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(593, 293)
        Me.TableLayoutPanel2.TabIndex = 0
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.ColumnCount = 4
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.Controls.Add(Me.OK_Button, 2, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Cancel_Button, 3, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.GroupBox3, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.btnHelp, 0, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(3, 228)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(587, 62)
        Me.TableLayoutPanel1.TabIndex = 1
        '
        'OK_Button
        '
        Me.OK_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.HelpProvider1.SetHelpString(Me.OK_Button, "When you have completed your station and parameter mapping, click this button to " & _
        "actually import the data to WRDB.")
        Me.OK_Button.Location = New System.Drawing.Point(444, 19)
        Me.OK_Button.Name = "OK_Button"
        Me.HelpProvider1.SetShowHelp(Me.OK_Button, True)
        Me.OK_Button.Size = New System.Drawing.Size(67, 23)
        Me.OK_Button.TabIndex = 2
        Me.OK_Button.Text = "OK"
        '
        'Cancel_Button
        '
        Me.Cancel_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.Location = New System.Drawing.Point(517, 19)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(67, 23)
        Me.Cancel_Button.TabIndex = 3
        Me.Cancel_Button.Text = "Cancel"
        '
        'GroupBox3
        '
        Me.GroupBox3.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.GroupBox3.Controls.Add(Me.lblDates)
        Me.GroupBox3.Controls.Add(Me.lblNumPCodes)
        Me.GroupBox3.Controls.Add(Me.lblNumStations)
        Me.GroupBox3.Location = New System.Drawing.Point(76, 3)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(360, 55)
        Me.GroupBox3.TabIndex = 1
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Current Import Settings"
        '
        'lblDates
        '
        Me.lblDates.AutoSize = True
        Me.lblDates.Location = New System.Drawing.Point(151, 18)
        Me.lblDates.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.lblDates.Name = "lblDates"
        Me.lblDates.Size = New System.Drawing.Size(202, 13)
        Me.lblDates.TabIndex = 1
        Me.lblDates.Text = "Date Range: 01/01/2222 to 12/12/2222"
        '
        'lblNumPCodes
        '
        Me.lblNumPCodes.AutoSize = True
        Me.lblNumPCodes.Location = New System.Drawing.Point(6, 35)
        Me.lblNumPCodes.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.lblNumPCodes.Name = "lblNumPCodes"
        Me.lblNumPCodes.Size = New System.Drawing.Size(117, 13)
        Me.lblNumPCodes.TabIndex = 2
        Me.lblNumPCodes.Text = "Parameters Selected: 0"
        '
        'lblNumStations
        '
        Me.lblNumStations.AutoSize = True
        Me.lblNumStations.Location = New System.Drawing.Point(6, 18)
        Me.lblNumStations.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.lblNumStations.Name = "lblNumStations"
        Me.lblNumStations.Size = New System.Drawing.Size(102, 13)
        Me.lblNumStations.TabIndex = 0
        Me.lblNumStations.Text = "Stations Selected: 0"
        '
        'btnHelp
        '
        Me.btnHelp.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.HelpProvider1.SetHelpString(Me.btnHelp, "Click this button to display the help manual.")
        Me.btnHelp.Location = New System.Drawing.Point(3, 19)
        Me.btnHelp.Name = "btnHelp"
        Me.HelpProvider1.SetShowHelp(Me.btnHelp, True)
        Me.btnHelp.Size = New System.Drawing.Size(67, 23)
        Me.btnHelp.TabIndex = 0
        Me.btnHelp.Text = "&Help"
        Me.btnHelp.UseVisualStyleBackColor = True
        '
        'frmMapping
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(593, 293)
        Me.Controls.Add(Me.TableLayoutPanel2)
        Me.HelpButton = True
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(601, 327)
        Me.Name = "frmMapping"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Download Data - Field Mapping"
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        CType(Me.dgStations, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TableLayoutPanel3.ResumeLayout(False)
        Me.TabPage2.ResumeLayout(False)
        CType(Me.dgParameters, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TableLayoutPanel4.ResumeLayout(False)
        Me.TabPage3.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents CheckAllToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents UncheckAllToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents dgStations As System.Windows.Forms.DataGridView
    Friend WithEvents dgParameters As System.Windows.Forms.DataGridView
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents dtEnd As System.Windows.Forms.DateTimePicker
    Friend WithEvents dtStart As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents HelpProvider1 As System.Windows.Forms.HelpProvider
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents lnkSelectAll As System.Windows.Forms.LinkLabel
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents lblDates As System.Windows.Forms.Label
    Friend WithEvents lblNumPCodes As System.Windows.Forms.Label
    Friend WithEvents lblNumStations As System.Windows.Forms.Label
    Friend WithEvents TableLayoutPanel3 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents btnSelectAllSta As System.Windows.Forms.Button
    Friend WithEvents btnSelectNoneSta As System.Windows.Forms.Button
    Friend WithEvents TableLayoutPanel4 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents btnSelectAllPCode As System.Windows.Forms.Button
    Friend WithEvents btnSelectNonePCode As System.Windows.Forms.Button
    Friend WithEvents btnHelp As System.Windows.Forms.Button
    Friend WithEvents btnLoadSta As System.Windows.Forms.Button
    Friend WithEvents btnSaveSta As System.Windows.Forms.Button
    Friend WithEvents btnSavePCode As System.Windows.Forms.Button
    Friend WithEvents btnLoadPCode As System.Windows.Forms.Button
End Class
