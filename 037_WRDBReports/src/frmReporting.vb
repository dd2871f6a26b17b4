' Shows a report in a ReportViewer: either a local .rdl file from ReportDir, or a server report
' when ReportDir is empty. The constructor normalizes the paths. In stand-alone local mode it also
' adds a Run Report button, a report drop-down and a Config button to the viewer's own toolbar.
' When the form is shown it either preselects the named report, renders it at once, or points the
' viewer at the server report. Picking a report sets _ReportName and shows its description. Run
' Report then calls RefreshLocalReport, which loads ReportInfo, asks for parameters through
' GetParameters, fills each data source and renders.
#Region "Option/Imports Statements"

Option Explicit On
Option Infer Off

Imports Microsoft.Reporting.WinForms
Imports System.ComponentModel
Imports System.IO
Imports WRDB.Project
Imports WRDB.Reports.RdlViewer

#End Region '"Option/Imports Statements"

Public Class frmReporting

#Region "<Module Declarations>"

    ''' <summary>
    ''' Connection settings used only on the server path in frmReporting_Shown, where _ReportPath
    ''' and _ReportName are joined into the server report path.
    ''' </summary>
    Private _ServerURL As String
    Private _UserName As String
    Private _Password As String
    Private _ReportPath As String
    Private _ReportName As String
    ''' <summary>
    ''' Held in seconds and converted to milliseconds when assigned to the server report.
    ''' </summary>
    Private _Timeout As Integer

    Public Project As clsProject
    ''' <summary>
    ''' An empty ReportDir selects server mode; otherwise it is the folder holding the .rdl files.
    ''' </summary>
    Public ReportDir As String
    Private _IsStandAlone As Boolean = False

    ' report info
    Private ReportInfo As clsReportInfo

#End Region '"<Declarations>"

#Region "Public Controls"
    ''' <summary>
    ''' These are created only in stand-alone local mode and otherwise stay Nothing, which is why
    ''' frmReporting_Shown and RefreshLocalReport test cboReports before using it.
    ''' </summary>
    Public WithEvents cboReports As ToolStripComboBox = Nothing
    Public WithEvents btnConfig As ToolStripButton = Nothing
    Public WithEvents btnReselect As ToolStripButton = Nothing
#End Region 'Public Controls

#Region "<frmReporting Constructor>"

    Public Sub New(ServerURL As String, UserName As String, Password As String, ReportPath As String, ReportDir As String, Timeout As Integer, ReportName As String,
                    Project As clsProject, Optional IsStandAlone As Boolean = False)

        Try

            ' This call is required by the designer.
            InitializeComponent()

            _ServerURL = ServerURL
            _UserName = UserName
            _Password = Password
            _ReportPath = ReportPath
            Me.ReportDir = ReportDir
            _Timeout = Timeout
            ' The server folder always begins and ends with a slash, so "Reports" becomes
            ' "/Reports/" and the report name can be appended directly.
            If Not _ReportPath.StartsWith("/") Then _ReportPath = "/" & _ReportPath
            If Not _ReportPath.EndsWith("/") Then _ReportPath &= "/"
            ' A trailing backslash on a non-empty folder is kept as a rule for the rest of the class.
            If Me.ReportDir <> "" AndAlso Not Me.ReportDir.EndsWith("\") Then Me.ReportDir &= "\"

            _ReportName = ReportName

            Me.Project = Project

            _IsStandAlone = IsStandAlone

            ' set title
            Me.Text = "WRDB Report - " & Me.Project.Name

            ' set up config
            If (Me.ReportDir <> "") And IsStandAlone Then
                ' Finds the viewer's built-in toolbar by control name, searching nested controls;
                ' if nothing matches, indexing the empty result throws and the Catch below reports
                ' it.
                Dim toolStrip1 As ToolStrip = ReportViewer1.Controls.Find("toolStrip1", True)(0)
                btnReselect = New ToolStripButton("Run Report")
                btnReselect.Alignment = ToolStripItemAlignment.Right
                btnReselect.ToolTipText = "Prompt for parameters and display the selected report below"
                toolStrip1.Items.Add(btnReselect)

                cboReports = New ToolStripComboBox("Reports")
                With cboReports
                    .Alignment = ToolStripItemAlignment.Right
                    ' FillReportList reads cboReports and Project.Name, so it must run after both
                    ' are assigned.
                    FillReportList()
                    ' Turning Sorted on orders the items already added by FillReportList.
                    .Sorted = True
                    .DropDownStyle = ComboBoxStyle.DropDownList
                    .AutoSize = False
                    .Width = 200
                    ' The drop-down opens at twice the box width, 400 pixels, so long report names
                    ' fit.
                    .DropDownWidth = .Width * 2
                    .ToolTipText = "Select report from list"
                    toolStrip1.Items.Add(cboReports)
                End With
                btnConfig = New ToolStripButton("Config")
                btnConfig.Alignment = ToolStripItemAlignment.Right
                btnConfig.ToolTipText = "Configure WRDB Reporting Tool"
                toolStrip1.Items.Add(btnConfig)
            End If

        Catch ex As Exception
            ' A failure here is reported, but the form is still created.
            ErrorMsg("", ex)
        End Try

    End Sub

#End Region '"<frmReporting Constructor>"

#Region "Form Events"

    Private Sub frmReporting_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed

        ' Position is saved and restored under the same "WRDB" key in Load.
        SaveWindowPos("WRDB", Me)

    End Sub

    Private Sub frmReporting_Load(sender As Object, e As EventArgs) Handles Me.Load

        Try
            GetWindowPos("WRDB", Me)

        Catch ex As Exception
            ErrorMsg("", ex)

        End Try

    End Sub

    ''' <summary>
    ''' Returns False only when the parameter dialog is cancelled or an error occurs;
    ''' RefreshLocalReport then skips loading data.
    ''' </summary>
    Private Function GetParameters() As Boolean

        Try

            ' exit if no parameters
            If ReportInfo.ReportParameters.Count = 0 Then Return True

            ' Defaults are filled in before the dialog opens, so the user sees them and hidden
            ' parameters still get values.
            ReportInfo.SetParameterDefaults(Project)

            ' show parameters
            Dim frmParameters As New frmParameters(Project, ReportInfo)
            ' The dialog is skipped when every parameter is hidden; those parameters are still
            ' sent below with their default values.
            If ReportInfo.NumVisibleReportParameters > 0 AndAlso frmParameters.ShowDialog(Me) = Windows.Forms.DialogResult.Cancel Then Return False

            ' add parameters
            For Each Parm As ReportParmInfo In ReportInfo.ReportParameters
                ' The third argument is the visible flag, so hidden parameters are passed without
                ' being offered in the viewer.
                Dim RdlParam As New ReportParameter(Parm.Name, Parm.Value, Not Parm.Hidden)
                ReportViewer1.LocalReport.SetParameters(RdlParam)
            Next Parm

            Return True

        Catch ex As Exception
            ' The inner exception's text is passed as extra detail when one exists.
            ErrorMsg(If(ex.InnerException IsNot Nothing, ex.InnerException.ToString, ""), ex)
            Return False

        End Try

    End Function

    Private Sub frmReporting_Shown(sender As Object, e As EventArgs) Handles Me.Shown

        ' !!No code before next line!!
        Try

            ' Shown fires after the form's first display, so the wait cursor covers the initial
            ' load or render.
            Cursor = Cursors.WaitCursor
            Application.DoEvents()   ' do this or the report will not display

            With ReportViewer1

                If Me.ReportDir <> "" Then

                    ' show local report
                    If (Me.cboReports IsNot Nothing) AndAlso Me.cboReports.Items.Contains(Path.GetFileNameWithoutExtension(_ReportName)) AndAlso My.Computer.FileSystem.FileExists(Path.Combine(ReportDir, _ReportName)) Then
                        ' Setting Text selects the matching item, which raises
                        ' SelectedIndexChanged and shows that report's description; the report
                        ' itself waits for Run Report.
                        Me.cboReports.Text = Path.GetFileNameWithoutExtension(_ReportName)
                    Else
                        ' Stand-alone with a preset name that is unlisted or missing: the name is
                        ' cleared so nothing renders until the user picks a report.
                        If _IsStandAlone Then
                            _ReportName = ""

                        Else
                            ' Outside stand-alone mode the named report is rendered at once;
                            ' RefreshLocalReport warns if the file does not exist.
                            RefreshLocalReport()

                        End If

                    End If

                Else
                    ' set up report server report
                    .ProcessingMode = ProcessingMode.Remote
                    With .ServerReport
                        ' For example, a _Timeout of 600 seconds becomes 600000 milliseconds.
                        .Timeout = _Timeout * 1000
                        .ReportServerUrl = New Uri(_ServerURL, UriKind.Absolute)
                        ' With no user name the current Windows credentials are used.
                        If _UserName <> "" Then
                            .ReportServerCredentials.NetworkCredentials = New System.Net.NetworkCredential(_UserName, _Password)
                        Else
                            .ReportServerCredentials.NetworkCredentials = System.Net.CredentialCache.DefaultCredentials
                        End If
                        ' For example, "/Reports/" and "Summary" give "/Reports/Summary".
                        .ReportPath = _ReportPath & _ReportName

                    End With

                End If   ' on local/remote

                ' refresh the report
                If _ReportName <> "" Then .RefreshReport()

            End With   ' On ReportViewer1

        Catch ex As Exception
            ErrorMsg("", ex)
            ' Any failure while setting up the first display closes the form.
            Me.Close()

        Finally
            Me.Cursor = Cursors.Default

        End Try

    End Sub

#End Region 'Form Events

#Region "lblDescription"
    ''' <summary>
    ''' Replaces the shared ReportInfo with one loaded from the selected file and writes its name
    ''' and description into lblDescription.
    ''' </summary>
    Private Sub DisplayReportDescription()

        ' get report info
        ReportInfo = New clsReportInfo(Path.Combine(ReportDir, _ReportName))
        ReportInfo.Initialize()

        ' show report in lblDescription
        With lblDescription
            ' Report languages starting with "es", such as "es" or "es-MX", get Spanish labels;
            ' every other language gets English.
            If ReportInfo.ReportProperties.Language Like "es*" Then
                .Text = "Informe: " & Path.GetFileNameWithoutExtension(ReportInfo.FileName) & vbCrLf & vbCrLf
                ' Literal two-character "\n" sequences stored in the description become real line
                ' breaks.
                .Text &= TestNull(ReportInfo.ReportProperties.Description.Replace("\n", vbCrLf), "No hay descripción del informe disponible...")
                .Text &= vbCrLf & vbCrLf & "(Haga clic en este cuadro para borrar la descripción del informe)"

            Else
                .Text = "Report: " & Path.GetFileNameWithoutExtension(ReportInfo.FileName) & vbCrLf & vbCrLf
                .Text &= TestNull(ReportInfo.ReportProperties.Description.Replace("\n", vbCrLf), "No report description available...")
                .Text &= vbCrLf & vbCrLf & "(Click on this box to clear the report description)"

            End If

            .Visible = True

        End With   ' On lblDescription

    End Sub

    Private Sub lblDescription_Click(sender As Object, e As EventArgs) Handles lblDescription.Click
        ' Clicking the description box only hides it; the selected report stays the same.
        lblDescription.Visible = False

    End Sub

#End Region '"lblDescription"

#Region "RefreshLocalReport"

    Private Sub RefreshLocalReport()

        Try
            ' exit if user does not select a report
            If String.IsNullOrEmpty(_ReportName) Then
                ' Reached when Run Report is clicked before anything is chosen, or after a preset
                ' name was cleared on first display.
                WarningMsg("You must select a report from the drop-down list before you can run it.", "", Nothing, False, "WRDB Warning")
                Exit Sub
            End If


            ' warn user and get out if local report does not exist
            If Not My.Computer.FileSystem.FileExists(Path.Combine(ReportDir, _ReportName)) Then
                ' Backslashes in the path are doubled because the message text uses backslash
                ' sequences such as \n for line breaks.
                WarningMsgFmt("Unable to find specified report:\n\n{0}", Path.Combine(ReportDir, _ReportName).Replace("\", "\\"))
                Exit Sub
            End If

            ' The picker is disabled while the report loads and renders, so the selection cannot
            ' change mid-run; Finally re-enables it.
            If Me.cboReports IsNot Nothing Then Me.cboReports.Enabled = False

            ' get ReportInfo from last run so we don't have to pass it back and forth
            Static LastLocalReport As String = ""
            ' ReportInfo is reused only when it exists and the file matches the last one run;
            ' otherwise it is reloaded. LastLocalReport is a static local, so it persists between
            ' calls.
            If (ReportInfo Is Nothing) OrElse (Path.Combine(ReportDir, _ReportName) <> LastLocalReport) Then
                ReportInfo = New clsReportInfo(Path.Combine(ReportDir, _ReportName))
                ReportInfo.Initialize()
                LastLocalReport = Path.Combine(ReportDir, _ReportName)
            End If

            With ReportViewer1
                ' Reset clears the previous report's data sources and parameters before the new
                ' one is loaded.
                .Reset()
                .ProcessingMode = ProcessingMode.Local

                With .LocalReport
                    .ReportPath = Path.Combine(ReportDir, _ReportName)

                    ' get parameters and populate report
                    If GetParameters() Then

                        ' populate reports with datasets built by same class as report
                        For Each DataSourceName As String In .GetDataSourceNames

                            Dim ds As DataTable = Nothing

                            ' Two data source names are filled by dedicated classes; every other
                            ' name is filled by ReportInfo.
                            Select Case DataSourceName
                                Case "Metricos"
                                    ' GetParameters here returns the values just set, so each
                                    ' query sees the user's choices.
                                    ds = clsReportMetricos.GetData(Project, .GetParameters())

                                Case "Metricos_2020"
                                    ds = clsReportMetricos_2020.GetData(Project, .GetParameters())

                                Case Else
                                    ds = ReportInfo.GetData(DataSourceName, .GetParameters(), Project)

                            End Select   ' On datatable name

                            ' A source with no table is not added, and the viewer renders without
                            ' it.
                            If ds IsNot Nothing Then .DataSources.Add(New ReportDataSource(DataSourceName, ds))

                        Next DataSourceName

                    End If   ' on getparameters

                End With   ' with .LocalReport

                ' Runs even when the parameter dialog was cancelled, showing the report without
                ' data.
                .RefreshReport()

            End With   ' On ReportViewer1

        Catch ex As Exception
            ErrorMsg("", ex)

        Finally
            ' Runs on error as well as success, so the picker never stays disabled.
            If Me.cboReports IsNot Nothing Then Me.cboReports.Enabled = True

        End Try

    End Sub

#End Region '"RefreshLocalReport"

#Region "Report Picker"

    Private Sub cboReports_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboReports.SelectedIndexChanged

        Try

            ' exit if no file selected (!),
            If cboReports.Text = "" Then Exit Sub

            ' display selected report
            cboReports.ToolTipText = cboReports.Text
            ' The list holds names without extension, so "Summary" becomes "Summary.rdl".
            _ReportName = cboReports.Text & ".rdl"
            DisplayReportDescription()

        Catch ex As Exception
            ErrorMsg("", ex)
        End Try

    End Sub

    Private Sub btnConfig_Click(sender As Object, e As EventArgs) Handles btnConfig.Click

        Try

            Dim frm As New frmConfigWRDB(Project.Name, ReportDir)
            If frm.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                ' On OK the project is reloaded from the chosen name and the report folder is
                ' replaced, which changes both the title and which reports are listed.
                Project = New clsProject(frm.ProjectName, False)
                Me.Text = "WRDB Report - " & Project.Name
                ReportDir = frm.ReportDir
            End If
            ' The dialog is disposed either way, and the list below is refilled even after Cancel.
            frm.Dispose()

            ' reload report list
            FillReportList()

        Catch ex As Exception
            ErrorMsg("", ex)
        End Try

    End Sub

    Private Sub FillReportList()

        ' empty list
        cboReports.Items.Clear()
        ' With no folder, the list is left empty after the warning.
        If Not My.Computer.FileSystem.DirectoryExists(ReportDir) Then   ' throw error if directory does not exist
            WarningMsgFmt("Unable to find specified report directory\n\n{0}\n\nPlease reconfigure reports to point to valid directory.", ReportDir.Replace("\", "\\"))
            Exit Sub
        End If

        ' populate list
        For Each FileName As String In My.Computer.FileSystem.GetFiles(ReportDir, FileIO.SearchOption.SearchTopLevelOnly, "*.rdl")
            Dim s As String = Path.GetFileNameWithoutExtension(FileName)
            ' A name with "!" is listed only when the text before the first "!" matches the
            ' project name, ignoring case: "Lake!Summary" appears only for project "lake" or
            ' "LAKE", while "Summary" always appears.
            If Not s.Contains("!") OrElse (s.Split("!"c)(0).ToUpper = Project.Name.ToUpper) Then cboReports.Items.Add(s)
        Next FileName

    End Sub

    Private Sub btnReselect_Click(sender As Object, e As EventArgs) Handles btnReselect.Click

        Try

            ' display report
            lblDescription.Visible = False
            ' The description is hidden so the rendered report is not covered.
            RefreshLocalReport()

        Catch ex As Exception
            ErrorMsg("", ex)

        End Try

    End Sub

    Private Sub ReportViewer1_ReportError(sender As Object, e As ReportErrorEventArgs) Handles ReportViewer1.ReportError

        ' Marking the error handled stops the viewer from showing its own error message.
        e.Handled = True

    End Sub

#End Region '"Report Picker"

End Class
