' Wraps a DotSpatial FeatureLayer on a Map so that a property grid can show and edit its name,
' file, projection and label settings, and so that it can be moved in the map's layer list and
' saved to or loaded from an ini file. The shared Reset functions build the subclass that matches
' the layer's geometry. Each label property reads its value from the layer's label symbolizer,
' with a default when there is none. Each label setter rebuilds all labels through AddLabels,
' passing the current values of the other settings. clsLayerPoint handles point symbols the same
' way through SetPointStyle, and Load and Save keep each layer's settings in an ini section named
' "Layer_" plus the layer number.
Imports WRDB.Project
Imports DotSpatial.Topology
Imports DotSpatial.Symbology
Imports System.ComponentModel
Imports DotSpatial.Data
Imports DotSpatial.Controls
Imports System.Drawing

''' <summary>
''' Base for the geometry-specific wrappers. An instance only references the Map and FeatureLayer it
''' is given, so several wrappers can exist for one map layer and all of them see the same state.
''' </summary>
Public MustInherit Class clsLayer
    Public Layer As FeatureLayer
    Friend Map As Map
    Private MyFieldListConverter As New FieldListConverter
    ''' <summary>
    ''' Holds the Font last returned by the LabelFont getter, and LabelFontCacheKey holds the
    ''' "name|size" text it was built from, so the getter can reuse the Font while the symbolizer's
    ''' font is unchanged.
    ''' </summary>
    Private LabelFontCache As Font
    Private LabelFontCacheKey As String

    Friend Sub New(GisMap As Map, Layer As FeatureLayer)
        Map = GisMap
        Me.Layer = Layer
    End Sub

    Friend ReadOnly Property LayerType As FeatureType
        Get
            Return LayerType(Layer)
        End Get
    End Property

    ''' <summary>
    ''' The shared form classifies any layer before a wrapper exists, as Reset and
    ''' MoveBelowPolylineLayers do with entries taken from Map.Layers.
    ''' </summary>
    Friend Shared ReadOnly Property LayerType(Layer As FeatureLayer) As FeatureType
        Get
            Return Layer.DataSet.FeatureType
        End Get
    End Property

    Friend ReadOnly Property FeatureSet As FeatureSet
        Get
            Return Layer.DataSet
        End Get
    End Property

    ''' <summary>
    ''' Builds a fresh wrapper for the layer at the given index: Point gives clsLayerPoint, Line
    ''' gives clsLayerPolyline and Polygon gives clsLayerPolygon. An index out of range, or a failed
    ''' cast, is caught and passed to ErrorMsg, and the function returns Nothing.
    ''' </summary>
    Public Overloads Shared Function Reset(Map As Map, LayerPosition As Integer) As clsLayer
        Try
            Dim Ret As clsLayer = Nothing

            Select Case LayerType(Map.Layers(LayerPosition))
                Case FeatureType.Point
                    Return New clsLayerPoint(Map, CType(Map.Layers(LayerPosition), FeatureLayer))
                Case FeatureType.Line
                    Return New clsLayerPolyline(Map, CType(Map.Layers(LayerPosition), FeatureLayer))
                Case FeatureType.Polygon
                    Return New clsLayerPolygon(Map, CType(Map.Layers(LayerPosition), FeatureLayer))
            End Select

            ' Ret is never assigned, so this line is reached only for a feature type other than
            ' the three above, and the caller gets Nothing.
            Return Ret
        Catch ex As Exception
            ErrorMsg("", ex)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Matches legend text case-insensitively by upper-casing both sides, so "stations" finds a
    ''' layer shown as "Stations". The first match by index wins, and Nothing is returned when no
    ''' layer matches.
    ''' </summary>
    Public Overloads Shared Function Reset(Map As Map, LayerName As String) As clsLayer
        For LayerPosition As Integer = 0 To Map.Layers.Count - 1
            If CType(Map.Layers(LayerPosition), FeatureLayer).LegendText.ToUpper = LayerName.ToUpper Then
                Return Reset(Map, LayerPosition)
            End If
        Next
        Return Nothing
    End Function

    ''' <summary>
    ''' Only polygon layers move. The loop scans the positions below the layer's current index,
    ''' starting at 0, and reinserts the layer at the first position that holds a non-polygon layer.
    ''' All polygons therefore end up nearer index 0, which MoveTop's insert at the end treats as
    ''' the bottom. Example: with [Polygon A, Point B, Polygon C], C at index 2 is removed, giving
    ''' [A, B], and inserted at 1, giving [A, C, B].
    ''' </summary>
    Friend Sub MoveBelowPolylineLayers()
        Try
            If LayerType(Layer) <> FeatureType.Polygon Then Exit Sub
            With Map
                For LayerPosition As Integer = 0 To .Layers.IndexOf(Layer) - 1
                    If LayerType(.Layers(LayerPosition)) <> FeatureType.Polygon Then
                        ' Disposal is locked while the layer is out of the collection so it
                        ' survives the remove and insert. The legend text is captured first and
                        ' written back afterwards so the layer keeps its name across the move.
                        Layer.LockDispose()
                        Dim LayerName As String = Layer.LegendText
                        .Layers.Remove(Layer)
                        .Layers.Insert(LayerPosition, Layer)
                        Layer.LegendText = LayerName
                        Layer.UnlockDispose()
                        ' Stops after the first move, because the layer now sits below every later
                        ' layer in the scan.
                        Exit For
                    End If
                Next
            End With
        Catch ex As Exception
            ErrorMsg("", ex)
        End Try
    End Sub

    ''' <summary>
    ''' Moves the layer one step toward the end of the list, that is, up. It does nothing when the
    ''' layer is already last. Example: with 4 layers and the layer at index 2, removing it leaves 3
    ''' entries and inserting at 3 puts it last.
    ''' </summary>
    Friend Sub MoveUp()
        With (Map)
            ' Events are suspended so that listeners see the remove and the insert as one change
            ' rather than two.
            .Layers.SuspendEvents()
            Dim Index As Integer = .Layers.IndexOf(Layer)
            If Index < .Layers.Count - 1 Then
                Layer.LockDispose()
                Dim LayerName As String = Layer.LegendText
                .Layers.Remove(Layer)
                .Layers.Insert(Index + 1, Layer)
                Layer.LegendText = LayerName
                Layer.UnlockDispose()
            End If
            .Layers.ResumeEvents()
        End With
    End Sub

    ''' <summary>
    ''' Shared so that a caller with only a FeatureLayer can use it. After the remove, Count is one
    ''' less, so inserting at Count places the layer last.
    ''' </summary>
    Friend Shared Sub MoveTop(Map As Map, Layer As FeatureLayer)
        With Map
            .Layers.SuspendEvents()
            Dim LayerName As String = Layer.LegendText
            Layer.LockDispose()
            .Layers.Remove(Layer)
            .Layers.Insert(.Layers.Count, Layer)
            Layer.LegendText = LayerName
            Layer.UnlockDispose()
            .Layers.ResumeEvents()
        End With
    End Sub

    Friend Sub MoveTop()
        MoveTop(Map, Layer)
    End Sub

    ''' <summary>
    ''' Mirror of MoveUp: the layer moves one step toward index 0 and does nothing when already at
    ''' 0. Because the layer sits after Index - 1, removing it does not shift that target position.
    ''' </summary>
    Friend Sub MoveDown()
        With (Map)
            .Layers.SuspendEvents()
            Dim Index As Integer = .Layers.IndexOf(Layer)
            If Index > 0 Then
                Layer.LockDispose()
                Dim LayerName As String = Layer.LegendText
                .Layers.Remove(Layer)
                .Layers.Insert(Index - 1, Layer)
                Layer.LegendText = LayerName
                Layer.UnlockDispose()
            End If
            .Layers.ResumeEvents()
        End With
    End Sub

    ''' <summary>
    ''' Unlike the move methods, no disposal lock is taken; the layer is disposed after removal, so
    ''' this wrapper and any other wrapper of the same layer must not be used afterwards.
    ''' </summary>
    Friend Sub Remove()
        With Map
            .Layers.Remove(Layer)
            Layer.Dispose()
        End With
    End Sub

    Friend Property Visible() As Boolean
        Get
            Return Layer.IsVisible
        End Get
        Set(value As Boolean)
            Layer.IsVisible = value
        End Set
    End Property

    Friend Sub SetName(Name As String)
        Layer.LegendText = Name
    End Sub

    ''' <summary>
    ''' Reads the "Layer_N" section. A missing name gives "Unknown" and a missing visibility gives
    ''' "True". The string is converted to Boolean on assignment, which accepts the "True"/"False"
    ''' text that Save writes. Subclasses call this first and then read their own keys.
    ''' </summary>
    Friend Overridable Sub Load(IniFile As clsWRDBIniFile, LayerNum As Integer)
        With IniFile
            SetName(.GetKey("Layer_" & LayerNum, clsWRDBIniFile.enumKey.Layer_Name, "Unknown"))
            Me.Visible = .GetKey("Layer_" & LayerNum, clsWRDBIniFile.enumKey.Layer_Visible, "True")
        End With
    End Sub

    ''' <summary>
    ''' Writes the shape file path twice: as stored by the dataset, and relative to the folder of
    ''' the ini file itself.
    ''' </summary>
    Friend Overridable Sub Save(IniFile As clsWRDBIniFile, LayerNum As Integer)
        With IniFile
            .SetKey("Layer_" & LayerNum, clsWRDBIniFile.enumKey.Layer_FileName, Me.FileName)
            .SetKey("Layer_" & LayerNum, clsWRDBIniFile.enumKey.Layer_FilePath, modCommon.GetRelativePath(IO.Path.GetDirectoryName(.FileName), Me.FileName))
            .SetKey("Layer_" & LayerNum, clsWRDBIniFile.enumKey.Layer_Name, Me.Name)
            .SetKey("Layer_" & LayerNum, clsWRDBIniFile.enumKey.Layer_Visible, Me.Visible.ToString)
        End With
    End Sub


    ''' <summary>
    ''' The setter ignores any change while the current name equals WRDBLayerName. Otherwise it
    ''' renames the layer and, when GISForm exists, refreshes the layer list and grid. The list's
    ''' selected index is captured before the refresh and restored after it so the same row stays
    ''' selected.
    ''' </summary>
    <Category("(General)")>
    <DisplayName("(Name)")>
    <Description("Layer name (read-only for WRDB Stations layer).")> Public Property Name() As String
        Get
            Return Layer.LegendText
        End Get
        Set(value As String)
            If Me.Layer.LegendText = WRDBLayerName Then Exit Property 'Prevent name change for stations layer.

            Layer.LegendText = value
            If Not GISForm Is Nothing Then
                Dim index As Integer = GISForm.lstLayers.SelectedIndex
                GISForm.RefreshLayerList()
                GISForm.lstLayers.SelectedIndex = index
                GISForm.pgLayers.Refresh()
            End If
        End Set
    End Property

    <Category("(General)")>
    <DisplayName("File Name")>
    <[ReadOnly](True)>
    <Description("Shape file name.")> Public ReadOnly Property FileName() As String
        Get
            Return Layer.DataSet.Filename
        End Get
    End Property

    <Category("(General)")>
    <DisplayName("Projection")>
    <[ReadOnly](True)>
    <Description("Projection string.")> Public ReadOnly Property Projection() As String
        Get
            Return Layer.Projection.ToString
        End Get
    End Property

    ''' <summary>
    ''' Single point through which every labeling setter applies settings. A field of "(None)"
    ''' clears the layer's labels. Any other field is wrapped as an expression such as "[NAME]", the
    ''' labels are added with a new Font of the given name and size, and then offset, collision,
    ''' orientation and angle are copied onto the label symbolizer. The map is refreshed in both
    ''' cases.
    ''' </summary>
    Private Sub AddLabels(LabelField As String, LabelFont As String, LabelSize As Single, LabelColor As Color, PreventCollisions As Boolean, OffsetX As Single, OffsetY As Single, Orientation As System.Drawing.ContentAlignment, Angle As Single)
        Dim LabelFont2 As New Font(LabelFont, LabelSize)

        If LabelField <> "(None)" Then
            Map.AddLabels(Layer, "[" & LabelField & "]", LabelFont2, LabelColor)
            Layer.LabelLayer.Symbolizer.OffsetX = OffsetX
            Layer.LabelLayer.Symbolizer.OffsetY = OffsetY
            Layer.LabelLayer.Symbolizer.PreventCollisions = PreventCollisions
            Layer.LabelLayer.Symbolizer.Orientation = Orientation
            Layer.LabelLayer.Symbolizer.Angle = Angle
            ' Labels are shown whenever a field is applied, so changing any label setting also
            ' makes labels visible.
            Layer.ShowLabels = True
        Else
            Map.ClearLabels(Layer)
        End If

        Map.Refresh()
    End Sub

    ''' <summary>
    ''' The getter returns "(None)" unless the label scheme has exactly one category, in which case
    ''' the brackets are stripped from that category's expression. Example: "[STATION_ID]" gives
    ''' "STATION_ID", the same form AddLabels builds.
    ''' </summary>
    <Category("Labeling")>
    <DisplayName("Attribute Field")>
    <TypeConverter(GetType(FieldListConverter))>
    <Description("Name of field to use for labels.")> Public Property LabelField() As String
        Get
            Dim LabelFieldName As String = "(None)"
            If Not Layer.LabelLayer Is Nothing AndAlso Not Layer.LabelLayer.Symbology Is Nothing AndAlso TypeOf Layer.LabelLayer.Symbology Is LabelScheme Then
                Dim LabelScheme As LabelScheme = CType(Layer.LabelLayer.Symbology, LabelScheme)
                If LabelScheme.Categories.Count = 1 Then
                    LabelFieldName = LabelScheme.Categories(0).Expression.Replace("[", "").Replace("]", "")
                End If
            End If
            Return LabelFieldName
        End Get
        Set(value As String)
            ' The current values of all other label settings are read back and passed through so
            ' that only the field changes.
            AddLabels(value, LabelFont.Name, LabelFont.Size, LabelColor, PreventCollisions, OffsetX, OffsetY, Orientation, Angle)
        End Set
    End Property

    ''' <summary>
    ''' The getter defaults to Tahoma 8 when there is no label symbolizer. Otherwise it takes the
    ''' text after the first "=" in FontFamily and removes "]". Example: a value like "[FontFamily:
    ''' Name=Arial]" gives "Arial". The text must contain "=", or indexing the split result throws.
    ''' </summary>
    <Category("Labeling")>
    <DisplayName("Font Name & Size")>
    <Description("Name of font to use for labels.")> Public Property LabelFont() As System.Drawing.Font
        Get
            Dim LabelFontName As String = "Tahoma"
            Dim LabelFontSize As Single = 8
            If Not Layer.LabelLayer Is Nothing AndAlso Not Layer.LabelLayer.Symbolizer Is Nothing AndAlso TypeOf Layer.LabelLayer.Symbolizer Is LabelSymbolizer Then
                Dim LabelSymbolizer As LabelSymbolizer = CType(Layer.LabelLayer.Symbolizer, LabelSymbolizer)
                LabelFontName = LabelSymbolizer.FontFamily.Split("=")(1).Replace("]", "")
                LabelFontSize = LabelSymbolizer.FontSize
            End If
            ' The font is created again only when the name or size changes.
            Dim Key As String = LabelFontName & "|" & LabelFontSize.ToString
            ' Example key "Arial|10". While the key is unchanged, every caller receives the same
            ' Font instance rather than a new one.
            If LabelFontCache Is Nothing OrElse LabelFontCacheKey <> Key Then
                LabelFontCache = New Font(LabelFontName, LabelFontSize)
                LabelFontCacheKey = Key
            End If
            Return LabelFontCache
        End Get
        Set(value As System.Drawing.Font)
            ' Only the name and size of the chosen Font are used; other font attributes are not
            ' passed to AddLabels.
            AddLabels(LabelField, value.Name, value.Size, LabelColor, PreventCollisions, OffsetX, OffsetY, Orientation, Angle)
        End Set
    End Property

    <Category("Labeling")>
    <DisplayName("Label Color")>
    <Description("Color of font to use for labels.")> Public Property LabelColor() As System.Drawing.Color
        Get
            Dim LabelColorValue As System.Drawing.Color = System.Drawing.Color.Black
            If Not Layer.LabelLayer Is Nothing AndAlso Not Layer.LabelLayer.Symbolizer Is Nothing AndAlso TypeOf Layer.LabelLayer.Symbolizer Is LabelSymbolizer Then
                Dim LabelSymbolizer As LabelSymbolizer = CType(Layer.LabelLayer.Symbolizer, LabelSymbolizer)
                LabelColorValue = LabelSymbolizer.FontColor
            End If
            Return LabelColorValue
        End Get
        Set(value As System.Drawing.Color)
            AddLabels(LabelField, LabelFont.Name, LabelFont.Size, value, PreventCollisions, OffsetX, OffsetY, Orientation, Angle)
        End Set
    End Property

    ''' <summary>
    ''' Turning labels on first rebuilds them from the current settings, so a layer with no label
    ''' layer yet gets one. Turning them off only hides them and leaves the label settings in place
    ''' for later.
    ''' </summary>
    <Category("Labeling")>
    <DisplayName("Label Visible?")>
    <Description("Controls visibility of labels.")> Public Property LabelVisible() As Boolean
        Get
            Return Layer.ShowLabels
        End Get
        Set(value As Boolean)
            If value Then
                AddLabels(LabelField, LabelFont.Name, LabelFont.Size, LabelColor, PreventCollisions, OffsetX, OffsetY, Orientation, Angle)
            End If
            Layer.ShowLabels = value
        End Set
    End Property

    ''' <summary>
    ''' Defaults to False when no label symbolizer exists; the setter rebuilds labels with the new
    ''' flag.
    ''' </summary>
    <DisplayName("Prevent Collisions?")>
    <Description("Prevent labels from overlapping?")>
    <Category("Labeling")>
    Public Property PreventCollisions() As Boolean
        Get
            Dim PreventCollisionsValue As Boolean = False
            If Not Layer.LabelLayer Is Nothing AndAlso Not Layer.LabelLayer.Symbolizer Is Nothing AndAlso TypeOf Layer.LabelLayer.Symbolizer Is LabelSymbolizer Then
                Dim LabelSymbolizer As LabelSymbolizer = CType(Layer.LabelLayer.Symbolizer, LabelSymbolizer)
                PreventCollisionsValue = LabelSymbolizer.PreventCollisions
            End If
            Return PreventCollisionsValue
        End Get
        Set(value As Boolean)
            AddLabels(LabelField, LabelFont.Name, LabelFont.Size, LabelColor, value, OffsetX, OffsetY, Orientation, Angle)
        End Set
    End Property

    ''' <summary>
    ''' Defaults to 0 without a label symbolizer.
    ''' </summary>
    <Category("Labeling")>
    <DisplayName("Offset X")>
    <Description("Horizontal offset in points")>
    Public Property OffsetX() As Single
        Get
            Dim OffsetXValue As Single = 0
            If Not Layer.LabelLayer Is Nothing AndAlso Not Layer.LabelLayer.Symbolizer Is Nothing AndAlso TypeOf Layer.LabelLayer.Symbolizer Is LabelSymbolizer Then
                Dim LabelSymbolizer As LabelSymbolizer = CType(Layer.LabelLayer.Symbolizer, LabelSymbolizer)
                OffsetXValue = LabelSymbolizer.OffsetX
            End If
            Return OffsetXValue
        End Get
        Set(value As Single)
            AddLabels(LabelField, LabelFont.Name, LabelFont.Size, LabelColor, PreventCollisions, value, OffsetY, Orientation, Angle)
        End Set
    End Property

    ''' <summary>
    ''' Defaults to 0 without a label symbolizer.
    ''' </summary>
    <Category("Labeling")>
    <DisplayName("Offset Y")>
    <Description("Vertical offset in points")>
    Public Property OffsetY() As Single
        Get
            Dim OffsetYValue As Single = 0
            If Not Layer.LabelLayer Is Nothing AndAlso Not Layer.LabelLayer.Symbolizer Is Nothing AndAlso TypeOf Layer.LabelLayer.Symbolizer Is LabelSymbolizer Then
                Dim LabelSymbolizer As LabelSymbolizer = CType(Layer.LabelLayer.Symbolizer, LabelSymbolizer)
                OffsetYValue = LabelSymbolizer.OffsetY
            End If
            Return OffsetYValue
        End Get
        Set(value As Single)
            AddLabels(LabelField, LabelFont.Name, LabelFont.Size, LabelColor, PreventCollisions, OffsetX, value, Orientation, Angle)
        End Set
    End Property

    ''' <summary>
    ''' Defaults to MiddleCenter without a label symbolizer.
    ''' </summary>
    <Category("Labeling")>
    <DisplayName("Orientation")>
    <Description("Orientation of label")>
    Public Property Orientation() As System.Drawing.ContentAlignment
        Get
            Dim OrientationValue As System.Drawing.ContentAlignment = System.Drawing.ContentAlignment.MiddleCenter
            If Not Layer.LabelLayer Is Nothing AndAlso Not Layer.LabelLayer.Symbolizer Is Nothing AndAlso TypeOf Layer.LabelLayer.Symbolizer Is LabelSymbolizer Then
                Dim LabelSymbolizer As LabelSymbolizer = CType(Layer.LabelLayer.Symbolizer, LabelSymbolizer)
                OrientationValue = LabelSymbolizer.Orientation
            End If
            Return OrientationValue
        End Get
        Set(value As System.Drawing.ContentAlignment)
            AddLabels(LabelField, LabelFont.Name, LabelFont.Size, LabelColor, PreventCollisions, OffsetX, OffsetY, value, Angle)
        End Set
    End Property

    ''' <summary>
    ''' The symbolizer's angle is narrowed to Single with CSng; the default is 0.
    ''' </summary>
    <Category("Labeling")>
    <DisplayName("Angle")>
    <Description("Angle of label")> Public Property Angle() As Single
        Get
            Dim AngleValue As Single = 0
            If Not Layer.LabelLayer Is Nothing AndAlso Not Layer.LabelLayer.Symbolizer Is Nothing AndAlso TypeOf Layer.LabelLayer.Symbolizer Is LabelSymbolizer Then
                Dim LabelSymbolizer As LabelSymbolizer = CType(Layer.LabelLayer.Symbolizer, LabelSymbolizer)
                AngleValue = CSng(LabelSymbolizer.Angle)
            End If
            Return AngleValue
        End Get
        Set(value As Single)
            AddLabels(LabelField, LabelFont.Name, LabelFont.Size, LabelColor, PreventCollisions, OffsetX, OffsetY, Orientation, value)
        End Set
    End Property
End Class

''' <summary>
''' Wrapper for point layers. Its point properties read the first symbol of the layer's
''' PointSymbolizer, and each setter rebuilds the whole symbolizer through SetPointStyle with the
''' current values of the other four settings.
''' </summary>
Public Class clsLayerPoint
    Inherits clsLayer

    Friend Sub New(GisMap As Map, Layer As FeatureLayer)
        MyBase.New(GisMap, Layer)
    End Sub

    ''' <summary>
    ''' Runs the base Load first and then the point keys. The defaults are "Hexagon" for the shape,
    ''' 12 for the size, Red for the fill, White for the outline and 90 for the angle. The size and
    ''' angle text go through CInt and CDbl, so non-numeric text throws here.
    ''' </summary>
    Friend Overrides Sub Load(IniFile As clsWRDBIniFile, LayerNum As Integer)
        MyBase.Load(IniFile, LayerNum)
        With IniFile
            Dim Shape As DotSpatial.Symbology.PointShape = DotSpatial.Symbology.PointShape.Star
            [Enum].TryParse(Of DotSpatial.Symbology.PointShape)(.GetKey("Layer_" & LayerNum, clsWRDBIniFile.enumKey.Layer_Point_PointShape, DotSpatial.Symbology.PointShape.Hexagon.ToString), Shape)

            SetPointStyle(Shape, CInt(.GetKey("Layer_" & LayerNum, clsWRDBIniFile.enumKey.Layer_Point_PointSize, "12")), System.Drawing.Color.FromName(.GetKey("Layer_" & LayerNum, clsWRDBIniFile.enumKey.Layer_Point_FillColor, "Red")), System.Drawing.Color.FromName(.GetKey("Layer_" & LayerNum, clsWRDBIniFile.enumKey.Layer_Point_PointOutline, "White")), CDbl(.GetKey("Layer_" & LayerNum, clsWRDBIniFile.enumKey.Layer_Point_PointAngle, "90")))
        End With
    End Sub

    ''' <summary>
    ''' Colors are written by Name so that Load's Color.FromName can read them back.
    ''' </summary>
    Friend Overrides Sub Save(IniFile As clsWRDBIniFile, LayerNum As Integer)
        MyBase.Save(IniFile, LayerNum)
        With IniFile
            .SetKey("Layer_" & LayerNum, clsWRDBIniFile.enumKey.Layer_Point_FillColor, Me.FillColor.Name)
            .SetKey("Layer_" & LayerNum, clsWRDBIniFile.enumKey.Layer_Point_PointOutline, Me.OutlineColor.Name)
            .SetKey("Layer_" & LayerNum, clsWRDBIniFile.enumKey.Layer_Point_PointSize, Me.PointSize.ToString)
            .SetKey("Layer_" & LayerNum, clsWRDBIniFile.enumKey.Layer_Point_PointAngle, Me.PointAngle.ToString)
            .SetKey("Layer_" & LayerNum, clsWRDBIniFile.enumKey.Layer_Point_PointShape, Me.PointShape.ToString)
        End With
    End Sub

    ''' <summary>
    ''' When the symbology has categories, the first symbol of the last category is resized to a
    ''' square of the given size. A new PointSymbolizer with one outlined SimpleSymbol (outline
    ''' width 1) then replaces the layer's symbolizer, so any previous symbolizer settings are
    ''' dropped.
    ''' </summary>
    Friend Sub SetPointStyle(_PointShape As DotSpatial.Symbology.PointShape, _PointSize As Integer, _FillColor As Color, _OutlineColor As Color, _Angle As Double)
        If Layer.Symbology.NumCategories > 0 Then CType(Layer.Symbology.GetCategories(Layer.Symbology.NumCategories - 1).Symbolizer, PointSymbolizer).Symbols(0).Size = New DotSpatial.Symbology.Size2D(_PointSize, _PointSize)

        Dim Symbol As ISymbolizer = New PointSymbolizer
        Dim Pointer As ISymbol = New SimpleSymbol(_FillColor, _PointShape, _PointSize)
        CType(Pointer, SimpleSymbol).OutlineColor = _OutlineColor
        CType(Pointer, SimpleSymbol).OutlineWidth = 1
        CType(Pointer, SimpleSymbol).UseOutline = True
        CType(Pointer, SimpleSymbol).Angle = _Angle
        ' Clearing before adding leaves exactly one symbol, which the getters read as Symbols(0).
        CType(Symbol, PointSymbolizer).Symbols.Clear()
        CType(Symbol, PointSymbolizer).Symbols.Add(CType(Pointer, ISymbol))

        Layer.Symbolizer = CType(Symbol, IFeatureSymbolizer)
    End Sub

    ''' <summary>
    ''' Returns White when the layer has no symbolizer.
    ''' </summary>
    <Category("Point Settings")>
    <DisplayName("Fill")>
    <Description("Point color.")> Public Property FillColor() As System.Drawing.Color
        Get
            If Layer.Symbolizer IsNot Nothing Then
                Return GetKnownColor(CType(Layer.Symbolizer, PointSymbolizer).GetFillColor)
            Else
                Return Color.White
            End If
        End Get
        Set(value As System.Drawing.Color)
            ' PointSize is converted with CInt, which rounds to the nearest integer with ties
            ' going to even. Example: 12.5 becomes 12 and 13.5 becomes 14.
            SetPointStyle(PointShape, CInt(Me.PointSize), value, Me.OutlineColor, Me.PointAngle)
        End Set
    End Property

    <Category("Point Settings")>
    <DisplayName("Outline")>
    <Description("Outline color.")> Public Property OutlineColor() As System.Drawing.Color
        Get
            If Layer.Symbolizer IsNot Nothing Then
                Return GetKnownColor(DirectCast(CType(Layer.Symbolizer, PointSymbolizer).Symbols(0), SimpleSymbol).OutlineColor)
            Else
                Return Color.White
            End If
        End Get
        Set(value As System.Drawing.Color)
            SetPointStyle(PointShape, CInt(Me.PointSize), Me.FillColor, value, Me.PointAngle)
        End Set
    End Property

    ''' <summary>
    ''' With categories, the getter reports the width of the last category's first symbol, which
    ''' SetPointStyle keeps square. Without categories it reports the symbolizer's own size width,
    ''' and 1 when there is no symbolizer.
    ''' </summary>
    <Category("Point Settings")>
    <DisplayName("Size")>
    <Description("Point size (or average point size for thematic mapping).")> Public Property PointSize() As Double
        Get
            If Layer.Symbolizer IsNot Nothing Then
                If Layer.Symbology.NumCategories > 0 Then
                    Return CType(Layer.Symbology.GetCategories(Layer.Symbology.NumCategories - 1).Symbolizer, PointSymbolizer).Symbols(0).Size.Width
                Else
                    Return CType(Layer.Symbolizer, PointSymbolizer).GetSize.Width
                End If
            Else
                Return 1
            End If
        End Get
        Set(value As Double)
            SetPointStyle(PointShape, CInt(value), Me.FillColor, Me.OutlineColor, Me.PointAngle)
        End Set
    End Property

    ''' <summary>
    ''' Returns 1 when the layer has no symbolizer.
    ''' </summary>
    <Category("Point Settings")>
    <DisplayName("Angle")>
    <Description("Point angle.")> Public Property PointAngle() As Double
        Get
            If Layer.Symbolizer IsNot Nothing Then
                Return CType(CType(Layer.Symbolizer, PointSymbolizer).Symbols(0), SimpleSymbol).Angle
            Else
                Return 1
            End If
        End Get
        Set(value As Double)
            SetPointStyle(PointShape, CInt(Me.PointSize), Me.FillColor, Me.OutlineColor, value)
        End Set
    End Property

    ''' <summary>
    ''' Returns Hexagon when the layer has no symbolizer, matching the default that Load uses.
    ''' </summary>
    <Category("Point Settings")>
    <DisplayName("Type")>
    <Description("Point type.")> Public Property PointShape() As DotSpatial.Symbology.PointShape
        Get
            If Layer.Symbolizer IsNot Nothing Then
                Return DirectCast(CType(Layer.Symbolizer, PointSymbolizer).Symbols(0), SimpleSymbol).PointShape
            Else
                Return DotSpatial.Symbology.PointShape.Hexagon
            End If
        End Get
        Set(value As DotSpatial.Symbology.PointShape)
            SetPointStyle(value, CInt(Me.PointSize), Me.FillColor, Me.OutlineColor, Me.PointAngle)
        End Set
    End Property
End Class
