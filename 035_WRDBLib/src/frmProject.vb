Imports WRDB.Project

''' <summary>
''' The projects of the workspace (WRDB6.ini): select one to open (the caller opens the selected item on
''' OK), or create, edit, rename or delete projects, pick another workspace, or mark the Shared Project.
''' </summary>
Public Class frmProject

    ''' <summary>True once the Shared Project was set here (the caller then saves it).</summary>
    Friend Property SharedProjectClicked As Boolean = False

    Private Sub frmProject_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        lvwProjects.Columns.Add("Project", 150)
        lvwProjects.Columns.Add("Description", 250)
        ' The open project is preselected; with none open, "" matches no key and nothing is
        ' selected.
        FillList(If(Project Is Nothing, "", Project.Name))
        MainWRDB.CloseSplashScreen()
    End Sub

    Private Sub FillList(ByVal SelectName As String)
        ' The list is reset before every read, so renames, deletes, a new project or another
        ' workspace appear when FillList is called after them.
        clsConnections.ResetProjectList()
        lvwProjects.Items.Clear()
        For Each kv As KeyValuePair(Of String, String) In clsConnections.GetProjectList
            Dim item As ListViewItem = lvwProjects.Items.Add(kv.Key)
            item.SubItems.Add(kv.Value)
            If kv.Key = clsConnections.SharedProjectName Then item.Font = New Font(lvwProjects.Font, FontStyle.Bold)
            ' Both statements after Then run only for the matching key, so the match is also
            ' scrolled into view.
            If kv.Key = SelectName Then item.Selected = True : item.EnsureVisible()
        Next
        ' This is called directly so the buttons follow the list even when no item ends up
        ' selected, for example after a delete.
        EnableButtons()
    End Sub

    Private Function SelectedName() As String
        If lvwProjects.SelectedItems.Count = 0 Then Return ""
        ' Only the first selected item counts.
        Return lvwProjects.SelectedItems(0).Text
    End Function

    Private Sub EnableButtons() Handles lvwProjects.SelectedIndexChanged
        Dim HasSelection As Boolean = lvwProjects.SelectedItems.Count > 0
        btnOpen.Enabled = HasSelection
        btnEdit.Enabled = HasSelection
        btnRename.Enabled = HasSelection
        btnDelete.Enabled = HasSelection
    End Sub

    Private Sub btnOpen_Click(sender As Object, e As EventArgs) Handles btnOpen.Click, lvwProjects.DoubleClick
        ' A double-click on empty space selects nothing and does not close the form.
        If SelectedName() = "" Then Return
        DialogResult = DialogResult.OK
    End Sub

    ''' <summary>Creates a project; it is opened at once, so the form closes without another selection.</summary>
    Private Sub btnCreate_Click(sender As Object, e As EventArgs) Handles btnCreate.Click
        If MainForm.FileNewProject() Then
            MainForm.AddMruProject()
            ' Cancel makes the caller skip opening a selection, since the new project is already
            ' open.
            DialogResult = DialogResult.Cancel
        Else
            ' When no project was made, the list is reloaded and the current selection is kept.
            FillList(SelectedName)
        End If
    End Sub

    ''' <summary>Opens the selected project and shows its preferences.</summary>
    Private Sub btnEdit_Click(sender As Object, e As EventArgs) Handles btnEdit.Click
        Dim Name As String = SelectedName()
        If Name = "" Then Return
        ' The open project is switched only when the selected one differs from it.
        If Project Is Nothing OrElse Project.Name <> Name Then SetProject(Name, False, True)
        ' If opening failed, Project is still Nothing and the preferences are not shown.
        If Project Is Nothing Then Return
        MainForm.FileProjectPrefs()
        ' The list is reloaded so an edited description shows.
        FillList(Name)
    End Sub

    Private Sub btnRename_Click(sender As Object, e As EventArgs) Handles btnRename.Click
        Dim OldName As String = SelectedName()
        If OldName = "" Then Return
        ' Trim turns a blank entry into "", and an InputBox that is cancelled also returns "", so
        ' both stop on the next line.
        Dim NewName As String = InputBox("Enter the new name of the project:", "Rename Project", OldName).Trim
        If NewName = "" OrElse NewName = OldName Then Return
        ' The new name is checked before any rename, so an existing project is never replaced.
        If clsConnections.ProjectExists(NewName) Then
            WarningMsg("This project name already exists; please enter a unique project name.", "", Nothing, False, "WRDB Warning")
            Return
        End If
        If clsConnections.RenameProject(OldName, NewName) Then
            ' The open project is reopened under its new name so that Project.Name matches the
            ' workspace.
            If Project IsNot Nothing AndAlso Project.Name = OldName Then SetProject(NewName, False, True)
            FillList(NewName)
        Else
            WarningMsgFmt("Unable to rename project {0}.", OldName)
        End If
    End Sub

    ''' <summary>Removes the project from the workspace; its database itself is left in place.</summary>
    Private Sub btnDelete_Click(sender As Object, e As EventArgs) Handles btnDelete.Click
        Dim Name As String = SelectedName()
        If Name = "" Then Return
        If Project IsNot Nothing AndAlso Project.Name = Name Then
            WarningMsg("The project that is open cannot be deleted; open another project first.", "", Nothing, False, "WRDB Warning")
            Return
        End If
        ' Cancel from the prompt stops here, and the workspace is left unchanged.
        If WarningMsg(String.Format("Remove project {0} from the workspace? Its database is not deleted.", Name), "", Nothing, False, "Delete Project") = DialogResult.Cancel Then Return
        If Not clsConnections.DeleteProject(Name) Then WarningMsgFmt("Unable to delete project {0}.", Name)
        ' The list is reloaded with nothing selected whether or not the delete succeeded, which
        ' disables the selection buttons.
        FillList("")
    End Sub

    Private Sub btnConfig_Click(sender As Object, e As EventArgs) Handles btnConfig.Click
        ' The list is reloaded only when another workspace was actually picked.
        If MainForm.FileSelectWorkspace() Then FillList("")
    End Sub

    Private Sub lnkSharedProject_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lnkSharedProject.LinkClicked
        Dim Name As String = SelectedName()
        If Name = "" Then Return
        ' The name is only set here; SharedProjectClicked tells the caller that it still has to be
        ' saved.
        clsConnections.SharedProjectName = Name
        SharedProjectClicked = True
        ' The list is reloaded so the bold font moves to the new Shared Project.
        FillList(Name)
    End Sub

End Class
