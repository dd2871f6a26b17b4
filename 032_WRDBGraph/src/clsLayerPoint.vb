''' <summary>
''' Adds colour, size and marker-type properties for point layers, which Add and Reset also use for
''' multipoint and multipatch files; each property reads or writes the map control by LayerHandle.
''' Load and Save run the base versions first and then handle three more keys in the same Layer_n
''' section. Colour is saved as Color.Name; on load, a known name or hex ARGB text sets it, while
''' anything else, including the Unknown default, keeps the current colour. Size defaults to 10, and
''' the type is parsed with Enum.Parse, which throws on text that names no tkPointType member.
''' </summary>
Public Class clsLayerPoint : Inherits clsLayer

    Friend Sub New(ByVal GisMap As AxMapWinGIS.AxMap, ByVal Handle As Integer)
        MyBase.New(GisMap, Handle)

    End Sub

#Region " Load, Save "
    Friend Overrides Sub Load(ByVal IniFile As Project.clsWRDBIniFile, ByVal LayerNum As Integer)
        MyBase.Load(IniFile, LayerNum)
        With IniFile
            ' The key holds a colour name, or hex ARGB text for a colour with no known name; anything
            ' else, such as the "Unknown" default, leaves the layer's current colour.
            Dim ColorName As String = .GetKey("Layer_" & LayerNum, Project.clsWRDBIniFile.enumKey.GraphPointColor, "Unknown")
            Dim PtColor As Color = Color.FromName(ColorName)
            Dim Argb As Integer
            If PtColor.IsKnownColor Then
                Me.PointColor = PtColor
            ElseIf Integer.TryParse(ColorName, Globalization.NumberStyles.HexNumber, Globalization.CultureInfo.InvariantCulture, Argb) Then
                Me.PointColor = Color.FromArgb(Argb)
            End If
            Me.PointSize = .GetKey("Layer_" & LayerNum, Project.clsWRDBIniFile.enumKey.GraphPointSize, "10")
            Me.PointType = [Enum].Parse(GetType(MapWinGIS.tkPointType), .GetKey("Layer_" & LayerNum, Project.clsWRDBIniFile.enumKey.GraphPointType, MapWinGIS.tkPointType.ptSquare.ToString))
        End With
    End Sub
    Friend Overrides Sub Save(ByVal IniFile As Project.clsWRDBIniFile, ByVal LayerNum As Integer)
        MyBase.Save(IniFile, LayerNum)
        With IniFile
            .SetKey("Layer_" & LayerNum, Project.clsWRDBIniFile.enumKey.GraphPointColor, Me.PointColor.Name)
            .SetKey("Layer_" & LayerNum, Project.clsWRDBIniFile.enumKey.GraphPointSize, Me.PointSize.ToString)
            .SetKey("Layer_" & LayerNum, Project.clsWRDBIniFile.enumKey.GraphPointType, Me.PointType.ToString)
        End With
    End Sub
#End Region

#Region " Get / Set "
    <System.ComponentModel.DisplayName("Color")> _
    <System.ComponentModel.Category("Point Settings")> _
    <System.ComponentModel.Description("Point color.")> _
    Public Property PointColor As Color
        Get
            Return Map.ShapeLayerPointColor(LayerHandle)

        End Get
        Set(value As Color)
            Map.ShapeLayerPointColor(LayerHandle) = MapColor(value)

        End Set
    End Property

    <System.ComponentModel.DisplayName("Size")> _
    <System.ComponentModel.Description("Point size.")> _
    <System.ComponentModel.Category("Point Settings")> _
    Public Property PointSize As Single
        Get
            Return Map.ShapeLayerPointSize(LayerHandle)

        End Get
        Set(value As Single)
            Map.ShapeLayerPointSize(LayerHandle) = value

        End Set
    End Property

    <System.ComponentModel.Description("Point type.")> _
    <System.ComponentModel.DisplayName("Type")> _
    <System.ComponentModel.Category("Point Settings")>
    Public Property PointType As MapWinGIS.tkPointType
        Get
            Return Map.ShapeLayerPointType(LayerHandle)

        End Get
        Set(value As MapWinGIS.tkPointType)
            Map.ShapeLayerPointType(LayerHandle) = value

        End Set
    End Property
#End Region

End Class
