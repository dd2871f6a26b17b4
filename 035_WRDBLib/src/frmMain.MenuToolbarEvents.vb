Imports System.IO
Imports WRDB.Project

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region " Menu, toolbar and timer events "

    Private Sub mnuMenus_DropDownOpening(sender As Object, e As EventArgs) Handles mnuFile.DropDownOpening, mnuEdit.DropDownOpening
        ' The items follow the current project, role and active browser each time a menu opens.
        EnableBrowserMenus()
    End Sub

    ''' <summary>Runs a main toolbar button's command (for the browsers' toolbars, whose buttons are the same).</summary>
    Friend Sub RunToolbarItem(ByVal Item As ToolStripItem)
        tbMain_ItemClicked(tbMain, New ToolStripItemClickedEventArgs(Item))
    End Sub

    Private Sub mnuEditBrowser_DropDownOpening(sender As Object, e As EventArgs) Handles mnuEditBrowser.DropDownOpening
        ' The check marks mirror the active browser's own settings.
        If ActiveBrowser Is Nothing Then Return
        mnuEditGrid.Checked = ActiveBrowser.AllowEditing
        mnuEditShowAll.Checked = ActiveBrowser.ShowAllOwnerRecords
        mnuEditDropdowns.Checked = ActiveBrowser.mnuOptionsDropdowns.Checked
    End Sub

    Private Sub mnuFileUser_DropDownOpening(sender As Object, e As EventArgs) Handles mnuFileUser.DropDownOpening
        ' Messages need a shared project; setting or disabling it is the supervisor's job.
        Dim HasShared As Boolean = clsConnections.SharedProjectName <> "" AndAlso MainWRDB.EnableMessaging
        Dim IsSupervisor As Boolean = Project IsNot Nothing AndAlso (Project.IsLoggedIn OrElse Project.IsMinUserRole(clsProject.enumRoles.Admin))
        mnuUserProject.Enabled = IsSupervisor
        mnuUserDisable.Enabled = IsSupervisor AndAlso clsConnections.SharedProjectName <> ""
        mnuUserReport.Enabled = HasShared
        mnuUserMsg.Enabled = HasShared
        mnuUserCheck.Enabled = HasShared
        mnuUserClear.Enabled = HasShared
    End Sub

    Private Sub mnuEditTimeSeries_Click(sender As Object, e As EventArgs) Handles mnuEditTimeSeries.Click
        Try
            If ActiveBrowser Is Nothing OrElse Not TestConnection() Then Return
            If Not CheckDataTableStructure(ActiveTableName, Nothing) Then Return
            Dim frm As New frmTimeSeriesEditor
            frm.Show(Me)
        Catch ex As Exception
            ErrorMsg("", ex)
        End Try
    End Sub

    Private Sub mnuFileBMDUtil_Click(sender As Object, e As EventArgs) Handles mnuFileBMDUtil.Click
        Try
            Dim frm As New BMDUtil.frmBMDUtil
            frm.Show()
        Catch ex As Exception
            ErrorMsg("", ex)
        End Try
    End Sub

    ''' <summary>Scheduled imports are run by the WRDB Tasks program (its Scheduled Imports menu): this starts it.</summary>
    Private Sub mnuMgmtScheduleImports_Click(sender As Object, e As EventArgs) Handles mnuMgmtScheduleImports.Click
        Try
            If Not TestConnection() Then Return
            Process.Start(Path.Combine(My.Application.Info.DirectoryPath, "WRDBTasks.exe"))
        Catch ex As Exception
            ErrorMsg("", ex)
        End Try
    End Sub

    Private Sub CustomizeToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CustomizeToolStripMenuItem.Click
        Try
            Dim frm As New frmToolbar(tbMain)
            frm.ShowDialog(Me)
            frm.Dispose()
        Catch ex As Exception
            ErrorMsg("", ex)
        End Try
    End Sub

    ''' <summary>Lists the files of one kind in a folder (names without extension) in a toolbar combo box.</summary>
    Private Sub FillSavedCombo(cbo As ToolStripComboBox, Folder As String, Pattern As String)
        cbo.Items.Clear()
        If String.IsNullOrEmpty(Folder) OrElse Not My.Computer.FileSystem.DirectoryExists(Folder) Then Return
        For Each pth In My.Computer.FileSystem.GetFiles(Folder, FileIO.SearchOption.SearchTopLevelOnly, Pattern)
            Dim item As String = Path.GetFileNameWithoutExtension(pth)
            If item = item.ToLower() Then item = Proper(item)
            cbo.Items.Add(item)
        Next
    End Sub

    Private Sub tbSavedSQL_DropDown(sender As Object, e As EventArgs) Handles tbSavedSQL.DropDown
        If Project IsNot Nothing Then FillSavedCombo(tbSavedSQL, Project.SQLDir, "*.sql")
    End Sub

    Private Sub tbSavedSQL_SelectedIndexChanged(sender As Object, e As EventArgs) Handles tbSavedSQL.SelectedIndexChanged
        If tbSavedSQL.SelectedIndex = -1 Then Return
        Dim name As String = tbSavedSQL.Text
        tbSavedSQL.SelectedIndex = -1
        SelectSaved(name)
    End Sub

    Private Sub tbSavedRpt_DropDown(sender As Object, e As EventArgs) Handles tbSavedRpt.DropDown
        If Project IsNot Nothing Then FillSavedCombo(tbSavedRpt, Project.RptDir, "*.rpt")
    End Sub

    Private Sub tbSavedRpt_SelectedIndexChanged(sender As Object, e As EventArgs) Handles tbSavedRpt.SelectedIndexChanged
        If tbSavedRpt.SelectedIndex = -1 Then Return
        Dim name As String = tbSavedRpt.Text
        tbSavedRpt.SelectedIndex = -1
        Dim pth As String = Path.Combine(Project.RptDir, Path.ChangeExtension(name, ".rpt"))
        pth = SavedFile(pth)
        If My.Computer.FileSystem.FileExists(pth) Then OutputReport(enumReportType.SavedReport, False, name, My.Computer.FileSystem.ReadAllText(pth))
    End Sub

    Private Sub tbRBRpt_DropDown(sender As Object, e As EventArgs) Handles tbRBRpt.DropDown
        tbRBRpt.Items.Clear()
        If Project Is Nothing Then Return
        For Each Report As String In dictReports().Keys
            tbRBRpt.Items.Add(Report)
        Next
    End Sub

    Private Sub tbRBRpt_SelectedIndexChanged(sender As Object, e As EventArgs) Handles tbRBRpt.SelectedIndexChanged
        If tbRBRpt.SelectedIndex = -1 Then Return
        Dim name As String = tbRBRpt.Text
        tbRBRpt.SelectedIndex = -1
        Try
            RunRBReport(dictReports()(name))
        Catch ex As Exception
            ErrorMsg("", ex)
        End Try
    End Sub

    ''' <summary>Checks the shared project for messages to this user every MessageTimerMinutes.</summary>
    Private Sub tmrMessages_Tick(sender As Object, e As EventArgs) Handles tmrMessages.Tick
        tmrMessages.Interval = MessageTimerMinutes * 60 * 1000
        If Not MainWRDB.EnableMessaging OrElse Project Is Nothing OrElse clsConnections.SharedProjectName = "" Then Return
        ' The timer is held while the messages are shown, so a slow reply does not stack them up.
        tmrMessages.Stop()
        Try
            FileUserCheck()
        Catch ex As Exception
            ErrorMsg("", ex)
        Finally
            tmrMessages.Start()
        End Try
    End Sub

    Private Sub StatusTimer_Tick(sender As Object, e As EventArgs) Handles StatusTimer.Tick
        ' The status written by WriteStatus is cleared once its time is up, unless other text replaced it.
        StatusTimer.Stop()
        If StatusBarPanelText.Text = LastStatus Then StatusBarPanelText.Text = ""
        LastStatus = ""
    End Sub

#End Region

#Region " Progress and status "

    ''' <summary>
    ''' Shows a job's progress in the status bar. A MaxValue of -1 (or less than 1) shows the text with a
    ''' moving bar; Value reaching MaxValue ends the display. CanCancel shows the Cancel link. Returns
    ''' False once the user has asked to cancel.
    ''' </summary>
    Friend Function WriteProgress(ByVal Value As Long, ByVal MaxValue As Long, ByVal StatusText As String, Optional ByVal ProgressBarStyle As ProgressBarStyle = ProgressBarStyle.Blocks, Optional ByVal CanCancel As Boolean = False) As Boolean
        ' Background loads (support tables, browsers) report from their worker thread; the status bar is set on this window's thread.
        If InvokeRequired Then Return CBool(Invoke(New Func(Of Boolean)(Function() WriteProgress(Value, MaxValue, StatusText, ProgressBarStyle, CanCancel))))
        If MaxValue > 0 AndAlso Value >= MaxValue Then
            Application.UseWaitCursor = False
            ProgressBar.Visible = False
            lnkCancel.Visible = False
            StatusBarPanelText.Text = StatusText
        Else
            Application.UseWaitCursor = True
            If Not IsMWForm Then
                ProgressBar.Visible = True
                If MaxValue < 1 Then
                    ProgressBar.Style = ProgressBarStyle.Marquee
                Else
                    ProgressBar.Style = ProgressBarStyle
                    ProgressBar.Maximum = CInt(Math.Min(MaxValue, Integer.MaxValue))
                    ProgressBar.Value = CInt(Math.Max(0, Math.Min(Value, MaxValue)))
                End If
            End If
            lnkCancel.Visible = CanCancel
            StatusBarPanelText.Text = If(StatusText = "", "", StatusText.Replace("...", "") & "...")
        End If
        StatusBar.Refresh()
        Application.DoEvents()
        Return Not ProgressCancel
    End Function

    ''' <summary>
    ''' Writes a message in the status bar; with Minutes above zero it is cleared after that time.
    ''' </summary>
    Friend Sub WriteStatus(ByVal StatusText As String, Optional ByVal Minutes As Integer = 0)
        LastStatus = StatusText
        StatusBarPanelText.Text = StatusText
        StatusBar.Refresh()
        If Minutes > 0 Then
            If StatusTimer Is Nothing Then StatusTimer = New Timer
            StatusTimer.Stop()
            StatusTimer.Interval = Minutes * 60 * 1000
            StatusTimer.Start()
        End If
        Application.DoEvents()
    End Sub

#End Region

#Region " What's This help "

    ''' <summary>
    ''' Help | What's This: the cursor turns to the help cursor and the next click shows the help text of
    ''' the menu or toolbar item, or control, clicked (its tooltip or help string) in a popup.
    ''' </summary>
    Friend Sub WhatsThisMode(ByVal frm As Form)
        frm.Cursor = Cursors.Help
        Application.AddMessageFilter(New WhatsThisFilter(Me, frm))
    End Sub

    Private Class WhatsThisFilter
        Implements IMessageFilter
        Private Const WM_LBUTTONDOWN As Integer = &H201
        Private ReadOnly Main As frmMain
        Private ReadOnly Target As Form

        Public Sub New(ByVal Main As frmMain, ByVal Target As Form)
            Me.Main = Main
            Me.Target = Target
        End Sub

        Public Function PreFilterMessage(ByRef m As Message) As Boolean Implements IMessageFilter.PreFilterMessage
            If m.Msg <> WM_LBUTTONDOWN Then Return False
            Application.RemoveMessageFilter(Me)
            Target.Cursor = Cursors.Default
            Dim Text As String = ""
            Dim ctl As Control = Control.FromChildHandle(m.HWnd)
            Do While ctl IsNot Nothing AndAlso Text = ""
                If TypeOf ctl Is ToolStrip Then
                    Dim item As ToolStripItem = CType(ctl, ToolStrip).GetItemAt(ctl.PointToClient(Cursor.Position))
                    If item IsNot Nothing Then Text = item.ToolTipText
                End If
                If Text = "" Then Text = Main.HelpProvider.GetHelpString(ctl)
                ctl = ctl.Parent
            Loop
            If String.IsNullOrEmpty(Text) Then Return False
            Help.ShowPopup(Target, Text, Cursor.Position)
            Return True
        End Function
    End Class

#End Region

End Class
