''' <summary>Asks which variable holds the depth for a vertical profile graph.</summary>
Public Class frmGraphDepth
    Inherits Form

    ''' <summary>
    ''' DropDown style lets the user type a variable name as well as pick one from the list, and
    ''' Friend access lets code in the same assembly fill the list and read the choice.
    ''' </summary>
    Friend cboDepthVar As New ComboBox With {.Width = 200, .DropDownStyle = ComboBoxStyle.DropDown}

    Public Sub New()
        Text = "Vertical Profile"
        FormBorderStyle = FormBorderStyle.FixedDialog : MaximizeBox = False : MinimizeBox = False
        StartPosition = FormStartPosition.CenterParent : ShowInTaskbar = False
        Dim tbl As New TableLayoutPanel With {.ColumnCount = 2, .AutoSize = True, .Dock = DockStyle.Fill, .Padding = New Padding(10)}
        tbl.Controls.Add(New Label With {.Text = "Depth variable:", .AutoSize = True, .Anchor = AnchorStyles.Left})
        tbl.Controls.Add(cboDepthVar)
        ' The shared helper on frmGraphProfile adds the OK and Cancel row and sizes this dialog to
        ' fit its table.
        frmGraphProfile.AddOKCancel(Me, tbl)
    End Sub

End Class
