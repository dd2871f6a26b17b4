''' <summary>
''' Dialog for choosing a polygon layer that reports OK or Cancel through DialogResult and remembers
''' the chosen layer name in VB application settings under this form's Name. Load restores the name,
''' and closing saves it.
''' </summary>
Public Class frmSelectByPoly

    Private Sub OK_Button_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnOK.Click

        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()

    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnCancel.Click

        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()

    End Sub

    Private Sub frmVoggRect_FormClosed(ByVal sender As Object, ByVal e As FormClosedEventArgs) Handles Me.FormClosed
        ' Runs on every close, so the name is saved after Cancel as well as OK.
        SaveSetting("WRDBGIS", Me.Name, "PolyLayer", Me.cboPolygonLayer.Text)
    End Sub

    Private Sub frmVoggRect_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Me.cboPolygonLayer.Text = GetSetting("WRDBGIS", Me.Name, "PolyLayer", "")
        ' If the saved name matches no item, selection stays -1, so the first layer is used. Items
        ' must be filled before Load for this to work.
        If Me.cboPolygonLayer.SelectedIndex = -1 AndAlso Me.cboPolygonLayer.Items.Count > 0 Then
            Me.cboPolygonLayer.SelectedIndex = 0
        End If
    End Sub

End Class
