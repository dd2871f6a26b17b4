Partial Public Class MyPrintPreviewDialog
    Inherits PrintPreviewDialog

    Private components As System.ComponentModel.IContainer

    Private Sub InitializeComponent()
        Me.SuspendLayout()
        '
        'MyPrintPreviewDialog
        '
        Me.ClientSize = New System.Drawing.Size(400, 300)
        Me.Name = "MyPrintPreviewDialog"
        Me.ShowIcon = False
        Me.ResumeLayout(False)

    End Sub
End Class
