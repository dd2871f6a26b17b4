<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmConfig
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmConfig))
        Me.grpEMail = New System.Windows.Forms.GroupBox()
        Me.TableLayoutPanel6 = New System.Windows.Forms.TableLayoutPanel()
        Me.txtRecipientList = New System.Windows.Forms.TextBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.tblUsernameMail = New System.Windows.Forms.TableLayoutPanel()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtMailUsername = New System.Windows.Forms.TextBox()
        Me.txtMailPassword = New System.Windows.Forms.TextBox()
        Me.chkWindowsSecurity = New System.Windows.Forms.CheckBox()
        Me.txtMailURL = New System.Windows.Forms.TextBox()
        Me.chkActivate = New System.Windows.Forms.CheckBox()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.btnSend = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.lblInfo = New System.Windows.Forms.Label()
        Me.chkAutoStart = New System.Windows.Forms.CheckBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtPort = New System.Windows.Forms.TextBox()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.lblMessage = New System.Windows.Forms.Label()
        Me.grpEMail.SuspendLayout()
        Me.TableLayoutPanel6.SuspendLayout()
        Me.tblUsernameMail.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'grpEMail
        '
        Me.grpEMail.Controls.Add(Me.TableLayoutPanel6)
        Me.grpEMail.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grpEMail.Location = New System.Drawing.Point(6, 6)
        Me.grpEMail.Name = "grpEMail"
        Me.grpEMail.Padding = New System.Windows.Forms.Padding(6)
        Me.grpEMail.Size = New System.Drawing.Size(634, 406)
        Me.grpEMail.TabIndex = 0
        Me.grpEMail.TabStop = False
        Me.grpEMail.Text = "EMail Configuration for Error Message Reporting"
        '
        'TableLayoutPanel6
        '
        Me.TableLayoutPanel6.ColumnCount = 2
        Me.TableLayoutPanel6.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel6.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel6.Controls.Add(Me.txtRecipientList, 1, 6)
        Me.TableLayoutPanel6.Controls.Add(Me.Label12, 0, 2)
        Me.TableLayoutPanel6.Controls.Add(Me.Label1, 0, 6)
        Me.TableLayoutPanel6.Controls.Add(Me.tblUsernameMail, 0, 5)
        Me.TableLayoutPanel6.Controls.Add(Me.chkWindowsSecurity, 0, 4)
        Me.TableLayoutPanel6.Controls.Add(Me.txtMailURL, 1, 2)
        Me.TableLayoutPanel6.Controls.Add(Me.chkActivate, 0, 1)
        Me.TableLayoutPanel6.Controls.Add(Me.TableLayoutPanel1, 0, 8)
        Me.TableLayoutPanel6.Controls.Add(Me.lblInfo, 0, 0)
        Me.TableLayoutPanel6.Controls.Add(Me.chkAutoStart, 0, 7)
        Me.TableLayoutPanel6.Controls.Add(Me.Label2, 0, 3)
        Me.TableLayoutPanel6.Controls.Add(Me.txtPort, 1, 3)
        Me.TableLayoutPanel6.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel6.Location = New System.Drawing.Point(6, 22)
        Me.TableLayoutPanel6.Name = "TableLayoutPanel6"
        Me.TableLayoutPanel6.RowCount = 9
        Me.TableLayoutPanel6.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel6.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel6.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel6.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel6.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel6.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel6.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel6.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel6.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel6.Size = New System.Drawing.Size(622, 378)
        Me.TableLayoutPanel6.TabIndex = 0
        '
        'txtRecipientList
        '
        Me.txtRecipientList.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtRecipientList.Location = New System.Drawing.Point(217, 268)
        Me.txtRecipientList.Name = "txtRecipientList"
        Me.txtRecipientList.Size = New System.Drawing.Size(402, 23)
        Me.txtRecipientList.TabIndex = 9
        Me.txtRecipientList.Text = "alerts@recipient.example"
        Me.ToolTip1.SetToolTip(Me.txtRecipientList, "List of email recipients (comma-separated)")
        '
        'Label12
        '
        Me.Label12.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(3, 152)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(208, 15)
        Me.Label12.TabIndex = 2
        Me.Label12.Text = "&Outgoing Mail Server Address (SMTP):"
        '
        'Label1
        '
        Me.Label1.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(3, 272)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(131, 15)
        Me.Label1.TabIndex = 8
        Me.Label1.Text = "&List of EMail Recipients:"
        '
        'tblUsernameMail
        '
        Me.tblUsernameMail.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tblUsernameMail.ColumnCount = 5
        Me.TableLayoutPanel6.SetColumnSpan(Me.tblUsernameMail, 2)
        Me.tblUsernameMail.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 90.0!))
        Me.tblUsernameMail.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tblUsernameMail.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tblUsernameMail.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tblUsernameMail.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tblUsernameMail.Controls.Add(Me.Label3, 1, 0)
        Me.tblUsernameMail.Controls.Add(Me.Label4, 3, 0)
        Me.tblUsernameMail.Controls.Add(Me.txtMailUsername, 2, 0)
        Me.tblUsernameMail.Controls.Add(Me.txtMailPassword, 4, 0)
        Me.tblUsernameMail.Location = New System.Drawing.Point(3, 231)
        Me.tblUsernameMail.Name = "tblUsernameMail"
        Me.tblUsernameMail.RowCount = 1
        Me.tblUsernameMail.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tblUsernameMail.Size = New System.Drawing.Size(616, 31)
        Me.tblUsernameMail.TabIndex = 7
        '
        'Label3
        '
        Me.Label3.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(93, 8)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(63, 15)
        Me.Label3.TabIndex = 0
        Me.Label3.Text = "Userna&me:"
        '
        'Label4
        '
        Me.Label4.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(357, 8)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(60, 15)
        Me.Label4.TabIndex = 2
        Me.Label4.Text = "Pass&word:"
        '
        'txtMailUsername
        '
        Me.txtMailUsername.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtMailUsername.Location = New System.Drawing.Point(162, 4)
        Me.txtMailUsername.Name = "txtMailUsername"
        Me.txtMailUsername.Size = New System.Drawing.Size(189, 23)
        Me.txtMailUsername.TabIndex = 1
        Me.txtMailUsername.Text = "sender@mailhost.example"
        Me.ToolTip1.SetToolTip(Me.txtMailUsername, "Outgoing mailbox user name (also email address of sender)")
        '
        'txtMailPassword
        '
        Me.txtMailPassword.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtMailPassword.Location = New System.Drawing.Point(423, 4)
        Me.txtMailPassword.Name = "txtMailPassword"
        Me.txtMailPassword.Size = New System.Drawing.Size(190, 23)
        Me.txtMailPassword.TabIndex = 3
        Me.txtMailPassword.Text = "YOUR_MAIL_PASSWORD"
        Me.ToolTip1.SetToolTip(Me.txtMailPassword, "Outgoing mailbox password")
        Me.txtMailPassword.UseSystemPasswordChar = True
        '
        'chkWindowsSecurity
        '
        Me.chkWindowsSecurity.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.chkWindowsSecurity.AutoSize = True
        Me.TableLayoutPanel6.SetColumnSpan(Me.chkWindowsSecurity, 2)
        Me.chkWindowsSecurity.Location = New System.Drawing.Point(3, 206)
        Me.chkWindowsSecurity.Name = "chkWindowsSecurity"
        Me.chkWindowsSecurity.Size = New System.Drawing.Size(199, 19)
        Me.chkWindowsSecurity.TabIndex = 6
        Me.chkWindowsSecurity.Text = "&Use Windows Integrated Security"
        Me.ToolTip1.SetToolTip(Me.chkWindowsSecurity, "If checked, will use current computer login credentials for outgoing mail server " &
        "account")
        Me.chkWindowsSecurity.UseVisualStyleBackColor = True
        Me.chkWindowsSecurity.Visible = False
        '
        'txtMailURL
        '
        Me.txtMailURL.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtMailURL.Location = New System.Drawing.Point(217, 148)
        Me.txtMailURL.Name = "txtMailURL"
        Me.txtMailURL.Size = New System.Drawing.Size(402, 23)
        Me.txtMailURL.TabIndex = 3
        Me.txtMailURL.Text = "smtp.ionos.com"
        Me.ToolTip1.SetToolTip(Me.txtMailURL, "URL for outgoing mail server")
        '
        'chkActivate
        '
        Me.chkActivate.AutoSize = True
        Me.TableLayoutPanel6.SetColumnSpan(Me.chkActivate, 2)
        Me.chkActivate.Location = New System.Drawing.Point(3, 123)
        Me.chkActivate.Name = "chkActivate"
        Me.chkActivate.Size = New System.Drawing.Size(211, 19)
        Me.chkActivate.TabIndex = 1
        Me.chkActivate.Text = "&Activate Automatic Error Reporting"
        Me.ToolTip1.SetToolTip(Me.chkActivate, "Uncheck to disable automatic email error reporting")
        Me.chkActivate.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 4
        Me.TableLayoutPanel6.SetColumnSpan(Me.TableLayoutPanel1, 2)
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.Controls.Add(Me.btnOK, 2, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.btnSend, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.btnCancel, 3, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.lblMessage, 1, 0)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(3, 332)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(616, 43)
        Me.TableLayoutPanel1.TabIndex = 11
        '
        'btnOK
        '
        Me.btnOK.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.btnOK.AutoSize = True
        Me.btnOK.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.btnOK.Location = New System.Drawing.Point(385, 6)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(111, 30)
        Me.btnOK.TabIndex = 2
        Me.btnOK.Text = "OK"
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'btnSend
        '
        Me.btnSend.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.btnSend.Location = New System.Drawing.Point(3, 6)
        Me.btnSend.Name = "btnSend"
        Me.btnSend.Size = New System.Drawing.Size(142, 30)
        Me.btnSend.TabIndex = 0
        Me.btnSend.Text = "Send &Test Message"
        Me.ToolTip1.SetToolTip(Me.btnSend, "Send a test message to the list of email recipients")
        Me.btnSend.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.btnCancel.AutoSize = True
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(502, 6)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(111, 30)
        Me.btnCancel.TabIndex = 3
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'lblInfo
        '
        Me.lblInfo.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblInfo.BackColor = System.Drawing.SystemColors.Info
        Me.lblInfo.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.TableLayoutPanel6.SetColumnSpan(Me.lblInfo, 2)
        Me.lblInfo.Location = New System.Drawing.Point(3, 0)
        Me.lblInfo.Name = "lblInfo"
        Me.lblInfo.Size = New System.Drawing.Size(616, 120)
        Me.lblInfo.TabIndex = 0
        Me.lblInfo.Text = resources.GetString("lblInfo.Text")
        Me.lblInfo.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'chkAutoStart
        '
        Me.chkAutoStart.AutoSize = True
        Me.TableLayoutPanel6.SetColumnSpan(Me.chkAutoStart, 2)
        Me.chkAutoStart.Location = New System.Drawing.Point(3, 297)
        Me.chkAutoStart.Name = "chkAutoStart"
        Me.chkAutoStart.Padding = New System.Windows.Forms.Padding(0, 10, 0, 0)
        Me.chkAutoStart.Size = New System.Drawing.Size(370, 29)
        Me.chkAutoStart.TabIndex = 10
        Me.chkAutoStart.Text = "Automatically start WRDB Tasks when &Windows or WRDB restarts."
        Me.chkAutoStart.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(3, 181)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(154, 15)
        Me.Label2.TabIndex = 4
        Me.Label2.Text = "&Port for SSL/TLS Encryption:"
        '
        'txtPort
        '
        Me.txtPort.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtPort.Location = New System.Drawing.Point(217, 177)
        Me.txtPort.Name = "txtPort"
        Me.txtPort.Size = New System.Drawing.Size(402, 23)
        Me.txtPort.TabIndex = 5
        Me.txtPort.Text = "587"
        '
        'lblMessage
        '
        Me.lblMessage.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblMessage.AutoSize = True
        Me.lblMessage.Location = New System.Drawing.Point(151, 14)
        Me.lblMessage.Name = "lblMessage"
        Me.lblMessage.Size = New System.Drawing.Size(195, 15)
        Me.lblMessage.TabIndex = 1
        Me.lblMessage.Text = "Sending message; please stand by..."
        Me.lblMessage.Visible = False
        '
        'frmConfig
        '
        Me.AcceptButton = Me.btnOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(646, 418)
        Me.ControlBox = False
        Me.Controls.Add(Me.grpEMail)
        Me.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Name = "frmConfig"
        Me.Padding = New System.Windows.Forms.Padding(6)
        Me.Text = "Configure WRDB Tasks"
        Me.grpEMail.ResumeLayout(False)
        Me.TableLayoutPanel6.ResumeLayout(False)
        Me.TableLayoutPanel6.PerformLayout()
        Me.tblUsernameMail.ResumeLayout(False)
        Me.tblUsernameMail.PerformLayout()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents grpEMail As System.Windows.Forms.GroupBox
    Friend WithEvents TableLayoutPanel6 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Label12 As Label
    Friend WithEvents tblUsernameMail As TableLayoutPanel
    Friend WithEvents Label3 As Label
    Friend WithEvents Label4 As Label
    Friend WithEvents txtMailUsername As TextBox
    Friend WithEvents txtMailPassword As TextBox
    Friend WithEvents chkWindowsSecurity As CheckBox
    Friend WithEvents txtMailURL As TextBox
    Friend WithEvents btnSend As Button
    Friend WithEvents Label1 As Label
    Friend WithEvents txtRecipientList As TextBox
    Friend WithEvents btnOK As Button
    Friend WithEvents chkActivate As CheckBox
    Friend WithEvents TableLayoutPanel1 As TableLayoutPanel
    Friend WithEvents btnCancel As Button
    Friend WithEvents ToolTip1 As ToolTip
    Friend WithEvents lblInfo As Label
    Friend WithEvents chkAutoStart As CheckBox
    Friend WithEvents Label2 As Label
    Friend WithEvents txtPort As TextBox
    Friend WithEvents lblMessage As Label
End Class
