' Reads tab-delimited .txt files through the Jet OLE DB text driver, with DataSource naming their
' folder. CreateConnection builds the connection. GetColumnList reads a file's header row and
' records it as a TabDelimited section in the folder's schema.ini, typing columns whose names
' contain DATE as Date and all others as Text.
Imports System.Data.OleDb
Imports System.IO

Public Class clsDBText
    Inherits clsDBOleDB

    Public Overrides Sub CreateConnection()
        Dim sb As New OleDbConnectionStringBuilder
        With sb
            .Provider = "Microsoft.Jet.OLEDB.4.0"
            .Item("Extended Properties") = "Text;HDR=YES;FMT=Delimited"
            .DataSource = DataSource
        End With
        Connection = New OleDbConnection(sb.ConnectionString)
    End Sub

    Public Overrides Function GetColumnList(TableName As String) As List(Of String)
        ' A name like [data#txt] becomes data.txt.
        Dim parsedTableName As String = TableName.Replace("#", ".").Replace("[", "").Replace("]", "")
        ' A name without .txt, such as data, becomes data.txt, while DATA.TXT is kept as is.
        If Not parsedTableName.EndsWith(".txt", StringComparison.InvariantCultureIgnoreCase) Then parsedTableName = parsedTableName & ".txt"
        Dim r As New StreamReader(DataSource & "\" & parsedTableName)
        Try
            Connection.Close()
            Dim fields As New List(Of String)
            ' An empty file returns an empty list and leaves schema.ini unchanged.
            If Not r.EndOfStream Then
                fields.AddRange(r.ReadLine().ToUpper().Split(ControlChars.Tab))
                Dim schema As New WRDB.IniFile.clsIniFile(DataSource & "\schema.ini", True)
                schema.SetKeyText(parsedTableName, "Format", "TabDelimited", "alwayscreate")
                schema.SetKeyText(parsedTableName, "ColNameHeader", "True", "alwayscreate")
                For ix As Integer = 0 To fields.Count - 1
                    Dim columnType As String = "Text"
                    If fields(ix).ToUpper.Contains("DATE") Then
                        columnType = "Date"
                    End If
                    ' Columns are numbered from 1, so the header NAME, tab, DATE_TIME gives
                    ' Col1=NAME Text and Col2=DATE_TIME Date.
                    schema.SetKeyText(parsedTableName, "Col" & (ix + 1), fields(ix) & " " & columnType, "alwayscreate")
                Next
                schema.Save("")
            End If
            Return fields
        Catch ex As Exception
            Throw
        Finally
            r.Close() : r.Dispose()
        End Try

    End Function
End Class
