''' <summary>
''' Dialog that restores a field choice, a details checkbox and a group choice from stored "WRDB6"
''' settings when it opens, and saves them back only when OK is clicked; Cancel closes without
''' saving.
''' </summary>
Public Class frmScreen

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        SaveControlValue("WRDB6", cboField)
        SaveControlValue("WRDB6", chkShowDetails)
        SaveControlValue("WRDB6", cboRegGroup)
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub frmScreen_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        GetControlValue("WRDB6", cboField, "")
        GetControlValue("WRDB6", chkShowDetails, "")

        cboRegGroup.Items.Clear()
        ' Index 0 always holds a default entry showing the project's current group, with "None"
        ' passed as the fallback text.
        cboRegGroup.Items.Add(String.Format("(Project Default: {0})", TestNull(Project.CriteriaRegGroup, "None")))
        cboRegGroup.Items.AddRange(Project.DB.GetRecordList("Criteria", "RegGroup", "").ToArray)
        GetControlValue("WRDB6", cboRegGroup, "")

        ' Falls back to that default entry when the restored group text is blank.
        If cboRegGroup.Text = "" Then cboRegGroup.SelectedIndex = 0
    End Sub

End Class
