<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmLayout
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmLayout))
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.cboLayout = New System.Windows.Forms.ComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.btnNew = New System.Windows.Forms.Button()
        Me.btnDelete = New System.Windows.Forms.Button()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.cboRows = New System.Windows.Forms.ComboBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.cboCols = New System.Windows.Forms.ComboBox()
        Me.chkAuto = New System.Windows.Forms.CheckBox()
        Me.tblLayout = New System.Windows.Forms.TableLayoutPanel()
        Me.cboC0R0 = New System.Windows.Forms.ComboBox()
        Me.cboC1R0 = New System.Windows.Forms.ComboBox()
        Me.cboC1R1 = New System.Windows.Forms.ComboBox()
        Me.cboC0R1 = New System.Windows.Forms.ComboBox()
        Me.cboC0R2 = New System.Windows.Forms.ComboBox()
        Me.cboC1R2 = New System.Windows.Forms.ComboBox()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.grpOrientation = New System.Windows.Forms.GroupBox()
        Me.TableLayoutPanel3 = New System.Windows.Forms.TableLayoutPanel()
        Me.optPortrait = New System.Windows.Forms.RadioButton()
        Me.optLandscape = New System.Windows.Forms.RadioButton()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.TableLayoutPanel4 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.chkBorders = New System.Windows.Forms.CheckBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.txtLeft = New System.Windows.Forms.TextBox()
        Me.txtTop = New System.Windows.Forms.TextBox()
        Me.txtBottom = New System.Windows.Forms.TextBox()
        Me.txtRight = New System.Windows.Forms.TextBox()
        Me.txtRowCol = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.grpPreview = New System.Windows.Forms.GroupBox()
        Me.tblPreview = New System.Windows.Forms.TableLayoutPanel()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.tblMultiPage = New System.Windows.Forms.TableLayoutPanel()
        Me.sclPage = New System.Windows.Forms.HScrollBar()
        Me.btnRemovePage = New System.Windows.Forms.Button()
        Me.btnAddPage = New System.Windows.Forms.Button()
        Me.chkHide = New System.Windows.Forms.CheckBox()
        Me.HelpProvider1 = New System.Windows.Forms.HelpProvider()
        Me.btnHelp = New System.Windows.Forms.Button()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.tblLayout.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.grpOrientation.SuspendLayout()
        Me.TableLayoutPanel3.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.TableLayoutPanel4.SuspendLayout()
        Me.grpPreview.SuspendLayout()
        Me.tblPreview.SuspendLayout()
        Me.Panel1.SuspendLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tblMultiPage.SuspendLayout()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.ColumnCount = 4
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.Controls.Add(Me.cboLayout, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Label1, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.btnNew, 2, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.btnDelete, 3, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(14, 14)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(615, 39)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'cboLayout
        '
        Me.cboLayout.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboLayout.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboLayout.FormattingEnabled = True
        Me.HelpProvider1.SetHelpString(Me.cboLayout, "Select the desired names layout from this list. The 'Default' layout is always aut" & _
        "omatically created for you, designed to print a single graph per page.")
        Me.cboLayout.Location = New System.Drawing.Point(97, 9)
        Me.cboLayout.Name = "cboLayout"
        Me.HelpProvider1.SetShowHelp(Me.cboLayout, True)
        Me.cboLayout.Size = New System.Drawing.Size(375, 23)
        Me.cboLayout.TabIndex = 1
        '
        'Label1
        '
        Me.Label1.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(3, 12)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(88, 15)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Named La&yout:"
        '
        'btnNew
        '
        Me.btnNew.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.HelpProvider1.SetHelpString(Me.btnNew, "Add a new layout; you will first be prompted to enter a new layout name, then you" & _
        " can specify the settings associated with the new layout.")
        Me.btnNew.Location = New System.Drawing.Point(478, 6)
        Me.btnNew.Name = "btnNew"
        Me.HelpProvider1.SetShowHelp(Me.btnNew, True)
        Me.btnNew.Size = New System.Drawing.Size(64, 27)
        Me.btnNew.TabIndex = 2
        Me.btnNew.Text = "&New..."
        Me.btnNew.UseVisualStyleBackColor = True
        '
        'btnDelete
        '
        Me.btnDelete.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.HelpProvider1.SetHelpString(Me.btnDelete, "Delete the currently selected layout (you will be asked to confirm).")
        Me.btnDelete.Location = New System.Drawing.Point(548, 6)
        Me.btnDelete.Name = "btnDelete"
        Me.HelpProvider1.SetShowHelp(Me.btnDelete, True)
        Me.btnDelete.Size = New System.Drawing.Size(64, 27)
        Me.btnDelete.TabIndex = 3
        Me.btnDelete.Text = "&Delete"
        Me.btnDelete.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.ColumnCount = 2
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel2.Controls.Add(Me.cboRows, 1, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.Label2, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.Label3, 0, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.cboCols, 1, 1)
        Me.TableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(3, 19)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 2
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(209, 62)
        Me.TableLayoutPanel2.TabIndex = 0
        '
        'cboRows
        '
        Me.cboRows.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboRows.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboRows.FormattingEnabled = True
        Me.HelpProvider1.SetHelpString(Me.cboRows, "Specify the desired number of rows per page.")
        Me.cboRows.Items.AddRange(New Object() {"1", "2", "3"})
        Me.cboRows.Location = New System.Drawing.Point(103, 5)
        Me.cboRows.Name = "cboRows"
        Me.HelpProvider1.SetShowHelp(Me.cboRows, True)
        Me.cboRows.Size = New System.Drawing.Size(103, 23)
        Me.cboRows.TabIndex = 1
        '
        'Label2
        '
        Me.Label2.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(3, 8)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(94, 15)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "No. of Ro&ws:"
        '
        'Label3
        '
        Me.Label3.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(3, 39)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(94, 15)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "No. of &Columns:"
        '
        'cboCols
        '
        Me.cboCols.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboCols.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboCols.FormattingEnabled = True
        Me.HelpProvider1.SetHelpString(Me.cboCols, "Specify the desired number of columns per page.")
        Me.cboCols.Items.AddRange(New Object() {"1", "2"})
        Me.cboCols.Location = New System.Drawing.Point(103, 36)
        Me.cboCols.Name = "cboCols"
        Me.HelpProvider1.SetShowHelp(Me.cboCols, True)
        Me.cboCols.Size = New System.Drawing.Size(103, 23)
        Me.cboCols.TabIndex = 3
        '
        'chkAuto
        '
        Me.chkAuto.AutoSize = True
        Me.tblPreview.SetColumnSpan(Me.chkAuto, 3)
        Me.HelpProvider1.SetHelpString(Me.chkAuto, "If checked, graphs will be automatically assigned to the cells on the page and mul" & _
        "tiple pages will be printed if necessary.")
        Me.chkAuto.Location = New System.Drawing.Point(3, 398)
        Me.chkAuto.Name = "chkAuto"
        Me.HelpProvider1.SetShowHelp(Me.chkAuto, True)
        Me.chkAuto.Size = New System.Drawing.Size(215, 19)
        Me.chkAuto.TabIndex = 2
        Me.chkAuto.Text = "&Automatically assign graphs to cells"
        Me.chkAuto.UseVisualStyleBackColor = True
        '
        'tblLayout
        '
        Me.tblLayout.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tblLayout.BackColor = System.Drawing.SystemColors.Window
        Me.tblLayout.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.tblLayout.CellBorderStyle = System.Windows.Forms.TableLayoutPanelCellBorderStyle.[Single]
        Me.tblLayout.ColumnCount = 2
        Me.tblLayout.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tblLayout.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tblLayout.Controls.Add(Me.cboC0R0, 0, 0)
        Me.tblLayout.Controls.Add(Me.cboC1R0, 1, 0)
        Me.tblLayout.Controls.Add(Me.cboC1R1, 1, 1)
        Me.tblLayout.Controls.Add(Me.cboC0R1, 0, 1)
        Me.tblLayout.Controls.Add(Me.cboC0R2, 0, 2)
        Me.tblLayout.Controls.Add(Me.cboC1R2, 1, 2)
        Me.tblLayout.Location = New System.Drawing.Point(10, 12)
        Me.tblLayout.Name = "tblLayout"
        Me.tblLayout.RowCount = 3
        Me.tblLayout.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tblLayout.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tblLayout.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tblLayout.Size = New System.Drawing.Size(235, 318)
        Me.tblLayout.TabIndex = 0
        '
        'cboC0R0
        '
        Me.cboC0R0.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboC0R0.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboC0R0.DropDownWidth = 200
        Me.cboC0R0.FormattingEnabled = True
        Me.HelpProvider1.SetHelpString(Me.cboC0R0, "If 'Automatically assign graphs to cells' is not checked, you must assign specifi" & _
        "c graph tabs to the cells on the page. In this case, only a single page will be " & _
        "printed.")
        Me.cboC0R0.Items.AddRange(New Object() {"1", "2", "3"})
        Me.cboC0R0.Location = New System.Drawing.Point(4, 42)
        Me.cboC0R0.Name = "cboC0R0"
        Me.HelpProvider1.SetShowHelp(Me.cboC0R0, True)
        Me.cboC0R0.Size = New System.Drawing.Size(110, 23)
        Me.cboC0R0.TabIndex = 0
        '
        'cboC1R0
        '
        Me.cboC1R0.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboC1R0.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboC1R0.DropDownWidth = 200
        Me.cboC1R0.FormattingEnabled = True
        Me.HelpProvider1.SetHelpString(Me.cboC1R0, "If 'Automatically assign graphs to cells' is not checked, you must assign specifi" & _
        "c graph tabs to the cells on the page. In this case, only a single page will be " & _
        "printed.")
        Me.cboC1R0.Items.AddRange(New Object() {"1", "2", "3"})
        Me.cboC1R0.Location = New System.Drawing.Point(121, 42)
        Me.cboC1R0.Name = "cboC1R0"
        Me.HelpProvider1.SetShowHelp(Me.cboC1R0, True)
        Me.cboC1R0.Size = New System.Drawing.Size(110, 23)
        Me.cboC1R0.TabIndex = 1
        '
        'cboC1R1
        '
        Me.cboC1R1.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboC1R1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboC1R1.DropDownWidth = 200
        Me.cboC1R1.FormattingEnabled = True
        Me.HelpProvider1.SetHelpString(Me.cboC1R1, "If 'Automatically assign graphs to cells' is not checked, you must assign specifi" & _
        "c graph tabs to the cells on the page. In this case, only a single page will be " & _
        "printed.")
        Me.cboC1R1.Items.AddRange(New Object() {"1", "2", "3"})
        Me.cboC1R1.Location = New System.Drawing.Point(121, 147)
        Me.cboC1R1.Name = "cboC1R1"
        Me.HelpProvider1.SetShowHelp(Me.cboC1R1, True)
        Me.cboC1R1.Size = New System.Drawing.Size(110, 23)
        Me.cboC1R1.TabIndex = 3
        '
        'cboC0R1
        '
        Me.cboC0R1.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboC0R1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboC0R1.DropDownWidth = 200
        Me.cboC0R1.FormattingEnabled = True
        Me.HelpProvider1.SetHelpString(Me.cboC0R1, "If 'Automatically assign graphs to cells' is not checked, you must assign specifi" & _
        "c graph tabs to the cells on the page. In this case, only a single page will be " & _
        "printed.")
        Me.cboC0R1.Items.AddRange(New Object() {"1", "2", "3"})
        Me.cboC0R1.Location = New System.Drawing.Point(4, 147)
        Me.cboC0R1.Name = "cboC0R1"
        Me.HelpProvider1.SetShowHelp(Me.cboC0R1, True)
        Me.cboC0R1.Size = New System.Drawing.Size(110, 23)
        Me.cboC0R1.TabIndex = 2
        '
        'cboC0R2
        '
        Me.cboC0R2.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboC0R2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboC0R2.DropDownWidth = 200
        Me.cboC0R2.FormattingEnabled = True
        Me.HelpProvider1.SetHelpString(Me.cboC0R2, "If 'Automatically assign graphs to cells' is not checked, you must assign specifi" & _
        "c graph tabs to the cells on the page. In this case, only a single page will be " & _
        "printed.")
        Me.cboC0R2.Items.AddRange(New Object() {"1", "2", "3"})
        Me.cboC0R2.Location = New System.Drawing.Point(4, 253)
        Me.cboC0R2.Name = "cboC0R2"
        Me.HelpProvider1.SetShowHelp(Me.cboC0R2, True)
        Me.cboC0R2.Size = New System.Drawing.Size(110, 23)
        Me.cboC0R2.TabIndex = 4
        '
        'cboC1R2
        '
        Me.cboC1R2.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboC1R2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboC1R2.DropDownWidth = 200
        Me.cboC1R2.FormattingEnabled = True
        Me.HelpProvider1.SetHelpString(Me.cboC1R2, "If 'Automatically assign graphs to cells' is not checked, you must assign specifi" & _
        "c graph tabs to the cells on the page. In this case, only a single page will be " & _
        "printed.")
        Me.cboC1R2.Items.AddRange(New Object() {"1", "2", "3"})
        Me.cboC1R2.Location = New System.Drawing.Point(121, 253)
        Me.cboC1R2.Name = "cboC1R2"
        Me.HelpProvider1.SetShowHelp(Me.cboC1R2, True)
        Me.cboC1R2.Size = New System.Drawing.Size(110, 23)
        Me.cboC1R2.TabIndex = 5
        '
        'btnClose
        '
        Me.btnClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnClose.Location = New System.Drawing.Point(541, 511)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(87, 27)
        Me.btnClose.TabIndex = 7
        Me.btnClose.Text = "Close"
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.TableLayoutPanel2)
        Me.GroupBox1.Location = New System.Drawing.Point(14, 60)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(215, 84)
        Me.GroupBox1.TabIndex = 1
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Page Layout:"
        '
        'grpOrientation
        '
        Me.grpOrientation.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.grpOrientation.Controls.Add(Me.TableLayoutPanel3)
        Me.grpOrientation.Location = New System.Drawing.Point(14, 262)
        Me.grpOrientation.Name = "grpOrientation"
        Me.grpOrientation.Size = New System.Drawing.Size(215, 88)
        Me.grpOrientation.TabIndex = 2
        Me.grpOrientation.TabStop = False
        Me.grpOrientation.Text = "Orientation:"
        '
        'TableLayoutPanel3
        '
        Me.TableLayoutPanel3.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel3.ColumnCount = 1
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel3.Controls.Add(Me.optPortrait, 0, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.optLandscape, 0, 1)
        Me.TableLayoutPanel3.Location = New System.Drawing.Point(24, 22)
        Me.TableLayoutPanel3.Name = "TableLayoutPanel3"
        Me.TableLayoutPanel3.RowCount = 2
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel3.Size = New System.Drawing.Size(183, 59)
        Me.TableLayoutPanel3.TabIndex = 0
        '
        'optPortrait
        '
        Me.optPortrait.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.optPortrait.AutoSize = True
        Me.HelpProvider1.SetHelpString(Me.optPortrait, "Specify the orientation of the printed page.")
        Me.optPortrait.Location = New System.Drawing.Point(3, 5)
        Me.optPortrait.Name = "optPortrait"
        Me.HelpProvider1.SetShowHelp(Me.optPortrait, True)
        Me.optPortrait.Size = New System.Drawing.Size(64, 19)
        Me.optPortrait.TabIndex = 0
        Me.optPortrait.TabStop = True
        Me.optPortrait.Text = "P&ortrait"
        Me.optPortrait.UseVisualStyleBackColor = True
        '
        'optLandscape
        '
        Me.optLandscape.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.optLandscape.AutoSize = True
        Me.HelpProvider1.SetHelpString(Me.optLandscape, "Specify the orientation of the printed page.")
        Me.optLandscape.Location = New System.Drawing.Point(3, 34)
        Me.optLandscape.Name = "optLandscape"
        Me.HelpProvider1.SetShowHelp(Me.optLandscape, True)
        Me.optLandscape.Size = New System.Drawing.Size(81, 19)
        Me.optLandscape.TabIndex = 1
        Me.optLandscape.TabStop = True
        Me.optLandscape.Text = "L&andscape"
        Me.optLandscape.UseVisualStyleBackColor = True
        '
        'GroupBox3
        '
        Me.GroupBox3.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.GroupBox3.Controls.Add(Me.TableLayoutPanel4)
        Me.GroupBox3.Location = New System.Drawing.Point(14, 357)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(215, 148)
        Me.GroupBox3.TabIndex = 4
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Margins (inches):"
        '
        'TableLayoutPanel4
        '
        Me.TableLayoutPanel4.ColumnCount = 4
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel4.Controls.Add(Me.Label4, 0, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.chkBorders, 0, 3)
        Me.TableLayoutPanel4.Controls.Add(Me.Label5, 2, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.Label6, 0, 1)
        Me.TableLayoutPanel4.Controls.Add(Me.Label7, 2, 1)
        Me.TableLayoutPanel4.Controls.Add(Me.txtLeft, 1, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.txtTop, 1, 1)
        Me.TableLayoutPanel4.Controls.Add(Me.txtBottom, 3, 1)
        Me.TableLayoutPanel4.Controls.Add(Me.txtRight, 3, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.txtRowCol, 3, 2)
        Me.TableLayoutPanel4.Controls.Add(Me.Label8, 0, 2)
        Me.TableLayoutPanel4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel4.Location = New System.Drawing.Point(3, 19)
        Me.TableLayoutPanel4.Name = "TableLayoutPanel4"
        Me.TableLayoutPanel4.RowCount = 4
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TableLayoutPanel4.Size = New System.Drawing.Size(209, 126)
        Me.TableLayoutPanel4.TabIndex = 0
        '
        'Label4
        '
        Me.Label4.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(3, 8)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(30, 15)
        Me.Label4.TabIndex = 0
        Me.Label4.Text = "&Left:"
        '
        'chkBorders
        '
        Me.chkBorders.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.chkBorders.AutoSize = True
        Me.TableLayoutPanel4.SetColumnSpan(Me.chkBorders, 4)
        Me.HelpProvider1.SetHelpString(Me.chkBorders, "If checked, borders will be drawn around each graph.")
        Me.chkBorders.Location = New System.Drawing.Point(3, 100)
        Me.chkBorders.Name = "chkBorders"
        Me.HelpProvider1.SetShowHelp(Me.chkBorders, True)
        Me.chkBorders.Size = New System.Drawing.Size(176, 19)
        Me.chkBorders.TabIndex = 10
        Me.chkBorders.Text = "&Draw borders around graphs"
        Me.chkBorders.UseVisualStyleBackColor = True
        '
        'Label5
        '
        Me.Label5.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(97, 8)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(38, 15)
        Me.Label5.TabIndex = 2
        Me.Label5.Text = "&Right:"
        '
        'Label6
        '
        Me.Label6.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(3, 39)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(29, 15)
        Me.Label6.TabIndex = 4
        Me.Label6.Text = "&Top:"
        '
        'Label7
        '
        Me.Label7.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(97, 39)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(50, 15)
        Me.Label7.TabIndex = 6
        Me.Label7.Text = "&Bottom:"
        '
        'txtLeft
        '
        Me.txtLeft.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.HelpProvider1.SetHelpString(Me.txtLeft, "Specify the margins for the printed page.")
        Me.txtLeft.Location = New System.Drawing.Point(39, 4)
        Me.txtLeft.Name = "txtLeft"
        Me.HelpProvider1.SetShowHelp(Me.txtLeft, True)
        Me.txtLeft.Size = New System.Drawing.Size(52, 23)
        Me.txtLeft.TabIndex = 1
        '
        'txtTop
        '
        Me.txtTop.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.HelpProvider1.SetHelpString(Me.txtTop, "Specify the margins for the printed page.")
        Me.txtTop.Location = New System.Drawing.Point(39, 35)
        Me.txtTop.Name = "txtTop"
        Me.HelpProvider1.SetShowHelp(Me.txtTop, True)
        Me.txtTop.Size = New System.Drawing.Size(52, 23)
        Me.txtTop.TabIndex = 5
        '
        'txtBottom
        '
        Me.txtBottom.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.HelpProvider1.SetHelpString(Me.txtBottom, "Specify the margins for the printed page.")
        Me.txtBottom.Location = New System.Drawing.Point(153, 35)
        Me.txtBottom.Name = "txtBottom"
        Me.HelpProvider1.SetShowHelp(Me.txtBottom, True)
        Me.txtBottom.Size = New System.Drawing.Size(53, 23)
        Me.txtBottom.TabIndex = 7
        '
        'txtRight
        '
        Me.txtRight.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.HelpProvider1.SetHelpString(Me.txtRight, "Specify the margins for the printed page.")
        Me.txtRight.Location = New System.Drawing.Point(153, 4)
        Me.txtRight.Name = "txtRight"
        Me.HelpProvider1.SetShowHelp(Me.txtRight, True)
        Me.txtRight.Size = New System.Drawing.Size(53, 23)
        Me.txtRight.TabIndex = 3
        '
        'txtRowCol
        '
        Me.txtRowCol.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.HelpProvider1.SetHelpString(Me.txtRowCol, "Specify the margin to use between columns and rows.")
        Me.txtRowCol.Location = New System.Drawing.Point(153, 66)
        Me.txtRowCol.Name = "txtRowCol"
        Me.HelpProvider1.SetShowHelp(Me.txtRowCol, True)
        Me.txtRowCol.Size = New System.Drawing.Size(53, 23)
        Me.txtRowCol.TabIndex = 9
        '
        'Label8
        '
        Me.Label8.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label8.AutoSize = True
        Me.TableLayoutPanel4.SetColumnSpan(Me.Label8, 3)
        Me.Label8.Location = New System.Drawing.Point(3, 70)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(127, 15)
        Me.Label8.TabIndex = 8
        Me.Label8.Text = "Row/Column &Margins:"
        '
        'grpPreview
        '
        Me.grpPreview.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpPreview.Controls.Add(Me.tblPreview)
        Me.grpPreview.Location = New System.Drawing.Point(236, 60)
        Me.grpPreview.Name = "grpPreview"
        Me.grpPreview.Size = New System.Drawing.Size(393, 444)
        Me.grpPreview.TabIndex = 3
        Me.grpPreview.TabStop = False
        Me.grpPreview.Text = "Preview && Pane Selection:"
        '
        'tblPreview
        '
        Me.tblPreview.ColumnCount = 3
        Me.tblPreview.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 15.0!))
        Me.tblPreview.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 70.0!))
        Me.tblPreview.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 15.0!))
        Me.tblPreview.Controls.Add(Me.Panel1, 1, 1)
        Me.tblPreview.Controls.Add(Me.chkAuto, 0, 4)
        Me.tblPreview.Controls.Add(Me.tblMultiPage, 0, 3)
        Me.tblPreview.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tblPreview.Location = New System.Drawing.Point(3, 19)
        Me.tblPreview.Name = "tblPreview"
        Me.tblPreview.RowCount = 5
        Me.tblPreview.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 1.0!))
        Me.tblPreview.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 98.0!))
        Me.tblPreview.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 1.0!))
        Me.tblPreview.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 36.0!))
        Me.tblPreview.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblPreview.Size = New System.Drawing.Size(387, 422)
        Me.tblPreview.TabIndex = 0
        '
        'Panel1
        '
        Me.Panel1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel1.BackColor = System.Drawing.SystemColors.Control
        Me.Panel1.Controls.Add(Me.tblLayout)
        Me.Panel1.Controls.Add(Me.PictureBox2)
        Me.Panel1.Controls.Add(Me.PictureBox1)
        Me.Panel1.Location = New System.Drawing.Point(61, 6)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(264, 347)
        Me.Panel1.TabIndex = 0
        '
        'PictureBox2
        '
        Me.PictureBox2.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PictureBox2.BackColor = System.Drawing.Color.White
        Me.PictureBox2.Location = New System.Drawing.Point(3, 3)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(250, 335)
        Me.PictureBox2.TabIndex = 7
        Me.PictureBox2.TabStop = False
        '
        'PictureBox1
        '
        Me.PictureBox1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PictureBox1.BackColor = System.Drawing.Color.DarkGray
        Me.PictureBox1.Location = New System.Drawing.Point(16, 14)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(245, 330)
        Me.PictureBox1.TabIndex = 7
        Me.PictureBox1.TabStop = False
        '
        'tblMultiPage
        '
        Me.tblMultiPage.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tblMultiPage.ColumnCount = 3
        Me.tblPreview.SetColumnSpan(Me.tblMultiPage, 3)
        Me.tblMultiPage.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 41.0!))
        Me.tblMultiPage.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tblMultiPage.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 41.0!))
        Me.tblMultiPage.Controls.Add(Me.sclPage, 1, 0)
        Me.tblMultiPage.Controls.Add(Me.btnRemovePage, 0, 0)
        Me.tblMultiPage.Controls.Add(Me.btnAddPage, 2, 0)
        Me.tblMultiPage.Location = New System.Drawing.Point(0, 359)
        Me.tblMultiPage.Margin = New System.Windows.Forms.Padding(0)
        Me.tblMultiPage.Name = "tblMultiPage"
        Me.tblMultiPage.RowCount = 1
        Me.tblMultiPage.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tblMultiPage.Size = New System.Drawing.Size(387, 36)
        Me.tblMultiPage.TabIndex = 1
        '
        'sclPage
        '
        Me.sclPage.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.HelpProvider1.SetHelpString(Me.sclPage, "Scrolls among mutiple pages in layout configuration")
        Me.sclPage.LargeChange = 1
        Me.sclPage.Location = New System.Drawing.Point(41, 9)
        Me.sclPage.Maximum = 0
        Me.sclPage.Name = "sclPage"
        Me.HelpProvider1.SetShowHelp(Me.sclPage, True)
        Me.sclPage.Size = New System.Drawing.Size(305, 17)
        Me.sclPage.TabIndex = 1
        '
        'btnRemovePage
        '
        Me.btnRemovePage.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.HelpProvider1.SetHelpString(Me.btnRemovePage, "Remove this page from layout configuration")
        Me.btnRemovePage.Image = My.Resources.Resources.DeleteHS
        Me.btnRemovePage.Location = New System.Drawing.Point(3, 3)
        Me.btnRemovePage.Name = "btnRemovePage"
        Me.HelpProvider1.SetShowHelp(Me.btnRemovePage, True)
        Me.btnRemovePage.Size = New System.Drawing.Size(35, 30)
        Me.btnRemovePage.TabIndex = 0
        Me.btnRemovePage.UseVisualStyleBackColor = True
        '
        'btnAddPage
        '
        Me.btnAddPage.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.HelpProvider1.SetHelpString(Me.btnAddPage, "Add additional page to layout configuration.")
        Me.btnAddPage.Image = My.Resources.Resources.NewDocumentHS
        Me.btnAddPage.Location = New System.Drawing.Point(349, 3)
        Me.btnAddPage.Name = "btnAddPage"
        Me.HelpProvider1.SetShowHelp(Me.btnAddPage, True)
        Me.btnAddPage.Size = New System.Drawing.Size(35, 30)
        Me.btnAddPage.TabIndex = 2
        Me.btnAddPage.UseVisualStyleBackColor = True
        '
        'chkHide
        '
        Me.chkHide.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.chkHide.AutoSize = True
        Me.HelpProvider1.SetHelpString(Me.chkHide, resources.GetString("chkHide.HelpString"))
        Me.chkHide.Location = New System.Drawing.Point(111, 516)
        Me.chkHide.Name = "chkHide"
        Me.HelpProvider1.SetShowHelp(Me.chkHide, True)
        Me.chkHide.Size = New System.Drawing.Size(259, 19)
        Me.chkHide.TabIndex = 6
        Me.chkHide.Text = "&Hide this form before printing from now on."
        Me.chkHide.UseVisualStyleBackColor = True
        '
        'HelpProvider1
        '
        '
        'btnHelp
        '
        Me.btnHelp.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnHelp.Image = My.Resources.Resources.Help
        Me.btnHelp.Location = New System.Drawing.Point(12, 511)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(83, 27)
        Me.btnHelp.TabIndex = 5
        Me.btnHelp.Text = "&Help"
        Me.btnHelp.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnHelp.UseVisualStyleBackColor = True
        '
        'frmLayout
        '
        Me.AcceptButton = Me.btnClose
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnClose
        Me.ClientSize = New System.Drawing.Size(643, 552)
        Me.Controls.Add(Me.btnHelp)
        Me.Controls.Add(Me.chkHide)
        Me.Controls.Add(Me.grpPreview)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.grpOrientation)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.HelpButton = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmLayout"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Page Setup"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel2.PerformLayout()
        Me.tblLayout.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.grpOrientation.ResumeLayout(False)
        Me.TableLayoutPanel3.ResumeLayout(False)
        Me.TableLayoutPanel3.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.TableLayoutPanel4.ResumeLayout(False)
        Me.TableLayoutPanel4.PerformLayout()
        Me.grpPreview.ResumeLayout(False)
        Me.tblPreview.ResumeLayout(False)
        Me.tblPreview.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tblMultiPage.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents cboLayout As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents btnNew As System.Windows.Forms.Button
    Friend WithEvents btnDelete As System.Windows.Forms.Button
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents cboRows As System.Windows.Forms.ComboBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents cboCols As System.Windows.Forms.ComboBox
    Friend WithEvents tblLayout As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents cboC0R0 As System.Windows.Forms.ComboBox
    Friend WithEvents cboC1R0 As System.Windows.Forms.ComboBox
    Friend WithEvents cboC1R1 As System.Windows.Forms.ComboBox
    Friend WithEvents cboC0R1 As System.Windows.Forms.ComboBox
    Friend WithEvents cboC0R2 As System.Windows.Forms.ComboBox
    Friend WithEvents cboC1R2 As System.Windows.Forms.ComboBox
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents chkAuto As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents grpOrientation As System.Windows.Forms.GroupBox
    Friend WithEvents TableLayoutPanel3 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents optPortrait As System.Windows.Forms.RadioButton
    Friend WithEvents optLandscape As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents TableLayoutPanel4 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents tblPreview As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txtLeft As System.Windows.Forms.TextBox
    Friend WithEvents txtTop As System.Windows.Forms.TextBox
    Friend WithEvents txtBottom As System.Windows.Forms.TextBox
    Friend WithEvents txtRight As System.Windows.Forms.TextBox
    Friend WithEvents txtRowCol As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents grpPreview As System.Windows.Forms.GroupBox
    Friend WithEvents chkBorders As System.Windows.Forms.CheckBox
    Friend WithEvents chkHide As System.Windows.Forms.CheckBox
    Friend WithEvents HelpProvider1 As System.Windows.Forms.HelpProvider
    Friend WithEvents tblMultiPage As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents sclPage As System.Windows.Forms.HScrollBar
    Friend WithEvents btnRemovePage As System.Windows.Forms.Button
    Friend WithEvents btnAddPage As System.Windows.Forms.Button
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents btnHelp As System.Windows.Forms.Button
End Class
