Imports Ookii.Dialogs.WinForms
Public Class frmExportMult

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        ' The caller reads this result after the dialog closes to decide whether to export.
        DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub btnBrowse_Click(sender As Object, e As EventArgs) Handles btnBrowse.Click
        Dim fbd As New VistaFolderBrowserDialog()
        ' Seeds the folder browser with the current path so it opens there.
        fbd.SelectedPath = txtDestFolder.Text
        If fbd.ShowDialog(Me) = DialogResult.OK Then
            txtDestFolder.Text = fbd.SelectedPath
            fbd.Dispose()
        Else
            ' Cancelling leaves the destination text unchanged.
            fbd.Dispose()
            Exit Sub
        End If
        fbd = Nothing
    End Sub

    Private Sub frmExportMult_FormClosed(sender As Object, e As FormClosedEventArgs) Handles MyBase.FormClosed
        ' Settings are saved on every close, whether OK or Cancel, under the form's name.
        SaveSetting("WRDB6", Me.Name, "FileFormat", cboFileFormat.Text)
        SaveSetting("WRDB6", Me.Name, "DateFormat", cboDateFormat.Text)
        SaveSetting("WRDB6", Me.Name, "RefDate", dtRefDate.Value)
        SaveSetting("WRDB6", Me.Name, "DestFolder", txtDestFolder.Text)
    End Sub

    Private Sub frmExportMult_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' If any restore step throws, for example when the stored date cannot convert, the later
        ' settings keep their designer values and the error is ignored.
        Try
            ' Items(0) is the default, so the combo needs at least one item.
            cboFileFormat.Text = GetSetting("WRDB6", Me.Name, "FileFormat", cboFileFormat.Items(0))
            cboDateFormat.Text = GetSetting("WRDB6", Me.Name, "DateFormat", cboDateFormat.Items(0))
            dtRefDate.Value = GetSetting("WRDB6", Me.Name, "RefDate", "1/1/1900")
            txtDestFolder.Text = GetSetting("WRDB6", Me.Name, "DestFolder", MyDataPath)
        Catch ex As Exception

        End Try
    End Sub

    Private Sub txtDestFolder_TextChanged(sender As Object, e As EventArgs) Handles txtDestFolder.TextChanged
        ' The tooltip shows the full path when the box is too narrow.
        ToolTip1.SetToolTip(txtDestFolder, txtDestFolder.Text)
    End Sub

    Private Sub cboDateFormat_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboDateFormat.SelectedIndexChanged
        ' The reference date is only editable for date formats whose text contains "Julian".
        dtRefDate.Enabled = cboDateFormat.Text.Contains("Julian")
    End Sub
End Class
