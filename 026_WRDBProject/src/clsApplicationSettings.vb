Imports WRDB.Project.modSettings

''' <summary>
''' Per-user values go through SaveSetting and GetSetting under application name "WRDB6", which is
''' stored in the current user's registry.
''' </summary>
Public Class clsApplicationSettings

    Private _LoginName As String = ""
    ''' <summary>
    ''' Set only by SetTempAppDataPath. It overrides the stored path for this session and is never
    ''' saved.
    ''' </summary>
    Private Shared _AppDataPath As String = Nothing
    Private Shared _UserName As String = ""


    Public Shared Sub SetKey(ByVal Key As enumKey, ByVal KeyText As String)
        SaveSetting("WRDB6", "Settings", Key.ToString(), KeyText)
    End Sub
    Public Shared Function GetKey(ByVal Key As enumKey, ByVal DefaultKeyText As String) As String
        Return GetSetting("WRDB6", "Settings", Key.ToString(), DefaultKeyText)
    End Function


    Public Shared Sub SetKey(ByVal Section As String, ByVal Key As enumKey, ByVal KeyText As String)
        SaveSetting("WRDB6", Section, Key.ToString(), KeyText)
    End Sub
    Public Shared Function GetKey(ByVal Section As String, ByVal Key As enumKey, ByVal DefaultKeyText As String) As String
        Return GetSetting("WRDB6", Section, Key.ToString(), DefaultKeyText)
    End Function

    ''' <summary>
    ''' Reading AppDataPath can create the WRDB folder, write the registry, or throw
    ''' DirectoryNotFoundException.
    ''' </summary>
    Public Shared Function IsAppDataPathValid() As Boolean
        Return (AppDataPath <> "")
        'if Appdata is "" then it has not been set yet, setting it may throw an exception
        'In anycase, if AppDataPath = "", then Current Directory is used for a path
    End Function

    Public Shared Property AppDataPath() As String
        Get
            'return this session, otherwise look it up from the ini file
            Dim Path As String = ""

            If Not String.IsNullOrEmpty(_AppDataPath) Then Return _AppDataPath

            'try to load the path stored in the ini
            Path = GetKey("General", enumKey.AppDataPath, "")

            ' A stored path that no longer exists returns an empty string, and the fallbacks below
            ' are not tried.
            If Not String.IsNullOrEmpty(Path.Trim()) Then
                If My.Computer.FileSystem.DirectoryExists(Path) Then
                    Return Path
                Else
                    Return ""
                End If
            End If

            'If not in the ini, and the exe folder is set up as a project, load that project and save for later
            If My.Computer.FileSystem.FileExists(IO.Path.Combine(My.Application.Info.DirectoryPath, "WRDB6.ini")) Then

                ' Saved so later calls take the registry branch.
                SetKey("General", enumKey.AppDataPath, My.Application.Info.DirectoryPath)
                Return My.Application.Info.DirectoryPath
            End If

            'try (and quietly fail) to let .NET figure it out, then save to the INI
            Path = Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments, Environment.SpecialFolderOption.DoNotVerify)
            If Not String.IsNullOrEmpty(Path) Then
                Path = IO.Path.Combine(My.Computer.FileSystem.SpecialDirectories.MyDocuments, "WRDB")
                If Not My.Computer.FileSystem.DirectoryExists(Path) Then My.Computer.FileSystem.CreateDirectory(Path)
                SetKey("General", enumKey.AppDataPath, Path)
                Return Path
            End If

            'If we got here, but could not find a path, throw an error
            Throw New System.IO.DirectoryNotFoundException("Could Not find 'My Documents' folder.")
        End Get
        Set(ByVal value As String)
            ' Writes the registry only. A path from SetTempAppDataPath still wins for this
            ' session.
            SetKey("General", enumKey.AppDataPath, value)
        End Set
    End Property

    Public Shared Sub SetTempAppDataPath(ByVal Path As String)
        _AppDataPath = Path
    End Sub

    Public Shared Property UserName() As String
        Get
            ' An empty stored value means the registry is read again on every access.
            If _UserName = "" Then
                ' Only the first three characters are kept, uppercased, e.g. "abcd" becomes "ABC".
                _UserName = Left(GetKey(enumKey.UserName, ""), 3).ToUpper()
            End If
            Return _UserName
        End Get
        Set(ByVal value As String)
            ' This session keeps the value as given, while the registry keeps it truncated and
            ' uppercased.
            _UserName = value
            SetKey(enumKey.UserName, Left(value.ToUpper(), 3))

            ' Setting the initials also records the current Windows login name.
            LoginName = Environment.UserName
        End Set
    End Property


    Public Shared Property LoginName() As String
        Get
            Return GetKey(enumKey.LoginName, "")
        End Get
        Set(ByVal value As String)
            SetKey(enumKey.LoginName, value)
        End Set
    End Property

    Public Shared Sub ResetEditTime()
        ' Invariant culture keeps the stored text the same whatever the user's locale.
        SetKey(enumKey.LastEditTime, Now.ToString(System.Globalization.CultureInfo.InvariantCulture.DateTimeFormat))
    End Sub
End Class
