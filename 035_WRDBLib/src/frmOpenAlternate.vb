' Lets the user pick a master or working table from another project whose database sits on the
' same server as the current project, and builds a database-qualified name for it. Loading fills
' the project list. Selecting a project opens it as SelectedProject and lists its tables.
' Selecting a table enables Open, whose handler composes SelectedTable from SelectedProject's
' database name. Double-clicking a table runs the Open button's click.
Partial Class frmOpenAlternate

    Friend Property SelectedTable As String = ""
    Friend Property SelectedProject As WRDB.Project.clsProject = Nothing

    Private Sub frmOpenAlternate_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try

            Me.Text = "Open Alternate Table on Server"
            Call AddProjects()

            Call MainWRDB.CloseSplashScreen()

        Catch ex As Exception
            Call ErrorMsg("", ex)
        End Try

    End Sub

    Private Sub lstProjects_SelectedIndexChanged(sender As Object, e As EventArgs) Handles lstProjects.SelectedIndexChanged

        Call AddTables()

    End Sub

    Private Sub lstTables_DoubleClick(sender As Object, e As EventArgs) Handles lstTables.DoubleClick

        Me.btnOpen.PerformClick()

    End Sub

    Private Sub lstTables_SelectedIndexChanged(sender As Object, e As EventArgs) Handles lstTables.SelectedIndexChanged

        Me.btnOpen.Enabled = lstTables.SelectedIndex <> -1

    End Sub

    Private Sub AddProjects()

        Dim lst As ListBox

        If MainForm IsNot Nothing Then

            lst = Me.lstProjects
            lst.BeginUpdate()
            lst.Items.Clear()

            Dim dctProjects As Dictionary(Of String, String) = WRDB.Project.clsConnections.GetProjectList()
            Dim icount As Integer = 0
            Call MainForm.WriteProgress("Scanning for projects on this server...", ProgressBarStyle.Marquee, False)

            For Each kvp As KeyValuePair(Of String, String) In dctProjects

                Dim strSource As String = WRDB.Project.clsConnections.GetDatasource(kvp.Key).ToUpper()
                Dim enumPType As WRDB.DBProviders.clsDB.enumDBType = WRDB.Project.clsConnections.GetProviderType(kvp.Key)

                ' A project is listed only when its name differs from the current project and its
                ' provider type and data source both match; the source comparison is
                ' case-insensitive, so "srv1" matches "SRV1".
                If kvp.Key <> Project.Name AndAlso enumPType = Project.DB.DatabaseType AndAlso strSource = Project.DB.DataSource.ToUpper() Then
                    lst.Items.Add(kvp.Key)
                End If

                icount += 1
                ' When WriteProgress returns False the loop stops early, and the projects matched
                ' so far stay in the list.
                If Not MainForm.WriteProgress(icount, dctProjects.Count, "Scanning for projects on this server...", ProgressBarStyle.Continuous, True) Then
                    Exit For
                End If

            Next

            Call MainForm.ProgressComplete()
            lst.EndUpdate()

            If lst.Items.Count > 0 Then
                ' Setting the index raises SelectedIndexChanged, which fills the table list for
                ' this first project.
                Me.lstProjects.SelectedIndex = 0
            End If

            lst = Nothing
        End If

    End Sub

    Private Sub AddTables()
        Dim lst As ListBox

        Try
            lst = Me.lstTables
            lst.BeginUpdate()
            Try
                lst.Items.Clear()

                ' SelectedProject is rebuilt from the selected project's name on every project
                ' change, so Open always qualifies tables with the project currently shown.
                Me.SelectedProject = New WRDB.Project.clsProject(Me.lstProjects.Text, False)
                Me.SelectedProject.CreateTableTemplates()

                For Each strTable As String In SelectedProject.GetTableList(WRDB.Project.clsProject.enumTableTypes.Master, WRDB.Project.clsProject.enumTableTypes.Working)
                    lst.Items.Add(strTable)
                Next

            Finally
                ' EndUpdate sits in Finally so the list is not left suspended if opening the
                ' project or reading its tables throws.
                lst.EndUpdate()
            End Try

            If lst.Items.Count > 0 Then
                Me.lstTables.SelectedIndex = 0
            End If

            lst = Nothing

        Catch ex As Exception
            Call ErrorMsg("", ex)
        End Try

    End Sub

    Private Sub btnOpen_Click(sender As Object, e As EventArgs) Handles btnOpen.Click

        Try
            If Me.SelectedProject.DB.DatabaseType = WRDB.DBProviders.clsDB.enumDBType.SQL_Server Then
                ' For a SQL Server database "Wq" and table "Results" this gives "Wq.DBO.Results";
                ' other providers give "Wq.Results".
                Me.SelectedTable = String.Format("{0}.DBO.{1}", Me.SelectedProject.DB.DatabaseName, Me.lstTables.Text)

            Else
                Me.SelectedTable = String.Format("{0}.{1}", Me.SelectedProject.DB.DatabaseName, Me.lstTables.Text)

            End If
        Catch ex As Exception
            Call ErrorMsg("", ex)
        End Try

    End Sub

    Private Sub btnHelp_Click(sender As Object, e As EventArgs) Handles btnHelp.Click

        ShowHelp(enumHelpManuals.WRDB, enumHelpTopics.open_alternate)

    End Sub


End Class
