''' <summary>
''' Dialog for choosing five named gradient colors, an invert flag and a threshold mode, with a live
''' preview strip. Any change to these choices calls picColor.Refresh, which raises picColor_Paint,
''' which asks frmGIS.GradientColor for the color of each pixel row. OK and Cancel only set
''' DialogResult and close, and the chosen values stay in the controls. Reset fills the controls
''' with defaults, and their change events then redraw the preview.
''' </summary>
Public Class frmGISOptions

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub cbo_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboColor4.SelectedIndexChanged, cboColor3.SelectedIndexChanged, cboColor2.SelectedIndexChanged, cboColor1.SelectedIndexChanged, chkInvert.CheckedChanged, cboThreshold.SelectedIndexChanged, cboColor0.SelectedIndexChanged
        picColor.Refresh()
    End Sub

    Private Sub cboThreshold_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboThreshold.SelectedIndexChanged
        ' Threshold text can be edited only when a mode other than index 0 is selected.
        txtThreshold.Enabled = cboThreshold.SelectedIndex <> 0
    End Sub

    Private Sub frmGISOptions_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        picColor.Refresh()
    End Sub

    Private Sub picColor_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles picColor.Paint
        ' VB array bounds are inclusive, so this holds five colors, indexes 0 to 4.
        Dim c(4) As Color
        c(0) = Color.FromName(cboColor0.Text)
        c(1) = Color.FromName(cboColor1.Text)
        c(2) = Color.FromName(cboColor2.Text)
        c(3) = Color.FromName(cboColor3.Text)
        c(4) = Color.FromName(cboColor4.Text)

        ' Each row gets fraction i/Height, e.g. Height 100, row 50 gives 0.5, so the top row is 0
        ' and the bottom row is 0.99.
        For i As Integer = 0 To picColor.Height - 1
            Dim d As Color = frmGIS.GradientColor(i / picColor.Height, c, chkInvert.Checked, cboThreshold.SelectedIndex, 0.2)
            Using p As New Pen(d, 1)
                e.Graphics.DrawLine(p, 0, i, picColor.Width - 1, i)
            End Using
        Next
    End Sub

    Private Sub btnReset_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReset.Click
        cboColor0.Text = Color.LightGray.Name
        cboColor1.Text = Color.Green.Name
        cboColor2.Text = Color.Yellow.Name
        cboColor3.Text = Color.Red.Name
        cboColor4.Text = Color.White.Name

        chkInvert.Checked = False

        cboThreshold.SelectedIndex = 0
        ' The integer 0 is converted implicitly to the text "0".
        txtThreshold.Text = 0
    End Sub
End Class
