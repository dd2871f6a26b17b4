''' <summary>
''' The start of BMDUtil.exe: it shows the main window, which reads the command line itself (see frmBMDUtil_Shown).
''' </summary>
Module modBMDUtil

    ''' <summary>
    ''' The main window, for other modules to reach.
    ''' </summary>
    Friend BMDUtilForm As frmBMDUtil

    <STAThread()>
    Sub Main()
        Application.EnableVisualStyles()
        Application.Run(New frmBMDUtil)
    End Sub

End Module
