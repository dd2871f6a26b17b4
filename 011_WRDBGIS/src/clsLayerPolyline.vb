Option Strict On
Imports System.ComponentModel
Imports System.Drawing.Drawing2D

''' <summary>
''' Display settings for a line layer. clsLayerPolygon inherits them, and there colour, width and
''' pattern act on the polygon outline instead; each member checks TypeOf Me Is clsLayerPolygon to
''' decide which.
''' </summary>
Public Class clsLayerPolyline : Inherits clsLayer

#Region " New and Finalize "

  Friend Sub New(ByVal GisMap As DotSpatial.Controls.Map, ByVal Layer As DotSpatial.Symbology.FeatureLayer)
    MyBase.New(GisMap, Layer)
  End Sub

#End Region

#Region " Load and Save to Config.wrdb "

  ''' <summary>
  ''' Order matters. Each setter rebuilds the stroke from the other two getters, so colour is set
  ''' before width and both before the pattern. Each later step then keeps what was already
  ''' loaded.
  ''' </summary>
  Friend Overrides Sub Load(ByVal IniFile As Project.clsWRDBIniFile, ByVal LayerNum As Integer)
    MyBase.Load(IniFile, LayerNum) 'Read base layer properties from file

    With IniFile
      LineColor = Drawing.Color.FromName(.GetKey("Layer_" & LayerNum, Project.clsWRDBIniFile.enumKey.Layer_LineColor, "Black"))
      LineWidth = CSng(.GetKey("Layer_" & LayerNum, Project.clsWRDBIniFile.enumKey.Layer_LineSize, "0"))
      LinePattern = DashStyle.Solid
      ' Passing the property ByRef makes VB copy it in, let TryParse fill the copy, then write
      ' the copy back through the setter. On unparsable text TryParse yields 0, which is
      ' DashStyle.Solid.
      System.Enum.TryParse(.GetKey("Layer_" & LayerNum, Project.clsWRDBIniFile.enumKey.Layer_LinePattern, DashStyle.Solid.ToString()), LinePattern)
    End With
  End Sub

  Friend Overrides Sub Save(ByVal IniFile As Project.clsWRDBIniFile, ByVal LayerNum As Integer)
    MyBase.Save(IniFile, LayerNum) 'Save base layer properties to file

    With IniFile
      ' Stored by colour name and read back with Color.FromName in Load.
      .SetKey("Layer_" & LayerNum, Project.clsWRDBIniFile.enumKey.Layer_LineColor, LineColor.Name)
      .SetKey("Layer_" & LayerNum, Project.clsWRDBIniFile.enumKey.Layer_LineSize, LineWidth.ToString())
      .SetKey("Layer_" & LayerNum, Project.clsWRDBIniFile.enumKey.Layer_LinePattern, LinePattern.ToString())
    End With
  End Sub

#End Region

#Region " Properties "

  ''' <summary>
  ''' Get/set line color.
  ''' </summary>
  <Category("Polyline Settings")>
  <Description("Line color.")>
  <DisplayName("Color")>
  Public Property LineColor() As Color
    Get
      ' Getters only read a layer with exactly one stroke. With none or several they fall
      ' through to the defaults White, width 1 and Solid.
      If Layer.Symbolizer IsNot Nothing Then
        If TypeOf Me Is clsLayerPolygon Then
          If Layer.Symbology IsNot Nothing AndAlso TypeOf Layer.Symbology Is DotSpatial.Symbology.PolygonScheme AndAlso CType(Layer.Symbology, DotSpatial.Symbology.PolygonScheme).NumCategories >= 2 Then
            'This is a category layer: the border color varies and cannot be selected manually
            Return Drawing.Color.LightGray
          End If
          'This is a regular layer: the border color is determined by the outline symbolizer
          Dim polySym As DotSpatial.Symbology.PolygonSymbolizer = CType(Layer.Symbolizer, DotSpatial.Symbology.PolygonSymbolizer)
          If polySym.OutlineSymbolizer IsNot Nothing AndAlso polySym.OutlineSymbolizer.Strokes.Count = 1 Then
            ' The single stroke is assumed to be a SimpleStroke; CType throws for any other
            ' stroke type.
            Return GetKnownColor(CType(polySym.OutlineSymbolizer.Strokes(0), DotSpatial.Symbology.SimpleStroke).Color)
          End If
        Else
          'This is a simple line layer: the color of the line is determined by the line symbolizer
          Dim lineSym As DotSpatial.Symbology.LineSymbolizer = CType(Layer.Symbolizer, DotSpatial.Symbology.LineSymbolizer)
          If lineSym.Strokes.Count = 1 Then Return GetKnownColor(CType(lineSym.Strokes(0), DotSpatial.Symbology.SimpleStroke).Color)
        End If
      End If
      Return Drawing.Color.White
    End Get
    Set(ByVal value As Color)
      Dim strokes As IList(Of DotSpatial.Symbology.IStroke) = Nothing
      If Layer.Symbolizer IsNot Nothing Then
        If TypeOf Me Is clsLayerPolygon Then
          'This is a regular layer: the border color is determined by the outline symbolizer
          Dim polySym As DotSpatial.Symbology.PolygonSymbolizer = CType(Layer.Symbolizer, DotSpatial.Symbology.PolygonSymbolizer)
          If polySym.OutlineSymbolizer IsNot Nothing Then strokes = polySym.OutlineSymbolizer.Strokes
        Else
          'This is a simple line layer: the color of the line is determined by the line symbolizer
          Dim lineSym As DotSpatial.Symbology.LineSymbolizer = CType(Layer.Symbolizer, DotSpatial.Symbology.LineSymbolizer)
          strokes = lineSym.Strokes
        End If
      End If
      ' With no symbolizer, or a polygon without an outline symbolizer, the new value is dropped
      ' without error.
      If strokes Is Nothing Then Exit Property
      With strokes
        ' Width and pattern are read through their getters before Clear, while the old stroke
        ' still exists. After Clear they would return the defaults 1 and Solid.
        Dim stroke As New DotSpatial.Symbology.SimpleStroke(CDbl(LineWidth), value)
        stroke.DashStyle = Me.LinePattern
        ' All existing strokes are replaced by this single one, so a multi-stroke style
        ' collapses to one stroke.
        .Clear()
        .Add(stroke)
      End With
      ' Only an enabled map is refreshed; the new stroke is applied to the symbolizer either
      ' way.
      If Map.Enabled Then Map.Refresh()
    End Set
  End Property

  ''' <summary>
  ''' Get/set width of the line.
  ''' </summary>
  <Category("Polyline Settings")>
  <DisplayName("Width")>
  <Description("Line width.")>
  Public Property LineWidth() As Single
    Get
      If Layer.Symbolizer IsNot Nothing Then
        If TypeOf Me Is clsLayerPolygon Then
          'This is a regular layer: the line width is determined by the outline symbolizer
          Dim polySym As DotSpatial.Symbology.PolygonSymbolizer = CType(Layer.Symbolizer, DotSpatial.Symbology.PolygonSymbolizer)
          If polySym.OutlineSymbolizer IsNot Nothing AndAlso polySym.OutlineSymbolizer.Strokes.Count = 1 Then Return CSng(CType(polySym.OutlineSymbolizer.Strokes(0), DotSpatial.Symbology.SimpleStroke).Width)
        Else
          'This is a simple line layer: the line width is determined by the line symbolizer
          Dim lineSym As DotSpatial.Symbology.LineSymbolizer = CType(Layer.Symbolizer, DotSpatial.Symbology.LineSymbolizer)
          If lineSym.Strokes.Count = 1 Then Return CSng(CType(lineSym.Strokes.Item(0), DotSpatial.Symbology.SimpleStroke).Width)
        End If
      End If
      Return 1
    End Get
    Set(ByVal value As Single)
      Dim strokes As IList(Of DotSpatial.Symbology.IStroke) = Nothing
      If Layer.Symbolizer IsNot Nothing Then
        If TypeOf Me Is clsLayerPolygon Then
          'This is a regular layer: the line width is determined by the outline symbolizer
          Dim polySym As DotSpatial.Symbology.PolygonSymbolizer = CType(Layer.Symbolizer, DotSpatial.Symbology.PolygonSymbolizer)
          If polySym.OutlineSymbolizer IsNot Nothing Then strokes = polySym.OutlineSymbolizer.Strokes
        Else
          'This is a simple line layer: the line width is determined by the line symbolizer
          Dim lineSym As DotSpatial.Symbology.LineSymbolizer = CType(Layer.Symbolizer, DotSpatial.Symbology.LineSymbolizer)
          strokes = lineSym.Strokes
        End If
      End If
      If strokes Is Nothing Then Exit Property
      With strokes
        ' On a polygon layer with two or more categories LineColor reads LightGray, so that
        ' colour goes into the rebuilt outline stroke.
        Dim stroke As New DotSpatial.Symbology.SimpleStroke(CDbl(value), LineColor)
        stroke.DashStyle = Me.LinePattern
        .Clear()
        .Add(stroke)
      End With
      If Map.Enabled Then Map.Refresh()
    End Set
  End Property

  ''' <summary>
  ''' Get/set pattern for line or border.
  ''' </summary>
  <Category("Polyline Settings")>
  <DisplayName("Pattern")>
  <Description("Pattern used for line or border.")>
  Public Property LinePattern() As DashStyle
    Get
      If Layer.Symbolizer IsNot Nothing Then
        If TypeOf Me Is clsLayerPolygon Then
          'This is a regular layer: the line pattern is determined by the outline symbolizer
          Dim polySym As DotSpatial.Symbology.PolygonSymbolizer = CType(Layer.Symbolizer, DotSpatial.Symbology.PolygonSymbolizer)
          If polySym.OutlineSymbolizer IsNot Nothing AndAlso polySym.OutlineSymbolizer.Strokes.Count = 1 Then Return CType(polySym.OutlineSymbolizer.Strokes(0), DotSpatial.Symbology.SimpleStroke).DashStyle
        Else
          'This is a simple line layer: the line pattern is determined by the line symbolizer
          Dim lineSym As DotSpatial.Symbology.LineSymbolizer = CType(Layer.Symbolizer, DotSpatial.Symbology.LineSymbolizer)
          If lineSym.Strokes.Count = 1 Then Return CType(lineSym.Strokes.Item(0), DotSpatial.Symbology.SimpleStroke).DashStyle
        End If
      End If
      Return DashStyle.Solid
    End Get
    Set(ByVal value As DashStyle)
      Dim strokes As IList(Of DotSpatial.Symbology.IStroke) = Nothing
      If Layer.Symbolizer IsNot Nothing Then
        If TypeOf Me Is clsLayerPolygon Then
          'This is a regular layer: the line pattern is determined by the outline symbolizer
          Dim polySym As DotSpatial.Symbology.PolygonSymbolizer = CType(Layer.Symbolizer, DotSpatial.Symbology.PolygonSymbolizer)
          If polySym.OutlineSymbolizer IsNot Nothing Then strokes = polySym.OutlineSymbolizer.Strokes
        Else
          'This is a simple line layer: the line pattern is determined by the line symbolizer
          Dim lineSym As DotSpatial.Symbology.LineSymbolizer = CType(Layer.Symbolizer, DotSpatial.Symbology.LineSymbolizer)
          strokes = lineSym.Strokes
        End If
      End If

      If strokes Is Nothing Then Exit Property
      With strokes
        Dim stroke As New DotSpatial.Symbology.SimpleStroke(CDbl(LineWidth), LineColor)
        stroke.DashStyle = value
        .Clear()
        .Add(stroke)
      End With
      If Map.Enabled Then Map.Refresh()
    End Set
  End Property

#End Region

End Class
