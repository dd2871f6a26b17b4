<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmConnect
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmConnect))
        Me.btnOK = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.HelpProvider1 = New System.Windows.Forms.HelpProvider()
        Me.btnTest = New System.Windows.Forms.Button()
        Me.txtPswd = New System.Windows.Forms.TextBox()
        Me.txtUserName = New System.Windows.Forms.TextBox()
        Me.txtDatabaseName = New System.Windows.Forms.TextBox()
        Me.lblPswd = New System.Windows.Forms.Label()
        Me.lblUserName = New System.Windows.Forms.Label()
        Me.txtDataSource = New System.Windows.Forms.TextBox()
        Me.lblDatabaseName = New System.Windows.Forms.Label()
        Me.lblDataSource = New System.Windows.Forms.Label()
        Me.cboDatabaseType = New System.Windows.Forms.ComboBox()
        Me.lblDatabaseType = New System.Windows.Forms.Label()
        Me.cboConnectionName = New System.Windows.Forms.ComboBox()
        Me.btnNew = New System.Windows.Forms.Button()
        Me.btnDelete = New System.Windows.Forms.Button()
        Me.cboTables = New System.Windows.Forms.ComboBox()
        Me.chkPermanent = New System.Windows.Forms.CheckBox()
        Me.btnNewTable = New System.Windows.Forms.Button()
        Me.btnDeleteTable = New System.Windows.Forms.Button()
        Me.btnEditTable = New System.Windows.Forms.Button()
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.Label2 = New System.Windows.Forms.Label()
        Me.lblTables = New System.Windows.Forms.Label()
        Me.tblPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.tblPanel3 = New System.Windows.Forms.TableLayoutPanel()
        Me.btnViewSQL = New System.Windows.Forms.Button()
        Me.lblProgress = New System.Windows.Forms.Label()
        Me.grpDB = New System.Windows.Forms.GroupBox()
        Me.tblPanel5 = New System.Windows.Forms.TableLayoutPanel()
        Me.chkWindowsSecurity = New System.Windows.Forms.CheckBox()
        Me.grpTbl = New System.Windows.Forms.GroupBox()
        Me.tblPanel4 = New System.Windows.Forms.TableLayoutPanel()
        Me.tblPanel1.SuspendLayout()
        Me.tblPanel3.SuspendLayout()
        Me.grpDB.SuspendLayout()
        Me.tblPanel5.SuspendLayout()
        Me.grpTbl.SuspendLayout()
        Me.tblPanel4.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnOK
        '
        Me.btnOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOK.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnOK.Location = New System.Drawing.Point(315, 4)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(74, 22)
        Me.btnOK.TabIndex = 2
        Me.btnOK.Text = "OK"
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.CausesValidation = False
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCancel.Location = New System.Drawing.Point(395, 4)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(74, 22)
        Me.btnCancel.TabIndex = 3
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'btnTest
        '
        Me.btnTest.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.btnTest.BackColor = System.Drawing.Color.Transparent
        Me.btnTest.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.HelpProvider1.SetHelpString(Me.btnTest, "Attempts to make a connection to the specified database and confirms the correctn" & _
        "ess of your settings.")
        Me.btnTest.Location = New System.Drawing.Point(340, 144)
        Me.btnTest.Name = "btnTest"
        Me.HelpProvider1.SetShowHelp(Me.btnTest, True)
        Me.btnTest.Size = New System.Drawing.Size(117, 22)
        Me.btnTest.TabIndex = 13
        Me.btnTest.Text = "&Test Connection"
        Me.btnTest.UseVisualStyleBackColor = True
        '
        'txtPswd
        '
        Me.txtPswd.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.HelpProvider1.SetHelpString(Me.txtPswd, "Enter the password assigned to the database.")
        Me.txtPswd.Location = New System.Drawing.Point(340, 118)
        Me.txtPswd.Name = "txtPswd"
        Me.HelpProvider1.SetShowHelp(Me.txtPswd, True)
        Me.txtPswd.Size = New System.Drawing.Size(117, 20)
        Me.txtPswd.TabIndex = 12
        Me.txtPswd.UseSystemPasswordChar = True
        '
        'txtUserName
        '
        Me.txtUserName.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.HelpProvider1.SetHelpString(Me.txtUserName, "Enter the user name assigned to the database.")
        Me.txtUserName.Location = New System.Drawing.Point(124, 118)
        Me.txtUserName.Name = "txtUserName"
        Me.HelpProvider1.SetShowHelp(Me.txtUserName, True)
        Me.txtUserName.Size = New System.Drawing.Size(117, 20)
        Me.txtUserName.TabIndex = 10
        '
        'txtDatabaseName
        '
        Me.txtDatabaseName.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.HelpProvider1.SetHelpString(Me.txtDatabaseName, "This is the name of the database that is stored on the server (usually defined by" & _
        " the database DBA).")
        Me.txtDatabaseName.Location = New System.Drawing.Point(340, 69)
        Me.txtDatabaseName.Name = "txtDatabaseName"
        Me.HelpProvider1.SetShowHelp(Me.txtDatabaseName, True)
        Me.txtDatabaseName.Size = New System.Drawing.Size(117, 20)
        Me.txtDatabaseName.TabIndex = 7
        '
        'lblPswd
        '
        Me.lblPswd.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblPswd.AutoSize = True
        Me.HelpProvider1.SetHelpString(Me.lblPswd, "For those providers that support database security, password assigned to the datab" & _
        "ase")
        Me.lblPswd.Location = New System.Drawing.Point(278, 121)
        Me.lblPswd.Name = "lblPswd"
        Me.HelpProvider1.SetShowHelp(Me.lblPswd, True)
        Me.lblPswd.Size = New System.Drawing.Size(56, 13)
        Me.lblPswd.TabIndex = 11
        Me.lblPswd.Text = "&Password:"
        Me.lblPswd.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblUserName
        '
        Me.lblUserName.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblUserName.AutoSize = True
        Me.HelpProvider1.SetHelpString(Me.lblUserName, "For those providers that support database security, user name assigned to the data" & _
        "base")
        Me.lblUserName.Location = New System.Drawing.Point(55, 121)
        Me.lblUserName.Name = "lblUserName"
        Me.HelpProvider1.SetShowHelp(Me.lblUserName, True)
        Me.lblUserName.Size = New System.Drawing.Size(63, 13)
        Me.lblUserName.TabIndex = 9
        Me.lblUserName.Text = "&User Name:"
        Me.lblUserName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtDataSource
        '
        Me.txtDataSource.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtDataSource.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.txtDataSource.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.FileSystem
        Me.HelpProvider1.SetHelpString(Me.txtDataSource, "Enter the IP address (e.g., 192.0.0.79) or URL (e.g., www.myoracle.com) for the da" & _
        "tabase server")
        Me.txtDataSource.Location = New System.Drawing.Point(124, 69)
        Me.txtDataSource.Name = "txtDataSource"
        Me.HelpProvider1.SetShowHelp(Me.txtDataSource, True)
        Me.txtDataSource.Size = New System.Drawing.Size(117, 20)
        Me.txtDataSource.TabIndex = 5
        '
        'lblDatabaseName
        '
        Me.lblDatabaseName.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblDatabaseName.AutoSize = True
        Me.HelpProvider1.SetHelpString(Me.lblDatabaseName, resources.GetString("lblDatabaseName.HelpString"))
        Me.lblDatabaseName.Location = New System.Drawing.Point(247, 72)
        Me.lblDatabaseName.Name = "lblDatabaseName"
        Me.HelpProvider1.SetShowHelp(Me.lblDatabaseName, True)
        Me.lblDatabaseName.Size = New System.Drawing.Size(87, 13)
        Me.lblDatabaseName.TabIndex = 6
        Me.lblDatabaseName.Text = "Database &Name:"
        Me.lblDatabaseName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblDataSource
        '
        Me.lblDataSource.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblDataSource.AutoSize = True
        Me.HelpProvider1.SetHelpString(Me.lblDataSource, resources.GetString("lblDataSource.HelpString"))
        Me.lblDataSource.Location = New System.Drawing.Point(3, 72)
        Me.lblDataSource.Name = "lblDataSource"
        Me.HelpProvider1.SetShowHelp(Me.lblDataSource, True)
        Me.lblDataSource.Size = New System.Drawing.Size(115, 13)
        Me.lblDataSource.TabIndex = 4
        Me.lblDataSource.Text = "&Server Name/Address:"
        Me.lblDataSource.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cboDatabaseType
        '
        Me.cboDatabaseType.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tblPanel5.SetColumnSpan(Me.cboDatabaseType, 3)
        Me.cboDatabaseType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.HelpProvider1.SetHelpString(Me.cboDatabaseType, "Select from a list of currently supported client/server database providers (that " & _
        "is, the type of database server the data will be stored on).")
        Me.cboDatabaseType.Location = New System.Drawing.Point(124, 42)
        Me.cboDatabaseType.MaxDropDownItems = 10
        Me.cboDatabaseType.Name = "cboDatabaseType"
        Me.HelpProvider1.SetShowHelp(Me.cboDatabaseType, True)
        Me.cboDatabaseType.Size = New System.Drawing.Size(333, 21)
        Me.cboDatabaseType.TabIndex = 3
        '
        'lblDatabaseType
        '
        Me.lblDatabaseType.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblDatabaseType.AutoSize = True
        Me.HelpProvider1.SetHelpString(Me.lblDatabaseType, "Select from a list of currently supported database providers; providers which WRD" & _
        "B support but that have not been installed are surrounded with parentheses.")
        Me.lblDatabaseType.Location = New System.Drawing.Point(3, 46)
        Me.lblDatabaseType.Name = "lblDatabaseType"
        Me.HelpProvider1.SetShowHelp(Me.lblDatabaseType, True)
        Me.lblDatabaseType.Size = New System.Drawing.Size(83, 13)
        Me.lblDatabaseType.TabIndex = 2
        Me.lblDatabaseType.Text = "&Database Type:"
        Me.lblDatabaseType.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cboConnectionName
        '
        Me.cboConnectionName.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboConnectionName.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboConnectionName.FormattingEnabled = True
        Me.HelpProvider1.SetHelpString(Me.cboConnectionName, "Select previously created connection name from drop-down list or click New to crea" & _
        "te a new one.")
        Me.cboConnectionName.Location = New System.Drawing.Point(3, 9)
        Me.cboConnectionName.Name = "cboConnectionName"
        Me.HelpProvider1.SetShowHelp(Me.cboConnectionName, True)
        Me.cboConnectionName.Size = New System.Drawing.Size(209, 21)
        Me.cboConnectionName.TabIndex = 0
        '
        'btnNew
        '
        Me.btnNew.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.HelpProvider1.SetHelpString(Me.btnNew, "Create a new database connection; you will first be prompted to provide a connect" & _
        "ion name.")
        Me.btnNew.Location = New System.Drawing.Point(218, 8)
        Me.btnNew.Name = "btnNew"
        Me.HelpProvider1.SetShowHelp(Me.btnNew, True)
        Me.btnNew.Size = New System.Drawing.Size(56, 23)
        Me.btnNew.TabIndex = 1
        Me.btnNew.Text = "&New..."
        Me.btnNew.UseVisualStyleBackColor = True
        '
        'btnDelete
        '
        Me.btnDelete.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.HelpProvider1.SetHelpString(Me.btnDelete, "Delete the currently selected connection information.")
        Me.btnDelete.Location = New System.Drawing.Point(280, 8)
        Me.btnDelete.Name = "btnDelete"
        Me.HelpProvider1.SetShowHelp(Me.btnDelete, True)
        Me.btnDelete.Size = New System.Drawing.Size(56, 23)
        Me.btnDelete.TabIndex = 2
        Me.btnDelete.Text = "D&elete"
        Me.btnDelete.UseVisualStyleBackColor = True
        '
        'cboTables
        '
        Me.cboTables.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboTables.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.HelpProvider1.SetHelpString(Me.cboTables, resources.GetString("cboTables.HelpString"))
        Me.cboTables.Location = New System.Drawing.Point(119, 8)
        Me.cboTables.MaxDropDownItems = 10
        Me.cboTables.Name = "cboTables"
        Me.HelpProvider1.SetShowHelp(Me.cboTables, True)
        Me.cboTables.Size = New System.Drawing.Size(152, 21)
        Me.cboTables.Sorted = True
        Me.cboTables.TabIndex = 1
        '
        'chkPermanent
        '
        Me.chkPermanent.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.chkPermanent.AutoSize = True
        Me.tblPanel4.SetColumnSpan(Me.chkPermanent, 5)
        Me.HelpProvider1.SetHelpString(Me.chkPermanent, resources.GetString("chkPermanent.HelpString"))
        Me.chkPermanent.Location = New System.Drawing.Point(3, 41)
        Me.chkPermanent.Name = "chkPermanent"
        Me.HelpProvider1.SetShowHelp(Me.chkPermanent, True)
        Me.chkPermanent.Size = New System.Drawing.Size(221, 17)
        Me.chkPermanent.TabIndex = 5
        Me.chkPermanent.Text = "Create &Permanent WRDB Working Table"
        Me.chkPermanent.UseVisualStyleBackColor = True
        '
        'btnNewTable
        '
        Me.btnNewTable.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.HelpProvider1.SetHelpString(Me.btnNewTable, "Open the field mapping form to map external table fields to WRDB fields (and indic" & _
        "ate which stations and parameters you want to import).")
        Me.btnNewTable.Location = New System.Drawing.Point(339, 7)
        Me.btnNewTable.Name = "btnNewTable"
        Me.HelpProvider1.SetShowHelp(Me.btnNewTable, True)
        Me.btnNewTable.Size = New System.Drawing.Size(56, 23)
        Me.btnNewTable.TabIndex = 3
        Me.btnNewTable.Text = "Ne&w..."
        Me.btnNewTable.UseVisualStyleBackColor = True
        '
        'btnDeleteTable
        '
        Me.btnDeleteTable.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.HelpProvider1.SetHelpString(Me.btnDeleteTable, "Delete field mappings and station/parameter selections for the currently selected " & _
        "table. This does NOT delete any tables.")
        Me.btnDeleteTable.Location = New System.Drawing.Point(401, 7)
        Me.btnDeleteTable.Name = "btnDeleteTable"
        Me.HelpProvider1.SetShowHelp(Me.btnDeleteTable, True)
        Me.btnDeleteTable.Size = New System.Drawing.Size(56, 23)
        Me.btnDeleteTable.TabIndex = 4
        Me.btnDeleteTable.Text = "De&lete"
        Me.btnDeleteTable.UseVisualStyleBackColor = True
        '
        'btnEditTable
        '
        Me.btnEditTable.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.HelpProvider1.SetHelpString(Me.btnEditTable, "Open the field mapping form to edit the mapping of external table fields to WRDB f" & _
        "ields (and indicate which stations and parameters you want to import).")
        Me.btnEditTable.Location = New System.Drawing.Point(277, 7)
        Me.btnEditTable.Name = "btnEditTable"
        Me.HelpProvider1.SetShowHelp(Me.btnEditTable, True)
        Me.btnEditTable.Size = New System.Drawing.Size(56, 23)
        Me.btnEditTable.TabIndex = 2
        Me.btnEditTable.Text = "&Edit..."
        Me.btnEditTable.UseVisualStyleBackColor = True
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
        'Label2
        '
        Me.Label2.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(3, 13)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(95, 13)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "&Connection Name:"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblTables
        '
        Me.lblTables.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblTables.AutoSize = True
        Me.lblTables.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTables.Location = New System.Drawing.Point(3, 12)
        Me.lblTables.Name = "lblTables"
        Me.lblTables.Size = New System.Drawing.Size(110, 13)
        Me.lblTables.TabIndex = 0
        Me.lblTables.Text = "&Table Configurations:"
        '
        'tblPanel1
        '
        Me.tblPanel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tblPanel1.ColumnCount = 3
        Me.tblPanel5.SetColumnSpan(Me.tblPanel1, 3)
        Me.tblPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tblPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tblPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tblPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.tblPanel1.Controls.Add(Me.btnDelete, 2, 0)
        Me.tblPanel1.Controls.Add(Me.cboConnectionName, 0, 0)
        Me.tblPanel1.Controls.Add(Me.btnNew, 1, 0)
        Me.tblPanel1.Location = New System.Drawing.Point(121, 0)
        Me.tblPanel1.Margin = New System.Windows.Forms.Padding(0)
        Me.tblPanel1.Name = "tblPanel1"
        Me.tblPanel1.RowCount = 1
        Me.tblPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblPanel1.Size = New System.Drawing.Size(339, 39)
        Me.tblPanel1.TabIndex = 1
        '
        'tblPanel3
        '
        Me.tblPanel3.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tblPanel3.ColumnCount = 4
        Me.tblPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tblPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tblPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tblPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tblPanel3.Controls.Add(Me.btnViewSQL, 0, 0)
        Me.tblPanel3.Controls.Add(Me.btnOK, 2, 0)
        Me.tblPanel3.Controls.Add(Me.btnCancel, 3, 0)
        Me.tblPanel3.Controls.Add(Me.lblProgress, 1, 0)
        Me.tblPanel3.Location = New System.Drawing.Point(12, 309)
        Me.tblPanel3.Name = "tblPanel3"
        Me.tblPanel3.RowCount = 1
        Me.tblPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblPanel3.Size = New System.Drawing.Size(472, 28)
        Me.tblPanel3.TabIndex = 2
        '
        'btnViewSQL
        '
        Me.btnViewSQL.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnViewSQL.Location = New System.Drawing.Point(3, 3)
        Me.btnViewSQL.Name = "btnViewSQL"
        Me.btnViewSQL.Size = New System.Drawing.Size(75, 23)
        Me.btnViewSQL.TabIndex = 0
        Me.btnViewSQL.Text = "View S&QL"
        Me.btnViewSQL.UseVisualStyleBackColor = True
        '
        'lblProgress
        '
        Me.lblProgress.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblProgress.AutoSize = True
        Me.lblProgress.Location = New System.Drawing.Point(84, 8)
        Me.lblProgress.Name = "lblProgress"
        Me.lblProgress.Size = New System.Drawing.Size(57, 13)
        Me.lblProgress.TabIndex = 1
        Me.lblProgress.Text = "Progress..."
        Me.lblProgress.Visible = False
        '
        'grpDB
        '
        Me.grpDB.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpDB.Controls.Add(Me.tblPanel5)
        Me.grpDB.Location = New System.Drawing.Point(12, 12)
        Me.grpDB.Name = "grpDB"
        Me.grpDB.Padding = New System.Windows.Forms.Padding(6)
        Me.grpDB.Size = New System.Drawing.Size(472, 199)
        Me.grpDB.TabIndex = 0
        Me.grpDB.TabStop = False
        Me.grpDB.Text = "Database Connection Settings"
        '
        'tblPanel5
        '
        Me.tblPanel5.ColumnCount = 4
        Me.tblPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tblPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tblPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tblPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tblPanel5.Controls.Add(Me.Label2, 0, 0)
        Me.tblPanel5.Controls.Add(Me.lblDataSource, 0, 2)
        Me.tblPanel5.Controls.Add(Me.txtDataSource, 1, 2)
        Me.tblPanel5.Controls.Add(Me.lblDatabaseName, 2, 2)
        Me.tblPanel5.Controls.Add(Me.btnTest, 3, 5)
        Me.tblPanel5.Controls.Add(Me.txtDatabaseName, 3, 2)
        Me.tblPanel5.Controls.Add(Me.cboDatabaseType, 1, 1)
        Me.tblPanel5.Controls.Add(Me.lblUserName, 0, 4)
        Me.tblPanel5.Controls.Add(Me.lblDatabaseType, 0, 1)
        Me.tblPanel5.Controls.Add(Me.txtUserName, 1, 4)
        Me.tblPanel5.Controls.Add(Me.txtPswd, 3, 4)
        Me.tblPanel5.Controls.Add(Me.lblPswd, 2, 4)
        Me.tblPanel5.Controls.Add(Me.tblPanel1, 1, 0)
        Me.tblPanel5.Controls.Add(Me.chkWindowsSecurity, 0, 3)
        Me.tblPanel5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tblPanel5.Location = New System.Drawing.Point(6, 19)
        Me.tblPanel5.Name = "tblPanel5"
        Me.tblPanel5.RowCount = 7
        Me.tblPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tblPanel5.Size = New System.Drawing.Size(460, 174)
        Me.tblPanel5.TabIndex = 0
        '
        'chkWindowsSecurity
        '
        Me.chkWindowsSecurity.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.chkWindowsSecurity.AutoSize = True
        Me.tblPanel5.SetColumnSpan(Me.chkWindowsSecurity, 4)
        Me.chkWindowsSecurity.Location = New System.Drawing.Point(3, 95)
        Me.chkWindowsSecurity.Name = "chkWindowsSecurity"
        Me.chkWindowsSecurity.Size = New System.Drawing.Size(184, 17)
        Me.chkWindowsSecurity.TabIndex = 8
        Me.chkWindowsSecurity.Text = "Use &Windows Integrated Security"
        Me.chkWindowsSecurity.UseVisualStyleBackColor = True
        '
        'grpTbl
        '
        Me.grpTbl.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpTbl.Controls.Add(Me.tblPanel4)
        Me.grpTbl.Location = New System.Drawing.Point(12, 217)
        Me.grpTbl.Name = "grpTbl"
        Me.grpTbl.Padding = New System.Windows.Forms.Padding(6)
        Me.grpTbl.Size = New System.Drawing.Size(472, 86)
        Me.grpTbl.TabIndex = 1
        Me.grpTbl.TabStop = False
        Me.grpTbl.Text = "Table Connection Settings"
        '
        'tblPanel4
        '
        Me.tblPanel4.ColumnCount = 5
        Me.tblPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tblPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tblPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tblPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tblPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tblPanel4.Controls.Add(Me.btnDeleteTable, 4, 0)
        Me.tblPanel4.Controls.Add(Me.lblTables, 0, 0)
        Me.tblPanel4.Controls.Add(Me.btnNewTable, 3, 0)
        Me.tblPanel4.Controls.Add(Me.cboTables, 1, 0)
        Me.tblPanel4.Controls.Add(Me.chkPermanent, 0, 1)
        Me.tblPanel4.Controls.Add(Me.btnEditTable, 2, 0)
        Me.tblPanel4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tblPanel4.Location = New System.Drawing.Point(6, 19)
        Me.tblPanel4.Name = "tblPanel4"
        Me.tblPanel4.RowCount = 2
        Me.tblPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tblPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblPanel4.Size = New System.Drawing.Size(460, 61)
        Me.tblPanel4.TabIndex = 0
        '
        'frmConnect
        '
        Me.AcceptButton = Me.btnOK
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(496, 349)
        Me.Controls.Add(Me.grpTbl)
        Me.Controls.Add(Me.tblPanel3)
        Me.Controls.Add(Me.grpDB)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.HelpButton = True
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmConnect"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Open External Database"
        Me.tblPanel1.ResumeLayout(False)
        Me.tblPanel3.ResumeLayout(False)
        Me.tblPanel3.PerformLayout()
        Me.grpDB.ResumeLayout(False)
        Me.tblPanel5.ResumeLayout(False)
        Me.tblPanel5.PerformLayout()
        Me.grpTbl.ResumeLayout(False)
        Me.tblPanel4.ResumeLayout(False)
        Me.tblPanel4.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents HelpProvider1 As System.Windows.Forms.HelpProvider
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents btnTest As System.Windows.Forms.Button
    Friend WithEvents txtPswd As System.Windows.Forms.TextBox
    Friend WithEvents txtUserName As System.Windows.Forms.TextBox
    Friend WithEvents txtDatabaseName As System.Windows.Forms.TextBox
    Friend WithEvents lblPswd As System.Windows.Forms.Label
    Friend WithEvents lblUserName As System.Windows.Forms.Label
    Friend WithEvents txtDataSource As System.Windows.Forms.TextBox
    Friend WithEvents lblDatabaseName As System.Windows.Forms.Label
    Friend WithEvents lblDataSource As System.Windows.Forms.Label
    Friend WithEvents cboDatabaseType As System.Windows.Forms.ComboBox
    Friend WithEvents lblDatabaseType As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents cboConnectionName As System.Windows.Forms.ComboBox
    Friend WithEvents btnNew As System.Windows.Forms.Button
    Friend WithEvents btnDelete As System.Windows.Forms.Button
    Friend WithEvents cboTables As System.Windows.Forms.ComboBox
    Friend WithEvents lblTables As System.Windows.Forms.Label
    Friend WithEvents btnNewTable As System.Windows.Forms.Button
    Friend WithEvents btnDeleteTable As System.Windows.Forms.Button
    Friend WithEvents tblPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents tblPanel3 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents chkPermanent As System.Windows.Forms.CheckBox
    Friend WithEvents tblPanel5 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents tblPanel4 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents grpDB As System.Windows.Forms.GroupBox
    Friend WithEvents grpTbl As System.Windows.Forms.GroupBox
    Friend WithEvents btnEditTable As System.Windows.Forms.Button
    Friend WithEvents chkWindowsSecurity As System.Windows.Forms.CheckBox
    Friend WithEvents lblProgress As System.Windows.Forms.Label
    Friend WithEvents btnViewSQL As System.Windows.Forms.Button
End Class
