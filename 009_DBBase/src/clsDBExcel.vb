' Opens the Excel workbook named by DataSource through OLE DB, with the first row taken as column
' names. It adapts the inherited table calls: a missing file means no table exists, listed names
' ending in "$" are dropped, and no reserved words are reported.
Imports System.Data.OleDb

Public Class clsDBExcel
    Inherits clsDBOleDB

    Public Overrides Sub CreateConnection()
        ' Any earlier connection is closed and disposed before it is replaced, so a second call
        ' does not leave the previous workbook open.
        If Me.Connection IsNot Nothing Then
            Me.Connection.Close()
            Me.Connection.Dispose()
        End If

        Dim sb As New OleDb.OleDbConnectionStringBuilder
        With sb
            ' The extension ".xls" in any letter case selects the Jet 8.0 provider; every other
            ' name, such as ".xlsx", goes to the ACE 12.0 provider.
            If Me.DataSource.EndsWith(".xls", StringComparison.OrdinalIgnoreCase) Then
                .Provider = "Microsoft.Jet.OLEDB.4.0"
                .Item("Extended Properties") = "Excel 8.0;HDR=Yes"
            Else
                .Provider = "Microsoft.ACE.OLEDB.12.0"
                .Item("Extended Properties") = "Excel 12.0 Xml;HDR=Yes"
            End If

            .DataSource = Me.DataSource
            Me.Connection = New OleDbConnection(.ConnectionString)
        End With
    End Sub

    Public Overrides Function TableExists(ByVal TableName As String) As Boolean
        ' Checking the file first means no connection is attempted to a workbook that is not on
        ' disk.
        If My.Computer.FileSystem.FileExists(DataSource) Then
            Return MyBase.TableExists(TableName)
        Else
            Return False
        End If
    End Function

    Public Overrides Function GetTableList() As System.Collections.Generic.List(Of String)
        Dim List As List(Of String) = MyBase.GetTableList()

        ' Walking backward keeps RemoveAt from shifting entries that have not been checked yet.
        For i As Integer = (List.Count() - 1) To 0 Step -1
            If List(i).EndsWith("$") Then List.RemoveAt(i)
        Next

        Return List
    End Function

    Public Overrides Function GetReservedWords() As System.Collections.Generic.List(Of String)
        Return New List(Of String)
    End Function
End Class
