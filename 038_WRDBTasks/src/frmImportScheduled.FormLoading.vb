Imports System.Data.OleDb
Imports WRDB
Imports WRDB.Project
Imports WRDB.IniFile

Partial Public Class frmImportScheduled
    Inherits System.Windows.Forms.Form

    Public WithEvents btnSave As Button
    Public WithEvents btnLoad As Button
    Public WithEvents btnHelp As Button

    Private Sub frmImportScheduled_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        Try
            GetWindowPos("WRDBTasks", Me)
            tblMain.AutoScroll = False

            With cboDatabaseType
                .Items.Clear()
                ' Only Access, SQL Server, SQLite and MySQL are offered; underscores become
                ' spaces, so SQL_Server shows as "SQL Server".
                For enumDB As WRDB.DBProviders.clsDB.enumDBType = WRDB.DBProviders.clsDB.enumDBType.Paradox To WRDB.DBProviders.clsDB.enumDBType.SQLite
                    Select Case enumDB
                        Case WRDB.DBProviders.clsDB.enumDBType.Access, WRDB.DBProviders.clsDB.enumDBType.SQL_Server, WRDB.DBProviders.clsDB.enumDBType.SQLite, WRDB.DBProviders.clsDB.enumDBType.MySQL
                            Dim s As String = enumDB.ToString().Replace("_", " ")
                            .Items.Add(s)
                    End Select
                Next
            End With
            ' No type is preselected until a connection supplies one.
            cboDatabaseType.SelectedIndex = -1

            tblFile.Visible = False
            tblSCADA.Visible = False
            tblAquarius.Visible = False

            ' This runs after the database type list is filled, because choosing a connection here
            ' raises SelectedIndexChanged and fills the controls from that connection.
            LoadForm()

            lblProgress.Text = ""

            'used for progress bar and change cursor
            ImportForm = Me

            Call ReplaceTooltipAndHelpText(Me, Nothing, HelpProvider1)

        Catch ex As Exception
            ErrorMsg("", ex)
        End Try
    End Sub

    Private Sub frmImportScheduled_Closed(sender As Object, e As System.EventArgs) Handles Me.Closed
        ' This uses the same section name that Load reads from, so the next opening restores this
        ' position.
        Call SaveWindowPos("WRDBTasks", Me)
        ' Cleared so nothing keeps using the closed form for progress or cursor changes.
        ImportForm = Nothing
    End Sub

    Private Sub LoadForm()
        Dim iNumConnections As Integer

        ' The count defaults to 0 when the key is absent, so the loop below does not run.
        iNumConnections = CInt(GetKey(enumTaskKey.NumConnections, CStr(0), Nothing))

        dictImports.Clear()
        cboConnectionName.Items.Clear()

        Dim strConnectionName As String
        ' Keys run from Connection_0 to Connection_(count-1); a key with no stored import is
        ' skipped, so combo positions need not match key numbers.
        For iIndex As Integer = 0 To iNumConnections - 1
            Dim strKey As String = "Connection_" & CStr(iIndex)
            Dim imp As clsImport = clsImport.GetImport(strKey, Nothing)
            If imp IsNot Nothing Then
                imp.Load(strKey, Nothing)
                ' Dictionary.Add throws on a repeated connection name; the exception ends loading
                ' and is reported by the Load handler, so later connections are not listed.
                dictImports.Add(imp.ConnectionName, imp)
                cboConnectionName.Items.Add(imp.ConnectionName)
            End If
        Next
        chkActivate.Checked = CBool(GetKey(enumTaskKey.ImportActivated, CStr(False), Nothing))

        'load drop down combo boxes
        clsConnections.ResetProjectList()
        cboProjectDest.Items.Clear()
        cboProjectDest.Items.AddRange(clsConnections.GetProjectList().Keys.ToArray())

        If cboDatabaseType.Items.Count = 0 Then cboDatabaseType.Items.AddRange(System.Enum.GetNames(GetType(WRDB.DBProviders.clsDB.enumDBType)))

        'select last import connection
        strConnectionName = GetKey(enumTaskKey.LastConnection, "", Nothing)
        ' The remembered name is restored only if that connection was loaded; otherwise the first
        ' entry is chosen below.
        If dictImports.ContainsKey(strConnectionName) Then
            cboConnectionName.Text = strConnectionName
        End If

        'if no selection made then select first connection
        If cboConnectionName.SelectedIndex = -1 And dictImports.Count > 0 Then cboConnectionName.SelectedIndex = 0

    End Sub

    ''' <summary>
    ''' Mono validates every child control when a form closes, also those on the hidden panels of the
    ''' other connection types, whose handlers assume their own type: only the visible ones are validated.
    ''' </summary>
    Public Overrides Function ValidateChildren() As Boolean
        Return ValidateChildren(ValidationConstraints.Visible)
    End Function

    'fill screen objects from the in memory dictionary of imports
    Private Sub cboConnectionName_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles cboConnectionName.SelectedIndexChanged
        Call FillConnection()
    End Sub

End Class
