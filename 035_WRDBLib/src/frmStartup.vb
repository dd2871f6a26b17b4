Imports WRDB.Project

''' <summary>
''' The start-up screen: opens one of the recently used projects (it becomes the current Project; the main
''' form then sets it up), or creates or opens another one. Shown when the preference is on.
''' </summary>
Public Class frmStartup

    ''' <summary>
    ''' Only recently used projects that still appear in the connection list are offered, so stale
    ''' entries drop out. The splash screen is closed on both the normal and the error path, so it
    ''' is taken down whether or not the list loads.
    ''' </summary>
    Private Sub frmStartup_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            Dim Projects As Dictionary(Of String, String) = clsConnections.GetProjectList
            For Each ProjName As String In MainForm.mruMenuProj.GetFiles
                If Projects.ContainsKey(ProjName) Then lstProjects.Items.Add(ProjName)
            Next
            If Project IsNot Nothing Then lstProjects.SelectedItem = Project.Name
            ' Falls back to the first entry when the current project is not listed or there is
            ' none.
            If lstProjects.SelectedIndex = -1 AndAlso lstProjects.Items.Count > 0 Then lstProjects.SelectedIndex = 0
            MainWRDB.CloseSplashScreen()
        Catch ex As Exception
            MainWRDB.CloseSplashScreen()
            ErrorMsg("", ex)
        End Try
    End Sub

    ''' <summary>
    ''' Double-clicking a project does the same as Open. Choosing the current project just closes.
    ''' Project is replaced only if the clsProject constructor succeeds. A DbSqlException keeps this
    ''' form open so another project can be chosen.
    ''' </summary>
    Private Sub btnOpen_Click(sender As Object, e As EventArgs) Handles btnOpen.Click, lstProjects.DoubleClick
        If lstProjects.SelectedIndex = -1 Then Return
        Dim ProjName As String = lstProjects.Text
        If Project IsNot Nothing AndAlso Project.Name = ProjName Then Close() : Return
        If Not MainWRDB.DataProviderAvailable(ProjName) Then Return
        Try
            Project = New clsProject(ProjName, False)
            Close()
        Catch ex As DBProviders.DbSqlException
            WarningMsg(String.Format("Unable to open project {0}: {1}", ProjName, ex.Message), "", ex, False, "WRDB Warning")
        End Try
    End Sub

    Private Sub btnNew_Click(sender As Object, e As EventArgs) Handles btnNew.Click
        ' Hidden while the main form's dialogs run, then closed whatever the outcome. Only a
        ' project actually created is added to the recent list.
        Hide()
        If MainForm.FileNewProject() Then MainForm.AddMruProject()
        Close()
    End Sub

    Private Sub btnOther_Click(sender As Object, e As EventArgs) Handles btnOther.Click
        Hide()
        MainForm.FileOpenProject()
        Close()
    End Sub

End Class
