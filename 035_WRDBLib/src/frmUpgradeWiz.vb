' Upgrades projects from a legacy WRDB installation, whose project list lives in a WRDB.INI file
' one folder above the system directory. On load the wizard lists those projects and preselects
' the last one used. Next and Previous step through the tabs, and on the last tab Next runs
' UpgradeProjects. For each selected project, a Paradox-backed clsProject is built from the legacy
' .prj settings. It is either saved as a project in its own right, or its tables are copied into a
' clone of the currently open Project. Progress events from the Paradox project drive the main
' form's progress bar, and a cancel there or from the Cancel button stops database work.
Imports WRDB.Lib.modWRDB
Imports WRDB.Lib.modCommon
Imports WRDB.Lib.frmMain
Imports WRDB.IniFile
Imports WRDB.Project
Imports WRDB.DBProviders
Imports System.IO

Public Class frmUpgradeWiz

    ''' <summary>
    ''' Holds the Paradox project built for the legacy project being upgraded; it is reassigned for
    ''' each selected project, and its Progress event is handled by Project_Progress below.
    ''' </summary>
    Private WithEvents PDoxProject As clsProject
    ''' <summary>
    ''' Cancels the current Project's database work so a running table copy can stop
    ''' (UpgradeProjects checks Project.DB.Cancelled after each table), then clears progress and
    ''' closes with a Cancel result.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click

        If Project IsNot Nothing Then Project.DB.Cancel()

        MainForm.ProgressComplete()
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()

    End Sub

    Private Sub frmUpgradeWiz_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        Dim OldPath As String
        Dim OldWRDB As clsIniFile
        Dim i As Short
        Dim projname As String
        Dim projdesc As String
        Dim lastproject As Short
        Dim numprojects As Short
        Dim in_obj As ListViewItem

        '==Get path of OLD WRDB.INI file
        OldPath = Environment.GetFolderPath(Environment.SpecialFolder.System)
        ' Drops the last path segment, e.g. C:\Windows\System32 becomes C:\Windows, which is where
        ' the legacy WRDB.INI is expected.
        OldPath = OldPath.Substring(0, OldPath.LastIndexOf("\"))
        ' Exit Sub is needed after Close so the list is not filled from a file that does not
        ' exist.
        If Not My.Computer.FileSystem.FileExists(OldPath & "\WRDB.INI") Then
            WarningMsg("It appears that WRDB 4.5 is not installed on this computer, so this function is disabled.", "", Nothing, False, "WRDB Warning")
            Me.Close()
            Exit Sub
        End If

        ' With no project open there is nothing to merge into, so only the standalone Paradox
        ' option is offered.
        If Project Is Nothing Then
            optParadox.Checked = True
            optMerge.Enabled = False
        End If

        OldWRDB = New clsIniFile(OldPath & "\WRDB.INI", False)
        '==Initialize projects listview
        lvwProjects.Items.Clear()
        ' Val returns 0 for a missing or non-numeric key, so the loop then adds nothing; otherwise
        ' entries are read as ProjectName1..ProjectNameN, e.g. NumProjects=3 reads keys 1 to 3.
        numprojects = Val(OldWRDB.GetKeyText("WRDB", "NumProjects"))
        lastproject = Val(OldWRDB.GetKeyText("WRDB", "LastProject"))
        For i = 1 To numprojects
            projname = OldWRDB.GetKeyText("WRDB", "ProjectName" & i)
            projdesc = OldWRDB.GetKeyText("WRDB", "ProjectDesc" & i)

            in_obj = New ListViewItem(projname)
            in_obj.SubItems.Add(projdesc)
            lvwProjects.Items.Add(in_obj)

            ' A LastProject of 0 or beyond NumProjects leaves nothing preselected.
            If i = lastproject Then in_obj.Selected = True

        Next i
        OldWRDB = Nothing

        lvwProjects.Focus()

    End Sub

    ''' <summary>
    ''' Keeps the buttons in step with the tab: Previous is off on the first tab, and Next reads
    ''' Upgrade on the final one, e.g. index 2 of 3 tabs.
    ''' </summary>
    Private Sub TabControl1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TabControl1.SelectedIndexChanged

        With TabControl1
            btnPrevious.Enabled = (.SelectedIndex <> 0)
            If .SelectedIndex = .TabCount - 1 Then
                btnNext.Text = "&Upgrade"
            Else
                btnNext.Text = "&Next >"
            End If
        End With

    End Sub

    ''' <summary>
    ''' Only on the final tab does Next start the upgrade; otherwise it advances one tab.
    ''' </summary>
    Private Sub btnNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNext.Click

        With TabControl1
            If .SelectedIndex = .TabCount - 1 Then
                '==Last step, so do the upgrade now
                UpgradeProjects()
            Else
                '==Otherwise keep going
                .SelectedIndex += 1
            End If
        End With

    End Sub

    ''' <summary>
    ''' Previous is enabled only when the index is not 0 (see the tab handler), so the decrement
    ''' never goes below the first tab.
    ''' </summary>
    Private Sub btnPrevious_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrevious.Click

        With TabControl1
            .SelectedIndex -= 1
        End With

    End Sub

#Region "Upgrade code"

    ''' <summary>
    ''' Runs the upgrade for every selected list item. It matches each item to its INI entry by
    ''' name, resolves name clashes with existing projects, and builds the Paradox project. It then
    ''' either saves that project or merges its tables into the open project, and finally
    ''' synchronizes Tracking.
    ''' </summary>
    Private Sub UpgradeProjects()

        Try

            Dim OldPath As String
            Dim OldProjDB As clsIniFile
            Dim projname As String
            Dim projdesc As String
            Dim numprojects As Short
            Dim lastproject As Short
            Dim in_obj As ListViewItem
            Dim newprojname As String
            Dim MergeConflictOptions As Windows.Forms.DialogResult

            lstProgress.Items.Clear()

            ' Navigation is locked while upgrading; the conflict-prompt cancel paths turn it back
            ' on before leaving.
            btnNext.Enabled = False
            btnPrevious.Enabled = False


            '==Get path of OLD WRDB.INI file
            OldPath = Environment.GetFolderPath(Environment.SpecialFolder.System)
            OldPath = OldPath.Substring(0, OldPath.LastIndexOf("\"))

            ' Names of existing projects are taken once, before any import, and used for the clash
            ' check.
            Dim existingProjects As New List(Of String)
            For Each projname In clsConnections.GetProjectList().Keys
                existingProjects.Add(projname)
            Next

            OldProjDB = New clsIniFile(OldPath & "\WRDB.INI", False)
            numprojects = Val(OldProjDB.GetKeyText("WRDB", "NumProjects"))
            lastproject = Val(OldProjDB.GetKeyText("WRDB", "LastProject"))

            ' Each selected item is compared against every INI entry, so two entries sharing a
            ' name would each be upgraded.
            For Each in_obj In lvwProjects.SelectedItems

                For i As Short = 1 To numprojects
                    projname = OldProjDB.GetKeyText("WRDB", "ProjectName" & i)
                    projdesc = OldProjDB.GetKeyText("WRDB", "ProjectDesc" & i)

                    ' Each legacy project's settings live in <name>.prj beside WRDB.INI.
                    Dim OldProjIni As New clsIniFile(OldPath & "\" & projname & ".prj", False)

                    If in_obj.Text = projname Then

                        ' New project names are limited to 30 characters, e.g. a 35-character
                        ' legacy name keeps its first 30.
                        newprojname = Microsoft.VisualBasic.Left(projname, 30)

                        '==This is the project to upgrade
StartUpgrade:
                        ' Loop via StartUpgrade: Yes keeps the name and overwrites the project
                        ' specification, No asks for another name and checks it again, and Cancel
                        ' or an empty name re-enables navigation and abandons the whole upgrade.
                        If existingProjects.Contains(newprojname) Then

                            MergeConflictOptions = Windows.Forms.MessageBox.Show(StringFormat("Warning: you already have an existing " &
                                "WRDB project with this name ({0}); do you want to overwrite this project with the project " &
                                "you are importing from WRDB 4.5?\n\n" &
                                "(If you select 'Yes', the project specification will be overwritten but existing data files will not be replaced; if you select 'No', you will be prompted to enter a new project name.)", newprojname),
                                "Warning", Windows.Forms.MessageBoxButtons.YesNoCancel, MessageBoxIcon.Exclamation)

                            If MergeConflictOptions = Windows.Forms.DialogResult.Cancel Then btnNext.Enabled = True : btnPrevious.Enabled = True : Exit Sub

                            If MergeConflictOptions = DialogResult.No Then
                                newprojname = InputBox("Enter new name for project being imported:", "Upgrade Wizard", newprojname)
                                If newprojname = "" Then btnNext.Enabled = True : btnPrevious.Enabled = True : Exit Sub
                                GoTo StartUpgrade
                            End If

                        End If

                        ' Without the Paradox provider nothing can be read, so the upgrade stops.
                        If Not MainWRDB.DataProviderAvailable(clsDB.enumDBType.Paradox) Then Exit Sub

                        Try
                            PDoxProject = New clsProject(newprojname, False)
                        Catch ex As Exception
                            WarningMsg(ex.Message, "", Nothing, False, "WRDB Warning")
                            Exit Sub
                        End Try

                        With PDoxProject
                            .Description = projdesc
                            .TitlebarText = OldProjIni.GetKeyText("Settings", "TitleBarText")
                            .DesktopGraphicFile = OldProjIni.GetKeyText("Settings", "DesktopGraphic")

                            ' PCX desktop graphics are dropped, with a note in the progress list.
                            If .DesktopGraphicFile.EndsWith(".pcx", StringComparison.OrdinalIgnoreCase) Then
                                lstProgress.Items.Add("The legacy project referenced a PCX desktop graphic file; this format is no longer supported.")
                                .DesktopGraphicFile = ""
                            End If

                            ' Table names are stored without extension, e.g. "master.db" becomes
                            ' "MASTER".
                            .MasterTableName = OldProjIni.GetKeyText("Settings", "MasterDB").ToUpper.Replace(".DB", "")
                            Try
                                ' The provider must exist before WorkingDir is assigned, because
                                ' the next steps set properties on .DB.
                                .DB = clsDB.GetDataProvider(clsDB.enumDBType.Paradox, "", "", "", "", 30)
                            Catch ex As Exception
                                WarningMsg("Unable to find data provider libraries.", "", ex, False, "WRDB Warning")
                                Exit Sub
                            End Try

                            ' The legacy TempPath becomes both the working directory and the
                            ' connection's data source.
                            .WorkingDir = OldProjIni.GetKeyText("Settings", "TempPath")
                            .DB.DataSource = .WorkingDir
                            .MasterDir = OldProjIni.GetKeyText("Settings", "MasterPath")
                            .SupportDir = OldProjIni.GetKeyText("Settings", "SupportPath")
                            .SupportDirProject = OldProjIni.GetKeyText("Settings", "ProjectSupportPath")
                            .ReportHeading1 = OldProjIni.GetKeyText("Settings", "Heading1")
                            .ReportHeading2 = OldProjIni.GetKeyText("Settings", "Heading2")
                            .DB.DatabaseType = clsDB.enumDBType.Paradox
                            .DB.CreateConnection()
                            ' Progress also goes to the main form's handler, in addition to this
                            ' form's WithEvents handler.
                            AddHandler .Progress, AddressOf MainForm.Project_Progress
                        End With

                        ' Standalone option: the project keeps pointing at the legacy Paradox
                        ' files and is just saved.
                        If optParadox.Checked Then

                            PDoxProject.SavePreferences()
                            lstProgress.Items.Add("Legacy WRDB project was successfully added: " & projname)

                        Else

                            ' Merge option: a clone of the open project keeps its database
                            ' settings, takes the legacy name and display settings, and is saved;
                            ' SetProject then makes it current, so Project below refers to the new
                            ' project.
                            Dim NewProject As clsProject = Project.Clone()
                            NewProject.Name = newprojname
                            NewProject.Description = PDoxProject.Description
                            NewProject.TitlebarText = PDoxProject.TitlebarText
                            NewProject.DesktopGraphicFile = PDoxProject.DesktopGraphicFile
                            NewProject.MasterTableName = PDoxProject.MasterTableName.Replace(".DB", "").Replace(".db", "")
                            NewProject.SavePreferences()

                            lstProgress.Items.Add("Upgrading legacy WRDB project: " & projname)

                            SetProject(newprojname, False, False)

                            With Project

                                For Each sOldTable In PDoxProject.GetTableListAll
                                    ' Tracking is skipped here and copied separately after the
                                    ' loop.
                                    If sOldTable.ToUpper = "TRACKING" Then GoTo NextTable

                                    Dim newTableName As String = Proper(sOldTable)
                                    Dim bAppendRecords As Boolean = True

                                    ' Settings and Tracking table types are passed False for the
                                    ' append flag; all other tables are passed True.
                                    Select Case .GetTableType(sOldTable)
                                        Case clsProject.enumTableTypes.Settings, clsProject.enumTableTypes.Tracking
                                            bAppendRecords = False
                                    End Select
                                    Try
                                        If .CopyTable(newTableName, sOldTable, PDoxProject, bAppendRecords, False, True) Then
                                            lstProgress.Items.Add(String.Format("  Successfully imported Paradox table {0} into {1}", sOldTable, newTableName))
                                        Else
                                            lstProgress.Items.Add("  Unable to import Paradox table " & sOldTable)
                                        End If
                                    Catch ex As Exception
                                        lstProgress.Items.Add("  Source table is CORRUPTED: " & sOldTable)
                                    End Try
                                    ' A database cancel ends the whole upgrade at once, skipping
                                    ' the Tracking copy and the final messages.
                                    If Project.DB.Cancelled Then
                                        lstProgress.Items.Add("***Upgrade process was cancelled by user***")
                                        Exit Sub
                                    End If
NextTable:
                                    ' Selecting the last item and then clearing the selection
                                    ' scrolls the list to the newest line.
                                    Me.lstProgress.SelectedIndex = Me.lstProgress.Items.Count - 1
                                    Me.lstProgress.SelectedIndex = -1
                                    ' ProgressCancel only ends the table loop; the Tracking copy
                                    ' and save below still run.
                                    If ProgressCancel Then Exit For
                                Next sOldTable

                                ' The new project's Tracking rows are deleted before the legacy
                                ' Tracking table is copied in.
                                .DB.ExecuteNonQuery(String.Format("DELETE FROM {0}", Project.FullTableName(clsProject.enumTableTypes.Tracking)))
                                If .CopyTable("Tracking", "Tracking", PDoxProject, True, True, False) Then
                                    lstProgress.Items.Add("  Successfully imported and updated Tracking table")
                                Else
                                    lstProgress.Items.Add("  Unable to import Tracking table")
                                End If

                                .SavePreferences()
                            End With

                        End If

                        MainForm.WriteProgress("Synchronizing Tracking table", ProgressBarStyle.Marquee, False)
                        Try
                            ' Synchronizes whichever project received the data: the Paradox
                            ' project when it was saved standalone, otherwise the merged one.
                            If optParadox.Checked Then PDoxProject.SynchTrackingRecords() Else Project.SynchTrackingRecords()
                        Catch ex As Exception
                            WarningMsg(ex.Message, "", Nothing, False, "WRDB Warning")
                        End Try
                        MainForm.ProgressComplete()

                    End If

                Next i

            Next

            OldProjDB = Nothing

            lstProgress.Items.Add("***All Projects have been upgraded***")
            MainForm.ProgressComplete()
            btnNext.Enabled = False
            ' Finished state: Next stays off, and Cancel becomes the Close and default button; its
            ' handler still calls Cancel on Project's database when a project is set.
            btnCancel.Text = "Close"
            Me.AcceptButton = btnCancel

            WarningMsg("All project tables have been imported. Please note that this version of WRDB uses additional fields and validation Suppport tables (e.g., Station Types) that need to be properly filled. You can do this manually by opening the Support table browser and reviewing the tables. The 'Check...' button on that form can also be used to automatically create missing validation records.", "", Nothing, False, "WRDB Warning")

        Catch ex As Exception
            ' Any error not handled above ends the upgrade here with an error message.
            ErrorMsg("", ex)
        End Try

    End Sub

#End Region

    ''' <summary>
    ''' Double-clicking a project acts like pressing Next.
    ''' </summary>
    Private Sub lvwProjects_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwProjects.DoubleClick
        btnNext.PerformClick()
    End Sub

    ''' <summary>
    ''' Double-clicking either option also acts like pressing Next.
    ''' </summary>
    Private Sub opt_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles optParadox.DoubleClick, optMerge.DoubleClick
        btnNext.PerformClick()
    End Sub

    ''' <summary>
    ''' If WriteProgress returns False, the database that raised the event is told to cancel.
    ''' </summary>
    Private Sub Project_Progress(ByRef DB As clsDB, Value As Integer, MaxValue As Integer, ProgressText As String, CanCancel As Boolean) Handles PDoxProject.Progress
        If Not MainForm.WriteProgress(Value, MaxValue, ProgressText, ProgressBarStyle.Blocks, True) Then DB.Cancel()
    End Sub

    ''' <summary>
    ''' Opens the help topic for the upgrade wizard.
    ''' </summary>
    Private Sub btnHelp_Click(sender As Object, e As EventArgs) Handles btnHelp.Click
        modHelp.ShowHelp(modHelp.enumHelpManuals.WRDB, modHelp.enumHelpTopics.upgrade_wizard)
    End Sub

End Class
