' Loads and saves a project's settings, which live in a database table with section, key and
' setting columns. The constructor reads the 'Project' and 'Security' rows into a two-level sorted
' dictionary. GetProjectInfo then copies those values onto the project object, using defaults for
' missing keys. SetProjectInfo does the reverse: it clears the dictionary, refills it from the
' project and calls Save, which writes everything in one transaction. CheckTable runs before the
' first read and before each write, and it records whether the settings source is a view, in which
' case nothing is written.
Imports System.Data.Common
Imports WRDB.Project.modSettings
Imports WRDB.DBProviders

Public Class clsProjectSettings

    Private _Project As clsProject
    ''' <summary>
    ''' Set only by CheckTable; while True, Save returns without touching the database, so changes
    ''' stay in memory.
    ''' </summary>
    Private SettingsIsView As Boolean = False
    ''' <summary>
    ''' Maps section name to key name to setting text. Lookups use the default string comparer, so
    ''' section and key names must match exactly, including case.
    ''' </summary>
    Private _Settings As New SortedDictionary(Of String, SortedDictionary(Of String, String))()

    ''' <summary>
    ''' When there is no project, no database or the quick connection test fails, the constructor
    ''' returns with an empty dictionary. Every later GetKey call then yields its default.
    ''' </summary>
    Public Sub New(ByRef Project As clsProject)
        _Project = Project

        If Project Is Nothing OrElse Project.DB Is Nothing Then Exit Sub

        ' The connection is opened here and closed in the Finally block, which also runs if
        ' CheckTable or the query throws.
        Project.DB.CreateConnection()

        If Not Project.DB.TestConnectionQuick(10) Then Exit Sub

        Dim rst As DbDataReader = Nothing
        Try
        CheckTable()

        With _Project
            ' Only the Project and Security sections are loaded; rows in any other section are
            ' neither read here nor rewritten by Save.
            rst = .DB.ExecuteReader("SELECT SECTIONNAME, KEYNAME, SETTING FROM {0} WHERE SECTIONNAME IN ('Project','Security')",
                                                .DB.FullTableName(.TableName(clsProject.enumTableTypes.Settings)))
            Dim sSection As String
            Dim sKey As String
            Dim sSetting As String

            While (rst IsNot Nothing AndAlso rst.Read())
                sSection = ""
                sKey = ""
                sSetting = ""

                ' NULL columns become empty strings, so a row with a NULL section lands under the
                ' section "".
                If Not rst.IsDBNull(0) Then sSection = rst.GetString(0)
                If Not rst.IsDBNull(1) Then sKey = rst.GetString(1)
                If Not rst.IsDBNull(2) Then sSetting = rst.GetString(2)

                ' If the table holds duplicate section/key rows, each later row overwrites the
                ' earlier one, so the last row read wins.
                SetKey(sSection, sKey, sSetting)
            End While
        End With
        Finally
            If rst IsNot Nothing Then rst.Close()

            _Project.DB.CloseConnection()
        End Try

    End Sub

    ''' <summary>
    ''' If the settings object is a view, it is used as is. If a table exists with all three needed
    ''' columns, it is kept. Otherwise the table is dropped and recreated, losing any rows it held,
    ''' but only when the database reports table permissions. Without permissions, it rethrows a
    ''' recorded exception or, if there is none, returns and leaves the table unchanged.
    ''' </summary>
    Private Sub CheckTable()
        With _Project

            SettingsIsView = .DB.ViewExists(.TableName(clsProject.enumTableTypes.Settings))

            If SettingsIsView Then Exit Sub

            If .TableExists(clsProject.enumTableTypes.Settings, "") Then

                Dim Cols As List(Of String) = .DB.GetColumnList(.TableName(clsProject.enumTableTypes.Settings))
                ' GetColumnList reports failure through LastException instead of throwing, so the
                ' error is raised here.
                If Not .DB.LastException Is Nothing Then Throw .DB.LastException

                If Cols.Contains("SECTIONNAME") AndAlso
                   Cols.Contains("KEYNAME") AndAlso
                   Cols.Contains("SETTING") Then Exit Sub
            End If

            If .DB.HasTablePermissions() Then
                .DeleteTable(.TableName(clsProject.enumTableTypes.Settings), True)
                .CreateTable(clsProject.enumTableTypes.Settings, "")
            ElseIf Not .DB.LastException Is Nothing Then
                Throw .DB.LastException

            End If
        End With
    End Sub

#Region " gets "
    ''' <summary>
    ''' A missing section or a missing key both give DefaultValue. For example, GetKey("Security",
    ''' "X", "") returns "" when no Security rows were loaded.
    ''' </summary>
    Private Function GetKey(ByVal Section As String, ByVal Key As String, ByVal DefaultValue As String) As String
        If _Settings.ContainsKey(Section) Then
            If _Settings(Section).ContainsKey(Key) Then
                Return _Settings(Section)(Key)
            Else
                Return DefaultValue
            End If
        Else
            Return DefaultValue
        End If
    End Function

    Private Function GetKey(ByVal Section As String, ByVal Key As enumKey, ByVal DefaultValue As String) As String
        Return GetKey(Section, Key.ToString(), DefaultValue)
    End Function

    ''' <summary>
    ''' The public overloads always read the Project section; Security entries are reached only
    ''' through the private overloads.
    ''' </summary>
    Public Function GetKey(ByVal Key As enumKey, ByVal DefaultValue As String) As String
        Return GetKey("Project", Key, DefaultValue)
    End Function

    Public Function GetKey(ByVal Key As String, ByVal DefaultValue As String) As String
        Return GetKey("Project", Key, DefaultValue)
    End Function

    ''' <summary>
    ''' Returns a new list of the key names, or an empty list when the section is absent, so callers
    ''' can iterate without a null check.
    ''' </summary>
    Public Function GetKeyNames(ByVal Section As String) As List(Of String)
        If _Settings.ContainsKey(Section) Then
            Return _Settings(Section).Keys().ToList()
        Else
            Return New List(Of String)
        End If
    End Function
#End Region

#Region " sets "
    ''' <summary>
    ''' Creates the section on first use, then adds the key or overwrites its value.
    ''' </summary>
    Private Sub SetKey(ByVal Section As String, ByVal Key As String, ByVal Value As String)
        If Not _Settings.ContainsKey(Section) Then
            _Settings.Add(Section, New SortedDictionary(Of String, String))
        End If

        If Not _Settings(Section).ContainsKey(Key) Then
            _Settings(Section).Add(Key, Value)
        Else
            _Settings(Section)(Key) = Value
        End If
    End Sub

    Private Sub SetKey(ByVal Section As String, ByVal Key As enumKey, Value As String)
        SetKey(Section, Key.ToString(), Value)
    End Sub

    Public Sub SetKey(ByVal Key As enumKey, ByVal Value As String)
        SetKey("Project", Key, Value)
    End Sub

    Public Sub SetKey(ByVal Key As String, ByVal Value As String)
        SetKey("Project", Key, Value)
    End Sub

    ''' <summary>
    ''' Only the in-memory entry goes. Save deletes and reinserts rows only for keys still in the
    ''' dictionary, so an existing database row for this key is left as it is.
    ''' </summary>
    Public Sub RemoveKey(ByVal Key As enumKey)
        If _Settings.ContainsKey("Project") AndAlso _Settings("Project").ContainsKey(Key.ToString()) Then
            _Settings("Project").Remove(Key.ToString())
        End If
    End Sub
#End Region

    ''' <summary> gets project info based on the key names in modSettings </summary>
    Public Sub GetProjectInfo()

        ' Reads only the dictionary filled by the constructor and does not query the database
        ' again.
        If _Project Is Nothing OrElse _Project.DB Is Nothing Then Exit Sub

        With _Project
            .TitlebarText = GetKey(enumKey.TitleBarText, "")
            .DesktopGraphicFile = clsProject.ReplaceMyDocs(GetKey(enumKey.DesktopGraphic, ""))
            ' Enum.Parse throws ArgumentException when the stored text is neither a member name
            ' nor a number of the enum; the same holds for the other Enum.Parse calls below.
            .DesktopGraphicOption = [Enum].Parse(GetType(clsProject.enumDesktopGraphicOption), GetKey(enumKey.DesktopGraphicOption, "Centered"))
            .DesktopColorTheme = [Enum].Parse(GetType(clsProject.enumDesktopColorTheme), GetKey(enumKey.DesktopColorTheme, "None"))

            ' A stored value such as "ABC@X" becomes "ABC" through the Split on the next line.
            .SupervisorUserName = GetKey(enumKey.SupervisorUserName, "")
            'Backwards compatability to pre-v2.2
            If .SupervisorUserName.Contains("@") Then .SupervisorUserName = .SupervisorUserName.Split("@"c)(0)

            .WorkingDir = clsProject.ReplaceMyDocs(GetKey(enumKey.Path_Working, ""))
            .MasterDir = clsProject.ReplaceMyDocs(GetKey(enumKey.Path_Master, ""))
            .SupportDir = clsProject.ReplaceMyDocs(GetKey(enumKey.Path_Support, ""))
            .SupportDirProject = clsProject.ReplaceMyDocs(GetKey(enumKey.Path_SupportProj, ""))


            .MasterTableName = GetKey(enumKey.MasterTable, "")

            ' The stored text is converted to Integer implicitly, so non-numeric text throws
            ' InvalidCastException.
            Dim MasterTableCount As Integer = GetKey(enumKey.MasterTableCount, "0")
            .MasterTableList.Clear()

            ' A count of 0 means a single master table is taken from MasterTable. Otherwise keys
            ' are read with a two-digit suffix; a count of 3 reads MasterTableList00,
            ' MasterTableList01 and MasterTableList02, matching what SetProjectInfo writes.
            If MasterTableCount = 0 Then
                .MasterTableAdd(.MasterTableName)
            Else
                For I As Integer = 0 To MasterTableCount - 1
                    .MasterTableAdd(GetKey(enumKey.MasterTableList.ToString() & I.ToString("00"), ""))
                Next

            End If
            .MasterTableListClean()


            ' Keeps MasterTableName consistent with the cleaned list by falling back to its first
            ' entry, or "" when the list is empty.
            If Not .MasterTableList.Contains(.MasterTableName) Then
                If .MasterTableList.Count >= 1 Then
                    .MasterTableName = .MasterTableList(0)
                Else
                    .MasterTableName = ""
                End If
            End If


            'security
            .UserRoles.Clear()
            ' A user whose stored role text does not parse as an enumRoles name is skipped.
            ' TempRole's initial value is never used, because the Add happens only on success.
            For Each User As String In GetKeyNames(SectionName(enumSection.Security))
                If Not .UserRoles.ContainsKey(User) Then
                    Dim TempRole As clsProject.enumRoles = clsProject.enumRoles.ReadOnly
                    If [Enum].TryParse(GetKey(SectionName(enumSection.Security), User, ""), TempRole) Then .UserRoles.Add(User, TempRole)
                End If
            Next
            ' On a parse failure TryParse sets its result to the enum's zero value, and that value
            ' is copied back into UserRoleDefault.
            [Enum].TryParse(GetKey(enumKey.UserRoleDefault, clsProject.enumRoles.ReadOnly.ToString()), .UserRoleDefault)


            ' These strings are implicitly converted to each property's type, so stored values
            ' must be valid for that type.
            .DisplayRecordCount = GetKey(enumKey.DisplayRecordCount, "1")
            .QueryOption = GetKey(enumKey.QueryOption, "1")
            .DataCheckOption = GetKey(enumKey.DataCheckOption, "1")

            .ExtendedFieldSize = GetKey(enumKey.ExtendedFieldSize, "False")
            ' The stored value is ignored; SetProjectInfo therefore always writes False back.
            .StoreObjects = False
            .DisplaySeconds = GetKey(enumKey.DisplaySeconds, "False")

            .WQXVisible = GetKey(enumKey.WQXVisible, "False")

            .GisQuickList = GetKey(enumKey.Gis_QuickList, "False")
            .GisQuickTable = GetKey(enumKey.Gis_QuickTable, "False")

            .GisDirectory = GetKey(enumKey.Gis_Directory, "")
            .GisBasemapStations = GetKey(enumKey.Gis_BasemapStations, "")
            .GisBasemapOutput = GetKey(enumKey.Gis_BasemapOutput, "")
            .GisPointColor = [Enum].Parse(GetType(clsProject.enumGISPointColor), GetKey(enumKey.Gis_PointColor, clsProject.enumGISPointColor.Red.ToString()))
            .GisPointSize = [Enum].Parse(GetType(clsProject.enumGISPointSize), GetKey(enumKey.Gis_PointSize, clsProject.enumGISPointSize.Medium.ToString()))
            .GisClippingLayerFilename = GetKey(enumKey.Gis_ClippingLayerName, "")
            .GisOutputGridSize = GetKey(enumKey.Gis_OutputGridSize, "100")
            .GisNumPoints = GetKey(enumKey.Gis_NumPoints, "5")
            .GisRecalcWeights = GetKey(enumKey.Gis_RecalcWeights, "False")
            .GisAdvancedInterpolation = GetKey(enumKey.Gis_AdvancedInterpolation, "False")
            .GisSimplifyClipping = GetKey(enumKey.Gis_SimplifyClipping, "False")

            .SQLDir = clsProject.ReplaceMyDocs(GetKey(enumKey.Path_SQL, ""))
            ' When no SQL folder is stored, Access projects use the working directory and SQL
            ' Server CE projects use the folder of the data source file. Other database types keep
            ' "".
            If .SQLDir = "" And .DB.DataSource <> "" Then

                Select Case .DB.DatabaseType
                    Case clsDB.enumDBType.Access
                        .SQLDir = .WorkingDir

                    Case clsDB.enumDBType.SQL_Server_CE
                        .SQLDir = IO.Path.GetDirectoryName(.DB.DataSource)

                End Select
            End If

            ' The last fallback, used when the path is empty or the folder does not exist, is a
            ' "Saved Queries" folder under MyDataPath. If MyDataPath returns "", this becomes the
            ' relative path "Saved Queries".
            If .SQLDir = "" OrElse My.Computer.FileSystem.DirectoryExists(.SQLDir) = False Then
                .SQLDir = IO.Path.Combine(MyDataPath(), "Saved Queries")
            End If

            ' Follows the same fallback chain as SQLDir, ending in "Saved Reports".
            .RptDir = clsProject.ReplaceMyDocs(GetKey(enumKey.Path_Rpt, ""))
            If .RptDir = "" And .DB.DataSource <> "" Then

                Select Case .DB.DatabaseType
                    Case clsDB.enumDBType.Access
                        .RptDir = .WorkingDir

                    Case clsDB.enumDBType.SQL_Server_CE
                        .RptDir = IO.Path.GetDirectoryName(.DB.DataSource)

                End Select
            End If

            If .RptDir = "" OrElse My.Computer.FileSystem.DirectoryExists(.RptDir) = False Then
                .RptDir = IO.Path.Combine(MyDataPath(), "Saved Reports")
            End If

            .SelectAvailable = GetKey(enumKey.Select_Available, "False")

            Select Case .DB.DatabaseType
            End Select

            .ReportHeading1 = GetKey(enumKey.Rpt_Heading1, "")
            .ReportHeading2 = GetKey(enumKey.Rpt_Heading2, "")
            ' Val reads only leading numeric text and returns 0 for text that isn't numeric. "3"
            ' gives 3 and "abc" gives 0, so a bad value here cannot throw, unlike the implicit
            ' conversions above.
            .ReportScaling = CInt(Val(GetKey(enumKey.Rpt_Scaling, (3).ToString())))
            .ReportLanguage = CInt(Val(GetKey(enumKey.Rpt_Language, (0).ToString())))

            .CriteriaRegGroup = GetKey(enumKey.CriteriaRegGroup, "")

            .AllowedUsers = GetKey(enumKey.AllowedUsers, "")
            .IncludeInBackup = GetKey(enumKey.AutoBackup, "False")
            .AutoBDL = GetKey(enumKey.AutoBDL, "False")

            .UnitSource = [Enum].Parse(GetType(clsProject.enumUnitSource), GetKey(enumKey.UnitSource, clsProject.enumUnitSource.PCode.ToString()))


        End With

    End Sub

    ''' <summary>
    ''' GetFolderPath with DoNotVerify only tests whether a Documents location is known. The path
    ''' returned is built from SpecialDirectories.MyDocuments, and its WRDB subfolder is created
    ''' when missing. The result is "" when no Documents path is known.
    ''' </summary>
    Friend Function MyDataPath() As String
        Dim Path As String = Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments, Environment.SpecialFolderOption.DoNotVerify)
        If Not String.IsNullOrEmpty(Path) Then
            Path = IO.Path.Combine(My.Computer.FileSystem.SpecialDirectories.MyDocuments, "WRDB")
            If Not My.Computer.FileSystem.DirectoryExists(Path) Then My.Computer.FileSystem.CreateDirectory(Path)
            Return Path
        Else
            Return ""
        End If
    End Function

    ''' <summary> sets project info based on the key names in modSettings, then saves it </summary>
    Public Sub SetProjectInfo()

        ' There is no null check here, so _Project and its DB must be set before calling.
        With _Project

            ' Runs before writing so that Save has a table with the expected columns.
            CheckTable()

            ' After clearing, the dictionary holds only what the lines below write, so users no
            ' longer in UserRoles drop out of the Security section.
            _Settings.Clear()

            SetKey(enumKey.TitleBarText, .TitlebarText)

            SetKey(enumKey.DesktopGraphic, clsProject.ReplaceMyDocs(.DesktopGraphicFile))
            SetKey(enumKey.DesktopGraphicOption, .DesktopGraphicOption.ToString())
            SetKey(enumKey.DesktopColorTheme, .DesktopColorTheme.ToString())

            SetKey(enumKey.SupervisorUserName, .SupervisorUserName)

            SetKey(enumKey.Path_Working, clsProject.ReplaceMyDocs(.WorkingDir))
            SetKey(enumKey.Path_Master, clsProject.ReplaceMyDocs(.MasterDir))
            SetKey(enumKey.Path_Support, clsProject.ReplaceMyDocs(.SupportDir))
            SetKey(enumKey.Path_SupportProj, clsProject.ReplaceMyDocs(.SupportDirProject))

            SetKey(enumKey.MasterTable, .MasterTableName)

            ' The count is written before sorting; Sort reorders the project's own list in place
            ' but keeps its length, so the count still matches the suffixed keys written next.
            SetKey(enumKey.MasterTableCount, .MasterTableList.Count.ToString())
            .MasterTableList.Sort()
            For I As Integer = 0 To .MasterTableList.Count - 1
                SetKey(enumKey.MasterTableList.ToString() & I.ToString("00"), .MasterTableList(I))
            Next

            For Each user As KeyValuePair(Of String, clsProject.enumRoles) In .UserRoles
                SetKey(SectionName(enumSection.Security), user.Key, user.Value.ToString())
            Next
            SetKey(enumKey.UserRoleDefault, .UserRoleDefault.ToString())

            ' CInt stores the numeric form, which matches the "1" defaults that GetProjectInfo
            ' falls back to.
            SetKey(enumKey.DisplayRecordCount, CInt(.DisplayRecordCount).ToString())
            SetKey(enumKey.QueryOption, CInt(.QueryOption).ToString())
            SetKey(enumKey.DataCheckOption, CInt(.DataCheckOption).ToString())

            SetKey(enumKey.ExtendedFieldSize, .ExtendedFieldSize.ToString())
            SetKey(enumKey.StoreObjects, .StoreObjects.ToString())
            SetKey(enumKey.WQXVisible, .WQXVisible.ToString())


            SetKey(enumKey.DisplaySeconds, .DisplaySeconds.ToString())


            SetKey(enumKey.Path_SQL, clsProject.ReplaceMyDocs(.SQLDir))
            SetKey(enumKey.Path_Rpt, clsProject.ReplaceMyDocs(.RptDir))

            SetKey(enumKey.Select_Available, .SelectAvailable.ToString())

            SetKey(enumKey.Gis_QuickList, .GisQuickList.ToString())
            SetKey(enumKey.Gis_QuickTable, .GisQuickTable.ToString())

            SetKey(enumKey.Gis_Directory, .GisDirectory)
            SetKey(enumKey.Gis_BasemapStations, .GisBasemapStations)
            SetKey(enumKey.Gis_BasemapOutput, .GisBasemapOutput)

            SetKey(enumKey.Gis_PointColor, .GisPointColor.ToString())
            SetKey(enumKey.Gis_PointSize, .GisPointSize.ToString())
            SetKey(enumKey.Gis_OutputGridSize, .GisOutputGridSize.ToString())
            SetKey(enumKey.Gis_NumPoints, .GisNumPoints.ToString())
            SetKey(enumKey.Gis_RecalcWeights, .GisRecalcWeights.ToString())
            SetKey(enumKey.Gis_AdvancedInterpolation, .GisAdvancedInterpolation.ToString())
            SetKey(enumKey.Gis_SimplifyClipping, .GisSimplifyClipping.ToString())
            SetKey(enumKey.Gis_ClippingLayerName, .GisClippingLayerFilename)

            SetKey(enumKey.Rpt_Heading1, .ReportHeading1)
            SetKey(enumKey.Rpt_Heading2, .ReportHeading2)
            SetKey(enumKey.Rpt_Scaling, CInt(.ReportScaling).ToString())
            SetKey(enumKey.Rpt_Language, CInt(.ReportLanguage).ToString())

            SetKey(enumKey.CriteriaRegGroup, .CriteriaRegGroup)

            SetKey(enumKey.AllowedUsers, .AllowedUsers)
            SetKey(enumKey.AutoBackup, .IncludeInBackup.ToString())
            SetKey(enumKey.AutoBDL, .AutoBDL.ToString())

            SetKey(enumKey.UnitSource, .UnitSource.ToString())

            ' Writes the whole rebuilt dictionary; this does nothing when the settings are a view.
            Save()
        End With

    End Sub

    ''' <summary>
    ''' The whole Security section is deleted and rewritten, so users removed from UserRoles
    ''' disappear. Project keys are replaced one at a time. Any error rolls back the whole
    ''' transaction and is passed on to the caller.
    ''' </summary>
    Public Sub Save()
        ' With a view as the source there is nothing to write, and the in-memory values are kept.
        If SettingsIsView Then Exit Sub

        With _Project
            ' All deletes and inserts share this transaction, so the table changes either
            ' completely or not at all.
            Dim trans As DbTransaction = .DB.BeginTransaction
            Try

                'no need to delete the project section since we will overwrite its keys below
                .DB.ExecuteNonQuery(trans, String.Format("DELETE FROM {0} WHERE SectionName = '{1}'",
                                                               .FullTableName(clsProject.enumTableTypes.Settings),
                                                               SectionName(enumSection.Security)))
                ' Each key is deleted and then inserted, which replaces the row whether or not it
                ' existed before.
                For Each sec As KeyValuePair(Of String, SortedDictionary(Of String, String)) In _Settings
                    'Delete each key first
                    For Each keys As KeyValuePair(Of String, String) In sec.Value
                        ' Single quotes are doubled for the SQL literal, so It's becomes It''s.
                        ' Keys are cut to 255 characters in both the DELETE and the INSERT, so the
                        ' two statements address the same row.
                        .DB.ExecuteNonQuery(trans,
                                                String.Format("DELETE FROM {0} WHERE SectionName = '{1}' AND KeyName = '{2}'",
                                               .FullTableName(clsProject.enumTableTypes.Settings), sec.Key.Replace("'", "''"),
                                               Left(keys.Key, 255).Replace("'", "''")))
                        ' Values are also cut to 255 characters, so longer settings are stored
                        ' shortened.
                        .DB.ExecuteNonQuery(trans, String.Format("INSERT INTO {0} (SectionName, KeyName, Setting) VALUES ('{1}','{2}', '{3}')",
                                                .FullTableName(clsProject.enumTableTypes.Settings), sec.Key.Replace("'", "''"),
                                               Left(keys.Key, 255).Replace("'", "''"), Left(keys.Value, 255).Replace("'", "''")))

                    Next
                Next

                ' Commits only after every statement succeeds.
                .DB.EndTransaction(trans)
            Catch ex As Exception
                ' The rollback comes before the bare Throw, which passes the original exception to
                ' the caller with its stack trace intact.
                .DB.EndTransaction(trans, clsDB.enumEndTransaction.RollBack)
                Throw
            End Try
        End With

    End Sub

End Class
