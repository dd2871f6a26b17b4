Imports System.Data.Common
Imports System.Reflection

''' <summary>
''' SQL Server Compact (.sdf file) data provider. Its library comes with the SQL Server Compact
''' runtime, so, like SQLite's, it is loaded late-bound from DLLPath.
''' </summary>
Public Class clsDBSQLServerCE
    Inherits clsDB

    ''' <summary>
    ''' This name is both the namespace prefixed to every type name in CreateInstance and the DLL
    ''' file name the constructor looks for, so the two must stay the same.
    ''' </summary>
    Private Const SqlCeName As String = "System.Data.SqlServerCe"
    ''' <summary>
    ''' Only the constructor sets this. It always ends up loaded, because the constructor throws
    ''' instead when the DLL is missing.
    ''' </summary>
    Private SqlCeAssembly As Assembly = Nothing

    ''' <summary>
    ''' Prefixes the SQL Server Compact namespace; with arguments, the constructor is chosen to fit them.
    ''' </summary>
    Private Function CreateInstance(MemberName As String, ParamArray args() As Object) As Object
        ' With no arguments the parameterless constructor is used. The True argument makes the
        ' type-name lookup ignore case.
        If args.Length = 0 Then
            CreateInstance = SqlCeAssembly.CreateInstance(String.Format("{0}.{1}", SqlCeName, MemberName), True)
        Else
            ' With arguments, reflection picks the public constructor whose parameters fit the
            ' runtime types of args. For example, "SqlCeDataAdapter" with a String and a
            ' connection finds the (String, connection) constructor. An unknown type name returns
            ' Nothing instead of throwing.
            CreateInstance = SqlCeAssembly.CreateInstance(String.Format("{0}.{1}", SqlCeName, MemberName), True, BindingFlags.CreateInstance, Nothing, args, Nothing, Nothing)
        End If
    End Function

    Public Sub New()
        Dim libFile As String = IO.Path.Combine(DLLPath, SqlCeName & ".dll")
        If Not My.Computer.FileSystem.FileExists(libFile) Then
            ' The file is checked before it is loaded, so a missing runtime shows up as a
            ' DbSqlException with the path in the message.
            Throw New DbSqlException(String.Format("The library for SQL Server Compact could not be found ({0}); please place the required library in the path.", libFile.Replace("\", "\\")))
        Else
            ' LoadFile loads from this exact path without any probing.
            SqlCeAssembly = Assembly.LoadFile(libFile)
        End If
    End Sub

    Public Overrides Function Clone() As clsDB
        ' The new instance runs the constructor again, so the clone repeats the file check and the
        ' load before CloneSelf receives it.
        Clone = New clsDBSQLServerCE
        CloneSelf(Clone)
    End Function

    Public Overrides Function CommandBuilder(da As DbDataAdapter) As DbCommandBuilder
        Return CType(CreateInstance("SqlCeCommandBuilder", da), DbCommandBuilder)
    End Function

    Public Overrides Function DataAdapter(SqlString As String) As DbDataAdapter
        ' Returns Nothing instead of throwing when CreateConnection has not run yet, so callers
        ' must check the result.
        If Connection Is Nothing Then Return Nothing
        Return CType(CreateInstance("SqlCeDataAdapter", SqlString, Connection), DbDataAdapter)
    End Function

    ''' <summary>
    ''' Maps a .NET type to a DbType; any type not listed throws. The value starts as DBNull.
    ''' </summary>
    Public Overrides Function Parameter(ByRef Command As DbCommand, ParameterName As String, DataType As Type, Optional Size As Integer = 0) As DbParameter
        If Connection Is Nothing Then Return Nothing
        Dim ParamType As DbType
        If DataType Is GetType(String) Then
            ParamType = DbType.String
        ElseIf DataType Is GetType(Date) Then
            ParamType = DbType.DateTime
        ElseIf DataType Is GetType(Double) Then
            ParamType = DbType.Double
        ElseIf DataType Is GetType(Integer) Then
            ParamType = DbType.Int32
        ElseIf DataType Is GetType(Boolean) Then
            ParamType = DbType.Boolean
        ElseIf DataType Is GetType(Short) Then
            ParamType = DbType.Int16
        ElseIf DataType Is GetType(Byte()) Then
            ParamType = DbType.Binary
            ' Binary parameters always get the largest size, whatever Size the caller passed.
            Size = Integer.MaxValue
        Else
            Throw New ApplicationException("Invalid type passed to Parameter")
        End If
        Dim P As DbParameter = Command.CreateParameter()
        With P
            .ParameterName = ParameterName
            .DbType = ParamType
            ' A Size of 0, the default, leaves the provider's own size.
            If Size > 0 Then .Size = Size
            ' The value stays NULL until the caller sets it.
            .Value = DBNull.Value
        End With
        Return P
    End Function

    Public Overrides Sub CreateConnection()
        ' The builder quotes values that contain separators, so a path or password with a
        ' semicolon stays intact.
        Dim csb As New DbConnectionStringBuilder
        csb.Add("Data Source", DataSource)
        If Not String.IsNullOrEmpty(Password) Then csb.Add("Password", Password)
        ' This replaces any connection set before.
        Connection = CType(CreateInstance("SqlCeConnection", csb.ConnectionString), DbConnection)
    End Sub

    ''' <summary>
    ''' Creates the .sdf file named by DataSource.
    ''' </summary>
    Public Overrides Function CreateDatabase(ByRef DatabaseName As String) As Boolean
        ' The connection is built first so that its string, with the Data Source and the optional
        ' Password, can be passed on to the engine.
        If Connection Is Nothing Then CreateConnection()
        Dim Engine As Object = CreateInstance("SqlCeEngine", Connection.ConnectionString)
        Try
            ' A failure propagates out of the function after Finally runs, so the function never
            ' returns False.
            Engine.CreateDatabase()
            Return True
        Finally
            Engine.Dispose()
        End Try
    End Function

End Class
