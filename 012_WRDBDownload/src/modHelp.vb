' Opens the application's PDF user manuals at a chosen section, and looks up which program Windows
' registers to open a file type. The public ShowHelp maps a manual and topic to a section heading,
' stores the manual's file name in the shared HelpPDF field, then calls the private overload. That
' overload reads HelpPDF to close open help windows, find the PDF under the Help folder and launch
' the reader. The reader's executable path is cached in the per-user VB settings store; when it is
' absent, it is found by opening the PDF through its file association. GetRegisteredApplication
' stands apart and reads an association from the registry.
Imports Microsoft.Win32
Public Module modHelp
  Private Const WRDBPDF As String = "WRDB Users Manual.pdf"
  Private Const GraphPDF As String = "WRDB Graph.pdf"
  ''' <summary>
  ''' Set by the public ShowHelp before it calls the private overload, which builds the file path
  ''' and matches window titles from it. Calling the private overload first would use the empty
  ''' default or the last manual shown.
  ''' </summary>
  Private HelpPDF As String = ""
  Friend Enum enumHelpManuals
    WRDB
    Graph
  End Enum
  Friend Enum enumHelpTopics
    'WRDB 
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

    'WRDB Graph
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

  ' Print Help topic for application.

  Friend Sub ShowHelp(ByVal HelpManual As enumHelpManuals, ByVal Topic As enumHelpTopics)
    ' Each topic maps to a section heading of the chosen manual, and the private overload turns
    ' that heading into a named destination. A topic that doesn't belong to the chosen manual,
    ' such as a graph topic with the WRDB manual, falls to Case Else and opens the title page with
    ' bookmarks.
    Select Case HelpManual
      Case enumHelpManuals.WRDB
        HelpPDF = WRDBPDF
        Select Case Topic
          Case enumHelpTopics.title_page
            ShowHelp()
          Case enumHelpTopics.archive
            ShowHelp("4.1.13.2	Backup to Archive")
          Case enumHelpTopics.basins_import
            ShowHelp("2.12.2.3	Import Data from BASINS")
          Case enumHelpTopics.calc_aggregate
            ShowHelp("4.2.17.2 Aggregate Data")
          Case enumHelpTopics.calc_do
            ShowHelp("4.2.17.3	DO Saturation")
          Case enumHelpTopics.calc_load
            ShowHelp("4.2.17.4	Loads")
          Case enumHelpTopics.calc_lowflow
            ShowHelp("4.2.17.7	Annual (Low-Flow) Series")
          Case enumHelpTopics.calc_new
            ShowHelp("4.2.17.1	Calculate New Data")
          Case enumHelpTopics.calc_timeseries
            ShowHelp("4.2.17.8	Synthetic Time Series")
          Case enumHelpTopics.calc_tsi
            ShowHelp("4.2.17.5	Trophic State Index")
          Case enumHelpTopics.calc_wqi
            ShowHelp("4.2.17.6	Water Quality Index")
          Case enumHelpTopics.create_project
            ShowHelp("4.1.2	New Project")
          Case enumHelpTopics.data_browser
            ShowHelp("4.1.7.1 Data Browser")
          Case enumHelpTopics.db_explorer
            ShowHelp("4.1.14	Explore Database")
          Case enumHelpTopics.getting_started
            ShowHelp("3.1	Getting Started with WRDB")
          Case enumHelpTopics.journal
            ShowHelp("2.6	Logging Table Edits in the Journal")
          Case enumHelpTopics.open_alternate
            ShowHelp("4.1.10 Open Alternate Tables")
          Case enumHelpTopics.open_support
            ShowHelp("4.1.9 Open Support Tables")
          Case enumHelpTopics.open_working
            ShowHelp("4.1.7	Open Working Table")
          Case enumHelpTopics.output_compare
            ShowHelp("4.4.1.1.2	Comparative Statistics")
          Case enumHelpTopics.preferences
            ShowHelp("4.1.4	Preferences")
          Case enumHelpTopics.project
            ShowHelp("4.1.3	Open Project")
          Case enumHelpTopics.report_date_time
            ShowHelp("4.4.2.3 Sort By")
          Case enumHelpTopics.saved_report
            ShowHelp("4.4.1.4	Saved Reports")
          Case enumHelpTopics.select_advanced
            ShowHelp("4.3.4	Advanced Query")
          Case enumHelpTopics.select_ranges
            ShowHelp("4.3.3 Select Data Ranges")
          Case enumHelpTopics.select_sql
            ShowHelp("4.3.5	SQL Query")
          Case enumHelpTopics.tracking
            ShowHelp("4.1.6	New Working Table")
          Case enumHelpTopics.upgrade_wizard
            ShowHelp("4.1.13.4	WRDB 4.5 Upgrade Wizard")
          Case enumHelpTopics.gis
            ShowHelp("4.4.3	GIS Maps")
          Case enumHelpTopics.wcs
            ShowHelp("4.4.3.7	Watershed Characterization System (WCS)")
          Case enumHelpTopics.import_download
            ShowHelp("4.2.15.8	Download Data")
          Case enumHelpTopics.import_dataentry
            ShowHelp("4.2.3	Data Entry Form")
          Case enumHelpTopics.import_preview
            ShowHelp("4.2.15.1	Import Data File")

          Case Else
            ShowHelp()
        End Select

      Case enumHelpManuals.Graph
        HelpPDF = GraphPDF
        Select Case Topic
          Case enumHelpTopics.title_page
            ShowHelp()
          Case enumHelpTopics.graph_series
            ShowHelp("2.7	Managing Data Series")
          ' Both series topics share one section, so they open the same destination.
          Case enumHelpTopics.graph_seriescriteria
            ShowHelp("2.7	Managing Data Series")
          Case enumHelpTopics.graph_calibration_mgr
            ShowHelp("3.9	Calibration Datasets")
          Case enumHelpTopics.graph_calibration_stats
            ShowHelp("3.9.4	Calibration Statistics")
          Case enumHelpTopics.graph_calibration
            ShowHelp("3.9.1	Station and Parameter Mapping")
          Case enumHelpTopics.graph_sendimage
            ShowHelp("3.2	Exporting Graphs")
          Case enumHelpTopics.graph_layout
            ShowHelp("3.3	Printing Graphs")
          Case enumHelpTopics.graph_options
            ShowHelp("2.9	Graph Options")
          Case enumHelpTopics.graph_selecttable
            ShowHelp("2.6	Managing Data Tables")
          Case Else
            ShowHelp()
        End Select
    End Select
  End Sub

  ' Print Help topic for application.

  Private Sub ShowHelp(ByVal PageNumber As Integer)
    ' An empty topic with a nonzero page selects the page= branch below; a page of 0 would open
    ' the document start instead.
    ShowHelp("", PageNumber)
  End Sub

  ' Print Help topic for application in PDF file.

  Private Sub ShowHelp(Optional ByVal TopicName As String = "", Optional ByVal PageNumber As Integer = 0)
    Try
      ' Close existing help windows
      For Each pp As Process In Process.GetProcesses()
        If pp.MainWindowTitle.Contains(HelpPDF) Then
          pp.CloseMainWindow()
        End If
      Next

      ' Check for help file - if missing, display error msg
      Dim HelpFile As String = My.Application.Info.DirectoryPath & "\Help\" & HelpPDF
      If Not My.Computer.FileSystem.FileExists(HelpFile) Then
        ErrorMsgFmt("Unable to find help file: {0}", HelpFile)
        Exit Sub
      End If

      ' Get acrobat / foxit path from VB settings or open pdf file
      Dim PDFReaderFileName As String = GetSetting("WRDBHelp", "Help", "AcrobatPath", "")

      ' The reader path is rediscovered when none is stored or the stored file is gone. It is also
      ' rediscovered whenever no topic is given, so even a title-page request first opens the PDF
      ' through its association. The executable path of that instance is read and saved, then the
      ' instance is killed so the Shell launch below can reopen the file with arguments.
      If PDFReaderFileName = "" OrElse Not My.Computer.FileSystem.FileExists(PDFReaderFileName) OrElse TopicName = "" Then
        Dim p As Process = Process.Start(HelpFile)
        ' A reader that reuses its running instance returns no process; the file is already shown.
        If p Is Nothing Then Exit Sub
        p.WaitForInputIdle()
        Try
          ' MainModule can throw when the reader runs with a different bitness than this process
          ' or has already exited. That lands in the warning below and ends the help request.
          PDFReaderFileName = p.MainModule.FileName
          ' Save PDF reader location
          SaveSetting("WRDBHelp", "Help", "AcrobatPath", PDFReaderFileName)

          p.Kill()
        Catch ex As Exception
          ' The help request ends here without opening any topic, and the reader path is not
          ' saved, so the next request tries discovery again.
          WarningMsg("WRDB's User's Guides are saved in PDF format. The Windows default application associated with PDF files must be a program compatible with Adobe Acrobat Reader (we suggest Foxit Reader), and it must be a 32-bit application to work correctly.\n\nReset Windows 10 Default Apps settings to associate a PDF reader program to file types of PDF. You should avoid using a browser like Microsoft Edge to display PDF files.", "", Nothing, False, "WRDB Warning")
          Exit Sub
        End Try
      End If

      ' Create PDF file str 
      ' Use named destinations   Bug in Acrobat Pro causes a hard crash when using named dest's. Bug in both Foxit versions but easy to dismiss. Foxit version date matters.
      Dim ShellCmd As String = ""
      If TopicName = "" And PageNumber = 0 Then
        ' Tildes stand in for double quotes and are replaced after formatting, so paths with
        ' spaces arrive quoted. The topic placeholder is not used in this format; the document
        ' opens at its start with the bookmarks pane.
        ShellCmd = String.Format("~{0}~ /A pagemode=bookmarks ~{2}~", PDFReaderFileName, TopicName, HelpFile).Replace("~", """")

      ElseIf TopicName <> "" Then
        ' trim name to 32 chars and remove special chars 
        TopicName = Left(TopicName.ToLower.Replace(" ", "_").Replace(".", "_").Replace(vbTab, "_"), 32)

        ' A reader whose path contains the checked name gets nameddest as a separate quoted
        ' option. Any other reader gets /n and a single quoted /A string that joins the options
        ' with &.
        If PDFReaderFileName.ToLower.Contains("foxit") Then
          ShellCmd = String.Format("~{0}~ /A pagemode=bookmarks nameddest=~{1}~ ~{2}~", PDFReaderFileName, TopicName, HelpFile).Replace("~", """")
        Else
          ShellCmd = String.Format("~{0}~ /n /A ~pagemode=bookmarks&nameddest={1}~ ~{2}~", PDFReaderFileName, TopicName, HelpFile).Replace("~", """")
        End If
      Else

        ' Only reached with an empty topic and a nonzero page, as from the page-number overload.
        ShellCmd = String.Format("~{0}~ /A pagemode=bookmarks page=~{1}~ ~{2}~", PDFReaderFileName, PageNumber, HelpFile).Replace("~", """")
      End If

      ' Start PDF viewer and show topic
      Shell(ShellCmd, vbNormalFocus)

    Catch ex As Exception
      ' Any failure in the steps above, from process enumeration to the launch, is reported here
      ' rather than thrown to the caller.
      ErrorMsg("", ex)
    End Try

  End Sub

  ''' <summary>
  ''' Returns True and fills AppName and ShellAppName with the program registered to open the
  ''' extension, which is given without its dot. Returns False when either registry lookup fails,
  ''' leaving both ByRef values unchanged.
  ''' </summary>
  Public Function GetRegisteredApplication(ByVal ParamFileName As String, ByVal FileExtension As String, ByRef AppName As String, ByRef ShellAppName As String) As Boolean
    Try
      Dim RegExtension As String = "." & FileExtension ' ".xls"
      Dim RegKeyClassRoot As RegistryKey
      Dim RegKeyApp As RegistryKey
      Dim SubKey As String
      Dim Command As String
      Dim NameArgIndex As Integer

      ' Open registry and retrieve application path for document extension. 
      'Open the key for the document extension to get the name of the class registered to it: 
      Try
        RegKeyClassRoot = Registry.ClassesRoot
        ' The extension key's default value names the file class. A missing key makes OpenSubKey
        ' return Nothing; the exception that follows is caught and treated as an unregistered
        ' extension.
        RegKeyApp = RegKeyClassRoot.OpenSubKey(RegExtension)
        SubKey = RegKeyApp.GetValue(Nothing).ToString
        RegKeyApp.Close()
      Catch ' extension is not registered. 
        If RegKeyApp IsNot Nothing Then RegKeyApp.Close()
        Return False
      End Try

      ' Now get the name and command of the application class registered to the Extension
      Try
        ' The class's open verb holds the full command line in its default value; a missing verb
        ' key fails the same way as above.
        RegKeyApp = RegKeyClassRoot.OpenSubKey(SubKey & "\shell\open\command")
        Command = RegKeyApp.GetValue(Nothing).ToString
        RegKeyApp.Close()
      Catch
        If RegKeyApp IsNot Nothing Then RegKeyApp.Close()
        Return False
      End Try

      ' Now get the application name and arguments from the shell open command
      NameArgIndex = Command.IndexOf("""%1""")

      ' Only a quoted "%1" past the first character is cut off. For a command of "app.exe" "%1",
      ' AppName becomes "app.exe" with its quotes. ShellAppName becomes that prefix with its
      ' trailing space, one more space, then the quoted file name. A command with an unquoted
      ' placeholder or none is used whole, with the file name appended after it.
      If NameArgIndex > 0 Then
        Command = Command.Substring(0, NameArgIndex)
        AppName = Command.Trim()
        Command = Command & " " & Convert.ToChar(34) & ParamFileName & Convert.ToChar(34)
        ShellAppName = Command
      Else
        AppName = Command
        ShellAppName = Command & " " & Convert.ToChar(34) & ParamFileName & Convert.ToChar(34)
      End If

      Return True
    Catch ex As Exception
      Return False
    End Try
  End Function


End Module
