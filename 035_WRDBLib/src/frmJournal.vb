' Writes one row to the project's Journal table and, depending on the user's journal-prompt
' setting and the entry type, first shows this form as a modal dialog so the user can review or
' edit the entry before it is saved. AddJournalEntry is shared and takes any pending description
' from the shared JournalDescription property, which GetJournalDescription fills and
' ClearJournalDescription empties. Every call resets that pending text, so it applies only to the
' next entry. A form instance exists only while the dialog is open, and its OK button can turn off
' later prompting.
Imports WRDB.Data
Imports WRDB.DBProviders
Imports WRDB.Framework
Imports WRDB.Project

Public Class frmJournal

#Region "Journal Entry"

    ''' <summary>
    ''' Names are listed in the dialog and parsed back from its text, and are cut to 10 characters
    ''' when stored; every current name fits in 10.
    ''' </summary>
    Public Enum enumJournalEntry
        CreateTbl
        DeleteTbl
        Validate
        Transfer
        Delete
        Change
        Convert
        Edit
        Calculate
        Import
        DataEntry
        Download
        Append
        OwnerChg
        Archive
        Restore
        Upgrade
        EditTrk
        Misc
    End Enum

    Public Shared Sub AddJournalEntry(ByVal TableName As String, _
        ByVal EntryType As enumJournalEntry, _
        ByVal RecordCount As Integer, _
        Optional Description As String = "", _
        Optional DataSource As String = "", _
        Optional UserInit As String = "", _
        Optional ByVal TimeStamp As Date = Nothing, _
        Optional ByVal SkipAutoPrompt As Boolean = False)

        ' The pending description is cleared even if the dialog is later cancelled, so it is used
        ' by at most one call.
        If Description = "" Then Description = JournalDescription
        JournalDescription = ""

        ' AndAlso binds tighter than OrElse, so this reads: Always, or Import entries at level
        ' Import or above, or Validate/Transfer entries at level Validate_Transfer or above, or
        ' any Misc entry regardless of the setting; the >= tests depend on the numeric order of
        ' enumJournalPrompt.
        If Description = "" AndAlso Not SkipAutoPrompt AndAlso _
            (MainWRDB.PromptJournal = clsWRDB.enumJournalPrompt.Always OrElse _
            MainWRDB.PromptJournal >= clsWRDB.enumJournalPrompt.Import AndAlso EntryType = enumJournalEntry.Import OrElse _
            MainWRDB.PromptJournal >= clsWRDB.enumJournalPrompt.Validate_Transfer AndAlso (EntryType = enumJournalEntry.Validate OrElse _
            EntryType = enumJournalEntry.Transfer ) OrElse _
            EntryType = enumJournalEntry.Misc) Then

            Dim frmCommentDialog As New frmJournal
            ' For non-Misc entries Cancel is hidden and Escape maps to the renamed OK button, so
            ' the dialog always ends in OK and the entry is still written; only a Misc entry can
            ' be abandoned.
            If EntryType <> enumJournalEntry.Misc Then
                frmCommentDialog.btnCancel.Visible = False
                frmCommentDialog.btnOK.Text = "Close"
                frmCommentDialog.CancelButton = frmCommentDialog.btnOK
            End If

            frmCommentDialog.txtTableName.Text = TableName
            frmCommentDialog.cboJournalType.Items.AddRange([Enum].GetNames(GetType(frmJournal.enumJournalEntry)))
            frmCommentDialog.cboJournalType.Text = EntryType.ToString
            frmCommentDialog.txtTimeStamp.Text = CDate(TestNull(TimeStamp, Now)).ToString(MyDateTimeFormat & IIf(Project.DisplaySeconds, "", ":ss"))
            frmCommentDialog.txtUserInit.Text = TestNull(UserInit, clsApplicationSettings.UserName)
            frmCommentDialog.txtDescription.Text = Description
            frmCommentDialog.txtSource.Text = DataSource
            frmCommentDialog.txtNumRec.Text = RecordCount.ToString("N0")
            ' Hiding future prompts is offered only for automatic entries, since Misc prompts are
            ' not governed by the setting.
            frmCommentDialog.chkHideForm.Visible = Not EntryType = enumJournalEntry.Misc

            Select Case frmCommentDialog.ShowDialog(MainForm)
                Case DialogResult.OK
                    ' Edited values are cut to the stored widths (100, 3, 255 characters) before
                    ' use.
                    TableName = Strings.Left(frmCommentDialog.txtTableName.Text, 100)
                    EntryType = [Enum].Parse(GetType(frmJournal.enumJournalEntry), frmCommentDialog.cboJournalType.Text)
                    TimeStamp = CDate(frmCommentDialog.txtTimeStamp.Text)
                    UserInit = Strings.Left(frmCommentDialog.txtUserInit.Text, 3)
                    Description = Strings.Left(frmCommentDialog.txtDescription.Text, 255)
                    DataSource = Strings.Left(frmCommentDialog.txtSource.Text, 255)
                    RecordCount = CInt(frmCommentDialog.txtNumRec.Text)
                    frmCommentDialog.Dispose()
                Case Else
                    frmCommentDialog.Dispose()
                    Exit Sub
            End Select
            frmCommentDialog = Nothing
        End If

        ' A row with the same table name and time stamp blocks the insert; a repeat call is then
        ' silently skipped and LastJournalDescription keeps its earlier value.
        With Project.DB
            If CInt(.ExecuteScalar(String.Format("SELECT COUNT(*) FROM {0} Journal 
                                                  WHERE Table_Name={1} 
                                                  AND Time_Stamp={2}", _
                                                Project.FullTableName(clsProject.enumTableTypes.Journal), _
                                                .SQLTextString(Strings.Left(TableName, 100)), _
                                                .SQLDateTime(TestNull(TimeStamp, Now))))) <= 0 Then

                Dim SQLString As String = String.Format("INSERT INTO {7} 
                                                (Table_Name, Time_Stamp, User_Init, Entry_Type, Description, Source, Record_Count) 
                                                VALUES ({0}, {1}, {2}, {3}, {4}, {5}, {6})", _
                    .SQLTextString(Strings.Left(TableName, 100)), _
                    .SQLDateTime(TestNull(TimeStamp, Now)), _
                    .SQLTextString(Strings.Left(TestNull(UserInit, clsApplicationSettings.UserName), 3)), _
                    .SQLTextString(Strings.Left(EntryType.ToString, 10)), _
                    .SQLTextString(Strings.Left(Description, 255)), _
                    .SQLTextString(Strings.Left(DataSource, 255)), _
                    .SQLNumeric(IIf(RecordCount = 0, DBNull.Value, RecordCount)), _
                    Project.FullTableName(clsProject.enumTableTypes.Journal))

                .ExecuteNonQuery(SQLString)
                ' Set only after a successful insert, so it reflects the last entry actually
                ' written.
                LastJournalDescription = Description
            End If
        End With
    End Sub

    Public Shared Property JournalDescription() As String
    Public Shared Property LastJournalDescription() As String

    Public Shared Sub ClearJournalDescription()
        JournalDescription = ""
    End Sub

    ''' <summary>
    ''' An empty reply, which includes pressing Cancel, leaves any earlier pending description
    ''' unchanged.
    ''' </summary>
    Public Shared Sub GetJournalDescription()
        Dim Input As String = InputBox("Enter additional descriptive information that will " & _
                                       "be included in the Journal entry for this operation:", _
                                       "Journal Entry", JournalDescription)
        If Input <> "" Then JournalDescription = Input
    End Sub

#End Region

#Region " Windows Form Designer generated code "

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub btnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelp.Click
        Call ShowHelp(enumHelpManuals.WRDB, enumHelpTopics.journal)
    End Sub

    ''' <summary>
    ''' Choosing to hide the form switches prompting to Never for all later calls; Misc entries
    ''' still prompt because their branch ignores the setting.
    ''' </summary>
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        With Project
            If chkHideForm.Checked Then MainWRDB.PromptJournal = clsWRDB.enumJournalPrompt.Never
        End With
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub frmTracking_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Call SaveWindowPos("WRDB6", Me)
    End Sub

    ''' <summary>
    ''' Input limits come from the Journal table's schema in the project dataset; any failure here
    ''' is reported and the form still opens.
    ''' </summary>
    Private Sub frmTracking_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load

        Try
            Call GetWindowPos("WRDB6", Me)

            txtTableName.MaxLength = Project.dsWRDB.Tables("Journal").Columns("Table_Name").MaxLength
            txtDescription.MaxLength = Project.dsWRDB.Tables("Journal").Columns("Description").MaxLength
            txtSource.MaxLength = Project.dsWRDB.Tables("Journal").Columns("Source").MaxLength
            txtUserInit.MaxLength = Project.dsWRDB.Tables("Journal").Columns("User_Init").MaxLength
        Catch ex As Exception
            Call ErrorMsg("", ex)
        End Try

    End Sub

    ''' <summary>
    ''' When a field goes from empty to one character, that character is capitalised and the caret
    ''' is put back after it; later typing is left as entered.
    ''' </summary>
    Private Sub txt_TextChanged(sender As Object, e As EventArgs) Handles txtDescription.TextChanged, txtSource.TextChanged
        Dim txt As TextBox = CType(sender, TextBox)
        If txt.Text.Length = 1 Then
            txt.Text = txt.Text.ToUpper
            txt.SelectionStart = 1
        End If
    End Sub

#End Region

End Class
