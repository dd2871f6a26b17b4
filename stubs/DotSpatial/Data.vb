' Stand-in for DotSpatial.Data (DotSpatial 1.x, outside library, not served). Real work: feature
' sets read and write shapefiles through NetTopologySuite.IO.Esri.Shapefile, keep their attributes
' in a DataTable (one row a feature), select by attribute and reproject through ProjNET; rasters
' hold their cells in memory and read and write the ESRI ASCII grid format.
Imports System.Collections.ObjectModel
Imports System.IO
Imports DotSpatial.Projections
Imports DotSpatial.Topology
Imports Esri = NetTopologySuite.IO.Esri
Imports NTS = NetTopologySuite.Geometries
Imports NtsFeatures = NetTopologySuite.Features

Namespace DotSpatial.Data
    Public Class Extent
        Public Property MinX As Double
        Public Property MinY As Double
        Public Property MaxX As Double
        Public Property MaxY As Double
        Public Sub New()
        End Sub
        Public Sub New(xMin As Double, yMin As Double, xMax As Double, yMax As Double)
            SetValues(xMin, yMin, xMax, yMax)
        End Sub
        Friend Sub New(e As NTS.Envelope)
            If Not e.IsNull Then SetValues(e.MinX, e.MinY, e.MaxX, e.MaxY)
        End Sub
        Public Sub SetValues(xMin As Double, yMin As Double, xMax As Double, yMax As Double)
            MinX = xMin : MinY = yMin : MaxX = xMax : MaxY = yMax
        End Sub
        Public ReadOnly Property Width As Double
            Get
                Return MaxX - MinX
            End Get
        End Property
        Public ReadOnly Property Height As Double
            Get
                Return MaxY - MinY
            End Get
        End Property
        Public Sub ExpandBy(distance As Double)
            SetValues(MinX - distance, MinY - distance, MaxX + distance, MaxY + distance)
        End Sub
        Public Function Intersects(env As Envelope) As Boolean
            Return env.MinX <= MaxX AndAlso env.MaxX >= MinX AndAlso env.MinY <= MaxY AndAlso env.MaxY >= MinY
        End Function
    End Class

    ''' <summary>An attribute column of a feature set; Length is the width of its dBase field.</summary>
    Public Class Field
        Inherits DataColumn
        Public Property Length As Integer
        Public Sub New()
        End Sub
        Public Sub New(name As String, type As Type, length As Integer)
            MyBase.New(name, type)
            Me.Length = length
        End Sub
    End Class

    Public Interface IDataSet
        Property Filename As String
        Property Projection As ProjectionInfo
        ReadOnly Property Extent As Extent
        Sub Reproject(targetProjection As ProjectionInfo)
        Sub Close()
    End Interface

    Public MustInherit Class DataSet
        Implements IDataSet, IReproject
        Public Property Filename As String Implements IDataSet.Filename
        Public Property Projection As ProjectionInfo = New ProjectionInfo Implements IDataSet.Projection, IReproject.Projection
        Public MustOverride ReadOnly Property Extent As Extent Implements IDataSet.Extent
        Public MustOverride Sub Reproject(targetProjection As ProjectionInfo) Implements IDataSet.Reproject, IReproject.Reproject
        Public Overridable Sub Close() Implements IDataSet.Close
        End Sub
        Public ReadOnly Property CanReproject As Boolean Implements IReproject.CanReproject
            Get
                Return Projection IsNot Nothing AndAlso Projection.IsValid
            End Get
        End Property
    End Class

    Public Interface IFeature
        Property DataRow As DataRow
        ReadOnly Property BasicGeometry As Geometry
        ReadOnly Property Coordinates As IList(Of Coordinate)
        ReadOnly Property Envelope As Envelope
        Function Centroid() As Point
        Function Intersects(other As Geometry) As Boolean
        Function ToShape() As Shape
    End Interface

    Public Class Feature
        Implements IFeature
        Public Property DataRow As DataRow Implements IFeature.DataRow
        Public Property BasicGeometry As Geometry Implements IFeature.BasicGeometry
        Public Sub New(geometry As Geometry)
            BasicGeometry = geometry
        End Sub
        ''' <summary>A point, line or polygon feature through the given coordinates.</summary>
        Public Sub New(featureType As FeatureType, coordinates As IEnumerable(Of Coordinate))
            Select Case featureType
                Case FeatureType.Point : BasicGeometry = New Point(coordinates(0))
                Case FeatureType.Line : BasicGeometry = New LineString(coordinates)
                Case FeatureType.Polygon : BasicGeometry = New Polygon(coordinates)
                Case Else : BasicGeometry = Geometry.Wrap(Geometry.Factory.CreateMultiPointFromCoords(Geometry.ToNts(coordinates)))
            End Select
        End Sub
        Public ReadOnly Property Coordinates As IList(Of Coordinate) Implements IFeature.Coordinates
            Get
                Return BasicGeometry.Coordinates
            End Get
        End Property
        Public ReadOnly Property Envelope As Envelope Implements IFeature.Envelope
            Get
                Return BasicGeometry.Envelope
            End Get
        End Property
        Public Function Centroid() As Point Implements IFeature.Centroid
            Return BasicGeometry.Centroid
        End Function
        Public Function Intersects(other As Geometry) As Boolean Implements IFeature.Intersects
            Return BasicGeometry.Intersects(other)
        End Function
        Public Function ToShape() As Shape Implements IFeature.ToShape
            Return New Shape(Me)
        End Function
    End Class

    ''' <summary>A copy of a feature's geometry and attributes.</summary>
    Public Class Shape
        Private ReadOnly _Geometry As Geometry
        Friend Sub New(f As IFeature)
            _Geometry = Geometry.Wrap(f.BasicGeometry.G.Copy)
        End Sub
        Public Function ToGeometry() As Geometry
            Return _Geometry
        End Function
    End Class

    Public Interface IFeatureList
        Inherits IList(Of IFeature)
    End Interface

    ''' <summary>The features of a feature set; adding a feature adds its attribute row.</summary>
    Friend Class FeatureList
        Inherits Collection(Of IFeature)
        Implements IFeatureList
        Private ReadOnly Owner As FeatureSet
        Friend Sub New(owner As FeatureSet)
            Me.Owner = owner
        End Sub
        Protected Overrides Sub InsertItem(index As Integer, item As IFeature)
            If item.DataRow Is Nothing OrElse item.DataRow.Table IsNot Owner.DataTable Then
                Dim row = Owner.DataTable.NewRow
                If item.DataRow IsNot Nothing Then
                    For Each col As DataColumn In Owner.DataTable.Columns
                        If item.DataRow.Table.Columns.Contains(col.ColumnName) Then row(col.ColumnName) = item.DataRow(col.ColumnName)
                    Next
                End If
                item.DataRow = row
            End If
            If item.DataRow.RowState = DataRowState.Detached Then Owner.DataTable.Rows.InsertAt(item.DataRow, index)
            MyBase.InsertItem(index, item)
        End Sub
        Protected Overrides Sub RemoveItem(index As Integer)
            Dim row = Me(index).DataRow
            MyBase.RemoveItem(index)
            If row IsNot Nothing AndAlso row.RowState <> DataRowState.Detached Then Owner.DataTable.Rows.Remove(row)
        End Sub
        Protected Overrides Sub ClearItems()
            MyBase.ClearItems()
            Owner.DataTable.Rows.Clear()
        End Sub
    End Class

    Public Interface IFeatureSet
        Inherits IDataSet
        ReadOnly Property Features As IFeatureList
        Property DataTable As DataTable
        ReadOnly Property FeatureType As FeatureType
        Function AddFeature(geometry As Geometry) As IFeature
        Function AddFeature(feature As IFeature) As IFeature
        ReadOnly Property AttributesPopulated As Boolean
        Sub FillAttributes()
        Function SelectByAttribute(filterExpression As String) As List(Of IFeature)
        Function SelectIndexByAttribute(filterExpression As String) As List(Of Integer)
        Function NumRows() As Integer
        Sub InitializeVertices()
        Sub InvalidateVertices()
        Sub UpdateExtent()
        Sub Save()
        Sub SaveAs(fileName As String, overwrite As Boolean)
    End Interface

    Public Class FeatureSet
        Inherits DataSet
        Implements IFeatureSet

        Private ReadOnly _Features As FeatureList
        Public ReadOnly Property FeatureType As FeatureType Implements IFeatureSet.FeatureType
        Public Property DataTable As DataTable = New DataTable Implements IFeatureSet.DataTable

        Public Sub New()
            _Features = New FeatureList(Me)
        End Sub
        Public Sub New(featureType As FeatureType)
            Me.New()
            Me.FeatureType = featureType
        End Sub
        ''' <summary>A feature set holding copies of the given features and their attributes.</summary>
        Public Sub New(features As IEnumerable(Of IFeature))
            Me.New()
            If Not features.Any Then Exit Sub
            DataTable = features(0).DataRow.Table.Clone
            FeatureType = TypeOfGeometry(features(0).BasicGeometry.G)
            For Each f In features
                Dim copy As New Feature(Geometry.Wrap(f.BasicGeometry.G.Copy))
                copy.DataRow = DataTable.NewRow
                copy.DataRow.ItemArray = f.DataRow.ItemArray
                _Features.Add(copy)
            Next
        End Sub

        Public ReadOnly Property Features As IFeatureList Implements IFeatureSet.Features
            Get
                Return _Features
            End Get
        End Property

        Public Function AddFeature(geometry As Geometry) As IFeature Implements IFeatureSet.AddFeature
            Dim f As New Feature(geometry)
            _Features.Add(f)
            Return f
        End Function
        Public Function AddFeature(feature As IFeature) As IFeature Implements IFeatureSet.AddFeature
            _Features.Add(feature)
            Return feature
        End Function

        ''' <summary>The attributes are read with the shapes, so they are always there.</summary>
        Public ReadOnly Property AttributesPopulated As Boolean = True Implements IFeatureSet.AttributesPopulated
        ''' <summary>
        ''' FillAttributes has an empty body in this stub, whereas in DotSpatial it loads the
        ''' attribute table into DataTable when a feature set's attributes have not yet been read.
        ''' Here Open fills every row as it reads the shapes, and AttributesPopulated stays fixed at
        ''' True.
        ''' </summary>
        Public Sub FillAttributes() Implements IFeatureSet.FillAttributes
        End Sub

        Public Function SelectByAttribute(filterExpression As String) As List(Of IFeature) Implements IFeatureSet.SelectByAttribute
            Return SelectIndexByAttribute(filterExpression).Select(Function(i) _Features(i)).ToList
        End Function

        Public Overrides ReadOnly Property Extent As Extent
            Get
                Dim env As New NTS.Envelope
                For Each f In _Features
                    env.ExpandToInclude(f.BasicGeometry.G.EnvelopeInternal)
                Next
                Return New Extent(env)
            End Get
        End Property

        ''' <summary>Indexes of the features whose attribute rows fit a DataTable filter, e.g. "[ID]=3".</summary>
        Public Function SelectIndexByAttribute(filterExpression As String) As List(Of Integer) Implements IFeatureSet.SelectIndexByAttribute
            Dim rows As New HashSet(Of DataRow)(DataTable.Select(filterExpression))
            Dim result As New List(Of Integer)
            For i = 0 To _Features.Count - 1
                If rows.Contains(_Features(i).DataRow) Then result.Add(i)
            Next
            Return result
        End Function

        ' The extent, envelopes and vertices are worked out from the geometries when asked for.
        Public Sub InitializeVertices() Implements IFeatureSet.InitializeVertices
        End Sub
        ''' <summary>
        ''' This does nothing in this stub, whereas in DotSpatial it marks the cached vertex array
        ''' as stale so that it gets rebuilt. Nothing here caches vertices, so there is nothing to
        ''' mark.
        ''' </summary>
        Public Sub InvalidateVertices() Implements IFeatureSet.InvalidateVertices
        End Sub
        Public Sub InvalidateEnvelope()
        End Sub
        ''' <summary>
        ''' This is empty here, whereas DotSpatial recomputes its stored extent from the features
        ''' when it is called. In this stub the Extent property is rebuilt from the geometries on
        ''' every read, so it follows edits without this call.
        ''' </summary>
        Public Sub UpdateExtent() Implements IFeatureSet.UpdateExtent
        End Sub

        Public Function NumRows() As Integer Implements IFeatureSet.NumRows
            Return DataTable.Rows.Count
        End Function

        Public Overrides Sub Reproject(targetProjection As ProjectionInfo)
            If Projection IsNot Nothing AndAlso Projection.IsValid AndAlso targetProjection.IsValid Then
                For Each f In _Features
                    Dim g = f.BasicGeometry.G.Copy
                    Projection.TransformTo(targetProjection, g)
                    DirectCast(f, Feature).BasicGeometry = Geometry.Wrap(g)
                Next
            End If
            Projection = targetProjection
        End Sub

        Private Shared Function TypeOfGeometry(g As NTS.Geometry) As FeatureType
            Select Case True
                Case TypeOf g Is NTS.IPolygonal : Return FeatureType.Polygon
                Case TypeOf g Is NTS.ILineal : Return FeatureType.Line
                Case TypeOf g Is NTS.MultiPoint : Return FeatureType.MultiPoint
                Case Else : Return FeatureType.Point
            End Select
        End Function

        ''' <summary>Reads a shapefile, its attribute table and its projection (.prj).</summary>
        Public Shared Function Open(fileName As String) As FeatureSet
            Dim fs As FeatureSet = If(Esri.Shapefile.GetShapeType(fileName) = Esri.ShapeType.Point, New PointShapefile, New Shapefile)
            fs.Filename = fileName
            Using reader = Esri.Shapefile.OpenRead(fileName, New Esri.Shapefiles.Readers.ShapefileReaderOptions)
                For Each fld In reader.Fields
                    fs.DataTable.Columns.Add(New Field(fld.Name, ColumnType(fld), fld.Length))
                Next
                Select Case reader.ShapeType
                    Case Esri.ShapeType.PolyLine, Esri.ShapeType.PolyLineM, Esri.ShapeType.PolyLineZM : fs._FeatureType = FeatureType.Line
                    Case Esri.ShapeType.Polygon, Esri.ShapeType.PolygonM, Esri.ShapeType.PolygonZM : fs._FeatureType = FeatureType.Polygon
                    Case Esri.ShapeType.MultiPoint, Esri.ShapeType.MultiPointM, Esri.ShapeType.MultiPointZM : fs._FeatureType = FeatureType.MultiPoint
                    Case Else : fs._FeatureType = FeatureType.Point
                End Select
                If Not String.IsNullOrEmpty(reader.Projection) Then fs.Projection = ProjectionInfo.FromEsriString(reader.Projection)
                For Each nf In reader
                    Dim row = fs.DataTable.NewRow
                    For Each name In nf.Attributes.GetNames
                        If fs.DataTable.Columns.Contains(name) Then row(name) = If(nf.Attributes(name), DBNull.Value)
                    Next
                    fs._Features.Add(New Feature(Geometry.Wrap(nf.Geometry)) With {.DataRow = row})
                Next
            End Using
            Return fs
        End Function

        Private Shared Function ColumnType(fld As Esri.Dbf.Fields.DbfField) As Type
            Select Case True
                Case TypeOf fld Is Esri.Dbf.Fields.DbfNumericInt32Field : Return GetType(Integer)
                Case TypeOf fld Is Esri.Dbf.Fields.DbfNumericInt64Field : Return GetType(Long)
                Case TypeOf fld Is Esri.Dbf.Fields.DbfNumericDecimalField : Return GetType(Decimal)
                Case TypeOf fld Is Esri.Dbf.Fields.DbfNumericDoubleField, TypeOf fld Is Esri.Dbf.Fields.DbfFloatField : Return GetType(Double)
                Case TypeOf fld Is Esri.Dbf.Fields.DbfDateField : Return GetType(Date)
                Case TypeOf fld Is Esri.Dbf.Fields.DbfLogicalField : Return GetType(Boolean)
                Case Else : Return GetType(String)
            End Select
        End Function

        Public Sub Save() Implements IFeatureSet.Save
            SaveAs(Filename, True)
        End Sub

        ''' <summary>Writes the features, attributes and projection as a shapefile.</summary>
        Public Sub SaveAs(fileName As String, overwrite As Boolean) Implements IFeatureSet.SaveAs
            If Not overwrite AndAlso File.Exists(fileName) Then Throw New IOException(fileName & " already exists.")
            Dim fields As New List(Of Esri.Dbf.Fields.DbfField)
            For Each col As DataColumn In DataTable.Columns
                Dim t = col.DataType
                If t Is GetType(Short) OrElse t Is GetType(Byte) Then t = GetType(Integer)
                If t Is GetType(Single) Then t = GetType(Double)
                If Not {GetType(Integer), GetType(Long), GetType(Decimal), GetType(Double), GetType(Date), GetType(Boolean)}.Contains(t) Then t = GetType(String)
                fields.Add(Esri.Dbf.Fields.DbfField.Create(col.ColumnName, t))
            Next
            Dim shpType = Choose(FeatureType + 1, Esri.ShapeType.Point, Esri.ShapeType.Point, Esri.ShapeType.PolyLine, Esri.ShapeType.Polygon, Esri.ShapeType.MultiPoint)
            Dim options As New Esri.Shapefiles.Writers.ShapefileWriterOptions(shpType, fields.ToArray)
            If Projection IsNot Nothing AndAlso Projection.IsValid Then options.Projection = Projection.ToEsriString
            Using writer = Esri.Shapefile.OpenWrite(fileName, options)
                For Each f In _Features
                    Dim attr As New NtsFeatures.AttributesTable
                    For Each col As DataColumn In DataTable.Columns
                        attr.Add(col.ColumnName, If(IsDBNull(f.DataRow(col)), Nothing, f.DataRow(col)))
                    Next
                    writer.Write(New NtsFeatures.Feature(f.BasicGeometry.G, attr))
                Next
            End Using
            Me.Filename = fileName
        End Sub
    End Class

    ''' <summary>A feature set read from a shapefile.</summary>
    Public Class Shapefile
        Inherits FeatureSet
    End Class

    Public Class PointShapefile
        Inherits Shapefile
    End Class

    Public Interface ISuspendEvents
        Sub SuspendEvents()
        Sub ResumeEvents()
    End Interface

    Public Class Size2D
        Public Property Width As Double
        Public Property Height As Double
        Public Sub New(width As Double, height As Double)
            Me.Width = width
            Me.Height = height
        End Sub
    End Class
End Namespace
