Imports System.IO
Imports DotSpatial.Controls
Imports DotSpatial.Data
Imports DotSpatial.Symbology

Public Class frmCreateGrid
    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click
        Dim Grid As clsGrid

        Me.Hide() ' hide this form to avoid conflict when performing geoprocessing work below

        ' Prompt user to select a shapefile to save grid results to
        Dim Filename As String = GetSetting("WRDBGIS", Me.Name, "Filename", "")

        Dim SaveDlg As New SaveFileDialog
        SaveDlg.Filter = DataManager.DefaultDataManager.VectorWriteFilter
        SaveDlg.AddExtension = True
        SaveDlg.DefaultExt = ".shp"
        SaveDlg.OverwritePrompt = True
        SaveDlg.Title = "Create Grid Layer"
        If Not String.IsNullOrEmpty(Filename) Then
            SaveDlg.InitialDirectory = Path.GetDirectoryName(Filename)
            SaveDlg.FileName = System.IO.Path.GetFileName(Filename)
        End If
        If SaveDlg.ShowDialog(Me) = DialogResult.OK Then
            ' Forces a .shp extension whatever file type the filter selected.
            Filename = System.IO.Path.ChangeExtension(SaveDlg.FileName, ".shp")

            ' Create grid object --------------------------------------------------------
            WriteProgress(GISForm, "Creating grid...")
            ' Val gives 0 for blank or non-numeric text, and per the help text a zero maximum
            ' distance means no distance limit. cboCellSize index 0 means cell size in map units
            ' and 1 means number of cells.
            Grid = New clsGrid(DirectCast(GISForm.GetLayer(cboLayerSource.Text), FeatureLayer), cboField.Text, Filename,
                               cboCellSize.SelectedIndex, udCellSize.Value, cboMethod.SelectedIndex,
                               udNumPts.Value, CDbl(Val(txtMaxDist.Text)), udExponent.Value, chkIntersect.Checked, CDbl(Val(txtTolerance.Text)), udIterations.Value,
                               udNumCat.Value, DirectCast(GISForm.GetLayer(cboLayerClip.Text), FeatureLayer), Me.chkSimplify.Checked)
            Dim Lyr As FeatureLayer = Grid.CreateGrid() ' create new empty vector grid layer
            ' Leaves without saving settings or setting DialogResult.
            If Lyr Is Nothing Then
                WriteProgress(GISForm) ' turn off progress indicators
                Exit Sub
            End If

            ' Only index 1 runs smoothing; any other index, including -1, runs inverse distance
            ' weighting.
            If cboMethod.SelectedIndex = 1 Then
                'Iterative Smoothing method: interpolate grid values from data points
                WriteProgress(GISForm, "Interpolating grid values using iterative smoothing method...")
                Grid.InterpolateGrid()
                GISForm.MoveBelowPolylineLayers(Lyr) ' place new layer below polyline layers in legend
                Grid.lyrGrid = Lyr

            Else
                ' Inverse distance method: Determine weighting factors (these are unaffected by cell or offset adjustments)
                WriteProgress(GISForm, "Computing spatial weights...")
                Grid.ComputeWeights(False)
                GISForm.MoveBelowPolylineLayers(Lyr) ' place new layer below polyline layers in legend
                Grid.lyrGrid = Lyr

                ' Update Grid
                WriteProgress(GISForm, "Updating grid using inverse distance method...")
                Grid.UpdateGrid("")
            End If

            ' Update the raster coloring attributes
            WriteProgress(GISForm, "Creating grid color scheme...")
            Grid.CreateScheme(Double.MaxValue, Double.MinValue, False)

            WriteProgress(GISForm) ' turn off progress indicators
            Grid = Nothing

            GISForm.Refresh()
            GISForm.GISLegend.Refresh()
        End If
        ' Runs even when the save dialog was cancelled, so the next dialog reopens on the last
        ' name shown.
        SaveSetting("WRDBGIS", Me.Name, "Filename", SaveDlg.FileName)

        SaveDlg = Nothing

        ' Save form settings
        SaveControlValues("WRDBGIS", Me)

        ' If WRDB project is present then update its clipping layer preference
        If Not WRDBProject Is Nothing Then
            If Me.chkResetProjectClippingLayer.Visible AndAlso Me.chkResetProjectClippingLayer.Checked Then
                ' Only a polygon clipping layer is stored, because its dataset's file name
                ' is what gets stored in the project preferences.
                Dim ClipLayer As PolygonLayer = TryCast(GISForm.GetLayer(cboLayerClip.Text), PolygonLayer)
                If ClipLayer IsNot Nothing Then
                    WRDBProject.GisClippingLayerFilename = CType(ClipLayer.DataSet, IFeatureSet).Filename
                    WRDBProject.SavePreferences()
                End If
            End If

        End If

        ' Reported as OK even if the save dialog was cancelled.
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub
    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub cboLayerSource_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboLayerSource.SelectedIndexChanged

        ' Compile list of possible attribute fields into cboField combobox
        If Not cboLayerSource.SelectedIndex = -1 Then
            With cboField.Items
                .Clear()
                Dim Featureset As FeatureSet = GetFeatureSet(GISForm.GISMap, cboLayerSource.Text)
                If Not Featureset Is Nothing Then
                    For i As Integer = 0 To Featureset.DataTable.Columns.Count - 1
                        Dim DataType As Type = Featureset.DataTable.Columns(i).DataType
                        Dim FieldName As String = Featureset.DataTable.Columns(i).ColumnName
                        ' Only Double, Single and Integer columns are offered. Other numeric types
                        ' such as Long or Decimal are not listed.
                        If DataType Is GetType(Double) Or DataType Is GetType(Single) Or DataType Is GetType(Integer) Then .Add(FieldName)
                    Next i
                    ' Clearing the list drops any selection, so this selects the first numeric
                    ' field.
                    If cboField.Text = "" And cboField.Items.Count > 0 Then cboField.SelectedIndex = 0
                    chkResetProjectClippingLayer.Visible = ((Not WRDBProject Is Nothing AndAlso cboLayerSource.Text = WRDBGridLayerName))
                End If
            End With
        End If
    End Sub

    Private Sub frmCreateGrid_Load(sender As Object, e As EventArgs) Handles Me.Load

        ' Fill available layers to use for clipping and for layer to derive values from (like stations or grid layer)
        For i As Integer = 1 To 2
            ' Choose is 1-based: pass 1 fills the source list, pass 2 the clipping list.
            Dim cbo As ComboBox = DirectCast(Choose(i, cboLayerSource, cboLayerClip), ComboBox)
            With cbo.Items
                .Clear()
                If i = 2 Then .Add("<No Clipping Performed>")

                ' Add polygon layers
                For Each iLayer As IMapPolygonLayer In GISForm.GISMap.GetPolygonLayers
                    If Not String.IsNullOrEmpty(iLayer.LegendText) Then .Add(iLayer.LegendText)
                Next iLayer

                ' Add line/point layers
                For Each iLayer As IMapPointLayer In GISForm.GISMap.GetPointLayers
                    If Not String.IsNullOrEmpty(iLayer.LegendText) Then .Add(iLayer.LegendText)
                Next iLayer

                ' Look for WRDB preset layers
                If cbo.Items.Contains(Choose(i, WRDBStationsLayerName, WRDBGridLayerName)) Then cbo.Text = Choose(i, WRDBStationsLayerName, WRDBGridLayerName)

            End With
        Next i

        ' Set defaults
        udNumPts.Value = 5
        ' Defaults are set before GetControlValues so saved values override them.
        udCellSize.Value = 50
        txtMaxDist.Text = 500
        udNumCat.Value = 50

        ' Exits before saved settings are loaded, leaving the defaults in place.
        If cboLayerSource.Items.Count = 0 Then
            WarningMsg("No suitable layers were found that would allow grid creation.")
            Exit Sub
        End If

        ' Setting cboLayerSource during load already auto-picked the first field. Clear it so only
        ' saved settings choose one.
        cboField.SelectedIndex = -1

        ' Load form settings
        GetControlValues("WRDBGIS", Me)
    End Sub

    Private Sub cboMethod_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboMethod.SelectedIndexChanged
        ' Batches the visibility changes into one relayout.
        Me.SuspendLayout()
        ' Any index other than 0, including -1, shows the smoothing controls.
        Dim IDW As Boolean = cboMethod.SelectedIndex = 0
        lblExponent.Visible = IDW : udExponent.Visible = IDW
        lblNumPts.Visible = IDW : udNumPts.Visible = IDW
        lblMaxDist.Visible = IDW : txtMaxDist.Visible = IDW
        chkIntersect.Visible = IDW
        chkSimplify.Visible = IDW

        lblTolerance.Visible = Not IDW : txtTolerance.Visible = Not IDW
        lblIterations.Visible = Not IDW : udIterations.Visible = Not IDW
        Me.ResumeLayout()
    End Sub


End Class
