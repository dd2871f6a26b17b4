' Declares the support form's controls, among them journal and filter combo boxes, several table
' editors and a background worker. When the form closes, it notifies and reactivates the main form
' and stores three dropdown checkbox states under WRDB6. It then stops the worker, removes the
' form from the open-forms collection and records the window position.
Partial Public Class frmSupport
    Inherits System.Windows.Forms.Form

    Friend WithEvents cboJournalType As System.Windows.Forms.ComboBox
    Friend WithEvents btnJournal As System.Windows.Forms.Button
    Friend WithEvents TableLayoutPanel9 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents cboStationGrpFilter As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cboPCodeGrpFilter As System.Windows.Forms.ComboBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents lnkConvertLatLong As System.Windows.Forms.LinkLabel
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents GroupBox8 As System.Windows.Forms.GroupBox
    Friend WithEvents cboJournalDisplay As System.Windows.Forms.ComboBox
    Private WithEvents bwGetTable As System.ComponentModel.BackgroundWorker
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents cboTableGroup As System.Windows.Forms.ComboBox
    Private WithEvents dgeBranches As WRDB.Controls.DGVEditor
    Private WithEvents dgeConvGrp As WRDB.Controls.DGVEditor
    Private WithEvents dgePCodeGrp As WRDB.Controls.DGVEditor
    Private WithEvents dgePCodes As WRDB.Controls.DGVEditor
    Private WithEvents dgeStaGrp As WRDB.Controls.DGVEditor
    Private WithEvents dgeStations As WRDB.Controls.DGVEditor
    Private WithEvents dgeTracking As WRDB.Controls.DGVEditor
    Private WithEvents dgeValidation As WRDB.Controls.DGVEditor
    Private WithEvents dgeCriteria As WRDB.Controls.DGVEditor
    Private WithEvents dgeJournal As WRDB.Controls.DGVEditor

    Private Sub frmSupport_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed

        ' When no main form exists, the progress reset and reactivation are skipped.
        If MainForm IsNot Nothing Then
            MainForm.ProgressComplete()
            MainForm.Activate()

        End If

        ' save current checkbox value
        With chkStationDropdown
            ' Each state is saved as the text "True" or "False" under the checkbox's own name, in
            ' a section named after this form.
            SaveSetting("WRDB6", Me.Name, .Name, CStr(.Checked))
        End With

        With chkPCodeDropDown
            SaveSetting("WRDB6", Me.Name, .Name, CStr(.Checked))
        End With

        With chkCriteriaDropDown
            SaveSetting("WRDB6", Me.Name, .Name, CStr(.Checked))
        End With

        If bwGetTable IsNot Nothing Then
            With bwGetTable
                ' CancelAsync only requests a stop, so the loop pumps messages with DoEvents until
                ' IsBusy turns False; the worker's completion handling can then run before
                ' Dispose.
                .CancelAsync()
                Do
                    Application.DoEvents()
                Loop Until .IsBusy = False
                .Dispose()
            End With
        End If


        ' The entry is found by the window caption, and the Contains check skips removal when the
        ' caption is absent.
        If WRDBForms.Contains(Me.Text) Then WRDBForms.Remove(Me.Text)

        ' This uses the same WRDB6 application name as the checkbox settings.
        SaveWindowPos("WRDB6", Me)
    End Sub
End Class
