' Builds a polygon grid of cells over the extent of a clipping layer, saves it as a shapefile
' added to the map, and fills each cell's "Result" field from point or polygon source features. A
' caller first runs CreateGrid, which stores the new layer in lyrGrid. Then either InterpolateGrid
' runs a relaxation over a cell array with source values held fixed, or ComputeWeights computes
' inverse-distance weights once into lstNeighbors and UpdateGrid applies them to a field, as often
' as needed. Every path sizes the grid through GetGridSize, so column and row indices recomputed
' from cell centroids match the cells that were created. CreateScheme then colours cells by
' Result, and ClipWithPolygon trims cells against a polygon layer simplified by the
' Douglas-Peucker routines.
Imports DotSpatial.Data
Imports DotSpatial.Topology
Imports DotSpatial.Symbology
Imports DotSpatial.Projections
Imports System.Drawing

Partial Public Class clsGrid

    ''' <summary>
    ''' Source features whose positions and field values drive both interpolation paths.
    ''' </summary>
    Private lyrSource As FeatureLayer = Nothing
    ''' <summary>
    ''' Its extent sets the grid bounds. When it is a polygon layer, its shapes also decide which
    ''' cells are created.
    ''' </summary>
    Private lyrClip As FeatureLayer = Nothing
    Private FieldName As String = ""
    Private FileName As String = ""
    ''' <summary>
    ''' Decides how CellSize is read: as a ground distance per cell, or as a cell count along the
    ''' longer side of the clip extent.
    ''' </summary>
    Private CellSizeOption As enumCellSizeOption = enumCellSizeOption.CellSize
    Private CellSize As Double = 50
    
    'IDW options
    Private NumClosestPoints As Integer = 5
    ''' <summary>
    ''' Caps the distance of IDW neighbours. The constructor turns 0 into Double.MaxValue, meaning
    ''' no cap.
    ''' </summary>
    Private MaxDistance As Double = 500
    ''' <summary>
    ''' Power p in the IDW weight 1/d^p.
    ''' </summary>
    Private IDWExponent As Integer = 1

    'Spatial options
    Private IntersectClip As Boolean = False
    ''' <summary>
    ''' InterpolateGrid stops once the largest change of any cell in one sweep falls below this
    ''' value.
    ''' </summary>
    Private Tolerance As Double = 0.001
    ''' <summary>
    ''' Upper bound on relaxation sweeps. The loop ends after the sweep that pushes the count past
    ''' this value.
    ''' </summary>
    Private MaxIterations As Double = 1000
    ''' <summary>
    ''' Has one slot per grid feature, in feature order. Each slot holds (source feature index,
    ''' normalized weight) pairs. ComputeWeights fills it and UpdateGrid reads it, so it must be
    ''' rebuilt whenever the grid or the source layer changes.
    ''' </summary>
    Private lstNeighbors(0) As List(Of Tuple(Of Integer, Double))   'For IDW 

    ''' <summary>
    ''' Set by CreateGrid. Every later step exits early while it is Nothing.
    ''' </summary>
    Friend lyrGrid As FeatureLayer = Nothing
    Friend SimplifyClipping As Boolean = False

    ''' <summary>
    ''' Number of equal or logarithmic colour bands CreateScheme builds when no custom scheme is in
    ''' force.
    ''' </summary>
    Public Property NumCats As Integer = 50

    Public Enum enumInterpMethod
        IDW = 0
        Spatial = 1
    End Enum

    Public Enum enumCellSizeOption
        CellSize = 0
        NumCells = 1
    End Enum


    ''' <summary>
    ''' Copies the settings into fields, with two substitutions. A MaxDistance of 0 means unlimited.
    ''' A missing clip layer means the source layer's own extent and shapes are used for clipping.
    ''' </summary>
    Public Sub New(ByVal lyrSource As FeatureLayer, ByVal FieldName As String, ByVal FileName As String, ByVal CellSizeOption As enumCellSizeOption, _
                   ByVal CellSize As Double, ByVal InterpMethod As enumInterpMethod, ByVal NumClosestPoints As Integer, ByVal MaxDistance As Double, _
                   ByVal IDWExponent As Integer, ByVal IntersectClip As Boolean, _
                   ByVal Tolerance As Double, ByVal MaxIterations As Integer, ByVal NumCats As Integer, ByVal lyrClip As FeatureLayer, _
                   ByVal SimplifyClipping As Boolean)

        Me.lyrSource = lyrSource
        Me.FieldName = FieldName
        Me.FileName = FileName
        Me.CellSizeOption = CellSizeOption
        Me.CellSize = CellSize
        Me.NumClosestPoints = NumClosestPoints
        Me.MaxDistance = MaxDistance
        If Me.MaxDistance = 0 Then Me.MaxDistance = Double.MaxValue
        Me.IDWExponent = IDWExponent
        Me.IntersectClip = IntersectClip
        Me.Tolerance = Tolerance
        Me.MaxIterations = MaxIterations
        Me.NumCats = NumCats
        Me.lyrClip = lyrClip
        If lyrClip Is Nothing Then Me.lyrClip = Me.lyrSource
        Me.SimplifyClipping = SimplifyClipping

    End Sub

    ''' <summary>
    ''' Derives the grid size from the clip extent. The longer side gets CellSize+1 lines in count
    ''' mode, or trunc(length/CellSize)+1 otherwise, and the shorter side is scaled by the aspect
    ''' ratio. Example: an extent 1000 wide by 500 high with CellSize 50 gives ratio 2 and 21
    ''' columns. It also gives 21/2 = 10.5 rows, which the implicit Integer conversion rounds to the
    ''' even 10. With a zero-height extent both outputs are left untouched.
    ''' </summary>
    Private Sub GetGridSize(ByRef NumRows As Integer, ByRef NumColumns As Integer)

        With lyrClip.Extent

            'If clipping layer is empty, then return no file
            If .Height = 0D Then Exit Sub

            'Calculate ratio of area
            Dim ClipRatio = .Width / .Height
            If ClipRatio > 1.0 Then
                If CellSizeOption = enumCellSizeOption.NumCells Then
                    NumColumns = CellSize + 1
                    NumRows = NumColumns / ClipRatio
                Else
                    NumColumns = Math.Truncate(.Width / CellSize) + 1
                    NumRows = NumColumns / ClipRatio
                End If
            Else
                If CellSizeOption = enumCellSizeOption.NumCells Then
                    NumRows = CellSize + 1
                    NumColumns = NumRows * ClipRatio
                Else
                    NumRows = Math.Truncate(.Height / CellSize) + 1
                    NumColumns = NumRows * ClipRatio
                End If
            End If
        End With

    End Sub


    ''' <summary>
    ''' Lays out NumRows by NumColumns cells, with steps of width/(NumColumns-1) and
    ''' height/(NumRows-1). The first cell starts at the extent's minimum corner, and the last one
    ''' starts on the maximum edge and reaches one step beyond it. A cell is kept when its centre
    ''' lies in any clip polygon, or always when the clip layer is not a polygon layer. The grid is
    ''' saved to FileName, replaces any map layer from that file, and is returned. Nothing is
    ''' returned on an empty extent, single-cell settings, cancellation or error.
    ''' </summary>
    Public Function CreateGrid() As FeatureLayer
        Try

            Dim fsResult As New FeatureSet(DotSpatial.Topology.FeatureType.Polygon)
            fsResult.DataTable.Columns.Add("Result", GetType(Double))

            Dim sw As New Stopwatch
            sw.Start()

            Dim ClipExtent As Extent = lyrClip.Extent

            'If clipping layer is empty, then return no file
            If ClipExtent.Height = 0D Then Return Nothing

            Dim NumRows As Integer, NumColumns As Integer
            GetGridSize(NumRows, NumColumns)
            ' With one row or one column, the step sizes below would divide by zero.
            If NumRows = 1 OrElse NumColumns = 1 Then WarningMsg("Grid settings result in only a single cell; grid creation is aborted.") : Return Nothing

            ' MinX holds the cell width and MinY the cell height. For example, a width of 1000
            ' with 21 columns gives 50.
            Dim MinX As Double = ClipExtent.Width / (NumColumns - 1)
            Dim MinY As Double = ClipExtent.Height / (NumRows - 1)

            'Load shapes of clipping polygons into memory for faster operation in loop below
            Dim ClipPoly As List(Of Polygon) = SimplifiedClip()

            'Create the grid points
            For Row = 0 To NumRows - 1

                'Update the status bar
                If GISForm.AnimationInfo.IsAnimating = False Then WriteProgress(GISForm, Row, NumRows - 1, "Creating grid...")
                ' Checked before each row starts. Returning here leaves no file written.
                If GISForm.IsCancelled Then Return Nothing

                'Test for overlap with input point layer
                Dim obj As New Object
                ' Columns of a row run in parallel. obj is created once per row, so all iterations
                ' of that row share the lock around AddFeature. Feature order within a row can
                ' therefore differ between runs.
                Parallel.For(0, NumColumns, Sub(c)
                                                Dim CellMinX As Double = ClipExtent.MinX + c * MinX
                                                Dim CellMinY As Double = ClipExtent.MinY + Row * MinY
                                                ' The containment test uses the cell centre, so a
                                                ' cell straddling the clip boundary is kept only if
                                                ' its middle is inside.
                                                Dim PolyTest As New DotSpatial.Topology.Point(CellMinX + MinX / 2, CellMinY + MinY / 2)
                                                Dim IsInside As Boolean = False

                                                If TypeOf lyrClip Is PolygonLayer Then
                                                    For Each pPoly In ClipPoly
                                                        If pPoly.Contains(PolyTest) = True Then IsInside = True : Exit For
                                                    Next
                                                Else
                                                    ' With a non-polygon clip layer, every cell in the
                                                    ' extent is created.
                                                    IsInside = True
                                                End If

                                                If IsInside Then
                                                    'Create coordinates for new polygon (specified in clockwise order)
                                                    Dim CellPoly As New List(Of Coordinate)
                                                    Dim rndOffset = New Random()
                                                    ' Only the first four of the five Choose values are
                                                    ' used. This gives corners (0,0), (1,0), (1,1),
                                                    ' (0,1) in cell units.
                                                    For i As Integer = 1 To 4
                                                        CellPoly.Add(New Coordinate(CellMinX + Choose(i, 0, 1, 1, 0, 0) * MinX, CellMinY + Choose(i, 0, 0, 1, 1, 0) * MinY + rndOffset.Next(0)))
                                                    Next

                                                    'Create new polygon 
                                                    SyncLock obj
                                                        ' New cells start with a null Result until
                                                        ' InterpolateGrid or UpdateGrid fills them.
                                                        fsResult.AddFeature(New Feature(DotSpatial.Topology.FeatureType.Polygon, CellPoly)).DataRow("Result") = DBNull.Value
                                                    End SyncLock
                                                End If
                                            End Sub)

            Next

            'Save the file
            With fsResult
                .Projection = New ProjectionInfo
                ' The grid takes the source layer's projection.
                .Projection = lyrSource.Projection
                ' Vertex and extent caches are rebuilt so the saved file carries the bounds of the
                ' cells just added.
                .InitializeVertices()
                .UpdateExtent()
                .InvalidateVertices()
                .InvalidateEnvelope()
                ' The second argument allows an existing file of the same name to be overwritten.
                .SaveAs(FileName, True)
            End With

            'Add to map
            lyrGrid = GISForm.GetLayer(FileName)
            ' An existing map layer from the same file is removed first, so the old and new grids
            ' are not both shown.
            If lyrGrid IsNot Nothing Then GISForm.GISMap.Layers.Remove(lyrGrid)
            lyrGrid = CType(GISForm.GISMap.AddLayer(FileName), FeatureLayer)
            If GISForm.AnimationInfo.IsAnimating = False Then WriteProgress(GISForm)
            Return lyrGrid

        Catch ex As Exception
            ErrorMsg("", ex)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Fills cells by relaxation. Cells holding a source point keep that point's value, and every
    ''' other grid cell starts at the mean of those values. Each free cell is then repeatedly
    ''' replaced by the average of its four neighbours, until the largest change in a sweep is below
    ''' Tolerance or MaxIterations is exceeded. Values are updated in place, so later cells in a
    ''' sweep already see earlier cells' new values. Cancelling exits without writing anything.
    ''' </summary>
    Public Sub InterpolateGrid()

        Try
            ' Requires a grid from CreateGrid and at least one source row.
            If lyrGrid Is Nothing OrElse lyrSource.DataSet.NumRows = 0 Then Exit Sub

            'Determine number of grid cells in each direction
            Dim NumRows As Integer, NumColumns As Integer
            GetGridSize(NumRows, NumColumns)
            ' Uses the same spacing as CreateGrid, so flooring a centroid recovers the cell's
            ' column and row.
            Dim CellSize As Double = lyrClip.Extent.Width / (NumColumns - 1)
            Dim CellHeight As Double = lyrClip.Extent.Height / (NumRows - 1)

            'Array recording type of cell
            Dim gridtype(NumColumns - 1, NumRows - 1) As enumCellType
            ' Both arrays start as Outside and 0. Positions with no grid feature stay Outside and
            ' are never updated.
            Dim vdblVals(NumColumns - 1, NumRows - 1) As Double

            'Center all cells inside the clipping layer.
            For Each pFeature In lyrGrid.DataSet.Features
                ' A centroid at MinX + (c + 0.5) × step floors back to c. For example, step 50 and
                ' a centroid 125 past MinX give column 2.
                Dim iC As Integer = CInt(Math.Floor((pFeature.Centroid.Coordinates(0).X - lyrClip.Extent.MinX) / CellSize))
                Dim iR As Integer = CInt(Math.Floor((pFeature.Centroid.Coordinates(0).Y - lyrClip.Extent.MinY) / CellHeight))
                gridtype(iC, iR) = enumCellType.Inside
            Next

            'Any grid cells containing a point are given the point's value.
            Dim AvgValue As Double = 0, NumberOfPoints As Integer = 0
            ' Each source feature inside the grid marks its cell Fixed with its field value,
            ' reading null as 0. If several sources fall in one cell, the last one sets the value,
            ' but all of them count toward the mean.
            For Each pFeature In lyrSource.DataSet.Features
                'Get actual point coordinate
                Dim pX, pY As Double
                If LayerType(lyrSource) = enumLayerType.PointLayer Then
                    pX = pFeature.Coordinates(0).X
                    pY = pFeature.Coordinates(0).Y
                Else
                    ' Non-point sources are placed by their centroid.
                    pX = pFeature.Centroid.Coordinates(0).X
                    pY = pFeature.Centroid.Coordinates(0).Y
                End If

                'Get associated column and row
                Dim ipCol As Integer = CInt(Math.Floor((pX - lyrClip.Extent.MinX) / CellSize))
                Dim ipRow As Integer = CInt(Math.Floor((pY - lyrClip.Extent.MinY) / CellHeight))

                'Update the associated grid cell
                If ipCol >= 0 AndAlso ipCol <= NumColumns - 1 AndAlso ipRow >= 0 AndAlso ipRow <= NumRows - 1 Then
                    gridtype(ipCol, ipRow) = enumCellType.Fixed
                    vdblVals(ipCol, ipRow) = TestNull(pFeature.DataRow(FieldName), 0.0)
                    NumberOfPoints += 1
                    AvgValue += vdblVals(ipCol, ipRow)
                End If
            Next

            'Fill in the rest with an average of the point values.
            For iC = 0 To NumColumns - 1
                For iR = 0 To NumRows - 1
                    ' Math.Max avoids dividing by zero when no source falls in the grid. The seed
                    ' then stays 0.
                    If gridtype(iC, iR) = enumCellType.Inside Then vdblVals(iC, iR) = AvgValue / Math.Max(NumberOfPoints, 1)
                Next
            Next

            Dim NumIterations As Integer = 0, MaxDelta As Double = 0
            Do
                NumIterations += 1
                MaxDelta = 0
                For iC = 0 To NumColumns - 1
                    For iR = 0 To NumRows - 1
                        ' Fixed cells are read as neighbours but never changed. Outside cells are
                        ' neither read nor changed.
                        If gridtype(iC, iR) = enumCellType.Inside Then
                            Dim NewVal As Double = 0.0
                            For iCell As Integer = 1 To 4
                                Dim CIndex As Integer = iC + Choose(iCell, 0, 0, -1, 1)
                                Dim RIndex As Integer = iR + Choose(iCell, 1, -1, 0, 0)
                                ' A neighbour off the array or marked Outside contributes the
                                ' cell's own current value, so edges act as reflecting boundaries.
                                ' Example: own value 3, neighbours 2, 4 and 6, and a fourth
                                ' neighbour Outside give (2+4+6+3)/4 = 3.75.
                                If CIndex < 0 OrElse CIndex > NumColumns - 1 OrElse RIndex < 0 OrElse RIndex > NumRows - 1 Then
                                    NewVal += vdblVals(iC, iR)
                                ElseIf gridtype(CIndex, RIndex) = enumCellType.Outside Then
                                    NewVal += vdblVals(iC, iR)
                                Else
                                    NewVal += vdblVals(CIndex, RIndex)
                                End If
                            Next

                            'Average all four.
                            Dim NewAverage As Double = NewVal / 4
                            ' Measures convergence by the single largest change in this sweep, not
                            ' by an average.
                            MaxDelta = Math.Max(MaxDelta, Math.Abs(NewAverage - vdblVals(iC, iR)))

                            'Track the progress so far.
                            vdblVals(iC, iR) = NewAverage
                        End If
                    Next
                Next

                'Stop if MaxDelta is small enough.
                If GISForm.IsCancelled Then Exit Sub
            Loop Until MaxDelta < Tolerance Or NumIterations > MaxIterations

            'Update the grid file.

            For i = 0 To lyrGrid.DataSet.Features.Count - 1
                Dim pFeature As IFeature = lyrGrid.DataSet.Features(i)

                ' Feature i's value is written to DataTable row i, so feature order and row order
                ' must agree.
                Dim iC As Integer = CInt(Math.Floor((pFeature.Centroid.Coordinates(0).X - lyrClip.Extent.MinX) / CellSize))
                Dim iR As Integer = CInt(Math.Floor((pFeature.Centroid.Coordinates(0).Y - lyrClip.Extent.MinY) / CellHeight))
                Dim obj As New Object

                SyncLock obj
                    ' Stored rounded to five decimals.
                    lyrGrid.DataSet.DataTable.Rows(i).Item("Result") = Math.Round(vdblVals(iC, iR), 5)
                End SyncLock

            Next

            ' Writes the updated attribute table back to the grid's file.
            lyrGrid.DataSet.Save()

        Catch ex As Exception
            ErrorMsg("", ex)
        End Try

    End Sub

    ''' <summary>
    ''' Builds, for each grid cell in parallel, the nearest source features and their normalized
    ''' inverse-distance weights, stored in lstNeighbors for UpdateGrid. Distance runs from the cell
    ''' centroid to each source point or polygon centroid. Tiny random noise is added, and when
    ''' IntersectClip applies, a penalty is added for stretches of the connecting line that cross
    ''' clip boundaries. With SkipNullStations, sources whose FieldName value is null are dropped,
    ''' so the weights then suit only that field.
    ''' </summary>
    Public Sub ComputeWeights(ByVal SkipNullStations As Boolean)

        Try
            If lyrGrid Is Nothing OrElse lyrSource.DataSet.NumRows = 0 Then Exit Sub

            'For the inverse weighting
            ReDim lstNeighbors(lyrGrid.DataSet.Features.Count - 1)

            'Keep track of centroids of the source point features
            Dim MaxValue As Double = 0.0
            Dim SourceCentroids As New List(Of Coordinate)
            For i = 0 To lyrSource.DataSet.Features.Count - 1
                Dim CurFeature As IFeature = lyrSource.DataSet.Features(i)

                ' Point layers use their first coordinate. Other layers use the centroid and raise
                ' MaxValue to the largest of MaxDistance and any polygon's envelope height or
                ' width. For example, MaxDistance 500 and a 700-wide polygon give 700.
                If TypeOf lyrSource Is DotSpatial.Controls.MapPointLayer Then
                    SourceCentroids.Add(CurFeature.Coordinates(0))
                Else
                    SourceCentroids.Add(CurFeature.Centroid.Coordinates(0))

                    'Get the maximum dimension of the polygons
                    MaxValue = Math.Max(MaxValue, Math.Max(MaxDistance, Math.Max(CurFeature.Envelope.Height, CurFeature.Envelope.Width)))
                End If
            Next

            'If maximum distance is zero (no maximum), then use largest dimension found above.
            If MaxValue = 0 Then MaxValue = MaxDistance

            'Process by grid cell in parallel
            Dim t1 = Now()
            Dim DoClip As Boolean = IntersectClip
            ' The line-crossing penalty and the inside test apply only when IntersectClip is set
            ' and the clip layer is a polygon layer.
            If TypeOf lyrClip IsNot PolygonLayer Then DoClip = False
            Dim ClipPoly As List(Of Polygon) = Nothing
            If DoClip Then ClipPoly = SimplifiedClip()

            ' Once cancellation is seen, remaining iterations return at once and leave their
            ' lstNeighbors slots as Nothing.
            Parallel.For(0, lyrGrid.DataSet.Features.Count, Sub(gCell)

                                                                If GISForm.IsCancelled Then Exit Sub
                                                                Dim FocusCell As Feature = lyrGrid.DataSet.Features(gCell)
                                                                Dim FocusCentroid As New Coordinate(FocusCell.Centroid().Coordinates(0).X, FocusCell.Centroid().Coordinates(0).Y)

                                                                'Need a sorted dictionary to guarantee uniqueness while sorting.
                                                                Dim lsOrderedPoints As New SortedDictionary(Of Double, Integer)
                                                                ' Each iteration gets its own Random, so no
                                                                ' generator is shared across threads.
                                                                Dim rndOffset = New Random()

                                                                'Compute distance from each neighboring point
                                                                For sLoc As Integer = 0 To SourceCentroids.Count - 1

                                                                    'Default value
                                                                    If SkipNullStations = True Then
                                                                        ' If FieldName is empty under SkipNullStations,
                                                                        ' every source is skipped and all neighbour lists
                                                                        ' stay empty.
                                                                        If String.IsNullOrEmpty(FieldName) OrElse IsDBNull(lyrSource.DataSet.Features(sLoc).DataRow(FieldName)) Then
                                                                            Continue For
                                                                        End If
                                                                    End If

                                                                    'If clipping is required, then check whether in polygon
                                                                    If DoClip Then
                                                                        ' Sources outside every clip polygon are never
                                                                        ' candidates.
                                                                        Dim IsInside As Boolean = False
                                                                        For Each pPoly As Polygon In ClipPoly
                                                                            Dim TestPoint As New DotSpatial.Topology.Point(SourceCentroids(sLoc))
                                                                            If pPoly.Contains(TestPoint) Then IsInside = True
                                                                        Next
                                                                        If IsInside = False Then Continue For
                                                                    End If

                                                                    'A small amount of random noise is added to ensure that when large number of points are equidistant to grid cell centroid.
                                                                    '(e.g., when data is given by PRISM 800m grid data).
                                                                    Dim RandomNoise As Double = (rndOffset.NextDouble - 0.5) * 0.00001
                                                                    Dim dlist As New List(Of Double)
                                                                    Dim AdditionalDistances As Double = 0.0
                                                                    If DoClip Then
                                                                        ' Every edge of every clip polygon is intersected
                                                                        ' with the segment from the cell centroid to the
                                                                        ' source, including the edge from the last
                                                                        ' coordinate back to the first. The sorted crossing
                                                                        ' distances are taken in pairs, the gaps are summed,
                                                                        ' and the sum is multiplied by 10. Example:
                                                                        ' crossings at 30 and 45 add (45-30)*10 = 150 to
                                                                        ' that source's distance. An odd number of crossings
                                                                        ' adds nothing.
                                                                        Dim TestLine As New LineSegment(FocusCentroid, SourceCentroids(sLoc))
                                                                        For Each testpoly As Polygon In ClipPoly
                                                                            For i As Integer = 0 To testpoly.Coordinates.Count - 1
                                                                                Dim c1 As Coordinate = testpoly.Coordinates(i)
                                                                                Dim c2 As Coordinate
                                                                                If i = testpoly.Coordinates.Count - 1 Then
                                                                                    c2 = testpoly.Coordinates(0)
                                                                                Else
                                                                                    c2 = testpoly.Coordinates(i + 1)
                                                                                End If
                                                                                Dim pLine As New LineSegment(c1, c2)
                                                                                Dim pt = TestLine.Intersection(pLine)
                                                                                If pt IsNot Nothing Then
                                                                                    dlist.Add(FocusCentroid.Distance(pt))
                                                                                End If
                                                                            Next
                                                                        Next
                                                                        dlist.Sort()
                                                                        If dlist.Count > 0 AndAlso dlist.Count Mod 2 = 0 Then
                                                                            For a As Integer = 0 To dlist.Count - 1 Step 2
                                                                                AdditionalDistances += dlist(a + 1) - dlist(a)
                                                                            Next
                                                                            AdditionalDistances *= 10
                                                                        End If
                                                                    End If

                                                                    'Add new entry to sorted dictionary
                                                                    If lsOrderedPoints.Count < NumClosestPoints Then
                                                                        ' Until NumClosestPoints entries exist, sources are
                                                                        ' accepted at any distance. A source whose adjusted
                                                                        ' distance equals an existing key is dropped.
                                                                        Dim adj As Double = FocusCentroid.Distance(SourceCentroids(sLoc)) + RandomNoise + AdditionalDistances
                                                                        If Not lsOrderedPoints.ContainsKey(adj) Then lsOrderedPoints.Add(adj, sLoc)
                                                                    Else
                                                                        ' After that, a source must pass a bounding-box
                                                                        ' check and a true distance below MaxValue, and the
                                                                        ' box test skips the square root for far sources.
                                                                        ' The dictionary can grow past NumClosestPoints, and
                                                                        ' the weight step keeps only the smallest keys.
                                                                        If Math.Abs(SourceCentroids(sLoc).X - FocusCentroid.X) <= MaxValue AndAlso Math.Abs(SourceCentroids(sLoc).Y - FocusCentroid.Y) <= MaxValue Then
                                                                            Dim d = FocusCentroid.Distance(SourceCentroids(sLoc))
                                                                            If d < MaxValue Then lsOrderedPoints.Add(d + RandomNoise + AdditionalDistances, sLoc)
                                                                        End If
                                                                    End If
                                                                Next sLoc

                                                                'Compute the weights 
                                                                lstNeighbors(gCell) = New List(Of Tuple(Of Integer, Double))
                                                                Dim lst As List(Of Tuple(Of Integer, Double)) = lstNeighbors(gCell)
                                                                Dim Tot = 0.0
                                                                ' Keys come in ascending order, so the nearest
                                                                ' sources are taken first. Selection stops at
                                                                ' NumClosestPoints entries or at the first key at or
                                                                ' beyond MaxValue. Each weight is 1/d^IDWExponent of
                                                                ' the adjusted distance.
                                                                For Each pair In lsOrderedPoints
                                                                    If lst.Count >= NumClosestPoints Then Exit For
                                                                    If pair.Key >= MaxValue Then Exit For

                                                                    Dim wgt As Double = 1.0 / Math.Pow(pair.Key, IDWExponent)
                                                                    Tot += wgt
                                                                    lst.Add(Tuple.Create(pair.Value, wgt))
                                                                    If lst.Count = NumClosestPoints Then Exit For
                                                                Next pair
                                                                'Normalize
                                                                If Tot > 0 Then
                                                                    ' Dividing by the total makes the weights sum to 1.
                                                                    ' Example: distances 1 and 2 with exponent 1 give
                                                                    ' raw weights 1 and 0.5, a total of 1.5, and final
                                                                    ' weights 0.667 and 0.333.
                                                                    For i As Integer = 0 To lst.Count - 1
                                                                        Dim cTuple = lst(i)
                                                                        cTuple = Tuple.Create(cTuple.Item1, cTuple.Item2 / Tot)
                                                                        lst(i) = cTuple
                                                                    Next
                                                                End If
                                                                lst = Nothing
                                                            End Sub
                    )

        Catch ex As Exception
            ErrorMsg("", ex)

        Finally
            ' Runs whether the weight pass finished, failed or was cancelled.
            WriteProgress(GISForm)

        End Try

    End Sub

    ''' <summary>
    ''' Update the layer to hold the correct inverse distance weight (IDW) or spatial average.
    ''' </summary>
    ''' <param name="FieldName">Optional name of field to be used in averaging.  If empty, then use FieldName set previously.</param>
    Public Sub UpdateGrid(Optional ByVal FieldName As String = "")

        Try
            'Exit if no layer to be updated
            If lyrGrid Is Nothing OrElse lyrSource.DataSet.NumRows = 0 Then Exit Sub

            ' An explicit field replaces the stored one, so it also applies to later calls without
            ' an argument.
            If FieldName <> "" Then Me.FieldName = FieldName Else FieldName = Me.FieldName

            Dim t1 = Now()

            'Access resulting layer
            Dim lstFeatures As IFeatureList = lyrGrid.DataSet.Features

            'Update IDW polygon layer with new values by grid cell
            Dim obj As New Object
            ' Each cell gets the weighted mean over neighbours whose field value is numeric. It
            ' divides by the sum of those weights only, so non-numeric neighbours drop out. For
            ' example, weights 0.6 and 0.4 with the second value null give exactly the first
            ' value. obj is shared by all iterations, so DataTable writes happen one at a time.
            Parallel.For(0, lstFeatures.Count, Sub(gCell)
                                                   Dim Tot As Double = 0.0
                                                   Dim Den As Double = 0.0
                                                   If lstNeighbors(gCell) IsNot Nothing Then
                                                       For Each pair In lstNeighbors(gCell)
                                                           Dim pFeature As Feature = lyrSource.DataSet.Features(pair.Item1)
                                                           If IsNumeric(pFeature.DataRow(FieldName)) Then
                                                               Tot += pFeature.DataRow(FieldName) * pair.Item2
                                                               Den += pair.Item2
                                                           End If
                                                       Next pair
                                                   Else
                                                       ' A cell with no neighbour list gets NaN here rather
                                                       ' than 0, so it does not take the null branch below.
                                                       Den = Double.NaN
                                                   End If
                                                   SyncLock obj
                                                       ' A cell with an empty list, or with no numeric
                                                       ' neighbour values, gets a null result.
                                                       If Den = 0.0 Then
                                                           lyrGrid.DataSet.DataTable.Rows(gCell).Item("Result") = DBNull.Value
                                                       Else
                                                           lyrGrid.DataSet.DataTable.Rows(gCell).Item("Result") = Math.Round(Tot / Den, 5)
                                                       End If
                                                   End SyncLock

                                               End Sub)

            lyrGrid.DataSet.Save()
            lstFeatures = Nothing

        Catch ex As Exception
            ErrorMsg("", ex)

        End Try

    End Sub


#Region "Postprocessing"

    ''' <summary>
    ''' Removes grid cells that are not wholly inside any clip polygon, then saves the layer. Each
    ''' clip polygon is first simplified with a tolerance equal to the smaller side of the first
    ''' grid cell's envelope, so boundary detail finer than one cell is dropped before the
    ''' containment tests. Cells are tested as whole polygons, not by centre point.
    ''' </summary>
    Friend Shared Sub ClipWithPolygon(ByVal lyrPoly As PolygonLayer, ByVal lyrClip As PolygonLayer)

        Try
            Dim ClipPoly As New List(Of Polygon)
            Dim CellSize As Double = lyrPoly.DataSet.Features(0).Envelope.Width
            Dim CellHeight As Double = lyrPoly.DataSet.Features(0).Envelope.Height
            For Each ClipFeature In lyrClip.DataSet.Features
                Dim ClipPolyTemp As Polygon = DouglasPeuckerReduction(CType(ClipFeature.BasicGeometry, Polygon), Math.Min(CellSize, CellHeight))
                ClipPoly.Add(ClipPolyTemp)
            Next

            'Cull the grid data down by area (not points).
            With lyrPoly.DataSet
                ' Iterating from the end keeps RemoveAt from shifting features not yet visited.
                For i As Integer = .Features.Count - 1 To 0 Step -1
                    Dim IsInside As Boolean = False
                    For Each pPoly As Polygon In ClipPoly
                        If pPoly.Contains(CType(.Features(i).BasicGeometry, Polygon)) Then IsInside = True : Exit For
                    Next
                    If IsInside = False Then .Features.RemoveAt(i)
                Next

                ' Caches and extent are refreshed so the saved file reflects the remaining cells.
                .InitializeVertices()
                .UpdateExtent()
                .InvalidateVertices()
                .Save()
            End With

        Catch ex As Exception
            ErrorMsg("", ex)

        End Try

    End Sub

    ''' <summary>
    ''' Builds polygon categories that filter on Result and applies them to the grid layer. In
    ''' override mode, each custom (threshold, colour) pair starts a band ending at the next
    ''' threshold. Values at or below the first threshold use the first animation colour, and the
    ''' last band is open above. Otherwise NumCats equal or logarithmic bands span MinValue to
    ''' MaxValue, plus a category for nulls and out-of-range values. Leaving both MinValue and
    ''' MaxValue at their defaults means the range is read from the data.
    ''' </summary>
    Friend Sub CreateScheme(Optional MinValue As Double = Double.MaxValue, Optional ByVal MaxValue As Double = Double.MinValue, Optional UseLogScale As Boolean = False)

        Try
            If lyrGrid Is Nothing Then Exit Sub

            With GISForm.AnimationInfo
                Dim t1 = Now()
                Dim NewScheme As PolygonScheme = New PolygonScheme()
                NewScheme.Categories.Clear()
                ' Change events stay suspended while categories are added and resume only once all
                ' are in place.
                NewScheme.SuspendChangeEvent()
                NewScheme.SuspendEvents()
                Dim schemeTxt As String = "Category Filters:" & vbCrLf

                If .OverrideScheme Then
                    For i As Integer = 0 To .CustomScheme.Count - 1
                        Dim sch As Tuple(Of Double, Color) = .CustomScheme(i)
                        Dim clr As Color = sch.Item2
                        If i = 0 Then
                            Dim PCat As PolygonCategory = New PolygonCategory(GISForm.AnimationInfo.Colors(0), GISForm.AnimationInfo.Colors(0), 0)
                            PCat.Symbolizer.Patterns(0).UseOutline = False
                            ' Invariant culture makes the filter text use '.' as the decimal point
                            ' whatever the user's locale.
                            PCat.FilterExpression = String.Format("[RESULT]<={0}", sch.Item1.ToString("N5", Globalization.CultureInfo.InvariantCulture))
                            PCat.LegendText = String.Format("<{0:N3}", sch.Item1)
                            NewScheme.AddCategory(PCat)
                        End If

                        Dim Pat As PolygonCategory = New PolygonCategory(clr, clr, 0)
                        Pat.Symbolizer.Patterns(0).UseOutline = False
                        If i = GISForm.AnimationInfo.CustomScheme.Count - 1 Then
                            Pat.FilterExpression = String.Format("[RESULT]>={0}", sch.Item1.ToString("N5", Globalization.CultureInfo.InvariantCulture))
                            Pat.LegendText = String.Format(">{0:N3}", sch.Item1)
                        Else
                            Pat.FilterExpression = String.Format("[RESULT]>={0} AND [RESULT]<={1}", sch.Item1.ToString("N5", Globalization.CultureInfo.InvariantCulture),
                                                                        GISForm.AnimationInfo.CustomScheme(i + 1).Item1.ToString("N5", Globalization.CultureInfo.InvariantCulture))
                            Pat.LegendText = String.Format("{0:N3} - {1:N3}", sch.Item1, GISForm.AnimationInfo.CustomScheme(i + 1).Item1)
                        End If
                        schemeTxt &= Pat.FilterExpression & vbCrLf

                        NewScheme.AddCategory(Pat)
                    Next
                Else
                    'Determine the values to use as boundaries
                    If MinValue = Double.MaxValue AndAlso MaxValue = Double.MinValue Then
                        For Each pFeature In lyrGrid.DataSet.Features
                            ' Null results count as 0 when finding the data range.
                            Dim tmpValue = TestNull(pFeature.DataRow("Result"), 0)
                            MinValue = Math.Min(MinValue, CDbl(tmpValue))
                            MaxValue = Math.Max(MaxValue, CDbl(tmpValue))
                        Next
                    End If

                    Dim ShowLegend As Boolean = True
                    For i As Integer = 0 To NumCats - 1
                        If UseLogScale Then
                            ' Clamps the range so logarithms are defined: MinValue becomes at
                            ' least 0.01 and MaxValue at least 0.1.
                            MinValue = Math.Max(MinValue, 0.01)
                            MaxValue = Math.Max(MaxValue, 0.1)
                        End If
                        ' Linear example: Min 0, Max 100 and NumCats 50 give an interval of 2, so
                        ' band i = 3 covers 6 to 8.
                        Dim dblInterval As Double = (MaxValue - MinValue) / NumCats
                        Dim dblStart As Double = MinValue + dblInterval * i
                        Dim dblEnd As Double = dblStart + dblInterval
                        If UseLogScale Then
                            ' Log example: Min 1, Max 1000 and NumCats 3 give LogInterval 1, so
                            ' the bands are 1–10, 10–100 and 100–1000.
                            Dim LogInterval = (Math.Log10(MaxValue) - Math.Log10(MinValue)) / NumCats
                            dblStart = Math.Pow(10, Math.Log10(MinValue) + LogInterval * i)
                            dblEnd = Math.Pow(10, Math.Log10(dblStart) + LogInterval)
                        End If
                        ' Colours step along the gradient from 0 for the first band to 1 for the
                        ' last.
                        Dim clrColor As Color = GISForm.GradientColor(i * 1.0 / (NumCats - 1))
                        Dim pCat As PolygonCategory = New PolygonCategory(clrColor, clrColor, 0)
                        ' The top band is open above, so MaxValue itself falls into it.
                        If i = NumCats - 1 Then
                            pCat.FilterExpression = String.Format("[Result]>={0}", dblStart.ToString("N5", Globalization.CultureInfo.InvariantCulture))
                        Else
                            pCat.FilterExpression = String.Format("[Result]>={0} AND [Result]<{1}", dblStart.ToString("N5", Globalization.CultureInfo.InvariantCulture),
                                                                 dblEnd.ToString("N5", Globalization.CultureInfo.InvariantCulture))
                        End If
                        schemeTxt &= pCat.FilterExpression & vbCrLf

                        pCat.LegendText = String.Format("{0:N2} - {1:N2}", dblStart, dblEnd)
                        pCat.LegendItemVisible = ShowLegend
                        pCat.Symbolizer.Patterns(0).UseOutline = False

                        NewScheme.AddCategory(pCat)
                    Next

                    Dim pCatNull As PolygonCategory = New PolygonCategory(GISForm.AnimationInfo.Colors(0), GISForm.AnimationInfo.Colors(0), 0)
                    ' Catches any cell no band covers: nulls, values below MinValue, and values
                    ' above MaxValue.
                    pCatNull.FilterExpression = String.Format("[Result] IS NULL OR [Result]<{0} OR [Result]>{1}", MinValue.ToString("N5", Globalization.CultureInfo.InvariantCulture),
                                                                MaxValue.ToString("N5", Globalization.CultureInfo.InvariantCulture))
                    pCatNull.LegendText = "<Null>"
                    pCatNull.LegendItemVisible = ShowLegend
                    pCatNull.Symbolizer.Patterns(0).UseOutline = False
                    NewScheme.AddCategory(pCatNull)
                    schemeTxt &= pCatNull.FilterExpression & vbCrLf

                End If

                NewScheme.ResumeChangeEvent()
                NewScheme.ResumeEvents()

                ' If the layer rejects the scheme, its symbology is cleared and the filter text
                ' goes into the error that the outer handler reports.
                Try
                    lyrGrid.Symbology = NewScheme
                Catch ex As Exception
                    lyrGrid.Symbology = Nothing
                    Throw New Exception("Unable to create layer scheme:" & vbCrLf & schemeTxt, ex)
                End Try
                GISForm.GISMap.Refresh()

                GISForm.GISLegend.RefreshNodes()
            End With

        Catch ex As Exception
            ErrorMsg("", ex)

        End Try

    End Sub


    ''' <summary>
    ''' Simplifies only the exterior ring of a polygon. It converts the coordinates to
    ''' single-precision PointF, drops a closing point equal to the first, runs the list overload,
    ''' and builds a new polygon from the kept points. Interior rings are not carried over.
    ''' </summary>
    Private Shared Function DouglasPeuckerReduction(ByVal Poly As Polygon, ByVal Tolerance As Double) As Polygon

        Dim lstInput As New List(Of Drawing.PointF)

        For Each pCoord In Poly.ExteriorRing.Coordinates
            lstInput.Add(New Drawing.PointF(pCoord.X, pCoord.Y))
        Next

        'Remove duplicate point if first and last point are the same
        Dim FirstPoint = lstInput(0)
        If FirstPoint.Equals(lstInput.Last) Then lstInput.RemoveAt(lstInput.Count - 1)

        Dim pList As List(Of Drawing.PointF) = DouglasPeuckerReduction(lstInput, Tolerance)

        'Update geometry
        Dim pNewList As New List(Of Coordinate)
        For Each pPoint In pList
            pNewList.Add(New Coordinate(pPoint.X, pPoint.Y))
        Next

        Dim pNewPoly As New Polygon(pNewList)
        Return pNewPoly

    End Function

    Private Shared Function DouglasPeuckerReduction(ByVal Points As List(Of Drawing.PointF), ByVal Tolerance As Double) As List(Of Drawing.PointF)

        ' Fewer than three points cannot be simplified, so they are returned unchanged.
        If Points Is Nothing OrElse Points.Count < 3 Then Return Points
        Dim firstPoint As Integer = 0
        Dim lastPoint As Integer = Points.Count - 1
        Dim pointIndexsToKeep As New List(Of Integer)

        'Add the first and last index to the keepers
        pointIndexsToKeep.Add(firstPoint)
        pointIndexsToKeep.Add(lastPoint)

        'The first and the last point can not be the same
        Dim FirstPointValue = Points(firstPoint)
RecheckDuplicate:
        ' Trailing points equal to the first are stepped past, so the range handed to the search
        ' ends at a point different from its start.
        If FirstPointValue.Equals(Points(lastPoint)) Then
            lastPoint -= 1
            GoTo RecheckDuplicate
        End If

        DouglasPeuckerReduction(Points, firstPoint, lastPoint, Tolerance, pointIndexsToKeep)

        Dim returnPoints As New List(Of Drawing.PointF)
        ' Recursion adds indices out of order. Sorting restores the original point order.
        pointIndexsToKeep.Sort()
        For Each index As Integer In pointIndexsToKeep
            returnPoints.Add(Points(index))
        Next

        Return returnPoints
    End Function

    ''' <summary>
    ''' Finds the point in the range, excluding lastPoint, that lies farthest from the chord joining
    ''' the two ends. If it is farther than tolerance, it is kept and each half is processed the
    ''' same way. Otherwise every point strictly between the ends is dropped. Kept indices
    ''' accumulate in pointIndexsToKeep.
    ''' </summary>
    Private Shared Sub DouglasPeuckerReduction(ByVal points As List(Of Drawing.PointF), ByVal firstPoint As Integer, ByVal lastPoint As Integer, ByVal tolerance As Double, ByRef pointIndexsToKeep As List(Of Integer))

        Dim maxDistance As Double = 0.0
        Dim indexFarthest As Integer = 0

        For index As Integer = firstPoint To lastPoint - 1
            Dim distance As Double = PerpendicularDistance(points(firstPoint), points(lastPoint), points(index))
            If distance > maxDistance Then
                maxDistance = distance
                indexFarthest = index
            End If
        Next

        If maxDistance > tolerance AndAlso indexFarthest <> 0 Then
            'Add the largest point that exceeds the tolerance
            pointIndexsToKeep.Add(indexFarthest)

            DouglasPeuckerReduction(points, firstPoint, indexFarthest, tolerance, pointIndexsToKeep)
            DouglasPeuckerReduction(points, indexFarthest, lastPoint, tolerance, pointIndexsToKeep)
        End If
    End Sub

    ''' <summary>
    ''' Returns the distance from Point to the line through Point1 and Point2 as twice the triangle
    ''' area divided by the base. Example: (0,0), (4,0) and (1,3) give area 6 and base 4, so the
    ''' height is 6/4*2 = 3.
    ''' </summary>
    Public Shared Function PerpendicularDistance(ByVal Point1 As Drawing.PointF, ByVal Point2 As Drawing.PointF, ByVal Point As Drawing.PointF) As Double
        'Area = |(1/2)(x1y2 + x2y3 + x3y1 - x2y1 - x3y2 - x1y3)|   *Area of triangle
        'Base = v((x1-x2)²+(x1-x2)²)                               *Base of Triangle*
        'Area = .5*Base*H                                          *Solve for height
        'Height = Area/.5/Base

        Dim A As Double = Math.Abs(0.5 * (Point1.X * Point2.Y + Point2.X * Point.Y + Point.X * Point1.Y - Point2.X * Point1.Y - Point.X * Point2.Y - Point1.X * Point.Y))
        Dim b As Double = Math.Sqrt(((Point1.X - Point2.X) ^ 2 + (Point1.Y - Point2.Y) ^ 2))

        Return A / b * 2
    End Function

    ''' <summary>
    ''' Outside is 0, so freshly allocated arrays start with every cell Outside. Inside cells are
    ''' solved by relaxation, and Fixed cells hold source values.
    ''' </summary>
    Private Enum enumCellType
        Outside = 0
        Inside = 1
        Fixed = 2
    End Enum


#End Region

End Class
