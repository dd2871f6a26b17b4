' Filters the segment and variable list boxes through a frmFilter dialog and handles the
' version-history menu and the two search text boxes. Each filter button keeps its own static
' filter string, which FilterList pre-loads into the dialog and updates only when the user
' confirms with OK.
Partial Public Class frmBMDUtil
   Inherits System.Windows.Forms.Form


   Private Sub mnuHelpVersion_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuHelpVersion.Click

      ' Looks for the help file next to the executable rather than in the working directory.
      Dim strFile As String = My.Application.Info.DirectoryPath & "\Help\Version History-BMDUtil.txt"

      If My.Computer.FileSystem.FileExists(strFile) Then
         ' Opens the text file with whatever program the shell associates with it.
         Process.Start(strFile)
      Else
         WarningMsg(StringFormat("The file '{0}' could not be found.", strFile))
      End If

   End Sub


   Private Sub mnuFilter_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuFilter.Click

      ' Walks from the clicked menu item to its ContextMenuStrip and then to the control that
      ' opened it. The cast assumes the menu was opened over a ListBox.
      Dim lst As ListBox = CType(CType(CType(sender, ToolStripMenuItem).GetCurrentParent, ContextMenuStrip).SourceControl, ListBox)
      ' Routes to the matching button so that both entry points share the same stored filter
      ' string.
      If lst Is Me.lstSegments Then
         btnSegments.PerformClick()
      Else
         btnVariables.PerformClick()
      End If

   End Sub


   Private Sub btnSegments_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSegments.Click

      'Filter the segment list
      Static FilterString As String = ""
      ' A Static local keeps its value between clicks. Passing it ByRef lets FilterList save the
      ' dialog's latest filter into it.
      FilterList(Me.lstSegments, dta.GetSegmentTable(), FilterString)

   End Sub

   Private Sub btnVariables_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnVariables.Click

      'Filter the variable list
      Static FilterString As String = ""
      FilterList(Me.lstVariables, dta.GetVariableTable(), FilterString)

   End Sub


   Private Sub FilterList(ByVal lst As ListBox, ByVal dt As DataTable, ByRef FilterString As String)

      Dim frm As New frmFilter(dt)
      frm.FilterString = FilterString

      ' Cancelling leaves both the list contents and the saved filter string unchanged.
      If frm.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then

         'Save filter string for next time
         FilterString = frm.FilterString

         'Perform Filter
         lst.SuspendLayout()
         ' Replaces the whole list with the dialog's selection instead of merging with the current
         ' items.
         lst.Items.Clear()
         For Each strItem As String In frm.SelectedItems
            lst.Items.Add(strItem)
         Next
         lst.ResumeLayout()

      End If

      ' Runs whether or not OK was pressed, because a form shown with ShowDialog is not disposed
      ' when it closes.
      frm.Dispose()
      frm = Nothing

   End Sub


   Private Sub txt_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtVariables.Enter, txtSegments.Enter
      ' BeginInvoke defers SelectAll until the focus change has finished, so a mouse click that
      ' places the caret does not clear the selection.
      Me.BeginInvoke(New MethodInvoker(Sub() CType(sender, TextBox).SelectAll()))
   End Sub

   Private Sub txt_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtVariables.TextChanged, txtSegments.TextChanged
      ' Every keystroke triggers a full form refresh.
      Me.RefreshForm()
   End Sub

End Class
