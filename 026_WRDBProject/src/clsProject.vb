Imports System.Data.Common
Imports System.IO
Imports WRDB.DBProviders
Imports WRDB.Project.modSettings

''' <summary>
''' A WRDB project: a database reached through clsDB, listed by name in the workspace file
''' (clsConnections), that holds the master data table, the working tables and the support tables
''' whose templates are in WRDBTables.txt, and the project settings (clsProjectSettings).
''' </summary>
Public Class clsProject

#Region "Enumerations"

    ''' <summary>
    ''' The kinds of tables in a project. The value of each member is also the index of its template
    ''' in dsWRDB, and the support tables run from Stations to Agency in this order.
    ''' </summary>
    Public Enum enumTableTypes
        Temporary
        Working
        Master
        Stations
        PCodes
        CCodes
        RCodes
        QCodes
        Branches
        StationGroup
        PCodeGroup
        ConvGroup
        Agency
        FIPSCodes
        Criteria
        Validation
        Tracking
        Journal
        Settings
        ''' <summary>A browser whose table type is not known yet (it shows the query table).</summary>
        Undefined = -1
        ''' <summary>A table of a database outside the project.</summary>
        External = -2
    End Enum

    ''' <summary>Roles of the project's users, lowest first (see IsMinUserRole).</summary>
    Public Enum enumRoles
        NoRole
        [ReadOnly]
        Edit
        ProjectManager
        Admin
    End Enum

    Public Enum enumQueryOption
        Form
        Table
        View
        GuaranteeUnique
    End Enum

    Public Enum enumDesktopGraphicOption
        Centered
        Tile
        Scale
    End Enum

    Public Enum enumDesktopColorTheme
        None
        DefaultBlue
    End Enum

    Public Enum enumGISPointColor
        Red
        Green
        Blue
        Black
    End Enum

    Public Enum enumGISPointSize
        Small
        Medium
        Large
    End Enum

    Public Enum enumGisOutputOption
        None
        Stations
        Points
        Grid
        Both
    End Enum

    Public Enum enumUnitSource
        PCode
    End Enum

    Public Enum enumDataCheckOption
        None
        Integrity
        Duplicates
    End Enum

    Public Enum enumDisplayRecordCount
        Never
        Always
        Queries_Only
    End Enum

    Public Enum enumReportLanguage
        English
        Spanish
    End Enum

#End Region

#Region "Shared names and paths"

    ''' <summary>Prefix of the tables that hold temporary results.</summary>
    Public Const TempPrefix As String = "TEMP_"
    ''' <summary>Prefix of the working tables that hold data brought in from outside.</summary>
    Public Const DataPrefix As String = "DATA_"
    ''' <summary>The table that holds query results (the Temporary table type); a program may rename it.</summary>
    Public Shared TempData As String = TempPrefix & "DATA"
    ''' <summary>The Temporary table that a selection fills when the query option is Table; it is made with the project's tables.</summary>
    Public Shared TempTable As String = TempData
    ''' <summary>The working table, shared by all users, that receives external data opened for a look (see DeleteOwnerRecords).</summary>
    Public Shared ExtData As String = DataPrefix & "EXTERNAL"

    ''' <summary>The folder for temporary files of this session; created when first asked for.</summary>
    Public Shared ReadOnly Property TempPath As String
        Get
            Dim p As String = Path.Combine(Path.GetTempPath(), "WRDB")
            If Not Directory.Exists(p) Then Directory.CreateDirectory(p)
            Return p
        End Get
    End Property

    Private Const MyDocsToken As String = "%MyDocuments%"

    ''' <summary>
    ''' Paths are stored with the user's documents folder written as a token, so that a workspace
    ''' works for every user. Given a stored path this returns the real one, and given a real path
    ''' the stored one.
    ''' </summary>
    Public Shared Function ReplaceMyDocs(ByVal PathName As String) As String
        If String.IsNullOrEmpty(PathName) Then Return ""
        Dim MyDocs As String = Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments)
        If PathName.Contains(MyDocsToken) Then Return PathName.Replace(MyDocsToken, MyDocs)
        If MyDocs <> "" AndAlso PathName.StartsWith(MyDocs, StringComparison.OrdinalIgnoreCase) Then Return MyDocsToken & PathName.Substring(MyDocs.Length)
        Return PathName
    End Function

#End Region

#Region "Properties"

    Public Delegate Sub ProgressEventHandler(ByRef DB As clsDB, ByVal Value As Long, ByVal MaxValue As Long, ByVal ProgressText As String, ByVal CanCancel As Boolean)
    ''' <summary>Passes on the Progress events of the project's database.</summary>
    Public Event Progress As ProgressEventHandler

    Private WithEvents _DB As clsDB
    Public Property DB As clsDB
        Get
            Return _DB
        End Get
        Set(value As clsDB)
            _DB = value
        End Set
    End Property

    Private Sub DB_Progress(ByRef DB As clsDB, ByVal Value As Long, ByVal MaxValue As Long, ByVal ProgressText As String, ByVal CanCancel As Boolean) Handles _DB.Progress
        RaiseEvent Progress(DB, Value, MaxValue, ProgressText, CanCancel)
    End Sub

    Public Property Name As String = ""
    Public Property Description As String = ""
    Public Property Password As String = ""
    Public Property AllowedUsers As String = ""
    Public Property TitlebarText As String = ""
    Public Property DesktopGraphicFile As String = ""
    Public Property DesktopGraphicOption As enumDesktopGraphicOption = enumDesktopGraphicOption.Centered
    Public Property DesktopColorTheme As enumDesktopColorTheme = enumDesktopColorTheme.None
    Public Property SupervisorUserName As String = ""
    Public Property WorkingDir As String = ""
    Public Property MasterDir As String = ""
    Public Property SupportDir As String = ""
    Public Property SupportDirProject As String = ""
    Public Property SQLDir As String = ""
    Public Property RptDir As String = ""
    Public Property MasterTableName As String = ""
    Public Property MasterTableList As New List(Of String)
    Public Property UserRoles As New Dictionary(Of String, enumRoles)(StringComparer.OrdinalIgnoreCase)
    Public Property UserRoleDefault As enumRoles = enumRoles.Edit
    ''' <summary>True while the user is logged in as the project's supervisor.</summary>
    Public Property IsLoggedIn As Boolean = False
    Public Property DisplayRecordCount As Integer = 1
    Public Property QueryOption As enumQueryOption = enumQueryOption.Table
    Public Property DataCheckOption As Integer = 1
    Public Property ExtendedFieldSize As Boolean = False
    Public Property StoreObjects As Boolean = False
    Public Property DisplaySeconds As Boolean = False
    Public Property WQXVisible As Boolean = False
    Public Property SelectAvailable As Boolean = False
    Public Property GisQuickList As Boolean = False
    Public Property GisQuickTable As Boolean = False
    Public Property GisDirectory As String = ""
    Public Property GisBasemapStations As String = ""
    Public Property GisBasemapOutput As String = ""
    Public Property GisPointColor As enumGISPointColor = enumGISPointColor.Red
    Public Property GisPointSize As enumGISPointSize = enumGISPointSize.Medium
    Public Property GisClippingLayerFilename As String = ""
    Public Property GisOutputGridSize As Integer = 100
    Public Property GisNumPoints As Integer = 5
    Public Property GisRecalcWeights As Boolean = False
    Public Property GisAdvancedInterpolation As Boolean = False
    Public Property GisSimplifyClipping As Boolean = False
    Public Property ReportHeading1 As String = ""
    Public Property ReportHeading2 As String = ""
    Public Property ReportScaling As Integer = 3
    Public Property ReportLanguage As Integer = 0
    Public Property CriteriaRegGroup As String = ""
    Public Property IncludeInBackup As Boolean = False
    Public Property AutoBDL As Boolean = False
    Public Property UnitSource As enumUnitSource = enumUnitSource.PCode

    ''' <summary>The templates of every table type, in enumTableTypes order (see CreateTableTemplates).</summary>
    Public Property dsWRDB As DataSet

    Private _HasTablePermissions As Boolean? = Nothing
    ''' <summary>Asks the database unless set (the preferences form keeps the answer it got).</summary>
    Public Property HasTablePermissions As Boolean
        Get
            If _HasTablePermissions.HasValue Then Return _HasTablePermissions.Value
            Return DB IsNot Nothing AndAlso DB.HasTablePermissions()
        End Get
        Set(value As Boolean)
            _HasTablePermissions = value
        End Set
    End Property

#End Region

#Region "Open"

    ''' <summary>A project that is not opened; the caller sets its name and database.</summary>
    Public Sub New()
    End Sub

    ''' <summary>
    ''' Opens the project listed under this name in the workspace file, reading its connection and
    ''' its settings. A temporary project is not looked up: CreateTempProject gives it its database.
    ''' A name not listed yet is a new project, without a database until the caller gives it one
    ''' (the main program's New Project sets it in the preferences form and saves it).
    ''' </summary>
    Public Sub New(ByVal ProjectName As String, Optional ByVal IsTempProject As Boolean = False)
        Name = ProjectName
        CreateTableTemplates()
        If IsTempProject Then Exit Sub

        Dim Listed As Boolean = False
        Try
            Listed = clsConnections.ProjectExists(ProjectName)
        Catch ex As FileNotFoundException
            ' No workspace file yet: no project is listed.
        End Try
        If Not Listed Then Exit Sub
        clsConnections.GetProjectInfo(Me)
        If DB IsNot Nothing Then
            Dim Settings As New clsProjectSettings(Me)
            Settings.GetProjectInfo()
        End If
    End Sub

    ''' <summary>Makes this (temporary) project a new database of the given type at DataSource.</summary>
    Public Function CreateTempProject(ByVal DatabaseType As clsDB.enumDBType, ByVal DataSource As String) As Boolean
        Try
            If DatabaseType = clsDB.enumDBType.SQLite AndAlso File.Exists(DataSource) Then File.Delete(DataSource)
            DB = clsDB.GetDataProvider(DatabaseType, DataSource)
            If DatabaseType = clsDB.enumDBType.SQLite Then DB.CreateDatabase(DataSource)
            Return DB.TestConnection()
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>Makes this (temporary) project use a database that is already open.</summary>
    Public Function CreateTempProject(ByVal Database As clsDB) As Boolean
        DB = Database
        Return DB IsNot Nothing
    End Function

    ''' <summary>A copy of the project with its own connection to the same database.</summary>
    Public Function Clone() As clsProject
        Dim p As clsProject = CType(MemberwiseClone(), clsProject)
        p.ProgressEvent = Nothing
        If DB IsNot Nothing Then p.DB = DB.Clone()
        p.MasterTableList = New List(Of String)(MasterTableList)
        p.UserRoles = New Dictionary(Of String, enumRoles)(UserRoles, StringComparer.OrdinalIgnoreCase)
        Return p
    End Function

    ''' <summary>The project named in the workspace as shared by all users, or Nothing.</summary>
    Public Function GetSharedProject() As clsProject
        clsConnections.GetProjectList()
        If String.IsNullOrEmpty(clsConnections.SharedProjectName) Then Return Nothing
        Return New clsProject(clsConnections.SharedProjectName, False)
    End Function

#End Region

#Region "Table names"

    Private Shared ReadOnly SupportTableNames As String() = {"Stations", "PCodes", "CCodes", "RCodes", "QCodes", "Branches",
        "StaGrp", "PCodeGrp", "ConvGrp", "Agencies", "FIPSCodes", "Criteria", "Validation", "Tracking", "Journal", "Settings"}

    ''' <summary>Writes the project's preferences (its settings) back to the project.</summary>
    Public Sub SavePreferences()
        Dim Settings As New clsProjectSettings(Me)
        Settings.SetProjectInfo()
    End Sub

    ''' <summary>The name of the table of the given type (the current master table for Master).</summary>
    Public Function TableName(ByVal TableType As enumTableTypes) As String
        Select Case TableType
            Case enumTableTypes.Temporary : Return TempData
            Case enumTableTypes.Working : Return "Working"
            Case enumTableTypes.Master : Return If(MasterTableName = "", "Master", MasterTableName)
            Case Else : Return SupportTableNames(TableType - enumTableTypes.Stations)
        End Select
    End Function

    ''' <summary>The name of a table as the database lists it, from its full (qualified or bracketed) name.</summary>
    Public Function TableName(ByVal TblName As String) As String
        Return DB.TableName(TblName)
    End Function

    Public Function FullTableName(ByVal TableType As enumTableTypes) As String
        Return DB.FullTableName(TableName(TableType))
    End Function

    Public Function FullTableName(ByVal TblName As String) As String
        Return DB.FullTableName(TblName)
    End Function

    Public Sub MasterTableAdd(ByVal TblName As String)
        If TblName.Trim <> "" AndAlso Not MasterTableList.Contains(TblName, StringComparer.OrdinalIgnoreCase) Then MasterTableList.Add(TblName.Trim)
    End Sub

    ''' <summary>Drops blank and repeated names from the master table list.</summary>
    Public Sub MasterTableListClean()
        Dim Names As List(Of String) = MasterTableList.Where(Function(s) s.Trim <> "").Distinct(StringComparer.OrdinalIgnoreCase).ToList
        MasterTableList.Clear()
        MasterTableList.AddRange(Names)
    End Sub

    ''' <summary>
    ''' The type of a table from its name: the query table, a master table, a support table, or
    ''' else a working table.
    ''' </summary>
    Public Function GetTableType(ByVal TblName As String) As enumTableTypes
        Dim tn As String = DB.TableName(TblName)
        ' The TEMP_ prefix is reserved for the program's temporary tables (selection, view, report).
        If tn.Equals(TempData, StringComparison.OrdinalIgnoreCase) OrElse tn.StartsWith(TempPrefix, StringComparison.OrdinalIgnoreCase) Then Return enumTableTypes.Temporary
        If tn.Equals(TableName(enumTableTypes.Master), StringComparison.OrdinalIgnoreCase) OrElse MasterTableList.Contains(tn, StringComparer.OrdinalIgnoreCase) Then Return enumTableTypes.Master
        For t As enumTableTypes = enumTableTypes.Stations To enumTableTypes.Settings
            If tn.Equals(TableName(t), StringComparison.OrdinalIgnoreCase) Then Return t
        Next
        Return enumTableTypes.Working
    End Function

    ''' <summary>The tables of the database that are of any of the given types.</summary>
    Public Function GetTableList(ByVal ParamArray TableTypes() As enumTableTypes) As List(Of String)
        ' With no type given: the Working tables (the output tables lists and the project summary, which adds the Master).
        If TableTypes.Length = 0 Then TableTypes = {enumTableTypes.Working}
        Return GetTableListAll().Where(Function(t) TableTypes.Contains(GetTableType(t))).ToList
    End Function

    ''' <summary>All tables and views of the database.</summary>
    Public Function GetTableListAll() As List(Of String)
        Return DB.GetTableViewList()
    End Function

#End Region

#Region "Tables"

    ''' <summary>Reads the table templates (WRDBTables.txt) into dsWRDB, one table per table type.</summary>
    Public Sub CreateTableTemplates()
        Dim Templates As New Dictionary(Of String, DataTable)
        Dim dt As DataTable = Nothing
        Using sr As New StreamReader(GetType(clsProject).Assembly.GetManifestResourceStream("WRDBTables.txt"))
            While Not sr.EndOfStream
                Dim Line As String = sr.ReadLine.Trim
                If Line = "" OrElse Line.StartsWith("#") Then Continue While
                Dim Items As String() = Line.Split({" "c}, StringSplitOptions.RemoveEmptyEntries)
                If Line.StartsWith("[") Then
                    Items = Line.Trim("["c, "]"c).Split(" "c)
                    dt = New DataTable(Items(1))
                    Templates.Add(Items(0), dt)
                    Continue While
                End If
                Dim col As DataColumn = dt.Columns.Add(Items(0), Choose(InStr("SDFIB", Items(1)), GetType(String), GetType(Date), GetType(Double), GetType(Integer), GetType(Boolean)))
                If Items(1) = "S" Then col.MaxLength = CInt(Items(2))
                If Items.Last = "K" Then dt.PrimaryKey = dt.PrimaryKey.Concat({col}).ToArray
            End While
        End Using
        dsWRDB = New DataSet("WRDB")
        For Each t As enumTableTypes In [Enum].GetValues(GetType(enumTableTypes))
            If t < 0 Then Continue For
            dsWRDB.Tables.Add(Templates(t.ToString))
        Next
    End Sub

    ''' <summary>A copy of the (empty) template of the given table type.</summary>
    Public Function GetTableTemplate(ByVal TableType As enumTableTypes) As DataTable
        If dsWRDB Is Nothing Then CreateTableTemplates()
        Return dsWRDB.Tables(TableType).Clone
    End Function

    Public Function GetTableTemplate(ByVal TblName As String) As DataTable
        Return GetTableTemplate(GetTableType(TblName))
    End Function

    Public Function TableExists(ByVal TableType As enumTableTypes, Optional ByVal TblName As String = "") As Boolean
        Return DB.TableExists(If(TblName = "", TableName(TableType), TblName))
    End Function

    ''' <summary>
    ''' Creates a table from the template of its type, named TblName or else after the type; an
    ''' existing table of that name is emptied.
    ''' </summary>
    Public Function CreateTable(ByVal TableType As enumTableTypes, Optional ByVal TblName As String = "") As Boolean
        Dim tn As String = If(TblName = "", TableName(TableType), TblName)
        Return DB.CreateTable(tn, GetTableTemplate(TableType))
    End Function

    ''' <summary>Creates a working table.</summary>
    Public Function CreateTable(ByVal TblName As String) As Boolean
        Return CreateTable(enumTableTypes.Working, TblName)
    End Function

    ''' <summary>
    ''' Drops the table (or view) and its tracking record. With IgnoreErrors a table that can't be
    ''' dropped is left as it is, without an error.
    ''' </summary>
    Public Sub DeleteTable(ByVal TblName As String, Optional ByVal IgnoreErrors As Boolean = False)
        Try
            If DB.ViewExists(TblName) Then DB.DropView(TblName) Else DB.DropTable(TblName)
            If TblName <> TableName(enumTableTypes.Tracking) AndAlso TableExists(enumTableTypes.Tracking) Then
                ExecuteSQL("DELETE FROM {0} WHERE Temp_DB_Name={1}", FullTableName(enumTableTypes.Tracking), TblName)
            End If
        Catch ex As Exception When IgnoreErrors
        End Try
    End Sub

    ''' <summary>
    ''' Deletes the current user's records (Owner) from a working table that several users share,
    ''' creating the table first where it does not exist yet.
    ''' </summary>
    Public Sub DeleteOwnerRecords(ByVal TblName As String)
        If Not TableExists(enumTableTypes.Working, TblName) Then
            CreateTable(TblName)
        Else
            ExecuteSQL("DELETE FROM {0} WHERE Owner={1}", FullTableName(TblName), clsApplicationSettings.UserName)
        End If
    End Sub

    ''' <summary>Imports a tab-separated file into a table, using the template of the table's type.</summary>
    Public Function ImportTable(ByVal TblName As String, ByVal ImportFileName As String, Optional ByVal Append As Boolean = False, Optional ByVal AppendOnly As Boolean = False) As Boolean
        Return DB.ImportTable(TblName, ImportFileName, GetTableTemplate(TblName), Append, AppendOnly)
    End Function

    ''' <summary>
    ''' Imports the rows of a data table, whose columns are named after the table's fields (as
    ''' clsWRDBImport.DataTable), through a tab-separated file written in the invariant culture.
    ''' </summary>
    Public Function ImportTable(ByVal TblName As String, ByVal Table As DataTable, Optional ByVal Append As Boolean = False, Optional ByVal AppendOnly As Boolean = False) As Boolean
        Dim FileName As String = Path.Combine(TempPath, "ImportTable.txt")
        Dim Cols As List(Of DataColumn) = Table.Columns.Cast(Of DataColumn).Where(Function(c) Not c.ColumnName.Equals("RecID", StringComparison.OrdinalIgnoreCase)).ToList
        Dim Inv As Globalization.CultureInfo = Globalization.CultureInfo.InvariantCulture
        Using sw As New StreamWriter(FileName, False, Text.Encoding.UTF8)
            sw.WriteLine(String.Join(vbTab, Cols.Select(Function(c) c.ColumnName)))
            For Each Row As DataRow In Table.Rows
                sw.WriteLine(String.Join(vbTab, Cols.Select(Function(c) If(TypeOf Row(c) Is Date, CDate(Row(c)).ToString("yyyy-MM-dd HH:mm:ss", Inv),
                    Convert.ToString(Row(c), Inv).Replace(vbTab, " ").Replace(vbCr, " ").Replace(vbLf, " ")))))
            Next
        End Using
        Return ImportTable(TblName, FileName, Append, AppendOnly)
    End Function

    ''' <summary>Exports a table, or the result of SQLString, to a tab-separated file.</summary>
    Public Function ExportTable(ByVal TblName As String, ByVal ExportFileName As String, Optional ByVal SQLString As String = "", Optional ByVal UseCurrentCulture As Boolean = False) As Boolean
        Return DB.ExportTable(TblName, ExportFileName, SQLString, UseCurrentCulture)
    End Function

    ''' <summary>
    ''' The number of records in a table, counting only those of Owner and selected by SelectedBy
    ''' where these are given.
    ''' </summary>
    Public Function GetRecordCount(ByVal TblName As String, Optional ByVal Owner As String = "", Optional ByVal SelectedBy As String = "") As Integer
        Dim Where As New List(Of String)
        Dim Values As New List(Of Object)
        If Owner <> "" Then Where.Add("Owner={" & (Values.Count + 1) & "}") : Values.Add(Owner)
        If SelectedBy <> "" Then Where.Add("Selected_By={" & (Values.Count + 1) & "}") : Values.Add(SelectedBy)
        Values.Insert(0, FullTableName(TblName))
        Dim Sql As String = "SELECT COUNT(*) FROM {0}" & If(Where.Count = 0, "", " WHERE " & String.Join(" AND ", Where))
        Return CInt(ExecuteSQL(Sql, Values.ToArray, True))
    End Function

    ''' <summary>
    ''' Runs SQL whose {0} is a table name and whose {1}, {2}... are values, passed as parameters.
    ''' Returns the number of records changed, or with Scalar the first value read.
    ''' </summary>
    Friend Function ExecuteSQL(ByVal SqlFormat As String, ByVal Values() As Object, Optional ByVal Scalar As Boolean = False) As Object
        Dim WasOpen As Boolean = DB.Connection IsNot Nothing AndAlso DB.Connection.State = ConnectionState.Open
        If Not DB.OpenConnection() Then Throw DB.LastException
        Try
            Using cmd As DbCommand = DB.Connection.CreateCommand()
                Dim Names(Values.Length - 1) As Object
                Names(0) = Values(0)
                For i As Integer = 1 To Values.Length - 1
                    Dim p As DbParameter = cmd.CreateParameter()
                    p.ParameterName = DB.ParameterName("p" & i)
                    p.Value = If(Values(i), DBNull.Value)
                    cmd.Parameters.Add(p)
                    Names(i) = p.ParameterName
                Next
                cmd.CommandText = String.Format(SqlFormat, Names)
                If Scalar Then Return cmd.ExecuteScalar() Else Return cmd.ExecuteNonQuery()
            End Using
        Finally
            If Not WasOpen Then DB.CloseConnection()
        End Try
    End Function

    Friend Function ExecuteSQL(ByVal SqlFormat As String, ByVal TblName As String, ByVal ParamArray Values() As Object) As Integer
        Return CInt(ExecuteSQL(SqlFormat, {CObj(TblName)}.Concat(Values).ToArray))
    End Function

#End Region

#Region "Pick lists"

    ''' <summary>The key of a pick list entry ("key - description"), from its text or from a control showing it.</summary>
    Public Function GetPickList(ByRef cbo_text As Object) As String
        Dim sPickText As String
        If TypeOf cbo_text Is String Then
            sPickText = CStr(cbo_text)
        Else
            sPickText = cbo_text.Text
        End If
        If sPickText.Contains(" - ") Then
            Return sPickText.Substring(0, sPickText.IndexOf(" - "))
        End If
        Return sPickText
    End Function

    ''' <summary>
    ''' Fills a combo or list box (or a List(Of String)) with "key - description" entries: the keys
    ''' of the support table, or, when DataTablename is given, the keys found in that table, with
    ''' their descriptions from the support table (WhereClause filters the data table).
    ''' </summary>
    Public Sub FillPickList(ByRef List_ComboBox As Object, Optional ByVal DataTablename As String = "", Optional ByVal SupportTableName As String = "", Optional ByVal KeyFieldName As String = "", Optional ByVal DescriptionFieldName As String = "", Optional ByVal AdditionalItem As String = "", Optional ByVal DefaultKey As String = "", Optional ByVal WhereClause As String = "")
        Dim SelectedItem As String = ""
        Dim PickItems As New List(Of String)
        Dim ht As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
        Dim dr As DbDataReader
        Dim selText As String

        If AdditionalItem <> "" Then PickItems.Add(AdditionalItem)

        'Create a list of existing items from which items may be selected
        If DescriptionFieldName <> "" Then
            dr = DB.ExecuteReader("SELECT DISTINCT {0},{1} FROM {2} ORDER BY {0}", KeyFieldName, DescriptionFieldName, FullTableName(SupportTableName))
        Else
            dr = DB.ExecuteReader("SELECT DISTINCT {0} FROM {1} ORDER BY {0}", KeyFieldName, FullTableName(SupportTableName))
        End If
        If dr Is Nothing Then Exit Sub
        Do While dr.Read()
            If Not dr.IsDBNull(0) AndAlso Not ht.ContainsKey(dr.GetValue(0).ToString) Then
                ht.Add(dr.GetValue(0).ToString, If(DescriptionFieldName = "", "", TestNull(dr.GetValue(1), "").ToString))
            End If
        Loop
        dr.Close()

        If DataTablename <> "" AndAlso Not DataTablename.Equals(SupportTableName, StringComparison.OrdinalIgnoreCase) Then
            Try
                dr = DB.ExecuteReader("SELECT DISTINCT {0} FROM {1} {2} ORDER BY {0}", KeyFieldName, FullTableName(DataTablename), WhereClause)
            Catch ex As Exception
                dr = Nothing
            End Try
            Do While dr IsNot Nothing AndAlso dr.Read()
                If Not dr.IsDBNull(0) Then
                    Dim KeyFieldValue As String = dr.GetValue(0).ToString
                    Dim strDescription As String = ""
                    If Not ht.TryGetValue(KeyFieldValue, strDescription) Then strDescription = "(Not Found)"
                    selText = String.Format("{0} - {1}", KeyFieldValue, strDescription)
                    PickItems.Add(selText)
                    If KeyFieldValue.Equals(DefaultKey, StringComparison.OrdinalIgnoreCase) Then SelectedItem = selText
                End If
            Loop
            If dr IsNot Nothing Then dr.Close()
        Else
            For Each kvp As KeyValuePair(Of String, String) In ht
                selText = If(kvp.Value <> "", String.Format("{0} - {1}", kvp.Key, kvp.Value), kvp.Key)
                PickItems.Add(selText)
                If kvp.Key.Equals(DefaultKey, StringComparison.OrdinalIgnoreCase) Then SelectedItem = selText
            Next
        End If
        DB.CloseConnection()

        If TypeOf List_ComboBox Is List(Of String) Then
            List_ComboBox = PickItems
        Else
            With List_ComboBox
                .Items.Clear()
                For Each i As String In PickItems
                    .Items.Add(i)
                Next
                If SelectedItem <> "" Then
                    .Text = SelectedItem
                Else
                    .SelectedIndex = IIf(.Items.Count = 0, -1, 0)
                End If
            End With
        End If
    End Sub

    ''' <summary>Selects the entry of a filled pick list whose key is KeyValue (or shows KeyValue as it is).</summary>
    Public Sub SetPickList(ByRef cbo As Object, ByVal KeyValue As String)
        For Each Item As Object In cbo.Items
            If GetPickList(Item.ToString).Equals(KeyValue, StringComparison.OrdinalIgnoreCase) Then
                cbo.Text = Item.ToString
                Exit Sub
            End If
        Next
        cbo.Text = KeyValue
    End Sub

#End Region

#Region "Users and tracking"

    ''' <summary>The current user's role: the one set for the login name, else the project's default.</summary>
    Public ReadOnly Property UserRole As enumRoles
        Get
            Dim Role As enumRoles
            If UserRoles.TryGetValue(GetUserName(), Role) Then Return Role
            Return UserRoleDefault
        End Get
    End Property

    ''' <summary>True when the current user's role is Role or a higher one.</summary>
    Public Function IsMinUserRole(ByVal Role As enumRoles) As Boolean
        Return UserRole >= Role
    End Function

    ''' <summary>
    ''' Records the current user's session (time, program version, project and status) in the
    ''' UserInfo section of the shared project's settings table, when the workspace has one.
    ''' </summary>
    Public Sub SaveUserInfo(ByVal Status As clsUserInfo.enumStatus)
        Dim SharedProject As clsProject = GetSharedProject()
        If SharedProject Is Nothing OrElse SharedProject.DB Is Nothing Then Exit Sub
        Dim Info As New clsUserInfo With {.ProjectName = Name, .Status = Status}
        Dim Setting As String = String.Join(vbTab, Info.TimeStamp.ToString(Globalization.CultureInfo.InvariantCulture), Info.Version.ToString, Info.ProjectName, Info.Status.ToString)
        With SharedProject
            Dim tn As String = .FullTableName(enumTableTypes.Settings)
            Dim Section As String = SectionName(enumSection.UserInfo)
            .ExecuteSQL("DELETE FROM {0} WHERE SectionName={1} AND KeyName={2}", tn, Section, Info.UserName)
            .ExecuteSQL("INSERT INTO {0} (SectionName, KeyName, Setting) VALUES ({1},{2},{3})", tn, Section, Info.UserName, Setting)
        End With
    End Sub

    ''' <summary>
    ''' Keeps the tracking record of a table: adds it when missing (with who created it and when),
    ''' and sets the record counts that are given (Integer.MinValue leaves a count unchanged) and,
    ''' when Edited, who edited the table and when.
    ''' </summary>
    Public Sub UpdateTrackingRecord(ByVal TblName As String, Optional ByVal NumRecords As Integer = Integer.MinValue, Optional ByVal Edited As Boolean = False, Optional ByVal NumValidated As Integer = Integer.MinValue)
        Dim tn As String = FullTableName(enumTableTypes.Tracking)
        Dim User As String = clsApplicationSettings.UserName
        If CInt(ExecuteSQL("SELECT COUNT(*) FROM {0} WHERE Temp_DB_Name={1}", {tn, TblName}, True)) = 0 Then
            ExecuteSQL("INSERT INTO {0} (Temp_DB_Name, Create_Init, Create_Date) VALUES ({1},{2},{3})", tn, TblName, User, Now)
        End If
        If NumRecords <> Integer.MinValue Then ExecuteSQL("UPDATE {0} SET Num_Records={1} WHERE Temp_DB_Name={2}", tn, NumRecords, TblName)
        If NumValidated <> Integer.MinValue Then ExecuteSQL("UPDATE {0} SET Num_Validated={1} WHERE Temp_DB_Name={2}", tn, NumValidated, TblName)
        If Edited Then ExecuteSQL("UPDATE {0} SET Edit_Init={1}, Edit_Date={2} WHERE Temp_DB_Name={3}", tn, User, Now, TblName)
    End Sub

#End Region

End Class
