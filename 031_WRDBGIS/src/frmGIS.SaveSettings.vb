' Part of the map form that handles station hit-testing under the cursor, saving the project
' settings and switching the web basemap. FindShapes keeps the pixel position of each station
' feature in the shared lstCoords list. It fills that list only when the list is empty, so later
' mouse lookups reuse the cached positions. SaveSettings writes the same map and animation state
' in one of two formats, chosen by the file extension. It protects any existing file with a
' temporary copy that is restored if writing fails. SetBasemap checks the loaded layers, clears
' any current basemap, applies the new one and then calls SetExtentsAndReproject.
Option Strict Off
Option Explicit On

Imports System.IO
Imports DotSpatial.Controls
Imports DotSpatial.Data
Imports DotSpatial.Projections
Imports DotSpatial.Symbology

Partial Public Class frmGIS
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns the feature indexes of WRDBStationsLayer whose cached screen point lies within 4
    ''' pixels of (ScreenX, ScreenY) on both axes. If the cache build is cancelled or an error
    ''' occurs, it returns an empty or partial list instead of throwing.
    ''' </summary>
    Private Function FindShapes(ByVal ScreenX As Integer, ByVal ScreenY As Integer) As List(Of Integer)

        Dim lstSites As New List(Of Integer)

        Try
            With WRDBStationsLayer
                ' An empty lstCoords means the cache must be rebuilt; each entry's position
                ' matches the feature index, so the loop below can pair them by index.
                If lstCoords.Count = 0 Then
                    'computing all the screen coordinates a little faster
                    IsCancelled = False
                    ' One entry is added per feature, in order, so lstCoords(i) always describes
                    ' Features(i).
                    For i = 0 To .DataSet.Features.Count - 1
                        ' A cancel or a missing feature empties the list, so later calls compute it
                        ' again from the start.
                        If IsCancelled Or .DataSet.Features(i) Is Nothing Then lstCoords.Clear() : Return lstSites
                        ' Only features inside the current view get a real pixel position; the
                        ' rest get a (0,0) entry so the list stays aligned with the feature
                        ' indexes.
                        If GISMap.ViewExtents.Intersects(.DataSet.Features(i).Envelope) Then
                            lstCoords.Add(GISMap.ProjToPixel(.DataSet.Features(i).Coordinates(0)))
                        Else
                            lstCoords.Add(New System.Drawing.Point(0, 0))
                        End If
                        ' Yielding every 1000 features keeps the form responsive and lets
                        ' IsCancelled be set while the loop runs.
                        If i Mod 1000 = 0 Then Application.DoEvents()
                    Next
                End If
                'Looking for any data point overlapped by the cursor
                For i = 0 To Math.Min(lstCoords.Count, .DataSet.Features.Count) - 1
                    Dim Coords As System.Drawing.Point = lstCoords(i)
                    Dim blnSelect As Boolean = True
                    ' When filtering by type, column 3 of the attribute row is taken as the
                    ' station type. A row is kept if it equals the combo text, or if the first
                    ' combo entry is selected and the type is one of the listed entries.
                    If ModeSettings.DisplayCoordsByType Then
                        Dim sType As String = TestNull(.DataSet.DataTable.Rows(i)(3), "")
                        blnSelect = cboStationType.Text = sType OrElse cboStationType.SelectedIndex = 0 AndAlso cboStationType.Items.Contains(sType)
                    End If
                    ' The test uses strict less-than, so the hit box is 9 by 9 pixels. For
                    ' example, a cursor at (100,200) hits a point at (103,196), since the offsets
                    ' are 3 and 4. A point at (105,200) is missed because its offset is 5.
                    If blnSelect AndAlso Math.Abs(ScreenX - Coords.X) < 5 AndAlso Math.Abs(ScreenY - Coords.Y) < 5 Then
                        lstSites.Add(i)
                    End If
                Next

            End With
        Catch ex As Exception
            ErrorMsg("", ex)
        End Try

        Return lstSites

    End Function

    ''' <summary>
    ''' Returns the RGB complement with full opacity; the input alpha is ignored. For example,
    ''' (10,200,255) becomes (245,55,0).
    ''' </summary>
    Private Function Invert(ByVal clr As Color) As Color

        Return Color.FromArgb(255 - clr.R, 255 - clr.G, 255 - clr.B)

    End Function

    ''' <summary>
    ''' Writes the project to _FileName and returns True on success. _FileName is ByRef, so a name
    ''' chosen in the dialog flows back to the caller. It returns False if the dialog is cancelled
    ''' or any step throws.
    ''' </summary>
    Private Function SaveSettings(ByRef _FileName As String, Optional ByVal SaveAs As Boolean = False) As Boolean

        Dim strBackup As String = ""
        Try
            ' The dialog appears for Save As or when no file name is known yet; otherwise the
            ' given name is reused silently.
            If SaveAs Or _FileName = "" Then
                Dim SaveDialog As New SaveFileDialog()
                With SaveDialog
                    .AddExtension = True
                    .CheckPathExists = True
                    .CreatePrompt = False
                    .DefaultExt = ".gis"
                    ' The first filter entry is the .gis format and the second is the MapWindow
                    ' project format; the chosen extension later decides which writer is used.
                    .Filter = "WRDB GIS File|*.gis|MapWindow " & GISAppManager.SerializationManager.SaveDialogFilterText
                    .FilterIndex = 0
                    .OverwritePrompt = True
                    .Title = "Save GIS Project File"
                    .ValidateNames = True

                    If SaveDialog.ShowDialog(Me) = System.Windows.Forms.DialogResult.OK Then
                        _FileName = .FileName
                        ' The title bar is refreshed only after _FileName has been replaced with
                        ' the chosen path.
                        ResetTitleBar()
                        SaveDialog.Dispose()
                    Else
                        SaveDialog.Dispose()
                        Return False
                    End If
                End With
            End If
            ' The existing file is copied to a temporary file and then deleted, so each writer
            ' starts from an empty file. The catch block copies it back if anything below fails.
            If My.Computer.FileSystem.FileExists(_FileName) Then
                Dim strTemp As String = Path.GetTempFileName()
                System.IO.File.Copy(_FileName, strTemp, True)
                strBackup = strTemp
                My.Computer.FileSystem.DeleteFile(_FileName)
            End If
            ' A .dspx extension, compared without regard to case, routes the save through the
            ' DotSpatial serialization manager; every other extension is written as an INI-style
            ' .gis file.
            If String.Equals(System.IO.Path.GetExtension(_FileName), ".dspx", StringComparison.InvariantCultureIgnoreCase) Then
                If SaveAs Then
                    frmInfoMsg.ShowInfoMsg("Save as MapWindow File", "You can save the map information in a MapWindow-compatible .dspx format. This promises to have the highest fidelity for layer thematic mapping but currently suffers from the flaw that all layer files must reside in the same folder as the .dspx file. In addition, there are some stability and performance issues with this format.")
                End If
                ' Settings are stored as custom key/value strings under the enumKey names, so that
                ' SaveProject writes them with the project. Values are converted with ToString
                ' using the current culture.
                With GISAppManager.SerializationManager
                    .SetCustomSetting(enumKey.GIS_XMin.ToString, GISMap.ViewExtents.MinX.ToString)
                    .SetCustomSetting(enumKey.GIS_XMax.ToString, GISMap.ViewExtents.MaxX.ToString)
                    .SetCustomSetting(enumKey.GIS_YMin.ToString, GISMap.ViewExtents.MinY.ToString)
                    .SetCustomSetting(enumKey.GIS_YMax.ToString, GISMap.ViewExtents.MaxY.ToString)
                    .SetCustomSetting(enumKey.GIS_Display.ToString, cboStatistic.Text)
                    .SetCustomSetting(enumKey.GIS_PCode.ToString, cboVariable.Text)
                    .SetCustomSetting(enumKey.GIS_Aggregate.ToString, [Aggregate].ToString)
                    .SetCustomSetting(enumKey.GIS_DateTime.ToString, AnimationInfo.ThisDate.ToString)
                    .SetCustomSetting(enumKey.GIS_AnimSpeed.ToString, AnimationInfo.Speed.ToString)

                    .SetCustomSetting(enumKey.GIS_DataLayer.ToString, AnimationInfo.DataLayerName)
                    .SetCustomSetting(enumKey.GIS_DataAttribute.ToString, AnimationInfo.DataAttribute)
                    .SetCustomSetting(enumKey.GIS_DataField.ToString, AnimationInfo.DataField)
                    .SetCustomSetting(enumKey.GIS_DataLinkageType.ToString, AnimationInfo.DataLinkageType)
                    .SetCustomSetting(enumKey.GIS_DataVectors.ToString, AnimationInfo.DataShowVectors)
                    .SetCustomSetting(enumKey.GIS_DataXField.ToString, AnimationInfo.DataXParm)
                    .SetCustomSetting(enumKey.GIS_DataYField.ToString, AnimationInfo.DataYParm)
                    .SetCustomSetting(enumKey.GIS_DataArrowLength.ToString, AnimationInfo.DataArrowLength.ToString)
                    .SetCustomSetting(enumKey.GIS_DataArrowColor.ToString, AnimationInfo.DataArrowColor.Name)
                    .SetCustomSetting(enumKey.GIS_DataColor0.ToString, AnimationInfo.Colors(0).Name)
                    .SetCustomSetting(enumKey.GIS_DataColor1.ToString, AnimationInfo.Colors(1).Name)
                    .SetCustomSetting(enumKey.GIS_DataColor2.ToString, AnimationInfo.Colors(2).Name)
                    .SetCustomSetting(enumKey.GIS_DataColor3.ToString, AnimationInfo.Colors(3).Name)
                    .SetCustomSetting(enumKey.GIS_DataColor4.ToString, AnimationInfo.Colors(4).Name)
                    .SetCustomSetting(enumKey.GIS_DataInvert.ToString, AnimationInfo.InvertColor.ToString)
                    .SetCustomSetting(enumKey.GIS_DataMinThresholdValue.ToString, AnimationInfo.MinThresholdValue.ToString)
                    .SetCustomSetting(enumKey.GIS_DataMaxThresholdValue.ToString, AnimationInfo.MaxThresholdValue.ToString)
                    .SetCustomSetting(enumKey.GIS_NumCategories.ToString, AnimationInfo.NumCategories.ToString)
                    .SetCustomSetting(enumKey.GIS_ScalingOption.ToString, AnimationInfo.ScalingOption)

                    .SetCustomSetting(enumKey.GIS_LegendFontSize.ToString, AnimationInfo.LegendFontSize)

                    Dim strSourceFile As String = ""
                    ' With no data set loaded, the data file is saved as an empty string.
                    If AnimationInfo.dsData IsNot Nothing Then strSourceFile = AnimationInfo.dsData.FileName
                    .SetCustomSetting(enumKey.GIS_DataFile.ToString, strSourceFile)
                    ' The relative path is measured from the folder of the project file, so the
                    ' data file can still be found if both are moved together.
                    .SetCustomSetting(enumKey.GIS_DataFileRelative.ToString, GetRelativePath(Path.GetDirectoryName(_FileName), strSourceFile))
                    .SaveProject(_FileName)
                End With
            Else
                If SaveAs Then
                    frmInfoMsg.ShowInfoMsg("Save as GIS File", "You can save the map information in a WRDB GIS .gis format. This is the standard format but may not preserve all layer thematic mapping settings; however this format stores both the absolute and relative directories for each layer file to give you the most flexibility.")
                End If
                ' The INI writer holds the settings in memory; nothing is written to disk until
                ' Save is called at the end of this block.
                Dim IniFile As New IniFile.clsIniFile(_FileName, True)
                With IniFile
                    .SetKeyText("Settings", enumKey.GIS_XMin.ToString, GISMap.ViewExtents.MinX.ToString, "alwayscreate")
                    .SetKeyText("Settings", enumKey.GIS_XMax.ToString, GISMap.ViewExtents.MaxX.ToString, "alwayscreate")
                    .SetKeyText("Settings", enumKey.GIS_YMin.ToString, GISMap.ViewExtents.MinY.ToString, "alwayscreate")
                    .SetKeyText("Settings", enumKey.GIS_YMax.ToString, GISMap.ViewExtents.MaxY.ToString, "alwayscreate")
                    .SetKeyText("Settings", enumKey.GIS_Display.ToString, cboStatistic.Text, "alwayscreate")
                    .SetKeyText("Settings", enumKey.GIS_PCode.ToString, cboVariable.Text, "alwayscreate")
                    .SetKeyText("Settings", enumKey.GIS_Aggregate.ToString, [Aggregate].ToString, "alwayscreate")
                    .SetKeyText("Settings", enumKey.GIS_DateTime.ToString, AnimationInfo.ThisDate.ToString, "alwayscreate")
                    .SetKeyText("Settings", enumKey.GIS_AnimSpeed.ToString, AnimationInfo.Speed.ToString, "alwayscreate")

                    .SetKeyText("Settings", enumKey.GIS_DataLayer.ToString, AnimationInfo.DataLayerName, "alwayscreate")
                    .SetKeyText("Settings", enumKey.GIS_DataAttribute.ToString, AnimationInfo.DataAttribute, "alwayscreate")
                    .SetKeyText("Settings", enumKey.GIS_DataLinkageType.ToString, AnimationInfo.DataLinkageType, "alwayscreate")
                    .SetKeyText("Settings", enumKey.GIS_DataVectors.ToString, AnimationInfo.DataShowVectors, "alwayscreate")
                    .SetKeyText("Settings", enumKey.GIS_DataXField.ToString, AnimationInfo.DataXParm, "alwayscreate")
                    .SetKeyText("Settings", enumKey.GIS_DataYField.ToString, AnimationInfo.DataYParm, "alwayscreate")
                    .SetKeyText("Settings", enumKey.GIS_DataArrowLength.ToString, AnimationInfo.DataArrowLength, "alwayscreate")
                    .SetKeyText("Settings", enumKey.GIS_DataArrowColor.ToString, AnimationInfo.DataArrowColor.Name, "alwayscreate")
                    .SetKeyText("Settings", enumKey.GIS_DataColor0.ToString, AnimationInfo.Colors(0).Name, "alwayscreate")
                    .SetKeyText("Settings", enumKey.GIS_DataColor1.ToString, AnimationInfo.Colors(1).Name, "alwayscreate")
                    .SetKeyText("Settings", enumKey.GIS_DataColor2.ToString, AnimationInfo.Colors(2).Name, "alwayscreate")
                    .SetKeyText("Settings", enumKey.GIS_DataColor3.ToString, AnimationInfo.Colors(3).Name, "alwayscreate")
                    .SetKeyText("Settings", enumKey.GIS_DataColor4.ToString, AnimationInfo.Colors(4).Name, "alwayscreate")
                    .SetKeyText("Settings", enumKey.GIS_DataInvert.ToString, AnimationInfo.InvertColor.ToString, "alwayscreate")
                    .SetKeyText("Settings", enumKey.GIS_DataMinThresholdValue.ToString, AnimationInfo.MinThresholdValue.ToString, "alwayscreate")
                    .SetKeyText("Settings", enumKey.GIS_DataMaxThresholdValue.ToString, AnimationInfo.MaxThresholdValue.ToString, "alwayscreate")
                    .SetKeyText("Settings", enumKey.GIS_NumCategories.ToString, AnimationInfo.NumCategories.ToString, "alwayscreate")
                    .SetKeyText("Settings", enumKey.GIS_ScalingOption.ToString, AnimationInfo.ScalingOption, "alwayscreate")
                    .SetKeyText("Settings", enumKey.GIS_OverrideScheme.ToString, AnimationInfo.OverrideScheme, "alwayscreate")

                    .SetKeyText("Settings", enumKey.GIS_LegendFontSize.ToString, AnimationInfo.LegendFontSize, "alwayscreate")

                    ' Each custom colour break becomes its own key in the CustomScheme section,
                    ' keyed by its value to three decimals. For example, a break at 2.5 with red
                    ' is stored as "2.500" set to "Red".
                    For Each CustScheme As Tuple(Of Double, Color) In AnimationInfo.CustomScheme
                        .SetKeyText("CustomScheme", String.Format("{0:0.000}", CustScheme.Item1), CustScheme.Item2.Name, "alwayscreate")
                    Next

                    Dim strSourceFile As String = ""
                    If AnimationInfo.dsData IsNot Nothing Then strSourceFile = AnimationInfo.dsData.FileName
                    .SetKeyText("Settings", enumKey.GIS_DataFile.ToString, strSourceFile, "alwayscreate")
                    ' Same relative-path rule as the .dspx branch, measured from the directory of
                    ' the INI file's own name.
                    .SetKeyText("Settings", enumKey.GIS_DataFileRelative.ToString, GetRelativePath(Path.GetDirectoryName(IniFile.FileName), strSourceFile), "alwayscreate")

                    ' The project projection is saved as an ESRI WKT string.
                    .SetKeyText("Settings", enumKey.Projection.ToString, ProjectProjection.ToEsriString(), "alwayscreate")

                    Dim iIndex As Integer = 0
                    ' Only layers shown in the legend are saved. Their sections are numbered
                    ' without gaps (Layer_0, Layer_1, …), so hidden layers leave no holes in the
                    ' numbering.
                    For Each lyr As ILayer In GISMap.GetLayers
                        If lyr.LegendItemVisible Then
                            SaveLayer(IniFile, lyr, "Layer_" & iIndex)
                            iIndex = iIndex + 1
                        End If
                    Next
                    ' NumLayers is written after the loop, so it equals the number of Layer_n
                    ' sections saved.
                    .SetKeyText("Settings", enumKey.NumLayers.ToString, iIndex, "alwayscreate")
                    .Save("")
                End With
            End If
            ' The temporary backup is deleted only after the chosen writer has completed without
            ' an exception.
            If strBackup <> "" Then System.IO.File.Delete(strBackup)
            ' Clearing IsModified marks the form's current state as saved.
            IsModified = False
            Return True

        Catch ex As Exception
            ErrorMsg("", ex)
            ' The backup is restored over the partly written file and then removed; if no file
            ' existed before, nothing is restored.
            If strBackup <> "" Then System.IO.File.Copy(strBackup, _FileName, True) : System.IO.File.Delete(strBackup)
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Switches the web basemap to ServiceProviderName, where "None" removes it, and then
    ''' reprojects and resets the map extents.
    ''' </summary>
    Friend Sub SetBasemap(ByVal ServiceProviderName As String)

        Try
            Application.DoEvents()
            ' The layer checks apply only when a basemap is being added; "None" skips them and
            ' always proceeds.
            If ServiceProviderName <> "None" Then
                For Each lyr As IMapLayer In GISMap.GetAllLayers
                    ' Any layer with a zero-width or zero-height extent stops the switch before
                    ' anything is changed.
                    If lyr.Extent.Width = 0 Or lyr.Extent.Height = 0 Then
                        WarningMsg("Due to a limitation in the GIS library, you cannot add a basemap when any existing layers have a zero width or height.")
                        Exit Sub
                    End If
                Next
                ' The current basemap is cleared first through a recursive "None" call. If the
                ' raster check below then fails, the map is left with no basemap.
                SetBasemap("None")
                For Each lyr As IMapLayer In GISMap.GetAllLayers
                    Select Case LayerType(lyr)
                        Case enumLayerType.BitmapRaster, enumLayerType.SingleGridRaster, enumLayerType.LegacyGridRaster
                            ' Raster layers must already use Web Mercator; vector layers are left
                            ' to the reprojection step that follows.
                            If Not CType(lyr, IReproject).Projection.Equals(KnownCoordinateSystems.Projected.World.WebMercator) Then
                                WarningMsg("One or more raster layers currently loaded are not using the Web Mercator projection which is required for viewing basemaps. " &
                                           "Although vector layers are automatically reprojected, at this time is it not possible to automatically reproject raster layers. " &
                                           "If you wish to view raster layers with a web basemap layer, you must first manually reproject the raster layers using Tools | Reproject Layer; select Projected | World | WebMercator.")
                                Exit Sub
                            End If
                    End Select
                Next
            End If

            ' Menu items from index 2 onward are treated as provider entries, and only the one
            ' whose text matches is checked.
            For i = 2 To mnuLayerBasemap.DropDownItems.Count - 1
                With CType(mnuLayerBasemap.DropDownItems(i), ToolStripMenuItem)
                    .Checked = .Text = ServiceProviderName
                End With
            Next
            ' The map is disabled while the provider and projection change. The Finally block
            ' re-enables it on every path, including Exit Sub and exceptions.
            GISMap.Enabled = False

            cboLayerBasemap.Text = ServiceProviderName
            WebMap.ServiceProviderName = ServiceProviderName
            ' The project projection is taken from the map so that SetExtentsAndReproject works
            ' against the basemap's projection.
            ProjectProjection = GISMap.Projection
            SetExtentsAndReproject()
        Catch ex As Exception
            ErrorMsg("", ex)
        Finally
            GISMap.Enabled = True
        End Try

    End Sub

End Class
