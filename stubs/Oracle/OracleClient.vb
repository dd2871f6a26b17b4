' Stand-in for the Oracle client library (Oracle.DataAccess.Client, ODP.NET), which is not served
' here and needs Oracle's native client. Only the types and members the WRDB Oracle provider
' (clsDBOracle) names are here. There is no Oracle server or client on this machine: opening a
' connection raises an error saying so, as the real client does when it is not installed.
Imports System.Data.Common

Namespace Oracle.DataAccess.Client

    Public Enum OracleDbType
        [Byte]
        [Date]
        [Double]
        Int16
        Int32
        Varchar2
    End Enum

    Public Class OracleConnectionStringBuilder
        Inherits DbConnectionStringBuilder

        Public Property DataSource As String
            Get
                Return Item("Data Source")
            End Get
            Set(value As String)
                Item("Data Source") = value
            End Set
        End Property

        Public Property UserID As String
            Get
                Return Item("User Id")
            End Get
            Set(value As String)
                Item("User Id") = value
            End Set
        End Property

        Public Property Password As String
            Get
                Return Item("Password")
            End Get
            Set(value As String)
                Item("Password") = value
            End Set
        End Property
    End Class

    Public Class OracleConnection
        Inherits DbConnection

        Private _ConnectionString As String

        Public Sub New(ConnectionString As String)
            _ConnectionString = ConnectionString
        End Sub

        Public Overrides Property ConnectionString As String
            Get
                Return _ConnectionString
            End Get
            Set(value As String)
                _ConnectionString = value
            End Set
        End Property

        Public Overrides ReadOnly Property Database As String
            Get
                Return ""
            End Get
        End Property

        Public Overrides ReadOnly Property DataSource As String
            Get
                Dim csb As New OracleConnectionStringBuilder With {.ConnectionString = _ConnectionString}
                Return If(csb.ContainsKey("Data Source"), csb.DataSource, "")
            End Get
        End Property

        Public Overrides ReadOnly Property ServerVersion As String
            Get
                Return ""
            End Get
        End Property

        Public Overrides ReadOnly Property State As ConnectionState
            Get
                Return ConnectionState.Closed
            End Get
        End Property

        Public Overrides Sub Open()
            Throw New InvalidOperationException("The Oracle client libraries (ODP.NET) are not installed on this machine.")
        End Sub

        Public Overrides Sub Close()
        End Sub

        Public Overrides Sub ChangeDatabase(databaseName As String)
            Throw New InvalidOperationException("The connection is not open.")
        End Sub

        Protected Overrides Function BeginDbTransaction(isolationLevel As IsolationLevel) As DbTransaction
            Throw New InvalidOperationException("The connection is not open.")
        End Function

        Protected Overrides Function CreateDbCommand() As DbCommand
            Throw New InvalidOperationException("The Oracle client libraries (ODP.NET) are not installed on this machine.")
        End Function
    End Class

    Public Class OracleParameter
        Inherits DbParameter

        Public Property OracleDbType As OracleDbType
        Public Overrides Property DbType As DbType
        Public Overrides Property Direction As ParameterDirection = ParameterDirection.Input
        Public Overrides Property IsNullable As Boolean
        Public Overrides Property ParameterName As String
        Public Overrides Property Size As Integer
        Public Overrides Property SourceColumn As String
        Public Overrides Property SourceColumnNullMapping As Boolean
        Public Overrides Property Value As Object

        ''' <summary>
        ''' OracleDbType and DbType are unrelated in this stub; in ODP.NET setting either one also
        ''' updates the other.
        ''' </summary>
        Public Overrides Sub ResetDbType()
            DbType = DbType.String
        End Sub
    End Class

    Public Class OracleDataAdapter
        Inherits DbDataAdapter

        Public Sub New(SelectCommandText As String, SelectConnection As OracleConnection)
            ' CreateCommand throws in this stub, so this constructor always fails; in ODP.NET a
            ' command can be made on a closed connection, so the adapter would be built.
            SelectCommand = SelectConnection.CreateCommand
            SelectCommand.CommandText = SelectCommandText
        End Sub
    End Class

    Public Class OracleCommandBuilder
        Inherits DbCommandBuilder

        Public Sub New(Adapter As OracleDataAdapter)
            DataAdapter = Adapter
        End Sub

        Protected Overrides Sub ApplyParameterInfo(parameter As DbParameter, row As DataRow, statementType As StatementType, whereClause As Boolean)
        End Sub

        Protected Overrides Function GetParameterName(parameterOrdinal As Integer) As String
            Return ":p" & parameterOrdinal
        End Function

        Protected Overrides Function GetParameterName(parameterName As String) As String
            Return ":" & parameterName
        End Function

        Protected Overrides Function GetParameterPlaceholder(parameterOrdinal As Integer) As String
            Return ":p" & parameterOrdinal
        End Function

        ''' <summary>
        ''' This is empty here, so an adapter gets no commands generated while it updates; ODP.NET
        ''' hooks the adapter's RowUpdating event here.
        ''' </summary>
        Protected Overrides Sub SetRowUpdatingHandler(adapter As DbDataAdapter)
        End Sub
    End Class

End Namespace
