''' <summary>
''' Lets the user build named groups of stations, parameter codes or tracking tables and store which
''' items belong to each group in the project database. Choosing a kind in cboAvail sets four table
''' and field names that every later query uses, loads the available items and reloads the group
''' names. Add and remove actions change only lstGroup in memory and set HasChanged. SaveChanges
''' writes that list under LastGroupName, the group whose members are on screen, before the user
''' switches kind, switches group or closes the form.
''' </summary>
Public Class frmSupportGroup
	Private SupportTable As String
	Private GroupTable As String
	Private SupportField As String
	Private GroupField As String
	''' <summary>
	''' Set by every add or remove action and cleared only after a save, so switching away can offer
	''' to keep unsaved edits.
	''' </summary>
	Private HasChanged As Boolean = False
	''' <summary>
	''' SaveChanges writes to this name rather than to the combo text, which may already hold a
	''' newly chosen name; empty means there is nothing to save.
	''' </summary>
	Private LastGroupName As String = ""
	''' <summary>
	''' Applied to cboAvail on load: 0 selects stations, 1 parameter codes and 2 tracking tables.
	''' </summary>
	Friend InitialGroupType As Integer = 0

    Private Sub cboAvail_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboAvail.SelectedIndexChanged
		Try
			' Kinds 0 and 1 use a separate link table, while kind 2 keeps the group name as a
			' column of Tracking itself, which SaveChanges handles differently.
			Select Case cboAvail.SelectedIndex
				Case 0
					SupportTable = "Stations"
					SupportField = "Station_ID"
					GroupTable = "StaGrp"
					GroupField = "StationGroup"
				Case 1
					SupportTable = "PCodes"
					SupportField = "PCode"
					GroupTable = "PCodeGrp"
					GroupField = "PCodeGroup"
				Case 2
					SupportTable = "Tracking"
					SupportField = "Temp_DB_Name"
					GroupTable = "Tracking"
					GroupField = "TableGroup"
				' With no selection (index -1) all names are empty.
				Case Else
					SupportTable = ""
					SupportField = ""
					GroupTable = ""
					GroupField = ""
			End Select

			With lstAvail
				.Items.Clear()
                .Items.AddRange(Project.DB.GetRecordList(SupportTable, SupportField, "").ToArray)
			End With

			FillGroups()
		Catch ex As Exception
			ErrorMsg("", ex)
		End Try
	End Sub

	Private Sub FillGroups()
		lstGroup.Items.Clear()
		With cboGroup
			.Text = ""
			.Items.Clear()

            .Items.AddRange(Project.DB.GetRecordList(GroupTable, GroupField, "").ToArray)

			If .Items.Count = 0 Then
				.Text = "New Group Name"
				LastGroupName = ""
			Else
				' Reopens the group shown before a save or reload, even a typed name not yet
				' stored; otherwise the first stored name is picked.
				If LastGroupName <> "" Then
					.Text = LastGroupName
				Else
					.SelectedIndex = 0
				End If
				LastGroupName = .Text
			End If
		End With
		lstAvail.SelectedItems.Clear()
	End Sub

	Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click
		SaveChanges(True)
	End Sub

    Private Sub btnAdd_Click(sender As Object, e As EventArgs) Handles btnAdd.Click
        For Each item As String In lstAvail.SelectedItems
            If lstGroup.Items.Contains(item) = False Then
                lstGroup.Items.Add(item)
            End If
        Next
        HasChanged = True
    End Sub


    Private Sub btnAddAll_Click(sender As Object, e As EventArgs) Handles btnAddAll.Click
        For Each item As String In lstAvail.Items
            If lstGroup.Items.Contains(item) = False Then
                lstGroup.Items.Add(item)
            End If
        Next
        HasChanged = True
    End Sub

    Private Sub btnRemove_Click(sender As Object, e As EventArgs) Handles btnRemove.Click
        With lstGroup
            ' Walks backwards so that removing an item does not shift the indices still to be
            ' checked.
            For i As Integer = .Items.Count - 1 To 0 Step -1
                If .SelectedIndices.Contains(i) Then
                    .Items.RemoveAt(i)
                End If
            Next
        End With
        HasChanged = True
    End Sub

    Private Sub btnRemoveAll_Click(sender As Object, e As EventArgs) Handles btnRemoveAll.Click
        lstGroup.Items.Clear()
        HasChanged = True
    End Sub

	Private Sub lstAvail_DoubleClick(sender As Object, e As EventArgs) Handles lstAvail.DoubleClick
		btnAdd.PerformClick()
	End Sub

	Private Sub lstGroup_DoubleClick(sender As Object, e As EventArgs) Handles lstGroup.DoubleClick
		btnRemove.PerformClick()
	End Sub

    Private Sub frmSupportGroup_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        cboAvail.SelectedIndex = InitialGroupType
    End Sub

	''' <summary>
	''' OK passes True and saves without asking; Cancel and a change of kind ask first.
	''' </summary>
	Private Sub SaveChanges(Optional SkipWarning As Boolean = False)
		Try
			If LastGroupName = "" Then Exit Sub

			If HasChanged Then
				If SkipWarning OrElse MessageBox.Show("You have modified a group; do you want to save your changes before closing the form?", "Warning", MessageBoxButtons.YesNo, MessageBoxIcon.Warning) = DialogResult.Yes Then
					With lstGroup
						' Clears the group column on rows that hold this name, then sets it for
						' each listed table, so each tracking table keeps at most one group.
						If cboAvail.SelectedIndex = 2 Then
                            Project.DB.ExecuteNonQuery("UPDATE {0} SET {1}='' WHERE {1}='{2}'", Project.FullTableName(GroupTable), GroupField, LastGroupName.Replace("'", "''"))

                            For Each item As String In .Items
                                Project.DB.ExecuteNonQuery("UPDATE {0} SET {1}='{2}' WHERE {3}='{4}'", Project.FullTableName(GroupTable), GroupField, LastGroupName.Replace("'", "''"), SupportField, item.Replace("'", "''"))
                            Next
                        Else
                            ' A result of -2 is taken as failure and stops before any member is
                            ' inserted.
                            If Project.DB.ExecuteNonQuery("DELETE FROM {0} WHERE {1}='{2}'", Project.FullTableName(GroupTable), GroupField, LastGroupName.Replace("'", "''")) = -2 Then
                                Exit Sub
                            End If
                            For Each item As String In .Items
                                If Project.DB.ExecuteNonQuery("INSERT INTO {0} ({1},{2}) VALUES ('{3}','{4}')", Project.FullTableName(GroupTable), GroupField, SupportField, LastGroupName.Replace("'", "''"), item.Replace("'", "''")) = -2 Then
                                    Exit For
                                End If
                            Next
                        End If
					End With
					HasChanged = False
					' Takes the combo text so that FillGroups reopens whatever name is now in the
					' box.
					LastGroupName = cboGroup.Text
					FillGroups()
				End If
			End If
		Catch ex As Exception
			ErrorMsg("", ex)
		End Try
	End Sub

	Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
		SaveChanges()
	End Sub

	Private Sub cboAvail_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles cboAvail.SelectionChangeCommitted
		SaveChanges()
	End Sub

	Private Sub cboGroup_KeyPress(sender As Object, e As KeyPressEventArgs) Handles cboGroup.KeyPress
		' Moving focus away raises Validated, which loads the typed group; Handled keeps the Enter
		' key from reaching the combo.
		If e.KeyChar = ChrW(Keys.Return) Then
			lstAvail.Focus()
			e.Handled = True
		End If
	End Sub

	''' <summary>
	''' Text is uppercased and apostrophes removed, so "o'brien" becomes "OBRIEN". Edits still
	''' pending are saved under the old name before the members of the new name are read.
	''' </summary>
	Private Sub cboGroup_Validated(sender As Object, e As EventArgs) Handles cboGroup.Validated, cboGroup.SelectedIndexChanged
		Try
			cboGroup.Text = cboGroup.Text.ToUpper.Replace("'", "")
            SaveChanges()
			With lstGroup
				.Items.Clear()
                Dim dr = Project.DB.ExecuteReader("SELECT DISTINCT {0} FROM {1} WHERE {2}='{3}'", SupportField, Project.FullTableName(GroupTable), GroupField, cboGroup.Text.Replace("'", "''"))
                ' Without a reader, LastGroupName keeps the previous name.
                If dr Is Nothing Then Exit Sub
                Do While dr.Read
                    .Items.Add(dr.GetString(0))
                Loop
                dr.Close()
            End With
			LastGroupName = cboGroup.Text
		Catch ex As Exception
			ErrorMsg("", ex)
		End Try
	End Sub

    Private Sub btnHelp_Click(sender As Object, e As EventArgs) Handles btnHelp.Click
        ShowHelp(enumHelpManuals.WRDB, enumHelpTopics.open_support)
    End Sub

End Class
