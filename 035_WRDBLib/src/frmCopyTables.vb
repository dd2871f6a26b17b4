' Shows a dialog for picking tables from another project, filtered by table category. Load fills
' the category list and the project list, then preselects the last used project. Changing either
' choice calls FillTableList, which opens the chosen project, lists its tables that match the
' category, and always closes that project's connection before returning. OK, Cancel or a
' double-click set DialogResult so the caller can read the choice.
Imports System.Windows.Forms
Imports WRDB.Project
Imports WRDB

Public Class frmCopyTables

    Private Sub OK_Button_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnOK.Click
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnCancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub frmCopyTables_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load

        ' The Paradox check leaves out "All Tables", so only two categories are offered for that
        ' database type.
        With cboTableType
            .Items.Add("Working & Master Tables")
            .Items.Add("Support Tables")
            If Project.DB.DatabaseType <> WRDB.DBProviders.clsDB.enumDBType.Paradox Then
                .Items.Add("All Tables")
            End If
            .SelectedIndex = 0
        End With

        cboProject.Items.Clear()
        For Each s As String In clsConnections.GetProjectList().Keys
            cboProject.Items.Add(s)
        Next
        cboProject.Text = clsApplicationSettings.GetKey(modSettings.enumKey.LastProject, "")
    End Sub


    ''' <summary>
    ''' This handles SelectionChangeCommitted, so only a user's choice refreshes the list, not the
    ''' SelectedIndex set during Load.
    ''' </summary>
    Private Sub cboTableType_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboTableType.SelectionChangeCommitted
        FillTableList()
    End Sub

    Private Sub cboProject_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboProject.SelectedIndexChanged
        FillTableList()
    End Sub

    Friend Sub FillTableList()
        Try
            lstTables.Items.Clear()
            ' If no data provider is available, the method leaves with an empty list, and the
            ' Finally block still runs.
            If Not MainWRDB.DataProviderAvailable(cboProject.Text) Then
                Exit Sub
            Else
                Try
                    OtherProject = New clsProject(cboProject.Text, False)
                Catch ex As DBProviders.DbSqlException
                    WarningMsg(ex.Message, "", Nothing, False, "WRDB Warning")
                    Exit Sub
                End Try
            End If

            For Each table_name As String In OtherProject.DB.GetTableList
                Dim type As clsProject.enumTableTypes = _
                    OtherProject.GetTableType(table_name)
                ' And binds tighter than OrElse, so each category pairs only with its own type
                ' test. With "Support Tables" a Working table fails, and a table is kept only when
                ' its type value is at or above Stations.
                If cboTableType.Text.StartsWith("All") _
                   OrElse cboTableType.Text.StartsWith("Working") And
                      (type = clsProject.enumTableTypes.Master Or
                       type = clsProject.enumTableTypes.Working) _
                   OrElse cboTableType.Text.StartsWith("Support") And _
                          type >= clsProject.enumTableTypes.Stations Then
                    lstTables.Items.Add(table_name)
                End If
            Next
        Catch ex As Exception
            ErrorMsg("", ex)
        Finally
            ' The connection is closed and disposed on every exit path, and the field is cleared
            ' so that the next call opens the project again.
            If OtherProject IsNot Nothing Then
                OtherProject.DB.Connection.Close()
                OtherProject.DB.Dispose()
                OtherProject = Nothing
            End If
        End Try

    End Sub

    ''' <summary>
    ''' A double-click accepts the dialog like OK.
    ''' </summary>
    Private Sub lstTables_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstTables.DoubleClick
        btnOK.PerformClick()
    End Sub

End Class
