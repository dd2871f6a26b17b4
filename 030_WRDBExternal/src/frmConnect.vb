Imports WRDB.DBProviders
Imports WRDB.DBProviders.clsDB
Imports System.IO

Public Class frmConnect
    ''' <summary>
    ''' DbType is set only by parsing the database type combo text, so a type must be selected
    ''' before testing or saving a connection.
    ''' </summary>
    Private DbType As WRDB.DBProviders.clsDB.enumDBType
    Private DB As WRDB.DBProviders.clsDB
    Private ExternalData As clsExternalData

    Public Sub New()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' ExternalData is only set by this constructor, and View SQL depends on it.
    ''' </summary>
    Public Sub New(ExtData As clsExternalData)
        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Me.ExternalData = ExtData
    End Sub

    Private Sub btnOK_Click(sender As System.Object, e As System.EventArgs) Handles btnOK.Click

        Try
            'If user has cancelled everything and sets cbotables.items.count=0, enable close button.
            If cboTables.Items.Count = 0 Then
                ' With no table configurations, OK behaves like Cancel so the dialog can still be
                ' closed.
                Me.DialogResult = Windows.Forms.DialogResult.Cancel
                Return
            End If

            'For now, disallow opening of external databases without a defined working table ([Example Table] records 
            'the external database name, with no stations and parameters selected)
            If cboTables.SelectedIndex = -1 Then
                Call modCommon.WarningMsg("You must create a table configuration and select it before continuing.")
                Return
            End If

            'Always test connection before exiting
            If TestConnection() = False Then Return

            'Establish database connection
            WRDB.Project.clsConnections.ConnectionInfo(cboConnectionName.Text) = New Project.clsExternalConnection(cboConnectionName.Text, _
                DbType, txtDataSource.Text, txtDatabaseName.Text, txtUserName.Text, txtPswd.Text)

            ' OK is set only after the test passes and the connection is stored. Any failure or
            ' exception leaves the dialog open.
            Me.DialogResult = Windows.Forms.DialogResult.OK

        Catch ex As WRDB.DBProviders.DbSqlException
            modCommon.WarningMsg(ex.Message)
        Catch ex As Exception
            modCommon.ErrorMsg(, ex)
        End Try

    End Sub


    Private Sub btnTest_Click(sender As System.Object, e As System.EventArgs) Handles btnTest.Click
        Try
            ' New always selects the name it adds, so nothing can be tested until a connection is
            ' chosen or created.
            If cboConnectionName.SelectedIndex = -1 Then Return

            If TestConnection() Then
                MessageBox.Show("Successfully connected to database.", "Test Connection", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Else
                MessageBox.Show("Unable to connect to database.", "Test Connection", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If

        Catch ex As Exception
            modCommon.ErrorMsg(, ex)
        End Try
    End Sub


    ''' <summary>
    ''' Tests the external database connection; returns true if successful.
    ''' </summary>
    ''' <returns>True on success, false on fauilure</returns>
    ''' <remarks></remarks>
    Private Function TestConnection() As Boolean

        Try
            WriteProgress("Connecting to database...")

            Dim DBServer As String = txtDataSource.Text
            Dim DBName As String = txtDatabaseName.Text

            'For Firebird databases, make sure database name has .fdb extension
            Select Case cboDatabaseType.SelectedIndex
                Case WRDB.DBProviders.clsDB.enumDBType.Firebird
                    ' For example, "Water" becomes "\Water.fdb", a file at the server root, as the
                    ' message below requires.
                    DBName = String.Format("\" & "{0}" & ".fdb", DBName)
            End Select

            'See if we can connect to the selected database
            Try
                DB = WRDB.DBProviders.clsDB.GetDataProvider(DbType, DBServer, DBName, _
                                                 txtUserName.Text, txtPswd.Text, 60)

                ' A null provider returns False without any message.
                If DB Is Nothing Then Return False
            Catch ex As WRDB.DBProviders.DbSqlException
                modCommon.ErrorMsg("Unable to connect to database.", ex)
                Return False
            Catch ex As Exception
                modCommon.ErrorMsg("Unable to connect to database.", ex)
                Return False
            End Try

            'Now determine if the DBMS is available
            'Setup some variables based on which DBMS is selected
            Dim port As Int32 = 0, msg As String = ""
            ' The port numbers only feed the message text and are not used to connect. Types not
            ' listed leave the port at 0.
            Select Case DbType
                Case clsDB.enumDBType.Firebird
                    port = 3050
                    msg = " The .fdb database file MUST be stored in the root directory of the server."
                Case clsDB.enumDBType.MySQL
                    port = 3306
                Case clsDB.enumDBType.Oracle
                    port = 1521
                Case clsDB.enumDBType.SQL_Server
                    port = 1433
            End Select

            Dim PortString As String = String.Format("Note: this provider communicates with the database server using TCP/IP port number {0} by default. " & _
                "You may have to configure your computer (and workgroup's) firewall to allow traffic through this port.{1}", port, msg)

            ' If the quick test on the named database fails, the provider is rebuilt against a
            ' system database ("master" or "mysql"). Opening that database tells bad credentials
            ' or an unreachable server apart from a database that does not exist.
            If DB.TestConnectionQuick(5) = False Then
                Select Case DB.DatabaseType
                    Case clsDB.enumDBType.SQL_Server, clsDB.enumDBType.MySQL
                        'If SQL-based database is not available, try the MASTER or PUBLIC database based
                        'on user name and password supplied
                        DB = WRDB.DBProviders.clsDB.GetDataProvider(DbType, DBServer, IIf(DB.DatabaseType = enumDBType.SQL_Server, "master", "mysql"), _
                                              txtUserName.Text, txtPswd.Text, 10)

                        If DB Is Nothing Then Return False

                        'Now try connection again; if it fails, then something is wrong with user name and password 
                        'that were supplied (or server is not available)
                        Try
                            DB.OpenConnection()

                        Catch ex As WRDB.DBProviders.DbSqlException
                            modCommon.WarningMsg("Unable to connect to specified data provider database. " & _
                                "Please check all connection and security settings." _
                                       & vbCr & vbCr & PortString & vbCr & vbCr & ex.Message _
                                       & vbCr & vbCr & ex.InnerException.Message)
                            Return False
                        End Try

                        'Now see if the database is contained in the listing; if all this makes sense! 
                        Dim DBNames As DataTable = DB.Connection.GetSchema("DATABASES")

                        Dim DBExists As Boolean = False
                        For Each row As DataRow In DBNames.Rows
                            ' The match ignores case and uses the text box value. That value is
                            ' only altered for Firebird, which is not handled in this branch.
                            If row("Database_Name").ToString.Equals(DBName, StringComparison.OrdinalIgnoreCase) Then
                                DBExists = True
                                Exit For
                            End If
                        Next

                        'Dispose of database names datatable
                        DBNames.Dispose()
                        DBNames = Nothing

                        If DBExists = False Then
                            Call modCommon.WarningMsg("The selected database was not found. Please contact your database administrator " & _
                                "for assistance.")
                            DB.Connection.Close()
                            Return False
                        End If

                    Case clsDB.enumDBType.Oracle
                        'For now, the oracle driver doesn't lend itself to this type of testing, so we'll just try to open a connection
                        'and err if user doesn't have the right permissions or providers
                        Try
                            ' There is no database listing check for Oracle; only opening the
                            ' connection is tried. A TypeInitializationException here means the
                            ' client libraries could not be loaded.
                            If DB.Connection Is Nothing Then Return False

                            DB.OpenConnection()

                        Catch ex As TypeInitializationException
                            modCommon.WarningMsg("Unable to connect to Oracle because you do not have the necessary Oracle client libraries installed (these are not " & _
                                "automatically installed by WRDB). Please download and install these client libraries before trying to access an Oracle " & _
                                "database (or use a different database type). Note that you must also install Oracle Database Access Components (ODAC) libraries available from " & _
                                "www.Oracle.com (search for 'download ODAC').")
                            Return False
                        Catch ex As WRDB.DBProviders.DbSqlException
                            modCommon.WarningMsg("Unable to connect to specified data provider database. " & _
                                "Please check all connection and security settings." _
                                    & vbCr & PortString _
                                    & vbCr & vbCr & ex.Message)
                            Return False
                        End Try

                    Case clsDB.enumDBType.Firebird
                        'Firebird just requires a security login
                        Try
                            DB.OpenConnection()

                        Catch ex As WRDB.DBProviders.DbSqlException
                            modCommon.WarningMsgFmt("Either the Firebird server couldn't be accessed or the " & _
                                "database '{0}' was not found. Please check all connection and security settings." & "\n{1}", _
                                Path.GetFileNameWithoutExtension(DB.DatabaseName), PortString)
                            Return False
                        End Try

                End Select
            End If

            'Close/dispose of database object
            DB.Connection.Close()
            ' This is reached either when the quick test passes or when the fallback checks all
            ' pass.
            Return True

        Catch ex As WRDB.DBProviders.DbSqlException
            modCommon.WarningMsg(ex.Message)
            Return False
        Catch ex As Exception
            modCommon.ErrorMsg(, ex)
            Return False
        Finally
            ' This hides the progress label on every exit path, including the early returns.
            WriteProgress()
        End Try

    End Function

    Private Sub cboDatabaseType_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles cboDatabaseType.SelectedIndexChanged
        Try
            If cboDatabaseType.SelectedIndex = -1 Then Return

            ' The combo shows enum names with underscores turned into spaces, e.g. "SQL Server"
            ' for SQL_Server. Turning spaces back into underscores restores the name Enum.Parse
            ' expects, so any new display text must round-trip this way.
            DbType = System.Enum.Parse(GetType(WRDB.DBProviders.clsDB.enumDBType), cboDatabaseType.Text.Replace(" ", "_"))

            'Enable/disable controls based on Server Name/Address
            lblDataSource.Visible = True
            txtDataSource.Visible = True
            btnTest.Visible = True

            If DbType = enumDBType.SQL_Server Then
                chkWindowsSecurity.Visible = True
                chkWindowsSecurity.Checked = True
            Else
                chkWindowsSecurity.Visible = False
                chkWindowsSecurity.Checked = False
            End If

        Catch ex As Exception
            modCommon.ErrorMsg(, ex)
        End Try
    End Sub


    Private Sub frmConnect_FormClosed(sender As Object, e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' Saved on every close, including Cancel, so the next Load restores the last selection.
        SaveSetting("EXTDATA", Me.Name, "LastConnection", cboConnectionName.Text)
        SaveSetting("EXTDATA", Me.Name, "LastTable", cboTables.Text)
    End Sub

    Private Sub frmConnect_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load
        Try
            'Load connection names
            cboConnectionName.Items.AddRange(WRDB.Project.clsConnections.GetConnectionNames.ToArray)

            'Populate DBTypes combo box
            With cboDatabaseType
                .Items.Clear()
                'Fill combo boxes
                For i As enumDBType = enumDBType.Paradox To enumDBType.SQLite
                    Select Case i
                        Case enumDBType.SQL_Server, enumDBType.Oracle, enumDBType.Firebird, enumDBType.MySQL, enumDBType.PostgreSQL
                            Dim item As String = i.ToString().Replace("_", " ")
                            .Items.Add(item)
                        Case Else
                            'No action
                    End Select
                Next
            End With
            ' No type is selected until a connection is chosen; FillTables then sets it through
            ' Text.
            cboDatabaseType.SelectedIndex = -1

            'Select last connectino entered (defaults to first item in list!)
            Dim LastConnection As String = GetSetting("EXTDATA", Me.Name, "LastConnection", "")
            ' Selecting a connection raises FillTables, which fills cboTables. This must therefore
            ' run before the saved table is restored. A stale saved name is ignored.
            If cboConnectionName.Items.Contains(LastConnection) Then cboConnectionName.Text = LastConnection

            'Select last table entered (default first item in list!)
            Dim LastTable As String = GetSetting("EXTDATA", Me.Name, "LastTable", "")
            If cboTables.Items.Contains(LastTable) Then cboTables.Text = LastTable

        Catch ex As Exception
            modCommon.ErrorMsg(, ex)
        End Try
    End Sub

    Private Sub btnCancel_Click(sender As System.Object, e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub btnNew_Click(sender As System.Object, e As System.EventArgs) Handles btnNew.Click
        Try
            Dim NewName As String = InputBox("Enter the name that will be " & _
                                             "used to identify the new database connection:", _
                                             "New Database Connection")

            ' InputBox returns an empty string on Cancel, so a cancelled prompt and an empty name
            ' are both ignored.
            If NewName = "" Then Return

            ' Contains on the item list compares strings exactly, so names that differ only in
            ' case are accepted as new.
            If cboConnectionName.Items.Contains(NewName) Then
                modCommon.WarningMsg(String.Format("The connection name you entered " & _
                                     "({0}) already exists; please enter a new name.", NewName))
                Return
            Else
                ' The new name exists only in this list until OK or New/Edit table stores its
                ' connection info. Setting Text runs FillTables, which finds no stored connection
                ' and clears the fields.
                cboConnectionName.Items.Add(NewName)
                cboConnectionName.Text = NewName
                'Blank out current database name, etc.
                cboDatabaseType.SelectedIndex = -1
                txtDataSource.Text = ""
                txtUserName.Text = ""
                txtPswd.Text = ""
                txtDatabaseName.Text = ""
                cboTables.Items.Clear()
                cboTables.SelectedIndex = -1
            End If

        Catch ex As Exception
            modCommon.ErrorMsg(, ex)
        End Try
    End Sub

    Private Sub cboConnectionName_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboConnectionName.SelectedIndexChanged
        Call FillTables()
    End Sub

    ''' <summary>
    ''' Fills table list when user selects database name
    ''' </summary>
    ''' <param name="SelectedTable">Optional table to select</param>
    ''' <remarks></remarks>
    Private Sub FillTables(Optional SelectedTable As String = "")
        Try
            'Fill controls with appropriate information; if database contains no tables, then there will be nothing in cboTables
            'if database has not been previously defined, then controls are cleared
            If WRDB.Project.clsConnections.GetConnectionNames.Contains(cboConnectionName.Text) Then
                With WRDB.Project.clsConnections.ConnectionInfo(cboConnectionName.Text)

                    ' Setting the type raises SelectedIndexChanged, which for SQL Server checks
                    ' Windows security and so blanks the user name and password. The credential
                    ' fields must therefore be assigned after this line, and the checkbox is
                    ' derived from them further down.
                    cboDatabaseType.Text = .DatabaseType.ToString.Replace("_", " ")
                    txtDataSource.Text = .ServerAddress
                    txtDatabaseName.Text = .DatabaseName
                    txtUserName.Text = .UserName
                    txtPswd.Text = .Password

                End With

                ' Windows security is inferred from an empty stored user name. Checking it also
                ' clears the password box.
                chkWindowsSecurity.Checked = (txtUserName.Text = "")

                'Now add table names to dropdown
                With cboTables.Items
                    .Clear()
                    .AddRange(WRDB.Project.clsConnections.GetMappingTables(cboConnectionName.Text).ToArray)

                    If .Count = 0 Then
                        cboTables.SelectedIndex = -1
                    ElseIf SelectedTable <> "" AndAlso .Contains(SelectedTable) Then
                        cboTables.Text = SelectedTable
                    Else
                        cboTables.SelectedIndex = 0
                    End If

                End With


            Else
                cboDatabaseType.SelectedIndex = -1
                txtDataSource.Text = ""
                txtDatabaseName.Text = ""
                txtUserName.Text = ""
                txtPswd.Text = ""
                cboTables.SelectedIndex = -1
            End If

        Catch ex As Exception
            modCommon.ErrorMsg(, ex)
        End Try
    End Sub

    Private Sub btnDelete_Click(sender As System.Object, e As System.EventArgs) Handles btnDelete.Click
        Try
            'Delete entire database connection

            'Exit if nothing selected
            If cboConnectionName.SelectedIndex = -1 Then Return

            'Get confirmation
            If modCommon.WarningMsg("Are you sure you want to delete all database " & _
                                    "and table mapping information for this connection?") = DialogResult.OK Then

                'Delete table information from RDB
                WRDB.Project.clsConnections.DeleteConnection(cboConnectionName.Text)

                ' After removal, selecting index 0 runs FillTables for the next connection. Index
                ' -1 leaves the fields blank.
                cboConnectionName.Items.Remove(cboConnectionName.Text)

                'Blank out current database name, etc.
                cboDatabaseType.SelectedIndex = -1
                txtDataSource.Text = ""
                txtDatabaseName.Text = ""
                cboTables.SelectedIndex = -1
                cboTables.Items.Clear()

                'Select top item in list
                cboConnectionName.SelectedIndex = IIf(cboConnectionName.Items.Count = 0, -1, 0)

            End If

        Catch ex As Exception
            modCommon.ErrorMsg(, ex)
        End Try
    End Sub

    Private Sub btnNewTable_Click(sender As System.Object, e As System.EventArgs) Handles btnNewTable.Click, btnEditTable.Click
        Try

            'Always test connection before bringing up mapping form 
            If TestConnection() = False Then Return

            'Establish database connection
            WRDB.Project.clsConnections.ConnectionInfo(cboConnectionName.Text) = New Project.clsExternalConnection(cboConnectionName.Text, DbType, txtDataSource.Text, txtDatabaseName.Text, txtUserName.Text, txtPswd.Text)

            ' New and Edit share this handler; an empty table name tells the mapping form to
            ' create a new configuration.
            Dim f As New frmTableMapping(cboConnectionName.Text, IIf(sender Is btnNewTable, "", cboTables.Text))

            f.chkPermanent.Visible = False
            f.ShowDialog(Me)

            'Fill tables with new table (if any)
            Call FillTables()

            'Select transferred table name
            cboTables.Text = f.TableConnectionName

            ' If the mapping form returns a name not in the list, the selection chosen by
            ' FillTables remains.
            f.Dispose()
            f = Nothing

        Catch ex As Exception
            modCommon.ErrorMsg(, ex)
        End Try
    End Sub

    Private Sub btnDeleteTable_Click(sender As Object, e As System.EventArgs) Handles btnDeleteTable.Click
        Try
            'Remove all table mappings
            If cboTables.SelectedIndex = -1 Then Return
            ' Only the stored mapping is deleted, not any database table.
            Project.clsConnections.DeleteTableMapping(cboConnectionName.Text, cboTables.Text)

            'Refill tables list
            Call FillTables()

        Catch ex As Exception
            modCommon.ErrorMsg(, ex)
        End Try
    End Sub

    Private Sub chkWindowsSecurity_CheckedChanged(sender As Object, e As System.EventArgs) Handles chkWindowsSecurity.CheckedChanged
        lblUserName.Visible = Not chkWindowsSecurity.Checked
        txtUserName.Visible = Not chkWindowsSecurity.Checked
        lblPswd.Visible = Not chkWindowsSecurity.Checked
        txtPswd.Visible = Not chkWindowsSecurity.Checked

        ' A connection saved with Windows security checked therefore stores an empty user name,
        ' which FillTables reads back as Windows security.
        If chkWindowsSecurity.Checked = True Then
            txtUserName.Text = ""
            txtPswd.Text = ""
        End If
    End Sub

    Private Sub WriteProgress(Optional ByVal StatusText As String = "")
        ' Calling WriteProgress with no argument hides the label.
        If StatusText = "" Then
            lblProgress.Visible = False
        Else
            lblProgress.Text = StatusText
            lblProgress.Visible = True
        End If
    End Sub

    Private Sub btnViewSQL_Click(sender As Object, e As System.EventArgs) Handles btnViewSQL.Click
        Try

            With Me.ExternalData
                ' These values are written into ExternalData before validation, so a rejected
                ' click still changes them.
                .ConnectionName = cboConnectionName.Text
                .TableConnectionName = cboTables.Text
                'Both connection name and working table name must be provided!
                If .ConnectionName = "" Or .TableConnectionName = "" Then
                    modCommon.WarningMsg("You must select a valid connection and table.")
                    Exit Sub
                End If

                'Build working table name
                Dim SQLTableName As String = IIf(.CreatePermanent = False, Project.clsProject.DataPrefix, "") & .ConnectionName & "_" & .TableConnectionName

                'Show user SQL string
                My.Computer.Clipboard.SetText(.BuildSQL(.GetDB, SQLTableName))
                ' The working table name is prefixed with DataPrefix only when CreatePermanent is
                ' false. For example, connection "Lake" and table "Sites" give DataPrefix &
                ' "Lake_Sites", or just "Lake_Sites" when permanent. BuildSQL runs twice, once for
                ' the clipboard and once for display.
                MessageBox.Show(StringFormat(FormatSQL(.BuildSQL(.GetDB, SQLTableName), True) & "\n\n(Has been placed on clipboard)"), "SQL String", MessageBoxButtons.OK, MessageBoxIcon.Information)

            End With

        Catch ex As Exception
            modCommon.ErrorMsg(, ex)
        End Try
    End Sub
End Class
