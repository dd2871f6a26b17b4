' Handles the main form's Output, Help and File-menu commands, most of which act on the rows the
' current user has selected. Output commands check the connection and the selection, collect
' options from a dialog, then read the user's rows from the temporary table (Selected_By equal to
' the user name) and write them to per-PCode folders, an LSPC database, another data table or a
' GIS window. Long operations disable the menus and toolbar through EnableMenus and restore them
' in a Finally block, so an early exit still re-enables them. OutputMove builds on OutputSave: it
' copies first and deletes from the source only after a second confirmation. Help and startup
' commands show messages, launch shell links and, when no projects exist, install samples or
' upgrade settings.
Imports System.ComponentModel.Composition
Imports System.Data.OleDb
Imports System.IO
Imports ICSharpCode.SharpZipLib.Zip
Imports WRDB.Project
Imports WRDB.Data.DataTypes

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Exported under the contract name "Shell" as a ContainerControl for MEF composition. In this
    ''' file only OutputGIS assigns it, each time storing the newest GIS window.
    ''' </summary>
    <Export("Shell", GetType(ContainerControl))>
    Private Shell As ContainerControl

#Region " Output command handlers "

    ''' <summary>
    ''' Writes the selection as one folder per PCode under the chosen destination, with one Paradox
    ''' table or text file per Station_ID inside it. Each station's rows come from the temporary
    ''' table filtered by station, PCode and the current user's Selected_By mark, ordered by
    ''' Date_Time. A failed Paradox export or import leaves through Exit Sub, and the Finally block
    ''' still clears progress and re-enables menus, but no completion message appears.
    ''' </summary>
    Friend Sub OutputExportMult(TableName As String)

        Try
            If Not TestConnection() Then Return
            If Not ConfirmSelection() Then Return

            'Prompt for the export location
            Dim frm As New frmExportMult
            If frm.ShowDialog(Me) = DialogResult.Cancel Then
                frm.Dispose()
                Return
            End If

            ' Menus stay disabled for the whole loop. The Finally block turns them back on,
            ' including after Exit Sub or an exception.
            EnableMenus(False)
            WriteProgressOverall(0, 0, "Initiating multiple export...")

            'Output multiple Paradox files, one for each selected unique PCode
            Dim ListPCode As List(Of String) = Project.DB.GetRecordList(clsProject.TempData, "PCode", "")
            For Each ThisPCode In ListPCode
                ' Progress runs from 0 to Count - 1, so with three PCodes the bar reports 0, 1 and
                ' 2 of 2. The position comes from IndexOf, so it is the first index of that value.
                WriteProgressOverall(ListPCode.IndexOf(ThisPCode), ListPCode.Count - 1, "Exporting PCode = " & ThisPCode)

                'Create the destination folder
                Dim destFolder As String = frm.txtDestFolder.Text & "\" & ThisPCode
                ' Any earlier output for this PCode is wiped so files from a previous run don't
                ' mix with this one. Delete and create failures are swallowed, and if the folder
                ' is missing, a later text-file write into it raises and lands in the outer Catch.
                If My.Computer.FileSystem.DirectoryExists(destFolder) Then
                    Try
                        My.Computer.FileSystem.DeleteDirectory(destFolder, FileIO.DeleteDirectoryOption.DeleteAllContents)
                    Catch ex As Exception
                    End Try
                End If
                Try
                    My.Computer.FileSystem.CreateDirectory(destFolder)
                Catch ex As Exception
                End Try

                'Save Station_ID+PCode combinations to seperate tables under the destination folder ("Station_ID.mdb")
                Dim ListStationID As List(Of String) = Project.DB.GetRecordList(clsProject.TempData, "Station_ID", "WHERE PCode='" & ThisPCode.Replace("'", "''") & "'")
                ' Station IDs are queried only within this PCode. Quotes are doubled so a value
                ' containing an apostrophe stays a valid SQL literal, e.g. A'1 becomes 'A''1'.
                For Each ThisStationID In ListStationID
                    'Build SQL statement for the export, using the current field order
                    Dim SQL As String
                    ' Only Date_Time and Result are exported, and the same SQL feeds both output
                    ' formats.
                    SQL = String.Format("SELECT " & vbCrLf & "    Dta.Date_Time," & vbCrLf & "    Dta.Result " & vbCrLf & _
                                       "FROM " & vbCrLf & "    {0} Dta " & vbCrLf & _
                                       "WHERE " & vbCrLf & "    Dta.Station_ID='{1}' " & vbCrLf & "    AND Dta.PCode='{2}' " & vbCrLf & _
                                          "    AND Selected_By='{3}' " & vbCrLf & "ORDER BY " & vbCrLf & "    Dta.Date_Time", _
                                           Project.FullTableName(enumTableTypes.Temporary), ThisStationID.Replace("'", "''"), ThisPCode.Replace("'", "''"), clsApplicationSettings.UserName.Replace("'", "''"))

                    If frm.cboFileFormat.Text.Contains("Paradox") Then
                        ' The Paradox path goes through one intermediate text file in the temp
                        ' folder, overwritten for each station. That file is then imported as a
                        ' table named after the station, using the Master table template.
                        If Not Project.ExportTable("", clsProject.TempPath & "\Export.txt", SQL, False) Then
                            Exit Sub
                        End If

                        ' Provider availability is checked for every station, and the command
                        ' stops silently if it is missing.
                        If Not MainWRDB.DataProviderAvailable(DBProviders.clsDB.enumDBType.Paradox) Then
                            Exit Sub
                        End If
                        Dim DestDB As DBProviders.clsDB = DBProviders.clsDB.GetDataProvider(DBProviders.clsDB.enumDBType.Paradox, destFolder, "", "", "", 30)
                        If Not DestDB.ImportTable(ThisStationID, clsProject.TempPath & "\Export.txt", Project.GetTableTemplate(enumTableTypes.Master), False, False) Then
                            DestDB.Dispose()
                            Exit Sub
                        End If
                        DestDB.Connection.Close()
                        DestDB.Connection.Dispose()
                        DestDB.Dispose()
                        DestDB = Nothing
                    Else
                        ' False overwrites any existing file of the same name, although the folder
                        ' was emptied above.
                        Dim swExport As New StreamWriter(String.Format("{0}\{1}.txt", destFolder, ThisStationID), False)

                        Dim dbrdr As Common.DbDataReader = Project.DB.ExecuteReader(SQL, CommandBehavior.Default)
                        Do While Not dbrdr Is Nothing AndAlso dbrdr.Read
                            ' Null dates are written as 1/1/2000 and null results as 0, so every
                            ' row yields a line rather than being skipped.
                            Dim DateValue As Object = TestNull(dbrdr.GetValue(0), MyCDate("1/1/2000"))
                            Dim StringDateValue As String = MyCDate(DateValue).ToString(MyDateTimeFormat)
                            Dim DblResult As Double = TestNull(dbrdr.GetValue(1), 0)
                            If frm.cboDateFormat.Text.Contains("Julian") Then
                                ' In Julian format the date becomes decimal days since the
                                ' reference date, with 4 places. For example, 36 hours after the
                                ' reference gives "1.5000", and 1234.5 days gives "1234.5000",
                                ' without group separators.
                                StringDateValue = MyCDate(DateValue).Subtract(frm.dtRefDate.Value).TotalDays.ToString("F4")
                            End If

                            ' Tab is the default delimiter. Only a format whose text contains
                            ' "Space" switches to a single space.
                            Dim delimeter As Char = vbTab
                            If frm.cboFileFormat.Text.Contains("Space") Then
                                delimeter = " "
                            End If
                            ' Results are rounded to three decimals, so 12.34567 is written as
                            ' 12.346. Each line is the date, the delimiter, then the value.
                            swExport.WriteLine(String.Format("{0}{1}{2}", StringDateValue, delimeter, Math.Round(DblResult, 3)))
                        Loop
                        ' The next station's query runs on the same connection (PostgreSQL refuses it while a reader is open).
                        If dbrdr IsNot Nothing Then dbrdr.Close()
                        swExport.Close()
                        swExport.Dispose()
                    End If
                Next
            Next

            frmInfoMsg.ShowInfoMsg("Export Multiple", "All stations and PCodes have been exported to Paradox tables under the directory {0}.", frm.txtDestFolder.Text)
            frm = Nothing

        Catch ex As Exception
            ErrorMsg("", ex)
        Finally
            ProgressCompleteOverall()
            EnableMenus(True)
        End Try
    End Sub

    ''' <summary>
    ''' Asks for an existing LSPC Access database and remembers its path in the registry settings
    ''' for next time. It then hands the path to frmExportLSPC, which does the export. Cancelling
    ''' the file dialog or having no records leaves without running the export form.
    ''' </summary>
    Friend Sub OutputLSPC(TableName As String)
        Try
            If Not TestConnection() Then Exit Sub
            If Not ConfirmSelection() Then Exit Sub
            Dim TempDB As String

            'Prompt for the output LSPC database
            Dim dlgOpen As New OpenFileDialog
            dlgOpen.AddExtension = True
            dlgOpen.CheckPathExists = True
            ' The default is an empty string, so on first use the dialog opens with no file name
            ' filled in.
            dlgOpen.FileName = GetSetting("WRDB6", "LSPCExport", "Database", "")
            dlgOpen.SupportMultiDottedExtensions = False
            dlgOpen.DefaultExt = ".mdb"
            dlgOpen.Filter = "LSPC Access Database File (*.mdb)|*.mdb"
            ' Only an existing database can be chosen, so this command never creates one.
            dlgOpen.CheckFileExists = True
            dlgOpen.ValidateNames = True
            If dlgOpen.ShowDialog(Me) = DialogResult.OK Then
                TempDB = dlgOpen.FileName
                SaveSetting("WRDB6", "LSPCExport", "Database", TempDB)
            Else
                Exit Sub
            End If
            dlgOpen = Nothing

            ' The record count is checked after the database is picked, so the path is saved even
            ' when the export then stops for lack of records.
            If ActiveBrowser.GetRecordCount() = 0 Then
                WarningMsg("You must select some records before you can use this utility.", "", Nothing, False, "WRDB Warning")
                Exit Sub
            End If

            Dim frm As New frmExportLSPC(TempDB)
            ' Exceptions thrown while the export form is showing are swallowed here and never
            ' reach the outer ErrorMsg. Close and Dispose run either way.
            Try
                frm.ShowDialog(Me)
            Catch ex As Exception
            Finally
                frm.Close()
                frm.Dispose()
            End Try
            frm = Nothing

        Catch ex As Exception
            ErrorMsg("", ex)
        Finally
            ' These calls run even though this command never disables menus, so every path ends
            ' with the form in its idle state.
            ProgressComplete()
            EnableMenus(True)
        End Try
    End Sub

    ''' <summary>
    ''' Uses the same opening sequence as the other export commands: connection, selection, then the
    ''' options dialog. Cancel returns before the menus are disabled.
    ''' </summary>
    Friend Sub OutputJoin(TableName As String)
        Try
            If Not TestConnection() Then Return
            If Not ConfirmSelection() Then Return

            'Prompt for the export location and basic options
            Dim frm As New frmExportJoin
            If frm.ShowDialog(Me) = DialogResult.Cancel Then
                frm.Dispose()
                Return
            End If

            EnableMenus(False)
            WriteProgressOverall(0, 0, "Initiating joined export...")


            frm = Nothing

        Catch ex As Exception
            ErrorMsg("", ex)
        Finally
            ProgressCompleteOverall()
            EnableMenus(True)
        End Try
    End Sub

    ''' <summary>
    ''' Appends the user's selected rows from the temporary table to a chosen Master or Working
    ''' table. It exports them to a temp text file, then imports that file into the destination.
    ''' DestTable is set ByRef only when an already open browser shows the destination; otherwise it
    ''' keeps the caller's value. Any failed step returns False, after the Finally block re-enables
    ''' menus and deletes the temp file.
    ''' </summary>
    Friend Function OutputSave(Optional ByRef DestTable As String = "") As Boolean

        ' Starts empty so the Finally block can tell whether the temp file path was ever set.
        Dim AppendedTable As String = ""
        Try
            If Not TestConnection() Then Return False
            If Not ConfirmSelection() Then Return False
            frmInfoMsg.ShowInfoMsg("Save to Table", StringFormat("The most recent query criteria were:\n\n{0}\n\nwhich resulted in the selection of {1:N0} records.\n\n" &
                    "These records will be appended to an existing table (or you can create a new table) using the following selection form.", FormatSQL(clsApplicationSettings.GetKey(modSettings.enumKey.ActiveQuerySelect, "No Prior SQL String!"), True), ActiveBrowser.GetSelectedRecordCount))

            ' Static keeps the last chosen destination across calls and passes it to the table
            ' dialog on the next call.
            Static LastTableName As String
            Dim frm As New frmOpen(Project, False, LastTableName, enumTableTypes.Master, enumTableTypes.Working)
            ' Or evaluates both sides. A cancelled dialog or an empty selection both end the
            ' command with False.
            If frm.ShowDialog(Me) = DialogResult.Cancel Or frm.SelectedTables.Count = 0 Then Return False
            LastTableName = frm.SelectedTables(0)
            ' The destination's structure is checked before anything is written to it.
            If Not CheckDataTableStructure(LastTableName, Nothing) Then Return False
            frm = Nothing

            'Export the selected records to a temp table which lacks only the Deletion_Mark field
            WriteProgress("Initiating copy", ProgressBarStyle.Marquee, False)
            EnableMenus(False)

            AppendedTable = IO.Path.Combine(clsProject.TempPath, "SaveToTable.txt")
            ' Only rows marked with the current user's name in Selected_By are exported, so other
            ' users' selections in the shared temporary table are left out.
            If Not Project.ExportTable(clsProject.TempData, AppendedTable, String.Format("SELECT * FROM {0} WHERE Selected_By='{1}'", Project.FullTableName(enumTableTypes.Temporary), clsApplicationSettings.UserName.Replace("'", "''")), False) Then Return False
            If Not Project.ImportTable(LastTableName, AppendedTable, True, True) Then Return False
            ' The tracking record gets the destination's full record count after the append, not
            ' the number of rows added.
            Project.UpdateTrackingRecord(LastTableName, Project.DB.GetRecordCount(LastTableName), True, Integer.MinValue)

            'Refresh any opened browser that has the destination table's data loaded
            Dim ExportedFormLoaded As Boolean = False
            ' Browsers are walked in WRDBForms order. Those showing other tables are activated as
            ' they are passed. The first one showing the destination (compared case-insensitively)
            ' is refilled, reported through DestTable, and ends the loop.
            For Each ThisForm As Form In WRDBForms
                If TypeOf (ThisForm) Is frmBrowser Then
                    Dim ThisBrowser As frmBrowser = ThisForm
                    If ThisBrowser.TableName.Equals(LastTableName, StringComparison.OrdinalIgnoreCase) Then
                        ThisBrowser.FillGrid()
                        ExportedFormLoaded = True
                        DestTable = LastTableName
                        Exit For
                    Else
                        ThisBrowser.Activate()
                    End If
                    ThisBrowser = Nothing
                End If
            Next
            'If the destination was not already open, open it now
            If Not ExportedFormLoaded And Not MainWRDB.ExpertMode Then
                ' In expert mode, a destination that was not already open is not opened
                ' automatically.
                OpenDataTable(LastTableName, Nothing, "")
            End If
            Return True

        Catch ex As Exception
            ErrorMsg("", ex)
            Return False
        Finally
            ProgressComplete()
            EnableMenus(True)
            ' The temp file is removed on success, failure and exception alike, once its path was
            ' set.
            If AppendedTable <> "" AndAlso My.Computer.FileSystem.FileExists(AppendedTable) Then
                My.Computer.FileSystem.DeleteFile(AppendedTable)
            End If
        End Try
    End Function

    ''' <summary>
    ''' Moves the selection in two steps. First it copies the selection with OutputSave. Then, after
    ''' a second confirmation, it deletes from the source table the rows matched by the WHERE clause
    ''' of the last query. The delete reuses the query text rather than the Selected_By marks, so it
    ''' removes whatever that clause matches in the source table at that moment.
    ''' </summary>
    Friend Sub OutputMove()
        If Not CheckTableStructure(ActiveTableName) Then Exit Sub
        ShowAllRecordsWarning()
        ' The source browser is captured before OutputSave, which can activate other browsers or
        ' open the destination, so later steps still refer to the source.
        Dim ActiveBrowser As frmBrowser = modWRDB.ActiveBrowser

        'Copy the selection to the proposed working table
        Dim AppendedTable As String = ""
        ' A False result (cancel, failed check or error) ends the move with nothing deleted.
        If Not OutputSave(AppendedTable) Then Exit Sub
        If WarningMsg(String.Format("The selected records have been placed in the selected destination Working table {0}. Are you sure that you now want want to " &
                                    "now delete these records from the source table {1}?", AppendedTable, ActiveBrowser.TableName), "", Nothing, False, "WRDB Warning") = Windows.Forms.DialogResult.OK Then
            ' The source browser is reactivated before ActiveTableName is read to build the
            ' DELETE.
            ActiveBrowser.Activate()
            'Delete the records from the active table
            Dim ExtraSQL As String = ""
            ' The saved query refers to the data table through the alias Dta, but the DELETE has
            ' no alias, so "Dta." is stripped. For example, "SELECT * FROM T Dta WHERE
            ' Dta.PCode='X'" gives ExtraSQL " WHERE PCode='X'". A query without " WHERE " leaves
            ' ExtraSQL empty.
            Dim OriginalSQL As String = clsApplicationSettings.GetKey(modSettings.enumKey.ActiveQuerySelect, "").Replace("Dta.", "")
            If OriginalSQL.ToUpper.Contains(" WHERE ") Then ExtraSQL = OriginalSQL.Substring(OriginalSQL.ToUpper.IndexOf(" WHERE "))
            ' Users who are neither logged in nor at least Admin are limited to deleting rows
            ' they own. The owner test becomes the WHERE clause, or is ANDed onto the copied one.
            If Not Project.IsLoggedIn AndAlso Not Project.IsMinUserRole(clsProject.enumRoles.Admin) Then
                ExtraSQL &= String.Format(" {0} Owner ='{1}'", IIf(ExtraSQL = "", "WHERE", "AND"), clsApplicationSettings.UserName.Replace("'", "''"))
            End If
            Dim DeleteSQL As String = StringFormat("DELETE FROM {0} {1}", Project.FullTableName(ActiveTableName), ExtraSQL)
            ' The value returned by ExecuteNonQuery is reported as the number of records moved in
            ' the final message.
            Dim NumRecords As Integer = Project.DB.ExecuteNonQuery(DeleteSQL)

            ActiveBrowser.FillGrid()
            WarningMsg(String.Format("A total of {0:N0} records have been moved from {1} to {2}.", NumRecords, ActiveBrowser.TableName, AppendedTable), "", Nothing, False, "Move to Table")
        End If
    End Sub

    ''' <summary>
    ''' Opens a modeless GIS window in data-viewing mode over the active table and the user's
    ''' temporary selection. It uses the project's basemap output and the requested output option.
    ''' CheckGisData runs first, and the new window is also stored in the exported Shell field.
    ''' </summary>
    Friend Sub OutputGIS(ByVal GISOutputOption As clsProject.enumGisOutputOption)
        Try
            If Not TestConnection() Then Exit Sub
            If Not ConfirmSelection() Then Exit Sub

            CheckGisData()
            Dim frmGIS As New WRDB.GIS.frmGIS(Project, ActiveTableName, clsProject.TempData, GIS.frmGIS.enumMode.ViewData, MainWRDB.WRDBStationTypes, Project.GisBasemapOutput, GISOutputOption)
            Shell = frmGIS
            frmGIS.Show(Me)

        Catch ex As Exception
            ErrorMsg("", ex)
        End Try
    End Sub

    ''' <summary>
    ''' Unlike OutputGIS, this opens the animation mode without checking the connection or selection
    ''' and without updating Shell.
    ''' </summary>
    Friend Sub AnimateGIS()
        Try
            CheckGisData()
            Dim frmGIS As New WRDB.GIS.frmGIS(GIS.frmGIS.enumMode.ViewAnimate, Nothing, "")
            frmGIS.Show(Me)

        Catch ex As Exception
            ErrorMsg("", ex)
        End Try
    End Sub

#End Region

#Region " Help command handlers "

    Friend Sub HelpContents()
        ShowHelp(enumHelpManuals.WRDB, enumHelpTopics.title_page)
    End Sub

    Friend Sub HelpTechSupport()
        MessageBox.Show(StringFormat("This program was developed by Jane Doe, PhD, PE, President of Sample Consulting in Springfield, " &
                                     "under contract with a state agency and a federal agency and others. Dr. Doe can be contacted at:\n\n" &
                                     "\tSample Consulting\n" & "\t100 Main St.\n" & "\tSpringfield, ST 00000\n" &
                                     "\t555-0100\n" & "\tsupport@sampleconsulting.example\n\n" & "If you have questions about program usage, please first refer to the " &
                                     "online help and associated technical documentation. Software errors can be addressed by sending an email to Dr. Doe containing " &
                                     "the error message (automatically placed on the clipboard when the error occurs) and particulars about steps to reproduce. Note that " &
                                     "the developer does not have a continuing technical support contract with any government agency which would allow him to " &
                                     "provide free technical support; please contact Dr. Doe for fee-based consulting." & "\n\n" &
                                     "Note that this software is provided AS-IS and the developer and funding agencies assume no responsibility or liability for " &
                                     "the application of the software."), "Technical Support", MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    ''' <summary>
    ''' Opens the default mail client through a mailto link with the subject already filled in.
    ''' </summary>
    Friend Sub HelpEMail()
        Process.Start("mailto:support@sampleconsulting.example?Subject=Request for Technical Support")
    End Sub

    Friend Sub HelpWebSite()
        Try
            ' A failure to launch a browser is reported as a warning rather than through ErrorMsg.
            Process.Start("Http://www.waterdata.example")
        Catch ex As Exception
            WarningMsg("Unable to open Internet browser and connect to 'www.waterdata.example'", "", ex, False, "WRDB Warning")
        End Try
    End Sub

    ''' <summary>
    ''' The registration state is stored as the text of a Boolean and read back with CBool,
    ''' defaulting to False when unset. Yes and Cancel both store True, so either registering or
    ''' opting out counts as done. No stores False.
    ''' </summary>
    Friend Sub HelpRegister()
        Try
            Dim Msg As String = ""
            If CBool(clsApplicationSettings.GetKey(modSettings.enumKey.RegSoftware, CStr(False))) Then
                Msg = "You can now update your software registration information."
            Else
                Msg = "WRDB has detected that this copy of WRDB has not yet been registered."
            End If

            Select Case MessageBox.Show(StringFormat("{0} Registration will help the developer know his audience and provide a means to notify you " &
                                                     "of important software updates. Do you want to register at this time?\n\n" &
                                                     "\t\b Click 'Yes' to open your web browser to display a registration form which may be filled out.\n" &
                                                     "\t\b Click 'No' to skip registration at this time (you will be reminded again next time you start the program)." &
                                                     "\n\t\b Click 'Cancel' to bypass software registration permanently (you can later register using the Help menu).",
                                                     Msg), "Register Software", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                Case Windows.Forms.DialogResult.Yes
                    Process.Start("http://waterdata.example/mailinglist.htm")
                    clsApplicationSettings.SetKey(modSettings.enumKey.RegSoftware, CStr(True))

                Case Windows.Forms.DialogResult.No
                    clsApplicationSettings.SetKey(modSettings.enumKey.RegSoftware, CStr(False))

                Case Windows.Forms.DialogResult.Cancel
                    clsApplicationSettings.SetKey(modSettings.enumKey.RegSoftware, CStr(True))
            End Select

        Catch ex As Exception
            ErrorMsg("", ex)
        End Try
    End Sub

    ''' <summary>
    ''' Opens the version history text file with whatever program the shell associates with it. A
    ''' missing file gives a warning instead of an exception.
    ''' </summary>
    Friend Sub HelpVersion()
        Dim VersionHistory As String = DLLPath & "\Version History.txt"
        If My.Computer.FileSystem.FileExists(VersionHistory) Then
            Process.Start(VersionHistory)
        Else
            WarningMsgFmt("The file '{0}' could not be found.", VersionHistory)
        End If
    End Sub

    Friend Sub HelpAbout()
        Try
            Dim frm As New frmAbout
            frm.ShowDialog(Me)
            frm.Dispose()
        Catch ex As Exception
            ErrorMsg("", ex)
        End Try
    End Sub

#End Region

#Region " File menu command handlers "

    ''' <summary>
    ''' Asks the project supervisor for a role change. When messaging is off or there is no shared
    ''' project, it sends an e-mail through the default mail client; otherwise it sends an urgent
    ''' internal message. The internal route needs a supervisor user name and only warns when that
    ''' name is blank.
    ''' </summary>
    Friend Sub RequestRole()
        With Project
            ' Or evaluates GetSharedProject even when messaging is disabled.
            If Not MainWRDB.EnableMessaging Or .GetSharedProject Is Nothing Then
                ' The mailto body is built with literal \n markers, which are then replaced by
                ' %0d%0a, the URL-encoded CR LF, so the mail client shows line breaks. With no
                ' supervisor name, the address is empty and the body asks the user to enter an
                ' e-mail address in Project Preferences.
                Process.Start(String.Format("mailto:{0}?Subject=Request for WRDB Role&Body=I am hereby requesting that you change my WRDB role.\n\nProject: {1}\nMy current role: {2}\nMy network username: {3}{4}",
                                            .SupervisorUserName, .Name, .UserRole, GetUserName, IIf(.SupervisorUserName = "", "\n\n***** Also, please enter your EMail " &
                                                                                     "address under Project Preferences for future requests. " &
                                                                                     "*****", "")).Replace("\n", "%0d%0a"))
                WarningMsg(String.Format("Send the request for an elevated role to the Project Supervisor ({0}) using your EMail client.", .SupervisorUserName), "", Nothing, False, "Request Role")

            ElseIf .SupervisorUserName = "" Then
                WarningMsg("The Supervisor's UserName has not been entered under Project Preferences so the request cannot be sent. Please notify the Supervisor.", "", Nothing, False, "WRDB Warning")
            Else
                .SendMessage(.SupervisorUserName, clsUserMsg.enumPriority.Urgent, String.Format("I request that you change my WRDB role for Project {0}. My current role is {1} and my network " &
                                                           "username is {2}", .Name, .UserRole, GetUserName))
                WarningMsg(String.Format("The request for an elevated role has been sent to the Project Supervisor ({0}).", .SupervisorUserName), "", Nothing, False, "Request Role")
            End If

        End With
    End Sub

    ''' <summary>
    ''' Enables or disables the five top-level menus and the main toolbar as one unit. The export
    ''' commands call it with False before long work and with True in Finally.
    ''' </summary>
    Friend Sub EnableMenus(ByVal Enable As Boolean)
        mnuFile.Enabled = Enable
        mnuEdit.Enabled = Enable
        mnuOutput.Enabled = Enable
        mnuSelect.Enabled = Enable
        mnuGIS.Enabled = Enable
        tbMain.Enabled = Enable
    End Sub

    ''' <summary>
    ''' Runs only when no project connections exist. It shows a first-run dialog offering sample
    ''' installation, a 5-to-6 upgrade (offered and preselected only when IsUpgradeNeeded), the
    ''' upgrade wizard, a fresh connection file, or choosing another workspace folder. The browse
    ''' option resets the workspace and calls this method again, so the check repeats against the
    ''' new folder.
    ''' </summary>
    Friend Sub CheckNewInstall()
        Try
            If clsConnections.GetProjectList().Count = 0 Then
                MainWRDB.CloseSplashScreen()
                Dim frm As New frmNewInstall
                If clsConnections.IsUpgradeNeeded Then
                    frm.optUpgrade5_6.Visible = True
                    frm.optUpgrade5_6.Checked = True
                Else
                    frm.optUpgrade5_6.Visible = False
                    frm.optInstall.Checked = True
                End If
                If frm.ShowDialog(Me) = DialogResult.OK Then
                    If frm.optInstall.Checked Then
                        Dim strZipVersion As String = ""
                        Dim ArchiveFileName As String = "WRDB6.zip"
                        ' Samples come from the update location first. If the download fails, the
                        ' user can point to a manually downloaded WRDB6.zip, and if neither gives
                        ' a file the method returns.
                        If MainWRDB.Updates.DownloadFile(MainWRDB.UpdateLocation, clsProject.TempPath, ArchiveFileName) Then
                            strZipVersion = clsProject.TempPath & "\" & ArchiveFileName
                        Else
                            If WarningMsgFmt("Unable To download sample files from Update Repository " &
                                             "location defined In Project Preferences ({0}). Do you want To browse To Select the '{1}' file you " &
                                             "manually downloaded from the WRDB web site?", MainWRDB.UpdateLocation, ArchiveFileName) = DialogResult.OK Then
                                Dim dlgPickSaveFile As New OpenFileDialog
                                dlgPickSaveFile.InitialDirectory = My.Computer.FileSystem.SpecialDirectories.MyDocuments
                                dlgPickSaveFile.FileName = ArchiveFileName
                                dlgPickSaveFile.Multiselect = False
                                dlgPickSaveFile.CheckFileExists = True
                                dlgPickSaveFile.CheckPathExists = True
                                dlgPickSaveFile.DefaultExt = ".zip"
                                dlgPickSaveFile.Title = "Select Sample Files Archive"
                                If dlgPickSaveFile.ShowDialog(Me) = DialogResult.OK AndAlso My.Computer.FileSystem.FileExists(dlgPickSaveFile.FileName) Then
                                    strZipVersion = dlgPickSaveFile.FileName
                                End If
                                dlgPickSaveFile = Nothing
                            End If
                        End If
                        If strZipVersion = "" Then Exit Sub
                        Dim fzip As New FastZip
                        WriteProgress("Extracting from archive file " & strZipVersion, ProgressBarStyle.Marquee, False)
                        ' AppDataPath is validated before extraction because the archive is
                        ' unpacked directly into it.
                        If Not IsAppDataPathValid() Then Exit Sub
                        fzip.ExtractZip(strZipVersion, clsApplicationSettings.AppDataPath, "")
                        ProgressComplete()
                        MessageBox.Show("All sample projects and databases have been installed. If you are new to WRDB, please be sure to review the online " &
                                        "help file to understand some critical new concepts.", "Welcome", MessageBoxButtons.OK, MessageBoxIcon.Information)

                    ElseIf frm.optUpgrade5_6.Checked Then
                        WriteProgress("Upgrading projects connections", ProgressBarStyle.Marquee, False)
                        clsConnections.UpgradeWRDB5_6()
                        ProgressComplete()
                        WarningMsg("All Project and application settings have been upgraded. Please note that changes to the data table structures will cause WRDB " &
                                   "to warn you about the inconsistent table structure when you open it for the first time and offer to upgrade the table. This " &
                                   "will have to be done one time for each table.", "", Nothing, False, "Check New Installation")
                    ElseIf frm.optUpgrade.Checked Then
                        FileMgmtUpgradeWizard()
                    ElseIf frm.optStart.Checked Then
                        clsConnections.ResetConnectionFile()
                    ElseIf frm.optBrowse.Checked Then
                        Dim dlgOpen As New OpenFileDialog
                        dlgOpen.AutoUpgradeEnabled = True
                        ' CheckFileExists is off so a folder without WRDB6.ini can be chosen. The
                        ' code then asks whether to create a new file, and Cancel there leaves the
                        ' method.
                        dlgOpen.CheckFileExists = False
                        dlgOpen.CheckPathExists = True
                        dlgOpen.FileName = "WRDB6.ini"
                        dlgOpen.Filter = "WRDB 6 workspace configuration file|WRDB6.ini"
                        dlgOpen.InitialDirectory = clsApplicationSettings.AppDataPath
                        dlgOpen.Multiselect = False
                        dlgOpen.Title = "Browse to select WRDB workspace configuration file:"
                        If dlgOpen.ShowDialog(Me) = DialogResult.OK Then
                            If Not My.Computer.FileSystem.FileExists(dlgOpen.FileName) Then
                                If WarningMsg("A WRDB workspace configuration file was not found in the folder you selected. Do you want to create a new " &
                                              "empty file?", "", Nothing, False, "WRDB Warning") = DialogResult.Cancel Then Exit Sub
                            End If
                            ' The workspace becomes the chosen file's folder, and MainWRDB is
                            ' rebuilt after the path changes.
                            clsApplicationSettings.AppDataPath = System.IO.Path.GetDirectoryName(dlgOpen.FileName)
                            MainWRDB = New clsWRDB()
                        End If
                        dlgOpen.Dispose()
                        dlgOpen = Nothing
                        ' Runs the check again, also after a cancelled browse, so the first-run
                        ' dialog reappears while the project list is still empty.
                        CheckNewInstall()
                    End If
                End If
                frm.Dispose()
                frm = Nothing
            End If
        Catch ex As Exception
            ErrorMsg("", ex)
        End Try
    End Sub

#End Region


End Class
