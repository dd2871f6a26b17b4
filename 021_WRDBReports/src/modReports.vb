' Starts the reports viewer. It reads the project, report folder and last report from saved
' settings, and shows the configuration dialog if the project is unknown or the folder is blank.
' It then opens the report window modally and saves the name of the report that was selected. The
' module fields hold the project and folder for the rest of the program.
Option Explicit On

Imports WRDB.Project
Imports WRDB.Reports.LibGUIInterface

Module modReports
    Public REGAPP = "WRDBReports"
    Public Project As clsProject
    Public ProjectName As String = ""
    Public ReportDir As String = ""

    <STAThread()>
    Sub Main()
        ShowReports()
    End Sub

    Public Sub ShowReports()
        Try
            Application.EnableVisualStyles()

            Dim strCurrReport As String
            Dim strProjectName As String
            strProjectName = GetSetting(REGAPP, "General", "ProjectName", "")
            ReportDir = GetSetting(REGAPP, "General", "ReportDir", "")
            strCurrReport = GetSetting(REGAPP, "General", "ReportName", "")

            ' Configuration is needed if the saved project is missing from the connection list or
            ' no folder was saved.
            If Not clsConnections.GetProjectList.ContainsKey(strProjectName) Or ReportDir = "" Then
                WarningMsg("This appears to be the first time that you have run WRDB Reports. Please configure the application.", "", Nothing, False, "WRDB Warning")
                Dim frmConfig As New frmConfigWRDB(strProjectName, ReportDir)
                If frmConfig.ShowDialog = Windows.Forms.DialogResult.OK Then
                    strProjectName = frmConfig.ProjectName
                    ReportDir = frmConfig.ReportDir
                    SaveSetting(REGAPP, "General", "ProjectName", strProjectName)
                    SaveSetting(REGAPP, "General", "ReportDir", ReportDir)
                Else
                    ' Cancelling ends the program with nothing saved and no project opened.
                    Exit Sub
                End If

                frmConfig.Dispose()
                frmConfig = Nothing
            End If

            Project = New clsProject(strProjectName, False)
            clsProject.TempData = clsProject.TempPrefix & "WRDBData"

            ' The report is saved by its name in the list; the report window takes its file name.
            Dim frmReports As New frmReporting("", "", "", "", ReportDir, 30, strCurrReport & ".rdl", Project, IsStandAlone:=True)
            ' This blocks until the window closes, so the next line reads the final selection.
            frmReports.ShowDialog()

            strCurrReport = frmReports.cboReports.Text
            ' An empty selection keeps the previously saved report name.
            If strCurrReport <> "" Then SaveSetting(REGAPP, "General", "ReportName", strCurrReport)
        Catch ex As Exception
            ErrorMsg("", ex)
        End Try
    End Sub

End Module
