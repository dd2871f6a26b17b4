' Acts as the application object that launches the standalone main window and also serves a
' MapWindow host through the WRDB.Interfaces.clsWRDB contract. The constructor loads user settings
' into properties and shared module state, and CloseWRDB writes the same settings back and removes
' the temp directory, so the two lists must be kept in step. Standalone use runs ShowMainForm as a
' modal dialog. Hosted use calls GetMainFormMW, then ShowMainFormMW, then CloseMainFormMW, because
' the later two work on the form the first one creates. A background worker keeps the splash
' screen up until CloseSplashScreen cancels it, and update progress from clsUpdates is passed on
' to the main form.
Imports System.ComponentModel
Imports System.Drawing.Printing
Imports System.Reflection
Imports WRDB.Project

Public Class clsWRDB
    Implements WRDB.Interfaces.clsWRDB

    ''' <summary>
    ''' Raised only through RaiseFormClosed, which lets other code in this assembly tell the host
    ''' that WRDB has closed.
    ''' </summary>
    Public Event Closed() Implements Interfaces.clsWRDB.Closed

    ''' <summary>
    ''' Created at the end of the constructor; its Progress and ProgressComplete events are handled
    ''' at the bottom of the class and shown on the main form.
    ''' </summary>
    Friend WithEvents Updates As clsUpdates

    ''' <summary>
    ''' Run by ShowMainForm once the modal main form returns, and only when it is not empty; the
    ''' field is handed to Updates.UpdatesInstalled.
    ''' </summary>
    Private ShutdownCommandline As String = ""
    Private _SkipTempDelete As Boolean = False

    Friend SuspendMapUpdate As Boolean = False
    Friend WRDBGroupName As String = "Water Resources Database"
    Friend WRDBLayerName As String = "WRDB Stations"
    Friend WRDBShapeDirectory As String
    Public WRDBStationTypes As New List(Of String)

    ''' <summary>
    ''' Saved by name in CloseWRDB and read back with Enum.Parse in the constructor, so renaming a
    ''' member makes a stored setting fail to parse.
    ''' </summary>
    Public Enum enumJournalPrompt
        Never
        Validate_Transfer
        Import
        Always
    End Enum
    ''' <summary>
    ''' Saved as its integer value (WRDB_Records = 0, Cross_Tab = 1), so reordering the members
    ''' changes the meaning of stored settings.
    ''' </summary>
    Public Enum enumRDataFrameFormat
        WRDB_Records
        Cross_Tab
    End Enum
    Public Enum enumSelectOption
        SelectActiveCreate
        SelectAllCreate
        SelectActiveAppend
        SelectDrilldown
    End Enum

    ''' <summary>
    ''' Every property from here through RunWithIDE, plus EnableMessaging, is read in the
    ''' constructor and written in CloseWRDB; a new setting only persists between sessions if both
    ''' places are changed.
    ''' </summary>
    Public Property ExpertMode As Boolean
    Public Property AdvancedMenusVisible As Boolean = False

    Public Property ShowStartup As Boolean
    Public Property ShowGettingStarted As Boolean
    Public Property ShowNewProject As Boolean

    Public Property CheckUpdates As Boolean
    Public Property UpdateLocation As String

    Public Property GridFont As Font

    Public Property PromptJournal As enumJournalPrompt

    Public Property ScriptDir As String
    Public Property RStudioDir As String
    Public Property RBinaryDir As String

    Public Property PyCharmDir As String
    Public Property PyBinaryDir As String

    ''' <summary>
    ''' The initializer is replaced by the stored value as the constructor runs.
    ''' </summary>
    Public Property DataFrameFormat As enumRDataFrameFormat = enumRDataFrameFormat.WRDB_Records

    Public Property RunWithIDE As Boolean = False

    ''' <summary>
    ''' The MapWindow host (its IMapWin), set by the MapWindow plug-in before GetMainFormMW.
    ''' </summary>
    Public Property MapWin As Object

    Public Property EnableMessaging As Boolean = True

    'Show Splash - Main Form - Close Splash
    Public Sub New()
        Try
            'Check to see if given program has already been started.
            If Process.GetProcessesByName(Process.GetCurrentProcess.ProcessName).Length > 1 Then
                frmInfoMsg.ShowInfoMsg("Multiple Instances Detected", "You have opened multiple copies of WRDB; please be aware that WRDB is designed as a single-instance application. Data selected in one copy of WRDB will overwrite those from other copies of WRDB if they are accessing the same shared database which can cause unexpected results. Furthermore, most global settings are shared among all running instances of the program.\n\nThe new instance of WRDB will be started, but please use care to avoid accessing the same database from multiple instances.")
            End If

            'save the current dll path in the registry
            DLLPath = IO.Path.GetDirectoryName([Assembly].GetExecutingAssembly().Location)
            ' Only major.minor goes into the key name, so builds that share those two parts
            ' overwrite the same entry.
            SaveSetting("WRDB6", "Defaults", "DLL Path " & My.Application.Info.Version.ToString(2), DLLPath)

            If Not My.Computer.FileSystem.DirectoryExists(clsProject.TempPath) Then
                My.Computer.FileSystem.CreateDirectory(clsProject.TempPath)
            End If

            ' Published to shared module state before the settings load, so other code can reach
            ' this instance.
            MainWRDB = Me

            WRDBForms = New Collection

            ' Settings come back as text such as "True" or "False", and CBool turns them into
            ' flags.
            ShowStartup = CBool(clsApplicationSettings.GetKey(modSettings.enumKey.ShowStartup, "True"))
            ShowNewProject = CBool(clsApplicationSettings.GetKey(modSettings.enumKey.ShowNewProject, "True"))
            ShowGettingStarted = CBool(clsApplicationSettings.GetKey(modSettings.enumKey.ShowGettingStarted, "True"))
            CheckUpdates = CBool(clsApplicationSettings.GetKey(modSettings.enumKey.CheckUpdates, "False"))
            UpdateLocation = clsApplicationSettings.GetKey(modSettings.enumKey.UpdateLocation, "http://updates.example/download/wrdb6/")
            ExpertMode = CBool(clsApplicationSettings.GetKey(modSettings.enumKey.ExpertMode, "False"))
            AdvancedMenusVisible = CBool(clsApplicationSettings.GetKey(modSettings.enumKey.AdvancedMenusVisible, "False"))

            ' A stored name that matches no member throws; the Catch below then skips every
            ' setting after this one and leaves Updates as Nothing.
            PromptJournal = [Enum].Parse(GetType(enumJournalPrompt), clsApplicationSettings.GetKey(modSettings.enumKey.PromptJournal, enumJournalPrompt.Validate_Transfer.ToString))
            If PrintDoc.PrinterSettings.IsValid Then ' without a printer (Mono) the page settings can't be read
                PrintDoc.DefaultPageSettings.Margins.Left = clsApplicationSettings.GetKey(modSettings.enumKey.PageMargin1, "100")
                PrintDoc.DefaultPageSettings.Margins.Right = clsApplicationSettings.GetKey(modSettings.enumKey.PageMargin2, "100")
                PrintDoc.DefaultPageSettings.Margins.Top = clsApplicationSettings.GetKey(modSettings.enumKey.PageMargin3, "100")
                PrintDoc.DefaultPageSettings.Margins.Bottom = clsApplicationSettings.GetKey(modSettings.enumKey.PageMargin4, "100")
            End If
            ' Val reads the leading number of the text, so "8.25" gives 8.25; text that does not
            ' start with a number gives 0.
            GridFont = New Font(clsApplicationSettings.GetKey(modSettings.enumKey.GridFontName, "Tahoma"), CSng(Val(clsApplicationSettings.GetKey(modSettings.enumKey.GridFontSize, "8.25"))))

            ScriptDir = clsApplicationSettings.GetKey(modSettings.enumKey.ScriptDir, "")
            If ScriptDir = "" OrElse Not My.Computer.FileSystem.DirectoryExists(ScriptDir) Then
                'save the default Data Path in the settings (so that scripts can know that location)
                ScriptDir = IO.Path.Combine(MyDataPath(), "Scripts")
            End If
            RBinaryDir = clsApplicationSettings.GetKey(modSettings.enumKey.RBinaryDir, "C:\Program Files\R\R-4.0.2\bin")
            RStudioDir = clsApplicationSettings.GetKey(modSettings.enumKey.RStudioDir, "C:\Program Files\RStudio\bin")
            PyBinaryDir = clsApplicationSettings.GetKey(modSettings.enumKey.PyBinaryDir, "C:\Users\username\AppData\Local\Programs\Python\Python38")
            PyCharmDir = clsApplicationSettings.GetKey(modSettings.enumKey.PyCharmDir, "C:\Program Files\JetBrains\PyCharm Community Edition 2020.1.1\bin")

            ' Stored as an integer by CloseWRDB, so a stored 1 selects Cross_Tab.
            DataFrameFormat = clsApplicationSettings.GetKey(modSettings.enumKey.DataFrameFormat, enumRDataFrameFormat.WRDB_Records)
            RunWithIDE = clsApplicationSettings.GetKey(modSettings.enumKey.RunWithIDE, False)
            EnableMessaging = clsApplicationSettings.GetKey(modSettings.enumKey.EnableMessaging, "True")

            ' Built last so that it receives the UpdateLocation loaded above.
            Updates = New clsUpdates("WRDB", UpdateLocation)

        Catch excep As Exception
            ' Any failure above ends the loading at that point; later properties keep their
            ' initializers or stay empty.
            ErrorMsg(, excep)
        End Try
    End Sub
    ''' <summary>
    ''' The first call of the hosted sequence; ShowMainFormMW and CloseMainFormMW both use the
    ''' MainFormMW it creates.
    ''' </summary>
    Public Function GetMainFormMW() As Form Implements Interfaces.clsWRDB.GetMainFormMW
        ' ShowMainForm sets this flag back to False for standalone use.
        IsMWForm = True

        MainFormMW = New frmMainMW

        ' Kept hidden; ShowMainFormMW shows it briefly later.
        MainFormMW.Visible = False

        'set MainForm to MainFormMW
        MainForm = MainFormMW

        Return MainFormMW
    End Function

    ''' <summary>
    ''' Runs bwSplash_DoWork; CloseSplashScreen ends it by requesting cancellation.
    ''' </summary>
    Private WithEvents bwSplash As BackgroundWorker
    Private SplashForm As New frmSplash
    Public Sub ShowSplashScreen()
        bwSplash = New BackgroundWorker
        bwSplash.WorkerSupportsCancellation = True
        ' Returns at once; the splash runs on the worker while the caller continues starting up.
        bwSplash.RunWorkerAsync()
    End Sub
    Public Sub CloseSplashScreen()
        If bwSplash IsNot Nothing Then
            ' Only sets CancellationPending; the worker loop notices it within about 100 ms and
            ' then closes the form.
            bwSplash.CancelAsync()
        End If
        ' Processes pending window messages on the calling thread before startup goes on.
        Application.DoEvents()
    End Sub

    Private Sub bwSplash_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles bwSplash.DoWork
        ' Shown from the worker thread, which then waits in the loop below until cancellation.
        SplashForm.Show()

        Dim Start As Single = My.Computer.Clock.TickCount
        Application.DoEvents()
        Dim j As Integer = 0

        ' Polls every 100 ms; the splash stays up until CloseSplashScreen is called.
        While bwSplash.CancellationPending = False
            System.Threading.Thread.Sleep(100)
            j += 1
        End While
        SplashForm.Close()
        SplashForm.Dispose()
    End Sub
    Private Sub bwSplash_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles bwSplash.RunWorkerCompleted
        bwSplash.Dispose()
    End Sub

    Public Sub ShowMainForm()
        Try
            'Show MainForm as modal event.
            IsMWForm = False
            ' Replaces any main form set earlier, including a hosted one.
            MainForm = New frmMain
            With MainForm
                ' Blocks until the user closes the main form, which is also what UpdatesInstalled
                ' triggers after installing updates.
                .ShowDialog()
                .Logger.Write("ShowMainForm", "MainForm closed.")

                'The main form may have requested an update; close this process as other commands need to be executed during the installation of the update.
                If ShutdownCommandline <> "" Then
                    .Logger.Write("ShowMainForm", String.Format("Starting process: '{0}'", ShutdownCommandline))
                    ' Started after the dialog has returned, so the command runs once the main
                    ' window is gone.
                    Process.Start(ShutdownCommandline)
                End If
            End With
        Catch excep As Exception
            ErrorMsg(, excep)
        End Try
    End Sub
    Public Sub ShowMainFormView()
        'Show MainForm as modal event.
        IsViewForm = True
        MainForm = New frmMainView
        ' Blocks until the view form is closed.
        MainForm.ShowDialog()
    End Sub

    Public Sub ShowMainFormMW() Implements Interfaces.clsWRDB.ShowMainFormMW
        'To show the main form for use in a parent window: showing it runs its Load and Shown (which open
        'the last project); the host has taken its controls, so the emptied form itself is hidden again.
        'Its MDI area now sits in the host's panel, which Mono can't take as the form's, so browsers open as windows.
        MainFormMW.IsMdiContainer = False
        MainFormMW.Show()
        MainFormMW.Visible = False
    End Sub
    ''' <summary>
    ''' Clears both references after closing, so later checks on MainForm see no form.
    ''' </summary>
    Public Sub CloseMainFormMW() Implements Interfaces.clsWRDB.CloseMainFormMW
        If MainForm IsNot Nothing Then MainForm.Close()
        MainFormMW = Nothing
        MainForm = Nothing
    End Sub
    Public Sub ShowMainFormFullMW()
        'This is a hack - hide unusual behavior of SetWindowPos with tabbed windows.
        MainForm = New frmMain
        With MainForm
            ' Restores the window position saved under the WRDB6 key before the form is first
            ' shown.
            GetWindowPos("WRDB6", MainForm)
            .StatusBarPanelText.Text = CurrentProjectName
            .Text = "WRDB - " & CurrentProjectName
            ' Non-modal, so this method returns while the form stays open.
            .Show()
        End With
    End Sub

    ''' <summary>
    ''' Map notifications from the host are accepted here but have no effect.
    ''' </summary>
    Friend Sub MapMouseMove(ByVal ScreenX As Integer, ByVal ScreenY As Integer) Implements Interfaces.clsWRDB.MapMouseMove

    End Sub

    Friend Sub MapExtentsChanged() Implements Interfaces.clsWRDB.MapExtentsChanged

    End Sub

    Friend Sub ShapesSelected() Implements Interfaces.clsWRDB.ShapesSelected

    End Sub

    Friend Sub RaiseFormClosed()
        RaiseEvent Closed()
    End Sub

    Friend Sub CloseWRDB()
        Try
            ' Records the closed status for the project before the settings are saved.
            If Project IsNot Nothing Then Project.SaveUserInfo(clsUserInfo.enumStatus.Closed)

            clsApplicationSettings.SetKey(modSettings.enumKey.ShowStartup, ShowStartup.ToString)
            clsApplicationSettings.SetKey(modSettings.enumKey.ShowNewProject, ShowNewProject.ToString)
            clsApplicationSettings.SetKey(modSettings.enumKey.ShowGettingStarted, ShowGettingStarted.ToString)
            clsApplicationSettings.SetKey(modSettings.enumKey.CheckUpdates, CheckUpdates.ToString)
            clsApplicationSettings.SetKey(modSettings.enumKey.UpdateLocation, UpdateLocation)
            clsApplicationSettings.SetKey(modSettings.enumKey.ExpertMode, ExpertMode.ToString)
            clsApplicationSettings.SetKey(modSettings.enumKey.AdvancedMenusVisible, AdvancedMenusVisible.ToString)

            clsApplicationSettings.SetKey(modSettings.enumKey.PromptJournal, PromptJournal.ToString)
            clsApplicationSettings.SetKey(modSettings.enumKey.UserName, clsApplicationSettings.UserName)
            ' Margins are saved under the same printer check that guarded loading them.
            If PrintDoc.PrinterSettings.IsValid Then
                clsApplicationSettings.SetKey(modSettings.enumKey.PageMargin1, PrintDoc.DefaultPageSettings.Margins.Left.ToString)
                clsApplicationSettings.SetKey(modSettings.enumKey.PageMargin2, PrintDoc.DefaultPageSettings.Margins.Right.ToString)
                clsApplicationSettings.SetKey(modSettings.enumKey.PageMargin3, PrintDoc.DefaultPageSettings.Margins.Top.ToString)
                clsApplicationSettings.SetKey(modSettings.enumKey.PageMargin4, PrintDoc.DefaultPageSettings.Margins.Bottom.ToString)
            End If

            ' Reads the auto-property's backing field; the size is stored as text for Val to read
            ' back in the constructor.
            If _GridFont IsNot Nothing Then
                clsApplicationSettings.SetKey(modSettings.enumKey.GridFontName, _GridFont.Name)
                clsApplicationSettings.SetKey(modSettings.enumKey.GridFontSize, _GridFont.SizeInPoints.ToString)
            End If

            ' Each path passes through clsProject.ReplaceMyDocs before it is stored.
            clsApplicationSettings.SetKey(modSettings.enumKey.ScriptDir, clsProject.ReplaceMyDocs(ScriptDir))
            clsApplicationSettings.SetKey(modSettings.enumKey.RBinaryDir, clsProject.ReplaceMyDocs(RBinaryDir))
            clsApplicationSettings.SetKey(modSettings.enumKey.RStudioDir, clsProject.ReplaceMyDocs(RStudioDir))
            clsApplicationSettings.SetKey(modSettings.enumKey.PyBinaryDir, clsProject.ReplaceMyDocs(PyBinaryDir))
            clsApplicationSettings.SetKey(modSettings.enumKey.PyCharmDir, clsProject.ReplaceMyDocs(PyCharmDir))

            ' Stored as an integer, matching how the constructor reads it back.
            clsApplicationSettings.SetKey(modSettings.enumKey.DataFrameFormat, CInt(DataFrameFormat))
            clsApplicationSettings.SetKey(modSettings.enumKey.RunWithIDE, RunWithIDE)

            clsApplicationSettings.SetKey(modSettings.enumKey.EnableMessaging, EnableMessaging.ToString)

            If True Or Process.GetProcessesByName(Process.GetCurrentProcess.ProcessName).Length = 1 And Not _SkipTempDelete Then
                'Delete the temp subdirectory.
                Try
                    If My.Computer.FileSystem.DirectoryExists(clsProject.TempPath) Then My.Computer.FileSystem.DeleteDirectory(clsProject.TempPath, FileIO.DeleteDirectoryOption.DeleteAllContents)
                Catch excep1 As Exception
                    ' Rethrown, so a failed delete is reported by the outer Catch for general
                    ' exceptions.
                    Throw
                End Try
            End If

        Catch excep2 As DBProviders.DbSqlException
            ' Database exceptions show only a warning with their message; any other failure goes
            ' to ErrorMsg, and either way the remaining saves are skipped.
            WarningMsg(excep2.Message)
        Catch excep As Exception
            ErrorMsg(, excep)
        End Try
    End Sub
    ''' <summary>
    ''' When updates were installed, closing MainForm ends the ShowDialog call in ShowMainForm,
    ''' which then starts the stored shutdown command line.
    ''' </summary>
    Friend Function UpdatesInstalled(ByVal ShowIsUpdatedMsg As Boolean) As Boolean
        If Updates.UpdatesInstalled(UpdateLocation, ShowIsUpdatedMsg, ShutdownCommandline) Then
            MainForm.Close()
            Return True
        Else
            Return False
        End If
    End Function

    Public Function DataProviderAvailable(ByVal ProjectName As String) As Boolean
        ' Looks up the provider type configured for the project name and checks it with the
        ' overload below.
        Return DataProviderAvailable(clsConnections.GetProviderType(ProjectName))
    End Function
    <CLSCompliant(False)>
    Public Function DataProviderAvailable(ByVal dbType As DBProviders.clsDB.enumDBType) As Boolean
        If DBProviders.clsDB.EnumDataProviders.Contains(dbType) Then
            Return True
        Else
            ' The splash is closed first so the warning is not hidden behind it during startup.
            CloseSplashScreen()
            WarningMsgFmt("The selected data provider ({0}) is supported by WRDB but the necessary libraries for that provider were not found; please reinstall WRDB.", dbType.ToString)
            Return False
        End If
    End Function

    Private Sub Updates_Progress(ByVal Value As Long, ByVal MaxValue As Long, ByVal Text As String) Handles Updates.Progress
        ' Progress is shown as a blocks-style bar on the main form.
        MainForm.WriteProgress(Value, MaxValue, Text, ProgressBarStyle.Blocks, False)
    End Sub

    Private Sub Updates_ProgressComplete() Handles Updates.ProgressComplete
        MainForm.ProgressComplete()
    End Sub

End Class
