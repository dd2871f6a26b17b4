''' <summary>
''' Edits the named print layouts held in Layouts. Each layout is a grid of up to three rows by two
''' columns of graph panes, spread over one or more pages, with its own orientation, margins,
''' spacing and borders. Choosing a layout in cboLayout first writes the controls back into the
''' layout shown before through SaveLayout, then loads the new one, with FillingForm holding off
''' RefreshForm until every control is set. RefreshForm resizes the preview grid and resets the page
''' scroller, and UpdatePage copies the current page's pane entries into the six cell combos, which
''' write back to PageContents only when a user commits a choice. btnClose saves the shown layout
''' and passes its name, orientation and margins to GraphForm.
''' </summary>
Public Class frmLayout

    ''' <summary>
    ''' Layout name that FillLayoutList selects after rebuilding the list, if a layout by that name
    ''' exists; otherwise the first layout stays selected.
    ''' </summary>
    Public DefaultLayoutName As String
    ''' <summary>
    ''' Name of the layout whose values the controls now show; cboLayout_SelectedIndexChanged saves
    ''' the controls into it before loading the newly chosen layout.
    ''' </summary>
    Private PriorLayoutName As String

    Private Sub frmLayout_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' The flag is stored only when checked, keyed by the form caption.
        If Me.chkHide.Checked Then SaveSetting(REGAPP, "InfoMsgHidden", Me.Text, CStr(Me.chkHide.Checked))
    End Sub

    Private Sub frmLayout_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        ' With automatic assignment off, closing is cancelled unless some visible cell names a
        ' graph; cells outside the chosen row and column counts are not counted, so a 1x1 layout
        ' checks only cboC0R0.
        If Not Me.chkAuto.Checked Then 'make sure we have at least one graph non-null to print...
            Dim GraphCount As Integer = 0
            For intRow As Integer = 0 To CDbl(Me.cboRows.Text) - 1
                For intCol As Integer = 0 To CDbl(Me.cboCols.Text) - 1
                    If Me.GetCombo(intCol, intRow).Text <> "None" Then GraphCount += 1
                Next
            Next
            If GraphCount = 0 Then
                WarningMsg("You must either automatically assign graphs to cells or select one or more graphs to be printed within the cells.")
                e.Cancel = True
                Exit Sub
            End If
        End If

    End Sub

    Private Sub frmLayout_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        Me.chkHide.Checked = CBool(GetSetting(REGAPP, "InfoMsgHidden", "Page Setup", "False"))

        'We only want to have to fill the list of available graphs to choose from once, when we load the form:
        Dim FilterTerms As New List(Of String) : FilterTerms.Add("None")
        ' TabCount - 2 leaves out the last tab page, so the choices are "None", the other tab
        ' titles, then the calibration item; "None" sits at index 0, which the cancel branch in
        ' cbo_SelectionChangeCommitted uses as the empty choice.
        For intPane As Integer = 0 To GraphForm.TabGraph.TabCount - 2
            FilterTerms.Add(GraphForm.TabGraph.TabPages(intPane).Text)
        Next
        FilterTerms.Add("Calibration Stats...")

        ' All six combos get the list, including those in hidden rows or columns, so a later
        ' change of grid size needs no refill.
        For intRow As Integer = 0 To 2
            For intCol As Integer = 0 To 1
                With Me.GetCombo(intCol, intRow)
                    .Items.Clear()
                    .Items.AddRange(FilterTerms.ToArray)
                    .SelectedIndex = 0
                End With
            Next
        Next
        Me.FillLayoutList()

        Me.RefreshForm()
    End Sub

    ''' <summary>
    ''' While True, RefreshForm returns at once; it is set while a layout is loaded so that the
    ''' change events raised by each control assignment don't rebuild the preview from a half-loaded
    ''' layout.
    ''' </summary>
    Dim FillingForm As Boolean = False
    Private Sub FillLayoutList()
        Me.cboLayout.Items.Clear()
        For Each oLayout As clsLayout In Layouts.Values
            Me.cboLayout.Items.Add(oLayout.Name)
        Next
        ' Setting SelectedIndex raises cboLayout_SelectedIndexChanged, which saves the prior
        ' layout and loads the first one; with no layouts the index is -1 and the grid controls
        ' below are disabled.
        Me.cboLayout.SelectedIndex = IIf(Me.cboLayout.Items.Count = 0, -1, 0)
        Me.cboRows.Enabled = (Me.cboLayout.SelectedIndex <> -1)
        Me.cboCols.Enabled = (Me.cboLayout.SelectedIndex <> -1)
        For intRow As Integer = 0 To 2
            For intCol As Integer = 0 To 1
                Me.GetCombo(intCol, intRow).Enabled = (Me.cboLayout.SelectedIndex <> -1)
            Next
        Next

        ' Switching to the default name raises the selection event again, so the default layout's
        ' values replace those of the first.
        If Me.cboLayout.Items.Contains(Me.DefaultLayoutName) Then
            Me.cboLayout.Text = Me.DefaultLayoutName
        End If
    End Sub

    Private Sub cboLayout_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboLayout.SelectedIndexChanged
        ' Runs before anything is loaded, while the controls still hold the previous layout's
        ' edits; after a delete the old name is no longer a key and SaveLayout skips it.
        SaveLayout(Me.PriorLayoutName)

        Me.FillingForm = True

        Dim oLayout As clsLayout = Layouts(Me.cboLayout.Text)
        Me.cboRows.Text = oLayout.NumRows
        Me.cboCols.Text = oLayout.NumCols

        Me.chkAuto.Checked = oLayout.AutoAssign
        ' Value is reset before Maximum changes so it stays in range; a layout with three pages
        ' gives a range of 0 to 2.
        Me.sclPage.Minimum = 0
        Me.sclPage.Value = 0
        Me.sclPage.Maximum = oLayout.PageContents.Count - 1

        Me.optPortrait.Checked = False
        Me.optLandscape.Checked = False
        If oLayout.Landscape Then
            Me.optLandscape.Checked = True
        Else
            Me.optPortrait.Checked = True
        End If

        ' Margins are stored in hundredths of an inch, as PrintDocument margins are, and shown in
        ' inches: a stored Left of 75 appears as 0.75.
        With oLayout.Margins
            Me.txtLeft.Text = .Left / 100
            Me.txtRight.Text = .Right / 100
            Me.txtTop.Text = .Top / 100
            Me.txtBottom.Text = .Bottom / 100
        End With

        Me.txtRowCol.Text = oLayout.RowColMargin
        Me.chkBorders.Checked = oLayout.DrawBorders

        Me.FillingForm = False
        Me.RefreshForm()

        Me.PriorLayoutName = Me.cboLayout.Text
    End Sub

    Private Sub btnNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNew.Click
        ' The suggested name counts existing layouts, so with two layouts it offers "Layout 2"; an
        ' empty result, as from Cancel, adds nothing.
        Dim LayoutName As String = InputBox("Enter the name of the new layout:", "New Layout", "Layout " & Layouts.Count)
        If LayoutName = "" Then Exit Sub

        'Make sure that the layout name isn't already in use:
        For Each oLayout As clsLayout In Layouts.Values
            If oLayout.Name = LayoutName Then
                WarningMsg("That layout name already exists; please respecify.")
                Exit Sub
            End If
        Next

        'Go ahead and add a new layout:
        Layouts.Add(LayoutName, New clsLayout(LayoutName))
        ' Rebuilding the list and then setting the text selects the new layout through the
        ' selection event, which first saves the layout being edited.
        Me.FillLayoutList()
        Me.cboLayout.Text = LayoutName
    End Sub

    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        ' On confirmation the layout is removed and the list rebuilt, which selects the first
        ' remaining layout or the default one; RefreshForm keeps this button disabled for the
        ' first entry.
        If WarningMsg("Are you sure you want to delete the layout: {0}?", Me.cboLayout.Text) = Windows.Forms.DialogResult.OK Then
            Layouts.Remove(Me.cboLayout.Text)
            Me.FillLayoutList()
        End If
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        ' The shown layout is saved first so the orientation and margins copied to the print
        ' document include edits not yet saved.
        SaveLayout(Me.cboLayout.Text)

        GraphForm.ActiveLayoutName = Me.cboLayout.Text
        With Layouts(Me.cboLayout.Text)
            GraphForm.PrintDoc.DefaultPageSettings.Landscape = .Landscape
            GraphForm.PrintDoc.DefaultPageSettings.Margins = .Margins
        End With

        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    ''' <summary>
    ''' Copies the control values into the named layout and marks GraphForm as modified; pane
    ''' choices are not copied here because the cell combos write to PageContents as they are
    ''' committed. Val reads the leading number and gives 0 for text that isn't numeric, so an empty
    ''' margin box saves as 0, and 0.5 inches becomes 50.
    ''' </summary>
    Private Sub SaveLayout(ByVal LayoutName As String)
        If String.IsNullOrEmpty(LayoutName) Then Exit Sub
        If Not Layouts.ContainsKey(LayoutName) Then Exit Sub

        With Layouts(LayoutName)
            ' Skips a layout whose Name differs from the key it is stored under.
            If .Name <> LayoutName Then Exit Sub

            .NumRows = Val(Me.cboRows.Text)
            .NumCols = Val(Me.cboCols.Text)
            .Landscape = Me.optLandscape.Checked
            .AutoAssign = Me.chkAuto.Checked

            With .Margins
                .Left = Val(Me.txtLeft.Text) * 100
                .Right = Val(Me.txtRight.Text) * 100
                .Top = Val(Me.txtTop.Text) * 100
                .Bottom = Val(Me.txtBottom.Text) * 100
            End With
            .RowColMargin = Val(Me.txtRowCol.Text)
            .DrawBorders = Me.chkBorders.Checked

            GraphForm._IsModified = True
        End With
    End Sub

    ''' <summary>
    ''' Only optPortrait is hooked for orientation; switching between the paired options changes
    ''' optPortrait either way, which raises this.
    ''' </summary>
    Private Sub cntl_Changed(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboRows.SelectedIndexChanged, cboCols.SelectedIndexChanged, chkAuto.CheckedChanged, optPortrait.CheckedChanged, chkBorders.CheckedChanged
        Me.RefreshForm()
    End Sub

    Private Sub RefreshForm()

        Try
            If Me.FillingForm Then Exit Try

            'enable row/col dimension:
            For intRow As Integer = 0 To 2
                With Me.tblLayout.RowStyles(intRow)
                    If intRow <= Val(Me.cboRows.Text) - 1 Then
                        .SizeType = SizeType.Percent
                        .Height = 50
                    Else
                        .SizeType = SizeType.Absolute
                        .Height = 0
                    End If
                End With
            Next
            For intCol As Integer = 0 To 1
                With Me.tblLayout.ColumnStyles(intCol)
                    If intCol <= Val(Me.cboCols.Text) - 1 Then
                        .SizeType = SizeType.Percent
                        .Width = 50
                    Else
                        .SizeType = SizeType.Absolute
                        .Width = 0
                    End If
                End With
            Next

            'Enable the delete button if they have selected a user-defined layout (can't delete the first one):
            Me.btnDelete.Enabled = (Me.cboLayout.SelectedIndex > 0)

            'Show the appropriate stuff relating to the automatic layout assignment:
            Dim oLayout As clsLayout = Layouts(Me.cboLayout.Text)
            ' In auto mode the cell combos and page controls are hidden, since panes are then
            ' assigned without them.
            For intRow As Integer = 0 To 2
                For intCol As Integer = 0 To 1
                    Me.GetCombo(intCol, intRow).Visible = Not Me.chkAuto.Checked
                Next
            Next
            Me.tblMultiPage.Visible = Not Me.chkAuto.Checked

            'rearrange orientation/margins/size of preview image:
            With Me.tblPreview
                .Visible = False
                If Me.optPortrait.Checked Then
                    .RowStyles(0).Height = 0
                    .RowStyles(1).Height = 100
                    .RowStyles(2).Height = 0
                    .ColumnStyles(0).Width = 15
                    .ColumnStyles(1).Width = 70
                    .ColumnStyles(2).Width = 15
                Else
                    .RowStyles(0).Height = 15
                    .RowStyles(1).Height = 70
                    .RowStyles(2).Height = 15
                    .ColumnStyles(0).Width = 0
                    .ColumnStyles(1).Width = 100
                    .ColumnStyles(2).Width = 0
                End If
                .Visible = True
            End With

            'Handle drawing the borders around the cells:
            Me.tblLayout.CellBorderStyle = IIf(Me.chkBorders.Checked, TableLayoutPanelCellBorderStyle.Single, TableLayoutPanelCellBorderStyle.None)

            'Handle the multipage scroll business:
            With Layouts(Me.cboLayout.Text)
                ' Each refresh returns the scroller to the first page, and UpdatePage then loads
                ' that page into the combos.
                Me.sclPage.Minimum = 0
                Me.sclPage.Maximum = .PageContents.Count - 1
                Me.sclPage.Value = 0
            End With

            Me.UpdatePage()
            Me.UpdateCaption()
        Catch ex As Exception
            ' Exceptions are reported through ErrorMsg and do not leave the event handler.
            ErrorMsg("", ex)
        End Try
    End Sub

    ''' <summary>
    ''' Maps a column from 0 to 1 and a row from 0 to 2 to one of the six cell combos; any other
    ''' pair returns Nothing. Callers pass the column first.
    ''' </summary>
    Private Function GetCombo(ByVal Col As Integer, ByVal Row As Integer) As ComboBox
        If Row = 0 And Col = 0 Then
            Return Me.cboC0R0
        ElseIf Row = 0 And Col = 1 Then
            Return Me.cboC1R0
        ElseIf Row = 1 And Col = 0 Then
            Return Me.cboC0R1
        ElseIf Row = 1 And Col = 1 Then
            Return Me.cboC1R1
        ElseIf Row = 2 And Col = 0 Then
            Return Me.cboC0R2
        ElseIf Row = 2 And Col = 1 Then
            Return Me.cboC1R2
        Else
            Return Nothing
        End If
    End Function

    Private Sub cbo_SelectionChangeCommitted(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboC0R0.SelectionChangeCommitted, cboC0R1.SelectionChangeCommitted, cboC0R2.SelectionChangeCommitted, cboC1R0.SelectionChangeCommitted, cboC1R1.SelectionChangeCommitted, cboC1R2.SelectionChangeCommitted

        ' Here intRow takes column values 0-1 and intCol row values 0-2; both are passed column
        ' first to GetCombo and PageContents, the same (column, row) order UpdatePage uses.
        For intRow As Integer = 0 To 1
            For intCol As Integer = 0 To 2
                If Me.GetCombo(intRow, intCol) Is sender Then
                    'See if we just selected a calibration graph:
                    If Me.GetCombo(intRow, intCol).Text = "Calibration Stats..." Then
                        ' Choosing the calibration item opens frmCalibrationRpt prefilled from the
                        ' string the cell already holds; on OK the cell stores the string built
                        ' from the dialog's four selections.
                        Dim frmCal As New frmCalibrationRpt
                        With frmCal
                            clsCalibration.TryParseCalibrationString(Layouts(Me.cboLayout.Text).PageContents(Me.sclPage.Value)(intRow, intCol), .DefaultCalibration, .DefaultBranch, .DefaultStations, .DefaultParameters)
                            If .ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                                Layouts(Me.cboLayout.Text).PageContents(Me.sclPage.Value)(intRow, intCol) = _
                                    clsCalibration.GetCalibrationString(.cboCalibration.Text, .cboBranch.Text, .cboStation.Text, .cboParameter.Text)
                            Else
                                ' Setting SelectedIndex in code does not raise
                                ' SelectionChangeCommitted, so the stored cell value is set here
                                ' to match.
                                Me.GetCombo(intRow, intCol).SelectedIndex = 0
                                Layouts(Me.cboLayout.Text).PageContents(Me.sclPage.Value)(intRow, intCol) = Me.GetCombo(intRow, intCol).Text
                            End If
                        End With
                    Else
                        ' SelectionChangeCommitted is raised only by a user's choice, so the text
                        ' assignments in UpdatePage don't write back through here.
                        Layouts(Me.cboLayout.Text).PageContents(Me.sclPage.Value)(intRow, intCol) = Me.GetCombo(intRow, intCol).Text
                    End If

                    Exit Sub
                End If
            Next
        Next
    End Sub

    Private Sub sclPage_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles sclPage.ValueChanged
        ' A value of -1 indexes no page, so nothing is loaded.
        If Me.sclPage.Value = -1 Then Exit Sub

        Me.UpdatePage()
        Me.UpdateCaption()
    End Sub

    Private Sub btnRemovePage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRemovePage.Click
        Dim pageContents = Layouts(Me.cboLayout.Text).PageContents
        ' A layout keeps at least one page. Removing the last page lowers Maximum, which pulls
        ' Value down with it, and UpdatePage then shows the page now at that index.
        If pageContents.Count > 1 Then
            pageContents.RemoveAt(Me.sclPage.Value)
            Me.sclPage.Maximum -= 1
            Me.UpdatePage()
        Else
            WarningMsg("You must keep at least one page in your layout.")
        End If

        Me.UpdateCaption()
    End Sub

    Private Sub btnAddPage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddPage.Click
        ' The new page goes to the end and the scroller moves to it; the resulting ValueChanged
        ' event loads its cells through UpdatePage.
        Layouts(Me.cboLayout.Text).PageContents.Add(New clsPaneContents)
        Me.sclPage.Maximum += 1
        Me.sclPage.Value = Me.sclPage.Maximum

        Me.UpdateCaption()
    End Sub

    ''' <summary>
    ''' Copies the current page's entries, indexed by (column, row), into the combos of cells within
    ''' the chosen rows and columns; combos outside that range keep their old text.
    ''' </summary>
    Private Sub UpdatePage()
        With Layouts(Me.cboLayout.Text)
            For intRow As Integer = 0 To Val(Me.cboRows.Text) - 1
                For intCol As Integer = 0 To Val(Me.cboCols.Text) - 1
                    ' Stored calibration entries begin with the item's label and carry more text
                    ' after it; the combo is given only the label, which is the entry in its list.
                    If .PageContents(Me.sclPage.Value)(intCol, intRow).StartsWith("Calibration Stats...") Then
                        Me.GetCombo(intCol, intRow).Text = "Calibration Stats..."
                    Else
                        Me.GetCombo(intCol, intRow).Text = .PageContents(Me.sclPage.Value)(intCol, intRow)
                    End If
                Next
            Next
        End With
    End Sub

    Private Sub UpdateCaption()
        ' "&&" shows one ampersand, since a single one would mark a mnemonic; Value 0 with Maximum
        ' 2 reads "Page 1 of 3".
        Me.grpPreview.Text = String.Format("Preview && Pane Selection (Page {0} of {1}):", Me.sclPage.Value + 1, Me.sclPage.Maximum + 1)
    End Sub

    Private Sub btnHelp_Click(sender As System.Object, e As System.EventArgs) Handles btnHelp.Click
        ShowHelp(enumHelpManuals.Graph, enumHelpTopics.graph_sendimage)
    End Sub
End Class
