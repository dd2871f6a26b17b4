''' <summary>
''' Shows only the rows of a grid (bound to a DataTable or DataView) that meet a row filter expression.
''' </summary>
Public Class frmFilter

    Friend Property DataGrid As DataGridView

    ''' <summary>
    ''' Yields the DataView behind the grid: a bound DataView is used as is, and a bound DataTable
    ''' gives its DefaultView. A missing grid or any other source gives Nothing.
    ''' </summary>
    Private Function GridView() As DataView
        If DataGrid Is Nothing Then Return Nothing
        If TypeOf DataGrid.DataSource Is DataView Then Return CType(DataGrid.DataSource, DataView)
        If TypeOf DataGrid.DataSource Is DataTable Then Return CType(DataGrid.DataSource, DataTable).DefaultView
        Return Nothing
    End Function

    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click
        Dim dv As DataView = GridView()
        If dv IsNot Nothing Then
            Try
                ' Assigning RowFilter applies the filter at once. A bad expression throws one of
                ' the two caught exceptions, and Return then skips setting DialogResult.
                dv.RowFilter = txtFilterString.Text.Trim
            Catch ex As Exception When TypeOf ex Is EvaluateException OrElse TypeOf ex Is SyntaxErrorException
                WarningMsg("The filter is not valid: " & ex.Message, "", Nothing, False, "Filter")
                Return
            End Try
        End If
        ' Reached also when no DataView was found, so OK then leaves the grid unfiltered.
        DialogResult = DialogResult.OK
    End Sub

    Private Sub btnClear_Click(sender As Object, e As EventArgs) Handles btnClear.Click
        ' Only empties the text; the grid's filter changes only when OK is clicked.
        txtFilterString.Text = ""
    End Sub

End Class
