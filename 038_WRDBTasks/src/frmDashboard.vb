''' <summary>
''' Shows how long the program has been running, when the last backup and import ran and whether
''' they succeeded, and the log file text. A one-second timer calls RefreshForm to update the
''' labels. The log is re-read only while its tab is selected and a static flag is set. That flag is
''' set on the first call and by the Refresh button, and cleared after each read. The action buttons
''' forward to AppContext menu items, and Load and Closed register the form and restore or save its
''' window position.
''' </summary>
Public Class frmDashboard
    Friend IsCancelled As Boolean = False

    ''' <summary>
    ''' Also sets ImportProgressForm's flag, so either form's flag can be checked.
    ''' </summary>
    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        IsCancelled = True
        ImportProgressForm.IsCancelled = True
        tblProgress.Visible = False
    End Sub

    Public Sub RefreshForm(Optional ForceRefresh As Boolean = False)
        ' Static, so it keeps its value between calls; it starts True and stays False after a log
        ' read until ForceRefresh sets it again.
        Static Refresh As Boolean = True
        Dim tspRunning As TimeSpan

        If ForceRefresh Then Refresh = True
        lblRunningSince.Text = StartTime.ToString("G")

        tspRunning = Now.Subtract(StartTime)
        ' For example, 1 day, 2 hours, 3 minutes and 4 seconds shows as "1d 2h 3m 4s"; including
        ' Days keeps hours below 24.
        lblRunningElapsed.Text = $"{tspRunning.Days}d {tspRunning.Hours}h {tspRunning.Minutes}m {tspRunning.Seconds}s"

        ' Date.MinValue means no time was recorded, so the labels point to the log instead.
        If LastBackup = Date.MinValue Then
            lblLastBackup.Text = "See log file..."
            lblBackupSuccess.Text = ""
        Else
            lblLastBackup.Text = LastBackup.ToString("G")
            lblBackupSuccess.Text = IIf(BackupSuccess, "Successful", "Failed")
        End If

        If LastImport = Date.MinValue Then
            lblLastImport.Text = "See log file..."
            lblImportSuccess.Text = ""
        Else
            lblLastImport.Text = LastImport.ToString("G")
            lblImportSuccess.Text = IIf(ImportSuccess, "Successful", "Failed")
        End If


        ' Because the flag is cleared, the one-second timer never re-reads the log file.
        If Refresh AndAlso TabControl1.SelectedIndex = 1 Then
            ' Runs before the read, so the text box shows the file as left by this call.
            TruncateLogFile(LogFile)

            txtLog.Clear()
            txtLog.AppendText(My.Computer.FileSystem.ReadAllText(LogFile))
            Refresh = False
        End If
    End Sub

    Private Sub frmDashboard_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        RefreshForm()
    End Sub

    Private Sub frmDashboard_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        tblMain.DoubleBuffered(True)
        tblProgress.DoubleBuffered(True)

        StatusLabel.Text = $"Version {My.Application.Info.Version.ToString(4)}"
        ' Gives other code a handle to this form; Closed sets it back to Nothing.
        DashboardForm = Me
        GetWindowPos("WRDBTasks", Me)
        Timer1.Interval = 1000
        Timer1.Start()
    End Sub

    Private Sub frmDashboard_Closed(sender As Object, e As EventArgs) Handles Me.Closed
        ' Unchecks the menu item so it reflects that the dashboard is closed.
        AppContext.mnuShowDashboard.Checked = False
        DashboardForm = Nothing
        SaveWindowPos("WRDBTasks", Me)
    End Sub

    Private Sub TabControl1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles TabControl1.SelectedIndexChanged
        If TabControl1.SelectedIndex = 1 Then
            RefreshForm()
        End If
    End Sub

    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick
        RefreshForm()
    End Sub

    Private Sub btnBackup_Click(sender As Object, e As EventArgs) Handles btnBackup.Click
        ' Clicking the menu item runs the same handler as the menu.
        AppContext.mnuArchives.PerformClick()
    End Sub

    Private Sub btnImport_Click(sender As Object, e As EventArgs) Handles btnImport.Click
        AppContext.mnuImport.PerformClick()
    End Sub

    Private Sub btnConfig_Click(sender As Object, e As EventArgs) Handles btnConfig.Click
        AppContext.mnuConfigure.PerformClick()
    End Sub

    Private Sub btnRefresh_Click(sender As Object, e As EventArgs) Handles btnRefresh.Click
        RefreshForm(ForceRefresh:=True)
    End Sub
End Class
