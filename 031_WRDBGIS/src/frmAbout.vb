''' <summary>Shows the program's name, version and copyright (from the assembly's information).</summary>
Public Class frmAbout
    Inherits Form

    ''' <summary>
    ''' Builds the whole dialog in code: a one-column table with one label per text line and then an
    ''' OK button, with the form sizing itself to fit the table.
    ''' </summary>
    Public Sub New()
        With My.Application.Info
            Text = "About " & .Title
            Dim tbl As New TableLayoutPanel With {.ColumnCount = 1, .AutoSize = True, .Dock = DockStyle.Fill, .Padding = New Padding(15)}
            For Each s In {"WRDB GIS 5.0", "Version " & .Version.ToString, .Copyright, .Description}
                If Not String.IsNullOrEmpty(s) Then tbl.Controls.Add(New Label With {.Text = s, .AutoSize = True})
            Next
            Dim btnOK As New Button With {.Text = "OK", .DialogResult = DialogResult.OK, .Anchor = AnchorStyles.Right}
            tbl.Controls.Add(btnOK)
            ' OK is both the accept and the cancel button, so Enter and Esc both close the dialog
            ' with DialogResult.OK.
            AcceptButton = btnOK : CancelButton = btnOK
            Controls.Add(tbl)
        End With
        FormBorderStyle = FormBorderStyle.FixedDialog : MaximizeBox = False : MinimizeBox = False
        StartPosition = FormStartPosition.CenterParent : ShowInTaskbar = False
        AutoSize = True : AutoSizeMode = AutoSizeMode.GrowAndShrink
    End Sub

End Class
