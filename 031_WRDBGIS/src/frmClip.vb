' Lets the user clip a raster or polygon layer on the map with a polygon layer, chosen by legend
' text in two combo boxes. Loading fills both lists, picks defaults and then restores saved
' choices. OK runs the clip that matches the source layer's type, then refreshes the map. If the
' source was the WRDB grid layer, it rebuilds that grid. It can also save the clipping layer's
' file to the project preferences.
Option Strict On
Imports DotSpatial.Symbology

Public Class frmClip

    Private Sub frmCreateRaster_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            Dim hasWRDBLayer As Boolean = False

            With cboSourceLayer.Items
                .Clear()
                ' Raster layers are listed before polygon layers. Layers with empty legend text
                ' are skipped, since layers are later looked up by that text.
                For Each layer In GISForm.GISMap.GetRasterLayers
                    If Not String.IsNullOrEmpty(layer.LegendText) Then .Add(layer.LegendText)
                Next
                For Each layer In GISForm.GISMap.GetPolygonLayers
                    If Not String.IsNullOrEmpty(layer.LegendText) Then .Add(layer.LegendText)
                    If layer.LegendText = WRDBGridLayerName Then hasWRDBLayer = True
                Next

                ' The WRDB grid layer is the preferred default source; failing that, the first
                ' listed layer is used.
                If hasWRDBLayer Then
                    cboSourceLayer.Text = WRDBGridLayerName
                ElseIf cboSourceLayer.Items.Count > 0 Then
                    cboSourceLayer.SelectedIndex = 0
                End If

            End With

            With cboPolyLayer.Items
                .Clear()
                For Each layer In GISForm.GISMap.GetPolygonLayers
                    ' The grid layer is left out so it can't be picked as the polygon that clips
                    ' it.
                    If Not String.IsNullOrEmpty(layer.LegendText) AndAlso Not layer.LegendText = WRDBGridLayerName Then .Add(layer.LegendText)
                Next
            End With
            If cboPolyLayer.Items.Count > 0 Then cboPolyLayer.SelectedIndex = 0

            ' Saved choices are restored after the defaults so they override them; this is skipped
            ' when either list is empty.
            If cboSourceLayer.Items.Count > 0 AndAlso cboPolyLayer.Items.Count > 0 Then GetControlValues("WRDBGIS", Me)

        Catch ex As Exception
            ErrorMsg("", ex)
        End Try
    End Sub

    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click
        Try
            ' If either list has no selection, the click does nothing and the form stays open.
            If cboSourceLayer.SelectedIndex = -1 OrElse cboPolyLayer.SelectedIndex = -1 Then Exit Sub

            Dim oClipPolyLayer As FeatureLayer = CType(GISForm.GetLayer(cboPolyLayer.Text), FeatureLayer)
            Dim oSourceLayer As Layer = CType(GISForm.GetLayer(cboSourceLayer.Text), Layer)

            ' Polygon sources go to the grid clipper; any other source is treated as a raster
            ' layer.
            If TypeOf oSourceLayer Is PolygonLayer Then
                clsGrid.ClipWithPolygon(CType(oSourceLayer, DotSpatial.Symbology.PolygonLayer), CType(oClipPolyLayer, DotSpatial.Symbology.PolygonLayer))
            Else
                clsRaster.ClipWithPolygon(CType(oSourceLayer, DotSpatial.Symbology.RasterLayer), oClipPolyLayer)
            End If

            ' A raster source is removed and added again from its file name, so the map reloads
            ' it; polygon sources stay in place.
            If Not TypeOf oSourceLayer Is PolygonLayer Then
                GISForm.GISMap.Layers.Remove(CType(oSourceLayer, DotSpatial.Controls.IMapLayer))
                GISForm.GISMap.AddLayer(CType(oSourceLayer, DotSpatial.Symbology.RasterLayer).Filename)
            End If
            GISForm.GISMap.Invalidate()
            GISForm.Refresh()
            GISForm.GISLegend.Refresh()

            SaveControlValues("WRDBGIS", Me)
            ' The grid is rebuilt only when the clipped layer is the very object held as the WRDB
            ' grid layer: weights first, then grid values, then the colour scheme.
            If WRDBProject IsNot Nothing AndAlso GISForm.WRDBGridLayer Is oSourceLayer Then
                If GISForm.WRDBGrid IsNot Nothing Then
                    With GISForm.WRDBGrid
                        .ComputeWeights(False)
                        .UpdateGrid("")
                        .CreateScheme(Double.MaxValue, Double.MinValue, False)
                    End With
                End If
            End If

            If WRDBProject IsNot Nothing AndAlso chkResetProjectClippingLayer.Visible AndAlso chkResetProjectClippingLayer.Checked Then
                WRDBProject.GisClippingLayerFilename = CType(GISForm.GetLayer(cboPolyLayer.Text), PolygonLayer).DataSet.Filename
                WRDBProject.SavePreferences()
            End If

            DialogResult = Windows.Forms.DialogResult.OK
            Close()

        Catch ex As Exception
            ErrorMsg("", ex)
        End Try
    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        DialogResult = Windows.Forms.DialogResult.Cancel
        Close()
    End Sub


    Private Sub cboSourceLayer_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboSourceLayer.SelectedIndexChanged
        ' The option to reset the project's clipping layer applies only to the WRDB grid layer
        ' with a project open; OK also checks that it is visible.
        chkResetProjectClippingLayer.Visible = WRDBProject IsNot Nothing AndAlso cboSourceLayer.Text = WRDBGridLayerName
    End Sub
End Class
