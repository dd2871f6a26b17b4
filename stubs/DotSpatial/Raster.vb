' Stand-in for the raster part of DotSpatial.Data and for DotSpatial.Analysis (DotSpatial 1.x,
' outside library, not served). Real work: a raster keeps one band of cells in memory, reads and
' writes them as an ESRI ASCII grid, and a polygon feature set is turned into a raster of a field's
' values; the data manager opens shapefiles and grids by their file name.
Imports System.Globalization
Imports System.IO
Imports DotSpatial.Projections
Imports DotSpatial.Topology

Namespace DotSpatial.Data
    Public Interface IRaster
        Inherits IDataSet
    End Interface

    ''' <summary>The placement of a raster: cell counts and the extent they cover.</summary>
    Public Class RasterBounds
        Public ReadOnly Property NumRows As Integer
        Public ReadOnly Property NumColumns As Integer
        Public ReadOnly Property Extent As Extent
        Public Sub New(numRows As Integer, numColumns As Integer, bounds As Extent)
            Me.NumRows = numRows
            Me.NumColumns = numColumns
            Extent = New Extent(bounds.MinX, bounds.MinY, bounds.MaxX, bounds.MaxY)
        End Sub
        Public ReadOnly Property CellWidth As Double
            Get
                Return Extent.Width / NumColumns
            End Get
        End Property
        Public ReadOnly Property CellHeight As Double
            Get
                Return Extent.Height / NumRows
            End Get
        End Property
    End Class

    ''' <summary>A single-band grid of Double cells; row 0 is the top row.</summary>
    Public Class Raster
        Inherits DataSet
        Implements IRaster

        Private Cells(,) As Double
        Private _Bounds As RasterBounds
        Public Property NoDataValue As Double = -9999
        Public ReadOnly Property NumBands As Integer = 1

        Public ReadOnly Property NumRows As Integer
            Get
                Return Cells.GetLength(0)
            End Get
        End Property
        Public ReadOnly Property NumColumns As Integer
            Get
                Return Cells.GetLength(1)
            End Get
        End Property

        Public Property Value(row As Integer, column As Integer) As Double
            Get
                Return Cells(row, column)
            End Get
            Set(v As Double)
                Cells(row, column) = v
            End Set
        End Property

        Public Property Bounds As RasterBounds
            Get
                Return _Bounds
            End Get
            Set(value As RasterBounds)
                _Bounds = value
            End Set
        End Property
        Public ReadOnly Property CellWidth As Double
            Get
                Return _Bounds.CellWidth
            End Get
        End Property
        Public ReadOnly Property CellHeight As Double
            Get
                Return _Bounds.CellHeight
            End Get
        End Property
        ''' <summary>X of the centre of the lower left cell.</summary>
        Public ReadOnly Property Xllcenter As Double
            Get
                Return _Bounds.Extent.MinX + CellWidth / 2
            End Get
        End Property
        Public ReadOnly Property Yllcenter As Double
            Get
                Return _Bounds.Extent.MinY + CellHeight / 2
            End Get
        End Property
        Public Overrides ReadOnly Property Extent As Extent
            Get
                Return _Bounds.Extent
            End Get
        End Property

        Private Function ValidCells() As IEnumerable(Of Double)
            Return Cells.Cast(Of Double).Where(Function(v) v <> NoDataValue)
        End Function
        Public ReadOnly Property Minimum As Double
            Get
                Return If(ValidCells.Any, ValidCells.Min, 0)
            End Get
        End Property
        Public ReadOnly Property Maximum As Double
            Get
                Return If(ValidCells.Any, ValidCells.Max, 0)
            End Get
        End Property

        Friend Sub New(numRows As Integer, numColumns As Integer, bounds As RasterBounds)
            ReDim Cells(numRows - 1, numColumns - 1)
            _Bounds = If(bounds, New RasterBounds(numRows, numColumns, New Extent(0, 0, numColumns, numRows)))
        End Sub

        ''' <summary>A new raster of xSize columns and ySize rows, every cell 0, on the unit grid until Bounds is set.</summary>
        Public Shared Function CreateRaster(name As String, driverCode As String, xSize As Integer, ySize As Integer, numBands As Integer, dataType As Type, options As String()) As Raster
            Return New Raster(ySize, xSize, Nothing) With {.Filename = name}
        End Function

        ''' <summary>Rasters are not moved between projections: only the projection's name changes.</summary>
        Public Overrides Sub Reproject(targetProjection As ProjectionInfo)
            Projection = targetProjection
        End Sub

        Public Sub Save()
            SaveAs(Filename)
        End Sub

        ''' <summary>Writes the cells as an ESRI ASCII grid, and the projection beside it (.prj).</summary>
        Public Sub SaveAs(fileName As String)
            Dim ci = CultureInfo.InvariantCulture
            Using w As New StreamWriter(fileName)
                w.WriteLine("ncols {0}", NumColumns)
                w.WriteLine("nrows {0}", NumRows)
                w.WriteLine(String.Format(ci, "xllcorner {0}", _Bounds.Extent.MinX))
                w.WriteLine(String.Format(ci, "yllcorner {0}", _Bounds.Extent.MinY))
                w.WriteLine(String.Format(ci, "cellsize {0}", CellWidth))
                w.WriteLine(String.Format(ci, "NODATA_value {0}", NoDataValue))
                For r = 0 To NumRows - 1
                    w.WriteLine(String.Join(" ", Enumerable.Range(0, NumColumns).Select(Function(c) Cells(r, c).ToString("R", ci))))
                Next
            End Using
            If Projection IsNot Nothing AndAlso Projection.IsValid Then File.WriteAllText(Path.ChangeExtension(fileName, ".prj"), Projection.ToEsriString)
            Me.Filename = fileName
        End Sub

        ''' <summary>Reads an ESRI ASCII grid and its projection (.prj) if there is one.</summary>
        Friend Shared Function Open(fileName As String) As Raster
            Dim ci = CultureInfo.InvariantCulture
            Dim words = File.ReadAllText(fileName).Split({" "c, vbTab, vbCr, vbLf}, StringSplitOptions.RemoveEmptyEntries)
            Dim header As New Dictionary(Of String, Double)(StringComparer.OrdinalIgnoreCase)
            Dim i = 0
            While i < words.Length AndAlso Char.IsLetter(words(i)(0))
                header(words(i)) = Double.Parse(words(i + 1), ci)
                i += 2
            End While
            Dim rows = CInt(header("nrows")), cols = CInt(header("ncols")), size = header("cellsize")
            Dim x = If(header.ContainsKey("xllcorner"), header("xllcorner"), header("xllcenter") - size / 2)
            Dim y = If(header.ContainsKey("yllcorner"), header("yllcorner"), header("yllcenter") - size / 2)
            Dim r As New Raster(rows, cols, New RasterBounds(rows, cols, New Extent(x, y, x + cols * size, y + rows * size))) With {.Filename = fileName}
            If header.ContainsKey("NODATA_value") Then r.NoDataValue = header("NODATA_value")
            For k = 0 To rows * cols - 1
                r.Cells(k \ cols, k Mod cols) = Double.Parse(words(i + k), ci)
            Next
            Dim prj = Path.ChangeExtension(fileName, ".prj")
            If File.Exists(prj) Then r.Projection = ProjectionInfo.FromEsriString(File.ReadAllText(prj))
            Return r
        End Function
    End Class

    ''' <summary>Opens data files by their extension: shapefiles and ASCII grids.</summary>
    Public Class DataManager
        Public Shared ReadOnly Property DefaultDataManager As New DataManager
        Public ReadOnly Property DialogReadFilter As String = "All Supported Formats|*.shp;*.asc|Shapefiles (*.shp)|*.shp|ASCII Grids (*.asc)|*.asc"
        Public ReadOnly Property VectorWriteFilter As String = "Shapefiles (*.shp)|*.shp"

        Public Function OpenFile(fileName As String) As IDataSet
            Select Case Path.GetExtension(fileName).ToLowerInvariant
                Case ".shp" : Return FeatureSet.Open(fileName)
                Case ".asc" : Return Raster.Open(fileName)
                Case Else : Throw New NotSupportedException("Cannot open files of type " & Path.GetExtension(fileName))
            End Select
        End Function
    End Class
End Namespace

Namespace DotSpatial.Analysis
    Public Class VectorToRaster
        ''' <summary>
        ''' A raster over the feature set's extent whose cells take the field value of the polygon
        ''' holding the cell centre, NoData where none does.
        ''' </summary>
        Public Shared Function ToRaster(fs As Data.IFeatureSet, cellSize As Double, fieldName As String, outputFileName As String) As Data.Raster
            Dim ext = fs.Extent
            Dim cols = Math.Max(1, CInt(Math.Ceiling(ext.Width / cellSize))), rows = Math.Max(1, CInt(Math.Ceiling(ext.Height / cellSize)))
            Dim r As New Data.Raster(rows, cols, New Data.RasterBounds(rows, cols, New Data.Extent(ext.MinX, ext.MinY, ext.MinX + cols * cellSize, ext.MinY + rows * cellSize))) With {
                .Filename = outputFileName, .Projection = fs.Projection}
            For row = 0 To rows - 1
                For col = 0 To cols - 1
                    Dim pt As New Point(r.Xllcenter + col * cellSize, r.Yllcenter + (rows - 1 - row) * cellSize)
                    Dim hit = fs.Features.FirstOrDefault(Function(f) f.BasicGeometry.Contains(pt))
                    r.Value(row, col) = If(hit Is Nothing OrElse IsDBNull(hit.DataRow(fieldName)), r.NoDataValue, CDbl(hit.DataRow(fieldName)))
                Next
            Next
            Return r
        End Function
    End Class
End Namespace
