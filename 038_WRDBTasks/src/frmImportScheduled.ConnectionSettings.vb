' Lets the user edit a set of scheduled import connections held in dictImports, where each entry
' is keyed by its connection name and holds a file, SCADA, Aquarius or Hydrolynx import object.
' FillConnection copies the selected entry's settings into the controls, and most control handlers
' write one value back to the entry named by cboConnectionName.Text, so that text must match an
' existing key whenever those handlers fire. btnNew and btnDelete add and remove entries in step
' with the connection combo. TestConnection builds a database provider from the SCADA boxes,
' checks that it can be reached, and fills the SCADA source-table list.
Imports System.IO
Imports System.ServiceModel
Imports WRDB.Servers
Imports WRDB.Sites
Imports WRDB.DBProviders
Imports WRDB.Project
Imports WRDBImport
Imports WRDB.Project.clsProject.enumTableTypes
Imports System.Data.OleDb

Partial Public Class frmImportScheduled
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Loads the connection named in cboConnectionName into the form, or resets the shared fields
    ''' when no name is selected.
    ''' </summary>
    Private Sub FillConnection()
        Try
            SuspendLayout()
            ' An empty name gives Nothing. The With block below touches its members only in the
            ' non-empty branch, so the reset branch never dereferences Nothing.
            Dim objConnection As clsImport = If(cboConnectionName.Text = "", Nothing, dictImports.Item(cboConnectionName.Text))
            With objConnection
                If cboConnectionName.Text = "" Then
                    lblProjectDest.Enabled = False
                    cboProjectDest.Enabled = False
                    lblTableDest.Enabled = False
                    cboTableDest.Enabled = False
                    cboProjectDest.Items.Clear()
                    cboTableDest.Items.Clear()
                    txtMinDays.Text = ""
                    txtMaxDays.Text = ""
                    chkActiveConnection.Checked = False
                    chkDateRange.Checked = False
                    chkHideProgress.Checked = False
                Else
                    lblProjectDest.Enabled = True
                    cboProjectDest.Enabled = True
                    lblTableDest.Enabled = True
                    cboTableDest.Enabled = True
                    ' Only the panel that matches the connection type is shown. Each other panel's
                    ' settings belong to a different import subclass.
                    tblFile.Visible = .ConnectionType = clsImport.enumConnectionType.File
                    tblSCADA.Visible = .ConnectionType = clsImport.enumConnectionType.SCADA
                    tblAquarius.Visible = .ConnectionType = clsImport.enumConnectionType.Aquarius
                    tblHydrolynx.Visible = .ConnectionType = clsImport.enumConnectionType.Hydrolynx
                    ' Min days is turned off for file connections.
                    txtMinDays.Enabled = (.ConnectionType <> clsImport.enumConnectionType.File)
                    ' Changing the project selection raises cboProjectDest_SelectedIndexChanged,
                    ' which stores the project and reloads the destination table list before the
                    ' table is matched below.
                    If cboProjectDest.Items.Contains(.WRDBProjectName) Then
                        cboProjectDest.Text = .WRDBProjectName
                    Else
                        cboProjectDest.SelectedIndex = -1
                    End If
                    ' The table can only be matched against items loaded for the project selected
                    ' just above. If it is not there, the selection is cleared.
                    If cboTableDest.Items.Contains(.WRDBTable) Then
                        cboTableDest.Text = .WRDBTable
                    Else
                        cboTableDest.SelectedIndex = -1
                    End If
                    txtMinDays.Text = .MinDays
                    txtMaxDays.Text = .MaxDays
                    chkActiveConnection.Checked = .Activated
                    chkDateRange.Checked = .OverrideDateRange
                    chkHideProgress.Checked = .HideProgress
                    ' Setting the pickers raises their ValueChanged handlers, which write the same
                    ' dates back to the connection.
                    dtFirstDate.Value = .FirstDate
                    dtLastDate.Value = .LastDate
                    ' The stored time option is used directly as the combo index, so the combo
                    ' items must follow the enumImportTimeOption order.
                    cboTimeOption.SelectedIndex = .ImportTimeOption
                    ' The box shows the list of times for the Times option and the interval for
                    ' any other option. IIf evaluates both properties either way.
                    txtTime.Text = IIf(.ImportTimeOption = clsImport.enumImportTimeOption.Times, .ImportTimes, .ImportInterval)
                    Select Case .ConnectionType
                        Case clsImport.enumConnectionType.File
                            With CType(objConnection, clsImportFile)
                                txtFolder.Text = .ImportFolder
                                txtHeader.Text = .MappingFile
                            End With
                        Case clsImport.enumConnectionType.SCADA
                            With CType(objConnection, clsImportSCADA)

                                ' Enum names use underscores, and the combo shows spaces, so
                                ' SQL_Server appears as "SQL Server". TestConnection and
                                ' cboDatabaseType_SelectedIndexChanged reverse this with Replace("
                                ' ", "_").
                                cboDatabaseType.Text = .DatabaseType.ToString.Replace("_", " ")
                                txtServerSCADA.Text = .ServerName
                                txtDatabaseName.Text = .DatabaseName
                                ' This line runs after the database type is set, because the type
                                ' handler forces the Windows security box on for SQL Server. The
                                ' stored user name then decides it: an empty name means Windows
                                ' security.
                                chkWindowsSecurity.Checked = (.UserName = "")
                                txtUserNameSCADA.Text = .UserName
                                txtPswdSCADA.Text = .Password
                                cboTableSCADA.Text = .SourceTable
                                txtMappingSCADA.Text = .MappingFile
                                chkIgnoreZeros.Checked = .IgnoreZeros
                            End With
                        Case clsImport.enumConnectionType.Aquarius
                            With CType(objConnection, clsImportAquarius)
                                ' The stored API version doubles as the combo index.
                                cboAPI.SelectedIndex = .APIVer
                                txtServerAquarius.Text = .ServerName
                                txtUserNameAquarius.Text = .UserName
                                txtPswdAquarius.Text = .Password
                                txtMappingAquarius.Text = .MappingFile
                                chkResampleAquarius.Checked = .Resample
                                txtResampleAquarius.Text = .ResampleInterval
                            End With
                        Case clsImport.enumConnectionType.Hydrolynx
                            With CType(objConnection, clsImportHydrolynx)
                                txtFolderHydrolynx.Text = .ImportFolder
                                txtMappingHydrolynx.Text = .MappingFile
                                chkResampleHydrolynx.Checked = .Resample
                                ' Maps minutes to combo positions: 15 gives index 0, 30 gives 1
                                ' and 60 gives 2. Any other value clears the selection.
                                ' cboResampleHydrolynx_SelectedIndexChanged turns the chosen
                                ' item's text back into minutes.
                                Select Case .ResampleInterval
                                    Case 15
                                        cboResampleHydrolynx.SelectedIndex = 0
                                    Case 30
                                        cboResampleHydrolynx.SelectedIndex = 1
                                    Case 60
                                        cboResampleHydrolynx.SelectedIndex = 2
                                    Case Else
                                        cboResampleHydrolynx.SelectedIndex = -1
                                End Select
                            End With
                    End Select
                End If
            End With

        Catch ex As Exception
            ErrorMsg("", ex)
        Finally
            ' Layout is resumed in Finally so that a failed lookup or a bad stored value does not
            ' leave the form suspended.
            ResumeLayout()
        End Try

    End Sub

    ''' <summary>
    ''' Asks for a name and a type, then creates the matching import object and selects it.
    ''' </summary>
    Private Sub btnNew_Click(sender As Object, e As EventArgs) Handles btnNew.Click

        Try

            Dim frm As New frmNewImport
            ' The dialog opens with the first type preselected.
            frm.cboType.SelectedIndex = 0
            If frm.ShowDialog = DialogResult.OK Then
                ' The combo items mirror the dictionary keys, so this check blocks duplicate
                ' names. Without it, Dictionary.Add would throw on a duplicate.
                If cboConnectionName.Items.Contains(frm.txtName.Text) Then
                    WarningMsg("This connection name already exists; you must create unique names.")
                    Exit Sub
                End If
                Dim connectionName As String = frm.txtName.Text
                ' The type combo's index is cast straight to enumConnectionType, so the dialog's
                ' items must be in enum order.
                Select Case DirectCast(frm.cboType.SelectedIndex, clsImport.enumConnectionType)
                    Case clsImport.enumConnectionType.File
                        dictImports.Add(connectionName, New clsImportFile(connectionName))
                    Case clsImport.enumConnectionType.SCADA
                        dictImports.Add(connectionName, New clsImportSCADA(connectionName))
                    Case clsImport.enumConnectionType.Aquarius
                        dictImports.Add(connectionName, New clsImportAquarius(connectionName))
                    Case clsImport.enumConnectionType.Hydrolynx
                        dictImports.Add(connectionName, New clsImportHydrolynx(connectionName))
                End Select
                cboConnectionName.Items.Add(connectionName)
                ' Setting Text selects the new item in the connection combo.
                cboConnectionName.Text = connectionName
                ' Clears the database type left over from the previous connection.
                cboDatabaseType.SelectedIndex = -1
            End If

        Catch ex As Exception
            ErrorMsg("", ex)
        End Try

    End Sub

    ''' <summary>
    ''' Deletes the selected connection after the user confirms.
    ''' </summary>
    Private Sub btnDelete_Click(sender As Object, e As EventArgs) Handles btnDelete.Click

        Try

            If cboConnectionName.SelectedIndex <> -1 Then
                If WarningMsg("Are you sure you want to delete all information for this connection?") = Windows.Forms.DialogResult.OK Then
                    ' The entry is removed from the dictionary while cboConnectionName.Text still
                    ' holds its name. Removing the combo item next can move the selection.
                    dictImports.Remove(cboConnectionName.Text)
                    cboConnectionName.Items.Remove(cboConnectionName.Text)
                    cboDatabaseType.SelectedIndex = -1
                    ' Selects the first remaining connection, or nothing when the list is empty.
                    cboConnectionName.SelectedIndex = IIf(cboConnectionName.Items.Count = 0, -1, 0)
                End If
            End If

        Catch ex As Exception
            ErrorMsg("", ex)
        End Try

    End Sub

    ''' <summary>
    ''' Stores the chosen project and rebuilds the destination table list from that project's
    ''' database.
    ''' </summary>
    Private Sub cboProjectDest_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboProjectDest.SelectedIndexChanged

        Try

            ' This write happens even when the selection is cleared, so the connection then holds
            ' the combo's current text.
            dictImports(cboConnectionName.Text).WRDBProjectName = cboProjectDest.Text

            ' Remove all items.

            cboTableDest.Items.Clear()

            ' If a selection was made, populate the table dest boxes from the selected project.

            If cboProjectDest.SelectedIndex <> -1 Then
                Try
                    ' Opens the project only to list its tables. A failed quick connection test
                    ' leaves the table list empty.
                    Dim objProject As New clsProject(cboProjectDest.Text, False)
                    If Not objProject.DB.TestConnectionQuick(5) Then
                        WarningMsg("Unable to connect to this WRDB project.")
                        Exit Sub
                    End If
                    ' Only the data tables (master and working) are offered as destinations.
                    For Each strName As String In objProject.GetTableList(clsProject.enumTableTypes.Master, clsProject.enumTableTypes.Working)
                        cboTableDest.Items.Add(strName)
                    Next
                    ' Restores the connection's saved table. If that name is not among the loaded
                    ' tables, the first table is chosen, and cboTableDest_SelectedIndexChanged
                    ' then stores that table in the connection.
                    cboTableDest.Text = dictImports(cboConnectionName.Text).WRDBTable
                    If cboTableDest.SelectedIndex = -1 And cboTableDest.Items.Count > 0 Then
                        cboTableDest.SelectedIndex = 0
                    End If
                Catch ex As Exception
                    ErrorMsg("", ex)
                End Try
            End If

        Catch ex As Exception
            ErrorMsg("", ex)
        End Try

    End Sub

    ''' <summary>
    ''' Keeps the connection's destination table in step with the combo, including when project
    ''' loading picks a default table.
    ''' </summary>
    Private Sub cboTableDest_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboTableDest.SelectedIndexChanged
        dictImports(cboConnectionName.Text).WRDBTable = cboTableDest.Text
    End Sub

    ''' <summary>
    ''' Runs the SCADA database test and reports the result. It does nothing when no connection is
    ''' selected.
    ''' </summary>
    Private Sub btnTestSCADA_Click(sender As Object, e As EventArgs) Handles btnTestSCADA.Click

        Try

            If cboConnectionName.SelectedIndex = -1 Then Exit Sub

            If TestConnection() Then
                MessageBox.Show("Successfully connected to database.", "Test Connection", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Else
                MessageBox.Show("Unable to connect to database.", "Test Connection", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If

        Catch ex As Exception
            ErrorMsg("", ex)
        End Try

    End Sub

    ''' <summary>
    ''' Returns True only when a provider can be built, the database is reachable (directly or
    ''' through the per-type checks below), and its table list loads into cboTableSCADA. It reads
    ''' the on-screen boxes rather than the stored connection, and it also runs each time the
    ''' source-table combo drops down.
    ''' </summary>
    Private Function TestConnection() As Boolean

        Try

            ' Type, server and database name are all required before any connection attempt.
            If txtServerSCADA.Text.Trim = "" Or txtDatabaseName.Text.Trim = "" Or cboDatabaseType.SelectedIndex = -1 Then
                WarningMsg("You must specify the database type, server name, and database name.")
                Return False
            End If

            Dim strServer As String = txtServerSCADA.Text
            Dim strDatabase As String = txtDatabaseName.Text
            ' Converts the display text back to an enum name, e.g. "SQL Server" becomes
            ' SQL_Server.
            Dim DBType As clsDB.enumDBType = System.Enum.Parse(GetType(clsDB.enumDBType), cboDatabaseType.Text.Replace(" ", "_"))
            Dim DB As clsDB = Nothing

            ' This test uses the combo position, not the parsed enum. For the item at position 5,
            ' the name becomes a root-relative .fdb path, e.g. "plant" becomes "\plant.fdb", which
            ' matches the Firebird root-directory note below.
            Select Case cboDatabaseType.SelectedIndex
                Case 5  'ENUMERATION OUT OF ORDER!
                    strDatabase = $"\{strDatabase}.fdb"
            End Select

            Try
                ' A Nothing provider, or any exception other than DbSqlException, returns False
                ' with no message. Only DbSqlException is shown to the user.
                DB = clsDB.GetDataProvider(DBType, strServer, strDatabase, txtUserNameSCADA.Text, txtPswdSCADA.Text, 60)
                If DB Is Nothing Then
                    Return False
                End If

            Catch ex As DbSqlException
                ErrorMsg("Unable to connect to database.", ex)
                Return False

            Catch ex As Exception
                Return False
            End Try

            ' Well-known default ports are used only in the hint text, e.g. MySQL gives "port
            ' number 3306". Other types leave the port at 0.
            Dim intPort As Integer = 0
            Dim strMsg As String = ""
            Select Case DBType
                Case clsDB.enumDBType.Firebird
                    intPort = 3050
                    strMsg = " The .fdb database file MUST be stored in the root directory of the server."
                Case clsDB.enumDBType.MySQL
                    intPort = 3306
                Case clsDB.enumDBType.Oracle
                    intPort = 1521
                Case clsDB.enumDBType.SQL_Server
                    intPort = 1433
            End Select
            Dim strPortMsg As String = $"Note: this provider communicates with the database server using TCP/IP port number {intPort} by default. You may have to configure your computer (and workgroup's) firewall to allow traffic through this port.{strMsg}"

            ' When the quick test passes, the per-type checks are skipped and the table list is
            ' loaded at once.
            If Not DB.TestConnectionQuick(5) Then
                Select Case DB.DatabaseType
                    ' Connecting to the server's system database separates a server that cannot be
                    ' reached from a database that does not exist.
                    Case clsDB.enumDBType.MySQL, clsDB.enumDBType.SQL_Server
                        ' MySQL and SQL Server do not specify the database in the connection string
                        ' so we need to test the database existence separately here. We use the
                        ' appropriate system database for the test.
                        DB = clsDB.GetDataProvider(DBType, strServer, IIf(DB.DatabaseType = clsDB.enumDBType.SQL_Server, "master", "mysql"), txtUserNameSCADA.Text, txtPswdSCADA.Text, 10)
                        If DB Is Nothing Then
                            Return False
                        End If
                        If Not DB.OpenConnection Then
                            WarningMsg("Unable to connect to specified data provider database. Please check all connection and security settings." & vbCr & vbCr &
                                       strPortMsg & vbCr & vbCr &
                                       DB.LastException.Message & vbCr & vbCr &
                                       DB.LastException.InnerException.Message)
                            Return False
                        End If

                        ' The DATABASES schema lists every database on the server. The name match
                        ' ignores case, so "Plant" matches "plant".
                        Dim ds As DataTable = DB.Connection.GetSchema("DATABASES")
                        Dim blnDBFound As Boolean = False  ' assume database not found
                        For Each dr As DataRow In ds.Rows
                            If dr("Database_Name").ToString.Equals(strDatabase, StringComparison.OrdinalIgnoreCase) Then
                                blnDBFound = True
                                Exit For
                            End If
                        Next
                        ds.Dispose()
                        ds = Nothing

                        ' The connection is closed before warning, because this path returns
                        ' without reaching the Finally that closes it below.
                        If Not blnDBFound Then
                            DB.Connection.Close()
                            WarningMsg("The selected database was not found. Please contact your database administrator for assistance.")
                            Return False
                        End If

                    ' Oracle has no separate existence check. A provider with no connection object
                    ' fails at once, and otherwise the connection must open.
                    Case clsDB.enumDBType.Oracle
                        If DB.Connection Is Nothing Then
                            Return False
                        End If
                        If Not DB.OpenConnection Then
                            WarningMsg("Unable to connect to specified data provider database. Please check all connection and security settings." & vbCr &
                                       strPortMsg & vbCr & vbCr &
                                       DB.LastException.Message)
                            Return False
                        End If

                    Case clsDB.enumDBType.Firebird
                        If Not DB.OpenConnection Then
                            ' GetFileNameWithoutExtension turns the "\plant.fdb" path built above
                            ' back into "plant" for the message.
                            WarningMsgFmt("Either the Firebird server couldn't be accessed or the database '{0}' was not found. Please check all connection and security settings.\n{1}", Path.GetFileNameWithoutExtension(DB.DatabaseName), strPortMsg)
                            Return False
                        End If

                End Select

            End If

            ' The list is rebuilt on every dropdown, so auto-completion is turned off to keep the
            ' cursor where the user is typing.
            With cboTableSCADA
                ' Disable auto-completion to prevent cursor from moving to end of match
                .AutoCompleteMode = AutoCompleteMode.None
                .AutoCompleteSource = AutoCompleteSource.None

                .Items.Clear()
                Try
                    ' The connection is closed in Finally even when reading the table list throws.
                    .Items.AddRange(DB.GetTableList.ToArray)
                Finally
                    DB.Connection.Close()
                End Try
            End With

            Return True

        Catch ex As DbSqlException
            WarningMsg(ex.Message)
            Return False

        Catch ex As Exception
            ErrorMsg("", ex)
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Tests with the settings held by the Aquarius connection object. Any failure comes back
    ''' through objException and is shown with the error.
    ''' </summary>
    Private Sub btnTestAquarius_Click(sender As Object, e As EventArgs) Handles btnTestAquarius.Click

        Try

            If cboConnectionName.SelectedIndex = -1 Then Exit Sub

            With CType(dictImports(cboConnectionName.Text), clsImportAquarius)
                Dim objException As Exception = Nothing
                If .TestConnection(objException) Then
                    MessageBox.Show("Successfully connected to Aquarius.", "Test Connection", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Else
                    ErrorMsg("Error occurred when trying to connect to Aquarius.", objException)
                End If
            End With

        Catch ex As Exception
            ErrorMsg("", ex)
        End Try

    End Sub

    ''' <summary>
    ''' Lets the user pick the file import folder, starting from the folder already entered, and
    ''' stores the choice on the file connection.
    ''' </summary>
    Private Sub btnFolder_Click(sender As Object, e As EventArgs) Handles btnFolder.Click

        Try

            Dim fd As New Ookii.Dialogs.WinForms.VistaFolderBrowserDialog()
            fd.ShowNewFolderButton = True
            fd.SelectedPath = txtFolder.Text
            If fd.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                txtFolder.Text = fd.SelectedPath
                CType(dictImports(cboConnectionName.Text), clsImportFile).ImportFolder = fd.SelectedPath
            End If

        Catch ex As Exception
            ErrorMsg("", ex)
        End Try

    End Sub

    ''' <summary>
    ''' Picks a .hdr header file from the user's data folder and stores it as the connection's
    ''' mapping file.
    ''' </summary>
    Private Sub btnHeader_Click(sender As Object, e As EventArgs) Handles btnHeader.Click

        Try

            Dim od As New OpenFileDialog
            od.FileName = txtHeader.Text
            od.Filter = "Header files|*.hdr"
            od.Multiselect = False
            od.InitialDirectory = MyDataPath()
            If od.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                txtHeader.Text = od.FileName
                dictImports(cboConnectionName.Text).MappingFile = od.FileName
            End If

        Catch ex As Exception
            ErrorMsg("", ex)
        End Try

    End Sub

    ''' <summary>
    ''' Same folder picker as btnFolder_Click, but stores the folder on the Hydrolynx connection.
    ''' </summary>
    Private Sub btnFolderHydrolynx_Click(sender As Object, e As EventArgs) Handles btnFolderHydrolynx.Click

        Try

            Dim fd As New Ookii.Dialogs.WinForms.VistaFolderBrowserDialog()
            fd.ShowNewFolderButton = True
            fd.SelectedPath = txtFolderHydrolynx.Text
            If fd.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                txtFolderHydrolynx.Text = fd.SelectedPath
                CType(dictImports(cboConnectionName.Text), clsImportHydrolynx).ImportFolder = fd.SelectedPath
            End If

        Catch ex As Exception
            ErrorMsg("", ex)
        End Try

    End Sub

    ''' <summary>
    ''' This and the two mapping pickers below differ only in their text box and filter label. Each
    ''' picks a .txt mapping file and stores it as the current connection's MappingFile.
    ''' </summary>
    Private Sub btnMappingHydrolynx_Click(sender As Object, e As EventArgs) Handles btnMappingHydrolynx.Click

        Try

            Dim od As New OpenFileDialog
            od.FileName = txtMappingHydrolynx.Text
            od.Filter = "Hydrolynx Mapping files|*.txt"
            od.Multiselect = False
            od.InitialDirectory = MyDataPath()
            If od.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                txtMappingHydrolynx.Text = od.FileName
                dictImports(cboConnectionName.Text).MappingFile = txtMappingHydrolynx.Text
            End If

        Catch ex As Exception
            ErrorMsg("", ex)
        End Try

    End Sub

    Private Sub btnMappingAquarius_Click(sender As Object, e As EventArgs) Handles btnMappingAquarius.Click

        Try

            Dim od As New OpenFileDialog
            od.FileName = txtMappingAquarius.Text
            od.Filter = "Aquarius Mapping files|*.txt"
            od.Multiselect = False
            od.InitialDirectory = MyDataPath()
            If od.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                txtMappingAquarius.Text = od.FileName
                dictImports(cboConnectionName.Text).MappingFile = txtMappingAquarius.Text
            End If

        Catch ex As Exception
            ErrorMsg("", ex)
        End Try

    End Sub

    Private Sub btnMappingSCADA_Click(sender As Object, e As EventArgs) Handles btnMappingSCADA.Click

        Try

            Dim od As New OpenFileDialog
            od.FileName = txtMappingSCADA.Text
            od.Filter = "SCADA Mapping files|*.txt"
            od.Multiselect = False
            od.InitialDirectory = MyDataPath()
            If od.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                txtMappingSCADA.Text = od.FileName
                dictImports(cboConnectionName.Text).MappingFile = txtMappingSCADA.Text
            End If

        Catch ex As Exception
            ErrorMsg("", ex)
        End Try

    End Sub

    ''' <summary>
    ''' Builds the mapping from the connection's current mapping file. Unlike the three buttons
    ''' below, it does not copy MappingFile back to a text box.
    ''' </summary>
    Private Sub btnBuild_Click(sender As Object, e As EventArgs) Handles btnBuild.Click

        Dim objConnection As clsImport = dictImports(cboConnectionName.Text)

        objConnection.BuildMapping(objConnection.MappingFile)

    End Sub

    ''' <summary>
    ''' After BuildMapping, the box shows whatever MappingFile the object then holds. The Aquarius
    ''' and SCADA buttons below do the same.
    ''' </summary>
    Private Sub btnBuildHydrolynx_Click(sender As Object, e As EventArgs) Handles btnBuildHydrolynx.Click

        Dim objConnection As clsImport = dictImports(cboConnectionName.Text)
        objConnection.BuildMapping(objConnection.MappingFile)
        txtMappingHydrolynx.Text = objConnection.MappingFile

    End Sub

    Private Sub btnBuildAquarius_Click(sender As Object, e As EventArgs) Handles btnBuildAquarius.Click

        Dim objConnection As clsImport = dictImports(cboConnectionName.Text)
        objConnection.BuildMapping(objConnection.MappingFile)
        txtMappingAquarius.Text = objConnection.MappingFile

    End Sub

    Private Sub btnBuildSCADA_Click(sender As Object, e As EventArgs) Handles btnBuildSCADA.Click

        Dim objConnection As clsImport = dictImports(cboConnectionName.Text)
        objConnection.BuildMapping(objConnection.MappingFile)
        txtMappingSCADA.Text = objConnection.MappingFile

    End Sub

    ''' <summary>
    ''' Stores the chosen database type and sets which SCADA controls are shown for it.
    ''' </summary>
    Private Sub cboDatabaseType_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboDatabaseType.SelectedIndexChanged

        Try

            If cboDatabaseType.SelectedIndex = -1 Then Exit Sub

            ' Reverses the space-for-underscore display used in FillConnection, e.g. "SQL Server"
            ' becomes SQL_Server.
            Dim enDBType As clsDB.enumDBType = System.Enum.Parse(GetType(clsDB.enumDBType), cboDatabaseType.Text.Replace(" ", "_"))

            CType(dictImports(cboConnectionName.Text), clsImportSCADA).DatabaseType = enDBType

            lblServerSCADA.Visible = True
            txtServerSCADA.Visible = True
            btnTestSCADA.Visible = True

            ' Only SQL Server offers Windows security, and it starts checked. For other types the
            ' box is hidden and unchecked, which enables the user name and password through
            ' chkWindowsSecurity_CheckedChanged.
            If enDBType = clsDB.enumDBType.SQL_Server Then
                chkWindowsSecurity.Visible = True
                chkWindowsSecurity.Checked = True
            Else
                chkWindowsSecurity.Visible = False
                chkWindowsSecurity.Checked = False
            End If

        Catch ex As Exception
            ErrorMsg("", ex)
        End Try

    End Sub

    ''' <summary>
    ''' Val reads the leading number of the item's text, and CInt stores it as the resample interval
    ''' that FillConnection maps back to 15, 30 or 60.
    ''' </summary>
    Private Sub cboResampleHydrolynx_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboResampleHydrolynx.SelectedIndexChanged
        CType(dictImports(cboConnectionName.Text), clsImportHydrolynx).ResampleInterval = CInt(Val(cboResampleHydrolynx.Text))
    End Sub

    ''' <summary>
    ''' Opening the list reconnects and reloads the tables, so each dropdown reflects the current
    ''' server settings.
    ''' </summary>
    Private Sub cboTableSCADA_DropDown(sender As Object, e As EventArgs) Handles cboTableSCADA.DropDown

        TestConnection()

    End Sub

    ''' <summary>
    ''' Stores the API version as the combo index. Resampling is turned off while index 1 is
    ''' selected.
    ''' </summary>
    Private Sub cboAPI_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboAPI.SelectedIndexChanged

        CType(dictImports(cboConnectionName.Text), clsImportAquarius).APIVer = cboAPI.SelectedIndex
        chkResampleAquarius.Enabled = (cboAPI.SelectedIndex <> 1)
        txtResampleAquarius.Enabled = chkResampleAquarius.Enabled

    End Sub

    ''' <summary>
    ''' The guard stops writes while no connection is selected, e.g. during the reset in
    ''' FillConnection.
    ''' </summary>
    Private Sub chkActiveConnection_CheckedChanged(sender As Object, e As EventArgs) Handles chkActiveConnection.CheckedChanged
        If cboConnectionName.SelectedIndex = -1 Then Exit Sub
        dictImports(cboConnectionName.Text).Activated = chkActiveConnection.Checked
    End Sub

    ''' <summary>
    ''' Same guard as chkActiveConnection_CheckedChanged.
    ''' </summary>
    Private Sub chkHideProgress_CheckedChanged(sender As Object, e As EventArgs) Handles chkHideProgress.CheckedChanged
        If cboConnectionName.SelectedIndex = -1 Then Exit Sub
        dictImports(cboConnectionName.Text).HideProgress = chkHideProgress.Checked
    End Sub

    ''' <summary>
    ''' A checked box means no stored credentials, so the user name and password controls are
    ''' disabled. It only changes the UI and writes nothing to the connection.
    ''' </summary>
    Private Sub chkWindowsSecurity_CheckedChanged(sender As Object, e As EventArgs) Handles chkWindowsSecurity.CheckedChanged
        Dim enabled As Boolean = Not chkWindowsSecurity.Checked
        lblUserNameSCADA.Enabled = enabled
        lblPswdSCADA.Enabled = enabled
        txtUserNameSCADA.Enabled = enabled
        txtPswdSCADA.Enabled = enabled
    End Sub

    ''' <summary>
    ''' Turning resampling off also disables the interval choice. The stored interval is kept.
    ''' </summary>
    Private Sub chkResampleHydrolynx_CheckedChanged(sender As Object, e As EventArgs) Handles chkResampleHydrolynx.CheckedChanged

        CType(dictImports(cboConnectionName.Text), clsImportHydrolynx).Resample = chkResampleHydrolynx.Checked
        cboResampleHydrolynx.Enabled = chkResampleHydrolynx.Checked

    End Sub

    ''' <summary>
    ''' The interval label and box follow the Aquarius resample setting.
    ''' </summary>
    Private Sub chkResampleAquarius_CheckedChanged(sender As Object, e As EventArgs) Handles chkResampleAquarius.CheckedChanged

        CType(dictImports(cboConnectionName.Text), clsImportAquarius).Resample = chkResampleAquarius.Checked
        lblResampleAquarius.Enabled = chkResampleAquarius.Checked
        txtResampleAquarius.Enabled = chkResampleAquarius.Checked

    End Sub

    ''' <summary>
    ''' Stores whether zero values are skipped for the SCADA connection.
    ''' </summary>
    Private Sub chkIgnoreZeros_CheckedChanged(sender As Object, e As EventArgs) Handles chkIgnoreZeros.CheckedChanged
        CType(dictImports(cboConnectionName.Text), clsImportSCADA).IgnoreZeros = chkIgnoreZeros.Checked
    End Sub

    ''' <summary>
    ''' Switches between a fixed first and last date and the day-count window.
    ''' </summary>
    Private Sub chkDateRange_CheckedChanged(sender As Object, e As EventArgs) Handles chkDateRange.CheckedChanged
        If cboConnectionName.SelectedIndex = -1 Then Exit Sub

        dictImports(cboConnectionName.Text).OverrideDateRange = chkDateRange.Checked
        dtFirstDate.Enabled = chkDateRange.Checked
        dtLastDate.Enabled = chkDateRange.Checked
        ' Min days stays disabled for connection type value 0, even when the override is off.
        txtMinDays.Enabled = (Not chkDateRange.Checked And
            CInt(dictImports(cboConnectionName.Text).ConnectionType) <> 0)
        txtMaxDays.Enabled = Not chkDateRange.Checked

    End Sub

    ''' <summary>
    ''' Writes each date change straight to the selected connection. The same applies to the last
    ''' date below.
    ''' </summary>
    Private Sub dtFirstDate_ValueChanged(sender As Object, e As EventArgs) Handles dtFirstDate.ValueChanged
        dictImports(cboConnectionName.Text).FirstDate = dtFirstDate.Value
    End Sub

    Private Sub dtLastDate_ValueChanged(sender As Object, e As EventArgs) Handles dtLastDate.ValueChanged
        dictImports(cboConnectionName.Text).LastDate = dtLastDate.Value
    End Sub

    ''' <summary>
    ''' The database name is stored when focus leaves the box, not on each keystroke.
    ''' </summary>
    Private Sub txtDatabase_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles txtDatabaseName.Validating
        CType(dictImports(cboConnectionName.Text), clsImportSCADA).DatabaseName = txtDatabaseName.Text
    End Sub

    ''' <summary>
    ''' Trailing backslashes are trimmed before the existence check, e.g. "C:\Data\" becomes
    ''' "C:\Data". A folder that does not exist sets Cancel, which keeps focus in the box and leaves
    ''' the stored folder unchanged.
    ''' </summary>
    Private Sub txtFolder_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles txtFolder.Validating

        Dim txt As TextBox = sender
        txt.Text = txt.Text.TrimEnd("\")
        If My.Computer.FileSystem.DirectoryExists(txt.Text) Then
            CType(dictImports(cboConnectionName.Text), clsImportFile).ImportFolder = txt.Text
        Else
            e.Cancel = True
        End If

    End Sub

End Class
