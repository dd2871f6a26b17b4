' Connects to DataSource as dBase III data through the Jet OLE DB provider; all other behaviour
' comes from clsDBOleDB.
Imports System.Data.OleDb

Public Class clsDBDBase
    Inherits clsDBOleDB

    Public Overrides Sub CreateConnection()
        Dim sb As New OleDb.OleDbConnectionStringBuilder
        With sb
            .Provider = "Microsoft.Jet.OLEDB.4.0"
            .Item("Extended Properties") = "DBase III"
            .DataSource = Me.DataSource
            Me.Connection = New OleDbConnection(.ConnectionString)
        End With
    End Sub
End Class
