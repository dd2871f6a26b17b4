' Interpolates a numeric attribute of a feature layer onto a raster grid by inverse-distance
' weighting, and also builds contour lines, color schemes and polygon clips for rasters.
' CreateRaster runs the sequence: it creates or converts the grid, ComputeWeights fills the shared
' lstNeighbors table with each cell's nearest features and their normalized weights, UpdateGrid
' applies those weights to the field values, and the raster is saved. ComputeWeights must run
' before UpdateGrid on the same outputRaster, because the table is sized from it. Grid row r is
' counted from the top, so its center lies at Yllcenter plus (NumRows-1-r) cell heights.
Imports DotSpatial.Controls
Imports DotSpatial.Data
Imports DotSpatial.Symbology
Imports DotSpatial.Topology

Public Class clsRaster

    Private lyrFeature As FeatureLayer = Nothing
    Private FieldName As String = ""
    Private RasterName As String = ""
    Private CellSize As Double = 50.0#
    Private NumClosestPoints As Integer = 5
    Private MaxDistance As Double = 500.0#
    Private IDWExponent As Integer = 1
    ''' <summary>
    ''' Indexed (column, row), not (row, column). Each list holds pairs of a feature index and its
    ''' normalized weight. A cell stays Nothing when it held NoDataValue during ComputeWeights, and
    ''' UpdateGrid turns such cells back into NoDataValue.
    ''' </summary>
    Private lstNeighbors As List(Of Tuple(Of Integer, Double))(,)
    Private outputRaster As Raster = Nothing

    Public Enum enumWContourInterpolation
        IDW
        Cressman
    End Enum

    Sub New(ByVal lyrFeature As FeatureLayer, ByVal FieldName As String, ByVal RasterFileName As String, CellSize As Double, NumClosestPoints As Integer, MaxDistance As Double, IDWExponent As Integer)
        Me.lyrFeature = lyrFeature
        Me.FieldName = FieldName
        Me.RasterName = RasterFileName
        Me.CellSize = CellSize
        Me.NumClosestPoints = NumClosestPoints
        Me.MaxDistance = MaxDistance
        Me.IDWExponent = IDWExponent
    End Sub

    Function CreateRaster() As Raster

        Try
            If TypeOf lyrFeature Is MapPointLayer Then
                Dim misscat(0) As String
                ' Point layers get a fresh grid whose size is rounded up by one. For example, an
                ' extent 1000 high and 730 wide with CellSize 50 gives Int(20)+1 = 21 rows and
                ' Int(14.6)+1 = 15 columns.
                outputRaster = Raster.CreateRaster(RasterName, Nothing, Int(lyrFeature.DataSet.Extent.Height / CellSize) + 1, Int(lyrFeature.DataSet.Extent.Width / CellSize) + 1, 1, GetType(Double), misscat)
                outputRaster.Bounds = New RasterBounds(outputRaster.NumRows, outputRaster.NumColumns, lyrFeature.DataSet.Extent)
            Else
                ' Non-point layers are rasterized from their own geometry. Cells the features do
                ' not cover can hold NoDataValue, and ComputeWeights then skips those cells.
                outputRaster = DotSpatial.Analysis.VectorToRaster.ToRaster(lyrFeature.DataSet, CellSize, FieldName, RasterName)
            End If

            outputRaster.Projection = lyrFeature.Projection
            ComputeWeights()
            UpdateGrid()
            ' The weights use only coordinates, so the projection the saved raster carries is the
            ' one assigned here, not the layer's.
            outputRaster.Projection = modGIS.ProjectProjection
            outputRaster.Save()

        Catch ex As Exception
            ' On failure the message is reported and outputRaster is still returned, so the caller
            ' may get Nothing or a partly filled grid.
            ErrorMsg("", ex)
        End Try
        Return outputRaster
    End Function

    Function CreateRasterWContour(WContourInterpolation As enumWContourInterpolation) As Raster
        Return Nothing
    End Function

    Function CreateContours(ByVal raster As Raster) As FeatureSet

        WriteProgress(GISForm, "Computing contours...")
        Dim mtx(,) As Double, yAxisVal As Double()
        Dim xAxisVal() As Double, nodType(,) As Integer, ctrLineLst As List(Of wContour.Border)
        Dim lstPolyLine As List(Of wContour.PolyLine), newFeatSet As FeatureSet, yAxisAxis As Double
        Dim i, j As Integer, lst() As Double

        ReDim mtx(raster.NumRows - 1, raster.NumColumns - 1)
        ReDim xAxisVal(raster.NumColumns - 1)
        ReDim yAxisVal(raster.NumRows - 1)

        'Setting X and Y Coordinate Axis Values
        For i = 0 To raster.NumRows - 1
            ' Row 0 gets the lowest y here, even though raster row 0 is the top row elsewhere in
            ' this class. The mirroring below undoes this.
            yAxisVal(i) = raster.Yllcenter + i * raster.CellHeight
        Next

        For j = 0 To raster.NumColumns - 1
            xAxisVal(j) = raster.Xllcenter + j * raster.CellWidth
        Next


        For i = 0 To raster.NumRows - 1
            For j = 0 To raster.NumColumns - 1
                mtx(i, j) = raster.Value(i, j)
            Next
        Next

        'Setting the number of contour lines to be tracked and their values
        ReDim lst(CInt(raster.Maximum) - CInt(raster.Minimum + 1) + 1)
        For i = 0 To lst.Count - 1
            lst(i) = CInt(raster.Minimum + 1) + i
        Next

        ' nodType is passed into TracingBorders and then handed on, as it stands afterwards, to
        ' TracingContourLines.
        ReDim nodType(1, 1)

        ctrLineLst = wContour.Contour.TracingBorders(mtx, xAxisVal, yAxisVal, nodType, raster.NoDataValue)
        lstPolyLine = wContour.Contour.TracingContourLines(mtx, xAxisVal, yAxisVal, lst.Count, lst, raster.NoDataValue, ctrLineLst, nodType)

        newFeatSet = New FeatureSet(FeatureType.Line)

        newFeatSet.DataTable.Columns.Add("Value", GetType(Double))

        ' This is the midpoint between the lowest and highest row centers. Reflecting y about it
        ' swaps row i with row NumRows-1-i. For example, Yllcenter 100, CellHeight 10 and 5 rows
        ' give 120, so a traced y of 100 becomes 140.
        yAxisAxis = raster.Yllcenter + (raster.NumRows - 1) * raster.CellHeight / 2

        For Each wline As wContour.PolyLine In lstPolyLine
            Dim linePoints As New List(Of DotSpatial.Topology.Point)
            For Each worldPoint As wContour.PointD In wline.PointList
                linePoints.Add(New Point(worldPoint.X, (2 * yAxisAxis) - worldPoint.Y))
            Next
            Dim lnstr As New LineString(linePoints)
            newFeatSet.AddFeature(lnstr)
            ' This relies on AddFeature having just appended the line's data row as the last row
            ' of the table.
            newFeatSet.DataTable.Rows(newFeatSet.DataTable.Rows.Count - 1)("Value") = wline.Value
        Next

        newFeatSet.InvalidateEnvelope()
        newFeatSet.InitializeVertices()
        newFeatSet.InitializeVertices()
        newFeatSet.UpdateExtent()

        newFeatSet.Projection = raster.Projection

        WriteProgress(GISForm)
        Return newFeatSet
    End Function

    Private Sub ComputeWeights()
        ' Both ComputeWeights and UpdateGrid stop here on an empty layer, so lstNeighbors is never
        ' allocated and UpdateGrid never reads it.
        If lyrFeature.DataSet.NumRows() = 0 Then Exit Sub

        ReDim lstNeighbors(outputRaster.NumColumns - 1, outputRaster.NumRows - 1)
        Dim TotalPoints As Integer = 0
        Dim MaxDist As Double = 0
        Dim ptLst As New List(Of Coordinate)

        For i = 0 To lyrFeature.DataSet.Features.Count - 1
            Dim Feat As IFeature = lyrFeature.DataSet.Features(i)

            If TypeOf lyrFeature Is MapPointLayer Then
                ' ptLst is filled in feature order, so an index stored in lstNeighbors is also the
                ' index into DataSet.Features that UpdateGrid reads back.
                ptLst.Add(Feat.Coordinates(0))
            Else
                ptLst.Add(Feat.Centroid.Coordinates(0))
                ' The largest polygon envelope counts, and MaxDist is never below MaxDistance.
                MaxDist = Math.Max(MaxDist, Math.Max(MaxDistance, Math.Max(Feat.Envelope.Height, Feat.Envelope.Width)))
            End If

            Feat = Nothing
        Next
        ' Point layers never raise MaxDist in the loop, so they use MaxDistance as their search
        ' radius.
        If MaxDist = 0 Then MaxDist = MaxDistance

        Dim Sw As New Stopwatch()
        Sw.Start()
        WriteProgress(GISForm, "Creating raster...")

        ' Each iteration writes only the lstNeighbors entries of its own row, so rows do not touch
        ' each other's cells.
        Parallel.For(0, outputRaster.NumRows, Sub(r As Integer)
                                                  TotalPoints += 1
                                                  For j = 0 To outputRaster.NumColumns - 1
                                                      If outputRaster.Value(r, j) <> outputRaster.NoDataValue Then
                                                          Dim x As Double = outputRaster.Xllcenter + (j * outputRaster.CellWidth)
                                                          Dim y As Double = outputRaster.Yllcenter + ((outputRaster.NumRows - 1 - r) * outputRaster.CellHeight)
                                                          Dim coord As New Coordinate(x, y)

                                                          ' The comparer never reports two distances as equal,
                                                          ' so two features at the same distance both get
                                                          ' their own entry instead of a duplicate-key
                                                          ' exception on Add.
                                                          Dim dct As New SortedDictionary(Of Double, Integer)(New DistanceComparer())

                                                          For i = 0 To ptLst.Count - 1
                                                              ' The first NumClosestPoints features are added
                                                              ' whatever their distance. This keeps the dictionary
                                                              ' from starting empty, and the loop below still
                                                              ' rejects any of them at MaxDist or farther.
                                                              If dct.Count < NumClosestPoints Then
                                                                  dct.Add(coord.Distance(ptLst(i)), i)
                                                              Else
                                                                  ' This cheap box test on x and y skips the
                                                                  ' square-root distance for points clearly outside
                                                                  ' the radius.
                                                                  If Math.Abs(ptLst(i).X - x) > MaxDist OrElse Math.Abs(ptLst(i).Y - y) > MaxDist Then Continue For
                                                                  If coord.Distance(ptLst(i)) < MaxDist Then
                                                                      dct.Add(coord.Distance(ptLst(i)), i)
                                                                  End If
                                                              End If
                                                          Next
                                                          lstNeighbors(j, r) = New List(Of Tuple(Of Integer, Double))
                                                          Dim lst As List(Of Tuple(Of Integer, Double)) = lstNeighbors(j, r)

                                                          Dim totalweight As Double = 0
                                                          For Each pair In dct
                                                              If lst.Count < NumClosestPoints AndAlso pair.Key < MaxDist Then
                                                                  ' Entries come out in ascending distance, so a zero
                                                                  ' distance means the cell center sits on a feature.
                                                                  ' That feature alone then takes the full weight
                                                                  ' instead of dividing by zero.
                                                                  If pair.Key = 0 Then
                                                                      lst.Clear()
                                                                      lst.Add(Tuple.Create(pair.Value, 1.0))
                                                                      totalweight = 1
                                                                      Exit For
                                                                  End If
                                                                  ' Weight is 1/d^IDWExponent. With exponent 1 and
                                                                  ' distances 10 and 20, the raw weights 0.1 and 0.05
                                                                  ' sum to 0.15 and normalize to about 0.667 and
                                                                  ' 0.333.
                                                                  Dim wt As Double = 1 / pair.Key ^ IDWExponent
                                                                  totalweight += wt
                                                                  lst.Add(Tuple.Create(pair.Value, wt))
                                                                  If lst.Count = NumClosestPoints Then Exit For
                                                              End If
                                                          Next

                                                          ' If no feature lies within MaxDist, the list stays
                                                          ' empty. UpdateGrid then writes 0 for that cell, not
                                                          ' NoDataValue.
                                                          If totalweight > 0 Then
                                                              For k = 0 To lst.Count - 1
                                                                  lst(k) = Tuple.Create(lst(k).Item1, lst(k).Item2 / totalweight)
                                                              Next k
                                                          End If
                                                      End If
                                                  Next j
                                              End Sub)
        WriteProgress(GISForm)

    End Sub

    ''' <summary>
    ''' Update raster grid using weights and lstNeighbors
    ''' </summary>
    ''' <remarks></remarks>
    Sub UpdateGrid()
        If lyrFeature.DataSet.NumRows() = 0 Then Exit Sub

        Dim Sw As New Stopwatch()
        Sw.Start()
        Parallel.For(0, outputRaster.NumRows, Sub(r As Integer)
                                                  For j = 0 To outputRaster.NumColumns - 1
                                                      Dim total As Double = 0
                                                      If lstNeighbors(j, r) Is Nothing Then
                                                          total = outputRaster.NoDataValue
                                                      Else
                                                          For Each neigbor In lstNeighbors(j, r)
                                                              ' The cell value is the weighted sum of the
                                                              ' neighbors' FieldName values. The weights sum to 1,
                                                              ' so the result is a weighted average. Neighbor
                                                              ' indices must still match the feature order used in
                                                              ' ComputeWeights.
                                                              Dim f As Feature = lyrFeature.DataSet.Features(neigbor.Item1)
                                                              total += TestNull(f.DataRow(Me.FieldName), 0) * neigbor.Item2
                                                          Next
                                                      End If
                                                      outputRaster.Value(r, j) = total
                                                  Next j
                                              End Sub)
    End Sub

    Friend Shared Sub CreateScheme(lyrRaster As DotSpatial.Symbology.RasterLayer)
        Try
            With GISForm.AnimationInfo
                Dim nsymb As RasterSymbolizer = New RasterSymbolizer()
                Dim Scheme As New ColorScheme
                Scheme.SuspendChangeEvent()
                Scheme.SuspendEvents()
                ' When OverrideScheme is set, no categories are added and an empty scheme is
                ' assigned to the layer.
                If Not .OverrideScheme Then

                    Dim nbreaks As Integer = 3

                    Dim min As Double = .MinValue
                    Dim max As Double = .MaxValue
                    ' A stored range of 0 to 0 is taken as unset, so the raster layer's own
                    ' minimum and maximum are used instead.
                    If min = max AndAlso min = 0 Then
                        min = lyrRaster.Minimum
                        max = lyrRaster.Maximum
                    End If

                    ' The range is split into three equal bands. For example, 0 to 30 gives 0-10,
                    ' 10-20 and 20-30. Each band blends from Colors(i+1) to Colors(i+2), so the
                    ' palette is read at indices 1 through 4.
                    For i As Short = 0 To nbreaks - 1
                        Dim div As Double = (max - min) / nbreaks
                        Dim startval As Double = min + (div * i)
                        Dim endval As Double = startval + div

                        Dim c As New ColorCategory(startval, endval, .Colors(i + 1), .Colors(i + 2))
                        c.LegendText = String.Format("{0:N2} - {1:N2}", startval, endval)
                        Scheme.AddCategory(c)
                    Next
                End If

                ' Events stay suspended while categories are added and are resumed before the
                ' scheme is handed to the symbolizer.
                Scheme.ResumeChangeEvent()
                Scheme.ResumeEvents()

                nsymb.Scheme = Scheme
                lyrRaster.Symbolizer = nsymb
                GISForm.GISMap.Refresh()
            End With
        Catch ex As Exception
            ErrorMsg("", ex)
        End Try
    End Sub

    ''' <summary>
    ''' Blanks every cell whose center lies outside Poly. It only changes outputRaster in memory and
    ''' does not save it.
    ''' </summary>
    Friend Sub ClipWithPolygon(Poly As Polygon)

        Parallel.For(0, outputRaster.NumRows, Sub(b As Integer)
                                                   For i = 0 To outputRaster.NumColumns - 1
                                                       Dim pt As Point = New Point(outputRaster.Xllcenter + (i * outputRaster.CellWidth), outputRaster.Yllcenter + ((outputRaster.NumRows - 1 - b) * outputRaster.CellHeight))
                                                       If outputRaster.Value(b, i) <> outputRaster.NoDataValue AndAlso Not Poly.Contains(pt) Then outputRaster.Value(b, i) = outputRaster.NoDataValue
                                                   Next
                                               End Sub)
    End Sub

    Friend Shared Sub ClipWithPolygon(lyrRaster As RasterLayer, lyrPoly As FeatureLayer)
        Try
            Parallel.For(0, lyrRaster.DataSet.NumRows, Sub(r As Integer)
                                                           For i = 0 To lyrRaster.DataSet.NumColumns - 1
                                                               Dim pt As Point = New Point(lyrRaster.DataSet.Xllcenter + (i * lyrRaster.DataSet.CellWidth), lyrRaster.DataSet.Yllcenter + ((lyrRaster.DataSet.NumRows - r - 1) * lyrRaster.DataSet.CellHeight))
                                                               Dim contained As Boolean = False
                                                               For Each feat In lyrPoly.DataSet.Features
                                                                   ' The NoData check comes first, so the cast to
                                                                   ' Polygon runs only for cells that hold data. A
                                                                   ' non-polygon feature throws here and is reported by
                                                                   ' the Catch.
                                                                   If lyrRaster.DataSet.Value(r, i) <> lyrRaster.DataSet.NoDataValue AndAlso DirectCast(feat.BasicGeometry, Polygon).Contains(pt) Then
                                                                       contained = True
                                                                       Exit For
                                                                   End If
                                                               Next
                                                               ' Cells already at NoDataValue never count as
                                                               ' contained, so they are simply written as
                                                               ' NoDataValue again.
                                                               If Not contained Then lyrRaster.DataSet.Value(r, i) = lyrRaster.DataSet.NoDataValue
                                                           Next
                                                       End Sub)
            ' The clipped raster is saved before the Finally runs.
            lyrRaster.DataSet.Save()
        Catch ex As Exception
            ErrorMsg("", ex)
        Finally
            WriteProgress(GISForm)
        End Try
    End Sub

    Private Class DistanceComparer
        Implements IComparer(Of Double)

        ''' <summary>
        ''' Returning 1 for equal values makes ties sort after the existing key. Because no two keys
        ''' ever compare equal, this ordering is only usable for sorted insertion and iteration,
        ''' never for key lookups.
        ''' </summary>
        Public Function Compare(x As Double, y As Double) As Integer Implements IComparer(Of Double).Compare
            If x < y Then Return -1
            Return 1
        End Function
    End Class

End Class
