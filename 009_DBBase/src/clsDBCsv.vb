' Reads comma-delimited text files through the Jet OLE DB provider. DataSource is the folder, and
' each file is a table whose first row holds the column names. GetColumnList reads that header
' straight from the file, then writes a matching schema.ini section so the driver reads the file
' as CSV with every column as text.
Imports System.Data.OleDb
Imports System.IO
Imports WRDB.IniFile

Public Class clsDBCsv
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
        ' Table names arrive in driver form such as "[data#csv]"; this turns them back into the
        ' file name "data.csv", which also names the schema.ini section.
        TableName = TableName.Replace("#", ".").Replace("[", "").Replace("]", "")

        Dim sr As New StreamReader(DataSource & "\" & TableName)
        Try
            ' The connection is closed before schema.ini is rewritten and is not reopened here.
            Me.Connection.Close()

            Dim Columns As New List(Of String)
            ' An empty file returns an empty list and leaves schema.ini untouched. A header
            ' "id,name" gives ID and NAME, stored below as Col1=ID Text and Col2=NAME Text.
            If Not sr.EndOfStream Then
                Columns.AddRange(sr.ReadLine().ToUpper.Split(","))

                Dim ini As New clsIniFile(DataSource & "\schema.ini", True)
                ini.SetKeyText(TableName, "Format", "CSVDelimited", "")
                ini.SetKeyText(TableName, "ColNameHeader", "True", "")
                For i As Integer = 0 To Columns.Count - 1
                    ini.SetKeyText(TableName, "Col" & (i + 1), Columns(i) & " Text", "")
                Next
                ini.Save("")
            End If
            Return Columns
        Catch ex As Exception
            Throw
        Finally
            sr.Close()
            sr.Dispose()
        End Try
    End Function

End Class
