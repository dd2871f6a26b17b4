' Edits the scheduled-archive settings: whether archiving is activated, the target folder and the
' backup time. Load reads each setting through GetKey with defaults and restores the window
' position. OK and Run Now both write the settings back through SetKey and differ only in the
' dialog result. The form is held in the shared BackupForm while open and cleared on close.
Imports System.ComponentModel
Imports Ookii.Dialogs.WinForms
Imports WRDB.IniFile
Imports WRDB.Project

Public Class frmArchiveScheduled

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click, btnRun.Click
        ' All three settings are written before the dialog closes, whichever of the two buttons
        ' was pressed.
        SetKey(enumTaskKey.BackupActivated, chkActivate.Checked)
        SetKey(enumTaskKey.Folder, txtFolder.Text)
        SetKey(enumTaskKey.BackupTime, txtTime.Text)
        ' If the OK button was clicked, set the dialog result to OK
        ' Otherwise (the Run Now button was clicked), set the result to Yes
        Me.DialogResult = IIf(sender Is btnOK, DialogResult.OK, 
                              DialogResult.Yes)
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' The folder and time fields can be used only while archiving is activated.
    ''' </summary>
    Private Sub chkActivate_CheckedChanged(sender As Object, e As EventArgs) Handles chkActivate.CheckedChanged
        Dim bEnabled As Boolean = chkActivate.Checked
        lblFolder.Enabled = bEnabled
        txtFolder.Enabled = bEnabled
        btnFolder.Enabled = bEnabled
        lblTime.Enabled = bEnabled
        txtTime.Enabled = bEnabled
    End Sub

    Private Sub frmArchiveScheduled_Load(sender As Object, e As EventArgs) Handles Me.Load
        Call GetWindowPos("WRDBTasks", Me)
        ' Load the data into the active controls
        chkActivate.Checked = GetKey(enumTaskKey.BackupActivated, False)
        txtFolder.Text = GetKey(enumTaskKey.Folder, 
                                clsApplicationSettings.AppDataPath & "\" & 
                                "Archives")
        ' The stored time is parsed and shown in 24-hour form, so a stored "3:00 PM" appears as
        ' "15:00".
        txtTime.Text = CDate(GetKey(enumTaskKey.BackupTime, "03:00")).ToString("HH:mm")
        BackupForm = Me
    End Sub

    Private Sub frmArchiveScheduled_Closed(sender As Object, e As EventArgs) Handles Me.Closed
        Call SaveWindowPos("WRDBTasks", Me)
        BackupForm = Nothing
    End Sub

    Private Sub txtFolder_Validated(sender As Object, e As EventArgs) Handles txtFolder.Validated
        ' Trailing backslashes are removed, so "C:\Archives\\" becomes "C:\Archives".
        txtFolder.Text = txtFolder.Text.TrimEnd(New Char(){"\"c})
    End Sub

    Private Sub txtTime_Validated(sender As Object, e As EventArgs) Handles txtTime.Validated
        txtTime.Text = CDate(txtTime.Text).ToString("HH:mm")
    End Sub

    Private Sub txtTime_Validating(sender As Object, e As CancelEventArgs) Handles txtTime.Validating
        ' Cancelling keeps focus in the box, so Validated and its CDate run only on text that
        ' IsDate accepts.
        If Not IsDate(txtTime.Text) Then e.Cancel = True
    End Sub

    Private Sub btnFolder_Click(sender As Object, e As EventArgs) Handles btnFolder.Click
        Dim Folder As New VistaFolderBrowserDialog()
        Folder.ShowNewFolderButton = True
        ' The browser opens at the current folder, and cancelling it leaves the text unchanged.
        Folder.SelectedPath = txtFolder.Text
        If Folder.ShowDialog(Me) = DialogResult.OK _
        Then txtFolder.Text = Folder.SelectedPath
        Folder = Nothing
    End Sub
End Class
