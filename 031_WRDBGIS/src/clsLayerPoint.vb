' Specializes the layer wrapper for point layers, drawing each point as one simple symbol with a
' shape, size, fill, outline color and angle. Every point property setter reads the other four
' current values and calls SetPointStyle, which replaces the layer's symbolizer with a newly built
' one, and the getters read that symbol back. Load and Save extend the base INI section with these
' five settings, writing colors by name and reading them back through ColorFromName.
Option Explicit On
Option Strict On

Imports DotSpatial.Data
Imports DotSpatial.Controls
Imports DotSpatial.Topology
Imports DotSpatial.Symbology
Imports System.Windows.Forms
Imports System.ComponentModel
Imports System.Drawing.Drawing2D
Imports WRDB.IniFile

Public Class clsLayerPoint
    Inherits clsLayer

    Friend Sub New(ByVal GisMap As Map, ByVal Layer As FeatureLayer)
        MyBase.New(GisMap, Layer)
    End Sub

    ''' <summary>
    ''' When keys are missing, the defaults are a pentagon of size 12 with a red fill, a white
    ''' outline and an angle of 90. Size and angle go through CInt and CDbl, which raise an
    ''' exception on non-numeric text.
    ''' </summary>
    Friend Overrides Sub Load(ByVal IniFile As clsIniFile, _
                              ByVal LayerNum As Integer)
        MyBase.Load(IniFile, LayerNum)
        With IniFile
            Dim PointEnum As PointShape = PointShape.Triangle
            [Enum].TryParse(.GetKeyText("Layer_" & LayerNum.ToString, _
                                        enumKey.PointType.ToString, _
                                        PointShape.Pentagon.ToString), PointEnum)
            SetPointStyle(PointEnum, _
                          CInt(.GetKeyText("Layer_" & LayerNum.ToString, _
                                           enumKey.PointSize.ToString, "12")), _
                          ColorFromName(.GetKeyText("Layer_" & LayerNum.ToString, _
                                                 enumKey.PointColor.ToString, "Red")), _
                          ColorFromName(.GetKeyText("Layer_" & LayerNum.ToString, _
                                                 enumKey.OutlineColor.ToString, "White")), _
                          CDbl(.GetKeyText("Layer_" & LayerNum.ToString, _
                                           enumKey.PointAngle.ToString, "90")))
        End With
    End Sub

    ''' <summary>
    ''' The base keys are written first, then the point keys, all in the same "Layer_N" section.
    ''' </summary>
    Friend Overrides Sub Save(ByVal IniFile As clsIniFile, _
                       ByVal LayerNum As Integer)
        MyBase.Save(IniFile, LayerNum)
        With IniFile
            ' Colors are stored by name (hex ARGB when unnamed) so Load can read them back.
            .SetKeyText("Layer_" & LayerNum.ToString, enumKey.PointColor.ToString, Me.FillColor.Name, "alwayscreate")
            .SetKeyText("Layer_" & LayerNum.ToString, enumKey.OutlineColor.ToString, Me.OutlineColor.Name, "alwayscreate")
            .SetKeyText("Layer_" & LayerNum.ToString, enumKey.PointSize.ToString, Me.PointSize.ToString, "alwayscreate")
            .SetKeyText("Layer_" & LayerNum.ToString, enumKey.PointAngle.ToString, Me.PointAngle.ToString, "alwayscreate")
            .SetKeyText("Layer_" & LayerNum.ToString, enumKey.PointType.ToString, Me.PointShape.ToString, "alwayscreate")
        End With
    End Sub

    ''' <summary>
    ''' Turns a stored color name back into a Color. A known name such as "Red" is returned as is;
    ''' otherwise the text is tried as a hexadecimal ARGB integer, so "ff0000ff" gives alpha 255,
    ''' red 0, green 0 and blue 255. Text that is neither returns the unknown color that FromName
    ''' produced.
    ''' </summary>
    Private Shared Function ColorFromName(ByVal Name As String) As Drawing.Color
        Dim c As Drawing.Color = Drawing.Color.FromName(Name)
        Dim Argb As Integer
        If Not c.IsKnownColor AndAlso Integer.TryParse(Name, System.Globalization.NumberStyles.HexNumber, _
                                                       System.Globalization.CultureInfo.InvariantCulture, Argb) Then
            Return Drawing.Color.FromArgb(Argb)
        End If
        Return c
    End Function

    Friend Sub SetPointStyle(ByVal _PointShape As PointShape, ByVal _PointSize As Integer, _
                             ByVal _FillColor As Color, ByVal _OutlineColor As Color, ByVal _Angle As Double)
        ' When the symbology has categories, the new size is also set on the first symbol of the
        ' last category, because PointSize reads from there in that case.
        If Me.Layer.Symbology.NumCategories > 0 Then CType(Me.Layer.Symbology.GetCategories(Me.Layer.Symbology.NumCategories - 1).Symbolizer, PointSymbolizer).Symbols(0).Size = New Size2D(_PointSize, _PointSize)
        ' The new symbolizer replaces the old one outright. Symbols is cleared before the add so
        ' that Symbols(0), which the getters read, is this symbol.
        Dim MyPointSymbolizer As New PointSymbolizer()
        Dim MySymbol1 As New SimpleSymbol(_FillColor, _PointShape, _PointSize)
        MySymbol1.OutlineColor = _OutlineColor
        MySymbol1.OutlineWidth = 1
        MySymbol1.UseOutline = True
        MySymbol1.Angle = _Angle
        MyPointSymbolizer.Symbols.Clear()
        MyPointSymbolizer.Symbols.Add(MySymbol1)
        Me.Layer.Symbolizer = MyPointSymbolizer
    End Sub

#Region " Layer Properties "

    ''' <summary>
    ''' Point fill.
    ''' </summary>
    <Category("Point Settings"), DisplayName("Fill"), _
    Description("Point color.")> _
    Public Property FillColor() As Color
        Get
            ' White is reported when the layer has no symbolizer.
            If Me.Layer.Symbolizer IsNot Nothing Then
                Return GetKnownColor(CType(Me.Layer.Symbolizer, PointSymbolizer).GetFillColor)
            Else
                Return Color.White
            End If
        End Get
        Set(ByVal value As Color)
            ' The size goes through CInt, which rounds .5 to the nearest even integer, so 12.5
            ' becomes 12 and 13.5 becomes 14.
            SetPointStyle(Me.PointShape, CInt(Me.PointSize), value, Me.OutlineColor, Me.PointAngle)
        End Set
    End Property

    ''' <summary>
    ''' Point outline color.
    ''' </summary>
    <Category("Point Settings"), DisplayName("Outline"), _
    Description("Outline color.")> _
    Public Property OutlineColor() As Color
        Get
            If Me.Layer.Symbolizer IsNot Nothing Then
                Return GetKnownColor(CType(CType(Me.Layer.Symbolizer, PointSymbolizer).Symbols(0), SimpleSymbol).OutlineColor)
            Else
                Return Color.White
            End If
        End Get
        Set(ByVal value As Color)
            SetPointStyle(Me.PointShape, CInt(Me.PointSize), Me.FillColor, value, Me.PointAngle)
        End Set
    End Property

    ''' <summary>
    ''' Point size.
    ''' </summary>
    <Category("Point Settings"), DisplayName("Size"), _
    Description("Point size (or average point size for thematic mapping).")> _
    Public Property PointSize() As Double
        Get
            ' With categories, the size comes from the last category, where SetPointStyle also
            ' writes it; otherwise it comes from the symbolizer, and 1 is returned when there is
            ' no symbolizer.
            If Me.Layer.Symbolizer IsNot Nothing Then
                If Me.Layer.Symbology.NumCategories > 0 Then
                    Return CType(Me.Layer.Symbology.GetCategories(Me.Layer.Symbology.NumCategories - 1).Symbolizer, PointSymbolizer).Symbols(0).Size.Width
                Else
                    Return CType(Me.Layer.Symbolizer, PointSymbolizer).GetSize.Width
                End If
            Else : Return 1 : End If
        End Get
        Set(ByVal value As Double)
            SetPointStyle(Me.PointShape, CInt(value), Me.FillColor, Me.OutlineColor, Me.PointAngle)
        End Set
    End Property

    ''' <summary>
    ''' Point angle.
    ''' </summary>
    <Category("Point Settings"), DisplayName("Angle"), _
    Description("Point angle.")> _
    Public Property PointAngle() As Double
        Get
            If Me.Layer.Symbolizer IsNot Nothing Then
                ' Getters cast Symbols(0) to SimpleSymbol, which is the type SetPointStyle builds,
                ' so a symbolizer set up elsewhere with another symbol type fails the cast.
                Return CType(CType(Me.Layer.Symbolizer, PointSymbolizer).Symbols(0), SimpleSymbol).Angle
            Else : Return 1 : End If
        End Get
        Set(ByVal value As Double)
            SetPointStyle(Me.PointShape, CInt(Me.PointSize), Me.FillColor, Me.OutlineColor, value)
        End Set
    End Property

    ''' <summary>
    ''' Point type.
    ''' </summary>
    <Category("Point Settings"), DisplayName("Type"), _
    Description("Point type.")> _
    Public Property PointShape() As PointShape
        Get
            If Me.Layer.Symbolizer IsNot Nothing Then
                ' The Pentagon fallback matches the shape Load uses when the key is missing.
                Return CType(CType(Me.Layer.Symbolizer, PointSymbolizer).Symbols(0), SimpleSymbol).PointShape
            Else : Return PointShape.Pentagon : End If
        End Get
        Set(ByVal value As PointShape)
            SetPointStyle(value, CInt(Me.PointSize), Me.FillColor, Me.OutlineColor, Me.PointAngle)
        End Set
    End Property

#End Region

End Class
