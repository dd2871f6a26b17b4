<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmTracking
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
        Me.lblTableName = New System.Windows.Forms.Label()
        Me.txtTableName = New System.Windows.Forms.TextBox()
        Me.lvwInfo = New System.Windows.Forms.ListView()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'lblTableName
        '
        Me.lblTableName.Location = New System.Drawing.Point(12, 15)
        Me.lblTableName.Name = "lblTableName"
        Me.lblTableName.Size = New System.Drawing.Size(90, 20)
        Me.lblTableName.Text = "&Table Name:"
        '
        'txtTableName
        '
        Me.txtTableName.Location = New System.Drawing.Point(108, 12)
        Me.txtTableName.Name = "txtTableName"
        Me.txtTableName.TabIndex = 0
        Me.txtTableName.Size = New System.Drawing.Size(300, 20)
        Me.txtTableName.Text = ""
        Me.txtTableName.Anchor = CType(System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        '
        'lvwInfo
        '
        Me.lvwInfo.Location = New System.Drawing.Point(12, 42)
        Me.lvwInfo.Name = "lvwInfo"
        Me.lvwInfo.Size = New System.Drawing.Size(396, 240)
        Me.lvwInfo.Anchor = CType(System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.lvwInfo.View = System.Windows.Forms.View.Details
        Me.lvwInfo.FullRowSelect = True
        '
        'btnOK
        '
        Me.btnOK.Location = New System.Drawing.Point(252, 293)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.TabIndex = 1
        Me.btnOK.Size = New System.Drawing.Size(75, 25)
        Me.btnOK.Text = "OK"
        Me.btnOK.Anchor = CType(System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(333, 293)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.TabIndex = 2
        Me.btnCancel.Size = New System.Drawing.Size(75, 25)
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Anchor = CType(System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        '
        'frmTracking
        '
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(420, 330)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.lvwInfo)
        Me.Controls.Add(Me.txtTableName)
        Me.Controls.Add(Me.lblTableName)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Sizable
        Me.Name = "frmTracking"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Table Information"
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub

    Friend WithEvents lblTableName As System.Windows.Forms.Label
    Friend WithEvents txtTableName As System.Windows.Forms.TextBox
    Friend WithEvents lvwInfo As System.Windows.Forms.ListView
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
End Class
