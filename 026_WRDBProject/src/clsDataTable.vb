Imports System.Data.Common
Imports WRDB.DBProviders

''' <summary>
''' Reads and writes the records (clsDataRecord) of one data table of a project. Inserts run in a
''' transaction that the first insert starts (or BeginTransaction) and Close ends.
''' </summary>
Public Class clsDataTable

    Public Enum enumEndTransaction
        Commit
        Rollback
        Abort
    End Enum

    ''' <summary>The data fields, in the order of clsDataRecord.Values.</summary>
    Private Shared ReadOnly Fields As String() = {"Station_ID", "Date_Time", "PCode", "Result", "CCode", "RCode", "LEW_Pct", "Depth_M",
        "Agency", "Validated", "Track_ID", "LCode", "SCode", "QCode", "Create_Update", "Owner"}
    ''' <summary>The types of the fields (as in WRDBTables.txt).</summary>
    Private Shared ReadOnly FieldTypes As Type() = {GetType(String), GetType(Date), GetType(String), GetType(Double), GetType(String), GetType(String), GetType(Double), GetType(Double),
        GetType(String), GetType(Boolean), GetType(String), GetType(String), GetType(String), GetType(String), GetType(Date), GetType(String)}

    Private Project As clsProject
    Private Trans As DbTransaction = Nothing
    Private cmdInsert As DbCommand = Nothing
    Private NextRecID As Integer = -1

    Public ReadOnly Property TableName As String

    Public Sub New(ByVal Project As clsProject, ByVal TableName As String)
        Me.Project = Project
        Me.TableName = TableName
    End Sub

    Public Sub BeginTransaction()
        If Trans Is Nothing Then Trans = Project.DB.BeginTransaction()
    End Sub

    ''' <summary>Adds a record to the table (within the transaction); False if the database refuses it.</summary>
    Public Function InsertRecord(ByVal Record As clsDataRecord) As Boolean
        Try
            With Project.DB
                If cmdInsert Is Nothing Then
                    Dim FieldList As New List(Of String)(Fields)
                    Dim HasRecID As Boolean = .GetColumnList(TableName).Contains("RECID", StringComparer.OrdinalIgnoreCase)
                    BeginTransaction()
                    If HasRecID Then
                        NextRecID = CInt(TestNull(.ExecuteScalar(Trans, "SELECT MAX(RecID) FROM {0}", Project.FullTableName(TableName)), 0)) + 1
                        FieldList.Insert(0, "RecID")
                    End If
                    cmdInsert = .Connection.CreateCommand()
                    cmdInsert.Transaction = Trans
                    For Each f As String In FieldList
                        Dim p As DbParameter = cmdInsert.CreateParameter()
                        p.ParameterName = .ParameterName(f)
                        cmdInsert.Parameters.Add(p)
                    Next
                    cmdInsert.CommandText = String.Format("INSERT INTO {0} ({1}) VALUES ({2})", Project.FullTableName(TableName),
                        String.Join(",", FieldList), String.Join(",", cmdInsert.Parameters.Cast(Of DbParameter).Select(Function(p) p.ParameterName)))
                End If
            End With
            ' Text (as read from a data file) is given in the field's type, which PostgreSQL requires; empty text is NULL.
            Dim Values As New List(Of Object)(Record.Values().Select(Function(v, i) If(TypeOf v Is String AndAlso FieldTypes(i) IsNot GetType(String),
                If(CStr(v) = "", Nothing, CTypeDynamic(v, FieldTypes(i))), v)))
            ' A record without an owner is the current user's.
            If Values(15) Is Nothing Then Values(15) = clsApplicationSettings.UserName
            If NextRecID >= 0 Then Values.Insert(0, NextRecID) : NextRecID += 1
            For i As Integer = 0 To Values.Count - 1
                cmdInsert.Parameters(i).Value = If(Values(i), DBNull.Value)
            Next
            Return cmdInsert.ExecuteNonQuery() = 1
        Catch ex As Exception
            Project.DB.LastException = ex
            Return False
        End Try
    End Function

    Public Function InsertRecordFast(ByVal Record As clsDataRecord) As Boolean
        Return InsertRecord(Record)
    End Function

    ''' <summary>The records meeting WhereClause (SQL, without WHERE), in OrderBy order when given.</summary>
    Public Function SelectRecords(ByVal WhereClause As String, ByVal OrderBy As String) As List(Of clsDataRecord)
        Dim Records As New List(Of clsDataRecord)
        Dim Sql As String = String.Format("SELECT {0} FROM {1}{2}{3}", String.Join(",", Fields), Project.FullTableName(TableName),
                                          If(WhereClause = "", "", " WHERE " & WhereClause), If(OrderBy = "", "", " ORDER BY " & OrderBy))
        Dim dr As DbDataReader = Project.DB.ExecuteReader(Trans, Sql)
        While dr IsNot Nothing AndAlso dr.Read()
            Dim v(Fields.Length - 1) As Object
            For i As Integer = 0 To Fields.Length - 1
                v(i) = If(dr.IsDBNull(i), Nothing, dr.GetValue(i))
            Next
            Records.Add(New clsDataRecord(CStr(v(0)), CDate(TestNull(v(1), Date.MinValue)), CStr(v(2)), v(3), v(4), v(5), v(6), v(7), v(8), v(9), v(10), v(11), v(12), v(13), v(14), v(15)))
        End While
        If dr IsNot Nothing Then dr.Close()
        If Trans Is Nothing Then Project.DB.CloseConnection()
        Return Records
    End Function

    ''' <summary>Distinct values of a field over the records meeting WhereClause (SQL, without WHERE), in order.</summary>
    Public Function SelectDistinctRecords(ByVal FieldName As String, ByVal WhereClause As String) As List(Of String)
        Dim Values As New List(Of String)
        Dim dr As DbDataReader = Project.DB.ExecuteReader(Trans, String.Format("SELECT DISTINCT {0} FROM {1}{2} ORDER BY {0}", FieldName, Project.FullTableName(TableName),
                                                                               If(WhereClause = "", "", " WHERE " & WhereClause)))
        While dr IsNot Nothing AndAlso dr.Read()
            If Not dr.IsDBNull(0) Then Values.Add(dr.GetValue(0).ToString)
        End While
        If dr IsNot Nothing Then dr.Close()
        If Trans Is Nothing Then Project.DB.CloseConnection()
        Return Values
    End Function

    ''' <summary>The number of records meeting WhereClause (SQL, without WHERE).</summary>
    Public Function GetCount(ByVal WhereClause As String) As Integer
        Return CInt(TestNull(Project.DB.ExecuteScalar(Trans, String.Format("SELECT COUNT(*) FROM {0}{1}", Project.FullTableName(TableName), If(WhereClause = "", "", " WHERE " & WhereClause))), 0))
    End Function

    ''' <summary>Deletes the records meeting WhereClause (SQL, without WHERE), within the transaction.</summary>
    Public Function DeleteRecords(ByVal WhereClause As String) As Integer
        BeginTransaction()
        Return Project.DB.ExecuteNonQuery(Trans, String.Format("DELETE FROM {0}{1}", Project.FullTableName(TableName), If(WhereClause = "", "", " WHERE " & WhereClause)))
    End Function

    ''' <summary>Ends the transaction (Abort rolls back one still open) and, if asked, closes the connection.</summary>
    Public Sub Close(ByVal EndTransaction As enumEndTransaction, Optional ByVal CloseConnection As Boolean = False)
        If cmdInsert IsNot Nothing Then cmdInsert.Dispose() : cmdInsert = Nothing
        NextRecID = -1
        If Trans IsNot Nothing Then
            Project.DB.EndTransaction(Trans, If(EndTransaction = enumEndTransaction.Commit, clsDB.enumEndTransaction.Commit, clsDB.enumEndTransaction.Rollback))
            Trans = Nothing
        End If
        If CloseConnection Then Project.DB.CloseConnection()
    End Sub

End Class
