''' <summary>
''' Extends the polyline layer with fill settings, so a polygon keeps the inherited line colour,
''' width and pattern for its outline, plus a fill flag, colour, pattern and transparency, all held
''' by the map control under LayerHandle. Load and Save go through the polyline and base versions
''' first, so one Layer_n section holds name, visibility, line and fill keys. On load, missing keys
''' give a filled, white, unpatterned fill with transparency 1. The colour is rebuilt by
''' ColorFromName, and the pattern by Enum.Parse, which throws on text that names no tkFillStipple
''' member.
''' </summary>
Public Class clsLayerPolygon : Inherits clsLayerPolyline

    Friend Sub New(ByVal GisMap As AxMapWinGIS.AxMap, ByVal Handle As Integer)
        MyBase.New(GisMap, Handle)

    End Sub

#Region " Load, Save "
    Friend Overrides Sub Load(ByVal IniFile As Project.clsWRDBIniFile, ByVal LayerNum As Integer)
        MyBase.Load(IniFile, LayerNum)
        With IniFile
            Filled = .GetKey("Layer_" & LayerNum, Project.clsWRDBIniFile.enumKey.GraphPolygonFilled, "True")
            ' A missing colour name gives White; hex ARGB text, saved for a colour with no known
            ' name, is read back as that colour.
            FillColor = ColorFromName(.GetKey("Layer_" & LayerNum, Project.clsWRDBIniFile.enumKey.GraphPolygonFillColor, "White"))
            FillStipple = [Enum].Parse(GetType(MapWinGIS.tkFillStipple), _
                          .GetKey("Layer_" & LayerNum, Project.clsWRDBIniFile.enumKey.GraphPolygonFillStipple, MapWinGIS.tkFillStipple.fsNone.ToString))
            FillTransparency = .GetKey("Layer_" & LayerNum, Project.clsWRDBIniFile.enumKey.GraphPolygonTransparent, "1")
        End With
    End Sub
    Friend Overrides Sub Save(ByVal IniFile As Project.clsWRDBIniFile, ByVal LayerNum As Integer)
        MyBase.Save(IniFile, LayerNum)
        With IniFile
            .SetKey("Layer_" & LayerNum, Project.clsWRDBIniFile.enumKey.GraphPolygonFilled, Filled.ToString)
            .SetKey("Layer_" & LayerNum, Project.clsWRDBIniFile.enumKey.GraphPolygonFillColor, FillColor.Name)
            .SetKey("Layer_" & LayerNum, Project.clsWRDBIniFile.enumKey.GraphPolygonFillStipple, FillStipple.ToString)
            .SetKey("Layer_" & LayerNum, Project.clsWRDBIniFile.enumKey.GraphPolygonTransparent, FillTransparency.ToString)
        End With
    End Sub
#End Region

#Region " Get / Set "
    <System.ComponentModel.Category("Polygon Fill Settings")> _
    <System.ComponentModel.DisplayName("Filled?")> _
    <System.ComponentModel.Description("Shapes are filled?")> _
    Public Property Filled As Boolean
        Get
            Return Map.ShapeLayerDrawFill(LayerHandle)

        End Get
        Set(value As Boolean)
            Map.ShapeLayerDrawFill(LayerHandle) = value

        End Set
    End Property

    <System.ComponentModel.Category("Polygon Fill Settings")> _
    <System.ComponentModel.DisplayName("Color")> _
    <System.ComponentModel.Description("Fill color.")> _
    Public Property FillColor As Color
        Get
            Return Map.ShapeLayerFillColor(LayerHandle)

        End Get
        Set(value As Color)
            Map.ShapeLayerFillColor(LayerHandle) = MapColor(value)

        End Set
    End Property

    <System.ComponentModel.DisplayName("Pattern")> _
    <System.ComponentModel.Description("Pattern used to fill shapes")> _
    <System.ComponentModel.Category("Polygon Fill Settings")> _
    Public Property FillStipple As MapWinGIS.tkFillStipple
        Get
            Return Map.ShapeLayerFillStipple(LayerHandle)

        End Get
        Set(value As MapWinGIS.tkFillStipple)
            Map.ShapeLayerFillStipple(LayerHandle) = value

        End Set
    End Property

    <System.ComponentModel.DisplayName("Transparency")> _
    <System.ComponentModel.Description("Transparency used to fill shapes")> _
    <System.ComponentModel.Category("Polygon Fill Settings")> _
    Public Property FillTransparency As Single
        Get
            Return Map.ShapeLayerFillTransparency(LayerHandle)

        End Get
        Set(value As Single)
            Map.ShapeLayerFillTransparency(LayerHandle) = value

        End Set
    End Property
#End Region

End Class
