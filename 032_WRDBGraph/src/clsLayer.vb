' Wraps one MapWinGIS map layer reached through the integer handle the map control gives out; the
' properties hold no drawing state but read and write the map control by that handle. Add opens a
' shapefile, reconciles its projection with ProjectProjection by reprojecting or overriding it,
' puts it on the map, picks the point, polygon or polyline subclass from its geometry type and
' styles it with the next unused default colour. Reset wraps a layer already on the map without
' touching its styling. Load and Save keep each layer's settings in an ini section named Layer_n,
' with subclasses calling the base version first.
Imports System.Windows.Forms.Control
Imports System.Drawing.Color
Imports System.IO.Path
Imports WRDB

Public MustInherit Class clsLayer
#Region " Properties "
    ''' <summary>
    ''' Handle the map control returned from AddLayer. Members that move the layer turn it into a
    ''' position with LayerPosition each time, because the position shifts as layers are moved or
    ''' removed.
    ''' </summary>
    Public LayerHandle As Integer
    ''' <summary>
    ''' Map control that owns the layer; every read and write of layer settings goes through it.
    ''' </summary>
    Friend Map As AxMapWinGIS.AxMap
    
    ''' <summary>
    ''' Add and Reset build subclasses after the layer is on the map. Handle must name a shapefile
    ''' layer, since the constructor reads its file name at once.
    ''' </summary>
    Friend Sub New(ByVal GisMap As AxMapWinGIS.AxMap, ByVal Handle As Integer)
        Map = GisMap
        LayerHandle = Handle
        ShapeFileName = ShapeFile(Handle).Filename
    End Sub
    ''' <summary>
    ''' Looks up the shapefile behind any handle, not only this layer's; MoveBelowPolylineLayers
    ''' uses it to test other layers' geometry types. A handle whose object is not a shapefile makes
    ''' the CType throw.
    ''' </summary>
    Friend Function ShapeFile(ByVal hdl As Integer) As MapWinGIS.Shapefile
        'Get associated shapefile
        Return CType(Map.GetObject(hdl), MapWinGIS.Shapefile)
    End Function
    Friend Function ShapeFile() As MapWinGIS.Shapefile
        'Get associated shapefile
        Return CType(Map.GetObject(LayerHandle), MapWinGIS.Shapefile)
    End Function
#End Region

#Region " Add, Reset "
    ''' <summary>
    ''' Returns the new layer, or Nothing when the file won't open, the user cancels, reprojection
    ''' fails or an error is reported. When the file has a projection, it is matched to
    ''' ProjectProjection before AddLayer. The layer name is the file name in proper case with any
    ''' -reproject removed, so main rivers-reproject.shp becomes Main Rivers.
    ''' </summary>
    Friend Shared Function Add(ByVal Map As AxMapWinGIS.AxMap, ByVal FileName As String) As clsLayer
        'Add new shape file
        Try

            'Shapefile object
            With Map

                Dim moShp As MapWinGIS.Shapefile = New MapWinGIS.Shapefile

                If moShp.Open(FileName) Then
                    ' A file with no projection is neither compared with nor matched to
                    ' ProjectProjection. If the user accepts, it is added as it is, and the WRDB
                    ' Stations check below is skipped.
                    If String.IsNullOrEmpty(moShp.Projection) Then
                        If WarningMsg("This shapefile ({0}) has no projection associated with it. Do you want to add it anyway?\n\n" + _
                                      "\t\b If you click 'OK', the current map projection will be used for " + _
                                      "this layer, which may cause objects to appear in the wrong location.\n\n" + _
                                      "We recommend that you use a full-featured GIS program to assign or convert projections to all shapefiles " + _
                                      "you intend to view with WRDB.", _
                                      System.IO.Path.GetFileName(FileName)) = Windows.Forms.DialogResult.Cancel Then
                            ' Closes the file before returning, as no map layer will take it over.
                            moShp.Close()
                            Return Nothing

                        End If
                    Else
                        ' When no project projection is set yet or the map is empty, the file's
                        ' projection becomes ProjectProjection, unless it is plain WGS84
                        ' latitude/longitude. Example: on an empty map, a file in a UTM projection
                        ' sets ProjectProjection to that string. A lat/long file added next is
                        ' then offered reprojection.
                        If (String.IsNullOrEmpty(ProjectProjection) Or .NumLayers = 0) _
                            And Not Map.IsSameProjection(moShp.Projection, "+proj=latlong +ellps=WGS84 +datum=WGS84") Then
                            ProjectProjection = moShp.Projection
                        End If
                        ' The stations file is recognised by its file name alone, ignoring case
                        ' and extension; it is reprojected without asking.
                        Dim wrdbStations As Boolean = IO.Path.GetFileNameWithoutExtension(FileName).Equals("WRDB Stations", _
                                                                                                            StringComparison.OrdinalIgnoreCase)
                        ' Nothing is compared while ProjectProjection is still empty, so while
                        ' only lat/long files are on the map none of them is reprojected.
                        If Not String.IsNullOrEmpty(ProjectProjection) AndAlso Not Map.IsSameProjection(moShp.Projection, ProjectProjection) Then
                            ' OrElse stops before WarningMsg for the stations file, so the dialog
                            ' is shown only for other files, and OK leads to reprojection.
                            If wrdbStations OrElse _
                               WarningMsg("The shapefile is using a different projection than others in this map: {0}. " + _
                                            "Do you want to reproject it?\n\n" + _
                                            "\t\b Click OK to create and load a new reprojected shape file with '-reproject' appended to the name.\n" + _
                                            "\t\b Click Cancel to set this shapefile's projection the same as the map projection (which may cause shapes " + _
                                            "to appear incorrectly).", _
                                          FileName.Replace("\", "\\")) = Windows.Forms.DialogResult.OK Then
                                'Reproject.
                                moShp.Close()
                                ' moShp was closed just above. If Reproject fails, Nothing is
                                ' returned and no layer is added; otherwise moShp is reopened from
                                ' FileName.
                                If Not modGIS.Reproject(Map, FileName, ProjectProjection, wrdbStations) Then
                                    Return Nothing
                                Else
                                    moShp.Open(FileName, Nothing)
                                End If
                            Else
                                ' Only the projection string changes; the coordinates stay in the
                                ' file's own system, which is why shapes may draw in the wrong
                                ' place.
                                moShp.Projection = ProjectProjection
                            End If
                        End If

                        ' With ProjectProjection possibly just changed, any WRDB Stations layer
                        ' already on the map in another projection is closed, removed, reprojected
                        ' from its file and added again through a recursive Add. The match here is
                        ' on the map layer name, ignoring case, rather than on the file name.
                        For i As Integer = 0 To .NumLayers - 1
                            If String.Equals(.LayerName(.LayerHandle(i)), "WRDB Stations", StringComparison.OrdinalIgnoreCase) Then
                                Dim shapes As MapWinGIS.Shapefile = CType(.GetObject(.LayerHandle(i)), MapWinGIS.Shapefile)
                                If Not Map.IsSameProjection(shapes.Projection, ProjectProjection) Then
                                    Dim filename2 As String = shapes.Filename
                                    shapes.Close()
                                    .RemoveLayer(.LayerHandle(i))
                                    ' The clsLayer returned by the recursive Add is not kept; the
                                    ' re-added layer stays on the map with Add's default styling.
                                    ' A failed reprojection leaves the stations layer off the map,
                                    ' because it was already removed.
                                    If Reproject(Map, filename2, ProjectProjection, True) Then
                                        Add(Map, filename2)
                                    Else
                                        WarningMsg("Unable to reproject WRDB Stations shapefile to new projection.")
                                    End If
                                End If
                            End If
                        Next
                    End If
                    ' Hdl is reused in the colour loop below; the new layer's handle stays with a.
                    Dim a As clsLayer = Nothing, Hdl As Integer = .AddLayer(CType(moShp, MapWinGIS.Shapefile), True)

                    'Assume input parameters depending on the shape type
                    Select Case moShp.ShapefileType
                        ' Points, multipoints and multipatches all become clsLayerPoint. For any
                        ' type outside the three groups, a stays Nothing, the SetName call below
                        ' throws, and the Catch returns Nothing.
                        Case MapWinGIS.ShpfileType.SHP_POINT, MapWinGIS.ShpfileType.SHP_POINTZ,
                             MapWinGIS.ShpfileType.SHP_POINTM, MapWinGIS.ShpfileType.SHP_MULTIPOINT,
                             MapWinGIS.ShpfileType.SHP_MULTIPOINTZ, MapWinGIS.ShpfileType.SHP_MULTIPOINTM,
                             MapWinGIS.ShpfileType.SHP_MULTIPATCH
                            a = New clsLayerPoint(Map, Hdl)
                        Case MapWinGIS.ShpfileType.SHP_POLYGON, MapWinGIS.ShpfileType.SHP_POLYGONZ,
                             MapWinGIS.ShpfileType.SHP_POLYGONM
                            a = New clsLayerPolygon(Map, Hdl)
                        Case MapWinGIS.ShpfileType.SHP_POLYLINE, MapWinGIS.ShpfileType.SHP_POLYLINEZ,
                             MapWinGIS.ShpfileType.SHP_POLYLINEM
                            a = New clsLayerPolyline(Map, Hdl)
                    End Select

                    'Set default name, remove -reproject if present
                    a.SetName(StrConv(IO.Path.GetFileNameWithoutExtension(FileName).Replace("-reproject", ""),
                                      VbStrConv.ProperCase))

                    'Point color to default
                    Dim c As Color, DefaultColorIndex As Integer = -1
                    ' Scans every layer position except the last, skipping layers that are not
                    ' shapefiles. It finds the highest DefaultLayerColor index already in use.
                    For i As Integer = 0 To .NumLayers - 2
                        Hdl = .LayerHandle(i)

                        If TypeOf .GetObject(Hdl) Is MapWinGIS.Shapefile Then

                            'Get associated shapefile
                            Dim moShape As MapWinGIS.Shapefile = _
                                                   CType(.GetObject(Hdl), MapWinGIS.Shapefile)

                            ' Only plain SHP_POINT and SHP_POLYLINE layers are read by point or
                            ' line colour. Every other type, including polygons, multipoints and
                            ' the Z and M variants, is read by fill colour.
                            Select Case moShape.ShapefileType
                                Case MapWinGIS.ShpfileType.SHP_POINT
                                    c = .ShapeLayerPointColor(Hdl)
                                Case MapWinGIS.ShpfileType.SHP_POLYLINE
                                    c = .ShapeLayerLineColor(Hdl)
                                Case Else
                                    c = .ShapeLayerFillColor(Hdl)
                            End Select

                            ' Colours are compared by ARGB value, so a match does not depend on
                            ' the colour's name, and only the first matching entry counts for each
                            ' layer. Example: with five entries and other layers using entries 0
                            ' and 2, DefaultColorIndex ends at 2, and the new layer gets entry 3.
                            For j As Integer = 0 To DefaultLayerColor.Length - 1
                                If DefaultLayerColor(j).ToArgb = c.ToArgb Then
                                    ' If the last entry is already in use, the new layer wraps
                                    ' back to the first entry.
                                    DefaultColorIndex = Math.Max(DefaultColorIndex, j)
                                    Exit For
                                End If
                            Next

                        End If

                    Next

                    ' With five entries, a layer using entry 4 gives index 4, which is reset to -1
                    ' so the new layer gets entry 0. When no layer matches, the index is still -1,
                    ' which also gives entry 0.
                    If DefaultColorIndex >= DefaultLayerColor.Length - 1 Then DefaultColorIndex = -1

                    'Assume input default parameters
                    If TypeOf a Is clsLayerPoint Then
                        With CType(a, clsLayerPoint)
                            .PointColor = DefaultLayerColor(DefaultColorIndex + 1)
                            .PointSize = 10
                            .PointType = MapWinGIS.tkPointType.ptSquare
                        End With
                    ElseIf TypeOf a Is clsLayerPolygon Then
                        ' Only fill settings and the outline colour are set here; line width and
                        ' pattern are left as the map gives them.
                        With CType(a, clsLayerPolygon)
                            .Filled = True
                            .FillColor = DefaultLayerColor(DefaultColorIndex + 1)
                            .LineColor = Black
                            .FillStipple = MapWinGIS.tkFillStipple.fsNone
                        End With
                    Else
                        ' Reached only by clsLayerPolyline itself. clsLayerPolygon inherits from
                        ' it and is caught by the branch above, so polygons must stay tested
                        ' first.
                        With CType(a, clsLayerPolyline)
                            .LineColor = DefaultLayerColor(DefaultColorIndex + 1)
                            .LineWidth = 1
                        End With
                    End If

                    Return a

                Else
                    WarningMsg("Unable to open shapefile: " & FileName)
                    Return Nothing

                End If

            End With

        Catch ex As Exception
            ' Any exception, including a failed cast or an unmatched shape type, is reported and
            ' turns into Nothing, so callers must check the result.
            ErrorMsg("", ex)
            Return Nothing

        End Try

    End Function
    ''' <summary>
    ''' Builds a fresh wrapper for the layer at a map position, choosing the subclass by the same
    ''' geometry groups as Add but leaving every display setting as the map has it. Any exception,
    ''' such as the CType failing on a layer that is not a shapefile, is reported and gives Nothing.
    ''' </summary>
    Public Shared Function Reset(ByVal Map As AxMapWinGIS.AxMap, ByVal LayerPosition As Integer) As clsLayer
        'Assume input parameters depending on the shape type
        Try
            Dim a As clsLayer = Nothing
            Dim Hdl As Integer = Map.LayerHandle(LayerPosition)
            'Get associated shapefile
            Dim moShape As MapWinGIS.Shapefile = _
                                 CType(Map.GetObject(Hdl), MapWinGIS.Shapefile)

            Select Case moShape.ShapefileType
                Case MapWinGIS.ShpfileType.SHP_POINT, MapWinGIS.ShpfileType.SHP_POINTZ,
                    MapWinGIS.ShpfileType.SHP_POINTM, MapWinGIS.ShpfileType.SHP_MULTIPOINT,
                    MapWinGIS.ShpfileType.SHP_MULTIPOINTZ, MapWinGIS.ShpfileType.SHP_MULTIPOINTM,
                    MapWinGIS.ShpfileType.SHP_MULTIPATCH
                    a = New clsLayerPoint(Map, Hdl)
                Case MapWinGIS.ShpfileType.SHP_POLYGON, MapWinGIS.ShpfileType.SHP_POLYGONZ,
                    MapWinGIS.ShpfileType.SHP_POLYGONM
                    a = New clsLayerPolygon(Map, Hdl)
                Case MapWinGIS.ShpfileType.SHP_POLYLINE, MapWinGIS.ShpfileType.SHP_POLYLINEZ,
                    MapWinGIS.ShpfileType.SHP_POLYLINEM
                    a = New clsLayerPolyline(Map, Hdl)
            End Select
            ' a stays Nothing for types outside the three groups, and that Nothing is returned
            ' without a message, unlike in Add.
            Return a
        Catch ex As Exception
            ErrorMsg("", ex)
            Return Nothing
        End Try

    End Function
    ''' <summary>
    ''' Upper-cases both names, so Rivers finds a layer named RIVERS. The lowest matching position
    ''' wins, and no match gives Nothing without any message.
    ''' </summary>
    Public Shared Function Reset(ByVal Map As AxMapWinGIS.AxMap, ByVal LayerName As String) As clsLayer

        Dim i, Hdl As Integer

        For i = 0 To Map.NumLayers - 1

            Hdl = Map.LayerHandle(i)
            If Map.LayerName(Hdl).ToUpper = LayerName.ToUpper Then
                Return Reset(Map, i)
            End If

        Next

        Return Nothing

    End Function
    ''' <summary>
    ''' Acts only on a plain SHP_POLYGON layer; for Z or M polygons or any other type it returns at
    ''' once. It walks the positions below the layer, from nearest down to 0, and moves the layer to
    ''' each one holding a non-polygon layer, re-reading its own position each time because every
    ''' move shifts it. Example: a polygon at 3 above a polygon at 2, a polyline at 1 and a point at
    ''' 0 moves to 1, then to 0.
    ''' </summary>
    Friend Sub MoveBelowPolylineLayers()
        Try
            If CType(ShapeFile(LayerHandle), MapWinGIS.Shapefile).ShapefileType <> MapWinGIS.ShpfileType.SHP_POLYGON Then Exit Sub
            With Map
                Dim i As Integer
                For i = .LayerPosition(LayerHandle) - 1 To 0 Step -1
                    If CType(ShapeFile(.LayerHandle(i)), MapWinGIS.Shapefile).ShapefileType <> MapWinGIS.ShpfileType.SHP_POLYGON Then
                        .MoveLayer(.LayerPosition(LayerHandle), i)
                    End If
                Next
            End With

        Catch ex As Exception
            ErrorMsg("", ex)
        End Try

    End Sub
    Friend Sub MoveDown()
        With Map
            .MoveLayerDown(.LayerPosition(LayerHandle))
        End With
    End Sub
    Friend Sub MoveTop()
        With Map
            .MoveLayerTop(.LayerPosition(LayerHandle))
        End With
    End Sub
    Friend Sub MoveUp()
        With Map
            .MoveLayerUp(.LayerPosition(LayerHandle))
        End With
    End Sub
    ''' <summary>
    ''' Removes the layer from the map only. This object keeps the old handle, so its members should
    ''' not be used afterwards.
    ''' </summary>
    Friend Sub Remove()
        With Map
            .RemoveLayer(LayerHandle)
        End With
    End Sub
#End Region


#Region " Get / Set "
    Friend Property Visible() As Boolean
        Get
            Return Map.LayerVisible(LayerHandle)
        End Get
        Set(ByVal Value As Boolean)
            Map.LayerVisible(LayerHandle) = Value
        End Set
    End Property
    ''' <summary>
    ''' Unlike setting Name, this does not refresh GISForm's layer list; Add and Load use it.
    ''' </summary>
    Friend Sub SetName(ByVal Name As String)
        Map.LayerName(LayerHandle) = Name
    End Sub
#End Region


#Region " Load, Save "
    ''' <summary>
    ''' Only name and visibility are read here; the shapefile path that Save writes is not read. The
    ''' layer must therefore already be on the map and wrapped before Load is called.
    ''' </summary>
    Friend Overridable Sub Load(ByVal IniFile As Project.clsWRDBIniFile, ByVal LayerNum As Integer)
        With IniFile
            SetName(.GetKey("Layer_" & LayerNum, Project.clsWRDBIniFile.enumKey.GraphLayerName, "Unknown"))
            ' The ini text is converted to Boolean implicitly, so a value other than True or False
            ' throws.
            Visible = .GetKey("Layer_" & LayerNum, Project.clsWRDBIniFile.enumKey.GraphLayerVisible, "True")
        End With
    End Sub
    ''' <summary>
    ''' Writes the shapefile path twice, absolute and relative to the folder holding the ini file,
    ''' next to the name and visibility in the same Layer_n section. Subclasses add their keys to
    ''' this section after calling it.
    ''' </summary>
    Friend Overridable Sub Save(ByVal IniFile As Project.clsWRDBIniFile, ByVal LayerNum As Integer)
        With IniFile
            .SetKey("Layer_" & LayerNum, Project.clsWRDBIniFile.enumKey.GraphShapeFilePath, FileName)
            .SetKey("Layer_" & LayerNum, Project.clsWRDBIniFile.enumKey.GraphShapeFileRelativePath, GetRelativePath(System.IO.Path.GetDirectoryName(.FileName), FileName))
            .SetKey("Layer_" & LayerNum, Project.clsWRDBIniFile.enumKey.GraphLayerName, Name)
            .SetKey("Layer_" & LayerNum, Project.clsWRDBIniFile.enumKey.GraphLayerVisible, Visible.ToString)
        End With
    End Sub
#End Region

#Region "Public Properties"
    <System.ComponentModel.Category("(General)")> _
    <System.ComponentModel.Description("Layer name.")> _
    <System.ComponentModel.DisplayName("(Name)")> _
    Public Property Name As String
        Get
            Return Map.LayerName(LayerHandle)

        End Get
        Set(value As String)
            Map.LayerName(LayerHandle) = value
            ' The list on the GIS form is refreshed only when that form exists, so the new name
            ' shows there at once.
            If Not GISForm Is Nothing Then GISForm.RefreshLayerList()
        End Set
    End Property

    <System.ComponentModel.Category("(General)")> _
    <System.ComponentModel.DisplayName("File Name")> _
    <System.ComponentModel.Description("Shape file name.")> _
    <System.ComponentModel.ReadOnly(True)>
    Public ReadOnly Property FileName As String
        Get
            ' Returns an empty string when the map gives no object for the handle.
            Dim sf As MapWinGIS.Shapefile = CType(Map.GetObject(LayerHandle), MapWinGIS.Shapefile)
            If sf Is Nothing Then
                Return ""

            Else
                Return sf.Filename

            End If
        End Get
    End Property

    <System.ComponentModel.Category("Data File Mapping")> _
    <System.ComponentModel.DisplayName("File Name")> _
    <System.ComponentModel.Description("Data file name.")> _
    <System.ComponentModel.ReadOnly(True)>
    Public Property DataFile As String
        Get
            ' The layer key holds the mapping as file;field, and DataFile is the part before the
            ' first semicolon. Example: stations.csv;StationID gives stations.csv, while an empty
            ' key splits into one empty part and gives Not used.
            Dim key As String = Map.LayerKey(LayerHandle)
            Dim d As String() = key.Split(CType(";", Char))

            If d.Length >= 1 AndAlso Not String.IsNullOrEmpty(d(0)) Then
                Return d(0)
            Else
                Return "Not used"
            End If

        End Get
        Set(value As String)
            Dim key As String = Map.LayerKey(LayerHandle)
            Dim d As String() = key.Split(CType(";", Char))
            ' Keeps the field part: a;b set to c becomes c;b, and a becomes c;. Any parts after a
            ' second semicolon are dropped.
            If d.Length >= 2 Then
                Map.LayerKey(LayerHandle) = value & ";" & d(1)
            Else
                Map.LayerKey(LayerHandle) = value & ";"
            End If
        End Set
    End Property

    <System.ComponentModel.Category("Data File Mapping")> _
    <System.ComponentModel.DisplayName("Field Name")> _
    <System.ComponentModel.ReadOnly(True)>
    <System.ComponentModel.Description("Data file name.")> _
    Public Property DataField As String
        Get
            ' Reads the part after the first semicolon: stations.csv;StationID gives StationID,
            ' and a key with no semicolon gives Not used.
            Dim key As String = Map.LayerKey(LayerHandle)
            Dim d As String() = key.Split(CType(";", Char))

            If d.Length >= 2 AndAlso Not String.IsNullOrEmpty(d(1)) Then
                Return d(1)
            Else
                Return "Not used"
            End If

        End Get
        Set(value As String)
            Dim key As String = Map.LayerKey(LayerHandle)
            Dim d As String() = key.Split(CType(";", Char))
            ' Keeps the file part: a;b set to f becomes a;f, and an empty key becomes ;f.
            If d.Length >= 1 Then
                Map.LayerKey(LayerHandle) = d(0) & ";" & value
            Else
                Map.LayerKey(LayerHandle) = ";" & value
            End If
        End Set
    End Property
#End Region

    ''' <summary>A colour saved by its Name: a known name, or the hex ARGB text that a colour with no known name gives.</summary>
    Protected Shared Function ColorFromName(Name As String) As Color
        Dim Argb As Integer
        ' Known names such as Red go through Color.FromName. Text such as ff336699, the Name a
        ' colour with no known name carries, parses as a hex Int32 and is rebuilt with FromArgb.
        ' Anything else falls to Color.FromName, which gives a colour with ARGB 0.
        If Not Color.FromName(Name).IsKnownColor AndAlso Integer.TryParse(Name, Globalization.NumberStyles.HexNumber, Globalization.CultureInfo.InvariantCulture, Argb) Then Return Color.FromArgb(Argb)
        Return Color.FromName(Name)
    End Function
End Class
