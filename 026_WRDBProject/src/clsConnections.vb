' Keeps the per-machine INI file (WRDB6.ini in the application data folder) that lists projects,
' workspace-wide settings and external database connections, and converts a version 5 setup into
' it. Each public method builds its own clsIniFile on the path from GetIniFileName, reads or
' changes entries, and calls Save after a change, so callers hold no open file between calls.
' Project sections carry connection details and user lists, the _General section carries values
' mirrored in the shared properties, and the ExternalConnection section carries connection keys
' plus mapping keys joined by a backtick. GetProjectList caches its result until the INI path
' changes or ResetProjectList clears it. UpgradeWRDB5_6 copies version 5 settings into application
' settings, into this file and into each reachable project database.
#Region "Imports statements"

Imports System.IO
Imports System.Text
Imports WRDB.Project.modSettings
Imports WRDB.Project.modWRDBProject
Imports WRDB.IniFile
Imports WRDB.DBProviders

#End Region

''' <summary>
''' Every member is Shared; the only state outside the INI file is the shared properties and the
''' cached project list below.
''' </summary>
Public Class clsConnections


    ''' <summary>
    ''' Loaded from the _General section by GetProjectList and written back on every SetProjectInfo
    ''' call.
    ''' </summary>
    Public Shared Property SharedProjectName As String
    ''' <summary>
    ''' Loaded by GetProjectList (False when the key is absent); when True, projects with an empty
    ''' Password key are gathered into ProjectsMissingPassword.
    ''' </summary>
    Public Shared Property RequireProjectPasswords As Boolean
    ''' <summary>
    ''' Cleared and refilled each time GetProjectList rebuilds its list, so it is only current after
    ''' a rebuild, not after a cached return.
    ''' </summary>
    Public Shared Property ProjectsMissingPassword As New List(Of String)
    ''' <summary>
    ''' Holds this default until GetProjectList reads the stored value; SetProjectInfo writes
    ''' whatever this holds back to the _General section.
    ''' </summary>
    Public Shared Property WorkspaceName As String = "WRDB Project Workspace"

    ''' <summary>
    ''' Cache for GetProjectList; Nothing forces the next call to re-read the file.
    ''' </summary>
    Private Shared dictProjectList As Dictionary(Of String, String) = Nothing


    ''' <summary>
    ''' It joins a connection name and a mapping name into one key, e.g. "Conn1`Flow", and also
    ''' separates the fields inside a mapping value, so connection and mapping names must not
    ''' contain it or GetConnectionNames and GetMappingTables read them as the wrong kind of key.
    ''' </summary>
    Public Const Delimiter As String = "`" 'Used with Tables dictionary key

    ''' <summary>
    ''' Get the path to the WRDB.ini file and insure that the directory exists
    ''' </summary>
    ''' <returns>the full path to the WRDB.ini file</returns>
    Private Shared Function GetIniFileName() As String

        ' Every path this class uses starts from this folder, so creating it here lets all callers
        ' assume it exists.
        Dim sIniFilePath As String = clsApplicationSettings.AppDataPath

        ' Any failure to check or create the folder is reported as a FileNotFoundException whose
        ' message carries the folder path, not as the original exception.
        Try
            If Not My.Computer.FileSystem.DirectoryExists(sIniFilePath) Then
                My.Computer.FileSystem.CreateDirectory(sIniFilePath)
            End If
        Catch ex As Exception
            Throw New FileNotFoundException(String.Format("The path to the WRDB6.ini configuration file specified for this computer ({0})" _
                                                          & " could not be accessed, most likely because the path references a network share" _
                                                          & " which is not currently available. This path is stored in the registry and is" _
                                                          & " normally set using the WRDB application by clicking the Config button on the" _
                                                          & " Open Project form. To troubleshoot this issue, try to manually connect to" _
                                                          & " this path using Windows Explorer, and notify your network administrator if" _
                                                          & " you are unable to do so. If you need to reset the path to the WRDB6.ini file," _
                                                          & " contact the WRDB Project Supervisor.", sIniFilePath))
        End Try

        ' The version 6 file is WRDB6.ini. It lives in the same folder as the version 5 WRDB.ini
        ' that IsUpgradeNeeded looks for.
        Return Path.Combine(sIniFilePath, "WRDB6.ini")

    End Function

    ''' <summary>
    ''' Returns False when WRDB6.ini exists with any text; otherwise it returns whether a version 5
    ''' WRDB.ini sits in the same folder, so an empty WRDB6.ini beside a WRDB.ini still counts as
    ''' needing an upgrade.
    ''' </summary>
    Public Shared Function IsUpgradeNeeded() As Boolean
        'Both versions are stored in the same location, so if the 6.0 INI file doesn't exist and the 5.0 INI file does exist,
        'then assume that we need to upgrade.

        If My.Computer.FileSystem.FileExists(GetIniFileName()) AndAlso _
            My.Computer.FileSystem.ReadAllText(GetIniFileName()) <> "" Then
            Return False
        Else

            ' Makes sure the folder exists before testing for the old file in it.
            Dim AppDataPath As String = clsApplicationSettings.AppDataPath
            If Not My.Computer.FileSystem.DirectoryExists(AppDataPath) Then
                My.Computer.FileSystem.CreateDirectory(AppDataPath)
            End If

            Return My.Computer.FileSystem.FileExists(Path.Combine(AppDataPath, "WRDB.ini"))
        End If

    End Function

    ''' <summary>
    ''' Runs only when IsUpgradeNeeded is True, so once WRDB6.ini has content a second call does
    ''' nothing. Application-wide settings are copied first; then each project section is turned
    ''' into a clsProject, written to WRDB6.ini, tested, connected, and its settings stored in that
    ''' project's own database.
    ''' </summary>
    Public Shared Sub UpgradeWRDB5_6()
        If IsUpgradeNeeded() Then


            ' Reads the version 5 file through its own class; FileName is checked before any key
            ' is read.
            Dim objIni As New clsWRDB5IniFile

            If My.Computer.FileSystem.FileExists(objIni.FileName) Then

                'app settings
                clsApplicationSettings.SetKey(enumKey.ShowStartup, objIni.GetKey(clsWRDB5IniFile.enumSection.Application, clsWRDB5IniFile.enumKey.AppShowStartup, CStr(True)))
                ' The last GetKey argument is the fallback when the old file lacks the key;
                ' boolean defaults pass through CStr and become "True" or "False", and print
                ' margins default to "1".
                clsApplicationSettings.SetKey(enumKey.ShowNewProject, objIni.GetKey(clsWRDB5IniFile.enumSection.Application, clsWRDB5IniFile.enumKey.AppShowNewProject, CStr(True)))
                clsApplicationSettings.SetKey(enumKey.ShowGettingStarted, objIni.GetKey(clsWRDB5IniFile.enumSection.Application, clsWRDB5IniFile.enumKey.AppShowGettingStarted, CStr(True)))
                clsApplicationSettings.SetKey(enumKey.CheckUpdates, objIni.GetKey(clsWRDB5IniFile.enumSection.Application, clsWRDB5IniFile.enumKey.AppCheckUpdates, CStr(True)))
                clsApplicationSettings.SetKey(enumKey.UpdateLocation, objIni.GetKey(clsWRDB5IniFile.enumSection.Application, clsWRDB5IniFile.enumKey.AppUpdateLocation, ""))
                clsApplicationSettings.SetKey(enumKey.ExpertMode, objIni.GetKey(clsWRDB5IniFile.enumSection.Application, clsWRDB5IniFile.enumKey.AppExpertMode, CStr(False)))
                clsApplicationSettings.SetKey(enumKey.PromptJournal, objIni.GetKey(clsWRDB5IniFile.enumSection.Application, clsWRDB5IniFile.enumKey.AppPromptJournal, CStr(True)))
                clsApplicationSettings.SetKey(enumKey.UserName, objIni.GetKey(clsWRDB5IniFile.enumSection.Application, clsWRDB5IniFile.enumKey.AppUserName, ""))
                clsApplicationSettings.SetKey(enumKey.PrintMarginsLeft, objIni.GetKey(clsWRDB5IniFile.enumSection.Application, clsWRDB5IniFile.enumKey.AppPrintMarginsLeft, "1"))
                clsApplicationSettings.SetKey(enumKey.PrintMarginsRight, objIni.GetKey(clsWRDB5IniFile.enumSection.Application, clsWRDB5IniFile.enumKey.AppPrintMarginsRight, "1"))
                clsApplicationSettings.SetKey(enumKey.PrintMarginsTop, objIni.GetKey(clsWRDB5IniFile.enumSection.Application, clsWRDB5IniFile.enumKey.AppPrintMarginsTop, "1"))
                clsApplicationSettings.SetKey(enumKey.PrintMarginsBottom, objIni.GetKey(clsWRDB5IniFile.enumSection.Application, clsWRDB5IniFile.enumKey.AppPrintMarginsBottom, "1"))
                clsApplicationSettings.SetKey(enumKey.GridFontName, objIni.GetKey(clsWRDB5IniFile.enumSection.Application, clsWRDB5IniFile.enumKey.AppGridFontName, ""))
                clsApplicationSettings.SetKey(enumKey.GridFontSize, objIni.GetKey(clsWRDB5IniFile.enumSection.Application, clsWRDB5IniFile.enumKey.AppGridFontSize, ""))

                ' The SQL report settings go into the application settings here and are copied
                ' again into every project's settings further down.
                clsApplicationSettings.SetKey(enumKey.SQL_ServerURL, objIni.GetKey(clsWRDB5IniFile.enumSection.Application, clsWRDB5IniFile.enumKey.AppSQLServerURL, ""))
                clsApplicationSettings.SetKey(enumKey.SQL_ReportPath, objIni.GetKey(clsWRDB5IniFile.enumSection.Application, clsWRDB5IniFile.enumKey.AppSQLReportPath, ""))
                clsApplicationSettings.SetKey(enumKey.SQL_UserName, objIni.GetKey(clsWRDB5IniFile.enumSection.Application, clsWRDB5IniFile.enumKey.AppSQLUserName, ""))
                clsApplicationSettings.SetKey(enumKey.SQL_Password, objIni.GetKey(clsWRDB5IniFile.enumSection.Application, clsWRDB5IniFile.enumKey.AppSQLPassword, ""))
                clsApplicationSettings.SetKey(enumKey.SQL_Timeout, objIni.GetKey(clsWRDB5IniFile.enumSection.Application, clsWRDB5IniFile.enumKey.AppSQLTimeout, ""))
                clsApplicationSettings.SetKey(enumKey.SQL_Reports, objIni.GetKey(clsWRDB5IniFile.enumSection.Application, clsWRDB5IniFile.enumKey.AppSQLReports, ""))
                clsApplicationSettings.SetKey(enumKey.Rpt_Heading1, objIni.GetKey(clsWRDB5IniFile.enumSection.Application, clsWRDB5IniFile.enumKey.AppRptHeading1, ""))
                clsApplicationSettings.SetKey(enumKey.Rpt_Heading2, objIni.GetKey(clsWRDB5IniFile.enumSection.Application, clsWRDB5IniFile.enumKey.AppRptHeading2, ""))
                clsApplicationSettings.SetKey(enumKey.Rpt_Language, objIni.GetKey(clsWRDB5IniFile.enumSection.Application, clsWRDB5IniFile.enumKey.AppRptLanguage, ""))
                clsApplicationSettings.SetKey(enumKey.Rpt_Scaling, objIni.GetKey(clsWRDB5IniFile.enumSection.Application, clsWRDB5IniFile.enumKey.AppRptScaling, ""))

                'project settings
                For Each Section As String In objIni.GetProjectNames()
                    ' The Try is per section: an exception anywhere in one project, such as an
                    ' unknown database type name or a failed settings write, drops only that
                    ' project and the loop goes on with the next.
                    Try
                        ' Blank section names and the external connection section are not projects
                        ' and are skipped.
                        If Section.Trim <> "" And Section <> SectionName(enumSection.ExternalConnection) Then

                            ' Selects which project section the following Project-section GetKey
                            ' calls read, so it must come before them.
                            objIni.SetProjectName(Section) 'set the file section being read

                            'Get project info
                            Dim proj As New clsProject
                            proj.Name = Section
                            proj.Description = objIni.GetKey(clsWRDB5IniFile.enumSection.Project, clsWRDB5IniFile.enumKey.Description)
                            ' The stored database type is an enum name parsed to enumDBType and
                            ' passed as an integer; an unknown name throws and the section is
                            ' skipped. DataSource passes through ReplaceMyDocs, the password is
                            ' decrypted, and Timeout defaults to "30".
                            proj.DB = DBProviders.clsDB.GetDataProvider(CInt([Enum].Parse(GetType(DBProviders.clsDB.enumDBType), objIni.GetKey(clsWRDB5IniFile.enumSection.Project, clsWRDB5IniFile.enumKey.DatabaseType))), _
                                                                        clsProject.ReplaceMyDocs(objIni.GetKey(clsWRDB5IniFile.enumSection.Project, clsWRDB5IniFile.enumKey.DataSource)), _
                                                                        objIni.GetKey(clsWRDB5IniFile.enumSection.Project, clsWRDB5IniFile.enumKey.DatabaseName), _
                                                                        objIni.GetKey(clsWRDB5IniFile.enumSection.Project, clsWRDB5IniFile.enumKey.DbUserName), _
                                                                        DecryptText(objIni.GetKey(clsWRDB5IniFile.enumSection.Project, clsWRDB5IniFile.enumKey.DbPassword)), _
                                                                        objIni.GetKey(clsWRDB5IniFile.enumSection.Project, clsWRDB5IniFile.enumKey.Timeout, "30"))
                            ' The project is written to WRDB6.ini before its connection is tested,
                            ' so a project skipped below still appears in the new project list.
                            SetProjectInfo(proj)

                            'skip any connections if the datasource has changed
                            If Not proj.DB.TestConnectionQuick(5) Then
                                ' A project whose database cannot be reached gets no
                                ' project-database settings, but its WRDB6.ini entry stays.
                                Continue For
                            End If

                            'connect to project
                            proj.DB.CreateConnection()

                            'get settings we need to save to project
                            Dim projSettings As New clsProjectSettings(proj)
                            ' These settings are stored per project through clsProjectSettings
                            ' rather than in the INI file.
                            projSettings.SetKey(enumKey.SQL_ServerURL, objIni.GetKey(clsWRDB5IniFile.enumSection.Application, clsWRDB5IniFile.enumKey.AppSQLServerURL, ""))
                            projSettings.SetKey(enumKey.SQL_ReportPath, objIni.GetKey(clsWRDB5IniFile.enumSection.Application, clsWRDB5IniFile.enumKey.AppSQLReportPath, ""))
                            projSettings.SetKey(enumKey.SQL_UserName, objIni.GetKey(clsWRDB5IniFile.enumSection.Application, clsWRDB5IniFile.enumKey.AppSQLUserName, ""))
                            projSettings.SetKey(enumKey.SQL_Password, objIni.GetKey(clsWRDB5IniFile.enumSection.Application, clsWRDB5IniFile.enumKey.AppSQLPassword, ""))
                            projSettings.SetKey(enumKey.SQL_Timeout, objIni.GetKey(clsWRDB5IniFile.enumSection.Application, clsWRDB5IniFile.enumKey.AppSQLTimeout, ""))
                            projSettings.SetKey(enumKey.SQL_Reports, objIni.GetKey(clsWRDB5IniFile.enumSection.Application, clsWRDB5IniFile.enumKey.AppSQLReports, ""))

                            'project settings
                            proj.TitlebarText = objIni.GetKey(clsWRDB5IniFile.enumSection.Project, clsWRDB5IniFile.enumKey.TitleBarText)
                            proj.DesktopGraphicFile = objIni.GetKey(clsWRDB5IniFile.enumSection.Project, clsWRDB5IniFile.enumKey.DesktopGraphic)
                            ' Enum.Parse falls back to "Centered" and "None" only when the key is
                            ' missing; text that is not a member name throws and the project is
                            ' skipped.
                            proj.DesktopGraphicOption = [Enum].Parse(GetType(clsProject.enumDesktopGraphicOption), objIni.GetKey(clsWRDB5IniFile.enumSection.Project, clsWRDB5IniFile.enumKey.DesktopGraphicOption, "Centered"))
                            proj.DesktopColorTheme = [Enum].Parse(GetType(clsProject.enumDesktopColorTheme), objIni.GetKey(clsWRDB5IniFile.enumSection.Project, clsWRDB5IniFile.enumKey.DesktopColorTheme, "None"))
                            proj.WorkingDir = objIni.GetKey(clsWRDB5IniFile.enumSection.Project, clsWRDB5IniFile.enumKey.Path_Working)
                            proj.MasterDir = objIni.GetKey(clsWRDB5IniFile.enumSection.Project, clsWRDB5IniFile.enumKey.Path_Master)
                            proj.SupportDir = objIni.GetKey(clsWRDB5IniFile.enumSection.Project, clsWRDB5IniFile.enumKey.Path_Support)
                            proj.SupportDirProject = objIni.GetKey(clsWRDB5IniFile.enumSection.Project, clsWRDB5IniFile.enumKey.Path_SupportProj)
                            proj.MasterTableName = objIni.GetKey(clsWRDB5IniFile.enumSection.Project, clsWRDB5IniFile.enumKey.MasterTable)
                            ' QueryOption is stored as a number; when missing it defaults to the
                            ' numeric value of Form.
                            proj.QueryOption = CInt(objIni.GetKey(clsWRDB5IniFile.enumSection.Project, clsWRDB5IniFile.enumKey.QueryOption, CStr(clsProject.enumQueryOption.Form)))
                            ' Runs after the connection is open; a View choice is lowered to Table
                            ' when the project lacks table permissions, and every other choice is
                            ' kept.
                            If Not proj.HasTablePermissions And proj.QueryOption = clsProject.enumQueryOption.View Then proj.QueryOption = clsProject.enumQueryOption.Table
                            ' The stored "True"/"False" text is assigned to Boolean properties
                            ' through implicit conversion.
                            proj.WQXVisible = objIni.GetKey(clsWRDB5IniFile.enumSection.Project, clsWRDB5IniFile.enumKey.WQXVisible, CStr(False))
                            proj.SQLDir = objIni.GetKey(clsWRDB5IniFile.enumSection.Project, clsWRDB5IniFile.enumKey.Path_SQL)
                            proj.RptDir = objIni.GetKey(clsWRDB5IniFile.enumSection.Project, clsWRDB5IniFile.enumKey.Path_Rpt)
                            proj.SelectAvailable = objIni.GetKey(clsWRDB5IniFile.enumSection.Project, clsWRDB5IniFile.enumKey.Select_Available)
                            proj.GisQuickList = objIni.GetKey(clsWRDB5IniFile.enumSection.Project, clsWRDB5IniFile.enumKey.GisQuickList, CStr(False))
                            proj.GisQuickTable = objIni.GetKey(clsWRDB5IniFile.enumSection.Project, clsWRDB5IniFile.enumKey.GisQuickTable, CStr(False))
                            proj.GisDirectory = objIni.GetKey(clsWRDB5IniFile.enumSection.Project, clsWRDB5IniFile.enumKey.GisDirectory)
                            proj.GisBasemapStations = objIni.GetKey(clsWRDB5IniFile.enumSection.Project, clsWRDB5IniFile.enumKey.GisBasemapStations)
                            proj.GisBasemapOutput = objIni.GetKey(clsWRDB5IniFile.enumSection.Project, clsWRDB5IniFile.enumKey.GisBasemapOutput)

                            'save to project db
                            projSettings.SetProjectInfo()

                        End If
                    Catch ex As Exception
                        'don't sweat this too much, 
                        'they can always set them up again if we skip some due to an error
                    End Try
                Next


                objIni = Nothing
            End If
        End If
    End Sub

    ''' <summary>
    ''' The next GetProjectList call will re-read the file; SetProjectInfo, DeleteProject,
    ''' RenameProject and ResetConnectionFile do not clear the cache themselves.
    ''' </summary>
    Public Shared Sub ResetProjectList()
        dictProjectList = Nothing
    End Sub
    ''' <summary>
    ''' Returns project names mapped to descriptions, limited to sections the current user may see,
    ''' and refreshes SharedProjectName, RequireProjectPasswords, WorkspaceName and
    ''' ProjectsMissingPassword as a side effect of each rebuild.
    ''' </summary>
    Public Shared Function GetProjectList() As Dictionary(Of String, String)
        ' Static keeps the last INI path across calls, so a changed application data folder forces
        ' a rebuild even when the cache is filled.
        Static sPrevIniFile As String = ""

        If GetIniFileName() = sPrevIniFile AndAlso dictProjectList IsNot Nothing Then
            Return dictProjectList 'no need to rebuild the list if the connection file hasn't changed
        Else
            sPrevIniFile = GetIniFileName()
        End If

        ProjectsMissingPassword.Clear()
        dictProjectList = New Dictionary(Of String, String)
        Dim objIni As New clsIniFile(GetIniFileName, True)
        SharedProjectName = objIni.GetKeyText(SectionName(enumSection._General), enumKey.SharedProjectName.ToString)
        ' Missing key gives False, so passwords are only required when the file says so.
        RequireProjectPasswords = objIni.GetKeyText(SectionName(enumSection._General), enumKey.RequireProjectPasswords.ToString, False)
        WorkspaceName = objIni.GetKeyText(SectionName(enumSection._General), enumKey.WorkspaceName.ToString, "WRDB Project Workspace")


        ' Every section except Application, ExternalConnection, _General and blank names is
        ' treated as a project.
        For Each Section As String In objIni.GetSectionNames
            If Section <> SectionName(enumSection.Application) AndAlso
               Section <> SectionName(enumSection.ExternalConnection) AndAlso
                Section <> SectionName(enumSection._General) AndAlso
               Section.Trim <> "" Then
                ' Both lists are comma-separated names split without trimming and compared with
                ' exact, case-sensitive matches; for "ann, bob" the second entry is " bob", which
                ' does not match "bob".
                Dim allowedUsers As String = objIni.GetKeyText(Section, enumKey.AllowedUsers.ToString)
                Dim prohibitedUsers As String = objIni.GetKeyText(Section, enumKey.ProhibitedUsers.ToString)

                Dim alAllowed As New List(Of String)
                alAllowed.AddRange(allowedUsers.Split(","c))

                Dim alProhibited As New List(Of String)
                alProhibited.AddRange(prohibitedUsers.Split(","c))

                ' A blank AllowedUsers opens the project to everyone; otherwise the user must be
                ' listed. Example: AllowedUsers "ann,bob" and user "bob" passes here, and is then
                ' dropped only if "bob" is also in ProhibitedUsers.
                If allowedUsers.Trim = "" OrElse alAllowed.Contains(clsApplicationSettings.UserName) Then
                    If Not alProhibited.Contains(GetUserName) Then
                        dictProjectList.Add(Section, objIni.GetKeyText(Section, enumKey.Description.ToString))

                        ' Only listed projects are checked, and only when the workspace requires
                        ' passwords.
                        If RequireProjectPasswords AndAlso objIni.GetKeyText(Section, enumKey.Password.ToString) = "" Then
                            ProjectsMissingPassword.Add(Section)
                        End If
                    End If
                End If
            End If
        Next

        Return dictProjectList
    End Function

    ''' <summary>
    ''' The stored DatabaseType text is parsed ignoring case; the result is returned whether or not
    ''' TryParse succeeds.
    ''' </summary>
    Public Shared Function GetProviderType(ProjectName As String) As clsDB.enumDBType
        Dim iniFile As New clsIniFile(GetIniFileName, True)
        Dim sType As String = iniFile.GetKeyText(ProjectName, enumKey.DatabaseType.ToString)
        Dim t As clsDB.enumDBType = CType(9, clsDB.enumDBType)
        [Enum].TryParse(sType, True, t)
        Return t
    End Function

    ''' <summary>
    ''' Returns the stored text as is, without the ReplaceMyDocs or My Documents rooting that
    ''' GetProjectInfo applies.
    ''' </summary>
    Public Shared Function GetDatasource(ProjectName As String) As String
        Dim iniFile As New clsIniFile(GetIniFileName, True)
        Return iniFile.GetKeyText(ProjectName, enumKey.DataSource.ToString)
    End Function


    ''' <summary>
    ''' Saves only when the section was found and removed; False means the file was left untouched.
    ''' </summary>
    Public Shared Function DeleteProject(ProjectName As String) As Boolean
        Dim objIni As New clsIniFile(GetIniFileName, True)
        If objIni.DeleteSection(ProjectName) Then
            objIni.Save()
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Saves only when the rename succeeded; False leaves the file as it was.
    ''' </summary>
    Public Shared Function RenameProject(OldName As String, NewName As String) As Boolean
        Dim objIni As New clsIniFile(GetIniFileName, True)
        If objIni.RenameSection(OldName, NewName) Then
            objIni.Save()
            Return True
        Else
            Return False
        End If
    End Function


    ''' <summary>
    ''' Deletes the whole file, removing every project, connection and _General value at once; the
    ''' GetProjectList cache is not cleared, so call ResetProjectList too for the list to be
    ''' rebuilt.
    ''' </summary>
    Public Shared Sub ResetConnectionFile()
        If My.Computer.FileSystem.FileExists(GetIniFileName) Then
            My.Computer.FileSystem.DeleteFile(GetIniFileName)
        End If

    End Sub

    ''' <summary>
    ''' Rewrites every key of the project's section from the clsProject, then refreshes the _General
    ''' values, sorts and saves the whole file in one pass.
    ''' </summary>
    Public Shared Sub SetProjectInfo(Project As clsProject)
        Dim objIni As New clsIniFile(GetIniFileName, True)

        With Project
            objIni.SetKeyText(.Name, enumKey.Description.ToString, .Description, "alwayscreate")
            objIni.SetKeyText(.Name, enumKey.DatabaseType.ToString, .DB.DatabaseType.ToString, "alwayscreate")
            ' ReplaceMyDocs is applied on write as well as on read, so the stored path matches
            ' what the readers expect.
            objIni.SetKeyText(.Name, enumKey.DataSource.ToString, clsProject.ReplaceMyDocs(.DB.DataSource), "alwayscreate")
            objIni.SetKeyText(.Name, enumKey.DatabaseName.ToString, .DB.DatabaseName, "alwayscreate")
            objIni.SetKeyText(.Name, enumKey.Timeout.ToString, .DB.CommandTimeout, "alwayscreate")
            objIni.SetKeyText(.Name, enumKey.DbUserName.ToString, .DB.UserName, "alwayscreate")
            objIni.SetKeyText(.Name, enumKey.DbPassword.ToString, EncryptText(.DB.Password), "alwayscreate")


            'when saving password, blank number must be used or decryption fails
            objIni.SetKeyText(.Name, enumKey.Password.ToString, EncryptText(IIf(.Password = "", "Blank", .Password)), "alwayscreate")

            ' AllowedUsers is stored exactly as the project holds it; GetProjectList splits it on
            ' commas.
            objIni.SetKeyText(.Name, enumKey.AllowedUsers.ToString, .AllowedUsers, "alwayscreate")

            ' ProhibitedUsers is rebuilt from UserRoles each save rather than kept from the file:
            ' every user with the ReadOnly role is listed. Example: ann ReadOnly, bob with another
            ' role, cy ReadOnly gives "ann,cy".
            Dim prohibited As New List(Of String)


            For Each role As KeyValuePair(Of String, clsProject.enumRoles) In .UserRoles
                If role.Value = clsProject.enumRoles.ReadOnly Then
                    prohibited.Add(role.Key)
                End If
            Next

            Dim sProhibited As String = ""
            ' Joined with bare commas so GetProjectList's exact matching finds each name; an empty
            ' list stores an empty string.
            sProhibited = String.Join(",", prohibited)

            objIni.SetKeyText(.Name, enumKey.ProhibitedUsers.ToString, sProhibited, "alwayscreate")


            ' The shared properties overwrite the _General values on every project save, so they
            ' must hold the intended values before this call.
            objIni.SetKeyText(SectionName(enumSection._General), enumKey.SharedProjectName.ToString, SharedProjectName, "alwayscreate")
            If objIni.GetKeyText(SectionName(enumSection._General), enumKey.RequireProjectPasswords.ToString) = "" Then  'set once then never change
                objIni.SetKeyText(SectionName(enumSection._General), enumKey.RequireProjectPasswords.ToString, False, "alwayscreate")

            End If
            objIni.SetKeyText(SectionName(enumSection._General), enumKey.WorkspaceName.ToString, WorkspaceName, "alwayscreate")


            ' Sorting before Save fixes the order of sections and keys in the written file.
            objIni.Sort()
            objIni.Save()
        End With
    End Sub

    ''' <summary>
    ''' Fills the given clsProject from its section, keyed by its Name; the database provider is
    ''' only created and filled when a known database type is stored.
    ''' </summary>
    Public Shared Sub GetProjectInfo(ByRef Project As clsProject)
        Dim objIni As New clsIniFile(GetIniFileName, True)
        Dim sDbType As String
        With Project

            .Description = objIni.GetKeyText(.Name, enumKey.Description.ToString)

            'when saving password, blank number must be used or decryption fails
            Try
                ' A stored "Blank" maps back to an empty password, and any decryption failure also
                ' yields an empty password instead of an exception.
                .Password = DecryptText(objIni.GetKeyText(.Name, enumKey.Password.ToString))
                If .Password = "Blank" Then .Password = ""
            Catch ex As Exception
                .Password = ""
            End Try

            .AllowedUsers = objIni.GetKeyText(.Name, enumKey.AllowedUsers.ToString)

            ' A missing key defaults to Unknown, which leaves .DB as it was.
            sDbType = objIni.GetKeyText(.Name, enumKey.DatabaseType.ToString, CStr(clsDB.enumDBType.Unknown))
            If [Enum].Parse(GetType(clsDB.enumDBType), sDbType) = clsDB.enumDBType.Unknown Then
                'this is fine for the shared project, no need to set it just yet
            Else
                Try
                    ' The provider is created with empty connection fields and a 30 second
                    ' timeout, then filled from the file below; the Finally closes any connection
                    ' it opened so the project is handed back closed.
                    .DB = DBProviders.clsDB.GetDataProvider(CInt([Enum].Parse(GetType(clsDB.enumDBType), sDbType)), "", "", "", "", 30)
                Catch ex As DBProviders.DbSqlException
                    Throw
                Finally
                    If .DB IsNot Nothing Then .DB.CloseConnection()
                End Try

                .DB.DataSource = clsProject.ReplaceMyDocs(objIni.GetKeyText(.Name, enumKey.DataSource.ToString))
                Select Case .DB.DatabaseType
                    ' File-based providers resolve a relative path under My Documents\WRDB, e.g.
                    ' "Proj\data.mdb" becomes "<My Documents>\WRDB\Proj\data.mdb"; blank or rooted
                    ' paths and all server-based types keep the stored value.
                    Case clsDB.enumDBType.Paradox, clsDB.enumDBType.Access, clsDB.enumDBType.SQL_Server_CE, clsDB.enumDBType.Firebird_Embedded, clsDB.enumDBType.SQLite
                        If .DB.DataSource.Trim <> "" AndAlso Path.IsPathRooted(.DB.DataSource) = False Then
                            .DB.DataSource = Path.Combine(My.Computer.FileSystem.SpecialDirectories.MyDocuments, "WRDB", .DB.DataSource) 'main project file(s), including supporting docs
                        End If
                    Case Else

                End Select

                .DB.DatabaseName = objIni.GetKeyText(.Name, enumKey.DatabaseName.ToString)
                ' Defaults to 30 when the key is missing; non-numeric text makes CInt throw.
                .DB.CommandTimeout = CInt(objIni.GetKeyText(.Name, enumKey.Timeout.ToString, 30))
                .DB.UserName = objIni.GetKeyText(.Name, enumKey.DbUserName.ToString)
                Try
                    ' A password that cannot be decrypted becomes empty rather than stopping the
                    ' load.
                    .DB.Password = DecryptText(objIni.GetKeyText(.Name, enumKey.DbPassword.ToString))
                Catch ex As Exception
                    .DB.Password = ""
                End Try

            End If

        End With
    End Sub

    ''' <summary>
    ''' Matches "[NAME]" anywhere in the raw file text, ignoring case, so the name is found as a
    ''' section header without parsing; ReadAllText throws if the file does not exist.
    ''' </summary>
    Public Shared Function ProjectExists(ProjectName As String) As Boolean
        Dim sCurrentFile As String = My.Computer.FileSystem.ReadAllText(GetIniFileName)
        Return sCurrentFile.ToUpper.Contains("[" & ProjectName.ToUpper & "]")
    End Function

#Region "External Connections"
    ''' <summary>
    ''' Keys without the delimiter are connection names; keys containing it are table mappings and
    ''' are left out.
    ''' </summary>
    Public Shared Function GetConnectionNames() As ArrayList
        Dim objIni As New clsIniFile(GetIniFileName, True)
        Dim alConnections As New ArrayList
        For Each sSectionName As String In objIni.GetKeyNames(SectionName(enumSection.ExternalConnection))
            If Not sSectionName.Contains(Delimiter) And sSectionName.Trim <> "" Then
                alConnections.Add(sSectionName) 'add top level key (aka connection name)
            End If
        Next
        Return alConnections
    End Function

    ''' <summary>
    ''' Removes one mapping key, built the same way as in TableMappingInfo, and saves.
    ''' </summary>
    Public Shared Sub DeleteTableMapping(ConnectionName As String, TableMappingName As String)
        Dim objIni As New clsIniFile(GetIniFileName, True)
        objIni.DeleteKey(ConnectionName & Delimiter & TableMappingName, SectionName(enumSection.ExternalConnection))
        objIni.Save()
    End Sub

    ''' <summary>
    ''' Removes the connection key and every mapping key that starts with the name plus the
    ''' delimiter; including the delimiter keeps "Conn" from removing "Conn2`x".
    ''' </summary>
    Public Shared Sub DeleteConnection(ConnectionName As String)
        Dim objIni As New clsIniFile(GetIniFileName, True)
        For Each sSectionName As String In objIni.GetKeyNames(SectionName(enumSection.ExternalConnection))
            If sSectionName = ConnectionName Or sSectionName.StartsWith(ConnectionName & Delimiter) Then
                objIni.DeleteKey(sSectionName, SectionName(enumSection.ExternalConnection))
            End If
        Next
        objIni.Save()

    End Sub

    ''' <summary>
    ''' Each connection is one key whose value holds the database type name, server, database name,
    ''' user name and encrypted password, separated by tabs.
    ''' </summary>
    Public Shared Property ConnectionInfo(ConnectionName As String) As clsExternalConnection
        Get
            Dim objIni As New clsIniFile(GetIniFileName, True)
            Dim sConnection As String = objIni.GetKeyText(SectionName(enumSection.ExternalConnection), ConnectionName)
            Dim values As String() = sConnection.Split(CChar(vbTab))
            Dim CN As New clsExternalConnection(ConnectionName)
            With CN
                ' An empty or missing value returns a connection carrying only its name; a value
                ' with fewer fields fills only those present, and fields past the fifth are
                ' ignored.
                If sConnection.Trim <> "" Then
                    For i As Integer = 0 To values.Length - 1
                        Select Case i
                            ' Parsing throws when the stored type name is not an enumDBType
                            ' member.
                            Case 0 : .DatabaseType = [Enum].Parse(GetType(DBProviders.clsDB.enumDBType), values(i))
                            Case 1 : .ServerAddress = values(i)
                            Case 2 : .DatabaseName = values(i)
                            Case 3 : .UserName = values(i)
                            Case 4 : .Password = DecryptText(values(i))
                        End Select
                    Next
                End If

            End With

            Return CN
        End Get
        Set(ByVal Connection As clsExternalConnection)
            Dim objIni As New clsIniFile(GetIniFileName, True)
            ' The format uses literal "\t" markers that are turned into real tabs once the fields
            ' are filled in.
            Dim sValue As String = String.Format("{0}\t{1}\t{2}\t{3}\t{4}", _
                                              Connection.DatabaseType.ToString,
                                              Connection.ServerAddress,
                                              Connection.DatabaseName,
                                              Connection.UserName,
                                              EncryptText(Connection.Password)).Replace("\t", vbTab)
            objIni.SetKeyText(SectionName(enumSection.ExternalConnection), ConnectionName, sValue, "alwayscreate")
            Connection = Nothing
            objIni.Save()
        End Set
    End Property

    ''' <summary>
    ''' Returns the mapping names, the part after the delimiter, of every mapping key whose part
    ''' before it equals the connection name exactly.
    ''' </summary>
    Public Shared Function GetMappingTables(ConnectionName As String) As ArrayList
        Dim objIni As New clsIniFile(GetIniFileName, True)
        Dim alTables As New ArrayList
        For Each sSectionName As String In objIni.GetKeyNames(SectionName(enumSection.ExternalConnection))
            If sSectionName.Contains(Delimiter) Then
                If sSectionName.Split(Delimiter)(0) = ConnectionName Then 'mapping belongs to this connection
                    alTables.Add(sSectionName.Split(Delimiter)(1)) 'add child key (aka mapping table name)
                End If
            End If

        Next
        Return alTables
    End Function

    ''' <summary>
    ''' A mapping value holds nine backtick-separated fields: table name, field names, available
    ''' stations, selected stations, available parameters, selected parameters, start date, end date
    ''' and bypass flag; list fields hold tab-separated items.
    ''' </summary>
    Public Shared Property TableMappingInfo(ConnectionName As String, TableConnectionName As String) As clsTableMapping
        Get
            Dim objIni As New clsIniFile(GetIniFileName, True)
            'looking to store:
            ' TableName
            ' FieldName1, FieldName2
            ' Value1, Value2 '
            ' Value1\Value2 - group parm and station in one setting and sql can be built with Like clause
            ' *Multi-Station (datatype, e.g. tblTDA, second field of TableName..if exists then need to Link using ParmField)
            ' HasAuxData, ParmField 'the field name that links to the station, if in the table
            ' StartDate, EndDate 

            Dim TableMapping As New clsTableMapping(TableConnectionName)
            ' A missing key reads as an empty string, which splits to one empty field: TableName
            ' is "", every list stays empty, the dates are open and BypassMapping is False.
            Dim sMapping As String = objIni.GetKeyText(SectionName(enumSection.ExternalConnection), ConnectionName & Delimiter & TableConnectionName)
            Dim values() As String = sMapping.Split(Delimiter)
            With TableMapping

                'check for settings one setting at a time
                'in case we've added more options since initial setup
                .TableName = values(0) '.TableName field

                ' Each later field is checked by length as well as content, so values written with
                ' fewer fields still load, with the missing fields left at their defaults.
                If values.Length >= 2 AndAlso values(1) <> "" Then '.alFieldNames field
                    .alFieldNames.AddRange(values(1).Split(CChar(vbTab)))
                End If

                If values.Length >= 3 AndAlso values(2) <> "" Then '.alAvailStations field
                    .alAvailStations.AddRange(values(2).Split(CChar(vbTab)))
                End If

                If values.Length >= 4 AndAlso values(3) <> "" Then '.alSelectedStations field
                    .alSelectedStations.AddRange(values(3).Split(CChar(vbTab)))
                End If

                If values.Length >= 5 AndAlso values(4) <> "" Then '.AlAvailAvailParameters field
                    .alAvailParameters.AddRange(values(4).Split(CChar(vbTab)))
                End If

                If values.Length >= 6 AndAlso values(5) <> "" Then '.AlAvailSelectedParameters field
                    .alSelectedParameters.AddRange(values(5).Split(CChar(vbTab)))
                End If

                ' A missing or unparseable date means the range is open on that side. Dates are
                ' read back in the MM/dd/yyyy form the setter writes.
                Dim dt As Date
                If values.Length >= 7 AndAlso Date.TryParseExact(values(6), "MM/dd/yyyy", Globalization.CultureInfo.CurrentCulture, Globalization.DateTimeStyles.None, dt) Then '.MinDate field
                    .MinDate = dt
                Else
                    .MinDate = Date.MinValue
                End If

                If values.Length >= 8 AndAlso Date.TryParseExact(values(7), "MM/dd/yyyy", Globalization.CultureInfo.CurrentCulture, Globalization.DateTimeStyles.None, dt) Then '.MaxDate field
                    .MaxDate = dt
                Else
                    .MaxDate = Date.MaxValue
                End If

                ' Only "true" or "false", in any case, are converted; any other text gives False
                ' instead of a conversion error.
                If values.Length >= 9 AndAlso (values(8).ToUpper = "TRUE" Or values(8).ToUpper = "FALSE") Then '.BypassMapping field
                    .BypassMapping = CBool(values(8))
                Else
                    .BypassMapping = False
                End If

            End With

            Return TableMapping
        End Get
        Set(TableMapping As clsTableMapping)
            ' Writes the whole mapping as one key under ExternalConnection, replacing any earlier
            ' value for the same connection and mapping name.
            Dim objIni As New clsIniFile(GetIniFileName, True)

            'looking to store:
            ' TableName
            ' FieldName1, FieldName2
            ' Value1, Value2 '
            ' Value1\tValue2 - group parm and station in one setting and sql can be built with Like clause
            ' *Multi-Station (datatype, e.g. tblTDA, second field of TableName..if exists then need to Link using ParmField)
            ' HasAuxData, ParmField 'the field name that links to the station, if in the table
            ' StartDate, EndDate 

            Dim sFieldNames As String = ""
            For Each fieldname As String In TableMapping.alFieldNames
                sFieldNames &= IIf(sFieldNames = "", "", vbTab) & fieldname
            Next

            ' Each list is joined with tabs; a list that is Nothing writes an empty field so the
            ' field positions stay fixed.
            Dim sbStations As New StringBuilder("")
            If TableMapping.alAvailStations IsNot Nothing Then
                For Each sStation As String In TableMapping.alAvailStations
                    sbStations.Append(IIf(sbStations.Length = 0, "", vbTab) & sStation)
                Next
            End If

            Dim sbSelectedStations As New StringBuilder("")
            If TableMapping.alSelectedStations IsNot Nothing Then
                For Each sStation As String In TableMapping.alSelectedStations
                    sbSelectedStations.Append(IIf(sbSelectedStations.Length = 0, "", vbTab) & sStation)
                Next
            End If
            Dim sbSelectedParameters As New StringBuilder("")
            If TableMapping.alSelectedParameters IsNot Nothing Then
                For Each sParameter As String In TableMapping.alSelectedParameters
                    sbSelectedParameters.Append(IIf(sbSelectedParameters.Length = 0, "", vbTab) & sParameter)
                Next
            End If

            Dim sbAvailableParameters As New StringBuilder("")
            If TableMapping.alAvailParameters IsNot Nothing Then
                For Each sParameter As String In TableMapping.alAvailParameters
                    sbAvailableParameters.Append(IIf(sbAvailableParameters.Length = 0, "", vbTab) & sParameter)
                Next
            End If

            ' Placeholder {0} is the delimiter and {1} to {9} fill the fields in the order the
            ' getter reads them, available parameters before selected ones. The "/" in MM/dd/yyyy
            ' is the current culture's date separator, matching the getter's CurrentCulture parse;
            ' with a slash separator an unset MinDate is written as 01/01/0001 and reads back as
            ' Date.MinValue.
            objIni.SetKeyText(SectionName(enumSection.ExternalConnection),
                              ConnectionName & Delimiter & TableConnectionName,
                              String.Format("{1}{0}{2}{0}{3}{0}{4}{0}{5}{0}{6}{0}{7:MM/dd/yyyy}{0}{8:MM/dd/yyyy}{0}{9}",
                                               Delimiter,
                                               TableMapping.TableName,
                                               sFieldNames,
                                               sbStations.ToString,
                                               sbSelectedStations.ToString,
                                               sbAvailableParameters.ToString,
                                               sbSelectedParameters.ToString,
                                               TableMapping.MinDate.Date,
                                               TableMapping.MaxDate.Date,
                                               TableMapping.BypassMapping), "alwayscreate")
            TableMapping = Nothing
            ' Nothing reaches the file until this Save.
            objIni.Save()

        End Set
    End Property
#End Region

End Class
