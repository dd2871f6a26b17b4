Public Class frmIndices

    Private TableName As String

    Friend Sub New(ByVal _TableName As String)
        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        ' Necessary to complete initialization after initial call to InitializeComponent().
        TableName = _TableName
    End Sub

    ' The OK button event handler.
    Private Sub OK_Button_Click(ByVal sender As System.Object, _
        ByVal e As System.EventArgs) Handles btnOK.Click

        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()

    End Sub

    ' The Cancel button event handler.
    Private Sub Cancel_Button_Click(ByVal sender As System.Object, _
        ByVal e As System.EventArgs) Handles btnCancel.Click

        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()

    End Sub

    ' Handle form load so that we may populate the list of fields, checking those that are indexed.
    Private Sub frmIndices_Load(ByVal sender As System.Object, _
        ByVal e As System.EventArgs) Handles MyBase.Load

        Dim Indices As List(Of String) = Project.DB.GetIndexList(TableName)

        ' Clearing first keeps a repeated load from listing columns twice.
        lstFields.Items.Clear()

        For Each Column As String In Project.DB.GetColumnList(TableName)

            With lstFields
                .Items.Add(Column)

                If Indices.Contains(Column) Then
                    ' The column was just appended, so its index is Count - 1. Contains matches
                    ' names exactly, including case, so an index name differing only in case
                    ' leaves the box unchecked.
                    .SetItemChecked(.Items.Count - 1, True)
                End If
            End With

        Next Column

    End Sub

End Class
