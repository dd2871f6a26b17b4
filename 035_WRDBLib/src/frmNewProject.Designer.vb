<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmNewProject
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmNewProject))
        Me.chkShowStartup = New System.Windows.Forms.CheckBox
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.lblProjectName = New System.Windows.Forms.Label
        Me.lblDescription = New System.Windows.Forms.Label
        Me.lblNumTables = New System.Windows.Forms.Label
        Me.lblNumRecords = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.lblProvider = New System.Windows.Forms.Label
        Me.lblStations = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.lblConfigFile = New System.Windows.Forms.Label
        Me.lblWorkspaceName = New System.Windows.Forms.Label
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.btnHelp = New System.Windows.Forms.Button
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.btnExplore = New System.Windows.Forms.Button
        Me.btnOpenProject = New WRDB.Controls.SplitButton
        Me.mnuOpenProject = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.btnPrefs = New WRDB.Controls.SplitButton
        Me.btnOpenSupport = New WRDB.Controls.SplitButton
        Me.btnOpenMaster = New WRDB.Controls.SplitButton
        Me.btnOpenTable = New WRDB.Controls.SplitButton
        Me.mnuOpenTable = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.HelpProvider1 = New System.Windows.Forms.HelpProvider
        Me.btnOtherTasks = New System.Windows.Forms.Button
        Me.GroupBox1.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.SuspendLayout()
        '
        'chkShowStartup
        '
        Me.chkShowStartup.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.chkShowStartup.AutoSize = True
        Me.chkShowStartup.Checked = True
        Me.chkShowStartup.CheckState = System.Windows.Forms.CheckState.Checked
        Me.HelpProvider1.SetHelpString(Me.chkShowStartup, "If you uncheck this, this Welcome screen will no longer be displayed when you sta" & _
                "rt WRDB; you can reenable it in Project Preferences")
        Me.chkShowStartup.Location = New System.Drawing.Point(14, 343)
        Me.chkShowStartup.Name = "chkShowStartup"
        Me.HelpProvider1.SetShowHelp(Me.chkShowStartup, True)
        Me.chkShowStartup.Size = New System.Drawing.Size(264, 19)
        Me.chkShowStartup.TabIndex = 2
        Me.chkShowStartup.Text = "Show this screen when selecting new Project."
        Me.chkShowStartup.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.Controls.Add(Me.TableLayoutPanel1)
        Me.GroupBox1.Location = New System.Drawing.Point(15, 15)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(382, 307)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Project Information"
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.AutoScroll = True
        Me.TableLayoutPanel1.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.Label1, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.Label2, 0, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.Label3, 0, 6)
        Me.TableLayoutPanel1.Controls.Add(Me.Label4, 0, 7)
        Me.TableLayoutPanel1.Controls.Add(Me.lblProjectName, 1, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.lblDescription, 1, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.lblNumTables, 1, 6)
        Me.TableLayoutPanel1.Controls.Add(Me.lblNumRecords, 1, 7)
        Me.TableLayoutPanel1.Controls.Add(Me.Label5, 0, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.Label6, 0, 5)
        Me.TableLayoutPanel1.Controls.Add(Me.lblProvider, 1, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.lblStations, 1, 5)
        Me.TableLayoutPanel1.Controls.Add(Me.Label7, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Label8, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.lblConfigFile, 1, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.lblWorkspaceName, 1, 0)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.HelpProvider1.SetHelpString(Me.TableLayoutPanel1, "Project information is displayed here")
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(3, 19)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.Padding = New System.Windows.Forms.Padding(0, 0, 9, 0)
        Me.TableLayoutPanel1.RowCount = 9
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.HelpProvider1.SetShowHelp(Me.TableLayoutPanel1, True)
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(376, 285)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'Label1
        '
        Me.Label1.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.HelpProvider1.SetHelpString(Me.Label1, "Name of this Project.")
        Me.Label1.Location = New System.Drawing.Point(3, 45)
        Me.Label1.Margin = New System.Windows.Forms.Padding(3)
        Me.Label1.Name = "Label1"
        Me.HelpProvider1.SetShowHelp(Me.Label1, True)
        Me.Label1.Size = New System.Drawing.Size(82, 15)
        Me.Label1.TabIndex = 4
        Me.Label1.Text = "Project Name:"
        '
        'Label2
        '
        Me.Label2.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.HelpProvider1.SetHelpString(Me.Label2, "Description for this Project.")
        Me.Label2.Location = New System.Drawing.Point(3, 88)
        Me.Label2.Margin = New System.Windows.Forms.Padding(3)
        Me.Label2.Name = "Label2"
        Me.HelpProvider1.SetShowHelp(Me.Label2, True)
        Me.Label2.Size = New System.Drawing.Size(70, 15)
        Me.Label2.TabIndex = 6
        Me.Label2.Text = "Description:"
        '
        'Label3
        '
        Me.Label3.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.HelpProvider1.SetHelpString(Me.Label3, "Total number of Working tables.")
        Me.Label3.Location = New System.Drawing.Point(3, 174)
        Me.Label3.Margin = New System.Windows.Forms.Padding(3)
        Me.Label3.Name = "Label3"
        Me.HelpProvider1.SetShowHelp(Me.Label3, True)
        Me.Label3.Size = New System.Drawing.Size(90, 15)
        Me.Label3.TabIndex = 12
        Me.Label3.Text = "Working Tables:"
        '
        'Label4
        '
        Me.Label4.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.HelpProvider1.SetHelpString(Me.Label4, "Total records in Working tables (may not include count of records in Master tabl" & _
                "e).")
        Me.Label4.Location = New System.Drawing.Point(3, 195)
        Me.Label4.Margin = New System.Windows.Forms.Padding(3)
        Me.Label4.Name = "Label4"
        Me.HelpProvider1.SetShowHelp(Me.Label4, True)
        Me.Label4.Size = New System.Drawing.Size(79, 15)
        Me.Label4.TabIndex = 14
        Me.Label4.Text = "Data Records:"
        '
        'lblProjectName
        '
        Me.lblProjectName.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblProjectName.AutoEllipsis = True
        Me.lblProjectName.AutoSize = True
        Me.lblProjectName.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold)
        Me.HelpProvider1.SetHelpString(Me.lblProjectName, "Name of this Project.")
        Me.lblProjectName.Location = New System.Drawing.Point(112, 45)
        Me.lblProjectName.Margin = New System.Windows.Forms.Padding(3)
        Me.lblProjectName.Name = "lblProjectName"
        Me.HelpProvider1.SetShowHelp(Me.lblProjectName, True)
        Me.lblProjectName.Size = New System.Drawing.Size(86, 15)
        Me.lblProjectName.TabIndex = 5
        Me.lblProjectName.Text = "Project Name:"
        '
        'lblDescription
        '
        Me.lblDescription.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblDescription.AutoEllipsis = True
        Me.lblDescription.AutoSize = True
        Me.lblDescription.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold)
        Me.HelpProvider1.SetHelpString(Me.lblDescription, "Description for this Project.")
        Me.lblDescription.Location = New System.Drawing.Point(112, 66)
        Me.lblDescription.Margin = New System.Windows.Forms.Padding(3)
        Me.lblDescription.Name = "lblDescription"
        Me.HelpProvider1.SetShowHelp(Me.lblDescription, True)
        Me.lblDescription.Size = New System.Drawing.Size(14, 60)
        Me.lblDescription.TabIndex = 7
        Me.lblDescription.Text = "1" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "2" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "3" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "4"
        '
        'lblNumTables
        '
        Me.lblNumTables.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblNumTables.AutoEllipsis = True
        Me.lblNumTables.AutoSize = True
        Me.lblNumTables.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold)
        Me.HelpProvider1.SetHelpString(Me.lblNumTables, "Total number of Working tables.")
        Me.lblNumTables.Location = New System.Drawing.Point(112, 174)
        Me.lblNumTables.Margin = New System.Windows.Forms.Padding(3)
        Me.lblNumTables.Name = "lblNumTables"
        Me.HelpProvider1.SetShowHelp(Me.lblNumTables, True)
        Me.lblNumTables.Size = New System.Drawing.Size(86, 15)
        Me.lblNumTables.TabIndex = 13
        Me.lblNumTables.Text = "Project Name:"
        '
        'lblNumRecords
        '
        Me.lblNumRecords.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblNumRecords.AutoEllipsis = True
        Me.lblNumRecords.AutoSize = True
        Me.lblNumRecords.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold)
        Me.HelpProvider1.SetHelpString(Me.lblNumRecords, "Total records in Working tables (may not include count of records in Master table" & _
                ").")
        Me.lblNumRecords.Location = New System.Drawing.Point(112, 195)
        Me.lblNumRecords.Margin = New System.Windows.Forms.Padding(3)
        Me.lblNumRecords.Name = "lblNumRecords"
        Me.HelpProvider1.SetShowHelp(Me.lblNumRecords, True)
        Me.lblNumRecords.Size = New System.Drawing.Size(86, 15)
        Me.lblNumRecords.TabIndex = 15
        Me.lblNumRecords.Text = "Project Name:"
        '
        'Label5
        '
        Me.Label5.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.HelpProvider1.SetHelpString(Me.Label5, "Type of database provider used by Project.")
        Me.Label5.Location = New System.Drawing.Point(3, 132)
        Me.Label5.Margin = New System.Windows.Forms.Padding(3)
        Me.Label5.Name = "Label5"
        Me.HelpProvider1.SetShowHelp(Me.Label5, True)
        Me.Label5.Size = New System.Drawing.Size(81, 15)
        Me.Label5.TabIndex = 8
        Me.Label5.Text = "Provider Type:"
        '
        'Label6
        '
        Me.Label6.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.HelpProvider1.SetHelpString(Me.Label6, "Total number of Stations in Support table.")
        Me.Label6.Location = New System.Drawing.Point(3, 153)
        Me.Label6.Margin = New System.Windows.Forms.Padding(3)
        Me.Label6.Name = "Label6"
        Me.HelpProvider1.SetShowHelp(Me.Label6, True)
        Me.Label6.Size = New System.Drawing.Size(52, 15)
        Me.Label6.TabIndex = 10
        Me.Label6.Text = "Stations:"
        '
        'lblProvider
        '
        Me.lblProvider.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblProvider.AutoEllipsis = True
        Me.lblProvider.AutoSize = True
        Me.lblProvider.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold)
        Me.HelpProvider1.SetHelpString(Me.lblProvider, "Type of database provider used by Project.")
        Me.lblProvider.Location = New System.Drawing.Point(112, 132)
        Me.lblProvider.Margin = New System.Windows.Forms.Padding(3)
        Me.lblProvider.Name = "lblProvider"
        Me.HelpProvider1.SetShowHelp(Me.lblProvider, True)
        Me.lblProvider.Size = New System.Drawing.Size(86, 15)
        Me.lblProvider.TabIndex = 9
        Me.lblProvider.Text = "Project Name:"
        '
        'lblStations
        '
        Me.lblStations.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblStations.AutoEllipsis = True
        Me.lblStations.AutoSize = True
        Me.lblStations.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold)
        Me.HelpProvider1.SetHelpString(Me.lblStations, "Total number of Stations in Support table.")
        Me.lblStations.Location = New System.Drawing.Point(112, 153)
        Me.lblStations.Margin = New System.Windows.Forms.Padding(3)
        Me.lblStations.Name = "lblStations"
        Me.HelpProvider1.SetShowHelp(Me.lblStations, True)
        Me.lblStations.Size = New System.Drawing.Size(86, 15)
        Me.lblStations.TabIndex = 11
        Me.lblStations.Text = "Project Name:"
        '
        'Label7
        '
        Me.Label7.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.HelpProvider1.SetHelpString(Me.Label7, "Name associated with the current Workspace.")
        Me.Label7.Location = New System.Drawing.Point(3, 3)
        Me.Label7.Margin = New System.Windows.Forms.Padding(3)
        Me.Label7.Name = "Label7"
        Me.HelpProvider1.SetShowHelp(Me.Label7, True)
        Me.Label7.Size = New System.Drawing.Size(103, 15)
        Me.Label7.TabIndex = 0
        Me.Label7.Text = "Workspace Name:"
        '
        'Label8
        '
        Me.Label8.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.HelpProvider1.SetHelpString(Me.Label8, "This is the WRDB6.ini file that contains all the project definitions for the curr" & _
                "ent Workspace.")
        Me.Label8.Location = New System.Drawing.Point(3, 24)
        Me.Label8.Margin = New System.Windows.Forms.Padding(3)
        Me.Label8.Name = "Label8"
        Me.HelpProvider1.SetShowHelp(Me.Label8, True)
        Me.Label8.Size = New System.Drawing.Size(89, 15)
        Me.Label8.TabIndex = 2
        Me.Label8.Text = "Workspace File:"
        '
        'lblConfigFile
        '
        Me.lblConfigFile.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblConfigFile.AutoEllipsis = True
        Me.lblConfigFile.AutoSize = True
        Me.lblConfigFile.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold)
        Me.HelpProvider1.SetHelpString(Me.lblConfigFile, "This is the WRDB6.ini file that contains all the project definitions for the curr" & _
                "ent Workspace.")
        Me.lblConfigFile.Location = New System.Drawing.Point(112, 24)
        Me.lblConfigFile.Margin = New System.Windows.Forms.Padding(3)
        Me.lblConfigFile.Name = "lblConfigFile"
        Me.HelpProvider1.SetShowHelp(Me.lblConfigFile, True)
        Me.lblConfigFile.Size = New System.Drawing.Size(68, 15)
        Me.lblConfigFile.TabIndex = 3
        Me.lblConfigFile.Text = "Config File:"
        '
        'lblWorkspaceName
        '
        Me.lblWorkspaceName.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblWorkspaceName.AutoEllipsis = True
        Me.lblWorkspaceName.AutoSize = True
        Me.lblWorkspaceName.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold)
        Me.HelpProvider1.SetHelpString(Me.lblWorkspaceName, "Name associated with the current Workspace.")
        Me.lblWorkspaceName.Location = New System.Drawing.Point(112, 3)
        Me.lblWorkspaceName.Margin = New System.Windows.Forms.Padding(3)
        Me.lblWorkspaceName.Name = "lblWorkspaceName"
        Me.HelpProvider1.SetShowHelp(Me.lblWorkspaceName, True)
        Me.lblWorkspaceName.Size = New System.Drawing.Size(108, 15)
        Me.lblWorkspaceName.TabIndex = 1
        Me.lblWorkspaceName.Text = "Workspace Name:"
        '
        'GroupBox3
        '
        Me.GroupBox3.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox3.Controls.Add(Me.btnHelp)
        Me.GroupBox3.Controls.Add(Me.btnExplore)
        Me.GroupBox3.Controls.Add(Me.btnOpenProject)
        Me.GroupBox3.Controls.Add(Me.btnPrefs)
        Me.GroupBox3.Controls.Add(Me.btnOpenSupport)
        Me.GroupBox3.Controls.Add(Me.btnOpenMaster)
        Me.GroupBox3.Controls.Add(Me.btnOpenTable)
        Me.GroupBox3.Location = New System.Drawing.Point(403, 15)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(158, 307)
        Me.GroupBox3.TabIndex = 1
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Common Tasks"
        '
        'btnHelp
        '
        Me.btnHelp.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnHelp.BackColor = System.Drawing.Color.Transparent
        Me.btnHelp.CausesValidation = False
        Me.btnHelp.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.HelpProvider1.SetHelpString(Me.btnHelp, "Display the help topic associated with this form.")
        Me.btnHelp.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnHelp.ImageIndex = 10
        Me.btnHelp.ImageList = Me.ImageList1
        Me.btnHelp.Location = New System.Drawing.Point(7, 274)
        Me.btnHelp.Name = "btnHelp"
        Me.HelpProvider1.SetShowHelp(Me.btnHelp, True)
        Me.btnHelp.Size = New System.Drawing.Size(145, 27)
        Me.btnHelp.TabIndex = 6
        Me.btnHelp.Text = "&Help"
        Me.btnHelp.UseVisualStyleBackColor = True
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Fuchsia
        Me.ImageList1.Images.SetKeyName(0, "ShowGridlines.bmp")
        Me.ImageList1.Images.SetKeyName(1, "DoubleRightArrow.bmp")
        Me.ImageList1.Images.SetKeyName(2, "ImportXML.bmp")
        Me.ImageList1.Images.SetKeyName(3, "Organizer.bmp")
        Me.ImageList1.Images.SetKeyName(4, "NewReport.bmp")
        Me.ImageList1.Images.SetKeyName(5, "book_open.bmp")
        Me.ImageList1.Images.SetKeyName(6, "Help.bmp")
        Me.ImageList1.Images.SetKeyName(7, "OpenFolder.bmp")
        Me.ImageList1.Images.SetKeyName(8, "Windows.bmp")
        Me.ImageList1.Images.SetKeyName(9, "PropertiesHS.png")
        Me.ImageList1.Images.SetKeyName(10, "Help.png")
        '
        'btnExplore
        '
        Me.btnExplore.BackColor = System.Drawing.Color.Transparent
        Me.HelpProvider1.SetHelpString(Me.btnExplore, "Launches the Database Explorer")
        Me.btnExplore.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnExplore.ImageIndex = 3
        Me.btnExplore.ImageList = Me.ImageList1
        Me.btnExplore.Location = New System.Drawing.Point(7, 203)
        Me.btnExplore.Name = "btnExplore"
        Me.HelpProvider1.SetShowHelp(Me.btnExplore, True)
        Me.btnExplore.Size = New System.Drawing.Size(145, 29)
        Me.btnExplore.TabIndex = 5
        Me.btnExplore.Text = "      Explore &Database..."
        Me.btnExplore.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnExplore.UseVisualStyleBackColor = True
        '
        'btnOpenProject
        '
        Me.btnOpenProject.AutoSize = True
        Me.btnOpenProject.ContextMenuStrip = Me.mnuOpenProject
        Me.HelpProvider1.SetHelpString(Me.btnOpenProject, "Click this button to display the Open & Manage Projects form; click the down arro" & _
                "w to the right to select from a list of recently opened Projects")
        Me.btnOpenProject.Image = My.Resources.Resources.Book_openHS
        Me.btnOpenProject.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnOpenProject.Location = New System.Drawing.Point(7, 166)
        Me.btnOpenProject.Name = "btnOpenProject"
        Me.HelpProvider1.SetShowHelp(Me.btnOpenProject, True)
        Me.btnOpenProject.Size = New System.Drawing.Size(145, 29)
        Me.btnOpenProject.SplitMenu = Nothing
        Me.btnOpenProject.SplitMenuStrip = Me.mnuOpenProject
        Me.btnOpenProject.TabIndex = 4
        Me.btnOpenProject.Text = "      Manage &Projects"
        Me.btnOpenProject.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnOpenProject.UseVisualStyleBackColor = True
        '
        'mnuOpenProject
        '
        Me.mnuOpenProject.Name = "mnuOpenTable"
        Me.mnuOpenProject.Size = New System.Drawing.Size(61, 4)
        '
        'btnPrefs
        '
        Me.btnPrefs.AutoSize = True
        Me.btnPrefs.Image = My.Resources.Resources.PropertiesHS
        Me.btnPrefs.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnPrefs.Location = New System.Drawing.Point(7, 131)
        Me.btnPrefs.Name = "btnPrefs"
        Me.btnPrefs.Size = New System.Drawing.Size(145, 29)
        Me.btnPrefs.SplitMenu = Nothing
        Me.btnPrefs.SplitMenuStrip = Nothing
        Me.btnPrefs.TabIndex = 3
        Me.btnPrefs.Text = "      Edit Pre&ferences..."
        Me.btnPrefs.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnPrefs.UseVisualStyleBackColor = True
        '
        'btnOpenSupport
        '
        Me.HelpProvider1.SetHelpString(Me.btnOpenSupport, "Open all Support tables")
        Me.btnOpenSupport.Image = My.Resources.Resources.BtnOpens2
        Me.btnOpenSupport.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnOpenSupport.Location = New System.Drawing.Point(7, 96)
        Me.btnOpenSupport.Name = "btnOpenSupport"
        Me.HelpProvider1.SetShowHelp(Me.btnOpenSupport, True)
        Me.btnOpenSupport.Size = New System.Drawing.Size(145, 29)
        Me.btnOpenSupport.SplitMenu = Nothing
        Me.btnOpenSupport.SplitMenuStrip = Nothing
        Me.btnOpenSupport.TabIndex = 2
        Me.btnOpenSupport.Text = "      Open &Support Tbls"
        Me.btnOpenSupport.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnOpenSupport.UseVisualStyleBackColor = True
        '
        'btnOpenMaster
        '
        Me.btnOpenMaster.AutoSize = True
        Me.HelpProvider1.SetHelpString(Me.btnOpenMaster, "Open this Project's Master table")
        Me.btnOpenMaster.Image = My.Resources.Resources.Btnopenm2
        Me.btnOpenMaster.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnOpenMaster.Location = New System.Drawing.Point(7, 59)
        Me.btnOpenMaster.Name = "btnOpenMaster"
        Me.HelpProvider1.SetShowHelp(Me.btnOpenMaster, True)
        Me.btnOpenMaster.Size = New System.Drawing.Size(145, 29)
        Me.btnOpenMaster.SplitMenu = Nothing
        Me.btnOpenMaster.SplitMenuStrip = Nothing
        Me.btnOpenMaster.TabIndex = 1
        Me.btnOpenMaster.Text = "      Open &Master Table"
        Me.btnOpenMaster.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnOpenMaster.UseVisualStyleBackColor = True
        '
        'btnOpenTable
        '
        Me.btnOpenTable.AutoSize = True
        Me.btnOpenTable.ContextMenuStrip = Me.mnuOpenTable
        Me.btnOpenTable.ForeColor = System.Drawing.SystemColors.ControlText
        Me.HelpProvider1.SetHelpString(Me.btnOpenTable, "Click this button to display the Open Working Table form; click the down arrow to" & _
                " the right to select from a list of recently opened tables")
        Me.btnOpenTable.Image = My.Resources.Resources.Btnopen2
        Me.btnOpenTable.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnOpenTable.Location = New System.Drawing.Point(7, 22)
        Me.btnOpenTable.Name = "btnOpenTable"
        Me.HelpProvider1.SetShowHelp(Me.btnOpenTable, True)
        Me.btnOpenTable.Size = New System.Drawing.Size(145, 29)
        Me.btnOpenTable.SplitMenu = Nothing
        Me.btnOpenTable.SplitMenuStrip = Me.mnuOpenTable
        Me.btnOpenTable.TabIndex = 0
        Me.btnOpenTable.Text = "      Open &Working..."
        Me.btnOpenTable.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnOpenTable.UseVisualStyleBackColor = True
        '
        'mnuOpenTable
        '
        Me.mnuOpenTable.Name = "mnuOpenTable"
        Me.mnuOpenTable.Size = New System.Drawing.Size(61, 4)
        '
        'btnOtherTasks
        '
        Me.btnOtherTasks.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOtherTasks.BackColor = System.Drawing.Color.Transparent
        Me.btnOtherTasks.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.HelpProvider1.SetHelpString(Me.btnOtherTasks, "Close this form and keep the selected Project; you can then perform all available" & _
                " tasks using WRDB's main menu or toolbar")
        Me.btnOtherTasks.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnOtherTasks.ImageIndex = 8
        Me.btnOtherTasks.ImageList = Me.ImageList1
        Me.btnOtherTasks.Location = New System.Drawing.Point(410, 333)
        Me.btnOtherTasks.Name = "btnOtherTasks"
        Me.HelpProvider1.SetShowHelp(Me.btnOtherTasks, True)
        Me.btnOtherTasks.Size = New System.Drawing.Size(145, 29)
        Me.btnOtherTasks.TabIndex = 3
        Me.btnOtherTasks.Text = "      &Other Project Tasks"
        Me.btnOtherTasks.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnOtherTasks.UseVisualStyleBackColor = True
        '
        'frmNewProject
        '
        Me.AcceptButton = Me.btnOpenTable
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnOtherTasks
        Me.ClientSize = New System.Drawing.Size(573, 379)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.btnOtherTasks)
        Me.Controls.Add(Me.chkShowStartup)
        Me.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.HelpButton = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmNewProject"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "New Project Selected"
        Me.GroupBox1.ResumeLayout(False)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

	End Sub
    Friend WithEvents chkShowStartup As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents btnExplore As System.Windows.Forms.Button
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents HelpProvider1 As System.Windows.Forms.HelpProvider
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents btnOpenProject As WRDB.Controls.SplitButton
    Friend WithEvents btnOpenTable As WRDB.Controls.SplitButton
    Friend WithEvents mnuOpenTable As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuOpenProject As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents btnOpenSupport As WRDB.Controls.SplitButton
    Friend WithEvents btnOpenMaster As WRDB.Controls.SplitButton
    Friend WithEvents btnOtherTasks As System.Windows.Forms.Button
    Friend WithEvents lblProjectName As System.Windows.Forms.Label
    Friend WithEvents lblDescription As System.Windows.Forms.Label
    Friend WithEvents lblNumTables As System.Windows.Forms.Label
    Friend WithEvents lblNumRecords As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents lblProvider As System.Windows.Forms.Label
    Friend WithEvents lblStations As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents lblConfigFile As System.Windows.Forms.Label
    Friend WithEvents lblWorkspaceName As System.Windows.Forms.Label
    Friend WithEvents btnPrefs As WRDB.Controls.SplitButton
    Friend WithEvents btnHelp As System.Windows.Forms.Button
End Class
