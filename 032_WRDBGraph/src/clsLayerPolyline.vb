''' <summary>
''' Adds line colour, width and pattern properties that read and write the map control by
''' LayerHandle; Add and Reset use it for polyline files, and clsLayerPolygon inherits it for its
''' outlines. Load and Save run the base versions first and then handle three more keys in the same
''' Layer_n section. Colour is saved as Color.Name and read back through ColorFromName. Width
''' converts implicitly from its text, and the pattern is parsed with Enum.Parse, which throws on
''' text that names no tkLineStipple member.
''' </summary>
Public Class clsLayerPolyline : Inherits clsLayer

    Friend Sub New(ByVal GisMap As AxMapWinGIS.AxMap, ByVal Handle As Integer)
        MyBase.New(GisMap, Handle)

    End Sub

#Region " Load, Save "
    Friend Overrides Sub Load(ByVal IniFile As Project.clsWRDBIniFile, ByVal LayerNum As Integer)
        MyBase.Load(IniFile, LayerNum)
        With IniFile
            ' Missing keys give a black, zero-width, unpatterned line, while Add gives new layers
            ' width 1.
            ' Hex ARGB text, saved for a colour with no known name, is read back as that colour.
            LineColor = ColorFromName(.GetKey("Layer_" & LayerNum, Project.clsWRDBIniFile.enumKey.GraphLineColor, "Black"))
            LineWidth = .GetKey("Layer_" & LayerNum, Project.clsWRDBIniFile.enumKey.GraphLineSize, "0")
            LineStipple = [Enum].Parse(GetType(MapWinGIS.tkLineStipple), .GetKey("Layer_" & LayerNum, Project.clsWRDBIniFile.enumKey.GraphLineStipple, MapWinGIS.tkLineStipple.lsNone.ToString))
        End With
    End Sub
    Friend Overrides Sub Save(ByVal IniFile As Project.clsWRDBIniFile, ByVal LayerNum As Integer)
        MyBase.Save(IniFile, LayerNum)
        With IniFile
            .SetKey("Layer_" & LayerNum, Project.clsWRDBIniFile.enumKey.GraphLineColor, Me.LineColor.Name)
            .SetKey("Layer_" & LayerNum, Project.clsWRDBIniFile.enumKey.GraphLineSize, Me.LineWidth.ToString)
            .SetKey("Layer_" & LayerNum, Project.clsWRDBIniFile.enumKey.GraphLineStipple, Me.LineStipple.ToString)
        End With
    End Sub
#End Region

#Region " Get / Set "
    <System.ComponentModel.DisplayName("Color")> _
    <System.ComponentModel.Category("Polyline Settings")> _
    <System.ComponentModel.Description("Line color.")> _
    Public Property LineColor As Color
        Get
            Return Map.ShapeLayerLineColor(LayerHandle)

        End Get
        Set(value As Color)
            Map.ShapeLayerLineColor(LayerHandle) = MapColor(value)

        End Set
    End Property

    <System.ComponentModel.DisplayName("Width")> _
    <System.ComponentModel.Description("Line width.")> _
    <System.ComponentModel.Category("Polyline Settings")> _
    Public Property LineWidth As Single
        Get
            Return Map.ShapeLayerLineWidth(LayerHandle)

        End Get
        Set(value As Single)
            Map.ShapeLayerLineWidth(LayerHandle) = value

        End Set
    End Property

    <System.ComponentModel.Description("Pattern used for border")> _
    <System.ComponentModel.Category("Polyline Settings")> _
    <System.ComponentModel.DisplayName("Pattern")> _
    Public Property LineStipple As MapWinGIS.tkLineStipple
        Get
            Return Map.ShapeLayerLineStipple(LayerHandle)

        End Get
        Set(value As MapWinGIS.tkLineStipple)
            Map.ShapeLayerLineStipple(LayerHandle) = value

        End Set
    End Property
#End Region

End Class
