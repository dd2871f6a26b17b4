' Holds the shared state and helper routines used across the GIS tool: module-level fields such as
' the current layer, project, projection, temporary folder and station and grid layer names, plus
' enumerations for setting keys and layer kinds. Lookup helpers find layers, feature sets, layer
' indexes and field indexes on a DotSpatial map by name or position, and LayerType maps a layer
' object to enumLayerType. Shapefile helpers reproject a shapefile and delete its companion files.
' FindFile resolves a file that may have moved and asks the user when the location is ambiguous or
' missing. GetKnownColor and HandCursor keep their results in module fields so repeated calls
' reuse them, and Main opens frmGIS as a modal dialog.
Option Strict Off
Option Explicit On

Imports DotSpatial.Projections.ProjectionInfo
Imports System.IO
Imports DotSpatial.Data
Imports DotSpatial.Symbology
Imports DotSpatial.Controls
Imports DotSpatial.Projections
Imports MapWinUtility
Imports System.Runtime.InteropServices
Imports WRDB.Data

Module modGIS
    Friend Const REGAPP As String = "WRDBGIS"

    ''' <summary>
    ''' Filled only by GetKnownColor and never cleared, so it gains one entry for each distinct ARGB
    ''' value looked up.
    ''' </summary>
    Private ColorCache As New Dictionary(Of Integer, Color)

    Friend GISForm As frmGIS
    Public ProjectProjection As DotSpatial.Projections.ProjectionInfo
    ''' <summary>
    ''' FieldListConverter reads this layer's attribute table to build its field drop-down.
    ''' </summary>
    Friend CurrentLayer As FeatureLayer
    Friend WRDBProject As WRDB.Project.clsProject
    Friend ActiveTableName As String
    Friend TempData As String

    ''' <summary>
    ''' Resolves to a "WRDB" subfolder of the user's temporary directory, for example
    ''' "&lt;Temp&gt;\WRDB".
    ''' </summary>
    Friend TempPath As String = String.Format("{0}\WRDB", My.Computer.FileSystem.SpecialDirectories.Temp)

    ''' <summary>
    ''' Declared with upper bound 1399, so it holds 1400 colors at indexes 0 to 1399.
    ''' </summary>
    Public DefaultLayerColor(1399) As System.Drawing.Color

    Friend WRDBStationsFileName As String

    Friend WRDBStationsLayerName As String = "WRDB Stations"
    Friend WRDBStationTypes As New List(Of String)
    Friend WRDBFileName As String = "WRDBSta"

    Friend WRDBGridLayerName As String = "Spatial Grid"
    Friend WRDBGridFileName As String = "WRDBGrid"
    Friend StationList As New List(Of String)

    Friend OutputOption As WRDB.Project.clsProject.enumGisOutputOption

    ''' <summary>
    ''' Members are numbered from 0 in declaration order, so inserting one renumbers every member
    ''' after it, while appending at the end keeps existing numbers.
    ''' </summary>
    Friend Enum enumKey
        NumLayers
        Projection
        GIS_XMin
        GIS_XMax
        GIS_YMin
        GIS_YMax
        GIS_Display
        GIS_PCode
        GIS_Aggregate
        GIS_DateTime
        GIS_AnimSpeed
        GIS_DataFile
        GIS_DataFileRelative
        GIS_DataLayer
        GIS_DataAttribute
        GIS_DataField
        GIS_DataLinkageType
        GIS_DataVectors
        GIS_DataXField
        GIS_DataYField
        GIS_DataArrowLength
        GIS_DataArrowColor
        GIS_DataColor0
        GIS_DataColor1
        GIS_DataColor2
        GIS_DataColor3
        GIS_DataColor4
        GIS_DataInvert
        GIS_DataMinThresholdValue
        GIS_DataMaxThresholdValue
        GIS_NumLegendItems
        GIS_NumCategories
        GIS_ScalingOption
        GIS_OverrideScheme
        GIS_LegendFontSize
        ShapeFile
        ShapeFileRelative
        LineColor
        LineWidth
        LineStipple
        Filled
        FillColor
        FillStipple
        FillTransparency
        Visible
        PointColor
        OutlineColor
        PointSize
        PointAngle
        PointShape
        Opacity
        LegendText
        ThemeLegendText
        FilterExpression
        NumCategories
        PatternType
        GradientType
        GradientAngle
        NumGradientColors
        Position
        UseOutline
        AppearsInLegend
        LegendItemVisible
        ForeColor
        BackColor
        HatchStyle
        DashStyle
        MinValue
        MaxValue
        LowColor
        HighColor
        NoDataColor
        Basemap
    End Enum
    Friend Enum enumLayerType
        Point
        Line
        Polygon
        Raster
        Image
        TiledImage
        Label
        Group
        ' the names other files of the form use
        PointLayer = Point
        BitmapRaster = Image
        SingleGridRaster = Raster
        LegacyGridRaster = Raster
    End Enum

    ''' <summary>
    ''' Win32 block transfer that copies a rectangle of pixels from one device context to another
    ''' using the raster-operation code in dwRop; it returns True on success.
    ''' </summary>
    Friend Declare Function BitBlt Lib "gdi32.dll" _
    (ByVal hdcDest As IntPtr, _
    ByVal nXDest As Integer, _
    ByVal nYDest As Integer, _
    ByVal nWidth As Integer, _
    ByVal nHeight As Integer, _
    ByVal hdcSrc As IntPtr, _
    ByVal nXSrc As Integer, _
    ByVal nYSrc As Integer, _
    ByVal dwRop As Integer) _
    As Boolean

    ''' <summary>
    ''' Works only when the shapefile has at least one row, its projection differs from NewProj by
    ''' Proj4 string, and NewProj is valid; otherwise nothing changes. The result is True on every
    ''' path that completes, including when nothing was reprojected.
    ''' </summary>
    Public Function Reproject(ByVal Map As Map, ByRef ShapeFileName As String, ByVal NewProj As DotSpatial.Projections.ProjectionInfo, ByVal ReplaceOrig As Boolean) As Boolean
        Dim fsSource As FeatureSet = FeatureSet.Open(ShapeFileName)
        With fsSource
            If .DataTable.Rows.Count > 0 Then
                Dim OldProj As String = .Projection.ToProj4String
                If Not OldProj = NewProj.ToProj4String AndAlso NewProj.IsValid = True Then
                    ' The output goes beside the source with "-reproject" appended, for example
                    ' C:\data\roads.shp becomes C:\data\roads-reproject.shp.
                    Dim NewFileName As String = IO.Path.Combine(IO.Path.GetDirectoryName(.Filename), IO.Path.GetFileNameWithoutExtension(.Filename) & "-reproject.shp")
                    If My.Computer.FileSystem.FileExists(NewFileName) Then
                        'must delete files or the reproject doesn't work
                        DeleteShapeFiles(NewFileName)
                    End If
                    Dim oldDataProj As ProjectionInfo = .Projection
                    .Close()
                    ' A source without a valid projection is assumed to be geographic WGS 1984, so
                    ' Reproject always has a source system to convert from.
                    If Not fsSource.Projection.IsValid Then
                        fsSource.Projection = KnownCoordinateSystems.Geographic.World.WGS1984
                    End If
                    fsSource.Reproject(NewProj)
                    ' With ReplaceOrig the reprojected data overwrites the original files.
                    ' Otherwise it is written to the "-reproject" file, and the second SaveAs
                    ' argument allows overwriting.
                    If ReplaceOrig Then
                        fsSource.Save()
                    Else
                        fsSource.SaveAs(NewFileName, True)
                    End If
                End If
            End If
        End With
        Return True
    End Function

    ''' <summary>
    ''' Searches only the top-level Layers collection and matches LegendText exactly, with case
    ''' mattering. The first feature layer with that name wins, non-feature layers are skipped, and
    ''' Nothing is returned when there is no match.
    ''' </summary>
    Friend Function GetFeatureSet(ByVal GISMap As DotSpatial.Controls.Map, ByVal LayerName As String) As DotSpatial.Data.FeatureSet
        Dim Layer As IMapLayer
        For Each Layer In GISMap.Layers
            If TypeOf Layer Is FeatureLayer Then
                If Layer.LegendText = LayerName Then
                    Return CType(Layer.DataSet, FeatureSet)
                End If
            End If
        Next
        Return Nothing
    End Function

    Friend Function GetFeatureSet(ByVal GISMap As DotSpatial.Controls.Map, ByVal LayerPosition As Integer) As DotSpatial.Data.FeatureSet
        ' Indexes the top-level Layers collection directly, so a position outside it throws
        ' instead of returning Nothing.
        Return CType(GISMap.Layers.Item(LayerPosition).DataSet, FeatureSet)
    End Function

    ''' <summary>
    ''' Unlike GetFeatureSet, the name match ignores case. The returned index is a position in the
    ''' list GetAllLayers returns, which need not match positions in Layers used by the position
    ''' overload of GetFeatureSet. The result is -1 when no feature layer matches.
    ''' </summary>
    Friend Function GetLayerIndex(ByVal GISMap As DotSpatial.Controls.Map, ByVal LayerName As String) As Integer
        For Each Layer As ILayer In GISMap.GetAllLayers
            If TypeOf Layer Is FeatureLayer Then
                If String.Equals(Layer.LegendText, LayerName, StringComparison.InvariantCultureIgnoreCase) Then
                    Return GISMap.GetAllLayers.IndexOf(Layer)
                End If
            End If
        Next
        Return -1
    End Function

    Friend Function GetLayer(ByVal GISMap As DotSpatial.Controls.Map, ByVal LayerName As String) As Layer
        Dim Layer As Layer
        For Each Layer In GISMap.Layers
            ' Comparing upper-cased text makes the match ignore case. The first layer of any kind
            ' whose legend text matches is returned.
            If Layer.LegendText.ToUpper = LayerName.ToUpper Then
                Return Layer
            End If
        Next
        Return Nothing
    End Function

    ''' <summary>
    ''' Has no declared return type, so under Option Strict Off it returns Object holding either the
    ''' column's index or -1. Matching ignores case, for example "flow" finds a column named "FLOW".
    ''' </summary>
    Friend Function GetFieldIndex(ByVal dt As DataTable, ByVal FieldName As String)
        For Each Column As DataColumn In dt.Columns
            If Column.ColumnName.ToUpper.Equals(FieldName.ToUpper) Then
                Return dt.Columns.IndexOf(Column)
            End If
        Next
        Return -1
    End Function

    Friend Sub DeleteShapeFiles(ByVal ShapeFileName As String)
        For X As Short = 1 To 5
            ' Choose picks by the 1-based X, so X = 1 gives "shp" and X = 5 gives "mwsr".
            ' ChangeExtension swaps only the extension, so roads.shp yields roads.shx, roads.dbf
            ' and so on; missing files are skipped.
            Dim extension As String = CStr(Choose(X, "shp", "shx", "dbf", "prj", "mwsr"))
            Dim fname As String = System.IO.Path.ChangeExtension(ShapeFileName, extension)
            If My.Computer.FileSystem.FileExists(fname) Then My.Computer.FileSystem.DeleteFile(fname)
        Next
    End Sub

    ''' <summary>
    ''' Finds a file (checking for relative file locations and user input), returns the full path
    ''' </summary>
    Friend Function FindFile(ByVal FullFilePath As String, Optional ByVal BaseDirectory As String = "", Optional ByVal RelativeFilePath As String = "") As String
        ' Static, so the value lasts across calls. Once the user ticks "don't display", later
        ' calls skip the chooser and take the first candidate found, in the order original,
        ' relative, local.
        Static blnDontDisplay As Boolean = False

        Dim OkFilename As String
        Dim FullPathFilename As String
        Dim RelPathFile As String
        Dim LocalPathFilename As String
        Dim count As Integer = 0

        FullPathFilename = ""
        RelPathFile = ""
        LocalPathFilename = ""

        'check for full pathfilename
        If FullFilePath <> "" And My.Computer.FileSystem.FileExists(FullFilePath) = True Then
            FullPathFilename = FullFilePath
            count += 1
        End If

        'try for a relative file existence
        Dim TestFilename As String = ""
        If BaseDirectory <> "" AndAlso My.Computer.FileSystem.DirectoryExists(BaseDirectory) Then
            ' Changes the process-wide current directory so GetFullPath resolves RelativeFilePath
            ' against BaseDirectory. The change remains after FindFile returns.
            My.Computer.FileSystem.CurrentDirectory = BaseDirectory
            If RelativeFilePath <> "" Then
                TestFilename = IO.Path.GetFullPath(RelativeFilePath)
                If My.Computer.FileSystem.FileExists(TestFilename) Then
                    RelPathFile = TestFilename
                    count += 1
                End If
            End If
            ' The local candidate is the original file name placed in BaseDirectory, for example
            ' D:\old\rivers.shp with base C:\proj gives C:\proj\rivers.shp.
            TestFilename = IO.Path.GetFullPath(BaseDirectory & "\" & IO.Path.GetFileName(FullFilePath))
            If My.Computer.FileSystem.FileExists(TestFilename) Then
                LocalPathFilename = TestFilename
                count += 1
            End If
            ' A relative or original candidate that is the same file as the local one is dropped
            ' and the count reduced, so one file is not offered twice. For example, an existing
            ' C:\proj\rivers.shp with base C:\proj leaves only the local entry and count 1. Only
            ' duplicates of the local candidate are removed this way.
            If RelPathFile <> "" AndAlso RelPathFile = LocalPathFilename Then RelPathFile = "" : count -= 1
            If FullPathFilename <> "" AndAlso FullPathFilename = LocalPathFilename Then FullPathFilename = "" : count -= 1
        End If

        ' The order original, relative, local matches the index order of the radio button and text
        ' box arrays built for the chooser.
        Dim ipath() As String = {FullPathFilename, RelPathFile, LocalPathFilename}

        'and if not found give the user the opportunity to provide the path
        If count = 1 Or blnDontDisplay = True Then
            'set OkFilename = the only valid location
            If FullPathFilename <> "" Then
                ' Exactly one candidate is non-empty when count is 1. When the "don't display"
                ' flag is set, the first non-empty one wins, and if none was found the result is
                ' an empty string without any dialog.
                OkFilename = FullPathFilename
            ElseIf RelPathFile <> "" Then
                OkFilename = RelPathFile
            Else
                OkFilename = LocalPathFilename
            End If
        Else
            ' Each found candidate is checked in turn, so the last one found (local before
            ' relative before original) is left selected when the buttons share a container.
            If count > 1 Then
                'give the user an option of which file to use to update the case file
                Using frm As New frmFindFile
                With frm
                    Dim optFile() As RadioButton = {.optOrig, .optRel, .optLocal}
                    Dim txtFile() As TextBox = {.txtOrig, .txtRel, .txtLocal}
                    Dim I As Integer
                    For I = 0 To 2
                        If ipath(I) <> "" Then
                            optFile(I).Enabled = True
                            txtFile(I).Text = ipath(I)
                            .ToolTip1.SetToolTip(txtFile(I), ipath(I))
                            optFile(I).Checked = True
                        Else
                            optFile(I).Enabled = False
                        End If
                    Next
                    ' OK returns the selected path and stores the "don't display" choice for later
                    ' calls. Cancel returns an empty string without offering the browse dialog. If
                    ' OK is pressed with nothing checked, execution falls through to the browse
                    ' dialog.
                    If .ShowDialog = Windows.Forms.DialogResult.OK Then
                        For I = 0 To 2
                            If optFile(I).Checked Then
                                blnDontDisplay = .chkDontDisplay.Checked
                                OkFilename = ipath(I)
                                Return OkFilename
                            End If
                        Next
                    Else
                        Return ""
                    End If
                End With
                End Using
            End If
            'if still not found, provide the user an option to find the filename through the file dialog
            Using dlg As New OpenFileDialog
            With dlg
                ' Reached when no candidate exists and the "don't display" flag is off. The dialog
                ' starts in the original folder with the original file name.
                .FileName = IO.Path.GetFileName(FullFilePath)
                .InitialDirectory = IO.Path.GetDirectoryName(FullFilePath)
                Dim Extension As String = IO.Path.GetExtension(FullFilePath)
                .DefaultExt = Extension
                ' For an extension of ".shp" this builds ".shp files|*.shp|All files|*.*".
                .Filter = String.Format("{0} files|*{0}|All files|*.*", Extension)
                .FilterIndex = 0
                .Multiselect = False
                .Title = "File not found; please browse to select"
                If .ShowDialog = Windows.Forms.DialogResult.OK Then
                    ' A chosen path is accepted only if the file exists; otherwise the result is
                    ' an empty string.
                    If .FileName <> "" And My.Computer.FileSystem.FileExists(.FileName) = True Then
                        OkFilename = .FileName
                    Else
                        OkFilename = ""
                    End If
                Else
                    OkFilename = ""
                End If
            End With
            End Using
        End If

        Return OkFilename
    End Function

    ''' <summary>
    ''' Shows the Error Dialog
    ''' </summary>
    Public Sub ErrorMsgFmt(ByVal ErrorTextFormat As String, ByVal ParamArray Args() As Object)
        'shows error message 
        ErrorMsg(String.Format(ErrorTextFormat, Args), Nothing)
    End Sub

    ''' <summary>
    ''' Gets the Known Color closest to the supplied color
    ''' </summary>
    ''' <param name="Color">Supplied Color</param>
    ''' <returns>Closest Known Color (if any)</returns>
    Public Function GetKnownColor(ByVal Color As Color) As Color
        'Results are cached by ARGB value so each color is only searched once
        Dim ColorInt As Integer = Color.ToArgb()

        If ColorCache.ContainsKey(ColorInt) = True Then
            Return ColorCache.Item(ColorInt)
        Else
            Dim ClosestColor As Color = Color.Empty
            ' Starting at 500 exceeds the largest possible RGB distance of about 441.7 (the square
            ' root of 3 × 255²), so the first non-system color always becomes a candidate.
            Dim ClosestDelta As Double = 500.0

            For Each kc As KnownColor In [Enum].GetValues(GetType(KnownColor))
                Dim tmpColor As Color = System.Drawing.Color.FromKnownColor(kc)
                Dim R As Double = Convert.ToDouble(Color.R)
                Dim G As Double = Convert.ToDouble(Color.G)
                Dim B As Double = Convert.ToDouble(Color.B)

                Dim TestR As Double = Math.Pow(tmpColor.R - R, 2)
                Dim TestG As Double = Math.Pow(tmpColor.G - G, 2)
                Dim TestB As Double = Math.Pow(tmpColor.B - B, 2)
                ' Euclidean distance in RGB that ignores alpha, while the cache key includes
                ' alpha. Colors that differ only in alpha are therefore searched separately but
                ' give the same answer.
                Dim Delta As Double = Math.Sqrt(TestB + TestG + TestR)

                ' System colors such as window or control colors are skipped, so only named colors
                ' can be returned.
                If tmpColor.IsSystemColor = False Then
                    If Delta = 0 Then
                        'We got a perfect match  
                        ClosestColor = tmpColor
                        Exit For
                    ElseIf Delta < ClosestDelta Then
                        ClosestDelta = Delta
                        ClosestColor = tmpColor
                    End If
                End If
            Next

            'Add to cache
            ColorCache.Add(ColorInt, ClosestColor)
            Return ClosestColor
        End If
    End Function

    Friend Function LayerType(ByVal Layer As IMapLayer) As enumLayerType
        ' Types are tested in the order listed and the first match wins. Any layer that matches
        ' none of them raises InvalidCastException.
        If TypeOf (Layer) Is MapPointLayer Then
            Return enumLayerType.Point
        ElseIf TypeOf (Layer) Is MapLineLayer Then
            Return enumLayerType.Line
        ElseIf TypeOf (Layer) Is MapPolygonLayer Then
            Return enumLayerType.Polygon
        ElseIf TypeOf (Layer) Is MapRasterLayer Then
            Return enumLayerType.Raster
        ElseIf TypeOf (Layer) Is MapImageLayer Then
            Return enumLayerType.Image
        ElseIf TypeOf (Layer) Is MapTiledImageLayer Then
            Return enumLayerType.TiledImage
        ElseIf TypeOf (Layer) Is MapLabelLayer Then
            Return enumLayerType.Label
        ElseIf TypeOf (Layer) Is MapGroup Then
            Return enumLayerType.Group
        Else
            Throw New InvalidCastException
        End If
    End Function

    Public Sub Main()
        ' This local variable shadows the module field GISForm, so the form opened here is not
        ' stored in that field. ShowDialog blocks until the form closes, and then the form is
        ' disposed.
        Dim GISForm As New frmGIS("", False)
        GISForm.ShowDialog()
        GISForm.Dispose()
    End Sub

    Private _HandCursor As Cursor = Nothing
    Public ReadOnly Property HandCursor As Cursor
        Get
            ' The cursor is built from the embedded resource bytes on the first read only. Every
            ' later read returns the same Cursor object.
            If _HandCursor Is Nothing Then
                Dim MS As New IO.MemoryStream(My.Resources.cursorHand)
                _HandCursor = New Cursor(MS)
            End If
            Return _HandCursor
        End Get
    End Property
End Module
