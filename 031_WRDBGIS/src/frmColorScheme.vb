' Edits a user-defined list of minimum values paired with named colors, held in
' GISForm.AnimationInfo.CustomScheme, through a two-column grid. That list is the shared state:
' the count spinner, auto-fill and file load rewrite it and then call FillGrid, which rebuilds the
' grid from it and discards any unapplied cell edits. Randomize changes only grid cells. Grid
' contents reach the list only through Apply, which copies each row back, sets OverrideScheme and
' redraws the map and legend. Save writes the grid rows to one INI section keyed by minimum value,
' and Load reads that section back into the list.
Imports System.IO
Imports System.Drawing

Public Class frmColorScheme

    Private dgvCategories As Controls.DGVEditor
    ''' <summary>
    ''' Supplies random picks from the color column's list when categories are added or randomized.
    ''' </summary>
    Private rand As New Random(My.Computer.Clock.TickCount)
    Private Const SectionName As String = "CustomScheme"

    Private Sub frmColorScheme_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        SaveWindowPos("WRDBGIS", Me)
    End Sub

    Private Sub frmColorScheme_Load(sender As Object, e As EventArgs) Handles Me.Load
        GetWindowPos("WRDBGIS", Me)
        'Enable monitor of when user changes data in table
        dgvCategories = New Controls.DGVEditor(dgCategories)
        With dgvCategories
            .SetHeadings("Min Value~Assigned Color", True, GISForm.AnimationInfo.CustomScheme.Count, False)
            ' Column 1 becomes a color list, and its SortedColors are the choices that the random
            ' and closest-color code pick from.
            .SetColumnFormat(WRDB.Controls.DGVEditor.enumColumnTypes.cltListColor, 1, True)
            .DataGridView.Columns(0).DefaultCellStyle.Format = "0.000"
        End With
        'Fill in entries
        FillGrid()
    End Sub

    Private Sub udNumCat_ValueChanged(sender As Object, e As EventArgs) Handles udNumCat.ValueChanged
        ' Lowering the spinner trims entries from the end; for example, with 5 entries and a value
        ' of 3, the entries at indexes 3 and 4 are removed.
        If GISForm.AnimationInfo.CustomScheme.Count > udNumCat.Value Then GISForm.AnimationInfo.CustomScheme.RemoveRange(CInt(udNumCat.Value), CInt(GISForm.AnimationInfo.CustomScheme.Count - udNumCat.Value))
        ' Raising the spinner appends entries whose minimum is their index, so growing from 3 to 5
        ' adds 3.0 and 4.0, each with a random color.
        For ctr As Decimal = GISForm.AnimationInfo.CustomScheme.Count To udNumCat.Value - 1
            Dim colors As List(Of Color) = DirectCast(dgCategories.Columns(1), Controls.DataGridViewColorPickerColumn).SortedColors
            GISForm.AnimationInfo.CustomScheme.Add(Tuple.Create(CDbl(ctr), colors(rand.Next(colors.Count))))
        Next
        FillGrid()
    End Sub

    Private Sub FillGrid()
        With dgvCategories
            .DataGridView.Rows.Clear()
            For Each cat In GISForm.AnimationInfo.CustomScheme
                .AddRowItems(cat.Item1, cat.Item2.Name)
            Next
        End With
        ' NumericUpDown rejects a Value above Maximum, so the limit is raised first for loaded or
        ' auto-filled lists that are longer than the spinner's range.
        If udNumCat.Maximum < GISForm.AnimationInfo.CustomScheme.Count Then udNumCat.Maximum = GISForm.AnimationInfo.CustomScheme.Count
        udNumCat.Value = GISForm.AnimationInfo.CustomScheme.Count
    End Sub

    Private Sub btnApply_Click(sender As Object, e As EventArgs) Handles btnApply.Click
        ' Assumes the grid has exactly one row per list entry, because this replaces entries by
        ' index and adds none.
        For row As Integer = 0 To dgCategories.Rows.Count - 1
            With dgCategories.Rows(row)
                GISForm.AnimationInfo.CustomScheme(row) = Tuple.Create(CType(.Cells(0).Value, Double), Color.FromName(CStr(.Cells(1).Value)))
            End With
        Next
        GISForm.AnimationInfo.OverrideScheme = True
        ' A data layer means polygons are coloured; otherwise the grid surface and its scheme are
        ' rebuilt.
        If GISForm.AnimationInfo.DataLayer IsNot Nothing Then
            GISForm.RefreshPolygons()
        Else
            GISForm.RefreshGrid()
            GISForm.CreateGridScheme()
        End If
        GISForm.DrawLegend()

    End Sub

    Private Sub btnClose_Click(sender As Object, e As EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub lnkAutoFill_Click(sender As Object, e As EventArgs) Handles lnkAutoFill.Click
        With GISForm.AnimationInfo
            Dim numCat As Integer = CInt(udNumCat.Value)
            .CustomScheme.Clear()
            For ctr As Integer = 0 To numCat - 1
                'Add the color value based on the gradient color scheme
                Dim categoryColor As Color = ClosestKnownColor(GISForm.GradientColor(CSng(If(numCat > 1, ctr * 1 / (numCat - 1), 0))))
                Dim itemMin As Double
                ' Equal-width bins: Min 0, Max 10 and 4 categories give a width of 2.5 and
                ' minimums of 0, 2.5, 5 and 7.5.
                Dim itemRange As Double = (.MaxValue - .MinValue) / (numCat)
                ' An infinite or NaN span from the min and max values falls back to a bin width of
                ' 100.
                If Double.IsNaN(itemRange) Or Double.IsInfinity(itemRange) Then itemRange = 100
                itemMin = .MinValue + (ctr * itemRange)
                .CustomScheme.Add(Tuple.Create(itemMin, categoryColor))
            Next
        End With
        FillGrid()
    End Sub

    ''' <summary>
    ''' Picks the list color with the smallest squared RGB distance, ignoring alpha; if the list is
    ''' empty, the default Color is returned.
    ''' </summary>
    Private Function ClosestKnownColor(ExactColor As Color) As Color
        Dim resultDistance As Double = Double.MaxValue
        Dim resultColor As Color
        For Each knownColor As Color In DirectCast(dgCategories.Columns(1), Controls.DataGridViewColorPickerColumn).SortedColors
            Dim Distance As Double = ((CInt(knownColor.R) - ExactColor.R) ^ 2) + ((CInt(knownColor.G) - ExactColor.G) ^ 2) + ((CInt(knownColor.B) - ExactColor.B) ^ 2)
            ' A strict less-than keeps the first of tied colors in SortedColors order, and
            ' Transparent is never chosen.
            If Distance < resultDistance And knownColor <> Color.Transparent Then
                resultColor = knownColor
                resultDistance = Distance
            End If
        Next
        Return resultColor
    End Function

    Private Sub lnkRandomize_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lnkRandomize.LinkClicked
        Dim colors As List(Of Color) = DirectCast(dgCategories.Columns(1), Controls.DataGridViewColorPickerColumn).SortedColors
        ' Only cells change here, and the list picks them up on Apply.
        For row As Integer = 0 To dgCategories.RowCount - 1
            dgCategories.Item(1, row).Value = colors(rand.Next(colors.Count)).Name
        Next
    End Sub

    Private Sub btnLoad_Click(sender As Object, e As EventArgs) Handles btnLoad.Click
        Try
            Dim odlg As New OpenFileDialog()
            odlg.AddExtension = True
            odlg.CheckFileExists = True
            odlg.CheckPathExists = True
            odlg.DefaultExt = ".GISLyr"
            odlg.Filter = "GIS Layer Colors|*.GISLyr"
            odlg.Multiselect = False
            If odlg.ShowDialog(Me) = System.Windows.Forms.DialogResult.OK Then
                ' Parsing into a separate list means a bad key throws before the current scheme is
                ' cleared, leaving it intact.
                Dim newScheme As New List(Of Tuple(Of Double, Color))
                Dim ini As New IniFile.clsIniFile(odlg.FileName, False)
                Dim FileVersion As Integer = CInt(Val(ini.GetKeyText(SectionName, "Version", CStr(1))))
                For Each kname In ini.GetKeyNames(SectionName)
                    ' Each key other than Version is a minimum value parsed with the invariant
                    ' culture, and its text is a color name.
                    If kname <> "Version" Then newScheme.Add(Tuple.Create(Double.Parse(CStr(kname), System.Globalization.CultureInfo.InvariantCulture), Color.FromName(ini.GetKeyText(SectionName, CStr(kname)))))
                Next
                GISForm.AnimationInfo.CustomScheme.Clear()
                GISForm.AnimationInfo.CustomScheme.AddRange(newScheme)
                ini = Nothing
                FillGrid()
            End If
            odlg.Dispose()
            odlg = Nothing
        Catch ex As Exception
            ErrorMsg("", ex)
        End Try
    End Sub

    Private Sub btnSave_Click(sender As Object, e As EventArgs) Handles btnSave.Click
        Try
            Dim sdlg As New SaveFileDialog()
            sdlg.AddExtension = True
            sdlg.CheckFileExists = False
            sdlg.CheckPathExists = True
            sdlg.CreatePrompt = False
            sdlg.DefaultExt = ".GISLyr"
            sdlg.Filter = "GIS Layer Colors|*.GISLyr"
            sdlg.OverwritePrompt = True
            If sdlg.ShowDialog(Me) = System.Windows.Forms.DialogResult.OK Then
                'Create new file (remove old file)
                If My.Computer.FileSystem.FileExists(sdlg.FileName) Then My.Computer.FileSystem.DeleteFile(sdlg.FileName)
                Dim ini As New IniFile.clsIniFile(sdlg.FileName, True)
                ini.SetKeyText(SectionName, "Version", "1", "alwayscreate")
                For row As Integer = 0 To dgCategories.Rows.Count - 1
                    ' Keys use N3 with the invariant culture, so 1234.5 becomes "1,234.500";
                    ' Double.Parse on load accepts the thousands separator. Grid cells are
                    ' written, not the list, so unapplied edits are saved.
                    ini.SetKeyText(SectionName, CType(dgCategories.Rows(row).Cells(0).Value, Double).ToString("N3", System.Globalization.CultureInfo.InvariantCulture), CStr(dgCategories.Rows(row).Cells(1).Value), "alwayscreate")
                Next
                ini.Save("")
                ini = Nothing
            End If

            sdlg.Dispose()
            sdlg = Nothing
        Catch ex As Exception
            ErrorMsg("", ex)
        End Try
    End Sub

End Class
