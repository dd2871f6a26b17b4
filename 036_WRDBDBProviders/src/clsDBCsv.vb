' Reads comma-delimited text files through the Jet OLE DB text driver, with DataSource naming the
' folder that holds them. CreateConnection builds the connection. GetColumnList reads a file's
' header row and writes a matching section into that folder's schema.ini, so the driver sees the
' header names as columns and treats any name containing DATE as a date.
Imports System.Data.OleDb
Imports System.IO
Imports WRDB.IniFile
Public Class clsDBCsv
    Inherits clsDBOleDB

    Public Sub New()
        MyBase.New()
    End Sub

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
        ' Turns a table name such as [data#csv] into the file name data.csv.
        Dim parsedTableName As String = TableName.Replace("#", ".").Replace("[", "").Replace("]", "")
        ' A missing file throws here, outside the Try; failures inside the Try are passed on too.
        Dim r As New StreamReader(DataSource & "\" & parsedTableName)
        Try
            Connection.Close()
            Dim fields As New List(Of String)
            ' An empty file skips this block, returns an empty list and leaves schema.ini
            ' untouched.
            If Not r.EndOfStream Then
                ' Header names are upper-cased, so Site,SampleDate yields SITE and SAMPLEDATE,
                ' which are written below as Col1=SITE Text and Col2=SAMPLEDATE Date.
                fields.AddRange(r.ReadLine().ToUpper().Split(","c))
                Dim schema As New WRDB.IniFile.clsIniFile(DataSource & "\schema.ini", True)
                schema.SetKeyText(parsedTableName, "Format", "CSVDelimited", "alwayscreate")
                schema.SetKeyText(parsedTableName, "ColNameHeader", "True", "alwayscreate")
                For ix As Integer = 0 To fields.Count - 1
                    Dim columnType As String = "Text"
                    If fields(ix).ToUpper.Contains("DATE") Then
                        columnType = "Date"
                    End If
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
