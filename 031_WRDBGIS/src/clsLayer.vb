' Wraps a DotSpatial feature layer on a map so that its labeling, name, visibility and stacking
' order can be edited in a property grid and stored in an INI file. Each label property getter
' reads the layer's current label symbolizer or scheme and falls back to a default when there is
' none. Each setter gathers the other current label values and passes them, with the one new
' value, to AddLabels, which rebuilds the labels and redraws the map. The shared Reset functions
' choose the subclass that matches a layer's geometry type. The Move methods reorder the map's
' layer collection while keeping the layer alive and its legend text intact, and Load and Save
' read and write one "Layer_N" INI section per layer, with subclasses extending both.
Option Explicit On
Option Strict On

Imports DotSpatial.Data
Imports DotSpatial.Controls
Imports DotSpatial.Topology
Imports DotSpatial.Symbology
Imports System.Windows.Forms
Imports System.ComponentModel
Imports WRDB.IniFile
Imports System.IO
Imports WRDB.Common

''' <summary>
''' Base class for the point, polyline and polygon wrappers. Reset builds instances from a layer
''' already in the map, and Layer and Map are both dereferenced without checks by nearly every
''' member.
''' </summary>
Public MustInherit Class clsLayer

#Region "Fields and Properties"

    ''' <summary>
    ''' The wrapped layer; every property and method reads or writes through it, so it must be set
    ''' before any member is used.
    ''' </summary>
    Public Layer As FeatureLayer
    Friend Map As Map 'Reference to GisMap

    Friend ReadOnly Property LayerType() As FeatureType
        Get
            Return LayerType(Layer)
        End Get
    End Property

    ''' <summary>
    ''' Shared so that Reset and MoveBelowPolylineLayers can classify any layer in the map, not just
    ''' the wrapped one.
    ''' </summary>
    Friend Shared ReadOnly Property LayerType(ByVal Layer As FeatureLayer) As FeatureType
        Get
            Return Layer.DataSet.FeatureType
        End Get
    End Property

    ''' <summary>
    ''' A CType cast, so it raises an exception when the layer's data set is not a FeatureSet.
    ''' </summary>
    Friend ReadOnly Property FeatureSet() As FeatureSet
        Get
            Return CType(Layer.DataSet, FeatureSet)
        End Get
    End Property

    Private MyFieldListConverter As New FieldListConverter

    ' Font last returned by LabelFont, with the name and size it was built from.
    Private MyLabelFont As Font
    Private MyLabelFontName As String
    Private MyLabelFontSize As Single

#End Region

#Region "Layer Settings Common to All Layers"

    ''' <summary>
    ''' Layer object's shape file name.
    ''' </summary>
    <Category("(General)"), DisplayName("File Name"), [ReadOnly](True),
     Description("Shape file name.")> _
    Public ReadOnly Property FileName() As String
        Get
            Return Layer.DataSet.Filename
        End Get
    End Property

    ''' <summary>
    ''' Projection string.
    ''' </summary>
    <Category("(General)"), DisplayName("Projection"), [ReadOnly](True),
     Description("Projection string.")> _
    Public ReadOnly Property Projection() As String
        Get
            ' Shows the transform name followed by the Proj4 definition in parentheses.
            Return Layer.Projection.Transform.Name & " (" & Layer.Projection.ToProj4String & ")"
        End Get
    End Property

    ''' <summary>
    ''' Rebuilds the layer's labels from a full set of settings; every label setter comes here, so
    ''' changing one setting reapplies all of them. The field name is wrapped in brackets to form
    ''' the label expression, so "STATION" becomes "[STATION]", which the LabelField getter later
    ''' strips back off. The value "(None)" clears the labels instead, and the map is refreshed in
    ''' both cases.
    ''' </summary>
    Private Sub AddLabels(ByVal LabelField As String, ByVal LabelFont As String, ByVal LabelSize As Single, _
                          ByVal LabelColor As Color, ByVal PreventCollisions As Boolean, ByVal OffsetX As Single, _
                          ByVal OffsetY As Single, ByVal Orientation As ContentAlignment, ByVal Angle As Single)
        Dim MyFont As New Font(LabelFont, LabelSize)
        If LabelField <> "(None)" Then
            Me.Map.AddLabels(Me.Layer, "[" + LabelField + "]", MyFont, LabelColor)
            ' Offsets, collision avoidance, orientation and angle are set on the label symbolizer
            ' after Map.AddLabels has created the labels, so they apply to the labels just added.
            Me.Layer.LabelLayer.Symbolizer.OffsetX = OffsetX
            Me.Layer.LabelLayer.Symbolizer.OffsetY = OffsetY
            Me.Layer.LabelLayer.Symbolizer.PreventCollisions = PreventCollisions
            Me.Layer.LabelLayer.Symbolizer.Orientation = Orientation
            Me.Layer.LabelLayer.Symbolizer.Angle = Angle
            Me.Layer.ShowLabels = True
        Else
            Me.Map.ClearLabels(Me.Layer)
        End If
        Me.Map.Refresh()
    End Sub

    ''' <summary>
    ''' Current label field.
    ''' </summary>
    <Category("Labeling"), DisplayName("Attribute Field"), _
    Description("Name of field to use for labels."), TypeConverter(GetType(FieldListConverter))> _
    Public Property LabelField() As String
        Get
            ' "(None)" is both the default shown in the grid and the value AddLabels treats as a
            ' request to clear labels, so writing back what was read leaves an unlabeled layer
            ' unlabeled.
            Dim MyField As String = "(None)"
            If Me.Layer.LabelLayer IsNot Nothing AndAlso Me.Layer.LabelLayer.Symbology IsNot Nothing AndAlso _
               (TypeOf Me.Layer.LabelLayer.Symbology Is LabelScheme) Then
                Dim MyLabelScheme As LabelScheme = CType(Me.Layer.LabelLayer.Symbology, LabelScheme)
                ' Only a single-category scheme maps back to one field; with zero or several
                ' categories the getter reports "(None)".
                If MyLabelScheme.Categories.Count = 1 Then
                    MyField = MyLabelScheme.Categories(0).Expression.Replace("[", "").Replace("]", "")
                End If
            End If
            Return MyField
        End Get
        Set(ByVal value As String)
            ' Each other label setting is read from its current getter and passed through
            ' unchanged, so only the field changes; the setters below follow the same pattern for
            ' their own value.
            AddLabels(value, Me.LabelFont.Name, Me.LabelFont.Size, Me.LabelColor, Me.PreventCollisions, Me.OffsetX, Me.OffsetY, Me.Orientation, Me.Angle)
        End Set
    End Property

    ''' <summary>
    ''' Current label font name.
    ''' </summary>
    <Category("Labeling"), DisplayName("Font Name & Size"), _
    Description("Name of font to use for labels.")> _
    Public Property LabelFont() As Font
        Get
            ' Tahoma 8 point is used when the layer has no label symbolizer yet.
            Dim MyFontName As String = "Tahoma"
            Dim MyFontSize As Single = 8
            If Me.Layer.LabelLayer IsNot Nothing AndAlso Me.Layer.LabelLayer.Symbolizer IsNot Nothing AndAlso _
               (TypeOf Me.Layer.LabelLayer.Symbolizer Is LabelSymbolizer) Then
                Dim MyLabelSymbolizer As LabelSymbolizer = CType(Me.Layer.LabelLayer.Symbolizer, LabelSymbolizer)
                ' The name is the second piece of the FontFamily string after splitting on "=",
                ' with any "]" removed, so a value such as "[Name=Arial]" yields "Arial".
                MyFontName = Split(MyLabelSymbolizer.FontFamily, "=")(1).Replace("]", "")
                MyFontSize = MyLabelSymbolizer.FontSize
            End If
            ' The cached Font is returned while the name and size are unchanged. When either
            ' differs, the old Font is disposed and replaced, so a caller must not keep or dispose
            ' a Font returned here.
            If MyLabelFont Is Nothing OrElse MyLabelFontName <> MyFontName OrElse MyLabelFontSize <> MyFontSize Then
                If MyLabelFont IsNot Nothing Then MyLabelFont.Dispose()
                MyLabelFont = New Font(MyFontName, MyFontSize)
                MyLabelFontName = MyFontName
                MyLabelFontSize = MyFontSize
            End If
            Return MyLabelFont
        End Get
        Set(ByVal value As Font)
            ' Only the assigned font's name and size reach AddLabels; a style such as bold or
            ' italic is not passed on.
            AddLabels(Me.LabelField, value.Name, value.Size, Me.LabelColor, Me.PreventCollisions, Me.OffsetX, Me.OffsetY, Me.Orientation, Me.Angle)
        End Set
    End Property

    ''' <summary>
    ''' Current label color.
    ''' </summary>
    <Category("Labeling"), DisplayName("Label Color"), _
    Description("Color of font to use for labels.")> _
    Public Property LabelColor() As Color
        Get
            ' Black is reported when no label symbolizer exists.
            Dim MyColor As Color = Drawing.Color.Black
            If Me.Layer.LabelLayer IsNot Nothing AndAlso Me.Layer.LabelLayer.Symbolizer IsNot Nothing AndAlso _
               (TypeOf Me.Layer.LabelLayer.Symbolizer Is LabelSymbolizer) Then
                Dim MyLabelSymbolizer As LabelSymbolizer = CType(Me.Layer.LabelLayer.Symbolizer, LabelSymbolizer)
                MyColor = MyLabelSymbolizer.FontColor
            End If
            Return MyColor
        End Get
        Set(ByVal value As Color)
            AddLabels(Me.LabelField, Me.LabelFont.Name, Me.LabelFont.Size, value, Me.PreventCollisions, Me.OffsetX, Me.OffsetY, Me.Orientation, Me.Angle)
        End Set
    End Property

    ''' <summary>
    ''' Are labels visible?
    ''' </summary>
    <Category("Labeling"), DisplayName("Label Visible?"), _
    Description("Controls visibility of labels.")> _
    Public Property LabelVisible() As Boolean
        Get
            Return Me.Layer.ShowLabels
        End Get
        Set(ByVal value As Boolean)
            If value Then
                ' Turning labels on first rebuilds them from the current settings, so a layer that
                ' never had labels gets them with the defaults shown in the grid. Turning them off
                ' only hides them and leaves the label layer in place.
                AddLabels(Me.LabelField, Me.LabelFont.Name, Me.LabelFont.Size, Me.LabelColor, Me.PreventCollisions, Me.OffsetX, Me.OffsetY, Me.Orientation, Me.Angle)
            End If
            Me.Layer.ShowLabels = value
        End Set
    End Property

    ''' <summary>
    ''' Use prevent label collisions?
    ''' </summary>
    <Category("Labeling"), DisplayName("Prevent Collisions?"), _
    Description("Prevent labels from overlapping?")> _
    Public Property PreventCollisions() As Boolean
        Get
            ' Reported as False when there is no label symbolizer.
            Dim MyBool As Boolean = False
            If Me.Layer.LabelLayer IsNot Nothing AndAlso Me.Layer.LabelLayer.Symbolizer IsNot Nothing AndAlso _
               (TypeOf Me.Layer.LabelLayer.Symbolizer Is LabelSymbolizer) Then
                Dim MyLabelSymbolizer As LabelSymbolizer = CType(Me.Layer.LabelLayer.Symbolizer, LabelSymbolizer)
                MyBool = MyLabelSymbolizer.PreventCollisions
            End If
            Return MyBool
        End Get
        Set(ByVal value As Boolean)
            AddLabels(Me.LabelField, Me.LabelFont.Name, Me.LabelFont.Size, Me.LabelColor, value, Me.OffsetX, Me.OffsetY, Me.Orientation, Me.Angle)
        End Set
    End Property

    ''' <summary>
    ''' Label X offset.
    ''' </summary>
    <Category("Labeling"), DisplayName("Offset X"), _
    Description("Horizontal offset in points")> _
    Public Property OffsetX() As Single
        Get
            Dim MyOffset As Single = 0.0!
            If Me.Layer.LabelLayer IsNot Nothing AndAlso Me.Layer.LabelLayer.Symbolizer IsNot Nothing AndAlso _
               (TypeOf Me.Layer.LabelLayer.Symbolizer Is LabelSymbolizer) Then
                Dim MyLabelSymbolizer As LabelSymbolizer = CType(Me.Layer.LabelLayer.Symbolizer, LabelSymbolizer)
                MyOffset = MyLabelSymbolizer.OffsetX
            End If
            Return MyOffset
        End Get
        Set(ByVal value As Single)
            AddLabels(Me.LabelField, Me.LabelFont.Name, Me.LabelFont.Size, Me.LabelColor, Me.PreventCollisions, value, Me.OffsetY, Me.Orientation, Me.Angle)
        End Set
    End Property

    ''' <summary>
    ''' Label Y offset.
    ''' </summary>
    <Category("Labeling"), DisplayName("Offset Y"), _
    Description("Vertical offset in points")> _
    Public Property OffsetY() As Single
        Get
            Dim MyOffset As Single = 0.0!
            If Me.Layer.LabelLayer IsNot Nothing AndAlso Me.Layer.LabelLayer.Symbolizer IsNot Nothing AndAlso _
               (TypeOf Me.Layer.LabelLayer.Symbolizer Is LabelSymbolizer) Then
                Dim MyLabelSymbolizer As LabelSymbolizer = CType(Me.Layer.LabelLayer.Symbolizer, LabelSymbolizer)
                MyOffset = MyLabelSymbolizer.OffsetY
            End If
            Return MyOffset
        End Get
        Set(ByVal value As Single)
            AddLabels(Me.LabelField, Me.LabelFont.Name, Me.LabelFont.Size, Me.LabelColor, Me.PreventCollisions, Me.OffsetX, value, Me.Orientation, Me.Angle)
        End Set
    End Property

    ''' <summary>
    ''' Label orientation.
    ''' </summary>
    <Category("Labeling"), DisplayName("Orientation"), _
    Description("Orientation of label")> _
    Public Property Orientation() As ContentAlignment
        Get
            ' MiddleCenter is reported when there is no label symbolizer.
            Dim MyOrientation As ContentAlignment = ContentAlignment.MiddleCenter
            If Me.Layer.LabelLayer IsNot Nothing AndAlso Me.Layer.LabelLayer.Symbolizer IsNot Nothing AndAlso _
               (TypeOf Me.Layer.LabelLayer.Symbolizer Is LabelSymbolizer) Then
                Dim MyLabelSymbolizer As LabelSymbolizer = CType(Me.Layer.LabelLayer.Symbolizer, LabelSymbolizer)
                MyOrientation = MyLabelSymbolizer.Orientation
            End If
            Return MyOrientation
        End Get
        Set(ByVal value As ContentAlignment)
            AddLabels(Me.LabelField, Me.LabelFont.Name, Me.LabelFont.Size, Me.LabelColor, Me.PreventCollisions, Me.OffsetX, Me.OffsetY, value, Me.Angle)
        End Set
    End Property

    ''' <summary>
    ''' Label angle.
    ''' </summary>
    <Category("Labeling"), DisplayName("Angle"), _
    Description("Angle of label")> _
    Public Property Angle() As Single
        Get
            Dim MyAngle As Single = 0.0!
            If Me.Layer.LabelLayer IsNot Nothing AndAlso Me.Layer.LabelLayer.Symbolizer IsNot Nothing AndAlso _
               (TypeOf Me.Layer.LabelLayer.Symbolizer Is LabelSymbolizer) Then
                Dim MyLabelSymbolizer As LabelSymbolizer = CType(Me.Layer.LabelLayer.Symbolizer, LabelSymbolizer)
                ' The symbolizer's angle is converted to Single for the grid.
                MyAngle = CType(MyLabelSymbolizer.Angle, Single)
            End If
            Return MyAngle
        End Get
        Set(ByVal value As Single)
            AddLabels(Me.LabelField, Me.LabelFont.Name, Me.LabelFont.Size, Me.LabelColor, Me.PreventCollisions, Me.OffsetX, Me.OffsetY, Me.Orientation, value)
        End Set
    End Property

#End Region

#Region "Layer Methods"

    ''' <summary>
    ''' Stores references only; nothing is added to or moved in the map here.
    ''' </summary>
    Friend Sub New(ByVal GisMap As Map, ByVal Layer As FeatureLayer)
        Me.Map = GisMap
        Me.Layer = Layer
    End Sub

    ''' <summary>
    ''' Builds a new wrapper for the layer at LayerPosition: point layers get clsLayerPoint, line
    ''' layers clsLayerPolyline and polygon layers clsLayerPolygon. Any other feature type returns
    ''' Nothing. Any exception, such as a position out of range or a layer that is not a
    ''' FeatureLayer, is reported through ErrorMsg and also returns Nothing, so callers must check
    ''' the result.
    ''' </summary>
    Public Shared Function Reset(ByVal Map As Map, ByVal LayerPosition As Integer) As clsLayer
        Try
            Dim NewLayer As clsLayer = Nothing
            Select Case LayerType(CType(Map.Layers(LayerPosition), FeatureLayer))
                Case FeatureType.Point
                    NewLayer = New clsLayerPoint(Map, CType(Map.Layers(LayerPosition), FeatureLayer))
                Case FeatureType.Line
                    NewLayer = New clsLayerPolyline(Map, CType(Map.Layers(LayerPosition), FeatureLayer))
                Case FeatureType.Polygon
                    NewLayer = New clsLayerPolygon(Map, CType(Map.Layers(LayerPosition), FeatureLayer))
            End Select
            Return NewLayer
        Catch ex As Exception
            ErrorMsg("", ex)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Wraps the first layer whose legend text matches LayerName, ignoring case, through the
    ''' position overload; returns Nothing when no layer matches.
    ''' </summary>
    Public Shared Function Reset(ByVal Map As Map, ByVal LayerName As String) As clsLayer
        For MyLayerNum As Integer = 0 To Map.Layers.Count - 1
            If CType(Map.Layers(MyLayerNum), ILegendItem).LegendText.ToUpper = LayerName.ToUpper Then
                Return Reset(Map, MyLayerNum)
            End If
        Next
        Return Nothing
    End Function

    ''' <summary>
    ''' Moves a polygon layer down to the position of the first non-polygon layer beneath it, so
    ''' afterwards every layer below it is a polygon. Layers of other types return at once.
    ''' </summary>
    Friend Sub MoveBelowPolylineLayers()
        Try
            If LayerType(CType(Me.Layer, FeatureLayer)) <> FeatureType.Polygon Then Exit Sub

            Dim MyMap As Map = Me.Map
            ' CurPosition is the index just below this layer, so only the layers under it are
            ' scanned; at index 0 it becomes -1 and the loop does not run.
            Dim CurPosition As Integer = MyMap.Layers.IndexOf(Layer) - 1

            ' Example: with [polygon A, line B, polygon C] and C as this layer, CurPosition is 1;
            ' A is skipped, B at index 1 is the first non-polygon, and C is reinserted at 1,
            ' giving [A, C, B]. Removing C from a higher index leaves index 1 unchanged, so the
            ' insert position stays valid.
            For MyLayerNum As Integer = 0 To CurPosition
                If LayerType(CType(MyMap.Layers(MyLayerNum), FeatureLayer)) <> FeatureType.Polygon Then
                    ' LockDispose keeps the layer from being disposed while it is out of the
                    ' collection. The legend text is saved and written back so the name survives
                    ' the remove and insert, and UnlockDispose releases the hold once the layer is
                    ' back.
                    Me.Layer.LockDispose()
                    Dim MyLayerName As String = Me.Layer.LegendText
                    MyMap.Layers.Remove(Me.Layer)
                    MyMap.Layers.Insert(MyLayerNum, Me.Layer)
                    Me.Layer.LegendText = MyLayerName
                    Me.Layer.UnlockDispose()
                    Exit For
                End If
            Next
            MyMap = Nothing
        Catch ex As Exception
            ErrorMsg("", ex)
        End Try
    End Sub

    ''' <summary>
    ''' Moves the layer one place toward the end of the collection, the same end MoveTop uses; at
    ''' the end it does nothing. Collection events are suspended around the remove and insert and
    ''' resumed afterwards.
    ''' </summary>
    Friend Sub MoveUp()
        Dim MyMap As Map = Me.Map
        MyMap.Layers.SuspendEvents()
        Dim CurPosition As Integer = MyMap.Layers.IndexOf(Layer)
        If CurPosition < MyMap.Layers.Count - 1 Then
            Me.Layer.LockDispose()
            Dim MyLayerName As String = Me.Layer.LegendText
            MyMap.Layers.Remove(Me.Layer)
            MyMap.Layers.Insert(CurPosition + 1, Me.Layer)
            Me.Layer.LegendText = MyLayerName
            Me.Layer.UnlockDispose()
        End If
        MyMap.Layers.ResumeEvents()
        MyMap = Nothing
    End Sub

    ''' <summary>
    ''' Shared so that a layer with no wrapper can also be moved. After the removal, Count is one
    ''' past the last index, so inserting there puts the layer at the end of the collection.
    ''' </summary>
    Friend Shared Sub MoveTop(ByVal Map As Map, ByVal Layer As FeatureLayer)
        Dim MyMap As Map = Map
        MyMap.Layers.SuspendEvents()
        Dim MyLayerName As String = Layer.LegendText
        Layer.LockDispose()
        MyMap.Layers.Remove(Layer)
        MyMap.Layers.Insert(MyMap.Layers.Count, Layer)
        Layer.LegendText = MyLayerName
        Layer.UnlockDispose()
        MyMap.Layers.ResumeEvents()
        MyMap = Nothing
    End Sub

    Friend Sub MoveTop()
        MoveTop(Me.Map, Me.Layer)
    End Sub

    ''' <summary>
    ''' The mirror of MoveUp: one place toward index 0, with no change when already at 0.
    ''' </summary>
    Friend Sub MoveDown()
        Dim MyMap As Map = Me.Map
        MyMap.Layers.SuspendEvents()
        Dim CurPosition As Integer = MyMap.Layers.IndexOf(Layer)
        If CurPosition > 0 Then
            Me.Layer.LockDispose()
            Dim MyLayerName As String = Me.Layer.LegendText
            MyMap.Layers.Remove(Me.Layer)
            MyMap.Layers.Insert(CurPosition - 1, Me.Layer)
            Me.Layer.LegendText = MyLayerName
            Me.Layer.UnlockDispose()
        End If
        MyMap.Layers.ResumeEvents()
        MyMap = Nothing
    End Sub

    ''' <summary>
    ''' Removes the layer from the map and then disposes it, so this wrapper must not be used
    ''' afterwards.
    ''' </summary>
    Friend Sub Remove()
        Dim MyMap As Map = Me.Map
        MyMap.Layers.Remove(Me.Layer)
        Me.Layer.Dispose()
        MyMap = Nothing
    End Sub

    Friend Property Visible() As Boolean
        Get
            Return Me.Layer.IsVisible
        End Get
        Set(ByVal value As Boolean)
            Me.Layer.IsVisible = value
        End Set
    End Property

    Friend Sub SetName(ByVal Name As String)
        Me.Layer.LegendText = Name
    End Sub

    ''' <summary>
    ''' Reads the name and visibility from section "Layer_N". A missing name becomes "Unknown" and a
    ''' missing flag "True"; the flag goes through CBool, which accepts "True", "False" or numeric
    ''' text.
    ''' </summary>
    Friend Overridable Sub Load(ByVal IniFile As clsIniFile, _
                       ByVal LayerNum As Integer)
        With IniFile
            SetName(.GetKeyText("Layer_" & LayerNum.ToString, _
                                enumKey.GISName.ToString, "Unknown"))
            Visible = CBool(.GetKeyText("Layer_" & LayerNum.ToString, _
                                        enumKey.Visible.ToString, "True"))
        End With
    End Sub

    ''' <summary>
    ''' Writes the shape file path both in full and relative to the INI file's own folder, followed
    ''' by the name and visibility. The subclass Save calls this first and then adds its own keys to
    ''' the same section.
    ''' </summary>
    Friend Overridable Sub Save(ByVal IniFile As clsIniFile, _
                       ByVal LayerNum As Integer)
        With IniFile
            .SetKeyText("Layer_" & LayerNum.ToString, enumKey.ShapeFile.ToString, Me.FileName, "alwayscreate")
            .SetKeyText("Layer_" & LayerNum.ToString, enumKey.ShapeFileRelative.ToString, GetRelativePath(System.IO.Path.GetDirectoryName(.FileName), Me.FileName), "alwayscreate")
            .SetKeyText("Layer_" & LayerNum.ToString, enumKey.GISName.ToString, Me.Name, "alwayscreate")
            .SetKeyText("Layer_" & LayerNum.ToString, enumKey.Visible.ToString, Me.Visible.ToString, "alwayscreate")
        End With
    End Sub

#End Region

#Region " Layer Properties "

    ''' <summary>
    ''' Layer name.
    ''' </summary>
    <Category("(General)"), DisplayName("(Name)"), _
    Description("Layer name (read-only for WRDB Stations layer).")> _
    Public Property Name() As String
        Get
            Return Me.Layer.LegendText
        End Get
        Set(ByVal value As String)
            ' The layer whose legend text equals modGIS.WRDBLayerName keeps its name, and the
            ' assignment is ignored without any message.
            If Me.Layer.LegendText = modGIS.WRDBLayerName Then
                'Don't allow them to change the Stations layer name because this caused a bug.
            Else
                Me.Layer.LegendText = value
                ' After a rename the form's layer list is rebuilt. The selected index is saved and
                ' restored around the rebuild, so the same entry stays selected before the
                ' property grid redraws with the new name.
                If GISForm IsNot Nothing Then
                    Dim MyIndex As Integer = GISForm.lstLayers.SelectedIndex
                    GISForm.RefreshLayerList()
                    GISForm.lstLayers.SelectedIndex = MyIndex
                    GISForm.pgLayers.Refresh()
                End If
            End If
        End Set
    End Property

#End Region

End Class
