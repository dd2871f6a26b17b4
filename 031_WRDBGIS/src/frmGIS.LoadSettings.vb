' Restores a map session from a file, either a .dspx project opened through the DotSpatial
' serialization manager, or an ini-style file read with clsIniFile whose layers are rebuilt one
' section at a time. Unless appending, the current stations layer, basemap, layers, animation data
' set and results table are discarded first. Both branches read the same view bounds and animation
' settings into AnimationInfo and the toolbar combos. Then the stations layer is moved to the top,
' the legend is rebuilt, station data and animation are refreshed, and the view extent is applied.
' Layer events stay suspended during the load, and the Finally block restores the map and clears
' IsModified on every exit path.
Imports WRDB.IniFile
Imports DotSpatial.Controls
Imports DotSpatial.Data
Imports DotSpatial.Symbology
Imports DotSpatial.Topology
Imports DotSpatial.Serialization


Partial Public Class frmGIS
    Inherits System.Windows.Forms.Form

    'Settings


    'Map interface

    'Menu options


    Private Sub LoadSettings(ByRef _FileName As String, ByVal IsAppend As Boolean)
        ' Records whether SuspendEvents has run, so Finally resumes layer events only when the
        ' success path has not already done so.
        Dim LayerEventsSuspended As Boolean = False
        Try
            'Confirm input file exists
            If My.Computer.FileSystem.FileExists(_FileName) = False Then Exit Sub

            ' Reset so a cancel left over from an earlier operation cannot stop this load; it is
            ' checked after each layer and after AssignData.
            IsCancelled = False
            ' In append mode nothing is cleared, so the file's layers are added alongside those
            ' already on the map.
            If IsAppend = False Then
                WRDBStationsLayer = Nothing
                SetBasemap("None")
                GISMap.Layers.Clear()
                If AnimationInfo.dsData Is Nothing = False Then
                    AnimationInfo.dsData.Dispose()
                    AnimationInfo.dsData = Nothing
                End If
                If dtResults Is Nothing = False Then
                    dtResults.Clear()
                    dtResults.Dispose()
                    dtResults = Nothing
                End If
            End If
            ' Runs in both modes, after any data set and table have been disposed.
            GC.Collect()

            ' Disabling the map and suspending layout and layer events keeps it from redrawing or
            ' raising layer handlers for every layer added.
            GISMap.Enabled = False
            GISMap.SuspendLayout()
            CType(GISMap.Layers, ISuspendEvents).SuspendEvents()
            LayerEventsSuspended = True

            ' CurrentView is the extent re-applied near the end; when the file stores bounds,
            ' SetValues overwrites its coordinates with them.
            Dim CurrentView As Extent = GISMap.ViewExtents
            Dim Default_BC As Color = Color.Red

            ' The extension test ignores case, so "Map.DSPX" takes the project branch; any other
            ' extension is read as an ini file.
            If String.Equals(IO.Path.GetExtension(_FileName), ".dspx", StringComparison.InvariantCultureIgnoreCase) Then
                WriteProgress("Loading map from: {0}...", _FileName)
                With GISAppManager.SerializationManager
                    .OpenProject(_FileName)

                    ' Bounds are stored as text and parsed with Val, with -1 as the "not saved"
                    ' marker; only XMin is tested, e.g. XMin 500000 gives SetValues(500000, YMin,
                    ' XMax, YMax) in min-X, min-Y, max-X, max-Y order.
                    Dim XMin As Double = Val(.GetCustomSetting(Of String)(enumKey.GIS_XMin.ToString, "-1"))
                    Dim XMax As Double = Val(.GetCustomSetting(Of String)(enumKey.GIS_XMax.ToString, "-1"))
                    Dim YMin As Double = Val(.GetCustomSetting(Of String)(enumKey.GIS_YMin.ToString, "-1"))
                    Dim YMax As Double = Val(.GetCustomSetting(Of String)(enumKey.GIS_YMax.ToString, "-1"))
                    If XMin <> -1 Then CurrentView.SetValues(XMin, YMin, XMax, YMax)

                    'Load settings
                    AnimationInfo.DataLayerName = .GetCustomSetting(Of String)(enumKey.GIS_DataLayer.ToString, "")
                    AnimationInfo.DataAttribute = .GetCustomSetting(Of String)(enumKey.GIS_DataAttribute.ToString, "")
                    AnimationInfo.DataField = .GetCustomSetting(Of String)(enumKey.GIS_DataField.ToString, "")
                    AnimationInfo.DataLinkageType = .GetCustomSetting(Of enumLinkageType)(enumKey.GIS_DataLinkageType.ToString, enumLinkageType.StationID)
                    AnimationInfo.DataShowVectors = .GetCustomSetting(Of Boolean)(enumKey.GIS_DataVectors.ToString, False)
                    AnimationInfo.DataXParm = .GetCustomSetting(Of String)(enumKey.GIS_DataXField.ToString, "")
                    AnimationInfo.DataYParm = .GetCustomSetting(Of String)(enumKey.GIS_DataYField.ToString, "")
                    AnimationInfo.DataArrowLength = Val(.GetCustomSetting(Of String)(enumKey.GIS_DataArrowLength.ToString, "0"))
                    AnimationInfo.DataArrowColor = Color.FromName(.GetCustomSetting(Of String)(enumKey.GIS_DataArrowColor.ToString, Color.Black.Name))
                    Dim DataFileName As String = .GetCustomSetting(Of String)(enumKey.GIS_DataFile.ToString, "")
                    Dim DataRelativeFileName As String = .GetCustomSetting(Of String)(enumKey.GIS_DataFileRelative.ToString, "")

                    ' The saved data layer must match a loaded layer's legend text, ignoring case
                    ' and skipping layers without text; if none matches, the name is blanked and
                    ' no data is assigned below.
                    Dim DataLayerExists As Boolean = False
                    For I As Integer = 0 To GISMap.Layers.Count - 1
                        If GISMap.Layers(I).LegendText Is Nothing = False Then
                            If GISMap.Layers(I).LegendText.Equals(AnimationInfo.DataLayerName, StringComparison.OrdinalIgnoreCase) = True Then
                                DataLayerExists = True
                                Exit For
                            End If
                        End If
                    Next
                    If DataLayerExists = False Then AnimationInfo.DataLayerName = ""

                    'Assign animation data (if not empty)
                    If Mode = enumMode.Animate AndAlso DataFileName <> "" AndAlso AnimationInfo.DataLayerName <> "" AndAlso AnimationInfo.DataAttribute <> "" Then
                        ' FindFile is given the stored path, the project's folder and the relative
                        ' path, and an empty result skips the data silently; if AssignData fails
                        ' or the user cancels, the sub exits, leaving the view and legend steps
                        ' undone while Finally still runs.
                        If modGIS.FindFile(DataFileName, IO.Path.GetDirectoryName(_FileName), DataRelativeFileName) <> vbNullString Then
                            If AssignData(DataFileName, AnimationInfo.DataLayerName, AnimationInfo.DataAttribute, AnimationInfo.DataLinkageType, AnimationInfo.DataShowVectors, AnimationInfo.DataXParm, AnimationInfo.DataYParm, AnimationInfo.DataArrowLength, AnimationInfo.DataArrowColor, False) = False Then Exit Sub
                            If IsCancelled Then Exit Sub
                        End If
                    End If

                    ' Colour names missing from the file fall back to the defaults shown; the five
                    ' slots are always overwritten.
                    AnimationInfo.Colors(0) = Color.FromName(.GetCustomSetting(Of String)(enumKey.GIS_DataColor0.ToString, Color.LightGray.Name))
                    AnimationInfo.Colors(1) = Color.FromName(.GetCustomSetting(Of String)(enumKey.GIS_DataColor1.ToString, Color.Green.Name))
                    AnimationInfo.Colors(2) = Color.FromName(.GetCustomSetting(Of String)(enumKey.GIS_DataColor2.ToString, Color.Yellow.Name))
                    AnimationInfo.Colors(3) = Color.FromName(.GetCustomSetting(Of String)(enumKey.GIS_DataColor3.ToString, Color.Red.Name))
                    AnimationInfo.Colors(4) = Color.FromName(.GetCustomSetting(Of String)(enumKey.GIS_DataColor4.ToString, Color.White.Name))
                    AnimationInfo.InvertColor = .GetCustomSetting(Of String)(enumKey.GIS_DataInvert.ToString, "False")
                    ' Absent thresholds default to the extremes of the Integer range.
                    AnimationInfo.MinThresholdValue = .GetCustomSetting(Of Integer)(enumKey.GIS_DataMinThresholdValue.ToString, Integer.MinValue)
                    AnimationInfo.MaxThresholdValue = .GetCustomSetting(Of Integer)(enumKey.GIS_DataMaxThresholdValue.ToString, Integer.MaxValue)
                    AnimationInfo.NumCategories = .GetCustomSetting(Of Integer)(enumKey.GIS_NumCategories.ToString, 50)
                    AnimationInfo.ScalingOption = .GetCustomSetting(Of enumScalingOption)(enumKey.GIS_ScalingOption.ToString, enumScalingOption.DataRange)
                    AnimationInfo.LegendFontSize = .GetCustomSetting(Of Integer)(enumKey.GIS_LegendFontSize.ToString, 8)


                    cboStatistic.Text = .GetCustomSetting(Of String)(enumKey.GIS_Display.ToString, "Average Values")
                    CheckDropDownItem(mnuDataStatistic, cboStatistic.SelectedIndex)

                    ' Enum.Parse turns the stored name into an enumAggregate value used directly
                    ' as the combo index, so the combo items must follow the enum's order; an
                    ' unknown name throws and is reported by the Catch.
                    cboAggregation.SelectedIndex = [Enum].Parse(GetType(enumAggregate), .GetCustomSetting(Of String)(enumKey.GIS_Aggregate.ToString, enumAggregate.None.ToString))
                    Dim PCode As String = (.GetCustomSetting(Of String)(enumKey.GIS_PCode.ToString, ""))
                    ' When the full saved text is not a combo item, only its first space-separated
                    ' word is used, e.g. "TEMP Temperature (C)" becomes "TEMP".
                    If cboVariable.Items.Contains(PCode) = True Then
                        cboVariable.Text = PCode
                    Else
                        cboVariable.Text = PCode.Split(" "c)(0)
                    End If
                    CheckDropDownItem(mnuDataVariable, cboVariable.SelectedIndex)

                    ' The data table shows only when aggregation is visible and not None; the
                    ' animation menu items need a non-zero aggregation index.
                    tblData.Visible = (cboAggregation.Visible AndAlso Aggregate <> enumAggregate.None)
                    mnuViewAnimate.Enabled = (cboAggregation.SelectedIndex <> 0)
                    mnuViewAnimateSpeed.Enabled = (cboAggregation.SelectedIndex <> 0)
                    CheckDropDownItem(mnuDataAggregation, cboAggregation.SelectedIndex)
                    ResetAggregate()

                    ' With no saved date the default Date.MinValue is replaced by MinDate, so the
                    ' animation starts at its earliest date.
                    AnimationInfo.ThisDate = .GetCustomSetting(Of String)(enumKey.GIS_DateTime.ToString, Date.MinValue.ToString)
                    If AnimationInfo.ThisDate = Date.MinValue Then AnimationInfo.ThisDate = AnimationInfo.MinDate
                    AnimationInfo.Speed = .GetCustomSetting(Of String)(enumKey.GIS_AnimSpeed.ToString, "3")

                    ' Change tracking starts only after every setting has been applied.
                    .StartTrackingChanges()
                End With
            Else
                Dim oIniFile As clsIniFile = New clsIniFile(_FileName, False)
                With oIniFile

                    ' A projection string that TryParseEsriString rejects, including an empty one,
                    ' leaves the project in geographic WGS 1984.
                    Dim Projection As String = .GetKeyText("Settings", enumKey.Projection.ToString, "")
                    If ProjectProjection.TryParseEsriString(Projection) Then
                        ProjectProjection = DotSpatial.Projections.ProjectionInfo.FromEsriString(Projection)
                    Else
                        ProjectProjection = DotSpatial.Projections.KnownCoordinateSystems.Geographic.World.WGS1984
                    End If

                    'Add layers
                    Dim NumLayers As Integer = Val(.GetKeyText("Settings", enumKey.NumLayers.ToString, "0"))
                    ' Layers live in sections Layer_0 to Layer_(N-1), e.g. NumLayers 3 loads
                    ' Layer_0, Layer_1 and Layer_2; a cancel ends the loop, but the remaining
                    ' settings are still read.
                    For I As Integer = 0 To NumLayers - 1
                        LoadLayer(oIniFile, GISMap.MapFrame, "Layer_" & I)
                        If IsCancelled = True Then Exit For
                    Next
                    If oIniFile Is Nothing = False Then .Save("")

                    Dim XMin As Double = Val(.GetKeyText("Settings", enumKey.GIS_XMin.ToString, "-1"))
                    Dim XMax As Double = Val(.GetKeyText("Settings", enumKey.GIS_XMax.ToString, "-1"))
                    Dim YMin As Double = Val(.GetKeyText("Settings", enumKey.GIS_YMin.ToString, "-1"))
                    Dim YMax As Double = Val(.GetKeyText("Settings", enumKey.GIS_YMax.ToString, "-1"))
                    If XMin <> -1 Then CurrentView.SetValues(XMin, YMin, XMax, YMax)

                    'Load settings
                    AnimationInfo.DataLayerName = .GetKeyText("Settings", enumKey.GIS_DataLayer.ToString, "")
                    AnimationInfo.DataAttribute = .GetKeyText("Settings", enumKey.GIS_DataAttribute.ToString, "")
                    AnimationInfo.DataField = .GetKeyText("Settings", enumKey.GIS_DataField.ToString, "")
                    AnimationInfo.DataLinkageType = CInt(.GetKeyText("Settings", enumKey.GIS_DataLinkageType.ToString, enumLinkageType.StationID))
                    AnimationInfo.DataShowVectors = CBool(.GetKeyText("Settings", enumKey.GIS_DataVectors.ToString, False))
                    AnimationInfo.DataXParm = .GetKeyText("Settings", enumKey.GIS_DataXField.ToString, "")
                    AnimationInfo.DataYParm = .GetKeyText("Settings", enumKey.GIS_DataYField.ToString, "")
                    AnimationInfo.DataArrowLength = CDbl(.GetKeyText("Settings", enumKey.GIS_DataArrowLength.ToString, 0))
                    Dim DataFileName As String = .GetKeyText("Settings", enumKey.GIS_DataFile.ToString, "")
                    Dim DataRelativeFileName As String = .GetKeyText("Settings", enumKey.GIS_DataFileRelative.ToString, "")

                    Dim DataLayerExists As Boolean = False
                    For I As Integer = 0 To GISMap.Layers.Count - 1
                        ' TestNull turns a missing legend text into "", so such layers only match
                        ' a blank data layer name.
                        If CStr(TestNull(GISMap.Layers(I).LegendText, "")).Equals(AnimationInfo.DataLayerName, StringComparison.OrdinalIgnoreCase) = True Then
                            DataLayerExists = True
                            Exit For
                        End If
                    Next
                    If DataLayerExists = False Then AnimationInfo.DataLayerName = ""

                    'Assign animation data (if not empty)
                    If Mode = enumMode.Animate AndAlso DataFileName <> "" AndAlso AnimationInfo.DataLayerName <> "" Then
                        ' Unlike the project branch, the base folder is the ini's own FileName,
                        ' DataAttribute is not required, and DataArrowColor is not read from the
                        ' file, so AssignData receives the colour already in AnimationInfo.
                        If modGIS.FindFile(DataFileName, IO.Path.GetDirectoryName(.FileName), DataRelativeFileName) <> vbNullString Then
                            If AssignData(DataFileName, AnimationInfo.DataLayerName, AnimationInfo.DataAttribute, AnimationInfo.DataLinkageType, AnimationInfo.DataShowVectors, AnimationInfo.DataXParm, AnimationInfo.DataYParm, AnimationInfo.DataArrowLength, AnimationInfo.DataArrowColor, False) = False Then Exit Sub
                            If IsCancelled Then Exit Sub
                        End If
                    End If

                    AnimationInfo.Colors(0) = Color.FromName(.GetKeyText("Settings", enumKey.GIS_DataColor0.ToString, Color.LightGray.Name))
                    AnimationInfo.Colors(1) = Color.FromName(.GetKeyText("Settings", enumKey.GIS_DataColor1.ToString, Color.Green.Name))
                    AnimationInfo.Colors(2) = Color.FromName(.GetKeyText("Settings", enumKey.GIS_DataColor2.ToString, Color.Yellow.Name))
                    AnimationInfo.Colors(3) = Color.FromName(.GetKeyText("Settings", enumKey.GIS_DataColor3.ToString, Color.Red.Name))
                    AnimationInfo.Colors(4) = Color.FromName(.GetKeyText("Settings", enumKey.GIS_DataColor4.ToString, Color.White.Name))
                    AnimationInfo.InvertColor = .GetKeyText("Settings", enumKey.GIS_DataInvert.ToString, "False")
                    AnimationInfo.MinThresholdValue = .GetKeyText("Settings", enumKey.GIS_DataMinThresholdValue.ToString, Integer.MinValue)
                    AnimationInfo.MaxThresholdValue = .GetKeyText("Settings", enumKey.GIS_DataMaxThresholdValue.ToString, Integer.MaxValue)
                    AnimationInfo.NumCategories = .GetKeyText("Settings", enumKey.GIS_NumCategories.ToString, 50)
                    AnimationInfo.ScalingOption = .GetKeyText("Settings", enumKey.GIS_ScalingOption.ToString, enumScalingOption.DataRange)
                    AnimationInfo.LegendFontSize = .GetKeyText("Settings", enumKey.GIS_LegendFontSize.ToString, 8)

                    ' Each CustomScheme key is a numeric break value and its text a colour name,
                    ' e.g. "10.5=Blue" adds (10.5, Blue); the list is cleared first so an earlier
                    ' scheme is not kept, and a non-numeric key throws.
                    AnimationInfo.OverrideScheme = .GetKeyText("Settings", enumKey.GIS_OverrideScheme.ToString, False)
                    AnimationInfo.CustomScheme.Clear()
                    For Each KeyName As String In .GetKeyNames("CustomScheme")
                        AnimationInfo.CustomScheme.Add(Tuple.Create(CDbl(KeyName), Color.FromName(.GetKeyText("CustomScheme", KeyName, Color.White.Name))))
                    Next

                    ' Set before the combos are changed, and cleared again both after loading and
                    ' in Finally.
                    SuspendMapUpdate = True
                    If GISMap.Layers.Count > 0 Then GISMap.Layers.SelectedLayer = GISMap.Layers(0)
                    cboStatistic.Text = .GetKeyText("Settings", enumKey.GIS_Display.ToString, "Average Values")
                    CheckDropDownItem(mnuDataStatistic, cboStatistic.SelectedIndex)

                    Dim PCode As String = .GetKeyText("Settings", enumKey.GIS_PCode.ToString, "")
                    If cboVariable.Items.Contains(PCode) = True Then
                        cboVariable.Text = PCode
                    Else
                        cboVariable.Text = PCode.Split(" "c)(0)
                    End If
                    CheckDropDownItem(mnuDataVariable, cboVariable.SelectedIndex)

                    ' The aggregation combo is not read from ini files, so the menu states follow
                    ' its current selection; ResetAggregate runs only when it is visible.
                    mnuViewAnimate.Enabled = (cboAggregation.SelectedIndex <> 0)
                    mnuViewAnimateSpeed.Enabled = (cboAggregation.SelectedIndex <> 0)
                    CheckDropDownItem(mnuDataAggregation, cboAggregation.SelectedIndex)
                    If cboAggregation.Visible = True Then ResetAggregate()

                    AnimationInfo.ThisDate = .GetKeyText("Settings", enumKey.GIS_DateTime.ToString, Date.MinValue.ToString)
                    If AnimationInfo.ThisDate = Date.MinValue Then AnimationInfo.ThisDate = AnimationInfo.MinDate
                    AnimationInfo.Speed = .GetKeyText("Settings", enumKey.GIS_AnimSpeed.ToString, "3")

                End With
            End If

            ' Keeps the stations layer drawn above every layer loaded from the file.
            moveLayerTop(GetLayer(WRDBStationsLayerName))

            ' Clearing the flag right after resuming keeps Finally from resuming a second time.
            CType(GISMap.Layers, ISuspendEvents).ResumeEvents()
            LayerEventsSuspended = False
            SuspendMapUpdate = False
            GISMap.Invalidate()


            ' The legend is rebuilt from the map frame so it lists exactly the layers now loaded,
            ' and the first layer becomes the selection.
            With GISLegend
                .RootNodes.Clear()
                .AddMapFrame(GISMap.MapFrame)
                If GISMap.Layers.Count > 0 Then SelectLayer(GISMap.Layers(0))
            End With
            ' Collapses the legend through the menu item's own click handler.
            mnuLayerCollapseAll.PerformClick()


            ' Station summaries are rebuilt before the animation is reset and the station symbols
            ' are redrawn.
            SummarizeStationData()
            ResetAnimation()
            RefreshStationsDisplay()

            WebMap.Refresh()
            ' Applies the extent captured at the start, or the bounds read from the file, after
            ' the station refresh.
            GISMap.ViewExtents = CurrentView
            WebMap.Refresh()
            GISMap.Refresh()

        Catch ex As Exception
            ' The remaining success steps are skipped, but Finally still resumes events and
            ' re-enables the map.
            ErrorMsg("An error occurred while trying to read the .GIS file.", ex)
        Finally
            ' Also runs on each early Exit Sub, including a missing file, failed AssignData or
            ' cancel, so the map is re-enabled and IsModified cleared whatever the outcome.
            If LayerEventsSuspended Then CType(GISMap.Layers, ISuspendEvents).ResumeEvents()
            SuspendMapUpdate = False
            GISMap.Enabled = True
            GISMap.ResumeLayout()
            IsModified = False
            ProgressComplete()
        End Try
    End Sub

End Class
