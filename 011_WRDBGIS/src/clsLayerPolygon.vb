' Adds polygon fill settings (fill color, a filled flag and fill opacity) to a line layer, keeping
' them in the layer's DotSpatial polygon symbolizer and persisting them under the "Layer_N"
' section of the project ini file. Load and Save call the base class first, so outline settings
' are handled before fill settings. Filled and FillColor share PreviousColor so that turning
' filling off and on again restores the last visible color.
Option Strict On
Imports System.ComponentModel

Public Class clsLayerPolygon : Inherits clsLayerPolyline

#Region " Variables "

  ''' <summary>
  ''' Last non-transparent fill color; Filled restores it when filling is switched back on.
  ''' </summary>
  Private PreviousColor As Color = Color.Red

#End Region

#Region " New and Finalize "

  Friend Sub New(ByVal GisMap As DotSpatial.Controls.Map, ByVal Layer As DotSpatial.Symbology.FeatureLayer)
    MyBase.New(GisMap, Layer)
  End Sub

#End Region

#Region " Load and Save to Config.wrdb "

  Friend Overrides Sub Load(ByVal IniFile As Project.clsWRDBIniFile, ByVal LayerNum As Integer)
    MyBase.Load(IniFile, LayerNum) 'Read base layer properties from file

    With IniFile
      ' FillColor is loaded before Filled because the Filled setter reads and updates
      ' PreviousColor, which the FillColor setter has just set.
      FillColor = Drawing.Color.FromName(.GetKey("Layer_" & LayerNum, Project.clsWRDBIniFile.enumKey.Layer_OBFillColor, "White"))

      'Read filled flag
      Filled = CBool(.GetKey("Layer_" & LayerNum, Project.clsWRDBIniFile.enumKey.Layer_OBFillFlag, CBool(True).ToString()))
      ' Opacity is loaded last because its setter may build a new pattern from the current
      ' FillColor.
      FillOpacity = CSng(.GetKey("Layer_" & LayerNum, Project.clsWRDBIniFile.enumKey.Layer_OBFillOpacity, "1"))
    End With
  End Sub

  Friend Overrides Sub Save(ByVal IniFile As Project.clsWRDBIniFile, ByVal LayerNum As Integer)
    MyBase.Save(IniFile, LayerNum) 'Save base layer properties to file

    With IniFile
      .SetKey("Layer_" & LayerNum, Project.clsWRDBIniFile.enumKey.Layer_OBFillFlag, Filled.ToString())
      .SetKey("Layer_" & LayerNum, Project.clsWRDBIniFile.enumKey.Layer_OBFillColor, FillColor.Name)
      .SetKey("Layer_" & LayerNum, Project.clsWRDBIniFile.enumKey.Layer_OBFillOpacity, FillOpacity.ToString())
    End With
  End Sub

#End Region

#Region " Properties "

  ''' <summary>
  ''' Get/set whether shapes are filled.
  ''' </summary>
  <DisplayName("Filled?")>
  <Description("Shapes are filled?")>
  <Category("Polygon Fill Settings")>
  Public Property Filled() As Boolean
    Get
      If Layer.Symbolizer IsNot Nothing Then
        ' A layer counts as filled whenever its fill color is anything other than Transparent, so
        ' hiding the fill is done by setting that color.
        Return CType(Layer.Symbolizer, DotSpatial.Symbology.PolygonSymbolizer).GetFillColor <> Color.Transparent
      Else
        Return False
      End If
    End Get
    Set(ByVal value As Boolean)
      If value Then
        FillColor = PreviousColor
      Else
        ' Remember the visible color before blanking it, so a later True restores it.
        PreviousColor = FillColor
        FillColor = Color.Transparent
      End If
    End Set
  End Property

  ''' <summary>
  ''' Get/set fill color.
  ''' </summary>
  <Category("Polygon Fill Settings")>
  <DisplayName("Color")>
  <Description("Fill color.")>
  Public Property FillColor() As Color
    Get
      ' With two or more categories, the color of the category at index 1 (the second) is reported
      ' as representative.
      If Layer.Symbology IsNot Nothing AndAlso TypeOf Layer.Symbology Is DotSpatial.Symbology.PolygonScheme AndAlso CType(Layer.Symbology, DotSpatial.Symbology.PolygonScheme).NumCategories >= 2 Then
        'This is a category layer: the fill color varies and cannot be selected manually
        Return GetKnownColor(CType(CType(Layer.Symbology, DotSpatial.Symbology.PolygonScheme).Categories(1), DotSpatial.Symbology.IFeatureCategory).GetColor())
      ElseIf Layer.Symbolizer IsNot Nothing Then
        Return GetKnownColor(CType(Layer.Symbolizer, DotSpatial.Symbology.PolygonSymbolizer).GetFillColor())
      End If
      ' Fallback when the layer has no symbolizer yet.
      Return Color.Red
    End Get
    Set(ByVal value As Color)
      Dim symPoly As DotSpatial.Symbology.PolygonSymbolizer

      If Layer.Symbolizer IsNot Nothing Then
        symPoly = CType(Layer.Symbolizer, DotSpatial.Symbology.PolygonSymbolizer)
        symPoly.SetFillColor(value)
        If Map.Enabled Then Map.Refresh()
      End If

      ' Transparent is never stored, so PreviousColor always holds a color that can be shown.
      If value <> Color.Transparent Then PreviousColor = value
    End Set
  End Property

  ''' <summary>
  ''' Set opacity for shape filling.
  ''' </summary>
  <Category("Polygon Fill Settings")>
  <Description("Opacity used to fill shapes (0.0=transparent, 1.0=opaque).")>
  <DisplayName("Opacity")>
  Public Property FillOpacity() As Single
    Get
      ' Only a SimplePattern at index 0 carries a readable opacity; any other layout reports fully
      ' opaque (1).
      If Layer.Symbolizer IsNot Nothing AndAlso TypeOf CType(Layer.Symbolizer, DotSpatial.Symbology.PolygonSymbolizer).Patterns.Item(0) Is DotSpatial.Symbology.SimplePattern Then
        ' Rounded to two decimals, so a stored 0.456 reads as 0.46.
        Return CSng(Math.Round(CDbl(CType(CType(Layer.Symbolizer, DotSpatial.Symbology.PolygonSymbolizer).Patterns.Item(0), DotSpatial.Symbology.SimplePattern).Opacity), 2))
      Else
        Return 1
      End If
    End Get
    Set(ByVal value As Single)
      Dim pat As DotSpatial.Symbology.SimplePattern
      Dim symPoly As DotSpatial.Symbology.PolygonSymbolizer

      If Layer.Symbolizer IsNot Nothing Then
        symPoly = CType(Layer.Symbolizer, DotSpatial.Symbology.PolygonSymbolizer)

        pat = New DotSpatial.Symbology.SimplePattern(FillColor)
        ' A single existing pattern is reused to keep its color; otherwise a new one takes the
        ' current FillColor.
        If symPoly.Patterns.Count = 1 Then pat = CType(symPoly.Patterns(0), DotSpatial.Symbology.SimplePattern)
        pat.Opacity = value
        ' The pattern list is replaced so the symbolizer ends up with exactly one pattern.
        symPoly.Patterns.Clear()
        symPoly.Patterns.Add(pat)
      End If
    End Set
  End Property

#End Region

End Class
