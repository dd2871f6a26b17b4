' Reads tab-delimited text files through the Jet OLE DB provider. DataSource is the folder, and
' each file is a table with a header row. GetColumnList reads that header directly, then writes a
' schema.ini section that marks the file as tab-delimited with every column as text, so the driver
' reads it with those columns.
Imports System.Data.OleDb
Imports System.IO
Imports WRDB.IniFile

Public Class clsDBText
    Inherits clsDBOleDB

    Public Overrides Sub CreateConnection()
        Dim sb As New OleDbConnectionStringBuilder
        With sb
            .Provider = "Microsoft.Jet.OLEDB.4.0"
            .Item("Extended Properties") = "Text;HDR=YES;FMT=Delimited"
            .DataSource = Me.DataSource
            Me.Connection = New OleDbConnection(.ConnectionString)
        End With
    End Sub

    Public Overrides Function GetColumnList(ByVal TableName As String) As List(Of String)
        ' Converts a driver name such as "[data#txt]" to the file name "data.txt", which is also
        ' the schema.ini section name.
        TableName = TableName.Replace("#", ".").Replace("[", "").Replace("]", "")

        Dim sr As New StreamReader(DataSource & "\" & TableName)
        Try
            ' The connection is closed before schema.ini is rewritten and is not reopened here.
            Me.Connection.Close()

            Dim Columns As New List(Of String)
            If Not sr.EndOfStream Then
                ' A header "id<tab>value" gives ID and VALUE, stored as Col1=ID Text and
                ' Col2=VALUE Text; an empty file returns an empty list and writes no schema.
                Columns.AddRange(sr.ReadLine().ToUpper.Split(vbTab))

                Dim ini As New clsIniFile(DataSource & "\schema.ini", True)
                ini.SetKeyText(TableName, "Format", "TabDelimited", "")
                ini.SetKeyText(TableName, "ColNameHeader", "True", "")
                For i As Integer = 0 To Columns.Count - 1
                    ini.SetKeyText(TableName, "Col" & (i + 1), Columns(i) & " Text", "")
                Next
                ini.Save("")
            End If
            Return Columns
        Catch ex As Exception
            ' Any read or write failure is passed on to the caller.
            Throw
        Finally
            sr.Close()
            sr.Dispose()
        End Try
    End Function

End Class
