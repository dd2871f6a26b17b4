' Dialog that returns OK or Cancel to its caller. On load, it appends the application data folder
' to two option labels, with the My Documents part replaced by a placeholder.
Imports WRDB

Public Class frmNewInstall

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub frmNewInstall_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        ' String.Replace is case-sensitive, so a path whose casing differs from MyDocuments is
        ' shown in full.
        optInstall.Text &= Global.WRDB.Project.clsApplicationSettings.AppDataPath.Replace(My.Computer.FileSystem.SpecialDirectories.MyDocuments, "<My Documents>")
        optBrowse.Text &= "; the current directory is: " & Global.WRDB.Project.clsApplicationSettings.AppDataPath.Replace(My.Computer.FileSystem.SpecialDirectories.MyDocuments, "<My Documents>")
    End Sub
End Class
