' Shows a dialog for picking what to archive and reports the choice back through ArchiveOption.
' Each link handler stores one enumArchiveOption value and closes the form, so the caller reads
' ArchiveOption once the dialog has closed. On load, the options that cannot apply are disabled:
' Selected when the main form's selection check fails, and Validated unless the active table is a
' Working table.
#Region "Uses..."
Imports WRDB.Project.clsProject
#End Region 'Uses

Public Class frmArchive

#Region "Intenal variables..."
    ''' <summary>
    ''' Starts as None, so closing the form without clicking a link also reports None.
    ''' </summary>
    Friend ArchiveOption As enumArchiveOption = enumArchiveOption.None
#End Region 'Intenal variables

#Region "Form level methods..."
    Enum enumArchiveOption
        None = 0
        Project = 1
        Database = 2
        Table = 3
        Selected = 4
        Scheduled = 5
        Validated = 6
        Validated_Selected = 7
    End Enum

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        ' Cancel sets None explicitly, so any earlier value is cleared and the caller performs no
        ' archive.
        ArchiveOption = enumArchiveOption.None
        Me.Close()
    End Sub

    Private Sub lnkProject_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lnkProject.Click
        ArchiveOption = enumArchiveOption.Project
        Me.Close()
    End Sub

    Private Sub lnkDatabase_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lnkDatabase.Click
        ArchiveOption = enumArchiveOption.Database
        Me.Close()
    End Sub

    Private Sub lnkTable_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lnkTable.Click
        ArchiveOption = enumArchiveOption.Table
        Me.Close()
    End Sub

    Private Sub lnkSelected_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lnkSelected.Click
        ArchiveOption = enumArchiveOption.Selected
        Me.Close()
    End Sub

    Private Sub lnkValidated_Click(ByVal sender As Object, ByVal e As EventArgs) Handles lnkValidated.Click
        ArchiveOption = enumArchiveOption.Validated
        Me.Close()
    End Sub

    Private Sub lnkScheduled_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lnkScheduled.Click
        ArchiveOption = enumArchiveOption.Scheduled
        Me.Close()
    End Sub

#End Region 'Form level methods

    Private Sub frmArchive_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        Dim Cause As String = ""

        ' When the selection check fails, Cause is appended to the label so the user sees why
        ' Selected is unavailable.
        If Not modWRDB.MainForm.IsSelectionCurrent("", Cause) Then
            lnkSelected.Enabled = False
            lblSelected.Text = "Unable to archive selected because: " & Cause
        End If

        ' Validated can only be archived from a Working table.
        If modWRDB.ActiveTableType <> enumTableTypes.Working Then
            lnkValidated.Enabled = False
        End If


    End Sub

    Private Sub btnHelp_Click(sender As Object, e As EventArgs) Handles btnHelp.Click
        ShowHelp(enumHelpManuals.WRDB, enumHelpTopics.archive)
    End Sub
End Class
