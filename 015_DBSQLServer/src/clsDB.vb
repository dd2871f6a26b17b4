Option Explicit On
Option Strict On

Imports System.Data.Common
Imports System.Data.SqlClient


Public Class clsDB
    Inherits DBBase.clsDB

    Public Overrides Function Clone() As DBBase.clsDB
        ' The copy is a SQL Server instance, so it keeps this provider's overrides.
        Dim c As DBBase.clsDB = New clsDB
        Me.CloneSelf(c)
        Return c
    End Function

    Public Overrides Function CommandBuilder(ByVal da As System.Data.Common.DbDataAdapter) As System.Data.Common.DbCommandBuilder
        ' DirectCast throws if da is not a SqlDataAdapter.
        Return New SqlCommandBuilder(DirectCast(da, SqlDataAdapter))
    End Function
    Public Overrides Function DataAdapter(ByVal SqlString As String) As System.Data.Common.DbDataAdapter
        ' This returns Nothing until CreateConnection has set Connection.
        If Me.Connection Is Nothing Then Return Nothing
        Return New SqlDataAdapter(SqlString, DirectCast(Me.Connection, SqlConnection))
    End Function
    Public Overrides Function Parameter(ByRef Command As System.Data.Common.DbCommand, ByVal ParameterName As String, ByVal DataType As System.Type, Optional ByVal Size As Short = 0) As System.Data.Common.DbParameter
        If Me.Connection Is Nothing Then Return Nothing

        Dim dt As SqlDbType

        If DataType Is GetType(String) Then
            dt = SqlDbType.VarChar
        ElseIf DataType Is GetType(Date) Then
            dt = SqlDbType.DateTime
        ElseIf DataType Is GetType(Double) Then
            dt = SqlDbType.Float
        ElseIf DataType Is GetType(Integer) Then
            dt = SqlDbType.Int
        ElseIf DataType Is GetType(Boolean) Then
            dt = SqlDbType.Bit
        ElseIf DataType Is GetType(Short) Then
            dt = SqlDbType.SmallInt
        Else
            ' Only the six types above are mapped; any other type throws.
            Throw New System.ApplicationException("Invalid type passed to Parameter")
        End If

        ' DirectCast throws if Command was not created by SqlClient.
        Dim p As SqlParameter = DirectCast(Command.CreateParameter(), SqlParameter)
        With p
            .ParameterName = ParameterName
            .SqlDbType = dt
            ' A Size of zero or less leaves Size unset.
            If Size > 0 Then .Size = CInt(Size)
            .Value = ""
        End With
        Return p
    End Function

    Public Overrides Sub CreateConnection()
        Try
            Dim csb As New SqlConnectionStringBuilder
            With csb
                .DataSource = Me.DataSource
                .InitialCatalog = Me.DatabaseName
                ' An empty UserName selects Windows sign-in; otherwise the user ID and
                ' password are sent.
                .IntegratedSecurity = (Me.UserName = "")
                If Not (.IntegratedSecurity) Then
                    .UserID = Me.UserName
                    .Password = Me.Password
                End If
                ' The value is in seconds, so an unreachable server fails after five seconds.
                .ConnectTimeout = 5
                Me.Connection = New SqlConnection(.ConnectionString)
            End With
        Catch ex As Exception
            Throw
        End Try
    End Sub
    Public Overrides Function CreateDatabase(ByRef DatabaseName As String) As Boolean
        ' You cannot create or drop a database within a transaction in
        ' MS SQL Server (c) back on the SqlServer machine user Enterprise
        ' Manager or use the osql utility for remote command line SQL
        ' interface execution
        ' For adding to the Server Explorer: do not use 'Integrated Security=SSPI'
        ' or 'Trusted_Connection=yes' as these will give errors when executing the
        ' CREATE DATABASE as no account has been setsest up with permissions to do this

        ' Although the command supports the WITH parameter, not everything is supported
        ' such as the location of the data files
        ' CREATE DATABASE database_name
        ' [ON [PRIMARY] (NAME = 'logical_name', FILENAME = 'os_file_name' , ...
        ' [,...n])] [LOG ON (NAME = 'logical_name', FILENAME = 'os_file_name' , ...
        ' [,...n])] FOR {ATTACH [WITH <serversetting>[,...n]] | ATTACH_REBUILD_LOG }
        ' <serversetting> ::= {((SERVICE_BROKER_GUID = 'service_broker_guid') | NEW_BROKER )}

        Dim csb As New SqlConnectionStringBuilder
        With csb
            .DataSource = Me.DataSource
            ' The new database does not exist yet, so the connection goes to master.
            .InitialCatalog = "master" ' Always use master in this case
            ' This always uses SQL sign-in, even when CreateConnection would pick Windows
            ' sign-in.
            .UserID = Me.UserName
            .Password = Me.Password
        End With
        Dim c As New SqlConnection(csb.ConnectionString)
        ' Closing brackets are doubled so the name stays inside one bracketed identifier, e.g.
        ' a]b becomes [a]]b].
        Dim cmd As New SqlCommand("CREATE DATABASE [" & Replace(DatabaseName, "]", "]]") & "]", c)
        Try
            c.Open()
            cmd.ExecuteNonQuery()
            ' Failures throw, so this function never returns False.
            Return True
        Catch ex As Exception
            Throw New System.ApplicationException("Unable to create SQL Server database: " & DatabaseName, ex)
        Finally
            cmd.Dispose()
            c.Close()
            c.Dispose()
        End Try
    End Function

End Class
