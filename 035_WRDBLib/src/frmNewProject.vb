Imports System.ComponentModel
Imports WRDB.Project

''' <summary>
''' Summary shown after a project is picked, with shortcuts that each close this form and hand off
''' to the matching MainForm procedure.
''' </summary>
Public Class frmNewProject

    Private Sub frmNewProject_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        ' Any exception in this block skips the menu fills, leaving both split menus empty; the
        ' splash screen is still closed before the error is shown.
        Try
            With Project
                lblWorkspaceName.Text = clsConnections.WorkspaceName
                lblConfigFile.Text = clsProject.ReplaceMyDocs(IO.Path.Combine(clsApplicationSettings.AppDataPath, "WRDB6.ini"))
                lblProjectName.Text = .Name
                lblDescription.Text = .Description
                lblProvider.Text = [Enum].GetName(.DB.DatabaseType.GetType, .DB.DatabaseType).Replace("_", " ")
                lblStations.Text = .DB.GetRecordCount("Stations").ToString("N0")
                lblNumTables.Text = .GetTableList().Count

                Dim RecordCount As Integer = 0
                For Each TableName As String In .GetTableList()
                    ' Negative tracking counts are clamped to zero so they cannot shrink the
                    ' total.
                    RecordCount += Math.Max(0, .GetTrackingRecordCount(TableName))
                Next
                'Don't forget the master table!!
                RecordCount += .DB.GetRecordCount(.MasterTableName)

                lblNumRecords.Text = RecordCount.ToString("N0")
            End With

            AddProjects()
            AddTables()

            ' Called last so the splash screen stays up until every count and menu is ready.
            MainWRDB.CloseSplashScreen()
        Catch ex As Exception
            MainWRDB.CloseSplashScreen()
            ErrorMsg("", ex)
        End Try
    End Sub

    Private Sub AddProjects()

        Dim Items = mnuOpenProject.Items
        Items.Clear()
        Dim Files As String() = MainForm.mruMenuProj.GetFiles
        If Files IsNot Nothing Then
            For Each ProjName As String In Files
                ' Recent entries no longer in the workspace's project list are dropped. A Nothing
                ' file list leaves the menu empty.
                If clsConnections.GetProjectList.ContainsKey(ProjName) Then
                    Items.Add(ProjName)
                End If
            Next
        End If
        Items = Nothing

    End Sub

    Private Sub AddTables()

        Try
            Dim Items = mnuOpenTable.Items
            Items.Clear()
            ' Recent tables are kept per project, so the shared MainForm list is reloaded from
            ' this project's key before it is read.
            MainForm.mruMenuTable.LoadFromRegistry("Software\VB and VBA Program Settings\WRDB6\Projects\" & Project.Name)
            For Each TableName As String In MainForm.mruMenuTable.GetFiles
                ' The master table is left out because it has its own button. The match ignores
                ' case.
                If Not String.Equals(TableName, Project.MasterTableName, StringComparison.CurrentCultureIgnoreCase) Then
                    Items.Add(TableName)
                End If
            Next
            Items = Nothing
        Catch ex As Exception
            ErrorMsg("", ex)
        End Try

    End Sub

    Private Sub btnOpenProject_Click(sender As System.Object, e As System.EventArgs) Handles btnOpenProject.Click

        'This button is equivalent to the Manage Projects menu item, so just call the same procedure used to
        'open the ManageProjects form
        Try
            ' Disabling the form blocks a second click while the call runs. Finally re-enables it
            ' even after Close.
            Enabled = False
            MainForm.FileOpenProject()
            Me.Close()
        Catch ex As Exception
            ErrorMsg("", ex)
        Finally
            Enabled = True
        End Try

    End Sub

    Private Sub mnuOpenProject_ItemClicked(sender As System.Object, e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles mnuOpenProject.ItemClicked
        'The Split menu on this button contains a list of recently opened Projects; selecting
        'any of these items will open the corresponding Project
        Try
            Enabled = False
            SetProject(e.ClickedItem.Text, False, True)
            MainForm.AddMruProject()
            ' The menu is rebuilt before closing so the newly opened project's recent list is
            ' current.
            AddProjects()
            Me.Close()
        Catch ex As Exception
            ErrorMsg("", ex)
        Finally
            Enabled = True
        End Try

    End Sub

    Private Sub btnOpenTable_Click(sender As System.Object, e As System.EventArgs) Handles btnOpenTable.Click

        'This button is equivalent to the Open menu item, so just call the same procedure used to
        'open the OpenTable form
        Try
            Enabled = False
            MainForm.FileOpenWorking()
            Me.Close()
        Catch ex As Exception
            ErrorMsg("", ex)
        Finally
            Enabled = True
        End Try

    End Sub

    Private Sub mnuOpenTable_ItemClicked(sender As System.Object, e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles mnuOpenTable.ItemClicked

        'The Split menu on this button contains a list of recently opened Working tables; selecting
        'any of these items will open the corresponding Working table
        Try
            Enabled = False
            If MainForm.OpenDataTable(e.ClickedItem.Text, Nothing, "") Then
                MainForm.AddMruTable()
            Else
                'The following lines should handle what happens if the table can't be found
                Enabled = True
                ' The missing table is dropped from the recent list and saved back under the same
                ' per-project key used by AddTables. Return keeps this form open so another table
                ' can be picked.
                MainForm.mruMenuTable.RemoveFile(e.ClickedItem.Text)
                MainForm.mruMenuTable.SaveToRegistry("Software\VB and VBA Program Settings\WRDB6\Projects\" & Project.Name)
                AddTables()
                Return
            End If
            Me.Close()
        Catch ex As Exception
            ErrorMsg("", ex)
        Finally
            Enabled = True
        End Try

    End Sub

    Private Sub btnExplore_Click(sender As System.Object, e As System.EventArgs) Handles btnExplore.Click

        'This button is equivalent to the Explorer menu item, so just call the same procedure used to
        'launch the Explorer
        Try
            ' Without supervisor rights this returns quietly and the form stays open.
            If Not SupervisorEnabled() Then Return
            Me.Close()
            Enabled = False     'otherwise, the form remains enabled because Explorer is run as a child form
            ' Hidden as well, so it does not show while Explorer runs.
            Visible = False
            MainForm.FileMgmtExplore()
        Catch ex As Exception
            ErrorMsg("", ex)
        Finally
            Enabled = True
        End Try

    End Sub

    Private Sub btnOtherTasks_Click(sender As System.Object, e As System.EventArgs) Handles btnOtherTasks.Click

        Me.Close()
        ' The message is shown after Close, so it appears without this form behind it.
        frmInfoMsg.ShowInfoMsg("Other Project Tasks", "You just clicked the Other Project Tasks button. This keeps the just-selected Project active, closes the New Project form, and allows you to select from the many additional available tasks using WRDB's main menu and toolbar.")

    End Sub

    Private Sub btnOpenMaster_Click(sender As System.Object, e As System.EventArgs) Handles btnOpenMaster.Click

        'This button is equivalent to the Open Master menu item, so just call the same procedure used to
        'open the OpenMaster form
        Me.Close()
        MainForm.FileOpenMaster("")

    End Sub

    Private Sub btnOpenSupport_Click(sender As System.Object, e As System.EventArgs) Handles btnOpenSupport.Click

        'This button is equivalent to the Open all Suppport menu item, so just call the same procedure used to
        'open all of the Support tables
        Me.Close()
        MainForm.FileOpenSupport()

    End Sub

    Private Sub btnEditPrefs_Click(sender As System.Object, e As System.EventArgs) Handles btnPrefs.Click

        'This button is equivalent to the Edit Project Properties menu item, so just call the same procedure used to
        'open the FilePrefs form
        Try
            If Not SupervisorEnabled() Then Return
            Me.Close()
            Enabled = False
            Visible = False
            MainForm.FileProjectPrefs()
        Catch ex As Exception
            ErrorMsg("", ex)
        End Try

    End Sub

    Private Sub btnHelp_Click(sender As Object, e As EventArgs) Handles btnHelp.Click

        ShowHelp(enumHelpManuals.WRDB, enumHelpTopics.create_project)

    End Sub

End Class
