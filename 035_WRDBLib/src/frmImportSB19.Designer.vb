<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmImportSB19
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmImportSB19))
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.lblInfo = New System.Windows.Forms.Label()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.TableLayoutPanel3 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.cboStationID = New System.Windows.Forms.ComboBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.cboCCode = New System.Windows.Forms.ComboBox()
        Me.txtDateTime = New System.Windows.Forms.TextBox()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.TableLayoutPanel4 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.cboTemp = New System.Windows.Forms.ComboBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.cboCond = New System.Windows.Forms.ComboBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.cboDO = New System.Windows.Forms.ComboBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.cboPH = New System.Windows.Forms.ComboBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.cboTurb = New System.Windows.Forms.ComboBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.cboSalin = New System.Windows.Forms.ComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.TableLayoutPanel5 = New System.Windows.Forms.TableLayoutPanel()
        Me.txtProgram = New System.Windows.Forms.TextBox()
        Me.btnProgram = New System.Windows.Forms.Button()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.TableLayoutPanel6 = New System.Windows.Forms.TableLayoutPanel()
        Me.txtPSA = New System.Windows.Forms.TextBox()
        Me.btnPSA = New System.Windows.Forms.Button()
        Me.TableLayoutPanel7 = New System.Windows.Forms.TableLayoutPanel()
        Me.txtConfig = New System.Windows.Forms.TextBox()
        Me.btnConfig = New System.Windows.Forms.Button()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.HelpProvider1 = New System.Windows.Forms.HelpProvider()
        Me.btnConfigure = New System.Windows.Forms.Button()
        Me.btnJournal = New System.Windows.Forms.Button()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.TableLayoutPanel1.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.TableLayoutPanel3.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.TableLayoutPanel4.SuspendLayout()
        Me.TableLayoutPanel5.SuspendLayout()
        Me.TableLayoutPanel6.SuspendLayout()
        Me.TableLayoutPanel7.SuspendLayout()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.ColumnCount = 5
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.Controls.Add(Me.btnJournal, 2, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.btnOK, 3, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.btnConfigure, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.btnCancel, 4, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(9, 629)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(658, 33)
        Me.TableLayoutPanel1.TabIndex = 9
        '
        'btnOK
        '
        Me.btnOK.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnOK.Location = New System.Drawing.Point(493, 3)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(78, 27)
        Me.btnOK.TabIndex = 2
        Me.btnOK.Text = "OK"
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(577, 3)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(78, 27)
        Me.btnCancel.TabIndex = 3
        Me.btnCancel.Text = "Cancel"
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.AutoSize = True
        Me.TableLayoutPanel2.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.TableLayoutPanel2.ColumnCount = 1
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.Controls.Add(Me.lblInfo, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.TableLayoutPanel1, 0, 9)
        Me.TableLayoutPanel2.Controls.Add(Me.GroupBox2, 0, 7)
        Me.TableLayoutPanel2.Controls.Add(Me.GroupBox3, 0, 8)
        Me.TableLayoutPanel2.Controls.Add(Me.Label1, 0, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.TableLayoutPanel5, 0, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.Label7, 0, 3)
        Me.TableLayoutPanel2.Controls.Add(Me.TableLayoutPanel6, 0, 4)
        Me.TableLayoutPanel2.Controls.Add(Me.TableLayoutPanel7, 0, 6)
        Me.TableLayoutPanel2.Controls.Add(Me.Label11, 0, 5)
        Me.TableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.Padding = New System.Windows.Forms.Padding(6)
        Me.TableLayoutPanel2.RowCount = 10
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
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(676, 771)
        Me.TableLayoutPanel2.TabIndex = 0
        '
        'lblInfo
        '
        Me.lblInfo.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblInfo.AutoSize = True
        Me.lblInfo.BackColor = System.Drawing.SystemColors.Info
        Me.lblInfo.Location = New System.Drawing.Point(9, 6)
        Me.lblInfo.MaximumSize = New System.Drawing.Size(678, 0)
        Me.lblInfo.Name = "lblInfo"
        Me.lblInfo.Padding = New System.Windows.Forms.Padding(0, 0, 0, 3)
        Me.lblInfo.Size = New System.Drawing.Size(658, 138)
        Me.lblInfo.TabIndex = 0
        Me.lblInfo.Text = resources.GetString("lblInfo.Text")
        '
        'GroupBox2
        '
        Me.GroupBox2.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox2.AutoSize = True
        Me.GroupBox2.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.GroupBox2.Controls.Add(Me.TableLayoutPanel3)
        Me.GroupBox2.Location = New System.Drawing.Point(9, 300)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(658, 109)
        Me.GroupBox2.TabIndex = 7
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Global Settings:"
        '
        'TableLayoutPanel3
        '
        Me.TableLayoutPanel3.AutoSize = True
        Me.TableLayoutPanel3.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.TableLayoutPanel3.ColumnCount = 2
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel3.Controls.Add(Me.Label2, 0, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.cboStationID, 1, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.Label3, 0, 1)
        Me.TableLayoutPanel3.Controls.Add(Me.Label5, 0, 2)
        Me.TableLayoutPanel3.Controls.Add(Me.cboCCode, 1, 2)
        Me.TableLayoutPanel3.Controls.Add(Me.txtDateTime, 1, 1)
        Me.TableLayoutPanel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel3.Location = New System.Drawing.Point(3, 19)
        Me.TableLayoutPanel3.Name = "TableLayoutPanel3"
        Me.TableLayoutPanel3.RowCount = 3
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 23.0!))
        Me.TableLayoutPanel3.Size = New System.Drawing.Size(652, 87)
        Me.TableLayoutPanel3.TabIndex = 0
        '
        'Label2
        '
        Me.Label2.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(3, 7)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(61, 15)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "&Station ID:"
        '
        'cboStationID
        '
        Me.cboStationID.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboStationID.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboStationID.FormattingEnabled = True
        Me.HelpProvider1.SetHelpString(Me.cboStationID, "Select the Station ID that will be assigned to the imported data.")
        Me.cboStationID.Location = New System.Drawing.Point(75, 3)
        Me.cboStationID.Name = "cboStationID"
        Me.HelpProvider1.SetShowHelp(Me.cboStationID, True)
        Me.cboStationID.Size = New System.Drawing.Size(574, 23)
        Me.cboStationID.TabIndex = 1
        '
        'Label3
        '
        Me.Label3.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(3, 36)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(66, 15)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "&Date-Time:"
        '
        'Label5
        '
        Me.Label5.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(3, 65)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(46, 15)
        Me.Label5.TabIndex = 4
        Me.Label5.Text = "&CCode:"
        '
        'cboCCode
        '
        Me.cboCCode.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboCCode.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboCCode.FormattingEnabled = True
        Me.HelpProvider1.SetHelpString(Me.cboCCode, "Select the CCode that will be assigned to the imported data.")
        Me.cboCCode.Location = New System.Drawing.Point(75, 61)
        Me.cboCCode.Name = "cboCCode"
        Me.HelpProvider1.SetShowHelp(Me.cboCCode, True)
        Me.cboCCode.Size = New System.Drawing.Size(574, 23)
        Me.cboCCode.TabIndex = 5
        '
        'txtDateTime
        '
        Me.txtDateTime.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.HelpProvider1.SetHelpString(Me.txtDateTime, "Enter the date and time that will be assigned to all of the imported data. It sho" & _
        "uld be specified as mm/dd/yyyy hh:mm.")
        Me.txtDateTime.Location = New System.Drawing.Point(75, 32)
        Me.txtDateTime.Name = "txtDateTime"
        Me.HelpProvider1.SetShowHelp(Me.txtDateTime, True)
        Me.txtDateTime.Size = New System.Drawing.Size(574, 23)
        Me.txtDateTime.TabIndex = 3
        '
        'GroupBox3
        '
        Me.GroupBox3.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox3.AutoSize = True
        Me.GroupBox3.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.GroupBox3.Controls.Add(Me.TableLayoutPanel4)
        Me.GroupBox3.Location = New System.Drawing.Point(9, 415)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(658, 109)
        Me.GroupBox3.TabIndex = 8
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "PCode Mapping to Sensors:"
        '
        'TableLayoutPanel4
        '
        Me.TableLayoutPanel4.AutoSize = True
        Me.TableLayoutPanel4.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.TableLayoutPanel4.ColumnCount = 4
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel4.Controls.Add(Me.Label4, 0, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.cboTemp, 1, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.Label6, 0, 1)
        Me.TableLayoutPanel4.Controls.Add(Me.cboCond, 1, 1)
        Me.TableLayoutPanel4.Controls.Add(Me.Label8, 0, 2)
        Me.TableLayoutPanel4.Controls.Add(Me.cboDO, 1, 2)
        Me.TableLayoutPanel4.Controls.Add(Me.Label9, 2, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.cboPH, 3, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.Label10, 2, 1)
        Me.TableLayoutPanel4.Controls.Add(Me.cboTurb, 3, 1)
        Me.TableLayoutPanel4.Controls.Add(Me.Label12, 2, 2)
        Me.TableLayoutPanel4.Controls.Add(Me.cboSalin, 3, 2)
        Me.TableLayoutPanel4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel4.Location = New System.Drawing.Point(3, 19)
        Me.TableLayoutPanel4.Name = "TableLayoutPanel4"
        Me.TableLayoutPanel4.RowCount = 3
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 23.0!))
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 23.0!))
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 23.0!))
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 23.0!))
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 23.0!))
        Me.TableLayoutPanel4.Size = New System.Drawing.Size(652, 87)
        Me.TableLayoutPanel4.TabIndex = 0
        '
        'Label4
        '
        Me.Label4.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(3, 7)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(113, 15)
        Me.Label4.TabIndex = 0
        Me.Label4.Text = "&1. Temperature (°C):"
        '
        'cboTemp
        '
        Me.cboTemp.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboTemp.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboTemp.FormattingEnabled = True
        Me.HelpProvider1.SetHelpString(Me.cboTemp, "Select the existing PCode to be assigned to each of these parameters being import" & _
        "ed from the SB-19.")
        Me.cboTemp.Location = New System.Drawing.Point(145, 3)
        Me.cboTemp.Name = "cboTemp"
        Me.HelpProvider1.SetShowHelp(Me.cboTemp, True)
        Me.cboTemp.Size = New System.Drawing.Size(193, 23)
        Me.cboTemp.TabIndex = 1
        '
        'Label6
        '
        Me.Label6.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(3, 36)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(136, 15)
        Me.Label6.TabIndex = 4
        Me.Label6.Text = "&2. Conductivity (μS/cm):"
        '
        'cboCond
        '
        Me.cboCond.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboCond.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboCond.FormattingEnabled = True
        Me.HelpProvider1.SetHelpKeyword(Me.cboCond, "Select the PCode that will be assigned to this sensor reading in the imported data" & _
        ".")
        Me.HelpProvider1.SetHelpString(Me.cboCond, "Select the existing PCode to be assigned to each of these parameters being import" & _
        "ed from the SB-19.")
        Me.cboCond.Location = New System.Drawing.Point(145, 32)
        Me.cboCond.Name = "cboCond"
        Me.HelpProvider1.SetShowHelp(Me.cboCond, True)
        Me.cboCond.Size = New System.Drawing.Size(193, 23)
        Me.cboCond.TabIndex = 5
        '
        'Label8
        '
        Me.Label8.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(3, 65)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(129, 15)
        Me.Label8.TabIndex = 8
        Me.Label8.Text = "&3. Diss. Oxygen (mg/L):"
        '
        'cboDO
        '
        Me.cboDO.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboDO.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboDO.FormattingEnabled = True
        Me.HelpProvider1.SetHelpKeyword(Me.cboDO, "Select the PCode that will be assigned to this sensor reading in the imported data" & _
        ".")
        Me.HelpProvider1.SetHelpString(Me.cboDO, "Select the existing PCode to be assigned to each of these parameters being import" & _
        "ed from the SB-19.")
        Me.cboDO.Location = New System.Drawing.Point(145, 61)
        Me.cboDO.Name = "cboDO"
        Me.HelpProvider1.SetShowHelp(Me.cboDO, True)
        Me.cboDO.Size = New System.Drawing.Size(193, 23)
        Me.cboDO.TabIndex = 9
        '
        'Label9
        '
        Me.Label9.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(344, 7)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(63, 15)
        Me.Label9.TabIndex = 2
        Me.Label9.Text = "&4. pH (SU):"
        '
        'cboPH
        '
        Me.cboPH.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboPH.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboPH.FormattingEnabled = True
        Me.HelpProvider1.SetHelpKeyword(Me.cboPH, "Select the PCode that will be assigned to this sensor reading in the imported data" & _
        ".")
        Me.HelpProvider1.SetHelpString(Me.cboPH, "Select the existing PCode to be assigned to each of these parameters being import" & _
        "ed from the SB-19.")
        Me.cboPH.Location = New System.Drawing.Point(455, 3)
        Me.cboPH.Name = "cboPH"
        Me.HelpProvider1.SetShowHelp(Me.cboPH, True)
        Me.cboPH.Size = New System.Drawing.Size(194, 23)
        Me.cboPH.TabIndex = 3
        '
        'Label10
        '
        Me.Label10.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(344, 36)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(105, 15)
        Me.Label10.TabIndex = 6
        Me.Label10.Text = "&5. Turbidity (NTU):"
        '
        'cboTurb
        '
        Me.cboTurb.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboTurb.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboTurb.FormattingEnabled = True
        Me.HelpProvider1.SetHelpKeyword(Me.cboTurb, "Select the PCode that will be assigned to this sensor reading in the imported data" & _
        ".")
        Me.HelpProvider1.SetHelpString(Me.cboTurb, "Select the existing PCode to be assigned to each of these parameters being import" & _
        "ed from the SB-19.")
        Me.cboTurb.Location = New System.Drawing.Point(455, 32)
        Me.cboTurb.Name = "cboTurb"
        Me.HelpProvider1.SetShowHelp(Me.cboTurb, True)
        Me.cboTurb.Size = New System.Drawing.Size(194, 23)
        Me.cboTurb.TabIndex = 7
        '
        'Label12
        '
        Me.Label12.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(344, 65)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(89, 15)
        Me.Label12.TabIndex = 10
        Me.Label12.Text = "&6. Salinity (ppt):"
        '
        'cboSalin
        '
        Me.cboSalin.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboSalin.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboSalin.FormattingEnabled = True
        Me.HelpProvider1.SetHelpKeyword(Me.cboSalin, "Select the PCode that will be assigned to this sensor reading in the imported data" & _
        ".")
        Me.HelpProvider1.SetHelpString(Me.cboSalin, "Select the existing PCode to be assigned to each of these parameters being import" & _
        "ed from the SB-19.")
        Me.cboSalin.Location = New System.Drawing.Point(455, 61)
        Me.cboSalin.Name = "cboSalin"
        Me.HelpProvider1.SetShowHelp(Me.cboSalin, True)
        Me.cboSalin.Size = New System.Drawing.Size(194, 23)
        Me.cboSalin.TabIndex = 11
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Underline)
        Me.Label1.Location = New System.Drawing.Point(9, 144)
        Me.Label1.Name = "Label1"
        Me.Label1.Padding = New System.Windows.Forms.Padding(0, 3, 0, 0)
        Me.Label1.Size = New System.Drawing.Size(228, 18)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "SB-19 Data Conversion Program Location:"
        '
        'TableLayoutPanel5
        '
        Me.TableLayoutPanel5.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel5.AutoSize = True
        Me.TableLayoutPanel5.ColumnCount = 2
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel5.Controls.Add(Me.txtProgram, 0, 0)
        Me.TableLayoutPanel5.Controls.Add(Me.btnProgram, 1, 0)
        Me.TableLayoutPanel5.Location = New System.Drawing.Point(7, 163)
        Me.TableLayoutPanel5.Margin = New System.Windows.Forms.Padding(1)
        Me.TableLayoutPanel5.Name = "TableLayoutPanel5"
        Me.TableLayoutPanel5.RowCount = 1
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel5.Size = New System.Drawing.Size(662, 33)
        Me.TableLayoutPanel5.TabIndex = 2
        '
        'txtProgram
        '
        Me.txtProgram.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.HelpProvider1.SetHelpString(Me.txtProgram, "This is the directory where the Seabird program is stored (DatCnvW.exe).")
        Me.txtProgram.Location = New System.Drawing.Point(3, 5)
        Me.txtProgram.Name = "txtProgram"
        Me.HelpProvider1.SetShowHelp(Me.txtProgram, True)
        Me.txtProgram.Size = New System.Drawing.Size(563, 23)
        Me.txtProgram.TabIndex = 0
        '
        'btnProgram
        '
        Me.btnProgram.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnProgram.Location = New System.Drawing.Point(572, 3)
        Me.btnProgram.Name = "btnProgram"
        Me.btnProgram.Size = New System.Drawing.Size(87, 27)
        Me.btnProgram.TabIndex = 1
        Me.btnProgram.Text = "&Browse"
        Me.btnProgram.UseVisualStyleBackColor = True
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Underline)
        Me.Label7.Location = New System.Drawing.Point(9, 197)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(175, 15)
        Me.Label7.TabIndex = 3
        Me.Label7.Text = "SB-19 &Program Setup File (.psa):"
        '
        'TableLayoutPanel6
        '
        Me.TableLayoutPanel6.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel6.AutoSize = True
        Me.TableLayoutPanel6.ColumnCount = 2
        Me.TableLayoutPanel6.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel6.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel6.Controls.Add(Me.txtPSA, 0, 0)
        Me.TableLayoutPanel6.Controls.Add(Me.btnPSA, 1, 0)
        Me.TableLayoutPanel6.Location = New System.Drawing.Point(7, 213)
        Me.TableLayoutPanel6.Margin = New System.Windows.Forms.Padding(1)
        Me.TableLayoutPanel6.Name = "TableLayoutPanel6"
        Me.TableLayoutPanel6.RowCount = 1
        Me.TableLayoutPanel6.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel6.Size = New System.Drawing.Size(662, 33)
        Me.TableLayoutPanel6.TabIndex = 4
        '
        'txtPSA
        '
        Me.txtPSA.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtPSA.Location = New System.Drawing.Point(3, 5)
        Me.txtPSA.Name = "txtPSA"
        Me.txtPSA.Size = New System.Drawing.Size(563, 23)
        Me.txtPSA.TabIndex = 0
        '
        'btnPSA
        '
        Me.btnPSA.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnPSA.Location = New System.Drawing.Point(572, 3)
        Me.btnPSA.Name = "btnPSA"
        Me.btnPSA.Size = New System.Drawing.Size(87, 27)
        Me.btnPSA.TabIndex = 1
        Me.btnPSA.Text = "&Browse"
        Me.btnPSA.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel7
        '
        Me.TableLayoutPanel7.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel7.AutoSize = True
        Me.TableLayoutPanel7.ColumnCount = 2
        Me.TableLayoutPanel7.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel7.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel7.Controls.Add(Me.txtConfig, 0, 0)
        Me.TableLayoutPanel7.Controls.Add(Me.btnConfig, 1, 0)
        Me.TableLayoutPanel7.Location = New System.Drawing.Point(7, 263)
        Me.TableLayoutPanel7.Margin = New System.Windows.Forms.Padding(1)
        Me.TableLayoutPanel7.Name = "TableLayoutPanel7"
        Me.TableLayoutPanel7.RowCount = 1
        Me.TableLayoutPanel7.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel7.Size = New System.Drawing.Size(662, 33)
        Me.TableLayoutPanel7.TabIndex = 6
        '
        'txtConfig
        '
        Me.txtConfig.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtConfig.Location = New System.Drawing.Point(3, 5)
        Me.txtConfig.Name = "txtConfig"
        Me.txtConfig.Size = New System.Drawing.Size(563, 23)
        Me.txtConfig.TabIndex = 0
        '
        'btnConfig
        '
        Me.btnConfig.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnConfig.Location = New System.Drawing.Point(572, 3)
        Me.btnConfig.Name = "btnConfig"
        Me.btnConfig.Size = New System.Drawing.Size(87, 27)
        Me.btnConfig.TabIndex = 1
        Me.btnConfig.Text = "&Browse"
        Me.btnConfig.UseVisualStyleBackColor = True
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Underline)
        Me.Label11.Location = New System.Drawing.Point(9, 247)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(252, 15)
        Me.Label11.TabIndex = 5
        Me.Label11.Text = "SB-19 Instrument Configuration &File (.xmlcon):"
        '
        'btnConfigure
        '
        Me.btnConfigure.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.HelpProvider1.SetHelpString(Me.btnConfigure, "Open the SBE Data Conversion form which will allow you to specify configuration f" & _
        "iles and parameters")
        Me.btnConfigure.Location = New System.Drawing.Point(3, 3)
        Me.btnConfigure.Name = "btnConfigure"
        Me.HelpProvider1.SetShowHelp(Me.btnConfigure, True)
        Me.btnConfigure.Size = New System.Drawing.Size(87, 27)
        Me.btnConfigure.TabIndex = 0
        Me.btnConfigure.Text = "Con&figure..."
        Me.btnConfigure.UseVisualStyleBackColor = True
        '
        'btnJournal
        '
        Me.btnJournal.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.HelpProvider1.SetHelpString(Me.btnJournal, resources.GetString("btnJournal.HelpString"))
        Me.btnJournal.Image = My.Resources.Resources._126_Edit_16x16_72
        Me.btnJournal.Location = New System.Drawing.Point(459, 3)
        Me.btnJournal.Name = "btnJournal"
        Me.HelpProvider1.SetShowHelp(Me.btnJournal, True)
        Me.btnJournal.Size = New System.Drawing.Size(28, 27)
        Me.btnJournal.TabIndex = 1
        Me.ToolTip1.SetToolTip(Me.btnJournal, "Add description for Journal")
        Me.btnJournal.UseVisualStyleBackColor = True
        '
        'frmImportSB19
        '
        Me.AcceptButton = Me.btnOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSize = True
        Me.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(676, 771)
        Me.Controls.Add(Me.TableLayoutPanel2)
        Me.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.HelpButton = True
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmImportSB19"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Import from Seabird SB-19"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel2.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.TableLayoutPanel3.ResumeLayout(False)
        Me.TableLayoutPanel3.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.TableLayoutPanel4.ResumeLayout(False)
        Me.TableLayoutPanel4.PerformLayout()
        Me.TableLayoutPanel5.ResumeLayout(False)
        Me.TableLayoutPanel5.PerformLayout()
        Me.TableLayoutPanel6.ResumeLayout(False)
        Me.TableLayoutPanel6.PerformLayout()
        Me.TableLayoutPanel7.ResumeLayout(False)
        Me.TableLayoutPanel7.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents lblInfo As System.Windows.Forms.Label
    Friend WithEvents TableLayoutPanel3 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents cboStationID As System.Windows.Forms.ComboBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents cboCCode As System.Windows.Forms.ComboBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents TableLayoutPanel4 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents cboTemp As System.Windows.Forms.ComboBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents cboCond As System.Windows.Forms.ComboBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents cboDO As System.Windows.Forms.ComboBox
    Friend WithEvents cboPH As System.Windows.Forms.ComboBox
    Friend WithEvents cboTurb As System.Windows.Forms.ComboBox
    Friend WithEvents cboSalin As System.Windows.Forms.ComboBox
    Friend WithEvents txtDateTime As System.Windows.Forms.TextBox
    Friend WithEvents HelpProvider1 As System.Windows.Forms.HelpProvider
    Friend WithEvents btnConfigure As System.Windows.Forms.Button
    Friend WithEvents btnProgram As System.Windows.Forms.Button
    Friend WithEvents txtProgram As System.Windows.Forms.TextBox
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents btnJournal As System.Windows.Forms.Button
    Friend WithEvents Label1 As Label
    Friend WithEvents TableLayoutPanel5 As TableLayoutPanel
    Friend WithEvents Label7 As Label
    Friend WithEvents TableLayoutPanel6 As TableLayoutPanel
    Friend WithEvents txtPSA As TextBox
    Friend WithEvents btnPSA As Button
    Friend WithEvents TableLayoutPanel7 As TableLayoutPanel
    Friend WithEvents txtConfig As TextBox
    Friend WithEvents btnConfig As Button
    Friend WithEvents Label11 As Label
End Class
