' Stand-in for the MapWindow 4 host's layer list (MapWindow.Interfaces.Layers/Layer): the layers the
' host holds, by position and handle, each a shapefile opened through the MapWinGIS stand-in. Plain:
' the display properties are kept, nothing is drawn.
Namespace MapWindow.Interfaces

    Public Enum eLayerType
        Invalid
        PointShapefile
        LineShapefile
        PolygonShapefile
    End Enum

    Public Class Layer
        Private ReadOnly Shapes As MapWinGIS.Shapefile

        Friend Sub New(Handle As Integer, FileName As String, Name As String, Shapes As MapWinGIS.Shapefile)
            Me.Handle = Handle
            Me.FileName = FileName
            Me.Name = Name
            Me.Shapes = Shapes
            LayerType = Shapes.LayerType
        End Sub

        Public ReadOnly Property Handle As Integer
        Public ReadOnly Property FileName As String
        Public Property Name As String
        Public ReadOnly Property LayerType As eLayerType
        Public Property Visible As Boolean = True
        Public Property Color As System.Drawing.Color
        Public Property OutlineColor As System.Drawing.Color
        Public Property LineOrPointSize As Single = 1
        Public Property UseTransparentColor As Boolean
        Public Property ColoringScheme As Object
        Friend Property GroupHandle As Integer = -1

        ''' <summary>The layer's data: its MapWinGIS.Shapefile.</summary>
        Public Function GetObject() As Object
            Return Shapes
        End Function
    End Class

    Public Class Layers
        Private ReadOnly List As New List(Of Layer)
        Private LastHandle As Integer = -1

        Public ReadOnly Property NumLayers As Integer
            Get
                Return List.Count
            End Get
        End Property

        ''' <summary>The layer at Index, or Nothing where there is none.</summary>
        Default Public ReadOnly Property Item(Index As Integer) As Layer
            Get
                Return If(Index >= 0 AndAlso Index < List.Count, List(Index), Nothing)
            End Get
        End Property

        ''' <summary>Opens the shapefile FileName and adds it on top as the layer LayerName; Nothing if it can't be opened.</summary>
        Public Function Add(FileName As String, Optional LayerName As String = "") As Layer
            Dim sf As New MapWinGIS.Shapefile
            If Not sf.Open(FileName) Then Return Nothing
            LastHandle += 1
            Dim lyr As New Layer(LastHandle, FileName, If(LayerName = "", IO.Path.GetFileNameWithoutExtension(FileName), LayerName), sf)
            List.Add(lyr)
            Return lyr
        End Function

        Public Sub Remove(Index As Integer)
            If Index >= 0 AndAlso Index < List.Count Then List.RemoveAt(Index)
        End Sub

        ''' <summary>Moves the layer with Handle to Position within the group TargetGroup.</summary>
        Public Function MoveLayer(Handle As Integer, Position As Integer, TargetGroup As Integer) As Boolean
            Dim lyr As Layer = List.Find(Function(l) l.Handle = Handle)
            If lyr Is Nothing Then Return False
            List.Remove(lyr)
            lyr.GroupHandle = TargetGroup
            List.Insert(Math.Max(0, Math.Min(Position, List.Count)), lyr)
            Return True
        End Function
    End Class

End Namespace
