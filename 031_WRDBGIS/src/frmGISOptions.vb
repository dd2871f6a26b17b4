' Runs the data display options dialog, which closes with an OK or Cancel dialog result for the
' caller to test. Five color pickers feed a preview strip drawn with the shared gradient routine.
' A table of named four-color schemes keeps the scheme dropdown and pickers 1 to 4 in step in both
' directions. Each threshold check box stores a sentinel, Int32.MinValue or Int32.MaxValue, in its
' text box to mean no limit, and the load handler turns those values back into check states.
Imports System.Drawing.Drawing2D
Imports WRDB.Project

''' <summary>Form used to set Data Display Options for a project</summary>
Public Class frmGISOptions

    ''' <summary>colors used by predefined color schemes</summary>
    Dim ColorScheme As New Dictionary(Of String, System.Drawing.Color())

    ''' <summary>Creates a new frmGISOptions form</summary>
    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        cboScalingOption.Items.Add("Use entire range of data for selected parameter")
        cboScalingOption.Items.Add("Use entire range of data; scale logarithmically")
        cboScalingOption.Items.Add("Use range of data for selected parameter statistic")
        ' Item order fixes each option's index; only this last text contains "threshold", which
        ' the SelectionChangeCommitted handler tests for.
        cboScalingOption.Items.Add("Use range of data between minimum and maximum thresholds")
    End Sub


    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click

        ' Setting DialogResult before Close is what the caller sees as the dialog's result.
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(sender As Object, e As EventArgs) Handles Cancel_Button.Click

        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
    ''' <summary>
    ''' Any of the five pickers changing re-matches the scheme dropdown and repaints the preview;
    ''' cboColor0 takes no part in scheme matching, so changing it alone leaves the matched scheme
    ''' unchanged.
    ''' </summary>
    Private Sub cbo_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboColor0.SelectedIndexChanged, cboColor1.SelectedIndexChanged, cboColor2.SelectedIndexChanged, cboColor3.SelectedIndexChanged, cboColor4.SelectedIndexChanged
        ResetScheme()
        Me.picColor.Refresh()
    End Sub

    Private Sub chkInvert_SelectedIndexChanged(sender As Object, e As EventArgs) Handles chkInvert.CheckedChanged
        ' The & makes the digit the label's access key; inverting swaps which end of the data
        ' range colors 1 and 4 stand for.
        lblColor1.Text = "Color &1 (" & IIf(chkInvert.Checked, "Max", "Min") & " Value):"
        lblColor4.Text = "Color &4 (" & IIf(chkInvert.Checked, "Min", "Max") & " Value):"
    End Sub

    ''' <summary>
    ''' Clearing the selection first leaves the dropdown blank when no scheme matches colors 1 to 4;
    ''' the first matching scheme found in the dictionary wins.
    ''' </summary>
    Private Sub ResetScheme()
        'Set the coloring scheme dropdown on the gis options form to (none) 
        cboColorScheme.SelectedIndex = -1
        'Iterate through the available color schemes, determine if the 
        'currently selected colors match those from any scheme... if they
        'do match, set the combobox to that scheme.
        For Each Scheme As KeyValuePair(Of String, Color()) In ColorScheme
            Dim N As Boolean = True
            For I As Integer = 1 To 4
                If DirectCast(Choose(I, cboColor1, cboColor2, cboColor3, cboColor4), ComboBox).Text <> Scheme.Value(I - 1).Name Then
                    N = False
                    Exit For
                End If
            Next
            If N = True Then
                cboColorScheme.Text = Scheme.Key
                Exit For
            End If
        Next
    End Sub

    Private Sub frmGISOptions_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        'Add the point colors and sizes that may be used
        'To define the two thematic point styles.
        cboPointColor.Items.AddRange([Enum].GetNames(GetType(clsProject.enumGISPointColor)))
        cboPointSize.Items.AddRange([Enum].GetNames(GetType(clsProject.enumGISPointSize)))
        ' For a defined value, Format with "G" gives the member name, so it lines up with the
        ' names loaded into the list just above.
        cboPointColor.Text = [Enum].Format(GetType(clsProject.enumGISPointColor), WRDBProject.GisPointColor, "G")
        cboPointSize.Text = [Enum].Format(GetType(clsProject.enumGISPointSize), WRDBProject.GisPointSize, "G")

        ' Each array gives colors 1 to 4 in order, the order ResetScheme compares and the scheme
        ' handler copies out; Add throws if a key repeats.
        ColorScheme.Add("High Contrast", {System.Drawing.Color.Green, System.Drawing.Color.Yellow, System.Drawing.Color.Red, System.Drawing.Color.White})
        ColorScheme.Add("Red", {System.Drawing.Color.Pink, System.Drawing.Color.LightPink, System.Drawing.Color.Red, System.Drawing.Color.DarkRed})
        ColorScheme.Add("Blue", {System.Drawing.Color.LightBlue, System.Drawing.Color.Blue, System.Drawing.Color.MediumBlue, System.Drawing.Color.DarkBlue})
        ColorScheme.Add("Green", {System.Drawing.Color.LightGreen, System.Drawing.Color.MediumSeaGreen, System.Drawing.Color.Green, System.Drawing.Color.DarkGreen})
        ColorScheme.Add("Orange", {System.Drawing.Color.Bisque, System.Drawing.Color.Orange, System.Drawing.Color.DarkOrange, System.Drawing.Color.Chocolate})
        ColorScheme.Add("Purple", {System.Drawing.Color.PowderBlue, System.Drawing.Color.MediumPurple, System.Drawing.Color.Purple, System.Drawing.Color.Indigo})
        ColorScheme.Add("Gray", {System.Drawing.Color.WhiteSmoke, System.Drawing.Color.LightGray, System.Drawing.Color.DarkGray, System.Drawing.Color.DimGray})
        ColorScheme.Add("Blue-Green", {System.Drawing.Color.LightBlue, System.Drawing.Color.DarkCyan, System.Drawing.Color.Green, System.Drawing.Color.DarkGreen})
        ColorScheme.Add("Purple-Red", {System.Drawing.Color.Lavender, System.Drawing.Color.MediumPurple, System.Drawing.Color.Magenta, System.Drawing.Color.Red})
        ColorScheme.Add("Yellow-Brown", {System.Drawing.Color.LightYellow, System.Drawing.Color.SandyBrown, System.Drawing.Color.Peru, System.Drawing.Color.Brown})

        'Add the available color schemes to coloring scheme combo box.
        For Each Scheme As String In ColorScheme.Keys
            cboColorScheme.Items.Add(Scheme)
        Next
        ' A number above Int32.MinValue, or below Int32.MaxValue, means a real limit was stored,
        ' so the box is checked; the sentinel leaves it unchecked.
        chkThresholdMin.Checked = (txtThresholdMin.Text > System.Int32.MinValue)
        chkThresholdMax.Checked = (txtThresholdMax.Text < System.Int32.MaxValue)

        ' This runs after the scheme table is filled, so the current colors can match a scheme.
        ResetScheme()
        picColor.Refresh()
    End Sub

    Private Sub picColor_Paint(sender As Object, e As PaintEventArgs) Handles picColor.Paint

        Dim Colors() As Color = {System.Drawing.Color.FromName(cboColor0.Text), _
            System.Drawing.Color.FromName(cboColor1.Text), _
            System.Drawing.Color.FromName(cboColor2.Text), _
            System.Drawing.Color.FromName(cboColor3.Text), _
            System.Drawing.Color.FromName(cboColor4.Text)}

        ' A top band as tall as a color combo box shows color 0 alone; the rows below show the
        ' gradient.
        For I As Integer = 0 To cboColor0.Height - 1
            Dim Fill As Color = Colors(0)
            Using P As New System.Drawing.Pen(Fill, Width:=1)
                e.Graphics.DrawLine(Pen:=P, _
                                    x1:=0, y1:=I, _
                                    x2:=picColor.Width - 1, y2:=I)
            End Using
        Next
        For I As Integer = cboColor0.Height To picColor.Height - 1
            ' The fraction runs from 0 at the first gradient row to just under 1 at the bottom:
            ' with picColor 100 high and the combo 20 high, row 20 gives 0/80 = 0 and row 99 gives
            ' 79/80 ≈ 0.99.
            Dim Fill As Color = frmGIS.GradientColor(CSng(I - cboColor0.Height) / CSng(picColor.Height - cboColor0.Height), Colors, False, Double.MinValue, Double.MaxValue)
            Using P As New System.Drawing.Pen(Fill, Width:=1)
                e.Graphics.DrawLine(Pen:=P, _
                                    x1:=0, y1:=I, _
                                    x2:=picColor.Width - 1, y2:=I)
            End Using
        Next
    End Sub

    ''' <summary>
    ''' Point style returns to the project's stored values, while colors and thresholds go to fixed
    ''' defaults.
    ''' </summary>
    Private Sub btnReset_Click(sender As Object, e As EventArgs) Handles btnReset.Click

        cboPointColor.Text = WRDBProject.GisPointColor.ToString
        cboPointSize.Text = WRDBProject.GisPointSize.ToString

        cboColor0.Text = System.Drawing.Color.LightGray.Name
        cboColor1.Text = System.Drawing.Color.Green.Name
        cboColor2.Text = System.Drawing.Color.Yellow.Name
        cboColor3.Text = System.Drawing.Color.Red.Name
        cboColor4.Text = System.Drawing.Color.White.Name
        chkInvert.Checked = False

        ' If either box was checked, unchecking runs its CheckedChanged handler, which writes the
        ' sentinel; the next lines then replace it with empty text.
        chkThresholdMin.Checked = False
        chkThresholdMax.Checked = False

        txtThresholdMin.Text = ""
        txtThresholdMax.Text = ""
    End Sub

    Private Sub cboColorScheme_SelectedValueChanged(sender As Object, e As EventArgs) Handles cboColorScheme.SelectedValueChanged

        ' SelectedIndex is -1 right after ResetScheme clears it, so no colors are copied back
        ' then.
        If cboColorScheme.SelectedIndex <> -1 Then
            Dim Colors() As Color = ColorScheme.Item(cboColorScheme.Text)
            For I As Integer = 1 To 4
                ' GetValue returns Object, so .name is resolved late bound to Color.Name.
                DirectCast(Choose(I, cboColor1, cboColor2, cboColor3, cboColor4), ComboBox).Text = Colors.GetValue(I - 1).name
            Next
            Colors = Nothing
        End If
    End Sub

    ''' <summary>
    ''' Unchecked hides the box and stores Int32.MinValue as the no-limit sentinel; checking starts
    ''' the limit at 0.
    ''' </summary>
    Private Sub chkThresholdMin_CheckedChanged(sender As Object, e As EventArgs) Handles chkThresholdMin.CheckedChanged
        txtThresholdMin.Visible = chkThresholdMin.Checked
        If chkThresholdMin.Checked = False Then
            txtThresholdMin.Text = System.Int32.MinValue
        Else
            txtThresholdMin.Text = 0
        End If
    End Sub

    ''' <summary>
    ''' Same pattern as the minimum: unchecked stores Int32.MaxValue as no limit, and checking
    ''' starts at 100.
    ''' </summary>
    Private Sub chkThresholdMax_CheckedChanged(sender As Object, e As EventArgs) Handles chkThresholdMax.CheckedChanged
        txtThresholdMax.Visible = chkThresholdMax.Checked
        If chkThresholdMax.Checked = False Then
            txtThresholdMax.Text = System.Int32.MaxValue
        Else
            txtThresholdMax.Text = 100
        End If
    End Sub

    Private Sub chkOverrideScheme_CheckedChanged(sender As Object, e As EventArgs) Handles chkOverrideScheme.CheckedChanged
        ' While the override is on, the automatic scheme controls are disabled.
        tblAutoScheme.Enabled = Not chkOverrideScheme.Checked
    End Sub

    Private Sub cboScalingOption_SelectionChangeCommitted(sender As Object, e As System.EventArgs) Handles cboScalingOption.SelectionChangeCommitted
        ' SelectionChangeCommitted fires on user choice only; choosing the threshold option turns
        ' both limits on, which runs their CheckedChanged handlers if they were off.
        If Not cboScalingOption.Text.Contains("threshold") Then Return
        chkThresholdMin.Checked = True
        chkThresholdMax.Checked = True
    End Sub
End Class
