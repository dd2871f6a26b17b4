<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPrefs
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents tabMain As System.Windows.Forms.TabControl
    Friend WithEvents tpDatabase As System.Windows.Forms.TabPage
    Friend WithEvents btnDatabaseName As System.Windows.Forms.Button
    Friend WithEvents txtDatabaseName As System.Windows.Forms.TextBox
    Friend WithEvents txtDataSource As System.Windows.Forms.TextBox
    Friend WithEvents lblDatabaseName As System.Windows.Forms.Label
    Friend WithEvents btnDataSource As System.Windows.Forms.Button
    Friend WithEvents lblDataSource As System.Windows.Forms.Label
    Friend WithEvents cboDatabaseType As System.Windows.Forms.ComboBox
    Friend WithEvents lblDatabaseType As System.Windows.Forms.Label
    Friend WithEvents txtUserName As System.Windows.Forms.TextBox
    Friend WithEvents lblUserName As System.Windows.Forms.Label
    Friend WithEvents txtPswd As System.Windows.Forms.TextBox
    Friend WithEvents lblPswd As System.Windows.Forms.Label
    Friend WithEvents lblInfo As System.Windows.Forms.Label
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPrefs))
        Me.btnOK = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.tabMain = New System.Windows.Forms.TabControl()
        Me.tpDatabase = New System.Windows.Forms.TabPage()
        Me.TableLayoutPanel3 = New System.Windows.Forms.TableLayoutPanel()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtProjectPassword = New System.Windows.Forms.TextBox()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.tblConfig = New System.Windows.Forms.TableLayoutPanel()
        Me.cboMasterTable = New System.Windows.Forms.ComboBox()
        Me.txtTimeout = New System.Windows.Forms.TextBox()
        Me.btnCreateMaster = New System.Windows.Forms.Button()
        Me.lblMasterTable = New System.Windows.Forms.Label()
        Me.lblDatabaseType = New System.Windows.Forms.Label()
        Me.lblTimeout = New System.Windows.Forms.Label()
        Me.lblDataSource = New System.Windows.Forms.Label()
        Me.lblUserName = New System.Windows.Forms.Label()
        Me.txtUserName = New System.Windows.Forms.TextBox()
        Me.btnDatabaseName = New System.Windows.Forms.Button()
        Me.lblPswd = New System.Windows.Forms.Label()
        Me.txtDatabaseName = New System.Windows.Forms.TextBox()
        Me.txtPswd = New System.Windows.Forms.TextBox()
        Me.lblDatabaseName = New System.Windows.Forms.Label()
        Me.txtDataSource = New System.Windows.Forms.TextBox()
        Me.btnDataSource = New System.Windows.Forms.Button()
        Me.chkWindowsSecurity = New System.Windows.Forms.CheckBox()
        Me.cboDatabaseType = New System.Windows.Forms.ComboBox()
        Me.lblInfo = New System.Windows.Forms.Label()
        Me.lblNotes = New System.Windows.Forms.Label()
        Me.btnTest = New System.Windows.Forms.Button()
        Me.tpProjOptions = New System.Windows.Forms.TabPage()
        Me.pgProjOptions = New System.Windows.Forms.PropertyGrid()
        Me.tpSecurity = New System.Windows.Forms.TabPage()
        Me.TableLayoutPanel4 = New System.Windows.Forms.TableLayoutPanel()
        Me.dgSecurity = New System.Windows.Forms.DataGridView()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.cboDefaultRole = New System.Windows.Forms.ComboBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.tpAppOptions = New System.Windows.Forms.TabPage()
        Me.pgAppOptions = New System.Windows.Forms.PropertyGrid()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.lnkClearRecent = New System.Windows.Forms.LinkLabel()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.HelpProvider1 = New System.Windows.Forms.HelpProvider()
        Me.btnLogin = New System.Windows.Forms.Button()
        Me.btnHelp = New System.Windows.Forms.Button()
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.btnRequestRole = New System.Windows.Forms.Button()
        Me.tabMain.SuspendLayout()
        Me.tpDatabase.SuspendLayout()
        Me.TableLayoutPanel3.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.tblConfig.SuspendLayout()
        Me.tpProjOptions.SuspendLayout()
        Me.tpSecurity.SuspendLayout()
        Me.TableLayoutPanel4.SuspendLayout()
        CType(Me.dgSecurity, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpAppOptions.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnOK
        '
        Me.btnOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOK.Location = New System.Drawing.Point(279, 427)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(74, 26)
        Me.btnOK.TabIndex = 4
        Me.btnOK.Text = "OK"
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.CausesValidation = False
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(359, 427)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(74, 26)
        Me.btnCancel.TabIndex = 5
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'tabMain
        '
        Me.tabMain.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tabMain.Controls.Add(Me.tpDatabase)
        Me.tabMain.Controls.Add(Me.tpProjOptions)
        Me.tabMain.Controls.Add(Me.tpSecurity)
        Me.tabMain.Controls.Add(Me.tpAppOptions)
        Me.tabMain.Location = New System.Drawing.Point(12, 12)
        Me.tabMain.Name = "tabMain"
        Me.tabMain.SelectedIndex = 0
        Me.tabMain.Size = New System.Drawing.Size(421, 409)
        Me.tabMain.TabIndex = 0
        '
        'tpDatabase
        '
        Me.tpDatabase.Controls.Add(Me.TableLayoutPanel3)
        Me.tpDatabase.Location = New System.Drawing.Point(4, 24)
        Me.tpDatabase.Name = "tpDatabase"
        Me.tpDatabase.Size = New System.Drawing.Size(413, 381)
        Me.tpDatabase.TabIndex = 0
        Me.tpDatabase.Text = "Project Database"
        Me.tpDatabase.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel3
        '
        Me.TableLayoutPanel3.ColumnCount = 1
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel3.Controls.Add(Me.GroupBox1, 0, 3)
        Me.TableLayoutPanel3.Controls.Add(Me.TableLayoutPanel2, 0, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.lblNotes, 0, 1)
        Me.TableLayoutPanel3.Controls.Add(Me.btnTest, 0, 2)
        Me.TableLayoutPanel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel3.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel3.Name = "TableLayoutPanel3"
        Me.TableLayoutPanel3.RowCount = 4
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel3.Size = New System.Drawing.Size(413, 381)
        Me.TableLayoutPanel3.TabIndex = 0
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.txtProjectPassword)
        Me.GroupBox1.Location = New System.Drawing.Point(3, 330)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(407, 48)
        Me.GroupBox1.TabIndex = 3
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Project Security"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(6, 21)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(256, 15)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Super&visor Password (blank to disable security):"
        '
        'txtProjectPassword
        '
        Me.txtProjectPassword.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.HelpProvider1.SetHelpString(Me.txtProjectPassword, resources.GetString("txtProjectPassword.HelpString"))
        Me.txtProjectPassword.Location = New System.Drawing.Point(268, 18)
        Me.txtProjectPassword.Name = "txtProjectPassword"
        Me.HelpProvider1.SetShowHelp(Me.txtProjectPassword, True)
        Me.txtProjectPassword.Size = New System.Drawing.Size(133, 23)
        Me.txtProjectPassword.TabIndex = 1
        Me.txtProjectPassword.UseSystemPasswordChar = True
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel2.ColumnCount = 2
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel2.Controls.Add(Me.tblConfig, 1, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.lblInfo, 0, 0)
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(3, 3)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 1
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(407, 233)
        Me.TableLayoutPanel2.TabIndex = 0
        '
        'tblConfig
        '
        Me.tblConfig.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tblConfig.ColumnCount = 3
        Me.tblConfig.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tblConfig.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tblConfig.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tblConfig.Controls.Add(Me.cboMasterTable, 1, 6)
        Me.tblConfig.Controls.Add(Me.txtTimeout, 1, 7)
        Me.tblConfig.Controls.Add(Me.btnCreateMaster, 2, 6)
        Me.tblConfig.Controls.Add(Me.lblMasterTable, 0, 6)
        Me.tblConfig.Controls.Add(Me.lblDatabaseType, 0, 0)
        Me.tblConfig.Controls.Add(Me.lblTimeout, 0, 7)
        Me.tblConfig.Controls.Add(Me.lblDataSource, 0, 1)
        Me.tblConfig.Controls.Add(Me.lblUserName, 0, 3)
        Me.tblConfig.Controls.Add(Me.txtUserName, 1, 3)
        Me.tblConfig.Controls.Add(Me.btnDatabaseName, 2, 5)
        Me.tblConfig.Controls.Add(Me.lblPswd, 0, 4)
        Me.tblConfig.Controls.Add(Me.txtDatabaseName, 1, 5)
        Me.tblConfig.Controls.Add(Me.txtPswd, 1, 4)
        Me.tblConfig.Controls.Add(Me.lblDatabaseName, 0, 5)
        Me.tblConfig.Controls.Add(Me.txtDataSource, 1, 1)
        Me.tblConfig.Controls.Add(Me.btnDataSource, 2, 1)
        Me.tblConfig.Controls.Add(Me.chkWindowsSecurity, 0, 2)
        Me.tblConfig.Controls.Add(Me.cboDatabaseType, 1, 0)
        Me.tblConfig.Location = New System.Drawing.Point(113, 3)
        Me.tblConfig.Name = "tblConfig"
        Me.tblConfig.RowCount = 9
        Me.tblConfig.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblConfig.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblConfig.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblConfig.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblConfig.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblConfig.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblConfig.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblConfig.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblConfig.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tblConfig.Size = New System.Drawing.Size(291, 227)
        Me.tblConfig.TabIndex = 1
        '
        'cboMasterTable
        '
        Me.cboMasterTable.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboMasterTable.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboMasterTable.FormattingEnabled = True
        Me.HelpProvider1.SetHelpString(Me.cboMasterTable, resources.GetString("cboMasterTable.HelpString"))
        Me.cboMasterTable.Location = New System.Drawing.Point(151, 173)
        Me.cboMasterTable.Name = "cboMasterTable"
        Me.HelpProvider1.SetShowHelp(Me.cboMasterTable, True)
        Me.cboMasterTable.Size = New System.Drawing.Size(75, 21)
        Me.cboMasterTable.TabIndex = 14
        '
        'txtTimeout
        '
        Me.txtTimeout.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tblConfig.SetColumnSpan(Me.txtTimeout, 2)
        Me.txtTimeout.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.HelpProvider1.SetHelpString(Me.txtTimeout, resources.GetString("txtTimeout.HelpString"))
        Me.txtTimeout.Location = New System.Drawing.Point(151, 201)
        Me.txtTimeout.Name = "txtTimeout"
        Me.HelpProvider1.SetShowHelp(Me.txtTimeout, True)
        Me.txtTimeout.Size = New System.Drawing.Size(137, 21)
        Me.txtTimeout.TabIndex = 17
        '
        'btnCreateMaster
        '
        Me.btnCreateMaster.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.HelpProvider1.SetHelpString(Me.btnCreateMaster, "This will prompt you for the name of a new Master table which will be created.")
        Me.btnCreateMaster.Location = New System.Drawing.Point(232, 173)
        Me.btnCreateMaster.Name = "btnCreateMaster"
        Me.HelpProvider1.SetShowHelp(Me.btnCreateMaster, True)
        Me.btnCreateMaster.Size = New System.Drawing.Size(56, 22)
        Me.btnCreateMaster.TabIndex = 15
        Me.btnCreateMaster.Text = "&Create"
        Me.btnCreateMaster.UseVisualStyleBackColor = True
        '
        'lblMasterTable
        '
        Me.lblMasterTable.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblMasterTable.AutoSize = True
        Me.HelpProvider1.SetHelpString(Me.lblMasterTable, "Select the name of the data table which is being designated as the Project's Mast" & _
        "er table; existing tables are shown in the drop-down list")
        Me.lblMasterTable.Location = New System.Drawing.Point(3, 176)
        Me.lblMasterTable.Name = "lblMasterTable"
        Me.HelpProvider1.SetShowHelp(Me.lblMasterTable, True)
        Me.lblMasterTable.Size = New System.Drawing.Size(111, 15)
        Me.lblMasterTable.TabIndex = 13
        Me.lblMasterTable.Text = "&Master Table Name:"
        Me.lblMasterTable.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblDatabaseType
        '
        Me.lblDatabaseType.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblDatabaseType.AutoSize = True
        Me.HelpProvider1.SetHelpString(Me.lblDatabaseType, "Select from a list of currently supported database providers; providers which WRD" & _
        "B support but that have not been installed are surrounded with parentheses.")
        Me.lblDatabaseType.Location = New System.Drawing.Point(3, 7)
        Me.lblDatabaseType.Name = "lblDatabaseType"
        Me.HelpProvider1.SetShowHelp(Me.lblDatabaseType, True)
        Me.lblDatabaseType.Size = New System.Drawing.Size(85, 15)
        Me.lblDatabaseType.TabIndex = 0
        Me.lblDatabaseType.Text = "Database &Type:"
        Me.lblDatabaseType.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblTimeout
        '
        Me.lblTimeout.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblTimeout.AutoSize = True
        Me.lblTimeout.Location = New System.Drawing.Point(3, 204)
        Me.lblTimeout.Name = "lblTimeout"
        Me.lblTimeout.Size = New System.Drawing.Size(142, 15)
        Me.lblTimeout.TabIndex = 16
        Me.lblTimeout.Text = "Command Time&out (sec):"
        '
        'lblDataSource
        '
        Me.lblDataSource.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblDataSource.AutoSize = True
        Me.HelpProvider1.SetHelpString(Me.lblDataSource, resources.GetString("lblDataSource.HelpString"))
        Me.lblDataSource.Location = New System.Drawing.Point(3, 36)
        Me.lblDataSource.Name = "lblDataSource"
        Me.HelpProvider1.SetShowHelp(Me.lblDataSource, True)
        Me.lblDataSource.Size = New System.Drawing.Size(93, 15)
        Me.lblDataSource.TabIndex = 2
        Me.lblDataSource.Text = "&Directory Name:"
        Me.lblDataSource.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblUserName
        '
        Me.lblUserName.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblUserName.AutoSize = True
        Me.HelpProvider1.SetHelpString(Me.lblUserName, "For those providers that support database security, user name assigned to the data" & _
        "base")
        Me.lblUserName.Location = New System.Drawing.Point(77, 90)
        Me.lblUserName.Name = "lblUserName"
        Me.HelpProvider1.SetShowHelp(Me.lblUserName, True)
        Me.lblUserName.Size = New System.Drawing.Size(68, 15)
        Me.lblUserName.TabIndex = 6
        Me.lblUserName.Text = "&User Name:"
        Me.lblUserName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtUserName
        '
        Me.txtUserName.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tblConfig.SetColumnSpan(Me.txtUserName, 2)
        Me.HelpProvider1.SetHelpString(Me.txtUserName, resources.GetString("txtUserName.HelpString"))
        Me.txtUserName.Location = New System.Drawing.Point(151, 86)
        Me.txtUserName.Name = "txtUserName"
        Me.HelpProvider1.SetShowHelp(Me.txtUserName, True)
        Me.txtUserName.Size = New System.Drawing.Size(137, 23)
        Me.txtUserName.TabIndex = 7
        '
        'btnDatabaseName
        '
        Me.btnDatabaseName.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.HelpProvider1.SetHelpString(Me.btnDatabaseName, "")
        Me.btnDatabaseName.Location = New System.Drawing.Point(232, 144)
        Me.btnDatabaseName.Name = "btnDatabaseName"
        Me.HelpProvider1.SetShowHelp(Me.btnDatabaseName, True)
        Me.btnDatabaseName.Size = New System.Drawing.Size(56, 22)
        Me.btnDatabaseName.TabIndex = 12
        Me.btnDatabaseName.Text = "B&rowse"
        Me.btnDatabaseName.UseVisualStyleBackColor = True
        Me.btnDatabaseName.Visible = False
        '
        'lblPswd
        '
        Me.lblPswd.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblPswd.AutoSize = True
        Me.HelpProvider1.SetHelpString(Me.lblPswd, "For those providers that support database security, password assigned to the datab" & _
        "ase")
        Me.lblPswd.Location = New System.Drawing.Point(85, 119)
        Me.lblPswd.Name = "lblPswd"
        Me.HelpProvider1.SetShowHelp(Me.lblPswd, True)
        Me.lblPswd.Size = New System.Drawing.Size(60, 15)
        Me.lblPswd.TabIndex = 8
        Me.lblPswd.Text = "&Password:"
        Me.lblPswd.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtDatabaseName
        '
        Me.txtDatabaseName.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.HelpProvider1.SetHelpString(Me.txtDatabaseName, "For client-server database providers, this is the name of the database that is st" & _
        "ored on the server (usually defined by the database DBA).")
        Me.txtDatabaseName.Location = New System.Drawing.Point(151, 144)
        Me.txtDatabaseName.Name = "txtDatabaseName"
        Me.HelpProvider1.SetShowHelp(Me.txtDatabaseName, True)
        Me.txtDatabaseName.Size = New System.Drawing.Size(75, 23)
        Me.txtDatabaseName.TabIndex = 11
        '
        'txtPswd
        '
        Me.txtPswd.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tblConfig.SetColumnSpan(Me.txtPswd, 2)
        Me.HelpProvider1.SetHelpString(Me.txtPswd, resources.GetString("txtPswd.HelpString"))
        Me.txtPswd.Location = New System.Drawing.Point(151, 115)
        Me.txtPswd.Name = "txtPswd"
        Me.HelpProvider1.SetShowHelp(Me.txtPswd, True)
        Me.txtPswd.Size = New System.Drawing.Size(137, 23)
        Me.txtPswd.TabIndex = 9
        Me.txtPswd.UseSystemPasswordChar = True
        '
        'lblDatabaseName
        '
        Me.lblDatabaseName.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblDatabaseName.AutoSize = True
        Me.HelpProvider1.SetHelpString(Me.lblDatabaseName, resources.GetString("lblDatabaseName.HelpString"))
        Me.lblDatabaseName.Location = New System.Drawing.Point(3, 148)
        Me.lblDatabaseName.Name = "lblDatabaseName"
        Me.HelpProvider1.SetShowHelp(Me.lblDatabaseName, True)
        Me.lblDatabaseName.Size = New System.Drawing.Size(93, 15)
        Me.lblDatabaseName.TabIndex = 10
        Me.lblDatabaseName.Text = "Database &Name:"
        Me.lblDatabaseName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtDataSource
        '
        Me.txtDataSource.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtDataSource.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.txtDataSource.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.FileSystem
        Me.HelpProvider1.SetHelpString(Me.txtDataSource, resources.GetString("txtDataSource.HelpString"))
        Me.txtDataSource.Location = New System.Drawing.Point(151, 32)
        Me.txtDataSource.Name = "txtDataSource"
        Me.HelpProvider1.SetShowHelp(Me.txtDataSource, True)
        Me.txtDataSource.Size = New System.Drawing.Size(75, 23)
        Me.txtDataSource.TabIndex = 3
        '
        'btnDataSource
        '
        Me.btnDataSource.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnDataSource.CausesValidation = False
        Me.HelpProvider1.SetHelpString(Me.btnDataSource, "This will open the file browser. Browse to select an existing database file. If y" & _
        "ou select a new one, you will be asked to confirm that you want to create it.")
        Me.btnDataSource.Location = New System.Drawing.Point(232, 32)
        Me.btnDataSource.Name = "btnDataSource"
        Me.HelpProvider1.SetShowHelp(Me.btnDataSource, True)
        Me.btnDataSource.Size = New System.Drawing.Size(56, 22)
        Me.btnDataSource.TabIndex = 4
        Me.btnDataSource.Text = "&Browse"
        Me.btnDataSource.UseVisualStyleBackColor = True
        '
        'chkWindowsSecurity
        '
        Me.chkWindowsSecurity.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.chkWindowsSecurity.AutoSize = True
        Me.tblConfig.SetColumnSpan(Me.chkWindowsSecurity, 3)
        Me.HelpProvider1.SetHelpString(Me.chkWindowsSecurity, "When checked, the server database used Windows NT integrated security for authent" & _
        "ication; otherwise you must enter a username and password.")
        Me.chkWindowsSecurity.Location = New System.Drawing.Point(3, 61)
        Me.chkWindowsSecurity.Name = "chkWindowsSecurity"
        Me.HelpProvider1.SetShowHelp(Me.chkWindowsSecurity, True)
        Me.chkWindowsSecurity.Size = New System.Drawing.Size(199, 19)
        Me.chkWindowsSecurity.TabIndex = 5
        Me.chkWindowsSecurity.Text = "&Use Windows Integrated Security"
        Me.chkWindowsSecurity.UseVisualStyleBackColor = True
        '
        'cboDatabaseType
        '
        Me.cboDatabaseType.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tblConfig.SetColumnSpan(Me.cboDatabaseType, 2)
        Me.cboDatabaseType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.HelpProvider1.SetHelpString(Me.cboDatabaseType, resources.GetString("cboDatabaseType.HelpString"))
        Me.cboDatabaseType.Location = New System.Drawing.Point(151, 3)
        Me.cboDatabaseType.MaxDropDownItems = 10
        Me.cboDatabaseType.Name = "cboDatabaseType"
        Me.HelpProvider1.SetShowHelp(Me.cboDatabaseType, True)
        Me.cboDatabaseType.Size = New System.Drawing.Size(137, 23)
        Me.cboDatabaseType.TabIndex = 1
        '
        'lblInfo
        '
        Me.lblInfo.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblInfo.BackColor = System.Drawing.SystemColors.Info
        Me.lblInfo.Location = New System.Drawing.Point(3, 0)
        Me.lblInfo.Name = "lblInfo"
        Me.lblInfo.Size = New System.Drawing.Size(104, 233)
        Me.lblInfo.TabIndex = 0
        Me.lblInfo.Text = resources.GetString("lblInfo.Text")
        Me.lblInfo.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblInfo.Visible = False
        '
        'lblNotes
        '
        Me.lblNotes.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblNotes.BackColor = System.Drawing.SystemColors.Info
        Me.lblNotes.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblNotes.Location = New System.Drawing.Point(3, 239)
        Me.lblNotes.Name = "lblNotes"
        Me.lblNotes.Size = New System.Drawing.Size(407, 59)
        Me.lblNotes.TabIndex = 1
        Me.lblNotes.Text = resources.GetString("lblNotes.Text")
        Me.lblNotes.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnTest
        '
        Me.btnTest.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnTest.BackColor = System.Drawing.Color.Transparent
        Me.HelpProvider1.SetHelpString(Me.btnTest, resources.GetString("btnTest.HelpString"))
        Me.btnTest.Location = New System.Drawing.Point(294, 301)
        Me.btnTest.Name = "btnTest"
        Me.HelpProvider1.SetShowHelp(Me.btnTest, True)
        Me.btnTest.Size = New System.Drawing.Size(116, 23)
        Me.btnTest.TabIndex = 2
        Me.btnTest.Text = "&Test Connection"
        Me.btnTest.UseVisualStyleBackColor = True
        '
        'tpProjOptions
        '
        Me.tpProjOptions.Controls.Add(Me.pgProjOptions)
        Me.tpProjOptions.Location = New System.Drawing.Point(4, 24)
        Me.tpProjOptions.Name = "tpProjOptions"
        Me.tpProjOptions.Size = New System.Drawing.Size(413, 381)
        Me.tpProjOptions.TabIndex = 1
        Me.tpProjOptions.Text = "Project Options"
        Me.tpProjOptions.UseVisualStyleBackColor = True
        '
        'pgProjOptions
        '
        Me.pgProjOptions.Dock = System.Windows.Forms.DockStyle.Fill
        Me.HelpProvider1.SetHelpString(Me.pgProjOptions, "This property grid contains project-specific preference settings; as you highligh" & _
        "t each item, a description is shown below the grid.")
        Me.pgProjOptions.Location = New System.Drawing.Point(0, 0)
        Me.pgProjOptions.Name = "pgProjOptions"
        Me.HelpProvider1.SetShowHelp(Me.pgProjOptions, True)
        Me.pgProjOptions.Size = New System.Drawing.Size(413, 381)
        Me.pgProjOptions.TabIndex = 0
        Me.pgProjOptions.ToolbarVisible = False
        '
        'tpSecurity
        '
        Me.tpSecurity.Controls.Add(Me.TableLayoutPanel4)
        Me.tpSecurity.Location = New System.Drawing.Point(4, 24)
        Me.tpSecurity.Name = "tpSecurity"
        Me.tpSecurity.Padding = New System.Windows.Forms.Padding(3)
        Me.tpSecurity.Size = New System.Drawing.Size(413, 381)
        Me.tpSecurity.TabIndex = 3
        Me.tpSecurity.Text = "Security"
        Me.tpSecurity.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel4
        '
        Me.TableLayoutPanel4.ColumnCount = 2
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel4.Controls.Add(Me.dgSecurity, 0, 1)
        Me.TableLayoutPanel4.Controls.Add(Me.Label2, 0, 2)
        Me.TableLayoutPanel4.Controls.Add(Me.cboDefaultRole, 1, 2)
        Me.TableLayoutPanel4.Controls.Add(Me.Label3, 0, 0)
        Me.TableLayoutPanel4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel4.Location = New System.Drawing.Point(3, 3)
        Me.TableLayoutPanel4.Name = "TableLayoutPanel4"
        Me.TableLayoutPanel4.RowCount = 3
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel4.Size = New System.Drawing.Size(407, 375)
        Me.TableLayoutPanel4.TabIndex = 0
        '
        'dgSecurity
        '
        Me.dgSecurity.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.TableLayoutPanel4.SetColumnSpan(Me.dgSecurity, 2)
        Me.dgSecurity.Dock = System.Windows.Forms.DockStyle.Fill
        Me.HelpProvider1.SetHelpString(Me.dgSecurity, resources.GetString("dgSecurity.HelpString"))
        Me.dgSecurity.Location = New System.Drawing.Point(3, 170)
        Me.dgSecurity.Name = "dgSecurity"
        Me.HelpProvider1.SetShowHelp(Me.dgSecurity, True)
        Me.dgSecurity.Size = New System.Drawing.Size(401, 175)
        Me.dgSecurity.TabIndex = 1
        '
        'Label2
        '
        Me.Label2.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(3, 354)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(189, 15)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "&Default role assigned to new users:"
        '
        'cboDefaultRole
        '
        Me.cboDefaultRole.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboDefaultRole.FormattingEnabled = True
        Me.HelpProvider1.SetHelpString(Me.cboDefaultRole, resources.GetString("cboDefaultRole.HelpString"))
        Me.cboDefaultRole.Location = New System.Drawing.Point(294, 351)
        Me.cboDefaultRole.Name = "cboDefaultRole"
        Me.HelpProvider1.SetShowHelp(Me.cboDefaultRole, True)
        Me.cboDefaultRole.Size = New System.Drawing.Size(110, 23)
        Me.cboDefaultRole.TabIndex = 3
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.SystemColors.Info
        Me.Label3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.TableLayoutPanel4.SetColumnSpan(Me.Label3, 2)
        Me.Label3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label3.Location = New System.Drawing.Point(3, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(401, 167)
        Me.Label3.TabIndex = 0
        Me.Label3.Text = resources.GetString("Label3.Text")
        '
        'tpAppOptions
        '
        Me.tpAppOptions.BackColor = System.Drawing.Color.Transparent
        Me.tpAppOptions.Controls.Add(Me.pgAppOptions)
        Me.tpAppOptions.Controls.Add(Me.TableLayoutPanel1)
        Me.tpAppOptions.Location = New System.Drawing.Point(4, 24)
        Me.tpAppOptions.Name = "tpAppOptions"
        Me.tpAppOptions.Padding = New System.Windows.Forms.Padding(3)
        Me.tpAppOptions.Size = New System.Drawing.Size(413, 381)
        Me.tpAppOptions.TabIndex = 2
        Me.tpAppOptions.Text = "Application Options"
        Me.tpAppOptions.UseVisualStyleBackColor = True
        '
        'pgAppOptions
        '
        Me.pgAppOptions.Dock = System.Windows.Forms.DockStyle.Fill
        Me.HelpProvider1.SetHelpString(Me.pgAppOptions, "This property grid contains both global application preference settings associated" & _
        " with the current user; as you highlight each item, a description is shown below" & _
        " the grid.")
        Me.pgAppOptions.Location = New System.Drawing.Point(3, 3)
        Me.pgAppOptions.Name = "pgAppOptions"
        Me.HelpProvider1.SetShowHelp(Me.pgAppOptions, True)
        Me.pgAppOptions.Size = New System.Drawing.Size(407, 352)
        Me.pgAppOptions.TabIndex = 0
        Me.pgAppOptions.ToolbarVisible = False
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 1
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.lnkClearRecent, 0, 0)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(3, 355)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(407, 23)
        Me.TableLayoutPanel1.TabIndex = 1
        '
        'lnkClearRecent
        '
        Me.lnkClearRecent.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lnkClearRecent.AutoSize = True
        Me.HelpProvider1.SetHelpString(Me.lnkClearRecent, "Click this button to clear the ""recently used list"" of projects and tables found o" & _
        "n the File menu and Welcome to WRDB form; also will reset all information message" & _
        "s so they will be displayed again.")
        Me.lnkClearRecent.Location = New System.Drawing.Point(203, 4)
        Me.lnkClearRecent.Name = "lnkClearRecent"
        Me.HelpProvider1.SetShowHelp(Me.lnkClearRecent, True)
        Me.lnkClearRecent.Size = New System.Drawing.Size(201, 15)
        Me.lnkClearRecent.TabIndex = 0
        Me.lnkClearRecent.TabStop = True
        Me.lnkClearRecent.Text = "Reset Recent Lists and Info Messages"
        '
        'btnLogin
        '
        Me.btnLogin.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnLogin.BackColor = System.Drawing.Color.Transparent
        Me.HelpProvider1.SetHelpString(Me.btnLogin, resources.GetString("btnLogin.HelpString"))
        Me.btnLogin.Image = My.Resources.Resources.PrimaryKeyHS
        Me.btnLogin.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnLogin.Location = New System.Drawing.Point(92, 427)
        Me.btnLogin.Name = "btnLogin"
        Me.HelpProvider1.SetShowHelp(Me.btnLogin, True)
        Me.btnLogin.Size = New System.Drawing.Size(74, 26)
        Me.btnLogin.TabIndex = 2
        Me.btnLogin.Text = "&Login"
        Me.btnLogin.UseVisualStyleBackColor = True
        '
        'btnHelp
        '
        Me.btnHelp.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnHelp.BackColor = System.Drawing.Color.Transparent
        Me.HelpProvider1.SetHelpString(Me.btnHelp, "Display the Help manual.")
        Me.btnHelp.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnHelp.ImageIndex = 3
        Me.btnHelp.ImageList = Me.ImageList1
        Me.btnHelp.Location = New System.Drawing.Point(12, 427)
        Me.btnHelp.Name = "btnHelp"
        Me.HelpProvider1.SetShowHelp(Me.btnHelp, True)
        Me.btnHelp.Size = New System.Drawing.Size(74, 26)
        Me.btnHelp.TabIndex = 1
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
        'btnRequestRole
        '
        Me.btnRequestRole.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnRequestRole.BackColor = System.Drawing.Color.Transparent
        Me.HelpProvider1.SetHelpString(Me.btnRequestRole, "Send a message to the Project Supervisor requesting that you be assigned a new ro" & _
        "le (e.g., change from Read-Only to Standard)")
        Me.btnRequestRole.Image = My.Resources.Resources.EnvelopeHS
        Me.btnRequestRole.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnRequestRole.Location = New System.Drawing.Point(172, 427)
        Me.btnRequestRole.Name = "btnRequestRole"
        Me.HelpProvider1.SetShowHelp(Me.btnRequestRole, True)
        Me.btnRequestRole.Size = New System.Drawing.Size(74, 26)
        Me.btnRequestRole.TabIndex = 3
        Me.btnRequestRole.Text = "&Request"
        Me.btnRequestRole.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnRequestRole.UseVisualStyleBackColor = True
        '
        'frmPrefs
        '
        Me.AcceptButton = Me.btnOK
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 16)
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(445, 461)
        Me.Controls.Add(Me.btnRequestRole)
        Me.Controls.Add(Me.btnLogin)
        Me.Controls.Add(Me.btnHelp)
        Me.Controls.Add(Me.tabMain)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.HelpButton = True
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(461, 500)
        Me.Name = "frmPrefs"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Preferences"
        Me.tabMain.ResumeLayout(False)
        Me.tpDatabase.ResumeLayout(False)
        Me.TableLayoutPanel3.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.tblConfig.ResumeLayout(False)
        Me.tblConfig.PerformLayout()
        Me.tpProjOptions.ResumeLayout(False)
        Me.tpSecurity.ResumeLayout(False)
        Me.TableLayoutPanel4.ResumeLayout(False)
        Me.TableLayoutPanel4.PerformLayout()
        CType(Me.dgSecurity, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpAppOptions.ResumeLayout(False)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents tpAppOptions As System.Windows.Forms.TabPage
    Friend WithEvents btnTest As System.Windows.Forms.Button
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents cboMasterTable As System.Windows.Forms.ComboBox
    Friend WithEvents lblMasterTable As System.Windows.Forms.Label
    Friend WithEvents pgAppOptions As System.Windows.Forms.PropertyGrid
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents lblNotes As System.Windows.Forms.Label
    Friend WithEvents btnCreateMaster As System.Windows.Forms.Button
    Friend WithEvents HelpProvider1 As System.Windows.Forms.HelpProvider
    Friend WithEvents lblTimeout As System.Windows.Forms.Label
    Friend WithEvents txtTimeout As System.Windows.Forms.TextBox
    Friend WithEvents btnHelp As System.Windows.Forms.Button
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtProjectPassword As System.Windows.Forms.TextBox
    Friend WithEvents lnkClearRecent As System.Windows.Forms.LinkLabel
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents tblConfig As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents chkWindowsSecurity As System.Windows.Forms.CheckBox
    Friend WithEvents TableLayoutPanel3 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents tpProjOptions As System.Windows.Forms.TabPage
    Friend WithEvents pgProjOptions As System.Windows.Forms.PropertyGrid
    Friend WithEvents btnLogin As System.Windows.Forms.Button
    Friend WithEvents tpSecurity As System.Windows.Forms.TabPage
    Friend WithEvents dgSecurity As System.Windows.Forms.DataGridView
    Friend WithEvents TableLayoutPanel4 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents cboDefaultRole As System.Windows.Forms.ComboBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents btnRequestRole As System.Windows.Forms.Button

End Class
