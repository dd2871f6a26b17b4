Imports System.Data.Common
Imports WRDB.Project

''' <summary>
''' Changes (sets new field values) or deletes the records of a table that are among the selected records
''' of this user (matched by RecID); only the user's own records unless all owners are shown and the user
''' may edit them. The values typed go to the database as parameters.
''' </summary>
Public Class frmChangeRecords

    Friend Enum enumChangeDelete
        Change
        Delete
    End Enum

    ''' <summary>
    ''' Set once in the constructor and read by the Load and OK handlers to choose between building
    ''' an UPDATE and a DELETE.
    ''' </summary>
    Private ReadOnly TableName As String
    Private ReadOnly Mode As enumChangeDelete

    Friend Sub New(ByVal TableName As String, ByVal Mode As enumChangeDelete)
        InitializeComponent()
        Me.TableName = TableName
        Me.Mode = Mode
        Text = If(Mode = enumChangeDelete.Change, "Change Selected Records", "Delete Selected Records")
        lblInfo.Text = If(Mode = enumChangeDelete.Change,
                          String.Format("Enter the new value of each field to change in the selected records of table {0} (leave the others blank):", TableName),
                          String.Format("The selected records of table {0} will be permanently deleted.", TableName))
        ' Delete mode hides the grid, and Load then adds no rows to it, so SetList stays empty and
        ' OK builds a DELETE.
        dgv.Visible = Mode = enumChangeDelete.Change
    End Sub

    Private Sub frmChangeRecords_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        If Mode <> enumChangeDelete.Change Then Return
        dgv.Columns.Add("Field_Name", "Field Name")
        dgv.Columns.Add("New_Value", "New Value")
        dgv.Columns(0).ReadOnly = True
        dgv.Columns(0).DefaultCellStyle.BackColor = SystemColors.ButtonFace
        dgv.Columns(1).AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
        ' Each template column becomes one grid row: cell 0 holds the field name and cell 1 the
        ' new value. OK reads cells by these positions.
        For Each Col As DataColumn In Project.GetTableTemplate(TableName).Columns
            ' The record key and ownership stamps are not changed here.
            If Col.ColumnName = "RecID" OrElse Col.ColumnName = "Create_Update" Then Continue For
            dgv.Rows.Add(Col.ColumnName, "")
        Next
    End Sub

    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click
        Try
            Dim DB As DBProviders.clsDB = Project.DB
            Dim Table As String = DB.AddBrackets(Project.FullTableName(TableName))
            Dim Values As New List(Of KeyValuePair(Of String, Object))
            Dim SetList As New List(Of String)
            If Mode = enumChangeDelete.Change Then
                Dim Template As DataTable = Project.GetTableTemplate(TableName)
                For Each row As DataGridViewRow In dgv.Rows
                    Dim Value As String = TestNull(row.Cells(1).Value, "").ToString
                    ' A blank cell means "leave unchanged", so this form cannot set a field to an
                    ' empty value.
                    If Value = "" Then Continue For
                    Dim Field As String = CStr(row.Cells(0).Value)
                    ' Each field's parameter is named "V" plus the field name, and its text is
                    ' converted to the column's data type. For example, "abc" for a Double column
                    ' throws a FormatException, which is reported by the handler below.
                    Values.Add(New KeyValuePair(Of String, Object)("V" & Field, Convert.ChangeType(Value, Template.Columns(Field).DataType)))
                    SetList.Add(String.Format("{0}={1}", Field, DB.ParameterName("V" & Field)))
                Next
                If SetList.Count = 0 Then
                    WarningMsg("Enter the new value of at least one field.", "", Nothing, False, Text)
                    Return
                End If
            End If
            ' Limits the statement to the RecIDs this user has in the selected-records temp table.
            Dim Where As String = String.Format("RecID IN (SELECT RecID FROM {0} WHERE Selected_By={1})", Project.FullTableName(clsProject.TempData), DB.ParameterName("SelBy"))
            Values.Add(New KeyValuePair(Of String, Object)("SelBy", clsApplicationSettings.UserName))
            ' The owner filter is dropped only when an active browser shows all owners' records
            ' and Project.IsMinUserRole(ProjectManager) is true.
            If Not (ActiveBrowser IsNot Nothing AndAlso ActiveBrowser.ShowAllOwnerRecords AndAlso Project.IsMinUserRole(clsProject.enumRoles.ProjectManager)) Then
                Where &= String.Format(" AND Owner={0}", DB.ParameterName("Own"))
                Values.Add(New KeyValuePair(Of String, Object)("Own", clsApplicationSettings.UserName))
            End If
            Dim Count As Integer
            ' The count SQL has only the SelBy and Own parameters, so the "V" field values are
            ' filtered out. Any new WHERE parameter must not start with "V", or it is dropped
            ' here.
            Using cmd As DbCommand = NewCommand(Project.DB, String.Format("SELECT COUNT(*) FROM {0} WHERE {1}", Table, Where), Values.FindAll(Function(kv) Not kv.Key.StartsWith("V")))
                Count = CInt(cmd.ExecuteScalar)
            End Using
            If Count = 0 Then
                WarningMsg("None of the selected records that you may change are in this table.", "", Nothing, False, Text)
                Return
            End If
            ' Button2 makes No the default, so pressing Enter does not run the change.
            If MessageBox.Show(String.Format("You are about to {0} {1:N0} records. This operation cannot be undone. Are you sure you want to continue?", If(Mode = enumChangeDelete.Change, "change", "delete"), Count),
                               Text, MessageBoxButtons.YesNo, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button2) = DialogResult.No Then Return
            ' The same Where text and parameters are reused, so the statement matches the records
            ' counted above. Count is then replaced by the number of rows the database reports as
            ' affected.
            Dim Sql As String = If(Mode = enumChangeDelete.Change, String.Format("UPDATE {0} SET {1} WHERE {2}", Table, String.Join(",", SetList), Where), String.Format("DELETE FROM {0} WHERE {1}", Table, Where))
            Using cmd As DbCommand = NewCommand(Project.DB, Sql, Values)
                Count = cmd.ExecuteNonQuery
            End Using
            ' The SET list serves as the journal description, and it is empty for a delete.
            frmJournal.AddJournalEntry(TableName, If(Mode = enumChangeDelete.Change, frmJournal.enumJournalEntry.Change, frmJournal.enumJournalEntry.Delete), Count, String.Join("; ", SetList), "", "", Date.MinValue, False)
            clsApplicationSettings.ResetEditTime()
            RefreshAllForms()
            DialogResult = DialogResult.OK
        Catch ex As FormatException
            WarningMsg("A new value does not fit its field: " & ex.Message, "", Nothing, False, Text)
        Catch ex As Exception
            ErrorMsg("", ex)
        Finally
            ' Runs on every path, including the early returns after a warning or a No answer.
            frmJournal.ClearJournalDescription()
        End Try
    End Sub

End Class
