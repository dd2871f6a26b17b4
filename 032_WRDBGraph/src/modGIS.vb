' Holds shared GIS state (current shapefile path, project, projection strings, layer colours,
' station lists) and helpers for MapWinGIS maps. Reproject writes a "-reproject" copy of a
' shapefile in a new projection. It then either swaps that copy in for the original or points the
' caller's ByRef path at it. The layer helpers resolve a handle from a name or position, then
' confirm that the layer object is a Shapefile. The lookups signal "not found" with -1 or Nothing.
Imports MapWinGIS
Imports WRDB.Project
Imports MapWinGeoProc

Public Module modGIS

   Friend GISForm As frmGIS
   Friend ShapeFileName As String
   ''' <summary>
   ''' The WRDB subfolder of the user's temp directory; nothing here creates it.
   ''' </summary>
   Friend TempPath As String = String.Format("{0}\WRDB", My.Computer.FileSystem.SpecialDirectories.Temp)
   Friend WRDBProject As clsProject

   Friend ActiveTableName As String

   ''' <summary>
   ''' 1400 colours, indexed 0 to 1399.
   ''' </summary>
   Public DefaultLayerColor(0 To 1399) As Color
   Friend WRDBStationTypes As New List(Of String)
   Friend StationList As New List(Of String)
   Friend TempData As String

   Public ProjectProjection As String
   ''' <summary>
   ''' PROJ4 definition of WGS84 geographic (latitude/longitude) coordinates.
   ''' </summary>
   Public Const LatLongProjection As String = "+proj=latlong +ellps=WGS84 +datum=WGS84"

   Public Function MapColor(SystemColor As Color) As UInt32

      ' RGB puts red in the low byte, so pure red (255,0,0) becomes 255 and pure blue becomes
      ' &HFF0000. Alpha is dropped, and the result never exceeds &HFFFFFF, so the UInt32
      ' conversion cannot overflow.
      Return Convert.ToUInt32(RGB(SystemColor.R, SystemColor.G, SystemColor.B))

   End Function

   'Makes sure that the project projection and the layer projection are the same
   Public Function Reproject(ByVal Map As AxMapWinGIS.AxMap, ByRef ShapeFileName As String, ByVal NewProj As String, ByVal ReplaceOrig As Boolean) As Boolean
      With New Shapefile
         .Open(ShapeFileName)
         ' Empty shapefiles are never reprojected. Because And does not short-circuit,
         ' IsSameProjection is still evaluated when NumShapes is 0.
         If .NumShapes > 0 And Not Map.IsSameProjection(.Projection, NewProj) Then
            MapWinGeoProc.Error.ClearErrorLog()
            ' The match ignores case, so "C:\Data\Rivers.SHP" becomes
            ' "C:\Data\Rivers-reproject.shp".
            Dim NewFile As String = Replace(.Filename, ".shp", "-reproject.shp", , , CompareMethod.Text)
            If My.Computer.FileSystem.FileExists(NewFile) Then

               ' Removes output left by an earlier run before the new copy is written.
               DataManagement.DeleteShapefile(NewFile)

            End If

            Dim OldProj As String = .Projection

            ' The projection is read before closing; ProjectShapefile then works from the file
            ' paths.
            .Close()
            Dim ReprojectSuccessful As Boolean = SpatialReference.ProjectShapefile(OldProj, NewProj, ShapeFileName, NewFile)

            If ReprojectSuccessful Then
               ' Each of the delete and rename steps returns False on failure, and the caller's
               ' path is left unchanged.
               If ReplaceOrig Then
                  Dim ClearSuccessful As Boolean
                  ClearSuccessful = DataManagement.DeleteShapefile(ShapeFileName)
                  If Not ClearSuccessful Then
                     Return False
                  End If
                  ClearSuccessful = DataManagement.RenameShapefile(NewFile, ShapeFileName)
                  If Not ClearSuccessful Then
                     Return False
                  End If
               Else
                  ' The ByRef parameter now points the caller at the reprojected copy.
                  ShapeFileName = NewFile
               End If
            Else
               ' The message text uses \n escapes, so backslashes in the path are doubled to
               ' match.
               WarningMsg("Unable to reproject the shape file: \n\n{0}\n\nError message was:\n\n{1}", ShapeFileName.Replace("\", "\\"), MapWinGeoProc.Error.GetLastErrorMsg)
               Return False
            End If
         Else
            .Close()
         End If
      End With

      ' True is also returned when no reprojection was needed.
      Return True
   End Function

#Region "Shape File functions"
   Friend Function GetShapeFile(ByVal GISMap As AxMapWinGIS.AxMap, ByVal LayerName As String) As Shapefile
      'Takes a layer Name and returns the shapefile referred to with that name

      Dim LayerHandle As Integer = GetLayerHandle(GISMap, LayerName)

      ' A handle of -1 means no layer matched; the TypeOf check turns non-shapefile layers into
      ' Nothing.
      If LayerHandle <> -1 AndAlso TypeOf GISMap.GetObject(LayerHandle) Is Shapefile Then
         Return CType(GISMap.GetObject(LayerHandle), Shapefile)

      End If

      Return Nothing

   End Function

   Friend Function GetShapeFile(ByVal GISMap As AxMapWinGIS.AxMap, ByVal LayerPosition As Integer) As Shapefile
      'Takes a layer position and returns the shapefile at that position

      Dim LayerHandle As Integer = GISMap.LayerHandle(LayerPosition)

      If LayerHandle <> -1 AndAlso TypeOf GISMap.GetObject(LayerHandle) Is Shapefile Then
         Return CType(GISMap.GetObject(LayerHandle), Shapefile)

      End If

      Return Nothing

   End Function

   Friend Function GetLayerHandle(ByVal GISMap As AxMapWinGIS.AxMap, ByVal LayerName As String) As Integer
      'Takes a layer name and returns the handle of that layer

      For I As Integer = GISMap.NumLayers - 1 To 0 Step -1
         Dim TempHandle As Integer = GISMap.LayerHandle(I)
         If GISMap.LayerName(TempHandle).Equals(LayerName, StringComparison.OrdinalIgnoreCase) Then
            Return TempHandle
         End If
      Next

      Return -1

   End Function

   Friend Function GetFieldIndex(ByVal sf As Shapefile, ByVal FieldName As String)
      'Quick function to find the index of the requested field
      For I As Integer = 0 To sf.NumFields - 1
         ' Returns the first field whose name matches, ignoring case.
         If sf.Field(I).Name.Equals(FieldName, StringComparison.OrdinalIgnoreCase) Then Return I
      Next

      Return -1
   End Function

#End Region

   ''' <summary>
   ''' GDI BitBlt copies a pixel rectangle between device contexts using the raster operation in
   ''' dwRop.
   ''' </summary>
   Friend Declare Function BitBlt Lib "gdi32.dll" (ByVal hdcDest As IntPtr, ByVal nXDest As Integer, ByVal nYDest As Integer, ByVal nWidth As Integer, ByVal nHeight As Integer, ByVal hdcSrc As IntPtr, ByVal nXSrc As Integer, ByVal nYSrc As Integer, ByVal dwRop As Integer) As Boolean

End Module
