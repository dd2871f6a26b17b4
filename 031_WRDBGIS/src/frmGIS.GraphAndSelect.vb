' Handlers and helpers on the GIS form for basemaps, layer properties, graphing and spatial
' selection. Graph menu and toolbar clicks go to OutputGraph. OutputGraph loads the graph library
' at run time and feeds it one series per selected station or feature. In Animate mode the
' selected features can be ordered by walking from the first clicked point through nearest
' neighbours, and distances along that chain become profile positions. The selection tools set
' MapMode or run SelectByPoly, which appends every feature of ActiveFeatureLayer that intersects a
' drawn shape or a polygon layer's features, matched through the ID field that IDField picks.
Imports System.Collections.Generic
Imports WRDB.Project.modProject
Imports WRDB.Project
Imports WRDB.Interfaces
Imports System.IO
Imports System.Math
Imports System.ComponentModel.Composition
Imports System.ComponentModel.Composition.Hosting
Imports System.Runtime.InteropServices
Imports System.Windows.Forms
Imports DotSpatial.Symbology
Imports DotSpatial.Symbology.Forms
Imports DotSpatial.Data
Imports DotSpatial.Topology
Imports DotSpatial.Controls
Imports DotSpatial.Controls.DotSpatialExtensions
Imports DotSpatial.Serialization
Imports System.Data.OleDb
Imports WRDB.GIS.modGIS

Partial Public Class frmGIS
    Inherits Form

    Private Sub mnuToolsWCS_Click(sender As Object, e As EventArgs) Handles mnuToolsWCS.Click
        Dim WCSForm As New frmWCS

        WCSForm.ShowDialog(Me)
    End Sub
    Private Sub mnuLayerProperties_Click(sender As Object, e As EventArgs) Handles mnuLayerProperties.Click
        Dim frmLayer As Form

        ' Only layers whose legend is a scheme open the properties dialog; any other layer, or no
        ' selected layer, does nothing.
        If Not GISMap.Layers.SelectedLayer Is Nothing Then
            If GISMap.Layers.SelectedLayer.LegendType = LegendType.Scheme Then
                frmLayer = New LayerDialog(GISMap.Layers.SelectedLayer, New FeatureCategoryControl())
                frmLayer.ShowDialog(Me)
            End If
        End If

    End Sub
    Private Sub mnuLayerBasemap_DropDownItemClicked(sender As Object, e As ToolStripItemClickedEventArgs) Handles mnuLayerBasemap.DropDownItemClicked

        Application.DoEvents()
        ' The first two drop-down entries (indices 0 and 1) are never passed to SetBasemap; only
        ' later items are taken as basemap names, and only those mark the project as modified.
        If mnuLayerBasemap.DropDownItems.IndexOf(e.ClickedItem) > 1 Then
            SetBasemap(e.ClickedItem.Text)
            IsModified = True
        End If

    End Sub

    Private Sub cboLayerBasemap_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboLayerBasemap.SelectedIndexChanged

        ' Selection changes are ignored while the map is disabled, so the combo can change without
        ' reloading a basemap.
        If GISMap.Enabled Then
            Application.DoEvents()
            SetBasemap(cboLayerBasemap.Text)
            IsModified = True
        End If

    End Sub
    ''' <param name="Text">Text to display in the progress meter, set to Nothing to signal the end of the process</param>
    Private Sub WebMap_Progress(Text As String) Handles WebMap.Progress

        ' Both Nothing and an empty string end the progress display; any other text is shown as
        ' the current step.
        If String.IsNullOrEmpty(Text) Then
            ProgressComplete()
        Else
            WriteProgress(Text)
        End If

    End Sub

    Private Sub mnuLayerBasemapOpacity_Click(sender As Object, e As EventArgs) Handles mnuLayerBasemapOpacity.Click

        Dim I As String
        I = InputBox("Enter the desired opacity to be used for all basemaps from 1 to 100. 100 is fully opaque (you cannot see through it).", "Basemap Opacity", WebMap.Opacity)

        ' Val turns an empty (cancelled) or non-numeric reply into 0, which is rejected, as is
        ' anything above 100. For example, "50" sets opacity 50, while "150" or "" leaves it
        ' unchanged.
        If Val(I) > 0 And Val(I) <= 100 Then WebMap.Opacity = Val(I)

    End Sub

    ''' <summary>
    ''' Returns True at once when every layer can be reprojected. Otherwise the user sees the
    ''' offending legend names and is asked to confirm.
    ''' </summary>
    Private Function CheckIfCanReprojectLayers() As Boolean

        Dim lstProblemLayers As New List(Of String)

        For Each Layer As IMapLayer In GISMap.GetAllLayers
            If Not Layer.CanReproject Then lstProblemLayers.Add(Layer.LegendText)
        Next

        If lstProblemLayers.Count = 0 Then
            Return True
        Else

            Dim strWarning As String
            strWarning = "The following layers cannot be reprojected, so if you proceed to change your map projection, items will appear at the wrong location:\n\n"

            For Each Layer In lstProblemLayers
                strWarning &= "\t" & Layer & "\n"
            Next

            strWarning &= "\n" & "Do you want to proceed anyway?"

            ' Any answer other than OK reaches End Function with no Return, so the function yields
            ' the Boolean default, False.
            If WarningMsg(strWarning) = DialogResult.OK Then Return True
        End If


    End Function

    Private Sub mnuGraph_Click(sender As Object, e As EventArgs) Handles mnuGraphTS.Click, mnuGraphLong.Click, mnuGraphDepth.Click, mnuGraphWidth.Click, mnuGraphScatter.Click, mnuGraphFreq.Click, mnuGraphProb.Click, mnuGraphFlowDuration.Click

        Dim GraphType As clsGraph.enumGraphType

        ' Choose is 1-based, so the clicked item's drop-down index is shifted by one. An item at
        ' index 2 gives Choose(3, ...) = Profile. Positions 2 and 6 hold Nothing, so items at
        ' indices 1 and 5 carry no graph type of their own.
        GraphType = Choose(mnuGraph.DropDownItems.IndexOf(sender) + 1, clsGraph.enumGraphType.TimeSeries, Nothing, clsGraph.enumGraphType.Profile, clsGraph.enumGraphType.Depth, clsGraph.enumGraphType.Width, Nothing, clsGraph.enumGraphType.Scatter, clsGraph.enumGraphType.Histogram, clsGraph.enumGraphType.Probability, clsGraph.enumGraphType.FlowDuration)

        OutputGraph(GraphType)

    End Sub
    Private Sub tbGraphTS_Click(sender As Object, e As EventArgs) Handles tbGraphTS.Click

        mnuGraphTS.PerformClick()

    End Sub
    Private Sub tbGraphLong_Click(sender As Object, e As EventArgs) Handles tbGraphLong.Click

        mnuGraphLong.PerformClick()

    End Sub

    Private Sub tbGraphDepth_Click(sender As Object, e As EventArgs) Handles tbGraphDepth.Click

        mnuGraphDepth.PerformClick()

    End Sub

    ''' <summary>
    ''' Builds and fills a graph for the current mode. OutputData mode graphs WRDB project data,
    ''' optionally one series per selected station. Animate mode graphs the animation data set, with
    ''' profile and width graphs built from distances along the selected features. Any exception is
    ''' reported through ErrorMsg rather than raised.
    ''' </summary>
    Friend Sub OutputGraph(GraphType As clsGraph.enumGraphType, Optional BypassManageSeries As Boolean = False)

        Try

            Dim Graph As clsGraph
            ' The graph class is created from WRDBGraphLib.dll in the application folder and
            ' unwrapped from the returned handle, so the library must sit next to the executable.
            Graph = Activator.CreateInstanceFrom(My.Application.Info.DirectoryPath & "\WRDBGraphLib.dll", "WRDB.Graph.clsGraph").Unwrap

            Dim strLabel As String

            If Mode = enumMode.OutputData Then

                If WRDBStationsLayer Is Nothing Then
                    WarningMsg("You must load a WRDB Stations layer first.")
                    Exit Sub
                End If


                ' Only time-series and depth graphs use the station selection here; every other
                ' graph type opens without preset series.
                If GraphType = clsGraph.enumGraphType.TimeSeries Or GraphType = clsGraph.enumGraphType.Depth Then


                    If WRDBStationsLayer.Selection Is Nothing OrElse WRDBStationsLayer.Selection.Count = 0 Then
                        Graph.ShowGraph(Me, WRDBProject.Name, WRDB.Project.clsProject.TempData, GraphType, False, "")
                    Else
                        Graph.ShowGraph(Me, WRDBProject.Name, WRDB.Project.clsProject.TempData, GraphType, True, "")

                        ' Selection keys are used as row indices into the stations table. Each
                        ' selected row's Station_ID (empty when null) becomes a series for the
                        ' chosen variable.
                        For Each intKey As Integer In WRDBStationsLayer.Selection
                            strLabel = TestNull(WRDBStationsLayer.DataSet.DataTable.Rows(intKey)("Station_ID"), "")
                            Graph.AddSeries(strLabel, cboVariable.Text, "Depth")
                        Next
                    End If

                Else
                    Graph.ShowGraph(Me, WRDBProject.Name, WRDB.Project.clsProject.TempData, GraphType, False, "")
                End If


            ElseIf Mode = enumMode.Animate Then

                If AnimationInfo.DataLayer Is Nothing OrElse cboVariable.Text = "None" Then
                    WarningMsg("You must first load and configure a data layer and select a variable to display.")
                    Exit Sub
                End If

                With AnimationInfo
                    If .DataLayer.Selection Is Nothing OrElse .DataLayer.Selection.Count = 0 Then

                        'If nothing is selected yet graph everything
                        Graph.ShowGraph(Me, .dsData.FileName, GraphType, False, "WRDB Graph")

                    Else

                        Dim AllLayers As Boolean = False

                        ' The prompt appears only when several layers are available (cboLayer
                        ' enabled) and the graph is not a depth graph. Cancel abandons the graph
                        ' before any window opens.
                        If cboLayer.Enabled And GraphType <> clsGraph.enumGraphType.Depth Then
                            Select Case frmSelectOption.SelectOption(Me, "Layer Selection", "Only a single layer is displayed on the map but you have the option of graphing multiple layers. What do you want to do?", "Use this option for the rest of this session", String.Format("Create a single graph for the currently selected layer ({0}).", cboLayer.Text), "Create graphs for all layers.")

                                Case frmSelectOption.enumResult.Button1
                                    AllLayers = False

                                Case frmSelectOption.enumResult.Button2
                                    AllLayers = True

                                Case frmSelectOption.enumResult.Cancel
                                    Exit Sub

                            End Select
                        End If

                        ' Static locals keep the last conversion factor and offset between calls
                        ' on this form, so the profile dialog reopens with the previous entries.
                        Static moConversion As Double = 1
                        Static moOffset As Double = 0

                        If GraphType = clsGraph.enumGraphType.Profile Then

                            Dim frmProfile As New frmGraphProfile

                            frmProfile.txtConversion.Text = moConversion
                            frmProfile.txtOffset.Text = moOffset
                            If String.IsNullOrEmpty(ProjectProjection.Unit.Name) Then
                                frmProfile.lblNote.Text = ""
                            Else
                                frmProfile.lblNote.Text = $"Current map projection units: {ProjectProjection.Unit.Name}"
                            End If

                            ' Cancelling disposes the dialog and exits without graphing. OK stores
                            ' the typed values through Val, so text that is not a number becomes
                            ' 0.
                            If frmProfile.ShowDialog(Me) = DialogResult.OK Then
                                moConversion = Val(frmProfile.txtConversion.Text)
                                moOffset = Val(frmProfile.txtOffset.Text)
                            Else
                                frmProfile.Dispose()
                                Exit Sub
                            End If
                            frmProfile.Dispose()
                            frmProfile = Nothing

                            ' Profile results are written back to the active layer's attribute
                            ' table, so the two columns are created on first use.
                            If Not ActiveFeatureLayer.DataSet.DataTable.Columns.Contains("River Mile") Then ActiveFeatureLayer.DataSet.DataTable.Columns.Add("River Mile", GetType(Double))
                            If Not ActiveFeatureLayer.DataSet.DataTable.Columns.Contains("Segment Name") Then ActiveFeatureLayer.DataSet.DataTable.Columns.Add("Segment Name", GetType(String))

                            'Because longitudinal profile uses starts at the last selected object, we need to clear out all values initially
                            For Each ff As IFeature In ActiveFeatureLayer.DataSet.Features
                                ff.DataRow.Item("River Mile") = DBNull.Value
                                ff.DataRow.Item("Segment Name") = DBNull.Value
                            Next

                            ' A zero conversion factor stops here, after the columns were cleared,
                            ' so no profile is drawn.
                            If moConversion = 0 Then Exit Sub

                        End If

                        Graph.ShowGraph(Me, .dsData.FileName, GraphType, True, "WRDB Graph")

                        Dim Selection As New List(Of Feature)

                        ' Points in lstPolygon mean a drawn start exists. The selection is then
                        ' ordered as a chain from the first point, and each ID is looked up to get
                        ' its feature. Without drawn points, the layer's own selection order is
                        ' used.
                        If lstPolygon.Count > 0 Then

                            For Each strID As String In CreateOrderedListfromSelection(lstPolygon(0))
                                Selection.Add(ActiveFeatureLayer.DataSet.Features(ActiveFeatureLayer.DataSet.SelectIndexByAttribute(String.Format("[{0}]='{1}'", IDField(ActiveFeatureLayer), strID))(0)))
                            Next

                        Else

                            For Each fSelect As Feature In ActiveFeatureLayer.Selection.ToFeatureList()
                                Selection.Add(fSelect)
                            Next

                        End If

                        Dim dblCumulativeDistance As Double, strLabelTemp As String

                        Dim strGraphParameter As String = "Depth"

                        Dim intStartLayer As Integer = cboLayer.SelectedIndex
                        Dim intEndLayer As Integer = cboLayer.SelectedIndex

                        ' Layer range: the selected layer only, every combo entry when AllLayers
                        ' is chosen, or index 0 alone when the combo is disabled and the layer
                        ' index is irrelevant.
                        If AllLayers Then
                            intStartLayer = 0
                            intEndLayer = cboLayer.Items.Count - 1
                        End If

                        If Not cboLayer.Enabled Then
                            intStartLayer = 0
                            intEndLayer = 0
                        End If

                        For m As Integer = intStartLayer To intEndLayer

                            strLabelTemp = ""
                            If cboLayer.Enabled Then strLabelTemp = " " & cboLayer.Items(m)

                            Dim LayerLabel As String = "GIS Layer" & strLabelTemp

                            Dim ProfileList As New Dictionary(Of Double, String)
                            For i As Integer = 0 To Selection.Count - 1

                                strLabel = ""
                                ' How a feature maps to a station ID depends on the linkage type.
                                ' If no ID is found, strLabel stays empty and the feature is
                                ' skipped below.
                                Select Case .DataLinkageType
                                    Case enumLinkageType.StationID
                                        strLabel = TestNull(Selection(i).DataRow.Item(.DataAttribute), "")

                                    Case enumLinkageType.Metadata
                                        .dsData.TryGetStationIDFromMetadata(Selection(i).DataRow.Item(.DataField), strLabel)

                                    Case enumLinkageType.SegmentNum
                                        Dim strNum As String = TestNull(Selection(i).DataRow.Item(.DataAttribute), "")
                                        ' Segment numbers are treated as 1-based. An attribute
                                        ' value "3" reads StationIDs(2).
                                        If Not strNum = "" Then strLabel = TestNull(.dsData.StationIDs(strNum - 1), "")

                                    Case enumLinkageType.ParseIJK, enumLinkageType.IJtoIJ
                                        ' The key is "I,J,layer", for example "12,7,3", using the
                                        ' current combo layer entry as the third part.
                                        Dim strIJK As String = String.Format("{0},{1},{2}", TestNull(Selection(i).DataRow.Item("I"), ""), TestNull(Selection(i).DataRow.Item("J"), ""), cboLayer.Items(m))
                                        .dsData.TryGetStationIDFromIJK(strIJK, strLabel)

                                End Select

                                If strLabel <> "" And cboVariable.Text <> "None" Then

                                    Select Case GraphType
                                        Case clsGraph.enumGraphType.Depth

                                            ' The depth-variable dialog opens for the first
                                            ' feature of each layer pass. Its choice stays in
                                            ' strGraphParameter and becomes the default for later
                                            ' passes. Cancel ends the whole graph.
                                            If i = 0 Then
                                                Dim frmDepthVar As New frmGraphDepth

                                                ' The loop starts at 1, skipping the first variable
                                                ' entry, which in this combo is the "None" choice
                                                ' tested elsewhere.
                                                For intIDatasetID As Integer = 1 To cboVariable.Items.Count - 1
                                                    frmDepthVar.cboDepthVar.Items.Add(cboVariable.Items(intIDatasetID))
                                                Next

                                                frmDepthVar.cboDepthVar.Text = strGraphParameter

                                                If frmDepthVar.ShowDialog(Me) = DialogResult.OK Then
                                                    strGraphParameter = frmDepthVar.cboDepthVar.Text
                                                Else
                                                    frmDepthVar.Dispose()
                                                    Exit Sub
                                                End If

                                                frmDepthVar.Dispose()
                                                frmDepthVar = Nothing
                                            End If

                                            Graph.AddSeries(strLabel, cboVariable.Text, strGraphParameter)

                                        Case clsGraph.enumGraphType.Profile

                                            ' Distance is the running sum of centroid-to-centroid
                                            ' gaps times the conversion factor. Centroids 100
                                            ' units apart with factor 0.5 give 0, 50, 100. The
                                            ' distances are the dictionary keys, so two equal
                                            ' totals make Dictionary.Add throw, and the outer
                                            ' Catch reports it.
                                            If i = 0 Then
                                                dblCumulativeDistance = 0
                                            Else
                                                dblCumulativeDistance += Selection(i).Centroid.Distance(Selection(i - 1).Centroid) * moConversion
                                            End If

                                            ProfileList.Add(dblCumulativeDistance, strLabel)

                                            ' The rounded distance and station label are stored on
                                            ' the feature's row, which is why all rows were
                                            ' cleared to DBNull beforehand.
                                            Selection.Item(i).DataRow.Item("River Mile") = Round(dblCumulativeDistance, 3)
                                            Selection.Item(i).DataRow.Item("Segment Name") = strLabel

                                        Case clsGraph.enumGraphType.Width

                                            ' Width graphs use the same cumulative-distance chain
                                            ' as profiles but do not write distances back to the
                                            ' attribute table.
                                            If i = 0 Then
                                                dblCumulativeDistance = 0
                                            Else
                                                dblCumulativeDistance += Selection(i).Centroid.Distance(Selection(i - 1).Centroid) * moConversion
                                            End If

                                            ProfileList.Add(dblCumulativeDistance, strLabel)

                                        Case Else
                                            Graph.AddSeries(strLabel, cboVariable.Text, "Depth")

                                    End Select

                                End If
                            Next
                            ' Features only add points to ProfileList. Each layer pass adds one series,
                            ' after its last feature.
                            If ProfileList.Count > 0 Then Graph.AddSeries(LayerLabel, ProfileList, cboVariable.Text, .ThisDate)

                        Next

                    End If
                End With

            End If

            ' The graph object is attached to whichever form is last in Application.OpenForms.
            ' Early Exit Sub paths above skip this step.
            Application.OpenForms(Application.OpenForms.Count - 1).Tag = Graph

        Catch ex As Exception
            ErrorMsg("", ex)
        End Try

    End Sub
    Private Sub mnuToolsBMDUtil_Click(sender As Object, e As EventArgs) Handles mnuToolsBMDUtil.Click

        Try
            Process.Start(Path.Combine(My.Application.Info.DirectoryPath, "BMDUtil.exe"))
        Catch ex As Exception
            ErrorMsg("", ex)
        End Try

    End Sub
    Private Sub mnuSelectByAttribute_Click(sender As Object, e As EventArgs) Handles mnuSelectByAttribute.Click, tbSelectByAttribute.Click

        Try
            ' Selection tools need an active feature layer; otherwise the user is warned and the
            ' map mode is left unchanged.
            If ActiveFeatureLayer Is Nothing Then
                WarningMsg("Please select the layer from which shapes will be selected.")
                Exit Sub
            Else
                MapMode = enumMapMode.Select
            End If

            ' The attribute dialog receives the map's selected layer, which may differ from
            ' ActiveFeatureLayer.
            Dim frmSelect As New frmSelectAttribute(GISMap.Layers.SelectedLayer)
            frmSelect.ShowDialog(Me)
            frmSelect.Dispose()
        Catch ex As Exception
            ErrorMsg("", ex)
        End Try

    End Sub
    Private Sub mnuSelectByXSect_Click(sender As Object, e As EventArgs) Handles mnuSelectByXSect.Click, tbSelectByXSect.Click

        If ActiveFeatureLayer Is Nothing Then
            WarningMsg("Please select the layer from which shapes will be selected.")
            Exit Sub
        Else
            MapMode = enumMapMode.XSect
        End If

    End Sub

    Private Sub mnuSelectByPolyline_Click(sender As Object, e As EventArgs) Handles mnuSelectByPolyline.Click, tbSelectByPolyline.Click

        If ActiveFeatureLayer Is Nothing Then
            WarningMsg("Please select the layer from which shapes will be selected.")
            Exit Sub
        Else
            ' Any existing selection is cleared before a new polyline is drawn, so polyline
            ' selection always starts fresh.
            ActiveFeatureLayer.UnSelectAll()
            MapMode = enumMapMode.PolylineSelect
        End If

    End Sub

    Private Sub mnuSelectByLayer_Click(sender As Object, e As EventArgs) Handles mnuSelectByLayer.Click, tbSelectByLayer.Click

        Try

            If ActiveFeatureLayer Is Nothing Then
                WarningMsg("Please select the layer from which shapes will be selected.")
                Exit Sub
            Else
                GISMap.FunctionMode = FunctionMode.Select
                MapMode = enumMapMode.Select
            End If

            With New frmSelectByPoly()
                ' Only polygon or line layers other than the active layer are offered as selecting
                ' layers.
                For Each Layer As IMapLayer In GISForm.GISMap.Layers
                    If Not Layer Is ActiveFeatureLayer Then
                        If LayerType(Layer) = enumLayerType.Polygon Or LayerType(Layer) = enumLayerType.Line Then
                            .cboPolygonLayer.Items.Add(Layer.LegendText)
                        End If
                    End If
                Next

                ' Nothing happens unless the dialog returns OK and a layer is actually chosen in
                ' the list.
                If .ShowDialog(Me) = DialogResult.OK AndAlso .cboPolygonLayer.SelectedIndex <> -1 Then
                    Dim Layer As FeatureLayer = GetLayer(.cboPolygonLayer.Text)
                    SelectByPoly(Layer)
                End If
            End With

        Catch ex As Exception
            ErrorMsg("", ex)
        End Try

    End Sub
    ''' <summary>
    ''' Turns the points clicked into lstPolygon into a shape and selects with it. Selection mode
    ''' always yields a polygon or a line.
    ''' </summary>
    Private Sub SelectByPoly()

        'Should never get called with a point
        Try

            ' Polygon mode closes the ring by repeating the first point. For example, three clicks
            ' become four coordinates, with the last equal to the first.
            If MapMode = enumMapMode.PolygonSelect Then lstPolygon.Add(lstPolygon(0))

            Dim fPoly As New Feature(CType(IIf(MapMode = enumMapMode.PolygonSelect, FeatureType.Polygon, FeatureType.Line), FeatureType), lstPolygon)

            SelectByPoly(fPoly)

        Catch ex As Exception
            ErrorMsg("", ex)
        End Try

    End Sub

    ''' <summary>
    ''' Clears the current selection, then appends the features matched by each feature of the given
    ''' layer.
    ''' </summary>
    Private Sub SelectByPoly(lyrPoly As FeatureLayer)

        Try

            If Not LayerHasIDField() Then Exit Sub

            ActiveFeatureLayer.UnSelectAll()

            For Each fPoly As Feature In lyrPoly.DataSet.Features
                SelectByPoly(fPoly)
                lstPolygon.Clear()
                ' After each feature, lstPolygon holds only that feature's first coordinate. After
                ' the loop it marks the start used by CreateOrderedListfromSelection when a
                ' profile is graphed.
                lstPolygon.Add(fPoly.Coordinates(0))
            Next

        Catch ex As Exception
            ErrorMsg("", ex)
        End Try

    End Sub

    ''' <summary>
    ''' Shows a warning and returns False when IDField finds no usable column, because selection
    ''' works through ID attribute queries.
    ''' </summary>
    Private Function LayerHasIDField() As Boolean

        If IDField(ActiveFeatureLayer) = "" Then
            WarningMsg("Object selection is only available for layers containing one of the following standard field names: ID, SEGID, WASPID")
            Return False
        End If

        Return True

    End Function
    ''' <summary>
    ''' Appends to the active layer's selection every feature that intersects fPoly. Existing
    ''' selections are kept because Append mode is used.
    ''' </summary>
    Private Sub SelectByPoly(fPoly As Feature)

        Try

            If Not LayerHasIDField() Then Exit Sub

            ' Vertex and fast-draw state are rebuilt before the shape tests, so geometry and
            ' drawing reflect the current features.
            ActiveFeatureLayer.DataSet.InitializeVertices()
            ActiveFeatureLayer.DataSet.InvalidateVertices()
            ActiveFeatureLayer.AssignFastDrawnStates()

            ' Change events stay suspended while features are added one at a time, and resume once
            ' after the loop before the map refreshes.
            ActiveFeatureLayer.SuspendChangeEvent()
            ActiveFeatureLayer.SelectionEnabled = True

            For i As Integer = 0 To ActiveFeatureLayer.DataSet.Features.Count - 1
                Dim f As Feature = ActiveFeatureLayer.DataSet.Features(i)

                ' A shape with fewer than two coordinates selects nothing, although the loop still
                ' visits every feature.
                If Not fPoly.Coordinates.Count < 2 AndAlso fPoly.Intersects(f.ToShape().ToGeometry()) Then

                    ' Matching is done by ID value, so every feature sharing that ID is selected,
                    ' not just the one that intersected.
                    ActiveFeatureLayer.SelectByAttribute(String.Format("[{0}]='{1}'", IDField(ActiveFeatureLayer), f.DataRow(IDField(ActiveFeatureLayer))), ModifySelectionMode.Append)

                End If
            Next

            ActiveFeatureLayer.ResumeChangeEvent()
            GISMap.Refresh()

        Catch ex As Exception
            ErrorMsg("", ex)
        End Try

    End Sub
    ''' <summary>
    ''' Picks the first column present in the order ID, SEGID, WASPID. A layer with none of them
    ''' gives an empty string.
    ''' </summary>
    Private Function IDField(Layer As FeatureLayer) As String

        Dim dtColumns As DataColumnCollection = Layer.DataSet.DataTable.Columns

        If dtColumns.Contains("ID") Then
            Return "ID"
        ElseIf dtColumns.Contains("SEGID") Then
            Return "SEGID"
        ElseIf dtColumns.Contains("WASPID") Then
            Return "WASPID"
        End If

        Return ""

    End Function
    ''' <summary>
    ''' Orders the selected features' IDs as a nearest-neighbour chain from StartingPoint. Each step
    ''' continues from the centroid of the feature just added. An empty selection returns an empty
    ''' list.
    ''' </summary>
    Private Function CreateOrderedListfromSelection(StartingPoint As Coordinate) As List(Of String)

        Dim lstOrderedSelection As New List(Of String)

        If ActiveFeatureLayer.Selection.Count > 0 Then

            Dim NextStartingPoint As Coordinate = StartingPoint

            ' The loop stops only when the list size equals the selection count, so each
            ' AddClosestIndex call must add one ID.
            Do
                'Add the shape closest to the StartingPoint to the ordered list.
                AddClosestIndex(NextStartingPoint, lstOrderedSelection)

                'This should be the centroid of the feature added above
                NextStartingPoint = ActiveFeatureLayer.DataSet.SelectByAttribute(String.Format("[{0}]='{1}'", IDField(ActiveFeatureLayer), lstOrderedSelection.Last)).First().Centroid.Coordinates(0)

            Loop Until lstOrderedSelection.Count = ActiveFeatureLayer.Selection.Count

        End If

        Return lstOrderedSelection

    End Function


End Class
