' Shared base for the OLE DB-backed providers: it turns SQL text into OleDb adapters, command
' builders and typed parameters over the inherited Connection. CreateConnection does nothing here,
' so Connection stays unset until a subclass override assigns it. Until then DataAdapter and
' Parameter return Nothing.
Imports System.Data.Common
Imports System.Data.OleDb
Imports WRDB.IniFile

Public Class clsDBOleDB
    Inherits clsDB

    Public Sub New()
        MyBase.New()

    End Sub

    Overrides Function Clone() As clsDB
        ' Creating the runtime type means a clone of a subclass is that same subclass, which
        ' requires a public parameterless constructor; the new object is then handed to CloneSelf.
        Dim NewDB As clsDB = DirectCast(System.Activator.CreateInstance(Me.GetType()), clsDB)
        MyBase.CloneSelf(NewDB)
        Return NewDB
    End Function

    Overrides Function CommandBuilder(da As DbDataAdapter) As DbCommandBuilder
        CommandBuilder = New OleDbCommandBuilder(da)
    End Function

    Public Overrides Function DataAdapter(SqlString As String) As DbDataAdapter
        If Connection Is Nothing Then
            Return Nothing
        Else
            Return New OleDbDataAdapter(SqlString, Connection)
        End If
    End Function

    Overrides Function Parameter(ByRef Command As DbCommand, ParameterName As String, DataType As System.Type, Optional Size As Integer = 0) As DbParameter
        If Connection Is Nothing Then
            Return Nothing
        Else
            Dim ThisParameter As OleDbParameter
            Dim fieldtype As OleDbType
            ' Only these six .NET types map to OleDb types, for example Double to
            ' OleDbType.Double; any other type raises ApplicationException.
            If DataType Is GetType(String) Then
                fieldtype = OleDbType.VarChar
            ElseIf DataType Is GetType(Date) Then
                fieldtype = OleDbType.Date
            ElseIf DataType Is GetType(Double) Then
                fieldtype = OleDbType.Double
            ElseIf DataType Is GetType(Integer) Then
                fieldtype = OleDbType.Integer
            ElseIf DataType Is GetType(Boolean) Then
                fieldtype = OleDbType.Boolean
            ElseIf DataType Is GetType(Short) Then
                fieldtype = OleDbType.SmallInt
            Else
                Throw New ApplicationException("Invalid type passed to Parameter.")
            End If
            ' A positive Size builds the parameter from the command and sets its length; otherwise
            ' a standalone parameter is created. Either way its value starts as DBNull.
            If Size > 0 Then
                ThisParameter = Command.CreateParameter()
                With ThisParameter
                    .ParameterName = ParameterName : .OleDbType = fieldtype
                    If Size > 0 Then .Size = Size
                    .Value = System.DBNull.Value
                End With
            Else
                ThisParameter = New OleDbParameter(ParameterName, fieldtype)
            End If
            ThisParameter.Value = System.DBNull.Value
            Return ThisParameter
        End If
    End Function
    Public Overrides Sub CreateConnection()
    End Sub

End Class
