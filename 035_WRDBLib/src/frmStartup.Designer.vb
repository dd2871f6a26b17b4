<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmStartup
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
        Me.lblInfo = New System.Windows.Forms.Label()
        Me.lstProjects = New System.Windows.Forms.ListBox()
        Me.btnOpen = New System.Windows.Forms.Button()
        Me.btnNew = New System.Windows.Forms.Button()
        Me.btnOther = New System.Windows.Forms.Button()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.chkShowStartup = New System.Windows.Forms.CheckBox()
        Me.SuspendLayout()
        '
        'lblInfo
        '
        Me.lblInfo.Location = New System.Drawing.Point(12, 9)
        Me.lblInfo.Name = "lblInfo"
        Me.lblInfo.Size = New System.Drawing.Size(376, 30)
        Me.lblInfo.Text = "Select a recently used project and click Open, or create a new project or open another one:"
        '
        'lstProjects
        '
        Me.lstProjects.Location = New System.Drawing.Point(12, 45)
        Me.lstProjects.Name = "lstProjects"
        Me.lstProjects.Size = New System.Drawing.Size(260, 200)
        Me.lstProjects.IntegralHeight = False
        '
        'btnOpen
        '
        Me.btnOpen.Location = New System.Drawing.Point(283, 45)
        Me.btnOpen.Name = "btnOpen"
        Me.btnOpen.Size = New System.Drawing.Size(105, 25)
        Me.btnOpen.Text = "&Open"
        '
        'btnNew
        '
        Me.btnNew.Location = New System.Drawing.Point(283, 76)
        Me.btnNew.Name = "btnNew"
        Me.btnNew.Size = New System.Drawing.Size(105, 25)
        Me.btnNew.Text = "&New Project..."
        '
        'btnOther
        '
        Me.btnOther.Location = New System.Drawing.Point(283, 107)
        Me.btnOther.Name = "btnOther"
        Me.btnOther.Size = New System.Drawing.Size(105, 25)
        Me.btnOther.Text = "Other &Project..."
        '
        'btnClose
        '
        Me.btnClose.Location = New System.Drawing.Point(283, 220)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(105, 25)
        Me.btnClose.Text = "&Close"
        Me.btnClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        '
        'chkShowStartup
        '
        Me.chkShowStartup.Location = New System.Drawing.Point(12, 260)
        Me.chkShowStartup.Name = "chkShowStartup"
        Me.chkShowStartup.Size = New System.Drawing.Size(376, 24)
        Me.chkShowStartup.Text = "Show this screen when WRDB starts"
        Me.chkShowStartup.Checked = True
        Me.chkShowStartup.CheckState = System.Windows.Forms.CheckState.Checked
        '
        'frmStartup
        '
        Me.CancelButton = Me.btnClose
        Me.ClientSize = New System.Drawing.Size(400, 300)
        Me.Controls.Add(Me.chkShowStartup)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.btnOther)
        Me.Controls.Add(Me.btnNew)
        Me.Controls.Add(Me.btnOpen)
        Me.Controls.Add(Me.lstProjects)
        Me.Controls.Add(Me.lblInfo)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.ShowInTaskbar = False
        Me.Name = "frmStartup"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Welcome to WRDB"
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub

    Friend WithEvents lblInfo As System.Windows.Forms.Label
    Friend WithEvents lstProjects As System.Windows.Forms.ListBox
    Friend WithEvents btnOpen As System.Windows.Forms.Button
    Friend WithEvents btnNew As System.Windows.Forms.Button
    Friend WithEvents btnOther As System.Windows.Forms.Button
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents chkShowStartup As System.Windows.Forms.CheckBox
End Class
