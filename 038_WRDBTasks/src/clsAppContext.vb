Imports System.IO
Imports ICSharpCode.SharpZipLib.Zip
Imports WRDB.Project

''' <summary>
''' The program's context: the tray icon and its menu, the settings it starts with (log file,
''' e-mail) and the task timer that runs the scheduled archives and imports. Started with the
''' "Archive" argument (as WRDB's scheduled archive option does), it opens the archive settings.
''' </summary>
Public Class clsAppContext
    Inherits ApplicationContext

    ''' <summary>What starts an import: the task timer (connections that are due), Run All Now or Run Selected Now.</summary>
    Public Enum enumRunOption
        Timer
        All
        Selected
    End Enum

    Private WithEvents TrayMenu As New ContextMenuStrip
    Friend WithEvents mnuShowDashboard As New ToolStripMenuItem("Show Dashboard")
    Friend WithEvents mnuArchives As New ToolStripMenuItem("Scheduled Archives...")
    Friend WithEvents mnuImport As New ToolStripMenuItem("Scheduled Imports...")
    Friend WithEvents mnuConfigure As New ToolStripMenuItem("Configure...")
    Friend WithEvents mnuViewLog As New ToolStripMenuItem("View Log")
    Friend WithEvents mnuAutoStart As New ToolStripMenuItem("Start Automatically")
    Friend WithEvents mnuExit As New ToolStripMenuItem("Exit")

    Public Sub New()
        LogFile = Path.Combine(clsApplicationSettings.AppDataPath, "WRDBTasks.log")

        With Mail
            .EnableEMails = CBool(GetKey(enumTaskKey.EMailActivated, False))
            .URL = GetKey(enumTaskKey.EMailURL, "smtp.ionos.com")
            .Port = CInt(Val(GetKey(enumTaskKey.EMailPort, 587)))
            .UserName = GetKey(enumTaskKey.EMailUsername, "")
            .Password = GetKey(enumTaskKey.EMailPassword, "")
            .ToList = GetKey(enumTaskKey.EMailToList, "")
            .FromEMail = .UserName
            .FromAddress = .UserName
            .FromName = "WRDB Tasks Error Reporting"
        End With

        TrayMenu.Items.AddRange({mnuShowDashboard, mnuArchives, mnuImport, mnuConfigure, mnuViewLog, New ToolStripSeparator, mnuAutoStart, mnuExit})
        mnuAutoStart.Checked = CBool(GetKey(enumTaskKey.RunWRDBTasks, False))
        Tray = New NotifyIcon With {.Icon = SystemIcons.Application, .ContextMenuStrip = TrayMenu, .Visible = True}
        SetTrayText("WRDB Tasks")
        AppendLog("WRDB Tasks started.")

        ' The timer's ticks come on the menu's (user interface) thread, since the tasks show forms.
        TrayMenu.CreateControl()
        Dim h As IntPtr = TrayMenu.Handle
        TaskTimer.SynchronizingObject = TrayMenu
        TaskTimer.Interval = 60000
        TaskTimer.Start()

        AddHandler Application.Idle, AddressOf FirstIdle
    End Sub

    ''' <summary>Once the message loop runs: the dashboard as it was left, and the archive settings if asked for.</summary>
    Private Sub FirstIdle(sender As Object, e As EventArgs)
        RemoveHandler Application.Idle, AddressOf FirstIdle
        If CBool(GetKey(enumTaskKey.DashboardVisible, False)) Then mnuShowDashboard.PerformClick()
        If Environment.GetCommandLineArgs.Skip(1).Any(Function(a) a.Equals("Archive", StringComparison.OrdinalIgnoreCase)) Then mnuArchives.PerformClick()
    End Sub

    Friend ReadOnly Property AutoBackupActivated As Boolean
        Get
            Return CBool(GetKey(enumTaskKey.BackupActivated, False))
        End Get
    End Property

    Friend ReadOnly Property AutoImportActivated As Boolean
        Get
            Return CBool(GetKey(enumTaskKey.ImportActivated, False))
        End Get
    End Property

#Region "Menu"

    Private Sub mnuShowDashboard_Click(sender As Object, e As EventArgs) Handles mnuShowDashboard.Click
        If DashboardForm Is Nothing Then
            Dim frm As New frmDashboard
            frm.Show()
            mnuShowDashboard.Checked = True
        Else
            DashboardForm.Close()
        End If
        SetKey(enumTaskKey.DashboardVisible, mnuShowDashboard.Checked)
    End Sub

    Private Sub mnuArchives_Click(sender As Object, e As EventArgs) Handles mnuArchives.Click
        If BackupForm IsNot Nothing Then BackupForm.Activate() : Exit Sub
        Using frm As New frmArchiveScheduled
            If frm.ShowDialog() = DialogResult.Yes Then RunBackup(True)
        End Using
    End Sub

    Private Sub mnuImport_Click(sender As Object, e As EventArgs) Handles mnuImport.Click
        If ImportForm IsNot Nothing Then ImportForm.Activate() : Exit Sub
        Using frm As New frmImportScheduled
            Select Case frm.ShowDialog()
                Case DialogResult.Yes : RunImport(enumRunOption.All, Nothing)
                Case DialogResult.Retry : RunImport(enumRunOption.Selected, GetKey(enumTaskKey.LastConnection, ""))
            End Select
        End Using
    End Sub

    Private Sub mnuConfigure_Click(sender As Object, e As EventArgs) Handles mnuConfigure.Click
        Using frm As New frmConfig
            frm.ShowDialog()
        End Using
    End Sub

    ''' <summary>Shows the log on the dashboard's Log File tab.</summary>
    Private Sub mnuViewLog_Click(sender As Object, e As EventArgs) Handles mnuViewLog.Click
        If DashboardForm Is Nothing Then mnuShowDashboard.PerformClick()
        DashboardForm.TabControl1.SelectedIndex = 1
        DashboardForm.RefreshForm(ForceRefresh:=True)
        DashboardForm.Activate()
    End Sub

    ''' <summary>Starts the program with the user's session, through a shortcut in the Startup folder (where the system has one).</summary>
    Private Sub mnuAutoStart_Click(sender As Object, e As EventArgs) Handles mnuAutoStart.Click
        mnuAutoStart.Checked = Not mnuAutoStart.Checked
        SetKey(enumTaskKey.RunWRDBTasks, mnuAutoStart.Checked)
        If Environment.GetFolderPath(Environment.SpecialFolder.Startup) = "" Then Exit Sub
        If mnuAutoStart.Checked Then
            CreateShortcut("WRDB Tasks", Application.ExecutablePath, Environment.SpecialFolder.Startup)
        Else
            DeleteShortCut("WRDB Tasks", Environment.SpecialFolder.Startup)
        End If
    End Sub

    Private Sub mnuExit_Click(sender As Object, e As EventArgs) Handles mnuExit.Click
        TaskTimer.Stop()
        AppendLog("WRDB Tasks stopped.")
        Tray.Visible = False
        Tray.Dispose()
        ExitThread()
    End Sub

#End Region

#Region "Tasks"

    ''' <summary>
    ''' Archives every listed project to the archive folder, when the daily archive time has come
    ''' since the last archive (or since the program started), or at once with RunNow.
    ''' </summary>
    Friend Sub RunBackup(RunNow As Boolean)
        If Not RunNow AndAlso Now < clsImport.NextRunTime(If(LastBackup = Date.MinValue, StartTime, LastBackup), GetKey(enumTaskKey.BackupTime, "03:00")) Then Exit Sub
        LastBackup = Now
        BackupSuccess = True
        Dim Folder As String = GetKey(enumTaskKey.Folder, Path.Combine(clsApplicationSettings.AppDataPath, "Archives"))
        Directory.CreateDirectory(Folder)
        clsConnections.ResetProjectList()
        For Each ProjectName As String In clsConnections.GetProjectList.Keys
            Try
                SetTrayText("Archiving project {0}...", ProjectName)
                AppendLog("Archived project {0} to {1}.", ProjectName, ArchiveProject(New clsProject(ProjectName, False), Folder))
            Catch ex As Exception
                BackupSuccess = False
                AppendError("Unable to archive project {0}: {1}", ProjectName, ex.Message)
            End Try
        Next
        SetTrayText(If(BackupSuccess, "WRDB Tasks", "WRDB error occurred; check settings and log file"))
    End Sub

    ''' <summary>
    ''' Exports each table of the project to a text file and zips them into "Name Backup-yyyyMMdd
    ''' HHmm.zip" in Folder; returns the zip file's name.
    ''' </summary>
    Friend Shared Function ArchiveProject(Project As clsProject, Folder As String) As String
        Dim TempDir As String = Path.Combine(clsProject.TempPath, "zip")
        If Directory.Exists(TempDir) Then Directory.Delete(TempDir, True)
        Directory.CreateDirectory(TempDir)
        For Each TableName As String In Project.GetTableListAll
            If Not Project.ExportTable(TableName, Path.Combine(TempDir, TableName & ".txt"), "", False) Then
                Throw New ApplicationException("Unable to export table " & TableName)
            End If
        Next
        Dim ZipFile As String = Path.Combine(Folder, String.Format("{0} Backup-{1:yyyyMMdd HHmm}.zip", Project.Name, Now))
        Call New FastZip().CreateZip(ZipFile, TempDir, False, "", "")
        Directory.Delete(TempDir, True)
        Return ZipFile
    End Function

    ''' <summary>
    ''' Runs the stored import connections: under the timer those activated and due, else all of
    ''' them or the one named.
    ''' </summary>
    Friend Sub RunImport(RunOption As enumRunOption, ConnectionName As String)
        Dim NumConnections As Integer = CInt(Val(GetKey(enumTaskKey.NumConnections, "0")))
        For i As Integer = 0 To NumConnections - 1
            Dim Section As String = "Connection_" & i
            Dim imp As clsImport = clsImport.GetImport(Section, Nothing)
            If imp Is Nothing Then Continue For
            imp.Load(Section)
            Select Case RunOption
                Case enumRunOption.Timer
                    If Not imp.Activated OrElse Now < imp.NextImportTime() Then Continue For
                Case enumRunOption.Selected
                    If imp.ConnectionName <> ConnectionName Then Continue For
            End Select

            ImportProgressForm = New frmProgress
            If Not imp.HideProgress Then ImportProgressForm.Show()
            Try
                SetTrayText("Connection: {0}; importing...", imp.ConnectionName)
                AppendLog("Starting import {0} to {1}/{2}.", imp.ConnectionName, imp.WRDBProjectName, imp.WRDBTable)
                imp.Import()
                LastImport = Now
                ImportSuccess = Not imp.ErrorsOccurred
                imp.LastImportRun = Now
                SetKey(Section, enumTaskKey.LastImportDates, imp.LastImportRun.ToString("s"))
            Finally
                ImportProgressForm.Close()
                ImportProgressForm = Nothing
            End Try
        Next
        SetTrayText(If(ImportSuccess, "WRDB Tasks", "WRDB error occurred; check settings and log file"))
    End Sub

#End Region

End Class
