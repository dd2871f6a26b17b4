' Deletes saved report files the user picks from the project's report folder. After a connection
' check, a selection dialog lists each top-level .rpt file by name without extension, and each
' selected name is turned back into a full path for deletion. Any error goes to ErrorMsg.
Imports WRDB.Data
Imports System.Runtime.InteropServices
Imports System.Drawing.Printing
Imports Microsoft.Office.Interop
Imports ExcelReportsLib


Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region " frmMain"

#Region " Menus "

#Region " Output "

    Friend Sub OutputSavedReportDelete()

        Dim f As frmSelect = Nothing

        Try

            If Not TestConnection() Then Exit Sub

            f = New frmSelect(True)
            f.Text = "Select Saved Reports/Exports to Delete"

            ' The folder is Project.RptDir, or MyDataPath() when TestNull finds RptDir null.
            For Each file As String In My.Computer.FileSystem.GetFiles(CStr(TestNull(Project.RptDir, MyDataPath())), FileIO.SearchOption.SearchTopLevelOnly, "*.rpt")
                f.lstItems.Items.Add(IO.Path.GetFileNameWithoutExtension(file))
            Next


            If f.ShowDialog(Me) = DialogResult.OK Then
                For Each s As String In f.lstItems.SelectedItems
                    ' Rebuilds the path from the same folder and re-adds ".rpt", so "Monthly"
                    ' becomes "<folder>\Monthly.rpt".
                    My.Computer.FileSystem.DeleteFile(String.Format("{0}\{1}.rpt", TestNull(Project.RptDir, MyDataPath()), s))
                Next
            End If

            f.Dispose()
            ' Clearing the reference keeps the Finally block from disposing the dialog a second
            ' time.
            f = Nothing

        Catch ex As Exception

            ErrorMsg("", ex)
        Finally
            If f IsNot Nothing Then f.Dispose()
        End Try

    End Sub

#End Region

#End Region

#End Region

End Class
