' Stand-in for MapWinGIS, the MapWindow 4 map library (an ActiveX/COM component, not to be had here),
' with only the members 035 (clsMWCallback, frmConsolidate, the WRDB layer of frmMain's GIS menu) and the
' host's layer list call. A Shapefile reads and writes its file through NetTopologySuite.IO.Esri.Shapefile
' and keeps its shapes and attribute table in memory while it is edited; the colour scheme classes only
' hold their values.
Imports Esri = NetTopologySuite.IO.Esri
Imports NetTopologySuite.Geometries

Namespace MapWinGIS

    ''' <summary>Receives progress and error reports from long operations.</summary>
    Public Interface ICallback
        Sub Progress(Key As String, Percent As Integer, Message As String)
        Sub [Error](Key As String, ErrorMsg As String)
    End Interface

    Public Enum ShpfileType
        SHP_POINT = 1
    End Enum

    Public Enum FieldType
        STRING_FIELD
        INTEGER_FIELD
        DOUBLE_FIELD
    End Enum

    Public Class Field
        Public Property Name As String
        Public Property Type As FieldType
        Public Property Precision As Integer
    End Class

    Public Class Point
        Public Property x As Double
        Public Property y As Double
    End Class

    ''' <summary>One shape of a shapefile (its geometry); a new one is a point.</summary>
    Public Class Shape
        Friend Geometry As Geometry

        Public Sub New()
        End Sub

        Friend Sub New(Geometry As Geometry)
            Me.Geometry = Geometry
        End Sub

        ''' <summary>
        ''' Only SHP_POINT gives True here, and the shape gets no geometry until InsertPoint sets
        ''' one; MapWinGIS creates an empty shape of whatever type is asked for.
        ''' </summary>
        Public Function Create(ShpType As ShpfileType) As Boolean
            Return ShpType = ShpfileType.SHP_POINT
        End Function

        ''' <summary>Sets the point of a point shape.</summary>
        Public Function InsertPoint(NewPoint As Point, ByRef PointIndex As Integer) As Boolean
            ' PointIndex is ignored, and each call replaces the whole geometry with a single
            ' point, so a shape never holds more than one point; MapWinGIS inserts the point at
            ' PointIndex into the shape's list of points.
            Geometry = New NetTopologySuite.Geometries.Point(NewPoint.x, NewPoint.y)
            Return True
        End Function
    End Class

    Public Class Utils
        Public Function PointInPolygon(Shape As Shape, Point As Point) As Boolean
            Return Shape.Geometry.Contains(New NetTopologySuite.Geometries.Point(Point.x, Point.y))
        End Function
    End Class

    Public Class ShapefileColorBreak
        Public Property Caption As String
        Public Property StartValue As Object
        Public Property EndValue As Object
        Public Property StartColor As UInteger
        Public Property EndColor As UInteger
    End Class

    Public Class ShapefileColorScheme
        Private ReadOnly Breaks As New List(Of ShapefileColorBreak)
        Public Property FieldIndex As Integer

        Public Function Add(Break As ShapefileColorBreak) As Integer
            Breaks.Add(Break)
            Return Breaks.Count - 1
        End Function

        Public ReadOnly Property NumBreaks As Integer
            Get
                Return Breaks.Count
            End Get
        End Property
    End Class

    Public Class Shapefile
        Private FileName As String = ""
        Private ShapeType As Esri.ShapeType
        Private ReadOnly Shapes As New List(Of Shape)
        Private Table As New DataTable
        Private Projection As String

        Public Function Open(ShapefileName As String) As Boolean
            Close()
            If Not IO.File.Exists(ShapefileName) Then Return False
            Using reader = Esri.Shapefile.OpenRead(ShapefileName, New Esri.Shapefiles.Readers.ShapefileReaderOptions)
                ShapeType = reader.ShapeType
                Projection = reader.Projection
                For Each fld In reader.Fields
                    Table.Columns.Add(fld.Name, If(fld.FieldType = Esri.Dbf.DbfType.Character, GetType(String), GetType(Object)))
                Next
                For Each nf In reader
                    Shapes.Add(New Shape(nf.Geometry))
                    Table.Rows.Add(Table.Columns.Cast(Of DataColumn).Select(Function(c) If(nf.Attributes(c.ColumnName), DBNull.Value)).ToArray)
                Next
            End Using
            FileName = ShapefileName
            Return True
        End Function

        ''' <summary>Starts a new, empty shapefile of points, written by StopEditingShapes.</summary>
        Public Function CreateNew(ShapefileName As String, ShapefileType As ShpfileType) As Boolean
            Close()
            FileName = ShapefileName
            ' ShapefileType is ignored and every new file is a point file, where MapWinGIS creates
            ' a shapefile of the type asked for.
            ShapeType = Esri.ShapeType.Point
            Projection = Nothing
            Return True
        End Function

        Public Sub Close()
            FileName = ""
            Shapes.Clear()
            Table = New DataTable
        End Sub

        Friend ReadOnly Property LayerType As MapWindow.Interfaces.eLayerType
            Get
                Select Case ShapeType
                    Case Esri.ShapeType.Polygon, Esri.ShapeType.PolygonM, Esri.ShapeType.PolygonZM : Return MapWindow.Interfaces.eLayerType.PolygonShapefile
                    Case Esri.ShapeType.PolyLine, Esri.ShapeType.PolyLineM, Esri.ShapeType.PolyLineZM : Return MapWindow.Interfaces.eLayerType.LineShapefile
                    Case Else : Return MapWindow.Interfaces.eLayerType.PointShapefile
                End Select
            End Get
        End Property

        Public ReadOnly Property NumShapes As Integer
            Get
                Return Shapes.Count
            End Get
        End Property

        Public ReadOnly Property NumFields As Integer
            Get
                Return Table.Columns.Count
            End Get
        End Property

        Public ReadOnly Property Shape(ShapeIndex As Integer) As Shape
            Get
                Return Shapes(ShapeIndex)
            End Get
        End Property

        ''' <summary>Point PointIndex of shape ShapeIndex.</summary>
        Public Function QuickPoint(ShapeIndex As Integer, PointIndex As Integer) As Point
            Dim c As Coordinate = Shapes(ShapeIndex).Geometry.Coordinates(PointIndex)
            Return New Point With {.x = c.X, .y = c.Y}
        End Function

        Public ReadOnly Property CellValue(FieldIndex As Integer, ShapeIndex As Integer) As Object
            Get
                Return Table.Rows(ShapeIndex)(FieldIndex)
            End Get
        End Property

        Public Function StartEditingShapes(Optional StartEditTable As Boolean = True) As Boolean
            ' No edit mode is kept here: this only reports whether a file was opened or created,
            ' and the Edit members change the shapes and table whether or not it was called,
            ' whereas MapWinGIS refuses edits on a shapefile that is not in edit mode.
            Return FileName <> ""
        End Function

        Public Function StartEditingTable() As Boolean
            Return FileName <> ""
        End Function

        Public Function EditInsertField(NewField As Field, FieldIndex As Integer) As Boolean
            Dim col As DataColumn = Table.Columns.Add(NewField.Name, If(NewField.Type = FieldType.STRING_FIELD, GetType(String), If(NewField.Type = FieldType.INTEGER_FIELD, GetType(Integer), GetType(Double))))
            col.SetOrdinal(Math.Min(FieldIndex, Table.Columns.Count - 1))
            Return True
        End Function

        Public Function EditInsertShape(NewShape As Shape, ByRef ShapeIndex As Integer) As Boolean
            Shapes.Insert(ShapeIndex, NewShape)
            Table.Rows.InsertAt(Table.NewRow, ShapeIndex)
            Return True
        End Function

        Public Function EditCellValue(FieldIndex As Integer, ShapeIndex As Integer, NewValue As Object) As Boolean
            Table.Rows(ShapeIndex)(FieldIndex) = If(NewValue, DBNull.Value)
            Return True
        End Function

        ''' <summary>Ends editing; with ApplyChanges the shapes and table are written to the file.</summary>
        Public Function StopEditingShapes(Optional ApplyChanges As Boolean = True, Optional StopEditTable As Boolean = True) As Boolean
            ' With ApplyChanges False nothing is undone, so the edits stay in memory; MapWinGIS
            ' drops them and goes back to what is on disk.
            If ApplyChanges Then Save()
            Return True
        End Function

        Public Function StopEditingTable(Optional ApplyChanges As Boolean = True) As Boolean
            If ApplyChanges Then Save()
            Return True
        End Function

        Private Sub Save()
            Dim fields As New List(Of Esri.Dbf.Fields.DbfField)
            For Each col As DataColumn In Table.Columns
                Dim t As Type = col.DataType
                If t Is GetType(Object) Then t = Table.Rows.Cast(Of DataRow).Select(Function(r) r(col).GetType).FirstOrDefault(Function(x) x IsNot GetType(DBNull))
                If t Is Nothing OrElse Not {GetType(Integer), GetType(Long), GetType(Decimal), GetType(Double), GetType(Date), GetType(Boolean)}.Contains(t) Then t = GetType(String)
                fields.Add(Esri.Dbf.Fields.DbfField.Create(col.ColumnName, t))
            Next
            Dim options As New Esri.Shapefiles.Writers.ShapefileWriterOptions(ShapeType, fields.ToArray) With {.Projection = Projection}
            Using writer = Esri.Shapefile.OpenWrite(FileName, options)
                For i As Integer = 0 To Shapes.Count - 1
                    Dim attr As New NetTopologySuite.Features.AttributesTable
                    For Each col As DataColumn In Table.Columns
                        attr.Add(col.ColumnName, If(IsDBNull(Table.Rows(i)(col)), Nothing, Table.Rows(i)(col)))
                    Next
                    writer.Write(New NetTopologySuite.Features.Feature(Shapes(i).Geometry, attr))
                Next
            End Using
        End Sub
    End Class

End Namespace
