<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmTableViewer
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
        Me.dgTable = New System.Windows.Forms.DataGridView()
        Me.SuspendLayout()
        '
        'dgTable
        '
        Me.dgTable.Location = New System.Drawing.Point(0, 0)
        Me.dgTable.Name = "dgTable"
        Me.dgTable.Size = New System.Drawing.Size(700, 450)
        Me.dgTable.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgTable.ReadOnly = True
        Me.dgTable.AllowUserToAddRows = False
        Me.dgTable.AllowUserToDeleteRows = False
        '
        'frmTableViewer
        '
        Me.ClientSize = New System.Drawing.Size(700, 450)
        Me.Controls.Add(Me.dgTable)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Sizable
        Me.Name = "frmTableViewer"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "WRDB Table Viewer"
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub

    Friend WithEvents dgTable As System.Windows.Forms.DataGridView
End Class
