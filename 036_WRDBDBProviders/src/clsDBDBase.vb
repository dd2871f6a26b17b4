' Opens dBASE IV tables through the Jet OLE DB driver, with DataSource naming the folder that
' holds the files.
Imports System.Data.OleDb

Public Class clsDBDBase
    Inherits clsDBOleDB

    Public Overrides Sub CreateConnection()
        Dim sb As New OleDbConnectionStringBuilder
        With sb
            .Provider = "Microsoft.Jet.OLEDB.4.0"
            .Item("Extended Properties") = "DBase IV"
            .DataSource = DataSource
        End With
        Connection = New OleDbConnection(sb.ConnectionString)
    End Sub

End Class
