''' <summary>
''' Dialog for choosing a UTM zone from the radio buttons in tblZone; stored settings under
''' "WRDBGIS" are loaded into its controls on load and saved back on close. OK and Cancel set the
''' dialog result before closing, and callers preset or read the zone through SelectedZoneNumber.
''' </summary>
Public Class frmUTMProjection
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub frmUTMProjection_FormClosed(sender As Object, e As EventArgs) Handles Me.FormClosed
        Call SaveControlValues("WRDBGIS", Me)
    End Sub

    Private Sub frmUTMProjection_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Call GetControlValues("WRDBGIS", Me)
    End Sub

    Friend Property SelectedZoneNumber() As Integer
        Get
            ' The zone is the checked button's name after "opt", so opt17 gives 17. With none
            ' checked the result is 0.
            For Each ctrl As Control In tblZone.Controls
                ' Any control named opt... must be a RadioButton, or DirectCast throws.
                If ctrl.Name.StartsWith("opt") AndAlso DirectCast(ctrl, RadioButton).Checked Then
                    Return CInt(Val(ctrl.Name.Replace("opt", "")))
                End If
            Next
            Return 0
        End Get
        Set(ByVal value As Integer)
            For Each ctrl As Control In tblZone.Controls
                If ctrl.Name.StartsWith("opt") Then
                    ' A value that matches no button's suffix leaves the current selection as it
                    ' is.
                    If Val(ctrl.Name.Replace("opt", "")) = value Then
                        DirectCast(ctrl, RadioButton).Checked = True
                    End If
                End If
            Next
        End Set
    End Property
End Class
