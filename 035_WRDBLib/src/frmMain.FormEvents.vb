' Builds and runs the main window's life cycle: the load, show, close, resize and paint handlers,
' plus helpers that register menu click handlers and update the most-recently-used project and
' table lists. Load prepares the window, finds the MDI client area and fills the recent-project
' menu, keeping only projects still listed in the workspace. Shown then checks the workspace file,
' reopens the last project if its data provider is available, and runs FirstTimeCheck once, which
' shows the startup dialogs and asks for user initials. Closing closes the other open forms and
' saves settings. Painting draws the project's chosen gradient and graphic on the MDI background,
' and painting is skipped while the border is being dragged.
Imports VB = Microsoft.VisualBasic
Imports System.Collections.Generic
Imports System.ComponentModel.Composition
Imports System.Drawing
Imports System.IO
Imports System.Threading
Imports System.Windows.Forms
Imports WRDB.Lib.modWRDB
Imports WRDB.DBProviders
Imports WRDB.Project
Imports WRDB.Project.clsConnections
Imports WRDB.Project.clsProject

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region " Form Events, Initialization, Termination, Resizing "

    ''' <summary>
    ''' Runs the one-time setup for this window; the whole body is skipped in the designer, and any
    ''' exception is reported through ErrorMsg instead of stopping the load.
    ''' </summary>
    Private Sub frmMain_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            If Not Me.DesignMode Then
                ' The logger is created before anything else, so the later steps can log.
                Logger = New clsLogger(MyDataPath, "")
                ' Enable Windows styles for controls (required to put check marks on images in popup menus)
                Application.EnableVisualStyles()
                ' Add the unhandled exception handler to the current thread
                AddHandler Application.ThreadException, AddressOf ExceptionHandler

                ' Restore dimensions and location of new form
                GetWindowPos("WRDB6", Me)

                ' Double-buffers all controls on this form
                Me.SetStyle(ControlStyles.OptimizedDoubleBuffer Or _
                            ControlStyles.UserPaint Or _
                            ControlStyles.ResizeRedraw Or _
                            ControlStyles.AllPaintingInWmPaint, True)

                ' Reference the MDI children window
                For Each ctl As Control In Controls
                    ' Holds the MDI client control so that its Paint and Resize events reach the
                    ' handlers below, which draw the project background.
                    If TypeOf ctl Is MdiClient Then frmMdiBackground = CType(ctl, MdiClient)
                Next ctl

                ' Load toolbar settings once per application session
                If Not IsMWForm Then frmToolbar.GetToolbarSettings(tbMain)
                ' Add handlers for menu & tb clicks
                For Each item As ToolStripItem In mnuMain.Items
                    ' Recurses through every submenu, so each nested menu item also reaches the
                    ' shared mnu_Click handler.
                    AddMenuHandler(CType(item, ToolStripMenuItem))
                Next item

                ' Recent projects are kept under this registry key; clicks are routed to
                ' mnuRecentProj_Clicked.
                mruMenuProj = New clsMruStripMenu(mnuFileRecentProjects, AddressOf mnuRecentProj_Clicked, "Software\VB and VBA Program Settings\WRDB6\Projects", 9)
                ' The recent-project list is built only when the workspace path already checks
                ' out; otherwise Shown asks for a workspace later.
                If clsApplicationSettings.IsAppDataPathValid Then
                    ' Open Workspace for WRDB.INI file
                    Dim projects As New Dictionary(Of String, String)
                    Try
                        ' A FileNotFoundException here means the stored path to the workspace file
                        ' could not be reached, and the user is asked to browse for a new one.
                        projects = GetProjectList()
                    Catch ex As System.IO.FileNotFoundException
                        Dim appDataPath As String = GetSetting("WRDB6", "General", "AppDataPath", "")
                        ' Backslashes in the path are doubled to match the \n escape markers that
                        ' the message text relies on.
                        WarningMsgFmt("The path to the WRDB6.ini workspace configuration file specified for this computer ({0}) could not be accessed, possibly because the path references a network share which is not currently available or because the workspace configuration file has been moved. This path is stored in the registry and is normally set using the WRDB application by clicking the Config button on the Open Project form. To troubleshoot this issue, try to manually connect to this path using Windows Explorer, and notify your network administrator if you are unable to do so. If you need to reset the path to the WRDB6.ini file, contact the WRDB Project Supervisor.\n\nYou will now be prompted to browse to a different directory to select the WRDB6.ini file; if you click 'Cancel', WRDB will close and you can troubleshoot your network connection without reconfiguring WRDB.", appDataPath.Replace("\", "\\"))
                        ' The browse dialog opens in a WRDB folder under My Documents, and the
                        ' folder is created first if it does not exist.
                        appDataPath = Path.Combine(My.Computer.FileSystem.SpecialDirectories.MyDocuments, "WRDB")
                        If Not My.Computer.FileSystem.DirectoryExists(appDataPath) Then My.Computer.FileSystem.CreateDirectory(appDataPath)
                        Dim browseDialog As New OpenFileDialog
                        browseDialog.AutoUpgradeEnabled = True
                        ' CheckFileExists is False, so a folder with no WRDB6.ini can be picked
                        ' and a new file created there.
                        browseDialog.CheckFileExists = False
                        browseDialog.CheckPathExists = True
                        browseDialog.FileName = "WRDB6.ini"
                        browseDialog.Filter = "WRDB 6 workspace configuration file|WRDB6.ini"
                        browseDialog.InitialDirectory = appDataPath
                        browseDialog.Multiselect = False
                        browseDialog.Title = "Browse to select WRDB workspace configuration file:"
                        ' Cancelling the dialog, or declining to create a new file, ends Load
                        ' early, so the recent-project list is left unfiltered.
                        If browseDialog.ShowDialog(Me) = DialogResult.OK Then
                            ' If no INI file found, warn user that a new INI file will be created if they proceed
                            If Not My.Computer.FileSystem.FileExists(browseDialog.FileName) AndAlso _
                                    WarningMsg("A WRDB workspace configuration file was not found in the folder you selected. Do you want to create a new empty file?", "", Nothing, False, "WRDB Warning") = DialogResult.Cancel Then Exit Sub
                            ' The workspace becomes the folder of the chosen file, and clsWRDB is
                            ' re-created before the project list is read again from it.
                            clsApplicationSettings.AppDataPath = Path.GetDirectoryName(browseDialog.FileName)
                            MainWRDB = New clsWRDB
                            projects = GetProjectList()
                        Else
                            Exit Sub
                        End If
                        browseDialog.Dispose()
                        browseDialog = Nothing
                    End Try

                    mruMenuProj.LoadFromRegistry()
                    ' Walks the list backward so that removing an entry does not shift the entries
                    ' still to be checked; entries whose project is no longer in the workspace are
                    ' dropped, and the cleaned list is saved back.
                    For ndx As Integer = mruMenuProj.NumEntries - 1 To 0 Step -1
                        If Not projects.ContainsKey(mruMenuProj.GetFileAt(ndx)) Then mruMenuProj.RemoveFile(ndx)
                    Next
                    mruMenuProj.SaveToRegistry()
                End If

                ' Recent tables are kept for each project, under a registry key named after that
                ' project, so they load only when a project with a name is open.
                mruMenuTable = New clsMruStripMenu(mnuFileRecentTables, AddressOf mnuRecentTable_Clicked, 8)
                mruMenuTable.MaxEntries = 9
                If Project IsNot Nothing AndAlso Not String.IsNullOrEmpty(Project.Name) Then mruMenuTable.LoadFromRegistry("Software\VB and VBA Program Settings\WRDB6\Projects\" & Project.Name)
                ' Sends project progress events to this form's progress display.
                If Project IsNot Nothing Then AddHandler Project.Progress, AddressOf Project_Progress

                ' Show menu item for GIS viewer
                mnuGIS.Visible = IsMWForm

                ' Check for messages.
                If SharedProjectName <> "" Then
                    ' Message polling starts only when a shared project is configured.
                    With tmrMessages
                        .Interval = 60000 ' Every minute
                        .Start()
                    End With
                End If

            End If
        Catch ex As Exception
            ' Any failure in Load is shown to the user; the form still opens.
            ErrorMsg("", ex)
        End Try
    End Sub

    ''' <summary>
    ''' Runs after the window first appears, so prompts and the startup sequence show on top of a
    ''' visible main window.
    ''' </summary>
    Private Sub frmMain_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        If Not IsMWForm Then frmToolbar.GetToolbarSettings(tbMain)
        ' Lets pending paint messages run so the window is drawn before any modal dialog opens.
        Application.DoEvents()
        If Not Me.DesignMode Then
            'Verify a valid Workspace has been previously chosen
            If Not IsAppDataPathValid() Then
                ' If the user cancels the workspace browse dialog, the application closes instead
                ' of running without a workspace.
                Me.Close()
                Return
            End If
            'Try to open previously used Project
            Dim projName As String = clsApplicationSettings.GetKey(modSettings.enumKey.LastProject, "")
            ' The last project is reopened only if it still appears in the workspace project list.
            If projName <> "" Then
                If clsConnections.GetProjectList().ContainsKey(projName) Then
                    Project = Nothing
                    ' If the project's data provider is not available, Shown returns here with no
                    ' project, skipping menu setup and FirstTimeCheck.
                    If Not MainWRDB.DataProviderAvailable(projName) Then
                        Return
                    Else
                        Try
                            Project = New clsProject(projName, False)
                            SetTitlebarText()
                        Catch ex As DbSqlException
                            WarningMsg(String.Format("Unable to access last project: {0}; please select a different project.", projName), "", ex, False, "WRDB Warning")
                            EnableBrowserMenus()
                            FileOpenProject()
                            Return
                        Catch ex As Exception
                            ErrorMsg("", ex)
                        End Try
                    End If
                End If
            End If
            ' With no project open, the status bar shows the current project name setting instead.
            If Project Is Nothing Then StatusBarPanelText.Text = CurrentProjectName
            'Check for any projects missing a password
            If clsConnections.ProjectsMissingPassword.Count > 0 Then WarningMsg(String.Format("The WRDB6.ini workspace configuration file indicates that all Projects are required to have non-blank passwords. The following projects were found to violate that requirement:\n\n{0}\n\nPlease open each of these Projects and configure the Preferences to include a password.\n\nThis warning message will continue to appear each time you start WRDB until the issue is corrected.", String.Join(", ", clsConnections.ProjectsMissingPassword)), "", Nothing, False, "WRDB Warning")
            ' If this WRDB instance hosts a mapping window, do nothing else.
            If IsMWForm Then Return
            'Startup if not already doing so
            Static IsStarting As Boolean = False
            ' IsStarting is a Static local, so it keeps its value between calls and FirstTimeCheck
            ' runs at most once for this form instance.
            If Not IsStarting Then
                IsStarting = True
                Me.BringToFront()
                FirstTimeCheck()
            End If
        End If
        ' Menus are enabled or disabled here to match whichever project and browser state Shown
        ' ended with.
        EnableBrowserMenus()

        ' Check current user for message
        If MainWRDB.EnableMessaging AndAlso Project IsNot Nothing AndAlso SharedProjectName <> "" Then
            ' Show warning if selected project exists but shared project seems to be invalid
            If Project.GetSharedProject Is Nothing Then
                ' Messaging needs a readable shared project; if it cannot be resolved, the user is
                ' warned instead of having messages checked.
                WarningMsg("Messaging has been enabled however the Shared Project identified in the current Workspace is invalid. Either disable messaging using Application Preferences or correct the selection of the Shared Project using File | User Management | Configure | Set Shared Project or | Disable Shared Project.", "", Nothing, False, "WRDB Warning")
            Else
                FileUserCheck()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Returns True once the stored workspace path is valid, looping until it is; returns False
    ''' only if the user cancels the browse dialog, which Shown treats as a request to close.
    ''' </summary>
    Friend Function IsAppDataPathValid() As Boolean
        ' Ensure that AppDataPath setting is not empty and is a valid existing file (permits registry setting to be manually cleared to force Workspace dialog)
        Do Until clsApplicationSettings.IsAppDataPathValid
            Dim appDataPath As String = GetSetting("WRDB6", "General", "AppDataPath", "")
            ' Same escaping as in Load: path backslashes are doubled to match the \n markers in
            ' the message.
            WarningMsgFmt("The path to the WRDB6.ini workspace configuration file specified for this computer ({0}) could not be accessed, possibly because the path references a network share which is not currently available or because the workspace configuration file has been moved. This path is stored in the registry and is normally set using the WRDB application by selecting File | Select Project Workspace (or by clicking the Workspace button on the Open Project form). To troubleshoot this issue, try to manually connect to this path using Windows Explorer, and notify your network administrator if you are unable to do so. If you need to reset the path to the WRDB6.ini file, contact the WRDB Project Supervisor.\n\nYou will now be prompted to browse to a different directory to select the WRDB6.ini file; if you click 'Cancel' on that Open File dialog, WRDB will close and you can troubleshoot your network connection without reconfiguring WRDB.", appDataPath.Replace("\", "\\"))
            appDataPath = Path.Combine(My.Computer.FileSystem.SpecialDirectories.MyDocuments, "WRDB")
            If Not My.Computer.FileSystem.DirectoryExists(appDataPath) Then My.Computer.FileSystem.CreateDirectory(appDataPath)
            Dim browseDialog As New OpenFileDialog
            browseDialog.AutoUpgradeEnabled = True
            browseDialog.CheckFileExists = False
            browseDialog.CheckPathExists = True
            browseDialog.FileName = "WRDB6.ini"
            browseDialog.Filter = "WRDB 6 workspace configuration file|WRDB6.ini"
            browseDialog.InitialDirectory = appDataPath
            browseDialog.Multiselect = False
            browseDialog.Title = "Browse to select WRDB workspace configuration file:"
            If browseDialog.ShowDialog(Me) = DialogResult.OK Then
                ' If no INI file found, warn user that a new INI file will be created if they proceed
                If Not My.Computer.FileSystem.FileExists(browseDialog.FileName) AndAlso _
                        WarningMsg("A WRDB workspace configuration file was not found in the folder you selected. Do you want to create a new empty file?", "", Nothing, False, "WRDB Warning") = DialogResult.Cancel Then browseDialog.Dispose() : Continue Do
                ' Saves the folder of the chosen file as the workspace, then re-creates clsWRDB;
                ' the loop condition checks the new path again.
                clsApplicationSettings.AppDataPath = Path.GetDirectoryName(browseDialog.FileName)
                MainWRDB = New clsWRDB
            Else
                ' Cancel disposes the dialog and reports failure to the caller.
                browseDialog.Dispose()
                Return False
            End If
            browseDialog.Dispose()
            browseDialog = Nothing
        Loop
        ' Reached only when the workspace path check passes, including when it was already valid
        ' on entry.
        Return True
    End Function

    ''' <summary>
    ''' Runs the startup sequence: install, registration and update checks, then the Getting
    ''' Started, Startup and initials prompts, taking one branch for mapping-window or view
    ''' instances and another for the main window.
    ''' </summary>
    Friend Sub FirstTimeCheck()
        Try
            ' A mapping-window instance hides itself before showing any startup dialogs.
            If IsMWForm Then Me.Visible = False
            Application.DoEvents()

            ' Make sure menus are enabled before any of the startup dialog boxes appear
            EnableBrowserMenus()

            ' Check to see if this is a new(update) installation
            CheckNewInstall()

            ' Make sure program is registered before any startup dialogs show
            CheckRegistered()

            ' Check for WRDB updates before starting any splash screens or other forms
            If MainWRDB.CheckUpdates Then If MainWRDB.UpdatesInstalled(False) Then Exit Sub

            ' Check the current form type: main, mapping window, view
            If IsMWForm Or IsViewForm Then
                ' Front Page is launched.
                If MainWRDB.ShowGettingStarted Then
                    ' Shown only while the Getting Started option is on; if the user turns it off
                    ' in the dialog, a notice explains how to turn it back on.
                    Dim fakeMain As New frmGettingStarted()
                    fakeMain.ShowDialog(Me)
                    If Not MainWRDB.ShowGettingStarted Then frmInfoMsg.ShowInfoMsg("WRDB Getting Started Dialog", "You have just disabled display of the WRDB Getting Started form. To start showing it again, use File | Project Preferences.")
                End If
                ' Remove splash pages
                If mruMenuTable.MenuItems.Count > 0 Then
                    MainWRDB.CloseSplashScreen()
                ElseIf Project Is Nothing Then
                    MainWRDB.CloseSplashScreen()
                    FileOpenProject()
                End If
            Else
                ' Retrieve location and size settings from the registry
                GetWindowPos("WRDB6", Me)
                ' Startup stops here if no main form reference is set.
                If MainForm Is Nothing Then Exit Sub
                ' Verifies that the WRDBTasks.exe support program is running. 
                If CBool(GetSetting("WRDBTasks", "Settings", "RunWRDBTasks", "False")) AndAlso _
                  Process.GetProcessesByName("WRDBTasks").Length = 0 Then
                    ' Shown only when WRDB Tasks is set to run and no process by that name is
                    ' found; the program is then started from the application's own folder.
                    frmInfoMsg.ShowInfoMsg("WRDB Tasks Not Running", "You normally run the WRDB Tasks program in the background to automatically backup and import data, but it was not found to be running at this time. It could have been disabled due to a reinstallation of WRDB. WRDB Tasks will now be automatically restarted for you.\n\nTo disable this feature, click on the WRDB Tasks icon in the notification area and uncheck Start Automatically from the popup menu.")
                    Process.Start(Path.Combine(My.Application.Info.DirectoryPath, "WRDBTasks.exe"))
                End If
                ' Front Page is launched.
                If MainWRDB.ShowGettingStarted Then
                    Dim fakeMain As New frmGettingStarted()
                    fakeMain.ShowDialog(Me)
                    If Not MainWRDB.ShowGettingStarted Then frmInfoMsg.ShowInfoMsg("WRDB Getting Started Dialog", "You have just disabled display of the WRDB Getting Started form. To start showing it again, use File | Project Preferences.")
                End If
                ' Show Startup page if enabled and recent projects exist.
                If MainWRDB.ShowStartup And mruMenuProj.GetFiles.Length > 0 Then
                    ' A password-protected project in which the user has no role skips the startup
                    ' form and offers to send an access request instead.
                    If Project IsNot Nothing AndAlso Project.UserRole = enumRoles.NoRole AndAlso Project.Password <> "" Then
                        If WarningMsg("You have not been assigned a user role that allows you to use this Project. Do you want to send a message to the Project Supervisor requesting access?", "", Nothing, False, "WRDB Warning") = DialogResult.OK Then MainForm.RequestRole()
                        AddHandler Project.Progress, AddressOf Project_Progress
                    Else
                        'Show the startup form
                        Dim currentProject As clsProject = Project
                        ' The project open before the dialog is remembered, so SetProject runs
                        ' only if the startup form switched to a different project or opened one
                        ' when there was none.
                        Dim startupForm As New frmStartup
                        startupForm.ShowDialog(Me)
                        If Not Project Is Nothing AndAlso (currentProject Is Nothing OrElse Project.Name <> currentProject.Name) Then
                            SetProject(Project.Name, True, False)
                            AddHandler Project.Progress, AddressOf Project_Progress
                        End If
                        ' The dialog's checkbox is saved as the setting for future launches.
                        MainWRDB.ShowStartup = startupForm.chkShowStartup.Checked
                        If Not MainWRDB.ShowStartup Then frmInfoMsg.ShowInfoMsg("WRDB Startup Dialog", "You have just disabled display of the WRDB startup dialog. To start showing it again, use File | Project Preferences.")
                        startupForm.Dispose() : startupForm = Nothing
                    End If
                Else
                    ' Remove splash pages
                    MainWRDB.CloseSplashScreen()
                    ' Without the startup form, an already open project is still put through
                    ' SetProject so that its user and role checks run.
                    If Project IsNot Nothing Then
                        ' Check the current project, user, roles, etc.
                        SetProject(Project.Name, True, False)
                        AddHandler Project.Progress, AddressOf Project_Progress
                    End If
                End If
                ' Check username
                If clsApplicationSettings.UserName = "" Or Not clsApplicationSettings.LoginName = Environment.UserName Then
                    'User name is required to identify users in the WRDB database. 
                    Dim sInput As String = ""
                    ' The loop repeats on blank input, including Cancel, which returns an empty
                    ' string, so initials cannot be skipped.
                    Do
                        sInput = InputBox("WRDB tracks your data flow by tagging each record you create, import, or calculate with your initials. In a multi-user environment, your initials must be distinct from everyone else's in your workgroup so that your data can be identified properly. WRDB stores this information on your computer; it can be reconfigured at any time using File | Preferences | Application Options." & vbCrLf & vbCrLf & "It appears that this is either the first time that WRDB has been run on this computer OR another user has used this computer to access WRDB since your last use. Please enter up to three initials that will hereafter be used to identify you (the default is the first three characters of your computer login):", "WRDB User Name Required", Microsoft.VisualBasic.Left(Environment.UserName, 3))
                        ' Input is trimmed, upper-cased and cut to three characters; for example "
                        ' abcd " becomes "ABC".
                        sInput = Microsoft.VisualBasic.Left(sInput.Trim.ToUpper, 3)
                        'This loop runs until a name is properly entered. This makes initials a required field. 
                    Loop While sInput = ""
                    clsApplicationSettings.UserName = sInput
                    ' Open forms are refreshed so they show the new initials.
                    RefreshAllForms()
                End If
            End If
            'Move focus to this form.
            Me.Focus()
        Catch ex As Exception
            ErrorMsg("", ex)
        End Try
    End Sub

    ''' <summary>
    ''' Shuts the application down: closes the other forms, saves the recent-project list and window
    ''' position, then closes the WRDB object, reporting progress along the way.
    ''' </summary>
    Private Sub frmMain_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        Try
            ' Close other open forms
            Try
                ' Goes from the highest index down to 1, because closing a form removes it from
                ' OpenForms; index 0, the earliest opened form still open, is skipped, and any
                ' error while closing is ignored.
                Dim ndx As Integer
                For ndx = Application.OpenForms.Count - 1 To 1 Step -1
                    Application.OpenForms.Item(ndx).Close()
                Next
            Catch ex As Exception
            End Try
            ' A marquee bar runs while temporary files are deleted and WRDB closes, and
            ' ProgressComplete ends it.
            WriteProgress("Deleting temporary files and closing WRDB", ProgressBarStyle.Marquee, False)
            MainForm = Nothing
            For Each frm As Form In WRDBForms
                frm.Close()
            Next
            ' Save window location and state settings to registry
            mruMenuProj.SaveToRegistry()
            ' Saves the window position under the same "WRDB6" key that GetWindowPos reads at
            ' load.
            SaveWindowPos("WRDB6", Me)
            MainWRDB.CloseWRDB()
            ProgressComplete()
        Catch ex As Exception
            ErrorMsg("", ex)
        End Try
    End Sub

    Private Sub frmMain_MdiChildActivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.MdiChildActivate
        ' Menus are not updated for a child window whose caption still begins with "Loading".
        If Not Me.DesignMode AndAlso ActiveMdiChild IsNot Nothing AndAlso Not ActiveMdiChild.Text.StartsWith("Loading") Then EnableBrowserMenus()
    End Sub

    ''' <summary>
    ''' Sets IsResizing so the background paint handler skips painting during border drags.
    ''' </summary>
    Private Sub frmMain_ResizeBegin(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.ResizeBegin
        ' start of resize border dragging
        IsResizing = True
    End Sub

    ''' <summary>
    ''' Clears IsResizing and repaints the MDI background once, since painting was skipped during
    ''' the drag; mapping-window and view instances skip this.
    ''' </summary>
    Private Sub frmMain_ResizeEnd(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.ResizeEnd
        ' end of resize border dragging
        IsResizing = False
        If Not Me.DesignMode AndAlso Not (IsMWForm Or IsViewForm) Then frmMdiBackground.Refresh()
    End Sub

    ''' <summary>
    ''' Passes the cancel link click to AskCancel.
    ''' </summary>
    Private Sub lnkCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lnkCancel.Click
        AskCancel()
    End Sub

    <DebuggerStepThrough()> _
    Private Sub frmMdiBackground_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles frmMdiBackground.Paint
        ' Skipped in the designer and during border drags, so the gradient and graphic are not
        ' redrawn on every drag step.
        If Not Me.DesignMode AndAlso Not IsResizing Then PaintBackground(e.Graphics)
    End Sub

    Private Sub frmMdiBackground_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles frmMdiBackground.Resize
        ' Repaints the whole MDI area on resize, so centered and scaled graphics are placed for
        ' the new size.
        If Not Me.DesignMode Then frmMdiBackground.Refresh()
    End Sub

    ''' <summary>
    ''' Draws the project's background: a vertical gradient for any theme other than DefaultBlue,
    ''' then an optional image that is centered, scaled to fit or tiled.
    ''' </summary>
    <DebuggerStepThrough()> _
    Private Sub PaintBackground(ByVal g As Graphics)
        ' Paint the background selected by the user on the MDI parent window, and add a graphic if selected by the user.
        Try
            ' Without an open project, nothing is painted.
            If Project Is Nothing Then Return
            If Project.DesktopColorTheme <> clsProject.enumDesktopColorTheme.DefaultBlue Then
                ' Choose uses the theme value as a 1-based index; a value of 2, for example, gives
                ' LightGoldenrodYellow fading to DarkGoldenrod.
                Dim color1 As Color = CType(Choose(Project.DesktopColorTheme, Color.Cyan, Color.LightGoldenrodYellow, Color.SpringGreen), Color)
                Dim color2 As Color = CType(Choose(Project.DesktopColorTheme, Color.DarkBlue, Color.DarkGoldenrod, Color.DarkGreen), Color)
                ' Paint a gradient-filled rectangle on the form's client area.
                Dim viewMode As Drawing2D.LinearGradientMode = Drawing2D.LinearGradientMode.Vertical
                Dim drawRect As Rectangle = ClientRectangle
                ' The rectangle is grown by 2 pixels on each side so that the gradient covers the
                ' edges.
                drawRect.Inflate(2, 2)
                Dim b As New Drawing2D.LinearGradientBrush(drawRect, color1, color2, viewMode)
                g.FillRectangle(b, drawRect)
                b.Dispose()
            End If
            ' The image is drawn only when a graphic file is set and exists on disk.
            If Not String.IsNullOrEmpty(Project.DesktopGraphicFile) AndAlso My.Computer.FileSystem.FileExists(Project.DesktopGraphicFile) Then
                Dim bg As New Bitmap(Project.DesktopGraphicFile)
                If bg Is Nothing Then Return
                Select Case Project.DesktopGraphicOption
                    Case clsProject.enumDesktopGraphicOption.Centered
                        ' Draws the image at its own size in the middle: an 800x600 area with a
                        ' 200x100 image puts it at (300, 250).
                        Dim x As Integer = CInt(frmMdiBackground.ClientRectangle.Width / 2 - bg.Width / 2)
                        Dim y As Integer = CInt(frmMdiBackground.ClientRectangle.Height / 2 - bg.Height / 2)
                        g.DrawImageUnscaled(bg, x, y)
                    Case clsProject.enumDesktopGraphicOption.Scale
                        Dim h As Integer = frmMdiBackground.Height, w As Integer = frmMdiBackground.Width
                        Dim bh As Integer = bg.Height, bw As Integer = bg.Width
                        Dim _h As Integer = h         ' start at full height
                        ' Keeps the aspect ratio by fitting to full height first; with a 1000x600
                        ' area and a 400x200 image, _w = 2 * 600 = 1200, which is too wide, so _w
                        ' = 1000 and _h = 0.5 * 1000 = 500, and the image is drawn at (0, 50).
                        Dim _w As Integer = bw / bh * _h   ' calculate scaled width at full height
                        If _w > w Then
                            _w = w  ' if width is too large, start over at full width
                            _h = bh / bw * _w           ' calculate scaled height at full width
                        End If
                        ' The scaled copy is disposed right after drawing; the source bitmap is
                        ' disposed after the Select block.
                        Using scaled As New Bitmap(bg, _w, _h)
                            g.DrawImage(scaled, CInt((w - _w) / 2), CInt((h - _h) / 2))
                        End Using
                    Case clsProject.enumDesktopGraphicOption.Tile
                        Dim h As Integer = frmMdiBackground.Height, w As Integer = frmMdiBackground.Width
                        Dim bh As Integer = bg.Height, bw As Integer = bg.Width
                        ' Repeats the image at its own size across the full client area.
                        Using tb As New TextureBrush(bg)
                            g.FillRectangle(tb, 0, 0, w, h)
                        End Using
                    Case Else
                End Select
                bg.Dispose()
            End If
        Catch ex As Exception
            ' Paint errors are reported through ErrorMsg.
            ErrorMsg("", ex)
        End Try
    End Sub

#End Region

#Region " Menu Event Handlers "

    ''' <summary>
    ''' Attaches mnu_Click to this item and, recursively, to every menu item in its dropdown;
    ''' separators and other non-menu items are skipped.
    ''' </summary>
    Friend Sub AddMenuHandler(ByVal item As ToolStripMenuItem)
        AddHandler item.Click, AddressOf mnu_Click
        For Each subitem As ToolStripItem In item.DropDownItems
            If TypeOf subitem Is ToolStripMenuItem Then AddMenuHandler(CType(subitem, ToolStripMenuItem))
        Next subitem
    End Sub

    ''' <summary>
    ''' Adds the open project to the recent-project list, saves that list, then loads the recent
    ''' tables recorded for the project.
    ''' </summary>
    Friend Sub AddMruProject()
        If Project IsNot Nothing Then
            With mruMenuProj
                .AddEntry(Project.Name)
                .SaveToRegistry()
                ' The recent-table menu is switched to this project's own registry key.
                mruMenuTable.LoadFromRegistry("Software\VB and VBA Program Settings\WRDB6\Projects\" & Project.Name)
            End With
        End If
    End Sub

    Friend Sub AddMruTable()
        With mruMenuTable
            ' Only tables whose name does not start with the project's data prefix are recorded,
            ' and only while a browser window is active.
            If ActiveBrowser IsNot Nothing AndAlso Not ActiveTableName.StartsWith(clsProject.DataPrefix) Then
                .AddEntry(ActiveTableName)
                ' Saved under the current project's key, the same key AddMruProject loads from.
                .SaveToRegistry("Software\VB and VBA Program Settings\WRDB6\Projects\" & Project.Name)
            End If
        End With
    End Sub
#End Region


End Class
