Imports WRDB.Project

''' <summary>
''' Create: asks for the name of a new Working table. Edit: shows what the Tracking table holds about a
''' table (its description, source, creation and validation).
''' </summary>
Public Class frmTracking

    Friend Enum enumTrackingMode
        Create
        Edit
    End Enum

    ''' <summary>
    ''' Set once in the constructor; Load and the OK button read it to choose between naming a new
    ''' table and showing an existing table's record.
    ''' </summary>
    Private ReadOnly Mode As enumTrackingMode

    Friend Sub New(ByVal Mode As enumTrackingMode, ByVal TableName As String, ByVal Description As String)
        InitializeComponent()
        Me.Mode = Mode
        txtTableName.Text = TableName
        lvwInfo.Columns.Add("Field", 120)
        lvwInfo.Columns.Add("Value", 250)
        If Mode = enumTrackingMode.Create Then
            Text = "Create New Working Table"
            lvwInfo.Visible = False
            ' Create mode hides the list, so the dialog is cut to 80 pixels high and keeps its
            ' width.
            ClientSize = New Size(ClientSize.Width, 80)
            ' An empty description leaves frmJournal.JournalDescription as it was.
            If Description <> "" Then frmJournal.JournalDescription = Description
        Else
            Text = "Table Information: " & TableName
            txtTableName.ReadOnly = True
            btnCancel.Visible = False
        End If
    End Sub

    Private Sub frmTracking_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Only Edit mode fills the list; Create mode shows just the name box.
        If Mode <> enumTrackingMode.Edit Then Return
        Try
            Dim dt As DataTable = Nothing
            Project.DB.AddTable(dt, String.Format("SELECT * FROM {0}", Project.FullTableName(clsProject.enumTableTypes.Tracking)))
            ' The table name is matched here rather than in the SQL, so no value is put into the query text.
            For Each row As DataRow In dt.Rows
                ' Rows whose Temp_DB_Name differs from the name, ignoring case, are skipped. Only
                ' the first matching row is listed, one item per column.
                If Not String.Equals(TestNull(row("Temp_DB_Name"), ""), txtTableName.Text, StringComparison.OrdinalIgnoreCase) Then Continue For
                For Each col As DataColumn In dt.Columns
                    lvwInfo.Items.Add(col.ColumnName).SubItems.Add(TestNull(row(col), "").ToString)
                Next
                Exit For
            Next
            ' The count is added after the loop, so it appears even when no tracking row matched.
            lvwInfo.Items.Add("Record Count").SubItems.Add(Project.GetTrackingRecordCount(txtTableName.Text).ToString("N0"))
        Catch ex As Exception
            ' Any failure is reported, and the list keeps whatever items were added before it.
            ErrorMsg("", ex)
        End Try
    End Sub

    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click
        If Mode = enumTrackingMode.Create Then
            ' The trimmed name is written back to the box, so the caller reads the same name that
            ' was checked.
            txtTableName.Text = txtTableName.Text.Trim
            If txtTableName.Text = "" Then
                WarningMsg("Please enter a name for the new table.", "", Nothing, False, "Create New Working Table")
                Return
            End If
            If Project.DB.TableExists(txtTableName.Text) Then
                WarningMsgFmt("A table named {0} already exists; please enter a unique table name.", txtTableName.Text)
                Return
            End If
        End If
        ' Edit mode always closes with OK, because it has no checks and its Cancel button is
        ' hidden.
        DialogResult = DialogResult.OK
    End Sub

End Class
