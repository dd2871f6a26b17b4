<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmTableMapping
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lblName = New System.Windows.Forms.Label()
        Me.txtName = New System.Windows.Forms.TextBox()
        Me.lblTableName = New System.Windows.Forms.Label()
        Me.cboTableName = New System.Windows.Forms.ComboBox()
        Me.chkBypassMapping = New System.Windows.Forms.CheckBox()
        Me.chkPermanent = New System.Windows.Forms.CheckBox()
        Me.grpFields = New System.Windows.Forms.GroupBox()
        Me.tblFields = New System.Windows.Forms.TableLayoutPanel()
        Me.grpStations = New System.Windows.Forms.GroupBox()
        Me.lstStations = New System.Windows.Forms.CheckedListBox()
        Me.grpParameters = New System.Windows.Forms.GroupBox()
        Me.lstParameters = New System.Windows.Forms.CheckedListBox()
        Me.btnFillLists = New System.Windows.Forms.Button()
        Me.chkMinDate = New System.Windows.Forms.CheckBox()
        Me.dtpMinDate = New System.Windows.Forms.DateTimePicker()
        Me.chkMaxDate = New System.Windows.Forms.CheckBox()
        Me.dtpMaxDate = New System.Windows.Forms.DateTimePicker()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.grpFields.SuspendLayout()
        Me.grpStations.SuspendLayout()
        Me.grpParameters.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblName
        '
        Me.lblName.AutoSize = True
        Me.lblName.Location = New System.Drawing.Point(12, 15)
        Me.lblName.Name = "lblName"
        Me.lblName.Size = New System.Drawing.Size(125, 13)
        Me.lblName.TabIndex = 0
        Me.lblName.Text = "Table &Configuration:"
        '
        'txtName
        '
        Me.txtName.Location = New System.Drawing.Point(140, 12)
        Me.txtName.Name = "txtName"
        Me.txtName.Size = New System.Drawing.Size(200, 20)
        Me.txtName.TabIndex = 1
        '
        'lblTableName
        '
        Me.lblTableName.AutoSize = True
        Me.lblTableName.Location = New System.Drawing.Point(12, 42)
        Me.lblTableName.Name = "lblTableName"
        Me.lblTableName.Size = New System.Drawing.Size(85, 13)
        Me.lblTableName.TabIndex = 2
        Me.lblTableName.Text = "External &Table:"
        '
        'cboTableName
        '
        Me.cboTableName.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboTableName.Location = New System.Drawing.Point(140, 39)
        Me.cboTableName.MaxDropDownItems = 15
        Me.cboTableName.Name = "cboTableName"
        Me.cboTableName.Size = New System.Drawing.Size(200, 21)
        Me.cboTableName.TabIndex = 3
        '
        'chkBypassMapping
        '
        Me.chkBypassMapping.AutoSize = True
        Me.chkBypassMapping.Location = New System.Drawing.Point(360, 14)
        Me.chkBypassMapping.Name = "chkBypassMapping"
        Me.chkBypassMapping.Size = New System.Drawing.Size(260, 17)
        Me.chkBypassMapping.TabIndex = 4
        Me.chkBypassMapping.Text = "&Bypass mapping (table has the WRDB fields)"
        Me.chkBypassMapping.UseVisualStyleBackColor = True
        '
        'chkPermanent
        '
        Me.chkPermanent.AutoSize = True
        Me.chkPermanent.Location = New System.Drawing.Point(360, 41)
        Me.chkPermanent.Name = "chkPermanent"
        Me.chkPermanent.Size = New System.Drawing.Size(221, 17)
        Me.chkPermanent.TabIndex = 5
        Me.chkPermanent.Text = "Create &permanent table in project"
        Me.chkPermanent.UseVisualStyleBackColor = True
        '
        'grpFields
        '
        Me.grpFields.Controls.Add(Me.tblFields)
        Me.grpFields.Location = New System.Drawing.Point(12, 70)
        Me.grpFields.Name = "grpFields"
        Me.grpFields.Size = New System.Drawing.Size(330, 400)
        Me.grpFields.TabIndex = 6
        Me.grpFields.TabStop = False
        Me.grpFields.Text = "WRDB Field / External Field"
        '
        'tblFields
        '
        Me.tblFields.AutoScroll = True
        Me.tblFields.ColumnCount = 2
        Me.tblFields.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 130.0!))
        Me.tblFields.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tblFields.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tblFields.Name = "tblFields"
        Me.tblFields.TabIndex = 0
        '
        'grpStations
        '
        Me.grpStations.Controls.Add(Me.lstStations)
        Me.grpStations.Location = New System.Drawing.Point(350, 70)
        Me.grpStations.Name = "grpStations"
        Me.grpStations.Size = New System.Drawing.Size(270, 150)
        Me.grpStations.TabIndex = 7
        Me.grpStations.TabStop = False
        Me.grpStations.Text = "&Stations (none checked: all)"
        '
        'lstStations
        '
        Me.lstStations.CheckOnClick = True
        Me.lstStations.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lstStations.IntegralHeight = False
        Me.lstStations.Name = "lstStations"
        Me.lstStations.TabIndex = 0
        '
        'grpParameters
        '
        Me.grpParameters.Controls.Add(Me.lstParameters)
        Me.grpParameters.Location = New System.Drawing.Point(350, 226)
        Me.grpParameters.Name = "grpParameters"
        Me.grpParameters.Size = New System.Drawing.Size(270, 150)
        Me.grpParameters.TabIndex = 8
        Me.grpParameters.TabStop = False
        Me.grpParameters.Text = "P&arameters (none checked: all)"
        '
        'lstParameters
        '
        Me.lstParameters.CheckOnClick = True
        Me.lstParameters.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lstParameters.IntegralHeight = False
        Me.lstParameters.Name = "lstParameters"
        Me.lstParameters.TabIndex = 0
        '
        'btnFillLists
        '
        Me.btnFillLists.Location = New System.Drawing.Point(350, 382)
        Me.btnFillLists.Name = "btnFillLists"
        Me.btnFillLists.Size = New System.Drawing.Size(270, 22)
        Me.btnFillLists.TabIndex = 9
        Me.btnFillLists.Text = "&Get Stations and Parameters"
        Me.btnFillLists.UseVisualStyleBackColor = True
        '
        'chkMinDate
        '
        Me.chkMinDate.AutoSize = True
        Me.chkMinDate.Location = New System.Drawing.Point(350, 416)
        Me.chkMinDate.Name = "chkMinDate"
        Me.chkMinDate.Size = New System.Drawing.Size(80, 17)
        Me.chkMinDate.TabIndex = 10
        Me.chkMinDate.Text = "&From:"
        Me.chkMinDate.UseVisualStyleBackColor = True
        '
        'dtpMinDate
        '
        Me.dtpMinDate.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.dtpMinDate.Location = New System.Drawing.Point(440, 414)
        Me.dtpMinDate.Name = "dtpMinDate"
        Me.dtpMinDate.Size = New System.Drawing.Size(180, 20)
        Me.dtpMinDate.TabIndex = 11
        '
        'chkMaxDate
        '
        Me.chkMaxDate.AutoSize = True
        Me.chkMaxDate.Location = New System.Drawing.Point(350, 444)
        Me.chkMaxDate.Name = "chkMaxDate"
        Me.chkMaxDate.Size = New System.Drawing.Size(80, 17)
        Me.chkMaxDate.TabIndex = 12
        Me.chkMaxDate.Text = "T&hrough:"
        Me.chkMaxDate.UseVisualStyleBackColor = True
        '
        'dtpMaxDate
        '
        Me.dtpMaxDate.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.dtpMaxDate.Location = New System.Drawing.Point(440, 442)
        Me.dtpMaxDate.Name = "dtpMaxDate"
        Me.dtpMaxDate.Size = New System.Drawing.Size(180, 20)
        Me.dtpMaxDate.TabIndex = 13
        '
        'btnOK
        '
        Me.btnOK.Location = New System.Drawing.Point(466, 480)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(74, 22)
        Me.btnOK.TabIndex = 14
        Me.btnOK.Text = "OK"
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(546, 480)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(74, 22)
        Me.btnCancel.TabIndex = 15
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'frmTableMapping
        '
        Me.AcceptButton = Me.btnOK
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(632, 514)
        Me.Controls.Add(Me.lblName)
        Me.Controls.Add(Me.txtName)
        Me.Controls.Add(Me.lblTableName)
        Me.Controls.Add(Me.cboTableName)
        Me.Controls.Add(Me.chkBypassMapping)
        Me.Controls.Add(Me.chkPermanent)
        Me.Controls.Add(Me.grpFields)
        Me.Controls.Add(Me.grpStations)
        Me.Controls.Add(Me.grpParameters)
        Me.Controls.Add(Me.btnFillLists)
        Me.Controls.Add(Me.chkMinDate)
        Me.Controls.Add(Me.dtpMinDate)
        Me.Controls.Add(Me.chkMaxDate)
        Me.Controls.Add(Me.dtpMaxDate)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.btnCancel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmTableMapping"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "External Table Mapping"
        Me.grpFields.ResumeLayout(False)
        Me.grpStations.ResumeLayout(False)
        Me.grpParameters.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblName As System.Windows.Forms.Label
    Friend WithEvents txtName As System.Windows.Forms.TextBox
    Friend WithEvents lblTableName As System.Windows.Forms.Label
    Friend WithEvents cboTableName As System.Windows.Forms.ComboBox
    Friend WithEvents chkBypassMapping As System.Windows.Forms.CheckBox
    Friend WithEvents chkPermanent As System.Windows.Forms.CheckBox
    Friend WithEvents grpFields As System.Windows.Forms.GroupBox
    Friend WithEvents tblFields As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents grpStations As System.Windows.Forms.GroupBox
    Friend WithEvents lstStations As System.Windows.Forms.CheckedListBox
    Friend WithEvents grpParameters As System.Windows.Forms.GroupBox
    Friend WithEvents lstParameters As System.Windows.Forms.CheckedListBox
    Friend WithEvents btnFillLists As System.Windows.Forms.Button
    Friend WithEvents chkMinDate As System.Windows.Forms.CheckBox
    Friend WithEvents dtpMinDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents chkMaxDate As System.Windows.Forms.CheckBox
    Friend WithEvents dtpMaxDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
End Class
