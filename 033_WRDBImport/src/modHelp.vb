' Opens a PDF help manual at a chosen section, and separately looks up the program registered to
' open a given file extension. The public ShowHelp maps a manual and topic to a section heading
' and stores that manual's file name in the shared HelpPDF field, which the private overloads then
' read, so HelpPDF must be set before they run. The main private overload closes windows already
' showing that manual and finds the PDF in the application's Help folder. It then works out the
' reader executable, either from a saved setting or by opening the PDF once through its file
' association, and launches the reader at a named destination, a page or the bookmarks view.
' GetRegisteredApplication reads the registry's file-type association and returns the open command
' for a file.
Imports System.IO
Imports Microsoft.Win32

Module modHelp
    Friend Enum enumHelpManuals
        WRDB
        Graph
    End Enum
    ''' <summary>
    ''' Topics are shared by both manuals; a topic with no Case under the chosen manual reaches Case
    ''' Else and opens that manual's title page, so graph_options requested from the WRDB manual
    ''' shows the WRDB title page.
    ''' </summary>
    Friend Enum enumHelpTopics
        title_page
        archive
        basins_import
        calc_aggregate
        calc_do
        calc_load
        calc_lowflow
        calc_new
        calc_timeseries
        calc_tsi
        calc_wqi
        create_project
        data_browser
        db_explorer
        getting_started
        journal
        open_alternate
        open_support
        open_working
        output_compare
        preferences
        project
        report_date_time
        saved_report
        select_advanced
        select_ranges
        select_sql
        tracking
        upgrade_wizard
        gis
        wcs
        import_download
        import_dataentry
        import_preview
        graph_series
        graph_calibration_mgr
        graph_calibration
        graph_calibration_stats
        graph_sendimage
        graph_layout
        graph_options
        graph_selecttable
        graph_seriescriteria
    End Enum
    Private Const WRDBPDF As String = "WRDB Users Manual.pdf"
    Private Const GraphPDF As String = "WRDB Graph.pdf"
    ''' <summary>
    ''' Module-wide state set by the public ShowHelp and read by the private overloads, both as the
    ''' file name under Help and as the text matched against open window titles.
    ''' </summary>
    Private HelpPDF As String = ""
    '--------------------------------------------------------------------------------------------------------------------------------------
    ''' <summary>
    ''' Show WRDB or WRDB Graph Help Topic
    ''' </summary>
    Friend Sub ShowHelp(ByVal HelpManual As enumHelpManuals, ByVal Topic As enumHelpTopics)
        ' A HelpManual value outside the two members matches no Case, so nothing opens and HelpPDF
        ' keeps its earlier value.
        Select Case HelpManual
            Case enumHelpManuals.WRDB
                HelpPDF = WRDBPDF
                Select Case Topic
                    Case enumHelpTopics.title_page : ShowHelp()
                    ' Each heading is a section number, a tab and a title, and it is turned into a
                    ' named destination later. Some entries use a space instead of a tab, which
                    ' gives the same result because both become underscores: this one becomes
                    ' 4_1_13_2_backup_to_archive.
                    Case enumHelpTopics.archive : ShowHelp("4.1.13.2" & vbTab & "Backup to Archive")
                    Case enumHelpTopics.basins_import : ShowHelp("2.12.2.3" & vbTab & "Import Data from BASINS")
                    Case enumHelpTopics.calc_aggregate : ShowHelp("4.2.17.2 Aggregate Data")
                    Case enumHelpTopics.calc_do : ShowHelp("4.2.17.3" & vbTab & "DO Saturation")
                    Case enumHelpTopics.calc_load : ShowHelp("4.2.17.4" & vbTab & "Loads")
                    Case enumHelpTopics.calc_lowflow : ShowHelp("4.2.17.7" & vbTab & "Annual (Low-Flow) Series")
                    Case enumHelpTopics.calc_new : ShowHelp("4.2.17.1" & vbTab & "Calculate New Data")
                    Case enumHelpTopics.calc_timeseries : ShowHelp("4.2.17.8" & vbTab & "Synthetic Time Series")
                    Case enumHelpTopics.calc_tsi : ShowHelp("4.2.17.5" & vbTab & "Trophic State Index")
                    Case enumHelpTopics.calc_wqi : ShowHelp("4.2.17.6" & vbTab & "Water Quality Index")
                    Case enumHelpTopics.create_project : ShowHelp("4.1.2" & vbTab & "New Project")
                    Case enumHelpTopics.data_browser : ShowHelp("4.1.7.1 Data Browser")
                    Case enumHelpTopics.db_explorer : ShowHelp("4.1.14" & vbTab & "Explore Database")
                    Case enumHelpTopics.getting_started : ShowHelp("3.1" & vbTab & "Getting Started with WRDB")
                    Case enumHelpTopics.journal : ShowHelp("2.6" & vbTab & "Logging Table Edits in the Journal")
                    Case enumHelpTopics.open_alternate : ShowHelp("4.1.10 Open Alternate Tables")
                    Case enumHelpTopics.open_support : ShowHelp("4.1.9 Open Support Tables")
                    Case enumHelpTopics.open_working : ShowHelp("4.1.7" & vbTab & "Open Working Table")
                    Case enumHelpTopics.output_compare : ShowHelp("4.4.1.1.2" & vbTab & "Comparative Statistics")
                    Case enumHelpTopics.preferences : ShowHelp("4.1.4" & vbTab & "Preferences")
                    Case enumHelpTopics.project : ShowHelp("4.1.3" & vbTab & "Open Project")
                    Case enumHelpTopics.report_date_time : ShowHelp("4.4.2.3 Sort By")
                    Case enumHelpTopics.saved_report : ShowHelp("4.4.1.4" & vbTab & "Saved Reports")
                    Case enumHelpTopics.select_advanced : ShowHelp("4.3.4" & vbTab & "Advanced Query")
                    Case enumHelpTopics.select_ranges : ShowHelp("4.3.3 Select Data Ranges")
                    Case enumHelpTopics.select_sql : ShowHelp("4.3.5" & vbTab & "SQL Query")
                    Case enumHelpTopics.tracking : ShowHelp("4.1.6" & vbTab & "New Working Table")
                    Case enumHelpTopics.upgrade_wizard : ShowHelp("4.1.13.4" & vbTab & "WRDB 4.5 Upgrade Wizard")
                    Case enumHelpTopics.gis : ShowHelp("4.4.3" & vbTab & "GIS Maps")
                    Case enumHelpTopics.wcs : ShowHelp("4.4.3.7" & vbTab & "Watershed Characterization System (WCS)")
                    Case enumHelpTopics.import_download : ShowHelp("4.2.15.8" & vbTab & "Download Data")
                    Case enumHelpTopics.import_dataentry : ShowHelp("4.2.3" & vbTab & "Data Entry Form")
                    Case enumHelpTopics.import_preview : ShowHelp("4.2.15.1" & vbTab & "Import Data File")
                    Case Else : ShowHelp()
                End Select
            Case enumHelpManuals.Graph
                HelpPDF = GraphPDF
                Select Case Topic
                    Case enumHelpTopics.title_page : ShowHelp()
                    ' The series and series-criteria topics open the same section.
                    Case enumHelpTopics.graph_series : ShowHelp("2.7" & vbTab & "Managing Data Series")
                    Case enumHelpTopics.graph_seriescriteria : ShowHelp("2.7" & vbTab & "Managing Data Series")
                    Case enumHelpTopics.graph_calibration_mgr : ShowHelp("3.9" & vbTab & "Calibration Datasets")
                    Case enumHelpTopics.graph_calibration_stats : ShowHelp("3.9.4" & vbTab & "Calibration Statistics")
                    Case enumHelpTopics.graph_calibration : ShowHelp("3.9.1" & vbTab & "Station and Parameter Mapping")
                    Case enumHelpTopics.graph_sendimage : ShowHelp("3.2" & vbTab & "Exporting Graphs")
                    Case enumHelpTopics.graph_layout : ShowHelp("3.3" & vbTab & "Printing Graphs")
                    Case enumHelpTopics.graph_options : ShowHelp("2.9" & vbTab & "Graph Options")
                    Case enumHelpTopics.graph_selecttable : ShowHelp("2.6" & vbTab & "Managing Data Tables")
                    Case Else : ShowHelp()
                End Select
        End Select
    End Sub
    '-----------------------------------------------------------------------------------------------------------------------------------
    Private Sub ShowHelp(ByVal PageNumber As Integer)
        ' Passes an empty topic, so a nonzero page takes the page branch below, while page 0 falls
        ' back to the bookmarks-only view.
        ShowHelp(, PageNumber)
    End Sub
    '-----------------------------------------------------------------------------------------------------------------------------------
    Private Sub ShowHelp(Optional ByVal TopicName As String = "", Optional ByVal PageNumber As Integer = 0)
        Try
            Const HelpQuote As String = "~"
            Dim Process As Process
            Dim Processes() As Process = System.Diagnostics.Process.GetProcesses
            ' Any process whose main window title contains the manual's file name is asked to
            ' close, so the reader can be reopened at the new section. CloseMainWindow only sends
            ' a close request and does not wait for it.
            For Each Process In Processes
                If Process.MainWindowTitle.Contains(HelpPDF) Then Process.CloseMainWindow()
            Next

            Dim PDFFile As String
            Dim AcrobatPath As String
            Dim ShellCommand As String

            '--- find and validate help file
            PDFFile = My.Application.Info.DirectoryPath & "\Help\" & HelpPDF
            If Not My.Computer.FileSystem.FileExists(PDFFile) Then
                ErrorMsgFmt("Unable to find help file: {0}", PDFFile)
                Return
            End If

            '--- get acrobat path
            AcrobatPath = GetSetting(AppName:="WRDBHelp", Section:="Help", Key:="AcrobatPath", Default:="")
            ' The empty branch skips reader discovery only when a saved reader path still exists
            ' on disk and a topic is given. When there is no saved path, the file has gone or
            ' there is no topic, the PDF is opened through its file association to find the
            ' reader.
            If AcrobatPath <> "" AndAlso My.Computer.FileSystem.FileExists(AcrobatPath) AndAlso TopicName <> "" Then

            Else
                '--- run acrobat reader
                Dim p As Process = System.Diagnostics.Process.Start(PDFFile)
                ' A reader that reuses its running instance returns no process; the file is already shown.
                If p Is Nothing Then Exit Sub
                With p
                    ' Waits until the reader is ready so its executable path can be read from
                    ' MainModule. The path is saved under WRDBHelp/Help so later calls can skip
                    ' discovery, and the instance is then killed so it can be relaunched with
                    ' arguments.
                    Call .WaitForInputIdle()
                    Try
                        AcrobatPath = .MainModule.FileName
                        SaveSetting(AppName:="WRDBHelp", Section:="Help", Key:="AcrobatPath", Setting:=AcrobatPath)
                        .Kill()
                    Catch ex As Exception
                        ' Reached when the executable path can't be read or saved, or the kill
                        ' fails. The user is warned about the PDF association and nothing more is
                        ' launched.
                        WarningMsg("WRDB's User's Guides are saved in PDF format. The Windows default application associated with PDF files must be a program compatible with Adobe Acrobat Reader (we suggest Foxit Reader), and it must be a 32-bit application to work correctly.\n\nReset Windows 10 Default Apps settings to associate a PDF reader program to file types of PDF. You should avoid using a browser like Microsoft Edge to display PDF files.", "", Nothing, False, "WRDB Warning")
                        Exit Sub
                    End Try
                End With
            End If

            ShellCommand = ""
            If TopicName = "" And PageNumber = 0 Then
                ' Each ~ becomes a double quote, so paths with spaces stay whole; argument {1} is
                ' not used here. The result has the form "reader.exe" /A pagemode=bookmarks
                ' "...\Help\WRDB Graph.pdf".
                ShellCommand = String.Format("~{0}~ /A pagemode=bookmarks ~{2}~", AcrobatPath, TopicName, PDFFile).Replace(HelpQuote, """")
            ElseIf TopicName <> "" Then
                TopicName = Strings.Left(TopicName.ToLower.Replace(" ", "_").Replace(".", "_").Replace(vbTab, "_"), 32)
                ' A reader whose path contains "foxit" gets separate /A options. Any other reader
                ' gets the Acrobat form, with /n for a new instance and a single quoted option
                ' string joined by &.
                If AcrobatPath.ToLower.Contains("foxit") Then
                    ShellCommand = String.Format("~{0}~ /A pagemode=bookmarks nameddest=~{1}~ ~{2}~", AcrobatPath, TopicName, PDFFile).Replace(HelpQuote, """")
                Else
                    ShellCommand = String.Format("~{0}~ /n /A ~pagemode=bookmarks&nameddest={1}~ ~{2}~", AcrobatPath, TopicName, PDFFile).Replace(HelpQuote, """")
                End If
            Else
                ' Only reached when the topic is empty and PageNumber is nonzero.
                ShellCommand = String.Format("~{0}~ /A pagemode=bookmarks page=~{1}~ ~{2}~", AcrobatPath, PageNumber, PDFFile).Replace(HelpQuote, """")
            End If
            ' Any exception raised from process listing through this launch is reported by the
            ' outer Catch through ErrorMsg.
            Call Shell(ShellCommand, AppWinStyle.NormalFocus)
        Catch ex As Exception
            ErrorMsg("", ex)
        End Try
    End Sub
    '-----------------------------------------------------------------------------------------------------------------------------------
    Public Function GetRegisteredApplication(ByVal ParamFileName As String, ByVal FileExtension As String, ByRef AppName As String, ByRef ShellAppName As String) As Boolean
        Try
            Dim Key As String = "." + FileExtension
            Dim RegKey As RegistryKey
            Dim KeyDesc As String
            Dim KeyApp As String
            Try
                Dim RegKeyRoot As RegistryKey
                RegKeyRoot = Registry.ClassesRoot
                ' HKCR\.ext holds the file-type name in its default value. A missing key gives
                ' Nothing and a missing value makes ToString throw, and either case is caught and
                ' returns False.
                RegKey = RegKeyRoot.OpenSubKey(Key)
                KeyDesc = RegKey.GetValue(Nothing).ToString()
                RegKey.Close()
            Catch
                If RegKey IsNot Nothing Then RegKey.Close()
                Return False
            End Try
            Try
                ' The file type's shell\open\command default value holds the command line used to
                ' open it.
                RegKey = Registry.ClassesRoot.OpenSubKey(KeyDesc + "\shell\open\command")
                KeyApp = RegKey.GetValue(Nothing).ToString()
                RegKey.Close()
            Catch
                If RegKey IsNot Nothing Then RegKey.Close()
                Return False
            End Try
            Dim TEMPKEY As String
            Dim TEMPKEYCOMBO As String
            ' When a quoted "%1" appears after the first character, everything before it is the
            ' program part. For the command "reader.exe" "%1", AppName is "reader.exe" with its
            ' quotes kept, and ShellAppName is that untrimmed prefix plus a space and the quoted
            ' file name, which leaves two spaces between them.
            Dim IPos As Integer = KeyApp.IndexOf("""%1""")
            If (IPos > 0) Then
                TEMPKEY = KeyApp.Substring(0, IPos)
                AppName = TEMPKEY.Trim()
                TEMPKEYCOMBO = TEMPKEY + " " + Chr(34) + ParamFileName + Chr(34)
                ShellAppName = TEMPKEYCOMBO
            Else
                ' With no quoted "%1", the whole command, including any other placeholders, is
                ' used and the quoted file name is appended.
                AppName = KeyApp
                ShellAppName = KeyApp + " " + Chr(34) + ParamFileName + Chr(34)
            End If
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function
End Module
