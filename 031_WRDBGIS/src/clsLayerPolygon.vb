' Maps two map-layer wrappers, one for line features and one for polygon features, onto their
' DotSpatial symbolizers, and stores their drawing settings under INI keys in a section named
' "Layer_" plus the layer number. The line class exposes color, width and dash pattern, each read
' from and written to a single SimpleStroke. The polygon class derives from it, applies those same
' properties to its outline, and adds fill color, a filled flag and fill opacity. Load and Save
' call the base version first and then handle their own keys. Each setter rebuilds the stroke or
' pattern and then refreshes the map if it is enabled.
Option Explicit On
Option Strict On
Imports System.ComponentModel
Imports System.Drawing.Drawing2D
Imports DotSpatial.Data
Imports DotSpatial.Topology
Imports DotSpatial.Controls
Imports DotSpatial.Symbology
Imports WRDB.IniFile
''' <summary>
''' The three line properties share one stroke, so each setter reads the other two back through
''' their getters to keep them. The getters only see real values while there is exactly one
''' SimpleStroke; otherwise they report White, 1 and Solid.
''' </summary>
Public Class clsLayerPolyline
    Inherits clsLayer
    Friend Sub New(GisMap As Map, Layer As FeatureLayer)
        MyBase.New(GisMap, Layer)
    End Sub
    ''' <summary>
    ''' Color is loaded first, then width, then pattern. Each setter rebuilds the stroke from the
    ''' values already applied, so the final stroke carries all three loaded settings.
    ''' </summary>
    Friend Overrides Sub Load(IniFile As clsIniFile, LayerNum As Integer)
        MyBase.Load(IniFile, LayerNum)
        With IniFile
            ' Missing keys fall back to Black and width 0.
            Me.LineColor = Color.FromName(.GetKeyText("Layer_" & LayerNum, enumKey.LineColor.ToString, "Black"))
            Me.LineWidth = CSng(.GetKeyText("Layer_" & LayerNum, enumKey.LineWidth.ToString, "0"))
            Me.LinePattern = Drawing2D.DashStyle.Solid
            Dim Stipple As String = .GetKeyText("Layer_" & LayerNum, enumKey.LineStipple.ToString, DashStyle.Solid.ToString)
            ' Passing the property ByRef writes the parsed value back through its setter. If the
            ' text does not parse, TryParse yields the enum default, Solid.
            [Enum].TryParse(Stipple, Me.LinePattern)
        End With
    End Sub  'Load
    ''' <summary>
    ''' Color.Name gives the color name for a named color, and a hex ARGB string such as "ff0000ff"
    ''' for any other color.
    ''' </summary>
    Friend Overrides Sub Save(IniFile As clsIniFile, LayerNum As Integer)
        MyBase.Save(IniFile, LayerNum)
        With IniFile
            .SetKeyText("Layer_" & LayerNum, enumKey.LineColor.ToString, LineColor.Name, "alwayscreate")
            .SetKeyText("Layer_" & LayerNum, enumKey.LineWidth.ToString, LineWidth.ToString, "alwayscreate")
            .SetKeyText("Layer_" & LayerNum, enumKey.LineStipple.ToString, LinePattern.ToString, "alwayscreate")
        End With
    End Sub  'Save
    <CategoryAttribute("Polyline Settings"), DisplayNameAttribute("Color")>
    <Description("Line color.")>
    Public Property LineColor() As Color
        Get
            If Layer.Symbolizer Is Nothing Then Return Color.White
            If TypeOf Me Is clsLayerPolygon Then
                ' A polygon scheme with more than one category has no single outline color to
                ' show, so the getter reports LightGray.
                If Layer.Symbology IsNot Nothing AndAlso TypeOf Layer.Symbology Is PolygonScheme AndAlso CType(Layer.Symbology, PolygonScheme).NumCategories > 1 Then Return Color.LightGray
                With CType(Layer.Symbolizer, PolygonSymbolizer)
                    If .OutlineSymbolizer IsNot Nothing AndAlso .OutlineSymbolizer.Strokes.Count = 1 Then Return GetKnownColor(CType(.OutlineSymbolizer.Strokes(0), SimpleStroke).Color)
                End With
            Else
                With CType(Layer.Symbolizer, LineSymbolizer)
                    If .Strokes.Count = 1 Then Return GetKnownColor(CType(.Strokes(0), SimpleStroke).Color)
                End With
            End If
            Return Color.White
        End Get
        Set(Value As Color)
            ' For polygons the stroke list belongs to the outline symbolizer, and for lines to the
            ' line symbolizer itself. With no symbolizer or no outline, nothing changes.
            Dim strokes As IList(Of IStroke) = Nothing
            If Layer.Symbolizer Is Nothing Then
                'Do nothing.
            ElseIf TypeOf Me Is clsLayerPolygon Then
                With CType(Layer.Symbolizer, PolygonSymbolizer)
                    If .OutlineSymbolizer IsNot Nothing Then strokes = .OutlineSymbolizer.Strokes
                End With
            Else
                strokes = CType(Layer.Symbolizer, LineSymbolizer).Strokes
            End If
            If strokes Is Nothing Then Return
            With strokes
                ' The list is replaced by one fresh stroke, so any extra strokes are dropped. That
                ' single stroke is what lets the getters read values back.
                Dim Stroke As New SimpleStroke(CDbl(LineWidth), Value)
                Stroke.DashStyle = LinePattern
                .Clear()
                .Add(Stroke)
            End With
            ' Redraws only when the map is enabled, so changes made while it is disabled are not
            ' drawn until a later refresh.
            If Map.Enabled Then Map.Refresh()
        End Set
    End Property
    <CategoryAttribute("Polyline Settings"), DisplayNameAttribute("Width")>
    <Description("Line width.")>
    Public Property LineWidth() As Single
        Get
            ' With no symbolizer, or any stroke count other than one, the default width of 1 is
            ' reported.
            If Layer.Symbolizer Is Nothing Then Return 1
            If TypeOf Me Is clsLayerPolygon Then
                With CType(Layer.Symbolizer, PolygonSymbolizer)
                    If .OutlineSymbolizer IsNot Nothing AndAlso .OutlineSymbolizer.Strokes.Count = 1 Then Return CSng(CType(.OutlineSymbolizer.Strokes(0), SimpleStroke).Width)
                End With
            Else
                With CType(Layer.Symbolizer, LineSymbolizer)
                    If .Strokes.Count = 1 Then Return CSng(CType(.Strokes(0), SimpleStroke).Width)
                End With
            End If
            Return 1
        End Get
        Set(Value As Single)
            Dim strokes As IList(Of IStroke) = Nothing
            If Layer.Symbolizer Is Nothing Then
                'Do nothing.
            ElseIf TypeOf Me Is clsLayerPolygon Then
                With CType(Layer.Symbolizer, PolygonSymbolizer)
                    If .OutlineSymbolizer IsNot Nothing Then strokes = .OutlineSymbolizer.Strokes
                End With
            Else
                strokes = CType(Layer.Symbolizer, LineSymbolizer).Strokes
            End If
            If strokes Is Nothing Then Return
            With strokes
                ' Keeps the current color and pattern and changes only the width.
                Dim Stroke As New SimpleStroke(CDbl(Value), LineColor)
                Stroke.DashStyle = LinePattern
                .Clear()
                .Add(Stroke)
            End With
            If Map.Enabled Then Map.Refresh()
        End Set
    End Property
    <Category("Polyline Settings"), DisplayName("Pattern")>
    <Description("Pattern used for line or border.")>
    Public Property LinePattern() As DashStyle
        Get
            ' Solid is also what Load uses when the stored pattern name cannot be parsed.
            If Layer.Symbolizer Is Nothing Then Return DashStyle.Solid
            If TypeOf Me Is clsLayerPolygon Then
                With CType(Layer.Symbolizer, PolygonSymbolizer)
                    If .OutlineSymbolizer IsNot Nothing AndAlso .OutlineSymbolizer.Strokes.Count = 1 Then Return CType(.OutlineSymbolizer.Strokes(0), SimpleStroke).DashStyle
                End With
            Else
                With CType(Layer.Symbolizer, LineSymbolizer)
                    If .Strokes.Count = 1 Then Return CType(.Strokes(0), SimpleStroke).DashStyle
                End With
            End If
            Return DashStyle.Solid
        End Get
        Set(Value As DashStyle)
            Dim strokes As IList(Of IStroke) = Nothing
            If Layer.Symbolizer Is Nothing Then
                'Do nothing.
            ElseIf TypeOf Me Is clsLayerPolygon Then
                With CType(Layer.Symbolizer, PolygonSymbolizer)
                    If .OutlineSymbolizer IsNot Nothing Then strokes = .OutlineSymbolizer.Strokes
                End With
            Else
                strokes = CType(Layer.Symbolizer, LineSymbolizer).Strokes
            End If
            If strokes Is Nothing Then Return
            With strokes
                ' Keeps the current width and color and changes only the dash style.
                Dim Stroke As New SimpleStroke(CDbl(LineWidth), LineColor)
                Stroke.DashStyle = Value
                .Clear()
                .Add(Stroke)
            End With
            If Map.Enabled Then Map.Refresh()
        End Set
    End Property
End Class  'clsLayerPolyline

''' <summary>
''' The inherited line properties act on the polygon outline. Fill state is kept in the
''' PolygonSymbolizer, and PreviousColor holds the fill color to restore when filling is switched
''' back on.
''' </summary>
Public Class clsLayerPolygon
    Inherits clsLayerPolyline
    Friend Sub New(GisMap As Map, Layer As FeatureLayer)
        MyBase.New(GisMap, Layer)
    End Sub
    Friend Overrides Sub Load(IniFile As clsIniFile, LayerNum As Integer)
        MyBase.Load(IniFile, LayerNum)
        With IniFile
            ' FillColor must come before Filled. Its setter stores the color in PreviousColor,
            ' so Filled = True re-applies this loaded color, while False shows Transparent and
            ' keeps this color for later.
            Dim FillName As String = .GetKeyText("Layer_" & LayerNum, enumKey.FillColor.ToString, _
              "White")
            Dim FillArgb As Integer
            ' Handles fill colors saved as hex ARGB. For example, "ff0000ff" is not a known color
            ' name, so it parses to an Integer and FromArgb gives opaque blue. Known names such as
            ' "White" take the FromName branch.
            If Not Color.FromName(FillName).IsKnownColor AndAlso Integer.TryParse(FillName, System.Globalization.NumberStyles.HexNumber, Nothing, FillArgb) Then
                Me.FillColor = Color.FromArgb(FillArgb)
            Else
                Me.FillColor = Color.FromName(FillName)
            End If
            ' Missing keys give a filled, fully opaque shape.
            Me.Filled = CBool(.GetKeyText("Layer_" & LayerNum, enumKey.Filled.ToString, "True"))
            Me.FillOpacity = CSng(.GetKeyText("Layer_" & LayerNum, enumKey.FillTransparency.ToString, "1"))
        End With
    End Sub  'Load
    ''' <summary>
    ''' The fill color's name is written even when the shape is unfilled, in which case it is
    ''' "Transparent". Load then sets Filled to False anyway.
    ''' </summary>
    Friend Overrides Sub Save(IniFile As clsIniFile, LayerNum As Integer)
        MyBase.Save(IniFile, LayerNum)
        With IniFile
            .SetKeyText("Layer_" & LayerNum, enumKey.Filled.ToString, Me.Filled.ToString, "alwayscreate")
            .SetKeyText("Layer_" & LayerNum, enumKey.FillColor.ToString, FillColor.Name, "alwayscreate")
            .SetKeyText("Layer_" & LayerNum, enumKey.FillTransparency.ToString, Me.FillOpacity.ToString, "alwayscreate")
        End With
    End Sub  'Save
    ''' <summary>
    ''' Starts as Red so that turning on Filled before any fill color is set still gives a visible
    ''' fill.
    ''' </summary>
    Private PreviousColor As Color = Color.Red
    <Category("Polygon Fill Settings"), DisplayName("Filled?")>
    <Description("Shapes are filled?")>
    Public Property Filled() As Boolean
        Get
            If Layer.Symbolizer Is Nothing Then Return False
            ' A shape counts as filled when its fill color is anything but Transparent.
            Return CType(Layer.Symbolizer, PolygonSymbolizer).GetFillColor <> Color.Transparent
        End Get
        Set(Value As Boolean)
            ' Setting True paints the remembered color back. Setting False saves the current color
            ' first, so a later True restores it.
            If Value Then
                FillColor = PreviousColor
            Else
                PreviousColor = FillColor
                FillColor = Color.Transparent
            End If
        End Set
    End Property
    <CategoryAttribute("Polygon Fill Settings"), DisplayNameAttribute("Color")>
    <Description("Fill color.")>
    Public Property FillColor() As Color
        Get
            ' With more than one category, the color of Categories(1) stands for the layer fill.
            If Layer.Symbology IsNot Nothing AndAlso TypeOf Layer.Symbology Is PolygonScheme _
                    AndAlso CType(Layer.Symbology, PolygonScheme).NumCategories > 1 Then Return GetKnownColor((CType(Layer.Symbology, PolygonScheme).Categories(1)).GetColor)
            If Layer.Symbolizer IsNot Nothing Then
                Return GetKnownColor((CType(Layer.Symbolizer, PolygonSymbolizer)).GetFillColor)
            End If
            ' Red is the fallback when the layer has no symbolizer, matching the starting value of
            ' PreviousColor.
            Return Color.Red
        End Get
        Set(Value As Color)
            If Layer.Symbolizer IsNot Nothing Then
                With CType(Layer.Symbolizer, PolygonSymbolizer)
                    .SetFillColor(Value)
                End With
                If Map.Enabled Then Map.Refresh()
            End If
            ' Transparent is never remembered, so PreviousColor always holds the last real fill
            ' color.
            If Value <> Color.Transparent Then PreviousColor = Value
        End Set
    End Property
    <Category("Polygon Fill Settings"), DisplayName("Opacity")>
    <Description("Opacity used to fill shapes (0.0=transparent, 1.0=opaque).")>
    Public Property FillOpacity() As Single
        Get
            ' The opacity is rounded to two decimals, so 0.333 is reported as 0.33.
            If Layer.Symbolizer IsNot Nothing AndAlso TypeOf CType(Layer.Symbolizer, PolygonSymbolizer).Patterns(0) Is SimplePattern Then
                Return CSng(Math.Round(CType(CType(Layer.Symbolizer, PolygonSymbolizer).Patterns(0), SimplePattern).Opacity, 2))
            End If
            Return 1
        End Get
        Set(Value As Single)
            If Layer.Symbolizer IsNot Nothing Then
                With CType(Layer.Symbolizer, PolygonSymbolizer)
                    Dim Pattern As New SimplePattern(FillColor)
                    ' When there is exactly one pattern it is reused, so its color is kept.
                    ' Otherwise a new pattern is built from FillColor, and the pattern list always
                    ' ends with one entry.
                    If .Patterns.Count = 1 Then Pattern = CType(.Patterns(0), SimplePattern)
                    Pattern.Opacity = Value
                    .Patterns.Clear()
                    .Patterns.Add(Pattern)
                End With
            End If
        End Set
    End Property  'FillOpacity
End Class  'clsLayerPolygon
