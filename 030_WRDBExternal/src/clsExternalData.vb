' Acquires water-quality records from an external database connection or from a data file into a
' WRDB project. It does this by copying rows into a project table, by creating a view, or by
' pointing at the external table directly. The dialog methods and constructors set ConnectionName,
' TableConnectionName, CreatePermanent and SelectedDataset, and these then key the stored
' connection and table mapping. GetSQLType picks the strategy, BuildSQL turns the mapping into a
' SELECT or CREATE VIEW for that strategy, and GetData opens the source, runs the statement and
' fills the target table. GetData reports through the Progress event and stops when CancelProgress
' has been called.
Imports System.IO
Imports System.Windows.Forms
Imports WRDB.DataSource
Imports WRDB.DBProviders
Imports WRDB.Project

Public Class clsExternalData

    ''' <summary>
    ''' Name of the stored external connection. Together with TableConnectionName it keys
    ''' clsConnections.ConnectionInfo and TableMappingInfo, so both must be set before GetSQLType,
    ''' BuildSQL, GetDB or GetData run.
    ''' </summary>
    Public Property ConnectionName As String
    Public Property TableConnectionName As String
    ''' <summary>
    ''' When True, GetData copies into a named permanent project table (asking before overwrite).
    ''' Otherwise it works into the temporary external-data table, or a view named with
    ''' clsProject.DataPrefix.
    ''' </summary>
    Public Property CreatePermanent As Boolean
    Private ActiveProject As clsProject = Nothing
    ''' <summary>
    ''' When set, GetSQLType always answers ImportDatasource, and GetData reads rows from this file
    ''' reader instead of opening a database connection.
    ''' </summary>
    Private ActiveDataSource As clsData = Nothing
    ''' <summary>
    ''' Set by CancelProgress and polled once per record in both GetData read loops; GetData resets
    ''' it just before reading starts.
    ''' </summary>
    Private IsCancelled As Boolean = False
    ''' <summary>
    ''' Either "(All)", meaning every table the data source lists, or a single table name; filled
    ''' only by ShowTableMapping.
    ''' </summary>
    Private SelectedDataset As String = ""

    ''' <summary>
    ''' Raised by GetData with the external database (Nothing for file imports), a value and
    ''' maximum, a message, and whether the caller may offer a cancel.
    ''' </summary>
    Public Event Progress(ByRef DB As DBProviders.clsDB, ByVal Value As Long, ByVal MaxValue As Long, ByVal ProgressText As String, ByVal CanCancel As Boolean)
    ''' <summary>
    ''' Only takes effect while GetData is inside a read loop; a call made before reading starts is
    ''' cleared when GetData resets the flag.
    ''' </summary>
    Public Sub CancelProgress()
        IsCancelled = True
    End Sub
    ''' <summary>
    ''' Project-only form, used with the dialogs; ShowSelectTable then supplies the connection,
    ''' table and permanence.
    ''' </summary>
    Public Sub New(ByRef Project As clsProject)
        ActiveProject = Project
    End Sub
    ''' <summary>
    ''' Builds an instance for a connection and mapped table that are already stored, so GetData can
    ''' be called without showing a dialog.
    ''' </summary>
    Public Sub New(Project As clsProject, ExistingConnectionName As String, ExistingTableConnection As String, Optional CreatePermanentTable As Boolean = False)
        ActiveProject = Project
        ConnectionName = ExistingConnectionName
        TableConnectionName = ExistingTableConnection
        CreatePermanent = CreatePermanentTable
    End Sub
    ''' <summary>
    ''' File import form: the mapping is looked up under the fixed connection name "DataFiles" and
    ''' the file name, so ShowTableMapping must run first to set TableConnectionName and
    ''' SelectedDataset.
    ''' </summary>
    Public Sub New(Project As clsProject, DataSource As clsData, CreatePermanentTable As Boolean)
        ActiveProject = Project
        ActiveDataSource = DataSource
        CreatePermanent = CreatePermanentTable
        ConnectionName = "DataFiles"
    End Sub

    ''' <summary>
    ''' Shows the connection dialog and copies the chosen connection, table and permanence into the
    ''' properties only on OK; on cancel the properties keep their old values and False is returned.
    ''' </summary>
    Public Function ShowSelectTable(Owner As Form, ShowCreatePermanent As Boolean) As Boolean

        Using frm As New frmConnect(Me)
            With frm
                .Text = "Open External Table"
                ' Callers that never create permanent tables hide the choice, leaving
                ' CreatePermanent at whatever the dialog's checkbox holds.
                .chkPermanent.Visible = ShowCreatePermanent
                If .ShowDialog(Owner) = DialogResult.OK Then
                    ConnectionName = .cboConnectionName.Text
                    TableConnectionName = .cboTables.Text
                    CreatePermanent = .chkPermanent.Checked
                    Return True
                Else
                    Return False
                End If
            End With
        End Using
    End Function
    ''' <summary>
    ''' Lets the user map the file's columns; the mapping is stored under the file's name without
    ''' its folder, which is what GetData later passes to TableMappingInfo.
    ''' </summary>
    Public Function ShowTableMapping(Owner As Form) As Boolean

        Using frm As New frmTableMapping(ActiveDataSource)
            With frm
                .Text = "Open External Data Source"
                .chkBypassMapping.Visible = False
                ' Set before the dialog opens and kept even if the user cancels, so the mapping
                ' key is always the file name, e.g. "C:\Data\wq.csv" gives "wq.csv".
                TableConnectionName = Path.GetFileName(ActiveDataSource.FileName)
                .TableConnectionName = TableConnectionName
                If .ShowDialog(Owner) = DialogResult.OK Then
                    ' "(All)" here makes GetData loop over every table in the data source.
                    SelectedDataset = .cboTableName.Text
                    Return True
                Else
                    Return False
                End If
            End With
        End Using
    End Function
    ''' <summary>
    ''' Reuses the connection dialog as a plain editor: with no permanence choice, a single Close
    ''' button and the dialog result ignored, it changes no property of this instance.
    ''' </summary>
    Public Sub ShowManageConnections(Owner As Form, Optional DefaultConnectionName As String = "")

        Using frm As New frmConnect(Me)
            With frm
                .Text = "Manage External Connections"
                .chkPermanent.Visible = False
                .btnOK.Text = "Close"
                .btnCancel.Visible = False
                ' An empty default leaves the dialog's own initial selection in place.
                If DefaultConnectionName <> "" Then .cboConnectionName.Text = DefaultConnectionName
                .ShowDialog(Owner)
            End With
        End Using
    End Sub

    ''' <summary>
    ''' Strategies GetData can use. View kinds create or reference a view in the project database;
    ''' Import kinds copy rows into a project table; Direct opens the external table as its own
    ''' temporary project; ImportDatasource reads a data file.
    ''' </summary>
    Public Enum enumSQLType
        Direct
        ViewMapped
        ViewBypass
        Import
        ImportBypass
        ImportDatasource
    End Enum
    ''' <summary>
    ''' Decides the strategy from state alone, in this order: file data source set, then mapping
    ''' bypassed or not, then whether a project is open, then permanence and database types. GetData
    ''' and BuildSQL both call it, so they agree as long as the properties are unchanged between
    ''' calls.
    ''' </summary>
    Public Function GetSQLType() As enumSQLType

        ' Looked up before the data source test, so a mapping must exist even on the file path.
        Dim TableMapping As clsTableMapping = clsConnections.TableMappingInfo(ConnectionName, TableConnectionName)
        If ActiveDataSource IsNot Nothing Then
            'When importing an external data file, we always create a temp table
            Return enumSQLType.ImportDatasource
        ElseIf Not TableMapping.BypassMapping Then
            If ActiveProject IsNot Nothing Then
                If CreatePermanent Then
                    'Create permanent project table
                    Return enumSQLType.Import
                Else
                    'Create temporary project holding external data
                    Dim DBType As DBProviders.clsDB.enumDBType = clsConnections.ConnectionInfo(ConnectionName).DatabaseType
                    ' A view over the external table is only possible when the project shares the
                    ' external database's engine. For example, an Access connection in an Access
                    ' project with table permissions gives ViewMapped, while the same connection
                    ' in an SQLite project gives Import.
                    Select Case DBType
                        Case clsDB.enumDBType.SQL_Server, clsDB.enumDBType.Access
                            ' Creating a view needs table permissions in the project, so without
                            ' them the data are copied instead.
                            If ActiveProject.DB.DatabaseType = DBType AndAlso ActiveProject.HasTablePermissions Then
                                Return enumSQLType.ViewMapped
                            Else
                                Return enumSQLType.Import
                            End If
                        Case Else
                            Return enumSQLType.Import
                    End Select
                End If
            Else
                Return enumSQLType.Import
            End If
        Else
            'Bypass mapping
            If ActiveProject IsNot Nothing Then
                ' For a bypassed mapping only SQL Server counts, because ViewBypass names the
                ' table with a database.dbo.table reference.
                Dim DBType As DBProviders.clsDB.enumDBType = clsConnections.ConnectionInfo(ConnectionName).DatabaseType
                Select Case DBType
                    Case clsDB.enumDBType.SQL_Server
                        ' Same engine gives ViewBypass, which copies nothing; GetData just hands
                        ' back the three-part name.
                        If ActiveProject.DB.DatabaseType = DBType Then
                            Return enumSQLType.ViewBypass 'Mapping bypassed
                        Else
                            Return enumSQLType.ImportBypass
                        End If
                    Case Else
                        Return enumSQLType.ImportBypass
                End Select
            Else
                ' With no project to load into, the external table itself becomes a temporary
                ' project.
                Return enumSQLType.Direct
            End If
        End If
    End Function
    ''' <summary>
    ''' Builds the statement for the current strategy from the stored mapping. Each mapped column is
    ''' cast and aliased to a WRDB field name, unmapped required fields become constants or NULL,
    ''' and the selected stations, parameters and date range become a WHERE clause on the aliased
    ''' columns. Returns "" when the table is unmapped, when a time column has no date, or for
    ''' ImportDatasource.
    ''' </summary>
    Public Function BuildSQL(DB As clsDB, NewTableName As String) As String

        Dim DatabaseName As String = clsConnections.ConnectionInfo(ConnectionName).DatabaseName
        Dim TableMapping As clsTableMapping = clsConnections.TableMappingInfo(ConnectionName, TableConnectionName)
        Dim dctFieldNames As New Dictionary(Of String, String)

        ' alFieldNames is read by position against this list, so the order must match the mapping
        ' dialog. Date, Year_Month, Day of Month and Time also have to come before Time's
        ' handling, because Time combines the values captured earlier in the loop.
        Dim FieldTypes() As String = {"Station_ID", "PCode", "Date_Time", "Result", "RCode", "CCode", "Agency", "LEW_Pct", "Depth_M",
                                  "Date", "Year_Month (YYYYMM)", "Day of Month", "Time (HH:MM)", "LCode", "SCode", "QCode", "Validated", "Create_Update",
                                   "Owner", "Track_ID"}
        ' A table that was never mapped has no field list; callers get an empty statement.
        If TableMapping.alFieldNames Is Nothing Then Return "" 'Table not mapped

        Dim FieldNames As String = ""
        Dim FieldDate As String = "(None)"
        Dim FieldMonth As String = "(None)"
        Dim FieldDay As String = "(None)"

        ' Visits every WRDB field even when the mapping's list is shorter; positions past its end
        ' fall to the constant or NULL branches below.
        For i As Integer = 0 To FieldTypes.Length - 1
            ' A mapped column goes through the cast branch below; a "(None)" or missing entry goes
            ' through the ElseIf chain.
            If (i <= TableMapping.alFieldNames.Count - 1) AndAlso TableMapping.alFieldNames(i) <> "(None)" Then

                ' Text is the default cast; the Select below upgrades dates, numbers, booleans and
                ' the track ID.
                Dim ct As clsDB.enumCastType = clsDB.enumCastType.String_
                Select Case FieldTypes(i)
                    Case "Date_Time", "Create_Update"
                        ct = clsDB.enumCastType.DateTime
                    Case "Result", "LEW_Pct", "Depth_M"
                        ct = clsDB.enumCastType.Number
                    Case "Validated"
                        ct = clsDB.enumCastType.Boolean_
                    Case "Track_ID"
                        ct = clsDB.enumCastType.Integer_
                    ' Date and the year-month/day parts are only remembered here, not emitted; the
                    ' Time case folds them into Date_Time.
                    Case "Date"
                        FieldDate = TableMapping.alFieldNames(i)
                        Continue For
                    Case "Year_Month (YYYYMM)"
                        FieldMonth = TableMapping.alFieldNames(i)
                        Continue For
                    Case "Day of Month"
                        FieldDay = TableMapping.alFieldNames(i)
                        Continue For
                    Case "Time (HH:MM)"
                        ' Time is expected as "HH:MM". When year-month and day columns are mapped
                        ' they take priority over a plain date column.
                        Dim FieldTime As String = TableMapping.alFieldNames(i)
                        If FieldMonth <> "(None)" And FieldDay <> "(None)" Then
                            ' Example: time "08:30", year-month "202301", day 15 gives '20230115'
                            ' read with style 112, then 30 minutes and 8 hours added, i.e.
                            ' 2023-01-15 08:30. A time that is not five characters of the HH:MM
                            ' form, or a non-numeric day, yields NULL.
                            TableMapping.alFieldNames(i) = String.Format("CONVERT(DATETIME, CASE WHEN ISNUMERIC(SUBSTRING({0},1,2))=1 AND ISNUMERIC(SUBSTRING({0},4,2))=1 AND LEN({0})=5 AND ISNUMERIC({2})=1 THEN DATEADD(HOUR,  CONVERT(INT,SUBSTRING({0},1,2)), DATEADD(MINUTE,CONVERT(INT,SUBSTRING({0},4,2)), CONVERT(DATETIME,{1}+RIGHT('00'+CONVERT(CHAR(2),{2}),2),112))) ELSE NULL END)", FieldTime, FieldMonth, FieldDay)
                        ElseIf FieldDate <> "(None)" Then
                            ' With only a date column, a valid HH:MM time is added to it; a
                            ' malformed time leaves the date unchanged rather than NULL.
                            TableMapping.alFieldNames(i) = String.Format("CONVERT(DATETIME, CASE WHEN ISNUMERIC(SUBSTRING({0},1,2))=1 AND ISNUMERIC(SUBSTRING({0},4,2))=1 AND LEN({0})=5 THEN DATEADD(HOUR,  CONVERT(INT,SUBSTRING({0},1,2)), DATEADD(MINUTE,CONVERT(INT,SUBSTRING({0},4,2)), {1})) ELSE {1} END)", FieldTime, FieldDate)
                        Else
                            WarningMsg("If you select a field for the time, you must also select a field for the date.", "", Nothing, False, "WRDB Warning")
                            Return ""
                        End If
                        ' The combined expression is written back into the mapping's list and
                        ' emitted under the Date_Time alias (FieldTypes(2)) without a cast. It is
                        ' recorded under Date_Time so the date-range filter below sees it as
                        ' mapped.
                        FieldNames &= String.Format("{0}{1} AS {2}", IIf(FieldNames = "", "", ", "), TableMapping.alFieldNames(i), FieldTypes(2))
                        dctFieldNames.Add(FieldTypes(2), TableMapping.alFieldNames(i))
                        Continue For
                    Case Else
                End Select
                ' SQLCastAs supplies the provider's own cast syntax; dctFieldNames records which
                ' WRDB fields came from real columns, which later decides whether station and
                ' parameter filters apply.
                FieldNames &= String.Format("{0}{1} AS {2}", IIf(FieldNames = "", "", ", "), DB.SQLCastAs(CStr(TableMapping.alFieldNames(i)), ct, -1), FieldTypes(i))
                dctFieldNames.Add(FieldTypes(i), TableMapping.alFieldNames(i))
            ElseIf (i = 0 Or i = 1) AndAlso (i <= TableMapping.alFieldNames.Count - 1) AndAlso (TableMapping.alFieldNames(i) = "(None)") AndAlso Not TableMapping.BypassMapping Then
                Dim Value As String = ""
                ' Example: with stations "A1" and "B2" selected and no station column, every row
                ' gets Station_ID 'A1'.
                If i = 0 AndAlso TableMapping.alSelectedStations.Count > 0 Then
                    Value = TableMapping.alSelectedStations(0)
                ElseIf i = 1 AndAlso TableMapping.alSelectedParameters.Count > 0 Then
                    Value = TableMapping.alSelectedParameters(0)
                End If
                FieldNames &= String.Format("{0}'{1}' AS {2}", IIf(FieldNames = "", "", ", "), Replace(Value, "'", "''"), FieldTypes(i))
            ElseIf ItemIn(i, 18) Then
                FieldNames &= String.Format("{0}'{1}' AS {2}", IIf(FieldNames = "", "", ", "), Replace(clsApplicationSettings.UserName, "'", "''"), FieldTypes(i))
            ElseIf Not ItemIn(i, 2, 9, 10, 11, 12) Then
                FieldNames &= String.Format("{0}NULL AS {1}", IIf(FieldNames = "", "", ", "), FieldTypes(i))
            Else
                'N/A field for this data source
            End If
        Next

        Dim Prefix As String = ""

        'Add stations in
        Dim Stations As ArrayList = TableMapping.alSelectedStations
        ' Filters refer to the inner query's aliases through Dta, so they apply to the cast
        ' values. Example: stations A1 and O'Neil give Dta.Station_ID IN ('A1','O''Neil').
        If dctFieldNames.ContainsKey(FieldTypes(0)) AndAlso Stations.Count > 0 Then
            Dim StationList As String = ""
            For i As Integer = 0 To Stations.Count - 1
                StationList &= IIf(StationList = "", "", ",") & "'" & Replace(CStr(Stations(i)), "'", "''") & "'"
            Next
            ' Quotes inside values are doubled above, so station names go into the literal list as
            ' text.
            Prefix = String.Format("Dta.{0} IN ({1})", FieldTypes(0), StationList)
        End If
        Stations = Nothing
        'Add parameters in
        Dim Prefix2 As String = ""
        Dim Params As ArrayList = TableMapping.alSelectedParameters
        If dctFieldNames.ContainsKey(FieldTypes(1)) AndAlso Params.Count > 0 Then
            Dim ParamList As String = ""
            For i As Integer = 0 To Params.Count - 1
                ParamList &= IIf(ParamList = "", "", ",") & "'" & Replace(CStr(Params.Item(i)), "'", "''") & "'"
            Next
            Prefix2 = String.Format("Dta.{0} IN ({1})", FieldTypes(1), ParamList)
        End If
        Params = Nothing
        Dim Prefix3 As String = ""
        ' The date filter is added only when both ends were narrowed from their defaults. A range
        ' with only one bound set adds no date filter at all.
        If TableMapping.MinDate <> Date.MinValue And TableMapping.MaxDate <> Date.MaxValue Then
            Prefix3 = String.Format("Dta.{0} BETWEEN {1} AND {2}", FieldTypes(2), DB.SQLDateTime(TableMapping.MinDate), DB.SQLDateTime(TableMapping.MaxDate))
        End If

        Dim WhereClause As String = ""
        If Prefix <> "" Then WhereClause &= IIf(WhereClause = "", "", " AND ") & Prefix
        If Prefix2 <> "" Then WhereClause &= IIf(WhereClause = "", "", " AND ") & Prefix2
        If Prefix3 <> "" Then WhereClause &= IIf(WhereClause = "", "", " AND ") & Prefix3
        ' Filters are joined with AND in the order station, parameter, date; with none the
        ' statement has no WHERE.
        If WhereClause <> "" Then WhereClause = "WHERE " & WhereClause

        'Build SQL Statement
        Dim SQL As String = ""
        ' The outer SELECT always lists these 16 fields in this order. GetData's reader loop
        ' depends on the first nine positions, Station_ID through Depth_M.
        Dim FieldList As String = "Station_ID, PCode, Date_Time, Result, RCode, CCode, Agency, LEW_Pct, Depth_M, LCode, SCode, QCode, Validated, Create_Update, Owner, Track_ID"
        ' The same filtered inner query is wrapped differently per strategy.
        Select Case GetSQLType()
            Case enumSQLType.ViewMapped
                Dim SQL2 As String = ""
                If TableMapping.BypassMapping Then
                    ' The bypass branch here only runs if GetSQLType returned ViewMapped for a
                    ' bypassed mapping. It selects the fixed field list straight from the table,
                    ' with no RecID column.
                    SQL2 = String.Format("SELECT {0} FROM (SELECT * FROM {1}.dbo.{2}) AS Dta {3}", FieldList, DB.AddBrackets(DatabaseName), DB.AddBrackets(TableMapping.TableName), WhereClause)
                Else
                    ' The view reaches the external table by database.dbo.table, a cross-database
                    ' reference, and adds a provider-generated RecID column ahead of the fields.
                    SQL2 = String.Format("SELECT {5} AS RecID,{0} FROM (SELECT {1} FROM {2}.dbo.{3}) AS Dta {4}", FieldList, FieldNames, DB.AddBrackets(DatabaseName), DB.AddBrackets(TableMapping.TableName), WhereClause, DB.SQLRecordID())
                End If
                ' The view is named by GetData and executed in the project database, whose engine
                ' matches the external one for this strategy.
                SQL = String.Format("CREATE VIEW {0} AS {1}", NewTableName, SQL2)
            Case enumSQLType.Import
                ' Runs on the external connection itself, so the table name needs no database
                ' prefix.
                SQL = String.Format("SELECT {0} FROM (SELECT {1} FROM {2}) Dta {3}", FieldList, FieldNames, DB.AddBrackets(TableMapping.TableName), WhereClause)
            Case enumSQLType.ImportBypass
                ' A bypassed table is expected to already carry WRDB column names, so no casts,
                ' constants or filters are applied.
                SQL = String.Format("SELECT {0} FROM {1}", FieldList, DB.AddBrackets(TableMapping.TableName))
            Case enumSQLType.ViewBypass
                ' Returned for completeness; GetData does not call BuildSQL for ViewBypass but
                ' builds the same reference itself.
                SQL = String.Format("SELECT * FROM {0}.dbo.{1}", DB.AddBrackets(DatabaseName), DB.AddBrackets(TableMapping.TableName))
            Case enumSQLType.Direct
                ' Direct returns the raw table with the filters; the WHERE clause still names Dta,
                ' which this statement does not define.
                SQL = String.Format("SELECT * FROM {0} {1}", DB.AddBrackets(TableMapping.TableName), WhereClause)
            Case enumSQLType.ImportDatasource
                'handled in GetData routine
        End Select
        Return SQL
    End Function

    ''' <summary>
    ''' Opens a provider for the stored connection using its type, server, database name and
    ''' credentials; the caller owns the returned object and GetData disposes it.
    ''' </summary>
    Public Function GetDB() As clsDB

        'Obtain connection parameters
        Dim ConnectionParams As clsExternalConnection = clsConnections.ConnectionInfo(ConnectionName)

        'Try to open the database using provided credentials
        Return clsDB.GetDataProvider([Enum].Parse(GetType(clsDB.enumDBType), CStr(ConnectionParams.DatabaseType)), ConnectionParams.ServerAddress, ConnectionParams.DatabaseName, ConnectionParams.UserName, ConnectionParams.Password, 0)

    End Function
    ''' <summary>
    ''' Runs the chosen strategy and returns True on success. It returns the project that holds the
    ''' data in NewProject and the table or view to open in Tablename. Tablename goes in as the
    ''' requested permanent name and may be renamed, sanitized or replaced. Append keeps the
    ''' existing target table and adds to it.
    ''' </summary>
    Public Function GetData(ByRef NewProject As clsProject, ByRef Tablename As String, Optional Append As Boolean = False) As Boolean
        Dim cmd As System.Data.Common.DbDataReader = Nothing
        Dim NewTable As clsDataTable = Nothing
        Dim DB As clsDB = Nothing
        ' File imports never open a database connection, so DB stays Nothing and every later use
        ' of DB must be on the database paths only.
        If ActiveDataSource Is Nothing Then DB = GetDB()

        Try
            'Note: If CreatePermanent is TRUE, then we are importing data; otherwise, we are acquiring and analyzing
            Dim Prefix As String = IIf(Not CreatePermanent, clsProject.DataPrefix, "")
            ' Only Direct uses this value; the other branches set Tablename themselves.
            Dim NewTableName As String = clsConnections.TableMappingInfo(ConnectionName, TableConnectionName).TableName

            Select Case GetSQLType()
                Case enumSQLType.Import, enumSQLType.ImportBypass, enumSQLType.ImportDatasource 'Create a permanent table in the project
                    'Check for permanent table if that is selected
                    If CreatePermanent Then
                        ' This check reads the open project's database. Each No prompts for a new
                        ' name and checks again, Yes keeps the name so the table is replaced
                        ' below, and Cancel or an empty name aborts.
                        Do While ActiveProject.DB.TableExists(Tablename)
                            Select Case MessageBox.Show(String.Format("The table named {0} already exists; do you want to overwrite it?", Tablename), "Open Data File", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
                                Case DialogResult.Yes
                                    Exit Do
                                Case DialogResult.No
                                    Tablename = InputBox("Enter new name for table:", "Open Data File", Tablename)
                                    If Tablename = "" Then
                                        Return False
                                    End If
                                Case DialogResult.Cancel
                                    Return False
                            End Select
                        Loop
                    End If
                    ' With no open project, a temporary SQLite project file named External.sdb in
                    ' the temp folder receives the data.
                    If ActiveProject Is Nothing Then
                        NewProject = New clsProject("External", True)
                        If Not NewProject.CreateTempProject(clsDB.enumDBType.SQLite, clsProject.TempPath & "\External.sdb") Then
                            WarningMsg("Unable to create temporary WRDB project to hold external data.", "", Nothing, False, "WRDB Warning")
                            Return False
                        End If
                    Else
                        NewProject = ActiveProject 'Load into existing project
                        ' When appending, Tablename is used exactly as passed and nothing is
                        ' cleared.
                        If Not Append Then
                            ' Non-permanent loads, or users without table permissions, go into the
                            ' shared external-data table, where only the current owner's earlier
                            ' rows are deleted.
                            If Not CreatePermanent Or Not ActiveProject.HasTablePermissions Then 'Create temporary Data form table
                                Tablename = clsProject.ExtData
                                ActiveProject.DeleteOwnerRecords(Tablename)
                            Else
                                ' For a permanent load the name is made valid for the project
                                ' database with spaces turned into underscores, e.g. "My Data"
                                ' becomes "My_Data". The table is then dropped and recreated
                                ' empty.
                                Tablename = ActiveProject.DB.SQLGetValidTableName(Tablename).Replace(" ", "_")
                                ActiveProject.DeleteTable(Tablename, True)
                                ActiveProject.CreateTable(Tablename)
                            End If
                        End If
                    End If

                    ' Progress is raised before the cancel flag is reset, so a handler that
                    ' cancels at this point is ignored.
                    RaiseEvent Progress(DB, -1, 100, String.Format("Acquiring data from {0}...", Tablename), False)
                    IsCancelled = False
                    Dim RecsReadTotal As Integer = 0

                    ' Records are added through this table object and only kept when it is closed
                    ' with Commit at the end.
                    NewTable = New clsDataTable(NewProject, Tablename)
                    Select Case GetSQLType()
                        Case enumSQLType.Import, enumSQLType.ImportBypass
                            Try
                                ' BuildSQL targets the external provider's dialect, because the
                                ' reader runs on the external connection.
                                cmd = DB.ExecuteReader(BuildSQL(DB, Tablename), System.Data.CommandBehavior.Default)
                            Catch ex As Exception
                                'catch this error and let the user know what is going on so they do not contact the WRDB group.
                                WarningMsg("WRDB was unable to acquire the data from the external database; please verify that the external database and mapped table are available and that security requirements have not changed.", BuildSQL(DB, Tablename), Nothing, False, "WRDB Warning")
                                Return False
                            End Try
                            If Not cmd Is Nothing Then
                                Do While cmd.Read
                                    Dim NewRec As New clsDataRecord
                                    ' Only the first nine columns (Station_ID through Depth_M) are
                                    ' copied. The remaining columns of the fixed list are read by
                                    ' the query but not stored, and Owner is set from the current
                                    ' user instead.
                                    For i As Integer = 0 To 8
                                        Select Case i
                                            Case 0
                                                NewRec.StationID = cmd.GetValue(i)
                                            Case 1
                                                NewRec.PCode = cmd.GetValue(i)
                                            Case 2
                                                NewRec.DateTime = cmd.GetValue(i)
                                            Case 3
                                                NewRec.Result = cmd.GetValue(i)
                                            Case 4
                                                NewRec.RCode = cmd.GetValue(i)
                                            Case 5
                                                NewRec.CCode = cmd.GetValue(i)
                                            Case 6
                                                NewRec.Agency = cmd.GetValue(i)
                                            Case 7
                                                NewRec.LEWPct = cmd.GetValue(i)
                                            Case 8
                                                NewRec.DepthM = cmd.GetValue(i)
                                        End Select
                                    Next
                                    NewRec.Owner = clsApplicationSettings.UserName
                                    NewTable.InsertRecordFast(NewRec)
                                    RecsReadTotal += 1
                                    'Update progress message
                                    If RecsReadTotal Mod 1000 = 0 Then
                                        ' A progress message every 1,000 records keeps the UI
                                        ' responsive without one event per row.
                                        RaiseEvent Progress(DB, -1, 100, String.Format("Reading data ({0:N0} records so far)...", RecsReadTotal), True)
                                    End If
                                    ' A cancel from the caller or from the external provider rolls
                                    ' back the inserts and stops the load.
                                    If IsCancelled Or DB.Cancelled Then
                                        NewTable.Close(clsDataTable.enumEndTransaction.Rollback, False)
                                        Return False
                                    End If
                                Loop
                                cmd.Close()
                            End If
                        Case enumSQLType.ImportDatasource
                            Dim dctFieldNames As New Dictionary(Of String, String)
                            ' Same order as in BuildSQL, but without Owner, so positions 0 to 8
                            ' match and Track_ID sits at 18 here.
                            Dim FieldTypes() As String = {"Station_ID", "PCode", "Date_Time", "Result", "RCode", "CCode", "Agency", "LEW_Pct", "Depth_M",
                                                "Date", "Year_Month (YYYYMM)", "Day of Month", "Time (HH:MM)", "LCode", "SCode", "QCode", "Validated", "Create_Update",
                                                "Track_ID"}
                            Dim TableMapping As clsTableMapping = clsConnections.TableMappingInfo(ConnectionName, TableConnectionName)
                            With TableMapping
                                ' Only mapped columns go into the dictionary; GetItem returns
                                ' DBNull for any field left out.
                                For i As Integer = 0 To FieldTypes.Length - 1
                                    If (i <= .alFieldNames.Count - 1) Then
                                        If .alFieldNames(i) <> "(None)" Then
                                            dctFieldNames.Add(FieldTypes(i), CStr(.alFieldNames(i)))
                                        End If
                                    End If
                                Next
                            End With
                            Dim cnt As Integer = 0
                            Dim SelTables As New List(Of String)
                            ' Every table is read with the same column mapping.
                            If SelectedDataset = "(All)" Then
                                SelTables = ActiveDataSource.TableNames
                            Else
                                SelTables.Add(SelectedDataset)
                            End If
                            For Each tbl As String In SelTables
                                Dim DataType As clsData.enumDataType = ActiveDataSource.DataType
                                ' 014 reads .csv and .txt files with one reader, whose type csv, tsv and txt
                                ' all name (enumDataType.Text): the extension tells a txt file apart.
                                Dim IsTxtFile As Boolean = DataType = clsData.enumDataType.Text AndAlso Path.GetExtension(ActiveDataSource.FileName).Equals(".txt", StringComparison.OrdinalIgnoreCase)
                                ' Only these reader types are switched table by table; the others
                                ' read from the file as a whole.
                                If DataType = clsData.enumDataType.ContUtahDaily OrElse DataType = clsData.enumDataType.OleDB Then
                                    ActiveDataSource.ActiveTable = tbl
                                End If
                                ActiveDataSource.FieldIndex("Station_ID")
                                ActiveDataSource.FieldIndex("Date_Time")
                                ' The wide cases below take each parameter from a column of its own, which the
                                ' readers list as PCodes only when the table has no PCode column (014
                                ' clsDataText.PCodes); with one, a row holds one result (the long layout, Case Else).
                                Dim IsLongLayout As Boolean = ActiveDataSource.FieldIndex("PCode") <> -1
                                ' An empty selection means everything available. The lists are
                                ' filled in place on the mapping, so later tables see them already
                                ' full.
                                If TableMapping.alSelectedStations.Count = 0 Then TableMapping.alSelectedStations.AddRange(TableMapping.alAvailStations)
                                If TableMapping.alSelectedParameters.Count = 0 Then TableMapping.alSelectedParameters.AddRange(TableMapping.alAvailParameters)
                                ' Each selected station is read as its own pass over the data
                                ' source.
                                For Each Station As String In TableMapping.alSelectedStations
                                    ActiveDataSource.ActiveStationID = Station
                                    Do While ActiveDataSource.Read()
                                        Try
                                            Select Case True
                                                ' Wide layout: each listed parameter is a separate
                                                ' column, so one source row can produce several
                                                ' records, one per selected parameter that has a
                                                ' value.
                                                Case Not IsLongLayout AndAlso Not IsTxtFile AndAlso ItemIn(DataType, clsData.enumDataType.Dat_Winter_2015, clsData.enumDataType.OleDB, clsData.enumDataType.Text, clsData.enumDataType.BMD, clsData.enumDataType.BMD2)
                                                    For Each wqPCode As String In ActiveDataSource.PCodes
                                                        ' Read for each parameter: the csv trim below must not change the station the next parameter is tested with.
                                                        Dim wqStation As String = GetItem(ActiveDataSource, dctFieldNames, FieldTypes(0))
                                                        ' WRDB field columns and Distance columns appear
                                                        ' among the parameter names but are not results.
                                                        If Not (ActiveDataSource.IsWRDBField(wqPCode) Or wqPCode.StartsWith("Distance", StringComparison.OrdinalIgnoreCase)) Then
                                                            If TableMapping.alSelectedStations.Contains(wqStation) AndAlso TableMapping.alSelectedParameters.Contains(wqPCode) Then
                                                                If ActiveDataSource.DataType = clsData.enumDataType.Text Then
                                                                    ' For text files only the first word is kept,
                                                                    ' upper-cased, e.g. "st01 upstream" becomes "ST01";
                                                                    ' the selection test above used the full value.
                                                                    wqStation = wqStation.Split(Chr(32))(0).Trim.ToUpper
                                                                End If
                                                                Dim wqDate As Date = Nothing
                                                                Date.TryParse(CStr(GetItem(ActiveDataSource, dctFieldNames, FieldTypes(2))), wqDate)
                                                                ' The parameter code is the column name upper-cased
                                                                ' and cut at "(" for Winter 2015 and OleDB sources,
                                                                ' at a space otherwise, then kept to ten characters.
                                                                ' For example "Temp (C)" gives "TEMP", and
                                                                ' "DISSOLVED_OXYGEN" gives "DISSOLVED_".
                                                                Dim ParamCode As String = Left(wqPCode.ToUpper.Split(CChar(IIf(ActiveDataSource.DataType = clsData.enumDataType.Dat_Winter_2015 Or ActiveDataSource.DataType = clsData.enumDataType.OleDB, "(", " ")))(0), 10).Trim.ToUpper
                                                                Dim wqResult As Object = GetItem(ActiveDataSource, wqPCode)
                                                                ' Save Data File fills a BMD2 slot it has no value for with -999: in a BMD or BMD2
                                                                ' file such a missing value (below -900, as clsDataDSS.Read skips them) makes no record.
                                                                If ItemIn(DataType, clsData.enumDataType.BMD, clsData.enumDataType.BMD2) AndAlso Val(wqResult) <= -900 Then Continue For
                                                                ' A failed TryParse leaves wqDate at Date.MinValue,
                                                                ' so such a row passes only when MinDate is still
                                                                ' Date.MinValue; the range test is what filters
                                                                ' dates.
                                                                If IsDate(wqDate) AndAlso wqDate >= TableMapping.MinDate AndAlso wqDate <= TableMapping.MaxDate Then
                                                                    NewTable.InsertRecordFast(New clsDataRecord(wqStation, wqDate, ParamCode, wqResult, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing))
                                                                Else
                                                                    'Record out of date range
                                                                End If
                                                            Else
                                                                'No parameters are selected or this parameter is one that is not selected
                                                            End If
                                                        Else
                                                            'This is a WRDB field or is distance from source when using Winter 2015 data
                                                        End If
                                                    Next
                                                ' Text (.txt) wide files follow the same steps as
                                                ' above but also carry LEW_Pct and Depth_M from
                                                ' their mapped columns, and cut parameter names only
                                                ' at a space.
                                                Case Not IsLongLayout AndAlso IsTxtFile
                                                    For Each wqPCode As String In ActiveDataSource.PCodes
                                                        ' Read for each parameter: the csv trim below must not change the station the next parameter is tested with.
                                                        Dim wqStation As String = GetItem(ActiveDataSource, dctFieldNames, FieldTypes(0))
                                                        If Not (ActiveDataSource.IsWRDBField(wqPCode) Or wqPCode.StartsWith("Distance", StringComparison.OrdinalIgnoreCase)) Then
                                                            If TableMapping.alSelectedStations.Contains(wqStation) AndAlso TableMapping.alSelectedParameters.Contains(wqPCode) Then
                                                                If ActiveDataSource.DataType = clsData.enumDataType.Text Then
                                                                    wqStation = wqStation.Split(Chr(32))(0).Trim.ToUpper
                                                                End If
                                                                Dim wqDate As Date = Nothing
                                                                Date.TryParse(CStr(GetItem(ActiveDataSource, dctFieldNames, FieldTypes(2))), wqDate)
                                                                ' Example: column "PH units" gives "PH".
                                                                Dim ParamCode As String = Left(wqPCode.ToUpper.Split(Chr(32))(0), 10).Trim.ToUpper
                                                                Dim wqResult As Object = GetItem(ActiveDataSource, wqPCode)
                                                                Dim wqLEWPct As Object = GetItem(ActiveDataSource, dctFieldNames, FieldTypes(7)) '"LEW_Pct"
                                                                Dim wqDepth As Object = GetItem(ActiveDataSource, dctFieldNames, FieldTypes(8)) '"Depth_M"
                                                                If IsDate(wqDate) AndAlso wqDate >= TableMapping.MinDate AndAlso wqDate <= TableMapping.MaxDate Then
                                                                    NewTable.InsertRecordFast(New clsDataRecord(wqStation, wqDate, ParamCode, wqResult, Nothing, Nothing, wqLEWPct, wqDepth, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing))
                                                                Else
                                                                    'Record out of date range
                                                                End If
                                                            Else
                                                                'No parameters are selected or this parameter is one that is not selected
                                                            End If
                                                        Else
                                                            'This is a WRDB field or is distance from source when using Winter 2015 data
                                                        End If
                                                    Next
                                                Case DataType = clsData.enumDataType.ContUtahDaily
                                                    ' The station and parameter come from the table name
                                                    ' split on "/", parts 2 and 3. For example
                                                    ' "/A/STN1/FLOW/..." gives station STN1 and
                                                    ' parameter FLOW, so no station or parameter test is
                                                    ' made here.
                                                    Dim wqStation As String = tbl.Split(Chr(47))(2).Trim.ToUpper
                                                    Dim wqPCode As String = Left(tbl.Split(Chr(47))(3), 10).Trim.ToUpper
                                                    Dim wqDate As Date = Nothing
                                                    Date.TryParse(CStr(GetItem(ActiveDataSource, dctFieldNames, FieldTypes(2))), wqDate)
                                                    Dim wqResult As Object = GetItem(ActiveDataSource, dctFieldNames, FieldTypes(3))
                                                    If IsDate(wqDate) AndAlso wqDate >= TableMapping.MinDate AndAlso wqDate <= TableMapping.MaxDate Then
                                                        NewTable.InsertRecordFast(New clsDataRecord(wqStation, wqDate, wqPCode, wqResult, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing))
                                                    End If
                                                Case Else
                                                    ' Long layout: one row is one result, with station
                                                    ' and parameter taken from their mapped columns and
                                                    ' blanks read as "".
                                                    Dim wqStation As String = modCommon.TestNull(GetItem(ActiveDataSource, dctFieldNames, FieldTypes(0)), "")
                                                    Dim wqPCode As String = modCommon.TestNull(GetItem(ActiveDataSource, dctFieldNames, FieldTypes(1)), "")
                                                    Dim wqDate As Date = Nothing
                                                    Date.TryParse(CStr(GetItem(ActiveDataSource, dctFieldNames, FieldTypes(2))), wqDate)
                                                    Dim wqResult As Object = GetItem(ActiveDataSource, dctFieldNames, FieldTypes(3))
                                                    ' A selected entry written as "ST01 (Upstream)" also
                                                    ' matches rows whose station is just "ST01".
                                                    If wqStation = Station OrElse (Station.Contains("(") AndAlso wqStation = Station.Split("("c)(0).Trim) Then
                                                        ' Parameter codes must match the selection exactly,
                                                        ' with no trimming or case change.
                                                        If TableMapping.alSelectedParameters.Contains(wqPCode) Then
                                                            If IsDate(wqDate) AndAlso wqDate >= TableMapping.MinDate AndAlso wqDate <= TableMapping.MaxDate Then
                                                                ' Along with the core values this fills the other
                                                                ' WRDB fields from the mapped RCode, CCode, LEW_Pct,
                                                                ' Depth_M and Agency columns; any unmapped ones
                                                                ' arrive as DBNull.
                                                                NewTable.InsertRecordFast(New clsDataRecord(wqStation, wqDate, wqPCode, wqResult,
                                                                                                                GetItem(ActiveDataSource, dctFieldNames, FieldTypes(5)),
                                                                                                                GetItem(ActiveDataSource, dctFieldNames, FieldTypes(4)),
                                                                                                                GetItem(ActiveDataSource, dctFieldNames, FieldTypes(7)),
                                                                                                                GetItem(ActiveDataSource, dctFieldNames, FieldTypes(8)),
                                                                                                                GetItem(ActiveDataSource, dctFieldNames, FieldTypes(6)),
                                                                                                                Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing
                                                                                                                ))
                                                            End If
                                                        Else
                                                            'This parameter is not selected
                                                        End If
                                                    Else
                                                        'No filter was applied or filter does not match value found
                                                    End If
                                            End Select
                                        Catch ex As Exception
                                            ' A row that throws is counted and skipped, and the
                                            ' loop moves to the next row.
                                            cnt += 1
                                        End Try
                                        Dim PercentComplete As Long = ActiveDataSource.PercentComplete
                                        ' Counts source rows, not records written. Because the
                                        ' count is raised after this test, the first row also
                                        ' produces a message.
                                        If RecsReadTotal Mod 10000 = 0 Then RaiseEvent Progress(DB, -1, 100, "Reading record " & RecsReadTotal.ToString("N0"), True)
                                        ' The cancel check here uses the project database, because
                                        ' no external connection was opened for a file import; the
                                        ' Finally block then closes the table with Abort.
                                        If IsCancelled OrElse (ActiveProject IsNot Nothing AndAlso ActiveProject.DB.Cancelled) Then Return False
                                        RecsReadTotal += 1
                                    Loop
                                Next
                            Next
                    End Select
                    ' Reached by the Import, ImportBypass and ImportDatasource paths once all rows
                    ' are read.
                    RaiseEvent Progress(DB, -1, 100, "Updating table and closing (please be patient, it may take some time)", False)
                    ' Passing CreatePermanent lets the close step treat a permanent table
                    ' differently from the temporary external-data table.
                    NewTable.Close(clsDataTable.enumEndTransaction.Commit, CreatePermanent)
                    'All good and done
                Case enumSQLType.ViewMapped
                    NewProject = ActiveProject
                    ' Example: connection "Lake" and table "Sites" give the view name Lake_Sites
                    ' with clsProject.DataPrefix in front.
                    Tablename = Prefix & ConnectionName & "_" & TableConnectionName
                    With ActiveProject
                        ' Dropping both a table and a view of that name clears whichever object a
                        ' previous load left behind before the view is created.
                        .DB.DropTable(Tablename)
                        .DB.DropView(Tablename)
                        ' The external DB is passed to BuildSQL only for its syntax; the CREATE
                        ' VIEW runs in the project database, which is on the same engine for this
                        ' strategy.
                        .DB.ExecuteNonQuery(BuildSQL(DB, Tablename))
                    End With
                Case enumSQLType.ViewBypass
                    'Create an ExtData view for the WRDB table
                    NewProject = ActiveProject
                    Dim DatabaseName As String = clsConnections.ConnectionInfo(ConnectionName).DatabaseName
                    NewTableName = clsConnections.TableMappingInfo(ConnectionName, TableConnectionName).TableName
                    ' Nothing is copied: the caller gets a database.dbo.table reference to open
                    ' from the project's SQL Server.
                    Tablename = String.Format("{0}.dbo.{1}", DB.AddBrackets(DatabaseName), DB.AddBrackets(NewTableName))
                Case enumSQLType.Direct
                    NewProject = New clsProject("External", True)
                    Tablename = NewTableName
                    ' The temporary project is built over the external connection itself, so
                    ' Tablename is the mapped table name unchanged.
                    If Not NewProject.CreateTempProject(DB) Then
                        WarningMsg("Unable to create temporary WRDB project to reference external data.", "", Nothing, False, "WRDB Warning")
                        Return False
                    End If
            End Select

            ' Reaching here means the strategy finished; the Finally block still runs before the
            ' value is returned.
            Return True
        Catch ex As Exception
            ErrorMsg("", ex)
            Return False
        Finally
            ' This runs on every exit, including the early Return False paths. The table is closed
            ' with Abort, then progress is reset, the reader is closed and the external connection
            ' is disposed.
            If NewTable IsNot Nothing Then NewTable.Close(clsDataTable.enumEndTransaction.Abort, True)
            RaiseEvent Progress(DB, 0, 100, "Cancelling data acquisition...", False)
            If cmd IsNot Nothing Then cmd.Close()
            RaiseEvent Progress(DB, 100, 100, "", False)
            If DB IsNot Nothing Then DB.Dispose()
        End Try
    End Function

    ''' <summary>
    ''' Reads the file column mapped to a WRDB field. A missing or "(None)" mapping, an empty cell
    ''' or any read error gives DBNull, and errors are also reported through ErrorMsg.
    ''' </summary>
    Private Function GetItem(ByVal DataSource As clsData, dctFields As Dictionary(Of String, String), FieldName As String) As Object

        Try
            Dim ValueField As String = ""
            ' TryGetValue keeps an unmapped field from throwing; "(None)" is the mapping dialog's
            ' marker for an unused field.
            If dctFields.TryGetValue(FieldName, ValueField) AndAlso ValueField <> "" AndAlso ValueField <> "(None)" Then
                Dim Value As String = DataSource.Items(DataSource.FieldIndex(ValueField))
                ' Empty cells become DBNull so records get database nulls rather than empty
                ' strings.
                If Value = "" Then
                    Return DBNull.Value
                Else
                    Return Value
                End If
            Else
                Return DBNull.Value
            End If
        Catch ex As Exception
            ErrorMsg("", ex)
            Return DBNull.Value
        End Try
    End Function
    ''' <summary>
    ''' Reads a column by its own name, used for wide-layout parameter columns, which have no
    ''' mapping entry.
    ''' </summary>
    Private Function GetItem(ByVal DataSource As clsData, FieldName As String) As Object

        Try
            With DataSource
                ' FieldIndex returns -1 for a missing column, which is answered with DBNull rather
                ' than an out-of-range read.
                Dim idx As Integer = .FieldIndex(FieldName)
                If idx <> -1 Then
                    Dim Value As String = .Items(idx)
                    If Value = "" Then
                        Return DBNull.Value
                    Else
                        Return Value
                    End If
                Else
                    Return DBNull.Value
                End If
            End With
        Catch ex As Exception
            ErrorMsg("", ex)
            Return DBNull.Value
        End Try
    End Function

End Class
