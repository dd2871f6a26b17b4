' Edits the email-reporting and auto-start settings. On load, LoadForm fills the controls from the
' shared Mail object and the stored RunWRDBTasks key. SaveForm copies the controls back into Mail,
' stores each value through SetKey, and brings the AppContext auto-start menu item into line. Both
' OK and the test send save first; Cancel only closes.
Imports WRDB.IniFile

Public Class frmConfig

    Private Sub chkWindowsSecurity_CheckedChanged(sender As Object, e As EventArgs) Handles chkWindowsSecurity.CheckedChanged

        ' Stored credentials are cleared whenever the box changes, so switching modes never keeps
        ' the old username or password.
        txtMailUsername.Text = "" : txtMailPassword.Text = ""
        tblUsernameMail.Visible = Not chkWindowsSecurity.Checked
    End Sub

    Private Sub btnSend_Click(sender As Object, e As EventArgs) Handles btnSend.Click
        ' Sends a test message
        lblMessage.Visible = True
        ' Repaints now so the label shows before the send blocks the UI thread.
        Refresh() : Application.DoEvents()

        ' Saves first so SendMailMessage uses the values now on the form; after a test send,
        ' Cancel no longer undoes them.
        SaveForm()
        If SendMailMessage("Test message from WRDB Tasks configuration form on " & Now.ToString("g")) Then
            lblMessage.Visible = False
            WarningMsg(String.Format("Success! Check mailbox(es) {0} and add to trusted senders as appropriate.", txtRecipientList.Text.Replace(",", ", ")), "", Nothing, False, "WRDB Warning")
        Else
            lblMessage.Visible = False
            WarningMsg("Unable to send email message; check log for error message.", "", Nothing, False, "WRDB Warning")
            ' Opens the log so the user can see the error that was recorded.
            AppContext.mnuViewLog.PerformClick()
        End If
    End Sub

    Private Sub LoadForm()
        '=====================
        ' Form initialization
        '=====================
        With Mail

            chkActivate.Checked = .EnableEMails
            txtMailURL.Text = .URL
            txtPort.Text = .Port
            txtMailUsername.Text = .UserName
            txtMailPassword.Text = .Password
            txtRecipientList.Text = .ToList
            ' The stored text defaults to "False" and is converted to Boolean for the checkbox.
            chkAutoStart.Checked = GetKey(enumTaskKey.RunWRDBTasks, CStr(False), Nothing)
        End With
    End Sub

    Private Sub SaveForm()
        '=====================
        ' Form finalization
        '=====================
        With Mail

            .EnableEMails = chkActivate.Checked
            .FromEMail = txtMailUsername.Text
            .FromName = "WRDB Tasks Error Reporting"
            .URL = txtMailURL.Text
            ' Val reads leading digits only, so "25x" gives 25 and an empty box gives 0.
            .Port = Val(txtPort.Text)
            .UserName = txtMailUsername.Text
            .Password = txtMailPassword.Text
            .ToList = txtRecipientList.Text

            SetKey(enumTaskKey.EMailActivated, CStr(.EnableEMails), Nothing)
            SetKey(enumTaskKey.EMailUsername, .FromAddress, Nothing)
            SetKey(enumTaskKey.EMailUsername, .UserName, Nothing)
            SetKey(enumTaskKey.EMailPassword, .Password, Nothing)
            SetKey(enumTaskKey.EMailURL, .URL, Nothing)
            SetKey(enumTaskKey.EMailPort, CStr(.Port), Nothing)
            SetKey(enumTaskKey.EMailToList, .ToList, Nothing)
            SetKey(enumTaskKey.RunWRDBTasks, CStr(chkAutoStart.Checked), Nothing)

            ' Clicks the menu item only when it differs from the checkbox, so its handler runs
            ' only on an actual change.
            If AppContext.mnuAutoStart.Checked <> chkAutoStart.Checked Then _
                AppContext.mnuAutoStart.PerformClick()
        End With
    End Sub

    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click
        SaveForm()
        Close()
    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        Close()
    End Sub

    Private Sub frmConfig_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        LoadForm()
    End Sub


End Class
