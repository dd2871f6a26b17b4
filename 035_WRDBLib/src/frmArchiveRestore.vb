''' <summary>
''' Records which of five buttons the user pressed as an enumResult value in the public
''' RestoreAction field and then closes the form, so the caller reads RestoreAction once the form
''' has closed.
''' </summary>
Public Class frmArchiveRestore
    ''' <summary>
    ''' Stays None if the form is closed without pressing any of the five buttons.
    ''' </summary>
    Public RestoreAction As enumResult = enumResult.None

    Public Enum enumResult
        None
        Overwrite
        Append
        NewTable
        Skip
        Cancel
    End Enum
    ''' <summary>
    ''' One handler serves all five buttons and tells them apart by comparing sender with each
    ''' button reference.
    ''' </summary>
    Private Sub btnAppend_Click(sender As Object, e As EventArgs) Handles btnCancel.Click, btnNewTable.Click, btnOverwrite.Click, btnAppend.Click, btnSkip.Click
        If sender Is btnAppend Then
            Me.RestoreAction = enumResult.Append
        ElseIf sender Is btnCancel Then
            Me.RestoreAction = enumResult.Cancel
        ElseIf sender Is btnNewTable Then
            Me.RestoreAction = enumResult.NewTable
        ElseIf sender Is btnOverwrite Then
            Me.RestoreAction = enumResult.Overwrite
        ElseIf sender Is btnSkip Then
            Me.RestoreAction = enumResult.Skip
        End If
        ' Runs for every handled button, after RestoreAction has been set.
        Me.Close()
    End Sub


End Class
