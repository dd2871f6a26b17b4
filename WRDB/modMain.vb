''' <summary>
''' The start of WRDB.exe: the library's clsWRDB loads the settings, shows the splash screen and then the main
''' window, which runs until it is closed. Closing the main window saves the settings back and removes the
''' temporary files (clsWRDB.CloseWRDB, called from the main window's FormClosing).
''' </summary>
Module modMain

    <STAThread()>
    Sub Main()
        Dim wrdbLib As New Global.WRDB.Lib.clsWRDB
        wrdbLib.ShowSplashScreen()
        wrdbLib.ShowMainForm()
    End Sub

End Module
