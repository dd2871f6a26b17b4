Imports WRDB.Project

''' <summary>
''' The settings of the report server (Report Builder reports) and the list of reports shown on the
''' Reports menu: each entry is a menu name and its report file.
''' </summary>
Public Class frmConfig

    Friend Sub New(ByVal ServerURL As String, ByVal UserName As String, ByVal Password As String, ByVal ReportPath As String, ByVal ReportDir As String,
                   ByVal Timeout As Integer, ByVal Project As clsProject, ByVal ShowAllOwnerRecords As Boolean, ByVal dictReports As Dictionary(Of String, String))
        InitializeComponent()
        txtServerURL.Text = ServerURL
        txtUserName.Text = UserName
        txtPassword.Text = Password
        txtReportPath.Text = ReportPath
        txtReportDir.Text = ReportDir
        numTimeout.Value = Math.Max(numTimeout.Minimum, Math.Min(numTimeout.Maximum, Timeout))
        dgReports.Columns.Add("ReportName", "Name")
        dgReports.Columns.Add("ReportFile", "Report File")
        dgReports.Columns(1).AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
        For Each pair In dictReports
            dgReports.Rows.Add(pair.Key, pair.Value)
        Next
    End Sub

    Friend ReadOnly Property ServerURL As String
        Get
            Return txtServerURL.Text.Trim
        End Get
    End Property

    Friend ReadOnly Property UserName As String
        Get
            Return txtUserName.Text.Trim
        End Get
    End Property

    Friend ReadOnly Property Password As String
        Get
            Return txtPassword.Text
        End Get
    End Property

    Friend ReadOnly Property ReportPath As String
        Get
            Return txtReportPath.Text.Trim
        End Get
    End Property

    Friend ReadOnly Property ReportDir As String
        Get
            Return txtReportDir.Text.Trim
        End Get
    End Property

    Friend ReadOnly Property Timeout As Integer
        Get
            Return CInt(numTimeout.Value)
        End Get
    End Property

    ''' <summary>The reports of the grid (rows with both a name and a file; a repeated name keeps the first).</summary>
    Friend ReadOnly Property dictReports As Dictionary(Of String, String)
        Get
            Dim ret As New Dictionary(Of String, String)
            For Each row As DataGridViewRow In dgReports.Rows
                Dim Name As String = TestNull(row.Cells(0).Value, "").ToString.Trim
                Dim FileName As String = TestNull(row.Cells(1).Value, "").ToString.Trim
                If Name <> "" AndAlso FileName <> "" AndAlso Not ret.ContainsKey(Name) Then ret.Add(Name, FileName)
            Next
            Return ret
        End Get
    End Property

End Class
