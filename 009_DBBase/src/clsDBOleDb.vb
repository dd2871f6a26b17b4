' Shared OLE DB support for the Jet and ACE subclasses: cloning by runtime type, adapters and
' command builders on the current connection, and typed parameters. CreateConnection is empty
' here, so each subclass override supplies the connection. Until one is set, DataAdapter and
' Parameter return Nothing.
Imports System.Data.OleDb

Public Class clsDBOleDB
    Inherits clsDB

    Public Overrides Function Clone() As clsDB
        ' Builds the actual subclass through its public parameterless constructor, then CloneSelf
        ' copies this instance's settings into it, so cloning a clsDBExcel yields a clsDBExcel.
        Dim db As clsDB = DirectCast(System.Activator.CreateInstance(Me.GetType()), clsDB)
        Me.CloneSelf(db)
        Return db
    End Function

    Public Overrides Function CommandBuilder(ByVal da As System.Data.Common.DbDataAdapter) As System.Data.Common.DbCommandBuilder
        Return New OleDbCommandBuilder(da)
    End Function

    Public Overrides Function DataAdapter(ByVal SqlString As String) As System.Data.Common.DbDataAdapter
        If Me.Connection Is Nothing Then Return Nothing
        Return New OleDb.OleDbDataAdapter(SqlString, Connection)
    End Function

    Public Overrides Function Parameter(ByRef Command As System.Data.Common.DbCommand, ByVal ParameterName As String, ByVal DataType As Type, Optional ByVal Size As Short = 0) As System.Data.Common.DbParameter
        If Me.Connection Is Nothing Then Return Nothing

        Dim dbtype As OleDbType
        ' Only String, Date, Double, Integer, Boolean and Short are mapped; any other type throws.
        If DataType Is GetType(String) Then
            dbtype = OleDbType.VarChar
        ElseIf DataType Is GetType(Date) Then
            dbtype = OleDbType.Date
        ElseIf DataType Is GetType(Double) Then
            dbtype = OleDbType.Double
        ElseIf DataType Is GetType(Integer) Then
            dbtype = OleDbType.Integer
        ElseIf DataType Is GetType(Boolean) Then
            dbtype = OleDbType.Boolean
        ElseIf DataType Is GetType(Short) Then
            dbtype = OleDbType.SmallInt
        Else
            Throw New ApplicationException("Invalid type passed to Parameter.")
        End If

        Dim param As OleDb.OleDbParameter
        ' With a size, the parameter is created by the command and given that size; with zero or a
        ' negative size, it is built standalone from name and type.
        If Size > 0 Then
            param = Command.CreateParameter
            With param
                .ParameterName = ParameterName
                .OleDbType = dbtype
                If Size > 0 Then .Size = Size
                .Value = ""
            End With
        Else
            param = New OleDb.OleDbParameter(ParameterName, dbtype)
        End If

        ' Whichever branch ran, the parameter is returned holding DBNull until the caller assigns
        ' a value.
        param.Value = DBNull.Value
        Return param
    End Function

    Public Overrides Sub CreateConnection()
    End Sub

End Class
