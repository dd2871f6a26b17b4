''' <summary>
''' Shows the progress of a scheduled import (see modWRDBTasks.Progress); Cancel asks the import
''' to stop at its next check.
''' </summary>
Public Class frmProgress
    Friend IsCancelled As Boolean = False

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        IsCancelled = True
        lblProgress.Text = "Cancelling..."
    End Sub
End Class
