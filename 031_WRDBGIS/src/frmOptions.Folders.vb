' The folders and background colour the GIS form's options also set (frmOptions is the older
' copy's form, 011, which has only the animation file).
Partial Class frmOptions

    Friend txtLayer As New TextBox With {.Anchor = AnchorStyles.Left Or AnchorStyles.Right}
    Friend txtCache As New TextBox With {.Anchor = AnchorStyles.Left Or AnchorStyles.Right}
    ''' <summary>
    ''' DropDown style lets a colour name that is not in the list be typed.
    ''' </summary>
    Friend cboBackground As New ComboBox With {.DropDownStyle = ComboBoxStyle.DropDown}

    Private Sub frmOptions_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' The group sits 6 pixels below grpFiles with the same left edge and width, and widens
        ' with the form.
        Dim grp As New GroupBox With {.Text = "&Folders and map:", .Left = grpFiles.Left, .Top = grpFiles.Bottom + 6, .Width = grpFiles.Width, .Height = 110,
                                      .Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right}
        Dim tbl As New TableLayoutPanel With {.ColumnCount = 2, .Dock = DockStyle.Fill}
        tbl.ColumnStyles.Add(New ColumnStyle(SizeType.AutoSize))
        ' Labels get their own width and the boxes take the rest, so they stretch when the dialog
        ' widens.
        tbl.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 100))
        For Each item In {New KeyValuePair(Of String, Control)("GIS layers folder:", txtLayer), New KeyValuePair(Of String, Control)("Web map cache folder:", txtCache), New KeyValuePair(Of String, Control)("Background color:", cboBackground)}
            tbl.Controls.Add(New Label With {.Text = item.Key, .AutoSize = True, .Anchor = AnchorStyles.Left})
            tbl.Controls.Add(item.Value)
        Next
        ' The shown colour name is saved before the list is filled and put back afterwards.
        Dim Selected As String = cboBackground.Text
        For Each kc As KnownColor In [Enum].GetValues(GetType(KnownColor))
            ' Only non-system colours such as Red are listed. Theme colours such as Control or
            ' WindowText are left out.
            If Not Color.FromKnownColor(kc).IsSystemColor Then cboBackground.Items.Add(kc.ToString)
        Next
        cboBackground.Text = Selected
        grp.Controls.Add(tbl)
        Controls.Add(grp)
        ' The client area grows by the group's height plus 12 pixels, so a 300-pixel-high area
        ' becomes 422.
        ClientSize = New Size(ClientSize.Width, ClientSize.Height + grp.Height + 12)
    End Sub

End Class
