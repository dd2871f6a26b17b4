Imports System.Data.Common
Imports WRDB.DBProviders
Imports WRDB.Project.modSettings

''' <summary>
''' The rest of clsProject: the members the main program's forms call (the project's data set, the
''' report and view tables, table kinds, owner and tracking upkeep, copies between projects and
''' messages between users).
''' </summary>
Partial Public Class clsProject

    ''' <summary>The table that holds the rows of the last report.</summary>
    Public Shared RptData As String = TempPrefix & "RPT"
    ''' <summary>The view that holds query results when the query option is View.</summary>
    Public Shared TempView As String = TempPrefix & "VIEW"
    ''' <summary>The prefix of every temporary table name.</summary>
    Public Shared ReadOnly Property TempDBName As String
        Get
            Return TempPrefix
        End Get
    End Property

    ''' <summary>The tables the forms load from the project's database (support tables, cross-tabs, reports).</summary>
    Public Property DataSet As New DataSet
    ''' <summary>Set once the support tables' structures were checked in this session.</summary>
    Public Property SupportTableStructuresChecked As Boolean = False
    Public Property HasViewPermissions As Boolean = True

    Public Function IsDataTable(ByVal TblName As String) As Boolean
        Return GetTableType(TblName) = enumTableTypes.Master OrElse GetTableType(TblName) = enumTableTypes.Working
    End Function

    Public Function IsSupportTable(ByVal TblName As String) As Boolean
        Dim t As enumTableTypes = GetTableType(TblName)
        Return t >= enumTableTypes.Stations AndAlso t < enumTableTypes.Settings
    End Function

    Public Function IsSettingsTable(ByVal TblName As String) As Boolean
        Return GetTableType(TblName) = enumTableTypes.Settings
    End Function

    ''' <summary>True when the table holds embedded objects (time series) in an Object_Value field.</summary>
    Public Function IsBLOBTable(ByVal TblName As String) As Boolean
        Return DB.GetColumnList(DB.TableName(TblName)).Contains("Object_Value", StringComparer.OrdinalIgnoreCase)
    End Function

    ''' <summary>
    ''' The number of time series points embedded in a table (Object_Type 'TS'; one line of Object_Value
    ''' a point), counting only those of Owner and selected by SelectedBy where these are given.
    ''' </summary>
    Public Function GetRecordCountTS(ByVal TblName As String, Optional ByVal Owner As String = "", Optional ByVal SelectedBy As String = "") As Integer
        If Not IsBLOBTable(TblName) Then Return 0
        Dim Sql As String = "SELECT Object_Value FROM {0} WHERE Object_Type='TS'" & If(Owner = "", "", " AND Owner={1}") & If(SelectedBy = "", "", If(Owner = "", " AND Selected_By={1}", " AND Selected_By={2}"))
        Dim Values As Object() = {Owner, SelectedBy}.Where(Function(v) v <> "").ToArray
        Dim Count As Integer = 0
        For Each r As DataRow In SelectTable(Sql, FullTableName(TblName), Values).Rows
            If IsDBNull(r(0)) Then Continue For
            Dim Text As String = If(TypeOf r(0) Is Byte(), System.Text.Encoding.UTF8.GetString(CType(r(0), Byte())), r(0).ToString)
            Count += Text.Split({vbLf}, StringSplitOptions.RemoveEmptyEntries).Count(Function(l) l.Trim <> "")
        Next
        Return Count
    End Function

    ''' <summary>Column captions for display: the field names with spaces for underscores.</summary>
    Public Sub SetTableHeadings(ByVal Table As DataTable)
        If Table Is Nothing Then Exit Sub
        For Each col As DataColumn In Table.Columns
            col.Caption = col.ColumnName.Replace("_", " ")
        Next
    End Sub

    ''' <summary>Sets the column captions of the table of this type loaded in DataSet.</summary>
    Public Sub SetTableHeadings(ByVal TableType As enumTableTypes)
        If DataSet.Tables.Contains(TableName(TableType)) Then SetTableHeadings(DataSet.Tables(TableName(TableType)))
    End Sub

    ''' <summary>Gives the records of a table that have no owner to the current user.</summary>
    Public Sub UpdateOwnerField(ByVal TblName As String)
        ExecuteSQL("UPDATE {0} SET Owner={1} WHERE Owner IS NULL", FullTableName(TblName), clsApplicationSettings.UserName)
    End Sub

    ''' <summary>
    ''' Deletes the records that the current user selected (Selected_By) from a query table that several
    ''' users share, creating it (from the query table's template) where it does not exist yet.
    ''' </summary>
    Public Sub DeleteRecordsSelectedByUser(ByVal TblName As String)
        If Not DB.TableExists(TblName) Then
            CreateTable(enumTableTypes.Temporary, TblName)
        Else
            ExecuteSQL("DELETE FROM {0} WHERE Selected_By={1}", FullTableName(TblName), clsApplicationSettings.UserName)
        End If
    End Sub

    ''' <summary>The record count kept in the table's tracking record (-1 when it has none).</summary>
    Public Function GetTrackingRecordCount(ByVal TblName As String) As Integer
        If Not TableExists(enumTableTypes.Tracking) Then Return -1
        Return CInt(TestNull(ExecuteSQL("SELECT Num_Records FROM {0} WHERE Temp_DB_Name={1}", {FullTableName(enumTableTypes.Tracking), TblName}, True), -1))
    End Function

    ''' <summary>Sets the record count of the tracking record of every data table.</summary>
    Public Sub SynchTrackingRecords()
        For Each tn As String In GetTableList(enumTableTypes.Master, enumTableTypes.Working)
            UpdateTrackingRecord(tn, GetRecordCount(tn))
        Next
    End Sub

    ''' <summary>Creates each support table that the project lacks, and its Temporary table; False if one can't be created.</summary>
    Public Function CreateAllSupportTables() As Boolean
        For t As enumTableTypes = enumTableTypes.Stations To enumTableTypes.Settings
            If Not TableExists(t) AndAlso Not CreateTable(t) Then Return False
        Next
        Return TableExists(enumTableTypes.Temporary, TempTable) OrElse CreateTable(enumTableTypes.Temporary, TempTable)
    End Function

    ''' <summary>
    ''' Copies the records of SourceTable in SourceProject into DestTable of this project (created where
    ''' missing), appended or replacing its records; only Owner's records where Owner is given.
    ''' </summary>
    Public Function CopyWorkingTable(ByVal DestTable As String, ByVal SourceTable As String, ByVal SourceProject As clsProject, ByVal Append As Boolean,
                                     ByVal AppendOnly As Boolean, ByVal UseCurrentCulture As Boolean, Optional ByVal Owner As String = "") As Boolean
        Dim dt As DataTable = If(Owner = "", SourceProject.SelectTable("SELECT * FROM {0}", SourceProject.FullTableName(SourceTable)),
                                 SourceProject.SelectTable("SELECT * FROM {0} WHERE Owner={1}", SourceProject.FullTableName(SourceTable), Owner))
        If Not DB.TableExists(DestTable) Then CreateTable(GetTableType(SourceProject.DB.TableName(SourceTable)), DestTable)
        Return ImportTable(DestTable, dt, Append, AppendOnly)
    End Function

    ''' <summary>Copies a whole table of SourceProject into this project (see CopyWorkingTable).</summary>
    Public Function CopyTable(ByVal DestTable As String, ByVal SourceTable As String, ByVal SourceProject As clsProject, ByVal Append As Boolean,
                              ByVal AppendOnly As Boolean, ByVal UseCurrentCulture As Boolean) As Boolean
        Return CopyWorkingTable(DestTable, SourceTable, SourceProject, Append, AppendOnly, UseCurrentCulture)
    End Function

    ''' <summary>
    ''' Fills a combo box with AdditionalItem and the valid values of a field (Validation table) that
    ''' occur in DataTableName, and shows DefaultKey.
    ''' </summary>
    Public Sub FillPickListValidation(ByRef cbo As Object, ByVal FieldName As String, Optional ByVal AdditionalItem As String = "", Optional ByVal DefaultKey As String = "", Optional ByVal DataTableName As String = "")
        With cbo
            .BeginUpdate()
            .Items.Clear()
            If AdditionalItem <> "" Then .Items.Add(AdditionalItem)
            Dim Sql As String = "SELECT Valid_Value FROM {0} WHERE Field_Name={1}"
            If DataTableName <> "" Then Sql &= String.Format(" AND Valid_Value IN (SELECT DISTINCT {0} FROM {1})", FieldName, FullTableName(DataTableName))
            For Each r As DataRow In SelectTable(Sql & " ORDER BY Valid_Value", FullTableName(enumTableTypes.Validation), FieldName).Rows
                .Items.Add(r(0).ToString)
            Next
            .EndUpdate()
            If DefaultKey <> "" Then .Text = DefaultKey
        End With
    End Sub

    ''' <summary>The rows that SQL gives whose {0} is a table name and whose {1}, {2}... are values, passed as parameters.</summary>
    Private Function SelectTable(ByVal SqlFormat As String, ByVal TblName As String, ByVal ParamArray Values() As Object) As DataTable
        Dim dt As New DataTable
        If Not DB.OpenConnection() Then Throw DB.LastException
        Try
            Using cmd As DbCommand = DB.Connection.CreateCommand()
                Dim Names As New List(Of Object) From {TblName}
                For i As Integer = 0 To Values.Length - 1
                    Dim p As DbParameter = cmd.CreateParameter()
                    p.ParameterName = DB.ParameterName("p" & (i + 1))
                    p.Value = If(Values(i), DBNull.Value)
                    cmd.Parameters.Add(p)
                    Names.Add(p.ParameterName)
                Next
                cmd.CommandText = String.Format(SqlFormat, Names.ToArray)
                Using dr As DbDataReader = cmd.ExecuteReader()
                    dt.Load(dr)
                End Using
            End Using
        Finally
            DB.CloseConnection()
        End Try
        Return dt
    End Function

    ''' <summary>The shared project (it keeps user status and messages), else this project.</summary>
    Private Function MessageProject() As clsProject
        Dim SharedProject As clsProject = GetSharedProject()
        Return If(SharedProject Is Nothing OrElse SharedProject.DB Is Nothing, Me, SharedProject)
    End Function

    ''' <summary>
    ''' Leaves a message for a user (everyone when Recipient is blank) in the UserMsg section of the
    ''' shared project's settings table; its key is the recipient and the time it was sent.
    ''' </summary>
    Public Sub SendMessage(ByVal Recipient As String, ByVal Priority As clsUserMsg.enumPriority, ByVal Message As String)
        Dim Msg As New clsUserMsg With {.Recipient = Recipient, .Priority = Priority, .Message = Message}
        Dim Setting As String = String.Join(vbTab, Msg.Sender, Msg.Priority.ToString, Msg.Message)
        With MessageProject()
            .ExecuteSQL("INSERT INTO {0} (SectionName, KeyName, Setting) VALUES ({1},{2},{3})", .FullTableName(enumTableTypes.Settings),
                        SectionName(enumSection.UserMsg), Msg.Recipient & vbTab & Msg.TimeStamp.ToString("o"), Setting)
        End With
    End Sub

    ''' <summary>The messages left for the current user or for everyone (see SendMessage).</summary>
    Public Function GetMessages() As List(Of clsUserMsg)
        Dim Messages As New List(Of clsUserMsg)
        With MessageProject()
            For Each r As DataRow In .SelectTable("SELECT KeyName, Setting FROM {0} WHERE SectionName={1} AND (KeyName LIKE {2} OR KeyName LIKE {3}) ORDER BY KeyName",
                                                  .FullTableName(enumTableTypes.Settings), SectionName(enumSection.UserMsg), GetUserName() & vbTab & "%", vbTab & "%").Rows
                Dim Key As String() = r(0).ToString.Split(vbTab(0))
                Dim Items As String() = r(1).ToString.Split({vbTab(0)}, 3)
                If Items.Length < 3 Then Continue For
                Messages.Add(New clsUserMsg With {.Recipient = Key(0), .TimeStamp = Date.Parse(Key(1), Nothing, Globalization.DateTimeStyles.RoundtripKind),
                             .Sender = Items(0), .Priority = [Enum].Parse(GetType(clsUserMsg.enumPriority), Items(1)), .Message = Items(2)})
            Next
        End With
        Return Messages
    End Function

    ''' <summary>Deletes the messages GetMessages shows the current user (its own and those sent to all users).</summary>
    Public Sub ClearMessages()
        With MessageProject()
            .ExecuteSQL("DELETE FROM {0} WHERE SectionName={1} AND (KeyName LIKE {2} OR KeyName LIKE {3})", .FullTableName(enumTableTypes.Settings), SectionName(enumSection.UserMsg), GetUserName() & vbTab & "%", vbTab & "%")
        End With
    End Sub

    ''' <summary>The sessions recorded by SaveUserInfo, one per user.</summary>
    Public Function GetUserInfo() As List(Of clsUserInfo)
        Dim Users As New List(Of clsUserInfo)
        With MessageProject()
            For Each r As DataRow In .SelectTable("SELECT KeyName, Setting FROM {0} WHERE SectionName={1} ORDER BY KeyName", .FullTableName(enumTableTypes.Settings), SectionName(enumSection.UserInfo)).Rows
                Dim Items As String() = r(1).ToString.Split(vbTab(0))
                If Items.Length < 4 Then Continue For
                Users.Add(New clsUserInfo With {.UserName = r(0).ToString, .TimeStamp = Date.Parse(Items(0), Globalization.CultureInfo.InvariantCulture),
                          .Version = New Version(Items(1)), .ProjectName = Items(2), .Status = [Enum].Parse(GetType(clsUserInfo.enumStatus), Items(3))})
            Next
        End With
        Return Users
    End Function

End Class
