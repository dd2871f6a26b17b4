' Narrows the station and parameter check lists for the simulation table chosen in cboTableSim,
' either by typed substring or through a filter dialog. The TextChanged handlers rebuild their
' lists from the first open table with that name, while FilterList replaces a list with the
' dialog's picks and returns the new filter text.
Imports WRDB.Application

Partial Public Class frmCalibration
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' FilterString and the list change only when the dialog returns OK; on cancel both stay as
    ''' they were. A form shown with ShowDialog is not disposed on close, so it is disposed here.
    ''' </summary>
    Private Sub FilterList(ByVal lst As CheckedListBox, ByVal dt As DataTable, ByRef FilterString As String)
        Dim f As New DataSource.frmFilter(dt)
        f.FilterString = FilterString
        If f.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            FilterString = f.FilterString
            lst.BeginUpdate()
            lst.Items.Clear()
            lst.Items.AddRange(f.SelectedItems.ToArray)
            lst.EndUpdate()
        End If
        f.Dispose()
        f = Nothing
    End Sub


    Private Sub txt_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSegments.Enter, txtVariables.Enter
        ' BeginInvoke runs SelectAll after focus handling finishes, so the mouse click that gave
        ' focus does not reset the selection.
        BeginInvoke(New Action(Sub() CType(sender, TextBox).SelectAll()))
    End Sub

    Private Sub txtSegments_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles txtSegments.TextChanged
        With chkStationsSim
            ' Cleared first, so no matching open table leaves it empty. Example: "riv" builds
            ' "*RIV*", which keeps "Upper River".
            .Items.Clear()

            For Each mTable As clsTable In OpenTables
                If mTable.TableName = cboTableSim.Text Then
                    For Each sName As String In mTable.GetStationListFormatted("")
                        ' Both sides are uppercased for a case-insensitive match. Typed characters
                        ' such as ?, # or * act as Like wildcards, and empty text matches every
                        ' station.
                        ' Text that is not a valid Like pattern (e.g. an unclosed [) matches nothing.
                        Try
                            If sName.ToUpper Like "*" & txtSegments.Text.ToUpper & "*" Then
                                .Items.Add(sName)
                            End If
                        Catch ex As ArgumentException
                        End Try
                    Next
                    ' Only the first table with the chosen name is used.
                    Exit For
                End If
            Next
        End With
    End Sub

    Private Sub txtVariables_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles txtVariables.TextChanged
        With chkParmsSim
            .Items.Clear()

            For Each mTable As clsTable In OpenTables
                If mTable.TableName = cboTableSim.Text Then
                    For Each sName As String In mTable.GetPCodeList("")
                        ' Same matching rules as the station filter.
                        Try
                            If sName.ToUpper Like "*" & txtVariables.Text.ToUpper & "*" Then
                                .Items.Add(sName)
                            End If
                        Catch ex As ArgumentException
                        End Try
                    Next
                    Exit For
                End If
            Next
        End With
    End Sub

    Private Sub btnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelp.Click
        ShowHelp(enumHelpManuals.Graph, enumHelpTopics.graph_calibration_mgr)
    End Sub

End Class
