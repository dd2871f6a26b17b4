<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmConfig
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then components.Dispose()
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.lblServerURL = New System.Windows.Forms.Label()
        Me.txtServerURL = New System.Windows.Forms.TextBox()
        Me.lblUserName = New System.Windows.Forms.Label()
        Me.txtUserName = New System.Windows.Forms.TextBox()
        Me.lblPassword = New System.Windows.Forms.Label()
        Me.txtPassword = New System.Windows.Forms.TextBox()
        Me.lblReportPath = New System.Windows.Forms.Label()
        Me.txtReportPath = New System.Windows.Forms.TextBox()
        Me.lblReportDir = New System.Windows.Forms.Label()
        Me.txtReportDir = New System.Windows.Forms.TextBox()
        Me.lblTimeout = New System.Windows.Forms.Label()
        Me.numTimeout = New System.Windows.Forms.NumericUpDown()
        Me.lblReports = New System.Windows.Forms.Label()
        Me.dgReports = New System.Windows.Forms.DataGridView()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'lblServerURL
        '
        Me.lblServerURL.Location = New System.Drawing.Point(12, 15)
        Me.lblServerURL.Name = "lblServerURL"
        Me.lblServerURL.Size = New System.Drawing.Size(110, 20)
        Me.lblServerURL.Text = "Report &Server URL:"
        '
        'txtServerURL
        '
        Me.txtServerURL.Location = New System.Drawing.Point(128, 12)
        Me.txtServerURL.Name = "txtServerURL"
        Me.txtServerURL.Size = New System.Drawing.Size(340, 20)
        Me.txtServerURL.Text = ""
        '
        'lblUserName
        '
        Me.lblUserName.Location = New System.Drawing.Point(12, 41)
        Me.lblUserName.Name = "lblUserName"
        Me.lblUserName.Size = New System.Drawing.Size(110, 20)
        Me.lblUserName.Text = "&User Name:"
        '
        'txtUserName
        '
        Me.txtUserName.Location = New System.Drawing.Point(128, 38)
        Me.txtUserName.Name = "txtUserName"
        Me.txtUserName.Size = New System.Drawing.Size(150, 20)
        Me.txtUserName.Text = ""
        '
        'lblPassword
        '
        Me.lblPassword.Location = New System.Drawing.Point(12, 67)
        Me.lblPassword.Name = "lblPassword"
        Me.lblPassword.Size = New System.Drawing.Size(110, 20)
        Me.lblPassword.Text = "&Password:"
        '
        'txtPassword
        '
        Me.txtPassword.Location = New System.Drawing.Point(128, 64)
        Me.txtPassword.Name = "txtPassword"
        Me.txtPassword.Size = New System.Drawing.Size(150, 20)
        Me.txtPassword.Text = ""
        Me.txtPassword.UseSystemPasswordChar = True
        '
        'lblReportPath
        '
        Me.lblReportPath.Location = New System.Drawing.Point(12, 93)
        Me.lblReportPath.Name = "lblReportPath"
        Me.lblReportPath.Size = New System.Drawing.Size(110, 20)
        Me.lblReportPath.Text = "Report P&ath:"
        '
        'txtReportPath
        '
        Me.txtReportPath.Location = New System.Drawing.Point(128, 90)
        Me.txtReportPath.Name = "txtReportPath"
        Me.txtReportPath.Size = New System.Drawing.Size(340, 20)
        Me.txtReportPath.Text = ""
        '
        'lblReportDir
        '
        Me.lblReportDir.Location = New System.Drawing.Point(12, 119)
        Me.lblReportDir.Name = "lblReportDir"
        Me.lblReportDir.Size = New System.Drawing.Size(110, 20)
        Me.lblReportDir.Text = "Report &Folder:"
        '
        'txtReportDir
        '
        Me.txtReportDir.Location = New System.Drawing.Point(128, 116)
        Me.txtReportDir.Name = "txtReportDir"
        Me.txtReportDir.Size = New System.Drawing.Size(340, 20)
        Me.txtReportDir.Text = ""
        '
        'lblTimeout
        '
        Me.lblTimeout.Location = New System.Drawing.Point(12, 145)
        Me.lblTimeout.Name = "lblTimeout"
        Me.lblTimeout.Size = New System.Drawing.Size(110, 20)
        Me.lblTimeout.Text = "&Timeout (sec):"
        '
        'numTimeout
        '
        Me.numTimeout.Location = New System.Drawing.Point(128, 142)
        Me.numTimeout.Name = "numTimeout"
        Me.numTimeout.Size = New System.Drawing.Size(80, 20)
        Me.numTimeout.Maximum = 3600
        Me.numTimeout.Minimum = 1
        '
        'lblReports
        '
        Me.lblReports.Location = New System.Drawing.Point(12, 175)
        Me.lblReports.Name = "lblReports"
        Me.lblReports.Size = New System.Drawing.Size(456, 20)
        Me.lblReports.Text = "Reports listed on the menu (name and report file):"
        '
        'dgReports
        '
        Me.dgReports.Location = New System.Drawing.Point(12, 198)
        Me.dgReports.Name = "dgReports"
        Me.dgReports.Size = New System.Drawing.Size(456, 155)
        Me.dgReports.AllowUserToAddRows = True
        Me.dgReports.AllowUserToDeleteRows = True
        '
        'btnOK
        '
        Me.btnOK.Location = New System.Drawing.Point(312, 363)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(75, 25)
        Me.btnOK.Text = "OK"
        Me.btnOK.DialogResult = System.Windows.Forms.DialogResult.OK
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(393, 363)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(75, 25)
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        '
        'frmConfig
        '
        Me.AcceptButton = Me.btnOK
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(480, 400)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.dgReports)
        Me.Controls.Add(Me.lblReports)
        Me.Controls.Add(Me.numTimeout)
        Me.Controls.Add(Me.lblTimeout)
        Me.Controls.Add(Me.txtReportDir)
        Me.Controls.Add(Me.lblReportDir)
        Me.Controls.Add(Me.txtReportPath)
        Me.Controls.Add(Me.lblReportPath)
        Me.Controls.Add(Me.txtPassword)
        Me.Controls.Add(Me.lblPassword)
        Me.Controls.Add(Me.txtUserName)
        Me.Controls.Add(Me.lblUserName)
        Me.Controls.Add(Me.txtServerURL)
        Me.Controls.Add(Me.lblServerURL)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.ShowInTaskbar = False
        Me.Name = "frmConfig"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Configure Report Builder Reports"
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub

    Friend WithEvents lblServerURL As System.Windows.Forms.Label
    Friend WithEvents txtServerURL As System.Windows.Forms.TextBox
    Friend WithEvents lblUserName As System.Windows.Forms.Label
    Friend WithEvents txtUserName As System.Windows.Forms.TextBox
    Friend WithEvents lblPassword As System.Windows.Forms.Label
    Friend WithEvents txtPassword As System.Windows.Forms.TextBox
    Friend WithEvents lblReportPath As System.Windows.Forms.Label
    Friend WithEvents txtReportPath As System.Windows.Forms.TextBox
    Friend WithEvents lblReportDir As System.Windows.Forms.Label
    Friend WithEvents txtReportDir As System.Windows.Forms.TextBox
    Friend WithEvents lblTimeout As System.Windows.Forms.Label
    Friend WithEvents numTimeout As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblReports As System.Windows.Forms.Label
    Friend WithEvents dgReports As System.Windows.Forms.DataGridView
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
End Class
