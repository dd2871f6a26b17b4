''' <summary>Asks for the conversion factor and offset of the distances along a longitudinal profile.</summary>
Public Class frmGraphProfile
    Inherits Form

    Friend txtConversion As New TextBox With {.Width = 120}
    Friend txtOffset As New TextBox With {.Width = 120}
    Friend lblNote As New Label With {.AutoSize = True}

    Public Sub New()
        Text = "Longitudinal Profile"
        FormBorderStyle = FormBorderStyle.FixedDialog : MaximizeBox = False : MinimizeBox = False
        StartPosition = FormStartPosition.CenterParent : ShowInTaskbar = False
        Dim tbl As New TableLayoutPanel With {.ColumnCount = 2, .AutoSize = True, .Dock = DockStyle.Fill, .Padding = New Padding(10)}
        tbl.Controls.Add(New Label With {.Text = "Multiply map distances by:", .AutoSize = True, .Anchor = AnchorStyles.Left})
        tbl.Controls.Add(txtConversion)
        tbl.Controls.Add(New Label With {.Text = "Then add this offset:", .AutoSize = True, .Anchor = AnchorStyles.Left})
        tbl.Controls.Add(txtOffset)
        ' lblNote starts empty and spans both columns, so any text set on it later runs across the
        ' dialog's full width.
        tbl.Controls.Add(lblNote) : tbl.SetColumnSpan(lblNote, 2)
        AddOKCancel(Me, tbl)
    End Sub

    ''' <summary>Adds OK and Cancel buttons under the table and puts both on the dialog.</summary>
    Friend Shared Sub AddOKCancel(frm As Form, tbl As TableLayoutPanel)
        ' Each button's DialogResult closes the modal dialog with that result when clicked, so no
        ' click handlers are needed.
        Dim btnOK As New Button With {.Text = "OK", .DialogResult = DialogResult.OK}
        Dim btnCancel As New Button With {.Text = "Cancel", .DialogResult = DialogResult.Cancel}
        Dim pnl As New FlowLayoutPanel With {.AutoSize = True, .FlowDirection = FlowDirection.RightToLeft, .Dock = DockStyle.Fill}
        ' With right-to-left flow the first control added sits at the right edge, so Cancel is
        ' rightmost and OK is to its left.
        pnl.Controls.AddRange({btnCancel, btnOK})
        ' The panel spans every column, so it takes a row of its own after the table's existing
        ' controls. The table must be filled before this call, or later controls would go below
        ' the buttons.
        tbl.Controls.Add(pnl) : tbl.SetColumnSpan(pnl, tbl.ColumnCount)
        ' Enter presses OK and Esc presses Cancel.
        frm.AcceptButton = btnOK : frm.CancelButton = btnCancel
        frm.Controls.Add(tbl)
        ' The form grows and shrinks to fit the auto-sized table.
        frm.AutoSize = True : frm.AutoSizeMode = AutoSizeMode.GrowAndShrink
    End Sub

End Class
