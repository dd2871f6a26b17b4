<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmOptions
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
    Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmOptions))
    Me.TabControl1 = New System.Windows.Forms.TabControl()
    Me.TabPage1 = New System.Windows.Forms.TabPage()
    Me.pgAxes = New System.Windows.Forms.PropertyGrid()
    Me.TableLayoutPanel4 = New System.Windows.Forms.TableLayoutPanel()
    Me.Label2 = New System.Windows.Forms.Label()
    Me.cboAxis = New System.Windows.Forms.ComboBox()
    Me.Label3 = New System.Windows.Forms.Label()
    Me.cboAxisIndex = New System.Windows.Forms.ComboBox()
    Me.TabPage2 = New System.Windows.Forms.TabPage()
    Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
    Me.lblApply = New System.Windows.Forms.Label()
    Me.pgGraph = New System.Windows.Forms.PropertyGrid()
    Me.lnkAllTabs = New System.Windows.Forms.LinkLabel()
    Me.TabPage3 = New System.Windows.Forms.TabPage()
    Me.GroupBox1 = New System.Windows.Forms.GroupBox()
    Me.lnkClearRecent = New System.Windows.Forms.LinkLabel()
    Me.chkAutoLoad = New System.Windows.Forms.CheckBox()
    Me.chkIgnoreRCodes = New System.Windows.Forms.CheckBox()
    Me.chkDisplaySeconds = New System.Windows.Forms.CheckBox()
    Me.chkRefreshParadox = New System.Windows.Forms.CheckBox()
    Me.chkConfirmTables = New System.Windows.Forms.CheckBox()
    Me.chkSuppressSavePrompt = New System.Windows.Forms.CheckBox()
    Me.chkExpertMode = New System.Windows.Forms.CheckBox()
    Me.GroupBox2 = New System.Windows.Forms.GroupBox()
    Me.txtTimeOffset = New System.Windows.Forms.TextBox()
    Me.dtBaseDate = New System.Windows.Forms.DateTimePicker()
    Me.Label5 = New System.Windows.Forms.Label()
    Me.Label4 = New System.Windows.Forms.Label()
    Me.chkBMDMemory = New System.Windows.Forms.CheckBox()
    Me.Label1 = New System.Windows.Forms.Label()
    Me.btnClose = New System.Windows.Forms.Button()
    Me.HelpProvider1 = New System.Windows.Forms.HelpProvider()
    Me.btnDefaults = New System.Windows.Forms.Button()
    Me.btnReset = New WRDB.Controls.SplitButton()
    Me.mnuReset = New System.Windows.Forms.ContextMenuStrip(Me.components)
    Me.mnuResetUser = New System.Windows.Forms.ToolStripMenuItem()
    Me.mnuResetProgram = New System.Windows.Forms.ToolStripMenuItem()
    Me.btnHelp = New System.Windows.Forms.Button()
    Me.TabControl1.SuspendLayout()
    Me.TabPage1.SuspendLayout()
    Me.TableLayoutPanel4.SuspendLayout()
    Me.TabPage2.SuspendLayout()
    Me.TableLayoutPanel1.SuspendLayout()
    Me.TabPage3.SuspendLayout()
    Me.GroupBox1.SuspendLayout()
    Me.GroupBox2.SuspendLayout()
    Me.mnuReset.SuspendLayout()
    Me.SuspendLayout()
    '
    'TabControl1
    '
    Me.TabControl1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
          Or System.Windows.Forms.AnchorStyles.Left) _
          Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.TabControl1.Controls.Add(Me.TabPage1)
    Me.TabControl1.Controls.Add(Me.TabPage2)
    Me.TabControl1.Controls.Add(Me.TabPage3)
    Me.TabControl1.Location = New System.Drawing.Point(14, 14)
    Me.TabControl1.Name = "TabControl1"
    Me.TabControl1.SelectedIndex = 0
    Me.TabControl1.Size = New System.Drawing.Size(376, 388)
    Me.TabControl1.TabIndex = 0
    '
    'TabPage1
    '
    Me.TabPage1.Controls.Add(Me.pgAxes)
    Me.TabPage1.Controls.Add(Me.TableLayoutPanel4)
    Me.TabPage1.Location = New System.Drawing.Point(4, 24)
    Me.TabPage1.Name = "TabPage1"
    Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
    Me.TabPage1.Size = New System.Drawing.Size(368, 360)
    Me.TabPage1.TabIndex = 0
    Me.TabPage1.Text = "Axis Format & Scale"
    Me.TabPage1.UseVisualStyleBackColor = True
    '
    'pgAxes
    '
    Me.pgAxes.Dock = System.Windows.Forms.DockStyle.Fill
    Me.HelpProvider1.SetHelpString(Me.pgAxes, "This property grid contains all the axis properties you can set. See the descripti" & _
            "on at the bottom of the grid for helpful information on each item.")
    Me.pgAxes.Location = New System.Drawing.Point(3, 68)
    Me.pgAxes.Name = "pgAxes"
    Me.HelpProvider1.SetShowHelp(Me.pgAxes, True)
    Me.pgAxes.Size = New System.Drawing.Size(362, 289)
    Me.pgAxes.TabIndex = 1
    Me.pgAxes.ToolbarVisible = False
    '
    'TableLayoutPanel4
    '
    Me.TableLayoutPanel4.ColumnCount = 2
    Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
    Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
    Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 23.0!))
    Me.TableLayoutPanel4.Controls.Add(Me.Label2, 0, 0)
    Me.TableLayoutPanel4.Controls.Add(Me.cboAxis, 1, 0)
    Me.TableLayoutPanel4.Controls.Add(Me.Label3, 0, 1)
    Me.TableLayoutPanel4.Controls.Add(Me.cboAxisIndex, 1, 1)
    Me.TableLayoutPanel4.Dock = System.Windows.Forms.DockStyle.Top
    Me.TableLayoutPanel4.Location = New System.Drawing.Point(3, 3)
    Me.TableLayoutPanel4.Name = "TableLayoutPanel4"
    Me.TableLayoutPanel4.RowCount = 2
    Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle())
    Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle())
    Me.TableLayoutPanel4.Size = New System.Drawing.Size(362, 65)
    Me.TableLayoutPanel4.TabIndex = 0
    '
    'Label2
    '
    Me.Label2.Anchor = System.Windows.Forms.AnchorStyles.None
    Me.Label2.AutoSize = True
    Me.Label2.Location = New System.Drawing.Point(3, 7)
    Me.Label2.Name = "Label2"
    Me.Label2.Size = New System.Drawing.Size(32, 15)
    Me.Label2.TabIndex = 0
    Me.Label2.Text = "&Axis:"
    '
    'cboAxis
    '
    Me.cboAxis.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.cboAxis.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
    Me.cboAxis.FormattingEnabled = True
    Me.HelpProvider1.SetHelpString(Me.cboAxis, "Select which axis you want to format.")
    Me.cboAxis.Items.AddRange(New Object() {"Bottom X Axis", "Left Y Axis", "Right Y Axis"})
    Me.cboAxis.Location = New System.Drawing.Point(41, 3)
    Me.cboAxis.MaxDropDownItems = 12
    Me.cboAxis.Name = "cboAxis"
    Me.HelpProvider1.SetShowHelp(Me.cboAxis, True)
    Me.cboAxis.Size = New System.Drawing.Size(318, 23)
    Me.cboAxis.TabIndex = 1
    '
    'Label3
    '
    Me.Label3.Anchor = System.Windows.Forms.AnchorStyles.None
    Me.Label3.AutoSize = True
    Me.Label3.Location = New System.Drawing.Point(4, 39)
    Me.Label3.Name = "Label3"
    Me.Label3.Size = New System.Drawing.Size(29, 15)
    Me.Label3.TabIndex = 2
    Me.Label3.Text = "&No.:"
    '
    'cboAxisIndex
    '
    Me.cboAxisIndex.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.cboAxisIndex.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
    Me.cboAxisIndex.FormattingEnabled = True
    Me.HelpProvider1.SetHelpString(Me.cboAxisIndex, "Each y axis can have up to 5 axes, each with their own formatting. Select the axis" & _
            " number here.")
    Me.cboAxisIndex.Location = New System.Drawing.Point(41, 35)
    Me.cboAxisIndex.MaxDropDownItems = 12
    Me.cboAxisIndex.Name = "cboAxisIndex"
    Me.HelpProvider1.SetShowHelp(Me.cboAxisIndex, True)
    Me.cboAxisIndex.Size = New System.Drawing.Size(318, 23)
    Me.cboAxisIndex.TabIndex = 3
    '
    'TabPage2
    '
    Me.TabPage2.Controls.Add(Me.TableLayoutPanel1)
    Me.TabPage2.Location = New System.Drawing.Point(4, 24)
    Me.TabPage2.Name = "TabPage2"
    Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
    Me.TabPage2.Size = New System.Drawing.Size(368, 360)
    Me.TabPage2.TabIndex = 1
    Me.TabPage2.Text = "Graph Format"
    Me.TabPage2.UseVisualStyleBackColor = True
    '
    'TableLayoutPanel1
    '
    Me.TableLayoutPanel1.ColumnCount = 1
    Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
    Me.TableLayoutPanel1.Controls.Add(Me.lblApply, 0, 1)
    Me.TableLayoutPanel1.Controls.Add(Me.pgGraph, 0, 0)
    Me.TableLayoutPanel1.Controls.Add(Me.lnkAllTabs, 0, 2)
    Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
    Me.TableLayoutPanel1.Location = New System.Drawing.Point(3, 3)
    Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
    Me.TableLayoutPanel1.RowCount = 3
    Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
    Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
    Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
    Me.TableLayoutPanel1.Size = New System.Drawing.Size(362, 354)
    Me.TableLayoutPanel1.TabIndex = 0
    '
    'lblApply
    '
    Me.lblApply.AutoSize = True
    Me.HelpProvider1.SetHelpString(Me.lblApply, "Note: this setting is controlled by View | Tabs | Apply to All Tabs")
    Me.lblApply.Location = New System.Drawing.Point(3, 315)
    Me.lblApply.Margin = New System.Windows.Forms.Padding(3)
    Me.lblApply.Name = "lblApply"
    Me.HelpProvider1.SetShowHelp(Me.lblApply, True)
    Me.lblApply.Size = New System.Drawing.Size(210, 15)
    Me.lblApply.TabIndex = 1
    Me.lblApply.Text = "Note: These setting will be applied to..."
    '
    'pgGraph
    '
    Me.pgGraph.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
          Or System.Windows.Forms.AnchorStyles.Left) _
          Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.HelpProvider1.SetHelpString(Me.pgGraph, "This property grid contains all the graph properties you can set. See the descripti" & _
            "on at the bottom of the grid for helpful information on each item.")
    Me.pgGraph.Location = New System.Drawing.Point(3, 3)
    Me.pgGraph.Name = "pgGraph"
    Me.HelpProvider1.SetShowHelp(Me.pgGraph, True)
    Me.pgGraph.Size = New System.Drawing.Size(356, 306)
    Me.pgGraph.TabIndex = 0
    Me.pgGraph.ToolbarVisible = False
    '
    'lnkAllTabs
    '
    Me.lnkAllTabs.AutoSize = True
    Me.HelpProvider1.SetHelpString(Me.lnkAllTabs, "If you click this link, selected graph format settings will be applied to all tabs" & _
            "")
    Me.lnkAllTabs.Location = New System.Drawing.Point(3, 336)
    Me.lnkAllTabs.Margin = New System.Windows.Forms.Padding(3)
    Me.lnkAllTabs.Name = "lnkAllTabs"
    Me.HelpProvider1.SetShowHelp(Me.lnkAllTabs, True)
    Me.lnkAllTabs.Size = New System.Drawing.Size(201, 15)
    Me.lnkAllTabs.TabIndex = 2
    Me.lnkAllTabs.TabStop = True
    Me.lnkAllTabs.Text = "Apply these settings to all graph tabs"
    '
    'TabPage3
    '
    Me.TabPage3.Controls.Add(Me.GroupBox1)
    Me.TabPage3.Controls.Add(Me.GroupBox2)
    Me.TabPage3.Controls.Add(Me.Label1)
    Me.TabPage3.Location = New System.Drawing.Point(4, 24)
    Me.TabPage3.Name = "TabPage3"
    Me.TabPage3.Padding = New System.Windows.Forms.Padding(3)
    Me.TabPage3.Size = New System.Drawing.Size(368, 360)
    Me.TabPage3.TabIndex = 2
    Me.TabPage3.Text = "Program Settings"
    Me.TabPage3.UseVisualStyleBackColor = True
    '
    'GroupBox1
    '
    Me.GroupBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
          Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.GroupBox1.Controls.Add(Me.lnkClearRecent)
    Me.GroupBox1.Controls.Add(Me.chkAutoLoad)
    Me.GroupBox1.Controls.Add(Me.chkIgnoreRCodes)
    Me.GroupBox1.Controls.Add(Me.chkDisplaySeconds)
    Me.GroupBox1.Controls.Add(Me.chkRefreshParadox)
    Me.GroupBox1.Controls.Add(Me.chkConfirmTables)
    Me.GroupBox1.Controls.Add(Me.chkSuppressSavePrompt)
    Me.GroupBox1.Controls.Add(Me.chkExpertMode)
    Me.GroupBox1.Location = New System.Drawing.Point(7, 7)
    Me.GroupBox1.Name = "GroupBox1"
    Me.GroupBox1.Size = New System.Drawing.Size(476, 212)
    Me.GroupBox1.TabIndex = 0
    Me.GroupBox1.TabStop = False
    Me.GroupBox1.Text = "Preferences"
    '
    'lnkClearRecent
    '
    Me.lnkClearRecent.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.lnkClearRecent.AutoSize = True
    Me.HelpProvider1.SetHelpString(Me.lnkClearRecent, "Click this button to clear the ""recently used list"" of graphs found on the File men" & _
            "u; also will reset all information messages so they will be displayed again.")
    Me.lnkClearRecent.Location = New System.Drawing.Point(265, 183)
    Me.lnkClearRecent.Name = "lnkClearRecent"
    Me.HelpProvider1.SetShowHelp(Me.lnkClearRecent, True)
    Me.lnkClearRecent.Size = New System.Drawing.Size(201, 15)
    Me.lnkClearRecent.TabIndex = 7
    Me.lnkClearRecent.TabStop = True
    Me.lnkClearRecent.Text = "Reset Recent Lists and Info Messages"
    '
    'chkAutoLoad
    '
    Me.chkAutoLoad.AutoSize = True
    Me.HelpProvider1.SetHelpString(Me.chkAutoLoad, "If checked, Graph will automatically reload the graph you were last editing.")
    Me.chkAutoLoad.Location = New System.Drawing.Point(7, 22)
    Me.chkAutoLoad.Name = "chkAutoLoad"
    Me.HelpProvider1.SetShowHelp(Me.chkAutoLoad, True)
    Me.chkAutoLoad.Size = New System.Drawing.Size(278, 19)
    Me.chkAutoLoad.TabIndex = 0
    Me.chkAutoLoad.Text = "&Automatically reload previous graph on startup."
    Me.chkAutoLoad.UseVisualStyleBackColor = True
    '
    'chkIgnoreRCodes
    '
    Me.chkIgnoreRCodes.AutoSize = True
    Me.HelpProvider1.SetHelpString(Me.chkIgnoreRCodes, "When checked, data in Result field are plotted as-is and BDL corrections are not m" & _
            "ade. Use only for very large tables where performance is critical.")
    Me.chkIgnoreRCodes.Location = New System.Drawing.Point(6, 152)
    Me.chkIgnoreRCodes.Name = "chkIgnoreRCodes"
    Me.HelpProvider1.SetShowHelp(Me.chkIgnoreRCodes, True)
    Me.chkIgnoreRCodes.Size = New System.Drawing.Size(317, 19)
    Me.chkIgnoreRCodes.TabIndex = 6
    Me.chkIgnoreRCodes.Text = "&Ignore RCodes and Criteria for maximum performance."
    Me.chkIgnoreRCodes.UseVisualStyleBackColor = True
    '
    'chkDisplaySeconds
    '
    Me.chkDisplaySeconds.AutoSize = True
    Me.HelpProvider1.SetHelpString(Me.chkDisplaySeconds, "If checked will display seconds for date-time values, otherwise will display to th" & _
            "e nearest minute.")
    Me.chkDisplaySeconds.Location = New System.Drawing.Point(6, 127)
    Me.chkDisplaySeconds.Name = "chkDisplaySeconds"
    Me.HelpProvider1.SetShowHelp(Me.chkDisplaySeconds, True)
    Me.chkDisplaySeconds.Size = New System.Drawing.Size(272, 19)
    Me.chkDisplaySeconds.TabIndex = 5
    Me.chkDisplaySeconds.Text = "&Display seconds on time series axes and tables."
    Me.chkDisplaySeconds.UseVisualStyleBackColor = True
    '
    'chkRefreshParadox
    '
    Me.chkRefreshParadox.AutoSize = True
    Me.HelpProvider1.SetHelpString(Me.chkRefreshParadox, resources.GetString("chkRefreshParadox.HelpString"))
    Me.chkRefreshParadox.Location = New System.Drawing.Point(312, 22)
    Me.chkRefreshParadox.Name = "chkRefreshParadox"
    Me.HelpProvider1.SetShowHelp(Me.chkRefreshParadox, True)
    Me.chkRefreshParadox.Size = New System.Drawing.Size(353, 19)
    Me.chkRefreshParadox.TabIndex = 1
    Me.chkRefreshParadox.Text = "&Force Paradox files to be refreshed each time they are opened."
    Me.chkRefreshParadox.UseVisualStyleBackColor = True
    Me.chkRefreshParadox.Visible = False
    '
    'chkConfirmTables
    '
    Me.chkConfirmTables.AutoSize = True
    Me.HelpProvider1.SetHelpString(Me.chkConfirmTables, resources.GetString("chkConfirmTables.HelpString"))
    Me.chkConfirmTables.Location = New System.Drawing.Point(7, 102)
    Me.chkConfirmTables.Name = "chkConfirmTables"
    Me.HelpProvider1.SetShowHelp(Me.chkConfirmTables, True)
    Me.chkConfirmTables.Size = New System.Drawing.Size(343, 19)
    Me.chkConfirmTables.TabIndex = 4
    Me.chkConfirmTables.Text = "&Confirm referenced tables every time a .graph file is opened."
    Me.chkConfirmTables.UseVisualStyleBackColor = True
    '
    'chkSuppressSavePrompt
    '
    Me.chkSuppressSavePrompt.AutoSize = True
    Me.HelpProvider1.SetHelpString(Me.chkSuppressSavePrompt, "If checked, you will not be prompted to save changes to your graph file when exiti" & _
            "ng (unless you've modified an existing .graph file)")
    Me.chkSuppressSavePrompt.Location = New System.Drawing.Point(7, 75)
    Me.chkSuppressSavePrompt.Name = "chkSuppressSavePrompt"
    Me.HelpProvider1.SetShowHelp(Me.chkSuppressSavePrompt, True)
    Me.chkSuppressSavePrompt.Size = New System.Drawing.Size(266, 19)
    Me.chkSuppressSavePrompt.TabIndex = 3
    Me.chkSuppressSavePrompt.Text = "&Suppress prompt to save graph when closing."
    Me.chkSuppressSavePrompt.UseVisualStyleBackColor = True
    '
    'chkExpertMode
    '
    Me.chkExpertMode.AutoSize = True
    Me.HelpProvider1.SetHelpString(Me.chkExpertMode, "If checked, you are indicating that you are an expert and most of WRDB's comfirmat" & _
            "ion dialogs will be bypassed.")
    Me.chkExpertMode.Location = New System.Drawing.Point(7, 48)
    Me.chkExpertMode.Name = "chkExpertMode"
    Me.HelpProvider1.SetShowHelp(Me.chkExpertMode, True)
    Me.chkExpertMode.Size = New System.Drawing.Size(308, 19)
    Me.chkExpertMode.TabIndex = 2
    Me.chkExpertMode.Text = "&Expert mode is utilized to reduce number of prompts."
    Me.chkExpertMode.UseVisualStyleBackColor = True
    '
    'GroupBox2
    '
    Me.GroupBox2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
          Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.GroupBox2.Controls.Add(Me.txtTimeOffset)
    Me.GroupBox2.Controls.Add(Me.dtBaseDate)
    Me.GroupBox2.Controls.Add(Me.Label5)
    Me.GroupBox2.Controls.Add(Me.Label4)
    Me.GroupBox2.Controls.Add(Me.chkBMDMemory)
    Me.GroupBox2.Location = New System.Drawing.Point(7, 225)
    Me.GroupBox2.Name = "GroupBox2"
    Me.GroupBox2.Size = New System.Drawing.Size(476, 47)
    Me.GroupBox2.TabIndex = 1
    Me.GroupBox2.TabStop = False
    Me.GroupBox2.Text = "BMD Options"
    Me.GroupBox2.Visible = False
    '
    'txtTimeOffset
    '
    Me.txtTimeOffset.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
          Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.HelpProvider1.SetHelpString(Me.txtTimeOffset, "Some BMD files use a different base time than others (such as when a different GMT" & _
            " is used). Enter here the number of hours to offset the date-times in the BMD fi" & _
            "le for plotting.")
    Me.txtTimeOffset.Location = New System.Drawing.Point(127, 81)
    Me.txtTimeOffset.Name = "txtTimeOffset"
    Me.HelpProvider1.SetShowHelp(Me.txtTimeOffset, True)
    Me.txtTimeOffset.Size = New System.Drawing.Size(341, 23)
    Me.txtTimeOffset.TabIndex = 4
    Me.txtTimeOffset.Visible = False
    '
    'dtBaseDate
    '
    Me.dtBaseDate.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
          Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.dtBaseDate.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
    Me.HelpProvider1.SetHelpString(Me.dtBaseDate, "This is the base date that is being used internally by the BMD file (1/1/1901 by de" & _
            "fault).")
    Me.dtBaseDate.Location = New System.Drawing.Point(127, 50)
    Me.dtBaseDate.Name = "dtBaseDate"
    Me.HelpProvider1.SetShowHelp(Me.dtBaseDate, True)
    Me.dtBaseDate.Size = New System.Drawing.Size(341, 23)
    Me.dtBaseDate.TabIndex = 2
    Me.dtBaseDate.Value = New Date(1901, 1, 1, 0, 0, 0, 0)
    Me.dtBaseDate.Visible = False
    '
    'Label5
    '
    Me.Label5.AutoSize = True
    Me.Label5.Location = New System.Drawing.Point(7, 84)
    Me.Label5.Name = "Label5"
    Me.Label5.Size = New System.Drawing.Size(93, 15)
    Me.Label5.TabIndex = 3
    Me.Label5.Text = "&Time Offset (hr):"
    Me.Label5.Visible = False
    '
    'Label4
    '
    Me.Label4.AutoSize = True
    Me.Label4.Location = New System.Drawing.Point(7, 54)
    Me.Label4.Name = "Label4"
    Me.Label4.Size = New System.Drawing.Size(61, 15)
    Me.Label4.TabIndex = 1
    Me.Label4.Text = "&Base Date:"
    Me.Label4.Visible = False
    '
    'chkBMDMemory
    '
    Me.chkBMDMemory.AutoSize = True
    Me.chkBMDMemory.Location = New System.Drawing.Point(7, 22)
    Me.chkBMDMemory.Name = "chkBMDMemory"
    Me.chkBMDMemory.Size = New System.Drawing.Size(219, 19)
    Me.chkBMDMemory.TabIndex = 0
    Me.chkBMDMemory.Text = "Reduce &memory usage by BMD files."
    Me.chkBMDMemory.UseVisualStyleBackColor = True
    '
    'Label1
    '
    Me.Label1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
          Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.Label1.BackColor = System.Drawing.SystemColors.Info
    Me.Label1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
    Me.Label1.Location = New System.Drawing.Point(8, 284)
    Me.Label1.Name = "Label1"
    Me.Label1.Size = New System.Drawing.Size(475, 68)
    Me.Label1.TabIndex = 2
    Me.Label1.Text = resources.GetString("Label1.Text")
    '
    'btnClose
    '
    Me.btnClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.HelpProvider1.SetHelpString(Me.btnClose, "Closes the form. Note that all changes take effect immediately.")
    Me.btnClose.Location = New System.Drawing.Point(305, 416)
    Me.btnClose.Name = "btnClose"
    Me.HelpProvider1.SetShowHelp(Me.btnClose, True)
    Me.btnClose.Size = New System.Drawing.Size(87, 27)
    Me.btnClose.TabIndex = 4
    Me.btnClose.Text = "&Close"
    Me.btnClose.UseVisualStyleBackColor = True
    '
    'btnDefaults
    '
    Me.btnDefaults.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
    Me.HelpProvider1.SetHelpString(Me.btnDefaults, "This will set the current format settings as defaults to be used in the future.")
    Me.btnDefaults.Location = New System.Drawing.Point(194, 416)
    Me.btnDefaults.Name = "btnDefaults"
    Me.HelpProvider1.SetShowHelp(Me.btnDefaults, True)
    Me.btnDefaults.Size = New System.Drawing.Size(100, 27)
    Me.btnDefaults.TabIndex = 3
    Me.btnDefaults.Text = "Set as &Default"
    Me.btnDefaults.UseVisualStyleBackColor = True
    '
    'btnReset
    '
    Me.btnReset.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
    Me.btnReset.AutoSize = True
    Me.btnReset.ContextMenuStrip = Me.mnuReset
    Me.HelpProvider1.SetHelpString(Me.btnReset, "Reset the selected axis and all graph formats back to either the default settings " & _
            "you previously saved, or to program defaults.")
    Me.btnReset.Location = New System.Drawing.Point(101, 416)
    Me.btnReset.Name = "btnReset"
    Me.HelpProvider1.SetShowHelp(Me.btnReset, True)
    Me.btnReset.Size = New System.Drawing.Size(87, 27)
    Me.btnReset.SplitMenu = Nothing
    Me.btnReset.SplitMenuStrip = Me.mnuReset
    Me.btnReset.TabIndex = 2
    Me.btnReset.Text = "&Reset"
    Me.btnReset.UseVisualStyleBackColor = True
    '
    'mnuReset
    '
    Me.mnuReset.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuResetUser, Me.mnuResetProgram})
    Me.mnuReset.Name = "mnuReset"
    Me.mnuReset.Size = New System.Drawing.Size(212, 48)
    '
    'mnuResetUser
    '
    Me.mnuResetUser.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
    Me.mnuResetUser.Name = "mnuResetUser"
    Me.mnuResetUser.Size = New System.Drawing.Size(211, 22)
    Me.mnuResetUser.Text = "Reset to User Defaults"
    Me.mnuResetUser.ToolTipText = "This will reset all axis and graph settings to the " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "user defaults you" & _
        " last specified by clicking on the" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Set as Default button"
    '
    'mnuResetProgram
    '
    Me.mnuResetProgram.Name = "mnuResetProgram"
    Me.mnuResetProgram.Size = New System.Drawing.Size(211, 22)
    Me.mnuResetProgram.Text = "Reset to Program Defaults"
    Me.mnuResetProgram.ToolTipText = "This will reset all axis and graph settings to the " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "program defaults present whe" & _
        "n the program was" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "first installed"
    '
    'btnHelp
    '
    Me.btnHelp.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
    Me.btnHelp.Image = My.Resources.Resources.Help
    Me.btnHelp.Location = New System.Drawing.Point(12, 416)
    Me.btnHelp.Name = "btnHelp"
    Me.btnHelp.Size = New System.Drawing.Size(83, 27)
    Me.btnHelp.TabIndex = 1
    Me.btnHelp.Text = "&Help"
    Me.btnHelp.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
    Me.btnHelp.UseVisualStyleBackColor = True
    '
    'frmOptions
    '
    Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
    Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
    Me.ClientSize = New System.Drawing.Size(404, 455)
    Me.Controls.Add(Me.btnHelp)
    Me.Controls.Add(Me.btnClose)
    Me.Controls.Add(Me.btnDefaults)
    Me.Controls.Add(Me.btnReset)
    Me.Controls.Add(Me.TabControl1)
    Me.Font = New System.Drawing.Font("Segoe UI", 9.0!)
    Me.HelpButton = True
    Me.MaximizeBox = False
    Me.MinimizeBox = False
    Me.MinimumSize = New System.Drawing.Size(420, 494)
    Me.Name = "frmOptions"
    Me.ShowIcon = False
    Me.ShowInTaskbar = False
    Me.Text = "Graph Options"
    Me.TabControl1.ResumeLayout(False)
    Me.TabPage1.ResumeLayout(False)
    Me.TableLayoutPanel4.ResumeLayout(False)
    Me.TableLayoutPanel4.PerformLayout()
    Me.TabPage2.ResumeLayout(False)
    Me.TableLayoutPanel1.ResumeLayout(False)
    Me.TableLayoutPanel1.PerformLayout()
    Me.TabPage3.ResumeLayout(False)
    Me.GroupBox1.ResumeLayout(False)
    Me.GroupBox1.PerformLayout()
    Me.GroupBox2.ResumeLayout(False)
    Me.GroupBox2.PerformLayout()
    Me.mnuReset.ResumeLayout(False)
    Me.ResumeLayout(False)
    Me.PerformLayout()

  End Sub
  Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
  Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
  Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
  Friend WithEvents btnClose As System.Windows.Forms.Button
  Friend WithEvents pgAxes As System.Windows.Forms.PropertyGrid
  Friend WithEvents pgGraph As System.Windows.Forms.PropertyGrid
  Friend WithEvents HelpProvider1 As System.Windows.Forms.HelpProvider
  Friend WithEvents TableLayoutPanel4 As System.Windows.Forms.TableLayoutPanel
  Friend WithEvents Label2 As System.Windows.Forms.Label
  Public WithEvents cboAxis As System.Windows.Forms.ComboBox
  Friend WithEvents Label3 As System.Windows.Forms.Label
  Friend WithEvents cboAxisIndex As System.Windows.Forms.ComboBox
  Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
  Friend WithEvents Label1 As System.Windows.Forms.Label
  Friend WithEvents chkAutoLoad As System.Windows.Forms.CheckBox
  Friend WithEvents btnDefaults As System.Windows.Forms.Button
  Friend WithEvents btnReset As WRDB.Controls.SplitButton
  Friend WithEvents mnuReset As System.Windows.Forms.ContextMenuStrip
  Friend WithEvents mnuResetUser As System.Windows.Forms.ToolStripMenuItem
  Friend WithEvents mnuResetProgram As System.Windows.Forms.ToolStripMenuItem
  Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
  Friend WithEvents lblApply As System.Windows.Forms.Label
  Friend WithEvents chkBMDMemory As System.Windows.Forms.CheckBox
  Friend WithEvents chkExpertMode As System.Windows.Forms.CheckBox
  Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
  Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
  Friend WithEvents txtTimeOffset As System.Windows.Forms.TextBox
  Friend WithEvents dtBaseDate As System.Windows.Forms.DateTimePicker
  Friend WithEvents Label5 As System.Windows.Forms.Label
  Friend WithEvents Label4 As System.Windows.Forms.Label
  Friend WithEvents lnkAllTabs As System.Windows.Forms.LinkLabel
  Friend WithEvents chkConfirmTables As System.Windows.Forms.CheckBox
  Friend WithEvents lnkClearRecent As System.Windows.Forms.LinkLabel
  Friend WithEvents chkRefreshParadox As System.Windows.Forms.CheckBox
  Friend WithEvents chkSuppressSavePrompt As System.Windows.Forms.CheckBox
  Friend WithEvents chkDisplaySeconds As System.Windows.Forms.CheckBox
  Friend WithEvents chkIgnoreRCodes As System.Windows.Forms.CheckBox
  Friend WithEvents btnHelp As System.Windows.Forms.Button
End Class
