Imports System.Text.RegularExpressions
Imports WRDB.Project

''' <summary>
''' The library's globals: the open project, the main form, the active browser and the helpers
''' that act on all of them.
''' </summary>
Friend Module modWRDB

    Friend MainWRDB As clsWRDB
    Friend MainForm As frmMain
    Friend MainFormMW As frmMain
    Friend Project As clsProject
    ''' <summary>The source project of an append or copy between projects.</summary>
    Friend OtherProject As clsProject
    Friend ActiveBrowser As frmBrowser
    Private _WRDBForms As Collection
    ''' <summary>The open browsers and the support form, keyed by their caption.</summary>
    Friend Property WRDBForms As Collection
        Get
            Return _WRDBForms
        End Get
        Set(value As Collection)
            _WRDBForms = value
        End Set
    End Property
    Friend IsMWForm As Boolean
    Friend IsViewForm As Boolean
    Friend DLLPath As String
    Friend ProgressCancel As Boolean
    Friend PrintDoc As New Printing.PrintDocument

    Friend Function ActiveTableName() As String
        If ActiveBrowser Is Nothing Then Return ""
        Return ActiveBrowser.TableName
    End Function

    Friend Function ActiveTableType() As clsProject.enumTableTypes
        If ActiveBrowser Is Nothing Then Return clsProject.enumTableTypes.Undefined
        Return ActiveBrowser.TableType
    End Function

    ''' <summary>Records in the active browser's table, or -1 when no browser is open.</summary>
    Friend Function ActiveTotalRecords() As Integer
        If ActiveBrowser Is Nothing Then Return -1
        Return ActiveBrowser.MyTotalRecords
    End Function

    ''' <summary>The project whose table the active browser shows (it may be other than the open project).</summary>
    Friend ReadOnly Property ActiveProject As clsProject
        Get
            If ActiveBrowser IsNot Nothing AndAlso ActiveBrowser.Project IsNot Nothing Then Return ActiveBrowser.Project
            Return Project
        End Get
    End Property

    ''' <summary>The browser that the browser commands (sort, filter) act on: the active one.</summary>
    Friend Function SelectedBrowser() As frmBrowser
        Return ActiveBrowser
    End Function

    Friend ReadOnly Property CurrentProjectName As String
        Get
            If Project Is Nothing Then Return "(No Project Selected)"
            Return Project.Name
        End Get
    End Property

    ''' <summary>
    ''' Opens the named project (Startup: when the program starts, without the welcome form) and sets the
    ''' main window up for it; CloseForms closes the browsers of the project open before.
    ''' </summary>
    Friend Sub SetProject(ByVal ProjectName As String, ByVal Startup As Boolean, ByVal CloseForms As Boolean)
        Dim PreviousName As String = If(Project Is Nothing, "", Project.Name)
        Try
            If CloseForms Then CloseAllForms()
            ' Always read back from the workspace: the preferences form edits a copy of the project.
            If Not MainWRDB.DataProviderAvailable(ProjectName) Then Return
            Project = New clsProject(ProjectName, False)
            clsApplicationSettings.SetKey(modSettings.enumKey.LastProject, ProjectName)
            ' The Shared Project's user status report lists this user as active (CloseWRDB marks the session closed).
            Project.SaveUserInfo(clsUserInfo.enumStatus.Active)
            If MainForm IsNot Nothing Then
                SetTitlebarText()
                MainForm.mnuFileLogin.Checked = Project.IsLoggedIn
                MainForm.tbLogin.Checked = Project.IsLoggedIn
                MainForm.EnableBrowserMenus()
                MainForm.Refresh()
            End If
            ' A project newly chosen (not the one reopened at the start) is introduced by the welcome form.
            If Not Startup AndAlso ProjectName <> PreviousName AndAlso MainForm IsNot Nothing AndAlso MainWRDB.ShowNewProject AndAlso Not (IsMWForm Or IsViewForm) Then
                Using frm As New frmNewProject
                    frm.ShowDialog(MainForm)
                    MainWRDB.ShowNewProject = frm.chkShowStartup.Checked
                End Using
            End If
        Catch ex As DBProviders.DbSqlException
            WarningMsg(String.Format("Unable to open project: {0}.\n\n{1}", ProjectName, ex.Message), "", ex, False, "WRDB Warning")
            Project = Nothing
            If MainForm IsNot Nothing Then SetTitlebarText() : MainForm.EnableBrowserMenus()
        End Try
    End Sub

    Friend Sub SetTitlebarText()
        If MainForm Is Nothing Then Return
        ' The project's Title Bar Text (preferences) stands in for its name when it is set.
        Dim Title As String = "WRDB - " & If(Project IsNot Nothing AndAlso Project.TitlebarText <> "", Project.TitlebarText, CurrentProjectName)
        If Project IsNot Nothing AndAlso Project.IsLoggedIn Then Title &= " (Supervisor)"
        MainForm.Text = Title
        MainForm.StatusBarPanelText.Text = CurrentProjectName
    End Sub

    ''' <summary>Refills every open browser, e.g. after the preferences or the user name changed.</summary>
    Friend Sub RefreshAllForms()
        If WRDBForms Is Nothing Then Return
        For Each frm As Form In WRDBForms
            If TypeOf frm Is frmBrowser Then
                With CType(frm, frmBrowser)
                    .SetCaption()
                    .FillGrid()
                End With
            Else
                frm.Refresh()
            End If
        Next
        If MainForm IsNot Nothing Then MainForm.EnableBrowserMenus()
    End Sub

    ''' <summary>Closes the browsers and the support form (each removes itself from WRDBForms).</summary>
    Friend Sub CloseAllForms()
        If WRDBForms Is Nothing Then Return
        For ndx As Integer = WRDBForms.Count To 1 Step -1
            CType(WRDBForms(ndx), Form).Close()
        Next
        ActiveBrowser = Nothing
        If MainForm IsNot Nothing Then MainForm.EnableBrowserMenus()
    End Sub

    ''' <summary>
    ''' Returns True when the supervisor is logged in, asking for the project password first if needed.
    ''' </summary>
    Friend Function SupervisorEnabled() As Boolean
        If Project Is Nothing Then Return False
        If Project.IsLoggedIn Then Return True
        If String.IsNullOrEmpty(Project.Password) Then
            Project.IsLoggedIn = True
            Return True
        End If
        Using frm As New frmLogin
            frm.lblInfo.Text = String.Format("Enter the supervisor password for project {0}:", Project.Name)
            If frm.ShowDialog(MainForm) <> DialogResult.OK Then Return False
            If String.Equals(frm.txtPassword.Text.Trim, Project.Password.Trim, StringComparison.InvariantCultureIgnoreCase) Then
                Project.IsLoggedIn = True
            Else
                WarningMsg("The password you entered is not correct.", "", Nothing, False, "WRDB Warning")
            End If
        End Using
        Return Project.IsLoggedIn
    End Function

    ''' <summary>
    ''' True when the user may create and change tables in the project's database; otherwise says so.
    ''' </summary>
    Friend Function HasTablePermissions(ByVal SelectedProject As clsProject) As Boolean
        If SelectedProject IsNot Nothing AndAlso SelectedProject.HasTablePermissions Then Return True
        WarningMsg("You do not have adequate database permissions to create new tables or change existing ones; please contact your database administrator.", "", Nothing, False, "WRDB Warning")
        Return False
    End Function

    ''' <summary>
    ''' Before a command that changes the records of the active browser: when it shows the records of all
    ''' owners, the user is told that the command acts on the records of other users too.
    ''' </summary>
    Friend Sub ShowAllRecordsWarning()
        If ActiveBrowser Is Nothing OrElse Not ActiveBrowser.ShowAllOwnerRecords Then Return
        If ActiveBrowser.TableType <> clsProject.enumTableTypes.Working Then Return
        frmInfoMsg.ShowInfoMsg("Show All Owners", "The active browser shows the records of all owners, so this command applies to records created by other users as well as to your own.")
    End Sub

    ''' <summary>
    ''' The name of the first {prompt} placeholder in a saved query, or "" when it has none.
    ''' </summary>
    Friend Function GetSQLPrompt(ByVal SQL As String) As String
        Dim m As Match = Regex.Match(SQL, "\{([^{}]+)\}")
        If m.Success Then Return m.Groups(1).Value
        Return ""
    End Function

    ''' <summary>
    ''' Asks whether to stop the running job; Yes sets ProgressCancel, which the long jobs check.
    ''' </summary>
    Friend Sub AskCancel()
        If MessageBox.Show("Do you want to cancel the current operation?", "Cancel", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then ProgressCancel = True
    End Sub

    ''' <summary>
    ''' A command on a project database's connection whose values are parameters (each name is given to
    ''' the database's ParameterName, which also gives the placeholder to write into the SQL).
    ''' </summary>
    Friend Function NewCommand(ByVal DB As DBProviders.clsDB, ByVal Sql As String, ByVal Values As List(Of KeyValuePair(Of String, Object))) As Data.Common.DbCommand
        If DB.Connection.State <> ConnectionState.Open Then DB.Connection.Open()
        Dim cmd As Data.Common.DbCommand = DB.Connection.CreateCommand
        For Each kv In Values
            Dim p As Data.Common.DbParameter = DB.Parameter(cmd, DB.ParameterName(kv.Key), If(kv.Value Is Nothing, GetType(String), kv.Value.GetType))
            p.Value = If(kv.Value, DBNull.Value)
            cmd.Parameters.Add(p)
        Next
        cmd.CommandText = Sql
        Return cmd
    End Function

End Module
