Imports WRDB.Project

Friend Module FirstRun

    ''' <summary>
    ''' Stores the initials that WRDB.exe's first-run prompt offers (the login's first three letters), unless this login
    ''' has stored its own, as a first start leaves them: the jobs tag and find the user's records by them, and the main
    ''' window asks for them when it is shown without.
    ''' </summary>
    Friend Sub StoreInitials()
        If clsApplicationSettings.UserName = "" Or Not clsApplicationSettings.LoginName = Environment.UserName Then clsApplicationSettings.UserName = Left(Environment.UserName, 3).ToUpper
    End Sub

End Module
